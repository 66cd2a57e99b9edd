' Runs the pump-suggestion form's choice of pump source, its sort options and its pump-grid
' actions. Each source option handler follows one sequence. It skips repeat or uncheck events by
' comparing against RecentDatabase. It asks before dropping Internet pumps that are on display. It
' clears the grid and source info, then either builds the pump array or waits for the user to pick
' a file. It records RecentDatabase only as its last step. The sort options redraw through
' DisplayValidPumps. The grid menu passes the selected pump and an operating point, converted to
' the chosen units, to PumpGraphForm.
#Region " Imports "
Imports EGIS.ShapeFileLib
Imports C1.Win.C1FlexGrid
#End Region

Partial Friend Class PumpSuggestForm
    Inherits System.Windows.Forms.Form

#Region " Member Variables "
#End Region
#Region " Controls "
#End Region
#Region " Menu Handlers "
#End Region
#Region " Choose Internet Databases "
    ''' <summary>
    ''' InternetDBMax equals the last real entry because LoadInternetPumpList loops 1 To
    ''' InternetDBMax. A new database needs a new value here, a higher Max and a matching case in
    ''' InternetDatabaseTextFromIndex.
    ''' </summary>
    Friend Enum InternetDBEnum
        InternetDBNone = 0
        InternetDBIntelliquip = 1
        InternetDBMax = 1
    End Enum
    ''' <summary>
    ''' These values are stored in RecentDatabase. Each source option handler compares it against
    ''' its own value, so switching to the source already in use does nothing.
    ''' </summary>
    Private Enum dbmSourceDBType
        dbmSourceAvailable
        dbmSourceAllConnected
        dbmSourceUser
        dbmSourceOtherExt
        dbmSourceAllAvailable
        dbmSourceInternet
    End Enum
    Private Enum PumpSortEnum
        PumpSortPressure
        PumpSortBEP
        PumpSortAlphabet
    End Enum

    Private Sub ParseIntelliquipPumpData(ByRef NumDataFileLines As Integer, ByRef DataFileLine() As String, ByRef PumpModel As String, ByRef PumpImpellerSize As String, ByRef PumpSpeed As String)
        Dim EndPos, StartPos As Integer
        Dim InPumpNode As Boolean = False
        Dim FoundImpellerSize As Boolean
        Dim LineText, TagText As String
        Dim FoundModel As Boolean
        Dim i As Integer
        Dim FoundSpeed As Boolean
        For i = 1 To NumDataFileLines
            LineText = DataFileLine(i)
            StartPos = LineText.IndexOf("<")
            ' Lines with no "<" hold no tag and are skipped. Leading indentation is allowed
            ' because the tag is located with IndexOf.
            If StartPos < 0 Then Continue For
            ' EndPos is one past the first ">", so TagText keeps both brackets. For the line
            ' "<X>12.5</X>", StartPos is 0, EndPos is 3 and TagText is "<X>", which is then
            ' compared whole against the headings.
            EndPos = LineText.IndexOf(">") + 1
            TagText = LineText.Substring(StartPos, EndPos - StartPos)
            ' InPumpNode is never set back to False, so a later closing or unrelated tag does not
            ' end the node.
            If TagText.Contains(NodeTitle) Then
                InPumpNode = True
            End If
            If InPumpNode Then
                If TagText = PumpModelHeading Then
                    ' The value runs from just after the heading's ">" up to the position
                    ' GetPosOfNthCharacter returns for the second "<". In "<X>12.5</X>", with that
                    ' position at 7, the value is "12.5".
                    StartPos = EndPos
                    EndPos = GetPosOfNthCharacter(LineText, "<", 2)
                    TagText = LineText.Substring(StartPos, EndPos - StartPos)
                    PumpModel = TagText
                    PumpModel = CDecimalRead(PumpModel)
                    FoundModel = True
                ElseIf TagText = PumpImpellerSizeHeading Then
                    StartPos = EndPos
                    EndPos = GetPosOfNthCharacter(LineText, "<", 2)
                    TagText = LineText.Substring(StartPos, EndPos - StartPos)
                    PumpImpellerSize = TagText
                    PumpImpellerSize = CDecimalRead(PumpImpellerSize)
                    FoundImpellerSize = True
                ElseIf TagText = PumpSpeedHeading Then
                    StartPos = EndPos
                    EndPos = GetPosOfNthCharacter(LineText, "<", 2)
                    TagText = LineText.Substring(StartPos, EndPos - StartPos)
                    PumpSpeed = TagText
                    PumpSpeed = CDecimalRead(PumpSpeed)
                    FoundSpeed = True
                End If
                ' The loop stops as soon as all three values are found. Until then, a heading that
                ' repeats overwrites the earlier value, and headings after the stop are ignored.
                If FoundModel And FoundImpellerSize And FoundSpeed Then
                    Exit For
                End If
            End If
        Next i
    End Sub

    ''' <summary>
    ''' Fills the combo between BindStart and BindEnd. Each entry carries its enum index as data.
    ''' The combo then selects the first entry, which needs at least one entry; with InternetDBMax
    ''' at 1 there is exactly one.
    ''' </summary>
    Private Sub LoadInternetPumpList()
        Dim i As Integer
        With CMB_InternetDatabase
            .BindStart()
            For i = 1 To InternetDBEnum.InternetDBMax
                .AFTListAdd(InternetDatabaseTextFromIndex(i), i)
            Next i
            .BindEnd()
            .SelectedIndex = 0
        End With
    End Sub

    ''' <summary>
    ''' Any index without a case, including InternetDBNone, returns an empty string.
    ''' </summary>
    Private Function InternetDatabaseTextFromIndex(ByRef Index As Integer) As String
        Dim DatabaseText As String = ""
        Select Case Index
            Case InternetDBEnum.InternetDBIntelliquip
                DatabaseText = "Intelliquip"
        End Select
        Return DatabaseText
    End Function
#End Region
#Region " Option Handlers "
    ''' <summary>
    ''' While LoadFlag is set, setting a sort option from code does not redraw the grid. Once the
    ''' form is loaded, each of the three sort options redraws the valid pumps in the same way.
    ''' </summary>
    Private Sub OPT_Sort_Alphabetically_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Sort_Alphabetically.CheckedChanged
        If Not LoadFlag Then
            DisplayValidPumps()
        End If
    End Sub

    Private Sub OPT_Sort_BEPProximity_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Sort_BEPProximity.CheckedChanged
        If Not LoadFlag Then
            DisplayValidPumps()
        End If
    End Sub

    Private Sub OPT_Sort_OPProximity_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Sort_OPProximity.CheckedChanged
        If Not LoadFlag Then
            DisplayValidPumps()
        End If
    End Sub

    ''' <summary>
    ''' When EXE_Mode is set, On Error Resume Next makes a failing step be skipped rather than end
    ''' the handler. Later steps, including the RecentDatabase update, still run.
    ''' </summary>
    Private Sub OPT_SourceDBType_AllAvailable_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_SourceDBType_AllAvailable.CheckedChanged
        If EXE_Mode Then
            On Error Resume Next
        End If
        ' CheckedChanged also fires when this option is unchecked. That call, or one while it is
        ' still the recent source, ends here and nothing is cleared.
        If RecentDatabase = dbmSourceDBType.dbmSourceAllAvailable Or Not OPT_SourceDBType_AllAvailable.Checked Then
            Exit Sub
        End If
        Dim Answer As DialogResult
        ' Leaving the Internet source while Internet pumps are shown needs confirmation. Answering
        ' No re-checks the Internet option. That option's handler then exits at once because
        ' RecentDatabase is still Internet. This handler's later uncheck event ends at the guard
        ' above.
        If RecentDatabase = dbmSourceDBType.dbmSourceInternet And NumValidDBPumps > 0 Then
            Answer = ShowMessage("All displayed Internet pumps will be erased if you change databases. Continue to change databases?", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button2, Nothing)
            If Answer = DialogResult.No Then
                OPT_SourceDBType_Internet.Checked = True
                Exit Sub
            End If
        End If
        BTN_SelectSourceDB.Enabled = False
        LBL_SourceDBFileNameHeader.Enabled = True
        LBL_SourceDBTitleHeader.Enabled = True
        ' ClearGrid runs and DoEvents processes pending window messages before the source info is
        ' cleared and the pump array is rebuilt, so the emptied grid can repaint first.
        ClearGrid(True, True)
        Application.DoEvents()
        ClearSourceDBInfo()
        LBL_SourceDBFileNameHeader.Enabled = False
        LBL_SourceDBTitleHeader.Enabled = False
        ' This source needs no file choice, so the full pump array is built here. The criteria are
        ' then enabled, and the search button is focused and flashed if it ends up enabled and
        ' visible.
        BuildAllPumpArray()
        EnableControlsInContainer(Me, FRM_Criteria, True, True, True)
        With BTN_Search
            If .Enabled And .Visible Then
                .Focus()
                ButtonFlash(True)
            End If
        End With
        ' Set only after every step has run. An early exit above leaves the previous source
        ' recorded, so choosing this option again repeats the whole switch.
        RecentDatabase = dbmSourceDBType.dbmSourceAllAvailable
    End Sub

    ''' <summary>
    ''' Same sequence as the AllAvailable handler, but records dbmSourceAllConnected.
    ''' </summary>
    Private Sub OPT_SourceDBType_AllConnected_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_SourceDBType_AllConnected.CheckedChanged
        If EXE_Mode Then
            On Error Resume Next
        End If
        If RecentDatabase = dbmSourceDBType.dbmSourceAllConnected Or Not OPT_SourceDBType_AllConnected.Checked Then
            Exit Sub
        End If
        Dim Answer As DialogResult
        If RecentDatabase = dbmSourceDBType.dbmSourceInternet And NumValidDBPumps > 0 Then
            Answer = ShowMessage("All displayed Internet pumps will be erased if you change databases. Continue to change databases?", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button2, Nothing)
            If Answer = DialogResult.No Then
                OPT_SourceDBType_Internet.Checked = True
                Exit Sub
            End If
        End If
        BTN_SelectSourceDB.Enabled = False
        LBL_SourceDBFileNameHeader.Enabled = True
        LBL_SourceDBTitleHeader.Enabled = True
        ClearGrid(True, True)
        Application.DoEvents()
        ClearSourceDBInfo()
        LBL_SourceDBFileNameHeader.Enabled = False
        LBL_SourceDBTitleHeader.Enabled = False
        BuildAllPumpArray()
        EnableControlsInContainer(Me, FRM_Criteria, True, True, True)
        With BTN_Search
            If .Enabled And .Visible Then
                .Focus()
                ButtonFlash(True)
            End If
        End With
        RecentDatabase = dbmSourceDBType.dbmSourceAllConnected
    End Sub

    ''' <summary>
    ''' Builds no pump array. The source-select button is enabled and the search button disabled, so
    ''' the user must pick a database file before searching. Focus and the flash go to the select
    ''' button, and the source is recorded as dbmSourceAvailable.
    ''' </summary>
    Private Sub OPT_SourceDBType_AvailableExternal_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_SourceDBType_AvailableExternal.CheckedChanged
        If EXE_Mode Then
            On Error Resume Next
        End If
        If RecentDatabase = dbmSourceDBType.dbmSourceAvailable Or Not OPT_SourceDBType_AvailableExternal.Checked Then
            Exit Sub
        End If
        Dim Answer As DialogResult
        If RecentDatabase = dbmSourceDBType.dbmSourceInternet And NumValidDBPumps > 0 Then
            Answer = ShowMessage("All displayed Internet pumps will be erased if you change databases. Continue to change databases?", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button2, Nothing)
            If Answer = DialogResult.No Then
                OPT_SourceDBType_Internet.Checked = True
                Exit Sub
            End If
        End If
        BTN_SelectSourceDB.Enabled = False
        LBL_SourceDBFileNameHeader.Enabled = True
        LBL_SourceDBTitleHeader.Enabled = True
        ClearGrid(True, True)
        Application.DoEvents()
        EnableControlsInContainer(Me, FRM_Criteria, True, True, True)
        BTN_SelectSourceDB.Enabled = True
        ClearSourceDBInfo()
        BTN_Search.Enabled = False
        With BTN_SelectSourceDB
            If .Enabled And .Visible Then
                .Focus()
                ButtonFlash(True)
            End If
        End With
        RecentDatabase = dbmSourceDBType.dbmSourceAvailable
    End Sub

    ''' <summary>
    ''' Switching to the Internet source drops every loaded pump through ClearAllFormPumps. It
    ''' passes False, False to EnableControlsInContainer and enables the database combo. The combo
    ''' is reloaded, and the search button is enabled and focused without a flash.
    ''' </summary>
    Private Sub OPT_SourceDBType_Internet_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_SourceDBType_Internet.CheckedChanged
        If EXE_Mode Then
            On Error Resume Next
        End If
        If RecentDatabase = dbmSourceDBType.dbmSourceInternet Then
            Exit Sub
        End If
        Dim Answer As DialogResult
        If RecentDatabase = dbmSourceDBType.dbmSourceInternet And NumValidDBPumps > 0 Then
            Answer = ShowMessage("All displayed Internet pumps will be erased if you change databases. Continue to change databases?", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button2, Nothing)
            If Answer = DialogResult.No Then
                OPT_SourceDBType_Internet.Checked = True
                Exit Sub
            End If
        End If
        BTN_SelectSourceDB.Enabled = False
        LBL_SourceDBFileNameHeader.Enabled = True
        LBL_SourceDBTitleHeader.Enabled = True
        ClearGrid(True, True)
        Application.DoEvents()
        ' The only handler here that calls ClearAllFormPumps, so only this path discards the pumps
        ' loaded from a local database.
        ClearAllFormPumps()
        EnableControlsInContainer(Me, FRM_Criteria, False, False, True)
        ClearSourceDBInfo()
        LBL_SourceDBFileNameHeader.Enabled = False
        LBL_SourceDBTitleHeader.Enabled = False
        CMB_InternetDatabase.Enabled = True
        LoadInternetPumpList()
        With BTN_Search
            .Enabled = True
            If .Enabled And .Visible Then
                .Focus()
            End If
        End With
        RecentDatabase = dbmSourceDBType.dbmSourceInternet
    End Sub

    ''' <summary>
    ''' Uses the fixed database slot 2 of EngDBFilename and EngDBDescription. The file name shown is
    ''' passed through TrimFileName with 100.
    ''' </summary>
    Private Sub OPT_SourceDBType_LocalUserDB_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_SourceDBType_LocalUserDB.CheckedChanged
        If EXE_Mode Then
            On Error Resume Next
        End If
        If RecentDatabase = dbmSourceDBType.dbmSourceUser Or Not OPT_SourceDBType_LocalUserDB.Checked Then
            Exit Sub
        End If
        Dim Answer As DialogResult
        If RecentDatabase = dbmSourceDBType.dbmSourceInternet And NumValidDBPumps > 0 Then
            Answer = ShowMessage("All displayed Internet pumps will be erased if you change databases. Continue to change databases?", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button2, Nothing)
            If Answer = DialogResult.No Then
                OPT_SourceDBType_Internet.Checked = True
                Exit Sub
            End If
        End If
        BTN_SelectSourceDB.Enabled = False
        LBL_SourceDBFileNameHeader.Enabled = True
        LBL_SourceDBTitleHeader.Enabled = True
        ClearGrid(True, True)
        Application.DoEvents()
        ClearSourceDBInfo()
        LBL_SourceDBFileName.Text = TrimFileName(EngDBFilename(2), 100)
        LBL_SourceDBTitle.Text = EngDBDescription(2)
        ' SourceDBNum is set before LoadSourceDBInfo and BuildAllPumpArray run, so both calls come
        ' after the slot is chosen.
        SourceDBNum = 2
        LoadSourceDBInfo()
        BuildAllPumpArray()
        EnableControlsInContainer(Me, FRM_Criteria, True, True, True)
        With BTN_Search
            If .Enabled And .Visible Then
                .Focus()
                ButtonFlash(True)
            End If
        End With
        RecentDatabase = dbmSourceDBType.dbmSourceUser
    End Sub

    ''' <summary>
    ''' Like the AvailableExternal handler, this waits for a file choice: search is disabled and
    ''' focus goes to the select button. It records dbmSourceOtherExt.
    ''' </summary>
    Private Sub OPT_SourceDBType_Other_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_SourceDBType_Other.CheckedChanged
        If EXE_Mode Then
            On Error Resume Next
        End If
        If RecentDatabase = dbmSourceDBType.dbmSourceOtherExt Or Not OPT_SourceDBType_Other.Checked Then
            Exit Sub
        End If
        Dim Answer As DialogResult
        If RecentDatabase = dbmSourceDBType.dbmSourceInternet And NumValidDBPumps > 0 Then
            Answer = ShowMessage("All displayed Internet pumps will be erased if you change databases. Continue to change databases?", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button2, Nothing)
            If Answer = DialogResult.No Then
                OPT_SourceDBType_Internet.Checked = True
                Exit Sub
            End If
        End If
        BTN_SelectSourceDB.Enabled = False
        LBL_SourceDBFileNameHeader.Enabled = True
        LBL_SourceDBTitleHeader.Enabled = True
        ClearGrid(True, True)
        Application.DoEvents()
        BTN_SelectSourceDB.Enabled = True
        ClearSourceDBInfo()
        BTN_Search.Enabled = False
        EnableControlsInContainer(Me, FRM_Criteria, True, True, True)
        With BTN_SelectSourceDB
            If .Enabled And .Visible Then
                .Focus()
                ButtonFlash(True)
            End If
        End With
        RecentDatabase = dbmSourceDBType.dbmSourceOtherExt
    End Sub
