Option Strict Off
Option Explicit On

''' <summary>
''' A pipe's scenario information as the model import handles it (ImpulseImport); the import
''' declares it and calls no member of it.
''' </summary>
Friend Class CPipeScenarioInfo
End Class
