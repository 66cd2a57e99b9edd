' Builds the list of multi-dimensional pipe parameters a user can choose, keyed by integer
' parameter ID, and loads it into a checked list box. GetMDParamDictionary picks which entries
' appear based on the alternate loss method, the complexity level, whether heat transfer output is
' modeled, whether automated sizing is used and whether full cost info is shown. FillMDSelection
' takes that dictionary from GeneralPipeDataObj rather than from this instance, adds each entry,
' then checks the items already selected there. ClearAllMDParams empties the stored selection.
Option Strict Off
Option Explicit On
Imports EGIS.ShapeFileLib
Imports System.Windows.Forms
Imports Northwoods.Go


Partial Friend Class CPipe
	
	
	'Basic Properties--------------------------------------------------------------
	

	
	'Multi-Dimensional Parameters-------------------------------------------------
	
	
	
	
	Friend Function GetMDParamDictionary() As System.Collections.Generic.Dictionary(Of Integer, String)
		
		' Dictionary.Add throws on a repeated key, so IDs 13, 70 and 30 each take exactly one of
		' their alternative labels.
		Dim MDPD As New Dictionary(Of Integer, String)
		
		' Errors are trapped only when EXE_Mode is set; otherwise they propagate to the caller.
		If EXE_Mode Then On Error GoTo ErrorHandler
		
		With MDPD
			
			.Add(1, "Name")
			.Add(10, "Pipe Defined")
			.Add(7, "Length")
			.Add(9, "Hydraulic Diameter")
			.Add(11, "Roughness")
			
			' Either equivalent-length method, English or Metric, labels ID 13 "Added Equivalent
			' Length"; every other method labels it "Losses (K)".
			Select Case SystemData.AltLossFactorMethod
				Case alternateLossMethodEnum.alternateLossMethodEquivLength_English, alternateLossMethodEnum.alternateLossMethodEquivLength_Metric
					.Add(13, ("Added Equivalent Length"))
				Case Else
					.Add(13, "Losses (K)")
			End Select
			.Add(53, "Design Factor")
			.Add(54, "Design Factor For Losses")
			
			' A ComplexityLevel of 100 or more leaves out these entries and the heat transfer and
			' design alert blocks below.
			If ComplexityLevel < 100 Then
				.Add(51, "Design Factor Heat Transfer")
			End If
			If ComplexityLevel < 100 Then
				.Add(104, "Scaling Factor")
				.Add(105, "Scaled Hydraulic Diameter")
				.Add(12, "Number Parallel Pipes")
			End If
			
			.Add(28, "Initial Flow Guess")
			.Add(40, "Connected Junctions")
			.Add(8, "Geometry")
			.Add(4, "Material")
			.Add(5, "Size")
			.Add(6, "Type")
			
			If ComplexityLevel < 100 Then
				.Add(25, "HT Model/Thermal Boundary")
				.Add(26, "Ambient Temperature")
				.Add(142, "Ambient Fluid")
				.Add(141, "Ambient Fluid Velocity")
				.Add(27, "Heat Flux/Rate")
				
				.Add(146, "Heat Trace Type")
				.Add(144, "Heat Trace Flux")
				
				.Add(147, "Heat Trace Power Per Length")
				.Add(148, "Heat Trace Number of Turns")
				
				If OUTPUT.IsHeatTransferModeled Then
					.Add(70, "Heat Transfer Resistance Data")
				Else
					.Add(70, "Insulation Data")
				End If
				
				.Add(143, "Buried Pipe Information")
				
			End If 'Complexity
			
			.Add(55, "Outer Pipe ID")
			.Add(56, "Inner Pipe OD")

			.Add(66, "Duct Width")
			.Add(67, "Duct Height")
			.Add(57, "Flow Area")
			.Add(58, "Wetted Perimiter")
			.Add(59, "Coil Diameter")
			.Add(3, "Special Condition")
			If ComplexityLevel < 100 Then
				.Add(52, "Number of Design Alerts")
			End If
			
			.Add(2, "Show Number/Name/Size/Schedule")
			.Add(41, "Show On Workspace")
			.Add(42, "Show In Output")
			.Add(43, "Show On Visual Report")
			
			' ID 30 becomes "Sizing Level" when automated sizing is used, "Cost Report" when only
			' full cost info is shown, and is absent otherwise.
			If IsAutomatedSizingUsedAny() Then
				.Add(30, "Sizing Level")
				.Add(33, "Common Size Group")
				.Add(31, "Candidate Set")
				.Add(32, "Design Requirement List")
				.Add(110, "Zero Cost If Intitial")
			ElseIf Optimization.ShowFullCostInfo Then 
				.Add(30, "Cost Report")
			End If
			
			If Optimization.ShowFullCostInfo Then
				.Add(34, "Cost Databases Used")
				.Add(35, "Material Multipliers")
				.Add(37, "Installation Multipliers")
				.Add(38, "Maintenance Multipliers")
				.Add(36, "Fittings & Losses Multipliers")
				.Add(101, "Service Start")
				.Add(102, "Service End")
			End If
			
		End With
		
		Return MDPD
		
' After an error the function returns Nothing, not the partly built dictionary.
ErrorHandler: 
		HandleRoutineError("GetMDParamDictionary", "CPipe")
		Resume LocalExit
LocalExit: 
		Exit Function
		
	End Function
	Friend Sub FillMDSelection(ByRef LocalList As AFTCheckedListBox)
		Dim PD As Dictionary(Of Integer, String)
		Dim index As Integer
		Dim itemName As String
		Dim itemvalue As Integer
		Dim j As Integer
		
		If EXE_Mode Then On Error GoTo ErrorHandler
		
		With LocalList
			
			' The additions are bracketed by BindStart and BindEnd.
			.BindStart()
			
			PD = GeneralPipeDataObj.GetMDParamDictionary
			
			For	Each index In PD.Keys
				
				itemName = PD(index)
				
				itemvalue = index

				.AFTListAdd(itemName, itemvalue)
				
			Next index
			
			.BindEnd()
			
		End With
		
		With LocalList
			
			' Position j is used both in AFTList and in the list box, and an item is checked when
			' its ID has an MDParamIndex above zero.
			For j = 0 To .AFTList.Count - 1
				
				With .AFTList.Item(j)
					If GeneralPipeDataObj.MDParamIndex(.Value) > 0 Then .ListBox.SetItemChecked(j, True)
				End With
				
			Next 
			
			' now set the ALL to Unselected
			.SelectedIndex = - 1
		End With
		
ExitRoutine: 
		Exit Sub
		
ErrorHandler: 
		HandleRoutineError("FillMDSelection", "CPipe")
		Resume ExitRoutine
		
	End Sub
	
	Friend Sub ClearAllMDParams()
		
		If EXE_Mode Then On Error GoTo ErrorHandler
		
		Me.mvarNumMDParameters = 0
		' ReDim without Preserve discards the old entries and leaves a two-element array, indexes
		' 0 and 1.
		ReDim Me.mvarMDParameters(1)
		
ExitRoutine: 
		Exit Sub
		
ErrorHandler: 
		HandleRoutineError("ClearAllMDParams", "CPipe")
		Resume ExitRoutine
		
	End Sub
	
	
End Class
