' Places a pipe's VR label relative to the pipe's shape, builds the label text shown on junctions
' for the current VR image, and converts between twips and screen pixels. SetPipeVRLabelLocation
' reads a pipe from PipeObj and writes a label offset back onto that pipe, but only while the
' stored offset is still below the threshold. GetAllSelectedJunctionVRParamValues takes the
' current image's parameter groups from VisualOutput and keeps only the junctions whose type fits
' the group. It then appends input text when no results exist, or formatted results when they do.
' The conversion functions share two cached DPI fields that ReadScreenDpi fills on first use.
Option Compare Text

Partial Module GRAPHICS


#Region "Other Functions"

    ''' <summary>
    ''' Computes a VR label offset for one pipe from the slope between its first workspace point and
    ''' PointEnd. It stores the offset relative to the chosen center rather than as an absolute
    ''' position. ScaleRatio scales positions taken from AbsoluteLabelX for two-vertex pipes.
    ''' </summary>
    Private Sub SetPipeVRLabelLocation(ByVal PipeIndex As Integer, ByVal ScaleRatio As Single)
        Dim XCenter As Single, YCenter As Single, LabelX As Single, LabelY As Single
        Dim PipeLabelWidth As Single, PipeLabelHeight As Single
        Dim VarAngle As Single


        Dim currentPipe = PipeObj(PipeIndex)
        With currentPipe
            If .VRLabelX < -999990 Then   ' see if the user moved the label
                PipeLabelWidth *= ScaleRatio
                ' VarAngle is the angle from horizontal, folded into 0 to pi/2 by Abs. Equal Y is
                ' tested first, so a point equal to PointEnd gets 0, and equal X is set to pi/4 so
                ' that Atan never divides by zero. Example: a rise of 1 over a run of 1 gives
                ' Atan(1), about 45 degrees.
                If .Ywksp(1) = .PointEnd.Y Then
                    VarAngle = 0
                ElseIf .Xwksp(1) = .PointEnd.X Then
                    VarAngle = Math.PI / 4
                Else
                    VarAngle = Math.Atan(Math.Abs((.Ywksp(1) - .PointEnd.Y) / (.Xwksp(1) - .PointEnd.X)))
                End If

                LabelY = YCenter - PipeLabelHeight
                ' Pipes with more than two vertices take the stored center and absolute label
                ' position as they are, unscaled, and skip the quadrant rules below.
                If .NumVerticies > 2 Then
                    XCenter = .XCenter
                    YCenter = .YCenter
                    LabelX = .AbsoluteLabelX
                    LabelY = .AbsoluteLabelY

                ' For two-vertex pipes, the branch depends on where the first workspace point lies
                ' relative to PointEnd, comparing X and Y separately.
                ElseIf .Xwksp(1) < .PointEnd.X And .Ywksp(1) < .PointEnd.Y Then   'pipe in upper left hand quadrant (SE from Left Vertex) 
                    XCenter = .AbsoluteLabelX * ScaleRatio
                    ' Above 15 degrees the label stays on the center. At flatter angles it shifts
                    ' left by half the width times (1 - 1.41*sin(angle)) and rises by
                    ' 1.41*sin(angle) label heights. Example: at 10 degrees sin is about 0.174, so
                    ' the shift factor is about 0.755 and the rise is about 0.245 heights.
                    If VarAngle > (15 * 3.1415927# / 180) Then  'pipes greater than 15 degrees relative to the horizontal
                        LabelX = XCenter
                    Else
                        LabelX = XCenter - ((1 - 1.41 * Math.Sin(VarAngle)) * PipeLabelWidth / 2)
                        LabelY = LabelY - 1.41 * Math.Sin(VarAngle) * PipeLabelHeight  'negative is up
                    End If

                ElseIf .Xwksp(1) > .PointEnd.X And .Ywksp(1) > .PointEnd.Y Then ' pipe in lower Right hand quadrant (North west from left Vertex)
                    XCenter = .AbsoluteLabelX * ScaleRatio
                    LabelX = XCenter
                    If VarAngle > (15 * 3.1415927# / 180) Then  'pipes greater than 15 degrees
                        LabelX = XCenter
                    Else
                        LabelX = XCenter - ((1 - 1.41 * Math.Sin(VarAngle)) * PipeLabelWidth / 2)
                        LabelY = LabelY - 1.41 * Math.Sin(VarAngle) * PipeLabelHeight  'negative is up
                    End If

                ' In this quadrant a steep pipe puts the label a full label width left of XCenter
                ' instead of on it.
                ElseIf .Xwksp(1) < .PointEnd.X And .Ywksp(1) > .PointEnd.Y Then 'pipe in lower left hand quadrant (North east from left Vertex)
                    If VarAngle > (15 * 3.1415927# / 180) Then  'pipes greater than 15 degrees relative to the horizontal
                        LabelX = XCenter - PipeLabelWidth
                    Else
                        LabelX = XCenter - ((1 - 1.41 * Math.Sin(VarAngle)) * PipeLabelWidth / 2)
                        LabelY = LabelY - 1.41 * Math.Sin(VarAngle) * PipeLabelHeight  'negative is up
                    End If
                ElseIf .Xwksp(1) < .PointEnd.X And .Ywksp(1) < .PointEnd.Y Then 'pipe in upper left hand quadrant (South east from left Vertex)
                    If VarAngle > (15 * 3.1415927# / 180) Then  'pipes greater than 15 degrees relative to the horizontal
                        LabelX = XCenter - PipeLabelWidth
                    Else
                        LabelX = XCenter - ((1 - 1.41 * Math.Sin(VarAngle)) * PipeLabelWidth / 2)
                        LabelY = LabelY - 1.41 * Math.Sin(VarAngle) * PipeLabelHeight  'negative is up
                    End If
                ' The horizontal case centers the label on the scaled AbsoluteLabelX by
                ' subtracting half the label width.
                ElseIf .Ywksp(1) = .PointEnd.Y Then ' horizontal pipe to the left of the label
                    XCenter = .AbsoluteLabelX * ScaleRatio
                    LabelX = XCenter - PipeLabelWidth / 2
                Else    ' vertical pipe north of label
                    XCenter = .AbsoluteLabelX * ScaleRatio
                    LabelX = XCenter
                End If
                ' Clamping keeps the computed label position from going past the left or top edge
                ' before it is turned into an offset.
                If LabelX < 0 Then
                    LabelX = 0
                End If
                If LabelY < 0 Then
                    LabelY = 0
                End If
                ' Stored as offsets from XCenter and YCenter, so the label is positioned relative
                ' to that center when drawn.
                .VRLabelX = LabelX - XCenter
                .VRLabelY = LabelY - YCenter
            End If
        End With

    End Sub


    ''' <summary>
    ''' For each parameter selected in the current VR image, builds a map from junction index to
    ''' label text. Each entry starts with the parameter's VRText prefix and gets one value appended
    ''' per junction. TimeStep is passed on to the solver readers that take a time step. In EXE
    ''' mode, On Error Resume Next lets a failing lookup leave a partial result instead of raising.
    ''' </summary>
    Private Function GetAllSelectedJunctionVRParamValues(ByVal ObjType As COMPDATA.objtypesEnum, ByVal GroupEnum As VisualOptionsForm.OutputParamGroupEnum, ByRef TimeStep As Integer) As Dictionary(Of Integer, Dictionary(Of Integer, String))
        If EXE_Mode Then On Error Resume Next
        Dim IsFirstInstance As Boolean
        Dim CurrentImgIndex As Integer
        Dim I As Integer, J As Integer
        Dim ParamNum As Integer
        Dim VarUnits As String
        Dim ShowUnits As Boolean
        Dim NumActiveVariables As Integer
        Dim UnitsGroup(,) As String
        Dim ParamGroup(,) As Integer
        Dim VRUnits As Dictionary(Of Integer, String)
        Dim NumGroup() As Integer
        Dim OutputParamGroup() As COutputParam
        Dim VRParameters As Dictionary(Of Integer, Dictionary(Of Integer, String))

        ' All four group arrays are indexed by the current image. NumGroup gives how many
        ' parameter slots that image has, counted from 1.
        CurrentImgIndex = VisualOutput.CurrentVRImage
        NumGroup = VisualOutput.GetVRNumGroupArray(GroupEnum)
        ParamGroup = VisualOutput.GetVRParamIDGroupArray(GroupEnum)
        UnitsGroup = VisualOutput.GetVRUnitsGroupArray(GroupEnum)
        OutputParamGroup = VisualOptionsForm.GetOutputParamGroupFromGroupNumber(GroupEnum)


        VRParameters = New Dictionary(Of Integer, Dictionary(Of Integer, String))
        VRUnits = New Dictionary(Of Integer, String)

        ' NumActiveVariables counts matching junctions only while IsFirstInstance is true, so it
        ' reflects the first parameter. Later loops use that count for every parameter, which
        ' matches because the junction filter depends only on GroupEnum and junction type.
        IsFirstInstance = True
        NumActiveVariables = 0

        ' Go through the groups representing active variables. Each parameter gets a list of the junctions it applies to;
        ' the junctions are counted for the first parameter only.
        For I = 1 To NumGroup(CurrentImgIndex)
            ParamNum = ParamGroup(CurrentImgIndex, I)
            ' Dictionary.Add raises an error if the same parameter number appears twice in the
            ' group for this image.
            VRParameters.Add(ParamNum, New Dictionary(Of Integer, String))

            For J = 1 To MaxJctIndex
                Select Case GroupEnum
                    Case VisualOptionsForm.OutputParamGroupEnum.paramGroupJct, VisualOptionsForm.OutputParamGroupEnum.paramGroupJctTransient
                        If IsFirstInstance Then NumActiveVariables = NumActiveVariables + 1
                        ' A null or empty VRText becomes an empty prefix, so the later &= appends
                        ' always build on a string.
                        VRParameters(ParamNum).Add(J, If(String.IsNullOrEmpty(OutputParamGroup(ParamNum).VRText), "", OutputParamGroup(ParamNum).VRText))

                    Case VisualOptionsForm.OutputParamGroupEnum.paramGroupPmpSmry, VisualOptionsForm.OutputParamGroupEnum.paramGroupPmpTransient
                        ' only the pumps
                        If JctObj(J).JctType = 17 Then
                            If IsFirstInstance Then NumActiveVariables = NumActiveVariables + 1
                            VRParameters(ParamNum).Add(J, If(String.IsNullOrEmpty(OutputParamGroup(ParamNum).VRText), "", OutputParamGroup(ParamNum).VRText))
                        End If

                    Case VisualOptionsForm.OutputParamGroupEnum.paramGroupValveSmry, VisualOptionsForm.OutputParamGroupEnum.paramGroupValveTransient
                        ' only the valve object types
                        If JctObj(J).JctType = 8 Or JctObj(J).JctType = 10 Or JctObj(J).JctType = 9 Or JctObj(J).JctType = 21 Or JctObj(J).JctType = 27 Or JctObj(J).JctType = 25 Then
                            If IsFirstInstance Then NumActiveVariables = NumActiveVariables + 1
                            VRParameters(ParamNum).Add(J, If(String.IsNullOrEmpty(OutputParamGroup(ParamNum).VRText), "", OutputParamGroup(ParamNum).VRText))
                        End If

                    Case VisualOptionsForm.OutputParamGroupEnum.paramGroupHexSmry, VisualOptionsForm.OutputParamGroupEnum.paramGroupHexTransient
                        If JctObj(J).JctType = 15 Then
                            If IsFirstInstance Then NumActiveVariables = NumActiveVariables + 1
                            VRParameters(ParamNum).Add(J, If(String.IsNullOrEmpty(OutputParamGroup(ParamNum).VRText), "", OutputParamGroup(ParamNum).VRText))
                        End If

                    Case VisualOptionsForm.OutputParamGroupEnum.paramGroupTankSmry, VisualOptionsForm.OutputParamGroupEnum.paramGroupTankTransient
                        If JctObj(J).JctType = 2 Then
                            If IsFirstInstance Then NumActiveVariables = NumActiveVariables + 1
                            VRParameters(ParamNum).Add(J, If(String.IsNullOrEmpty(OutputParamGroup(ParamNum).VRText), "", OutputParamGroup(ParamNum).VRText))
                        End If
                End Select
            Next J

            ' Units from the group array are kept per parameter. The results path reuses them only
            ' for the first image with VRParamFilter(1) equal to 0.
            VRUnits.Add(ParamNum, UnitsGroup(CurrentImgIndex, I))

            IsFirstInstance = False
        Next I

        If Not COMPDATA.OutputData.IsThereOutput Then  ' There is no hydraulic result output

            For Each VElement As Integer In VRParameters.Keys
                Dim ActiveVariableIndex(NumActiveVariables) As Integer

                J = 1
                For Each key0 As Integer In VRParameters(VElement).Keys
                    ActiveVariableIndex(J) = key0  ' Active variables are keys in the parameter's dictionary
                    J += 1
                Next
                If OutputParamGroup(VElement).TextOnlyOutput Then
                    Dim InputVar() As String

                    InputVar = New String(MaxJctIndex) {}
                    SolveMod.GetJctInputVars(InputVar, VElement, 0, -1)
                    For I = 1 To NumActiveVariables
                        VRParameters(VElement)(ActiveVariableIndex(I)) &= InputVar(I)
                    Next
                Else
                    For I = 1 To NumActiveVariables
                        Dim Val(NumActiveVariables) As Double
                        VarUnits = GetJctInUnits(VElement)
                        ' A parameter whose units check returns None gets no value appended, so
                        ' its label keeps only the prefix.
                        If ChkInUnits(ActiveVariableIndex(I), VElement) <> "None" Then
                            SolveMod.GetJctOutputVars(Val, VElement, VarUnits, ActiveVariableIndex(I), True, TimeStep, False, 5)
                            ' Values above the special-flag threshold are formatted. Unit text is
                            ' appended only when the parameter uses units and
                            ' VisualOutput.ShowUnits is off. Values at or below the threshold
                            ' become the lowercase not-applicable text.
                            If COMPDATA.JctOutputParams(VElement).UsesUnits And Val(I) > GetSpecialOutputFlags(0, True) And VisualOutput.ShowUnits Then
                                VRParameters(VElement)(ActiveVariableIndex(I)) &= FormattedNumber(Val(I), Val(I), Val(I), VisualOutput.Digits)
                            ElseIf COMPDATA.JctOutputParams(VElement).UsesUnits And Val(I) > GetSpecialOutputFlags(0, True) Then
                                VRParameters(VElement)(ActiveVariableIndex(I)) &= FormattedNumber(Val(I), Val(I), Val(I), VisualOutput.Digits) & " " & VarUnits
                            ElseIf Not COMPDATA.JctOutputParams(VElement).UsesUnits And Val(I) > GetSpecialOutputFlags(0, True) Then
                                VRParameters(VElement)(ActiveVariableIndex(I)) &= FormattedNumber(Val(I), Val(I), Val(I), VisualOutput.Digits)
                            Else
                                VRParameters(VElement)(ActiveVariableIndex(I)) &= ToLowerAFT(GetSpecialOutputTextNA())
                            End If
                        End If
                    Next
                End If
            Next

        Else

            For Each VElement As Integer In VRParameters.Keys 'Key = VR Param number corresponding to the OutputParamGroup index of the selected objects
                Dim ActiveVariableIndex(NumActiveVariables) As Integer

                J = 1
                For Each key0 As Integer In VRParameters(VElement).Keys
                    ActiveVariableIndex(J) = key0  ' Active variables are keys in the parameter's dictionary
                    J += 1
                Next
                ' For pump groups, the key is converted to pumpsumOutputEnum and back. Reassigning
                ' the For Each variable affects only the lookups that follow in this iteration.
                Dim PmpVariableType As pumpsumOutputEnum
                If OutputParamGroup(VElement).TextOnlyOutput Then ' This is one way to process a column of output variables when there is no numerical value, just text output.
                    Dim InputVar() As String

                    InputVar = New String(MaxJctIndex) {}
                    Select Case GroupEnum
                        Case VisualOptionsForm.OutputParamGroupEnum.paramGroupJct, VisualOptionsForm.OutputParamGroupEnum.paramGroupJctTransient
                            SolveMod.GetJctInputVars(InputVar, VElement, 0, -1)

                        Case VisualOptionsForm.OutputParamGroupEnum.paramGroupPmpSmry, VisualOptionsForm.OutputParamGroupEnum.paramGroupPmpTransient
                            PmpVariableType = CType(VElement, pumpsumOutputEnum)
                            SolveMod.GetPumpSumTextOnlyVars(NumActiveVariables, ActiveVariableIndex, InputVar, PmpVariableType, 0)
                            VElement = CInt(PmpVariableType)

                        Case VisualOptionsForm.OutputParamGroupEnum.paramGroupValveSmry, VisualOptionsForm.OutputParamGroupEnum.paramGroupValveTransient
                            SolveMod.GetValveSumTextOnlyVars(NumActiveVariables, ActiveVariableIndex, InputVar, VElement, 0, TimeStep)

                        Case VisualOptionsForm.OutputParamGroupEnum.paramGroupHexSmry, VisualOptionsForm.OutputParamGroupEnum.paramGroupHexTransient
                            SolveMod.GetHexSumTextOnlyVars(NumActiveVariables, ActiveVariableIndex, InputVar, VElement, 0)

                        Case VisualOptionsForm.OutputParamGroupEnum.paramGroupTankSmry, VisualOptionsForm.OutputParamGroupEnum.paramGroupTankTransient
                            SolveMod.GetTankSumTextOnlyVars(NumActiveVariables, ActiveVariableIndex, InputVar, VElement, 0)
                    End Select
                    For I = 1 To NumActiveVariables
                        VRParameters(VElement)(ActiveVariableIndex(I)) &= InputVar(I)
                    Next
                Else  ' or the usual path for getting values from the output arrays 
                    ' This is how the normal numeric output values which use units are transferred to the VR parameters
                    Dim Val(NumActiveVariables) As Double
                    With OutputParamGroup(VElement)
                        If .UsesUnits Then
                            ShowUnits = True
                            ' The first image with VRParamFilter(1) equal to 0 uses the units
                            ' saved from the group's units array; other cases ask for the object
                            ' type's output units. Units that do not exist fall back to the
                            ' parameter's preferred units.
                            If CurrentImgIndex = 1 And VisualOutput.VRParamFilter(1) = 0 Then
                                VarUnits = VRUnits(VElement)
                            Else
                                VarUnits = GetOutputUnitsForType(ObjType, VElement)
                            End If
                            If Not UnitsExist(VarUnits) Then VarUnits = COMPDATA.ParameterData.PreferredUnits(.UnitType)
                        Else
                            ShowUnits = False
                            VarUnits = "None"
                        End If
                    End With

                    ' Each reader fills Val in VarUnits. The summary readers also receive
                    ' NumActiveVariables and ActiveVariableIndex, telling them which junctions
                    ' belong to each position.
                    Select Case GroupEnum
                        Case VisualOptionsForm.OutputParamGroupEnum.paramGroupJct, VisualOptionsForm.OutputParamGroupEnum.paramGroupJctTransient
                            SolveMod.GetJctOutputVars(Val, VElement, VarUnits, 0, True, TimeStep, False, 5)
                        Case VisualOptionsForm.OutputParamGroupEnum.paramGroupPmpSmry, VisualOptionsForm.OutputParamGroupEnum.paramGroupPmpTransient
                            PmpVariableType = CType(VElement, pumpsumOutputEnum)
                            SolveMod.GetPumpSumOutputVars(NumActiveVariables, ActiveVariableIndex, Val, PmpVariableType, VarUnits, 0, SolveMod.ViscousPumpCorrectionsExist(0), True, TimeStep, False)
                            VElement = CInt(PmpVariableType)
                        Case VisualOptionsForm.OutputParamGroupEnum.paramGroupValveSmry, VisualOptionsForm.OutputParamGroupEnum.paramGroupValveTransient
                            SolveMod.GetValveSumOutputVars(NumActiveVariables, ActiveVariableIndex, Val, VElement, VarUnits, 0, True, TimeStep, False)
                        Case VisualOptionsForm.OutputParamGroupEnum.paramGroupHexSmry, VisualOptionsForm.OutputParamGroupEnum.paramGroupHexTransient
                            SolveMod.GetHexSumOutputVars(NumActiveVariables, ActiveVariableIndex, Val, VElement, VarUnits, 0, True, TimeStep, False)
                        Case VisualOptionsForm.OutputParamGroupEnum.paramGroupTankSmry, VisualOptionsForm.OutputParamGroupEnum.paramGroupTankTransient
                            SolveMod.GetTankSumOutputVars(NumActiveVariables, ActiveVariableIndex, Val, VElement, VarUnits, 0, True, TimeStep, False)
                    End Select

                    ' The same formatting rules as the input-only path apply here. At or below the
                    ' threshold, the junction's SolutionStatus decides between No Solution and
                    ' not-applicable text.
                    For I = 1 To NumActiveVariables
                        If ShowUnits And Val(I) > GetSpecialOutputFlags(0, True) And VisualOutput.ShowUnits Then
                            VRParameters(VElement)(ActiveVariableIndex(I)) &= FormattedNumber(Val(I), Val(I), Val(I), VisualOutput.Digits)
                        ElseIf ShowUnits And Val(I) > GetSpecialOutputFlags(0, True) Then
                            VRParameters(VElement)(ActiveVariableIndex(I)) &= FormattedNumber(Val(I), Val(I), Val(I), VisualOutput.Digits) & " " & VarUnits
                        ElseIf Not ShowUnits And Val(I) > GetSpecialOutputFlags(0, True) Then
                            VRParameters(VElement)(ActiveVariableIndex(I)) &= FormattedNumber(Val(I), Val(I), Val(I), VisualOutput.Digits)
                        ElseIf JctObj(ActiveVariableIndex(I)).SolutionStatus <> 0 Then
                            ' Junctions without a solution are marked as such
                            VRParameters(VElement)(ActiveVariableIndex(I)) &= ToLowerAFT(LanguageObj.GetLangString(LangGroupEnum.langgroupJCT_STATUS, "No Solution", "", "", "", ""))
                        Else
                            VRParameters(VElement)(ActiveVariableIndex(I)) &= ToLowerAFT(GetSpecialOutputTextNA())
                        End If
                    Next
                End If
            Next

        End If
        ' Keys are parameter numbers. Each inner map covers the same junction indices, in
        ' ascending order.
        Return (VRParameters)
    End Function
#End Region


    ' Positions kept in twips (1/1440 inch) are turned into screen pixels and back at the screen's resolution.
    Private mScreenDpiX As Single
    ''' <summary>
    ''' Both fields stay zero until ReadScreenDpi runs, then hold the screen's horizontal and
    ''' vertical DPI.
    ''' </summary>
    Private mScreenDpiY As Single

    ''' <summary>
    ''' Reads DPI once from a Graphics created for the desktop window handle. A positive X value
    ''' marks the cache as filled, so later calls return at once, and both fields are set together.
    ''' </summary>
    Private Sub ReadScreenDpi()
        If mScreenDpiX > 0 Then Exit Sub
        Using g As System.Drawing.Graphics = System.Drawing.Graphics.FromHwnd(IntPtr.Zero)
            mScreenDpiX = g.DpiX
            mScreenDpiY = g.DpiY
        End Using
    End Sub

    Friend Function GetTwipsPerPixelX() As Single
        ReadScreenDpi()
        ' Example: at 96 DPI this gives 1440 / 96 = 15 twips per pixel.
        Return 1440.0! / mScreenDpiX
    End Function

    Friend Function GetTwipsPerPixelY() As Single
        ReadScreenDpi()
        Return 1440.0! / mScreenDpiY
    End Function

    ''' <summary>
    ''' Example: 1440 twips at 96 DPI is 1440 / 15 = 96 pixels, one inch.
    ''' </summary>
    Friend Function ConvertTwipsToPixelsX(ByVal Twips As Double) As Double
        Return Twips / GetTwipsPerPixelX()
    End Function

    ''' <summary>
    ''' Uses the vertical DPI, which can differ from the horizontal one.
    ''' </summary>
    Friend Function ConvertTwipsToPixelsY(ByVal Twips As Double) As Double
        Return Twips / GetTwipsPerPixelY()
    End Function

    ''' <summary>
    ''' Inverse of ConvertTwipsToPixelsX. Example: 10 pixels at 96 DPI give 150 twips.
    ''' </summary>
    Friend Function ConvertPixelsToTwipsX(ByVal Pixels As Double) As Double
        Return Pixels * GetTwipsPerPixelX()
    End Function

    ''' <summary>
    ''' Vertical counterpart of ConvertPixelsToTwipsX, using the cached vertical DPI.
    ''' </summary>
    Friend Function ConvertPixelsToTwipsY(ByVal Pixels As Double) As Double
        Return Pixels * GetTwipsPerPixelY()
    End Function
End Module
