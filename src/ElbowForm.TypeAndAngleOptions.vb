Option Compare Text

#Region " Imports "

Imports AFTCollections
Imports DevExpress.XtraEditors
Imports DevExpress.XtraTab
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraBars
Imports CodeBase.COMPDATA
Imports CodeBase.GLOBALS
Imports CodeBase.FORMLIBRARY
Imports CodeBase.WORKMOD

#End Region

Partial Friend Class ElbowForm
    Inherits System.Windows.Forms.Form

#Region "Elbow Events"

    ''' <summary>
    ''' Validates a cell edit in the loss-multiplier grid. An empty edit is accepted without any
    ''' check. A non-empty edit must parse as a Single, and for columns 1 to 5 it must also pass the
    ''' magnitude check for that column. Any failure cancels the edit.
    ''' </summary>
    Private Sub GRD_LossMultiplier_ValidateEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_LossMultiplier.ValidateEdit
        '==============================================================================================================================
        'Name:		GRD_LossMultiplier_ValidateEdit()
        'Inputs:        Sender -
        '               e -
        'Outputs:       None 
        'Calls:         None 
        'Called by:     Self 
        'Purpose:	To check that a value is entered in the corresponding pipe parameter objects before
        '               trying to convert the value entered. Also, it is used to check the range of the
        '               values entered into the grid are within the values used in units and magnitude checking. 
        '==============================================================================================================================

        'Check that a value is entered in the grid cell before trying to convert/use CStr.
        'Determine if the focus is in a corresponding diameter cell for the pipe
        '   Check that a constraint that is less than zero does not exist
        '   Check that the factor of safety is equal or greater than 1
        'Check that value entered is a real number.

        Dim myValue As String
        Dim realValue As Single
        Dim TempBoolean As Boolean

        With GRD_LossMultiplier
            If Not String.IsNullOrEmpty(.EditText) Then
                ' Single.TryParse uses the current culture, so the decimal separator accepted
                ' depends on the user's regional settings.
                If Not Single.TryParse(.EditText, realValue) Then 'Test to see that value is numeric.
                    myValue = "Only real numbers are allowed. Please enter a new value."
                    ShowMessage(myValue, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                    'Type mismatch.
                    eventArgs.Cancel = True
                    Exit Sub
                Else
                    ' TempBoolean must start False for each edit, because only a True value
                    ' returned by the magnitude check cancels the edit.
                    TempBoolean = False
                    ' CheckParameterMagnitude works on a text box, so the edit text is copied into
                    ' TXT_Check to give it something to read.
                    TXT_Check.Text = .EditText
                    ' Any column other than 1 to 5 only has to parse as a number and gets no
                    ' magnitude check.
                    Select Case eventArgs.Col
                        Case 1 'Diameter
                            CheckParameterMagnitude(TXT_Check, "Diameter", 0.0!, magnitudeValueTypeEnum.magnitudeValueIsGreaterThan, 0.0!, magnitudeValueTypeEnum.magnitudeValueIsAnything, TempBoolean, False)
                        ' Columns 2 and 4 are both checked as "Multiplier" with the same strictly
                        ' positive rule.
                        Case 2, 4 'Multiplier
                            CheckParameterMagnitude(TXT_Check, "Multiplier", 0.0!, magnitudeValueTypeEnum.magnitudeValueIsGreaterThan, 0.0!, magnitudeValueTypeEnum.magnitudeValueIsAnything, TempBoolean, False)
                        Case 3 'diameter Ratio
                            ' For columns 3 and 5 the parameter name passed is the header text in
                            ' row 0. Changing those header captions changes the name passed to the
                            ' magnitude check.
                            CheckParameterMagnitude(TXT_Check, .TextMatrix(0, 3), 0.0!, magnitudeValueTypeEnum.magnitudeValueIsGreaterThan, 0.0!, magnitudeValueTypeEnum.magnitudeValueIsAnything, TempBoolean, False)
                        Case 5 'Area Ratio
                            ' Column 5 is the only column that accepts zero (greater than or
                            ' equal). Columns 1 to 4 require a value strictly greater than zero.
                            CheckParameterMagnitude(TXT_Check, .TextMatrix(0, 5), 0.0!, magnitudeValueTypeEnum.magnitudeValueIsGreaterThanOrEqual, 0.0!, magnitudeValueTypeEnum.magnitudeValueIsAnything, TempBoolean, False)
                    End Select

                    ' A True value here means the magnitude check rejected the value, so the edit
                    ' is cancelled.
                    If TempBoolean Then
                        eventArgs.Cancel = True
                        Exit Sub
                    End If
                End If
            End If

            ' This point is reached for empty input and for values that passed every check, so
            ' both are accepted.
            eventArgs.Cancel = False
        End With

    End Sub

    Private Sub BTN_GetNominalID_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_GetNominalID.Click
        '==============================================================================================================================
        'Name:		BTN_GetNominalID_Click()
        'Inputs:        Sender - Object(s) that cause the event
        '               e - Information passed to MEH on an event
        'Outputs:       None
        'Calls:         None 
        'Called by:     Self
        'Purpose:	To get the nominal diameter for the elbow.
        '==============================================================================================================================

        GetNominalID(Me)

    End Sub

    Private Sub BTN_ScaleMultiplier_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ScaleMultiplier.Click
        '==============================================================================================================================
        'Name:		BTN_ScaleMultiplier_Click()
        'Inputs:        Sender - Object(s) that cause the event
        '               e - Information passed to MEH on an event
        'Outputs:       None
        'Calls:         SpecWindowMultiplierScale() 
        'Called by:     Self 
        'Purpose:	To scale the loss multipliers of the elbow spec window. 
        '==============================================================================================================================

        SpecWindowMultiplierScale(GRD_LossMultiplier, "diameter", 2, 3)

    End Sub

    Private Sub BTN_SelectConstraint_All_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_SelectConstraint_All.Click
        '==============================================================================================================================
        'Name:		BTN_SelectConstraint_All_Click()
        'Inputs:        Sender - Object(s) that cause the event
        '               e - Information passed to MEH on an event
        'Outputs:       None 
        'Calls:         None  
        'Called by:     Self  
        'Purpose:	To select all items of the constraint list.
        '==============================================================================================================================

        ListSelect(-1, LST_Constraints, True)
        ' ListSelect must run first so that SelectedItems.Count passes the new selection count.
        ' The argument pairs match those used by the cost option handlers.
        If OPT_IncludeCost_DoNotInclude.Checked = True Then
            CheckOptimizationOnTab(TAB_Sizing, -1, 0, LST_Constraints.SelectedItems.Count)
        ElseIf OPT_IncludeCost_CostReportOnly.Checked = True Then
            CheckOptimizationOnTab(TAB_Sizing, 0, 1, LST_Constraints.SelectedItems.Count)
        ElseIf OPT_IncludeCost_All.Checked = True Then
            CheckOptimizationOnTab(TAB_Sizing, 1, 2, LST_Constraints.SelectedItems.Count)
        End If

    End Sub

    Private Sub BTN_SelectConstraint_Invert_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_SelectConstraint_Invert.Click
        '==============================================================================================================================
        'Name:		BTN_SelectConstraint_Invert_Click()
        'Inputs:        Sender - Object(s) that cause the event
        '               e - Information passed to MEH on an event
        'Outputs:       None 
        'Calls:         None  
        'Called by:     Self  
        'Purpose:	To invert the constaint list selection.
        '==============================================================================================================================

        ListSelect(1, LST_Constraints, True)
        ' This comes after the inversion so the count reflects the inverted selection.
        If OPT_IncludeCost_DoNotInclude.Checked = True Then
            CheckOptimizationOnTab(TAB_Sizing, -1, 0, LST_Constraints.SelectedItems.Count)
        ElseIf OPT_IncludeCost_CostReportOnly.Checked = True Then
            CheckOptimizationOnTab(TAB_Sizing, 0, 1, LST_Constraints.SelectedItems.Count)
        ElseIf OPT_IncludeCost_All.Checked = True Then
            CheckOptimizationOnTab(TAB_Sizing, 1, 2, LST_Constraints.SelectedItems.Count)
        End If

    End Sub

    Private Sub BTN_SelectConstraint_None_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_SelectConstraint_None.Click
        '==============================================================================================================================
        'Name:		BTN_SelectConstraint_None_Click()
        'Inputs:        Sender - Object(s) that cause the event
        '               e - Information passed to MEH on an event
        'Outputs:       None 
        'Calls:         None   
        'Called by:     Self   
        'Purpose:	To select none from the constraint list.
        '==============================================================================================================================

        ListSelect(0, LST_Constraints, True)
        ' After selecting none the count passed is zero, assuming ListSelect(0, …) clears every
        ' item.
        If OPT_IncludeCost_DoNotInclude.Checked = True Then
            CheckOptimizationOnTab(TAB_Sizing, -1, 0, LST_Constraints.SelectedItems.Count)
        ElseIf OPT_IncludeCost_CostReportOnly.Checked = True Then
            CheckOptimizationOnTab(TAB_Sizing, 0, 1, LST_Constraints.SelectedItems.Count)
        ElseIf OPT_IncludeCost_All.Checked = True Then
            CheckOptimizationOnTab(TAB_Sizing, 1, 2, LST_Constraints.SelectedItems.Count)
        End If

    End Sub

    Private Sub LBL_ConnectedPipe_Downstream_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LBL_ConnectedPipe_Downstream.DoubleClick
        '==============================================================================================================================
        'Name:		LBL_ConnectedPipe_Downstream_DoubleClick()
        'Inputs:        Sender - Object(s) that cause the event
        '               e - Information passed to MEH on an event
        'Outputs:       None 
        'Calls:         PipeIndexFromTag() 
        'Called by:     Self 
        'Purpose:	To jump to the elbow downstream pipe due to a double click.
        '==============================================================================================================================

        If Me.LBL_ConnectedPipe_Downstream.Text = "None" Then Exit Sub

        ' The label shows the pipe tag, not its position in the pipe list. PipeIndexFromTag
        ' converts the tag to the index that JumpToPipeIndex expects, and JumpToPipeIndex must be
        ' set before the jump handler runs.
        JumpToPipeIndex = PipeIndexFromTag(CInteger(Me.LBL_ConnectedPipe_Downstream.Text, False))
        ' The jump button's handler is called directly with BTN_Jump as sender, so a double-click
        ' follows the same path as pressing Jump.
        Me.BTN_Jump_Click(Me.BTN_Jump, New System.EventArgs())

    End Sub

    Private Sub LBL_ConnectedPipe_Upstream_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LBL_ConnectedPipe_Upstream.DoubleClick
        '==============================================================================================================================
        'Name:		LBL_ConnectedPipe_Upstream_DoubleClick()
        'Inputs:        Sender - Object(s) that cause the event
        '               e - Information passed to MEH on an event
        'Outputs:       None 
        'Calls:         PipeIndexFromTag() 
        'Called by:     Self 
        'Purpose:	To jump to the elbow upstream pipe due to a double click.
        '==============================================================================================================================

        If Me.LBL_ConnectedPipe_Upstream.Text = "None" Then Exit Sub

        ' The label holds a pipe tag, which is converted to the list index before the jump. The
        ' "None" check above keeps that text from reaching CInteger.
        JumpToPipeIndex = PipeIndexFromTag(CInteger(Me.LBL_ConnectedPipe_Upstream.Text, False))
        Me.BTN_Jump_Click(Me.BTN_Jump, New System.EventArgs())

    End Sub

    ''' <summary>
    ''' Neither angle handler tests Checked, so each one also runs when its option is being cleared.
    ''' </summary>
    Private Sub OPT_Angle_90_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Angle_90.CheckedChanged
        '==============================================================================================================================
        '  Name:            OPT_Angle_90_CheckedChanged()
        '  Inputs:          .Checked - Whether OPT_Angle_90 is checked.
        '  Outputs:         LBL_Angle.Enabled - Controls whether LBL_Angle is enabled.
        '                   LBL_Degree.Enabled - Controls whether LBL_Degree is enabled.
        '                   TXT_Angle.Text - Controls TXT_Angle.Text
        '                   TXT_Angle.Enabled - Textbox reflects whether OPT_Angle_Non90 is selected.
        '                   TXT_Angle.BackColor - Textbox colorization reflects whether OPT_Angle_Non90 is selected.
        '  Calls:           ChkCustomVal
        '                   EnableTextBox
        '                   ChangeGraphic
        '  Purpose:         The user selects whether they are inputting a 90 degree angle or not.  Here we disable the
        '                   other non-90 degree data input options and then the graphic for the user construction is changed.
        '==============================================================================================================================

        If LoadFlag = False Then Call ChkCustomVal(CMB_CustomList)
        ' The angle label and text box are disabled and the angle cleared, because a 90 degree
        ' elbow takes no angle entry.
        LBL_Angle.Enabled = False
        LBL_Degree.Enabled = False
        TXT_Angle.Text = ""
        Call EnableTextBox(TXT_Angle, False, False, False)

        Call ChangeGraphic()

    End Sub

    Private Sub OPT_Angle_Non90_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Angle_Non90.CheckedChanged
        '==============================================================================================================================
        '  Name:            OPT_Angle_Non90_CheckedChanged()
        '  Inputs:          .Checked - Whether OPT_Angle_Non90 is checked.
        '  Outputs:         LBL_Angle.Enabled - Controls whether LBL_Angle is enabled.
        '                   LBL_Degree.Enabled - Controls whether LBL_Degree is enabled.
        '                   TXT_Angle.Text - Controls TXT_Angle.Text
        '                   TXT_Angle.Enabled - Textbox reflects whether OPT_Angle_Non90 is selected.
        '                   TXT_Angle.BackColor - Textbox colorization reflects whether OPT_Angle_Non90 is selected.
        '  Calls:           ChkCustomVal
        '                   EnableTextBox
        '                   UpdateLossValue
        '                   ChangeGraphic
        '  Purpose:         The user selects whether their elbow is of a 90 degree angle or some other angle.  When
        '                   inputting a non-90 degree angle, the user can change at will whether they want to use the
        '                   values as given in the spreadsheet (45 degree) or put in their own angle.
        '==============================================================================================================================

        If LoadFlag = False Then Call ChkCustomVal(CMB_CustomList)
        If OPT_Type_Standard.Checked = True Then
            LBL_Angle.Enabled = True
            LBL_Degree.Enabled = True
            ' With the standard type and a non-90 angle, the angle is fixed at 45 and the text box
            ' stays disabled so it cannot be typed over.
            TXT_Angle.Text = "45"
            Call EnableTextBox(TXT_Angle, False, False, False)
            ' The loss value is recomputed only when the upstream pipe label has text.
            If EmptyString(LBL_ConnectedPipe_Upstream.Text) = False Then
                Call UpdateLossValue()
            End If
        Else
            LBL_Angle.Enabled = True
            LBL_Degree.Enabled = True
            TXT_Angle.Enabled = True
            ' For any type other than standard, the angle text box is enabled so the user can type
            ' the angle.
            Call EnableTextBox(TXT_Angle, True, False, False)
        End If
        Call ChangeGraphic()

    End Sub

    'Trigger forces the grid to color scheme by calling HilightData() in such a way that the 'calling' grid is colored for
    'data entry. (The header field boxes are NOT colored but preserve their color until mouseclick reveals what is active.

    Private Sub OPT_Type_Mitre_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Type_Mitre.CheckedChanged
        '==============================================================================================================================
        '  Name:            OPT_Type_Mitre_CheckedChanged()
        '  Inputs:          .Checked - Whether OPT_Type_Mitre is checked.
        '                   .Enabled - Whether OPT_Type_Mitre is enabled.
        '  Outputs:         TXT_Angle.Enabled - Whether TXT_Angle is enabled.
        '                   TXT_Angle.BackColor - TXT_Angle.Color reflects enabled status.
        '                   LBL_R_D.Enabled - Whether LBL_R_D is enabled.
        '                   TXT_R_D.Text - Textbox text reflects enabled status.
        '                   TXT_R_D.Enabled - Textbox text enabled status.
        '                   TXT_R_D.Color - Textbox color reflects enabled status.
        '                   LBL_R_D.Visible - Whether LBL_R_D is visible.
        '                   TXT_R_D.Visible - Whether TXT_R_D is visible.
        '                   LBL_Loss.Top - Label location.
        '                   LBL_Loss.Left - Label location.
        '                   TXT_Loss.Top - Textbox location.
        '                   TXT_Loss.Left - Textbox location.
        '                   TAB_Curve.Visible - Whether TAB_Curve is visible.
        '                   LBL_Loss2.Visible - Whether LBL_Loss2 is visible.
        '                   TXT_Loss2.Visible - Whether TXT_Loss2 is visible.
        '                   LBL_Loss3.Visible - Whether LBL_Loss3 is visible.
        '                   TXT_Loss3.Visible - Whether TXT_Loss3 is visible.
        '                   LBL_Loss.Text - Label text.
        '                   LBL_Loss.Width - Label size.
        '                   LBL_Loss2.Width - Label size.
        '                   CMB_AltLossSelections.Enabled - Whether CMB_AltLossSelections is enabled.
        '                   FRM_Angle.Enabled - Whether FRM_Angle is enabled.
        '                   LBL_EquivLength_Note.visible - Whether LBL_EquivLength_Note is visible.
        '  Calls:           ChkCustomVal
        '                   EnableTextBox
        '                   UpdateLossValue
        '                   ChangeGraphic
        '                   ToggleHighlightTwice
        '  Purpose:         Mitre option - the user must input both the angle and the loss value.  From these values,
        '                   a correlated table with values to the angle of the mitre bend is shown.  Also provided is
        '                   a graphic of angle.
        '==============================================================================================================================

        If EXE_Mode Then
            ' Only when EXE_Mode is set does a failing step in this handler get skipped, with the
            ' remaining layout steps still running. Otherwise the error is raised to the caller.
            On Error Resume Next
        End If

        ' CheckedChanged fires both when this option is checked and when it is cleared. All the
        ' work is done only on the checked side, so clearing it leaves the layout to the handler
        ' of the newly checked type.
        If OPT_Type_Mitre.Checked = True Then
            If LoadFlag = False Then Call ChkCustomVal(CMB_CustomList)
            CMB_AltLossSelections.AFTList.Clear()
            If OPT_Angle_Non90.Checked = True Then
                Call EnableTextBox(TXT_Angle, True, False, False)
            End If
            ' The Enabled test decides between laying out the Mitre controls and falling back to
            ' the user-defined type.
            If OPT_Type_Mitre.Enabled = True Then
                ' Mitre takes no R/D entry, so the R/D box stays visible but cleared and disabled.
                LBL_R_D.Enabled = False
                TXT_R_D.Text = ""
                TXT_R_D.Enabled = False
                LBL_R_D.Visible = True
                TXT_R_D.Visible = True
                ' These four positions are the standard layout for the single K box. Equivalent
                ' Length moves the same controls into the R/D row, so every K-based type must
                ' restore them.
                LBL_Loss.Top = 336
                LBL_Loss.Left = 215
                TXT_Loss.Top = 332
                TXT_Loss.Left = 236
                ' The curve tab is hidden only when automated sizing is in use. Otherwise its
                ' visibility is left as it was.
                If IsAutomatedSizingUsedAny() Then
                    TAB_Curve.Visible = False
                End If
                LBL_EquivLengthTable_Units.Visible = False
                LBL_EquivLengthModified_Units.Visible = False
                LBL_Loss2.Visible = False
                TXT_Loss2.Visible = False
                LBL_Loss3.Visible = False
                TXT_Loss3.Visible = False
                LBL_Loss.Text = "&K:"
                ' The widths are reset to 23 because Equivalent Length widens both loss labels by
                ' 125 each time it is chosen.
                LBL_Loss.Width = 23
                LBL_Loss2.Width = 23
                CMB_AltLossSelections.Enabled = False
                FRM_Angle.Enabled = True
                ' The loss value is recomputed after the layout is reset, so it is based on the
                ' cleared R/D and the current angle.
                Call UpdateLossValue()
                If TXT_R_D.Visible = True And TXT_R_D.Enabled = True Then
                    TXT_R_D.Focus()
                End If
                LBL_EquivLength_Note.Visible = False
                Call ChangeGraphic()
                Call ToggleHighlightTwice()
            Else
                ' When Mitre is checked but disabled, the selection is moved to the user-defined
                ' type. That fires OPT_Type_User_CheckedChanged, which then lays out the form
                ' instead of this handler.
                OPT_Type_User.Checked = True
            End If
        End If

    End Sub

    Private Sub OPT_Type_Smooth_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Type_Smooth.CheckedChanged
        '==============================================================================================================================
        '  Name:            OPT_Type_Smooth_CheckedChanged()
        '  Inputs:          .Checked - Whether OPT_Type_Smooth is checked.
        '                   .Enabled - Whether OPT_Type_Smooth is enabled.
        '  Outputs:         TXT_Angle.Enabled - Whether TXT_Angle is enabled.
        '                   TXT_Angle.BackColor - TXT_Angle.Color reflects enabled status.
        '                   TXT_Loss.Text - Textbox text.
        '                   LBL_R_D.Enabled - Whether LBL_R_D is enabled.
        '                   TXT_R_D.Enabled - Whether TXT_R_D is enabled.
        '                   LBL_R_D.Visible - Whether LBL_R_D is visible.
        '                   TXT_R_D.Visible - Whether TXT_R_D is visible.
        '                   LBL_Loss.Top - Label location.
        '                   LBL_Loss.left - Label location.
        '                   TXT_Loss.Top - Textbox location.
        '                   TXT_Loss.Left - Textbox location.
        '                   TAB_Curve.Visible - Whether TAB_Curve is visible.
        '                   LBL_Loss2.Visible - Whether LBL_Loss2 is visible.
        '                   TXT_Loss2.Visible - Whether TXT_Loss2 is visible.
        '                   LBL_Loss3.Visible - Whether LBL_Loss3 is visible.
        '                   TXT_Loss3.Visible - Whether TXT_Loss3 is visible.
        '                   LBL_Loss.Text - Label text.
        '                   LBL_Loss.Width - Label width.
        '                   LBL_Loss2.Width - Label width.
        '                   CMB_AltLossSelections.Enabled - Whether CMB_AltLossSelections is enabled.
        '                   FRM_Angle.Enabled - Whether FRM_Angle is enabled.
        '                   LBL_EquivLength_Note.visible - Whether LBL_EquivLength_Note is visible.
        '  Calls:           ChkCustomVal
        '                   EnableTextBox
        '                   ChangeGraphic
        '                   ToggleHighlightTwice
        '  Purpose:         Smooth option - the user must input the radius from the center of the pipe to the center of the
        '                   arc's radius measured as a fraction of the pipe diameter.  From this value, a correlated table
        '                   to the angle of the smooth bend is shown.  Also provided is a graphic.
        '==============================================================================================================================

        If EXE_Mode Then
            On Error Resume Next
        End If

        If OPT_Type_Smooth.Checked = True Then
            If LoadFlag = False Then Call ChkCustomVal(CMB_CustomList)
            ' The alternate loss list is cleared because only 3-K and Equivalent Length use it,
            ' and both of those refill it.
            CMB_AltLossSelections.AFTList.Clear()
            If OPT_Angle_Non90.Checked = True Then
                Call EnableTextBox(TXT_Angle, True, False, False)
            End If
            If OPT_Type_Smooth.Enabled = True Then
                ' Smooth clears the loss box and does not call UpdateLossValue, unlike Mitre and
                ' Standard.
                TXT_Loss.Text = ""
                LBL_R_D.Enabled = True
                ' Smooth is the only K-based type that enables the R/D entry.
                TXT_R_D.Enabled = True
                LBL_R_D.Visible = True
                TXT_R_D.Visible = True
                LBL_Loss.Top = 336
                LBL_Loss.Left = 215
                TXT_Loss.Top = 332
                TXT_Loss.Left = 236
                If IsAutomatedSizingUsedAny() Then
                    TAB_Curve.Visible = False
                End If
                LBL_EquivLengthTable_Units.Visible = False
                LBL_EquivLengthModified_Units.Visible = False
                LBL_Loss2.Visible = False
                TXT_Loss2.Visible = False
                LBL_Loss3.Visible = False
                TXT_Loss3.Visible = False
                LBL_Loss.Text = "&K:"
                LBL_Loss.Width = 23
                LBL_Loss2.Width = 23
                CMB_AltLossSelections.Enabled = False
                FRM_Angle.Enabled = True
                ' Since Smooth enables R/D above, this moves focus to the R/D box.
                If TXT_R_D.Visible = True And TXT_R_D.Enabled = True Then
                    TXT_R_D.Focus()
                End If
                LBL_EquivLength_Note.Visible = False
                Call ChangeGraphic()
                Call ToggleHighlightTwice()
            Else
                OPT_Type_User.Checked = True
            End If
        End If

    End Sub

    Private Sub OPT_Type_Standard_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Type_Standard.CheckedChanged
        '==============================================================================================================================
        '  Name:            OPT_Type_Standard_CheckedChanged()
        '  Inputs:          .Checked - Whether OPT_Type_Standard is checked.
        '                   .Enabled - Whether OPT_Type_Standard is enabled.
        '  Outputs:         TXT_Angle.Enabled - Whether TXT_Angle is enabled.
        '                   TXT_Angle.BackColor - TXT_Angle.Color reflects enabled status.
        '                   LBL_R_D.Enabled - Whether LBL_R_D is enabled.
        '                   LBL_R_D.Visible - Whether LBL_R_D is visible.
        '                   TXT_R_D.Text - Textbox text.
        '                   TXT_R_D.Enabled - Whether TXT_R_D is enabled.
        '                   TXT_R_D.Visible - Whether TXT_R_D is visible.
        '                   TXT_R_D.Color - Textbox color.
        '                   TXT_Loss.Text - Loss textbox text.
        '                   LBL_Loss.Top - Loss label location.
        '                   LBL_Loss.Left - Loss label location.
        '                   TXT_Loss.Top - Textbox location.
        '                   TXT_Loss.Left - Textbox location.
        '                   TXT_Angle.Text - Textbox text.
        '                   TXT_Angle.Enabled - Whether TXT_Angle is enabled.
        '                   TXT_Angle.BackColor - TXT_Angle.Color reflects enabled status.
        '                   TAB_Curve.Visible - Whether TAB_Curve is visible.
        '                   LBL_Loss2.Visible - Whether LBL_Loss2 is visible.
        '                   TXT_Loss2.Visible - Whether TXT_Loss2 is visible.
        '                   LBL_Loss3.Visible - Whether LBL_Loss3 is visible.
        '                   TXT_Loss3.Visible - Whether TXT_Loss3 is visible.
        '                   LBL_Loss.Text - Label text.
        '                   LBL_Loss.Width - Label size.
        '                   LBL_Loss2.Width - Label size.
        '                   CMB_AltLossSelections.Enabled - Whether CMB_AltLossSelections is enabled.
        '                   FRM_Angle.Enabled - Whether FRM_Angle is enabled.
        '                   LBL_EquivLength_Note.visible - Whether LBL_EquivLength_Note is visible.
        '  Calls:           ChkCustomVal
        '                   EnableTextBox
        '                   UpdateLossValue
        '                   ChangeGraphic
        '                   ToggleHighlightTwice
        '  Purpose:         Standard option - Standard option - user chooses from a range of angles and corresponding angles from
        '                   a dropdown selection.  Correlated are loss values.  The loss value may not be manually typed in.  There
        '                   is also a corresponding graphic showing what the set of pipes may look like.  Choosing the standard option
        '                   also allows the user to input a non-90 degree angle, in addition to the standard options.  This, however,
        '                   is the one table which permits the user to revert back to the value graphically shown in the spreadsheet.
        '==============================================================================================================================

        If EXE_Mode Then
            On Error Resume Next
        End If

        If OPT_Type_Standard.Checked = True Then
            If LoadFlag = False Then Call ChkCustomVal(CMB_CustomList)
            CMB_AltLossSelections.AFTList.Clear()
            ' The angle box is first enabled for a non-90 angle. For the standard type it is
            ' disabled again further down, with the angle fixed at 45.
            If OPT_Angle_Non90.Checked = True Then
                Call EnableTextBox(TXT_Angle, True, False, False)
            End If
            If OPT_Type_Standard.Enabled = True Then
                LBL_R_D.Enabled = False
                TXT_R_D.Text = ""
                TXT_R_D.Enabled = False
                LBL_R_D.Visible = True
                TXT_R_D.Visible = True
                LBL_Loss.Top = 336
                LBL_Loss.Left = 215
                TXT_Loss.Top = 332
                TXT_Loss.Left = 236
                If OPT_Angle_Non90.Checked = True Then
                    ' This repeats the rule in OPT_Angle_Non90_CheckedChanged: a standard elbow
                    ' with a non-90 angle always uses 45 with the box locked. The 90 degree case
                    ' leaves the angle blank.
                    TXT_Angle.Text = "45"
                    Call EnableTextBox(TXT_Angle, False, False, False)
                Else
                    TXT_Angle.Text = ""
                End If
                If IsAutomatedSizingUsedAny() Then
                    TAB_Curve.Visible = False
                End If
                LBL_EquivLengthTable_Units.Visible = False
                LBL_EquivLengthModified_Units.Visible = False
                LBL_Loss2.Visible = False
                TXT_Loss2.Visible = False
                LBL_Loss3.Visible = False
                TXT_Loss3.Visible = False
                LBL_Loss.Text = "&K:"
                LBL_Loss.Width = 23
                LBL_Loss2.Width = 23
                CMB_AltLossSelections.Enabled = False
                FRM_Angle.Enabled = True
                LBL_EquivLength_Note.Visible = False
                ' The loss value is recomputed only after the angle text has been set above,
                ' because the 45 or blank angle must be in place first.
                Call UpdateLossValue()
                Call ChangeGraphic()
                Call ToggleHighlightTwice()
            Else
                OPT_Type_User.Checked = True
            End If
        End If

    End Sub

    Private Sub OPT_Type_User_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Type_User.CheckedChanged
        '==============================================================================================================================
        '  Name:            OPT_Type_User_CheckedChanged()
        '  Inputs:          .Checked - Whether OPT_Type_User is checked.
        '                   .Enabled - Whether OPT_Type_User is enabled.
        '  Outputs:         TXT_Loss.Text - Textbox text.
        '                   TXT_R_D.Enabled - Whether TXT_R_D is enabled.
        '                   TXT_R_D.Text - Textbox text.
        '                   TXT_R_D.Visible - Whether TXT_R_D is visible.
        '                   LBL_R_D.Visible - Whether LBL_R_D is visible.
        '                   LBL_Loss.Top - Label location.
        '                   LBL_Loss.Left - Label location.
        '                   TXT_Loss.Top - Textbox location.
        '                   TXT_Loss.Left - Textbox location.
        '                   LBL_Loss2.Visible - Whether LBL_Loss2 is visible.
        '                   TXT_Loss2.Visible - Whether TXT_Loss2 is visible.
        '                   LBL_Loss3.Visible - Whether LBL_Loss3 is visible.
        '                   TXT_Loss3.Visible - Whether TXT_Loss3 is visible.
        '                   LBL_Loss.Text - Label text.
        '                   LBL_Loss.Width - Label size.
        '                   LBL_Loss2.Width - Label size.
        '                   CMB_AltLossSelections.Enabled - Whether CMB_AltLossSelections is enabled.
        '                   FRM_Angle.Enabled - Whether FRM_Angle is enabled.
        '                   LBL_EquivLength_Note.visible - Whether LBL_EquivLength_Note is visible.
        '  Calls:           ChkCustomVal
        '                   EnableTextBox
        '                   SpecWindowLoadMultiplierHeaders
        '                   ChangeGraphic
        '                   ToggleHighlightTwice
        '  Purpose:         User defined option - This option is the default option in DARBY.  The user types in the correlated
        '                   loss coefficient into the textbox.  A graphic exists for reference.
        '==============================================================================================================================

        If EXE_Mode Then
            On Error Resume Next
        End If

        ' This handler has no Enabled test and no fallback branch. The Mitre, Smooth and Standard
        ' handlers fall back to this option when they are disabled, so adding a fallback here
        ' could make those handlers trigger each other in a loop.
        If OPT_Type_User.Checked = True Then
            If LoadFlag = False Then Call ChkCustomVal(CMB_CustomList)
            ' A user-defined K is typed in, so any loss value left from another type is cleared.
            TXT_Loss.Text = ""
            CMB_AltLossSelections.AFTList.Clear()
            If OPT_Angle_Non90.Checked = True Then
                Call EnableTextBox(TXT_Angle, True, False, False)
            End If
            LBL_R_D.Enabled = False
            TXT_R_D.Text = ""
            TXT_R_D.Enabled = False
            LBL_R_D.Visible = True
            TXT_R_D.Visible = True
            LBL_Loss.Top = 336
            LBL_Loss.Left = 215
            TXT_Loss.Top = 332
            TXT_Loss.Left = 236
            ' The grid headers are reloaded for K before the grid is enabled and its column widths
            ' are set below.
            Call SpecWindowLoadMultiplierHeaders(Me, True, "K", True, False, False, 0)
            ' This is the only type that shows the curve tab when automated sizing is in use. All
            ' the other K-based types hide it in that case.
            If IsAutomatedSizingUsedAny() Then
                TAB_Curve.Visible = True
                GRD_LossMultiplier.Enabled = True
                GRD_LossMultiplier.Editable = True
                ' Columns 1 and 2 are set to 75 and column 3 to 30. These widths apply only when
                ' the curve tab is shown.
                GRD_LossMultiplier.ColWidth(1) = 75
                GRD_LossMultiplier.ColWidth(2) = 75
                GRD_LossMultiplier.ColWidth(3) = 30
            End If
            LBL_EquivLengthTable_Units.Visible = False
            LBL_EquivLengthModified_Units.Visible = False
            LBL_Loss2.Visible = False
            TXT_Loss2.Visible = False
            LBL_Loss3.Visible = False
            TXT_Loss3.Visible = False
            LBL_Loss.Text = "&K:"
            LBL_Loss.Width = 23
            LBL_Loss2.Width = 23
            CMB_AltLossSelections.Enabled = False
            FRM_Angle.Enabled = True
            ' Focus goes to the loss box, where the user types the coefficient.
            If TXT_Loss.Visible = True And TXT_Loss.Enabled = True Then
                TXT_Loss.Focus()
            End If
            LBL_EquivLength_Note.Visible = False
            Call ChangeGraphic()
            Call ToggleHighlightTwice()
        End If

    End Sub

    Private Sub OPT_Type_3K_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Type_3K.CheckedChanged
        '==============================================================================================================================
        '  Name:            OPT_Type_3K_CheckedChanged()
        '  Inputs:          .Checked - Whether OPT_Type_3K is checked.
        '                   .Enabled - Whether OPT_Type_3K is enabled.
        '  Outputs:         LBL_R_D.Enabled - Whether LBL_R_D is enabled.
        '                   TXT_R_D.Text - Textbox text.
        '                   TXT_R_D.Enabled - Whether TXT_R_D is enabled.
        '                   LBL_R_D.Visible - Whether LBL_R_D is visible.
        '                   TXT_R_D.Visible - Whether TXT_R_D is visible.
        '                   LBL_Loss.Top - Label location.
        '                   LBL_Loss.Left - Label location.
        '                   TXT_Loss.Top - Textbox location.
        '                   TXT_Loss.Left - Textbox location.
        '                   TXT_Loss.Text - Textbox text.
        '                   LBL_Loss2.Visible - Whether LBL_Loss2 is visible.
        '                   TXT_Loss2.Visible - Whether TXT_Loss2 is visible.
        '                   LBL_Loss3.Visible - Whether LBL_Loss3 is visible.
        '                   TXT_Loss3.Visible - Whether TXT_Loss3 is visible.
        '                   LBL_Loss.Text - Label text.
        '                   LBL_Loss.Width - Label size.
        '                   LBL_Loss2.Width - Label size.
        '                   CMB_AltLossSelections - Whether CMB_AltLossSelections is enabled.
        '                   FRM_Angle.Enabled - Whether FRM_Angle is enabled.
        '                   LBL_EquivLength_Note.visible - Whether LBL_EquivLength_Note is visible.
        '  Calls:           LoadDarby3KLossTypeText_Elbows
        '                   ChangeGraphic
        '                   ToggleHighlightTwice
        '  Purpose:         3-K option - Preloaded K values.  The values from here are structurally sounder values and less
        '                   arbitrary.  Turbulent flow kf is also inputted into the bottom textbox.
        '==============================================================================================================================

        If EXE_Mode Then
            On Error Resume Next
        End If

        ' 3-K does not call ChkCustomVal and does not clear CMB_AltLossSelections first.
        ' LoadDarby3KLossTypeText_Elbows below fills the list.
        If OPT_Type_3K.Checked = True Then
            LBL_EquivLengthTable_Units.Visible = False
            LBL_EquivLengthModified_Units.Visible = False
            LBL_Loss.Top = 336
            LBL_Loss.Left = 215
            TXT_Loss.Top = 332
            TXT_Loss.Left = 236
            TXT_Loss.Text = ""
            ' 3-K uses three loss boxes, so LBL_Loss2, TXT_Loss2, LBL_Loss3 and TXT_Loss3 are
            ' shown here. The other K-based types hide them.
            LBL_Loss2.Visible = True
            TXT_Loss2.Visible = True
            LBL_Loss3.Visible = True
            TXT_Loss3.Visible = True
            ' The first box is relabelled K1 for the three-coefficient form. The other K-based
            ' types set it back to K.
            LBL_Loss.Text = "&K1:"
            LBL_Loss.Width = 23
            LBL_Loss2.Width = 23
            CMB_AltLossSelections.Enabled = True
            LBL_R_D.Enabled = False
            TXT_R_D.Text = ""
            TXT_R_D.Enabled = False
            LBL_R_D.Visible = False
            TXT_R_D.Visible = False
            ' The angle frame is disabled because 3-K values are taken from the loaded list, not
            ' from the angle.
            FRM_Angle.Enabled = False
            Call LoadDarby3KLossTypeText_Elbows(CMB_AltLossSelections)
            LBL_EquivLength_Note.Visible = False
            Call ChangeGraphic()
            'No need to retoggle highlight because highlight stays on same selection for 3K, it only changes if user
            'uses keyboard arrow, other cell selections & 3K type selected = can't highlight those cells;
            'Highlight=-1 when highlight not supposed to exist in the grid.
            If HighlightOn = -1 Then ToggleHighlightTwice()
        End If

    End Sub

    Private Sub OPT_Type_EquivLength_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Type_EquivLength.CheckedChanged
        '==============================================================================================================================
        '  Name:            OPT_Type_EquivLength_CheckedChanged()
        '  Inputs:          .Checked - Whether OPT_Type_EquivLength is checked.
        '                   .Enabled - Whether OPT_Type_EquivLength is enabled.
        '  Outputs:         LBL_R_D.Enabled - Whether LBL_R_D is enabled.
        '                   LBL_R_D.Visible - Whether LBL_R_D is visible.
        '                   TXT_R_D.Text - Textbox text.
        '                   TXT_R_D.Enabled - Whether TXT_R_D is enabled.
        '                   TXT_R_D.Visible - Whether TXT_R_D is visible.
        '                   LBL_Loss.Top - Label location.
        '                   LBL_Loss.Left - Label location.
        '                   TXT_Loss.Top - Textbox location.
        '                   TXT_Loss.Left - Textbox location.
        '                   LBL_Loss2.Left - Label location.
        '                   LBL_Loss2.Visible - Whether LBL_Loss2 is visible.
        '  Calls:           LoadEquivLengthLossTypeText_Elbows
        '                   ChangeGraphic
        '                   ToggleHighlightTwice
        '  Purpose:         Equivalent Length option - The table has values in terms of equivalent length in a percent form.  This
        '                   value will be converted to its corresponding inch value, thus one more layer to look up the corresponding
        '                   loss value.  A screen target can incorrectly select values.  The equivalent length will be given next to
        '                   the correlated loss value.  This will be in parentheses next to the loss value and without the loss
        '                   coefficient label.  Additionally, below this textbox, the correlated text will be displayed in the units
        '                   defined for Gap (3").  It should be noted that the equivalent length will not be stored but rather
        '                   recomputed to grant the user the flexibility to change the gap amount.
        '==============================================================================================================================

        If EXE_Mode Then
            On Error Resume Next
        End If

        ' Unlike the K-based types, Equivalent Length skips ChkCustomVal.
        If OPT_Type_EquivLength.Checked = True Then
            ' The unit labels are shown only for Equivalent Length. Every other type hides them.
            LBL_EquivLengthTable_Units.Visible = True
            LBL_EquivLengthModified_Units.Visible = True
            LBL_R_D.Enabled = False
            TXT_R_D.Text = ""
            TXT_R_D.Enabled = False
            LBL_R_D.Visible = False
            TXT_R_D.Visible = False
            ' The angle frame is disabled because the value comes from the selected list entry.
            FRM_Angle.Enabled = False
            CMB_AltLossSelections.Enabled = True
            ' The loss label and box move into the position of the R/D row, which is hidden above.
            ' This frees the lower slot for the adjusted equivalent length row.
            LBL_Loss.Top = LBL_R_D.Top
            LBL_Loss.Left = LBL_R_D.Left
            LBL_Loss.Text = "Equivalent Length (Table):"
            ' Every other elbow type sets LBL_Loss.Width back to 23 before this option can be
            ' chosen again, so after such a switch the widened label is 23 + 125 = 148. Any new
            ' type handler must also reset the width, or the label grows by another 125 on each
            ' later switch to Equivalent Length.
            LBL_Loss.Width += 125 'Adjust the width of the loss label to be slightly larger to display the unit vs. K.
            TXT_Loss.Top = TXT_R_D.Top
            ' The text box position depends on the label width, so it has to be computed after the
            ' width change above. Moving it earlier puts the box over the widened label text.
            TXT_Loss.Left = LBL_Loss.Left + LBL_Loss.Width + 5
            LBL_Loss2.Left = LBL_R_D.Left
            LBL_Loss2.Visible = True
            LBL_Loss2.Text = "Equivalent Length (Adjusted):"
            ' The same 23 + 125 = 148 width applies to LBL_Loss2, which every other type also
            ' resets to 23.
            LBL_Loss2.Width += 125 'Adjust the width of the loss label to be slightly larger to display the unit vs. K.
            ' TXT_Loss2 is placed from the updated LBL_Loss2 width, so this line must stay after
            ' the width change.
            TXT_Loss2.Left = LBL_Loss2.Left + LBL_Loss2.Width + 5
            TXT_Loss2.Visible = True
            ' The moved loss labels and boxes now share the area of the hidden R/D controls.
            ' Bringing them to the front keeps them drawn above any control that overlaps that
            ' area.
            LBL_Loss.BringToFront()
            LBL_Loss2.BringToFront()
            TXT_Loss.BringToFront()
            TXT_Loss2.BringToFront()
            ' The unit labels are placed from the final text box positions, so these four lines
            ' must stay after the TXT_Loss and TXT_Loss2 placement above.
            LBL_EquivLengthTable_Units.Top = LBL_Loss.Top
            LBL_EquivLengthTable_Units.Left = TXT_Loss.Left + TXT_Loss.Width + 5
            LBL_EquivLengthModified_Units.Top = LBL_Loss2.Top
            LBL_EquivLengthModified_Units.Left = TXT_Loss2.Left + TXT_Loss2.Width + 5
            LBL_EquivLengthTable_Units.BringToFront()
            LBL_EquivLengthModified_Units.BringToFront()
            ' The loss box is cleared before the list is loaded and its first entry selected.
            TXT_Loss.Text = ""
            Call LoadEquivLengthLossTypeText_Elbows(CMB_AltLossSelections)
            'Prevents out-of-bounds loss coeff selection from being computed the first time
            'Otherwise the app crashes because of the out-of-bounds loss coeff selection in the macro table
            CMB_AltLossSelections.AFTListSetSelectedItem(1, True)
            LBL_EquivLength_Note.Visible = True
            Call ChangeGraphic()
            'No need to retoggle highlight because highlight stays on same selection when changing the angle;
            'Highlight=-1 when highlight not supposed to exist in the grid.
            If HighlightOn = -1 Then ToggleHighlightTwice()
        End If

    End Sub

    Private Sub OPT_IncludeCost_All_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_IncludeCost_All.CheckedChanged
        '==============================================================================================================================
        'Name:		OPT_IncludeCost_All_CheckedChanged()
        'Inputs:        Sender - The object(s) that cause the event.
        '               e - Information passed to MEH on an event.
        'Outputs:       LBL_CostDBDesc.Enabled -
        '               LST_CostsInfo.Enabled -
        '               BTN_SetJctCost.Enabled -
        'Calls:         CheckOptimizationOnTab()
        'Called by:     Self
        'Purpose:	To set the optimization process use cost in calculations with all.
        '==============================================================================================================================

        If CostSettings.CostDataType = optobjCategoryEnum.optobjCatMonetary Then
            ' The cost database description, cost list and cost button are enabled only for
            ' monetary cost data.
            LBL_CostDBDesc.Enabled = True
            LST_CostsInfo.Enabled = True
            BTN_SetJctCost.Enabled = True
        Else
            LBL_CostDBDesc.Enabled = False
            LST_CostsInfo.Enabled = False
            BTN_SetJctCost.Enabled = False
        End If

        ' CheckedChanged also fires for the option being cleared, so the current Checked state is
        ' read instead of the sender. Each option passes its own fixed pair: (-1, 0), (0, 1) or
        ' (1, 2). If none is checked, no call is made.
        If OPT_IncludeCost_DoNotInclude.Checked = True Then
            CheckOptimizationOnTab(TAB_Sizing, -1, 0, LST_Constraints.SelectedItems.Count)
        ElseIf OPT_IncludeCost_CostReportOnly.Checked = True Then
            CheckOptimizationOnTab(TAB_Sizing, 0, 1, LST_Constraints.SelectedItems.Count)
        ElseIf OPT_IncludeCost_All.Checked = True Then
            CheckOptimizationOnTab(TAB_Sizing, 1, 2, LST_Constraints.SelectedItems.Count)
        End If

    End Sub

    Private Sub OPT_IncludeCost_CostReportOnly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_IncludeCost_CostReportOnly.CheckedChanged
        '==============================================================================================================================
        'Name:		OPT_IncludeCost_CostReportOnly_CheckedChanged()
        'Inputs:        Sender - The object(s) that cause the event.
        '               e - Information passed to MEH on an event.
        'Outputs:       LBL_CostDBDesc.Enabled -
        '               LST_CostsInfo.Enabled -
        '               BTN_SetJctCost.Enabled -
        'Calls:         CheckOptimizationOnTab()
        'Called by:     Self
        'Purpose:	To set the optimization process to include cost in calculations and to report costs only.
        '==============================================================================================================================

        If CostSettings.CostDataType = optobjCategoryEnum.optobjCatMonetary Then
            LBL_CostDBDesc.Enabled = True
            LST_CostsInfo.Enabled = True
            BTN_SetJctCost.Enabled = True
        Else
            LBL_CostDBDesc.Enabled = False
            LST_CostsInfo.Enabled = False
            BTN_SetJctCost.Enabled = False
        End If

        ' This uses the same dispatch on the current Checked state as the other cost options.
        If OPT_IncludeCost_DoNotInclude.Checked = True Then
            CheckOptimizationOnTab(TAB_Sizing, -1, 0, LST_Constraints.SelectedItems.Count)
        ElseIf OPT_IncludeCost_CostReportOnly.Checked = True Then
            CheckOptimizationOnTab(TAB_Sizing, 0, 1, LST_Constraints.SelectedItems.Count)
        ElseIf OPT_IncludeCost_All.Checked = True Then
            CheckOptimizationOnTab(TAB_Sizing, 1, 2, LST_Constraints.SelectedItems.Count)
        End If

    End Sub

    Private Sub OPT_IncludeCost_DoNotInclude_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_IncludeCost_DoNotInclude.CheckedChanged
        '==============================================================================================================================
        'Name:		OPT_IncludeCost_DoNotInclude_CheckedChanged()
        '  Inputs:          .Checked - Whether OPT_IncludeCost_DoNotInclude is checked.
        '  Outputs:         LBL_CostDBDesc.Enabled - Controls whether LBL_CostDBDesc is enabled.
        '                   LST_CostsInfo.Enabled - Controls whether LST_CostsInfo is enabled.
        '                   BTN_SetJctCost.Enabled - Controls whether BTN_SetJctCost is enabled.
        '  Calls:           CheckOptimizationOnTab
        '  Purpose:         The user can decide whether or not to include costs in their calculations.
        '==============================================================================================================================

        LBL_CostDBDesc.Enabled = False
        LST_CostsInfo.Enabled = False
        BTN_SetJctCost.Enabled = False

        ' The cost controls above are disabled regardless of cost data type. The dispatch then
        ' uses whichever cost option is checked at this point.
        If OPT_IncludeCost_DoNotInclude.Checked = True Then
            CheckOptimizationOnTab(TAB_Sizing, -1, 0, LST_Constraints.SelectedItems.Count)
        ElseIf OPT_IncludeCost_CostReportOnly.Checked = True Then
            CheckOptimizationOnTab(TAB_Sizing, 0, 1, LST_Constraints.SelectedItems.Count)
        ElseIf OPT_IncludeCost_All.Checked = True Then
            CheckOptimizationOnTab(TAB_Sizing, 1, 2, LST_Constraints.SelectedItems.Count)
        End If

    End Sub

    ''' <summary>
    ''' Mode 0 loads the head units into the combobox. The pressure option loads mode 1.
    ''' </summary>
    Private Sub OPT_InitialPressure_Head_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_InitialPressure_Head.CheckedChanged
        '==============================================================================================================================
        'Name:		OPT_InitialPressure_Head_CheckedChanged()
        'Inputs:        Sender - The object(s) that cause the event.
        '               e - Information passed to MEH on an event.
        'Outputs:       None
        'Calls:         LoadInitialPressureUnits()
        'Called by:     Self
        'Purpose:	To add the new pressure units to the combobox.
        '==============================================================================================================================

        Call LoadInitialPressureUnits(0, CMB_InitialPressureUnits, False)

    End Sub

    ''' <summary>
    ''' Mode 1 loads the pressure units. The head option loads mode 0.
    ''' </summary>
    Private Sub OPT_InitialPressure_Pressure_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_InitialPressure_Pressure.CheckedChanged
        '==============================================================================================================================
        'Name:		OPT_InitialPressure_Pressure_CheckedChanged()
        'Inputs:        Sender - The object(s) that cause the event.
        '               e - Information passed to MEH on an event.
        'Outputs:       None
        'Calls:         LoadInitialPressureUnits()
        'Called by:     Self
        'Purpose:	To add the new pressure units to the combobox.
        '==============================================================================================================================

        Call LoadInitialPressureUnits(1, CMB_InitialPressureUnits, False)

    End Sub

    ''' <summary>
    ''' The popup shows only while the right button is held. The matching MouseUp handler hides it
    ''' on release.
    ''' </summary>
    Private Sub LBL_DownstreamPipe_MouseDown(sender As Object, e As MouseEventArgs) Handles LBL_DownstreamPipe.MouseDown
        '==============================================================================================================================
        'Name:		LBL_DownstreamPipe_MouseDown()
        'Inputs:        Sender - The object(s) that cause the event.
        '               e - Information passed to MEH on an event.
        'Outputs:       None
        'Calls:         globalToolTipShow()
        'Called by:     Self
        'Purpose:	To popup the pipe toolbar for the downstream pipe on the selected elbow.
        '==============================================================================================================================

        If e.Button = MouseButtons.Right Then

            Try
                ' The label text is used directly as the pipe number here, without the
                ' PipeIndexFromTag conversion used by the double-click jump. Text such as "None"
                ' makes CInt throw, and the empty Catch means no popup is shown.
                Dim coilNumber As Integer = CInt(LBL_ConnectedPipe_Downstream.Text)
                Call globalToolTipShow(objtypesEnum.objtypePipe, coilNumber, LBL_ConnectedPipe_Downstream, PopUpConstants.popupSelectData, False)
            Catch ex As Exception
            End Try

        End If

    End Sub

    ''' <summary>
    ''' Only a right-button release hides the tooltip, matching the right-button press that showed
    ''' it.
    ''' </summary>
    Private Sub LBL_DownstreamPipe_MouseUp(sender As Object, e As MouseEventArgs) Handles LBL_DownstreamPipe.MouseUp
        '==============================================================================================================================
        'Name:		LBL_DownstreamPipe_MouseUp()
        'Inputs:        Sender - The object(s) that cause the event.
        '               e - Information passed to MEH on an event.
        'Outputs:       None
        'Calls:         None
        'Called by:     Self
        'Purpose:	To hide the pipe toolbar for the downstream pipe on the selected elbow.
        '==============================================================================================================================

        If e.Button = MouseButtons.Right Then globalToolTip.Hide()

    End Sub

    Private Sub LBL_UpstreamPipe_MouseDown(sender As Object, e As MouseEventArgs) Handles LBL_UpstreamPipe.MouseDown
        '==============================================================================================================================
        'Name:		LBL_UpstreamPipe_MouseDown()
        'Inputs:        Sender - The object(s) that cause the event.
        '               e - Information passed to MEH on an event.
        'Outputs:       None
        'Calls:         globalToolTipShow()
        'Called by:     Self
        'Purpose:	To popup the pipe toolbar for the upstream pipe on the selected elbow.
        '==============================================================================================================================

        If e.Button = MouseButtons.Right Then

            Try
                ' The label text is used directly as the pipe number. Non-numeric text such as
                ' "None" makes CInt throw, and the empty Catch means no popup is shown.
                Dim coilNumber As Integer = CInt(LBL_ConnectedPipe_Upstream.Text)
                Call globalToolTipShow(objtypesEnum.objtypePipe, coilNumber, LBL_ConnectedPipe_Upstream, PopUpConstants.popupSelectData, False)
            Catch ex As Exception
            End Try

        End If

    End Sub

    Private Sub LBL_UpstreamPipe_MouseUp(sender As Object, e As MouseEventArgs) Handles LBL_UpstreamPipe.MouseUp
        '==============================================================================================================================
        'Name:		LBL_UpstreamPipe_MouseUp()
        'Inputs:        Sender - The object(s) that cause the event.
        '               e - Information passed to MEH on an event.
        'Outputs:       None
        'Calls:         None
        'Called by:     Self
        'Purpose:	To hide the pipe toolbar for the upstream pipe on the selected elbow.
        '==============================================================================================================================

        If e.Button = MouseButtons.Right Then globalToolTip.Hide()

    End Sub

