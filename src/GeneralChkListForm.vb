' A modal check-list dialog. The caller adds keyed items with AddItemToList, then calls
' FinializeLists, which fills the list box from FormChkListItems and FormChkListChecked while
' LoadFlag turns off selection handling. While the dialog is open, user toggles update
' FormChkListChecked, and the bulk-select buttons and display options rework the list and refresh
' the count label. OK, or the optional 30-second timer, rebuilds FormChkListChecked from the
' list's checked items and closes with DialogResult.OK. Cancel closes with DialogResult.Cancel.
Option Strict Off
Option Explicit On

Partial Friend Class GeneralChkListForm
    Inherits System.Windows.Forms.Form
	''*********************************************************
	'NOTE: THIS FORM IS UNLOADED WHEN USER MAKES SELECTION OR
	' CLICKS ON FORM, SO TO USE, ALL RELATED INFO MUST
	' BE EXTRACTED <<BEFORE>> THE USER CLICKS ON THE
	' FORM. IN OTHER WORDS, UNLOAD=WE'RE GONE!
	''*********************************************************
	
    Dim mvarShowHelp As Boolean = False
    ''' <summary>
    ''' ArrangeForm reads these flags. A button whose flag is False is hidden when the form loads,
    ''' even if the designer made it visible.
    ''' </summary>
    Dim mvarShowCancel As Boolean = True
    Dim mvarShowRemember As Boolean = True
    Dim mvarShowExplanationLabel As Boolean = True

    ''' <summary>
    ''' Maps each item key to its display text. Because the list is sorted by key, items appear in
    ''' ascending key order.
    ''' </summary>
    Friend FormChkListItems As SortedList(Of Integer, String)
    ''' <summary>
    ''' Holds the same keys as FormChkListItems, mapped to their checked state. AddItemToList fills
    ''' both lists together, and BTN_OK_Click replaces this one with a fresh list.
    ''' </summary>
    Friend FormChkListChecked As SortedList(Of Integer, Boolean)
	Friend HelpContextID As Integer
    ''' <summary>
    ''' True only inside FinializeLists, so that loading the list does not trigger the selection and
    ''' reload handlers.
    ''' </summary>
    Dim LoadFlag As Boolean

    Private Sub GeneralChkListForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim KeyCode As Integer = eventArgs.KeyCode
        Dim Shift As Integer = eventArgs.KeyData \ &H10000

        If eventArgs.Modifiers = Keys.Control And eventArgs.KeyCode = Keys.K Then
        ElseIf KeyCode = System.Windows.Forms.Keys.F1 Then

            ' F1 calls the help handler even when BTN_Help is hidden.
            Call BTN_Help_Click(BTN_Help, New System.EventArgs)
            Exit Sub

        End If
    End Sub

    Friend WriteOnly Property HelpID() As Integer
        Set(ByVal value As Integer)
            HelpContextID = value
        End Set
    End Property

    Friend WriteOnly Property ShowHelp() As Boolean
        Set(ByVal value As Boolean)
            mvarShowHelp = value
            BTN_Help.Visible = value
        End Set
    End Property

    Friend WriteOnly Property ShowCancel() As Boolean
        Set(ByVal value As Boolean)
            mvarShowCancel = value
            BTN_Cancel.Visible = value
        End Set
    End Property

    ''' <summary>
    ''' Setting this to True does not make a hidden header label visible again; the setter can only
    ''' hide it.
    ''' </summary>
    Friend Property ShowExplanationLabel() As Boolean
        Get
            ShowExplanationLabel = mvarShowExplanationLabel

        End Get
        Set(ByVal showlabel As Boolean)
            mvarShowExplanationLabel = showlabel
            If mvarShowExplanationLabel = False Then
                LBL_GeneralCheckListHeader.Visible = False
            End If
        End Set
    End Property

    'GROUP: RESPONDING TO USER EVENTS
    '************************************************************************
    'SUB:       ArrangeForm
    '
    'PURPOSE:   RETURN: NONE
    '           PARMS:  MakeFormOnTop
    '           CALLED WHEN USER CHOOSES TO DISPLAY THE FORM.
    '************************************************************************
    Friend Sub ArrangeForm(Optional ByRef MakeFormOnTop As Boolean = Nothing)


        Dim KeepTogether As Integer
        Dim TotalLeft As Integer
        Dim LeftSpacer As Integer
        Dim FormWidth As Integer
        Dim gap As Integer

        KeepTogether = LBL_GeneralCheckListHeader.Top + LBL_GeneralCheckListHeader.Height
        LeftSpacer = 3
        FormWidth = PNL_Buttons.Width
        gap = 8
        ' Buttons are laid out right to left from the panel's right edge, with 8 pixels between
        ' them. For example, with a 400-pixel panel and 75-pixel buttons, Help goes at 317, Cancel
        ' at 234 and OK at 151.
        TotalLeft = PNL_Buttons.Width
        If mvarShowHelp Then
            TotalLeft = TotalLeft - gap - BTN_Help.Width
            BTN_Help.Left = TotalLeft
        Else
            BTN_Help.Visible = False
        End If

        If mvarShowCancel Then
            TotalLeft = TotalLeft - gap - BTN_Cancel.Width
            BTN_Cancel.Left = TotalLeft
        Else
            BTN_Cancel.Visible = False
        End If
        ' OK is always positioned, and it ends up as the leftmost visible button.
        TotalLeft = TotalLeft - gap - BTN_OK.Width
        BTN_OK.Left = TotalLeft
    End Sub


    Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click

        ' Kill the timer
        TIM_Timer.Enabled = False
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub
	
	
    Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click

        ' Kill the timer
        TIM_Timer.Enabled = False
        ' Afterwards, focus returns to OK, but only if OK is both visible and enabled.
        Call Dialog.Get_Help(HelpContextID)
        With BTN_OK
            If .Visible And .Enabled Then
                .Focus()
            End If
        End With
    End Sub

    Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_OK.Click

        Dim ThisChkListKey As Integer
        Dim FormListChkListItm As AFTListItem

        ' The result is rebuilt from scratch. Every key first gets False, then each checked list
        ' item sets its key to True, so keys not shown in the list end as False.
        FormChkListChecked = New SortedList(Of Integer, Boolean)

        For Each ThisChkListKey In Me.FormChkListItems.Keys
            Me.FormChkListChecked.Add(ThisChkListKey, False)
        Next

        For Each FormListChkListItm In Me.LST_GenCheckList.CheckedItems
            ' The item's Value holds the integer key that LoadItemsIntoList passed to AFTListAdd.
            ThisChkListKey = FormListChkListItm.Value
            Me.FormChkListChecked.Item(ThisChkListKey) = True
        Next

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub CHK_RememberSelection_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)


        ' Kill the timer
        TIM_Timer.Enabled = False
    End Sub

    Private Sub GeneralCheckListForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Me.ArrangeForm()
        ' The layout uses the Show flags, so ShowHelp and ShowCancel must be set before the form
        ' is shown.
        SetFonts(Me)

    End Sub

	Friend Sub ShowFormCenterScreen()


		
		
	End Sub
	
	'GROUP: ROUTINE TO START AND STOP TIMER
	'************************************************************************
	'SUB:       SetTimer
	'
	'PURPOSE:   RETURN: NONE
	'    CALLED TO INITIALIZE TIMER AND TURN IT ON.
	'************************************************************************
	Friend Sub SetTimer()
		
		
		' 30000 milliseconds is 30 seconds. The timer only runs after SetTimer is called, and
		' Cancel and Help both stop it.
		TIM_Timer.Interval = 30000
		TIM_Timer.Enabled = True
		
	End Sub
	
	
	'GROUP: ROUTINE TO ACT ON EXPIRATION OF TIME
	'************************************************************************
	'SUB:       TIM_Timer_Tick
	'
	'PURPOSE:   RETURN: NONE
	'    CALLED WHEN THE TIME LIMIT FOR RESPONDING TO THE FORM
	'    EXPIRES.
	'************************************************************************
	
	Private Sub TIM_Timer_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TIM_Timer.Tick
		
        ' When the time runs out, the current checks are committed and the form closes with
        ' DialogResult.OK, just as if the user had clicked OK.
        Call BTN_OK_Click(BTN_OK, New System.EventArgs())
		
	End Sub
	
	

    ''' <summary>
    ''' Clicking the header label runs the button layout again.
    ''' </summary>
    Private Sub LBL_GeneralTextInput_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LBL_GeneralCheckListHeader.Click

        Me.ArrangeForm()

    End Sub

 
    Private Sub LST_GenCheckList_SelectedIndexChanged(sender As Object, e As EventArgs) Handles LST_GenCheckList.SelectedIndexChanged
        Dim ItemValue As Integer
        Dim ItemCheckedValue As Boolean

        ' Skipped while FinializeLists is loading the list.
        If Me.LoadFlag Then Exit Sub

        ' Reads the selected item's key and its checked state, and copies that state into
        ' FormChkListChecked so the map follows each toggle as it happens.
        ItemValue = Me.LST_GenCheckList.AFTListSelectedValue()
        ItemCheckedValue = Me.LST_GenCheckList.AFTListItemDataIsChecked(ItemValue)

        Me.FormChkListChecked.Item(ItemValue) = ItemCheckedValue

        Me.LBL_Count.Text() = BuildSelectedItemCountDescription(Me.LST_GenCheckList, Me.FormChkListItems.Count, "Selected:")
        

    End Sub


    Private Sub BTN_SelectPipes_All_Click(sender As Object, e As EventArgs) Handles BTN_Select_All.Click
        Dim I As Integer

        ' With Option Strict Off, -1 converts to True and 0 converts to False when passed to
        ' SetItemChecked. These bulk changes do not update FormChkListChecked; BTN_OK_Click
        ' rebuilds it from the checked items.
        Dim flg As Integer = -1


        With Me.LST_GenCheckList

            ' The list is hidden while every item is changed and shown again afterwards, and the
            ' selection is cleared.
            .Visible = False


            For I = 0 To .AFTList.Count - 1

                .SetItemChecked(I, flg)

            Next

            .SelectedIndex = -1
            .Visible = True


        End With


        Me.LBL_Count.Text() = BuildSelectedItemCountDescription(Me.LST_GenCheckList, Me.FormChkListItems.Count, "Selected:")
        


    End Sub

    Private Sub BTN_Select_None_Click(sender As Object, e As EventArgs) Handles BTN_Select_None.Click
        Dim I As Integer

        Dim flg As Integer = 0


        With Me.LST_GenCheckList

            .Visible = False


            For I = 0 To .AFTList.Count - 1

                .SetItemChecked(I, flg)

            Next

            .SelectedIndex = -1
            .Visible = True


        End With


        Me.LBL_Count.Text() = BuildSelectedItemCountDescription(Me.LST_GenCheckList, Me.FormChkListItems.Count, "Selected:")
        

    End Sub

    Private Sub BTN_Select_Invert_Click(sender As Object, e As EventArgs) Handles BTN_Select_Invert.Click
        Dim I As Integer

        Dim flg As Integer = -1

        With Me.LST_GenCheckList

            .Visible = False


            For I = 0 To .AFTList.Count - 1

                ' GetItemChecked returns a Boolean, which becomes -1 or 0 before the Xor. Checked
                ' gives -1 Xor -1 = 0, which is False; unchecked gives 0 Xor -1 = -1, which is
                ' True. Each item is therefore flipped.
                .SetItemChecked(I, (.GetItemChecked(I) Xor flg))

            Next


            .SelectedIndex = -1
            .Visible = True
        End With

        Me.LBL_Count.Text() = BuildSelectedItemCountDescription(Me.LST_GenCheckList, Me.FormChkListItems.Count, "Selected:")
        

    End Sub

    Private Sub OPT_Display_All_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_Display_All.CheckedChanged


        ' CheckedChanged fires on both radio buttons when the choice changes. Returning from the
        ' one being unchecked makes the work run only once.
        If Not CType(sender, RadioButton).Checked Then
            Exit Sub
        End If

        ' Errors are ignored only when EXE_Mode is set; otherwise they are raised. This handler
        ' and the other display handler both pick their action from OPT_Display_Selected, so they
        ' do the same thing.
        If GlobalMod.EXE_Mode Then On Error Resume Next

        If Me.OPT_Display_Selected.Checked Then
            RemoveListBoxUnselectedItems(Me.LST_GenCheckList)
        Else
            LoadAllItemIntoListAndSelect()
        End If

        Me.LST_GenCheckList.SelectedIndex = -1
        Me.LBL_Count.Text() = BuildSelectedItemCountDescription(Me.LST_GenCheckList, Me.FormChkListItems.Count, "Selected:")


    End Sub

    Private Sub OPT_Display_Selected_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_Display_Selected.CheckedChanged

        If Not CType(sender, RadioButton).Checked Then
            Exit Sub
        End If

        If GlobalMod.EXE_Mode Then On Error Resume Next

        If Me.OPT_Display_Selected.Checked Then
            RemoveListBoxUnselectedItems(Me.LST_GenCheckList)
        Else
            LoadAllItemIntoListAndSelect()
        End If

        Me.LST_GenCheckList.SelectedIndex = -1
        Me.LBL_Count.Text() = BuildSelectedItemCountDescription(Me.LST_GenCheckList, Me.FormChkListItems.Count, "Selected:")

    End Sub

    Private Sub LoadAllItemIntoListAndSelect()
        Dim FormListChkListItm As List(Of AFTListItem)
        Dim OldItemcount As Integer

        If EXE_Mode Then On Error Resume Next

        If Me.LoadFlag Then Exit Sub

        OldItemcount = Me.LST_GenCheckList.AFTList.Count


        ' The checked items are saved first because LoadItemsIntoList rebuilds the list. The saved
        ' checks are then applied again afterwards.
        FormListChkListItm = SaveCheckedItemsInList(Me.LST_GenCheckList)

        'First clear list and load in all items
        Me.LoadItemsIntoList(Me.LST_GenCheckList)

        'Reselect items, which clears all other selected ones
        SelectItemsInListfromListOfAFTITems(Me.LST_GenCheckList, FormListChkListItm)

        Me.LST_GenCheckList.SelectedIndex = -1
        Me.LBL_Count.Text() = BuildSelectedItemCountDescription(Me.LST_GenCheckList, Me.FormChkListItems.Count, "Selected:")
    End Sub
    ''' <summary>
    ''' Adds every FormChkListItems entry in key order between BindStart and BindEnd, then checks
    ''' each key whose value in FormChkListChecked is True. Both lists must already exist, so
    ''' AddItemToList must have been called at least once.
    ''' </summary>
    Friend Sub LoadItemsIntoList(ByRef LocalList As AFTCheckedListBox)
        Dim cnt As Integer
        Dim ItemKey As Integer

        LocalList.BindStart()

        For cnt = 0 To Me.FormChkListItems.Count - 1
            ' Values(cnt) and Keys(cnt) come from the same sorted list, so each text is paired
            ' with its own key.
            LocalList.AFTListAdd(Me.FormChkListItems.Values(cnt), Me.FormChkListItems.Keys(cnt))
        Next cnt
        LocalList.BindEnd()

        For cnt = 0 To Me.FormChkListChecked.Count - 1
            If Me.FormChkListChecked.Values(cnt) Then
                ItemKey = Me.FormChkListChecked.Keys(cnt)
                LocalList.AFTListSetCheckedItem(ItemKey)
            End If
        Next cnt

        Me.LBL_Count.Text() = BuildSelectedItemCountDescription(Me.LST_GenCheckList, Me.FormChkListItems.Count, "Selected:")


    End Sub

    ''' <summary>
    ''' Creates both lists the first time it is called. A duplicate NewKey makes SortedList.Add
    ''' throw ArgumentException.
    ''' </summary>
    Friend Sub AddItemToList(ByVal NewKey As Integer, ByVal NewTextValue As String, ByVal NewItemChecked As Boolean)


        If Me.FormChkListItems Is Nothing Then
            Me.FormChkListItems = New SortedList(Of Integer, String)
        End If

        Me.FormChkListItems.Add(NewKey, NewTextValue)

        If Me.FormChkListChecked Is Nothing Then
            Me.FormChkListChecked = New SortedList(Of Integer, Boolean)
        End If

        ' Adding to both lists keeps their key sets the same, which LoadItemsIntoList and
        ' BTN_OK_Click depend on.
        Me.FormChkListChecked.Add(NewKey, NewItemChecked)

    End Sub

    ''' <summary>
    ''' Call this once, after all AddItemToList calls and before the form is shown.
    ''' </summary>
    Friend Sub FinializeLists()

        Me.LoadFlag = True

        Me.LoadItemsIntoList(Me.LST_GenCheckList)

        Me.LoadFlag = False
    End Sub
End Class
