' Manages the object checklist and the design alert sets for the design alert form: it fills the
' list for a chosen object type, keeps the selected-count label current, renames and reorders sets
' from the context menu, and saves or loads all alerts to a file. It also sets the form up from an
' output window and turns that view into a stored set. LoadFlag is True while code fills or
' selects list items, so the selection handlers skip tag updates and do not set DirtyFlag. A
' positive CurrentDASetIndex points at a stored set, while 0 means FormDesignAlertSet is a new
' working set. ShowDAFromOutputWindow must run before AddNewDAFromOutput, because it creates
' FormDesignAlertSet and its parameter 1.
Option Compare Text
Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports C1.Win.C1FlexGrid

Partial Friend Class DesignAlertMgrFrm
    Inherits System.Windows.Forms.Form

    Private Sub LST_ShowPipes_ItemCheck(sender As Object, e As System.Windows.Forms.ItemCheckEventArgs) Handles LST_ShowPipesJcts.ItemCheck
        If e.Index < 0 Then Return
    End Sub

    ''' <summary>
    ''' CurJct stays -1 while loading or when no stored set is current, so UpdateControlsOnSelection
    ''' gets the real list index only when it will pass it on to UpdateDAObjectTags.
    ''' </summary>
    Private Sub LST_ShowPipes_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles LST_ShowPipesJcts.SelectedIndexChanged
        Dim CurJct As Int32 = -1
        If LoadFlag = False And CurrentDASetIndex > 0 Then CurJct = DirectCast(sender, AFTCheckedListBox).SelectedIndex
        ' Skipping this while LoadFlag is True keeps items that code selects from counting as user
        ' edits.
        If LoadFlag = False Then Me.UpdateControlsOnSelection(CurJct)
    End Sub

    ''' <summary>
    ''' LoadFlag stays True across BindStart and BindEnd, so any selection events raised while the
    ''' list is rebound with no items added do not update tags or mark the form dirty.
    ''' </summary>
    Private Sub ClearObjList()
        LoadFlag = True

        LST_ShowPipesJcts.BindStart()
        LST_ShowPipesJcts.BindEnd()

        LoadFlag = False
        LBL_PipeCount.Text = ""
        ' -1 matches none of the objtypesEnum cases used by FillObjList.
        ListObjType = -1
    End Sub

    ''' <summary>
    ''' Sets the label from the check state of the list against the total count for the working
    ''' set's object type. An empty list blanks the label. A missing FormDesignAlertSet, or a type
    ''' not listed below, leaves the text as it was.
    ''' </summary>
    Private Sub UpdateObjTotalLabel()
        If LST_ShowPipesJcts.Items.Count = 0 Then
            LBL_PipeCount.Text = ""
            Return
        End If

        If FormDesignAlertSet Is Nothing Then
            Return
        End If

        Select Case FormDesignAlertSet.DASetObjType
            ' Pipes and junctions are counted against the highest model index. The other types are
            ' counted against NumberOfComponentTypes, using the same component code that
            ' FillObjList passes when it loads that type.
            Case COMPDATA.objtypesEnum.objtypePipe
                LBL_PipeCount.Text = CommonControls.BuildSelectedItemCountDescription(LST_ShowPipesJcts, GlobalMod.MaxPipeIndex, "Selected:")
            Case COMPDATA.objtypesEnum.objtypeJct
                LBL_PipeCount.Text = CommonControls.BuildSelectedItemCountDescription(LST_ShowPipesJcts, GlobalMod.MaxJctIndex, "Selected:")
            Case COMPDATA.objtypesEnum.objtypePumpSummary
                LBL_PipeCount.Text = CommonControls.BuildSelectedItemCountDescription(LST_ShowPipesJcts, COMPDATA.NumberOfComponentTypes(17), "Selected:")
            Case COMPDATA.objtypesEnum.objtypeValveSummary
                LBL_PipeCount.Text = CommonControls.BuildSelectedItemCountDescription(LST_ShowPipesJcts, COMPDATA.NumberOfComponentTypes(8), "Selected:")
            Case COMPDATA.objtypesEnum.objtypeHexSummary
                LBL_PipeCount.Text = CommonControls.BuildSelectedItemCountDescription(LST_ShowPipesJcts, COMPDATA.NumberOfComponentTypes(15), "Selected:")
            Case COMPDATA.objtypesEnum.objtypeTankSummary
                LBL_PipeCount.Text = CommonControls.BuildSelectedItemCountDescription(LST_ShowPipesJcts, COMPDATA.NumberOfComponentTypes(2), "Selected:")
        End Select
    End Sub

    ''' <summary>
    ''' Loads the model objects of one type into the shared list and sets ListObjType, the icon and
    ''' the frame caption to match. A type not in the Select leaves the list and ListObjType
    ''' unchanged. LoadFlag is held True for the whole load.
    ''' </summary>
    Private Sub FillObjList(ByVal LocalObjType As COMPDATA.objtypesEnum)
        LoadFlag = True

        Select Case LocalObjType
            Case COMPDATA.objtypesEnum.objtypePipe
                ListObjType = COMPDATA.objtypesEnum.objtypePipe
                PIPEMod.LoadPipesIntoList(LST_ShowPipesJcts, False, False, False)
                Me.PIC_ObjType.Image = My.Resources.toolboxDrawpipe
                FRA_ShowPipes.Text = "Pipes in Design Alert"
            Case COMPDATA.objtypesEnum.objtypeJct
                ListObjType = COMPDATA.objtypesEnum.objtypeJct
                JUNCTION.LoadJctsIntoList(LST_ShowPipesJcts, 0, False, 0, False, False, True, False)
                Me.PIC_ObjType.Image = My.Resources.OptSumry_Junction_2
                FRA_ShowPipes.Text = "Junctions in Design Alert"
            Case COMPDATA.objtypesEnum.objtypePumpSummary
                ListObjType = COMPDATA.objtypesEnum.objtypePumpSummary
                JUNCTION.LoadJctsIntoList(LST_ShowPipesJcts, 17, False, 0, False, False, True, False)
                Me.PIC_ObjType.Image = My.Resources.ocPumps32
                FRA_ShowPipes.Text = "Compressors/Fans in Design Alert"
            Case COMPDATA.objtypesEnum.objtypeValveSummary
                ListObjType = COMPDATA.objtypesEnum.objtypeValveSummary
                ' Valves are gathered from five component codes into one list. Only the first call
                ' passes True in the seventh argument, the same position that each single-load
                ' case sets to True.
                JUNCTION.LoadJctsIntoList(LST_ShowPipesJcts, 8, False, 0, False, False, True, True)
                JUNCTION.LoadJctsIntoList(LST_ShowPipesJcts, 9, False, 0, False, False, False, True)
                JUNCTION.LoadJctsIntoList(LST_ShowPipesJcts, 10, False, 0, False, False, False, True)
                JUNCTION.LoadJctsIntoList(LST_ShowPipesJcts, 21, False, 0, False, False, False, True)
                JUNCTION.LoadJctsIntoList(LST_ShowPipesJcts, 27, False, 0, False, False, False, True)
                Me.PIC_ObjType.Image = My.Resources.ocValve32
                FRA_ShowPipes.Text = "Valves in Design Alert"
            Case COMPDATA.objtypesEnum.objtypeHexSummary
                ListObjType = COMPDATA.objtypesEnum.objtypeHexSummary
                JUNCTION.LoadJctsIntoList(LST_ShowPipesJcts, 15, False, 0, False, False, True, False)
                Me.PIC_ObjType.Image = My.Resources.ocHEX32
                FRA_ShowPipes.Text = "Heat Exchangers in Design Alert"
            Case COMPDATA.objtypesEnum.objtypeTankSummary
                ListObjType = COMPDATA.objtypesEnum.objtypeTankSummary
                JUNCTION.LoadJctsIntoList(LST_ShowPipesJcts, 2, False, 0, False, False, True, False)
                Me.PIC_ObjType.Image = My.Resources.ocTank32
                FRA_ShowPipes.Text = "Reservoirs in Design Alert"
        End Select

        LoadFlag = False
    End Sub

    ''' <summary>
    ''' Handles Rename, Move Up and Move Down for the current stored set, then rebuilds the tree and
    ''' reselects that set. With no stored set current, nothing happens.
    ''' </summary>
    Private Sub cmData_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles cmData.ItemClicked
        If CurrentDASetIndex <= 0 Then Return

        Dim ObjectType As String = e.ClickedItem.Name
        Dim ListIndex As Int32
        Dim TextKeyString As String
        Dim DADescriptionString As String
        Dim FoundName As String
        Dim dr As DialogResult
        Dim ReturnVal As Boolean

        If ObjectType = Me.mRename.Name Then
            Dim frm As NameForm = New NameForm
            ' The name dialog is shown again until the lookup returns 0, which this code treats as
            ' the name being unused. A positive result means the name is taken, so a warning is
            ' shown before the next pass.
            Do
                With frm
                    .Text = "New Design Alert Name"
                    .LBL_Header.Text = "Name:"
                    dr = .ShowDialog(Me)
                End With
                If dr <> Windows.Forms.DialogResult.OK Then Exit Sub

                FoundName = COMPDATA.DesignAlertMgr.DesignAlertSet(CurrentDASetIndex).DASetName
                DADescriptionString = frm.TXT_Name.Text
                ' Option Compare Text makes this comparison case-insensitive, so a new name that
                ' differs only in case counts as unchanged and ends the handler without a rename
                ' or a tree refresh.
                If FoundName = DADescriptionString Then Exit Sub
                ListIndex = COMPDATA.DesignAlertMgr.GetDAIndexFromName(DADescriptionString)
                If ListIndex > 0 Then
                    ShowMessage("That name is already used for a Design Alert. Please enter a new name.", MessageBoxButtons.OK, MessageBoxIcon.Warning, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                End If

            Loop While (ListIndex <> 0)
            ' An empty name skips the rename, but the tree is still refreshed below.
            If Not String.IsNullOrEmpty(DADescriptionString) Then COMPDATA.DesignAlertMgr.RenameDesignAlertSet(CurrentDASetIndex, FoundName, DADescriptionString)
        ElseIf ObjectType = Me.mMoveUp.Name Then
            ' CurrentDASetIndex is moved only when the manager reports that the set moved. It then
            ' follows the set, so the highlight lands on the same set: for example, moving up from
            ' 3 gives 2 and the key "da2".
            ReturnVal = COMPDATA.DesignAlertMgr.MoveDesignAlertSet(CurrentDASetIndex, -1)
            If ReturnVal = True Then CurrentDASetIndex -= 1
        ElseIf ObjectType = Me.mMoveDown.Name Then
            ReturnVal = COMPDATA.DesignAlertMgr.MoveDesignAlertSet(CurrentDASetIndex, +1)
            If ReturnVal = True Then CurrentDASetIndex += 1
        End If

        ' The tree is rebuilt with -1, and the node is then found by its "da" plus index key.
        COMPDATA.DesignAlertMgr.FillDesignAlertTreeView(Me.TVW_ExistingDAs, -1)
        TextKeyString = "da" & CurrentDASetIndex.ToString
        HighlightCurrentNode(Me.TVW_ExistingDAs, TextKeyString)
    End Sub

    ''' <summary>
    ''' ListIndex is -1 unless SelectedIndexChanged passed a real index. Tags and the tree are
    ''' updated only when not loading and a stored set is current.
    ''' </summary>
    Private Sub UpdateControlsOnSelection(Optional ByVal ListIndex As Int32 = (-1))
        If LoadFlag = False And CurrentDASetIndex > 0 Then
            UpdateDAObjectTags(ListIndex)
            COMPDATA.DesignAlertMgr.FillDesignAlertTreeView(Me.TVW_ExistingDAs, CurrentDASetIndex)
        End If

        ' A stored set, or the output-window layout, takes its type from FormDesignAlertSet
        ' through UpdateObjTotalLabel. A set still being defined on the form takes its type from
        ' the object type combo instead, using the same totals as UpdateObjTotalLabel.
        If CurrentDASetIndex > 0 Then
            UpdateObjTotalLabel()
        Else
            If FormUsage = DAFormUsageEnum.formusageFromOutputWindow Then
                UpdateObjTotalLabel()
            Else
                Select Case CMB_DAObjectType.AFTListSelectedValue
                    Case COMPDATA.objtypesEnum.objtypePipe
                        LBL_PipeCount.Text = CommonControls.BuildSelectedItemCountDescription(LST_ShowPipesJcts, GlobalMod.MaxPipeIndex, "Selected:")
                    Case COMPDATA.objtypesEnum.objtypeJct
                        LBL_PipeCount.Text = CommonControls.BuildSelectedItemCountDescription(LST_ShowPipesJcts, GlobalMod.MaxJctIndex, "Selected:")
                    Case COMPDATA.objtypesEnum.objtypePumpSummary
                        LBL_PipeCount.Text = CommonControls.BuildSelectedItemCountDescription(LST_ShowPipesJcts, COMPDATA.NumberOfComponentTypes(17), "Selected:")
                    Case COMPDATA.objtypesEnum.objtypeValveSummary
                        LBL_PipeCount.Text = CommonControls.BuildSelectedItemCountDescription(LST_ShowPipesJcts, COMPDATA.NumberOfComponentTypes(8), "Selected:")
                    Case COMPDATA.objtypesEnum.objtypeHexSummary
                        LBL_PipeCount.Text = CommonControls.BuildSelectedItemCountDescription(LST_ShowPipesJcts, COMPDATA.NumberOfComponentTypes(15), "Selected:")
                    Case COMPDATA.objtypesEnum.objtypeTankSummary
                        LBL_PipeCount.Text = CommonControls.BuildSelectedItemCountDescription(LST_ShowPipesJcts, COMPDATA.NumberOfComponentTypes(2), "Selected:")
                End Select
            End If
        End If

        ' Any selection change made by the user, even with no stored set, marks the form as having
        ' unsaved changes.
        If LoadFlag = False Then DirtyFlag = True
    End Sub

    ''' <summary>
    ''' Rearranges the form into its output-window layout. The existing-set panel and its buttons
    ''' are hidden, and the new-alert frame is moved to the spot of the available-alerts frame. A
    ''' new working set is then built for one parameter and one object type, with the given objects
    ''' preselected.
    ''' </summary>
    Friend Sub ShowDAFromOutputWindow(ByVal LocalObjType As Int32, ByVal DAParamID As Int32, ByVal DisplayText As String, ByVal ParamValue As Single, ByVal ParamUnits As String, ByVal ParamUnitFamily As Int32, ByVal ObjList() As Int32, ByVal NumObjs As Int32)
        Me.FRM_NewDesignAlert.Visible = True
        Me.LBL_OutputParamName.Text = "Parameter: " & DisplayText
        Me.OPT_OutputMax.Checked = True
        Me.TXT_OutputValue.Text = ParamValue.ToString

        Call UNITS.LoadUnitsInCombo(Me.CMB_OutputUnits, ParamUnitFamily)
        Call Change_ComboBox_ListIndex(Me.CMB_OutputUnits, ParamUnits, False, False, False)

        Me.FRM_ExistingDAs.Visible = False
        Me.BTN_CreateDesignAlert.Visible = False
        Me.BTN_EditDA.Visible = False
        Me.BTN_DeleteDesignAlert.Visible = False
        Me.BTN_OtherActions.Visible = False
        Me.PIC_ObjType.Visible = False
        Me.FRM_NewDesignAlert.Top = Me.FRM_AvailableDA.Top
        Me.FRM_NewDesignAlert.Left = Me.FRM_AvailableDA.Left
        ' The object list sits 10 pixels right of the new-alert frame, and the form is 30 pixels
        ' wider than the list's right edge. For example, a frame at Left 12 with Width 300 puts
        ' the list at 322, and a list Width of 400 makes the form 752 wide.
        Me.FRA_ShowPipes.Left = Me.FRM_NewDesignAlert.Left + Me.FRM_NewDesignAlert.Width + 10
        Me.Width = Me.FRA_ShowPipes.Left + Me.FRA_ShowPipes.Width + 30

        ' The set index is 0 because this working set is not stored yet. LoadFlag stays True
        ' through list filling and preselection so that those changes are not treated as user
        ' edits.
        LoadFlag = True
        CurrentDASetIndex = 0
        FormDesignAlertSet = New CDesignAlertSet

        Select Case LocalObjType
            Case COMPDATA.objtypesEnum.objtypePipe
                PIPEMod.LoadPipesIntoList(Me.LST_ShowPipesJcts, False, False, False)
                FRA_ShowPipes.Text = "Pipes in Design Alert"
            Case COMPDATA.objtypesEnum.objtypeJct
                JUNCTION.LoadJctsIntoList(Me.LST_ShowPipesJcts, 0, False, 0, False, False, True, False)
                FRA_ShowPipes.Text = "Junctions in Design Alert"
            Case COMPDATA.objtypesEnum.objtypePumpSummary
                JUNCTION.LoadJctsIntoList(Me.LST_ShowPipesJcts, 17, False, 0, False, False, True, False)
                FRA_ShowPipes.Text = "Pumps in Design Alert"
            Case COMPDATA.objtypesEnum.objtypeValveSummary
                JUNCTION.LoadJctsIntoList(Me.LST_ShowPipesJcts, 8, False, 0, False, False, True, True)
                JUNCTION.LoadJctsIntoList(Me.LST_ShowPipesJcts, 9, False, 0, False, False, False, True)
                JUNCTION.LoadJctsIntoList(Me.LST_ShowPipesJcts, 10, False, 0, False, False, False, True)
                JUNCTION.LoadJctsIntoList(Me.LST_ShowPipesJcts, 21, False, 0, False, False, False, True)
                JUNCTION.LoadJctsIntoList(Me.LST_ShowPipesJcts, 27, False, 0, False, False, False, True)
                FRA_ShowPipes.Text = "Valves in Design Alert"
            Case COMPDATA.objtypesEnum.objtypeHexSummary
                JUNCTION.LoadJctsIntoList(Me.LST_ShowPipesJcts, 15, False, 0, False, False, True, False)
                FRA_ShowPipes.Text = "Heat Exchangers in Design Alert"
            Case COMPDATA.objtypesEnum.objtypeTankSummary
                JUNCTION.LoadJctsIntoList(Me.LST_ShowPipesJcts, 2, False, 0, False, False, True, False)
                FRA_ShowPipes.Text = "Reservoirs in Design Alert"
        End Select

        ' The list fill here does not set ListObjType or the hidden icon. The object type is kept
        ' only on the working set.
        FormDesignAlertSet.DASetObjType = LocalObjType

        ' This fills parameter 1, which AddNewDAFromOutput later overwrites with the edited value,
        ' units and min/max choice.
        FormDesignAlertSet.AddDAParameter(DAParamID, 1, ParamValue, ParamUnits)

        SelectItemsInListFromArray(Me.LST_ShowPipesJcts, ObjList, NumObjs, False)

        UpdateObjTotalLabel()
        LoadFlag = False

        ' FormUsage is set last. From then on UpdateControlsOnSelection uses FormDesignAlertSet's
        ' type for the count label, because CurrentDASetIndex stays 0.
        FormUsage = DAFormUsageEnum.formusageFromOutputWindow
        TXT_OutputDAName.Focus()
    End Sub

    ''' <summary>
    ''' Stores the output-window working set as a new manager set. Returns True when the input is
    ''' rejected and the user must correct it, and False after the set is created. It relies on
    ''' FormDesignAlertSet and its parameter 1 from ShowDAFromOutputWindow.
    ''' </summary>
    Private Function AddNewDAFromOutput() As Boolean
        Dim ActionLogic As CDesignAlertSet.actiontypeEnum
        Dim DescriptionString As String
        Dim OutputValue As Single
        Dim OutputUnits As String
        Dim MinOrMax As GlobalMod.MaxMinEnum
        Dim ListIndex As Int32

        If String.IsNullOrWhiteSpace(Me.TXT_OutputDAName.Text) Then
            ShowMessage("Please enter a name for the Design Alert.", MessageBoxButtons.OK, MessageBoxIcon.Warning, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            TXT_OutputDAName.Focus()
            Return True
        End If

        ' The trimmed name is the one checked for duplicates and stored, so " A " and "A" count as
        ' the same name.
        DescriptionString = TXT_OutputDAName.Text.Trim
        ActionLogic = CDesignAlertSet.actiontypeEnum.actiontypeAll_AND
        ListIndex = COMPDATA.DesignAlertMgr.GetDAIndexFromName(DescriptionString)
        If ListIndex > 0 Then
            ShowMessage("That name is already used for a Design Alert. Please enter a new name.", MessageBoxButtons.OK, MessageBoxIcon.Warning, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            TXT_OutputDAName.Focus()
            Return True
        End If

        ' Blank units are stored as "None". The alert triggers on the maximum unless the Min
        ' option is checked.
        OutputValue = CommonNumbers.CSingle(Me.TXT_OutputValue.Text, False, False)
        OutputUnits = CMB_OutputUnits.Text.Trim
        If OutputUnits.Length = 0 Then OutputUnits = "None"
        If Me.OPT_OutputMin.Checked = True Then
            MinOrMax = GlobalMod.MaxMinEnum.MinFlag
        Else
            MinOrMax = GlobalMod.MaxMinEnum.MaxFlag
        End If
        FormDesignAlertSet.DesignAlertParam(1).MinMax = MinOrMax
        FormDesignAlertSet.DesignAlertParam(1).Value = OutputValue
        FormDesignAlertSet.DesignAlertParam(1).Units = OutputUnits

        ' The new set always uses all-AND logic. CreateNewDASet returns its index, and the working
        ' set's contents are then copied into it.
        ListIndex = COMPDATA.DesignAlertMgr.CreateNewDASet(DescriptionString, FormDesignAlertSet.DASetObjType, ActionLogic)
        COMPDATA.DesignAlertMgr.DesignAlertSet(ListIndex).CopyMeFrom(FormDesignAlertSet, True, False)

        ' The current index now points at the stored set, so UpdateDAObjectTags applies to it.
        CurrentDASetIndex = ListIndex
        UpdateDAObjectTags(-1)

        Return False
    End Function

    Private Sub BTN_Help_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BTN_Help.Click
        Dialog.Get_Help(629)
    End Sub

    ''' <summary>
    ''' Writes every design alert to a file the user picks. OpenMode.Output creates the file or
    ''' truncates an existing one. A failure while picking or opening shows a message and closes the
    ''' file number.
    ''' </summary>
    Private Sub MSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mSave.Click
        Dim dlgResult As DialogResult
        Dim NewFilename As String
        Dim intFileNum As Int32
        Dim strMessage As String

        Try
            dlgResult = DisplaySaveFileDialog("Save Design Alerts As", "Data (*.dat)|*.dat|Text (*.txt)|*.txt|All Files (*.*)|*.*", ".dat", "*.dat", Nothing, Nothing, True)
            If dlgResult = Windows.Forms.DialogResult.Cancel Then Exit Sub
            ' strMessage is built here but not shown, so an Err code alone does not stop the save.
            If Err.Number Then
                strMessage = "The following error occured while opening the file:" & vbNewLine & vbNewLine
                strMessage = strMessage & "".PadLeft(6) & CMDialogErrorCheck(Err.Number)
            End If

            NewFilename = GlobalMod.FORMMDI.CMDialogSave.FileName
            intFileNum = FreeFile()
            FileOpen(intFileNum, NewFilename, OpenMode.Output)
        Catch ex As Exception
            ShowMessage(ex, Nothing, "There was a problem saving the file.")
            FileClose(intFileNum)
            Exit Sub
        End Try

        ' Writing happens outside the Try, after the file opened successfully.
        COMPDATA.DesignAlertMgr.SaveAllDesignAlerts(intFileNum, False)
        FileClose(intFileNum)
    End Sub

    ''' <summary>
    ''' Reads design alerts from a user-picked file and rebuilds the tree from them. A failure while
    ''' opening is reported and stops the load. A failure while reading closes the file and is
    ''' rethrown to the caller.
    ''' </summary>
    Private Sub MLoad_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mLoad.Click
        Dim dlgResult As DialogResult
        Dim DefaultUnits As String = Nothing
        Dim strFileName As String
        Dim intFileNum As Int32
        Dim SearchString As String = Nothing
        Dim intStartPtr As Int32 = 0
        Dim strMessage As String

        Try
            dlgResult = DisplayOpenFileDialog("Load Design Alerts", "Data (*.dat)|*.dat|Text (*.txt)|*.txt|All Files (*.*)|*.*", ".dat", "*.dat", Me, Nothing)
            If dlgResult = Windows.Forms.DialogResult.Cancel Then Exit Sub
            If Err.Number Then
                strMessage = "The following error occured while opening txt file:" & vbNewLine & vbNewLine
                strMessage = strMessage & "".PadLeft(6) & CMDialogErrorCheck(Err.Number)
            End If
            strFileName = GlobalMod.FORMMDI.CMDialogOpen.FileName
            intFileNum = FreeFile()
            FileOpen(intFileNum, strFileName, OpenMode.Input)
        Catch ex As Exception
            ShowMessage(ex, Nothing, "There was a problem loading the file.")
            FileClose(intFileNum)
            Exit Sub
        End Try

        Try
        SearchString = "[DESIGN ALERTS]"
        ' A nonzero intStartPtr after FindHeading is treated as the heading not being found, so
        ' the file is closed and nothing is read.
        FindHeading(intFileNum, SearchString, intStartPtr, False, False)
        If intStartPtr Then
            SearchString = "Design Alert heading not found. No design alerts loaded."
            ShowMessage(SearchString, MessageBoxButtons.OK, MessageBoxIcon.Warning, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
            FileClose(intFileNum)           'Close the file
            Exit Sub
        End If

        SearchString = "[DESIGN ALERTS]"
        ' The heading search is done again through LoadHeadingData to position the file before
        ' ReadAllDesignAlerts reads from it.
        LoadHeadingData(intFileNum, SearchString, 0, False, False)       '"Position file to column heading for requested object"
        COMPDATA.DesignAlertMgr.ReadAllDesignAlerts(intFileNum, False, DefaultUnits)
        FileClose(intFileNum)           'Close the file
        Catch ex As Exception
            FileClose(intFileNum)
            Throw
        End Try

        ' The tree is rebuilt with no set highlighted, and only after a load that completed or was
        ' not thrown out by an exception.
        COMPDATA.DesignAlertMgr.FillDesignAlertTreeView(Me.TVW_ExistingDAs, -1)
    End Sub

End Class
