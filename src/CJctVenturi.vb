Option Strict Off
Option Explicit On

''' <summary>
''' Venturi junction (JctType 13): a loss given as a discharge coefficient, a constant K or a
''' resistance curve (CJctLossBase), with the throat area FlowArea in FlowAreaUnits; the solver
''' turns the throat area into an area ratio against the upstream pipe.
''' </summary>
Friend Class CJctVenturi
    Inherits CJctLossBase

    Private mvarFlowArea As Single
    Private mvarFlowAreaUnits As String = "None"

    Public Sub New()
        SetDefaults()
    End Sub

    Protected Overrides ReadOnly Property TypeNumber() As Integer
        Get
            TypeNumber = JunctionTypeEnum.VENTURI
        End Get
    End Property

    Public Overrides ReadOnly Property JctTypeVerNum() As Integer
        Get
            JctTypeVerNum = 1
        End Get
    End Property

    Public Overrides Function GetCustomHeader() As String
        GetCustomHeader = "VENTURI CUSTOM DATA"
    End Function

    Protected Overrides Sub SetDefaults()
        SetLossDefaults()
        mvarFlowArea = 0
        mvarFlowAreaUnits = "None"
    End Sub

    Protected Overrides Sub ExchangeData(ByVal IO As DataIO, ByVal CustomJctDataOnly As Boolean)
        IO.Sng(mvarFlowArea)
        IO.Word(mvarFlowAreaUnits)
        ExchangeLossData(IO)
    End Sub

    Public Property FlowArea() As Single
        Get
            FlowArea = mvarFlowArea
        End Get
        Set(ByVal Value As Single)
            mvarFlowArea = Value
        End Set
    End Property

    Public Property FlowAreaUnits() As String
        Get
            FlowAreaUnits = mvarFlowAreaUnits
        End Get
        Set(ByVal Value As String)
            mvarFlowAreaUnits = Value
        End Set
    End Property

End Class
