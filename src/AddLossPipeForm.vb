' Declares the designer fields of a partial Windows Forms dialog class: a tooltip, an image list
' and seven favorites check boxes, one per fitting category, plus private state for a pipe
' diameter, a cancel flag and a loss data string.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic
Imports System.Drawing
Imports System.Windows.Forms
Imports System
Imports ARROW.Utilities
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports MathClasses
Imports C1.Win.C1FlexGrid.Classic

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class AddLossPipeForm
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents IML_AreaChange As System.Windows.Forms.ImageList
    ''' <summary>
    ''' These are declared WithEvents so that Handles clauses in the class can bind to each check
    ''' box's events.
    ''' </summary>
    Friend WithEvents CHK_ShowFavorites_Bend As System.Windows.Forms.CheckBox
    Friend WithEvents CHK_ShowFavorites_Flange As System.Windows.Forms.CheckBox
    Friend WithEvents CHK_ShowFavorites_Valve As System.Windows.Forms.CheckBox
    Friend WithEvents CHK_ShowFavorites_CheckValve As System.Windows.Forms.CheckBox
    Friend WithEvents CHK_ShowFavorites_Orifice As System.Windows.Forms.CheckBox
    Friend WithEvents CHK_ShowFavorites_Entrance As System.Windows.Forms.CheckBox
    Friend WithEvents CHK_ShowFavorites_Other As System.Windows.Forms.CheckBox
#End Region

    ' The following items are connections to the associated program and original data from the calling module
    Friend PipeDiameter As Single
    ''' <summary>
    ''' The Boolean fields start as False, and the string field stays Nothing until it is assigned.
    ''' </summary>
    Private mvarCancelled As Boolean
    Private mvarLossDataString As String
    Private LoadFlag As Boolean
    Private Const ACStartTag As Integer = -9999


End Class
