''' <summary>
''' One entry of the program's list controls (AFTComboBox, AFTListBox, AFTCheckedListBox): the text
''' shown (Name) and the value the code reads back (Value).
''' </summary>
Public Class AFTListItem

    Public Property Name As String = ""
    Public Property Value As Object

    ''' <summary>
    ''' The list control that shows the entry.
    ''' </summary>
    Public Property ListBox As Object

    Public Sub New()
    End Sub

    Public Sub New(ByVal Name As String, ByVal Value As Object)
        Me.Name = Name
        Me.Value = Value
    End Sub

    Public Overrides Function ToString() As String
        Return Name
    End Function

End Class

''' <summary>
''' The lookups the list controls share. The AFTList of a control is its source; BindEnd shows it.
''' </summary>
Friend Module AFTListShared

    ''' <summary>
    ''' True when Key is the item's value (numbers compared as numbers) or, for text, its name.
    ''' </summary>
    Friend Function ItemMatches(ByVal Item As AFTListItem, ByVal Key As Object, ByVal ByName As Boolean) As Boolean
        If Item Is Nothing Then Return False
        If ByName Then Return TypeOf Key Is String AndAlso String.Equals(Item.Name, CStr(Key))
        If Key Is Nothing OrElse Item.Value Is Nothing Then Return Key Is Nothing AndAlso Item.Value Is Nothing
        If TypeOf Key Is String OrElse TypeOf Item.Value Is String Then
            Return TypeOf Key Is String AndAlso TypeOf Item.Value Is String AndAlso String.Equals(CStr(Item.Value), CStr(Key))
        End If
        If IsNumeric(Key) AndAlso IsNumeric(Item.Value) Then Return CDbl(Key) = CDbl(Item.Value)
        Return Key.Equals(Item.Value)
    End Function

    ''' <summary>
    ''' The position of the item whose value is Key, else of the item named Key; -1 when none.
    ''' </summary>
    Friend Function FindIndex(ByVal List As List(Of AFTListItem), ByVal Key As Object) As Integer
        For Each ByName As Boolean In New Boolean() {False, True}
            For i As Integer = 0 To List.Count - 1
                If ItemMatches(List(i), Key, ByName) Then Return i
            Next
        Next
        Return -1
    End Function

    ''' <summary>
    ''' Whether an item with the same name and value is in the list.
    ''' </summary>
    Friend Function Contains(ByVal List As List(Of AFTListItem), ByVal Name As String, ByVal Value As Object) As Boolean
        For Each Item As AFTListItem In List
            If ItemMatches(Item, Name, True) AndAlso ItemMatches(Item, Value, False) Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' The value of the item at a position (a number) or with a name (text).
    ''' </summary>
    Friend Function GetValue(ByVal List As List(Of AFTListItem), ByVal Key As Object) As Object
        Dim Index As Integer = -1
        If TypeOf Key Is String Then
            For i As Integer = 0 To List.Count - 1
                If ItemMatches(List(i), Key, True) Then Index = i : Exit For
            Next
        Else
            Index = CInt(Key)
        End If
        If Index < 0 OrElse Index >= List.Count Then Return Nothing
        Return List(Index).Value
    End Function

End Module

''' <summary>
''' The entries of one list control and its fill rules; AFTComboBox, AFTListBox and AFTCheckedListBox
''' hand their calls to it.
''' </summary>
Friend Class AFTListCore

    Friend ReadOnly List As New List(Of AFTListItem)
    Private mBinding As Boolean
    Private ReadOnly mOwner As Object
    Private ReadOnly mItems As IList

    Friend Sub New(ByVal Owner As Object, ByVal Items As IList)
        mOwner = Owner
        mItems = Items
    End Sub

    Friend Sub BindStart()
        mBinding = True
        List.Clear()
        mItems.Clear()
    End Sub

    Friend Sub BindEnd()
        mBinding = False
        mItems.Clear()
        For Each Item As AFTListItem In List
            Item.ListBox = mOwner
            mItems.Add(Item)
        Next
    End Sub

    ''' <summary>
    ''' Adds an entry at Index (-1: at the end); outside a BindStart/BindEnd fill it shows at once.
    ''' </summary>
    Friend Sub Add(ByVal Index As Integer, ByVal Name As Object, ByVal Value As Object)
        Dim Item As New AFTListItem(CStr(Name), Value) With {.ListBox = mOwner}
        If Index < 0 Then Index = List.Count
        List.Insert(Index, Item)
        If Not mBinding Then mItems.Insert(Index, Item)
    End Sub

    ''' <summary>
    ''' The position of the entry whose value (else name) is Key; throws when the list has none.
    ''' </summary>
    Friend Function IndexToSelect(ByVal Key As Object) As Integer
        Dim Index As Integer = FindIndex(List, Key)
        If Index < 0 Then Throw New ArgumentException("No list entry for " & CStr(Key))
        Return Index
    End Function

    Friend Sub ChangeName(ByVal Index As Integer, ByVal NewText As String)
        List(Index).Name = NewText
        If Index < mItems.Count Then mItems(Index) = List(Index)
    End Sub

    Friend Sub Remove(ByVal Index As Integer)
        If Index < 0 Then Exit Sub
        List.RemoveAt(Index)
        If Index < mItems.Count Then mItems.RemoveAt(Index)
    End Sub

End Class
