' Loads unit choices for pipe, transient pipe and junction output parameters by looking up each
' parameter by index in its own list and loading the units for its unit type. A unit type of -1
' means no units apply, giving Nothing or an empty combo box.
Option Compare Text

Partial Module OUTPUT
    Public Function LoadPipeList(ByVal Index As Integer, ByVal Units As String) As Dictionary(Of Integer, String)

        'DESC: Load dictionary with pipe unit options

        If EXE_Mode Then On Error Resume Next

        Dim GridList As Dictionary(Of Integer, String)
        Dim Param As COutputParam
        Param = PipeOutputParams(Index)
        ' With unit type -1 the caller gets Nothing, not an empty dictionary.
        If Param.UnitType <> -1 Then
            GridList = LoadUnitsInDictionary(Param.UnitType)
            Return GridList
        Else
            Return Nothing
        End If

    End Function

    Public Sub LoadPipeTransientOutputComboBox(ByRef Combo As AFTComboBox, ByVal Index As Integer, ByVal Units As String)

        'DESC: Load combo box with pipe transient unit options

        If EXE_Mode Then On Error Resume Next

        Dim OK As Boolean
        Dim Param As COutputParam
        Combo.BindStart
        Param = PipeTransOutputParams(Index)
        ' BindEnd also runs on this early exit, so BindStart is always paired with BindEnd.
        If Param.UnitType = -1 Then Combo.BindEnd : Exit Sub 'param not available

        LoadUnitsInCombo(Combo, Param.UnitType)
        Combo.BindEnd
        ' A selection is made only for units that exist.
        If UnitsExist(Units) Then
            OK = Change_ComboBox_ListIndex(Combo, Units, False, False, False)
        End If
        Param = Nothing

    End Sub

    Public Sub LoadJctComboBox(ByRef Combo As AFTComboBox, ByVal Index As Integer, ByVal Units As String)

        'DESC: Load combo box with junction unit options

        If EXE_Mode Then On Error Resume Next

        Dim OK As Boolean
        Dim Param As COutputParam
        Combo.BindStart
        Param = JctOutputParams(Index)
        If Param.UnitType = -1 Then Combo.BindEnd : Exit Sub

        LoadUnitsInCombo(Combo, Param.UnitType)
        ' This loader selects the units before BindEnd, whereas the transient loader selects after
        ' it.
        If UnitsExist(Units) Then
            OK = Change_ComboBox_ListIndex(Combo, Units, False, False, False)
        End If
        Param = Nothing
        Combo.BindEnd

    End Sub

End Module
