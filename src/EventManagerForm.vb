' Runs a dialog for editing simple events and multi-condition events, which combine simple events
' under an operator, on working copies of the global event lists. Load copies the global lists
' into the two local collections and hands those same collection objects to the tree control, so
' edits made through the list, the editor panel and the tree all land in one place. OK copies the
' local collections back over the globals; Cancel just closes, so the globals keep their earlier
' contents. Simple events use keys "S" plus a three-digit number and multi-condition events "M"
' plus three digits, and list items carry that number without its letter.
Imports DevExpress.XtraTreeList.Nodes

Partial Friend Class EventManagerForm

    ''' <summary>
    ''' Key ("S###") of the simple event shown in the editor panel, or "" when none is selected;
    ''' ReloadSimpleEventListBox never sets it, so callers must set it themselves.
    ''' </summary>
    Private CurrentSimpleEventIndex As String = ""
    Private CurrentMultiConditionEventIndex As String = ""

    ''' <summary>
    ''' Working copies filled in Load; the tree control holds references to these same objects, so
    ''' changes made by either side are visible to the other.
    ''' </summary>
    Private TransientEventSimpleListLocal As New TransientEventSimpleCollection
    Private TransientEventMultiConditionListLocal As New TransientEventMultiConditionCollection

    ''' <summary>
    ''' True when an event of the member list (EventList, keyed by ToUpperAFT of the name) or a
    ''' multi-condition event, the selected one included, which the member list leaves out, has the
    ''' trimmed name.
    ''' </summary>
    Private Function EventNameExists(ByVal Name As String) As Boolean
        ' Comparison is by ToUpperAFT of the trimmed name, so names differing only in letter case
        ' or surrounding spaces count as equal.
        Dim Key As String = ToUpperAFT(Name.Trim)
        If EventMultiCondition_UCTree.EventList.ContainsKey(Key) Then Return True
        For Each Evt As TransientEventMultiCondition In TransientEventMultiConditionListLocal.Values
            If ToUpperAFT(Evt.Name) = Key Then Return True
        Next
        Return False
    End Function

    Friend Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        SetFonts(Me)
        ' Add any initialization after the InitializeComponent() call.
    End Sub

#Region " Events "

    Private mLoading As Boolean = False
    ''' <summary>
    ''' Setting it also switches the wait cursor on or off; while it is True,
    ''' LST_SimpleEvents_SelectedIndexChanged exits at once, so selection changes made while the
    ''' list is being rebuilt do not reload the editor.
    ''' </summary>
    Private Property Loading As Boolean
        Get
            Return mLoading
        End Get
        Set(ByVal value As Boolean)
            mLoading = value
            If mLoading Then
                Cursor.Current = Cursors.WaitCursor
            Else
                Cursor.Current = Cursors.Default
            End If
        End Set
    End Property

    Private Sub BTN_Cancel_Click(sender As Object, e As EventArgs) Handles BTN_Cancel.Click
        ' Nothing is copied back, so every edit made in this dialog lives only in the local
        ' collections and is dropped.
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub BTN_OK_Click(sender As Object, e As EventArgs) Handles BTN_OK.Click
        ' Local collections overwrite the global ones before the dialog reports OK.
        Call CopyMultiConditionEvents(TransientEventMultiConditionListLocal, TransientEventMultiConditionList)
        Call CopySimpleEvents(TransientEventSimpleListLocal, TransientEventSimpleList)
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub BTN_AddSimpleEvent_Click(sender As Object, e As EventArgs) Handles BTN_AddSimpleEvent.Click
        ' AddSimpleEvent gives the new event a key one above the last key and reloads the list
        ' with it selected while Loading is set.
        Call AddSimpleEvent()
        ' Selecting the last item assumes the new event, with the highest key, is listed last.
        LST_SimpleEvents.SelectedIndex = LST_SimpleEvents.Items.Count - 1
        ' The reload may already have selected this item, in which case the index does not change
        ' and SelectedIndexChanged may not fire; the direct call makes sure
        ' CurrentSimpleEventIndex and the editor follow the new event.
        Call LST_SimpleEvents_SelectedIndexChanged(Nothing, Nothing)

        'Do Need to do this because a child was create to be displayed
        EventMultiCondition_UCTree.CheckIcons(EventMultiCondition_UCTree.tvw_Events.FocusedNode)

    End Sub

    Private Sub BTN_DupeSimpleEvent_Click(sender As Object, e As EventArgs) Handles BTN_DupeSimpleEvent.Click
        ' Needs a selected event: CurrentSimpleEventIndex must be a key of the local list, since
        ' the indexer is used to fetch the event to copy.
        Call AddSimpleEvent(TransientEventSimpleListLocal(CurrentSimpleEventIndex))
        LST_SimpleEvents.SelectedIndex = LST_SimpleEvents.Items.Count - 1
        Call LST_SimpleEvents_SelectedIndexChanged(Nothing, Nothing)

        'Do Need to do this because a child was create to be displayed
        EventMultiCondition_UCTree.CheckIcons(EventMultiCondition_UCTree.tvw_Events.FocusedNode)

    End Sub
    ''' <summary>
    ''' Adds a multi-condition event under the next free "M###" key, to both the local collection
    ''' and the tree. With no CopyEvent the new event starts with the AND operator; with CopyEvent
    ''' it takes that event's operator and sub-event list, not its name or key.
    ''' </summary>
    Public Sub AddMultiConditionEvent(EventName As String, Optional CopyEvent As TransientEventMultiCondition = Nothing)
        Dim TransientEvent As TransientEventMultiCondition
        Dim EventIndex As String

        EventIndex = GetNextMultiConditionEventIndex()

        If CopyEvent Is Nothing Then
            TransientEvent = New TransientEventMultiCondition(EventIndex, TransientEventOperatorEnum.opAND)
        Else
            TransientEvent = New TransientEventMultiCondition(EventIndex, CopyEvent.Oper, CopyEvent.Events)
        End If

        TransientEvent.Name = EventName
        TransientEventMultiConditionListLocal.Add(EventIndex, TransientEvent)
        Dim parentnode As TreeListNode = EventMultiCondition_UCTree.AddMultiConditionEvent(TransientEvent)

        ' Each sub-event key gets a child node; an empty key is shown as "X000", the same marker
        ' DeleteSimpleEvent writes into slots whose simple event was removed.
        For Each s As String In TransientEvent.Events
            EventMultiCondition_UCTree.AddSimpleEvent(parentnode, If(s = "", "X000", s))
        Next

    End Sub

    Private Sub BTN_DeleteSimpleEvent_Click(sender As Object, e As EventArgs) Handles BTN_DeleteSimpleEvent.Click

        ' Returns when nothing is selected, which would leave CurrentSimpleEventIndex without a
        ' matching list item.
        If LST_SimpleEvents.SelectedIndex < 0 Then Exit Sub
        ' Order matters: the event is removed and its references replaced first, then a
        ' neighbouring key is chosen from what remains, then the list and tree are rebuilt from
        ' the changed collections.
        Call DeleteSimpleEvent(CurrentSimpleEventIndex)
        CurrentSimpleEventIndex = FindIndexToSelectAfterDeletion(TransientEventSimpleListLocal, CurrentSimpleEventIndex)
        Call ReloadSimpleEventListBox(CurrentSimpleEventIndex)
        ' The tree is rebuilt because DeleteSimpleEvent may have changed sub-event keys inside
        ' multi-condition events to "X000".
        EventMultiCondition_UCTree.ReloadMultiConditionEvents(0)
        ' When the last event was deleted, CurrentSimpleEventIndex is "" and the reload has
        ' already hidden the editor, so the Substring call is skipped.
        If LST_SimpleEvents.Items.Count > 0 Then
            LST_SimpleEvents.AFTListSetSelectedItem(CInt(CurrentSimpleEventIndex.Substring(1)), True)
            ' The reload has already loaded the editor for the neighbour; since
            ' CurrentSimpleEventIndex already matches the selected value, this call returns at its
            ' equality check.
            Call LST_SimpleEvents_SelectedIndexChanged(Nothing, Nothing)
        End If
        EventMultiCondition_UCTree.CheckIcons(EventMultiCondition_UCTree.tvw_Events.FocusedNode)

    End Sub

    Private Sub BTN_UpdateSimpleEvent_Click(sender As Object, e As EventArgs) Handles BTN_UpdateSimpleEvent.Click
        Call UpdateSimpleEvent()
    End Sub

    Private Sub BTN_UpdateMultiConditionEvent_Click(sender As Object, e As EventArgs)

    End Sub

    Public Sub UpdateSimpleEvent()

        ' Controls(1) is the Event_UC that LoadSelectedSimpleEvent placed in the frame.
        Dim EventControls As Event_UC = CType(FRM_SelectedSimpleEvent.Controls(1), Event_UC)

        ' Nothing is saved and the list is left alone when the editor's validation against the
        ' local collection fails.
        If EventControls.ValidateMe(TransientEventSimpleListLocal) = True Then

            LST_SimpleEvents.SuspendLayout()

            If CurrentSimpleEventIndex > "" Then
                If TransientEventSimpleListLocal.ContainsKey(CurrentSimpleEventIndex) = True Then
                    ' The stored event is replaced by a new object built from the editor's current
                    ' field values, keeping the same key.
                    TransientEventSimpleListLocal(CurrentSimpleEventIndex) = New TransientEventSimple(CurrentSimpleEventIndex, New TransientEventData(EventControls), EventControls.TXT_EventName.Text)
                    ' The list item is found by the number after the letter, e.g. "S012" gives 12,
                    ' and its text is set to the saved name.
                    LST_SimpleEvents.AFTListChangeNameText(LST_SimpleEvents.AFTListGetIndex(CInt(CurrentSimpleEventIndex.Substring(1))), TransientEventSimpleListLocal(CurrentSimpleEventIndex).Name)
                End If
            End If

            LST_SimpleEvents.ResumeLayout()
            ' Forces a redraw so the flag icon in DrawItem reflects the updated IsValid state.
            LST_SimpleEvents.Invalidate()

        End If

    End Sub

    Private Sub LST_SimpleEvents_DrawItem(sender As Object, e As DrawItemEventArgs) Handles LST_SimpleEvents.DrawItem
        If e.Index <= -1 Then Exit Sub 'This has to come first or else the Change Events goes crazy

        Dim ListItem As AFTListItem = CType(LST_SimpleEvents.Items(e.Index), AFTListItem)
        ' Text starts 18 pixels in, leaving room for the 16-pixel flag icon drawn at the item's
        ' left edge.
        Dim stringrect As New System.Drawing.RectangleF(e.Bounds.X + 18, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height)

        e.DrawBackground()

        ' The key is rebuilt from the item's value, e.g. value 7 gives "S007"; a complete event
        ' gets the plain blue flag, an incomplete one the incomplete flag.
        If TransientEventSimpleListLocal("S" + Format(ListItem.Value, "000")).IsValid = True Then
            e.Graphics.DrawImage(My.Resources.aft16_Flag_Blue, e.Bounds.Location.X, e.Bounds.Location.Y, 16, 16)
        Else
            e.Graphics.DrawImage(My.Resources.aft16_Flag_BlueIncomplete, e.Bounds.Location.X, e.Bounds.Location.Y, 16, 16)
        End If

        ' White text is used on the selected item's highlighted background, black otherwise.
        If e.State.HasFlag(DrawItemState.Selected) = True Then
            e.Graphics.DrawString(ListItem.Name, LST_SimpleEvents.Font, Brushes.White, stringrect)
        Else
            e.Graphics.DrawString(ListItem.Name, LST_SimpleEvents.Font, Brushes.Black, stringrect)
        End If

    End Sub

    Private Sub LST_SimpleEvents_SelectedIndexChanged(sender As Object, e As EventArgs) Handles LST_SimpleEvents.SelectedIndexChanged
        If Loading = True Then Exit Sub

        If LST_SimpleEvents.Items.Count <= 0 Then Exit Sub

        ' Reselecting the event already in the editor returns without rebuilding the editor, so
        ' its unsaved field values stay in place.
        If CurrentSimpleEventIndex <> "" AndAlso LST_SimpleEvents.AFTListSelectedValue() = CInt(CurrentSimpleEventIndex.Substring(1)) Then Exit Sub

        If LST_SimpleEvents.SelectedIndex >= 0 Then
            ' The key is built from the item value in the same three-digit form, e.g. 3 gives
            ' "S003".
            CurrentSimpleEventIndex = "S" & Format(LST_SimpleEvents.AFTListSelectedValue(), "000")
            Call LoadSelectedSimpleEvent(TransientEventSimpleListLocal(CurrentSimpleEventIndex))
            BTN_DeleteSimpleEvent.Enabled = True
        Else
            CurrentSimpleEventIndex = ""
            HideSelectedSimpleEventFrame()
            BTN_DeleteSimpleEvent.Enabled = False
        End If
    End Sub

    Private Sub LST_MultiConditionEvents_SelectedIndexChanged(sender As Object, e As EventArgs)

        If Loading = True Then Exit Sub


    End Sub

#End Region

#Region " Functions/Routines "

    Private Function GetEventFromMultiConditionEventCombo(ByVal Combo As AFTComboBox) As ITransientEvent
        Dim retval As ITransientEvent
        Dim EventLetter As String
        Dim EventIndex As Integer

        ' The first character of the selected item's text chooses the collection: "S" for simple,
        ' "M" for multi-condition, and anything else gives Nothing.
        EventLetter = CStr(Combo.AFTListSelectedNameText()(0))
        EventIndex = Combo.AFTListSelectedValue()

        Select Case EventLetter
            Case "S"
                If EXE_Mode = False Then
                End If
                retval = TransientEventSimpleListLocal(CStr(EventIndex))
            Case "M"
                If EXE_Mode = False Then
                End If
                retval = TransientEventMultiConditionListLocal(CStr(EventIndex))
            Case Else
                retval = Nothing
        End Select
        Return retval
    End Function

    Private Sub ReloadSimpleEventListBox(ByVal EventToSelect As String)
        Dim Index As String

        ' Loading stays True for the whole rebuild so list changes made here do not trigger the
        ' selection handler.
        Loading = True

        LST_SimpleEvents.SuspendLayout()
        LST_SimpleEvents.BindStart()

        For Each Index In TransientEventSimpleListLocal.Keys
            ' Items are added in the collection's key order, each carrying its key's number as the
            ' value.
            LST_SimpleEvents.AFTListAdd(TransientEventSimpleListLocal(Index).Name, CInt(Index.Substring(1)))
        Next

        LST_SimpleEvents.BindEnd()
        ' The named event is selected and loaded into the editor directly, because the selection
        ' handler is suppressed while Loading is True.
        If EventToSelect <> "" Then
            LST_SimpleEvents.AFTListSetSelectedItem(CInt(EventToSelect.Substring(1)), True)
            LoadSelectedSimpleEvent(TransientEventSimpleListLocal(EventToSelect))
        Else
            ' With no event to select, the selection is cleared and the editor panel is removed
            ' and disabled.
            LST_SimpleEvents.SelectedIndex = -1
            Call HideSelectedSimpleEventFrame()
        End If
        LST_SimpleEvents.ResumeLayout()
        ' Delete is only available while an item is selected.
        BTN_DeleteSimpleEvent.Enabled = (LST_SimpleEvents.SelectedIndex >= 0)
        Loading = False
    End Sub

    ''' <summary>
    ''' Picks the key to select after CurrentIndex has been removed: the first key after it, or
    ''' failing that the last key before it, or "" when none remain. Keys are compared as strings,
    ''' which matches numeric order while all numbers keep three digits. Example: with keys S001,
    ''' S003, S004 left after deleting S002, S001 is noted as the last before and S003 is returned
    ''' as the next; after deleting S004 from S001, S003 it returns S003.
    ''' </summary>
    Private Function FindIndexToSelectAfterDeletion(EventDict As Object, ByVal CurrentIndex As String) As String
        Dim IndexLast As String = ""
        Dim IndexNext As String = ""
        ' EventDict is typed Object, so Keys is resolved at run time.
        For Each index As String In EventDict.Keys
            If index > CurrentIndex Then
                IndexNext = index
                Exit For
            ElseIf index < CurrentIndex Then
                IndexLast = index
            End If
        Next
        If IndexNext > "" Then
            Return IndexNext
        Else
            Return IndexLast
        End If
    End Function

    ''' <summary>
    ''' Returns one above the last key's number, e.g. a last key of S007 gives S008, or S001 for an
    ''' empty list; numbers freed by deleting earlier events are not reused.
    ''' </summary>
    Private Function GetNextSimpleEventIndex() As String
        If TransientEventSimpleListLocal.Count = 0 Then
            Return "S001"
        Else
            Return "S" & Format(CInt(TransientEventSimpleListLocal.Keys.Last.Substring(1)) + 1, "000")
        End If
    End Function
    ''' <summary>
    ''' Same scheme as GetNextSimpleEventIndex with the "M" prefix.
    ''' </summary>
    Private Function GetNextMultiConditionEventIndex() As String
        If TransientEventMultiConditionListLocal.Count = 0 Then
            Return "M001"
        Else
            Return "M" & Format(CInt(TransientEventMultiConditionListLocal.Keys.Last.Substring(1)) + 1, "000")
        End If
    End Function

    Private Sub AddSimpleEvent(Optional CopyEvent As TransientEventSimple = Nothing)
        Dim TransientEvent As TransientEventSimple
        Dim EventIndex As String
        Dim NewEventData As TransientEventData
        Dim EventName As String
        Dim EventMatch As String
        Dim Count As Integer
        Dim CurrentNames As List(Of String)
        Dim Repeat As Boolean
        'Either copies an event or its not
        EventIndex = GetNextSimpleEventIndex()

        If CopyEvent Is Nothing Then
            ' A new event starts with fixed default data and an empty name.
            NewEventData = New TransientEventData(eventEnum.eventStaticPressure, operatorEnum.operatorEqualTo, 0, "", -1, -1, -1, -1)
            TransientEvent = New TransientEventSimple(EventIndex, NewEventData, "")

        Else

            ' A copy is built from the source's BuildData, then given a new name and key below.
            TransientEvent = New TransientEventSimple(CopyEvent.BuildData)

            EventName = TransientEvent.Name & " Duplicate"
            EventMatch = TransientEvent.Name & " Duplicate"
            Count = 0
            Repeat = False

            CurrentNames = New List(Of String)
            For Each i As TransientEventSimple In TransientEventSimpleListLocal.Values
                CurrentNames.Add(i.Name)
            Next i
            ' Tries "<name> Duplicate", then "<name> Duplicate 1", "<name> Duplicate 2" and so on
            ' until no simple event has that exact name; e.g. with "Pump" and "Pump Duplicate"
            ' present, a copy of "Pump" becomes "Pump Duplicate 1". The match is case-sensitive.
            Do While CurrentNames.Contains(EventMatch) = True
                Count += 1
                EventMatch = EventName & " " & Count
            Loop
            TransientEvent.Name = EventMatch
            ' The copy gets the new key as its ID so it does not share the source's.
            TransientEvent.EventID = EventIndex
        End If
        TransientEventSimpleListLocal.Add(EventIndex, TransientEvent)
        ' The list is rebuilt with the new event selected and loaded into the editor.
        Call ReloadSimpleEventListBox(EventIndex)

    End Sub

    Private Sub DeleteSimpleEvent(ByVal Index As String)


        Dim TransientMCEvent As TransientEventMultiCondition
        Dim j As Integer

        ' Besides removing the event, every multi-condition event that references its key has that
        ' slot set to "X000", so the slot count stays the same; e.g. Events {"S002","S005"} with
        ' S002 deleted becomes {"X000","S005"}.
        TransientEventSimpleListLocal.Remove(Index)
        For Each TransientMCEvent In TransientEventMultiConditionListLocal.Values
            For j = 0 To TransientMCEvent.Events.Count - 1
                If TransientMCEvent.Events(j) = Index Then TransientMCEvent.Events(j) = "X000"
            Next
        Next

    End Sub

    Private Sub HideSelectedSimpleEventFrame()

        ' Only the control at index 1, the editor added by LoadSelectedSimpleEvent, is removed;
        ' the frame's first control stays.
        If FRM_SelectedSimpleEvent.Controls.Count > 1 Then
            FRM_SelectedSimpleEvent.Controls.RemoveAt(1)
        End If

        FRM_SelectedSimpleEvent.Enabled = False
    End Sub

    Private Sub HideSelectedMultiConditionEventFrame()

    End Sub

    Private Sub LoadSelectedSimpleEvent(ByVal SelectedEvent As TransientEventSimple)

        FRM_SelectedSimpleEvent.Enabled = True

        ' Any previous editor is removed first so the frame holds at most one Event_UC, which
        ' UpdateSimpleEvent expects at Controls(1).
        If FRM_SelectedSimpleEvent.Controls.Count > 1 Then
            FRM_SelectedSimpleEvent.Controls.RemoveAt(1)
        End If

        Dim SelectedSimpleEvent_UC As Event_UC

        ' A fresh editor is built from the stored event each time, so unsaved edits in the
        ' previous editor are discarded.
        SelectedSimpleEvent_UC = New Event_UC(SelectedEvent)
        AddHandler SelectedSimpleEvent_UC.Changed, AddressOf SimpleEventChanged
        SelectedSimpleEvent_UC.Dock = DockStyle.Top

        FRM_SelectedSimpleEvent.Controls.Add(SelectedSimpleEvent_UC)

    End Sub

    Sub SimpleEventChanged(Sender As Event_UC)

    End Sub

    Private Sub LoadSelectedMultiConditionEvent(ByVal SelectedEvent As TransientEventMultiCondition)


    End Sub

    Private Sub EventMultiCondition_UC21_SelectedNodeChanged(ByVal node As TreeListNode) Handles EventMultiCondition_UCTree.SelectedNodeChanged

        ' Menu items are reset on every selection change and then enabled to suit the focused
        ' node's level.
        mDelete.Enabled = False
        mAddMulti.Enabled = True
        mAddSub.Enabled = False
        mRename.Enabled = False

        ' With no focused node only adding a new multi-condition event is offered.
        If node Is Nothing Then
            BTN_AddMultiConditionEvent.Enabled = True
            BTN_DeleteMultiConditionEvent.Enabled = False
            BTN_LinkSimpleEvent.Enabled = False
            BTN_DeleteMultiConditionEvent.Text = "Delete Multi-Condition Event"
            BTN_RenameMultiConditionEvent.Enabled = False
        Else

            ' Level 0 is a multi-condition event; levels 1 and 2 are nodes below it. Rename is
            ' only offered at level 0, and the delete text names what will be removed at each
            ' level.
            Select Case node.Level
                Case 0
                    mDelete.Enabled = True
                    mDelete.Text = "Delete Multi-Condition Event"
                    mRename.Enabled = True
                    mAddSub.Enabled = True
                    BTN_AddMultiConditionEvent.Enabled = True
                    BTN_DeleteMultiConditionEvent.Enabled = True
                    BTN_LinkSimpleEvent.Enabled = True
                    BTN_DeleteMultiConditionEvent.Text = "Delete Multi-Condition Event"
                    BTN_RenameMultiConditionEvent.Enabled = True


                Case 1
                    mDelete.Enabled = True
                    mDelete.Text = "Remove All Sub-Events"
                    mAddSub.Enabled = True
                    BTN_AddMultiConditionEvent.Enabled = True
                    BTN_DeleteMultiConditionEvent.Enabled = True
                    BTN_LinkSimpleEvent.Enabled = True
                    BTN_DeleteMultiConditionEvent.Text = "Remove All Sub-Events"
                    BTN_RenameMultiConditionEvent.Enabled = False

                Case 2
                    mDelete.Enabled = True
                    mDelete.Text = "Remove Sub-Event"
                    mAddSub.Enabled = True
                    BTN_AddMultiConditionEvent.Enabled = True
                    BTN_DeleteMultiConditionEvent.Enabled = True
                    BTN_LinkSimpleEvent.Enabled = True
                    BTN_DeleteMultiConditionEvent.Text = "Remove Sub-Event"
                    BTN_RenameMultiConditionEvent.Enabled = False

            End Select
        End If

    End Sub

#End Region

    Private Sub BTN_AddMultiConditionEvent_Click(sender As Object, e As EventArgs) Handles BTN_AddMultiConditionEvent.Click

        Dim Complete As Boolean          'Form is Complete
        Dim FormValues As NameForm       'Form to display with name

        FormValues = New NameForm

        FormValues.TXT_Name.Text = "Multi-Condition Event"
        FormValues.Text = "Multi-Condition Event"
        FormValues.LBL_Header.Text = "Multi-Condition Event:"
        ' The same dialog is shown again, keeping the text just entered, until a unique name is
        ' given or the user cancels.
        Do Until Complete
            '  Display Form
            If FormValues.ShowDialog() = Windows.Forms.DialogResult.OK Then

                ' The check and the stored name both use the trimmed text.
                If EventNameExists(FormValues.TXT_Name.Text) Then

                    ShowMessage("Choose a unique Multi-Condition Event name.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                    Complete = False

                Else
                    ' The new event gets the default AND operator and no copied sub-events.
                    AddMultiConditionEvent(FormValues.TXT_Name.Text.Trim)


                    'Do Need to do this because a child was create to be displayed
                    EventMultiCondition_UCTree.CheckIcons(EventMultiCondition_UCTree.tvw_Events.FocusedNode)

                    Complete = True
                End If
            Else
                Complete = True 'They cancelled form
            End If
        Loop

    End Sub

    Private Sub BTN_DeleteMultiConditionEvent_Click(sender As Object, e As EventArgs) Handles BTN_DeleteMultiConditionEvent.Click
        Dim tln As TreeListNode
        Dim msg As String

        tln = EventMultiCondition_UCTree.tvw_Events.FocusedNode

        If tln Is Nothing Then Exit Sub
        Select Case tln.Level
            Case 0
                msg = "Are you sure you want to delete this Multi-Condition event and all the Sub-Events?"
                ' Button2 makes "No" the default answer; the deletion itself is done by the tree
                ' control for the focused node's level.
                If ShowMessage(msg, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button2, Nothing) = Windows.Forms.DialogResult.Yes Then
                    EventMultiCondition_UCTree.DeleteMultiConditionEvent()
                End If
            Case 1
                'All Sub-Events
                msg = "Are you sure you want to remove all the Sub-Events?"
                If ShowMessage(msg, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button2, Nothing) = Windows.Forms.DialogResult.Yes Then
                    EventMultiCondition_UCTree.DeleteSimpleEventsAll()
                End If
            Case 2
                'Single Sub-Event
                msg = "Are you sure you want to remove this Sub-Event?"
                If ShowMessage(msg, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button2, Nothing) = Windows.Forms.DialogResult.Yes Then
                    EventMultiCondition_UCTree.DeleteSimpleEvent()
                End If
        End Select

    End Sub

    Private Sub BTN_LinkSimpleEvent_Click(sender As Object, e As EventArgs) Handles BTN_LinkSimpleEvent.Click


        Dim sevent As TreeListNode

        sevent = EventMultiCondition_UCTree.SelectedMultiConditionEventNode()

        ' Adds a sub-event with an empty key under the selected multi-condition event node.
        EventMultiCondition_UCTree.AddSimpleEvent(sevent, "")

    End Sub

    Private Sub EventManagerForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        CommonControls.SetFonts(Me)

        ' The global lists are copied into the local ones before anything is displayed, and the
        ' same local objects are then shared with the tree control.
        Call CopyMultiConditionEvents(TransientEventMultiConditionList, TransientEventMultiConditionListLocal)
        Call CopySimpleEvents(TransientEventSimpleList, TransientEventSimpleListLocal)

        EventMultiCondition_UCTree.TransientEventMultiConditionListLocal = TransientEventMultiConditionListLocal
        EventMultiCondition_UCTree.TransientEventSimpleListLocal = TransientEventSimpleListLocal
        EventMultiCondition_UCTree.ReloadMultiConditionEvents(0)
        Call ReloadSimpleEventListBox("")
        ' Selecting the first item fires the selection handler, since Loading is False by now,
        ' which sets CurrentSimpleEventIndex and loads the editor.
        If LST_SimpleEvents.Items.Count > 0 Then
            LST_SimpleEvents.SelectedIndex = 0
        End If

        EventMultiCondition_UCTree.tvw_Events.ContextMenuStrip = menuPopup

    End Sub

    Private Sub BTN_ExpandTree_Click(sender As Object, e As EventArgs) Handles BTN_ExpandTree.Click
        EventMultiCondition_UCTree.tvw_Events.ExpandAll()
    End Sub

    Private Sub BTN_ExpandNode_Click(sender As Object, e As EventArgs) Handles BTN_ExpandNode.Click

        If EventMultiCondition_UCTree.tvw_Events.FocusedNode Is Nothing Then Exit Sub
        EventMultiCondition_UCTree.tvw_Events.FocusedNode.ExpandAll()
    End Sub

    Private Sub BTN_CollapseTree_Click(sender As Object, e As EventArgs) Handles BTN_CollapseTree.Click
        EventMultiCondition_UCTree.tvw_Events.CollapseAll()
    End Sub

    Private Sub mDelete_Click(sender As Object, e As EventArgs) Handles mDelete.Click
        ' The context menu items call the matching button handlers, so both paths behave the same.
        Call BTN_DeleteMultiConditionEvent_Click(Nothing, Nothing)

    End Sub

    Private Sub mAddSub_Click(sender As Object, e As EventArgs) Handles mAddSub.Click

        Call BTN_LinkSimpleEvent_Click(Nothing, Nothing)

    End Sub

    Private Sub mAddMulti_Click(sender As Object, e As EventArgs) Handles mAddMulti.Click

        Call BTN_AddMultiConditionEvent_Click(Nothing, Nothing)

    End Sub

    Private Sub mRename_Click(sender As Object, e As EventArgs) Handles mRename.Click

        Call BTN_RenameMultiConditionEvent_Click(Nothing, Nothing)
    End Sub

    Private Sub BTN_RenameMultiConditionEvent_Click(sender As Object, e As EventArgs) Handles BTN_RenameMultiConditionEvent.Click

        Dim Complete As Boolean          'Form is Complete
        Dim FormValues As NameForm      'Form to display with name
        Dim EventValue As String
        Dim EventIndex As String

        FormValues = New NameForm
        ' The current name and key are read from the selected multi-condition event node's
        ' columns.
        EventValue = CStr(EventMultiCondition_UCTree.SelectedMultiConditionEventNode.GetValue(EventMultiCondition_UCTree.clEvent))
        EventIndex = CStr(EventMultiCondition_UCTree.SelectedMultiConditionEventNode.GetValue(EventMultiCondition_UCTree.clIndex))

        FormValues.TXT_Name.Text = EventValue
        FormValues.Text = "Multi-Condition Event"
        FormValues.LBL_Header.Text = "Multi-Condition Event:"

        Do Until Complete

            If FormValues.ShowDialog() = Windows.Forms.DialogResult.OK Then
                If EventNameExists(FormValues.TXT_Name.Text) Then
                    ShowMessage("Choose a unique Multi-Condition Event name.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                    Complete = False
                Else
                    ' The name is stored in the local collection and written to the tree cell, so
                    ' model and display stay in step.
                    TransientEventMultiConditionListLocal(EventIndex).Name = FormValues.TXT_Name.Text.Trim

                    EventMultiCondition_UCTree.SelectedMultiConditionEventNode.SetValue(EventMultiCondition_UCTree.clEvent, FormValues.TXT_Name.Text.Trim)

                    EventMultiCondition_UCTree.CheckIcons(EventMultiCondition_UCTree.tvw_Events.FocusedNode)

                    Complete = True
                End If
            Else
                Complete = True 'They Cancelled Form
            End If
        Loop


    End Sub

    Private Sub BTN_DupeMultiEvent_Click(sender As Object, e As EventArgs) Handles BTN_DupeMultiEvent.Click
        Dim Complete As Boolean          'Form is Complete
        Dim FormValues As NameForm       'Form to display with name

        FormValues = New NameForm
        FormValues.TXT_Name.Text = "Multi-Condition Event Duplicate"
        FormValues.Text = "Duplicate Multi-Condition Event"
        FormValues.LBL_Header.Text = "Duplicate Multi-Condition Event:"

        Do Until Complete
            If FormValues.ShowDialog() = Windows.Forms.DialogResult.OK Then
                If EventNameExists(FormValues.TXT_Name.Text) Then
                    ShowMessage("Choose a Unique Multi-Condition Event Name.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                    Complete = False
                Else
                    ' The source is the tree's current multi-condition event; the copy gets the
                    ' next "M###" key with the same operator and sub-events under the new name.
                    AddMultiConditionEvent(FormValues.TXT_Name.Text.Trim, TransientEventMultiConditionListLocal(EventMultiCondition_UCTree.EventMultiConditionCurrentID))

                    EventMultiCondition_UCTree.CheckIcons(EventMultiCondition_UCTree.tvw_Events.FocusedNode)

                    Complete = True
                End If
            Else
                Complete = True 'They Cancelled Form
            End If
        Loop
    End Sub

    Private Sub BTN_Help_Click(sender As Object, e As EventArgs) Handles BTN_Help.Click
        Get_Help(630)
    End Sub
End Class
