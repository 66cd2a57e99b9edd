Option Strict Off
Option Explicit On

''' <summary>
''' A folder of the graph list (Graph.CurrentGraphGroups, keyed by Name; the default folder has
''' the name "" and shows as "My Graphs"). A multi-scenario folder draws its graphs once per
''' scenario, side by side (Layout), and can export them to an Excel workbook (ExcelPath).
''' </summary>
Friend Class CGraphGroup

    Friend Name As String = ""
    Friend DisplayName As String = ""
    Friend Index As Integer
    Friend MultiScenario As Boolean
    Friend Format As New CGraphSetFormat
    Friend Layout As String = ""
    Friend GraphCount As Integer
    Friend ExcelPath As String = ""
    Friend ShowColorChecks As Boolean
    Friend ShowHeaders As Boolean = True
    Friend ShowScenarioFullPath As Boolean
    Friend SortPlotsbyCurveType As Boolean

    Friend Sub New(ByVal GroupName As String)
        MyBase.New()
        Name = GroupName
        DisplayName = GroupName
    End Sub

    ''' <summary>
    ''' "[GRAPH GROUPS]", the number of folders, then one line per folder: name, display name,
    ''' index, multi-scenario, graph count, the display options, the Excel path, the layout and the
    ''' format (the texts escaped).
    ''' </summary>
    Friend Shared Sub SaveAllGraphGroups(ByVal FileNum As Integer)
        Dim i As Integer
        Dim Line As String

        PrintLine(FileNum, " ")
        PrintLine(FileNum, "[GRAPH GROUPS]")
        PrintLine(FileNum, "Number of Graph Groups=" & ToSTR(CurrentGraphGroups.Count))
        i = 0
        For Each GraphGroup As CGraphGroup In CurrentGraphGroups.Values
            i += 1
            With GraphGroup
                Line = Uri.EscapeDataString(.Name) & "," & Uri.EscapeDataString(.DisplayName) & "," & ToSTR(.Index)
                Line &= "," & CBooleanWrite(.MultiScenario) & "," & ToSTR(.GraphCount)
                Line &= "," & CBooleanWrite(.ShowColorChecks) & "," & CBooleanWrite(.ShowHeaders)
                Line &= "," & CBooleanWrite(.ShowScenarioFullPath) & "," & CBooleanWrite(.SortPlotsbyCurveType)
                Line &= "," & Uri.EscapeDataString(.ExcelPath) & "," & Uri.EscapeDataString(.Layout)
                Line &= "," & Uri.EscapeDataString(.Format.GetProperties)
            End With
            PrintLine(FileNum, "Graph Group #" & ToSTR(i) & "= " & Line)
        Next
    End Sub

    ''' <summary>
    ''' Reads back what SaveAllGraphGroups writes, from the key lines NEWLoadHeadingData loaded
    ''' under "[GRAPH GROUPS]"; a folder of the same name is replaced.
    ''' </summary>
    Friend Shared Sub ReadAllGraphGroups(ByRef ErrLocation As String)
        Dim Temp As String = "0"
        Dim LineNum As Integer
        Dim F() As String

        GetInputLine("Number of Graph Groups", LineNum, Temp, ErrLocation)
        For i As Integer = 1 To CInteger(Temp, False)
            LineNum = 0
            GetInputLine("Graph Group #" & ToSTR(i), LineNum, Temp, ErrLocation)
            If LineNum = 0 Then Continue For
            F = Temp.Split(","c)
            Dim GraphGroup As New CGraphGroup(Uri.UnescapeDataString(F(0)))
            With GraphGroup
                .DisplayName = Uri.UnescapeDataString(F(1))
                .Index = CInteger(F(2), False)
                .MultiScenario = CBoolean(F(3))
                .GraphCount = CInteger(F(4), False)
                .ShowColorChecks = CBoolean(F(5))
                .ShowHeaders = CBoolean(F(6))
                .ShowScenarioFullPath = CBoolean(F(7))
                .SortPlotsbyCurveType = CBoolean(F(8))
                .ExcelPath = Uri.UnescapeDataString(F(9))
                .Layout = Uri.UnescapeDataString(F(10))
                .Format.SetProperties(Uri.UnescapeDataString(F(11)))
            End With
            CurrentGraphGroups(GraphGroup.Name) = GraphGroup
        Next
    End Sub

End Class
