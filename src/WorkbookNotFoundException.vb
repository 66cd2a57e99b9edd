''' <summary>
''' Declares an Exception subclass with no members, so it is distinguished only by its type.
''' </summary>
Friend Class WorkbookNotFoundException
    Inherits Exception

End Class
