' Turns a graph's Select Graph Data choices into one line of ";"-separated "Key=value" fields and
' back, and saves or loads the whole graph list under "[GRAPH LIST ITEMS]". GetProperties builds
' the line with Escape and JoinList. SetProperties splits it, routes each key to its field, undoes
' the escaping with SplitList and Unescape, then raises PropertiesChanged. The copy constructor
' and ReadAllGraphSets both go through SetProperties, so a value that does not survive that text
' round trip is neither copied nor reloaded. SaveAllGraphSets and ReadAllGraphSets use the same
' 1-based numbered keys and must stay in step.
Option Strict Off
Option Explicit On

''' <summary>
''' A saved graph (an item of the graph list, GlobalMod.CurrentGraphSets): its name, the folder
''' (graph group) it is filed in, the choices made in the Select Graph Data window (graph type,
''' objects, parameters, units, options), the graph's format and, for multi-scenario graphs, the
''' data of the scenario it was drawn for. GetProperties writes the choices as one line of text
''' and SetProperties reads it back (the Select Graph Data window loads and saves graphs this
''' way).
''' </summary>
Friend Class CGraphSet

    ''' <summary>
    ''' Uri.EscapeDataString turns ";", "," and "=" inside a value into %3B, %2C and %3D, so these
    ''' characters only ever appear as separators: between fields, between list items and after a
    ''' key.
    ''' </summary>
    Private Const FieldSep As Char = ";"c
    Private Const ListSep As Char = ","c

    ''' <summary>
    ''' Raised when SetProperties has read new choices; the graph window and list refresh.
    ''' </summary>
    Friend Event PropertiesChanged(ByVal GS As CGraphSet)

    ''' <summary>
    ''' Name, Group and Index are saved as lines of their own by SaveAllGraphSets, not inside the
    ''' GetProperties text.
    ''' </summary>
    Friend Name As String = ""
    Friend Group As String = ""
    Friend [Type] As Integer
    Friend Index As Integer
    Friend Format As New CGraphSetFormat
    Friend OriginalFormat As String = ""
    Friend ChangedFormat As Boolean
    ''' <summary>
    ''' ScenarioData is not in the GetProperties text or in the lines SaveAllGraphSets writes, and
    ''' the copy constructor leaves it as a new CGraphScenario.
    ''' </summary>
    Friend ScenarioData As New CGraphScenario

    '   -- Choices of the Select Graph Data window --
    ' -1: a new graph with nothing chosen yet.
    Friend GraphType As Integer = -1
    Friend AnalysisType As Integer = -1
    Friend AutoRun As Boolean
    Friend Converted As Boolean
    Friend PathType As Integer
    Friend XUnits As String = ""
    Friend YUnits As String = ""
    ''' <summary>
    ''' SetProperties replaces List1, List2, List3 and Parameters with new list objects, but clears
    ''' and refills Scenarios, Multiparams and MultiPumps in place, so code holding one of the first
    ''' four lists keeps its old contents.
    ''' </summary>
    Friend List1 As New List(Of String)
    Friend List2 As New List(Of String)
    Friend List3 As New List(Of String)
    Friend Parameters As New List(Of String)
    ''' <summary>
    ''' Stored as integers: JoinList writes them with CStr and SetProperties reads each back with
    ''' CInt.
    ''' </summary>
    Friend Scenarios As New List(Of Integer)
    Friend Multiparams As New List(Of GraphMultiParms)
    Friend MultiPumps As New GraphMultiPumps
    Friend ShowMaxMin As Integer
    Friend ShowAnimationUsing As Integer
    Friend ShowSteadyState As Boolean
    Friend ShowDesignAlerts As Boolean
    Friend FlowType As Integer
    Friend FlowRateAuto As Boolean = True
    Friend FlowRateStart As String = ""
    Friend FlowRateEnd As String = ""
    Friend DataPointPerCurve As Integer
    Friend CurveType As Integer
    Friend PressureType As Integer
    Friend SearchMethod As Integer
    Friend AllowValveStateChanges As Boolean
    Friend ComponentsFilter As Integer
    Friend ParameterFilter As Integer
    Friend GenerationMethod As Integer
    Friend ShowIndividualPumpCurves As Boolean
    Friend ShowEfficiencyCurve As Boolean
    Friend ShowAllCompositeCombinations As Boolean
    Friend PORAOR As Integer

    Friend Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' A copy of another graph: its name, folder, choices and format.
    ''' </summary>
    Friend Sub New(ByVal Other As CGraphSet)
        MyBase.New()
        ' A Nothing source gives a graph with all defaults, the same as New().
        If Other Is Nothing Then Exit Sub
        Name = Other.Name
        Group = Other.Group
        Index = Other.Index
        [Type] = Other.[Type]
        OriginalFormat = Other.OriginalFormat
        ChangedFormat = Other.ChangedFormat
        ' Choices and format are copied as text, so the new graph gets its own lists and newly
        ' built multi-parameter and pump items instead of sharing the source's. PropertiesChanged
        ' fires here, before any handler can be attached.
        SetProperties(Other.GetProperties)
        Format.SetProperties(Other.Format.GetProperties)
    End Sub

    ''' <summary>
    ''' Guards against Nothing, for which Uri.EscapeDataString throws; for example "ft/s" becomes
    ''' "ft%2Fs".
    ''' </summary>
    Private Shared Function Escape(ByVal Text As String) As String
        If Text Is Nothing Then Return ""
        Return Uri.EscapeDataString(Text)
    End Function

    Private Shared Function Unescape(ByVal Text As String) As String
        If Text Is Nothing Then Return ""
        Return Uri.UnescapeDataString(Text)
    End Function

    ''' <summary>
    ''' Multi-parameter and pump items are turned into their own GetProperties text and every other
    ''' item into CStr. Each part is escaped so its commas cannot split the list; for example
    ''' {"P-1", "J 2"} gives "P-1,J%202".
    ''' </summary>
    Private Shared Function JoinList(ByVal Items As IEnumerable) As String
        Dim Parts As New List(Of String)
        For Each Item As Object In Items
            If TypeOf Item Is GraphMultiParms Then
                Parts.Add(Escape(CStr(CType(Item, GraphMultiParms).GetProperties)))
            ElseIf TypeOf Item Is GraphMultiPump Then
                Parts.Add(Escape(CStr(CType(Item, GraphMultiPump).GetProperties)))
            Else
                Parts.Add(Escape(CStr(Item)))
            End If
        Next
        Return String.Join(ListSep, Parts.ToArray())
    End Function

    ''' <summary>
    ''' Empty text gives an empty list, which matches what JoinList writes for an empty list. Each
    ''' part is unescaped exactly once, undoing the single Escape that JoinList applied.
    ''' </summary>
    Private Shared Function SplitList(ByVal Text As String) As List(Of String)
        Dim Items As New List(Of String)
        If String.IsNullOrEmpty(Text) Then Return Items
        For Each Part As String In Text.Split(ListSep)
            Items.Add(Unescape(Part))
        Next
        Return Items
    End Function

    ''' <summary>
    ''' The graph type first (so a new graph's text starts with "-1"), then "Key=value" fields,
    ''' separated by ";"; values are escaped, lists are comma-separated.
    ''' </summary>
    Friend Function GetProperties() As String
        Dim Fields As New List(Of String)

        ' Written without a key, because SetProperties takes any numeric field that has no "=" as
        ' the graph type. A new graph's text therefore begins
        ' "-1;AnalysisType=-1;AutoRun=False;PathType=0;XUnits=;".
        Fields.Add(GraphType.ToString)
        Fields.Add("AnalysisType=" & AnalysisType.ToString)
        Fields.Add("AutoRun=" & AutoRun.ToString)
        Fields.Add("PathType=" & PathType.ToString)
        Fields.Add("XUnits=" & Escape(XUnits))
        Fields.Add("YUnits=" & Escape(YUnits))
        Fields.Add("List1=" & JoinList(List1))
        Fields.Add("List2=" & JoinList(List2))
        Fields.Add("List3=" & JoinList(List3))
        Fields.Add("Parameters=" & JoinList(Parameters))
        Fields.Add("Scenarios=" & JoinList(Scenarios))
        Fields.Add("Multiparams=" & JoinList(Multiparams))
        Fields.Add("MultiPumps=" & JoinList(MultiPumps))
        Fields.Add("ShowMaxMin=" & ShowMaxMin.ToString)
        Fields.Add("ShowAnimationUsing=" & ShowAnimationUsing.ToString)
        Fields.Add("ShowSteadyState=" & ShowSteadyState.ToString)
        Fields.Add("ShowDesignAlerts=" & ShowDesignAlerts.ToString)
        Fields.Add("FlowType=" & FlowType.ToString)
        Fields.Add("FlowRateAuto=" & FlowRateAuto.ToString)
        Fields.Add("FlowRateStart=" & Escape(FlowRateStart))
        Fields.Add("FlowRateEnd=" & Escape(FlowRateEnd))
        Fields.Add("DataPointPerCurve=" & DataPointPerCurve.ToString)
        Fields.Add("CurveType=" & CurveType.ToString)
        Fields.Add("PressureType=" & PressureType.ToString)
        Fields.Add("SearchMethod=" & SearchMethod.ToString)
        Fields.Add("AllowValveStateChanges=" & AllowValveStateChanges.ToString)
        Fields.Add("ComponentsFilter=" & ComponentsFilter.ToString)
        Fields.Add("ParameterFilter=" & ParameterFilter.ToString)
        Fields.Add("GenerationMethod=" & GenerationMethod.ToString)
        Fields.Add("ShowIndividualPumpCurves=" & ShowIndividualPumpCurves.ToString)
        Fields.Add("ShowEfficiencyCurve=" & ShowEfficiencyCurve.ToString)
        Fields.Add("ShowAllCompositeCombinations=" & ShowAllCompositeCombinations.ToString)
        Fields.Add("PORAOR=" & PORAOR.ToString)
        Return String.Join(FieldSep, Fields.ToArray())
    End Function

    ''' <summary>
    ''' Reads what GetProperties wrote. Fields the text lacks keep their values; an empty text
    ''' changes nothing.
    ''' </summary>
    Friend Sub SetProperties(ByVal Properties As String)
        Dim Key As String
        Dim Value As String
        Dim Pos As Integer

        If String.IsNullOrEmpty(Properties) Then Exit Sub
        For Each Field As String In Properties.Split(FieldSep)
            Pos = Field.IndexOf("="c)
            ' A numeric field with no "=", normally the first one, sets GraphType; "GraphType=n"
            ' is accepted too.
            If Pos < 0 AndAlso IsNumeric(Field) Then GraphType = CInt(Field)
            ' Fields with no "=", or with "=" first (an empty key), are skipped. The value is
            ' everything after the first "=".
            If Pos <= 0 Then Continue For
            Key = Field.Substring(0, Pos)
            Value = Field.Substring(Pos + 1)
            Try
                ' Keys that no Case matches are ignored. For example, "3;List1=a%2Cb,c" sets
                ' GraphType to 3 and List1 to {"a,b", "c"} and leaves every other field as it was.
                Select Case Key
                    Case "GraphType" : GraphType = CInt(Value)
                    Case "AnalysisType" : AnalysisType = CInt(Value)
                    Case "AutoRun" : AutoRun = CBool(Value)
                    Case "PathType" : PathType = CInt(Value)
                    Case "XUnits" : XUnits = Unescape(Value)
                    Case "YUnits" : YUnits = Unescape(Value)
                    Case "List1" : List1 = SplitList(Value)
                    Case "List2" : List2 = SplitList(Value)
                    Case "List3" : List3 = SplitList(Value)
                    Case "Parameters" : Parameters = SplitList(Value)
                    Case "Scenarios"
                        Scenarios.Clear()
                        For Each Item As String In SplitList(Value)
                            ' CInt throws on a non-numeric item, and the Catch below takes it.
                            Scenarios.Add(CInt(Item))
                        Next
                    Case "Multiparams"
                        Multiparams.Clear()
                        For Each Item As String In SplitList(Value)
                            Multiparams.Add(New GraphMultiParms(Item))
                        Next
                    Case "MultiPumps"
                        MultiPumps.Clear()
                        For Each Item As String In SplitList(Value)
                            MultiPumps.Add(New GraphMultiPump(Item))
                        Next
                    Case "ShowMaxMin" : ShowMaxMin = CInt(Value)
                    Case "ShowAnimationUsing" : ShowAnimationUsing = CInt(Value)
                    Case "ShowSteadyState" : ShowSteadyState = CBool(Value)
                    Case "ShowDesignAlerts" : ShowDesignAlerts = CBool(Value)
                    Case "FlowType" : FlowType = CInt(Value)
                    Case "FlowRateAuto" : FlowRateAuto = CBool(Value)
                    Case "FlowRateStart" : FlowRateStart = Unescape(Value)
                    Case "FlowRateEnd" : FlowRateEnd = Unescape(Value)
                    Case "DataPointPerCurve" : DataPointPerCurve = CInt(Value)
                    Case "CurveType" : CurveType = CInt(Value)
                    Case "PressureType" : PressureType = CInt(Value)
                    Case "SearchMethod" : SearchMethod = CInt(Value)
                    Case "AllowValveStateChanges" : AllowValveStateChanges = CBool(Value)
                    Case "ComponentsFilter" : ComponentsFilter = CInt(Value)
                    Case "ParameterFilter" : ParameterFilter = CInt(Value)
                    Case "GenerationMethod" : GenerationMethod = CInt(Value)
                    Case "ShowIndividualPumpCurves" : ShowIndividualPumpCurves = CBool(Value)
                    Case "ShowEfficiencyCurve" : ShowEfficiencyCurve = CBool(Value)
                    Case "ShowAllCompositeCombinations" : ShowAllCompositeCombinations = CBool(Value)
                    Case "PORAOR" : PORAOR = CInt(Value)
                End Select
            Catch ex As Exception
                ' A damaged field keeps its value.
            End Try
        Next
        ' Raised for any non-empty text, even when no field matched.
        RaiseEvent PropertiesChanged(Me)
    End Sub

    ''' <summary>
    ''' "[GRAPH LIST ITEMS]", the number of graphs, then per graph its name, folder, index, the
    ''' choices (GetProperties) and the format.
    ''' </summary>
    Friend Shared Sub SaveAllGraphSets(ByVal FileNum As Integer)
        Dim i As Integer

        PrintLine(FileNum, " ")
        PrintLine(FileNum, "[GRAPH LIST ITEMS]")
        PrintLine(FileNum, "Number of Graphs=" & ToSTR(CurrentGraphSets.Count))
        ' CurrentGraphSets is read by 0-based position while the keys are numbered from 1. Name
        ' and Group are written as they are, without the escaping used for the choices.
        For i = 1 To CurrentGraphSets.Count
            With CurrentGraphSets(i - 1)
                PrintLine(FileNum, "Graph Name #" & ToSTR(i) & "= " & .Name)
                PrintLine(FileNum, "Graph Group #" & ToSTR(i) & "= " & .Group)
                PrintLine(FileNum, "Graph Index #" & ToSTR(i) & "= " & ToSTR(.Index))
                PrintLine(FileNum, "Graph Parameters #" & ToSTR(i) & "= " & .GetProperties)
                PrintLine(FileNum, "Graph Format #" & ToSTR(i) & "= " & .Format.GetProperties)
            End With
        Next
    End Sub

    ''' <summary>
    ''' Reads back what SaveAllGraphSets writes, from the key lines NEWLoadHeadingData loaded under
    ''' "[GRAPH LIST ITEMS]", adding each graph to the graph list.
    ''' </summary>
    Friend Shared Sub ReadAllGraphSets(ByRef ErrLocation As String)
        Dim Temp As String = "0"
        Dim GraphSet As CGraphSet

        GetInputLine("Number of Graphs", 0, Temp, ErrLocation)
        ' The loop limit is taken from "Number of Graphs" once, so reusing Temp inside the loop
        ' for the index, choices and format does not change the count.
        For i As Integer = 1 To CInteger(Temp, False)
            GraphSet = New CGraphSet
            With GraphSet
                GetInputLine("Graph Name #" & ToSTR(i), 0, .Name, ErrLocation)
                GetInputLine("Graph Group #" & ToSTR(i), 0, .Group, ErrLocation)
                GetInputLine("Graph Index #" & ToSTR(i), 0, Temp, ErrLocation)
                .Index = CInteger(Temp, False)
                GetInputLine("Graph Parameters #" & ToSTR(i), 0, Temp, ErrLocation)
                ' Fields the saved text lacks keep the defaults of the new CGraphSet.
                .SetProperties(Temp)
                GetInputLine("Graph Format #" & ToSTR(i), 0, Temp, ErrLocation)
                .Format.SetProperties(Temp)
            End With
            ' Each graph is appended to whatever CurrentGraphSets already holds; nothing here
            ' clears the list first.
            CurrentGraphSets.Add(GraphSet)
        Next
    End Sub

End Class
