' Shows a dialog with up to five radio-button choices, an optional "remember" checkbox, and OK,
' Cancel and Help buttons; the two-argument constructor sets it up as a unit-conversion error
' notice with no choices. The caller sets NumOptions, the Show properties and HelpID, and may call
' SetTimer before showing the form. On Load, ArrangeForm stacks the visible panels and centres the
' visible buttons. OK (or the timer tick) records OptChosen and RememberChecked and closes with
' DialogResult.OK. Touching an option or Help stops the timer.
Partial Friend Class GeneralOptionsForm
	Inherits System.Windows.Forms.Form
	Private mNumOptions As Integer
	''' <summary>
	''' Zero-based index of the checked option, written only by the OK handler; it stays -1 if no
	''' option was checked.
	''' </summary>
	Friend OptChosen As Integer = -1
	Friend RememberChecked As Boolean = False
    Private mvarShowHelp As Boolean = True
	Private mvarShowCancel As Boolean = True
	Private mvarShowRemember As Boolean = True
	Private Const MaxOptions As Integer = 5
	Private mvarShowExplanationLabel As Boolean = True
    Friend HelpContextID As Integer
    ''' <summary>
    ''' Order matters here: ShowOnlyDontShowAgain writes its own short checkbox caption, so the
    ''' longer caption below must be assigned after it. NumOptions = 0 hides the whole options
    ''' panel.
    ''' </summary>
    Friend Sub New(ByVal ConversionRoutineName As String, ByVal Units As String)
        MyBase.New()
        InitializeComponent()

        ShowHelp = False
        ShowCancel = False
        ShowOnlyDontShowAgain = True
        NumOptions = 0
        Text = "Unit Conversion Error"
        CHK_RememberSelection.Text = "Don't Show This Again (will remain in effect until another scenario is loaded)"
        CHK_RememberSelection.Left = 5
        CHK_RememberSelection.Width = 400

        ResetFormForUnitsConversionError(ConversionRoutineName, Units)
    End Sub
    Friend Sub ResetFormForUnitsConversionError(ByVal ConversionRoutineName As String, ByVal Units As String)
        LBL_GeneralOptions.Text = "An incorrect set of units was passed to the " & ConversionRoutineName & " conversion routine. Subsequent processing may be in error. Unknown units are:" & ControlChars.NewLine & ControlChars.NewLine
        ' Indents the unknown units by six spaces, e.g. "ft" becomes "      ft" on its own line
        ' below the message.
        LBL_GeneralOptions.Text &= Units.PadLeft(Units.Length + 6)
    End Sub
    Private Sub GeneralOptionsForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim KeyCode As Integer = eventArgs.KeyCode
        Dim Shift As Integer = eventArgs.KeyData \ &H10000

        If eventArgs.Modifiers = System.Windows.Forms.Keys.Control And eventArgs.KeyCode = System.Windows.Forms.Keys.K Then
        ElseIf KeyCode = System.Windows.Forms.Keys.F1 Then
            ' F1 runs the same code as the Help button, including stopping the auto-accept timer.
            Call BTN_Help_Click(BTN_Help, New System.EventArgs())
        End If
    End Sub
    Friend WriteOnly Property HelpID() As Integer
        Set(ByVal Value As Integer)
            ' This id is passed to Dialog.Get_Help when Help is used.
            HelpContextID = Value
        End Set
    End Property
    Friend WriteOnly Property ShowHelp() As Boolean
        Set(ByVal Value As Boolean)
            ' The flag is kept as well as the visibility because ArrangeForm chooses the button
            ' layout from these flags.
            mvarShowHelp = Value
            BTN_Help.Visible = Value
        End Set
    End Property
    Friend WriteOnly Property ShowCancel() As Boolean
        Set(ByVal Value As Boolean)
            mvarShowCancel = Value
            BTN_Cancel.Visible = Value
        End Set
    End Property
    Friend WriteOnly Property ShowRemember() As Boolean
        Set(ByVal Value As Boolean)
            mvarShowRemember = Value
            CHK_RememberSelection.Visible = Value
            PNL_Remember.Visible = Value
        End Set
    End Property
    Friend WriteOnly Property ShowOnlyDontShowAgain() As Boolean
        Set(ByVal Value As Boolean)
            ' Shares its flag with ShowRemember, so ArrangeForm cannot tell the two apart; it also
            ' resets the checkbox caption to the short text.
            mvarShowRemember = Value
            CHK_RememberSelection.Visible = Value
            CHK_RememberSelection.Text = "Don't Show This Again"
            PNL_Remember.Visible = Value
        End Set
    End Property
    Friend Property ShowExplanationLabel() As Boolean
        Get
            ShowExplanationLabel = mvarShowExplanationLabel
        End Get
        Set(ByVal Value As Boolean)
            mvarShowExplanationLabel = Value
            ' Setting True again does not make the label visible; only hiding takes effect.
            If Not mvarShowExplanationLabel Then LBL_GeneralOptions.Visible = False
        End Set
    End Property
    ''' <summary>
    ''' Stacks the visible panels from the label's bottom edge downward with a 3-pixel gap, skipping
    ''' hidden ones. It then positions the buttons horizontally around the centre of PNL_Options,
    ''' and sizes the form to fit.
    ''' </summary>
    Friend Sub ArrangeForm(Optional ByRef MakeFormOnTop As Boolean = False)
        Dim CurrentTop As Integer
        Dim SpaceWidth As Integer
        Dim SpaceHeight As Integer
        Dim LabelWidth As Integer
        Dim LargestControlWidth As Integer
        Dim Shift As Integer
        Dim NumVisControls As Integer

        CurrentTop = LBL_GeneralOptions.Top + LBL_GeneralOptions.Height
        SpaceHeight = 3
        ' Button centring is measured against the options panel width, even when that panel is
        ' hidden.
        LargestControlWidth = PNL_Options.Width
        SpaceWidth = 8

        With PNL_Options
            If .Visible Then
                .Top = CurrentTop + SpaceHeight
                CurrentTop = .Top + .Height
            End If
        End With


        With PNL_Remember
            If .Visible Then
                .Top = CurrentTop + SpaceHeight
                CurrentTop = .Top + .Height
            End If
        End With

        With PNL_Buttons
            If .Visible Then
                .Top = CurrentTop + SpaceHeight
                CurrentTop = .Top + .Height
            End If
        End With

        'Handle the Buttons.  The Buttons handling is very specific to the case where either of the Cancel or Help buttons can be invisible
        'If both Cancel and Help are invisible, the OK button width is handled in frmRunTypes
        'If either of Cancel or Help are visible, all three Buttons are guaranteed to be visible, so adjust for that case here
        '
        If mvarShowCancel And mvarShowHelp Then
            ' The three buttons sit around the centre and are assumed to be as wide as OK. Example
            ' with a width of 300, buttons 75 wide and a gap of 8: OK = 150 - 112.5 - 8 = 29.5,
            ' Cancel = 112.5 and Help = 195.5. These are rounded when stored in the integer Left.
            BTN_OK.Left = LargestControlWidth / 2 - 1.5 * BTN_OK.Width - SpaceWidth
            BTN_Cancel.Left = LargestControlWidth / 2 - BTN_OK.Width / 2
            BTN_Help.Left = LargestControlWidth / 2 + BTN_OK.Width / 2 + SpaceWidth
        ElseIf mvarShowCancel And Not mvarShowHelp Then
            ' With two buttons they flank the centre 8 pixels apart. For a width of 300 and a
            ' button width of 75, OK goes at 71 and Cancel at 154.
            BTN_OK.Left = LargestControlWidth / 2 - BTN_OK.Width - SpaceWidth / 2
            BTN_Cancel.Left = LargestControlWidth / 2 + SpaceWidth / 2
        ElseIf Not mvarShowCancel And mvarShowHelp Then
            BTN_OK.Left = LargestControlWidth / 2 - BTN_OK.Width - SpaceWidth / 2
            BTN_Help.Left = LargestControlWidth / 2 + SpaceWidth / 2
        ElseIf Not mvarShowCancel And Not mvarShowHelp Then
            ' A lone OK button is centred: 150 - 37.5 gives 112.5 for a width of 300.
            BTN_OK.Left = LargestControlWidth / 2 - BTN_OK.Width / 2
        End If

        ' The bottom of the last visible panel plus two gaps sets the form height.
        Height = CurrentTop + 2 * SpaceHeight
    End Sub
    Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click
        ' Stopping the timer keeps a later tick from running the OK logic after the user
        ' cancelled.
        TIM_Timer.Enabled = False
        DialogResult = Windows.Forms.DialogResult.Cancel
        Close()
    End Sub
    Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click
        TIM_Timer.Enabled = False
        ' The timer is stopped first so the dialog cannot auto-accept while help is open.
        ' Afterwards focus goes back to OK when it can take focus.
        Call Dialog.Get_Help(HelpContextID)
        With BTN_OK
            If .Visible And .Enabled Then .Focus()
        End With
    End Sub
    Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_OK.Click
        ' When EXE_Mode is set, runtime errors in this handler are skipped instead of being
        ' raised.
        If EXE_Mode Then On Error Resume Next

        TIM_Timer.Enabled = False
        ' The first checked option in order 1 to 5 gives the index. If none is checked, OptChosen
        ' keeps its previous value.
        If OPT_GeneralOptions_Option1.Checked Then
            OptChosen = 0
        ElseIf OPT_GeneralOptions_Option2.Checked Then
            OptChosen = 1
        ElseIf OPT_GeneralOptions_Option3.Checked Then
            OptChosen = 2
        ElseIf OPT_GeneralOptions_Option4.Checked Then
            OptChosen = 3
        ElseIf OPT_GeneralOptions_Option5.Checked Then
            OptChosen = 4
        End If

        ' An Indeterminate check state counts as not remembered.
        If CHK_RememberSelection.CheckState = System.Windows.Forms.CheckState.Checked Then
            RememberChecked = True
        Else
            RememberChecked = False
        End If

        DialogResult = Windows.Forms.DialogResult.OK
        Close()
    End Sub
    Private Sub CHK_RememberSelection_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        TIM_Timer.Enabled = False
    End Sub
    Private Sub GeneralOptionsForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' Layout runs only after the caller's property settings are in place, because Load fires
        ' when the form is shown.
        ArrangeForm()
        Call CommonControls.SetFonts(Me)
    End Sub
    Friend Sub ShowFormCenterScreen()
    End Sub
    ''' <summary>
    ''' Must be called before the form is shown. Setting a default option after this raises
    ''' CheckedChanged, which turns the timer off again.
    ''' </summary>
    Friend Sub SetTimer()
        ' Set the timer for autoselection of the default choice, if the control has been requested to operate that way
        TIM_Timer.Interval = 30000 '30 seconds
        TIM_Timer.Enabled = True
    End Sub
    Private Sub TIM_Timer_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TIM_Timer.Tick
        ' A timeout acts exactly like pressing OK, accepting whichever option is checked at that
        ' moment.
        BTN_OK_Click(BTN_OK, New System.EventArgs)
    End Sub
    Private Sub OPT_GeneralOptions_Option1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_GeneralOptions_Option1.CheckedChanged
        ' Any change of option, by the user or by code, cancels the 30-second auto-accept.
        TIM_Timer.Enabled = False
    End Sub
    Private Sub OPT_GeneralOptions_Option2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_GeneralOptions_Option2.CheckedChanged
        TIM_Timer.Enabled = False
    End Sub
    Private Sub OPT_GeneralOptions_Option3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_GeneralOptions_Option3.CheckedChanged
        TIM_Timer.Enabled = False
    End Sub
    Private Sub OPT_GeneralOptions_Option4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_GeneralOptions_Option4.CheckedChanged
        TIM_Timer.Enabled = False
    End Sub
    Private Sub OPT_GeneralOptions_Option5_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_GeneralOptions_Option5.CheckedChanged
        TIM_Timer.Enabled = False
    End Sub
    Private Sub LBL_GeneralOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LBL_GeneralOptions.Click
        ' Clicking the message re-runs the layout.
        ArrangeForm()
    End Sub
    ''' <summary>
    ''' The setter hides every child of PNL_Options, casting each one to RadioButton, then shows
    ''' Option1 up to Option&lt;Value&gt; by name. For example, 3 shows options 1 to 3. Value must
    ''' lie between 0 and 5, because there is no control for a higher number.
    ''' </summary>
    Friend Property NumOptions() As Integer
        Get
            NumOptions = mNumOptions
        End Get
        Set(ByVal Value As Integer)
            Dim OptControl As System.Windows.Forms.RadioButton
            For Each OptControl In PNL_Options.Controls
                OptControl.Visible = False
            Next OptControl

            Dim OptNum As Integer = 0
            For OptNum = 1 To Value
                PNL_Options.Controls("OPT_GeneralOptions_Option" & OptNum).Visible = True
            Next OptNum

            ' Zero hides the panel, but a nonzero value does not show it again.
            If Value = 0 Then PNL_Options.Visible = False

            mNumOptions = Value
        End Set
    End Property
End Class
