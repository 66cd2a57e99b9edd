''' <summary>
''' Extends Exception without adding members, so catch blocks can recognise it only by its type.
''' </summary>
Friend Class StopProcessing_Exception
    Inherits Exception

End Class
