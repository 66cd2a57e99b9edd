' Declares the state that a Windows Forms form keeps while it implements the three junction
' interfaces: flags, indexes, saved strings and arrays.
Option Strict Off
Option Explicit On

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class SprayForm
  Inherits System.Windows.Forms.Form
  Implements JUNCTION.iCommonJunctionForm, JUNCTION.iSpecWinCurveData, JUNCTION.iCommonJunctionTransientform

#Region "Windows Form Designer generated code "
'Required by the Windows Form Designer
Private components As System.ComponentModel.IContainer
#End Region

  ''' <summary>
  ''' Boolean fields start as False until code sets them.
  ''' </summary>
  Friend AFTComboBoxesInitialized As Boolean
  Friend AFTListBoxesInitialized As Boolean

  Private NewGridComboIndex As Integer
  Private mvarFormUsage As GlobalMod.specwinUsageEnum
  Friend FormJctObj As CJctCommon
  ''' <summary>
  ''' Declared without bounds, so the array is Nothing until it is sized with ReDim or assigned.
  ''' </summary>
  Private GridWidth() As Single
  Private GridLeft() As Single
  Private LoadFlag As Boolean
  Private CloseFormFlag As Boolean

  Private HighlightOn As Integer
  Private Popup As Integer
  ''' <summary>
  ''' Like the grid arrays, these stay Nothing until they are dimensioned.
  ''' </summary>
  Private RowOnFocus() As Integer
  Private ColOnFocus() As Integer
  Private GridLeftShow As Single
  Private GridClickY As Single
  Private FillGrid As Integer
  Private PreviousType As Integer
  Private OriginalCustomData As String

  Friend Cancelled As Boolean
  Friend JumpToJctIndex As Integer
  Friend JumpToPipeIndex As Integer
  Friend CurrentJctIndex As Integer
  Private FullBuildStringUponFormEntry As String
  Private OutputDependentBuildStringUponEntry As String
  ''' <summary>
  ''' A Public enum field starts at the enum's zero value until it is assigned.
  ''' </summary>
  Public ModelSavedStateAfterClose As GlobalMod.ModelSaveFlagEnum
  Friend TempRawDataObj As CRawDataSet
  Friend TempRawDataOverwrite As Integer
  Friend RawDataFileName As String

  Private RowOnFocusConst As Integer
  Private ColOnFocusConst As Integer

  Private ButtonFlashCount As Integer
  ''' <summary>
  ''' Integer fields start at zero.
  ''' </summary>
  Private NumSaveDAIDs As Integer
  Private SaveDAIDs() As Integer 'used to check when design alerts are changed

End Class
