' Handles three events of the curve-fit configuration form: a change of fit type in the list,
' ticks of the button-flash timer, and key presses. On a type change, the list handler does
' several things. It reshapes the order combo box, the constants grid, the equation image and the
' button caption. It writes the matching type into the constants of every Y-dependent column and
' moves a status of none to editing. When not loading, it also clears the graphs and zeroes the
' constant counts, and in every case it ends with UpdateEqn. The timer handler alternates the
' create button's colour until a preference count is reached, then disables itself.
Partial Friend Class CurveFitConfigurationForm
    Inherits System.Windows.Forms.Form

#Region "CurveFitConfiguration Form Module Variables"

#End Region

    Private Sub LST_CurveFitType_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_CurveFitType.SelectedIndexChanged
        ' In EXE_Mode, runtime errors in this handler are skipped instead of raised.
        If EXE_Mode Then
            On Error Resume Next
        End If
        Dim curvetype As curvefittypeEnums 'C type of curvefit to perform.
        Dim i As Integer				   'L loop counter
        With LST_CurveFitType
            ' With no selection (index -1) the form is left unchanged.
            If .SelectedIndex < 0 Then Exit Sub
            ' The enum value comes from the data stored with the list item, not from its text.
            curvetype = .AFTListSelectedValue()  'G read type from the list item data
        End With

        Select Case curvetype
            ' Polynomial and exponential share this branch, and both write the polynomial type
            ' into the columns below.
            Case curvefittypeEnums.curvefittypePolynomial, curvefittypeEnums.curvefittypeExponential
                CMB_CurveOrder.Visible = True
                LBL_CurveOrder.Visible = True
                BTN_PerformCurveFit.Text = "         Generate Curve &Fit Now"
                GRD_Constants.Visible = True
                IMG_Equation.Visible = True
                ' Columns run from 1 to NumDataCols, and only those flagged as Y dependent receive
                ' the type.
                For i = 1 To NumDataCols    '++++ set all Ycols to polynomial fit
                    If ColDependantType(i) = colDependantTypeEnum.colDependantY Then
                        ColCurveFitConstants(i).CurveFitType = curvefittypeEnums.curvefittypePolynomial
                    End If
                Next i
                Select Case mvarFormUsageType
                    ' NSL power-law and Bingham-plastic usages offer order 1 alone, which is
                    ' selected at once.
                    Case formusageEnum.formusageNSLPowerLaw, formusageEnum.formusageNSLBinghamPlastic
                        With CMB_CurveOrder ' ++ special case for nsl templates
                            .BindStart()
                            For i = 1 To 1
                                .AFTListAdd(CStr(i), i)
                            Next i
                            .BindEnd()
                            .AFTListSetSelectedItem("1", True)

                        End With
                    Case Else
                        With CMB_CurveOrder ' ++ all other templates
                            .BindStart()
                            ' Each item's value equals its order, so the choices are 0 to 4 with 2
                            ' selected by default.
                            For i = 0 To 4
                                .AFTListAdd(CStr(i), i)
                            Next i
                            .BindEnd()
                            .AFTListSetSelectedItem("2", True)
                        End With
                End Select
                LBL_CurveOrder.Text = "Curve Fit Order"

            Case curvefittypeEnums.curvefittypeVariableK
                CMB_CurveOrder.Visible = True
                LBL_CurveOrder.Visible = True
                BTN_PerformCurveFit.Text = "         Generate Curve &Fit Now"
                GRD_Constants.Visible = True
                IMG_Equation.Visible = True
                For i = 1 To NumDataCols    '++++ set all Ycols to variable k mode
                    If ColDependantType(i) = colDependantTypeEnum.colDependantY Then
                        ColCurveFitConstants(i).CurveFitType = curvefittypeEnums.curvefittypeVariableK
                    End If
                Next i
                With CMB_CurveOrder
                    .BindStart()
                    ' All three items carry -1 as their value, so the default is picked by
                    ' position: AFTList(2) is the item "2".
                    For i = 0 To 2
                        .AFTListAdd(CStr(i), -1)
                    Next i
                    .BindEnd()
                    .SelectedItem = .AFTList(2)
                End With
                LBL_CurveOrder.Text = "# of Constants"

            ' Interpolation hides the order, grid and equation, and relabels the button to graph
            ' the data.
            Case curvefittypeEnums.curvefittypeXYInterpolation
                CMB_CurveOrder.Visible = False
                LBL_CurveOrder.Visible = False
                BTN_PerformCurveFit.Text = "Graph Data Now"
                GRD_Constants.Visible = False
                IMG_Equation.Visible = False
                For i = 1 To NumDataCols    '++++ set all Ycols to data linear interp
                    If ColDependantType(i) = colDependantTypeEnum.colDependantY Then
                        ColCurveFitConstants(i).CurveFitType = curvefittypeEnums.curvefittypeXYInterpolation
                    End If
                Next i

        End Select
        ' Only a status of none is moved to editing; any other status is kept.
        If mvarPumpConfigDataStatus = ConfigStatus.statusNONE Then
            mvarPumpConfigDataStatus = ConfigStatus.statusEditing
        End If
        ' While loading, stored constants survive; otherwise each Y column's constant count is
        ' zeroed so no earlier fit carries over.
        If Not LoadFlag Then
            Call ClearGraphs()
            For i = 1 To NumDataCols 'reset the number of constants for fitted cols
                If ColDependantType(i) = colDependantTypeEnum.colDependantY Then
                    ColCurveFitConstants(i).NumConstants = 0
                End If
            Next i
        End If
        Call UpdateEqn()
    End Sub

    Private Sub TIM_ButtonFlash_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TIM_ButtonFlash.Tick
        With BTN_Create 'flash the create button
            ' When the button is hidden or disabled, or the form is loading, the tick does nothing
            ' and the timer keeps running.
            If .Visible And .Enabled And Not LoadFlag Then
                If ButtonFlashCount < COMPDATA.GeneralPref.NumFlashes Then
                    ' The count rises only on the switch to FlashColor. With NumFlashes 3, the
                    ' button shows colour, Control three times; the next tick finds 3 and stops
                    ' the timer, resetting the count.
                    If .BackColor = SystemColors.Control Then
                        ButtonFlashCount = ButtonFlashCount + 1
                        .BackColor = FlashColor
                    Else
                        .BackColor = SystemColors.Control
                    End If
                Else
                    ButtonFlashCount = 0
                    Me.TIM_ButtonFlash.Enabled = False
                    .BackColor = SystemColors.Control
                End If
            End If
        End With
    End Sub
    Private Sub CurveFitConfigurationForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim KeyCode As Integer = eventArgs.KeyCode
        Dim Shift As Integer = eventArgs.KeyData \ &H10000
        If eventArgs.Modifiers = Keys.Control And eventArgs.KeyCode = Keys.K Then
        ElseIf KeyCode = System.Windows.Forms.Keys.F1 Then
            ' F1 calls the help button's click handler directly with a new empty EventArgs.
            Call BTN_Help_Click(BTN_Help, New System.EventArgs())
        End If
    End Sub
End Class
