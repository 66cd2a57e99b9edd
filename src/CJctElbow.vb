Option Strict Off
Option Explicit On

''' <summary>
''' Elbow junction (JctType 6). ElbowType, as ElbowForm sets it: 0 smooth bend, 1 standard,
''' 2 mitre, 3 user specified K, 4 Darby 3-K, 5 equivalent length. For the geometric types the
''' loss factor comes from the bend correlations in JUNCTION (K_Bend_*) at the connected pipe's
''' diameter unless the user gave a K; smooth bends with r/D from 0.5 to 1 use the Miller data
''' (LossValueBounds) in the solver.
''' </summary>
Friend Class CJctElbow
    Inherits CJctLossBase

    Private mvarElbowType As Integer
    Private mvarAngle As Single
    Private mvarR_D As Single
    Private mvarDarby3KLossType As Integer
    Private mvarEquivLengthLossType As Integer
    Private mvarUserLossValue2 As Single
    Private mvarUserLossValue3 As Single

    Public Sub New()
        SetDefaults()
    End Sub

    Protected Overrides ReadOnly Property TypeNumber() As Integer
        Get
            TypeNumber = JunctionTypeEnum.ELBOW
        End Get
    End Property

    Public Overrides ReadOnly Property JctTypeVerNum() As Integer
        Get
            JctTypeVerNum = 1
        End Get
    End Property

    Public Overrides Function GetCustomHeader() As String
        GetCustomHeader = "ELBOW CUSTOM DATA"
    End Function

    Protected Overrides Sub SetDefaults()
        SetLossDefaults()
        mvarElbowType = 0
        mvarAngle = 90
        mvarR_D = 0
        mvarDarby3KLossType = 0
        mvarEquivLengthLossType = 0
        mvarUserLossValue = -1
        mvarSolverLossValue = -1
        mvarUserLossValue2 = -1
        mvarUserLossValue3 = -1
    End Sub

    Protected Overrides Sub ExchangeData(ByVal IO As DataIO, ByVal CustomJctDataOnly As Boolean)
        IO.Int(mvarElbowType)
        IO.Sng(mvarAngle)
        IO.Sng(mvarR_D)
        IO.Int(mvarDarby3KLossType)
        IO.Int(mvarEquivLengthLossType)
        IO.Sng(mvarUserLossValue2)
        IO.Sng(mvarUserLossValue3)
        ExchangeLossData(IO)
    End Sub

    Public Property ElbowType() As Integer
        Get
            ElbowType = mvarElbowType
        End Get
        Set(ByVal Value As Integer)
            mvarElbowType = Value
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

    Public Property R_D() As Single
        Get
            R_D = mvarR_D
        End Get
        Set(ByVal Value As Single)
            mvarR_D = Value
        End Set
    End Property

    Public Property Darby3KLossType() As Integer
        Get
            Darby3KLossType = mvarDarby3KLossType
        End Get
        Set(ByVal Value As Integer)
            mvarDarby3KLossType = Value
        End Set
    End Property

    Public Property EquivLengthLossType() As Integer
        Get
            EquivLengthLossType = mvarEquivLengthLossType
        End Get
        Set(ByVal Value As Integer)
            mvarEquivLengthLossType = Value
        End Set
    End Property

    Public Property LossValueUser2() As Single
        Get
            LossValueUser2 = mvarUserLossValue2
        End Get
        Set(ByVal Value As Single)
            mvarUserLossValue2 = Value
        End Set
    End Property

    Public Property LossValueUser3() As Single
        Get
            LossValueUser3 = mvarUserLossValue3
        End Get
        Set(ByVal Value As Single)
            mvarUserLossValue3 = Value
        End Set
    End Property

    ''' <summary>The second loss input: Kinf of the 3-K method or the equivalent length.</summary>
    Public ReadOnly Property LossValue2(Optional ByVal diaChangeType As diaChangeEnum = diaChangeEnum.diaInput) As Single
        Get
            LossValue2 = mvarUserLossValue2
        End Get
    End Property

    ''' <summary>
    ''' The elbow's K. A user K (0 or more) stands; otherwise smooth, standard and mitre bends take
    ''' the correlation at the connected pipe's diameter (input or sized). The 3-K method gives
    ''' its diameter part Kinf (1 + Kd / D^0.3), D in inches; the Reynolds part K1/Re is the
    ''' solver's.
    ''' </summary>
    Public Overrides ReadOnly Property LossValue(Optional ByVal diaChangeType As diaChangeEnum = diaChangeEnum.diaInput) As Single
        Get
            Dim UserK As Single
            Dim DiamFt As Single
            If EXE_Mode Then On Error Resume Next
            Select Case diaChangeType
                Case diaChangeEnum.diaSolver, diaChangeEnum.diaSolverReduced
                    UserK = mvarSolverLossValue
                Case Else
                    UserK = mvarUserLossValue
            End Select
            LossValue = UserK
            Select Case mvarElbowType
                Case 0, 1, 2
                    If UserK >= 0 Then Exit Property
                    DiamFt = ConnectedPipeIDFeet(diaChangeType)
                    If DiamFt <= 0 Then
                        LossValue = 0
                        Exit Property
                    End If
                    Select Case mvarElbowType
                        Case 0
                            LossValue = JUNCTION.K_Bend_Any_Smooth(DiamFt, mvarR_D, mvarAngle)
                        Case 1
                            If mvarAngle <= 45 Then
                                LossValue = JUNCTION.K_Bend_45_Standard(DiamFt)
                            Else
                                LossValue = JUNCTION.K_Bend_90_Standard(DiamFt)
                            End If
                        Case 2
                            LossValue = JUNCTION.K_Bend_Any_Mitre(DiamFt, mvarAngle)
                    End Select
                Case 4
                    DiamFt = ConnectedPipeIDFeet(diaChangeType)
                    If mvarUserLossValue2 >= 0 And mvarUserLossValue3 >= 0 And DiamFt > 0 Then
                        LossValue = mvarUserLossValue2 * (1 + mvarUserLossValue3 / CSng((12.0# * DiamFt) ^ 0.3))
                    End If
            End Select
        End Get
    End Property

    ''' <summary>
    ''' The Miller data sets that bracket this elbow: i = 0/1 the lower/upper r/D group, J = 0/1
    ''' the lower/upper angle in that group (matched on the stored angle, not the position).
    ''' </summary>
    Public ReadOnly Property LossValueBounds(ByVal i As Integer, ByVal J As Integer) As MillerElbowKFactorStruct
        Get
            Dim Groups()() As MillerElbowKFactorStruct = MillerElbowKFactorStructs
            Dim g As Integer, GroupIndex As Integer
            Dim k As Integer, Pick As Integer
            LossValueBounds = Nothing
            If Groups Is Nothing OrElse Groups.Length = 0 Then Exit Property
            ' Group: last one at or below R_D (lower) and first one at or above (upper).
            GroupIndex = -1
            If i = 0 Then
                For g = 0 To Groups.Length - 1
                    If Groups(g)(0).rD_Ratio <= mvarR_D Then GroupIndex = g
                Next g
                If GroupIndex < 0 Then GroupIndex = 0
            Else
                For g = Groups.Length - 1 To 0 Step -1
                    If Groups(g)(0).rD_Ratio >= mvarR_D Then GroupIndex = g
                Next g
                If GroupIndex < 0 Then GroupIndex = Groups.Length - 1
            End If
            Pick = -1
            With Groups(GroupIndex)
                If J = 0 Then
                    For k = 0 To .Length - 1
                        If .ElementAt(k).Angle <= mvarAngle Then Pick = k
                    Next k
                    If Pick < 0 Then Pick = 0
                Else
                    For k = .Length - 1 To 0 Step -1
                        If .ElementAt(k).Angle >= mvarAngle Then Pick = k
                    Next k
                    If Pick < 0 Then Pick = .Length - 1
                End If
                LossValueBounds = .ElementAt(Pick)
            End With
        End Get
    End Property

    Protected Overrides Function CheckProperties(ByVal Parent As CJctCommon) As Boolean
        CheckProperties = MyBase.CheckProperties(Parent)
        Select Case mvarElbowType
            Case 0
                AddPropertyDefinition("Radius of Curvature (r/D)", mvarR_D > 0 Or mvarUserLossValue >= 0)
                If Not (mvarR_D > 0 Or mvarUserLossValue >= 0) Then CheckProperties = False
            Case 3
                AddPropertyDefinition("Loss Factor", mvarUserLossValue >= 0)
                If mvarUserLossValue < 0 Then CheckProperties = False
        End Select
    End Function

End Class
