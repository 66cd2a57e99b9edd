Option Strict Off
Option Explicit On

''' <summary>
''' The "Same As" dialog of the pipe and junction spec windows, also used for the global edit of
''' annotations. It lists the parameters of the source object (FillEditGrid) with a tick box each;
''' on OK the ticked parameters of the other object (OtherObjIndex), or of this object in the
''' parent scenario, are copied into the scratch object (PipeObj(0) or JctObj(0)) that holds the
''' spec window's data. The caller reloads the window from it unless Cancelled. For annotations the
''' caller copies the ticked rows of GRD_SpecificPipeChanges itself.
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

    Private SourceJct As CJctCommon
    Private SourcePipe As CPipe

    Friend Sub ShowJctSameAs(ByVal Owner As IWin32Window)
        Me.Text = "Junction Same As"
        LBL_Message.Text = "Tick the data of junction J" & ToSTR(OtherObjTag) & " (" & JctObj(OtherObjIndex).Name & ") to copy into this junction."
        SourceJct = JctObj(OtherObjIndex)
        SourceJct.FillEditGrid(GRD_SpecificPipeChanges)
        ShowDialog(Owner)
    End Sub

    Friend Sub ShowJctSameAsParent(ByVal Owner As IWin32Window)
        Dim ParentTag As Integer
        Dim ParentData As String = ""

        Me.Text = "Junction Same As Parent"
        LBL_Message.Text = "Tick the data to take back from this junction in the parent scenario."
        ScenarioMgr.GetParentJctInfo(OtherObjIndex, ParentTag, ParentData)
        If String.IsNullOrEmpty(ParentData) Then Exit Sub
        SourceJct = New CJctCommon
        SourceJct.ThisIsATempObj = True
        SourceJct.InitializeJctType(OtherJctType)
        SourceJct.ParseData(ParentData)
        SourceJct.FillEditGrid(GRD_SpecificPipeChanges)
        ShowDialog(Owner)
    End Sub

    Friend Sub ShowPipeSameAs(ByVal Owner As IWin32Window)
        Me.Text = "Pipe Same As"
        LBL_Message.Text = "Tick the data of pipe P" & ToSTR(OtherObjTag) & " (" & PipeObj(OtherObjIndex).Name & ") to copy into this pipe."
        SourcePipe = PipeObj(OtherObjIndex)
        SourcePipe.FillEditGrid(GRD_SpecificPipeChanges)
        ShowDialog(Owner)
    End Sub

    Friend Sub ShowPipeSameAsParent(ByVal Owner As IWin32Window)
        Dim ParentTag As Integer
        Dim ParentData As String = ""

        Me.Text = "Pipe Same As Parent"
        LBL_Message.Text = "Tick the data to take back from this pipe in the parent scenario."
        ScenarioMgr.GetParentPipeInfo(OtherObjIndex, ParentTag, ParentData)
        If String.IsNullOrEmpty(ParentData) Then Exit Sub
        SourcePipe = New CPipe
        SourcePipe.ThisIsATempObj = True
        SourcePipe.ParseData(ParentData)
        SourcePipe.FillEditGrid(GRD_SpecificPipeChanges)
        ShowDialog(Owner)
    End Sub

    ''' <summary>
    ''' Lists the settings of the edited annotation so the user ticks those to apply to every
    ''' annotation being edited.
    ''' </summary>
    Friend Sub ShowAnnotationSameAs(ByVal Owner As IWin32Window, ByVal TempAnnotation As CAnnotation)
        Me.Text = "Annotation Global Edit"
        LBL_Message.Text = "Tick the settings to apply to all the annotations being edited."
        TempAnnotation.FillEditGrid(GRD_SpecificPipeChanges)
        ShowDialog(Owner)
    End Sub

    Private Sub PipeSameAsForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetFonts(Me)
        With GRD_SpecificPipeChanges
            .ShowButtons = C1.Win.C1FlexGrid.ShowButtonsEnum.Always
            .Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
            If .Cols > 1 Then .AutoSizeCols(1, .Cols - 1, 10)
        End With
    End Sub

    Private Sub SetAllChecks(ByVal Checked As Boolean)
        With GRD_SpecificPipeChanges
            If .Cols < 2 Then Exit Sub
            For r As Integer = 0 To .Rows - 1
                If .Cell(CellPropertySettings.flexcpChecked, r, 1) <> CellCheckedSettings.flexNoCheckbox Then
                    If Checked Then
                        .Cell(CellPropertySettings.flexcpChecked, r, 1) = CellCheckedSettings.flexChecked
                    Else
                        .Cell(CellPropertySettings.flexcpChecked, r, 1) = CellCheckedSettings.flexUnchecked
                    End If
                End If
            Next
        End With
    End Sub

    Private Sub BTN_All_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_All.Click
        SetAllChecks(True)
    End Sub

    Private Sub BTN_None_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_None.Click
        SetAllChecks(False)
    End Sub

    Private Sub BTN_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_OK.Click
        Try
            If SourceJct IsNot Nothing Then
                JctObj(0).CopyDataFromGrid(SourceJct, GRD_SpecificPipeChanges)
            ElseIf SourcePipe IsNot Nothing Then
                PipeObj(0).CopyDataFromGrid(SourcePipe, GRD_SpecificPipeChanges)
            End If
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
