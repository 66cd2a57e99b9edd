' Holds one heat exchanger's inputs in the user's own units, converts them for the solver and
' gives its pressure loss factor. ExchangeData reads or writes every input field in one fixed
' order and then the base class's loss data, so both directions of the stream must stay in step.
' Before a run, SetupInitialSolverData must be called. It uses HexType to pick which inputs to
' convert, fills the Hex* and *Solver fields and clears the output accumulators. LossValue feeds
' K, SDrop and PressureRise. For tube configuration it builds K from the bundle's geometry and
' friction; otherwise it returns the base value.
Option Strict Off
Option Explicit On

''' <summary>
''' Heat exchanger junction (JctType 15). Pressure loss: LossType 1 constant K, 2 K without a user
''' value, 3 resistance curve (CJctLossBase), 4 tube configuration (friction through the tubes
''' plus AdditionalLossFactor, referred to the pipe velocity). Heat transfer (HexType, solver in
''' SOLVMOD2_COM): 0 heat rate given, 7 and 8 outlet temperature given, 10 temperature rise,
''' 11 enthalpy rise, 12 heat rate vs. flow curve, the other types an exchanger with a second
''' stream (area, overall coefficient, second flow, specific heat and inlet temperature), which a
''' linked exchanger (LinkThermalToHexNumber) can supply. The user values in their units are
''' turned into solver units (R, Btu/s, ft2, Btu/hr-ft2-R, lbm/s) by SetupInitialSolverData.
''' </summary>
Friend Class CJctHeatExch
    Inherits CJctLossBase

    ''' <summary>
    ''' Chooses the branch in SetupInitialSolverData: 0, 7 and 8, 10, 11 and 12 each have their own
    ''' case, and every other value is treated as a second-stream exchanger.
    ''' </summary>
    Private mvarHexType As Integer
    Private mvarNumThermalHexSections As Integer
    Private mvarDesignFactorHeatTransfer As Single
    ''' <summary>
    ''' One input whose meaning follows HexType: a heat rate (0), an outlet temperature (7, 8), a
    ''' temperature rise (10) or an enthalpy rise (11), always read with mvarHeatRateUnits.
    ''' </summary>
    Private mvarHeatRate As Single
    Private mvarHeatRateUnits As String = "None"
    ''' <summary>
    ''' The second-stream inputs from here to mvarSecondConvCoefficientUnits are converted only in
    ''' the Case Else branch of SetupInitialSolverData.
    ''' </summary>
    Private mvarSecondFlowRate As Single
    Private mvarSecondFlowRateUnits As String = "None"
    Private mvarSecondSpecificHeat As Single
    Private mvarSecondSpecificHeatUnits As String = "None"
    Private mvarSecondInletTemp As Single
    Private mvarSecondInletTempUnits As String = "None"
    Private mvarSecondArea As Single
    Private mvarSecondAreaUnits As String = "None"
    Private mvarSecondConvCoefficient As Single
    Private mvarSecondConvCoefficientUnits As String = "None"
    ''' <summary>
    ''' Only this number is passed through ExchangeData; mvarLinkThermalToHexIndex is not, so it
    ''' keeps its default of 0 after a load until it is set.
    ''' </summary>
    Private mvarLinkThermalToHexNumber As Integer
    Private mvarLinkThermalToHexIndex As Integer
    Private mvarHeatRateCurveFitType As Integer
    Private mvarNumHeatRateCurveFitConsts As Integer
    Private mvarHeatRateMaxGraphX As Single
    Private mvarHeatRateRawDataFileName As String = "None"
    Private mvarHeatRateFlowType As Integer
    Private mvarHeatRateFlowUnits As String = "None"
    Private mvarHeatRateCurveUnits As String = "None"
    ''' <summary>
    ''' Multiplies the tube-configuration K only when it is above zero; SetDefaults sets 1.
    ''' </summary>
    Private mvarScaleFactor As Single
    ''' <summary>
    ''' The tube fields from here to mvarRoughnessDB feed LossValue only when mvarLossType is 4.
    ''' </summary>
    Private mvarTubeLengthPerPass As Single
    Private mvarTubeLengthUnits As String = "None"
    Private mvarTotalNumTubes As Integer
    Private mvarNumPasses As Integer
    ''' <summary>
    ''' A percentage, 0 to 100, that takes blocked tubes out of the open flow area; 100 or more
    ''' gives no open tubes and a K of 0.
    ''' </summary>
    Private mvarPctBlockedTubes As Single
    Private mvarAdditionalLossFactor As Single
    Private mvarTubeID As Single
    Private mvarTubeIDUnits As String = "None"
    Private mvarTubeMaterial As String = "None"
    Private mvarTubeSize As String = "None"
    Private mvarTubeType As String = "None"
    Private mvarRoughnessType As Integer
    ''' <summary>
    ''' Used only when its units exist and the value is positive; otherwise LossValue falls back to
    ''' JUNCTION.f_t.
    ''' </summary>
    Private mvarRoughness As Single
    Private mvarRoughnessUnits As String = "None"
    Private mvarRoughnessDB As String = "None"
    ''' <summary>
    ''' These four hold converted values in solver units. SetupInitialSolverData writes to them only
    ''' when the matching units exist, so a missing unit leaves the earlier value in place.
    ''' </summary>
    Private mvarHexHeatRate As Double
    Private mvarDischargeTemperatureR As Double
    Private mvarTemperatureRiseR As Double
    Private mvarEnthalpyRise As Double
    ''' <summary>
    ''' The second-stream values as the solver reads them. HexCSecond is flow times specific heat,
    ''' so its units are Btu/s-R.
    ''' </summary>
    Private mvarHexArea As Double
    Private mvarHexU As Double
    Private mvarHexCSecond As Double
    Private mvarHexInletTemp As Double
    ''' <summary>
    ''' Copies of the converted values that SetupInitialSolverData always writes for HexType 0, 7,
    ''' 8, 10 and 11, even when no conversion took place.
    ''' </summary>
    Private mvarHeatRateSolver As Double
    Private mvarDischargeTemperatureSolver As Double
    Private mvarTemperatureRiseSolver As Double
    Private mvarEnthalpyRiseSolver As Double
    Private mvarSecondAreaSolver As Single
    Private mvarSecondConvCoefficientSolver As Single
    Private mvarSecondFlowRateSolver As Single
    Private mvarSecondSpecificHeatSolver As Single
    Private mvarSecondInletTempSolver As Single
    ''' <summary>
    ''' Running totals cleared to zero at the end of every SetupInitialSolverData call.
    ''' </summary>
    Private mvarOutputMassFlowAcc As Single
    Private mvarOutputVolFlowAcc As Single
    Private mvarOutputEnergyAcc As Single
    ''' <summary>
    ''' Five slots, indices 0 to 4. The properties below guard every access to them.
    ''' </summary>
    Private mvarHeatRateCurveFitConstant(4) As Single
    Private mvarHeatRateCurveFitConstantSolver(4) As Double

    Public Sub New()
        SetDefaults()
    End Sub

    Protected Overrides ReadOnly Property TypeNumber() As Integer
        Get
            TypeNumber = JunctionTypeEnum.HEAT_EXCH
        End Get
    End Property

    Public Overrides ReadOnly Property JctTypeVerNum() As Integer
        Get
            JctTypeVerNum = 1
        End Get
    End Property

    Public Overrides Function GetCustomHeader() As String
        GetCustomHeader = "HEAT EXCHANGER CUSTOM DATA"
    End Function

    Protected Overrides Sub SetDefaults()
        Dim i As Integer
        SetLossDefaults()
        ' Starts a new exchanger on loss type 1 (constant K); the base defaults are set first and
        ' then overridden here.
        mvarLossType = 1
        mvarUserLossValue = -1
        mvarSolverLossValue = -1
        mvarHexType = 0
        mvarNumThermalHexSections = 0
        mvarDesignFactorHeatTransfer = 1
        mvarScaleFactor = 1
        mvarLinkThermalToHexNumber = 0
        mvarLinkThermalToHexIndex = 0
        ' Five matches the fixed size of both curve-constant arrays.
        mvarNumHeatRateCurveFitConsts = 5
        For i = 0 To 4
            mvarHeatRateCurveFitConstant(i) = 0
            mvarHeatRateCurveFitConstantSolver(i) = 0
        Next i
        mvarHeatRateUnits = "None"
        mvarSecondFlowRateUnits = "None"
        mvarSecondSpecificHeatUnits = "None"
        mvarSecondInletTempUnits = "None"
        mvarSecondAreaUnits = "None"
        mvarSecondConvCoefficientUnits = "None"
        mvarHeatRateRawDataFileName = ""
        mvarHeatRateFlowUnits = "None"
        mvarHeatRateCurveUnits = "None"
        mvarTubeLengthUnits = "None"
        mvarTubeIDUnits = "None"
        mvarTubeMaterial = "None"
        mvarTubeSize = "None"
        mvarTubeType = "None"
        mvarRoughnessUnits = "None"
        mvarRoughnessDB = "None"
    End Sub

    ''' <summary>
    ''' The same call sequence serves both reading and writing, so the position of each field is the
    ''' data format. Moving, adding or removing a line shifts every later field.
    ''' </summary>
    Protected Overrides Sub ExchangeData(ByVal IO As DataIO, ByVal CustomJctDataOnly As Boolean)
        Dim i As Integer
        IO.Int(mvarHexType)
        IO.Int(mvarNumThermalHexSections)
        IO.Sng(mvarDesignFactorHeatTransfer)
        IO.Sng(mvarHeatRate)
        IO.Word(mvarHeatRateUnits)
        IO.Sng(mvarSecondFlowRate)
        IO.Word(mvarSecondFlowRateUnits)
        IO.Sng(mvarSecondSpecificHeat)
        IO.Word(mvarSecondSpecificHeatUnits)
        IO.Sng(mvarSecondInletTemp)
        IO.Word(mvarSecondInletTempUnits)
        IO.Sng(mvarSecondArea)
        IO.Word(mvarSecondAreaUnits)
        IO.Sng(mvarSecondConvCoefficient)
        IO.Word(mvarSecondConvCoefficientUnits)
        IO.Int(mvarLinkThermalToHexNumber)
        IO.Int(mvarHeatRateCurveFitType)
        IO.Int(mvarNumHeatRateCurveFitConsts)
        IO.Sng(mvarHeatRateMaxGraphX)
        IO.Name(mvarHeatRateRawDataFileName)
        IO.Int(mvarHeatRateFlowType)
        IO.Word(mvarHeatRateFlowUnits)
        IO.Word(mvarHeatRateCurveUnits)
        IO.Sng(mvarScaleFactor)
        IO.Sng(mvarTubeLengthPerPass)
        IO.Word(mvarTubeLengthUnits)
        IO.Int(mvarTotalNumTubes)
        IO.Int(mvarNumPasses)
        IO.Sng(mvarPctBlockedTubes)
        IO.Sng(mvarAdditionalLossFactor)
        IO.Sng(mvarTubeID)
        IO.Word(mvarTubeIDUnits)
        IO.Name(mvarTubeMaterial)
        IO.Name(mvarTubeSize)
        IO.Name(mvarTubeType)
        IO.Int(mvarRoughnessType)
        IO.Sng(mvarRoughness)
        IO.Word(mvarRoughnessUnits)
        IO.Name(mvarRoughnessDB)
        ' All five curve constants are always exchanged, whatever mvarNumHeatRateCurveFitConsts
        ' holds.
        For i = 0 To 4
            IO.Sng(mvarHeatRateCurveFitConstant(i))
        Next i
        ' The base class's loss data follows the exchanger's own fields, so it comes last in the
        ' record.
        ExchangeLossData(IO)
    End Sub

    ''' <summary>
    ''' Read by SetupInitialSolverData; changing it after setup has no effect until setup runs
    ''' again.
    ''' </summary>
    Public Property HexType() As Integer
        Get
            HexType = mvarHexType
        End Get
        Set(ByVal Value As Integer)
            mvarHexType = Value
        End Set
    End Property

    Public Property NumThermalHexSections() As Integer
        Get
            NumThermalHexSections = mvarNumThermalHexSections
        End Get
        Set(ByVal Value As Integer)
            mvarNumThermalHexSections = Value
        End Set
    End Property

    Public Property DesignFactorHeatTransfer() As Single
        Get
            DesignFactorHeatTransfer = mvarDesignFactorHeatTransfer
        End Get
        Set(ByVal Value As Single)
            mvarDesignFactorHeatTransfer = Value
        End Set
    End Property

    ''' <summary>
    ''' Stored in the user's units; the solver reads the converted HexHeatRate,
    ''' DischargeTemperatureR, TemperatureRiseR or EnthalpyRise instead.
    ''' </summary>
    Public Property HeatRate() As Single
        Get
            HeatRate = mvarHeatRate
        End Get
        Set(ByVal Value As Single)
            mvarHeatRate = Value
        End Set
    End Property

    Public Property HeatRateUnits() As String
        Get
            HeatRateUnits = mvarHeatRateUnits
        End Get
        Set(ByVal Value As String)
            mvarHeatRateUnits = Value
        End Set
    End Property

    Public Property SecondFlowRate() As Single
        Get
            SecondFlowRate = mvarSecondFlowRate
        End Get
        Set(ByVal Value As Single)
            mvarSecondFlowRate = Value
        End Set
    End Property

    Public Property SecondFlowRateUnits() As String
        Get
            SecondFlowRateUnits = mvarSecondFlowRateUnits
        End Get
        Set(ByVal Value As String)
            mvarSecondFlowRateUnits = Value
        End Set
    End Property

    Public Property SecondSpecificHeat() As Single
        Get
            SecondSpecificHeat = mvarSecondSpecificHeat
        End Get
        Set(ByVal Value As Single)
            mvarSecondSpecificHeat = Value
        End Set
    End Property

    Public Property SecondSpecificHeatUnits() As String
        Get
            SecondSpecificHeatUnits = mvarSecondSpecificHeatUnits
        End Get
        Set(ByVal Value As String)
            mvarSecondSpecificHeatUnits = Value
        End Set
    End Property

    Public Property SecondInletTemp() As Single
        Get
            SecondInletTemp = mvarSecondInletTemp
        End Get
        Set(ByVal Value As Single)
            mvarSecondInletTemp = Value
        End Set
    End Property

    Public Property SecondInletTempUnits() As String
        Get
            SecondInletTempUnits = mvarSecondInletTempUnits
        End Get
        Set(ByVal Value As String)
            mvarSecondInletTempUnits = Value
        End Set
    End Property

    Public Property SecondArea() As Single
        Get
            SecondArea = mvarSecondArea
        End Get
        Set(ByVal Value As Single)
            mvarSecondArea = Value
        End Set
    End Property

    Public Property SecondAreaUnits() As String
        Get
            SecondAreaUnits = mvarSecondAreaUnits
        End Get
        Set(ByVal Value As String)
            mvarSecondAreaUnits = Value
        End Set
    End Property

    Public Property SecondConvCoefficient() As Single
        Get
            SecondConvCoefficient = mvarSecondConvCoefficient
        End Get
        Set(ByVal Value As Single)
            mvarSecondConvCoefficient = Value
        End Set
    End Property

    Public Property SecondConvCoefficientUnits() As String
        Get
            SecondConvCoefficientUnits = mvarSecondConvCoefficientUnits
        End Get
        Set(ByVal Value As String)
            mvarSecondConvCoefficientUnits = Value
        End Set
    End Property

    Public Property LinkThermalToHexNumber() As Integer
        Get
            LinkThermalToHexNumber = mvarLinkThermalToHexNumber
        End Get
        Set(ByVal Value As Integer)
            mvarLinkThermalToHexNumber = Value
        End Set
    End Property

    Public Property LinkThermalToHexIndex() As Integer
        Get
            LinkThermalToHexIndex = mvarLinkThermalToHexIndex
        End Get
        Set(ByVal Value As Integer)
            mvarLinkThermalToHexIndex = Value
        End Set
    End Property

    Public Property HeatRateCurveFitType() As Integer
        Get
            HeatRateCurveFitType = mvarHeatRateCurveFitType
        End Get
        Set(ByVal Value As Integer)
            mvarHeatRateCurveFitType = Value
        End Set
    End Property

    Public Property NumHeatRateCurveFitConsts() As Integer
        Get
            NumHeatRateCurveFitConsts = mvarNumHeatRateCurveFitConsts
        End Get
        Set(ByVal Value As Integer)
            mvarNumHeatRateCurveFitConsts = Value
        End Set
    End Property

    Public Property HeatRateMaxGraphX() As Single
        Get
            HeatRateMaxGraphX = mvarHeatRateMaxGraphX
        End Get
        Set(ByVal Value As Single)
            mvarHeatRateMaxGraphX = Value
        End Set
    End Property

    Public Property HeatRateRawDataFileName() As String
        Get
            HeatRateRawDataFileName = mvarHeatRateRawDataFileName
        End Get
        Set(ByVal Value As String)
            mvarHeatRateRawDataFileName = Value
        End Set
    End Property

    Public Property HeatRateFlowType() As Integer
        Get
            HeatRateFlowType = mvarHeatRateFlowType
        End Get
        Set(ByVal Value As Integer)
            mvarHeatRateFlowType = Value
        End Set
    End Property

    Public Property HeatRateFlowUnits() As String
        Get
            HeatRateFlowUnits = mvarHeatRateFlowUnits
        End Get
        Set(ByVal Value As String)
            mvarHeatRateFlowUnits = Value
        End Set
    End Property

    Public Property HeatRateCurveUnits() As String
        Get
            HeatRateCurveUnits = mvarHeatRateCurveUnits
        End Get
        Set(ByVal Value As String)
            mvarHeatRateCurveUnits = Value
        End Set
    End Property

    ''' <summary>
    ''' Values of zero or below leave the tube K unscaled rather than zeroing it.
    ''' </summary>
    Public Property ScaleFactor() As Single
        Get
            ScaleFactor = mvarScaleFactor
        End Get
        Set(ByVal Value As Single)
            mvarScaleFactor = Value
        End Set
    End Property

    Public Property TubeLengthPerPass() As Single
        Get
            TubeLengthPerPass = mvarTubeLengthPerPass
        End Get
        Set(ByVal Value As Single)
            mvarTubeLengthPerPass = Value
        End Set
    End Property

    Public Property TubeLengthUnits() As String
        Get
            TubeLengthUnits = mvarTubeLengthUnits
        End Get
        Set(ByVal Value As String)
            mvarTubeLengthUnits = Value
        End Set
    End Property

    Public Property TotalNumTubes() As Integer
        Get
            TotalNumTubes = mvarTotalNumTubes
        End Get
        Set(ByVal Value As Integer)
            mvarTotalNumTubes = Value
        End Set
    End Property

    Public Property NumPasses() As Integer
        Get
            NumPasses = mvarNumPasses
        End Get
        Set(ByVal Value As Integer)
            mvarNumPasses = Value
        End Set
    End Property

    Public Property PctBlockedTubes() As Single
        Get
            PctBlockedTubes = mvarPctBlockedTubes
        End Get
        Set(ByVal Value As Single)
            mvarPctBlockedTubes = Value
        End Set
    End Property

    Public Property AdditionalLossFactor() As Single
        Get
            AdditionalLossFactor = mvarAdditionalLossFactor
        End Get
        Set(ByVal Value As Single)
            mvarAdditionalLossFactor = Value
        End Set
    End Property

    Public Property TubeID() As Single
        Get
            TubeID = mvarTubeID
        End Get
        Set(ByVal Value As Single)
            mvarTubeID = Value
        End Set
    End Property

    Public Property TubeIDUnits() As String
        Get
            TubeIDUnits = mvarTubeIDUnits
        End Get
        Set(ByVal Value As String)
            mvarTubeIDUnits = Value
        End Set
    End Property

    Public Property TubeMaterial() As String
        Get
            TubeMaterial = mvarTubeMaterial
        End Get
        Set(ByVal Value As String)
            mvarTubeMaterial = Value
        End Set
    End Property

    Public Property TubeSize() As String
        Get
            TubeSize = mvarTubeSize
        End Get
        Set(ByVal Value As String)
            mvarTubeSize = Value
        End Set
    End Property

    Public Property TubeType() As String
        Get
            TubeType = mvarTubeType
        End Get
        Set(ByVal Value As String)
            mvarTubeType = Value
        End Set
    End Property

    Public Property RoughnessType() As Integer
        Get
            RoughnessType = mvarRoughnessType
        End Get
        Set(ByVal Value As Integer)
            mvarRoughnessType = Value
        End Set
    End Property

    Public Property Roughness() As Single
        Get
            Roughness = mvarRoughness
        End Get
        Set(ByVal Value As Single)
            mvarRoughness = Value
        End Set
    End Property

    Public Property RoughnessUnits() As String
        Get
            RoughnessUnits = mvarRoughnessUnits
        End Get
        Set(ByVal Value As String)
            mvarRoughnessUnits = Value
        End Set
    End Property

    Public Property RoughnessDB() As String
        Get
            RoughnessDB = mvarRoughnessDB
        End Get
        Set(ByVal Value As String)
            mvarRoughnessDB = Value
        End Set
    End Property

    ''' <summary>
    ''' Filled by SetupInitialSolverData from HeatRate for HexType 0. Setting it directly is
    ''' overwritten only when HeatRateUnits exist.
    ''' </summary>
    Public Property HexHeatRate() As Double
        Get
            HexHeatRate = mvarHexHeatRate
        End Get
        Set(ByVal Value As Double)
            mvarHexHeatRate = Value
        End Set
    End Property

    Public Property DischargeTemperatureR() As Double
        Get
            DischargeTemperatureR = mvarDischargeTemperatureR
        End Get
        Set(ByVal Value As Double)
            mvarDischargeTemperatureR = Value
        End Set
    End Property

    Public Property TemperatureRiseR() As Double
        Get
            TemperatureRiseR = mvarTemperatureRiseR
        End Get
        Set(ByVal Value As Double)
            mvarTemperatureRiseR = Value
        End Set
    End Property

    Public Property EnthalpyRise() As Double
        Get
            EnthalpyRise = mvarEnthalpyRise
        End Get
        Set(ByVal Value As Double)
            mvarEnthalpyRise = Value
        End Set
    End Property

    ''' <summary>
    ''' The second-stream values from here to HexInletTemp are filled only for the HexType values
    ''' that fall to Case Else in SetupInitialSolverData.
    ''' </summary>
    Public Property HexArea() As Double
        Get
            HexArea = mvarHexArea
        End Get
        Set(ByVal Value As Double)
            mvarHexArea = Value
        End Set
    End Property

    Public Property HexU() As Double
        Get
            HexU = mvarHexU
        End Get
        Set(ByVal Value As Double)
            mvarHexU = Value
        End Set
    End Property

    Public Property HexCSecond() As Double
        Get
            HexCSecond = mvarHexCSecond
        End Get
        Set(ByVal Value As Double)
            mvarHexCSecond = Value
        End Set
    End Property

    Public Property HexInletTemp() As Double
        Get
            HexInletTemp = mvarHexInletTemp
        End Get
        Set(ByVal Value As Double)
            mvarHexInletTemp = Value
        End Set
    End Property

    Public Property HeatRateSolver() As Double
        Get
            HeatRateSolver = mvarHeatRateSolver
        End Get
        Set(ByVal Value As Double)
            mvarHeatRateSolver = Value
        End Set
    End Property

    Public Property DischargeTemperatureSolver() As Double
        Get
            DischargeTemperatureSolver = mvarDischargeTemperatureSolver
        End Get
        Set(ByVal Value As Double)
            mvarDischargeTemperatureSolver = Value
        End Set
    End Property

    Public Property TemperatureRiseSolver() As Double
        Get
            TemperatureRiseSolver = mvarTemperatureRiseSolver
        End Get
        Set(ByVal Value As Double)
            mvarTemperatureRiseSolver = Value
        End Set
    End Property

    Public Property EnthalpyRiseSolver() As Double
        Get
            EnthalpyRiseSolver = mvarEnthalpyRiseSolver
        End Get
        Set(ByVal Value As Double)
            mvarEnthalpyRiseSolver = Value
        End Set
    End Property

    Public Property SecondAreaSolver() As Single
        Get
            SecondAreaSolver = mvarSecondAreaSolver
        End Get
        Set(ByVal Value As Single)
            mvarSecondAreaSolver = Value
        End Set
    End Property

    Public Property SecondConvCoefficientSolver() As Single
        Get
            SecondConvCoefficientSolver = mvarSecondConvCoefficientSolver
        End Get
        Set(ByVal Value As Single)
            mvarSecondConvCoefficientSolver = Value
        End Set
    End Property

    Public Property SecondFlowRateSolver() As Single
        Get
            SecondFlowRateSolver = mvarSecondFlowRateSolver
        End Get
        Set(ByVal Value As Single)
            mvarSecondFlowRateSolver = Value
        End Set
    End Property

    Public Property SecondSpecificHeatSolver() As Single
        Get
            SecondSpecificHeatSolver = mvarSecondSpecificHeatSolver
        End Get
        Set(ByVal Value As Single)
            mvarSecondSpecificHeatSolver = Value
        End Set
    End Property

    Public Property SecondInletTempSolver() As Single
        Get
            SecondInletTempSolver = mvarSecondInletTempSolver
        End Get
        Set(ByVal Value As Single)
            mvarSecondInletTempSolver = Value
        End Set
    End Property

    Public Property OutputMassFlowAcc() As Single
        Get
            OutputMassFlowAcc = mvarOutputMassFlowAcc
        End Get
        Set(ByVal Value As Single)
            mvarOutputMassFlowAcc = Value
        End Set
    End Property

    Public Property OutputVolFlowAcc() As Single
        Get
            OutputVolFlowAcc = mvarOutputVolFlowAcc
        End Get
        Set(ByVal Value As Single)
            mvarOutputVolFlowAcc = Value
        End Set
    End Property

    Public Property OutputEnergyAcc() As Single
        Get
            OutputEnergyAcc = mvarOutputEnergyAcc
        End Get
        Set(ByVal Value As Single)
            mvarOutputEnergyAcc = Value
        End Set
    End Property

    ''' <summary>
    ''' An index outside 0 to 4 reads as 0, and a write to such an index is ignored.
    ''' </summary>
    Public Property HeatRateCurveFitConstant(ByVal Index As Integer) As Single
        Get
            HeatRateCurveFitConstant = 0
            If Index >= 0 And Index <= 4 Then HeatRateCurveFitConstant = mvarHeatRateCurveFitConstant(Index)
        End Get
        Set(ByVal Value As Single)
            If Index >= 0 And Index <= 4 Then mvarHeatRateCurveFitConstant(Index) = Value
        End Set
    End Property

    ''' <summary>The heat rate curve's constants in Btu/s and the solver's flow units.</summary>
    Public Property HeatRateCurveFitConstantSolver(ByVal Index As Integer) As Double
        Get
            ' Same bounds as HeatRateCurveFitConstant. SetupInitialSolverData does not fill this
            ' array, so its values come only through this setter.
            HeatRateCurveFitConstantSolver = 0
            If Index >= 0 And Index <= 4 Then HeatRateCurveFitConstantSolver = mvarHeatRateCurveFitConstantSolver(Index)
        End Get
        Set(ByVal Value As Double)
            If Index >= 0 And Index <= 4 Then mvarHeatRateCurveFitConstantSolver(Index) = Value
        End Set
    End Property

    ''' <summary>Turns the user's values into solver units before a run.</summary>
    Public Overrides Sub SetupInitialSolverData(ByRef SolverType As analysisTypeEnum)
        ' In EXE_Mode a failing conversion is skipped and the target field keeps its previous
        ' value, so the run goes on with stale or zero data.
        If EXE_Mode Then On Error Resume Next
        ' The base class sets up its own solver data before the exchanger's fields are converted.
        MyBase.SetupInitialSolverData(SolverType)
        Select Case mvarHexType
            Case 0
                ' If the heat-rate units are missing, HexHeatRate keeps its earlier value, and
                ' that value is still copied to HeatRateSolver.
                If UnitsExist(mvarHeatRateUnits) Then mvarHexHeatRate = mvarHeatRate * Convert_To_Btu_p_s(mvarHeatRateUnits)
                mvarHeatRateSolver = mvarHexHeatRate
            Case 7, 8
                ' Temperatures go through ConvertTemperature rather than a factor because scales
                ' such as deg. F have an offset from Rankine.
                If UnitsExist(mvarHeatRateUnits) Then mvarDischargeTemperatureR = UNITS.ConvertTemperature(mvarHeatRate, mvarHeatRateUnits, "deg. R")
                mvarDischargeTemperatureSolver = mvarDischargeTemperatureR
            Case 10
                ' A rise is a difference, so a plain factor works here and no offset applies.
                If UnitsExist(mvarHeatRateUnits) Then mvarTemperatureRiseR = mvarHeatRate * Convert_To_DeltaRankine(mvarHeatRateUnits)
                mvarTemperatureRiseSolver = mvarTemperatureRiseR
            Case 11
                If UnitsExist(mvarHeatRateUnits) Then mvarEnthalpyRise = mvarHeatRate * Convert_To_Btu_p_lbm(mvarHeatRateUnits)
                mvarEnthalpyRiseSolver = mvarEnthalpyRise
            ' Curve type: nothing is converted here, and the existing solver-side curve constants
            ' are left untouched.
            Case 12
            ' Every HexType not listed above lands here, including any value beyond 12.
            Case Else
                ' Each second-stream input is converted on its own, so one missing unit leaves
                ' only that solver value unchanged.
                If UnitsExist(mvarSecondAreaUnits) Then mvarSecondAreaSolver = mvarSecondArea * Convert_To_Feet_Squared(mvarSecondAreaUnits)
                If UnitsExist(mvarSecondConvCoefficientUnits) Then mvarSecondConvCoefficientSolver = mvarSecondConvCoefficient * Convert_To_Btu_p_hr_ft2_R(mvarSecondConvCoefficientUnits)
                If UnitsExist(mvarSecondFlowRateUnits) Then mvarSecondFlowRateSolver = mvarSecondFlowRate * Convert_To_lbm_s(mvarSecondFlowRateUnits)
                If UnitsExist(mvarSecondSpecificHeatUnits) Then mvarSecondSpecificHeatSolver = mvarSecondSpecificHeat * Convert_To_Btu_p_lbm_R(mvarSecondSpecificHeatUnits)
                If UnitsExist(mvarSecondInletTempUnits) Then mvarSecondInletTempSolver = UNITS.ConvertTemperature(mvarSecondInletTemp, mvarSecondInletTempUnits, "deg. R")
                mvarHexArea = mvarSecondAreaSolver
                mvarHexU = mvarSecondConvCoefficientSolver
                ' Capacity rate of the second stream, for example 2 lbm/s times 0.5 Btu/lbm-R
                ' gives 1 Btu/s-R.
                mvarHexCSecond = mvarSecondFlowRateSolver * mvarSecondSpecificHeatSolver
                mvarHexInletTemp = mvarSecondInletTempSolver
        End Select
        ' The accumulators are cleared for every HexType so that each run starts its totals from
        ' zero.
        mvarOutputMassFlowAcc = 0
        mvarOutputVolFlowAcc = 0
        mvarOutputEnergyAcc = 0
    End Sub

    ''' <summary>
    ''' Tube configuration (LossType 4): K of the tube bundle referred to the upstream pipe's
    ''' velocity, K = ScaleFactor (f NumPasses L / d + AdditionalLossFactor) (A_pipe / A_flow)^2,
    ''' with A_flow the open tubes of one pass and f the fully rough friction factor of the tube
    ''' roughness (Crane's f_T when none is given). Other loss types: the user's K.
    ''' </summary>
    Public Overrides ReadOnly Property LossValue(Optional ByVal diaChangeType As diaChangeEnum = diaChangeEnum.diaInput) As Single
        Get
            Dim TubeIDFt As Single, LengthFt As Single, RoughFt As Single
            Dim OpenTubes As Double, FlowAreaFt2 As Double, PipeArea As Single
            Dim f As Double, KTubes As Double
            ' In EXE_Mode an error moves on to the next statement, so the property returns
            ' whatever LossValue held at that point.
            If EXE_Mode Then On Error Resume Next
            ' Loss types other than 4 return the base value unchanged.
            LossValue = MyBase.LossValue(diaChangeType)
            If mvarLossType <> 4 Then Exit Property
            ' Every early exit below returns 0 for tube configuration, because this line sets 0
            ' before the checks.
            LossValue = 0
            If Not UnitsExist(mvarTubeIDUnits) Or Not UnitsExist(mvarTubeLengthUnits) Then Exit Property
            TubeIDFt = mvarTubeID * Convert_To_Feet(mvarTubeIDUnits)
            LengthFt = mvarTubeLengthPerPass * Convert_To_Feet(mvarTubeLengthUnits)
            ' These checks guard the divisions by tube diameter and pass count below.
            If TubeIDFt <= 0 Or mvarNumPasses <= 0 Or mvarTotalNumTubes <= 0 Then Exit Property
            ' Open tubes per pass. For example, 100 tubes, 2 passes and 10% blocked give 100 / 2 ×
            ' 90 / 100 = 45.
            OpenTubes = CDbl(mvarTotalNumTubes) / mvarNumPasses * (100 - mvarPctBlockedTubes) / 100
            If OpenTubes <= 0 Then Exit Property
            ' With a 0.05 ft bore, each tube has π/4 × 0.0025 = 0.0019635 ft2, so 45 tubes give
            ' 0.08836 ft2.
            FlowAreaFt2 = OpenTubes * Math.PI / 4 * TubeIDFt ^ 2
            If UnitsExist(mvarRoughnessUnits) And mvarRoughness > 0 Then
                RoughFt = mvarRoughness * Convert_To_Feet(mvarRoughnessUnits)
                ' Fully rough friction factor, f = 0.25 / log10(ε / 3.7d)². For ε = 0.00015 ft and
                ' d = 0.05 ft, log10(0.000811) = −3.091, so f = 0.25 / 9.555 = 0.0262.
                f = 0.25 / Math.Log10(RoughFt / (3.7 * TubeIDFt)) ^ 2
            Else
                ' JUNCTION.f_t is passed the bore in inches, hence the factor of 12 on the value
                ' in feet.
                f = JUNCTION.f_t(12.0! * TubeIDFt)
            End If
            ' Friction over every pass plus the fixed extra K. For example, 0.0262 × 2 × 10 ft /
            ' 0.05 ft = 10.46, and adding 1.5 gives 11.96.
            KTubes = f * mvarNumPasses * LengthFt / TubeIDFt + mvarAdditionalLossFactor
            If mvarScaleFactor > 0 Then KTubes = KTubes * mvarScaleFactor
            ' The K so far is based on tube velocity. Multiplying by the squared area ratio refers
            ' it to the connected pipe's velocity for this diameter case.
            PipeArea = ConnectedPipeAreaFt2(diaChangeType, 1)
            ' For example, 0.2 ft2 / 0.08836 ft2 = 2.2635, which squared is 5.1235, so K = 11.96 ×
            ' 5.1235 ≈ 61.3. If the pipe area is not positive, K stays based on tube velocity.
            If PipeArea > 0 Then KTubes = KTubes * (PipeArea / FlowAreaFt2) ^ 2
            LossValue = CSng(KTubes)
        End Get
    End Property

    ''' <summary>The exchanger's loss factor as the solver takes it.</summary>
    Public ReadOnly Property SDrop(ByVal diaChangeType As diaChangeEnum) As Single
        Get
            ' SDrop, PressureRise and K all return LossValue, so any change to LossValue reaches
            ' the solver, the sizing and the default indexer alike.
            SDrop = LossValue(diaChangeType)
        End Get
    End Property

    ''' <summary>The loss factor the sizing varies (GSC loss variable).</summary>
    Public ReadOnly Property PressureRise(ByVal diaChangeType As diaChangeEnum) As Single
        Get
            PressureRise = LossValue(diaChangeType)
        End Get
    End Property

    Default Public ReadOnly Property K(ByVal diaChangeType As diaChangeEnum) As Single
        Get
            ' Being the default property, jct(diaChangeType) gives this same loss factor.
            K = LossValue(diaChangeType)
        End Get
    End Property

    ''' <summary>
    ''' Starts from the base class result and adds a tube-configuration check only for loss type 4.
    ''' </summary>
    Protected Overrides Function CheckProperties(ByVal Parent As CJctCommon) As Boolean
        CheckProperties = MyBase.CheckProperties(Parent)
        If mvarLossType = 4 Then
            ' Records the check's pass or fail flag with its label, whichever way it turns out.
            AddPropertyDefinition("Tube Configuration", UnitsExist(mvarTubeIDUnits) And UnitsExist(mvarTubeLengthUnits) And mvarTotalNumTubes > 0 And mvarNumPasses > 0)
            ' A failed tube check makes the whole result False even when the base checks passed; a
            ' base failure is never turned back to True.
            If Not (UnitsExist(mvarTubeIDUnits) And UnitsExist(mvarTubeLengthUnits) And mvarTotalNumTubes > 0 And mvarNumPasses > 0) Then CheckProperties = False
        End If
    End Function

End Class
