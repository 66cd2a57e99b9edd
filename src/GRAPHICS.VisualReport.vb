Option Compare Text

Partial Module GRAPHICS

#Region " VISUAL REPORT LABELS, TITLE, LEGEND, IMAGES AND ANNOTATIONS "

    ''' <summary>
    ''' Makes sure FORMVisual.LBL_ObjText(0) exists. Entry 0 is the pattern label: it is formatted
    ''' but never placed on the diagram; the labels of the pipes and junctions start at 1.
    ''' </summary>
    Private Sub EnsureVRLabelPattern()
        Dim LBL As AFTDiagramLabel

        If FORMVisual.LBL_ObjText.Count > 0 Then Exit Sub
        LBL = New AFTDiagramLabel(Nothing)
        LBL.ViewName = FORMVisual.DiagramVR.Name
        LBL.Visible = False
        LBL.Tag = ""
        FORMVisual.LBL_ObjText.Add(LBL)
    End Sub

    ''' <summary>
    ''' Takes the text labels of the pipes and junctions off the visual report (all but the pattern
    ''' label 0) and leaves every pipe and junction without a label (VRIndex -1).
    ''' </summary>
    Friend Sub UnLoadVRLabCtrls()
        Dim Index As Integer
        Dim LBL As AFTDiagramLabel

        If EXE_Mode Then On Error Resume Next

        EnsureVRLabelPattern()
        For Index = FORMVisual.LBL_ObjText.Count - 1 To 1 Step -1
            LBL = FORMVisual.LBL_ObjText(Index)
            If LBL.Document IsNot Nothing Then LBL.Document.Remove(LBL)
            FORMVisual.LBL_ObjText.RemoveAt(Index)
        Next Index

        For Index = 1 To MaxPipeIndex
            PipeObj(Index).VRIndex = -1
        Next Index
        For Index = 1 To MaxJctIndex
            JctObj(Index).VRIndex = -1
        Next Index
    End Sub

    ''' <summary>
    ''' Gives each pipe, then each junction, a text label on the visual report, placed at the
    ''' object's report label position (AbsoluteLabelX_VR/Y_VR). VRIndex is the label's index in
    ''' FORMVisual.LBL_ObjText; the Tag holds -PipeIndex for a pipe and JctIndex for a junction, as
    ''' VisualForm.UpdateLabelLocations reads it. Only the first VisualOutput.MaxVRImages labels can
    ''' be dragged; the rest stay where they are placed.
    ''' </summary>
    Friend Sub LoadVRLabCtrls()
        Dim Index As Integer
        Dim LBL As AFTDiagramLabel

        If EXE_Mode Then On Error Resume Next

        EnsureVRLabelPattern()

        For Index = 1 To MaxPipeIndex
            LBL = NewVRObjectLabel(PipeObj(Index).VRObject, ToSTR(-Index))
            LBL.Left = PipeObj(Index).AbsoluteLabelX_VR
            LBL.Top = PipeObj(Index).AbsoluteLabelY_VR
            PipeObj(Index).VRIndex = FORMVisual.LBL_ObjText.Count
            FORMVisual.LBL_ObjText.Add(LBL)
            FORMVisual.DiagramVR.Document.Add(LBL)
        Next Index

        For Index = 1 To MaxJctIndex
            LBL = NewVRObjectLabel(JctObj(Index).VRObject, ToSTR(Index))
            LBL.Left = JctObj(Index).AbsoluteLabelX_VR
            LBL.Top = JctObj(Index).AbsoluteLabelY_VR
            JctObj(Index).VRIndex = FORMVisual.LBL_ObjText.Count
            FORMVisual.LBL_ObjText.Add(LBL)
            FORMVisual.DiagramVR.Document.Add(LBL)
        Next Index
    End Sub

    Private Function NewVRObjectLabel(ByVal Parent As AFTDiagramObject, ByVal Tag As String) As AFTDiagramLabel
        Dim LBL As New AFTDiagramLabel(Parent)

        With LBL
            .Tag = Tag
            .ViewName = FORMVisual.DiagramVR.Name
            .Text = ""
            .Editable = False
            .Multiline = True
            .AutoResizes = True
            .Bordered = False
            .TransparentBackground = True
            .Alignment = Northwoods.Go.GoObject.TopLeft
            ' Labels past the report's limit are fixed in place.
            .Movable = (VisualOutput.MaxVRImages <= 0 Or FORMVisual.LBL_ObjText.Count <= VisualOutput.MaxVRImages)
            .Selectable = .Movable
        End With
        Return LBL
    End Function

    ''' <summary>
    ''' Sets a visual report label in the report's font, scaled by ScaleRatio (the report's zoom),
    ''' and in the workspace label colour of its kind: ObjType 1 a pipe label, 2 a junction label.
    ''' </summary>
    Friend Sub FormatObjLabel(ByVal LBL As AFTDiagramLabel, ByVal ScaleRatio As Single, ByVal ObjType As Integer)
        Dim BaseFont As System.Drawing.Font

        If EXE_Mode Then On Error Resume Next
        If LBL Is Nothing Then Exit Sub

        If ScaleRatio <= 0 Then ScaleRatio = 1
        BaseFont = VisualOutput.Font
        If BaseFont Is Nothing Then BaseFont = FORMVisual.DiagramVR.Font

        With LBL
            .Font = New System.Drawing.Font(BaseFont.FontFamily, BaseFont.SizeInPoints * ScaleRatio, BaseFont.Style, System.Drawing.GraphicsUnit.Point)
            If ObjType = 1 Then
                .TextColor = WorkspacePref.PipeLabelColor
            Else
                .TextColor = WorkspacePref.JctLabelColor
            End If
            .Multiline = True
            .AutoResizes = True
            .Bordered = False
            .TransparentBackground = True
        End With
    End Sub

    ''' <summary>
    ''' Shows or hides the text labels of the pipes and junctions on the visual report (the pattern
    ''' label 0 always stays hidden). Shown, a label appears only with its object, that is when bit
    ''' 5 of the object's ShowOnVR puts it on the report.
    ''' </summary>
    Friend Sub ChangeVisualReportLabelVisibility(ByVal Visible As Boolean)
        Dim Index As Integer
        Dim ObjIndex As Integer
        Dim Shown As Boolean
        Dim LBL As AFTDiagramLabel

        If EXE_Mode Then On Error Resume Next
        If FORMVisual Is Nothing Then Exit Sub

        For Index = 1 To FORMVisual.LBL_ObjText.Count - 1
            LBL = FORMVisual.LBL_ObjText(Index)
            Shown = Visible
            If Visible And IsNumeric(LBL.Tag) Then
                ObjIndex = CInt(LBL.Tag)
                If ObjIndex < 0 Then
                    Shown = (GetBit(5, PipeObj(-ObjIndex).ShowOnVR) = 1)
                Else
                    Shown = (GetBit(5, JctObj(ObjIndex).ShowOnVR) = 1)
                End If
            End If
            LBL.Visible = Shown
            LBL.Printable = Shown
        Next Index
    End Sub

    ''' <summary>
    ''' Sets up the visual report before its text is placed: the pattern label, and the title with
    ''' the lines the visual report options ask for (the model's title, file name, scenario and, for
    ''' a transient run, the time shown), in the title font.
    ''' </summary>
    Friend Sub SetupVR()
        Dim TitleLines As New List(Of String)
        Dim TitleText As String
        Dim TimeStep As Integer

        If EXE_Mode Then On Error Resume Next

        EnsureVRLabelPattern()

        If VisualOutput.ShowTitle <> 0 Then
            TitleText = OutputData.Title
            If TitleText Is Nothing OrElse TitleText.Trim = "" Then TitleText = OUTPUT.GetDefaultTitle
            TitleLines.Add(TitleText.Trim)
        End If
        If VisualOutput.ShowFilename <> 0 And ProjectPathName <> "" Then
            TitleLines.Add(ProjectPathName)
        End If
        If VisualOutput.ShowScenarioName <> 0 Then
            TitleLines.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Scenario", "", "", "", "") & ": " & ScenarioMgr.CurrentPathName)
        End If
        If VisualOutput.ShowTime <> 0 And XTSEnabled And FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS Then
            TimeStep = FORMVisual.CurrentStep
            TitleLines.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Time", "", "", "", "") & ": " & FORMOutput.CurrentTimeText(TimeStep, True))
        End If

        With FORMVisual.LBL_Title
            .Text = String.Join(vbCrLf, TitleLines.ToArray)
            If VisualOutput.TitleFont IsNot Nothing Then
                .Font = VisualOutput.TitleFont
            ElseIf VisualOutput.Font IsNot Nothing Then
                .Font = VisualOutput.Font
            End If
            .Editable = False
            .Movable = True
            .Visible = (TitleLines.Count > 0)
            .Printable = .Visible
        End With
        If Not FORMVisual.DiagramVR.Document.Contains(FORMVisual.LBL_Title) Then
            FORMVisual.DiagramVR.Document.Add(FORMVisual.LBL_Title)
        End If
    End Sub

    ''' <summary>
    ''' Writes the legend of the visual report when the legend is on: the parameters shown on the
    ''' report (their short text, name and, with units shown, units) and the colour map of the
    ''' current image, one row per colour with its rule. With the legend off it is left empty,
    ''' which hides it.
    ''' </summary>
    Friend Sub PlaceVRLegendTextOnDiagram()
        Dim Img As Integer
        Dim LegendFont As System.Drawing.Font
        Dim Pad As New System.Windows.Forms.Padding(4, 2, 4, 2)
        Dim Groups As New List(Of VisualOptionsForm.OutputParamGroupEnum)
        Dim GroupEnum As VisualOptionsForm.OutputParamGroupEnum
        Dim NumGroup() As Integer
        Dim ParamGroup(,) As Integer
        Dim UnitsGroup(,) As String
        Dim OutputParamGroup() As COutputParam
        Dim I As Integer
        Dim ParamNum As Integer
        Dim RowText As String
        Dim OperText() As String = {"<", "<=", "=", ">=", ">"}
        Dim Oper As Integer

        If EXE_Mode Then On Error Resume Next
        If FORMVisual Is Nothing Then Exit Sub

        FORMVisual.PIC_Legend.ClearText()
        If Not FORMVisual.DiagramVR.Document.Contains(FORMVisual.PIC_Legend) Then
            FORMVisual.DiagramVR.Document.Add(FORMVisual.PIC_Legend)
        End If

        Img = VisualOutput.CurrentVRImage
        If Not VisualOutput.ShowLegend Or Img < 0 Then
            FORMVisual.PIC_Legend.Visible = False
            FORMVisual.PIC_Legend.ClearText()
            Exit Sub
        End If

        LegendFont = VisualOutput.LegendFont
        If LegendFont Is Nothing Then LegendFont = VisualOutput.Font
        If LegendFont Is Nothing Then LegendFont = FORMVisual.DiagramVR.Font

        ' The same groups as PlaceVRParameterValueTextOnDiagram places on the report.
        Groups.Add(VisualOptionsForm.OutputParamGroupEnum.paramGroupPipe)
        If SSLEnabled Then
            If XTSEnabled And FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS Then
                Groups.Add(VisualOptionsForm.OutputParamGroupEnum.paramGroupSlurryTransient)
            Else
                Groups.Add(VisualOptionsForm.OutputParamGroupEnum.paramGroupSlurry)
            End If
        End If
        If ANSEnabled Then Groups.Add(VisualOptionsForm.OutputParamGroupEnum.paramGroupPipeSizing)
        If XTSEnabled And FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS Then
            Groups.Add(VisualOptionsForm.OutputParamGroupEnum.paramGroupJctTransient)
            Groups.Add(VisualOptionsForm.OutputParamGroupEnum.paramGroupPmpTransient)
            Groups.Add(VisualOptionsForm.OutputParamGroupEnum.paramGroupValveTransient)
            Groups.Add(VisualOptionsForm.OutputParamGroupEnum.paramGroupHexTransient)
            Groups.Add(VisualOptionsForm.OutputParamGroupEnum.paramGroupTankTransient)
        Else
            Groups.Add(VisualOptionsForm.OutputParamGroupEnum.paramGroupJct)
            Groups.Add(VisualOptionsForm.OutputParamGroupEnum.paramGroupPmpSmry)
            Groups.Add(VisualOptionsForm.OutputParamGroupEnum.paramGroupValveSmry)
            Groups.Add(VisualOptionsForm.OutputParamGroupEnum.paramGroupHexSmry)
            Groups.Add(VisualOptionsForm.OutputParamGroupEnum.paramGroupTankSmry)
        End If

        For Each GroupEnum In Groups
            NumGroup = VisualOutput.GetVRNumGroupArray(GroupEnum)
            ParamGroup = VisualOutput.GetVRParamIDGroupArray(GroupEnum)
            UnitsGroup = VisualOutput.GetVRUnitsGroupArray(GroupEnum)
            OutputParamGroup = VisualOptionsForm.GetOutputParamGroupFromGroupNumber(GroupEnum)
            If NumGroup Is Nothing Or ParamGroup Is Nothing Or OutputParamGroup Is Nothing Then Continue For
            For I = 1 To NumGroup(Img)
                ParamNum = ParamGroup(Img, I)
                If ParamNum < 0 Or ParamNum > OutputParamGroup.GetUpperBound(0) Then Continue For
                If OutputParamGroup(ParamNum) Is Nothing Then Continue For
                RowText = OutputParamGroup(ParamNum).VRText.TrimEnd("="c) & " = " & OutputParamGroup(ParamNum).Description
                If VisualOutput.ShowUnits And UnitsGroup IsNot Nothing Then
                    If UnitsGroup(Img, I) <> "" Then RowText = RowText & " (" & UnitsGroup(Img, I) & ")"
                End If
                FORMVisual.PIC_Legend.AddText(RowText, LegendFont, False, System.Drawing.ContentAlignment.MiddleLeft, System.Drawing.Color.Black, System.Drawing.Color.Empty, Pad)
            Next I
        Next GroupEnum

        ' The colour map of the current image: a heading, then one row per colour rule.
        If VisualOutput.VRColorMaps(Img) > 0 Then
            OutputParamGroup = VisualOptionsForm.GetOutputParamGroupFromGroupNumber(VisualOptionsForm.OutputParamGroupEnum.paramGroupPipe)
            ParamNum = VisualOutput.VRColorMapParam(Img)
            RowText = ""
            If OutputParamGroup IsNot Nothing Then
                If ParamNum >= 0 And ParamNum <= OutputParamGroup.GetUpperBound(0) Then
                    If OutputParamGroup(ParamNum) IsNot Nothing Then RowText = OutputParamGroup(ParamNum).Description
                End If
            End If
            If VisualOutput.VRColorMapAbs(Img) = -1 Then RowText = "|" & RowText & "|"
            FORMVisual.PIC_Legend.AddText(RowText, LegendFont, True, System.Drawing.ContentAlignment.MiddleLeft, System.Drawing.Color.Black, System.Drawing.Color.Empty, Pad)
            For I = 1 To VisualOutput.VRColorMaps(Img)
                Oper = VisualOutput.VRColorMapOper(Img, I)
                If Oper < 0 Or Oper > 4 Then Continue For
                RowText = OperText(Oper) & " " & ToSTR(VisualOutput.VRColorMapValue(Img, I)) & " " & VisualOutput.VRColorMapUnits(Img)
                FORMVisual.PIC_Legend.AddText(RowText.Trim, LegendFont, False, System.Drawing.ContentAlignment.MiddleLeft, System.Drawing.Color.Black, System.Drawing.ColorTranslator.FromOle(VisualOutput.VRColorMapColor(Img, I)), Pad)
            Next I
        End If

        FORMVisual.PIC_Legend.Visible = True
        FORMVisual.DiagramVR.Invalidate()
    End Sub

    ''' <summary>
    ''' The junction images on the visual report: the report takes its background colour, and
    ''' FORMVisual.MaxImageControlIndex becomes the number of junction images shown.
    ''' </summary>
    Friend Sub LoadVisualReportImages()
        Dim Index As Integer
        Dim NumShown As Integer

        If EXE_Mode Then On Error Resume Next

        If Not VisualOutput.VRBackColor.IsEmpty Then FORMVisual.DiagramVR.BackColor = VisualOutput.VRBackColor

        NumShown = 0
        For Index = 1 To MaxJctIndex
            If JctObj(Index).VRObject IsNot Nothing Then
                If JctObj(Index).VRObject.Visible Then NumShown = NumShown + 1
            End If
        Next Index
        FORMVisual.MaxImageControlIndex = NumShown
    End Sub

    ''' <summary>
    ''' The annotations of the visual report: those the report owns (owner form 2) are put on it
    ''' when they belong to the current scenario and are not hidden, and taken off otherwise; the
    ''' workspace annotations copied onto it are shown only when they are to show on the report.
    ''' </summary>
    Friend Sub LoadVRAnnotations()
        Dim Index As Integer
        Dim Shown As Boolean

        If EXE_Mode Then On Error Resume Next

        For Index = 1 To AnnotationMgr.NumAnnotations
            With AnnotationMgr(Index)
                Shown = .IsShownOnVR
                If .OwnerForm = 2 Then
                    If .GoAnnotation IsNot Nothing Then
                        If Shown Then
                            If Not FORMVisual.DiagramVR.Document.Contains(.GoAnnotation.Line) Then FORMVisual.DiagramVR.Document.Add(.GoAnnotation.Line)
                            If Not FORMVisual.DiagramVR.Document.Contains(.GoAnnotation) Then FORMVisual.DiagramVR.Document.Add(.GoAnnotation)
                            .VRObject = .GoAnnotation
                        Else
                            If FORMVisual.DiagramVR.Document.Contains(.GoAnnotation) Then FORMVisual.DiagramVR.Document.Remove(.GoAnnotation)
                            If FORMVisual.DiagramVR.Document.Contains(.GoAnnotation.Line) Then FORMVisual.DiagramVR.Document.Remove(.GoAnnotation.Line)
                        End If
                    End If
                ElseIf .VRObject IsNot Nothing Then
                    .VRObject.Visible = Shown
                    .VRObject.Printable = Shown
                    If .VRObject.Line IsNot Nothing Then
                        .VRObject.Line.Visible = Shown
                        .VRObject.Line.Printable = Shown
                    End If
                End If
            End With
        Next Index

        AnnotationMgr.SetZorders()
    End Sub

    ''' <summary>
    ''' Returns parameter number -&gt; (pipe index -&gt; display text) for the parameters of a pipe
    ''' group (pipe, slurry or pipe sizing output) chosen for the current image, as
    ''' GetAllSelectedJunctionVRParamValues does for the junctions: each text is the parameter's
    ''' VRText followed by the value (with its units unless the legend shows them), or the not
    ''' available text. Without results, numeric values come from the input.
    ''' </summary>
    Private Function GetAllSelectedPipeVRParamValues(ByVal ObjType As COMPDATA.objtypesEnum, ByVal GroupEnum As VisualOptionsForm.OutputParamGroupEnum, ByRef TimeStep As Integer) As Dictionary(Of Integer, Dictionary(Of Integer, String))
        If EXE_Mode Then On Error Resume Next
        Dim CurrentImgIndex As Integer
        Dim I As Integer, P As Integer
        Dim ParamNum As Integer
        Dim VarUnits As String
        Dim ShowUnits As Boolean
        Dim UnitsGroup(,) As String
        Dim ParamGroup(,) As Integer
        Dim NumGroup() As Integer
        Dim OutputParamGroup() As COutputParam
        Dim VRParameters As New Dictionary(Of Integer, Dictionary(Of Integer, String))
        Dim Val() As Double
        Dim InputVar() As String
        Dim RowPipeIndex() As Integer
        Dim Prefix As String

        CurrentImgIndex = VisualOutput.CurrentVRImage
        If CurrentImgIndex < 0 Then Return VRParameters
        NumGroup = VisualOutput.GetVRNumGroupArray(GroupEnum)
        ParamGroup = VisualOutput.GetVRParamIDGroupArray(GroupEnum)
        UnitsGroup = VisualOutput.GetVRUnitsGroupArray(GroupEnum)
        OutputParamGroup = VisualOptionsForm.GetOutputParamGroupFromGroupNumber(GroupEnum)
        If NumGroup Is Nothing Or ParamGroup Is Nothing Or OutputParamGroup Is Nothing Then Return VRParameters

        ReDim RowPipeIndex(MaxPipeIndex)
        For P = 1 To MaxPipeIndex
            RowPipeIndex(P) = P
        Next P

        For I = 1 To NumGroup(CurrentImgIndex)
            ParamNum = ParamGroup(CurrentImgIndex, I)
            If VRParameters.ContainsKey(ParamNum) Then Continue For
            VRParameters.Add(ParamNum, New Dictionary(Of Integer, String))
            Prefix = If(String.IsNullOrEmpty(OutputParamGroup(ParamNum).VRText), "", OutputParamGroup(ParamNum).VRText)

            With OutputParamGroup(ParamNum)
                If .UsesUnits Then
                    ShowUnits = True
                    If CurrentImgIndex = 1 And VisualOutput.VRParamFilter(1) = 0 And UnitsGroup IsNot Nothing Then
                        VarUnits = UnitsGroup(CurrentImgIndex, I)
                    Else
                        VarUnits = GetOutputUnitsForType(ObjType, ParamNum)
                    End If
                    If Not UnitsExist(VarUnits) Then VarUnits = COMPDATA.ParameterData.PreferredUnits(.UnitType)
                Else
                    ShowUnits = False
                    VarUnits = "None"
                End If
            End With

            If OutputParamGroup(ParamNum).TextOnlyOutput Then
                InputVar = New String(MaxPipeIndex) {}
                SolveMod.GetPipeInputVars(InputVar, ParamNum, 0, 0, TimeStep)
                For P = 1 To MaxPipeIndex
                    VRParameters(ParamNum).Add(P, Prefix & InputVar(P))
                Next P
                Continue For
            End If

            Val = New Double(MaxPipeIndex) {}
            If GroupEnum = VisualOptionsForm.OutputParamGroupEnum.paramGroupPipeSizing Then
                SolveMod.GetPipeOptOutputVars(MaxPipeIndex, RowPipeIndex, Val, ParamNum, VarUnits, 0, True, False)
            ElseIf Not COMPDATA.OutputData.IsThereOutput Then
                VarUnits = GetPipeInUnits(0, ParamNum)
                SolveMod.GetPipeOutputVars(Val, ParamNum, VarUnits, 0, True, True, TimeStep, False, 5)
            Else
                SolveMod.GetPipeOutputVars(Val, ParamNum, VarUnits, 0, False, True, TimeStep, False, 5)
            End If

            For P = 1 To MaxPipeIndex
                If ShowUnits And Val(P) > GetSpecialOutputFlags(0, True) And VisualOutput.ShowUnits Then
                    VRParameters(ParamNum).Add(P, Prefix & FormattedNumber(Val(P), Val(P), Val(P), VisualOutput.Digits))
                ElseIf ShowUnits And Val(P) > GetSpecialOutputFlags(0, True) Then
                    VRParameters(ParamNum).Add(P, Prefix & FormattedNumber(Val(P), Val(P), Val(P), VisualOutput.Digits) & " " & VarUnits)
                ElseIf Not ShowUnits And Val(P) > GetSpecialOutputFlags(0, True) Then
                    VRParameters(ParamNum).Add(P, Prefix & FormattedNumber(Val(P), Val(P), Val(P), VisualOutput.Digits))
                Else
                    VRParameters(ParamNum).Add(P, Prefix & ToLowerAFT(GetSpecialOutputTextNA()))
                End If
            Next P
        Next I

        Return VRParameters
    End Function

    ''' <summary>
    ''' Returns constraint set index -&gt; (object index -&gt; display text) for the design
    ''' requirement sets of one kind (pipes, common junctions, pumps or control valves) chosen for
    ''' the current image: every object that uses a chosen set shows the set's name.
    ''' </summary>
    Private Function GetAllSelectedVRDesignRequirementValues(ByVal DRType As VisualOptionsForm.DesignRequirementTypeEnum) As Dictionary(Of Integer, Dictionary(Of Integer, String))
        If EXE_Mode Then On Error Resume Next
        Dim Result As New Dictionary(Of Integer, Dictionary(Of Integer, String))
        Dim Manager As CConstraintManager = Nothing
        Dim NumSel As Integer
        Dim SetList(,) As Integer = Nothing
        Dim CurrentImgIndex As Integer
        Dim I As Integer, Index As Integer
        Dim SetIndex As Integer
        Dim SetName As String
        Dim Uses As Boolean

        CurrentImgIndex = VisualOutput.CurrentVRImage
        If CurrentImgIndex < 0 Then Return Result

        Select Case DRType
            Case VisualOptionsForm.DesignRequirementTypeEnum.DesReqsPipes
                Manager = PipeConstraints
                NumSel = VisualOutput.NumPipeDesignRequirements(CurrentImgIndex)
                SetList = VisualOutput.PipeDesignRequirements
            Case VisualOptionsForm.DesignRequirementTypeEnum.DesReqsJcts
                Manager = JctConstraints
                NumSel = VisualOutput.NumJctDesignRequirements(CurrentImgIndex)
                SetList = VisualOutput.JctDesignRequirements
            Case VisualOptionsForm.DesignRequirementTypeEnum.DesReqsPmps
                Manager = PumpConstraints
                NumSel = VisualOutput.NumPumpDesignRequirements(CurrentImgIndex)
                SetList = VisualOutput.PumpDesignRequirements
            Case VisualOptionsForm.DesignRequirementTypeEnum.DesReqsValves
                Manager = CVConstraints
                NumSel = VisualOutput.NumValveDesignRequirements(CurrentImgIndex)
                SetList = VisualOutput.ValveDesignRequirements
        End Select
        If Manager Is Nothing Or SetList Is Nothing Then Return Result

        For I = 1 To NumSel
            SetIndex = SetList(CurrentImgIndex, I)
            If SetIndex < 1 Or SetIndex > Manager.NumConstraintSets Then Continue For
            If Result.ContainsKey(SetIndex) Then Continue For
            SetName = Manager.ConstraintSet(SetIndex).SetName
            Result.Add(SetIndex, New Dictionary(Of Integer, String))

            If DRType = VisualOptionsForm.DesignRequirementTypeEnum.DesReqsPipes Then
                For Index = 1 To MaxPipeIndex
                    If PipeObj(Index).FindConstraint(SetName, 0) Then Result(SetIndex).Add(Index, SetName)
                Next Index
            Else
                For Index = 1 To MaxJctIndex
                    Uses = False
                    Select Case DRType
                        Case VisualOptionsForm.DesignRequirementTypeEnum.DesReqsJcts
                            If JctObj(Index).JctUsesGeneralConstraints Then Uses = JctObj(Index).SpecificJunctionType.FindConstraint(SetName)
                        Case VisualOptionsForm.DesignRequirementTypeEnum.DesReqsPmps
                            If JctObj(Index).JctType = JunctionTypeEnum.PUMP Then Uses = JctObj(Index).SpecificJunctionType.FindConstraint(SetName)
                        Case VisualOptionsForm.DesignRequirementTypeEnum.DesReqsValves
                            If JctObj(Index).JctType = JunctionTypeEnum.CONTROL_VALVE Then Uses = JctObj(Index).SpecificJunctionType.FindConstraint(SetName)
                    End Select
                    If Uses Then Result(SetIndex).Add(Index, SetName)
                Next Index
            End If
        Next I

        Return Result
    End Function

    ''' <summary>
    ''' Clears the choices of a set of visual report settings before they are read anew: no image
    ''' is chosen (CurrentVRImage -1, the report window's start value, so the options window picks
    ''' Output when there is output), no parameters or design requirements are chosen for any
    ''' image, there are no colour maps and no parameter filter, and no pipe is left out of the
    ''' animation. The display options are left as they are; the reader sets them.
    ''' </summary>
    Friend Sub ResetVRSettings(ByRef VRData As VisualPrefInfo)
        Dim i As Integer

        VRData.Initialize()
        VRData.CurrentVRImage = -1
        For i = 0 To VisualPrefInfo.NumVRImages
            VRData.NumPipeParams(i) = 0
            VRData.NumPipeSlurryParams(i) = 0
            VRData.NumPipeSizingParams(i) = 0
            VRData.NumJctParams(i) = 0
            VRData.NumPumpParams(i) = 0
            VRData.NumHEXParams(i) = 0
            VRData.NumValveParams(i) = 0
            VRData.NumReservoirParams(i) = 0
            VRData.NumForceParams(i) = 0
            VRData.NumPipeDesignRequirements(i) = 0
            VRData.NumJctDesignRequirements(i) = 0
            VRData.NumPumpDesignRequirements(i) = 0
            VRData.NumValveDesignRequirements(i) = 0
            VRData.VRColorMaps(i) = 0
            VRData.VRColorMapParam(i) = 0
            VRData.VRColorMapAbs(i) = 0
            VRData.VRColorMapUnits(i) = "None"
            VRData.VRParamFilter(i) = 0
            VRData.VRCtrlOpened(i) = False
        Next i
        VRData.AnimatePipeTagsDisabled.Clear()
    End Sub

    ''' <summary>
    ''' A horizontal position in pixels of a surface OriginalPixels wide, in the surface's own
    ''' scale running from ScaleLeft over ScaleWidth units.
    ''' </summary>
    Friend Function ConvertFromPixelsUserX(ByVal X As Single, ByVal ScaleLeft As Single, ByVal ScaleWidth As Single, ByVal OriginalPixels As Single) As Single
        If OriginalPixels = 0 Then Return ScaleLeft
        Return ScaleLeft + X * ScaleWidth / OriginalPixels
    End Function

    ''' <summary>
    ''' A vertical position in pixels of a surface OriginalPixels high, in the surface's own scale
    ''' running from ScaleTop over ScaleHeight units.
    ''' </summary>
    Friend Function ConvertFromPixelsUserY(ByVal Y As Single, ByVal ScaleTop As Single, ByVal ScaleHeight As Single, ByVal OriginalPixels As Single) As Single
        If OriginalPixels = 0 Then Return ScaleTop
        Return ScaleTop + Y * ScaleHeight / OriginalPixels
    End Function

#End Region

End Module
