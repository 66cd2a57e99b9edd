' Writes the optimizer's call arguments to a text file and builds sorted lists of distinct duct
' widths and heights for a size range. WriteBigDotArgs reads only module-level state (scalars and
' arrays such as DesignVariableValue, RPRM, WK and DISCRT) and appends one labelled line per
' value. SetupDuctDiscreteSizes looks a range up by name and then changes only that PipeSizeRange
' entry. It rebuilds the range's width and height lists from its DiscreteSizeList.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Module Optimization


	'UPGRADE_NOTE: Argument 'ToFile' was changed from ByVal to ByRef. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-97E6-46FB-AE9D-9FE704EECFCB"'
	'UPGRADE_NOTE: Argument 'ContinuousCall' was changed from ByVal to ByRef. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-97E6-46FB-AE9D-9FE704EECFCB"'
	Friend Sub WriteBigDotArgs(ByRef IGOTO As Integer, Optional ByRef ContinuousCall As Boolean = False, Optional ByRef ToFile As Boolean = False)
		Dim Index As Integer
		Dim FileNumber As Integer

		' Nothing is written unless ToFile is True, and the file is opened in Append mode, so
		' successive calls pile up in the same file.
		If ToFile Then
			FileNumber = VB.FreeFile
			FileOpen(FileNumber, CommonFiles.BuildFilePath("BigDotArgs.txt", 7, 0), OpenMode.Append)
		End If
		If ToFile Then
			If ContinuousCall Then
				PrintLine(FileNumber, "-----Continuous Call-----")
			Else
				PrintLine(FileNumber, "-----Discrete Call-----")
			End If
			' Each label ends with " = ," so every line splits into two comma-separated fields,
			' label and value.
			PrintLine(FileNumber, "IGOTO = ," & IGOTO)
			PrintLine(FileNumber, "Method = ," & Method)
			PrintLine(FileNumber, "IPRINT = ," & IPRINT)
			PrintLine(FileNumber, "NumDesignVariables = ," & NumDesignVariables)
			PrintLine(FileNumber, "NumConstraints = ," & NumConstraints)
			PrintLine(FileNumber, "DesignVariableValue Bound = ," & UBound(DesignVariableValue))
			' The loops start at 1, so element 0 of each array is never written, and an array
			' whose upper bound is 0 shows only its bound line.
			For Index = 1 To UBound(DesignVariableValue)
				PrintLine(FileNumber, "DesignVariableValue (" & ToSTR(Index) & ") = ," & DesignVariableValue(Index))
			Next 
			PrintLine(FileNumber, "DesignVariableLowerBound Bound = ," & UBound(DesignVariableLowerBound))
			For Index = 1 To UBound(DesignVariableLowerBound)
				PrintLine(FileNumber, "DesignVariableLowerBound (" & ToSTR(Index) & ") = ," & DesignVariableLowerBound(Index))
			Next 
			PrintLine(FileNumber, "DesignVariableUpperBound Bound = ," & UBound(DesignVariableUpperBound))
			For Index = 1 To UBound(DesignVariableUpperBound)
				PrintLine(FileNumber, "DesignVariableUpperBound (" & ToSTR(Index) & ") = ," & DesignVariableUpperBound(Index))
			Next 
			PrintLine(FileNumber, "Objective = ," & objective)
			PrintLine(FileNumber, "MinMax = ," & MinMax)
			PrintLine(FileNumber, "ConstraintValue Bound = ," & UBound(ConstraintValue))
			For Index = 1 To UBound(ConstraintValue)
				PrintLine(FileNumber, "ConstraintValue (" & ToSTR(Index) & ") = ," & ConstraintValue(Index))
			Next 
			PrintLine(FileNumber, "RPRM Bound = ," & UBound(RPRM))
			For Index = 1 To UBound(RPRM)
				PrintLine(FileNumber, "RPRM (" & ToSTR(Index) & ") = ," & RPRM(Index))
			Next 
			PrintLine(FileNumber, "IPRM Bound = ," & UBound(IPRM))
			For Index = 1 To UBound(IPRM)
				PrintLine(FileNumber, "IPRM (" & ToSTR(Index) & ") = ," & IPRM(Index))
			Next 
			PrintLine(FileNumber, "WK Bound = ," & UBound(WK))
			For Index = 1 To UBound(WK)
				PrintLine(FileNumber, "WK (" & ToSTR(Index) & ") = ," & WK(Index))
			Next 
			PrintLine(FileNumber, "NRWK = ," & NRWK)
			PrintLine(FileNumber, "IWK Bound = ," & UBound(IWK))
			For Index = 1 To UBound(IWK)
				PrintLine(FileNumber, "IWK (" & ToSTR(Index) & ") = ," & IWK(Index))
			Next 
			PrintLine(FileNumber, "NRIWK = ," & NRIWK)
			' The DISCRT and IDISCR arrays are dumped only for a discrete call, after the same
			' common block that a continuous call writes.
			If ContinuousCall = False Then
				PrintLine(FileNumber, "DISCRT Bound = ," & UBound(DISCRT))
				For Index = 1 To UBound(DISCRT)
					PrintLine(FileNumber, "DISCRT (" & ToSTR(Index) & ") = ," & DISCRT(Index))
				Next 
				PrintLine(FileNumber, "IDISCR Bound = ," & UBound(IDISCR))
				For Index = 1 To UBound(IDISCR)
					PrintLine(FileNumber, "IDISCR (" & ToSTR(Index) & ") = ," & IDISCR(Index))
				Next 
			End If 
		End If 
		' The close uses the same ToFile test as the open, so a handle is closed only when one was
		' opened.
		If ToFile Then FileClose(FileNumber)
	End Sub


	Friend Sub SetupDuctDiscreteSizes(ByRef PipeRangeName As String)
		Dim RangeNum As Integer
		Dim Width As Integer
		Dim ID As Integer
		Dim Height As Integer
		Dim Found As Boolean
		Dim SortList() As Double


		' The procedure returns with the range untouched when the name gives range number 0 or
		' when the range's Geometry is not 4.
		RangeNum = GetPipeSizeRangeNumber(PipeRangeName)
		If RangeNum = 0 Then Exit Sub
		If PipeSizeRange(RangeNum).Geometry <> 4 Then Exit Sub
		With PipeSizeRange(RangeNum)
			' Both counts and lists are cleared first, so calling this again rebuilds the lists
			' from scratch and never adds to stale entries.
			.NumDiscreteWidths = 0
			.NumDiscreteHeights = 0
			.DiscreteWidthList = Nothing
			.DiscreteHeightList = Nothing
			' Despite its name, Width indexes DiscreteSizeList, and each size adds its width and
			' its height separately.
			For Width = 1 To .NumDiscreteSizes
				Found = False
				For ID = 1 To .NumDiscreteWidths
					' A linear scan of the widths kept so far, where NearRealNumbers with factor
					' 0.99999 decides whether two widths count as the same value.
					If NearRealNumbers(.DiscreteSizeList(Width).TrueDuctWidth, .DiscreteWidthList(ID).TrueDuctWidth, 0.99999) Then
						Found = True
						Exit For
					End If 
				Next ID
				If Found = False Then
					.NumDiscreteWidths = .NumDiscreteWidths + 1
					' Each list grows by one with ReDim Preserve and is filled from index 1, so
					' index 0 stays unused.
					ReDim Preserve .DiscreteWidthList(.NumDiscreteWidths)
					.DiscreteWidthList(.NumDiscreteWidths).TrueDuctWidth = .DiscreteSizeList(Width).TrueDuctWidth
				End If 
				Found = False
				For Height = 1 To .NumDiscreteHeights
					If NearRealNumbers(.DiscreteSizeList(Width).TrueDuctHeight, .DiscreteHeightList(Height).TrueDuctHeight, 0.99999) Then
						Found = True
						Exit For
					End If 
				Next Height
				If Found = False Then
					.NumDiscreteHeights = .NumDiscreteHeights + 1
					ReDim Preserve .DiscreteHeightList(.NumDiscreteHeights)
					.DiscreteHeightList(.NumDiscreteHeights).TrueDuctHeight = .DiscreteSizeList(Width).TrueDuctHeight
				End If 
			Next Width
			If .NumDiscreteWidths > 0 Then
				' Example: sizes 12x8, 10x8 and 12x6 give widths {12, 10} and heights {8, 6},
				' which the sorts turn into {10, 12} and {6, 8}.
				ReDim SortList(.NumDiscreteWidths)
				For ID = 1 To .NumDiscreteWidths
					SortList(ID) = .DiscreteWidthList(ID).TrueDuctWidth
				Next ID
				Sort_Double_Array(SortList, .NumDiscreteWidths, sortEnum.sortAscending)
				For ID = 1 To .NumDiscreteWidths
					' The sorted widths are written back in place, and TrueDiameter gets the same
					' value, so both fields hold the width.
					.DiscreteWidthList(ID).TrueDuctWidth = SortList(ID)
					.DiscreteWidthList(ID).TrueDiameter = SortList(ID)
				Next ID
			End If 
			If .NumDiscreteHeights > 0 Then
				ReDim SortList(.NumDiscreteHeights)
				For Height = 1 To .NumDiscreteHeights
					SortList(Height) = .DiscreteHeightList(Height).TrueDuctHeight
				Next Height
				Sort_Double_Array(SortList, .NumDiscreteHeights, sortEnum.sortAscending)
				For Height = 1 To .NumDiscreteHeights
					.DiscreteHeightList(Height).TrueDuctHeight = SortList(Height)
					' Height entries likewise get TrueDiameter equal to their height, while the
					' other fields of the new entries keep their default values.
					.DiscreteHeightList(Height).TrueDiameter = SortList(Height)
				Next Height
			End If 
		End With 
	End Sub
End Module
