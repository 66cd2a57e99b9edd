' Builds and maintains the per-pipe state of the CPipe class. The constructor sizes the arrays,
' then calls Class_Initialize_Renamed to fill in defaults from COMPDATA preferences and parameter
' data, and that method seeds the cost database list through AddCostDB. UpdateHTResistanceOrder
' turns the six heat-transfer resistance objects created during initialization into an ordered
' index list, moving layers flagged internal ahead of the entry before them. AddCostDB,
' RemoveCostDB and ClearAllCostDBs keep a 1-based list of cost database descriptions together with
' its count. UpdateLabel composes the workspace label text for the diagram link, places it beside
' the pipe's drawn points, sets its symbol text and then asks the views to repaint.
Option Strict Off
Option Explicit On

Imports System.IO

Imports Northwoods.Go
Imports C1.Win.C1FlexGrid
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraSpreadsheet.Model
Partial Friend Class CPipe

    'UPGRADE_NOTE: ActualLengthUnits was upgraded to ActualXYZUnits. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
    '0 = Stream.
    'Also see CConstDefs.GeometryTypeName.
    'UPGRADE_NOTE: ShowInTotalWorkbook was upgraded to ShowInOutput. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
    'UPGRADE_NOTE: Internal_Convection was upgraded to Internal_hc. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
    'UPGRADE_NOTE: MomentumMixing was upgraded to MomentumMixingLossUpstream. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
    'UPGRADE_NOTE: Conductivity was upgraded to ConductivityUnits. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
    'UPGRADE_NOTE: ReferencePressureLocationFlag was upgraded to ReferencePressureLocation. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'


    'UPGRADE_NOTE: LinkData was upgraded to mvarLinkData. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'

    Friend Sub UpdateHTResistanceOrder()
        ' Rebuilds mvarHTResistanceOrder(1..6) from the InternalResistanceFlag of
        ' mvarHTResistance(3..5). Both arrays are sized to 6 in New, and the resistance objects
        ' are created in Class_Initialize_Renamed, so this must run after construction. Slots 1
        ' and 2 start as 1 and 2, and slot 6 always ends as 6.
        Dim m As Integer
        Dim previousOrder As Integer

        ' Pipes always have their external B.L. resistance located just before
        ' the wall.
        ' If there is no internal insulation (and if this is the case
        ' the temp relations must be set up above), then the resistance order is
        ' external then wall. (order 1 then 2)
        ' If there is internal insulation, the resistance order is wall then
        ' internal insulation then internal B.L. resistance. In this case,
        ' order = 2 , 3 , 1    (wall, int ins, ext B.L. resist)

        mvarHTResistanceOrder(1) = 1                         'External boundary layer

        mvarHTResistanceOrder(2) = 2                         'Wall

        ' m is the slot being filled: 3, 4 and 5 on the three passes, then 6 afterwards. With no
        ' internal layers the result is 1,2,3,4,5,6. With only 3 internal it is 1,3,2,4,5,6. With
        ' 3 and 4 internal, the wall index 2 is pushed back twice, giving 1,3,4,2,5,6.
        m = 2
        For j As Integer = 3 To 5
            m = m + 1                      'increment the counter
            ' An internal layer trades places with whatever the previous slot holds, so it moves
            ' exactly one position earlier. With only 5 internal, pass j=5 swaps it with 4, giving
            ' 1,2,3,5,4,6.
            If mvarHTResistance(j).InternalResistanceFlag = -1 Then   'an internal layer
                previousOrder = mvarHTResistanceOrder(m - 1)
                mvarHTResistanceOrder(m - 1) = j            'reset order for this resistance
                mvarHTResistanceOrder(m) = previousOrder
            Else
                mvarHTResistanceOrder(m) = j            'Non-internal layer
            End If
        Next j

        ' The loop always runs three times, so m is 6 here whatever the flags are.
        m = m + 1
        mvarHTResistanceOrder(m) = 6                        'Internal forced convection

    End Sub

    ''' <summary>
    ''' Appends DBDesc to the 1-based mvarCostDBDesc list unless an equal string is already present,
    ''' so each description appears at most once. The array grows by one element with ReDim
    ''' Preserve, and mvarNumCostDBsUsed stays equal to the last used index. DBDesc is only read.
    ''' </summary>
    Friend Sub AddCostDB(ByRef DBDesc As String)
        Dim i As Integer
        Dim found As Integer

        found = 0
        For i = 1 To Me.mvarNumCostDBsUsed
            If Me.mvarCostDBDesc(i) = DBDesc Then
                found = i
                Exit For
            End If
        Next i

        ' found stays 0 only when the search ran to the end without a match, which includes an
        ' empty list.
        If found = 0 Then
            'DBDesc not in list
            mvarNumCostDBsUsed = Me.mvarNumCostDBsUsed + 1
            ReDim Preserve mvarCostDBDesc(mvarNumCostDBsUsed)
            mvarCostDBDesc(mvarNumCostDBsUsed) = DBDesc
        End If
    End Sub

    ''' <summary>
    ''' Deletes the first entry equal to DBDesc by moving the last entry into its slot and shrinking
    ''' the array by one, so order is not preserved: removing A from A,B,C leaves C,B. A description
    ''' that is not in the list leaves both the count and the array untouched.
    ''' </summary>
    Friend Sub RemoveCostDB(ByRef DBDesc As String)
        Dim i As Integer
        Dim found As Integer

        found = 0
        For i = 1 To Me.mvarNumCostDBsUsed
            If Me.mvarCostDBDesc(i) = DBDesc Then
                found = i
                Exit For
            End If
        Next i

        If found > 0 Then
            ' When the match is itself the last entry, this copies it onto itself and the
            ' following shrink drops it.
            Me.mvarCostDBDesc(found) = Me.mvarCostDBDesc(Me.mvarNumCostDBsUsed)
            mvarNumCostDBsUsed = Me.mvarNumCostDBsUsed - 1
            ReDim Preserve mvarCostDBDesc(mvarNumCostDBsUsed)
        End If

    End Sub

    ''' <summary>
    ''' Empties the cost database list. A zero count plus a Nothing array lets a later AddCostDB
    ''' start again at index 1, because ReDim Preserve on a Nothing array creates a new one.
    ''' </summary>
    Friend Sub ClearAllCostDBs()
        mvarNumCostDBsUsed = 0
        'UPGRADE_NOTE: Object mvarCostDBDesc may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
        mvarCostDBDesc = Nothing
    End Sub


    ''' <summary>
    ''' Assigns the defaults of a new pipe: 'None' unit strings, zero or -1 placeholders, settings
    ''' copied from COMPDATA preferences and parameter data, and new helper objects. It indexes
    ''' mvarHTResistance(1..6) and mvarTransientOutputSectionsUser(1..5), so New must size those
    ''' arrays before calling it. In EXE_Mode a failing statement is skipped and the rest still run;
    ''' otherwise the first error ends the method and New discards it.
    ''' </summary>
    Private Sub Class_Initialize_Renamed()
        Dim DBDesc As String
        Dim i As Integer

        If EXE_Mode Then On Error Resume Next

        LoadFlag = False
        PipeIndex = 0
        Name = "Pipe"
        InternalInsulationExists = False

        mvarLengthUnits = "None"
        mvarElevationUnits = "None"
        mvarNumLengthSegments = 0
        mvarGeometry = 0
        VertexType = 0
        ReDim mvarXactual(2)
        ReDim mvarYactual(2)
        ReDim mvarZactual(2)
        ActualXYZUnits = "None"

        mvarIDUnits = "None"

        Me.NonCylinderDimension1Units = "None"
        Me.NonCylinderDimension2Units = "None"

        Me.RoughnessDB = "None"
        ' Under either equivalent-length alternate loss method the roughness type is forced to 3.
        ' Every other method takes the loss type from the parameter data.
        Select Case COMPDATA.SystemData.AltLossFactorMethod
            Case alternateLossMethodEnum.alternateLossMethodEquivLength_Metric, alternateLossMethodEnum.alternateLossMethodEquivLength_English
                Me.RoughnessType = 3
            Case Else
                Me.RoughnessType = COMPDATA.ParameterData.LossType
        End Select
        Me.RoughnessUnits = "None"

        Material = "None"
        Size = "None"
        MaterialType = "None"
        SolverSize = "None"
        SolverMaterialType = "None"
        mvarAddLossObj = New CPipeAddLoss  'initialize the addloss object
        PipeLossString = ""
        NumberOfEquivLengthTypes = 0
        PipeTotalEquivLengthFeet = 0
        ReDim PipeEquivLengthTableQuantities(7)
        Me.DesignFactor(diaChangeEnum.diaInput) = COMPDATA.ParameterData.DesignFactorPipe
        Me.DesignFactorLosses = COMPDATA.ParameterData.DesignFactorPipeLosses
        Me.DesignFactorHeatTransfer = COMPDATA.ParameterData.DesignFactorHeatTransfer
        mvarNumParallelPipes = 1
        mvarPartialFullPct = -1 'set to full
        InitialFlowUnits = "None"
        FluidPressureUnits = "None"
        FluidTemperatureUnits = "None"
        FluidDensityUnits = "None"
        FluidViscosityUnits = "None"
        FluidBulkModulusUnits = "None"
        FluidVaporPressureUnits = "None"
        WallThicknessUnits = "None"
        ModulusElasticityUnits = "None"
        PoissonRatio = 0
        RockSoilRigidity = 0
        RockSoilRigidityUnits = "None"
        WavespeedUnits = "None"
        WavespeedSource = 1
        B = 0
        NSections = 0
        Me.RestraintType = 4

        mvarViscosityData = New CViscosityModel

        PipeClosedBy = ""
        SpecialCondition = 0
        Me.ModelStatus = 0
        Me.WorkspaceID = 1
        ' Label coordinates start at -999999. UpdateLabel replaces them only while
        ' WSLabelDefaultLocation is True.
        Me.LabelX = -999999.0#
        Me.LabelY = -999999.0#
        Me.VRLabelX = -999999.0#
        Me.VRLabelY = -999999.0#
        ShowNameNum = COMPDATA.WorkspacePref.ShowNameNum
        Me.ShowOnWorkspace = 5
        Me.ShowInModelData = -1
        Me.ShowInOutput = -1

        'Initialize the default show flags for view results screens.
        SetShowOnVRDefault()

        PipeColor = System.Drawing.Color.Empty
        PipeStyle = -1
        PipeThickness = -1
        Me.HeatTransferModel = 0
        U = 0
        Me.U_Units = "None"
        Internal_hc = 0
        Me.AmbientTemperature = 0
        Me.AmbientTemperatureUnits = "None"
        HTAreaRatio = 1

        WallTempUnits = "None"
        Me.HeatFluxWithConvectionUnits = "None"
        Me.TraceType = TraceTypeEnum.Flux
        Me.PowerPerLenUnits = "None"
        Me.NumTurnsPerLenUnits = "None"
        mvarIsothermalTemperatureDegR = -1
        Me.NumDesignAlerts = 0
        Me.Notes = ""

        'New thermal variables
        Me.ScalingFactor(diaChangeEnum.diaInput) = 0
        NSLResistanceData = New CRawDataSet

        WSLabelDefaultLocation = True
        mvarOptimizeFlag = 0
        PipeSizeRangeName = "None"

        mvarLinkData = 0
        ClearConstraints()
        mvarMaxNumConstParams = 0
        ZeroCostIfOptIsInitial = 0
        StaticBoundaryAngle = -1 'initialize to -1 degrees
        StaticBoundaryAngleDownstream = -1 'initialize to -1 degrees
        MomentumMixingLossUpstream = 0
        ResistanceGeometry = 0 'initialize to N/A
        ' Creates all six resistance objects, each with ResistanceType equal to its slot and
        ' Conductivity -1. UpdateHTResistanceOrder later reads their InternalResistanceFlag, so
        ' these slots must be filled before it is called.
        For i = 1 To 6
            mvarHTResistance(i) = New CHTResistance
            mvarHTResistance(i).ResistanceType = i
            Me.mvarHTResistance(i).Conductivity = -1
        Next

        mvarPipeWallHT = New CPipeWallHT

        mvarAmbientConvectionCoef = -1
        mvarInternalConvectionCoefUser = -1

        Me.ConductivityUnits = "None"
        Me.ThicknessUnits = "None"

        Me.PipeCostDBDesc = "NA"
        Me.AddLossCostDBDesc = "NA"
        Me.FlangeCostDBDesc = "NA"
        ' Seeds the cost database list with '%ALL%' through AddCostDB, which will not add it
        ' twice.
        DBDesc = "%ALL%"
        Me.AddCostDB(DBDesc)

        ' There are four cost multipliers. Slots 1 to 3 are tagged material, installation and
        ' maintenance, and slot 4 keeps type 0.
        Me.mvarNumCostMults = 4 '3 + the AddLosses costs
        Me.mvarCostMultUnits = COMPDATA.ParameterData.PreferredUnits(22)

        ReDim Me.mvarCostMultType(Me.mvarNumCostMults)
        ReDim Me.mvarCostMultValue(Me.mvarNumCostMults)
        Me.mvarCostMultType(1) = optobjCostTypeEnum.optobjCostTypeMaterial
        Me.mvarCostMultType(2) = optobjCostTypeEnum.optobjCostTypeInstallation
        Me.mvarCostMultType(3) = optobjCostTypeEnum.optobjCostTypeMaintenance
        Me.mvarCostMultType(4) = 0

        ' Each multiplier starts neutral in the preferred unit: 100 when the unit is 'Percent',
        ' otherwise 1. Either way, applying it leaves a cost unchanged.
        If Me.mvarCostMultUnits = "Percent" Then
            Me.mvarCostMultValue(1) = 100
            Me.mvarCostMultValue(2) = 100
            Me.mvarCostMultValue(3) = 100
            Me.mvarCostMultValue(4) = 100
        Else
            Me.mvarCostMultValue(1) = 1
            Me.mvarCostMultValue(2) = 1
            Me.mvarCostMultValue(3) = 1
            Me.mvarCostMultValue(4) = 1
        End If

        '10/23/2007: Monthly by multyear water main optimization 'FY02()
        NumService = 2  'default is 2 months
        ServiceUnits = COMPDATA.ParameterData.PreferredUnits(35)
        ServiceStart = -9999
        ServiceEnd = -9999

        mvarNumCostTypeAmounts = 0
        mvarNumAddLossCostTypeAmounts = 0

        mvarLengthTotalFeet = 0
        mvarIDFeet = 0
        mvarSolverIDFeet = 0
        mvarArea = 0
        mvarSolverAreaSqFt = 0
        mvarDuctWidthFeet = 0
        mvarSolverDuctWidthFeet = 0
        mvarDuctHeightFeet = 0
        mvarSolverDuctHeightFeet = 0

        ContinuousDiaFt = 0
        ContinuousWidthFt = 0
        ContinuousHeightFt = 0
        DiaNumDiscreteFromCont = 0
        WidthNumDiscreteFromCont = 0
        HeightNumDiscreteFromCont = 0

        DesignFactorSolver = -1
        epsSolver = -1
        ScalingFactorSolver = -1

        NumThermalPipeSections = 10

        FluidIndex = 1
        FluidGroup = 0

        TransientOutputType = 1
        NumTransientOutputSections = 5
        NumTransientOutputSectionsUser = 5
        ' Fills slots 1 to 5 with -1. New sizes the array to 5, matching the count set just above,
        ' so raising NumTransientOutputSectionsUser also needs a larger ReDim in New.
        For i = 1 To Me.NumTransientOutputSectionsUser
            mvarTransientOutputSectionsUser(i) = -1
        Next i
        ReferencePressureType = COMPDATA.ParameterData.PressureType
        ReferencePressureUnits = "None"
        ReferencePressureLocation = 1
        IncludeInSectioning = True
        SegmentLenghtDisplayType = 0

        AmbientFluidDB = 6
        AmbientFluidType = 0
        AmbientFluidName = "AIR"
        AmbientFluidID = 2810321184
        AmbientFluidPhase = 1
        AmbientFluidPressure = 0
        AmbientFluidPressureUnits = "None"
        AmbientFluidVelocity = 0
        AmbientFluidVelocityUnits = "None"

        PipeSoilDepthUnits = "None"
        Me.NoSnap = False

    End Sub

    ''' <summary>
    ''' Creates the diagram link object and sizes every array that Class_Initialize_Renamed indexes,
    ''' then runs that method. Exceptions raised inside it are caught and dropped, so construction
    ''' goes on. Outside EXE_Mode, fields assigned after the failing statement are left unset.
    ''' </summary>
    Friend Sub New()
        MyBase.New()
        mGoPipe = New AFTDiagramPipe("")

        Me.NoSnap = False
        ReDim PipeEquivLengthTableQuantities(7)
        mvarPipeColor = System.Drawing.Color.Empty
        AmbientFluid = New CFluid

        WSLabelDefaultLocation = True
        WSLabelColor = System.Drawing.Color.Empty
        WSLabelFontItalic = -1
        WSLabelFontBold = -1
        WSLabelFontSize = -1
        WSLabelFontname = "None"

        ' The code in this file uses these arrays from index 1: slots 1..6 for the resistances and
        ' their order, and 1..5 for the transient output sections.
        ReDim mvarHTResistance(6)
        ReDim Me.mvarHTResistanceOrder(6)
        ReDim Me.mvarTransientOutputSectionsUser(5)
        ReDim mvarWallConductivityConstantData(5)
        ReDim mvarWallConductivityIndex(5)
        ReDim Me.mvarDataOrigin(143)
        ReDim Me.mvarDataOriginDisplay(143)

        Try
            Class_Initialize_Renamed()
        Catch ex As Exception
        End Try


    End Sub


    ''' <summary>
    ''' Recomputes the workspace label of the pipe's link: its colour and font, its multi-line text
    ''' chosen by IsTextShownOnWksp, and, while WSLabelDefaultLocation is True, its top-left corner
    ''' LabelX/LabelY from mvarX/mvarY(1..PointsCount). It then rebuilds the closed, GSC and fitting
    ''' symbol text and invalidates the views.
    ''' </summary>
    Friend Sub UpdateLabel(Optional ByRef UpdateLocation As Boolean = True)


        Dim Angle, Distance, L, W, S, xd, yd As Single
        Dim Slope, PipeAngle, LabelAngle, Offset, PosX, PosY, MidY As Single
        Dim MidPt As Integer
        Dim LabelSize As Single
        ' i is a padding of 4 added to both the label's width and height before the placement
        ' maths.
        Dim i As Integer = 4
        Dim wkLabel As AFTDiagramLabel = GoPipe.AFTLabel

        ' A link with no points has nothing to measure, so the label is left as it is.
        If mGoPipe.RealLink.PointsCount = 0 Then
            Exit Sub
        End If

        Dim LabelForSpreadsheetText As String = ""
        Dim PFDB As Boolean
        Dim TFDB As Boolean

        'Set the color of the wksp label for the pipe.
        If FORMMenus.tb_View_ShowObjectStatus.Pressed And Not Me.Defined Then
            ' While the object-status toolbar button is pressed, an undefined pipe's label takes
            ' the preference colour for undefined objects, overriding any custom WSLabelColor.
            wkLabel.TextColor = COMPDATA.WorkspacePref.UndefinedColor
        Else
            ' An empty WSLabelColor means no custom colour, so the shared pipe label colour
            ' applies.
            If WSLabelColor.IsEmpty Then
                wkLabel.TextColor = COMPDATA.WorkspacePref.PipeLabelColor
            Else
                wkLabel.TextColor = WSLabelColor
            End If
        End If

        'Set the wksp label font
        If Me.WSLabelFont Is Nothing Then
            wkLabel.Font = COMPDATA.WorkspacePref.WkspFont
        Else
            wkLabel.Font = WSLabelFont
        End If

        ' In EXE_Mode, errors from here on are skipped statement by statement. The colour and font
        ' steps above are not covered.
        If EXE_Mode Then On Error Resume Next

        If ShowNameNum = 0 Then
            LabelForSpreadsheetText = LabelText
        Else
            LabelForSpreadsheetText = ""
        End If

        ' L is the straight-line distance between the first and last points, ignoring any bends.
        ' xd and yd form the unit direction from first to last, with yd's sign flipped so it is
        ' positive when the last point has the smaller Y. For first (0,0) and last (100,100):
        ' L=141.42, xd=0.7071, yd=-0.7071.
        L = Math.Sqrt((Me.mvarX(1) - Me.mvarX(mGoPipe.RealLink.PointsCount)) ^ 2 + (Me.mvarY(1) - Me.mvarY(mGoPipe.RealLink.PointsCount)) ^ 2)
        xd = (Me.mvarX(mGoPipe.RealLink.PointsCount) - Me.mvarX(1)) / L
        yd = (Me.mvarY(1) - Me.mvarY(mGoPipe.RealLink.PointsCount)) / L
        ' S is the gap of 6 kept between the pipe and its label.
        S = 6
        ' MidPt is the middle vertex by integer division: 3 points give 2, 4 give 3, and 5 give 3.
        MidPt = mGoPipe.RealLink.PointsCount \ 2 + 1
        ' LabelText is always rebuilt as 'P' plus the pipe number. Outside EXE_Mode, the developer
        ' menu options append the index, leg and leg type.
        LabelText = "P" & ToSTR(Me.Number) & " "
        If Not EXE_Mode Then
            If FORMMenus.TB_DEVELOPER_PRINTINDEXES.Checked Then LabelText = LabelText & "(" & PipeIndex.ToString & ") "
            If FORMMenus.TB_DEVELOPER_PRINTLEGS.Checked Then LabelText = LabelText & "L" & PipeInWhichLeg.ToString & " "
            If FORMMenus.TB_DEVELOPER_PRINTLEGTYPES.Checked Then LabelText = LabelText & "- " & SolveMod.GetLegTypeShort(PipeInWhichLeg) & " "
        End If

        ' Direction picks the branch. Opposite signs of xd and yd (or yd zero) mean a falling
        ' pipe, handled here. Equal signs mean a rising pipe, handled next. xd exactly zero means
        ' a vertical pipe, split by whether Y grows from first to last. The example pipe, with
        ' xd=0.7071 and yd=-0.7071, lands here.
        If (xd > 0 And yd <= 0) Or (xd < 0 And yd >= 0) Then
            'Pipe Slope is down from left to right.  Show label on upper side.
            'Build up label string for each info that is to be shown.
            If Me.IsTextShownOnWksp(1) Then
                LabelForSpreadsheetText = LabelText
            Else
                LabelForSpreadsheetText = ""
            End If

            ' Lines stack in a fixed order: LabelText for flag 1, Name for flag 2, then
            ' GetSizeSchedText when flag 4 or 8 is set. vbCrLf goes in only after a non-empty
            ' part, so the text never starts with a blank line.
            If Me.IsTextShownOnWksp(2) Then
                If Len(LabelForSpreadsheetText) > 0 Then
                    LabelForSpreadsheetText = LabelForSpreadsheetText & vbCrLf
                End If
                LabelForSpreadsheetText = LabelForSpreadsheetText & Me.Name
            End If

            PFDB = Me.IsTextShownOnWksp(4)
            TFDB = Me.IsTextShownOnWksp(8)

            If PFDB Or TFDB Then
                If Len(LabelForSpreadsheetText) > 0 Then
                    LabelForSpreadsheetText = LabelForSpreadsheetText & vbCrLf
                End If
                LabelForSpreadsheetText = LabelForSpreadsheetText & Me.GetSizeSchedText(True, PFDB, TFDB)
            End If

            ' The text is assigned before the placement step, which reads the label's Width and
            ' Height.
            wkLabel.Text = LabelForSpreadsheetText
            GoPipe.AFTLabel = wkLabel

            ' Placement runs only while WSLabelDefaultLocation is True. Once it is False, the
            ' stored LabelX/LabelY are kept.
            If Me.WSLabelDefaultLocation Then  ' Change label location only if user allowed it to be moved in the past
                ' Only the magnitudes of xd and yd are used below. The side of the pipe comes from
                ' the signs written into each formula.
                xd = Math.Abs(xd)
                yd = Math.Abs(yd)
                W = wkLabel.Width + i
                LabelSize = wkLabel.Height + i
                ' Distance is half the label's diagonal plus S. With width 36 and height 12: W=40,
                ' LabelSize=16, diagonal 43.08, Distance 27.54.
                Distance = 0.5 * Math.Sqrt(LabelSize ^ 2 + W ^ 2) + S
                ' Slope is taken across the first and last points. Those X values differ in this
                ' branch, because vertical pipes never reach it.
                Slope = (Me.mvarY(1) - Me.mvarY(mGoPipe.RealLink.PointsCount)) / (Me.mvarX(1) - Me.mvarX(mGoPipe.RealLink.PointsCount))
                PipeAngle = Math.Atan(Slope)

                ' 1.57 is about a right angle. It is used for a zero-width label, where
                ' LabelSize/W would divide by zero.
                If W = 0 Then
                    LabelAngle = 1.57
                Else
                    LabelAngle = Math.Atan(LabelSize / W)
                End If

                ' Offset scales Distance by the sine of the pipe angle plus the label's diagonal
                ' angle. Continuing the example: PipeAngle 0.785, LabelAngle atan(16/40)=0.380,
                ' Angle 1.166, sine 0.919, Offset 25.31.
                Angle = PipeAngle + LabelAngle
                Offset = Distance * Math.Sin(Angle)

                ' With two points, the centre moves from the midpoint along (yd, -xd),
                ' perpendicular to the pipe. Example: PosX = 50 + 25.31×0.7071 = 67.9, PosY = 50 -
                ' 17.9 = 32.1.
                If mGoPipe.RealLink.PointsCount = 2 Then
                    PosX = 0.5 * (Me.mvarX(1) + Me.mvarX(mGoPipe.RealLink.PointsCount)) + Offset * yd
                    PosY = 0.5 * (Me.mvarY(1) + Me.mvarY(mGoPipe.RealLink.PointsCount)) - Offset * xd
                Else
                    ' MidY is the Y of the first-to-last chord at the middle vertex's X. Comparing
                    ' the vertex with it tells which side of the chord the bend lies on, and the
                    ' two cases push the label in opposite directions along the perpendicular.
                    MidY = Me.mvarY(1) - Me.mvarX(1) * Slope + Me.mvarX(MidPt) * Slope
                    If Me.mvarY(MidPt) < MidY Then
                        PosX = Me.mvarX(MidPt) + Offset * yd
                        PosY = Me.mvarY(MidPt) - Offset * xd
                    Else
                        PosX = Me.mvarX(MidPt) - Offset * yd
                        PosY = Me.mvarY(MidPt) + Offset * xd
                    End If
                End If

                ' PosX/PosY is the label centre; subtracting half of W and LabelSize gives the
                ' top-left corner. Example: LabelX = 47.9, LabelY = 24.1.
                LabelX = PosX - W / 2
                LabelY = PosY - LabelSize / 2

            End If

            'Pipe Slope is up from left to right.  Show label on lower side.
        ElseIf (xd > 0 And yd > 0) Or (xd < 0 And yd < 0) Then
            'Build up label string for each info that is to be shown.
            If Me.IsTextShownOnWksp(1) Then
                LabelForSpreadsheetText = LabelText
            Else
                LabelForSpreadsheetText = ""
            End If

            If Me.IsTextShownOnWksp(2) Then
                If Len(LabelForSpreadsheetText) > 0 Then
                    LabelForSpreadsheetText = LabelForSpreadsheetText & vbCrLf
                End If
                LabelForSpreadsheetText = LabelForSpreadsheetText & Me.Name
            End If

            PFDB = Me.IsTextShownOnWksp(4)
            TFDB = Me.IsTextShownOnWksp(8)

            If PFDB Or TFDB Then
                If Len(LabelForSpreadsheetText) > 0 Then
                    LabelForSpreadsheetText = LabelForSpreadsheetText & vbCrLf
                End If
                LabelForSpreadsheetText = LabelForSpreadsheetText & Me.GetSizeSchedText(True, PFDB, TFDB)
            End If

            wkLabel.Text = LabelForSpreadsheetText
            GoPipe.AFTLabel = wkLabel


            'Change label location only if user allowed it to be moved in the past
            If Me.WSLabelDefaultLocation Then
                xd = Math.Abs(xd)
                yd = Math.Abs(yd)
                W = wkLabel.Width + i
                LabelSize = wkLabel.Height + i
                Distance = 0.5 * Math.Sqrt(LabelSize ^ 2 + W ^ 2) + S
                Slope = (Me.mvarY(1) - Me.mvarY(mGoPipe.RealLink.PointsCount)) / (Me.mvarX(1) - Me.mvarX(mGoPipe.RealLink.PointsCount))
                ' For a rising pipe the slope is negative, so its absolute value is used to keep
                ' PipeAngle positive.
                PipeAngle = Math.Atan(Math.Abs(Slope))

                If W = 0 Then
                    LabelAngle = 1.57
                Else
                    LabelAngle = Math.Atan(LabelSize / W)
                End If

                Angle = PipeAngle + LabelAngle

                Offset = Distance * Math.Sin(Angle)

                If mGoPipe.RealLink.PointsCount = 2 Then
                    ' With two points, the centre moves from the midpoint by (-yd, -xd). For first
                    ' (0,100) and last (100,0) with the same label, Offset is again 25.31 and the
                    ' centre lands at (32.1, 32.1).
                    PosX = 0.5 * (Me.mvarX(1) + Me.mvarX(mGoPipe.RealLink.PointsCount)) - Offset * yd
                    PosY = 0.5 * (Me.mvarY(1) + Me.mvarY(mGoPipe.RealLink.PointsCount)) - Offset * xd
                Else
                    ' This is the same chord test as in the falling case, with sign pairs chosen
                    ' for a rising pipe.
                    MidY = Me.mvarY(1) - Me.mvarX(1) * Slope + Me.mvarX(MidPt) * Slope
                    If Me.mvarY(MidPt) < MidY Then
                        PosX = Me.mvarX(MidPt) - Offset * yd
                        PosY = Me.mvarY(MidPt) - Offset * xd
                    Else
                        PosX = Me.mvarX(MidPt) + Offset * yd
                        PosY = Me.mvarY(MidPt) + Offset * xd
                    End If
                End If

                LabelX = PosX - W / 2
                LabelY = PosY - LabelSize / 2

            End If

            'Vertical pipe; single pipe.
        ElseIf Me.mvarY(1) < Me.mvarY(mGoPipe.RealLink.PointsCount) Then

            'Build up label string for each info that is to be shown.
            If Me.IsTextShownOnWksp(1) Then
                LabelForSpreadsheetText = LabelText
            Else
                LabelForSpreadsheetText = ""
            End If

            If Me.IsTextShownOnWksp(2) Then
                If Len(LabelForSpreadsheetText) > 0 Then
                    LabelForSpreadsheetText = LabelForSpreadsheetText & vbCrLf
                End If
                LabelForSpreadsheetText = LabelForSpreadsheetText & Me.Name
            End If

            PFDB = Me.IsTextShownOnWksp(4)
            TFDB = Me.IsTextShownOnWksp(8)

            If PFDB Or TFDB Then
                If Len(LabelForSpreadsheetText) > 0 Then
                    LabelForSpreadsheetText = LabelForSpreadsheetText & vbCrLf
                End If
                LabelForSpreadsheetText = LabelForSpreadsheetText & Me.GetSizeSchedText(True, PFDB, TFDB)
            End If

            wkLabel.Text = LabelForSpreadsheetText
            GoPipe.AFTLabel = wkLabel

            If Me.WSLabelDefaultLocation Then  ' Change label location only if user allowed it to be moved in the past
                W = wkLabel.Width + i
                LabelSize = wkLabel.Height + i
                ' Vertical pipe, first point with the smaller Y. With two points, the label's left
                ' edge sits S right of the midpoint and its bottom at the midpoint's height. With
                ' bends, a middle vertex left of the first point puts the left edge on the vertex;
                ' otherwise it goes S to its right.
                If mGoPipe.RealLink.PointsCount = 2 Then
                    LabelX = 0.5 * (Me.mvarX(1) + Me.mvarX(mGoPipe.RealLink.PointsCount)) + S
                    'Subtract height of label if going up.
                    LabelY = 0.5 * (Me.mvarY(1) + Me.mvarY(mGoPipe.RealLink.PointsCount)) - LabelSize
                ElseIf Me.mvarX(MidPt) < Me.mvarX(1) Then
                    LabelX = Me.mvarX(MidPt)
                    LabelY = Me.mvarY(MidPt) - LabelSize
                Else
                    LabelX = Me.mvarX(MidPt) + S
                    LabelY = Me.mvarY(MidPt) - LabelSize   'subtract height of label if going up.
                End If
            End If

            'Vertical pipe; single pipe.
        ElseIf Me.mvarY(1) > Me.mvarY(mGoPipe.RealLink.PointsCount) Then

            'Build up label string for each info that is to be shown.
            If Me.IsTextShownOnWksp(1) Then
                LabelForSpreadsheetText = LabelText
            Else
                LabelForSpreadsheetText = ""
            End If

            If Me.IsTextShownOnWksp(2) Then
                If Len(LabelForSpreadsheetText) > 0 Then
                    LabelForSpreadsheetText = LabelForSpreadsheetText & vbCrLf
                End If
                LabelForSpreadsheetText = LabelForSpreadsheetText & Me.Name
            End If

            PFDB = Me.IsTextShownOnWksp(4)
            TFDB = Me.IsTextShownOnWksp(8)

            If PFDB Or TFDB Then
                If Len(LabelForSpreadsheetText) > 0 Then
                    LabelForSpreadsheetText = LabelForSpreadsheetText & vbCrLf
                End If
                LabelForSpreadsheetText = LabelForSpreadsheetText & Me.GetSizeSchedText(True, PFDB, TFDB)
            End If

            wkLabel.Text = LabelForSpreadsheetText
            GoPipe.AFTLabel = wkLabel

            If Me.WSLabelDefaultLocation Then  ' Change label location only if user allowed it to be moved in the past
                ' Vertical pipe, first point with the larger Y. The layout matches the opposite
                ' direction, except that with two points the left edge sits on the midpoint X with
                ' no S gap.
                LabelSize = wkLabel.Height + i
                If mGoPipe.RealLink.PointsCount = 2 Then
                    LabelX = 0.5 * (Me.mvarX(1) + Me.mvarX(mGoPipe.RealLink.PointsCount))
                    LabelY = 0.5 * (Me.mvarY(1) + Me.mvarY(mGoPipe.RealLink.PointsCount)) - LabelSize
                ElseIf Me.mvarX(MidPt) < Me.mvarX(1) Then
                    LabelX = Me.mvarX(MidPt)
                    LabelY = Me.mvarY(MidPt) - LabelSize   'subtract height of label if going up.
                Else
                    LabelX = Me.mvarX(MidPt) + S
                    LabelY = Me.mvarY(MidPt) - LabelSize   'subtract height of label if going up.
                End If
            End If
        End If

        ' Symbol text is rebuilt on every call: the closed symbol or an empty string first, then
        ' the GSC variable, GSC goal and fitting symbols appended in that order.
        GoPipe.Label.SCLabelColor = COMPDATA.WorkspacePref.ClosedJctColor
        '//Set the Closed symbol description.
        If COMPDATA.WorkspacePref.UseClosedSymbols = -1 Then
            ' The closed symbol appears only when the preference is -1 and SpecialCondition is 1.
            ' Every other combination starts from an empty string, which also discards the
            ' previous call's text.
            If SpecialCondition = 1 Then
                GoPipe.Label.SCLabelText = COMPDATA.WorkspacePref.ClosedPipeSymbol.ToString.Trim
            Else
                GoPipe.Label.SCLabelText = ""
            End If
        Else
            GoPipe.Label.SCLabelText = ""
        End If

        '//Set the GSC variable description.
        If CStr(COMPDATA.WorkspacePref.GSCVariable) <> " " And IsGSCVariable And FORMMDI.gscAccess = gscAccessEnum.gscAccessUse Then
            ' Each GSC symbol needs three things: a preference other than a single space, the pipe
            ' flagged for it, and gscAccess set to Use.
            GoPipe.AFTLabel.SCLabelText &= COMPDATA.WorkspacePref.GSCVariable.ToString.Trim
        End If

        '//Set the GSC goal description.
        If CStr(COMPDATA.WorkspacePref.GSCGoal) <> " " And IsGSCGoal And FORMMDI.gscAccess = gscAccessEnum.gscAccessUse Then
            GoPipe.Label.SCLabelText &= COMPDATA.WorkspacePref.GSCGoal.ToString.Trim
        End If

        '//Set the Add Loss symbol description.
        If Not String.IsNullOrEmpty(PipeLossString) Then   'EquivLength may be zero, so use this field -- which is a concatenation of all of the losses.
            GoPipe.Label.SCLabelText &= COMPDATA.WorkspacePref.PipeFittingSymbol.ToString.Trim
        End If

        ' With no main label text, the symbol text is cleared too, so symbols never show without a
        ' label.
        If GoPipe.AFTLabel.Text.Trim = "" Then
            GoPipe.AFTLabel.SCLabelText = ""
        End If

        ' Asks the diagram to repaint views showing the pipe so the new text, colour and position
        ' appear.
        GoPipe.InvalidateViews()

    End Sub


End Class
