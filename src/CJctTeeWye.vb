Option Strict Off
Option Explicit On

''' <summary>
''' Tee or wye junction (JctType 7) with three pipes in the order a, b, c (SetPipeOrder). TYType,
''' as TeeWyeForm sets it: 0 sharp tee, 1 rounded tee, 2 tee with area change, 3 wye; Angle is
''' the wye angle. LossType 1 takes the detailed tee losses of the solver (SolveMod.FindTeeLoss),
''' 2 only the K factors of the connected pipes. Rotation -1 makes the diagram follow the icon.
''' </summary>
Friend Class CJctTeeWye
    Inherits CJctLossBase

    Friend Enum arrangementMode
        AutoArrange = 0
        UserArrange = 1
    End Enum

    Friend Enum LossTypeEnum
        lossTypeDetailed = 1
        lossTypeK = 2
    End Enum

    Private mvarTYType As Integer
    Private mvarAngle As Single
    Private mvarRotation As Integer
    Private mvarDiagramArrangementMode As Integer
    Private mvarDiagramFlipped As Boolean

    Public Sub New()
        SetDefaults()
    End Sub

    Protected Overrides ReadOnly Property TypeNumber() As Integer
        Get
            TypeNumber = JunctionTypeEnum.TEE_AND_WYE
        End Get
    End Property

    Public Overrides ReadOnly Property JctTypeVerNum() As Integer
        Get
            JctTypeVerNum = 1
        End Get
    End Property

    Public Overrides Function GetCustomHeader() As String
        GetCustomHeader = "TEE/WYE CUSTOM DATA"
    End Function

    Protected Overrides Function MinPipes() As Integer
        MinPipes = 3
    End Function

    Protected Overrides Function MaxPipes() As Integer
        MaxPipes = 3
    End Function

    Protected Overrides Sub SetDefaults()
        SetLossDefaults()
        mvarTYType = 0
        mvarAngle = 90
        mvarRotation = -1
        mvarLossType = LossTypeEnum.lossTypeDetailed
        mvarDiagramArrangementMode = arrangementMode.AutoArrange
        mvarDiagramFlipped = False
    End Sub

    Protected Overrides Sub ExchangeData(ByVal IO As DataIO, ByVal CustomJctDataOnly As Boolean)
        Dim Flipped As Integer
        IO.Int(mvarTYType)
        IO.Sng(mvarAngle)
        IO.Int(mvarLossType)
        If Not CustomJctDataOnly Then
            IO.Int(mvarRotation)
            IO.Int(mvarDiagramArrangementMode)
            Flipped = CInt(mvarDiagramFlipped)
            IO.Int(Flipped)
            mvarDiagramFlipped = CBool(Flipped)
        End If
    End Sub

    Public Property TYType() As Integer
        Get
            TYType = mvarTYType
        End Get
        Set(ByVal Value As Integer)
            mvarTYType = Value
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

    Public Property Rotation() As Integer
        Get
            Rotation = mvarRotation
        End Get
        Set(ByVal Value As Integer)
            mvarRotation = Value
        End Set
    End Property

    Public Property DiagramArrangementMode() As Integer
        Get
            DiagramArrangementMode = mvarDiagramArrangementMode
        End Get
        Set(ByVal Value As Integer)
            mvarDiagramArrangementMode = Value
        End Set
    End Property

    Public Property DiagramFlipped() As Boolean
        Get
            DiagramFlipped = mvarDiagramFlipped
        End Get
        Set(ByVal Value As Boolean)
            mvarDiagramFlipped = Value
        End Set
    End Property

    ''' <summary>Puts the parent's pipes in the order a, b, c (pipe numbers, signed by direction).</summary>
    Public Sub SetPipeOrder(ByRef Parent As CJctCommon, ByVal PipeA As Integer, ByVal PipeB As Integer, ByVal PipeC As Integer)
        Dim PipeTagOrder(3) As Integer
        If EXE_Mode Then On Error Resume Next
        PipeTagOrder(1) = PipeA
        PipeTagOrder(2) = PipeB
        PipeTagOrder(3) = PipeC
        Parent.ReorderPipes(3, PipeTagOrder)
    End Sub

End Class
