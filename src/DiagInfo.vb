' Groups diagnostic test results by main source node and exposes each group as a non-generic IList
' item so the groups can be bound to a grid. SourceList keeps two SortedLists with the same keys:
' one holds each source's DiagnosticInfo entries and the other the highest impact seen for that
' source. Results arrive through the typed Add, which folds a repeat of a test into the stored
' entry instead of appending it, using DiagnosticInfo's equality on source and test name. Option
' Compare Text makes the test-name comparison with = case-insensitive.
Option Compare Text

'When set as the collection being bound to a DataGridView, the modification badge on the tab covers the first visible column. When populating 
'the grid from the table, create a new list and populate it with datarow references rather than setting a reference to the table
Friend Class SourceList
    Implements System.Collections.IList
    ''' <summary>
    ''' One list of results per source. Keys are fixed by the constructor and never removed, so
    ''' lookups by a missing source fail rather than create an entry.
    ''' </summary>
    Private SourceInfoList As New SortedList(Of ModelDiagnostics.MainSourceNodesEnum, List(Of DiagnosticInfo))
    ''' <summary>
    ''' Highest impact per source, holding exactly the keys of SourceInfoList. Clear depends on this
    ''' because it walks both lists by position.
    ''' </summary>
    Private HighestImpactList As New SortedList(Of ModelDiagnostics.MainSourceNodesEnum, ModelDiagnostics.ImpactEnum)

    ''' <summary>
    ''' Builds an empty result list and a None impact for each source enum value, except
    ''' ShapeFile_DEM_Info and, conditionally, ShapeFileInfo.
    ''' </summary>
    Friend Sub New()

        Dim x As Int32

        ' The enum values are read into an Int32 and used as keys of the enum type. Because
        ' SortedList orders keys by enum value, positions follow that order.
        For Each x In System.Enum.GetValues(GetType(ModelDiagnostics.MainSourceNodesEnum))

            Select Case x
                Case ModelDiagnostics.MainSourceNodesEnum.NodeSegments
                    SourceInfoList.Add(x, New List(Of DiagnosticInfo)())
                    HighestImpactList.Add(x, ModelDiagnostics.ImpactEnum.None)
                Case ModelDiagnostics.MainSourceNodesEnum.LinkSegments
                    SourceInfoList.Add(x, New List(Of DiagnosticInfo)())
                    HighestImpactList.Add(x, ModelDiagnostics.ImpactEnum.None)
                Case ModelDiagnostics.MainSourceNodesEnum.ShapeFileInfo
                    Dim strTemp As String = ""
                    ' Or evaluates both operands, so GetAppNumber runs even when the token state
                    ' alone would decide. If neither holds, ShapeFileInfo gets no entry.
                    If GetAppNumber(strTemp) = 9 Or XTSTotkenState = copyproStateEnum.copyproStateCheckedOut Then
                        SourceInfoList.Add(x, New List(Of DiagnosticInfo)())
                        HighestImpactList.Add(x, ModelDiagnostics.ImpactEnum.None)
                    End If
                    Exit Select
                ' This case is empty, so ShapeFile_DEM_Info never gets an entry. Add or
                ' GetHighestImpact with it throws KeyNotFoundException, and it takes no position
                ' in Item or Count.
                Case ModelDiagnostics.MainSourceNodesEnum.ShapeFile_DEM_Info

                Case ModelDiagnostics.MainSourceNodesEnum.NodeViewInfo
                    SourceInfoList.Add(x, New List(Of DiagnosticInfo)())
                    HighestImpactList.Add(x, ModelDiagnostics.ImpactEnum.None)
                Case ModelDiagnostics.MainSourceNodesEnum.LinkViewInfo
                    SourceInfoList.Add(x, New List(Of DiagnosticInfo)())
                    HighestImpactList.Add(x, ModelDiagnostics.ImpactEnum.None)
                Case ModelDiagnostics.MainSourceNodesEnum.Zones
                    SourceInfoList.Add(x, New List(Of DiagnosticInfo)())
                    HighestImpactList.Add(x, ModelDiagnostics.ImpactEnum.None)
                Case Else
                    SourceInfoList.Add(x, New List(Of DiagnosticInfo)())
                    HighestImpactList.Add(x, ModelDiagnostics.ImpactEnum.None)
            End Select
        Next
    End Sub


    ''' <summary>
    ''' The index is a position among the sorted keys, not an enum value. IndexOf(source) gives the
    ''' matching position, and the getter returns that source's List(Of DiagnosticInfo).
    ''' </summary>
    Default Property Item(ByVal index As Integer) As Object Implements System.Collections.IList.Item
        Get
            ' The integer is used as a position in the sorted list of sources.
            Return SourceInfoList.Values(index)
        End Get
        Set(ByVal value As Object)
            If EXE_Mode = False Then Throw New NotImplementedException
        End Set
    End Property

    ReadOnly Property IsReadOnly() As Boolean Implements System.Collections.IList.IsReadOnly
        Get
            Return False
        End Get
    End Property

    ReadOnly Property IsFixedSize() As Boolean Implements System.Collections.IList.IsFixedSize
        Get
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Number of sources with an entry, not the number of diagnostics stored.
    ''' </summary>
    ReadOnly Property Count() As Integer Implements System.Collections.IList.Count
        Get
            Return SourceInfoList.Count
        End Get
    End Property

    ReadOnly Property SyncRoot() As Object Implements System.Collections.IList.SyncRoot
        Get
            If EXE_Mode = False Then Throw New NotImplementedException
        End Get
    End Property

    ReadOnly Property IsSynchronized() As Boolean Implements System.Collections.IList.IsSynchronized
        Get
            If EXE_Mode = False Then Throw New NotImplementedException
        End Get
    End Property

    Friend Function Add(ByVal value As Object) As Integer Implements System.Collections.IList.Add
        If EXE_Mode = False Then Throw New NotImplementedException
    End Function

    'copy new or updated info into list
    Friend Sub Add(ByVal SourceIn As ModelDiagnostics.MainSourceNodesEnum, ByRef DiagnosticInfoIn As DiagnosticInfo)
        ' Merges one result into its source's list. A result counts as already present when the
        ' DiagnosticSource and DiagnosticTest match, whatever its other fields hold.
        Dim SourceList As List(Of DiagnosticInfo)
        Dim SourceListIndex As Integer
        Dim AttachedObjectIn As String
        ' Throws if the source received no entry in the constructor.
        SourceList = SourceInfoList.Item(SourceIn)
        'if item is not already in list, add it to the list
        If SourceList.Contains(DiagnosticInfoIn) = False Then
            ' The caller's instance itself is stored. Later merges for the same test mutate this
            ' object, so the caller sees those changes too.
            SourceList.Add(DiagnosticInfoIn)
            UpdateHighestImpact(SourceIn, DiagnosticInfoIn.Impact)
        Else
            'otherwise update its properties if any new information
            SourceListIndex = SourceList.IndexOf(DiagnosticInfoIn)
            'go through checklist and update any items that have new pass or impact information
            If SourceList.Item(SourceListIndex).DiagnosticResult = False And DiagnosticInfoIn.DiagnosticResult = True Then
                ' A pass is sticky: False can become True here, but a later False never resets a
                ' stored True.
                SourceList.Item(SourceListIndex).DiagnosticResult = DiagnosticInfoIn.DiagnosticResult
            End If
            ' Impact only rises. For example, a stored entry with a lower impact that receives a
            ' higher one takes the higher value, and the source's highest impact is raised with
            ' it. A lower incoming impact changes nothing.
            If DiagnosticInfoIn.Impact > SourceList.Item(SourceListIndex).Impact Then
                SourceList.Item(SourceListIndex).Impact = DiagnosticInfoIn.Impact
                UpdateHighestImpact(SourceIn, DiagnosticInfoIn.Impact)
            End If
            ' The first non-empty details text is kept, and later details for the same test are
            ' ignored.
            If String.IsNullOrEmpty(SourceList.Item(SourceListIndex).ResultsDetails) And Not String.IsNullOrEmpty(DiagnosticInfoIn.ResultsDetails) Then
                SourceList.Item(SourceListIndex).ResultsDetails = DiagnosticInfoIn.ResultsDetails
            End If
            'if adding object to list and an attached object is provided, add the attached object to the list
            If Not (DiagnosticInfoIn.AttachedObjects Is Nothing) Then
                If DiagnosticInfoIn.AttachedObjects.Count > 0 Then
                    ' Each incoming attachment goes through NewAttachedObject, which drops empties
                    ' and duplicates, so merging the same result twice adds nothing.
                    For Each AttachedObjectIn In DiagnosticInfoIn.AttachedObjects
                        SourceList.Item(SourceListIndex).NewAttachedObject(AttachedObjectIn)
                    Next
                End If
            End If
        End If

    End Sub

    'get the highest impact result for any item from the specified source for entire diagnostic run
    Friend Function GetHighestImpact(ByVal SourceIn As ModelDiagnostics.MainSourceNodesEnum) As ModelDiagnostics.ImpactEnum
        ' Returns None for a source whose results have not raised it yet. Throws
        ' KeyNotFoundException for a source without an entry.
        Return HighestImpactList.Item(SourceIn)
    End Function

    Public Function Contains(ByVal value As Object) As Boolean Implements System.Collections.IList.Contains
        If EXE_Mode = False Then Throw New NotImplementedException
    End Function

    Public Sub Clear() Implements System.Collections.IList.Clear
        ' Empties each list in place and resets every impact to None but keeps all keys, so Add
        ' still finds every source afterwards. Indexing both SortedLists by position works only
        ' because they share the same keys and sort order.
        For i As Integer = 0 To SourceInfoList.Count - 1
            SourceInfoList.Values(i).Clear()
            HighestImpactList(HighestImpactList.Keys(i)) = ModelDiagnostics.ImpactEnum.None
        Next
    End Sub

    Public Function IndexOf(ByVal value As Object) As Integer Implements System.Collections.IList.IndexOf
        If EXE_Mode = False Then Throw New NotImplementedException
    End Function

    ''' <summary>
    ''' Returns -1 for a source without an entry. With no declared return type, the result is
    ''' returned as Object.
    ''' </summary>
    Public Function IndexOf(ByVal value As ModelDiagnostics.MainSourceNodesEnum)
        Return SourceInfoList.IndexOfKey(value)
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As Object) Implements System.Collections.IList.Insert
        If EXE_Mode = False Then Throw New NotImplementedException
    End Sub

    Public Sub Remove(ByVal value As Object) Implements System.Collections.IList.Remove
        If EXE_Mode = False Then Throw New NotImplementedException
    End Sub

    Public Sub RemoveAt(ByVal index As Integer) Implements System.Collections.IList.RemoveAt
        If EXE_Mode = False Then Throw New NotImplementedException
    End Sub

    Public Sub CopyTo(ByVal array As System.Array, ByVal index As Integer) Implements System.Collections.IList.CopyTo
        If EXE_Mode = False Then Throw New NotImplementedException
    End Sub

    Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        ' Enumeration yields the SortedList's KeyValuePair entries (source and list), whereas Item
        ' returns only the list.
        Return SourceInfoList.GetEnumerator()
    End Function

    Friend Sub UpdateHighestImpact(ByVal SourceIn As ModelDiagnostics.MainSourceNodesEnum, ByVal ImpactIn As ModelDiagnostics.ImpactEnum)
        ' Compares the enum's numeric values, so a larger value counts as a greater impact. The
        ' stored value never decreases between calls to Clear.
        If ImpactIn > HighestImpactList(SourceIn) Then
            HighestImpactList(SourceIn) = ImpactIn
        End If
    End Sub
End Class

''' <summary>
''' One test result for one diagnostic source, with an optional set of names of objects the result
''' applies to. Its equality ignores everything but the source and the test name, which lets
''' SourceList merge repeated reports.
''' </summary>
Friend Class DiagnosticInfo
    Implements IEquatable(Of DiagnosticInfo)

    Private _DiagnosticSource As ModelDiagnostics.DiagnosticSourceEnum
    Private _DiagnosticTest As String
    Private _DiagnosticResult As Boolean
    Private _Impact As ModelDiagnostics.ImpactEnum
    Private _ResultsDetails As String
    ''' <summary>
    ''' Stays Nothing until the first non-empty attachment is added, so readers must check for
    ''' Nothing as SourceList.Add does.
    ''' </summary>
    Private _AttachedObjects As List(Of String)


    Friend Property DiagnosticSource As ModelDiagnostics.DiagnosticSourceEnum
        Get
            Return _DiagnosticSource
        End Get
        Set(ByVal value As ModelDiagnostics.DiagnosticSourceEnum)
            _DiagnosticSource = value
        End Set
    End Property

    Friend Property DiagnosticTest As String
        Get
            Return _DiagnosticTest
        End Get
        Set(ByVal value As String)
            _DiagnosticTest = value
        End Set
    End Property

    Friend Property DiagnosticResult As Boolean
        Get
            Return _DiagnosticResult
        End Get
        Set(ByVal value As Boolean)
            _DiagnosticResult = value
        End Set
    End Property

    Friend Property Impact As ModelDiagnostics.ImpactEnum
        Get
            Return _Impact
        End Get
        Set(ByVal value As ModelDiagnostics.ImpactEnum)
            _Impact = value
        End Set
    End Property

    Friend Property ResultsDetails As String
        Get
            Return _ResultsDetails
        End Get
        Set(ByVal value As String)
            _ResultsDetails = value
        End Set
    End Property

    Friend Property AttachedObjects As List(Of String)
        Get
            Return _AttachedObjects
        End Get
        Set(ByVal value As List(Of String))
            _AttachedObjects = value
        End Set
    End Property

    Friend Sub New(ByVal DiagnosticSourceIn As ModelDiagnostics.DiagnosticSourceEnum, ByVal DiagnosticTestIn As String, ByVal DiagnosticResultin As Boolean, ByVal ImpactIn As ModelDiagnostics.ImpactEnum, ByVal DetailsIn As String, Optional ByVal AttachedObjectIn As String = "")

        DiagnosticSource = DiagnosticSourceIn
        DiagnosticTest = DiagnosticTestIn
        DiagnosticResult = DiagnosticResultin
        Impact = ImpactIn
        ResultsDetails = DetailsIn
        ' With the default empty argument, nothing is attached and AttachedObjects remains
        ' Nothing.
        NewAttachedObject(AttachedObjectIn)

    End Sub

    Friend Sub NewAttachedObject(ByVal AttachedObjectIn As String)
        If Not String.IsNullOrEmpty(AttachedObjectIn) Then
            If AttachedObjects Is Nothing Then
                AttachedObjects = New List(Of String)
            End If
            ' List(Of String).Contains uses ordinal comparison, unaffected by Option Compare Text.
            ' So names differing only in case are both kept, unlike test names in Equals.
            If Not AttachedObjects.Contains(AttachedObjectIn) Then
                AttachedObjects.Add(AttachedObjectIn)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Two results are equal when their DiagnosticSource values match and their DiagnosticTest
    ''' strings match case-insensitively under Option Compare Text. A Nothing argument gives False.
    ''' Result, impact, details and attachments play no part.
    ''' </summary>
    Friend Overloads Function Equals(ByVal DiagnosticInfo2 As DiagnosticInfo) As Boolean _
                                      Implements IEquatable(Of DiagnosticInfo).Equals
        If DiagnosticInfo2 Is Nothing Then
            Return False
        End If

        'object is equal only if source and test match
        If Me.DiagnosticSource = DiagnosticInfo2.DiagnosticSource AndAlso Me.DiagnosticTest = DiagnosticInfo2.DiagnosticTest Then
            Return True
        Else
            Return False
        End If
    End Function
End Class
