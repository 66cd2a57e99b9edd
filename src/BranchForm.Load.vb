Option Strict Off
Option Explicit On

' Load routine of the branch form, called from the form's own code.
Partial Friend Class BranchForm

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

        ' A parent junction becomes the first "Same As" entry, not preselected.
        Dim ArrayIndex As Integer = ScenarioMgr.FindParentArrayIndex(1, JctObj(CurrentJctIndex).Number)
        If ArrayIndex > 0 Then
            CMB_SameAs.AFTListInsert(0, "Parent Junction Data", ArrayIndex)
            CMB_SameAs.SelectedIndex = -1
        End If

        FillGrid = -1
        Load_BranchData()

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
        BranchForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.F2))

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
    End Sub

End Class
