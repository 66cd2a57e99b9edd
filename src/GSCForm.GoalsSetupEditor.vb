Partial Friend Class GSCForm
    Inherits System.Windows.Forms.Form

    'the following "constants" are not being converted into actual constants that cannot be changed at runtime but behave like true constants 

#Region "Control Events"

    Private Sub GRD_Goals_SetupEditor(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_Goals.SetupEditor
        Dim OrigCursor As Cursor
        OrigCursor = Cursor.Current
        ' While LoadFlag is set, no list is built and the cursor is left unchanged.
        If Me.LoadFlag Then GoTo SkipAll
        Cursor.Current = Cursors.WaitCursor
        Dim StrCurrentObjTypeText As String
        Dim StrCurrentObjParameterText As String
        Dim CurrentObjIndex As Integer
        Dim CurrentCOMPDATAObjType As Integer
        Dim CurrentGSCGoalIndex As Integer
        Dim OptType As Integer

        ' The edited cell is stored so that the branches below read the other columns of this same
        ' row.
        Me.FilledGoalRow = e.Row
        Me.FilledGoalCol = e.Col

        'Fill the Editor List
        If GRD_Goals.ColumnCollection.Item(e.Col).Editor Is CMB_GoalEditor Then

            ' One combo box serves every editable goal column, so entries from the column edited
            ' before are removed first.
            Me.CMB_GoalEditor.Items.Clear()

            Select Case Me.FilledGoalCol

                Case grdGoalColEnum.grdGoalColApply
                    GoTo SkipAll

                Case grdGoalColEnum.grdGoalColGoalType
                    ' The Group goal type is offered only while at least one valid group max/min
                    ' or group sum goal is counted.
                    If Me.NumValidGroupMaxMinGoals + Me.NumValidGroupSumGoals > 0 Then
                        CMB_GoalEditor.Items.Add(Me.DifferentialConstant)
                        CMB_GoalEditor.Items.Add(Me.GroupConstant)
                        CMB_GoalEditor.Items.Add(Me.PointConstant)
                    Else
                        CMB_GoalEditor.Items.Add(Me.DifferentialConstant)
                        CMB_GoalEditor.Items.Add(Me.PointConstant)
                    End If

                Case grdGoalColEnum.grdGoalColObjType
                    ' The goal type text picks the object list for BuildComboListGoalObjects:
                    ' differential 0, point 1, group 2. If the text matches none of these, OptType
                    ' keeps its default of 0 and the differential list is built.
                    Select Case GRD_Goals.TextMatrix(Me.FilledGoalRow, grdGoalColEnum.grdGoalColGoalType)
                        Case Me.DifferentialConstant
                            OptType = 0
                        Case Me.PointConstant
                            OptType = 1
                        Case Me.GroupConstant
                            OptType = 2
                    End Select

                    ' The Build... functions return one string with items separated by '|'. An
                    ' empty string still splits into one empty item, so Items.Count is then 1.
                    Me.CMB_GoalEditor.Items.AddRange(BuildComboListGoalObjects(OptType).Split(New Char() {"|"c}))

                Case grdGoalColEnum.grdGoalColObjParameter
                    ' The parameter list depends on the object type cell of the same row. Group
                    ' max/min uses the type derived from the Obj1Tag text, group sum passes -1,
                    ' pipe passes 0, and any other text is read as a junction type name.
                    Select Case GRD_Goals.TextMatrix(Me.FilledGoalRow, grdGoalColEnum.grdGoalColObjType)
                        Case Me.GroupMaxMinConstant
                            CurrentGSCGoalIndex = GetGroupSortedObjTypeFromName(GRD_Goals.TextMatrix(Me.FilledGoalRow, grdGoalColEnum.grdGoalColObj1Tag))
                            Me.CMB_GoalEditor.Items.AddRange(BuildComboListGoalParameters(COMPDATA.objtypesEnum.objtypeGroup, CurrentGSCGoalIndex).Split(New Char() {"|"c})) 'Since the Group Parameters List is the same for all goals, CurrentObjIndex is a dummy parameter
                        Case Me.GroupSumConstant
                            CurrentGSCGoalIndex = -1 ' -1 doesn't exist anymore as from revision 36. From there on, the second tag for differential goals, has the object type of the fixed goal : PIPE, GROUP or JUNCTION
                            Me.CMB_GoalEditor.Items.AddRange(BuildComboListGoalParameters(COMPDATA.objtypesEnum.objtypeGroup, CurrentGSCGoalIndex).Split(New Char() {"|"c})) 'Since the Group Parameters List is the same for all goals, CurrentObjIndex is a dummy parameter
                        Case Me.PipeConstant
                            CurrentCOMPDATAObjType = 0
                            Me.CMB_GoalEditor.Items.AddRange(BuildComboListGoalParameters(COMPDATA.objtypesEnum.objtypePipe, CurrentCOMPDATAObjType).Split(New Char() {"|"c})) 'Since the Pipe Parameters List is the same for all goals, CurrentObjIndex is a dummy parameter
                        Case Else
                            ' THe junctiontypes are fixed during runtime, a procedure will return always the objectType independs on the language
                            StrCurrentObjTypeText = GRD_Goals.TextMatrix(Me.FilledGoalRow, grdGoalColEnum.grdGoalColObjType)
                            CurrentCOMPDATAObjType = COMPDATA.GetJctTypeFromName(StrCurrentObjTypeText)
                            Me.CMB_GoalEditor.Items.AddRange(BuildComboListGoalParameters(COMPDATA.objtypesEnum.objtypeJct, CurrentCOMPDATAObjType).Split(New Char() {"|"c})) 'Since the Jct Parameters List is the same for all goals, CurrentObjIndex is a dummy parameter
                    End Select

                ' Both tag columns get the same list, chosen by the object type of the row.
                Case grdGoalColEnum.grdGoalColObj1Tag, grdGoalColEnum.grdGoalColObj2Tag
                    Select Case GRD_Goals.TextMatrix(Me.FilledGoalRow, grdGoalColEnum.grdGoalColObjType)
                        Case Me.GroupMaxMinConstant
                            CurrentGSCGoalIndex = GetGroupSortedObjTypeFromName(GRD_Goals.TextMatrix(Me.FilledGoalRow, grdGoalColEnum.grdGoalColObj1Tag))
                            Me.CMB_GoalEditor.Items.AddRange(BuildComboListGoalTags(COMPDATA.objtypesEnum.objtypeGroup, CurrentGSCGoalIndex).Split(New Char() {"|"c}))
                        Case Me.GroupSumConstant
                            CurrentGSCGoalIndex = -1 ' -1 doesn't exist anymore as from revision 36. From there on, the second tag for differential goals, has the object type of the fixed goal : PIPE, GROUP or JUNCTION
                            Me.CMB_GoalEditor.Items.AddRange(BuildComboListGoalTags(COMPDATA.objtypesEnum.objtypeGroup, CurrentGSCGoalIndex).Split(New Char() {"|"c}))
                        Case Me.PipeConstant
                            CurrentCOMPDATAObjType = 0
                            Me.CMB_GoalEditor.Items.AddRange(BuildComboListGoalTags(COMPDATA.objtypesEnum.objtypePipe, CurrentCOMPDATAObjType).Split(New Char() {"|"c}))
                        Case Else 'We are in differential goals and are selecting a junction tag, because differential are allowed with junctions only 
                            StrCurrentObjTypeText = GRD_Goals.TextMatrix(Me.FilledGoalRow, grdGoalColEnum.grdGoalColObjType)
                            CurrentCOMPDATAObjType = COMPDATA.GetJctTypeFromName(StrCurrentObjTypeText)
                            Me.CMB_GoalEditor.Items.AddRange(BuildComboListGoalTags(COMPDATA.objtypesEnum.objtypeJct, CurrentCOMPDATAObjType).Split(New Char() {"|"c}))
                    End Select

                ' The location editor is cancelled whenever GetGSCGoalInOutType returns False for
                ' the chosen parameter, and always for group sum goals.
                Case grdGoalColEnum.grdGoalColObj1Location, grdGoalColEnum.grdGoalColObj2Location
                    Select Case GRD_Goals.TextMatrix(Me.FilledGoalRow, grdGoalColEnum.grdGoalColObjType)
                        Case Me.GroupMaxMinConstant
                            CurrentCOMPDATAObjType = GetGroupSortedObjTypeFromName(GRD_Goals.TextMatrix(Me.FilledGoalRow, grdGoalColEnum.grdGoalColObj1Tag))
                            StrCurrentObjParameterText = GRD_Goals.TextMatrix(Me.FilledGoalRow, grdGoalColEnum.grdGoalColObjParameter)
                            CurrentObjIndex = Optimization.GetGSCGoalIndexFromText(CurrentCOMPDATAObjType, StrCurrentObjParameterText) 'CurrentIndex contains now the GAMS index of the goal
                            'CurrentObjLocationIndex now contains the inout (0) and the outout (1) flag for the goal
                            If Optimization.GetGSCGoalInOutType(CurrentCOMPDATAObjType, CurrentObjIndex) Then
                                Me.CMB_GoalEditor.Items.AddRange(BuildComboListGoalInOut(CurrentCOMPDATAObjType, CurrentObjIndex).Split(New Char() {"|"c}))
                            Else
                                e.Cancel = True
                                GoTo SkipAll
                            End If
                        Case Me.GroupSumConstant
                            ' Group sum goals have no location, so this cell cannot be edited.
                            e.Cancel = True
                            GoTo SkipAll
                        Case Me.PipeConstant
                            CurrentCOMPDATAObjType = 0
                            StrCurrentObjParameterText = GRD_Goals.TextMatrix(Me.FilledGoalRow, grdGoalColEnum.grdGoalColObjParameter)
                            CurrentObjIndex = Optimization.GetGSCGoalIndexFromText(CurrentCOMPDATAObjType, StrCurrentObjParameterText) 'CurrentIndex contains now the GAMS index of the goal
                            'CurrentObjLocationIndex now contains the inout (0) and the outout (1) flag for the goal
                            If Optimization.GetGSCGoalInOutType(CurrentCOMPDATAObjType, CurrentObjIndex) Then
                                Me.CMB_GoalEditor.Items.AddRange(BuildComboListGoalInOut(CurrentCOMPDATAObjType, CurrentObjIndex).Split(New Char() {"|"c}))
                            Else
                                e.Cancel = True
                                GoTo SkipAll
                            End If
                        Case Else 'We are in differential goals and are selecting a junction tag, because differential are allowed with junctions only 
                            CurrentCOMPDATAObjType = COMPDATA.GetJctTypeFromName(GRD_Goals.TextMatrix(Me.FilledGoalRow, grdGoalColEnum.grdGoalColObjType))
                            StrCurrentObjParameterText = GRD_Goals.TextMatrix(Me.FilledGoalRow, grdGoalColEnum.grdGoalColObjParameter)
                            CurrentObjIndex = Optimization.GetGSCGoalIndexFromText(CurrentCOMPDATAObjType, StrCurrentObjParameterText) 'CurrentIndex contains now the GAMS index of the goal
                            'CurrentObjLocationIndex now contains the inout (0) and the outout (1) flag for the goal
                            If Optimization.GetGSCGoalInOutType(CurrentCOMPDATAObjType, CurrentObjIndex) Then
                                Me.CMB_GoalEditor.Items.AddRange(BuildComboListGoalInOut(CurrentCOMPDATAObjType, CurrentObjIndex).Split(New Char() {"|"c}))
                            Else
                                e.Cancel = True
                                GoTo SkipAll
                            End If
                    End Select

                ' Only group max/min goals take an operator. For every other object type the cell
                ' cannot be edited.
                Case grdGoalColEnum.grdGoalColOperator
                    Select Case GRD_Goals.TextMatrix(Me.FilledGoalRow, grdGoalColEnum.grdGoalColObjType)
                        Case Me.GroupMaxMinConstant
                            Me.CMB_GoalEditor.Items.Add(Me.GreaterConstant)
                            Me.CMB_GoalEditor.Items.Add(Me.LesserConstant)
                        Case Else
                            e.Cancel = True
                            GoTo SkipAll
                    End Select

                Case grdGoalColEnum.grdGoalColValue
                    ' revision 36
                    ' the value units depend of the type of goal obj parameter and the objType but not the specific jct
                    ' or group or pipe index
                    CurrentGSCGoalIndex = 1

                Case grdGoalColEnum.grdGoalColValueUnits
                    Select Case GRD_Goals.TextMatrix(Me.FilledGoalRow, grdGoalColEnum.grdGoalColObjType)
                        Case Me.GroupMaxMinConstant
                            'Retrieving the goal index from the text, getting the GSC index of group goal index
                            CurrentGSCGoalIndex = GetGroupSortedObjTypeFromName(GRD_Goals.TextMatrix(Me.FilledGoalRow, grdGoalColEnum.grdGoalColObj1Tag))

                            'Retrieving the goal index from the text, translating to goal index used by GSC
                            StrCurrentObjParameterText = GRD_Goals.TextMatrix(Me.FilledGoalRow, grdGoalColEnum.grdGoalColObjParameter)
                            ' The group type derived from Obj1Tag is passed here, not 0, so the
                            ' parameter index is looked up for that group type.
                            CurrentObjIndex = Optimization.GetGSCGoalIndexFromText(CurrentGSCGoalIndex, StrCurrentObjParameterText)

                            Me.CMB_GoalEditor.Items.AddRange(BuildComboListGoalUnits(COMPDATA.objtypesEnum.objtypeGroup, CurrentGSCGoalIndex, CurrentObjIndex, False).Split(New Char() {"|"c}))
                        Case Me.GroupSumConstant
                            CurrentGSCGoalIndex = -1
                            StrCurrentObjParameterText = GRD_Goals.TextMatrix(Me.FilledGoalRow, grdGoalColEnum.grdGoalColObjParameter)
                            CurrentObjIndex = Optimization.GetGSCGoalIndexFromText(CurrentGSCGoalIndex, StrCurrentObjParameterText)
                            'the similar type of objects, we can use then Group Units
                            Me.CMB_GoalEditor.Items.AddRange(BuildComboListGoalUnits(COMPDATA.objtypesEnum.objtypeGroup, CurrentGSCGoalIndex, CurrentObjIndex, False).Split(New Char() {"|"c}))
                        Case Me.PipeConstant
                            CurrentCOMPDATAObjType = 0
                            StrCurrentObjParameterText = GRD_Goals.TextMatrix(Me.FilledGoalRow, grdGoalColEnum.grdGoalColObjParameter)
                            CurrentObjIndex = Optimization.GetGSCGoalIndexFromText(CurrentCOMPDATAObjType, StrCurrentObjParameterText)
                            ' Pipe and junction units depend on whether the row is a differential
                            ' goal. Both group branches always pass False.
                            Me.CMB_GoalEditor.Items.AddRange(BuildComboListGoalUnits(COMPDATA.objtypesEnum.objtypePipe, CurrentCOMPDATAObjType, CurrentObjIndex, IsDifferentialGoal(Me.FilledGoalRow)).Split(New Char() {"|"c}))
                        Case Else 'We are in differential goals and we are selecting a junction tag, because differential are allowed with junctions only
                            CurrentCOMPDATAObjType = COMPDATA.GetJctTypeFromName(GRD_Goals.TextMatrix(Me.FilledGoalRow, grdGoalColEnum.grdGoalColObjType))
                            StrCurrentObjParameterText = GRD_Goals.TextMatrix(Me.FilledGoalRow, grdGoalColEnum.grdGoalColObjParameter)
                            CurrentObjIndex = Optimization.GetGSCGoalIndexFromText(CurrentCOMPDATAObjType, StrCurrentObjParameterText)
                            Me.CMB_GoalEditor.Items.AddRange(BuildComboListGoalUnits(COMPDATA.objtypesEnum.objtypeJct, CurrentCOMPDATAObjType, CurrentObjIndex, IsDifferentialGoal(Me.FilledGoalRow)).Split(New Char() {"|"c}))
                    End Select

                ' The transient table column offers only NullConstant.
                Case grdGoalColEnum.grdGoalColTransientTable
                    Me.CMB_GoalEditor.Items.Add(Me.NullConstant)

            End Select

            If CMB_GoalEditor.Items.Count > 0 Then

                'This code set the width of the DropDownList to the maximum size of the entries, ellipses will appear then, when the window borders are smaller
                Dim objGraphics As System.Drawing.Graphics = CMB_GoalEditor.CreateGraphics()
                'Don't ask me! Win32 frailties...
                CMB_GoalEditor.DropDownWidth = 1  'needed to get control width to be recalculated
                Dim ItemString As String

                Dim ItemStringLenght As Integer
                ' DropDownWidth was set to 1 just above, so this loop grows it to the widest
                ' measured item, and a wider list from a previously edited column never carries
                ' over. For example, items measuring 40, 95 and 60 pixels, with more items than
                ' MaxDropDownItems, give 95 plus the scroll bar width plus 5.
                For Each ItemString In CMB_GoalEditor.Items
                    ' MeasureString returns a Single, and CInt rounds it to the nearest whole
                    ' pixel.
                    ItemStringLenght = CInt(objGraphics.MeasureString(ItemString, Me.CMB_GoalEditor.Font).Width)
                    'Just watching the width is not enough. If the scroll bar is activated we must add it's width and also 5 pixels

                    ' The vertical scroll bar appears only when there are more items than
                    ' MaxDropDownItems, so only then is its width added, plus 5 pixels, to
                    ' keep the widest entry from being covered.
                    If CMB_GoalEditor.Items.Count > CMB_GoalEditor.MaxDropDownItems Then
                        ItemStringLenght += SystemInformation.VerticalScrollBarWidth + 5
                    End If
                    If CMB_GoalEditor.DropDownWidth < ItemStringLenght Then
                        CMB_GoalEditor.DropDownWidth = ItemStringLenght
                    End If
                Next
                objGraphics.Dispose()

            End If

        End If

SkipAll:
        ' Restores the cursor saved on entry, after the wait cursor was shown while the lists were
        ' built.
        Cursor.Current = OrigCursor

    End Sub

    ''' <summary>
    ''' Releasing the right mouse button hides the shared WORKMOD.globalToolTip.
    ''' </summary>
    Private Sub GRD_Goals_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles GRD_Goals.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Right Then
            WORKMOD.globalToolTip.Hide()
        End If
    End Sub

    ''' <summary>
    ''' Releasing the right mouse button hides the shared WORKMOD.globalToolTip.
    ''' </summary>
    Private Sub GRD_Variables_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles GRD_Variables.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Right Then
            WORKMOD.globalToolTip.Hide()
        End If
    End Sub

    Private Sub CMB_VariableEditor_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles CMB_VariableEditor.KeyDown
        ' Every key is marked as handled, so the control's own processing of key presses is
        ' suppressed.
        e.Handled = True
    End Sub

    Private Sub GRD_ScaleTable_KeyDownEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.KeyEditEventArgs) Handles GRD_ScaleTable.KeyDownEdit
        ' Focus moves to the button before the paste, so the cell being edited loses focus first.
        ' Only Ctrl alone matches, so Ctrl+Shift+V is not caught here.
        If e.Modifiers = Windows.Forms.Keys.Control And e.KeyCode = Windows.Forms.Keys.V Then
            Me.BTN_EditScaleGrid.Focus()
            JUNCTION.SpecWindowPasteMultipliers(Me.GRD_ScaleTable)
        End If
    End Sub

