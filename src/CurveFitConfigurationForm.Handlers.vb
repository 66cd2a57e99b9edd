Option Strict Off
Option Explicit On

' The curve fit window's load, and its grid edit menu: paste, clear, import, copy and the change of the
' maximum number of data points, acting on the grid whose edit button opened the menu
' (CurrentEditGrid), as the other windows' grid edit menus do.
Partial Friend Class CurveFitConfigurationForm

    Private Sub CurveFitConfigurationForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' As the program's other windows on load: the fonts follow the screen's DPI.
        SetFonts(Me)
    End Sub

    Private Sub mEditGrid_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mEditGrid.ItemClicked
        Dim EditGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic

        Select Case CurrentEditGrid
            Case EditGridEnum.editgridPressDensity
                EditGrid = GRD_PressDensity
            Case EditGridEnum.editgridPressEnthalpy
                EditGrid = GRD_PressEnthalpy
            Case Else
                EditGrid = GRD_Data
        End Select

        ' The menu is hidden before the chosen action runs.
        mEditGrid.Hide()

        Select Case e.ClickedItem.Name
            Case mPaste.Name
                PasteFromClipboard(EditGrid)
            Case mClear.Name
                ClearRawData(CurrentEditGrid)
            Case mImport.Name
                ' Files are imported into the data grid only.
                If CurrentEditGrid = EditGridEnum.editgridData Then ImportFile()
            Case mCopy.Name
                CopyGridData(EditGrid)
            Case mChangeMaxDataPoints.Name
                ChangeMaxAllowedDataPoints(EditGrid, Me)
        End Select
    End Sub

End Class
