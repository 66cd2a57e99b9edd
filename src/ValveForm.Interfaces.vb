' Exposes the valve editor's controls and a few state fields through four junction interfaces, so
' shared junction, curve-data, transient and optimization code can drive this form without naming
' ValveForm. Nearly every member is a getter that hands back the form's own control, so callers
' change the live control on screen. The read-write members copy a value or reference straight
' into a form field, and later reads return exactly what was last written. Several interface
' members are served by one shared field, such as the upstream pipe label, the apply-transient
' options and FormJctObj, so a change through one interface is seen through the others. A few
' getters build a new control on every read instead of returning one of the form's controls.
Partial Class ValveForm
    Inherits System.Windows.Forms.Form
    Implements JUNCTION.iCommonJunctionForm, JUNCTION.iSpecWinCurveData, JUNCTION.iCommonJunctionTransientform, JUNCTION.iSpecWinOptimization


    ''' <summary>
    ''' WithEvents binds any procedure with a Handles clause on this field to whatever Button is
    ''' currently assigned to it; assigning a different Button detaches those handlers from the old
    ''' instance and attaches them to the new one.
    ''' </summary>
    Public WithEvents BTN_CreateCVVS As System.Windows.Forms.Button
    ''' <summary>
    ''' Public and WithEvents like the button above, so outside code can replace the instance, and
    ''' Handles-clause handlers follow the replacement rather than staying on the old control.
    ''' </summary>
    Public WithEvents OPT_XtSource_User As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' Same binding rule as the user-source option above; the two fields are independent
    ''' references, so replacing one leaves the other and its handlers unchanged.
    ''' </summary>
    Public WithEvents OPT_XtSource_OpenPct As System.Windows.Forms.RadioButton

    ''' <summary>
    ''' Forwards with no extra work, so code that holds only an iCommonJunctionForm reference runs
    ''' exactly the same setup routine as the form does internally.
    ''' </summary>
    Public Sub cSetupFormBeforeLoad() Implements iCommonJunctionForm.cSetupFormBeforeLoad
        ' Runs once per call; calling the interface method twice runs the setup twice, because
        ' nothing here guards against repeats.
        SetupFormBeforeLoad()
    End Sub

    ''' <summary>
    ''' Read-write mirror of JumpToPipeIndex; the getter assigns to the property name, which is VB's
    ''' implicit return value, and the pattern repeats in every property below.
    ''' </summary>
    Public Property cJumpToPipeIndex As Integer Implements iCommonJunctionForm.cJumpToPipeIndex
        Get
            cJumpToPipeIndex = JumpToPipeIndex
        End Get
        Set(value As Integer)
            ' Stored unchanged with no range check, so a negative or out-of-range index written
            ' here is exactly what later reads and the form's own code receive.
            JumpToPipeIndex = value
        End Set
    End Property

    ''' <summary>
    ''' Same pass-through as the pipe index, but backed by JumpToJctIndex; the two jump indices are
    ''' separate fields, and writing one leaves the other untouched.
    ''' </summary>
    Public Property cJumpToJctIndex As Integer Implements iCommonJunctionForm.cJumpToJctIndex
        Get
            cJumpToJctIndex = JumpToJctIndex
        End Get
        Set(value As Integer)
            JumpToJctIndex = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the live combo box itself rather than a copy of its items, so callers can edit its
    ''' items and selection on the form but cannot swap in a different control.
    ''' </summary>
    Public ReadOnly Property cCMB_CustomList As AFTComboBox Implements iCommonJunctionForm.cCMB_CustomList
        Get
            cCMB_CustomList = CMB_CustomList
        End Get
    End Property

    Public ReadOnly Property cCMB_Name As AFTComboBox Implements iCommonJunctionForm.cCMB_Name
        Get
            cCMB_Name = CMB_Name
        End Get
    End Property

    ''' <summary>
    ''' Backed by CurrentJctIndex, and any value is accepted unchecked, so interface callers and the
    ''' form's own code always read and write one shared index.
    ''' </summary>
    Public Property cCurrentJctIndex As Integer Implements iCommonJunctionForm.cCurrentJctIndex
        Get
            cCurrentJctIndex = CurrentJctIndex
        End Get
        Set(value As Integer)
            CurrentJctIndex = value
        End Set
    End Property

    ''' <summary>
    ''' Carries the specwinUsageEnum value straight through; the setter performs no validation, so
    ''' any enum value, including one outside the declared members, is stored.
    ''' </summary>
    Public Property cFormUsage As GlobalMod.specwinUsageEnum Implements iCommonJunctionForm.cFormUsage
        Get
            cFormUsage = FormUsage
        End Get
        Set(value As GlobalMod.specwinUsageEnum)
            FormUsage = value
        End Set
    End Property

    ''' <summary>
    ''' Stores the string reference as given; Nothing and an empty string pass through unchanged, so
    ''' code that later uses RawDataFileName sees whatever was set here.
    ''' </summary>
    Public Property cRawDataFileName As String Implements iCommonJunctionForm.cRawDataFileName
        Get
            cRawDataFileName = RawDataFileName
        End Get
        Set(value As String)
            RawDataFileName = value
        End Set
    End Property

    ''' <summary>
    ''' From here to the base-area members, each getter returns one named form control, and the
    ''' interface grants read access only, so the form's reference cannot be replaced through it.
    ''' </summary>
    Public ReadOnly Property cTXT_JctNumber As TextBox Implements iCommonJunctionForm.cTXT_JctNumber
        Get
            cTXT_JctNumber = TXT_JctNumber
        End Get
    End Property

    Public ReadOnly Property cCHK_DefaultIconSize As CheckBox Implements iCommonJunctionForm.cCHK_DefaultIconSize
        Get
            cCHK_DefaultIconSize = CHK_DefaultIconSize
        End Get
    End Property

    Public ReadOnly Property cCHK_DisplayName As CheckBox Implements iCommonJunctionForm.cCHK_DisplayName
        Get
            cCHK_DisplayName = CHK_DisplayName
        End Get
    End Property

    Public ReadOnly Property cCHK_DisplayNumber As CheckBox Implements iCommonJunctionForm.cCHK_DisplayNumber
        Get
            cCHK_DisplayNumber = CHK_DisplayNumber
        End Get
    End Property

    Public ReadOnly Property cCHK_ElevationSame As CheckBox Implements iCommonJunctionForm.cCHK_ElevationSame
        Get
            cCHK_ElevationSame = CHK_ElevationSame
        End Get
    End Property

    Public ReadOnly Property cCMB_ElevationUnits As AFTComboBox Implements iCommonJunctionForm.cCMB_ElevationUnits
        Get
            cCMB_ElevationUnits = CMB_ElevationUnits
        End Get
    End Property

    Public ReadOnly Property cCMB_IconSize As AFTComboBox Implements iCommonJunctionForm.cCMB_IconSize
        Get
            cCMB_IconSize = CMB_IconSize
        End Get
    End Property

    Public ReadOnly Property cCMB_InitialPressureUnits As AFTComboBox Implements iCommonJunctionForm.cCMB_InitialPressureUnits
        Get
            cCMB_InitialPressureUnits = CMB_InitialPressureUnits
        End Get
    End Property

    Public ReadOnly Property cCMB_InitialTemperatureUnits As AFTComboBox Implements iCommonJunctionForm.cCMB_InitialTemperatureUnits
        Get
            cCMB_InitialTemperatureUnits = CMB_InitialTemperatureUnits
        End Get
    End Property

    ''' <summary>
    ''' Returns the icon group box itself, so changes such as hiding it or moving it affect the
    ''' child controls drawn inside it on the form.
    ''' </summary>
    Public ReadOnly Property cFRM_Icon As System.Windows.Forms.GroupBox Implements iCommonJunctionForm.cFRM_Icon
        Get
            cFRM_Icon = FRM_Icon
        End Get
    End Property

    Public ReadOnly Property cIMG_Icon As PictureBox Implements iCommonJunctionForm.cIMG_Icon
        Get
            cIMG_Icon = IMG_Icon
        End Get
    End Property

    Public ReadOnly Property cLBL_IconSize As Label Implements iCommonJunctionForm.cLBL_IconSize
        Get
            cLBL_IconSize = LBL_IconSize
        End Get
    End Property

    Public ReadOnly Property cLBL_InitialTemperature As Label Implements iCommonJunctionForm.cLBL_InitialTemperature
        Get
            cLBL_InitialTemperature = LBL_InitialTemperature
        End Get
    End Property

    ''' <summary>
    ''' Resolves to TAB_Notes, so any shared code that asks the interface for the specs tab page
    ''' receives the notes tab page of this form.
    ''' </summary>
    Public ReadOnly Property cTab_Specs As RENVEVIATabPage Implements iCommonJunctionForm.cTab_Specs
        Get
            cTab_Specs = TAB_Notes
        End Get
    End Property

    Public ReadOnly Property cTXT_DesignFactorJct As TextBox Implements iCommonJunctionForm.cTXT_DesignFactorJct
        Get
            cTXT_DesignFactorJct = TXT_DesignFactorJct
        End Get
    End Property

    Public ReadOnly Property cTXT_Elevation As TextBox Implements iCommonJunctionForm.cTXT_Elevation
        Get
            cTXT_Elevation = TXT_Elevation
        End Get
    End Property

    Public ReadOnly Property cTXT_ElevationOut As TextBox Implements iCommonJunctionForm.cTXT_ElevationOut
        Get
            cTXT_ElevationOut = TXT_ElevationOut
        End Get
    End Property

    Public ReadOnly Property cTXT_InitialPressure As TextBox Implements iCommonJunctionForm.cTXT_InitialPressure
        Get
            cTXT_InitialPressure = TXT_InitialPressure
        End Get
    End Property

    Public ReadOnly Property cTXT_InitialTemperature As TextBox Implements iCommonJunctionForm.cTXT_InitialTemperature
        Get
            cTXT_InitialTemperature = TXT_InitialTemperature
        End Get
    End Property

    Public ReadOnly Property cTXT_Notes As TextBox Implements iCommonJunctionForm.cTXT_Notes
        Get
            cTXT_Notes = TXT_Notes
        End Get
    End Property

    ''' <summary>
    ''' The interface name has no underscore while the form field does, so this getter maps
    ''' cOPT_InitialPressureHead onto OPT_InitialPressure_Head.
    ''' </summary>
    Public ReadOnly Property cOPT_InitialPressureHead As RadioButton Implements iCommonJunctionForm.cOPT_InitialPressureHead
        Get
            cOPT_InitialPressureHead = OPT_InitialPressure_Head
        End Get
    End Property

    ''' <summary>
    ''' Pairs with the head option above, mapping onto OPT_InitialPressure_Pressure under the same
    ''' naming difference.
    ''' </summary>
    Public ReadOnly Property cOPT_InitialPressurePressure As RadioButton Implements iCommonJunctionForm.cOPT_InitialPressurePressure
        Get
            cOPT_InitialPressurePressure = OPT_InitialPressure_Pressure
        End Get
    End Property

    ''' <summary>
    ''' Returns the same OPT_ApplyTransient_Ignore instance that cOPT_ApplyTransient_Ignore returns
    ''' through the transient interface, so either path reads or sets one control.
    ''' </summary>
    Public ReadOnly Property cOPT_ApplyTransientIgnore As System.Windows.Forms.RadioButton Implements iCommonJunctionForm.cOPT_ApplyTransientIgnore
        Get
            cOPT_ApplyTransientIgnore = OPT_ApplyTransient_Ignore
        End Get
    End Property

    ''' <summary>
    ''' Shares OPT_ApplyTransient_None with cOPT_ApplyTransient_None further down, so the two
    ''' interfaces always agree on this option's state.
    ''' </summary>
    Public ReadOnly Property cOPT_ApplyTransientNone As System.Windows.Forms.RadioButton Implements iCommonJunctionForm.cOPT_ApplyTransientNone
        Get
            cOPT_ApplyTransientNone = OPT_ApplyTransient_None
        End Get
    End Property

    ''' <summary>
    ''' Each read creates a new RadioButton that is placed in no container on this form; a Checked
    ''' value set through one read is not seen by the next read.
    ''' </summary>
    Public ReadOnly Property cOPT_ApplyTransientInfinitePipe As System.Windows.Forms.RadioButton Implements iCommonJunctionForm.cOPT_ApplyTransientInfinitePipe
        Get
            cOPT_ApplyTransientInfinitePipe = New System.Windows.Forms.RadioButton
        End Get
    End Property

    ''' <summary>
    ''' Returns the form's none option, which together with the closed option behind Alt1 are the
    ''' special-condition choices this form holds.
    ''' </summary>
    Public ReadOnly Property cOPT_SpecialCondition_None As System.Windows.Forms.RadioButton Implements iCommonJunctionForm.cOPT_SpecialCondition_None
        Get
            cOPT_SpecialCondition_None = OPT_SpecialCondition_None
        End Get
    End Property

    Public ReadOnly Property cOPT_SpecialCondition_Alt1 As System.Windows.Forms.RadioButton Implements iCommonJunctionForm.cOPT_SpecialCondition_Alt1
        Get
            ' Alt1 maps onto OPT_SpecialCondition_Closed, so shared code that selects or tests the
            ' first alternate condition is working with the closed option.
            cOPT_SpecialCondition_Alt1 = OPT_SpecialCondition_Closed
        End Get
    End Property

    Public ReadOnly Property cOPT_SpecialCondition_Alt2 As System.Windows.Forms.RadioButton Implements iCommonJunctionForm.cOPT_SpecialCondition_Alt2
        Get
            ' Like the infinite-pipe option, a new RadioButton is made on every read, so Alt2
            ' carries no state between calls and is never shown on this form.
            cOPT_SpecialCondition_Alt2 = New System.Windows.Forms.RadioButton
        End Get
    End Property

    ''' <summary>
    ''' The next four getters return the base-area controls: the type combo, the user area text box,
    ''' its units combo and the area text box.
    ''' </summary>
    Public ReadOnly Property cCMB_BaseAreaType As AFTComboBox Implements iCommonJunctionForm.cCMB_BaseAreaType
        Get
            cCMB_BaseAreaType = CMB_BaseAreaType
        End Get
    End Property

    Public ReadOnly Property cTXT_UserBaseArea As TextBox Implements iCommonJunctionForm.cTXT_UserBaseArea
        Get
            cTXT_UserBaseArea = TXT_UserBaseArea
        End Get
    End Property

    Public ReadOnly Property cCMB_UserBaseAreaUnits As AFTComboBox Implements iCommonJunctionForm.cCMB_UserBaseAreaUnits
        Get
            cCMB_UserBaseAreaUnits = CMB_UserBaseAreaUnits
        End Get
    End Property

    Public ReadOnly Property cTXT_BaseArea As TextBox Implements iCommonJunctionForm.cTXT_BaseArea
        Get
            cTXT_BaseArea = TXT_BaseArea
        End Get
    End Property

    ''' <summary>
    ''' One property satisfies both the transient and the common interface, so both return the same
    ''' LBL_ConnectedPipe_Upstream reference.
    ''' </summary>
    Public ReadOnly Property cLBL_ConnectedPipe_Upstream As Label Implements iCommonJunctionTransientform.cLBL_ConnectedPipe_Upstream, JUNCTION.iCommonJunctionForm.cLBL_ConnectedPipe_Upstream
        Get
            cLBL_ConnectedPipe_Upstream = LBL_ConnectedPipe_Upstream
        End Get
    End Property

    ''' <summary>
    ''' Only the common interface exposes the downstream label; unlike the upstream label, it has no
    ''' second interface binding and no setter anywhere in this class.
    ''' </summary>
    Public ReadOnly Property cLBL_ConnectedPipe_Downstream As Label Implements iCommonJunctionForm.cLBL_ConnectedPipe_Downstream
        Get
            cLBL_ConnectedPipe_Downstream = LBL_ConnectedPipe_Downstream
        End Get
    End Property

    ''' <summary>
    ''' Returns the constants button along with the loss text box and label below, each a direct
    ''' reference to the form's control.
    ''' </summary>
    Public ReadOnly Property cBTN_Constants As Button Implements iCommonJunctionForm.cBTN_Constants
        Get
            cBTN_Constants = BTN_Constants
        End Get
    End Property

    Public ReadOnly Property cTXT_Loss As TextBox Implements iCommonJunctionForm.cTXT_Loss
        Get
            cTXT_Loss = TXT_Loss
        End Get
    End Property

    Public ReadOnly Property cLBL_Loss As Label Implements iCommonJunctionForm.cLBL_Loss
        Get
            cLBL_Loss = LBL_Loss
        End Get
    End Property

    ''' <summary>
    ''' Returns the form's curve graph control, so curve code drawing through iSpecWinCurveData
    ''' draws on the graph shown in this form.
    ''' </summary>
    Public ReadOnly Property cGRA_Curve As RENVEVIAGraph Implements iSpecWinCurveData.cGRA_Curve
        Get
            cGRA_Curve = GRA_Curve
        End Get
    End Property

    ''' <summary>
    ''' Holds a CRawDataSet reference in TempRawDataObj; the setter stores the caller's reference,
    ''' so later changes to that object are visible through the getter.
    ''' </summary>
    Public Property cTempRawDataObj As CRawDataSet Implements iSpecWinCurveData.cTempRawDataObj
        Get
            cTempRawDataObj = TempRawDataObj
        End Get
        Set(value As CRawDataSet)
            ' Assigning Nothing here is accepted, and the getter then returns Nothing until a new
            ' data set is stored.
            TempRawDataObj = value
        End Set
    End Property

    ''' <summary>
    ''' The loss-model group box, equation picture, max-axis text box and update-graph button that
    ''' follow are handed to curve code as direct control references.
    ''' </summary>
    Public ReadOnly Property cFRM_LossModel As GroupBox Implements iSpecWinCurveData.cFRM_LossModel
        Get
            cFRM_LossModel = FRM_LossModel
        End Get
    End Property

    Public ReadOnly Property cIMG_Equation As PictureBox Implements iSpecWinCurveData.cIMG_Equation
        Get
            cIMG_Equation = IMG_Equation
        End Get
    End Property

    Public ReadOnly Property cTXT_MaxAxisValue As TextBox Implements iSpecWinCurveData.cTXT_MaxAxisValue
        Get
            cTXT_MaxAxisValue = TXT_MaxAxisValue
        End Get
    End Property

    Public ReadOnly Property cBTN_UpdateGraph As Button Implements iSpecWinCurveData.cBTN_UpdateGraph
        Get
            cBTN_UpdateGraph = BTN_UpdateGraph
        End Get
    End Property

    ''' <summary>
    ''' A single getter implements members of three interfaces, so transient, curve and common code
    ''' all receive the same FormJctObj reference, and none of them can replace it.
    ''' </summary>
    Public ReadOnly Property cFormJctObj As CJctCommon Implements iCommonJunctionTransientform.cFormJctObj, iSpecWinCurveData.cFormJctObj, JUNCTION.iCommonJunctionForm.cFormJCTObj
        Get
            cFormJctObj = FormJctObj
        End Get
    End Property

    ''' <summary>
    ''' Returns the constants grid itself, so rows or cells written by curve-data code appear
    ''' directly in the form's grid.
    ''' </summary>
    Public ReadOnly Property cGRD_Constants As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic Implements iSpecWinCurveData.cGRD_Constants
        Get
            cGRD_Constants = GRD_Constants
        End Get
    End Property

    ''' <summary>
    ''' The loss-multiplier grid is exposed only through the optimization interface and, like the
    ''' other grids, is returned as the live control.
    ''' </summary>
    Public ReadOnly Property cGRD_LossMultiplier As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic Implements iSpecWinOptimization.cGRD_LossMultiplier
        Get
            cGRD_LossMultiplier = GRD_LossMultiplier
        End Get
    End Property

    ''' <summary>
    ''' Unlike most members, this combo can be replaced through the interface.
    ''' </summary>
    Public Property cCMB_MultiplierDiameterUnits As AFTComboBox Implements iSpecWinOptimization.cCMB_MultiplierDiameterUnits
        Get
            cCMB_MultiplierDiameterUnits = CMB_MultiplierDiameterUnits
        End Get
        Set(value As AFTComboBox)
            ' Reassigning the field only changes which combo this property and the form's code
            ' refer to; it does not add the new combo to the form's Controls collection or remove
            ' the old one.
            CMB_MultiplierDiameterUnits = value
        End Set
    End Property

