<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AncestralData
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
        Me.BTN_Compare = New System.Windows.Forms.Button()
        Me.BTN_ReturnToSelect = New System.Windows.Forms.Button()
        Me.BTN_Close = New System.Windows.Forms.Button()
        Me.BTN_ShowColors = New System.Windows.Forms.Button()
        Me.BTN_UnshowColors = New System.Windows.Forms.Button()
        Me.TOG_ShowCongruent = New DevExpress.XtraEditors.ToggleSwitch()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PNL_ShowDiff = New System.Windows.Forms.Panel()
        Me.LBL_Hide_Params = New System.Windows.Forms.Label()
        Me.LBL_Show_Params = New System.Windows.Forms.Label()
        Me.PNL_ShowWhenNoDiff = New System.Windows.Forms.Panel()
        Me.LBL_Show_Differences = New System.Windows.Forms.Label()
        Me.LBL_Hide_Differences = New System.Windows.Forms.Label()
        Me.TOG_ShowNoDiffRows = New DevExpress.XtraEditors.ToggleSwitch()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.BTN_FitToScreen = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TOG_ShowColors = New DevExpress.XtraEditors.ToggleSwitch()
        Me.BTN_Help = New System.Windows.Forms.Button()
        Me.BTN_CopyGrid = New System.Windows.Forms.Button()
        Me.PNL_ShowColors = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.PNL_Key = New System.Windows.Forms.Panel()
        Me.LBL_ParamIncongruent = New System.Windows.Forms.Label()
        Me.LBL_ItemIncongruent = New System.Windows.Forms.Label()
        Me.LBL_ParamCongruent = New System.Windows.Forms.Label()
        Me.LBL_ItemCongruent = New System.Windows.Forms.Label()
        Me.AncestralDataView = New CodeBase.AncestralDataView_UC()
        Me.AncestralDataSelect = New CodeBase.AncestralDataSelect_UC()
        CType(Me.TOG_ShowCongruent.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PNL_ShowDiff.SuspendLayout()
        Me.PNL_ShowWhenNoDiff.SuspendLayout()
        CType(Me.TOG_ShowNoDiffRows.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TOG_ShowColors.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PNL_ShowColors.SuspendLayout()
        Me.PNL_Key.SuspendLayout()
        Me.SuspendLayout()
        '
        'BTN_Compare
        '
        Me.BTN_Compare.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_Compare.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.BTN_Compare.Image = My.Resources.Resources.renvevia_16x16_Compare
        Me.BTN_Compare.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_Compare.Location = New System.Drawing.Point(785, 560)
        Me.BTN_Compare.Name = "BTN_Compare"
        Me.BTN_Compare.Size = New System.Drawing.Size(126, 27)
        Me.BTN_Compare.TabIndex = 1
        Me.BTN_Compare.Text = "     Show Comparison"
        Me.ToolTip1.SetToolTip(Me.BTN_Compare, "Generate a scenario comparison using the selections above.")
        Me.BTN_Compare.UseVisualStyleBackColor = False
        '
        'BTN_ReturnToSelect
        '
        Me.BTN_ReturnToSelect.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_ReturnToSelect.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.BTN_ReturnToSelect.Image = My.Resources.Resources.renvevia_16x16_CompareEdit
        Me.BTN_ReturnToSelect.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_ReturnToSelect.Location = New System.Drawing.Point(790, 560)
        Me.BTN_ReturnToSelect.Name = "BTN_ReturnToSelect"
        Me.BTN_ReturnToSelect.Size = New System.Drawing.Size(123, 27)
        Me.BTN_ReturnToSelect.TabIndex = 3
        Me.BTN_ReturnToSelect.Text = "     Modify Comparison"
        Me.ToolTip1.SetToolTip(Me.BTN_ReturnToSelect, "Return to the selection window to modify comparison configuration.")
        Me.BTN_ReturnToSelect.UseVisualStyleBackColor = False
        Me.BTN_ReturnToSelect.Visible = False
        '
        'BTN_Close
        '
        Me.BTN_Close.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_Close.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.BTN_Close.Image = My.Resources.Resources.aft16_close
        Me.BTN_Close.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_Close.Location = New System.Drawing.Point(919, 560)
        Me.BTN_Close.Name = "BTN_Close"
        Me.BTN_Close.Size = New System.Drawing.Size(75, 27)
        Me.BTN_Close.TabIndex = 4
        Me.BTN_Close.Text = "     Close"
        Me.ToolTip1.SetToolTip(Me.BTN_Close, "This will close the scenario comparison tool.")
        Me.BTN_Close.UseVisualStyleBackColor = False
        '
        'BTN_ShowColors
        '
        Me.BTN_ShowColors.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BTN_ShowColors.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.BTN_ShowColors.Image = My.Resources.Resources.aft16_Color_Mode_Spot_Color
        Me.BTN_ShowColors.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_ShowColors.Location = New System.Drawing.Point(487, 460)
        Me.BTN_ShowColors.Name = "BTN_ShowColors"
        Me.BTN_ShowColors.Size = New System.Drawing.Size(99, 27)
        Me.BTN_ShowColors.TabIndex = 5
        Me.BTN_ShowColors.Text = "     Show Colors"
        Me.ToolTip1.SetToolTip(Me.BTN_ShowColors, "Show a different cell color for each unique value across rows." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        Me.BTN_ShowColors.UseVisualStyleBackColor = False
        Me.BTN_ShowColors.Visible = False
        '
        'BTN_UnshowColors
        '
        Me.BTN_UnshowColors.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BTN_UnshowColors.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.BTN_UnshowColors.Image = My.Resources.Resources.aft16_Data_Bar_Grid
        Me.BTN_UnshowColors.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_UnshowColors.Location = New System.Drawing.Point(487, 493)
        Me.BTN_UnshowColors.Name = "BTN_UnshowColors"
        Me.BTN_UnshowColors.Size = New System.Drawing.Size(99, 27)
        Me.BTN_UnshowColors.TabIndex = 6
        Me.BTN_UnshowColors.Text = "    Hide Colors"
        Me.ToolTip1.SetToolTip(Me.BTN_UnshowColors, "Hide the difference colors.")
        Me.BTN_UnshowColors.UseVisualStyleBackColor = False
        Me.BTN_UnshowColors.Visible = False
        '
        'TOG_ShowCongruent
        '
        Me.TOG_ShowCongruent.Location = New System.Drawing.Point(15, 18)
        Me.TOG_ShowCongruent.Name = "TOG_ShowCongruent"
        Me.TOG_ShowCongruent.Properties.Appearance.BackColor = System.Drawing.SystemColors.Control
        Me.TOG_ShowCongruent.Properties.Appearance.BackColor2 = System.Drawing.SystemColors.Control
        Me.TOG_ShowCongruent.Properties.Appearance.ForeColor = System.Drawing.Color.Black
        Me.TOG_ShowCongruent.Properties.Appearance.Options.UseBackColor = True
        Me.TOG_ShowCongruent.Properties.Appearance.Options.UseForeColor = True
        Me.TOG_ShowCongruent.Properties.GlyphAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.TOG_ShowCongruent.Properties.LookAndFeel.SkinMaskColor = System.Drawing.SystemColors.ControlLight
        Me.TOG_ShowCongruent.Properties.LookAndFeel.SkinMaskColor2 = System.Drawing.Color.Black
        Me.TOG_ShowCongruent.Properties.LookAndFeel.SkinName = "The Bezier"
        Me.TOG_ShowCongruent.Properties.LookAndFeel.UseDefaultLookAndFeel = False
        Me.TOG_ShowCongruent.Properties.OffText = "Hide"
        Me.TOG_ShowCongruent.Properties.OnText = "Show"
        Me.TOG_ShowCongruent.Size = New System.Drawing.Size(115, 19)
        Me.TOG_ShowCongruent.TabIndex = 20
        Me.ToolTip1.SetToolTip(Me.TOG_ShowCongruent, "Controls whether congruent parameters are shown")
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(21, 3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(112, 13)
        Me.Label1.TabIndex = 21
        Me.Label1.Text = "Congruent Parameters"
        '
        'PNL_ShowDiff
        '
        Me.PNL_ShowDiff.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PNL_ShowDiff.Controls.Add(Me.LBL_Hide_Params)
        Me.PNL_ShowDiff.Controls.Add(Me.LBL_Show_Params)
        Me.PNL_ShowDiff.Controls.Add(Me.TOG_ShowCongruent)
        Me.PNL_ShowDiff.Controls.Add(Me.Label1)
        Me.PNL_ShowDiff.Location = New System.Drawing.Point(742, 376)
        Me.PNL_ShowDiff.Name = "PNL_ShowDiff"
        Me.PNL_ShowDiff.Size = New System.Drawing.Size(150, 41)
        Me.PNL_ShowDiff.TabIndex = 22
        Me.PNL_ShowDiff.Visible = False
        '
        'LBL_Hide_Params
        '
        Me.LBL_Hide_Params.AutoSize = True
        Me.LBL_Hide_Params.Location = New System.Drawing.Point(15, 21)
        Me.LBL_Hide_Params.Name = "LBL_Hide_Params"
        Me.LBL_Hide_Params.Size = New System.Drawing.Size(29, 13)
        Me.LBL_Hide_Params.TabIndex = 26
        Me.LBL_Hide_Params.Text = "Hide"
        '
        'LBL_Show_Params
        '
        Me.LBL_Show_Params.AutoSize = True
        Me.LBL_Show_Params.Location = New System.Drawing.Point(101, 21)
        Me.LBL_Show_Params.Name = "LBL_Show_Params"
        Me.LBL_Show_Params.Size = New System.Drawing.Size(34, 13)
        Me.LBL_Show_Params.TabIndex = 27
        Me.LBL_Show_Params.Text = "Show"
        '
        'PNL_ShowWhenNoDiff
        '
        Me.PNL_ShowWhenNoDiff.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PNL_ShowWhenNoDiff.Controls.Add(Me.LBL_Show_Differences)
        Me.PNL_ShowWhenNoDiff.Controls.Add(Me.LBL_Hide_Differences)
        Me.PNL_ShowWhenNoDiff.Controls.Add(Me.TOG_ShowNoDiffRows)
        Me.PNL_ShowWhenNoDiff.Controls.Add(Me.Label2)
        Me.PNL_ShowWhenNoDiff.Location = New System.Drawing.Point(742, 423)
        Me.PNL_ShowWhenNoDiff.Name = "PNL_ShowWhenNoDiff"
        Me.PNL_ShowWhenNoDiff.Size = New System.Drawing.Size(167, 41)
        Me.PNL_ShowWhenNoDiff.TabIndex = 23
        Me.PNL_ShowWhenNoDiff.Visible = False
        '
        'LBL_Show_Differences
        '
        Me.LBL_Show_Differences.AutoSize = True
        Me.LBL_Show_Differences.Location = New System.Drawing.Point(112, 21)
        Me.LBL_Show_Differences.Name = "LBL_Show_Differences"
        Me.LBL_Show_Differences.Size = New System.Drawing.Size(34, 13)
        Me.LBL_Show_Differences.TabIndex = 28
        Me.LBL_Show_Differences.Text = "Show"
        '
        'LBL_Hide_Differences
        '
        Me.LBL_Hide_Differences.AutoSize = True
        Me.LBL_Hide_Differences.Location = New System.Drawing.Point(28, 21)
        Me.LBL_Hide_Differences.Name = "LBL_Hide_Differences"
        Me.LBL_Hide_Differences.Size = New System.Drawing.Size(29, 13)
        Me.LBL_Hide_Differences.TabIndex = 29
        Me.LBL_Hide_Differences.Text = "Hide"
        '
        'TOG_ShowNoDiffRows
        '
        Me.TOG_ShowNoDiffRows.EditValue = True
        Me.TOG_ShowNoDiffRows.Location = New System.Drawing.Point(26, 18)
        Me.TOG_ShowNoDiffRows.Name = "TOG_ShowNoDiffRows"
        Me.TOG_ShowNoDiffRows.Properties.Appearance.BackColor = System.Drawing.SystemColors.Control
        Me.TOG_ShowNoDiffRows.Properties.Appearance.BackColor2 = System.Drawing.SystemColors.Control
        Me.TOG_ShowNoDiffRows.Properties.Appearance.ForeColor = System.Drawing.Color.Black
        Me.TOG_ShowNoDiffRows.Properties.Appearance.Options.UseBackColor = True
        Me.TOG_ShowNoDiffRows.Properties.Appearance.Options.UseForeColor = True
        Me.TOG_ShowNoDiffRows.Properties.GlyphAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.TOG_ShowNoDiffRows.Properties.LookAndFeel.SkinMaskColor = System.Drawing.SystemColors.ControlLight
        Me.TOG_ShowNoDiffRows.Properties.LookAndFeel.SkinMaskColor2 = System.Drawing.Color.Black
        Me.TOG_ShowNoDiffRows.Properties.LookAndFeel.SkinName = "The Bezier"
        Me.TOG_ShowNoDiffRows.Properties.LookAndFeel.UseDefaultLookAndFeel = False
        Me.TOG_ShowNoDiffRows.Properties.OffText = "Show"
        Me.TOG_ShowNoDiffRows.Properties.OnText = "Hide"
        Me.TOG_ShowNoDiffRows.Size = New System.Drawing.Size(115, 19)
        Me.TOG_ShowNoDiffRows.TabIndex = 20
        Me.ToolTip1.SetToolTip(Me.TOG_ShowNoDiffRows, "Controls whether 'No Difference' rows are shown" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(31, 2)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(110, 13)
        Me.Label2.TabIndex = 21
        Me.Label2.Text = "'No Differences' Items"
        '
        'BTN_FitToScreen
        '
        Me.BTN_FitToScreen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_FitToScreen.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.BTN_FitToScreen.Image = My.Resources.Resources.aft16_computer
        Me.BTN_FitToScreen.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_FitToScreen.Location = New System.Drawing.Point(532, 560)
        Me.BTN_FitToScreen.Name = "BTN_FitToScreen"
        Me.BTN_FitToScreen.Size = New System.Drawing.Size(97, 27)
        Me.BTN_FitToScreen.TabIndex = 24
        Me.BTN_FitToScreen.Text = "     Fit to Screen"
        Me.ToolTip1.SetToolTip(Me.BTN_FitToScreen, "Size the comparison grid to fit the primary screen.")
        Me.BTN_FitToScreen.UseVisualStyleBackColor = False
        Me.BTN_FitToScreen.Visible = False
        '
        'TOG_ShowColors
        '
        Me.TOG_ShowColors.Location = New System.Drawing.Point(20, 18)
        Me.TOG_ShowColors.Name = "TOG_ShowColors"
        Me.TOG_ShowColors.Properties.Appearance.BackColor = System.Drawing.SystemColors.Control
        Me.TOG_ShowColors.Properties.Appearance.BackColor2 = System.Drawing.SystemColors.Control
        Me.TOG_ShowColors.Properties.Appearance.ForeColor = System.Drawing.Color.Black
        Me.TOG_ShowColors.Properties.Appearance.Options.UseBackColor = True
        Me.TOG_ShowColors.Properties.Appearance.Options.UseForeColor = True
        Me.TOG_ShowColors.Properties.GlyphAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.TOG_ShowColors.Properties.LookAndFeel.SkinMaskColor = System.Drawing.SystemColors.ControlLight
        Me.TOG_ShowColors.Properties.LookAndFeel.SkinMaskColor2 = System.Drawing.Color.Black
        Me.TOG_ShowColors.Properties.LookAndFeel.SkinName = "The Bezier"
        Me.TOG_ShowColors.Properties.LookAndFeel.UseDefaultLookAndFeel = False
        Me.TOG_ShowColors.Properties.OffText = "No"
        Me.TOG_ShowColors.Properties.OnText = "Yes"
        Me.TOG_ShowColors.Size = New System.Drawing.Size(101, 19)
        Me.TOG_ShowColors.TabIndex = 20
        Me.ToolTip1.SetToolTip(Me.TOG_ShowColors, "When on, show a different cell color for each unique value across rows. If the val" &
        "ue is the same as the current scenario, the cell color will be white.")
        '
        'BTN_Help
        '
        Me.BTN_Help.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_Help.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.BTN_Help.Image = My.Resources.Resources.aft16_Help
        Me.BTN_Help.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_Help.Location = New System.Drawing.Point(707, 560)
        Me.BTN_Help.Name = "BTN_Help"
        Me.BTN_Help.Size = New System.Drawing.Size(72, 27)
        Me.BTN_Help.TabIndex = 30
        Me.BTN_Help.Text = "     Help"
        Me.ToolTip1.SetToolTip(Me.BTN_Help, "Size the comparison grid to fit the primary screen.")
        Me.BTN_Help.UseVisualStyleBackColor = False
        '
        'BTN_CopyGrid
        '
        Me.BTN_CopyGrid.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_CopyGrid.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.BTN_CopyGrid.Image = My.Resources.Resources.aft16_Copy
        Me.BTN_CopyGrid.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_CopyGrid.Location = New System.Drawing.Point(635, 560)
        Me.BTN_CopyGrid.Name = "BTN_CopyGrid"
        Me.BTN_CopyGrid.Size = New System.Drawing.Size(66, 27)
        Me.BTN_CopyGrid.TabIndex = 25
        Me.BTN_CopyGrid.Text = "     Copy"
        Me.BTN_CopyGrid.UseVisualStyleBackColor = False
        Me.BTN_CopyGrid.Visible = False
        '
        'PNL_ShowColors
        '
        Me.PNL_ShowColors.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PNL_ShowColors.Controls.Add(Me.Label5)
        Me.PNL_ShowColors.Controls.Add(Me.Label4)
        Me.PNL_ShowColors.Controls.Add(Me.TOG_ShowColors)
        Me.PNL_ShowColors.Controls.Add(Me.Label3)
        Me.PNL_ShowColors.Location = New System.Drawing.Point(1, 553)
        Me.PNL_ShowColors.Name = "PNL_ShowColors"
        Me.PNL_ShowColors.Size = New System.Drawing.Size(141, 41)
        Me.PNL_ShowColors.TabIndex = 24
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(99, 21)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(25, 13)
        Me.Label5.TabIndex = 28
        Me.Label5.Text = "Yes"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(19, 21)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(21, 13)
        Me.Label4.TabIndex = 27
        Me.Label4.Text = "No"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(11, 3)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(120, 13)
        Me.Label3.TabIndex = 21
        Me.Label3.Text = "Highlight Unique Values"
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.SystemColors.Control
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label7.Location = New System.Drawing.Point(0, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(169, 15)
        Me.Label7.TabIndex = 27
        Me.Label7.Text = "Item"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label6.Location = New System.Drawing.Point(169, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(169, 15)
        Me.Label6.TabIndex = 28
        Me.Label6.Text = "Parameter"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'PNL_Key
        '
        Me.PNL_Key.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PNL_Key.Controls.Add(Me.LBL_ParamIncongruent)
        Me.PNL_Key.Controls.Add(Me.LBL_ItemIncongruent)
        Me.PNL_Key.Controls.Add(Me.LBL_ParamCongruent)
        Me.PNL_Key.Controls.Add(Me.LBL_ItemCongruent)
        Me.PNL_Key.Controls.Add(Me.Label7)
        Me.PNL_Key.Controls.Add(Me.Label6)
        Me.PNL_Key.Location = New System.Drawing.Point(6, 551)
        Me.PNL_Key.Name = "PNL_Key"
        Me.PNL_Key.Size = New System.Drawing.Size(343, 46)
        Me.PNL_Key.TabIndex = 29
        Me.PNL_Key.Visible = False
        '
        'LBL_ParamIncongruent
        '
        Me.LBL_ParamIncongruent.AutoSize = True
        Me.LBL_ParamIncongruent.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_ParamIncongruent.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LBL_ParamIncongruent.Location = New System.Drawing.Point(169, 28)
        Me.LBL_ParamIncongruent.Name = "LBL_ParamIncongruent"
        Me.LBL_ParamIncongruent.Size = New System.Drawing.Size(169, 15)
        Me.LBL_ParamIncongruent.TabIndex = 32
        Me.LBL_ParamIncongruent.Text = "Different Values Across Scenarios"
        '
        'LBL_ItemIncongruent
        '
        Me.LBL_ItemIncongruent.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_ItemIncongruent.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LBL_ItemIncongruent.Location = New System.Drawing.Point(0, 28)
        Me.LBL_ItemIncongruent.Name = "LBL_ItemIncongruent"
        Me.LBL_ItemIncongruent.Size = New System.Drawing.Size(169, 15)
        Me.LBL_ItemIncongruent.TabIndex = 31
        Me.LBL_ItemIncongruent.Text = "At Least 1 Parameter Difference"
        '
        'LBL_ParamCongruent
        '
        Me.LBL_ParamCongruent.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_ParamCongruent.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LBL_ParamCongruent.Location = New System.Drawing.Point(169, 14)
        Me.LBL_ParamCongruent.Name = "LBL_ParamCongruent"
        Me.LBL_ParamCongruent.Size = New System.Drawing.Size(169, 15)
        Me.LBL_ParamCongruent.TabIndex = 30
        Me.LBL_ParamCongruent.Text = "Same Value Across Scenarios"
        '
        'LBL_ItemCongruent
        '
        Me.LBL_ItemCongruent.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_ItemCongruent.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LBL_ItemCongruent.Location = New System.Drawing.Point(0, 14)
        Me.LBL_ItemCongruent.Name = "LBL_ItemCongruent"
        Me.LBL_ItemCongruent.Size = New System.Drawing.Size(169, 15)
        Me.LBL_ItemCongruent.TabIndex = 29
        Me.LBL_ItemCongruent.Text = "All Parameters Same Value"
        '
        'AncestralDataView
        '
        Me.AncestralDataView.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AncestralDataView.Location = New System.Drawing.Point(1245, 12)
        Me.AncestralDataView.Name = "AncestralDataView"
        Me.AncestralDataView.Size = New System.Drawing.Size(1053, 546)
        Me.AncestralDataView.TabIndex = 2
        Me.AncestralDataView.Visible = False
        '
        'AncestralDataSelect
        '
        Me.AncestralDataSelect.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AncestralDataSelect.Location = New System.Drawing.Point(-2, 3)
        Me.AncestralDataSelect.Name = "AncestralDataSelect"
        Me.AncestralDataSelect.Size = New System.Drawing.Size(1005, 545)
        Me.AncestralDataSelect.TabIndex = 0
        '
        'AncestralData
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(1003, 597)
        Me.ControlBox = False
        Me.Controls.Add(Me.PNL_ShowWhenNoDiff)
        Me.Controls.Add(Me.PNL_ShowDiff)
        Me.Controls.Add(Me.BTN_Help)
        Me.Controls.Add(Me.BTN_FitToScreen)
        Me.Controls.Add(Me.BTN_CopyGrid)
        Me.Controls.Add(Me.BTN_UnshowColors)
        Me.Controls.Add(Me.BTN_ShowColors)
        Me.Controls.Add(Me.BTN_Close)
        Me.Controls.Add(Me.BTN_ReturnToSelect)
        Me.Controls.Add(Me.AncestralDataView)
        Me.Controls.Add(Me.BTN_Compare)
        Me.Controls.Add(Me.AncestralDataSelect)
        Me.Controls.Add(Me.PNL_ShowColors)
        Me.Controls.Add(Me.PNL_Key)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AncestralData"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Scenario Comparison - Selection"
        CType(Me.TOG_ShowCongruent.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PNL_ShowDiff.ResumeLayout(False)
        Me.PNL_ShowDiff.PerformLayout()
        Me.PNL_ShowWhenNoDiff.ResumeLayout(False)
        Me.PNL_ShowWhenNoDiff.PerformLayout()
        CType(Me.TOG_ShowNoDiffRows.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TOG_ShowColors.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PNL_ShowColors.ResumeLayout(False)
        Me.PNL_ShowColors.PerformLayout()
        Me.PNL_Key.ResumeLayout(False)
        Me.PNL_Key.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents AncestralDataSelect As AncestralDataSelect_UC
    Friend WithEvents BTN_Compare As Button
    Friend WithEvents AncestralDataView As AncestralDataView_UC
    Friend WithEvents BTN_ReturnToSelect As Button
    Friend WithEvents BTN_Close As Button
    Friend WithEvents BTN_ShowColors As Button
    Friend WithEvents BTN_UnshowColors As Button
    Friend WithEvents TOG_ShowCongruent As DevExpress.XtraEditors.ToggleSwitch
    Friend WithEvents Label1 As Label
    Friend WithEvents PNL_ShowDiff As Panel
    Friend WithEvents PNL_ShowWhenNoDiff As Panel
    Friend WithEvents TOG_ShowNoDiffRows As DevExpress.XtraEditors.ToggleSwitch
    Friend WithEvents Label2 As Label
    Friend WithEvents BTN_FitToScreen As Button
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents BTN_CopyGrid As Button
    Friend WithEvents PNL_ShowColors As Panel
    Friend WithEvents TOG_ShowColors As DevExpress.XtraEditors.ToggleSwitch
    Friend WithEvents Label3 As Label
    Friend WithEvents LBL_Hide_Params As Label
    Friend WithEvents LBL_Show_Params As Label
    Friend WithEvents LBL_Show_Differences As Label
    Friend WithEvents LBL_Hide_Differences As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents PNL_Key As Panel
    Friend WithEvents LBL_ParamIncongruent As Label
    Friend WithEvents LBL_ItemIncongruent As Label
    Friend WithEvents LBL_ParamCongruent As Label
    Friend WithEvents LBL_ItemCongruent As Label
    Friend WithEvents BTN_Help As Button
End Class
