Option Strict Off
Option Explicit On

''' <summary>
''' Confirms a "Same As" copy on a pipe or junction spec window and does it. The caller puts the
''' data of the window into the scratch object (PipeObj(0) or JctObj(0)); on OK the data of the
''' other object (OtherObjIndex), or of this object in the parent scenario, is copied into it;
''' the scratch object keeps its own name.
''' The caller then reloads the window from the scratch object unless Cancelled.
''' </summary>
Partial Friend Class PipeSameAsForm
    Inherits System.Windows.Forms.Form

    ''' <summary>Number of the other object, shown to the user; 0 for parent data.</summary>
    Friend OtherObjTag As Integer
    ''' <summary>Index of the other object, or the parent scenario's data index for parent data.</summary>
    Friend OtherObjIndex As Integer
    ''' <summary>Junction type, for parent junction data.</summary>
    Friend OtherJctType As Integer
    Friend Cancelled As Boolean = True

    Private Enum SameAsKindEnum
        Jct
        JctParent
        Pipe
        PipeParent
    End Enum
    Private SameAsKind As SameAsKindEnum

    Friend Sub ShowJctSameAs(ByVal Owner As IWin32Window)
        SameAsKind = SameAsKindEnum.Jct
        Me.Text = "Junction Same As"
        LBL_Message.Text = "Copy the data of junction J" & ToSTR(OtherObjTag) & " (" & JctObj(OtherObjIndex).Name & ") into this junction?"
        ShowDialog(Owner)
    End Sub

    Friend Sub ShowJctSameAsParent(ByVal Owner As IWin32Window)
        SameAsKind = SameAsKindEnum.JctParent
        Me.Text = "Junction Same As Parent"
        LBL_Message.Text = "Copy this junction's data from the parent scenario, undoing the changes made in this scenario?"
        ShowDialog(Owner)
    End Sub

    Friend Sub ShowPipeSameAs(ByVal Owner As IWin32Window)
        SameAsKind = SameAsKindEnum.Pipe
        Me.Text = "Pipe Same As"
        LBL_Message.Text = "Copy the data of pipe P" & ToSTR(OtherObjTag) & " (" & PipeObj(OtherObjIndex).Name & ") into this pipe?"
        ShowDialog(Owner)
    End Sub

    Friend Sub ShowPipeSameAsParent(ByVal Owner As IWin32Window)
        SameAsKind = SameAsKindEnum.PipeParent
        Me.Text = "Pipe Same As Parent"
        LBL_Message.Text = "Copy this pipe's data from the parent scenario, undoing the changes made in this scenario?"
        ShowDialog(Owner)
    End Sub

    Private Sub PipeSameAsForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetFonts(Me)
    End Sub

    Private Sub BTN_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_OK.Click
        Dim KeepName As String
        Dim ParentTag As Integer
        Dim ParentData As String = ""

        Try
            Select Case SameAsKind
                Case SameAsKindEnum.Jct
                    KeepName = JctObj(0).Name
                    JctObj(0).CopyMeFrom(JctObj(OtherObjIndex), 5)
                    JctObj(0).Name = KeepName

                Case SameAsKindEnum.JctParent
                    ScenarioMgr.GetParentJctInfo(OtherObjIndex, ParentTag, ParentData)
                    If String.IsNullOrEmpty(ParentData) Then Exit Sub
                    Dim ParentJct As New CJctCommon
                    ParentJct.InitializeJctType(OtherJctType)
                    ParentJct.ParseData(ParentData)
                    KeepName = JctObj(0).Name
                    JctObj(0).CopyMeFrom(ParentJct, 5)
                    JctObj(0).Name = KeepName

                Case SameAsKindEnum.Pipe
                    KeepName = PipeObj(0).Name
                    PipeObj(0).CopyMeFrom(PipeObj(OtherObjIndex), 5)
                    PipeObj(0).Name = KeepName

                Case SameAsKindEnum.PipeParent
                    ScenarioMgr.GetParentPipeInfo(OtherObjIndex, ParentTag, ParentData)
                    If String.IsNullOrEmpty(ParentData) Then Exit Sub
                    Dim ParentPipe As New CPipe
                    ParentPipe.ThisIsATempObj = True
                    ParentPipe.ParseData(ParentData)
                    KeepName = PipeObj(0).Name
                    PipeObj(0).CopyMeFrom(ParentPipe, 5)
                    PipeObj(0).Name = KeepName
            End Select
        Catch ex As Exception
            ShowMessage(ex, Me)
            Exit Sub
        End Try

        Cancelled = False
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub BTN_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Cancel.Click
        Cancelled = True
        Me.Close()
    End Sub

End Class
