' Fills and queries the lists behind the export manager's graph and parameter choices. User graph
' names come from the current graph sets whose type matches the source object's graph type. Names
' held only by saved export items are added with a trailing "*". Parameter lists are filled from
' output parameter arrays, from a fixed set of general entries, or from the sizing constraint
' sets. GetWhichParameterListToUse maps a numeric object code to a form-level list, which the
' lookup functions then search, after first handling the sentinel IDs -1, -999 and -1000 that
' stand for the none, not-applicable and all strings.
Imports EGIS.ShapeFileLib
Imports DevExpress.XtraSpreadsheet
Imports DevExpress.Spreadsheet
Imports System.IO
Imports DevExpress.XtraCharts.Native
Imports DevExpress.XtraPrinting
Imports DevExpress.Utils
Imports DevExpress.Utils.Design

Partial Friend Class ExcelExportManagerForm
    Inherits System.Windows.Forms.Form

#Region "Objects"

#End Region

#Region "Subs"

    ''' <summary>
    ''' Rebuilds ListOfGraphItems from scratch in two passes. First come the names of current graph
    ''' sets of the matching graph type, each added once. Then come names found only in export items
    ''' of type 4 for this source object, marked with a trailing "*". For example, graph sets "Flow"
    ''' and "Head" plus export items "Head", "Old" and "Old" give Flow, Head, Old*.
    ''' </summary>
    Private Sub GetUserGraphsIntoList(ByVal SourceObjectType As COMPDATA.objtypesEnum)
        Dim GraphName As String, GrType As GraphDataForm.formusageEnum
        Dim FoundGraph As Boolean
        Dim GraphSet As CGraphSet, exportitm As CExcelExportItem

        ListOfGraphItems.Clear()

        'get the user graphs for the passed in form
        GrType = GetGraphType(SourceObjectType)

        For Each GraphSet In CurrentGraphSets
            If GrType = GraphSet.GraphType Then
                ' Several graph sets may share a name and only the first is listed, unlike
                ' CountUserGraphs, which counts each set.
                If Not ListOfGraphItems.Contains(GraphSet.Name) Then
                    ListOfGraphItems.Add(GraphSet.Name)
                End If

            End If
        Next

        FoundGraph = False
        'get user graphs from excel export manager
        For Each exportitm In ExcelExportMgr.GetExcelExportItemList()
            'does the source object match, is this a graph
            If exportitm.ExportType = 4 Then

                If exportitm.SourceObjectType = SourceObjectType Then
                    ' Reset for each export item so that a match on an earlier item does not
                    ' suppress this one.
                    FoundGraph = False

                    'does it exist in the grid?
                    For Each GraphName In ListOfGraphItems
                        ' This is an exact comparison, so it does not match a name already starred
                        ' by an earlier export item; the Contains check below catches that case.
                        If GraphName = exportitm.GraphListName Then
                            'yes, so we dont need to add the title
                            FoundGraph = True
                            Exit For
                        End If

                    Next

                    ' Both checks are needed. The first skips names already supplied by current
                    ' graph sets. The second stops two export items with the same name from adding
                    ' the starred entry twice.
                    If Not FoundGraph And Not ListOfGraphItems.Contains(exportitm.GraphListName & "*") Then
                        'dont see it so add it to the list

                        ListOfGraphItems.Add(exportitm.GraphListName & "*")
                        'add to collection
                    End If
                End If
            End If
        Next


    End Sub

    ''' <summary>
    ''' Counts every current graph set of the graph type for this source object, including sets that
    ''' share a name, so the result can exceed the number of names GetUserGraphsIntoList lists.
    ''' </summary>
    Private Function CountUserGraphs(ByVal SourceObjectType As COMPDATA.objtypesEnum) As Integer
        Dim Count As Integer
        Dim GraphSet As CGraphSet
        Dim GrType As GraphDataForm.formusageEnum

        'get the user graphs for the passed in form
        GrType = GetGraphType(SourceObjectType)

        Count = 0

        For Each GraphSet In CurrentGraphSets
            If GrType = GraphSet.GraphType Then
                Count = Count + 1
            End If
        Next

        CountUserGraphs = Count
        Exit Function

    End Function

    ''' <summary>
    ''' Maps a graph object type to the graph form usage that classifies graph sets. Any type not
    ''' listed leaves SourceGraph at the enum's default value of 0, and that value is returned.
    ''' </summary>
    Private Function GetGraphType(ByVal SourceObjectType As COMPDATA.objtypesEnum) As GraphDataForm.formusageEnum
        'Returns the Graph Type for user graphs
        Dim SourceGraph As GraphDataForm.formusageEnum
        Select Case SourceObjectType
            Case COMPDATA.objtypesEnum.objtypeProfileGraph
                SourceGraph = GraphDataForm.formusageEnum.formusageGraphProfile
            Case COMPDATA.objtypesEnum.objTypePumpSystemCurveGraph
                SourceGraph = GraphDataForm.formusageEnum.formusagePumpSystemCurve
            Case COMPDATA.objtypesEnum.objtypeSlurrySystemCurveGraph
                SourceGraph = GraphDataForm.formusageEnum.formusageGraphSlurrySystemCurve
            Case COMPDATA.objtypesEnum.objtypeForceGraph
                SourceGraph = GraphDataForm.formusageEnum.formusageTransientWHForceData
            Case COMPDATA.objtypesEnum.objtypePFAGraph
                SourceGraph = GraphDataForm.formusageEnum.formusagePFA
            Case COMPDATA.objtypesEnum.objtypeXTSTransientGraph
                SourceGraph = GraphDataForm.formusageEnum.formusageTransientXTSData
            Case COMPDATA.objtypesEnum.objtypeTransientPipeGraph
                SourceGraph = GraphDataForm.formusageEnum.formusageTransientWHPipeData
            Case COMPDATA.objtypesEnum.objtypeTransientJctGraph
                SourceGraph = GraphDataForm.formusageEnum.formusageTransientWHJctData
        End Select

        Return SourceGraph
    End Function

    ''' <summary>
    ''' Appends to ListToAddTo and then sorts it, so existing entries are kept and mixed with the
    ''' new ones. WhichList 0 copies the output parameters, and WhichList 1 adds the fixed general
    ''' entries and ignores ParameterList. Any other value, or 0 with a Nothing array, only sorts.
    ''' </summary>
    Private Sub LoadParametersIntoLocalList(ByVal ParameterList() As COutputParam, ByRef ListToAddTo As List(Of ExcelExportParameterInformation), Optional ByVal WhichList As Integer = 0)
        If Not ParameterList Is Nothing AndAlso WhichList = 0 Then
            Dim OutputParam As COutputParam

            For Each OutputParam In ParameterList
                If Not OutputParam Is Nothing Then
                    ' A DisplayStatus of -1 or below leaves the parameter out of the export
                    ' choices, and Nothing entries in the array are skipped.
                    If OutputParam.DisplayStatus > -1 Then
                        ListToAddTo.Add(New ExcelExportParameterInformation(OutputParam.ID, OutputParam.UnitType, OutputParam.OutputCtrlName))
                    End If
                End If
            Next
        ElseIf WhichList = 1 Then
            ' General entries use the fixed IDs 0 to 13, with names looked up in the Excel info
            ' language group.
            ListToAddTo.Add(New ExcelExportParameterInformation(0, LanguageObj.GetLangString(CodeBase.LangGroupEnum.langgroupEXCEL_INFO, "Model Title", "", "", "", "")))
            ListToAddTo.Add(New ExcelExportParameterInformation(1, LanguageObj.GetLangString(CodeBase.LangGroupEnum.langgroupEXCEL_INFO, "Analysis Run Date/Time", "", "", "", "")))
            ListToAddTo.Add(New ExcelExportParameterInformation(2, LanguageObj.GetLangString(CodeBase.LangGroupEnum.langgroupEXCEL_INFO, "Input File Name", "", "", "", "")))
            ListToAddTo.Add(New ExcelExportParameterInformation(3, LanguageObj.GetLangString(CodeBase.LangGroupEnum.langgroupEXCEL_INFO, "Output File Name", "", "", "", "")))
            ListToAddTo.Add(New ExcelExportParameterInformation(4, LanguageObj.GetLangString(CodeBase.LangGroupEnum.langgroupEXCEL_INFO, "Scenario Name", "", "", "", "")))
            ListToAddTo.Add(New ExcelExportParameterInformation(5, LanguageObj.GetLangString(CodeBase.LangGroupEnum.langgroupEXCEL_INFO, "Scenario Full Path Name", "", "", "", "")))
            ListToAddTo.Add(New ExcelExportParameterInformation(6, LanguageObj.GetLangString(CodeBase.LangGroupEnum.langgroupEXCEL_INFO, "Fluid Database", "", "", "", "")))
            ListToAddTo.Add(New ExcelExportParameterInformation(7, LanguageObj.GetLangString(CodeBase.LangGroupEnum.langgroupEXCEL_INFO, "Fluid Name", "", "", "", "")))
            ListToAddTo.Add(New ExcelExportParameterInformation(8, LanguageObj.GetLangString(CodeBase.LangGroupEnum.langgroupEXCEL_INFO, "Fluid Pressure", "", "", "", "")))
            ListToAddTo.Add(New ExcelExportParameterInformation(9, LanguageObj.GetLangString(CodeBase.LangGroupEnum.langgroupEXCEL_INFO, "Fluid Temperature", "", "", "", "")))
            ListToAddTo.Add(New ExcelExportParameterInformation(10, LanguageObj.GetLangString(CodeBase.LangGroupEnum.langgroupEXCEL_INFO, "Fluid Density", "", "", "", "")))
            ListToAddTo.Add(New ExcelExportParameterInformation(11, LanguageObj.GetLangString(CodeBase.LangGroupEnum.langgroupEXCEL_INFO, "Fluid Viscosity", "", "", "", "")))
            ListToAddTo.Add(New ExcelExportParameterInformation(12, LanguageObj.GetLangString(CodeBase.LangGroupEnum.langgroupEXCEL_INFO, "Fluid Vapor Pressure", "", "", "", "")))
            ListToAddTo.Add(New ExcelExportParameterInformation(13, LanguageObj.GetLangString(CodeBase.LangGroupEnum.langgroupEXCEL_INFO, "All General Area Information", "", "", "", "")))

            ' ID 14 is looked up in the general language group rather than the Excel info group.
            ListToAddTo.Add(New ExcelExportParameterInformation(14, LanguageObj.GetLangString(CodeBase.LangGroupEnum.langgroupGENERAL, "Database Sources", "", "", "", "")))


        End If
        ' The resulting order depends on the comparison defined by
        ' ExcelExportParameterInformation.
        ListToAddTo.Sort()

    End Sub

    ''' <summary>
    ''' Clears and refills the form-level list for one of the four sizing design requirement types
    ''' and returns that same list object, which GetWhichParameterListToUse also hands out for codes
    ''' 51 to 54. A tag of -1000, the ID of the all string, lists every global constraint set with
    ''' IDs 1 to NumConstraintSets. Any other tag lists only the constraint names on that object,
    ''' each with its global set index found by name. Other object types return Nothing.
    ''' </summary>
    Friend Function GetSizingDesignReqsParams(ObjectType As COMPDATA.objtypesEnum, ObjectTag As Integer) As List(Of ExcelExportParameterInformation)
        Dim PipeIndex As Integer, k As Integer, JctIndex As Integer, q As Integer, s As Integer
        Dim i As Integer, j As Integer, PumpIndex As Integer, CVIndex As Integer
        Dim CCycle As Integer

        Select Case ObjectType
            Case COMPDATA.objtypesEnum.objtypeSizingPipeDesignReq
                SizingPipeDesignRequirementsParameterList.Clear()

                If ObjectTag <> -1000 Then
                    'get constraint set from pipes
                    PipeIndex = PipeIndexFromTag(ObjectTag)
                    ' Constraint names are 1-based. For a pipe with two constraints, two entries
                    ' are added whose IDs are the global set indexes for those names, not 1 and 2.
                    For k = 1 To PipeObj(PipeIndex).NumConstraints
                        SizingPipeDesignRequirementsParameterList.Add(New ExcelExportParameterInformation(Optimization.PipeConstraints.GetConstraintSetIndex(PipeObj(PipeIndex).ConstraintName(k)), PipeObj(PipeIndex).ConstraintName(k)))

                    Next
                Else
                    'get constraint set from global
                    For k = 1 To Optimization.PipeConstraints.NumConstraintSets
                        SizingPipeDesignRequirementsParameterList.Add(New ExcelExportParameterInformation(k, Optimization.PipeConstraints.ConstraintSet(k).SetName))
                    Next
                End If
                Return SizingPipeDesignRequirementsParameterList
            Case COMPDATA.objtypesEnum.objtypeSizingJctDesignReq
                SizingJctDesignRequirementsParameterList.Clear()
                If ObjectTag <> -1000 Then
                    'get constraint set from junction objects
                    JctIndex = JctIndexFromTag(ObjectTag)
                    For q = 1 To JctObj(JctIndex).SpecificJunctionType.NumConstraints
                        SizingJctDesignRequirementsParameterList.Add(New ExcelExportParameterInformation(Optimization.JctConstraints.GetConstraintSetIndex(JctObj(JctIndex).SpecificJunctionType.ConstraintName(q)), JctObj(JctIndex).SpecificJunctionType.ConstraintName(q)))
                    Next
                Else
                    For s = 1 To Optimization.JctConstraints.NumConstraintSets
                        SizingJctDesignRequirementsParameterList.Add(New ExcelExportParameterInformation(s, Optimization.JctConstraints.ConstraintSet(s).SetName))
                    Next
                End If
                Return SizingJctDesignRequirementsParameterList
            Case COMPDATA.objtypesEnum.objtypeSizingPumpDesignReq
                SizingPumpDesignRequirementsParameterList.Clear()
                If ObjectTag <> -1000 Then
                    'get constraint set from pump objects
                    PumpIndex = JctIndexFromTag(ObjectTag)

                    For i = 1 To JctObj(PumpIndex).SpecificJunctionType.NumConstraints
                        SizingPumpDesignRequirementsParameterList.Add(New ExcelExportParameterInformation(Optimization.PumpConstraints.GetConstraintSetIndex(JctObj(PumpIndex).SpecificJunctionType.ConstraintName(i)), JctObj(PumpIndex).SpecificJunctionType.ConstraintName(i)))
                    Next
                Else
                    For j = 1 To Optimization.PumpConstraints.NumConstraintSets
                        SizingPumpDesignRequirementsParameterList.Add(New ExcelExportParameterInformation(j, Optimization.PumpConstraints.ConstraintSet(j).SetName))
                    Next

                End If
                Return SizingPumpDesignRequirementsParameterList
            Case COMPDATA.objtypesEnum.objtypeSizingControlValveDesignReq
                SizingControlValveDesignRequirementsParameterList.Clear()
                If ObjectTag <> -1000 Then
                    'get constraint set from control valve objects
                    CVIndex = JctIndexFromTag(ObjectTag)

                    For k = 1 To JctObj(CVIndex).SpecificJunctionType.NumConstraints
                        SizingControlValveDesignRequirementsParameterList.Add(New ExcelExportParameterInformation(Optimization.CVConstraints.GetConstraintSetIndex(JctObj(CVIndex).SpecificJunctionType.ConstraintName(k)), JctObj(CVIndex).SpecificJunctionType.ConstraintName(k)))
                    Next
                Else
                    For CCycle = 1 To Optimization.CVConstraints.NumConstraintSets

                        SizingControlValveDesignRequirementsParameterList.Add(New ExcelExportParameterInformation(CCycle, Optimization.CVConstraints.ConstraintSet(CCycle).SetName))

                    Next
                End If
                Return SizingControlValveDesignRequirementsParameterList
        End Select
    End Function

    ''' <summary>
    ''' Returns the first unit of a constraint set; with no declared return type, the result is an
    ''' Object. For pipes the global set is read directly. For junctions, pumps and control valves,
    ''' the index must first appear as a ParameterID in the list last filled by
    ''' GetSizingDesignReqsParams; otherwise Nothing is returned.
    ''' </summary>
    Friend Function GetSizingUnitString(ObjectType As COMPDATA.objtypesEnum, ConstraintIndex As Integer, ObjectTag As Integer)
        Select Case ObjectType
            Case COMPDATA.objtypesEnum.objtypeSizingPipeDesignReq
                'get constraint set from pipes
                Return Optimization.PipeConstraints.ConstraintSet(ConstraintIndex).ConstraintUnits(1)
            Case COMPDATA.objtypesEnum.objtypeSizingJctDesignReq
                For Each itm In SizingJctDesignRequirementsParameterList
                    If itm.ParameterID = ConstraintIndex Then
                        Return Optimization.JctConstraints.ConstraintSet(ConstraintIndex).ConstraintUnits(1)
                    End If
                Next

            Case COMPDATA.objtypesEnum.objtypeSizingPumpDesignReq
                For Each itm In SizingPumpDesignRequirementsParameterList
                    If itm.ParameterID = ConstraintIndex Then
                        Return Optimization.PumpConstraints.ConstraintSet(ConstraintIndex).ConstraintUnits(1)
                    End If
                Next

            Case COMPDATA.objtypesEnum.objtypeSizingControlValveDesignReq
                For Each itm In SizingControlValveDesignRequirementsParameterList
                    If itm.ParameterID = ConstraintIndex Then
                        Return Optimization.CVConstraints.ConstraintSet(ConstraintIndex).ConstraintUnits(1)
                    End If
                Next
        End Select
        Return Nothing
    End Function

    ''' <summary>
    ''' Builds a "|"-separated string of the names in ObjLists(ObjectType), in enumeration order;
    ''' only names are written, not IDs. A negative ID is written right after the entry whose ID is
    ''' its absolute value, and only when the negative entry was enumerated first. For example,
    ''' {-3:"A", 1:"B", 3:"C"} gives "B|C|A". An ID of 0 counts as non-negative.
    ''' </summary>
    Private Function BuildComboListObjects(ByRef ObjectType As Integer) As String
        'this will build a list with the combo list items and their correspoindg list item id stored in the data that is stored in the combo list item. it uses a special charactere to separate the two.
        Dim ProcessingList As System.Text.StringBuilder = New System.Text.StringBuilder
        Dim FirstTime As Boolean = True

        Dim NegatedItems As New List(Of Integer), ItemID As Integer, ItemName As String

        ' The collection is read both by enumeration and by key, with Key as the integer ID and
        ' Value as the name.
        For Each kvpair In ObjLists(ObjectType)
            ItemID = kvpair.Key
            ItemName = kvpair.Value


            'during our first pass we will only process negative numbers. We will process them last to display at the end of the combo
            'list.
            If ItemID < 0 Then
                NegatedItems.Add(ItemID)
            Else
                ' FirstTime keeps the separator off the front of the string.
                If FirstTime = False Then
                    ProcessingList.Append("|")
                Else
                    FirstTime = False
                End If
                ProcessingList.Append(kvpair.Value)
                'we need to search for the corresponding negative object and if not found, we will insert it here
                For Each ObjID As Integer In NegatedItems
                    If ItemID = Math.Abs(ObjID) Then
                        'we found the corresponding negated value so we append it here.
                        ProcessingList.Append("|")
                        ProcessingList.Append(ObjLists(ObjectType)(ObjID))
                        'dropping out of search for loop since we found the item. We dont remove it here as we are doing a for each
                        'loop over the list so attempting to modify collection in a for each loop is a no no.
                        Exit For
                    End If
                Next

            End If


        Next

        Return ProcessingList.ToString
    End Function

    ''' <summary>
    ''' Maps a numeric object code to the form-level parameter list for it, and the trailing
    ''' comments name the constants behind some of the codes. A code not listed falls through and
    ''' returns Nothing.
    ''' </summary>
    Private Function GetWhichParameterListToUse(ByVal ObjectType As Integer) As List(Of ExcelExportParameterInformation)
        Select Case ObjectType

            Case 2 'EXCELEXPORTGSC_PIPEPARAMETERS
                Return PipeParameterList
            Case 11 'EXCELEXPORTGSC_AXIALPOINTPARAMETERS
                Return AxialPointsParameterList
            Case 1 'EXCELEXPORTGSC_JUNCTIONPARAMETERS
                Return JunctionParameterList
            Case 21 'EXCELEXPORTGSC_PUMPSUMMARYPARAMETERS
                Return PumpSumParameterList
            Case 23 'EXCELEXPORTGSC_VALVESUMMARYPARAMETERS
                Return ValveSumParameterList
            Case 22 'EXCELEXPORTGSC_HEXSUMMARYPARAMETERS
                Return HEXSumParameterList
            Case 26 'EXCELEXPORTGSC_TANKSUMMARYPARAMETERS
                Return TankSumParameterList
            Case 43 'EXCELEXPORTGSC_GSCGOALSPARAMETERS
                Return GSCGoalsParameterList
            Case 42 'EXCELEXPORTGSC_GSCVARIABLEPARAMETERS
                Return GSCVariablesParameterList
            Case -9999 'EXCELEXPORTGSC_GENERALPARAMETERS
                Return GeneralParameterList
            Case 51
                Return SizingPipeDesignRequirementsParameterList
            Case 52
                Return SizingJctDesignRequirementsParameterList
            Case 53
                Return SizingPumpDesignRequirementsParameterList
            Case 54
                Return SizingControlValveDesignRequirementsParameterList
            Case 56
                Return SizingTableParameterList
            Case 57
                Return CostReportPipesParameterList
            Case 58
                Return CostReportJctsParameterList
            Case 24
                Return CostReportParameterList
        End Select

    End Function

    ''' <summary>
    ''' Gives the output control name of the default parameter. For GSC searches, the sentinel IDs
    ''' -1, -999 and -1000 give the not-applicable string; otherwise the result is the first entry
    ''' with a matching GSC object ID, or Nothing when none matches. Other types take entry 0 of the
    ''' list, so that list must hold at least one item.
    ''' </summary>
    Private Function GetFirstParameter(ByVal ObjectType As COMPDATA.objtypesEnum, ByVal GSCObjectID As Integer) As String
        Dim param As String
        'Returns first parameter
        If IsGSCSearch(ObjectType) Then
            Select Case GSCObjectID
                Case -1, -999, -1000
                    param = CExcelExportManager.NA_STRING
                    Return param
            End Select

            ' The enum value is passed as the numeric code, so object type values must equal the
            ' codes used in GetWhichParameterListToUse.
            For Each GSCLoopParam As ExcelExportParameterInformation In GetWhichParameterListToUse(ObjectType)
                If GSCLoopParam.GSCObjectID = GSCObjectID Then
                    param = GSCLoopParam.OutputControlName
                    Return param
                End If
            Next
        Else
            param = GetWhichParameterListToUse(ObjectType)(0).OutputControlName.ToString

        End If
        Return param
    End Function

    ''' <summary>
    ''' Turns a displayed name back into a parameter ID. The none, not-applicable and all strings
    ''' map to -1, -999 and -1000, the same sentinels the other functions test. Otherwise the first
    ''' entry with an equal OutputControlName supplies the ID.
    ''' </summary>
    Private Function GetParameterIDFromOutputControlName(ByVal ObjectType As Integer, ByVal Parameter As String) As Integer

        'Returns ID
        If Parameter = CExcelExportManager.NONE_STRING Then
            Return -1

        ElseIf Parameter = CExcelExportManager.NA_STRING Then
            Return -999

        ElseIf Parameter = CExcelExportManager.ALL_STRING Then
            Return -1000

        End If
        For Each GSCLoopParam As ExcelExportParameterInformation In GetWhichParameterListToUse(ObjectType)
            If GSCLoopParam.OutputControlName = Parameter Then
                Return GSCLoopParam.ParameterID
            End If
        Next
        ' Returning Nothing from an Integer function yields 0, so an unknown name gives the same
        ' result as an entry whose ID is 0.
        Return Nothing
    End Function

    ''' <summary>
    ''' Integer counterpart of GetFirstParameter, except that all three sentinel GSC IDs collapse to
    ''' -999, the not-applicable ID, rather than keeping their own values.
    ''' </summary>
    Private Function GetFirstParamaterID(ByVal ObjectType As COMPDATA.objtypesEnum, ByVal GSCObjectID As Integer) As Integer
        'Returns ID
        If IsGSCSearch(ObjectType) Then
            Select Case GSCObjectID
                Case -1, -999, -1000
                    Return -999
            End Select
            For Each GSCLoopParam As ExcelExportParameterInformation In GetWhichParameterListToUse(ObjectType)
                If GSCLoopParam.GSCObjectID = GSCObjectID Then
                    Return GSCLoopParam.ParameterID
                End If
            Next
        Else
            ' Like GetFirstParameter, this takes entry 0 of the list, so the list must not be
            ' empty.
            Return GetWhichParameterListToUse(ObjectType)(0).ParameterID
        End If

        ' When no GSC entry matches, this returns 0, which is also a valid ParameterID.
        Return Nothing
    End Function
#End Region


End Class
