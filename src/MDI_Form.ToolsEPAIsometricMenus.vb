' Holds the main form's menu and toolbar handlers, plus a bitmap helper that letterboxes an image
' into a fixed size. The rotate handlers share one order of steps: abort any open diagram
' transaction, rebuild the comparer's representation, rotate, record an undo set, then mark the
' model unsaved without erasing output. The analysis handlers keep the toolbar check buttons in
' step with the global AnalysisType, gscAccess and pfaAccess settings. EPANET and pipe-layout
' transfers run only in the base scenario, and EPANET import also needs an empty model. The rest
' open dialogs, switch the pipe draw mode and cache the status bar text to avoid repaints.
Option Compare Text
Option Strict Off
Option Explicit On

Imports DevExpress.XtraBars
Imports System.Drawing
Imports System.Windows.Forms
Imports DevExpress.XtraEditors
Imports System
Imports System.Drawing.Imaging
Imports Northwoods.Go
Imports Northwoods.Go.Layout.Trees
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic

Partial Friend Class MDI_Form
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Copies the image into a new Bitmap so the Bitmap overload can do the work, and disposes that
    ''' copy in Finally even if resizing throws. Because bmOriginal is typed Object, the call below
    ''' is late bound and resolved at runtime against the Bitmap it holds.
    ''' </summary>
    Public Function ResizeImage(ByVal SourceImage As Drawing.Image, ByVal TargetWidth As Integer, ByVal TargetHeight As Integer) As Drawing.Bitmap

        Dim bmOriginal As Object = New Bitmap(SourceImage)

        Try
            Return ResizeImage(bmOriginal, TargetWidth, TargetHeight)
        Finally
            bmOriginal.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' Returns a new 32bpp ARGB bitmap of exactly the target size. The source is scaled to fit
    ''' while keeping its aspect ratio and is centred, and margins it does not cover stay
    ''' transparent. The caller owns and must dispose the result, and a zero or negative target size
    ''' makes the Bitmap constructor throw.
    ''' </summary>
    Public Function ResizeImage(ByVal bmSource As Bitmap, ByVal TargetWidth As Integer, ByVal TargetHeight As Integer) As Bitmap

        Dim bm As New Bitmap(TargetWidth, TargetHeight, Imaging.PixelFormat.Format32bppArgb)

        ' VB "/" is floating division, so an 800x600 source gives 1.333, not 1.
        Dim sourceAspectRaio As Object = bmSource.Width / bmSource.Height

        Dim targetAspectRatio As Object = bm.Width / bm.Height

        Dim xoffset As Object = 0

        Dim yoffset As Object = 0

        Dim width As Object = bm.Width

        Dim height As Object = bm.Height


        ' Equal ratios keep the defaults: the image fills the whole target at offset 0,0.
        If targetAspectRatio = sourceAspectRaio Then

            'same ratio



        ElseIf targetAspectRatio > sourceAspectRaio Then

            'source is taller, so scale to height, then fit in width

            width = Convert.ToInt32(Math.Floor(sourceAspectRaio * height))

            ' Example: a 400x800 source (ratio 0.5) into 200x100 (ratio 2) gives width
            ' floor(0.5*100)=50 and xoffset floor((200-50)/2)=75, leaving 75-pixel bands on each
            ' side.
            xoffset = Convert.ToInt32(Math.Floor((bm.Width - width) / 2))

        Else

            'source is wider or square so scale to width then fit in height

            height = Convert.ToInt32(Math.Floor((1 / sourceAspectRaio) * width))

            ' Example: an 800x400 source (ratio 2) into 100x100 (ratio 1) gives height
            ' floor(0.5*100)=50 and yoffset floor((100-50)/2)=25, leaving bands above and below.
            yoffset = Convert.ToInt32(Math.Floor((bm.Height - height) / 2))

        End If

        Using g As Object = System.Drawing.Graphics.FromImage(bm)

            With g

                .CompositingQuality = Drawing2D.CompositingQuality.HighQuality

                .InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic

                .PixelOffsetMode = Drawing2D.PixelOffsetMode.HighQuality

                .SmoothingMode = Drawing2D.SmoothingMode.AntiAlias

                ' SourceOver blends the source's alpha onto the transparent new bitmap, so
                ' transparent source pixels stay transparent.
                .CompositingMode = Drawing2D.CompositingMode.SourceOver

                .DrawImage(bmSource, xoffset, yoffset, width, height)

            End With

        End Using

        Return bm

    End Function

    '++ IV-T2
    Friend Sub MNU_EditGroupFluid()

    End Sub

    ''' <summary>
    ''' Rotates the selection clockwise. AbortTransaction drops any pending diagram transaction
    ''' first, and BuildDiagramRepresentation runs before the rotation, so it sees the layout as it
    ''' was. SuppressClearOutput is set first and ModelSavedFlag last, so the model is marked
    ''' changed while existing output is kept.
    ''' </summary>
    Friend Sub MNU_ArrangeRotateObjectsRight()

        SuppressClearOutput = True

        FORMWorkspace.DiagramWS.AbortTransaction()

        WorkspaceComparer.BuildDiagramRepresentation(False)

        FORMWorkspace.DiagramWS.AFTRotateSelection(True)

        ' Records the rotation as one undoable action set of the rotate-right type.
        SelectedObjs.SelectionMoved(UndoRedoMgr.ActionSetTypeEnum.actionSetRotateSelRight, True)

        SelectionMoved(FORMWorkspace.DiagramWS)

        CheckForClearOutput(UndoRedoMgr.actionListArchetypeEnum.listArchetypeWorkspace, 1, UndoRedoMgr.actionListEnum.actionListUndo)

        FORMWorkspace.UndoFlag = editEnum.EditNone
        ModelSavedFlag = ModelSaveFlagEnum.modelNotSavedDoNotEraseOutput

    End Sub

    ''' <summary>
    ''' Mirrors the rotate-right handler; it differs only in passing False to AFTRotateSelection and
    ''' in recording the rotate-left action set type.
    ''' </summary>
    Friend Sub MNU_ArrangeRotateObjectsLeft()

        SuppressClearOutput = True

        FORMWorkspace.DiagramWS.AbortTransaction()

        WorkspaceComparer.BuildDiagramRepresentation(False)

        FORMWorkspace.DiagramWS.AFTRotateSelection(False)

        SelectedObjs.SelectionMoved(UndoRedoMgr.ActionSetTypeEnum.actionSetRotateSelLeft, True)

        SelectionMoved(FORMWorkspace.DiagramWS)

        CheckForClearOutput(UndoRedoMgr.actionListArchetypeEnum.listArchetypeWorkspace, 1, UndoRedoMgr.actionListEnum.actionListUndo)

        FORMWorkspace.UndoFlag = editEnum.EditNone
        ModelSavedFlag = ModelSaveFlagEnum.modelNotSavedDoNotEraseOutput

    End Sub

    Friend Sub MNU_DatabaseEnergyCreate()
        Dim costForm As New EnergyCostForm
        costForm.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' SetupForm runs before the dialog is shown; if it leaves the form's DialogResult at Cancel,
    ''' the handler returns without showing it.
    ''' </summary>
    Friend Sub MNU_ViewCostAppManager()
        Dim frmSelectComponentToCost As New CostApplyMgrForm
        Dim dlgResult As DialogResult

        frmSelectComponentToCost.SetupForm(objtypesEnum.objtypeBoth, -1)
        If frmSelectComponentToCost.DialogResult = DialogResult.Cancel Then
            Exit Sub
        End If

        dlgResult = frmSelectComponentToCost.ShowDialog(Me)
        frmSelectComponentToCost.Dispose()
    End Sub

    Friend Sub MNU_DatabaseFittingsAndLosses()
        Dim form As New AddLossEditForm
        form.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' Runs only when XTSEnabled. If neither the Transient nor the Steady button is checked, it
    ''' logs and checks the button that matches AnalysisType. Both transient types map to the
    ''' Transient button. Any other type is reset to steady without checking a button.
    ''' </summary>
    Friend Sub MNU_AnalysisTime()

        If XTSEnabled = False Then GoTo CleanUp

        If Not FORMMenus.tb_Analysis_Transient.Checked And Not FORMMenus.tb_Analysis_Steady.Checked Then
            WriteLog()
            If AnalysisType = analysisTypeEnum.analysisTypeSteady Then
                FORMMenus.tb_Analysis_Steady.Checked = True
            ElseIf AnalysisType = analysisTypeEnum.analysisTypeTransientWH Or AnalysisType = analysisTypeEnum.analysisTypeTransientXTS Then
                FORMMenus.tb_Analysis_Transient.Checked = True
            Else
                AnalysisType = analysisTypeEnum.analysisTypeSteady
            End If
        End If

