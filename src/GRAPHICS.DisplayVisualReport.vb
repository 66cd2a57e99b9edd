Option Compare Text

Imports System.Drawing.Drawing2D
Imports Northwoods.Go

Partial Module GRAPHICS

    '*************************************************************
    '*************************************************************
    '***               VISUAL REPORT SUBROUTINES
    '*************************************************************
    '*************************************************************

    'If TimeStep=-1 when calling and -1 is returned, the
    'Main Form will set it to its current step. This is done in DisplayVisualReport()
    'Relevant Error Message Numbers: 1180-1189
    '----------------------------------------------------------------------------
    '   PURPOSE: Prepares the information to be displayed in the Visual Report 
    '            tab. 
    '
    '      Note: Labels are separated into three Groups because text can
    '            only be dragged inside the boundaries of a group.
    '            The reason for this is that dragging text is not what happens.
    '            Instead, the "(X,Y)" of the location of the text is stored
    '            in the PipeObj() or JctObj() structure (except for a pipe's top
    '            Number and Name line). The text is then moved along with 
    '            the object (pipe, junction, or annotation). If the text is "moved" to 
    '            an area outside of its currently "assigned" region, the label will
    '            be moved to an object in its "assigned" region.
    '       Note 2: Pipe labels which are lost because their icon was moved to another group 
    '               will be transferred to a valid pipe icon if possible.
    '
    '       REQs: Called by frmVisual - TSB_VR_Recalculate_Click(EventSender, EventArgs)
    '             frmVisual - NC_VisualReport_CurrentChanged(EventSender, EventArgs)
    '             frmVisual - DIAG_VR_MouseDown(EventSender, Northwoods.Go.GoDiagramEventArgs)
    '             frmVisual - LoadAndDisplayReports()
    '             (All modules)
    '
    ' ASSUMPTIONS: 
    '      ALGO - 
    '     INPUT - 
    '    OUTPUT - 
    '
    '         DB - Do we need pDBModJcts ? We use avDBJctLabels (noneditable copy)
    '              What about Number, kind of Jct (Outflow, etc.)?
    '              added pipe data changed to object data, all pipes and junctions and object data types added- need runtime check chg 12/3/02
    '----------------------------------------------------------------------------
    ' MODIFICATIONS: 
    '   10/ 1/96 - re-created
    '       17 Sep 92  - Changed calculation info to handle steady-state & transient models
    '       05 Oct 92  - Changed to account for CALL to FORMmdi sub- reload II graph data
    '       06 Oct 92  - Removed data statement
    '       09 Dec 92  - Changed Label from Warning to a Description discussing problems.
    '       07 Dec 92  - Changed CINCLUDE file to include temperature
    '                    value.
    '       05 Jan 93  - Changed call to LoadAndDisplayReports() only if one
    '                    of the reports has been selected by user.
    '                    Called FORMPrint() sub if user clicks on print
    '                    button.
    '       12 Jan 93  - Added control for sub ShowPrintButton()
    '       13 Jan 93  - Added DisplayVisualReport() subroutine
    '       30 Jan 93  - Realized the Center Menu and moved button 1 up to
    '                    A2001.  Fixed the p8() array processing and 
    '                    j8() array object presence.
    '       01 Feb 93  - View Events and Display Notes Button
    '       02 Feb 93  - Removed mistaken comment entry.
    '       04 Feb 93  - Removed pipe array p8() -- using pipe Links now.
    '                    Included es grading on pump curves.
    '       19 Apr 93  - Handles old TR file format (needs JctPData.act)
    '       21 Apr 93  - Handles old DATstyle TR file format (no JctPData.act)
    '       29 Apr 93  - Added function calls for Pipe Report.
    '       07 May 93  - Disconnected functions calls to Pipe/Jct Reports.
    '       25 Aug 93  - Added probable error message numbers
    '       21 Apr 94  - Fixed calls to LoadAndDisplayReports
    '       06 Jun 94  - Fixed error problem in determining the current folder
    '       30 Jun 94  - Removed call to Fix_Remove_JT1
    '       26 Jan 95  - Housekeeping
    '       15 Sep 95  - Remove labels when printing FV images.
    '        5 May 97  - Added condition variable GSC support.
    '       28 July 98 - Code Review
    '       15 Jul 99  - Rewrote entire subroutine to accomodate new changes
    '                    to data storing (Variable vs. Steady  vs. Transient)
    '        4 Oct 99  - Added changes for a new version of Visual Report screen:
    '                     1) improved formatting and fit of text in Visual Report; 
    '                     2) distinguish between Variable Static vs. Total pressures; 
    '                     3) eliminate validation checking of Steady or Transient 
    '                        results on report output
    '       21 Oct 99  - added routine BuildClosedJctStringTR 
    '       26 Apr 00  - Now update graphic when Print button is clicked.
    '        5 Sep 00  - Added additional print option forms.
    '       22 Jan 01  - Timing changes detected while aftdyn :(
    '       27 Jul 01  - Added Add On Reports Routine
    '       14 Jan 02  - Fixed bug in calling CTransientOutput module.
    '       29 Jan 02  - Changed to call GRAPHICS + GRAPHICS - Routines from new CodeBase Assembly
    '       25 Mar 02  - Removed visual report add on code.
    '       29 Nov 02  - Changed constants to fix overwriting of data
    '      13 Aug 2003 - Moved many references from GlobalMod to new modules under CodeBase.
    '      31 Oct 2003 - moved thru tab for OK button
    '       6 Sep 2005 - Use LINE_BREAK vs. Cx(10)
    '      17-Jul-2006 - species was calling RESULTMOD.GetParameterListForGraphs which 
    '                    dident return the correct index for species- therefore I changed
    '                    this routine to return a -1: my assumption is that it will never
    '                    return a -1 for other necessary routines. (This method only applies
    '                    if force import is ever enabled.)
    '      5 April 2007 - Added special condition variable CV to VR; some code similar to the PNSH code
    '    July 19, 2007 - replace NamedCopy with Copy()
    '        April 2008 - added animation functionality.
    '        June 2008  - Drop Parameters
    '                     modified GetParameterIDsForVR
    '   June 29, 2011  - Added Tools>Preferences>Object Naming option to allow 
    '                    combinations of PNSH (Pipe/Junction Number, Name, or Scenario Header)
    '                    to be displayed on the output and diagram
    ' Apr 30, 2020 - Implemented Option Strict and ran CodeMaid on classes
    '-----------------------------------------------------------------------------

    ''' <summary>
    ''' TimeStep is ByRef, so the caller sees the step actually used. Steady analysis forces it to
    ''' -1. XTS replaces -1 with FORMVisual.CurrentStep. Waterhammer leaves it unchanged.
    ''' </summary>
    Friend Sub DisplayVisualReport(Optional ByRef SetupOutput As Boolean = True, Optional ByRef TimeStep As Integer = -1)
        '<EhHeader>
        If EXE_Mode Then On Error Resume Next
        '</EhHeader>

        Dim e As GoLayerCollectionObjectEnumerator
        Dim j As CPipe
        Dim ii As Integer
        Dim jndx As Integer
        Dim pndx As Integer
        Dim SelectedDiagramItems() As Northwoods.Go.GoObject
        Dim TmpColor As Color, VROverrideColor As Color
        Dim TmpLink As AFTDiagramPipe
        Dim TmpAnnotation As RENVEVIADiagramAnnotation
        Dim TmpAnnotationLine As AFTDiagramAnnotationLine
        Dim TmpHex As AFTDiagramHexLink, TmpSelection As GoObject
        Dim UseLinkAutoColormap As Boolean, ShowLinkedPipes As Boolean
        Dim TmpJunction As AFTDiagramJunction
        Dim TmpValue As Integer

        ' Of the four combinations of linked-pipe display and the link color toolbar button, only
        ' two call ShowLinkPipesInColor. Shown but not colored passes -1, and hidden but colored
        ' passes 0. The other two make no call.
        If IsAutomatedSizingUsedAny() Then 'Automated Sizing
            UseLinkAutoColormap = FORMMenus.tb_Optimization_ColorLinks.Pressed
            TmpValue = kBitValue00
            If GetBit(TmpValue, VisualOutput.VRShowLinkedPipes) = 0 Then
                ShowLinkedPipes = False
            Else
                ShowLinkedPipes = True
            End If
            If ShowLinkedPipes Then
                If UseLinkAutoColormap Then
                Else
                    TmpValue = -1
                    ShowLinkPipesInColor(TmpValue, False)
                End If
            Else
                If UseLinkAutoColormap Then
                    TmpValue = 0
                    ShowLinkPipesInColor(TmpValue, False)
                End If
            End If
        End If

        'Grab And Store Selected Items:  this should disregard the text.
        SelectedDiagramItems = FORMWorkspace.DiagramWS.Selection.CopyArray()
        FORMWorkspace.DiagramWS.Selection.Clear()
        ' The workspace selection is stored and cleared before the copy. It is restored from
        ' SelectedDiagramItems near the end, so the user's selection survives the rebuild.
        FORMWorkspace.UpdateSelectionCount(True, True)

        'Open transient output files if necessary
        Select Case FORMMDI.AnalysisType
            Case analysisTypeEnum.analysisTypeSteady
                ' The transient output file opened here stays open until parameter text has been
                ' placed on the diagram, and is closed after that.
                TransOutFile.OpenFile(True, -1, False)
                TimeStep = -1
            Case analysisTypeEnum.analysisTypeTransientXTS
                TransOutFile.OpenFile(False, -1, False)
                If TimeStep = -1 Then TimeStep = FORMVisual.CurrentStep
            Case analysisTypeEnum.analysisTypeTransientWH
                TransOutFile.OpenFile(False, -1, False)
        End Select
        'For animation show time slider
        If (XTSEnabled) And (FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS) And (VisualOutput.CurrentVRImage = 2) Then
            'not show for flowgram
            FORMVisual.PIC_TimeStep.Visible = True
            ' The time slider shows only when XTS is enabled, the analysis is XTS and image 2 is
            ' current.
            FORMVisual.SetupSlider(-1)
        Else
            FORMVisual.PIC_TimeStep.Visible = False
        End If

        'Count Pipes and Junctions
        jndx = 0
        ' jndx ends as the count of pipes with a nonzero ShowOnVR, and pndx as the count of such
        ' junctions.
        For ii = 1 To MaxPipeIndex Step 1
            If PipeObj(ii).ShowOnVR Then jndx = jndx + 1
        Next ii
        pndx = 0
        For ii = 1 To MaxJctIndex Step 1
            If JctObj(ii).ShowOnVR Then pndx = pndx + 1
        Next ii

        'Check for maximum objects
        If (jndx + pndx) > VisualOutput.MaxVRImages Then
            ' The limit check only warns and the report is still built. For example, 300 pipes
            ' plus 250 junctions against a limit of 500 shows the message. The cursor is set to
            ' default for the message box and put back to the wait cursor afterwards.
            Cursor.Current = System.Windows.Forms.Cursors.Default
            Dim sb As New System.Text.StringBuilder()
            sb.Append("Your model has more than ").Append(ToSTR(VisualOutput.MaxVRImages)).Append(" pipes and junctions. Memory limitations do not allow creating draggable text for this many objects.")
            sb.Append(" Therefore the first ").Append(ToSTR(VisualOutput.MaxVRImages)).AppendLine(" pipes then junctions will be draggable and the rest will be fixed.")
            ShowMessage(sb, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        End If


        'Must clear old diagram
        FORMVisual.DiagramVR.Document.Clear()
        ' Undo history is cleared together with the document, so undo cannot bring back objects
        ' from the previous report.
        FORMVisual.DiagramVR.Document.UndoManager.Clear()
        FORMVisual.DiagramVR.BackgroundImage = Nothing
        ' A setting of -1 turns the background picture on. The size is scaled from its current
        ' value, so a width of 400 with scaling 1.5 becomes 600.
        If VisualOutput.ShowBackgroundPicture = -1 Then
            FORMVisual.DiagramVR.BackgroundImage = FORMWorkspace.DiagramWS.BackgroundImage
            FORMVisual.DiagramVR.AFTBackgroundImage.Image = FORMWorkspace.DiagramWS.AFTBackgroundImage.Image
            FORMVisual.DiagramVR.AFTBackgroundImage.Width = FORMVisual.DiagramVR.AFTBackgroundImage.Width * WorkspacePref.BackgroundPictureScaling
            FORMVisual.DiagramVR.AFTBackgroundImage.Height = FORMVisual.DiagramVR.AFTBackgroundImage.Height * WorkspacePref.BackgroundPictureScaling
        Else
            FORMVisual.DiagramVR.AFTBackgroundImage.Image = Nothing
        End If
        FORMVisual.DiagramVR.AFTGridLineColor = FORMWorkspace.DiagramWS.AFTGridLineColor
        FORMVisual.DiagramVR.GridStyle = FORMWorkspace.DiagramWS.GridStyle
        FORMVisual.DiagramVR.GridCellSize = FORMWorkspace.DiagramWS.GridCellSize
        FORMVisual.DiagramVR.GridCellSizeHeight = FORMWorkspace.DiagramWS.GridCellSizeHeight
        FORMVisual.DiagramVR.GridCellSizeWidth = FORMWorkspace.DiagramWS.GridCellSizeWidth
        FORMVisual.DiagramVR.GridLineColor = FORMWorkspace.DiagramWS.GridLineColor
        FORMVisual.DiagramVR.GridLineDashPattern = FORMWorkspace.DiagramWS.GridLineDashPattern
        FORMVisual.DiagramVR.GridLineDashStyle = FORMWorkspace.DiagramWS.GridLineDashStyle
        FORMVisual.DiagramVR.GridLineWidth = FORMWorkspace.DiagramWS.GridLineWidth
        FORMVisual.DiagramVR.GridMajorLineColor = FORMWorkspace.DiagramWS.GridMajorLineColor
        FORMVisual.DiagramVR.GridMajorLineDashPattern = FORMWorkspace.DiagramWS.GridMajorLineDashPattern
        FORMVisual.DiagramVR.GridMajorLineDashStyle = FORMWorkspace.DiagramWS.GridMajorLineDashStyle
        FORMVisual.DiagramVR.GridMajorLineFrequency = FORMWorkspace.DiagramWS.GridMajorLineFrequency
        FORMVisual.DiagramVR.GridMajorLineWidth = FORMWorkspace.DiagramWS.GridMajorLineWidth
        ' Grid cell sizes and line styles are always copied. ShowGrid = 0 hides the grid.
        ' Otherwise, a workspace without a grid gets a Line grid so the report still shows one.
        If VisualOutput.ShowGrid = 0 Then
            FORMVisual.DiagramVR.GridStyle = GoViewGridStyle.None
        Else
            If FORMWorkspace.DiagramWS.GridStyle = GoViewGridStyle.None Then
                FORMVisual.DiagramVR.GridStyle = GoViewGridStyle.Line
            Else 'if grid is displayed keep cell size the same as Workspace
                FORMVisual.DiagramVR.GridStyle = FORMWorkspace.DiagramWS.GridStyle
            End If
        End If

        If VisualOutput.ShowGrid = 0 Then
            FORMVisual.DiagramVR.GridStyle = GoViewGridStyle.None
        Else
            If FORMWorkspace.DiagramWS.GridStyle = GoViewGridStyle.None Then
                FORMVisual.DiagramVR.GridStyle = GoViewGridStyle.Line
            Else 'if grid is displayed keep cell size the same as Workspace
                FORMVisual.DiagramVR.GridStyle = FORMWorkspace.DiagramWS.GridStyle
            End If
        End If

        FORMVisual.DiagramVR.AFTPipeDrawStyle = FORMWorkspace.DiagramWS.AFTPipeDrawStyle

        FORMWorkspace.DiagramWS.Invalidate()
        FORMWorkspace.Refresh()
        ' -----------------------------------------------------------
        '  Going to copy and place objects that are set to be in view report
        ' -----------------------------------------------------------
        e = FORMWorkspace.DiagramWS.Document.GetEnumerator()
        While (e.MoveNext())
            If (TypeOf e.Current Is AFTDiagramPipe) Then

                ' The copy gets a new CPipe holding only PipeIndex, so its pipe object is a
                ' different instance from the workspace pipe's.
                TmpLink = CType(CType(e.Current, AFTDiagramPipe).Copy(), AFTDiagramPipe)
                TmpColor = CType(e.Current, AFTDiagramPipe).AFTPipe.WkspLinkPipeColor

                TmpLink.AFTPipe = New CPipe()
                TmpLink.AFTPipe.PipeIndex = CType(e.Current, AFTDiagramPipe).AFTPipe.PipeIndex

                TmpLink.RealLink.Movable = False
                TmpLink.RealLink.Selectable = False

                ' The workspace pipe keeps a reference to its report copy in VRObject.
                CType(e.Current, AFTDiagramPipe).AFTPipe.VRObject = CType(TmpLink, AFTDiagramPipe)


                TmpValue = kBitValue00
                ' Color map colors are used only when bit 0 of VRColorMapOptions is set and the
                ' current image has a color map. Otherwise the workspace pen color is kept, and a
                ' nonempty WkspLinkPipeColor overrides it.
                If GetBit(TmpValue, VisualOutput.VRColorMapOptions) = 0 Or VisualOutput.VRColorMaps(VisualOutput.CurrentVRImage) = 0 Then 'FCN Or frozen colors
                    If TmpLink.Pen.Color <> WorkspacePref.PipeColor Then
                        TmpLink.ColorMapColor = TmpLink.Pen.Color
                    Else
                        TmpLink.ColorMapColor = WorkspacePref.PipeColor
                    End If
                    If TmpColor.IsEmpty Then
                    Else
                        TmpLink.ColorMapColor = TmpColor
                    End If
                Else
                    ' The color map color depends on TimeStep, so it must be resolved before this
                    ' loop.
                    VROverrideColor = GetColorMapColor(CType(e.Current, AFTDiagramPipe).AFTPipe.PipeIndex, TimeStep)
                    TmpLink.ColorMapColor = VROverrideColor
                End If
                j = CType(e.Current, AFTDiagramPipe).AFTPipe
                TmpLink.ColorMapLineThickness = GetPipeThickness(j)

                If (j.ShowOnWorkspace = 5) Then
                    ' Closed pipes drawn with closed symbols use a fixed thickness of 2, which
                    ' replaces the value from GetPipeThickness.
                    If (WorkspacePref.UseClosedSymbols = -1) And (j.ModelStatus = 1 Or j.ModelStatus = 3 Or j.ModelStatus = 4) Then
                        If j.ModelStatus = 1 Or j.ModelStatus = 3 Or j.ModelStatus = 4 Then
                            TmpLink.ColorMapLineThickness = 2
                            TmpLink.ColorMapDashStyle = WorkspacePref.ClosedPipeStyle
                        Else
                            TmpLink.ColorMapDashStyle = DashStyle.Solid
                        End If
                    Else
                        TmpLink.ColorMapDashStyle = DashStyle.Solid
                    End If
                Else
                    TmpLink.ColorMapDashStyle = DashStyle.Solid
                End If

                FORMVisual.DiagramVR.Document.Add(TmpLink)
                ' Pipes not shown on the report are still added, but hidden and left out of
                ' printing.
                If (GetBit(5, j.ShowOnVR) <> 1) Then
                    TmpLink.RealLink.Visible = False
                    TmpLink.RealLink.Printable = False
                End If

            End If

            If (TypeOf e.Current Is AFTDiagramJunction) Then
                TmpJunction = CType(CType(e.Current, AFTDiagramJunction).Copy(), AFTDiagramJunction)

                ' Only JctIndex and SpecialCondition are carried into the new CJctCommon of the
                ' report junction.
                TmpJunction.AFTJunction = New CJctCommon()
                TmpJunction.AFTJunction.JctIndex = CType(e.Current, AFTDiagramJunction).AFTJunction.JctIndex
                TmpJunction.AFTJunction.SpecialCondition = CType(e.Current, AFTDiagramJunction).AFTJunction.SpecialCondition

                TmpJunction.Movable = False
                TmpJunction.Selectable = False

                CType(e.Current, AFTDiagramJunction).AFTJunction.VRObject = CType(TmpJunction, AFTDiagramJunction)
                If (GetBit(5, CType(e.Current, AFTDiagramJunction).AFTJunction.ShowOnVR) <> 1) Then
                    TmpJunction.Visible = False
                    TmpJunction.Printable = False
                End If

                FORMVisual.DiagramVR.Document.Add(TmpJunction)
            End If
            '------------
            'Annotation
            '------------
            If (TypeOf e.Current Is RENVEVIADiagramAnnotation) Then
                TmpAnnotation = CType(CType(e.Current, RENVEVIADiagramAnnotation).Copy(), RENVEVIADiagramAnnotation)
                TmpAnnotation.RENVEVIAAnnotation = CType(e.Current, RENVEVIADiagramAnnotation).RENVEVIAAnnotation
                ' The annotation line is a separate diagram object, so it is copied, attached to
                ' the copy and added to the document as well.
                TmpAnnotationLine = CType(TmpAnnotation.Line.Copy(), AFTDiagramAnnotationLine)
                TmpAnnotation.Line = TmpAnnotationLine
                ' Annotations stay selectable in the report, while pipes, junctions and heat
                ' exchanger links are fixed.
                TmpAnnotation.Selectable = True
                TmpAnnotation.Line.Selectable = True

                CType(e.Current, RENVEVIADiagramAnnotation).RENVEVIAAnnotation.VRObject = CType(TmpAnnotation, RENVEVIADiagramAnnotation)
                FORMVisual.DiagramVR.Document.Add(TmpAnnotation)
                FORMVisual.DiagramVR.Document.Add(TmpAnnotationLine)

            End If
            '------------
            'HEX LINKs
            '------------
            If (TypeOf e.Current Is AFTDiagramHexLink) Then

                TmpHex = CType(CType(e.Current, AFTDiagramHexLink).Copy(), AFTDiagramHexLink)

                TmpHex.Movable = False
                TmpHex.Selectable = False
                ' Heat exchanger links are always visible in the report.
                TmpHex.Visible = True

                FORMVisual.DiagramVR.Document.Add(TmpHex)

            End If

        End While
        '--------------------------------------------------------------------
        'End Copy
        '--------------------------------------------------------------------
        UnLoadVRLabCtrls() 'need to do this "whenever"
        ' Label controls are unloaded and reloaded only after every object has been copied.
        LoadVRLabCtrls() 'need to do this "whenever"
        FORMVisual.ReadyToUpdate = True
        LoadVisualReportImages()
        LoadVRAnnotations()
        '------ Default Text  --------
        PlaceVRParameterValueTextOnDiagram(SetupOutput, TimeStep)

        'Close Transient Output file
        TransOutFile.CloseFile(False)

        FORMMenus.tb_Edit_Copy.Enabled = True

        ' Label locations are updated only after all label text has been placed.
        FORMVisual.UpdateLabelLocations()
        FORMVisual.ContentExists = True
        ' The model is marked as not saved, but its output is kept.
        ModelSavedFlag = ModelSaveFlagEnum.modelNotSavedDoNotEraseOutput 'may set all chgd flags to NO for tr? 27 Feb 92
        Cursor.Current = System.Windows.Forms.Cursors.Default

        FORMWorkspace.DiagramWS.AFTSelectAll()            'changed because selectall in visual doesnt allow the user to select the text area!!
        FORMWorkspace.DiagramWS.Selection.Clear()
        ' Items are re-added from the array taken before the report was built.
        For Each TmpSelection In SelectedDiagramItems
            FORMWorkspace.DiagramWS.Selection.Add(TmpSelection)
        Next
        FORMWorkspace.UpdateSelectionCount(True, True)
        'Center Title and legend by default
        FORMVisual.LBL_Title.Left = VisualOutput.VRTitleX
        FORMVisual.LBL_Title.Top = VisualOutput.VRTitleY
        FORMVisual.PIC_Legend.Left = VisualOutput.VRLegendX
        FORMVisual.PIC_Legend.Top = VisualOutput.VRLegendY

        'Setup animation
        If VisualOutput.AnimateOn And (FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientWH) Then
            ' Pipe animation is enabled only when AnimateOn is set and the analysis is
            ' analysisTypeTransientWH. Every other case disables it.
            FORMVisual.EnablePipeAnimation()
        Else
            FORMVisual.DisablePipeAnimation()
        End If

    End Sub

    ''' <summary>
    ''' Writes label text straight into FORMVisual.LBL_ObjText at each object's VRIndex, either for
    ''' all pipes or for all junctions. Each entry of ObjParamIDsOutputList maps a parameter index
    ''' to a dictionary of object index and display text.
    ''' </summary>
    Private Sub MakeAllVRLabels(ByVal isPipe As Boolean, ByRef ScaleRatio As Single, ByRef UseColor As Integer, ByVal ObjParamIDsOutputList As List(Of Dictionary(Of Integer, Dictionary(Of Integer, String))), Optional ByVal ForceOutputListIndex As Integer = -1)
        '<EhHeader>
        If EXE_Mode Then On Error Resume Next
        '</EhHeader>
        'Adds text to directly to VR diagram labels (does not use PipeObj.VRlabels and JctObj.VRlabels)
        Dim lindex As Integer
        Dim pipeindex As Integer
        Dim c As List(Of String)
        Dim tc As String
        Dim j As Integer
        Dim ParamIDsOutputDict As Dictionary(Of Integer, Dictionary(Of Integer, String))
        Dim TimeStepBasedOnFirstResult As Boolean
        Dim ParamIndex As Integer
        Dim StringValueWithMultipleOutputLevels As String()
        Dim CommonHeaderString As String

        If isPipe Then 'First pipe then junctions

            For pipeindex = 1 To MaxPipeIndex Step 1
                c = New List(Of String)
                tc = ""

                lindex = PipeObj(pipeindex).VRIndex
                If lindex >= 0 Then
                    FORMVisual.LBL_ObjText(lindex).Text = "" 'This is CType to a GoText so the Text property is for GoText-- There is no language
                    'text for this string does not change from language to language,
                Else
                    ' A pipe with a negative VRIndex ends the whole pass, so pipes after it get no
                    ' new text or location.
                    Exit Sub
                End If

                'Pipe Name/Number
                If GetBit(kBitValue00, PipeObj(pipeindex).ShowOnVR) = 1 Then
                    c.Add("P" & PipeObj(pipeindex).Number)
                End If
                If GetBit(kBitValue01, PipeObj(pipeindex).ShowOnVR) = 1 Then
                    c.Add(PipeObj(pipeindex).Name)
                End If

                ' The pipe closed symbol is used only for SpecialCondition 1, and only when a
                ' number or name line exists.
                If (VisualOutput.UseClosedSymbols = -1) And (c.Count > 0) Then
                    If PipeObj(pipeindex).SpecialCondition = 1 Then
                        tc = WorkspacePref.ClosedJctSymbol.ToString.Trim
                    End If
                End If

                If (VisualOutput.ShowWkspcSymbols) And (c.Count > 0) Then
                    If PipeObj(pipeindex).PipeLossString <> "" Then
                        tc = tc + WorkspacePref.PipeFittingSymbol.ToString.Trim
                    End If
                    If PipeObj(pipeindex).IsGSCVariable Then
                        tc = tc + WorkspacePref.GSCVariable.ToString.Trim
                    End If
                    If PipeObj(pipeindex).IsGSCGoal Then
                        tc = tc + WorkspacePref.GSCGoal.ToString.Trim
                    End If
                End If

                'ShowParamValues
                If (GetBit(kBitValue02, PipeObj(pipeindex).ShowOnVR) = 1) And (Not VisualOutput.AnimateOn) Then
                    ' Parameter values are left off every label while animation is on.
                    Dim ParamIDObjOutput As Integer = 0
                    For Each ParamIDsOutputDict In ObjParamIDsOutputList
                        ' Only the list entry at ForceOutputListIndex is grouped into force sets.
                        ' The counter starts at 0, so the default of -1 never matches and every
                        ' entry is listed flat.
                        If ParamIDObjOutput = ForceOutputListIndex Then 'CurrentFO Case
                            Dim ParamAndObjIndxTimeSteps As New Dictionary(Of Integer, List(Of String))
                            TimeStepBasedOnFirstResult = True
                            For Each ParamIndex In ParamIDsOutputDict.Keys
                                If ParamIDsOutputDict(ParamIndex).ContainsKey(pipeindex) Then
                                    ' A value holding several force sets arrives as one string
                                    ' split on "|". The text before the first "=" is a header
                                    ' shared by all sets. For example, "Fx=10|20|30" becomes
                                    ' "Fx=10", "Fx=20" and "Fx=30", one line in each of sets 0, 1
                                    ' and 2.
                                    StringValueWithMultipleOutputLevels = ParamIDsOutputDict(ParamIndex).Item(pipeindex).Split("|"c)
                                    If StringValueWithMultipleOutputLevels.Length > 1 Then
                                        CommonHeaderString = StringValueWithMultipleOutputLevels(0).Split("="c)(0) & "="
                                        StringValueWithMultipleOutputLevels(0) = StringValueWithMultipleOutputLevels(0).Split("="c)(1)
                                        ' The first multi-valued parameter creates one list per
                                        ' segment. Each later parameter adds its segment j to list
                                        ' j by position, so the number of sets comes from that
                                        ' first parameter.
                                        If ParamAndObjIndxTimeSteps.Count = 0 Then
                                            'create a new list for each data record
                                            For j = 0 To StringValueWithMultipleOutputLevels.Length - 1
                                                ParamAndObjIndxTimeSteps.Add(j, New List(Of String))
                                                ParamAndObjIndxTimeSteps(j).Add(CommonHeaderString & StringValueWithMultipleOutputLevels(j))
                                            Next
                                        Else
                                            For j = 0 To StringValueWithMultipleOutputLevels.Length - 1
                                                ParamAndObjIndxTimeSteps(j).Add(CommonHeaderString & StringValueWithMultipleOutputLevels(j))
                                            Next
                                        End If
                                    Else
                                        ' A parameter with a single value goes only into set 0,
                                        ' with no shared header split off.
                                        If ParamAndObjIndxTimeSteps.Count = 0 Then
                                            ParamAndObjIndxTimeSteps.Add(0, New List(Of String))
                                            ParamAndObjIndxTimeSteps(0).Add(ParamIDsOutputDict(ParamIndex).Item(pipeindex))
                                        Else
                                            ParamAndObjIndxTimeSteps(0).Add(ParamIDsOutputDict(ParamIndex).Item(pipeindex))
                                        End If
                                    End If
                                End If
                            Next

                            For Each ParamTimeSteps As KeyValuePair(Of Integer, List(Of String)) In ParamAndObjIndxTimeSteps
                                ' A separator is added only when the label already has more than
                                ' one line. With both number and name shown, it appears before
                                ' every set. With one line shown, the first set follows directly
                                ' and later sets get separators.
                                If c.Count > 1 Then
                                    c.Add("----------")
                                End If
                                ' Set numbers shown to the user start at 1, so key 0 appears as
                                ' "Force Set #1".
                                c.Add("P" & PipeObj(pipeindex).Number & " - Force Set #" & (ParamTimeSteps.Key + 1)) 'Adding One to start with 1 (User Interfaces don't show 0 based index)
                                For Each ParamIdObjStr As String In ParamTimeSteps.Value
                                    c.Add(ParamIdObjStr)
                                Next
                            Next

                        Else
                            For Each ParamIndex In ParamIDsOutputDict.Keys
                                If ParamIDsOutputDict(ParamIndex).ContainsKey(pipeindex) Then
                                    c.Add(ParamIDsOutputDict(ParamIndex).Item(pipeindex))
                                End If

                            Next
                        End If
                        ParamIDObjOutput += 1
                    Next

                End If

                ' The closed and workspace symbols collected in tc must be stored here, before tc
                ' is reused as the loop variable that appends the label lines.
                FORMVisual.LBL_ObjText(lindex).SCLabelText = tc
                FORMVisual.LBL_ObjText(lindex).SCLabelColor = WorkspacePref.ClosedJctColor

                If c.Count > 0 Then
                    FormatObjLabel(FORMVisual.LBL_ObjText(lindex), ScaleRatio, 1)
                    For Each tc In c
                        FORMVisual.LBL_ObjText(lindex).Text += (tc + vbCrLf)
                    Next
                End If

                'Set Pipe Text Location
                If c.Count > 0 Then
                    ' Pipe label location is set only when the label has text, while every
                    ' junction gets its location set.
                    SetPipeVRLabelLocation(pipeindex, ScaleRatio)
                End If
            Next

        Else 'Now doing junctions

            For jctindex As Integer = 1 To MaxJctIndex Step 1
                c = New List(Of String)
                tc = ""

                lindex = JctObj(jctindex).VRIndex
                If lindex >= 0 Then
                    FORMVisual.LBL_ObjText(lindex).Text = "" 'This is CType to a GoText so the Text property is for GoText-- There is no language
                    'text for this string does not change from language to language,
                Else
                    ' As for pipes, a junction with a negative VRIndex ends the pass for all
                    ' remaining junctions.
                    Exit Sub
                End If


                If GetBit(kBitValue00, JctObj(jctindex).ShowOnVR) = 1 Then
                    c.Add("J" & JctObj(jctindex).Number)
                End If
                If GetBit(kBitValue01, JctObj(jctindex).ShowOnVR) = 1 Then
                    c.Add(JctObj(jctindex).FirstNameLine)
                    ' The second name line is added only when it is not empty.
                    If Not String.IsNullOrEmpty(JctObj(jctindex).SecondNameLine) Then c.Add(JctObj(jctindex).SecondNameLine)
                End If


                If (VisualOutput.UseClosedSymbols = -1) And (c.Count > 0) Then
                    ' Junctions use the closed symbol for SpecialCondition 1 or 2, and only when a
                    ' number or name line exists.
                    If JctObj(jctindex).SpecialCondition = 1 Or JctObj(jctindex).SpecialCondition = 2 Then
                        tc = WorkspacePref.ClosedJctSymbol.ToString.Trim
                    End If
                End If


                ' Junctions take no fitting symbol, only the GSC variable and goal symbols.
                If (VisualOutput.ShowWkspcSymbols) And (c.Count > 0) Then
                    If JctObj(jctindex).IsGSCVariable Then
                        tc = tc + WorkspacePref.GSCVariable.ToString.Trim
                    End If
                    If JctObj(jctindex).IsGSCGoal Then
                        tc = tc + WorkspacePref.GSCGoal.ToString.Trim
                    End If
                End If

                'ShowParamValues
                If (GetBit(kBitValue02, JctObj(jctindex).ShowOnVR) = 1) And (Not VisualOutput.AnimateOn) Then

                    ' Junction values are always listed flat. ForceOutputListIndex plays no part
                    ' in junction labels.
                    For Each ParamIDsOutputDict In ObjParamIDsOutputList
                        For Each ParamIndex In ParamIDsOutputDict.Keys
                            If ParamIDsOutputDict(ParamIndex).ContainsKey(jctindex) Then
                                c.Add(ParamIDsOutputDict(ParamIndex).Item(jctindex))
                            End If

                        Next

                    Next

                End If

                ' tc is stored as the symbol text before the loop below reuses it for the label
                ' lines.
                FORMVisual.LBL_ObjText(lindex).SCLabelText = tc
                FORMVisual.LBL_ObjText(lindex).SCLabelColor = WorkspacePref.ClosedJctColor

                If c.Count > 0 Then
                    FormatObjLabel(FORMVisual.LBL_ObjText(lindex), ScaleRatio, 2)
                    For Each tc In c
                        FORMVisual.LBL_ObjText(lindex).Text += (tc + vbCrLf)
                    Next
                End If


                'Set Jct Text Location
                SetJctVRLabelLocation(jctindex)
            Next

        End If 'pipe or jct

    End Sub
    ''10/ 1/96 created from set pipelabellocation but jct is not similar enough
    Private Sub SetJctVRLabelLocation(ByVal JctIndex As Integer)
        ' Fills in a junction's report label position only when it is unset.
        Dim c As CJctCommon
        Dim cx As Single
        Dim cy As Single
        c = JctObj(JctIndex)
        'now see if the label position should be reset also
        If c.VRLabelX < -999990 Then
            ' A VRLabelX below -999990 counts as unset. Unless the workspace label sits at its
            ' default location, the workspace label position is copied.
            If c.WSLabelDefaultLocation Then
            Else

                '10/ 1/96- can you handle this better w/ a call to jct format?? actually you now call
                'format later since there are more labels than there were when thsi was written
                c.VRLabelY = c.LabelY
                c.VRLabelX = c.LabelX
            End If
            cx = c.AbsoluteLabelX_VR
            cy = c.AbsoluteLabelY_VR
            If (cx < 0) Then cx = 0 'if right off the top left corner, nudge down and over to where you can see it
            If (cy < 0) Then cy = 0
        End If
        c = Nothing
    End Sub

End Module
