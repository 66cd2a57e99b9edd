' Converts valve flow coefficients between Cv and Kv, shortens time-unit names, and reports
' whether metric or English units are the default for the current ParameterData settings.
' FilterUnits walks every unit family, enables or disables units by system and common level, and
' then resets any preferred unit that is now missing or disabled to that family's default. A CSV
' dump and a TreeView loader then read the same UnitFamily table and its unit statuses. With
' Option Compare Text, string matches such as the Select Case in ShortTimeUnits ignore case, so
' "Hours" also becomes "hrs".
Option Compare Text

Partial Friend Module UNITS

    'NOTE:  Microsoft Units are consider "Both" English and Metirc,  Same with official SI units.  You will only have two set.  English and SI

#Region "Const"

#End Region


    ''' <summary>
    ''' Scales Cv by the ratio of GPM_TO_FT3PS to M3PH_TO_FT3PS and by the square root of
    ''' BAR_TO_PSI, then narrows the Double result back to Single.
    ''' </summary>
    Friend Function Cv_To_Kv(LocalCv As Single) As Single
        Dim Kv As Single
        Kv = CSng(LocalCv * GPM_TO_FT3PS / M3PH_TO_FT3PS * Sqrt(BAR_TO_PSI))

        Return Kv
    End Function
    Friend Function Kv_To_Cv(LocalKv As Single) As Single
        Dim Cv As Single

        ' Divides by the literal factor times the square root of BAR_TO_PSI, so this direction
        ' does not read GPM_TO_FT3PS or M3PH_TO_FT3PS.
        Cv = CSng(LocalKv / (0.22712476146598568 * Sqrt(BAR_TO_PSI)))
        Return Cv
    End Function

    Friend Function ShortTimeUnits(ByVal Units As String) As String
        Select Case Units
            Case "hours"
                Return "hrs"
            Case "milliseconds"
                Return "ms"
            Case "minutes"
                Return "min"
            Case "seconds"
                Return "sec"
            Case "years"
                Return "yrs"
            ' Any name not listed comes back unchanged, including an empty string.
            Case Else
                Return Units
        End Select
    End Function

    ''' <summary>
    ''' SI always means metric, while Both means metric only when SIDefault is set. Any other system
    ''' gives False, so IsEnglishDefaultUnits returns True for it.
    ''' </summary>
    Friend Function IsMetricDefaultUnits() As Boolean
        If ParameterData.UnitSystem = unitsystemEnum.unitsystemSI Then
            Return True
        ElseIf ParameterData.UnitSystem = unitsystemEnum.unitsystemBoth And ParameterData.SIDefault Then
            Return True
        Else
            Return False
        End If
    End Function

    Friend Function IsEnglishDefaultUnits() As Boolean
        Return Not IsMetricDefaultUnits()
    End Function

#Region "Unit Families"
    'A Unit Family is a set of related units. For example:
    '   Acceleration
    '       m/s/s 
    '       m/min/min 
    '       ft/min/min 
    'There are four 'base families' which cannot be expressed in terms of other units:
    '   - DistanceUnits
    '   - TimeUnits
    '   - MassUnits
    '   - TemperatureUnits
    'All other units are built from algorithms using the base dimensions.
