Option Strict Off
Option Explicit On

''' <summary>
''' Dead end junction (JctType 11): one pipe closed at this end. It has no loss and no data of
''' its own beyond the cost option (OptimizeFlag) that DeadendForm sets.
''' </summary>
Friend Class CJctDeadEnd
    Inherits CJctTypeBase

    Public Sub New()
        SetDefaults()
    End Sub

    Protected Overrides ReadOnly Property TypeNumber() As Integer
        Get
            TypeNumber = JunctionTypeEnum.DEAD_END
        End Get
    End Property

    Public Overrides ReadOnly Property JctTypeVerNum() As Integer
        Get
            JctTypeVerNum = 1
        End Get
    End Property

    Public Overrides Function GetCustomHeader() As String
        GetCustomHeader = "DEAD END CUSTOM DATA"
    End Function

    Protected Overrides Function MinPipes() As Integer
        MinPipes = 1
    End Function

    Protected Overrides Function MaxPipes() As Integer
        MaxPipes = 1
    End Function

    Protected Overrides Sub SetDefaults()
    End Sub

    Protected Overrides Sub ExchangeData(ByVal IO As DataIO, ByVal CustomJctDataOnly As Boolean)
        If Not CustomJctDataOnly Then IO.Int(mvarOptimizeFlag)
    End Sub

End Class
