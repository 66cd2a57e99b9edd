Option Strict Off
Option Explicit On

''' <summary>
''' Makes a fluid mixture from fluids of the database list of the system properties window, or
''' edits the mixture selected in its project fluid tree. OK puts the mixture in that tree in the
''' form its save routines read: a parent node keyed MixKey(mixture parent, n) and one child per
''' component keyed MixKey(mixture child, n) plus the component's IR, its text "name (x%)" and its
''' Tag the fraction from 0 to 1.
''' </summary>
Partial Friend Class CreateMixtureForm
    Inherits System.Windows.Forms.Form

    Friend FORM_SystemProperties As SystemPropertiesForm_Arrow
    ''' <summary>True when the mixture selected in the project fluid tree is edited.</summary>
    Friend EditMode As Boolean
    Friend TempMixFluid As CFluid

    ''' <summary>Key (as in the available list, with the IR) of each component row of GRD_Data.</summary>
    Private ReadOnly ComponentKeys As New List(Of String)

    Private Const NameCol As Integer = 1

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        With GRD_Data
            .Rows = 1
            .Cols = 2
            .FixedRows = 1
            .FixedCols = 0
            .TextMatrix(FluidFormClass.GridRows.FluidRow, FluidFormClass.GridCols.MixtureFractionCol) = "Fraction (%)"
            .TextMatrix(FluidFormClass.GridRows.FluidRow, NameCol) = "Fluid"
            .ColWidth(NameCol) = 200
        End With
    End Sub

    Private Sub CreateMixtureForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetFonts(Me)
        ShowTotal()
    End Sub

    ''' <summary>
    ''' Loads the components of the mixture selected in the project fluid tree for editing.
    ''' </summary>
    Friend Sub SetupEditMixtures()
        Dim MixNode As TreeNode = FORM_SystemProperties.TVW_ProjectFluids.SelectedNode
        If MixNode Is Nothing Then Exit Sub
        If MixNode.Parent IsNot Nothing Then MixNode = MixNode.Parent

        For Each Child As TreeNode In MixNode.Nodes
            Dim IR As Long = FLUID.SysPropGetIR(Child.Name)
            AddComponent(RemoveEndParentheticalString(Child.Text), FLUID.MixKey(FLUID.CPFLUID_PURE, 0) & CStr(IR), CSng(Child.Tag) * 100)
        Next
        ShowTotal()
    End Sub

    Private Sub AddComponent(ByVal FluidName As String, ByVal Key As String, ByVal Percent As Single)
        With GRD_Data
            .Rows = .Rows + 1
            .TextMatrix(.Rows - 1, FluidFormClass.GridCols.MixtureFractionCol) = ToSTR(Percent)
            .TextMatrix(.Rows - 1, NameCol) = FluidName
        End With
        ComponentKeys.Add(Key)
    End Sub

    Private Function TotalPercent() As Single
        Dim Total As Single = 0
        For r As Integer = 1 To GRD_Data.Rows - 1
            Total += CSng(Val(GRD_Data.TextMatrix(r, FluidFormClass.GridCols.MixtureFractionCol)))
        Next
        Return Total
    End Function

    Private Sub ShowTotal()
        LBL_Total.Text = "Total: " & ToSTR(TotalPercent()) & "%"
    End Sub

    Private Sub BTN_Add_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Add.Click
        If LVW_AvailableFluids.SelectedItems.Count = 0 Then Exit Sub
        Dim Item As ListViewItem = LVW_AvailableFluids.SelectedItems(0)

        If Not IsNumeric(TXT_Fraction.Text) OrElse Val(TXT_Fraction.Text) <= 0 OrElse Val(TXT_Fraction.Text) > 100 Then
            ShowMessage("Enter a fraction above 0 and up to 100%.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me)
            Exit Sub
        End If
        If ComponentKeys.Contains(Item.ImageKey) Then
            ShowMessage(Item.Text & " is already in the mixture.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me)
            Exit Sub
        End If

        AddComponent(Item.Text, Item.ImageKey, CSng(Val(TXT_Fraction.Text)))
        TXT_Fraction.Text = ""
        ShowTotal()
    End Sub

    Private Sub BTN_Remove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Remove.Click
        Dim r As Integer = GRD_Data.Row
        If r < 1 Or r > GRD_Data.Rows - 1 Then Exit Sub
        GRD_Data.RemoveItem(r)
        ComponentKeys.RemoveAt(r - 1)
        ShowTotal()
    End Sub

    Private Sub GRD_Data_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_Data.AfterEdit
        ShowTotal()
    End Sub

    Private Sub BTN_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_OK.Click
        Dim MixName As String = TXT_NewMixtureName.Text.Trim
        Dim Tree As TreeView = FORM_SystemProperties.TVW_ProjectFluids
        Dim MixNumber As Integer = 0
        Dim ParentKey As String

        If MixName.Length = 0 Then
            ShowMessage("Enter a name for the mixture.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me)
            Exit Sub
        End If
        If GRD_Data.Rows - 1 < 2 Then
            ShowMessage("A mixture needs at least two fluids.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me)
            Exit Sub
        End If
        If Math.Abs(TotalPercent() - 100) > 0.01 Then
            ShowMessage("The fractions must add up to 100%.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me)
            Exit Sub
        End If

        ' An edited mixture keeps its number; its old node is replaced.
        If EditMode AndAlso Tree.SelectedNode IsNot Nothing Then
            Dim OldNode As TreeNode = Tree.SelectedNode
            If OldNode.Parent IsNot Nothing Then OldNode = OldNode.Parent
            If FLUID.SysPropFluidType(OldNode.Name) = FLUID.CPFLUID_MIX_PARENT Then MixNumber = CInt(Val(OldNode.Name.Substring(2)))
            Tree.Nodes.Remove(OldNode)
        End If
        ' A new mixture takes the next number not used by a mixture in the tree.
        If MixNumber = 0 Then
            For Each Node As TreeNode In Tree.Nodes
                If FLUID.SysPropFluidType(Node.Name) = FLUID.CPFLUID_MIX_PARENT Then MixNumber = Math.Max(MixNumber, CInt(Val(Node.Name.Substring(2))))
            Next
            MixNumber += 1
        End If

        ParentKey = FLUID.MixKey(FLUID.CPFLUID_MIX_PARENT, MixNumber)
        Dim MixNode As TreeNode = CommonControls.AddNodeToTreeView(Tree, "", ParentKey, MixName & " (mixture)", -1, Nothing)
        For r As Integer = 1 To GRD_Data.Rows - 1
            Dim Fraction As Single = CSng(Val(GRD_Data.TextMatrix(r, FluidFormClass.GridCols.MixtureFractionCol))) / 100
            Dim ChildKey As String = FLUID.MixKey(FLUID.CPFLUID_MIX_CHILD, MixNumber) & CStr(FLUID.SysPropGetIR(ComponentKeys(r - 1)))
            Dim ChildNode As TreeNode = CommonControls.AddNodeToTreeView(Tree, ParentKey, ChildKey, GRD_Data.TextMatrix(r, NameCol) & " (" & CStr(100 * Fraction) & "%)", -1, MixNode)
            ChildNode.Tag = Fraction
            FORM_SystemProperties.AddNewAlias(GRD_Data.TextMatrix(r, NameCol))
        Next
        MixNode.Expand()
        Tree.SelectedNode = MixNode

        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

End Class
