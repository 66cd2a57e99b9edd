' Orders a user-selected set of pipes into one continuous path for graphing, working from the
' PipeObj and JctObj tables and each pipe's upstream and downstream junction labels. FindFlowPath
' first checks that no junction joins more than two selected pipes and finds the two free ends of
' the chain, or, for a closed loop, picks a junction to open it at. It then reads pipe results
' through GetPipeOutputVars and uses their signs to choose the end where flow enters. From there
' it walks the chain junction by junction and checks that every slot was filled exactly once.
' Every failure is reported only through ReturnMessage, which stays empty on success.
Option Strict Off
Option Explicit On

Imports DevExpress.XtraCharts
Imports DevExpress.XtraEditors
Imports System.Windows.Forms
Imports System.Math
Imports System.Security.Cryptography
Imports DevExpress.Utils.Extensions
Imports DevExpress.CodeParser
Imports DevExpress.XtraPrinting.Native.Pagination
Imports DevExpress.Charts.Native
Imports DevExpress.Utils.Command

Partial Friend Class GraphDataForm
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Outputs are 1-based. For N selected pipes, PipePathTagsOrdered(1..N) holds the pipes in path
	''' order. PipeFlowDirections(1..N) is +1 where a pipe is traversed from its upstream label to
	''' its downstream label and -1 for the reverse. JctPathTagsOrdered(1..N+1) holds the junctions
	''' between and around the pipes, and index 0 of each list is never written. For example, one
	''' pipe with both ends free gives pipe slot 1 and junction slots 1 and 2.
	''' </summary>
	Friend Sub FindFlowPath(ByRef SelectedPipeTags As List(Of Integer), ByRef PipePathTagsOrdered As List(Of Integer), ByRef JctPathTagsOrdered As List(Of Integer), ByRef ReturnMessage As String, Optional ByRef AllTransientDataRequired As Boolean = False, Optional ByRef PipeFlowDirections As List(Of Integer) = Nothing)

		'Sub to check for the path of selected pipes

		Dim PipeIndex As Integer
		' Junction labels at the free ends of the path. Entry k pairs with EndPointPipes entry k
		' because both are added at the same time.
		Dim ConnectingJunctions As New List(Of Integer)
		Dim ConnectingPipes As New List(Of Integer)
		Dim PipeTag As Integer
		Dim JctLabel As Integer
		' Pipes that own a free end. A lone pipe with both ends free is added twice, once for each
		' end.
		Dim EndPointPipes As New List(Of Integer)

		' Filled by GetPipeOutputVars and indexed by pipe index; only the two end pipes' entries
		' are read.
		Dim PipeOutputs(MaxPipeIndex) As Double
		Dim NextJctLabel As Integer
		Dim OtherPipeIndex As Integer
		Dim PipeIndex1, PipeIndex2 As Single
		Dim PipeQFromTransientData1 As Single
		Dim PipeQFromTransientData2 As Single


		' Lists are pre-filled with zeros so positions can be written by index. A zero left behind
		' later marks an unfilled slot.
		PipePathTagsOrdered = New List(Of Integer)
		For i As Integer = 0 To SelectedPipeTags.Count
			PipePathTagsOrdered.Add(0)
		Next
		JctPathTagsOrdered = New List(Of Integer)
		For i As Integer = 0 To SelectedPipeTags.Count + 1
			JctPathTagsOrdered.Add(0)
		Next
		PipeFlowDirections = New List(Of Integer)
		For i As Integer = 0 To SelectedPipeTags.Count
			PipeFlowDirections.Add(0)
		Next

		ReturnMessage = ""
		' The lists are built before this check, so even the empty case returns lists holding
		' zeros rather than Nothing.
		If SelectedPipeTags.Count = 0 Then
			ReturnMessage = "No pipes in path."
			Exit Sub
		End If

		'check path is valid or not
		For Each PipeTag In SelectedPipeTags
			' Each end of each pipe is checked by counting the other selected pipes that touch the
			' same junction label at either of their ends.
			PipeIndex = PipeIndexFromTag(PipeTag)
			JctLabel = PipeObj(PipeIndex).UpstreamJctLabel
			ConnectingPipes.Clear()
			For Each PipeTag2 As Integer In SelectedPipeTags
				If PipeTag <> PipeTag2 Then
					OtherPipeIndex = PipeIndexFromTag(PipeTag2)
					If JctLabel = PipeObj(OtherPipeIndex).UpstreamJctLabel Then
						ConnectingPipes.Add(PipeTag2)
					End If
					If JctLabel = PipeObj(OtherPipeIndex).DownstreamJctLabel Then
						ConnectingPipes.Add(PipeTag2)
					End If
				End If
			Next
			' Two or more neighbours means a branch. If pipes 5, 6 and 7 all share junction 10,
			' the check for pipe 5 finds 6 and 7 and the message names all three. No neighbour
			' means this end is a free end of the path.
			If ConnectingPipes.Count > 1 Then
				ReturnMessage = "The selected pipes do not form a continuous path. Pipes "
				ReturnMessage = ReturnMessage & ToSTR(PipeTag)
				For Each ConnectingPipeTag As Integer In ConnectingPipes
					ReturnMessage = ReturnMessage & ", " & ToSTR(ConnectingPipeTag)
				Next
				ReturnMessage = ReturnMessage & " all have " & ToSTR(JctLabel) & " as a connecting junction."
				ReturnMessage = ReturnMessage & " To be continuous, at most 2 pipes should be connected to a junction."
				Exit Sub
			ElseIf ConnectingPipes.Count = 0 Then
				ConnectingJunctions.Add(JctLabel)
				EndPointPipes.Add(PipeTag)
			End If
			' Same test for the downstream end of the pipe.
			JctLabel = PipeObj(PipeIndex).DownstreamJctLabel
			ConnectingPipes.Clear()
			For Each PipeTag2 As Integer In SelectedPipeTags
				If PipeTag <> PipeTag2 Then
					OtherPipeIndex = PipeIndexFromTag(PipeTag2)
					If JctLabel = PipeObj(OtherPipeIndex).UpstreamJctLabel Then
						ConnectingPipes.Add(PipeTag2)
					End If
					If JctLabel = PipeObj(OtherPipeIndex).DownstreamJctLabel Then
						ConnectingPipes.Add(PipeTag2)
					End If
				End If
			Next
			If ConnectingPipes.Count > 1 Then
				ReturnMessage = "The selected pipes do not form a continuous path. Pipes "
				ReturnMessage = ReturnMessage & ToSTR(PipeTag)
				For Each ConnectingPipeTag As Integer In ConnectingPipes
					ReturnMessage = ReturnMessage & ", " & ToSTR(ConnectingPipeTag)
				Next
				ReturnMessage = ReturnMessage & " all have " & ToSTR(JctLabel) & " as a connecting junction."
				ReturnMessage = ReturnMessage & " To be continuous, at most 2 pipes should be connected to a junction."
				Exit Sub
			ElseIf ConnectingPipes.Count = 0 Then
				ConnectingJunctions.Add(JctLabel)
				EndPointPipes.Add(PipeTag)
			End If
		Next PipeTag

		' Every junction touches at most two selected pipes, so each separate chain has two free
		' ends, and more than two means the selection falls into several pieces. The count is
		' taken before duplicates are removed, so a lone pipe recorded twice passes as two ends.
		' The removal only tidies the message.
		If EndPointPipes.Count > 2 Then
			EndPointPipes = GetIntegerListDupesRemoved(EndPointPipes)
			ReturnMessage = "The selected pipes do not form a continuous path. Pipes "
			For Each PipeTag In EndPointPipes
				ReturnMessage = ReturnMessage & ToSTR(PipeTag)
				If PipeTag <> EndPointPipes(EndPointPipes.Count - 1) Then ReturnMessage = ReturnMessage & ", "
			Next PipeTag
			ReturnMessage = ReturnMessage & " all are connected to junctions that end a path."
			ReturnMessage = ReturnMessage & " To be continuous, only 2 pipes should be connected junctions that end paths."
			Exit Sub
		ElseIf EndPointPipes.Count = 1 Then
			' Only ConnectingJunctions(0) is named because just one end was recorded.
			ReturnMessage = "The selected pipes do not form a continuous path. Only pipe " & ToSTR(EndPointPipes(0)) & " connected to " & ToSTR(ConnectingJunctions(0)) & " is an end point to the path."
			ReturnMessage = ReturnMessage & " To be continuous, 2 pipes should be connected to end point junctions."
			Exit Sub
		ElseIf EndPointPipes.Count = 0 Then
			' No free ends means every junction joins exactly two selected pipes, so the selection
			' closes into a loop that must be opened at some junction. The first selected pipe
			' with an end of JctType 2 or 4 supplies that junction, with type 2 checked before
			' type 4 on that pipe. If no such pipe exists, end 1 of the first selected pipe is
			' used.
			Dim JctIndex As Integer
			For Each PipeTag In SelectedPipeTags
				PipeIndex = PipeIndexFromTag(PipeTag)
				With PipeObj(PipeIndex)
					If JctObj(.JctIndexAtPipeEnd(1)).JctType = 2 Then
						ConnectingJunctions.Add(JctObj(.JctIndexAtPipeEnd(1)).Number)
					ElseIf JctObj(.JctIndexAtPipeEnd(2)).JctType = 2 Then
						ConnectingJunctions.Add(JctObj(.JctIndexAtPipeEnd(2)).Number)
					ElseIf JctObj(.JctIndexAtPipeEnd(1)).JctType = 4 Then
						ConnectingJunctions.Add(JctObj(.JctIndexAtPipeEnd(1)).Number)
					ElseIf JctObj(.JctIndexAtPipeEnd(2)).JctType = 4 Then
						ConnectingJunctions.Add(JctObj(.JctIndexAtPipeEnd(2)).Number)
					End If
				End With
				If ConnectingJunctions.Count > 0 Then
					Exit For
				End If
			Next
			If ConnectingJunctions.Count = 0 Then
				PipeIndex = PipeIndexFromTag(SelectedPipeTags(0))
				ConnectingJunctions.Add(JctObj(PipeObj(PipeIndex).JctIndexAtPipeEnd(1)).Number)
			End If
			' A loop starts and ends at the same junction, so the label is duplicated to give the
			' two end entries the later code expects.
			ConnectingJunctions.Add(ConnectingJunctions(0))
			JctIndex = JctIndexFromTag(ConnectingJunctions(0))
			' Reset to two zero slots. Slot 0 gets the pipe flowing away from the chosen junction
			' and slot 1 the pipe flowing into it. This is judged by which pipe end touches the
			' junction and by the sign of OutputFlowPipe, with zero counted as positive.
			EndPointPipes.Clear()
			EndPointPipes.Add(0)
			EndPointPipes.Add(0)

			'get the pipes with junction as end points to start the chain
			For Each PipeTag In SelectedPipeTags
				PipeIndex = PipeIndexFromTag(PipeTag)
				With PipeObj(PipeIndex)
					If .JctIndexAtPipeEnd(1) = JctIndex Then
						If .OutputFlowPipe >= 0.0 Then
							EndPointPipes(0) = .Number
						Else
							EndPointPipes(1) = .Number
						End If
					End If
					If .JctIndexAtPipeEnd(2) = JctIndex Then
						If .OutputFlowPipe >= 0.0 Then
							EndPointPipes(1) = .Number
						Else
							EndPointPipes(0) = .Number
						End If
					End If
				End With
				' The search stops as soon as both slots are filled.
				If EndPointPipes(0) > 0 And EndPointPipes(1) > 0 Then
					Exit For
				End If
			Next
			' A zero slot means the two loop pipes could not be told apart. For example, if both
			' have end 1 at the junction with flow of 0 or more, both are written to slot 0 and
			' slot 1 stays empty.
			If EndPointPipes(0) = 0 Or EndPointPipes(1) = 0 Then
				WriteLog()
				ReturnMessage = "There was an error finding the flow path"
				Exit Sub
			End If
		End If

		'get the flow direction in the selected pipe
		Call GetPipeOutputVars(PipeOutputs, 4, COMPDATA.ParameterData.PreferredUnits(5), 0, True, True, -1, False, 3)
		PipeQFromTransientData1 = PipeOutputs(PipeIndexFromTag(EndPointPipes(0)))
		PipeQFromTransientData2 = PipeOutputs(PipeIndexFromTag(EndPointPipes(1)))
		PipeIndex1 = PipeIndexFromTag(EndPointPipes(0))
		PipeIndex2 = PipeIndexFromTag(EndPointPipes(1))

		' Pipe 1 sits at free end 0 and pipe 2 at free end 1. Four combinations are rejected: flow
		' entering the path at both ends (first and fourth tests) or leaving it at both ends
		' (second and third). Only ReturnMessage is set and the Else branch is skipped, so the
		' lists stay all zero.
		If PipeObj(PipeIndex1).UpstreamJctLabel = ConnectingJunctions(0) And PipeQFromTransientData1 > 0 And (PipeObj(PipeIndex2).UpstreamJctLabel = ConnectingJunctions(1) And PipeQFromTransientData2 > 0) Then
			ReturnMessage = "The selected pipes form a continuous path, but"
			ReturnMessage = ReturnMessage & " the flow apparently is inward at both ends (Pipes " & ToSTR(EndPointPipes(0)) & " and " & ToSTR(EndPointPipes(1)) & ")."
			ReturnMessage = ReturnMessage & " The proper flow direction cannot be resolved so the"
			ReturnMessage = ReturnMessage & " graph cannot be created."
		ElseIf PipeObj(PipeIndex1).DownstreamJctLabel = ConnectingJunctions(0) And PipeQFromTransientData1 > 0 And (PipeObj(PipeIndex2).DownstreamJctLabel = ConnectingJunctions(1) And PipeQFromTransientData2 > 0) Then
			ReturnMessage = "The selected pipes form a continuous path, but"
			ReturnMessage = ReturnMessage & " the flow apparently is outward at both ends (Pipes " & ToSTR(EndPointPipes(0)) & " and " & ToSTR(EndPointPipes(1)) & ")."
			ReturnMessage = ReturnMessage & " The proper flow direction cannot be resolved so the"
			ReturnMessage = ReturnMessage & " graph cannot be created."
		ElseIf PipeObj(PipeIndex1).UpstreamJctLabel = ConnectingJunctions(0) And PipeQFromTransientData1 < 0 And (PipeObj(PipeIndex2).DownstreamJctLabel = ConnectingJunctions(1) And PipeQFromTransientData2 > 0) Then
			ReturnMessage = "The selected pipes form a continuous path, but"
			ReturnMessage = ReturnMessage & " the flow apparently is outward at both ends (Pipes " & ToSTR(EndPointPipes(0)) & " and " & ToSTR(EndPointPipes(1)) & ")."
			ReturnMessage = ReturnMessage & " The proper flow direction cannot be resolved so the"
			ReturnMessage = ReturnMessage & " graph cannot be created."
		ElseIf PipeObj(PipeIndex1).DownstreamJctLabel = ConnectingJunctions(0) And PipeQFromTransientData1 < 0 And (PipeObj(PipeIndex2).UpstreamJctLabel = ConnectingJunctions(1) And PipeQFromTransientData2 > 0) Then
			ReturnMessage = "The selected pipes form a continuous path, but"
			ReturnMessage = ReturnMessage & " the flow apparently is inward at both ends (Pipes " & ToSTR(EndPointPipes(0)) & " and " & ToSTR(EndPointPipes(1)) & ")."
			ReturnMessage = ReturnMessage & " The proper flow direction cannot be resolved so the"
			ReturnMessage = ReturnMessage & " graph cannot be created."
		Else
			' The empty branches only test whether either end shows flow entering the path; zero
			' flow at an upstream end also counts. If neither end does, both flows are zeroed so
			' the label-based ordering is used. Example: pipe 1 has its upstream label at the free
			' end with Q1 = -2, and pipe 2 likewise with Q2 = -3. No test passes, so both become
			' 0.
			If (PipeObj(PipeIndex1).UpstreamJctLabel = ConnectingJunctions(0) And PipeQFromTransientData1 >= 0) Then
			ElseIf (PipeObj(PipeIndex1).DownstreamJctLabel = ConnectingJunctions(0) And PipeQFromTransientData1 < 0) Then
			ElseIf (PipeObj(PipeIndex2).UpstreamJctLabel = ConnectingJunctions(1) And PipeQFromTransientData2 >= 0) Then
			ElseIf (PipeObj(PipeIndex2).DownstreamJctLabel = ConnectingJunctions(1) And PipeQFromTransientData2 < 0) Then
			Else
				PipeQFromTransientData1 = 0
				PipeQFromTransientData2 = 0
			End If
			' With no usable flow, start from the end whose pipe has its upstream label at the
			' free junction, otherwise from end 0. The first pipe's direction follows its labels.
			If PipeQFromTransientData1 = 0 And PipeQFromTransientData2 = 0 Then
				If PipeObj(PipeIndex1).UpstreamJctLabel = ConnectingJunctions(0) Then
					PipePathTagsOrdered(1) = EndPointPipes(0)
					JctPathTagsOrdered(1) = ConnectingJunctions(0)
					' The far-end pipe and junction are preset here. The walk later overwrites
					' pipe slot N with the pipe it actually reaches, but junction slot N+1 is set
					' only here.
					PipePathTagsOrdered(SelectedPipeTags.Count) = EndPointPipes(1)
					JctPathTagsOrdered(SelectedPipeTags.Count + 1) = ConnectingJunctions(1)
					PipeFlowDirections(1) = 1
					NextJctLabel = PipeObj(PipeIndex1).DownstreamJctLabel
				ElseIf PipeObj(PipeIndex2).UpstreamJctLabel = ConnectingJunctions(1) Then
					PipePathTagsOrdered(1) = EndPointPipes(1)
					JctPathTagsOrdered(1) = ConnectingJunctions(1)
					PipePathTagsOrdered(SelectedPipeTags.Count) = EndPointPipes(0)
					JctPathTagsOrdered(SelectedPipeTags.Count + 1) = ConnectingJunctions(0)
					PipeFlowDirections(1) = 1
					NextJctLabel = PipeObj(PipeIndex2).DownstreamJctLabel
				Else
					PipePathTagsOrdered(1) = EndPointPipes(0)
					JctPathTagsOrdered(1) = ConnectingJunctions(0)
					PipePathTagsOrdered(SelectedPipeTags.Count) = EndPointPipes(1)
					JctPathTagsOrdered(SelectedPipeTags.Count + 1) = ConnectingJunctions(1)
					PipeFlowDirections(1) = -1
					NextJctLabel = PipeObj(PipeIndex1).UpstreamJctLabel
				End If
			Else
				' The end where flow enters is preferred, pipe 1 first, then pipe 2. An upstream
				' label at the free end with positive flow means the pipe runs forward (+1), and
				' the walk continues from its downstream label.
				If PipeObj(PipeIndex1).UpstreamJctLabel = ConnectingJunctions(0) And PipeQFromTransientData1 > 0 Then
					PipePathTagsOrdered(1) = EndPointPipes(0)
					JctPathTagsOrdered(1) = ConnectingJunctions(0)
					PipePathTagsOrdered(SelectedPipeTags.Count) = EndPointPipes(1)
					JctPathTagsOrdered(SelectedPipeTags.Count + 1) = ConnectingJunctions(1)
					PipeFlowDirections(1) = 1
					NextJctLabel = PipeObj(PipeIndex1).DownstreamJctLabel
				ElseIf PipeObj(PipeIndex1).DownstreamJctLabel = ConnectingJunctions(0) And PipeQFromTransientData1 < 0 Then
					PipePathTagsOrdered(1) = EndPointPipes(0)
					JctPathTagsOrdered(1) = ConnectingJunctions(0)
					PipePathTagsOrdered(SelectedPipeTags.Count) = EndPointPipes(1)
					JctPathTagsOrdered(SelectedPipeTags.Count + 1) = ConnectingJunctions(1)
					PipeFlowDirections(1) = -1
					NextJctLabel = PipeObj(PipeIndex1).UpstreamJctLabel
				ElseIf PipeObj(PipeIndex2).UpstreamJctLabel = ConnectingJunctions(1) And PipeQFromTransientData2 > 0 Then
					PipePathTagsOrdered(1) = EndPointPipes(1)
					JctPathTagsOrdered(1) = ConnectingJunctions(1)
					PipePathTagsOrdered(SelectedPipeTags.Count) = EndPointPipes(0)
					JctPathTagsOrdered(SelectedPipeTags.Count + 1) = ConnectingJunctions(0)
					PipeFlowDirections(1) = 1
					NextJctLabel = PipeObj(PipeIndex2).DownstreamJctLabel
				ElseIf PipeObj(PipeIndex2).DownstreamJctLabel = ConnectingJunctions(1) And PipeQFromTransientData2 < 0 Then
					PipePathTagsOrdered(1) = EndPointPipes(1)
					JctPathTagsOrdered(1) = ConnectingJunctions(1)
					PipePathTagsOrdered(SelectedPipeTags.Count) = EndPointPipes(0)
					JctPathTagsOrdered(SelectedPipeTags.Count + 1) = ConnectingJunctions(0)
					PipeFlowDirections(1) = -1
					NextJctLabel = PipeObj(PipeIndex2).UpstreamJctLabel
				ElseIf (PipeQFromTransientData1 = 0 And ((PipeObj(PipeIndex2).DownstreamJctLabel = ConnectingJunctions(1) And PipeQFromTransientData2 > 0)) Or (PipeObj(PipeIndex2).UpstreamJctLabel = ConnectingJunctions(1) And PipeQFromTransientData2 < 0)) Then
					PipePathTagsOrdered(1) = EndPointPipes(0)
					JctPathTagsOrdered(1) = ConnectingJunctions(0)
					PipePathTagsOrdered(SelectedPipeTags.Count) = EndPointPipes(1)
					JctPathTagsOrdered(SelectedPipeTags.Count + 1) = ConnectingJunctions(1)
					PipeFlowDirections(1) = 1
					NextJctLabel = PipeObj(PipeIndex1).DownstreamJctLabel
				ElseIf (PipeQFromTransientData2 = 0 And ((PipeObj(PipeIndex1).DownstreamJctLabel = ConnectingJunctions(0) And PipeQFromTransientData1 > 0)) Or (PipeObj(PipeIndex1).UpstreamJctLabel = ConnectingJunctions(0) And PipeQFromTransientData1 < 0)) Then
					PipePathTagsOrdered(1) = EndPointPipes(1)
					JctPathTagsOrdered(1) = ConnectingJunctions(1)
					PipePathTagsOrdered(SelectedPipeTags.Count) = EndPointPipes(0)
					JctPathTagsOrdered(SelectedPipeTags.Count + 1) = ConnectingJunctions(0)
					PipeFlowDirections(1) = 1
					NextJctLabel = PipeObj(PipeIndex2).DownstreamJctLabel
				Else
					' Reached when the flows are nonzero but fit none of the start rules above.
					ReturnMessage = "Could not form a well defined continuous path for selected pipes."
					ReturnMessage = ReturnMessage & " Graph cannot be created."
					Exit Sub
				End If
			End If

			Dim n As Integer
			' For each position n, the next pipe is the selected pipe other than pipe n-1 that
			' touches NextJctLabel; the branch check leaves at most one. Example: pipe 11 runs
			' forward from junction 1 to 2, so NextJctLabel = 2. Pipe 12, with upstream 3 and
			' downstream 2, matches on its downstream label. It gets direction -1 and junction
			' slot 2 = 2, and the walk moves on to junction 3.
			For n = 2 To SelectedPipeTags.Count
				For i As Integer = 0 To SelectedPipeTags.Count - 1
					PipeIndex = PipeIndexFromTag(SelectedPipeTags(i))
					' The upstream match is tested first, so it wins if both of a pipe's labels
					' equal NextJctLabel.
					If PipeObj(PipeIndex).UpstreamJctLabel = NextJctLabel And PipePathTagsOrdered(n - 1) <> SelectedPipeTags(i) Then
						PipePathTagsOrdered(n) = SelectedPipeTags(i)
						JctPathTagsOrdered(n) = PipeObj(PipeIndex).UpstreamJctLabel
						PipeFlowDirections(n) = 1
						NextJctLabel = PipeObj(PipeIndex).DownstreamJctLabel
						Exit For
					End If
					' A match on the downstream label means the pipe is entered at its downstream
					' end, so the walk continues from its upstream label.
					If PipeObj(PipeIndex).DownstreamJctLabel = NextJctLabel And PipePathTagsOrdered(n - 1) <> SelectedPipeTags(i) Then
						PipePathTagsOrdered(n) = SelectedPipeTags(i)
						JctPathTagsOrdered(n) = PipeObj(PipeIndex).DownstreamJctLabel
						PipeFlowDirections(n) = -1
						NextJctLabel = PipeObj(PipeIndex).UpstreamJctLabel
						Exit For
					End If
				Next
			Next

			' A zero pipe or junction slot means the walk found no next pipe at some junction.
			For n = 1 To SelectedPipeTags.Count
				If PipePathTagsOrdered(n) = 0 Then
					ReturnMessage = "The selected pipes and junctions do not form a single continuous path."
					Exit Sub
				End If
			Next
			For n = 1 To SelectedPipeTags.Count + 1
				If JctPathTagsOrdered(n) = 0 Then
					ReturnMessage = "The selected pipes and junctions do not form a single continuous path."
					Exit Sub
				End If
			Next
			' With N slots, none of them zero, a repeated pipe means another selected pipe was
			' left out of the path.
			For n = 1 To SelectedPipeTags.Count
				For m As Integer = 1 To SelectedPipeTags.Count
					If m <> n Then
						If PipePathTagsOrdered(n) = PipePathTagsOrdered(m) Then
							ReturnMessage = "The selected pipes and junctions do not form a single continuous path."
							Exit Sub
						End If
					End If
				Next
			Next
		End If
	End Sub
End Class
