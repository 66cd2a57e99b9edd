' Implements the junction-form interfaces for a general-component property window, exposing its
' controls and state fields through thin wrapper properties so shared junction, curve-data and
' optimization code can drive the form without knowing its concrete type. The form also lays
' itself out for the current cost mode and complexity level, builds a temporary junction object to
' edit, and can fill that object from a custom library entry. On accept, UnloadJctData validates,
' pulls the control values into the temporary object, copies it onto the live junction, and
' updates raw-data references and scenario data when the linked data set changed. Option Compare
' Text makes every string comparison in this file case-insensitive.
Option Compare Text

Partial Class GeneralComponentForm
    Inherits System.Windows.Forms.Form

    Implements JUNCTION.iCommonJunctionForm
    Implements JUNCTION.iSpecWinCurveData
    Implements JUNCTION.iSpecWinOptimization

    ''' <summary>
    ''' Design-alert tab controls; WithEvents lets event handlers in the class attach to them with
    ''' Handles clauses.
    ''' </summary>
    Public WithEvents _FRM_DesignAlerts As System.Windows.Forms.Panel
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents BTN_DAInvert As System.Windows.Forms.Button
    Public WithEvents BTN_DAAll As System.Windows.Forms.Button
    Public WithEvents BTN_DANone As System.Windows.Forms.Button
    Public WithEvents BTN_DAManager As System.Windows.Forms.Button
    Public WithEvents LST_DesignAlerts As AFTCheckedListBox

    ''' <summary>
    ''' Forwards the interface call to the form's own SetupFormBeforeLoad, so callers holding only
    ''' an iCommonJunctionForm reference can run the form's pre-load setup.
    ''' </summary>
    Public Sub cSetupFormBeforeLoad() Implements JUNCTION.iCommonJunctionForm.cSetupFormBeforeLoad
        SetupFormBeforeLoad()
    End Sub

    ''' <summary>
    ''' The c-prefixed properties from here on are pass-throughs to form members, so a write through
    ''' the interface changes the form's own state directly, with no copy or validation in between.
    ''' </summary>
    Public Property cJumpToPipeIndex() As Integer Implements JUNCTION.iCommonJunctionForm.cJumpToPipeIndex
        Get
            Return JumpToPipeIndex
        End Get
        Set(ByVal value As Integer)
            JumpToPipeIndex = value
        End Set
    End Property

    Public Property cJumpToJctIndex() As Integer Implements JUNCTION.iCommonJunctionForm.cJumpToJctIndex
        Get
            Return JumpToJctIndex
        End Get
        Set(ByVal value As Integer)
            JumpToJctIndex = value
        End Set
    End Property

    Public ReadOnly Property cCMB_CustomList() As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_CustomList
        Get
            Return CMB_CustomList
        End Get
    End Property

    Public ReadOnly Property cCMB_Name() As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_Name
        Get
            Return CMB_Name
        End Get
    End Property

    Public Property cCurrentJctIndex() As Integer Implements JUNCTION.iCommonJunctionForm.cCurrentJctIndex
        Get
            Return CurrentJctIndex
        End Get
        Set(ByVal value As Integer)
            CurrentJctIndex = value
        End Set
    End Property

    ''' <summary>
    ''' Writes go through the FormUsage property, not the backing field, so setting global-edit
    ''' usage through the interface also hides the Status tab.
    ''' </summary>
    Public Property cFormUsage() As specwinUsageEnum Implements JUNCTION.iCommonJunctionForm.cFormUsage
        Get
            Return FormUsage
        End Get
        Set(ByVal value As specwinUsageEnum)
            FormUsage = value
        End Set
    End Property

    Public Property cRawDataFileName() As String Implements JUNCTION.iCommonJunctionForm.cRawDataFileName
        Get
            Return RawDataFileName
        End Get
        Set(ByVal value As String)
            RawDataFileName = value
        End Set
    End Property

    Public ReadOnly Property cTXT_JctNumber() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_JctNumber
        Get
            Return TXT_JctNumber
        End Get
    End Property

    Public ReadOnly Property cCHK_DefaultIconSize() As System.Windows.Forms.CheckBox Implements JUNCTION.iCommonJunctionForm.cCHK_DefaultIconSize
        Get
            Return CHK_DefaultIconSize
        End Get
    End Property

    Public ReadOnly Property cCHK_DisplayName() As System.Windows.Forms.CheckBox Implements JUNCTION.iCommonJunctionForm.cCHK_DisplayName
        Get
            Return CHK_DisplayName
        End Get
    End Property

    Public ReadOnly Property cCHK_DisplayNumber() As System.Windows.Forms.CheckBox Implements JUNCTION.iCommonJunctionForm.cCHK_DisplayNumber
        Get
            Return CHK_DisplayNumber
        End Get
    End Property

    Public ReadOnly Property cCHK_ElevationSame() As System.Windows.Forms.CheckBox Implements JUNCTION.iCommonJunctionForm.cCHK_ElevationSame
        Get
            Return CHK_ElevationSame
        End Get
    End Property

    Public ReadOnly Property cCMB_ElevationUnits() As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_ElevationUnits
        Get
            Return CMB_ElevationUnits
        End Get
    End Property

    Public ReadOnly Property cCMB_IconSize() As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_IconSize
        Get
            Return CMB_IconSize
        End Get
    End Property

    Public ReadOnly Property cCMB_InitialPressureUnits() As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_InitialPressureUnits
        Get
            Return CMB_InitialPressureUnits
        End Get
    End Property

    Public ReadOnly Property cCMB_InitialTemperatureUnits() As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_InitialTemperatureUnits
        Get
            Return CMB_InitialTemperatureUnits
        End Get
    End Property

    Public ReadOnly Property cFRM_Icon() As System.Windows.Forms.GroupBox Implements JUNCTION.iCommonJunctionForm.cFRM_Icon
        Get
            Return FRM_Icon
        End Get
    End Property

    Public ReadOnly Property cIMG_Icon() As System.Windows.Forms.PictureBox Implements JUNCTION.iCommonJunctionForm.cIMG_Icon
        Get
            Return IMG_Icon
        End Get
    End Property

    Public ReadOnly Property cLBL_IconSize() As System.Windows.Forms.Label Implements JUNCTION.iCommonJunctionForm.cLBL_IconSize
        Get
            Return LBL_IconSize
        End Get
    End Property

    Public ReadOnly Property cLBL_InitialTemperature() As System.Windows.Forms.Label Implements JUNCTION.iCommonJunctionForm.cLBL_InitialTemperature
        Get
            Return LBL_InitialTemperature
        End Get
    End Property

    ''' <summary>
    ''' The interface's specs tab is answered with the form's notes page.
    ''' </summary>
    Public ReadOnly Property cTab_Specs() As RENVEVIATabPage Implements JUNCTION.iCommonJunctionForm.cTab_Specs
        Get
            Return TAB_Notes
        End Get
    End Property

    Public ReadOnly Property cTXT_DesignFactorJct() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_DesignFactorJct
        Get
            Return TXT_DesignFactorJct
        End Get
    End Property

    Public ReadOnly Property cTXT_Elevation() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_Elevation
        Get
            Return TXT_Elevation
        End Get
    End Property

    Public ReadOnly Property cTXT_ElevationOut() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_ElevationOut
        Get
            Return TXT_ElevationOut
        End Get
    End Property

    Public ReadOnly Property cTXT_InitialPressure() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_InitialPressure
        Get
            Return TXT_InitialPressure
        End Get
    End Property

    Public ReadOnly Property cTXT_InitialTemperature() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_InitialTemperature
        Get
            Return TXT_InitialTemperature
        End Get
    End Property

    Public ReadOnly Property cTXT_Notes() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_Notes
        Get
            Return TXT_Notes
        End Get
    End Property

    Public ReadOnly Property cOPT_InitialPressureHead() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_InitialPressureHead
        Get
            Return OPT_InitialPressure_Head
        End Get
    End Property

    Public ReadOnly Property cOPT_InitialPressurePressure() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_InitialPressurePressure
        Get
            Return OPT_InitialPressure_Pressure
        End Get
    End Property

    ''' <summary>
    ''' This form has no transient-application options, so this getter and the two below build a new
    ''' RadioButton on every call; it is on no form, reads Checked as False by default, and anything
    ''' set on it is lost.
    ''' </summary>
    Public ReadOnly Property cOPT_ApplyTransientIgnore() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_ApplyTransientIgnore
        Get
            Return New System.Windows.Forms.RadioButton
        End Get
    End Property

    Public ReadOnly Property cOPT_ApplyTransientNone() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_ApplyTransientNone
        Get
            Return New System.Windows.Forms.RadioButton
        End Get
    End Property

    Public ReadOnly Property cOPT_ApplyTransientInfinitePipe() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_ApplyTransientInfinitePipe
        Get
            Return New System.Windows.Forms.RadioButton
        End Get
    End Property

    Public ReadOnly Property cOPT_SpecialCondition_None() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_SpecialCondition_None
        Get
            Return OPT_SpecialCondition_None
        End Get
    End Property

    ''' <summary>
    ''' The first alternate special condition maps to the Closed option; the second alternate has no
    ''' control here and returns a new unattached RadioButton.
    ''' </summary>
    Public ReadOnly Property cOPT_SpecialCondition_Alt1() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_SpecialCondition_Alt1
        Get
            Return OPT_SpecialCondition_Closed
        End Get
    End Property

    Public ReadOnly Property cOPT_SpecialCondition_Alt2() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_SpecialCondition_Alt2
        Get
            Return New System.Windows.Forms.RadioButton
        End Get
    End Property

    Public ReadOnly Property cCMB_BaseAreaType() As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_BaseAreaType
        Get
            Return CMB_BaseAreaType
        End Get
    End Property

    Public ReadOnly Property cTXT_UserBaseArea() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_UserBaseArea
        Get
            Return TXT_UserBaseArea
        End Get
    End Property

    Public ReadOnly Property cCMB_UserBaseAreaUnits() As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_UserBaseAreaUnits
        Get
            Return CMB_UserBaseAreaUnits
        End Get
    End Property

    Public ReadOnly Property cTXT_BaseArea() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_BaseArea
        Get
            Return TXT_BaseArea
        End Get
    End Property

    Public ReadOnly Property cLBL_ConnectedPipe_Downstream() As System.Windows.Forms.Label Implements JUNCTION.iCommonJunctionForm.cLBL_ConnectedPipe_Downstream
        Get
            Return LBL_ConnectedPipe_Downstream
        End Get
    End Property

    Public ReadOnly Property cBTN_Constants() As System.Windows.Forms.Button Implements JUNCTION.iCommonJunctionForm.cBTN_Constants
        Get
            Return BTN_Constants
        End Get
    End Property

    Public ReadOnly Property cTXT_Loss() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_Loss
        Get
            Return TXT_Loss
        End Get
    End Property

    Public ReadOnly Property cLBL_Loss() As System.Windows.Forms.Label Implements JUNCTION.iCommonJunctionForm.cLBL_Loss
        Get
            Return LBL_Loss
        End Get
    End Property

    ''' <summary>
    ''' Curve-data members start here; shared curve code draws on GRA_Curve and reads or replaces
    ''' the form's temporary raw data set through cTempRawDataObj.
    ''' </summary>
    Public ReadOnly Property cGRA_Curve() As RENVEVIAGraph Implements JUNCTION.iSpecWinCurveData.cGRA_Curve
        Get
            Return GRA_Curve
        End Get
    End Property

    Public Property cTempRawDataObj() As CRawDataSet Implements JUNCTION.iSpecWinCurveData.cTempRawDataObj
        Get
            Return TempRawDataObj
        End Get
        Set(ByVal value As CRawDataSet)
            TempRawDataObj = value
        End Set
    End Property

    Public ReadOnly Property cFRM_LossModel() As System.Windows.Forms.GroupBox Implements JUNCTION.iSpecWinCurveData.cFRM_LossModel
        Get
            Return FRM_LossModel
        End Get
    End Property

    Public ReadOnly Property cIMG_Equation() As System.Windows.Forms.PictureBox Implements JUNCTION.iSpecWinCurveData.cIMG_Equation
        Get
            Return IMG_Equation
        End Get
    End Property

    Public ReadOnly Property cTXT_MaxAxisValue() As System.Windows.Forms.TextBox Implements JUNCTION.iSpecWinCurveData.cTXT_MaxAxisValue
        Get
            Return TXT_MaxAxisValue
        End Get
    End Property

    Public ReadOnly Property cBTN_UpdateGraph() As System.Windows.Forms.Button Implements JUNCTION.iSpecWinCurveData.cBTN_UpdateGraph
        Get
            Return BTN_UpdateGraph
        End Get
    End Property

    ''' <summary>
    ''' One property serves both the curve-data and the common-junction interface, so both see the
    ''' same temporary junction object that SetFormObj creates.
    ''' </summary>
    Public ReadOnly Property cFormJctObj() As CJctCommon Implements JUNCTION.iSpecWinCurveData.cFormJctObj, JUNCTION.iCommonJunctionForm.cFormJCTObj
        Get
            Return FormJctObj
        End Get
    End Property

    Public ReadOnly Property cGRD_Constants() As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic Implements JUNCTION.iSpecWinCurveData.cGRD_Constants
        Get
            Return GRD_Constants
        End Get
    End Property

    Public ReadOnly Property cGRD_LossMultiplier() As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic Implements JUNCTION.iSpecWinOptimization.cGRD_LossMultiplier
        Get
            Return GRD_LossMultiplier
        End Get
    End Property

    ''' <summary>
    ''' Unlike most wrappers here, this and the next two also have setters, and assigning through
    ''' them replaces the form's field reference rather than changing the control's contents.
    ''' </summary>
    Public Property cCMB_MultiplierDiameterUnits() As AFTComboBox Implements JUNCTION.iSpecWinOptimization.cCMB_MultiplierDiameterUnits
        Get
            Return CMB_MultiplierDiameterUnits
        End Get
        Set(ByVal value As AFTComboBox)
            CMB_MultiplierDiameterUnits = value
        End Set
    End Property

    Public Property cLBL_OptionalColor() As System.Windows.Forms.Label Implements JUNCTION.iSpecWinOptimization.cLBL_OptionalColor
        Get
            Return LBL_OptionalColor
        End Get
        Set(ByVal value As System.Windows.Forms.Label)
            LBL_OptionalColor = value
        End Set
    End Property

    ''' <summary>
    ''' Shared by the optimization and common-junction interfaces, so either one can read or replace
    ''' the upstream connected-pipe label.
    ''' </summary>
    Public Property cLBL_ConnectedPipe_Upstream() As System.Windows.Forms.Label Implements JUNCTION.iSpecWinOptimization.cLBL_ConnectedPipe_Upstream, JUNCTION.iCommonJunctionForm.cLBL_ConnectedPipe_Upstream
        Get
            Return LBL_ConnectedPipe_Upstream
        End Get
        Set(ByVal value As System.Windows.Forms.Label)
            LBL_ConnectedPipe_Upstream = value
        End Set
    End Property


