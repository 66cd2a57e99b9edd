' Shows a read-only grid of how dependent design case (DDC) objects relate to their base objects,
' with one tab each for pipes, compressors/fans, control valves and general junctions. On load, a
' tab is added only for an object kind that exists, and the kind used last is selected again.
' Selecting a tab stores its kind in SelectedTab and in FORMSizingPanel, then rebuilds the grid.
' Load_DDC_Grid clears the grid and writes a header row, then adds a base row for each non-DDC
' object followed by one child row per dependent object, tagging each row's RowData as base or
' DDC. Rows are filled column by column through FillGridColumn overloads, picked by the enum type
' of the loop variable. DrawGridLines then uses the row tags to draw group borders, and
' Finalize_Load sizes the info panel from DDC_Objs_Exist.
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic

Partial Friend Class SizingDependentDesignCaseUC

    ''' <summary>
    ''' Value stored in each data row's RowData. Base rows start a group and DDC rows list the
    ''' dependent objects under it; DrawGridLines reads this to decide where a group border goes.
    ''' </summary>
    Private Enum grdRowTypeEnum
        grdRowTypeBase = 0
        grdRowTypeDDC = 1
    End Enum

    ''' <summary>
    ''' Column layout of the general junctions tab outside the engineering category. grdColMax is
    ''' the last column index and bounds the fill loops, and Cols is set to grdColMax + 1, here 5.
    ''' Looping with a variable of this type makes Visual Basic choose the matching FillGridColumn
    ''' overload.
    ''' </summary>
    Private Enum grdColJctNonEngEnum
        grdColObject = 0
        grdColJctType = 1
        grdColIsDDCObj = 2
        grdColSizingLevel = 3
        grdColDesReqs = 4
        grdColMax = 4
        grdColFixed = 3
    End Enum

    ''' <summary>
    ''' Column layout of the general junctions tab in the engineering category: four columns, 0 to
    ''' grdColMax, with no sizing level column.
    ''' </summary>
    Private Enum grdcolJctEnum
        grdColObject = 0
        grdColJctType = 1
        grdColIsDDCObj = 2
        grdColDesReqs = 3
        grdColMax = 3
        grdColFixed = 3
    End Enum

    ''' <summary>
    ''' Column layout of the pipes tab: six columns, of which the three between the DDC flag and the
    ''' design requirements are hidden by FillGridColumn.
    ''' </summary>
    Private Enum grdColPipeEnum
        grdColObject = 0
        grdColIsDDCPipe = 1
        grdColSizingLevel = 2
        grdColComSizeGrp = 3
        grdColCandSet = 4
        grdColDesReqs = 5
        grdColMax = 5
        grdColFixed = 2
    End Enum

    ''' <summary>
    ''' Column layout shared by the compressor/fan and control valve tabs in the engineering
    ''' category: object, DDC flag and design requirements.
    ''' </summary>
    Private Enum grdColPmpCVEnum
        grdColObject = 0
        grdColIsDDCObj = 1
        grdColDesReqs = 2
        grdColMax = 2
        grdColFixed = 2
    End Enum

    ''' <summary>
    ''' Layout of the same two tabs outside the engineering category; the sizing level and three
    ''' maximum cost group columns exist but are hidden as rows are filled.
    ''' </summary>
    Private Enum grdColPmpCVNonEngEnum
        grdColObject = 0
        grdColIsDDCObj = 1
        grdColSizingLevel = 2
        grdColMaxCostGrpMat = 3
        grdColMaxCostGrpInst = 4
        grdColMaxCostGrpMaint = 5
        grdColDesReqs = 6
        grdColMax = 6
        grdColFixed = 2
    End Enum

    ''' <summary>
    ''' Image indices into OptimizationButtonIcons; they hold only while SetOptButtonIconImages adds
    ''' the images in this same order.
    ''' </summary>
    Private Enum optbuttonIconsEnum
        optbuttonNothing = -1
        optbuttonPipeParameters = 0
        optbuttonPumpParameters = 1
        optbuttonControlValveParameters = 2
        optbuttonGeneralJctParameters = 3
    End Enum

    ''' <summary>
    ''' Identifies the kind of object a tab lists. These values are not tab positions in general,
    ''' since no tab is added for an absent kind and later tabs move left.
    ''' </summary>
    Private Enum selectedTabEnum
        tabPipes = 0
        tabPumps = 1
        tabCVs = 2
        tabJcts = 3
    End Enum

    ''' <summary>
    ''' Set by Load_DDC_Grid when it adds a child row and read by Finalize_Load to pick the info
    ''' panel layout.
    ''' </summary>
    Private DDC_Objs_Exist As Boolean = False
    Private LoadFlag As Boolean = False
    ''' <summary>
    ''' Kind of object the grid lists. It is set only by the tab change handler and read by
    ''' Load_DDC_Grid, GetDesReqString and DrawGridLines, so it must be set before a grid build.
    ''' </summary>
    Private SelectedTab As selectedTabEnum = selectedTabEnum.tabPipes
    ''' <summary>
    ''' Icons for the tab buttons, filled by SetOptButtonIconImages.
    ''' </summary>
    Private OptimizationButtonIcons As New ImageList()

#Region "FORM CONTROL"

#Region "FORM HELPER PROCEDURES"

    ''' <summary>
    ''' Adds the four tab icons; their order gives the indices named in optbuttonIconsEnum, so a new
    ''' icon must be added in step with that enum.
    ''' </summary>
    Private Sub SetOptButtonIconImages()

        OptimizationButtonIcons.Images.Add(My.Resources.ti_tb_Optimization_PipeParameters)
        OptimizationButtonIcons.Images.Add(My.Resources.ti_tb_Optimization_PumpParameters)
        OptimizationButtonIcons.Images.Add(My.Resources.ti_tb_Optimization_ControlValveParameters)
        OptimizationButtonIcons.Images.Add(My.Resources.ti_tb_Optimization_GeneralJunctionParameters)

    End Sub

#End Region

#Region "FORM EVENT PROCEDURES"

#Region "LOAD EVENT"

    ''' <summary>
    ''' Builds the tab strip from the object kinds present and reselects the kind used last. It then
    ''' builds the grid, or, when there are no tabs, shows a prompt to place an object.
    ''' </summary>
    Private Sub SizingDependentDesignCaseUC_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Tab strip width: a 10 margin plus a fixed width per tab added. For example, pipes and
        ' control valves only give 10 + 61 + 106 = 177.
        Dim width As Integer = 10
        ' Counts absent tabs whose kind comes before the remembered one, so the remembered
        ' position can be shifted onto the tabs actually added.
        Dim TabsFull As Integer = 0

        ' Button1 calls FORMWorkspace.BuildDDCSystem and is hidden when EXE_Mode is set.
        If EXE_Mode Then

            Button1.Visible = False

        End If

        LoadFlag = True

        InitListControls(Me)
        SetFonts(Me)

        With TBS_SizeCostAssignmentsType

            ' Designer pages are removed and replaced by the pages built below; the designer pages
            ' are still used for their Name in the tab change handler.
            .TabPages.Clear()
            ' Tabs are drawn as buttons, each showing the icon whose index is passed to
            ' TabPages.Add.
            .Appearance = TabAppearance.Buttons

            SetOptButtonIconImages()
            .ImageList = OptimizationButtonIcons

            If ApplicableObjectsExist(selectedTabEnum.tabPipes) Then

                width = width + 61
                ' The key passed here becomes the page's Name. The tab change handler compares
                ' page names with TAB_Pipes.Name and its siblings, so these keys must equal those
                ' names.
                .TabPages.Add("TAB_Pipes", "Pipes", optbuttonIconsEnum.optbuttonPipeParameters)
                .TabPages("TAB_Pipes").ToolTipText = "Pipe Sizing Parameters"

            Else

                ' A missing pipes tab moves every later tab left by one, so it counts only if the
                ' remembered kind comes after pipes.
                If FORMSizingPanel.mostRecentDDCObjectType > 0 Then TabsFull += 1

            End If

            If ApplicableObjectsExist(selectedTabEnum.tabPumps) Then

                width = width + 98
                .TabPages.Add("TAB_Pumps", "Comp./Fans", optbuttonIconsEnum.optbuttonPumpParameters)
                .TabPages("TAB_Pumps").ToolTipText = "Compressor/Fan Sizing Parameters"

            Else

                If FORMSizingPanel.mostRecentDDCObjectType > 1 Then TabsFull += 1

            End If

            If ApplicableObjectsExist(selectedTabEnum.tabCVs) Then

                width = width + 106
                .TabPages.Add("TAB_ControlValves", "Control Valves", optbuttonIconsEnum.optbuttonControlValveParameters)
                .TabPages("TAB_ControlValves").ToolTipText = "Control Valve Sizing Parameters"

            Else

                If FORMSizingPanel.mostRecentDDCObjectType > 2 Then TabsFull += 1

            End If

            If ApplicableObjectsExist(selectedTabEnum.tabJcts) Then

                width = width + 122
                .TabPages.Add("TAB_GeneralJunctions", "General Junctions", optbuttonIconsEnum.optbuttonGeneralJctParameters)
                .TabPages("TAB_GeneralJunctions").ToolTipText = "Junction Sizing Parameters"

            End If

            .Width = width
            ' Example: remembered kind 2 with no pipes but pumps present gives TabsFull 1 and
            ' index 1, the control valve tab after the compressor/fan tab. Setting a different
            ' index raises SelectedIndexChanged, which sets SelectedTab and builds the grid.
            .SelectedIndex = FORMSizingPanel.mostRecentDDCObjectType - TabsFull

            'Tab pages change upon load of Dependent Design Case User Control
            If .SelectedIndex = selectedTabEnum.tabPipes Then

                ' When index 0 is already the current one, assigning it raises no change event.
                ' The handler is called directly so that SelectedTab and the grid follow the first
                ' tab, whichever kind it is.
                TBS_SizeCostAssignmentsType_SelectedIndexChanged(TBS_SizeCostAssignmentsType, Nothing)

            End If

            ' With no tabs the handler never ran, so the grid is left unbuilt and only the prompt
            ' is shown.
            If .TabCount = 0 Then

                GRD_DepDesignCases.Visible = False
                PNL_Grid.Visible = False
                Panel1.Visible = False
                LBL_SizeCostAssignment.Text = "To start creating Dependent Design Cases (DDC), place an object on the workspace."

                Panel1.BackColor = System.Drawing.SystemColors.Control

            Else

                ':::::::::::::::::::::::::::::::::::::
                'LOAD CORRECT OPTIMIZATION DATA TO FORM
                ':::::::::::::::::::::::::::::::::::::

                Load_OptimizationData()

                ' Relies on the handler above having set SelectedTab. Load_DDC_Grid clears the
                ' grid first, so building again replaces rows rather than adding to them.
                Load_DDC_Grid()

                FORMSizingPanel.SetNavBarLockText(OptimizationData.PanelLockStatus(6))

            End If

        End With

    End Sub

#End Region

#End Region

#End Region

#Region "WORKSPACE CONTROL"

    ''' <summary>
    ''' With child rows present, the info panel shrinks to 80 and the label gets the note on
    ''' synchronized parameters. Otherwise the label gets back its designer text, and the label and
    ''' panel grow to 224 and 251.
    ''' </summary>
    Private Sub Finalize_Load()

        If DDC_Objs_Exist Then

            PNL_Info.Height = 80
            LBL_Info.Text = "The grid below shows the relations of Dependent Design Case (DDC) objects to their base objects, as well as their design requirements." & vbNewLine & _
                            "Note that Sizing Option, Common Size Group, Maximum Cost Group, Candidate Set, and Cost Databases/Modifiers will always be synchronized between base objects and their Dependent Design Case objects. This grid is informational only. To change parameters, go to the necessary Sizing Panel."

        Else

            LBL_Info.Text = New System.ComponentModel.ComponentResourceManager(GetType(SizingDependentDesignCaseUC)).GetString("LBL_Info.Text")
            LBL_Info.Height = 224
            PNL_Info.Height = 251

        End If


    End Sub

    ''' <summary>
    ''' Tells whether the workspace holds any object of the given kind, which decides whether its
    ''' tab is added. Pipes count once MaxPipeIndex exceeds 0. Pumps and control valves need a
    ''' junction of type 17 or 9, the codes FillJctArray filters on in Load_DDC_Grid, and general
    ''' junctions need one of any other type. A missing PipeObj or JctObj array gives False.
    ''' </summary>
    Private Function ApplicableObjectsExist(ByVal objType As selectedTabEnum) As Boolean

        Select Case objType
            Case selectedTabEnum.tabPipes
                If PipeObj Is Nothing Then
                    Return False
                ElseIf MaxPipeIndex > 0 Then
                    Return True   'caters for when there is at least 1 pipe in the system
                End If

            Case selectedTabEnum.tabPumps
                If JctObj Is Nothing Then
                    Return False
                Else
                    For Each pump As CJctCommon In JctObj
                        ' Returns at the first match; with none, control falls through to the
                        ' final Return False.
                        If Not pump Is Nothing AndAlso pump.JctType = 17 Then Return True
                    Next
                End If

            Case selectedTabEnum.tabCVs
                If JctObj Is Nothing Then
                    Return False
                Else
                    For Each cv As CJctCommon In JctObj
                        If Not cv Is Nothing AndAlso cv.JctType = 9 Then Return True
                    Next
                End If

            Case selectedTabEnum.tabJcts
                If JctObj Is Nothing Then
                    Return False
                Else
                    If JctObj.Length > 1 Then
                        ' Scans from slot 1 to the last slot. The And evaluates both type tests,
                        ' which is harmless here because the AndAlso has already ruled out
                        ' Nothing.
                        For iIndex As Integer = 1 To JctObj.Length - 1
                            If Not JctObj(iIndex) Is Nothing AndAlso (Not JctObj(iIndex).JctType = 17 _
                            And Not JctObj(iIndex).JctType = 9) Then
                                Return True
                            End If
                        Next
                    End If
                End If

            Case Else
                Return False    'the default
        End Select

        ' Reached when nothing matched, for example a pipe array with MaxPipeIndex 0.
        Return False

    End Function

    ''' <summary>
    ''' Maps the selected page to its object kind by page Name and stores it here and in
    ''' FORMSizingPanel.mostRecentDDCObjectType, so the next load reopens the same kind. It then
    ''' rebuilds the grid.
    ''' </summary>
    Private Sub TBS_SizeCostAssignmentsType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TBS_SizeCostAssignmentsType.SelectedIndexChanged

        With TBS_SizeCostAssignmentsType

            ' With no pages SelectedTab is Nothing, so the name lookup must be skipped.
            If .TabPages.Count > 0 Then

                Select Case .SelectedTab.Name

                    Case TAB_Pipes.Name

                        SelectedTab = selectedTabEnum.tabPipes
                        FORMSizingPanel.mostRecentDDCObjectType = SizingConfigPanelForm.sizingpanelObjectTypes.sizingpanelPipes
                        Load_DDC_Grid()

                    Case TAB_Pumps.Name

                        SelectedTab = selectedTabEnum.tabPumps
                        FORMSizingPanel.mostRecentDDCObjectType = SizingConfigPanelForm.sizingpanelObjectTypes.sizingpanelPumps
                        Load_DDC_Grid()

                    Case TAB_ControlValves.Name

                        SelectedTab = selectedTabEnum.tabCVs
                        FORMSizingPanel.mostRecentDDCObjectType = SizingConfigPanelForm.sizingpanelObjectTypes.sizingpanelCVs
                        Load_DDC_Grid()

                    Case TAB_GeneralJunctions.Name

                        SelectedTab = selectedTabEnum.tabJcts
                        FORMSizingPanel.mostRecentDDCObjectType = SizingConfigPanelForm.sizingpanelObjectTypes.sizingpanelJcts
                        Load_DDC_Grid()

                End Select

            End If

        End With

        Me.Refresh()

    End Sub

    ':::::::::::::::::::::::::::::::::::::::::
    'DISPLAY THE CORRECT OPTIMIZATION DATA
    ':::::::::::::::::::::::::::::::::::::::::

    Private Sub Load_OptimizationData()


    End Sub

    ''' <summary>
    ''' Rebuilds the grid for SelectedTab from scratch. For each kind it sets the column count and
    ''' headers and collects the objects. It adds a base row per object that is not itself a DDC
    ''' object, with a DDC row under it per dependent object, then styles the rows, draws borders
    ''' and updates the info panel. With OptimizationData.DependentDesignCase off, the grid stays
    ''' hidden and Finalize_Load is not called.
    ''' </summary>
    Private Sub Load_DDC_Grid()

        With GRD_DepDesignCases

            ' Hidden while rows are added, and shown again only at the end of a full build.
            .Visible = False

            .Clear()

            If Not OptimizationData.DependentDesignCase Then

                PNL_Grid.Visible = False

            Else

                PNL_Grid.Visible = True

                ' Only the header row is left. Every data row is appended with AddItem, so .Rows -
                ' 1 is always the row being filled.
                .Rows = 1
                .FixedRows = 1
                ' No row or column dragging, so groups keep the order in which they were built.
                .AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None

                DDC_Objs_Exist = False

                Select Case SelectedTab

                    Case selectedTabEnum.tabPipes

                        ' Six columns, one per grdColPipeEnum value; object and DDC flag are fixed
                        ' and do not scroll.
                        .Cols = 6
                        .FixedCols = 2

                        .InitRENVEVIAGrid(Me.Name, True)

                        .set_TextMatrix(0, 0, "Pipes")
                        .set_TextMatrix(0, 1, "DDC Pipe?")
                        .set_TextMatrix(0, 5, "Assigned Design Requirements")

                        .set_TextMatrix(0, 2, "Sizing Option")
                        .set_TextMatrix(0, 3, "Common Size Group")
                        .set_TextMatrix(0, 4, "Candidate Set")

                        For iCol As Integer = 0 To 5

                            SetGridCellBold(GRD_DepDesignCases, True, 0, iCol)
                            SetGridCellAlignment(GRD_DepDesignCases, TextAlignEnum.CenterCenter, 0, iCol)

                        Next

                        'FILL THE PIPE PARAMETERS GRID
                        Dim iNumberOfPipes As Integer
                        ' Sized MaxPipeIndex + 1; entries are read from slot 1 up to the count
                        ' FillPipeArray returns in iNumberOfPipes.
                        Dim iPipes(MaxPipeIndex) As Integer
                        FillPipeArray(ObjSelectEnum.ObjSelectAll, iPipes, iNumberOfPipes, True, -1)

                        'ADD GROUPING ROWS AND CHILD ROWS
                        For iRelPipeIndex As Integer = 1 To iNumberOfPipes

                            ' Pipes with OptimizeFlag 1 are the ones FillGridColumn shows as DDC
                            ' 'YES'. They appear only as child rows under their base pipe, never
                            ' as groups of their own.
                            If PipeObj(iPipes(iRelPipeIndex)).OptimizeFlag <> 1 Then

                                .AddItem("")

                                .InitCellDataStructForRow(.Rows - 1)
                                ' Marks the row as a group start for DrawGridLines.
                                .RowData(.Rows - 1) = grdRowTypeEnum.grdRowTypeBase

                                ' The object cell's data holds the base pipe index on the base row
                                ' and on its child rows alike, so each child row carries its
                                ' group's base.
                                SetGridCellDataInteger(GRD_DepDesignCases, iPipes(iRelPipeIndex), .Rows - 1, grdColPipeEnum.grdColObject)

                                ' The loop variable's type, grdColPipeEnum, selects the pipe
                                ' overload of FillGridColumn.
                                For iCol As grdColPipeEnum = grdColPipeEnum.grdColObject To grdColPipeEnum.grdColMax

                                    FillGridColumn(iCol, .Rows - 1, iPipes(iRelPipeIndex))

                                Next

                                ' Children are looked up by the base pipe's Number, not by its
                                ' array index.
                                Dim PipeIndicesList As List(Of Integer) = Optimization.GetDependentDesignCasePipeIndicesWithParentPipeTag(PipeObj(iPipes(iRelPipeIndex)).Number)

                                For Each DDCPipe As Integer In PipeIndicesList

                                    ' DDC_Objs_Exist is cleared before each build and set to True
                                    ' here and in the junction loops, so Finalize_Load reflects
                                    ' only the child rows of the current build.
                                    DDC_Objs_Exist = True

                                    'ADD GROUPING ROWS AND CHILD ROWS
                                    .AddItem("")

                                    .InitCellDataStructForRow(.Rows - 1)
                                    ' DDC rows get a top border only on the fixed columns, which
                                    ' keeps them inside their base row's group.
                                    .RowData(.Rows - 1) = grdRowTypeEnum.grdRowTypeDDC

                                    SetGridCellDataInteger(GRD_DepDesignCases, iPipes(iRelPipeIndex), .Rows - 1, grdColPipeEnum.grdColObject)

                                    For iCol As grdColPipeEnum = grdColPipeEnum.grdColObject To grdColPipeEnum.grdColMax

                                        FillGridColumn(iCol, .Rows - 1, DDCPipe)

                                    Next

                                Next

                            End If

                        Next

                    Case selectedTabEnum.tabPumps, selectedTabEnum.tabCVs

                        ' In the engineering category only object, DDC flag and design
                        ' requirements are listed. Otherwise sizing level and cost group columns
                        ' are added and then hidden.
                        If OptimizationData.ObjectiveCategory = optobjCategoryEnum.optobjCatEngineering Then

                            ' Three columns, matching grdColPmpCVEnum.
                            .Cols = 3
                            .FixedCols = 2

                            .InitRENVEVIAGrid(Me.Name, True)

                            ' One branch serves both tabs: SelectedTab picks the header words here
                            ' and the junction type filter below.
                            .set_TextMatrix(0, 0, If(SelectedTab = selectedTabEnum.tabPumps, "Comp./Fans", "Control Valves"))
                            .set_TextMatrix(0, 1, "DDC " & If(SelectedTab = selectedTabEnum.tabPumps, "Comp./Fan", "CV") & "?")
                            .set_TextMatrix(0, 2, "Assigned Design Requirements")

                            For iCol As Integer = 0 To 2

                                SetGridCellBold(GRD_DepDesignCases, True, 0, iCol)
                                SetGridCellAlignment(GRD_DepDesignCases, TextAlignEnum.CenterCenter, 0, iCol)

                            Next

                            'FILL THE PUMP PARAMETERS GRID
                            Dim iNumberOfPumps As Integer
                            Dim iPumps(MaxPipeIndex) As Integer
                            ' Filters to type 17 on the compressor/fan tab and 9 on the control
                            ' valve tab, the same codes ApplicableObjectsExist checks.
                            FillJctArray(ObjSelectEnum.ObjSelectAll, iPumps, iNumberOfPumps, True, -1, If(SelectedTab = selectedTabEnum.tabPumps, 17, 9))

                            For iRelPumpIndex As Integer = 1 To iNumberOfPumps

                                'NOTE: no need to load anything to the grid when the pump is employing a DDC sizing option; no parameters are needed

                                If Not JctObj(iPumps(iRelPumpIndex)).SpecificJunctionType.OptimizeFlag = optlevelEnum.optlevelDependentDesignCase Then

                                    .AddItem("")

                                    .InitCellDataStructForRow(.Rows - 1)
                                    .RowData(.Rows - 1) = grdRowTypeEnum.grdRowTypeBase

                                    SetGridCellDataInteger(GRD_DepDesignCases, iPumps(iRelPumpIndex), .Rows - 1, grdColPmpCVEnum.grdColObject)

                                    For iCol As grdColPmpCVEnum = grdColPmpCVEnum.grdColObject To grdColPmpCVEnum.grdColMax

                                        FillGridColumn(iCol, .Rows - 1, iPumps(iRelPumpIndex))

                                    Next

                                    ' A base junction with no record in DependentDesignJctMgr has
                                    ' no children; the check keeps BaseJct from being asked for a
                                    ' missing number.
                                    If OptimizationData.DependentDesignJctMgr.BaseJctRecordExists(JctObj(iPumps(iRelPumpIndex)).Number) Then

                                        ' GetDDCJcts yields the junction indices passed to
                                        ' FillGridColumn for each child row.
                                        Dim PipeIndicesList As List(Of Integer) = OptimizationData.DependentDesignJctMgr.BaseJct(JctObj(iPumps(iRelPumpIndex)).Number).GetDDCJcts

                                        For Each DDCPump As Integer In PipeIndicesList

                                            DDC_Objs_Exist = True

                                            'ADD GROUPING ROWS AND CHILD ROWS
                                            .AddItem("")

                                            .InitCellDataStructForRow(.Rows - 1)
                                            .RowData(.Rows - 1) = grdRowTypeEnum.grdRowTypeDDC

                                            SetGridCellDataInteger(GRD_DepDesignCases, JctObj(iPumps(iRelPumpIndex)).Number, .Rows - 1, grdColPmpCVEnum.grdColObject)

                                            For iCol As grdColPmpCVEnum = grdColPmpCVEnum.grdColObject To grdColPmpCVEnum.grdColMax

                                                FillGridColumn(iCol, .Rows - 1, DDCPump)

                                            Next

                                        Next

                                    End If

                                End If

                            Next

                        Else


                            ' Seven columns matching grdColPmpCVNonEngEnum. Columns 2 to 5 are
                            ' hidden as rows are filled, leaving object, DDC flag and design
                            ' requirements visible.
                            .Cols = 7
                            .FixedCols = 2

                            .InitRENVEVIAGrid(Me.Name, True)

                            .set_TextMatrix(0, 0, If(SelectedTab = selectedTabEnum.tabPumps, "Comp./Fans", "Control Valves"))
                            .set_TextMatrix(0, 1, "DDC " & If(SelectedTab = selectedTabEnum.tabPumps, "Comp./Fan", "CV") & "?")
                            .set_TextMatrix(0, 2, "Sizing Level")
                            .set_TextMatrix(0, 3, "Max Cost Group - Material")
                            .set_TextMatrix(0, 4, "Max Cost Group - Installation")
                            .set_TextMatrix(0, 5, "Max Cost Group - Maintenance")
                            .set_TextMatrix(0, 6, "Assigned Design Requirements")

                            For iCol As Integer = 0 To 6

                                SetGridCellBold(GRD_DepDesignCases, True, 0, iCol)
                                SetGridCellAlignment(GRD_DepDesignCases, TextAlignEnum.CenterCenter, 0, iCol)

                            Next

                            'FILL THE PUMP PARAMETERS GRID
                            Dim iNumberOfPumps As Integer
                            Dim iPumps(MaxPipeIndex) As Integer
                            FillJctArray(ObjSelectEnum.ObjSelectAll, iPumps, iNumberOfPumps, True, -1, If(SelectedTab = selectedTabEnum.tabPumps, 17, 9))

                            For iRelPumpIndex As Integer = 1 To iNumberOfPumps

                                'NOTE: no need to load anything to the grid when the pump is employing a DDC sizing option; no parameters are needed

                                If Not JctObj(iPumps(iRelPumpIndex)).SpecificJunctionType.OptimizeFlag = optlevelEnum.optlevelDependentDesignCase Then

                                    .AddItem("")

                                    .InitCellDataStructForRow(.Rows - 1)
                                    .RowData(.Rows - 1) = grdRowTypeEnum.grdRowTypeBase

                                    ' The object column is 0 in both pump and control valve enums,
                                    ' so either names the same cell.
                                    SetGridCellDataInteger(GRD_DepDesignCases, iPumps(iRelPumpIndex), .Rows - 1, grdColPmpCVEnum.grdColObject)

                                    ' Looping over grdColPmpCVNonEngEnum picks the overload that
                                    ' hides the sizing level and cost group columns.
                                    For iCol As grdColPmpCVNonEngEnum = grdColPmpCVNonEngEnum.grdColObject To grdColPmpCVNonEngEnum.grdColMax

                                        FillGridColumn(iCol, .Rows - 1, iPumps(iRelPumpIndex))

                                    Next

                                    If OptimizationData.DependentDesignJctMgr.BaseJctRecordExists(JctObj(iPumps(iRelPumpIndex)).Number) Then

                                        Dim PipeIndicesList As List(Of Integer) = OptimizationData.DependentDesignJctMgr.BaseJct(JctObj(iPumps(iRelPumpIndex)).Number).GetDDCJcts

                                        For Each DDCPump As Integer In PipeIndicesList

                                            DDC_Objs_Exist = True

                                            'ADD GROUPING ROWS AND CHILD ROWS
                                            .AddItem("")

                                            .InitCellDataStructForRow(.Rows - 1)
                                            .RowData(.Rows - 1) = grdRowTypeEnum.grdRowTypeDDC

                                            SetGridCellDataInteger(GRD_DepDesignCases, JctObj(iPumps(iRelPumpIndex)).Number, .Rows - 1, grdColPmpCVEnum.grdColObject)

                                            For iCol As grdColPmpCVNonEngEnum = grdColPmpCVNonEngEnum.grdColObject To grdColPmpCVNonEngEnum.grdColMax

                                                FillGridColumn(iCol, .Rows - 1, DDCPump)

                                            Next

                                        Next

                                    End If

                                End If

                            Next

                        End If

                    Case selectedTabEnum.tabJcts

                        'FILL THE JUNCTION PARAMETERS GRID
                        If OptimizationData.ObjectiveCategory = optobjCategoryEnum.optobjCatEngineering Then

                            ' Four columns, three of them fixed: object, junction type and DDC
                            ' flag stay in place while scrolling.
                            .Cols = 4
                            .FixedCols = 3

                            .InitRENVEVIAGrid(Me.Name, True)

                            .set_TextMatrix(0, 0, "Junctions")
                            .set_TextMatrix(0, 1, "Junction Type")
                            .set_TextMatrix(0, 2, "DDC Junction?")
                            .set_TextMatrix(0, 3, "Assigned Design Requirements")

                            For iCol As Integer = 0 To 3

                                SetGridCellBold(GRD_DepDesignCases, True, 0, iCol)
                                SetGridCellAlignment(GRD_DepDesignCases, TextAlignEnum.CenterCenter, 0, iCol)

                            Next

                            Dim iNumberOfJcts As Integer
                            Dim iJcts(MaxPipeIndex) As Integer
                            ' The type argument is 0 here, unlike on the pump and control valve
                            ' tabs; the Select below decides which junction types get rows.
                            FillJctArray(ObjSelectEnum.ObjSelectAll, iJcts, iNumberOfJcts, True, -1, 0)

                            'ADD GROUPING ROWS AND CHILD ROWS
                            For iRelJctIndex As Integer = 1 To iNumberOfJcts

                                If Not JctObj(iJcts(iRelJctIndex)).SpecificJunctionType.OptimizeFlag = optlevelEnum.optlevelDependentDesignCase Then

                                    ' Types 9 and 17 are the codes listed on their own tabs, and
                                    ' 19 and 28 are also left out of this grid.
                                    Select Case JctObj(iJcts(iRelJctIndex)).JctType

                                        Case 9, 17, 19, 28

                                            'do not load these objects into the grid

                                        Case Else

                                            .AddItem("")

                                            .InitCellDataStructForRow(.Rows - 1)
                                            .RowData(.Rows - 1) = grdRowTypeEnum.grdRowTypeBase

                                            SetGridCellDataInteger(GRD_DepDesignCases, iJcts(iRelJctIndex), .Rows - 1, grdColJctNonEngEnum.grdColObject)

                                            ' Its type selects the engineering junction overload,
                                            ' which has no sizing level column.
                                            For iCol As grdcolJctEnum = grdcolJctEnum.grdColObject To grdcolJctEnum.grdColMax

                                                FillGridColumn(iCol, .Rows - 1, iJcts(iRelJctIndex))

                                            Next

                                            If OptimizationData.DependentDesignJctMgr.BaseJctRecordExists(JctObj(iJcts(iRelJctIndex)).Number) Then

                                                Dim PipeIndicesList As List(Of Integer) = OptimizationData.DependentDesignJctMgr.BaseJct(JctObj(iJcts(iRelJctIndex)).Number).GetDDCJcts

                                                For Each DDCJct As Integer In PipeIndicesList

                                                    DDC_Objs_Exist = True

                                                    'ADD GROUPING ROWS AND CHILD ROWS
                                                    .AddItem("")

                                                    .InitCellDataStructForRow(.Rows - 1)
                                                    .RowData(.Rows - 1) = grdRowTypeEnum.grdRowTypeDDC

                                                    SetGridCellDataInteger(GRD_DepDesignCases, JctObj(iJcts(iRelJctIndex)).Number, .Rows - 1, grdColJctNonEngEnum.grdColObject)

                                                    For iCol As grdcolJctEnum = grdcolJctEnum.grdColObject To grdcolJctEnum.grdColMax

                                                        FillGridColumn(iCol, .Rows - 1, DDCJct)

                                                    Next

                                                Next

                                            End If

                                    End Select

                                End If

                            Next

                        Else

                            ' Five columns; the sizing level, column 3, is hidden as rows are
                            ' filled.
                            .Cols = 5
                            .FixedCols = 3

                            .InitRENVEVIAGrid(Me.Name, True)

                            .set_TextMatrix(0, 0, "Junctions")
                            .set_TextMatrix(0, 1, "Junction Type")
                            .set_TextMatrix(0, 2, "DDC Junction?")
                            .set_TextMatrix(0, 3, "Sizing Level")
                            .set_TextMatrix(0, 4, "Assigned Design Requirements")

                            For iCol As Integer = 0 To 4

                                SetGridCellBold(GRD_DepDesignCases, True, 0, iCol)
                                SetGridCellAlignment(GRD_DepDesignCases, TextAlignEnum.CenterCenter, 0, iCol)

                            Next

                            Dim iNumberOfJcts As Integer
                            Dim iJcts(MaxPipeIndex) As Integer
                            FillJctArray(ObjSelectEnum.ObjSelectAll, iJcts, iNumberOfJcts, True, -1, 0)

                            'ADD GROUPING ROWS AND CHILD ROWS
                            For iRelJctIndex As Integer = 1 To iNumberOfJcts

                                If Not JctObj(iJcts(iRelJctIndex)).SpecificJunctionType.OptimizeFlag = optlevelEnum.optlevelDependentDesignCase Then

                                    Select Case JctObj(iJcts(iRelJctIndex)).JctType

                                        Case 9, 17, 19, 28

                                            'do not load these objects into the grid

                                        Case Else

                                            .AddItem("")

                                            .InitCellDataStructForRow(.Rows - 1)
                                            .RowData(.Rows - 1) = grdRowTypeEnum.grdRowTypeBase

                                            SetGridCellDataInteger(GRD_DepDesignCases, iJcts(iRelJctIndex), .Rows - 1, grdColJctNonEngEnum.grdColObject)

                                            ' The overload for grdColJctNonEngEnum hides the
                                            ' sizing level column as well.
                                            For iCol As grdColJctNonEngEnum = grdColJctNonEngEnum.grdColObject To grdColJctNonEngEnum.grdColMax

                                                FillGridColumn(iCol, .Rows - 1, iJcts(iRelJctIndex))

                                            Next

                                            If OptimizationData.DependentDesignJctMgr.BaseJctRecordExists(JctObj(iJcts(iRelJctIndex)).Number) Then

                                                Dim PipeIndicesList As List(Of Integer) = OptimizationData.DependentDesignJctMgr.BaseJct(JctObj(iJcts(iRelJctIndex)).Number).GetDDCJcts

                                                For Each DDCPump As Integer In PipeIndicesList

                                                    DDC_Objs_Exist = True

                                                    'ADD GROUPING ROWS AND CHILD ROWS
                                                    .AddItem("")

                                                    .InitCellDataStructForRow(.Rows - 1)
                                                    .RowData(.Rows - 1) = grdRowTypeEnum.grdRowTypeDDC

                                                    SetGridCellDataInteger(GRD_DepDesignCases, JctObj(iJcts(iRelJctIndex)).Number, .Rows - 1, grdColJctNonEngEnum.grdColObject)

                                                    For iCol As grdColJctNonEngEnum = grdColJctNonEngEnum.grdColObject To grdColJctNonEngEnum.grdColMax

                                                        FillGridColumn(iCol, .Rows - 1, DDCPump)

                                                    Next

                                                Next

                                            End If

                                    End Select

                                End If

                            Next

                        End If

                End Select

                ' Styles every data row: column 0 gets a control-coloured background and
                ' left-aligned names, and every other cell is centred.
                For iRow As Integer = 1 To .Rows - 1

                    SetGridCellColor(GRD_DepDesignCases, SystemColors.Control, iRow, 0)

                    For iCol As Integer = 0 To .Cols - 1

                        .AutoSizeCol(iCol, 20)

                        If iCol = 0 Then

                            SetGridCellAlignment(GRD_DepDesignCases, TextAlignEnum.LeftCenter, iRow, iCol)

                        Else

                            SetGridCellAlignment(GRD_DepDesignCases, TextAlignEnum.CenterCenter, iRow, iCol)

                        End If

                    Next

                Next
                SizeGridGeneric(GRD_DepDesignCases, 20, 8, False, False)

                .set_RowHeight(0, 50)

                .GridLines = 4
                ' Built-in lines on fixed cells are turned off; DrawGridLines draws the borders by
                ' hand instead.
                .GridLinesFixed = C1.Win.C1FlexGrid.Classic.GridStyleSettings.flexGridNone

                DrawGridLines()

                .Visible = True

                ' Called last, so DDC_Objs_Exist reflects this build's child rows.
                Finalize_Load()

            End If

        End With

    End Sub

    ''' <summary>
    ''' Pipe overload: fills one cell of row iRow for pipe index iObj, or hides the column when it
    ''' is one of the three unused ones. Callers always pass the last row, so the .Rows - 1 used for
    ''' the object and type cells is the same row as iRow.
    ''' </summary>
    Private Sub FillGridColumn(ByVal col As grdColPipeEnum, ByVal iRow As Integer, ByVal iObj As Integer)

        Dim DesignReqString As String

        With GRD_DepDesignCases

            Select Case col

                Case grdColPipeEnum.grdColObject

                    ' Eight leading spaces indent the name within its cell.
                    .set_TextMatrix(.Rows - 1, col, "        " & PipeObj(iObj).NumberAndName(True, 1, True))
                    .set_Cell(CellPropertySettings.flexcpFontBold, .Rows - 1, col, True)

                Case grdColPipeEnum.grdColIsDDCPipe

                    ' For a DDC pipe, the parent is found from its LinkData tag; a parent pipe
                    ' numbered 4 shows 'YES (P4)'.
                    .set_TextMatrix(iRow, col, If(PipeObj(iObj).OptimizeFlag = 1, "YES (P" & PipeObj(PipeIndexFromTag(PipeObj(iObj).LinkData)).Number & ")", "NO"))

                    ' An orange-red fore colour is set first, then SetGridTextColor applies lime
                    ' green for YES or firebrick for NO.
                    .set_Cell(CellPropertySettings.flexcpForeColor, iRow, col, System.Drawing.Color.OrangeRed)
                    SetGridTextColor(GRD_DepDesignCases, If(PipeObj(iObj).OptimizeFlag = 1, System.Drawing.Color.LimeGreen, System.Drawing.Color.Firebrick), iRow, col)

                Case grdColPipeEnum.grdColDesReqs

                    DesignReqString = GetDesReqString(iObj)

                    .set_TextMatrix(iRow, col, DesignReqString)

                Case grdColPipeEnum.grdColSizingLevel

                    ' Hidden on every fill, although Load_DDC_Grid still writes headers for these
                    ' columns.
                    HideCol(col)

                Case grdColPipeEnum.grdColComSizeGrp

                    HideCol(col)

                Case grdColPipeEnum.grdColCandSet

                    HideCol(col)

            End Select

        End With

    End Sub

    ''' <summary>
    ''' Engineering pump and control valve overload. Here DDC status comes from
    ''' SpecificJunctionType.OptimizeFlag rather than a numeric flag.
    ''' </summary>
    Private Sub FillGridColumn(ByVal col As grdColPmpCVEnum, ByVal iRow As Integer, ByVal iObj As Integer)

        Dim DesignReqString As String

        With GRD_DepDesignCases

            Select Case col

                Case grdColPmpCVEnum.grdColObject

                    .set_TextMatrix(.Rows - 1, col, "        " & JctObj(iObj).NumberAndName(True, 1, True))
                    .set_Cell(CellPropertySettings.flexcpFontBold, .Rows - 1, col, True)

                Case grdColPmpCVEnum.grdColIsDDCObj

                    ' The base tag is looked up in DependentDesignJctMgr by the DDC junction's
                    ' index; a base tag of 12 shows 'YES (J12)'.
                    .set_TextMatrix(iRow, col, If(JctObj(iObj).SpecificJunctionType.OptimizeFlag = optlevelEnum.optlevelDependentDesignCase, "YES (J" & OptimizationData.DependentDesignJctMgr.GetBaseJctTagFromDDCJctIndex(iObj) & ")", "NO"))

                    .set_Cell(CellPropertySettings.flexcpForeColor, iRow, col, System.Drawing.Color.OrangeRed)
                    SetGridTextColor(GRD_DepDesignCases, If(JctObj(iObj).SpecificJunctionType.OptimizeFlag = optlevelEnum.optlevelDependentDesignCase, System.Drawing.Color.LimeGreen, System.Drawing.Color.Firebrick), iRow, col)

                Case grdColPmpCVEnum.grdColDesReqs

                    DesignReqString = GetDesReqString(iObj)

                    .set_TextMatrix(iRow, col, DesignReqString)

            End Select

        End With

    End Sub

    ''' <summary>
    ''' Non-engineering overload for the same tabs. Its four extra columns are hidden, so the
    ''' visible cells match the engineering layout.
    ''' </summary>
    Private Sub FillGridColumn(ByVal col As grdColPmpCVNonEngEnum, ByVal iRow As Integer, ByVal iObj As Integer)

        Dim DesignReqString As String

        With GRD_DepDesignCases

            Select Case col

                Case grdColPmpCVNonEngEnum.grdColObject

                    .set_TextMatrix(.Rows - 1, col, "        " & JctObj(iObj).NumberAndName(True, 1, True))
                    .set_Cell(CellPropertySettings.flexcpFontBold, .Rows - 1, col, True)

                Case grdColPmpCVNonEngEnum.grdColIsDDCObj

                    .set_TextMatrix(iRow, col, If(JctObj(iObj).SpecificJunctionType.OptimizeFlag = optlevelEnum.optlevelDependentDesignCase, "YES (J" & OptimizationData.DependentDesignJctMgr.GetBaseJctTagFromDDCJctIndex(iObj) & ")", "NO"))

                    .set_Cell(CellPropertySettings.flexcpForeColor, iRow, col, System.Drawing.Color.OrangeRed)
                    SetGridTextColor(GRD_DepDesignCases, If(JctObj(iObj).SpecificJunctionType.OptimizeFlag = optlevelEnum.optlevelDependentDesignCase, System.Drawing.Color.LimeGreen, System.Drawing.Color.Firebrick), iRow, col)

                Case grdColPmpCVNonEngEnum.grdColSizingLevel

                    HideCol(col)

                Case grdColPmpCVNonEngEnum.grdColMaxCostGrpMat

                    HideCol(col)

                Case grdColPmpCVNonEngEnum.grdColMaxCostGrpInst

                    HideCol(col)

                Case grdColPmpCVNonEngEnum.grdColMaxCostGrpMaint

                    HideCol(col)

                Case grdColPmpCVNonEngEnum.grdColDesReqs

                    DesignReqString = GetDesReqString(iObj)

                    .set_TextMatrix(iRow, col, DesignReqString)

            End Select

        End With

    End Sub

    ''' <summary>
    ''' Engineering junction overload; it adds a bold junction type column taken from
    ''' JunctionTypeText.
    ''' </summary>
    Private Sub FillGridColumn(ByVal col As grdcolJctEnum, ByVal iRow As Integer, ByVal iObj As Integer)

        Dim DesignReqString As String

        With GRD_DepDesignCases

            Select Case col

                Case grdcolJctEnum.grdColObject

                    .set_TextMatrix(.Rows - 1, col, "        " & JctObj(iObj).NumberAndName(True, 1, True))
                    .set_Cell(CellPropertySettings.flexcpFontBold, .Rows - 1, col, True)

                Case grdcolJctEnum.grdColJctType

                    .set_TextMatrix(.Rows - 1, col, JunctionTypeText(JctObj(iObj).JctType))
                    .set_Cell(CellPropertySettings.flexcpFontBold, .Rows - 1, col, True)

                Case grdcolJctEnum.grdColIsDDCObj

                    .set_TextMatrix(iRow, col, If(JctObj(iObj).SpecificJunctionType.OptimizeFlag = optlevelEnum.optlevelDependentDesignCase, "YES (J" & OptimizationData.DependentDesignJctMgr.GetBaseJctTagFromDDCJctIndex(iObj) & ")", "NO"))

                    .set_Cell(CellPropertySettings.flexcpForeColor, iRow, col, System.Drawing.Color.OrangeRed)
                    SetGridTextColor(GRD_DepDesignCases, If(JctObj(iObj).SpecificJunctionType.OptimizeFlag = optlevelEnum.optlevelDependentDesignCase, System.Drawing.Color.LimeGreen, System.Drawing.Color.Firebrick), iRow, col)

                Case grdcolJctEnum.grdColDesReqs

                    DesignReqString = GetDesReqString(iObj)

                    .set_TextMatrix(iRow, col, DesignReqString)

            End Select

        End With

    End Sub

    ''' <summary>
    ''' Non-engineering junction overload: the same as the engineering one, plus a sizing level
    ''' column that is hidden.
    ''' </summary>
    Private Sub FillGridColumn(ByVal col As grdColJctNonEngEnum, ByVal iRow As Integer, ByVal iObj As Integer)

        Dim DesignReqString As String

        With GRD_DepDesignCases

            Select Case col

                Case grdColJctNonEngEnum.grdColObject

                    .set_TextMatrix(.Rows - 1, col, "        " & JctObj(iObj).NumberAndName(True, 1, True))
                    .set_Cell(CellPropertySettings.flexcpFontBold, .Rows - 1, col, True)

                Case grdColJctNonEngEnum.grdColJctType

                    .set_TextMatrix(.Rows - 1, col, JunctionTypeText(JctObj(iObj).JctType))

                    .set_Cell(CellPropertySettings.flexcpFontBold, .Rows - 1, col, True)

                Case grdColJctNonEngEnum.grdColIsDDCObj

                    .set_TextMatrix(iRow, col, If(JctObj(iObj).SpecificJunctionType.OptimizeFlag = optlevelEnum.optlevelDependentDesignCase, "YES (J" & OptimizationData.DependentDesignJctMgr.GetBaseJctTagFromDDCJctIndex(iObj) & ")", "NO"))

                    .set_Cell(CellPropertySettings.flexcpForeColor, iRow, col, System.Drawing.Color.OrangeRed)
                    SetGridTextColor(GRD_DepDesignCases, If(JctObj(iObj).SpecificJunctionType.OptimizeFlag = optlevelEnum.optlevelDependentDesignCase, System.Drawing.Color.LimeGreen, System.Drawing.Color.Firebrick), iRow, col)

                Case grdColJctNonEngEnum.grdColSizingLevel

                    HideCol(col)

                Case grdColJctNonEngEnum.grdColDesReqs

                    DesignReqString = GetDesReqString(iObj)

                    .set_TextMatrix(iRow, col, DesignReqString)

            End Select

        End With

    End Sub

    ''' <summary>
    ''' Takes an Integer, so a value of any of the column enums can be passed to it.
    ''' </summary>
    Private Sub HideCol(ByVal col As Integer)

        GRD_DepDesignCases.set_ColHidden(col, True)

    End Sub

    ''' <summary>
    ''' Joins the object's constraint names with ', ' in index order from 1; two constraints give
    ''' 'A, B', and none gives 'None'. On the general junctions tab, a junction that does not use
    ''' general constraints gives 'N/A'. SelectedTab decides whether iObj indexes PipeObj or JctObj.
    ''' </summary>
    Private Function GetDesReqString(ByVal iObj As Integer) As String

        Select Case SelectedTab

            Case selectedTabEnum.tabPipes

                If PipeObj(iObj).NumConstraints > 0 Then

                    Dim strBuf As String = ""

                    For iCon As Integer = 1 To PipeObj(iObj).NumConstraints
                        If Not iCon = 1 Then strBuf = strBuf & ", "
                        strBuf = strBuf & PipeObj(iObj).ConstraintName(iCon)
                    Next

                    Return strBuf

                Else

                    Return "None"

                End If

            Case selectedTabEnum.tabPumps, selectedTabEnum.tabCVs, selectedTabEnum.tabJcts

                ' And evaluates both sides, so JctUsesGeneralConstraints is read on the pump and
                ' control valve tabs too, though only the junction tab acts on it.
                If SelectedTab = selectedTabEnum.tabJcts And Not JctObj(iObj).JctUsesGeneralConstraints Then

                    Return "N/A"

                ElseIf JctObj(iObj).SpecificJunctionType.NumConstraints > 0 Then

                    Dim strBuf As String = ""

                    For iCon As Integer = 1 To JctObj(iObj).SpecificJunctionType.NumConstraints
                        If Not iCon = 1 Then strBuf = strBuf & ", "
                        strBuf = strBuf & JctObj(iObj).SpecificJunctionType.ConstraintName(iCon)
                    Next

                    Return strBuf

                Else

                    Return "None"

                End If

        End Select

    End Function

    ''' <summary>
    ''' Draws the borders by hand, since fixed-cell grid lines are off. It draws right borders
    ''' between columns and a border passed 2 above each base row to separate groups. Above each
    ''' child row it draws a border passed 1, only across the fixed columns: two, or three on the
    ''' junctions tab.
    ''' </summary>
    Private Sub DrawGridLines()

        Dim RowNumber As Integer
        Dim ColNumber As Integer

        With GRD_DepDesignCases

            'None, right border, left border, top border, bottom border, box, flat box
            'Right border lines should go at end of each column
            For iLoopCounter As Integer = 0 To .Cols - 1
                ' Header row: a right border on every column, column 0 included.
                .DrawRightBorder(0, iLoopCounter, 1)
            Next
            ' Data rows from column 1 on; column 0 gets its right border in the loop and check
            ' below.
            For ColNumber = 1 To .Cols - 1
                For RowNumber = 1 To .Rows - 1
                    .DrawRightBorder(RowNumber, ColNumber, 1)
                Next RowNumber
            Next ColNumber

            'Gridline above that defines beginning of every group
            For iRow As Integer = 2 To .Rows - 1
                ' Starts at row 2, because row 1 begins the first group directly under the header
                ' and gets no top border.
                If .RowData(iRow) = grdRowTypeEnum.grdRowTypeBase Then
                    For iCol = 0 To .Cols - 1
                        .DrawTopBorder(iRow, iCol, 2)
                    Next
                Else
                    .DrawTopBorder(iRow, 0, 1)
                    .DrawTopBorder(iRow, 1, 1)
                    ' The junctions tab has three fixed columns instead of two.
                    If SelectedTab = selectedTabEnum.tabJcts Then .DrawTopBorder(iRow, 2, 1)
                End If
                .DrawRightBorder(iRow, 0, 1)
            Next

            ' Row 1 is outside the loop above, so its column 0 right border is drawn here when any
            ' data row exists.
            If .Rows - 1 > 0 Then
                .DrawRightBorder(1, 0, 1)
            End If

        End With

    End Sub

    Private Sub CHK_DependentDesignCase_CheckedChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub GRD_DepDesignCases_BeforeEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_DepDesignCases.BeforeEdit

        ' Cancelling every edit keeps the grid read-only, matching the informational note shown in
        ' LBL_Info.
        e.Cancel = True

    End Sub

    Private Sub GRD_DepDesignCases_MouseEnter(sender As Object, e As EventArgs) Handles GRD_DepDesignCases.MouseEnter

        ' Takes focus on hover, so the grid gets keyboard input without a click.
        If Not GRD_DepDesignCases.Focused Then
            GRD_DepDesignCases.Focus()
        End If

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        FORMWorkspace.BuildDDCSystem()

    End Sub

#End Region


End Class
