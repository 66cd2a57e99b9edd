' Declares the event-bound controls, a load flag and an image list for a Windows form laid out on
' tab controls and tab pages, and builds the form in a fixed order. Field initializers run right
' after MyBase.New, then InitializeComponent runs, then CommonControls.InitListControls receives
' the finished form. Dispose releases the designer component container only on an explicit
' dispose, then hands off to the base form. Option Strict Off permits late binding and implicit
' narrowing conversions in this file, while Option Explicit On still requires every variable to be
' declared.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports VB = Microsoft.VisualBasic
Imports System.ComponentModel

Partial Friend Class OutputPreferenceForm
    Inherits System.Windows.Forms.Form


	''' <summary>
	''' Public, so code outside the form can read or change it; its initializer sets it to False on
	''' each new instance before InitializeComponent runs.
	''' </summary>
	Public FormIsLoaded As Boolean = False
    ''' <summary>
    ''' Declared WithEvents so Handles clauses bind to whichever Button is assigned here; assigning
    ''' a different Button moves those handlers to the new control.
    ''' </summary>
    Public WithEvents BTN_MakeSameUnits As System.Windows.Forms.Button
    ''' <summary>
    ''' Created by its field initializer, so each form instance owns its own list and that list
    ''' already exists, empty, when InitializeComponent runs.
    ''' </summary>
    Public OCButtonIcons As New System.Windows.Forms.ImageList
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Runs after InitializeComponent, so the controls it can reach through Me are already
        ' created and assigned to the fields below.
        Call CommonControls.InitListControls(Me)
    End Sub
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Disposing is False when called from the finalizer; the managed components are then
        ' skipped because they may already have been finalized.
        If Disposing Then
            ' components stays Nothing when the designer adds nothing that needs the container, so
            ' this check avoids a NullReferenceException.
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        ' Reached on both paths, so the base Form always gets to release its own resources whether
        ' or not Disposing is True.
        MyBase.Dispose(Disposing)
    End Sub
    Public WithEvents CHK_ShowDescriptions As System.Windows.Forms.CheckBox
    Public WithEvents TBS_OutputType As System.Windows.Forms.TabControl
    Public WithEvents BTN_ClearAllOutputParams As System.Windows.Forms.Button
    Public WithEvents BTN_UsePreferred As System.Windows.Forms.Button
    Public WithEvents VSC_ReorderShowParams As System.Windows.Forms.VScrollBar
    Public WithEvents BTN_RemoveOutputParam As System.Windows.Forms.Button
    Public WithEvents BTN_AddOutputParam As System.Windows.Forms.Button
    Public WithEvents CHK_OutputFilter_Inlet As System.Windows.Forms.CheckBox
    Public WithEvents CHK_OutputFilter_Outlet As System.Windows.Forms.CheckBox
    Public WithEvents CHK_OutputFilter_Average As System.Windows.Forms.CheckBox
    Public WithEvents CHK_OutputFilter_Other As System.Windows.Forms.CheckBox
    Public WithEvents LST_OutputTypeParameters As CodeBase.AFTListBox
    Public WithEvents TAB_OutputTypeParameters_Alphabetical As CodeBase.RENVEVIATabPage
    Public WithEvents TAB_OutputTypeParameters_Categorized As CodeBase.RENVEVIATabPage
    Public WithEvents TAB_OutputTypeParameters As CodeBase.RENVEVIATabControl
    Public WithEvents GRD_OutputTypeParamsShown As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
    Public WithEvents LBL_Reorder_DisplayParameters As System.Windows.Forms.Label
    Public WithEvents LBL_AllOutputTypeParameters As System.Windows.Forms.Label
    Public WithEvents LBL_OutputTypeParamsShown As System.Windows.Forms.Label
    Public WithEvents _FRM_TabFolder_0 As System.Windows.Forms.Panel
    Public WithEvents TAB_DisplayParameters As CodeBase.RENVEVIATabPage
    Public WithEvents TXT_Title As System.Windows.Forms.TextBox
    Public WithEvents TXT_ReferenceInfo As System.Windows.Forms.TextBox
    Public WithEvents LBL_Title As System.Windows.Forms.Label
    Public WithEvents LBL_Documentation As System.Windows.Forms.Label
    Public WithEvents LBL_GeneralOutput As System.Windows.Forms.Label
    Public WithEvents _FRM_TabFolder_1 As System.Windows.Forms.Panel
    Public WithEvents TAB_General As CodeBase.RENVEVIATabPage
    Public WithEvents CHK_LimitMessages As System.Windows.Forms.CheckBox
    Public WithEvents CMB_MaxMessages As CodeBase.AFTComboBox
    Public WithEvents LBL_MaxMessage As System.Windows.Forms.Label
    Public WithEvents FRM_MaxMessage As System.Windows.Forms.GroupBox
    Public WithEvents OPT_MaxMin_Summary As System.Windows.Forms.RadioButton
    Public WithEvents OPT_MaxMin_Detailed As System.Windows.Forms.RadioButton
    Public WithEvents FRM_MaxMinTable As System.Windows.Forms.GroupBox
    Public WithEvents CMB_UnitStyle As CodeBase.AFTComboBox
    Public WithEvents CMB_NumDecPlaces_Items As CodeBase.AFTComboBox
    Public WithEvents CMB_NumDecPlaces_Subtotals As CodeBase.AFTComboBox
    Public WithEvents LBL_NumDecItem As System.Windows.Forms.Label
    Public WithEvents LBL_NumDecSubtotal As System.Windows.Forms.Label
    Public WithEvents FRM_NumDecimal As System.Windows.Forms.GroupBox
    Public WithEvents CHK_ShowSubtotals As System.Windows.Forms.CheckBox
    Public WithEvents CHK_ShowOptOnly As System.Windows.Forms.CheckBox
    Public WithEvents CHK_HighlightOpt As System.Windows.Forms.CheckBox
    Public WithEvents CHK_DontShowOptZero As System.Windows.Forms.CheckBox
    Public WithEvents CHK_GroupPipeCosts As System.Windows.Forms.CheckBox
    Public WithEvents LBL_UnitStyle As System.Windows.Forms.Label
    Public WithEvents FRM_CostReportFormat As System.Windows.Forms.GroupBox
    Public WithEvents CHK_XferVlvState As System.Windows.Forms.CheckBox
    Public WithEvents CHK_SaveModel As System.Windows.Forms.CheckBox
    Public WithEvents CHK_TransferToInitial As System.Windows.Forms.CheckBox
    Public WithEvents CHK_OutputToPrinter As System.Windows.Forms.CheckBox
    Public WithEvents CHK_OutputToFile As System.Windows.Forms.CheckBox
    Public WithEvents FRM_Actions As System.Windows.Forms.GroupBox
    Public WithEvents CHK_WrapHeaders As System.Windows.Forms.CheckBox
    Public WithEvents CMB_Digits As CodeBase.AFTComboBox
    ''' <summary>
    ''' Like every other control field here, these combo boxes are Public and WithEvents, so any
    ''' code holding the form can read or replace them, and replacing one rewires its Handles
    ''' clauses.
    ''' </summary>
    Public WithEvents CMB_Limit As CodeBase.AFTComboBox
#End Region
End Class