#End Region

    ''' <summary>
    ''' Units are 1-based within each family, while families run from 0 to UnitsLAST. The status
    ''' pass must come before the preferred-unit check, because that check reads the status the pass
    ''' has just set.
    ''' </summary>
    Friend Sub FilterUnits(ByVal FilterLevel As unitcommonlevelEnum)

        Dim i As Integer, UnitIndex As Integer, Index As Integer, AssignDefault As Boolean
        Dim s As String, LocalPreferredUnits As Boolean

        For Index = 0 To UnitFamilyEnum.UnitsLAST
            For i = 1 To UnitFamily(Index).NumUnits
                With UnitFamily(Index).UnitType(i)
                    ' A unit is touched only if its system matches the current one, the unit is
                    ' marked Both, or the current system is Both. Units of the other system keep
                    ' their old status.
                    If .UnitSystem = ParameterData.UnitSystem Or .UnitSystem = unitsystemEnum.unitsystemBoth Or ParameterData.UnitSystem = unitsystemEnum.unitsystemBoth Then
                        Select Case FilterLevel
                            Case unitcommonlevelEnum.unitcommonlevelComplete
                                EnableUnits(Index, i, False)
                            Case unitcommonlevelEnum.unitcommonlevelCommon
                                If .CommonLevel = unitcommonlevelEnum.unitcommonlevelCommon Then
                                    EnableUnits(Index, i, False)
                                Else
                                    DisableUnits(Index, i)
                                End If
                            ' Any other filter level changes no status, but the preferred-unit
                            ' check below still runs.
                            Case Else
                        End Select
                    End If
                End With
            Next i
            s = ParameterData.PreferredUnits(Index)
            UnitIndex = GetUnitIndex(Index, s)
            ' GetUnitIndex returning 0 is treated as the preferred name not being found in this
            ' family.
            If UnitIndex = 0 Then
                LocalPreferredUnits = True 'if doesn't exist then set to defaults
            Else
                Select Case UnitFamily(Index).UnitType(UnitIndex).Status
                    Case unitstatusEnum.unitstatusDisabledDELETE
                        LocalPreferredUnits = True
                    Case unitstatusEnum.unitstatusDisabledQuietly
                        LocalPreferredUnits = True
                    Case Else
                        LocalPreferredUnits = False
                End Select
            End If
            AssignDefault = LocalPreferredUnits
            If AssignDefault Then
                ' For example, a Common filter that leaves the preferred unit DisabledQuietly
                ' replaces it with the family default for the current system.
                ParameterData.PreferredUnits(Index) = UnitFamily(Index).DefaultUnits(CType(ParameterData.UnitSystem, unitsystemEnum))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Writes one header row per family, then one row per unit with name, Common or blank, system
    ''' and description. A check follows of whether each family default is common.
    ''' </summary>
    Friend Sub dbgWriteOutAllUnits(Optional ByVal ShowOnlyCommon As Boolean = False)
        Dim fnum As Integer, s, FileName As String
        Dim i, j, k As Integer, uindex As Integer

        fnum = FreeFile()
        If ShowOnlyCommon Then
            FileName = CommonFiles.BuildFilePath("Unit Def Common.csv", 1, 0)
        Else
            FileName = CommonFiles.BuildFilePath("Unit Def.csv", 1, 0)
        End If

        FileOpen(fnum, FileName, OpenMode.Output)

        For j = 0 To UnitFamilyEnum.UnitsLAST
            s = "Unit Family:," & UnitFamily(j).FamilyName & " (" & UnitFamily(j).DefaultUnits(unitsystemEnum.unitsystemEnglish) & " - " & UnitFamily(j).DefaultUnits(unitsystemEnum.unitsystemSI) & ")"
            PrintLine(fnum, s)
            For k = 1 To UnitFamily(j).NumUnits
                If Not ShowOnlyCommon Or (ShowOnlyCommon And UnitFamily(j).UnitType(k).CommonLevel = unitcommonlevelEnum.unitcommonlevelCommon) Then
                    s = UnitFamily(j).UnitType(k).Name

                    If UnitFamily(j).UnitType(k).CommonLevel = unitcommonlevelEnum.unitcommonlevelCommon Then
                        s = s & ",Common"
                    Else
                        s = s & ","
                    End If
                    Select Case UnitFamily(j).UnitType(k).UnitSystem
                        Case unitsystemEnum.unitsystemEnglish
                            s = s & ",English"
                        Case unitsystemEnum.unitsystemSI
                            s = s & ",Metric"
                        Case unitsystemEnum.unitsystemBoth
                            s = s & ",Both"
                    End Select
                    s = s & "," & UnitFamily(j).UnitType(k).Description
                    PrintLine(fnum, s)
                End If
            Next k
            ' Casts 1 and 2 to unitsystemEnum and looks up the family default for each, printing a
            ' row only when that default is not common.
            For i = 1 To 2 'Display Default Units To see if common
                uindex = GetUnitIndex(j, UnitFamily(j).DefaultUnits(CType(i, unitsystemEnum)))
                If UnitFamily(j).UnitType(uindex).CommonLevel <> unitcommonlevelEnum.unitcommonlevelCommon Then
                    s = "," & UnitFamily(j).UnitType(uindex).Name & " is not common"
                    PrintLine(fnum, s)
                End If
            Next i
            PrintLine(fnum, " =============== ")
        Next j
        FileClose(fnum)
    End Sub

    ''' <summary>
    ''' Adds one node per family, keyed "U" plus the family index, with children only for enabled
    ''' units. Family 3, unit 2 gets the key "U3-2".
    ''' </summary>
    Friend Sub LoadUnitTypeIntoTreeview(ByRef LocalTree As TreeView, ByRef ParentNode As TreeNode, ByVal ShowUnitFamily As Integer)
        Dim ThisUFamily As CUnitFamily
        Dim NewNode As TreeNode, TempNode As TreeNode
        Dim i As Integer, NodeKey As String

        Try
            ThisUFamily = UnitFamily(ShowUnitFamily)
            NodeKey = "U" & ShowUnitFamily.ToString
            NewNode = AddNodeToTreeView(LocalTree, "", NodeKey, ThisUFamily.FamilyName, -1, ParentNode)
            For i = 1 To ThisUFamily.NumUnits
                If ThisUFamily.UnitType(i).Status = unitstatusEnum.unitstatusEnabled Then
                    NodeKey = "U" & ShowUnitFamily.ToString & "-" & i.ToString
                    TempNode = AddNodeToTreeView(LocalTree, "", NodeKey, ThisUFamily.UnitType(i).Name, -1, NewNode)
                End If
            Next i

        Catch ex As Exception

        End Try
    End Sub

End Module
