Partial Class GraphDataForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart11()
        '
        'Panel5
        '
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(453, 36)
        Me.Panel5.TabIndex = 0
        '
        'pnl_Apply
        '
        Me.pnl_Apply.ColumnCount = 2
        Me.pnl_Apply.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 99.0!))
        Me.pnl_Apply.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 331.0!))
        Me.pnl_Apply.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.pnl_Apply.Controls.Add(Me.btn_Apply, 0, 0)
        Me.pnl_Apply.Controls.Add(Me.btn_Close, 1, 0)
        Me.pnl_Apply.Location = New System.Drawing.Point(339, 4)
        Me.pnl_Apply.Name = "pnl_Apply"
        Me.pnl_Apply.RowCount = 1
        Me.pnl_Apply.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.pnl_Apply.Size = New System.Drawing.Size(200, 34)
        Me.pnl_Apply.TabIndex = 0
        '
        'btn_Close
        '
        Me.btn_Close.AutoSize = True
        Me.btn_Close.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Close.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn_Close.Location = New System.Drawing.Point(102, 3)
        Me.btn_Close.Name = "btn_Close"
        Me.btn_Close.Padding = New System.Windows.Forms.Padding(2)
        Me.btn_Close.Size = New System.Drawing.Size(94, 28)
        Me.btn_Close.TabIndex = 1
        Me.btn_Close.Text = "Close"
        Me.btn_Close.UseVisualStyleBackColor = True
        '
        'lbl_Directions
        '
        Me.lbl_Directions.BackColor = System.Drawing.Color.White
        Me.lbl_Directions.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Directions.Location = New System.Drawing.Point(953, 145)
        Me.lbl_Directions.Name = "lbl_Directions"
        Me.lbl_Directions.Padding = New System.Windows.Forms.Padding(20, 20, 0, 0)
        Me.lbl_Directions.Size = New System.Drawing.Size(234, 181)
        Me.lbl_Directions.TabIndex = 32
        Me.lbl_Directions.Text = "To create a graph: " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "     Run the model.  " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "     Select " &
    "parameters here."
        '
        'cmGroups
        '
        Me.cmGroups.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.cmGroups.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem2, Me.ToolStripMenuItem3, Me.ToolStripMenuItem4})
        Me.cmGroups.Name = "cmGroups"
        Me.cmGroups.Size = New System.Drawing.Size(182, 70)
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(181, 22)
        Me.ToolStripMenuItem2.Text = "ToolStripMenuItem2"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(181, 22)
        Me.ToolStripMenuItem3.Text = "ToolStripMenuItem3"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(181, 22)
        Me.ToolStripMenuItem4.Text = "ToolStripMenuItem4"
        '
        'GraphDataForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(453, 763)
        Me.Controls.Add(Me.tab_Specs)
        Me.Controls.Add(Me.lbl_Directions)
        Me.Controls.Add(Me.pnlBottom)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(114, 195)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "GraphDataForm"
        Me.Padding = New System.Windows.Forms.Padding(0, 8, 0, 0)
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Select Graph Parameters"
        Me.mnu_Generate.ResumeLayout(False)
        CType(Me.tab_Specs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tab_Specs.ResumeLayout(False)
        Me.tab_PvS.ResumeLayout(False)
        Me.tab_PvS.PerformLayout()
        Me.pnl_PVS.ResumeLayout(False)
        Me.tl_PvS.ResumeLayout(False)
        Me.pnl_PVSControlValves.ResumeLayout(False)
        Me.pnl_PvSPumpsDDLeft.ResumeLayout(False)
        Me.pnl_PVSPumpsListCommands.ResumeLayout(False)
        Me.pnl_PvSPumpsDDRight.ResumeLayout(False)
        Me.pnl_PvSControlValvesDDLeft.ResumeLayout(False)
        Me.pnl_PVSControlValvesListCommands.ResumeLayout(False)
        Me.tl_PvSFlowRateUser.ResumeLayout(False)
        Me.tl_PvSFlowRateUser.PerformLayout()
        Me.pnl_PvSFlowRange.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.pnl_PVSPORAORChecks.ResumeLayout(False)
        Me.tl_PVSTop.ResumeLayout(False)
        Me.pnl_PvSXUnits.ResumeLayout(False)
        Me.pnl_PvSYUnits.ResumeLayout(False)
        Me.tab_SystemCurve.ResumeLayout(False)
        Me.tab_SystemCurve.PerformLayout()
        Me.pnl_SystemCurve.ResumeLayout(False)
        Me.tl_System.ResumeLayout(False)
        Me.pnl_SystemFlowRate.ResumeLayout(False)
        Me.pnl_SystemFlowRate.PerformLayout()
        Me.Panel8.ResumeLayout(False)
        Me.Panel10.ResumeLayout(False)
        Me.tab_TransientPipe.ResumeLayout(False)
        Me.tab_TransientPipe.PerformLayout()
        Me.pnl_TransientPipe.ResumeLayout(False)
        Me.RenveviaTableLayout1.ResumeLayout(False)
        Me.pnl_TransientPipeY2.ResumeLayout(False)
        Me.pnl_TransientPipeY1.ResumeLayout(False)
        Me.tl_TransientPipe.ResumeLayout(False)
        Me.tl_TransientPipe.PerformLayout()
        Me.tl_TransientPipeTimes.ResumeLayout(False)
        Me.tl_TransientPipeTimes.PerformLayout()
        Me.lbl_TransientPipePipeStation.ResumeLayout(False)
        Me.pnl_TransientPipeSelect.ResumeLayout(False)
        Me.pnl_TransientPipeSelectBtns.ResumeLayout(False)
        Me.pnl_TransientPipeSelected.ResumeLayout(False)
        Me.pnl_TransientPipeTimeFrame.ResumeLayout(False)
        Me.pnl_TransientPipeTimes.ResumeLayout(False)
        Me.pnl_TransientPipeScenarios.ResumeLayout(False)
        Me.pnl_TransientPipeScenarios.PerformLayout()
        Me.mnuMultiScenario.ResumeLayout(False)
        Me.pnl_TransientPipeScenario.ResumeLayout(False)
        Me.tab_TransientJct.ResumeLayout(False)
        Me.tab_TransientJct.PerformLayout()
        Me.pnl_TransientJunction.ResumeLayout(False)
        Me.tl_TransientJunctions.ResumeLayout(False)
        Me.pnl_TransientJctY2.ResumeLayout(False)
        Me.pnl_TransientJctY1.ResumeLayout(False)
        Me.tl_TransientJctTop.ResumeLayout(False)
        Me.tl_TransientJctTop.PerformLayout()
        Me.tl_TransientJunctionTimes.ResumeLayout(False)
        Me.tl_TransientJunctionTimes.PerformLayout()
        Me.pnl_TransientJunctionsTimeFrame.ResumeLayout(False)
        Me.pnl_TransientJunctionsTimeAuto.ResumeLayout(False)
        Me.Panel11.ResumeLayout(False)
        Me.pnl_TransientJunctionsSelected.ResumeLayout(False)
        Me.pnl_TransientJunctionsSelect.ResumeLayout(False)
        Me.pnl_TransientJunctionsBtns.ResumeLayout(False)
        Me.pnl_TransientJunctionsScenarios.ResumeLayout(False)
        Me.pnl_TransientJunctionsScenarios.PerformLayout()
        Me.pnl_TransientJctScenario.ResumeLayout(False)
        Me.tab_Profile.ResumeLayout(False)
        Me.tab_Profile.PerformLayout()
        Me.pnl_Profile.ResumeLayout(False)
        Me.tl_Profile.ResumeLayout(False)
        Me.pnl_ProfileParameterY2.ResumeLayout(False)
        Me.pnl_ProfilePipesDDRight.ResumeLayout(False)
        CType(Me.GRD_ProfilePipes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnl_ProfilePipes.ResumeLayout(False)
        Me.pnl_ProfilePipeListCommands.ResumeLayout(False)
        Me.pnl_ProfilePipeListCommands.PerformLayout()
        Me.pnl_ProfileParameterY1.ResumeLayout(False)
        Me.pnl_ProfileAnimate.ResumeLayout(False)
        Me.pnl_ProfileAnimate.PerformLayout()
        Me.pnl_ProfileScenarios.ResumeLayout(False)
        Me.pnl_ProfileScenarios.PerformLayout()
        Me.pnl_ProfileScenario.ResumeLayout(False)
        Me.pnl_ProfileScenario.PerformLayout()
        Me.tab_Gradeline.ResumeLayout(False)
        Me.tab_Gradeline.PerformLayout()
        Me.pnl_Gradeline.ResumeLayout(False)
        Me.tl_Gradeline.ResumeLayout(False)
        Me.pnl_GradelineMaxMin.ResumeLayout(False)
        Me.pnl_GradelineMaxMin.PerformLayout()
        Me.pnl_GradelineAnimate.ResumeLayout(False)
        Me.pnl_GradelineAnimate.PerformLayout()
        Me.pnl_GradelineParameters.ResumeLayout(False)
        Me.pnl_GradelinePipesDDRight.ResumeLayout(False)
        CType(Me.GRD_GradelinePipes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnl_GradelinePipes.ResumeLayout(False)
        Me.pnl_GradelinePipesCommands.ResumeLayout(False)
        Me.pnl_GradelinePipesCommands.PerformLayout()
        Me.tab_Solutions.ResumeLayout(False)
        Me.tab_Solutions.PerformLayout()
        Me.pnl_Solutions.ResumeLayout(False)
        Me.tl_Solutions.ResumeLayout(False)
        Me.pnl_SolutionsComponentsDDRight.ResumeLayout(False)
        CType(Me.grd_SolutionsComponents, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnl_SolutionsParametersSelectedDDRight.ResumeLayout(False)
        Me.pnl_SolutionsPipes.ResumeLayout(False)
        Me.pnl_SolutionsComponentsCommands.ResumeLayout(False)
        Me.pnl_SolutionsParameter.ResumeLayout(False)
        Me.tab_XTS.ResumeLayout(False)
        Me.tab_XTS.PerformLayout()
        Me.pnl_XTS.ResumeLayout(False)
        Me.tl_XTS.ResumeLayout(False)
        Me.tl_XTSTimes.ResumeLayout(False)
        Me.tl_XTSTimes.PerformLayout()
        Me.pnl_XTSParameterY2.ResumeLayout(False)
        Me.pnl_XTSParameterY.ResumeLayout(False)
        Me.pnl_XTSTimeRange.ResumeLayout(False)
        Me.pnl_XTSTimeRangeOption.ResumeLayout(False)
        Me.pnl_XTSObjectsRight.ResumeLayout(False)
        Me.pnl_XTSObjectsLeft.ResumeLayout(False)
        Me.pnl_XTSObjectsCommands.ResumeLayout(False)
        Me.tab_SlurrySystem.ResumeLayout(False)
        Me.tab_SlurrySystem.PerformLayout()
        Me.pnl_Slurry.ResumeLayout(False)
        Me.tl_Slurry.ResumeLayout(False)
        Me.tl_SlurryRange.ResumeLayout(False)
        Me.tl_SlurryRange.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel7.ResumeLayout(False)
        Me.tab_Forces.ResumeLayout(False)
        Me.tab_Forces.PerformLayout()
        Me.pnl_ForcesAll.ResumeLayout(False)
        Me.pnl_ForcesAll.PerformLayout()
        Me.tl_Forces.ResumeLayout(False)
        Me.tl_Forces.PerformLayout()
        Me.pnl_ForcesScenario.ResumeLayout(False)
        Me.pnl_ForcesScenarios.ResumeLayout(False)
        Me.pnl_ForcesScenarios.PerformLayout()
        Me.tl_ForcesTimes.ResumeLayout(False)
        Me.tl_ForcesTimes.PerformLayout()
        Me.pnl_ForceSelected.ResumeLayout(False)
        Me.frm_TimeFrameForce.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.pnl_Forces.ResumeLayout(False)
        Me.pnl_ForcesBtns.ResumeLayout(False)
        Me.pnl_ForcesBtns.PerformLayout()
        Me.pnl_ForceWarningsList.ResumeLayout(False)
        Me.pnl_ForcesWarnings.ResumeLayout(False)
        Me.pnl_ForceComponentsChk.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.pnl_ForceGrid.ResumeLayout(False)
        Me.Panel28.ResumeLayout(False)
        CType(Me.GRD_ForcesGraphData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tab_PFA.ResumeLayout(False)
        Me.tab_PFA.PerformLayout()
        Me.Panel9.ResumeLayout(False)
        Me.RenveviaTableLayout4.ResumeLayout(False)
        Me.pnl_PFAPipeStationSelected.ResumeLayout(False)
        Me.pnl_PFAPipeStationSelect.ResumeLayout(False)
        Me.pnl_PFAPipeStationSelectCmds.ResumeLayout(False)
        Me.pnl_PFAPipeStationSelectedList.ResumeLayout(False)
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlBottom.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.pnl_Apply.ResumeLayout(False)
        Me.pnl_Apply.PerformLayout()
        Me.cmGroups.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
