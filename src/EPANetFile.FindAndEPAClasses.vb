' Adds lookup and extent helpers plus the nested record classes that hold the pieces of an EPANET
' network: junctions, pipes, pumps, valves, reservoirs, tanks, emitters, curves, vertices, labels,
' and time and option settings. The lookups scan EPA_Info arrays in order and return the first
' match, with a 0 or Nothing result meaning no match; most of them skip index 0 and treat the
' arrays as 1-based. GetMaxX and GetMaxY read GlobalMod.JctObj instead of EPA_Info. The growable
' arrays here (pipe lists, vertices, curve points) are extended one slot at a time with ReDim
' Preserve, and slot 0 never holds real data.
#Region "Namespaces"
Option Strict Off
Option Explicit On

Imports MatLibArrow8V
Imports System.Math
Imports System.String
Imports AFT

#End Region

Partial Friend Class EPANetFile

#Region "Find Functions"
	''' <summary>
	''' Returns the array position, not the emitter number. Because slot 0 is never examined, 0 can
	''' safely mean "not found". With duplicate numbers the lowest position wins. For example, if
	''' positions 1 and 2 hold emitters numbered 7 and 12, asking for 12 returns 2. An array of
	''' length 0 or 1 makes the loop empty, so the result is 0.
	''' </summary>
	Friend Function FindEmitterIndex(number As Integer, import As EPA_Info) As Integer
		' PURPOSE: Determine which emitter index is associated with a specific number

		Dim i As Integer
		Dim emitters() As EPA_Emitter = import.GetEmitters

		' The scan starts at 1, so entry 0 is never compared. Every entry from 1 upward must be
		' non-Nothing, because .Number is read without a null check.
		For i = 1 To emitters.Length - 1
			If emitters(i).Number = number Then 'match found?
				Return i
			End If
		Next

        'No match
        Return 0

	End Function

	''' <summary>
	''' Unlike FindEmitterIndex, For Each also visits element 0, and Nothing entries are skipped
	''' instead of failing. The stored object itself is returned, so changes the caller makes to it
	''' show up in the import data.
	''' </summary>
	Friend Function FindCoord(JunctionNum As Integer, import As EPA_Info) As EPA_Coordinate
        ' PURPOSE: Determine which coordinate (x,y) is associated with a specific junction number

        Dim eJct As EPA_Coordinate
        For Each eJct In import.GetCoords
            If Not eJct Is Nothing Then
                If eJct.Number = JunctionNum Then
                    Return eJct
                End If
            End If
        Next

        'No match
        Return Nothing

    End Function

    ''' <summary>
    ''' Compares CurveID strings with = and returns the first curve from index 1 onward whose ID
    ''' matches, or Nothing. Every entry from 1 upward must be non-Nothing.
    ''' </summary>
    Friend Function FindCurve_DEAD(CurveIDToFind As String, import As EPA_Info) As EPA_Curve
        ' PURPOSE: Finds curve corresponding to curveID
        ' Returns curve if found else returns nothing

        Dim curves() As EPA_Curve = import.GetCurves
        For i As Integer = 1 To curves.Length - 1
            If curves(i).CurveID = CurveIDToFind Then Return curves(i)
        Next
        'No match
        Return Nothing

    End Function

    ''' <summary>
    ''' Has no declared return type, so under Option Strict Off it returns an Object holding the
    ''' Integer. The first pair whose key matches wins. A key stored with value 0 cannot be told
    ''' apart from a missing key, since both give 0.
    ''' </summary>
    Public Function FindValueFromKey_DEAD(list() As KeyValuePair(Of String, Integer), key As String)
        For Each pair As KeyValuePair(Of String, Integer) In list
            If pair.Key = key Then
                Return pair.Value
            End If
        Next
        Return 0
    End Function
