' Declares the designer-side half of a partial Windows Forms user control: its child controls, the
' per-instance state fields, the constructor and the disposal logic. Controls are held in
' WithEvents fields so handlers can attach to them through Handles clauses. Field initializers
' give each instance its starting values before the constructor body calls InitializeComponent.
#Region "Option Statements and Imports"

Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports System.Drawing
Imports System
Imports System.Collections.Generic
Imports C1.Win.C1FlexGrid

#End Region

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Friend Class SizingCostDatabaseUC
    Inherits System.Windows.Forms.UserControl

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend access lets other code in the same assembly reach these controls directly. WithEvents
    ''' rewires any Handles-bound handlers whenever a field is reassigned.
    ''' </summary>
    Friend WithEvents PNL_SelectType As System.Windows.Forms.Panel
    Friend WithEvents TAB_Pipes As System.Windows.Forms.TabPage
    Friend WithEvents TAB_Pumps As System.Windows.Forms.TabPage
    Friend WithEvents TAB_ControlValves As System.Windows.Forms.TabPage
    Friend WithEvents TAB_GeneralJunctions As System.Windows.Forms.TabPage
    Friend WithEvents PNL_AssignDB As AFTPanelXpand
    Friend WithEvents PNL_DRDefineControls As System.Windows.Forms.Panel
    Friend WithEvents PNL_ModifyDB As AFTPanelXpand
    Friend WithEvents SPL As System.Windows.Forms.Splitter
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents BTN_DurationUnits As System.Windows.Forms.Button
    Friend WithEvents BTN_MultipliersUnits As System.Windows.Forms.Button
    Friend WithEvents FRM_DBModify_Buttons As System.Windows.Forms.Panel
    Friend WithEvents RenveviaPanel1 As AFTPanel
    Friend WithEvents TIM_Flash As System.Windows.Forms.Timer
    Friend WithEvents TT_DiscreteButtons As System.Windows.Forms.ToolTip
    Friend WithEvents CHK_Lock As System.Windows.Forms.CheckBox
    Friend WithEvents PNL_DiscreteInfo As System.Windows.Forms.Panel
    Friend WithEvents LBL_DiscInfo As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TIM_ShowLock As System.Windows.Forms.Timer
    Friend WithEvents PIC_LockMouseIcon As System.Windows.Forms.PictureBox
    Friend WithEvents TT_DisableInfo As System.Windows.Forms.ToolTip
    Friend WithEvents MNU_SizingCDBOptions As System.Windows.Forms.ContextMenuStrip

#Region "Global Variables"
    ' *************************************** Global Variables ***************************************

    Dim mouseCol As Integer = 0
    Dim mouseRow As Integer = 0

    Private selectedTab As dbObjectTypeEnum

    Private MultiplierUnits As String = "Percent"
    ''' <summary>
    ''' Read once per instance, lowercased, from Optimization.CostSettings.SystemLifeUnits when the
    ''' control is constructed. A later change to that setting is not seen here unless the field is
    ''' assigned again.
    ''' </summary>
    Private ServiceDurationUnits As String = Optimization.CostSettings.SystemLifeUnits.ToLower

    Private DBTabDisabled As Boolean = False

    Private CostDBs As New List(Of String)
    Private EnergyDBs As New List(Of String)
    ''' <summary>
    ''' Declared without a size, so both arrays stay Nothing until they are assigned.
    ''' </summary>
    Private ApplyAllMultCheckStates() As CheckEnum
    Private ApplyAllDurCheckStates() As CheckEnum

    ''' <summary>
    ''' All flash flags start False and the tick counter starts at zero.
    ''' </summary>
    Dim FlashCDBs As Boolean = False
    Dim FlashEDBs As Boolean = False
    Dim FlashStateCDB As Boolean = False
    Dim FlashStateEDB As Boolean = False
    Dim FlashTicks As Integer = 0

    Private previousSplitterPosition As Integer

    Friend pnlClickFlag As Boolean = False
    Dim LoadFlag As Boolean = False
    Friend noObjsFlag As Boolean = False
    Friend MinimizeModifyGrid As Boolean = True

    Dim MouseX_Assign As Integer = 0
    Dim MouseY_Assign As Integer = 0
    Dim MouseX_Mod As Integer = 0
    Dim MouseY_Mod As Integer = 0

    ''' <summary>
    ''' New instances start in the continuous cost-table mode.
    ''' </summary>
    Private discreteLevel As dbCostTableMode = dbCostTableMode.dbCostTablesContinuous
    Private OptimizationButtonIcons As New ImageList

    Private MouseRightClick As Boolean = False

    ''' <summary>
    ''' Both lock delay values start equal at 20.
    ''' </summary>
    Private LockShowDelay As Integer = 20
    Private LockDelayMax As Integer = 20

#End Region

    ''' <summary>
    ''' Field initializers above run before InitializeComponent is called here.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block ensures MyBase.Dispose still runs if disposing the component container
        ' throws.
        Try
            ' The container is released only on an explicit Dispose call (disposing True), not on
            ' the finalizer path. The null check covers the case where it was never created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
