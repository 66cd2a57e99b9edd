' Describes an orifice junction on top of the shared loss model, and computes its K from geometry
' for the two geometric orifice types. The bore, entered as an area or a diameter in any units,
' becomes a square-foot area whenever one of its three inputs changes or after an exchange in mode
' 1. LossValue combines that area with the connected pipe areas, and other orifice types fall back
' to the base user or solver loss value. MinPipes and CheckProperties use ExitType and OrificeType
' to decide which inputs must be valid.
Option Strict Off
Option Explicit On

''' <summary>
''' Orifice junction (JctType 12). OrificeType 0 sharp-edged, 1 round-edged (R_D), other values
''' user data (LossType: discharge coefficient, constant K or resistance curve). FlowArea is the
''' bore as an area (FlowAreaType 0) or a diameter, in FlowAreaUnits; FlowAreaSolver is the bore
''' area in ft2, which sizing may change. ExitType -1 is an exit orifice into BackPressure and
''' BackTemperature.
''' </summary>
Friend Class CJctOrifice
    Inherits CJctLossBase

    Private mvarOrificeType As Integer
    Private mvarFlowAreaType As Integer
    Private mvarFlowArea As Single
    Private mvarFlowAreaUnits As String = "None"
    Private mvarFlowAreaSolver As Single
    Private mvarR_D As Single
    Private mvarExitType As Integer
    Private mvarBackPressureType As Integer
    Private mvarBackPressure As Single
    Private mvarBackPressureUnits As String = "None"
    Private mvarBackTemperature As Single
    Private mvarBackTemperatureUnits As String = "None"

    Public Sub New()
        SetDefaults()
    End Sub

    Protected Overrides ReadOnly Property TypeNumber() As Integer
        Get
            TypeNumber = JunctionTypeEnum.ORIFICE
        End Get
    End Property

    Public Overrides ReadOnly Property JctTypeVerNum() As Integer
        Get
            JctTypeVerNum = 1
        End Get
    End Property

    Public Overrides Function GetCustomHeader() As String
        GetCustomHeader = "ORIFICE CUSTOM DATA"
    End Function

    Protected Overrides Function MinPipes() As Integer
        ' An exit orifice has its upstream pipe only.
        If mvarExitType = -1 Then MinPipes = 1 Else MinPipes = 2
    End Function

    ''' <summary>
    ''' SetLossDefaults resets the shared loss fields first, and then the orifice fields get their
    ''' own starting values.
    ''' </summary>
    Protected Overrides Sub SetDefaults()
        SetLossDefaults()
        mvarOrificeType = 0
        mvarFlowAreaType = 0
        mvarFlowArea = 0
        mvarFlowAreaUnits = "None"
        mvarFlowAreaSolver = 0
        mvarR_D = -1
        mvarExitType = 0
        mvarBackPressureType = 1
        mvarBackPressure = 0
        mvarBackPressureUnits = "None"
        mvarBackTemperature = 0
        mvarBackTemperatureUnits = "None"
    End Sub

    ''' <summary>
    ''' The orifice fields come before the shared loss fields, so this order must match data written
    ''' earlier; CustomJctDataOnly does not change what is exchanged.
    ''' </summary>
    Protected Overrides Sub ExchangeData(ByVal IO As DataIO, ByVal CustomJctDataOnly As Boolean)
        IO.Int(mvarOrificeType)
        IO.Int(mvarFlowAreaType)
        IO.Sng(mvarFlowArea)
        IO.Word(mvarFlowAreaUnits)
        IO.Sng(mvarR_D)
        IO.Int(mvarExitType)
        IO.Int(mvarBackPressureType)
        IO.Sng(mvarBackPressure)
        IO.Word(mvarBackPressureUnits)
        IO.Sng(mvarBackTemperature)
        IO.Word(mvarBackTemperatureUnits)
        ExchangeLossData(IO)
        ' FlowAreaSolver is not stored, so after an exchange in mode 1 it is rebuilt from the
        ' exchanged bore input.
        If IO.Mode = 1 Then SetFlowAreaSolver()
    End Sub

    ''' <summary>
    ''' Recomputes the ft² bore area from the user's bore input; unknown units give 0, which makes
    ''' LossValue return the base loss value.
    ''' </summary>
    Private Sub SetFlowAreaSolver()
        If EXE_Mode Then On Error Resume Next
        If Not UnitsExist(mvarFlowAreaUnits) Then
            mvarFlowAreaSolver = 0
        ElseIf mvarFlowAreaType = 0 Then
            mvarFlowAreaSolver = mvarFlowArea * Convert_To_Feet_Squared(mvarFlowAreaUnits)
        Else
            ' A diameter is converted to feet and then to a circle area, e.g. a diameter that
            ' converts to 0.5 ft gives π/4 × 0.25 ≈ 0.196 ft².
            mvarFlowAreaSolver = CSng(Math.PI / 4 * (mvarFlowArea * Convert_To_Feet(mvarFlowAreaUnits)) ^ 2)
        End If
    End Sub

    Public Property OrificeType() As Integer
        Get
            OrificeType = mvarOrificeType
        End Get
        Set(ByVal Value As Integer)
            mvarOrificeType = Value
        End Set
    End Property

    Public Property FlowAreaType() As Integer
        Get
            FlowAreaType = mvarFlowAreaType
        End Get
        Set(ByVal Value As Integer)
            mvarFlowAreaType = Value
            ' Each of the three bore inputs recomputes the solver area when it changes, which
            ' discards any sized bore area.
            SetFlowAreaSolver()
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

    ''' <summary>Bore area in ft2.</summary>
    Public Property FlowAreaSolver() As Single
        Get
            FlowAreaSolver = mvarFlowAreaSolver
        End Get
        Set(ByVal Value As Single)
            ' Setting the solver area directly, as sizing may, leaves FlowArea and its units
            ' unchanged.
            mvarFlowAreaSolver = Value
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

    Public Property ExitType() As Integer
        Get
            ExitType = mvarExitType
        End Get
        Set(ByVal Value As Integer)
            mvarExitType = Value
        End Set
    End Property

    Public Property BackPressureType() As Integer
        Get
            BackPressureType = mvarBackPressureType
        End Get
        Set(ByVal Value As Integer)
            mvarBackPressureType = Value
        End Set
    End Property

    Public Property BackPressure() As Single
        Get
            BackPressure = mvarBackPressure
        End Get
        Set(ByVal Value As Single)
            mvarBackPressure = Value
        End Set
    End Property

    Public Property BackPressureUnits() As String
        Get
            BackPressureUnits = mvarBackPressureUnits
        End Get
        Set(ByVal Value As String)
            mvarBackPressureUnits = Value
        End Set
    End Property

    Public Property BackTemperature() As Single
        Get
            BackTemperature = mvarBackTemperature
        End Get
        Set(ByVal Value As Single)
            mvarBackTemperature = Value
        End Set
    End Property

    Public Property BackTemperatureUnits() As String
        Get
            BackTemperatureUnits = mvarBackTemperatureUnits
        End Get
        Set(ByVal Value As String)
            mvarBackTemperatureUnits = Value
        End Set
    End Property

    ''' <summary>
    ''' Sharp and round-edged orifices: K from the bore to pipe area ratios upstream and
    ''' downstream (JUNCTION.K_Orifice_SquareEdged / K_Orifice_RoundEdge), with the bore and pipe
    ''' areas as input or as sized. Other types: the user's value.
    ''' </summary>
    Public Overrides ReadOnly Property LossValue(Optional ByVal diaChangeType As diaChangeEnum = diaChangeEnum.diaInput) As Single
        Get
            Dim BoreArea As Single, UpArea As Single, DownArea As Single
            Dim UpRatio As Single, DownRatio As Single
            If EXE_Mode Then On Error Resume Next
            ' Starts from the base value, so other orifice types and every early exit return the
            ' user or solver loss value.
            LossValue = MyBase.LossValue(diaChangeType)
            If mvarOrificeType > 1 Then Exit Property
            ' The bore always comes from the solver area, whichever diaChangeType is asked for;
            ' only the pipe areas follow that choice.
            BoreArea = mvarFlowAreaSolver
            UpArea = ConnectedPipeAreaFt2(diaChangeType, 1)
            DownArea = ConnectedPipeAreaFt2(diaChangeType, 2)
            If BoreArea <= 0 Or UpArea <= 0 Then Exit Property
            ' Ratios are capped at 1, e.g. a 0.05 ft² bore in a 0.1 ft² upstream pipe gives 0.5,
            ' and in a 0.04 ft² downstream pipe gives 1.25, capped to 1.
            UpRatio = Math.Min(BoreArea / UpArea, 1.0!)
            If DownArea > 0 Then
                DownRatio = Math.Min(BoreArea / DownArea, 1.0!)
            Else
                ' A zero or negative downstream area gives a ratio of 0 instead of a division by
                ' it.
                DownRatio = 0
            End If
            ' Type 0 uses the square-edged relation; any other type not above 1 uses the
            ' round-edged one with R_D.
            If mvarOrificeType = 0 Then
                LossValue = JUNCTION.K_Orifice_SquareEdged(UpRatio, DownRatio)
            Else
                LossValue = JUNCTION.K_Orifice_RoundEdge(UpRatio, DownRatio, mvarR_D)
            End If
        End Get
    End Property

    Protected Overrides Function CheckProperties(ByVal Parent As CJctCommon) As Boolean
        CheckProperties = MyBase.CheckProperties(Parent)
        ' The flow area is required only for the geometric types, and it must have known units and
        ' a positive value; it is listed as a property either way.
        If mvarOrificeType <= 1 Then
            AddPropertyDefinition("Flow Area", UnitsExist(mvarFlowAreaUnits) And mvarFlowArea > 0)
            If Not (UnitsExist(mvarFlowAreaUnits) And mvarFlowArea > 0) Then CheckProperties = False
        End If
        ' An exit orifice also needs known back pressure units.
        If mvarExitType = -1 Then
            AddPropertyDefinition("Back Pressure", UnitsExist(mvarBackPressureUnits))
            If Not UnitsExist(mvarBackPressureUnits) Then CheckProperties = False
        End If
    End Function

End Class
