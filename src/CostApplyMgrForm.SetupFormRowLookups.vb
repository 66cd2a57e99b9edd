' Decodes the dash-separated row IDs stored as row data in GRD_CostApply into an object kind, an
' object index, a category symbol and an item string, and turns those into the captions shown on
' the form's option buttons. SetupForm starts a session: it records the object type and index in
' mvarFormObjType and mvarFormObjIndex, fills the grid and saves a backup chosen by those two
' values. BTN_Cancel_Click restores that backup and BTN_OK_Click releases it using the same
' branching, so the three must stay in step when a case is added. LoadCostDBs fills 1-based
' description lists that GetGridCostDBDesc later reads by index.
Option Strict Off
Option Explicit On
Partial Friend Class CostApplyMgrForm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Category symbols sit in the third dash-separated part of a row ID, and GetCategoryFromID
    ''' matches that part against GetCatSymbol for each category, so these symbols and the literal
    ''' "M" and "S" must all be distinct.
    ''' </summary>
    Private Const CostDBFlag As String = "CD"
    Private Const EnergyCostDBFlag As String = "ECD"
    Private Const MaxCostGroupFlag As String = "MCG"
    'selected (used as the junction type index, which has a range 1 to NumberOfJunctionTypes)

    'batches of cost databases:

    'save data if user hits cancel button:

    Private Function FindFirstRowOfCategory() As Integer
        ' In EXE_Mode any runtime error jumps to the handler, which passes the routine name to
        ' ResumeSafely; otherwise error trapping is turned off and the error goes to the caller.
        If EXE_Mode Then On Error GoTo ErrorHandler Else On Error GoTo 0


        Dim WhichCatEnum As catEnum
        Dim StartRow As Integer
        Dim LoopRow As Integer


        ' Walks upward from the selected grid row to find where its category block begins.
        ' Example: current row 7, rows 5 to 7 share the category and row 4 has another, so the
        ' loop stops at 4 and returns 5; if row 6 instead had item string "None", the loop would
        ' stop there and return 6 itself, because that test runs before the category test.
        With GRD_CostApply
            StartRow = .Row
            WhichCatEnum = GetCategoryFromID(.get_RowData(StartRow))
            For LoopRow = StartRow To 1 Step -1
                If GetItemStringFromID(.get_RowData(LoopRow)) = "None" Then Exit For
                If GetCategoryFromID(.get_RowData(LoopRow)) <> WhichCatEnum Then
                    LoopRow = LoopRow + 1
                    Exit For
                End If
            Next
        End With

        ' When no stop condition is met the For loop leaves LoopRow at 0 after passing row 1, and
        ' a current row of 0 skips the loop entirely, so the result is clamped to row 1.
        If LoopRow = 0 Then LoopRow = 1

        FindFirstRowOfCategory = LoopRow
        Exit Function

ErrorHandler:
        ResumeSafely("modPipeCost.FindFirstRowOfCategory")
    End Function

    ''' <summary>
    ''' Returns the long caption, or the short one when ShortName is True; a category with no case,
    ''' such as catNone, leaves the result Nothing.
    ''' </summary>
    Private Function GetCatName(ByRef CatType As catEnum, Optional ByRef ShortName As Boolean = False) As String
        Select Case CatType
            Case catEnum.catCostDBs
                If ShortName Then
                    GetCatName = "Cost DBs"
                Else
                    GetCatName = "Cost Databases"
                End If
            Case catEnum.catEnergyCostDBs
                If ShortName Then
                    GetCatName = "Energy DBs"
                Else
                    GetCatName = "Energy Cost Databases"
                End If
            Case catEnum.catMultipliers
                If ShortName Then
                    GetCatName = "Multipliers"
                Else
                    GetCatName = "Multipliers"
                End If
            Case catEnum.catMaxCostGroups
                If ShortName Then
                    GetCatName = "Max Groups"
                Else
                    GetCatName = "Maximum Cost Groups"
                End If
            Case catEnum.catService
                If ShortName Then
                    GetCatName = "Service"
                Else
                    GetCatName = "Service Duration (optional)"
                End If
        End Select
    End Function

    ''' <summary>
    ''' Supplies the symbol written in a row ID's third part; GetCategoryFromID is its inverse, and
    ''' a category with no case returns Nothing and so can never be matched.
    ''' </summary>
    Private Function GetCatSymbol(ByRef CatType As catEnum) As String

        Select Case CatType
            Case catEnum.catCostDBs
                Return CostDBFlag
            Case catEnum.catEnergyCostDBs
                Return EnergyCostDBFlag
            Case catEnum.catMultipliers
                Return "M"
            Case catEnum.catMaxCostGroups
                Return MaxCostGroupFlag
            Case catEnum.catService
                Return "S"
        End Select
    End Function

    ''' <summary>
    ''' The lists are filled by LoadCostDBs and are 1-based with element 0 unused, so valid indexes
    ''' run from 1 to the matching count; any index outside that range, including 0 or a negative
    ''' one, yields "None". Object types with no case return Nothing.
    ''' </summary>
    Private Function GetGridCostDBDesc(ByRef ObjectType As COMPDATA.objtypesEnum, ByRef Index As Integer) As String
        'returns the descriptor of a cost db from a list of costdb's

        Select Case ObjectType
            Case COMPDATA.objtypesEnum.objtypePipe
                If Index > 0 And Index <= mvarNumPipeCostDBs Then
                    Return mvarPipeCostDBs(Index)
                Else
                    Return "None"
                End If
            Case COMPDATA.objtypesEnum.objtypeJct
                If Index > 0 And Index <= mvarNumJctCostDBs Then
                    Return mvarJctCostDBs(Index)
                Else
                    Return "None"
                End If
            Case COMPDATA.objtypesEnum.objtypeEnergy
                If Index > 0 And Index <= mvarNumEnergyCostDBs Then
                    Return mvarEnergyCostDBs(Index)
                Else
                    Return "None"
                End If
        End Select
    End Function

    ''' <summary>
    ''' Builds the "Current Item" caption text from the category and the item string that callers in
    ''' this file take from the row ID's fourth part; for a cost DB row with item "2" the text is
    ''' "Database #2".
    ''' </summary>
    Private Function GetItemText(ByRef TempCat As catEnum, ByRef ItemDescriptor As String) As String

        Dim ItemText As String = ""
        Select Case TempCat
            Case catEnum.catCostDBs, catEnum.catEnergyCostDBs
                Select Case ItemDescriptor
                    Case "A"
                        ItemText = "All Databases Selection"
                    Case "S"
                        ItemText = "Select Databases Selection"
                    Case Else
                        ItemText = "Database #" & ItemDescriptor
                End Select
            Case catEnum.catMultipliers
                'description is multiplier indicator, e.g. U for unit multiplier
                'also displays the specific multiplier name
                Select Case ItemDescriptor
                    Case "U"
                        ItemText = "Multiplier Units"
                    Case "0"
                        ItemText = "Fittings/Losses Multiplier"
                    Case Else
                        ' With Option Strict Off the descriptor string is converted to the enum's
                        ' numeric value, so it must hold a number; a non-numeric descriptor raises
                        ' a conversion error here and in the max cost group case below.
                        ItemText = GetObjectiveCostTypeName(CType(ItemDescriptor, optobjCostTypeEnum), False) & " Multiplier"
                End Select
            Case catEnum.catMaxCostGroups
                'description is the cost type of the group
                ItemText = GetObjectiveCostTypeName(CType(ItemDescriptor, optobjCostTypeEnum), False) & " Group"

            ' A service descriptor other than U, S or E leaves the text empty.
            Case catEnum.catService
                'description is an S or E indicator for start or end of service
                'also displays the unit
                Select Case ItemDescriptor
                    Case "U"
                        ItemText = "Service Units"
                    Case "S"
                        ItemText = "Service Start"
                    Case "E"
                        ItemText = "Service End"
                End Select
        End Select

        GetItemText = ItemText

    End Function

    ''' <summary>
    ''' Returns 0 for a pipe row (first character P), -1 for a range set row (first two characters
    ''' equal RangeSetFlag), and otherwise the number held after the first two characters up to the
    ''' first dash, which SetOptionCaptions treats as a junction type.
    ''' </summary>
    Private Function GetPipeOrJctTypeFromID(ByRef RowID As String) As Integer
        Dim TopDashPos As Integer
        Dim ObjTypeString As String

        If RowID.Substring(0, 1) = "P" Then
            Return 0
        ElseIf RowID.Substring(0, 2) = RangeSetFlag Then
            Return -1

        Else
            TopDashPos = GetPosOfNthCharacter(RowID, "-", 1)
            ' If the dash lookup gives a negative position, everything after the two-character
            ' prefix is taken as the number.
            If TopDashPos < 0 Then TopDashPos = RowID.Length
            ObjTypeString = RowID.Substring(2, TopDashPos - 2)
            Return CInteger(ObjTypeString, False)
        End If

    End Function

    ''' <summary>
    ''' The object index is the second dash-separated part; an ID with no dash gives -1, which
    ''' SetOptionCaptions reads as no single object.
    ''' </summary>
    Private Function GetObjIndexFromID(ByRef RowID As String) As Integer

        Dim BrokenApartString() As String = RowID.Split("-"c)

        If BrokenApartString.Length > 1 Then
            Return CInteger(BrokenApartString(1), False)
        Else
            Return -1
        End If
    End Function

    ''' <summary>
    ''' Needs at least three parts because the category symbol is the third; shorter IDs map to
    ''' catNone. Example: an ID ending -3-CD-2 yields catCostDBs.
    ''' </summary>
    Private Function GetCategoryFromID(ByRef RowID As String) As catEnum

        Dim BrokenApartString() As String = RowID.Split("-"c)
        Dim WhichCat As catEnum

        If BrokenApartString.Length < 3 Then
            'error in input string
            Return catEnum.catNone
        End If

        GetCategoryFromID = catEnum.catNone

        ' Tries every value from catCostDBs through catService, so a new category must fall in
        ' that range and have a unique symbol in GetCatSymbol; no match leaves catNone.
        For WhichCat = catEnum.catCostDBs To catEnum.catService
            If BrokenApartString(2) = GetCatSymbol(WhichCat) Then
                GetCategoryFromID = WhichCat
                Exit Function
            End If
        Next

    End Function

    Private Function GetItemNumFromID_DEAD(ByRef RowID As String) As Integer
    End Function

    ''' <summary>
    ''' The item string is the fourth dash-separated part, returned as it stands; IDs with fewer
    ''' parts give "None", the same text FindFirstRowOfCategory and SetOptionCaptions treat as
    ''' having no item.
    ''' </summary>
    Private Function GetItemStringFromID(ByRef RowID As String) As String

        Dim BrokenApartString() As String = RowID.Split("-"c)
        Dim CostDBString As String

        If BrokenApartString.Length < 4 Then
            'error in input string
            Return "None"
        End If

        CostDBString = BrokenApartString(3)

        Return CostDBString

    End Function

    ''' <summary>
    ''' Rebuilds the cost database description list for one object type from scratch, discarding
    ''' earlier contents. Each database in COMPDATA is kept when a field checked for that type is
    ''' connected; with three databases of which only the first and third qualify, the count ends at
    ''' 2 with their descriptions in elements 1 and 2. Other object types leave every list
    ''' unchanged.
    ''' </summary>
    Private Sub LoadCostDBs(ByRef ObjectType As COMPDATA.objtypesEnum)

        Dim HasConnection As Boolean
        Dim WhichDB As Integer
        Dim TempFieldID As Integer


        If ObjectType = COMPDATA.objtypesEnum.objtypePipe Then
            mvarNumPipeCostDBs = 0
            ' Resets the array to the unused element 0; each match below grows it by one with
            ' ReDim Preserve, so the count always equals the upper bound.
            ReDim mvarPipeCostDBs(mvarNumPipeCostDBs)
            For WhichDB = 1 To COMPDATA.NumDatabases
                HasConnection = False
                With COMPDATA.DatabaseObj(WhichDB)
                    TempFieldID = 12

                    ' Pipes accept a database when either of two fields is connected; the second
                    ' is checked only when the first is not.
                    If .IsDBFieldConnected(TempFieldID) Then
                        HasConnection = True
                    Else
                        TempFieldID = 13
                        If .IsDBFieldConnected(TempFieldID) Then
                            HasConnection = True
                        End If
                    End If

                End With

                If HasConnection Then
                    mvarNumPipeCostDBs = mvarNumPipeCostDBs + 1
                    ReDim Preserve mvarPipeCostDBs(mvarNumPipeCostDBs)
                    mvarPipeCostDBs(mvarNumPipeCostDBs) = COMPDATA.DatabaseObj(WhichDB).Description
                End If
            Next WhichDB
        ElseIf ObjectType = COMPDATA.objtypesEnum.objtypeJct Then
            mvarNumJctCostDBs = 0
            ReDim mvarJctCostDBs(mvarNumJctCostDBs)
            For WhichDB = 1 To COMPDATA.NumDatabases
                HasConnection = False

                With COMPDATA.DatabaseObj(WhichDB)
                    TempFieldID = 11
                    If .IsDBFieldConnected(TempFieldID) Then
                        HasConnection = True
                    End If
                End With
                If HasConnection Then
                    mvarNumJctCostDBs = mvarNumJctCostDBs + 1
                    ReDim Preserve mvarJctCostDBs(mvarNumJctCostDBs)
                    mvarJctCostDBs(mvarNumJctCostDBs) = COMPDATA.DatabaseObj(WhichDB).Description
                End If
            Next WhichDB
        ElseIf ObjectType = COMPDATA.objtypesEnum.objtypeEnergy Then
            mvarNumEnergyCostDBs = 0
            ReDim mvarEnergyCostDBs(mvarNumEnergyCostDBs)
            For WhichDB = 1 To COMPDATA.NumDatabases
                HasConnection = False
                With COMPDATA.DatabaseObj(WhichDB)
                    TempFieldID = 15
                    If .IsDBFieldConnected(TempFieldID) Then
                        HasConnection = True
                    End If
                End With
                If HasConnection Then
                    mvarNumEnergyCostDBs = mvarNumEnergyCostDBs + 1
                    ReDim Preserve mvarEnergyCostDBs(mvarNumEnergyCostDBs)
                    mvarEnergyCostDBs(mvarNumEnergyCostDBs) = COMPDATA.DatabaseObj(WhichDB).Description
                End If
            Next WhichDB
        End If

    End Sub

    ''' <summary>
    ''' Refreshes the option button captions and enabled states from the grid's current row, so it
    ''' depends on that row's ID having the four-part layout the decoders expect.
    ''' </summary>
    Private Sub SetOptionCaptions()

        Dim ItemString As String
        Dim ObjIndex As Integer
        Dim PipeOrJctType As Integer
        Dim CategoryEnum As catEnum

        If EXE_Mode Then On Error GoTo ErrorHandler Else On Error GoTo 0

        With GRD_CostApply
            CategoryEnum = GetCategoryFromID(.get_RowData(.Row))
            ItemString = GetItemStringFromID(.get_RowData(.Row))
            PipeOrJctType = GetPipeOrJctTypeFromID(.get_RowData(.Row))
            ObjIndex = GetObjIndexFromID(.get_RowData(.Row))
        End With

        ' Range set rows return before any control is touched, so the buttons keep whatever state
        ' the previous row gave them.
        If PipeOrJctType = -1 Then
            'this is a range set; don't change the option buttons
            Exit Sub
        End If

        ' The current-item option needs both a real item string and a known category, since its
        ' caption is built from both.
        If ItemString = "None" Or CategoryEnum = catEnum.catNone Then
            OPT_DataToChange_CurrentItem.Enabled = False
            OPT_DataToChange_CurrentItem.Text = "Current Item --"
        Else
            OPT_DataToChange_CurrentItem.Enabled = True
            OPT_DataToChange_CurrentItem.Text = "Current Item -- " & GetItemText(CategoryEnum, ItemString)
        End If

        If CategoryEnum = catEnum.catNone Then
            OPT_DataToChange_CurrentCategory.Enabled = False
            OPT_DataToChange_CurrentCategory.Text = "Current Category --"
        Else
            OPT_DataToChange_CurrentCategory.Enabled = True
            OPT_DataToChange_CurrentCategory.Text = "Current Category -- " & GetCatName(CategoryEnum, True)
        End If

        ' ObjIndex is used directly as an index into PipeObj or JctObj, so any row ID with a
        ' non-negative second part must name an existing object of the kind given by its first
        ' part.
        If ObjIndex < 0 Then
            OPT_ApplyTo_ThisObject.Enabled = False
            OPT_ApplyTo_ThisObject.Text = "This Object --"
        Else
            OPT_ApplyTo_ThisObject.Enabled = True
            If PipeOrJctType = 0 Then
                OPT_ApplyTo_ThisObject.Text = "This Object -- Pipe P" & ToSTR(PipeObj(ObjIndex).Number)
            Else
                OPT_ApplyTo_ThisObject.Text = "This Object -- Junction J" & ToSTR(JctObj(ObjIndex).Number)
            End If
        End If

        ' A value equal to AllJctFlag gets the caption for all junctions; any other non-zero value
        ' is looked up in COMPDATA.JunctionTypeText and made plural with "s".
        If PipeOrJctType = 0 Then
            OPT_ApplyTo_AllObjectsInGroup.Text = "All Objects in Group -- Pipes"
        ElseIf PipeOrJctType = AllJctFlag Then
            OPT_ApplyTo_AllObjectsInGroup.Text = "All Objects in Group -- Junctions"
        Else
            OPT_ApplyTo_AllObjectsInGroup.Text = "All Objects in Group -- " & COMPDATA.JunctionTypeText(PipeOrJctType) & "s"
        End If

        ' The use-current button is enabled whenever the row resolves to a category.
        If CategoryEnum = catEnum.catNone Or CategoryEnum = catEnum.catNone Then
            BTN_ChangeData_UseCurrent.Enabled = False
        Else
            BTN_ChangeData_UseCurrent.Enabled = True
        End If

        Exit Sub
