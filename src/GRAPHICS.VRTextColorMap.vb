Option Compare Text

Partial Module GRAPHICS

#Region " File Scope Variable Declarations "

    'Visual Reports variables

#End Region

#Region " VISUAL REPORT CODE "

#Region "Methods to set up VR and setup preferences for visual output"

    ''' <summary>
    ''' TimeStep is ByRef, so the caller's variable is overwritten. For steady runs it becomes -1.
    ''' For XTS runs it takes the visual's current step when passed as -1.
    ''' </summary>
    Public Sub PlaceVRParameterValueTextOnDiagram(Optional ByRef SetupOutput As Boolean = True, Optional ByRef TimeStep As Integer = -1)

        'Routine changed to take in a TimeStep, and logic placed into it
        ' to set that timestep for transient output.

        If EXE_Mode Then On Error Resume Next

        Dim pipeFillArgb As Integer
        Dim PipeVRParamValueList As List(Of Dictionary(Of Integer, Dictionary(Of Integer, String)))
        Dim NonPipeVRParamValueList As List(Of Dictionary(Of Integer, Dictionary(Of Integer, String)))

        Dim ZoomFactor As Single

        Select Case FORMMDI.AnalysisType
            Case analysisTypeEnum.analysisTypeSteady
                TransOutFile.OpenFile(True, -1, False)
                TimeStep = -1   'Force it to get the last time step for transient output, in case it is transient.
            Case analysisTypeEnum.analysisTypeTransientXTS
                TransOutFile.OpenFile(False, -1, False)
                If TimeStep = -1 Then
                    TimeStep = FORMVisual.CurrentStep 'move current step indicator to designated time step on visual
                End If
        End Select

        If OutputData.IsThereOutput = 0 Then
            SetModelStatus(False, False, True)
        End If

        ' Labels stay hidden while all of them are rebuilt and are shown again only after the
        ' legend is placed.
        ChangeVisualReportLabelVisibility(False)

        Call SetupVR()

        ZoomFactor = FORMVisual.Zoom

        Call FormatObjLabel(FORMVisual.LBL_ObjText(0), ZoomFactor, 1)

        'Coincide the label with LocateV's LATEST EDIT label.

        'Assume not coincident with color code. Keep out of legend for now.
        If GetBit(2, VisualOutput.VRColorMapOptions) = 1 Then
            pipeFillArgb = -1
        Else
            pipeFillArgb = 0 'Do NOT add regular pipes to the legend label controls if coincident with color code.
        End If

        'Get the Visual Reports for Pipes. I think regular pipes should be first. I really don't know about others.
        PipeVRParamValueList = New List(Of Dictionary(Of Integer, Dictionary(Of Integer, String)))
        ' Regular pipe values go first in the list handed to MakeAllVRLabels. Slurry and sizing
        ' groups are added only when their modules are enabled.
        PipeVRParamValueList.Add(GetAllSelectedPipeVRParamValues(objtypesEnum.objtypePipe, VisualOptionsForm.OutputParamGroupEnum.paramGroupPipe, TimeStep))
        If SSLEnabled Then
            If (XTSEnabled And FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS) Then
                PipeVRParamValueList.Add(GetAllSelectedPipeVRParamValues(objtypesEnum.objtypeSlurryTransient, VisualOptionsForm.OutputParamGroupEnum.paramGroupSlurry, TimeStep))
            Else
                PipeVRParamValueList.Add(GetAllSelectedPipeVRParamValues(objtypesEnum.objtypeSlurryOutput, VisualOptionsForm.OutputParamGroupEnum.paramGroupSlurry, TimeStep))
            End If
        End If
        If ANSEnabled Then
            PipeVRParamValueList.Add(GetAllSelectedPipeVRParamValues(objtypesEnum.objtypePipeOptOutput, VisualOptionsForm.OutputParamGroupEnum.paramGroupPipeSizing, TimeStep))
            PipeVRParamValueList.Add(GetAllSelectedVRDesignRequirementValues(VisualOptionsForm.DesignRequirementTypeEnum.DesReqsPipes))
        End If

        Call MakeAllVRLabels(True, ZoomFactor, pipeFillArgb, PipeVRParamValueList, -1)

        'Get the Visual Reports for Non Pipes. This does not include HGL EGL for pipes.
        NonPipeVRParamValueList = New List(Of Dictionary(Of Integer, Dictionary(Of Integer, String)))
        ' XTS transient runs use the transient junction, pump, valve, heat exchanger and tank
        ' groups. All other runs use the summary groups. Design requirement groups follow their
        ' object group only when ANS is enabled.
        If XTSEnabled And FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS Then

            NonPipeVRParamValueList.Add(GetAllSelectedJunctionVRParamValues(objtypesEnum.objtypeJctTransient, VisualOptionsForm.OutputParamGroupEnum.paramGroupJctTransient, TimeStep))
            If ANSEnabled Then
                NonPipeVRParamValueList.Add(GetAllSelectedVRDesignRequirementValues(VisualOptionsForm.DesignRequirementTypeEnum.DesReqsJcts))
            End If

            NonPipeVRParamValueList.Add(GetAllSelectedJunctionVRParamValues(objtypesEnum.objtypePumpTransient, VisualOptionsForm.OutputParamGroupEnum.paramGroupPmpTransient, TimeStep))
            If ANSEnabled Then
                NonPipeVRParamValueList.Add(GetAllSelectedVRDesignRequirementValues(VisualOptionsForm.DesignRequirementTypeEnum.DesReqsPmps))
            End If

            NonPipeVRParamValueList.Add(GetAllSelectedJunctionVRParamValues(objtypesEnum.objtypeValveTransient, VisualOptionsForm.OutputParamGroupEnum.paramGroupValveTransient, TimeStep))
            If ANSEnabled Then
                NonPipeVRParamValueList.Add(GetAllSelectedVRDesignRequirementValues(VisualOptionsForm.DesignRequirementTypeEnum.DesReqsValves))
            End If

            NonPipeVRParamValueList.Add(GetAllSelectedJunctionVRParamValues(objtypesEnum.objtypeHexTransient, VisualOptionsForm.OutputParamGroupEnum.paramGroupHexTransient, TimeStep))

            'in order to display flow for TNK in XTS model
            NonPipeVRParamValueList.Add(GetAllSelectedJunctionVRParamValues(objtypesEnum.objtypeTankTransient, VisualOptionsForm.OutputParamGroupEnum.paramGroupTankTransient, TimeStep))

        Else          'steady state and steady state slurry Or transient

            NonPipeVRParamValueList.Add(GetAllSelectedJunctionVRParamValues(objtypesEnum.objtypeJct, VisualOptionsForm.OutputParamGroupEnum.paramGroupJct, TimeStep))
            If ANSEnabled Then
                NonPipeVRParamValueList.Add(GetAllSelectedVRDesignRequirementValues(VisualOptionsForm.DesignRequirementTypeEnum.DesReqsJcts))
            End If

            NonPipeVRParamValueList.Add(GetAllSelectedJunctionVRParamValues(objtypesEnum.objtypePumpSummary, VisualOptionsForm.OutputParamGroupEnum.paramGroupPmpSmry, TimeStep))
            If ANSEnabled Then
                NonPipeVRParamValueList.Add(GetAllSelectedVRDesignRequirementValues(VisualOptionsForm.DesignRequirementTypeEnum.DesReqsPmps))
            End If

            NonPipeVRParamValueList.Add(GetAllSelectedJunctionVRParamValues(objtypesEnum.objtypeValveSummary, VisualOptionsForm.OutputParamGroupEnum.paramGroupValveSmry, TimeStep))
            If ANSEnabled Then
                NonPipeVRParamValueList.Add(GetAllSelectedVRDesignRequirementValues(VisualOptionsForm.DesignRequirementTypeEnum.DesReqsValves))
            End If

            NonPipeVRParamValueList.Add(GetAllSelectedJunctionVRParamValues(objtypesEnum.objtypeHexSummary, VisualOptionsForm.OutputParamGroupEnum.paramGroupHexSmry, TimeStep))
            NonPipeVRParamValueList.Add(GetAllSelectedJunctionVRParamValues(objtypesEnum.objtypeTankSummary, VisualOptionsForm.OutputParamGroupEnum.paramGroupTankSmry, TimeStep))
        End If
        Call MakeAllVRLabels(False, ZoomFactor, pipeFillArgb, NonPipeVRParamValueList, -1)

        Call PlaceVRLegendTextOnDiagram()

        ChangeVisualReportLabelVisibility(True)

        ' This closes the output file opened at the start. In EXE_Mode errors are resumed, so this
        ' line is still reached after a failed step.
        TransOutFile.CloseFile(False)

    End Sub

    ''' <summary>
    ''' Object_Renamed packs two kinds of index: a negative value is a pipe index with its sign
    ''' removed, and a positive value is a junction index. Zero matches neither branch, so the
    ''' function returns Nothing.
    ''' </summary>
    Public Function ChkInUnits(ByRef Object_Renamed As Integer, ByRef InType As Integer) As String

        Dim ObjType As Integer
        Dim ObjIndex As Integer

        If Object_Renamed < 0 Then
            ObjIndex = -Object_Renamed
            ObjType = 0
        Else
            ObjIndex = 0
            ObjType = Object_Renamed
        End If

        If ObjIndex > 0 Then

            Select Case InType
                Case 102   ' Pipe length
                    ChkInUnits = PipeObj(ObjIndex).LengthUnits
                Case 103  ' Pipe diameter
                    ChkInUnits = PipeObj(ObjIndex).IDUnits
                Case 104  ' Pipe line-width (NON-CYLINDRICAL)
                    If (PipeObj(ObjIndex).Geometry = 2) Then
                        ChkInUnits = PipeObj(ObjIndex).NonCylinderDimension1Units
                    Else
                        ChkInUnits = ParameterData.PreferredUnits(1)
                    End If
                Case 107   ' Ambient Temperature
                    ChkInUnits = PipeObj(ObjIndex).AmbientTemperatureUnits

                Case Else
                    ChkInUnits = "None"
            End Select

        ElseIf ObjType > 0 Then

            Select Case InType
                Case 36, 51   ' Elevation 
                    If (JctObj(ObjType).JctType = 2) Then
                        ChkInUnits = JctObj(ObjType).JTank.LiquidElevationUnits
                    Else
                        ChkInUnits = JctObj(ObjType).ElevationUnits
                    End If

                Case Else
                    ChkInUnits = "None"
            End Select
        End If

    End Function

    ''' <summary>
    ''' Graph menu items are disabled together with clearing the visual report and graphs, so none
    ''' of them act on output that is gone.
    ''' </summary>
    Public Sub ClearOutputDependentWindows()

        If EXE_Mode Then On Error Resume Next

        ClearVR()

        FORMMenus.tb_View_SelectGraphData.Enabled = False
        FORMMenus.tb_Options_CustomizeGraph.Enabled = False

        FormGraphTabber.ClearGraphs(True)

    End Sub

    ''' <summary>
    ''' Returns -1 (True) if any of bits 4, 1 or 2 of ShowOnVR is set, and 0 if none is. It uses the
    ''' same sign rule as ChkInUnits: negative for pipes, and zero or positive for junctions.
    ''' </summary>
    Public Function DispVRObjText(ByRef ObjIndex As Integer) As Integer

        If EXE_Mode Then On Error Resume Next

        'This function determines whether text being written to the diagram
        'is visible.  It is is visible returns -1 if not visible returns 0
        'This allows the diagram writing routine to determine whether
        'text is to be written or not.

        Dim Index As Integer
        Dim ObjType As Integer

        DispVRObjText = False

        If ObjIndex < 0 Then
            Index = -ObjIndex
            ObjType = 0
        Else
            Index = 0
            ObjType = ObjIndex
        End If

        If Index > 0 Then       ' Handle Pipe Labels
            ' Determine whether to display any of the pipe labels 
            If GetBit(4, PipeObj(Index).ShowOnVR) = 1 Then
                DispVRObjText = True
            ElseIf GetBit(1, PipeObj(Index).ShowOnVR) = 1 Then
                DispVRObjText = True
            ElseIf GetBit(2, PipeObj(Index).ShowOnVR) = 1 Then
                DispVRObjText = True
            End If
        Else
            ' =======================================================
            '  HANDLE JUNCTION LABEL - Determine whether to write any of the junction labels
            If GetBit(4, JctObj(ObjType).ShowOnVR) = 1 Then
                DispVRObjText = True
            ElseIf GetBit(1, JctObj(ObjType).ShowOnVR) = 1 Then
                DispVRObjText = True
            ElseIf GetBit(2, JctObj(ObjType).ShowOnVR) = 1 Then
                DispVRObjText = True
            End If
        End If

    End Function

    ''' <summary>
    ''' Rules are tested in order from 1 to VRColorMaps(cmapIndex), and the first match sets the
    ''' colour, so overlapping rules must run from most to least specific. Example: with rules "&lt;
    ''' 10 red" then "&lt; 20 yellow", a value of 5 gives red and 15 gives yellow. With the rules
    ''' swapped, 5 would also give yellow.
    ''' </summary>
    Public Function GetColorMapColor(ByRef PipeIndex As Integer, Optional ByRef TimeStep As Integer = -1) As System.Drawing.Color

        'Routine modified to take in a TimeStep to set it for transient output
        Dim testVal As Single
        Dim I As Integer

        Dim cmapIndex As Integer


        ' A CurrentVRImage of -1 means no colour map is selected. A selected map with zero rules
        ' also falls back to the plain pipe colour.
        cmapIndex = VisualOutput.CurrentVRImage

        ' default to regular pipe color
        If (cmapIndex = -1) Then
            Return WorkspacePref.PipeColor
        End If

        ' make regular pipe color if no color map
        If (VisualOutput.VRColorMaps(cmapIndex) <= 0) Then
            Return WorkspacePref.PipeColor
        End If

        Dim OutVal(MaxPipeIndex) As Double

        ' get test value
        Dim unitStr As String
        unitStr = VisualOutput.VRColorMapUnits(cmapIndex)

        ' get data for all pipes and stuff into OutVal
        If (cmapIndex = 0) Then
            Call GetPipeOutputVars(OutVal, VisualOutput.VRColorMapParam(cmapIndex), unitStr, PipeIndex, True, True, TimeStep, False, 5)
        ElseIf (cmapIndex = 1) Then
            Call GetPipeOutputVars(OutVal, VisualOutput.VRColorMapParam(cmapIndex), unitStr, PipeIndex, False, True, TimeStep, False, 5)
        ElseIf (cmapIndex = 2) Then
            Call GetPipeOutputVars(OutVal, VisualOutput.VRColorMapParam(cmapIndex), unitStr, PipeIndex, False, True, TimeStep, False, 5)
        End If

        ' An Abs setting of -1 compares the magnitude, so flows of -12 and 12 get the same colour.
        If (VisualOutput.VRColorMapAbs(cmapIndex) = -1) Then
            testVal = Math.Abs(OutVal(PipeIndex))
        Else
            testVal = OutVal(PipeIndex)
        End If

        ' Values at or below the special output flag threshold are shown in the plain pipe colour
        ' and are never tested against the rules.
        If (testVal <= COMMON.GetSpecialOutputFlags(0, True)) Then ' default to regular pipe color
            Return WorkspacePref.PipeColor
        End If

        ' Operator codes: 0 is <, 1 is <=, 2 is =, 3 is >=, 4 is >. Any other code matches
        ' nothing, and that rule is skipped.
        For I = 1 To VisualOutput.VRColorMaps(cmapIndex)

            ' evaluate criteria
            If (VisualOutput.VRColorMapOper(cmapIndex, I) = 0) Then
                If (testVal < VisualOutput.VRColorMapValue(cmapIndex, I)) Then

                    Return System.Drawing.ColorTranslator.FromOle(VisualOutput.VRColorMapColor(cmapIndex, I))
                End If
            ElseIf (VisualOutput.VRColorMapOper(cmapIndex, I) = 1) Then
                If (testVal <= VisualOutput.VRColorMapValue(cmapIndex, I)) Then

                    Return System.Drawing.ColorTranslator.FromOle(VisualOutput.VRColorMapColor(cmapIndex, I))
                End If
            ElseIf (VisualOutput.VRColorMapOper(cmapIndex, I) = 2) Then
                If (testVal = VisualOutput.VRColorMapValue(cmapIndex, I)) Then

                    Return System.Drawing.ColorTranslator.FromOle(VisualOutput.VRColorMapColor(cmapIndex, I))
                End If
            ElseIf (VisualOutput.VRColorMapOper(cmapIndex, I) = 3) Then
                If (testVal >= VisualOutput.VRColorMapValue(cmapIndex, I)) Then

                    Return System.Drawing.ColorTranslator.FromOle(VisualOutput.VRColorMapColor(cmapIndex, I))
                End If
            ElseIf (VisualOutput.VRColorMapOper(cmapIndex, I) = 4) Then
                If (testVal > VisualOutput.VRColorMapValue(cmapIndex, I)) Then

                    Return System.Drawing.ColorTranslator.FromOle(VisualOutput.VRColorMapColor(cmapIndex, I))
                End If
            End If


        Next I

        'Fall through case: for when testVal is not between any of the given values.
        Return WorkspacePref.PipeColor

    End Function


#End Region

#Region "Graphics utility methods based on program information, but that can be used in a standalone way"

    Friend Function GetNumberOfUniqueColors(ByVal nColors As Integer, Optional ByVal LuminosityBasis As Double = 120) As List(Of System.Drawing.Color)
        ' Can only make 161 colors through this method, or 162 if you count black which is always visible in a legend.
        ' The 120 Luminosity allows a greater number of additional colors to be made compared to 60 (but
        '   only up to the 161 max, above). The 120 luminosity is just a little less visible than 240 (white)
        '   in terms of contrast with black, but 240 cannot be used for this number of colors.

        Dim returnVal As New List(Of System.Drawing.Color)
        Dim tempColor As AFTHSLColor
        Dim HueOffset As Single
        Dim ColorCtr As Integer

        If (nColors < 1) Then
            ' if 0 are desired, make a single empty color.
            returnVal.Add(Color.Empty)
            Return returnVal
        Else
            ' The cap of 161 keeps the hue step at 1 or more.
            If (nColors > 161) Then nColors = 161

            ' Hues are spread from 0 to 160 rather than the full 240, so the last colour stays
            ' well away from the starting red. Example: 5 colours gives an offset of 40 and hues
            ' 0, 40, 80, 120, 160. With 1 colour the offset is infinite but never applied, because
            ' the first colour always starts from red.
            HueOffset = 160 / (nColors - 1)
            ' tempColor starts as Nothing, so the first pass produces the starting red and later
            ' passes step the hue.
            For ColorCtr = 0 To nColors - 1
                tempColor = GetNextColorFromHueOffSet(tempColor, HueOffset, LuminosityBasis)
                returnVal.Add(tempColor)
            Next

            Return returnVal
        End If

    End Function

    ''' <summary>
    ''' Hue may go past 240 after the offset is added. Example: 200 plus 80 gives 280. Saturation
    ''' and luminosity are not changed here.
    ''' </summary>
    Friend Function GetNextColorFromHueOffSet(ByVal BaseColor As AFTHSLColor, ByVal HueOffset As Single, Optional ByVal LuminosityBasis As Double = 120) As AFTHSLColor
        ' For use primarily on graphs, this might be useful elsewhere, as well.
        ' If not initialized (Nothing) automatically start with Red at 120 (half) Luminosity
        ' Then add the HueOffset to the current hue value, wrapping over 240 if necessary

        If (BaseColor Is Nothing) Then
            ' start with bright red if no color. 
            BaseColor = New AFTHSLColor(0, 240, LuminosityBasis)
        Else
            ' subsequent calls add HueOffset to the current color - good for basic graph colors.
            'NOTE that AFTHSL DOES LET Hue>240 BUT
            ' DOES NOT LET Saturation or Luminosity be GREATER
            BaseColor.Hue += HueOffset
        End If

        Return BaseColor

    End Function


    ''' <summary>
    ''' The bitmap passed in is changed in place and returned, so the caller's original image
    ''' becomes translucent too.
    ''' </summary>
    Friend Function GetTranslucentImageFromBitmap(ByVal img As System.Drawing.Bitmap, ByVal alpha As Integer) As System.Drawing.Bitmap
        Dim i As Integer
        Dim ctr As Integer

        'Here you need to enter your actual Alpha blending range.
        'This range must be between 0 and 255
        If (alpha > 255) Then alpha = 255
        ' Color.FromArgb throws for an alpha outside 0 to 255, so the value is clamped first.
        If (alpha < 0) Then alpha = 0

        ' Every pixel is read and written one at a time, so the cost grows with width times
        ' height.
        For i = 0 To img.Width - 1
            For ctr = 0 To img.Height - 1
                If (img.GetPixel(i, ctr).ToArgb() <> System.Drawing.Color.White.ToArgb()) Then
                    'make all non white (255, 255, 255) pixels into translucent instead of solid color.
                    img.SetPixel(i, ctr, System.Drawing.Color.FromArgb(alpha, img.GetPixel(i, ctr)))
                End If
            Next ctr
        Next i

        ' return the now-translucent image.
        Return img

    End Function

#End Region

#Region "Methods to copy output to Clipboard or Excel spreadsheet"

    'This method not in BatchModel or 6_0 File (Thunderbird)
    Public Function GetJctInUnits(ByRef InType As Integer) As String
        ' Assume that all junctions of the same type have the same displayed units on output.

        ' PROPER UNITS
        If (COMPDATA.JctOutputParams(InType).UsesUnits) Then
            ' An order index above 0 means the parameter is in the junction display order, so its
            ' chosen display units win. Otherwise the preferred units for its unit type are used.
            Dim OrderIndexJct As Integer = OUTPUT.GetOutputParameterOrder(objtypesEnum.objtypeJct, InType)
            If (OrderIndexJct > 0) Then
                Return OutputData.DisplayOrderJct(OrderIndexJct).OutputDisplayUnits
            Else
                Return ParameterData.PreferredUnits(COMPDATA.JctOutputParams(InType).UnitType)
            End If
        Else
            ' no units (or strings)
            Return "None"
        End If

    End Function

    'This method not in BatchModel or 6_0 File (Thunderbird)
    Public Function GetPipeInUnits(ByRef PipeIndex As Integer, ByRef InType As Integer) As String
        Dim FoundOption As Boolean

        ' PROPER UNITS

        If (COMPDATA.PipeOutputParams(InType).UsesUnits) Then

            ' 11/22/05
            Dim Outstring As String
            ' Per-pipe units are read only for a real pipe index. PipeIndex 0 gets its units only
            ' from the global block below.
            If (PipeIndex > 0) Then
                Select Case InType
                    Case 102   ' Pipe length
                        Outstring = PipeObj(PipeIndex).LengthUnits
                    Case 103  ' Pipe diameter
                        Outstring = PipeObj(PipeIndex).IDUnits
                    Case 104  ' Pipe line-width - NON-CYL
                        If (PipeObj(PipeIndex).Geometry = 2) Then
                            Outstring = PipeObj(PipeIndex).NonCylinderDimension1Units
                        Else
                            Outstring = ParameterData.PreferredUnits(1)
                        End If
                    Case 130, 131
                        Outstring = ParameterData.PreferredUnits(0)
                    Case 107   ' Ambient Temperature
                        Outstring = PipeObj(PipeIndex).AmbientTemperatureUnits
                    Case Else
                        Outstring = "None"
                End Select
            End If


            'the code below configures the units needed to show on output results for the very first global pipe and if exists first defined pipe (objindex ' 1).
            If VisualOutput.ShowUnits = -1 And UnitsExist(Outstring) Or PipeIndex = 0 Then
                ' And binds tighter than Or, so this block runs when PipeIndex is 0 regardless of
                ' ShowUnits. Otherwise it runs only when ShowUnits is -1 and per-pipe units were
                ' found. The global output units then replace the per-pipe ones, with preferred
                ' units as the fallback.
                FoundOption = False
                Outstring = OUTPUT.GetOutputUnitsForType(objtypesEnum.objtypePipe, InType)
                If UnitsExist(Outstring) Then FoundOption = True
                If Not FoundOption Then
                    Select Case InType
                        Case 102   ' Pipe length
                            Outstring = ParameterData.PreferredUnits(0)
                        Case 103  ' Pipe diameter
                            Outstring = ParameterData.PreferredUnits(10)
                        Case 104  ' Pipe line-width in NON CYL
                            Outstring = ParameterData.PreferredUnits(1)
                        Case 130, 131
                            Outstring = ParameterData.PreferredUnits(0)
                        Case 107   ' Ambient Temperature
                            Outstring = ParameterData.PreferredUnits(7)
                        Case Else
                            Outstring = "None"
                    End Select
                End If
            End If
            GetPipeInUnits = Outstring

        Else
            ' no units (or strings)
            GetPipeInUnits = "None"
        End If



    End Function

    Public Sub CopyGraph(LocalGraph As RENVEVIAGraph)

        Dim guySRAM As System.IO.MemoryStream

        ' Demo option 1 blocks the clipboard copy and shows a message instead.
        If (DemoType = DemoLevels.PressureDemo) Then
            ShowMessage("You cannot copy graphs to clipboard in Demo Option 1.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
        Else
            ' The stream is not closed here because an Image made with Image.FromStream needs its
            ' stream kept open for the image's lifetime.
            guySRAM = New System.IO.MemoryStream()
            'Export the current chart to an image
            LocalGraph.ExportToImage(guySRAM, System.Drawing.Imaging.ImageFormat.Bmp)
            guySRAM.Position = 0
            Clipboard.SetImage(System.Drawing.Image.FromStream(guySRAM))
        End If

    End Sub


#End Region

#End Region


End Module
