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

End Class
