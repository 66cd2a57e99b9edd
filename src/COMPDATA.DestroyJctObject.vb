Option Compare Text
Option Explicit On

Imports System.Web
Imports System.Management

Partial Module COMPDATA

#Region "Miscellaneous"
  '**********************************************************************************************************
  '************************************ MODULES USED FOR MISCELLANEOUS **************************************
  '**********************************************************************************************************
#End Region

#Region "Workspace Preferences and Settings"
  '**********************************************************************************************************
  '********************* MODULES USED FOR WORKSPACE PREFERENCES AND SETTINGS ********************************
  '**********************************************************************************************************
#End Region

  Friend Sub LoadWorkspacePrefDefaults()
    If GeneralDebugFlag = gendebugEnum.gendebugStatup Then Call WriteDebugLineToFile("In LoadWorkspacePrefDefaults", 0, "", 1, 0, False)

    'Sets the default workspace preferences
    If EXE_Mode Then On Error Resume Next
    ' FromOle reads values as 0x00BBGGRR, so &HFF is pure red and 0 is black.
    WorkspacePref.JctLabelColor = ColorTranslator.FromOle(0)
    WorkspacePref.PipeLabelColor = ColorTranslator.FromOle(0)
    WorkspacePref.PipeColor = ColorTranslator.FromOle(&H808080)
    WorkspacePref.SelectColor = ColorTranslator.FromOle(&HFF)
    WorkspacePref.WorkspaceBaseColor = ColorTranslator.FromOle(&HFFFFFF)
    ' All generation and optimized workspace colors start equal to the base color.
    WorkspacePref.WorkspaceChildColor = WorkspacePref.WorkspaceBaseColor
    WorkspacePref.WorkspaceGrandChildColor = WorkspacePref.WorkspaceBaseColor
    WorkspacePref.WorkspaceGen3Color = WorkspacePref.WorkspaceBaseColor
    WorkspacePref.WorkspaceGen4Color = WorkspacePref.WorkspaceBaseColor
    WorkspacePref.WorkspaceOptimizedColor = WorkspacePref.WorkspaceBaseColor
    WorkspacePref.UndefinedColor = ColorTranslator.FromOle(&HFF)
    WorkspacePref.ClosedJctColor = ColorTranslator.FromOle(&HFF)
    WorkspacePref.GridColor = ColorTranslator.FromOle(&HFFFF80)

    If GeneralDebugFlag = gendebugEnum.gendebugStatup Then Call WriteDebugLineToFile("Done setting colors", 0, "", 1, 0, False)

    ' -1 and 0 are the VB True and False values for these integer flags.
    WorkspacePref.SnapToGrid = -1
    WorkspacePref.GridSizeIndex = 2
    WorkspacePref.GridLineStyle = -1
    WorkspacePref.ShowGrid = 0
    ' The grid and snap preferences are applied to the workspace right after they are assigned.
    Call SetShowGrid(WorkspacePref.ShowGrid, True)
    Call SetSnapToState(WorkspacePref.SnapToGrid)
    If GeneralDebugFlag = gendebugEnum.gendebugStatup Then Call WriteDebugLineToFile("Done showing the grid", 0, "", 1, 0, False)


    WorkspacePref.JunctionIconSize = 100
    ' The font comes from the workspace form, so that form must exist before this routine runs.
    WorkspacePref.WkspFont = FORMWorkspace.Font
    If GeneralDebugFlag = gendebugEnum.gendebugStatup Then Call WriteDebugLineToFile("Font Name = " & WorkspacePref.WkspFont.Name, 0, "", 1, 0, False)

    If GeneralDebugFlag = gendebugEnum.gendebugStatup Then Call WriteDebugLineToFile("Done setting fonts", 0, "", 1, 0, False)

    WorkspacePref.UseFlowSymbols = -1
    WorkspacePref.InflowSymbol = "v"c
    WorkspacePref.OutflowSymbol = "^"c
    WorkspacePref.PipeLineThickness = 3
    WorkspacePref.ClosedPipeStyle = System.Drawing.Drawing2D.DashStyle.Dot
    WorkspacePref.VaryThickness = 0
    ' The maximum starts below the minimum, so the limits are inverted until real values set them.
    WorkspacePref.MaxDiameter = -999999
    WorkspacePref.MinDiameter = 999999
    WorkspacePref.UseClosedSymbols = -1
    WorkspacePref.ShowClosedJctBorder = -1
    WorkspacePref.ClosedPipeSymbol = "X"c
    WorkspacePref.ClosedJctSymbol = "X"c
    WorkspacePref.PipeFittingSymbol = "&"c
    WorkspacePref.TransientSpecialConditionSymbol = "#"c
    WorkspacePref.TransientExistsSymbol = "T"c
    WorkspacePref.GSCVariable = "V"c
    WorkspacePref.GSCGoal = "G"c
    If GeneralDebugFlag = gendebugEnum.gendebugStatup Then Call WriteDebugLineToFile("Done setting symbols", 0, "", 1, 0, False)

    WorkspacePref.ReverseCTRL = -1
    WorkspacePref.UseShiftForLabelDrags = 0
    WorkspacePref.ShowNameNum = 1
    WorkspacePref.JctLabelLoc = 0
    WorkspacePref.JctIconStyle = JctIconStyleEnum.jcticonstyleTransparent
    WorkspacePref.AutoIncPipeLabel = 1
    WorkspacePref.AutoIncJctLabel = 1
    WorkspacePref.ArrowsOnPipes = 150
    WorkspacePref.ReverseSelectBehavior = -1
    WorkspacePref.Popup = True
    WorkspacePref.AutoAdjust = True
    WorkspacePref.BackgroundPictureScaling = 1# 'Set zoom to 100%
    If GeneralDebugFlag = gendebugEnum.gendebugStatup Then Call WriteDebugLineToFile("Done setting other defaults", 0, "", 1, 0, False)

    WorkspacePref.PipeDrawMode = PipeDrawModeEnum.Line
    ' Pipe drawing starts as straight lines, with orthogonal mode turned off to match.
    Call SetOrthogonalState(False, True)
    If GeneralDebugFlag = gendebugEnum.gendebugStatup Then Call WriteDebugLineToFile("Back from SetOrthogonalState", 0, "", 1, 0, False)
  End Sub

  '------------------------------------------------------------------------------------
  ' Purpose: Checks to see if any input items were left in a state of no analysis at 
  '          least the last time solution was done, OR if pipes have been moved or 
  '          added since the last time the model was saved in its current form. If so,
  '          gives the user the option to cancel out of a corresponding action.
  ' Calls:   ClearOutputWindows
  ' Input variables:  ClearDefinedCheck,   -1: Clear defined check (default)
  '                    0: Right after model solves and OK (not cancel)
  '                    0: Leaving FormMain
  '                   -1: Undoing model changes
  '                   -1: Removing components
  Public Sub ModelChangeEffect(ByRef ClearDefinedCheck As Integer, Optional ByRef ConfirmOutputClear As Boolean = False, Optional ByRef UserCancel As Boolean = False)
    ' With output clearing suppressed, UserCancel keeps the value passed in. By default that is
    ' False, so the model is still marked changed.
    If Not SuppressClearOutput Then
      Call ClearOutputWindows(False, True, ConfirmOutputClear, UserCancel, False)
    End If

    ' If the user cancels the output clear, no change flags are set and the model keeps its saved
    ' and defined state.
    If Not UserCancel Then
      ModelSavedFlag = ModelSaveFlagEnum.modelNotSavedDoNotEraseOutput
      ' Only -1 clears the defined flag. Any other value leaves it as it is.
      If ClearDefinedCheck = -1 Then FORMMDI.ModelDefinedCheck = False

      'Replaces CheckGeneralChange
      WorkspaceChangeFlag = True
    End If

  End Sub

  'Temporary utility function designed to go along with the RemovePipe function - to easily find problems so I don't spend forever looking
  Public Sub PrintConnections()
    Dim jct, PipeIndex, n As Integer
    For jct = 1 To MaxJctIndex
      With JctObj(jct)
        For n = 1 To .NumberOfPipes
          PipeIndex = 0
          PipeIndex = .PipeNumber(n)
        Next
      End With
    Next

    For jct = 1 To MaxPipeIndex
    Next

  End Sub

  Public Sub printjctinfo()
    Dim obj As Integer

    For obj = 1 To MaxJctIndex
      Dim str As String
      str = obj.ToString.PadLeft(5)
      str = str & JctObj(obj).Number.ToString().PadLeft(5)
      str = str & JctObj(obj).ImageIndex.ToString.PadLeft(5)
      If JctObj(obj).ImageIndex > 0 Then
      Else
        str = str & "    N/A "
      End If
      str = str & "  "
      str = str & JctObj(obj).ShowOnWorkspace.ToString.PadLeft(5)
      str = str & "   "
      str = str & JctObj(obj).NumberOfPipes.ToString.PadLeft(5)
    Next obj

  End Sub


