Option Strict Off
Option Explicit On

Imports Arrow.CommandStack
Imports Arrow.CommandStack.Command
Imports System.Math
Imports System.Object
Imports System.Drawing.Bitmap
Imports System.Windows.Forms
Imports System.Drawing

Partial Friend Class PumpForm
	Inherits System.Windows.Forms.Form
    Implements JUNCTION.iCommonJunctionForm
    Implements JUNCTION.iSpecWinCurveData
    Implements JUNCTION.iCommonJunctionTransientform

#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart6()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PumpForm))
        Me.CMB_EventFirstObject_FirstEvent.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_EventFirstObject_FirstEvent.Location = New System.Drawing.Point(86, 82)
        Me.CMB_EventFirstObject_FirstEvent.Name = "CMB_EventFirstObject_FirstEvent"
        Me.CMB_EventFirstObject_FirstEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_EventFirstObject_FirstEvent.Size = New System.Drawing.Size(115, 21)
        Me.CMB_EventFirstObject_FirstEvent.TabIndex = 261
        Me.CMB_EventFirstLocation_FirstEvent.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_EventFirstLocation_FirstEvent.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_EventFirstLocation_FirstEvent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_EventFirstLocation_FirstEvent.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_EventFirstLocation_FirstEvent.Location = New System.Drawing.Point(204, 82)
        Me.CMB_EventFirstLocation_FirstEvent.Name = "CMB_EventFirstLocation_FirstEvent"
        Me.CMB_EventFirstLocation_FirstEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_EventFirstLocation_FirstEvent.Size = New System.Drawing.Size(83, 21)
        Me.CMB_EventFirstLocation_FirstEvent.TabIndex = 260
        Me.TXT_EventValue_FirstEvent.AcceptsReturn = True
        Me.TXT_EventValue_FirstEvent.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_EventValue_FirstEvent.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_EventValue_FirstEvent.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_EventValue_FirstEvent.Location = New System.Drawing.Point(86, 57)
        Me.TXT_EventValue_FirstEvent.MaxLength = 0
        Me.TXT_EventValue_FirstEvent.Name = "TXT_EventValue_FirstEvent"
        Me.TXT_EventValue_FirstEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_EventValue_FirstEvent.Size = New System.Drawing.Size(51, 21)
        Me.TXT_EventValue_FirstEvent.TabIndex = 259
        Me.CMB_EventValueUnits_FirstEvent.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_EventValueUnits_FirstEvent.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_EventValueUnits_FirstEvent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_EventValueUnits_FirstEvent.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_EventValueUnits_FirstEvent.Location = New System.Drawing.Point(140, 57)
        Me.CMB_EventValueUnits_FirstEvent.Name = "CMB_EventValueUnits_FirstEvent"
        Me.CMB_EventValueUnits_FirstEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_EventValueUnits_FirstEvent.Size = New System.Drawing.Size(112, 21)
        Me.CMB_EventValueUnits_FirstEvent.Sorted = True
        Me.CMB_EventValueUnits_FirstEvent.TabIndex = 258
        Me.CMB_EventParameter_FirstEvent.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_EventParameter_FirstEvent.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_EventParameter_FirstEvent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_EventParameter_FirstEvent.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_EventParameter_FirstEvent.Location = New System.Drawing.Point(86, 9)
        Me.CMB_EventParameter_FirstEvent.Name = "CMB_EventParameter_FirstEvent"
        Me.CMB_EventParameter_FirstEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_EventParameter_FirstEvent.Size = New System.Drawing.Size(201, 21)
        Me.CMB_EventParameter_FirstEvent.Sorted = True
        Me.CMB_EventParameter_FirstEvent.TabIndex = 257
        Me.LBL_Operator_FirstEvent.BackColor = System.Drawing.Color.Transparent
        Me.LBL_Operator_FirstEvent.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Operator_FirstEvent.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Operator_FirstEvent.Location = New System.Drawing.Point(9, 37)
        Me.LBL_Operator_FirstEvent.Name = "LBL_Operator_FirstEvent"
        Me.LBL_Operator_FirstEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Operator_FirstEvent.Size = New System.Drawing.Size(59, 16)
        Me.LBL_Operator_FirstEvent.TabIndex = 269
        Me.LBL_Operator_FirstEvent.Text = "Condition:"
        Me.LBL_EventSecondObject_FirstEvent.BackColor = System.Drawing.Color.Transparent
        Me.LBL_EventSecondObject_FirstEvent.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_EventSecondObject_FirstEvent.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_EventSecondObject_FirstEvent.Location = New System.Drawing.Point(9, 111)
        Me.LBL_EventSecondObject_FirstEvent.Name = "LBL_EventSecondObject_FirstEvent"
        Me.LBL_EventSecondObject_FirstEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_EventSecondObject_FirstEvent.Size = New System.Drawing.Size(77, 16)
        Me.LBL_EventSecondObject_FirstEvent.TabIndex = 268
        Me.LBL_EventSecondObject_FirstEvent.Text = "Second Pipe:"
        Me.LBL_EventFirstObject_FirstEvent.BackColor = System.Drawing.Color.Transparent
        Me.LBL_EventFirstObject_FirstEvent.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_EventFirstObject_FirstEvent.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_EventFirstObject_FirstEvent.Location = New System.Drawing.Point(9, 86)
        Me.LBL_EventFirstObject_FirstEvent.Name = "LBL_EventFirstObject_FirstEvent"
        Me.LBL_EventFirstObject_FirstEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_EventFirstObject_FirstEvent.Size = New System.Drawing.Size(79, 16)
        Me.LBL_EventFirstObject_FirstEvent.TabIndex = 267
        Me.LBL_EventFirstObject_FirstEvent.Text = "Junction:"
        Me.LBL_EventValue_FirstEvent.BackColor = System.Drawing.Color.Transparent
        Me.LBL_EventValue_FirstEvent.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_EventValue_FirstEvent.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_EventValue_FirstEvent.Location = New System.Drawing.Point(9, 61)
        Me.LBL_EventValue_FirstEvent.Name = "LBL_EventValue_FirstEvent"
        Me.LBL_EventValue_FirstEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_EventValue_FirstEvent.Size = New System.Drawing.Size(65, 16)
        Me.LBL_EventValue_FirstEvent.TabIndex = 266
        Me.LBL_EventValue_FirstEvent.Text = "Value:"
        Me.LBL_EventParameter_FirstEvent.BackColor = System.Drawing.Color.Transparent
        Me.LBL_EventParameter_FirstEvent.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_EventParameter_FirstEvent.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_EventParameter_FirstEvent.Location = New System.Drawing.Point(9, 13)
        Me.LBL_EventParameter_FirstEvent.Name = "LBL_EventParameter_FirstEvent"
        Me.LBL_EventParameter_FirstEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_EventParameter_FirstEvent.Size = New System.Drawing.Size(89, 16)
        Me.LBL_EventParameter_FirstEvent.TabIndex = 265
        Me.LBL_EventParameter_FirstEvent.Text = "Event Type:"
        Me.TAB_Event_SecondEvent.Appearance.PageClient.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_Event_SecondEvent.Appearance.PageClient.Options.UseBackColor = True
        Me.TAB_Event_SecondEvent.Controls.Add(Me.FRM_EventTab_SecondEvent)
        Me.TAB_Event_SecondEvent.Name = "TAB_Event_SecondEvent"
        Me.TAB_Event_SecondEvent.Size = New System.Drawing.Size(331, 275)
        Me.TAB_Event_SecondEvent.TabVisible = True
        Me.TAB_Event_SecondEvent.Text = "S&econd Event"
        Me.FRM_EventTab_SecondEvent.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_EventTab_SecondEvent.Controls.Add(Me.CMB_EventParameter_SecondEvent)
        Me.FRM_EventTab_SecondEvent.Controls.Add(Me.CMB_EventValueUnits_SecondEvent)
        Me.FRM_EventTab_SecondEvent.Controls.Add(Me.TXT_EventValue_SecondEvent)
        Me.FRM_EventTab_SecondEvent.Controls.Add(Me.CMB_EventFirstLocation_SecondEvent)
        Me.FRM_EventTab_SecondEvent.Controls.Add(Me.CMB_EventFirstObject_SecondEvent)
        Me.FRM_EventTab_SecondEvent.Controls.Add(Me.CMB_EventSecondLocation_SecondEvent)
        Me.FRM_EventTab_SecondEvent.Controls.Add(Me.CMB_EventSecondObject_SecondEvent)
        Me.FRM_EventTab_SecondEvent.Controls.Add(Me.CMB_EventOperator_SecondEvent)
        Me.FRM_EventTab_SecondEvent.Controls.Add(Me.LBL_EventParameter_SecondEvent)
        Me.FRM_EventTab_SecondEvent.Controls.Add(Me.LBL_EventValue_SecondEvent)
        Me.FRM_EventTab_SecondEvent.Controls.Add(Me.LBL_EventFirstObject_SecondEvent)
        Me.FRM_EventTab_SecondEvent.Controls.Add(Me.LBL_EventSecondObject_SecondEvent)
        Me.FRM_EventTab_SecondEvent.Controls.Add(Me.LBL_Operator_SecondEvent)
        Me.FRM_EventTab_SecondEvent.Cursor = System.Windows.Forms.Cursors.Default
        Me.FRM_EventTab_SecondEvent.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FRM_EventTab_SecondEvent.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_EventTab_SecondEvent.Location = New System.Drawing.Point(0, 0)
        Me.FRM_EventTab_SecondEvent.Name = "FRM_EventTab_SecondEvent"
        Me.FRM_EventTab_SecondEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_EventTab_SecondEvent.Size = New System.Drawing.Size(331, 275)
        Me.FRM_EventTab_SecondEvent.TabIndex = 0
        Me.CMB_EventParameter_SecondEvent.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_EventParameter_SecondEvent.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_EventParameter_SecondEvent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_EventParameter_SecondEvent.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_EventParameter_SecondEvent.Location = New System.Drawing.Point(86, 9)
        Me.CMB_EventParameter_SecondEvent.Name = "CMB_EventParameter_SecondEvent"
        Me.CMB_EventParameter_SecondEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_EventParameter_SecondEvent.Size = New System.Drawing.Size(201, 21)
        Me.CMB_EventParameter_SecondEvent.Sorted = True
        Me.CMB_EventParameter_SecondEvent.TabIndex = 1
        Me.CMB_EventValueUnits_SecondEvent.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_EventValueUnits_SecondEvent.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_EventValueUnits_SecondEvent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_EventValueUnits_SecondEvent.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_EventValueUnits_SecondEvent.Location = New System.Drawing.Point(140, 57)
        Me.CMB_EventValueUnits_SecondEvent.Name = "CMB_EventValueUnits_SecondEvent"
        Me.CMB_EventValueUnits_SecondEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_EventValueUnits_SecondEvent.Size = New System.Drawing.Size(112, 21)
        Me.CMB_EventValueUnits_SecondEvent.Sorted = True
        Me.CMB_EventValueUnits_SecondEvent.TabIndex = 6
        Me.TXT_EventValue_SecondEvent.AcceptsReturn = True
        Me.TXT_EventValue_SecondEvent.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_EventValue_SecondEvent.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_EventValue_SecondEvent.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_EventValue_SecondEvent.Location = New System.Drawing.Point(86, 57)
        Me.TXT_EventValue_SecondEvent.MaxLength = 0
        Me.TXT_EventValue_SecondEvent.Name = "TXT_EventValue_SecondEvent"
        Me.TXT_EventValue_SecondEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_EventValue_SecondEvent.Size = New System.Drawing.Size(51, 21)
        Me.TXT_EventValue_SecondEvent.TabIndex = 5
        Me.CMB_EventFirstLocation_SecondEvent.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_EventFirstLocation_SecondEvent.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_EventFirstLocation_SecondEvent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_EventFirstLocation_SecondEvent.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_EventFirstLocation_SecondEvent.Location = New System.Drawing.Point(204, 82)
        Me.CMB_EventFirstLocation_SecondEvent.Name = "CMB_EventFirstLocation_SecondEvent"
        Me.CMB_EventFirstLocation_SecondEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_EventFirstLocation_SecondEvent.Size = New System.Drawing.Size(83, 21)
        Me.CMB_EventFirstLocation_SecondEvent.TabIndex = 9
        Me.CMB_EventFirstObject_SecondEvent.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_EventFirstObject_SecondEvent.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_EventFirstObject_SecondEvent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_EventFirstObject_SecondEvent.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_EventFirstObject_SecondEvent.Location = New System.Drawing.Point(86, 82)
        Me.CMB_EventFirstObject_SecondEvent.Name = "CMB_EventFirstObject_SecondEvent"
        Me.CMB_EventFirstObject_SecondEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_EventFirstObject_SecondEvent.Size = New System.Drawing.Size(115, 21)
        Me.CMB_EventFirstObject_SecondEvent.TabIndex = 8
        Me.CMB_EventSecondLocation_SecondEvent.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_EventSecondLocation_SecondEvent.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_EventSecondLocation_SecondEvent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_EventSecondLocation_SecondEvent.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_EventSecondLocation_SecondEvent.Location = New System.Drawing.Point(204, 107)
        Me.CMB_EventSecondLocation_SecondEvent.Name = "CMB_EventSecondLocation_SecondEvent"
        Me.CMB_EventSecondLocation_SecondEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_EventSecondLocation_SecondEvent.Size = New System.Drawing.Size(83, 21)
        Me.CMB_EventSecondLocation_SecondEvent.TabIndex = 12
        Me.CMB_EventSecondObject_SecondEvent.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_EventSecondObject_SecondEvent.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_EventSecondObject_SecondEvent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_EventSecondObject_SecondEvent.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_EventSecondObject_SecondEvent.Location = New System.Drawing.Point(86, 107)
        Me.CMB_EventSecondObject_SecondEvent.Name = "CMB_EventSecondObject_SecondEvent"
        Me.CMB_EventSecondObject_SecondEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_EventSecondObject_SecondEvent.Size = New System.Drawing.Size(115, 21)
        Me.CMB_EventSecondObject_SecondEvent.TabIndex = 11
        Me.CMB_EventOperator_SecondEvent.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_EventOperator_SecondEvent.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_EventOperator_SecondEvent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_EventOperator_SecondEvent.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_EventOperator_SecondEvent.Location = New System.Drawing.Point(86, 33)
        Me.CMB_EventOperator_SecondEvent.Name = "CMB_EventOperator_SecondEvent"
        Me.CMB_EventOperator_SecondEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_EventOperator_SecondEvent.Size = New System.Drawing.Size(166, 21)
        Me.CMB_EventOperator_SecondEvent.TabIndex = 3
        Me.LBL_EventParameter_SecondEvent.BackColor = System.Drawing.Color.Transparent
        Me.LBL_EventParameter_SecondEvent.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_EventParameter_SecondEvent.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_EventParameter_SecondEvent.Location = New System.Drawing.Point(9, 13)
        Me.LBL_EventParameter_SecondEvent.Name = "LBL_EventParameter_SecondEvent"
        Me.LBL_EventParameter_SecondEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_EventParameter_SecondEvent.Size = New System.Drawing.Size(89, 16)
        Me.LBL_EventParameter_SecondEvent.TabIndex = 0
        Me.LBL_EventParameter_SecondEvent.Text = "Event Type:"
        Me.LBL_EventValue_SecondEvent.BackColor = System.Drawing.Color.Transparent
        Me.LBL_EventValue_SecondEvent.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_EventValue_SecondEvent.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_EventValue_SecondEvent.Location = New System.Drawing.Point(9, 61)
        Me.LBL_EventValue_SecondEvent.Name = "LBL_EventValue_SecondEvent"
        Me.LBL_EventValue_SecondEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_EventValue_SecondEvent.Size = New System.Drawing.Size(65, 16)
        Me.LBL_EventValue_SecondEvent.TabIndex = 4
        Me.LBL_EventValue_SecondEvent.Text = "Value:"
        Me.LBL_EventFirstObject_SecondEvent.BackColor = System.Drawing.Color.Transparent
        Me.LBL_EventFirstObject_SecondEvent.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_EventFirstObject_SecondEvent.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_EventFirstObject_SecondEvent.Location = New System.Drawing.Point(9, 86)
        Me.LBL_EventFirstObject_SecondEvent.Name = "LBL_EventFirstObject_SecondEvent"
        Me.LBL_EventFirstObject_SecondEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_EventFirstObject_SecondEvent.Size = New System.Drawing.Size(80, 16)
        Me.LBL_EventFirstObject_SecondEvent.TabIndex = 7
        Me.LBL_EventFirstObject_SecondEvent.Text = "Junction:"
        Me.LBL_EventSecondObject_SecondEvent.BackColor = System.Drawing.Color.Transparent
        Me.LBL_EventSecondObject_SecondEvent.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_EventSecondObject_SecondEvent.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_EventSecondObject_SecondEvent.Location = New System.Drawing.Point(9, 111)
        Me.LBL_EventSecondObject_SecondEvent.Name = "LBL_EventSecondObject_SecondEvent"
        Me.LBL_EventSecondObject_SecondEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_EventSecondObject_SecondEvent.Size = New System.Drawing.Size(77, 16)
        Me.LBL_EventSecondObject_SecondEvent.TabIndex = 10
        Me.LBL_EventSecondObject_SecondEvent.Text = "Second Pipe:"
        Me.LBL_Operator_SecondEvent.BackColor = System.Drawing.Color.Transparent
        Me.LBL_Operator_SecondEvent.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Operator_SecondEvent.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Operator_SecondEvent.Location = New System.Drawing.Point(9, 37)
        Me.LBL_Operator_SecondEvent.Name = "LBL_Operator_SecondEvent"
        Me.LBL_Operator_SecondEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Operator_SecondEvent.Size = New System.Drawing.Size(59, 16)
        Me.LBL_Operator_SecondEvent.TabIndex = 2
        Me.LBL_Operator_SecondEvent.Text = "Condition:"
        Me.TAB_Event_InertialData.Appearance.PageClient.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_Event_InertialData.Appearance.PageClient.Options.UseBackColor = True
        Me.TAB_Event_InertialData.Controls.Add(Me.FRM_EventTab_InertialData)
        Me.TAB_Event_InertialData.Name = "TAB_Event_InertialData"
        Me.TAB_Event_InertialData.Size = New System.Drawing.Size(331, 275)
        Me.TAB_Event_InertialData.TabVisible = True
        Me.TAB_Event_InertialData.Text = "Inertial Data"
        Me.FRM_EventTab_InertialData.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_EventTab_InertialData.Controls.Add(Me.FRM_RatedConditions)
        Me.FRM_EventTab_InertialData.Controls.Add(Me.BTN_EstimateInertia)
        Me.FRM_EventTab_InertialData.Controls.Add(Me.TXT_RatedSpeed)
        Me.FRM_EventTab_InertialData.Controls.Add(Me.TXT_Inertia)
        Me.FRM_EventTab_InertialData.Controls.Add(Me.CMB_InertiaUnits)
        Me.FRM_EventTab_InertialData.Controls.Add(Me.TXT_NumAngleIncr)
        Me.FRM_EventTab_InertialData.Controls.Add(Me.CMB_FourQuadDataSource)
        Me.FRM_EventTab_InertialData.Controls.Add(Me.OPT_AngleType_A)
        Me.FRM_EventTab_InertialData.Controls.Add(Me.OPT_AngleType_B)
        Me.FRM_EventTab_InertialData.Controls.Add(Me.IMG_AngleTypeDisabled_TypeB)
        Me.FRM_EventTab_InertialData.Controls.Add(Me.IMG_AngleTypeDisabled_TypeA)
        Me.FRM_EventTab_InertialData.Controls.Add(Me.LBL_RatedSpeed)
        Me.FRM_EventTab_InertialData.Controls.Add(Me.LBL_RatedSpeedUnits)
        Me.FRM_EventTab_InertialData.Controls.Add(Me.LBL_Inertia)
        Me.FRM_EventTab_InertialData.Controls.Add(Me.LBL_NumAngleIncr)
        Me.FRM_EventTab_InertialData.Controls.Add(Me.LBL_FourQuadDataSource)
        Me.FRM_EventTab_InertialData.Controls.Add(Me.IMG_AngleTypeEnabled_TypeA)
        Me.FRM_EventTab_InertialData.Controls.Add(Me.IMG_AngleTypeEnabled_TypeB)
        Me.FRM_EventTab_InertialData.Cursor = System.Windows.Forms.Cursors.Default
        Me.FRM_EventTab_InertialData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FRM_EventTab_InertialData.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_EventTab_InertialData.Location = New System.Drawing.Point(0, 0)
        Me.FRM_EventTab_InertialData.Name = "FRM_EventTab_InertialData"
        Me.FRM_EventTab_InertialData.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_EventTab_InertialData.Size = New System.Drawing.Size(331, 275)
        Me.FRM_EventTab_InertialData.TabIndex = 0
        Me.FRM_RatedConditions.Controls.Add(Me.OPT_RatedConditions_FourQuadInSteady)
        Me.FRM_RatedConditions.Controls.Add(Me.OPT_RatedConditions_SteadyState)
        Me.FRM_RatedConditions.Controls.Add(Me.OPT_RatedConditions_BEP)
        Me.FRM_RatedConditions.Location = New System.Drawing.Point(9, 153)
        Me.FRM_RatedConditions.Name = "FRM_RatedConditions"
        Me.FRM_RatedConditions.Size = New System.Drawing.Size(200, 58)
        Me.FRM_RatedConditions.TabIndex = 12
        Me.FRM_RatedConditions.TabStop = False
        Me.FRM_RatedConditions.Text = "Steady State Pump Curve"
        Me.OPT_RatedConditions_FourQuadInSteady.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_RatedConditions_FourQuadInSteady.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_RatedConditions_FourQuadInSteady.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_RatedConditions_FourQuadInSteady.Location = New System.Drawing.Point(7, 16)
        Me.OPT_RatedConditions_FourQuadInSteady.Name = "OPT_RatedConditions_FourQuadInSteady"
        Me.OPT_RatedConditions_FourQuadInSteady.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_RatedConditions_FourQuadInSteady.Size = New System.Drawing.Size(191, 19)
        Me.OPT_RatedConditions_FourQuadInSteady.TabIndex = 1
        Me.OPT_RatedConditions_FourQuadInSteady.TabStop = True
        Me.OPT_RatedConditions_FourQuadInSteady.Tag = "1"
        Me.OPT_RatedConditions_FourQuadInSteady.Text = "Use Four Quadrant Data"
        Me.OPT_RatedConditions_FourQuadInSteady.UseVisualStyleBackColor = False
        Me.OPT_RatedConditions_SteadyState.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_RatedConditions_SteadyState.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_RatedConditions_SteadyState.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_RatedConditions_SteadyState.Location = New System.Drawing.Point(7, 34)
        Me.OPT_RatedConditions_SteadyState.Name = "OPT_RatedConditions_SteadyState"
        Me.OPT_RatedConditions_SteadyState.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_RatedConditions_SteadyState.Size = New System.Drawing.Size(174, 19)
        Me.OPT_RatedConditions_SteadyState.TabIndex = 2
        Me.OPT_RatedConditions_SteadyState.TabStop = True
        Me.OPT_RatedConditions_SteadyState.Tag = "0"
        Me.OPT_RatedConditions_SteadyState.Text = "Use Data on Pump Model Tab"
        Me.OPT_RatedConditions_SteadyState.UseVisualStyleBackColor = False
        Me.OPT_RatedConditions_BEP.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_RatedConditions_BEP.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_RatedConditions_BEP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_RatedConditions_BEP.Location = New System.Drawing.Point(2, 11)
        Me.OPT_RatedConditions_BEP.Name = "OPT_RatedConditions_BEP"
        Me.OPT_RatedConditions_BEP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_RatedConditions_BEP.Size = New System.Drawing.Size(179, 19)
        Me.OPT_RatedConditions_BEP.TabIndex = 0
        Me.OPT_RatedConditions_BEP.TabStop = True
        Me.OPT_RatedConditions_BEP.Tag = "1"
        Me.OPT_RatedConditions_BEP.Text = "Use BEP from User Pump Curve"
        Me.OPT_RatedConditions_BEP.UseVisualStyleBackColor = False
        Me.TXT_RatedSpeed.AcceptsReturn = True
        Me.TXT_RatedSpeed.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_RatedSpeed.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_RatedSpeed.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_RatedSpeed.Location = New System.Drawing.Point(156, 5)
        Me.TXT_RatedSpeed.MaxLength = 0
        Me.TXT_RatedSpeed.Name = "TXT_RatedSpeed"
        Me.TXT_RatedSpeed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_RatedSpeed.Size = New System.Drawing.Size(54, 21)
        Me.TXT_RatedSpeed.TabIndex = 1
        Me.TXT_Inertia.AcceptsReturn = True
        Me.TXT_Inertia.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_Inertia.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_Inertia.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_Inertia.Location = New System.Drawing.Point(156, 29)
        Me.TXT_Inertia.MaxLength = 0
        Me.TXT_Inertia.Name = "TXT_Inertia"
        Me.TXT_Inertia.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_Inertia.Size = New System.Drawing.Size(55, 21)
        Me.TXT_Inertia.TabIndex = 4
        Me.CMB_InertiaUnits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_InertiaUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_InertiaUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_InertiaUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_InertiaUnits.Location = New System.Drawing.Point(215, 29)
        Me.CMB_InertiaUnits.Name = "CMB_InertiaUnits"
        Me.CMB_InertiaUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_InertiaUnits.Size = New System.Drawing.Size(100, 21)
        Me.CMB_InertiaUnits.TabIndex = 5
        Me.TXT_NumAngleIncr.AcceptsReturn = True
        Me.TXT_NumAngleIncr.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_NumAngleIncr.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_NumAngleIncr.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_NumAngleIncr.Location = New System.Drawing.Point(249, 78)
        Me.TXT_NumAngleIncr.MaxLength = 0
        Me.TXT_NumAngleIncr.Name = "TXT_NumAngleIncr"
        Me.TXT_NumAngleIncr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_NumAngleIncr.Size = New System.Drawing.Size(54, 21)
        Me.TXT_NumAngleIncr.TabIndex = 9
        Me.CMB_FourQuadDataSource.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_FourQuadDataSource.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_FourQuadDataSource.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_FourQuadDataSource.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_FourQuadDataSource.Items.AddRange(New Object() {"lol", "lol", "lol", "lol2", "lol2", "lol2"})
        Me.CMB_FourQuadDataSource.Location = New System.Drawing.Point(156, 53)
        Me.CMB_FourQuadDataSource.Name = "CMB_FourQuadDataSource"
        Me.CMB_FourQuadDataSource.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_FourQuadDataSource.Size = New System.Drawing.Size(159, 21)
        Me.CMB_FourQuadDataSource.Sorted = True
        Me.CMB_FourQuadDataSource.TabIndex = 7
        Me.OPT_AngleType_A.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_AngleType_A.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_AngleType_A.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_AngleType_A.Location = New System.Drawing.Point(18, 118)
        Me.OPT_AngleType_A.Name = "OPT_AngleType_A"
        Me.OPT_AngleType_A.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_AngleType_A.Size = New System.Drawing.Size(17, 19)
        Me.OPT_AngleType_A.TabIndex = 10
        Me.OPT_AngleType_A.TabStop = True
        Me.OPT_AngleType_A.Tag = "0"
        Me.OPT_AngleType_A.UseVisualStyleBackColor = False
        Me.OPT_AngleType_B.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_AngleType_B.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_AngleType_B.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_AngleType_B.Location = New System.Drawing.Point(157, 118)
        Me.OPT_AngleType_B.Name = "OPT_AngleType_B"
        Me.OPT_AngleType_B.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_AngleType_B.Size = New System.Drawing.Size(17, 19)
        Me.OPT_AngleType_B.TabIndex = 11
        Me.OPT_AngleType_B.TabStop = True
        Me.OPT_AngleType_B.Tag = "1"
        Me.OPT_AngleType_B.UseVisualStyleBackColor = False
        Me.IMG_AngleTypeDisabled_TypeB.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.IMG_AngleTypeDisabled_TypeB.Cursor = System.Windows.Forms.Cursors.Default
        Me.IMG_AngleTypeDisabled_TypeB.Image = CType(resources.GetObject("IMG_AngleTypeDisabled_TypeB.Image"), System.Drawing.Image)
        Me.IMG_AngleTypeDisabled_TypeB.Location = New System.Drawing.Point(176, 105)
        Me.IMG_AngleTypeDisabled_TypeB.Name = "IMG_AngleTypeDisabled_TypeB"
        Me.IMG_AngleTypeDisabled_TypeB.Size = New System.Drawing.Size(84, 42)
        Me.IMG_AngleTypeDisabled_TypeB.TabIndex = 251
        Me.IMG_AngleTypeDisabled_TypeB.TabStop = False
        Me.IMG_AngleTypeDisabled_TypeA.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.IMG_AngleTypeDisabled_TypeA.Cursor = System.Windows.Forms.Cursors.Default
        Me.IMG_AngleTypeDisabled_TypeA.Image = CType(resources.GetObject("IMG_AngleTypeDisabled_TypeA.Image"), System.Drawing.Image)
        Me.IMG_AngleTypeDisabled_TypeA.Location = New System.Drawing.Point(38, 105)
        Me.IMG_AngleTypeDisabled_TypeA.Name = "IMG_AngleTypeDisabled_TypeA"
        Me.IMG_AngleTypeDisabled_TypeA.Size = New System.Drawing.Size(108, 42)
        Me.IMG_AngleTypeDisabled_TypeA.TabIndex = 252
        Me.IMG_AngleTypeDisabled_TypeA.TabStop = False
        Me.LBL_RatedSpeed.BackColor = System.Drawing.Color.Transparent
        Me.LBL_RatedSpeed.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_RatedSpeed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_RatedSpeed.Location = New System.Drawing.Point(9, 8)
        Me.LBL_RatedSpeed.Name = "LBL_RatedSpeed"
        Me.LBL_RatedSpeed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_RatedSpeed.Size = New System.Drawing.Size(147, 19)
        Me.LBL_RatedSpeed.TabIndex = 0
        Me.LBL_RatedSpeed.Text = "Rated Pump Speed at 100%:"
        Me.LBL_RatedSpeedUnits.BackColor = System.Drawing.Color.Transparent
        Me.LBL_RatedSpeedUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_RatedSpeedUnits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_RatedSpeedUnits.Location = New System.Drawing.Point(215, 8)
        Me.LBL_RatedSpeedUnits.Name = "LBL_RatedSpeedUnits"
        Me.LBL_RatedSpeedUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_RatedSpeedUnits.Size = New System.Drawing.Size(42, 19)
        Me.LBL_RatedSpeedUnits.TabIndex = 2
        Me.LBL_RatedSpeedUnits.Text = "rpm"
        Me.LBL_Inertia.BackColor = System.Drawing.Color.Transparent
        Me.LBL_Inertia.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Inertia.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Inertia.Location = New System.Drawing.Point(9, 29)
        Me.LBL_Inertia.Name = "LBL_Inertia"
        Me.LBL_Inertia.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Inertia.Size = New System.Drawing.Size(126, 28)
        Me.LBL_Inertia.TabIndex = 3
        Me.LBL_Inertia.Text = "Rotating Inertia of Pump, Motor and Liquid:"
        Me.LBL_NumAngleIncr.BackColor = System.Drawing.Color.Transparent
        Me.LBL_NumAngleIncr.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_NumAngleIncr.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_NumAngleIncr.Location = New System.Drawing.Point(9, 82)
        Me.LBL_NumAngleIncr.Name = "LBL_NumAngleIncr"
        Me.LBL_NumAngleIncr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_NumAngleIncr.Size = New System.Drawing.Size(229, 19)
        Me.LBL_NumAngleIncr.TabIndex = 8
        Me.LBL_NumAngleIncr.Text = "Number of Data Points for &Four Quad Data:"
        Me.LBL_FourQuadDataSource.BackColor = System.Drawing.Color.Transparent
        Me.LBL_FourQuadDataSource.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_FourQuadDataSource.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_FourQuadDataSource.Location = New System.Drawing.Point(9, 58)
        Me.LBL_FourQuadDataSource.Name = "LBL_FourQuadDataSource"
        Me.LBL_FourQuadDataSource.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_FourQuadDataSource.Size = New System.Drawing.Size(140, 19)
        Me.LBL_FourQuadDataSource.TabIndex = 6
        Me.LBL_FourQuadDataSource.Text = "&Four Quad Data Source:"
        Me.IMG_AngleTypeEnabled_TypeA.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.IMG_AngleTypeEnabled_TypeA.Cursor = System.Windows.Forms.Cursors.Default
        Me.IMG_AngleTypeEnabled_TypeA.Image = CType(resources.GetObject("IMG_AngleTypeEnabled_TypeA.Image"), System.Drawing.Image)
        Me.IMG_AngleTypeEnabled_TypeA.Location = New System.Drawing.Point(38, 105)
        Me.IMG_AngleTypeEnabled_TypeA.Name = "IMG_AngleTypeEnabled_TypeA"
        Me.IMG_AngleTypeEnabled_TypeA.Size = New System.Drawing.Size(108, 42)
        Me.IMG_AngleTypeEnabled_TypeA.TabIndex = 256
        Me.IMG_AngleTypeEnabled_TypeA.TabStop = False
        Me.IMG_AngleTypeEnabled_TypeB.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.IMG_AngleTypeEnabled_TypeB.Cursor = System.Windows.Forms.Cursors.Default
        Me.IMG_AngleTypeEnabled_TypeB.Image = CType(resources.GetObject("IMG_AngleTypeEnabled_TypeB.Image"), System.Drawing.Image)
        Me.IMG_AngleTypeEnabled_TypeB.Location = New System.Drawing.Point(176, 105)
        Me.IMG_AngleTypeEnabled_TypeB.Name = "IMG_AngleTypeEnabled_TypeB"
        Me.IMG_AngleTypeEnabled_TypeB.Size = New System.Drawing.Size(84, 42)
        Me.IMG_AngleTypeEnabled_TypeB.TabIndex = 257
        Me.IMG_AngleTypeEnabled_TypeB.TabStop = False
        Me.LBL_trans_wInertSep.AutoSize = True
        Me.LBL_trans_wInertSep.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.LBL_trans_wInertSep.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LBL_trans_wInertSep.Font = New System.Drawing.Font("Microsoft Sans Serif", 1.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBL_trans_wInertSep.Location = New System.Drawing.Point(654, 21)
        Me.LBL_trans_wInertSep.Name = "LBL_trans_wInertSep"
        Me.LBL_trans_wInertSep.Size = New System.Drawing.Size(152, 4)
        Me.LBL_trans_wInertSep.TabIndex = 21
        Me.LBL_trans_wInertSep.Text = "                                                                                                                                                    "
        Me.LBL_trans_wInertSep.Visible = False
        Me.FRM_ApplyTransient.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_ApplyTransient.Controls.Add(Me.OPT_ApplyTransient_Ignore)
        Me.FRM_ApplyTransient.Controls.Add(Me.OPT_ApplyTransient_None)
        Me.FRM_ApplyTransient.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_ApplyTransient.Location = New System.Drawing.Point(11, 46)
        Me.FRM_ApplyTransient.Name = "FRM_ApplyTransient"
        Me.FRM_ApplyTransient.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_ApplyTransient.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_ApplyTransient.Size = New System.Drawing.Size(360, 63)
        Me.FRM_ApplyTransient.TabIndex = 2
        Me.FRM_ApplyTransient.TabStop = False
        Me.FRM_ApplyTransient.Text = "Transient Special Condition"
        Me.OPT_ApplyTransient_Ignore.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_ApplyTransient_Ignore.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_ApplyTransient_Ignore.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_ApplyTransient_Ignore.Location = New System.Drawing.Point(11, 36)
        Me.OPT_ApplyTransient_Ignore.Name = "OPT_ApplyTransient_Ignore"
        Me.OPT_ApplyTransient_Ignore.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_ApplyTransient_Ignore.Size = New System.Drawing.Size(129, 19)
        Me.OPT_ApplyTransient_Ignore.TabIndex = 1
        Me.OPT_ApplyTransient_Ignore.TabStop = True
        Me.OPT_ApplyTransient_Ignore.Tag = "1"
        Me.OPT_ApplyTransient_Ignore.Text = "I&gnore Transient Data"
        Me.OPT_ApplyTransient_Ignore.UseVisualStyleBackColor = False
        Me.OPT_ApplyTransient_None.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_ApplyTransient_None.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_ApplyTransient_None.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_ApplyTransient_None.Location = New System.Drawing.Point(11, 17)
        Me.OPT_ApplyTransient_None.Name = "OPT_ApplyTransient_None"
        Me.OPT_ApplyTransient_None.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_ApplyTransient_None.Size = New System.Drawing.Size(121, 19)
        Me.OPT_ApplyTransient_None.TabIndex = 0
        Me.OPT_ApplyTransient_None.TabStop = True
        Me.OPT_ApplyTransient_None.Tag = "0"
        Me.OPT_ApplyTransient_None.Text = "&None"
        Me.OPT_ApplyTransient_None.UseVisualStyleBackColor = False
        Me.LBL_trans_woutInertSep.AutoSize = True
        Me.LBL_trans_woutInertSep.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.LBL_trans_woutInertSep.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LBL_trans_woutInertSep.Font = New System.Drawing.Font("Microsoft Sans Serif", 1.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBL_trans_woutInertSep.Location = New System.Drawing.Point(653, 12)
        Me.LBL_trans_woutInertSep.Name = "LBL_trans_woutInertSep"
        Me.LBL_trans_woutInertSep.Size = New System.Drawing.Size(148, 4)
        Me.LBL_trans_woutInertSep.TabIndex = 18
        Me.LBL_trans_woutInertSep.Text = "                                                                                                                                                "
        Me.LBL_trans_woutInertSep.Visible = False
        Me.CMB_TransientModel.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_TransientModel.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_TransientModel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_TransientModel.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_TransientModel.Location = New System.Drawing.Point(105, 16)
        Me.CMB_TransientModel.Name = "CMB_TransientModel"
        Me.CMB_TransientModel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_TransientModel.Size = New System.Drawing.Size(356, 21)
        Me.CMB_TransientModel.TabIndex = 1
        Me.OPT_Trans_None.Appearance = System.Windows.Forms.Appearance.Button
        Me.OPT_Trans_None.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Trans_None.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Trans_None.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Trans_None.Location = New System.Drawing.Point(735, 26)
        Me.OPT_Trans_None.Name = "OPT_Trans_None"
        Me.OPT_Trans_None.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Trans_None.Size = New System.Drawing.Size(60, 60)
        Me.OPT_Trans_None.TabIndex = 17
        Me.OPT_Trans_None.TabStop = True
        Me.OPT_Trans_None.Tag = "0"
        Me.OPT_Trans_None.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.OPT_Trans_None.UseVisualStyleBackColor = False
        Me.OPT_Trans_None.Visible = False
        Me.LBL_TransientModel.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_TransientModel.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_TransientModel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_TransientModel.Location = New System.Drawing.Point(14, 21)
        Me.LBL_TransientModel.Name = "LBL_TransientModel"
        Me.LBL_TransientModel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_TransientModel.Size = New System.Drawing.Size(96, 14)
        Me.LBL_TransientModel.TabIndex = 0
        Me.LBL_TransientModel.Text = "Transient Model:"
        Me.TAB_Optional.Appearance.PageClient.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_Optional.Appearance.PageClient.Options.UseBackColor = True
        Me.TAB_Optional.Controls.Add(Me._FRM_TabFolder_5)
        Me.TAB_Optional.Name = "TAB_Optional"
        Me.TAB_Optional.Size = New System.Drawing.Size(822, 540)
        Me.TAB_Optional.TabVisible = True
        Me.TAB_Optional.Text = "O&ptional"
        Me._FRM_TabFolder_5.BackColor = System.Drawing.SystemColors.Control
        Me._FRM_TabFolder_5.Controls.Add(Me.CHK_ViscosityCorrection)
        Me._FRM_TabFolder_5.Controls.Add(Me.FRM_NumParallelPumps)
        Me._FRM_TabFolder_5.Controls.Add(Me.FRM_Design)
        Me._FRM_TabFolder_5.Controls.Add(Me.FRM_InitialPressure)
        Me._FRM_TabFolder_5.Controls.Add(Me.FRM_Display)
        Me._FRM_TabFolder_5.Controls.Add(Me.FRM_Icon)
        Me._FRM_TabFolder_5.Controls.Add(Me.FRM_Viscosity)
        Me._FRM_TabFolder_5.Controls.Add(Me.FRM_AddEfficiencyData)
        Me._FRM_TabFolder_5.Controls.Add(Me.FRM_SpecialCondition)
        Me._FRM_TabFolder_5.Controls.Add(Me.FRM_ImpellerDia)
        Me._FRM_TabFolder_5.Controls.Add(Me.FRM_ShaftSize)
        Me._FRM_TabFolder_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._FRM_TabFolder_5.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_TabFolder_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FRM_TabFolder_5.Location = New System.Drawing.Point(0, 0)
        Me._FRM_TabFolder_5.Name = "_FRM_TabFolder_5"
        Me._FRM_TabFolder_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FRM_TabFolder_5.Size = New System.Drawing.Size(822, 540)
        Me._FRM_TabFolder_5.TabIndex = 0
        Me._FRM_TabFolder_5.Text = "Frame1"
        Me.CHK_ViscosityCorrection.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_ViscosityCorrection.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_ViscosityCorrection.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_ViscosityCorrection.Location = New System.Drawing.Point(240, 120)
        Me.CHK_ViscosityCorrection.Name = "CHK_ViscosityCorrection"
        Me.CHK_ViscosityCorrection.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_ViscosityCorrection.Size = New System.Drawing.Size(155, 19)
        Me.CHK_ViscosityCorrection.TabIndex = 7
        Me.CHK_ViscosityCorrection.Text = "&Use Viscosity Correction"
        Me.CHK_ViscosityCorrection.UseVisualStyleBackColor = False
        Me.FRM_NumParallelPumps.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_NumParallelPumps.Controls.Add(Me.CMB_NumPumps)
        Me.FRM_NumParallelPumps.Controls.Add(Me.OPT_MultiplePumps_OnePump)
        Me.FRM_NumParallelPumps.Controls.Add(Me.OPT_MultiplePumps_Parallel)
        Me.FRM_NumParallelPumps.Controls.Add(Me.OPT_MultiplePumps_Series)
        Me.FRM_NumParallelPumps.Controls.Add(Me.LBL_NumPumps)
        Me.FRM_NumParallelPumps.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_NumParallelPumps.Location = New System.Drawing.Point(564, 14)
        Me.FRM_NumParallelPumps.Name = "FRM_NumParallelPumps"
        Me.FRM_NumParallelPumps.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_NumParallelPumps.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_NumParallelPumps.Size = New System.Drawing.Size(195, 100)
        Me.FRM_NumParallelPumps.TabIndex = 3
        Me.FRM_NumParallelPumps.TabStop = False
        Me.FRM_NumParallelPumps.Text = "Number of P&umps at This Location"
        Me.CMB_NumPumps.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_NumPumps.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_NumPumps.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_NumPumps.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_NumPumps.Location = New System.Drawing.Point(134, 47)
        Me.CMB_NumPumps.Name = "CMB_NumPumps"
        Me.CMB_NumPumps.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_NumPumps.Size = New System.Drawing.Size(52, 21)
        Me.CMB_NumPumps.TabIndex = 4
        Me.OPT_MultiplePumps_OnePump.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_MultiplePumps_OnePump.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_MultiplePumps_OnePump.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_MultiplePumps_OnePump.Location = New System.Drawing.Point(10, 19)
        Me.OPT_MultiplePumps_OnePump.Name = "OPT_MultiplePumps_OnePump"
        Me.OPT_MultiplePumps_OnePump.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_MultiplePumps_OnePump.Size = New System.Drawing.Size(129, 19)
        Me.OPT_MultiplePumps_OnePump.TabIndex = 0
        Me.OPT_MultiplePumps_OnePump.TabStop = True
        Me.OPT_MultiplePumps_OnePump.Tag = "0"
        Me.OPT_MultiplePumps_OnePump.Text = "One Pump"
        Me.OPT_MultiplePumps_OnePump.UseVisualStyleBackColor = False
        Me.OPT_MultiplePumps_Parallel.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_MultiplePumps_Parallel.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_MultiplePumps_Parallel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_MultiplePumps_Parallel.Location = New System.Drawing.Point(10, 39)
        Me.OPT_MultiplePumps_Parallel.Name = "OPT_MultiplePumps_Parallel"
        Me.OPT_MultiplePumps_Parallel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_MultiplePumps_Parallel.Size = New System.Drawing.Size(68, 19)
        Me.OPT_MultiplePumps_Parallel.TabIndex = 1
        Me.OPT_MultiplePumps_Parallel.TabStop = True
        Me.OPT_MultiplePumps_Parallel.Tag = "1"
        Me.OPT_MultiplePumps_Parallel.Text = "Parallel"
        Me.OPT_MultiplePumps_Parallel.UseVisualStyleBackColor = False
        Me.OPT_MultiplePumps_Series.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_MultiplePumps_Series.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_MultiplePumps_Series.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_MultiplePumps_Series.Location = New System.Drawing.Point(10, 59)
        Me.OPT_MultiplePumps_Series.Name = "OPT_MultiplePumps_Series"
        Me.OPT_MultiplePumps_Series.RightToLeft = System.Windows.Forms.RightToLeft.No
    End Sub
#End Region
End Class
