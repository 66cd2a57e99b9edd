''' <summary>
''' Stores per-pump chart display settings as GraphMultiPump records, each with a Tag, an index and
''' eight on/off flags, in a list searchable by either key. The string constructor rebuilds a record
''' from tilde-separated text, and GetProperties writes the same fields in the same order, so the
''' two must change together. Lookups scan in list order and stop at the first match.
''' </summary>
Class GraphMultiPumps
    Inherits List(Of GraphMultiPump)
    Public Function GetByIndex(index As Integer) As GraphMultiPump
        For Each item As GraphMultiPump In Me
            If item.index = index Then
                Return item
            End If
        Next
        ' On a miss this returns a new default record (Tag 0, index 0, all flags off) instead of
        ' Nothing, and does not add it to the list; call ContainsIndex first to tell a miss from a
        ' real entry.
        Return New GraphMultiPump
    End Function
    Public Function GetByTag(tag As Integer) As GraphMultiPump
        For Each item As GraphMultiPump In Me
            If item.Tag = tag Then
                Return item
            End If
        Next
        ' Same default-on-miss rule as GetByIndex, so check ContainsTag first.
        Return New GraphMultiPump
    End Function
    Public Function ContainsIndex(index As Integer) As Boolean
        For Each item As GraphMultiPump In Me
            If item.index = index Then
                Return True
            End If
        Next
        Return False
    End Function
    Public Function ContainsTag(tag As Integer) As Boolean
        For Each item As GraphMultiPump In Me
            If item.Tag = tag Then
                Return True
            End If
        Next
        Return False
    End Function
End Class
Class GraphMultiPump
    Friend Property Tag As Integer = 0
    Friend Property index As Integer = 0
    Friend Property show As Boolean = False
    Friend Property showCatalog As Boolean = False
    Friend Property showCorrected As Boolean = False
    Friend Property showCorrection As Boolean = False
    Friend Property showAOR As Boolean = False
    Friend Property showPOR As Boolean = False
    Friend Property showFull As Boolean = False
    Friend Property ShowMin As Boolean = False
    Public Sub New()

    End Sub
    ''' <summary>
    ''' Each field is parsed in its own Try, so a bad or missing piece leaves only that field at its
    ''' default; for example "5~x~True" gives Tag 5, index 0 and show True.
    ''' </summary>
    Public Sub New(str As String)
        Dim a As String() = str.Split("~"c)
        Try
            If (a.Length >= 1) Then Tag = CInt(a(0))
        Catch : End Try
        Try
            If (a.Length >= 2) Then index = CInt(a(1))
        Catch : End Try
        Try
            If (a.Length >= 3) Then show = CBool(a(2))
        Catch : End Try
        Try
            If (a.Length >= 4) Then showCatalog = CBool(a(3))
        Catch : End Try
        Try
            If (a.Length >= 5) Then showCorrected = CBool(a(4))
        Catch : End Try
        Try
            If (a.Length >= 6) Then showCorrection = CBool(a(5))
        Catch : End Try
        Try
            If (a.Length >= 7) Then showAOR = CBool(a(6))
        Catch : End Try
        Try
            If (a.Length >= 8) Then showPOR = CBool(a(7))
        Catch : End Try
        Try
            If (a.Length >= 9) Then showFull = CBool(a(8))
        Catch : End Try
        Try
            If (a.Length >= 10) Then ShowMin = CBool(a(9))
        Catch : End Try
    End Sub
    ''' <summary>
    ''' Booleans are written as "True" or "False", which CBool in the constructor reads back. The
    ''' last field has no trailing tilde.
    ''' </summary>
    Public Function GetProperties() As Object
        Dim str As String = ""
        str += Me.Tag & "~"
        str += Me.index & "~"
        str += Me.show & "~"
        str += Me.showCatalog & "~"
        str += Me.showCorrected & "~"
        str += Me.showCorrection & "~"
        str += Me.showAOR & "~"
        str += Me.showPOR & "~"
        str += Me.showFull & "~"
        str += CStr(Me.ShowMin)
        Return str
    End Function
End Class
