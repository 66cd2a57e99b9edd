#Region " ITransientEvent "
''' <summary>
''' Implementers supply a validity test, a string form, their ID and their type.
''' </summary>
Friend Interface ITransientEvent
    Function IsValid() As Boolean
    Function GenerateString() As String
    Property EventID As String
    ReadOnly Property Type As TransientEventType
End Interface
#End Region