#Region "Deletion Functions"
  '**********************************************************************************************************
  '************************************ MODULES USED FOR DELETION FUNCTIONS *********************************
  '**********************************************************************************************************
#End Region

  ''' <summary>
  ''' Removes this pipe from the pipe lists of both end junctions. An end whose label does not
  ''' resolve to an index above 0 is skipped.
  ''' </summary>
  Public Sub RemovePipeConnections(ByRef PipeIndex As Integer)

    '**********************************************************************
    ' Purpose: Removes ALL references to pipe in jct objects
    '   Calls: RemovePipe (JctObj)
    ' Functions modified: none
    ' COMPDATA data modified: none
    '
    '**********************************************************************

    Dim jIndex, dIndex As Integer
    With PipeObj(PipeIndex)
      jIndex = JctIndexFromTag(.UpstreamJctLabel)
      If jIndex > 0 Then dIndex = JctObj(jIndex).RemovePipe(.Number)
      jIndex = JctIndexFromTag(.DownstreamJctLabel)
      If jIndex > 0 Then dIndex = JctObj(jIndex).RemovePipe(.Number)
    End With
  End Sub

  ''' <summary>
  ''' Tries the requested units first, then preferred units entry 0, then entry 6. The list index is
  ''' changed only when a match is found.
  ''' </summary>
  Public Sub SetListIndexToUnits(ByRef ListBox As AFTComboBox, ByRef InputUnits As String)
    If Not CommonControls.Change_ComboBox_ListIndex(ListBox, InputUnits, False, False, False) Then
      If Not CommonControls.Change_ComboBox_ListIndex(ListBox, ParameterData.PreferredUnits(0), False, False, False) Then
        Call CommonControls.Change_ComboBox_ListIndex(ListBox, ParameterData.PreferredUnits(6), False, False, False)
      End If
    End If
  End Sub

  ''' <summary>
  ''' OneOrAll = 0 recomputes the defined state from every object. Any other value only updates it
  ''' after a change to one object.
  ''' </summary>
  Friend Sub SetModelDefinedStatus(ByRef OneOrAll As Integer, ByRef CurrentObjDefined As Boolean)
    If EXE_Mode Then On Error Resume Next

    If OneOrAll = 0 Then
      FORMMDI.ModelDefinedCheck = AreAllObjDefined()  'sets FormModelDefined as a byproduct
    Else
      If FORMMDI.ModelDefinedCheck Then
        'Was previously defined, set it to NOT defined
        Call ModelChangeEffect(-1)
        If CurrentObjDefined Then
          'Object currently being worked on is defined
          'Must have gotten here from not finding some data in a text box
          FORMMDI.ModelDefinedCheck = True
        End If
      Else
        ' The model was already undefined, so 0 is passed to leave the flag unchanged.
        Call ModelChangeEffect(0)
      End If
    End If
  End Sub

  Friend Function ShowTransientFeatures() As Boolean
    ' Transient features are shown exactly when XTSEnabled is set.
    If XTSEnabled Then ShowTransientFeatures = True Else ShowTransientFeatures = False
  End Function

  ''' <summary>
  ''' Deletes a junction from its per-type list and, unless OnlyJctType is set, from JctObj, keeping
  ''' both lists packed by moving the last entry into the freed slot. Pipes and the tag register are
  ''' then pointed at the moved junction's new index.
  ''' </summary>
  Friend Sub DestroyJctObject(ByRef JctIndex As Integer, ByRef OnlyJctType As Boolean, ByRef ErrFlag As Integer, Optional ByVal RemoveGoJunction As Boolean = True)
    Dim jcttypeIndex, pipe As Integer
    Dim aJct As AFTDiagramJunction
    Dim OriginalTypeNum, Ndx As Integer
    Dim p2 As Integer
    Dim NewPipe As AFTDiagramPipe

    ' Returns quietly when the list is missing, the index is past its upper bound, or the slot is
    ' already empty.
    If JctObj Is Nothing Then Exit Sub
    If JctIndex > UBound(JctObj) Then Exit Sub
    If JctObj(JctIndex) Is Nothing Then Exit Sub

    'get all of the pipes connected to the junction and remove the references
    aJct = JctObj(JctIndex).GoJunction
    ' Diagram links are detached before the data lists change. Any exception here is swallowed so
    ' the list bookkeeping below still runs.
    Try
      If RemoveGoJunction Then
        ' Both the link direction and the pipe's port are cleared on each side, so the pipe no
        ' longer points at this junction.
        For Each NewPipe In aJct.DestinationLinks
          aJct.Port.RemoveLink(NewPipe)
          NewPipe.FromPort = Nothing
        Next
        For Each NewPipe In aJct.SourceLinks
          aJct.Port.RemoveLink(NewPipe)
          NewPipe.ToPort = Nothing
        Next
        aJct.RemoveHexLink()
        If Not aJct.Document Is Nothing Then
          ' The label is a child of the junction node, so it is removed from the document first.
          aJct.Document.Remove(aJct.AFTLabel) 'Attached as a child - remove this too
          aJct.Document.Remove(aJct)
        End If
        aJct.Image.Image.Dispose()
        aJct = Nothing
      End If
    Catch ex As Exception

    End Try

    ' Type and type index must be read now, because JctObj(JctIndex) may be overwritten further
    ' down.
    OriginalTypeNum = JctObj(JctIndex).JctType 'get the junction type so that we know which array object to remove from
    jcttypeIndex = JctObj(JctIndex).JctTypeIndex
    ' Index 0 holds no typed entry, so nothing is removed from the per-type lists and only the
    ' slot is freed.
    If JctIndex > 0 Then
      Ndx = NumberOfComponentTypes(OriginalTypeNum) 'get the # of objects in the jct type array

      'replace the old index object with the last array object
      '** Copy the last array object to the deleted object and fix the JctTypeIndex of the array
      '** object that was duplicated. Also let the junction remember that it's moved.
      Select Case OriginalTypeNum
        ' Each case uses the same swap-with-last removal. With 4 tanks, deleting type index 2
        ' copies tank 4 into slot 2 and sets its JctTypeIndex to 2. Slot 4 is then cleared and the
        ' list is cut to 3 entries. When the last entry itself is deleted, no copy is made. When
        ' the count reaches 0, the list becomes Nothing.
        Case 5 'Area change
          If jcttypeIndex < Ndx Then
            JctAreaChange(jcttypeIndex) = JctAreaChange(Ndx)
            JctAreaChange(jcttypeIndex).JctTypeIndex = jcttypeIndex
          End If
          JctAreaChange(Ndx) = Nothing
          Ndx = Ndx - 1
          If Ndx >= 1 Then 'Redefine the array
            ReDim Preserve JctAreaChange(Ndx)
          Else
            JctAreaChange = Nothing
          End If
        Case 1 'Branch
          If jcttypeIndex < Ndx Then
            JctBranch(jcttypeIndex) = JctBranch(Ndx)
            JctBranch(jcttypeIndex).JctTypeIndex = jcttypeIndex
          End If
          JctBranch(Ndx) = Nothing
          Ndx = Ndx - 1
          If Ndx >= 1 Then 'Redefine the array
            ReDim Preserve JctBranch(Ndx)
          Else
            JctBranch = Nothing
          End If

        Case 10 'Check valve
          If jcttypeIndex < Ndx Then
            JctCheckValve(jcttypeIndex) = JctCheckValve(Ndx)
            JctCheckValve(jcttypeIndex).JctTypeIndex = jcttypeIndex
          End If
          JctCheckValve(Ndx) = Nothing
          Ndx = Ndx - 1
          If Ndx >= 1 Then 'Redefine the array
            ReDim Preserve JctCheckValve(Ndx)
          Else
            JctCheckValve = Nothing
          End If

        Case 9 'Control valve
          If jcttypeIndex < Ndx Then
            JctControlValve(jcttypeIndex) = JctControlValve(Ndx)
            JctControlValve(jcttypeIndex).JctTypeIndex = jcttypeIndex
          End If
          JctControlValve(Ndx) = Nothing
          Ndx = Ndx - 1
          If Ndx >= 1 Then 'Redefine the array
            ReDim Preserve JctControlValve(Ndx)
          Else
            JctControlValve = Nothing
          End If

        Case 11 'Dead end
          If jcttypeIndex < Ndx Then
            JctDeadEnd(jcttypeIndex) = JctDeadEnd(Ndx)
            JctDeadEnd(jcttypeIndex).JctTypeIndex = jcttypeIndex
          End If
          JctDeadEnd(Ndx) = Nothing
          Ndx = Ndx - 1
          If Ndx >= 1 Then 'Redefine the array
            ReDim Preserve JctDeadEnd(Ndx)
          Else
            JctDeadEnd = Nothing
          End If

        Case 6 'Elbow
          If jcttypeIndex < Ndx Then
            JctElbow(jcttypeIndex) = JctElbow(Ndx)
            JctElbow(jcttypeIndex).JctTypeIndex = jcttypeIndex
          End If
          JctElbow(Ndx) = Nothing
          Ndx = Ndx - 1
          If Ndx >= 1 Then 'Redefine the array
            ReDim Preserve JctElbow(Ndx)
          Else
            JctElbow = Nothing
          End If

        Case 3 'Flow known
          If jcttypeIndex < Ndx Then
            JctFlowKnown(jcttypeIndex) = JctFlowKnown(Ndx)
            JctFlowKnown(jcttypeIndex).JctTypeIndex = jcttypeIndex
          End If
          JctFlowKnown(Ndx) = Nothing
          Ndx = Ndx - 1
          If Ndx >= 1 Then 'Redefine the array
            ReDim Preserve JctFlowKnown(Ndx)
          Else
            JctFlowKnown = Nothing
          End If

        Case 20 'Generic component
          If jcttypeIndex < Ndx Then
            JctGenComp(jcttypeIndex) = JctGenComp(Ndx)
            JctGenComp(jcttypeIndex).JctTypeIndex = jcttypeIndex
          End If
          JctGenComp(Ndx) = Nothing
          Ndx = Ndx - 1
          If Ndx >= 1 Then 'Redefine the array
            ReDim Preserve JctGenComp(Ndx)
          Else
            JctGenComp = Nothing
          End If

        Case 15 'Heat exchanger
          If jcttypeIndex < Ndx Then
            JctHeatExch(jcttypeIndex) = JctHeatExch(Ndx)
            JctHeatExch(jcttypeIndex).JctTypeIndex = jcttypeIndex
          End If
          JctHeatExch(Ndx) = Nothing
          Ndx = Ndx - 1
          If Ndx >= 1 Then 'Redefine the array
            ReDim Preserve JctHeatExch(Ndx)
          Else
            JctHeatExch = Nothing
          End If

        Case 12 'Orifice
          If jcttypeIndex < Ndx Then
            JctOrifice(jcttypeIndex) = JctOrifice(Ndx)
            JctOrifice(jcttypeIndex).JctTypeIndex = jcttypeIndex
          End If
          JctOrifice(Ndx) = Nothing
          Ndx = Ndx - 1
          If Ndx >= 1 Then 'Redefine the array
            ReDim Preserve JctOrifice(Ndx)
          Else
            JctOrifice = Nothing
          End If

        Case 4 'Pressure known
          If jcttypeIndex < Ndx Then
            JctPressureKnown(jcttypeIndex) = JctPressureKnown(Ndx)
            JctPressureKnown(jcttypeIndex).JctTypeIndex = jcttypeIndex
          End If
          JctPressureKnown(Ndx) = Nothing
          Ndx = Ndx - 1
          If Ndx >= 1 Then 'Redefine the array
            ReDim Preserve JctPressureKnown(Ndx)
          Else
            JctPressureKnown = Nothing
          End If

        Case 17 'Pump
          ' The deleted pump's configs are cleared while its slot still holds it. After the copy
          ' below, the slot holds a different pump.
          JctPump(jcttypeIndex).JPump.ClearConfigs()
          If jcttypeIndex < Ndx Then
            JctPump(jcttypeIndex) = JctPump(Ndx)
            JctPump(jcttypeIndex).JctTypeIndex = jcttypeIndex
          End If
          JctPump(Ndx) = Nothing
          Ndx = Ndx - 1
          If Ndx >= 1 Then 'Redefine the array
            ReDim Preserve JctPump(Ndx)
          Else
            JctPump = Nothing
          End If

        Case 21 'Relief valve
          If jcttypeIndex < Ndx Then
            JctReliefValve(jcttypeIndex) = JctReliefValve(Ndx)
            JctReliefValve(jcttypeIndex).JctTypeIndex = jcttypeIndex
          End If
          JctReliefValve(Ndx) = Nothing
          Ndx = Ndx - 1
          If Ndx >= 1 Then 'Redefine the array
            ReDim Preserve JctReliefValve(Ndx)
          Else
            JctReliefValve = Nothing
          End If

        Case 2 'Tank
          If jcttypeIndex < Ndx Then
            JctTank(jcttypeIndex) = JctTank(Ndx)
            JctTank(jcttypeIndex).JctTypeIndex = jcttypeIndex
          End If
          JctTank(Ndx) = Nothing
          Ndx = Ndx - 1
          If Ndx >= 1 Then 'Redefine the array
            ReDim Preserve JctTank(Ndx)
          Else
            JctTank = Nothing
          End If

        Case 14 'Screen
          If jcttypeIndex < Ndx Then
            JctScreen(jcttypeIndex) = JctScreen(Ndx)
            JctScreen(jcttypeIndex).JctTypeIndex = jcttypeIndex
          End If
          JctScreen(Ndx) = Nothing
          Ndx = Ndx - 1
          If Ndx >= 1 Then 'Redefine the array
            ReDim Preserve JctScreen(Ndx)
          Else
            JctScreen = Nothing
          End If

        Case 16 'Spray
          If jcttypeIndex < Ndx Then
            JctSpray(jcttypeIndex) = JctSpray(Ndx)
            JctSpray(jcttypeIndex).JctTypeIndex = jcttypeIndex
          End If
          JctSpray(Ndx) = Nothing
          Ndx = Ndx - 1
          If Ndx >= 1 Then 'Redefine the array
            ReDim Preserve JctSpray(Ndx)
          Else
            JctSpray = Nothing
          End If

        Case 7 'Tee/wye
          If jcttypeIndex < Ndx Then
            JctTeeWye(jcttypeIndex) = JctTeeWye(Ndx)
            JctTeeWye(jcttypeIndex).JctTypeIndex = jcttypeIndex
          End If
          JctTeeWye(Ndx) = Nothing
          Ndx = Ndx - 1
          If Ndx >= 1 Then 'Redefine the array
            ReDim Preserve JctTeeWye(Ndx)
          Else
            JctTeeWye = Nothing
          End If

        Case 27 'Three-way valve
          If jcttypeIndex < Ndx Then
            JctThreeWayValve(jcttypeIndex) = JctThreeWayValve(Ndx)
            JctThreeWayValve(jcttypeIndex).JctTypeIndex = jcttypeIndex
          End If
          JctThreeWayValve(Ndx) = Nothing
          Ndx = Ndx - 1
          If Ndx >= 1 Then 'Redefine the array
            ReDim Preserve JctThreeWayValve(Ndx)
          Else
            JctThreeWayValve = Nothing
          End If

        Case 8 'Valve
          If jcttypeIndex < Ndx Then
            JctValve(jcttypeIndex) = JctValve(Ndx)
            JctValve(jcttypeIndex).JctTypeIndex = jcttypeIndex
          End If
          JctValve(Ndx) = Nothing
          Ndx = Ndx - 1
          If Ndx >= 1 Then 'Redefine the array
            ReDim Preserve JctValve(Ndx)
          Else
            JctValve = Nothing
          End If

        Case 13 'Venturi
          If jcttypeIndex < Ndx Then
            JctVenturi(jcttypeIndex) = JctVenturi(Ndx)
            JctVenturi(jcttypeIndex).JctTypeIndex = jcttypeIndex
          End If
          JctVenturi(Ndx) = Nothing
          Ndx = Ndx - 1
          If Ndx >= 1 Then
            ReDim Preserve JctVenturi(Ndx)
          Else
            JctVenturi = Nothing
          End If
      End Select

      ' The stored count must match the list length so that the next deletion finds the last
      ' entry.
      NumberOfComponentTypes(OriginalTypeNum) = Ndx
    End If

    ' With OnlyJctType set, JctObj, pipe indices and the tag register are left as they are.
    If OnlyJctType Then Exit Sub

    'Now fixup the actual junction indices 
    If JctIndex > 0 Then
      ' The same swap-with-last rule applies to JctObj. The moved junction keeps its Number but
      ' gets a new JctIndex.
      If JctIndex < MaxJctIndex Then
        '** Purpose: to fix the array of objects

        'Copy over the object that is getting cast out
        JctObj(JctIndex) = JctObj(MaxJctIndex)
        'Set the index of the object that got moved into the slot so that we mark where it was moved to
        JctObj(JctIndex).JctIndex = JctIndex


        'Fix up the pipes that point to the moved objects
        For p2 = 1 To JctObj(JctIndex).NumberOfPipes
          ' Pipes find their end junctions by label, so only the stored indices of the moved
          ' junction's pipes need updating.
          pipe = JUNCTION.GetNthPipeIndex(JctIndex, p2, False)
          If pipe > 0 Then
            With PipeObj(pipe)
              If .UpstreamJctLabel = JctObj(JctIndex).Number Then 'Upstream object moved to new location
                .UpstreamJctIndex = JctIndex
              ElseIf .DownstreamJctLabel = JctObj(JctIndex).Number Then 'Downstream object moved to new location
                .DownstreamJctIndex = JctIndex
              End If
            End With
          End If
        Next p2
      End If

      'Now wipe out the last object in the array and clean up - it was already copied over the current object in the if loop above.
      JctObj(MaxJctIndex) = Nothing
      ' Fewer than one junction left still leaves a two-slot array, so JctObj never becomes
      ' Nothing after a deletion.
      MaxJctIndex = MaxJctIndex - 1

      If MaxJctIndex >= 1 Then
        ReDim Preserve JctObj(MaxJctIndex)
      Else
        ReDim JctObj(1)
      End If
      ' The register is updated only when a junction actually moved into JctIndex. If the deleted
      ' junction was the last one, JctIndex is now past MaxJctIndex and nothing moved.
      If MaxJctIndex > 0 And JctIndex <= MaxJctIndex Then
        With JctTagRegister
          Call .UpdateTagIndexMap(JctObj(JctIndex).Number, JctIndex)
        End With
      End If
    Else
      JctObj(0) = Nothing 'Had to save this one, so free it at this point
    End If

  End Sub


End Module
