' Backs the spray junction editor: it exposes form controls to shared transient code, checks and
' graphs transient data, edits curve-fit constants, and loads data from a custom junction. The
' second-transient interface properties return the form's own controls, while every
' failure-transient property builds a new control on each read. CheckTransientOnTab and
' UpdateTransGraph read the transient grids; UpdateTransGraph stores the rows in FormJctObj.JSpray
' before graphing them. The constants grid runs in event order: BeforeEdit limits edits and fills
' combo lists, ComboCloseUp records the chosen index in NewGridComboIndex, ValidateEdit checks
' numbers, and AfterEdit writes into FormJctObj.SpecificJunctionType and redraws the curve.
' LoadDataFromCustomObj holds LoadFlag True while it fills FormJctObj from a custom junction and
' reloads the controls.
Option Compare Text

Imports EGLOBE_CONSTANTS
Imports DevExpress.XtraTab
Imports EXECUTIVE
Imports NETWORK
Imports DevExpress.XtraNavBar

Partial Friend Class SprayForm
    Inherits System.Windows.Forms.Form
    Implements JUNCTION.iCommonJunctionForm
    Implements JUNCTION.iSpecWinCurveData
    Implements JUNCTION.iCommonJunctionTransientform

#Region "Windows Form Designer generated code "
#End Region

