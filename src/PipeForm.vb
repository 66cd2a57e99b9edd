<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Friend Class PipeForm
#Region "Dim statements"
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The Inherits statement above must stay the first statement in the class body. The #Region
    ''' line before it is a directive, not a statement, so it can stay where it is.
    ''' </summary>
    Dim components As System.ComponentModel.IContainer

    ''' <summary>
    ''' This is declared Public, but the class is Friend, so it can still only be reached from
    ''' inside this assembly.
    ''' </summary>
    Public ToolTip1 As System.Windows.Forms.ToolTip
#End Region

#Region "Windows Form Designer generated code "
    Friend WithEvents CMB_TracingFluxTurns As AFTComboBox
    Friend WithEvents LBL_TracingPower As System.Windows.Forms.Label
    Friend WithEvents LBL_TracingFluxTurns As System.Windows.Forms.Label
    Friend WithEvents OPT_TracingPowerTurns As System.Windows.Forms.RadioButton
    Friend WithEvents OPT_TracingFlux As System.Windows.Forms.RadioButton
#End Region

#Region "Class Level Dimensions"
    Dim mvarFormUsage As specwinUsageEnum   'Indicates if user requested an Edit (i.e., Specify) or View (i.e Review)
    Dim CloseFormFlag As Boolean            'Used to show whether the form was closed and why
    ' Code currently checks if element is highlighted.
    Dim HighlightOn As Boolean              ' Indicates if currently element highlighted - causes or elements to satisfy code looking for single elements.
    Dim DiameterChangeFlag As Boolean
    Dim LoadFlag As Boolean
    Dim FluidChangeFlag As Boolean          ' Changes to this field are handled using defaults vs. expecting to get changed values by default on a text box exit.
    ''' <summary>
    ''' NumSaveDAIDs starts at 0 and SaveDAIDs starts as Nothing until it is dimensioned. Check the
    ''' count before reading the array.
    ''' </summary>
    Dim NumSaveDAIDs As Integer
    Dim SaveDAIDs() As Integer
    ''' <summary>
    ''' RowOnFocusHT and ColOnFocusHT together identify one grid cell, so update them as a pair.
    ''' Both start at 0 until they are assigned.
    ''' </summary>
    Dim RowOnFocusHT As Integer
    Dim ColOnFocusHT As Integer
    ''' <summary>
    ''' CostRowOnFocus and CostColOnFocus identify one cell as a pair. Both start at 0 until they
    ''' are assigned.
    ''' </summary>
    Dim CostRowOnFocus As Integer
    Dim CostColOnFocus As Integer

    ' The following PipeObj reference is OK since each PipeDialogBox has only one FormPipeObj
    Friend FormPipeObj As CPipe       'user-changeable copy of the Pipe Record, when user clicks Cancel button then this record is discarded and the original record is retained.

    ''' <summary>
    ''' This string field starts as Nothing until it is assigned.
    ''' </summary>
    Dim TempLossDataString As String                        ' used to save off code for temp labels used for showing elements in losses.
    Dim TempFluidName As String
    Dim ConstraintNumber As Integer
    Dim ConstraintActive As Boolean
    ''' <summary>
    ''' Cancelled and the index fields below are Friend, so other code in the assembly can read
    ''' them. Until they are assigned, Cancelled is False and the indexes are 0.
    ''' </summary>
    Friend Cancelled As Boolean
    Friend JumpToJctIndex As Integer
    Friend JumpToPipeIndex As Integer
    Friend CurrentPipeIndex As Integer
    ''' <summary>
    ''' Both build-string fields start as Nothing and hold a value only after they are assigned.
    ''' </summary>
    Dim FullBuildStringUponFormEntry As String                'Complete BuildString of Pipe upon entry to form.  Corresponds to the Pipe
    Dim OutputDependentBuildStringUponEntry As String
    ''' <summary>
    ''' This is declared Public, but because the class is Friend it can only be reached from inside
    ''' this assembly.
    ''' </summary>
    Public ModelSavedStateAfterClose As GlobalMod.ModelSaveFlagEnum
    ''' <summary>
    ''' HTEditorRow and HTEditorCol identify one cell as a pair. Both start at 0 until they are
    ''' assigned.
    ''' </summary>
    Dim HTEditorRow As Integer
    Dim HTEditorCol As Integer
    ''' <summary>
    ''' This array is Nothing until it is dimensioned, so it cannot be indexed before that.
    ''' </summary>
    Dim InternalResistanceFlag() As Boolean

    ' User preference constants and variables to save the user's unit setting preferences.
    Private Const UNSPECIFIED As Integer = 0
    ''' <summary>
    ''' These two Private constants are replaced by their values at compile time and are visible
    ''' only inside this class. Their values, 0 and 1, must stay different so they can be compared
    ''' against each other. Visual Basic names are not case-sensitive, so adding another member of
    ''' this class named database in any casing would clash with this constant.
    ''' </summary>
    Private Const Database As Integer = 1
    Dim LocalFluidtype As Integer
    ''' <summary>
    ''' RowOnFocus and ColOnFocus identify one cell as a pair. Both start at 0 until they are
    ''' assigned.
    ''' </summary>
    Dim RowOnFocus As Integer
    Dim ColOnFocus As Integer
    ''' <summary>
    ''' Until assigned, the Integer fields here start at 0 and HoldHTConductivity starts as Nothing.
    ''' </summary>
    Dim LastHTModelType As Integer
    Dim HoldHTConductivity As String
    Dim PreviousInsulationDataSource As Integer
    ''' <summary>
    ''' Both Boolean fields start as False.
    ''' </summary>
    Dim SuppressGeometryChangedEvent As Boolean
    Dim ImportingElevationTable As Boolean
#End Region
End Class