#End Region

#Region "Grid Events Handling"

    ''' <summary>
    ''' Each wheel event scrolls 5 rows whatever the size of Delta, for example TopRow 10 becomes 5
    ''' on a wheel up. It scrolls up only while TopRow is at least 1 and down only while BottomRow
    ''' is below the last row.
    ''' </summary>
    Private Sub GRD_Goals_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRD_Goals.MouseWheel
        With GRD_Goals
            If e.Delta > 0 And .TopRow >= 1 Then
                .TopRow -= 5
            ElseIf e.Delta < 0 And .BottomRow < .Rows - 1 Then
                .TopRow += 5
            End If
        End With
    End Sub

    ''' <summary>
    ''' Same 5-row wheel step and limits as the goals grid.
    ''' </summary>
    Private Sub GRD_ScaleTable_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRD_ScaleTable.MouseWheel
        With GRD_ScaleTable
            If e.Delta > 0 And .TopRow >= 1 Then
                .TopRow -= 5
            ElseIf e.Delta < 0 And .BottomRow < .Rows - 1 Then
                .TopRow += 5
            End If
        End With
    End Sub

    ''' <summary>
    ''' Same 5-row wheel step and limits as the goals grid.
    ''' </summary>
    Private Sub GRD_Variables_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRD_Variables.MouseWheel
        With GRD_Variables
            If e.Delta > 0 And .TopRow >= 1 Then
                .TopRow -= 5
            ElseIf e.Delta < 0 And .BottomRow < .Rows - 1 Then
                .TopRow += 5
            End If
        End With
    End Sub

#End Region

#Region "Constants used in the Goals Grid"

    ''' <summary>
    ''' These values are column indices used with TextMatrix and ColumnCollection, so reordering
    ''' them changes which column each Select Case branch serves. grdGoalColMax is set explicitly to
    ''' the last index, 13, and must be raised by hand if a column is added.
    ''' </summary>
    Private Enum grdGoalColEnum
        grdGoalColFixed = 0
        grdGoalColApply
        grdGoalColGoalType
        grdGoalColObjType
        grdGoalColObjParameter
        grdGoalColOperator
        grdGoalColValue
        grdGoalColValueUnits
        grdGoalColObj1Tag
        grdGoalColObj1Location
        grdGoalColObj2Tag
        grdGoalColObj2Location
        grdGoalColTransientTable
        grdGoalColWeightingFactors
        grdGoalColMax = 13
    End Enum

#End Region

#Region "Constants used in the Variables Grid"

    ''' <summary>
    ''' These are column indices of the variables grid. grdVarColMax is set explicitly to the last
    ''' index, 8, and must be raised by hand if a column is added.
    ''' </summary>
    Private Enum grdVarColEnum
        grdVarColFixed = 0
        grdVarColApply
        grdVarColObjType
        grdVarColObjSpecificType
        grdVarColObjTag
        grdVarColObjParameter
        grdVarColObjLinkTag
        grdVarColObjLowerBound
        grdVarColObjUpperBound
        grdVarColMax = 8
    End Enum

#End Region

End Class