#Region "Interfaces"

    ''' <summary>
    ''' Hands shared transient code the form's visible second-transient grid, so anything that code
    ''' writes lands on the grid the user sees; the button and checkbox properties below do the
    ''' same.
    ''' </summary>
    Public ReadOnly Property cGRD_TransientData_SecondTransient As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic Implements JUNCTION.iCommonJunctionTransientform.cGRD_TransientData_SecondTransient
        Get
            cGRD_TransientData_SecondTransient = GRD_TransientData_SecondTransient
        End Get
    End Property

    Public ReadOnly Property cBTN_EditTransGrid_SecondTransient As System.Windows.Forms.Button Implements JUNCTION.iCommonJunctionTransientform.cBTN_EditTransGrid_SecondTransient
        Get
            cBTN_EditTransGrid_SecondTransient = BTN_EditTransGrid_SecondTransient
        End Get
    End Property

    Public ReadOnly Property cBTN_ShowGraph_SecondTransient As System.Windows.Forms.Button Implements JUNCTION.iCommonJunctionTransientform.cBTN_ShowGraph_SecondTransient
        Get
            cBTN_ShowGraph_SecondTransient = BTN_ShowGraph_SecondTransient
        End Get
    End Property

    Public ReadOnly Property cCHK_RepeatTransient_SecondTransient As System.Windows.Forms.CheckBox Implements JUNCTION.iCommonJunctionTransientform.cCHK_RepeatTransient_SecondTransient
        Get
            cCHK_RepeatTransient_SecondTransient = CHK_RepeatTransient_SecondTransient
        End Get
    End Property

    ''' <summary>
    ''' This property and every failure-transient property below return a brand-new control that is
    ''' never added to the form, so each read gives a different instance and settings made on it do
    ''' not reach the screen.
    ''' </summary>
    Public ReadOnly Property cOPT_AbsoluteTransientFailure_Absolute As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionTransientform.cOPT_AbsoluteTransientFailure_Absolute
        Get
            Dim result As New System.Windows.Forms.RadioButton

            cOPT_AbsoluteTransientFailure_Absolute = result

        End Get
    End Property

    Public ReadOnly Property cOPT_AbsoluteTransientFailure_Relative As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionTransientform.cOPT_AbsoluteTransientFailure_Relative
        Get
            Dim result As New System.Windows.Forms.RadioButton

            cOPT_AbsoluteTransientFailure_Relative = result

        End Get
    End Property

    Public ReadOnly Property cTAB_FailureTransientData_ClosingTransient As RENVEVIATabPage Implements JUNCTION.iCommonJunctionTransientform.cTAB_FailureTransientData_ClosingTransient
        Get
            Dim result As New RENVEVIATabPage

            cTAB_FailureTransientData_ClosingTransient = result

        End Get
    End Property

    Public ReadOnly Property cFRM_FailureTransientTab_ClosingTransient As System.Windows.Forms.Panel Implements JUNCTION.iCommonJunctionTransientform.cFRM_FailureTransientTab_ClosingTransient
        Get
            Dim result As New System.Windows.Forms.Panel

            cFRM_FailureTransientTab_ClosingTransient = result

        End Get
    End Property



    Public ReadOnly Property cGRD_FailureTransientData_ClosingTransient As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic Implements JUNCTION.iCommonJunctionTransientform.cGRD_FailureTransientData_ClosingTransient
        Get

            Dim result As New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic

            cGRD_FailureTransientData_ClosingTransient = result

        End Get
    End Property

    Public ReadOnly Property cBTN_EditFailureTransGrid_ClosingTransient As System.Windows.Forms.Button Implements JUNCTION.iCommonJunctionTransientform.cBTN_EditFailureTransGrid_ClosingTransient
        Get
            Dim result As New System.Windows.Forms.Button

            cBTN_EditFailureTransGrid_ClosingTransient = result

        End Get
    End Property

    Public ReadOnly Property cBTN_ShowFailureGraph_ClosingTransient As System.Windows.Forms.Button Implements JUNCTION.iCommonJunctionTransientform.cBTN_ShowFailureGraph_ClosingTransient
        Get
            Dim result As New System.Windows.Forms.Button

            cBTN_ShowFailureGraph_ClosingTransient = result
        End Get
    End Property

    Public ReadOnly Property cTAB_FailureTransientData_OpeningTransient As RENVEVIATabPage Implements JUNCTION.iCommonJunctionTransientform.cTAB_FailureTransientData_OpeningTransient
        Get
            Dim result As New RENVEVIATabPage

            cTAB_FailureTransientData_OpeningTransient = result
        End Get
    End Property

    Public ReadOnly Property cFRM_FailureTransientTab_OpeningTransient As System.Windows.Forms.Panel Implements JUNCTION.iCommonJunctionTransientform.cFRM_FailureTransientTab_OpeningTransient
        Get
            Dim result As New System.Windows.Forms.Panel

            cFRM_FailureTransientTab_OpeningTransient = result
        End Get
    End Property

    Public ReadOnly Property cGRD_FailureTransientData_OpeningTransient As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic Implements JUNCTION.iCommonJunctionTransientform.cGRD_FailureTransientData_OpeningTransient
        Get
            Dim result As New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic

            cGRD_FailureTransientData_OpeningTransient = result

        End Get
    End Property

    Public ReadOnly Property cBTN_EditFailureTransGrid_OpeningTransient As System.Windows.Forms.Button Implements JUNCTION.iCommonJunctionTransientform.cBTN_EditFailureTransGrid_OpeningTransient
        Get
            Dim result As New System.Windows.Forms.Button

            cBTN_EditFailureTransGrid_OpeningTransient = result

        End Get
    End Property

    Public ReadOnly Property cBTN_ShowFailureGraph_OpeningTransient As System.Windows.Forms.Button Implements JUNCTION.iCommonJunctionTransientform.cBTN_ShowFailureGraph_OpeningTransient
        Get
            Dim result As New System.Windows.Forms.Button

            cBTN_ShowFailureGraph_OpeningTransient = result
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Every exception from DisposeControls is caught and dropped, so a failure there cannot stop
    ''' the form from closing.
    ''' </summary>
    Private Sub FrmClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Try
            Call DisposeControls(Me)
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Only the global-edit value hides TAB_Status; setting any other value leaves the tab as it is
    ''' and never shows it again.
    ''' </summary>
    Public Property FormUsage() As specwinUsageEnum
        Get
            FormUsage = mvarFormUsage
        End Get
        Set(ByVal Value As specwinUsageEnum)
            mvarFormUsage = Value

            'Hide the status tab because we will always be global edit here
            If mvarFormUsage = specwinUsageEnum.specwinUsageGlobalEdit Then
                TAB_Status.TabVisible = False
            End If

        End Set
    End Property

    ''' <summary>
    ''' Builds a throwaway CRawDataSet only when "None" is selected for applying the transient, so
    ''' the red sign warns of entered data that will not be used; any other option clears the sign.
    ''' </summary>
    Private Sub CheckTransientOnTab()

        'This transient is used to check whether or not the to display the red sign on the transient tabs.
        Dim TransObj As CRawDataSet
        Dim DisplayTransRedFlag As Boolean

        With Me.TAB_Transient

            If OPT_ApplyTransient_None.Checked = True Then

                'Create the transient object
                TransObj = New CRawDataSet

                With TransObj

                    'Create a y or pressure reference
                    Call .ResetNumYGroups(1)

                    'Set the units
                    .XUnits = ParameterData.PreferredUnits(24)
                    ' Nothing after this reads the Y units; only YDataVaries decides the flag.
                    .YUnits(1) = "None"

                    'now load the transient
                    Call .TransferDataFromGrid(Me.GRD_TransientData_FirstTransient, 1, 1, 1, 0)

                    'If there is any non-blank data, show a red sign
                    DisplayTransRedFlag = .YDataVaries(1)

                End With

                TransObj = Nothing

            Else
                DisplayTransRedFlag = False

            End If

            ' Assigning the trimmed caption back strips leading and trailing spaces from the tab
            ' text.
            .Text = Me.TAB_Transient.Text.Trim

            ' Image index 1 shows the red sign and -1 removes any image, so a tab that no longer
            ' qualifies loses the sign.
            If DisplayTransRedFlag = True Then
                .ImageIndex = 1
            Else
                .ImageIndex = -1
            End If

        End With

    End Sub

    ''' <summary>
    ''' Index 0 uses the first transient grid and 1 the second; any other value does nothing. Index
    ''' is passed ByRef but never changed here.
    ''' </summary>
    Private Sub UpdateTransGraph(ByRef Index As Integer)

        Dim i As Integer

        Select Case Index

            Case 0 'Trans 1

                'Store the transient data in the spraypad obj
                With Me.GRD_TransientData_FirstTransient

                    ' Stored points are cleared before the grid is read, so edited or deleted rows
                    ' do not leave old points behind.
                    Call FormJctObj.JSpray.ClearAllTransientData(Index, False)

                    ' Row 0 holds the unit headers and is skipped. For rows "0 | 10", "abc | 5"
                    ' and "2 | 20", only (0,10) and (2,20) are stored.
                    For i = 1 To .Rows - 1
                        'Only add the point if both the Y and the X values are numeric.
                        If IsNumeric(.TextMatrix(i, 1)) = True And IsNumeric(.TextMatrix(i, 2)) = True Then
                            Call FormJctObj.JSpray.AddTransientData(Index, CSingle(.TextMatrix(i, 1), False, False), CSingle(.TextMatrix(i, 2), False, False))
                        End If
                    Next i

                End With

                With FormJctObj.JSpray.TransientData(Index)
                    'Display the graph for trans point 1
                    If .NumDataPoints > 0 Then
                        ' The units come from the header cells, so the graph labels follow the
                        ' header text.
                        .XUnits = Me.GRD_TransientData_FirstTransient.TextMatrix(0, 1)
                        .YUnits(1) = Me.GRD_TransientData_FirstTransient.TextMatrix(0, 2)
                        Call DisplayQuickGraphData(CType(Me, System.Windows.Forms.Form), FormJctObj.JSpray.TransientData(Index), "", "", "Junction J" & ToSTR(FormJctObj.Number) & " Transient Data", 0, "", "", "", 1, -1, 100000, -1, -1)
                    End If
                End With

            ' Same steps as case 0, applied to the second transient grid and slot 1.
            Case 1 'Trans 2

                'Store the transient data in the spraypad obj
                With Me.GRD_TransientData_SecondTransient

                    Call FormJctObj.JSpray.ClearAllTransientData(Index, False)

                    For i = 1 To .Rows - 1
                        'Only add the point if both the Y and the X values are numeric.
                        If IsNumeric(.TextMatrix(i, 1)) = True And IsNumeric(.TextMatrix(i, 2)) = True Then
                            Call FormJctObj.JSpray.AddTransientData(Index, CSingle(.TextMatrix(i, 1), False, False), CSingle(.TextMatrix(i, 2), False, False))
                        End If
                    Next i

                End With

                'Display the graph for trans point 2
                With FormJctObj.JSpray.TransientData(Index)
                    If .NumDataPoints > 0 Then
                        .XUnits = Me.GRD_TransientData_SecondTransient.TextMatrix(0, 1)
                        .YUnits(1) = Me.GRD_TransientData_SecondTransient.TextMatrix(0, 2)
                        Call DisplayQuickGraphData(CType(Me, System.Windows.Forms.Form), FormJctObj.JSpray.TransientData(Index), "", "", "Junction J" & ToSTR(FormJctObj.Number) & " Transient Data", 0, "", "", "", 1, -1, 100000, -1, -1)
                    End If
                End With

        End Select

    End Sub

    ''' <summary>
    ''' Drops the reference to any earlier form object and replaces it with a fresh CJctCommon. Data
    ''' held by the old object is no longer reachable from the form.
    ''' </summary>
    Private Sub SetFormObj()

        'Initialize return object
        FormJctObj = Nothing
        FormJctObj = New CJctCommon
        FormJctObj.InitializeJctType(16)
        FormJctObj.ThisIsATempObj = True

    End Sub

    ''' <summary>
    ''' Hides OK and turns Cancel into Close, leaving Close as the only way to exit. Jump, Same As
    ''' and the custom list are also disabled so nothing can be changed or loaded.
    ''' </summary>
    Private Sub SetupReadOnly()

        'Hide the cancel button. This SprayForm is always read only.
        Me.BTN_OK.Visible = False
        Me.BTN_Cancel.Text = "Close"
        Me.BTN_Jump.Enabled = False

        'Disable the "Same As" feature
        CMB_SameAs.Enabled = False
        LBL_SameAs.Enabled = False

        CMB_CustomList.Enabled = False
        LBL_CustomList.Enabled = False

        'Display a blurb that shows that this is read only
        With Me.LBL_ReadOnly
            ' Moves the read-only notice to OK's position, so it fills the space left by the
            ' hidden button.
            .Left = Me.BTN_OK.Left
            .Top = Me.BTN_OK.Top
            .Visible = True
        End With

    End Sub

    ''' <summary>
    ''' In EXE_Mode, On Error Resume Next lets later steps run after an earlier one fails; in other
    ''' modes errors propagate to the caller. SetUpCustomData must run before the custom object is
    ''' copied into FormJctObj. UnloadCustomData runs only after the raw data has been read from
    ''' Item(1).
    ''' </summary>
    Private Sub LoadDataFromCustomObj(ByRef CustomIndex As Integer)

        ' LoadFlag stays True from here until Load_SprayData has filled the controls, so code that
        ' checks it can tell the form is being filled by code.
        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim UnusedErrorLevel As Integer

        Dim TempString As String
        Dim LengthOfBuffer As Integer
        Dim DummyName As String = ""

        'Set the load flag
        LoadFlag = True

        'Set up the custom object
        With CustomJctObj(CustomIndex)
            Call .SetUpCustomData(UnusedErrorLevel, DummyName)
        End With

        'Transfer the custom obj to the form obj
        Call FormJctObj.SetInternalToCustomJct(CustomJctObj(CustomIndex))
        FormJctObj.CustomName = CustomJctObj(CustomIndex).CustomName

        ' Optimization and transient data are copied only after SetInternalToCustomJct, so they
        ' are applied to the already updated form object.
        Call TransferOptimizationData()
        Call TransferTransientData()

        'Open the raw data file
        With CustomJctObj(CustomIndex) 'store the custom data in the form's local custom object
            ' Raw data is loaded only when item 1 has some. It is turned into text with
            ' BuildDataSetData and parsed into the new TempRawDataObj; the data set's RefKey is
            ' set to "None".
            If .IsThereRawData(1) = True Then

                TempRawDataObj = Nothing
                TempRawDataObj = New CRawDataSet

                'Dont try to save the custom file
                FormJctObj.RawDataFileName = "None"

                TempString = CustomJctObj(CustomIndex).Item(1).BuildDataSetData(True)
                LengthOfBuffer = 1
                Call TempRawDataObj.ParseDataSetData(TempString, LengthOfBuffer, True)
                TempRawDataObj.RefKey = "None"

            End If
        End With

        ' Must come after the raw-data block above, because that block reads
        ' CustomJctObj(CustomIndex).Item(1).
        Call CustomJctObj(CustomIndex).UnloadCustomData()

        'Fill in the data
        Call Load_SprayData()

        'Reset the load flag
        LoadFlag = False

        'Highlight the selection
        If HighlightOn <> 0 Then Call ToggleHighlightTwice()

    End Sub

    ''' <summary>
    ''' Leaving the flow area, sprinkler flow or sprinkler pressure units combo reloads the
    ''' transient grid headers; UpdateTransGraph takes its graph units from those header cells.
    ''' </summary>
    Private Sub CMB_FlowAreaUnits_Leave(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles CMB_FlowAreaUnits.Leave
        Call LoadTransientGridHeaders()
    End Sub

    Private Sub CMB_SprinklerFlowUnits_Leave(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles CMB_SprinklerFlowUnits.Leave
        Call LoadTransientGridHeaders()
    End Sub

    Private Sub CMB_SprinklerPressureUnits_Leave(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles CMB_SprinklerPressureUnits.Leave
        Call LoadTransientGridHeaders()
    End Sub

    ''' <summary>
    ''' Dispatches on the edited row's RowData type and pushes the new value into
    ''' FormJctObj.SpecificJunctionType before redrawing the curve.
    ''' </summary>
    Private Sub GRD_Constants_AfterEdit(ByVal eventSender As Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_Constants.AfterEdit
        'Set the cool constants

        'Reset the row-col on focus references to minimize errors
        RowOnFocusConst = 0
        ColOnFocusConst = 0

        With Me.GRD_Constants
            Select Case .RowData(eventArgs.Row)
                Case GridDataType.gridDataTypeFlowParameter

                    ' NewGridComboIndex is set by ComboCloseUp and compared straight with
                    ' FlowType, so the combo entries must be in the same order as FlowTypeEnum.
                    ' Choosing the current type again changes nothing, but the curve is still
                    ' redrawn.
                    If FormJctObj.SpecificJunctionType.FlowType <> NewGridComboIndex Then

                        FormJctObj.SpecificJunctionType.FlowType = NewGridComboIndex
                        Select Case FormJctObj.SpecificJunctionType.FlowType

                            Case FlowTypeEnum.TYPE_VOLFLOW
                                ' Writes to Row + 1, which assumes the flow units row sits
                                ' directly below the flow parameter row. For example, switching
                                ' from volume to mass flow puts PreferredUnits(5) there, and
                                ' Reynolds puts "None".
                                .TextMatrix(eventArgs.Row + 1, eventArgs.Col) = ParameterData.PreferredUnits(4)

                            Case FlowTypeEnum.TYPE_MASSFLOW
                                .TextMatrix(eventArgs.Row + 1, eventArgs.Col) = ParameterData.PreferredUnits(5)

                            Case FlowTypeEnum.TYPE_VELOCITY
                                .TextMatrix(eventArgs.Row + 1, eventArgs.Col) = ParameterData.PreferredUnits(3)

                            Case FlowTypeEnum.TYPE_REYNOLDS
                                .TextMatrix(eventArgs.Row + 1, eventArgs.Col) = "None"

                        End Select

                        FormJctObj.SpecificJunctionType.FlowUnits = .TextMatrix(eventArgs.Row + 1, eventArgs.Col)

                    End If

                    ' Redraws with modes 2 and 3, whether or not the flow type changed.
                    Call DisplaySpecWinCurveData(CType(Me, iSpecWinCurveData), FormJctObj, 2)
                    Call DisplaySpecWinCurveData(CType(Me, iSpecWinCurveData), FormJctObj, 3)


                Case GridDataType.gridDataTypeFlowUnits

                    FormJctObj.SpecificJunctionType.FlowUnits = .Text
                    Call DisplaySpecWinCurveData(CType(Me, iSpecWinCurveData), FormJctObj, 2)

                Case GridDataType.gridDataTypePressureParameter
                    'Do nothing

                Case GridDataType.gridDataTypePressureUnits

                    FormJctObj.SpecificJunctionType.PressureUnits = .Text
                    Call DisplaySpecWinCurveData(CType(Me, iSpecWinCurveData), FormJctObj, 2)

                ' Catches every row at or above the loss-constant base; the row offset picks the
                ' constant, so RowData equal to the base plus 2 sets CurveFitConstant(2).
                Case Is >= GridDataType.GridDataTypeLossConstants

                    With FormJctObj.SpecificJunctionType

                        'Just in case it is zero
                        If .MaxGraphX <= 0 Then .MaxGraphX = 50
                        ' The line above turns a zero or negative MaxGraphX into 50, so this test
                        ' always passes and the axis box always shows the value in use.
                        If .MaxGraphX > 0 Then Me.TXT_MaxAxisValue.Text = ToSTR(.MaxGraphX)

                    End With

                    FormJctObj.SpecificJunctionType.CurveFitConstant(.RowData(eventArgs.Row) - GridDataType.GridDataTypeLossConstants) = CSingle(.Text, False, False)
                    Call DisplaySpecWinCurveData(CType(Me, iSpecWinCurveData), FormJctObj, 2)

            End Select
        End With

    End Sub

    ''' <summary>
    ''' Cancels edits in column 0 and in rows whose RowData is zero or negative, and clears the
    ''' focus row and column on cancel.
    ''' </summary>
    Private Sub GRD_Constants_BeforeEdit(ByVal eventSender As Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_Constants.BeforeEdit

        'Only allow edits to the right column
        If eventArgs.Col < 1 Or Me.GRD_Constants.RowData(eventArgs.Row) <= 0 Then

            'Reset the row-col on focus references
            ColOnFocusConst = 0
            RowOnFocusConst = 0

            eventArgs.Cancel = True
            Exit Sub
        End If

        'Clear out the grid line
        Me.GRD_Constants.ComboList = ""

        'Clear out the grid line
        If eventArgs.Col = 1 Then

            With Me.GRD_Constants

                Select Case .RowData(eventArgs.Row)
                    Case GridDataType.gridDataTypeFlowParameter 'Flow parameter

                        .ComboList = GetGridPipeString(CInt(.RowData(eventArgs.Row)), 0, False, False)

                    Case GridDataType.gridDataTypeFlowUnits 'Flow units

                        'Hide the default choices
                        .ComboList = GetGridPipeString(CInt(.RowData(eventArgs.Row)), FormJctObj.SpecificJunctionType.FlowType, False, False)

                    Case GridDataType.gridDataTypePressureParameter 'Pressure parameter

                        'Hide the default choices
                        .ComboList = GetGridPipeString(CInt(.RowData(eventArgs.Row)), 0, False, False)

                    Case GridDataType.gridDataTypePressureUnits 'Pressure units

                        'Show all parameters
                        .ComboList = GetGridPipeString(CInt(.RowData(eventArgs.Row)), FormJctObj.SpecificJunctionType.PressureType, False, False)

                End Select
            End With

        End If

    End Sub

    Private Sub GRD_Constants_ComboCloseUp(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_Constants.ComboCloseUp
        ' Records the index picked from the drop-down for the flow parameter branch of AfterEdit.
        NewGridComboIndex = Me.GRD_Constants.ComboIndex
    End Sub

    Private Sub GRD_Constants_KeyDownEdit(ByVal eventSender As Object, ByVal eventArgs As C1.Win.C1FlexGrid.KeyEditEventArgs) Handles GRD_Constants.KeyDownEdit
    End Sub

    ''' <summary>
    ''' Rows 0 to 3 skip this check. On other rows a blank entry becomes "0" and is accepted. A
    ''' value that Double.TryParse rejects under the current culture shows a message and cancels the
    ''' edit, so "abc" is refused and "1.5e3" passes.
    ''' </summary>
    Private Sub GRD_Constants_ValidateEdit(ByVal eventSender As Object, ByVal eventArgs As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_Constants.ValidateEdit

        Dim RowType As Integer

        If eventArgs.Row < 4 Then Exit Sub

        With Me.GRD_Constants

            If String.IsNullOrEmpty(.EditText) = True Then
                .EditText = "0"
            Else
                Dim Dummyvariable As Double
                If Double.TryParse(.EditText, Dummyvariable) = False Then

                    'Cancel the edit
                    Call ShowMessage("Only real numbers are allowed for constants. Please enter a new constant.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                    eventArgs.Cancel = True
                    Exit Sub

                End If

            End If

            RowType = .RowData(eventArgs.Row)
            'Get the row type
            'It is:
            '[Row type, i.e. Flow = 0, Pressure = 1]
            '100s for head-loss constants
            RowType = Int(RowType / 100)
            eventArgs.Cancel = False
        End With

    End Sub

    ''' <summary>
    ''' Nothing checks the text box here: the curve is redrawn in mode 0 with whatever MaxGraphX the
    ''' box holds. Only a later constant edit in AfterEdit resets a non-positive value to 50.
    ''' </summary>
    Private Sub BTN_UpdateGraph_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_UpdateGraph.Click

        'Set the max x value
        FormJctObj.SpecificJunctionType.MaxGraphX = CSingle(Me.TXT_MaxAxisValue.Text, False, False)

        'Draw the fit equation
        Call DisplaySpecWinCurveData(CType(Me, iSpecWinCurveData), FormJctObj, 0)

    End Sub

    ''' <summary>
    ''' Marks the dialog cancelled and resets SuppressClearOutput. Design alerts saved in SaveDAIDs
    ''' are put back only when CurrentJctIndex is positive. Close then raises FormClosing, which
    ''' disposes the controls.
    ''' </summary>
    Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click

        Cancelled = True

        Me.DialogResult = DialogResult.Cancel
        SuppressClearOutput = False
        If CurrentJctIndex > 0 Then JctObj(CurrentJctIndex).RestoreDesignAlerts(SaveDAIDs, NumSaveDAIDs)
        Me.Close()

    End Sub

    Private Sub BTN_ClearText_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ClearText.Click

        ' Clearing from the button refreshes the Notes tab marker at once, without waiting for the
        ' notes box to lose focus.
        Me.TXT_Notes.Text = ""
        Call CheckNotesOnTab(Me.TAB_Notes, Me.TXT_Notes.Text)

    End Sub

    Private Sub TXT_Notes_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_Notes.Leave

        ' Refreshes the Notes tab marker from the current text each time the notes box loses
        ' focus.
        Call CheckNotesOnTab(Me.TAB_Notes, Me.TXT_Notes.Text)

    End Sub

End Class
