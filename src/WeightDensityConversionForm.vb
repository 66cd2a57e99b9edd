' Dialog that works out a material density from a pipe's inside diameter, outside diameter and
' weight per unit length. Each input edit clears the shown result and rechecks whether Convert can
' be enabled. Convert turns the inputs into feet and lbm per foot, divides the weight by the
' annular cross-section area, and shows the density in the chosen units. OK is enabled only while
' a result is shown, and the Cancelled field records whether the dialog was closed through Cancel.
Partial Friend Class WeightDensityConversionForm
	Inherits System.Windows.Forms.Form
	
	
	''' <summary>
	''' Reset to False on load and set to True only by the Cancel button, so it stays False when the
	''' dialog closes through OK.
	''' </summary>
	Friend Cancelled As Boolean
	
	Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click
		
		Cancelled = True
		Me.Close()

	End Sub
	
	Private Sub BTN_Convert_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Convert.Click
		
		Dim PipeOD, PipeID, Area As Single
		Dim MaterialDensity, UnitWeight As Single
		
		Dim InputCheck As String
		Dim Conflicts As Boolean
		Dim NoValue As Boolean
		
		Dim errormessage As String
		
		Conflicts = False
		NoValue = False

		'Id
		InputCheck = TXT_ID.Text
		PipeID = CodeBase.CommonNumbers.CSingle(InputCheck, Conflicts, NoValue) * UNITS.Convert_To_Feet(CMB_DiameterUnits.Text)
		
		'OD
		InputCheck = TXT_OD.Text
		NoValue = False
		Conflicts = False
		PipeOD = CodeBase.CommonNumbers.CSingle(InputCheck, NoValue, Conflicts) * UNITS.Convert_To_Feet(CMB_DiameterUnits.Text)

		' Equal or reversed diameters are rejected here because CheckCalcEnabled only checks that
		' each value is positive; without this check the area below would be zero or negative.
		If PipeID >= PipeOD Then
			errormessage = "Pipe Outside Diameter must be greater than the Inside Diameter."
			CodeBase.COMMON.ShowMessage(errormessage, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
			Exit Sub
		End If
		
		'UnitWeight
		InputCheck = TXT_UnitWeight.Text
		NoValue = False
		Conflicts = False
		UnitWeight = CodeBase.CommonNumbers.CSingle(InputCheck, NoValue, Conflicts) * UNITS.Convert_To_lbm_p_ft(CMB_UnitWeightUnits.Text)
		
		' Annulus area, π/4 times (OD² − ID²) in square feet. For example, an OD of 2 ft and an ID
		' of 1 ft give 0.7854 × 3 ≈ 2.356 ft², and a unit weight of 10 lbm/ft then yields about
		' 4.24 lbm/ft³ before the output conversion.
		Area = CSng(0.785398175 * (PipeOD ^ 2 - PipeID ^ 2))
		MaterialDensity = UnitWeight / Area
		
		TXT_MaterialDensity.Text = CodeBase.CommonStrings.ToSTR(MaterialDensity * UNITS.Convert_From_lbm_ft3(CMB_DensityUnits.Text))
		
	End Sub
	
	Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_OK.Click
        Me.Close()
	End Sub
	
	''' <summary>
	''' Changing the diameter units reinterprets the entered numbers, so the stale result is
	''' cleared, which also disables OK through the result's TextChanged handler.
	''' </summary>
	Private Sub CMB_DiameterUnits_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_DiameterUnits.SelectedIndexChanged
        TXT_MaterialDensity.Text = ""
	End Sub
	
	Private Sub CMB_UnitWeightUnits_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_UnitWeightUnits.SelectedIndexChanged
        TXT_MaterialDensity.Text = ""
	End Sub
	
	Private Sub CMB_DensityUnits_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_DensityUnits.SelectedIndexChanged
        ' A density-unit change only rescales the output, so an existing result is recomputed in
        ' the new units; nothing happens while no result is shown.
        If (BTN_Convert.Enabled) And (Not String.IsNullOrEmpty(TXT_MaterialDensity.Text)) Then
            BTN_Convert_Click(BTN_Convert, New System.EventArgs())
        End If
	End Sub
	
	Private Sub WeightDensityConversionForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
		Call CommonControls.SetFonts(Me)
		
		'Initialize
		Cancelled = False
		
		CodeBase.CommonControls.CenterForm(Me)
		
		' Convert reads the current text of these three lists to look up its conversion factors.
		Call UNITS.Load_Density_Units(CMB_DensityUnits)
		Call UNITS.Load_WeightPerLength_Units(CMB_UnitWeightUnits)
		Call UNITS.Load_Diameter_Units(CMB_DiameterUnits)

		CodeBase.CommonControls.EnableTextBox(Me.TXT_MaterialDensity, False, False, False)
		
	End Sub
	
	Private Sub TXT_MaterialDensity_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_MaterialDensity.TextChanged
        If String.IsNullOrEmpty(TXT_MaterialDensity.Text) Then
            BTN_OK.Enabled = False
        Else
            BTN_OK.Enabled = True
        End If
	End Sub
	
	Private Sub TXT_ID_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_ID.TextChanged
        TXT_MaterialDensity.Text = ""
        Call CheckCalcEnabled()
	End Sub
	
	Private Sub TXT_OD_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_OD.TextChanged
        TXT_MaterialDensity.Text = ""
        Call CheckCalcEnabled()
	End Sub
	
	Private Sub CheckCalcEnabled()
		Dim ID_Good, OD_Good, UnitWeight_Good As Boolean
		Dim InputCheck As String
		Dim NoValue As Boolean
		Dim Conflicts As Boolean
		
		'ID
		InputCheck = TXT_ID.Text
		ID_Good = (CodeBase.CommonNumbers.CSingle(InputCheck, Conflicts, NoValue) > 0)
		
		'OD
		InputCheck = TXT_OD.Text
		NoValue = False
		Conflicts = False
		' Each flag ANDs the previous one, so Convert is enabled only when the ID, OD and unit
		' weight all parse above zero; an ID of 0 therefore keeps Convert disabled.
		OD_Good = ID_Good And (CodeBase.CommonNumbers.CSingle(InputCheck, Conflicts, NoValue) > 0)
		
		'Unit Weight
		InputCheck = TXT_UnitWeight.Text
		NoValue = False
		Conflicts = False
		UnitWeight_Good = OD_Good And (CodeBase.CommonNumbers.CSingle(InputCheck, Conflicts, NoValue) > 0)
		
		If UnitWeight_Good Then
			BTN_Convert.Enabled = True
		Else
			BTN_Convert.Enabled = False
		End If
	End Sub
	
	Private Sub TXT_UnitWeight_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_UnitWeight.TextChanged
        TXT_MaterialDensity.Text = ""
        Call CheckCalcEnabled()
	End Sub
End Class
