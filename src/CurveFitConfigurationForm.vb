Option Explicit On
Option Strict Off

Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic
Imports EGIS.ShapeFileLib

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Friend Class CurveFitConfigurationForm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Public here, unlike the Friend controls, but the class itself is Friend, so this field
    ''' is no more visible outside the assembly than the others.
    ''' </summary>
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents BTN_EditGrid As AFTButtonSplit
    Friend WithEvents BTN_EditDensityPressures As AFTButtonSplit
    Friend WithEvents BTN_EditEnthalpyPressures As AFTButtonSplit
    Friend WithEvents PNL_CompressionRatioReference As Panel
    Friend WithEvents OPT_ISOConditions As RadioButton
    Friend WithEvents TXT_RefInletStaticTemperature As TextBox
    Friend WithEvents OPT_UserSpecifiedInletConditions As RadioButton
    Friend WithEvents TXT_RefInletStaticPressure As TextBox

    ''' <summary>
    ''' Friend, so any code in the assembly may replace it. It stays Nothing until something
    ''' assigns it.
    ''' </summary>
    Friend RawDataObj As CRawDataSet 'Raw Data object for EqnForm
    ''' <summary>
    ''' Starts at zero, so before any selection it names the first slot rather than "no
    ''' configuration".
    ''' </summary>
    Private mvarCurrentConfig As Integer 'Active pump configuration index
    ''' <summary>
    ''' This count is not tied to the bounds of the configuration arrays by anything declared
    ''' here. It can disagree with UBound unless both are updated together.
    ''' </summary>
    Private mvarNumPumpConfigs As Integer

    ''' <summary>
    ''' Declared without bounds, so each of these arrays is Nothing until a ReDim sizes it.
    ''' Reading an element or UBound before then throws.
    ''' </summary>
    Private mvarPumpConfig() As CPumpConfiguration
    Private mvarConfigRawData() As CRawDataSet
    Private mvarOriginalConfigIndex() As Integer

    Private mvarFluidObj As CFluid       'Pointer to main fluid object
    Private mvarMaterialObj As CPipeMaterial 'Pointer to main pipe material object
    Private mvarInsulationObj As CInsulation 'Pointer to main insulation object
    Private OriginalCustomIndex As Integer 'Index for custom fluid that was active at time of entry to curveform (if active custom fluid was changed for pipe, this is used to determine if custom fluid needs to be changed for curve data)

    '++   'When accessing XYDataForm via menu from CaseDataForm, set this = true to prevent membery error???
    Friend HelpContextID As Integer '++

    ''' <summary>
    ''' Both limits default to zero, so until they are set the graph range is empty (min equals
    ''' max).
    ''' </summary>
    Private mvarMaxGraphX As Single
    Private mvarMinGraphX As Single

    ''' <summary>
    ''' String fields start as Nothing, not an empty string. VB's = comparison treats the two
    ''' alike, but calling a member such as Length on Nothing throws.
    ''' </summary>
    Private mvarPumpName As String
    Private mvarPumpJctIndex As Integer 'the jct index of the pump (Use if all pipes are changing)
    Private FluidIsInI4Format As Boolean 'local loading flag
    Private LoadFlag As Boolean
    Private mvarDontShowGraph As Boolean
    Const NonPumpJctWidth As Integer = 650
    Const SolidWidth As Integer = 650
    'local variables to store column data for raw data in graph arrray
    Private NumDataCols As Integer
    ''' <summary>
    ''' These column arrays are unsized until a ReDim runs, and NumDataCols is kept apart from
    ''' them. Code indexing them should bound its loops by the arrays it reads, or keep the
    ''' count and the ReDim in step.
    ''' </summary>
    Private ColDataType() As colDataTypeEnum
    Private ColEditType() As colEditTypeEnum
    Private ColUnitFamily() As Integer
    Private ColUnits() As String
    Private ColDependantType() As colDependantTypeEnum
    Private ColYRawDataIndex() As Integer
    Private ColPropertyObjIndex() As Integer
    Private ColFastChart() As Boolean
    ''' <summary>
    ''' Each element is a structure, so it starts with default member values once the array is
    ''' sized. No element exists before that.
    ''' </summary>
    Private ColCurveFitConstants() As CurveFitConstStruct
    Const MaxCurveFitConst As Integer = 5
    ''' <summary>
    ''' Counts the charts separately from DataChartDefinition, which stays Nothing until sized.
    ''' </summary>
    Private NumDataCharts As Integer
    Private DataChartDefinition() As DataChartStruct
    Private FirstDataRowOffset As Integer 'corrects row index for zero base array AND first row headings
    Const FirstTabIndexForCharts As Integer = 3 'Tab zero and 1 and 2 are the geom data tab and the two config data tabs
    ''' <summary>
    ''' Enum fields default to the underlying value zero. That value may not be a named member
    ''' of the enum, so a Select Case over these can fall through to Case Else before they are
    ''' assigned.
    ''' </summary>
    Private mvarPumpConfigDataStatus As ConfigStatus
    Private mvarConfigType As pumpconfigtype
    Private mvarFormUsageType As formusageEnum
    ''' <summary>
    ''' Friend, so other forms in the assembly can set it before this form loads. Its default is
    ''' the enum's zero value.
    ''' </summary>
    Friend PumpCompType As pumpcomptypeEnum
    Private FlowType As Integer
    Private PressureType As Integer
    Private PowerType As Integer
    Private UsePressureNotDeltaP As Boolean

    ''' <summary>
    ''' Friend while the raw data set it relates to stays Private. Outside code sees only this
    ''' Integer, not the object.
    ''' </summary>
    Friend LocalSlurryMRawDataUsed As Integer
    Private mvarLocalSlurryMRawData As CRawDataSet
    ''' <summary>
    ''' These Single fields hold about seven significant digits. The unit suffixes in the names
    ''' are the only record here of the units expected, so a value in other units has to be
    ''' converted before it is stored.
    ''' </summary>
    Friend KPowerLaw_lbm_p_sec_ft As Single
    Friend nPowerLaw As Single
    Friend RcBingham_lbm_p_sec_ft As Single
    Friend SyBinghamPsia As Single
    ''' <summary>
    ''' Same Nothing-versus-empty behaviour as the other String fields. Treat an unset unit
    ''' string as Nothing when formatting or concatenating it.
    ''' </summary>
    Friend NSL_ViscUnits_k As String
    Friend NSL_ViscUnits_n As String
    ''' <summary>
    ''' Boolean fields start False, so every flag in this group reads as off until code sets it.
    ''' </summary>
    Private JctIsSpray As Boolean
    Private ButtonFlashCount As Integer
    Private GraphHasBeenCustomizedHere As Boolean
    ''' <summary>
    ''' Both column indexes default to zero, which is also a valid array index. Reading them
    ''' before they are assigned silently points at the first column rather than failing.
    ''' </summary>
    Private FirstEnthalpyCol As Integer 'First column in the raw data array of the Enthalpy isotherms
    Private FirstDensityCol As Integer 'First column in the raw data array of the Density isotherms

    ''' <summary>
    ''' Defaults to the enum's zero value, so before any grid is chosen this reads as whichever
    ''' member, if any, has that value.
    ''' </summary>
    Private CurrentEditGrid As EditGridEnum
End Class
