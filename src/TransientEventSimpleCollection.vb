''' <summary>
''' Sorted by ID; Add also sets each added simple event's ParentList to this collection.
''' </summary>
Class TransientEventSimpleCollection
    Inherits SortedDictionary(Of String, TransientEventSimple)

    Public Shadows Sub Add(ByVal ID As String, ByVal val As TransientEventSimple)
        val.ParentList = Me
        MyBase.Add(ID, val)
    End Sub
End Class
