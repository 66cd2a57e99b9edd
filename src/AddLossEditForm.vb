' Runs a dialog for browsing, adding, editing, deleting and importing the additional loss items
' held by AddLossMgr. TVW_AddLosses lists the items of categories 1 through 7, and an item's node
' is found by a tag of "I" followed by its index, which GetAddLossIndex turns back into an index
' when a node is selected. LoadInfoArea fills the detail controls either as a locked view of one
' item or as editable choice lists. BTN_Accept reads those controls back, either adding a new user
' item under database number 2 or rewriting the existing item. WorkingLossIndex records what is
' being worked on, LoadFlag keeps the combo change handlers quiet while code fills the combos, and
' BTN_Accept.Enabled doubles as the sign that an entry is open.
Option Strict Off
Option Explicit On
Partial Friend Class AddLossEditForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' True while code is filling the detail controls. While it is set, the Type and Geometry
    ''' handlers return early and the Category handler skips its refill, so programmatic selections
    ''' do not cascade into refilling other combos. Both methods that set it clear it again at their
    ''' end.
    ''' </summary>
    Dim LoadFlag As Boolean
    ''' <summary>
    ''' Which item the form is working on: -1 while a new item is being entered (BTN_New), 0 when
    ''' nothing is selected, and a positive AddLossMgr index when an existing item is shown or
    ''' edited. BTN_Accept branches on -1, while Cancel, Delete and tree selection branch on a value
    ''' above 0.
    ''' </summary>
    Dim WorkingLossIndex As Integer


    ''' <summary>
    ''' Empties the detail area. Each combo is rebound with no items added between BindStart and
    ''' BindEnd, and the text boxes and database labels are blanked, all with LoadFlag held True so
    ''' no change handler reacts. The last step passes False for FRM_ItemInfo to
    ''' EnableControlsInContainer, where BTN_New and tree selection pass True.
    ''' </summary>
    Private Sub ClearInfoArea()
        LoadFlag = True

        Call CMB_Source.BindStart()
        CMB_Source.BindEnd()

        Call CMB_Category.BindStart()
        CMB_Category.BindEnd()

        Call CMB_Type.BindStart()
        CMB_Type.BindEnd()

        Call CMB_SubType.BindStart()
        CMB_SubType.BindEnd()

        Call CMB_Geometry.BindStart()
        CMB_Geometry.BindEnd()
        TXT_GeometryValue.Text = ""

        Call CMB_LossModel.BindStart()
        CMB_LossModel.BindEnd()
        TXT_LossValue.Text = ""
        TXT_Reference.Text = ""

        LBL_DBDesc.Text = ""
        LBL_FileName.Text = ""

        LoadFlag = False

        Call EnableControlsInContainer(Me, FRM_ItemInfo, False, False, True)

    End Sub

    ''' <summary>
    ''' Scans the tree's top-level Nodes for the first node whose tag gives LossIndex through
    ''' GetAddLossIndex. When nothing matches, the result stays 0, the same answer a match at the
    ''' first node gives.
    ''' </summary>
    Private Function GetNodeIndexForLossIndex(ByRef LossIndex As Integer) As Integer

        Dim ResultNum As Integer
        Dim NodeIndex As Integer

        ' When EXE_Mode is set, any runtime error in this method is skipped and execution resumes
        ' at the next statement.
        If EXE_Mode Then On Error Resume Next

        ResultNum = 0
        With TVW_AddLosses.Nodes
            For NodeIndex = 0 To .Count - 1
                If GetAddLossIndex(CStr(.Item(NodeIndex).Tag)) = LossIndex Then
                    ResultNum = NodeIndex
                    Exit For
                End If
            Next
        End With

        GetNodeIndexForLossIndex = ResultNum

    End Function


    Private Sub LoadInfoArea(ByRef LossIndex As Integer, ByRef DisplayDataOnly As Boolean)

        '***************************************************************************************************
        '*  DESCRIPTION:    Display AddLoss String Items
        '*  PARAMETERS:     LossIndex = Loss Item To Display
        '*                  DisplayDataOnly = True for Current Loss: Load Entire Data Structure
        '*                                      False for Generic Loss: Load Data Structure for Source Selected
        '*  RETURNS:        Nothing = Subroutine
        '***************************************************************************************************
        Dim CatNum As Integer
        Dim TypeNum As Integer
        Dim DatabaseDescription As String
        Dim DatabaseFileName As String
        Dim LocalIndex As Integer
        Dim CategoryNum As CAddLoss.addlossCatEnum
        Dim OpResult As Boolean

        Dim AddLossTemp As CAddLoss

        ' With EXE_Mode set, a failing step is skipped rather than raised, so the remaining
        ' controls are still filled and LoadFlag is still cleared at the end.
        If EXE_Mode Then On Error Resume Next

        LoadFlag = True

        'If current record provided, then set all data items. Otherwise use defaults and
        '    allow user full selection options.
        If DisplayDataOnly Then

            'get pointer to Add Loss Data
            AddLossTemp = AddLossMgr.AddLossItem(LossIndex)

            ' Only a positive DBSourceNum is used to index DatabaseObj; otherwise both labels are
            ' blanked.
            If AddLossTemp.DBSourceNum > 0 Then
                DatabaseDescription = DatabaseObj(AddLossTemp.DBSourceNum).Description
                DatabaseFileName = DatabaseObj(AddLossTemp.DBSourceNum).FileName
            Else
                DatabaseDescription = ""
                DatabaseFileName = ""
            End If

            'Update the Database Description and File information
            LBL_DBDesc.Text = DatabaseDescription
            LBL_FileName.Text = DatabaseFileName


            'Select Current record Elements excluding Geometry Value
            Call CMB_Source.BindStart()
            ' This pattern repeats for every combo in this branch: bind one entry holding the
            ' stored value, select it as item 0, then pass False to EnableComboBox so the view
            ' cannot be changed.
            CMB_Source.AFTListAdd(AddLossMgr.GetSourceTextFromNumber(AddLossTemp.Source), -1)
            Call CMB_Source.BindEnd()
            CMB_Source.SelectedItem = CMB_Source.AFTList.Item(0)
            Call EnableComboBox(Me.CMB_Source, False, False)


            Call CMB_Category.BindStart()
            ' Category keeps the category number as the entry's value, where Source and Type use
            ' -1, so code that reads CMB_Category.SelectedItem.value gets a real category.
            CMB_Category.AFTListAdd(AddLossMgr.GetAddLossCatText(AddLossTemp.Category, 0), AddLossTemp.Category)
            Call CMB_Category.BindEnd()
            CMB_Category.SelectedItem = CMB_Category.AFTList.Item(0)
            Call EnableComboBox(Me.CMB_Category, False, False)


            Call CMB_Type.BindStart()
            CMB_Type.AFTListAdd(AddLossTemp.AddLossType, -1)
            Call CMB_Type.BindEnd()
            CMB_Type.SelectedItem = CMB_Type.AFTList.Item(0)
            Call EnableComboBox(Me.CMB_Type, False, False)

            ' An item with no subtype leaves this combo unbound here; it is still locked
            ' afterwards.
            If Not String.IsNullOrEmpty(AddLossTemp.AddLossSubType) Then
                Call CMB_SubType.BindStart()
                CMB_SubType.AFTListAdd(AddLossTemp.AddLossSubType, -1)
                Call CMB_SubType.BindEnd()
                CMB_SubType.SelectedItem = CMB_SubType.AFTList.Item(0)
            End If
            Call EnableComboBox(Me.CMB_SubType, False, False)

            Call CMB_Geometry.BindStart()
            CMB_Geometry.AFTListAdd(AddLossMgr.GetGeometryTextFromNumber(AddLossTemp.AddLossGeometry), AddLossTemp.AddLossGeometry)
            Call CMB_Geometry.BindEnd()
            CMB_Geometry.SelectedItem = CMB_Geometry.AFTList.Item(0)
            Call EnableComboBox(Me.CMB_Geometry, False, False)

            ' An item with no geometry has no geometry value to show, so only other geometries
            ' write AddLossGeometryValue into the box.
            If AddLossTemp.AddLossGeometry = CAddLoss.addlossGeometryEnum.addlossGeometryNone Then
                Call EnableTextBox(Me.TXT_GeometryValue, False, False, True)
            Else
                TXT_GeometryValue.Text = ToSTR(AddLossTemp.AddLossGeometryValue)
                Call EnableTextBox(Me.TXT_GeometryValue, False, False, False)
            End If


            ' Flange items get a single K-constant entry and a loss of "0" behind hidden controls.
            ' This matches what BTN_Accept and the import store for a flange: K constant with a
            ' loss of 0.
            If AddLossTemp.Category = CAddLoss.addlossCatEnum.addlossCatFlange Then
                Call CMB_LossModel.BindStart()
                CMB_LossModel.AFTListAdd(AddLossMgr.GetLossModelTextFromNumber(lossModelEnum.lossModelKConstant), -1)
                Call CMB_LossModel.BindEnd()
                CMB_LossModel.SelectedItem = CMB_LossModel.AFTList.Item(0)
                TXT_LossValue.Text = "0"

                LBL_LossModel.Visible = False
                CMB_LossModel.Visible = False
                LBL_LossValue.Visible = False
                TXT_LossValue.Visible = False
            Else
                'Select Current record Elements excluding Loss Values
                Call CMB_LossModel.BindStart()
                CMB_LossModel.AFTListAdd(AddLossMgr.GetLossModelTextFromNumber(AddLossTemp.LossModelType), -1)
                Call CMB_LossModel.BindEnd()
                CMB_LossModel.SelectedItem = CMB_LossModel.AFTList.Item(0)
                Call EnableComboBox(Me.CMB_LossModel, False, False)

                'Select Current record Elements
                Select Case AddLossTemp.LossModelType
                    Case lossModelEnum.lossModelCraneSmthBend, lossModelEnum.lossModelPolynomial
                        Call EnableTextBox(Me.TXT_LossValue, False, False, True)
                    Case lossModelEnum.lossModelKdivfT, lossModelEnum.lossModelKConstant
                        TXT_LossValue.Text = ToSTR(AddLossTemp.LossValue)
                        Call EnableTextBox(Me.TXT_LossValue, False, False, False)
                    Case lossModelEnum.lossModelKvsDdivfT, lossModelEnum.lossModelKvsD
                        Call EnableTextBox(Me.TXT_LossValue, False, False, True)
                    Case lossModelEnum.lossModelKVariable
                        Call EnableTextBox(Me.TXT_LossValue, False, False, True)
                End Select
            End If

            TXT_Reference.Text = AddLossTemp.Reference
            Call EnableTextBox(Me.TXT_Reference, False, False, False)

            'clean temp add loss data
            AddLossTemp = Nothing

        Else    'Display Read-Only generic Loss Data
            'If an add loss item number is present, then load the source from that item. If
            'an add loss item is not provided, the source needs to be a user added source
            If LossIndex > 0 Then
                ' Edit mode for an existing item reads the item from AddLossMgr.AddLossItem on
                ' each access instead of holding a local reference.
                If AddLossMgr.AddLossItem(LossIndex).DBSourceNum > 0 Then
                    DatabaseDescription = DatabaseObj(AddLossMgr.AddLossItem(LossIndex).DBSourceNum).Description
                    DatabaseFileName = DatabaseObj(AddLossMgr.AddLossItem(LossIndex).DBSourceNum).FileName
                Else
                    DatabaseDescription = ""
                    DatabaseFileName = ""
                End If
            Else
                ' A new item is always a user item, so the labels describe database 2. BTN_Accept
                ' and the import pass the same number to AddCustomAddLoss when saving new items.
                DatabaseDescription = DatabaseObj(2).Description
                DatabaseFileName = DatabaseObj(2).FileName
            End If

            'Update the Database Description and File information, based on category user selected
            LBL_DBDesc.Text = DatabaseDescription
            LBL_FileName.Text = DatabaseFileName

            'Select Current record Elements excluding Loss Values
            Call CMB_Source.BindStart()
            ' Source is locked in both cases: an existing item keeps its source, and a new one
            ' shows the user source that BTN_Accept assigns.
            If LossIndex > 0 Then
                CMB_Source.AFTListAdd(AddLossMgr.GetSourceTextFromNumber(AddLossMgr.AddLossItem(LossIndex).Source), -1)
            Else
                CMB_Source.AFTListAdd(AddLossMgr.GetSourceTextFromNumber(CAddLoss.addlossSourceEnum.addlossSourceUser), -1)
            End If
            Call CMB_Source.BindEnd()
            CMB_Source.SelectedItem = CMB_Source.AFTList.Item(0)
            Call EnableComboBox(Me.CMB_Source, False, False)

            'Select Current record Elements excluding Loss Values
            Call CMB_Category.BindStart()
            ' An existing item gets a single locked category, so an edit cannot move it to another
            ' category. A new item gets all seven categories, with the first preselected below and
            ' the combo enabled.
            If LossIndex > 0 Then
                CMB_Category.AFTListAdd(AddLossMgr.GetAddLossCatText(AddLossMgr.AddLossItem(LossIndex).Category, 0), AddLossMgr.AddLossItem(LossIndex).Category)
                Call EnableComboBox(Me.CMB_Category, False, False)
            Else
                For CategoryNum = 1 To 7
                    CMB_Category.AFTListAdd(AddLossMgr.GetAddLossCatText(CategoryNum, 0), CategoryNum)
                Next CategoryNum
                Call EnableComboBox(Me.CMB_Category, True, False)
            End If
            Call CMB_Category.BindEnd()
            CMB_Category.SelectedItem = CMB_Category.AFTList.Item(0)

            'Fill the Type information
            CatNum = CMB_Category.SelectedItem.value
            Call AddLossMgr.AddLossCategory(CatNum).FillLossTypeCombo(Me.CMB_Type, False)
            If LossIndex > 0 Then
                OpResult = Change_ComboBox_ListIndex(Me.CMB_Type, AddLossMgr.AddLossItem(LossIndex).AddLossType, False, False, False)
            End If
            Call EnableComboBox(Me.CMB_Type, True, False)

            'Fill the SubType information
            TypeNum = CMB_Type.SelectedItem.value
            ' LoadFlag is still True, so CMB_Type_SelectedIndexChanged has not refilled the
            ' subtypes; they are filled here explicitly from the settled type value. An existing
            ' item with no subtype falls back to the first entry.
            Call AddLossMgr.AddLossCategory(CatNum).FillLossSubTypeCombo(Me.CMB_SubType, TypeNum, True)
            If LossIndex > 0 Then
                If Not String.IsNullOrEmpty(AddLossMgr.AddLossItem(LossIndex).AddLossSubType) Then
                    OpResult = Change_ComboBox_ListIndex(Me.CMB_SubType, AddLossMgr.AddLossItem(LossIndex).AddLossSubType, False, False, False)
                Else
                    CMB_SubType.SelectedIndex = 0
                End If
            End If
            Call EnableComboBox(Me.CMB_SubType, True, False)

            'Fill the Geometry information
            Call AddLossMgr.AddLossCategory(CatNum).FillGeometryComboForCategory(Me.CMB_Geometry, False)
            Call EnableComboBox(Me.CMB_Geometry, True, False)

            If LossIndex > 0 Then
                'Fill the Geometry Index
                LocalIndex = CMB_Geometry.AFTListGetIndex(CInt(AddLossMgr.AddLossItem(LossIndex).AddLossGeometry))
                If LocalIndex > -1 Then CMB_Geometry.SelectedIndex = LocalIndex

                If AddLossMgr.AddLossItem(LossIndex).AddLossGeometry = CAddLoss.addlossGeometryEnum.addlossGeometryNone Then
                    Call EnableTextBox(Me.TXT_GeometryValue, False, False, True)
                Else
                    TXT_GeometryValue.Text = ToSTR(AddLossMgr.AddLossItem(LossIndex).AddLossGeometryValue)
                    ' Unlike the display branch, here an existing item's geometry value is
                    ' editable whenever it has a geometry.
                    Call EnableTextBox(Me.TXT_GeometryValue, True, False, False)
                End If

            Else
                If CMB_Geometry.SelectedItem.value = CAddLoss.addlossGeometryEnum.addlossGeometryNone Then
                    Call EnableTextBox(Me.TXT_GeometryValue, False, False, True)
                Else
                    Call EnableTextBox(Me.TXT_GeometryValue, True, False, False)
                End If
            End If

            ' Edit mode offers only two loss models, K constant (entry value 1) and K/fT (entry
            ' value -3). When AFTListGetIndex returns -1 for an existing item's stored model, the
            ' first entry, K constant, stays selected.
            Call EnableComboBox(Me.CMB_LossModel, True, False)
            Call CMB_LossModel.BindStart()
            CMB_LossModel.AFTListAdd(AddLossMgr.GetLossModelTextFromNumber(lossModelEnum.lossModelKConstant), 1)
            CMB_LossModel.AFTListAdd(AddLossMgr.GetLossModelTextFromNumber(lossModelEnum.lossModelKdivfT), -3)
            Call CMB_LossModel.BindEnd()
            CMB_LossModel.SelectedItem = CMB_LossModel.AFTList.Item(0)
            If LossIndex > 0 Then
                LocalIndex = CMB_LossModel.AFTListGetIndex(CInt(AddLossMgr.AddLossItem(LossIndex).LossModelType))
                If LocalIndex > -1 Then CMB_LossModel.SelectedIndex = LocalIndex
            End If

            ' The value box is filled and enabled only for the two K models. An existing item
            ' shows its stored value, and a new one starts blank.
            Select Case CMB_LossModel.SelectedItem.value
                Case lossModelEnum.lossModelKdivfT, lossModelEnum.lossModelKConstant
                    If LossIndex > 0 Then
                        TXT_LossValue.Text = ToSTR(AddLossMgr.AddLossItem(LossIndex).LossValue)
                    Else
                        TXT_LossValue.Text = ""
                    End If
                    Call EnableTextBox(Me.TXT_LossValue, True, False, False)
                Case lossModelEnum.lossModelCraneSmthBend, lossModelEnum.lossModelKvsDdivfT, lossModelEnum.lossModelKvsD
                    Call EnableTextBox(Me.TXT_LossValue, False, False, True)
                Case lossModelEnum.lossModelKVariable, lossModelEnum.lossModelPolynomial
                    Call EnableTextBox(Me.TXT_LossValue, False, False, True)
            End Select

            If LossIndex > 0 Then
                TXT_Reference.Text = AddLossMgr.AddLossItem(LossIndex).Reference
            Else
                TXT_Reference.Text = ""
            End If
            Call EnableTextBox(Me.TXT_Reference, True, False, False)

        End If

        'finished loading form
        LoadFlag = False

    End Sub


    ''' <summary>
    ''' Rebuilds the tree from scratch: the node list is cleared, then each of categories 1 through
    ''' 7 adds its own nodes through FillLossTree. Load, Accept, Delete and Import all call this
    ''' afterwards, so the tree follows AddLossMgr.
    ''' </summary>
    Private Sub LoadLossTree()

        Dim CatNum As Integer

        If EXE_Mode Then On Error Resume Next

        With TVW_AddLosses
            .Nodes.Clear()

            'Load Each Category Loss
            For CatNum = 1 To 7
                'This is a little redundant because of data structure
                Call AddLossMgr.AddLossCategory(CatNum).FillLossTree(TVW_AddLosses)
            Next
        End With

    End Sub

    ''' <summary>
    ''' Turns a node tag back into an AddLossMgr index. Item tags have the form "I" followed by the
    ''' index, as BTN_Accept's search for "I" &amp; NewLossIndex shows. An empty or missing tag
    ''' yields -1, which TVW_AddLosses_AfterSelect treats as no item because it tests for values
    ''' above 0.
    ''' </summary>
    Private Function GetAddLossIndex(ByVal LossTagString As String) As Integer

        Dim tempInt As Integer
        Dim ResultNum As Integer
        Dim OpResult As Boolean

        If String.IsNullOrEmpty(LossTagString) Then
            ResultNum = -1
            GetAddLossIndex = ResultNum
            Exit Function
        End If

        ' tempInt is the one-based position of the first "I". For the tag "I15", IndexOf gives 0,
        ' so tempInt becomes 1 and is passed to RightX.
        tempInt = LossTagString.IndexOf("I") + 1

        If tempInt = -1 Then
            ResultNum = -1
            GetAddLossIndex = ResultNum
            Exit Function
        End If

        Dim tString As String = RightX(LossTagString, tempInt)
        ResultNum = CInteger(tString, OpResult)

        GetAddLossIndex = ResultNum

    End Function

    ''' <summary>
    ''' Saves the detail area. With WorkingLossIndex -1 a new user item is built and added;
    ''' otherwise the existing item is rewritten. In both branches a negative K or K/fT loss stops
    ''' the click before the item is added or changed. After a save, the buttons return to browse
    ''' state, the category's type info is refreshed, the tree is rebuilt and the saved item's node
    ''' is highlighted.
    ''' </summary>
    Private Sub BTN_Accept_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Accept.Click
        Dim NewLossIndex As Integer
        Dim FittingsCat As Integer
        Dim NewAddLossTemp As CAddLoss
        Dim DBNum As Integer
        Dim DatabaseNum As Integer
        Dim tmpNode As TreeNode
        Dim ItemDisplayName As String
        Dim LossModelNum As Integer
        Dim tempAddLoss As CAddLoss
        Dim IsLessThanZero As Boolean
        Dim TempString As String
        Dim UserObjData As String

        If EXE_Mode Then On Error Resume Next

        'is this an add loss item
        If WorkingLossIndex = -1 Then
            'First Get Category the Item Is To Be Added To
            '*********************************************************
            FittingsCat = CMB_Category.SelectedItem.value

            'Fill Data Structure
            '*********************************************************
            NewAddLossTemp = New CAddLoss

            IsLessThanZero = False

            'from gridData Func Call
            NewAddLossTemp.ID = AddLossMgr.GetNewID(FittingsCat)

            'Bounds Check: If Full Exit
            If NewAddLossTemp.ID <= 0 Then Exit Sub

            'from gridData Func Call
            NewAddLossTemp.Source = CAddLoss.addlossSourceEnum.addlossSourceUser
            NewAddLossTemp.Category = CType(FittingsCat, CAddLoss.addlossCatEnum)
            ' Type and subtype are stored as the trimmed combo text, not as entry values, so
            ' whatever text the combo shows is what gets kept.
            NewAddLossTemp.AddLossType = CMB_Type.Text.Trim
            NewAddLossTemp.AddLossSubType = CMB_SubType.Text.Trim

            NewAddLossTemp.AddLossGeometry = CType(CInt(CMB_Geometry.SelectedItem.value), CAddLoss.addlossGeometryEnum)
            If NewAddLossTemp.AddLossGeometry = CAddLoss.addlossGeometryEnum.addlossGeometryNone Then
                NewAddLossTemp.AddLossGeometryValue = 0
            Else
                NewAddLossTemp.AddLossGeometryValue = CSingle(TXT_GeometryValue.Text, False, False)
            End If
            ' A flange ignores the hidden loss-model controls and always stores K constant with a
            ' loss of 0.
            If NewAddLossTemp.Category = CAddLoss.addlossCatEnum.addlossCatFlange Then
                NewAddLossTemp.LossModelType = lossModelEnum.lossModelKConstant
                NewAddLossTemp.LossValue = 0.0#
            Else
                NewAddLossTemp.LossModelType = CType(CInt(CMB_LossModel.SelectedItem.value), GlobalMod.lossModelEnum)
                ' Only the two K models read TXT_LossValue. A negative value only raises a flag
                ' and shows a message here; the item is dropped below, after Reference has been
                ' set.
                Select Case NewAddLossTemp.LossModelType
                    Case lossModelEnum.lossModelCraneSmthBend

                    Case lossModelEnum.lossModelKvsDdivfT

                    Case lossModelEnum.lossModelKvsD

                    Case lossModelEnum.lossModelPolynomial

                    Case lossModelEnum.lossModelKdivfT, lossModelEnum.lossModelKConstant
                        NewAddLossTemp.LossValue = CSingle(TXT_LossValue.Text, False, False)
                        If NewAddLossTemp.LossValue < 0 Then
                            IsLessThanZero = True
                            TempString = "The loss cannot be less than zero. Please enter a new loss value."
                            Call ShowMessage(TempString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                            TXT_LossValue.Focus()
                        End If

                    Case lossModelEnum.lossModelKVariable

                End Select
            End If
            NewAddLossTemp.Reference = TXT_Reference.Text.Trim

            'Add Loss: Leave code in sequence format
            '*********************************************************
            If IsLessThanZero Then
                NewAddLossTemp = Nothing
                Exit Sub
            End If

            ' ParseDatabaseLineAndAdd takes the line produced by BuildData and returns the index
            ' of the added item. AddCustomAddLoss then receives database number 2 and that index,
            ' with -1 as the last argument, where the import passes the last added index instead.
            NewLossIndex = AddLossMgr.ParseDatabaseLineAndAdd(NewAddLossTemp.BuildData, 1)
            DBNum = 2
            Call AddCustomAddLoss(DBNum, NewLossIndex, DatabaseNum, -1)

            NewAddLossTemp = Nothing
        Else
            'First Get Category the Item Is To Be Added To
            '*********************************************************
            FittingsCat = CMB_Category.SelectedItem.value
            IsLessThanZero = False
            ' The negative-loss check runs before any field of the stored item is assigned, so an
            ' invalid value leaves the item as it was.
            LossModelNum = CInt(CMB_LossModel.SelectedItem.value)
            Select Case LossModelNum
                Case lossModelEnum.lossModelKdivfT, lossModelEnum.lossModelKConstant
                    If CSingle(TXT_LossValue.Text, False, False) < 0 Then
                        IsLessThanZero = True
                        TempString = "The loss cannot be less than zero. Please enter a new loss value."
                        Call ShowMessage(TempString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                        TXT_LossValue.Focus()
                    End If

            End Select
            If IsLessThanZero Then Exit Sub


            tempAddLoss = AddLossMgr.AddLossItem(WorkingLossIndex)

            'from gridData Func Call
            tempAddLoss.AddLossType = CMB_Type.Text.Trim
            tempAddLoss.AddLossSubType = CMB_SubType.Text.Trim
            tempAddLoss.AddLossGeometry = CType(CInt(CMB_Geometry.SelectedItem.value), CAddLoss.addlossGeometryEnum)
            If tempAddLoss.AddLossGeometry = CAddLoss.addlossGeometryEnum.addlossGeometryNone Then
                tempAddLoss.AddLossGeometryValue = 0
            Else
                tempAddLoss.AddLossGeometryValue = CSingle(TXT_GeometryValue.Text, False, False)
            End If
            tempAddLoss.LossModelType = CType(CMB_LossModel.SelectedItem.Value, GlobalMod.lossModelEnum)

            Select Case tempAddLoss.LossModelType
                Case lossModelEnum.lossModelCraneSmthBend

                Case lossModelEnum.lossModelKvsDdivfT

                Case lossModelEnum.lossModelKvsD

                Case lossModelEnum.lossModelPolynomial

                Case lossModelEnum.lossModelKdivfT, lossModelEnum.lossModelKConstant
                    tempAddLoss.LossValue = CSingle(TXT_LossValue.Text, False, False)
                Case lossModelEnum.lossModelKVariable

            End Select
            tempAddLoss.Reference = TXT_Reference.Text.Trim
            tempAddLoss = Nothing

            'Add Loss: Leave code in sequence format
            '*********************************************************
            'Base Loss Update Values On Cust DB Requirements: Right Now Force
            '    New Loss And Delete Old
            NewLossIndex = WorkingLossIndex
            ' DBNum and ID are read from the item before DelCstmAddLoss runs, and the same index
            ' is then passed to AddCustomAddLoss.
            DBNum = AddLossMgr.AddLossItem(WorkingLossIndex).DBSourceNum
            Call DelCstmAddLoss(DBNum, AddLossMgr.AddLossItem(WorkingLossIndex).ID)
            Call AddCustomAddLoss(DBNum, NewLossIndex, DatabaseNum, -1)
        End If
        'update fitting setup Add Loss Lists for the current Category that now include new CV
        BTN_New.Enabled = True
        BTN_Close.Enabled = True
        BTN_Accept.Enabled = False
        BTN_Edit.Enabled = False
        BTN_CancelEdit.Enabled = False
        BTN_Delete.Enabled = False
        WorkingLossIndex = 0
        ' SetTypeInfo is refreshed for the category read at the start of the click, before the
        ' tree is rebuilt.
        AddLossMgr.AddLossCategory(FittingsCat).SetTypeInfo()

        Call LoadLossTree()

        'Highlight The Node In The Fittings Setup Form Tree
        tmpNode = New TreeNode
        ' The node is located by the tag format GetAddLossIndex reads; saving index 15 searches
        ' for "I15". HighlightCurrentNode then receives the found node's Name.
        ItemDisplayName = "I" & NewLossIndex.ToString
        tmpNode = FindTreeNodebyTag(TVW_AddLosses, ItemDisplayName, True)
        UserObjData = tmpNode.Name
        Call HighlightCurrentNode(TVW_AddLosses, UserObjData)
    End Sub

    ''' <summary>
    ''' Leaves entry state without saving. For an existing item the stored values are reloaded in
    ''' display mode, which discards anything typed. For a new item (-1), the area is emptied and
    ''' the index is reset to 0.
    ''' </summary>
    Private Sub BTN_CancelEdit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_CancelEdit.Click

        If WorkingLossIndex > 0 Then
            LoadInfoArea(WorkingLossIndex, True)
        Else
            ClearInfoArea()
            LBL_ReadOnly.Visible = False
            WorkingLossIndex = 0
        End If

        BTN_New.Enabled = True
        BTN_Close.Enabled = True
        BTN_Edit.Enabled = True
        BTN_Accept.Enabled = False
        BTN_CancelEdit.Enabled = False
        BTN_Delete.Enabled = True
    End Sub

    Private Sub BTN_Close_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Close.Click

        Me.Close()

    End Sub

    Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click

        Get_Help(602)

    End Sub

    Private Sub BTN_CollapseTree_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_CollapseTree.Click
        If EXE_Mode Then On Error Resume Next

        Call ExpandEntireTree(False, TVW_AddLosses)
    End Sub

    ''' <summary>
    ''' Deletes only when an item is selected and the user answers Yes; the dialog's default button
    ''' is the second one, No. With WorkingLossIndex 0 or -1 no question is asked and nothing
    ''' changes.
    ''' </summary>
    Private Sub BTN_Delete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Delete.Click

        Dim FittingsCat As Integer
        Dim ReturnValue As DialogResult
        Dim retVal As Boolean = False

        If WorkingLossIndex > 0 Then
            ReturnValue = ShowMessage("Are you sure you want to delete this fitting/loss?" & vbCrLf & vbCrLf & AddLossMgr.AddLossItem(WorkingLossIndex).GetDisplayName(1, True), MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button2, Nothing)
            If ReturnValue = DialogResult.Yes Then retVal = True
        End If

        'First Check: If No Cancel
        '*********************************************************
        If retVal Then
            ' The category is read before the item is released, because SetTypeInfo below needs it
            ' after DeleteAddLossItem has run.
            FittingsCat = CInt(AddLossMgr.AddLossItem(WorkingLossIndex).Category)

            'Delete Custom DB Loss
            '*********************************************************
            With AddLossMgr.AddLossItem(WorkingLossIndex)
                ' The custom database record is removed first, while DBSourceNum and ID can still
                ' be read from the item.
                Call DelCstmAddLoss(.DBSourceNum, .ID)
            End With

            'Release Current Index
            '*********************************************************
            AddLossMgr.DeleteAddLossItem(WorkingLossIndex)

            'Clear Current Lossindex
            '*********************************************************
            BTN_New.Enabled = True
            BTN_Close.Enabled = True
            BTN_Accept.Enabled = False
            BTN_Edit.Enabled = False
            BTN_CancelEdit.Enabled = False
            BTN_Delete.Enabled = False
            WorkingLossIndex = 0

            'Add Loss: Leave code in sequence format
            '*********************************************************
            AddLossMgr.AddLossCategory(FittingsCat).SetTypeInfo()

            'Update Form
            '********************************************************
            Call ClearInfoArea()
            Call LoadLossTree()
        End If
    End Sub

    Private Sub BTN_Edit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Edit.Click
        ' Reloads the current item in edit mode and leaves only Accept and Cancel enabled.
        ' Enabling Accept is what makes tree selections ignored until the entry ends.
        Call LoadInfoArea(WorkingLossIndex, False)
        BTN_New.Enabled = False
        BTN_Close.Enabled = False
        BTN_Edit.Enabled = False
        BTN_Accept.Enabled = True
        BTN_CancelEdit.Enabled = True
        BTN_Delete.Enabled = False
    End Sub

    Private Sub BTN_ExpandNode_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ExpandNode.Click
        If EXE_Mode Then On Error Resume Next

        Call ExpandTreeView(True, TVW_AddLosses)
    End Sub

    Private Sub BTN_ExpandTree_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ExpandTree.Click
        If EXE_Mode Then On Error Resume Next

        Call ExpandEntireTree(True, TVW_AddLosses)
    End Sub

    Private Sub BTN_New_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_New.Click
        ' -1 tells LoadInfoArea to offer every category and tells BTN_Accept to add a new item
        ' instead of updating one. The tree selection is then cleared so no existing node looks
        ' current while entering.
        WorkingLossIndex = -1
        Call EnableControlsInContainer(Me, FRM_ItemInfo, True, False, True)
        Call LoadInfoArea(WorkingLossIndex, False)

        LBL_ReadOnly.Visible = False

        If Not TVW_AddLosses.SelectedNode Is Nothing Then TVW_AddLosses.SelectedNode = Nothing

        BTN_New.Enabled = False
        BTN_Close.Enabled = False
        BTN_Edit.Enabled = False
        BTN_Accept.Enabled = True
        BTN_CancelEdit.Enabled = True
        BTN_Delete.Enabled = False
    End Sub

    Private Sub CMB_Category_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_Category.SelectedIndexChanged
        Dim CategoryNum As Integer

        ' Type and Geometry are refilled only when the category changes during an open entry and
        ' outside a fill. Otherwise CategoryNum stays 0.
        If Not LoadFlag And BTN_Accept.Enabled Then
            'We can not check for EXE_Mode because we do not want dialog boxes to come up
            '   with this error.  This error occurs typically in this routines when it is
            '   called from inside of another routine.

            CategoryNum = CMB_Category.SelectedItem.Value

            'Fill the Type information
            Call AddLossMgr.AddLossCategory(CategoryNum).FillLossTypeCombo(Me.CMB_Type, False)
            Call AddLossMgr.AddLossCategory(CategoryNum).FillGeometryComboForCategory(Me.CMB_Geometry, False)
        End If
        ' Category 7 hides the loss model and value, and forces the first model with a loss of
        ' "0". Any other number, including the 0 left when the refill was skipped, shows these
        ' controls and blanks the value.
        If CategoryNum = 7 Then
            LBL_LossModel.Visible = False
            CMB_LossModel.Visible = False
            LBL_LossValue.Visible = False
            TXT_LossValue.Visible = False

            CMB_LossModel.SelectedIndex = 0
            TXT_LossValue.Text = "0"
        Else
            LBL_LossModel.Visible = True
            CMB_LossModel.Visible = True
            LBL_LossValue.Visible = True
            TXT_LossValue.Visible = True
            TXT_LossValue.Text = ""
        End If
    End Sub

    Private Sub CMB_Geometry_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_Geometry.SelectedIndexChanged

        ' A user change of geometry always blanks the geometry value, so a value typed for one
        ' geometry is not carried over to another. An empty list ends the handler, and an
        ' unselected combo is first reset to its first entry.
        If LoadFlag Then Exit Sub
        If CMB_Geometry.AFTList.Count = 0 Then Exit Sub
        If CMB_Geometry.SelectedItem Is Nothing Then CMB_Geometry.SelectedItem = CMB_Geometry.AFTList.Item(0)

        If CMB_Geometry.SelectedItem.Value = CAddLoss.addlossGeometryEnum.addlossGeometryNone Then
            Call EnableTextBox(Me.TXT_GeometryValue, False, False, True)
        Else
            TXT_GeometryValue.Text = ""
            Call EnableTextBox(Me.TXT_GeometryValue, True, False, False)
        End If

    End Sub

    Private Sub CMB_Type_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_Type.SelectedIndexChanged
        Dim CategoryNum As Integer
        Dim TypeNum As Integer
        If EXE_Mode Then On Error Resume Next


        ' The Nothing checks run before the LoadFlag test, so even during a fill an empty
        ' selection is moved to the first entry.
        If CMB_Category.AFTList.Count = 0 Then Exit Sub
        If CMB_Category.SelectedItem Is Nothing Then CMB_Category.SelectedItem = CMB_Category.AFTList.Item(0)
        If CMB_Type.SelectedItem Is Nothing Then CMB_Type.SelectedItem = CMB_Type.AFTList.Item(0)

        If LoadFlag Then Exit Sub

        CategoryNum = CMB_Category.SelectedItem.value
        TypeNum = CMB_Type.SelectedItem.value
        ' A value of -1 matches the single entries the display branch of LoadInfoArea binds, so no
        ' subtype refill happens for them. Otherwise the subtypes are refilled for the chosen
        ' category and type.
        If CategoryNum = -1 Or TypeNum = -1 Then Exit Sub

        'Fill the SubType information
        Call AddLossMgr.AddLossCategory(CategoryNum).FillLossSubTypeCombo(Me.CMB_SubType, TypeNum, True)

    End Sub

    Private Sub FrmClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Any exception from DisposeControls is caught and ignored, so the form still closes.
        Try
            ' Clear all the items that were dynamically added to the drop down list.
            DisposeControls(Me)
        Catch exp As Exception
        End Try

    End Sub

    Private Sub AddLossEditForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Call SetFonts(CType(Me, System.Windows.Forms.ContainerControl))
        Call AddOrRemoveControlBox(Me, False)

        ' The tree is filled before the detail area is emptied, and BTN_New is hidden. The form
        ' therefore opens with nothing selected and the detail controls disabled.
        Call LoadLossTree()
        Call ClearInfoArea()

        BTN_New.Visible = False

    End Sub


    Private Sub TVW_AddLosses_AfterSelect(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles TVW_AddLosses.AfterSelect

        Dim LossIndex As Integer

        If EXE_Mode Then On Error Resume Next

        ' Selections are ignored while Accept is enabled, so an open new or edited entry cannot be
        ' replaced by clicking another node.
        If BTN_Accept.Enabled Then Exit Sub

        LossIndex = GetAddLossIndex(CStr(e.Node.Tag))

        If LossIndex > 0 Then
            WorkingLossIndex = LossIndex

            Call EnableControlsInContainer(Me, FRM_ItemInfo, True, False, True)

            Call LoadInfoArea(LossIndex, True)

            BTN_New.Enabled = True
            BTN_Close.Enabled = True
            BTN_Accept.Enabled = False
            BTN_CancelEdit.Enabled = False

            ' Read-only items can still be viewed, but Edit and Delete stay disabled for them.
            ' Nodes whose tag gives no positive index empty the area instead.
            If AddLossMgr.AddLossItem(LossIndex).ReadOnly_AddLoss Then
                LBL_ReadOnly.Visible = True
                BTN_Edit.Enabled = False
                BTN_Delete.Enabled = False
            Else
                LBL_ReadOnly.Visible = False
                BTN_Edit.Enabled = True
                BTN_Delete.Enabled = True
            End If
        Else
            Call ClearInfoArea()
            LBL_ReadOnly.Visible = False
            WorkingLossIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Imports user loss items from a CSV file in two phases. First, every line is parsed and
    ''' checked into NewLosses without adding anything to AddLossMgr. Then a log of errors and
    ''' accepted lines is shown, and only a Yes answer adds the collected items and passes them to
    ''' AddCustomAddLoss under database 2. Each line holds category, type, subtype, geometry,
    ''' geometry value, loss model and loss value, and anything after the seventh comma becomes the
    ''' reference note.
    ''' </summary>
    Private Sub BTN_Import_Click(sender As Object, e As EventArgs) Handles BTN_Import.Click
        Dim ReturnValue As DialogResult
        Dim NewLosses As List(Of CAddLoss) = New List(Of CAddLoss)
        Dim tempLoss As CAddLoss
        Dim ErrorString As String
        Dim ResultString As String
        Dim FirstNewLossIndex As Integer = -1
        Dim ReturnIndex As Integer
        Dim DatabaseNum As Integer
        Dim StatusList As List(Of String) = New List(Of String)
        Dim ErrorList As List(Of String) = New List(Of String)
        Dim FileHandle As Integer
        Dim LineCount As Integer = 0
        Dim NewLossLine As String
        Dim NewLoss As String()
        Dim Notes As String

        Dim pos3 As Integer
        Dim CustomDB As Integer = 2
        Dim f As InfoForm = New InfoForm()
        Dim result As DialogResult

        Notes = ""
        Try


            ReturnValue = DisplayOpenFileDialog("Import Fittings & Losses", "Excel CSV (*.csv)|*.csv|All Files (*.*)|*.*", "csv", "*.csv", Me, Nothing)
            ' Cancel ends the import quietly. Otherwise the chosen path is read from
            ' FORMMDI.CMDialogOpen, and any failure while opening it is reported before the import
            ' ends.
            If ReturnValue = Windows.Forms.DialogResult.Cancel Then
                Return
            ElseIf Err.Number <> 0 Then
                ErrorString = "The following error occured while opening Excel file:" & vbCrLf & vbCrLf & Space(6) & CMDialogErrorCheck(Err.Number)
            End If


            Dim fileName As String = FORMMDI.CMDialogOpen.FileName
            FileHandle = FreeFile()
            FileOpen(FileHandle, fileName, OpenMode.Input)

        Catch ex As Exception
            ShowMessage(ex, Nothing, "There was a problem opening the file.")
            Return
        End Try

        Try
        While Not EOF(FileHandle)
            ' LineCount advances before the blank-line skip, so blank lines still count and the
            ' line numbers in the log match the file.
            LineCount += 1
            FORMMDI.displayStatus("Reading Row " & ToSTR(LineCount))
            NewLossLine = LineInput(FileHandle)
            ' Removes the UTF-8 byte order mark as it appears when read as single-byte text, so
            ' the first category name on the first line can still match.
            NewLossLine = NewLossLine.Replace("ï»¿", "")

            If String.IsNullOrEmpty(NewLossLine) Then Continue While

            ' Example: for the line Bend,Std,Long,Diameter,2,K Constant,0.5,"See note, p4", the
            ' seventh comma follows 0.5. The first seven fields are split off, and the note keeps
            ' its own comma but loses its quotes.
            pos3 = GetPosOfNthCharacter(NewLossLine, ",", 7)

            'Separate any notes from the loss data. Column 8 of loss data.
            If pos3 <> -1 Then
                Notes = NewLossLine.Substring(pos3 + 1).Replace(Chr(34), "").Trim
                NewLoss = NewLossLine.Substring(0, pos3).Trim.Split(",")
            Else
                Notes = ""
                NewLoss = NewLossLine.Trim.Split(",")
            End If

            tempLoss = New CAddLoss()
            ' Each failure below logs a message naming the line and moves on with Continue While,
            ' so one bad row never stops the import; that row's tempLoss is simply never added to
            ' NewLosses.
            Try
            With tempLoss
                .Category = CType(AddLossMgr.GetAddLossCatIndexFromText(NewLoss(0).Trim), CAddLoss.addlossCatEnum)

                ' -1 marks category text that matched no known category name.
                If .Category = -1 Then
                    ErrorString = "Line " & ToSTR(LineCount) & ": Unknown Category - " & Chr(34) & NewLoss(0).Trim & Chr(34) & ". Cannot Add"
                    ErrorList.Add(ErrorString)
                    Continue While
                End If

                'from gridData Func Call
                .ID = AddLossMgr.GetNewID(.Category)

                'Bounds Check: If Full Skip The Line
                If .ID <= 0 Then
                    ErrorString = "Line " & ToSTR(LineCount) & ": Database Full. Cannot Add"
                    ErrorList.Add(ErrorString)
                    Continue While
                End If

                'from gridData Func Call
                .Source = CAddLoss.addlossSourceEnum.addlossSourceUser
                .AddLossType = NewLoss(1).Trim
                .AddLossSubType = NewLoss(2).Trim

                .AddLossGeometry = CType(AddLossMgr.GetGeometryIndexFromText(NewLoss(3).Trim), CAddLoss.addlossGeometryEnum)

                If .AddLossGeometry = -1 Then
                    ErrorString = "Line " & ToSTR(LineCount) & ": Unknown Geometry - " & Chr(34) & NewLoss(3).Trim & Chr(34) & ". Cannot Add"
                    ErrorList.Add(ErrorString)
                    Continue While
                End If

                ' The geometry value column is read only when the geometry is not None.
                If .AddLossGeometry = CAddLoss.addlossGeometryEnum.addlossGeometryNone Then
                    .AddLossGeometryValue = 0
                Else
                    .AddLossGeometryValue = CSingle(NewLoss(4).Trim, False, False)
                End If
                ' A flange ignores the model and loss columns and stores K constant with a loss of
                ' 0.
                If .Category = CAddLoss.addlossCatEnum.addlossCatFlange Then
                    .LossModelType = lossModelEnum.lossModelKConstant
                    .LossValue = 0.0#
                Else
                    .LossModelType = CType(AddLossMgr.GetModelTypeIndexFromText(NewLoss(5).Trim), GlobalMod.lossModelEnum)
                    Select Case .LossModelType
                        Case lossModelEnum.lossModelCraneSmthBend

                        Case lossModelEnum.lossModelKvsDdivfT

                        Case lossModelEnum.lossModelKvsD

                        Case lossModelEnum.lossModelPolynomial

                        Case lossModelEnum.lossModelKdivfT, lossModelEnum.lossModelKConstant
                            .LossValue = CSingle(NewLoss(6).Trim, False, False)
                            If .LossValue < 0 Then
                                ErrorString = "Line " & ToSTR(LineCount) & ": Loss Less Than Zero. Cannot Add"
                                ErrorList.Add(ErrorString)
                                Continue While
                            End If

                        Case lossModelEnum.lossModelKVariable

                    End Select
                End If
                .Reference = Notes
            End With
            Catch exIdx As IndexOutOfRangeException
                ErrorString = "Line " & ToSTR(LineCount) & ": Missing Fields. Cannot Add"
                ErrorList.Add(ErrorString)
                Continue While
            End Try
            ' The log records the raw line as read, not the parsed values.
            ResultString = "Line " & ToSTR(LineCount) & ": " & NewLossLine
            StatusList.Add(ResultString)
            NewLosses.Add(tempLoss)

            tempLoss = Nothing

        End While
        Finally

        ' The file is closed even when an exception other than IndexOutOfRangeException leaves the
        ' loop.
        FileClose(FileHandle)
        End Try

        With f

            ' The log lists errors first, then the accepted lines, and shows a NONE marker when no
            ' line was accepted.
            If ErrorList.Count > 0 Then
                .LBL_Question.Text = "Errors found. Do you wish to add valid loss items?"
            Else
                .LBL_Question.Text = "No Errors found. Continue Import?"
            End If

            .Text = "Add Loss Log"

            .LBL_Header.Text = ""


            If ErrorList.Count > 0 Then

                If .LST_Info.Items.Count > 0 Then
                    .LST_Info.AFTListAdd(" ")
                End If
                .LST_Info.AFTListAdd("The following " & ToSTR(ErrorList.Count) & " ERROR(S) occurred reading the loss items.")
                .LST_Info.AFTListAdd(" ")

                For Count = 0 To ErrorList.Count - 1
                    .LST_Info.AFTListAdd(ErrorList(Count))
                Next
                .LST_Info.AFTListAdd(" ")
            End If

            .LST_Info.AFTListAdd("The following " & ToSTR(StatusList.Count) & " loss item(s) were successfully read.")
            .LST_Info.AFTListAdd(" ")

            If StatusList.Count = 0 Then
                .LST_Info.AFTListAdd("***** NONE *****")
            End If

            For Count = 0 To StatusList.Count - 1
                .LST_Info.AFTListAdd(StatusList(Count))
            Next

            .ShowData(0, 0, True)
            .FRM_QuestionControls.Visible = True
            .ShowYesNoCancel()
            .PNL_SecondayButtons.Dock = DockStyle.Bottom
            .BTN_Cancel.Enabled = False
            .BTN_Cancel.Visible = False
            ' Centres the Yes/No pair on the panel while keeping the gap between them. For
            ' example, with a panel width of 400, Yes at 100 (width 80) and No at 200, the gap is
            ' 20, so No moves to 210 and Yes to 110, putting the middle of the gap at 200.
            Dim parentPosition As Single = CType(.PNL_YesNoOkCancel.Width / 2, Single)
            Dim buttonDiff As Single = .BTN_No.Left - .BTN_Yes.Left - .BTN_Yes.Width
            .BTN_No.Left = CType(parentPosition + buttonDiff / 2, Integer)
            .BTN_Yes.Left = CType(.BTN_No.Left - buttonDiff - .BTN_Yes.Width, Integer)


            System.Windows.Forms.Cursor.Current = Cursors.Default
        End With


        result = f.ShowDialog(FORMMDI)

        ' Any answer other than Yes leaves AddLossMgr and the tree unchanged.
        If result = Windows.Forms.DialogResult.Yes Then
            For Each nLoss As CAddLoss In NewLosses
                ReturnIndex = AddLossMgr.ParseDatabaseLineAndAdd(nLoss.BuildData, 1)
                ' The first returned index and the last ReturnIndex bracket the whole batch for
                ' one AddCustomAddLoss call, where single saves pass -1 as the last argument. When
                ' no line was accepted, the loop does not run and the call receives -1 and 0.
                If FirstNewLossIndex = -1 Then FirstNewLossIndex = ReturnIndex
            Next

            AddCustomAddLoss(CustomDB, FirstNewLossIndex, DatabaseNum, ReturnIndex)
            Call RebuildIndexes()
            Call LoadLossTree()
            Call ClearInfoArea()
        End If
    End Sub
End Class
