' A modal picker that lists databases by description and returns the chosen file path in
' SelectedDBFilename, with DialogResult OK, or Cancel. The list is filled in one of two ways. A
' caller can fill it through LoadBDListFromExisting before showing the form, which sets
' DatabasesLoaded so that Load skips its own search. Otherwise Load calls LoadDBList, which fills
' parallel arrays through a category-specific loader. Each list item stores its array index as its
' value, so the selection handlers look up the path in DBFilename by that value. Browse bypasses
' the list and returns a path chosen through a file prompt.
Option Strict Off
Option Explicit On

Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Nodes
Imports DevExpress.XtraTreeList.Columns

Partial Friend Class DatabaseSelectionForm
	Inherits System.Windows.Forms.Form
	
	
	''' <summary>
	''' Chooses which loader LoadDBList calls; Load resets it to the engineering category whenever
	''' the list was not preloaded.
	''' </summary>
	Friend DBLoadType As CDatabaseObject.dbcategoryEnum = CDatabaseObject.dbcategoryEnum.dbcategoryEngineering
	''' <summary>
	''' Minimum source type kept by LoadBDListFromExisting and passed to the engineering and
	''' energy-cost loaders.
	''' </summary>
	Friend ShowStaticDBLevel As CDatabaseObject.dbsourcetypeEnum = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeInternal
	Friend SelectedDBFilename As String
    Friend DatabasesLoaded As Boolean = False


    ''' <summary>
    ''' Parallel arrays used from index 1 to NumDBs; the list item value for entry i is i, and slot
    ''' 0 is not used.
    ''' </summary>
    Dim NumDBs As Integer
    Dim DBFilename() As String
    Dim DBType() As CDatabaseObject.dbcategoryEnum
    Dim DBDescription() As String
    Dim DBEngLinkFilename() As String
    Dim DBEngLinkDesc() As String
    Dim DBLibFile() As CDatabaseObject.dbsourcetypeEnum
    Dim DBIsPipeMaterial() As Boolean
	
	
	''' <summary>
	''' F1 runs the same handler as the Help button.
	''' </summary>
	Private Sub DatabaseSelectionForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Dim KeyCode As Integer = eventArgs.KeyCode
        Dim Shift As Integer = eventArgs.KeyData \ &H10000
        If eventArgs.Modifiers = System.Windows.Forms.Keys.Control And eventArgs.KeyCode = System.Windows.Forms.Keys.K Then

        ElseIf KeyCode = System.Windows.Forms.Keys.F1 Then
            BTN_Help_Click(BTN_Help, New System.EventArgs())
        End If
    End Sub

    ''' <summary>
    ''' Copies the caller's 1-based lists, keeping only entries whose source type is at or above
    ''' ShowStaticDBLevel and packing them together. For example, if only caller entries 1 and 3
    ''' pass, they become entries 1 and 2 here, and list item 2 maps back to caller entry 3.
    ''' </summary>
    Friend Sub LoadBDListFromExisting(ByRef LocalNumBDs As Integer, ByRef LocalDBFilename() As String, ByRef LocalDBDescription() As String, ByRef LocalDBLibFile() As CDatabaseObject.dbsourcetypeEnum, ByRef LocalDBIsPipeMaterial() As Boolean)
        Dim i As Integer

        ' The error handler is armed only in EXE_Mode; otherwise errors reach the caller.
        If EXE_Mode Then On Error GoTo PROC_ERR

        ' Sized to the caller's count, because no more entries than that can pass the filter.
        ReDim DBFilename(LocalNumBDs)
        ReDim DBDescription(LocalNumBDs)
        ReDim DBLibFile(LocalNumBDs)
        ReDim DBIsPipeMaterial(LocalNumBDs)

        LST_Databases.BindStart()
        NumDBs = 0

        For i = 1 To LocalNumBDs

            If LocalDBLibFile(i) >= ShowStaticDBLevel Then

                NumDBs = NumDBs + 1
                DBFilename(NumDBs) = LocalDBFilename(i)
                DBDescription(NumDBs) = LocalDBDescription(i)
                DBLibFile(NumDBs) = LocalDBLibFile(i)
                DBIsPipeMaterial(NumDBs) = LocalDBIsPipeMaterial(i)
                With LST_Databases
                    .AFTListAdd(DBDescription(NumDBs), NumDBs)
                End With

            End If

        Next i

        LST_Databases.BindEnd()

        ' Set so that Load does not replace this filtered list with a fresh search.
        DatabasesLoaded = True

PROC_EXIT:
        Exit Sub

