Option Strict Off
Option Explicit On

Imports System.Text

''' <summary>
''' One category of the additional losses database (bends, valves, check valves, orifices,
''' entrances and exits, other, flanges): the manager's indexes of its items (AddItem, DeleteItem,
''' ShiftLossItemIndexes) and the distinct fitting types among them (SetTypeInfo). It fills the
''' category's grid, type combo and tree in the loss windows; grid rows are tagged "i" and the
''' manager index in RowData.
''' </summary>
Friend Class CAddLossCategory

    Public CategoryName As String = ""
    Public CategoryType As CAddLoss.addlossCatEnum

    Private mvarParentMgr As CAddLossMgr
    Private mvarItems As New List(Of Integer)
    Private mvarTypes As New List(Of String)

    Public Sub SetCategoryParentMrg(ByRef ParentMgr As CAddLossMgr)
        mvarParentMgr = ParentMgr
    End Sub

    Private ReadOnly Property Mgr() As CAddLossMgr
        Get
            If mvarParentMgr Is Nothing Then mvarParentMgr = AddLossMgr
            Mgr = mvarParentMgr
        End Get
    End Property

    Public Sub AddItem(ByVal LossIndex As Integer)
        mvarItems.Add(LossIndex)
        mvarTypes.Clear()
    End Sub

    Public Sub DeleteItem(ByVal LossIndex As Integer)
        mvarItems.Remove(LossIndex)
        mvarTypes.Clear()
    End Sub

    ''' <summary>After the manager removed item LossIndex, the items behind it move down by one.</summary>
    Public Sub ShiftLossItemIndexes(ByVal LossIndex As Integer)
        Dim i As Integer
        For i = 0 To mvarItems.Count - 1
            If mvarItems(i) > LossIndex Then mvarItems(i) = mvarItems(i) - 1
        Next i
    End Sub

    ''' <summary>Number of items in the category.</summary>
    Public ReadOnly Property Count() As Integer
        Get
            Count = mvarItems.Count
        End Get
    End Property

    Public ReadOnly Property NumTypes() As Integer
        Get
            NumTypes = mvarTypes.Count
        End Get
    End Property

    ''' <summary>Collects the distinct fitting types of the category's items, in item order.</summary>
    Public Sub SetTypeInfo()
        Dim LossIndex As Integer
        Dim TypeName As String
        mvarTypes.Clear()
        For Each LossIndex In mvarItems
            TypeName = Mgr.AddLossItem(LossIndex).AddLossType
            If Not mvarTypes.Contains(TypeName) Then mvarTypes.Add(TypeName)
        Next
    End Sub

    Public Function IsAFavoriteSelected() As Boolean
        Dim LossIndex As Integer
        IsAFavoriteSelected = False
        For Each LossIndex In mvarItems
            If Mgr.AddLossItem(LossIndex).IsFavorite Then Return True
        Next
    End Function

    ''' <summary>The IDs of the category's favourite items, comma separated.</summary>
    Public Function BuildFavoriteString() As String
        Dim LossIndex As Integer
        Dim Favorites As New StringBuilder
        For Each LossIndex In mvarItems
            With Mgr.AddLossItem(LossIndex)
                If .IsFavorite Then
                    If Favorites.Length > 0 Then Favorites.Append(",")
                    Favorites.Append(ToSTR(.ID))
                End If
            End With
        Next
        BuildFavoriteString = Favorites.ToString
    End Function

    ''' <summary>One row per item: name in column 0, quantity and K left for the pipe's values.</summary>
    Public Sub FillLossGrid(ByRef LossGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic)
        Dim RowNum As Integer
        Dim LossIndex As Integer
        If EXE_Mode Then On Error Resume Next
        With LossGrid
            .Rows = mvarItems.Count + 1
            RowNum = 0
            For Each LossIndex In mvarItems
                RowNum = RowNum + 1
                .TextMatrix(RowNum, 0) = Mgr.AddLossItem(LossIndex).GetDisplayName(0, True)
                .RowData(RowNum) = "i" & ToSTR(LossIndex)
            Next
        End With
    End Sub

    ''' <summary>The category's fitting types; with AddAll an "All" entry (value -1) first.</summary>
    Public Sub FillLossTypeCombo(ByRef TypeCombo As AFTComboBox, ByVal AddAll As Boolean)
        Dim i As Integer
        If EXE_Mode Then On Error Resume Next
        If mvarTypes.Count = 0 Then SetTypeInfo()
        With TypeCombo
            .BindStart()
            If AddAll Then .AFTListAdd("All", -1)
            For i = 0 To mvarTypes.Count - 1
                .AFTListAdd(mvarTypes(i), i + 1)
            Next i
            .BindEnd()
        End With
    End Sub

    ''' <summary>A node for the category with one child per item, tagged with the manager index.</summary>
    Public Sub FillLossTree(ByRef LossTree As TreeView)
        Dim CatNode As TreeNode
        Dim ItemNode As TreeNode
        Dim LossIndex As Integer
        If EXE_Mode Then On Error Resume Next
        CatNode = LossTree.Nodes.Add("c" & ToSTR(CInt(CategoryType)), CategoryName)
        For Each LossIndex In mvarItems
            ItemNode = CatNode.Nodes.Add("i" & ToSTR(LossIndex), Mgr.AddLossItem(LossIndex).GetDisplayName(0, True))
            ItemNode.Tag = LossIndex
        Next
    End Sub

End Class