#End Region
#Region " Grid Related "
    Private Sub cmFlow_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles cmFlow.ItemClicked
        ' The selected grid row's RowData holds the index into ValidDBPumps, so the graph uses
        ' that pump even if the grid is sorted differently from the array.
        Dim RowNum As Integer = CInt(GRD_Pumps.RowData(GRD_Pumps.Row))
        Dim ItemName As String = e.ClickedItem.Name
        PumpGraphForm.Show()
        PumpGraphForm.FormJctObj = ValidDBPumps(RowNum)
        PumpGraphForm.LocalCustomJctObj = TempPump(ValidDBPumps(RowNum).IconRotation)
        PumpGraphForm.OperatingDensity = OperatingDensity
        ' The volumetric item converts the cfs operating flow into preferred unit 4 and the psid
        ' pressure into preferred unit 11.
        If ItemName = mVolFlow.Name Then
            PumpGraphForm.ParameterSource = PumpDataSourceEnum.USeParameters
            PumpGraphForm.OperatingFlow = OperatingFlowCFS * Convert_From_CFS(ParameterData.PreferredUnits(4))
            PumpGraphForm.OperatingFlowType = FlowTypeEnum.VolumetricFlow
            PumpGraphForm.OperatingPressure = ConvertPressure(OperatingPressurePSID, "psid", ParameterData.PreferredUnits(11), -1)
        ElseIf ItemName = mMassFlow.Name Then
            PumpGraphForm.ParameterSource = PumpDataSourceEnum.USeParameters
            ' Density times cfs flow is treated as lbm/s, as Convert_from_lbm_s expects. For
            ' example, a density of 62.4 and a flow of 2 cfs give 124.8 before the conversion to
            ' preferred unit 5.
            PumpGraphForm.OperatingFlow = OperatingDensity * OperatingFlowCFS * Convert_from_lbm_s(ParameterData.PreferredUnits(5))
            PumpGraphForm.OperatingFlowType = FlowTypeEnum.MassFlow
            PumpGraphForm.OperatingPressure = ConvertPressure(OperatingPressurePSID, "psid", ParameterData.PreferredUnits(11), -1)
        ElseIf ItemName = mInUnits.Name Then
            PumpGraphForm.ParameterSource = PumpDataSourceEnum.UseDataOnly
            PumpGraphForm.OperatingFlowType = ValidDBPumps(RowNum).JPump.FlowType
            If ValidDBPumps(RowNum).JPump.FlowType = FlowTypeEnum.VolumetricFlow Then
                PumpGraphForm.OperatingFlow = OperatingFlowCFS * Convert_From_CFS(ValidDBPumps(RowNum).JPump.FlowUnits)
            ElseIf ValidDBPumps(RowNum).JPump.FlowType = FlowTypeEnum.MassFlow Then
                PumpGraphForm.OperatingFlow = OperatingDensity * OperatingFlowCFS * Convert_from_lbm_s(ValidDBPumps(RowNum).JPump.FlowUnits)
            End If
            PumpGraphForm.OperatingPressure = ConvertPressure(OperatingPressurePSID, "psid", ValidDBPumps(RowNum).JPump.PressureUnits, -1)
        End If
        PumpGraphForm.ShowForm()
    End Sub
    Private Sub GRD_Pumps_MouseWheel(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRD_Pumps.MouseWheel
        With GRD_Pumps
            ' Each wheel notch moves three rows, whatever the size of Delta. Scrolling up needs
            ' TopRow >= 1, and scrolling down stops once BottomRow reaches the last row.
            If e.Delta > 0 And .TopRow >= 1 Then
                .TopRow -= 3
            ElseIf e.Delta < 0 And .BottomRow < .Rows - 1 Then
                .TopRow += 3
            End If
        End With
    End Sub
#End Region
End Class
