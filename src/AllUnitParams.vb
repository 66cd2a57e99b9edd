Option Strict Off
Option Explicit On

''' <summary>
''' The unit parameters read with the pipe data order of a model file (IOFILES); the reader
''' declares it and calls no member of it.
''' </summary>
Friend Class AllUnitParams
End Class
