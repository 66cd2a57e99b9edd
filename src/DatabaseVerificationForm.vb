Option Strict Off
Option Explicit On

''' <summary>
''' Lists the junctions whose database component was not found or whose data differ from the
''' database, from the status CheckCustomJctDBData has just set on each junction. OK goes on;
''' Cancel stops.
''' </summary>
Partial Friend Class DatabaseVerificationForm
    Inherits System.Windows.Forms.Form

    Private Sub DatabaseVerificationForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetFonts(Me)

        LVW_Jcts.Columns.Add("Junction", 80)
        LVW_Jcts.Columns.Add("Name", 140)
        LVW_Jcts.Columns.Add("Component", 140)
        LVW_Jcts.Columns.Add("Status", 140)

        For i As Integer = 1 To MaxJctIndex
            Dim Status As String
            Select Case JctObj(i).CustomJctStatusFlag
                Case CustomJctStatusEnum.CustomJctStatusNotInDatabase
                    Status = "Not in database"
                Case CustomJctStatusEnum.CustomJctStatusDataChanged
                    Status = "Data differ from database"
                Case Else
                    Continue For
            End Select
            Dim Item As ListViewItem = LVW_Jcts.Items.Add("J" & ToSTR(JctObj(i).Number))
            Item.SubItems.Add(JctObj(i).Name)
            Item.SubItems.Add(JctObj(i).CustomName)
            Item.SubItems.Add(Status)
        Next
    End Sub

    Private Sub BTN_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_OK.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

End Class
