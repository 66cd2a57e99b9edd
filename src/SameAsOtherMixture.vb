Option Strict Off
Option Explicit On

Partial Friend Class SameAsOtherMixture
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' The values start at 1, so a mvarFormUsageType of 0 means no mode was chosen.
    ''' </summary>
    Private Enum formusageEnum
        formusageSameAs = 1
        formusageLoadFromFile
    End Enum


    Private mvarFormUsageType As Short

    Private Sub LoadMixturesIntoCombo_KEEP(ByRef LocalParentForm As System.Windows.Forms.Form)



    End Sub

    Public Sub ShowSameAs_KEEP(ByRef LocalParentForm As System.Windows.Forms.Form)


    End Sub
    Public Sub ShowLoadFromFile(ByRef LocalParentForm As System.Windows.Forms.Form)
        '----------------------------------------------------------------------------------------
        ' 7/17/2014 - converting to a list box that has checks next to it to allow you to check multiple mixtures
        '----------------------------------------------------------------------------------------
        mvarFormUsageType = formusageEnum.formusageLoadFromFile
        LBL_Heading.Text = "Mixtures in the File:"

        LST_Mixtures.Visible = False

        ' The checked list takes the bounds of the hidden single-select list, so it fills the same
        ' space.
        With LST_LoadMixures
            .Visible = True
            .Left = LST_Mixtures.Left
            .Top = LST_Mixtures.Top
            .Height = LST_Mixtures.Height
            .Width = LST_Mixtures.Width
            ' A value of -1 clears any selection, so nothing starts highlighted.
            .SelectedIndex = -1
        End With

    End Sub

    Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click

        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel


    End Sub

    Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_OK.Click
        '---------------------------------------------------------------------------------------------
        ' 11/30/2015 - modified to use COMMON.ShowMessage()
        '---------------------------------------------------------------------------------------------
        Dim Msg As String
        ' Only the same-as mode needs a selection. Any other value, including the unset 0, goes
        ' straight to OK.
        If mvarFormUsageType = formusageEnum.formusageSameAs Then

            If (LST_Mixtures.SelectedIndex >= 0) Then
                ' go ahead we have made a choice:
            Else
                Msg = "You have not chosen a mixture yet."
                COMMON.ShowMessage(Msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
        Else
            ' no checks on the load mixture option because we have to decide to keep all of them or not below ( we are not using a combo box)
        End If
        ' Setting DialogResult closes the modal dialog and returns OK to the caller. BTN_OK has no
        ' DialogResult of its own, so the Exit Sub above keeps the dialog open.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK


    End Sub

    Private Sub SameAsOtherMixture_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CommonControls.SetFonts(Me)
    End Sub
End Class
