''' <summary>
''' Adds no members to Exception, so callers can tell it apart only by its type.
''' </summary>
Friend Class ExcelUserEditModeException
    Inherits Exception

End Class
