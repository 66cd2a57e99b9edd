' Copies one scenario's visual report settings from its parent's saved data (mvarParentVRData)
' into the current VisualOutput, one section per copy level. Per-flag arrays are copied only for
' the slot that InOutFlag names. Display, font, layout and animation settings are copied as single
' values. Pipe and junction label visibility and positions are not read from the parent VR data;
' they are rebuilt by finding each object's parent record through ScenarioMgr and parsing the
' parent's parameter string. That parsing uses PipeObj(0) and AllJctTypeObj as working objects,
' and the method overwrites both as it goes.
Option Strict Off
Option Explicit On

Partial Friend Class CScenario

    ''' <summary>
    ''' Each of the eight level blocks is tested on its own, so a single level runs one block and
    ''' CopyAll runs all eight in order. CopyLevel and InOutFlag are passed ByRef but are only read
    ''' here. InOutFlag selects the first index of the per-flag arrays, and the color map ReDim
    ''' below sizes that dimension from 0 to 2.
    ''' </summary>
    Friend Sub SetVRDataSameAsParent(ByRef CopyLevel As Integer, ByRef InOutFlag As Integer)
        ' In EXE_Mode a failing statement is skipped and execution resumes at the next one, so a
        ' bad index or missing parent entry leaves that field unchanged instead of stopping the
        ' copy. Outside that mode any error goes back to the caller.
        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim ParentIndex As Integer
        Dim i, j, m As Integer
        Dim pn As Integer
        Dim ParamString As String = ""
        Dim jn As Integer
        Dim ret As Integer

        ' Each parameter group below follows one pattern: copy the parent's count, copy entries 1
        ' through that count with their units, then reset the rest of the fixed-size slot to 0 and
        ' "None". For example, if the parent has NumPipeParams of 5, entries 1 to 5 are copied and
        ' 6 to 172 are cleared, so none of the child's earlier selections survive.
        If CopyLevel = appEnumScenarioCopyLevel.Level1_GasProperties Or CopyLevel = appEnumScenarioCopyLevel.CopyAll Then
            VisualOutput.VRParamFilter(InOutFlag) = mvarParentVRData.VRParamFilter(InOutFlag)

            VisualOutput.NumPipeParams(InOutFlag) = mvarParentVRData.NumPipeParams(InOutFlag)

            For j = 1 To VisualOutput.NumPipeParams(InOutFlag)
                VisualOutput.PipeParameters(InOutFlag, j) = mvarParentVRData.PipeParameters(InOutFlag, j)
                VisualOutput.PipeUnits(InOutFlag, j) = mvarParentVRData.PipeUnits(InOutFlag, j)
            Next j
            ' 172 is the fixed upper bound cleared for pipe parameters; when the copied count is
            ' already 172 this loop body does not run.
            For j = (VisualOutput.NumPipeParams(InOutFlag) + 1) To 172
                VisualOutput.PipeParameters(InOutFlag, j) = 0
                VisualOutput.PipeUnits(InOutFlag, j) = "None"
            Next j

            VisualOutput.NumPipeSlurryParams(InOutFlag) = mvarParentVRData.NumPipeSlurryParams(InOutFlag)
            For j = 1 To VisualOutput.NumPipeSlurryParams(InOutFlag)
                VisualOutput.PipeSlurryParameters(InOutFlag, j) = mvarParentVRData.PipeSlurryParameters(InOutFlag, j)
                VisualOutput.PipeSlurryUnits(InOutFlag, j) = mvarParentVRData.PipeSlurryUnits(InOutFlag, j)
            Next j
            For j = (VisualOutput.NumPipeSlurryParams(InOutFlag) + 1) To 52
                VisualOutput.PipeSlurryParameters(InOutFlag, j) = 0
                VisualOutput.PipeSlurryUnits(InOutFlag, j) = "None"
            Next j

            VisualOutput.NumPipeSizingParams(InOutFlag) = mvarParentVRData.NumPipeSizingParams(InOutFlag)
            For j = 1 To VisualOutput.NumPipeSizingParams(InOutFlag)
                VisualOutput.PipeSizingParameters(InOutFlag, j) = mvarParentVRData.PipeSizingParameters(InOutFlag, j)
                VisualOutput.PipeSizingUnits(InOutFlag, j) = mvarParentVRData.PipeSizingUnits(InOutFlag, j)
            Next j
            For j = (VisualOutput.NumPipeSizingParams(InOutFlag) + 1) To 19
                VisualOutput.PipeSizingParameters(InOutFlag, j) = 0
                VisualOutput.PipeSizingUnits(InOutFlag, j) = "None"
            Next j

            VisualOutput.NumPipeDesignRequirements(InOutFlag) = mvarParentVRData.NumPipeDesignRequirements(InOutFlag)

            For j = 1 To VisualOutput.NumPipeDesignRequirements(InOutFlag)
                VisualOutput.PipeDesignRequirements(InOutFlag, j) = mvarParentVRData.PipeDesignRequirements(InOutFlag, j)
            Next

            ' Design requirements have no units, and they are cleared up to the number of
            ' constraint sets in PipeConstraints rather than to a fixed bound, so the cleared
            ' range follows that object's current size.
            For j = VisualOutput.NumPipeDesignRequirements(InOutFlag) + 1 To PipeConstraints.NumConstraintSets
                VisualOutput.PipeDesignRequirements(InOutFlag, j) = 0
            Next
        End If

        ' VRParamFilter is copied here as well, so a level 2 copy on its own still carries the
        ' filter; under CopyAll it is simply assigned twice with the same value.
        If CopyLevel = appEnumScenarioCopyLevel.Level2_PhysicalProperties Or CopyLevel = appEnumScenarioCopyLevel.CopyAll Then

            VisualOutput.VRParamFilter(InOutFlag) = mvarParentVRData.VRParamFilter(InOutFlag)

            VisualOutput.NumJctParams(InOutFlag) = mvarParentVRData.NumJctParams(InOutFlag)
            For j = 1 To VisualOutput.NumJctParams(InOutFlag)
                VisualOutput.JctParameters(InOutFlag, j) = mvarParentVRData.JctParameters(InOutFlag, j)
                VisualOutput.JctUnits(InOutFlag, j) = mvarParentVRData.JctUnits(InOutFlag, j)
            Next
            For j = VisualOutput.NumJctParams(InOutFlag) + 1 To 66
                VisualOutput.JctParameters(InOutFlag, j) = 0
                VisualOutput.JctUnits(InOutFlag, j) = "None"
            Next

            VisualOutput.NumJctDesignRequirements(InOutFlag) = mvarParentVRData.NumJctDesignRequirements(InOutFlag)
            For j = 1 To VisualOutput.NumJctDesignRequirements(InOutFlag)
                VisualOutput.JctDesignRequirements(InOutFlag, j) = mvarParentVRData.JctDesignRequirements(InOutFlag, j)
            Next
            ' Each equipment type clears its design requirements against its own constraint object
            ' (junction, pump or valve), the same way pipes use PipeConstraints.
            For j = VisualOutput.NumJctDesignRequirements(InOutFlag) + 1 To JctConstraints.NumConstraintSets
                VisualOutput.JctDesignRequirements(InOutFlag, j) = 0
            Next

            VisualOutput.NumPumpParams(InOutFlag) = mvarParentVRData.NumPumpParams(InOutFlag)
            For j = 1 To VisualOutput.NumPumpParams(InOutFlag)
                VisualOutput.PumpParameters(InOutFlag, j) = mvarParentVRData.PumpParameters(InOutFlag, j)
                VisualOutput.PumpUnits(InOutFlag, j) = mvarParentVRData.PumpUnits(InOutFlag, j)
            Next
            For j = VisualOutput.NumPumpParams(InOutFlag) + 1 To 47
                VisualOutput.PumpParameters(InOutFlag, j) = 0
                VisualOutput.PumpUnits(InOutFlag, j) = "None"
            Next

            VisualOutput.NumPumpDesignRequirements(InOutFlag) = mvarParentVRData.NumPumpDesignRequirements(InOutFlag)
            For j = 1 To VisualOutput.NumPumpDesignRequirements(InOutFlag)
                VisualOutput.PumpDesignRequirements(InOutFlag, j) = mvarParentVRData.PumpDesignRequirements(InOutFlag, j)
            Next
            For j = VisualOutput.NumPumpDesignRequirements(InOutFlag) + 1 To PumpConstraints.NumConstraintSets
                VisualOutput.PumpDesignRequirements(InOutFlag, j) = 0
            Next

            VisualOutput.NumValveParams(InOutFlag) = mvarParentVRData.NumValveParams(InOutFlag)
            For j = 1 To VisualOutput.NumValveParams(InOutFlag)
                VisualOutput.ValveParameters(InOutFlag, j) = mvarParentVRData.ValveParameters(InOutFlag, j)
                VisualOutput.ValveUnits(InOutFlag, j) = mvarParentVRData.ValveUnits(InOutFlag, j)
            Next
            For j = VisualOutput.NumValveParams(InOutFlag) + 1 To 24
                VisualOutput.ValveParameters(InOutFlag, j) = 0
                VisualOutput.ValveUnits(InOutFlag, j) = "None"
            Next

            VisualOutput.NumValveDesignRequirements(InOutFlag) = mvarParentVRData.NumValveDesignRequirements(InOutFlag)
            For j = 1 To VisualOutput.NumValveDesignRequirements(InOutFlag)
                VisualOutput.ValveDesignRequirements(InOutFlag, j) = mvarParentVRData.ValveDesignRequirements(InOutFlag, j)
            Next
            For j = VisualOutput.NumValveDesignRequirements(InOutFlag) + 1 To CVConstraints.NumConstraintSets
                VisualOutput.ValveDesignRequirements(InOutFlag, j) = 0
            Next

            VisualOutput.NumHEXParams(InOutFlag) = mvarParentVRData.NumHEXParams(InOutFlag)
            For j = 1 To VisualOutput.NumHEXParams(InOutFlag)
                VisualOutput.HEXParameters(InOutFlag, j) = mvarParentVRData.HEXParameters(InOutFlag, j)
                VisualOutput.HEXUnits(InOutFlag, j) = mvarParentVRData.HEXUnits(InOutFlag, j)
            Next
            For j = VisualOutput.NumHEXParams(InOutFlag) + 1 To 22
                VisualOutput.HEXParameters(InOutFlag, j) = 0
                VisualOutput.HEXUnits(InOutFlag, j) = "None"
            Next

            VisualOutput.NumReservoirParams(InOutFlag) = mvarParentVRData.NumReservoirParams(InOutFlag)
            For j = 1 To VisualOutput.NumReservoirParams(InOutFlag)
                VisualOutput.ReservoirParameters(InOutFlag, j) = mvarParentVRData.ReservoirParameters(InOutFlag, j)
                VisualOutput.ReservoirUnits(InOutFlag, j) = mvarParentVRData.ReservoirUnits(InOutFlag, j)
            Next
            For j = VisualOutput.NumReservoirParams(InOutFlag) + 1 To 14
                VisualOutput.ReservoirParameters(InOutFlag, j) = 0
                VisualOutput.ReservoirUnits(InOutFlag, j) = "None"
            Next

        End If

        ' Title, legend, font and display switches are not indexed by InOutFlag, so this level
        ' changes them for every flag slot at once.
        If CopyLevel = appEnumScenarioCopyLevel.Level3_SpatialProperties Or CopyLevel = appEnumScenarioCopyLevel.CopyAll Then
            VisualOutput.ShowTitle = mvarParentVRData.ShowTitle
            VisualOutput.ShowFilename = mvarParentVRData.ShowFilename
            VisualOutput.ShowScenarioName = mvarParentVRData.ShowScenarioName
            VisualOutput.ShowComment = mvarParentVRData.ShowComment
            VisualOutput.ShowUnits = mvarParentVRData.ShowUnits
            VisualOutput.ShowOnFirstPipe = mvarParentVRData.ShowOnFirstPipe
            VisualOutput.ShowTime = mvarParentVRData.ShowTime
            VisualOutput.VRTitleX = mvarParentVRData.VRTitleX
            VisualOutput.VRTitleY = mvarParentVRData.VRTitleY
            VisualOutput.VRLegendX = mvarParentVRData.VRLegendX
            VisualOutput.VRLegendY = mvarParentVRData.VRLegendY

            VisualOutput.Font = mvarParentVRData.Font
            VisualOutput.TitleFont = mvarParentVRData.TitleFont
            VisualOutput.LegendFont = mvarParentVRData.LegendFont

            VisualOutput.UseClosedSymbols = mvarParentVRData.UseClosedSymbols
            VisualOutput.UseClosedStyle = mvarParentVRData.UseClosedStyle

            VisualOutput.ShowWkspcSymbols = mvarParentVRData.ShowWkspcSymbols

            VisualOutput.VRShowLinkedPipes = mvarParentVRData.VRShowLinkedPipes

            VisualOutput.Digits = mvarParentVRData.Digits

            VisualOutput.ShowBackgroundPicture = mvarParentVRData.ShowBackgroundPicture
            VisualOutput.ShowGrid = mvarParentVRData.ShowGrid

            VisualOutput.AutoRefresh = mvarParentVRData.AutoRefresh
        End If

        If CopyLevel = appEnumScenarioCopyLevel.Level4_PipeLabels Or CopyLevel = appEnumScenarioCopyLevel.CopyAll Then
            For i = 1 To MaxPipeIndex
                ' The parent record is looked up by the pipe's Number, not by its position i, and
                ' pipes with no parent record (index 0 or less) keep their current ShowOnVR.
                ParentIndex = ScenarioMgr.FindParentArrayIndex(apditPipeBranch, PipeObj(i).Number)
                If ParentIndex > 0 Then
                    ScenarioMgr.GetParentPipeInfo(ParentIndex, pn, ParamString)
                    ' PipeObj(0) serves as a scratch pipe. It is replaced by a fresh CPipe before
                    ' each parse, so no field from the previous pipe carries over, and the loop
                    ' starting at 1 never copies into it.
                    PipeObj(0) = Nothing
                    PipeObj(0) = New CPipe
                    ' ParseData fills the scratch pipe from the parent's stored parameter string,
                    ' and only ShowOnVR is taken from the result.
                    PipeObj(0).ParseData(ParamString, appNumbers.appNumberCurrent, 0)
                    PipeObj(i).ShowOnVR = PipeObj(0).ShowOnVR
                    'we are not sure what paranmeters has it changed from, specially that
                    'shwow on vr was measured by pixel that do not match here. So we assume absolute
                End If
            Next
        End If
        If CopyLevel = appEnumScenarioCopyLevel.Level5_PipeJunctionLabels Or CopyLevel = appEnumScenarioCopyLevel.CopyAll Then
            For i = 1 To MaxJctIndex
                ParentIndex = ScenarioMgr.FindParentArrayIndex(apditJunction, JctObj(i).Number)
                If ParentIndex > 0 Then
                    ScenarioMgr.GetParentJctInfo(ParentIndex, jn, ParamString)
                    ' Junctions are parsed into the shared AllJctTypeObj rather than a new object.
                    ' It is first set to this junction's JctType so that the parse and the
                    ' ShowOnVR read below refer to that type.
                    ret = AllJctTypeObj.SetInteralToJctType(JctObj(i).JctType, True)
                    AllJctTypeObj.ParseData(ParamString, True, appNumbers.appNumberCurrent, 0, -1)
                    JctObj(i).ShowOnVR = AllJctTypeObj.ShowOnVR
                    'we are not sure what paranmeters has it changed from, specially that
                    'shwow on vr was measured by pixel that do not match here. So we assume absolute

                End If
            Next
        End If

        ' This level copies the shared color map options, plus the count, parameter, units and
        ' absolute flag for the InOutFlag slot.
        If CopyLevel = appEnumScenarioCopyLevel.Level6_ColorMap Or CopyLevel = appEnumScenarioCopyLevel.CopyAll Then

            VisualOutput.VRColorMapOptions = mvarParentVRData.VRColorMapOptions
            VisualOutput.VRColorMaps(InOutFlag) = mvarParentVRData.VRColorMaps(InOutFlag)
            VisualOutput.VRColorMapParam(InOutFlag) = mvarParentVRData.VRColorMapParam(InOutFlag)
            VisualOutput.VRColorMapUnits(InOutFlag) = mvarParentVRData.VRColorMapUnits(InOutFlag)
            VisualOutput.VRColorMapAbs(InOutFlag) = mvarParentVRData.VRColorMapAbs(InOutFlag)
            ' The three entry arrays are sized by the largest count across flags 0, 1 and 2, with
            ' a minimum of 1. For example, counts of 3, 7 and 2 give m = 7, so each array becomes
            ' (0 To 2, 0 To 7) and still holds the other flags' entries. ReDim Preserve can change
            ' only the last dimension, so the first stays at 2.
            m = CInt(Maximum(VisualOutput.VRColorMaps(0), VisualOutput.VRColorMaps(1)))
            m = CInt(Maximum(m, VisualOutput.VRColorMaps(2)))
            If m < 1 Then m = 1
            ReDim Preserve VisualOutput.VRColorMapValue(2, m)
            ReDim Preserve VisualOutput.VRColorMapOper(2, m)
            ReDim Preserve VisualOutput.VRColorMapColor(2, m)

            ' Only entries 1 through the parent's count are copied; entries above it in this slot
            ' keep whatever values they had.
            For j = 1 To VisualOutput.VRColorMaps(InOutFlag)
                VisualOutput.VRColorMapValue(InOutFlag, j) = mvarParentVRData.VRColorMapValue(InOutFlag, j)
                VisualOutput.VRColorMapOper(InOutFlag, j) = mvarParentVRData.VRColorMapOper(InOutFlag, j)
                VisualOutput.VRColorMapColor(InOutFlag, j) = mvarParentVRData.VRColorMapColor(InOutFlag, j)
            Next

        End If

        ' Label positions use the same parent lookup and scratch parsing as levels 4 and 5, but
        ' copy VRLabelX and VRLabelY instead of ShowOnVR.
        If CopyLevel = appEnumScenarioCopyLevel.Level7_PipeJunctionPositions Or CopyLevel = appEnumScenarioCopyLevel.CopyAll Then
            For i = 1 To MaxPipeIndex
                ParentIndex = ScenarioMgr.FindParentArrayIndex(apditPipeBranch, PipeObj(i).Number)
                If ParentIndex > 0 Then
                    ScenarioMgr.GetParentPipeInfo(ParentIndex, pn, ParamString)
                    PipeObj(0) = Nothing
                    PipeObj(0) = New CPipe
                    PipeObj(0).ParseData(ParamString, appNumbers.appNumberCurrent, 0)
                    PipeObj(i).VRLabelX = PipeObj(0).VRLabelX
                    PipeObj(i).VRLabelY = PipeObj(0).VRLabelY
                    'we are not sure what paranmeters has it changed from, specially that
                    'xy measured by pixel that do not match here. So we assume absolute
                End If
            Next

            ' Junction positions repeat the level 5 steps, setting AllJctTypeObj to each
            ' junction's type before parsing the parent's string.
            For i = 1 To MaxJctIndex
                ParentIndex = ScenarioMgr.FindParentArrayIndex(apditJunction, JctObj(i).Number)
                If ParentIndex > 0 Then
                    ScenarioMgr.GetParentJctInfo(ParentIndex, jn, ParamString)
                    ret = AllJctTypeObj.SetInteralToJctType(JctObj(i).JctType, True)
                    AllJctTypeObj.ParseData(ParamString, True, appNumbers.appNumberCurrent, 0, -1)
                    JctObj(i).VRLabelX = AllJctTypeObj.VRLabelX
                    JctObj(i).VRLabelY = AllJctTypeObj.VRLabelY

                End If
            Next


        End If

        ' Animation settings are single values copied straight from the parent; the background
        ' color belongs to this level, not to level 3.
        If CopyLevel = appEnumScenarioCopyLevel.Level8_Animation Or CopyLevel = appEnumScenarioCopyLevel.CopyAll Then

            VisualOutput.AnimateOn = mvarParentVRData.AnimateOn
            VisualOutput.AnimateDataType = mvarParentVRData.AnimateDataType
            VisualOutput.AnimateParameter = mvarParentVRData.AnimateParameter
            VisualOutput.AnimateParameterUnits = mvarParentVRData.AnimateParameterUnits
            VisualOutput.AnimateScaleMax = mvarParentVRData.AnimateScaleMax
            VisualOutput.AnimateScaleMin = mvarParentVRData.AnimateScaleMin
            VisualOutput.AnimateShowSmoothColors = mvarParentVRData.AnimateShowSmoothColors
            VisualOutput.AnimateShowBorders = mvarParentVRData.AnimateShowBorders
            VisualOutput.AnimatePipeThickness = mvarParentVRData.AnimatePipeThickness
            ' The disabled-tag list is emptied and then refilled from an array of the parent's
            ' items. The child keeps its own list object instead of sharing the parent's, so
            ' adding or removing tags in one list later does not change the other.
            VisualOutput.AnimatePipeTagsDisabled.Clear()
            VisualOutput.AnimatePipeTagsDisabled.AddRange(mvarParentVRData.AnimatePipeTagsDisabled.ToArray())

            VisualOutput.AnimateLabelTimeLocation = mvarParentVRData.AnimateLabelTimeLocation
            VisualOutput.AnimateLabelScaleLocation = mvarParentVRData.AnimateLabelScaleLocation

            VisualOutput.AnimateAutoScale = mvarParentVRData.AnimateAutoScale

            VisualOutput.AnimateJunctionSize = mvarParentVRData.AnimateJunctionSize
            VisualOutput.AnimateJunctionLines = mvarParentVRData.AnimateJunctionLines

            VisualOutput.VRBackColor = mvarParentVRData.VRBackColor

        End If


    End Sub

End Class
