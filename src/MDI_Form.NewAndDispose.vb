' Holds the MDI form's construction and disposal, along with fields shared by its other partial
' files. The constructor builds the designer controls through InitializeComponent, and Dispose
' releases the designer's component container before the base form cleans up.
Imports DevExpress.XtraBars.Docking2010.Views.WindowsUI
Imports DevExpress.Utils.Animation
Imports System.Drawing.Printing
Imports System.Windows
Imports DevExpress.XtraBars.ToolbarForm
Imports DevExpress.XtraBars.Docking2010.Customization
Imports DevExpress.XtraBars.Docking2010.Views
Imports DevExpress.XtraBars.Docking
Imports ArrowDLL.Arrow.FieldValue
Imports System.EventArgs
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports ArrowDLL.Arrow
Imports DevExpress.LookAndFeel
Imports System.Diagnostics
Imports Microsoft.Win32
Imports System.Runtime.Serialization.Formatters.Binary
Imports DevExpress.Spreadsheet.Export.Xlsx
Imports DevExpress.XtraEditors
Imports DevExpress.XtraSpreadsheet
Imports CodeBase.MapForm
Imports DevExpress.Spreadsheet
Imports MatLib
Imports System.ServiceModel.Description
Imports DevExpress.Office
Imports C1.Win.FlexButton
Imports Northwoods.Go
Imports C1.Win.C1FlexGrid
Imports System.Math
Imports Microsoft.VisualBasic
Imports DevExpress.XtraCharts
Imports DevExpress.XtraCharts.Wizard
Imports DevExpress.XtraPrinting
Imports System.Collections.Generic
Imports Northwoods.Go.Layout
Imports DevExpress.XtraNavBar
Imports System.Windows.Forms
Imports System.Text.RegularExpressions.Regex
Imports EGIS.ShapeFileLib
Imports DevExpress.XtraTreeList.Nodes
Imports DevExpress.XtraRichEdit.API.Native
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTab
Imports DevExpress.XtraTab.ViewInfo

Partial Class MDI_Form
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Disposing is True only when called through an explicit Dispose, so the managed
        ' components are released only then and never during finalization.
        If Disposing Then
            ' The components container may never have been created, so it is checked before
            ' disposing to avoid a null reference.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base form's cleanup runs on both paths, whether or not Disposing is True.
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer

    Private mvarCheckList(8) As Boolean 'FOR SEARCH CRITERIA

    Friend IML_Equations As New List(Of Image)
    Friend tabbackcolor As System.Drawing.Color = Color.WhiteSmoke
    Friend SplitterColor As System.Drawing.Color = Color.WhiteSmoke
    Friend ts_LIST As New List(Of ToolStripItem)
    ''' <summary>
    ''' Starts False, so the form does not treat itself as exiting until some code sets this.
    ''' </summary>
    Friend ApplicationExiting As Boolean = False
    Private LastCaption As String = ""
    Private AlertText As String = ""

    Private InitialLoaded As Boolean = False
    ''' <summary>
    ''' The menu language starts as English.
    ''' </summary>
    Private MenuLanguageLoaded As GlobalMod.languageNames = GlobalMod.languageNames.English

    ''' <summary>
    ''' A SortedList keeps its entries ordered by the integer key, so enumeration visits keys in
    ''' ascending order; adding a key that already exists throws.
    ''' </summary>
    Friend Zoomvalues As New SortedList(Of Integer, Integer)

    Private SearchUC As New SearchUserControl

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