CleanUp:

    End Sub

    ''' <summary>
    ''' WriteLog fires only when both GSC buttons are unchecked, but the sync below runs every time
    ''' GSC is enabled. Ignore access checks Ignore, and a steady analysis checks Use. In any other
    ''' case gscAccess is forced to Ignore and no button is changed.
    ''' </summary>
    Friend Sub MNU_AnalysisGSC()
        If GSCEnabled Then
            If FORMMenus.tb_Analysis_GSC_Ignore.Checked = False And FORMMenus.tb_Analysis_GSC_USE.Checked = False Then WriteLog()
            If gscAccess = gscAccessEnum.gscAccessIgnore Then
                FORMMenus.tb_Analysis_GSC_Ignore.Checked = True
            ElseIf AnalysisType = analysisTypeEnum.analysisTypeSteady Then
                FORMMenus.tb_Analysis_GSC_USE.Checked = True
            Else
                gscAccess = gscAccessEnum.gscAccessIgnore
            End If
        End If

    End Sub

    ''' <summary>
    ''' Follows the same pattern as the GSC handler, applied to the PFA buttons and pfaAccess.
    ''' </summary>
    Friend Sub MNU_AnalysisPFA()
        If PFAEnabled Then
            If FORMMenus.tb_Analysis_PFA_Ignore.Checked = False And FORMMenus.tb_Analysis_PFA_Use.Checked = False Then WriteLog()
            If pfaAccess = pfaAccessEnum.pfaAccessIgnore Then
                FORMMenus.tb_Analysis_PFA_Ignore.Checked = True
            ElseIf AnalysisType = analysisTypeEnum.analysisTypeSteady Then
                FORMMenus.tb_Analysis_PFA_Use.Checked = True
            Else
                pfaAccess = pfaAccessEnum.pfaAccessIgnore
            End If
        End If
    End Sub

    Friend Sub MNU_ViewCostSummary()

        Dim frmSum As OptSummaryForm

        ' When cost calculation is off, the jump skips creating and showing the summary form.
        If FORMMDI.costcalcMode = costcalcmodeEnum.costcalcDoNotCalc Then GoTo CleanUp

        frmSum = New OptSummaryForm

        Dim dlgResult As DialogResult = frmSum.ShowDialog

