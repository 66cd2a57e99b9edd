<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TransferPipeLayoutCNFProperties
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
        Me.BTN_Control = New System.Windows.Forms.Button
        Me.BTN_Element = New System.Windows.Forms.Button
        Me.BTN_Bend = New System.Windows.Forms.Button
        Me.BTN_Rigid = New System.Windows.Forms.Button
        Me.BTN_ExpansionJoint = New System.Windows.Forms.Button
        Me.BTN_Restraint = New System.Windows.Forms.Button
        Me.BTN_Displacement = New System.Windows.Forms.Button
        Me.BTN_ForceMoment = New System.Windows.Forms.Button
        Me.BTN_UniformLoad = New System.Windows.Forms.Button
        Me.BTN_WindLoad = New System.Windows.Forms.Button
        Me.BTN_ElementOffset = New System.Windows.Forms.Button
        Me.BTN_AllowableStress = New System.Windows.Forms.Button
        Me.BTN_Intersection = New System.Windows.Forms.Button
        Me.BTN_Reducer = New System.Windows.Forms.Button
        Me.BTN_Flange = New System.Windows.Forms.Button
        Me.BTN_EquipmentLimit = New System.Windows.Forms.Button
        Me.LBL_Output = New System.Windows.Forms.Label
        Me.TXT_Output = New System.Windows.Forms.TextBox
        Me.BTN_UnitData = New System.Windows.Forms.Button
        Me.LST_Objects = New System.Windows.Forms.ListBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.btn_close = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'BTN_Control
        '
        Me.BTN_Control.Enabled = False
        Me.BTN_Control.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BTN_Control.Location = New System.Drawing.Point(12, 16)
        Me.BTN_Control.Name = "BTN_Control"
        Me.BTN_Control.Size = New System.Drawing.Size(142, 23)
        Me.BTN_Control.TabIndex = 1
        Me.BTN_Control.Text = "Control"
        Me.BTN_Control.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_Control.UseVisualStyleBackColor = True
        '
        'BTN_Element
        '
        Me.BTN_Element.Enabled = False
        Me.BTN_Element.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BTN_Element.Location = New System.Drawing.Point(12, 41)
        Me.BTN_Element.Name = "BTN_Element"
        Me.BTN_Element.Size = New System.Drawing.Size(142, 23)
        Me.BTN_Element.TabIndex = 2
        Me.BTN_Element.Text = "Element"
        Me.BTN_Element.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_Element.UseVisualStyleBackColor = True
        '
        'BTN_Bend
        '
        Me.BTN_Bend.Enabled = False
        Me.BTN_Bend.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BTN_Bend.Location = New System.Drawing.Point(12, 66)
        Me.BTN_Bend.Name = "BTN_Bend"
        Me.BTN_Bend.Size = New System.Drawing.Size(142, 23)
        Me.BTN_Bend.TabIndex = 4
        Me.BTN_Bend.Text = "Bend"
        Me.BTN_Bend.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_Bend.UseVisualStyleBackColor = True
        '
        'BTN_Rigid
        '
        Me.BTN_Rigid.Enabled = False
        Me.BTN_Rigid.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BTN_Rigid.Location = New System.Drawing.Point(12, 91)
        Me.BTN_Rigid.Name = "BTN_Rigid"
        Me.BTN_Rigid.Size = New System.Drawing.Size(142, 23)
        Me.BTN_Rigid.TabIndex = 6
        Me.BTN_Rigid.Text = "Rigid"
        Me.BTN_Rigid.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_Rigid.UseVisualStyleBackColor = True
        '
        'BTN_ExpansionJoint
        '
        Me.BTN_ExpansionJoint.Enabled = False
        Me.BTN_ExpansionJoint.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BTN_ExpansionJoint.Location = New System.Drawing.Point(12, 116)
        Me.BTN_ExpansionJoint.Name = "BTN_ExpansionJoint"
        Me.BTN_ExpansionJoint.Size = New System.Drawing.Size(142, 23)
        Me.BTN_ExpansionJoint.TabIndex = 8
        Me.BTN_ExpansionJoint.Text = "Expansion Joint"
        Me.BTN_ExpansionJoint.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_ExpansionJoint.UseVisualStyleBackColor = True
        '
        'BTN_Restraint
        '
        Me.BTN_Restraint.Enabled = False
        Me.BTN_Restraint.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BTN_Restraint.Location = New System.Drawing.Point(12, 141)
        Me.BTN_Restraint.Name = "BTN_Restraint"
        Me.BTN_Restraint.Size = New System.Drawing.Size(142, 23)
        Me.BTN_Restraint.TabIndex = 10
        Me.BTN_Restraint.Text = "Restraint"
        Me.BTN_Restraint.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_Restraint.UseVisualStyleBackColor = True
        '
        'BTN_Displacement
        '
        Me.BTN_Displacement.Enabled = False
        Me.BTN_Displacement.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BTN_Displacement.Location = New System.Drawing.Point(12, 166)
        Me.BTN_Displacement.Name = "BTN_Displacement"
        Me.BTN_Displacement.Size = New System.Drawing.Size(142, 23)
        Me.BTN_Displacement.TabIndex = 12
        Me.BTN_Displacement.Text = "Displacement"
        Me.BTN_Displacement.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_Displacement.UseVisualStyleBackColor = True
        '
        'BTN_ForceMoment
        '
        Me.BTN_ForceMoment.Enabled = False
        Me.BTN_ForceMoment.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BTN_ForceMoment.Location = New System.Drawing.Point(12, 191)
        Me.BTN_ForceMoment.Name = "BTN_ForceMoment"
        Me.BTN_ForceMoment.Size = New System.Drawing.Size(142, 23)
        Me.BTN_ForceMoment.TabIndex = 14
        Me.BTN_ForceMoment.Text = "Force-Moment"
        Me.BTN_ForceMoment.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_ForceMoment.UseVisualStyleBackColor = True
        '
        'BTN_UniformLoad
        '
        Me.BTN_UniformLoad.Enabled = False
        Me.BTN_UniformLoad.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BTN_UniformLoad.Location = New System.Drawing.Point(12, 216)
        Me.BTN_UniformLoad.Name = "BTN_UniformLoad"
        Me.BTN_UniformLoad.Size = New System.Drawing.Size(142, 23)
        Me.BTN_UniformLoad.TabIndex = 16
        Me.BTN_UniformLoad.Text = "Uniform Load"
        Me.BTN_UniformLoad.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_UniformLoad.UseVisualStyleBackColor = True
        '
        'BTN_WindLoad
        '
        Me.BTN_WindLoad.Enabled = False
        Me.BTN_WindLoad.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BTN_WindLoad.Location = New System.Drawing.Point(12, 241)
        Me.BTN_WindLoad.Name = "BTN_WindLoad"
        Me.BTN_WindLoad.Size = New System.Drawing.Size(142, 23)
        Me.BTN_WindLoad.TabIndex = 18
        Me.BTN_WindLoad.Text = "Wind Load"
        Me.BTN_WindLoad.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_WindLoad.UseVisualStyleBackColor = True
        '
        'BTN_ElementOffset
        '
        Me.BTN_ElementOffset.Enabled = False
        Me.BTN_ElementOffset.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BTN_ElementOffset.Location = New System.Drawing.Point(12, 266)
        Me.BTN_ElementOffset.Name = "BTN_ElementOffset"
        Me.BTN_ElementOffset.Size = New System.Drawing.Size(142, 23)
        Me.BTN_ElementOffset.TabIndex = 20
        Me.BTN_ElementOffset.Text = "Element Offset"
        Me.BTN_ElementOffset.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_ElementOffset.UseVisualStyleBackColor = True
        '
        'BTN_AllowableStress
        '
        Me.BTN_AllowableStress.Enabled = False
        Me.BTN_AllowableStress.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BTN_AllowableStress.Location = New System.Drawing.Point(12, 291)
        Me.BTN_AllowableStress.Name = "BTN_AllowableStress"
        Me.BTN_AllowableStress.Size = New System.Drawing.Size(142, 23)
        Me.BTN_AllowableStress.TabIndex = 22
        Me.BTN_AllowableStress.Text = "Allowable Stress"
        Me.BTN_AllowableStress.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_AllowableStress.UseVisualStyleBackColor = True
        '
        'BTN_Intersection
        '
        Me.BTN_Intersection.Enabled = False
        Me.BTN_Intersection.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BTN_Intersection.Location = New System.Drawing.Point(12, 316)
        Me.BTN_Intersection.Name = "BTN_Intersection"
        Me.BTN_Intersection.Size = New System.Drawing.Size(142, 23)
        Me.BTN_Intersection.TabIndex = 24
        Me.BTN_Intersection.Text = "Intersection"
        Me.BTN_Intersection.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_Intersection.UseVisualStyleBackColor = True
        '
        'BTN_Reducer
        '
        Me.BTN_Reducer.Enabled = False
        Me.BTN_Reducer.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BTN_Reducer.Location = New System.Drawing.Point(12, 341)
        Me.BTN_Reducer.Name = "BTN_Reducer"
        Me.BTN_Reducer.Size = New System.Drawing.Size(142, 23)
        Me.BTN_Reducer.TabIndex = 26
        Me.BTN_Reducer.Text = "Reducer"
        Me.BTN_Reducer.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_Reducer.UseVisualStyleBackColor = True
        '
        'BTN_Flange
        '
        Me.BTN_Flange.Enabled = False
        Me.BTN_Flange.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BTN_Flange.Location = New System.Drawing.Point(12, 366)
        Me.BTN_Flange.Name = "BTN_Flange"
        Me.BTN_Flange.Size = New System.Drawing.Size(142, 23)
        Me.BTN_Flange.TabIndex = 28
        Me.BTN_Flange.Text = "Flange"
        Me.BTN_Flange.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_Flange.UseVisualStyleBackColor = True
        '
        'BTN_EquipmentLimit
        '
        Me.BTN_EquipmentLimit.Enabled = False
        Me.BTN_EquipmentLimit.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BTN_EquipmentLimit.Location = New System.Drawing.Point(12, 391)
        Me.BTN_EquipmentLimit.Name = "BTN_EquipmentLimit"
        Me.BTN_EquipmentLimit.Size = New System.Drawing.Size(142, 23)
        Me.BTN_EquipmentLimit.TabIndex = 30
        Me.BTN_EquipmentLimit.Text = "Equipment Limit"
        Me.BTN_EquipmentLimit.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_EquipmentLimit.UseVisualStyleBackColor = True
        '
        'LBL_Output
        '
        Me.LBL_Output.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LBL_Output.Location = New System.Drawing.Point(157, 7)
        Me.LBL_Output.Name = "LBL_Output"
        Me.LBL_Output.Size = New System.Drawing.Size(429, 18)
        Me.LBL_Output.TabIndex = 33
        Me.LBL_Output.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'TXT_Output
        '
        Me.TXT_Output.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TXT_Output.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_Output.Location = New System.Drawing.Point(160, 88)
        Me.TXT_Output.Multiline = True
        Me.TXT_Output.Name = "TXT_Output"
        Me.TXT_Output.ReadOnly = True
        Me.TXT_Output.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TXT_Output.Size = New System.Drawing.Size(425, 351)
        Me.TXT_Output.TabIndex = 34
        '
        'BTN_UnitData
        '
        Me.BTN_UnitData.Enabled = False
        Me.BTN_UnitData.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BTN_UnitData.Location = New System.Drawing.Point(12, 416)
        Me.BTN_UnitData.Name = "BTN_UnitData"
        Me.BTN_UnitData.Size = New System.Drawing.Size(142, 23)
        Me.BTN_UnitData.TabIndex = 35
        Me.BTN_UnitData.Text = "Unit Data"
        Me.BTN_UnitData.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_UnitData.UseVisualStyleBackColor = True
        '
        'LST_Objects
        '
        Me.LST_Objects.FormattingEnabled = True
        Me.LST_Objects.Location = New System.Drawing.Point(160, 14)
        Me.LST_Objects.Name = "LST_Objects"
        Me.LST_Objects.Size = New System.Drawing.Size(425, 69)
        Me.LST_Objects.TabIndex = 36
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(572, 4)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(14, 10)
        Me.Button1.TabIndex = 37
        Me.Button1.Text = "Import"
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'btn_close
        '
        Me.btn_close.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btn_close.Image = My.Resources.Resources.aft16_close
        Me.btn_close.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn_close.Location = New System.Drawing.Point(274, 458)
        Me.btn_close.Name = "btn_close"
        Me.btn_close.Size = New System.Drawing.Size(75, 27)
        Me.btn_close.TabIndex = 38
        Me.btn_close.Text = "    Close"
        Me.btn_close.UseVisualStyleBackColor = False
        '
        'TransferPipeLayoutCNFProperties
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(597, 493)
        Me.ControlBox = False
        Me.Controls.Add(Me.btn_close)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.LST_Objects)
        Me.Controls.Add(Me.BTN_UnitData)
        Me.Controls.Add(Me.TXT_Output)
        Me.Controls.Add(Me.LBL_Output)
        Me.Controls.Add(Me.BTN_EquipmentLimit)
        Me.Controls.Add(Me.BTN_Flange)
        Me.Controls.Add(Me.BTN_Reducer)
        Me.Controls.Add(Me.BTN_Intersection)
        Me.Controls.Add(Me.BTN_AllowableStress)
        Me.Controls.Add(Me.BTN_ElementOffset)
        Me.Controls.Add(Me.BTN_WindLoad)
        Me.Controls.Add(Me.BTN_UniformLoad)
        Me.Controls.Add(Me.BTN_ForceMoment)
        Me.Controls.Add(Me.BTN_Displacement)
        Me.Controls.Add(Me.BTN_Restraint)
        Me.Controls.Add(Me.BTN_ExpansionJoint)
        Me.Controls.Add(Me.BTN_Rigid)
        Me.Controls.Add(Me.BTN_Bend)
        Me.Controls.Add(Me.BTN_Element)
        Me.Controls.Add(Me.BTN_Control)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "TransferPipeLayoutCNFProperties"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "CAESAR II Neutral File Properties"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BTN_Control As System.Windows.Forms.Button
    Friend WithEvents BTN_Element As System.Windows.Forms.Button
    Friend WithEvents BTN_Bend As System.Windows.Forms.Button
    Friend WithEvents BTN_Rigid As System.Windows.Forms.Button
    Friend WithEvents BTN_ExpansionJoint As System.Windows.Forms.Button
    Friend WithEvents BTN_Restraint As System.Windows.Forms.Button
    Friend WithEvents BTN_Displacement As System.Windows.Forms.Button
    Friend WithEvents BTN_ForceMoment As System.Windows.Forms.Button
    Friend WithEvents BTN_UniformLoad As System.Windows.Forms.Button
    Friend WithEvents BTN_WindLoad As System.Windows.Forms.Button
    Friend WithEvents BTN_ElementOffset As System.Windows.Forms.Button
    Friend WithEvents BTN_AllowableStress As System.Windows.Forms.Button
    Friend WithEvents BTN_Intersection As System.Windows.Forms.Button
    Friend WithEvents BTN_Reducer As System.Windows.Forms.Button
    Friend WithEvents BTN_Flange As System.Windows.Forms.Button
    Friend WithEvents BTN_EquipmentLimit As System.Windows.Forms.Button
    Friend WithEvents LBL_Output As System.Windows.Forms.Label
    Friend WithEvents TXT_Output As System.Windows.Forms.TextBox
    Friend WithEvents BTN_UnitData As System.Windows.Forms.Button
    Friend WithEvents LST_Objects As System.Windows.Forms.ListBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents btn_close As System.Windows.Forms.Button
End Class
