Option Strict Off
Option Explicit On

''' <summary>
''' A scenario's boundary condition as the model import handles it (ImpulseImport); the import
''' declares it and calls no member of it.
''' </summary>
Friend Class CBoundaryCondition
End Class
