''' <summary>
''' Exposes a single read-write flag saying whether an object is highlit.
''' </summary>
Public Interface IHighlit
    Property Highlit() As Boolean
End Interface
