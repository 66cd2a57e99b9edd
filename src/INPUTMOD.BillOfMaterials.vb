' Builds the bill of materials shown on the model data tab, and holds a few grid and model reset
' helpers. FillMDBillOfMaterials adds or removes the tab according to
' MDPref.IncludeBillOfMaterials, then calls LoadBillOfMaterials, which writes a pipes section, a
' junctions section and a pipe fittings section into a ListBox. The pipes section comes from
' CreatePipeInfo. That call also sets the per-category flags that decide which fitting categories
' are scanned afterwards, so it must run before the fittings section. Helpers such as
' CreateBendData and CreateCheckValveData each fill a 1-based string array and a count, sorted on
' a pipe diameter or a pipe count, and read the shared PipeObj and JctObj arrays up to
' MaxPipeIndex and MaxJctIndex. Option Compare Text makes every = and <> string comparison here
' case-insensitive, including the "None" and sentinel checks.
Option Compare Text
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Data.OleDb
Imports C1.Win.C1FlexGrid.Classic

Partial Module INPUTMOD

	''' <summary>
	''' Keeps the Bill of Materials tab in step with MDPref.IncludeBillOfMaterials and refills its
	''' list. Only 1 adds the tab and only 0 removes it. Any other value leaves the tabs as they are
	''' but still refills the list, because the early exit below tests for 0 alone.
	''' </summary>
	Private Sub FillMDBillOfMaterials()
		Dim IsMDBillOfMaterialsInThere As Boolean
		Dim NewTab As RENVEVIATabPage
		
		'Add Bill of Materials if needed:
		With FORMInput.TAB_MDGeneral
			' The tab is looked up by the same key it is given when created below, so a tab added
			' on an earlier call is found and not added a second time.
			If .TabPages.Contains(.TabPageFromKey("TAB_BillOfMaterials")) = True Then
				IsMDBillOfMaterialsInThere = True
			Else
				IsMDBillOfMaterialsInThere = False
			End If
		End With
		If (MDPref.IncludeBillOfMaterials = 1) And (IsMDBillOfMaterialsInThere = False) Then
			With FORMInput.TAB_MDGeneral
				
				NewTab = New RENVEVIATabPage
				With NewTab
					.Name = "TAB_BillOfMaterials"
					.Text = "Bill of Materials"
                    .Tag = CommonStrings.ToSTR(0)
					.Padding = New Padding(8)
					' The form's existing LST_BillOfMaterials control is placed in the new page,
					' so the same list is filled below whether or not the tab was just created.
					.Controls.Add(FORMInput.LST_BillOfMaterials)
					.BackColor = SystemColors.Control
				End With
                FORMInput.LST_BillOfMaterials.Dock = DockStyle.Fill
                .TabPages.Add(NewTab)
			End With
		ElseIf (MDPref.IncludeBillOfMaterials = 0) And (IsMDBillOfMaterialsInThere = True) Then
			' Besides removing the tab, the list is hidden, and the Exit Sub below keeps it from
			' being refilled.
			CommonControls.RemoveTabFromTabStrip(FORMInput.TAB_MDGeneral, "TAB_BillOfMaterials")
			FORMInput.LST_BillOfMaterials.Visible = False
		End If
		
		'Fill BillOfMaterials list:
		If MDPref.IncludeBillOfMaterials = 0 Then Exit Sub
		' ClearList True empties the list first, so repeated calls don't append a second copy of
		' the report.
		LoadBillOfMaterials(FORMInput.LST_BillOfMaterials, True, False)
		FORMInput.LST_BillOfMaterials.Visible = True
		
	End Sub
	
	''' <summary>
	''' Scans rows 1 to Rows - 1, skipping header row 0, and compares the text in column Col (0
	''' unless given) with ObjTag converted to text. The loop never exits early, so when several
	''' rows match, the last one wins. For example, matches in rows 4 and 9 return 9. The result is
	''' -1 when no row matches.
	''' </summary>
	Private Function GridRowForObjTag(ByRef Grid1 As C1FlexGridClassic, ByRef ObjTag As Integer, Optional ByRef Col As Integer = 0) As Integer
		
		'Finds the grid row index in which a COMPONENT,
		'ELEVATION, etc (Col 3 of TREC)
		'has the specified ObjTag (Col 2 of TREC).
		'NOTE: Usually there will be two rows on TREC with same
		'two ObjTag's (if a component has two ends) so
		'we must not exit on first find...find both!
		
		Dim Row As Integer
		GridRowForObjTag = -1
		With Grid1
			For Row = 1 To .Rows - 1
				If .TextMatrix(Row, Col) = CommonStrings.ToSTR(ObjTag) Then GridRowForObjTag = Row
			Next Row
		End With
		
	End Function
	
	''' <summary>
	''' Columns 0 and 1 are never tested. A column for which EmptyColumn reports -1 is narrowed to
	''' width 1 rather than removed, so the grid keeps its column count and indices.
	''' </summary>
	Public Sub HideEmptyColumns(ByRef Grid1 As C1FlexGridClassic)
		Dim Col As Integer
		For Col = 2 To (Grid1.Cols - 1)
			If EmptyColumn(Grid1, Col) = - 1 Then
				Grid1.ColWidth(Col) = 1
			End If
		Next 
	End Sub
	
	''' <summary>
	''' For junctions 1 to MaxJctIndex that had a second elevation, the flag is cleared and
	''' ElevationOut is copied from Elevation, so both ends agree. Junctions without the flag keep
	''' their ElevationOut unchanged.
	''' </summary>
	Public Sub ResetAllElevationsToInletOnly()
		Dim j As Integer
		For j = 1 To MaxJctIndex
			If JctObj(j).SecondElevationUsed Then
				JctObj(j).SecondElevationUsed = False
				JctObj(j).ElevationOut = JctObj(j).Elevation
			End If
		Next j
	End Sub
	
	''' <summary>
	''' Any nonzero SpecialCondition counts as set and is reset to 0 for pipes 1 to MaxPipeIndex;
	''' index 0 is not visited.
	''' </summary>
	Public Sub ResetAllClosedPipesToOpen()
		Dim j As Integer
		For j = 1 To MaxPipeIndex
			If PipeObj(j).SpecialCondition Then
				PipeObj(j).SpecialCondition = 0
			End If
		Next j
	End Sub
	
	''' <summary>
	''' Writes the pipes section into PipeStr from index 1, leaving PipeInfoIndex at the last line
	''' written, and records which fitting categories 0 to 7 appear on any pipe. Pipes with a
	''' material are grouped by the text Material Size MaterialType. Pipes whose Material is None
	''' are grouped by diameter text. Each group becomes a header, a segment count, a total length
	''' in the preferred unit, one length line per pipe and a blank line.
	''' </summary>
	Private Sub CreatePipeInfo(ByRef PipeStr() As String, ByRef PipeInfoIndex As Integer, ByRef AddLossCatUsed() As Boolean)
		Dim i As Integer
		Dim j As Integer
		Dim NumPipesWithCurrentType As Integer
		Dim NumMaterialTypes As Integer
        Dim TotalLengthCurrentType As Single
		Dim HoverText() As String
		Dim sHoverText() As String
		Dim LengthText() As String
		Dim Junk() As Integer
		' Junk2 is an Object used as a loop counter and array index, which works through late
		' binding under Option Strict Off.
		Dim Junk2 As Object
		Dim BlkInfo() As Integer
        Dim ColCell() As Single
        Dim cR As Integer
        Dim ColCellOrig() As Single
        Dim ColCellIndex() As Integer
		Dim IDIndex() As Integer

		' Every work array is used from index 1 to MaxPipeIndex; index 0 is left unused.
		ReDim HoverText(MaxPipeIndex)
		ReDim ColCell(MaxPipeIndex)
		ReDim LengthText(MaxPipeIndex)
		ReDim BlkInfo(MaxPipeIndex)
		ReDim Junk(MaxPipeIndex)
        ReDim ColCellOrig(MaxPipeIndex)
		ReDim sHoverText(MaxPipeIndex)
		ReDim IDIndex(MaxPipeIndex)
		ReDim ColCellIndex(MaxPipeIndex)
		
		
		' In EXE_Mode any run-time error is passed over and the next statement runs, so the
		' routine carries on instead of raising.
		If EXE_Mode Then On Error Resume Next
        
		For Junk2 = 1 To MaxPipeIndex
			BlkInfo(Junk2) = Junk2
			LengthText(Junk2) = CommonStrings.ToSTR(PipeObj(Junk2).LengthTotal) & " " & PipeObj(Junk2).LengthUnits
		Next Junk2
        CommonSort.SortStringArrayWithIntegerDescending(LengthText, BlkInfo, MaxPipeIndex)
		' Junk ends with Junk(k) = k for every pipe. The next loop therefore resets BlkInfo to
		' 1..MaxPipeIndex, while ColCell(k) holds pipe k's total length in feet.
		For i = 1 To MaxPipeIndex
			Junk2 = BlkInfo(i)
			Junk(Junk2) = Junk2
            ColCell(Junk2) = PipeObj(Junk2).LengthTotalFeet
		Next i
		For i = 1 To MaxPipeIndex
			BlkInfo(i) = Junk(i)
		Next i
        ' The length sort carries BlkInfo along, so afterwards ColCell(cR) is still the length of
        ' pipe BlkInfo(cR). The grouping loops rely on that pairing when they add ColCell(cR) for
        ' pipe BlkInfo(cR).
        CommonSort.SortSingleArrayWithIntegerDescending(ColCell, BlkInfo, MaxPipeIndex)

		For Junk2 = 1 To MaxPipeIndex
			IDIndex(Junk2) = Junk2
            ' Each pipe goes into exactly one of the two lists. The other list gets the sentinel
            ' zzzzzzzzzzz at that slot, and the counting loops below treat the first sentinel as
            ' the end of the real entries.
            If PipeObj(Junk2).Material <> "None" Then
                HoverText(Junk2) = PipeObj(Junk2).Material & " " & PipeObj(Junk2).Size & " " & PipeObj(Junk2).MaterialType
                sHoverText(Junk2) = "zzzzzzzzzzz"
            Else
                sHoverText(Junk2) = CommonStrings.ToSTR(PipeObj(Junk2).ID) & " " & PipeObj(Junk2).IDUnits
                HoverText(Junk2) = "zzzzzzzzzzz"
            End If
		Next Junk2
        CommonSort.Sort_String_Array(HoverText, MaxPipeIndex)
        ' IDIndex is carried along with sHoverText, so each diameter text keeps the number of a
        ' pipe that has it. HoverText needs no such link, because its groups are matched again by
        ' text later.
        CommonSort.SortStringArrayWithIntegerDescending(sHoverText, IDIndex, MaxPipeIndex)
        ' Walking down from the end blanks each entry equal to the one before it, leaving only the
        ' first of each run of sorted equal texts. For example, A, A, A becomes A, z, z: slot 3 is
        ' compared with slot 2, then slot 2 with slot 1, which still hold A.
        For i = MaxPipeIndex To 2 Step -1
            If HoverText(i) = HoverText(i - 1) Then
                HoverText(i) = "zzzzzzzzzzz"
            End If
            If sHoverText(i) = sHoverText(i - 1) Then
                sHoverText(i) = "zzzzzzzzzzz"
            End If
        Next i

        ' Sorting again gathers the blanked slots together with the other sentinels. The unique
        ' entries then form one unbroken run from index 1 for the counts below.
        CommonSort.Sort_String_Array(HoverText, MaxPipeIndex)
        CommonSort.SortStringArrayWithIntegerDescending(sHoverText, IDIndex, MaxPipeIndex)
        ' Counts unique material texts up to the first sentinel. If every slot is real, i is
        ' forced to MaxPipeIndex + 1, so the count is MaxPipeIndex. For example, with entries A,
        ' B, z, z the loop stops at i = 3, giving 2 types.
        i = 1
        Do While HoverText(i) <> "zzzzzzzzzzz"
            If i >= MaxPipeIndex Then
                i = MaxPipeIndex + 1
                Exit Do
            End If
            i = i + 1
        Loop
		NumMaterialTypes = i - 1
        If NumMaterialTypes >= 1 Then ReDim Preserve HoverText(NumMaterialTypes)
        NumPipesWithCurrentType = 1
		i = 0
		' i and NumPipesWithCurrentType advance together, so the N-th unique diameter text is
		' paired with pipe IDIndex(N). ColCellOrig takes that pipe's input inside diameter in feet
		' times 12, i.e. inches.
		Do While sHoverText(NumPipesWithCurrentType) <> "zzzzzzzzzzz"
            i = i + 1
            Junk2 = IDIndex(i)
			ColCellIndex(NumPipesWithCurrentType) = Junk2
            ColCellOrig(NumPipesWithCurrentType) = PipeObj(Junk2).IDFeet(diaChangeEnum.diaInput) * 12
            If NumPipesWithCurrentType >= MaxPipeIndex Then
                NumPipesWithCurrentType = MaxPipeIndex + 1
                Exit Do
            End If
			NumPipesWithCurrentType = NumPipesWithCurrentType + 1
		Loop
        Dim NumPipesWithoutMatType As Integer
        NumPipesWithoutMatType = NumPipesWithCurrentType - 1

        If NumPipesWithoutMatType >= 1 Then ReDim Preserve sHoverText(NumPipesWithoutMatType)
        If NumPipesWithoutMatType >= 1 Then ReDim Preserve ColCellOrig(NumPipesWithoutMatType)

        ' Sorting on the numeric diameter and rebuilding the texts from the sorted pipe numbers
        ' orders the diameter groups by size. Comparing the texts character by character would
        ' instead put 10 next to 1 rather than after 2.
        CommonSort.SortSingleArrayWithIntegerDescending(ColCellOrig, ColCellIndex, NumPipesWithoutMatType)
        For i = 1 To NumPipesWithoutMatType
            Junk2 = ColCellIndex(i)
            sHoverText(i) = CommonStrings.ToSTR(PipeObj(Junk2).ID) & " " & PipeObj(Junk2).IDUnits
        Next i

		PipeInfoIndex = 0
		If NumMaterialTypes > 0 Then
            ' Lengths are summed in feet from ColCell and converted once per group by the factor
            ' for the first preferred unit. For example, pipes of 10 and 25 feet give 35 times
            ' that factor.
            Dim UnitsConversion As Single = UNITS.Convert_From_Feet(ParameterData.PreferredUnits(0))
            For i = 1 To NumMaterialTypes
                ReDim LengthText(MaxPipeIndex)
                NumPipesWithCurrentType = 0
                TotalLengthCurrentType = 0
                ' Pipes are visited in BlkInfo order, the order of the length sort, so each
                ' group's length lines follow that order. A pipe joins the group when its composed
                ' text equals the header text.
                For cR = 1 To MaxPipeIndex
                    Junk2 = BlkInfo(cR)
                    If HoverText(i) = PipeObj(Junk2).Material & " " & PipeObj(Junk2).Size & " " & PipeObj(Junk2).MaterialType Then
                        NumPipesWithCurrentType = NumPipesWithCurrentType + 1
                        LengthText(NumPipesWithCurrentType) = CommonStrings.ToSTR(PipeObj(Junk2).LengthTotal) & " " & PipeObj(Junk2).LengthUnits
                        TotalLengthCurrentType = TotalLengthCurrentType + ColCell(cR)
                    End If
                Next cR
                PipeInfoIndex = PipeInfoIndex + 1
                PipeStr(PipeInfoIndex) = HoverText(i)
                PipeInfoIndex = PipeInfoIndex + 1
                PipeStr(PipeInfoIndex) = "Number of Pipe Segments= " & CommonStrings.ToSTR(NumPipesWithCurrentType)
                PipeInfoIndex = PipeInfoIndex + 1
                PipeStr(PipeInfoIndex) = "Total Length of Pipe= " & CommonStrings.ToSTR(TotalLengthCurrentType * UnitsConversion) & " " & ParameterData.PreferredUnits(0)
                For cR = 1 To NumPipesWithCurrentType
                    PipeInfoIndex = PipeInfoIndex + 1
                    PipeStr(PipeInfoIndex) = LengthText(cR)
                Next cR
                PipeInfoIndex = PipeInfoIndex + 1
                PipeStr(PipeInfoIndex) = ""
            Next i
        End If

        ' Diameter groups take every pipe whose diameter text equals the header; matching is on
        ' that text alone.
        If NumPipesWithoutMatType > 0 Then
            Dim UnitsConversion As Single = UNITS.Convert_From_Feet(ParameterData.PreferredUnits(0))

            For i = 1 To NumPipesWithoutMatType
                ReDim LengthText(MaxPipeIndex)
                NumPipesWithCurrentType = 0
                TotalLengthCurrentType = 0
                For cR = 1 To MaxPipeIndex
                    Junk2 = BlkInfo(cR)
                    If sHoverText(i) = CommonStrings.ToSTR(PipeObj(Junk2).ID) & " " & PipeObj(Junk2).IDUnits Then
                        NumPipesWithCurrentType = NumPipesWithCurrentType + 1
                        LengthText(NumPipesWithCurrentType) = CommonStrings.ToSTR(PipeObj(Junk2).LengthTotal) & " " & PipeObj(Junk2).LengthUnits
                        TotalLengthCurrentType = TotalLengthCurrentType + ColCell(cR)
                    End If
                Next cR
                PipeInfoIndex = PipeInfoIndex + 1
                PipeStr(PipeInfoIndex) = "Diameter: " & sHoverText(i) & " (unspecified material)"
                PipeInfoIndex = PipeInfoIndex + 1
                PipeStr(PipeInfoIndex) = "Number of Pipe Segments= " & CommonStrings.ToSTR(NumPipesWithCurrentType)
                PipeInfoIndex = PipeInfoIndex + 1
                PipeStr(PipeInfoIndex) = "Total Length of Pipe= " & CommonStrings.ToSTR(TotalLengthCurrentType * UnitsConversion) & " " & ParameterData.PreferredUnits(0)
                For cR = 1 To NumPipesWithCurrentType
                    PipeInfoIndex = PipeInfoIndex + 1
                    PipeStr(PipeInfoIndex) = LengthText(cR)
                Next cR
                PipeInfoIndex = PipeInfoIndex + 1
                PipeStr(PipeInfoIndex) = ""
            Next i
        End If

        ' The flags are cleared first because the loop below only ever sets them. Only categories
        ' 0 to 7 fit the array.
        For i = 0 To 7
            AddLossCatUsed(i) = False
        Next i

        ' Each fitting marks its category. LoadBillOfMaterials then lists fittings only for
        ' flagged categories 1 to 3.
        For i = 1 To MaxPipeIndex
            If PipeObj(i).AddLossObj.NumAddLosses > 0 Then
                With PipeObj(i).AddLossObj
                    For j = 1 To .NumAddLosses
                        AddLossCatUsed(.LossCategory(j)) = True
                    Next j
                End With
            End If
        Next i

    End Sub

    ''' <summary>
    ''' Lists area change junctions whose Transition equals AreaChangeType, plus pipe fittings of
    ''' loss category 0, sorted on the pipe's input inside diameter. AreaChangeType 2 takes fittings
    ''' with LossID 1 or 3; any other value takes LossID 2 or 4. Each entry is the diameter text,
    ''' followed by the junction's CustomName unless that is None. InfoString is filled from index
    ''' 1, and InfoIndex returns the count.
    ''' </summary>
    Private Sub CreateAreaChangeData(ByRef InfoString() As String, ByRef InfoIndex As Integer, ByVal AreaChangeType As Integer)
        Dim i As Integer
        Dim H As Integer
        Dim Index As Integer
        Dim jIndex As Integer
        Dim TempValues() As Single
        Dim TempString() As String
        ' The scratch buffers take indices up to 10000; entries are written from index 1.
        ReDim TempValues(10000)
        ReDim TempString(10000)

        If EXE_Mode Then On Error Resume Next

        Index = 0
        For i = 1 To NumberOfComponentTypes(5)
            With JctAreaChange(i)
                If .JAreaChange.Transition = AreaChangeType Then
                    Index = Index + 1
                    ' The junction's first connected pipe supplies the diameter. Its stored number
                    ' is made positive before PipeIndexFromTag turns it into a PipeObj index.
                    jIndex = PipeIndexFromTag(System.Math.Abs(.PipeNumber(1)))
                    TempValues(Index) = PipeObj(jIndex).IDFeet(diaChangeEnum.diaInput)
                    If .CustomName = "None" Then
                        TempString(Index) = CommonStrings.ToSTR(PipeObj(jIndex).ID) & " " & PipeObj(jIndex).IDUnits
                    Else
                        TempString(Index) = CommonStrings.ToSTR(PipeObj(jIndex).ID) & " " & PipeObj(jIndex).IDUnits & " " & .CustomName
                    End If
                End If
            End With
        Next i

        For i = 1 To MaxPipeIndex
            If PipeObj(i).AddLossObj.NumAddLosses > 0 Then
                With PipeObj(i).AddLossObj
                    For H = 1 To .NumAddLosses
                        If .LossCategory(H) = 0 Then

                            If AreaChangeType = 2 Then
                                If .LossID(H) = 1 Or .LossID(H) = 3 Then
                                    ' A fitting with Quantity 3 adds three identical entries, so
                                    ' the caller's count is of items, not of fitting records.
                                    For jIndex = 1 To .Quantity(H) 'added to stay consistent with junction
                                        Index = Index + 1
                                        TempValues(Index) = PipeObj(i).IDFeet(diaChangeEnum.diaInput)
                                        TempString(Index) = CommonStrings.ToSTR(PipeObj(i).ID) & " " & PipeObj(i).IDUnits
                                    Next jIndex
                                End If
                            Else
                                If .LossID(H) = 2 Or .LossID(H) = 4 Then
                                    For jIndex = 1 To .Quantity(H) 'added to stay consistent with junction
                                        Index = Index + 1
                                        TempValues(Index) = PipeObj(i).IDFeet(diaChangeEnum.diaInput)
                                        TempString(Index) = CommonStrings.ToSTR(PipeObj(i).ID) & " " & PipeObj(i).IDUnits
                                    Next jIndex
                                End If
                            End If
                        End If
                    Next H
                End With
            End If
        Next i

        ' Values and strings are sorted together so each text stays with its diameter; only the
        ' texts are passed back.
        CommonSort.SortSingleArrayWithStringDescending(TempValues, TempString, Index)
        InfoIndex = Index
        For i = 1 To InfoIndex
            InfoString(i) = TempString(i)
        Next i
    End Sub

    ''' <summary>
    ''' Gathers bends in two ways. Junction elbows of ElbowType are included when ElbowType is 0 or
    ''' more. Pipe fittings of loss category 1 are included when LossTypeString is not empty and
    ''' matches the fitting's loss type text, each repeated Quantity times. LoadBillOfMaterials
    ''' passes -1, so from there only pipe fittings are listed.
    ''' </summary>
    Private Sub CreateBendData(ByRef InfoString() As String, ByRef InfoIndex As Integer, ByVal ElbowType As Integer, ByVal LossTypeString As String)
        Dim i As Integer
        Dim H As Integer
        Dim Index As Integer
        Dim jIndex As Integer
        Dim TempValues() As Single
        Dim TempString() As String
        ReDim TempValues(10000)
        ReDim TempString(10000)

        If EXE_Mode Then On Error Resume Next

        If ElbowType >= 0 Then
            Index = 0
            For i = 1 To NumberOfComponentTypes(6)
                With JctElbow(i)
                    If .JElbow.ElbowType = ElbowType Then
                        Index = Index + 1
                        jIndex = PipeIndexFromTag(System.Math.Abs(.PipeNumber(1)))
                        TempValues(Index) = PipeObj(jIndex).IDFeet(diaChangeEnum.diaInput)
                        If .CustomName = "None" Then
                            TempString(Index) = CommonStrings.ToSTR(PipeObj(jIndex).ID) & " " & PipeObj(jIndex).IDUnits
                        Else
                            TempString(Index) = CommonStrings.ToSTR(PipeObj(jIndex).ID) & " " & PipeObj(jIndex).IDUnits & " " & .CustomName
                        End If
                    End If
                End With
            Next i
        End If

        Dim n As Integer
        If EmptyString(LossTypeString) = False Then
            For n = 1 To MaxPipeIndex
                If PipeObj(n).AddLossObj.NumAddLosses > 0 Then
                    With PipeObj(n).AddLossObj
                        For H = 1 To .NumAddLosses
                            If .LossCategory(H) = 1 Then
                                ' Under Option Compare Text this loss type match ignores letter
                                ' case.
                                If AddLossMgr.AddLossItem(.LossIndex(H)).AddLossType = LossTypeString Then
                                    For jIndex = 1 To .Quantity(H)
                                        Index = Index + 1
                                        TempValues(Index) = PipeObj(n).IDFeet(diaChangeEnum.diaInput)
                                        TempString(Index) = CommonStrings.ToSTR(PipeObj(n).ID) & " " & PipeObj(n).IDUnits
                                    Next jIndex
                                End If
                            End If
                        Next H
                    End With
                End If
            Next n
        End If

        CommonSort.SortSingleArrayWithStringDescending(TempValues, TempString, Index)
        InfoIndex = Index
        For i = 1 To InfoIndex
            InfoString(i) = TempString(i)
        Next i
    End Sub

    ''' <summary>
    ''' Lists every junction with JctType 1 as its pipe count followed by pipe branch, sorted on
    ''' that count; a junction joining 3 pipes gives 3 pipe branch.
    ''' </summary>
    Private Sub CreateBranchData(ByRef InfoString() As String, ByRef InfoIndex As Integer)
        Dim i As Integer
        Dim Index As Integer
        Dim TempValues() As Integer
        Dim TempString() As String
        ReDim TempValues(10000)
        ReDim TempString(10000)

        If EXE_Mode Then On Error Resume Next

        Index = 0
        For i = 1 To MaxJctIndex
            If JctObj(i).JctType = 1 Then
                Index = Index + 1
                TempValues(Index) = JctObj(i).NumberOfPipes
                TempString(Index) = CommonStrings.ToSTR(JctObj(i).NumberOfPipes) & " pipe branch"
            End If
        Next i
        CommonSort.SortIntegerArrayWithStringDescending(TempValues, TempString, Index)
        InfoIndex = Index
        For i = 1 To InfoIndex
            InfoString(i) = TempString(i)
        Next i
    End Sub

    ''' <summary>
    ''' Works like CreateBendData, except that junction check valves are included only when
    ''' ValveType is above 0 and fittings come from loss category 3. With the 0 passed by
    ''' LoadBillOfMaterials, only pipe fittings are listed.
    ''' </summary>
    Private Sub CreateCheckValveData(ByRef InfoString() As String, ByRef InfoIndex As Integer, ByVal ValveType As Integer, ByVal LossTypeString As String)
        Dim i As Integer
        Dim H As Integer
        Dim Index As Integer
        Dim jIndex As Integer
        Dim TempValues() As Single
        Dim TempString() As String
        ReDim TempValues(10000)
        ReDim TempString(10000)

        If EXE_Mode Then On Error Resume Next

        Index = 0

        If ValveType > 0 Then
            For i = 1 To NumberOfComponentTypes(10)
                With JctCheckValve(i)
                    If .JCheckValve.ValveType = ValveType Then
                        Index = Index + 1
                        jIndex = PipeIndexFromTag(System.Math.Abs(.PipeNumber(1)))
                        TempValues(Index) = PipeObj(jIndex).IDFeet(diaChangeEnum.diaInput)
                        If .CustomName = "None" Then
                            TempString(Index) = CommonStrings.ToSTR(PipeObj(jIndex).ID) & " " & PipeObj(jIndex).IDUnits
                        Else
                            TempString(Index) = CommonStrings.ToSTR(PipeObj(jIndex).ID) & " " & PipeObj(jIndex).IDUnits & " " & .CustomName
                        End If
                    End If
                End With
            Next i
        End If

        Dim n As Integer
        If CommonStrings.EmptyString(LossTypeString) = False Then
            For n = 1 To MaxPipeIndex
                If PipeObj(n).AddLossObj.NumAddLosses > 0 Then
                    With PipeObj(n).AddLossObj
                        For H = 1 To .NumAddLosses
                            If .LossCategory(H) = 3 Then
                                If AddLossMgr.AddLossItem(.LossIndex(H)).AddLossType = LossTypeString Then
                                    For jIndex = 1 To .Quantity(H)
                                        Index = Index + 1
                                        TempValues(Index) = PipeObj(n).IDFeet(diaChangeEnum.diaInput)
                                        TempString(Index) = CommonStrings.ToSTR(PipeObj(n).ID) & " " & PipeObj(n).IDUnits
                                    Next jIndex
                                End If
                            End If
                        Next H
                    End With
                End If
            Next n
        End If

        CommonSort.SortSingleArrayWithStringDescending(TempValues, TempString, Index)
        InfoIndex = Index
        For i = 1 To InfoIndex
            InfoString(i) = TempString(i)
        Next i
    End Sub

    ''' <summary>
    ''' Lists junction control valves of the given ValveType by their first pipe's diameter text and
    ''' custom name, sorted on diameter; pipe fittings are not included.
    ''' </summary>
    Private Sub CreateControlValveData(ByRef InfoString() As String, ByRef InfoIndex As Integer, ByVal ValveType As Integer)
        Dim i As Integer
        Dim Index As Integer
        Dim jIndex As Integer
        Dim TempValues() As Single
        Dim TempString() As String
        ReDim TempValues(10000)
        ReDim TempString(10000)

        If EXE_Mode Then On Error Resume Next

        Index = 0
        For i = 1 To NumberOfComponentTypes(9)
            With JctControlValve(i)
                If .JControlValve.ValveType = ValveType Then
                    Index = Index + 1
                    jIndex = PipeIndexFromTag(System.Math.Abs(.PipeNumber(1)))
                    TempValues(Index) = PipeObj(jIndex).IDFeet(diaChangeEnum.diaInput)
                    If .CustomName = "None" Then
                        TempString(Index) = CommonStrings.ToSTR(PipeObj(jIndex).ID) & " " & PipeObj(jIndex).IDUnits
                    Else
                        TempString(Index) = CommonStrings.ToSTR(PipeObj(jIndex).ID) & " " & PipeObj(jIndex).IDUnits & " " & .CustomName
                    End If
                End If
            End With
        Next i
        CommonSort.SortSingleArrayWithStringDescending(TempValues, TempString, Index)
        InfoIndex = Index
        For i = 1 To InfoIndex
            InfoString(i) = TempString(i)
        Next i
    End Sub

    ''' <summary>
    ''' Fills the model data bill of materials: the pipes grouped by material, size and type (or by
    ''' diameter), the junctions of each type in the model, and the pipe fittings of the elbow, valve
    ''' and check valve categories by loss type. ClearList empties the list first. The last flag is
    ''' passed False by the one caller and the code shows nothing of what it selects, so it is taken
    ''' and not used.
    ''' </summary>
    Friend Sub LoadBillOfMaterials(ByRef LocalList As ListBox, ByVal ClearList As Boolean, ByVal Flag3 As Boolean)
        Dim PipeStr() As String
        Dim PipeInfoIndex As Integer
        Dim AddLossCatUsed(7) As Boolean
        Dim InfoString() As String
        Dim InfoIndex As Integer
        Dim JctType As Integer
        Dim i As Integer
        Dim j As Integer
        Dim LossTypes As New List(Of String)

        ' In EXE_Mode errors are passed over, so an error in one section doesn't stop the later
        ' sections from being added.
        If EXE_Mode Then On Error Resume Next

        If ClearList Then LocalList.Items.Clear()

        ' A group of n pipes takes n + 4 lines, so five lines a pipe are enough.
        ReDim PipeStr(5 * MaxPipeIndex + 1)
        ' InfoString is shared by every junction and fitting helper and reused for each group.
        ' Only the first InfoIndex entries of each fill are read, so leftover text beyond them is
        ' never shown.
        ReDim InfoString(10000)

        LocalList.Items.Add("================ PIPES ===============")
        ' Besides the pipe lines, this call sets AddLossCatUsed, which the fittings section at the
        ' end depends on.
        CreatePipeInfo(PipeStr, PipeInfoIndex, AddLossCatUsed)
        For i = 1 To PipeInfoIndex
            LocalList.Items.Add(PipeStr(i))
        Next i

        LocalList.Items.Add("================ JUNCTIONS ===============")
        For JctType = 1 To JunctionTypeEnum.MaxJctType
            ' The count is reset before each helper, so a type whose helper leaves it unset is not
            ' shown with the previous type's count.
            InfoIndex = 0
            Select Case JctType
                Case JunctionTypeEnum.BRANCH
                    CreateBranchData(InfoString, InfoIndex)
                Case JunctionTypeEnum.DEAD_END
                    CreateDeadEndData(InfoString, InfoIndex)
                Case JunctionTypeEnum.HEAT_EXCH
                    CreateHexData(InfoString, InfoIndex)
                Case JunctionTypeEnum.ORIFICE
                    CreateOrificeData(InfoString, InfoIndex)
                Case JunctionTypeEnum.SCREEN_LOSS
                    CreateScreenData(InfoString, InfoIndex)
                Case JunctionTypeEnum.SPRAY
                    CreateSprayData(InfoString, InfoIndex)
                Case JunctionTypeEnum.THREE_WAY_VALVE
                    CreateThreeWayValveData(InfoString, InfoIndex)
                Case JunctionTypeEnum.TEE_AND_WYE
                    CreateTeeData(InfoString, InfoIndex)
                Case JunctionTypeEnum.VENTURI
                    CreateVenturiData(InfoString, InfoIndex)
                Case Else
                    ' Junction types without their own helper go to CreateMiscData along with the
                    ' type number.
                    CreateMiscData(InfoString, InfoIndex, JctType)
            End Select
            ' A type with no entries gets no heading. Otherwise the heading is the type's text, =
            ' and the count, followed by each entry indented four spaces and a blank line.
            If InfoIndex > 0 Then
                LocalList.Items.Add(COMPDATA.JunctionTypeText(JctType) & "= " & CommonStrings.ToSTR(InfoIndex))
                For i = 1 To InfoIndex
                    LocalList.Items.Add("    " & InfoString(i))
                Next i
                LocalList.Items.Add("")
            End If
        Next JctType

        ' Pipe fittings of the categories that CreatePipeInfo found in use, one group per loss type.
        For j = 1 To 3
            ' Only categories 1 to 3 are scanned here, each sent to the helper whose Case matches
            ' j; category 0 fittings do not appear in this section.
            If AddLossCatUsed(j) Then
                LossTypes.Clear()
                For i = 1 To MaxPipeIndex
                    With PipeObj(i).AddLossObj
                        For H As Integer = 1 To .NumAddLosses
                            ' Fittings with LossIndex 0 are skipped, so no AddLossItem lookup is
                            ' made with index 0. Each loss type is kept once, in the order first
                            ' met. List.Contains compares with ordinary case-sensitive equality.
                            If .LossCategory(H) = j And .LossIndex(H) > 0 Then
                                If Not LossTypes.Contains(AddLossMgr.AddLossItem(.LossIndex(H)).AddLossType) Then LossTypes.Add(AddLossMgr.AddLossItem(.LossIndex(H)).AddLossType)
                            End If
                        Next H
                    End With
                Next i
                For Each LossType As String In LossTypes
                    InfoIndex = 0
                    Select Case j
                        Case CAddLoss.addlossCatEnum.addlossCatElbow
                            ' -1 leaves out junction elbows, so only pipe fittings of this loss
                            ' type are gathered.
                            CreateBendData(InfoString, InfoIndex, -1, LossType)
                        Case CAddLoss.addlossCatEnum.addlossCatValve
                            CreateValveData(InfoString, InfoIndex, 0, LossType)
                        Case CAddLoss.addlossCatEnum.addlossCatChkValve
                            ' The 0 passed as valve type excludes junction check valves, which
                            ' CreateCheckValveData includes only for values above 0.
                            CreateCheckValveData(InfoString, InfoIndex, 0, LossType)
                    End Select
                    If InfoIndex > 0 Then
                        ' The heading joins the category text, the loss type and the item count,
                        ' which already includes each fitting's Quantity.
                        LocalList.Items.Add(AddLossMgr.GetAddLossCatText(j) & ": " & LossType & "= " & CommonStrings.ToSTR(InfoIndex))
                        For i = 1 To InfoIndex
                            LocalList.Items.Add("    " & InfoString(i))
                        Next i
                        LocalList.Items.Add("")
                    End If
                Next LossType
            End If
        Next j
    End Sub

End Module
