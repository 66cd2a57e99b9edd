' Copies the optimizer's design-variable results onto the pipe objects, then warns when an
' optimized size sits at the edge of its common size group. TransferContinuousDataToPipes clears
' each pipe's continuous sizes and discrete counts, fills them through DesignVariablePointer from
' DesignVariableValue and ContinuousDesignVariableValue, and lastly copies them onto linked pipes
' from the pipe they point to. CheckLimitingPipeSizes compares each optimized pipe's solver
' diameter, duct width or duct height with the first and last entries of its size range and adds
' cautions to the output warning list. Both work on shared module state such as PipeObj,
' PipeSizeRange and OptimizationData.
Partial Module Optimization

#Region "Optimize Pipe To Pipe Demand"

	''' <summary>
	''' The sign of DesignVariablePointer(J) carries meaning: its absolute value is the pipe index,
	''' and for rectangular ducts a positive pointer is a width variable and a negative one a height
	''' variable. Pipes not reached by any design variable or link keep the zeros set first.
	''' </summary>
	Friend Sub TransferContinuousDataToPipes()

		'---------------------------------------------------------------
		'Transfers the data associated with continuous variable 
		'determination to the pipes.  This is necessary for
		'pipes in parallel, but is also done for series pipes to 
		'allow easier checking of size range limits.
		'---------------------------------------------------------------

		Dim I As Integer
		Dim J As Integer
		Dim K As Integer
		Dim DiscreteBottom As Integer
		Dim DiscreteTop As Integer
		Dim DiscreteNBelowContinuous As Boolean

		'zero the number of discrete variables from cont
		For I = 1 To MaxPipeIndex
			' The reset comes before the early exit, so when the sub returns early every pipe from
			' 1 to MaxPipeIndex is still left with zero sizes and zero counts.
			With PipeObj(I)
				.DiaNumDiscreteFromCont = 0
				.WidthNumDiscreteFromCont = 0
				.HeightNumDiscreteFromCont = 0
				.ContinuousDiaFt = 0.0
				.ContinuousWidthFt = 0.0
				.ContinuousHeightFt = 0.0
			End With
		Next I

		' Leave after the reset when OptimizationData.Method is 5 or there are no design
		' variables.
		If OptimizationData.Method = 5 Or NumDesignVariables = 0 Then Exit Sub

		'assign the data to design variables
		For J = 1 To NumDesignVariables
			' Abs is needed because height variables of ducts are stored with a negative pointer.
			I = System.Math.Abs(DesignVariablePointer(J))
			Dim PipeSizeName As String = PipeObj(I).PipeSizeRangeName
			' The range number returned here is used directly as the PipeSizeRange index in the
			' BestDiscrete branches below.
			Dim PipeSizeRangeIndex As Integer = GetPipeSizeRangeNumber(PipeSizeName)
			If PipeObj(I).Geometry <> PipeGeometryEnum.Rectangle Then
				'schedule diameter variable
				If OptimizationData.OptimizeLevel = OptimizeLevelEnum.Continuous Then
					' At the Continuous level the solved value is itself the continuous size, and
					' no discrete count is worked out.
					PipeObj(I).ContinuousDiaFt = DesignVariableValue(J)
				ElseIf OptimizationData.OptimizeLevel = OptimizeLevelEnum.BestDiscrete And ContinuousDesignVariableValue IsNot Nothing Then
					PipeObj(I).ContinuousDiaFt = ContinuousDesignVariableValue(J)
					With PipeSizeRange(PipeSizeRangeIndex)
						DiscreteBottom = 0
						DiscreteTop = 0
						DiscreteNBelowContinuous = False
						For K = 1 To .NumDiscreteSizes
							' For each list entry, three tests run: a continuous value within
							' NearRealNumbers' 0.99999 tolerance of an entry sets the flag, a
							' discrete value matching an entry sets DiscreteTop to that position,
							' and the first entry strictly above the continuous value sets
							' DiscreteBottom. The loop leaves once both positions are nonzero, or
							' else runs to the end of the list.
							If NearRealNumbers(ContinuousDesignVariableValue(J), .DiscreteSizeList(K).TrueDiameter, 0.99999) Then DiscreteNBelowContinuous = True
							If NearRealNumbers(DesignVariableValue(J), .DiscreteSizeList(K).TrueDiameter, 0.99999) Then DiscreteTop = K
							If ContinuousDesignVariableValue(J) < .DiscreteSizeList(K).TrueDiameter And DiscreteBottom = 0 Then DiscreteBottom = K
							If DiscreteBottom > 0 And DiscreteTop > 0 Then Exit For
						Next K
						' A continuous value that lands on a list entry gives a count of 0,
						' whatever the discrete result.
						If DiscreteNBelowContinuous Then
							PipeObj(I).DiaNumDiscreteFromCont = 0
						ElseIf DiscreteTop >= DiscreteBottom Then
							' This is the inclusive count of entries from the first one above the
							' continuous value up to the matched discrete one. Example: continuous
							' between entries 2 and 3, discrete at entry 4, so Bottom = 3, Top = 4
							' and the count is 2. When neither position is found, both are 0 and
							' the count is 1.
							PipeObj(I).DiaNumDiscreteFromCont = DiscreteTop - DiscreteBottom + 1
						Else
							' The discrete size lies below the continuous one, or was not matched.
							' Example: discrete at entry 2 with Bottom = 3 gives -1; no match with
							' Bottom = 3 gives -3.
							PipeObj(I).DiaNumDiscreteFromCont = DiscreteTop - DiscreteBottom		'0 or negative => Disc endd below cont
						End If
					End With
				End If

			ElseIf PipeObj(I).Geometry = PipeGeometryEnum.Rectangle Then
				'inverse duct width variable
				If DesignVariablePointer(J) > 0 Then
					'schedule width variable
					If OptimizationData.OptimizeLevel = OptimizeLevelEnum.Continuous Then
						' A width variable is handled the same way as a diameter, but against
						' DiscreteWidthList and NumDiscreteWidths, storing into the width fields.
						PipeObj(I).ContinuousWidthFt = DesignVariableValue(J)
					ElseIf OptimizationData.OptimizeLevel = OptimizeLevelEnum.BestDiscrete And ContinuousDesignVariableValue IsNot Nothing Then
						PipeObj(I).ContinuousWidthFt = ContinuousDesignVariableValue(J)
						With PipeSizeRange(PipeSizeRangeIndex)
							DiscreteBottom = 0
							DiscreteTop = 0
							DiscreteNBelowContinuous = False
							For K = 1 To .NumDiscreteWidths
								If NearRealNumbers(ContinuousDesignVariableValue(J), .DiscreteWidthList(K).TrueDuctWidth, 0.99999) Then DiscreteNBelowContinuous = True
								If NearRealNumbers(DesignVariableValue(J), .DiscreteWidthList(K).TrueDuctWidth, 0.99999) Then DiscreteTop = K
								If ContinuousDesignVariableValue(J) < .DiscreteWidthList(K).TrueDuctWidth And DiscreteBottom = 0 Then DiscreteBottom = K
								If DiscreteBottom > 0 And DiscreteTop > 0 Then Exit For
							Next K
							If DiscreteNBelowContinuous Then
								PipeObj(I).WidthNumDiscreteFromCont = 0
							ElseIf DiscreteTop >= DiscreteBottom Then
								PipeObj(I).WidthNumDiscreteFromCont = DiscreteTop - DiscreteBottom + 1
							Else
								PipeObj(I).WidthNumDiscreteFromCont = DiscreteTop - DiscreteBottom		'0 or negative -> Disc end below cont
							End If
						End With
					End If
				ElseIf DesignVariablePointer(J) < 0 Then
					'inverse height variable in duct
					If OptimizationData.OptimizeLevel = OptimizeLevelEnum.Continuous Then
						' A height variable follows the same steps, against DiscreteHeightList and
						' NumDiscreteHeights.
						PipeObj(I).ContinuousHeightFt = DesignVariableValue(J)
					ElseIf OptimizationData.OptimizeLevel = OptimizeLevelEnum.BestDiscrete And ContinuousDesignVariableValue IsNot Nothing Then
						PipeObj(I).ContinuousHeightFt = ContinuousDesignVariableValue(J)
						With PipeSizeRange(PipeSizeRangeIndex)
							DiscreteBottom = 0
							DiscreteTop = 0
							DiscreteNBelowContinuous = False
							For K = 1 To .NumDiscreteHeights
								If NearRealNumbers(ContinuousDesignVariableValue(J), .DiscreteHeightList(K).TrueDuctHeight, 0.99999) Then DiscreteNBelowContinuous = True
								If NearRealNumbers(DesignVariableValue(J), .DiscreteHeightList(K).TrueDuctHeight, 0.99999) Then DiscreteTop = K
								If ContinuousDesignVariableValue(J) < .DiscreteHeightList(K).TrueDuctHeight And DiscreteBottom = 0 Then DiscreteBottom = K
								If DiscreteBottom > 0 And DiscreteTop > 0 Then Exit For
							Next K
							If DiscreteNBelowContinuous Then
								PipeObj(I).HeightNumDiscreteFromCont = 0
							ElseIf DiscreteTop >= DiscreteBottom Then
								PipeObj(I).HeightNumDiscreteFromCont = DiscreteTop - DiscreteBottom + 1
							Else
								PipeObj(I).HeightNumDiscreteFromCont = DiscreteTop - DiscreteBottom		'0 or negative -> Disc end below cont
							End If
						End With
					End If
				End If
			End If

		Next J

		'linked pipes only have independent variable values
		'transfer data directly
		For I = 1 To MaxPipeIndex
			' A positive LinkedPipePointer names the source pipe. This loop must run after the
			' design-variable loop so that the source's fields are already filled.
			Dim LinksToPipe As Integer = LinkedPipePointer(I)
			If LinksToPipe > 0 Then
				If PipeObj(I).Geometry <> PipeGeometryEnum.Rectangle Then
					' The fields copied depend on this pipe's own geometry, not the source pipe's.
					PipeObj(I).ContinuousDiaFt = PipeObj(LinksToPipe).ContinuousDiaFt		'circle dia, rect dia 
					PipeObj(I).DiaNumDiscreteFromCont = PipeObj(LinksToPipe).DiaNumDiscreteFromCont		'circle dia, rect dia
				ElseIf PipeObj(I).Geometry = PipeGeometryEnum.Rectangle Then
					PipeObj(I).ContinuousWidthFt = PipeObj(LinksToPipe).ContinuousWidthFt		'Rect width
					PipeObj(I).ContinuousHeightFt = PipeObj(LinksToPipe).ContinuousHeightFt		'Rect height
					PipeObj(I).WidthNumDiscreteFromCont = PipeObj(LinksToPipe).WidthNumDiscreteFromCont	'Rect width
					PipeObj(I).HeightNumDiscreteFromCont = PipeObj(LinksToPipe).HeightNumDiscreteFromCont	'Rect height
				End If
			End If
		Next I

	End Sub

	''' <summary>
	''' Rows 1 to MaxPipeIndex are mapped through PipeIndexFromRow, so cautions appear in row order.
	''' Nothing is checked when there are no design variables or the optimize level is below
	''' Continuous.
	''' </summary>
	Friend Sub CheckLimitingPipeSizes(ByRef PipeIndexFromRow() As Integer)

		'------------------------------------------------------------------
		'Check to see if the final variable value is at the limit of the
		'pipe range.  In these cases we want to raise a flag to the user
		'------------------------------------------------------------------

		If NumDesignVariables = 0 Or OptimizationData.OptimizeLevel < OptimizeLevelEnum.Continuous Then Exit Sub

		Dim PipeIndex As Integer
		Dim I As Integer

		' Z and TrueSize are declared as Object, so their values reach NearRealNumbers through
		' late binding.
		Dim Z As Object
		Dim TrueSize As Object
		Dim Tol As Double

		Dim PipeSizeName As String
		Dim PipeSizeRangeIndex As Integer

		Dim StopLoop As Boolean
		Dim StrTmp As String = ""

		'identify out of range sizes
		For Row = 1 To MaxPipeIndex

			PipeIndex = PipeIndexFromRow(Row)

			With PipeObj(PipeIndex)

				' Only pipes whose own OptimizeFlag is BestDiscrete, Continuous or Discrete are
				' checked; other geometries than circle and rectangle match no case below.
				If .OptimizeFlag = OptimizeLevelEnum.BestDiscrete Or .OptimizeFlag = OptimizeLevelEnum.Continuous Or .OptimizeFlag = OptimizeLevelEnum.Discrete Then

					PipeSizeName = PipeObj(System.Math.Abs(PipeIndex)).PipeSizeRangeName
					PipeSizeRangeIndex = GetPipeSizeRangeNumber(PipeSizeName)

					Select Case .Geometry

						Case PipeGeometryEnum.Circle	'Circle
							' Size ranges with two or fewer entries are skipped, and so are pipes
							' whose LinkData is above zero.
							If PipeSizeRange(PipeSizeRangeIndex).NumDiscreteSizes > 2 And PipeObj(PipeIndex).LinkData <= 0 Then

								I = PipeSizeRange(PipeSizeRangeIndex).NumDiscreteSizes
								Z = PipeObj(PipeIndex).IDFeet(diaChangeEnum.diaSolver)
								TrueSize = PipeSizeRange(PipeSizeRangeIndex).DiscreteSizeList(1).TrueDiameter
								Tol = 0.99999

								' The lower end is tested first; a size matching the lowest entry
								' never reaches the highest test, so each dimension gives at most
								' one caution.
								If NearRealNumbers(Z, TrueSize, Tol) Then
									StopLoop = True
									StrTmp = LanguageObj.GetLangString(LangGroupEnum.langgroupOPTIMIZATION, "Pipe xxxx diameter is the lowest in the common size group 'yyyy'.", PipeObj(PipeIndex).NumberAndName(False, 1, True), PipeSizeRange(PipeSizeRangeIndex).Name, "", "") & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupOPTIMIZATION, "You may be able to obtain better results if you increase the size range of the common size group.", "", "", "", "")
								Else
									TrueSize = PipeObj(PipeIndex).IDFeet(diaChangeEnum.diaSolver)
									Z = PipeSizeRange(PipeSizeRangeIndex).DiscreteSizeList(I).TrueDiameter
									Tol = 0.99999
									If NearRealNumbers(TrueSize, Z, Tol) Then
										StopLoop = True
										StrTmp = LanguageObj.GetLangString(LangGroupEnum.langgroupOPTIMIZATION, "Pipe xxxx diameter is the highest in the common size group 'yyyy'.", PipeObj(PipeIndex).NumberAndName(False, 1, True), PipeSizeRange(PipeSizeRangeIndex).Name, "", "") & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupOPTIMIZATION, "You may be able to obtain better results if you increase the size range of the common size group.", "", "", "", "")
									Else
										StopLoop = False
									End If
								End If

								' StopLoop only decides whether a caution is added; WarningLevel
								' is set to 2 and StrTmp is cleared so the next dimension starts
								' with empty text.
								If StopLoop Then
									FORMOutput.LST_GeneralWarnings.Items.Add("***" & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "CAUTION", "", "", "", "") & "*** " & StrTmp)
									FORMOutput.WarningLevel = 2
									StrTmp = ""
								End If
							End If

						' A rectangular duct checks width and height separately, each against its
						' own list and count, so one duct can produce two cautions.
						Case PipeGeometryEnum.Rectangle 'Rectangle
							If PipeSizeRange(PipeSizeRangeIndex).NumDiscreteWidths > 2 And PipeObj(PipeIndex).LinkData <= 0 Then

								I = PipeSizeRange(PipeSizeRangeIndex).NumDiscreteWidths
								Z = PipeObj(PipeIndex).DuctWidthFeet(diaChangeEnum.diaSolver)
								TrueSize = PipeSizeRange(PipeSizeRangeIndex).DiscreteWidthList(1).TrueDuctWidth
								Tol = 0.99999

								If NearRealNumbers(Z, TrueSize, Tol) Then
									StopLoop = True
									StrTmp = LanguageObj.GetLangString(LangGroupEnum.langgroupOPTIMIZATION, "Pipe xxxx duct width is the lowest in the common size group 'yyyy'.", PipeObj(PipeIndex).NumberAndName(False, 1, True), PipeSizeRange(PipeSizeRangeIndex).Name, "", "") & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupOPTIMIZATION, "You may be able to obtain better results if you increase the size range of the common size group.", "", "", "", "")
								Else
									Z = PipeObj(PipeIndex).DuctWidthFeet(diaChangeEnum.diaSolver)
									TrueSize = PipeSizeRange(PipeSizeRangeIndex).DiscreteWidthList(I).TrueDuctWidth
									Tol = 0.99999
									If NearRealNumbers(Z, TrueSize, Tol) Then
										StopLoop = True
										StrTmp = LanguageObj.GetLangString(LangGroupEnum.langgroupOPTIMIZATION, "Pipe xxxx duct width is the highest in the common size group 'yyyy'.", PipeObj(PipeIndex).NumberAndName(False, 1, True), PipeSizeRange(PipeSizeRangeIndex).Name, "", "") & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupOPTIMIZATION, "You may be able to obtain better results if you increase the size range of the common size group.", "", "", "", "")
									Else
										StopLoop = False
									End If
								End If

								If StopLoop Then
									FORMOutput.LST_GeneralWarnings.Items.Add("***" & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "CAUTION", "", "", "", "") & "*** " & StrTmp)
									FORMOutput.WarningLevel = 2
									StrTmp = ""
								End If
							End If

							' The height check repeats the width check's gate, using
							' NumDiscreteHeights in place of NumDiscreteWidths.
							If PipeSizeRange(PipeSizeRangeIndex).NumDiscreteHeights > 2 And PipeObj(PipeIndex).LinkData <= 0 Then

								I = PipeSizeRange(PipeSizeRangeIndex).NumDiscreteHeights
								Z = PipeObj(PipeIndex).DuctHeightFeet(diaChangeEnum.diaSolver)
								TrueSize = PipeSizeRange(PipeSizeRangeIndex).DiscreteHeightList(1).TrueDuctHeight
								Tol = 0.99999

								If NearRealNumbers(Z, TrueSize, Tol) Then
									StopLoop = True
									StrTmp = LanguageObj.GetLangString(LangGroupEnum.langgroupOPTIMIZATION, "Pipe xxxx duct height is the lowest in the common size group 'yyyy'.", PipeObj(PipeIndex).NumberAndName(False, 1, True), PipeSizeRange(PipeSizeRangeIndex).Name, "", "") & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupOPTIMIZATION, "You may be able to obtain better results if you increase the size range of the common size group.", "", "", "", "")
								Else
									Z = PipeObj(PipeIndex).DuctHeightFeet(diaChangeEnum.diaSolver)
									TrueSize = PipeSizeRange(PipeSizeRangeIndex).DiscreteHeightList(I).TrueDuctHeight
									Tol = 0.99999
									If NearRealNumbers(Z, TrueSize, Tol) Then
										StopLoop = True
										StrTmp = LanguageObj.GetLangString(LangGroupEnum.langgroupOPTIMIZATION, "Pipe xxxx duct height is the highest in the common size group 'yyyy'.", PipeObj(PipeIndex).NumberAndName(False, 1, True), PipeSizeRange(PipeSizeRangeIndex).Name, "", "") & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupOPTIMIZATION, "You may be able to obtain better results if you increase the size range of the common size group.", "", "", "", "")
									Else
										StopLoop = False
									End If
								End If

								If StopLoop Then
									FORMOutput.LST_GeneralWarnings.Items.Add("***" & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "CAUTION", "", "", "", "") & "*** " & StrTmp)
									FORMOutput.WarningLevel = 2
									StrTmp = ""
								End If
							End If

					End Select
				End If
			End With
		Next Row

	End Sub

#End Region

End Module
