' Populates the model-data input form from the loaded model: the general information list, the
' pipe loss grid, the notes list and the design alert lists. FormInputFillData runs the full
' sequence. It sorts input data by tag, fills the grids and lists, remaps design alerts before the
' junction alert tab is built, then applies styles and the zoom font size. ArrangeFormInput
' resizes the grids and shows or hides the pipe design alert tab according to
' MDPref.ShowDesignAlerts. All routines write into FORMInput controls and read shared module state
' such as ScenarioMgr, PipeObj, JctObj and their sorted index lists.
Option Compare Text
Option Strict Off
Option Explicit On

Imports System.Drawing
Imports System.Collections.Generic
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraTab
Imports DevExpress.XtraTabbedMdi
Imports DevExpress.XtraNavBar
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraEditors.Controls
Imports C1.Win.C1FlexGrid

Partial Module INPUTMOD

    Friend Sub FillGeneralList()

        ' In EXE_Mode any runtime error is ignored and execution continues with the next
        ' statement; otherwise errors propagate to the caller.
        If EXE_Mode Then On Error Resume Next

        With FORMInput.LST_GeneralInput

            ' The list is cleared first, so calling this again rebuilds it instead of appending to
            ' it.
            .Items.Clear()

            .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Title") & ": " & OutputData.Title.Trim)
            .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Input File") & ": " & ProjectPathName)

            ' The scenario path is shown only when the model holds more than one scenario.
            If ScenarioMgr.NumScenarios > 1 Then
                .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Scenario") & ": " & ScenarioMgr.Scenario(ScenarioMgr.CurrentNumber).FullPath)
            End If

            .Items.Add(" ")
            .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Number Of Pipes") & "= " & ToSTR(MaxPipeIndex))
            .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Number Of Junctions") & "= " & ToSTR(MaxJctIndex))
            .Items.Add(" ")

            ' The output file path applies only to the two transient analysis types, so
            ' steady-state runs omit it.
            If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS Or FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientWH Then
                .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Output File") & ": " & ScenarioMgr.ActiveScenario.TransientOutputFileNameFullPath)
            End If

            ' These helpers append their own sections to the same list, after the fixed header
            ' lines above.
            GeneralSolutionControlInfo(FORMInput.LST_GeneralInput, -1, -1)
            GeneralFluidInfo_Arrow(FORMInput.LST_GeneralInput)
            GeneralSystemInfo(FORMInput.LST_GeneralInput)

            If FORMMDI.pfaAccess = pfaAccessEnum.pfaAccessUse Then
                GeneralPFAInfo(FORMInput.LST_GeneralInput, False)
            End If

            ' The user tee flow split is listed only when it lies in 0 to 0.1 inclusive; for
            ' example 0.05 is shown, while 0.2 or a negative value is not.
            If UserMinFlowSplit >= 0.0 And UserMinFlowSplit <= 0.1 Then
                AddBlankLineIfNeeded(FORMInput.LST_GeneralInput)
                .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "User minimum tee flow split") & " = " & ToSTR(UserMinFlowSplit))
            End If
            ' The line is added only when the setting equals -1, which is VB's True value.
            If UseStaticPressureAtDeadTee = -1 Then
                AddBlankLineIfNeeded(FORMInput.LST_GeneralInput)
                .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Use static pressure at detailed tees with dead branches"))
            End If

        End With

    End Sub

    Friend Function EstimatedOutFileSize() As Single


    End Function

    Friend Function EstimatedRunTime() As Single


    End Function
    ''' <summary>
    ''' Writes the header row of the pipe loss grid. Column 0 is the pipe and column 1 is the total
    ''' K. Each later column takes its category and type from AddLossCats and AddLossTypes at the
    ''' same column index. Special-category columns show only the type; the others show the category
    ''' text and type on two lines.
    ''' </summary>
    Public Sub FillPipeLossColHead()

        If EXE_Mode Then On Error Resume Next

        Dim C As Integer

        With FORMInput.GRD_PipeLossInput

            .Row = 0
            For C = 0 To .Cols - 1

                .Col = C
                SetGridColAlignment(FORMInput.GRD_PipeLossInput, TextAlignEnum.CenterTop, C, 1, TextAlignEnum.CenterCenter)

                If (C = 0) Then
                    .Text = "Pipe"
                ElseIf (C = 1) Then
                    .Text = "Total K"
                Else
                    If AddLossCats(C) = CAddLoss.addlossCatEnum.addlossCatSpecial Then
                        .Text = AddLossTypes(C)
                    Else
                        .Text = AddLossMgr.GetAddLossCatText(AddLossCats(C)) & vbCrLf & AddLossTypes(C)
                    End If
                End If

                ' The column index is also stored as the header cell's data string, so each header
                ' keeps a record of its own column.
                SetGridCellDataString(FORMInput.GRD_PipeLossInput, C.ToString, 0, C)
            Next C

            ' Clearing Row and Col removes the current selection, and the view is scrolled back to
            ' the first data row and column.
            .Row = -1
            .Col = -1

            .TopRow = 1
            .LeftCol = 1

        End With

    End Sub

    ' Fill pipe loss grid for one pipe.

    ' Pipes will have one row each, for each scenario (this func will be called for each scn).
    ' Fill one row with a pipe's data specified by PipeIndex.
    Private Sub FillMDPipeLossGrid(ByVal RowFill As Integer, ByRef FillPipeIndex As Integer, ByRef ScenarioName As String, ByRef GridRowColor As Color, ByRef LossFound As Boolean)

        ' VarFlag is never reset inside the loop, so one negative K in any column makes the whole
        ' row's total read "Variable".
        Dim VarFlag As Boolean
        ' A negative pipe index leaves the grid untouched and LossFound unchanged.
        If (FillPipeIndex >= 0) Then

            LossFound = False

            With FORMInput.GRD_PipeLossInput

                Dim K_Sum As Single = 0.0
                Dim K As Single = 0.0
                Dim C As Integer

                Dim RowString As String = ""

                ' PipeLossCellString returns the cell text and sets K by reference. A negative K
                ' marks a variable loss, and a positive K is added to the total. Any column with a
                ' nonzero loss is flagged through set_ColData. For example, values 0.5, 0 and 1.25
                ' give a K_Sum of 1.75.
                For C = 2 To .Cols - 1
                    RowString = RowString & vbTab & PipeLossCellString(FillPipeIndex, C, K)
                    If K < 0 Then
                        VarFlag = True
                        LossFound = True
                        .set_ColData(C, True)
                    ElseIf K > 0 Then
                        K_Sum = K_Sum + K
                        LossFound = True
                        .set_ColData(C, True)
                    End If
                Next

                If Not (VarFlag) Then
                    ' Every cell was prefixed with a tab, so the total lands in column 1 once the
                    ' pipe number is put in front. A total of 2 formats as "2.0", and 1.75 stays
                    ' "1.75".
                    RowString = Format(K_Sum, "###0.0#") & RowString ' starting tab is expected
                Else
                    RowString = "Variable" & RowString
                End If

                ' With a scenario name, column 0 reads, for example, "12 - Base" instead of "12".
                If (ScenarioName = "") Then
                    RowString = Format(PipeObj(FillPipeIndex).Number, "###0") & vbTab & RowString
                Else
                    RowString = Format(PipeObj(FillPipeIndex).Number, "###0") & " - " & ScenarioName & vbTab & RowString
                End If

                ' A RowFill of 0 appends a new row and initialises its cell data. Any other value
                ' overwrites that existing row by selecting columns 0 to the last column and
                ' assigning the tab-separated string to Clip.
                If (RowFill = 0) Then

                    .AddItem(RowString)
                    .InitCellDataStructForRow(.Rows - 1)

                    ' Colour is applied only to newly added rows, only when it is not white, and
                    ' from column 1 onward.
                    If (GridRowColor <> Color.White) Then

                        SetGridCellColor(FORMInput.GRD_PipeLossInput, GridRowColor, .Rows - 1, 1, .Rows - 1, .Cols - 1)

                    End If

                Else

                    .Row = RowFill
                    .Col = 0
                    .RowSel = RowFill
                    .ColSel = .Cols - 1
                    .Clip = RowString

                End If

                .Row = -1
                .Col = -1

                .TopRow = 1
                .LeftCol = 1

            End With

        End If

    End Sub


    Public Function FindNextGridJctNumber_DEAD(ByVal JctType As Integer, ByRef j As Integer, ByRef JctIndex As Integer, ByRef JctTag As Integer) As Integer


    End Function

    ''' <summary>
    ''' Saves the cursor and shows a wait cursor while filling, then restores it before setting the
    ''' zoom.
    ''' </summary>
    Public Sub FormInputFillData()

        If EXE_Mode Then On Error Resume Next

        Dim SaveCursor As Cursor = Cursor.Current
        Cursor.Current = Cursors.WaitCursor

        SortInputDataByTag()

        Dim i As Integer = 0
        FillMDPipeGrid(i)
        FillMDJctGrid(0, 0)
        FillMDJctTransient()
        FillOrHideJctRawData()

        FillGeneralList()
        FillMDNotes()
        FillMDGSC()

        ' Alerts are remapped to the current objects before the junction alert list is filled, so
        ' the list reflects the data just loaded.
        DesignAlertMgr.ReMapAllObjectsAndSets()
        FillJctDesignAlerts()

        FillMDBillOfMaterials()

        SetFormStyles((FORMInput), 0)

        FORMInput.TAB_MDPipes.SelectedTab = FORMInput.TAB_Pipes
        Cursor.Current = SaveCursor

        ' The font size is the zoom percentage times a base of 8.25; for example, a zoom of 120
        ' gives 9.9.
        OutputForm.SetFontsize((FORMInput), ((FORMInput.tb_ZoomGlobalTrack.EditValue / 100) * 8.25), 3)

    End Sub

    ''' <summary>
    ''' The junction design alert tab is created only when alerts are enabled and the tab is absent.
    ''' It is removed when alerts are disabled and the tab is present. Its list is refilled whenever
    ''' alerts are enabled, with five object groups added in turn.
    ''' </summary>
    Friend Sub FillJctDesignAlerts()

        Dim Found As Boolean
        Dim tp As RENVEVIATabPage

        If (GetTabIndex(FORMInput.TAB_MDJunctions, -9999, "Junction_Design_Alerts") > 0) Then
            Found = True
        Else
            Found = False
        End If

        If MDPref.ShowDesignAlerts = 1 And Not Found Then
            With FORMInput.TAB_MDJunctions
                tp = New RENVEVIATabPage
                With tp
                    .Name = "Junction_Design_Alerts"
                    .Text = "Design Alerts"
                    .Tag = ToSTR(-1)
                    .Padding = New Padding(8)
                    ' The existing list control is moved into the new tab page and docked to fill
                    ' it.
                    .Controls.Add(FORMInput.LST_JctDesignAlerts)
                    .BackColor = SystemColors.Control
                End With
                FORMInput.LST_JctDesignAlerts.Dock = DockStyle.Fill
                FORMInput.LST_JctDesignAlerts.Visible = True

                .TabPages.Add(tp)

            End With
        ElseIf MDPref.ShowDesignAlerts = 0 And Found Then
            RemoveTabFromTabStrip(FORMInput.TAB_MDJunctions, "Junction_Design_Alerts")
        End If

        If MDPref.ShowDesignAlerts = 1 Then
            DesignAlertMgr.FillDesignAlertMDList(FORMInput.LST_JctDesignAlerts, objtypesEnum.objtypeJct, -1, True)
            DesignAlertMgr.FillDesignAlertMDList(FORMInput.LST_JctDesignAlerts, objtypesEnum.objtypePumpSummary, -1, False)
            DesignAlertMgr.FillDesignAlertMDList(FORMInput.LST_JctDesignAlerts, objtypesEnum.objtypeValveSummary, -1, False)
            DesignAlertMgr.FillDesignAlertMDList(FORMInput.LST_JctDesignAlerts, objtypesEnum.objtypeHexSummary, -1, False)
            DesignAlertMgr.FillDesignAlertMDList(FORMInput.LST_JctDesignAlerts, objtypesEnum.objtypeTankSummary, -1, False)
        End If

    End Sub

    ''' <summary>
    ''' The pipe alert tab already exists on the form; on each call the list is placed into it and
    ''' refilled.
    ''' </summary>
    Friend Sub FillPipeDesignAlerts()

        If EXE_Mode Then On Error Resume Next

        FORMInput.Pipe_Design_Alerts.Controls.Add(FORMInput.LST_PipeDesignAlerts)
        FORMInput.LST_PipeDesignAlerts.Dock = DockStyle.Fill
        FORMInput.LST_PipeDesignAlerts.Visible = True

        DesignAlertMgr.FillDesignAlertMDList(FORMInput.LST_PipeDesignAlerts, objtypesEnum.objtypePipe, -1, True)

    End Sub

    ''' <summary>
    ''' Notes store their lines separated by character &amp;H15. The scenario notes are split by
    ''' hand: each separator ends a line, an empty segment yields a blank item, and the text after
    ''' the last separator is added last. For example, "A", separator, separator, "B" gives "A", "",
    ''' "B", the same items Split produces for pipes and junctions.
    ''' </summary>
    Friend Sub FillMDNotes()

        If EXE_Mode Then On Error Resume Next

        Dim PipeNumber As Integer
        Dim nn As Integer

        Dim sa() As String
        Dim ss As String
        Dim s As String
        Dim sb() As String
        Dim sbs As String

        With FORMInput.LST_GeneralNotes

            .Items.Clear()

            .Items.Add("=============== SCENARIO ===============")

            If ScenarioMgr.Scenario(ScenarioMgr.CurrentNumber).Notes.Length > 0 Then
                sbs = ScenarioMgr.Scenario(ScenarioMgr.CurrentNumber).Notes
                nn = sbs.IndexOf(Convert.ToChar(&H15))
                Do Until nn = -1
                    If nn = 0 Then
                        .Items.Add("")
                    Else
                        .Items.Add(sbs.Substring(0, nn))
                    End If
                    sbs = sbs.Substring(nn + 1)
                    nn = sbs.IndexOf(Convert.ToChar(&H15))
                Loop
                .Items.Add(sbs)
            End If

            .Items.Add("")
            .Items.Add("")
            .Items.Add("=============== PIPES ===============")

            ' Sorted-list values are read with a 0-based position, so notes appear in the sorted
            ' input order rather than by raw index.
            For nn = 1 To MaxPipeIndex

                PipeNumber = PipeSortedListForInput.Values(nn - 1)

                ' A header and lines are written only for objects shown in model data that have
                ' non-empty notes.
                If PipeObj(PipeNumber).ShowInModelData Then

                    If PipeObj(PipeNumber).Notes.Length > 0 Then

                        .Items.Add("")
                        .Items.Add(">>>>> Pipe " & PipeObj(PipeNumber).NumberAndName + " <<<<<")

                        sa = PipeObj(PipeNumber).Notes.Split(Convert.ToChar(&H15))


                        For Each ss In sa
                            .Items.Add(ss)
                        Next

                    End If
                End If
            Next
            .Items.Add("")
            .Items.Add("")
            .Items.Add("================ JUNCTIONS ===============")

            For nn = 1 To MaxJctIndex

                ' PipeNumber is reused here to hold junction indices taken from the junction
                ' sorted list.
                PipeNumber = JctSortedListForInput.Values(nn - 1)

                If JctObj(PipeNumber).ShowInModelData Then

                    If JctObj(PipeNumber).Notes.Length > 0 Then

                        .Items.Add("")
                        .Items.Add(">>>>> Junction " & JctObj(PipeNumber).NumberAndName + " <<<<<")

                        sb = JctObj(PipeNumber).Notes.Split(Convert.ToChar(&H15))

                        For Each s In sb
                            .Items.Add(s)
                        Next

                    End If
                End If
            Next

        End With

    End Sub

    ''' <summary>
    ''' Does nothing when the form has not been created. The undo state is reset and the edit menus
    ''' refreshed only while the form is visible. The pipe alert tab is shown and filled, or hidden,
    ''' according to MDPref.ShowDesignAlerts.
    ''' </summary>
    Friend Sub ArrangeFormInput()

        If FORMInput Is Nothing Then Exit Sub

        If EXE_Mode Then On Error Resume Next

        Dim SaveCursor As Cursor = Cursor.Current
        Cursor.Current = Cursors.WaitCursor

        SizeAllInputGrids()

        If FORMInput.Visible Then
            FORMWorkspace.UndoFlag = editEnum.EditNone
            UpdateEditMenus()
        End If

        If MDPref.ShowDesignAlerts = 1 Then
            FORMInput.Pipe_Design_Alerts.TabVisible = True
            FORMInput.Pipe_Design_Alerts.BackColor = SystemColors.Control
            FillPipeDesignAlerts()
        Else
            FORMInput.Pipe_Design_Alerts.TabVisible = False
        End If

        Cursor.Current = SaveCursor

    End Sub

End Module
