' Holds the loss settings that the pressure-loss junction types share, and decides which loss
' value and multiplier the solver sees. User edits go through the properties, ExchangeLossData
' writes the fields in a fixed order, and SetLossDefaults restores a blank state. A user loss
' value and a solver loss value are kept side by side. SetupInitialSolverData copies the user
' value into the solver value at the start of a run, sizing overwrites the solver value, and
' TransferSolverValuesToUser either keeps the sized value or discards it. LossMultiplierValue
' scales the loss from a diameter table only while automated sizing is in use.
Option Strict Off
Option Explicit On

''' <summary>
''' The loss model shared by the junction types that add a pressure loss (elbow, general component,
''' heat exchanger, orifice, screen, venturi, area change, tee/wye): the loss type and value, the
''' loss-versus-flow curve fit, the base and restricted areas and the loss multiplier table used
''' by automated sizing. The solver reads LossValue, LossMultiplierValue and the curve fit
''' (SolveMod.SetJctConstant); the forms write the user values.
''' </summary>
Friend MustInherit Class CJctLossBase
    Inherits CJctTypeBase

    ''' <summary>
    ''' Loss type code; CheckProperties treats the loss-versus-flow and loss-versus-velocity codes
    ''' as the ones that need curve units.
    ''' </summary>
    Protected mvarLossType As Integer
    Protected mvarUserLossValue As Single
    ''' <summary>
    ''' Working loss value that sizing may change; ExchangeLossData never writes it and rebuilds it
    ''' from the user value after an exchange in mode 1.
    ''' </summary>
    Protected mvarSolverLossValue As Single

    Protected mvarBaseAreaType As Integer
    Protected mvarBaseAreaUnits As String = "None"
    Protected mvarBaseAreaValue As Single
    Protected mvarRestrictedArea As Single
    Protected mvarRestrictedAreaUnits As String = "None"

    ' Loss vs. flow curve: K = a + b Q + c Q^2 + d Q^3 + e Q^4 in the flow and pressure units given.
    Protected mvarCurveFitType As Integer
    ''' <summary>
    ''' Five coefficients, indices 0 to 4, for a to e in the curve above; the array size stays fixed
    ''' whatever mvarNumCurveFitConsts holds.
    ''' </summary>
    Protected mvarCurveFitConstant(4) As Single
    Protected mvarNumCurveFitConsts As Integer = 5
    Protected mvarMaxGraphX As Single
    Protected mvarFlowType As Integer
    Protected mvarFlowUnits As String = "None"
    Protected mvarPressureType As Integer
    Protected mvarPressureUnits As String = "None"

    ' Rows of diameter vs. loss multiplier (Y group 1) and up to three more factors (groups 2 to 4).
    Protected mvarLossMultipliers As CRawDataSet

    ''' <summary>
    ''' The table is created before clearing so ClearAllLossMultipliers finds an object to set to
    ''' four Y groups with "None" units.
    ''' </summary>
    Protected Sub New()
        mvarLossMultipliers = New CRawDataSet
        ClearAllLossMultipliers(False)
    End Sub

    ''' <summary>The loss fields every one of these types writes, in file order.</summary>
    Protected Sub ExchangeLossData(ByVal IO As DataIO)
        Dim i As Integer
        IO.Int(mvarLossType)
        IO.Sng(mvarUserLossValue)
        IO.Int(mvarBaseAreaType)
        IO.Sng(mvarBaseAreaValue)
        IO.Word(mvarBaseAreaUnits)
        IO.Sng(mvarRestrictedArea)
        IO.Word(mvarRestrictedAreaUnits)
        IO.Int(mvarCurveFitType)
        IO.Int(mvarNumCurveFitConsts)
        ' All five constants are exchanged regardless of mvarNumCurveFitConsts, so the record
        ' length does not depend on that count.
        For i = 0 To 4
            IO.Sng(mvarCurveFitConstant(i))
        Next i
        IO.Sng(mvarMaxGraphX)
        IO.Int(mvarFlowType)
        IO.Word(mvarFlowUnits)
        IO.Int(mvarPressureType)
        IO.Word(mvarPressureUnits)
        IO.DataSet(mvarLossMultipliers)
        ' The solver value is not stored, so after an exchange in mode 1 it is set equal to the
        ' user value just exchanged.
        If IO.Mode = 1 Then mvarSolverLossValue = mvarUserLossValue
    End Sub

    ''' <summary>
    ''' Zeroes every loss field or sets it to "None", including the solver value, and empties the
    ''' multiplier table while keeping its four Y groups.
    ''' </summary>
    Protected Sub SetLossDefaults()
        Dim i As Integer
        mvarLossType = 0
        mvarUserLossValue = 0
        mvarSolverLossValue = 0
        mvarBaseAreaType = 0
        mvarBaseAreaValue = 0
        mvarBaseAreaUnits = "None"
        mvarRestrictedArea = 0
        mvarRestrictedAreaUnits = "None"
        mvarCurveFitType = 0
        mvarNumCurveFitConsts = 5
        For i = 0 To 4
            mvarCurveFitConstant(i) = 0
        Next i
        mvarMaxGraphX = 0
        mvarFlowType = 0
        mvarFlowUnits = "None"
        mvarPressureType = 0
        mvarPressureUnits = "None"
        ClearAllLossMultipliers(False)
    End Sub

#Region "Loss value"
    Public Property LossType() As Integer
        Get
            LossType = mvarLossType
        End Get
        Set(ByVal Value As Integer)
            mvarLossType = Value
        End Set
    End Property

    ''' <summary>Setting the user value resets the solver value to it.</summary>
    Public Property LossValueUser() As Single
        Get
            LossValueUser = mvarUserLossValue
        End Get
        Set(ByVal Value As Single)
            mvarUserLossValue = Value
            mvarSolverLossValue = Value
        End Set
    End Property

    ''' <summary>The user's value (input) or the value the sizing has set (solver).</summary>
    Public Overridable ReadOnly Property LossValue(Optional ByVal diaChangeType As diaChangeEnum = diaChangeEnum.diaInput) As Single
        Get
            ' Only the two solver choices return the sized value; the default input choice and
            ' every other enum value return the user value.
            Select Case diaChangeType
                Case diaChangeEnum.diaSolver, diaChangeEnum.diaSolverReduced
                    LossValue = mvarSolverLossValue
                Case Else
                    LossValue = mvarUserLossValue
            End Select
        End Get
    End Property

    Public Overrides Sub SetupInitialSolverData(ByRef SolverType As analysisTypeEnum)
        ' Discards any value left from an earlier run, so sizing starts from the user's loss
        ' value.
        mvarSolverLossValue = mvarUserLossValue
    End Sub

    Public Sub SetSolverLossValue(ByRef NewValue As Double)
        ' The caller's Double is narrowed to Single, so precision beyond about seven significant
        ' digits is lost.
        mvarSolverLossValue = CSng(NewValue)
    End Sub

    ''' <summary>
    ''' The value type and GSCParameter are not used; the same loss value is moved whichever is
    ''' asked for.
    ''' </summary>
    Public Overrides Sub TransferSolverValuesToUser(ByRef solverValueType As solverValueTypeEnum, Optional ByRef GSCParameter As Integer = 0, Optional ByRef ResetFlag As Boolean = False)
        If EXE_Mode Then On Error Resume Next
        ' ResetFlag puts the solver value back to the user's; otherwise the sized value becomes
        ' the user's.
        If ResetFlag Then
            mvarSolverLossValue = mvarUserLossValue
        Else
            mvarUserLossValue = mvarSolverLossValue
        End If
    End Sub

    Public Overrides Sub TransferXTSAndGSCValuesToSolver(ByRef solverValueType As solverValueTypeEnum, Optional ByRef GSCParameter As Integer = 0, Optional ByRef ValueToSet As Single = 0)
        ' Omitting ValueToSet sets the solver loss value to 0; the value type and GSCParameter are
        ' not looked at.
        mvarSolverLossValue = ValueToSet
    End Sub

    Public Overrides Function GetSolverValueInUserUnits(ByRef solverValueType As solverValueTypeEnum, Optional ByRef GSCParameter As Integer = 0, Optional ByRef ReturnUnits As String = "", Optional ByRef SolverValue As Single = 0) As Single
        ' A loss factor has no units.
        ReturnUnits = ""
        ' The ByRef SolverValue and the return carry the same number, since no unit conversion
        ' applies.
        SolverValue = mvarSolverLossValue
        GetSolverValueInUserUnits = mvarSolverLossValue
    End Function
#End Region

#Region "Loss multipliers"
    Public Property LossMultipliers() As CRawDataSet
        Get
            LossMultipliers = mvarLossMultipliers
        End Get
        Set(ByVal Value As CRawDataSet)
            mvarLossMultipliers = Value
        End Set
    End Property

    ''' <summary>
    ''' With TerminateObject the table is dropped and not recreated; LossMultiplierValue then
    ''' returns 1 until a table is assigned or this is called again without the flag, which
    ''' recreates a missing table.
    ''' </summary>
    Public Sub ClearAllLossMultipliers(Optional ByRef TerminateObject As Boolean = False)
        If TerminateObject Then
            mvarLossMultipliers = Nothing
            Exit Sub
        End If
        If mvarLossMultipliers Is Nothing Then mvarLossMultipliers = New CRawDataSet
        With mvarLossMultipliers
            .ClearAllXYData()
            ' Four Y groups: the loss multiplier and the three extra factors that
            ' AddLossMultiplier_Arrow writes for each row.
            .ResetNumYGroups(4)
            .XUnits = "None"
            .YUnits(1) = "None"
            .YUnits(2) = "None"
            .YUnits(3) = "None"
            .YUnits(4) = "None"
        End With
    End Sub

    ''' <summary>One table row: a diameter and its loss multiplier and three more factors.</summary>
    Public Sub AddLossMultiplier_Arrow(ByVal Diameter As Single, ByVal Multiplier As Single, ByVal Factor2 As Single, ByVal Factor3 As Single, ByVal Factor4 As Single)
        Dim RowIndex As Integer
        If EXE_Mode Then On Error Resume Next
        With mvarLossMultipliers
            ' Only the first call gets -2; each later call is given the row index the previous
            ' call returned, so the four values belong to one diameter row.
            RowIndex = .AddXYData(Diameter, Multiplier, 1, -2, False)
            RowIndex = .AddXYData(Diameter, Factor2, 2, RowIndex, False)
            RowIndex = .AddXYData(Diameter, Factor3, 3, RowIndex, False)
            RowIndex = .AddXYData(Diameter, Factor4, 4, RowIndex, False)
        End With
    End Sub

    ''' <summary>
    ''' Under automated sizing, the multiplier of the table at the connected pipe's sized diameter;
    ''' otherwise, or without a table, 1.
    ''' </summary>
    Public ReadOnly Property LossMultiplierValue() As Single
        Get
            Dim DiamFt As Single
            Dim Multiplier As Single
            ' 1 is the neutral result returned on every early exit and, under EXE_Mode, also when
            ' a later step raises an error.
            LossMultiplierValue = 1
            If EXE_Mode Then On Error Resume Next
            If Not IsAutomatedSizingUsedAny() Then Exit Property
            If mvarLossMultipliers Is Nothing Then Exit Property
            If mvarLossMultipliers.NumDataPoints = 0 Then Exit Property
            ' The diameter comes from the connected pipe as sized, in feet.
            DiamFt = ConnectedPipeIDFeet(diaChangeEnum.diaSolver)
            If DiamFt <= 0 Then Exit Property
            ' Converts feet to the table's X units when those units are known, e.g. 0.5 ft with a
            ' factor of 12 becomes 6; with unknown units the feet value is looked up unchanged.
            If UnitsExist(mvarLossMultipliers.XUnits) Then DiamFt = DiamFt * Convert_From_Feet(mvarLossMultipliers.XUnits)
            Multiplier = mvarLossMultipliers.GetInterpolatedValue(DiamFt, 1, True, False, 0)
            ' A zero or negative interpolated result is ignored and the multiplier stays 1; this
            ' includes the 0 left in Multiplier when interpolation fails under EXE_Mode.
            If Multiplier > 0 Then LossMultiplierValue = Multiplier
        End Get
    End Property
#End Region

#Region "Areas"
    Public Property BaseAreaType() As Integer
        Get
            BaseAreaType = mvarBaseAreaType
        End Get
        Set(ByVal Value As Integer)
            mvarBaseAreaType = Value
        End Set
    End Property

    Public Property BaseAreaUnits() As String
        Get
            BaseAreaUnits = mvarBaseAreaUnits
        End Get
        Set(ByVal Value As String)
            mvarBaseAreaUnits = Value
        End Set
    End Property

    Public Property BaseAreaValue() As Single
        Get
            BaseAreaValue = mvarBaseAreaValue
        End Get
        Set(ByVal Value As Single)
            mvarBaseAreaValue = Value
        End Set
    End Property

    Public Property RestrictedArea() As Single
        Get
            RestrictedArea = mvarRestrictedArea
        End Get
        Set(ByVal Value As Single)
            mvarRestrictedArea = Value
        End Set
    End Property

    Public Property RestrictedAreaUnits() As String
        Get
            RestrictedAreaUnits = mvarRestrictedAreaUnits
        End Get
        Set(ByVal Value As String)
            mvarRestrictedAreaUnits = Value
        End Set
    End Property
#End Region

#Region "Loss curve"
    Public Property CurveFitType() As Integer
        Get
            CurveFitType = mvarCurveFitType
        End Get
        Set(ByVal Value As Integer)
            mvarCurveFitType = Value
        End Set
    End Property

    ''' <summary>
    ''' Indices outside 0 to 4 read as 0 and writes to them are ignored, so no out-of-range error is
    ''' raised.
    ''' </summary>
    Public Property CurveFitConstant(ByVal Index As Integer) As Single
        Get
            CurveFitConstant = 0
            If Index >= 0 And Index <= 4 Then CurveFitConstant = mvarCurveFitConstant(Index)
        End Get
        Set(ByVal Value As Single)
            If Index >= 0 And Index <= 4 Then mvarCurveFitConstant(Index) = Value
        End Set
    End Property

    Public Property NumCurveFitConsts() As Integer
        Get
            NumCurveFitConsts = mvarNumCurveFitConsts
        End Get
        Set(ByVal Value As Integer)
            mvarNumCurveFitConsts = Value
        End Set
    End Property

    Public Property MaxGraphX() As Single
        Get
            MaxGraphX = mvarMaxGraphX
        End Get
        Set(ByVal Value As Single)
            mvarMaxGraphX = Value
        End Set
    End Property

    Public Property FlowType() As Integer
        Get
            FlowType = mvarFlowType
        End Get
        Set(ByVal Value As Integer)
            mvarFlowType = Value
        End Set
    End Property

    Public Property FlowUnits() As String
        Get
            FlowUnits = mvarFlowUnits
        End Get
        Set(ByVal Value As String)
            mvarFlowUnits = Value
        End Set
    End Property

    Public Property PressureType() As Integer
        Get
            PressureType = mvarPressureType
        End Get
        Set(ByVal Value As Integer)
            mvarPressureType = Value
        End Set
    End Property

    Public Property PressureUnits() As String
        Get
            PressureUnits = mvarPressureUnits
        End Get
        Set(ByVal Value As String)
            mvarPressureUnits = Value
        End Set
    End Property
#End Region

    Protected Overrides Function CheckProperties(ByVal Parent As CJctCommon) As Boolean
        CheckProperties = True
        ' Other loss types need no curve and always pass; a curve type passes only when both flow
        ' and pressure units are known, and that result is listed as "Loss Curve".
        If mvarLossType = LOSSTYPEENUM.LOSS_VS_FLOW Or mvarLossType = LOSSTYPEENUM.LOSS_VS_VELOCITY Then
            CheckProperties = UnitsExist(mvarFlowUnits) And UnitsExist(mvarPressureUnits)
            AddPropertyDefinition("Loss Curve", CheckProperties)
        End If
    End Function

End Class