#End Region

    ''' <summary>
    ''' Seeds the maximum with element 1 and then scans from 1, so element 0 never takes part.
    ''' JctObj must have at least two elements, or the seed read fails. For example, CenterX values
    ''' 3, 9 and 5 at positions 1 to 3 give 9.
    ''' </summary>
    Public Function GetMaxX() As Double
        Dim maxX As Double = GlobalMod.JctObj(1).CenterX
        For i = 1 To GlobalMod.JctObj.Length - 1
            If GlobalMod.JctObj(i).CenterX > maxX Then
                maxX = GlobalMod.JctObj(i).CenterX
            End If
        Next
        Return maxX
    End Function

    ''' <summary>
    ''' Same scan as GetMaxX but over CenterY. It has the same need for element 1 to exist, and
    ''' element 0 is ignored.
    ''' </summary>
    Public Function GetMaxY() As Double
        Dim maxY As Double = GlobalMod.JctObj(1).CenterY
        For i = 1 To GlobalMod.JctObj.Length - 1
            If GlobalMod.JctObj(i).CenterY > maxY Then
                maxY = GlobalMod.JctObj(i).CenterY
            End If
        Next
        Return maxY
    End Function

    ''' <summary>
    ''' Returns True for any string that IsNumeric rejects, not only strings containing letters. For
    ''' example, "12.5" gives False and "J12" gives True. Having no declared type, it returns an
    ''' Object holding the Boolean.
    ''' </summary>
    Public Shared Function HasAlphaCharacters(StringToCheck As String)
        If IsNumeric(StringToCheck) Then
            Return False
        Else
            Return True
        End If
    End Function

