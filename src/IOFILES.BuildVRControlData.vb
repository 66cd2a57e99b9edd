' Fills a visual report settings record from keyed scenario input lines. These cover show flags,
' refresh and digit settings, three fonts, three color maps, output and input parameter
' selections, title and legend positions, animation settings and background color. Each key is
' fetched with GetInputLine and applied only when ErrCode comes back above zero, so an absent key
' leaves that field's earlier value in place. When a parent show-options string is supplied, the
' show flags are first merged token by token with it. Failed parses in the show flag, color map
' and location sections return early, while a read that reaches the end clears ErrLocation.
Option Compare Text
Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Environment
Imports C1.Win.C1FlexGrid

Partial Module IOFILES

    ''' <summary>
    ''' Works on LocalVRDataUDT in place, so any values the caller puts in the record beforehand act
    ''' as defaults for keys the input does not contain. ErrLocation is both the progress marker and
    ''' the error report: each section writes its own description before parsing.
    ''' </summary>
    Friend Sub BuildVRControlData(ByRef ScenarioIndex As Integer, ByRef LocalVRDataUDT As GRAPHICS.VisualPrefInfo, ByRef ParentShowDataInfo As String, ByRef ErrLocation As String)

        'reads control data for a given visual report
        Dim ErrStop As Integer
        Dim VariableName, InLine As String
        Dim CompType As datasourceEnum
        Dim datacode, datacode2 As Integer
        Dim MapNum, CharPos, ErrCode, i, j, k, l As Integer
        Dim TempShowData, TempExpShowData As String
        Dim IOMode As Integer
        ' Scratch integer list that first receives the show flags, of which indexes 5 to 17 are
        ' used. It is reused later for the color map operators, so the flags must be copied into
        ' the record before the color map loop runs.
        Dim ColorArray(100) As Integer
        Dim FoundDouble As datasourceEnum
        Dim TempInt As Integer
        Dim TempSingle As Single
        Dim TempString, TempString2 As String
        Dim TempForcedFile(100) As String
        Dim rslt, FontName As String


        'index data - load in standard data values to start with 
        If EXE_Mode Then On Error Resume Next
        ' ErrStop stays zero in this method, so each (ErrCode = 0 And ErrStop) test evaluates to
        ' zero and a missing key does not end the read. Only the parse checks on datacode and
        ' ErrLocation exit early.
        ErrStop = 0
        IOMode = 0
        ErrCode = 0

        ' Set before the first read so that an early exit reports this general location. Later
        ' sections overwrite it with more specific text.
        ErrLocation = "Building Visual Report Control Data"

        'read in show data flags 
        VariableName = "VRShowOptions"
        GetInputLine(VariableName, ErrCode, InLine, ErrLocation)
        If (ErrCode = 0 And ErrStop) Then Exit Sub
        'read in the flags for what to show as defaults in the visual report

        If (ErrCode > 0) Then
            'new setup, first combines results of previous visual reports as default options, but then overwrites all options 
            If Not String.IsNullOrEmpty(ParentShowDataInfo) Then

                ' CharPos walks the new line and l walks the parent string. Both are handed to
                ' GetStringData on every pass, which is how successive tokens are reached in step.
                CharPos = 1
                TempExpShowData = InLine
                l = 1
                TempShowData = ParentShowDataInfo
                ' Seventeen tokens are merged, matching the highest flag index, 17, copied out
                ' below.
                j = 17
                rslt = ""
                IOMode = 0

                'goes through each value - keeps new results unless the older result is set to true 
                For i = 1 To j

                    GetStringData(TempExpShowData, CharPos, IOMode, TempString, datacode, True)
                    GetStringData(TempShowData, l, IOMode, TempString2, datacode2, True)
                    ' CompareDataString receives the new token and the parent token together with
                    ' their datacodes, and builds the merged result in rslt.
                    CompareDataString(1, rslt, TempString, TempString2, CompType, FoundDouble, datacode, datacode2, 0)
                    ' Only after the first pass, rslt is cut to its last character, for example a
                    ' result of "0,1" would become "1". Later passes then work from that shortened
                    ' string.
                    If i = 1 Then
                        rslt = RightX(rslt, 1)
                    End If
                Next
            Else
                'first look for this information from the base file
                rslt = InLine
                i = 18

            End If
            k = -1

            ErrLocation = "Visual Report Show Options"
            ' Entries land in ColorArray starting at index 1. A nonzero datacode ends the read
            ' with ErrLocation still naming the show options section.
            GetIntArray(rslt, 1, k, ColorArray, datacode, ErrLocation, False)
            If (datacode > 0) Then Exit Sub

            LocalVRDataUDT.ShowTitle = ColorArray(5)                        '(show Title: 1 to show; 0 to hide)
            LocalVRDataUDT.ShowFilename = ColorArray(6)                     '(show filename: 1 to show; 0 to hide)
            LocalVRDataUDT.ShowComment = ColorArray(7)                      '(show comment: 1 to show; 0 to hide)
            LocalVRDataUDT.ShowUnits = ColorArray(8)                        '(show units: 1 to show; 0 to hide)
            LocalVRDataUDT.ShowOnFirstPipe = ColorArray(9)                  '(show data only on first pipe in link : 1 to show; 0 to hide)
            LocalVRDataUDT.UseClosedSymbols = ColorArray(10)                '(Use Closed Symbols in Visual Report: 1 to use; 0 to not use)
            LocalVRDataUDT.UseClosedStyle = ColorArray(11)                  '(Use box if pipe is closed: 1 to use box; 0 to use jog)

            ' i is the counter left by the merge loop, 18 once that loop completes or when there is
            ' no parent string, so all three blocks below run. Anything that reuses i above this point changes
            ' which flags are stored.
            If i > 11 Then
                ' Flags 12 to 15 are grouped under one check, so a line whose counter did not pass
                ' 11 keeps all four earlier values together.
                LocalVRDataUDT.ShowBackgroundPicture = ColorArray(12)           '(Show background picture - 0 or 1)
                LocalVRDataUDT.ShowGrid = ColorArray(13)                        '(Show underlying grid - 0 or 1)
                LocalVRDataUDT.ShowScenarioName = ColorArray(14)                '(Show scenario name - 0 or 1)
                LocalVRDataUDT.ShowTime = ColorArray(15)                        '(Show time - 0 or 1)
            End If

            If i > 15 Then
                LocalVRDataUDT.VRShowLinkedPipes = ColorArray(16)
            End If

            If i > 16 Then
                LocalVRDataUDT.ShowWkspcSymbols = ColorArray(17)
            End If
        End If

        'read in display refresh options from the scenario data file 
        VariableName = "AutoRefresh"
        ' An absent key leaves the previous refresh setting here, and the previous digit count in
        ' the next block.
        GetInputLine(VariableName, ErrCode, InLine, ErrLocation)
        If (ErrCode = 0 And ErrStop) Then Exit Sub
        If (ErrCode > 0) Then
            LocalVRDataUDT.AutoRefresh = CInteger(InLine, False)
        End If

        VariableName = "VRNumDigits"
        GetInputLine(VariableName, ErrCode, InLine, ErrLocation)
        If (ErrCode = 0 And ErrStop) Then Exit Sub
        If (ErrCode > 0) Then
            LocalVRDataUDT.Digits = CInteger(InLine, False)
        End If

        'get new font information for the visual report 
        VariableName = "VRFont"
        GetInputLine(VariableName, ErrCode, InLine, ErrLocation)
        If (ErrCode = 0 And ErrStop) Then Exit Sub
        ' Reset before the body font key, so that a missing VRFont stops the style block below
        ' from building a font. The name read here then carries into the title and legend
        ' sections.
        FontName = ""
        If (ErrCode > 0) Then
            FontName = InLine
        End If

        VariableName = "VRFontStyle"
        GetInputLine(VariableName, ErrCode, InLine, ErrLocation)
        If (ErrCode = 0 And ErrStop) Then Exit Sub
        ' The style line holds size, bold flag and italic flag in that order, read left to right
        ' by advancing CharPos. A size of zero or less keeps the existing Font object and only
        ' changes its style.
        If (ErrCode > 0 And FontName.Length > 0) Then
            ErrLocation = "Visual Report Font Style"
            CharPos = 1
            GetSingleData(InLine, CharPos, IOMode, TempSingle, datacode) 'fontsize
            If (TempSingle > 0) Then LocalVRDataUDT.Font = New System.Drawing.Font(FontName, TempSingle)
            GetIntegerData(InLine, CharPos, IOMode, TempInt, datacode) 'bold
            ' A bold flag of 0 clears the Bold bit with And Not, and any other value sets it with
            ' Or, so other style bits survive. For example Italic (2) with flag 1 becomes Bold Or
            ' Italic (3), and Bold (1) with flag 0 becomes Regular (0).
            LocalVRDataUDT.Font = New System.Drawing.Font(LocalVRDataUDT.Font, If(TempInt = 0, LocalVRDataUDT.Font.Style And (Not System.Drawing.FontStyle.Bold), LocalVRDataUDT.Font.Style Or System.Drawing.FontStyle.Bold))
            GetIntegerData(InLine, CharPos, IOMode, TempInt, datacode) 'italics
            ' Italic is applied to the font just rebuilt for bold, so both flags end up on the
            ' final object.
            LocalVRDataUDT.Font = New System.Drawing.Font(LocalVRDataUDT.Font, If(TempInt = 0, LocalVRDataUDT.Font.Style And (Not System.Drawing.FontStyle.Italic), LocalVRDataUDT.Font.Style Or System.Drawing.FontStyle.Italic))
        End If

        VariableName = "VRTitleFont"
        GetInputLine(VariableName, ErrCode, InLine, ErrLocation)
        If (ErrCode = 0 And ErrStop) Then Exit Sub
        ' If VRTitleFont is absent, FontName still holds the body font name. The title style line
        ' then builds its font from that name.
        If (ErrCode > 0) Then
            FontName = InLine
        End If

        VariableName = "VRTitleFontStyle"
        GetInputLine(VariableName, ErrCode, InLine, ErrLocation)
        If (ErrCode = 0 And ErrStop) Then Exit Sub
        If (ErrCode > 0 And FontName.Length > 0) Then
            ErrLocation = "Visual Report Title Font Style"
            CharPos = 1
            GetSingleData(InLine, CharPos, IOMode, TempSingle, datacode) 'fontsize
            ' Same size, bold and italic order as the body font. A size of zero or less restyles
            ' the existing TitleFont instead of replacing it.
            If (TempSingle > 0) Then LocalVRDataUDT.TitleFont = New System.Drawing.Font(FontName, TempSingle)
            GetIntegerData(InLine, CharPos, IOMode, TempInt, datacode) 'bold
            LocalVRDataUDT.TitleFont = New System.Drawing.Font(LocalVRDataUDT.TitleFont, If(TempInt = 0, LocalVRDataUDT.TitleFont.Style And (Not System.Drawing.FontStyle.Bold), LocalVRDataUDT.TitleFont.Style Or System.Drawing.FontStyle.Bold))
            GetIntegerData(InLine, CharPos, IOMode, TempInt, datacode) 'italics
            LocalVRDataUDT.TitleFont = New System.Drawing.Font(LocalVRDataUDT.TitleFont, If(TempInt = 0, LocalVRDataUDT.TitleFont.Style And (Not System.Drawing.FontStyle.Italic), LocalVRDataUDT.TitleFont.Style Or System.Drawing.FontStyle.Italic))
        End If

        VariableName = "VRLegendFont"
        GetInputLine(VariableName, ErrCode, InLine, ErrLocation)
        If (ErrCode = 0 And ErrStop) Then Exit Sub
        ' An absent VRLegendFont likewise leaves the last name read, title or body, for the legend
        ' style line.
        If (ErrCode > 0) Then
            FontName = InLine
        End If

        VariableName = "VRLegendFontStyle"
        GetInputLine(VariableName, ErrCode, InLine, ErrLocation)
        If (ErrCode = 0 And ErrStop) Then Exit Sub
        If (ErrCode > 0 And FontName.Length > 0) Then
            ErrLocation = "Visual Report Legend Font Style"
            CharPos = 1
            GetSingleData(InLine, CharPos, IOMode, TempSingle, datacode) 'fontsize
            If (TempSingle > 0) Then LocalVRDataUDT.LegendFont = New System.Drawing.Font(FontName, TempSingle)
            GetIntegerData(InLine, CharPos, IOMode, TempInt, datacode) 'bold
            LocalVRDataUDT.LegendFont = New System.Drawing.Font(LocalVRDataUDT.LegendFont, If(TempInt = 0, LocalVRDataUDT.LegendFont.Style And (Not System.Drawing.FontStyle.Bold), LocalVRDataUDT.LegendFont.Style Or System.Drawing.FontStyle.Bold))
            GetIntegerData(InLine, CharPos, IOMode, TempInt, datacode) 'italics
            LocalVRDataUDT.LegendFont = New System.Drawing.Font(LocalVRDataUDT.LegendFont, If(TempInt = 0, LocalVRDataUDT.LegendFont.Style And (Not System.Drawing.FontStyle.Italic), LocalVRDataUDT.LegendFont.Style Or System.Drawing.FontStyle.Italic))
        End If

        VariableName = "VRColorMapOptions"
        GetInputLine(VariableName, ErrCode, InLine, ErrLocation)
        If (ErrCode = 0 And ErrStop) Then Exit Sub
        If (ErrCode > 0) Then
            LocalVRDataUDT.VRColorMapOptions = CInteger(InLine, False)
        End If

        'this is a LOOP of 0 = takeoff, 1 = maximum, 2 = minimum
        MapNum = 0
        ' Each pass reads one map, and the key names are formed by appending ToSTR(MapNum) to a
        ' fixed prefix.
        Do
            TempString = "VRNumColorMaps" & ToSTR(MapNum)
            GetInputLine(TempString, ErrCode, InLine, ErrLocation)
            If (ErrCode > 0) Then
                ErrLocation = TempString
                LocalVRDataUDT.VRColorMaps(MapNum) = CInteger(InLine, False)
            End If

            'dimensions the color maps if required
            k = Maximum(LocalVRDataUDT.VRColorMaps(0), LocalVRDataUDT.VRColorMaps(1))
            k = Maximum(k, LocalVRDataUDT.VRColorMaps(2))
            If (k < 1) Then k = 1
            ' ReDim Preserve can only change the last dimension, so the map dimension stays fixed
            ' at 2 and only the entry count changes. Shrinking drops entries beyond k.
            ReDim Preserve LocalVRDataUDT.VRColorMapValue(2, k)
            ReDim Preserve LocalVRDataUDT.VRColorMapOper(2, k)
            ReDim Preserve LocalVRDataUDT.VRColorMapColor(2, k)

            ' A map with a count of zero skips all its detail keys and keeps its earlier
            ' parameter, units and entries.
            If (LocalVRDataUDT.VRColorMaps(MapNum) > 0) Then
                TempString = "VRColorMapParam" & ToSTR(MapNum)
                GetInputLine(TempString, ErrCode, InLine, ErrLocation)
                If (ErrCode = 0 And ErrStop) Then Exit Sub
                If (ErrCode > 0) Then
                    ErrLocation = TempString
                    ' ErrLocation was just set to the key name, so reading continues only if
                    ' SplitValueAndUnits leaves it empty. The units are written into
                    ' VRColorMapUnits(MapNum) by the same call.
                    SplitValueAndUnits(InLine, TempSingle, LocalVRDataUDT.VRColorMapUnits(MapNum), ErrLocation)
                    LocalVRDataUDT.VRColorMapParam(MapNum) = TempSingle  'value
                    If (String.IsNullOrEmpty(ErrLocation) = False) Then Exit Sub
                End If

                'get absolute character
                LocalVRDataUDT.VRColorMapAbs(MapNum) = 0    'indicates relative
                TempString = "VRColorMapAbsolute" & ToSTR(MapNum)
                GetInputLine(TempString, ErrCode, InLine, ErrLocation)
                If (ErrCode = 0 And ErrStop) Then Exit Sub
                If (ErrCode > 0) Then
                    ErrLocation = TempString
                    LocalVRDataUDT.VRColorMapAbs(MapNum) = CInteger(InLine, False)
                End If

                'get color mape values 
                TempString = "VRColorMapValue" & ToSTR(MapNum)
                GetInputLine(TempString, ErrCode, InLine, ErrLocation)
                If (ErrCode = 0 And ErrStop) Then Exit Sub
                If (ErrCode > 0) Then
                    k = LocalVRDataUDT.VRColorMaps(MapNum)
                    ErrLocation = "Visual Report Color Map Values " & ToSTR(MapNum)
                    ' Sized to this map's count. Values are copied from indexes 1 to k, and index
                    ' 0 is not used.
                    Dim ValueArray(k) As Single
                    GetSingleArray(InLine, 1, k, ValueArray, datacode, ErrLocation)
                    If (datacode > 0) Then Exit Sub
                    For i = 1 To k
                        LocalVRDataUDT.VRColorMapValue(MapNum, i) = ValueArray(i)
                    Next i
                End If

                'get color mapper operators
                TempString = "VRColorMapOperation" & ToSTR(MapNum)
                GetInputLine(TempString, ErrCode, InLine, ErrLocation)
                If (ErrCode = 0 And ErrStop) Then Exit Sub
                If (ErrCode > 0) Then
                    k = LocalVRDataUDT.VRColorMaps(MapNum)
                    ErrLocation = "Visual Report Color Map Operators" & ToSTR(MapNum)
                    ' Reuses the shared ColorArray, overwriting the show flags that were already
                    ' stored in the record.
                    GetIntArray(InLine, 1, k, ColorArray, datacode, ErrLocation, False)
                    If (datacode > 0) Then Exit Sub
                    For i = 1 To k
                        LocalVRDataUDT.VRColorMapOper(MapNum, i) = ColorArray(i)
                    Next i
                End If

                'get color map color values
                TempString = "VRColorMapColor" & ToSTR(MapNum)
                GetInputLine(TempString, ErrCode, InLine, ErrLocation)
                If (ErrCode = 0 And ErrStop) Then Exit Sub
                If (ErrCode > 0) Then
                    k = LocalVRDataUDT.VRColorMaps(MapNum)
                    ErrLocation = "Visual Report Color Map Colors " & ToSTR(MapNum)
                    ' Colors get their own array sized to the count, the same way the values do.
                    Dim ColorArray1(k) As Integer
                    GetIntArray(InLine, 1, k, ColorArray1, datacode, ErrLocation, False)
                    If (datacode > 0) Then Exit Sub
                    For i = 1 To k
                        LocalVRDataUDT.VRColorMapColor(MapNum, i) = ColorArray1(i)
                    Next i
                End If

            End If

            MapNum = MapNum + 1
        Loop Until MapNum > 2

        'figue out if input data or output data is to be shown in the visual report 
        VariableName = "InOutType"
        GetInputLine(VariableName, ErrCode, InLine, ErrLocation)
        If (ErrCode And ErrStop) Then Exit Sub
        'read flags for output data to show (0 if show input data, 1 if show output data)
        If (ErrCode > 0) Then
            LocalVRDataUDT.CurrentVRImage = Convert.ToInt32(InLine)         'current output type (1 if output shown, 0 if input shown)
        End If

        VariableName = "VROutputFilter"
        GetInputLine(VariableName, ErrCode, InLine, ErrLocation)
        If (ErrCode = 0 And ErrStop) Then Exit Sub
        If (ErrCode > 0) Then
            ' Index 1 of VRParamFilter holds the output filter and index 0 holds the input filter,
            ' matching the 1 and 0 meaning of CurrentVRImage.
            LocalVRDataUDT.VRParamFilter(1) = CInteger(InLine, False)   ' = filter option
        End If
        ' Output selections are read group by group in steady output mode, each with its key
        ' prefix and a fixed number, and with ErrStop passed as a Boolean. Design requirement
        ' reads follow the pipe, junction, pump and valve groups.
        ReadVRGroupParametersFromFileAndLoadVRObj(LocalVRDataUDT, VisualOptionsForm.OutputParamGroupEnum.paramGroupPipe, "Pipe", 172, GRAPHICS.VRModeEnum.ModeSteadyOutput, CBool(ErrStop))
        ReadVRGroupParametersFromFileAndLoadVRObj(LocalVRDataUDT, VisualOptionsForm.OutputParamGroupEnum.paramGroupSlurry, "PipeSlurry", 52, GRAPHICS.VRModeEnum.ModeSteadyOutput, CBool(ErrStop))
        ' In this sequence the resize sits after the pipe and slurry groups and before pipe sizing
        ' and the first design requirement read.
        GRAPHICS.VisualOutput.ResizeDRArrays()
        ReadVRGroupParametersFromFileAndLoadVRObj(LocalVRDataUDT, VisualOptionsForm.OutputParamGroupEnum.paramGroupPipeSizing, "PipeSizing", 19, GRAPHICS.VRModeEnum.ModeSteadyOutput, CBool(ErrStop))
        ReadVRDesignRequirementsFromFileAndLoadVRObj(LocalVRDataUDT, VisualOptionsForm.DesignRequirementTypeEnum.DesReqsPipes, GRAPHICS.VRModeEnum.ModeSteadyOutput, CBool(ErrStop))
        ReadVRGroupParametersFromFileAndLoadVRObj(LocalVRDataUDT, VisualOptionsForm.OutputParamGroupEnum.paramGroupJct, "Jct", 66, GRAPHICS.VRModeEnum.ModeSteadyOutput, CBool(ErrStop))
        ReadVRDesignRequirementsFromFileAndLoadVRObj(LocalVRDataUDT, VisualOptionsForm.DesignRequirementTypeEnum.DesReqsJcts, GRAPHICS.VRModeEnum.ModeSteadyOutput, CBool(ErrStop))
        ReadVRGroupParametersFromFileAndLoadVRObj(LocalVRDataUDT, VisualOptionsForm.OutputParamGroupEnum.paramGroupPmpSmry, "Pump", 47, GRAPHICS.VRModeEnum.ModeSteadyOutput, CBool(ErrStop))
        ReadVRDesignRequirementsFromFileAndLoadVRObj(LocalVRDataUDT, VisualOptionsForm.DesignRequirementTypeEnum.DesReqsPmps, GRAPHICS.VRModeEnum.ModeSteadyOutput, CBool(ErrStop))
        ReadVRGroupParametersFromFileAndLoadVRObj(LocalVRDataUDT, VisualOptionsForm.OutputParamGroupEnum.paramGroupValveSmry, "Valve", 24, GRAPHICS.VRModeEnum.ModeSteadyOutput, CBool(ErrStop))
        ReadVRDesignRequirementsFromFileAndLoadVRObj(LocalVRDataUDT, VisualOptionsForm.DesignRequirementTypeEnum.DesReqsValves, GRAPHICS.VRModeEnum.ModeSteadyOutput, CBool(ErrStop))
        ReadVRGroupParametersFromFileAndLoadVRObj(LocalVRDataUDT, VisualOptionsForm.OutputParamGroupEnum.paramGroupHexSmry, "HEX", 22, GRAPHICS.VRModeEnum.ModeSteadyOutput, CBool(ErrStop))
        ReadVRGroupParametersFromFileAndLoadVRObj(LocalVRDataUDT, VisualOptionsForm.OutputParamGroupEnum.paramGroupTankSmry, "Tank", 14, GRAPHICS.VRModeEnum.ModeSteadyOutput, CBool(ErrStop))

        'now fill in input data parameters 
        VariableName = "VRInputFilter"
        GetInputLine(VariableName, ErrCode, InLine, ErrLocation)
        If (ErrCode = 0 And ErrStop) Then Exit Sub
        If (ErrCode > 0) Then
            LocalVRDataUDT.VRParamFilter(0) = CInteger(InLine, False)   ' = filter option 
        End If
        ' Input mode reuses only the pipe and junction group readers, now with ModeInput.
        ReadVRGroupParametersFromFileAndLoadVRObj(LocalVRDataUDT, VisualOptionsForm.OutputParamGroupEnum.paramGroupPipe, "Pipe", 172, GRAPHICS.VRModeEnum.ModeInput, CBool(ErrStop))
        ReadVRGroupParametersFromFileAndLoadVRObj(LocalVRDataUDT, VisualOptionsForm.OutputParamGroupEnum.paramGroupJct, "Jct", 66, GRAPHICS.VRModeEnum.ModeInput, CBool(ErrStop))
        'currently no input options for pumps and tanks 

        'get title, legend and animator locations
        VariableName = "VRTitleLocation"
        GetInputLine(VariableName, ErrCode, InLine, ErrLocation)
        If (ErrCode = 0 And ErrStop) Then Exit Sub
        If (ErrCode > 0) Then
            'read in X1 
            ErrLocation = "Visual Report Title Location"
            ' As with the color map parameter, a non-empty ErrLocation after ReadXYValues ends the
            ' read.
            ReadXYValues(InLine, LocalVRDataUDT.VRTitleX, LocalVRDataUDT.VRTitleY, ErrLocation)
            If (String.IsNullOrEmpty(ErrLocation) = False) Then Exit Sub
        End If

        VariableName = "VRLegendLocation"
        GetInputLine(VariableName, ErrCode, InLine, ErrLocation)
        If (ErrCode = 0 And ErrStop) Then Exit Sub
        If (ErrCode > 0) Then
            'read in X1 
            ErrLocation = "Visual Report Legend Location"
            ReadXYValues(InLine, LocalVRDataUDT.VRLegendX, LocalVRDataUDT.VRLegendY, ErrLocation)
            If (String.IsNullOrEmpty(ErrLocation) = False) Then Exit Sub
        End If

        'animation properties 
        VariableName = "AnimateOn"
        GetInputLine(VariableName, ErrCode, InLine, ErrLocation)
        If (ErrCode = 0 And ErrStop) Then Exit Sub
        ' On and off keys go through CBoolean, integer keys through CInteger, and the scale limits
        ' below through CDecimalRead.
        If (ErrCode > 0) Then LocalVRDataUDT.AnimateOn = CBoolean(InLine)

        VariableName = "AnimateDataType"
        GetInputLine(VariableName, ErrCode, InLine, ErrLocation)
        If (ErrCode = 0 And ErrStop) Then Exit Sub
        If (ErrCode > 0) Then LocalVRDataUDT.AnimateDataType = CInteger(InLine, False)

        VariableName = "AnimateParameter"
        GetInputLine(VariableName, ErrCode, InLine, ErrLocation)
        If (ErrCode = 0 And ErrStop) Then Exit Sub
        If (ErrCode > 0) Then LocalVRDataUDT.AnimateParameter = CInteger(InLine, False)

        VariableName = "AnimateParameterUnits"
        GetInputLine(VariableName, ErrCode, InLine, ErrLocation)
        If (ErrCode = 0 And ErrStop) Then Exit Sub
        If (ErrCode > 0) Then LocalVRDataUDT.AnimateParameterUnits = InLine.Trim

        VariableName = "AnimateScaleMax"
        GetInputLine(VariableName, ErrCode, InLine, ErrLocation)
        If (ErrCode = 0 And ErrStop) Then Exit Sub
        If (ErrCode > 0) Then LocalVRDataUDT.AnimateScaleMax = CDecimalRead(InLine)

        VariableName = "AnimateScaleMin"
        GetInputLine(VariableName, ErrCode, InLine, ErrLocation)
        If (ErrCode = 0 And ErrStop) Then Exit Sub
        If (ErrCode > 0) Then LocalVRDataUDT.AnimateScaleMin = CDecimalRead(InLine)

        VariableName = "AnimateShowSmoothColors"
        GetInputLine(VariableName, ErrCode, InLine, ErrLocation)
        If (ErrCode = 0 And ErrStop) Then Exit Sub
        If (ErrCode > 0) Then LocalVRDataUDT.AnimateShowSmoothColors = CBoolean(InLine)

        VariableName = "AnimateShowBorders"
        GetInputLine(VariableName, ErrCode, InLine, ErrLocation)
        If (ErrCode = 0 And ErrStop) Then Exit Sub
        If (ErrCode > 0) Then LocalVRDataUDT.AnimateShowBorders = CBoolean(InLine)

        VariableName = "AnimatePipeThickness"
        GetInputLine(VariableName, ErrCode, InLine, ErrLocation)
        If (ErrCode = 0 And ErrStop) Then Exit Sub
        If (ErrCode > 0) Then LocalVRDataUDT.AnimatePipeThickness = CInteger(InLine, False)

        'get animate links where tags are disabled - stored as a string separated by commas 
        VariableName = "AnimatePipeTagsDisabled"
        GetInputLine(VariableName, ErrCode, InLine, ErrLocation)
        If (ErrCode = 0 And ErrStop) Then Exit Sub
        If (ErrCode > 0) Then
            ' Emptied first, so the file replaces rather than extends any earlier entries. Each
            ' comma piece goes through Val, so "4,9" adds 4 and 9. An empty value still adds one
            ' entry of 0, because Split returns a single empty piece.
            LocalVRDataUDT.AnimatePipeTagsDisabled.Clear()
            Dim SubStrings() As String = InLine.Split(New Char() {","c})
            Dim SubStringsIndex As String
            For Each SubStringsIndex In SubStrings
                LocalVRDataUDT.AnimatePipeTagsDisabled.Add(Val(SubStringsIndex))
            Next
        End If

        VariableName = "AnimateLabelTimeLocation"
        GetInputLine(VariableName, ErrCode, InLine, ErrLocation)
        If (ErrCode = 0 And ErrStop) Then Exit Sub
        If (ErrCode > 0) Then
            ' Only lines with at least two comma pieces move the label. For example "120,45" sets
            ' X to 120 and Y to 45, while a single number leaves the location unchanged. Any
            ' pieces after the second are ignored.
            Dim SubStrings() As String = InLine.Split(New Char() {","c})
            If SubStrings.Length > 1 Then
                LocalVRDataUDT.AnimateLabelTimeLocation.X = CSng(Val(SubStrings(0)))
                LocalVRDataUDT.AnimateLabelTimeLocation.Y = CSng(Val(SubStrings(1)))
            End If
        End If

        VariableName = "AnimateLabelScaleLocation"
        GetInputLine(VariableName, ErrCode, InLine, ErrLocation)
        If (ErrCode = 0 And ErrStop) Then Exit Sub
        If (ErrCode > 0) Then
            Dim SubStrings() As String = InLine.Split(New Char() {","c})
            If SubStrings.Length > 1 Then
                LocalVRDataUDT.AnimateLabelScaleLocation.X = CSng(Val(SubStrings(0)))
                LocalVRDataUDT.AnimateLabelScaleLocation.Y = CSng(Val(SubStrings(1)))
            End If
        End If

        VariableName = "AnimateAutoScale"
        GetInputLine(VariableName, ErrCode, InLine, ErrLocation)
        If (ErrCode = 0 And ErrStop) Then Exit Sub
        If (ErrCode > 0) Then LocalVRDataUDT.AnimateAutoScale = CBoolean(InLine)

        VariableName = "AnimateJunctionSize"
        GetInputLine(VariableName, ErrCode, InLine, ErrLocation)
        If (ErrCode = 0 And ErrStop) Then Exit Sub
        If (ErrCode > 0) Then LocalVRDataUDT.AnimateJunctionSize = CInteger(InLine, False)

        VariableName = "AnimateJunctionLines"
        GetInputLine(VariableName, ErrCode, InLine, ErrLocation)
        If (ErrCode = 0 And ErrStop) Then Exit Sub
        If (ErrCode > 0) Then LocalVRDataUDT.AnimateJunctionLines = CInteger(InLine, False)

        VariableName = "VRBackColor"
        GetInputLine(VariableName, ErrCode, InLine, ErrLocation)
        If (ErrCode = 0 And ErrStop) Then Exit Sub
        If (ErrCode > 0) Then
            ' A value of -1, or any non-numeric text, gives Color.Empty. Any other number is read
            ' as an OLE color whose low byte is red, so 255 gives red.
            If IsNumeric(InLine) Then
                If CInt(InLine) = -1 Then
                    LocalVRDataUDT.VRBackColor = System.Drawing.Color.Empty
                Else
                    LocalVRDataUDT.VRBackColor = System.Drawing.ColorTranslator.FromOle(CInt(InLine))
                End If
            Else
                LocalVRDataUDT.VRBackColor = System.Drawing.Color.Empty
            End If
        End If


        VariableName = "AnimateUseInvertedScale"
        GetInputLine(VariableName, ErrCode, InLine, ErrLocation)
        If (ErrCode = 0 And ErrStop) Then Exit Sub
        If (ErrCode > 0) Then LocalVRDataUDT.AnimateUseInvertedScale = CBoolean(InLine)

        'reset the errlocation to zero if there was no problem 
        If Not ErrStop Then ErrLocation = ""

    End Sub

End Module
