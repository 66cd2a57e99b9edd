Option Strict Off
Option Explicit On

''' <summary>
''' Picks a junction's icon, its turn and its colour. The caller sets IconJctType, IconIdx,
''' IconRotation and IconColor (and tbColor.Color), calls LoadIcons and shows the form; OK hands
''' the choice back in the same properties, and Reset To Default returns DialogResult.Yes.
''' </summary>
Partial Friend Class IconForm
    Inherits System.Windows.Forms.Form

    Friend IconJctType As Integer
    Friend IconIdx As Integer
    Friend IconRotation As System.Drawing.RotateFlipType = RotateFlipType.RotateNoneFlipNone
    Friend IconColor As System.Drawing.Color

    Private Loading As Boolean

    ''' <summary>
    ''' Lists the icons that exist for the junction type, in the workspace's icon style.
    ''' </summary>
    Friend Sub LoadIcons()
        Dim Style As String
        Dim TypeText As String = ToSTR(IconJctType)
        Dim Index As Integer

        If WorkspacePref.JctIconStyle = JctIconStyleEnum.jcticonstyleTransparent Then Style = "z" Else Style = "x"

        Loading = True
        LVW_Icons.BeginUpdate()
        LVW_Icons.Items.Clear()
        ImageList1.Images.Clear()
        LVW_Icons.LargeImageList = ImageList1

        For Each Key As String In WORKMOD.JunctionImages.GetAllImages().Keys
            ' A key is the style letter, the type, the two-digit icon index and 0.
            If Key.Length <> TypeText.Length + 4 Then Continue For
            If Not Key.StartsWith(Style & TypeText, StringComparison.OrdinalIgnoreCase) Then Continue For
            If Not Integer.TryParse(Key.Substring(1 + TypeText.Length, 2), Index) Then Continue For

            ImageList1.Images.Add(GetJunctionIcon(IconJctType, Index, RotateFlipType.RotateNoneFlipNone, IconColor, False))
            Dim Item As ListViewItem = LVW_Icons.Items.Add(ToSTR(Index), ImageList1.Images.Count - 1)
            Item.Tag = Index
            If Index = IconIdx Then Item.Selected = True
        Next
        LVW_Icons.EndUpdate()
        Loading = False

        ShowPreview()
    End Sub

    Private Sub ShowPreview()
        PIC_Preview.Image = GetJunctionIcon(IconJctType, IconIdx, IconRotation, IconColor, False)
    End Sub

    Private Sub IconForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetFonts(Me)
    End Sub

    Private Sub LVW_Icons_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles LVW_Icons.SelectedIndexChanged
        If Loading Or LVW_Icons.SelectedItems.Count = 0 Then Exit Sub
        IconIdx = CInt(LVW_Icons.SelectedItems(0).Tag)
        ShowPreview()
    End Sub

    Private Sub BTN_RotateRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_RotateRight.Click
        ' RotateFlipType values 0-3 and 4-7 are the four turns without and with a flip; the flip is kept.
        IconRotation = CType((IconRotation And 4) Or ((IconRotation + 1) And 3), RotateFlipType)
        ShowPreview()
    End Sub

    Private Sub BTN_RotateLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_RotateLeft.Click
        IconRotation = CType((IconRotation And 4) Or ((IconRotation + 3) And 3), RotateFlipType)
        ShowPreview()
    End Sub

    Private Sub BTN_Color_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Color.Click
        tbColor.Color = IconColor
        If tbColor.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        IconColor = tbColor.Color
        LoadIcons()
    End Sub

    Private Sub BTN_Reset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Reset.Click
        IconIdx = ToolboxData(IconJctType).UserDefaultIcon
        IconRotation = ToolboxData(IconJctType).UserDefaultRotation
        IconColor = ToolboxData(IconJctType).UserDefaultColor
        Me.DialogResult = DialogResult.Yes
        Me.Close()
    End Sub

    Private Sub BTN_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_OK.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

End Class