ErrorHandler:
        ResumeSafely("modPipeCost.SetOptionCaptions")
    End Sub

    ''' <summary>
    ''' Must run before the form is shown. ObjIndex -1 means many objects of the given type; any
    ''' other value names one pipe, junction or pipe range set. On each validation failure it
    ''' restores the cursor, shows a message, sets DialogResult to Cancel and exits before the grid
    ''' is filled.
    ''' </summary>
    Friend Sub SetupForm(ByRef ObjectType As COMPDATA.objtypesEnum, ByRef ObjIndex As Integer)

        Dim TempStr As String
        Dim WhichDB As Integer

        If EXE_Mode Then On Error GoTo ErrorHandler Else On Error GoTo 0

        ' Entries are added with values 0 to 4; later code selects them by caption text, so those
        ' calls must use these exact strings.
        With CMB_ExpandCollapse
            .BindStart()
            .AFTListAdd("Main Groups", 0)
            .AFTListAdd("Objects Only", 1)
            .AFTListAdd("Objects and Categories", 2)
            .AFTListAdd("Expand All But Databases", 3)
            .AFTListAdd("Expand All", 4)
            .BindEnd()
        End With

        Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' These two fields drive the backup branches here and in BTN_Cancel_Click and
        ' BTN_OK_Click.
        mvarFormObjType = ObjectType
        mvarFormObjIndex = ObjIndex

        'make sure there is data to work with:
        If Not ShowFullCostInfo() And COMPDATA.NumberOfComponentTypes(17) = 0 Then
            Windows.Forms.Cursor.Current = Cursors.Default
            TempStr = "There is no pump to set the energy cost information."
            ShowMessage(TempStr, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Exit Sub
        ElseIf ObjectType = COMPDATA.objtypesEnum.objtypePipeRangeSet Then
            'nothing to do
        ElseIf MaxPipeIndex + MaxJctIndex = 0 Then
            ' Range set forms never reach this check, so they open even when the model has no
            ' pipes or junctions.
            Windows.Forms.Cursor.Current = Cursors.Default
            TempStr = "There are no pipes or junctions to set costs."
            ShowMessage(TempStr, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Exit Sub
        End If

        FillCostApplyGrid()

        ' The backup taken here must match what BTN_Cancel_Click restores and BTN_OK_Click
        ' releases: bulk backups through ObjectBackup when ObjIndex is -1, private copies for a
        ' single pipe or junction, and saved descriptions for a range set.
        If ObjIndex = -1 And ShowFullCostInfo() Then
            CMB_ExpandCollapse.AFTListSetSelectedItem("Objects Only", True)
            If mvarFormObjType = COMPDATA.objtypesEnum.objtypeBoth Then
                ObjectBackup.SaveObjects(backupEnum.backupPipesAndJunctions)
            ElseIf mvarFormObjType = COMPDATA.objtypesEnum.objtypePipe Then
                ObjectBackup.SaveObjects(backupEnum.backupPipes)
            ElseIf mvarFormObjType = COMPDATA.objtypesEnum.objtypeJct Then
                ObjectBackup.SaveObjects(backupEnum.backupJunctions)
            End If
        ElseIf ObjIndex = -1 Then
            CMB_ExpandCollapse.AFTListSetSelectedItem("Expand All", True)
            ' Without the full cost model only junction data is backed up, whatever the object
            ' type.
            ObjectBackup.SaveObjects(backupEnum.backupJunctions)
        Else
            CMB_ExpandCollapse.AFTListSetSelectedItem("Expand All", True)
            If mvarFormObjType = COMPDATA.objtypesEnum.objtypePipe Then
                'save data for cancel button
                LocalBackupPipeObj = New CPipe
                With LocalBackupPipeObj
                    .ThisIsATempObj = True 'tell pipe object not to release backups
                    ' The copy lives in a separate object that BTN_Cancel_Click copies back with
                    ' the same CopyMeFrom call and argument.
                    .CopyMeFrom(PipeObj(mvarFormObjIndex), 2)
                End With
            ElseIf mvarFormObjType = COMPDATA.objtypesEnum.objtypeJct Then
                'save data for cancel button
                LocalBackupJctObj = New CJctCommon
                With LocalBackupJctObj
                    .ThisIsATempObj = True 'tell junction object not to release backups
                    ' The backup junction is given the source's junction type before anything is
                    ' copied into it.
                    .InitializeJctType(JctObj(mvarFormObjIndex).JctType)
                    .CopyMeFrom(JctObj(mvarFormObjIndex), 2)
                End With
            ElseIf mvarFormObjType = COMPDATA.objtypesEnum.objtypePipeRangeSet Then
                ' For a range set only the count and descriptions of its cost databases are saved,
                ' in a 1-based array, so cancel can rebuild the list in the original order.
                With PipeSizeRange(mvarFormObjIndex)
                    mvarSaveNumCostDBs = .NumCostDBsUsed
                    ReDim mvarSaveCostDBDesc(mvarSaveNumCostDBs)
                    For WhichDB = 1 To mvarSaveNumCostDBs
                        mvarSaveCostDBDesc(WhichDB) = .CostDBDesc(WhichDB)
                    Next WhichDB
                End With
            End If
        End If

        ' Hides junction sub-group sorting for pipe-only forms and single-object forms; the next
        ' test also hides it whenever the full cost model is off.
        If ObjectType = COMPDATA.objtypesEnum.objtypePipe Or ObjIndex >= 0 Then
            'hide the junction sub groups
            FRM_SortJcts.Visible = False
        End If

        If Not ShowFullCostInfo() Then
            'only show sub groups if using full cost db model
            FRM_SortJcts.Visible = False
        End If

        Windows.Forms.Cursor.Current = Cursors.Default
        Exit Sub
ErrorHandler:
        ResumeSafely("modPipeCost.SetupForm")
    End Sub

    ''' <summary>
    ''' Refreshes column 2 of each max cost group row whose item string matches the given cost type,
    ''' scanning from row 1. The match compares the item string with ToSTR of the enum value, so a
    ''' row ending -MCG-3 is updated when that conversion gives "3"; its second ID part must be a
    ''' junction index, because the value comes from JctObj(ObjIndex).GetMaxCostGroup.
    ''' </summary>
    Private Sub UpdateMaxCostGroupInfo(ByRef MaxCostGrpType As optobjCostTypeEnum)

        Dim ItemString As String
        Dim ObjIndex As Integer
        Dim CategoryEnum As catEnum
        Dim WhichRow As Integer


        With GRD_CostApply

            For WhichRow = 1 To .Rows - 1
                CategoryEnum = GetCategoryFromID(.get_RowData(WhichRow))
                Select Case CategoryEnum
                    Case catEnum.catMaxCostGroups
                        ItemString = GetItemStringFromID(.get_RowData(WhichRow))
                        Select Case ItemString
                            Case "None"
                            Case ToSTR(MaxCostGrpType)
                                ObjIndex = GetObjIndexFromID(.get_RowData(WhichRow))
                                .set_TextMatrix(WhichRow, 2, JctObj(ObjIndex).GetMaxCostGroup(MaxCostGrpType))
                        End Select
                End Select
            Next WhichRow

        End With

    End Sub

    ''' <summary>
    ''' Undoes the session by mirroring SetupForm's branches: a bulk restore through ObjectBackup
    ''' when the form covered many objects, a copy back from the private backup for one pipe or
    ''' junction, and a rebuild for a range set.
    ''' </summary>
    Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click

        Dim WhichDB As Integer

        If mvarFormObjIndex = -1 And ShowFullCostInfo() Then
            'restore all objects data saved other than current group
            If mvarFormObjType = COMPDATA.objtypesEnum.objtypeBoth Then
                ObjectBackup.RestoreObjects(backupEnum.backupPipesAndJunctions)
            ElseIf mvarFormObjType = COMPDATA.objtypesEnum.objtypePipe Then
                ObjectBackup.RestoreObjects(backupEnum.backupPipes)
            ElseIf mvarFormObjType = COMPDATA.objtypesEnum.objtypeJct Then
                ObjectBackup.RestoreObjects(backupEnum.backupJunctions)
            End If
        ElseIf mvarFormObjIndex = -1 Then
            'restore all Junction data saved
            ObjectBackup.RestoreObjects(backupEnum.backupJunctions)
        Else
            If mvarFormObjType = COMPDATA.objtypesEnum.objtypePipe Then
                'restore object to original values
                With PipeObj(mvarFormObjIndex)
                    .CopyMeFrom(LocalBackupPipeObj, 2)
                End With
            ElseIf mvarFormObjType = COMPDATA.objtypesEnum.objtypeJct Then
                'restore object to original values
                With JctObj(mvarFormObjIndex)
                    .CopyMeFrom(LocalBackupJctObj, 2)
                End With
            ElseIf mvarFormObjType = COMPDATA.objtypesEnum.objtypePipeRangeSet Then
                ' Clearing first and then re-adding each saved description in order leaves the
                ' range set's list as it was before the form opened.
                ClearAllRangeSetCostDBs(mvarFormObjIndex) 'reset cost DB use information
                For WhichDB = 1 To mvarSaveNumCostDBs
                    AddRangeSetCostDB(mvarFormObjIndex, mvarSaveCostDBDesc(WhichDB))
                Next WhichDB
            End If
        End If

        ' DialogResult is set before Close so the caller sees Cancel.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click
        Call Get_Help(3011)
    End Sub

    ''' <summary>
    ''' Keeps the edits and drops the backups SetupForm took, following the same branches as cancel
    ''' so that each saved copy is released.
    ''' </summary>
    Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_OK.Click

        'release objects saved
        If mvarFormObjIndex = -1 And ShowFullCostInfo() Then
            'release all objects data saved
            If mvarFormObjType = COMPDATA.objtypesEnum.objtypeBoth Then
                ObjectBackup.ReleaseObjects(backupEnum.backupPipesAndJunctions)
            ElseIf mvarFormObjType = COMPDATA.objtypesEnum.objtypePipe Then
                ObjectBackup.ReleaseObjects(backupEnum.backupPipes)
            ElseIf mvarFormObjType = COMPDATA.objtypesEnum.objtypeJct Then
                ObjectBackup.ReleaseObjects(backupEnum.backupJunctions)
            End If
        ElseIf mvarFormObjIndex = -1 Then
            'release all Junction data saved
            ObjectBackup.ReleaseObjects(backupEnum.backupJunctions)
        ElseIf mvarFormObjType = COMPDATA.objtypesEnum.objtypePipe Then
            'release data stored with cancel button
            LocalBackupPipeObj = Nothing
        ElseIf mvarFormObjType = COMPDATA.objtypesEnum.objtypeJct Then
            'release data stored with cancel button
            LocalBackupJctObj = Nothing
        ElseIf mvarFormObjType = COMPDATA.objtypesEnum.objtypePipeRangeSet Then
            mvarSaveCostDBDesc = Nothing
        End If

        ' After accepting, output windows are cleared through ClearOutputWindows and
        ' ModelSavedFlag marks the model as not saved, using the value that does not erase output.
        Call ClearOutputWindows(False, True, False, False, False)
        ModelSavedFlag = ModelSaveFlagEnum.modelNotSavedDoNotEraseOutput
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

End Class
