#Region " ITransientEvent "
''' <summary>
''' Implementers supply both a validity test and a string form.
''' </summary>
Friend Interface ITransientEvent
    Function IsValid() As Boolean
    Function GenerateString() As String
End Interface
#End Region
