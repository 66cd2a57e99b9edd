Partial Friend Class DataAddForm
	Inherits System.Windows.Forms.Form
    ' COMMENTS: Add a new component to the component database.  The component
    '           information is entered by selecting an existing junction to 
    '           use as a reference for the added component.

    Private LoadFlag As Boolean ' Keeps the combo box update from doing things we don't want
	'----------------------------------------------------------------------------
	'  Procedure:   AddComponent
	'  Description: Actually does the modifying of the database
	'
	'  Parameters:  integer Errorcode
	'  Assumptions:
	'      Inputs:  Errorcode
	'     Outputs:  Errorcode
	'----------------------------------------------------------------------------
	Private Sub AddComponent(ByRef ErrorCode As Integer)

		Dim SelectedJct As Integer

		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		Dim CompName As String
		Dim JctDBIndex As Integer
		Dim EGLCommand As Integer
		' Every method here reads GetSelectedJct(1), so the selection must not change while the
		' dialog is open.
		SelectedJct = SelectedObjs.GetSelectedJct(1)
		CompName = Me.TXT_Name.Text
		JctDBIndex = CurrentDBIndex()
		With JctObj(SelectedJct)
			' These valve settings are changed before AddCustomCompData so that the saved data
			' carries them. They stay on the junction whatever ErrorCode comes back.
			If .JctType = JunctionType.ValveType Then
				.JValve.ValveSource = valveSourceEnum.valveSourceUser
				.JValve.AddLossID = 0
				.JValve.AddLossIndex = 0
			End If
		End With
		EGLCommand = 0
		CUSTOM.AddCustomCompData(JctDBIndex, SelectedJct, CompName, EGLCommand, ErrorCode)
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
	End Sub


	Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click

		Me.Close()

	End Sub


	Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click
		Dialog.Get_Help(510)
	End Sub


	Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_OK.Click
		' Errors are skipped only in EXE mode; otherwise they propagate to the caller.
		If GlobalMod.EXE_Mode Then
			On Error Resume Next
		End If
		Dim CustomIndex As Integer
		Dim ErrorCode As Integer

		Dim ErrorString, TextName As String
        ' A name made only of spaces counts as not entered.
        If String.IsNullOrEmpty(Me.TXT_Name.Text.Trim()) Then

            ErrorString = "Name not entered."
			ShowMessage(ErrorString, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation, Me, -1, System.Windows.Forms.MessageBoxDefaultButton.Button1, Nothing)
			Me.TXT_Name.Focus()

            Exit Sub
        End If

        ' The duplicate check and the stored CustomName both use the cleaned text, not the raw box
        ' contents.
        TextName = Clean_String(TXT_Name.Text)

        CustomIndex = CUSTOM.GetCustomCompIndex(TextName)
        ' Any index above zero means the name is already taken, and the dialog stays open.
        If CustomIndex > 0 Then
            ErrorString = "That custom name is already in use. Please choose another name."
            ShowMessage(ErrorString, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation, Me, -1, System.Windows.Forms.MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If

        AddComponent(ErrorCode)
		' On a non-zero ErrorCode the name is not recorded and the dialog stays open for another
		' try.
		If ErrorCode = 0 Then
			With JctObj(SelectedObjs.GetSelectedJct(1))
				.CustomName = TextName
			End With
			BTN_Cancel_Click(BTN_Cancel, New System.EventArgs())
        End If
	End Sub

	'----------------------------------------------------------------------------
	'  Function:  Function CurrentDBIndex
	'  Description:  Returns the index fof the database currently selected in the
	'               CMB_DataBase combo box.
	'  Parameters:   None.
	'  Return:       CurrentDBIndex- current database index
	'  Assumptions:
	'      Inputs:
	'      Outputs:  None.
	'----------------------------------------------------------------------------
	Private Function CurrentDBIndex() As Integer

		CurrentDBIndex = CMB_DataBase.AFTListSelectedValue()

		Return CurrentDBIndex
	End Function

    Private Sub ChangeDescriptiveText()

        Dim SelectedJct As Integer


        SelectedJct = GlobalMod.SelectedObjs.GetSelectedJct(1)

        LBL_JctType.Text = COMPDATA.JunctionTypeText(JctObj(SelectedJct).JctType)
        LBL_JctNumber.Text = ToSTR(JctObj(SelectedJct).Number)
        LBL_JctName.Text = JctObj(SelectedJct).Name

    End Sub

	Private Sub CMB_DataBase_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_DataBase.SelectedIndexChanged
        ' While LoadFlag is True the combo is being filled, so the list of existing entries is not
        ' reloaded.
        If LoadFlag Then
        Else
            LoadExistingDatabaseItems()
        End If
	End Sub


	Private Sub DataAddForm_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated
        With TXT_Name
            If .Visible And .Enabled Then
                .Focus()
            End If
        End With
    End Sub


	Private Sub DataAddForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
		Dim KeyCode As Integer = eventArgs.KeyCode
		Dim Shift As Integer = eventArgs.KeyData \ &H10000
		If eventArgs.Modifiers = System.Windows.Forms.Keys.Control And eventArgs.KeyCode = System.Windows.Forms.Keys.K Then
		ElseIf KeyCode = System.Windows.Forms.Keys.F1 Then 'Get help topic
			BTN_Help_Click(BTN_Help, New System.EventArgs())
			KeyCode = 0
		End If
	End Sub

	Private Sub DataAddForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		'Set up the combo boxes with the databases and show the existing database items.
		SetFonts(Me)
        AddOrRemoveControlBox(Me, False)

        Me.ForeColor = System.Drawing.SystemColors.WindowText

        'Set up the combo box for the databases

        LoadFlag = True  'Keeps from running updates when we change the combos

        LoadUserEngDBCombo(CMB_DataBase, 2, True)


        LoadFlag = False

        ' LoadFlag is already False, so a change of index fires SelectedIndexChanged and reloads
        ' the list. The explicit call below covers an index that was already 0 and raised no
        ' event. Index 0 requires the combo to hold at least one database.
        CMB_DataBase.SelectedIndex = 0

        'show the existing database items
        LoadExistingDatabaseItems()



        'Change the descriptive information

        ChangeDescriptiveText()

        ' The junction's own name is the default and is fully selected, so typing replaces it.
        TXT_Name.Text = JctObj(SelectedObjs.GetSelectedJct(1)).Name
        TXT_Name.SelectionStart = 0 'select the text
        TXT_Name.SelectionLength = TXT_Name.Text.Length

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub


    Private Sub LoadExistingDatabaseItems()
        If GlobalMod.EXE_Mode Then
            On Error Resume Next
        End If
        Dim TypeOfJct As Integer
        Dim CurrentDB As Integer  ' Index of the selected database
        ' Load the junction types from this database.
        ' Get the type of junction for reference.
        TypeOfJct = JctObj(SelectedObjs.GetSelectedJct(1)).JctType
        CurrentDB = CurrentDBIndex()

        CUSTOM.LoadDBJctsIntoList(LST_ExistingComponents, CurrentDB, TypeOfJct, True)


    End Sub

    Private Sub LST_ExistingComponents_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_ExistingComponents.SelectedIndexChanged
        ' Picking an existing entry overwrites whatever name was typed.
        TXT_Name.Text = LST_ExistingComponents.AFTListSelectedNameText()
    End Sub

End Class
