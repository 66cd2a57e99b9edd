Option Strict Off
Option Explicit On

''' <summary>
''' Screen junction (JctType 14). ScreenType below 4 computes the loss factor from the screen's
''' open area through JUNCTION.CalcScreen_K (0 square-edged orifice, 1 round-edged orifice,
''' 2 wire mesh, 3 woven silk, the order of the form's standard type list); the junction holds no
''' r/d, so a round-edged screen is taken with r/d 0; 4 and above take the user's K. FlowAreaSolver is the open area in ft2, which sizing
''' may change; the ratio is taken against the upstream pipe.
''' </summary>
Friend Class CJctScreen
    Inherits CJctLossBase

    Private mvarScreenType As Integer
    Private mvarFlowArea As Single
    Private mvarFlowAreaUnits As String = "None"
    Private mvarFlowAreaSolver As Single

    Public Sub New()
        SetDefaults()
    End Sub

    Protected Overrides ReadOnly Property TypeNumber() As Integer
        Get
            TypeNumber = JunctionTypeEnum.SCREEN_LOSS
        End Get
    End Property

    Public Overrides ReadOnly Property JctTypeVerNum() As Integer
        Get
            JctTypeVerNum = 1
        End Get
    End Property

    Public Overrides Function GetCustomHeader() As String
        GetCustomHeader = "SCREEN CUSTOM DATA"
    End Function

    Protected Overrides Sub SetDefaults()
        SetLossDefaults()
        mvarScreenType = 4
        mvarFlowArea = 0
        mvarFlowAreaUnits = "None"
        mvarFlowAreaSolver = 0
    End Sub

    Protected Overrides Sub ExchangeData(ByVal IO As DataIO, ByVal CustomJctDataOnly As Boolean)
        IO.Int(mvarScreenType)
        IO.Sng(mvarFlowArea)
        IO.Word(mvarFlowAreaUnits)
        ExchangeLossData(IO)
        If IO.Mode = 1 Then SetFlowAreaSolver()
    End Sub

    Private Sub SetFlowAreaSolver()
        If EXE_Mode Then On Error Resume Next
        If UnitsExist(mvarFlowAreaUnits) Then
            mvarFlowAreaSolver = mvarFlowArea * Convert_To_Feet_Squared(mvarFlowAreaUnits)
        Else
            mvarFlowAreaSolver = 0
        End If
    End Sub

    Public Property ScreenType() As Integer
        Get
            ScreenType = mvarScreenType
        End Get
        Set(ByVal Value As Integer)
            mvarScreenType = Value
        End Set
    End Property

    Public Property FlowArea() As Single
        Get
            FlowArea = mvarFlowArea
        End Get
        Set(ByVal Value As Single)
            mvarFlowArea = Value
            SetFlowAreaSolver()
        End Set
    End Property

    Public Property FlowAreaUnits() As String
        Get
            FlowAreaUnits = mvarFlowAreaUnits
        End Get
        Set(ByVal Value As String)
            mvarFlowAreaUnits = Value
            SetFlowAreaSolver()
        End Set
    End Property

    ''' <summary>Open area in ft2.</summary>
    Public Property FlowAreaSolver() As Single
        Get
            FlowAreaSolver = mvarFlowAreaSolver
        End Get
        Set(ByVal Value As Single)
            mvarFlowAreaSolver = Value
        End Set
    End Property

    Public Overrides ReadOnly Property LossValue(Optional ByVal diaChangeType As diaChangeEnum = diaChangeEnum.diaInput) As Single
        Get
            Dim PipeArea As Single
            Dim AreaRatio As Single
            If EXE_Mode Then On Error Resume Next
            LossValue = MyBase.LossValue(diaChangeType)
            If mvarScreenType >= 4 Then Exit Property
            PipeArea = ConnectedPipeAreaFt2(diaChangeType, 1)
            If PipeArea <= 0 Or mvarFlowAreaSolver <= 0 Then Exit Property
            AreaRatio = Math.Min(mvarFlowAreaSolver / PipeArea, 1.0!)
            LossValue = CSng(JUNCTION.CalcScreen_K(mvarScreenType, AreaRatio, AreaRatio, 0.0!))
        End Get
    End Property

End Class
