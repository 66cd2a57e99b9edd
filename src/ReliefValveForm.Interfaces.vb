' Exposes the relief valve form's controls, fields and junction object through three junction
' interfaces, so shared junction code can read and drive this form without knowing its concrete
' type. Most members simply return or assign a control or form field. The rest are form helpers:
' starting and stopping the flash on the constants arrow button, creating a temporary working
' junction object, switching the form to read-only display, loading a custom list entry into the
' form, and enabling the outlet elevation box. LoadDataFromCustomObj depends on FormJctObj already
' existing, which SetFormObj provides, and it sets LoadFlag only while controls are being filled.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports C1.Win.C1FlexGrid.Classic

#Const AlphaCustomList = 0

Partial Friend Class ReliefValveForm
    Inherits System.Windows.Forms.Form
    Implements JUNCTION.iCommonJunctionForm
    Implements JUNCTION.iSpecWinCurveData
    Implements JUNCTION.iSpecWinOptimization


#Region "Specwin Common Data"
    ''' <summary>
    ''' Backed by mvarFormUsage; the interface member cFormUsage goes through this property, so
    ''' either route triggers the same tab handling in the setter.
    ''' </summary>
    Public Property FormUsage As GlobalMod.specwinUsageEnum
        Get
            Return mvarFormUsage
        End Get
        Set(value As GlobalMod.specwinUsageEnum)
            mvarFormUsage = value
            ' The status tab is only ever hidden here; assigning a different usage later does not
            ' make it visible again.
            If mvarFormUsage = GlobalMod.specwinUsageEnum.specwinUsageGlobalEdit Then
                TAB_Status.TabVisible = False ' remove THIS tab; it's not for global editing
            End If
        End Set
    End Property

#End Region

