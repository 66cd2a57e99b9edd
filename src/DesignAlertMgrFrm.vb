Option Explicit On

Imports System.Windows.Forms
Imports System
Imports System.ComponentModel
Imports C1.Win.C1FlexGrid
Imports EGIS.ShapeFileLib

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class DesignAlertMgrFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' InitializeComponent creates every control field below. Until it runs, those fields are
    ''' Nothing and no Handles-clause event handler is attached.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base form's Dispose run even if disposing the component
        ' container throws, so window handles and child controls are still released.
        Try
            ' When disposing is False, Dispose was reached from the finalizer, and other managed
            ' objects such as the component container must not be touched then.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents LBL_OutputDAName As System.Windows.Forms.Label
    Friend WithEvents BTN_OtherActions As AFTButtonSplit
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator

    ''' <summary>
    ''' This starts at 0 until assigned, the same as an unset Integer.
    ''' </summary>
    Private CurrentDASetIndex As Integer
    Private FormDesignAlertSet As CDesignAlertSet

    Private ObjTypeChangeCancel As Boolean
    Friend HideObjectList As Boolean

    ''' <summary>
    ''' Picks how the count label is worked out when no saved set is selected. Only
    ''' formusageFromOutputWindow is tested; ShowDAFromOutputWindow sets it.
    ''' </summary>
    Private Enum DAFormUsageEnum As Integer
        formusageNormal = 0
        formusageFromOutputWindow = 1
        formusageEditCurrent = 2
        formusageSaveLoad = 3
    End Enum

    Private LoadFlag As Boolean
    Private DirtyFlag As Boolean
    Private ListObjType As COMPDATA.objtypesEnum
    Private SaveDAManager As CDesignAlertManager
    ''' <summary>
    ''' Starts as formusageNormal; ShowDAFromOutputWindow switches it to formusageFromOutputWindow.
    ''' </summary>
    Private FormUsage As DAFormUsageEnum = DAFormUsageEnum.formusageNormal

End Class
