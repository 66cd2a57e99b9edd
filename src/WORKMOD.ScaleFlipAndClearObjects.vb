' Builds 1-based index lists of junctions and annotations from the model's global object tables,
' and uses such lists to scale, mirror or shift pipes, junctions and annotations on the workspace
' diagram. It also tears down the model, scenario and application-wide objects. FillJctArray and
' FillAnnotArray produce the index arrays and counts that ScaleFlipWorkspace and MoveWorkspace
' consume, and both leave slot 0 of their arrays unused. ClearModelObjects calls
' ClearScenarioObjects while the managers that routine touches still exist, and only then releases
' those managers. The move and scale routines show the wait cursor and restore the saved cursor
' when they finish normally.
Option Compare Text
Option Strict Off
Option Explicit On

Partial Module WORKMOD

#Region "Subroutines by Category"
	'Fill Arrays Routines
	'    Procedure FillJctArray: Returns array of all junctions in passed set, filtered by value and type flags

	'Scale/Move/Flip Arrays Routines
	'    Function  ScaleFlipWorkspace: Scales and or flips selected or selected+unselected on workspace by Horizantal and/or vertical scaling factors
	'    Function  MoveWorkspace: Moves selected or selected+unselected workspace by amount passed

#End Region


	''' <summary>
	''' Each junction is kept only if JctType is 0 or equals its own type, and then passes the
	''' TypeFlag test. Kept indices are written from slot 1 upward, and NumJcts returns their count.
	''' JctVal is compared late-bound, so it acts as a component type, a drawing ID or a group name
	''' depending on TypeFlag.
	''' </summary>
	Friend Sub FillJctArray(ByRef TypeFlag As GlobalMod.ObjSelectEnum, ByRef JctArray() As Integer, _
		ByRef NumJcts As Integer, Optional ByRef SortByTag As Boolean = False, Optional ByRef JctVal As Object = -1, _
		Optional ByRef JctType As Integer = 0)

		Dim Count As Integer
		Dim Index As Integer
		Dim ArraySorted() As Integer

		NumJcts = 0
		' With no junctions the routine returns at once and leaves JctArray exactly as the caller
		' passed it; only NumJcts is reset.
		If GlobalMod.MaxJctIndex = 0 Then Return

		'Zero Counter:
		Count = 0

		If GlobalMod.MaxJctIndex > 0 Then
			' The array is sized for the worst case where every junction matches, and it is shrunk
			' to Count afterwards.
			ReDim JctArray(GlobalMod.MaxJctIndex)
			For Index = 1 To GlobalMod.MaxJctIndex
				If (JctType = 0) Or (JctType = JctObj(Index).JctType) Then
					Select Case TypeFlag
						Case GlobalMod.ObjSelectEnum.ObjSelectAll 'All
							Count = Count + 1
							JctArray(Count) = Index
						Case GlobalMod.ObjSelectEnum.ObjSelectWorkspaceSelected 'Workspace Selected only
							If JctObj(Index).Selected Then
								Count = Count + 1
								JctArray(Count) = Index
							End If
						Case GlobalMod.ObjSelectEnum.ObjSelectWorkspaceVisible 'Workspace Visible only
							If JctObj(Index).ShowOnWorkspace > 0 Then
								Count = Count + 1
								JctArray(Count) = Index
							End If
						Case GlobalMod.ObjSelectEnum.ObjSelectVisualReportVisible 'Visual Report Visible only
							If JctObj(Index).ShowOnVR > 0 Then
								Count = Count + 1
								JctArray(Count) = Index
							End If
						Case GlobalMod.ObjSelectEnum.ObjSelectCost 'Optimized only
							If JctObj(Index).SpecificJunctionType.OptimizeFlag > GlobalMod.optlevelEnum.optlevelNone Then
								Count = Count + 1
								JctArray(Count) = Index
							End If
						' Only the junction types listed in the inner case are eligible.
						' ObjSelectKbase needs an exact match with JctVal, while
						' ObjSelectKbaseRange takes every component type at or above it, e.g.
						' JctVal 5 accepts 5, 6 and 7 but not 4.
						Case GlobalMod.ObjSelectEnum.ObjSelectKbase, GlobalMod.ObjSelectEnum.ObjSelectKbaseRange 'Kbase only
							Select Case JctObj(Index).JctType
								Case 2, 3, 4, 15, 16, 17
									If ((JctObj(Index).KbaseComponentType = JctVal) And (TypeFlag = GlobalMod.ObjSelectEnum.ObjSelectKbase)) Or _
										((JctObj(Index).KbaseComponentType >= JctVal) And (TypeFlag = GlobalMod.ObjSelectEnum.ObjSelectKbaseRange)) Then
										Count = Count + 1
										JctArray(Count) = Index
									End If
							End Select
						Case GlobalMod.ObjSelectEnum.ObjSelectSPDrawing 'Select by Specific Pump Drawing ID
							If JctObj(Index).SPDrawingID = JctVal Then
								Count = Count + 1
								JctArray(Count) = Index
							End If
					End Select
				End If
			Next Index

			'Check for Group selection of junctions
			Select Case TypeFlag
				' Group selection adds nothing in the loop above, because no case there matches
				' this flag. The list is rebuilt from the junction indices held by the named
				' general group.
				Case GlobalMod.ObjSelectEnum.ObjSelectGroup
					Dim GI As Integer
					GI = WkspGroups.GetGroupNameIndex(ToSTR(JctVal), CGroup.grouptypeEnum.grouptypeGeneral)
					' An unknown group name gives index 0. The array is emptied and NumJcts stays
					' 0.
					If GI = 0 Then
						'Error
						JctArray = Nothing
						Exit Sub
					End If

					'Prepare for loading array
					Count = 0 'reset load count to zero

					With WkspGroups.Item(GI)

						'Redim array to size of group
						NumJcts = .NumJcts
						' An empty group also clears the array and exits with NumJcts 0.
						If NumJcts = 0 Then
							JctArray = Nothing
							Exit Sub
						Else
							ReDim JctArray(NumJcts)
						End If

						'Load arrays of junctions from group
						For Index = 1 To .NumJcts
							' The JctType filter still applies to group members, so Count can be
							' smaller than the group's size.
							If (JctType = 0) Or (JctType = JctObj(.JctIndex(Index)).JctType) Then
								Count = Count + 1
								JctArray(Count) = .JctIndex(Index)
							End If
						Next Index

					End With

					NumJcts = Count
					If NumJcts > 0 Then
						ReDim Preserve JctArray(NumJcts)
					Else
						JctArray = Nothing
					End If

			End Select

		End If


		' The array is shrunk to the filled slots. With no matches it becomes Nothing, so callers
		' must test NumJcts before indexing. For group selection this repeats the trim already
		' done with the same Count.
		NumJcts = Count
		If NumJcts > 0 Then
			ReDim Preserve JctArray(NumJcts)
		Else
			JctArray = Nothing
		End If

		'Sort by Tag if needed
		If (SortByTag = True) And (NumJcts > 1) Then
			'get Tags
			ReDim ArraySorted(NumJcts)
			' Each kept junction's tag number is stored in the same slot order as JctArray, so it
			' forms the key array handed to the sort together with JctArray.
			For Index = 1 To NumJcts
				ArraySorted(Index) = JctObj(JctArray(Index)).Number
			Next Index
			CommonSort.Sort_Integer_Array_With_IntegerData(ArraySorted, JctArray, NumJcts, False)
		End If

	End Sub

	''' <summary>
	''' ActionFlag 0 multiplies the flagged coordinates by ScaleFactor about the diagram origin.
	''' ActionFlag 1 mirrors them across the snapped centre of the bounding box. Any other value
	''' moves nothing but still returns True. Selected chooses whether the box covers only the
	''' selection or the whole diagram.
	''' </summary>
	Friend Function ScaleFlipWorkspace(ByVal Selected As Boolean, ByRef ActionFlag As Integer, ByRef ScaleFlipHorizontal As Boolean, _
	 ByRef ScaleFlipVertical As Boolean, ByRef PipeArray() As Integer, ByRef NPipes As Integer, _
	 ByRef JctArray() As Integer, ByRef NJcts As Integer, ByRef AnnotArray() As Integer, ByRef NAnnot As Integer, _
	 ByRef SuppressWarnings As Boolean, ByRef ScaleFactor As Single) As Boolean

		Dim P As Integer
		Dim Pipe As Integer
		Dim Point As Integer
		Dim J As Integer
		Dim I As Integer
		Dim A As Integer
		Dim MessageStr As String
		Dim NewPoint As System.Drawing.PointF
		Dim SnapPointCenter As System.Drawing.PointF
		Dim Ypipe As Single
		Dim Xpipe As Single
		Dim L, T, R, B As Single
		Dim SnapPoint As System.Drawing.PointF
		Dim cursave As System.Windows.Forms.Cursor

		cursave = System.Windows.Forms.Cursor.Current
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

		' The result stays False only when the function leaves early through the warning branch.
		ScaleFlipWorkspace = False
		'Get Bounds
		' call AFTBoundsCompute of AFTDiagram class intead of FORMWorkspace.AFTBoundsCompute;
		' the former sets the appropriate bound-related form variables
		If Selected Then
			FORMWorkspace.DiagramWS.AFTBoundsCompute(True)
		Else
			FORMWorkspace.DiagramWS.AFTBoundsCompute(False)
		End If
		' The bounds are read after AFTBoundsCompute refreshes them, and only the mirror branch
		' uses them.
		B = FORMWorkspace.DiagramWS.AFTBoundsSelectedAll.bottom
		L = FORMWorkspace.DiagramWS.AFTBoundsSelectedAll.Left
		R = FORMWorkspace.DiagramWS.AFTBoundsSelectedAll.Right
		T = FORMWorkspace.DiagramWS.AFTBoundsSelectedAll.Top

		'get warning
		If ScaleFactor > 1.0# And ActionFlag = 0 And SuppressWarnings = 0 Then

			MessageStr = ""
			' On this exit the wait cursor is replaced by the default cursor rather than the saved
			' one, and the result stays False before any object has moved.
			If (Not String.IsNullOrEmpty(MessageStr)) Then
				System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
				Call ShowMessage(MessageStr, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation, Nothing, -1, System.Windows.Forms.MessageBoxDefaultButton.Button1, Nothing)
				Exit Function
			End If

		End If

		If (ActionFlag = 0) Then
			'Scaling and Flipping any size for all objects
			For Pipe = 1 To NPipes
				P = PipeArray(Pipe)
				For Point = 1 To PipeObj(P).NumVerticies
					' Scaling multiplies the stored coordinate about the diagram origin, not about
					' the bounds. ScaleFactor 2 sends Y 40 to 80 and X 150 to 300, so the set also
					' moves away from (0,0).
					If ScaleFlipVertical Then
						NewPoint.Y = PipeObj(P).Ywksp(Point) * ScaleFactor
					Else
						NewPoint.Y = PipeObj(P).Ywksp(Point)
					End If
					If ScaleFlipHorizontal Then
						NewPoint.X = PipeObj(P).Xwksp(Point) * ScaleFactor
					Else
						NewPoint.X = PipeObj(P).Xwksp(Point)
					End If
					' Link points are 0-based while the Xwksp/Ywksp vertices are 1-based, hence
					' Point - 1.
					PipeObj(P).GoPipe.RealLink.SetPoint(Point - 1, NewPoint)
				Next Point
				' change label location
				PipeObj(P).UpdateLabel(True)
			Next Pipe
			' Junctions are repositioned through MoveJunction on the workspace diagram, using
			' their image centre, and each axis is scaled only when its flag is set.
			For J = 1 To NJcts
				'Move JCT
				Dim sp As PointF
				I = JctArray(J)
				If ScaleFlipVertical Then
					sp = JctObj(I).GoJunction.Image.Center
					NewPoint.Y = sp.Y * ScaleFactor
				Else
					sp = JctObj(I).GoJunction.Image.Center
					NewPoint.Y = sp.Y
				End If
				If ScaleFlipHorizontal Then
					sp = JctObj(I).GoJunction.Image.Center
					NewPoint.X = sp.X * ScaleFactor
				Else
					sp = JctObj(I).GoJunction.Image.Center
					NewPoint.X = sp.X
				End If
				JctObj(I).GoJunction.MoveJunction(NewPoint, FORMWorkspace.DiagramWS)
			Next J
			' Annotations are scaled the same way, but they are placed by assigning their centre
			' directly.
			For A = 1 To NAnnot
				Dim sp As PointF
				P = AnnotArray(A)
				If ScaleFlipVertical Then
					sp = AnnotationMgr.Annotation(P).GoAnnotation.Center
					NewPoint.Y = sp.Y * ScaleFactor
				Else
					sp = AnnotationMgr.Annotation(P).GoAnnotation.Center
					NewPoint.Y = sp.Y
				End If
				If ScaleFlipHorizontal Then
					sp = AnnotationMgr.Annotation(P).GoAnnotation.Center
					NewPoint.X = sp.X * ScaleFactor
				Else
					sp = AnnotationMgr.Annotation(P).GoAnnotation.Center
					NewPoint.X = sp.X
				End If
				AnnotationMgr.Annotation(P).GoAnnotation.Center = NewPoint
			Next A
		ElseIf (ActionFlag = 1) Then
			'flipping horizontal and vertical only
			Xpipe = R - L
			Ypipe = B - T
			' Halving the box width and height gives its centre, e.g. L 100, R 300, T 50, B 150
			' gives (200, 100). That point is then passed to the diagram's SnapPoint before use.
			SnapPointCenter = New System.Drawing.PointF(L + Xpipe / 2, T + Ypipe / 2)

			''snaping the center
			SnapPoint = FORMWorkspace.DiagramWS.SnapPoint(SnapPointCenter, Nothing)

			' From here on, Xpipe and Ypipe hold the mirror axis rather than the box size.
			Xpipe = SnapPoint.X
			Ypipe = SnapPoint.Y

			For Pipe = 1 To NPipes
				P = PipeArray(Pipe)
				For Point = 1 To PipeObj(P).NumVerticies
					If ScaleFlipVertical Then
						' p + 2(c - p) equals 2c - p, which is the reflection across the axis.
						' With c 200, X 120 becomes 280 and X 260 becomes 140, so the objects swap
						' sides while the centre stays put.
						NewPoint.Y = PipeObj(P).Ywksp(Point) + 2.0F * (Ypipe - PipeObj(P).Ywksp(Point))
					Else
						NewPoint.Y = PipeObj(P).Ywksp(Point)
					End If
					If ScaleFlipHorizontal Then
						NewPoint.X = PipeObj(P).Xwksp(Point) + 2.0F * (Xpipe - PipeObj(P).Xwksp(Point))
					Else
						NewPoint.X = PipeObj(P).Xwksp(Point)
					End If
					PipeObj(P).GoPipe.RealLink.SetPoint(Point - 1, NewPoint)
				Next Point
				PipeObj(P).UpdateLabel(True)
			Next Pipe

			' Junctions and annotations below use the same reflection, applied to their centres.
			For J = 1 To NJcts
				'Move JCT
				Dim sp As PointF
				I = JctArray(J)
				If ScaleFlipVertical Then
					sp = JctObj(I).GoJunction.Image.Center
					NewPoint.Y = sp.Y + 2.0F * (Ypipe - JctObj(I).GoJunction.Image.Center.Y)
				Else
					NewPoint.Y = JctObj(I).GoJunction.Image.Center.Y
				End If
				If ScaleFlipHorizontal Then
					sp = JctObj(I).GoJunction.Image.Center
					NewPoint.X = JctObj(I).GoJunction.Image.Center.X + 2.0F * (Xpipe - sp.X)
				Else
					NewPoint.X = JctObj(I).GoJunction.Image.Center.X
				End If
				JctObj(I).GoJunction.MoveJunction(NewPoint, FORMWorkspace.DiagramWS)
			Next J

			For A = 1 To NAnnot
				Dim sp As PointF
				P = AnnotArray(A)
				If ScaleFlipVertical Then
					sp = AnnotationMgr.Annotation(P).GoAnnotation.Center
					NewPoint.Y = sp.Y + 2.0F * (Ypipe - AnnotationMgr.Annotation(P).GoAnnotation.Center.Y)
				Else
					NewPoint.Y = AnnotationMgr.Annotation(P).GoAnnotation.Center.Y
				End If
				If ScaleFlipHorizontal Then
					sp = AnnotationMgr.Annotation(P).GoAnnotation.Center
					NewPoint.X = AnnotationMgr.Annotation(P).GoAnnotation.Center.X + 2.0F * (Xpipe - sp.X)
				Else
					NewPoint.X = AnnotationMgr.Annotation(P).GoAnnotation.Center.X
				End If
				AnnotationMgr.Annotation(P).GoAnnotation.Center = NewPoint
			Next A

		End If

		' The saved cursor is restored only on this normal path.
		System.Windows.Forms.Cursor.Current = cursave
		ScaleFlipWorkspace = True
	End Function

	''' <summary>
	''' Refreshes the labels of the listed pipes and junctions, and shifts each listed annotation by
	''' the horizontal and vertical amounts through the annotation manager. Pipe and junction
	''' positions are not changed in this routine. It returns True unless the warning branch exits
	''' early.
	''' </summary>
	Friend Function MoveWorkspace(ByRef MoveHorizontalAmount As Single, ByRef MoveVerticalAmount As Single, _
		ByRef PipeArray() As Integer, ByRef NPipes As Integer, ByRef JctArray() As Integer, ByRef NJcts As Integer, _
	 ByRef AnnotArray() As Integer, ByRef NAnnot As Integer, Optional ByRef SuppressWarnings As Boolean = False) As Boolean


		Dim P As Integer
		Dim Pipe As Integer
		Dim J As Integer
		Dim A As Integer
		Dim MessageStr As String
		Dim ArrowHeight As Single
		Dim cursave As System.Windows.Forms.Cursor

		cursave = System.Windows.Forms.Cursor.Current
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

		MoveWorkspace = False

		'Get warning
		If SuppressWarnings = 0 Then
			MessageStr = ""
			If (Not String.IsNullOrEmpty(MessageStr)) Then
				System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
				Call ShowMessage(MessageStr, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation, Nothing, -1, System.Windows.Forms.MessageBoxDefaultButton.Button1, Nothing)
				Exit Function
			End If
		End If

		For Pipe = 1 To NPipes
			P = PipeArray(Pipe)
			PipeObj(P).UpdateLabel(True)
		Next Pipe
		'lbl update is done is CPipe.Move, and CPipe.ScaleFlipMove

		For J = 1 To NJcts

			P = JctArray(J)

			'important to update the label for shared object
			ArrowHeight = 32

			JctObj(P).UpdateJctLabel(True)

		Next J

		For A = 1 To NAnnot
			' Each annotation is passed to ScaleFlipAnotation by its index, together with both
			' move amounts.
			AnnotationMgr.ScaleFlipAnotation(1, AnnotArray(A), 2, True, True, 0, 0, _
			 MoveHorizontalAmount, MoveVerticalAmount)
		Next A

		System.Windows.Forms.Cursor.Current = cursave
		MoveWorkspace = True

	End Function

	''' <summary>
	''' Fills AnnotArray from slot 1 with annotation indices chosen by TypeFlag, and returns the
	''' count in NumAnnots. Only the All, WorkspaceSelected, WorkspaceVisible and
	''' VisualReportVisible flags are handled. Any other flag leaves NumAnnots 0 and the array as
	''' passed.
	''' </summary>
	Friend Sub FillAnnotArray(ByRef TypeFlag As GlobalMod.ObjSelectEnum, ByRef AnnotArray() As Integer, ByRef NumAnnots As Integer)

		Dim Index As Integer
		Dim Count As Integer

		NumAnnots = 0
		' With no annotations the array is left untouched.
		If AnnotationMgr.NumAnnotations = 0 Then Exit Sub

		Select Case TypeFlag

			Case GlobalMod.ObjSelectEnum.ObjSelectAll 'All
				NumAnnots = AnnotationMgr.NumAnnotations
				If NumAnnots > 0 Then
					ReDim AnnotArray(NumAnnots)
					For Index = 1 To NumAnnots
						AnnotArray(Index) = Index
					Next Index
				Else
					AnnotArray = Nothing
				End If
			Case GlobalMod.ObjSelectEnum.ObjSelectWorkspaceSelected 'Workspace Selected only
				' Selected annotations come from the selection list in that list's own order, not
				' in index order.
				NumAnnots = SelectedObjs.NumSelectedAnnotations()
				If NumAnnots > 0 Then
					ReDim AnnotArray(NumAnnots)
					For Index = 1 To NumAnnots
						AnnotArray(Index) = SelectedObjs.GetSelectedAnnotation(Index)
					Next Index
				Else
					AnnotArray = Nothing
				End If
			Case GlobalMod.ObjSelectEnum.ObjSelectWorkspaceVisible 'Workspace Visible only
				Count = 0
				NumAnnots = AnnotationMgr.NumAnnotations
				If NumAnnots > 0 Then
					ReDim AnnotArray(NumAnnots)
					For Index = 1 To NumAnnots
						If AnnotationMgr.Annotation(Index).IsShownOnWorkspace Then
							Count = Count + 1
							AnnotArray(Count) = Index
						End If
					Next Index
				Else
					AnnotArray = Nothing
				End If
				' The count of visible annotations replaces the total. The array is trimmed to
				' that count, or set to Nothing when none are shown.
				NumAnnots = Count
				If NumAnnots > 0 Then
					ReDim Preserve AnnotArray(NumAnnots)
				Else
					AnnotArray = Nothing
				End If

			Case GlobalMod.ObjSelectEnum.ObjSelectVisualReportVisible 'Visual Report Visible only
				Count = 0
				NumAnnots = AnnotationMgr.NumAnnotations
				If NumAnnots > 0 Then
					ReDim AnnotArray(NumAnnots)
					For Index = 1 To NumAnnots
						If AnnotationMgr.Annotation(Index).IsShownOnVR Then
							Count = Count + 1
							AnnotArray(Count) = Index
						End If
					Next Index
				Else
					AnnotArray = Nothing
				End If
				NumAnnots = Count
				If NumAnnots > 0 Then
					ReDim Preserve AnnotArray(NumAnnots)
				Else
					AnnotArray = Nothing
				End If

		End Select

	End Sub


	''' <summary>
	''' Resets the user interface and releases per-model objects: graphs, scenarios, transient
	''' events, custom junctions and the model managers. The selection set is cleared last.
	''' </summary>
	Friend Sub ClearModelObjects()

		' In EXE_Mode errors are ignored, so a failing step is skipped and the teardown carries on
		' with the next one.
		If EXE_Mode Then
			On Error Resume Next
		End If

		'Disconnect pointers in forms:
		FORMMDI.InitializeMainForms()

		FORMGraph.GRA_Data.Enabled = True

		FormGraphTabber.ClearGraphs(True)

		FORMMDI.GraphList.lst_Current.Nodes.Clear()

		Dim GraphGroup As CGraphGroup
		' After clearing, a single default graph group is added back so the graph list still has a
		' top group to show.
		Graph.CurrentGraphGroups.Clear()
		GraphGroup = New CGraphGroup("")
		GraphGroup.DisplayName = "My Graphs"
		Graph.CurrentGraphGroups.Add("", GraphGroup)

		' CurrentGraphSets stores graph sets (aka VR report)
		CurrentGraphSets.Clear()

		FORMMDI.GraphList.GraphStateLoadList(-1)

		' The workspace is made active before the main forms are shown again. The scenario tree is
		' cleared before the scenario data itself.
		FORMMDI.SetActiveForm(FORMWorkspace)
		Call FORMMDI.ShowMainForms()

		'Clear Scenario Manager Window Tree
		FORMMDI.ScenarioMgrControl1.TVW_Scenarios.Nodes.Clear()
		'Clear scenario object data:
		Call ClearScenarioObjects()


		'clear Transient Event list:
		TransientEventSimpleList.Clear()
		TransientEventMultiConditionList.Clear()

		Dim jct As Integer
		' Each custom junction is released before the array itself, and the count is reset so
		' later loops over it run zero times.
		For jct = 1 To NumCustomJcts
			CustomJctObj(jct) = Nothing
		Next jct
		CustomJctObj = Nothing
		NumCustomJcts = 0

		' The annotation manager is emptied before its reference is dropped. The check covers a
		' manager that is already Nothing.
		If AnnotationMgr IsNot Nothing Then
			AnnotationMgr.ClearAllAnnotations()
		End If
		ScenarioMgr = Nothing
		RawDataManager = Nothing
		AnnotationMgr = Nothing
		Bookmarks = Nothing
		WkspGroups = Nothing
		GroupMasterRegistry = Nothing
		GraphSetObj = Nothing
		AddLossMgr = Nothing
		GSCManager = Nothing

		Call ClearOptimizationData()

		ExcelExportMgr = Nothing

		' The sizing summary form, if it exists, is closed before its reference is released.
		If FormSizingSummary IsNot Nothing Then
			FormSizingSummary.Close()
			FormSizingSummary = Nothing
		End If

		SelectedObjs.ClearAllSelections()

	End Sub

	''' <summary>
	''' Releases application-wide objects: junction type and pipe data, materials, databases,
	''' constraint and cost tables, output parameter lists, unit families, and the path, language,
	''' autosave and conductivity objects. Each indexed list is emptied from its top slot down
	''' before the array reference itself is dropped.
	''' </summary>
	Friend Sub ClearAppObjects()

		Dim i As Integer

		' When AllJctTypeObj is Nothing, only the path objects are released and everything else is
		' skipped.
		If AllJctTypeObj Is Nothing Then
			For i = 18 To 0 Step -1
				PathObj(i) = Nothing
			Next i
			PathObj = Nothing
			Exit Sub
		End If

		AllJctTypeObj = Nothing 'a(i).JctType = JCT_ALL_TYPES
		GeneralPipeDataObj = Nothing 'a(i).JctType = JCT_GENERAL_PIPE_DATA
		For i = NumberOfPipeMaterials To 1 Step -1
			PipeMaterialList(i) = Nothing 'a(i).ComponentType= COMP_Pipe
		Next i
		PipeMaterialList = Nothing
		For i = NumDatabases To 1 Step -1
			DatabaseObj(i) = Nothing
		Next i
		DatabaseObj = Nothing

		PipeConstraints = Nothing
		PumpConstraints = Nothing
		CVConstraints = Nothing
		JctConstraints = Nothing

		PipeCostDatabase = Nothing
		JctCostDatabase = Nothing
		AddLossCostDatabase = Nothing
		EnergyCostDatabase = Nothing
		CostScaleDatabase = Nothing
		UniquePipeSet = Nothing

		For i = 172 To 1 Step -1
			PipeOutputParams(i) = Nothing
		Next i
		PipeOutputParams = Nothing

		For i = 66 To 1 Step -1
			JctOutputParams(i) = Nothing
		Next i
		JctOutputParams = Nothing

		For i = 47 To 1 Step -1
			PumpSumOutputParams(i) = Nothing
		Next i
		PumpSumOutputParams = Nothing

		For i = 24 To 1 Step -1
			ValveSumOutputParams(i) = Nothing
		Next i
		ValveSumOutputParams = Nothing

		For i = 22 To 1 Step -1
			HexSumOutputParams(i) = Nothing
		Next i
		HexSumOutputParams = Nothing

		' Storage tank summary report variables
		For i = 14 To 1 Step -1
			TankSumOutputParams(i) = Nothing
		Next i
		TankSumOutputParams = Nothing


		For i = 19 To 1 Step -1
			PipeOptOutputParams(i) = Nothing 'reset formatting and custom data
		Next i
		PipeOptOutputParams = Nothing

		For i = 23 To 1 Step -1
			CostReportOutputParams(i) = Nothing
		Next i
		CostReportOutputParams = Nothing

		For i = 30 To 1 Step -1
			PipeHTOutputParams(i) = Nothing
		Next i
		PipeHTOutputParams = Nothing

		For i = 52 To 1 Step -1
			SlurryOutputParams(i) = Nothing
		Next i
		SlurryOutputParams = Nothing

		For i = 52 To 1 Step -1
			SlurryTransOutputParams(i) = Nothing
		Next i
		SlurryTransOutputParams = Nothing

		'moved from ClearSolverData
		For i = 43 To 0 Step -1 'NumberOfUnitFamilies-1---52 is the old value, but more were removed and not accounted for here before
			UnitFamily(i) = Nothing
		Next i
		UnitFamily = Nothing
		For i = 18 To 0 Step -1
			PathObj(i) = Nothing
		Next i
		PathObj = Nothing
		LanguageObj = Nothing
		AutoSaveObj = Nothing
		ConductivityObj = Nothing

		TransOutFile = Nothing

	End Sub

	''' <summary>
	''' Empties the workspace for a new scenario: undo history, selection, pipes, junctions, tag
	''' registers, solver leg objects, annotation images and background picture. It then refreshes
	''' the undo and redo menus.
	''' </summary>
	Friend Sub ClearScenarioObjects()
		Dim i As Integer

		If EXE_Mode Then
			On Error Resume Next
		End If

		FORMWorkspace.UndoFlag = editEnum.EditNone
		' A fresh manager replaces the old one first, so the clear calls at the end act on the new
		' manager's lists.
		UndoRedoManager = New UndoRedoMgr

		Call NoItemsSelected(True)
		Call UnloadWrkspc()

		For i = 1 To MaxPipeIndex
			PipeObj(i) = Nothing
		Next i
		' Pipes are reset to a two-slot array with a new default pipe in slot 0, and MaxPipeIndex
		' is set to 0.
		ReDim PipeObj(1)
		PipeObj(0) = New CPipe
		MaxPipeIndex = 0

		Call DestroyAllJctObjs()
		' ReDim without Preserve zeroes every per-type count.
		ReDim NumberOfComponentTypes(29)

		'clear out the tag register
		If PipeTagRegister IsNot Nothing Then PipeTagRegister.ClearTagIndexMap()
		If JctTagRegister IsNot Nothing Then JctTagRegister.ClearTagIndexMap()

		Call ClearSolverLegObjs


		' Clear the annotation.
		If AnnotationMgr IsNot Nothing Then
			AnnotationMgr.ClearImages(1)
		End If

		FORMWorkspace.BackgroundPicturePath = ""

		UndoRedoManager.ClearUndoList(UndoRedoMgr.actionListArchetypeEnum.listArchetypeWorkspace)
		UndoRedoManager.ClearUndoList(UndoRedoMgr.actionListArchetypeEnum.listArchetypeSizing)
		UndoRedoManager.ClearRedoList(UndoRedoMgr.actionListArchetypeEnum.listArchetypeWorkspace)
		UndoRedoManager.ClearRedoList(UndoRedoMgr.actionListArchetypeEnum.listArchetypeSizing)
		' The menus are reloaded so the undo and redo buttons match the emptied workspace lists.
		Call LoadUndoRedoMenus(FORMMenus.tb_Workspace_Undo, FORMMenus.ts_Undo, FORMMenus.tb_Workspace_Redo, FORMMenus.ts_Redo, UndoRedoMgr.actionListArchetypeEnum.listArchetypeWorkspace)

	End Sub

	''' <summary>
	''' ActiveFormIndex 1 selects the workspace diagram; any other value selects the visual report
	''' diagram.
	''' </summary>
	Friend Sub EditAnnotation(ByRef ActiveFormIndex As Integer, ByRef AnnotationIndex As Integer)
		' Opens the annotation form on a manager annotation of the workspace (1) or the visual report (2).
		With New AnnotationForm
			.ParentFormType = ActiveFormIndex
			.ShowAnnotation(If(ActiveFormIndex = 1, FORMWorkspace.DiagramWS, FORMVisual.DiagramVR), AnnotationMgr.Annotation(AnnotationIndex).GoAnnotation)
			.ShowDialog()
		End With
		' Z-order is reapplied only after the modal dialog closes, so changes made in the dialog
		' are included.
		AnnotationMgr.SetZorders()
	End Sub

#Region "Modifier Routines----------------------------------"

#End Region


End Module
