' Sets up and drives the design requirement part of a sizing user control. On load it adds one tab
' for each object category present in the model, then lays out the define and assign panels. The
' tab selection handler sets the active object type, refills the family name list and rebuilds
' both grids. Save and load move constraint sets between PipeConstraints and a text file found by
' the "[DESIGN REQUIREMENTS]" heading, and rename updates a set's name and every pipe that uses
' it. LoadFlag is raised while loading, and FORMSizingPanel.mostRecentDRObjectType remembers which
' tab to reopen.
#Region "Imports"
Imports System.IO
Imports System.Text
Imports C1.Win.C1FlexGrid
#End Region

Partial Friend Class SizingDesignRequirementsUC
    Inherits System.Windows.Forms.UserControl

#Region "Variables"
    'This flag when true, avoids changes to grid by firing of RowColChange event

#End Region
#Region "Controls"
#End Region
#Region "SizingDesignRequirementsUC_Load"
    ''' <summary>
    ''' Builds the tab strip from the objects in the model, then either shows a placeholder (no
    ''' tabs) or sizes and shows both panels. LoadFlag is raised first so that grid events fired
    ''' while the control is built are ignored, and it is lowered only at the end of the branch that
    ''' has tabs.
    ''' </summary>
    Private Sub SizingDesignRequirementsUC_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'Constant for width padding on tab control
        Const TabControlWidthPadding As Integer = 10

        'Variable to contain the width of the tab control
        Dim TabWidthTotal As Integer = TabControlWidthPadding

        ' Counts missing tabs that come before the remembered tab, so that the remembered value
        ' can be turned into an index among the tabs actually added.
        Dim NumTabsDeactivated As Integer = 0


        'Temp flag to avoid row selection changes/events
        LoadFlag = True

        'Make all panels invisible - turn on as neccessary
        'Hide all assignment panels so that if default pipe types, valves etc. not present display doesn't stay on
        PNL_AssignDR.Visible = False
        'Hide all definition panels so that if default pipe types, valves etc. not present display doesn't stay on
        PNL_DefineDR.Visible = False

        'Assign tags to all relevant controls
        InitListControls(Me)

        'Set the fonts
        SetFonts(Me)

        'Lock object checkbox
        If OptimizationData.PanelLockStatus(3) = True Then
            ' Setting Checked to a value it already holds raises no event, so the unlocked case
            ' below calls the handler directly to apply the unlocked state.
            CHK_Lock.Checked = True
        Else
            ' Passing Nothing for both arguments is enough here, because the handler is used only
            ' for the side effects of the lock state.
            CHK_Lock_CheckedChanged(Nothing, Nothing)
        End If

        'Form/navbar lock status
        FORMSizingPanel.SetNavBarLockText(OptimizationData.PanelLockStatus(3))
        'this code sets up the sub menu off the new tab
        mDeleteSet.Image = My.Resources.aft16_Delete
        mRenameSet.Image = My.Resources.aft16_Label_Rename
        mSaveSet.Image = My.Resources.tl_Common_1004_save
        mSaveAllSets.Image = My.Resources.SaveAs
        mLoadSets.Image = My.Resources.aft16_load2

        ' Tabs are rebuilt from scratch on every load. Each tab adds its own fixed width to the
        ' padding, so with all four present the strip is 10 + 61 + 98 + 106 + 122 = 397 pixels
        ' wide.
        With TBS_DesignRequirementType
            'Width is defined according to the sizes of the tabs that are shown
            '================================================================
            .TabPages.Clear()
            .Appearance = TabAppearance.Buttons
            SetOptButtonIconImages()
            .ImageList = OptimizationButtonIcons

            If ApplicableObjectsExist(constraintTypeEnum.constraintPipes) Then
                'Pipe exist
                TabWidthTotal += 61
                .TabPages.Add("TAB_Pipes", "Pipes", 0)
                Me.TBS_DesignRequirementType.TabPages("TAB_Pipes").ToolTipText =
                        "Pipe Sizing Parameters"
            Else
                ' Pipes are slot 0, so a missing pipes tab shifts the remembered tab only if it
                ' was later than pipes (stored value above 0). The pumps and control valve checks
                ' below follow the same pattern with 1 and 2.
                If FORMSizingPanel.mostRecentDRObjectType > 0 Then
                    NumTabsDeactivated += 1
                End If
            End If
            If ApplicableObjectsExist(constraintTypeEnum.constraintPumps) Then
                TabWidthTotal += 98
                .TabPages.Add("TAB_Pumps", "Comp./Fans", 1)
                Me.TBS_DesignRequirementType.TabPages("TAB_Pumps").ToolTipText =
                            "Compressor/Fan Sizing Parameters"
            Else
                If FORMSizingPanel.mostRecentDRObjectType > 1 Then
                    NumTabsDeactivated += 1
                End If
            End If
            If ApplicableObjectsExist(constraintTypeEnum.constraintCVs) Then
                TabWidthTotal += 106
                .TabPages.Add("TAB_ControlValves", "Control Valves", 2)
                Me.TBS_DesignRequirementType.TabPages("TAB_ControlValves").ToolTipText =
                            "Control Valve Sizing Parameters"
            Else
                If FORMSizingPanel.mostRecentDRObjectType > 2 Then
                    NumTabsDeactivated += 1
                End If
            End If
            ' There is no else branch for general junctions: as the last slot, a missing junction
            ' tab never shifts an earlier tab.
            If ApplicableObjectsExist(constraintTypeEnum.constraintJcts) Then
                'General junctions are handled slightly differently
                TabWidthTotal += 122
                .TabPages.Add("TAB_GeneralJunctions", "General Junctions", 3)
                Me.TBS_DesignRequirementType.TabPages("TAB_GeneralJunctions").ToolTipText =
                            "General Junction Sizing Parameters"
            End If

            .Width = TabWidthTotal
            ' The lock checkbox sits just right of the tab strip, so it moves with the width
            ' computed above.
            CHK_Lock.Left = TBS_DesignRequirementType.Right

            'Select the last object type added when coming to the form
            .SelectedIndex = CInt(FORMSizingPanel.mostRecentDRObjectType) - NumTabsDeactivated
            ' Called directly because assigning SelectedIndex raises no event when the index is
            ' unchanged, and the captions, grids and object type must still be set for the tab
            ' shown.
            TBS_DesignRequirementType_SelectedIndexChanged(TBS_DesignRequirementType, Nothing)
        End With

        ' No applicable objects means no tabs at all: only the collapsed, disabled define panel
        ' stays visible, with instructions in its caption.
        If TBS_DesignRequirementType.TabCount = 0 Then
            PNL_DefineDR.Caption = "To start creating design requirements, place an object on the workspace."
            FRM_DefineDR_Buttons.Visible = False
            GRD_DesignRequirements.Visible = False
            CMB_DesignReqEditor.Visible = False
            PNL_AssignDR.Visible = False
            PNL_DefineDR.IsExpanded = False
            PNL_DefineDR.Enabled = False
            PNL_DefineDR.Visible = True

        Else
            Me.GRD_DesignRequirements.ShowErrors = True
            Me.GRD_DesignReqApplication.ShowErrors = True
            PreviouslySelectedRow = 0
            PreviousRowSelection = False
            ' Grid error display, the row tracking reset and the form refresh come before the
            ' layout below, which only positions controls.
            SetConstraintComboBoxIndices()
            Call RefreshForm()
            PNL_DefineDR.Dock = DockStyle.Top
            PNL_DefineDR.BackColor = Color.Bisque
            SPL_DR.Dock = DockStyle.Top

            PNL_AssignDR.Dock = DockStyle.Fill
            PNL_AssignDR.BackColor = Color.Bisque
            FRM_DefineDR_Buttons.BackColor = Me.BackColor
            FRM_AssignDR_Buttons.BackColor = Me.BackColor

            ' Fixed layout of the assign panel's button strip: three 22 pixel option buttons side
            ' by side at left 4, 26 and 48, then the object type icon at 79 and the count label
            ' from 100.
            FRM_AssignDR_Buttons.Height = 29
            OPT_DisplayDRApplication_All.Width = 22
            OPT_DisplayDRApplication_All.Height = 22
            OPT_DisplayDRApplication_All.Left = 4
            OPT_DisplayDRApplication_All.Top = 3

            OPT_DisplayDRApplication_Selected.Width = 22
            OPT_DisplayDRApplication_Selected.Height = 22
            OPT_DisplayDRApplication_Selected.Left = 26
            OPT_DisplayDRApplication_Selected.Top = 3

            OPT_DisplayDRApplication_CollapseAll.Width = 22
            OPT_DisplayDRApplication_CollapseAll.Height = 22
            OPT_DisplayDRApplication_CollapseAll.Left = 48
            OPT_DisplayDRApplication_CollapseAll.Top = 3

            'ideally this would scrape the length of the remaining control but there could also be a maximum
            LBL_ShownDRCount.Height = 15
            LBL_ShownDRCount.Width = 575
            LBL_ShownDRCount.Left = 100
            LBL_ShownDRCount.Top = 7

            PIC_ObjType.Height = 16
            PIC_ObjType.Width = 16
            PIC_ObjType.Left = 79
            PIC_ObjType.Top = 6

            GRD_DesignReqApplication.BringToFront()
            ' The count label is refreshed here because the tab handler skips this while LoadFlag
            ' is still set.
            UpdateNumberShownLabel()


            ' Stores the starting splitter position so later code can compare against it.
            previousSplitLoc = SPL_DR.SplitPosition

            '***Defaults lock state on loading of form to false to enable building of constraints for new pipes
            FRM_DefineDR_Buttons.BackColor = Color.FromKnownColor(KnownColor.Control)
            PIC_LockMouseIcon.Image = My.Resources.Sizing_16x16_Locked
            TT_DisableInfo.Active = False
            FRM_AssignDR_Buttons.BackColor = Color.FromKnownColor(KnownColor.Control)
            PNL_AssignDR.Visible = True
            PNL_DefineDR.Visible = True

            PNL_AssignDR.Command.Font = New System.Drawing.Font(PNL_AssignDR.Command.Font.Name, PNL_AssignDR.Command.Font.Size, FontStyle.Bold)
            PNL_DefineDR.Command.Font = New System.Drawing.Font(PNL_DefineDR.Command.Font.Name, PNL_DefineDR.Command.Font.Size, FontStyle.Bold)


            'Finally we are ready to stop trapping rowcol changes
            LoadFlag = False
        End If

    End Sub

#End Region
    ''' <summary>
    ''' Reports whether the model has at least one object for the given category, which decides
    ''' whether its tab is added. Null object arrays and unknown categories give False.
    ''' </summary>
    Private Function ApplicableObjectsExist(ByVal jctType As constraintTypeEnum) As Boolean

        ApplicableObjectsExist = False

        Select Case jctType
            Case constraintTypeEnum.constraintPipes
                ' Pipes count as present only when the pipe array exists and MaxPipeIndex is above
                ' 0.
                If PipeObj Is Nothing Then Return False
                If MaxPipeIndex > 0 Then
                    Return True
                End If
            Case constraintTypeEnum.constraintPumps
                If JctObj Is Nothing Then Return False
                ' Null slots in the junction array are skipped. Any one pump junction is enough to
                ' return True.
                For Each temp As CJctCommon In JctObj
                    If temp IsNot Nothing Then
                        If temp.JctType = JunctionsEnum.juncPump Then
                            Return True
                        End If
                    End If
                Next
            Case constraintTypeEnum.constraintCVs
                If JctObj Is Nothing Then Return False
                For Each temp As CJctCommon In JctObj
                    If temp IsNot Nothing Then
                        If temp.JctType = JunctionsEnum.juncCV Then
                            Return True
                        End If
                    End If
                Next
            ' A general junction is any non-null junction that is neither a pump nor a control
            ' valve. Unlike the two For Each loops above, this loop starts at index 1, so element
            ' 0 is not examined.
            Case constraintTypeEnum.constraintJcts
                If JctObj Is Nothing Then Return False
                If JctObj.Length > 1 Then
                    For i As Integer = 1 To JctObj.Length - 1
                        If JctObj(i) IsNot Nothing Then
                            If (JctObj(i).JctType = JunctionsEnum.juncPump) = False And
                                (JctObj(i).JctType = JunctionsEnum.juncCV) = False Then
                                Return True
                            End If
                        End If
                    Next
                End If
            Case Else
                Return False
        End Select

        Return False
    End Function
    Private Sub SaveRestoreDRManager_DEAD(ByVal Action As Integer)
    End Sub
    ''' <summary>
    ''' In EXE_Mode errors are ignored line by line. Only a positive CurrentDesignReqIndex is acted
    ''' on, and the pipe constraint set at that index is cleared through ClearConstraintParams.
    ''' </summary>
    Private Sub UpdateCurrentDesignReq()
        If EXE_Mode Then On Error Resume Next
        'This subroutine calls a function in the constraint class to update the current
        'design requirement
        If CurrentDesignReqIndex > 0 Then


            PipeConstraints.ConstraintSet(CurrentDesignReqIndex).ClearConstraintParams()

        End If


    End Sub
    ''' <summary>
    ''' Asks for a .dat file, checks it for the design requirement heading and hands the open file
    ''' to PipeConstraints to read all sets. FileIsOpen lets the Catch block close the file only if
    ''' it was opened.
    ''' </summary>
    Private Sub LoadConstraintSet()
        Dim Index As Integer
        Dim FileName As String
        Dim FileNumber As Integer
        Dim Subtitle As String
        Dim Result As DialogResult
        Dim OutputString As StringBuilder
        Dim FileIsOpen As Boolean = False
        Try

            'Sets the file type filter property for the dialog.
            Result = DisplayOpenFileDialog("Load Design Requirement", "Data Files (*.dat)|*.dat|All Files (*.*)|*.*", ".dat", "*.dat", Me, Nothing)

            ' Cancelling the dialog leaves the existing constraint sets as they are.
            If Result = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If

            ' The legacy Err object is checked as well, so that a dialog error reported there is
            ' shown through CMDialogErrorCheck instead of opening a file.
            If Err.Number <> 0 Then
                OutputString = New StringBuilder
                OutputString.AppendLine("The following error occurred while opening data file:")
                OutputString.AppendLine()
                OutputString.Append(" "c, 6).AppendLine(CMDialogErrorCheck(Err.Number))
                ShowMessage(OutputString, MessageBoxButtons.OK,
                            MessageBoxIcon.Error, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If

            ' The chosen path is taken from the shared open dialog on FORMMDI after
            ' DisplayOpenFileDialog returns.
            FileName = FORMMDI.CMDialogOpen.FileName
            'Assign a free file number
            FileNumber = newFreeFile()
            'Open the file for read
            NewFileOpen(FileNumber, FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared, Nothing)
            FileIsOpen = True

            'Find the location of the pipe heading
            NEWFindHeading(FileNumber, "[DESIGN REQUIREMENTS]", Index, False, False)

            ' The code treats an Index of 0 after the heading search as a valid file and reads
            ' from that point. Any other value closes the file and shows the invalid file message.
            If Index = 0 Then
                'Load the whole constraint manager

                'New code to support multiple design reqs per pipe type
                Call PipeConstraints.ReadConstraintSetsFromFile(FileNumber, Index)

            Else
                'Jump out of sub and display error message
                Subtitle = "This is not a valid Design Requirement file."
                ShowMessage(Subtitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                NewFileClose(FileNumber, Nothing, Nothing, Nothing, Nothing)
                Exit Sub
            End If
            'Close the file
            NewFileClose(FileNumber, Nothing, Nothing, Nothing, Nothing)
        Catch ex As Exception
            If FileIsOpen Then NewFileClose(FileNumber, Nothing, Nothing, Nothing, Nothing)
            ShowMessage(ex, Me, "")
        End Try


    End Sub
    ''' <summary>
    ''' Asks for a new name for the current design requirement, applies it to the pipe constraint
    ''' set and updates every pipe that refers to the old name. Cancel or a blank or whitespace-only
    ''' name exits with nothing changed.
    ''' </summary>
    Private Sub RenameConstraintSet()
        Dim index As Integer
        Dim frm As New NameForm
        Dim i, CurrentConstraintIndex As Integer
        If EXE_Mode Then On Error Resume Next
        Dim CurrentConstraintFamily As String
        With frm

            .Text = "Rename Design Requirement"
            .LBL_Header.Text = "Design Requirement Name:"
            ' Selecting the whole text before showing the dialog means typing replaces any text
            ' already in the box.
            .TXT_Name.Select(0, .TXT_Name.Text.Length)
            'Use the overload that takes dialog results
            Dim Result As DialogResult = .ShowDialog(Me)

            If Result = Windows.Forms.DialogResult.Cancel Or String.IsNullOrWhiteSpace(.TXT_Name.Text) Then
                .Dispose()
                Exit Sub
            End If
            ' The name is trimmed, so leading and trailing spaces are never stored. The form is
            ' disposed on both the cancel and the accept path.
            Dim NewName As String = .TXT_Name.Text.Trim()
            .Dispose()
            index = CurrentDesignReqIndex
            ' The old name must be read before SetName is overwritten, because the pipe loop below
            ' looks up each pipe's constraint by the old name.
            CurrentConstraintFamily = PipeConstraints.ConstraintSet(index).SetName

            PipeConstraints.ConstraintSet(index).SetName = NewName

            'Just count the pipes
            For i = 1 To MaxPipeIndex
                ' Pipes are indexed from 1 to MaxPipeIndex. A pipe whose lookup returns 0 or less
                ' does not use the renamed set and is left alone.
                With PipeObj(i)
                    'Check pipes that have both flow and noflow constraints
                    'assigned because constraint option is part flow and part noflow
                    CurrentConstraintIndex = .GetConstraintIndexForPipe(CurrentConstraintFamily)
                    'this means the pipe has a constraint set type from the renamed set.
                    If CurrentConstraintIndex > 0 Then
                        'rename the constraint name
                        .RenameConstraint(CurrentConstraintIndex, NewName)
                    End If
                End With
            Next

        End With
    End Sub
    ''' <summary>
    ''' Writes design requirements to a file the user picks. An Index of 0 writes only the current
    ''' set, and any other value writes every set from 1 to NumConstraintSets.
    ''' </summary>
    Private Sub SaveConstraintSet(ByVal Index As Integer)


        Dim i As Integer
        Dim maxConstraints As Integer
        Dim minConstraints As Integer
        Dim filen As Integer
        Dim tempstring As String
        Dim Result As DialogResult
        Dim OutputString As StringBuilder
        Try

            ' The current set is passed through UpdateCurrentDesignReq before any file dialog is
            ' shown.
            If CurrentDesignReqIndex > 0 Then
                'Update the current set before saving 
                Call UpdateCurrentDesignReq()
            End If

            Result = DisplaySaveFileDialog("Save Design Requirement", "Data Files (*.dat)|*.dat|All Files (*.*)|*.*", ".dat", "*.dat", Me, Nothing, True)

            If Result = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If

            If Err.Number <> 0 Then
                OutputString = New StringBuilder
                OutputString.AppendLine("The following error occurred while saving data:")
                OutputString.AppendLine()
                OutputString.Append(" "c, 6).Append(CMDialogErrorCheck(Err.Number))
                ShowMessage(OutputString, MessageBoxButtons.OK,
                            MessageBoxIcon.Error, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If

            'First Check what should be printed out
            If Index = 0 Then
                'save a single constraint for a pipe in pipeproperties
                minConstraints = CurrentDesignReqIndex
                ' Single set example: with CurrentDesignReqIndex = 3 the bounds are 3 to 3, so the
                ' count line says 1 and set 3 is written as entry 1.
                maxConstraints = minConstraints
            Else
                'save all constraints for all pipes (version 1)
                minConstraints = 1
                maxConstraints = PipeConstraints.NumConstraintSets
            End If


            'Open the file for output
            filen = FreeFile()
            ' Output mode creates the file or overwrites it, so an existing file's contents are
            ' replaced.
            FileOpen(filen, FORMMDI.CMDialogSave.FileName, OpenMode.Output)

            'Write a header to the file
            PrintLine(filen, AFTAppNameVer + " Design Requirements")
            'Print the heading to the file that will be searched for while creating a new project
            PrintLine(filen, "[DESIGN REQUIREMENTS]")

            'Make reading of the file dependent on the number of design reqs rather than parameters
            'otherwise, the constraint will read the next line otherwise
            tempstring = "Number Design Requirement =" & maxConstraints - minConstraints + 1
            ' The count line lets a reader know how many sets follow, instead of relying on how
            ' many parameter lines each set has.
            PrintLine(filen, tempstring)
            For i = minConstraints To maxConstraints
                ' The third argument renumbers entries from 1 in the file: saving all of 4 sets
                ' gives entries 1 to 4, and a single saved set is always entry 1.
                PipeConstraints.WriteConstraintSet(i, filen, (i - minConstraints + 1))
            Next

            FileClose(filen)
        Catch ex As Exception
            ShowMessage(ex, Me, "")
        End Try

    End Sub

    Private Sub SetConstraintComboBoxIndices()

    End Sub

    ''' <summary>
    ''' Fills ConstraintFamilyNameList with the distinct family names of the chosen category's
    ''' constraint types, using each name as both key and value. The list is cleared first, so names
    ''' from the previous tab never remain.
    ''' </summary>
    Private Function LoadConstraintFamilyNameList(ByVal ConstraintType As constraintTypeEnum) As Boolean

        ConstraintFamilyNameList.Clear() 'make sure storage space is empty
        Select Case ConstraintType
            Case constraintTypeEnum.constraintPipes
                With ConstraintFamilyNameList
                    For index As Integer = 1 To PipeConstraints.NumConstraintTypes
                        ' Several constraint types can share a family name. The Contains check
                        ' keeps one entry per name, and the first type with that name wins.
                        If .Keys.Contains(PipeConstraints.ConstraintTypeFamilyName(index)) = False Then
                            .Add(PipeConstraints.ConstraintTypeFamilyName(index), PipeConstraints.ConstraintTypeFamilyName(index))
                        End If
                    Next
                End With
            Case constraintTypeEnum.constraintPumps
                With ConstraintFamilyNameList
                    For index As Integer = 1 To PumpConstraints.NumConstraintTypes
                        If .Keys.Contains(PumpConstraints.ConstraintTypeFamilyName(index)) = False Then
                            .Add(PumpConstraints.ConstraintTypeFamilyName(index), PumpConstraints.ConstraintTypeFamilyName(index))
                        End If
                    Next
                End With
            Case constraintTypeEnum.constraintCVs
                With ConstraintFamilyNameList
                    For index As Integer = 1 To CVConstraints.NumConstraintTypes
                        If .Keys.Contains(CVConstraints.ConstraintTypeFamilyName(index)) = False Then
                            .Add(CVConstraints.ConstraintTypeFamilyName(index), CVConstraints.ConstraintTypeFamilyName(index))
                        End If
                    Next
                End With
            Case constraintTypeEnum.constraintJcts
                With ConstraintFamilyNameList
                    For index As Integer = 1 To JctConstraints.NumConstraintTypes
                        If .Keys.Contains(JctConstraints.ConstraintTypeFamilyName(index)) = False Then
                            .Add(JctConstraints.ConstraintTypeFamilyName(index), JctConstraints.ConstraintTypeFamilyName(index))
                        End If
                    Next
                End With
        End Select

    End Function

    ''' <summary>
    ''' Switches the whole panel to the object category of the selected tab: it sets
    ''' ActiveDesignReqObjType, remembers the tab in FORMSizingPanel, refills the family names,
    ''' rebuilds the definition grid and reloads the application grid.
    ''' </summary>
    Private Sub TBS_DesignRequirementType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TBS_DesignRequirementType.SelectedIndexChanged
        PreviouslySelectedRow = 0

        With TBS_DesignRequirementType
            ' With no tabs, SelectedTab has no value, so the body is skipped and nothing but the
            ' row reset and tooltip deactivation happens.
            If .TabPages.Count > 0 Then

                'Hide the panels
                PNL_DefineDR.Visible = False
                ' Both panels are hidden while their contents are rebuilt and shown again after
                ' the Select Case.
                PNL_AssignDR.Visible = False

                ' Tabs are matched by name. This works because Load adds the tabs with the same
                ' names as the designer tab pages compared here.
                Select Case .SelectedTab.Name
                    Case TAB_Pipes.Name
                        ActiveDesignReqObjType = constraintTypeEnum.constraintPipes
                        ' The remembered type is what Load later turns into a tab index, so the
                        ' tab shown when the panel reopens is the one last chosen here.
                        FORMSizingPanel.mostRecentDRObjectType = SizingConfigPanelForm.sizingpanelObjectTypes.sizingpanelPipes
                        Call LoadConstraintFamilyNameList(constraintTypeEnum.constraintPipes)
                        Call SetupDRGrid(constraintTypeEnum.constraintPipes)
                        LoadObjectsIntoDRApplicationGridAndSelect(constraintTypeEnum.constraintPipes)
                        PIC_ObjType.Image = My.Resources.ti_tb_Optimization_PipeParameters
                        PNL_DefineDR.Caption = "Define Pipe Design Requirements"
                        PNL_AssignDR.Caption = "Assign Design Requirements to Pipes"
                        ' Only the pipes tab shows the Collapse All option. Every other branch
                        ' hides it.
                        OPT_DisplayDRApplication_CollapseAll.Visible = True
                        TT_DisableInfo.SetToolTip(GRD_DesignReqApplication, "There are no pipes in this group. Design Requirements are not applicable.")
                    Case TAB_Pumps.Name
                        ActiveDesignReqObjType = constraintTypeEnum.constraintPumps
                        FORMSizingPanel.mostRecentDRObjectType = SizingConfigPanelForm.sizingpanelObjectTypes.sizingpanelPumps
                        Call LoadConstraintFamilyNameList(constraintTypeEnum.constraintPumps)
                        Call SetupDRGrid(constraintTypeEnum.constraintPumps)
                        LoadObjectsIntoDRApplicationGridAndSelect(constraintTypeEnum.constraintPumps)
                        PIC_ObjType.Image = My.Resources.ti_tb_Optimization_PumpParameters
                        PNL_DefineDR.Caption = "Define Compressor/Fan Design Requirements"
                        PNL_AssignDR.Caption = "Assign Design Requirements to Compressors/Fans:"
                        'Only pipes can be collapsed
                        OPT_DisplayDRApplication_CollapseAll.Visible = False
                    Case TAB_ControlValves.Name
                        ActiveDesignReqObjType = constraintTypeEnum.constraintCVs
                        FORMSizingPanel.mostRecentDRObjectType = SizingConfigPanelForm.sizingpanelObjectTypes.sizingpanelCVs
                        Call LoadConstraintFamilyNameList(constraintTypeEnum.constraintCVs)
                        Call SetupDRGrid(constraintTypeEnum.constraintCVs)
                        LoadObjectsIntoDRApplicationGridAndSelect(constraintTypeEnum.constraintCVs)
                        PIC_ObjType.Image = My.Resources.ti_tb_Optimization_ControlValveParameters
                        PNL_DefineDR.Caption = "Define Control Valve Design Requirements"
                        PNL_AssignDR.Caption = "Assign Design Requirements to Control Valves"
                        'Only pipes can be collapsed
                        OPT_DisplayDRApplication_CollapseAll.Visible = False
                    Case TAB_GeneralJunctions.Name
                        ActiveDesignReqObjType = constraintTypeEnum.constraintJcts
                        FORMSizingPanel.mostRecentDRObjectType = SizingConfigPanelForm.sizingpanelObjectTypes.sizingpanelJcts
                        Call LoadConstraintFamilyNameList(constraintTypeEnum.constraintJcts)
                        Call SetupDRGrid(constraintTypeEnum.constraintJcts)
                        LoadObjectsIntoDRApplicationGridAndSelect(constraintTypeEnum.constraintJcts)
                        PIC_ObjType.Image = My.Resources.ti_tb_Optimization_GeneralJunctionParameters
                        PNL_DefineDR.Caption = "Define General Junction Design Requirements"
                        PNL_AssignDR.Caption = "Assign Design Requirements to General Junctions"
                        OPT_DisplayDRApplication_CollapseAll.Visible = False
                        TT_DisableInfo.SetToolTip(GRD_DesignReqApplication, "The chosen design requirement is not applicable for this junction type.")
                End Select

                PNL_DefineDR.Visible = True
                PNL_AssignDR.Visible = True

            End If
        End With

        ' The disable tooltip is turned off after each switch, whatever text was assigned above.
        TT_DisableInfo.Active = False

        'Ensures that the Number of Design requirements shown always reflects the tab selected
        If Not LoadFlag Then UpdateNumberShownLabel()

    End Sub

    Private Sub BTN_CreateDesignRequirement_Click_DEAD(sender As Object, e As EventArgs)

    End Sub


End Class