#Region "UI Interface Functions"


    ''' <summary>
    ''' Disposes the form's controls as it closes; any exception DisposeControls raises is caught
    ''' and discarded, so the close still goes ahead.
    ''' </summary>
    Private Sub FrmClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            DisposeControls(Me)
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Shapes the shared junction layout for this component: it keeps a single elevation, hides the
    ''' head/pressure choice, shows or hides the sizing and cost controls by sizing use and cost
    ''' mode, and trims fields when ComplexityLevel is 100 or more.
    ''' </summary>
    Private Sub ArrangeForm()
        Dim I As Integer

        SetGridMaxRows(GRD_LossMultiplier, 1)

        SetFormStyles(Me, 0)

        ' Only one elevation is kept: the outlet elevation and the same-elevation check are
        ' hidden, the inlet field and its units move left to 18 and 85, and the frame shrinks to a
        ' height of 51.
        LBL_ElevationIn.Visible = False
        LBL_ElevationOut.Visible = False
        TXT_ElevationOut.Visible = False
        CHK_ElevationSame.Visible = False
        TXT_Elevation.Left = 18
        CMB_ElevationUnits.Left = 85
        FRM_Elevation.Height = 51

        FRM_LossModel.Text = "Subsonic Loss Model"

        ' The head-versus-pressure choice is hidden, leaving only the pressure value and its units
        ' visible.
        OPT_InitialPressure_Head.Visible = False
        OPT_InitialPressure_Pressure.Visible = False

        ' With no automated sizing in use, full-cost mode turns the Sizing tab into a Cost tab
        ' with two options; any other cost mode hides the tab.
        If Not IsAutomatedSizingUsedAny() Then
            If FORMMDI.costcalcMode = costcalcmodeEnum.costcalcFullCost Then
                Me.TAB_Sizing.Text = "Cost"
                OPT_IncludeCost_DoNotInclude.Text = "Do Not Inclu&de Cost in &Report"
                OPT_IncludeCost_CostReportOnly.Text = "Include Cost in &Report"
                OPT_IncludeCost_All.Visible = False
                ' Taking 20 off the frame height closes the gap left by the hidden third option.
                FRM_Sizing.Height = FRM_Sizing.Height - 20
                FRM_Sizing.Text = "Cost Report"
            Else
                Me.TAB_Sizing.TabVisible = False
            End If

            ' Constraint controls apply only to sizing, so they are hidden and the costs list
            ' grows to 212; if the list's Top is 30, the set-cost button lands at 30 + 212 + 8 =
            ' 250.
            TAB_LossMultipliers.TabVisible = False
            LST_Constraints.Visible = False
            LBL_Constraints.Visible = False
            BTN_SizingSummary.Visible = False
            BTN_Constraints.Visible = False
            BTN_SelectConstraint_All.Visible = False
            BTN_SelectConstraint_None.Visible = False
            BTN_SelectConstraint_Invert.Visible = False
            LST_CostsInfo.Height = 212
            BTN_SetJctCost.Top = LST_CostsInfo.Top + LST_CostsInfo.Height + 8
        Else
            ' When automated sizing is in use, the Sizing tab is hidden here as well.
            Me.TAB_Sizing.TabVisible = False
        End If

        I = SetTabStopsInAFTListBox(LST_CostsInfo, New Integer() {50})

        ' At ComplexityLevel 100 or above, design alerts, sizing, initial temperature and the
        ' design frame are hidden and the remaining frames are closed up.
        If ComplexityLevel >= 100 Then
            Me.TAB_DesignAlerts.TabVisible = False
            Me.TAB_Sizing.TabVisible = False


            Me.LBL_InitialTemperature.Visible = False
            Me.TXT_InitialTemperature.Visible = False
            Me.CMB_InitialTemperatureUnits.Visible = False
            ' The pressure text box and its units move down 5 to sit in the space the hidden
            ' temperature row leaves, and the frame takes the display frame's height.
            Me.TXT_InitialPressure.Top = Me.TXT_InitialPressure.Top + 5
            Me.CMB_InitialPressureUnits.Top = Me.CMB_InitialPressureUnits.Top + 5
            FRM_InitialPressure.Height = FRM_Display.Height

            Me.FRM_Design.Visible = False
            ' The icon frame moves up to 7 below the resized initial-pressure frame, taking the
            ' place of the hidden design frame.
            FRM_Icon.Top = FRM_InitialPressure.Top + FRM_InitialPressure.Height + 7

        End If

        ' The form always opens on the loss-model page of the specs tabs.
        TAB_Specs.SelectedTab = TAB_LossModel
    End Sub

    ''' <summary>
    ''' The setter only ever hides the Status tab, for global-edit usage; setting another usage
    ''' afterward does not show it again.
    ''' </summary>
    Public Property FormUsage() As specwinUsageEnum
        Get
            Return mvarFormUsage
        End Get
        Set(ByVal value As specwinUsageEnum)
            mvarFormUsage = value
            If mvarFormUsage = specwinUsageEnum.specwinUsageGlobalEdit Then TAB_Status.TabVisible = False
        End Set
    End Property


    ''' <summary>
    ''' Discards any previous working object and makes a new one flagged as temporary, initialized
    ''' as junction type 20; the wrapper properties and UnloadJctData all act on this object.
    ''' </summary>
    Private Sub SetFormObj()
        FormJctObj = Nothing
        FormJctObj = New CJctCommon
        FormJctObj.ThisIsATempObj = True
        FormJctObj.InitializeJctType(20)
    End Sub

    ''' <summary>
    ''' Maps the three cost radio buttons onto OptimizeFlag as 0, 2 and 3; if none is checked, the
    ''' flag keeps its earlier value.
    ''' </summary>
    Private Sub TransferOptimizationData()
        ' In EXE mode a runtime error moves on to the next statement instead of being raised.
        If EXE_Mode Then On Error Resume Next
        With FormJctObj.JGenComp
            If OPT_IncludeCost_DoNotInclude.Checked = True Then
                .OptimizeFlag = 0
            ElseIf OPT_IncludeCost_CostReportOnly.Checked = True Then
                .OptimizeFlag = 2
            ElseIf OPT_IncludeCost_All.Checked = True Then
                .OptimizeFlag = 3
            End If
        End With
    End Sub

    Private Sub SetupReadOnly()
        'Restrict input -> hide the ok button;
        'replace cancel w/ close button;
        With BTN_OK
            .Visible = False
        End With

        With BTN_Cancel
            .Text = "Close"
        End With

        With BTN_Jump
            .Enabled = False
        End With

        With CMB_SameAs
            .Enabled = False
        End With

        With LBL_SameAs
            .Enabled = False
        End With

        With CMB_CustomList
            .Enabled = False
        End With

        With LBL_CustomList
            .Enabled = False
        End With

        ' The read-only notice takes the spot of the hidden OK button, so it shows where the user
        ' would otherwise accept.
        With LBL_ReadOnly
            .Left = BTN_OK.Left
            .Top = BTN_OK.Top
            .Visible = True
        End With
    End Sub


    ''' <summary>
    ''' Fills the working junction from the custom library entry at CustomIndex, copies that entry's
    ''' first raw data set into a new temporary set if it has one, and then reloads the controls.
    ''' </summary>
    Private Sub LoadDataFromCustomObj(ByRef CustomIndex As Integer)
        Dim I, J As Integer
        Dim CustomObjRawDataString As String

        If EXE_Mode Then On Error Resume Next

        ' LoadFlag stays True while the object and controls are refilled, and goes back to False
        ' only after Load_GenCompData has run.
        LoadFlag = True

        Call COMPDATA.CustomJctObj(CustomIndex).SetUpCustomData(I, "")
        Call FormJctObj.SetInternalToCustomJct(COMPDATA.CustomJctObj(CustomIndex))
        FormJctObj.CustomName = COMPDATA.CustomJctObj(CustomIndex).CustomName

        ' Runs after the custom data is copied, so the form's current cost option overwrites
        ' whatever OptimizeFlag the custom entry carried.
        Call TransferOptimizationData()

        ' The custom raw data is copied by serializing data set 1 to a string and parsing it into
        ' a new CRawDataSet; J starts at 1 as the parse position, and both the file name and the
        ' RefKey are set to "None".
        If COMPDATA.CustomJctObj(CustomIndex).IsThereRawData(1) = True Then
            TempRawDataObj = Nothing
            TempRawDataObj = New CRawDataSet
            FormJctObj.RawDataFileName = "None"
            CustomObjRawDataString = COMPDATA.CustomJctObj(CustomIndex)(1).BuildDataSetData(True)
            J = 1
            Call TempRawDataObj.ParseDataSetData(CustomObjRawDataString, J, True)
            TempRawDataObj.RefKey = "None"
        End If


        ' The custom entry's loaded data is released only after every read from it above has
        ' finished.
        COMPDATA.CustomJctObj(CustomIndex).UnloadCustomData()

        Call Load_GenCompData()


        LoadFlag = False

        ' When HighlightOn is -1, the highlight is toggled twice so it is applied again over the
        ' reloaded controls.
        If HighlightOn = -1 Then
            Call ToggleHighlightTwice()
        End If

    End Sub

    ''' <summary>
    ''' Returns False and leaves the live junction unchanged when DataOnCloseOK returns 0 or the
    ''' saved state cannot be determined; otherwise it writes the edits back to
    ''' JctObj(CurrentJctIndex) and returns True.
    ''' </summary>
    Private Function UnloadJctData() As Boolean
        Dim OldRawDataId As String
        ' The array's upper bound is NumParentJcts, so it has NumParentJcts + 1 entries, all
        ' False; it is passed to UpdateScenarioJct below.
        Dim EgisDataInputString(COMPDATA.ScenarioMgr.NumParentJcts) As Boolean

        If EXE_Mode Then On Error Resume Next

        If DataOnCloseOK() = 0 Then
            UnloadJctData = False
            Exit Function
        End If

        ' Moves the control values into FormJctObj first, because the save-state check and the
        ' copy below both read from that object.
        Call Transfer_GenComp_Data(True)

        If FormUsage = specwinUsageEnum.specwinUsageNormal Then
            ' Compares the junction's build strings with the ones captured when the form opened to
            ' work out the saved state after close.
            ModelSavedStateAfterClose = FormJctObj.GetSaveStateAndCheckForClearOutput_JunctionPropertyChanges(OutputDependentBuildStringUponEntry, FullBuildStringUponFormEntry)

            ' If the state can't be determined, the previous ModelSavedFlag is restored and the
            ' function returns False before anything is copied onto the live junction.
            If ModelSavedStateAfterClose = ModelSaveFlagEnum.ModelSaved_Undeterminable Then
                ModelSavedStateAfterClose = ModelSavedFlag
                UnloadJctData = False
                Exit Function
            End If

        End If

        'If our image size has been changed, graphics data needs to be recalculated;
        If Not (FormJctObj.ImageSize = JctObj(CurrentJctIndex).ImageSize) And JctObj(CurrentJctIndex).Selected Then GraphicsChange = True
        With JctObj(CurrentJctIndex)
            ' The old data-set name is saved before CopyMeFrom overwrites it; the reference
            ' removal here and the checks further down both need it.
            OldRawDataId = .RawDataFileName
            ' If the link changed from a non-empty name, this junction's reference to the old data
            ' set is removed for the current scenario; for example, a change from "A" to "B" drops
            ' the reference to "A".
            If .RawDataFileName <> FormJctObj.RawDataFileName And Not EmptyString(.RawDataFileName) Then
                COMPDATA.RawDataManager.RemoveRawDataReference(.RawDataFileName, .Number, COMPDATA.ScenarioMgr.CurrentNumber)
            End If
            .CopyMeFrom(FormJctObj, 2)
        End With

        ' The final spec transfer runs only in normal usage and only after the live junction holds
        ' the copied values.
        If FormUsage = specwinUsageEnum.specwinUsageNormal Then Call DoFinalJctSpecXfer(CurrentJctIndex)
        With JctObj(CurrentJctIndex)
            ' When ElevationSpecified is 2, this junction's elevation and units are remembered as
            ' the last ones entered.
            If COMPDATA.ParameterData.ElevationSpecified = 2 Then
                COMPDATA.ParameterData.LastElevation = .Elevation
                COMPDATA.ParameterData.LastElevationUnits = .ElevationUnits
            End If
        End With

        ' Clearing an existing link sets TempRawDataOverwrite to 4; for example, an old name "A"
        ' with an empty new name gives 4, which runs the scenario update and the reference change
        ' below.
        If EmptyString(JctObj(CurrentJctIndex).RawDataFileName) And Not EmptyString(OldRawDataId) Then
            TempRawDataOverwrite = 4
        End If
        If TempRawDataOverwrite = 1 Or TempRawDataOverwrite = 4 Then 'case TempRawDataOverwrite = 2 is not needed here
            With COMPDATA.ScenarioMgr
                .Scenario(.CurrentNumber).UpdateScenarioJct(CurrentJctIndex, EgisDataInputString, False)
            End With

            ' Moves the junction's data-set references from OldRawDataId to the new name, under
            ' the junction's Number and with 1 as the second argument.
            COMPDATA.RawDataManager.ChangeRawDataRefsOnDataSetChange(JctObj(CurrentJctIndex).Number, 1, OldRawDataId, JctObj(CurrentJctIndex).RawDataFileName)
        End If

        UnloadJctData = True

    End Function


#End Region

End Class
