' Collects print, copy or export options for the diagram or report in the active main window, and
' runs printing for the print mode. ShowPrint, ShowCopy and ShowFile each set the mode field that
' picks the help topic and enable or disable controls for that mode. ShowCopy and ShowFile also
' show the form modally themselves; ShowPrint only configures it. Print and Preview raise
' ActionClose, run PrintSetup and close. PrintSetup prints the workspace diagram directly, or
' copies the checkbox states into a PrinterForm for visual reports. PrintFormatCall and
' ActionClose decide whether the Deactivate handler turns a focus loss into a cancel.
#Region "  Imports "


Imports System.Math
Imports System.Environment
Imports Microsoft.Win32
Imports Northwoods.Go
Imports Northwoods.Go.Layout

Imports Utility
Imports Utility.Strings
Imports Utility.Numbers
Imports Utility.DateTime
Imports Utility.System
Imports Utility.Loader
imports vb = Microsoft.VisualBasic
Imports ArrowGlobals.Structures
Imports ArrowGlobals.Constants
Imports CodeBase.VS

#End Region

''' <summary>
''' Options dialog used in three modes (print, copy, export) chosen by ShowPrint, ShowCopy or
''' ShowFile. Losing focus cancels and closes it, except while the print-format child dialog is
''' open or when Print or Preview closes it.
''' </summary>
Partial Friend Class PrintSpecialForm
	Inherits System.Windows.Forms.Form
	
    ''' <summary>
    ''' Mode set by the Show methods; in this form it is read only when choosing a help topic.
    ''' </summary>
    Private Enum formusageEnum
        formusagePrint
        formusageCopy
        formusageFile
    End Enum
	''' <summary>
	''' Stored as Integer behind the PrimaryWindowEnum property. ShowPrint reads whatever the caller
	''' set beforehand, while PrintSetup overwrites it from FORMMDI.PrimaryWindowActive.
	''' </summary>
	Private mvarPrimaryWindow As Integer
    ''' <summary>
    ''' True only while the PrintFormatForm child dialog is open, so focus moving to that child is
    ''' not taken as a cancel.
    ''' </summary>
    Private PrintFormatCall As Boolean
    ''' <summary>
    ''' Raised by Print and Preview before they close the form, so the deactivation caused by
    ''' PrintSetup or Close does not run the cancel path; Load clears it.
    ''' </summary>
    Private ActionClose As Boolean
	
	''' <summary>
	''' Read by the caller after the dialog returns. Load clears it, and only BTN_Cancel_Click sets
	''' it, whether clicked or called from Deactivate.
	''' </summary>
	Friend Cancelled As Boolean
    Private mvarFormUsageType As formusageEnum

    Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click

        Cancelled = True
		Me.Close()
	End Sub

    Private Sub BTN_Help_Click(eventSender As Object, eventArgs As EventArgs) Handles BTN_Help.Click
        ' Help topic depends on the mode. If no Show method ran, the field keeps formusagePrint,
        ' the first enum value.
        Select Case mvarFormUsageType
            Case formusageEnum.formusagePrint
                Dialog.Get_Help(538)
            Case formusageEnum.formusageCopy
                Dialog.Get_Help(561)
            Case formusageEnum.formusageFile
                Dialog.Get_Help(562)
        End Select
    End Sub
	
    ''' <summary>
    ''' Same path as Print, but without the demo check and with a wait cursor; PrintSetup receives
    ''' nothing that tells preview from print.
    ''' </summary>
    Private Sub BTN_Preview_Click(eventSender As Object, eventArgs As EventArgs) Handles BTN_Preview.Click

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

		' Must be set before PrintSetup and Close, or the Deactivate handler could mark the dialog
		' as cancelled.
		ActionClose = True
		PrintSetup()
		Me.Close()
	End Sub

    Private Sub BTN_Print_Click(eventSender As Object, eventArgs As EventArgs) Handles BTN_Print.Click

        ' Demo option 1 blocks printing; the early exit leaves ActionClose false and the form
        ' open.
        If (DemoType = 1) Then
            ShowMessage("You cannot print with Demo Option 1.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If

        ActionClose = True
        PrintSetup()
        Me.Close()
    End Sub
	
    Private Sub BTN_PrintFormat_Click(eventSender As Object, eventArgs As EventArgs) Handles BTN_PrintFormat.Click

		' The flag covers the whole modal child session. Dispose is needed because a form shown
		' with ShowDialog is not disposed when it closes.
		PrintFormatCall = True
        Dim FRM_PrintFormat As New PrintFormatForm
		FRM_PrintFormat.SetUpFormBeforeLoad()
        FRM_PrintFormat.ShowDialog(Me)
        FRM_PrintFormat.Dispose()
		PrintFormatCall = False
	End Sub

    Private Sub CHK_Monochrome_CheckStateChanged(eventSender As Object, eventArgs As EventArgs) Handles CHK_Monochrome.CheckStateChanged

        ' CheckState 1 is Checked. Monochrome forces black-and-white icons and locks the colour
        ' option. Unticking re-enables that option but leaves black-and-white selected.
        If CHK_Monochrome.CheckState = 1 Then
            OPT_PrintIcons_BlackAndWhite.Checked = True
            OPT_PrintIcons_WorkspaceColor.Enabled = False
        Else
            OPT_PrintIcons_WorkspaceColor.Enabled = True
        End If
    End Sub

    Private Sub CMB_Pages_TextChanged(eventSender As Object, eventArgs As EventArgs) Handles CMB_Pages.TextChanged
        Dim TextValue As String

        TextValue = CMB_Pages.Text
        ' The label shows a count only for a positive integer: "3" gives "x 3", while "0" or text
        ' CInteger does not read as positive gives "x ".
        If CInteger(TextValue, False) > 0 Then
            LBL_Pages.Text = "x " + CMB_Pages.Text
        Else
            LBL_Pages.Text = "x "
        End If

    End Sub

    Private Sub CMB_Pages_SelectedIndexChanged(eventSender As Object, eventArgs As EventArgs) Handles CMB_Pages.SelectedIndexChanged
        ' A pick from the list goes through the text handler, so the label updates the same way as
        ' for typed text.
        CMB_Pages_TextChanged(CMB_Pages, New System.EventArgs())
    End Sub

    Private Sub PrintSpecialForm_Deactivate(eventSender As Object, eventArgs As EventArgs) Handles Me.Deactivate
        ' In VB, Not binds tighter than And, so this cancels only when neither flag is set.
        If Not PrintFormatCall And Not ActionClose Then
            BTN_Cancel_Click(BTN_Cancel, New System.EventArgs())
        End If
    End Sub
	
    Private Sub PrintSpecialForm_KeyDown(eventSender As Object, eventArgs As KeyEventArgs) Handles Me.KeyDown
        Dim KeyCode As Integer = eventArgs.KeyCode
        Dim Shift As Integer = eventArgs.KeyData \ &H10000
        ' Ctrl+K matches an empty branch, which also keeps it from reaching the F1 check; F1 opens
        ' the help for the current mode.
        If eventArgs.Modifiers = System.Windows.Forms.Keys.Control And eventArgs.KeyCode = System.Windows.Forms.Keys.K Then
        ElseIf KeyCode = System.Windows.Forms.Keys.F1 Then
            'UPGRADE_WARNING: Couldn't resolve default property of object BTN_Help. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            BTN_Help_Click(BTN_Help, New System.EventArgs())
            KeyCode = 0
        End If
    End Sub
	
    ''' <summary>
    ''' Resets the cancel and close flags so each showing starts uncancelled. PrintFormatCall is
    ''' reset by the Show methods instead.
    ''' </summary>
    Private Sub PrintSpecialForm_Load(eventSender As Object, eventArgs As EventArgs) Handles MyBase.Load

        SetFonts(Me)
        Me.Cancelled = False
        ActionClose = False
    End Sub
	
    Private Sub PrintSpecialForm_FormClosed(eventSender As Object, eventArgs As FormClosedEventArgs) Handles MyBase.FormClosed

    End Sub
	
	''' <summary>
	''' Converts between the enum and the Integer backing field.
	''' </summary>
	Friend Property PrimaryWindow() As PrimaryWindowEnum
		Get
			PrimaryWindow = mvarPrimaryWindow
		End Get
		Set(ByVal Value As PrimaryWindowEnum)
			mvarPrimaryWindow = Value
		End Set
	End Property
	
	''' <summary>
	''' Only the workspace and visual report windows are handled; any other active window makes this
	''' do nothing.
	''' </summary>
	Private Sub PrintSetup()
		
		Dim FRM_Printer As PrinterForm
		
		'UPGRADE_WARNING: Couldn't resolve default property of object FORMMDI.PrimaryWindowActive. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		PrimaryWindow = FORMMDI.PrimaryWindowActive
		
		FRM_Printer = New PrinterForm
        Dim MatchValue As String

        Select Case PrimaryWindow

            ' The workspace diagram prints itself; none of the dialog's checkboxes are passed to
            ' it.
            Case PrimaryWindowEnum.WORKSPACE_WINDOW

                'UPGRADE_WARNING: Couldn't resolve default property of object GO. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                FORMWorkspace.DiagramWS.Print()


            Case PrimaryWindowEnum.VISUAL_REPORT_WINDOW

                ' These three treat any state other than Unchecked (0), including Indeterminate,
                ' as on. Selected and Hidden below count as on only when exactly Checked (1).
                If CHK_Monochrome.CheckState = 0 Then
                    FRM_Printer.Monochrome = False
                Else
                    FRM_Printer.Monochrome = True
                End If
                If CHK_BackgroundPicture.CheckState = 0 Then
                    FRM_Printer.PrintBackgroundPicture = False
                Else
                    FRM_Printer.PrintBackgroundPicture = True
                End If
                If CHK_PrintGrid.CheckState = 0 Then
                    FRM_Printer.PrintGrid = False
                Else
                    FRM_Printer.PrintGrid = True
                End If
                If CHK_Selected.CheckState = 1 Then
                    FRM_Printer.PrintSelectedObjects = True
                Else
                    FRM_Printer.PrintSelectedObjects = False
                End If
                If CHK_Hidden.CheckState = 1 Then
                    FRM_Printer.PrintHiddenObjects = True
                Else
                    FRM_Printer.PrintHiddenObjects = False
                End If

                ' The page count is normalised: "0" or a non-number becomes "1", and Fit To
                ' Multiple forces "1" whatever was typed, so "4" also becomes "1".
                MatchValue = CMB_Pages.Text
                If CInteger(MatchValue, False) < 1 Then CMB_Pages.Text = "1"
                If OPT_Type_FitToMultiple.Checked Then CMB_Pages.Text = "1"

                If CHK_Horizontal.CheckState = 1 Then
                Else
                End If

                'UPGRADE_WARNING: Couldn't resolve default property of object CHK_Vertical. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                If CHK_Vertical.CheckState = 1 Then
                Else
                End If

                If OPT_Type_FitToMultiple.Checked Or OPT_Type_FitOnOne.Checked Then

                Else

                End If

        End Select
    End Sub
    ''' <summary>
    ''' Only configures the form for printing; the caller shows it and must set PrimaryWindow first,
    ''' since this reads it before PrintSetup refreshes it.
    ''' </summary>
    Friend Sub ShowPrint()

        Dim FRM As Form
        mvarFormUsageType = formusageEnum.formusagePrint

        PrintFormatCall = False
        Me.Text = "Print Preview/Special"


        Me.CMB_Pages.BindStart()
        Me.CMB_Pages.BindEnd()

        ' The active MDI child's Tag holds a VisualReportFormEnum number, read through CInteger.
        FRM = FORMMDI.DockLayer.ActiveMDIChild
        Select Case PrimaryWindow

            ' Workspace and visual report windows keep the designed control states. Other windows
            ' are limited to normal-size colour printing with the print and special groups
            ' disabled.
            Case PrimaryWindowEnum.WORKSPACE_WINDOW, PrimaryWindowEnum.VISUAL_REPORT_WINDOW


            Case Else
                OPT_PrintIcons_WorkspaceColor.Checked = True
                OPT_PrintIcons_BlackAndWhite.Enabled = False
                OPT_Type_Normal.Checked = True
                OPT_Type_FitToMultiple.Enabled = False
                OPT_Type_FitOnOne.Enabled = False
                'UPGRADE_WARNING: Couldn't resolve default property of object FRA_Print. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                EnableControlsInContainer(Me, FRA_Print, False, False, True)
                'UPGRADE_WARNING: Couldn't resolve default property of object FRM_Special. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                EnableControlsInContainer(Me, FRM_Special, False, False, True)


                'UPGRADE_WARNING: Couldn't resolve default property of object FRM.Tag. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                If CInteger(CStr(FRM.Tag), False) <> VisualReportFormEnum.VISUAL_FORM_TIME_SERIES Then
                    ' The format button appears for every report except the time-series form.
                    BTN_PrintFormat.Visible = True
                End If

        End Select

        ' Selected-only printing is enabled only for the workspace.
        If PrimaryWindow = PrimaryWindowEnum.WORKSPACE_WINDOW Then

            CHK_Selected.Enabled = True

        End If
        FRM = Nothing

    End Sub
	
	''' <summary>
	''' Sets up copy mode: the options and orientation groups are disabled, Preview is off, and
	''' Print becomes "OK". The form is then shown modally without an owner, and the caller reads
	''' Cancelled afterwards.
	''' </summary>
	Friend Sub ShowCopy()

        Dim FRM As Form
        Dim FRM_PrintSpecial As PrintSpecialForm

        mvarFormUsageType = formusageEnum.formusageCopy

        PrintFormatCall = False
        Me.Text = "Copy Graphic"
        Me.CMB_Pages.BindStart()
        Me.CMB_Pages.BindEnd()
        'UPGRADE_WARNING: Couldn't resolve default property of object FRM_Options. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        EnableControlsInContainer(Me, FRM_Options, False, False, True)
        'UPGRADE_WARNING: Couldn't resolve default property of object FRM_Orientation. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        EnableControlsInContainer(Me, FRM_Orientation, False, False, True)
        BTN_PrintFormat.Visible = False
        BTN_Preview.Enabled = False

        BTN_Print.Text = "OK"

        FRM = FORMMDI.DockLayer.ActiveMDIChild


        'UPGRADE_WARNING: Couldn't resolve default property of object FRM.Tag. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        Select Case CInteger(CStr(FRM.Tag), False)

            ' Hydraulic output starts with selected-only copy ticked; run record clears and locks
            ' it. Any other tag keeps the checkbox's current state.
            Case VisualReportFormEnum.VISUAL_FORM_HYDRAULIC_OUTPUT
                CHK_Selected.CheckState = 1
                CHK_Selected.Enabled = True

            Case VisualReportFormEnum.VISUAL_FORM_RUNRECORD

                CHK_Selected.CheckState = 0
                CHK_Selected.Enabled = False

        End Select
        CHK_Hidden.Enabled = True

        CHK_Selected.Text = "Only Copy &Selected Pipes and Junctions"


        ' The background option is enabled and ticked only when the workspace has a background
        ' picture.
        CHK_BackgroundPicture.Enabled = FORMWorkspace.BackgroundPictureExists

        If FORMWorkspace.BackgroundPictureExists = True Then
            CHK_BackgroundPicture.CheckState = 1
        Else
            CHK_BackgroundPicture.CheckState = 0
        End If

        ' Grid output is always off and locked for copies.
        CHK_PrintGrid.Enabled = False
        CHK_PrintGrid.CheckState = 0
        FRM = Nothing

        FRM_PrintSpecial = Me


        FRM_PrintSpecial.ShowDialog()
    End Sub
	
	''' <summary>
	''' Mirrors ShowCopy, differing only in mode, title, checkbox caption and the hydraulic-output
	''' default, where selected-only starts unticked.
	''' </summary>
	Friend Sub ShowFile()

        Dim FRM As Form
        Dim FRM_PrintSpecial As PrintSpecialForm

        mvarFormUsageType = formusageEnum.formusageFile
        PrintFormatCall = False

        Me.Text = "Export Graphic"
        Me.CMB_Pages.BindStart()
        Me.CMB_Pages.BindEnd()
        'UPGRADE_WARNING: Couldn't resolve default property of object FRM_Options. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        EnableControlsInContainer(Me, FRM_Options, False, False, True)
        'UPGRADE_WARNING: Couldn't resolve default property of object FRM_Orientation. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        EnableControlsInContainer(Me, FRM_Orientation, False, False, True)
        BTN_PrintFormat.Visible = False
        BTN_Preview.Enabled = False

        BTN_Print.Text = "OK"

        FRM = FORMMDI.DockLayer.ActiveMDIChild


        'UPGRADE_WARNING: Couldn't resolve default property of object FRM.Tag. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        Select Case CInteger(CStr(FRM.Tag), False)

            Case VisualReportFormEnum.VISUAL_FORM_HYDRAULIC_OUTPUT
                CHK_Selected.CheckState = 0
                CHK_Selected.Enabled = True

            Case VisualReportFormEnum.VISUAL_FORM_RUNRECORD

                CHK_Selected.CheckState = 0
                CHK_Selected.Enabled = False

        End Select
        CHK_Hidden.Enabled = True

        CHK_Selected.Text = "Only Save &Selected Pipes and Junctions"


        CHK_BackgroundPicture.Enabled = FORMWorkspace.BackgroundPictureExists

        If FORMWorkspace.BackgroundPictureExists = True Then
            CHK_BackgroundPicture.CheckState = 1
        Else
            CHK_BackgroundPicture.CheckState = 0
        End If

        CHK_PrintGrid.Enabled = False
        CHK_PrintGrid.CheckState = 0
        FRM = Nothing

        FRM_PrintSpecial = Me

        FRM_PrintSpecial.ShowDialog()
    End Sub

    ''' <summary>
    ''' Swaps the orientation preview image. CheckedChanged fires on both checking and unchecking,
    ''' so the handler of the button being cleared also runs.
    ''' </summary>
    Private Sub OPT_Orient_Portrait_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Orient_Portrait.CheckedChanged

        IMG_imgOrient_Portrait.Visible = True
        IMG_imgOrient_Landscape.Visible = False

    End Sub

    Private Sub OPT_Orient_Landscape_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Orient_Landscape.CheckedChanged

        IMG_imgOrient_Landscape.Visible = True
        IMG_imgOrient_Portrait.Visible = False

    End Sub

    ''' <summary>
    ''' Fit On One locks both direction checkboxes. The page combo is disabled and then re-enabled,
    ''' so it ends up editable.
    ''' </summary>
    Private Sub OPT_Type_FitOnOne_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Type_FitOnOne.CheckedChanged

        CHK_Horizontal.Enabled = False
        CHK_Vertical.Enabled = False
        CMB_Pages.Enabled = False
        CMB_Pages.Enabled = True

    End Sub

    ''' <summary>
    ''' Fit To Multiple locks the page combo, which PrintSetup then forces to "1", and unlocks the
    ''' horizontal and vertical choices.
    ''' </summary>
    Private Sub OPT_Type_FitToMultiple_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Type_FitToMultiple.CheckedChanged

        CHK_Horizontal.Enabled = False
        CHK_Vertical.Enabled = False
        CMB_Pages.Enabled = False
        CHK_Horizontal.Enabled = True
        CHK_Vertical.Enabled = True

    End Sub

    ''' <summary>
    ''' Normal locks the page combo and both direction checkboxes and clears the direction
    ''' checkboxes so no stale choice remains.
    ''' </summary>
    Private Sub OPT_Type_Normal_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Type_Normal.CheckedChanged

        CHK_Horizontal.Enabled = False
        CHK_Vertical.Enabled = False
        CMB_Pages.Enabled = False
        CHK_Horizontal.CheckState = 0
        CHK_Vertical.CheckState = 0

    End Sub
End Class
