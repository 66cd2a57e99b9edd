''' <summary>
''' The program's combo box: a WinForms ComboBox whose entries (AFTList) carry a name and a value.
''' </summary>
Public Class AFTComboBox
    Inherits ComboBox
    Implements AFTListControl

    Private mCore As AFTListCore

    Private ReadOnly Property Core() As AFTListCore
        Get
            If mCore Is Nothing Then mCore = New AFTListCore(Me, Items)
            Return mCore
        End Get
    End Property

    ''' <summary>
    ''' The entries: their names are shown, their values read back. Edits made straight to this list
    ''' show after the next BindEnd.
    ''' </summary>
    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public ReadOnly Property AFTList() As List(Of AFTListItem)
        Get
            Return Core.List
        End Get
    End Property

    ''' <summary>
    ''' Starts a fill: the list is emptied and the entries added until BindEnd go in as one batch.
    ''' </summary>
    Public Sub BindStart() Implements AFTListControl.BindStart
        Core.BindStart()
    End Sub

    ''' <summary>
    ''' Shows the entries of AFTList, with nothing selected.
    ''' </summary>
    Public Sub BindEnd() Implements AFTListControl.BindEnd
        BeginUpdate()
        Core.BindEnd()
        EndUpdate()
        SelectedIndex = -1
    End Sub

    Public Sub AFTListAdd(ByVal Name As Object, Optional ByVal Value As Object = Nothing)
        Core.Add(-1, Name, Value)
    End Sub

    Public Sub AFTListInsert(ByVal Index As Integer, ByVal Name As Object, Optional ByVal Value As Object = Nothing)
        Core.Add(Index, Name, Value)
    End Sub

    ''' <summary>
    ''' The selected entry. The code also sets it by position (an Integer): SelectedItem = 0 selects the
    ''' first entry.
    ''' </summary>
    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Shadows Property SelectedItem() As Object
        Get
            Return MyBase.SelectedItem
        End Get
        Set(ByVal value As Object)
            If TypeOf value Is Integer Then SelectedIndex = CInt(value) Else MyBase.SelectedItem = value
        End Set
    End Property

    ''' <summary>
    ''' The value of the selected entry; Nothing when none is selected.
    ''' </summary>
    Public ReadOnly Property AFTListSelectedValue() As Object
        Get
            Dim Item As AFTListItem = TryCast(SelectedItem, AFTListItem)
            Return If(Item Is Nothing, Nothing, Item.Value)
        End Get
    End Property

    Public ReadOnly Property AFTListSelectedNameText() As String
        Get
            Dim Item As AFTListItem = TryCast(SelectedItem, AFTListItem)
            Return If(Item Is Nothing, "", Item.Name)
        End Get
    End Property

    ''' <summary>
    ''' The position of the entry whose value (else name) is Key; -1 when there is none.
    ''' </summary>
    Public Function AFTListGetIndex(ByVal Key As Object) As Integer
        Return AFTListShared.FindIndex(Core.List, Key)
    End Function

    ''' <summary>
    ''' The value of the entry at a position, or of the entry with a name.
    ''' </summary>
    Public Function AFTListGetValue(ByVal Key As Object) As Object
        Return AFTListShared.GetValue(Core.List, Key)
    End Function

    Public Function AFTListGetItemString(ByVal Index As Integer) As String
        Return Core.List(Index).Name
    End Function

    Public Function AFTListcontains(ByVal Name As String, ByVal Value As Object) As Boolean
        Return AFTListShared.Contains(Core.List, Name, Value)
    End Function

    ''' <summary>
    ''' Selects the entry whose value (else name) is Key; when the list has none, nothing is selected
    ''' (a graph's "(none)" Y2 leaves its units list empty). A sorted combo shows its entries in
    ''' another order than AFTList, so the entry itself is selected.
    ''' </summary>
    Public Sub AFTListSetSelectedItem(ByVal Key As Object, Optional ByVal Exact As Boolean = True)
        Dim Index As Integer = AFTListShared.FindIndex(Core.List, Key)
        If Index < 0 Then SelectedIndex = -1 Else SelectedItem = Core.List(Index)
    End Sub

    Public Sub AFTListChangeNameText(ByVal Index As Integer, ByVal NewText As String)
        Core.ChangeName(Index, NewText)
    End Sub

    ''' <summary>
    ''' Removes the entry whose value is Value.
    ''' </summary>
    Public Sub AFTDeleteItem(ByVal Value As Object)
        Core.Remove(AFTListShared.FindIndex(Core.List, Value))
    End Sub

    ''' <summary>
    ''' The WinForms combo box underneath.
    ''' </summary>
    Public ReadOnly Property Control() As ComboBox
        Get
            Return Me
        End Get
    End Property

End Class
