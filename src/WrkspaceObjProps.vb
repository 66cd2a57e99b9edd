' Shows a properties panel for a selected pipe or junction, with an input grid and an output grid
' inside two collapsible navigation-bar groups, or else an information panel when no object is
' loaded. LoadData binds the tables, chooses which groups start expanded, then calls
' SetStatusGroupHeights and setgridsizes. SetStatusGroupHeights shares the free height among the
' expanded groups, and it runs again on every repaint and whenever a group expands or collapses.
' SuppressNavGroupResize is set only while that sharing runs, so the expand and collapse handlers
' do not call it again.
Imports System.Drawing.Drawing2D
Imports DevExpress.XtraNavBar
Partial Friend Class WrkspaceObjProps
    'VERSION 8.0.0 SOURCE FILE
    Private SuppressNavGroupResize As Boolean = False

    ''' <summary>
    ''' Hides the grids and splitter; the information panel is shown and laid out only when
    ''' ComplexityLevel is at least 100.
    ''' </summary>
    Friend Overloads Sub HideData()
        Me.NVB_Properties.Visible = False
        Splitter1.Visible = False
        If ComplexityLevel >= 100 Then
            Me.pnlInfo.Visible = True
            Call setgridsizes()
        Else
            Me.pnlInfo.Visible = False
        End If
    End Sub
    Friend Overloads Sub LoadData(ByVal sObjectName As String, ByVal ds As System.Data.DataSet)
        Call LoadData(sObjectName, ds.Tables(0), ds.Tables(1))
    End Sub
    ''' <summary>
    ''' sObjectName must be non-empty because its first character is read; "P" selects pipe captions
    ''' and icons, and any other letter is treated as a junction.
    ''' </summary>
    Friend Overloads Sub LoadData(ByVal sObjectName As String, ByVal tbInput As DataTable, ByVal tbOutput As DataTable)
        Dim i As Integer
        Dim myex As Exception
        ' Layout stays suspended until the end so that visibility, binding and resizing are
        ' applied together.
        Call Me.SuspendLayout()
        Me.pnlInfo.Visible = False
        Me.NVB_Properties.Visible = True
        Splitter1.Visible = True

        'STEP 1: scour data for object info in JCT/PIPE objects
        Me.GRP_ObjectProps.Caption = If(sObjectName.Substring(0, 1) = "P", "Pipe", "Junction").ToString & " Properties"
        If sObjectName.Substring(0, 1) = "P" Then
            Me.GRP_ObjectProps.ImageOptions.SmallImage = GRAPHICS.ResizeImage(My.Resources.toolboxDrawpipe, New Size(18, 18), InterpolationMode.HighQualityBicubic, True)
        Else
            ' Finds the junction whose NumberAndName matches and uses its image as the icon; with
            ' no match, the icon is not changed.
            For i = 1 To MaxJctIndex
                With JctObj(i)
                    If .NumberAndName = sObjectName Then
                        Me.GRP_ObjectProps.ImageOptions.SmallImage = GRAPHICS.ResizeImage(JctObj(i).GoJunction.Image.Image, New Size(18, 18), InterpolationMode.HighQualityBicubic, True)
                        Exit For
                    End If
                End With
            Next
        End If

        'STEP 2: load the datagrids with data
        Me.GRP_OutputProps.Caption = "Output Data"
        Me.GRP_OutputProps.ImageOptions.SmallImage = My.Resources.aft16_Table
        ' Any exception raised while binding is ignored, so the rest of the layout still runs.
        Try : grdInput.DataSource = tbInput : Catch myex : End Try
        Try : grdOutput.DataSource = tbOutput : Catch myex : End Try

        'STEP 3: set output portion heights accordingly
        If tbOutput.Columns.Count = 0 Then
            Splitter1.Visible = False
            Me.GRP_OutputProps.Expanded = False
            Me.GRP_ObjectProps.Expanded = True
        Else
            Splitter1.Visible = True
            Me.GRP_ObjectProps.Expanded = True
            Me.GRP_OutputProps.Expanded = tbOutput.Rows.Count > 0
            Splitter1.BringToFront()
        End If
        SetStatusGroupHeights()
        setgridsizes()
        Call Me.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Draws cells reading "Unspecified" (after trimming) in red and all others in black, then
    ''' renders the cell with that style.
    ''' </summary>
    Private Sub grdInput_OwnerDrawCell(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.OwnerDrawCellEventArgs) Handles grdInput.OwnerDrawCell
        If e.Text.Trim = "Unspecified" Then
            e.Style.ForeColor = Color.Red
        Else
            e.Style.ForeColor = Color.Black
        End If
        e.DrawCell()
    End Sub
    Private Sub WrkspaceObjProps_Load(sender As Object, e As EventArgs) Handles Me.Load
        SetFonts(Me)
    End Sub
    Private Sub WrkspaceObjProps_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        SetStatusGroupHeights()
    End Sub

    Private Sub WrkspaceObjProps_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        setgridsizes()
    End Sub
    ''' <summary>
    ''' Sizes the info label to its word-wrapped text and places the button below it.
    ''' </summary>
    Public Sub setgridsizes()
        Dim totalash As Integer
        Dim i As Integer

        ' Fits the first input column to its contents.
        Me.grdInput.AutoSizeCol(0)

        '========================== INFO ALWAYS SIZED HERE ==========================
        For i = 0 To Me.grdInput.Rows - 1
            totalash = totalash + Me.grdInput.RowHeight(i)
        Next i
        ' Sets the grid's current row to -1.
        Me.grdInput.Row = -1

        Dim mysize As Size = New Size(Me.lblInfo.Width, 1000)
        ' Measures the text wrapped to the label width, allowing up to 1000 pixels of height.
        Dim textsize = TextRenderer.MeasureText(Me.lblInfo.Text, Me.lblInfo.Font, mysize, TextFormatFlags.WordBreak)
        ' For example, text 40 high with top and bottom padding of 5 gives 40+5+5+10 = 60.
        Dim myheight = textsize.Height + Me.lblInfo.Padding.Top + Me.lblInfo.Padding.Bottom + 10
        Me.lblInfo.Height = CInt(myheight)

        textsize = TextRenderer.MeasureText(Me.btnInfo.Text, Me.btnInfo.Font, mysize, TextFormatFlags.WordBreak)
        Me.btnInfo.Width = textsize.Width + 50
        Me.btnInfo.Top = Me.lblInfo.Top + Me.lblInfo.Height
        ' Centres the button; a client width of 400 and a button width of 120 give Left = 140.
        Me.btnInfo.Left = Me.ClientRectangle.Width / 2 - Me.btnInfo.Width / 2
    End Sub 'setgridsizes
    Friend Overloads Sub SetStatusGroupHeights()
        Me.SuppressNavGroupResize = True
        Me.NVB_Properties.BeginUpdate()
        ' Allows 20 pixels per group caption plus 10 spare; a height of 300 with two groups leaves
        ' 250.
        Dim ClientHeight = Me.NVB_Properties.Height - (20 * Me.NVB_Properties.Groups.Count()) - 10
        Dim nEGs As Integer = 0
        For Each aGroup As NavBarGroup In Me.NVB_Properties.Groups
            If aGroup.Expanded And aGroup.Visible Then nEGs += 1
        Next
        ' When no group is both expanded and visible, nothing is sized, and the flag and update
        ' are released before leaving.
        If nEGs = 0 Then
            Me.SuppressNavGroupResize = False
            Me.NVB_Properties.EndUpdate() : Exit Sub
        End If
        ' Splits the space evenly, so 250 with two expanded groups gives 125 each and with one
        ' gives 250.
        ClientHeight = CInt(ClientHeight / nEGs)

        For Each aGroup As NavBarGroup In Me.NVB_Properties.Groups
            If aGroup.Expanded And aGroup.Visible Then aGroup.GroupClientHeight = ClientHeight
        Next
        Me.SuppressNavGroupResize = False
        Me.NVB_Properties.EndUpdate()

    End Sub
    Private Sub NavBarControl1_ActiveGroupChanged(sender As Object, e As NavBarGroupEventArgs) Handles NVB_Properties.ActiveGroupChanged
        ' Toggles the group's expanded state whenever it becomes the active group.
        e.Group.Expanded = Not e.Group.Expanded
    End Sub
    Private Sub NavBarControl1_MouseDown(sender As Object, e As MouseEventArgs) Handles NVB_Properties.MouseDown
        ' A click on a group caption toggles that group.
        Dim hitInfo As NavBarHitInfo = NVB_Properties.CalcHitInfo(e.Location)
        If hitInfo.HitTest = NavBarHitTest.GroupCaption Then
            hitInfo.Group.Expanded = Not hitInfo.Group.Expanded
        End If
    End Sub
    Private Sub NavBarControl1_GroupCollapsed(sender As Object, e As NavBarGroupEventArgs) Handles NVB_Properties.GroupCollapsed
        If Not Me.SuppressNavGroupResize Then
            SetStatusGroupHeights()
        End If
    End Sub
    Private Sub NavBarControl1_GroupExpanded(sender As Object, e As NavBarGroupEventArgs) Handles NVB_Properties.GroupExpanded
        If Not Me.SuppressNavGroupResize Then SetStatusGroupHeights()
    End Sub

    ''' <summary>
    ''' Re-runs the menu command for the active primary window; the graph-results and workspace
    ''' windows do nothing.
    ''' </summary>
    Private Sub btnInfo_Click(sender As Object, e As EventArgs) Handles btnInfo.Click
        pnlInfo.Focus()
        Select Case FORMMDI.PrimaryWindowActive
            Case PrimaryWindowEnum.GRAPH_RESULTS_WINDOW
            Case PrimaryWindowEnum.MODEL_DATA_WINDOW
                Call FORMMDI.MNU_ViewModelData()
            Case PrimaryWindowEnum.OUTPUT_WINDOW
                Call FORMMDI.MNU_AnalysisOutput()
            Case PrimaryWindowEnum.VISUAL_REPORT_WINDOW
                Call FORMMDI.MNU_ViewVisualReport(True)
            Case PrimaryWindowEnum.WORKSPACE_WINDOW
        End Select

    End Sub
    ''' <summary>
    ''' Scrolls five rows per wheel event: up only while the top row is at least 1, and down only
    ''' while the last row is not yet visible.
    ''' </summary>
    Private Sub grdInput_MouseWheel(sender As Object, e As MouseEventArgs) Handles grdInput.MouseWheel
        With grdInput
            If e.Delta > 0 And .TopRow >= 1 Then
                .TopRow -= 5
            ElseIf e.Delta < 0 And .BottomRow < .Rows - 1 Then
                .TopRow += 5
            End If
        End With 'input
    End Sub
    ''' <summary>
    ''' Uses the same five-row wheel scrolling for the output grid.
    ''' </summary>
    Private Sub grdOutput_MouseWheel(sender As Object, e As MouseEventArgs) Handles grdOutput.MouseWheel
        With grdOutput
            If e.Delta > 0 And .TopRow >= 1 Then
                .TopRow -= 5
            ElseIf e.Delta < 0 And .BottomRow < .Rows - 1 Then
                .TopRow += 5
            End If
        End With 'output
    End Sub
End Class
