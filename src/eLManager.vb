' Declares the eLManager form's controls (proxy panel and buttons, grid columns, EULA button) and
' its form-level state, and disposes its component container. New only calls InitializeComponent,
' and FormUsage holds the form's mode, starting at Normal.
Imports System.Drawing.Printing
Imports DevExpress.XtraEditors
Imports System.Collections.Generic
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class eLManager
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblTopBorder1 As System.Windows.Forms.Label
    Friend WithEvents lblTopBorder2 As System.Windows.Forms.Label
    Friend WithEvents btnProxyInfo As System.Windows.Forms.Button
    Friend WithEvents pnlProxy As System.Windows.Forms.Panel
    Friend WithEvents btnProxyCancel As System.Windows.Forms.Button
    Friend WithEvents btnProxyOK As System.Windows.Forms.Button
    Friend WithEvents btnProxyClear As System.Windows.Forms.Button
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents clCheck As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents clFeature As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clVersion As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clStatus As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnEULA As System.Windows.Forms.Button

    ' Property to set the form mode 
    Private _FormUsage As FormUsageEnum = FormUsageEnum.Normal
    ''' <summary>
    ''' A plain wrapper over _FormUsage with no validation, so any enum value is accepted and read
    ''' back unchanged.
    ''' </summary>
    Public Property FormUsage() As FormUsageEnum
        Get
            Return _FormUsage
        End Get
        Set(ByVal value As FormUsageEnum)
            _FormUsage = value
        End Set
    End Property

    Private NetworkLicenseCheckedOut As Boolean = False

    Private Logstring As String = ""
    Private gridinit As Boolean


    Private CancelAndExit As Boolean = False

    ''' <summary>
    ''' Created with the form, so Keys is never Nothing and starts empty.
    ''' </summary>
    Dim Keys As New List(Of String)

    ' form references
    Dim frmInfo As Form
    ''' <summary>
    ''' These form references stay Nothing until something assigns them.
    ''' </summary>
    Dim frmRemote As Form
    Dim frmProxy As Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes the base Dispose run even if disposing the components throws.
        Try
            ' Components are released only on an explicit Dispose (disposing True), not from the
            ' finalizer, and only when the container exists.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
