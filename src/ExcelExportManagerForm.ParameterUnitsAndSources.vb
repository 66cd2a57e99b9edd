' Translates between the integer keys stored for an Excel export definition and the display
' strings shown in its combo boxes: parameter names, unit names, source types and source objects.
' Most lookups first rebuild one of two shared collections and then read from it:
' CurrentParameterUnitsSortedList for units and SourceTypeDisplayDictionary for sources. A later
' call therefore replaces what an earlier one built. The sentinel keys -1, -999 and -1000 map to
' NONE_STRING, NA_STRING and ALL_STRING before any list is consulted, and the same strings map
' back to those keys. GSC goals and variables take a separate path keyed also by GSCObjectID
' whenever IsGSCSearch is True, and every combo list is returned as one "|"-separated string.
Imports C1.Win.C1FlexGrid

Imports DevExpress.Spreadsheet
Imports DevExpress.Spreadsheet.Charts
Imports DevExpress.Spreadsheet.Formulas

Imports System.Text

Partial Friend Class ExcelExportManagerForm
    Inherits System.Windows.Forms.Form

#Region "Common Methods"

    ''' <summary>
    ''' Joins the OutputControlName of each parameter in the list for ObjectType into one
    ''' "|"-separated string, with no leading or trailing separator. For a GSC search, only items
    ''' whose GSCObjectID equals the argument are taken, so the default of 0 selects items with
    ''' GSCObjectID 0. An empty parameter list returns an empty string.
    ''' </summary>
    Private Function BuildComboListParameters(ByVal ObjectType As COMPDATA.objtypesEnum, Optional ByVal GSCObjectID As Integer = 0) As String

        Dim RVal As String
        Dim TempStringBuilder As New System.Text.StringBuilder
        Dim FirstValue As Boolean = True
        ' Created on the first GSC match and used only to spot repeats within this call; it stays
        ' Nothing for non-GSC types.
        Dim SortedListForComboGSC As SortedList(Of Integer, String)

        For Each ByItm As ExcelExportParameterInformation In GetWhichParameterListToUse(ObjectType)
            Dim CurrentParamAlreadyExists As Boolean = False
            Dim ShouldAddThisParameter As Boolean = True

            If IsGSCSearch(ObjectType) = True Then
                If ByItm.GSCObjectID = GSCObjectID Then
                    If SortedListForComboGSC Is Nothing Then SortedListForComboGSC = New SortedList(Of Integer, String)
                    ' An item is treated as a repeat only when its ParameterID is already a key
                    ' and its name is already present as some value. Both checks always run,
                    ' because And does not short-circuit.
                    If SortedListForComboGSC.ContainsKey(ByItm.ParameterID) And SortedListForComboGSC.ContainsValue(ByItm.OutputControlName) Then
                        CurrentParamAlreadyExists = True
                    Else
                        SortedListForComboGSC.Add(ByItm.ParameterID, ByItm.OutputControlName)
                    End If
                Else
                    ShouldAddThisParameter = False
                End If
            End If

            ' FirstValue puts a separator before every name except the first, so names A, B and C
            ' give "A|B|C".
            If ShouldAddThisParameter = True And CurrentParamAlreadyExists = False Then
                If FirstValue = False Then
                    TempStringBuilder.Append("|")
                Else
                    FirstValue = False
                End If
                TempStringBuilder.Append(ByItm.OutputControlName)
            End If
        Next

        RVal = TempStringBuilder.ToString

        Return RVal

    End Function

    ''' <summary>
    ''' Resolves a stored parameter ID to the name shown in the parameter combo, the reverse of
    ''' choosing by OutputControlName. The first matching item wins. When nothing matches, RVal is
    ''' never assigned and Nothing is returned.
    ''' </summary>
    Private Function GetOutputControlNameFromParameterID(ObjectType As COMPDATA.objtypesEnum, ParameterID As Integer, GSCObjectID As Integer) As String
        Dim RVal As String

        ' Sentinel IDs are answered without touching the parameter list.
        Select Case ParameterID
            Case -1
                RVal = CExcelExportManager.NONE_STRING
            Case -999
                RVal = CExcelExportManager.NA_STRING
            Case -1000
                RVal = CExcelExportManager.ALL_STRING
            Case Else
                For Each ByItm As ExcelExportParameterInformation In GetWhichParameterListToUse(ObjectType)
                    Select Case ObjectType
                        ' For GSC goals and variables the GSCObjectID must match as well as the
                        ' ParameterID. This branch tests the object type alone, without the
                        ' token-state check that IsGSCSearch adds.
                        Case COMPDATA.objtypesEnum.objtypeGSCVariable, COMPDATA.objtypesEnum.objtypeGSCGoal
                            If ByItm.GSCObjectID = GSCObjectID AndAlso ByItm.ParameterID = ParameterID Then
                                RVal = ByItm.OutputControlName
                                Exit For
                            End If
                        Case Else
                            If ByItm.ParameterID = ParameterID Then
                                RVal = ByItm.OutputControlName
                                Exit For
                            End If
                    End Select
                Next
        End Select

        Return RVal

    End Function

    ''' <summary>
    ''' True only when the GSC token state is checked out and ObjectType is a GSC goal or variable.
    ''' Every other combination, including a GSC type while the token is not checked out, gives
    ''' False and sends callers down the ordinary parameter path.
    ''' </summary>
    Private Function IsGSCSearch(ObjectType As COMPDATA.objtypesEnum)
        Dim RVal As Object
        If GlobalMod.GSCTotkenState = GlobalMod.copyproStateEnum.copyproStateCheckedOut AndAlso _
            (ObjectType = COMPDATA.objtypesEnum.objtypeGSCGoal Or ObjectType = COMPDATA.objtypesEnum.objtypeGSCVariable) Then
            RVal = True
        Else
            RVal = False
        End If
        Return RVal
    End Function


    ''' <summary>
    ''' Refills the shared CurrentParameterUnitsSortedList with the units available for one
    ''' parameter. GetUnitStringsForComboBox, GetPreferredParameterUnits, GetUnitsKeyFromString and
    ''' GetUnitStringFromKey each read that list right after calling this.
    ''' </summary>
    Private Sub BuildParameterUnitsSortedList(ByVal ObjectType As COMPDATA.objtypesEnum, ByVal ParameterID As Integer, Optional ByVal GSCObjectID As Integer = 0)
        ' Clearing first means the list only ever describes the last parameter asked about.
        CurrentParameterUnitsSortedList.Clear()

        If IsGSCSearch(ObjectType) = True Then
            For Each ByItm As ExcelExportParameterInformation In GetWhichParameterListToUse(ObjectType)
                If ByItm.ParameterID = ParameterID And ByItm.GSCObjectID = GSCObjectID Then
                    ' Each distinct units string gets a single entry, so a repeated string is
                    ' skipped and that item keeps whatever GSCUnitKey it already had.
                    If CurrentParameterUnitsSortedList.ContainsValue(ByItm.GSCUnitsString) Then Continue For
                    ' Keys are numbered 1, 2, 3 in order of first appearance and written back into
                    ' the item, where GetPreferredParameterUnits reads them. For example, units
                    ' "psia", "bar", "psia" give 1 -> "psia" and 2 -> "bar".
                    ByItm.GSCUnitKey = CurrentParameterUnitsSortedList.Count + 1
                    CurrentParameterUnitsSortedList.Add(ByItm.GSCUnitKey, ByItm.GSCUnitsString)
                End If
            Next
        Else
            For Each ByItm As ExcelExportParameterInformation In GetWhichParameterListToUse(ObjectType)
                If ByItm.ParameterID = ParameterID Then
                    ' A UnitFamily of -1 yields the single entry -1 -> NONE_STRING, which
                    ' GetUnitStringsForComboBox handles specially.
                    If ByItm.UnitFamily = -1 Then
                        CurrentParameterUnitsSortedList.Add(-1, CExcelExportManager.NONE_STRING)
                    Else
                        ' Otherwise every key/value pair loaded for the family is copied in;
                        ' SortedList.Add throws if a key repeats.
                        Dim D As Dictionary(Of Integer, String) = UNITS.LoadUnitsInDictionary(ByItm.UnitFamily)
                        For Each KVP As KeyValuePair(Of Integer, String) In D
                            CurrentParameterUnitsSortedList.Add(KVP.Key, KVP.Value)
                        Next
                    End If
                    ' Only the first item with this ParameterID supplies the units, unlike the GSC
                    ' branch, which scans the whole list.
                    Exit For
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Returns the units for one parameter as a "|"-separated combo list, in ascending key order
    ''' because the shared list is sorted by key.
    ''' </summary>
    Private Function GetUnitStringsForComboBox(ByVal ObjectType As COMPDATA.objtypesEnum, ByVal ParameterID As Integer, Optional ByVal GSCObjectID As Integer = 0) As String
        Dim RVal As String
        Dim TempStringBuilder As New System.Text.StringBuilder
        Dim FirstValue As Boolean = True

        BuildParameterUnitsSortedList(ObjectType, ParameterID, GSCObjectID)

        For Each KVP As KeyValuePair(Of Integer, String) In CurrentParameterUnitsSortedList
            ' The -1 entry is written as NONE_STRING followed by "|" and ends the loop. In the
            ' non-GSC path with UnitFamily -1 it is the only entry, so the result is NONE_STRING &
            ' "|".
            If KVP.Key = -1 Then
                TempStringBuilder.Append(KVP.Value)
                TempStringBuilder.Append("|")
                Exit For
            Else
                If FirstValue = False Then
                    TempStringBuilder.Append("|")
                Else
                    FirstValue = False
                End If
                TempStringBuilder.Append(KVP.Value)
            End If
        Next

        RVal = TempStringBuilder.ToString

        Return RVal
    End Function

    ''' <summary>
    ''' Returns the preferred units string for a parameter, or the sentinel string for the IDs -1,
    ''' -999 and -1000. When no item matches, RVal is never assigned and Nothing is returned.
    ''' </summary>
    Private Function GetPreferredParameterUnits(ByVal ObjectType As Integer, ByVal ParameterID As Integer, Optional ByVal GSCObjectID As Integer = 0) As String
        Dim RVal As String

        Select Case ParameterID
            Case -1
                Return CExcelExportManager.NONE_STRING
            Case -999
                Return CExcelExportManager.NA_STRING
            Case -1000
                Return CExcelExportManager.ALL_STRING
        End Select

        If IsGSCSearch(ObjectType) = True Then
            ' Rebuilding first sets GSCUnitKey on the matching items, and the lookup below depends
            ' on it. Without the rebuild, the key could point into a list built for another
            ' parameter.
            BuildParameterUnitsSortedList(ObjectType, ParameterID, GSCObjectID)

            For Each ByItm As ExcelExportParameterInformation In GetWhichParameterListToUse(ObjectType)
                If ByItm.GSCObjectID = GSCObjectID And ByItm.ParameterID = ParameterID Then
                    ' The value comes from the shared list by key, so it is the units string of
                    ' the first matching item as numbered by the rebuild.
                    RVal = CurrentParameterUnitsSortedList(ByItm.GSCUnitKey)
                    Exit For
                End If
            Next

        Else

            For Each ByItm As ExcelExportParameterInformation In GetWhichParameterListToUse(ObjectType)
                Dim UF As Integer
                If ByItm.ParameterID = ParameterID Then
                    UF = ByItm.UnitFamily
                    ' A negative unit family gives NONE_STRING, matching the single -1 entry that
                    ' BuildParameterUnitsSortedList creates for family -1.
                    If UF >= 0 Then
                        RVal = COMPDATA.ParameterData.PreferredUnits(UF)
                    Else
                        RVal = CExcelExportManager.NONE_STRING
                    End If
                    Exit For
                End If
            Next
        End If

        Return RVal

    End Function

    ''' <summary>
    ''' Turns a units string back into the integer key that is stored. The three sentinel strings
    ''' map to -1, -999 and -1000. ObjectType and ParameterID default to -999. When either is left
    ''' at that value the shared units list is not rebuilt, so the caller must already have filled
    ''' it for the right parameter.
    ''' </summary>
    Private Function GetUnitsKeyFromString(ByVal UnitString As String, Optional ByVal ObjectType As Integer = -999, Optional ByVal ParameterID As Integer = -999, Optional ByVal GSCObjectID As Integer = 0) As Integer
        Dim RVal As Integer

        If UnitString = CExcelExportManager.NONE_STRING Then
            Return -1
        ElseIf UnitString = CExcelExportManager.NA_STRING Then
            Return -999
        ElseIf UnitString = CExcelExportManager.ALL_STRING Then
            Return -1000
        End If

        Select Case ObjectType
            ' These four object type values always give key 1, whatever the string, without
            ' consulting any list.
            Case 51, 52, 53, 54
                Return 1
        End Select

        If IsGSCSearch(ObjectType) Then
            If ObjectType <> -999 And ParameterID <> -999 Then
                BuildParameterUnitsSortedList(ObjectType, ParameterID, GSCObjectID)
            End If
            ' IndexOfValue finds the position of the first entry holding this string, and Keys
            ' maps that position to its key. With 1 -> "psia" and 2 -> "bar", "bar" sits at index
            ' 1 and yields key 2.
            RVal = CurrentParameterUnitsSortedList.Keys(CurrentParameterUnitsSortedList.IndexOfValue(UnitString))
        Else
            If ObjectType <> -999 And ParameterID <> -999 Then
                ' This rebuild passes no GSCObjectID, so only ParameterID selects the item.
                BuildParameterUnitsSortedList(ObjectType, ParameterID)
            End If
            If CurrentParameterUnitsSortedList.IndexOfValue(UnitString) = -1 Then      'This is occuring when exporting multiple pipes and mixed units.  For now I just decided to export the first pipe's parameters units
                ' When the string is not among this parameter's units, the key of its family's
                ' preferred unit is returned instead, taken from the first item with this
                ' ParameterID. If no item matches, RVal stays 0.
                For Each ByItm As ExcelExportParameterInformation In GetWhichParameterListToUse(ObjectType)
                    If ByItm.ParameterID = ParameterID Then
                        Dim PreferredUnit As String = COMPDATA.ParameterData.PreferredUnits(ByItm.UnitFamily)
                        RVal = CurrentParameterUnitsSortedList.Keys(CurrentParameterUnitsSortedList.IndexOfValue(PreferredUnit))
                        Exit For
                    End If
                Next
            Else
                ' The normal case: the string is present, so its own key is returned.
                RVal = CurrentParameterUnitsSortedList.Keys(CurrentParameterUnitsSortedList.IndexOfValue(UnitString))
            End If
        End If

        Return RVal
    End Function

    ''' <summary>
    ''' Turns a stored unit key back into its display string, the inverse of GetUnitsKeyFromString.
    ''' Sentinel keys return their strings. Otherwise the list is rebuilt when both ObjectType and
    ''' ParameterID are supplied, and the key is read from it; a key absent from the list raises
    ''' KeyNotFoundException.
    ''' </summary>
    Private Function GetUnitStringFromKey(ByVal ObjectType As COMPDATA.objtypesEnum, ByVal ParameterID As Integer, ByVal Key As Integer, Optional ByVal GSCObjectID As Integer = 0) As String
        Dim RVal As String

        Select Case Key
            Case -1
                Return CExcelExportManager.NONE_STRING
            Case -999
                Return CExcelExportManager.NA_STRING
            Case -1000
                Return CExcelExportManager.ALL_STRING
        End Select

        If ObjectType <> -999 And ParameterID <> -999 Then BuildParameterUnitsSortedList(CType(ObjectType, COMPDATA.objtypesEnum), ParameterID, GSCObjectID)
        RVal = CurrentParameterUnitsSortedList.Item(Key)

        Return RVal
    End Function

    ''' <summary>
    ''' Refills the shared SourceTypeDisplayDictionary with one localized caption per source type
    ''' that the export type offers, keyed by object type. A caption ending in "*" marks a source
    ''' whose count or check came out zero or False. GetKeyFromSource accepts a caption with or
    ''' without that star. The Other export type leaves the dictionary empty.
    ''' </summary>
    Private Sub BuildSourceTypeDisplaySortedList(ByVal CurrentExportType As CExcelExportManager.ExportTypeEnum)
        Dim TempString As String

        SourceTypeDisplayDictionary.Clear()

        Select Case CurrentExportType
            Case CExcelExportManager.ExportTypeEnum.grdExportTypeOther
            ' Graph exports offer only profile graphs and pump system curves, each starred when
            ' CountUserGraphs finds none of that kind.
            Case CExcelExportManager.ExportTypeEnum.grdExportTypeGraph
                TempString = GlobalMod.LanguageObj.GetLangString(GlobalMod.LangGroupEnum.langgroupEXCEL_INFO, "Profile", "", "", "", "")
                If CountUserGraphs(COMPDATA.objtypesEnum.objtypeProfileGraph) > 0 Then
                    SourceTypeDisplayDictionary.Add(COMPDATA.objtypesEnum.objtypeProfileGraph, TempString)
                Else
                    SourceTypeDisplayDictionary.Add(COMPDATA.objtypesEnum.objtypeProfileGraph, TempString & "*")
                End If
                TempString = GlobalMod.LanguageObj.GetLangString(GlobalMod.LangGroupEnum.langgroupEXCEL_INFO, "Pump System Curve", "", "", "", "")
                If CountUserGraphs(COMPDATA.objtypesEnum.objTypePumpSystemCurveGraph) > 0 Then
                    SourceTypeDisplayDictionary.Add(COMPDATA.objtypesEnum.objTypePumpSystemCurveGraph, TempString)
                Else
                    SourceTypeDisplayDictionary.Add(COMPDATA.objtypesEnum.objTypePumpSystemCurveGraph, TempString & "*")
                End If
            Case Else
                TempString = GlobalMod.LanguageObj.GetLangString(GlobalMod.LangGroupEnum.langgroupGENERAL, "Pipe", "", "", "", "")
                ' Axial points use the same pipe-count test as pipes, so the two are always
                ' starred together.
                If GlobalMod.MaxPipeIndex > 0 Then
                    SourceTypeDisplayDictionary.Add(COMPDATA.objtypesEnum.objtypePipe, TempString)
                Else
                    SourceTypeDisplayDictionary.Add(COMPDATA.objtypesEnum.objtypePipe, TempString & "*")
                End If
                TempString = GlobalMod.LanguageObj.GetLangString(GlobalMod.LangGroupEnum.langgroupGENERAL, "Axial Points", "", "", "", "")
                If GlobalMod.MaxPipeIndex > 0 Then
                    SourceTypeDisplayDictionary.Add(COMPDATA.objtypesEnum.objtypePipeInternal, TempString)
                Else
                    SourceTypeDisplayDictionary.Add(COMPDATA.objtypesEnum.objtypePipeInternal, TempString & "*")
                End If
                TempString = GlobalMod.LanguageObj.GetLangString(GlobalMod.LangGroupEnum.langgroupGENERAL, "Junction", "", "", "", "")
                If GlobalMod.MaxJctIndex > 0 Then
                    SourceTypeDisplayDictionary.Add(COMPDATA.objtypesEnum.objtypeJct, TempString)
                Else
                    SourceTypeDisplayDictionary.Add(COMPDATA.objtypesEnum.objtypeJct, TempString & "*")
                End If
                TempString = GlobalMod.LanguageObj.GetLangString(GlobalMod.LangGroupEnum.langgroupTANK_INFO, "Compressor/Fan Summary", "", "", "", "")
                If COMPDATA.NumberOfComponentTypes(17) > 0 Then
                    SourceTypeDisplayDictionary.Add(COMPDATA.objtypesEnum.objtypePumpSummary, TempString)
                Else
                    SourceTypeDisplayDictionary.Add(COMPDATA.objtypesEnum.objtypePumpSummary, TempString & "*")
                End If
                TempString = GlobalMod.LanguageObj.GetLangString(GlobalMod.LangGroupEnum.langgroupVALVE_INFO, "Valve Summary", "", "", "", "")
                ' Valve Summary is starred only when the counts for all six component types summed
                ' here total zero.
                If COMPDATA.NumberOfComponentTypes(10) + COMPDATA.NumberOfComponentTypes(9) + COMPDATA.NumberOfComponentTypes(21) + COMPDATA.NumberOfComponentTypes(27) + COMPDATA.NumberOfComponentTypes(25) + COMPDATA.NumberOfComponentTypes(8) > 0 Then
                    SourceTypeDisplayDictionary.Add(COMPDATA.objtypesEnum.objtypeValveSummary, TempString)
                Else
                    SourceTypeDisplayDictionary.Add(COMPDATA.objtypesEnum.objtypeValveSummary, TempString & "*")
                End If
                TempString = GlobalMod.LanguageObj.GetLangString(GlobalMod.LangGroupEnum.langgroupHEX_INFO, "Heat Exchanger Summary", "", "", "", "")
                If COMPDATA.NumberOfComponentTypes(15) > 0 Then
                    SourceTypeDisplayDictionary.Add(COMPDATA.objtypesEnum.objtypeHexSummary, TempString)
                Else
                    SourceTypeDisplayDictionary.Add(COMPDATA.objtypesEnum.objtypeHexSummary, TempString & "*")
                End If
                TempString = GlobalMod.LanguageObj.GetLangString(GlobalMod.LangGroupEnum.langgroupTANK_INFO, "Tank Summary", "", "", "", "")
                If COMPDATA.NumberOfComponentTypes(2) > 0 Then
                    SourceTypeDisplayDictionary.Add(COMPDATA.objtypesEnum.objtypeTankSummary, TempString)
                Else
                    SourceTypeDisplayDictionary.Add(COMPDATA.objtypesEnum.objtypeTankSummary, TempString & "*")
                End If
                TempString = GlobalMod.LanguageObj.GetLangString(GlobalMod.LangGroupEnum.langgroupGENERAL, "GSC Goals", "", "", "", "")
                ' GSC sources appear only while the GSC token is checked out. They are unstarred
                ' when the main form's GSC access is Use, starred otherwise, and left out entirely
                ' when the token is not checked out.
                If GlobalMod.GSCTotkenState = GlobalMod.copyproStateEnum.copyproStateCheckedOut And GlobalMod.FORMMDI.gscAccess = GlobalMod.gscAccessEnum.gscAccessUse Then
                    SourceTypeDisplayDictionary.Add(COMPDATA.objtypesEnum.objtypeGSCGoal, TempString)
                ElseIf GlobalMod.GSCTotkenState = GlobalMod.copyproStateEnum.copyproStateCheckedOut Then
                    SourceTypeDisplayDictionary.Add(COMPDATA.objtypesEnum.objtypeGSCGoal, TempString & "*")
                End If
                TempString = GlobalMod.LanguageObj.GetLangString(GlobalMod.LangGroupEnum.langgroupGENERAL, "GSC Variables", "", "", "", "")
                If GlobalMod.GSCTotkenState = GlobalMod.copyproStateEnum.copyproStateCheckedOut And GlobalMod.FORMMDI.gscAccess = GlobalMod.gscAccessEnum.gscAccessUse Then
                    SourceTypeDisplayDictionary.Add(COMPDATA.objtypesEnum.objtypeGSCVariable, TempString)
                ElseIf GlobalMod.GSCTotkenState = GlobalMod.copyproStateEnum.copyproStateCheckedOut Then
                    SourceTypeDisplayDictionary.Add(COMPDATA.objtypesEnum.objtypeGSCVariable, TempString & "*")
                End If

                ' The sizing sources are added only when automated sizing is used anywhere; the
                ' Sizing table entry is never starred.
                If GlobalMod.IsAutomatedSizingUsedAny = True Then
                    TempString = GlobalMod.LanguageObj.GetLangString(GlobalMod.LangGroupEnum.langgroupOPTIMIZATION, "Pipe Design Requirements", "", "", "", "")
                    If Optimization.PipeConstraints.NumConstraintSets > 0 Then
                        SourceTypeDisplayDictionary.Add(COMPDATA.objtypesEnum.objtypeSizingPipeDesignReq, TempString)
                    Else
                        SourceTypeDisplayDictionary.Add(COMPDATA.objtypesEnum.objtypeSizingPipeDesignReq, TempString & "*")
                    End If

                    Dim HasJctReq As Boolean
                    ' The value 0 is cast to JunctionTypeEnum. Any value other than PUMP or
                    ' CONTROL_VALVE takes the general search over the remaining junctions.
                    HasJctReq = DoesSpecificJunctionHaveDesignReqs(CType(0, GlobalMod.JunctionTypeEnum))
                    TempString = GlobalMod.LanguageObj.GetLangString(GlobalMod.LangGroupEnum.langgroupGENERAL, "Junction Design Requirements", "", "", "", "")
                    If HasJctReq = True Then
                        SourceTypeDisplayDictionary.Add(COMPDATA.objtypesEnum.objtypeSizingJctDesignReq, TempString)
                    Else
                        SourceTypeDisplayDictionary.Add(COMPDATA.objtypesEnum.objtypeSizingJctDesignReq, TempString & "*")
                    End If

                    Dim HasPumpReq As Boolean
                    HasPumpReq = DoesSpecificJunctionHaveDesignReqs(GlobalMod.JunctionTypeEnum.PUMP)
                    TempString = GlobalMod.LanguageObj.GetLangString(GlobalMod.LangGroupEnum.langgroupGENERAL, "Comp./Fan Design Requirements", "", "", "", "")
                    If HasPumpReq = True Then
                        SourceTypeDisplayDictionary.Add(COMPDATA.objtypesEnum.objtypeSizingPumpDesignReq, TempString)
                    Else
                        SourceTypeDisplayDictionary.Add(COMPDATA.objtypesEnum.objtypeSizingPumpDesignReq, TempString & "*")
                    End If

                    Dim HasControlValveReq As Boolean
                    HasControlValveReq = DoesSpecificJunctionHaveDesignReqs(GlobalMod.JunctionTypeEnum.CONTROL_VALVE)
                    TempString = GlobalMod.LanguageObj.GetLangString(GlobalMod.LangGroupEnum.langgroupGENERAL, "Control Valve Design Requirements", "", "", "", "")
                    If HasControlValveReq = True Then
                        SourceTypeDisplayDictionary.Add(COMPDATA.objtypesEnum.objtypeSizingControlValveDesignReq, TempString)
                    Else
                        SourceTypeDisplayDictionary.Add(COMPDATA.objtypesEnum.objtypeSizingControlValveDesignReq, TempString & "*")
                    End If
                    TempString = GlobalMod.LanguageObj.GetLangString(GlobalMod.LangGroupEnum.langgroupGENERAL, "Sizing", "", "", "", "")
                    SourceTypeDisplayDictionary.Add(COMPDATA.objtypesEnum.objtypeSizingSizingTable, TempString)
                End If

                ' Cost sources appear when sizing is used or the cost level is above zero. Column
                ' and Table exports get one combined Cost Report, and every other export type gets
                ' separate pipe and junction reports.
                If GlobalMod.IsAutomatedSizingUsedAny = True Or Optimization.CostSettings.CostLevel > 0 Then
                    Select Case CurrentExportType
                        Case CExcelExportManager.ExportTypeEnum.grdExportTypeColumn, CExcelExportManager.ExportTypeEnum.grdExportTypeTable
                            TempString = GlobalMod.LanguageObj.GetLangString(GlobalMod.LangGroupEnum.langgroupGENERAL, "Cost Report", "", "", "", "")
                            SourceTypeDisplayDictionary.Add(COMPDATA.objtypesEnum.objtypeCostReport, TempString)
                        Case Else
                            TempString = GlobalMod.LanguageObj.GetLangString(GlobalMod.LangGroupEnum.langgroupGENERAL, "Cost Report Pipes", "", "", "", "")
                            SourceTypeDisplayDictionary.Add(COMPDATA.objtypesEnum.objtypeCostReportPipes, TempString)
                            TempString = GlobalMod.LanguageObj.GetLangString(GlobalMod.LangGroupEnum.langgroupGENERAL, "Cost Report Junctions", "", "", "", "")
                            SourceTypeDisplayDictionary.Add(COMPDATA.objtypesEnum.objtypeCostReportJcts, TempString)
                    End Select
                End If
        End Select
    End Sub


    ''' <summary>
    ''' Reports whether any junction in GlobalMod.JctObj, indices 1 to MaxJctIndex, has design
    ''' requirements, meaning JctHasConstraints is True and NumConstraints is above zero. For PUMP
    ''' or CONTROL_VALVE only junctions of that type count. For any other argument, every junction
    ''' counts except those whose JctType is 17 or 9. The scan stops at the first hit, and with
    ''' MaxJctIndex 0 it returns False.
    ''' </summary>
    Private Function DoesSpecificJunctionHaveDesignReqs(JunctionTypeToSearch As GlobalMod.JunctionTypeEnum) As Boolean
        Dim RVal As Boolean
        Dim HasDesignReqs As Boolean = False
        Select Case JunctionTypeToSearch
            Case GlobalMod.JunctionTypeEnum.PUMP, GlobalMod.JunctionTypeEnum.CONTROL_VALVE
                For I As Integer = 1 To GlobalMod.MaxJctIndex
                    If GlobalMod.JctObj(I).JctType = CType(JunctionTypeToSearch, Integer) Then
                        If GlobalMod.JctObj(I).SpecificJunctionType.JctHasConstraints = False OrElse GlobalMod.JctObj(I).SpecificJunctionType.NumConstraints <= 0 Then
                            ' The GoTo jumps to the label just before Next, acting as Continue
                            ' For.
                            GoTo SkipThisJct
                        Else
                            HasDesignReqs = True
                            Exit For
                        End If
                    Else
                        Continue For
                    End If
