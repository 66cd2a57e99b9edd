' Plots pipe results as profile curves against distance along chosen flow paths on a DevExpress
' chart, with an optional second y axis. SetupGraph stores the plotted quantity, units and scale
' factors for one axis per call. Flow paths are added and tied to plot slots through the count and
' index properties, and SetupProfileOffsets shifts paths that share a pipe so they line up.
' PlotProfile fills the XData and YData arrays, one row per curve and one column per point, and
' LoadChart turns the rows into series. The first call needs FirstPlot True to size arrays,
' compute x values and create series; later calls refresh only animated rows.
Option Strict Off
Option Explicit On

Imports DevExpress.Data.Helpers
Imports DevExpress.XtraPrinting.Native
Imports System.Web
Imports System.Windows

Friend Class cGraphTransient

    ''' <summary>
    ''' A plotted y is FactorY times the base-unit value plus OffSetY. For example, with a factor of
    ''' 2 and an offset of 10, a stored 50 plots as 110.
    ''' </summary>
    Dim FactorY, OffSetY As Single ' saves the conversion factor and offset for y-axis
    ''' <summary>
    ''' Multiplies lengths kept in feet (pipe lengths, section positions and path offsets) to give x
    ''' values in XUnits; set from Convert_From_Feet in SetupGraph.
    ''' </summary>
    Dim FactorX As Single ' saves the conversion factor for x-axis
    ''' <summary>
    ''' Reset to zero by SetupGraph whenever the primary axis is set up.
    ''' </summary>
    Dim mvarOffSetX As Single ' saves the offset for x axis
    Dim XUnits As String ' saves the x-axis units for application
    Dim YUnits As String ' saves the y-axis units for application
    Friend Property YMin As Double
    Friend Property YMax As Double
    Friend Property Y2Min As Double
    Friend Property Y2Max As Double
    ''' <summary>
    ''' Second-axis counterpart of FactorY, used in place of it during the second pass of
    ''' PlotProfile.
    ''' </summary>
    Dim mvarFactorYY2 As Single ' saves the conversion factor for y-axis
    Dim mvarOffSetYY2 As Single ' saves the offset for y axis
    ''' <summary>
    ''' Second-axis counterpart of FactorX; PlotProfile uses it as the x factor during its second
    ''' pass.
    ''' </summary>
    Dim mvarFactorXY2 As Single ' saves the conversion factor for x-axis
    Dim mvarOffSetXY2 As Single ' saves the offset for x axis
    Dim XUnitsY2 As String ' saves the x-axis units for application
    Dim YUnitsY2 As String ' saves the y-axis units for application

    ''' <summary>
    ''' Quantity on the primary y axis; it picks the conversion branch in SetupGraph and the field
    ''' read in GetInternalParameter.
    ''' </summary>
    Dim OutputParameter As GlobalMod.GraphProfileEnum ' saves the analysis variable for which we are getting data
    ''' <summary>
    ''' PlotProfile treats -1 as "no second axis" and makes one pass; any other value, including the
    ''' one held before SetupGraph runs with Y2 True, gives a second pass over every group and plot
    ''' kind.
    ''' </summary>
    Dim OutputParameterY2 As GlobalMod.GraphProfileEnum

    ''' <summary>
    ''' Count of real profile paths; it also equals the upper bound of mvarProfileFlowPaths, because
    ''' AddProfileFlowPath redimensions the array to this count.
    ''' </summary>
    Dim mvarNumProfileFlowPaths As Integer
    ''' <summary>
    ''' Element 0 is the boundary path created in the constructor; real paths sit at 1 through
    ''' mvarNumProfileFlowPaths.
    ''' </summary>
    Dim mvarProfileFlowPaths() As cFlowPath 'set of paths through system along which profile data will be plotted
    Dim mvarNumGradelineFlowPaths As Integer
    Dim mvarGradelineFlowPaths() As cFlowPath 'set of paths through system along which gradeline data will be plotted

    ''' <summary>
    ''' Stride through point columns in LoadChart, which starts at column 1. A value of 3 draws
    ''' columns 1, 4, 7 and so on; 0 is replaced by 1 before use.
    ''' </summary>
    Friend SkipData As Integer = 1

    Dim mvarNumProfilePlots As Integer
    Friend NumProfileDesignLimits As Integer ' number of design limits plotted; initialized for each new case on column graphs
    ''' <summary>
    ''' Sets the column count of XData and YData on the first plot. It has to cover the longest
    ''' path's point count (pipe sections plus one, summed over the path), which
    ''' GetMaxPointsInAnyProfileFlowPath computes.
    ''' </summary>
    Friend NumProfilePoints As Integer ' number of points (pipe ends) on all flowpaths that can be plotted; set during first plot of profile data
    ''' <summary>
    ''' Used from index 1; slot 0 is allocated by the NumProfilePlots setter but not read through
    ''' the property.
    ''' </summary>
    Dim mvarProfileFlowPathIndexForPlot() As Integer 'array to store the flowpath index for each profile plot; if enthalpy drag is between flowpath 2 & 3, then element 1 = 3
    Dim mvarNumGradelinePlots As Integer
    Friend NumGradelineDesignLimits As Integer
    Friend NumGradelinePoints As Integer
    Dim mvarGradelineFlowPathIndexForPlot() As Integer
    Dim mvarGradelineParameterForPlot() As Integer

    Friend NumStaticPlots As Integer 'number of points to be plotted as stairsteps
    Friend TimeBuildingArray As Single
    ''' <summary>
    ''' Running total, in seconds, of time spent inside PlotProfile before LoadChart is called.
    ''' </summary>
    Friend TimeTransferringToGraph As Single
    ''' <summary>
    ''' Created with the instance, so the getter returns an empty dictionary rather than Nothing
    ''' until something else is assigned.
    ''' </summary>
    Private _TransOutInfoPipes As New Dictionary(Of Integer, Dictionary(Of Integer, Integer))
    Friend Property TransOutInfoPipes As Dictionary(Of Integer, Dictionary(Of Integer, Integer))
        Get
            Return _TransOutInfoPipes
        End Get
        Set(ByVal value As Dictionary(Of Integer, Dictionary(Of Integer, Integer)))
            _TransOutInfoPipes = value
        End Set
    End Property
    Private _TransOutInfoJcts As New Dictionary(Of Integer, Dictionary(Of Integer, Integer))
    Friend Property TransOutInfoJcts As Dictionary(Of Integer, Dictionary(Of Integer, Integer))
        Get
            Return _TransOutInfoJcts
        End Get
        Set(ByVal value As Dictionary(Of Integer, Dictionary(Of Integer, Integer)))
            _TransOutInfoJcts = value
        End Set
    End Property
    Private _TransOutInfoPipeTransWHOutType As New Dictionary(Of Integer, List(Of Integer))
    Friend Property TransOutInfoPipeTransWHOutType As Dictionary(Of Integer, List(Of Integer))
        Get
            Return _TransOutInfoPipeTransWHOutType
        End Get
        Set(ByVal value As Dictionary(Of Integer, List(Of Integer)))
            _TransOutInfoPipeTransWHOutType = value
        End Set
    End Property
    Private _PipeNumComputeSec As New Dictionary(Of Integer, List(Of Integer))
    Friend Property PipeNumComputeSec As Dictionary(Of Integer, List(Of Integer))
        Get
            Return _PipeNumComputeSec
        End Get
        Set(ByVal value As Dictionary(Of Integer, List(Of Integer)))
            _PipeNumComputeSec = value
        End Set
    End Property
    Private _TransOutInfoPipeSecNums As New Dictionary(Of Integer, Dictionary(Of Integer, Integer))
    Friend Property TransOutInfoPipeSecNums As Dictionary(Of Integer, Dictionary(Of Integer, Integer))
        Get
            Return _TransOutInfoPipeSecNums
        End Get
        Set(ByVal value As Dictionary(Of Integer, Dictionary(Of Integer, Integer)))
            _TransOutInfoPipeSecNums = value
        End Set
    End Property
    Private _TransOutInfoTransientInfo As New Dictionary(Of Integer, TransientInfo)
    Friend Property TransOutInfoTransientInfo As Dictionary(Of Integer, TransientInfo)
        Get
            Return _TransOutInfoTransientInfo
        End Get
        Set(ByVal value As Dictionary(Of Integer, TransientInfo))
            _TransOutInfoTransientInfo = value
        End Set
    End Property

    ''' <summary>
    ''' The Y2 flag chooses which set of fields is written, so one call configures one axis and the
    ''' other axis keeps its earlier settings. Both offsets are reset to zero first. As a result,
    ''' only the temperature branch can hand back a nonzero y offset, and no other quantity inherits
    ''' one from an earlier temperature setup.
    ''' </summary>
    Friend Sub SetupGraph(ByRef TempOutputParameter As GlobalMod.GraphProfileEnum, ByRef TempXUnits As String, ByRef TempYUnits As String, ByVal Y2 As Boolean)
        '--------------------------------------------------------------
        'This routine sets up the necessary data for creating/updating a graph
        'of physical or hydraulic results versus time
        '--------------------------------------------------------------
        If Y2 Then

            XUnitsY2 = TempXUnits

            YUnitsY2 = TempYUnits

            OutputParameterY2 = TempOutputParameter

            mvarOffSetXY2 = 0
            ' The x factor comes only from XUnitsY2. The second axis can therefore use its own
            ' length unit for the same flow path.
            mvarFactorXY2 = UNITS.Convert_From_Feet(XUnitsY2)
            mvarOffSetYY2 = 0
        Else
            XUnits = TempXUnits

            YUnits = TempYUnits

            OutputParameter = TempOutputParameter

            mvarOffSetX = 0
            FactorX = UNITS.Convert_From_Feet(XUnits)
            OffSetY = 0
        End If
        'Trap for pressure variable; if absolute, we have to worry about gage vs. absolute scaling
        If Y2 Then

            Select Case OutputParameterY2

                ' Absolute pressure units get a plain factor from converting 1 psia. Gauge units
                ' keep a factor of 1, because PlotProfile converts each gauge point separately
                ' with an ambient pressure, which a single factor cannot express.
                Case GlobalMod.GraphProfileEnum.GraphProfilePressureStagnation, GlobalMod.GraphProfileEnum.GraphProfilePressureStatic
                    If UNITS.IsPressAbsolute(YUnitsY2) Then
                        mvarFactorYY2 = UNITS.ConvertPressure(1, "psia", YUnitsY2)
                    Else
                        mvarFactorYY2 = 1
                    End If
                Case GlobalMod.GraphProfileEnum.GraphProfileTemperatureStagnation, GlobalMod.GraphProfileEnum.GraphProfileTemperatureStatic, GlobalMod.GraphProfileEnum.GraphProfileTemperatureWall, GlobalMod.GraphProfileEnum.GraphProfileTemperatureOuterSurf

                    ' Temperature needs both a factor and an offset, so both second-axis fields
                    ' are handed to the conversion routine instead of assigning a factor alone.
                    UNITS.GetTemperatureConversionConstants(YUnitsY2, mvarFactorYY2, mvarOffSetYY2)


                Case GlobalMod.GraphProfileEnum.GraphProfileConductivity

                    mvarFactorYY2 = UNITS.Convert_From_Btu_p_hr_ft_R(YUnitsY2)

                Case GlobalMod.GraphProfileEnum.GraphProfileConvectionCoefficientInternal, GlobalMod.GraphProfileEnum.GraphProfileConvectionCoefficientOverall, GlobalMod.GraphProfileEnum.GraphProfileConvectionCoefficientExternal

                    mvarFactorYY2 = UNITS.Convert_From_Btu_p_hr_ft2_R(YUnitsY2)

                Case GlobalMod.GraphProfileEnum.GraphProfileDensityStagnation, GlobalMod.GraphProfileEnum.GraphProfileDensityStatic

                    mvarFactorYY2 = UNITS.Convert_From_lbm_ft3(YUnitsY2)

                Case GlobalMod.GraphProfileEnum.GraphProfileEnthalpyStagnation, GlobalMod.GraphProfileEnum.GraphProfileEnthalpyStatic

                    mvarFactorYY2 = UNITS.Convert_To_Btu_p_lbm(YUnitsY2)

                Case GlobalMod.GraphProfileEnum.GraphProfileMassFlowrate

                    mvarFactorYY2 = UNITS.Convert_from_lbm_s(YUnitsY2)

                Case GlobalMod.GraphProfileEnum.GraphProfileSpecificHeat

                    mvarFactorYY2 = UNITS.Convert_From_Btu_p_lbm_R(YUnitsY2)

                Case GlobalMod.GraphProfileEnum.GraphProfileVolumetricFlowrate

                    mvarFactorYY2 = UNITS.Convert_From_CFS(YUnitsY2)

                Case GlobalMod.GraphProfileEnum.GraphProfileVelocity, GlobalMod.GraphProfileEnum.GraphProfileVelocitySonic

                    mvarFactorYY2 = UNITS.Convert_From_FPS(YUnitsY2)

                Case GlobalMod.GraphProfileEnum.GraphProfileViscosity

                    mvarFactorYY2 = UNITS.Convert_From_lbm_p_sec_ft(YUnitsY2)

                Case GlobalMod.GraphProfileEnum.GraphProfileResidenceTime

                    mvarFactorYY2 = UNITS.Convert_From_seconds(YUnitsY2)

                ' Quantities with no branch here, such as Reynolds number, Mach number, friction
                ' factor or compressibility factor, are plotted unscaled.
                Case Else 'should not occur
                    mvarFactorYY2 = 1

            End Select
        End If
        ' Same mapping as the second-axis block above, writing the primary fields instead.
        If Not Y2 Then
            Select Case OutputParameter

                Case GlobalMod.GraphProfileEnum.GraphProfilePressureStagnation, GlobalMod.GraphProfileEnum.GraphProfilePressureStatic
                    If UNITS.IsPressAbsolute(YUnits) Then
                        ' Factor for 1 psia in the chosen absolute unit; gauge units fall to 1 and
                        ' are converted per point in PlotProfile.
                        FactorY = UNITS.ConvertPressure(1, "psia", YUnits)
                    Else
                        FactorY = 1
                    End If
                Case GlobalMod.GraphProfileEnum.GraphProfileTemperatureStagnation, GlobalMod.GraphProfileEnum.GraphProfileTemperatureStatic, GlobalMod.GraphProfileEnum.GraphProfileTemperatureWall, GlobalMod.GraphProfileEnum.GraphProfileTemperatureOuterSurf

                    ' Fills FactorY and OffSetY together for temperatures.
                    UNITS.GetTemperatureConversionConstants(YUnits, FactorY, OffSetY)


                Case GlobalMod.GraphProfileEnum.GraphProfileConductivity

                    FactorY = UNITS.Convert_From_Btu_p_hr_ft_R(YUnits)

                Case GlobalMod.GraphProfileEnum.GraphProfileConvectionCoefficientInternal, GlobalMod.GraphProfileEnum.GraphProfileConvectionCoefficientOverall, GlobalMod.GraphProfileEnum.GraphProfileConvectionCoefficientExternal

                    FactorY = UNITS.Convert_From_Btu_p_hr_ft2_R(YUnits)

                Case GlobalMod.GraphProfileEnum.GraphProfileDensityStagnation, GlobalMod.GraphProfileEnum.GraphProfileDensityStatic

                    FactorY = UNITS.Convert_From_lbm_ft3(YUnits)

                Case GlobalMod.GraphProfileEnum.GraphProfileEnthalpyStagnation, GlobalMod.GraphProfileEnum.GraphProfileEnthalpyStatic

                    FactorY = UNITS.Convert_To_Btu_p_lbm(YUnits)

                Case GlobalMod.GraphProfileEnum.GraphProfileMassFlowrate

                    FactorY = UNITS.Convert_from_lbm_s(YUnits)

                Case GlobalMod.GraphProfileEnum.GraphProfileSpecificHeat

                    FactorY = UNITS.Convert_From_Btu_p_lbm_R(YUnits)

                Case GlobalMod.GraphProfileEnum.GraphProfileVolumetricFlowrate

                    FactorY = UNITS.Convert_From_CFS(YUnits)

                Case GlobalMod.GraphProfileEnum.GraphProfileVelocity, GlobalMod.GraphProfileEnum.GraphProfileVelocitySonic

                    FactorY = UNITS.Convert_From_FPS(YUnits)

                Case GlobalMod.GraphProfileEnum.GraphProfileViscosity

                    FactorY = UNITS.Convert_From_lbm_p_sec_ft(YUnits)

                Case GlobalMod.GraphProfileEnum.GraphProfileResidenceTime

                    FactorY = UNITS.Convert_From_seconds(YUnits)

                Case Else 'should not occur
                    ' Unlisted quantities plot in their stored units.
                    FactorY = 1

            End Select
        End If
    End Sub


    ''' <summary>
    ''' Form whose GRA_Data chart receives the series built by LoadChart and whose JunctionLabels
    ''' list PlotProfile fills on the first plot.
    ''' </summary>
    Friend Property FRMGraph As GraphForm
    ''' <summary>
    ''' Row r is one curve, numbered from 1; column c is the c-th point along its path, also from 1.
    ''' A value of -1 marks a cell with no point. Column 0 is only a flag: -1 there marks the first
    ''' row meant for the second y axis.
    ''' </summary>
    Dim XData(,) As Single

    Friend ReadOnly Property NumProfileFlowPaths As Integer
        Get
            NumProfileFlowPaths = mvarNumProfileFlowPaths
        End Get
    End Property
    Friend ReadOnly Property NumGradelineFlowPaths As Integer
        Get
            NumGradelineFlowPaths = mvarNumGradelineFlowPaths
        End Get
    End Property

    ''' <summary>
    ''' Accepts 0 through the path count, where 0 is the boundary path. Any other index returns
    ''' Nothing, and a member call on the result then fails.
    ''' </summary>
    Default Friend ReadOnly Property ProfileFlowPaths(ByVal Index As Integer) As cFlowPath
        Get
            If (Index >= 0) And (Index <= mvarNumProfileFlowPaths) Then
                ProfileFlowPaths = mvarProfileFlowPaths(Index)
            End If
        End Get
    End Property
    Friend ReadOnly Property GradelineFlowPaths(ByVal Index As Integer) As cFlowPath
        Get
            If (Index >= 0) And (Index <= mvarNumGradelineFlowPaths) Then
                GradelineFlowPaths = mvarGradelineFlowPaths(Index)
            End If
        End Get
    End Property
    ''' <summary>
    ''' The array is sized Value + 1 so slots 1 through Value are usable. Preserve keeps path
    ''' indices already assigned when the count grows. A count of zero or less drops the array,
    ''' after which the index property getter returns 0.
    ''' </summary>
    Friend Property NumProfilePlots As Integer
        Get
            NumProfilePlots = mvarNumProfilePlots
        End Get
        Set(ByVal Value As Integer)
            mvarNumProfilePlots = Value
            If mvarNumProfilePlots > 0 Then
                ReDim Preserve mvarProfileFlowPathIndexForPlot(mvarNumProfilePlots)
            Else
                mvarProfileFlowPathIndexForPlot = Nothing
            End If
        End Set
    End Property
    ''' <summary>
    ''' Keeps the flow-path index array and the parameter array the same size. Both are dropped
    ''' together when the count falls to zero or below.
    ''' </summary>
    Friend Property NumGradelinePlots As Integer
        Get
            NumGradelinePlots = mvarNumGradelinePlots
        End Get
        Set(ByVal Value As Integer)
            mvarNumGradelinePlots = Value
            If mvarNumGradelinePlots > 0 Then
                ReDim Preserve mvarGradelineFlowPathIndexForPlot(mvarNumGradelinePlots)
                ReDim Preserve mvarGradelineParameterForPlot(mvarNumGradelinePlots)
            Else
                mvarGradelineFlowPathIndexForPlot = Nothing
                mvarGradelineParameterForPlot = Nothing
            End If
        End Set
    End Property
    ''' <summary>
    ''' Reads outside 1 through NumGradelinePlots return 0 and writes there are ignored, so a caller
    ''' cannot tell an out-of-range read from a stored 0.
    ''' </summary>
    Friend Property GradelineFlowPathIndexForPlot(ByVal Index As Integer) As Integer
        Get
            If (Index >= 1) And (Index <= NumGradelinePlots) Then
                GradelineFlowPathIndexForPlot = mvarGradelineFlowPathIndexForPlot(Index)
            End If
        End Get
        Set(ByVal Value As Integer)
            If (Index >= 1) And (Index <= NumGradelinePlots) Then
                mvarGradelineFlowPathIndexForPlot(Index) = Value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Slots are numbered from 1. A read outside the range returns 0, which names the boundary path
    ''' 0, and a write outside the range is ignored.
    ''' </summary>
    Friend Property ProfileFlowPathIndexForPlot(ByVal Index As Integer) As Integer
        Get
            If (Index >= 1) And (Index <= NumProfilePlots) Then
                ProfileFlowPathIndexForPlot = mvarProfileFlowPathIndexForPlot(Index)
            End If
        End Get
        Set(ByVal Value As Integer)
            If (Index >= 1) And (Index <= NumProfilePlots) Then
                mvarProfileFlowPathIndexForPlot(Index) = Value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Same bounds rule as GradelineFlowPathIndexForPlot, applied to the array sized alongside it.
    ''' </summary>
    Friend Property GradelineParameterForPlot(ByVal Index As Integer) As Integer
        Get
            If (Index >= 1) And (Index <= NumGradelinePlots) Then
                GradelineParameterForPlot = mvarGradelineParameterForPlot(Index)
            End If
        End Get
        Set(ByVal Value As Integer)
            If (Index >= 1) And (Index <= NumGradelinePlots) Then
                mvarGradelineParameterForPlot(Index) = Value
            End If
        End Set
    End Property


    ''' <summary>
    ''' Element 0 exists from construction. Clearing without ClearZero therefore leaves a
    ''' one-element array, and AddProfileFlowPath's ReDim Preserve always has something to extend.
    ''' </summary>
    Private Sub Class_Initialize_Renamed()
        'create boundary flowpaths that bracket all possible flowpaths for all graphs
        ReDim mvarProfileFlowPaths(0)
        mvarProfileFlowPaths(0) = New cFlowPath
        ReDim mvarGradelineFlowPaths(0)
        mvarGradelineFlowPaths(0) = New cFlowPath
    End Sub
    Friend Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub

    Private Sub Class_Terminate_Renamed()
        ClearProfileFlowPaths(True)
        ClearGradelineFlowPaths(True)
    End Sub
    Private Sub Class_Terminate()
        Class_Terminate_Renamed()
    End Sub

    ''' <summary>
    ''' Sets each real path to Nothing from the top down and resets the count. The array is not
    ''' shrunk here; the next AddProfileFlowPath call resizes it to one real slot. With ClearZero
    ''' set, the boundary path is dropped too, and ProfileFlowPaths(0) then returns Nothing.
    ''' </summary>
    Friend Sub ClearProfileFlowPaths(Optional ByRef ClearZero As Boolean = False)
        Dim i As Integer
        For i = NumProfileFlowPaths To 1 Step -1
            mvarProfileFlowPaths(i) = Nothing
        Next
        mvarNumProfileFlowPaths = 0
        If ClearZero Then
            mvarProfileFlowPaths(0) = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Gradeline twin of ClearProfileFlowPaths, with the same handling of element 0.
    ''' </summary>
    Friend Sub ClearGradelineFlowPaths(Optional ByRef ClearZero As Boolean = False)
        Dim i As Integer
        For i = NumGradelineFlowPaths To 1 Step -1
            mvarGradelineFlowPaths(i) = Nothing
        Next
        mvarNumGradelineFlowPaths = 0
        If ClearZero Then
            mvarGradelineFlowPaths(0) = Nothing
        End If

    End Sub

    ''' <summary>
    ''' The new path takes the index equal to the new count. For example, after two calls on a
    ''' cleared instance the paths sit at 1 and 2 and the array's upper bound is 2. A caller fills
    ''' the new path through ProfileFlowPaths(NumProfileFlowPaths).
    ''' </summary>
    Friend Sub AddProfileFlowPath()
        mvarNumProfileFlowPaths = mvarNumProfileFlowPaths + 1
        ReDim Preserve mvarProfileFlowPaths(mvarNumProfileFlowPaths)
        mvarProfileFlowPaths(mvarNumProfileFlowPaths) = New cFlowPath
    End Sub
    ''' <summary>
    ''' Same growth rule as AddProfileFlowPath, applied to the gradeline array.
    ''' </summary>
    Friend Sub AddGradelineFlowPath()
        mvarNumGradelineFlowPaths = mvarNumGradelineFlowPaths + 1
        ReDim Preserve mvarGradelineFlowPaths(mvarNumGradelineFlowPaths)
        mvarGradelineFlowPaths(mvarNumGradelineFlowPaths) = New cFlowPath
    End Sub
    ''' <summary>
    ''' Each set flag lowers PlotProfile's numMaxMin by one, or by two when a second axis is in use.
    ''' </summary>
    Friend Property ProfilePlotMaxDesignAlert As Boolean
    Friend Property ProfilePlotMinDesignAlert As Boolean
    Friend Property GradeLinePlotMaxDesignAlert As Boolean
    Friend Property GradeLinePlotMinDesignAlert As Boolean
    ''' <summary>
    ''' PlotProfile loops from item 1, so item 0 never produces a curve. For paramValMaxMin the
    ''' item's position chooses the curve: an even position plots minima and an odd position plots
    ''' maxima.
    ''' </summary>
    Friend Property ProfilePlots As New List(Of GlobalMod.paramValEnum)
    ''' <summary>
    ''' Each entry is a profile flow path index. Every group is combined with every plot kind from
    ''' item 1 on, giving one row per pair on each axis pass.
    ''' </summary>
    Friend Property ProfileGroups As New List(Of Integer)
    Friend Property GradelinePlots As New List(Of GlobalMod.paramValGradelineEnum)
    Friend Property GradelineGroups As New List(Of Integer)
    ''' <summary>
    ''' Keys are row numbers of animated outfile curves, recorded on the first plot. LoadChart
    ''' rebuilds only these rows on later calls, so rows not listed keep the series made on the
    ''' first plot.
    ''' </summary>
    Friend Property AnimationPlots As New Hashtable
    ''' <summary>
    ''' Rows and columns match XData. Rows that are not recomputed keep their values between calls,
    ''' because the array is redimensioned only on the first plot.
    ''' </summary>
    Dim YData(,) As Single ' array of x and y data to be plotted
    ''' <summary>
    ''' Builds one row of XData and YData for each axis pass, group and plot kind from ProfilePlots
    ''' item 1 on. Every section point of every pipe in the group's path gets a column. The first
    ''' call computes x positions and junction labels; later calls recompute y only for animated
    ''' kinds and pass the arrays to LoadChart. DesignAlerts, when given, needs four slots: maximum
    ''' and minimum messages for the primary axis, then the same for the second axis.
    ''' </summary>
    Friend Sub PlotProfile(Optional ByRef Time As Single = 0.0!, Optional ByRef localTimeStep As Integer = -1, Optional ByRef FirstPlot As Boolean = False, Optional ByRef DesignAlerts As String() = Nothing, Optional ByVal ScenarioIndex As Integer = 0)
        '--------------------------------------------------------------
        'This subroutine plots the specified profile data for profile flowpaths
        '--------------------------------------------------------------
        Dim tempYData As Single
        Dim temPipeJunc As Integer
        Dim tempMassFlowrate As Single
        Dim tempAmbientPress As Single
        Dim tempElevation As Single
        Dim temLastTimeStep As Integer
        Dim DictJctLabels As New System.Collections.Hashtable
        Dim JctLabels As New System.Collections.Hashtable
        Dim JctLabel As JunctionLabelData
        Dim CurrentPointIndex As Integer
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim nGroup As Integer
        Dim TempFlowPathLength As Single
        Dim Seg As Integer
        Dim nPipe As Integer
        Dim SecondPipeJunc As Integer
        Dim TempPipeLength As Single
        Dim TempLengthFeet As Single
        Dim SecondJunc As Integer
        Dim numMaxMin As Integer
        Dim numPipesUsed As Integer
        Dim q As Integer
        Dim PlotLoop As Integer
        Dim TempFactorX As Single
        Dim TempFactorY As Single
        Dim TempOffSetY As Single
        Dim TempUnits As String
        Dim tempOutputParameter As GraphProfileEnum
        Dim numPlotLoops As Integer
        Dim PlotPointCounter As Integer
        Dim StopTime As Single
        Dim TimeStepIndex As Integer

        ' Two passes when a second quantity is set: pass 1 uses the primary axis fields and pass 2
        ' the second-axis fields.
        If OutputParameterY2 = -1 Then
            numPlotLoops = 1
        Else
            numPlotLoops = 2
        End If
        ' Start time for the TimeTransferringToGraph total.
        StopTime = DateAndTime.Timer
        If FirstPlot Then
            ' Rows filled later number passes × groups × (ProfilePlots.Count − 1). NumProfilePlots
            ' must therefore be at least ProfilePlots.Count − 1. For example, 3 plots, 2 groups
            ' and 2 passes give rows up to 12.
            ReDim YData(NumProfilePlots * ProfileGroups.Count * numPlotLoops, NumProfilePoints)
            FRMGraph.JunctionLabels.Clear()
            ReDim XData(NumProfilePlots * ProfileGroups.Count * numPlotLoops, NumProfilePoints)
            ' Pre-filling x with -1 lets LoadChart skip columns past the end of a shorter path.
            For PlotLoop = 1 To NumProfilePlots * ProfileGroups.Count * numPlotLoops
                For CurrentPointIndex = 1 To NumProfilePoints
                    XData(PlotLoop, CurrentPointIndex) = -1
                Next
                ' LoadChart reads -1 in column 0 as the first row for the second y axis. Setting
                ' it on every second-pass row is what moves those rows onto that axis.
                If numPlotLoops = 2 And PlotLoop > NumProfilePlots * ProfileGroups.Count Then
                    If (OutputParameter = GraphProfileEnum.GraphProfileConvectionCoefficientOverall Or OutputParameter = GraphProfileEnum.GraphProfileDensityStagnation Or OutputParameter = GraphProfileEnum.GraphProfileTemperatureStagnation) And (OutputParameterY2 = GraphProfileEnum.GraphProfileConvectionCoefficientOverall Or OutputParameterY2 = GraphProfileEnum.GraphProfileDensityStagnation Or OutputParameterY2 = GraphProfileEnum.GraphProfileTemperatureStagnation) Then
                        'if children are all selected then the first plot group is the same as the second plot group, so skip
                    Else
                        'need to set this extra value to xdata so the last heat exchanger isn't cut off on the plot
                        XData(PlotLoop, 0) = -1
                    End If
                End If
            Next
        End If


        ' The time step is resolved only when an animated outfile curve is requested. A negative
        ' localTimeStep means the nearest stored step to Time is looked up instead.
        If ProfilePlots.Contains(ParamValEnum.paramValAnimateOutfile) Then
            TimeStepIndex = localTimeStep
            If TimeStepIndex < 0 Then
                TimeStepIndex = GetNearestTimeStep(Time, False)
            End If
        End If

        numMaxMin = NumProfilePlots
        If OutputParameterY2 = -1 Then
            If ProfilePlotMaxDesignAlert Then
                numMaxMin = numMaxMin - 1
            End If
            If ProfilePlotMinDesignAlert Then
                numMaxMin = numMaxMin - 1
            End If
        Else
            If ProfilePlotMaxDesignAlert Then
                numMaxMin = numMaxMin - 2
            End If
            If ProfilePlotMinDesignAlert Then
                numMaxMin = numMaxMin - 2
            End If
        End If
        ' The row counter advances once per plot kind, whether or not the row is recomputed. Row
        ' numbers therefore match between the first call and later calls, and the AnimationPlots
        ' keys stay valid.
        PlotPointCounter = 1
        For PlotLoop = 1 To numPlotLoops
            If PlotLoop = 1 Then
                tempOutputParameter = OutputParameter
                TempFactorX = FactorX
                TempFactorY = FactorY
                TempOffSetY = OffSetY
                TempUnits = YUnits
            Else
                tempOutputParameter = OutputParameterY2
                TempFactorX = mvarFactorXY2
                TempFactorY = mvarFactorYY2
                TempOffSetY = mvarOffSetYY2
                TempUnits = YUnitsY2

            End If
            ' Within a pass, groups change slowest: rows for group 0 come first, one per plot
            ' kind, then group 1.
            For nGroup = 0 To ProfileGroups.Count - 1
                For i = 1 To ProfilePlots.Count - 1
                    k = ProfileGroups.Item(nGroup)
                    ' On later calls only animated kinds are recomputed; every other row keeps the
                    ' YData and XData from the first plot.
                    If FirstPlot Or ProfilePlots(i) = ParamValEnum.paramValAnimateOutfile Or ProfilePlots(i) = ParamValEnum.paramValAnimateSolver Then
                        If FirstPlot Then
                            ' The x origin of the path is its alignment offset from
                            ' SetupProfileOffsets, converted to x units.
                            TempFlowPathLength = TempFactorX * ProfileFlowPaths(k).FlowPathLengthFeetOffSet
                        End If

                        ' Point numbering restarts for each row and runs continuously across the
                        ' pipes of the path.
                        CurrentPointIndex = 0
                        For nPipe = 1 To ProfileFlowPaths(k).NumPipes
                            temPipeJunc = ProfileFlowPaths(k).PipeIndex(nPipe)
                            j = ProfileFlowPaths(k).JctIndex(nPipe)
                            ' Holds the pipe's tag, which GetSingleValue turns back into a pipe
                            ' index and a transient file index.
                            temLastTimeStep = ProfileFlowPaths(k).PipeTag(nPipe)
                            SecondJunc = ProfileFlowPaths(k).JctTag(nPipe)
                            ' The result is used as the pipe's direction along the path. With 1,
                            ' sections are walked from 0 upward; otherwise they are walked from
                            ' the far end. For x, only 1 and 2 assign a value; any other result
                            ' leaves the pipe's cells at -1, so LoadChart omits them.
                            numPipesUsed = FindPipeEndpoint(temPipeJunc, j)
                            If FirstPlot Then
                                ' Full pipe length in x units, added to the running origin after
                                ' the pipe's points.
                                TempPipeLength = TempFactorX * PipeObj(temPipeJunc).LengthTotalFeet
                            End If

                            SecondPipeJunc = CurrentPointIndex
                            ' Holds the section count, so the pipe contributes count + 1 points,
                            ' sections 0 through count. The first point of the next pipe repeats
                            ' the x value of this pipe's last point.
                            TempLengthFeet = PipeObj(temPipeJunc).NumCompSections
                            For Q = 0 To TempLengthFeet
                                CurrentPointIndex = CurrentPointIndex + 1
                                If numPipesUsed = 1 Then
                                    Seg = Q
                                Else
                                    ' Reversed walk. For example, with 4 sections, Q = 0 reads
                                    ' section 4 and Q = 4 reads section 0.
                                    Seg = TempLengthFeet - Q
                                End If
                                Select Case ProfilePlots(i)
                                    ' With two consecutive paramValMaxMin entries at positions 1
                                    ' and 2, row 1 takes maxima and row 2 minima.
                                    Case ParamValEnum.paramValMaxMin
                                        If IsEvenNumber(i) Then
                                            tempYData = TempFactorY * GetMaxMinValue(temPipeJunc, Seg, tempOutputParameter, GlobalMod.MaxMinEnum.MinFlag) + TempOffSetY
                                        Else
                                            tempYData = TempFactorY * GetMaxMinValue(temPipeJunc, Seg, tempOutputParameter, GlobalMod.MaxMinEnum.MaxFlag) + TempOffSetY
                                        End If
                                    Case ParamValEnum.paramValMax
                                        tempYData = TempFactorY * GetMaxMinValue(temPipeJunc, Seg, tempOutputParameter, GlobalMod.MaxMinEnum.MaxFlag) + TempOffSetY
                                    Case ParamValEnum.paramValMin
                                        tempYData = TempFactorY * GetMaxMinValue(temPipeJunc, Seg, tempOutputParameter, GlobalMod.MaxMinEnum.MinFlag) + TempOffSetY
                                    ' The row is registered for later refreshes the first time it
                                    ' is built. Its y comes from the stored results at
                                    ' TimeStepIndex.
                                    Case ParamValEnum.paramValAnimateOutfile
                                        If FirstPlot And Not AnimationPlots.ContainsKey(PlotPointCounter) Then
                                            AnimationPlots.Add(PlotPointCounter, PlotPointCounter)
                                        End If
                                        tempYData = TempFactorY * GetSingleValue(ProfilePlots.Item(i), temLastTimeStep, Seg, tempOutputParameter, TimeStepIndex) + TempOffSetY

                                    ' Steady values come from InternalPipeResults through
                                    ' GetInternalParameter, in base units before scaling.
                                    Case ParamValEnum.paramValSteadyState
                                        tempYData = TempOffSetY + TempFactorY * GetInternalParameter(temPipeJunc, Seg, tempOutputParameter)
                                    ' The limit value is read back through tempYData after the
                                    ' alert check. Messages are copied only when the DesignAlerts
                                    ' array exists, the alert exists and the message is non-empty.
                                    ' Slots 0 and 1 belong to the primary axis and slots 2 and 3
                                    ' to the second axis.
                                    Case ParamValEnum.paramValDesignAlertMax, ParamValEnum.paramValDesignAlertMin
                                        Dim mxmsg As String = ""
                                        Dim mnmsg As String = ""
                                        Dim alertExists As Boolean
                                        If ProfilePlots.Item(i) = ParamValEnum.paramValDesignAlertMax Then
                                            alertExists = PipeObj(temPipeJunc).DesignAlertExists_FathomArrow(tempOutputParameter, GlobalMod.MaxMinEnum.MaxFlag, tempYData, mxmsg)
                                        Else
                                            alertExists = PipeObj(temPipeJunc).DesignAlertExists_FathomArrow(tempOutputParameter, GlobalMod.MaxMinEnum.MinFlag, tempYData, mnmsg)
                                        End If
                                        If DesignAlerts Is Nothing Or alertExists = False Then
                                            'do nothing
                                        Else
                                            If mxmsg = "" Then
                                            Else
                                                If PlotLoop = 1 Then
                                                    DesignAlerts(0) = mxmsg
                                                Else
                                                    DesignAlerts(2) = mxmsg
                                                End If
                                            End If
                                            If mnmsg = "" Then
                                            Else
                                                If PlotLoop = 1 Then
                                                    DesignAlerts(1) = mnmsg
                                                Else
                                                    DesignAlerts(3) = mnmsg
                                                End If
                                            End If
                                        End If
                                        If alertExists = False Then
                                            ' With no alert, the point is placed at the lowest
                                            ' Single value so it sits far below any real data.
                                            tempYData = Single.MinValue
                                        Else
                                            tempYData = TempOffSetY + TempFactorY * tempYData
                                        End If
                                End Select
                                ' x is computed only on the first plot. A change in path geometry
                                ' needs another FirstPlot call to show.
                                If FirstPlot Then
                                    If numPipesUsed = 1 Then
                                        ' Forward walk: section 0 sits at the origin, the last
                                        ' section at the origin plus the full length, and inner
                                        ' sections at their stored distance. For example, origin
                                        ' 100, length 50, factor 1 and an inner X of 12.5 give
                                        ' 112.5, and the last section gives 150.
                                        If Seg = 0 Then
                                            XData(PlotPointCounter, CurrentPointIndex) = TempFlowPathLength
                                        ElseIf Seg = TempLengthFeet Then
                                            XData(PlotPointCounter, CurrentPointIndex) = TempFlowPathLength + TempFactorX * PipeObj(temPipeJunc).LengthTotalFeet
                                        Else
                                            XData(PlotPointCounter, CurrentPointIndex) = TempFlowPathLength + TempFactorX * InternalPipeResults(temPipeJunc, Seg).X
                                        End If
                                        ' Keeps x from stepping backward: a point that would fall
                                        ' behind its neighbour is moved up to it, so the curve
                                        ' stays ordered along the path.
                                        If CurrentPointIndex > 1 AndAlso XData(PlotPointCounter, CurrentPointIndex) < XData(PlotPointCounter, CurrentPointIndex - 1) Then
                                            XData(PlotPointCounter, CurrentPointIndex) = XData(PlotPointCounter, CurrentPointIndex - 1)
                                        End If
                                    ElseIf numPipesUsed = 2 Then
                                        ' Reverse walk measures from the other end. With origin
                                        ' 100, length 50 and an inner X of 12.5, the point lands
                                        ' at 100 + 37.5 = 137.5.
                                        If Seg = 0 Then
                                            XData(PlotPointCounter, CurrentPointIndex) = TempFlowPathLength + TempFactorX * PipeObj(temPipeJunc).LengthTotalFeet
                                        ElseIf Seg = TempLengthFeet Then
                                            XData(PlotPointCounter, CurrentPointIndex) = TempFlowPathLength
                                        Else
                                            XData(PlotPointCounter, CurrentPointIndex) = TempFlowPathLength + TempFactorX * (PipeObj(temPipeJunc).LengthTotalFeet - InternalPipeResults(temPipeJunc, Seg).X)
                                        End If
                                    End If
                                End If

                                ' Absolute pressures are already scaled by the factor. Gauge
                                ' units, which got a factor of 1, are converted here from psia
                                ' using either the constant system ambient pressure or the one
                                ' from GetPAmbientAt. The other listed quantities need no
                                ' conversion at this step.
                                Select Case tempOutputParameter
                                    Case GraphProfileEnum.GraphProfilePressureStagnation, GraphProfileEnum.GraphProfilePressureStatic
                                        'absolute
                                        If (Not UNITS.IsPressAbsolute(TempUnits)) Then
                                            If COMPDATA.SystemData.AmbientPressureVariation = AmbientPressureVariationEnum.ConstantPressure Then
                                                tempAmbientPress = COMPDATA.SystemData.PAmbientPSIA
                                            Else
                                                tempAmbientPress = GetPAmbientAt(PressureAmbientLocationEnum.UseElevation, 0, 0, tempElevation, 0)
                                            End If
                                            tempYData = UNITS.ConvertPressure(tempYData, "psia", TempUnits, tempAmbientPress)
                                        End If
                                    Case GraphProfileEnum.GraphProfileReynoldsNumber
                                    Case GraphProfileEnum.GraphProfileSpecificHeat
                                    Case GraphProfileEnum.GraphProfileTemperatureStagnation
                                    Case GraphProfileEnum.GraphProfileTemperatureStatic
                                    Case GraphProfileEnum.GraphProfileTemperatureWall
                                    Case GraphProfileEnum.GraphProfileVelocity
                                    Case GraphProfileEnum.GraphProfileVelocitySonic
                                    Case GraphProfileEnum.GraphProfileViscosity
                                    Case GraphProfileEnum.GraphProfileVolumetricFlowrate
                                    Case GraphProfileEnum.GraphProfileResidenceTime
                                    Case GraphProfileEnum.GraphProfileTemperatureOuterSurf
                                End Select
                                YData(PlotPointCounter, CurrentPointIndex) = tempYData
                            Next
                            ' Moves the origin to the end of this pipe so the next pipe's points
                            ' start there.
                            If FirstPlot Then
                                TempFlowPathLength = TempFlowPathLength + TempPipeLength
                            End If
                            If FirstPlot Then
                                ' The starting junction is labelled only while the table is still
                                ' empty, which happens once per call, on the first row built.
                                If JctLabels.Count = 0 Then
                                    JctLabel = New JunctionLabelData(ProfileFlowPaths(k).JctIndex(1), 1, 0, PlotPointCounter - 1)
                                    If Not JctLabels.ContainsKey(JctLabel.JctIndex) Then
                                        JctLabels.Add(JctLabel.JctIndex, JctLabel)
                                    End If
                                End If
                                ' Each pipe's downstream junction is labelled at the pipe's last
                                ' point. Labels are keyed by junction index, so a junction shared
                                ' by several rows keeps the label from the first row that reached
                                ' it.
                                JctLabel = New JunctionLabelData(ProfileFlowPaths(k).JctIndex(nPipe + 1), CurrentPointIndex, CurrentPointIndex - 1, PlotPointCounter - 1)
                                If Not JctLabels.ContainsKey(JctLabel.JctIndex) Then
                                    JctLabels.Add(JctLabel.JctIndex, JctLabel)
                                End If
                            End If

                        Next ' --- each pipe in flow path
                    End If

                    PlotPointCounter = PlotPointCounter + 1
                Next ' --- each profile plot parameter
            Next ' --- each group
        Next
        If FirstPlot Then
            For Each JctLabel In JctLabels.Values
                ' XValue is read as a point index into row XSeriesIndex + 1, then replaced by that
                ' point's x coordinate before the label goes to the form.
                JctLabel.XValue = XData(JctLabel.XSeriesIndex + 1, CInt(JctLabel.XValue))
                FRMGraph.JunctionLabels.Add(JctLabel)
            Next
        End If
        TimeTransferringToGraph = TimeTransferringToGraph + DateAndTime.Timer - StopTime
        ' DictJctLabels is passed as Extrapoints. It is created empty in this method, so LoadChart
        ' adds no extra points from here.
        LoadChart(XData, YData, FirstPlot, DictJctLabels, ScenarioIndex)
    End Sub


    Public Function GetSinglePipeValue(ByRef Param As transFilePipeEnum, ByRef PipeTag As Integer, ByRef nSec As Long, Optional ByRef Time As Single = 0.0!, Optional ByRef localTimeStep As Long = -1, Optional ByRef Units As String = "None", Optional ByRef ReturnInBaseUnits As Boolean = False) As Single
    End Function
    Public Function GetMaxMinSummaryValue(ByRef Param As transFilePipeEnum, ByRef PipeTag As Integer, ByRef nSec As Long, ByRef MaxMin As MaxMinEnum, Optional ByRef Units As String = "None", Optional ByRef ReturnInBaseUnits As Boolean = False) As Single
    End Function

    ''' <summary>
    ''' With FirstPlot, one series is created per row from 1 up. Scenario 0 first clears the chart,
    ''' so each later scenario appends its own block of series. Without FirstPlot, the existing
    ''' series of rows listed in AnimationPlots are emptied and refilled in place. This relies on
    ''' the series order staying as the first call left it.
    ''' </summary>
    Public Sub LoadChart(ByVal x(,) As Single, ByVal y(,) As Single, ByVal FirstPlot As Boolean, Optional ByVal Extrapoints As Hashtable = Nothing, Optional ByVal ScenarioIndex As Integer = 0)
        '----------------------------------------------------------------------
        '   The call to this from PlotProfile includes an array of x and y data
        '   rather than a single point to be added to the chart.
        '----------------------------------------------------------------------
        If SkipData = 0 Then SkipData = 1

        ' Layout and data updates are suspended while points are added, and resumed together after
        ' both branches.
        FRMGraph.GRA_Data.SuspendLayout()
        FRMGraph.GRA_Data.RefreshDataOnRepaint = False
        FRMGraph.GRA_Data.CacheToMemory = True
        FRMGraph.GRA_Data.RuntimeHitTesting = False
        FRMGraph.GRA_Data.BeginInit()
        Dim Y2AxisStartIndex As Integer = -1
        If FirstPlot Then
            If ScenarioIndex = 0 Then FRMGraph.GRA_Data.Series.Clear()
            For x_Dim As Integer = 1 To x.GetUpperBound(0)
                Dim sr As DevExpress.XtraCharts.Series = FRMGraph.GraphSeriesSwiftNew()
                Try
                    For i As Integer = 1 To y.GetUpperBound(1) Step SkipData
                        ' Cells whose x is -1 are not drawn, which removes unused columns.
                        If x(x_Dim, i) <> -1 Then 'Skip -1s
                            FRMGraph.GraphSeriesAddPoint(sr, x(x_Dim, i), y(x_Dim, i), True)
                            ' Extrapoints is keyed by Point(row, column). A match adds a second
                            ' point at the same x with the stored y, giving a vertical step at
                            ' that position.
                            If Extrapoints Is Nothing Then
                            ElseIf Extrapoints.ContainsKey(New Point(x_Dim, i)) Then
                                FRMGraph.GraphSeriesAddPoint(sr, x(x_Dim, i), Extrapoints(New Point(x_Dim, i)), True)
                            End If
                        End If
                    Next
                Catch ex As Exception
                    WriteLog(ex)
                End Try
                FRMGraph.GRA_Data.Series.Add(sr)
                ' Records the first row flagged in column 0; it marks where the second-axis rows
                ' begin.
                If x(x_Dim, 0) = -1 AndAlso Y2AxisStartIndex = -1 Then
                    'the -1 in the zero column indicates the first series plotting on the 2nd axis
                    Y2AxisStartIndex = x_Dim
                End If
            Next x_Dim
        Else
            For x_Dim As Integer = 1 To x.GetUpperBound(0)
                If AnimationPlots.ContainsKey(x_Dim) Then
                    Try
                        ' Rows are numbered from 1 and series from 0, and each scenario adds
                        ' one series per row of x. For example, with 3 rows,
                        ' scenario 2 and row 3, the series used is 3 * 2 + 3 - 1 = 8.
                        Dim sr As DevExpress.XtraCharts.Series = FRMGraph.GRA_Data.Series((x.GetUpperBound(0) * ScenarioIndex) + x_Dim - 1)
                        ' The series is hidden while it is emptied and refilled. Its earlier
                        ' visibility is then restored, so a series the user hid stays hidden.
                        Dim visible As Boolean = sr.Visible
                        sr.Visible = False
                        sr.Points.Clear()
                        For i As Integer = 1 To y.GetUpperBound(1) Step SkipData
                            If Not x(x_Dim, i) = -1 Then
                                FRMGraph.GraphSeriesAddPoint(sr, x(x_Dim, i), y(x_Dim, i), True)
                                If Extrapoints Is Nothing Then
                                ElseIf Extrapoints.ContainsKey(New Point(x_Dim, i)) Then
                                    FRMGraph.GraphSeriesAddPoint(sr, x(x_Dim, i), Extrapoints(New Point(x_Dim, i)), True)
                                End If
                            End If
                        Next
                        sr.Visible = visible
                    Catch ex As Exception
                        WriteLog(ex)
                    End Try
                End If
            Next
        End If
        FRMGraph.GRA_Data.ResumeLayout()
        FRMGraph.GRA_Data.EndInit()

        ' Runs only after a first plot that flagged a second-axis row. It counts back from the end
        ' of the chart, so with several scenarios it reaches the newest scenario's rows. For
        ' example, with 12 series and a start row of 7, series 11 down to 6 (rows 12 to 7) move to
        ' the second axis. The axis steps go through FORMGraph, which has to be the form whose
        ' chart holds these series.
        If Y2AxisStartIndex > -1 Then
            FORMGraph.GraphAxisY2AddSwift()
            'make sure that if any series are added then they will be attached to the 2nd y axis...any series added will appear at end of the Y2 series group (after all other series)
            For x_Dim As Integer = FORMGraph.GRA_Data.Series.Count - 1 To FORMGraph.GRA_Data.Series.Count - Y2AxisStartIndex + 1 Step -1
                DirectCast(FORMGraph.GRA_Data.Series(x_Dim).View, DevExpress.XtraCharts.SwiftPlotSeriesView).AxisY = FORMGraph.GraphAxisY2
            Next
        End If
    End Sub

    ''' <summary>
    ''' Appends one series per row without clearing the chart. It skips cells with x equal to -1 and
    ''' y values that are NaN. An error inside a row is logged and that series is still added; an
    ''' error outside stops the remaining rows.
    ''' </summary>
    Public Sub LoadChartGR(ByVal x(,) As Single, ByVal y(,) As Single)
        'version used for graph results - user selects to plot only certain points (junctions) with similar units
        Try
            For x_Dim As Integer = 1 To x.GetUpperBound(0)
                Dim sr As DevExpress.XtraCharts.Series = FRMGraph.GraphSeriesSwiftNew()
                Try
                    For i As Integer = 1 To y.GetUpperBound(1)
                        ' Single.Equals treats NaN as equal to NaN, unlike the = operator, which
                        ' is why it is used for the NaN test.
                        If Not x(x_Dim, i) = -1 And Not y(x_Dim, i).Equals(Single.NaN) Then
                            FRMGraph.GraphSeriesAddPoint(sr, x(x_Dim, i), y(x_Dim, i), True)
                        End If
                    Next
                Catch ex As Exception
                    WriteLog(ex)
                End Try
                FRMGraph.GRA_Data.Series.Add(sr)
            Next x_Dim
        Catch ex As Exception
            WriteLog(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Same as LoadChartGR, except that the second axis is added first and each new series is
    ''' attached to it.
    ''' </summary>
    Public Sub LoadChartGRY2(ByVal x(,) As Single, ByVal y(,) As Single)
        'version used for graph results - user selects to plot only certain points (junctions) with similar units
        Try
            FORMGraph.GraphAxisY2AddSwift()

            For x_Dim As Integer = 1 To x.GetUpperBound(0)
                Dim sr As DevExpress.XtraCharts.Series = FRMGraph.GraphSeriesSwiftNew()
                Try
                    For i As Integer = 1 To y.GetUpperBound(1)
                        If Not x(x_Dim, i) = -1 And Not y(x_Dim, i).Equals(Single.NaN) Then
                            FRMGraph.GraphSeriesAddPoint(sr, x(x_Dim, i), y(x_Dim, i), True)
                        End If
                    Next
                Catch ex As Exception
                    WriteLog(ex)
                End Try
                FRMGraph.GRA_Data.Series.Add(sr)
                DirectCast(sr.View, DevExpress.XtraCharts.SwiftPlotSeriesView).AxisY = FORMGraph.GraphAxisY2
            Next x_Dim
        Catch ex As Exception
            WriteLog(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Reads the field matching the quantity from InternalPipeResults at section n of the pipe, in
    ''' base units; callers apply the axis factor and offset. Mass flow is taken from the pipe as a
    ''' whole, so every section shows the same value. A quantity with no case returns 0.
    ''' </summary>
    Private Function GetInternalParameter(ByVal PipeIndex As Integer, ByVal n As Long, ByVal OutputParameter As GraphProfileEnum) As Single
        '--------------------------------------------------------------
        'This function returns the analysis variable for the specified pipe and node
        '--------------------------------------------------------------
        Select Case OutputParameter
            Case GraphProfileEnum.GraphProfileCompressibilityFactor
                GetInternalParameter = InternalPipeResults(PipeIndex, n).Z
            Case GraphProfileEnum.GraphProfileConductivity
                GetInternalParameter = InternalPipeResults(PipeIndex, n).kt
            Case GraphProfileEnum.GraphProfileConvectionCoefficientExternal
                GetInternalParameter = InternalPipeResults(PipeIndex, n).HT_coeff_Ext
            Case GraphProfileEnum.GraphProfileConvectionCoefficientInternal
                GetInternalParameter = InternalPipeResults(PipeIndex, n).HT_coeff
            Case GraphProfileEnum.GraphProfileConvectionCoefficientOverall
                GetInternalParameter = InternalPipeResults(PipeIndex, n).U_Total
            Case GraphProfileEnum.GraphProfileDensityStagnation
                GetInternalParameter = InternalPipeResults(PipeIndex, n).Rho_o
            Case GraphProfileEnum.GraphProfileDensityStatic
                GetInternalParameter = InternalPipeResults(PipeIndex, n).rho
            Case GraphProfileEnum.GraphProfileEnthalpyStagnation
                GetInternalParameter = InternalPipeResults(PipeIndex, n).Ho
            Case GraphProfileEnum.GraphProfileEnthalpyStatic
                GetInternalParameter = InternalPipeResults(PipeIndex, n).H
            Case GraphProfileEnum.GraphProfileFrictionFactor
                GetInternalParameter = InternalPipeResults(PipeIndex, n).F
            Case GraphProfileEnum.GraphProfileMachNumber
                GetInternalParameter = InternalPipeResults(PipeIndex, n).M
            Case GraphProfileEnum.GraphProfileMassFlowrate
                GetInternalParameter = PipeObj(PipeIndex).OutputFlowPipe
            Case GraphProfileEnum.GraphProfilePressureStagnation
                GetInternalParameter = InternalPipeResults(PipeIndex, n).Po
            Case GraphProfileEnum.GraphProfilePressureStatic
                GetInternalParameter = InternalPipeResults(PipeIndex, n).p
            Case GraphProfileEnum.GraphProfileReynoldsNumber
                GetInternalParameter = InternalPipeResults(PipeIndex, n).ReNum
            Case GraphProfileEnum.GraphProfileVelocitySonic
                GetInternalParameter = InternalPipeResults(PipeIndex, n).A
            Case GraphProfileEnum.GraphProfileSpecificHeat
                GetInternalParameter = InternalPipeResults(PipeIndex, n).cp
            Case GraphProfileEnum.GraphProfileTemperatureStagnation
                GetInternalParameter = InternalPipeResults(PipeIndex, n).T_o
            Case GraphProfileEnum.GraphProfileTemperatureStatic
                GetInternalParameter = InternalPipeResults(PipeIndex, n).T
            Case GraphProfileEnum.GraphProfileVelocity
                GetInternalParameter = InternalPipeResults(PipeIndex, n).V
            Case GraphProfileEnum.GraphProfileViscosity
                GetInternalParameter = InternalPipeResults(PipeIndex, n).mu
            Case GraphProfileEnum.GraphProfileVolumetricFlowrate
                GetInternalParameter = InternalPipeResults(PipeIndex, n).Q
            Case GraphProfileEnum.GraphProfileTemperatureWall
                GetInternalParameter = InternalPipeResults(PipeIndex, n).wallTemp
            Case GraphProfileEnum.GraphProfileTemperatureOuterSurf
                GetInternalParameter = InternalPipeResults(PipeIndex, n).OuterSurfTemp
        End Select
    End Function


    ''' <summary>
    ''' Sums sections plus one over each pipe of a plot's path, the same count PlotProfile uses, and
    ''' keeps the largest sum. For example, pipes with 4 and 9 sections give 5 + 10 = 15 points.
    ''' Plots with a negative path index are skipped.
    ''' </summary>
    Friend Function GetMaxPointsInAnyProfileFlowPath() As Integer
        Dim TempNumPoints3 As Integer
        Dim ix As Integer
        Dim jx As Integer
        Dim nx As Integer
        Dim pathx As Integer

        GetMaxPointsInAnyProfileFlowPath = 0
        For ix = 1 To NumProfilePlots
            TempNumPoints3 = 0
            pathx = ProfileFlowPathIndexForPlot(ix)
            If pathx >= 0 Then
                With ProfileFlowPaths(pathx)
                    For jx = 1 To .NumPipes
                        nx = .PipeIndex(jx)
                        TempNumPoints3 = TempNumPoints3 + PipeObj(nx).NumCompSections + 1
                    Next
                End With
                If TempNumPoints3 > GetMaxPointsInAnyProfileFlowPath Then GetMaxPointsInAnyProfileFlowPath = TempNumPoints3
            End If
        Next
    End Function

    Friend Function GetMaxPointsInAnyGradelineFlowPath() As Integer
        GetMaxPointsInAnyGradelineFlowPath = 0
    End Function
    ''' <summary>
    ''' Marks every plotted path with -1 to mean "not yet placed", then places them in passes. An
    ''' unplaced path sharing its common pipe with another unplaced path is aligned with it. If both
    ''' share it as their last pipe, each offset becomes the longest length in the match minus its
    ''' own length, so the paths end at the same x. Other pairings get offset 0 and start at the
    ''' same x.
    ''' </summary>
    Friend Sub SetupProfileOffsets()
        Dim i, j As Integer
        Dim PathIndex1, PathIndex2 As Integer
        Dim MaxLength As Single
        Dim stillSolving As Boolean
        For i = 1 To NumProfilePlots
            PathIndex1 = Me.ProfileFlowPathIndexForPlot(i)
            If PathIndex1 >= 0 Then
                Me.ProfileFlowPaths(PathIndex1).FlowPathLengthFeetOffSet = -1
            End If
        Next
        stillSolving = True
        ' Each pass places at least the first unplaced path it meets. The loop stops after a pass
        ' that finds no unplaced path with a matching common pipe.
        Do While stillSolving = True
            stillSolving = False
            For i = 1 To NumProfilePlots
                MaxLength = -1
                PathIndex1 = Me.ProfileFlowPathIndexForPlot(i)
                'use this path as 1
                If PathIndex1 >= 0 Then
                    With ProfileFlowPaths(PathIndex1)
                        If .FlowPathLengthFeetOffSet < 0 Then
                            'this path has not been done yet
                            For j = 1 To NumProfilePlots
                                'get the values for this computed path versus all other nonComputed paths
                                PathIndex2 = Me.ProfileFlowPathIndexForPlot(j)
                                'use this path as 2
                                If PathIndex2 >= 0 AndAlso PathIndex2 <> PathIndex1 AndAlso ProfileFlowPaths(PathIndex2).FlowPathLengthFeetOffSet < 0 AndAlso ProfileFlowPaths(PathIndex1).PipeIndexCommon = ProfileFlowPaths(PathIndex2).PipeIndexCommon Then
                                    stillSolving = True
                                    ' A common pipe that is first in one path and last in the
                                    ' other fits neither branch, so the pair leaves MaxLength
                                    ' unchanged.
                                    If (ProfileFlowPaths(PathIndex1).PipeIndexCommon = ProfileFlowPaths(PathIndex1).PipeIndexFirst) And (ProfileFlowPaths(PathIndex2).PipeIndexCommon = ProfileFlowPaths(PathIndex2).PipeIndexFirst) Then
                                        'upstream pipes are the same so align the working path with the next path
                                    ElseIf (ProfileFlowPaths(PathIndex1).PipeIndexCommon = ProfileFlowPaths(PathIndex1).PipeIndexLast) And (ProfileFlowPaths(PathIndex2).PipeIndexCommon = ProfileFlowPaths(PathIndex2).PipeIndexLast) Then
                                        'downstream pipes are the same so align the working path with the next path
                                        If ProfileFlowPaths(PathIndex1).PathLengthFeet > MaxLength Then
                                            MaxLength = ProfileFlowPaths(PathIndex1).PathLengthFeet
                                        End If
                                        If ProfileFlowPaths(PathIndex2).PathLengthFeet > MaxLength Then
                                            MaxLength = ProfileFlowPaths(PathIndex2).PathLengthFeet
                                        End If
                                    End If
                                End If
                            Next
                            If MaxLength > 0 Then
                                ' For example, paths of 300 ft and 200 ft that share their last
                                ' pipe get offsets 0 and 100, so both end at 300 ft.
                                ProfileFlowPaths(PathIndex1).FlowPathLengthFeetOffSet = MaxLength - ProfileFlowPaths(PathIndex1).PathLengthFeet
                            Else
                                ProfileFlowPaths(PathIndex1).FlowPathLengthFeetOffSet = 0
                            End If

                            'go back through all other paths and update those if needed
                            For j = 1 To NumProfilePlots
                                'get the values for this computed path versus all other nonComputed paths
                                PathIndex2 = Me.ProfileFlowPathIndexForPlot(j)
                                'use this path as 2
                                If PathIndex2 >= 0 AndAlso PathIndex2 <> PathIndex1 AndAlso ProfileFlowPaths(PathIndex2).FlowPathLengthFeetOffSet < 0 AndAlso ProfileFlowPaths(PathIndex1).PipeIndexCommon = ProfileFlowPaths(PathIndex2).PipeIndexCommon Then
                                    If MaxLength > 0 Then
                                        ProfileFlowPaths(PathIndex2).FlowPathLengthFeetOffSet = MaxLength - ProfileFlowPaths(PathIndex2).PathLengthFeet
                                    Else
                                        ProfileFlowPaths(PathIndex2).FlowPathLengthFeetOffSet = 0
                                    End If
                                End If
                            Next
                        End If
                    End With
                End If
            Next
        Loop
        ' Sets any path still carrying the -1 marker to 0, so PlotProfile never starts a path at a
        ' negative origin.
        For i = 1 To NumProfilePlots
            PathIndex1 = Me.ProfileFlowPathIndexForPlot(i)
            'use this path as 1
            If PathIndex1 >= 0 Then
                With ProfileFlowPaths(PathIndex1)
                    If .FlowPathLengthFeetOffSet < 0 Then
                        .FlowPathLengthFeetOffSet = 0
                    End If
                End With
            End If
        Next

    End Sub
    ''' <summary>
    ''' Converts the tag to a pipe index, then reads either the steady result for the whole pipe or
    ''' the transient value at TimeStep from the transient file. Every Case sets GetFromTransfile to
    ''' True, so the first condition holds for every section and the inlet output type is used. v is
    ''' sized up to Pipe so that index Pipe exists when GetPipeOutputVars fills it.
    ''' </summary>
    Private Function GetSingleValue(ByRef PlotType As paramValEnum, ByRef PipeTag As Integer, ByRef PipeSeg As Integer, ByRef OutputParameter As GraphProfileEnum, ByRef TimeStep As Integer) As Single
        '--------------------------------------------------------------
        'This function returns the analysis variable for the specified pipe and node
        '   and for the specifed gradeline parameter and profile group.
        '--------------------------------------------------------------
        Dim SegI, OutputType As Integer
        Dim temGetSingleValue As Single
        Dim Pipe As Integer
        Dim defVal As Double
        Dim Trans As Integer
        Pipe = PipeIndexFromTag(PipeTag)
        Dim v() As Double
        Dim GetFromTransfile As Boolean
        Select Case OutputParameter
            Case GraphProfileEnum.GraphProfileFrictionFactor, GraphProfileEnum.GraphProfileMassFlowrate
                'make sure the pipe values, not arrow info,
                '  are returned for these parameters.
                GetFromTransfile = True
            Case GraphProfileEnum.GraphProfileMachNumber
                GetFromTransfile = True
            Case Else
                GetFromTransfile = True
        End Select
        If PipeSeg = 0 Or GetFromTransfile Then
            OutputType = GRAPHICS.PipeProfileParameters(OutputParameter).InletPipeOutputType
            If PlotType = ParamValEnum.paramValSteadyState Then
                ReDim v(Pipe)
                GetPipeOutputVars(v, OutputType, "", Pipe, False, False, -1, False, 3)
                GetSingleValue = v(Pipe)
            Else
                ' The pipe tag is mapped to its index in the transient file before the value at
                ' TimeStep is read.
                Trans = GetTransFileIndexFromTag(0, TransObjTypeEnum.TransObjTypePipe, PipeTag, 0)
                GetSingleValue = TransOutFile.GetSingleValue(TransObjTypeEnum.TransObjTypePipe, Trans, OutputType, 0, TimeStep, "None", True, 0)
            End If
        ElseIf PipeSeg = PipeObj(Pipe).NumCompSections Then
            OutputType = GRAPHICS.PipeProfileParameters(OutputParameter).OutletPipeOutputType
            If PlotType = ParamValEnum.paramValSteadyState Then
                ReDim v(Pipe)
                GetPipeOutputVars(v, OutputType, "", Pipe, False, False, -1, False, 3)
                GetSingleValue = v(Pipe)
            Else
                Trans = GetTransFileIndexFromTag(0, TransObjTypeEnum.TransObjTypePipe, PipeTag, 0)
                GetSingleValue = TransOutFile.GetSingleValue(TransObjTypeEnum.TransObjTypePipe, Trans, OutputType, 0, TimeStep, "None", True, 0)
            End If
        Else
            GetSingleValue = GetInternalParameter(Pipe, PipeSeg, OutputParameter)
        End If


    End Function

    Friend Sub SetupMaxMinScale(ByRef Graph1 As DevExpress.XtraCharts.ChartControl, ByRef PlotType As Integer)
    End Sub
    Friend Sub SetupMaxMinVals(ByRef PlotType As Integer)

    End Sub

    Private Function GetMaxMinValue(ByRef PipeIndex As Integer, ByRef PipeSeg As Integer, ByRef OutputParameter As GraphProfileEnum, Optional ByRef MaxMin As GlobalMod.MaxMinEnum = GlobalMod.MaxMinEnum.MinFlag) As Single
    End Function


    ''' <summary>
    ''' Held as values in TransOutInfoTransientInfo. As a Structure, an entry read from the
    ''' dictionary is a copy, so a changed field must be stored back under its key to take effect.
    ''' </summary>
    Friend Structure TransientInfo
        Public TimeStep As Single
        Public NumberOfTimeSteps As Integer
        Public Frequency As Integer
        Public StartTime As Single
        Public StopTime As Single
    End Structure

End Class
