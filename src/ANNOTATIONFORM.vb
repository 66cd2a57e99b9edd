' Edits one annotation (a text box with an optional line, image and text) or applies shared
' settings to a list of them, using a live preview in DiagramAn. LoadStaticInfo must fill the
' combos and scenario list before LoadObjData can map stored values to list positions.
' ShowAnnotation (workspace or visual report diagram) and ShowManagerAnnotation (one manager
' entry, or a global edit when ObjIndex is 0) both run LoadStaticInfo and then LoadObjData.
' Control handlers push each change onto the preview copy GoAnnot, and colors are kept in
' ColorsDefined. On OK, TransferAnnotationData copies the controls and the preview's text and font
' into the target CAnnotation, the geometry comes from CurrentGoAnnotation, and the diagram object
' is moved onto the workspace or visual report document; in global mode GlobalAnnotEdit copies the
' chosen fields to every listed annotation instead.
Imports C1.Win.C1FlexGrid.Classic
Imports C1.Win.C1FlexGrid
Imports Northwoods.Go.Draw
Partial Friend Class AnnotationForm
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Usage mode set by ShowAnnotation or ShowManagerAnnotation. Only formUsageGlobalEdit changes
    ''' behaviour: BTN_OK_Click then goes through GlobalAnnotEdit, and TransferAnnotationData skips
    ''' its new-object scenario default.
    ''' </summary>
    Private Enum formusageEnum
        formUsageWorkspace = 1
        formUsageVisualReport = 2
        formUsageManagerEdit = 3
        formUsageGlobalEdit = 4
    End Enum
    ''' <summary>
    ''' The diagram annotation the dialog was opened on. BTN_OK_Click reads its bounds, line points
    ''' and lockedalign as the final geometry. ShowManagerAnnotation leaves it unset in global edit,
    ''' where OK does not read it.
    ''' </summary>
    Friend CurrentGoAnnotation As RENVEVIADiagramAnnotation
    ''' <summary>
    ''' Not assigned in this class. It is passed to IsAnnotationInScenario, ImageIndex and
    ''' CreateVSDrawObj, and BTN_OK_Click compares it with the annotation's OwnerForm.
    ''' </summary>
    Friend ParentFormType As Integer
    ''' <summary>
    ''' 0 means a new annotation, or a global edit when reached through ShowManagerAnnotation.
    ''' Otherwise it is the annotation's index in AnnotationMgr. BTN_OK_Click overwrites it with the
    ''' index of the stored entry.
    ''' </summary>
    Friend ObjIndex As Integer
    Friend AnchorX As Single
    Friend AnchorY As Single
    Friend StretchX As Single
    Friend StretchY As Single
    ''' <summary>
    ''' Slot 0 is text, 1 border, 2 fill and 3 line. LoadObjData fills the slots, the color pickers
    ''' update them, and TransferAnnotationData writes them back.
    ''' </summary>
    Dim ColorsDefined(3) As Color
    Dim LocalAnnotationFont As Font
    ''' <summary>
    ''' Preview annotation shown in DiagramAn. LoadObjData replaces this initial instance with a
    ''' copy of the source. TransferAnnotationData reads Text and TextFont from it, so the preview's
    ''' text and font are what get saved. For a new annotation, BTN_OK_Click passes this object to
    ''' AnnotationMgr.CreateNew.
    ''' </summary>
    Dim GoAnnot As New RENVEVIADiagramAnnotation
    Dim mvarFormUsageType As formusageEnum
    ''' <summary>
    ''' Manager indices to change in a global edit. ShowManagerAnnotation fills it and sets it to
    ''' Nothing once the dialog closes; entries of 0 or less are skipped.
    ''' </summary>
    Dim mvarEditAnnotList As CodeBase.CDynArray
    ''' <summary>
    ''' Template built from the form in a global edit; the PipeSameAsForm grid picks which of its
    ''' fields reach each listed annotation.
    ''' </summary>
    Friend TempAnnotation As CodeBase.CAnnotation
    ''' <summary>
    ''' 1 for the workspace, 2 for the visual report, set in ShowAnnotation. ShowManagerAnnotation
    ''' takes it from the annotation it edits.
    ''' </summary>
    Dim OwnerForm As Integer
    ''' <summary>
    ''' Builds a template from the controls with IsTempObj True, so its anchor is forced to
    ''' workspace. PipeSameAsForm lets the user pick which fields to copy, and CopyDataFromGrid is
    ''' applied to every listed annotation only when that dialog returns OK. Cancel there changes
    ''' nothing.
    ''' </summary>
    Private Sub GlobalAnnotEdit()
        TempAnnotation = New CAnnotation(New RENVEVIADiagramAnnotation)
        TransferAnnotationData(TempAnnotation, True)
        With New PipeSameAsForm
            .OtherObjTag = 0
            .OtherObjIndex = 0
            .ShowAnnotationSameAs(Me, TempAnnotation)
            If .DialogResult = Windows.Forms.DialogResult.OK Then
                Dim base As Integer
                Dim Index As Integer
                ' The list is walked from 1 to NumElements, each element read as a manager index.
                For Index = 1 To mvarEditAnnotList.NumElements
                    base = CInt(mvarEditAnnotList.Element(Index))
                    If base > 0 Then
                        AnnotationMgr.Annotation(base).CopyDataFromGrid(TempAnnotation, .GRD_SpecificPipeChanges)
                    End If
                Next
            End If
        End With
    End Sub
    Private Sub LoadObjData(ByRef TempAnnotObj As CodeBase.CAnnotation)
        'Load the data into the form from the object passed in.  This object may be
        'the actual object in a manager list or a temporary object from the annotation form.
        On Error Resume Next
        Dim MgrIndex As Integer
        Dim index As Integer

        With TempAnnotObj
            ' 1 means junction and 2 means pipe; any other value falls to workspace. The stored
            ' tag becomes an array index through JctIndexFromTag or PipeIndexFromTag, and
            ' AFTListGetIndex turns that into a combo position. These lookups need LoadStaticInfo
            ' to have run first.
            Select Case .AnchorType
                Case 1
                    OPT_AnchorTo_Junction.Checked = True
                    index = CodeBase.JctIndexFromTag(.AnchorObjTag)
                    CMB_AnchorJct.SelectedIndex = CMB_AnchorJct.AFTListGetIndex(index)
                Case 2
                    OPT_AnchorTo_Pipe.Checked = True
                    index = CodeBase.PipeIndexFromTag(.AnchorObjTag)
                    CMB_AnchorPipe.SelectedIndex = CMB_AnchorPipe.AFTListGetIndex(index)
                Case Else
                    OPT_AnchorTo_Workspace.Checked = True
            End Select
            CHK_ShowOnVR.Checked = .ShowOnVR
            'load current and other scendarios
            If .ShowInAllScenarios Then
                OPT_ShowOnlyIn_All.Checked = True
            Else
                OPT_ShowOnlyIn_These.Checked = True
                ' Ticks each scenario that the annotation lists for ParentFormType, matched by the
                ' scenario's name.
                For MgrIndex = 0 To LST_ShowInScenario.AFTList.Count - 1
                    If .IsAnnotationInScenario(ParentFormType, LST_ShowInScenario.AFTList(MgrIndex).Name) Then
                        LST_ShowInScenario.SetItemChecked(MgrIndex, True)
                    End If
                Next
                'If Only one is selected see if it is current one, if so, set Current to true
                If LST_ShowInScenario.CheckedItems.Count = 1 Then
                    If LST_ShowInScenario.AFTListItemDataIsChecked(ScenarioMgr.CurrentPathName) Then OPT_ShowOnlyIn_Current.Checked = True
                End If

            End If
            'text
            CHK_ShowText.Checked = .ShowText
            ColorsDefined(0) = (.TextColor)
            LocalAnnotationFont = .Font
            'TextBox
            CHK_ShowTextBox.Checked = .ShowTextBox
            CMB_Shape.SelectedIndex = CMB_Shape.AFTListGetIndex((.Shape))
            CMB_BorderStyle.SelectedIndex = CMB_BorderStyle.AFTListGetIndex(.BorderStyle)
            ' Setting a TrackBar's Value in code does not raise Scroll, so the matching label is
            ' written here by hand.
            tbWidth.Value = .BorderThickness
            lblWidth.Text = .BorderThickness
            ColorsDefined(1) = (.BorderColor)
            ColorsDefined(2) = (.FillColor)
            tbRad.Value = .CornerRadius
            'Line
            CHK_ShowLine.Checked = .ShowLine
            CMB_LineStyle.SelectedIndex = CMB_LineStyle.AFTListGetIndex(.LineStyle)
            tbLineThick.Value = .LineThickness
            lblLineWidth.Text = .LineThickness
            ColorsDefined(3) = (.LineColor)
            CHK_StartArrow.Checked = .ShowStartArrow
            CHK_EndArrow.Checked = .ShowEndArrow
            tbArrowsize.Value = .ArrowSize
            lblArrowSize.Text = .ArrowSize

            txt_ImagePath.Text = .ImagePath
            'load into GoView
            GoAnnot = TempAnnotObj.GoAnnotation.Copy
            ' The preview gets its own copy of the line, so moving its points below does not move
            ' the original's line; the copy is anchored to the preview box, which OK keeps for a new note.
            GoAnnot.Line = TempAnnotObj.GoAnnotation.Line.Copy
            GoAnnot.Line.parentAnnotation = GoAnnot
            ' Fixes the preview box at (32,32) with size 256x160, so its bottom center is
            ' x=32+128=160, y=32+160=192.
            GoAnnot.Top = 32
            GoAnnot.Left = 32
            GoAnnot.Width = 256
            GoAnnot.Height = 160
            ' The preview cannot be selected, resized or moved; BTN_OK_Click turns all three back
            ' on for the stored object.
            GoAnnot.Selectable = False
            GoAnnot.Resizable = False
            GoAnnot.Movable = False


            ' Point 1 is placed at the box's bottom center (160,192) and point 0 at (160,288), 96
            ' below it, so the preview always shows a vertical line under the box whatever the
            ' source geometry.
            GoAnnot.Line.SetPoint(1, New PointF(160, 192))
            GoAnnot.Line.lockedalign = ContentAlignment.BottomCenter
            GoAnnot.Line.SetPoint(0, New PointF(160, 288))
            DiagramAn.ShowHorizontalScrollBar = Northwoods.Go.GoViewScrollBarVisibility.IfNeeded
            DiagramAn.ShowVerticalScrollBar = Northwoods.Go.GoViewScrollBarVisibility.IfNeeded
            ' Uses the same grid style as the workspace diagram.
            DiagramAn.GridStyle = FORMWorkspace.DiagramWS.GridStyle
            ' The line is added before the box, the same order BTN_OK_Click uses when adding to
            ' the workspace or visual report.
            DiagramAn.Document.Add(GoAnnot.Line)
            DiagramAn.Document.Add(GoAnnot)

            ' ZOrder 0 selects Top and any other value selects Bottom; TransferAnnotationData
            ' writes only 0 or -1.
            Select Case (.ZOrder)
                Case 0
                    rbOrderBottom.Checked = False
                    rbOrderTop.Checked = True
                Case Else
                    rbOrderBottom.Checked = True
                    rbOrderTop.Checked = False
            End Select

            ' These controls are set after the new preview exists, so their change handlers write
            ' onto the new GoAnnot.
            Me.chkAspect.Checked = .ImageKeepAspect
            Me.chkStretch.Checked = .ImageStretch
            Me.chkAlign.Value = CInt(.ContentAlignment)
            Me.txtLabel.Text = .Text
            Me.chkStartPoint.Value = .GoAnnotation.Line.lockedalign
            ' Overrides the BottomCenter set above with the source's own start-point alignment.
            GoAnnot.Line.lockedalign = .GoAnnotation.Line.lockedalign
        End With
    End Sub
    ''' <summary>
    ''' Must run before LoadObjData: that method turns stored values into list positions, which only
    ''' exist once these lists are filled.
    ''' </summary>
    Private Sub LoadStaticInfo()
        'this loads the boxes and list items which are loaded the same regardless
        'of how many annotation dialogs are up.  Objects are not passed,
        'but static data (scenarios, pipes, junctions) are loaded directly from the lists
        'in the CODEBASE objects.
        If EXE_Mode Then
            On Error Resume Next
        End If
        ' Junction and pipe combos hold array indices as item values. TransferAnnotationData reads
        ' them through AFTListSelectedValue and stores the object's Number as the anchor tag.
        With CMB_AnchorJct
            JUNCTION.LoadJctsIntoCombo(CMB_AnchorJct, 0, False, 0, False, False, True, True)

        End With
        With CMB_AnchorPipe
            PIPEMod.LoadPipesIntoCombo(CMB_AnchorPipe, False)
        End With
        With CMB_AnchorJct
            ' Selecting the first item gives each anchor combo a choice, even when the annotation
            ' is anchored elsewhere.
            If .Items.Count > 0 Then .SelectedIndex = 0
        End With
        With CMB_AnchorPipe
            If .Items.Count > 0 Then .SelectedIndex = 0
        End With
        'Linestyle
        With CMB_LineStyle
            ' Item values 0 to 4 equal their positions, so storing SelectedIndex (as
            ' TransferAnnotationData does) and storing the value give the same number.
            .BindStart()
            .AFTListAdd("Solid", 0)
            .AFTListAdd("Dash", 1)
            .AFTListAdd("Dot", 2)
            .AFTListAdd("Dash-Dot", 3)
            .AFTListAdd("Dash-Dot-Dot", 4)
            .BindEnd()
            .SelectedIndex = 0
        End With 'cmblinestyle
        'Border Style
        With CMB_BorderStyle
            .BindStart()
            .AFTListAdd("Solid", 0)
            .AFTListAdd("Dash", 1)
            .AFTListAdd("Dot", 2)
            .AFTListAdd("Dash-Dot", 3)
            .AFTListAdd("Dash-Dot-Dot", 4)
            .BindEnd()
            .SelectedIndex = 0
        End With
        'Shape
        With CMB_Shape
            ' Shape value 2 (Rounded Rectangle) is the one that enables the corner-radius controls
            ' in CMB_Shape_SelectedIndexChanged.
            .BindStart()
            .AFTList.Clear()
            .AFTListAdd("Rectangle", 0)
            .AFTListAdd("Ellipse", 1)
            .AFTListAdd("Rounded Rectangle", 2)
            .BindEnd()
            ' This raises CMB_Shape_SelectedIndexChanged, which writes BorderShape onto the
            ' current preview.
            .SelectedIndex = 0
        End With
        'Scenario checked list boxes
        ScenarioMgr.LoadScenariosIntoList(LST_ShowInScenario, 0)
    End Sub

    ''' <summary>
    ''' With ObjIndex 0, a blank annotation supplies the controls' starting values and LocalList
    ''' supplies the indices for a global edit. Otherwise the manager's annotation at ObjIndex is
    ''' loaded and edited, and OwnerForm is taken from it. The dialog is shown modally here, and the
    ''' edit list is dropped once it closes.
    ''' </summary>
    Friend Sub ShowManagerAnnotation(ByRef LocalList As CodeBase.CDynArray)
        Dim TempObj As CodeBase.CAnnotation

        Call Me.LoadStaticInfo()
        If EXE_Mode Then
            On Error Resume Next
        End If

        If ObjIndex = 0 Then
            TempObj = New CodeBase.CAnnotation(New RENVEVIADiagramAnnotation)
            Me.Text = "Global Annotation Edit"
            mvarFormUsageType = formusageEnum.formUsageGlobalEdit
            mvarEditAnnotList = New CodeBase.CDynArray
            mvarEditAnnotList.CopyArrayFrom(LocalList)
        Else
            CurrentGoAnnotation = AnnotationMgr.Annotation(ObjIndex).GoAnnotation
            TempObj = AnnotationMgr.Annotation(ObjIndex)
            OwnerForm = TempObj.OwnerForm
            Me.Text = "Edit Annotation"
            mvarFormUsageType = formusageEnum.formUsageManagerEdit
        End If

        Call Me.LoadObjData(TempObj)

        ' New and global edits start with Show Text ticked, whatever the blank object holds.
        If ObjIndex = 0 Then
            CHK_ShowText.CheckState = CheckState.Checked
        End If

        TempObj = Nothing
        ' Blocks until BTN_OK_Click or BTN_Cancel_Click closes the form.
        Me.ShowDialog()
        mvarEditAnnotList = Nothing
    End Sub
    Private Sub TransferAnnotationData(ByRef NewAnotObj As CodeBase.CAnnotation, Optional ByRef IsTempObj As Boolean = False)
        'Before the BTN_OK is pressed, this routine will transfer all of the data
        'on the forms into the objects.  Now, we will just be accumulating data
        'in the data members of the form until the BTN_OK is pressed.
        'This same routine works for either adding new objects or editing old ones,
        'but we also pass a new object as a template as we don't always want to change
        'some of the data when we can edit multiple objects at once.
        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim AnchorIndex As Integer
        Dim CurrentItemIndex As Integer
        Dim SaveAnchorType As Integer
        Dim SaveAnchorObjTag As Integer
        Dim X1 As Integer, X2 As Integer, Y1 As Integer, Y2 As Integer
        Dim LX1 As Integer, LX2 As Integer, LY1 As Integer, LY2 As Integer

        'NOTE: This routine was originally coded to transfer data directly from the
        'data in the form back into the two objects, somewhat like a validate/commit
        'work.  Now, the data is accumulated right in the form, and the CAnnotation object
        'is loaded from the form right before the data is commited into the
        'CAnnotation object.  However, instead of rewiting all thie code, the variables
        'are replaced.

        With NewAnotObj
            If Not IsTempObj Then
                'save the key data until later.. Keys must be kept.
                SaveAnchorType = .AnchorType
                SaveAnchorObjTag = .AnchorObjTag
                X1 = .TrueX1
                Y1 = .TrueY1
                X2 = .TrueX2
                Y2 = .TrueY2
                LX1 = .TrueLineX1
                LY1 = .TrueLineY1
                LX2 = .TrueLineX2
                LY2 = .TrueLineY2
            End If

            ' ShowAnnotation sets OwnerForm to 1 or 2, and ShowManagerAnnotation copies it from
            ' the edited annotation. A global edit never assigns it, so the template carries the
            ' field's default of 0.
            .OwnerForm = OwnerForm

            'Anchor type and object tag
            If OPT_AnchorTo_Workspace.Checked Then
                .AnchorType = 0
            ElseIf OPT_AnchorTo_Junction.Checked Then
                .AnchorType = 1
            ElseIf OPT_AnchorTo_Pipe.Checked Then
                .AnchorType = 2
            End If
            ' Templates are always anchored to the workspace, whatever option is checked.
            If IsTempObj Then
                .AnchorType = 0
            End If

            If .AnchorType = 0 Then
                .AnchorObjTag = 0
                AnchorIndex = 0
            ' Junction anchoring needs a selected combo item. The item value is the junction's
            ' array index, and its Number is stored as the tag, which LoadObjData turns back with
            ' JctIndexFromTag. The pipe branch works the same way.
            ElseIf .AnchorType = 1 And CMB_AnchorJct.SelectedIndex >= 0 Then
                AnchorIndex = CMB_AnchorJct.AFTListSelectedValue()
                .AnchorObjTag = JctObj(AnchorIndex).Number
            ElseIf .AnchorType = 2 And CMB_AnchorPipe.SelectedIndex >= 0 Then
                AnchorIndex = CMB_AnchorPipe.AFTListSelectedValue()
                .AnchorObjTag = PipeObj(AnchorIndex).Number
            Else 'User did not make reasonable choices
                .AnchorType = 0
                .AnchorObjTag = 0
                AnchorIndex = 0
            End If
            'Text Box
            .ShowText = CHK_ShowText.Checked
            .TextColor = ColorsDefined(0)
            ' Text and font are read from the preview rather than from txtLabel or a font field.
            ' The txtLabel handlers and BTN_Fonts_Click keep the preview current.
            .Font = GoAnnot.TextFont()
            .Text = GoAnnot.Text()
            .ShowTextBox = CHK_ShowTextBox.Checked
            ' Shape and border style are stored as list positions; their item values equal their
            ' positions.
            .Shape = CMB_Shape.SelectedIndex
            .BorderStyle = CMB_BorderStyle.SelectedIndex
            .BorderThickness = tbWidth.Value
            .BorderColor = (ColorsDefined(1))
            .FillColor = (ColorsDefined(2))
            .CornerRadius = tbRad.Value
            'Line
            .ShowLine = CHK_ShowLine.Checked
            .LineStyle = (CMB_LineStyle.SelectedIndex)
            .LineThickness = tbLineThick.Value
            .LineColor = (ColorsDefined(3))
            .ShowStartArrow = CommonControls.IsCheckBoxChecked(CHK_StartArrow)
            .ShowEndArrow = CommonControls.IsCheckBoxChecked(CHK_EndArrow)
            .ArrowSize = (tbArrowsize.Value)
            .ShowOnVR = CommonControls.IsCheckBoxChecked(CHK_ShowOnVR)
            'Image
            .ImagePath = Me.txt_ImagePath.Text
            'Order
            If Me.rbOrderTop.Checked Then
                ' 0 means top and -1 means bottom, matching the test in LoadObjData.
                .ZOrder = 0
            Else
                .ZOrder = -1
            End If

            ' A new non-global object always shows in all scenarios. Otherwise All, or a list
            ' whose selected count equals its item count, also gives all scenarios. Current stores
            ' only the current scenario's path name. These stores every ticked name, and the list
            ' is left empty if none is ticked.
            If IsTempObj And mvarFormUsageType <> formusageEnum.formUsageGlobalEdit Then
                'This section is the default forthe creation of a NEW object.
                .ShowInAllScenarios = True
                .NumScenariosShown = 0
            ElseIf OPT_ShowOnlyIn_All.Checked Or LST_ShowInScenario.SelectedIndices.Count = LST_ShowInScenario.Items.Count Then
                .ShowInAllScenarios = True
                .NumScenariosShown = 0
            ElseIf OPT_ShowOnlyIn_Current.Checked Then
                .ShowInAllScenarios = False
                .ClearAllScenarios()
                'do not use the manager scenarios, only the current scenario
                .AddScenario(ScenarioMgr.CurrentPathName)
            Else
                .ShowInAllScenarios = False
                .ClearAllScenarios()
                For CurrentItemIndex = 0 To LST_ShowInScenario.Items.Count - 1
                    If LST_ShowInScenario.GetItemChecked(CurrentItemIndex) Then
                        .AddScenario(LST_ShowInScenario.AFTList(CurrentItemIndex).Name)
                    End If
                Next
            End If
        End With 'NewPipeObj

    End Sub

    Private Sub BTN_None_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_None.Click
        ListSelect(0, LST_ShowInScenario, True)
    End Sub

    Private Sub BTN_SelectAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SelectAll.Click
        ListSelect(-1, LST_ShowInScenario, True)
    End Sub

    ''' <summary>
    ''' Builds a template from the controls with IsTempObj True, so the saved default is
    ''' workspace-anchored and shows in all scenarios. It serializes the template with BuildData and
    ''' writes the result as the INI default. Nothing is written unless the user answers Yes.
    ''' </summary>
    Private Sub CMD_SetAsDefault_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMD_SetAsDefault.Click
        'this procedure will save the current settings of the annotation as a new
        'default. So carefully change settings BEFORE sending the annotation or selecting item

        'FIRST: WARN THE USER THAT THE PREVIOUS DEFAULT VALUES WILL BE REPLACED WITH THE
        'NEW DEFAULTS. ALL OF THE OLD ANNOTATION VALUES WILL BE LOST.
        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim SaveType As System.Windows.Forms.DialogResult
        Dim myerrormsg As String
        Dim TempAnno As CAnnotation
        myerrormsg = "Setting current annotation style as the default will erase all previous user default settings."
        myerrormsg = myerrormsg & " Are you sure you want to change the annotation user defaults?"
        SaveType = ShowMessage(myerrormsg, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)

        If SaveType = System.Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        TempAnno = New CAnnotation(New RENVEVIADiagramAnnotation)
        TransferAnnotationData(TempAnno, True)
        Call Write_INI_AnnotDefault((TempAnno.BuildData))
        TempAnno = Nothing
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        ' Moves focus to OK only when the button can take it.
        With BTN_OK
            If .Visible And .Enabled Then .Focus()
        End With
    End Sub


    ''' <summary>
    ''' Parses the INI default string into a blank annotation and reloads every control and a fresh
    ''' preview through LoadObjData. The anchor and scenario options follow whatever that string
    ''' holds.
    ''' </summary>
    Private Sub CMD_UseDefault_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMD_UseDefault.Click
        'This button will reload the defaults into the current form.
        'This procedure will load block data back into the form we don't need the
        'passed object, but the anchor x and y
        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim sString As String
        Dim TempObj As CAnnotation
        sString = Read_INI_AnnotDefault()
        TempObj = New CAnnotation(New RENVEVIADiagramAnnotation)
        Call TempObj.ParseData(sString, appNumbers.appNumberCurrent, 0)
        Call Me.LoadObjData(TempObj)
        TempObj = Nothing
    End Sub

    ''' <summary>
    ''' Only F1 acts here; it routes to the Help button handler. The Ctrl+K branch is tested first
    ''' and does nothing.
    ''' </summary>
    Private Sub AnnotationForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim KeyCode As Integer = eventArgs.KeyCode
        Dim Shift As Integer = eventArgs.KeyData \ &H10000
        If eventArgs.Modifiers = System.Windows.Forms.Keys.Control And eventArgs.KeyCode = System.Windows.Forms.Keys.K Then
        ElseIf (KeyCode = System.Windows.Forms.Keys.F1) Then
            BTN_Help_Click(BTN_Help, New System.EventArgs())
        End If
    End Sub

    Private Sub TAB_Specs_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TAB_Specs.SelectedPageChanged
        CommonControls.DisableTabs(TAB_Specs)
    End Sub

    Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The chosen font goes straight onto the preview, where TransferAnnotationData reads it. A
    ''' cancelled dialog leaves the font unchanged.
    ''' </summary>
    Private Sub BTN_Fonts_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Fonts.Click
        Dim FontDia As New System.Windows.Forms.FontDialog
        FontDia.Font = GoAnnot.TextFont
        Dim SelectedFont As Font
        If FontDia.ShowDialog = Windows.Forms.DialogResult.OK Then
            SelectedFont = FontDia.Font
            GoAnnot.TextFont = SelectedFont
        End If
        Me.DiagramAn.Refresh()

    End Sub

    Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click
        Dialog.Get_Help(502)
    End Sub

    ''' <summary>
    ''' At least one of the text box, the text or the line must be shown; if all three are
    ''' unchecked, a message is shown and the form stays open. Global edit ends in GlobalAnnotEdit.
    ''' Otherwise the data goes into a new or existing manager entry, and the geometry comes from
    ''' CurrentGoAnnotation. The diagram object is then moved onto the document that owns it.
    ''' </summary>
    Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_OK.Click
        'ObjectIndex is a public variable in this form. When the form is shown
        'ObjectIndex is set to the index of the object in AnnotArray
        'This routine puts the data back in the communications object (GoAnnotationObject aka GoAnnot)
        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim TempObj As CAnnotation
        Dim SaveLocked As Boolean
        Dim DirPt As System.Drawing.PointF, DirPt2 As System.Drawing.PointF
        If CHK_ShowTextBox.CheckState = Windows.Forms.CheckState.Unchecked And CHK_ShowText.CheckState = Windows.Forms.CheckState.Unchecked And CHK_ShowLine.CheckState = Windows.Forms.CheckState.Unchecked Then
            ShowMessage("Please select a text box, text or a line to show.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If
        ' Marks the model unsaved before any change is written.
        ModelSavedFlag = ModelSaveFlagEnum.modelNotSavedDoNotEraseOutput
        If mvarFormUsageType = formusageEnum.formUsageGlobalEdit Then
            Call GlobalAnnotEdit()
        Else
            'set up
            If ObjIndex = 0 Then
                ' A new entry is created around the preview object itself, so that object becomes
                ' the annotation later moved onto the workspace or visual report. ObjIndex is set
                ' to the manager's count here and then looked up again below.
                TempObj = AnnotationMgr.CreateNew(GoAnnot)
                ObjIndex = AnnotationMgr.NumAnnotations
            Else
                TempObj = AnnotationMgr.Annotation(ObjIndex)
            End If
            'OK, at this point we have a good object to put the data into.


            TransferAnnotationData(TempObj)
            ' Locked is saved here and put back at the end, after the geometry and document
            ' changes.
            SaveLocked = TempObj.Locked
            'load into existing or new object
            'For a new Object we need to define the location, for a new
            'Object the locataion is default at this time
            ' so need to use whats in the form
            TempObj.GoAnnotation.Top = CurrentGoAnnotation.Top
            TempObj.GoAnnotation.Left = CurrentGoAnnotation.Left
            TempObj.GoAnnotation.Width = CurrentGoAnnotation.Width
            TempObj.GoAnnotation.Height = CurrentGoAnnotation.Height

            ' keep line as is
            ' copy the Direction from the form
            DirPt = CType(CurrentGoAnnotation.Line, Northwoods.Go.GoStroke).GetPoint(0)
            DirPt2 = CType(CurrentGoAnnotation.Line, Northwoods.Go.GoStroke).GetPoint(1)
            ' handle if the direction points are the same .. default is vertical
            Dim DefPos As System.Drawing.PointF
            DefPos = New PointF(0, 0)
            ' Point 0 at the origin counts as unset and gets a vertical default 100 below point 1.
            ' For example, point 1 at (400,250) with point 0 at (0,0) gives point 0 = (400,350).
            If DirPt.Equals(DefPos) Then
                DirPt.X = DirPt2.X
                DirPt.Y = DirPt2.Y + 100
            End If

            ' set values
            TempObj.GoAnnotation.Line.SetPoint(0, DirPt)
            TempObj.GoAnnotation.Line.SetPoint(1, DirPt2)

            TempObj.GoAnnotation.Height = CurrentGoAnnotation.Height

            ' Turns back on what LoadObjData turned off for the preview, which matters when the
            ' preview object itself became the stored annotation.
            TempObj.GoAnnotation.Selectable = True
            TempObj.GoAnnotation.Resizable = True
            TempObj.GoAnnotation.Movable = True
            TempObj.GoAnnotation.Line.lockedalign = CurrentGoAnnotation.Line.lockedalign
            ' Image options and content alignment are not copied by TransferAnnotationData, so
            ' they are set on the object here.
            TempObj.ImageKeepAspect = Me.chkAspect.Checked
            TempObj.ImageStretch = Me.chkStretch.Checked
            If Me.rbOrderTop.Checked Then
                TempObj.ZOrder = 0
            Else
                TempObj.ZOrder = -1
            End If

            TempObj.ContentAlignment = CType(Me.chkAlign.Value, ContentAlignment)
            ' The start-point control decides the final lockedalign, replacing the value copied
            ' just above.
            TempObj.GoAnnotation.Line.lockedalign = Me.chkStartPoint.Value
            ' Looks the index up from the diagram object, so ObjIndex names the stored entry for
            ' both the new and the existing path.
            ObjIndex = AnnotationMgr.GetAnnotationIndex(TempObj.GoAnnotation)
            CheckSmallAnnotations(ObjIndex)
            With AnnotationMgr(ObjIndex)
                ' Runs only when the annotation has an image index for ParentFormType, is owned by
                ' that form and is not in the current scenario. It then calls
                ' SwitchAndDeleteAnnotation, and for workspace ownership (1) also
                ' NoItemsSelected(False).
                If .ImageIndex(ParentFormType) > 0 Then
                    If .OwnerForm = ParentFormType Then
                        If Not .IsAnnotationInScenario(ParentFormType, ScenarioMgr.CurrentPathName) Then
                            Call AnnotationMgr.SwitchAndDeleteAnnotation(ObjIndex, True, True)
                            Select Case .OwnerForm
                                Case 1
                                    Call NoItemsSelected(False)
                                Case 2
                            End Select
                        End If
                    End If
                End If
            End With
            Call AnnotationMgr.CreateVSDrawObj(ParentFormType, ObjIndex)
            With AnnotationMgr.Annotation(ObjIndex)
                ' Owner 1 is the workspace and 2 the visual report. An object already on the
                ' visual report document is left alone in both cases. Otherwise it is taken off
                ' the preview view if it is there, and its line and then its box are added to the
                ' owner's document.
                Select Case .OwnerForm
                    Case 1
                        If FORMVisual.DiagramVR.Document.Contains(.GoAnnotation) Then
                            'already on VR object - no more
                        Else
                            'is not there
                            If DiagramAn.Document.Contains(.GoAnnotation) Then
                                'the image is on the document just remove it
                                DiagramAn.Document.Remove(.GoAnnotation)
                            End If
                            If DiagramAn.Document.Contains(.GoAnnotation.Line) Then
                                'the image is on the document just remove it
                                DiagramAn.Document.Remove(.GoAnnotation.Line)
                            End If
                            ' add to the WS
                            FORMWorkspace.DiagramWS.Document.Add(.GoAnnotation.Line)
                            FORMWorkspace.DiagramWS.Document.Add(.GoAnnotation)
                        End If
                    Case 2
                        If FORMVisual.DiagramVR.Document.Contains(.GoAnnotation) Then
                            'already on VR object - no more
                        Else
                            If DiagramAn.Document.Contains(.GoAnnotation) Then
                                'the image is on the document just remove it
                                DiagramAn.Document.Remove(.GoAnnotation)
                            End If
                            If DiagramAn.Document.Contains(.GoAnnotation.Line) Then
                                'the image is on the document just remove it
                                DiagramAn.Document.Remove(.GoAnnotation.Line)
                            End If
                            FORMVisual.DiagramVR.Document.Add(.GoAnnotation.Line)
                            FORMVisual.DiagramVR.Document.Add(.GoAnnotation)
                        End If
                End Select
            End With
            ' Realigns the line to the box by its lockedalign once both sit on their final
            ' document.
            TempObj.GoAnnotation.Line.ALign()
            TempObj.Locked = SaveLocked
        End If
        ' Callers can tell an OK close from Cancel, which only closes the form.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' The corner-radius controls are enabled only for item value 2 (Rounded Rectangle). An empty
    ''' selection (-1) also disables the radius caption. The preview's BorderShape takes the list
    ''' position.
    ''' </summary>
    Private Sub CMB_Shape_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_Shape.SelectedIndexChanged
        If EXE_Mode Then
            On Error Resume Next
        End If
        If CMB_Shape.SelectedIndex < 0 Then
            Me.LBL_Radius.Enabled = False
            Me.tbRad.Enabled = False
            Me.lblRad.Enabled = False
        ElseIf CMB_Shape.AFTListSelectedValue() = 2 Then
            Me.tbRad.Enabled = True
            Me.lblRad.Enabled = True
        Else
            Me.tbRad.Enabled = False
            Me.lblRad.Enabled = False
        End If
        GoAnnot.BorderShape = CMB_Shape.SelectedIndex
        Me.DiagramAn.Refresh()
    End Sub

    ''' <summary>
    ''' Fills the form for a workspace or visual report annotation but does not show it, so the
    ''' caller must show the form afterwards. ObjIndex comes from the manager lookup, and 0 means
    ''' Annot is new and is wrapped in a fresh CAnnotation. Any diagram whose name differs from the
    ''' workspace diagram's is treated as the visual report.
    ''' </summary>
    Friend Sub ShowAnnotation(ByVal Diagram As AFTDiagram, ByVal Annot As RENVEVIADiagramAnnotation)

        'if the index=0 then we are adding a new object and properties (not location)
        'are loaded from the defaults, otherwise, we load the object (that has been passed in)

        Call Me.LoadStaticInfo()
        Me.CurrentGoAnnotation = Annot
        Me.ObjIndex = COMPDATA.AnnotationMgr.GetAnnotationIndex(Annot)
        If EXE_Mode Then
            On Error Resume Next
        End If

        If Diagram.Name = FORMWorkspace.DiagramWS.Name Then
            mvarFormUsageType = formusageEnum.formUsageWorkspace
            Me.Text = "Workspace Annotation"
            OPT_AnchorTo_Workspace.Text = "Workspace"
            OwnerForm = 1
        Else
            mvarFormUsageType = formusageEnum.formUsageVisualReport
            Me.Text = "Visual Report Annotation"
            OPT_AnchorTo_Workspace.Text = "Visual Report"
            OwnerForm = 2
        End If
        Dim TempObj As CAnnotation
        If Me.ObjIndex = 0 Then
            TempObj = New CAnnotation(Annot)
        Else
            TempObj = AnnotationMgr.Annotation(Me.ObjIndex)
        End If


        Call Me.LoadObjData(TempObj)

        ' New annotations start with Show Text ticked.
        If Me.ObjIndex = 0 Then
            CHK_ShowText.CheckState = CheckState.Checked
        End If

        TempObj = Nothing
    End Sub


    Private Sub BTN_AutoColor_Border_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If EXE_Mode Then
            On Error Resume Next
        End If


        Dim m_Color As System.Drawing.Color
        m_Color = System.Drawing.Color.Black

        ColorsDefined(1) = (m_Color)
        GoAnnot.TextColor = m_Color
        Me.DiagramAn.Refresh()

    End Sub

    Private Sub BTN_AutoColor_Fill_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If EXE_Mode Then
            On Error Resume Next
        End If


        Dim m_Color As Color
        m_Color = GetWorkspaceColor()
        ColorsDefined(2) = m_Color
        GoAnnot.BackgroundColor = m_Color

        Me.DiagramAn.Refresh()
    End Sub
    Private Sub BTN_AutoColor_Line_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ColorsDefined(3) = Color.Black
        GoAnnot.LineColor = Color.Black
    End Sub
    ''' <summary>
    ''' Transparency is turned off for text color. A 1000x35 panel at (150,0) is placed over the
    ''' picker's own controls, covering the top strip from x=150 rightwards.
    ''' </summary>
    Private Sub BTN_SelectColor_Text_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectColor_Text.Click
        Dim ColorPick As New Northwoods.Go.Draw.GoColorForm
        ColorPick.Color = ColorsDefined(0)
        ColorPick.AllowTransparency = False
        ColorPick.Text = "Text Color"
        Dim opaqueColorPanel As New System.Windows.Forms.Panel
        opaqueColorPanel.Width = 1000
        opaqueColorPanel.Height = 35
        opaqueColorPanel.Left = 150
        opaqueColorPanel.Top = 0
        ColorPick.Controls.Add(opaqueColorPanel)
        opaqueColorPanel.BringToFront()
        ColorPick.StartPosition = FormStartPosition.CenterScreen

        ' Cancel leaves both the stored slot and the preview unchanged.
        If ColorPick.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ColorsDefined(0) = ColorPick.Color
            GoAnnot.TextColor = ColorPick.Color
            Me.DiagramAn.Refresh()
        End If

    End Sub

    Private Sub BTN_SelectColor_Border_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectColor_Border.Click
        Dim ColorPick As New Northwoods.Go.Draw.GoColorForm
        ColorPick.Color = ColorsDefined(1)
        Dim opaqueColorPanel As New System.Windows.Forms.Panel
        opaqueColorPanel.Width = 1000
        opaqueColorPanel.Height = 35
        opaqueColorPanel.Left = 150
        opaqueColorPanel.Top = 0
        ColorPick.Controls.Add(opaqueColorPanel)
        opaqueColorPanel.BringToFront()
        ColorPick.Text = "Border Color"
        ColorPick.StartPosition = FormStartPosition.CenterScreen

        If ColorPick.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ColorsDefined(1) = ColorPick.Color
            GoAnnot.borderColor = ColorPick.Color
            Me.DiagramAn.Refresh()
        End If

    End Sub

    ''' <summary>
    ''' Unlike the other pickers, this one keeps transparency, and it adds an Opacity label at
    ''' (180,4) and a 16x16 panel at (166,16).
    ''' </summary>
    Private Sub BTN_SelectColor_Fill_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectColor_Fill.Click
        Dim ColorPick As Northwoods.Go.Draw.GoColorForm
        ColorPick = New Northwoods.Go.Draw.GoColorForm
        ColorPick.Color = ColorsDefined(2)
        ColorPick.Text = "Background Color"
        ColorPick.StartPosition = FormStartPosition.CenterScreen
        Dim label1 As New System.Windows.Forms.Label
        label1.AutoSize = True
        label1.Text = "Opacity"
        label1.Left = 180
        label1.Top = 4
        ColorPick.Controls.Add(label1)
        label1.BringToFront()

        Dim opaqueColorPanel As New System.Windows.Forms.Panel
        opaqueColorPanel.Width = 16
        opaqueColorPanel.Height = 16
        opaqueColorPanel.Left = 166
        opaqueColorPanel.Top = 16
        ColorPick.Controls.Add(opaqueColorPanel)
        opaqueColorPanel.BringToFront()

        If ColorPick.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ColorsDefined(2) = ColorPick.Color
            GoAnnot.BackgroundColor = ColorPick.Color
            Me.DiagramAn.Refresh()
        End If

    End Sub

    Private Sub BTN_SelectColor_Line_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectColor_Line.Click
        Dim ColorPick As New Northwoods.Go.Draw.GoColorForm
        ColorPick.Color = ColorsDefined(3)
        ColorPick.Text = "Line Color"
        Dim opaqueColorPanel As New System.Windows.Forms.Panel
        opaqueColorPanel.Width = 1000
        opaqueColorPanel.Height = 35
        opaqueColorPanel.Left = 150
        opaqueColorPanel.Top = 0
        ColorPick.Controls.Add(opaqueColorPanel)
        opaqueColorPanel.BringToFront()
        ColorPick.StartPosition = FormStartPosition.CenterScreen

        If ColorPick.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ColorsDefined(3) = ColorPick.Color
            GoAnnot.LineColor = ColorPick.Color
            Me.DiagramAn.Refresh()
        End If

    End Sub

    ''' <summary>
    ''' CheckedChanged fires when the option is unchecked as well as checked, and this handler does
    ''' not test Checked. Any exception from the list calls is swallowed.
    ''' </summary>
    Private Sub OPT_ShowOnlyIn_All_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_ShowOnlyIn_All.CheckedChanged
        Try
            LST_ShowInScenario.Enabled = False
            ListSelect(0, LST_ShowInScenario, True)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Unticks all scenarios, ticks only the current one by path name and locks the list;
    ''' TransferAnnotationData stores just that name.
    ''' </summary>
    Private Sub OPT_ShowOnlyIn_Current_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_ShowOnlyIn_Current.CheckedChanged

        Try
            ListSelect(0, LST_ShowInScenario, True)
            SelectItemInList(LST_ShowInScenario, (ScenarioMgr.CurrentPathName), 0, True)
            'set current to checked, all other to not 
            LST_ShowInScenario.Enabled = False
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Only this option leaves the scenario list editable.
    ''' </summary>
    Private Sub OPT_ShowOnlyIn_These_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_ShowOnlyIn_These.CheckedChanged
        LST_ShowInScenario.Enabled = True
    End Sub

    ''' <summary>
    ''' Border style is applied to the preview by item value; errors are ignored.
    ''' </summary>
    Private Sub CMB_BorderStyle_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMB_BorderStyle.SelectedIndexChanged
        Try
            GoAnnot.borderStyle = CMB_BorderStyle.AFTListSelectedValue()
            Me.DiagramAn.Refresh()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub vw_ClipboardCopied(ByVal sender As Object, ByVal e As System.EventArgs) Handles DiagramAn.ClipboardCopied
    End Sub

    Private Sub vw_DocumentChanged(ByVal sender As Object, ByVal e As Northwoods.Go.GoChangedEventArgs) Handles DiagramAn.DocumentChanged
    End Sub

    Private Sub vw_ObjectSingleClicked(ByVal sender As Object, ByVal e As Northwoods.Go.GoObjectEventArgs) Handles DiagramAn.ObjectSingleClicked
    End Sub

    ''' <summary>
    ''' Scroll fires only for user moves, and each move updates the preview and its label together.
    ''' </summary>
    Private Sub tbWidth_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbWidth.Scroll
        Try
            GoAnnot.BorderWidth = tbWidth.Value
            lblWidth.Text = tbWidth.Value
            Me.DiagramAn.Refresh()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub tbRad_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbRad.Scroll
        Try
            GoAnnot.BorderCornerRadius = tbRad.Value
            lblRad.Text = tbRad.Value
            Me.DiagramAn.Refresh()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The text settings panel follows the checkbox, and so does the preview's text visibility.
    ''' </summary>
    Private Sub CHK_ShowText_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHK_ShowText.CheckedChanged
        Try
            pnlText.Enabled = CHK_ShowText.Checked
            GoAnnot.ShowText = CHK_ShowText.Checked
            Me.DiagramAn.Refresh()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub CHK_ShowTextBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHK_ShowTextBox.CheckedChanged
        Try
            pnlBorder.Enabled = CHK_ShowTextBox.Checked
            GoAnnot.BorderShow = CHK_ShowTextBox.Checked
            Me.DiagramAn.Refresh()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtLabel_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLabel.KeyDown
    End Sub

    ''' <summary>
    ''' KeyPress fires before the key's character reaches Text, so this writes the previous text;
    ''' the TextChanged handler below carries the updated text.
    ''' </summary>
    Private Sub txtLabel_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtLabel.KeyPress
        GoAnnot.Text = txtLabel.Text
        GoAnnot.InvalidateViews()
    End Sub

    Private Sub txtLabel_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLabel.TextChanged
        GoAnnot.Text = txtLabel.Text
        GoAnnot.InvalidateViews()
    End Sub

    ''' <summary>
    ''' Writes the final text to the preview once more when focus leaves the box.
    ''' </summary>
    Private Sub txtLabel_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLabel.Leave
        GoAnnot.Text = txtLabel.Text
    End Sub

    ''' <summary>
    ''' Hides the preview's line and disables the line settings frame together.
    ''' </summary>
    Private Sub CHK_ShowLine_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHK_ShowLine.CheckedChanged
        Try
            GoAnnot.Line.Visible = CHK_ShowLine.Checked
            FRM_Line.Enabled = CHK_ShowLine.Checked
            Me.DiagramAn.Refresh()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Line style goes to the preview as a list position, matching what TransferAnnotationData
    ''' stores.
    ''' </summary>
    Private Sub CMB_LineStyle_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMB_LineStyle.SelectedIndexChanged
        Try
            GoAnnot.LineStyle = CMB_LineStyle.SelectedIndex
            Me.DiagramAn.Refresh()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub tbLineThick_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbLineThick.Scroll
        Try
            GoAnnot.LineThickness = tbLineThick.Value
            lblLineWidth.Text = tbLineThick.Value
            Me.DiagramAn.Refresh()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub CHK_StartArrow_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHK_StartArrow.CheckedChanged
        Try
            GoAnnot.ShowStartArrow = CHK_StartArrow.Checked
            Me.DiagramAn.Refresh()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub CHK_EndArrow_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHK_EndArrow.CheckedChanged
        Try
            GoAnnot.ShowEndArrow = CHK_EndArrow.Checked
            Me.DiagramAn.Refresh()
        Catch ex As Exception
        End Try
    End Sub
    Private Sub tbArrowsize_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbArrowsize.Scroll
        Try
            GoAnnot.ArrowSize = tbArrowsize.Value
            lblArrowSize.Text = tbArrowsize.Value
            Me.DiagramAn.Refresh()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub TrackBar3_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DiagramAn.Refresh()
    End Sub

    ''' <summary>
    ''' Applies the shared fonts and form styles once, at load.
    ''' </summary>
    Private Sub AnnotationForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CommonControls.SetFonts(Me)
        CommonControls.SetFormStyles(Me, 0)

        vw_ObjectSingleClicked(Nothing, Nothing)

    End Sub

    ''' <summary>
    ''' Setting the text raises txt_ImagePath_TextChanged, which pushes the path to the preview.
    ''' </summary>
    Private Sub cmd_ImgPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_ImgPath.Click
        Dim openFileDialog1 As New System.Windows.Forms.OpenFileDialog()
        openFileDialog1.FileName = Me.txt_ImagePath.Text
        openFileDialog1.Multiselect = False
        openFileDialog1.Filter = "jpg files (*.jpg)|*.jpg|bmp files (*.bmp)|*.bmp|All files (*.*)|*.*"
        If openFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Me.txt_ImagePath.Text = openFileDialog1.FileName
        End If
    End Sub

    Private Sub txt_ImagePath_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_ImagePath.TextChanged

        GoAnnot.ImagePath = txt_ImagePath.Text
        Me.DiagramAn.Refresh()
    End Sub
    ''' <summary>
    ''' Image stretch, keep aspect and content alignment are written through the preview's
    ''' RENVEVIAAnnotation; BTN_OK_Click copies them to the stored object from the controls.
    ''' </summary>
    Private Sub chkStretch_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkStretch.CheckedChanged

        GoAnnot.RENVEVIAAnnotation.ImageStretch = Me.chkStretch.Checked
        Me.DiagramAn.Refresh()
    End Sub
    Private Sub chkAspect_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAspect.CheckedChanged

        GoAnnot.RENVEVIAAnnotation.ImageKeepAspect = Me.chkAspect.Checked
        Me.DiagramAn.Refresh()
    End Sub
    Private Sub chkAlign_ValueChanged(ByVal o As CodeBase.AFTContentAlign) Handles chkAlign.ValueChanged
        GoAnnot.RENVEVIAAnnotation.ContentAlignment = CType(chkAlign.Value, ContentAlignment)
        Me.DiagramAn.Refresh()
    End Sub

    ''' <summary>
    ''' Changing the start-point alignment realigns the preview line to the box at once.
    ''' </summary>
    Private Sub chkStartPoint_ValueChanged(ByVal o As CodeBase.AFTContentAlign) Handles chkStartPoint.ValueChanged
        GoAnnot.Line.lockedalign = CType(chkStartPoint.Value, ContentAlignment)
        GoAnnot.Line.ALign()
        Me.DiagramAn.Refresh()
    End Sub

    ''' <summary>
    ''' DoEvents lets pending messages run first. Point 1 is then put back at the preview box's
    ''' bottom center (160,192), and the line is realigned by its lockedalign.
    ''' </summary>
    Private Sub AnnotationForm_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Shown
        System.Windows.Forms.Application.DoEvents()
        GoAnnot.Line.SetPoint(1, New PointF(160, 192))
        GoAnnot.Line.ALign()
        Me.DiagramAn.Refresh()

    End Sub
End Class