CleanUp:

    End Sub

    Friend Sub MNU_OptionsModules(location As Point)

        Dim frm As New ModuleSelectForm
        frm.ShowFromMenu(location)

    End Sub
    Friend Sub MNU_OptionsModules()

        ' The parameterless overload shows the module form at the screen origin.
        MNU_OptionsModules(New Point(0, 0))

    End Sub
    Friend Sub MNU_Tools_DesignAlerts()

        Dim dormFrm As New DesignAlertMgrFrm
        dormFrm.ShowDialog()
        dormFrm.Dispose()

    End Sub


    Friend Sub MNU_tools_MultiConditionEvents()

        Dim form As New EventManagerForm
        form.ShowDialog()

    End Sub

    Friend Sub MNU_Tools_NFPAOptions()


    End Sub

    ': J-4773
    Private Sub MNU_File_ImportEPA()
        ' Import is allowed only into an empty model in the base scenario. The object arrays are
        ' read from index 1, so a model counts as empty when an array is Nothing, has length 1 or
        ' less, or has Nothing in slot 1. Only slot 1 is checked.
        Dim JctOK As Boolean = False
        Dim PipeOK As Boolean = False
        Dim ScenOK As Boolean = True

        If PipeObj IsNot Nothing AndAlso PipeObj.Length > 1 Then
            If PipeObj(1) Is Nothing Then PipeOK = True
        Else
            PipeOK = True
        End If
        If JctObj Is Nothing Then
            JctOK = True
        Else
            If JctObj.Length <= 1 OrElse JctObj(1) Is Nothing Then JctOK = True
        End If

        ' Any scenario number above 1 blocks the import.
        If ScenarioMgr.CurrentNumber > 1 Then ScenOK = False

        If (JctOK And PipeOK And ScenOK) Then
            Dim importEPA As New TransferEPA
            importEPA.StartPosition = FormStartPosition.CenterScreen
            importEPA.Initialize("Import")
            importEPA.ShowDialog(Me)
        Else
            ShowMessage("Import will only work in the base scenario and the model must have no existing pipes or junctions.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
        End If

    End Sub

    Private Sub MNU_File_ExportEPA()

        Dim EPANET As TransferEPA

        ' Export needs both arrays to exist and to have a length above 1. Example: arrays of
        ' length 1 hold only the unused slot 0, so the message is shown.
        If (Not JctObj Is Nothing And Not PipeObj Is Nothing) Then
            If JctObj.Length > 1 And PipeObj.Length > 1 Then
                EPANET = New TransferEPA
                EPANET.StartPosition = FormStartPosition.CenterScreen
                EPANET.Initialize("Export")
                EPANET.ShowDialog(Me)

            Else
                ShowMessage("You need Pipes and Junctions to export to EPANET.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            End If
        Else
            ShowMessage("You need Pipes and Junctions to export to EPANET.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
        End If

    End Sub

    ''' <summary>
    ''' Demo types 1 and 3 block the transfer; otherwise it needs the base scenario. The form is
    ''' shown modeless, so this returns at once while the form stays open.
    ''' </summary>
    Private Sub MNU_File_TransferPipeLayout(TransferPipeLayoutFormUsage As TransferPipeLayout.FormUsageEnum)

        Dim ScenOK As Boolean

        If DemoType = 1 Or DemoType = 3 Then
            ShowMessage(AFTAppName & " only allows exporting in Demo Option 2.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
        Else
            ScenOK = True
            If ScenarioMgr.CurrentNumber > 1 Then ScenOK = False

            If ScenOK = True Then
                Dim TransPipeLayout As New TransferPipeLayout

                TransPipeLayout.StartPosition = FormStartPosition.CenterScreen
                TransPipeLayout.FormUsage = TransferPipeLayoutFormUsage
                TransPipeLayout.Show(Me)
            Else
                ShowMessage("Import will only work in the base scenario.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            End If
        End If

    End Sub

    'J-4998; moved call to the NFPA form
    Private Sub MNU_File_PrintNFPA()


    End Sub

    Friend Sub MNU_Analysis_ExtendedOpt()


    End Sub

    ''' <summary>
    ''' Returns False for every CheckType.
    ''' </summary>
    Private Function KbaseCheck(ByRef CheckType As String) As Boolean

        Dim bolCheckOK As Boolean

        bolCheckOK = False

        KbaseCheck = bolCheckOK

    End Function

    Friend Sub MNU_HelpQuickStartGuide(ByRef UnitType As unitsystemEnum)
        ' Errors are swallowed only in EXE mode; otherwise they propagate to the caller. If
        ' UnitType matches neither case, ffn stays Nothing when passed to BuildFilePath.
        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim ffn As String

        Select Case UnitType
            Case unitsystemEnum.unitsystemEnglish
                ffn = AppNameVer & " Quick Start.pdf"
            Case unitsystemEnum.unitsystemSI
                ffn = AppNameVer & " Quick Start Metric.pdf"
        End Select

        Dim QSGpath As String = BuildFilePath(ffn, 1, 0)
        Dim errCode As Integer = 0
        Dim launched As Boolean = LaunchApp(QSGpath, errCode, True, "")
    End Sub

    Friend Sub MNU_HelpModuleGuide(ByRef UnitType As unitsystemEnum)
        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim ffn As String

        ' The modules guide opens only when DemoType is 0; every other demo type does nothing.
        If DemoType = 0 Then
            Select Case UnitType
                Case unitsystemEnum.unitsystemEnglish
                    ffn = AppNameVer & " Modules Guide.pdf"
                Case unitsystemEnum.unitsystemSI
                    ffn = AppNameVer & " Modules Guide Metric.pdf"
            End Select
            Dim MGpath As String = BuildFilePath(ffn, 1, 0)
            Dim errCode As Integer = 0
            Dim launched As Boolean = LaunchApp(MGpath, errCode, True, "")
        End If

    End Sub

    Friend Sub MNU_FileImportSmartPlant()

    End Sub

    Friend Sub MNU_FileExportSmartPlant()

    End Sub

    ''' <summary>
    ''' Toggles isometric drawing. BeginUpdate and EndUpdate bracket the work, and a non-modal wait
    ''' form stays up meanwhile. Exceptions are caught and ignored, so EndUpdate is still reached
    ''' after a failure and the wait form is closed in Finally.
    ''' </summary>
    Friend Sub MNU_ArrangeIsometric()

        Dim LWorkspacePref As WorkspaceInfo

        FORMWorkspace.DiagramWS.BeginUpdate()

        Dim tempCancelform As New CancelForm()
        tempCancelform.ShowGenericMessage(AFTAppName, "Transforming Workspace. Please wait.", False)
        tempCancelform.Show()

        Try
            ' Lets the wait form paint before the long transformation starts.
            System.Windows.Forms.Application.DoEvents()

            If WorkspacePref.PipeDrawMode = PipeDrawModeEnum.Isometric Then
                WorkspacePref.PipeDrawMode = PipeDrawModeEnum.Line

                'make sure to turn off snap to grid but don't turn off the ortho option and change labels
                WORKMOD.SnapAllPipeAndJunctionsTo2DFromISO(True, False)

            Else
                'first snap to grid
                FORMMenus.tb_Arrange_SnaptoGrid.Checked = True

                ' Selects everything before snapping; that selection is cleared again after the
                ' branch.
                MNU_EditSelectAll()

                '++ TFS 4193 : relocate labels moved due to snap to grid
                If JctObj IsNot Nothing Then
                    Dim J As Integer
                    ' Index 0 is unused, and Nothing entries are skipped. Only labels the user
                    ' moved are reset, so the snap does not leave them misplaced.
                    For J = 1 To JctObj.Length - 1
                        If JctObj(J) IsNot Nothing Then
                            If JctObj(J).WSLabelDefaultLocation = False Then
                                JctObj(J).WSLabelDefaultLocation = True
                                JctObj(J).UpdateJctLabel(True)
                            End If
                        End If
                    Next
                End If

                If PipeObj IsNot Nothing Then
                    Dim Pipe As Integer
                    For Pipe = 1 To PipeObj.Length - 1
                        If PipeObj(Pipe) IsNot Nothing Then
                            If PipeObj(Pipe).WSLabelDefaultLocation = False Then
                                PipeObj(Pipe).WSLabelDefaultLocation = True
                                PipeObj(Pipe).UpdateLabel(True)
                            End If
                        End If
                    Next
                End If
                '-- TFS 4193

                'go ahead and snap everything
                SnapAllPipeAndJunctions(True, False)

                'This the line routine will allow the pipes to bend
                SnapAllPipeAndJunctionsToISOFrom2D(True, False)

                'change the drawmode
                WorkspacePref.PipeDrawMode = PipeDrawModeEnum.Isometric
                SetSnapToState(-1)
                SetIsometricState(True, True)
            End If

            ' Clears both the diagram's selection and the SelectedObjs list so the two stay
            ' consistent.
            FORMWorkspace.DiagramWS.Selection.Clear()
            SelectedObjs.ClearAllSelections()

            WORKMOD.UpdateViewSettings(WorkspacePref, FORMWorkspace.DiagramWS, LWorkspacePref, True)

        Catch ex As Exception
        Finally
            tempCancelform.Close()
        End Try

        FORMWorkspace.DiagramWS.EndUpdate()
    End Sub

    Friend Sub MNU_ArrangeOrthogonal()

        ' Switches between Orthogonal and Line; from any other mode, including Isometric, it goes
        ' to Orthogonal. UpdateViewSettings then runs in both cases.
        If WorkspacePref.PipeDrawMode = PipeDrawModeEnum.Orthogonal Then
            WorkspacePref.PipeDrawMode = PipeDrawModeEnum.Line

            SetOrthogonalState(False, True)
        Else
            WorkspacePref.PipeDrawMode = PipeDrawModeEnum.Orthogonal

            SetOrthogonalState(True, True)
        End If

        ' TFS #3562: J-5691
        Dim LWorkspacePref As WorkspaceInfo
        UpdateViewSettings(WorkspacePref, FORMWorkspace.DiagramWS, LWorkspacePref, True)

    End Sub


    Friend Sub MNU_ArrangeOrthogonalizeSelected()

        Dim myobj As GoObject

        ' Only AFTDiagramPipe items are made orthogonal; other selected objects are ignored.
        For Each myobj In FORMWorkspace.DiagramWS.Selection
            If TypeOf myobj Is AFTDiagramPipe Then
                CType(myobj, AFTDiagramPipe).MakeOrthogonal()
            End If
        Next

        ' Closes any undo action set still open so the changes become one undoable step.
        If UndoRedoManager.LiveActionSetExists Then UndoRedoManager.FinalizeUndoSet(False)

    End Sub

    ''' <summary>
    ''' Flips only the interior vertices of orthogonal selected pipes. Example: a 4-vertex pipe
    ''' flips vertices 2 and 3, while a 2-vertex pipe flips none. Non-orthogonal pipes are skipped,
    ''' and one warning covers all of them.
    ''' </summary>
    Friend Sub MNU_ArrangeFlipVertex()

        Dim I As Integer
        Dim Vertex As Integer
        Dim PipeIndex As Integer

        Dim bolSomeFlipped As Boolean = False

        If SelectedObjs.NumSelectedPipes > 0 Then
            Dim bolSomeNonOrthPipes As Boolean = False
            For I = 1 To SelectedObjs.NumSelectedPipes()
                PipeIndex = SelectedObjs.GetSelectedPipe(I)
                With PipeObj(PipeIndex)
                    If .IsPipeOrthogonal Then
                        For Vertex = 2 To .NumVerticies - 1                          'We cannot flip the end verticies
                            .FlipVertex(Vertex)                                               'Flip the pipe vertex
                            bolSomeFlipped = True
                        Next Vertex
                        .UpdateLabel(True)
                    Else
                        bolSomeNonOrthPipes = True
                    End If
                End With
            Next I

            ' Records the flip action set even when no vertex was flipped; the warning comes after
            ' recording.
            SelectedObjs.SelectionMoved(UndoRedoMgr.ActionSetTypeEnum.actionSetFlipVertex, True)

            If bolSomeNonOrthPipes Then
                ShowMessage("One or more pipes cannot flip vertices. Pipes must be orthogonal to the workspace grid.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
            End If
        End If



    End Sub

    Friend Sub MNU_ArrangeShowGrid()
        '++ IV-T2
        Dim state As Boolean = Not WorkspacePref.ShowGrid

        SetShowGrid(state, True)

    End Sub

    Friend Sub MNU_EditJoinSelectedPipes()
        JoinSelectedPipesAndJcts()
    End Sub

    Public Sub MNU_CreateNewGraph()
    End Sub


    ''' <summary>
    ''' Wraps _DockLayer, which the Load handler fills, adds and brings to front.
    ''' </summary>
    Friend Property DockLayer As MDIFormDockLayer
        Get
            DockLayer = _DockLayer
        End Get
        Set(ByVal value As MDIFormDockLayer)
            _DockLayer = value
        End Set
    End Property

    ''' <summary>
    ''' Sets fonts and docks the layout container, then points the help providers at files named
    ''' from AppName. Example: AppName "X" gives "X.chm", ".\Examples\XExamples.chm" and
    ''' ".\Examples\XExamples_Metric.chm".
    ''' </summary>
    Private Sub MDI_Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim helpFile As String
        Dim ExamplesHelpUS As String
        Dim ExamplesHelpSI As String

        CommonControls.SetFonts(Me)

        'ensure that the layout container will fill the MDI parent-form
        DockLayer.Dock = DockStyle.Fill
        'add the container to the Form's Controls collection
        Me.Controls.Add(DockLayer)
        'guarantee that the container will be docked properly
        'and the WorkspaceForm control won't overlap it
        DockLayer.BringToFront()

        helpFile = AppName
        helpFile = helpFile & ".chm"
        FORMMDI.Application_Help.HelpNamespace = helpFile

        ExamplesHelpUS = AppName
        ExamplesHelpUS = ".\Examples\" & ExamplesHelpUS & "Examples.chm"
        FORMMDI.Examples_Help_US.HelpNamespace = ExamplesHelpUS

        ExamplesHelpSI = AppName
        ExamplesHelpSI = ".\Examples\" & ExamplesHelpSI & "Examples_Metric.chm"
        FORMMDI.Examples_Help_SI.HelpNamespace = ExamplesHelpSI

        tb_View_ColorDRs.Image = My.Resources.Sizing_16x16_DesignReq

        SetStyles()

    End Sub

    Private Sub tb_SHOWOP_SelectedIndexChanged(sender As System.Object, e As System.EventArgs)
        OUTPUT.ArrangeFormOutput()
    End Sub

    Private Sub tb_SHOWMD_SelectedIndexChanged(sender As System.Object, e As System.EventArgs)
        ArrangeFormInput()
    End Sub

    ' TFS # 2388
    ' Need to avoid display and unnecessary painting.
    ' We can avoid undue displays by keeping a copy of the last status bar message
    Friend Function GetCurrentStatusBarText() As String
        ' Returns "" until displayStatus has cached a status bar item.
        If CurrentStatusBarText Is Nothing Then
            GetCurrentStatusBarText = ""

        Else
            GetCurrentStatusBarText = CurrentStatusBarText.Caption

        End If
    End Function


    ''' <summary>
    ''' Caches the workspace status item on the first call, then changes and refreshes it only when
    ''' the text differs. In batch mode it also writes both the workspace and output status bars
    ''' every time. Any exception is ignored.
    ''' </summary>
    Friend Sub displayStatus(ByVal s As String)
        Try
            If CurrentStatusBarText Is Nothing Then
                CurrentStatusBarText = FORMWorkspace.SBR_Text
            End If

            If CurrentStatusBarText.Caption = s Then
            Else
                CurrentStatusBarText.Caption = s
                CurrentStatusBarText.Refresh()
            End If

            If BatchMode Then
                FORMWorkspace.SBR_Text.Caption = s
                FORMOutput.SBR_Text.Caption = s
            End If

        Catch ex As Exception

        End Try
    End Sub

End Class
