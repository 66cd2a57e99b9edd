' Lets shared junction code work with a check valve edit window through interface members instead
' of its concrete controls. cSetupFormBeforeLoad builds FormJctObj as a new check-valve object
' filled from JctObj(CurrentJctIndex), so CurrentJctIndex has to be set, for example through
' cCurrentJctIndex, before it runs. JUNCTION.LoadCommonJctData then fills the window by reading
' back through the c-prefixed members. Each property passes straight through to a field or control
' of this window, so anything the shared code reads or sets is this window's own state, not a
' copy.
Partial Friend Class CheckValveForm
    Inherits System.Windows.Forms.Form

    ' The junction being edited and the window's state, which the shared junction code reads and
    ' sets through the c-prefixed members below.
    Friend FormJctObj As CJctCommon
    ''' <summary>
    ''' Set back to 0 each time cSetupFormBeforeLoad runs, so a value written through
    ''' cJumpToJctIndex lasts only until the next setup. JumpToPipeIndex below is cleared the same
    ''' way.
    ''' </summary>
    Friend JumpToJctIndex As Integer
    Friend JumpToPipeIndex As Integer
    ''' <summary>
    ''' Index into JctObj. cSetupFormBeforeLoad reads JctObj at this index, so it must point at an
    ''' existing junction before setup is called.
    ''' </summary>
    Friend CurrentJctIndex As Integer
    Friend FormUsage As GlobalMod.specwinUsageEnum
    ''' <summary>
    ''' Nothing in the code here assigns it; it is only read and written through cTempRawDataObj.
    ''' </summary>
    Friend TempRawDataObj As CRawDataSet
    ''' <summary>
    ''' Filled from FormJctObj at the end of setup, after the copy, so it matches the junction that
    ''' was loaded.
    ''' </summary>
    Friend RawDataFileName As String

    ''' <summary>
    ''' The order matters: the jump indices are cleared, a new object is flagged as temporary and
    ''' given the check-valve type, the source junction's connected pipes are set, and only then is
    ''' its data copied in. Edits on the window therefore act on FormJctObj, a separate object from
    ''' JctObj(CurrentJctIndex).
    ''' </summary>
    Public Sub cSetupFormBeforeLoad() Implements JUNCTION.iCommonJunctionForm.cSetupFormBeforeLoad
        JumpToJctIndex = 0
        JumpToPipeIndex = 0
        FormJctObj = New CJctCommon
        FormJctObj.ThisIsATempObj = True
        FormJctObj.InitializeJctType(JunctionTypeEnum.CHECK_VALVE)
        ' Runs on the source junction before CopyMeFrom, so whatever it sets there is in place
        ' when the copy is taken.
        JctObj(CurrentJctIndex).SetConnectedPipes(True)
        FormJctObj.CopyMeFrom(JctObj(CurrentJctIndex), 1)
        ' Assigned after CopyMeFrom, so nothing the copy writes can replace the index of the
        ' junction this object stands for.
        FormJctObj.JctIndex = CurrentJctIndex
        ' The shared loader reads FormJctObj and the controls through this window's interface
        ' members, so FormJctObj must be fully built before this call.
        Call JUNCTION.LoadCommonJctData(Me)
        ' The number box is filled after the common load, so this value is the one the window
        ' shows.
        TXT_JctNumber.Text = ToSTR(FormJctObj.Number)
        JUNCTION.SetupJctName(Me)
        RawDataFileName = FormJctObj.RawDataFileName
        ' The check-valve-specific data loads last, on top of the common junction fields already
        ' shown.
        Load_CheckValveData()
    End Sub

    ''' <summary>
    ''' Applies the custom junction at CustomIndex to FormJctObj and reloads the window. FormJctObj
    ''' must already exist from cSetupFormBeforeLoad; if it does not, or CustomIndex is out of
    ''' range, the exception is caught and shown in a message rather than raised. Any changes made
    ''' before the failure are kept.
    ''' </summary>
    Public Sub cShowCustomJctEdit(ByRef CustomIndex As Integer) Implements JUNCTION.iCommonJunctionForm.cShowCustomJctEdit
        Try
            'Load junction data from the custom junction
            With CustomJctObj(CustomIndex)
                ' SetUpCustomData runs on the custom entry before its data is copied into
                ' FormJctObj.
                .SetUpCustomData(0, "")
                FormJctObj.SetInternalToCustomJct(CustomJctObj(CustomIndex))
                FormJctObj.CustomName = .CustomName
            End With
            ' Refreshes the controls from FormJctObj so that the applied custom values are
            ' displayed.
            Call JUNCTION.LoadCommonJctData(Me)
        Catch ex As Exception
            COMMON.ShowMessage(ex, Me, "")
        End Try
    End Sub

    ''' <summary>
    ''' Get and Set go straight to the field, with no range check on the index.
    ''' </summary>
    Public Property cJumpToPipeIndex As Integer Implements JUNCTION.iCommonJunctionForm.cJumpToPipeIndex
        Get
            cJumpToPipeIndex = JumpToPipeIndex
        End Get
        Set(value As Integer)
            JumpToPipeIndex = value
        End Set
    End Property

    Public Property cJumpToJctIndex As Integer Implements JUNCTION.iCommonJunctionForm.cJumpToJctIndex
        Get
            cJumpToJctIndex = JumpToJctIndex
        End Get
        Set(value As Integer)
            JumpToJctIndex = value
        End Set
    End Property

    Public Property cCurrentJctIndex As Integer Implements JUNCTION.iCommonJunctionForm.cCurrentJctIndex
        Get
            cCurrentJctIndex = CurrentJctIndex
        End Get
        Set(value As Integer)
            CurrentJctIndex = value
        End Set
    End Property

    Public Property cFormUsage As GlobalMod.specwinUsageEnum Implements JUNCTION.iCommonJunctionForm.cFormUsage
        Get
            cFormUsage = FormUsage
        End Get
        Set(value As GlobalMod.specwinUsageEnum)
            FormUsage = value
        End Set
    End Property

    ''' <summary>
    ''' Shared code can replace the file name here; cSetupFormBeforeLoad overwrites it with
    ''' FormJctObj.RawDataFileName.
    ''' </summary>
    Public Property cRawDataFileName As String Implements JUNCTION.iCommonJunctionForm.cRawDataFileName
        Get
            cRawDataFileName = RawDataFileName
        End Get
        Set(value As String)
            RawDataFileName = value
        End Set
    End Property

    ''' <summary>
    ''' Reading this property before anything has set the field returns Nothing.
    ''' </summary>
    Public Property cTempRawDataObj As CRawDataSet Implements JUNCTION.iSpecWinCurveData.cTempRawDataObj
        Get
            cTempRawDataObj = TempRawDataObj
        End Get
        Set(value As CRawDataSet)
            TempRawDataObj = value
        End Set
    End Property

    ''' <summary>
    ''' The settable control properties assign the form's field itself. Setting one points the field
    ''' at another Label; it does not add that Label to the window's controls.
    ''' </summary>
    Public Property cLBL_OptionalColor As Label Implements JUNCTION.iSpecWinOptimization.cLBL_OptionalColor
        Get
            cLBL_OptionalColor = LBL_OptionalColor
        End Get
        Set(value As Label)
            LBL_OptionalColor = value
        End Set
    End Property

    Public Property cCMB_MultiplierDiameterUnits As AFTComboBox Implements JUNCTION.iSpecWinOptimization.cCMB_MultiplierDiameterUnits
        Get
            cCMB_MultiplierDiameterUnits = CMB_MultiplierDiameterUnits
        End Get
        Set(value As AFTComboBox)
            CMB_MultiplierDiameterUnits = value
        End Set
    End Property

    ''' <summary>
    ''' This one property implements a member of two interfaces, so both interfaces get and set the
    ''' same label field.
    ''' </summary>
    Public Property cLBL_ConnectedPipe_Upstream As Label Implements JUNCTION.iSpecWinOptimization.cLBL_ConnectedPipe_Upstream, JUNCTION.iCommonJunctionForm.cLBL_ConnectedPipe_Upstream
        Get
            cLBL_ConnectedPipe_Upstream = LBL_ConnectedPipe_Upstream
        End Get
        Set(value As Label)
            LBL_ConnectedPipe_Upstream = value
        End Set
    End Property

    ''' <summary>
    ''' Read-only: shared code can change the text box's contents but cannot swap it for another
    ''' control.
    ''' </summary>
    Public ReadOnly Property cTXT_Elevation As TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_Elevation
        Get
            cTXT_Elevation = TXT_Elevation
        End Get
    End Property

    Public ReadOnly Property cCMB_ElevationUnits As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_ElevationUnits
        Get
            cCMB_ElevationUnits = CMB_ElevationUnits
        End Get
    End Property

    Public ReadOnly Property cCHK_ElevationSame As CheckBox Implements JUNCTION.iCommonJunctionForm.cCHK_ElevationSame
        Get
            cCHK_ElevationSame = CHK_ElevationSame
        End Get
    End Property

    Public ReadOnly Property cTXT_InitialPressure As TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_InitialPressure
        Get
            cTXT_InitialPressure = TXT_InitialPressure
        End Get
    End Property

    Public ReadOnly Property cCMB_InitialPressureUnits As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_InitialPressureUnits
        Get
            cCMB_InitialPressureUnits = CMB_InitialPressureUnits
        End Get
    End Property

    Public ReadOnly Property cTXT_InitialTemperature As TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_InitialTemperature
        Get
            cTXT_InitialTemperature = TXT_InitialTemperature
        End Get
    End Property

    Public ReadOnly Property cCMB_InitialTemperatureUnits As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_InitialTemperatureUnits
        Get
            cCMB_InitialTemperatureUnits = CMB_InitialTemperatureUnits
        End Get
    End Property

    Public ReadOnly Property cTXT_ElevationOut As TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_ElevationOut
        Get
            cTXT_ElevationOut = TXT_ElevationOut
        End Get
    End Property

    Public ReadOnly Property cCMB_IconSize As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_IconSize
        Get
            cCMB_IconSize = CMB_IconSize
        End Get
    End Property

    Public ReadOnly Property cTXT_Notes As TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_Notes
        Get
            cTXT_Notes = TXT_Notes
        End Get
    End Property

    ''' <summary>
    ''' Shared code asking for the specs tab gets TAB_Notes.
    ''' </summary>
    Public ReadOnly Property cTab_Specs As RENVEVIATabPage Implements JUNCTION.iCommonJunctionForm.cTab_Specs
        Get
            cTab_Specs = TAB_Notes
        End Get
    End Property

    Public ReadOnly Property cLBL_InitialTemperature As Label Implements JUNCTION.iCommonJunctionForm.cLBL_InitialTemperature
        Get
            cLBL_InitialTemperature = LBL_InitialTemperature
        End Get
    End Property

    Public ReadOnly Property cCHK_DisplayNumber As CheckBox Implements JUNCTION.iCommonJunctionForm.cCHK_DisplayNumber
        Get
            cCHK_DisplayNumber = CHK_DisplayNumber
        End Get
    End Property

    Public ReadOnly Property cCHK_DisplayName As CheckBox Implements JUNCTION.iCommonJunctionForm.cCHK_DisplayName
        Get
            cCHK_DisplayName = CHK_DisplayName
        End Get
    End Property

    Public ReadOnly Property cIMG_Icon As PictureBox Implements JUNCTION.iCommonJunctionForm.cIMG_Icon
        Get
            cIMG_Icon = IMG_Icon
        End Get
    End Property

    Public ReadOnly Property cFRM_Icon As GroupBox Implements JUNCTION.iCommonJunctionForm.cFRM_Icon
        Get
            cFRM_Icon = FRM_Icon
        End Get
    End Property

    Public ReadOnly Property cCHK_DefaultIconSize As CheckBox Implements JUNCTION.iCommonJunctionForm.cCHK_DefaultIconSize
        Get
            cCHK_DefaultIconSize = CHK_DefaultIconSize
        End Get
    End Property

    Public ReadOnly Property cLBL_IconSize As Label Implements JUNCTION.iCommonJunctionForm.cLBL_IconSize
        Get
            cLBL_IconSize = LBL_IconSize
        End Get
    End Property

    Public ReadOnly Property cTXT_DesignFactorJct As TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_DesignFactorJct
        Get
            cTXT_DesignFactorJct = TXT_DesignFactorJct
        End Get
    End Property

    ''' <summary>
    ''' Maps to the control named with an underscore, OPT_InitialPressure_Head; the Pressure option
    ''' below follows the same pattern.
    ''' </summary>
    Public ReadOnly Property cOPT_InitialPressureHead As RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_InitialPressureHead
        Get
            cOPT_InitialPressureHead = OPT_InitialPressure_Head
        End Get
    End Property

    Public ReadOnly Property cOPT_InitialPressurePressure As RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_InitialPressurePressure
        Get
            cOPT_InitialPressurePressure = OPT_InitialPressure_Pressure
        End Get
    End Property

    Public ReadOnly Property cOPT_ApplyTransientNone As RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_ApplyTransientNone
        Get
            cOPT_ApplyTransientNone = OPT_ApplyTransient_None
        End Get
    End Property

    Public ReadOnly Property cOPT_ApplyTransientIgnore As RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_ApplyTransientIgnore
        Get
            cOPT_ApplyTransientIgnore = OPT_ApplyTransient_Ignore
        End Get
    End Property

    ''' <summary>
    ''' Each read returns a new RadioButton that is not on the window, so it starts out unchecked
    ''' every time. Setting Checked on it changes nothing that is shown.
    ''' </summary>
    Public ReadOnly Property cOPT_ApplyTransientInfinitePipe As RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_ApplyTransientInfinitePipe
        Get
            cOPT_ApplyTransientInfinitePipe = New RadioButton
        End Get
    End Property

    Public ReadOnly Property cOPT_SpecialCondition_None As RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_SpecialCondition_None
        Get
            cOPT_SpecialCondition_None = OPT_SpecialCondition_None
        End Get
    End Property

    ''' <summary>
    ''' Alt1 is the Closed option here, and Alt2 below is the Open option.
    ''' </summary>
    Public ReadOnly Property cOPT_SpecialCondition_Alt1 As RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_SpecialCondition_Alt1
        Get
            cOPT_SpecialCondition_Alt1 = OPT_SpecialCondition_Closed
        End Get
    End Property

    Public ReadOnly Property cOPT_SpecialCondition_Alt2 As RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_SpecialCondition_Alt2
        Get
            cOPT_SpecialCondition_Alt2 = OPT_SpecialCondition_Open
        End Get
    End Property

    Public ReadOnly Property cTXT_JctNumber As TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_JctNumber
        Get
            cTXT_JctNumber = TXT_JctNumber
        End Get
    End Property

    Public ReadOnly Property cCMB_Name As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_Name
        Get
            cCMB_Name = CMB_Name
        End Get
    End Property

    Public ReadOnly Property cCMB_CustomList As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_CustomList
        Get
            cCMB_CustomList = CMB_CustomList
        End Get
    End Property

    Public ReadOnly Property cCMB_BaseAreaType As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_BaseAreaType
        Get
            cCMB_BaseAreaType = CMB_BaseAreaType
        End Get
    End Property

    Public ReadOnly Property cTXT_UserBaseArea As TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_UserBaseArea
        Get
            cTXT_UserBaseArea = TXT_UserBaseArea
        End Get
    End Property

    Public ReadOnly Property cCMB_UserBaseAreaUnits As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_UserBaseAreaUnits
        Get
            cCMB_UserBaseAreaUnits = CMB_UserBaseAreaUnits
        End Get
    End Property

    Public ReadOnly Property cTXT_BaseArea As TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_BaseArea
        Get
            cTXT_BaseArea = TXT_BaseArea
        End Get
    End Property

    Public ReadOnly Property cLBL_ConnectedPipe_Downstream As Label Implements JUNCTION.iCommonJunctionForm.cLBL_ConnectedPipe_Downstream
        Get
            cLBL_ConnectedPipe_Downstream = LBL_ConnectedPipe_Downstream
        End Get
    End Property

    Public ReadOnly Property cBTN_Constants As Button Implements JUNCTION.iCommonJunctionForm.cBTN_Constants
        Get
            cBTN_Constants = BTN_Constants
        End Get
    End Property

    Public ReadOnly Property cTXT_Loss As TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_Loss
        Get
            cTXT_Loss = TXT_Loss
        End Get
    End Property

    Public ReadOnly Property cLBL_Loss As Label Implements JUNCTION.iCommonJunctionForm.cLBL_Loss
        Get
            cLBL_Loss = LBL_Loss
        End Get
    End Property

    ''' <summary>
    ''' The curve data members from here on are the window's own graph and loss-model controls,
    ''' given to the shared curve code.
    ''' </summary>
    Public ReadOnly Property cGRA_Curve As RENVEVIAGraph Implements JUNCTION.iSpecWinCurveData.cGRA_Curve
        Get
            cGRA_Curve = GRA_Curve
        End Get
    End Property

    Public ReadOnly Property cFRM_LossModel As GroupBox Implements JUNCTION.iSpecWinCurveData.cFRM_LossModel
        Get
            cFRM_LossModel = FRM_LossModel
        End Get
    End Property

    Public ReadOnly Property cIMG_Equation As PictureBox Implements JUNCTION.iSpecWinCurveData.cIMG_Equation
        Get
            cIMG_Equation = IMG_Equation
        End Get
    End Property

    Public ReadOnly Property cTXT_MaxAxisValue As TextBox Implements JUNCTION.iSpecWinCurveData.cTXT_MaxAxisValue
        Get
            cTXT_MaxAxisValue = TXT_MaxAxisValue
        End Get
    End Property

    Public ReadOnly Property cBTN_UpdateGraph As Button Implements JUNCTION.iSpecWinCurveData.cBTN_UpdateGraph
        Get
            cBTN_UpdateGraph = BTN_UpdateGraph
        End Get
    End Property

    ''' <summary>
    ''' A single property serves both interfaces and returns the temporary copy built in
    ''' cSetupFormBeforeLoad. Before setup has run, it returns Nothing.
    ''' </summary>
    Public ReadOnly Property cFormJctObj As CJctCommon Implements JUNCTION.iSpecWinCurveData.cFormJctObj, JUNCTION.iCommonJunctionForm.cFormJCTObj
        Get
            cFormJctObj = FormJctObj
        End Get
    End Property

    ''' <summary>
    ''' Returns the window's grid as a C1FlexGridClassic, the type the curve interface expects.
    ''' </summary>
    Public ReadOnly Property cGRD_Constants As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic Implements JUNCTION.iSpecWinCurveData.cGRD_Constants
        Get
            cGRD_Constants = GRD_Constants
        End Get
    End Property

    ''' <summary>
    ''' The grid used by the optimization interface; like the other properties, it returns the grid
    ''' itself so shared code edits its cells in place.
    ''' </summary>
    Public ReadOnly Property cGRD_LossMultiplier As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic Implements JUNCTION.iSpecWinOptimization.cGRD_LossMultiplier
        Get
            cGRD_LossMultiplier = GRD_LossMultiplier
        End Get
    End Property

End Class
