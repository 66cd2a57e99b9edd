' Holds shared state for a graph data form: the processor, starting point and tooltip fields used
' for graph generation, the transient scenario lists, and WithEvents references to controls on the
' pump-versus-system, system curve, transient pipe and transient junction tabs. The constructor
' builds the designer controls and then passes the form to CommonControls.InitListControls.
' Dispose releases the component container only on an explicit dispose and always hands off to the
' base Form. The WithEvents fields let Handles clauses bind event handlers to these controls.
Imports System.Collections.Generic
Imports DevExpress.Data.Utils.ServiceModel
Imports Northwoods.Go
Imports System.ComponentModel
Imports DevExpress.XtraTab
Imports DevExpress.XtraCharts
Imports C1.Win.C1FlexGrid
Imports DevExpress.XtraEditors


Partial Friend Class GraphDataForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Created along with the form, so it exists before any graph is generated; Friend lets other
    ''' code in the assembly call it directly.
    ''' </summary>
    Friend AORPORProc As New Graph.AORPORProcessor
    Friend skipdata As Integer = 1 'Which is is the starting point for graph generation
    Private tip As New AFTTooltipHTML2
    Private lasttip As String = ""


    'Generate customized tool tips for datapoints on the graph        
    Dim tt As New System.Windows.Forms.ToolTip
    Dim currentToolTipText As String = ""

#Region "SURGE TANK and TOWER"

#Region "Setup"

    'This information can only be filled once the transient model has been created;
    Friend ScenarioIDXsExisting As New List(Of Integer)              'this list contains the existing scenario indeces of the transient model
    ''' <summary>
    ''' Each tab has its own list under its formusageEnum key, and a key exists only once a list has
    ''' been added for it, so reading a missing tab throws KeyNotFoundException unless ContainsKey
    ''' or TryGetValue is checked first.
    ''' </summary>
    Friend ScenarioIDXsSelected As New Dictionary(Of formusageEnum, List(Of Integer)) 'this list contains the selected scenario indeces of the transient model per tab
    Friend SlurryUnavailableMsg As String = ""

#End Region


#End Region

#Region "TRANSIENTS"
    'flag that indicates the transient model has been solved at least once in Arrow
    Friend TransientDataExists As Boolean = False

#End Region

    Public Sub New()
        InitializeComponent()
        ' Runs after InitializeComponent so the form's controls already exist when the form is
        ' handed to the shared list setup.
        CommonControls.InitListControls(Me)
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Disposing is True on an explicit Dispose call and False from the finalizer, where
        ' managed objects such as the component container must not be touched.
        If Disposing Then
            If Not bc Then
                bc = True
            End If
            ' Guards against a Nothing container, which would otherwise throw
            ' NullReferenceException during disposal.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' Called on both paths so the base Form still releases its handle and child controls when
        ' Disposing is False.
        MyBase.Dispose(Disposing)
    End Sub

    ''' <summary>
    ''' WithEvents lets event handlers attach through Handles clauses; reassigning one of these
    ''' fields moves those handlers to the new control.
    ''' </summary>
    Public WithEvents chk_PvSShowCompositePumpCurves As System.Windows.Forms.CheckBox
    Public WithEvents btn_PvSCurveGenerationHelp As System.Windows.Forms.Button
    Public WithEvents chk_PvSShowIndividualPumpCurves As System.Windows.Forms.CheckBox
    Public WithEvents opt_PvSFlowRangeAutomatic As System.Windows.Forms.RadioButton
    Public WithEvents opt_PvSFlowRangeUser As System.Windows.Forms.RadioButton
    Public WithEvents lbl_PvSFlowStartUnits As System.Windows.Forms.Label
    Public WithEvents pnl_PvSFlowRange As System.Windows.Forms.Panel
    Public WithEvents chk_PvSValveStateChanges As System.Windows.Forms.CheckBox
    Public WithEvents btn_PvSSelectAllControlValves As System.Windows.Forms.Button
    Public WithEvents btn_PvSSelectNoneControlValves As System.Windows.Forms.Button
    ''' <summary>
    ''' These lists and combos use the CodeBase control types rather than the standard WinForms
    ''' ones, so code reading them must use the CodeBase members.
    ''' </summary>
    Public WithEvents chklst_PvSMultiplePumps As CodeBase.AFTCheckedListBox
    Public WithEvents cmb_PvSDataPoints As CodeBase.AFTComboBox
    Public WithEvents chklst_PvSControlValves As CodeBase.AFTCheckedListBox
    Public WithEvents btn_PvSSelectAllPumps As System.Windows.Forms.Button
    Public WithEvents btn_PvSSelectNonePumps As System.Windows.Forms.Button
    Public WithEvents lst_PvSSinglePumps As CodeBase.AFTListBox
    Public WithEvents lbl_PvSDataPoints As System.Windows.Forms.Label
    ''' <summary>
    ''' The tab pages are DevExpress XtraTabPage objects, so they belong to an XtraTabControl and
    ''' not to a WinForms TabControl.
    ''' </summary>
    Public WithEvents tab_PvS As DevExpress.XtraTab.XtraTabPage
    Public WithEvents tab_SystemCurve As DevExpress.XtraTab.XtraTabPage
    Public WithEvents cmb_TransientPipeYUnits As CodeBase.AFTComboBox
    Public WithEvents cmb_TransientPipeXUnits As CodeBase.AFTComboBox
    Public WithEvents lst_TransientPipeSections As CodeBase.AFTListBox
    Public WithEvents btn_TransientPipeSelectAddPipe As System.Windows.Forms.Button
    Public WithEvents btn_TransientPipeSelectRemovePipe As System.Windows.Forms.Button
    Public WithEvents btn_TransientPipeSelectClearPipes As System.Windows.Forms.Button
    Public WithEvents TVW_TransientPipeSelect As System.Windows.Forms.TreeView
    Public WithEvents lbl_TransientPipePipe As System.Windows.Forms.Label
    Public WithEvents lbl_TransientPipeSection As System.Windows.Forms.Label
    Public WithEvents lbl_TransientPipeSectionHeader As System.Windows.Forms.Label
    Public WithEvents opt_TransientPipeStartStoptimeAllTimes As System.Windows.Forms.RadioButton
    Public WithEvents opt_TransientPipeStartStoptimeUserSpecified As System.Windows.Forms.RadioButton
    Public WithEvents txt_TransientPipeStartTime As System.Windows.Forms.TextBox
    Public WithEvents txt_TransientPipeStoptime As System.Windows.Forms.TextBox
    Public WithEvents lbl_TransientPipeTimes As System.Windows.Forms.Label
    Public WithEvents pnl_TransientPipeTimeFrame As System.Windows.Forms.Panel
    Public WithEvents lbl_TransientPipeParameterY2 As System.Windows.Forms.Label
    Public WithEvents lbl_TransientPipeXUnits As System.Windows.Forms.Label
    Public WithEvents tab_TransientPipe As DevExpress.XtraTab.XtraTabPage
    Public WithEvents opt_TransientJunctionsTimeUserSpecified As System.Windows.Forms.RadioButton
    Public WithEvents opt_TransientJunctionsTimeAllTimes As System.Windows.Forms.RadioButton
    Public WithEvents txt_TransientJunctionsStoptime As System.Windows.Forms.TextBox
    Public WithEvents txt_TransientJunctionsStartTime As System.Windows.Forms.TextBox
    Public WithEvents pnl_TransientJunctionsTimeFrame As System.Windows.Forms.Panel
    Public WithEvents btn_TransientJunctionsRemoveJunction As System.Windows.Forms.Button

End Class
