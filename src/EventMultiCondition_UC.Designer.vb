<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EventMultiCondition_UC
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(EventMultiCondition_UC))
        Me.tvw_Events = New DevExpress.XtraTreeList.TreeList()
        Me.clEvent = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.cmbEvent = New DevExpress.XtraEditors.Repository.RepositoryItemComboBox()
        Me.clIndex = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.clIsValid = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.cmbOperator = New DevExpress.XtraEditors.Repository.RepositoryItemComboBox()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Splitter1 = New System.Windows.Forms.Splitter()
        Me.lblHTML = New DevExpress.XtraEditors.LabelControl()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ttc = New DevExpress.Utils.ToolTipController(Me.components)
        CType(Me.tvw_Events, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbEvent, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbOperator, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'tvw_Events
        '
        Me.tvw_Events.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.Simple
        Me.tvw_Events.Columns.AddRange(New DevExpress.XtraTreeList.Columns.TreeListColumn() {Me.clEvent, Me.clIndex, Me.clIsValid})
        Me.tvw_Events.Cursor = System.Windows.Forms.Cursors.Default
        Me.tvw_Events.Dock = System.Windows.Forms.DockStyle.Left
        Me.tvw_Events.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tvw_Events.Location = New System.Drawing.Point(0, 0)
        Me.tvw_Events.LookAndFeel.SkinName = "AFT"
        Me.tvw_Events.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.UltraFlat
        Me.tvw_Events.LookAndFeel.UseDefaultLookAndFeel = False
        Me.tvw_Events.Name = "tvw_Events"
        Me.tvw_Events.BeginUnboundLoad()
        Me.tvw_Events.AppendNode(New Object() {"Multi-Condition Event 1", Nothing, Nothing}, -1)
        Me.tvw_Events.AppendNode(New Object() {"AND", Nothing, Nothing}, 0, 1, 1, -1)
        Me.tvw_Events.AppendNode(New Object() {"S1", Nothing, Nothing}, 1, 8, 8, -1)
        Me.tvw_Events.AppendNode(New Object() {"S2", Nothing, Nothing}, 1, 8, 8, -1)
        Me.tvw_Events.AppendNode(New Object() {"Multi-Condition Event 2", Nothing, Nothing}, -1)
        Me.tvw_Events.AppendNode(New Object() {"NOT", Nothing, Nothing}, 4, 2, 2, 2)
        Me.tvw_Events.AppendNode(New Object() {"S1", Nothing, Nothing}, 5, 8, 8, -1)
        Me.tvw_Events.EndUnboundLoad()
        Me.tvw_Events.OptionsView.AutoWidth = False
        Me.tvw_Events.OptionsView.FocusRectStyle = DevExpress.XtraTreeList.DrawFocusRectStyle.RowFocus
        Me.tvw_Events.OptionsView.ShowIndicator = False
        Me.tvw_Events.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.cmbEvent, Me.cmbOperator})
        Me.tvw_Events.ShowButtonMode = DevExpress.XtraTreeList.ShowButtonModeEnum.ShowOnlyInEditor
        Me.tvw_Events.Size = New System.Drawing.Size(400, 140)
        Me.tvw_Events.TabIndex = 0
        Me.tvw_Events.TreeLevelWidth = 12
        '
        'clEvent
        '
        Me.clEvent.Caption = "Event"
        Me.clEvent.ColumnEdit = Me.cmbEvent
        Me.clEvent.FieldName = "Event"
        Me.clEvent.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.clEvent.MinWidth = 88
        Me.clEvent.Name = "clEvent"
        Me.clEvent.OptionsColumn.AllowMove = False
        Me.clEvent.OptionsColumn.AllowMoveToCustomizationForm = False
        Me.clEvent.OptionsColumn.AllowSort = False
        Me.clEvent.OptionsColumn.ShowInCustomizationForm = False
        Me.clEvent.OptionsColumn.ShowInExpressionEditor = False
        Me.clEvent.ShowButtonMode = DevExpress.XtraTreeList.ShowButtonModeEnum.ShowForFocusedRow
        Me.clEvent.Visible = True
        Me.clEvent.VisibleIndex = 0
        Me.clEvent.Width = 171
        '
        'cmbEvent
        '
        Me.cmbEvent.AutoHeight = False
        Me.cmbEvent.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbEvent.ImmediatePopup = True
        Me.cmbEvent.Items.AddRange(New Object() {"C1", "S1", "S2"})
        Me.cmbEvent.Name = "cmbEvent"
        '
        'clIndex
        '
        Me.clIndex.Caption = "Index"
        Me.clIndex.FieldName = "Index"
        Me.clIndex.Name = "clIndex"
        '
        'clIsValid
        '
        Me.clIsValid.Caption = "IsValid"
        Me.clIsValid.FieldName = "IsValid"
        Me.clIsValid.Name = "clIsValid"
        '
        'cmbOperator
        '
        Me.cmbOperator.AutoHeight = False
        Me.cmbOperator.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbOperator.Items.AddRange(New Object() {"AND", "NOT", "OR"})
        Me.cmbOperator.Name = "cmbOperator"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "equal.png")
        Me.ImageList1.Images.SetKeyName(1, "aft16_warning_YellowCircle.png")
        Me.ImageList1.Images.SetKeyName(2, "if_flag_1055060.png")
        Me.ImageList1.Images.SetKeyName(3, "aft16_MultiConditionEventIncomplete.png")
        Me.ImageList1.Images.SetKeyName(4, "aft16_Flag-Blue.png")
        Me.ImageList1.Images.SetKeyName(5, "aft16_Flag-BlueIncomplete.png")
        '
        'Splitter1
        '
        Me.Splitter1.Location = New System.Drawing.Point(400, 0)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(3, 140)
        Me.Splitter1.TabIndex = 2
        Me.Splitter1.TabStop = False
        '
        'lblHTML
        '
        Me.lblHTML.AllowHtmlString = True
        Me.lblHTML.AllowHtmlTextInToolTip = DevExpress.Utils.DefaultBoolean.[True]
        Me.lblHTML.Appearance.Options.UseTextOptions = True
        Me.lblHTML.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
        Me.lblHTML.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.lblHTML.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.lblHTML.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblHTML.Location = New System.Drawing.Point(0, 0)
        Me.lblHTML.Name = "lblHTML"
        Me.lblHTML.Padding = New System.Windows.Forms.Padding(4)
        Me.lblHTML.Size = New System.Drawing.Size(417, 8)
        Me.lblHTML.TabIndex = 4
        '
        'Panel1
        '
        Me.Panel1.AutoScroll = True
        Me.Panel1.BackColor = System.Drawing.SystemColors.Window
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.lblHTML)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(403, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(419, 140)
        Me.Panel1.TabIndex = 5
        '
        'ttc
        '
        Me.ttc.AllowHtmlText = True
        Me.ttc.Appearance.BackColor = System.Drawing.SystemColors.Info
        Me.ttc.Appearance.ForeColor = System.Drawing.SystemColors.InfoText
        Me.ttc.Appearance.Options.UseBackColor = True
        Me.ttc.Appearance.Options.UseForeColor = True
        Me.ttc.CloseOnClick = DevExpress.Utils.DefaultBoolean.[True]
        '
        'EventMultiCondition_UC
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.tvw_Events)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "EventMultiCondition_UC"
        Me.Size = New System.Drawing.Size(822, 140)
        CType(Me.tvw_Events, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbEvent, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbOperator, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tvw_Events As DevExpress.XtraTreeList.TreeList
    Friend WithEvents clEvent As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents cmbEvent As DevExpress.XtraEditors.Repository.RepositoryItemComboBox
    Friend WithEvents cmbOperator As DevExpress.XtraEditors.Repository.RepositoryItemComboBox
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents clIndex As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents lblHTML As DevExpress.XtraEditors.LabelControl
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ttc As DevExpress.Utils.ToolTipController
    Friend WithEvents clIsValid As DevExpress.XtraTreeList.Columns.TreeListColumn
End Class
