' Holds one fluid's definition and converts it to and from a single comma-separated text record.
' BuildData appends every field in a fixed order, and ParseData walks the same string with one
' advancing position cursor, so any field added, removed or reordered must change in both, in the
' same place. CopyMeFrom and SetUpCustomData both fill the object through ParseData: the first
' from another fluid's BuildData output, the second from a matching record line in a database
' file. Property curves sit in fixed-size constant arrays behind bounds-checked indexed
' properties, and the property-index members (PropertyUnits, CurveFitType, NumCurveFitConsts,
' CurveFitConstant) route an index 0 to 9 onto the matching fields. Temperature polynomials are
' all evaluated by one shared Horner routine.
Option Strict Off
Option Explicit On

Imports System.Text

''' <summary>
''' A fluid of the system, a pipe or the custom fluid database (SystemData.ProjectFluid,
''' CustomFluidObj, CPipe.AmbientFluid): its name and kind, critical data, and its properties vs.
''' temperature (density, specific heat, thermal conductivity, viscosity, vapor pressure, bulk
''' modulus, rigidity coefficient, yield stress) as polynomial constants in the property's units
''' and TemperatureUnits, with enthalpy and density tables at several pressures, mixture components
''' and the non-Newtonian scale data. BuildData writes every field in one comma line, ParseData
''' reads it back.
''' </summary>
Friend Class CFluid


    ''' <summary>
    ''' Arrays declared (MAX_CONSTS - 1) have indices 0 to 4, five constants each, and every bounds
    ''' check and serialization loop below uses "&lt; MAX_CONSTS", so changing this value changes
    ''' the record length.
    ''' </summary>
    Private Const MAX_CONSTS As Integer = 5
    ''' <summary>
    ''' Table arrays declared (MAX_CURVES) have 21 slots, 0 to 20, but BuildData and ParseData only
    ''' write and read slots 1 to 20, so slot 0 never reaches the record.
    ''' </summary>
    Private Const MAX_CURVES As Integer = 20

    Public FluidName As String = ""
    Public FluidNameAlias As String = ""
    Public FluidType As Integer
    ''' <summary>
    ''' Saved before and restored after ParseData in SetUpCustomData, so reloading a record from a
    ''' file does not change it.
    ''' </summary>
    Public FluidReadOnly As Boolean
    ''' <summary>
    ''' Index into DatabaseObj that SetUpCustomData uses to choose the file; like FluidReadOnly, it
    ''' survives a reload from that file.
    ''' </summary>
    Public DBSourceNum As Integer
    Public Duplicate As Boolean
    Public IndependentVariableType As Integer
    ''' <summary>
    ''' Every polynomial is evaluated with T in these units; SetUpCustomData reports failure when
    ''' UnitsExist rejects this value.
    ''' </summary>
    Public TemperatureUnits As String = "None"
    Public MaxTemp As Single
    Public MinTemp As Single
    Public MolecularWeight As Single
    Public PC As Single
    Public PcUnits As String = "None"
    Public TC As Single
    Public TcUnits As String = "None"
    Public Z As Single
    Public AcentricFactor As Single
    Public RefEnthalpy As Single
    Public RefEnthalpyUnits As String = "None"
    Public RefTemp As Single
    ''' <summary>
    ''' Still written and read so that every later field keeps its position in the record.
    ''' </summary>
    Public EnthalpyModel_NOTUSED As Integer
    Public StateModel_NOTUSED As Integer
    ''' <summary>
    ''' Serialized like the others, and CopyMeFrom also assigns it straight from the source fluid
    ''' after parsing.
    ''' </summary>
    Public CPFluid_IR As Integer
    Public CPMixtureNumber As Integer
    Public NumSolidsAdded As Integer
    ''' <summary>
    ''' Written as CInt(True) = -1 or 0 and read back as "nonzero is True".
    ''' </summary>
    Public NSLScaleDataUsed As Boolean
    Public NSLScaleID As Single
    Public NSLScaleIDUnits As String = "None"
    Public NSLScaleMaterial As String = ""
    Public NSLScaleMaterialType As String = ""
    Public NSLScaleSize As String = ""
    Public Pressure_DensityUnits As String = "None"
    Public Pressure_EnthalpyUnits As String = "None"
    Public DensityTableUnits As String = "None"
    Public DensityTableCurveFitType As Integer
    ''' <summary>
    ''' The table constant counts start at 0, unlike the viscosity, specific heat and conductivity
    ''' counts, which start at MAX_CONSTS; ReDimEnthalpyArrays and ReDimDensityArrays clamp them to
    ''' 0 to 5.
    ''' </summary>
    Public NumDensityTableCurveFitConstants As Integer
    Public NumEnthalpyCurveFitConstants As Integer
    Public DensityCurveFitType As Integer
    Public DensityUnits As String = "None"
    ''' <summary>
    ''' Density has no count field, so NumCurveFitConsts reports MAX_CONSTS for it and the record
    ''' always holds all five constants.
    ''' </summary>
    Private mvarDensityConstant(MAX_CONSTS - 1) As Single
    Public DensityEquation As String = ""
    Public SpecificHeatCurveFitType As Integer
    Public SpecificHeatUnits As String = "None"
    Private mvarSpecificHeatConstant(MAX_CONSTS - 1) As Single
    Public SpecificHeatEquation As String = ""
    Public NumSpecificHeatCurveFitConstants As Integer = MAX_CONSTS
    Public ThermalConductivityCurveFitType As Integer
    Public ThermalConductivityUnits As String = "None"
    Private mvarThermalConductivityConstant(MAX_CONSTS - 1) As Single
    Public ThermalConductivityEquation As String = ""
    Public NumThermalConductivityCurveFitConstants As Integer = MAX_CONSTS
    Public ViscosityCurveFitType As Integer
    Public ViscosityUnits As String = "None"
    Private mvarViscosityConstant(MAX_CONSTS - 1) As Single
    Public ViscosityEquation As String = ""
    ''' <summary>
    ''' GetViscosityValue uses only this many leading constants; for example, with 3, constants 3
    ''' and 4 are ignored even when nonzero.
    ''' </summary>
    Public NumViscosityCurveFitConstants As Integer = MAX_CONSTS
    Public VaporPressureCurveFitType As Integer
    Public VaporPressureUnits As String = "None"
    ''' <summary>
    ''' Vapor pressure has no count field; GetVaporPressureValue always uses all five constants.
    ''' </summary>
    Private mvarVaporPressureConstant(MAX_CONSTS - 1) As Single
    Public VaporPressureEquation As String = ""
    Public BulkModulusCurveFitType As Integer
    Public BulkModulusUnits As String = "None"
    Private mvarBulkModulusConstant(MAX_CONSTS - 1) As Single
    Public RigidityCoefCurveFitType As Integer
    Public RigidityCoefUnits As String = "None"
    Private mvarRigidityCoefConstant(MAX_CONSTS - 1) As Single
    Public YieldStressCurveFitType As Integer
    Public YieldStressUnits As String = "None"
    Private mvarYieldStressConstant(MAX_CONSTS - 1) As Single
    Public EnthalpyCurveFitType As Integer
    Public EnthalpyUnits As String = "None"
    ''' <summary>
    ''' One row per enthalpy curve (one pressure) and one column per polynomial constant.
    ''' </summary>
    Private mvarEnthalpyConstant(MAX_CURVES, MAX_CONSTS - 1) As Single
    ''' <summary>
    ''' Pressure of each enthalpy curve, indexed by the same row number as mvarEnthalpyConstant.
    ''' </summary>
    Private mvarEnthalpyTablePressurePoint(MAX_CURVES) As Single
    Public NumPressure_EnthalpyCurves As Integer
    Private mvarDensityTableConstant(MAX_CURVES, MAX_CONSTS - 1) As Single
    Private mvarDensityTablePressurePoint(MAX_CURVES) As Single
    Public NumPressure_DensityCurves As Integer
    ''' <summary>
    ''' Unlike the two table pressure arrays, this one is not in BuildData's record, so CopyMeFrom
    ''' does not carry it over.
    ''' </summary>
    Private mvarDensityPressurePoint(MAX_CURVES) As Single
    ''' <summary>
    ''' Not part of the text record; CopyMeFrom clones it separately, and New gives it a single
    ''' slot.
    ''' </summary>
    Public RefPropComposition() As Double
    ''' <summary>
    ''' Stored zero-based but exposed one-based by CPMixture; BuildData writes its count, then a
    ''' name, IR and fraction for each item.
    ''' </summary>
    Private mvarMixture As New List(Of CCPMixture)
    ''' <summary>
    ''' Always written last by BuildData and replaced with a fresh object by ParseData.
    ''' </summary>
    Public NSLScaleData As CRawDataSet
    ''' <summary>
    ''' Kept in step with mvarNumRawDataSets (1 when set, 0 when Nothing) by CreateRawDataSet,
    ''' DestroyRawDataSet and the RawDataSet setter.
    ''' </summary>
    Private mvarRawDataSet As CRawDataSet
    Private mvarNumRawDataSets As Integer

    ''' <summary>
    ''' NSLScaleData must exist because BuildData calls BuildDataSetData on it unconditionally, and
    ''' RefPropComposition needs an array so CopyMeFrom's Clone has something to copy.
    ''' </summary>
    Public Sub New()
        NSLScaleData = New CRawDataSet
        ReDim RefPropComposition(0)
    End Sub

    ''' <summary>
    ''' Each one-dimensional constant property accepts Index 0 to 4: reads outside that range return
    ''' 0 and writes are dropped. For example, DensityConstant(5) reads 0.
    ''' </summary>
    Public Property DensityConstant(ByVal Index As Integer) As Single
        Get
            DensityConstant = 0
            If Index >= 0 And Index < MAX_CONSTS Then DensityConstant = mvarDensityConstant(Index)
        End Get
        Set(ByVal Value As Single)
            If Index >= 0 And Index < MAX_CONSTS Then mvarDensityConstant(Index) = Value
        End Set
    End Property

    Public Property SpecificHeatConstant(ByVal Index As Integer) As Single
        Get
            SpecificHeatConstant = 0
            If Index >= 0 And Index < MAX_CONSTS Then SpecificHeatConstant = mvarSpecificHeatConstant(Index)
        End Get
        Set(ByVal Value As Single)
            If Index >= 0 And Index < MAX_CONSTS Then mvarSpecificHeatConstant(Index) = Value
        End Set
    End Property

    Public Property ThermalConductivityConstant(ByVal Index As Integer) As Single
        Get
            ThermalConductivityConstant = 0
            If Index >= 0 And Index < MAX_CONSTS Then ThermalConductivityConstant = mvarThermalConductivityConstant(Index)
        End Get
        Set(ByVal Value As Single)
            If Index >= 0 And Index < MAX_CONSTS Then mvarThermalConductivityConstant(Index) = Value
        End Set
    End Property

    Public Property ViscosityConstant(ByVal Index As Integer) As Single
        Get
            ViscosityConstant = 0
            If Index >= 0 And Index < MAX_CONSTS Then ViscosityConstant = mvarViscosityConstant(Index)
        End Get
        Set(ByVal Value As Single)
            If Index >= 0 And Index < MAX_CONSTS Then mvarViscosityConstant(Index) = Value
        End Set
    End Property

    Public Property VaporPressureConstant(ByVal Index As Integer) As Single
        Get
            VaporPressureConstant = 0
            If Index >= 0 And Index < MAX_CONSTS Then VaporPressureConstant = mvarVaporPressureConstant(Index)
        End Get
        Set(ByVal Value As Single)
            If Index >= 0 And Index < MAX_CONSTS Then mvarVaporPressureConstant(Index) = Value
        End Set
    End Property

    Public Property BulkModulusConstant(ByVal Index As Integer) As Single
        Get
            BulkModulusConstant = 0
            If Index >= 0 And Index < MAX_CONSTS Then BulkModulusConstant = mvarBulkModulusConstant(Index)
        End Get
        Set(ByVal Value As Single)
            If Index >= 0 And Index < MAX_CONSTS Then mvarBulkModulusConstant(Index) = Value
        End Set
    End Property

    Public Property RigidityCoefConstant(ByVal Index As Integer) As Single
        Get
            RigidityCoefConstant = 0
            If Index >= 0 And Index < MAX_CONSTS Then RigidityCoefConstant = mvarRigidityCoefConstant(Index)
        End Get
        Set(ByVal Value As Single)
            If Index >= 0 And Index < MAX_CONSTS Then mvarRigidityCoefConstant(Index) = Value
        End Set
    End Property

    Public Property YieldStressConstant(ByVal Index As Integer) As Single
        Get
            YieldStressConstant = 0
            If Index >= 0 And Index < MAX_CONSTS Then YieldStressConstant = mvarYieldStressConstant(Index)
        End Get
        Set(ByVal Value As Single)
            If Index >= 0 And Index < MAX_CONSTS Then mvarYieldStressConstant(Index) = Value
        End Set
    End Property

    ''' <summary>
    ''' Curve may be 0 to 20 and Index 0 to 4; any other pair reads 0 and ignores writes. Only
    ''' curves 1 to the curve count are serialized.
    ''' </summary>
    Public Property EnthalpyConstant(ByVal Curve As Integer, ByVal Index As Integer) As Single
        Get
            EnthalpyConstant = 0
            If Curve >= 0 And Curve <= MAX_CURVES And Index >= 0 And Index < MAX_CONSTS Then EnthalpyConstant = mvarEnthalpyConstant(Curve, Index)
        End Get
        Set(ByVal Value As Single)
            If Curve >= 0 And Curve <= MAX_CURVES And Index >= 0 And Index < MAX_CONSTS Then mvarEnthalpyConstant(Curve, Index) = Value
        End Set
    End Property

    Public Property DensityTableConstant(ByVal Curve As Integer, ByVal Index As Integer) As Single
        Get
            DensityTableConstant = 0
            If Curve >= 0 And Curve <= MAX_CURVES And Index >= 0 And Index < MAX_CONSTS Then DensityTableConstant = mvarDensityTableConstant(Curve, Index)
        End Get
        Set(ByVal Value As Single)
            If Curve >= 0 And Curve <= MAX_CURVES And Index >= 0 And Index < MAX_CONSTS Then mvarDensityTableConstant(Curve, Index) = Value
        End Set
    End Property

    ''' <summary>
    ''' Curve range 0 to 20, matching the constant rows; values outside read 0 and writes are
    ''' ignored.
    ''' </summary>
    Public Property EnthalpyTablePressurePoint(ByVal Curve As Integer) As Single
        Get
            EnthalpyTablePressurePoint = 0
            If Curve >= 0 And Curve <= MAX_CURVES Then EnthalpyTablePressurePoint = mvarEnthalpyTablePressurePoint(Curve)
        End Get
        Set(ByVal Value As Single)
            If Curve >= 0 And Curve <= MAX_CURVES Then mvarEnthalpyTablePressurePoint(Curve) = Value
        End Set
    End Property

    Public Property DensityTablePressurePoint(ByVal Curve As Integer) As Single
        Get
            DensityTablePressurePoint = 0
            If Curve >= 0 And Curve <= MAX_CURVES Then DensityTablePressurePoint = mvarDensityTablePressurePoint(Curve)
        End Get
        Set(ByVal Value As Single)
            If Curve >= 0 And Curve <= MAX_CURVES Then mvarDensityTablePressurePoint(Curve) = Value
        End Set
    End Property

    ''' <summary>
    ''' Same bounds as the table pressure points, but backed by an array that the text record does
    ''' not include.
    ''' </summary>
    Public Property DensityPressurePoint(ByVal Curve As Integer) As Single
        Get
            DensityPressurePoint = 0
            If Curve >= 0 And Curve <= MAX_CURVES Then DensityPressurePoint = mvarDensityPressurePoint(Curve)
        End Get
        Set(ByVal Value As Single)
            If Curve >= 0 And Curve <= MAX_CURVES Then mvarDensityPressurePoint(Curve) = Value
        End Set
    End Property

    ''' <summary>All fields in one comma line; ParseData reads the same order.</summary>
    Public Function BuildData(Optional ByVal CustomOnly As Boolean = False, Optional ByVal ForScenario As Boolean = False) As String
        Dim D As New StringBuilder
        Dim i As Integer, j As Integer
        ' Strings pass through RemoveFluidComma so that a comma inside a name or unit cannot split
        ' a field; ParseData reverses this with AddFluidComma.
        D.Append(RemoveFluidComma(FluidName, "", True))
        D.Append("," & CDecimalWrite(ToSTR(FluidType)))
        D.Append("," & RemoveFluidComma(FluidNameAlias, "", True))
        ' CInt on a Boolean gives -1 for True and 0 for False; ParseData reads any nonzero value
        ' as True.
        D.Append("," & CDecimalWrite(ToSTR(CInt(FluidReadOnly))))
        D.Append("," & CDecimalWrite(ToSTR(DBSourceNum)))
        D.Append("," & CDecimalWrite(ToSTR(CInt(Duplicate))))
        D.Append("," & CDecimalWrite(ToSTR(IndependentVariableType)))
        D.Append("," & RemoveFluidComma(TemperatureUnits, "", True))
        D.Append("," & CDecimalWrite(ToSTR(MaxTemp)))
        D.Append("," & CDecimalWrite(ToSTR(MinTemp)))
        D.Append("," & CDecimalWrite(ToSTR(MolecularWeight)))
        D.Append("," & CDecimalWrite(ToSTR(PC)))
        D.Append("," & RemoveFluidComma(PcUnits, "", True))
        D.Append("," & CDecimalWrite(ToSTR(TC)))
        D.Append("," & RemoveFluidComma(TcUnits, "", True))
        D.Append("," & CDecimalWrite(ToSTR(Z)))
        D.Append("," & CDecimalWrite(ToSTR(AcentricFactor)))
        D.Append("," & CDecimalWrite(ToSTR(RefEnthalpy)))
        D.Append("," & RemoveFluidComma(RefEnthalpyUnits, "", True))
        D.Append("," & CDecimalWrite(ToSTR(RefTemp)))
        D.Append("," & CDecimalWrite(ToSTR(EnthalpyModel_NOTUSED)))
        D.Append("," & CDecimalWrite(ToSTR(StateModel_NOTUSED)))
        D.Append("," & CDecimalWrite(ToSTR(CPFluid_IR)))
        D.Append("," & CDecimalWrite(ToSTR(CPMixtureNumber)))
        D.Append("," & CDecimalWrite(ToSTR(NumSolidsAdded)))
        D.Append("," & CDecimalWrite(ToSTR(CInt(NSLScaleDataUsed))))
        D.Append("," & CDecimalWrite(ToSTR(NSLScaleID)))
        D.Append("," & RemoveFluidComma(NSLScaleIDUnits, "", True))
        D.Append("," & RemoveFluidComma(NSLScaleMaterial, "", True))
        D.Append("," & RemoveFluidComma(NSLScaleMaterialType, "", True))
        D.Append("," & RemoveFluidComma(NSLScaleSize, "", True))
        D.Append("," & RemoveFluidComma(Pressure_DensityUnits, "", True))
        D.Append("," & RemoveFluidComma(Pressure_EnthalpyUnits, "", True))
        D.Append("," & RemoveFluidComma(DensityTableUnits, "", True))
        D.Append("," & CDecimalWrite(ToSTR(DensityTableCurveFitType)))
        D.Append("," & CDecimalWrite(ToSTR(NumDensityTableCurveFitConstants)))
        D.Append("," & CDecimalWrite(ToSTR(NumEnthalpyCurveFitConstants)))
        D.Append("," & CDecimalWrite(ToSTR(DensityCurveFitType)))
        D.Append("," & RemoveFluidComma(DensityUnits, "", True))
        D.Append("," & RemoveFluidComma(DensityEquation, "", True))
        ' All five constants are written whatever the property's constant count, so the record
        ' length does not depend on the counts.
        For i = 0 To MAX_CONSTS - 1
            D.Append("," & CDecimalWrite(ToSTR(mvarDensityConstant(i))))
        Next i
        D.Append("," & CDecimalWrite(ToSTR(SpecificHeatCurveFitType)))
        D.Append("," & RemoveFluidComma(SpecificHeatUnits, "", True))
        D.Append("," & RemoveFluidComma(SpecificHeatEquation, "", True))
        D.Append("," & CDecimalWrite(ToSTR(NumSpecificHeatCurveFitConstants)))
        For i = 0 To MAX_CONSTS - 1
            D.Append("," & CDecimalWrite(ToSTR(mvarSpecificHeatConstant(i))))
        Next i
        D.Append("," & CDecimalWrite(ToSTR(ThermalConductivityCurveFitType)))
        D.Append("," & RemoveFluidComma(ThermalConductivityUnits, "", True))
        D.Append("," & RemoveFluidComma(ThermalConductivityEquation, "", True))
        D.Append("," & CDecimalWrite(ToSTR(NumThermalConductivityCurveFitConstants)))
        For i = 0 To MAX_CONSTS - 1
            D.Append("," & CDecimalWrite(ToSTR(mvarThermalConductivityConstant(i))))
        Next i
        D.Append("," & CDecimalWrite(ToSTR(ViscosityCurveFitType)))
        D.Append("," & RemoveFluidComma(ViscosityUnits, "", True))
        D.Append("," & RemoveFluidComma(ViscosityEquation, "", True))
        D.Append("," & CDecimalWrite(ToSTR(NumViscosityCurveFitConstants)))
        For i = 0 To MAX_CONSTS - 1
            D.Append("," & CDecimalWrite(ToSTR(mvarViscosityConstant(i))))
        Next i
        D.Append("," & CDecimalWrite(ToSTR(VaporPressureCurveFitType)))
        D.Append("," & RemoveFluidComma(VaporPressureUnits, "", True))
        D.Append("," & RemoveFluidComma(VaporPressureEquation, "", True))
        For i = 0 To MAX_CONSTS - 1
            D.Append("," & CDecimalWrite(ToSTR(mvarVaporPressureConstant(i))))
        Next i
        D.Append("," & CDecimalWrite(ToSTR(BulkModulusCurveFitType)))
        D.Append("," & RemoveFluidComma(BulkModulusUnits, "", True))
        For i = 0 To MAX_CONSTS - 1
            D.Append("," & CDecimalWrite(ToSTR(mvarBulkModulusConstant(i))))
        Next i
        D.Append("," & CDecimalWrite(ToSTR(RigidityCoefCurveFitType)))
        D.Append("," & RemoveFluidComma(RigidityCoefUnits, "", True))
        For i = 0 To MAX_CONSTS - 1
            D.Append("," & CDecimalWrite(ToSTR(mvarRigidityCoefConstant(i))))
        Next i
        D.Append("," & CDecimalWrite(ToSTR(YieldStressCurveFitType)))
        D.Append("," & RemoveFluidComma(YieldStressUnits, "", True))
        For i = 0 To MAX_CONSTS - 1
            D.Append("," & CDecimalWrite(ToSTR(mvarYieldStressConstant(i))))
        Next i
        D.Append("," & CDecimalWrite(ToSTR(EnthalpyCurveFitType)))
        D.Append("," & RemoveFluidComma(EnthalpyUnits, "", True))
        D.Append("," & CDecimalWrite(ToSTR(NumPressure_EnthalpyCurves)))
        ' Curves are written from 1, and at most MAX_CURVES of them: with a count of 25, the line
        ' holds 25 followed by 20 groups of one pressure and five constants, which is 120 values.
        ' ParseData applies the same cap, so the two stay aligned.
        For i = 1 To Math.Min(NumPressure_EnthalpyCurves, MAX_CURVES)
            D.Append("," & CDecimalWrite(ToSTR(mvarEnthalpyTablePressurePoint(i))))
            For j = 0 To MAX_CONSTS - 1
                D.Append("," & CDecimalWrite(ToSTR(mvarEnthalpyConstant(i, j))))
            Next j
        Next i
        D.Append("," & CDecimalWrite(ToSTR(NumPressure_DensityCurves)))
        For i = 1 To Math.Min(NumPressure_DensityCurves, MAX_CURVES)
            D.Append("," & CDecimalWrite(ToSTR(mvarDensityTablePressurePoint(i))))
            For j = 0 To MAX_CONSTS - 1
                D.Append("," & CDecimalWrite(ToSTR(mvarDensityTableConstant(i, j))))
            Next j
        Next i
        ' Mixture items follow their count as triples of name, IR and fraction.
        D.Append("," & CDecimalWrite(ToSTR(mvarMixture.Count)))
        For Each Item As CCPMixture In mvarMixture
            D.Append("," & RemoveFluidComma(If(Item.Fluidname, ""), "", True) & "," & CDecimalWrite(ToSTR(Item.Fluid_IR)) & "," & CDecimalWrite(ToSTR(Item.MixtureFraction)))
        Next
        D.Append("," & CDecimalWrite(ToSTR(mvarNumRawDataSets)))
        ' The raw data set is written only when the count says one exists and the object is set;
        ' ParseData decides by the count alone.
        If mvarNumRawDataSets > 0 And mvarRawDataSet IsNot Nothing Then D.Append("," & mvarRawDataSet.BuildDataSetData(True))
        ' The non-Newtonian scale data set is always the last part of the line.
        D.Append("," & NSLScaleData.BuildDataSetData(True))
        BuildData = D.ToString
    End Function

    Public Sub ParseData(ByVal DataString As String, Optional ByVal CustomOnly As Boolean = False, Optional ByVal ForScenario As Boolean = False)
        ' IPos is a 1-based cursor that each Get* call advances past one field, so the read order
        ' must match BuildData exactly.
        Dim IPos As Integer = 1
        Dim ErrFlag As Integer
        Dim i As Integer, j As Integer, Count As Integer
        Dim Text As String = ""
        Dim Flag As Integer
        ' In EXE_Mode a failing statement is skipped and parsing continues, so a bad field keeps
        ' its previous or default value instead of aborting the load.
        If EXE_Mode Then On Error Resume Next
        GetStringData(DataString, IPos, sepTypeEnum.SepTypeComma, Text, ErrFlag, True)
        FluidName = AddFluidComma(Text, True)
        GetIntegerData(DataString, IPos, sepTypeEnum.SepTypeComma, FluidType, ErrFlag)
        ' Text is cleared before each string read, so the value assigned cannot carry the previous
        ' field's text if the read leaves Text untouched.
        Text = ""
        GetStringData(DataString, IPos, sepTypeEnum.SepTypeComma, Text, ErrFlag, True)
        FluidNameAlias = AddFluidComma(Text, True)
        GetIntegerData(DataString, IPos, sepTypeEnum.SepTypeComma, Flag, ErrFlag)
        ' Any nonzero integer, including BuildData's -1, becomes True.
        FluidReadOnly = (Flag <> 0)
        GetIntegerData(DataString, IPos, sepTypeEnum.SepTypeComma, DBSourceNum, ErrFlag)
        GetIntegerData(DataString, IPos, sepTypeEnum.SepTypeComma, Flag, ErrFlag)
        Duplicate = (Flag <> 0)
        GetIntegerData(DataString, IPos, sepTypeEnum.SepTypeComma, IndependentVariableType, ErrFlag)
        Text = ""
        GetStringData(DataString, IPos, sepTypeEnum.SepTypeComma, Text, ErrFlag, True)
        TemperatureUnits = AddFluidComma(Text, True)
        GetSingleData(DataString, IPos, sepTypeEnum.SepTypeComma, MaxTemp, ErrFlag)
        GetSingleData(DataString, IPos, sepTypeEnum.SepTypeComma, MinTemp, ErrFlag)
        GetSingleData(DataString, IPos, sepTypeEnum.SepTypeComma, MolecularWeight, ErrFlag)
        GetSingleData(DataString, IPos, sepTypeEnum.SepTypeComma, PC, ErrFlag)
        Text = ""
        GetStringData(DataString, IPos, sepTypeEnum.SepTypeComma, Text, ErrFlag, True)
        PcUnits = AddFluidComma(Text, True)
        GetSingleData(DataString, IPos, sepTypeEnum.SepTypeComma, TC, ErrFlag)
        Text = ""
        GetStringData(DataString, IPos, sepTypeEnum.SepTypeComma, Text, ErrFlag, True)
        TcUnits = AddFluidComma(Text, True)
        GetSingleData(DataString, IPos, sepTypeEnum.SepTypeComma, Z, ErrFlag)
        GetSingleData(DataString, IPos, sepTypeEnum.SepTypeComma, AcentricFactor, ErrFlag)
        GetSingleData(DataString, IPos, sepTypeEnum.SepTypeComma, RefEnthalpy, ErrFlag)
        Text = ""
        GetStringData(DataString, IPos, sepTypeEnum.SepTypeComma, Text, ErrFlag, True)
        RefEnthalpyUnits = AddFluidComma(Text, True)
        GetSingleData(DataString, IPos, sepTypeEnum.SepTypeComma, RefTemp, ErrFlag)
        GetIntegerData(DataString, IPos, sepTypeEnum.SepTypeComma, EnthalpyModel_NOTUSED, ErrFlag)
        GetIntegerData(DataString, IPos, sepTypeEnum.SepTypeComma, StateModel_NOTUSED, ErrFlag)
        GetIntegerData(DataString, IPos, sepTypeEnum.SepTypeComma, CPFluid_IR, ErrFlag)
        GetIntegerData(DataString, IPos, sepTypeEnum.SepTypeComma, CPMixtureNumber, ErrFlag)
        GetIntegerData(DataString, IPos, sepTypeEnum.SepTypeComma, NumSolidsAdded, ErrFlag)
        GetIntegerData(DataString, IPos, sepTypeEnum.SepTypeComma, Flag, ErrFlag)
        NSLScaleDataUsed = (Flag <> 0)
        GetSingleData(DataString, IPos, sepTypeEnum.SepTypeComma, NSLScaleID, ErrFlag)
        Text = ""
        GetStringData(DataString, IPos, sepTypeEnum.SepTypeComma, Text, ErrFlag, True)
        NSLScaleIDUnits = AddFluidComma(Text, True)
        Text = ""
        GetStringData(DataString, IPos, sepTypeEnum.SepTypeComma, Text, ErrFlag, True)
        NSLScaleMaterial = AddFluidComma(Text, True)
        Text = ""
        GetStringData(DataString, IPos, sepTypeEnum.SepTypeComma, Text, ErrFlag, True)
        NSLScaleMaterialType = AddFluidComma(Text, True)
        Text = ""
        GetStringData(DataString, IPos, sepTypeEnum.SepTypeComma, Text, ErrFlag, True)
        NSLScaleSize = AddFluidComma(Text, True)
        Text = ""
        GetStringData(DataString, IPos, sepTypeEnum.SepTypeComma, Text, ErrFlag, True)
        Pressure_DensityUnits = AddFluidComma(Text, True)
        Text = ""
        GetStringData(DataString, IPos, sepTypeEnum.SepTypeComma, Text, ErrFlag, True)
        Pressure_EnthalpyUnits = AddFluidComma(Text, True)
        Text = ""
        GetStringData(DataString, IPos, sepTypeEnum.SepTypeComma, Text, ErrFlag, True)
        DensityTableUnits = AddFluidComma(Text, True)
        GetIntegerData(DataString, IPos, sepTypeEnum.SepTypeComma, DensityTableCurveFitType, ErrFlag)
        GetIntegerData(DataString, IPos, sepTypeEnum.SepTypeComma, NumDensityTableCurveFitConstants, ErrFlag)
        GetIntegerData(DataString, IPos, sepTypeEnum.SepTypeComma, NumEnthalpyCurveFitConstants, ErrFlag)
        GetIntegerData(DataString, IPos, sepTypeEnum.SepTypeComma, DensityCurveFitType, ErrFlag)
        Text = ""
        GetStringData(DataString, IPos, sepTypeEnum.SepTypeComma, Text, ErrFlag, True)
        DensityUnits = AddFluidComma(Text, True)
        Text = ""
        GetStringData(DataString, IPos, sepTypeEnum.SepTypeComma, Text, ErrFlag, True)
        DensityEquation = AddFluidComma(Text, True)
        ' Exactly five constants are read, matching BuildData's fixed loops, whatever count was
        ' read earlier.
        For i = 0 To MAX_CONSTS - 1
            GetSingleData(DataString, IPos, sepTypeEnum.SepTypeComma, mvarDensityConstant(i), ErrFlag)
        Next i
        GetIntegerData(DataString, IPos, sepTypeEnum.SepTypeComma, SpecificHeatCurveFitType, ErrFlag)
        Text = ""
        GetStringData(DataString, IPos, sepTypeEnum.SepTypeComma, Text, ErrFlag, True)
        SpecificHeatUnits = AddFluidComma(Text, True)
        Text = ""
        GetStringData(DataString, IPos, sepTypeEnum.SepTypeComma, Text, ErrFlag, True)
        SpecificHeatEquation = AddFluidComma(Text, True)
        GetIntegerData(DataString, IPos, sepTypeEnum.SepTypeComma, NumSpecificHeatCurveFitConstants, ErrFlag)
        For i = 0 To MAX_CONSTS - 1
            GetSingleData(DataString, IPos, sepTypeEnum.SepTypeComma, mvarSpecificHeatConstant(i), ErrFlag)
        Next i
        GetIntegerData(DataString, IPos, sepTypeEnum.SepTypeComma, ThermalConductivityCurveFitType, ErrFlag)
        Text = ""
        GetStringData(DataString, IPos, sepTypeEnum.SepTypeComma, Text, ErrFlag, True)
        ThermalConductivityUnits = AddFluidComma(Text, True)
        Text = ""
        GetStringData(DataString, IPos, sepTypeEnum.SepTypeComma, Text, ErrFlag, True)
        ThermalConductivityEquation = AddFluidComma(Text, True)
        GetIntegerData(DataString, IPos, sepTypeEnum.SepTypeComma, NumThermalConductivityCurveFitConstants, ErrFlag)
        For i = 0 To MAX_CONSTS - 1
            GetSingleData(DataString, IPos, sepTypeEnum.SepTypeComma, mvarThermalConductivityConstant(i), ErrFlag)
        Next i
        GetIntegerData(DataString, IPos, sepTypeEnum.SepTypeComma, ViscosityCurveFitType, ErrFlag)
        Text = ""
        GetStringData(DataString, IPos, sepTypeEnum.SepTypeComma, Text, ErrFlag, True)
        ViscosityUnits = AddFluidComma(Text, True)
        Text = ""
        GetStringData(DataString, IPos, sepTypeEnum.SepTypeComma, Text, ErrFlag, True)
        ViscosityEquation = AddFluidComma(Text, True)
        GetIntegerData(DataString, IPos, sepTypeEnum.SepTypeComma, NumViscosityCurveFitConstants, ErrFlag)
        For i = 0 To MAX_CONSTS - 1
            GetSingleData(DataString, IPos, sepTypeEnum.SepTypeComma, mvarViscosityConstant(i), ErrFlag)
        Next i
        GetIntegerData(DataString, IPos, sepTypeEnum.SepTypeComma, VaporPressureCurveFitType, ErrFlag)
        Text = ""
        GetStringData(DataString, IPos, sepTypeEnum.SepTypeComma, Text, ErrFlag, True)
        VaporPressureUnits = AddFluidComma(Text, True)
        Text = ""
        GetStringData(DataString, IPos, sepTypeEnum.SepTypeComma, Text, ErrFlag, True)
        VaporPressureEquation = AddFluidComma(Text, True)
        For i = 0 To MAX_CONSTS - 1
            GetSingleData(DataString, IPos, sepTypeEnum.SepTypeComma, mvarVaporPressureConstant(i), ErrFlag)
        Next i
        GetIntegerData(DataString, IPos, sepTypeEnum.SepTypeComma, BulkModulusCurveFitType, ErrFlag)
        Text = ""
        GetStringData(DataString, IPos, sepTypeEnum.SepTypeComma, Text, ErrFlag, True)
        BulkModulusUnits = AddFluidComma(Text, True)
        For i = 0 To MAX_CONSTS - 1
            GetSingleData(DataString, IPos, sepTypeEnum.SepTypeComma, mvarBulkModulusConstant(i), ErrFlag)
        Next i
        GetIntegerData(DataString, IPos, sepTypeEnum.SepTypeComma, RigidityCoefCurveFitType, ErrFlag)
        Text = ""
        GetStringData(DataString, IPos, sepTypeEnum.SepTypeComma, Text, ErrFlag, True)
        RigidityCoefUnits = AddFluidComma(Text, True)
        For i = 0 To MAX_CONSTS - 1
            GetSingleData(DataString, IPos, sepTypeEnum.SepTypeComma, mvarRigidityCoefConstant(i), ErrFlag)
        Next i
        GetIntegerData(DataString, IPos, sepTypeEnum.SepTypeComma, YieldStressCurveFitType, ErrFlag)
        Text = ""
        GetStringData(DataString, IPos, sepTypeEnum.SepTypeComma, Text, ErrFlag, True)
        YieldStressUnits = AddFluidComma(Text, True)
        For i = 0 To MAX_CONSTS - 1
            GetSingleData(DataString, IPos, sepTypeEnum.SepTypeComma, mvarYieldStressConstant(i), ErrFlag)
        Next i
        GetIntegerData(DataString, IPos, sepTypeEnum.SepTypeComma, EnthalpyCurveFitType, ErrFlag)
        Text = ""
        GetStringData(DataString, IPos, sepTypeEnum.SepTypeComma, Text, ErrFlag, True)
        EnthalpyUnits = AddFluidComma(Text, True)
        GetIntegerData(DataString, IPos, sepTypeEnum.SepTypeComma, NumPressure_EnthalpyCurves, ErrFlag)
        ' The same Math.Min cap as BuildData: a stored count above 20 still reads only 20 curves,
        ' and a count of 0 or less reads none.
        For i = 1 To Math.Min(NumPressure_EnthalpyCurves, MAX_CURVES)
            GetSingleData(DataString, IPos, sepTypeEnum.SepTypeComma, mvarEnthalpyTablePressurePoint(i), ErrFlag)
            For j = 0 To MAX_CONSTS - 1
                GetSingleData(DataString, IPos, sepTypeEnum.SepTypeComma, mvarEnthalpyConstant(i, j), ErrFlag)
            Next j
        Next i
        GetIntegerData(DataString, IPos, sepTypeEnum.SepTypeComma, NumPressure_DensityCurves, ErrFlag)
        For i = 1 To Math.Min(NumPressure_DensityCurves, MAX_CURVES)
            GetSingleData(DataString, IPos, sepTypeEnum.SepTypeComma, mvarDensityTablePressurePoint(i), ErrFlag)
            For j = 0 To MAX_CONSTS - 1
                GetSingleData(DataString, IPos, sepTypeEnum.SepTypeComma, mvarDensityTableConstant(i, j), ErrFlag)
            Next j
        Next i
        GetIntegerData(DataString, IPos, sepTypeEnum.SepTypeComma, Count, ErrFlag)
        ' Existing components are dropped first so that parsing into a used object does not append
        ' to an old mixture.
        mvarMixture.Clear()
        ' A count of 0 or less reads no items.
        For i = 1 To Count
            Dim Item As New CCPMixture
            Text = ""
            GetStringData(DataString, IPos, sepTypeEnum.SepTypeComma, Text, ErrFlag, True)
            Item.Fluidname = AddFluidComma(Text, True)
            ' The IR is read as Long, while the fluid's own CPFluid_IR is read as Integer.
            GetLongData(DataString, IPos, sepTypeEnum.SepTypeComma, Item.Fluid_IR, ErrFlag)
            GetSingleData(DataString, IPos, sepTypeEnum.SepTypeComma, Item.MixtureFraction, ErrFlag)
            mvarMixture.Add(Item)
        Next i
        GetIntegerData(DataString, IPos, sepTypeEnum.SepTypeComma, mvarNumRawDataSets, ErrFlag)
        If mvarNumRawDataSets > 0 Then
            ' A new object receives the parsed set, so an earlier raw data set object held
            ' elsewhere is not overwritten.
            mvarRawDataSet = New CRawDataSet
            mvarRawDataSet.ParseDataSetData(DataString, IPos, True)
        End If
        ' Replaced rather than reused, so the parsed scale data never mixes with the old data.
        NSLScaleData = New CRawDataSet
        NSLScaleData.ParseDataSetData(DataString, IPos, True)
    End Sub

    ''' <summary>The legacy one-line fluid string is read the same way.</summary>
    Public Sub ReadInArrow2FluidString(ByVal DataString As String)
        ' Parses with the same defaults ParseData uses when called with the string alone.
        ParseData(DataString, False, False)
    End Sub

    Public Sub CopyMeFrom(ByRef Other As CFluid)
        ' A Nothing source leaves this fluid unchanged.
        If Other Is Nothing Then Exit Sub
        ' Copies through the text record, so list items and data sets come out as new objects
        ' parsed from Other's text; FileName and DensityPressurePoint are not in the record and
        ' keep this fluid's values.
        ParseData(Other.BuildData(False, False), False, False)
        CPFluid_IR = Other.CPFluid_IR
        ' Clone gives this fluid its own array, so later edits to one composition do not show up
        ' in the other.
        RefPropComposition = CType(Other.RefPropComposition.Clone(), Double())
    End Sub

    ''' <summary>
    ''' Copies the whole fluid, its name included (a copied system or scenario keeps its fluids);
    ''' the two flags, named as BuildData's, change nothing here.
    ''' </summary>
    Public Sub CopyMeFromFluidData(ByRef Other As CFluid, Optional ByVal CustomOnly As Boolean = False, Optional ByVal ForScenario As Boolean = False)
        ' Delegates to CopyMeFrom; both optional flags are left unused here.
        CopyMeFrom(Other)
    End Sub

    ' Property indexes as GlobalMod.fluidPropertyTypeEnum numbers them: 0 density, 1 viscosity,
    ' 2 specific heat, 3 thermal conductivity, 4 vapor pressure, 5 bulk modulus, 6 rigidity
    ' coefficient, 7 yield stress, 8 enthalpy tables, 9 density tables.

    ''' <summary>Property PropertyIndex has data (its units are set).</summary>
    Default Public ReadOnly Property PropertyIsUsed(ByVal PropertyIndex As Integer) As Boolean
        Get
            ' As the default property, fluid(i) means PropertyIsUsed(i); an index outside 0 to 9
            ' tests the string "None".
            PropertyIsUsed = UnitsExist(PropertyUnits(PropertyIndex))
        End Get
    End Property

    Public Property PropertyUnits(ByVal PropertyIndex As Integer) As String
        Get
            Select Case PropertyIndex
                Case 0 : PropertyUnits = DensityUnits
                Case 1 : PropertyUnits = ViscosityUnits
                Case 2 : PropertyUnits = SpecificHeatUnits
                Case 3 : PropertyUnits = ThermalConductivityUnits
                Case 4 : PropertyUnits = VaporPressureUnits
                Case 5 : PropertyUnits = BulkModulusUnits
                Case 6 : PropertyUnits = RigidityCoefUnits
                Case 7 : PropertyUnits = YieldStressUnits
                Case 8 : PropertyUnits = EnthalpyUnits
                Case 9 : PropertyUnits = DensityTableUnits
                ' An unknown index returns "None", the same default every units field starts with.
                Case Else : PropertyUnits = "None"
            End Select
        End Get
        Set(ByVal Value As String)
            ' An unknown index is ignored on write.
            Select Case PropertyIndex
                Case 0 : DensityUnits = Value
                Case 1 : ViscosityUnits = Value
                Case 2 : SpecificHeatUnits = Value
                Case 3 : ThermalConductivityUnits = Value
                Case 4 : VaporPressureUnits = Value
                Case 5 : BulkModulusUnits = Value
                Case 6 : RigidityCoefUnits = Value
                Case 7 : YieldStressUnits = Value
                Case 8 : EnthalpyUnits = Value
                Case 9 : DensityTableUnits = Value
            End Select
        End Set
    End Property

    Public Property CurveFitType(ByVal PropertyIndex As Integer) As Integer
        Get
            ' An index outside 0 to 9 matches no case, so the Integer result stays 0.
            Select Case PropertyIndex
                Case 0 : CurveFitType = DensityCurveFitType
                Case 1 : CurveFitType = ViscosityCurveFitType
                Case 2 : CurveFitType = SpecificHeatCurveFitType
                Case 3 : CurveFitType = ThermalConductivityCurveFitType
                Case 4 : CurveFitType = VaporPressureCurveFitType
                Case 5 : CurveFitType = BulkModulusCurveFitType
                Case 6 : CurveFitType = RigidityCoefCurveFitType
                Case 7 : CurveFitType = YieldStressCurveFitType
                Case 8 : CurveFitType = EnthalpyCurveFitType
                Case 9 : CurveFitType = DensityTableCurveFitType
            End Select
        End Get
        Set(ByVal Value As Integer)
            Select Case PropertyIndex
                Case 0 : DensityCurveFitType = Value
                Case 1 : ViscosityCurveFitType = Value
                Case 2 : SpecificHeatCurveFitType = Value
                Case 3 : ThermalConductivityCurveFitType = Value
                Case 4 : VaporPressureCurveFitType = Value
                Case 5 : BulkModulusCurveFitType = Value
                Case 6 : RigidityCoefCurveFitType = Value
                Case 7 : YieldStressCurveFitType = Value
                Case 8 : EnthalpyCurveFitType = Value
                Case 9 : DensityTableCurveFitType = Value
            End Select
        End Set
    End Property

    ''' <summary>Number of constants of a property's polynomial (Curve is for the tables).</summary>
    Public Property NumCurveFitConsts(ByVal PropertyIndex As Integer, Optional ByVal Curve As Integer = -1) As Integer
        Get
            ' Curve does not affect the result. Properties 0 and 4 to 7 have no count field and
            ' report all five constants, as does any unknown index.
            Select Case PropertyIndex
                Case 1 : NumCurveFitConsts = NumViscosityCurveFitConstants
                Case 2 : NumCurveFitConsts = NumSpecificHeatCurveFitConstants
                Case 3 : NumCurveFitConsts = NumThermalConductivityCurveFitConstants
                Case 8 : NumCurveFitConsts = NumEnthalpyCurveFitConstants
                Case 9 : NumCurveFitConsts = NumDensityTableCurveFitConstants
                Case Else : NumCurveFitConsts = MAX_CONSTS
            End Select
        End Get
        Set(ByVal Value As Integer)
            ' Clamped before storing: 7 becomes 5 and -2 becomes 0. Writes for properties without
            ' a count field are dropped.
            Value = Math.Max(0, Math.Min(Value, MAX_CONSTS))
            Select Case PropertyIndex
                Case 1 : NumViscosityCurveFitConstants = Value
                Case 2 : NumSpecificHeatCurveFitConstants = Value
                Case 3 : NumThermalConductivityCurveFitConstants = Value
                Case 8 : NumEnthalpyCurveFitConstants = Value
                Case 9 : NumDensityTableCurveFitConstants = Value
            End Select
        End Set
    End Property

    ''' <summary>Constant Index of a property's polynomial; for the tables (8, 9) of table Curve.</summary>
    Public Property CurveFitConstant(ByVal PropertyIndex As Integer, ByVal Index As Integer, Optional ByVal Curve As Integer = 1) As Single
        Get
            ' Out-of-range Index values read 0 through the bounds-checked properties, and an
            ' unknown PropertyIndex leaves the Single result at 0.
            Select Case PropertyIndex
                Case 0 : CurveFitConstant = DensityConstant(Index)
                Case 1 : CurveFitConstant = ViscosityConstant(Index)
                Case 2 : CurveFitConstant = SpecificHeatConstant(Index)
                Case 3 : CurveFitConstant = ThermalConductivityConstant(Index)
                Case 4 : CurveFitConstant = VaporPressureConstant(Index)
                Case 5 : CurveFitConstant = BulkModulusConstant(Index)
                Case 6 : CurveFitConstant = RigidityCoefConstant(Index)
                Case 7 : CurveFitConstant = YieldStressConstant(Index)
                ' Curve defaults to 1 because tables fill their rows from 1; row 0 is never
                ' serialized.
                Case 8 : CurveFitConstant = EnthalpyConstant(Curve, Index)
                Case 9 : CurveFitConstant = DensityTableConstant(Curve, Index)
            End Select
        End Get
        Set(ByVal Value As Single)
            Select Case PropertyIndex
                Case 0 : DensityConstant(Index) = Value
                Case 1 : ViscosityConstant(Index) = Value
                Case 2 : SpecificHeatConstant(Index) = Value
                Case 3 : ThermalConductivityConstant(Index) = Value
                Case 4 : VaporPressureConstant(Index) = Value
                Case 5 : BulkModulusConstant(Index) = Value
                Case 6 : RigidityCoefConstant(Index) = Value
                Case 7 : YieldStressConstant(Index) = Value
                Case 8 : EnthalpyConstant(Curve, Index) = Value
                Case 9 : DensityTableConstant(Curve, Index) = Value
            End Select
        End Set
    End Property

    ''' <summary>Reads this fluid's record (by name) from the [Fluid List] of its database's file: ErrFlag 0
    ''' when it has what a solution needs.</summary>
    Public Sub SetUpCustomData(ByRef ErrFlag As Integer)
        ' FreeFile gives an unused file number, which is released on both the normal path and the
        ' error path.
        Dim FileNum As Integer = FreeFile()
        Dim NumRec As Integer, i As Integer, j As Integer
        Dim Line As String, RecName As String = ""
        ' ParseData overwrites DBSourceNum and FluidReadOnly with the file's values, so both are
        ' saved here and restored after a match.
        Dim SourceNum As Integer = DBSourceNum, IsReadOnly As Boolean = FluidReadOnly
        Try
            ErrFlag = 0
            FileOpen(FileNum, DatabaseObj(DBSourceNum).FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
            ' The section header text comes from database 1's object, while the file opened is the
            ' one for DBSourceNum.
            FindHeading(FileNum, DatabaseObj(1).GetDBSectionHeader(CDatabaseObject.DBFields.DB_Fluid, False), ErrFlag, False, False)
            If ErrFlag = 0 Then ReadNumberOfItems(FileNum, "Number", NumRec, ErrFlag, False)
            ' Once the heading and count are found, ErrFlag becomes 1, meaning "not found", until
            ' a matching record clears it. If the heading is missing, NumRec stays 0 and the loop
            ' does not run.
            If ErrFlag = 0 Then ErrFlag = 1
            For i = 1 To NumRec
                ' Records are read one per line immediately after the count line; only the first
                ' field is compared against the name.
                Line = LineInput(FileNum)
                j = 1
                GetStringData(Line, j, sepTypeEnum.SepTypeComma, RecName, 0, True)
                ' The fluid's name goes through RemoveFluidComma so it matches the form in which
                ' names are stored in the file.
                If RecName = RemoveFluidComma(FluidName, "", True) Then
                    ParseData(Line)
                    DBSourceNum = SourceNum : FluidReadOnly = IsReadOnly
                    ErrFlag = 0
                    ' The first matching record wins; any later record with the same name is not
                    ' read.
                    Exit For
                End If
            Next i
            FileClose(FileNum)
        Catch ex As Exception
            ' Any exception is logged, the file is closed, and the result becomes a failure.
            WriteLog(ex)
            FileClose(FileNum)
            ErrFlag = 1
        End Try
        ' Even after a match, a record without valid temperature units is reported as a failure,
        ' since every polynomial depends on them.
        If ErrFlag = 0 And Not UnitsExist(TemperatureUnits) Then ErrFlag = 1
    End Sub

    ''' <summary>The file the fluid's data came from ("None" when typed in).</summary>
    Public FileName As String = "None"

    Public Sub CreateRawDataSet(ByRef LocalRawDataObj As CRawDataSet)
        ' The count is set to 1 so that BuildData writes this set and ParseData reads it back.
        mvarRawDataSet = New CRawDataSet
        mvarRawDataSet.CopyMeFrom(LocalRawDataObj)
        mvarNumRawDataSets = 1
    End Sub

    Public Sub DestroyRawDataSet()
        ' Clearing both the object and the count stops BuildData from writing a raw data section.
        mvarRawDataSet = Nothing
        mvarNumRawDataSets = 0
    End Sub

    ''' <summary>Sets the number of enthalpy curves (pressures) and constants per curve.</summary>
    Public Sub ReDimEnthalpyArrays(ByVal NumCurves As Integer, ByVal NumConstants As Integer)
        ' Counts are clamped: 30 curves become 20 and -1 becomes 0.
        NumPressure_EnthalpyCurves = Math.Max(0, Math.Min(NumCurves, MAX_CURVES))
        NumEnthalpyCurveFitConstants = Math.Max(0, Math.Min(NumConstants, MAX_CONSTS))
        ' Whole arrays are cleared, including slot 0 and the rows beyond the new count, so values
        ' from a larger earlier table cannot reappear when the count grows later.
        Array.Clear(mvarEnthalpyConstant, 0, mvarEnthalpyConstant.Length)
        Array.Clear(mvarEnthalpyTablePressurePoint, 0, mvarEnthalpyTablePressurePoint.Length)
    End Sub

    ''' <summary>Sets the number of density curves (pressures) and constants per curve.</summary>
    Public Sub ReDimDensityArrays(ByVal NumCurves As Integer, ByVal NumConstants As Integer)
        ' Same clamping as the enthalpy version: curves to 0 to 20 and constants to 0 to 5.
        NumPressure_DensityCurves = Math.Max(0, Math.Min(NumCurves, MAX_CURVES))
        NumDensityTableCurveFitConstants = Math.Max(0, Math.Min(NumConstants, MAX_CONSTS))
        ' Clears every row and pressure point, not just the ones within the new count.
        Array.Clear(mvarDensityTableConstant, 0, mvarDensityTableConstant.Length)
        Array.Clear(mvarDensityTablePressurePoint, 0, mvarDensityTablePressurePoint.Length)
    End Sub

#Region "Mixtures"
    Public ReadOnly Property CPNumFluidsInMixture() As Integer
        Get
            CPNumFluidsInMixture = mvarMixture.Count
        End Get
    End Property

    ''' <summary>Mixture component Index (1-based).</summary>
    Public ReadOnly Property CPMixture(ByVal Index As Integer) As CCPMixture
        Get
            CPMixture = Nothing
            ' One-based: Index 1 is the first list item, and 0 or anything above the count returns
            ' Nothing.
            If Index >= 1 And Index <= mvarMixture.Count Then CPMixture = mvarMixture(Index - 1)
        End Get
    End Property

    Public Sub AddMixtureItem()
        ' Appends an empty component; it is saved with the others through the list's count in
        ' BuildData.
        mvarMixture.Add(New CCPMixture)
    End Sub

    Public Sub ClearAllMixtures()
        mvarMixture.Clear()
    End Sub
#End Region

#Region "Property values"
    ' Polynomial a + b T + c T^2 + ... in the fluid's temperature units.
    Private Shared Function Polynomial(ByVal Constants() As Single, ByVal NumConsts As Integer, ByVal T As Double) As Double
        Dim i As Integer
        Dim Value As Double
        ' Horner's method from the highest constant down, limited to the smaller of NumConsts and
        ' the array length. For constants 1, 2, 3 with NumConsts 3 and T = 2: 3, then 3*2+2 = 8,
        ' then 8*2+1 = 17, which equals 1 + 2*2 + 3*4. With NumConsts 0 the result is 0.
        For i = Math.Min(NumConsts, Constants.Length) - 1 To 0 Step -1
            Value = Value * T + Constants(i)
        Next i
        Polynomial = Value
    End Function

    ''' <summary>
    ''' Viscosity at temperature T (in TemperatureUnits), in ViscosityUnits. With
    ''' TemperatureInFluidUnits False, T is in deg. R.
    ''' </summary>
    Public Function GetViscosityValue(ByVal T As Single, Optional ByVal TemperatureInFluidUnits As Boolean = True) As Single
        If EXE_Mode Then On Error Resume Next
        ' T is converted from deg. R into the fluid's TemperatureUnits before evaluation, because
        ' the constants are fitted in those units.
        If Not TemperatureInFluidUnits Then T = UNITS.ConvertTemperature(T, "deg. R", TemperatureUnits)
        ' The result is computed in Double and narrowed to Single.
        GetViscosityValue = CSng(Polynomial(mvarViscosityConstant, NumViscosityCurveFitConstants, T))
    End Function

    ''' <summary>Vapor pressure at temperature T (in TemperatureUnits), in VaporPressureUnits.</summary>
    Public Function GetVaporPressureValue(ByVal T As Single) As Single
        If EXE_Mode Then On Error Resume Next
        ' T is used as given, and all five constants take part.
        GetVaporPressureValue = CSng(Polynomial(mvarVaporPressureConstant, MAX_CONSTS, T))
    End Function

    ''' <summary>Properties 0 to 7 are polynomials in temperature; the tables (8, 9) are not.</summary>
    Public ReadOnly Property PhysicalPropertyIsPolynomial(ByVal PropertyIndex As Integer) As Boolean
        Get
            ' Indexes 0 to 7 inclusive are polynomials in temperature; 8, 9 and any other index
            ' report False.
            PhysicalPropertyIsPolynomial = (PropertyIndex >= 0 And PropertyIndex <= 7)
        End Get
    End Property

    ''' <summary>The column of the X-Y data holding property PropertyIndex (after temperature).</summary>
    Public Function InterpolatedColumn(ByVal PropertyIndex As Integer) As Integer
        ' Column 0 holds temperature, so density (0) is column 1 and viscosity (1) is column 2.
        InterpolatedColumn = PropertyIndex + 1
    End Function

    Public ReadOnly Property NumRawDataSets() As Integer
        Get
            NumRawDataSets = mvarNumRawDataSets
        End Get
    End Property

    Public Property RawDataSet() As CRawDataSet
        Get
            RawDataSet = mvarRawDataSet
        End Get
        Set(ByVal Value As CRawDataSet)
            mvarRawDataSet = Value
            ' Assigning Nothing sets the count to 0 and any object sets it to 1, keeping
            ' BuildData's count and section in step.
            mvarNumRawDataSets = If(Value Is Nothing, 0, 1)
        End Set
    End Property

    ''' <summary>The first column of the density table in the X-Y data: after the five property columns.</summary>
    Public Function GetDensityTableRawDataFirstCol() As Integer
        ' The density table follows the enthalpy table's columns: with 3 enthalpy curves, enthalpy
        ' uses columns 7 to 9 and density starts at 10.
        GetDensityTableRawDataFirstCol = 7 + NumPressure_EnthalpyCurves
    End Function

    ''' <summary>The first column of the enthalpy table in the X-Y data: after the five property columns.</summary>
    Public Function GetEnthalpyTableRawDataFirstCol() As Integer
        ' Fixed at column 7, whatever the number of curves.
        GetEnthalpyTableRawDataFirstCol = 7
    End Function

    ''' <summary>The scale diameter of the non-Newtonian data in feet (0 without units).</summary>
    Public ReadOnly Property NSLScaleIDFeet() As Single
        Get
            NSLScaleIDFeet = 0
            ' The stored ID is multiplied by the factor Convert_To_Feet gives for its units; when
            ' the units are not valid, the result is 0.
            If UnitsExist(NSLScaleIDUnits) Then NSLScaleIDFeet = NSLScaleID * Convert_To_Feet(NSLScaleIDUnits)
        End Get
    End Property
#End Region

End Class
