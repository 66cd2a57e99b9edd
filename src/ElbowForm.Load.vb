Option Strict Off
Option Explicit On

' Load routines of the elbow form that its own code calls.
Partial Friend Class ElbowForm

    ''' <summary>Prepares the form before it is shown and loads the junction, as the sibling junction forms do.</summary>
    Private Sub SetupFormBeforeLoad()
        ' Clear the cancel state and jump targets so nothing carries over from an earlier showing.
        Cancelled = False
        JumpToJctIndex = 0
        JumpToPipeIndex = 0

        SetFormObj()
        SetTabIconImages()
        TAB_Specs.ImageList = TabIcons
        ArrangeForm()

        New_JctLoad()
        SizeGridGeneric(GRD_LossMultiplier, 10, 0, False, False)
    End Sub

    ''' <summary>
    ''' Fills the form from the junction being edited (CurrentJctIndex; index 0 is the shared object
    ''' of a multi-item edit), as the sibling junction forms do.
    ''' </summary>
    Private Sub New_JctLoad()
        If EXE_Mode Then On Error Resume Next

        BTN_Cancel.Enabled = True
        ' LoadFlag stays set until loading ends, so ToggleHighlightTwice does nothing during load.
        LoadFlag = True

        If CurrentJctIndex = 0 Then
            SetGlblEdt()
            If FormUsage = specwinUsageEnum.specwinUsageCustomJctReview Then
                FormJctObj.CopyMeFrom(JctObj(0), 1)
            Else
                With FormJctObj
                    .IconIndex = JctObj(0).IconIndex
                    .IconRotation = JctObj(0).IconRotation
                End With
            End If
            If FormUsage = specwinUsageEnum.specwinUsageGlobalEdit Then FormJctObj.CopyMeFrom(JctObj(0), 1)
        Else
            JctObj(CurrentJctIndex).SetConnectedPipes(True)
            FormJctObj.CopyMeFrom(JctObj(CurrentJctIndex), 1)
            TXT_JctNumber.Text = ToSTR(FormJctObj.Number)
            FormJctObj.JctIndex = CurrentJctIndex
            FormJctObj.SpecificJunctionType.ParentJctIndex = -CurrentJctIndex
        End If

        LoadCustomData(CMB_CustomList, COMPDATA.objtypesEnum.objtypeJct)
        LoadJctsIntoCombo(CMB_SameAs, COMPDATA.objtypesEnum.objtypeJct, False, FormJctObj.Number, False, False, True, False)
        LoadUserBaseAreaTypes(CMB_BaseAreaType, 0, False)

        ' A parent junction becomes the first "Same As" entry, not preselected.
        Dim ArrayIndex As Integer = ScenarioMgr.FindParentArrayIndex(1, JctObj(CurrentJctIndex).Number)
        If ArrayIndex > 0 Then
            CMB_SameAs.AFTListInsert(0, "Parent Junction Data", ArrayIndex)
            CMB_SameAs.SelectedIndex = -1
        End If

        Load_ElbowData()

        If FormUsage = specwinUsageEnum.specwinUsageDataReview Or FormUsage = specwinUsageEnum.specwinUsageCustomJctReview Then
            SetupReadOnly()
        Else
            If ScenarioMgr.ActiveScenario.ReadOnlyScenarioFlag > 0 Then
                SetupReadOnly()
            ElseIf FormUsage = specwinUsageEnum.specwinUsageNormalNoJump Then
                BTN_Jump.Enabled = False
            End If
        End If

        HighlightOn = CheckHighlight()
        ElbowForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.F2))

        LoadFlag = False

        ' The last elevation entered fills in only when the junction supplied none.
        If String.IsNullOrEmpty(TXT_Elevation.Text) Then
            JUNCTION.SetLastElevationData(CMB_ElevationUnits, TXT_Elevation)
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>Sets the form up for junction zero (the shared object of a multi-item edit).</summary>
    Private Sub SetGlblEdt()
        TXT_JctNumber.Text = ""
        TXT_JctNumber.Enabled = False
        LBL_JctNumber.Enabled = False
        BTN_Jump.Enabled = False
        LBL_UpstreamPipe.Enabled = False
        LBL_DownstreamPipe.Enabled = False
        LBL_ConnectedPipe_Upstream.Text = "None"
        LBL_ConnectedPipe_Upstream.Enabled = False
        LBL_ConnectedPipe_Downstream.Text = "None"
        LBL_ConnectedPipe_Downstream.Enabled = False
    End Sub

    ''' <summary>Gives the form a new temporary elbow junction object (type 6), as OrificeForm and ScreenForm do for theirs.</summary>
    Private Sub SetFormObj()
        FormJctObj = Nothing
        FormJctObj = New CJctCommon
        FormJctObj.ThisIsATempObj = True
        FormJctObj.InitializeJctType(6)
    End Sub

    ''' <summary>
    ''' Checks the entries before the form closes, as the sibling junction forms do (VenturiForm,
    ''' FlowJctForm). Returns -1 when every check passes and 0 when any check fails.
    ''' </summary>
    Private Function DataOnCloseOK() As Integer

        If EXE_Mode Then On Error GoTo PROC_ERR

        Dim ErrorsFound As Boolean

        DataOnCloseOK = -1

        CloseFormFlag = True
        ErrorsFound = False

        If CurrentJctIndex > 0 Then
            ' A blank number is restored from the stored junction instead of being validated.
            If (TXT_JctNumber.Text = "") Then
                TXT_JctNumber.Text = ToSTR(JctObj(CurrentJctIndex).Number)
            Else
                ChkJctNum(Me, ErrorsFound)
            End If
        End If

        CheckParameterMagnitude(TXT_DesignFactorJct, "Design Factor", 0.0#, magnitudeValueTypeEnum.magValueGreaterThan, 0.0#, magnitudeValueTypeEnum.magValueLessOrEqual, ErrorsFound, False)
        CheckSpecWinPressure(TXT_InitialPressure, CMB_InitialPressureUnits, "Initial Pressure", ErrorsFound, OPT_InitialPressure_Pressure.Checked)
        CheckSpecWinTemperature(TXT_InitialTemperature, CMB_InitialTemperatureUnits, ErrorsFound)
        ' Disabled fields are not in use for the current options, so they are not validated.
        If TXT_UserBaseArea.Enabled Then
            CheckParameterMagnitude(TXT_UserBaseArea, "Base Area/Diameter", 0.0#, magnitudeValueTypeEnum.magValueGreaterThan, 0.0#, magnitudeValueTypeEnum.magValueLessOrEqual, ErrorsFound, False)
        End If

        ' A CloseFormFlag already cleared elsewhere also blocks closing.
        If Not CloseFormFlag Then ErrorsFound = True

        If ErrorsFound Then
            DataOnCloseOK = 0
            Exit Function
        End If

PROC_EXIT:
        Exit Function

PROC_ERR:
        Call ShowMessage(Me.Name & ": " & "DataOnCloseOK" & ": " & Err.Number & ": " & Err.Description)
        Resume PROC_EXIT

    End Function

End Class
