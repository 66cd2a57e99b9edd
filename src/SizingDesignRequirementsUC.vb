Imports System.ComponentModel
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SizingDesignRequirementsUC
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure the base class still releases the control's window handle and
        ' child controls even if disposing the component container throws.
        Try
            ' Only when disposing is True, never during finalization, because other managed
            ' objects may already be finalized. components stays Nothing if the designer created
            ' no container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these controls. Assigning a new instance moves the
    ''' handlers to it, and assigning Nothing detaches them.
    ''' </summary>
    Friend WithEvents mEditRangeAndConstraint As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mDeleteSet As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mRenameSet As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mSaveSet As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mSaveAllSets As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mLoadSets As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PIC_ObjType As System.Windows.Forms.PictureBox
    Friend WithEvents TAB_Pipes As System.Windows.Forms.TabPage
    Friend WithEvents TAB_Pumps As System.Windows.Forms.TabPage
    Friend WithEvents TAB_ControlValves As System.Windows.Forms.TabPage
    Friend WithEvents TAB_GeneralJunctions As System.Windows.Forms.TabPage
    Friend WithEvents PNL_DefineDR As AFTPanelXpand
    Friend WithEvents PNL_AssignDR As AFTPanelXpand
    Friend WithEvents PNL_DR As System.Windows.Forms.Panel
    Friend WithEvents SPL_DR As System.Windows.Forms.Splitter
    Friend WithEvents FRM_DefineDR_Buttons As AFTPanel
    Friend WithEvents FRM_AssignDR_Buttons As System.Windows.Forms.Panel
    Friend WithEvents PNL_DRAssignControls As System.Windows.Forms.Panel
    Friend WithEvents PNL_DRDefineControls As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents CMB_DesignReqEditor As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' The worker's DoWork runs off the UI thread, so it must not touch these controls directly.
    ''' Its ProgressChanged and RunWorkerCompleted events come back on the thread that started it.
    ''' </summary>
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents CHK_Lock As System.Windows.Forms.CheckBox
    Friend WithEvents PIC_LockMouseIcon As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' A Windows Forms Timer ticks on the UI thread, so its handler can safely update the lock icon
    ''' and tooltip.
    ''' </summary>
    Friend WithEvents TIM_ShowLock As System.Windows.Forms.Timer
    Friend WithEvents TT_DisableInfo As System.Windows.Forms.ToolTip
    Friend WithEvents mColorDRPipes As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mColorPipes As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents LBL_DRInfo As System.Windows.Forms.Label

    Private LoadFlag As Boolean 'This flag is used to determine if objects are being added or a text is being changed.

    'This row and col are used to create the hot cell in the grid. Essentially when a single click occurs on one of these cells, the cell is converted to a dropdown list
    Private FilledRow As Integer 'This row value means when the variable is equal to -1 that the grid view is of a different design requirement.
    'The other values just tell us which buttons to change hot cells to

    Private FilledCol As Integer

    Private PreviousParameterSelection As String

    Private ActiveDesignReqObjType As SizingDesignRequirementsUC.constraintTypeEnum
    Private DR_MouseRow As Integer
    Private DR_MouseCol As Integer
    Private DRA_MouseRow As Integer
    Private DRA_MouseCol As Integer

    Private SectionCheckBoxSetting As C1.Win.C1FlexGrid.Classic.CellCheckedSettings

    Private PreviousRowSelection As Boolean
    Private PreviouslySelectedRow As Integer

    Private previousSplitLoc As Integer

    Private mouseX_Apply As Integer
    Private mouseY_Apply As Integer
    Private mouseX_Req As Integer
    Private mouseY_Req As Integer

End Class