#Region "Internal Classes"

    ''' <summary>
    ''' Gathers the shared identity of one network node (name, number, type, X/Y position) together
    ''' with one reference for each kind of detailed record. Each setter only assigns a field. The
    ''' fields are declared just above the setter for the previous field, so setJct sits after the
    ''' pump field but assigns jct.
    ''' </summary>
    Friend Class EPA_CommonJct
        Friend Name As String
        Friend Number As Integer
        Friend Type As EPA_JunctionTypes
        Friend X As Double
        Friend Y As Double

        Public Sub setCommonJ(NameIn As String, NumberIn As Integer, XIn As Double, YIn As Double, TypeIn As EPA_JunctionTypes)
            Name = NameIn
            Number = NumberIn
            X = XIn
            Y = YIn
            Type = TypeIn
        End Sub

        Friend jct As EPA_Jct
        ''' <summary>
        ''' Changes only the position, leaving the name, number, type and all linked records as they
        ''' were.
        ''' </summary>
        Public Sub setCoord(XIn As Double, YIn As Double)
            X = XIn
            Y = YIn
        End Sub

        Friend pump As EPA_Pump
        Public Sub setJct(jctIn As EPA_Jct)
            jct = jctIn
        End Sub

        Friend reservoir As EPA_Reservoir
        Public Sub setPump(pumpIn As EPA_Pump)
            pump = pumpIn
        End Sub

        Friend tank As EPA_Tank
        Public Sub setReservoir(reservoirIn As EPA_Reservoir)
            reservoir = reservoirIn
        End Sub

        Friend valve As EPA_Valve
        Public Sub setTank(tankIn As EPA_Tank)
            tank = tankIn
        End Sub

        Friend emitter As EPA_Emitter
        Public Sub setValve(valveIn As EPA_Valve)
            valve = valveIn
        End Sub

        Friend curve As EPA_Curve
        Public Sub setEmitter(emitterIn As EPA_Emitter)
            emitter = emitterIn
        End Sub
        Public Sub setCurve(curveIn As EPA_Curve)
            curve = curveIn
        End Sub
    End Class

    ''' <summary>
    ''' Keeps the connected pipes in two parallel 1-based arrays, PipeNames and PipeDirection.
    ''' NumPipes is both the count and the highest valid index.
    ''' </summary>
    Friend Class EPA_Jct
        Friend Name As String
        Friend NameInFile As String
        Friend Number As Integer
        Friend Elevation As Double
        Friend BaseDemand As Double
        Friend DemandPattern As Integer

        Friend NumPipes As Integer = 0
        Private PipeNames() As String
        Private PipeDirection() As Integer
        Public Sub setJunction(NameIn As String, NumberIn As Integer, ElevIn As Double, BaseDIn As Double, DemandPatIn As Integer, NameInFileIn As String)
            Name = NameIn
            NameInFile = NameInFileIn
            Number = NumberIn
            Elevation = ElevIn
            BaseDemand = BaseDIn
            DemandPattern = DemandPatIn
        End Sub

        ''' <summary>
        ''' The count is raised before the ReDim, so the arrays always run 0..NumPipes and slot 0
        ''' stays empty. For example, on the first call NumPipes becomes 1, both arrays get length
        ''' 2, and the data lands at index 1. Names and directions stay aligned only if pipes are
        ''' added through this method.
        ''' </summary>
        Friend Sub AddPipeToJct(PipeName As String, PipeDir As Integer)
            NumPipes += 1
            ReDim Preserve PipeNames(NumPipes)
            ReDim Preserve PipeDirection(NumPipes)
            PipeNames(NumPipes) = PipeName
            PipeDirection(NumPipes) = PipeDir
        End Sub

        ''' <summary>
        ''' Accepts indexes 1 through NumPipes only. Index 0, indexes past the count, and any index
        ''' on a junction with no pipes all return "" instead of throwing.
        ''' </summary>
        Friend Function GetPipeName(Index As Integer) As String
            If Index > 0 And Index <= NumPipes Then
                Return PipeNames(Index)
            Else
                Return ""
            End If
        End Function
    End Class

    Friend Class EPA_Pipe
        Friend Number As Integer
        Friend Name As String
        Friend NameInFile As String
        Friend UpstreamNumber As Integer
        Friend UpstreamName As String
        Friend DownstreamNumber As Integer
        Friend DownstreamName As String
        Friend Length As Double
        Friend Diameter As Double
        Friend Roughness As Double
        Friend MinorLoss As Double
        Friend Status As EPA_PipeStatus

        ''' <summary>
        ''' Begins with a single empty slot at 0. Real vertices are stored from index 1 by
        ''' setVertex, so vertices.Length - 1 is the vertex count.
        ''' </summary>
        Friend vertices(0) As EPA_Vertex
        Friend isUpstreamFormerLink As Boolean
        Friend isDownstreamFormerLink As Boolean

        ''' <summary>
        ''' Unspecified optionals leave the pipe OPEN, with both former-link flags False and all
        ''' name fields empty strings. Every field is overwritten on each call.
        ''' </summary>
        Public Sub setPipe(NumberIn As Integer, upIn As Integer, downIn As Integer, LengthIn As Double, DiamIn As Double, RoughnessIn As Double, LossIn As Double, Optional StatusIn As EPA_PipeStatus = EPA_PipeStatus.OPEN,
                   Optional isUpFormerLink As Boolean = False, Optional isDownFormerLink As Boolean = False, Optional NameIn As String = "", Optional NameInFileIn As String = "", Optional UpstreamNameIn As String = "", Optional DownstreamNameIn As String = "")

            Number = NumberIn
            Name = NameIn
            NameInFile = NameInFileIn
            UpstreamNumber = upIn
            UpstreamName = UpstreamNameIn
            DownstreamNumber = downIn
            DownstreamName = DownstreamNameIn
            Length = LengthIn
            Diameter = DiamIn
            Roughness = RoughnessIn
            MinorLoss = LossIn
            Status = StatusIn
            isUpstreamFormerLink = isUpFormerLink
            isDownstreamFormerLink = isDownFormerLink
        End Sub

        ''' <summary>
        ''' ReDim to the current Length adds exactly one slot, and the vertex goes into that new
        ''' last slot. For example, from the initial length 1, the first call gives length 2 with
        ''' the vertex at index 1. The passed reference is stored, not a copy.
        ''' </summary>
        Public Sub setVertex(vertex As EPA_Vertex)
            ReDim Preserve vertices(vertices.Length)
            vertices(vertices.Length - 1) = New EPA_Vertex
            vertices(vertices.Length - 1) = vertex
        End Sub
    End Class

    Friend Class EPA_Coordinate
        Friend Number As Integer
        Friend Name As String
        Friend X As Double
        Friend Y As Double

        Public Sub setCoord(NumberIn As Integer, xIn As Double, yIn As Double, NameIn As String)
            Number = NumberIn
            Name = NameIn
            X = xIn
            Y = yIn
        End Sub
    End Class

    ''' <summary>
    ''' XCoord, YCoord, Elevation and PumpCoordinatesSet are not parameters of setPump. They keep
    ''' their defaults (0 and False) until assigned directly.
    ''' </summary>
    Friend Class EPA_Pump
        Friend Number As Integer
        Friend Name As String
        Friend StartNode As Integer
        Friend StartNodeName As String
        Friend EndNode As Integer
        Friend EndNodeName As String
        Friend CurveID As String = ""
        Friend PumpCoordinatesSet As Boolean = False
        Friend XCoord As Double
        Friend YCoord As Double
        Friend Elevation As Double

        ''' <summary>
        ''' Assigns the identity and connection fields and the curve ID. The coordinate fields and
        ''' the coordinates-set flag are not touched.
        ''' </summary>
        Public Sub setPump(NumberIn As Integer, StartNodeIn As Integer, EndNodeIn As Integer, CurveIDIn As String, NameIn As String, StartNodeNameIn As String, EndNodeNameIn As String)
            Number = NumberIn
            Name = NameIn
            StartNode = StartNodeIn
            StartNodeName = StartNodeNameIn
            EndNode = EndNodeIn
            EndNodeName = EndNodeNameIn
            CurveID = CurveIDIn
        End Sub
    End Class

    Friend Class EPA_Valve
        Friend Number As Integer
        Friend Name As String
        Friend StartNode As Integer
        Friend StartNodeName As String
        Friend EndNode As Integer
        Friend EndNodeName As String
        Friend Diameter As Double
        Friend ValveType As EPA_ValveTypes
        Friend ValveSetting As Double
        Friend ValveCoordinatesSet As Boolean = False
        Friend XCoord As Double
        Friend YCoord As Double
        Friend Elevation As Double

        ''' <summary>
        ''' If no type is given the valve becomes FCV, and its names default to empty strings. As
        ''' with pumps, the coordinates, Elevation and ValveCoordinatesSet are left untouched.
        ''' </summary>
        Public Sub setValve(NumberIn As Integer, StartNodeIn As Integer, EndNodeIn As Integer, DiameterIn As Double, ValveSettingIn As Double, Optional ValveTypeIn As EPA_ValveTypes = EPA_ValveTypes.FCV,
                            Optional NameIn As String = "", Optional StartNodeNameIn As String = "", Optional EndNodeNameIn As String = "")
            Number = NumberIn
            Name = NameIn
            StartNode = StartNodeIn
            StartNodeName = StartNodeNameIn
            EndNode = EndNodeIn
            EndNodeName = EndNodeNameIn
            Diameter = DiameterIn
            ValveSetting = ValveSettingIn
            ValveType = ValveTypeIn
        End Sub
    End Class

    Friend Class EPA_Reservoir
        Friend Number As Integer
        Friend Head As Double
        Friend HeadPattern As Integer

        ''' <summary>
        ''' Stores the number, head and head pattern exactly as passed, with no validation.
        ''' </summary>
        Public Sub setReservoir(NumberIn As Integer, HeadIn As Double, HeadPatIn As Integer)
            Number = NumberIn
            Head = HeadIn
            HeadPattern = HeadPatIn
        End Sub
    End Class

    Friend Class EPA_Tank
        Friend Number As Integer
        Friend BottomElevation As Double
        Friend InitWaterLvl As Double
        Friend MinWaterLvl As Double
        Friend MaxWaterLvl As Double
        Friend Diameter As Double
        Friend MinVolume As Double
        Friend CurveID As String = ""

        ''' <summary>
        ''' CurveID starts as "" and is replaced by whatever the caller passes, including Nothing.
        ''' </summary>
        Public Sub setTank(NumberIn As Integer, BottomIn As Double, InitIn As Double, MinWIn As Double, MaxWIn As Double, DiameterIn As Double, MinVolIn As Double, CurveIDIn As String)
            Number = NumberIn
            BottomElevation = BottomIn
            InitWaterLvl = InitIn
            MinWaterLvl = MinWIn
            MaxWaterLvl = MaxWIn
            Diameter = DiameterIn
            MinVolume = MinVolIn
            CurveID = CurveIDIn
        End Sub
    End Class

    Friend Class EPA_Emitter
        Friend Number As Integer
        Friend FlowCoefficient As Double

        ''' <summary>
        ''' Stores the node number that FindEmitterIndex later matches on, along with the flow
        ''' coefficient.
        ''' </summary>
        Public Sub setEmitter(NumberIn As Integer, FlowIn As Double)
            Number = NumberIn
            FlowCoefficient = FlowIn
        End Sub
    End Class

    ''' <summary>
    ''' Every timing value is kept as the raw text passed in, with no parsing. Statistic defaults to
    ''' "None" when omitted.
    ''' </summary>
    Friend Class EPA_TimeInfo
        Friend Duration As String
        Friend HydroStep As String
        Friend QualStep As String
        Friend PattStep As String
        Friend PattStart As String
        Friend ReportStep As String
        Friend ReportStart As String
        Friend ClockStart As String
        Friend Statistic As String

        Public Sub setTime(DurationIn As String, HydroStepIn As String, QualStepIn As String, PattStepIn As String, PattStartIn As String, ReportStepIn As String, ReportStartIn As String, ClockStartIn As String, Optional StatisticIn As String = "None")
            Duration = DurationIn
            HydroStep = HydroStepIn
            QualStep = QualStepIn
            PattStep = PattStepIn
            PattStart = PattStartIn
            ReportStep = ReportStepIn
            ReportStart = ReportStartIn
            ClockStart = ClockStartIn
            Statistic = StatisticIn
        End Sub
    End Class

    Friend Class EPA_Options
        Friend Units As String
        Friend HeadLossModel As String
        Friend SysSpecGrav As Single
        Friend SysViscosity As Single
        Friend Trials As Integer
        Friend Accuracy As Double
        Friend CheckFrequency As Integer
        Friend MaxCheck As Integer
        Friend DampLimit As Integer
        Friend ActionIfUnbalanced As String
        Friend Pattern As Integer
        Friend DemandMult As Single
        Friend EmitterExp As Single
        Friend Quality As String
        Friend Diffusivity As Single
        Friend Tolerance As Double

        ''' <summary>
        ''' Copies each argument into the field of the same meaning, in parameter order, with no
        ''' range checks.
        ''' </summary>
        Public Sub setOptions(UnitsIn As String, HeadLossModelIn As String, SysSpecGravIn As Single, SysViscosityIn As Single, TrialsIn As Integer, AccuracyIn As Double, CheckFrequencyIn As Integer,
                              MaxCheckIn As Integer, DampLimitIn As Integer, ActionIfUnbalancedIn As String, PatternIn As Integer, DemandMultIn As Single, EmitterExpIn As Single, QualityIn As String, DiffusivityIn As Single, ToleranceIn As Double)

            Units = UnitsIn
            HeadLossModel = HeadLossModelIn
            SysSpecGrav = SysSpecGravIn
            SysViscosity = SysViscosityIn
            Trials = TrialsIn
            Accuracy = AccuracyIn
            CheckFrequency = CheckFrequencyIn
            MaxCheck = MaxCheckIn
            DampLimit = DampLimitIn
            ActionIfUnbalanced = ActionIfUnbalancedIn
            Pattern = PatternIn
            DemandMult = DemandMultIn
            EmitterExp = EmitterExpIn
            Quality = QualityIn
            Diffusivity = DiffusivityIn
            Tolerance = ToleranceIn
        End Sub
    End Class

    ''' <summary>
    ''' XValues and YValues are parallel arrays that start with one slot at 0. They stay the same
    ''' length only if points are added through addPair.
    ''' </summary>
    Friend Class EPA_Curve
        Friend CurveID As String
        Friend Type As String
        Friend XType As String
        Friend YType As String

        Friend XValues(0) As Double
        Friend YValues(0) As Double

        ''' <summary>
        ''' Grows both arrays by one slot while keeping existing values. For example, lengths of 1
        ''' become 2, and the new slot holds 0 until setPair fills it.
        ''' </summary>
        Public Sub addPair()
            ReDim Preserve XValues(0 To XValues.Length)
            ReDim Preserve YValues(0 To YValues.Length)
        End Sub
        ''' <summary>
        ''' There is no bounds check, so addPair must already have made index i exist. For example,
        ''' after one addPair both lengths are 2: setPair(1, ...) works, but setPair(2, ...) throws
        ''' IndexOutOfRangeException.
        ''' </summary>
        Public Sub setPair(i As Integer, x As Double, y As Double)
            XValues(i) = x
            YValues(i) = y
        End Sub
    End Class

    Friend Class EPA_Vertex
        Friend Number As Integer
        Friend X As Double
        Friend Y As Double

        ''' <summary>
        ''' Number is stored alongside the point. setVertex on EPA_Pipe places vertices by order of
        ''' arrival, not by this value.
        ''' </summary>
        Public Sub setVertex(NumberIn As Integer, XIn As Double, YIn As Double)
            Number = NumberIn
            X = XIn
            Y = YIn
        End Sub
    End Class

    Friend Class EPA_Label
        Friend X As Double
        Friend Y As Double
        Friend Text As String

        ''' <summary>
        ''' Stores a text label at a plotting position as given, with no checks.
        ''' </summary>
        Public Sub setLabel(XIn As Double, YIn As Double, TextIn As String)
            X = XIn
            Y = YIn
            Text = TextIn
        End Sub
    End Class

    Partial Friend Class EPA_Info

        ''' <summary>
        ''' Starts False and is read and written only through the cancel property below.
        ''' </summary>
        Private _cancel As Boolean
        Friend Property cancel() As Boolean
            Get
                Return _cancel
            End Get
            Set(value As Boolean)
                _cancel = value
            End Set
        End Property
    End Class

#End Region

End Class
