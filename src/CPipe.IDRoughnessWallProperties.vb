' Holds the per-pipe properties for geometry, roughness, tag number, wall elasticity, ambient heat
' transfer and drawing vertices. Many setters do more than store a value: they call recalculation
' routines such as IDChange, RoughnessChange, SetPipeLength, UpdateWavespeed and UpdateImpedance,
' usually only when the value actually changed and its unit string is recognized by UnitsExist.
' Diameter, area, roughness and eps getters take a diaChangeEnum selector that chooses between the
' user-input value and the solver copy, each optionally reduced by internal insulation or a
' percentage scaling factor. Vertex coordinates are 1-based arrays whose valid range is the point
' count of the GoStroke behind mGoPipe.RealLink. Renumbering a pipe pushes the new tag through the
' tag register, scenarios, bookmarks, groups, links and graphs before the stored number changes.
Option Strict Off
Option Explicit On

Imports Northwoods.Go

Partial Friend Class CPipe
    Friend Property OutputPressureStag(ByVal Location As Integer) As Double
        Get
            'DO NOT USE - SET PROPERTY TO CONSTRAIN IN HTGP

            If EXE_Mode Then On Error Resume Next

            ' Only Location 1 selects the inlet; every other value, including 0 or 3, falls
            ' through to the outlet pressure.
            If Location = 1 Then
                OutputPressureStag = mvarPipePressureInlet
            Else
                OutputPressureStag = mvarPipePressureOutlet
            End If

        End Get
        Set(ByVal Value As Double)
            'DO NOT USE - SET PROPERTY TO CONSTRAIN IN HTGP

            If EXE_Mode Then On Error Resume Next

            If Location = 1 Then
                mvarPipePressureInlet = Value
            Else
                mvarPipePressureOutlet = Value
            End If

        End Set
    End Property

    Friend ReadOnly Property NumConstraints() As Integer
        Get
            NumConstraints = mvarNumConstraints
        End Get
    End Property


    Friend ReadOnly Property ConstraintName(ByVal Index As Integer) As String
        Get

            ' In EXE mode a runtime error skips to the next statement instead of raising, so a
            ' failure leaves the result at its default.
            If EXE_Mode Then On Error Resume Next

            ' Constraint names are stored 1-based; an index of 0, a negative index or one past
            ' mvarNumConstraints returns an empty string rather than reading the array.
            If Index <= 0 Or Index > mvarNumConstraints Then
                ConstraintName = ""
            Else
                ConstraintName = mvarConstraintName(Index)
            End If

        End Get
    End Property

    Friend ReadOnly Property AmbientTemperatureDegR() As Single
        Get
            AmbientTemperatureDegR = mvarAmbientTemperatureDegR
        End Get
    End Property

    Friend Property AmbientConvectionCoef() As Single
        Get
            AmbientConvectionCoef = mvarAmbientConvectionCoef
        End Get
        Set(ByVal Value As Single)
            mvarAmbientConvectionCoef = Value
        End Set
    End Property

    Friend ReadOnly Property Coil_D_Ratio() As Single
        Get
            Coil_D_Ratio = mvarCoil_D_Ratio
        End Get
    End Property

    Friend ReadOnly Property eps(Optional ByVal diaChangeType As diaChangeEnum = diaChangeEnum.diaSolver) As Single
        Get
            'diaChangeType options -  diaInput, diaInputReduced, diaSolver, diaSolverReduced
            Select Case diaChangeType
                Case diaChangeEnum.diaInput, diaChangeEnum.diaInputReduced
                    eps = mvareps
                Case Else 'diaSolver, diaSolverReduced
                    ' The solver epsilon is used only when it is positive, so a zero or negative
                    ' epsSolver means no solver value was set and the input value is returned
                    ' instead.
                    If epsSolver > 0 Then eps = epsSolver Else eps = mvareps
            End Select
        End Get
    End Property

    Friend ReadOnly Property NumVerticies() As Integer
        Get
            NumVerticies = DirectCast(mGoPipe.RealLink, GoStroke).PointsCount
        End Get
    End Property

    Friend ReadOnly Property Area(Optional ByVal diaChangeType As diaChangeEnum = diaChangeEnum.diaSolverReduced) As Single
        Get

            'diaChangeType options -  diaInput, diaSolver, diaSolverReduced

            Select Case diaChangeType
                Case diaChangeEnum.diaInput
                    Area = mvarArea
                ' Insulation takes precedence over the scaling factor; the two reductions are
                ' never combined.
                Case diaChangeEnum.diaInputReduced
                    If InternalInsulationExists Then
                        Area = ReducedAreaForInternalInsulation(diaChangeEnum.diaInput, False)
                    ElseIf ScalingFactor(diaChangeEnum.diaInput) > 0 Then
                        ' ScalingFactor is a percent reduction of diameter, so area shrinks by its
                        ' square: a factor of 10 gives mvarArea * 0.9^2 = 0.81 * mvarArea.
                        Area = mvarArea * ((100 - ScalingFactor(diaChangeEnum.diaInput)) / 100) ^ 2
                    Else
                        Area = mvarArea
                    End If
                Case diaChangeEnum.diaSolver
                    Area = mvarSolverAreasqFt
                Case diaChangeEnum.diaSolverReduced
                    ' The reduced solver area for insulation is read from a stored field rather
                    ' than recomputed as in the input case.
                    If InternalInsulationExists Then
                        Area = mvarSolverAreasqFtReduced
                    ElseIf ScalingFactor(diaChangeType) > 0 Then
                        Area = mvarSolverAreasqFt * ((100 - ScalingFactor(diaChangeType)) / 100) ^ 2
                    Else
                        Area = mvarSolverAreasqFt
                    End If
            End Select

            ' Every branch gives the area of a single pipe, and the total is then multiplied by
            ' the parallel count; with 3 parallel pipes of 0.5 sq ft the result is 1.5.
            ' NumParallelPipes is kept at 1 or more, so this never zeroes the area.
            Area *= mvarNumParallelPipes

        End Get
    End Property

    Friend ReadOnly Property LengthTotalFeet() As Single
        Get
            LengthTotalFeet = mvarLengthTotalFeet
        End Get
    End Property

    ''' <summary>
    ''' Unlike Area, the hydraulic diameter is not multiplied by the number of parallel pipes, since
    ''' each parallel pipe keeps its own diameter.
    ''' </summary>
    Friend ReadOnly Property IDFeet(Optional ByVal diaChangeType As diaChangeEnum = diaChangeEnum.diaSolverReduced) As Double
        Get
            'diaChangeType options -  diaInput, diaSolver, diaSolverReduced
            Select Case diaChangeType
                Case diaChangeEnum.diaInput
                    IDFeet = mvarIDFeet
                Case diaChangeEnum.diaInputReduced
                    If InternalInsulationExists Then
                        IDFeet = ReducedHydraulicDiameterForInternalInsulation(diaChangeEnum.diaInput, False)
                    ElseIf ScalingFactor(diaChangeEnum.diaInput) > 0 Then
                        ' Diameter scales linearly with the percent factor: ID 2 ft with a factor
                        ' of 10 gives 2 * 90 / 100 = 1.8 ft.
                        IDFeet = mvarIDFeet * (100 - ScalingFactor(diaChangeEnum.diaInput)) / 100
                    Else
                        IDFeet = mvarIDFeet
                    End If
                Case diaChangeEnum.diaSolver
                    IDFeet = mvarSolverIDFeet
                Case diaChangeEnum.diaSolverReduced
                    If InternalInsulationExists Then
                        IDFeet = mvarSolverIDFeetReduced
                    ElseIf ScalingFactor(diaChangeType) > 0 Then
                        IDFeet = mvarSolverIDFeet * (100 - ScalingFactor(diaChangeType)) / 100
                    Else
                        IDFeet = mvarSolverIDFeet
                    End If
            End Select

        End Get
    End Property

    Friend Property ID() As Single
        Get
            ID = mvarID
        End Get
        Set(ByVal Value As Single)

            If EXE_Mode Then On Error Resume Next

            ' The comparison uses the raw Value, so setting -5 when the stored ID is already 0
            ' still counts as a change and calls IDChange.
            If Not mvarID = Value Then

                ' Zero and negative input are both stored as 0.
                If Value > 0 Then mvarID = Value Else mvarID = 0

                IDChange()

            End If

        End Set
    End Property

    Friend Property IDUnits() As String
        Get
            IDUnits = mvarIDUnits
        End Get
        Set(ByVal Value As String)

            If EXE_Mode Then On Error Resume Next

            ' The units string is stored untrimmed, unlike LengthUnits and RoughnessUnits.
            If Not mvarIDUnits = Value Then
                mvarIDUnits = Value
            End If

            ' IDChange runs whenever the units are recognized, even if they did not change, so
            ' assigning the same units again forces a recalculation.
            If UnitsExist(mvarIDUnits) Then
                IDChange()
            End If

        End Set
    End Property

    Friend Property OptimizeFlag() As Integer
        Get
            OptimizeFlag = mvarOptimizeFlag
        End Get
        Set(ByVal Value As Integer)

            If EXE_Mode Then On Error Resume Next

            mvarOptimizeFlag = Value

        End Set
    End Property

    Friend Property LengthUnits() As String
        Get
            LengthUnits = mvarLengthUnits
        End Get
        Set(ByVal Value As String)

            If EXE_Mode Then On Error Resume Next

            ' Units are trimmed before storage so that trailing spaces do not make UnitsExist
            ' reject them.
            mvarLengthUnits = Value.Trim

            ' An empty elevation-units field is given the value "None" whenever length units are
            ' assigned.
            If mvarElevationUnits = "" Then
                mvarElevationUnits = "None"
            End If

            ' The pipe length is recomputed only for recognized units; otherwise the new string is
            ' stored but the length stays as it was.
            If UnitsExist(mvarLengthUnits) Then SetPipeLength()

        End Set
    End Property

    Friend Property Roughness() As Single
        Get
            Roughness = mvarRoughness
        End Get

        Set(ByVal Value As Single)

            If EXE_Mode Then On Error Resume Next

            If Not mvarRoughness = Value Then
                mvarRoughness = Value
                ' Assigning the input roughness also overwrites the solver copy, so any
                ' solver-side roughness is discarded until the solver sets it again.
                mvarSolverRoughness = mvarRoughness
                RoughnessChange()
            End If

        End Set

    End Property

    ''' <summary>
    ''' The reduced variants return the same value as their unreduced counterparts; roughness is not
    ''' changed by insulation or scaling.
    ''' </summary>
    Friend ReadOnly Property RoughnessSelect(Optional ByVal diaChangeType As diaChangeEnum = diaChangeEnum.diaSolver) As Single
        Get
            Select Case diaChangeType
                Case diaChangeEnum.diaInput, diaChangeEnum.diaInputReduced
                    RoughnessSelect = mvarRoughness
                Case diaChangeEnum.diaSolver, diaChangeEnum.diaSolverReduced
                    RoughnessSelect = mvarSolverRoughness
            End Select
        End Get

    End Property

    Friend Property RoughnessUnits() As String
        Get
            RoughnessUnits = mvarRoughnessUnits
        End Get
        Set(ByVal Value As String)

            If EXE_Mode Then On Error Resume Next

            ' The trimmed value is compared with the stored units, so a value that differs only by
            ' surrounding spaces is not treated as a change.
            If Not mvarRoughnessUnits = Value.Trim Then
                If UnitsExist(Value) Then
                    mvarRoughnessUnits = Value.Trim
                Else
                    ' Unrecognized units are stored as "None" rather than rejected, and
                    ' RoughnessChange still runs.
                    mvarRoughnessUnits = "None"
                End If

                RoughnessChange()

            End If

            ' The solver units are kept equal to the input units; when both blocks fire,
            ' RoughnessChange runs twice in one assignment.
            If Not mvarSolverRoughnessUnits = mvarRoughnessUnits Then
                mvarSolverRoughnessUnits = mvarRoughnessUnits 'Used to hold value in SI(SystemUnits) units when solving simulation
                RoughnessChange()
            End If

        End Set

    End Property
    Friend ReadOnly Property RoughnessUnitsSelect(Optional ByVal diaChangeType As diaChangeEnum = diaChangeEnum.diaSolver) As String
        Get
            Select Case diaChangeType
                Case diaChangeEnum.diaInput, diaChangeEnum.diaInputReduced
                    RoughnessUnitsSelect = mvarRoughnessUnits
                Case diaChangeEnum.diaSolver, diaChangeEnum.diaSolverReduced
                    RoughnessUnitsSelect = mvarSolverRoughnessUnits
            End Select
        End Get
    End Property

    Friend Property RoughnessType() As Integer
        Get
            RoughnessType = mvarRoughnessType
        End Get
        Set(ByVal Value As Integer)

            If EXE_Mode Then On Error Resume Next

            If Not mvarRoughnessType = Value Then
                mvarRoughnessType = Value
                ' As with Roughness, setting the input type resets the solver type to match it.
                mvarSolverRoughnessType = mvarRoughnessType
                RoughnessChange()
            End If

        End Set
    End Property

    Friend ReadOnly Property RoughnessTypeSelect(Optional ByVal diaChangeType As diaChangeEnum = diaChangeEnum.diaSolver) As Integer
        Get
            'Output Type Options = diaInput, diaInputReduced, diaSolver, diaSolverReduced
            Select Case diaChangeType
                Case diaChangeEnum.diaInput, diaChangeEnum.diaInputReduced
                    RoughnessTypeSelect = mvarRoughnessType
                Case diaChangeEnum.diaSolver, diaChangeEnum.diaSolverReduced
                    RoughnessTypeSelect = mvarSolverRoughnessType
            End Select
        End Get
    End Property
    Friend Property Number() As Integer
        Get
            Number = mvarNumber
        End Get

        Set(ByVal Value As Integer)

            Dim jPipeIndex As Integer
            Dim TagOKToUse As Boolean

            If EXE_Mode Then On Error Resume Next

            ' Everything below runs only on a real change, and mvarNumber keeps the old tag until
            ' near the end because each registry update is keyed by the old number.
            If Value <> mvarNumber Then

                ' While a file is loading the registries are skipped, and only the graph, alert,
                ' junction and label steps below run.
                If Not LoadFlag Then

                    TagOKToUse = PipeTagRegister.IsTagOKToUse(Value)

                    ' Tag 100000 is accepted even if the register rejects it when RenumberFlag is
                    ' set.
                    If Not (TagOKToUse) And Value = 100000 And RenumberFlag Then
                        TagOKToUse = True
                    End If

                    ' A rejected tag shows a message and leaves the property without touching any
                    ' registry, so the pipe keeps its old number.
                    If Not TagOKToUse Then
                        ShowMessage("Pipe P" & ToSTR(mvarNumber) & " cannot be changed to P" & ToSTR(Value) & ".", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
                        Exit Property
                    End If


                    PipeTagRegister.ChangeTag(mvarNumber, Value,
                                              ScenarioMgr.CurrentPathName(), PipeIndex, 0)


                    ScenarioMgr.Scenario(ScenarioMgr.CurrentNumber).ChangeScenarioJctPipe(COMPDATA.objtypesEnum.objtypePipe, mvarNumber, Value, mvarName, 0)

                    ' The literal 2 passed here, to Bookmarks and to GSCManager is the object-type
                    ' code these calls use for pipes.
                    ScenarioMgr.ChangeChildrenTags(2,
                                                   ScenarioMgr.CurrentPathName(), mvarNumber, Value, mvarName, 0)

                    Bookmarks.ChangeBookmarkTag(mvarNumber, Value, 2)

                    WkspGroups.ChangeObjTag(objtypesEnum.objtypePipe, mvarNumber, Value)

                    'Code added June 2018 to fix problem with renaming a child model on a parent scenario's open block.
                    If PipeTagRegister.IsTagUsedInAParentScenario(mvarNumber) Then
                        'PARENT SCENARIO CONNECTION
                        'If an original pipe connection was made between 
                        'two branches through a parent scenario's connector
                        'then no data are stored in data tables for the pipes
                        'Changes to pipes in child branches are logged in office (and GSC table)
                        'This is done by just increasing the pipe tag by a million
                        'and logging the tag number in the Gscedt table of Office.Mdb
                        'This code was implemented 6/2006 - some older projects dont have it in the tables.
                        'DONT CHANGE TAGS INVLOVING PARENT SCENARIOS - already logged in data base - leave logged changes
                    Else
                        GSCManager.ChangeObjTag(2, mvarNumber, Value)
                    End If

                    ' Other pipes whose LinkData points at this pipe's old tag are redirected to
                    ' the new tag; the pipe itself is skipped, and a zero or negative LinkData is
                    ' never changed.
                    For jPipeIndex = 1 To MaxPipeIndex
                        If Not jPipeIndex = PipeIndex Then
                            With PipeObj(jPipeIndex)
                                If .LinkData = mvarNumber And .LinkData > 0 Then
                                    .LinkData = Value
                                End If
                            End With
                        End If
                    Next jPipeIndex
                End If

                ' A pipe with tag 0 has no graph items yet, so the graph update is skipped for it.
                If mvarNumber <> 0 Then Graph.GraphItemsUpdatePipeTags(mvarNumber, Value)

                If NumDesignAlerts > 0 Then DesignAlertMgr.ReMapAllObjectsAndSets()
                If Not ThisIsATempobj Then GraphicsChange = True

                ' Connected junctions are updated while mvarNumber still holds the old tag, and
                ' only then is the new tag stored.
                ChangeJctsOnNumChange(mvarNumber, Value)

                mvarNumber = Value

                ' The label is redrawn after the new number is stored so that it shows the new
                ' tag.
                If Not LoadFlag Then UpdateLabel(True)

            End If
        End Set

    End Property

    Friend Property Name() As String
        Get
            Name = mvarName
        End Get
        Set(ByVal Value As String)

            Dim tempStr As String

            If EXE_Mode Then On Error Resume Next

            ' The name is cleaned before it is compared, so input that differs only in characters
            ' Clean_String changes does not count as a change.
            tempStr = Clean_String(Value)

            If mvarName <> tempStr Then
                mvarName = tempStr
                ' Temporary objects never set GraphicsChange, so edits to them do not trigger a
                ' redraw.
                If Not ThisIsATempobj Then GraphicsChange = True
            End If

        End Set
    End Property

    Friend Property NSections() As Integer
        Get
            NSections = mvarNSections
        End Get
        Set(ByVal Value As Integer)
            mvarNSections = Value
        End Set
    End Property

    Friend ReadOnly Property GetErrorString() As String
        Get
            ' Reading the error text also clears it, so a second read returns an empty string
            ' until a new error is recorded.
            GetErrorString = mvarErrorString
            mvarErrorString = ""
        End Get
    End Property

    Friend Property NumParallelPipes() As Integer
        Get
            NumParallelPipes = mvarNumParallelPipes
        End Get
        Set(ByVal Value As Integer)
            mvarNumParallelPipes = Value
            ' Zero or negative counts are stored as 1, which keeps the parallel multiplier in Area
            ' valid.
            If mvarNumParallelPipes < 1 Then mvarNumParallelPipes = 1
        End Set
    End Property

    Friend ReadOnly Property YCenter() As Single
        Get
            ' Vertex arrays are 1-based, so index 1 and index PointsCount are the first and last
            ' points. With endpoint Y values 100 and 300 the center is 200; intermediate bends are
            ' ignored.
            YCenter = 0.5 * (mvarY(1) + mvarY(DirectCast(mGoPipe.RealLink, GoStroke).PointsCount))
        End Get
    End Property

    Friend ReadOnly Property XCenter() As Single
        Get
            ' X values are read through the class's default indexed property, with the same first
            ' and last indices as YCenter.
            XCenter = 0.5 * (Me(1) + Me(DirectCast(mGoPipe.RealLink, GoStroke).PointsCount))
        End Get
    End Property

    Friend ReadOnly Property CostDBDesc(ByVal Index As Integer) As String
        Get
            ' Outside 1 to mvarNumCostDBsUsed nothing is assigned, so the property returns Nothing
            ' rather than an empty string.
            If Index > 0 And Index <= mvarNumCostDBsUsed Then
                CostDBDesc = mvarCostDBDesc(Index)
            End If
        End Get
    End Property

    Friend Property CostMultUnits() As String
        Get
            CostMultUnits = mvarCostMultUnits
        End Get
        Set(ByVal Value As String)
            ' Units outside family 22 are ignored and the previous units are kept, with no
            ' message.
            If IsUnitsInFamily(22, Value) Then 'confirms that units are in a ratio family
                mvarCostMultUnits = Value
            End If
        End Set
    End Property

    Friend Property Xwksp(ByVal Index As Integer) As Single

        Get

            If EXE_Mode Then On Error Resume Next

            ' Reads outside the range return 0 and writes outside it are ignored, so callers get
            ' no error for a bad index.
            If Index < 0 Or Index > DirectCast(mGoPipe.RealLink, GoStroke).PointsCount Then
                Xwksp = 0
            Else
                Xwksp = Me(Index)
            End If

        End Get
        Set(value As Single)

            If EXE_Mode Then On Error Resume Next

            If Index > 0 And Index <= DirectCast(mGoPipe.RealLink, GoStroke).PointsCount Then
                Me(Index) = Value
            End If

        End Set
    End Property

    Friend Property Xactual(ByVal Index As Integer) As Single
        Get

            If EXE_Mode Then On Error Resume Next

            ' The actual coordinates use 1 to PointsCount, the same bounds as the workspace
            ' coordinates.
            If Index <= 0 Or Index > DirectCast(mGoPipe.RealLink, GoStroke).PointsCount Then
                Xactual = 0
            Else
                Xactual = mvarXactual(Index)
            End If

        End Get
        Set(ByVal Value As Single)

            If EXE_Mode Then On Error Resume Next

            If Index > 0 And Index <= DirectCast(mGoPipe.RealLink, GoStroke).PointsCount Then
                mvarXactual(Index) = Value
            End If

        End Set
    End Property

    Friend Property Yactual(ByVal Index As Integer) As Single
        Get

            If EXE_Mode Then On Error Resume Next

            If Index <= 0 Or Index > DirectCast(mGoPipe.RealLink, GoStroke).PointsCount Then
                Yactual = 0
            Else
                Yactual = mvarYactual(Index)
            End If

        End Get
        Set(ByVal Value As Single)

            If EXE_Mode Then On Error Resume Next

            If Index > 0 And Index <= DirectCast(mGoPipe.RealLink, GoStroke).PointsCount Then
                mvarYactual(Index) = Value
            End If

        End Set
    End Property

    Friend Property Ywksp(ByVal Index As Integer) As Single

        Get

            If EXE_Mode Then On Error Resume Next

            If Index <= 0 Or Index > DirectCast(mGoPipe.RealLink, GoStroke).PointsCount Then
                Ywksp = 0
            Else
                Ywksp = mvarY(Index)
            End If

        End Get
        Set(value As Single)

            If EXE_Mode Then On Error Resume Next

            If Index > 0 And Index <= DirectCast(mGoPipe.RealLink, GoStroke).PointsCount Then
                mvarY(Index) = Value
            End If

        End Set
    End Property

    Friend Property Zactual(ByVal Index As Integer) As Single
        Get

            If EXE_Mode Then On Error Resume Next

            If Index <= 0 Or Index > DirectCast(mGoPipe.RealLink, GoStroke).PointsCount Then
                Zactual = 0
            Else
                Zactual = mvarZactual(Index)
            End If

        End Get
        Set(ByVal Value As Single)

            If EXE_Mode Then On Error Resume Next

            If Index > 0 And Index <= DirectCast(mGoPipe.RealLink, GoStroke).PointsCount Then
                mvarZactual(Index) = Value
            End If

        End Set
    End Property

    Friend Property Zwksp(ByVal Index As Integer) As Single
        Get
            ' Added May 2018

            If EXE_Mode Then On Error Resume Next

            If Index <= 0 Or Index > DirectCast(mGoPipe.RealLink, GoStroke).PointsCount Then
                Zwksp = 0
            Else
                Zwksp = mvarZ(Index)
            End If

        End Get
        Set(value As Single)

            If EXE_Mode Then On Error Resume Next

            If Index > 0 And Index <= DirectCast(mGoPipe.RealLink, GoStroke).PointsCount Then
            End If

        End Set
    End Property

    Friend ReadOnly Property PointEnd() As PointF
        Get
            Try
                ' GoStroke points are 0-based, so the last point is at PointsCount - 1, while the
                ' vertex arrays in this class use 1 to PointsCount.
                PointEnd = DirectCast(mGoPipe.RealLink, GoStroke).GetPoint(DirectCast(mGoPipe.RealLink, GoStroke).PointsCount - 1)
            Catch EX As Exception

            End Try
        End Get
    End Property

    Friend ReadOnly Property PointStart() As PointF
        Get
            Try
                ' If the link is missing or has no points, the exception is swallowed and the
                ' default PointF (0,0) is returned.
                PointStart = DirectCast(mGoPipe.RealLink, GoStroke).GetPoint(0)
            Catch EX As Exception

            End Try
        End Get
    End Property


    Friend Property HTResistance(ByVal Index As Integer) As CHTResistance
        Get
            If EXE_Mode Then On Error Resume Next
            HTResistance = mvarHTResistance(Index)
        End Get
        Set(ByVal Value As CHTResistance)
            'DO NOT USE - SET PROPERTY TO CONSTRAIN IN HTGP

            If EXE_Mode Then On Error Resume Next

            ' Only slots 1 and 6 trigger a refresh of the convection coefficients; Hc_calc reads
            ' slot 6 as the ambient convection resistance.
            mvarHTResistance(Index) = Nothing

            mvarHTResistance(Index) = Value

            Select Case Index
                Case 1
                    UpdateConvCoefficients(Index)
                Case 6
                    UpdateConvCoefficients(Index)
            End Select
        End Set
    End Property

    Friend ReadOnly Property OutputPipePressureAverage(Optional ByVal SectionNumber As Integer = -1) As Double
        Get
            ' A zero sum of inlet and outlet pressure is taken to mean no solved pressures yet, so
            ' the estimates below are used instead.
            If mvarPipePressureInlet + mvarPipePressureOutlet <> 0 Then
                ' With no section given, the result is the plain mean: an inlet of 100 and an
                ' outlet of 80 give 90.
                If SectionNumber < 0 Then
                    Return (mvarPipePressureInlet + mvarPipePressureOutlet) / 2
                Else
                    ' A section number is passed as the position to Interpolate_Y_Variant, with
                    ' the inlet pressure at 0 and the outlet pressure at twice the wall section
                    ' count.
                    Return Interpolate_Y_Variant(SectionNumber, 0, 2 * mvarPipeWallHT.NumSections,
                                                 mvarPipePressureInlet, mvarPipePressureOutlet)
                End If
            Else
                If UpstreamJctIndex > 0 And DownstreamJctIndex > 0 Then
                    ' Before a solution exists, the average of the two end junctions' stagnation
                    ' pressures is used when both ends are connected.
                    OutputPipePressureAverage = (JctObj(UpstreamJctIndex).OutputPressureStag + JctObj(DownstreamJctIndex).OutputPressureStag) / 2
                    ' A junction average of zero or less falls back to the fluid pressure
                    ' converted to psia, or 14.7 psia when FluidGroup is set or the units are not
                    ' recognized.
                    If OutputPipePressureAverage <= 0 Then
                        If FluidGroup Then
                            OutputPipePressureAverage = 14.7
                        Else
                            If UnitsExist(FluidPressureUnits) Then
                                OutputPipePressureAverage = ConvertPressure(FluidPressure, FluidPressureUnits, "psia", -1)
                            Else
                                OutputPipePressureAverage = 14.7
                            End If
                        End If
                    End If

                Else
                    ' A pipe missing either end junction goes straight to the same fallback.
                    If FluidGroup Then
                        Return 14.7
                    Else
                        If UnitsExist(FluidPressureUnits) Then
                            Return ConvertPressure(FluidPressure, FluidPressureUnits, "psia", -1)
                        Else
                            Return 14.7
                        End If
                    End If
                End If

            End If
        End Get

    End Property

    Friend ReadOnly Property PipeElevationFeet(ByVal Location As Integer) As Single
        Get
            If EXE_Mode Then On Error Resume Next

            ' Location 1 is the begin elevation and 2 is the end elevation of the last length
            ' segment; any other value returns 0.
            If Location = 1 Then
                PipeElevationFeet = mvarBeginElevationFeet
            ElseIf Location = 2 Then
                PipeElevationFeet = mvarLengthSegmentEndElevFeet(mvarNumLengthSegments)
            End If

        End Get

    End Property

    Friend WriteOnly Property WallConductivityConstantData(ByVal Index As Integer) As Single
        Set(ByVal Value As Single)
            ' The index is not range checked here; an out-of-range index raises a runtime error.
            mvarWallConductivityConstantData(Index) = Value
        End Set
    End Property

    Friend Property WallThickness() As Single
        Get
            WallThickness = mvarWallThickness
        End Get
        Set(ByVal Value As Single)
            If mvarWallThickness <> Value Then
                mvarWallThickness = Value
                ' Wall thickness, modulus and soil rigidity recompute the wavespeed only when
                ' their own units are recognized, and only on a real change.
                If UnitsExist(mvarWallThicknessUnits) Then UpdateWavespeed()
            End If
        End Set
    End Property

    Friend Property WallThicknessUnits() As String
        Get
            WallThicknessUnits = mvarWallThicknessUnits
        End Get
        Set(ByVal Value As String)
            If mvarWallThicknessUnits <> Value Then
                mvarWallThicknessUnits = Value
                If UnitsExist(mvarWallThicknessUnits) Then
                    UpdateWavespeed()
                End If
            End If
        End Set
    End Property

    Friend Property ModulusElasticity() As Single
        Get
            ModulusElasticity = mvarModulusElasticity
        End Get
        Set(ByVal Value As Single)
            If mvarModulusElasticity <> Value Then
                mvarModulusElasticity = Value
                If UnitsExist(mvarModulusElasticityUnits) Then
                    UpdateWavespeed()
                End If
            End If
        End Set
    End Property

    Friend Property ModulusElasticityUnits() As String
        Get
            ModulusElasticityUnits = mvarModulusElasticityUnits
        End Get
        Set(ByVal Value As String)
            If mvarModulusElasticityUnits <> Value Then
                mvarModulusElasticityUnits = Value
                If UnitsExist(mvarModulusElasticityUnits) Then
                    UpdateWavespeed()
                End If
            End If
        End Set
    End Property

    Friend Property PoissonRatio() As Single
        Get
            PoissonRatio = mvarPoissonRatio
        End Get
        Set(ByVal Value As Single)
            If mvarPoissonRatio <> Value Then
                mvarPoissonRatio = Value
                ' Poisson's ratio and the restraint values are unitless, so they call
                ' UpdateWavespeed on any change without a units check.
                UpdateWavespeed()
            End If
        End Set

    End Property

    Friend Property RestraintType() As Integer
        Get
            RestraintType = mvarRestraintType
        End Get
        Set(ByVal Value As Integer)
            If mvarRestraintType <> Value Then
                mvarRestraintType = Value
                UpdateWavespeed()
            End If
        End Set
    End Property

    Friend Property RestraintValue() As Single
        Get
            RestraintValue = mvarRestraintValue
        End Get
        Set(ByVal Value As Single)
            If mvarRestraintValue <> Value Then
                mvarRestraintValue = Value
                UpdateWavespeed()
            End If
        End Set
    End Property

    Friend Property RockSoilRigidity() As Single
        Get
            RockSoilRigidity = mvarRockSoilRigidity
        End Get
        Set(ByVal Value As Single)
            If mvarRockSoilRigidity <> Value Then
                mvarRockSoilRigidity = Value
                If UnitsExist(mvarRockSoilRigidityUnits) Then
                    UpdateWavespeed()
                End If
            End If
        End Set
    End Property

    Friend Property RockSoilRigidityUnits() As String
        Get
            RockSoilRigidityUnits = mvarRockSoilRigidityUnits
        End Get
        Set(ByVal Value As String)
            If mvarRockSoilRigidityUnits <> Value Then
                mvarRockSoilRigidityUnits = Value
                If UnitsExist(mvarRockSoilRigidityUnits) Then
                    UpdateWavespeed()
                End If
            End If
        End Set
    End Property

    Friend Property Wavespeed() As Single
        Get
            Wavespeed = mvarWavespeed
        End Get
        Set(ByVal Value As Single)
            If mvarWavespeed <> Value Then
                mvarWavespeed = Value
                ' A new wavespeed or wavespeed units always triggers UpdateImpedance, so impedance
                ' follows wavespeed.
                UpdateImpedance()
            End If
        End Set
    End Property

    Friend Property WavespeedUnits() As String
        Get
            WavespeedUnits = mvarWavespeedUnits
        End Get
        Set(ByVal Value As String)
            If mvarWavespeedUnits <> Value Then
                mvarWavespeedUnits = Value
                UpdateImpedance()
            End If
        End Set
    End Property

    Friend Property WallConductivityIndex(ByVal Index As Integer) As Integer
        Get
            WallConductivityIndex = mvarWallConductivityIndex(Index)
        End Get
        Set(ByVal Value As Integer)
            mvarWallConductivityIndex(Index) = Value
        End Set
    End Property

    Friend Property AmbientTemperature() As Single
        Get
            AmbientTemperature = mvarAmbientTemperature
        End Get
        Set(ByVal Value As Single)
            mvarAmbientTemperature = Value
            ' The isothermal temperature is reset to -1 first, so it stays -1 unless the units are
            ' recognized and model 1 (isothermal) is active.
            mvarIsothermalTemperatureDegR = -1
            If UnitsExist(mvarAmbientTemperatureUnits) Then
                ' The empty target unit string gives the Rankine value stored in
                ' mvarAmbientTemperatureDegR; with unrecognized units that field keeps its
                ' previous value.
                mvarAmbientTemperatureDegR = ConvertTemperature(mvarAmbientTemperature, mvarAmbientTemperatureUnits, "")
                If mvarHeatTransferModel = 1 Then 'isothermal
                    mvarIsothermalTemperatureDegR = mvarAmbientTemperatureDegR
                End If
            End If
        End Set
    End Property

    Friend Property AmbientTemperatureUnits() As String
        Get
            AmbientTemperatureUnits = mvarAmbientTemperatureUnits
        End Get
        Set(ByVal Value As String)
            mvarAmbientTemperatureUnits = Value
            ' Same recalculation as the AmbientTemperature setter, so the units and the value can
            ' be assigned in either order.
            mvarIsothermalTemperatureDegR = -1
            If UnitsExist(mvarAmbientTemperatureUnits) Then
                mvarAmbientTemperatureDegR = ConvertTemperature(mvarAmbientTemperature, mvarAmbientTemperatureUnits, "")
                If mvarHeatTransferModel = 1 Then 'isothermal
                    mvarIsothermalTemperatureDegR = mvarAmbientTemperatureDegR
                End If
            End If
        End Set
    End Property

    Friend Property HeatTransferModel() As Integer
        Get
            HeatTransferModel = mvarHeatTransferModel
        End Get
        Set(ByVal Value As Integer)
            mvarHeatTransferModel = Value
            ' Switching to model 1 sets the isothermal temperature to the ambient value converted
            ' to Rankine; any other model, or unrecognized units, gives -1.
            If mvarHeatTransferModel = 1 And UnitsExist(mvarAmbientTemperatureUnits) Then
                mvarIsothermalTemperatureDegR = ConvertTemperature(mvarAmbientTemperature, mvarAmbientTemperatureUnits, "")
            Else
                mvarIsothermalTemperatureDegR = -1
            End If
        End Set
    End Property

    Friend Property HeatFluxWithConvection() As Single
        Get
            HeatFluxWithConvection = mvarHeatFluxWithConvection
        End Get
        Set(ByVal Value As Single)
            mvarHeatFluxWithConvection = Value
            ' The pipe heat flux is zeroed first and is set only for heat transfer models 5 and 6
            ' with recognized units.
            mvarPipeHeatFluxWithConvection = 0
            If UnitsExist(mvarHeatFluxWithConvectionUnits) Then
                Select Case HeatTransferModel
                    Case 5, 6
                        ' The input is converted to Btu/s per sq ft and multiplied by 3600 to give
                        ' Btu/hr per sq ft: an input of 1 Btu/s-ft2 gives 3600.
                        mvarPipeHeatFluxWithConvection = mvarHeatFluxWithConvection * Convert_To_Btu_p_s_ft2(mvarHeatFluxWithConvectionUnits) * 3600
                End Select
            End If
        End Set
    End Property
    ''' <summary>
    ''' Ambient convection coefficient from this pipe's correlation (HTResistance(6).ConvectionCoeff)
    ''' for an outer surface at TSurface and ambient at TAmbient, without the design factor. The
    ''' coefficient is written to hCoef and returned; a user-input coefficient is returned as given.
    ''' </summary>
    Friend Function Hc_calc(ByRef hCoef As Single, ByVal TSurface As Double, ByVal TAmbient As Double) As Single
        ' With a user-input coefficient, hCoef is returned as given and no correlation runs.
        If HTResistance(6).ConductivitySourceType = ConvectionCoeffSourceEnum.nUserInput Then Return hCoef
        ' The pipe index is looked up from this pipe's tag, and the correlation functions take
        ' that index.
        Dim PipeIndex As Integer = PipeIndexFromTag(Number)
        ' ConvectionCoeff holds the correlation type as a number, and it is rounded to the nearest
        ' integer before it is compared with the enum values.
        Select Case CommonNumbers.NearInteger(CObj(HTResistance(6).ConvectionCoeff), True)
            Case AmbientHeatTransferTypeEnum.Horizontal_Cylinder_Churchill
                hCoef = hc_correlation_ChurchillChu_Horizontal(PipeIndex, TSurface, TAmbient)
            Case AmbientHeatTransferTypeEnum.Vertical_Cylinder_Churchill
                hCoef = hc_correlation_ChurchillChu_Vertical(PipeIndex, TSurface, TAmbient)
            Case AmbientHeatTransferTypeEnum.Forced_External_Pipes_ChurchillBerstein
                hCoef = hc_correlation_ChurchillBerstein(PipeIndex, TSurface, TAmbient)
        End Select
        ' An unmatched correlation type leaves hCoef as the caller passed it.
        Return hCoef
    End Function

    ''' <summary>
    ''' Highest outer surface temperature along the pipe's wall sections (nodes 0 to NumSections).
    ''' </summary>
    Friend ReadOnly Property MaxExternalWallTemp() As Double
        Get
            Dim PipeIndex As Integer = PipeIndexFromTag(Number)
            ' The scan starts at node 0 and then covers sections 1 to NumSections, so a wall with
            ' zero sections returns the node-0 outer temperature.
            Dim TMax As Double = GetOuterSurfaceTemp(PipeIndex, 0, 0)
            For i As Integer = 1 To PipeWallHT.NumSections
                TMax = Math.Max(TMax, GetOuterSurfaceTemp(PipeIndex, 0, i))
            Next
            Return TMax
        End Get
    End Property
End Class
