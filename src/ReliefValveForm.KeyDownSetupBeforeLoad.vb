' Handles keyboard hotkeys for the relief valve junction form and prepares the form before its
' data is loaded. F2 toggles highlighting of the input fields. The fields that get the highlight
' color depend on the valve type, the open and close types, the loss model and the remote sensing
' and surge anticipation check boxes. Turning highlighting off restores window and control colors.
' F5 picks a junction to jump to and reuses the Jump button handler, and F1 reuses the Help button
' handler. SetupFormBeforeLoad resets the cancel and jump state, fills the profile list, arranges
' the form and loads common junction data before sizing its grids.
Option Explicit On
Imports C1.Win.C1FlexGrid.Classic
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports EngUnits

Partial Friend Class ReliefValveForm
    Inherits System.Windows.Forms.Form
    Implements JUNCTION.iCommonJunctionForm, JUNCTION.iSpecWinCurveData, JUNCTION.iSpecWinOptimization

#Region "Form Status Variables"
    ''' <summary>
    ''' SetupFormBeforeLoad resets the form ForeColor only while this flag is False.
    ''' </summary>
    Friend AFTListBoxesInitialized As Boolean
#End Region

    Public WithEvents GRD_RateLimits As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
    Public WithEvents TXT_RemoteSetpoint_Low As System.Windows.Forms.TextBox
    Public WithEvents TXT_RemoteSetpoint_High As System.Windows.Forms.TextBox
    Public WithEvents TXT_OrificeCd As System.Windows.Forms.TextBox
    Public WithEvents TXT_OrificeEffArea As System.Windows.Forms.TextBox
    Public WithEvents OPT_AreaSource_API526 As System.Windows.Forms.RadioButton

#Region "Form Hotkeys"
    'Checks for hot keys
    Private Sub ReliefValveForm_KeyDown(eventSender As System.Object, eventArgs As System.Windows.Forms.KeyEventArgs) _
            Handles Me.KeyDown

        Dim KeyCode, ShiftState As Integer
        Dim TmpColor, NormalColor As Color

        KeyCode = eventArgs.KeyCode
        ' Modifier bits sit above the low 16 bits of KeyData, so integer division by &H10000
        ' shifts them down; for example, Shift (&H10000) gives 1 and Control (&H20000) gives 2.
        ShiftState = eventArgs.KeyData \ &H10000

        ' In EXE_Mode, runtime errors in this handler are skipped and the next statement runs.
        If EXE_Mode Then On Error Resume Next

        If KeyCode = System.Windows.Forms.Keys.F2 Then
            HighlightOn = Not HighlightOn
            ' The main window's highlight menu routine is called when the form's flag no longer
            ' matches the highlight setting stored in COMPDATA.
            If HighlightOn <> COMPDATA.ParameterData.Highlight Then FORMMDI.MNU_OptionsHighlight(True)
            If HighlightOn = True Then

                '-- change background color of edit controls...
                TmpColor = JUNCTION.GetHighlightColor()

                ' NormalColor takes the highlight color here so that the shared Elevation line
                ' after the branch also gets highlighted.
                NormalColor = TmpColor

                ' An internal valve highlights the downstream pipe but greys back pressure, an
                ' exit valve does the reverse, and an inline exit valve highlights all three
                ' fields.
                If OPT_ValveType_Internal.Checked = True Then

                    LBL_ConnectedPipe_Downstream.BackColor = TmpColor
                    TXT_Pressure.BackColor = TmpColor
                    TXT_BackPressure.BackColor = SystemColors.Control

                ElseIf OPT_ValveType_Exit.Checked = True Then

                    LBL_ConnectedPipe_Downstream.BackColor = SystemColors.Control
                    TXT_Pressure.BackColor = TmpColor
                    TXT_BackPressure.BackColor = TmpColor

                ElseIf OPT_ValveType_InlineExit.Checked = True Then

                    LBL_ConnectedPipe_Downstream.BackColor = TmpColor
                    TXT_Pressure.BackColor = TmpColor
                    TXT_BackPressure.BackColor = TmpColor

                End If

                If OPT_OpenType_Pressure.Checked = True Then
                    TXT_Overpressure.BackColor = TmpColor
                End If
                If OPT_CloseType_Pressure.Checked = True Then
                    TXT_Overpressure.BackColor = TmpColor
                End If

                ' This overrides the valve-type choice above, so a disabled pressure box ends up
                ' grey whatever the valve type is.
                With TXT_Pressure
                    If .Enabled = True Then
                        .BackColor = TmpColor
                    Else
                        .BackColor = SystemColors.Control
                    End If
                End With
                With TXT_BlowdownPressure
                    If .Enabled = True Then
                        .BackColor = TmpColor
                    Else
                        .BackColor = SystemColors.Control
                    End If
                End With

                ' The loss field is highlighted only for a constant Cv, Kv or K loss.
                If OPT_Loss_CvConstant.Checked = True Or OPT_Loss_KvConstant.Checked = True Or
                        OPT_Loss_KConstant.Checked Then _
                        TXT_Loss.BackColor = TmpColor

                With TXT_FullOpenLoss
                    If OPT_LinearLoss.Checked Then
                        If .Enabled = True Then .BackColor = TmpColor
                    End If
                End With

                ' Options 0, 5, 7 and 8 of the loss model frame also need the xt field, so it is
                ' highlighted for them.
                Select Case CommonControls.GetOption(FRM_LossModel, -1)
                    Case 0, 5, 7, 8
                        TXT_xt.BackColor = TmpColor

                End Select

                Dim Tmpint As Integer = CMB_BaseAreaType.AFTListSelectedValue
                ' Base area types 2 and 3 are the ones that use the user-entered base area.
                If Tmpint = 2 Or Tmpint = 3 Then TXT_UserBaseArea.BackColor = TmpColor

                With TXT_RemoteSetpoint_High
                    ' The high remote setpoint counts as an input only when remote sensing is
                    ' checked and the box is enabled. Otherwise it is greyed.
                    If CHK_RemoteSensing.Checked = True Then
                        If .Enabled Then
                            .BackColor = TmpColor
                        Else
                            .BackColor = SystemColors.Control
                        End If
                    Else
                        .BackColor = SystemColors.Control
                    End If
                End With
                With TXT_RemoteSetpoint_Low
                    ' The low remote setpoint follows surge anticipation the same way the high
                    ' setpoint follows remote sensing.
                    If CHK_SurgeAnticipation.Checked = True Then
                        If .Enabled Then
                            .BackColor = TmpColor
                        Else
                            .BackColor = SystemColors.Control
                        End If
                    Else
                        .BackColor = SystemColors.Control
                    End If
                End With

                ' With the API 526 area source the effective area is not entered, so it is greyed,
                ' while Cd is highlighted in every case.
                If OPT_AreaSource_API526.Checked Then
                    TXT_OrificeEffArea.BackColor = SystemColors.Control
                Else
                    TXT_OrificeEffArea.BackColor = TmpColor
                End If
                TXT_OrificeCd.BackColor = TmpColor

            Else

                ' In the off branch the two locals swap roles. NormalColor becomes the window
                ' color and TmpColor the grey control color, so the shared lines after End If give
                ' the upstream pipe label grey and Elevation the window color.
                NormalColor = SystemColors.Window
                TmpColor = SystemColors.Control

                LBL_ConnectedPipe_Downstream.BackColor = TmpColor
                TXT_Pressure.BackColor = NormalColor
                TXT_Overpressure.BackColor = NormalColor

                ' Overpressure was already reset to the window color just above, so this branch
                ' leaves it unchanged.
                If OPT_CloseType_Never.Checked Then
                    TXT_Overpressure.BackColor = NormalColor
                End If

                If OPT_Loss_CvConstant.Checked = True Or OPT_Loss_KvConstant.Checked = True Then _
                        TXT_xt.BackColor = NormalColor
                Select Case CommonControls.GetOption(FRM_LossModel, -1)
                    Case 0, 5, 7, 8
                        TXT_xt.BackColor = NormalColor
                End Select

                With TXT_BlowdownPressure
                    If .Enabled = True Then
                        .BackColor = NormalColor
                    Else
                        .BackColor = SystemColors.Control
                    End If
                End With

                '-- handle backpressure and loss field appropriately based on type...
                If OPT_ValveType_Internal.Checked Then
                    TXT_BackPressure.BackColor = TmpColor
                ElseIf OPT_ValveType_Exit.Checked Or OPT_ValveType_InlineExit.Checked Then
                    TXT_BackPressure.BackColor = NormalColor
                End If
                TXT_Loss.BackColor = NormalColor

                '-- set backcolor for constants depending on whether they are active or not...
                With TXT_UserBaseArea
                    ' Enabled state decides the color here, matching how the user base area is
                    ' treated when highlighting is on.
                    If .Enabled = True Then
                        .BackColor = NormalColor
                    Else
                        .BackColor = TmpColor
                    End If
                End With

                '-- set backcolor for constants depending on whether they are active or not...
                With TXT_FullOpenLoss
                    ' With nonlinear loss the full-open loss field is greyed, whether or not it is
                    ' enabled.
                    If OPT_LinearLoss.Checked Then
                        If .Enabled = True Then
                            .BackColor = NormalColor
                        Else
                            .BackColor = TmpColor
                        End If
                    ElseIf OPT_NonlinearLoss.Checked Then
                        .BackColor = TmpColor
                    End If
                End With

                With TXT_RemoteSetpoint_High
                    If CHK_RemoteSensing.Checked = True Then
                        If .Enabled Then
                            .BackColor = NormalColor
                        Else
                            .BackColor = TmpColor
                        End If
                    Else
                        .BackColor = TmpColor
                    End If
                End With
                With TXT_RemoteSetpoint_Low
                    If CHK_SurgeAnticipation.Checked = True Then
                        If .Enabled Then
                            .BackColor = NormalColor
                        Else
                            .BackColor = TmpColor
                        End If
                    Else
                        .BackColor = TmpColor
                    End If
                End With

                If OPT_AreaSource_API526.Checked Then
                    TXT_OrificeEffArea.BackColor = SystemColors.Control
                Else
                    TXT_OrificeEffArea.BackColor = NormalColor
                End If
                TXT_OrificeCd.BackColor = NormalColor
            End If
            ' Both branches meet here. With highlighting on, the upstream label and Elevation both
            ' get the highlight color. With it off, the label is grey and Elevation uses the
            ' window color.
            LBL_ConnectedPipe_Upstream.BackColor = TmpColor
            TXT_Elevation.BackColor = NormalColor

        ElseIf eventArgs.Modifiers = System.Windows.Forms.Keys.Control And eventArgs.KeyCode = System.Windows.Forms.Keys.K Then

            ' Ctrl+K ends the handler at once, before the F5 and F1 tests are reached.
            Exit Sub

        ElseIf KeyCode = System.Windows.Forms.Keys.F5 And MaxJctIndex > 1 And
            FormUsage <> GlobalMod.specwinUsageEnum.specwinUsageNormalNoJump Then

            ' Jumping needs more than one junction and a form usage other than the no-jump mode. A
            ' negated current index makes FindNextJct search backward, and True limits the search
            ' to junctions of the same type.
            Select Case eventArgs.Modifiers
                Case System.Windows.Forms.Keys.Control 'find previous junction
                    JumpToJctIndex = JUNCTION.FindNextJct(-CurrentJctIndex, False)

                Case System.Windows.Forms.Keys.Shift 'find next junction of same type
                    JumpToJctIndex = JUNCTION.FindNextJct(CurrentJctIndex, True)

                Case System.Windows.Forms.Keys.Control + System.Windows.Forms.Keys.Shift
                    'find previous junction of same type
                    JumpToJctIndex = JUNCTION.FindNextJct(-CurrentJctIndex, True)

                Case Else 'find next junction
                    JumpToJctIndex = JUNCTION.FindNextJct(CurrentJctIndex, False)

            End Select
            ' The jump target is set first because the Jump button handler is called right after
            ' to perform the move.
            BTN_Jump_Click(BTN_Jump, New System.EventArgs())
            KeyCode = 0

        ElseIf KeyCode = System.Windows.Forms.Keys.F1 Then

            ' F1 opens help by calling the Help button's click handler directly.
            BTN_Help_Click(BTN_Help, New System.EventArgs())
            KeyCode = 0

        End If

    End Sub
#End Region
#Region "Form Setup Code"
    ''' <summary>
    ''' Prepares controls and state in a fixed order: images, status flags, form object, profile
    ''' list, tab icons, layout, and then the common junction data load, with grid sizing last.
    ''' </summary>
    Private Sub SetupFormBeforeLoad()

        'set control icons
        LoadImages()

        'set form status variables
        Cancelled = False
        ' Both jump targets start at zero for this showing of the form, along with the cleared
        ' cancel flag.
        JumpToJctIndex = 0
        JumpToPipeIndex = 0

        'reset forecolor to fix form transparency problem with windows 7
        If AFTListBoxesInitialized = False Then
            Me.ForeColor = SystemColors.WindowText
        End If

        SetFormObj()

        RawDataFileName = "None"

        With LST_Profiles
            ' The five profiles are added between BindStart and BindEnd with values 0 to 4.
            ' General is then selected by its text rather than by its value.
            .BindStart()
            .AFTListAdd("General", 0)
            .AFTListAdd("Passive", 1)
            .AFTListAdd("Pilot Operated", 2)
            .AFTListAdd("Rupture Disk", 3)
            .AFTListAdd("Surge Anticipator", 4)
            .BindEnd()

            .AFTListSetSelectedItem("General", True)

        End With

        'Set tab icons
        SetTabIconImages()
        ' The tab control takes the TabIcons list after SetTabIconImages has run.
        TAB_Specs.ImageList = TabIcons

        ArrangeForm()

        'Load common screen data
        New_JctLoad()

        'make grid compact and appropriate size
        SizeGridGeneric(GRD_Constants, 10, 0, False, False)
        ' The loss multiplier grid is sized by its top and bottom rows only, unlike the constants
        ' and rate limits grids. All three are sized after the junction data has been loaded.
        SizeGridGenericTopBottomRowsOnly(GRD_LossMultiplier, 10, 0)
        SizeGridGeneric(GRD_RateLimits, 10, 0, False, False)

    End Sub
#End Region

End Class
