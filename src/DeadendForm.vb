' Edits one junction through a scratch CJctCommon held in FormJctObj, which is initialized as
' junction type 11. Setup runs in a fixed order: SetupFormBeforeLoad builds FormJctObj, then
' New_JctLoad copies the stored junction (or the template in JctObj(0)) into it, then
' Load_DeadEndData pushes its values into the controls, and only then are entry snapshots taken.
' On OK or Jump, UnloadJctData validates the boxes, Transfer_DeadEnd_Data pulls the controls back
' into FormJctObj, and only then is FormJctObj copied into JctObj(CurrentJctIndex). The
' iCommonJunctionForm properties hand this form's controls to shared helpers such as
' LoadCommonJctData, XferCommonJctData and ChkJctNum; some of them return fresh, unattached
' controls instead. LoadFlag is shared state that tells change handlers to ignore events raised
' while the form is being filled. Design-alert check changes bypass FormJctObj and go straight to
' JctObj, so Cancel has to restore them from SaveDAIDs.
Imports VB = Microsoft.VisualBasic

Partial Friend Class DeadendForm
    Inherits System.Windows.Forms.Form
    Implements iCommonJunctionForm

    ''' <summary>
    ''' Backing field for FormUsage. Set it through the property so the global-edit tab rule in the
    ''' setter runs.
    ''' </summary>
    Private mvarFormUsage As specwinUsageEnum

    'for custom junctions
    Private CloseFormFlag As Boolean

    ''' <summary>
    ''' An Integer used as a Boolean: Not flips 0 to -1 and -1 to 0, and the tests "HighlightOn =
    ''' True" compare against -1. For example, 0 becomes -1 after one F2 and goes back to 0 after a
    ''' second.
    ''' </summary>
    Private HighlightOn As Integer

    ''' <summary>
    ''' A scratch copy that all controls load from and transfer into. SetFormObj replaces it at
    ''' setup and on a same-type jump. It reaches JctObj only through CopyMeFrom in UnloadJctData.
    ''' </summary>
    Friend FormJctObj As CJctCommon

    ''' <summary>
    ''' True only after the Cancel button. SetupFormBeforeLoad resets it to False.
    ''' </summary>
    Friend Cancelled As Boolean
    ''' <summary>
    ''' A nonzero jump index means a target was already picked (F5 does this), so BTN_Jump_Click
    ''' does not show the finder. After the form closes with OK, these fields tell the caller which
    ''' object to open next.
    ''' </summary>
    Friend JumpToJctIndex As Integer
    Friend JumpToPipeIndex As Integer

    ''' <summary>
    ''' Zero means the form edits the template object JctObj(0) (global edit, custom review or
    ''' last-used data), not a placed junction. Many steps test "&gt; 0" to skip junction-only work.
    ''' </summary>
    Friend CurrentJctIndex As Integer 'jct index to be edited

    ''' <summary>
    ''' Captured in SetupFormBeforeLoad after loading finishes. UnloadJctData compares them with the
    ''' edited object so that only user changes affect the save state.
    ''' </summary>
    Dim FullBuildStringUponFormEntry As String
    Dim OutputDependentBuildStringUponEntry As String

    ''' <summary>
    ''' Keeps ModelSavedFlag unless a normal-usage UnloadJctData sets it. It is reset to
    ''' ModelSavedFlag when the user cancels at the clear-output prompt.
    ''' </summary>
    Public ModelSavedStateAfterClose As ModelSaveFlagEnum = ModelSavedFlag

    ''' <summary>
    ''' While True, the custom-list, same-as and highlight-toggle handlers do nothing. This stops
    ''' control updates made during a reload from starting another copy or reload.
    ''' </summary>
    Private LoadFlag As Boolean
    ''' <summary>
    ''' Receives the custom type's build string each time LoadDataFromCustomObj copies custom data
    ''' in.
    ''' </summary>
    Private OriginalCustomData As String = ""

    'Save DAID so dialog can be cancelled
    Dim NumSaveDAIDs As Integer
    ''' <summary>
    ''' Indexed 1 to NumSaveDAIDs, and index 0 is never filled. Load_DeadEndData fills it from
    ''' FormJctObj, and BTN_Cancel_Click gives it to RestoreDesignAlerts.
    ''' </summary>
    Dim SaveDAIDs() As Integer

    Public Sub cSetupFormBeforeLoad() Implements iCommonJunctionForm.cSetupFormBeforeLoad
        ' Callers must set CurrentJctIndex and FormUsage (through the interface properties) before
        ' calling this, because New_JctLoad branches on both.
        SetupFormBeforeLoad()
    End Sub

    Public Property cJumpToPipeIndex() As Integer Implements iCommonJunctionForm.cJumpToPipeIndex
        Get
            ' Lets the caller read back the pipe chosen as the jump target after the form closes
            ' with OK.
            cJumpToPipeIndex = JumpToPipeIndex
        End Get
        Set(ByVal value As Integer)
            JumpToPipeIndex = value
        End Set
    End Property

    Public Property cJumpToJctIndex() As Integer Implements iCommonJunctionForm.cJumpToJctIndex
        Get
            ' Lets the caller read back, or preset, the junction chosen as the jump target.
            cJumpToJctIndex = JumpToJctIndex
        End Get
        Set(ByVal value As Integer)
            JumpToJctIndex = value
        End Set
    End Property

    Public ReadOnly Property cCMB_CustomList() As AFTComboBox Implements iCommonJunctionForm.cCMB_CustomList
        Get
            cCMB_CustomList = CMB_CustomList
        End Get
    End Property

    Public ReadOnly Property cCMB_Name() As AFTComboBox Implements iCommonJunctionForm.cCMB_Name
        Get
            cCMB_Name = CMB_Name
        End Get
    End Property

    Public Property cCurrentJctIndex() As Integer Implements iCommonJunctionForm.cCurrentJctIndex
        Get
            ' Setting this before cSetupFormBeforeLoad chooses which stored junction gets copied
            ' into FormJctObj.
            cCurrentJctIndex = CurrentJctIndex
        End Get
        Set(ByVal value As Integer)
            CurrentJctIndex = value
        End Set
    End Property

    Public Property cFormUsage() As GlobalMod.specwinUsageEnum Implements iCommonJunctionForm.cFormUsage
        Get
            ' Goes through FormUsage, not the field, so a global-edit value set through the
            ' interface still hides the status tab.
            cFormUsage = FormUsage
        End Get
        Set(ByVal value As GlobalMod.specwinUsageEnum)
            FormUsage = value
        End Set
    End Property

    Public Property cRawDataFileName() As String Implements iCommonJunctionForm.cRawDataFileName
        Get
            ' No file name is kept, and any value assigned is discarded.
            Return ""
        End Get
        Set(ByVal value As String)
        End Set
    End Property

    Public ReadOnly Property cTXT_JctNumber() As TextBox Implements iCommonJunctionForm.cTXT_JctNumber
        Get
            cTXT_JctNumber = TXT_JctNumber
        End Get
    End Property

    Public ReadOnly Property cCHK_DefaultIconSize() As CheckBox Implements iCommonJunctionForm.cCHK_DefaultIconSize
        Get
            cCHK_DefaultIconSize = CHK_DefaultIconSize
        End Get
    End Property

    Public ReadOnly Property cCHK_DisplayName() As CheckBox Implements iCommonJunctionForm.cCHK_DisplayName
        Get
            cCHK_DisplayName = CHK_DisplayName
        End Get
    End Property

    Public ReadOnly Property cCHK_DisplayNumber() As CheckBox Implements iCommonJunctionForm.cCHK_DisplayNumber
        Get
            cCHK_DisplayNumber = CHK_DisplayNumber
        End Get
    End Property

    Public ReadOnly Property cCHK_ElevationSame() As CheckBox Implements iCommonJunctionForm.cCHK_ElevationSame
        Get
            ' Creates a new, unattached checkbox on every read. Whatever a shared helper sets on
            ' it is lost, and reads see only default values.
            cCHK_ElevationSame = New CheckBox
        End Get
    End Property

    Public ReadOnly Property cCMB_ElevationUnits() As AFTComboBox Implements iCommonJunctionForm.cCMB_ElevationUnits
        Get
            cCMB_ElevationUnits = CMB_ElevationUnits
        End Get
    End Property

    Public ReadOnly Property cCMB_IconSize() As AFTComboBox Implements iCommonJunctionForm.cCMB_IconSize
        Get
            cCMB_IconSize = CMB_IconSize
        End Get
    End Property

    Public ReadOnly Property cCMB_InitialPressureUnits() As AFTComboBox Implements iCommonJunctionForm.cCMB_InitialPressureUnits
        Get
            cCMB_InitialPressureUnits = CMB_InitialPressureUnits
        End Get
    End Property

    Public ReadOnly Property cCMB_InitialTemperatureUnits() As AFTComboBox Implements iCommonJunctionForm.cCMB_InitialTemperatureUnits
        Get
            cCMB_InitialTemperatureUnits = CMB_InitialTemperatureUnits
        End Get
    End Property

    Public ReadOnly Property cFormJCTObj() As CJctCommon Implements JUNCTION.iCommonJunctionForm.cFormJCTObj
        Get
            ' Gives the shared helpers the scratch object, not JctObj, so their writes stay
            ' cancellable until UnloadJctData.
            cFormJCTObj = FormJctObj
        End Get
    End Property

    Public ReadOnly Property cFRM_Icon() As System.Windows.Forms.GroupBox Implements iCommonJunctionForm.cFRM_Icon
        Get
            cFRM_Icon = FRM_Icon
        End Get
    End Property

    Public ReadOnly Property cIMG_Icon() As System.Windows.Forms.PictureBox Implements iCommonJunctionForm.cIMG_Icon
        Get
            cIMG_Icon = IMG_Icon
        End Get
    End Property

    Public ReadOnly Property cLBL_IconSize() As System.Windows.Forms.Label Implements iCommonJunctionForm.cLBL_IconSize
        Get
            cLBL_IconSize = LBL_IconSize
        End Get
    End Property

    Public ReadOnly Property cLBL_InitialTemperature() As System.Windows.Forms.Label Implements iCommonJunctionForm.cLBL_InitialTemperature
        Get
            cLBL_InitialTemperature = LBL_InitialTemperature
        End Get
    End Property

    Public ReadOnly Property cTab_Specs() As RENVEVIATabPage Implements iCommonJunctionForm.cTab_Specs
        Get
            ' Returns the notes tab page, not the TAB_Specs tab control, so helpers that mark this
            ' tab change the Notes tab.
            cTab_Specs = TAB_Notes
        End Get
    End Property

    Public ReadOnly Property cTXT_DesignFactorJct() As TextBox Implements iCommonJunctionForm.cTXT_DesignFactorJct
        Get
            ' A throwaway text box, like the other "New" getters below. Text written to it never
            ' reaches the form or the object through this form.
            cTXT_DesignFactorJct = New TextBox()
        End Get
    End Property

    Public ReadOnly Property cTXT_Elevation() As TextBox Implements iCommonJunctionForm.cTXT_Elevation
        Get
            cTXT_Elevation = TXT_Elevation
        End Get
    End Property

    Public ReadOnly Property cTXT_ElevationOut() As TextBox Implements iCommonJunctionForm.cTXT_ElevationOut
        Get
            ' Same pattern: a fresh text box on every read, so no outlet elevation is shown or
            ' collected here.
            cTXT_ElevationOut = New TextBox()
        End Get
    End Property

    Public ReadOnly Property cTXT_InitialPressure() As TextBox Implements iCommonJunctionForm.cTXT_InitialPressure
        Get
            cTXT_InitialPressure = TXT_InitialPressure
        End Get
    End Property

    Public ReadOnly Property cTXT_InitialTemperature() As TextBox Implements iCommonJunctionForm.cTXT_InitialTemperature
        Get
            cTXT_InitialTemperature = TXT_InitialTemperature
        End Get
    End Property

    Public ReadOnly Property cTXT_Notes() As TextBox Implements iCommonJunctionForm.cTXT_Notes
        Get
            cTXT_Notes = TXT_Notes
        End Get
    End Property

    Public ReadOnly Property cOPT_InitialPressureHead() As RadioButton Implements iCommonJunctionForm.cOPT_InitialPressureHead
        Get
            cOPT_InitialPressureHead = OPT_InitialPressure_Head
        End Get
    End Property
    Public ReadOnly Property cOPT_InitialPressurePressure() As RadioButton Implements iCommonJunctionForm.cOPT_InitialPressurePressure
        Get
            cOPT_InitialPressurePressure = OPT_InitialPressure_Pressure
        End Get
    End Property

    Public ReadOnly Property cOPT_ApplyTransientIgnore() As RadioButton Implements iCommonJunctionForm.cOPT_ApplyTransientIgnore
        Get
            ' The transient-option getters each return a new radio button, so Checked always reads
            ' back as False.
            cOPT_ApplyTransientIgnore = New RadioButton()
        End Get
    End Property
    Public ReadOnly Property cOPT_ApplyTransientNone() As RadioButton Implements iCommonJunctionForm.cOPT_ApplyTransientNone
        Get
            cOPT_ApplyTransientNone = New RadioButton()
        End Get
    End Property
    Public ReadOnly Property cOPT_ApplyTransientInfinitePipe() As RadioButton Implements iCommonJunctionForm.cOPT_ApplyTransientInfinitePipe
        Get
            cOPT_ApplyTransientInfinitePipe = New RadioButton()
        End Get
    End Property

    Public ReadOnly Property cOPT_SpecialCondition_None() As RadioButton Implements iCommonJunctionForm.cOPT_SpecialCondition_None
        Get
            ' The special-condition getters also hand out new, unattached radio buttons on every
            ' read.
            cOPT_SpecialCondition_None = New RadioButton()
        End Get
    End Property

    Public ReadOnly Property cOPT_SpecialCondition_Alt1() As RadioButton Implements iCommonJunctionForm.cOPT_SpecialCondition_Alt1
        Get
            cOPT_SpecialCondition_Alt1 = New RadioButton()
        End Get
    End Property

    Public ReadOnly Property cOPT_SpecialCondition_Alt2() As RadioButton Implements iCommonJunctionForm.cOPT_SpecialCondition_Alt2
        Get
            cOPT_SpecialCondition_Alt2 = New RadioButton()
        End Get
    End Property


    Public ReadOnly Property cCMB_BaseAreaType() As AFTComboBox Implements iCommonJunctionForm.cCMB_BaseAreaType
        Get
            ' The base-area getters below all return new controls, so base-area values set by
            ' shared code are discarded.
            cCMB_BaseAreaType = New AFTComboBox
        End Get
    End Property

    Public ReadOnly Property cTXT_UserBaseArea() As TextBox Implements iCommonJunctionForm.cTXT_UserBaseArea
        Get
            cTXT_UserBaseArea = New TextBox
        End Get
    End Property
    Public ReadOnly Property cCMB_UserBaseAreaUnits() As AFTComboBox Implements iCommonJunctionForm.cCMB_UserBaseAreaUnits
        Get
            cCMB_UserBaseAreaUnits = New AFTComboBox
        End Get
    End Property

    Public ReadOnly Property cTXT_BaseArea() As TextBox Implements iCommonJunctionForm.cTXT_BaseArea
        Get
            cTXT_BaseArea = New TextBox
        End Get
    End Property


    Public ReadOnly Property cLBL_ConnectedPipe_Upstream() As Label Implements JUNCTION.iCommonJunctionForm.cLBL_ConnectedPipe_Upstream
        Get
            cLBL_ConnectedPipe_Upstream = LBL_ConnectedPipe_Upstream
        End Get
    End Property

    Public ReadOnly Property cLBL_ConnectedPipe_Downstream() As Label Implements iCommonJunctionForm.cLBL_ConnectedPipe_Downstream
        Get
            cLBL_ConnectedPipe_Downstream = LBL_ConnectedPipe_Downstream
        End Get
    End Property

    Public ReadOnly Property cBTN_Constants() As Button Implements iCommonJunctionForm.cBTN_Constants
        Get
            ' A new button on every read, so enabling or hiding it has no visible effect.
            Return New Button
        End Get
    End Property

    Public ReadOnly Property cTXT_Loss() As TextBox Implements iCommonJunctionForm.cTXT_Loss
        Get
            ' The loss text box and label are fresh objects too, so loss data is never shown on
            ' this form.
            cTXT_Loss = New TextBox()
        End Get
    End Property

    Public ReadOnly Property cLBL_Loss() As Label Implements iCommonJunctionForm.cLBL_Loss
        Get
            cLBL_Loss = New Label()
        End Get
    End Property

    Private Sub ArrangeForm()
        ' Applies the shared form styles before the layout changes below.
        SetFormStyles(Me, 0)

        ' The head/pressure choice is hidden. DataOnCloseOK still passes
        ' OPT_InitialPressure_Pressure.Checked to CheckSpecWinPressure, so whatever state loading
        ' left it in still controls the pressure check.
        OPT_InitialPressure_Head.Visible = False
        OPT_InitialPressure_Pressure.Visible = False

        ' The Sizing tab stays visible only when no automated sizing is in use and the cost mode
        ' is full cost; it is then relabelled as a cost tab. In every other case it is hidden.
        If Not IsAutomatedSizingUsedAny() Then
            If FORMMDI.costcalcMode = costcalcmodeEnum.costcalcFullCost Then

                TAB_Sizing.Text = "Cost"
                OPT_IncludeCost_DoNotInclude.Text = "Do Not Inclu&de Cost in &Report"
                OPT_IncludeCost_CostReportOnly.Text = "Include Cost in &Report"
                ' Only two cost choices remain in this mode. An OptimizeFlag of 3 is shown as
                ' report-only by Load_DeadEndData.
                OPT_IncludeCost_All.Visible = False

                ' Shrinks the frame by 20 to take up the space of the hidden third option.
                FRM_Sizing.Height = FRM_Sizing.Height - 20

                FRM_Sizing.Text = "Cost Report"

            Else 'no sizing or cost used, so remove tab
                TAB_Sizing.TabVisible = False
            End If
        Else
            TAB_Sizing.TabVisible = False
        End If

        ' Sets one tab stop at 50 in the cost list so each cost line shows as aligned columns.
        Dim ColumnCount As Integer = SetTabStopsInAFTListBox(LST_CostsInfo, New Integer() {50})

        'set size of dialog if in ComplexityLimited mode
        If ComplexityLevel >= 100 Then
            ' At complexity 100 or above, the alerts, sizing and temperature inputs are hidden.
            ' The pressure boxes move down 5, the pressure frame takes the display frame's height,
            ' and the icon frame is placed 7 below it so no gap is left.
            TAB_DesignAlerts.TabVisible = False
            TAB_Sizing.TabVisible = False
            LBL_InitialTemperature.Visible = False
            TXT_InitialTemperature.Visible = False
            CMB_InitialTemperatureUnits.Visible = False
            TXT_InitialPressure.Top = TXT_InitialPressure.Top + 5
            CMB_InitialPressureUnits.Top = CMB_InitialPressureUnits.Top + 5
            FRM_InitialPressure.Height = FRM_Display.Height
            FRM_Icon.Top = FRM_InitialPressure.Top + FRM_InitialPressure.Height + 7
        End If

        'set start tab
        TAB_Specs.SelectedTab = TAB_Optional
    End Sub

    ''' <summary>
    ''' The Set accessor only hides the status tab. No value shows it again, so a form reused after
    ''' global edit keeps it hidden.
    ''' </summary>
    Public Property FormUsage() As specwinUsageEnum
        Get
            FormUsage = mvarFormUsage
        End Get
        Set(ByVal Value As specwinUsageEnum)
            mvarFormUsage = Value

            If mvarFormUsage = specwinUsageEnum.specwinUsageGlobalEdit Then
                TAB_Status.TabVisible = False
            End If
        End Set
    End Property

    Private Sub UpdateStatusList()
        If EXE_Mode Then On Error Resume Next
        ' Passes False so the change tag is not touched. The status list then reflects unsaved
        ' edits without marking the junction as changed.
        Transfer_DeadEnd_Data(False)

        With FormJctObj
            ' The status text is built from the scratch object, not from the stored junction.
            .ShowSpecWindowStatus(LST_Undefined)
        End With
    End Sub

    Private Sub SetupReadOnly()
        'no buttons other than close, and no changes can be made
        'do not set data in read only mode
        BTN_OK.Visible = False
        ' Close is the only exit, and it goes through BTN_Cancel_Click, which restores design
        ' alerts.
        BTN_Cancel.Text = "Close"

        BTN_Jump.Enabled = False

        'set warning label
        With LBL_ReadOnly
            ' Puts the read-only warning in the spot the hidden OK button used.
            .Left = BTN_OK.Left
            .Top = BTN_OK.Top
            .Visible = True
        End With
    End Sub

    Private Sub BTN_Cancel_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles BTN_Cancel.Click
        ' SuppressClearOutput is set True in SetupFormBeforeLoad, so every exit from the form has
        ' to clear it.
        Cancelled = True
        SuppressClearOutput = False
        ' Undoes the design-alert changes that LST_DesignAlerts_ItemCheck wrote straight into the
        ' stored junction. The template at index 0 is not restored here.
        If CurrentJctIndex > 0 Then JctObj(CurrentJctIndex).RestoreDesignAlerts(SaveDAIDs, NumSaveDAIDs)
        ' go by the user's first answer, do not ask again 
        Me.Close()
    End Sub

    Private Sub BTN_ChangeIcon_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles BTN_ChangeIcon.Click
        ' The new icon goes into FormJctObj, so it is kept only if the form closes through
        ' UnloadJctData.
        ChangeJctIcon(IMG_Icon, FormJctObj)
    End Sub

    Private Sub BTN_ClearText_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles BTN_ClearText.Click
        TXT_Notes.Text = ""
        ' Updates the notes-tab marker right away, so clearing the text does not wait for
        ' TXT_Notes_Leave.
        CheckNotesOnTab(TAB_Notes, TXT_Notes.Text)
    End Sub

    Private Sub BTN_SetJctCost_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles BTN_SetJctCost.Click
        Dim RetValue As DialogResult
        ' JctObj(0) is the exchange slot that the cost manager edits (it is given index 0). With a
        ' placed junction, the slot is rebuilt from the current edits. With index 0, the existing
        ' template in the slot is used as it is.
        If CurrentJctIndex > 0 Then 'copy over data to temp object
            JctObj(0) = Nothing
            JctObj(0) = New CJctCommon
            JctObj(0).InitializeJctType(FormJctObj.JctType)
            JctObj(0).CopyMeFrom(FormJctObj, 9)
        End If

        Dim CostApplyForm As New CostApplyMgrForm
        ' Opens the cost manager on junction slot 0, the temporary copy prepared above.
        CostApplyForm.SetupForm(objtypesEnum.objtypeJct, 0)
        RetValue = CostApplyForm.ShowDialog(Me)

        If RetValue = Windows.Forms.DialogResult.OK Then
            'set to jct obj
            FormJctObj.CopyMeFrom(JctObj(0), 9)
            ' Refreshes the cost list from the updated scratch object.
            FillJctCostInfo(LST_CostsInfo, FormJctObj)
        Else
            'do not copy back
        End If
        CostApplyForm.Dispose()
    End Sub

    Private Sub TXT_Notes_Leave(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles TXT_Notes.Leave
        ' Keeps the notes tab marker in step with whether any notes text remains.
        CheckNotesOnTab(TAB_Notes, TXT_Notes.Text)
    End Sub

    Private Sub BTN_Help_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles BTN_Help.Click
        Dialog.Get_Help(512)
    End Sub

    Private Sub BTN_Jump_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles BTN_Jump.Click
        Dim JumpForm As New FindFrm

        ' Under EXE_Mode, runtime errors in the jump steps are skipped instead of stopping the
        ' form.
        If EXE_Mode Then On Error Resume Next

        ' The current edits are committed before leaving. If validation fails, or the user cancels
        ' at the clear-output prompt, any preset target is cleared so a later F5 or click starts
        ' fresh.
        If Not UnloadJctData() Then
            JumpToJctIndex = 0
            JumpToPipeIndex = 0
            JumpForm.Dispose()
            Exit Sub
        End If

        ' Kept because a same-type jump changes CurrentJctIndex before the comparisons below are
        ' finished.
        Dim OriginalIndex As Integer = CurrentJctIndex

        ' When F5 has preset a target, the finder is never shown. Its DialogResult then stays at
        ' the form default of None, so control falls through to the index checks below.
        If JumpToPipeIndex = 0 And JumpToJctIndex = 0 Then
            JumpForm.ShowJump(Me)
            JumpForm.ShowDialog(Me)
        ElseIf JumpToPipeIndex > 0 Then 'user has already selected a jump value
            JumpForm.JumpToPipeIndex = JumpToPipeIndex
            JumpForm.JumpToJctIndex = 0
        ElseIf JumpToJctIndex > 0 Then
            JumpForm.JumpToPipeIndex = 0
            JumpForm.JumpToJctIndex = JumpToJctIndex
        End If

        ' Choosing the current junction counts the same as cancelling the finder. Cancel is
        ' disabled because UnloadJctData above has already committed the edits.
        If JumpForm.DialogResult = Windows.Forms.DialogResult.Cancel Or JumpForm.JumpToJctIndex = OriginalIndex Then
            'if originalIndex =  0, then canceled at a connected pipe, but need to get data key properties, label, data, clear undefined
            BTN_Cancel.Enabled = False
            JumpToPipeIndex = 0
            JumpToJctIndex = 0 'reset
        ElseIf JumpForm.JumpToJctIndex > 0 Then
            'if junctions are the same proceed, otherwise exit
            If JctObj(JumpForm.JumpToJctIndex).JctType = JctObj(OriginalIndex).JctType Then
                ' Same junction type: the form reloads in place. New_JctLoad re-enables Cancel and
                ' re-captures the design alerts for the new junction.
                SetFormObj() 'set to same type
                CurrentJctIndex = JumpForm.JumpToJctIndex
                FORMInput.JumpToJctIndex = CurrentJctIndex
                SelectObjectGraphics(CurrentJctIndex, False)
                New_JctLoad()

                JumpToPipeIndex = 0
                JumpToJctIndex = 0 'reset

            Else
                ' Different junction type: the target is stored and the form closes with OK, so
                ' the caller can open the matching form for it.
                JumpToJctIndex = JumpForm.JumpToJctIndex
                JumpToPipeIndex = JumpForm.JumpToPipeIndex
                FORMInput.JumpToJctIndex = JumpToJctIndex
                SelectObjectGraphics(JumpToJctIndex, False)

                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
                'creates a loop on itself
            End If

        Else
            ' Pipe target: pipe indexes are passed to SelectObjectGraphics as negatives, so pipe 7
            ' is selected as -7.
            JumpToJctIndex = JumpForm.JumpToJctIndex
            JumpToPipeIndex = JumpForm.JumpToPipeIndex
            FORMInput.JumpToPipeIndex = JumpToPipeIndex

            SelectObjectGraphics(JumpToPipeIndex * -1, False)

            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close() 'close immediatley, prevents error
            'created a loop on itself

        End If
        ' Also runs after Me.Close in the branches above, so the finder is disposed on every path
        ' that gets past the UnloadJctData check.
        JumpForm.Dispose()


    End Sub

    Private Sub BTN_OK_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles BTN_OK.Click
        ' A failed unload keeps the form open with the user's edits in place.
        If Not UnloadJctData() Then
            Exit Sub
        End If
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    '
    '
    '  End on Data Functions
    '
    '---------------------------------------------------------------------------
    Private Function DataOnCloseOK() As Integer
        ' Returns -1 when the boxes are acceptable and 0 on a user error. UnloadJctData treats
        ' only 0 as failure.
        If EXE_Mode Then On Error Resume Next
        DataOnCloseOK = -1

        CloseFormFlag = True

        ' Passed ByRef through every check. Once one check reports a problem, the later checks
        ' know a message has already been shown.
        Dim DisplayError As Boolean = False 'flags to display data error during writing to junction object,
        ' defined here so can be passed to multiple functions sequentially, that way only one error message

        If CurrentJctIndex > 0 Then
            ' An empty number box is refilled from the stored junction's number instead of being
            ' rejected. Junction 5, for example, gets "5" back.
            If String.IsNullOrEmpty(TXT_JctNumber.Text) Then
                TXT_JctNumber.Text = ToSTR(JctObj(CurrentJctIndex).Number)
            Else
                If GeneralDebugFlag = gendebugEnum.gendebugSpecWinClose Then
                    WriteDebugLineToFile("  Checking Jct Number", 0, "", 1, 0, False)
                End If
                ChkJctNum(Me, DisplayError)
            End If
        End If

        If GeneralDebugFlag = gendebugEnum.gendebugSpecWinClose Then
            WriteDebugLineToFile("  Checking Initial Temperature", 0, "", 1, 0, False)
        End If
        ' Temperature is checked before pressure. Both write their result into DisplayError.
        CheckSpecWinTemperature(TXT_InitialTemperature, CMB_InitialTemperatureUnits, DisplayError)

        If GeneralDebugFlag = gendebugEnum.gendebugSpecWinClose Then
            WriteDebugLineToFile("  Checking Initial Pressure", 0, "", 1, 0, False)
        End If
        ' The last argument says whether the pressure option (not head) is selected, and that
        ' decides how the value is checked.
        CheckSpecWinPressure(TXT_InitialPressure, CMB_InitialPressureUnits, "Initial pressure", DisplayError, OPT_InitialPressure_Pressure.Checked)

        If GeneralDebugFlag = gendebugEnum.gendebugSpecWinClose Then
            WriteDebugLineToFile("  Setting flags", 0, "", 1, 0, False)
        End If

        If Not CloseFormFlag Then
            DisplayError = True
        End If

        If DisplayError Then
            ' Any problem reported above turns the -1 default into 0.
            DataOnCloseOK = 0 'return userError
        End If

    End Function

    Private Sub DeadendForm_DoubleClick(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles Me.DoubleClick
        ' A double-click on the form acts as F2 and toggles input highlighting.
        DeadendForm_KeyDown(Me, New KeyEventArgs(Keys.F2))
    End Sub

    Private Sub CHK_DefaultIconSize_CheckStateChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles CHK_DefaultIconSize.CheckStateChanged
        ' The size combo is enabled only while the default-size box is unchecked, and the label
        ' follows the combo.
        LBL_IconSize.Enabled = Not CBoolean(ToSTR(CHK_DefaultIconSize.CheckState))
        CMB_IconSize.Enabled = LBL_IconSize.Enabled
        If CHK_DefaultIconSize.CheckState = CheckState.Unchecked Then
            Try
                ' On uncheck, the combo starts at the workspace default size. Errors in this
                ' lookup are ignored and leave the selection as it was.
                CMB_IconSize.SelectedIndex = JUNCTION.GetWSJctIconSizeIndex(COMPDATA.WorkspacePref.JunctionIconSize)
            Catch e As Exception
                'not set, but if error, do nothing
            End Try
        End If

    End Sub

    Private Sub SetFormObj()
        ' Discards any earlier scratch object so data from a previous junction does not carry into
        ' the next one.
        FormJctObj = Nothing
        FormJctObj = New CJctCommon
        ' The temporary flag is set before the type is initialized, so initialization already sees
        ' it as temporary.
        FormJctObj.ThisIsATempObj = True
        FormJctObj.InitializeJctType(11)

    End Sub

    Public Sub cShowCustomJctEdit(ByRef CustomIndex As Integer) Implements iCommonJunctionForm.cShowCustomJctEdit
        If EXE_Mode Then On Error Resume Next
        ' Called by the shared code to load a custom type into the form directly, using the same
        ' path as the custom-list combo.
        LoadDataFromCustomObj(CustomIndex)
    End Sub

    Private Sub FrmClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        'get rid of static dynamic controls when form closes
        Try
            ' Errors while disposing are ignored so they do not stop the form from closing.
            DisposeControls(Me)

        Catch ex As Exception

        End Try
    End Sub

    Private Sub DeadendForm_KeyDown(ByVal eventSender As Object, ByVal eventArgs As KeyEventArgs) Handles Me.KeyDown
        Dim KeyCode As Integer = eventArgs.KeyCode
        ' KeyData carries the modifier bits above the low 16 bits, so dividing by &H10000 moves
        ' them down.
        Dim Shift As Integer = eventArgs.KeyData \ &H10000

        If KeyCode = System.Windows.Forms.Keys.F2 Then 'check highlight
            ' Each F2 flips the local flag. If it no longer matches the global
            ' ParameterData.Highlight, the menu toggle is called so the global setting follows.
            HighlightOn = Not HighlightOn
            If HighlightOn <> ParameterData.Highlight Then
                GlobalMod.FORMMDI.MNU_OptionsHighlight(True)
            End If


            Dim HighlightColor As Color
            Dim LabelColor As Color

            If HighlightOn = True Then
                HighlightColor = GetHighlightColor() 'color
                LabelColor = HighlightColor

                'set labels to highlight color
                If Not EmptyString(LBL_ConnectedPipe_Upstream.Text) Then
                    LBL_ConnectedPipe_Upstream.BackColor = HighlightColor
                End If
                If Not EmptyString(LBL_ConnectedPipe_Downstream.Text) Then
                    LBL_ConnectedPipe_Downstream.BackColor = HighlightColor
                End If

            Else
                ' Turning highlighting off resets both pipe labels and the elevation box to the
                ' normal system colours.
                HighlightColor = System.Drawing.SystemColors.Window
                LabelColor = System.Drawing.SystemColors.Control
                LBL_ConnectedPipe_Upstream.BackColor = LabelColor
                LBL_ConnectedPipe_Downstream.BackColor = LabelColor

            End If

            TXT_Elevation.BackColor = HighlightColor

        ElseIf eventArgs.Modifiers = Keys.Control And eventArgs.KeyCode = Keys.K Then 'prevent to map to highlight in another window
            ' Ctrl+K is swallowed here so it does not go on to trigger highlighting through
            ' another window.
            Exit Sub
        ElseIf KeyCode = System.Windows.Forms.Keys.F5 And _
                        GlobalMod.MaxJctIndex > 1 And FormUsage <> specwinUsageEnum.specwinUsageNormalNoJump Then
            ' F5 needs more than one junction and a usage that allows jumping. The modifier keys
            ' choose the sign of the index and the flag given to FindNextJct. The result is preset
            ' as the jump target, and the Jump click then runs without showing the finder.
            Select Case eventArgs.Modifiers
                Case Keys.Control
                    Me.JumpToJctIndex = FindNextJct(-CurrentJctIndex, False)
                Case Keys.Shift
                    Me.JumpToJctIndex = FindNextJct(CurrentJctIndex, True)
                Case Keys.Shift Or Keys.Control
                    Me.JumpToJctIndex = FindNextJct(-CurrentJctIndex, True)
                Case Else
                    Me.JumpToJctIndex = FindNextJct(CurrentJctIndex, False)
            End Select
            BTN_Jump_Click(BTN_Jump, New System.EventArgs())

            KeyCode = 0
        ElseIf eventArgs.KeyCode = System.Windows.Forms.Keys.F1 Then
            ' F1 opens the same help topic as the Help button.
            BTN_Help_Click(BTN_Help, New System.EventArgs())
            KeyCode = 0
        End If
    End Sub

    Private Sub DeadendForm_Load(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles MyBase.Load
        ' Only fonts are set at load. All data setup is done earlier, in SetupFormBeforeLoad.
        SetFonts(CType(Me, System.Windows.Forms.ContainerControl))
    End Sub

    Private Sub SetupFormBeforeLoad()
        ' Resets the exit and jump state so a form object that is shown again does not act on old
        ' values.
        Cancelled = False
        JumpToJctIndex = 0
        JumpToPipeIndex = 0
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        ' FormJctObj must exist before New_JctLoad, which copies into it.
        SetFormObj()

        SetTabIconImages()
        TAB_Specs.ImageList = TabIcons

        New_JctLoad()

        ' Layout runs after loading, so tab visibility set here overrides anything loading did.
        ArrangeForm()

        ' Set True while the form is open and cleared again by Cancel.
        SuppressClearOutput = True

        ' Snapshots are taken after loading. UnloadJctData compares them so that only user edits
        ' count, first with the full build string and then with the output-dependent one.
        FullBuildStringUponFormEntry = FormJctObj.BuildData(False, False)
        OutputDependentBuildStringUponEntry = FormJctObj.BuildData(False, True)

    End Sub

    Private Sub Load_DeadEndData()
        If EXE_Mode Then On Error Resume Next

        Dim Index1 As Integer, Index2 As Integer

        ' Fills the name controls before the per-type data below.
        SetupJctName(Me)

        If CurrentJctIndex > 0 Then
            ' Pipe labels are set only for placed junctions. For the template, SetGlblEdt has
            ' already set them to "None".
            SetConnectedPipeLabels()
        End If

        With FormJctObj.JDeadEnd
            'options
            Call ClearOptions(FRM_Sizing)
            ' Maps the stored flag to the cost options: 0 is do-not-include, 2 is report-only, and
            ' 3 is shown as report-only when no automated sizing is used. Any other value leaves
            ' all options cleared.
            Select Case .OptimizeFlag
                Case 0
                    OPT_IncludeCost_DoNotInclude.Checked = True
                Case 2
                    OPT_IncludeCost_CostReportOnly.Checked = True
                Case 3
                    If Not IsAutomatedSizingUsedAny() Then
                        OPT_IncludeCost_CostReportOnly.Checked = True
                    End If
            End Select

            FillJctCostInfo(LST_CostsInfo, FormJctObj)

        End With ' FormJctObj.JDeadEnd

        'design alerts
        With FormJctObj
            ' Re-captured on every load, including custom and same-as loads. Cancel therefore
            ' restores the alert IDs of the data most recently loaded into the form.
            NumSaveDAIDs = .NumDesignAlerts
            ReDim SaveDAIDs(NumSaveDAIDs)
            For Index1 = 1 To .NumDesignAlerts
                SaveDAIDs(Index1) = .DesignAlertSetID(Index1)
            Next Index1

            ' Rebuilds the alert list, then checks only the alerts stored with version 2 or
            ' higher. Older entries stay in SaveDAIDs but show as unchecked.
            DesignAlertMgr.FillDesignAlertCheckedList(Me.LST_DesignAlerts, 1, False)
            For Index1 = 1 To .NumDesignAlerts
                If .DesignAlertVersion(Index1) >= 2 Then
                    Index2 = Find_ListBox_ItemData_ListIndex(Me.LST_DesignAlerts, .DesignAlertSetID(Index1))
                    If Index2 >= 0 Then
                        Me.LST_DesignAlerts.SetItemChecked(Index2, True)
                    End If
                End If
            Next Index1
        End With

        ' The shared loader reads and fills the common controls through the interface properties
        ' above.
        LoadCommonJctData(Me)


        ' Sets the alerts-tab marker from the check states just loaded.
        CheckDesignAlertsOnTab()

    End Sub

    Private Sub New_JctLoad()
        ' Under EXE_Mode, load errors are skipped so the form still opens with whatever data did
        ' load.
        If EXE_Mode Then On Error Resume Next

        ' Enabled again on every load, because a same-type jump may have disabled it.
        BTN_Cancel.Enabled = True
        ' Blocks the combo handlers while the lists and controls are being refilled.
        LoadFlag = True

        If CurrentJctIndex = 0 Then
            'want to use last dead end data
            SetGlblEdt() 'clear smartlabel refs, junction numbers

            ' Custom review copies the full template with mode 1. Other template uses take only
            ' its icon and rotation, though global edit then copies the full template as well.
            If FormUsage = specwinUsageEnum.specwinUsageCustomJctReview Then
                FormJctObj.CopyMeFrom(JctObj(0), 1)
            Else
                With FormJctObj
                    .IconIndex = JctObj(0).IconIndex
                    .IconRotation = JctObj(0).IconRotation
                End With

                'connected pipes not set, but must make sure null
            End If

            If FormUsage = specwinUsageEnum.specwinUsageGlobalEdit Then
                FormJctObj.CopyMeFrom(JctObj(0), 1)
            End If
        Else 'defined values
            'set every value, then reset default values that have not yet been set
            With JctObj(CurrentJctIndex)
                ' Refreshes the stored junction's pipe references before it is copied, so the
                ' scratch copy and the pipe labels use current connections.
                Dim RetValue As Integer = .SetConnectedPipes(True) 'set the pipe label refs if no Error
            End With

            FormJctObj.CopyMeFrom(JctObj(CurrentJctIndex), 1)

            TXT_JctNumber.Text = ToSTR(FormJctObj.Number)
            ' The scratch object takes the real index, and its parent index is stored as a
            ' negative number, so index 4 gives -4.
            FormJctObj.JctIndex = CurrentJctIndex

            'Make pipe undefined flag negative
            FormJctObj.SpecificJunctionType.ParentJctIndex = -(CurrentJctIndex)

        End If

        Load_Temperature_Units(CMB_InitialTemperatureUnits)
        LoadCustomData(CMB_CustomList, 11)
        LoadJctsIntoCombo(CMB_SameAs, 11, False, FormJctObj.Number, False, False, True, False)

        ' Looks up a base-scenario parent by junction number. When one is found, it is offered as
        ' the first same-as entry, with its array index as the item value.
        Dim BaseParentIndex As Integer = ScenarioMgr.FindParentArrayIndex(1, JctObj(CurrentJctIndex).Number)
        If BaseParentIndex > 0 Then
            CMB_SameAs.AFTListInsert(0, "Parent Junction Data", BaseParentIndex)
            ' Clears the selection so the combo starts blank and the inserted entry is not applied
            ' straight away.
            CMB_SameAs.SelectedIndex = -1
        End If

        Load_DeadEndData()

        ' Review usages and read-only scenarios show the data without OK. NoJump keeps editing but
        ' disables Jump.
        If FormUsage = specwinUsageEnum.specwinUsageDataReview Or _
                FormUsage = specwinUsageEnum.specwinUsageCustomJctReview Then
            SetupReadOnly()
        ElseIf ScenarioMgr.ActiveScenario.ReadOnlyScenarioFlag > 0 Then
            SetupReadOnly()
        ElseIf FormUsage = specwinUsageEnum.specwinUsageNormalNoJump Then
            BTN_Jump.Enabled = False
        End If

        ' Starts from the global highlight state. The F2 call flips the flag and then paints or
        ' clears the colours to match.
        HighlightOn = CheckHighlight()
        DeadendForm_KeyDown(Me, New KeyEventArgs(Keys.F2))

        ' Released only after the highlight pass, so the handlers that check LoadFlag skip
        ' everything done during the load.
        LoadFlag = False

        'set parameters for NodeData
        If String.IsNullOrEmpty(TXT_Elevation.Text) Then
            ' With no elevation loaded, the last-used elevation and units fill the box.
            SetLastElevationData(CMB_ElevationUnits, TXT_Elevation)
        End If

        ' Resets the wait cursor that may have been set while the form opened.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub


    Private Sub ToggleHighlightTwice()

        ' During a load, New_JctLoad does its own highlight pass.
        If LoadFlag Then Exit Sub

        ' Two toggles leave HighlightOn as it was, but clear and then repaint the colours on
        ' controls that were just reloaded.
        DeadendForm_KeyDown(Me, New KeyEventArgs(Keys.F2))
        DeadendForm_KeyDown(Me, New KeyEventArgs(Keys.F2))
    End Sub

    Private Sub SetConnectedPipeLabels()
        If EXE_Mode Then On Error Resume Next

        Dim ValueNumber As Integer

        ' Both labels come from the single value PipeNumber(1). 12 shows upstream "12" and
        ' downstream "None", -12 shows upstream "None" and downstream "12", and 0 shows "None" in
        ' both.
        ValueNumber = FormJctObj.PipeNumber(1)
        If ValueNumber > 0 Then
            LBL_ConnectedPipe_Upstream.Text = ToSTR(ValueNumber)
        Else
            LBL_ConnectedPipe_Upstream.Text = "None"
        End If

        If ValueNumber < 0 Then
            LBL_ConnectedPipe_Downstream.Text = ToSTR((Math.Abs(ValueNumber)))
        Else
            LBL_ConnectedPipe_Downstream.Text = "None"
        End If

    End Sub

    Private Sub SetGlblEdt()
        'when uing last deadend, do not want label references to connnected link
        'do not want junction number

        TXT_JctNumber.Text = ""
        ' The template has no number, so the number box and its label are disabled.
        TXT_JctNumber.Enabled = False
        LBL_JctNumber.Enabled = False

        ' Jump is turned off because the template has no place in the model to jump from.
        BTN_Jump.Enabled = False

        LBL_UpstreamPipe.Enabled = False
        LBL_DownstreamPipe.Enabled = False
        ' The pipe labels show "None" and are disabled. Their text is also what the right-click
        ' tooltips try to read as a pipe number.
        LBL_ConnectedPipe_Upstream.Text = "None"
        LBL_ConnectedPipe_Upstream.Enabled = False
        LBL_ConnectedPipe_Downstream.Text = "None"
        LBL_ConnectedPipe_Downstream.Enabled = False

    End Sub

    Private Sub Transfer_DeadEnd_Data(ByVal ChangeTag As Boolean)
        ' Under EXE_Mode, transfer errors are skipped so the rest of the data is still copied.
        If EXE_Mode Then On Error Resume Next
        Dim AlertItem As AFTListItem
        'transfer data from boxes/frames to object

        If GeneralDebugFlag = gendebugEnum.gendebugSpecWinClose Then
            ' ChangeTag is True only when called from UnloadJctData. Status and same-as transfers
            ' pass False so the change tag stays unchanged.
            WriteDebugLineToFile("  Calling common data transfer", 0, "", 1, 0, False)
        End If
        XferCommonJctData(Me, ChangeTag)

        '--------------------------------------------------------------------
        TransferOptimizationData()


        'deadend has no system defined data, so do not add to tempobj


        'add to formobject
        With FormJctObj
            ' The alerts are rebuilt from scratch out of the checked items, and each one is stored
            ' as version 2. That is the version Load_DeadEndData needs before it will check an
            ' alert again.
            .ClearAllDesignAlerts()
            For Each AlertItem In Me.LST_DesignAlerts.CheckedItems
                .AddDesignAlert(AlertItem.Value, 2, objtypesEnum.objtypeJct)
            Next AlertItem
        End With

    End Sub

    Private Sub CheckDesignAlertsOnTab()

        With TAB_DesignAlerts
            ' The tab text is only trimmed. The icon, not the text, shows whether alerts are set.
            .Text = TAB_DesignAlerts.Text.Trim()
            If LST_DesignAlerts.CheckedItems.Count > 0 Then
                ' Icon 3 of the tab image list when any alert is checked, and -1 (no icon) when
                ' none are.
                .ImageIndex = 3
            Else
                .ImageIndex = -1
            End If
        End With
    End Sub

    Private Sub CMB_CustomList_SelectedIndexChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles CMB_CustomList.SelectedIndexChanged
        ' Under EXE_Mode, errors while loading a custom type are skipped.
        If EXE_Mode Then On Error Resume Next

        Dim ErrorMsg As String = ""
        Dim JctDataIndex As Integer 'pointer to junction within custom list

        ' "(None)", no selection, or a load in progress all leave the form untouched.
        If CMB_CustomList.Text = "(None)" Or CMB_CustomList.SelectedIndex < 0 Then
            Exit Sub
        ElseIf LoadFlag Then
            Exit Sub
        End If

        ' Set before the lookup so any control changes made during the custom load are ignored.
        LoadFlag = True

        'when this occurs, transfer current data to the custom object
        'find name of custom junction and set to same object

        JctDataIndex = GetCustomCompIndex(CMB_CustomList.Text)

        ' An index of 0 or less means the name was not found. LoadFlag is reset here because
        ' LoadDataFromCustomObj, which would reset it, is not reached.
        If JctDataIndex <= 0 Then
            ErrorMsg = "Could not find specified custom junction type in user database."
            ShowMessage(ErrorMsg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            LoadFlag = False
            Exit Sub
        End If

        LoadDataFromCustomObj(JctDataIndex)

    End Sub

    Private Sub TransferOptimizationData()
        ' Under EXE_Mode, errors here are skipped and the flag stays as it was.
        If EXE_Mode Then On Error Resume Next

        With FormJctObj.JDeadEnd

            ' Radio states map back to flags 0, 2 and 3. If no option is checked, the flag keeps
            ' its earlier value.
            If OPT_IncludeCost_DoNotInclude.Checked Then
                .OptimizeFlag = 0
            ElseIf OPT_IncludeCost_CostReportOnly.Checked Then
                .OptimizeFlag = 2
            ElseIf OPT_IncludeCost_All.Checked Then
                .OptimizeFlag = 3
            End If

        End With 'With FormJctObj.JDeadEnd
    End Sub

    Private Sub LoadDataFromCustomObj(ByRef CustomIndex As Integer)
        ' Under EXE_Mode, errors are skipped so a partly loaded custom type still reaches the
        ' controls.
        If EXE_Mode Then On Error Resume Next

        LoadFlag = True

        ' Loads the custom type's stored data into memory before it is copied.
        CustomJctObj(CustomIndex).SetUpCustomData(0, "")

        'copy all custom data to the formobj to edit, except name
        FormJctObj.SetInternalToCustomJct(CustomJctObj(CustomIndex))

        ' Taken after the custom data has been copied in, so the string describes the custom
        ' type's own settings.
        OriginalCustomData = FormJctObj.JDeadEnd.BuildJctTypeData(True)

        ' The custom name is copied separately, because the internal copy above leaves the name
        ' out.
        FormJctObj.CustomName = CustomJctObj(CustomIndex).CustomName

        ' Writes the cost option shown on the form into the object before Load_DeadEndData reads
        ' it back. The user's cost choice therefore survives applying a custom type.
        TransferOptimizationData()

        'unload custom object to save memory
        CustomJctObj(CustomIndex).UnloadCustomData()

        ' Reloads every control, including the saved design-alert IDs, from the newly merged
        ' object.
        Load_DeadEndData()

        LoadFlag = False

        ' Reapplies highlight colours to the controls that were just refilled.
        If HighlightOn = True Then
            ToggleHighlightTwice()
        End If

    End Sub

    Private Function UnloadJctData() As Boolean
        Dim ErrorDAID As String = ""
        ' Sized from the parent junction count.
        Dim UnitCommonBoiler() As Boolean

        ReDim UnitCommonBoiler(ScenarioMgr.NumParentJcts)
        Dim BoilerCapacity As String = ""

        ' Under EXE_Mode, runtime errors from here on are skipped instead of stopping the unload.
        If EXE_Mode Then On Error Resume Next

        ' Validation runs before any transfer, so a rejected value never reaches FormJctObj.
        If DataOnCloseOK() = 0 Then
            UnloadJctData = False
            Exit Function
        End If

        If GeneralDebugFlag = gendebugEnum.gendebugSpecWinClose Then
            WriteDebugLineToFile("  Calling Data Transfer", 0, "", 1, 0, False)
        End If
        ' Passes True so this transfer updates the change tag, which the status and same-as
        ' transfers leave alone.
        Transfer_DeadEnd_Data(True)

        If FormUsage = specwinUsageEnum.specwinUsageNormal Then
            ' Compares the edited object with the entry snapshots. If the user cancels at the
            ' clear-output prompt, the save state is reset and the form stays open without copying
            ' anything.
            ModelSavedStateAfterClose = FormJctObj.GetSaveStateAndCheckForClearOutput_JunctionPropertyChanges(OutputDependentBuildStringUponEntry, FullBuildStringUponFormEntry)

            If ModelSavedStateAfterClose = ModelSaveFlagEnum.UserCanceledDataSaveAtClearOutputPrompt Then
                ModelSavedStateAfterClose = ModelSavedFlag
                UnloadJctData = False
                Exit Function
            End If
        End If

        ' Graphics are redrawn only when the icon size changed on a junction that is currently
        ' selected.
        If FormJctObj.ImageSize <> JctObj(CurrentJctIndex).ImageSize And JctObj(CurrentJctIndex).Selected Then
            GraphicsChange = True
        End If


        If GeneralDebugFlag = gendebugEnum.gendebugSpecWinClose Then
            WriteDebugLineToFile("  Copying TempObj to JctObj", 0, "", 1, 0, False)
        End If
        ' The commit step. With CurrentJctIndex 0 this overwrites the template object.
        JctObj(CurrentJctIndex).CopyMeFrom(FormJctObj, 2)

        If GeneralDebugFlag = gendebugEnum.gendebugSpecWinClose Then
            WriteDebugLineToFile("  Calling Final Xfer", 0, "", 1, 0, False)
        End If
        If FormUsage = specwinUsageEnum.specwinUsageNormal Then
            ' The final transfer runs only in normal usage. Review and global-edit uses skip it.
            DoFinalJctSpecXfer(CurrentJctIndex)
        End If

        With JctObj(CurrentJctIndex)

            ' Remembers this elevation and its units for new junctions only when that preference
            ' is 2.
            If ParameterData.ElevationSpecified = 2 Then
                ParameterData.LastElevation = .Elevation
                ParameterData.LastElevationUnits = .ElevationUnits
            End If

        End With 'With JctObj(CurrentJctIndex)

        UnloadJctData = True

    End Function
    ' End UnloadJctData

    Private Sub CMB_SameAs_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CMB_SameAs.KeyPress
        ' Blocks typing, so the combo can only be changed by picking from the list.
        e.Handled = True
    End Sub

    Private Sub CMB_SameAs_SelectedIndexChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles CMB_SameAs.SelectedIndexChanged

        Dim DataIndex As Integer 'pointer to junction within Jct data set
        Dim DataTag As Integer
        Dim ErrorMsg As String = ""



        ' Under EXE_Mode, errors during the copy are skipped.
        If EXE_Mode Then On Error Resume Next

        ' Ignores selection changes made while loading, such as the SelectedIndex = -1 in
        ' New_JctLoad.
        If LoadFlag Then Exit Sub

        ErrorMsg = CMB_SameAs.Text

        If String.IsNullOrEmpty(ErrorMsg) Then Exit Sub

        'find selected junction
        If ErrorMsg = "Parent Junction Data" And CMB_SameAs.SelectedIndex = 0 Then 'want to copy in base parent data
            ' The parent entry is handled only at position 0. Its item value is the parent array
            ' index, and the copy is made with tag 0 and the parent flag set.
            DataIndex = CMB_SameAs.AFTListSelectedValue
            CopyOtherJct(DataIndex, 0, True)
        Else


            ' For junction entries, the item value is a JctObj index, and that junction's number
            ' is passed on as the tag.
            DataIndex = CMB_SameAs.AFTListSelectedValue
            DataTag = JctObj(DataIndex).Number

            If DataIndex = CurrentJctIndex Then Exit Sub 'do no copy same object

            CopyOtherJct(DataIndex, DataTag, False)
        End If

        ' Clears the selection so the same entry can be picked again and still raise a change.
        CMB_SameAs.SelectedIndex = -1

        If HighlightOn = True Then
            ToggleHighlightTwice()
        End If

    End Sub

    Private Sub CopyOtherJct(ByRef OtherJctIndex As Integer, _
                             ByRef OtherJctTag As Integer, _
                             ByRef CopyParentData As Boolean)
        If EXE_Mode Then On Error Resume Next
        ' A zero index would make the template the source, so nothing is copied.
        If OtherJctIndex = 0 Then Exit Sub
        ' Parent data can only be copied for a placed junction, so the template refuses it.
        If CopyParentData And CurrentJctIndex = 0 Then Exit Sub

        'make a temp JctObj(0) with all data from both the common and other dialogs
        If CurrentJctIndex > 0 Or JctObj(0) Is Nothing Then 'do not erase underlying object unless it was temp
            JctObj(0) = Nothing
            JctObj(0) = New CJctCommon
            JctObj(0).InitializeJctType(11)
        End If

        ' The controls are transferred first so the same-as form starts from the current edits.
        ' False keeps the change tag unchanged.
        Transfer_DeadEnd_Data(False) 'don not want to change flag on last deadend
        ' Mode 5 is used both here and on the way back, so the same data set goes out and comes
        ' back.
        JctObj(0).CopyMeFrom(FormJctObj, 5)

        Dim SameAsForm As New PipeSameAsForm  'only difference is how it initializes object
        With SameAsForm
            .OtherObjTag = OtherJctTag
            .OtherObjIndex = OtherJctIndex

            If CopyParentData Then
                .OtherJctType = FormJctObj.JctType
                .ShowJctSameAsParent(Me)
            Else
                .ShowJctSameAs(Me)
            End If
            ' When cancelled, the temporary slot is released for placed junctions only. The
            ' template keeps its slot.
            If .Cancelled Then
                If CurrentJctIndex > 0 Then 'not possible to have been temp prior?
                    JctObj(0) = Nothing
                End If
                SameAsForm = Nothing
                Exit Sub
            End If
        End With
        SameAsForm = Nothing

        'set back to formobj from disk
        FormJctObj.CopyMeFrom(JctObj(0), 5)

        'note that box validation will be done within data on close
        LoadFlag = True 'needed to override disabled check

        ' Reloads every control from the merged object. The boxes are validated later, when the
        ' form closes.
        Load_DeadEndData()

        LoadFlag = False

        ' Drops the temporary slot only when it was built above, which is when a placed junction
        ' is being edited.
        If CurrentJctIndex > 0 Then 'not possible to have been temp prior?
            JctObj(0) = Nothing
        End If

        ' Reapplies highlight colours to the refilled controls.
        If HighlightOn = True Then
            ToggleHighlightTwice()
        End If

    End Sub


    Private Sub TAB_Specs_SelectedIndexChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles TAB_Specs.SelectedPageChanged
        ' Tab enabling is refreshed on every page change.
        DisableTabs(TAB_Specs)

        ' While the spec window is still opening, pending messages are processed and nothing else
        ' is done.
        If FORMWorkspace.OpeningSpecWindow Then
            Application.DoEvents()
            'ignore tab changes until form is loaded
        Else
            'update status list
            If TAB_Specs.SelectedIndex = TAB_Specs.TabPages.Count - 1 Then 'status tab
                ' The last tab page is the status tab, and the status list is rebuilt only when it
                ' is selected.
                UpdateStatusList()
            End If

            'check design alerts
            CheckDesignAlertsOnTab()
        End If

    End Sub

    Private Sub OPT_IncludeCost_All_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles OPT_IncludeCost_All.CheckedChanged
        ' Cost controls are enabled only for monetary cost data. The marker below is recomputed
        ' from the current radio states, so it does not matter which button raised the event.
        If CostSettings.CostDataType = optobjCategoryEnum.optobjCatMonetary Then
            LBL_CostDBDesc.Enabled = True
            LST_CostsInfo.Enabled = True
            BTN_SetJctCost.Enabled = True
        Else
            LBL_CostDBDesc.Enabled = False
            LST_CostsInfo.Enabled = False
            BTN_SetJctCost.Enabled = False
        End If

        ' Each cost state sends its own set of values to the Sizing tab marker.
        If OPT_IncludeCost_DoNotInclude.Checked Then
            CheckOptimizationOnTab(TAB_Sizing, -1, 0, 0)
        ElseIf OPT_IncludeCost_CostReportOnly.Checked Then
            CheckOptimizationOnTab(TAB_Sizing, 0, 1, 0)
        ElseIf OPT_IncludeCost_All.Checked Then
            CheckOptimizationOnTab(TAB_Sizing, 1, 2, 0)
        End If
    End Sub

    Private Sub OPT_IncludeCost_CostReportOnly_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles OPT_IncludeCost_CostReportOnly.CheckedChanged
        ' Same logic as the All option, because choosing either option raises events on both
        ' buttons.
        If CostSettings.CostDataType = optobjCategoryEnum.optobjCatMonetary Then
            LBL_CostDBDesc.Enabled = True
            LST_CostsInfo.Enabled = True
            BTN_SetJctCost.Enabled = True
        Else
            LBL_CostDBDesc.Enabled = False
            LST_CostsInfo.Enabled = False
            BTN_SetJctCost.Enabled = False
        End If

        If OPT_IncludeCost_DoNotInclude.Checked Then
            CheckOptimizationOnTab(TAB_Sizing, -1, 0, 0)
        ElseIf OPT_IncludeCost_CostReportOnly.Checked Then
            CheckOptimizationOnTab(TAB_Sizing, 0, 1, 0)
        ElseIf OPT_IncludeCost_All.Checked Then
            CheckOptimizationOnTab(TAB_Sizing, 1, 2, 0)
        End If
    End Sub

    Private Sub OPT_IncludeCost_DoNotInclude_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles OPT_IncludeCost_DoNotInclude.CheckedChanged
        ' Do-not-include always disables the cost controls. When another option becomes checked,
        ' that option's own handler runs its monetary test.
        LBL_CostDBDesc.Enabled = False
        LST_CostsInfo.Enabled = False
        BTN_SetJctCost.Enabled = False

        If OPT_IncludeCost_DoNotInclude.Checked Then
            CheckOptimizationOnTab(TAB_Sizing, -1, 0, 0)
        ElseIf OPT_IncludeCost_CostReportOnly.Checked Then
            CheckOptimizationOnTab(TAB_Sizing, 0, 1, 0)
        ElseIf OPT_IncludeCost_All.Checked Then
            CheckOptimizationOnTab(TAB_Sizing, 1, 2, 0)
        End If
    End Sub

    Private Sub OPT_InitialPressure_Head_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles OPT_InitialPressure_Head.CheckedChanged
        ' Loads the head unit list (mode 0) into the pressure units combo.
        LoadInitialPressureUnits(0, CMB_InitialPressureUnits, False)
    End Sub

    Private Sub OPT_InitialPressure_Pressure_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles OPT_InitialPressure_Pressure.CheckedChanged
        ' Loads the pressure unit list (mode 1) into the same combo.
        LoadInitialPressureUnits(1, CMB_InitialPressureUnits, False)
    End Sub

    Private Sub LBL_DownstreamPipe_MouseDown(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles LBL_DownstreamPipe.MouseDown
        ' Only the right button shows a pipe tooltip, and it stays up until the button is
        ' released.
        If e.Button <> System.Windows.Forms.MouseButtons.Right Then Exit Sub

        'show tool tip on the screen
        Try
            ' CInt fails on "None", and the Catch then skips the tooltip, so nothing appears when
            ' no pipe is connected.
            Dim ObjID As Integer = CInt(LBL_ConnectedPipe_Downstream.Text)
            'ignore Errors that tooltip is not defined
            globalToolTipShow(objtypesEnum.objtypePipe, ObjID, LBL_ConnectedPipe_Downstream, PopUpConstants.popupSelectData, False)
        Catch Excep As Exception

        End Try
    End Sub

    Private Sub LBL_DownstreamPipe_MouseUp(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles LBL_DownstreamPipe.MouseUp
        ' Hides the tooltip that the right-button press opened.
        If e.Button <> System.Windows.Forms.MouseButtons.Right Then Exit Sub

        'hide tool tip
        globalToolTip.Hide()
    End Sub

    Private Sub LBL_UpstreamPipe_MouseDown(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles LBL_UpstreamPipe.MouseDown
        ' Same right-click tooltip, here for the upstream pipe.
        If e.Button <> System.Windows.Forms.MouseButtons.Right Then Exit Sub

        'show tool tip on the screen
        Try
            ' A non-numeric label such as "None" throws, and the Catch then skips the tooltip.
            Dim ObjID As Integer = CInt(LBL_ConnectedPipe_Upstream.Text)
            'ignore Errors that tooltip is not defined
            globalToolTipShow(objtypesEnum.objtypePipe, ObjID, LBL_ConnectedPipe_Upstream, PopUpConstants.popupSelectData, False)
        Catch Excep As Exception

        End Try
    End Sub

    Private Sub LBL_UpstreamPipe_MouseUp(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles LBL_UpstreamPipe.MouseUp
        ' Hides the tooltip shown by the matching right-button press.
        If e.Button <> System.Windows.Forms.MouseButtons.Right Then Exit Sub

        'hide tool tip
        globalToolTip.Hide()
    End Sub

    Private Sub LBL_ConnectedPipe_Downstream_MouseDown(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles LBL_ConnectedPipe_Downstream.MouseDown
        ' Right-clicking the pipe number itself gives the same tooltip as its caption label.
        If e.Button <> System.Windows.Forms.MouseButtons.Right Then Exit Sub

        'show tool tip on the screen
        Try
            ' The number is parsed here so a label without a number fails before the tooltip call.
            Dim ObjID As Integer = CInt(LBL_ConnectedPipe_Downstream.Text)
            'ignore Errors that tooltip is not defined
            globalToolTipShow(objtypesEnum.objtypePipe, CInt(LBL_ConnectedPipe_Downstream.Text), LBL_ConnectedPipe_Downstream, PopUpConstants.popupSelectData, False)
        Catch Excep As Exception

        End Try
    End Sub

    Private Sub LBL_ConnectedPipe_Downstream_MouseUp(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles LBL_ConnectedPipe_Downstream.MouseUp
        ' Hides the tooltip on right-button release.
        If e.Button <> System.Windows.Forms.MouseButtons.Right Then Exit Sub

        'hide tool tip
        globalToolTip.Hide()
    End Sub

    Private Sub LBL_ConnectedPipe_Upstream_MouseDown(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles LBL_ConnectedPipe_Upstream.MouseDown
        ' Upstream counterpart of the number-label tooltip above.
        If e.Button <> System.Windows.Forms.MouseButtons.Right Then Exit Sub

        'show tool tip on the screen
        Try
            ' "None" cannot be parsed, so this fails and no tooltip is shown.
            Dim ObjID As Integer = CInt(LBL_ConnectedPipe_Upstream.Text)
            'ignore Errors that tooltip is not defined
            globalToolTipShow(objtypesEnum.objtypePipe, CInt(LBL_ConnectedPipe_Upstream.Text), LBL_ConnectedPipe_Upstream, PopUpConstants.popupSelectData, False)
        Catch Excep As Exception

        End Try
    End Sub

    Private Sub LBL_ConnectedPipe_Upstream_MouseUp(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles LBL_ConnectedPipe_Upstream.MouseUp
        ' Hides the tooltip when the right button is released.
        If e.Button <> System.Windows.Forms.MouseButtons.Right Then Exit Sub

        'hide tool tip
        globalToolTip.Hide()
    End Sub


    Private Sub LST_DesignAlerts_ItemCheck(sender As Object, e As System.Windows.Forms.ItemCheckEventArgs) Handles LST_DesignAlerts.ItemCheck
        ' Ignores events that do not refer to a list row.
        If e.Index < 0 Then Exit Sub

        ' The list item's value is the alert set ID, the same value Load_DeadEndData searches for.
        Dim DAID As Integer = CType(Me.LST_DesignAlerts.Items(e.Index), AFTListItem).Value
        'do not show that it is turned off until it gets turned off
        Dim TrueFalse As Boolean = CBool(e.NewValue)
        ' Set IDs that have no matching alert (index 0 or less) change nothing on the junction.
        Dim DAIndex As Integer = DesignAlertMgr.GetDAIndexFromSetID(DAID)

        If DAIndex > 0 Then
            ' This writes straight to JctObj(CurrentJctIndex), not to FormJctObj. Cancel puts the
            ' saved alert IDs back. With index 0 it goes to the template
            ' object. SetItemChecked during loading raises ItemCheck as well, so loading also
            ' passes through here.
            JctObj(Me.CurrentJctIndex).UpdateDesignAlertUsage(DAIndex, TrueFalse)
        End If

        ' ItemCheck is raised before the check state changes, so this sees the state before the
        ' click. The SelectedIndexChanged handler refreshes the marker afterwards.
        CheckDesignAlertsOnTab()
    End Sub

    Private Sub LST_DesignAlerts_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles LST_DesignAlerts.SelectedIndexChanged
        ' Refreshes the tab marker once the list has finished changing its check state.
        CheckDesignAlertsOnTab()
    End Sub

    Private Sub BTN_DAAll_Click(sender As System.Object, e As System.EventArgs) Handles BTN_DAAll.Click
        ' Each of the three buttons passes its own mode value to ListSelect for the whole list.
        ListSelect(-1, Me.LST_DesignAlerts, True)

        CheckDesignAlertsOnTab()
    End Sub

    Private Sub BTN_DANone_Click(sender As System.Object, e As System.EventArgs) Handles BTN_DANone.Click
        ' After the bulk change, the tab marker is updated from the new check states.
        ListSelect(0, Me.LST_DesignAlerts, True)

        CheckDesignAlertsOnTab()
    End Sub

    Private Sub BTN_DAInvert_Click(sender As System.Object, e As System.EventArgs) Handles BTN_DAInvert.Click
        ' The marker is recomputed once for the whole inverted list.
        ListSelect(1, Me.LST_DesignAlerts, True)

        CheckDesignAlertsOnTab()
    End Sub

    Private Sub BTN_DAManager_Click(sender As System.Object, e As System.EventArgs) Handles BTN_DAManager.Click
        Dim Index1 As Integer, Index2 As Integer
        Dim DesignAlertForm As New DesignAlertMgrFrm
        ' Only the alert definitions are shown. The object list in that form is hidden.
        DesignAlertForm.HideObjectList = True
        DesignAlertForm.ShowDialog(Me)
        DesignAlertForm.Dispose()


        'Rebuild Design Alert List
        DesignAlertMgr.FillDesignAlertCheckedList(Me.LST_DesignAlerts, 1, False)
        ' Checks are restored from the stored junction, not FormJctObj, and every stored ID is
        ' rechecked whatever its version. Each SetItemChecked raises ItemCheck, which writes back
        ' to the same junction. For the template nothing is rechecked.
        If CurrentJctIndex > 0 Then
            For Index1 = 1 To JctObj(CurrentJctIndex).NumDesignAlerts
                Index2 = Find_ListBox_ItemData_ListIndex(Me.LST_DesignAlerts, JctObj(CurrentJctIndex).DesignAlertSetID(Index1))
                If Index2 >= 0 Then
                    Me.LST_DesignAlerts.SetItemChecked(Index2, True)
                End If
            Next Index1
        End If
        ' Updates the marker after the rebuilt list has been rechecked.
        CheckDesignAlertsOnTab()

    End Sub
End Class
