''' <summary>
''' The program's list box: a WinForms ListBox whose entries (AFTList) carry a name and a value.
''' </summary>
Public Class AFTListBox
    Inherits ListBox
    Implements AFTListControl

    Private mAFTList As New List(Of AFTListItem)
    Private mBinding As Boolean

    ''' <summary>
    ''' The entries: their names are shown, their values read back. Edits made straight to this list
    ''' show after the next BindEnd.
    ''' </summary>
    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public ReadOnly Property AFTList() As List(Of AFTListItem)
        Get
            Return mAFTList
        End Get
    End Property

    ''' <summary>
    ''' Starts a fill: the list is emptied and the entries added until BindEnd go in as one batch.
    ''' </summary>
    Public Sub BindStart() Implements AFTListControl.BindStart
        mBinding = True
        mAFTList.Clear()
        Items.Clear()
    End Sub

    ''' <summary>
    ''' Shows the entries of AFTList, with nothing selected.
    ''' </summary>
    Public Sub BindEnd() Implements AFTListControl.BindEnd
        mBinding = False
        BeginUpdate()
        Items.Clear()
        For Each Item As AFTListItem In mAFTList
            Item.ListBox = Me
        Next
        Items.AddRange(mAFTList.ToArray())
        EndUpdate()
        SelectedIndex = -1
    End Sub

    ''' <summary>
    ''' Adds an entry; outside a BindStart/BindEnd fill it shows at once.
    ''' </summary>
    Public Sub AFTListAdd(ByVal Name As Object, Optional ByVal Value As Object = Nothing)
        Dim Item As New AFTListItem(CStr(Name), Value) With {.ListBox = Me}
        mAFTList.Add(Item)
        If Not mBinding Then Items.Add(Item)
    End Sub

    Public Sub AFTListInsert(ByVal Index As Integer, ByVal Name As Object, Optional ByVal Value As Object = Nothing)
        Dim Item As New AFTListItem(CStr(Name), Value) With {.ListBox = Me}
        mAFTList.Insert(Index, Item)
        If Not mBinding Then Items.Insert(Index, Item)
    End Sub

    ''' <summary>
    ''' The value of the selected entry; Nothing when none is selected.
    ''' </summary>
    Public ReadOnly Property AFTListSelectedValue() As Object
        Get
            Dim Item As AFTListItem = TryCast(SelectedItem, AFTListItem)
            If Item Is Nothing Then Return Nothing
            Return Item.Value
        End Get
    End Property

    Public ReadOnly Property AFTListSelectedNameText() As String
        Get
            Dim Item As AFTListItem = TryCast(SelectedItem, AFTListItem)
            If Item Is Nothing Then Return ""
            Return Item.Name
        End Get
    End Property

    ''' <summary>
    ''' The position of the entry whose value (else name) is Key; -1 when there is none.
    ''' </summary>
    Public Function AFTListGetIndex(ByVal Key As Object) As Integer
        Return AFTListShared.FindIndex(mAFTList, Key)
    End Function

    ''' <summary>
    ''' The value of the entry at a position, or of the entry with a name.
    ''' </summary>
    Public Function AFTListGetValue(ByVal Key As Object) As Object
        Return AFTListShared.GetValue(mAFTList, Key)
    End Function

    Public Function AFTListGetItemString(ByVal Index As Integer) As String
        Return mAFTList(Index).Name
    End Function

    Public Function AFTListcontains(ByVal Name As String, ByVal Value As Object) As Boolean
        Return AFTListShared.Contains(mAFTList, Name, Value)
    End Function

    ''' <summary>
    ''' Selects the entry whose value (else name) is Key; throws when the list has none.
    ''' </summary>
    Public Sub AFTListSetSelectedItem(ByVal Key As Object, Optional ByVal Exact As Boolean = True)
        Dim Index As Integer = AFTListShared.FindIndex(mAFTList, Key)
        If Index < 0 Then Throw New ArgumentException("No list entry for " & CStr(Key))
        SelectedIndex = Index
    End Sub

    Public Sub AFTListChangeNameText(ByVal Index As Integer, ByVal NewText As String)
        mAFTList(Index).Name = NewText
        If Index < Items.Count Then Items(Index) = mAFTList(Index)
    End Sub

    ''' <summary>
    ''' Removes the entry whose value is Value.
    ''' </summary>
    Public Sub AFTDeleteItem(ByVal Value As Object)
        Dim Index As Integer = AFTListShared.FindIndex(mAFTList, Value)
        If Index < 0 Then Exit Sub
        mAFTList.RemoveAt(Index)
        If Index < Items.Count Then Items.RemoveAt(Index)
    End Sub

    ''' <summary>
    ''' The position selected last, while several entries are selected.
    ''' </summary>
    Public Property SelectedIndexLast As Integer

    Private mSelectedBefore As New List(Of Integer)

    Protected Overrides Sub OnSelectedIndexChanged(ByVal e As EventArgs)
        Dim Now As New List(Of Integer)
        For Each i As Integer In SelectedIndices
            Now.Add(i)
            If Not mSelectedBefore.Contains(i) Then SelectedIndexLast = i
        Next
        mSelectedBefore = Now
        MyBase.OnSelectedIndexChanged(e)
    End Sub

    Public Sub AFTDeleteSelectedItems()
        For i As Integer = Items.Count - 1 To 0 Step -1
            If GetSelected(i) Then
                mAFTList.RemoveAt(i)
                Items.RemoveAt(i)
            End If
        Next
    End Sub

End Class