#Region "Plot Grid"
#End Region

    ''' <summary>
    ''' Lets shared code run the form's own pre-load setup through the interface.
    ''' </summary>
    Public Sub cSetupFormBeforeLoad() Implements JUNCTION.iCommonJunctionForm.cSetupFormBeforeLoad
        SetupFormBeforeLoad()
    End Sub
    ''' <summary>
    ''' The jump and current-index properties pass values straight to and from form fields with no
    ''' range checking, so any integer a caller supplies is stored as is.
    ''' </summary>
    Public Property cJumpToPipeIndex As Integer Implements JUNCTION.iCommonJunctionForm.cJumpToPipeIndex
        Get
            Return JumpToPipeIndex
        End Get
        Set(value As Integer)
            JumpToPipeIndex = value
        End Set
    End Property
    Public Property cJumpToJctIndex As Integer Implements JUNCTION.iCommonJunctionForm.cJumpToJctIndex
        Get
            Return JumpToJctIndex
        End Get
        Set(value As Integer)
            JumpToJctIndex = value
        End Set
    End Property
    ''' <summary>
    ''' Read-only control properties hand back the live control instance, so whatever a caller
    ''' changes on it shows up on this form.
    ''' </summary>
    Public ReadOnly Property cCMB_CustomList As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_CustomList
        Get
            Return CMB_CustomList
        End Get
    End Property
    Public ReadOnly Property cCMB_Name As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_Name
        Get
            Return CMB_Name
        End Get
    End Property

    Property cCurrentJctIndex As Integer Implements JUNCTION.iCommonJunctionForm.cCurrentJctIndex
        Get
            Return CurrentJctIndex
        End Get
        Set(value As Integer)
            CurrentJctIndex = value
        End Set
    End Property

    ''' <summary>
    ''' Goes through FormUsage rather than mvarFormUsage, so setting usage through the interface
    ''' also hides the status tab in global edit mode.
    ''' </summary>
    Property cFormUsage As GlobalMod.specwinUsageEnum Implements JUNCTION.iCommonJunctionForm.cFormUsage
        Get
            Return FormUsage
        End Get
        Set(value As GlobalMod.specwinUsageEnum)
            FormUsage = value
        End Set
    End Property

    Property cRawDataFileName As String Implements JUNCTION.iCommonJunctionForm.cRawDataFileName
        Get
            Return RawDataFileName
        End Get
        Set(value As String)
            RawDataFileName = value
        End Set
    End Property

    ReadOnly Property cTXT_JctNumber As TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_JctNumber
        Get
            Return TXT_JctNumber
        End Get
    End Property

    ReadOnly Property cCHK_DefaultIconSize As CheckBox Implements JUNCTION.iCommonJunctionForm.cCHK_DefaultIconSize
        Get
            Return CHK_DefaultIconSize
        End Get
    End Property

    ReadOnly Property cCHK_DisplayName As CheckBox Implements JUNCTION.iCommonJunctionForm.cCHK_DisplayName
        Get
            Return CHK_DisplayName
        End Get
    End Property
    ReadOnly Property cCHK_DisplayNumber As CheckBox Implements JUNCTION.iCommonJunctionForm.cCHK_DisplayNumber
        Get
            Return CHK_DisplayNumber
        End Get
    End Property
    ReadOnly Property cCHK_ElevationSame As CheckBox Implements JUNCTION.iCommonJunctionForm.cCHK_ElevationSame
        Get
            Return CHK_ElevationSame
        End Get
    End Property
    ReadOnly Property cCMB_ElevationUnits As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_ElevationUnits
        Get
            Return CMB_ElevationUnits
        End Get
    End Property
    ReadOnly Property cCMB_IconSize As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_IconSize
        Get
            Return CMB_IconSize
        End Get
    End Property
    ReadOnly Property cCMB_InitialPressureUnits As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_InitialPressureUnits
        Get
            Return CMB_InitialPressureUnits
        End Get
    End Property
    ReadOnly Property cCMB_InitialTemperatureUnits As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_InitialTemperatureUnits
        Get
            Return CMB_InitialTemperatureUnits
        End Get
    End Property
    Public ReadOnly Property cFRM_Icon As GroupBox Implements JUNCTION.iCommonJunctionForm.cFRM_Icon
        Get
            Return FRM_Icon
        End Get
    End Property
    Public ReadOnly Property cIMG_Icon As PictureBox Implements JUNCTION.iCommonJunctionForm.cIMG_Icon
        Get
            Return IMG_Icon
        End Get
    End Property
    Public ReadOnly Property cLBL_IconSize As Label Implements JUNCTION.iCommonJunctionForm.cLBL_IconSize
        Get
            Return LBL_IconSize
        End Get
    End Property
    Public ReadOnly Property cLBL_InitialTemperature As Label Implements JUNCTION.iCommonJunctionForm.cLBL_InitialTemperature
        Get
            Return LBL_InitialTemperature
        End Get
    End Property

    ''' <summary>
    ''' The interface's specs tab member returns this form's Notes tab page, so callers that act on
    ''' cTab_Specs act on TAB_Notes.
    ''' </summary>
    Public ReadOnly Property cTab_Specs As RENVEVIATabPage Implements JUNCTION.iCommonJunctionForm.cTab_Specs
        Get
            Return TAB_Notes
        End Get
    End Property

    Public ReadOnly Property cTXT_DesignFactorJct As TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_DesignFactorJct
        Get
            Return TXT_DesignFactorJct
        End Get
    End Property
    Public ReadOnly Property cTXT_Elevation As TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_Elevation
        Get
            Return TXT_Elevation
        End Get
    End Property
    Public ReadOnly Property cTXT_ElevationOut As TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_ElevationOut
        Get
            Return TXT_ElevationOut
        End Get
    End Property
    Public ReadOnly Property cTXT_InitialPressure As TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_InitialPressure
        Get
            Return TXT_InitialPressure
        End Get
    End Property
    Public ReadOnly Property cTXT_InitialTemperature As TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_InitialTemperature
        Get
            Return TXT_InitialTemperature
        End Get
    End Property
    Public ReadOnly Property cTXT_Notes As TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_Notes
        Get
            Return TXT_Notes
        End Get
    End Property
    Public ReadOnly Property cOPT_InitialPressureHead As RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_InitialPressureHead
        Get
            Return OPT_InitialPressure_Head
        End Get
    End Property

    Public ReadOnly Property cOPT_InitialPressurePressure As RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_InitialPressurePressure
        Get
            Return OPT_InitialPressure_Pressure
        End Get
    End Property
    Public ReadOnly Property cOPT_ApplyTransientIgnore As RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_ApplyTransientIgnore
        Get
            Return OPT_ApplyTransient_Ignore
        End Get
    End Property
    Public ReadOnly Property cOPT_ApplyTransientNone As RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_ApplyTransientNone
        Get
            Return OPT_ApplyTransient_None
        End Get
    End Property
    ''' <summary>
    ''' Returns a new radio button on every read, and that button is not on the form; setting
    ''' Checked on it changes nothing visible, and the next read returns a different, unchecked
    ''' instance.
    ''' </summary>
    Public ReadOnly Property cOPT_ApplyTransientInfinitePipe As RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_ApplyTransientInfinitePipe
        Get
            Return New System.Windows.Forms.RadioButton
        End Get
    End Property
    Public ReadOnly Property cOPT_SpecialCondition_None As RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_SpecialCondition_None
        Get
            Return OPT_SpecialCondition_None
        End Get
    End Property

    ''' <summary>
    ''' On this form the first alternate special condition is the failed-open option.
    ''' </summary>
    Public ReadOnly Property cOPT_SpecialCondition_Alt1 As RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_SpecialCondition_Alt1
        Get
            Return Me.OPT_SpecialCondition_FailedOpen
        End Get
    End Property

    ''' <summary>
    ''' The second alternate special condition is the ignore option.
    ''' </summary>
    Public ReadOnly Property cOPT_SpecialCondition_Alt2 As RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_SpecialCondition_Alt2
        Get
            Return OPT_SpecialCondition_Ignore
        End Get
    End Property
    Public ReadOnly Property cCMB_BaseAreaType As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_BaseAreaType
        Get
            Return CMB_BaseAreaType
        End Get
    End Property
    Public ReadOnly Property cTXT_UserBaseArea As TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_UserBaseArea
        Get
            Return TXT_UserBaseArea
        End Get
    End Property
    Public ReadOnly Property cCMB_UserBaseAreaUnits As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_UserBaseAreaUnits
        Get
            Return CMB_UserBaseAreaUnits
        End Get
    End Property
    Public ReadOnly Property cTXT_BaseArea As TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_BaseArea
        Get
            Return TXT_BaseArea
        End Get
    End Property

    ''' <summary>
    ''' One property serves both interfaces; the setter replaces the form's reference to the label,
    ''' not the label's contents.
    ''' </summary>
    Public Property cLBL_ConnectedPipe_Upstream As Label Implements JUNCTION.iSpecWinOptimization.cLBL_ConnectedPipe_Upstream, JUNCTION.iCommonJunctionForm.cLBL_ConnectedPipe_Upstream
        Get
            Return LBL_ConnectedPipe_Upstream
        End Get
        Set(ByVal Value As Label)
            LBL_ConnectedPipe_Upstream = Value
        End Set
    End Property

    Public ReadOnly Property cLBL_ConnectedPipe_Downstream As Label Implements JUNCTION.iCommonJunctionForm.cLBL_ConnectedPipe_Downstream
        Get
            Return LBL_ConnectedPipe_Downstream
        End Get
    End Property
    Public ReadOnly Property cBTN_Constants As System.Windows.Forms.Button Implements JUNCTION.iCommonJunctionForm.cBTN_Constants
        Get
            Return BTN_Constants
        End Get
    End Property
    Public ReadOnly Property cTXT_Loss As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_Loss
        Get
            Return TXT_Loss
        End Get
    End Property
    Public ReadOnly Property cLBL_Loss As Label Implements JUNCTION.iCommonJunctionForm.cLBL_Loss
        Get
            Return LBL_Loss
        End Get
    End Property

    Public ReadOnly Property cGRA_Curve As RENVEVIAGraph Implements JUNCTION.iSpecWinCurveData.cGRA_Curve
        Get
            Return GRA_Curve
        End Get
    End Property
    Public Property cTempRawDataObj As CRawDataSet Implements JUNCTION.iSpecWinCurveData.cTempRawDataObj
        Get
            Return TempRawDataObj
        End Get
        Set(value As CRawDataSet)
            TempRawDataObj = value
        End Set
    End Property
    Public ReadOnly Property cFRM_LossModel As GroupBox Implements JUNCTION.iSpecWinCurveData.cFRM_LossModel
        Get
            Return FRM_LossModel
        End Get
    End Property


    Public ReadOnly Property cIMG_Equation As PictureBox Implements JUNCTION.iSpecWinCurveData.cIMG_Equation
        Get
            Return IMG_Equation
        End Get
    End Property
    Public ReadOnly Property cTXT_MaxAxisValue As TextBox Implements JUNCTION.iSpecWinCurveData.cTXT_MaxAxisValue
        Get
            Return TXT_MaxAxisValue
        End Get
    End Property

    Public ReadOnly Property cBTN_UpdateGraph As Button Implements JUNCTION.iSpecWinCurveData.cBTN_UpdateGraph
        Get
            Return BTN_UpdateGraph
        End Get
    End Property

    ''' <summary>
    ''' A single getter satisfies the junction object member of both the curve-data and
    ''' common-junction interfaces.
    ''' </summary>
    Public ReadOnly Property cFormJctObj As CJctCommon Implements JUNCTION.iSpecWinCurveData.cFormJctObj, JUNCTION.iCommonJunctionForm.cFormJCTObj
        Get
            Return FormJctObj
        End Get
    End Property

    Public ReadOnly Property cGRD_Constants As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic Implements JUNCTION.iSpecWinCurveData.cGRD_Constants
        Get
            Return GRD_Constants
        End Get
    End Property

    Public ReadOnly Property cGRD_LossMultiplier As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic Implements JUNCTION.iSpecWinOptimization.cGRD_LossMultiplier
        Get
            Return GRD_LossMultiplier
        End Get
    End Property
    ''' <summary>
    ''' The setter uses the implicit Value parameter and replaces the form's combo box reference.
    ''' </summary>
    Public Property cCMB_MultiplierDiameterUnits As AFTComboBox Implements JUNCTION.iSpecWinOptimization.cCMB_MultiplierDiameterUnits
        Get
            Return CMB_MultiplierDiameterUnits
        End Get
        Set
            CMB_MultiplierDiameterUnits = Value
        End Set
    End Property

    Public Property cLBL_OptionalColor As System.Windows.Forms.Label Implements JUNCTION.iSpecWinOptimization.cLBL_OptionalColor
        Get
            Return Me.LBL_OptionalColor
        End Get
        Set(ByVal Value As System.Windows.Forms.Label)
            LBL_OptionalColor = Value
        End Set
    End Property

    ''' <summary>
    ''' Starts the arrow-button flash timer only when State is True and the timer is not already
    ''' running; every other call, including True while it is already running, stops the timer and
    ''' restores the arrow's normal back color. For example, two calls with True in a row start and
    ''' then stop the flash. ButtonFlashCount is reset to 0 on every call that gets past the first
    ''' check.
    ''' </summary>
    Private Sub ButtonFlash(ByRef State As Boolean)
        ' With flashing turned off in preferences this returns before touching the timer or the
        ' arrow color, so the stop branch below does not run either.
        If GeneralPref.NumFlashes = 0 Then Exit Sub
        ButtonFlashCount = 0
        With TIM_ButtonFlash
            If State = True And .Enabled = False Then
                .Interval = 250
                .Enabled = True
            Else
                .Enabled = False
                BTN_ConstantsArrow.BackColor = System.Drawing.SystemColors.Control

            End If
        End With


    End Sub

    ''' <summary>
    ''' Leaving either the constants button or its arrow button stops the flash.
    ''' </summary>
    Private Sub BTN_Constants_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Constants.Leave
        ButtonFlash(False)
    End Sub
    Private Sub BTN_ConstantsArrow_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ConstantsArrow.Leave
        ButtonFlash(False)
    End Sub

    ''' <summary>
    ''' Drops any previous working object and builds a fresh one, initialized with junction type 21
    ''' and marked as temporary.
    ''' </summary>
    Private Sub SetFormObj()
        FormJctObj = Nothing
        FormJctObj = New CJctCommon
        With FormJctObj
            .InitializeJctType(21)
            .ThisIsATempObj = True
        End With

    End Sub


    ''' <summary>
    ''' Hides OK, renames Cancel to Close, disables jump, same-as and custom list controls, and
    ''' shows the read-only label in the spot OK occupied.
    ''' </summary>
    Private Sub SetupReadOnly()
        BTN_OK.Visible = False
        BTN_Cancel.Text = "Close"
        BTN_Jump.Enabled = False
        CMB_SameAs.Enabled = False
        LBL_SameAs.Enabled = False
        CMB_CustomList.Enabled = False
        LBL_CustomList.Enabled = False
        With LBL_ReadOnly
            .Left = BTN_OK.Left
            .Top = BTN_OK.Top
            .Visible = True
        End With
    End Sub
    ''' <summary>
    ''' Copies the custom list entry at CustomIndex into FormJctObj and then into the controls. The
    ''' order matters: the custom data is set up, copied into the form object, its raw data is
    ''' rebuilt, and only then is the custom storage unloaded, after which the controls are filled
    ''' from the form object.
    ''' </summary>
    Private Sub LoadDataFromCustomObj(ByRef CustomIndex As Integer)
#If AlphaCustomList = 0 Then
        ' Local_Debug follows the AlphaCustomList compile constant; it is 0 here, so Local_Debug
        ' is False.
        Const Local_Debug As Boolean = False
#Else
        Const Local_Debug As Boolean = True
#End If
        ' Errors are suppressed with Resume Next only when EXE_Mode is True and Local_Debug is
        ' False; in every other case a runtime error stops this method.
        If EXE_Mode = False Or Local_Debug = True Then
        Else
            On Error Resume Next
        End If
        ' LoadFlag stays True for the whole copy and control fill and is cleared just after
        ' Load_ReliefValveData.
        LoadFlag = True
        With CustomJctObj(CustomIndex)
            .SetUpCustomData(0, "")
            FormJctObj.SetInternalToCustomJct(CustomJctObj(CustomIndex))
            FormJctObj.CustomName = CustomJctObj(CustomIndex).CustomName
            TransferOptimizationData()

            ' When the custom entry has raw data at index 1, TempRawDataObj becomes a new instance
            ' filled by building that data set's storage string and parsing it back, with both the
            ' file name and RefKey set to "None". With no raw data, TempRawDataObj keeps whatever
            ' it held before.
            If CustomJctObj(CustomIndex).IsThereRawData(1) Then
                TempRawDataObj = Nothing
                TempRawDataObj = New CRawDataSet
                FormJctObj.RawDataFileName = "None"
                Dim RawDataStorageString As String = CustomJctObj(CustomIndex)(1).BuildDataSetData(True)
                ' TempInt starts at 1 and is passed to the parser along with the storage string.
                Dim TempInt As Integer = 1
                Call TempRawDataObj.ParseDataSetData(RawDataStorageString, TempInt, True)
                TempRawDataObj.RefKey = "None"
            End If

            ' Call remove custom data storage variables
            CustomJctObj(CustomIndex).UnloadCustomData()
            ' Runs while LoadFlag is still True, after the custom storage has been unloaded, so
            ' the controls are filled from FormJctObj.
            Load_ReliefValveData()
            LoadFlag = False

            ' Highlighting is toggled twice only when HighlightOn is nonzero.
            If HighlightOn <> 0 Then
                ToggleHighlightTwice()
            End If

        End With
    End Sub


    ''' <summary>
    ''' Checked disables and clears the outlet elevation box and gives it the form's back color.
    ''' Unchecked enables it, gives it the inlet box's back color, copies the inlet elevation into
    ''' it as a starting value (for example, an inlet of "100" makes the outlet "100") and focuses
    ''' it if it is visible. The indeterminate state matches neither case, so nothing changes.
    ''' </summary>
    Private Sub CHK_ElevationSame_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_ElevationSame.CheckStateChanged
        Select Case CHK_ElevationSame.CheckState
            Case System.Windows.Forms.CheckState.Checked
                TXT_ElevationOut.Enabled = False
                ' Assigns the form's current cursor, so the disabled box shows no text-entry
                ' I-beam.
                TXT_ElevationOut.Cursor = Cursor
                TXT_ElevationOut.BackColor = Me.BackColor
                TXT_ElevationOut.Text = ""
            Case System.Windows.Forms.CheckState.Unchecked
                TXT_ElevationOut.Enabled = True
                TXT_ElevationOut.Cursor = System.Windows.Forms.Cursors.IBeam
                TXT_ElevationOut.BackColor = TXT_Elevation.BackColor
                TXT_ElevationOut.Text = TXT_Elevation.Text
                With TXT_ElevationOut
                    If .Enabled = True And .Visible = True Then
                        .Focus()
                    End If
                End With
        End Select
    End Sub
End Class
