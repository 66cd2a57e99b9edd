' Shows a dialog listing the junctions that lack a reference pressure, with one of three
' explanatory messages above the grid. A caller picks the message by setting IsSystemCurve or
' IsAfterSpecialJctChange before the form loads. Each setter writes its text into LBL_Message at
' once, and Load writes the general text only when neither flag is set. The grid can be copied to
' the clipboard and scrolled by the wheel in steps of five rows, and F1 opens the same help topic
' as the Help button.
Option Strict Off
Option Explicit On
Imports AFT.FormMisc
Imports AFT.BatchIO
Partial Friend Class PressureNotDefinedForm
    Inherits System.Windows.Forms.Form
    Private Sub BTN_Copy_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Copy.Click
        CopyGridToClipboard(GRD_PressuresNotDefined)
    End Sub

    Private Sub PressureNotDefinedForm_KeyDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Dim KeyCode As Integer = eventArgs.KeyCode
        Dim Shift As Integer = eventArgs.KeyData \ &H10000
        If eventArgs.Modifiers = Keys.Control And eventArgs.KeyCode = Keys.K Then
            'CONTROL  K
        ElseIf KeyCode = System.Windows.Forms.Keys.F1 Then
            ' F1 is routed to the Help button's handler so both reach the same help topic.
            Call BTN_Help_Click(BTN_Help, New System.EventArgs())
        End If
    End Sub

    Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click
        Dialog.Get_Help(536)
    End Sub

    Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_OK.Click
        Me.Close()
    End Sub

    Private Sub BTN_Print_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Print.Click

    End Sub

    Private Sub PressureNotDefinedForm_Activated(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
        ' Set on each activation so that pressing Enter triggers OK and closes the form.
        Me.AcceptButton = BTN_OK
    End Sub

    Private Sub PressureNotDefinedForm_Load(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        SetFonts(Me)
        ' The general message stands unless IsSystemCurve or IsAfterSpecialJctChange has put its
        ' own message in LBL_Message before the form loads.
        If Not (IsSystemCurve Or IsAfterSpecialJctChange) Then LBL_Message.Text = AFTAppName & " requires a pressure to be defined somewhere in the network to be used as a reference point.  Additional reference pressures must also be supplied in certain cases, such as upstream of a PRV.  Below is a list of the junctions that do not have a reference pressure defined on the upstream side, downstream side or both.  Please click on OK and correct the problems.  Click the Help button for additional information."
        ' Only IsSystemCurve is cleared after the message is chosen, so a later load of this
        ' instance falls back to the general text unless the flag is set again.
        ' IsAfterSpecialJctChange keeps its value.
        IsSystemCurve = False

        SizeGridGeneric(GRD_PressuresNotDefined, 10, 0, False, False)
    End Sub

    Private Sub PressureNotDefinedForm_FormClosed(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
    End Sub

    Private Sub GRD_PressuresNotDefined_MouseWheel(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles GRD_PressuresNotDefined.MouseWheel
        With GRD_PressuresNotDefined
            ' Wheel up moves the view five rows toward the top only while the first visible row is
            ' not row 0. Wheel down moves it five rows only while the last row is not yet in view.
            ' Both sides of each And are evaluated.
            If e.Delta > 0 And .TopRow >= 1 Then
                .TopRow -= 5
            ElseIf e.Delta < 0 And .BottomRow < .Rows - 1 Then
                .TopRow += 5
            End If
        End With
    End Sub
    ''' <summary>
    ''' True replaces the label text with the pump/system curve message; False only clears the flag
    ''' and leaves the current text.
    ''' </summary>
    Friend Property IsSystemCurve() As Boolean
        Get
            Return mvarIsSystemCurve
        End Get
        Set(ByVal Value As Boolean)
            mvarIsSystemCurve = Value
            If Value Then
                Dim message As String = "The process of making a pump/system curve requires " & AFTAppName
                message &= " to change pumps with curves to pumps with assigned flows. Click the Graph Data window Information button."
                message &= " The system curve cannot be created because this mode configuration lacks a reference pressure."
                message &= " Click the Help button for additional information."
                LBL_Message.Text = message
            End If
        End Set
    End Property
    ''' <summary>
    ''' Backing field for IsSystemCurve; it stays False until a caller sets it.
    ''' </summary>
    Dim mvarIsSystemCurve As Boolean
    ''' <summary>
    ''' True swaps in the message for a junction state change that left part of the system
    ''' without a reference pressure; False leaves the label text as it is.
    ''' </summary>
    Friend Property IsAfterSpecialJctChange() As Boolean
        Get
            Return mvarIsAfterSpecialJctChange
        End Get
        Set(ByVal Value As Boolean)
            mvarIsAfterSpecialJctChange = Value
            If Value Then
                Dim message As String = AFTAppName & " has changed a junction state that has isolated part of the system."
                message &= " This can happen, for example, when a valve closes or a pump starts operating in a controlled manner."
                message &= " This new model configuration now is NOT defined beacuse there is one or more areas that do not have a reference pressure defined."
                message &= " Below is a list of the junctions that do not have a reference pressure, defined on the upstream side, downstream side or both."
                message &= " Please click OK and change the model to include the required reference pressures. Click the Help button for more information on this issue."
                LBL_Message.Text = message
            End If
        End Set
    End Property
    ''' <summary>
    ''' Backing field for IsAfterSpecialJctChange, which Load reads to keep the junction-change
    ''' message.
    ''' </summary>
    Dim mvarIsAfterSpecialJctChange As Boolean
End Class