#Region "Warning Color Labels"
    ''' <summary>
    ''' Read-write, so optimization code can point LBL_OptionalColor at a different label; as with
    ''' the combo above, assigning the field does not place that label on the form.
    ''' </summary>
    Public Property cLBL_OptionalColor As Label Implements iSpecWinOptimization.cLBL_OptionalColor

        Get
            cLBL_OptionalColor = LBL_OptionalColor
        End Get
        Set(value As Label)
            LBL_OptionalColor = value
        End Set
    End Property

    ''' <summary>
    ''' Private, so it is reachable only through an iSpecWinOptimization reference, and its name
    ''' keeps it distinct from the public upstream-label property.
    ''' </summary>
    Private Property iSpecWinOptimization_cLBL_ConnectedPipe_Upstream As Label Implements iSpecWinOptimization.cLBL_ConnectedPipe_Upstream
        Get
            iSpecWinOptimization_cLBL_ConnectedPipe_Upstream = LBL_ConnectedPipe_Upstream
        End Get
        Set(value As Label)
            ' Rewrites the same LBL_ConnectedPipe_Upstream field that the public property reads,
            ' so a label set through the optimization interface is what the common and transient
            ' interfaces return afterwards.
            LBL_ConnectedPipe_Upstream = value
        End Set
    End Property