#End Region

    'F2 toggles the highlight of the required fields; twice redraws it in the state it had.
    Private Sub ToggleHighlightTwice()
        If Not LoadFlag Then
            OnKeyDown(New KeyEventArgs(Keys.F2))
            OnKeyDown(New KeyEventArgs(Keys.F2))
        End If
    End Sub

    ' Shows the picture of the bend chosen (smooth, mitre or standard; at 90 degrees or, for any other angle,
    ' the 45 degree one) and hides the others. Other types show none.
    Private Sub ChangeGraphic()
        Dim Is90 As Boolean = OPT_Angle_90.Checked
        IMG_Smooth90.Visible = OPT_Type_Smooth.Checked And Is90
        IMG_Smooth45.Visible = OPT_Type_Smooth.Checked And Not Is90
        IMG_Mitre90.Visible = OPT_Type_Mitre.Checked And Is90
        IMG_Mitre45.Visible = OPT_Type_Mitre.Checked And Not Is90
        IMG_Standard90.Visible = OPT_Type_Standard.Checked And Is90
        IMG_Standard45.Visible = OPT_Type_Standard.Checked And Not Is90
    End Sub

    ' Takes the entries into FormJctObj and lists what is still undefined.
    Private Sub UpdateStatusList()
        If EXE_Mode Then On Error Resume Next
        Call Transfer_Elbow_Data(False)
        Call FormJctObj.ShowSpecWindowStatus(LST_Undefined)
    End Sub
End Class
