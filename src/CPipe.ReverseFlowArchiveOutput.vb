Option Strict Off
Option Explicit On

Imports EGIS.ShapeFileLib
Imports Northwoods.Go
Imports VB = Microsoft.VisualBasic
Imports System.Math
Imports System.Collections.Generic
Imports System.Windows.Forms


Partial Friend Class CPipe
	
	'Private variables used by the properties procedures to hold values
	'unique to each instance of the object
	' curve "nb: this is empty and unused. Data is only read intom the array when required
	' and then discarded when not required.
	
	Friend Sub RemoveVertex(ByRef VertexNum As Integer)
		'==========================================================================
		'Remove one vertex.  VertexNum is base 1
		'==========================================================================
		
		Dim I As Integer
		If EXE_Mode Then On Error Resume Next
		
		'Trap bad input from the caller.
		If (VertexNum <= 0 Or VertexNum > mGoPipe.RealLink.PointsCount) Or mGoPipe.RealLink.PointsCount = 2 Then
			Exit Sub
		End If
		
		
		'Move the vertex data.
		For I = VertexNum To mGoPipe.RealLink.PointsCount - 1
			mvarXactual(I) = mvarXactual(I + 1)
			mvarYactual(I) = mvarYactual(I + 1)
			mvarZactual(I) = mvarZactual(I + 1)
		Next I 'Resize the collections
		mGoPipe.RealLink.RemovePoint(VertexNum - 1)
		ReDim Preserve mvarXactual(mGoPipe.RealLink.PointsCount)
		ReDim Preserve mvarYactual(mGoPipe.RealLink.PointsCount)
		ReDim Preserve mvarZactual(mGoPipe.RealLink.PointsCount)
	End Sub
	
	''' <summary>
	''' Reverses the pipe by rebuilding its diagram link with the points in opposite order, then
	''' swaps the end labels, end indexes and the sign of the initial flow.
	''' </summary>
	Friend Sub ReverseFlow()
		'== Compare structure with TPIPE::FlowDirectionSwitch() ==
		
		Dim G As Integer
		Dim OldFromPort As GoPort = CType(mGoPipe.FromPort, GoPort)
		Dim JctIndex As Integer
		Dim NewPoints() As PointF
		Dim Result As Boolean
		Dim OldLockState As Boolean
		Dim OldToPort As GoPort = CType(mGoPipe.ToPort, GoPort)
		Dim JctNumber As Integer
		
        If EXE_Mode Then On Error Resume Next
		
		'Save the current locked state
		OldLockState = Locked
		
		'Remove the original links from the document
		FORMWorkspace.DiagramWS.Document.LinksLayer.Remove(mGoPipe)
		ReDim NewPoints(mGoPipe.RealLink.PointsCount - 1)
		G = 0
		' Fills NewPoints from the end, so old point 0 becomes the last point. With 4 points,
		' NewPoints(3) gets GetPoint(0) and NewPoints(0) gets GetPoint(3).
		For JctNumber = mGoPipe.RealLink.PointsCount - 1 To 0 Step -1
			NewPoints(JctNumber) = mGoPipe.RealLink.GetPoint(G)
            G = G + 1
        Next JctNumber

        ' A new link object replaces the old one; every later reference to mGoPipe, including the
        ' port reattachment below, must use this new link.
        mGoPipe = New AFTDiagramPipe("")
        mGoPipe.AFTPipe = Me

        For JctNumber = 0 To NewPoints.Length - 1
            mGoPipe.RealLink.AddPoint(NewPoints(JctNumber))
        Next JctNumber

        FORMWorkspace.DiagramWS.Document.Add(mGoPipe)
        FORMWorkspace.DiagramWS.Document.LinksLayer.MoveBefore(Nothing, mGoPipe)
        FORMWorkspace.DiagramWS.Selection.Add(mGoPipe)

        ' Locked was read before the old link was removed and is reapplied once the new link is in
        ' the document.
        Locked = OldLockState
		
        'Replace the topology information in the two ports
        If OldFromPort IsNot Nothing Then
            OldFromPort.AddSourceLink(mGoPipe)
        End If

        If OldToPort IsNot Nothing Then
            OldToPort.AddDestinationLink(mGoPipe)
        End If


        'Update the junction tags.
        'This is flow direction specific.
        If (UpstreamJctLabel > 0) Then
            JctIndex = JctIndexFromTag(UpstreamJctLabel)
            Result = JctObj(JctIndex).ReversePipeTag(mvarNumber)
        End If

        If (DownstreamJctLabel > 0) Then
            JctIndex = JctIndexFromTag(DownstreamJctLabel)
            Result = JctObj(JctIndex).ReversePipeTag(mvarNumber)
        End If

        CommonNumbers.SwapIntegers(UpstreamJctLabel, DownstreamJctLabel)
		CommonNumbers.SwapIntegers(UpstreamJctIndex, DownstreamJctIndex)

		' The initial flow is negated only when it has units, so an initial flow that has no units
		' is left as it is.
		If (UnitsExist(InitialFlowUnits)) Then
			InitialFlow = -InitialFlow
		End If
		
		UpdateLabel(True)
		
	End Sub
	
	''' <summary>
	''' Returns 0 normally, the RemovePipe result when the pipe was moved off an old junction, or -1
	''' whenever PipeClosedBy is set. The -1 replaces any earlier result.
	''' </summary>
	Friend Function UpdateJctTag(ByRef SgnPipeTag As Integer, ByRef JctTag As Integer, ByRef JctIndex As Integer, ByRef OnlyUpdateTag As Boolean) As Integer
		'=========================================================================
		'The purpose of this function is to update the junction tag with JctTag for
		'junction tag number JctIdx for the sign of the pipe tag SgnPipeTag.  If
		'the boolean flag OnlyUpdateTag is true (which can happen ONLY during a file
		'load at exit) then only update the tag.  Otherwise, also update the junction
		'object by removing the reference to this pipe.
		'=========================================================================
		
		Dim RemoveResult As Integer
		Dim OldJctTag As Integer
		Dim OldJctIndex As Integer
        Dim PipeIsDefined As Boolean
        Dim LocalJctIndex As Integer

        RemoveResult = 0

        ' A JctIndex of 0 with a positive tag means the caller did not know the index, so it is
        ' looked up from the tag.
        If (JctIndex = 0 And JctTag > 0) Then
            LocalJctIndex = JctIndexFromTag(JctTag)
        Else
            LocalJctIndex = JctIndex
        End If

        ' A positive SgnPipeTag refers to the downstream end and any other value to the upstream
        ' end.
        If SgnPipeTag > 0 Then
            OldJctTag = DownstreamJctLabel
        Else
            OldJctTag = UpstreamJctLabel
        End If

        ' The old junction drops this pipe only when the tag really changes between two positive
        ' tags and this is not a tag-only update.
        If ((OldJctTag <> JctTag) And (OldJctTag > 0) And (JctTag > 0) And (Not OnlyUpdateTag)) Then

            OldJctIndex = JctIndexFromTag(OldJctTag)
            If OldJctIndex > 0 Then
                RemoveResult = JctObj(OldJctIndex).RemovePipe(mvarNumber)
            End If
        End If
        ' Labels and indexes are written only when the tag differs, so passing the current tag
        ' changes nothing.
        If OldJctTag <> JctTag Then
            If SgnPipeTag > 0 Then
                DownstreamJctLabel = JctTag
                DownstreamJctIndex = LocalJctIndex
            Else
                UpstreamJctLabel = JctTag
                UpstreamJctIndex = LocalJctIndex
            End If
        End If

        PipeIsDefined = IsPipeDefined(True)

        If Not String.IsNullOrEmpty(PipeClosedBy) Then
            RemoveResult = -1
        End If

        UpdateJctTag = RemoveResult
    End Function
	
	''' <summary>
	''' Keeps junctions, transient events and relief valves pointing at this pipe when its number
	''' changes from OldTag to NewTag.
	''' </summary>
	Friend Sub ChangeJctsOnNumChange(ByRef OldTag As Integer, ByRef NewTag As Integer)
		'This routine is called from TPIPE::Number Property Let and
		'and TPUMP::Number Property Let.  It updates the junctions.
		Dim JctIndex As Integer
        Dim EventObj As Object
        Dim JF As Integer
        Dim ParamType As Integer

        If UpstreamJctLabel > 0 Then
            JctIndex = JctIndexFromTag(UpstreamJctLabel)
            ' A tag with no matching junction gives index 0 and is skipped.
            If JctIndex > 0 Then

                JctObj(JctIndex).ChangePipeTag(OldTag, NewTag)
            End If
        End If

        If DownstreamJctLabel > 0 Then
            JctIndex = JctIndexFromTag(DownstreamJctLabel)
            If JctIndex > 0 Then

                JctObj(JctIndex).ChangePipeTag(OldTag, NewTag)
            End If
        End If


        If XTSEnabled Then
            For JctIndex = 1 To MaxJctIndex
                EventObj = JctObj(JctIndex).SpecificJunctionType
                If EventObj.JctHasEvents Then 'A transient type is stored
                    If EventObj.AbsoluteTime >= TransientTypeEnum.TransientTypeSingleEvent Then 'See if we need to update the event parameter tag name
                        JF = 0
                        ' Each junction event holds two parameters, indexes 0 and 1. Only
                        ' parameter types of -1 or below are renumbered, and only when OldTag is
                        ' positive.
                        Do 'Loop 2 times for all possible parameters
                            ParamType = EventParameterType(EventObj.EventParameter(JF))
                            If ParamType <= -1 And OldTag > 0 Then
                                If EventObj.EventFirstObject(JF) = OldTag Then
                                    EventObj.EventFirstObject(JF) = NewTag
                                End If
                                If EventObj.EventSecondObject(JF) = OldTag Then
                                    EventObj.EventSecondObject(JF) = NewTag
                                End If
                            End If
                            JF = JF + 1
                        Loop Until JF > 1
                    End If
                End If
                EventObj = Nothing
            Next JctIndex
        End If


        ' Relief valves that sense remotely on this pipe must follow the new number, or they would
        ' keep pointing at the old tag.
        For JF = 1 To NumberOfComponentTypes(21)
            With JctReliefValve(JF).JReliefValve
                If .UseRemoteSensing And .RemotePipeNumber = OldTag Then
                    .RemotePipeNumber = NewTag
                End If
            End With
        Next JF
    End Sub

    Private Sub Class_Terminate_Renamed()
        mvarMDStore = Nothing
        ClearAllDesignAlerts() 'Get rid of any design alerts

        mvarViscosityData = Nothing
        ClearHTResistance(0)
        mvarPipeWallHT = Nothing
        mvarAddLossObj = Nothing

        NSLResistanceData = Nothing
    End Sub

    ''' <summary>
    ''' Writes one comma-separated output record. The field order is fixed and must match whatever
    ''' reads the archive.
    ''' </summary>
    Friend Function ArchiveOutput() As String
        'This function archives the output data for the pipe.
        If EXE_Mode Then On Error Resume Next
        Dim I As Integer
        Dim TempStr As String
        TempStr = ToSTR(mvarNumber)
        TempStr = TempStr & "," & CDecimalWrite(ToSTR(OutputFlowPipe))

        TempStr = TempStr & "," & CDecimalWrite(ToSTR(mvarPipePressureInlet))
        TempStr = TempStr & "," & CDecimalWrite(ToSTR(mvarPipePressureOutlet))
        TempStr = TempStr & "," & CDecimalWrite(ToSTR(mvarPipeTempInlet))
        TempStr = TempStr & "," & CDecimalWrite(ToSTR(mvarPipeTempOutlet))
        TempStr = TempStr & "," & CDecimalWrite(ToSTR(mvarPipeEnthInlet))
        TempStr = TempStr & "," & CDecimalWrite(ToSTR(mvarPipeEnthOutlet))
        TempStr = TempStr & "," & CDecimalWrite(ToSTR(mvarPipeAInlet))
        TempStr = TempStr & "," & CDecimalWrite(ToSTR(mvarPipeAOutlet))
        TempStr = TempStr & "," & CDecimalWrite(ToSTR(mvarPipeGammaInlet))
        TempStr = TempStr & "," & CDecimalWrite(ToSTR(mvarPipeGammaOutlet))
        TempStr = TempStr & "," & CDecimalWrite(ToSTR(mvarPipeMachInlet))
        TempStr = TempStr & "," & CDecimalWrite(ToSTR(mvarPipeMachOutlet))
        TempStr = TempStr & "," & CDecimalWrite(ToSTR(mvarPipeRgInlet))
        TempStr = TempStr & "," & CDecimalWrite(ToSTR(mvarPipeRgOutlet))
        TempStr = TempStr & "," & CDecimalWrite(ToSTR(mvarPipeZInlet))
        TempStr = TempStr & "," & CDecimalWrite(ToSTR(mvarPipeZOutlet))

        ' The concentration count comes before the values so a reader knows how many follow. Two
        ' concentrations give ",2,c1,c2".
        TempStr = TempStr & "," & ToSTR(mvarNumConcentrations)
        For I = 1 To mvarNumConcentrations
            TempStr = TempStr & "," & CDecimalWrite(ToSTR(mvarOutputConc(I)))
        Next I
        TempStr = TempStr & "," & ToSTR(ModelStatus)

        TempStr = TempStr & "," & ToSTR(ChokeStatus)

        'If heat transfer is modeled, archive the heat transfer outputs.  Otherwise write zero.
        If IsHeatTransferModeled() And (HeatTransferModel <> 0) And (mvarPipeWallHT IsNot Nothing) Then
            TempStr = TempStr & "," & mvarPipeWallHT.ArchiveOutput()
        Else
            TempStr = TempStr & "," & ToSTR(0)
        End If

        ArchiveOutput = TempStr
    End Function

    ''' <summary>
    ''' Record layout depends on the optimize flag. When automated sizing is not in use, or the flag
    ''' is not 0, 1, 2 or 5, only the number, the constant 3 and the flag are written.
    ''' </summary>
    Friend Function ArchiveOptimizationOutput() As String
        ' Writes out the data for the pipe elements in the workspace

        Dim I, J As Integer
        Dim TempStr As String

        If EXE_Mode Then On Error Resume Next

        TempStr = ToSTR(mvarNumber)
        TempStr = TempStr & "," & ToSTR(3)
        TempStr = TempStr & "," & ToSTR(mvarOptimizeFlag)
        Select Case IsAutomatedSizingUsedAny()
            Case True
                ' Flags 0 and 2 write the constraint block, size, material type and cost, then
                ' return without the solver geometry fields.
                Select Case mvarOptimizeFlag ' NOTE: optimize flag = 0 for motive nozzle optimization cases
                    Case 0  ' Ammonia
                        If (mvarMaxNumConstParams > 0) Then
                            TempStr = TempStr & "," & CDecimalWrite(mvarNumConstraints)          ' total number of params in J1
                            TempStr = TempStr & "," & CDecimalWrite(mvarMaxNumConstParams)       ' total number of params one constraint
                            For I = 1 To mvarNumConstraints
                                For J = 1 To mvarMaxNumConstParams
                                    TempStr = TempStr & "," & CDecimalWrite(mvarContinousConstraintStatus(I, J))
                                Next J
                            Next I
                        Else
                            TempStr = TempStr & "," & CDecimalWrite(0)  ' for sensitivity plot when mvarMaxNumConstParams is 0 to
                            TempStr = TempStr & "," & CDecimalWrite(0)  ' keep macro working correctly
                        End If
                        TempStr = TempStr & "," & Size.ToString
                        TempStr = TempStr & "," & MaterialType.ToString
                        TempStr = TempStr & "," & CDecimalWrite(OriginalTotalCost)          ' hide system cost for sensitivity plot
                        ArchiveOptimizationOutput = TempStr
                        Exit Function
                    Case 2  ' ejectors
                        If (mvarMaxNumConstParams > 0) Then
                            TempStr = TempStr & "," & CDecimalWrite(mvarNumConstraints)          ' total number of params in J1
                            TempStr = TempStr & "," & CDecimalWrite(mvarMaxNumConstParams)       ' total number of params one constraint
                            For I = 1 To mvarNumConstraints
                                For J = 1 To mvarMaxNumConstParams
                                    TempStr = TempStr & "," & CDecimalWrite(mvarContinousConstraintStatus(I, J))
                                Next J
                            Next I
                        Else
                            TempStr = TempStr & "," & CDecimalWrite(0)  ' for sensitivity plot when mvarMaxNumConstParams is 0 to
                            TempStr = TempStr & "," & CDecimalWrite(0)  ' keep macro working correctly
                        End If
                        TempStr = TempStr & "," & Size.ToString
                        TempStr = TempStr & "," & MaterialType.ToString
                        TempStr = TempStr & "," & CDecimalWrite(OriginalTotalCost)        ' hide system cost for sensitivity plot
                        ArchiveOptimizationOutput = TempStr
                        Exit Function
                    ' Flags 1 and 5 have no branch of their own and continue to the full record
                    ' below.
                    Case 1, 5
                    Case Else
                        ArchiveOptimizationOutput = TempStr
                        Exit Function
                End Select
                TempStr = TempStr & "," & CDecimalWrite(mvarSolverIDFeet)
                TempStr = TempStr & "," & CDecimalWrite(mvarSolverAreaSqFt)
                TempStr = TempStr & "," & CDecimalWrite(Geometry)
                TempStr = TempStr & "," & Material.Trim
                TempStr = TempStr & "," & SolverSize.Trim
                TempStr = TempStr & "," & SolverMaterialType.Trim
                TempStr = TempStr & "," & GetPipeLinkCSGText(mvarOptimizeFlag, mvarLinkData, PipeIndex)
                TempStr = TempStr & "," & CDecimalWrite(ContinuousDiaFt)
                TempStr = TempStr & "," & CDecimalWrite(ContinuousWidthFt)
                TempStr = TempStr & "," & CDecimalWrite(ContinuousHeightFt)
                TempStr = TempStr & "," & CDecimalWrite(DiaNumDiscreteFromCont)
                TempStr = TempStr & "," & CDecimalWrite(WidthNumDiscreteFromCont)
                TempStr = TempStr & "," & CDecimalWrite(HeightNumDiscreteFromCont)
                ' The constraint block is two counts followed by NumConstraints times
                ' MaxNumConstParams values. With 2 constraints of 3 parameters that is 2 + 6
                ' fields.
                If (mvarMaxNumConstParams > 0) Then
                    TempStr = TempStr & "," & CDecimalWrite(mvarNumConstraints)          ' total number of params in J1
                    TempStr = TempStr & "," & CDecimalWrite(mvarMaxNumConstParams)       ' total number of params one constraint
                    For I = 1 To mvarNumConstraints
                        For J = 1 To mvarMaxNumConstParams
                            ' Below optimize level 4 the values are written as zeros, so the field
                            ' count stays the same at every level.
                            If OptimizationData.OptimizeLevel >= 4 Then
                                TempStr = TempStr & "," & CDecimalWrite(mvarContinousConstraintStatus(I, J))
                            Else
                                TempStr = TempStr & "," & CDecimalWrite(0)
                            End If
                        Next J
                    Next I
                Else
                    ' When there are no constraint parameters, two zeros hold the place of the two
                    ' counts, so size, material type and cost stay at the same positions.
                    TempStr = TempStr & "," & CDecimalWrite(0)  ' for sensitivity plot when mvarMaxNumConstParams is 0 to
                    TempStr = TempStr & "," & CDecimalWrite(0)  ' keep macro working correctly
                End If
                TempStr = TempStr & "," & Size.ToString
                TempStr = TempStr & "," & MaterialType.ToString
                TempStr = TempStr & "," & CDecimalWrite(OriginalTotalCost)          ' hide system cost for sensitivity plot
        End Select ' case isoptimizaemUsed

        ArchiveOptimizationOutput = TempStr
    End Function
End Class
