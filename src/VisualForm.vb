' Hosts the visual report diagram (DiagramVR) and keeps it in step with toolbar state, a time-step
' slider, annotations and a magnifier. The VisualReportMode setter is the single switch between
' pointing, panning and annotation creation; it updates the check states on FORMMenus and swaps
' the diagram tool. An annotation is drawn across three mouse handlers: DiagramVR_MouseDown adds a
' 1x1 annotation, DiagramVR_MouseMove stretches it, and vw_MouseUp1 takes it out of the document
' and passes it to an AnnotationForm dialog. Moving the slider turns its value into CurrentStep
' and CurrentTime and redraws the report, unless SetupSlider has raised SliderSetupActive. After
' most mouse events, the positions of labels, title and legend are copied back into PipeObj,
' JctObj and VisualOutput.
Partial Friend Class VisualForm
    ''' <summary>
    ''' Each label's Tag holds a signed index: negative means a pipe and positive a junction (see
    ''' UpdateLabelLocations).
    ''' </summary>
    Friend LBL_ObjText As New List(Of AFTDiagramLabel)
    ''' <summary>
    ''' Title text whose Left and Top StoreTextLocations copies into VisualOutput.VRTitleX and
    ''' VRTitleY.
    ''' </summary>
    Friend LBL_Title As New GoAFTText
    ''' <summary>
    ''' Legend whose Left and Top StoreTextLocations copies into VisualOutput.VRLegendX and
    ''' VRLegendY.
    ''' </summary>
    Friend PIC_Legend As New GoAFTLegend
    ''' <summary>
    ''' Grab offset that vw_DragDrop subtracts from the drop point so the control keeps its position
    ''' relative to the cursor.
    ''' </summary>
    Private DragX As Single
    Private DragY As Single
    Friend ActiveObject As Integer
    Private OtherObject As Integer
    ''' <summary>
    ''' Index into AnnotationMgr of the annotation in use; zero means none, and AnnotationDragDrop
    ''' only moves an annotation when it is above zero.
    ''' </summary>
    Private AnnotationObject As Integer
    ''' <summary>
    ''' Set to 1 in Form_Initialize_Renamed.
    ''' </summary>
    Friend Zoom As Single
    Friend ReadyToUpdate As Boolean
    ''' <summary>
    ''' Puts the index back to zero, which getAnnotationIndex then returns as "no annotation".
    ''' </summary>
    Friend Sub ClearAnnotationIndex()
        AnnotationObject = 0
    End Sub
    ''' <summary>
    ''' All four margins start at -1 in Form_Initialize_Renamed.
    ''' </summary>
    Friend MarginLeft As Integer
    Friend MarginRight As Integer
    Friend MarginTop As Integer
    Friend MarginBottom As Integer
    Friend Orientation As Integer
    Friend PaperSize As Integer
    Friend PaperBin As Integer
    Friend DeviceName As String
    ''' <summary>
    ''' Print option flags held as integers; Form_Initialize_Renamed sets them to 0.
    ''' </summary>
    Friend AllBW As Integer
    Friend PrintBWIcons As Integer
    Friend FitToPage As Integer
    Friend HCenter As Integer
    Friend VCenter As Integer
    Friend PrintBackgroundPicture As Integer
    Friend PrintGrid As Integer
    Private mvarContentExists As Boolean
    'Is there content for the report?   : Name could impact the UI, so do not change.
    Friend Property ContentExists() As Boolean
        Get
            'Is there content for the report?
            ContentExists = mvarContentExists
        End Get
        Set(ByVal Value As Boolean)
            ' The setter enables or disables these toolbar items together with the value, so with
            ' no content they stay greyed out.
            FORMMenus.TB_VR_LEGEND.Enabled = Value
            FORMMenus.TB_VR_FONTS.Enabled = Value
            FORMMenus.TB_VR_FONT_INC.Enabled = Value
            FORMMenus.TB_VR_FONT_DEC.Enabled = Value
            FORMMenus.tb_VR_Copy.Enabled = Value
            FORMMenus.TB_ZOOMHEADER_VR.Enabled = Value
            ' The field is stored before LBL_Directions is updated because the visibility below
            ' reads the field rather than Value.
            mvarContentExists = Value
            'Visual Report Listing properties and menu item
            LBL_Directions.Visible = Not mvarContentExists
        End Set
    End Property
    Friend MaxImageControlIndex As Integer
    Private AnchorX As Single
    Private AnchorY As Single
    Private OldDeltaX As Single
    Private OldDeltaY As Single
    Private HandleAnchorX As Single
    Private HandleAnchorY As Single
    Private FirstGraphic As Boolean
    Private EscapeKeyPressed As Boolean
    Private mvarVisualReportMode As visualReportModeEnum
    'Commands the AFTDiagram to go into Annotation Creation mode
    Friend Property VisualReportMode() As visualReportModeEnum
        Get
            'Determine if annotation creation is enabled or disabled
            VisualReportMode = mvarVisualReportMode
        End Get
        Set(ByVal Value As visualReportModeEnum)
            'Disable the button for annotations when not active
            mvarVisualReportMode = Value
            ' Every assignment first falls back to the point tool checks; only the pan branch
            ' below reverses them.
            FORMMenus.tsbPanVR.Checked = False
            FORMMenus.tsbPointVR.Checked = True
            ' Annotate mode only checks the two annotation buttons and leaves the diagram tool
            ' alone; the mouse handlers read mvarVisualReportMode to draw the annotation.
            If Value = visualReportModeEnum.visualreportModeAnnotate Then
                FORMMenus.tb_VR_Create_Annotation.Checked = True
                FORMMenus.tb_Edit_CreateAnnotation.Checked = True
            Else
                FORMMenus.tb_VR_Create_Annotation.Checked = False
                FORMMenus.tb_Edit_CreateAnnotation.Checked = False
                If Value = visualReportModeEnum.visualreportModePan Then
                    ' Each switch to pan builds a fresh AFTPan tool and starts it.
                    DiagramVR.Tool = (New AFTPan(DiagramVR))
                    DiagramVR.Tool.Start()
                    FORMMenus.tsbPanVR.Checked = True
                    FORMMenus.tsbPointVR.Checked = False
                Else
                    ' Any mode other than annotate or pan stops the current tool and restarts the
                    ' default tool, so even a repeated assignment of None (from LostFocus or
                    ' MouseUp) restarts it.
                    DiagramVR.Tool.Stop()
                    DiagramVR.Tool = DiagramVR.DefaultTool
                    DiagramVR.Tool.Start()
                    FORMMenus.tsbPanVR.Checked = False
                    FORMMenus.tsbPointVR.Checked = True
                End If
            End If
        End Set
    End Property
    Private mvarAnnotationCreationEnabled As Boolean
    ''' <summary>
    ''' Set by SLD_TimeStep_Change from the slider value times TransientControl.Frequency;
    ''' CurrentTime is derived from it.
    ''' </summary>
    Friend CurrentStep As Integer
    Friend CurrentTime As Single
    ''' <summary>
    ''' True while SetupSlider reprograms the slider, so that SLD_TimeStep_Change recomputes the
    ''' step but skips the costly redraw.
    ''' </summary>
    Private SliderSetupActive As Boolean

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        InitializeComponent()
        Form_Initialize_Renamed()
        ContentExists = False
    End Sub

    ''' <summary>
    ''' Puts every report and print setting back to its starting value; the property assignments
    ''' also run their setters and update the toolbars.
    ''' </summary>
    Private Sub Form_Initialize_Renamed()
        Zoom = 1
        ReadyToUpdate = False
        ContentExists = False
        MarginLeft = -1
        MarginRight = -1
        MarginTop = -1
        MarginBottom = -1
        FitToPage = 0
        AllBW = 0
        PrintBWIcons = 0
        ' CurrentVRImage is later used as an index into VisualOutput.VRColorMaps in
        ' SLD_TimeStep_Change.
        VisualOutput.CurrentVRImage = -1
        MaxImageControlIndex = 0
        PrintBackgroundPicture = 0
        PrintGrid = 0
        EscapeKeyPressed = False
        ' Assigning None runs the setter, which stops the diagram's current tool and starts its
        ' default tool.
        VisualReportMode = visualReportModeEnum.visualreportModeNone
        mvarAnnotationCreationEnabled = False
    End Sub
    Private Sub Form_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim NoVBKeys As Boolean
        Dim KeyCode As Integer = eventArgs.KeyCode
        ' Dividing KeyData by &H10000 moves the modifier bits down, so Shift=1, Ctrl=2 and Alt=4;
        ' for example Ctrl+A gives &H20041 \ &H10000 = 2.
        Dim Shift As Integer = eventArgs.KeyData \ &H10000
        ' In EXE_Mode any run-time error in the rest of this handler is skipped instead of raised.
        If EXE_Mode = True Then
            On Error Resume Next
        End If

        ' Escape closes a visible magnifier here; further down it also sets EscapeKeyPressed.
        If eventArgs.KeyCode = System.Windows.Forms.Keys.Escape Then
            If FormMagnifierVR IsNot Nothing Then
                If FormMagnifierVR.MagnifierVisible Then
                    MagnifierShowOrHide()
                End If
            End If
        End If

        ' A key pressed in this form makes it the primary window if FORMMDI does not already treat
        ' it as such.
        If FORMMDI.PrimaryWindowActive = PrimaryWindowEnum.VISUAL_REPORT_WINDOW Then
            'fine
        Else
            FORMMDI.ActiveContentChanged(Me)
        End If
        If NoVBKeys = True Then
            KeyCode = 0
            Shift = 0
        End If
        ' Ctrl shortcuts zoom or scroll and then return at once, so none of them reaches the
        ' Escape handling below.
        If eventArgs.Control = True AndAlso eventArgs.KeyCode = Keys.Add Then
            FORMMenus.DoZoom(1, DiagramVR)
            Exit Sub
        ElseIf eventArgs.Control = True AndAlso eventArgs.KeyCode = Keys.Subtract Then
            FORMMenus.DoZoom(-1, DiagramVR)
            Exit Sub
        ElseIf eventArgs.Control = True AndAlso eventArgs.KeyCode = Keys.Home Then
            ' DoZoom is given either a signed step (1, -1) or a text value such as "Fit" or "100".
            FORMMenus.DoZoom("Fit", DiagramVR)
            Exit Sub
        ElseIf (eventArgs.Control = True) AndAlso (eventArgs.KeyCode = Keys.NumPad0 Or eventArgs.KeyCode = Keys.D0) Then
            FORMMenus.DoZoom("100", DiagramVR)
            Exit Sub
        ElseIf eventArgs.Control = True AndAlso eventArgs.KeyCode = Keys.Left Then
            DiagramVR.ScrollLine(-1, 0)
            Exit Sub
        ElseIf eventArgs.Control = True AndAlso eventArgs.KeyCode = Keys.Right Then
            ' Only the right and down scrolls call AFTCheckBounds after scrolling.
            DiagramVR.ScrollLine(1, 0)
            DiagramVR.AFTCheckBounds()
            Exit Sub
        ElseIf eventArgs.Control = True AndAlso eventArgs.KeyCode = Keys.Up Then
            DiagramVR.ScrollLine(0, -1)
            Exit Sub
        ElseIf eventArgs.Control = True AndAlso eventArgs.KeyCode = Keys.Down Then
            DiagramVR.ScrollLine(0, 1)
            DiagramVR.AFTCheckBounds()
            Exit Sub
        End If
        ' Enter is ignored on this form.
        If KeyCode = System.Windows.Forms.Keys.Enter Then Exit Sub
        If KeyCode = System.Windows.Forms.Keys.Escape Then
            ' The flag stays set until the next vw_MouseDown, which clears it and drops the mode
            ' to None.
            EscapeKeyPressed = True
        ElseIf KeyCode = 121 And EXE_Mode = True Then
            Dim F_Name_and_Path As String = BuildFilePath("DEVELOPERTITAN.TB", 1, 0)
            If FileExists(F_Name_and_Path) = True Then
                FORMMDI.SetupAllToolbarCombos()
                IOFILES.Read_INI_LastFiles()
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            End If
            Exit Sub ' Developer Easter Egg 
        End If

    End Sub
    Friend Sub Form_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        SetFonts(Me)

        Dim btm As System.Drawing.Bitmap
        ' The window icon is made from the visual report toolbar image. Icon.FromHandle does not
        ' own the handle, so the clone keeps its own copy and the handle from GetHicon can then be
        ' freed with DestroyIcon.
        btm = New System.Drawing.Bitmap(FORMMenus.tb_Window_VisualReport.Image)
        Dim hIcon As IntPtr = btm.GetHicon
        Me.Icon = CType(System.Drawing.Icon.FromHandle(hIcon).Clone(), System.Drawing.Icon)
        WorkspaceForm.DestroyIcon(hIcon)
        btm.Dispose()


        ' Docks the visual report toolbar in the form's standalone bar dock.
        AddToolBar(StandaloneBarDockControl1, FORMMenus.tsb_Visual_Report)
        ' The Tag records which primary window this form is.
        Me.Tag = PrimaryWindowEnum.VISUAL_REPORT_WINDOW

        ' The animation bar starts hidden and AftPanel1 is raised above the other controls.
        barAnimate.Visible = False
        AftPanel1.BringToFront()

    End Sub
    ''' <summary>
    ''' Fills ImageList1 in a fixed order (play, record, stop, pause), so the images get indices 0
    ''' to 3, then hands it to BarManager1 and refreshes every item link so each redraws with the
    ''' new images.
    ''' </summary>
    Private Sub SetupBarManager()
        '*** FUNCTION SUMMARY **********************************
        'Procedure to set up the Graph Animations tool bar.
        '*** LOCAL VARIABLES (alphabetically) ******************
        '     Index                  Looping variable
        '*******************************************************
        ImageList1.Images.Clear()
        ImageList1.Images.Add(My.Resources.renvevia16_animationPlay)
        ImageList1.Images.Add(My.Resources.renvevia16_animationRecord)
        ImageList1.Images.Add(My.Resources.renvevia16_animationStop)
        ImageList1.Images.Add(My.Resources.renvevia16_animationPause)
        BarManager1.Images = ImageList1
        Dim Index As Integer
        For Index = 0 To barAnimate.ItemLinks.Count - 1
            barAnimate.ItemLinks(Index).Refresh()
        Next
    End Sub

    ''' <summary>
    ''' Losing focus cancels any annotate or pan mode.
    ''' </summary>
    Private Sub Form_LostFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.LostFocus
        VisualReportMode = visualReportModeEnum.visualreportModeNone
    End Sub
    Private Sub Form_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
        Try

        Catch ex As Exception


        End Try
    End Sub
    Private Sub vw_DragDrop(ByRef Source As System.Windows.Forms.Control, ByRef X As Single, ByRef Y As Single)
        ' Both coordinates arrive in twips, are offset by the grab point and converted to pixels,
        ' and only the control's location is changed.
        Source.SetBounds(ConvertTwipsToPixelsX(X - DragX), ConvertTwipsToPixelsY(Y - DragY), 0, 0, System.Windows.Forms.BoundsSpecified.Location)
    End Sub
    Private Sub vw_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs)
        ' Converts the pixel position of the click to the user scale that the annotation manager's
        ' hit test and anchors use.
        Dim SX As Single = ConvertFromPixelsUserX(eventArgs.X, 0, 6345, 423)
        Dim SY As Single = ConvertFromPixelsUserY(eventArgs.Y, 0, 3435, 229)
        Dim tempVisualReportMode As visualReportModeEnum

        ' The mode captured here is applied at the end, unless a branch below changes it first or
        ' the None branch exits early.
        tempVisualReportMode = VisualReportMode
        FirstGraphic = False
        ' An Escape pressed since the last click cancels the current mode before the button is
        ' examined.
        If EscapeKeyPressed Then
            EscapeKeyPressed = False
            VisualReportMode = visualReportModeEnum.visualreportModeNone
        End If

        If eventArgs.Button = System.Windows.Forms.MouseButtons.Left Then

            ' Any left click hides the annotation handles in this window.
            AnnotationMgr.HideHandles(WinEnum.WndVR)

            Select Case VisualReportMode
                Case visualReportModeEnum.visualreportModeAnnotate
                    tempVisualReportMode = visualReportModeEnum.visualreportModeAnnotate
                    ' In annotate mode the click only records the anchor that AnnotationDragDrop
                    ' later measures from.
                    AnchorX = SX
                    AnchorY = SY


                Case visualReportModeEnum.visualreportModeNone
                    AnchorX = SX
                    AnchorY = SY
                    ' Hit-tests the annotations; zero means nothing was hit.
                    AnnotationObject = AnnotationMgr.FindAnnotationClick(WinEnum.WndVR, SX, SY)
                    ' Trace: with no hit (0), the mode goes to None and the handler exits before
                    ' the final assignment. With a hit, the annotation is selected if it isn't
                    ' already, it is marked LineClicked, FirstGraphic is set, and the final
                    ' assignment sets GroupDrag.
                    If AnnotationObject = 0 Then
                        tempVisualReportMode = visualReportModeEnum.visualreportModeAnnotationMove
                    Else
                        VisualReportMode = visualReportModeEnum.visualreportModeAnnotate
                        AnnotationMgr(AnnotationObject).LineClicked = True
                    End If
                    If AnnotationObject = 0 Then
                        VisualReportMode = visualReportModeEnum.visualreportModeNone
                        Exit Sub
                    Else
                        tempVisualReportMode = visualReportModeEnum.visualreportModeGroupDrag
                        With AnnotationMgr(AnnotationObject)
                            If .Selected = False Then
                                AnnotationMgr.SelectAnnotation(WinEnum.WndVR, AnnotationObject)
                            End If
                        End With
                        FirstGraphic = True
                        AnnotationMgr(AnnotationObject).LineClicked = True
                    End If

            End Select
        End If

        ' For buttons other than left, this is the mode read on entry, so the setter runs its
        ' toolbar and tool updates again.
        VisualReportMode = tempVisualReportMode
    End Sub

    Private Sub VSDraw1_DragDrop(ByRef Index As Integer, ByRef Source As System.Windows.Forms.Control, ByRef X As Single, ByRef Y As Single)
    End Sub

    ''' <summary>
    ''' Returns the current annotation index, zero when there is none.
    ''' </summary>
    Friend Function getAnnotationIndex() As Integer
        getAnnotationIndex = AnnotationObject
    End Function

    ''' <summary>
    ''' Moves the annotation by the distance from the anchor set in vw_MouseDown; for example anchor
    ''' (100, 50) and drop (130, 40) give a delta of (30, -10).
    ''' </summary>
    Private Sub AnnotationDragDrop(ByRef Shift As Integer, ByRef X As Single, ByRef Y As Single)
        If EXE_Mode = True Then
            On Error Resume Next
        End If
        Dim DeltaX, DeltaY As Single
        DeltaX = X - AnchorX
        DeltaY = Y - AnchorY
        ' A drop with no movement leaves both the annotation and the mode as they are.
        If (DeltaX = 0) And (DeltaY = 0) Then Exit Sub
        If AnnotationObject > 0 Then
            AnnotationMgr.MoveAnnotation(AnnotationObject, DeltaX, DeltaY)
        End If
        ' After a real move the mode always returns to None, even when no annotation index is set.
        VisualReportMode = visualReportModeEnum.visualreportModeNone
    End Sub

    Private Sub SLD_TimeStep_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SLD_TimeStep.ValueChanged
        If EXE_Mode = True Then
            On Error Resume Next
        End If
        ' The wait cursor shows during the redraw and the earlier cursor is restored at the end.
        Dim OldCursor As System.Windows.Forms.Cursor = System.Windows.Forms.Cursor.Current

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        With SLD_TimeStep

            ' One slider unit is Frequency time steps; for example Value 12 with Frequency 5 gives
            ' step 60, and with TimeStep 0.01 and StartTime 0 the time is 0.6.
            CurrentStep = .Value * TransientControl.Frequency
            CurrentTime = CurrentStep * TransientControl.TimeStep + TransientControl.StartTime
        End With

        ' During SetupSlider only CurrentStep and CurrentTime are updated; the diagram is not
        ' redrawn.
        If SliderSetupActive = False Then
            ' The full report is redrawn only when the current image has a positive colour map
            ' entry and GetBit reports bit 3 of VRColorMapOptions; otherwise only the parameter
            ' value text is replaced.
            If ((VisualOutput.VRColorMaps(VisualOutput.CurrentVRImage) > 0) And GetBit(3, VisualOutput.VRColorMapOptions)) <> 0 Then
                DisplayVisualReport(False, CurrentStep)
            Else
                PlaceVRParameterValueTextOnDiagram(False, CurrentStep)
            End If
        End If
        ' Called directly so that the time label also follows changes made in code, such as by the
        ' step buttons.
        SLD_TimeStep_Scroll(SLD_TimeStep, New System.EventArgs())

        System.Windows.Forms.Cursor.Current = OldCursor
    End Sub



    Friend Sub SLD_TimeStep_Scroll(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SLD_TimeStep.Scroll
        If EXE_Mode = True Then
            On Error Resume Next
        End If
        Dim TimeStepValue As Integer
        Dim ValueString, SeekString As String

        With SLD_TimeStep
            ' Recomputes the step from the slider in the same way as SLD_TimeStep_Change, without
            ' relying on CurrentStep.
            TimeStepValue = .Value * TransientControl.Frequency
        End With
        ValueString = ""
        SeekString = FORMOutput.CurrentTimeText(TimeStepValue, True)
        ' The label reads "<Time in the current language>: <formatted time>", the time being
        ' formatted by FORMOutput.CurrentTimeText.
        ValueString = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Time", "", "", "", "") & ": " & SeekString

        LBL_TimeStep.Text = ValueString
    End Sub
    ''' <summary>
    ''' TimeStep -1 means "use CurrentStep"; because the parameter is ByRef, a caller variable
    ''' passed with -1 is overwritten with CurrentStep.
    ''' </summary>
    Friend Sub SetupSlider(Optional ByRef TimeStep As Integer = -1)
        SliderSetupActive = True
        If TimeStep = -1 Then TimeStep = CurrentStep
        Dim MaximumValue As Integer
        Dim MaximumTicks As Integer = 50

        With SLD_TimeStep
            Dim Factor As Integer = 0
            ' Finds the smallest whole Factor that leaves at most 50 ticks; for example
            ' TotalTimeSteps 1000 and Frequency 2 give 500 positions, and the loop stops at Factor
            ' 10 (500/10 = 50).
            Do
                Factor = Factor + 1
                If (TransientControl.TotalTimeSteps / TransientControl.Frequency) / Factor <= MaximumTicks Then Exit Do
            Loop

            ' Tick spacing and both change sizes equal Factor, so keyboard and page moves jump one
            ' tick.
            .TickFrequency = Factor
            .LargeChange = Factor
            .SmallChange = Factor

            .Minimum = 0
            ' The maximum is the number of slider units, rounded by NearLong; a zero or negative
            ' result is raised to 1 so the range is never empty.
            MaximumValue = NearLong(TransientControl.TotalTimeSteps / TransientControl.Frequency, False)
            If MaximumValue > 0 Then
                .Maximum = MaximumValue
            Else
                .Maximum = 1
            End If
            ' Integer division rounds down, so step 63 with Frequency 5 puts the slider at 12. If
            ' this changes Value, SLD_TimeStep_Change then sets CurrentStep to 60 but does not
            ' redraw.
            .Value = TimeStep \ TransientControl.Frequency

        End With
        SLD_TimeStep_Scroll(SLD_TimeStep, New System.EventArgs())

        ' The flag is cleared only after every property is set, so no intermediate value redraws
        ' the report.
        SliderSetupActive = False
    End Sub

    ''' <summary>
    ''' Draws the left, right and bottom edges only; the right and bottom lines use Width-1 and
    ''' Height-1 so they fall on the last visible pixel.
    ''' </summary>
    Private Sub VisualForm_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        'Draw a black outline around the form
        e.Graphics.DrawLine(Pens.Black, 0, 0, 0, Me.Height)
        e.Graphics.DrawLine(Pens.Black, Me.Width - 1, 0, Me.Width - 1, Me.Height)
        e.Graphics.DrawLine(Pens.Black, 0, Me.Height - 1, Me.Width, Me.Height - 1)
    End Sub

    ''' <summary>
    ''' Copies each label's current position back into its pipe or junction. The sign of the Tag
    ''' picks the collection and its absolute value the index: Tag "-7" goes to PipeObj(7), Tag "3"
    ''' to JctObj(3), and Tag "0" to JctObj(0); labels with non-numeric Tags are skipped.
    ''' </summary>
    Friend Sub UpdateLabelLocations()
        'update label info in case labels were moved
        Dim LBL As AFTDiagramLabel

        For Each LBL In LBL_ObjText
            If IsNumeric(LBL.Tag) Then
                If CInt(LBL.Tag) < 0 Then
                    PipeObj(Math.Abs(CInt(LBL.Tag))).VRLabelX = LBL.Left
                    PipeObj(Math.Abs(CInt(LBL.Tag))).VRLabelY = LBL.Top
                Else
                    JctObj(Math.Abs(CInt(LBL.Tag))).VRLabelX = LBL.Left
                    JctObj(Math.Abs(CInt(LBL.Tag))).VRLabelY = LBL.Top
                End If

            End If
        Next
    End Sub


    ''' <summary>
    ''' After a drop on the diagram the selection is cleared and the new title and legend positions
    ''' are stored.
    ''' </summary>
    Private Sub vw_DragDrop1(sender As Object, e As DragEventArgs) Handles DiagramVR.DragDrop
        DiagramVR.Selection.Clear()
        Me.StoreTextLocations()
    End Sub

    Private Sub vw_DragOver(sender As Object, e As DragEventArgs) Handles DiagramVR.DragOver

    End Sub

    Private Sub vw_MouseUp1(sender As Object, e As MouseEventArgs) Handles DiagramVR.MouseUp
        ' A middle-button release ends the pan that DiagramVR_MouseDown started and skips the rest
        ' of the handler.
        If e.Button = MouseButtons.Middle Then
            DiagramVR.Tool = DiagramVR.DefaultTool
            Exit Sub
        End If
        Dim JCT As AFTDiagramJunction
        Try
            ' Turns off the selection highlight on any temporary junctions; any exception here is
            ' swallowed.
            For Each JCT In TempJunctions
                JCT.AFTPaintSelected = False
            Next
        Catch ex As Exception

        End Try
        SetCursor()

        If e.Button = MouseButtons.Left Then
            Dim AnnoForm As AnnotationForm
            Select Case mvarVisualReportMode
                Case visualReportModeEnum.visualreportModeAnnotate
                    AnnoForm = New AnnotationForm
                    With AnnoForm
                        .ParentFormType = WinEnum.WndVR

                        ' The annotation drawn during the drag is taken out of the diagram and
                        ' handed to the modal AnnotationForm, which decides what is finally shown;
                        ' the z-order is then rebuilt.
                        DiagramVR.Document.Remove(GoCurrentAnnotation)
                        .ShowAnnotation(DiagramVR, GoCurrentAnnotation)

                        'Launch the new edit form
                        Dim MyResult As DialogResult
                        MyResult = .ShowDialog
                    End With
                    AnnotationMgr.SetZorders()

                Case visualReportModeEnum.visualreportModeNone
                    Dim propEnum As Northwoods.Go.GoCollectionEnumerator = DiagramVR.Selection.GetEnumerator

                Case visualReportModeEnum.visualreportModeAnnotationMove

                Case visualReportModeEnum.visualreportModePan
            End Select
            ' Turns selection back on after DiagramVR_MouseDown disabled it for annotation
            ' drawing.
            DiagramVR.AllowSelect = True
        End If
        ' With exactly one selected annotation, or the line of one, its index is recorded, and its
        ' location, size, line points and lockedalign are copied into its RENVEVIAAnnotation's
        ' GoAnnotation, so the stored annotation follows moves and resizes.
        If DiagramVR.Selection.Count = 1 Then
            If TypeOf (DiagramVR.Selection.First) Is RENVEVIADiagramAnnotation Then
                Dim lbl As RENVEVIADiagramAnnotation = CType(DiagramVR.Selection.First, RENVEVIADiagramAnnotation)
                AnnotationObject = AnnotationMgr.GetAnnotationIndex(lbl)
                If lbl.RENVEVIAAnnotation IsNot Nothing Then
                    lbl.RENVEVIAAnnotation.GoAnnotation.Location = lbl.Location
                    lbl.RENVEVIAAnnotation.GoAnnotation.Size = lbl.Size
                    lbl.RENVEVIAAnnotation.GoAnnotation.Line.Size = lbl.Line.Size
                    lbl.RENVEVIAAnnotation.GoAnnotation.Line.SetPoints(New System.Drawing.PointF() {lbl.Line.GetPoint(0), lbl.Line.GetPoint(1)})
                    lbl.RENVEVIAAnnotation.GoAnnotation.Line.lockedalign = lbl.Line.lockedalign
                End If
            End If
            If TypeOf (DiagramVR.Selection.First) Is AFTDiagramAnnotationLine Then
                Dim lbl As RENVEVIADiagramAnnotation = CType(DiagramVR.Selection.First, AFTDiagramAnnotationLine).parentAnnotation
                AnnotationObject = AnnotationMgr.GetAnnotationIndex(lbl)
                If lbl.RENVEVIAAnnotation IsNot Nothing Then
                    lbl.RENVEVIAAnnotation.GoAnnotation.Location = lbl.Location
                    lbl.RENVEVIAAnnotation.GoAnnotation.Size = lbl.Size
                    lbl.RENVEVIAAnnotation.GoAnnotation.Line.SetPoints(New System.Drawing.PointF() {lbl.Line.GetPoint(0), lbl.Line.GetPoint(1)})
                    lbl.RENVEVIAAnnotation.GoAnnotation.Line.lockedalign = lbl.Line.lockedalign
                End If
            End If

        Else
            ' With zero or several objects selected the selection is cleared, so only a single
            ' selection survives a mouse-up.
            DiagramVR.Selection.Clear()
        End If
        ChangeMenus(MenuSchemeEnum.SCHEME_VISUAL_REPORT)
        ' Any mode other than pan returns to None, so each annotation creation lasts for one drag
        ' only.
        If VisualReportMode <> visualReportModeEnum.visualreportModePan Then
            VisualReportMode = visualReportModeEnum.visualreportModeNone
        End If
        DiagramVR.Invalidate()
        ' A junction or pipe recorded by DiagramVR_MouseDown never stays selected after the mouse
        ' is released.
        If SelectedGoObject IsNot Nothing Then
            Select Case True
                Case TypeOf (SelectedGoObject) Is AFTDiagramJunction, TypeOf (SelectedGoObject) Is AFTDiagramPipe
                    DiagramVR.Selection.Clear()
            End Select
        End If
        ' Writes the label positions back to the pipes and junctions and the title and legend
        ' positions to VisualOutput.
        UpdateLabelLocations()
        StoreTextLocations()
    End Sub
    Private Sub vw_ObjectGotSelection(ByVal sender As System.Object, ByVal e As Northwoods.Go.GoSelectionEventArgs) Handles DiagramVR.ObjectGotSelection
        ' Only text, annotations, annotation lines and the legend may be selected; anything else
        ' is removed from the selection as soon as it is added.
        If TypeOf (e.GoObject) Is Northwoods.Go.GoText Or TypeOf (e.GoObject) Is RENVEVIADiagramAnnotation Or TypeOf (e.GoObject) Is AFTDiagramAnnotationLine Or
     TypeOf (e.GoObject) Is GoAFTLegend Then
            'it is okay
        Else
            DiagramVR.Selection.Remove(e.GoObject)
        End If
        StoreTextLocations()
    End Sub
    ''' <summary>
    ''' Document point of the last mouse-down; DiagramVR_MouseMove compares its X with the current
    ''' point to pick the rubber-band style.
    ''' </summary>
    Private StartPoint As System.Drawing.PointF
    ''' <summary>
    ''' Annotation being drawn: created in DiagramVR_MouseDown, resized in DiagramVR_MouseMove and
    ''' handed to the dialog in vw_MouseUp1.
    ''' </summary>
    Private GoCurrentAnnotation As RENVEVIADiagramAnnotation
    ''' <summary>
    ''' Object the last left click resolved to; vw_MouseUp1 clears the selection when it is a
    ''' junction or pipe.
    ''' </summary>
    Private SelectedGoObject As Northwoods.Go.GoObject
    ''' <summary>
    ''' Junctions whose AFTPaintSelected flag vw_MouseUp1 resets.
    ''' </summary>
    Private TempJunctions As New List(Of AFTDiagramJunction)
    Private Sub DiagramVR_MouseDown(sender As Object, e As MouseEventArgs) Handles DiagramVR.MouseDown
        Dim newSelection As Northwoods.Go.GoObject = Nothing
        ' The per-click state is reset first, so results from an earlier click never carry over.
        StartPoint = DiagramVR.LastInput.DocPoint
        GoCurrentAnnotation = Nothing
        SelectedGoObject = Nothing
        ' Middle-button panning is allowed only when the mouse wheel is not disabled; vw_MouseUp1
        ' restores the default tool afterwards.
        If (e.Button = Windows.Forms.MouseButtons.Middle) And Not DisableMouseWheel Then
            DiagramVR.Tool = New AFTPan(DiagramVR)
            Exit Sub
        End If
        Dim thingy As Northwoods.Go.GoObject

        If e.Button = MouseButtons.Left Then

            Select Case mvarVisualReportMode
                Case visualReportModeEnum.visualreportModeAnnotate
                    ' Selection is turned off while drawing, and the new annotation starts at the
                    ' click as a 1x1 box that DiagramVR_MouseMove then enlarges.
                    DiagramVR.AllowSelect = False
                    'format new goannotation as containing an aftannotation object
                    GoCurrentAnnotation = New RENVEVIADiagramAnnotation
                    GoCurrentAnnotation.Position = DiagramVR.LastInput.DocPoint
                    GoCurrentAnnotation.Size = New System.Drawing.SizeF(1, 1)
                    DiagramVR.Document.Add(GoCurrentAnnotation)
                    DiagramVR.Document.LinksLayer.MoveAfter(Nothing, GoCurrentAnnotation)
                Case visualReportModeEnum.visualreportModeNone
                    ' Picks the object under the point after the current selection has been
                    ' cleared.
                    thingy = DiagramVR.PickObject(True, True, DiagramVR.LastInput.DocPoint, False)
                    DiagramVR.Selection.Clear()
                    If thingy IsNot Nothing Then

                        Select Case True
                            ' Labels and pipe links resolve to their parent. A label is also
                            ' selected and given a zero-length DoMove from its own location;
                            ' errors there are ignored.
                            Case TypeOf (thingy) Is AFTDiagramLabel, TypeOf (thingy) Is RENVEVIADiagramPipeRealLink
                                newSelection = thingy.Parent
                                If TypeOf (thingy) Is AFTDiagramLabel Then
                                    Try
                                        DiagramVR.Selection.Add(thingy)
                                        thingy.DoMove(DiagramVR, thingy.Location, thingy.Location)
                                    Catch ex As Exception

                                    End Try
                                End If
                            Case TypeOf (thingy) Is AFTDiagramImage, TypeOf (thingy) Is RENVEVIADiagramAnnotation, TypeOf (thingy) Is AFTDiagramPipe, TypeOf (thingy) Is AFTDiagramAnnotationLine
                                newSelection = thingy
                            Case TypeOf (thingy) Is AFTDiagramJunction
                                ' A junction resolves to its image rather than to itself.
                                newSelection = CType(thingy, AFTDiagramJunction).Image
                            Case Else
                                ' Any other picked object is only repainted and nothing is
                                ' recorded for it.
                                thingy.InvalidateViews()
                        End Select
                        If newSelection IsNot Nothing Then
                            SelectedGoObject = newSelection
                        End If
                    End If

            End Select

        End If
        StoreTextLocations()
    End Sub

    ''' <summary>
    ''' When False, changes to the zoom track bar do not zoom the diagram, so the track value can be
    ''' set without zooming again.
    ''' </summary>
    Private _tb_ZoomGlobalTrackEnable As Boolean = True
    Friend Property tb_ZoomGlobalTrackEnable As Boolean
        Get
            Return _tb_ZoomGlobalTrackEnable
        End Get
        Set(value As Boolean)
            _tb_ZoomGlobalTrackEnable = value
        End Set
    End Property
    Private Sub tb_ZoomGlobalTrack_ValueChanged1(sender As Object, e As EventArgs) Handles tb_ZoomGlobalTrack.EditValueChanged
        If tb_ZoomGlobalTrackEnable Then FORMMenus.DoZoom(tb_ZoomGlobalTrack.EditValue.ToString, DiagramVR)

        ' The step size is 10 above 20 percent and 1 at 20 or below; for example 35 steps by 10
        ' and 15 by 1.
        If tb_ZoomGlobalTrack.EditValue > 20 Then
            RepositoryItemZoomTrackBar1.SmallChange = 10
        ElseIf (tb_ZoomGlobalTrack.EditValue <= 20 And tb_ZoomGlobalTrack.EditValue >= 10) Then
            RepositoryItemZoomTrackBar1.SmallChange = 1
        ElseIf tb_ZoomGlobalTrack.EditValue < 10 Then
            RepositoryItemZoomTrackBar1.SmallChange = 1
        End If
    End Sub

    Private Sub RepositoryItemZoomTrackBar1_ButtonPressed(sender As Object, e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles RepositoryItemZoomTrackBar1.ButtonPressed
        ' Snaps the value down to a multiple of the step size; for example 37 with SmallChange 10
        ' becomes 30.
        tb_ZoomGlobalTrack.EditValue = tb_ZoomGlobalTrack.EditValue - (tb_ZoomGlobalTrack.EditValue Mod RepositoryItemZoomTrackBar1.SmallChange)
    End Sub

    Private Sub tb_Zoom100_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles tb_Zoom100.ItemClick
        '100 percent
        FORMMenus.DoZoom("100", DiagramVR)
    End Sub

    Private Sub tb_ZoomFit_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles tb_ZoomFit.ItemClick
        'Fit to window
        FORMMenus.DoZoom("Fit", DiagramVR)
    End Sub

    Private Sub DiagramVR_MouseHover(sender As Object, e As EventArgs) Handles DiagramVR.MouseHover
        SetCursor()

    End Sub
    ''' <summary>
    ''' Only switches the diagram to a cross cursor in annotate mode; in other modes the cursor is
    ''' left as it is.
    ''' </summary>
    Public Sub SetCursor()
        If mvarVisualReportMode = visualReportModeEnum.visualreportModeAnnotate Then
            DiagramVR.Cursor = Cursors.Cross
        End If
    End Sub

    ''' <summary>
    ''' Leaving the diagram hides a visible magnifier; DiagramVR_MouseMove brings it back.
    ''' </summary>
    Private Sub DiagramVR_MouseLeave(sender As Object, e As EventArgs) Handles DiagramVR.MouseLeave
        SetCursor()

        If FormMagnifierVR Is Nothing Then
            Exit Sub
        End If
        If FormMagnifierVR.Visible Then
            FormMagnifierVR.MagnifierHide()
        End If
    End Sub

    Private Sub DiagramVR_MouseEnter(sender As Object, e As EventArgs) Handles DiagramVR.MouseEnter
        SetCursor()
    End Sub

    Private Sub DiagramVR_MouseMove(sender As Object, e As MouseEventArgs) Handles DiagramVR.MouseMove
        ' Middle-button drags are left to the pan tool.
        If (e.Button = Windows.Forms.MouseButtons.Middle) Then Exit Sub
        SetCursor()
        Dim docpoint As PointF, X, Y As Integer
        docpoint = DiagramVR.LastInput.DocPoint
        ' The document point is converted to whole numbers before it is used to size the
        ' annotation.
        X = docpoint.X
        Y = docpoint.Y

        If e.Button = MouseButtons.Left Then
            If TypeOf DiagramVR.Tool Is Northwoods.Go.GoToolRubberBanding Then
            ElseIf TypeOf DiagramVR.Tool Is Northwoods.Go.GoToolDragging Then
            End If
            ' Dragging to the right selects only objects wholly inside the band, dragging to the
            ' left anything it touches; for example a start X of 100 and a current X of 150 select
            ' only contained objects.
            If StartPoint.X < docpoint.X Then
                DiagramVR.SelectInRectangleStyle = Northwoods.Go.GoPickInRectangleStyle.SelectableOnlyContained
            Else
                DiagramVR.SelectInRectangleStyle = Northwoods.Go.GoPickInRectangleStyle.SelectableOnlyIntersectsBounds
            End If


            Select Case mvarVisualReportMode
                Case visualReportModeEnum.visualreportModeAnnotate
                    'Set the upperleft corner of the inserted text block 
                    GoCurrentAnnotation.Size = New System.Drawing.SizeF(X - GoCurrentAnnotation.Left, Y - GoCurrentAnnotation.Top)
                    FORMMDI.displayStatus(docpoint.ToString & " " & GoCurrentAnnotation.Location.ToString & " " & GoCurrentAnnotation.Size.ToString & " " & Now)
                Case visualReportModeEnum.visualreportModeNone


                Case visualReportModeEnum.visualreportModePan

            End Select

        End If

        StoreTextLocations()

        If FormMagnifierVR Is Nothing Then
            Exit Sub
        End If
        ' While the magnifier is turned on it follows the cursor; this is where it is actually
        ' shown.
        If FormMagnifierVR.MagnifierVisible Then
            FormMagnifierVR.MagnifierShow(DiagramVR, docpoint, e.Location)
        End If
    End Sub

    Private Sub DiagramVR_ObjectDoubleClicked(sender As Object, e As Northwoods.Go.GoObjectEventArgs) Handles DiagramVR.ObjectDoubleClicked
        Dim ANN As RENVEVIADiagramAnnotation = Nothing
        ' Only annotations are acted on; other kinds of object fall through without effect.
        Select Case True
            Case TypeOf (e.GoObject.ParentNode) Is AFTDiagramJunction, TypeOf (e.GoObject.ParentNode) Is AFTDiagramLabel
                If TypeOf (e.GoObject.ParentNode) Is AFTDiagramLabel Then

                End If
            Case TypeOf (e.GoObject.ParentNode) Is AFTDiagramImage
            Case TypeOf (e.GoObject.ParentNode) Is AFTDiagramPipe
            Case TypeOf (e.GoObject.ParentNode) Is RENVEVIADiagramAnnotation
                ANN = CType(e.GoObject.ParentNode, RENVEVIADiagramAnnotation)
        End Select
        If ANN IsNot Nothing Then
            ' Annotations that also appear on the Workspace are refused here with a warning; all
            ' others are edited through AnnotationMgr.
            If ANN.RENVEVIAAnnotation.IsShownOnWorkspace Then
                Dim message As String = "This annotation cannot be edited on the Visual Report because it is a Workspace annotation. You can only edit this annotation on the Workspace."
                Call ShowMessage(message, MessageBoxButtons.OK, MessageBoxIcon.Warning, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            Else
                AnnotationMgr.DoAnnotationDoubleClick(WinEnum.WndVR, ANN)
            End If
        End If

        StoreTextLocations()
    End Sub

    Private Sub BTN_TimeStep_ToBeginning_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_TimeStep_ToBeginning.Click
        With SLD_TimeStep
            ' Setting Value raises ValueChanged, which recomputes the step and redraws the report.
            .Value = .Minimum
        End With
    End Sub

    Private Sub BTN_TimeStep_BackOne_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_TimeStep_BackOne.Click
        With SLD_TimeStep
            ' Moves back one slider unit, that is Frequency time steps, and stops at the minimum.
            If .Value > .Minimum Then .Value = .Value - 1
        End With
    End Sub

    Private Sub BTN_TimeStep_ForwardOne_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_TimeStep_ForwardOne.Click
        With SLD_TimeStep
            ' Moves forward one slider unit and stops at the maximum.
            If .Value < .Maximum Then .Value = .Value + 1
        End With
    End Sub

    Private Sub BTN_TimeStep_ToEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_TimeStep_ToEnd.Click
        With SLD_TimeStep
            .Value = .Maximum
        End With
    End Sub

    ''' <summary>
    ''' Copies the title and legend positions into VisualOutput; most mouse handlers call this so
    ''' the stored positions follow drags.
    ''' </summary>
    Private Sub StoreTextLocations()
        VisualOutput.VRTitleX = LBL_Title.Left
        VisualOutput.VRTitleY = LBL_Title.Top
        VisualOutput.VRLegendX = PIC_Legend.Left
        VisualOutput.VRLegendY = PIC_Legend.Top
    End Sub

    Private Sub DiagramVR_MouseWheel(sender As Object, e As MouseEventArgs) Handles DiagramVR.MouseWheel
        If DisableMouseWheel Then Exit Sub

        If e.Button = MouseButtons.None Then
            Dim arg As Northwoods.Go.GoInputEventArgs
            arg = DiagramVR.LastInput
            Dim Docpos As System.Drawing.PointF = DiagramVR.DocPosition
            ' Each wheel event scales the zoom by 1 + Delta/2400; a standard notch of 120 gives
            ' x1.05 and -120 gives x0.95, so scale 1.0 becomes 1.05. The result is kept between
            ' 1e-8 and 2.
            Dim v As Single = DiagramVR.DocScale * (1 + arg.Delta / 2400.0F)
            If v > 2 Then
                v = 2
            End If
            If v < 0.00000001 Then
                v = 0.00000001
            End If
            DiagramVR.DocScale = v

            Dim newpos As System.Drawing.PointF = DiagramVR.ConvertViewToDoc(arg.ViewPoint)
            ' Moves the view so that the document point under the cursor before zooming stays
            ' under it afterwards.
            DiagramVR.DocPosition = New System.Drawing.PointF(Docpos.X + arg.DocPoint.X - newpos.X, Docpos.Y + arg.DocPoint.Y - newpos.Y)
        End If
    End Sub

    Private Sub VisualForm_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        ' Marks every key character as handled, so no control on the form processes typed
        ' characters.
        e.Handled = True
    End Sub

    Friend Sub EnablePipeAnimation()

    End Sub
    Friend Sub DisablePipeAnimation()

    End Sub
    ''' <summary>
    ''' Returns, through the ByRef parameters, a factor FactorY and an offset OffsetY that convert
    ''' values for the given output parameter into ConverToUnits. OffsetY is always reset to 0, but
    ''' for parameters not listed FactorY keeps the caller's value.
    ''' </summary>
    Friend Sub SetUnitConversionFactors(ByVal OutputParameter As transFilePipeEnum, ByVal ConverToUnits As String, ByRef FactorY As Single, ByRef OffsetY As Single)
        Dim OffsetReferenceUnit As String
        Dim OffsetFactor As Single
        OffsetY = 0

        Select Case OutputParameter
            Case transFilePipeEnum.transFilePipePressureStag, transFilePipeEnum.transFilePipePressureStatic
                ' Absolute pressure units convert straight from psia. For other units,
                ' CnvToAbsPress supplies an offset factor and an absolute reference unit; FactorY
                ' converts psia to that unit and OffsetY becomes 1 minus the offset factor.
                If IsPressAbsolute(ConverToUnits) Then
                    FactorY = ConvertPressure(1, "psia", ConverToUnits, -1)
                Else
                    CnvToAbsPress(1, ConverToUnits, OffsetFactor, OffsetReferenceUnit)
                    FactorY = ConvertPressure(1, "psia", OffsetReferenceUnit, -1)
                    OffsetY = 1 - OffsetFactor
                End If
            Case transFilePipeEnum.transFilePipeEGL, transFilePipeEnum.transFilePipeHGL, transFilePipeEnum.transFilePipeElevation, transFilePipeEnum.transFilePipeLiquidHeight, transFilePipeEnum.transFilePipeLiquidElevation
                FactorY = Convert_From_Feet(ConverToUnits)
            Case transFilePipeEnum.transFilePipeMassFlow, transFilePipeEnum.transFilePipeMassFlowUp, transFilePipeEnum.transFilePipeMassFlowDown
                FactorY = Convert_from_lbm_s(ConverToUnits)
            Case transFilePipeEnum.transFilePipeMassFlowIntegrated, transFilePipeEnum.transFilePipeMassFlowUpIntegrated, transFilePipeEnum.transFilePipeMassFlowDownIntegrated
                FactorY = Convert_From_lbm(ConverToUnits)
            Case transFilePipeEnum.transFilePipeVolFlow, transFilePipeEnum.transFilePipeVolFlowUp, transFilePipeEnum.transFilePipeVolFlowDown
                FactorY = Convert_From_CFS(ConverToUnits)
            Case transFilePipeEnum.transFilePipeVolFlowIntegrated, transFilePipeEnum.transFilePipeVolFlowUpIntegrated, transFilePipeEnum.transFilePipeVolFlowDownIntegrated
                FactorY = Convert_From_Feet_Cubed(ConverToUnits)
            Case transFilePipeEnum.transFilePipeVelocity, transFilePipeEnum.transFilePipeVelocityUp, transFilePipeEnum.transFilePipeVelocityDown
                FactorY = Convert_From_FPS(ConverToUnits)
            Case transFilePipeEnum.transFilePipeVaporVolume
                FactorY = Convert_From_Feet_Cubed(ConverToUnits)
            Case transFilePipeEnum.transFilePctLiquidFull
                FactorY = Convert_From_decimal(ConverToUnits)
            ' These parameters take no unit conversion, so their factor is 1.
            Case transFilePipeEnum.transFileLiquidStation
                FactorY = 1
            Case transFilePipeEnum.transFilePipeVmVsm
                FactorY = 1
            Case transFilePipeEnum.transFilePipeIm
                FactorY = Convert_From_FtPerFt(ConverToUnits)
            Case transFilePipeEnum.transFilePipeFFactor
                FactorY = 1
            Case Else
        End Select
    End Sub
    Private Sub AftLabelPoweredBy1_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles AftLabelPoweredBy1.ItemClick
        ' Opens the product web page with the system's default handler.
        System.Diagnostics.Process.Start("https://www.flowsoftware.example/PSIM")
    End Sub

    Private Sub BTN_AlertText_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BTN_AlertText.ItemClick
        ' Passes the click to FORMMDI's alert text handler.
        FORMMDI.BTN_AlertText_Click(sender, e)
    End Sub


    ''' <summary>
    ''' Turning the magnifier off hides it at once. Turning it on only sets the flag and keeps it on
    ''' top; DiagramVR_MouseMove shows it when the cursor next moves. The toolbar icon is swapped to
    ''' show the state.
    ''' </summary>
    Friend Sub MagnifierShowOrHide()
        If FormMagnifierVR.MagnifierVisible Then
            FormMagnifierVR.MagnifierVisible = False
            FormMagnifierVR.Hide()
            FORMMDI.tsbMagnifierVR.ImageOptions.Image = My.Resources.AFT16_Fisheye
        Else
            FormMagnifierVR.MagnifierVisible = True
            FormMagnifierVR.TopMost = True
            FORMMDI.tsbMagnifierVR.ImageOptions.Image = My.Resources.AFT16_FisheyeChecked
        End If
    End Sub
    Friend Sub MagnifierZoom(ByVal ZoomLevel As WrkspaceMagnifier.MagnifierZoomEnum)
        ' All three zoom checks are cleared first, so just the matching one ends up checked; a
        ' value that matches none leaves all unchecked and the magnifier zoom unchanged.
        FORMMDI.tb_Workspace_Magnifier_ZoomSize100.Checked = False
        FORMMDI.tb_Workspace_Magnifier_ZoomSize200.Checked = False
        FORMMDI.tb_Workspace_Magnifier_ZoomSize50.Checked = False
        Select Case ZoomLevel
            Case WrkspaceMagnifier.MagnifierZoomEnum.Zoom100
                FormMagnifierVR.MagnifierZoom = WrkspaceMagnifier.MagnifierZoomEnum.Zoom100
                FORMMDI.tb_Workspace_Magnifier_ZoomSize100.Checked = True
            Case WrkspaceMagnifier.MagnifierZoomEnum.Zoom200
                FormMagnifierVR.MagnifierZoom = WrkspaceMagnifier.MagnifierZoomEnum.Zoom200
                FORMMDI.tb_Workspace_Magnifier_ZoomSize200.Checked = True
            Case WrkspaceMagnifier.MagnifierZoomEnum.Zoom50
                FormMagnifierVR.MagnifierZoom = WrkspaceMagnifier.MagnifierZoomEnum.Zoom50
                FORMMDI.tb_Workspace_Magnifier_ZoomSize50.Checked = True
        End Select
    End Sub
    Friend Sub MagnifierSize(ByVal SizeLevel As WrkspaceMagnifier.MagnifierSizeEnum)
        ' Same pattern as MagnifierZoom: clear all three size checks, then set the magnifier size
        ' and check only the matching one.
        FORMMDI.tb_Workspace_Magnifier_EyeSizeLarge.Checked = False
        FORMMDI.tb_Workspace_Magnifier_EyeSizeMedium.Checked = False
        FORMMDI.tb_Workspace_Magnifier_EyeSizeSmall.Checked = False
        Select Case SizeLevel
            Case WrkspaceMagnifier.MagnifierSizeEnum.Large
                FormMagnifierVR.MagnifierSize = WrkspaceMagnifier.MagnifierSizeEnum.Large
                FORMMDI.tb_Workspace_Magnifier_EyeSizeLarge.Checked = True
            Case WrkspaceMagnifier.MagnifierSizeEnum.Medium
                FormMagnifierVR.MagnifierSize = WrkspaceMagnifier.MagnifierSizeEnum.Medium
                FORMMDI.tb_Workspace_Magnifier_EyeSizeMedium.Checked = True
            Case WrkspaceMagnifier.MagnifierSizeEnum.Small
                FormMagnifierVR.MagnifierSize = WrkspaceMagnifier.MagnifierSizeEnum.Small
                FORMMDI.tb_Workspace_Magnifier_EyeSizeSmall.Checked = True
        End Select
    End Sub
End Class
