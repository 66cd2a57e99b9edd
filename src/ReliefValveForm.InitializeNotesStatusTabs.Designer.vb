Partial Class ReliefValveForm
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart5()
        '
        '_FRM_TabFolder_4
        '
        _FRM_TabFolder_4.Location = New System.Drawing.Point(0, 0)
        _FRM_TabFolder_4.Name = "_FRM_TabFolder_4"
        _FRM_TabFolder_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        _FRM_TabFolder_4.Size = New System.Drawing.Size(690, 485)
        _FRM_TabFolder_4.TabIndex = 0
        _FRM_TabFolder_4.Text = "Frame1"
        '
        'BTN_ClearText
        '
        BTN_ClearText.BackColor = System.Drawing.SystemColors.Control
        BTN_ClearText.Cursor = System.Windows.Forms.Cursors.Default
        BTN_ClearText.ForeColor = System.Drawing.SystemColors.ControlText
        BTN_ClearText.Location = New System.Drawing.Point(294, 406)
        BTN_ClearText.Name = "BTN_ClearText"
        BTN_ClearText.RightToLeft = System.Windows.Forms.RightToLeft.No
        BTN_ClearText.Size = New System.Drawing.Size(105, 20)
        BTN_ClearText.TabIndex = 1
        BTN_ClearText.Text = "Clear Te&xt"
        BTN_ClearText.UseVisualStyleBackColor = False
        '
        'TXT_Notes
        '
        TXT_Notes.AcceptsReturn = True
        TXT_Notes.BackColor = System.Drawing.SystemColors.Window
        TXT_Notes.Cursor = System.Windows.Forms.Cursors.IBeam
        TXT_Notes.ForeColor = System.Drawing.SystemColors.WindowText
        TXT_Notes.Location = New System.Drawing.Point(20, 36)
        TXT_Notes.MaxLength = 0
        TXT_Notes.Multiline = True
        TXT_Notes.Name = "TXT_Notes"
        TXT_Notes.RightToLeft = System.Windows.Forms.RightToLeft.No
        TXT_Notes.Size = New System.Drawing.Size(623, 355)
        TXT_Notes.TabIndex = 0
        '
        'TAB_Status
        '
        TAB_Status.Appearance.PageClient.BackColor = System.Drawing.SystemColors.Control
        TAB_Status.Appearance.PageClient.Options.UseBackColor = True
        TAB_Status.Controls.Add(_FRM_TabFolder_5)
        TAB_Status.Name = "TAB_Status"
        TAB_Status.Size = New System.Drawing.Size(690, 485)
        TAB_Status.TabVisible = True
        TAB_Status.Text = "&Status"
        '
        '_FRM_TabFolder_5
        '
        _FRM_TabFolder_5.BackColor = System.Drawing.SystemColors.Control
        _FRM_TabFolder_5.Controls.Add(LST_Undefined)
        _FRM_TabFolder_5.Controls.Add(LBL_Undefined)
        _FRM_TabFolder_5.Cursor = System.Windows.Forms.Cursors.Default
        _FRM_TabFolder_5.Dock = System.Windows.Forms.DockStyle.Fill
        _FRM_TabFolder_5.ForeColor = System.Drawing.SystemColors.ControlText
        _FRM_TabFolder_5.Location = New System.Drawing.Point(0, 0)
        _FRM_TabFolder_5.Name = "_FRM_TabFolder_5"
        _FRM_TabFolder_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        _FRM_TabFolder_5.Size = New System.Drawing.Size(690, 485)
        _FRM_TabFolder_5.TabIndex = 0
        _FRM_TabFolder_5.Text = "Frame1"
        '
        'LST_Undefined
        '
        LST_Undefined.Location = New System.Drawing.Point(20, 36)
        LST_Undefined.Name = "LST_Undefined"
        LST_Undefined.SelectedIndexLast = 0
        LST_Undefined.Size = New System.Drawing.Size(623, 329)
        LST_Undefined.TabIndex = 1
        '
        'LBL_Undefined
        '
        LBL_Undefined.BackColor = System.Drawing.SystemColors.Control
        LBL_Undefined.Cursor = System.Windows.Forms.Cursors.Default
        LBL_Undefined.ForeColor = System.Drawing.SystemColors.ControlText
        LBL_Undefined.Location = New System.Drawing.Point(17, 17)
        LBL_Undefined.Name = "LBL_Undefined"
        LBL_Undefined.RightToLeft = System.Windows.Forms.RightToLeft.No
        LBL_Undefined.Size = New System.Drawing.Size(208, 13)
        LBL_Undefined.TabIndex = 0
        LBL_Undefined.Text = "Undefined Items:"
        '
        'LBL_ReadOnly
        '
        LBL_ReadOnly.BackColor = System.Drawing.SystemColors.Control
        LBL_ReadOnly.Cursor = System.Windows.Forms.Cursors.Default
        LBL_ReadOnly.ForeColor = System.Drawing.Color.Red
        LBL_ReadOnly.Location = New System.Drawing.Point(260, 6)
        LBL_ReadOnly.Name = "LBL_ReadOnly"
        LBL_ReadOnly.RightToLeft = System.Windows.Forms.RightToLeft.No
        LBL_ReadOnly.Size = New System.Drawing.Size(86, 27)
        LBL_ReadOnly.TabIndex = 6
        LBL_ReadOnly.Text = "READ-ONLY INFORMATION"
        LBL_ReadOnly.Visible = False
        '
        'LBL_JctNumber
        '
        LBL_JctNumber.AutoSize = True
        LBL_JctNumber.BackColor = System.Drawing.Color.Transparent
        LBL_JctNumber.Cursor = System.Windows.Forms.Cursors.Default
        LBL_JctNumber.ForeColor = System.Drawing.SystemColors.ControlText
        LBL_JctNumber.Location = New System.Drawing.Point(19, 16)
        LBL_JctNumber.Name = "LBL_JctNumber"
        LBL_JctNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
        LBL_JctNumber.Size = New System.Drawing.Size(47, 13)
        LBL_JctNumber.TabIndex = 4
        LBL_JctNumber.Text = "Num&ber:"
        LBL_JctNumber.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_SameAs
        '
        LBL_SameAs.AutoSize = True
        LBL_SameAs.BackColor = System.Drawing.Color.Transparent
        LBL_SameAs.Cursor = System.Windows.Forms.Cursors.Default
        LBL_SameAs.ForeColor = System.Drawing.SystemColors.ControlText
        LBL_SameAs.Location = New System.Drawing.Point(19, 85)
        LBL_SameAs.Name = "LBL_SameAs"
        LBL_SameAs.RightToLeft = System.Windows.Forms.RightToLeft.No
        LBL_SameAs.Size = New System.Drawing.Size(109, 13)
        LBL_SameAs.TabIndex = 11
        LBL_SameAs.Text = "Copy Data From J&ct..."
        '
        'LBL_Name
        '
        LBL_Name.AutoSize = True
        LBL_Name.BackColor = System.Drawing.Color.Transparent
        LBL_Name.Cursor = System.Windows.Forms.Cursors.Default
        LBL_Name.ForeColor = System.Drawing.SystemColors.ControlText
        LBL_Name.Location = New System.Drawing.Point(19, 39)
        LBL_Name.Name = "LBL_Name"
        LBL_Name.RightToLeft = System.Windows.Forms.RightToLeft.No
        LBL_Name.Size = New System.Drawing.Size(38, 13)
        LBL_Name.TabIndex = 7
        LBL_Name.Text = "Na&me:"
        '
        'LBL_CustomList
        '
        LBL_CustomList.AutoSize = True
        LBL_CustomList.BackColor = System.Drawing.Color.Transparent
        LBL_CustomList.Cursor = System.Windows.Forms.Cursors.Default
        LBL_CustomList.ForeColor = System.Drawing.SystemColors.ControlText
        LBL_CustomList.Location = New System.Drawing.Point(19, 62)
        LBL_CustomList.Name = "LBL_CustomList"
        LBL_CustomList.RightToLeft = System.Windows.Forms.RightToLeft.No
        LBL_CustomList.Size = New System.Drawing.Size(75, 13)
        LBL_CustomList.TabIndex = 9
        LBL_CustomList.Text = "D&atabase List:"
        '
        'IMG_PressureIllustrations
        '
        IMG_PressureIllustrations.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        IMG_PressureIllustrations.ImageSize = New System.Drawing.Size(160, 141)
        IMG_PressureIllustrations.TransparentColor = System.Drawing.Color.Transparent
        '
        'CMB_SameAs
        '
        CMB_SameAs.BackColor = System.Drawing.SystemColors.Window
        CMB_SameAs.Cursor = System.Windows.Forms.Cursors.Default
        CMB_SameAs.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        CMB_SameAs.ForeColor = System.Drawing.SystemColors.WindowText
        CMB_SameAs.Location = New System.Drawing.Point(128, 82)
        CMB_SameAs.Name = "CMB_SameAs"
        CMB_SameAs.RightToLeft = System.Windows.Forms.RightToLeft.No
        CMB_SameAs.Size = New System.Drawing.Size(220, 21)
        CMB_SameAs.TabIndex = 12
        '
        'CMB_Name
        '
        CMB_Name.BackColor = System.Drawing.SystemColors.Window
        CMB_Name.Cursor = System.Windows.Forms.Cursors.Default
        CMB_Name.ForeColor = System.Drawing.SystemColors.WindowText
        CMB_Name.Location = New System.Drawing.Point(128, 35)
        CMB_Name.Name = "CMB_Name"
        CMB_Name.RightToLeft = System.Windows.Forms.RightToLeft.No
        CMB_Name.Size = New System.Drawing.Size(220, 21)
        CMB_Name.Sorted = True
        CMB_Name.TabIndex = 8
        '
        'CMB_CustomList
        '
        CMB_CustomList.BackColor = System.Drawing.SystemColors.Window
        CMB_CustomList.Cursor = System.Windows.Forms.Cursors.Default
        CMB_CustomList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        CMB_CustomList.ForeColor = System.Drawing.SystemColors.WindowText
        CMB_CustomList.Location = New System.Drawing.Point(128, 58)
        CMB_CustomList.Name = "CMB_CustomList"
        CMB_CustomList.RightToLeft = System.Windows.Forms.RightToLeft.No
        CMB_CustomList.Size = New System.Drawing.Size(220, 21)
        CMB_CustomList.Sorted = True
        CMB_CustomList.TabIndex = 10
        '
        'ReliefValveForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        BackColor = System.Drawing.SystemColors.Control
        CancelButton = BTN_Cancel
        ClientSize = New System.Drawing.Size(714, 645)
        Controls.Add(FRM_Elevation)
        Controls.Add(FRM_Pipes)
        Controls.Add(BTN_Jump)
        Controls.Add(CMB_SameAs)
        Controls.Add(BTN_OK)
        Controls.Add(BTN_Cancel)
        Controls.Add(CMB_Name)
        Controls.Add(BTN_Help)
        Controls.Add(TXT_JctNumber)
        Controls.Add(TAB_Specs)
        Controls.Add(CMB_CustomList)
        Controls.Add(LBL_ReadOnly)
        Controls.Add(LBL_JctNumber)
        Controls.Add(LBL_SameAs)
        Controls.Add(LBL_Name)
        Controls.Add(LBL_CustomList)
        Cursor = System.Windows.Forms.Cursors.Default
        Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        ForeColor = System.Drawing.SystemColors.WindowText
        FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        KeyPreview = True
        Location = New System.Drawing.Point(174, 160)
        MaximizeBox = False
        MinimizeBox = False
        Name = "ReliefValveForm"
        RightToLeft = System.Windows.Forms.RightToLeft.No
        ShowInTaskbar = False
        StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Text = " Relief Valve Properties"
        FRM_Elevation.ResumeLayout(False)
        FRM_Elevation.PerformLayout()
        FRM_Pipes.ResumeLayout(False)
        FRM_Pipes.PerformLayout()
        CType(TAB_Specs, System.ComponentModel.ISupportInitialize).EndInit()
        TAB_Specs.ResumeLayout(False)
        TAB_ValveModel.ResumeLayout(False)
        _FRM_TabFolder_0.ResumeLayout(False)
        _FRM_TabFolder_0.PerformLayout()
        CType(PIC_PressureIllustration, System.ComponentModel.ISupportInitialize).EndInit()
        FRM_Profiles.ResumeLayout(False)
        FRM_OpeningType.ResumeLayout(False)
        FRM_OpeningType.PerformLayout()
        FRM_ClosingType.ResumeLayout(False)
        FRM_ClosingType.PerformLayout()
        FRM_ValveSetpoints.ResumeLayout(False)
        FRM_ValveSetpoints.PerformLayout()
        FRM_ExitPressure.ResumeLayout(False)
        FRM_ExitPressure.PerformLayout()
        FRM_Pressure.ResumeLayout(False)
        FRM_Pressure.PerformLayout()
        FRM_CrackingPressures.ResumeLayout(False)
        FRM_CrackingPressures.PerformLayout()
        CType(PIC_Overpressure, System.ComponentModel.ISupportInitialize).EndInit()
        CType(PIC_SetPressure, System.ComponentModel.ISupportInitialize).EndInit()
        CType(PIC_Blowdown, System.ComponentModel.ISupportInitialize).EndInit()
        FRM_RemoteSensing.ResumeLayout(False)
        FRM_RemoteSensing.PerformLayout()
        FRM_RemoteSetPoints.ResumeLayout(False)
        FRM_RemoteSetPoints.PerformLayout()
        TAB_LossModel.ResumeLayout(False)
        Panel4.ResumeLayout(False)
        Panel4.PerformLayout()
        CType(TAB_Curve, System.ComponentModel.ISupportInitialize).EndInit()
        TAB_Curve.ResumeLayout(False)
        TAB_Curve_LossMultipliers.ResumeLayout(False)
        TAB_Curve_LossMultipliers.PerformLayout()
        Panel3.ResumeLayout(False)
        mEditGrid.ResumeLayout(False)
        CType(GRD_LossMultiplier, System.ComponentModel.ISupportInitialize).EndInit()
        TAB_Curve_Graph.ResumeLayout(False)
        Panel2.ResumeLayout(False)
        Panel2.PerformLayout()
        CType(GRA_Curve, System.ComponentModel.ISupportInitialize).EndInit()
        TAB_Curve_ParametersAndConstants.ResumeLayout(False)
        Panel1.ResumeLayout(False)
        Panel1.PerformLayout()
        CType(IMG_Equation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(GRD_Constants, System.ComponentModel.ISupportInitialize).EndInit()
        FRM_LossModel.ResumeLayout(False)
        FRM_LossModel.PerformLayout()
        FRM_VariableLossData.ResumeLayout(False)
        FRM_VariableLossData.PerformLayout()
        FRM_RestrictedArea.ResumeLayout(False)
        FRM_RestrictedArea.PerformLayout()
        FRM_CdALoss.ResumeLayout(False)
        FRM_CdALoss.PerformLayout()
        FRM_OrificeAreaDataSource.ResumeLayout(False)
        FRM_RateLimits.ResumeLayout(False)
        FRM_RateLimits.PerformLayout()
        FRM_ApplyLimits.ResumeLayout(False)
        FRM_ApplyLimits.PerformLayout()
        CType(GRD_RateLimits, System.ComponentModel.ISupportInitialize).EndInit()
        FRM_Loss.ResumeLayout(False)
        FRM_Loss.PerformLayout()
        FRM_BaseAreaType.ResumeLayout(False)
        FRM_BaseAreaType.PerformLayout()
        TAB_Transient.ResumeLayout(False)
        _FRM_TabFolder_1.ResumeLayout(False)
        FRM_ApplyTransient.ResumeLayout(False)
        FRM_TransientData.ResumeLayout(False)
        CType(TAB_TransientData, System.ComponentModel.ISupportInitialize).EndInit()
        TAB_TransientData.ResumeLayout(False)
        TAB_TransientData_OpeningTransient.ResumeLayout(False)
        FRM_TransientTab_OpeningTransient.ResumeLayout(False)
        CType(GRD_TransientData_OpeningTransient, System.ComponentModel.ISupportInitialize).EndInit()
        TAB_TransientData_ClosingTransient.ResumeLayout(False)
        FRM_TransientTab_ClosingTransient.ResumeLayout(False)
        CType(GRD_TransientData_ClosingTransient, System.ComponentModel.ISupportInitialize).EndInit()
        TAB_Optional.ResumeLayout(False)
        _FRM_TabFolder_2.ResumeLayout(False)
        FRM_Cv_Xt.ResumeLayout(False)
        FRM_Cv_Xt.PerformLayout()
        CType(GRD_Cv_Xt, System.ComponentModel.ISupportInitialize).EndInit()
        FRM_Display.ResumeLayout(False)
        FRM_SpecialCondition.ResumeLayout(False)
        FRM_InitialPressure.ResumeLayout(False)
        FRM_InitialPressure.PerformLayout()
        FRM_Design.ResumeLayout(False)
        FRM_Design.PerformLayout()
        FRM_Icon.ResumeLayout(False)
        CType(IMG_Icon, System.ComponentModel.ISupportInitialize).EndInit()
        TAB_DesignAlerts.ResumeLayout(False)
        _FRM_DesignAlerts.ResumeLayout(False)
        TAB_Sizing.ResumeLayout(False)
        _FRM_TabFolder_3.ResumeLayout(False)
        FRM_Sizing.ResumeLayout(False)
        TAB_Notes.ResumeLayout(False)
        _FRM_TabFolder_4.ResumeLayout(False)
        _FRM_TabFolder_4.PerformLayout()
        TAB_Status.ResumeLayout(False)
        _FRM_TabFolder_5.ResumeLayout(False)
        ResumeLayout(False)
        PerformLayout()
    End Sub
#End Region
End Class
