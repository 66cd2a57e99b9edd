Imports DevExpress.XtraNavBar
Imports DevExpress.XtraPrinting

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class SizingMethodAdvancedOptionsUC
    Inherits System.Windows.Forms.UserControl

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents GRP_MethodFilter As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' These two options switch the method filter between the common methods and all of them.
    ''' </summary>
    Friend WithEvents OPT_ShowCommon As System.Windows.Forms.RadioButton
    Friend WithEvents OPT_ShowAll As System.Windows.Forms.RadioButton

    Private LoadFlag As Boolean

    ''' <summary>
    ''' InitializeComponent must run first. Until it returns, every control field above is Nothing,
    ''' so code that reads or sets a control cannot be placed before it.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes sure the base control still releases its handle and child controls
        ' even if disposing the component container throws.
        Try
            ' Only a call with disposing True comes from Dispose rather than from the finalizer,
            ' so only then may other managed objects be touched. components stays Nothing when the
            ' designer created no non-visual components, hence the check.
            If disposing AndAlso components IsNot Nothing Then
                ' Disposing the container releases each component the designer registered in it.
                components.Dispose()
            End If
        Finally
            ' Base disposal runs last so the UserControl is still intact while its components are
            ' being released.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
