' Lists the user's custom fluids, shows the selected fluid's stored property data as text, and
' plots one chosen property against the independent variable in a modal chart dialog.
' Load_User_Fluids fills LST_Fluid with one entry per CustomFluidObj index. Selecting a fluid
' rebuilds the shared CurrentFluidObj through SetUpCustomFluidData, writes the property listing
' into LST_Properties, and refreshes CMB_GraphPropertyTypes with the properties that can be
' plotted. The rename, delete and graph handlers call that selection handler first, so
' CurrentFluidObj always matches the selected list entry before they read it. Buttons that change
' fluid data are hidden when the form loads.
Option Strict Off
Option Explicit On

Imports DevExpress.XtraCharts

Partial Friend Class FluidEditListForm

    '--------------------------------------------------------------------------
    ' Private class variables
    '--------------------------------------------------------------------------

    Friend CurrentFluidObj As CFluid

    ''' <summary>
    ''' Row positions in a fluid-constants table: the header is row 0, and the five constants follow
    ''' in order. Molecular weight is row 1 and acentric factor is row 5.
    ''' </summary>
    Private Enum FluidConstantsRowEnum
        FluidConstantsRowHeader = 0
        FluidConstantsRowMw
        FluidConstantsRowZ
        FluidConstantsRowPc
        FluidConstantsRowTc
        FluidConstantsRowAcentricfactor
    End Enum

    ''' <summary>
    ''' Column positions in the same table: description 0, value 1, units 2.
    ''' </summary>
    Private Enum FluidConstantsColEnum
        FluidConstantsColDescription = 0
        FluidConstantsColValue
        FluidConstantsColUnits
    End Enum


    Private Sub BTN_AddFluid_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_AddFluid.Click

        If EXE_Mode Then On Error Resume Next

    End Sub

    Private Sub BTN_ChangeFluidConstants_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ChangeFluidConstants.Click

        If EXE_Mode Then On Error Resume Next

    End Sub

    ''' <summary>
    ''' Renames the selected custom fluid. It refuses when nothing is selected or the fluid's file
    ''' is read-only. Otherwise it reloads CurrentFluidObj, prompts with NameForm prefilled with the
    ''' current name, and on OK with a different, unused, non-blank name passes the old and new
    ''' names to ChngCstmFluidName. It then rebuilds the fluid list and reselects the fluid under
    ''' its new name.
    ''' </summary>
    Private Sub BTN_ChangeFluidName_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ChangeFluidName.Click

        ' When EXE_Mode is true, a runtime error in any later statement is skipped and execution
        ' continues with the next line. Otherwise errors are raised normally.
        If EXE_Mode Then On Error Resume Next

        Dim NumFluidsFound As Integer, ButtonPressed As System.Windows.Forms.DialogResult, OldName As String

        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'Make sure that the user actually has a fluid selected
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

        Dim msg As String
        ' SelectedIndex is -1 when no entry is selected, and SelectedItem.Value is only meaningful
        ' after this check.
        If LST_Fluid.SelectedIndex < 0 Then
            msg = "No Fluid is currently selected."
            ShowMessage(msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If

        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'Make sure that the fluid is not in a read-only file
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

        If CustomFluidObj(CInt(LST_Fluid.SelectedItem.Value)).FluidReadOnly Then
            msg = "Data for this fluid cannot be changed because it is in a read-only file."
            ShowMessage(msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If

        ' Running the selection handler rebuilds CurrentFluidObj from the selected name, so the
        ' rename below changes the fluid the user picked and not one left from earlier.
        Call LST_Fluid_SelectedIndexChanged(LST_Fluid, New System.EventArgs())

        Dim nameForm As New NameForm

        With nameForm
            .Text = "Custom Fluid Name"
            ' The dialog starts with the current display name, so pressing OK without editing
            ' takes the "don't change" branch below.
            .TXT_Name.Text = LST_Fluid.Text

            ButtonPressed = .ShowDialog()
        End With

        Select Case ButtonPressed
            Case DialogResult.OK
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                ' An unchanged name is a no-op, and a name of only spaces falls through every
                ' branch without doing anything.
                If nameForm.TXT_Name.Text = LST_Fluid.Text Then
                    'don't change
                ElseIf GetCustomFluidIndex(CType(nameForm.TXT_Name.Text, String)) > 0 Then
                    ' Reached when GetCustomFluidIndex returns a positive index for the typed
                    ' name, so a second fluid cannot take a name already in the table.
                    msg = "That name is already being used for a fluid."
                    ShowMessage(msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                ElseIf Not String.IsNullOrWhiteSpace(nameForm.TXT_Name.Text) Then

                    ' The list item's Value is the index into CustomFluidObj stored by
                    ' Load_User_Fluids. The old name is read from that entry before anything is
                    ' changed.
                    OldName = CustomFluidObj(CInt(LST_Fluid.SelectedItem.Value)).FluidName

                    ' DBSourceNum tells ChngCstmFluidName which data source holds the fluid. The
                    ' old and new names identify the record to rename.
                    ChngCstmFluidName(CustomFluidObj(CInt(LST_Fluid.SelectedItem.Value)).DBSourceNum, _
                        OldName, nameForm.TXT_Name.Text, NumFluidsFound)

                    ' The in-memory name is updated before the list is rebuilt, so the lookup that
                    ' follows searches for the new name.
                    CurrentFluidObj.FluidName = nameForm.TXT_Name.Text
                    Call Load_User_Fluids()
                    ' Reselecting by name runs the selection handler again when the index changes,
                    ' which reloads the fluid's data under its new name.
                    LST_Fluid.SelectedIndex = Find_ListBox_ListIndex(LST_Fluid, CurrentFluidObj.FluidName, False, False)
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

                End If
        End Select

        nameForm = Nothing

        ' Restores the cursor on every path out of the Select, including the blank-name case,
        ' which set the wait cursor but never reset it.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    Private Sub BTN_Close_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Close.Click

    End Sub

    ''' <summary>
    ''' Deletes the selected custom fluid after a Yes/No confirmation. Like rename, it refuses when
    ''' nothing is selected or the fluid is read-only. On Yes it calls DelCstmFluid with the fluid's
    ''' data source and displayed name, replaces CurrentFluidObj with an empty CFluid, rebuilds the
    ''' fluid list and empties the property listing.
    ''' </summary>
    Private Sub BTN_DeleteFluid_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_DeleteFluid.Click
        ' Errors are skipped only in EXE_Mode, as in the other handlers.
        If EXE_Mode Then On Error Resume Next

        Dim Response As System.Windows.Forms.DialogResult
        Dim FluidSource As Integer
        Dim FluidNameStr As New Text.StringBuilder

        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'Make sure that the user actually has a fluid selected
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

        Dim msg As String
        If LST_Fluid.SelectedIndex < 0 Then
            msg = "No Fluid is currently selected."
            ShowMessage(msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        ElseIf CustomFluidObj(CInt(LST_Fluid.SelectedItem.Value)).FluidReadOnly Then
            msg = "This fluid cannot be deleted because it is in a read-only file."
            ShowMessage(msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If

        ' The confirmation text is assembled from the displayed fluid name plus a warning that all
        ' of its data leaves the user data file.
        FluidNameStr.Append("Deleting Fluid '").Append(LST_Fluid.Text).Append("' will remove all data for this fluid from the user data file. ")
        FluidNameStr.Append("Are sure you want to delete this fluid?")

        ' Button2 makes No the default answer, so pressing Enter on the prompt does not delete
        ' anything.
        Response = ShowMessage(FluidNameStr.ToString, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button2, Nothing)

        If Response = DialogResult.No Then
            With BTN_Close
                ' Focus is moved to the Close button only when it can take focus, that is, when it
                ' is both enabled and visible.
                If .Enabled And .Visible Then .Focus()
            End With
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor

        ' The data source number comes from the CustomFluidObj entry indexed by the list item's
        ' stored value, the same lookup the read-only check uses.
        FluidSource = CustomFluidObj(CInt(LST_Fluid.SelectedItem.Value)).DBSourceNum

        Call DelCstmFluid(FluidSource, LST_Fluid.Text)

        ' A fresh empty CFluid replaces the deleted fluid's data, so later handlers do not read
        ' values belonging to it.
        CurrentFluidObj = Nothing
        CurrentFluidObj = New CFluid

        Call Load_User_Fluids()

        ' Starting and ending a bind with nothing added in between leaves LST_Properties empty,
        ' because no fluid is selected after the reload.
        LST_Properties.BindStart()
        LST_Properties.BindEnd()

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Plots the property chosen in CMB_GraphPropertyTypes for the selected fluid in a
    ''' QuickGraphForm. The combo value Pi selects the property: 0 to 7 are the scalar properties,
    ''' 100+n is the enthalpy curve at the n-th pressure and 200+n is the density-table curve at the
    ''' n-th pressure. Each case fills the label area with the fit form and coefficients, copies
    ''' coefficients into ConstantValues, and sets TableNum to the fit type; interpolated data
    ''' instead chooses a raw-data column in DataIndex. The MakeTheGraph section then samples the
    ''' property from MinTemp to MaxTemp.
    ''' </summary>
    Private Sub BTN_Graph_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Graph.Click

        If EXE_Mode Then On Error Resume Next

        Dim TableNum As Integer, i As Integer, Pi As Integer
        Dim XTitle As String, YTitle As String, Ititle As String
        Dim tempTitle As String
        Dim ConstantValues() As Single
        ' ReDim with upper bound 4 gives five elements, 0 through 4, one per coefficient a to e.
        ' Cases that copy only four leave element 4 at zero.
        ReDim ConstantValues(4)
        Dim UNITS As String
        Dim msg As String


        Dim MaxValue As Single, X As Single, MinX As Single, Units_Old As String
        Dim CurrentX As Single, CurrentY As Single

        Dim DataIndex As Integer

        Dim TempRawDataSet As CRawDataSet

        If LST_Fluid.SelectedIndex < 0 Then
            msg = "No Fluid is currently selected."
            ShowMessage(msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If

        ' AFTListSelectedValue returns the number stored with the combo entry, which
        ' LoadPhysicalPropertyTypes and the selection handler assign.
        Pi = CMB_GraphPropertyTypes.AFTListSelectedValue

        Dim newGraphForm As QuickGraphForm = New QuickGraphForm()
        With newGraphForm

            ' Reloads CurrentFluidObj from the selected fluid before any of its values are read
            ' for labels or sampling.
            Call LST_Fluid_SelectedIndexChanged(LST_Fluid, New System.EventArgs())

            .LBL_Text_0.Text = CurrentFluidObj.FluidName
            .GRA_Curve.SetDefaultStyle(True, Nothing, Nothing)
            .GRA_Curve.Series.Clear()
            TableNum = 0


            ' The last argument of FluidIndVarText picks the form of the text: 0 gives the axis
            ' title and 1 gives the short symbol used inside the formula labels.
            XTitle = FluidIndVarText(CurrentFluidObj.IndependentVariableType, True, 0)
            Ititle = FluidIndVarText(CurrentFluidObj.IndependentVariableType, True, 1)

            ' Type 0 appends the fluid's temperature units to the axis title, while types 1 and 2
            ' are shown in percent.
            Select Case CurrentFluidObj.IndependentVariableType
                Case 0 'temperature
                    XTitle = XTitle & " (" & CurrentFluidObj.TemperatureUnits & ")"
                Case 1 'mass fraction
                    XTitle = XTitle & " (%)"
                Case 2 'mass fraction
                    XTitle = XTitle & " (%)"
            End Select

            YTitle = ""
            tempTitle = ""
            ' Every property case follows the same pattern: fill the labels for the fit type, set
            ' YTitle and TableNum, then jump to MakeTheGraph. A Pi outside these cases skips the
            ' graph entirely.
            Select Case Pi
                Case 0 'density
                    Select Case CurrentFluidObj.DensityCurveFitType
                        ' Case -3 is marked polynomial and shows the five coefficients a to e of a
                        ' fourth-order polynomial in the independent variable.
                        Case -3 'polynomial
                            .LBL_Text_1.Text = "Polynomial, Rho (" & CurrentFluidObj.DensityUnits & ") vs. " & XTitle
                            .LBL_Text_2.Text = "Rho(" & Ititle & ") = a + b" & Ititle & " + c" & Ititle & "^2 + d" & Ititle & "^3 + e" & Ititle & "^4"
                            .LBL_Text_3.Text = "a: " & ToSTR(CurrentFluidObj.DensityConstant(0))
                            .LBL_Text_4.Text = "b: " & ToSTR(CurrentFluidObj.DensityConstant(1))
                            .LBL_Text_5.Text = "c: " & ToSTR(CurrentFluidObj.DensityConstant(2))
                            .LBL_Text_6.Text = "d: " & ToSTR(CurrentFluidObj.DensityConstant(3))
                            .LBL_Text_7.Text = "e: " & ToSTR(CurrentFluidObj.DensityConstant(4))
                            For i = 0 To 4
                                ConstantValues(i) = CurrentFluidObj.DensityConstant(i)
                            Next

                        ' Case 2 is marked interpolated data. There is no formula, so every label
                        ' line except the title is blanked and the curve is read from the fluid's
                        ' raw data set.
                        Case 2 'xy interpolated data
                            .LBL_Text_1.Text = "X-Y Interpolated Data, Rho (" & CurrentFluidObj.DensityUnits & ") vs. " & XTitle
                            .LBL_Text_2.Text = ""
                            .LBL_Text_3.Text = ""
                            .LBL_Text_4.Text = ""
                            .LBL_Text_5.Text = ""
                            .LBL_Text_6.Text = ""
                            .LBL_Text_7.Text = ""

                            TempRawDataSet = CurrentFluidObj.RawDataSet
                            ' The raw-data column for the scalar properties is Pi + 1, so density
                            ' (Pi 0) reads column 1, viscosity reads column 2, and yield stress
                            ' (Pi 7) reads column 8.
                            DataIndex = Pi + 1

                    End Select
                    YTitle = "Rho (" & CurrentFluidObj.DensityUnits & ")"
                    ' TableNum keeps the fit type, and the sampling loop uses it to choose how
                    ' each point is evaluated.
                    TableNum = CurrentFluidObj.DensityCurveFitType

                    GoTo MakeTheGraph
                Case 1 'viscosity
                    Select Case CurrentFluidObj.ViscosityCurveFitType
                        Case -3 'polynomial
                            .LBL_Text_1.Text = "Polynomial, Mu (" & CurrentFluidObj.ViscosityUnits & ") vs. " & XTitle
                            .LBL_Text_2.Text = "Mu(" & Ititle & ") = a + b" & Ititle & " + c" & Ititle & "^2 + d" & Ititle & "^3 + e" & Ititle & "^4"
                            .LBL_Text_3.Text = "a: " & ToSTR(CurrentFluidObj.ViscosityConstant(0))
                            .LBL_Text_4.Text = "b: " & ToSTR(CurrentFluidObj.ViscosityConstant(1))
                            .LBL_Text_5.Text = "c: " & ToSTR(CurrentFluidObj.ViscosityConstant(2))
                            .LBL_Text_6.Text = "d: " & ToSTR(CurrentFluidObj.ViscosityConstant(3))
                            .LBL_Text_7.Text = "e: " & ToSTR(CurrentFluidObj.ViscosityConstant(4))
                            For i = 0 To 4
                                ConstantValues(i) = CurrentFluidObj.ViscosityConstant(i)
                            Next


                        Case 2 'xy interpolated data
                            .LBL_Text_1.Text = "X-Y Interpolated Data, Mu (" & CurrentFluidObj.ViscosityUnits & ") vs. " & XTitle
                            .LBL_Text_2.Text = ""
                            .LBL_Text_3.Text = ""
                            .LBL_Text_4.Text = ""
                            .LBL_Text_5.Text = ""
                            .LBL_Text_6.Text = ""
                            .LBL_Text_7.Text = ""


                            TempRawDataSet = CurrentFluidObj.RawDataSet
                            DataIndex = Pi + 1


                        ' Case -6 is a function form with four coefficients, so the loop copies
                        ' only elements 0 to 3 and the label shows no e.
                        Case -6 'Function
                            .LBL_Text_1.Text = "Function, Mu (" & CurrentFluidObj.ViscosityUnits & ") vs. " & XTitle
                            .LBL_Text_2.Text = "Mu(" & Ititle & ") = 10^(a + b /" & Ititle & " + c *" & Ititle & " + d" & Ititle & "^2)"
                            .LBL_Text_3.Text = "a: " & ToSTR(CurrentFluidObj.ViscosityConstant(0))
                            .LBL_Text_4.Text = "b: " & ToSTR(CurrentFluidObj.ViscosityConstant(1))
                            .LBL_Text_5.Text = "c: " & ToSTR(CurrentFluidObj.ViscosityConstant(2))
                            .LBL_Text_6.Text = "d: " & ToSTR(CurrentFluidObj.ViscosityConstant(3))
                            For i = 0 To 3
                                ConstantValues(i) = CurrentFluidObj.ViscosityConstant(i)
                            Next

                    End Select
                    YTitle = "Mu (" & CurrentFluidObj.ViscosityUnits & ")"
                    TableNum = CurrentFluidObj.ViscosityCurveFitType

                    GoTo MakeTheGraph
                Case 2 'specific heat
                    Select Case CurrentFluidObj.SpecificHeatCurveFitType
                        Case -3 'polynomial
                            .LBL_Text_1.Text = "Polynomial, Cp (" & CurrentFluidObj.SpecificHeatUnits & ") vs. " & XTitle
                            .LBL_Text_2.Text = "Cp(" & Ititle & ") = a + b" & Ititle & " + c" & Ititle & "^2 + d" & Ititle & "^3 + e" & Ititle & "^4"
                            .LBL_Text_3.Text = "a: " & ToSTR(CurrentFluidObj.SpecificHeatConstant(0))
                            .LBL_Text_4.Text = "b: " & ToSTR(CurrentFluidObj.SpecificHeatConstant(1))
                            .LBL_Text_5.Text = "c: " & ToSTR(CurrentFluidObj.SpecificHeatConstant(2))
                            .LBL_Text_6.Text = "d: " & ToSTR(CurrentFluidObj.SpecificHeatConstant(3))
                            .LBL_Text_7.Text = "e: " & ToSTR(CurrentFluidObj.SpecificHeatConstant(4))
                            For i = 0 To 4
                                ConstantValues(i) = CurrentFluidObj.SpecificHeatConstant(i)
                            Next

                        Case 2 'xy interpolated data
                            .LBL_Text_1.Text = "X-Y Interpolated Data, Cp (" & CurrentFluidObj.SpecificHeatUnits & ") vs. " & XTitle
                            .LBL_Text_2.Text = ""
                            .LBL_Text_3.Text = ""
                            .LBL_Text_4.Text = ""
                            .LBL_Text_5.Text = ""
                            .LBL_Text_6.Text = ""
                            .LBL_Text_7.Text = ""


                            TempRawDataSet = CurrentFluidObj.RawDataSet
                            DataIndex = Pi + 1

                    End Select
                    YTitle = "Cp (" & CurrentFluidObj.SpecificHeatUnits & ")"
                    TableNum = CurrentFluidObj.SpecificHeatCurveFitType

                    GoTo MakeTheGraph
                Case 3 'thermal conductivity
                    Select Case CurrentFluidObj.ThermalConductivityCurveFitType
                        Case -3 'polynomial
                            .LBL_Text_1.Text = "Polynomial, kt (" & CurrentFluidObj.ThermalConductivityUnits & ") vs. " & XTitle
                            .LBL_Text_2.Text = "kt(" & Ititle & ") = a + b" & Ititle & " + c" & Ititle & "^2 + d" & Ititle & "^3 + e" & Ititle & "^4"
                            .LBL_Text_3.Text = "a: " & ToSTR(CurrentFluidObj.ThermalConductivityConstant(0))
                            .LBL_Text_4.Text = "b: " & ToSTR(CurrentFluidObj.ThermalConductivityConstant(1))
                            .LBL_Text_5.Text = "c: " & ToSTR(CurrentFluidObj.ThermalConductivityConstant(2))
                            .LBL_Text_6.Text = "d: " & ToSTR(CurrentFluidObj.ThermalConductivityConstant(3))
                            .LBL_Text_7.Text = "e: " & ToSTR(CurrentFluidObj.ThermalConductivityConstant(4))
                            For i = 0 To 4
                                ConstantValues(i) = CurrentFluidObj.ThermalConductivityConstant(i)
                            Next

                        Case 2 'xy interpolated data
                            .LBL_Text_1.Text = "X-Y Interpolated Data, kt (" & CurrentFluidObj.ThermalConductivityUnits & ") vs. " & XTitle
                            .LBL_Text_2.Text = ""
                            .LBL_Text_3.Text = ""
                            .LBL_Text_4.Text = ""
                            .LBL_Text_5.Text = ""
                            .LBL_Text_6.Text = ""
                            .LBL_Text_7.Text = ""


                            TempRawDataSet = CurrentFluidObj.RawDataSet
                            DataIndex = Pi + 1
                    End Select

                    YTitle = "kt (" & CurrentFluidObj.ThermalConductivityUnits & ")"
                    TableNum = CurrentFluidObj.ThermalConductivityCurveFitType

                    GoTo MakeTheGraph
                Case 4 'Vapor Pressure
                    Select Case CurrentFluidObj.VaporPressureCurveFitType
                        Case -3 'polynomial
                            .LBL_Text_1.Text = "Polynomial, Pv (" & CurrentFluidObj.VaporPressureUnits & ") vs. " & XTitle
                            .LBL_Text_2.Text = "Pv(" & Ititle & ") = a + b" & Ititle & " + c" & Ititle & "^2 + d" & Ititle & "^3 + e" & Ititle & "^4"
                            .LBL_Text_3.Text = "a: " & ToSTR(CurrentFluidObj.VaporPressureConstant(0))
                            .LBL_Text_4.Text = "b: " & ToSTR(CurrentFluidObj.VaporPressureConstant(1))
                            .LBL_Text_5.Text = "c: " & ToSTR(CurrentFluidObj.VaporPressureConstant(2))
                            .LBL_Text_6.Text = "d: " & ToSTR(CurrentFluidObj.VaporPressureConstant(3))
                            .LBL_Text_7.Text = "e: " & ToSTR(CurrentFluidObj.VaporPressureConstant(4))
                            For i = 0 To 4
                                ConstantValues(i) = CurrentFluidObj.VaporPressureConstant(i)
                            Next

                        Case 2 'xy interpolated data

                            .LBL_Text_1.Text = "X-Y Interpolated Data, Pv (" & CurrentFluidObj.VaporPressureUnits & ") vs. " & XTitle
                            .LBL_Text_2.Text = ""
                            .LBL_Text_3.Text = ""
                            .LBL_Text_4.Text = ""
                            .LBL_Text_5.Text = ""
                            .LBL_Text_6.Text = ""
                            .LBL_Text_7.Text = ""


                            TempRawDataSet = CurrentFluidObj.RawDataSet
                            DataIndex = Pi + 1

                        ' Case -5 is a function form with five coefficients that includes a
                        ' natural-log term in the independent variable.
                        Case -5 'Function
                            .LBL_Text_1.Text = "Function, Pv (" & CurrentFluidObj.VaporPressureUnits & ") vs. " & XTitle
                            .LBL_Text_2.Text = "Pv(" & Ititle & ") = 10^(a + b /" & Ititle & " + c * LN(" & Ititle & ") + d" & Ititle & " + e" & Ititle & "^2)"
                            .LBL_Text_3.Text = "a: " & ToSTR(CurrentFluidObj.VaporPressureConstant(0))
                            .LBL_Text_4.Text = "b: " & ToSTR(CurrentFluidObj.VaporPressureConstant(1))
                            .LBL_Text_5.Text = "c: " & ToSTR(CurrentFluidObj.VaporPressureConstant(2))
                            .LBL_Text_6.Text = "d: " & ToSTR(CurrentFluidObj.VaporPressureConstant(3))
                            .LBL_Text_7.Text = "e: " & ToSTR(CurrentFluidObj.VaporPressureConstant(4))
                            For i = 0 To 4
                                ConstantValues(i) = CurrentFluidObj.VaporPressureConstant(i)
                            Next


                    End Select
                    YTitle = "Pv (" & CurrentFluidObj.VaporPressureUnits & ")"
                    TableNum = CurrentFluidObj.VaporPressureCurveFitType

                    GoTo MakeTheGraph
                Case 5 'bulk modulus
                    Select Case CurrentFluidObj.BulkModulusCurveFitType
                        Case -3 'polynomial
                            .LBL_Text_1.Text = "Polynomial, K (" & CurrentFluidObj.BulkModulusUnits & ") vs. " & XTitle
                            .LBL_Text_2.Text = "K(" & Ititle & ") = a + b" & Ititle & " + c" & Ititle & "^2 + d" & Ititle & "^3 + e" & Ititle & "^4"
                            .LBL_Text_3.Text = "a: " & ToSTR(CurrentFluidObj.BulkModulusConstant(0))
                            .LBL_Text_4.Text = "b: " & ToSTR(CurrentFluidObj.BulkModulusConstant(1))
                            .LBL_Text_5.Text = "c: " & ToSTR(CurrentFluidObj.BulkModulusConstant(2))
                            .LBL_Text_6.Text = "d: " & ToSTR(CurrentFluidObj.BulkModulusConstant(3))
                            .LBL_Text_7.Text = "e: " & ToSTR(CurrentFluidObj.BulkModulusConstant(4))
                            For i = 0 To 4
                                ConstantValues(i) = CurrentFluidObj.BulkModulusConstant(i)
                            Next

                        Case 2 'xy interpolated data
                            .LBL_Text_1.Text = "X-Y Interpolated Data, K (" & CurrentFluidObj.BulkModulusUnits & ") vs. " & XTitle
                            .LBL_Text_2.Text = ""
                            .LBL_Text_3.Text = ""
                            .LBL_Text_4.Text = ""
                            .LBL_Text_5.Text = ""
                            .LBL_Text_6.Text = ""
                            .LBL_Text_7.Text = ""


                            TempRawDataSet = CurrentFluidObj.RawDataSet
                            DataIndex = Pi + 1

                    End Select
                    YTitle = "K (" & CurrentFluidObj.BulkModulusUnits & ")"
                    TableNum = CurrentFluidObj.BulkModulusCurveFitType

                    GoTo MakeTheGraph

                ' Pi 6 selects the rigidity coefficient, with the same polynomial and interpolated
                ' cases as the other scalar properties.
                Case 6
                    Select Case CurrentFluidObj.RigidityCoefCurveFitType
                        Case -3 'polynomial
                            .LBL_Text_1.Text = "Polynomial, Rc (" & CurrentFluidObj.RigidityCoefUnits & ") vs. " & XTitle
                            .LBL_Text_2.Text = "Rc(" & Ititle & ") = a + b" & Ititle & " + c" & Ititle & "^2 + d" & Ititle & "^3 + e" & Ititle & "^4"
                            .LBL_Text_3.Text = "a: " & ToSTR(CurrentFluidObj.RigidityCoefConstant(0))
                            .LBL_Text_4.Text = "b: " & ToSTR(CurrentFluidObj.RigidityCoefConstant(1))
                            .LBL_Text_5.Text = "c: " & ToSTR(CurrentFluidObj.RigidityCoefConstant(2))
                            .LBL_Text_6.Text = "d: " & ToSTR(CurrentFluidObj.RigidityCoefConstant(3))
                            .LBL_Text_7.Text = "e: " & ToSTR(CurrentFluidObj.RigidityCoefConstant(4))
                            For i = 0 To 4
                                ConstantValues(i) = CurrentFluidObj.RigidityCoefConstant(i)
                            Next

                        Case 2 'xy interpolated data
                            .LBL_Text_1.Text = "X-Y Interpolated Data, Rc (" & CurrentFluidObj.RigidityCoefUnits & ") vs. " & XTitle
                            .LBL_Text_2.Text = ""
                            .LBL_Text_3.Text = ""
                            .LBL_Text_4.Text = ""
                            .LBL_Text_5.Text = ""
                            .LBL_Text_6.Text = ""
                            .LBL_Text_7.Text = ""


                            TempRawDataSet = CurrentFluidObj.RawDataSet
                            DataIndex = Pi + 1

                    End Select
                    YTitle = "Rig. Coef. (" & CurrentFluidObj.RigidityCoefUnits & ")"
                    TableNum = CurrentFluidObj.RigidityCoefCurveFitType

                    GoTo MakeTheGraph
                Case 7 'yield stress
                    Select Case CurrentFluidObj.YieldStressCurveFitType
                        Case -3 'polynomial
                            .LBL_Text_1.Text = "Polynomial, YS (" & CurrentFluidObj.YieldStressUnits & ") vs. " & XTitle
                            .LBL_Text_2.Text = "YS(" & Ititle & ") = a + b" & Ititle & " + c" & Ititle & "^2 + d" & Ititle & "^3 + e" & Ititle & "^4"
                            .LBL_Text_3.Text = "a: " & ToSTR(CurrentFluidObj.YieldStressConstant(0))
                            .LBL_Text_4.Text = "b: " & ToSTR(CurrentFluidObj.YieldStressConstant(1))
                            .LBL_Text_5.Text = "c: " & ToSTR(CurrentFluidObj.YieldStressConstant(2))
                            .LBL_Text_6.Text = "d: " & ToSTR(CurrentFluidObj.YieldStressConstant(3))
                            .LBL_Text_7.Text = "e: " & ToSTR(CurrentFluidObj.YieldStressConstant(4))
                            For i = 0 To 4
                                ConstantValues(i) = CurrentFluidObj.YieldStressConstant(i)
                            Next

                        Case 2 'xy interpolated data
                            .LBL_Text_1.Text = "X-Y Interpolated Data, YS (" & CurrentFluidObj.YieldStressUnits & ") vs. " & XTitle
                            .LBL_Text_2.Text = ""
                            .LBL_Text_3.Text = ""
                            .LBL_Text_4.Text = ""
                            .LBL_Text_5.Text = ""
                            .LBL_Text_6.Text = ""
                            .LBL_Text_7.Text = ""


                            TempRawDataSet = CurrentFluidObj.RawDataSet
                            DataIndex = Pi + 1

                    End Select
                    YTitle = "Yld Stress (" & CurrentFluidObj.YieldStressUnits & ")"
                    TableNum = CurrentFluidObj.YieldStressCurveFitType

                    GoTo MakeTheGraph

                ' Enthalpy entries carry 100 plus the pressure-curve number, so Pi - 100 picks the
                ' row of EnthalpyConstant. For example, Pi 102 selects the third pressure curve.
                Case 100 To 199 'enthalpy
                    DataIndex = (Pi - 100)
                    Select Case CurrentFluidObj.EnthalpyCurveFitType
                        Case -3 'polynomial
                            .LBL_Text_1.Text = "Polynomial, YS (" & CurrentFluidObj.EnthalpyUnits & ") vs. " & XTitle
                            .LBL_Text_2.Text = "h(" & Ititle & ") = a + b" & Ititle & " + c" & Ititle & "^2 + d" & Ititle & "^3 + e" & Ititle & "^4"
                            .LBL_Text_3.Text = "a: " & ToSTR(CurrentFluidObj.EnthalpyConstant(DataIndex, 0))
                            .LBL_Text_4.Text = "b: " & ToSTR(CurrentFluidObj.EnthalpyConstant(DataIndex, 1))
                            .LBL_Text_5.Text = "c: " & ToSTR(CurrentFluidObj.EnthalpyConstant(DataIndex, 2))
                            .LBL_Text_6.Text = "d: " & ToSTR(CurrentFluidObj.EnthalpyConstant(DataIndex, 3))
                            .LBL_Text_7.Text = "e: " & ToSTR(CurrentFluidObj.EnthalpyConstant(DataIndex, 4))
                            For i = 0 To 4
                                ConstantValues(i) = CurrentFluidObj.EnthalpyConstant(DataIndex, i)
                            Next

                        Case 2 'xy interpolated data
                            .LBL_Text_1.Text = "X-Y Interpolated Data, YS (" & CurrentFluidObj.EnthalpyUnits & ") vs. " & XTitle
                            .LBL_Text_2.Text = ""
                            .LBL_Text_3.Text = ""
                            .LBL_Text_4.Text = ""
                            .LBL_Text_5.Text = ""
                            .LBL_Text_6.Text = ""
                            .LBL_Text_7.Text = ""


                            TempRawDataSet = CurrentFluidObj.RawDataSet

                            ' For interpolated enthalpy the column is 8 plus the curve number. For
                            ' example, Pi 101 reads column 9.
                            DataIndex = 8 + CInt(Pi) - 100

                            YTitle = "Enthalpy (" & CurrentFluidObj.EnthalpyUnits & ")"
                            TableNum = CurrentFluidObj.EnthalpyCurveFitType

                    End Select
                    YTitle = "Enthalpy (" & CurrentFluidObj.EnthalpyUnits & ")"
                    TableNum = CurrentFluidObj.EnthalpyCurveFitType

                    GoTo MakeTheGraph

                ' Density-table entries carry 200 plus the pressure-curve number, so Pi - 200
                ' picks the row of DensityTableConstant.
                Case 200 To 299 'Density Table
                    DataIndex = (Pi - 200)
                    Select Case CurrentFluidObj.DensityTableCurveFitType
                        Case -3 'polynomial
                            .LBL_Text_1.Text = "Polynomial, YS (" & CurrentFluidObj.DensityTableUnits & ") vs. " & XTitle
                            .LBL_Text_2.Text = "h(" & Ititle & ") = a + b" & Ititle & " + c" & Ititle & "^2 + d" & Ititle & "^3 + e" & Ititle & "^4"
                            .LBL_Text_3.Text = "a: " & ToSTR(CurrentFluidObj.DensityTableConstant(DataIndex, 0))
                            .LBL_Text_4.Text = "b: " & ToSTR(CurrentFluidObj.DensityTableConstant(DataIndex, 1))
                            .LBL_Text_5.Text = "c: " & ToSTR(CurrentFluidObj.DensityTableConstant(DataIndex, 2))
                            .LBL_Text_6.Text = "d: " & ToSTR(CurrentFluidObj.DensityTableConstant(DataIndex, 3))
                            .LBL_Text_7.Text = "e: " & ToSTR(CurrentFluidObj.DensityTableConstant(DataIndex, 4))
                            For i = 0 To 4
                                ConstantValues(i) = CurrentFluidObj.DensityTableConstant(DataIndex, i)
                            Next

                        Case 2 'xy interpolated data
                            .LBL_Text_1.Text = "X-Y Interpolated Data, YS (" & CurrentFluidObj.DensityTableUnits & ") vs. " & XTitle
                            .LBL_Text_2.Text = ""
                            .LBL_Text_3.Text = ""
                            .LBL_Text_4.Text = ""
                            .LBL_Text_5.Text = ""
                            .LBL_Text_6.Text = ""
                            .LBL_Text_7.Text = ""


                            TempRawDataSet = CurrentFluidObj.RawDataSet

                            ' Density-table raw columns follow the enthalpy columns. With three
                            ' enthalpy curves, Pi 201 reads column 8 + 3 + 1 = 12.
                            DataIndex = 8 + CurrentFluidObj.NumPressure_EnthalpyCurves + CInt(Pi) - 200

                    End Select
                    YTitle = "Density (" & CurrentFluidObj.DensityTableUnits & ")"
                    TableNum = CurrentFluidObj.DensityTableCurveFitType
                    GoTo MakeTheGraph
                Case Else
            End Select

            ' Reached only when no property case matched. It jumps past the graph code, so no
            ' chart is shown, and the form is disposed below.
            GoTo Exit_Place

' Every property case jumps here after setting XTitle, YTitle, TableNum and either ConstantValues
' or TempRawDataSet with DataIndex.
MakeTheGraph:

            With .GRA_Curve

                UNITS = XTitle

                ' The horizontal range always comes from the fluid's MinTemp and MaxTemp, whatever
                ' the independent variable type.
                MaxValue = CurrentFluidObj.MaxTemp
                MinX = CurrentFluidObj.MinTemp

                ' The step divides the range into GeneralPref.MaxDataPointsInTables intervals,
                ' computed in Single precision after taking 1e-6 off the span. For a range of 0 to
                ' 100 with 50 intervals the step is about 2, giving about 51 samples.
                X = ((MaxValue - MinX) - 0.000001) / GeneralPref.MaxDataPointsInTables

                ' The X axis is fixed to the sampled range, so the plot spans exactly MinTemp to
                ' MaxTemp.
                With CType(.AxisX.WholeRange, Range)
                    .SetMinMaxValues(MinX, MaxValue)
                End With

                Dim Series1 As New Series("Curve Fit", ViewType.Line)

                Dim pt As SeriesPoint

                For CurrentX = MinX To MaxValue Step X

                    ' Interpolated data reads column DataIndex of the raw data set. The two
                    ' user-defined fit types are evaluated by CFluid itself. Every other fit type
                    ' goes to GetCstmFluidProp with the fit type and the copied coefficients.
                    Select Case TableNum
                        Case CurveFitEnum.CurveFitEquationInterpXY
                            CurrentY = TempRawDataSet.GetInterpolatedValue(CurrentX, DataIndex, True, False, 0)
                        Case CurveFitEnum.UserDefinedVaporPressure
                            CurrentY = CurrentFluidObj.GetVaporPressureValue(CurrentX)
                        Case CurveFitEnum.UserDefinedPolynomialViscosity
                            CurrentY = CurrentFluidObj.GetViscosityValue(CurrentX, True)
                        Case Else
                            CurrentY = GetCstmFluidProp(TableNum, CurrentX, ConstantValues, Units_Old)
                    End Select

                    ' A value below -9999 is treated as a failed evaluation, and sampling stops at
                    ' that point.
                    If CurrentY < -9999.0 Then Exit For

                    pt = New SeriesPoint(CurrentX, New Double() {CDbl(CurrentY)})

                    ' Add series point to the data set.
                    Series1.Points.Add(pt)

                Next

                ' If sampling stopped on the failure value, CurrentY still holds it. The chart is
                ' then never shown, and the form is closed instead.
                If CurrentY > -9999.0 Then

                    ' We add a series to the first pane to create a legend and 
                    ' enable the marker for it.
                    .Series.Add(Series1)

                    ' Styling is applied after the series is added, so index 0 refers to the one
                    ' "Curve Fit" line: no markers, thickness 2, dark blue.
                    newGraphForm.GRA_Curve.SetDefaultStyle(True, Nothing, Nothing)
                    newGraphForm.GRA_Curve(0).MarkerVisibility = DevExpress.Utils.DefaultBoolean.False
                    newGraphForm.GRA_Curve(0).LineStyle.Thickness = 2

                    newGraphForm.GRA_Curve(0).Color = Color.DarkBlue


                    CType(newGraphForm.GRA_Curve.AxisX.Title, AxisTitle).Text = XTitle
                    CType(newGraphForm.GRA_Curve.AxisY.Title, AxisTitle).Text = YTitle


                    ' The chart is modal, so the handler continues only after the user closes it.
                    newGraphForm.ShowDialog()

                Else
                    newGraphForm.Close()
                End If

            End With

' Both the successful path and the unmatched-property path meet here, so the form is disposed in
' every case.
Exit_Place:

        End With

        newGraphForm.Dispose()

        TempRawDataSet = Nothing
    End Sub

    ''' <summary>
    ''' Opens help topic 517 for this form.
    ''' </summary>
    Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click
        Dialog.Get_Help(CShort(517))
    End Sub


    ''' <summary>
    ''' Checking or unchecking the box rebuilds the fluid list, because Load_User_Fluids reads the
    ''' box's state to decide which data sources to include.
    ''' </summary>
    Private Sub CHK_Include_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHK_Include.CheckedChanged
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Load_User_Fluids()
        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub CHK_Include_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_Include.CheckStateChanged

    End Sub

    ''' <summary>
    ''' Rebuilds CMB_GraphPropertyTypes from the current fluid. Each property type from density
    ''' through enthalpy is added when PhysicalPropertyIsPolynomial and the fluid's default indexed
    ''' property both report it, except the second vapor-pressure type and enthalpy. Each item's
    ''' value is the property number, which the graph handler reads as Pi. Per-pressure enthalpy and
    ''' density entries are appended afterwards by the selection handler. The previously shown text
    ''' is reselected when it is still present.
    ''' </summary>
    Private Sub LoadPhysicalPropertyTypes()
        ' Before any fluid has been loaded there is nothing to list, and the combo is left as it
        ' is.
        If CurrentFluidObj Is Nothing Then Exit Sub
        Dim I As Integer, OldText As String, FoundIt As Boolean

        With CMB_GraphPropertyTypes

            ' The text is captured before rebinding clears the combo, so the same property can be
            ' reselected for the new fluid.
            OldText = CMB_GraphPropertyTypes.Text

            .BindStart()

            For I = fluidPropertyTypeEnum.fluidPropertyDensity To fluidPropertyTypeEnum.fluidPropertyEnthalpy
                ' "And" evaluates both calls for every I. An item is added only when both are
                ' true.
                If CurrentFluidObj.PhysicalPropertyIsPolynomial(I) And CurrentFluidObj(I) Then
                    If Not I = fluidPropertyTypeEnum.fluidPropertyVaporPressure2 Then
                        If Not I = fluidPropertyTypeEnum.fluidPropertyEnthalpy Then
                            .AFTListAdd(GetFluidPropertyText(I, False), I)
                        End If
                    End If
                End If
            Next I

            .BindEnd()

            ' Falls back to the first item only when items exist but none is selected. It then
            ' tries to switch to the earlier text by matching it in the list.
            If (CMB_GraphPropertyTypes.AFTList.Count > 0) And (CMB_GraphPropertyTypes.SelectedIndex < 0) Then
                CMB_GraphPropertyTypes.SelectedIndex = 0
                If Not EmptyString(OldText) Then
                    FoundIt = Change_ComboBox_ListIndex(CMB_GraphPropertyTypes, OldText, False, False, False)
                End If
            End If

        End With

    End Sub

    Friend Sub TransferEditedFluidDataUsingOldMethod()

    End Sub


    ''' <summary>
    ''' Handles keys on the form: Ctrl+K is ignored, F10 toggles the Enabled state of the
    ''' fluid-constants button when not in EXE_Mode, and key code 112 (F1) opens help.
    ''' </summary>
    Private Sub FluidEditListForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        Dim KeyCode As Integer = eventArgs.KeyCode
        ' Dividing KeyData by &H10000 moves the modifier flags into the low bits: Shift gives 1,
        ' Ctrl gives 2, Alt gives 4, and Ctrl+Shift gives 3.
        Dim Shift As Integer = eventArgs.KeyData \ &H10000

        If eventArgs.Modifiers = Windows.Forms.Keys.Control And eventArgs.KeyCode = System.Windows.Forms.Keys.K Then
            'do nothing
        ElseIf KeyCode = System.Windows.Forms.Keys.F10 And Not EXE_Mode Then
            BTN_ChangeFluidConstants.Enabled = Not (BTN_ChangeFluidConstants.Enabled)
        ElseIf KeyCode = 112 Then
            BTN_Help_Click(BTN_Help, New System.EventArgs)
            KeyCode = 0
        End If

    End Sub


    ''' <summary>
    ''' Prepares the form. It sets fonts and colors, labels and checks the include box, fills the
    ''' property combo and the fluid list, sets a tab stop in the fluid list, and hides the buttons
    ''' that change fluids.
    ''' </summary>
    Private Sub FluidEditListForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        SetFonts(Me)

        Me.ForeColor = System.Drawing.SystemColors.WindowText

        ' The box starts checked, so fluids from source type 1 are listed by default.
        CHK_Include.Text = "Show Fluids Provided by " & AFTAppName.Trim
        CHK_Include.CheckState = System.Windows.Forms.CheckState.Checked

        ' No fluid is loaded yet at this point, so this call returns at its Nothing check until a
        ' fluid is selected.
        LoadPhysicalPropertyTypes()

        Call Load_User_Fluids()

        Dim TabStopsArray() As Integer
        ReDim TabStopsArray(0)
        ' A single tab stop at 80 lines up tab-separated text in the fluid list.
        TabStopsArray(0) = 80
        Dim TempError As Integer
        TempError = SetTabStopsInAFTListBox(LST_Fluid, TabStopsArray)

        Cursor.Current = System.Windows.Forms.Cursors.Default

        ' Disallow changing the Fluid
        BTN_AddFluid.Visible = False
        BTN_ChangeFluidConstants.Visible = False
        BTN_ChangeFluidName.Visible = False
        BTN_DeleteFluid.Visible = False

    End Sub

    ''' <summary>
    ''' Rebuilds LST_Fluid from CustomFluidObj entries 1 to NumCustomFluids. Each item stores its
    ''' CustomFluidObj index as its value, which the other handlers use to find the fluid again.
    ''' Entries whose data source type is 1 are listed only while CHK_Include is checked.
    ''' </summary>
    Private Sub Load_User_Fluids()

        If EXE_Mode Then On Error Resume Next

        Dim DisplayPackageFluids As Integer, DBSourceType As Integer, CstmFluidIndex As Integer

        ' -1 and 0 are the Integer forms of True and False, used in the Or test below.
        If CHK_Include.CheckState = System.Windows.Forms.CheckState.Checked Then
            DisplayPackageFluids = -1
        Else
            DisplayPackageFluids = 0
        End If

        'method of only adding specific items to the list box
        With LST_Fluid

            .BindStart()
            For CstmFluidIndex = 1 To NumCustomFluids

                DBSourceType = DatabaseObj(CustomFluidObj(CstmFluidIndex).DBSourceNum).DBSourceType
                ' Not applies to the whole comparison, giving a Boolean that Or combines with the
                ' Integer. With DisplayPackageFluids -1 the result is always nonzero. With 0 it is
                ' nonzero only when the source type is not 1.
                If (Not DBSourceType = 1) Or DisplayPackageFluids Then
                    .AFTListAdd(CustomFluidObj(CstmFluidIndex).FluidName, CstmFluidIndex)
                End If
            Next CstmFluidIndex
            .BindEnd()

        End With

    End Sub

    ''' <summary>
    ''' Loads the selected fluid by name into a new CurrentFluidObj and shows an error when it is
    ''' not found. Otherwise it refreshes the graph combo and the read-only state of the buttons,
    ''' then writes the fluid's data into LST_Properties. The listing covers the ranges and
    ''' constants, viscosity, and, for temperature or mass-fraction fluids, conductivity, specific
    ''' heat, enthalpy and the density table.
    ''' </summary>
    Private Sub LST_Fluid_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_Fluid.SelectedIndexChanged
        Dim I As Integer, Units As Integer
        Dim TableNum As Integer, Column As Integer, msg As String

        ' A fresh CFluid is created before the empty-name check, so a cleared selection still
        ' leaves a blank fluid rather than the previous one.
        CurrentFluidObj = Nothing
        CurrentFluidObj = New CFluid

        ' Exits before BindStart, so the property listing keeps its previous contents when no name
        ' is shown.
        If EmptyString(LST_Fluid.Text) Then Exit Sub

        ' TableNum comes back nonzero when SetUpCustomFluidData could not set up the named fluid.
        Call SetUpCustomFluidData(LST_Fluid.Text, CurrentFluidObj, 0, TableNum)

        LST_Properties.BindStart()

        ' The failure path still calls BindEnd after BindStart, leaving the listing empty apart
        ' from the message.
        If TableNum Then
            Cursor.Current = System.Windows.Forms.Cursors.Default

            msg = "Could not find fluid in database."
            ShowMessage(msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)

            LST_Properties.BindEnd()

        Else

            ' The combo is rebuilt before the enthalpy and density entries are appended further
            ' down. Calling it afterwards would drop those per-pressure entries.
            LoadPhysicalPropertyTypes()

            'add a check to see if the fluid is read only

            With CurrentFluidObj

                ' A read-only fluid disables every button that would change it, and shows the
                ' read-only label.
                If .FluidReadOnly Then
                    LBL_ReadOnly.Visible = True
                    BTN_DeleteFluid.Enabled = False
                    BTN_ChangeFluidConstants.Enabled = False
                    BTN_ChangeFluidName.Enabled = False
                Else
                    LBL_ReadOnly.Visible = False
                    BTN_DeleteFluid.Enabled = True
                    BTN_ChangeFluidConstants.Enabled = True
                    BTN_ChangeFluidName.Enabled = True
                End If

                Dim IndVarLetter As String

                IndVarLetter = FluidIndVarText(.IndependentVariableType, True, 1)

                Dim XTitle As String
                ' Only temperature-based fluids list the temperature range and physical constants.
                ' Types 1 and 2 set only the axis title.
                Select Case .IndependentVariableType
                    Case 0 'temperature
                        XTitle = FluidIndVarText(0, True, 0) & " (" & .TemperatureUnits & ")"
                        LST_Properties.AFTListAdd("Max Temperature= " & ToSTR(.MaxTemp) & " (" & .TemperatureUnits & ")", -1)
                        LST_Properties.AFTListAdd("Min Temperature= " & ToSTR(.MinTemp) & " (" & .TemperatureUnits & ")", -1)

                        Call LST_Properties.AFTListAdd(" ", -1)
                        LST_Properties.AFTListAdd("Molecular Weight= " & ToSTR(.MolecularWeight) & " amu", -1)

                        ' Z is listed only when positive, and the acentric factor only when
                        ' nonzero. Critical temperature and pressure are listed only when their
                        ' units exist.
                        If .Z > 0.0 Then
                            LST_Properties.AFTListAdd("Compressibility Factor (Z)= " & ToSTR(.Z), -1)
                        End If


                        If UnitsExist(.TcUnits) Then
                            LST_Properties.AFTListAdd("Critical Temperature (Tc)= " & ToSTR(.TC) & " " & .TcUnits, -1)
                        End If

                        If UnitsExist(.PcUnits) Then
                            LST_Properties.AFTListAdd("Critical Pressure (Pc)= " & ToSTR(.PC) & " " & .PcUnits, -1)
                        End If

                        If Not .AcentricFactor = 0.0 Then
                            LST_Properties.AFTListAdd("Acentric Factor (omega)= " & ToSTR(.AcentricFactor), -1)
                        End If
                    Case 1 '% mass
                        XTitle = FluidIndVarText(1) & " (%)"
                    Case 2 '  'mole
                        XTitle = FluidIndVarText(2) & " (%)"

                End Select

                Call LST_Properties.AFTListAdd(" ", -1)
                Call LST_Properties.AFTListAdd("================================", -1)
                Call LST_Properties.AFTListAdd("Dynamic Viscosity:", -1)

                Dim DataList() As String

                Select Case .ViscosityCurveFitType

                    Case CurveFitEnum.CurveFitEquationInterpXY
                        ' Interpolated data with no points is reported as not defined instead of
                        ' showing an empty table.
                        If .RawDataSet.NumDataPoints = 0 Then
                            Call LST_Properties.AFTListAdd("Not defined", -1)
                        Else
                            ' The argument to InterpolatedColumn selects the property: 1 is
                            ' viscosity here, 3 is conductivity and 2 is specific heat below. It
                            ' returns the raw-data column to list.
                            Column = .InterpolatedColumn(1)

                            LST_Properties.AFTListAdd("X-Y Interpolated Data", -1)
                            LST_Properties.AFTListAdd("Mu (" & .ViscosityUnits & ") vs. " & XTitle, -1)
                            LST_Properties.AFTListAdd("Num" & vbTab & "X Data" & vbTab & "Y Data", -1)

                            ' The returned rows are tab-separated. They are joined with CRLF into
                            ' one string, which AddStringArrayToListBox adds to the listing.
                            DataList = .RawDataSet.DataList(Column, True, sepTypeEnum.sepTypeTab, True, False, False)

                            AddStringArrayToListBox(LST_Properties, String.Join(vbCrLf, DataList), True)

                        End If

                    Case CurveFitEnum.CurveFitEquationPolynomial

                        Dim ConstantsExist As Boolean

                        ConstantsExist = False

                        ' Viscosity counts as defined as soon as one constant is nonzero. All
                        ' zeros are reported as not defined.
                        For I = 0 To (.NumViscosityCurveFitConstants - 1)
                            If Not .ViscosityConstant(I) = 0.0 Then
                                ConstantsExist = True
                                Exit For
                            End If
                        Next

                        If Not ConstantsExist Then
                            LST_Properties.AFTListAdd("Not defined", -1)
                        Else

                            LST_Properties.AFTListAdd("Polynomial", -1)
                            LST_Properties.AFTListAdd("Mu (" & .ViscosityUnits & ") vs. " & XTitle, -1)

                            LST_Properties.AFTListAdd("Mu(" & IndVarLetter & ") = a + b" & IndVarLetter & " + c" & IndVarLetter & "^2 + d" & IndVarLetter & "^3 + e" & IndVarLetter & "^4", -1)

                            For I = 0 To (.NumViscosityCurveFitConstants - 1)
                                ' 97 is the character code of "a", so the constants are labelled
                                ' a, b, c and so on.
                                LST_Properties.AFTListAdd(Convert.ToChar(97 + I) & "= " & vbTab & ToSTR(.ViscosityConstant(I)), -1)
                            Next I
                        End If
                End Select


                ' Mole-based fluids (type 2) stop after viscosity. The remaining sections are
                ' written only for temperature and mass-fraction fluids.
                Select Case CurrentFluidObj.IndependentVariableType
                    Case CInt(fluidIndependentVarTypeEnum.IndVarTypeTemperatureINT), CInt(fluidIndependentVarTypeEnum.IndVarTypeMassFracINT)

                        Call LST_Properties.AFTListAdd(" ", -1)
                        Call LST_Properties.AFTListAdd("================================", -1)
                        Call LST_Properties.AFTListAdd("Thermal Conductivity:", -1)

                        Select Case .ThermalConductivityCurveFitType

                            Case CurveFitEnum.CurveFitEquationInterpXY

                                If .RawDataSet.NumDataPoints = 0 Then
                                    Call LST_Properties.AFTListAdd("Not defined", -1)
                                Else
                                    Column = .InterpolatedColumn(3)

                                    LST_Properties.AFTListAdd("X-Y Interpolated Data", -1)
                                    LST_Properties.AFTListAdd("kt (" & .ThermalConductivityUnits & ") vs. " & XTitle, -1)
                                    LST_Properties.AFTListAdd("Num" & vbTab & "X Data" & vbTab & "Y Data", -1)

                                    DataList = .RawDataSet.DataList(Column, True, sepTypeEnum.sepTypeTab, True, False, False)

                                    AddStringArrayToListBox(LST_Properties, String.Join(vbCrLf, DataList), True)

                                End If

                            Case CurveFitEnum.CurveFitEquationPolynomial

                                ' Polynomial conductivity with constants 0 through 4 all zero is
                                ' reported as having no data.
                                If AllTextConstantsZero(CInt(fluidPropertyTypeEnum.fluidPropertyConductivity), 0, 4) Then
                                    LST_Properties.AFTListAdd("No data", -1)

                                Else

                                    LST_Properties.AFTListAdd("Polynomial", -1)
                                    LST_Properties.AFTListAdd("kt (" & .ThermalConductivityUnits & ") vs. " & XTitle, -1)

                                    LST_Properties.AFTListAdd("kt(" & IndVarLetter & ") = a + b" & IndVarLetter & " + c" & IndVarLetter & "^2 + d" & IndVarLetter & "^3 + e" & IndVarLetter & "^4", -1)

                                    For I = 0 To (.NumThermalConductivityCurveFitConstants - 1)
                                        Call LST_Properties.AFTListAdd(Convert.ToChar(97 + I) & "= " & vbTab & ToSTR(.ThermalConductivityConstant(I)), -1)
                                    Next I


                                End If

                        End Select

                        Call LST_Properties.AFTListAdd(" ", -1)
                        Call LST_Properties.AFTListAdd("================================", -1)
                        Call LST_Properties.AFTListAdd("Specific Heat:", -1)

                        Select Case .SpecificHeatCurveFitType

                            Case CurveFitEnum.CurveFitEquationInterpXY

                                If .RawDataSet.NumDataPoints = 0 Then
                                    Call LST_Properties.AFTListAdd("Not defined", -1)
                                Else

                                    Column = .InterpolatedColumn(2)

                                    LST_Properties.AFTListAdd("X-Y Interpolated Data", -1)
                                    Call LST_Properties.AFTListAdd("Cp (" & .SpecificHeatUnits & ") vs. " & XTitle, -1)
                                    Call LST_Properties.AFTListAdd("Num" & vbTab & "X Data" & vbTab & "Y Data", -1)

                                    DataList = .RawDataSet.DataList(Column, True, sepTypeEnum.sepTypeTab, True, False, False)

                                    AddStringArrayToListBox(LST_Properties, String.Join(vbCrLf, DataList), True)

                                End If

                            Case CurveFitEnum.CurveFitEquationPolynomial

                                ' Same all-zero test for constants 0 through 4 of specific heat.
                                If AllTextConstantsZero(CInt(fluidPropertyTypeEnum.fluidPropertySpecificHeat), 0, 4) Then
                                    Call LST_Properties.AFTListAdd("No data", -1)
                                Else

                                    Call LST_Properties.AFTListAdd("Polynomial", -1)
                                    Call LST_Properties.AFTListAdd("Cp (" & .SpecificHeatUnits & ") vs. " & XTitle, -1)

                                    Call LST_Properties.AFTListAdd("Cp(" & IndVarLetter & ") = a + b" & IndVarLetter & " + c" & IndVarLetter & "^2 + d" & IndVarLetter & "^3 + e" & IndVarLetter & "^4", -1)

                                    For I = 0 To (.NumSpecificHeatCurveFitConstants - 1)
                                        LST_Properties.AFTListAdd(Convert.ToChar(97 + I) & "= " & vbTab & ToSTR(.SpecificHeatConstant(I)), -1)
                                    Next I

                                End If


                        End Select
                        Call LST_Properties.AFTListAdd(" ", -1)
                        Call LST_Properties.AFTListAdd("================================", -1)
                        Call LST_Properties.AFTListAdd("Enthalpy:", -1)

                        ' A reference enthalpy above -1E+30 counts as set, and only then are it
                        ' and its reference temperature listed.
                        If .RefEnthalpy > -1.0E+30 Then
                            Call LST_Properties.AFTListAdd("Reference Enthalpy " & ToSTR(.RefEnthalpy) & " " & .RefEnthalpyUnits, -1)
                            Call LST_Properties.AFTListAdd("at Reference Temperature " & ToSTR(.RefTemp) & " " & .TemperatureUnits, -1)
                        End If

                        LST_Properties.AFTListAdd(" ", -1)
                        LST_Properties.AFTListAdd("h (" & .EnthalpyUnits & ") vs. Temperature (" & .TemperatureUnits & ")", -1)

                        Select Case .EnthalpyCurveFitType

                            Case CurveFitEnum.CurveFitEquationPolynomial
                                LST_Properties.AFTListAdd("h(P,T) = a + bT + cT^2 + dT^3 + eT^4", -1)

                                ' Units is reused here as the pressure-curve index. Each curve
                                ' lists its pressure and its own row of constants.
                                For Units = 0 To (.NumPressure_EnthalpyCurves - 1)
                                    LST_Properties.AFTListAdd("at P= " & ToSTR(.EnthalpyTablePressurePoint(Units)) & " " & .Pressure_EnthalpyUnits, -1)

                                    For I = 0 To (.NumEnthalpyCurveFitConstants - 1)
                                        LST_Properties.AFTListAdd(Convert.ToChar(97 + I) & "= " & vbTab & ToSTR(.EnthalpyConstant(Units, I)), -1)
                                    Next I

                                    ' Each enthalpy curve also becomes a graph choice with value
                                    ' 100 plus the curve index. For example, the third curve is
                                    ' 102, which the graph handler maps back to row 2.
                                    CMB_GraphPropertyTypes.AFTListAdd("Enthalpy at " & ToSTR(.EnthalpyTablePressurePoint(Units)) & " " & .Pressure_EnthalpyUnits, 100 + Units)

                                Next Units

                            Case CurveFitEnum.CurveFitEquationInterpXY

                                For Units = 0 To (.NumPressure_EnthalpyCurves - 1)
                                    Call LST_Properties.AFTListAdd("at P= " & ToSTR(.EnthalpyTablePressurePoint(Units)) & " " & .Pressure_EnthalpyUnits, -1)
                                Next Units

                        End Select

                        Call LST_Properties.AFTListAdd(" ", -1)
                        Call LST_Properties.AFTListAdd("================================", -1)
                        Call LST_Properties.AFTListAdd("Density Table:", -1)

                        ' The density table is listed only when its units exist and at least one
                        ' pressure curve is stored.
                        If UnitsExist(.DensityTableUnits) And .NumPressure_DensityCurves > 0 Then

                            LST_Properties.AFTListAdd(" ", -1)
                            LST_Properties.AFTListAdd("Rho (" & .DensityTableUnits & ") vs. Temperature (" & .TemperatureUnits & ")", -1)


                            Select Case .DensityTableCurveFitType

                                Case CurveFitEnum.CurveFitEquationPolynomial

                                    LST_Properties.AFTListAdd("Rho(P,T) = a + bT + cT^2 + dT^3 + eT^4", -1)

                                    For Units = 0 To (.NumPressure_DensityCurves - 1)
                                        LST_Properties.AFTListAdd("at P= " & ToSTR(.DensityPressurePoint(Units)) & " " & .Pressure_DensityUnits, -1)

                                        For I = 0 To (.NumDensityTableCurveFitConstants - 1)
                                            LST_Properties.AFTListAdd(Convert.ToChar(97 + I) & "= " & vbTab & ToSTR(.DensityTableConstant(Units, I)), -1)
                                        Next I

                                        ' Density-table graph choices use 200 plus the curve
                                        ' index, which the graph handler decodes with Pi - 200.
                                        CMB_GraphPropertyTypes.AFTListAdd("Density at " & ToSTR(.DensityTablePressurePoint(Units)) & " " & .Pressure_DensityUnits, 200 + Units)

                                    Next Units

                                Case CurveFitEnum.CurveFitEquationInterpXY

                                    For Units = 0 To (.NumPressure_DensityCurves - 1)
                                        LST_Properties.AFTListAdd("at P= " & ToSTR(.DensityPressurePoint(Units)) & " " & .Pressure_DensityUnits, -1)
                                    Next Units

                            End Select

                        Else
                            LST_Properties.AFTListAdd("  No Density Data Defined", -1)
                        End If

                End Select
            End With

            ' BindEnd for the path where the fluid was found.
            LST_Properties.BindEnd()

        End If

    End Sub


    ''' <summary>
    ''' Returns True when the fluid is one of the two Awk fluid types and at least one of density,
    ''' viscosity, vapor pressure, specific heat or thermal conductivity uses its Awk curve-fit
    ''' type. It stops at the first match, and any other fluid type returns False.
    ''' </summary>
    Private Function FluidHasAwkData() As Boolean
        With CurrentFluidObj
            If (.FluidType = FluidTypeEnum.Awk80Fluid1) Or (.FluidType = FluidTypeEnum.Awk92Fluid1) Then
                If .DensityCurveFitType = CurveFitEnum.Awk_Equation Then Return True
                If .ViscosityCurveFitType = CurveFitEnum.Awk_Equation_Dyn Then Return True
                If .VaporPressureCurveFitType = CurveFitEnum.Awk_Equation_Log Then Return True
                If .SpecificHeatCurveFitType = CurveFitEnum.Awk_Equation Then Return True
                If .ThermalConductivityCurveFitType = CurveFitEnum.Awk_Equation Then Return True
            End If
        End With
        Return False
    End Function

    ''' <summary>
    ''' Switches those same five properties to the polynomial fit type and clears each one's
    ''' equation text.
    ''' </summary>
    Private Sub DeleteAwkData()
        With CurrentFluidObj
            .DensityCurveFitType = CurveFitEnum.CurveFitEquationPolynomial
            .DensityEquation = ""

            .ViscosityCurveFitType = CurveFitEnum.CurveFitEquationPolynomial
            .ViscosityEquation = ""

            .VaporPressureCurveFitType = CurveFitEnum.CurveFitEquationPolynomial
            .VaporPressureEquation = ""

            .SpecificHeatCurveFitType = CurveFitEnum.CurveFitEquationPolynomial
            .SpecificHeatEquation = ""

            .ThermalConductivityCurveFitType = CurveFitEnum.CurveFitEquationPolynomial
            .ThermalConductivityEquation = ""
        End With
    End Sub

    ''' <summary>
    ''' Returns True when every constant from NFirst to NLast of the given property is exactly zero,
    ''' and False at the first nonzero one. Only conductivity and specific heat are read. For any
    ''' other flag Temp stays 0, so the result is True, as it is when NFirst is greater than NLast.
    ''' </summary>
    Private Function AllTextConstantsZero(ByRef PropertyTypeFlag As fluidPropertyTypeEnum, ByVal NFirst As Integer, ByVal NLast As Integer) As Boolean
        Dim I As Integer, Temp As Single

        For I = NFirst To NLast
            Select Case PropertyTypeFlag
                Case fluidPropertyTypeEnum.fluidPropertyConductivity
                    Temp = CurrentFluidObj.ThermalConductivityConstant(I)
                Case fluidPropertyTypeEnum.fluidPropertySpecificHeat
                    Temp = CurrentFluidObj.SpecificHeatConstant(I)
            End Select
            If Not Temp = 0.0 Then
                AllTextConstantsZero = False

                Exit Function
            End If
        Next I
        AllTextConstantsZero = True

    End Function

End Class