SkipThisJct:
                Next I
            Case Else
                For I As Integer = 1 To GlobalMod.MaxJctIndex
                    ' These two type codes are excluded from the general search.
                    If GlobalMod.JctObj(I).JctType = 17 Or GlobalMod.JctObj(I).JctType = 9 Then
                        GoTo SkipThisJct2
                    Else
                        If GlobalMod.JctObj(I).SpecificJunctionType.JctHasConstraints = False OrElse GlobalMod.JctObj(I).SpecificJunctionType.NumConstraints <= 0 Then
                            GoTo SkipThisJct2
                        Else
                            HasDesignReqs = True
                            Exit For
                        End If
                    End If
SkipThisJct2:
                Next I
        End Select
        RVal = HasDesignReqs
        Return RVal
    End Function

    ''' <summary>
    ''' Rebuilds the source dictionary for ExportType and joins its captions, stars included, with
    ''' "|" in the dictionary's enumeration order. For example, captions A, B* and C give "A|B*|C".
    ''' </summary>
    Private Function BuildComboListSource(ByVal ExportType As CExcelExportManager.ExportTypeEnum) As String
        Dim RVal As String

        BuildSourceTypeDisplaySortedList(ExportType)

        Dim TempStringBuilder As New System.Text.StringBuilder
        Dim FirstValue As Boolean = True

        For Each CaptionItm As String In SourceTypeDisplayDictionary.Values
            If FirstValue = False Then
                TempStringBuilder.Append("|")
            Else
                FirstValue = False
            End If
            TempStringBuilder.Append(CaptionItm)
        Next

        RVal = TempStringBuilder.ToString
        Return RVal
    End Function

    ''' <summary>
    ''' Turns a stored source key into its caption, with -999 and -9999 both giving NA_STRING. Other
    ''' keys are cast to the object type enum and looked up in the rebuilt dictionary. The caption
    ''' returned carries the "*" when that source is starred, and a key the export type does not
    ''' offer raises KeyNotFoundException.
    ''' </summary>
    Private Function GetSourceFromKey(ByVal Key As Integer, ByVal ExportType As CExcelExportManager.ExportTypeEnum) As String
        Dim RVal As String
        Select Case Key
            Case -1
                Return CExcelExportManager.NONE_STRING
            Case -999, -9999
                Return CExcelExportManager.NA_STRING
            Case -1000
                Return CExcelExportManager.ALL_STRING
        End Select

        ' The dictionary is rebuilt on each call, so the caption and its star reflect the model
        ' counts at the time of the call.
        BuildSourceTypeDisplaySortedList(ExportType)
        RVal = SourceTypeDisplayDictionary(CType(Key, COMPDATA.objtypesEnum))

        Return RVal
    End Function

    ''' <summary>
    ''' Turns a caption from the source combo back into its object type key. ALL_STRING gives -1000.
    ''' Any other string is compared with each caption both as is and with "*" appended, so "Pipe"
    ''' matches a starred "Pipe*" entry. A string matching no caption leaves RVal at 0.
    ''' </summary>
    Private Function GetKeyFromSource(ByVal SourceString As String, ByVal ExportType As CExcelExportManager.ExportTypeEnum) As Integer
        Dim RVal As Integer

        If SourceString = CExcelExportManager.ALL_STRING Then Return -1000

        BuildSourceTypeDisplaySortedList(ExportType)
        For Each kVp As KeyValuePair(Of COMPDATA.objtypesEnum, String) In SourceTypeDisplayDictionary
            Dim DictionaryKey As COMPDATA.objtypesEnum = kVp.Key
            Dim DictionaryValue As String = kVp.Value
            If DictionaryValue = SourceString Or DictionaryValue = SourceString & "*" Then
                RVal = CInt(DictionaryKey)
                Exit For
            End If
        Next

        Return RVal

    End Function

    ''' <summary>
    ''' Turns a stored object key into the object's display string, after mapping the sentinel keys
    ''' -1, -999, -9999, -99999 and -1000 to their strings. For graph exports, the user graph list
    ''' for SourceObjectType is refreshed and read at position Key. When GraphName is given, the
    ''' first entry containing it as a substring is returned instead, so "G1" would also match an
    ''' earlier "G10", and Nothing is returned if no entry contains it. Other exports read Item(Key)
    ''' from the ObjLists entry for the source type.
    ''' </summary>
    Private Function GetObjectFromKey(ByVal ExportType As CExcelExportManager.ExportTypeEnum, ByVal SourceObjectType As COMPDATA.objtypesEnum, ByRef Key As Integer, Optional ByVal GraphName As String = "") As String
        Dim RVal As String

        If Key = -1 Then Return CExcelExportManager.NONE_STRING
        If Key = -999 Or Key = -9999 Or Key = -99999 Then Return CExcelExportManager.NA_STRING
        If Key = -1000 Then Return CExcelExportManager.ALL_STRING

        If ExportType = CExcelExportManager.ExportTypeEnum.grdExportTypeGraph Then
            GetUserGraphsIntoList(SourceObjectType)
            If GraphName = "" Then
                RVal = ListOfGraphItems(Key)
            Else
                For Each StringItm As String In ListOfGraphItems
                    If StringItm.Contains(GraphName) Then
                        RVal = StringItm
                        Exit For
                    End If
                Next
            End If
        Else
            RVal = ObjLists(SourceObjectType).Item(Key)
        End If
        Return RVal

    End Function

#End Region


End Class
