' Builds the lookup tables that the export form uses to offer objects and parameters.
' BuildObjLists fills the shared ObjLists collection, keyed by integer category, with sorted lists
' of pipes, junctions, junction subtypes, GSC goals and variables, cost items and automated-sizing
' items. BuildParameterLists fills the form-level parameter lists from the output parameter sets.
' BuildComboListGraphListItems joins graph names into one pipe-delimited string. The code relies
' on Option Strict Off: string tags such as SortedTag, Object1Tag and ObjectTag are converted
' implicitly to Integer keys or indices, and a non-numeric tag fails at run time.
Option Strict Off
Option Explicit On

Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Columns
Imports DevExpress.XtraTreeList.Nodes
Imports DevExpress.Spreadsheet
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports System.Linq
Imports System.Runtime.ConstrainedExecution
Imports System
Imports DevExpress.XtraSpreadsheet
Imports DevExpress.Export
Imports DevExpress.Charts.Model
Imports DevExpress.XtraCharts
Imports DevExpress.XtraSpreadsheet.Commands
Imports DevExpress.XtraSpreadsheet.Model
Imports Northwoods.Go
Imports DevExpress.XtraEditors.Native
Imports System.Text
Imports C1.Win.C1FlexGrid
Imports GOVIEW2

Partial Friend Class ExcelExportManagerForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds ObjLists in a fixed order. Empty category lists are registered first, then pipes
    ''' and junctions from the tag-registry sort are distributed into them. GSC goals and variables
    ''' follow when that state is checked out. Last come the cost lists 57 and 58 and, depending on
    ''' IsAutomatedSizingUsedAny and CostSettings.CostLevel, the sizing and cost selections. Each
    ''' inner list is a SortedList, so entries stay in ascending key order and a repeated key within
    ''' one list makes Add throw.
    ''' </summary>
    Private Sub BuildObjLists()
        Dim PipeIndex() As Integer
        Dim JunctionIndex() As Integer
        Dim NumSortedPipes As Integer
        Dim NumSortedJcts As Integer
        Dim JctType As JunctionTypeEnum
        Dim CurrentRowCount As Integer
        Dim PumpDisplayNameAndNumber As String
        Dim SortedTag As String
        Dim PipeDisplayNameAndNumber As String
        Dim PIOutputString As String = Nothing
        Dim GSCCount As Integer = 0
        Dim GoalObjID As Integer
        Dim GoalObjType As Integer
        Dim GoalObjTagNumber As Integer
        Dim GoalObj2TagNumber As Integer
        Dim GoalObj1NameAndNumber As String
        Dim GoalObj2NameAndNumber As String
        Dim GoalParameterID As Integer
        Dim GoalUnitsID As String
        Dim GoalTag As String
        Dim GoalOutputControlName As String

        Dim VarObjID As Integer
        Dim VarObjType As Integer
        Dim SortedVarTag As String
        Dim VarParameterID As Integer
        Dim VarUnitsID As String
        Dim VarControlName As String
        Dim VarControlValueString As String
        Dim VarValue As Single
        Dim VarDisplayNameAndNumber As String
        Dim VarIsUnique As Boolean
        Dim SortedPipeList As SortedList(Of Integer, String)  'local temporary list of pipes
        Dim SortedIndividualPipeList As SortedList(Of Integer, String)  'local temporary list of individual pipes
        Dim SortedJunctionTypeList As SortedList(Of Integer, String)  'local temporary list of junctions
        Dim SortedPumpSumList As SortedList(Of Integer, String)   'local temporary list of all pumps
        Dim SortedValveSumList As SortedList(Of Integer, String)  'local temporary list of all valves
        Dim SortedHEXSumList As SortedList(Of Integer, String) 'local temporary list of all hex
        Dim SortedTanksSumList As SortedList(Of Integer, String)  'local temporary list of all tanks
        Dim SortedGSCGoalList As SortedList(Of Integer, String)
        Dim SortedGSCVariableList As SortedList(Of Integer, String)
        Dim GSCParametersAreUnique As Boolean
        Dim SortedCostPipeList As SortedList(Of Integer, String)
        Dim SortedCostJctList As SortedList(Of Integer, String)
        Dim SortedAutomatedSizingPipesNeedingConstraints As SortedList(Of Integer, String)
        Dim SortedAutomatedSizingPipesNeedingOptimization As SortedList(Of Integer, String)
        Dim SortedAutomatedSizingPipeDesignCriteria As SortedList(Of Integer, String)
        Dim SortedAutomatedSizingJctsNeedingConstraints As SortedList(Of Integer, String)
        Dim SortedAutomatedSizingJctsNeedingOptimization As SortedList(Of Integer, String)
        Dim SortedAutomatedSizingJctDesignCriteria As SortedList(Of Integer, String)
        Dim NumberOfSizingSetsLookedAt As Integer
        Dim JunctionTypeNames() As String
        Dim JunctionIndices() As Integer
        Dim MultiCompundLevel As Integer


        ' Clearing first discards the lists from any earlier call, so every category list
        ' registered below is new on each rebuild.
        ObjLists.Clear()
        SortedPipeList = New SortedList(Of Integer, String)
        SortedJunctionTypeList = New SortedList(Of Integer, String)
        SortedPumpSumList = New SortedList(Of Integer, String)
        SortedValveSumList = New SortedList(Of Integer, String)
        SortedHEXSumList = New SortedList(Of Integer, String)
        SortedTanksSumList = New SortedList(Of Integer, String)

        ObjLists.Add(2, SortedPipeList) 'add All Pipes choice with sorted list of pipes
        ObjLists.Add(1, SortedJunctionTypeList) 'add All Junctions choice with sorted list of junctions
        ObjLists.Add(21, SortedPumpSumList)
        ObjLists.Add(23, SortedValveSumList)
        ObjLists.Add(22, SortedHEXSumList)
        ObjLists.Add(26, SortedTanksSumList)
        SortedIndividualPipeList = New SortedList(Of Integer, String)
        ObjLists.Add(11, SortedIndividualPipeList)
        ' Keys 33 to 36 are registered only while XTSTotkenState is checked out, and the junction
        ' loop repeats the same test before each Add to them.
        If XTSTotkenState = copyproStateEnum.copyproStateCheckedOut Then
            ObjLists.Add(33, New SortedList(Of Integer, String))
            ObjLists.Add(34, New SortedList(Of Integer, String))
            ObjLists.Add(35, New SortedList(Of Integer, String))
            ObjLists.Add(36, New SortedList(Of Integer, String))
        End If

        'GSC goals and objectives
        If GSCTotkenState = copyproStateEnum.copyproStateCheckedOut Then
            ' Goal list 43 and variable list 42 are registered only here, and the GSC section
            ' further down repeats the same state test before using them.
            SortedGSCGoalList = New SortedList(Of Integer, String)
            SortedGSCVariableList = New SortedList(Of Integer, String)

            ObjLists.Add(43, SortedGSCGoalList)
            ObjLists.Add(42, SortedGSCVariableList)
        End If   'GSC goals

        ' Both calls fill index arrays in the tag-registry sort set. The loops below skip zero
        ' entries, and they pass the count and the array back to GetObjNameAndNumber for the
        ' label.
        Call SortedObjects(objtypesEnum.objtypeJct, sortsetEnum.sortsetTagRegistry, NumSortedJcts, JunctionIndex, 0)
        Call SortedObjects(objtypesEnum.objtypePipe, sortsetEnum.sortsetTagRegistry, NumSortedPipes, PipeIndex, 0)
        ' Each pipe goes into both list 2 and list 11 under the same tag key, so the two lists
        ' hold identical contents once this loop ends.
        For Each PipeIndex1 As Integer In PipeIndex
            If PipeIndex1 <> 0 Then
                PipeDisplayNameAndNumber = GetObjNameAndNumber(objtypesEnum.objtypePipe, PipeIndex1, NumSortedPipes, PipeIndex)
                SortedTag = GetSortedObjTag(objtypesEnum.objtypePipe, PipeIndex1)
                ' SortedTag is a String used as an Integer key through implicit conversion, so two
                ' pipes with the same numeric tag would make Add throw.
                ObjLists.Item(2).Add(SortedTag, PipeDisplayNameAndNumber)
                ObjLists.Item(11).Add(SortedTag, PipeDisplayNameAndNumber)
            End If
        Next PipeIndex1
        ' Every nonzero junction is added to list 1 after the Select, whatever its type. Pumps,
        ' valves, heat exchangers and tanks are also copied into their own type list, while other
        ' types appear only in list 1.
        For Each JunctionIndex1 As Integer In JunctionIndex
            If JunctionIndex1 <> 0 Then
                ' PumpDisplayNameAndNumber holds the label for every junction type handled here,
                ' not only pumps.
                PumpDisplayNameAndNumber = GetObjNameAndNumber(objtypesEnum.objtypeJct, JunctionIndex1, NumSortedJcts, JunctionIndex)
                SortedTag = GetSortedObjTag(objtypesEnum.objtypeJct, JunctionIndex1)
                JctType = GetSortedJctType(JunctionIndex1)
                Select Case JctType
                    Case JunctionTypeEnum.PUMP
                        ObjLists.Item(21).Add(SortedTag, PumpDisplayNameAndNumber)
                        If XTSTotkenState = copyproStateEnum.copyproStateCheckedOut Then
                            ObjLists.Item(33).Add(SortedTag, PumpDisplayNameAndNumber)
                        End If
                    Case JunctionTypeEnum.THREE_WAY_VALVE
                        ' A three-way valve gets two entries in list 23, one under its tag and one
                        ' under the negated tag, each labelled with one of its pipes. For tag 12
                        ' with PipeNumber(2) = -7 and PipeNumber(3) = 9, keys 12 and -12 carry
                        ' labels built from "P7" and "P9". The leading space here plus the space
                        ' added on concatenation puts two spaces before the label.
                        PIOutputString = " " & AddBrackets("P" & ToSTR(Math.Abs(JctObj(JunctionIndex1).PipeNumber(2))), False)
                        ObjLists.Item(23).Add(SortedTag, PumpDisplayNameAndNumber & " " & PIOutputString)
                        If XTSTotkenState = copyproStateEnum.copyproStateCheckedOut Then
                            ObjLists.Item(35).Add(SortedTag, PumpDisplayNameAndNumber)
                        End If

                        PIOutputString = " " & AddBrackets("P" & ToSTR(Math.Abs(JctObj(JunctionIndex1).PipeNumber(3))), False)
                        ' Negating the converted tag keeps the second entry distinct and sorts it
                        ' ahead of all positive tags. List 35 gets the same two keys but without
                        ' the pipe label.
                        ObjLists.Item(23).Add(-SortedTag, PumpDisplayNameAndNumber & " " & PIOutputString)
                        If XTSTotkenState = copyproStateEnum.copyproStateCheckedOut Then
                            ObjLists.Item(35).Add(-SortedTag, PumpDisplayNameAndNumber)
                        End If
                    Case JunctionTypeEnum.VALVE, JunctionTypeEnum.CONTROL_VALVE, JunctionTypeEnum.CHECK_VALVE, JunctionTypeEnum.RELIEF_VALVE, JunctionTypeEnum.VACUUM_VALVE
                        ObjLists.Item(23).Add(SortedTag, PumpDisplayNameAndNumber)
                        If XTSTotkenState = copyproStateEnum.copyproStateCheckedOut Then
                            ObjLists.Item(35).Add(SortedTag, PumpDisplayNameAndNumber)
                        End If
                    Case JunctionTypeEnum.HEAT_EXCH
                        ObjLists.Item(22).Add(SortedTag, PumpDisplayNameAndNumber)
                        If XTSTotkenState = copyproStateEnum.copyproStateCheckedOut Then
                            ObjLists.Item(34).Add(SortedTag, PumpDisplayNameAndNumber)
                        End If
                    Case JunctionTypeEnum.TANK
                        ObjLists.Item(26).Add(SortedTag, PumpDisplayNameAndNumber)
                        If XTSTotkenState = copyproStateEnum.copyproStateCheckedOut Then
                            ObjLists.Item(36).Add(SortedTag, PumpDisplayNameAndNumber)
                        End If
                End Select
                ObjLists.Item(1).Add(SortedTag, PumpDisplayNameAndNumber)
            End If
        Next JunctionIndex1


        'GSC Variables and Goals
        If GSCTotkenState = copyproStateEnum.copyproStateCheckedOut Then

            ' Both parameter lists are only ever appended to, with duplicates filtered out, so
            ' clearing them here keeps repeated rebuilds from accumulating entries.
            GSCGoalsParameterList.Clear()
            GSCVariablesParameterList.Clear()

            GSCCount = 0
            ' Goals are visited in index order from 1 to NumGoals and only those with Apply set
            ' contribute. This order decides which ID is kept when two goals share a label.
            For GoalID As Integer = 1 To GSCManager.NumGoals
                If GSCManager.GoalObj(GoalID).Apply = True Then


                    GoalObjType = GSCManager.GoalObj(GoalID).ObjectType
                    ' The list key is the goal object's own GoalID field, not the loop index.
                    GoalObjID = GSCManager.GoalObj(GoalID).GoalID
                    GoalParameterID = GSCManager.GoalObj(GoalID).ParameterType
                    GoalUnitsID = GSCManager.GoalObj(GoalID).GoalValueUnits

                    ' ObjectType selects how the label is built. -2 and -1 are group goals
                    ' labelled from Object1Tag, 0 is a pipe and any other value a junction. A
                    ' differential goal joins both object labels with " : " when Object2Tag is not
                    ' "None".
                    Select Case GoalObjType
                        Case -2
                            GoalTag = "Group Max/Min : " & GSCManager.GoalObj(GoalID).Object1Tag
                            Dim GroupIndex As Integer = WkspGroups.GetGroupNameIndex(GSCManager.GoalObj(GoalID).Object1Tag, CGroup.grouptypeEnum.grouptypeGeneral)
                            Dim GroupType As Integer = GetGroupType(GroupIndex, True)
                            ' For group max/min goals, the group's type number from GetGroupType
                            ' is passed to GetGSCGoalText in place of the object type used for
                            ' pipes and junctions.
                            If GroupType >= 0 Then GoalOutputControlName = GetGSCGoalText(GroupType, GoalParameterID)
                        Case -1
                            ' GSCCount counts down, so group-sum goals get -1, -2 and so on in
                            ' visit order, apart from the positive pipe and junction tags.
                            GSCCount -= 1
                            GoalObjTagNumber = GSCCount
                            GoalTag = "Group Sum : " & GSCManager.GoalObj(GoalID).Object1Tag
                            GoalOutputControlName = GetGSCGoalText(-1, GoalParameterID)
                        Case 0  'Pipe or pipe differential
                            ' Object1Tag is converted to an integer tag and mapped to a pipe
                            ' index, and the label comes from that pipe's NumberAndName.
                            GoalObjTagNumber = GSCManager.GoalObj(GoalID).Object1Tag
                            GoalObj1NameAndNumber = PipeObj(PipeIndexFromTag(GoalObjTagNumber)).NumberAndName(True, 1, False)
                            GoalTag = GoalObj1NameAndNumber
                            ' VB's And does not short-circuit, so Object2Tag is compared with
                            ' "None" even for goals that are not differential.
                            If GSCManager.GoalObj(GoalID).Differential And (GSCManager.GoalObj(GoalID).Object2Tag <> "None") Then
                                GoalObj2TagNumber = GSCManager.GoalObj(GoalID).Object2Tag
                                GoalObj2NameAndNumber = PipeObj(PipeIndexFromTag(GoalObj2TagNumber)).NumberAndName(True, 1, False)
                                GoalTag = GoalObj1NameAndNumber & " : " & GoalObj2NameAndNumber
                            End If
                            GoalOutputControlName = GetGSCGoalText(GoalObjType, GoalParameterID)
                        Case Else 'Junction Parameters
                            GoalObjTagNumber = GSCManager.GoalObj(GoalID).Object1Tag
                            GoalObj1NameAndNumber = JctObj(JctIndexFromTag(GoalObjTagNumber)).NumberAndName(True, 1, False)
                            GoalTag = GoalObj1NameAndNumber
                            If GSCManager.GoalObj(GoalID).Differential And (GSCManager.GoalObj(GoalID).Object2Tag <> "None") Then
                                GoalObj2TagNumber = GSCManager.GoalObj(GoalID).Object2Tag
                                GoalObj2NameAndNumber = JctObj(JctIndexFromTag(GoalObj2TagNumber)).NumberAndName(True, 1, False)
                                GoalTag = GoalObj1NameAndNumber & " : " & GoalObj2NameAndNumber
                            End If
                            GoalOutputControlName = GetGSCGoalText(GoalObjType, GoalParameterID)
                    End Select


                    'Check to see if these plant parts and parameters have already been added
                    If ObjLists(43).ContainsValue(GoalTag) = False Then
                        ' List 43 is keyed by goal ID but deduplicated by label. A second goal
                        ' with the same label is not added. A goal with a new label but an ID
                        ' already present would make Add throw.
                        ObjLists(43).Add(GoalObjID, GoalTag)
                    Else
                        'If a goal with this tag and parameter is in more than 1 group, then we get the ID of the first one as the goal id 
                        'and set it that way in the parameter info
                        GoalObjID = ObjLists(43).Keys(ObjLists(43).IndexOfValue(GoalTag))
                    End If

                    'An item with the same ID, display name and number, parameter, output control name and units
                    'as one already in the parameter information list is a duplicate and is not added again
                    If GSCGoalsParameterList.Count = 0 Then
                        GSCGoalsParameterList.Add(New ExcelExportParameterInformation(GoalObjID, GoalTag, GoalParameterID, GoalOutputControlName, GoalUnitsID))
                    Else
                        ' The linear scan needs all five fields to match before it suppresses an
                        ' entry. A goal with the same label and ID but different units or
                        ' parameter is still added as a separate entry.
                        GSCParametersAreUnique = True
                        For Each ParameterInfoObj As ExcelExportParameterInformation In GSCGoalsParameterList
                            If (GoalObjID = ParameterInfoObj.GSCObjectID) And _
                                (GoalTag = ParameterInfoObj.DisplayNameAndNumber) And _
                                (GoalParameterID = ParameterInfoObj.ParameterID) And _
                                (GoalOutputControlName = ParameterInfoObj.OutputControlName) And _
                                (GoalUnitsID = ParameterInfoObj.GSCUnitsString) Then
                                GSCParametersAreUnique = False
                                Exit For
                            End If
                        Next
                        If GSCParametersAreUnique Then
                            GSCGoalsParameterList.Add(New ExcelExportParameterInformation(GoalObjID, GoalTag, GoalParameterID, GoalOutputControlName, GoalUnitsID))
                        End If
                    End If
                End If
            Next   'GSC goals list

            ' The variable pass starts its own count, and GSCCount is not used again inside the
            ' variable loop.
            GSCCount = 0
            For VariableID As Integer = 1 To GSCManager.NumVariables
                If GSCManager.VariableObj(VariableID).Apply = True Then
                    VarObjType = GSCManager.VariableObj(VariableID).ObjectType
                    ' As with goals, the list key is the variable object's VariableID field rather
                    ' than the loop index.
                    VarObjID = GSCManager.VariableObj(VariableID).VariableID
                    SortedVarTag = GSCManager.VariableObj(VariableID).ObjectTag
                    VarParameterID = GSCManager.VariableObj(VariableID).ParameterType
                    VarUnitsID = GSCManager.VariableObj(VariableID).VariableUserUnits
                    ' The control name depends only on object type and parameter, so it is fixed
                    ' before the pipe/junction branch.
                    VarControlName = GetGSCVarText(VarObjType, VarParameterID)

                    ' Type 0 resolves ObjectTag as a pipe tag and any other type as a junction
                    ' tag. Either way the object's label becomes the text stored in list 42.
                    Select Case VarObjType
                        Case 0  'Pipe
                            Dim PipeIndexValue As Integer = PipeIndexFromTag(GSCManager.VariableObj(VariableID).ObjectTag)
                            VarDisplayNameAndNumber = PipeObj(PipeIndexValue).NumberAndName(True, 1, False)
                            PipeObj(PipeIndexValue).GetSolverValueInUserUnits(solverValueTypeEnum.solverValueTypeGSC, VarParameterID, VarUnitsID, VarValue)
                            VarControlValueString = VarDisplayNameAndNumber
                        Case Else  'Junction
                            Dim JctIndexValue As Integer = JctIndexFromTag(GSCManager.VariableObj(VariableID).ObjectTag)
                            VarDisplayNameAndNumber = JctObj(JctIndexValue).NumberAndName(True, 1, False)
                            JctObj(JctIndexValue).GetSolverValueInUserUnits(solverValueTypeEnum.solverValueTypeGSC, VarParameterID, VarUnitsID, VarValue)
                            VarControlValueString = VarDisplayNameAndNumber
                    End Select

                    'Check to see if these plant parts and parameters have already been added
                    If ObjLists(42).ContainsValue(VarControlValueString) = False Then
                        ObjLists(42).Add(VarObjID, VarControlValueString)
                    Else
                        'If a variable with this tag and parameter is in more than 1 group, then we get the ID of the first one as the variable id 
                        'and set it that way in the parameter info
                        VarObjID = ObjLists(42).Keys(ObjLists(42).IndexOfValue(VarControlValueString))
                    End If

                    'An item with the same ID, display name and number, parameter, output control name and units
                    'as one already in the parameter information list is a duplicate and is not added again
                    If GSCVariablesParameterList.Count = 0 Then
                        GSCVariablesParameterList.Add(New ExcelExportParameterInformation(VarObjID, VarControlValueString, VarParameterID, VarControlName, VarUnitsID))
                    Else
                        ' A variable that differs from an existing entry only in units, parameter
                        ' or control name is still added, because all five fields must match for
                        ' it to count as a duplicate.
                        VarIsUnique = True
                        For Each ParameterInfoObj As ExcelExportParameterInformation In GSCVariablesParameterList
                            If (VarObjID = ParameterInfoObj.GSCObjectID) And _
                                (VarControlValueString = ParameterInfoObj.DisplayNameAndNumber) And _
                                (VarParameterID = ParameterInfoObj.ParameterID) And _
                                (VarControlName = ParameterInfoObj.OutputControlName) And _
                                (VarUnitsID = ParameterInfoObj.GSCUnitsString) Then
                                VarIsUnique = False
                                Exit For
                            End If
                        Next
                        If VarIsUnique Then
                            GSCVariablesParameterList.Add(New ExcelExportParameterInformation(VarObjID, VarControlValueString, VarParameterID, VarControlName, VarUnitsID))
                        End If

                    End If

                End If
            Next
        End If

        ' The cost lists 57 and 58 are registered whatever the sizing or costing state, so they
        ' exist, possibly empty, after every call.
        SortedCostPipeList = New SortedList(Of Integer, String)
        SortedCostJctList = New SortedList(Of Integer, String)
        ObjLists.Add(57, SortedCostPipeList)   'cost object
        ObjLists.Add(58, SortedCostJctList)   'cost object

        ' Sizing takes priority. When IsAutomatedSizingUsedAny is true, the costing ElseIf is
        ' skipped and the cost lists are filled inside this branch instead.
        If IsAutomatedSizingUsedAny() Then

            'Automated Sizing  Needed Constraints list for existing Pipes and Junctions
            SortedAutomatedSizingPipesNeedingConstraints = New SortedList(Of Integer, String)
            SortedAutomatedSizingPipesNeedingOptimization = New SortedList(Of Integer, String)
            SortedAutomatedSizingPipeDesignCriteria = New SortedList(Of Integer, String)
            SortedAutomatedSizingJctsNeedingConstraints = New SortedList(Of Integer, String)
            SortedAutomatedSizingJctsNeedingOptimization = New SortedList(Of Integer, String)
            SortedAutomatedSizingJctDesignCriteria = New SortedList(Of Integer, String)
            NumberOfSizingSetsLookedAt = 4

            ObjLists.Add(51, SortedAutomatedSizingPipesNeedingConstraints)
            ObjLists.Add(52, SortedAutomatedSizingPipesNeedingOptimization)
            ObjLists.Add(53, SortedAutomatedSizingPipeDesignCriteria)
            ObjLists.Add(54, SortedAutomatedSizingJctsNeedingConstraints)
            ObjLists.Add(55, SortedAutomatedSizingJctsNeedingOptimization)
            ObjLists.Add(56, SortedAutomatedSizingJctDesignCriteria)

            'build sizing needs list
            For i As Integer = 1 To MaxPipeIndex
                ' A pipe is listed in 51 only when it has at least one constraint and is shown in
                ' output.
                If (PipeObj(i).NumConstraints > 0) And (PipeObj(i).ShowInOutput = True) Then
                    ObjLists.Item(51).Add(PipeObj(i).Number, PipeObj(i).NumberAndName(True, 1, False))
                End If
                ' List 56 takes any pipe with a positive OptimizeFlag, with no ShowInOutput test.
                If PipeObj(i).OptimizeFlag > 0 Then
                    ObjLists.Item(56).Add(PipeObj(i).Number, PipeObj(i).NumberAndName(True, 1, False))
                End If
                ' And binds tighter than Or, so this reads ((ShowOptOnly And Flag > 3) Or Flag <>
                ' 0) And ShowInOutput. A shown pipe with OptimizeFlag 2 is listed whatever
                ' ShowOptOnly is, and a pipe not shown in output never is.
                If ((OutputData.ShowOptOnly And ((PipeObj(i).OptimizeFlag > 3)) Or (PipeObj(i).OptimizeFlag <> 0)) And (PipeObj(i).ShowInOutput = True)) Then

                    ObjLists.Item(57).Add(PipeObj(i).Number, PipeObj(i).NumberAndName(True, 1, False))
                End If

            Next i

            ' Junction types 17 and 9 send constrained junctions to lists 53 and 54, and every
            ' other type sends them to 52. AndAlso means NumConstraints is read only when
            ' JctHasConstraints is true.
            For i As Integer = 1 To MaxJctIndex
                JctType = JctObj(i).JctType
                Select Case JctType
                    Case 17
                        If JctObj(i).SpecificJunctionType.JctHasConstraints AndAlso JctObj(i).SpecificJunctionType.NumConstraints > 0 Then
                            ObjLists.Item(53).Add(JctObj(i).Number, JctObj(i).NumberAndName(True, 1, False))
                        End If
                    Case 9
                        If JctObj(i).SpecificJunctionType.JctHasConstraints AndAlso JctObj(i).SpecificJunctionType.NumConstraints > 0 Then
                            ObjLists.Item(54).Add(JctObj(i).Number, JctObj(i).NumberAndName(True, 1, False))
                        End If
                    Case Else
                        If JctObj(i).SpecificJunctionType.JctHasConstraints AndAlso JctObj(i).SpecificJunctionType.NumConstraints > 0 Then
                            ObjLists.Item(52).Add(JctObj(i).Number, JctObj(i).NumberAndName(True, 1, False))
                        End If
                End Select

                ' The type table is refilled for each junction. The arrays have 30 slots and only
                ' entries 1 to CurrentRowCount are read.
                CurrentRowCount = 0
                ReDim JunctionTypeNames(29)
                ReDim JunctionIndices(29)
                Call FillJctTypeArray(CurrentRowCount, JunctionTypeNames, JunctionIndices, True, True, True)

                For MultiCompundLevel = 1 To CurrentRowCount
                    If NumberOfComponentTypes(JunctionIndices(MultiCompundLevel)) > 0 Then
                        ' Precedence groups this as ((ShowOptOnly And type match And level > 3) Or
                        ' (type match And level not optlevelNone)) And ShowInOutput. A shown
                        ' junction whose type matches a row with components is added when its
                        ' level is anything but optlevelNone. Rows whose type has no components
                        ' are skipped.
                        If ((OutputData.ShowOptOnly And (JctObj(i).JctType = JunctionIndices(MultiCompundLevel)) And (JctObj(i).JctOptimizationLevel > 3) Or (JctObj(i).JctType = JunctionIndices(MultiCompundLevel) And JctObj(i).JctOptimizationLevel <> optlevelEnum.optlevelNone)) And (JctObj(i).ShowInOutput = True)) Then
                            ObjLists.Item(58).Add(JctObj(i).Number, JctObj(i).NumberAndName(True, 1, False))
                        End If

                    End If

                Next MultiCompundLevel

            Next

            ' get needed Parameters for Sizing table
            If ObjLists(51).Keys.Count > 0 Then
                ' SortedList keys ascend, so Keys(0) is the lowest object number in each list.
                ' Only that one object is passed to GetSizingDesignReqsParams per list, and empty
                ' lists are skipped.
                Dim PipeNumber As Integer = ObjLists(51).Keys(0)
                Call GetSizingDesignReqsParams(objtypesEnum.objtypeSizingPipeDesignReq, PipeNumber)
            End If
            If ObjLists(52).Keys.Count > 0 Then
                ' Lists 52, 53 and 54 go with the junction, pump and control-valve requirement
                ' types in turn. Type 17 junctions therefore feed the pump requirement and type 9
                ' junctions the control-valve one.
                Dim JctNumber As Integer = ObjLists(52).Keys(0)
                Call GetSizingDesignReqsParams(objtypesEnum.objtypeSizingJctDesignReq, JctNumber)
            End If
            If ObjLists(53).Keys.Count > 0 Then
                Dim JctNumber As Integer = ObjLists(53).Keys(0)
                Call GetSizingDesignReqsParams(objtypesEnum.objtypeSizingPumpDesignReq, JctNumber)
            End If
            If ObjLists(54).Keys.Count > 0 Then
                Dim JctNumber As Integer = ObjLists(54).Keys(0)
                Call GetSizingDesignReqsParams(objtypesEnum.objtypeSizingControlValveDesignReq, JctNumber)
            End If

        ElseIf CostSettings.CostLevel Then  'automated costing
            ' following is so the controlled pipes and junctions in the cost report will be set out on the spreadsheets
            For i As Integer = 1 To MaxPipeIndex
                ' This is reached only when sizing is unused and CostLevel converts to True, which
                ' under Option Strict Off means any nonzero value. The pipe filter is identical to
                ' the one in the sizing branch.
                If ((OutputData.ShowOptOnly And ((PipeObj(i).OptimizeFlag > 3)) Or (PipeObj(i).OptimizeFlag <> 0)) And (PipeObj(i).ShowInOutput = True)) Then
                    ObjLists.Item(57).Add(PipeObj(i).Number, PipeObj(i).NumberAndName(True, 1, False))
                End If
            Next i
            ' Unlike the sizing branch, the type table is filled once before the junction loop,
            ' because the call does not depend on the junction.
            CurrentRowCount = 0
            ReDim JunctionTypeNames(29)
            ReDim JunctionIndices(29)
            Call FillJctTypeArray(CurrentRowCount, JunctionTypeNames, JunctionIndices, True, True, True)

            For i As Integer = 1 To MaxJctIndex
                For MultiCompundLevel = 1 To CurrentRowCount
                    If NumberOfComponentTypes(JunctionIndices(MultiCompundLevel)) > 0 Then
                        ' This uses the same filter as the sizing branch: a shown junction goes
                        ' into list 58 when its type matches a row with components and its
                        ' optimization level is not optlevelNone.
                        If ((OutputData.ShowOptOnly And (JctObj(i).JctType = JunctionIndices(MultiCompundLevel)) And (JctObj(i).JctOptimizationLevel > 3) Or (JctObj(i).JctType = JunctionIndices(MultiCompundLevel) And JctObj(i).JctOptimizationLevel <> optlevelEnum.optlevelNone)) And (JctObj(i).ShowInOutput = True)) Then
                            ObjLists.Item(58).Add(JctObj(i).Number, JctObj(i).NumberAndName(True, 1, False))
                        End If

                    End If

                Next MultiCompundLevel
            Next i
        End If
    End Sub
    ''' <summary>
    ''' Empties the seven per-object parameter lists and reloads each from its output parameter
    ''' source, then loads the general, sizing and cost lists. The sizing table list is loaded only
    ''' when automated sizing is in use, which is the same test BuildObjLists uses for the sizing
    ''' object lists.
    ''' </summary>
    Private Sub BuildParameterLists()

        PipeParameterList.Clear()
        JunctionParameterList.Clear()
        PumpSumParameterList.Clear()
        ValveSumParameterList.Clear()
        HEXSumParameterList.Clear()
        TankSumParameterList.Clear()
        AxialPointsParameterList.Clear()

        LoadParametersIntoLocalList(PipeOutputParams, PipeParameterList, 0)
        ' PipeInternalParams feeds the axial points list rather than the pipe list.
        LoadParametersIntoLocalList(PipeInternalParams, AxialPointsParameterList, 0)
        LoadParametersIntoLocalList(JctOutputParams, JunctionParameterList, 0)
        LoadParametersIntoLocalList(PumpSumOutputParams, PumpSumParameterList, 0)
        LoadParametersIntoLocalList(ValveSumOutputParams, ValveSumParameterList, 0)
        LoadParametersIntoLocalList(HexSumOutputParams, HEXSumParameterList, 0)
        LoadParametersIntoLocalList(TankSumOutputParams, TankSumParameterList, 0)
        ' The general list has no source set, and this is the only call that passes 1 as the last
        ' argument.
        LoadParametersIntoLocalList(Nothing, GeneralParameterList, 1)
        If IsAutomatedSizingUsedAny() Then
            LoadParametersIntoLocalList(PipeOptOutputParams, SizingTableParameterList, 0)
        End If
        ' The same cost-report parameter set is loaded into three separate lists.
        LoadParametersIntoLocalList(CostReportOutputParams, CostReportPipesParameterList, 0)
        LoadParametersIntoLocalList(CostReportOutputParams, CostReportJctsParameterList, 0)
        LoadParametersIntoLocalList(CostReportOutputParams, CostReportParameterList, 0)

    End Sub
    ''' <summary>
    ''' Returns the graph names for SourceObjectType joined with "|". GetUserGraphsIntoList runs
    ''' first, then the form-level ListOfGraphItems is read. Items "Flow", "Head" and "Power" give
    ''' "Flow|Head|Power", and an empty list gives an empty string.
    ''' </summary>
    Private Function BuildComboListGraphListItems(ByVal SourceObjectType As objtypesEnum) As String

        Dim strbldr As New StringBuilder
        Dim firstitem As Boolean = True

        GetUserGraphsIntoList(SourceObjectType)

        For Each graphitem As String In ListOfGraphItems
            ' The separator is written before every item except the first, so the result has no
            ' leading or trailing bar.
            If Not firstitem Then
                strbldr.Append("|")
            Else
                firstitem = False
            End If

            strbldr.Append(graphitem)
        Next

        BuildComboListGraphListItems = strbldr.ToString()

    End Function

End Class
