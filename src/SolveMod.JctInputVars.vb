' Builds display text for junction input fields, for one junction or a range of them, and writes
' it into a caller's string array. The fields are type, connected pipes, name, state, optimization
' description and linking. The routine first takes the time step from the analysis type and the
' index range from Index. For each requested field it then loops over that range, turning each
' entry into a junction object index through GetJctIndexOrValueFromOutFile. Entries with no
' junction object get the special NA text, except state, which falls back to GetSpecCondAndStatus.
Option Compare Text
Option Strict Off
Option Explicit On

Partial Module SolveMod

#Region "Output Streams and Counters for Transient Analysis"
	
	''' <summary>
	''' TempStrArray is written at positions InitIndex to FinalIndex, so its upper bound must reach
	''' FinalIndex. The TimeStep argument is reassigned below from the analysis type, so the value a
	''' caller passes does not reach the lookups.
	''' </summary>
	Friend Sub GetJctInputVars(ByRef TempStrArray As String(), ByRef InputType As Integer, ByRef Index As Integer, Optional ByVal TimeStep As Integer = -1)
		Dim CurCondition As Double
		Dim CurStatus As Integer
		Dim J As Integer
		Dim InitIndex As Integer
		Dim FinalIndex As Integer
		Dim IsTransient As Boolean
		Dim JctIndex As Integer
		Dim PipeCount As Integer
		Dim CurText As String

		'Find the ranges in requested values
		If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeSteady Then
			IsTransient = False
			TimeStep = 0
		Else
			IsTransient = True
			TimeStep = FORMOutput.CurrentStep
		End If
		
		' A positive Index fills only that slot, so Index = 5 writes just TempStrArray(5). An
		' Index of -1 covers every junction output item. Any other value, such as 0, covers 1 to
		' MaxJctIndex.
		If Index > 0 Then
			InitIndex = Index
			FinalIndex = Index
		ElseIf Index = - 1 Then 
			InitIndex = 1
			FinalIndex = MSJctOutput.NumItems
		Else
			InitIndex = 1
			FinalIndex = MaxJctIndex
		End If
		
		'Define what type of variable is requested to replicate input parameter
		Select Case InputType
			Case InputFieldsEnum.frm_Text
				For J = InitIndex To FinalIndex
					' Type, pipes, name and the optimization fields pass step 0 and False because
					' they are static model data. Only the state field passes the real TimeStep
					' and IsTransient.
					GetJctIndexOrValueFromOutFile(Index, J, InputType, 0, False, JctIndex, CurCondition)
					
					If JctIndex > 0 Then
						TempStrArray(J) = LanguageObj.GetLangString(LangGroupEnum.langgroupJCT_TYPE, JunctionTypeText(JctObj(JctIndex).JctType))
					Else
						TempStrArray(J) = GetSpecialOutputTextNA
					End If
				Next J
			Case InputFieldsEnum.frm_ModelSeg
				' PipeCount is zeroed once before the loop, not per junction, and is handed to
				' each ConnectPipeText call.
				PipeCount = 0
				For J = InitIndex To FinalIndex
					GetJctIndexOrValueFromOutFile(Index, J, InputType, 0, False, JctIndex, CurCondition)
					
					If JctIndex > 0 Then
						TempStrArray(J) = Solver3.ConnectPipeText(JctIndex, PipeCount)
					Else
						TempStrArray(J) = GetSpecialOutputTextNA
					End If
				Next J
			Case InputFieldsEnum.frm_ModelName
				For J = InitIndex To FinalIndex
					GetJctIndexOrValueFromOutFile(Index, J, InputType, 0, False, JctIndex, CurCondition)
					
					If JctIndex > 0 Then
						TempStrArray(J) = JctObj(JctIndex).Name
					Else
						TempStrArray(J) = GetSpecialOutputTextNA
					End If
				Next J
			Case InputFieldsEnum.frm_State
				For J = InitIndex To FinalIndex
					GetJctIndexOrValueFromOutFile(Index, J, InputType, TimeStep, IsTransient, JctIndex, CurCondition)
					
					If JctIndex > 0 Then
						CurStatus = JctObj(JctIndex).ModelStatus
					Else
						' Without a junction object, the status comes from the special condition
						' and status lookup for entry J at the chosen time step.
						CurStatus = GetSpecCondAndStatus(objtypesEnum.objtypeJct, J, InputFieldsEnum.frm_Status, TimeStep)
					End If
					
					' The English texts chosen here also serve as the keys for the language lookup
					' further down. Both eStateClosed and eStateVOpen map to "Closed By", which is
					' completed afterwards with what closed the junction.
					Select Case CurStatus
						Case VALVESTATUS.eStateNormal
							CurText = "Normal"
						Case VALVESTATUS.eStateClosedUser
							CurText = "Closed By User"
						Case VALVESTATUS.eStateOpenedUser
							CurText = "Opened By User"
						Case VALVESTATUS.eStateClosed, VALVESTATUS.eStateVOpen
							CurText = "Closed By"
						Case VALVESTATUS.eStateVClosed
							CurText = "Failed Closed"
						Case VALVESTATUS.eStateVFOpen
							CurText = "Failed Open"
						Case VALVESTATUS.eStateVCOpen
							CurText = "Cracked Open"
						Case VALVESTATUS.eStateVUndefined
							CurText = "Indeterminent"
						Case VALVESTATUS.eStateVFPOpen
							CurText = "Failed - Added Pressure"
						Case Else
							CurText = "Unavailable"
					End Select
					
					' A positive OutputLanguage translates the text, and otherwise the English
					' stays. In both branches a closed status appends the first closer of
					' JctClosedBy, or "Another Object" when the entry has no junction object.
					If LanguageObj.OutputLanguage > 0 Then
						If CurStatus = VALVESTATUS.eStateClosed Or CurStatus = VALVESTATUS.eStateVOpen Then
							If JctIndex > 0 Then
								CurText = LanguageObj.GetLangString(LangGroupEnum.langgroupJCT_STATUS, "Closed By") & " " & FirstClsBy(JctObj(JctIndex).JctClosedBy)
							Else
								CurText = LanguageObj.GetLangString(LangGroupEnum.langgroupJCT_STATUS, "Closed By") & " " & _
								LanguageObj.GetLangString(LangGroupEnum.langgroupJCT_STATUS, "Another Object")
							End If
						Else
							CurText = LanguageObj.GetLangString(LangGroupEnum.langgroupJCT_STATUS, CurText)
						End If
					Else
						If CurStatus = VALVESTATUS.eStateClosed Or CurStatus = VALVESTATUS.eStateVOpen Then
							If JctIndex > 0 Then
								CurText = CurText & " " & FirstClsBy(JctObj(JctIndex).JctClosedBy)
							Else
								CurText = CurText & " " & "Another Object"
							End If
						End If
					End If
					
					TempStrArray(J) = CurText
				Next J
			Case InputFieldsEnum.frm_OptLev_desc
				For J = InitIndex To FinalIndex
					GetJctIndexOrValueFromOutFile(Index, J, InputType, 0, False, JctIndex, CurCondition)
					
					If JctIndex > 0 Then
						' Only discrete and dependent design case levels show SolverCustomName,
						' and every other level shows NA.
						If JctObj(JctIndex).JctOptimizationLevel = optlevelEnum.optlevelDiscrete Then
							TempStrArray(J) = JctObj(JctIndex).SolverCustomName
						ElseIf JctObj(JctIndex).JctOptimizationLevel = optlevelEnum.optlevelDependentDesignCase Then 
							TempStrArray(J) = JctObj(JctIndex).SolverCustomName
						Else
							TempStrArray(J) = GetSpecialOutputTextNA
						End If
					Else
						TempStrArray(J) = GetSpecialOutputTextNA
					End If
				Next J
			Case InputFieldsEnum.frm_Linking_desc
				For J = InitIndex To FinalIndex
					GetJctIndexOrValueFromOutFile(Index, J, InputType, 0, False, JctIndex, CurCondition)
					
					If JctIndex > 0 Then
						If JctObj(JctIndex).JctOptimizationLevel = optlevelEnum.optlevelDiscrete Then
							' For a discrete level, OptLinking 0 means not linked and -1 marks the
							' basis junction. Any other value is printed as a junction number, so
							' 7 gives "Linked to J7".
							Select Case JctObj(JctIndex).OptLinking
								Case 0
									TempStrArray(J) = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Not linked")
								Case -1
									TempStrArray(J) = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Basis junction")
								Case Else
									TempStrArray(J) = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Linked to") & " J" & ToSTR(JctObj(JctIndex).OptLinking)
							End Select
						ElseIf JctObj(JctIndex).JctOptimizationLevel = optlevelEnum.optlevelDependentDesignCase Then
							' The dependent design case has no basis value, so any nonzero
							' OptLinking prints as a dependent link to that junction number.
							If JctObj(JctIndex).OptLinking = 0 Then
								TempStrArray(J) = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Not linked")
							Else
								TempStrArray(J) = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Dependent Linked to") & " J" & ToSTR(JctObj(JctIndex).OptLinking)
							End If
						Else
							TempStrArray(J) = GetSpecialOutputTextNA
						End If
					Else
						TempStrArray(J) = GetSpecialOutputTextNA
					End If
				Next J
		End Select
		
	End Sub
#End Region

End Module