PROC_ERR:
        MsgBox("Loading Database List From Existing Database:  " & Err.Description)
        Resume PROC_EXIT

    End Sub

    Private Sub BTN_Browse_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Browse.Click
        Dim BrowseFilename As String

        BrowseFilename = CUSTOM.PromptForFileName(DBLoadType)

        ' "None" is the prompt's no-file result, and the form then stays open.
        If BrowseFilename = "None" Then Exit Sub

        DialogResult = System.Windows.Forms.DialogResult.OK
        SelectedDBFilename = BrowseFilename

        Me.Close()

    End Sub

	Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
	End Sub
	
	
	Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click
		Dialog.Get_Help(511)
	End Sub
	
	''' <summary>
	''' The list item's value is the array index stored when the item was added, so it selects the
	''' matching path in DBFilename.
	''' </summary>
	Private Sub BTN_Select_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Select.Click
		
		Me.Close()
		
        System.Windows.Forms.Application.DoEvents()
        DialogResult = System.Windows.Forms.DialogResult.OK

        With LST_Databases
            SelectedDBFilename = DBFilename(LST_Databases.AFTListSelectedValue)
        End With


	End Sub
	
    Private Sub DatabaseSelectionForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim Title As String

        SetFonts(Me)

        Call CommonControls.AddOrRemoveControlBox(Me, False)

        Title = "The Cost database must be associated with an Engineering database " & _
            "of components and materials. Please choose a engineering " & _
            "database to which this new cost database should be associated."

        ' Only runs when no caller preloaded the list; it forces the engineering category and
        ' internal level before searching.
        If Not DatabasesLoaded Then
            DBLoadType = CDatabaseObject.dbcategoryEnum.dbcategoryEngineering
            ShowStaticDBLevel = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeInternal

            LoadDBList()
            DatabasesLoaded = True
        End If


        LBL_Information.Text = Title
        ShowStaticDBLevel = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeInternal
        ' Starts as the "None" sentinel so that closing without a choice leaves no path set.
        SelectedDBFilename = "None"

        ' Select stays disabled until the SelectedIndexChanged handler sees a selection.
        BTN_Select.Enabled = False

        LST_Databases.SelectedItems.Clear()

    End Sub

    Private Sub LBL_Information_Change()
        If Not String.IsNullOrEmpty(LBL_Information.Text) Then
            Me.Height = 427
        Else
            Me.Height = 345
        End If
    End Sub

    ''' <summary>
    ''' Shows the selected path, trimmed to 80 characters, and enables Select only while
    ''' SelectedIndex is 0 or more.
    ''' </summary>
    Private Sub LST_Databases_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_Databases.SelectedIndexChanged

        Dim SaveIndexActive As Integer

        If EXE_Mode Then On Error GoTo PROC_ERR

        With LST_Databases
            SaveIndexActive = .SelectedIndex
            If SaveIndexActive >= 0 Then
                LBL_Filename.Text = "Filename: " & TrimFileName(DBFilename(LST_Databases.AFTListSelectedValue), 80)
            End If
        End With

        BTN_Select.Enabled = CBool(SaveIndexActive >= 0)

PROC_EXIT:
        Exit Sub

PROC_ERR:
        MsgBox(ErrorToString())
        Resume PROC_EXIT

    End Sub

    ''' <summary>
    ''' A double-click on a selected item acts as the Select button.
    ''' </summary>
    Private Sub LST_Databases_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_Databases.DoubleClick
        If LST_Databases.SelectedIndex >= 0 Then BTN_Select_Click(BTN_Select, New System.EventArgs())
    End Sub

    ''' <summary>
    ''' The engineering, energy-cost and cost loaders all fill the same arrays through NumDBs. For
    ''' engineering, FindMaterialDBs adds entries after those from LoadAvailableEngDBs using the
    ''' same counter. Only the cost loader also fills DBType and the link arrays. The list is then
    ''' rebuilt from entries 1 to NumDBs.
    ''' </summary>
    Friend Sub LoadDBList()
        Dim i As Integer

        Me.ForeColor = System.Drawing.SystemColors.WindowText
        If EXE_Mode Then On Error GoTo PROC_ERR

        Cursor.Current = Cursors.WaitCursor

        NumDBs = 0

        If DBLoadType = CDatabaseObject.dbcategoryEnum.dbcategoryEngineering Then
            Call LoadAvailableEngDBs(ShowStaticDBLevel, NumDBs, DBFilename, DBDescription, DBLibFile, DBIsPipeMaterial)
            Call FindMaterialDBs(NumDBs, DBFilename, DBDescription, DBLibFile, DBIsPipeMaterial)
            LBL_Heading.Text = "Available Engineering Databases"
        ElseIf DBLoadType = CDatabaseObject.dbcategoryEnum.dbcategoryEnergyCost Then
            Call LoadAvailableEnergyCostDBs(ShowStaticDBLevel, NumDBs, DBFilename, DBDescription, DBLibFile)
            LBL_Heading.Text = "Available Energy Cost Databases"
        Else
            Call LoadAvailableCostDBs(NumDBs, DBFilename, DBType, DBDescription, DBEngLinkFilename, DBEngLinkDesc, DBLibFile)
            LBL_Heading.Text = "Available Cost Databases"
        End If

        With LST_Databases
            .BindStart()
            For i = 1 To NumDBs
                .AFTListAdd(DBDescription(i), i)
            Next i
            .BindEnd()
        End With

        Cursor.Current = Cursors.Default

PROC_EXIT:
        Exit Sub

PROC_ERR:
        MsgBox(ErrorToString())
        Resume PROC_EXIT

    End Sub

    ''' <summary>
    ''' The form is taller (445) when the information text is present and shorter (368) when it is
    ''' empty.
    ''' </summary>
    Private Sub LBL_Information_TextChanged(sender As Object, e As EventArgs) Handles LBL_Information.TextChanged
        If Not String.IsNullOrEmpty(LBL_Information.Text) Then
            Me.Height = 445
        Else
            Me.Height = 368
        End If
    End Sub
End Class
