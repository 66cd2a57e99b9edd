' Lets the user build goal seek variables and goals in two grids and then commits them. The
' new-row handlers seed each row with default cell text and a "0" or "1" data flag per cell. On
' OK, TransferGSCParameters empties GSCManager and rebuilds its variable and goal lists row by row
' from the grid text, then the optimization parameters are transferred. After that the object
' indices are set and consistency is checked, which either lists the problems or activates goal
' seeking and closes the form. The remaining handlers restore settings from the parent scenario,
' jump to a goal's component, and show component popups.
Imports C1.Win.C1FlexGrid.Classic

Partial Friend Class GSCForm
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
#End Region

    ''' <summary>
    ''' Appends one variable row. r is the new last row: with the header plus two rows, Rows goes
    ''' from 3 to 4, r is 3, and column 0 shows "3".
    ''' </summary>
    Private Sub BTN_NewVariable_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_NewVariable.Click
        Dim JctIndex As Integer
        Dim jct As Integer
        Dim r As Integer
        ' In EXE_Mode any runtime error here continues at the next statement, so a failed lookup
        ' leaves a partly filled row instead of raising.
        If EXE_Mode Then On Error Resume Next

        With GRD_Variables
            .Rows = .Rows + 1 ' New row
            r = .Rows - 1

            .set_TextMatrix(r, 0, ToSTR(r))
            .Cell(CellPropertySettings.flexcpData, r, 0, r, 0) = "0"

            .Cell(CellPropertySettings.flexcpChecked, r, 1, r, 1) = CellCheckedSettings.flexChecked
            .Cell(CellPropertySettings.flexcpData, r, 1, r, 1) = "0" 'For printing
            .Cell(CellPropertySettings.flexcpPictureAlignment, r, 1, r, 1) = PictureAlignmentSettings.flexPicAlignCenterCenter 'Center checkbox

            .set_TextMatrix(r, 2, JunctionConstant)
            .Cell(CellPropertySettings.flexcpData, r, 2, r, 2) = "1" 'For printing

            ' Scans the sorted junction types for the first one that has components. If entry 1
            ' has zero components and entry 2 has some, FirstSortedIndex ends at 2. It stays 0
            ' when no type qualifies.
            Dim FirstSortedIndex As Integer = 0
            If NumJctTypesSortedValidVariables > 0 Then
                'Initialize to lowest junction (not necessarily index 1)
                For j As Integer = 1 To NumJctTypesSortedValidVariables
                    jct = GetJctTypeFromName(JctTypesSortedValidVariables(j))
                    If NumberOfComponentTypes(jct) <> 0 Then
                        FirstSortedIndex = j
                        Exit For
                    End If
                Next j
                If FirstSortedIndex > 0 Then
                    .set_TextMatrix(r, 3, JctTypesSortedValidVariables(FirstSortedIndex))
                    jct = GetJctTypeFromName(JctTypesSortedValidVariables(FirstSortedIndex))
                    .Cell(CellPropertySettings.flexcpData, r, 3, r, 3) = "1"
                Else
                    jct = 0
                    .Cell(CellPropertySettings.flexcpData, r, 3, r, 3) = "0"
                End If
            Else
                jct = 0
                .Cell(CellPropertySettings.flexcpData, r, 3, r, 3) = "0"
            End If

            ' jct is positive only when a qualifying type was found. Otherwise columns 4 and 5
            ' stay blank and their data flag is "0".
            If jct > 0 Then
                'Fixed junction
                JctIndex = GetFirstJctIndexOfType(jct, True, 1)
                ' Names the first junction of the chosen type, found by GetFirstJctIndexOfType and
                ' mapped through the sorted index array.
                .set_TextMatrix(r, 4, GetObjNameAndNumber(objtypesEnum.objtypeJct, JctIndicesSorted(JctIndex), NumJctIndices, JctIndicesSorted))
                .Cell(CellPropertySettings.flexcpData, r, 4, r, 4) = "1"
            Else
                'Empty junction
                .Cell(CellPropertySettings.flexcpData, r, 4, r, 4) = "0"
            End If

            'Add default junction variable parameter
            If jct > 0 Then
                ' GetGSCVarText with -1 supplies the default parameter text for this junction
                ' type.
                .set_TextMatrix(r, 5, GetGSCVarText(jct, -1))
                .Cell(CellPropertySettings.flexcpData, r, 5, r, 5) = "1"
            Else
                'Empty junction
                .Cell(CellPropertySettings.flexcpData, r, 5, r, 5) = "0"
            End If

            'Add default null value to link variable
            .set_TextMatrix(r, 6, NullConstant)
            .Cell(CellPropertySettings.flexcpData, r, 6, r, 6) = "1"

            .AutoSizeCols(2, 8, 20)

            ' A data row exists once Rows is 2 or more, because row 0 is the header.
            If .Rows >= 2 Then
                LBL_VariableInfo.Visible = True
            Else
                LBL_VariableInfo.Visible = False
            End If
        End With

        'Select row of new variable
        With GRD_Variables
            ' Cell (1,1) is the first data row; it is the new row only when this is the first
            ' variable.
            If .Rows > 1 Then .Select(1, 1)
        End With
    End Sub
    ''' <summary>
    ''' Stops early, before GSCManager is touched, if DataOK fails or ClearOutputWindows reports
    ''' cancel. Otherwise it transfers both grids and the optimization options, then sets indices
    ''' and validates.
    ''' </summary>
    Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_OK.Click
        Dim UDeside As System.Windows.Forms.DialogResult
        Dim cancel As Boolean
        Dim msgstr As String
        Dim ErrString As System.Text.StringBuilder
        Dim InfoForm As InfoForm

        ErrString = New System.Text.StringBuilder

        If Not DataOK() Then Exit Sub
        ClearOutputWindows(False, True, True, cancel, True)
        If cancel Then Exit Sub

        'Load table arrays
        TransferGSCParameters()

        'TransferGOAL@PARAMETERS
        TransferGSCOptParameters()

        ' The offer to turn goal seeking on is made only when it is not in use and at least one
        ' applied goal and one applied variable exist. Answering No leaves the access mode as it
        ' was, and the OK processing continues either way.
        If FORMMDI.gscAccess <> GlobalMod.gscAccessEnum.gscAccessUse Then
            If (CalcNumAppliedGoals() > 0) And (CalcNumAppliedVariables() > 0) Then
                ErrString.AppendLine("Goal seeking is currently being ignored. Select 'Goal Seek and Control' on the Analysis menu to use goal seeking.")
                ErrString.AppendLine()
                ErrString.AppendLine("Would you like goal seeking to be turned on right now?")

                ' The dialog stays open while the question is asked. The validation below still
                ' runs, and it can still show the inconsistency list.

                UDeside = ShowMessage(ErrString.ToString, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)

                If UDeside = System.Windows.Forms.DialogResult.Yes Then
                    FORMMDI.gscAccess = GlobalMod.gscAccessEnum.gscAccessUse
                End If
            End If
        End If

        'Set object indicies
        GSCManager.SetObjectIndices()

        ' SetObjectIndices has already run on the freshly transferred data. If the check fails,
        ' each message line goes into a modal info list and the form stays open for correction.
        ' The transferred data stays in GSCManager.
        If Not GSCManager.CheckVariablesAndGoals(msgstr) Then
            InfoForm = New InfoForm()
            With InfoForm
                .Text = "Goal Seek and Control Inconsistencies"
                .HelpTopic = 10831
                CommonControls.AddStringArrayToListBox(.LST_Info, msgstr, True)
                .ShowData(0, 0, True)
            End With
            InfoForm.ShowDialog()

        Else
            ' Set gsc status active since all variables and goals are valid
            GSCManager.SetGSCStatus()

            ' A model data window as the primary window is refreshed at once. Any other
            ' non-workspace window only gets WorkspaceChangeFlag set. An active workspace window
            ' gets neither.
            If FORMMDI.PrimaryWindowActive = GlobalMod.PrimaryWindowEnum.MODEL_DATA_WINDOW Then
                FillMDGSC()
            ElseIf FORMMDI.PrimaryWindowActive <> GlobalMod.PrimaryWindowEnum.WORKSPACE_WINDOW Then
                WorkspaceChangeFlag = True
            End If

            ' Marks the model as changed, using the flag value that keeps existing output.
            ModelSavedFlag = ModelSaveFlagEnum.modelNotSavedDoNotEraseOutput

            Me.Close()
        End If

    End Sub
    ''' <summary>
    ''' Discards everything in GSCManager, then adds one variable per GRD_Variables row and one goal
    ''' per GRD_Goals row. Rows start at 1 to skip the header. Each field is parsed from the display
    ''' text of a fixed column.
    ''' </summary>
    Private Sub TransferGSCParameters()
        Dim valueread As String
        Dim JctName As String
        Dim InfoName As String

        Dim JctIndex As Integer
        Dim VariableIndex As Integer
        Dim RowIndex As Integer
        Dim dID As Integer

        'Clear Gsc structure
        GSCManager.ClearAllData()

        'Load Variables
        With GRD_Variables
            For RowIndex = 1 To .Rows - 1 Step 1
                VariableIndex = GSCManager.AddVariable()
                ' RowData holds a previously assigned ID. A row without one converts to 0 and
                ' receives the next free ID from GSCManager, so existing rows keep their IDs.
                dID = CInt(.get_RowData(RowIndex))
                If dID > 0 Then
                    GSCManager.VariableObj(VariableIndex).VariableID = dID
                Else
                    GSCManager.VariableObj(VariableIndex).VariableID = GSCManager.GetNextVaraibleIDToUse
                End If

                'Load variable applied flag
                If .Cell(CellPropertySettings.flexcpChecked, RowIndex, 1, RowIndex, 1) = CellCheckedSettings.flexChecked Then
                    GSCManager.VariableObj(VariableIndex).Apply = True
                Else
                    GSCManager.VariableObj(VariableIndex).Apply = False
                End If

                'Load variable type
                valueread = .get_TextMatrix(RowIndex, 2)
                ' Junction rows take their type from the name in column 3 and pipe rows get 0. Any
                ' other text leaves ObjectType as AddVariable set it.
                If (valueread = JunctionConstant) Then
                    GSCManager.VariableObj(VariableIndex).ObjectType = GetJctTypeFromName(.get_TextMatrix(RowIndex, 3))

                ElseIf (valueread = PipeConstant) Then
                    GSCManager.VariableObj(VariableIndex).ObjectType = 0

                End If

                'Load variable name
                JctName = RemoveEndParentheticalString(.get_TextMatrix(RowIndex, 4))
                JctName = JctName.Trim
                'LOAD VARIABLE NAME AND NUMBER
                If (GSCManager.VariableObj(VariableIndex).ObjectType >= 0) Then JctName = RightX(JctName, 1)
                GSCManager.VariableObj(VariableIndex).ObjectTag = CInteger(JctName, False)

                ' The type is looked up again from column 3 for the parameter search, including on
                ' pipe rows, where column 3 holds the pipe text.
                JctName = .get_TextMatrix(RowIndex, 3)
                JctIndex = GetJctTypeFromName(JctName)

                'LOAD ATTRIBUTE NAME
                InfoName = .get_TextMatrix(RowIndex, 5)

                GSCManager.VariableObj(VariableIndex).ParameterType = GetGSCVarIndexFromText(JctIndex, InfoName)

                'Load link tag
                valueread = .get_TextMatrix(RowIndex, 6)
                ' A null link is stored as tag 0. Otherwise the link column is stripped like the
                ' name column and converted through Single to an integer.
                If (valueread = NullConstant) Then
                    GSCManager.VariableObj(VariableIndex).LinkTag = 0
                Else
                    JctName = RemoveEndParentheticalString(.get_TextMatrix(RowIndex, 6)).Trim
                    JctName = RightX(JctName, 1)
                    GSCManager.VariableObj(VariableIndex).LinkTag = CInt(CSingle(JctName, False, False))
                End If

                'Load  Wmin contraint
                If Not String.IsNullOrEmpty(.get_TextMatrix(RowIndex, 7)) Then
                    GSCManager.VariableObj(VariableIndex).BoundLower = CSingle(.get_TextMatrix(RowIndex, 7), False, False)
                Else
                    GSCManager.VariableObj(VariableIndex).BoundLower = CSng(GetSpecialOutputFlags(3, False))
                End If

                'Load up Wmax Constraint
                If Not String.IsNullOrEmpty(.get_TextMatrix(RowIndex, 8)) Then
                    GSCManager.VariableObj(VariableIndex).BoundUpper = CSingle(.get_TextMatrix(RowIndex, 8), False, False)
                Else
                    GSCManager.VariableObj(VariableIndex).BoundUpper = CSng(GetSpecialOutputFlags(3, False))
                End If

            Next RowIndex

        End With

        'Load Goals
        With GRD_Goals
            Dim ObjectUnits As String

            For RowIndex = 1 To .Rows - 1 Step 1
                ' These defaults survive when the goal type does not set them; for example, a
                ' non-differential goal keeps "None" as its second object.
                Dim Object2Name As String = "None"
                Dim Object1Name As String = "NA"

                ' The goal is added before its fields are filled, so the fields index into the
                ' newly appended goal object.
                VariableIndex = GSCManager.AddGoal()
                dID = CInt(.get_RowData(RowIndex))
                If dID > 0 Then
                    GSCManager.GoalObj(VariableIndex).GoalID = dID
                Else
                    GSCManager.GoalObj(VariableIndex).GoalID = GSCManager.GetNextGoalIDToUse
                End If

                'Load goal applied flag
                If .Cell(CellPropertySettings.flexcpChecked, RowIndex, 1, RowIndex, 1) = CellCheckedSettings.flexChecked Then
                    GSCManager.GoalObj(VariableIndex).Apply = True
                Else
                    GSCManager.GoalObj(VariableIndex).Apply = False
                End If

                'Load goal differential flag
                valueread = .get_TextMatrix(RowIndex, 2)
                ' Text other than differential, point or group leaves the flag as AddGoal set it.
                If (valueread = DifferentialConstant) Then
                    GSCManager.GoalObj(VariableIndex).Differential = True
                ElseIf (valueread = PointConstant) OrElse (valueread = GroupConstant) Then
                    GSCManager.GoalObj(VariableIndex).Differential = False
                End If

                'load goal type
                'set up default goal name and default goal units
                Select Case .get_TextMatrix(RowIndex, 3)
                    Case GroupMaxMinConstant
                        JctIndex = GetGroupSortedObjTypeFromName(.get_TextMatrix(RowIndex, 8))
                        GSCManager.GoalObj(VariableIndex).ObjectType = -2
                        Object1Name = .get_TextMatrix(RowIndex, 8)
                    Case GroupSumConstant
                        JctIndex = -1
                        GSCManager.GoalObj(VariableIndex).ObjectType = -1
                        Object1Name = .get_TextMatrix(RowIndex, 8)
                    Case PipeConstant
                        JctIndex = 0
                        GSCManager.GoalObj(VariableIndex).ObjectType = 0
                        Object1Name = RemoveEndParentheticalString(.get_TextMatrix(RowIndex, 8))
                        Object1Name = RightX(Object1Name, 1).Trim

                        ' The second object in column 10 is read only for differential goals;
                        ' point and group goals keep "None".
                        If (.get_TextMatrix(RowIndex, 2) = DifferentialConstant) Then
                            Object2Name = RemoveEndParentheticalString(.get_TextMatrix(RowIndex, 10))
                            Object2Name = RightX(Object2Name, 1).Trim
                        End If

                    Case Else
                        JctIndex = GetJctTypeFromName(.get_TextMatrix(RowIndex, 3))
                        GSCManager.GoalObj(VariableIndex).ObjectType = JctIndex
                        Object1Name = RemoveEndParentheticalString(.get_TextMatrix(RowIndex, 8))
                        Object1Name = RightX(Object1Name, 1).Trim

                        If (.get_TextMatrix(RowIndex, 2) = DifferentialConstant) Then
                            Object2Name = RemoveEndParentheticalString(.get_TextMatrix(RowIndex, 10))
                            Object2Name = RightX(Object2Name, 1).Trim
                        End If
                End Select

                'load goal name after goal type to ensure proper name
                InfoName = .get_TextMatrix(RowIndex, 4)
                ObjectUnits = .get_TextMatrix(RowIndex, 7)

                GSCManager.GoalObj(VariableIndex).ParameterType = GetGSCGoalIndexFromText(JctIndex, InfoName)

                'Load goal operator type
                valueread = .get_TextMatrix(RowIndex, 5)
                ' Operator codes are 2 for equal, 1 for greater and 3 for lesser. Any other text
                ' leaves the value AddGoal gave.
                If (valueread = EqualConstant) Then
                    GSCManager.GoalObj(VariableIndex).GoalOperator = 2

                ElseIf (valueread = GreaterConstant) Then
                    GSCManager.GoalObj(VariableIndex).GoalOperator = 1

                ElseIf (valueread = LesserConstant) Then
                    GSCManager.GoalObj(VariableIndex).GoalOperator = 3

                End If

                'Load up goal value
                GSCManager.GoalObj(VariableIndex).GoalValue = CSingle(.get_TextMatrix(RowIndex, 6), False, False)

                'Load goal value units
                GSCManager.GoalObj(VariableIndex).GoalValueUnits = ObjectUnits

                'Load object 1 name
                GSCManager.GoalObj(VariableIndex).Object1Tag = Object1Name
                GSCManager.GoalObj(VariableIndex).Object2Tag = Object2Name

                'Load object 1 location
                valueread = .get_TextMatrix(RowIndex, 9)
                ' Location codes are 1 for inlet, 2 for outlet and 0 for anything else, including
                ' the "NA" placed by BTN_NewGoal_Click.
                If (valueread = InletConstant) Then
                    GSCManager.GoalObj(VariableIndex).Object1Location = 1
                ElseIf (valueread = OutletConstant) Then
                    GSCManager.GoalObj(VariableIndex).Object1Location = 2
                Else
                    GSCManager.GoalObj(VariableIndex).Object1Location = 0
                End If

                'Load object 2 location
                valueread = .get_TextMatrix(RowIndex, 11)
                If (valueread = InletConstant) Then
                    GSCManager.GoalObj(VariableIndex).Object2Location = 1
                ElseIf (valueread = OutletConstant) Then
                    GSCManager.GoalObj(VariableIndex).Object2Location = 2
                Else
                    GSCManager.GoalObj(VariableIndex).Object2Location = 0
                End If

                'Load transient table
                If (.get_TextMatrix(RowIndex, 12) = NullConstant) Then
                    GSCManager.GoalObj(VariableIndex).TransientTableName = "None"
                Else
                    GSCManager.GoalObj(VariableIndex).TransientTableName = .get_TextMatrix(RowIndex, 12)
                End If

                ' Column 13 is parsed only while weight factors are switched on; otherwise every
                ' goal is weighted 1.0.
                If (IsCheckBoxChecked(CHK_UseWeightFactorsOnGoals) = True) Then
                    'Load up goal Weighting Factor
                    GSCManager.GoalObj(VariableIndex).GoalWeighting = CSingle(.get_TextMatrix(RowIndex, 13), False, False)
                Else
                    GSCManager.GoalObj(VariableIndex).GoalWeighting = 1.0
                End If

            Next RowIndex
        End With

    End Sub
    ''' <summary>
    ''' Appends a point goal on the first sorted pipe. It uses the default goal parameter text for
    ''' object type 0 and that parameter's preferred units. The operator is "=", the value is blank,
    ''' there is no transient table and the weight is 1. Columns 9 to 11 hold "NA" with data flag
    ''' "0".
    ''' </summary>
    Private Sub BTN_NewGoal_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_NewGoal.Click
        Dim r As Integer
        If EXE_Mode Then On Error Resume Next

        With GRD_Goals
            .Rows = .Rows + 1
            r = .Rows - 1

            .set_TextMatrix(r, 0, ToSTR(r))
            .Cell(CellPropertySettings.flexcpData, r, 0, r, 0) = "0"

            .Cell(CellPropertySettings.flexcpChecked, r, 1, r, 1) = CellCheckedSettings.flexChecked
            .Cell(CellPropertySettings.flexcpData, r, 1, r, 1) = "0" 'For printing
            .Cell(CellPropertySettings.flexcpPictureAlignment, r, 1, r, 1) = PictureAlignmentSettings.flexPicAlignCenterCenter

            .set_TextMatrix(r, 2, PointConstant)
            .Cell(CellPropertySettings.flexcpData, r, 2, r, 2) = "1"

            .set_TextMatrix(r, 3, PipeConstant)
            .Cell(CellPropertySettings.flexcpData, r, 3, r, 3) = "1"

            'Default goal name
            .set_TextMatrix(r, 4, GetGSCGoalText(0, 1))
            .Cell(CellPropertySettings.flexcpData, r, 4, r, 4) = "1"

            ' PipeIndicesSorted(1) is the first pipe in sorted order.
            .set_TextMatrix(r, 8, GetObjNameAndNumber(objtypesEnum.objtypePipe, PipeIndicesSorted(1), NumPipeIndices, PipeIndicesSorted))
            .Cell(CellPropertySettings.flexcpData, r, 8, r, 8) = "1"

            .set_TextMatrix(r, 9, "NA")
            .Cell(CellPropertySettings.flexcpData, r, 9, r, 9) = "0"

            .set_TextMatrix(r, 10, "NA")
            .Cell(CellPropertySettings.flexcpData, r, 10, r, 10) = "0"

            .set_TextMatrix(r, 11, "NA")
            .Cell(CellPropertySettings.flexcpData, r, 11, r, 11) = "0"

            'Dummy data for sorting control, select second data combo, and make first combo locked
            .set_TextMatrix(r, 5, "=")
            .Cell(CellPropertySettings.flexcpData, r, 5, r, 5) = "0"

            .set_TextMatrix(r, 6, "")
            .Cell(CellPropertySettings.flexcpData, r, 6, r, 6) = "0"

            .set_TextMatrix(r, 7, COMPDATA.ParameterData.PreferredUnits(GetGSCGoalUnitType(0, 1, False)))
            .Cell(CellPropertySettings.flexcpData, r, 7, r, 7) = "1"

            .set_TextMatrix(r, 12, NullConstant)
            .Cell(CellPropertySettings.flexcpData, r, 12, r, 12) = "1"

            'default weighting factor
            .set_TextMatrix(r, 13, CStr(1))
            ' The weighting cell gets data flag "0" when the tab folder option is 2 and "1"
            ' otherwise.
            If CommonControls.GetOption(_FRM_TabFolder_0, -1) = 2 Then
                .Cell(CellPropertySettings.flexcpData, r, 13, r, 13) = "0"
            Else
                .Cell(CellPropertySettings.flexcpData, r, 13, r, 13) = "1"
            End If

            .AutoSizeCols(2, 13, 20)
        End With

        'Select row of new goal
        With GRD_Goals
            ' As with variables, the first data row is selected and the info label is visible
            ' while any goal exists.
            If .Rows > 1 Then .Select(1, 1)

            If .Rows >= 2 Then
                LBL_GoalInfo.Visible = True
            Else
                LBL_GoalInfo.Visible = False
            End If

        End With

    End Sub

    ''' <summary>
    ''' Opens the mEditGrid menu directly below the button by offsetting it by the button's height.
    ''' </summary>
    Private Sub BTN_SameAsParent_Click(ByVal Sender As Object, ByVal eventArgs As EventArgs) Handles BTN_SameAsParent.Click
        mEditGrid.Show(CType(Sender, Control), 0, CType(Sender, Button).Height)
    End Sub

    Private Sub mEditGrid_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles mEditGrid.ItemClicked
        Me.Cursor = Cursors.WaitCursor
        Select Case e.ClickedItem.Name
            Case mVariables.Name

            Case mGoals.Name

        End Select
        ' selectType starts at 0 before SetGSCSameAsParent. Afterwards 0 reloads all three
        ' sections, while 1, 2 and 3 reload only variables, goals or optimization parameters.
        Dim selectType As Integer
        ScenarioMgr.Scenario(ScenarioMgr.CurrentNumber).SetGSCSameAsParent(selectType)
        If selectType = 1 Or selectType = 0 Then
            LoadGSCVariables()
        End If
        If selectType = 2 Or selectType = 0 Then
            LoadGSCGoals()
        End If
        If selectType = 3 Or selectType = 0 Then
            LoadGSCOptParameters()
        End If
        ' Both the global cursor and the form cursor are reset, since the wait cursor was set on
        ' the form.
        Windows.Forms.Cursor.Current = Cursors.Default
        Me.Cursor = Cursors.Default

        With BTN_OK
            ' Focus is moved to OK only when it is visible and enabled.
            If .Visible And .Enabled Then .Focus()
        End With

    End Sub

    ''' <summary>
    ''' Both selecting a method and entering the combo refresh the description, passing the combo
    ''' itself to UpdateDescription.
    ''' </summary>
    Private Sub CMB_GradientMethod_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_GradientMethod.SelectedIndexChanged
        UpdateDescription(eventSender)
    End Sub
    Private Sub CMB_GradientMethod_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_GradientMethod.Enter
        UpdateDescription(eventSender)
    End Sub
    ''' <summary>
    ''' Jumps to the component of the current goal row. The header row and group goals have no
    ''' single component, so they return, as does a pipe or junction whose index from column 8 is
    ''' not positive.
    ''' </summary>
    Private Sub GRD_Goals_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GRD_Goals.DoubleClick
        Dim RowSelect As Integer
        Dim JctIndex As Integer
        Dim pipeindex As Integer

        RowSelect = GRD_Goals.Row

        If RowSelect = 0 Then Exit Sub

        With GRD_Goals
            'Find valid variable name
            Select Case .get_TextMatrix(RowSelect, 3)
                Case GroupMaxMinConstant, GroupSumConstant
                    Exit Sub

                Case PipeConstant
                    pipeindex = GetPipeIndexForRow(GRD_Goals, RowSelect, 8)
                    If pipeindex <= 0 Then Exit Sub

                Case Else
                    JctIndex = GetJctIndexForRow(GRD_Goals, RowSelect, 8)
                    If JctIndex <= 0 Then Exit Sub
            End Select
        End With

        'Jump to component
        With FORMWorkspace
            ' Only one of the two indices was set; the other keeps its default of 0.
            .WorkspaceJctIndex = JctIndex
            .WorkspacePipeIndex = pipeindex
        End With

        Call OpenSpecWindow(-1, -1, specwinUsageEnum.specwinUsageNormalNoJump)

    End Sub
    ''' <summary>
    ''' Updates the goal move buttons on every click. A right-click in column 0 on a data row shows
    ''' the popup for that row's pipe or junction.
    ''' </summary>
    Private Sub GRD_Goals_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles GRD_Goals.MouseDown
        Dim ColSelect As Integer
        Dim RowSelect As Integer

        Dim JctIndex As Integer
        Dim pipeindex As Integer

        If EXE_Mode Then On Error Resume Next

        ' The column and row are taken from the mouse position rather than from the grid's current
        ' cell.
        ColSelect = CommonControls.GridColForX(GRD_Goals, eventArgs.X)
        RowSelect = CommonControls.GridRowForY(GRD_Goals, eventArgs.Y)

        With GRD_Goals
            ' The buttons follow the grid's current Row, so row 1 cannot move up and the last row
            ' cannot move down.
            If .Row = 1 Then
                BTN_MoveGoal_Up.Enabled = False
            Else
                BTN_MoveGoal_Up.Enabled = True
            End If

            If .Row = .Rows - 1 Then
                BTN_MoveGoal_Down.Enabled = False
            Else
                BTN_MoveGoal_Down.Enabled = True
            End If
        End With

        If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then
            ' Only column 0 reacts to the right button; other columns and the header row return.
            If ColSelect > 0 Then Exit Sub
            If RowSelect = 0 Then Exit Sub

            With GRD_Goals
                'Find valid variable name
                Select Case .get_TextMatrix(RowSelect, 3)
                    Case GroupMaxMinConstant, GroupSumConstant
                        Exit Sub

                    Case PipeConstant
                        pipeindex = GetPipeIndexForRow(GRD_Goals, RowSelect, 8)
                        If pipeindex <= 0 Then Exit Sub

                    Case Else
                        JctIndex = GetJctIndexForRow(GRD_Goals, RowSelect, 8)
                        If JctIndex <= 0 Then Exit Sub
                End Select
            End With

            ' JctObj and PipeObj supply the component's Number for the popup; group goals already
            ' returned above.
            If JctIndex > 0 Then
                Call globalToolTipShow(objtypesEnum.objtypeJct, JctObj(JctIndex).Number, GRD_Goals, PopUpConstants.popupSelectData, False)
            ElseIf pipeindex > 0 Then
                Call globalToolTipShow(objtypesEnum.objtypePipe, PipeObj(pipeindex).Number, GRD_Goals, PopUpConstants.popupSelectData, False)
            End If

        End If


    End Sub
End Class
