Option Strict Off
Option Explicit On

''' <summary>
''' Area change junction (JctType 5) between two pipes of different size. Transition 0 is
''' abrupt, any other value conical with the included Angle. The loss factor is the user's K when
''' one is given (0 or more), otherwise the expansion or contraction correlation (JUNCTION.K_*) at
''' the ratio of the smaller to the larger pipe area, expansion when the first pipe is the
''' smaller. The solver reads it through the default property (JctObj(i).JAreaChange(dia)).
''' </summary>
Friend Class CJctAreaChange
    Inherits CJctLossBase

    Private mvarACType As Integer
    Private mvarTransition As Integer
    Private mvarAngle As Single

    Public Sub New()
        SetDefaults()
    End Sub

    Protected Overrides ReadOnly Property TypeNumber() As Integer
        Get
            TypeNumber = JunctionTypeEnum.AREA_CHANGE
        End Get
    End Property

    Public Overrides ReadOnly Property JctTypeVerNum() As Integer
        Get
            JctTypeVerNum = 1
        End Get
    End Property

    Public Overrides Function GetCustomHeader() As String
        GetCustomHeader = "AREA CHANGE CUSTOM DATA"
    End Function

    Protected Overrides Sub SetDefaults()
        SetLossDefaults()
        mvarACType = 0
        mvarTransition = 0
        mvarAngle = 180
        mvarUserLossValue = -1
        mvarSolverLossValue = -1
    End Sub

    ' Same order as the model import reads them (ImpulseImport: type, transition, angle, K, base area).
    Protected Overrides Sub ExchangeData(ByVal IO As DataIO, ByVal CustomJctDataOnly As Boolean)
        IO.Int(mvarACType)
        IO.Int(mvarTransition)
        IO.Sng(mvarAngle)
        IO.Sng(mvarUserLossValue)
        IO.Int(mvarBaseAreaType)
        IO.Sng(mvarBaseAreaValue)
        IO.Word(mvarBaseAreaUnits)
        IO.Sng(mvarRestrictedArea)
        IO.Word(mvarRestrictedAreaUnits)
        If IO.Mode = 1 Then mvarSolverLossValue = mvarUserLossValue
    End Sub

    Public Property ACType() As Integer
        Get
            ACType = mvarACType
        End Get
        Set(ByVal Value As Integer)
            mvarACType = Value
        End Set
    End Property

    Public Property Transition() As Integer
        Get
            Transition = mvarTransition
        End Get
        Set(ByVal Value As Integer)
            mvarTransition = Value
        End Set
    End Property

    Public Property Angle() As Single
        Get
            Angle = mvarAngle
        End Get
        Set(ByVal Value As Single)
            mvarAngle = Value
        End Set
    End Property

    Public Overrides ReadOnly Property LossValue(Optional ByVal diaChangeType As diaChangeEnum = diaChangeEnum.diaInput) As Single
        Get
            Dim UserK As Single
            Dim Area1 As Single, Area2 As Single
            Dim AreaRatio As Single
            If EXE_Mode Then On Error Resume Next
            Select Case diaChangeType
                Case diaChangeEnum.diaSolver, diaChangeEnum.diaSolverReduced
                    UserK = mvarSolverLossValue
                Case Else
                    UserK = mvarUserLossValue
            End Select
            LossValue = UserK
            If UserK >= 0 Then Exit Property
            LossValue = 0
            Area1 = ConnectedPipeAreaFt2(diaChangeType, 1)
            Area2 = ConnectedPipeAreaFt2(diaChangeType, 2)
            If Area1 <= 0 Or Area2 <= 0 Then Exit Property
            AreaRatio = Math.Min(Area1, Area2) / Math.Max(Area1, Area2)
            If Area1 < Area2 Then
                If mvarTransition = 0 Then
                    LossValue = JUNCTION.K_Expansion_Abrupt(AreaRatio)
                Else
                    LossValue = JUNCTION.K_Expansion_Conical(AreaRatio, mvarAngle)
                End If
            Else
                If mvarTransition = 0 Then
                    LossValue = JUNCTION.K_Contraction_Abrupt(AreaRatio)
                Else
                    LossValue = JUNCTION.K_Contraction_Conical(AreaRatio, mvarAngle)
                End If
            End If
        End Get
    End Property

    Default Public ReadOnly Property K(ByVal diaChangeType As diaChangeEnum) As Single
        Get
            K = LossValue(diaChangeType)
        End Get
    End Property

End Class
