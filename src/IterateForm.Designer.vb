<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class IterateForm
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
        Me.FRM_Status = New System.Windows.Forms.GroupBox()
        Me.LBL_TimeHeader = New System.Windows.Forms.Label()
        Me.TXT_Time = New System.Windows.Forms.TextBox()
        Me.LBL_IterHeader = New System.Windows.Forms.Label()
        Me.LBL_PHeader = New System.Windows.Forms.Label()
        Me.TXT_P_Iter = New System.Windows.Forms.TextBox()
        Me.TXT_P_Out_Abs = New System.Windows.Forms.TextBox()
        Me.TXT_P_Out_Rel = New System.Windows.Forms.TextBox()
        Me.LBL_THHeader = New System.Windows.Forms.Label()
        Me.TXT_TH_Iter = New System.Windows.Forms.TextBox()
        Me.TXT_TH_Out_Abs = New System.Windows.Forms.TextBox()
        Me.TXT_TH_Out_Rel = New System.Windows.Forms.TextBox()
        Me.LBL_QHeader = New System.Windows.Forms.Label()
        Me.TXT_Q_Iter = New System.Windows.Forms.TextBox()
        Me.TXT_Q_Out_Abs = New System.Windows.Forms.TextBox()
        Me.TXT_Q_Out_Rel = New System.Windows.Forms.TextBox()
        Me.LBL_CHeader = New System.Windows.Forms.Label()
        Me.TXT_Concentration_Iter = New System.Windows.Forms.TextBox()
        Me.TXT_Concentration_Out_Abs = New System.Windows.Forms.TextBox()
        Me.TXT_Concentration_Out_Rel = New System.Windows.Forms.TextBox()
        Me.LBL_Optimization = New System.Windows.Forms.Label()
        Me.TXT_Opt_Iter = New System.Windows.Forms.TextBox()
        Me.LBL_CostHeader = New System.Windows.Forms.Label()
        Me.TXT_Cost = New System.Windows.Forms.TextBox()
        Me.LBL_BestCostHeader = New System.Windows.Forms.Label()
        Me.TXT_BestCost = New System.Windows.Forms.TextBox()
        Me.LBL_OptMethodHeader = New System.Windows.Forms.Label()
        Me.LBL_OptMethod = New System.Windows.Forms.Label()
        Me.LBL_OptObjHeader = New System.Windows.Forms.Label()
        Me.LBL_OptObj = New System.Windows.Forms.Label()
        Me.PRG_Transient = New System.Windows.Forms.ProgressBar()
        Me.LBL_PercentComplete = New System.Windows.Forms.Label()
        Me.FRM_Criteria = New System.Windows.Forms.GroupBox()
        Me.LBL_Pressure = New System.Windows.Forms.Label()
        Me.LBL_TemperatureEnthalpy = New System.Windows.Forms.Label()
        Me.LBL_Flow = New System.Windows.Forms.Label()
        Me.LBL_Concentration = New System.Windows.Forms.Label()
        Me.LBL_SolutionHeader = New System.Windows.Forms.Label()
        Me.LBL_Solution = New System.Windows.Forms.Label()
        Me.LBL_RelaxationHeader = New System.Windows.Forms.Label()
        Me.LBL_Relaxation = New System.Windows.Forms.Label()
        Me.LBL_MaxIterHeader = New System.Windows.Forms.Label()
        Me.LBL_MaxIter = New System.Windows.Forms.Label()
        Me.LST_Message = New System.Windows.Forms.ListBox()
        Me.BTN_Pause = New System.Windows.Forms.Button()
        Me.BTN_ViewOutput = New System.Windows.Forms.Button()
        Me.BTN_ViewVisualResults = New System.Windows.Forms.Button()
        Me.BTN_ViewGraphs = New System.Windows.Forms.Button()
        Me.BTN_Cancel = New System.Windows.Forms.Button()
        Me.TIM_Auto = New System.Windows.Forms.Timer(Me.components)
        Me.FRM_Status.SuspendLayout()
        Me.FRM_Criteria.SuspendLayout()
        Me.SuspendLayout()
        '
        'FRM_Status
        '
        Me.FRM_Status.Controls.Add(Me.LBL_PercentComplete)
        Me.FRM_Status.Controls.Add(Me.PRG_Transient)
        Me.FRM_Status.Controls.Add(Me.LBL_OptObj)
        Me.FRM_Status.Controls.Add(Me.LBL_OptObjHeader)
        Me.FRM_Status.Controls.Add(Me.LBL_OptMethod)
        Me.FRM_Status.Controls.Add(Me.LBL_OptMethodHeader)
        Me.FRM_Status.Controls.Add(Me.TXT_BestCost)
        Me.FRM_Status.Controls.Add(Me.LBL_BestCostHeader)
        Me.FRM_Status.Controls.Add(Me.TXT_Cost)
        Me.FRM_Status.Controls.Add(Me.LBL_CostHeader)
        Me.FRM_Status.Controls.Add(Me.TXT_Opt_Iter)
        Me.FRM_Status.Controls.Add(Me.LBL_Optimization)
        Me.FRM_Status.Controls.Add(Me.TXT_Concentration_Out_Rel)
        Me.FRM_Status.Controls.Add(Me.TXT_Concentration_Out_Abs)
        Me.FRM_Status.Controls.Add(Me.TXT_Concentration_Iter)
        Me.FRM_Status.Controls.Add(Me.LBL_CHeader)
        Me.FRM_Status.Controls.Add(Me.TXT_Q_Out_Rel)
        Me.FRM_Status.Controls.Add(Me.TXT_Q_Out_Abs)
        Me.FRM_Status.Controls.Add(Me.TXT_Q_Iter)
        Me.FRM_Status.Controls.Add(Me.LBL_QHeader)
        Me.FRM_Status.Controls.Add(Me.TXT_TH_Out_Rel)
        Me.FRM_Status.Controls.Add(Me.TXT_TH_Out_Abs)
        Me.FRM_Status.Controls.Add(Me.TXT_TH_Iter)
        Me.FRM_Status.Controls.Add(Me.LBL_THHeader)
        Me.FRM_Status.Controls.Add(Me.TXT_P_Out_Rel)
        Me.FRM_Status.Controls.Add(Me.TXT_P_Out_Abs)
        Me.FRM_Status.Controls.Add(Me.TXT_P_Iter)
        Me.FRM_Status.Controls.Add(Me.LBL_PHeader)
        Me.FRM_Status.Controls.Add(Me.LBL_IterHeader)
        Me.FRM_Status.Controls.Add(Me.TXT_Time)
        Me.FRM_Status.Controls.Add(Me.LBL_TimeHeader)
        Me.FRM_Status.Location = New System.Drawing.Point(8, 4)
        Me.FRM_Status.Size = New System.Drawing.Size(624, 250)
        Me.FRM_Status.Name = "FRM_Status"
        Me.FRM_Status.Text = "Convergence Status"
        '
        'LBL_TimeHeader
        '
        Me.LBL_TimeHeader.Location = New System.Drawing.Point(10, 20)
        Me.LBL_TimeHeader.Size = New System.Drawing.Size(100, 18)
        Me.LBL_TimeHeader.Name = "LBL_TimeHeader"
        Me.LBL_TimeHeader.Text = "Elapsed Time:"
        '
        'TXT_Time
        '
        Me.TXT_Time.Location = New System.Drawing.Point(112, 18)
        Me.TXT_Time.Size = New System.Drawing.Size(100, 20)
        Me.TXT_Time.Name = "TXT_Time"
        Me.TXT_Time.TabIndex = 0
        Me.TXT_Time.ReadOnly = True
        '
        'LBL_IterHeader
        '
        Me.LBL_IterHeader.Location = New System.Drawing.Point(230, 20)
        Me.LBL_IterHeader.Size = New System.Drawing.Size(150, 18)
        Me.LBL_IterHeader.Name = "LBL_IterHeader"
        Me.LBL_IterHeader.Text = "Iterations / Max. Change"
        '
        'LBL_PHeader
        '
        Me.LBL_PHeader.Location = New System.Drawing.Point(10, 46)
        Me.LBL_PHeader.Size = New System.Drawing.Size(100, 18)
        Me.LBL_PHeader.Name = "LBL_PHeader"
        Me.LBL_PHeader.Text = "Pressure"
        '
        'TXT_P_Iter
        '
        Me.TXT_P_Iter.Location = New System.Drawing.Point(112, 44)
        Me.TXT_P_Iter.Size = New System.Drawing.Size(80, 20)
        Me.TXT_P_Iter.Name = "TXT_P_Iter"
        Me.TXT_P_Iter.TabIndex = 1
        Me.TXT_P_Iter.ReadOnly = True
        '
        'TXT_P_Out_Abs
        '
        Me.TXT_P_Out_Abs.Location = New System.Drawing.Point(200, 44)
        Me.TXT_P_Out_Abs.Size = New System.Drawing.Size(100, 20)
        Me.TXT_P_Out_Abs.Name = "TXT_P_Out_Abs"
        Me.TXT_P_Out_Abs.TabIndex = 2
        Me.TXT_P_Out_Abs.ReadOnly = True
        '
        'TXT_P_Out_Rel
        '
        Me.TXT_P_Out_Rel.Location = New System.Drawing.Point(308, 44)
        Me.TXT_P_Out_Rel.Size = New System.Drawing.Size(100, 20)
        Me.TXT_P_Out_Rel.Name = "TXT_P_Out_Rel"
        Me.TXT_P_Out_Rel.TabIndex = 3
        Me.TXT_P_Out_Rel.ReadOnly = True
        '
        'LBL_THHeader
        '
        Me.LBL_THHeader.Location = New System.Drawing.Point(10, 70)
        Me.LBL_THHeader.Size = New System.Drawing.Size(100, 18)
        Me.LBL_THHeader.Name = "LBL_THHeader"
        Me.LBL_THHeader.Text = "Temp./Enthalpy"
        '
        'TXT_TH_Iter
        '
        Me.TXT_TH_Iter.Location = New System.Drawing.Point(112, 68)
        Me.TXT_TH_Iter.Size = New System.Drawing.Size(80, 20)
        Me.TXT_TH_Iter.Name = "TXT_TH_Iter"
        Me.TXT_TH_Iter.TabIndex = 4
        Me.TXT_TH_Iter.ReadOnly = True
        '
        'TXT_TH_Out_Abs
        '
        Me.TXT_TH_Out_Abs.Location = New System.Drawing.Point(200, 68)
        Me.TXT_TH_Out_Abs.Size = New System.Drawing.Size(100, 20)
        Me.TXT_TH_Out_Abs.Name = "TXT_TH_Out_Abs"
        Me.TXT_TH_Out_Abs.TabIndex = 5
        Me.TXT_TH_Out_Abs.ReadOnly = True
        '
        'TXT_TH_Out_Rel
        '
        Me.TXT_TH_Out_Rel.Location = New System.Drawing.Point(308, 68)
        Me.TXT_TH_Out_Rel.Size = New System.Drawing.Size(100, 20)
        Me.TXT_TH_Out_Rel.Name = "TXT_TH_Out_Rel"
        Me.TXT_TH_Out_Rel.TabIndex = 6
        Me.TXT_TH_Out_Rel.ReadOnly = True
        '
        'LBL_QHeader
        '
        Me.LBL_QHeader.Location = New System.Drawing.Point(10, 94)
        Me.LBL_QHeader.Size = New System.Drawing.Size(100, 18)
        Me.LBL_QHeader.Name = "LBL_QHeader"
        Me.LBL_QHeader.Text = "Flow Rate"
        '
        'TXT_Q_Iter
        '
        Me.TXT_Q_Iter.Location = New System.Drawing.Point(112, 92)
        Me.TXT_Q_Iter.Size = New System.Drawing.Size(80, 20)
        Me.TXT_Q_Iter.Name = "TXT_Q_Iter"
        Me.TXT_Q_Iter.TabIndex = 7
        Me.TXT_Q_Iter.ReadOnly = True
        '
        'TXT_Q_Out_Abs
        '
        Me.TXT_Q_Out_Abs.Location = New System.Drawing.Point(200, 92)
        Me.TXT_Q_Out_Abs.Size = New System.Drawing.Size(100, 20)
        Me.TXT_Q_Out_Abs.Name = "TXT_Q_Out_Abs"
        Me.TXT_Q_Out_Abs.TabIndex = 8
        Me.TXT_Q_Out_Abs.ReadOnly = True
        '
        'TXT_Q_Out_Rel
        '
        Me.TXT_Q_Out_Rel.Location = New System.Drawing.Point(308, 92)
        Me.TXT_Q_Out_Rel.Size = New System.Drawing.Size(100, 20)
        Me.TXT_Q_Out_Rel.Name = "TXT_Q_Out_Rel"
        Me.TXT_Q_Out_Rel.TabIndex = 9
        Me.TXT_Q_Out_Rel.ReadOnly = True
        '
        'LBL_CHeader
        '
        Me.LBL_CHeader.Location = New System.Drawing.Point(10, 118)
        Me.LBL_CHeader.Size = New System.Drawing.Size(100, 18)
        Me.LBL_CHeader.Name = "LBL_CHeader"
        Me.LBL_CHeader.Text = "Concentration"
        '
        'TXT_Concentration_Iter
        '
        Me.TXT_Concentration_Iter.Location = New System.Drawing.Point(112, 116)
        Me.TXT_Concentration_Iter.Size = New System.Drawing.Size(80, 20)
        Me.TXT_Concentration_Iter.Name = "TXT_Concentration_Iter"
        Me.TXT_Concentration_Iter.TabIndex = 10
        Me.TXT_Concentration_Iter.ReadOnly = True
        '
        'TXT_Concentration_Out_Abs
        '
        Me.TXT_Concentration_Out_Abs.Location = New System.Drawing.Point(200, 116)
        Me.TXT_Concentration_Out_Abs.Size = New System.Drawing.Size(100, 20)
        Me.TXT_Concentration_Out_Abs.Name = "TXT_Concentration_Out_Abs"
        Me.TXT_Concentration_Out_Abs.TabIndex = 11
        Me.TXT_Concentration_Out_Abs.ReadOnly = True
        '
        'TXT_Concentration_Out_Rel
        '
        Me.TXT_Concentration_Out_Rel.Location = New System.Drawing.Point(308, 116)
        Me.TXT_Concentration_Out_Rel.Size = New System.Drawing.Size(100, 20)
        Me.TXT_Concentration_Out_Rel.Name = "TXT_Concentration_Out_Rel"
        Me.TXT_Concentration_Out_Rel.TabIndex = 12
        Me.TXT_Concentration_Out_Rel.ReadOnly = True
        '
        'LBL_Optimization
        '
        Me.LBL_Optimization.Location = New System.Drawing.Point(10, 146)
        Me.LBL_Optimization.Size = New System.Drawing.Size(300, 18)
        Me.LBL_Optimization.Name = "LBL_Optimization"
        Me.LBL_Optimization.Text = "Sizing Calls To Solver:"
        '
        'TXT_Opt_Iter
        '
        Me.TXT_Opt_Iter.Location = New System.Drawing.Point(312, 144)
        Me.TXT_Opt_Iter.Size = New System.Drawing.Size(80, 20)
        Me.TXT_Opt_Iter.Name = "TXT_Opt_Iter"
        Me.TXT_Opt_Iter.TabIndex = 13
        Me.TXT_Opt_Iter.ReadOnly = True
        '
        'LBL_CostHeader
        '
        Me.LBL_CostHeader.Location = New System.Drawing.Point(10, 170)
        Me.LBL_CostHeader.Size = New System.Drawing.Size(100, 18)
        Me.LBL_CostHeader.Name = "LBL_CostHeader"
        Me.LBL_CostHeader.Text = "Objective:"
        '
        'TXT_Cost
        '
        Me.TXT_Cost.Location = New System.Drawing.Point(112, 168)
        Me.TXT_Cost.Size = New System.Drawing.Size(120, 20)
        Me.TXT_Cost.Name = "TXT_Cost"
        Me.TXT_Cost.TabIndex = 14
        Me.TXT_Cost.ReadOnly = True
        '
        'LBL_BestCostHeader
        '
        Me.LBL_BestCostHeader.Location = New System.Drawing.Point(240, 170)
        Me.LBL_BestCostHeader.Size = New System.Drawing.Size(70, 18)
        Me.LBL_BestCostHeader.Name = "LBL_BestCostHeader"
        Me.LBL_BestCostHeader.Text = "Best:"
        '
        'TXT_BestCost
        '
        Me.TXT_BestCost.Location = New System.Drawing.Point(312, 168)
        Me.TXT_BestCost.Size = New System.Drawing.Size(120, 20)
        Me.TXT_BestCost.Name = "TXT_BestCost"
        Me.TXT_BestCost.TabIndex = 15
        Me.TXT_BestCost.ReadOnly = True
        '
        'LBL_OptMethodHeader
        '
        Me.LBL_OptMethodHeader.Location = New System.Drawing.Point(10, 194)
        Me.LBL_OptMethodHeader.Size = New System.Drawing.Size(100, 18)
        Me.LBL_OptMethodHeader.Name = "LBL_OptMethodHeader"
        Me.LBL_OptMethodHeader.Text = "Method:"
        Me.LBL_OptMethodHeader.Visible = False
        '
        'LBL_OptMethod
        '
        Me.LBL_OptMethod.Location = New System.Drawing.Point(112, 194)
        Me.LBL_OptMethod.Size = New System.Drawing.Size(500, 18)
        Me.LBL_OptMethod.Name = "LBL_OptMethod"
        Me.LBL_OptMethod.Visible = False
        '
        'LBL_OptObjHeader
        '
        Me.LBL_OptObjHeader.Location = New System.Drawing.Point(10, 216)
        Me.LBL_OptObjHeader.Size = New System.Drawing.Size(100, 18)
        Me.LBL_OptObjHeader.Name = "LBL_OptObjHeader"
        Me.LBL_OptObjHeader.Text = "Objective:"
        Me.LBL_OptObjHeader.Visible = False
        '
        'LBL_OptObj
        '
        Me.LBL_OptObj.Location = New System.Drawing.Point(112, 216)
        Me.LBL_OptObj.Size = New System.Drawing.Size(500, 30)
        Me.LBL_OptObj.Name = "LBL_OptObj"
        Me.LBL_OptObj.Visible = False
        '
        'PRG_Transient
        '
        Me.PRG_Transient.Location = New System.Drawing.Point(420, 18)
        Me.PRG_Transient.Size = New System.Drawing.Size(150, 20)
        Me.PRG_Transient.Name = "PRG_Transient"
        Me.PRG_Transient.TabIndex = 16
        '
        'LBL_PercentComplete
        '
        Me.LBL_PercentComplete.Location = New System.Drawing.Point(576, 20)
        Me.LBL_PercentComplete.Size = New System.Drawing.Size(44, 18)
        Me.LBL_PercentComplete.Name = "LBL_PercentComplete"
        Me.LBL_PercentComplete.Text = "0%"
        '
        'FRM_Criteria
        '
        Me.FRM_Criteria.Controls.Add(Me.LBL_Concentration)
        Me.FRM_Criteria.Controls.Add(Me.LBL_Flow)
        Me.FRM_Criteria.Controls.Add(Me.LBL_TemperatureEnthalpy)
        Me.FRM_Criteria.Controls.Add(Me.LBL_Pressure)
        Me.FRM_Criteria.Location = New System.Drawing.Point(8, 258)
        Me.FRM_Criteria.Size = New System.Drawing.Size(624, 120)
        Me.FRM_Criteria.Name = "FRM_Criteria"
        Me.FRM_Criteria.Text = "Convergence Criteria"
        '
        'LBL_Pressure
        '
        Me.LBL_Pressure.Location = New System.Drawing.Point(10, 18)
        Me.LBL_Pressure.Size = New System.Drawing.Size(600, 30)
        Me.LBL_Pressure.Name = "LBL_Pressure"
        '
        'LBL_TemperatureEnthalpy
        '
        Me.LBL_TemperatureEnthalpy.Location = New System.Drawing.Point(10, 48)
        Me.LBL_TemperatureEnthalpy.Size = New System.Drawing.Size(600, 30)
        Me.LBL_TemperatureEnthalpy.Name = "LBL_TemperatureEnthalpy"
        '
        'LBL_Flow
        '
        Me.LBL_Flow.Location = New System.Drawing.Point(10, 78)
        Me.LBL_Flow.Size = New System.Drawing.Size(300, 30)
        Me.LBL_Flow.Name = "LBL_Flow"
        '
        'LBL_Concentration
        '
        Me.LBL_Concentration.Location = New System.Drawing.Point(312, 78)
        Me.LBL_Concentration.Size = New System.Drawing.Size(300, 30)
        Me.LBL_Concentration.Name = "LBL_Concentration"
        '
        'LBL_SolutionHeader
        '
        Me.LBL_SolutionHeader.Location = New System.Drawing.Point(8, 384)
        Me.LBL_SolutionHeader.Size = New System.Drawing.Size(90, 18)
        Me.LBL_SolutionHeader.Name = "LBL_SolutionHeader"
        Me.LBL_SolutionHeader.Text = "Solution Method:"
        '
        'LBL_Solution
        '
        Me.LBL_Solution.Location = New System.Drawing.Point(100, 384)
        Me.LBL_Solution.Size = New System.Drawing.Size(530, 18)
        Me.LBL_Solution.Name = "LBL_Solution"
        '
        'LBL_RelaxationHeader
        '
        Me.LBL_RelaxationHeader.Location = New System.Drawing.Point(8, 402)
        Me.LBL_RelaxationHeader.Size = New System.Drawing.Size(90, 18)
        Me.LBL_RelaxationHeader.Name = "LBL_RelaxationHeader"
        Me.LBL_RelaxationHeader.Text = "Relaxation:"
        '
        'LBL_Relaxation
        '
        Me.LBL_Relaxation.Location = New System.Drawing.Point(100, 402)
        Me.LBL_Relaxation.Size = New System.Drawing.Size(330, 18)
        Me.LBL_Relaxation.Name = "LBL_Relaxation"
        '
        'LBL_MaxIterHeader
        '
        Me.LBL_MaxIterHeader.Location = New System.Drawing.Point(440, 402)
        Me.LBL_MaxIterHeader.Size = New System.Drawing.Size(110, 18)
        Me.LBL_MaxIterHeader.Name = "LBL_MaxIterHeader"
        Me.LBL_MaxIterHeader.Text = "Maximum Iterations:"
        '
        'LBL_MaxIter
        '
        Me.LBL_MaxIter.Location = New System.Drawing.Point(552, 402)
        Me.LBL_MaxIter.Size = New System.Drawing.Size(80, 18)
        Me.LBL_MaxIter.Name = "LBL_MaxIter"
        '
        'LST_Message
        '
        Me.LST_Message.Location = New System.Drawing.Point(8, 422)
        Me.LST_Message.Size = New System.Drawing.Size(624, 60)
        Me.LST_Message.Name = "LST_Message"
        Me.LST_Message.TabIndex = 17
        Me.LST_Message.HorizontalScrollbar = True
        Me.LST_Message.IntegralHeight = False
        '
        'BTN_Pause
        '
        Me.BTN_Pause.Location = New System.Drawing.Point(8, 488)
        Me.BTN_Pause.Size = New System.Drawing.Size(100, 26)
        Me.BTN_Pause.Name = "BTN_Pause"
        Me.BTN_Pause.Text = "Pause"
        Me.BTN_Pause.TabIndex = 18
        '
        'BTN_ViewOutput
        '
        Me.BTN_ViewOutput.Location = New System.Drawing.Point(180, 488)
        Me.BTN_ViewOutput.Size = New System.Drawing.Size(110, 26)
        Me.BTN_ViewOutput.Name = "BTN_ViewOutput"
        Me.BTN_ViewOutput.Text = "View Output"
        Me.BTN_ViewOutput.TabIndex = 19
        Me.BTN_ViewOutput.Enabled = False
        '
        'BTN_ViewVisualResults
        '
        Me.BTN_ViewVisualResults.Location = New System.Drawing.Point(296, 488)
        Me.BTN_ViewVisualResults.Size = New System.Drawing.Size(110, 26)
        Me.BTN_ViewVisualResults.Name = "BTN_ViewVisualResults"
        Me.BTN_ViewVisualResults.Text = "View Visual Report"
        Me.BTN_ViewVisualResults.TabIndex = 20
        Me.BTN_ViewVisualResults.Enabled = False
        '
        'BTN_ViewGraphs
        '
        Me.BTN_ViewGraphs.Location = New System.Drawing.Point(412, 488)
        Me.BTN_ViewGraphs.Size = New System.Drawing.Size(110, 26)
        Me.BTN_ViewGraphs.Name = "BTN_ViewGraphs"
        Me.BTN_ViewGraphs.Text = "View Graphs"
        Me.BTN_ViewGraphs.TabIndex = 21
        Me.BTN_ViewGraphs.Enabled = False
        '
        'BTN_Cancel
        '
        Me.BTN_Cancel.Location = New System.Drawing.Point(532, 488)
        Me.BTN_Cancel.Size = New System.Drawing.Size(100, 26)
        Me.BTN_Cancel.Name = "BTN_Cancel"
        Me.BTN_Cancel.Text = "Cancel"
        Me.BTN_Cancel.TabIndex = 22
        '
        'TIM_Auto
        '
        Me.TIM_Auto.Enabled = False
        '
        'IterateForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(640, 520)
        Me.Controls.Add(Me.BTN_Cancel)
        Me.Controls.Add(Me.BTN_ViewGraphs)
        Me.Controls.Add(Me.BTN_ViewVisualResults)
        Me.Controls.Add(Me.BTN_ViewOutput)
        Me.Controls.Add(Me.BTN_Pause)
        Me.Controls.Add(Me.LST_Message)
        Me.Controls.Add(Me.LBL_MaxIter)
        Me.Controls.Add(Me.LBL_MaxIterHeader)
        Me.Controls.Add(Me.LBL_Relaxation)
        Me.Controls.Add(Me.LBL_RelaxationHeader)
        Me.Controls.Add(Me.LBL_Solution)
        Me.Controls.Add(Me.LBL_SolutionHeader)
        Me.Controls.Add(Me.FRM_Criteria)
        Me.Controls.Add(Me.FRM_Status)
        Me.Name = "IterateForm"
        Me.Text = "Solution Progress"
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.KeyPreview = True
        Me.FRM_Criteria.ResumeLayout(False)
        Me.FRM_Status.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents FRM_Status As System.Windows.Forms.GroupBox
    Friend WithEvents LBL_TimeHeader As System.Windows.Forms.Label
    Friend WithEvents TXT_Time As System.Windows.Forms.TextBox
    Friend WithEvents LBL_IterHeader As System.Windows.Forms.Label
    Friend WithEvents LBL_PHeader As System.Windows.Forms.Label
    Friend WithEvents TXT_P_Iter As System.Windows.Forms.TextBox
    Friend WithEvents TXT_P_Out_Abs As System.Windows.Forms.TextBox
    Friend WithEvents TXT_P_Out_Rel As System.Windows.Forms.TextBox
    Friend WithEvents LBL_THHeader As System.Windows.Forms.Label
    Friend WithEvents TXT_TH_Iter As System.Windows.Forms.TextBox
    Friend WithEvents TXT_TH_Out_Abs As System.Windows.Forms.TextBox
    Friend WithEvents TXT_TH_Out_Rel As System.Windows.Forms.TextBox
    Friend WithEvents LBL_QHeader As System.Windows.Forms.Label
    Friend WithEvents TXT_Q_Iter As System.Windows.Forms.TextBox
    Friend WithEvents TXT_Q_Out_Abs As System.Windows.Forms.TextBox
    Friend WithEvents TXT_Q_Out_Rel As System.Windows.Forms.TextBox
    Friend WithEvents LBL_CHeader As System.Windows.Forms.Label
    Friend WithEvents TXT_Concentration_Iter As System.Windows.Forms.TextBox
    Friend WithEvents TXT_Concentration_Out_Abs As System.Windows.Forms.TextBox
    Friend WithEvents TXT_Concentration_Out_Rel As System.Windows.Forms.TextBox
    Friend WithEvents LBL_Optimization As System.Windows.Forms.Label
    Friend WithEvents TXT_Opt_Iter As System.Windows.Forms.TextBox
    Friend WithEvents LBL_CostHeader As System.Windows.Forms.Label
    Friend WithEvents TXT_Cost As System.Windows.Forms.TextBox
    Friend WithEvents LBL_BestCostHeader As System.Windows.Forms.Label
    Friend WithEvents TXT_BestCost As System.Windows.Forms.TextBox
    Friend WithEvents LBL_OptMethodHeader As System.Windows.Forms.Label
    Friend WithEvents LBL_OptMethod As System.Windows.Forms.Label
    Friend WithEvents LBL_OptObjHeader As System.Windows.Forms.Label
    Friend WithEvents LBL_OptObj As System.Windows.Forms.Label
    Friend WithEvents PRG_Transient As System.Windows.Forms.ProgressBar
    Friend WithEvents LBL_PercentComplete As System.Windows.Forms.Label
    Friend WithEvents FRM_Criteria As System.Windows.Forms.GroupBox
    Friend WithEvents LBL_Pressure As System.Windows.Forms.Label
    Friend WithEvents LBL_TemperatureEnthalpy As System.Windows.Forms.Label
    Friend WithEvents LBL_Flow As System.Windows.Forms.Label
    Friend WithEvents LBL_Concentration As System.Windows.Forms.Label
    Friend WithEvents LBL_SolutionHeader As System.Windows.Forms.Label
    Friend WithEvents LBL_Solution As System.Windows.Forms.Label
    Friend WithEvents LBL_RelaxationHeader As System.Windows.Forms.Label
    Friend WithEvents LBL_Relaxation As System.Windows.Forms.Label
    Friend WithEvents LBL_MaxIterHeader As System.Windows.Forms.Label
    Friend WithEvents LBL_MaxIter As System.Windows.Forms.Label
    Friend WithEvents LST_Message As System.Windows.Forms.ListBox
    Friend WithEvents BTN_Pause As System.Windows.Forms.Button
    Friend WithEvents BTN_ViewOutput As System.Windows.Forms.Button
    Friend WithEvents BTN_ViewVisualResults As System.Windows.Forms.Button
    Friend WithEvents BTN_ViewGraphs As System.Windows.Forms.Button
    Friend WithEvents BTN_Cancel As System.Windows.Forms.Button
    Friend WithEvents TIM_Auto As System.Windows.Forms.Timer

End Class
