Option Strict Off
Option Explicit On


' The control valve form's grid edit menu, ported from ValveForm's: the Cv vs time item fills the
' failure transient grid that shows (closing: TransientData(2), opening: TransientData(3)) and the
' Cv vs % open item fills GRD_PctOpen.
Partial Friend Class ControlValveForm

    Private Sub mEditGrid_ItemClicked(ByVal sender As Object, ByVal e As ToolStripItemClickedEventArgs) Handles mEditGrid.ItemClicked
        Dim ControlItem As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        Dim CvTimeObj As CalcCvVsTime
        Dim EditToolListInt As Integer
        Dim TimeGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        Dim TimeDataIndex As Integer
        Dim I As Integer

        Me.Cursor = Cursors.WaitCursor

        ' The menu acts on the grid of the tab that is showing: the percent open grid on the
        ' optional tab, otherwise the visible one of each transient tab's two grids.
        If TAB_Specs.SelectedTab Is TAB_Optional Then
            ControlItem = GRD_PctOpen
        ElseIf TAB_Specs.SelectedTab Is TAB_FailureTransient Then
            If GRD_FailureTransientData_ClosingTransient.Visible Then
                ControlItem = GRD_FailureTransientData_ClosingTransient
            Else
                ControlItem = GRD_FailureTransientData_OpeningTransient
            End If
        ElseIf TAB_Specs.SelectedTab Is TAB_Transient Then
            If GRD_ControlTransientData_FirstTransient.Visible Then
                ControlItem = GRD_ControlTransientData_FirstTransient
            Else
                ControlItem = GRD_ControlTransientData_SecondTransient
            End If
        Else
            ControlItem = GRD_PctOpen
        End If

        mEditGrid.Hide()

        ' The tool works in Kv when the constant Kv loss option is checked.
        If OPT_Loss_KvConstant.Checked Then
            EditToolListInt = 7
        Else
            EditToolListInt = 0
        End If

        Select Case e.ClickedItem.Name

            Case mPaste.Name
                SpecWindowPasteMultipliers(ControlItem)

            Case mClear.Name
                ControlItem.Clear(C1.Win.C1FlexGrid.Classic.ClearWhereSettings.flexClearScrollable, C1.Win.C1FlexGrid.Classic.ClearWhatSettings.flexClearText)

            Case mImport.Name
                SpecWindowImportMultipliers(ControlItem, 0)

            Case mCopy.Name
                SpecWindowCopyMultipliers(ControlItem, False, False)

            Case mAddTime.Name
                SpecWindowAddTimeOffset(ControlItem, Me)

            Case mCvVsTime.Name
                CvTimeObj = New CalcCvVsTime

                ' Grid edits go into OpenPctInfo first, so its point count below is current.
                TransferOpenPctData()

                With FormJctObj
                    ' With no percent-open points yet, the tool gets no data set and the
                    ' user-defined profile.
                    If .JControlValve.OpenPctInfo.NumDataPoints <> 0 Then
                        CvTimeObj.SetUpFormBeforeLoad(EditToolListInt, .JControlValve.OpenPctInfo, False, CalcCvVsTime.cvtimeTypeEnum.cvtimeBoth, .JControlValve.OpenPctProfile)
                    Else
                        CvTimeObj.SetUpFormBeforeLoad(EditToolListInt, Nothing, False, CalcCvVsTime.cvtimeTypeEnum.cvtimeBoth, OpenPctProfileEnum.OpenPctProfileOptionUserDefined)
                    End If

                    CvTimeObj.ShowDialog()

                    If CvTimeObj.DialogResult = DialogResult.OK Then

                        ' Percent-open data from the tool is written back only when the valve had
                        ' no points; the time data below is always replaced on OK.
                        If .JControlValve.OpenPctInfo.NumDataPoints = 0 Then
                            .JControlValve.OpenPctInfo.CopyMeFrom(CvTimeObj.LocalPctOpen)
                            .JControlValve.OpenPctProfile = CvTimeObj.OpenPctProfile
                            GRD_PctOpen.Clear()
                            LoadPctOpenGridHeaders()
                            With .JControlValve.OpenPctInfo
                                CommonControls.ResetMaxGridRowsOnDataLoad(GRD_PctOpen, .NumDataPoints, 1, True)
                                For I = 1 To .NumDataPoints
                                    GRD_PctOpen.TextMatrix(I, 1) = ToSTR(.XValue(I))
                                    If .YValue(I, 1) > GetSpecialOutputFlags(0, True) Then GRD_PctOpen.TextMatrix(I, 2) = ToSTR(.YValue(I, 1)) Else GRD_PctOpen.TextMatrix(I, 2) = vbNullString
                                Next I
                            End With
                        End If

                        ' The closing grid holds TransientData(2) and the opening grid TransientData(3).
                        If GRD_FailureTransientData_ClosingTransient.Visible Then
                            TimeGrid = GRD_FailureTransientData_ClosingTransient
                            TimeDataIndex = 2
                        Else
                            TimeGrid = GRD_FailureTransientData_OpeningTransient
                            TimeDataIndex = 3
                        End If

                        TimeGrid.Clear()
                        With .JControlValve.TransientData(TimeDataIndex)
                            .CopyMeFrom(CvTimeObj.LocalCvVsTime)
                            LoadTransientGridHeaders()
                            CommonControls.ResetMaxGridRowsOnDataLoad(TimeGrid, .NumDataPoints, 1, True)
                            For I = 1 To .NumDataPoints
                                TimeGrid.TextMatrix(I, 1) = ToSTR(.XValue(I))
                                If .YValue(I, 1) > GetSpecialOutputFlags(0, True) Then TimeGrid.TextMatrix(I, 2) = ToSTR(.YValue(I, 1)) Else TimeGrid.TextMatrix(I, 2) = vbNullString
                            Next I
                        End With
                    End If
                End With

            Case mCvVsOpenPct.Name
                CvTimeObj = New CalcCvVsTime

                ' This tool always receives the current percent-open data and profile; on OK it
                ' replaces them and rebuilds GRD_PctOpen from them.
                CvTimeObj.SetUpFormBeforeLoad(EditToolListInt, FormJctObj.JControlValve.OpenPctInfo, True, CalcCvVsTime.cvtimeTypeEnum.cvtimeBoth, FormJctObj.JControlValve.OpenPctProfile)
                CvTimeObj.ShowDialog()

                If CvTimeObj.DialogResult = DialogResult.OK Then
                    FormJctObj.JControlValve.OpenPctInfo.CopyMeFrom(CvTimeObj.LocalPctOpen)
                    FormJctObj.JControlValve.OpenPctProfile = CvTimeObj.OpenPctProfile
                    CommonControls.ResetMaxGridRowsOnDataLoad(GRD_PctOpen, FormJctObj.JControlValve.OpenPctInfo.NumDataPoints, 1, True)
                    GRD_PctOpen.Clear()
                    LoadPctOpenGridHeaders()
                    With FormJctObj.JControlValve.OpenPctInfo
                        For I = 1 To .NumDataPoints
                            GRD_PctOpen.TextMatrix(I, 1) = ToSTR(.XValue(I))
                            If .YValue(I, 1) > GetSpecialOutputFlags(0, True) Then GRD_PctOpen.TextMatrix(I, 2) = ToSTR(.YValue(I, 1)) Else GRD_PctOpen.TextMatrix(I, 2) = vbNullString
                        Next I
                    End With
                End If

            Case mChangeMaxDataPoints.Name
                ChangeMaxAllowedDataPoints(ControlItem, Me)

        End Select

        Me.Cursor = Cursors.Default

    End Sub

End Class