#End Region

#Region "Transient Options"

    ''' <summary>
    ''' Builds a new AFTComboBox on every read; it sits on no form, and items or selections set on
    ''' it are lost by the next read.
    ''' </summary>
    Public ReadOnly Property cCMB_TransientModel As AFTComboBox Implements iCommonJunctionTransientform.cCMB_TransientModel
        Get
            cCMB_TransientModel = New AFTComboBox
        End Get
    End Property

    ''' <summary>
    ''' Transient-interface view of OPT_ApplyTransient_None, the same instance the common interface
    ''' returns through cOPT_ApplyTransientNone.
    ''' </summary>
    Public ReadOnly Property cOPT_ApplyTransient_None As RadioButton Implements iCommonJunctionTransientform.cOPT_ApplyTransient_None
        Get
            cOPT_ApplyTransient_None = OPT_ApplyTransient_None
        End Get
    End Property

    ''' <summary>
    ''' Transient-interface view of OPT_ApplyTransient_Ignore, matching cOPT_ApplyTransientIgnore,
    ''' so both interfaces act on one control.
    ''' </summary>
    Public ReadOnly Property cOPT_ApplyTransient_Ignore As RadioButton Implements iCommonJunctionTransientform.cOPT_ApplyTransient_Ignore
        Get
            cOPT_ApplyTransient_Ignore = OPT_ApplyTransient_Ignore
        End Get
    End Property

    ''' <summary>
    ''' Returns a new RadioButton on each read, so its Checked state does not persist between reads
    ''' and it never appears on this form.
    ''' </summary>
    Public ReadOnly Property cOPT_ApplyTransient_NoReflections As RadioButton Implements iCommonJunctionTransientform.cOPT_ApplyTransient_NoReflections
        Get
            cOPT_ApplyTransient_NoReflections = New RadioButton
        End Get
    End Property

    ''' <summary>
    ''' The next four getters return the transient start options for time, single, dual cyclic and
    ''' dual sequential, each as the form's own radio button.
    ''' </summary>
    Public ReadOnly Property cOPT_StartTransient_Time As RadioButton Implements iCommonJunctionTransientform.cOPT_StartTransient_Time
        Get
            cOPT_StartTransient_Time = OPT_StartTransient_Time
        End Get
    End Property

    Public ReadOnly Property cOPT_StartTransient_Single As RadioButton Implements iCommonJunctionTransientform.cOPT_StartTransient_Single
        Get
            cOPT_StartTransient_Single = OPT_StartTransient_Single
        End Get
    End Property

    Public ReadOnly Property cOPT_StartTransient_DualCyclic As RadioButton Implements iCommonJunctionTransientform.cOPT_StartTransient_DualCyclic
        Get
            cOPT_StartTransient_DualCyclic = OPT_StartTransient_DualCyclic
        End Get
    End Property

    Public ReadOnly Property cOPT_StartTransient_DualSequential As RadioButton Implements iCommonJunctionTransientform.cOPT_StartTransient_DualSequential
        Get
            cOPT_StartTransient_DualSequential = OPT_StartTransient_DualSequential
        End Get
    End Property

    ''' <summary>
    ''' The first-event group starts here: its tab page, panel, five labels, parameter and operator
    ''' combos, value text box and units combo, and the first and second object and location combos.
    ''' </summary>
    Public ReadOnly Property cTAB_Event_FirstEvent As RENVEVIATabPage Implements iCommonJunctionTransientform.cTAB_Event_FirstEvent
        Get
            cTAB_Event_FirstEvent = TAB_Event_FirstEvent
        End Get
    End Property

    Public ReadOnly Property cFRM_EventTab_First As Panel Implements iCommonJunctionTransientform.cFRM_EventTab_First
        Get
            cFRM_EventTab_First = FRM_EventTab_FirstEvent
        End Get
    End Property

    Public ReadOnly Property cLBL_EventParameter_FirstEvent As Label Implements iCommonJunctionTransientform.cLBL_EventParameter_FirstEvent
        Get
            cLBL_EventParameter_FirstEvent = LBL_EventParameter_FirstEvent
        End Get
    End Property

    Public ReadOnly Property cLBL_Operator_FirstEvent As Label Implements iCommonJunctionTransientform.cLBL_Operator_FirstEvent
        Get
            cLBL_Operator_FirstEvent = LBL_Operator_FirstEvent
        End Get
    End Property

    Public ReadOnly Property cLBL_EventValue_FirstEvent As Label Implements iCommonJunctionTransientform.cLBL_EventValue_FirstEvent
        Get
            cLBL_EventValue_FirstEvent = LBL_EventValue_FirstEvent
        End Get
    End Property

    Public ReadOnly Property cLBL_EventFirstObject_FirstEvent As Label Implements iCommonJunctionTransientform.cLBL_EventFirstObject_FirstEvent
        Get
            cLBL_EventFirstObject_FirstEvent = LBL_EventFirstObject_FirstEvent
        End Get
    End Property

    Public ReadOnly Property cLBL_EventSecondObject_FirstEvent As Label Implements iCommonJunctionTransientform.cLBL_EventSecondObject_FirstEvent
        Get
            cLBL_EventSecondObject_FirstEvent = LBL_EventSecondObject_FirstEvent
        End Get
    End Property

    ''' <summary>
    ''' Parameter and operator combos for the first event; because they are live controls, filling
    ''' or selecting items through the interface changes what the form displays.
    ''' </summary>
    Public ReadOnly Property cCMB_EventParameter_FirstEvent As AFTComboBox Implements iCommonJunctionTransientform.cCMB_EventParameter_FirstEvent
        Get
            cCMB_EventParameter_FirstEvent = CMB_EventParameter_FirstEvent
        End Get
    End Property

    Public ReadOnly Property cCMB_EventOperator_FirstEvent As AFTComboBox Implements iCommonJunctionTransientform.cCMB_EventOperator_FirstEvent
        Get
            cCMB_EventOperator_FirstEvent = CMB_EventOperator_FirstEvent
        End Get
    End Property

    Public ReadOnly Property cTXT_EventValue_FirstEvent As TextBox Implements iCommonJunctionTransientform.cTXT_EventValue_FirstEvent
        Get
            cTXT_EventValue_FirstEvent = TXT_EventValue_FirstEvent
        End Get
    End Property

    Public ReadOnly Property cCMB_EventValueUnits_FirstEvent As AFTComboBox Implements iCommonJunctionTransientform.cCMB_EventValueUnits_FirstEvent
        Get
            cCMB_EventValueUnits_FirstEvent = CMB_EventValueUnits_FirstEvent
        End Get
    End Property

    ''' <summary>
    ''' Object and location combos come in pairs, first object with first location and second object
    ''' with second location, each pair on the first-event tab.
    ''' </summary>
    Public ReadOnly Property cCMB_EventFirstObject_FirstEvent As AFTComboBox Implements iCommonJunctionTransientform.cCMB_EventFirstObject_FirstEvent
        Get
            cCMB_EventFirstObject_FirstEvent = CMB_EventFirstObject_FirstEvent
        End Get
    End Property

    Public ReadOnly Property cCMB_EventFirstLocation_FirstEvent As AFTComboBox Implements iCommonJunctionTransientform.cCMB_EventFirstLocation_FirstEvent
        Get
            cCMB_EventFirstLocation_FirstEvent = CMB_EventFirstLocation_FirstEvent
        End Get
    End Property

    Public ReadOnly Property cCMB_EventSecondObject_FirstEvent As AFTComboBox Implements iCommonJunctionTransientform.cCMB_EventSecondObject_FirstEvent
        Get
            cCMB_EventSecondObject_FirstEvent = CMB_EventSecondObject_FirstEvent
        End Get
    End Property

    Public ReadOnly Property cCMB_EventSecondLocation_FirstEvent As AFTComboBox Implements iCommonJunctionTransientform.cCMB_EventSecondLocation_FirstEvent
        Get
            cCMB_EventSecondLocation_FirstEvent = CMB_EventSecondLocation_FirstEvent
        End Get
    End Property

    ''' <summary>
    ''' The second-event members mirror the first-event group one for one, with each getter
    ''' returning the SecondEvent counterpart of a first-event control.
    ''' </summary>
    Public ReadOnly Property cTAB_Event_SecondEvent As RENVEVIATabPage Implements iCommonJunctionTransientform.cTAB_Event_SecondEvent
        Get
            cTAB_Event_SecondEvent = TAB_Event_SecondEvent
        End Get
    End Property

    Public ReadOnly Property cFRM_EventTab_Second As Panel Implements iCommonJunctionTransientform.cFRM_EventTab_Second
        Get
            cFRM_EventTab_Second = FRM_EventTab_SecondEvent
        End Get
    End Property

    Public ReadOnly Property cLBL_EventParameter_SecondEvent As Label Implements iCommonJunctionTransientform.cLBL_EventParameter_SecondEvent
        Get
            cLBL_EventParameter_SecondEvent = LBL_EventParameter_SecondEvent
        End Get
    End Property

    Public ReadOnly Property cLBL_Operator_SecondEvent As Label Implements iCommonJunctionTransientform.cLBL_Operator_SecondEvent
        Get
            cLBL_Operator_SecondEvent = LBL_Operator_SecondEvent
        End Get
    End Property

    Public ReadOnly Property cLBL_EventValue_SecondEvent As Label Implements iCommonJunctionTransientform.cLBL_EventValue_SecondEvent
        Get
            cLBL_EventValue_SecondEvent = LBL_EventValue_SecondEvent
        End Get
    End Property

    Public ReadOnly Property cLBL_EventFirstObject_SecondEvent As Label Implements iCommonJunctionTransientform.cLBL_EventFirstObject_SecondEvent
        Get
            cLBL_EventFirstObject_SecondEvent = LBL_EventFirstObject_SecondEvent
        End Get
    End Property

    Public ReadOnly Property cLBL_EventSecondObject_SecondEvent As Label Implements iCommonJunctionTransientform.cLBL_EventSecondObject_SecondEvent
        Get
            cLBL_EventSecondObject_SecondEvent = LBL_EventSecondObject_SecondEvent
        End Get
    End Property

    ''' <summary>
    ''' Parameter, operator, value and units controls for the second event, handed out the same way
    ''' as their first-event counterparts.
    ''' </summary>
    Public ReadOnly Property cCMB_EventParameter_SecondEvent As AFTComboBox Implements iCommonJunctionTransientform.cCMB_EventParameter_SecondEvent
        Get
            cCMB_EventParameter_SecondEvent = CMB_EventParameter_SecondEvent
        End Get
    End Property

    Public ReadOnly Property cCMB_EventOperator_SecondEvent As AFTComboBox Implements iCommonJunctionTransientform.cCMB_EventOperator_SecondEvent
        Get
            cCMB_EventOperator_SecondEvent = CMB_EventOperator_SecondEvent
        End Get
    End Property

    Public ReadOnly Property cTXT_EventValue_SecondEvent As TextBox Implements iCommonJunctionTransientform.cTXT_EventValue_SecondEvent
        Get
            cTXT_EventValue_SecondEvent = TXT_EventValue_SecondEvent
        End Get
    End Property

    Public ReadOnly Property cCMB_EventValueUnits_SecondEvent As AFTComboBox Implements iCommonJunctionTransientform.cCMB_EventValueUnits_SecondEvent
        Get
            cCMB_EventValueUnits_SecondEvent = CMB_EventValueUnits_SecondEvent
        End Get
    End Property

    ''' <summary>
    ''' Second-event object and location combos, paired the same way as on the first-event tab.
    ''' </summary>
    Public ReadOnly Property cCMB_EventFirstObject_SecondEvent As AFTComboBox Implements iCommonJunctionTransientform.cCMB_EventFirstObject_SecondEvent
        Get
            cCMB_EventFirstObject_SecondEvent = CMB_EventFirstObject_SecondEvent
        End Get
    End Property

    Public ReadOnly Property cCMB_EventFirstLocation_SecondEvent As AFTComboBox Implements iCommonJunctionTransientform.cCMB_EventFirstLocation_SecondEvent
        Get
            cCMB_EventFirstLocation_SecondEvent = CMB_EventFirstLocation_SecondEvent
        End Get
    End Property

    Public ReadOnly Property cCMB_EventSecondObject_SecondEvent As AFTComboBox Implements iCommonJunctionTransientform.cCMB_EventSecondObject_SecondEvent
        Get
            cCMB_EventSecondObject_SecondEvent = CMB_EventSecondObject_SecondEvent
        End Get
    End Property

    Public ReadOnly Property cCMB_EventSecondLocation_SecondEvent As AFTComboBox Implements iCommonJunctionTransientform.cCMB_EventSecondLocation_SecondEvent
        Get
            cCMB_EventSecondLocation_SecondEvent = CMB_EventSecondLocation_SecondEvent
        End Get
    End Property

    ''' <summary>
    ''' Absolute and relative transient options are both real form controls, so setting one through
    ''' the interface changes the option shown on the form.
    ''' </summary>
    Public ReadOnly Property cOPT_AbsoluteTransient_Absolute As RadioButton Implements iCommonJunctionTransientform.cOPT_AbsoluteTransient_Absolute
        Get
            cOPT_AbsoluteTransient_Absolute = OPT_AbsoluteTransient_Absolute
        End Get
    End Property

    Public ReadOnly Property cOPT_AbsoluteTransient_Relative As RadioButton Implements iCommonJunctionTransientform.cOPT_AbsoluteTransient_Relative
        Get
            cOPT_AbsoluteTransient_Relative = OPT_AbsoluteTransient_Relative
        End Get
    End Property

    ''' <summary>
    ''' The first-transient data members, namely the tab page, panel, data grid, edit and graph
    ''' buttons and repeat check box, are each returned as live controls.
    ''' </summary>
    Public ReadOnly Property cTAB_TransientData_FirstTransient As RENVEVIATabPage Implements iCommonJunctionTransientform.cTAB_TransientData_FirstTransient
        Get
            cTAB_TransientData_FirstTransient = TAB_TransientData_FirstTransient
        End Get
    End Property

    Public ReadOnly Property cFRM_TransientTab_FirstTransient As Panel Implements iCommonJunctionTransientform.cFRM_TransientTab_FirstTransient
        Get
            cFRM_TransientTab_FirstTransient = FRM_TransientTab_FirstTransient
        End Get
    End Property

    ''' <summary>
    ''' Rows written to this grid through the transient interface land directly in the form's
    ''' first-transient data grid.
    ''' </summary>
    Public ReadOnly Property cGRD_TransientData_FirstTransient As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic Implements iCommonJunctionTransientform.cGRD_TransientData_FirstTransient
        Get
            cGRD_TransientData_FirstTransient = GRD_TransientData_FirstTransient
        End Get
    End Property

    Public ReadOnly Property cBTN_EditTransGrid_FirstTransient As Button Implements iCommonJunctionTransientform.cBTN_EditTransGrid_FirstTransient
        Get
            cBTN_EditTransGrid_FirstTransient = BTN_EditTransGrid_FirstTransient
        End Get
    End Property

    Public ReadOnly Property cBTN_ShowGraph_FirstTransient As Button Implements iCommonJunctionTransientform.cBTN_ShowGraph_FirstTransient
        Get
            cBTN_ShowGraph_FirstTransient = BTN_ShowGraph_FirstTransient
        End Get
    End Property

    Public ReadOnly Property cCHK_RepeatTransient_FirstTransient As CheckBox Implements iCommonJunctionTransientform.cCHK_RepeatTransient_FirstTransient
        Get
            cCHK_RepeatTransient_FirstTransient = CHK_RepeatTransient_FirstTransient
        End Get
    End Property

    ''' <summary>
    ''' The second-transient members match the first-transient set, each returning the
    ''' SecondTransient control of the same kind.
    ''' </summary>
    Public ReadOnly Property cTAB_TransientData_SecondTransient As RENVEVIATabPage Implements iCommonJunctionTransientform.cTAB_TransientData_SecondTransient
        Get
            cTAB_TransientData_SecondTransient = TAB_TransientData_SecondTransient
        End Get
    End Property

    Public ReadOnly Property cFRM_TransientTab_SecondTransient As Panel Implements iCommonJunctionTransientform.cFRM_TransientTab_SecondTransient
        Get
            cFRM_TransientTab_SecondTransient = FRM_TransientTab_SecondTransient
        End Get
    End Property

    ''' <summary>
    ''' Like the first-transient grid, this returns the form's own second-transient data grid, not a
    ''' copy of its rows.
    ''' </summary>
    Public ReadOnly Property cGRD_TransientData_SecondTransient As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic Implements iCommonJunctionTransientform.cGRD_TransientData_SecondTransient
        Get
            cGRD_TransientData_SecondTransient = GRD_TransientData_SecondTransient
        End Get
    End Property

    Public ReadOnly Property cBTN_EditTransGrid_SecondTransient As Button Implements iCommonJunctionTransientform.cBTN_EditTransGrid_SecondTransient
        Get
            cBTN_EditTransGrid_SecondTransient = BTN_EditTransGrid_SecondTransient
        End Get
    End Property

    Public ReadOnly Property cBTN_ShowGraph_SecondTransient As Button Implements iCommonJunctionTransientform.cBTN_ShowGraph_SecondTransient
        Get
            cBTN_ShowGraph_SecondTransient = BTN_ShowGraph_SecondTransient
        End Get
    End Property

    Public ReadOnly Property cCHK_RepeatTransient_SecondTransient As CheckBox Implements iCommonJunctionTransientform.cCHK_RepeatTransient_SecondTransient
        Get
            cCHK_RepeatTransient_SecondTransient = CHK_RepeatTransient_SecondTransient
        End Get
    End Property

    ''' <summary>
    ''' Unlike the absolute and relative options above, the failure-absolute option is a new
    ''' RadioButton made on each read, so its state is not kept between calls.
    ''' </summary>
    Public ReadOnly Property cOPT_AbsoluteTransientFailure_Absolute As RadioButton Implements iCommonJunctionTransientform.cOPT_AbsoluteTransientFailure_Absolute
        Get
            cOPT_AbsoluteTransientFailure_Absolute = New RadioButton
        End Get
    End Property

#End Region

End Class
