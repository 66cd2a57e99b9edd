Option Compare Text

' ===============================================================================================================
'   MODULE:   JUNCTION (part 5)
'
'   Description:  This module contains code to set up, control and evaluate junctions.
'                 A junction performs specific control functions at specific locations in the piping
'                 network.
'
'                    OPTION COMPARE TEXT
' ===============================================================================================================

Imports DevExpress.Utils
Imports C1.Win.C1FlexGrid.Classic
Imports C1.Win.C1FlexGrid
Imports System.Math
Imports ArrowEngineInterop
Imports DevExpress.Utils.Frames
Imports System.CodeDom
Imports System.Runtime.InteropServices
Imports DevExpress.Utils.Extensions
Imports DevExpress.XtraEditors
Imports EngineConstants

#Region " * * * J U N C T I O N (part 5) * * * "
Partial Module JUNCTION


#Region "Combobox loading "

    ''' <summary> Load valve state information into the combo box.</summary>
    ''' <param name="LocalCombo">(REF) Combobox object.</param>
    ''' <param name="ControlValveFlag">
    '''   (OPTIONAL, defaults to False) Flag to indicate it is a control valve. Control valves have more size choices in their combo 
    ''' </param>
    ''' <remarks>
    ''' June 2017   Revised to take a single input
    ''' </remarks>
    Friend Sub LoadValveStatesinCombo(ByRef LocalCombo As AFTComboBox, Optional ByRef ControlValveFlag As Boolean = False)

        ' Item values are the state indices themselves, and states with empty text are skipped.
        ' Values may therefore have gaps and must be matched by value, not by list position.
        If ControlValveFlag = True Then
            ' Control valves use states 0 through 10
            LocalCombo.BindStart()
            For I As Integer = 0 To 10
                Dim s As String = GetValveStateText(I, ControlValveFlag)
                If Not String.IsNullOrEmpty(s) Then LocalCombo.AFTListAdd(s, I)
            Next
            LocalCombo.BindEnd()

        Else
            LocalCombo.BindStart()
            ' Non-control valves offer only states 0 and 1.
            For I As Integer = 0 To 1
                Dim ControlValve_Temp As Boolean = False
                Dim s As String = GetValveStateText(I, ControlValve_Temp)
                If Not String.IsNullOrEmpty(s) Then LocalCombo.AFTListAdd(s, I)
            Next
            LocalCombo.BindEnd()
        End If

    End Sub


    ''' <summary> Load Inlet/Outlet locations into the combo box.</summary>
    ''' <param name="LocalCombo"> (REF) Combobox object.</param>
    ''' <remarks>
    ''' June 2017   Revised to take the equivalent of the first cell of a data grid
    ''' </remarks>
    Friend Sub LoadLocationsinCombo(ByRef LocalCombo As AFTComboBox)

        With LocalCombo
            .Visible = True
            .BindStart()
            ' Item values are 1 and 2, not list positions 0 and 1.
            .AFTListAdd("Inlet", 1)
            .AFTListAdd("Outlet", 2)
            .BindEnd()
            ' Every call resets the selection to Inlet, discarding any earlier choice.
            .SelectedItem = .AFTList(0)
        End With

    End Sub


    ''' <summary> Load operator information into combo boxes.</summary>
    ''' <param name="LocalCombo"> (REF) Combobox object.</param>
    ''' <remarks> 
    ''' Added 6/25/09; used network editor as prototype.
    '''  
    ''' June 2017   Revised to take the equivalent of the first cell of a data grid
    ''' </remarks>
    Friend Sub LoadOperatorsinCombo(ByRef LocalCombo As AFTComboBox)

        With LocalCombo

            ' Save the current selection
            Dim j As Integer
            ' The selection is saved by item value, not position, so the same operator is
            ' reselected after the list is rebuilt. -1 marks no prior selection and leads to the
            ' default.
            If .SelectedIndex >= 0 Then
                j = .AFTListGetValue(.SelectedIndex)
            Else
                j = -1
            End If

            ' Load the list
            .BindStart()
            Dim Index As Integer
            For Index = 0 To 4
                ' Unlike the valve list, all five operators 0 to 4 are added even if their text is
                ' empty.
                Dim s As String = GetOperatorText(Index)
                .AFTListAdd(s, Index)
            Next
            .BindEnd()

            ' Set the combo selection
            If j >= 0 Then
                .SelectedItem = .AFTList(.AFTListGetIndex(j))
            Else
                ' default
                .SelectedItem = .AFTList(0)
            End If

        End With

    End Sub

#End Region


#Region "Interconnect valve utilities"

    ''' <summary> Converts interconnect valve index into a junction type index.</summary>
    ''' 
    ''' <param name="AddLossIndex"> (REF ARGUMENT, INPUT ONLY) F5 Database Index for addition loss. </param>
    ''' 
    ''' <returns>Junction Index that corresponds to addition loss index.</returns>
    ''' 
    ''' <remarks>
    ''' Created 8/17/11. Revised 7/16/2013 to add lift check valve
    ''' </remarks>
    Friend Function GetIDFromF5AddLossIndex(ByRef AddLossIndex As Integer) As Integer

        Dim ReturnValue As Integer

        ' Case Is tests run top to bottom and the first match wins, so each case only needs its
        ' upper bound. The cases must stay in ascending order or the ranges will overlap.
        Select Case AddLossIndex

            ' Indices below 141, and from 357 up, have no junction type and map to 0.
            Case Is < 141
                ' Invalid index
                ReturnValue = 0

            ' Indices 141 to 162 map to 200001 to 200022, except 144 to 152, which all collapse to
            ' 200003. For example, 141 gives 200001, 150 gives 200003 and 153 gives 200013.
            Case Is < 163
                ReturnValue = 200001 + AddLossIndex - 141
                If ReturnValue > 200003 _
                      And ReturnValue <= 200012 Then
                    ReturnValue = 200003
                End If

            Case Is < 183
                ReturnValue = 201001 + AddLossIndex - 163

            ' Indices 183 to 231 map to 202001 to 202049, with 184 and 185 collapsing to 202001.
            Case Is < 232
                ReturnValue = 202001 + AddLossIndex - 183
                If ReturnValue > 202001 And ReturnValue <= 202003 Then
                    ReturnValue = 202001
                End If

            Case Is < 246
                ReturnValue = 203001 + AddLossIndex - 232

            Case Is < 297
                ReturnValue = 204001 + AddLossIndex - 246

            ' Indices 297 to 335 map to 205001 to 205039, with two collapsed runs: 301 to 309
            ' become 205004, and 311 to 315 become 205014.
            Case Is < 336
                ReturnValue = 205001 + AddLossIndex - 297
                If ReturnValue > 205004 And ReturnValue <= 205013 Then
                    ReturnValue = 205004
                End If
                If ReturnValue > 205014 And ReturnValue <= 205019 Then
                    ReturnValue = 205014
                End If

            ' Only index 336 falls in this range, giving 206001.
            Case Is < 337
                ReturnValue = 206001 + AddLossIndex - 336

            Case Is < 355
                ReturnValue = 207001 + AddLossIndex - 337

            ' Indices 355 and 356 give 208001 and 208002.
            Case Is < 357
                ReturnValue = 208001 + AddLossIndex - 355

            Case Else
                ReturnValue = 0

        End Select
        GetIDFromF5AddLossIndex = ReturnValue

    End Function

#End Region


#Region "Orifice Diameter from K"

    ''' <summary> Compute the required orifice diameter for a given pipe diameter
    '''           the compresses orifice and the primary Cd factor that
    '''           sizes the minimum restriction area.</summary>
    ''' <param name="KFactor">  (REF) T Total orifice K factor.  </param>
    ''' <param name="PipeArea"> (REF) T Pipe area.  </param>
    ''' <param name="Cd">       (OPTIONAL, defaults to 0.6f) T Coefficient of discharge. For the vast majority of cases, Cd = 0.6 </param>
    ''' <returns> Orifice Area. </returns>
    Friend Function Orifice_Area_From_K(ByRef KFactor As Single, ByRef PipeArea As Single, Optional ByRef Cd As Single = 0.6F) As Single

        Dim ReturnValue As Single
        Dim Orifice_Area As Single
        Dim CubicCoefs(0 To 3) As Single
        ' 1 - Beta - (1 + K*Cd^2)*Beta^2 + Beta^3 = 0
        CubicCoefs(3) = 1.0#
        CubicCoefs(2) = -1.0# - (Cd ^ 2) * KFactor
        CubicCoefs(1) = -1.0#
        CubicCoefs(0) = 1.0#

        ' At K = 0 the cubic becomes (1 - Beta)^2 (1 + Beta), whose only positive root is Beta = 1
        ' (no restriction). Negative K has no physical meaning. In both cases the special output
        ' flag is returned in place of an area.
        If KFactor <= 0.0F Then
            ReturnValue = GetSpecialOutputFlags(3, False)
        Else


            ' Find the only valid root of the cubic function,
            FindRoot(CubicCoefs, 3, Orifice_Area, 0.0F, True, False, True, 0.000001F)

            ReturnValue = Orifice_Area * PipeArea

        End If

        Return ReturnValue

    End Function

#End Region


#Region "Limited Junction Support Routines"

    ''' <summary> Vacuum valve type text (ignores old watt valve types). </summary>
    ''' <param name="ValveType">     (REF) T Value from the VacAir_Valve base class.  </param>
    ''' <param name="Short_Renamed"> (OPTIONAL, defaults to False) T Flag to return small Dual label text. </param>
    ''' <returns> The vac valve type text.</returns>
    ''' <remarks> Created 3/5/2014 </remarks>
    Friend Function GetVacValveTypeText(ByRef ValveType As Integer, Optional ByRef Short_Renamed As Boolean = False) As String

        ' A ValveType outside 0 to 3 matches no case and returns Nothing.
        Dim ReturnString As String

        ' The short and long labels differ only for types 1 and 3.
        If Short_Renamed = True Then
            Select Case ValveType
                Case 0
                    ReturnString = "Dual"
                Case 1
                    ReturnString = "Vacuum Only"
                Case 2
                    ReturnString = "Gas Release Only"
                Case 3
                    ReturnString = "3-Stage Dual"
            End Select
        Else
            Select Case ValveType
                Case 0
                    ReturnString = "Dual"
                Case 1
                    ReturnString = "Vacuum Breaker Only"
                Case 2
                    ReturnString = "Gas Release Only"
                Case 3
                    ReturnString = "Vacuum Breaker 3-Stage Gas Release"
            End Select
        End If

        GetVacValveTypeText = ReturnString

    End Function

#End Region


#Region "Support Routines for Specialized Junction Forms"

    ''' <summary> Provide default value for elevations. </summary>
    ''' <param name="ElevCombo"> (REF) Combo box object. </param>
    ''' <param name="ElevText">  (REF) Elevation string value. </param>
    Friend Sub SetLastElevationData(ByRef ElevCombo As AFTComboBox, ByRef ElevText As TextBox)

        ' The text is filled only when ElevationSpecified is 2, the stored units still exist and
        ' the combo lists them; otherwise the box is left as it is.
        If ParameterData.ElevationSpecified = 2 _
                                         AndAlso UnitsExist(ParameterData.LastElevationUnits) Then
            ' The index gates the text and selects the stored units in the combo.
            Dim UnitIndex As Integer = ElevCombo.AFTListGetIndex(ParameterData.LastElevationUnits)
            If UnitIndex >= 0 Then
                ElevCombo.SelectedIndex = UnitIndex
                ElevText.Text = ToSTR(ParameterData.LastElevation)
            End If
        End If

    End Sub


    ''' <summary> Set up this grid's combo box indices, based on the grid contents.</summary>
    ''' <param name="Grid1">    (REF) Grid object.</param>
    Private Sub SetConstantsGridComboBoxIndices(ByRef Grid1 As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic)

        ' Rows and columns start at 0, so fixed rows and columns are included and get data 0.
        For Col As Integer = 0 To Grid1.Cols - 1
            For Row As Integer = 0 To Grid1.Rows - 1
                ' Only column 1 cells on flow or pressure parameter and units rows get data 1;
                ' every other cell gets 0.
                If Col = 1 Then

                    'Locate the appropriate list based on grid row.
                    Select Case Grid1.RowData(Row)
                        Case GlobalMod.GridDataType.gridDataTypeFlowParameter, GlobalMod.GridDataType.gridDataTypeFlowUnits, _
                                                        GlobalMod.GridDataType.gridDataTypePressureParameter, GlobalMod.GridDataType.gridDataTypePressureUnits
                            Grid1.Cell(CellPropertySettings.flexcpData, Row, Col) = 1
                        Case Else
                            Grid1.Cell(CellPropertySettings.flexcpData, Row, Col) = 0
                    End Select
                Else
                    Grid1.Cell(CellPropertySettings.flexcpData, Row, Col) = 0

                End If
            Next
        Next

    End Sub


    ''' <summary> Limits the heat exchange types that may be used.</summary>
    ''' <param name="HType"> (REF) Value from JUNCTION base class's HeatExchangeData variable </param>
    ''' <returns> TRUE is the heat exchange type is handled by the program. </returns>
    ''' <remarks>
    ''' Created 2/28/2012.
    ''' </remarks>
    Friend Function HeatExchTypeUsed(ByRef HType As Integer) As Boolean
        'Minimum Heat Exchanger Type
        'List all of the heat exchanger types currently supported in ARROW
        Select Case HType

            ' Of 0 to 12 only type 9 is rejected, and any value outside that range is rejected
            ' too.
            Case 0
                'Specified Heat Rate In Constant
                Return True

            Case 1
                'Parallel Flow
                Return True

            Case 2
                'Counter Flow
                Return True

            Case 3
                'Cross Flow Both Fluids Unmixed
                Return True

            Case 4
                'Cross Flow System Fluid Mixed
                Return True

            Case 5
                'Cross Flow Secondary Fluid Mixed
                Return True

            Case 6
                ' Shell & Tube One Shell Pass Multiple 2 Tube Passes
                Return True

            Case 7
                ' Controlled Downstream Temperature
                Return True

            Case 8
                ' Controlled Downstream Temperature (stagnation)
                Return True

            Case 9
                ' Shell & Tube, 2 Shell Passes, Mult. of 4 Tube Passes
                Return False

            Case 10
                Return True

            Case 11
                Return True

            Case 12
                ' Specified heat rate in vs flow
                Return True

            Case Else
                Return False

        End Select

    End Function


    ''' <summary> Limits the heat exchange types that may be used.</summary>
    ''' <param name="HType"> (REF) Value from JUNCTION base class's HeatExchangeData variable </param>
    ''' <returns> The heat exchange type text, or a "false" entry if no valid choice. </returns>
    ''' <remarks>
    ''' Created 2/28/2012.
    ''' </remarks>
    Friend Function HeatExchTypeText(ByRef HType As Integer) As String
        'Minimum Heat Exchanger Type
        'List all of the heat exchanger types currently supported in ARROW
        Select Case HType

            Case 0
                'Specified Heat Rate In Constant
                Return "Specified Heat Rate In Constant"

            Case 1
                'Parallel Flow
                Return "Parallel"

            Case 2
                'Counter Flow
                Return "Counter-Flow"

            Case 3
                'Cross Flow Both Fluids Unmixed
                Return "Cross-Flow, Both Fluids Unmixed"

            Case 4
                'Cross Flow System Fluid Mixed
                Return "Cross-Flow, System Fluid Mixed"

            Case 5
                'Cross Flow Secondary Fluid Mixed
                Return "Cross-Flow, Secondary Fluid Mixed"

            Case 6
                ' Shell & Tube One Shell Pass Multiple 2 Tube Passes
                Return "Shell & Tube, 1 Shell Pass, Mult. of 2 Tube Passes"

            Case 7
                Return "Controlled Downstream Temperature"

            Case 8
                Return "Controlled Downstream Temperature (stagnation)"

            ' Type 9 still has a label here even though HeatExchTypeUsed rejects it. Values
            ' outside 0 to 12 read as "No heat transfer".
            Case 9
                Return "Shell & Tube, 2 Shell Passes, Mult. of 4 Tube Passes"

            Case 10
                Return "Temperature Stagnation Rise"

            Case 11
                Return "Enthalpy Stagnation Rise"

            Case 12
                ' Specified heat rate in vs flow
                Return "Specified Heat Rate In vs. Flow"

            Case Else
                Return "No heat transfer"

        End Select

    End Function


    ''' <summary> Returns the pipe index for the Nth pipe connected to a junction.</summary>
    ''' <param name="JctIndex">       (REF) Junction index.</param>
    ''' <param name="PipePosition">   (REF) Nth pipe position.</param>
    ''' <param name="ReturnSignedValue">    (REF) FALSE means return an absolute value.</param>
    ''' <returns>0 on error, otherwise a pipe index.</returns>
    ''' <remarks>
    ''' More than one user may reference the same pipe...use this routine to locate 
    ''' a specific pipe (example: upstream or downstream.
    ''' </remarks>
    Friend Function GetNthPipeIndex(ByRef JctIndex As Integer, ByRef PipePosition As Integer, Optional ByRef ReturnSignedValue As Boolean = False) As Integer
        ' Errors are swallowed only when EXE_Mode is set; otherwise they propagate to the caller.
        If EXE_Mode Then On Error Resume Next

        Dim i, j As Integer
        Dim ReturnValue As Integer

        With JctObj(JctIndex)

            ' For types 7 and 27 the PipeNumber slots 1 to 3 can contain zeros, so position N
            ' means the Nth non-zero slot. Example: slots (0, 12, -15) give 12 for position 1 and
            ' -15 for position 2.
            If .JctType = 7 Or .JctType = 27 Then
                ' Loop through each element of n-pipe array (filled with pipe numbers), and find
                ' the Nth element, starting at element 1.
                j = 0
                For i = 1 To 3
                    If .PipeNumber(i) <> 0 Then j = j + 1
                    ' If PipePosition exceeds the number of connected pipes, ReturnValue stays 0.
                    If j = PipePosition Then
                        ReturnValue = .PipeNumber(i)
                        Exit For
                    End If
                Next

            Else
                ReturnValue = .PipeNumber(PipePosition)

            End If

        End With

        ' PipeNumber holds signed tags. The sign is stripped for the lookup and put back only when
        ' requested. Sign(0) is 0, so an empty slot gives 0 in the signed case.
        If ReturnSignedValue Then
            Return PipeIndexFromTag(Abs(ReturnValue)) * Sign(ReturnValue)
        Else
            Return PipeIndexFromTag(Abs(ReturnValue))
        End If

    End Function


    ''' <summary> Gets the diameter from the diameter form.  After returning the minimum 
    '''           diameter is adjusted for the correct units and stored in position (2,1) 
    '''           of the grid.</summary>
    ''' <param name="SourceForm"> (REF) Form to receive diameter info. </param>
    ''' <remarks>
    ''' If an existing pipe is connected to the junction then the material, size and type
    ''' of the pipe is displayed initially on the diameter form.  If there is no pipe connected to the
    ''' junction then Steel, ANSI pipe with a Schedule 40 type displayed as an initial entry.
    ''' </remarks>
    Friend Sub GetNominalID(ByRef SourceForm As iSpecWinOptimization)

        Dim ReturnBoolean As Boolean
        Dim LastPipeFound As Boolean
        Dim ReturnString As String

        ' Column 1 is the diameter column. The chosen diameter is written into the current cell,
        ' so any other column is refused.
        If SourceForm.cGRD_LossMultiplier.Col <> 1 Then
            ' cursor must be on second column
            ReturnString = "The cursor must be in the diameter column in order to insert a diameter."
            ShowMessage(ReturnString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If

        ' With no materials the diameter form has nothing to list.
        If NumberOfPipeMaterials = 0 Then
            ReturnString = "There are no materials in the pipe material database from which" _
                                & " to choose. Cannot select a nominal diameter."
            ShowMessage(ReturnString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If

        Dim DiamForm As New DiameterForm

        ' Loads the array for the user-defined materials only.
        DiamForm.LoadUserMats()

        ' Attempts to find a pipe connected to the junction. If a connected pipe is found its
        ' material, size and type is installed initially in the combos.
        Dim PipeIndx As Integer = PipeIndexFromTag(CInteger(SourceForm.cLBL_ConnectedPipe_Upstream.Text, False))

        With DiamForm

            ' Material, size and type are set in that order, each only if the previous one
            ' matched, because the size and type lists depend on the chosen material.
            If PipeIndx > 0 Then

                ReturnBoolean = Change_ComboBox_ListIndex(.CMB_Material, PipeObj(PipeIndx).Material, False, False, False)
                ' If the material is not a custom material, skip the rest of the initialization
                If ReturnBoolean Then

                    ReturnBoolean = Change_ComboBox_ListIndex(.CMB_Size, PipeObj(PipeIndx).Size, False, False, False)
                    'If the size is not available for that material then exit.
                    If ReturnBoolean Then ReturnBoolean = Change_ComboBox_ListIndex(.CMB_Type, PipeObj(PipeIndx).MaterialType, False, False, False)

                End If

            Else

                ' No pipe is connected to the junction
                LastPipeFound = False

                ' Tries to initialize the combos with the last entered values.
                If ParameterData.UseLastPipeAsDefault AndAlso Not EmptyString(ParameterData.LastMaterial) Then

                    ReturnBoolean = Change_ComboBox_ListIndex(.CMB_Material, ParameterData.LastMaterial, False, False, False)
                    ' If the material is no longer in the array then skip the rest of the initialization.
                    'The material is custom and may not be available later
                    If ReturnBoolean Then

                        ReturnBoolean = Change_ComboBox_ListIndex(.CMB_Size, ParameterData.LastSize, False, False, False)
                        'If the size is not available for that material then exit.
                        If ReturnBoolean Then
                            'Initialize the type selection.
                            .CMB_Type.SelectedIndex = -1
                            ReturnBoolean = Change_ComboBox_ListIndex(.CMB_Type, ParameterData.LastType, False, False, False)
                            'If this is true then there is no need to parse out a default
                            'material (ANSI  Steel Sched 40) from the grid.  The code below
                            'takes care of that.
                            If ReturnBoolean Then LastPipeFound = True

                        End If

                    End If

                End If

                ' The fallback picks "Steel - ANSI" if it exists, otherwise the first entry of
                ' PipeMaterialList, which is 1-based here.
                If Not LastPipeFound Then
                    ' If the last entered pipe could not be matched on the diameter form,
                    ' then use steel ANSI pipe (need to let the comboboxes be set before changing the type index)
                    Dim MatIndex As Integer = GetMatNameIndex("Steel - ANSI")
                    If MatIndex > 0 Then
                        ReturnBoolean = Change_ComboBox_ListIndex(.CMB_Material, PipeMaterialList(MatIndex).Name, False, False, False)
                    Else
                        ReturnBoolean = Change_ComboBox_ListIndex(.CMB_Material, PipeMaterialList(1).Name, False, False, False)
                    End If
                End If

            End If

            .ShowDiameter()

            Dim result As DialogResult = .ShowDialog()

            ' Cancelling leaves the grid cell unchanged.
            If result = DialogResult.OK Then
                ' Option Compare Text makes this unit comparison case-insensitive. Equal units
                ' copy the text unchanged, so no rounding is added.
                If SourceForm.cCMB_MultiplierDiameterUnits.Text = DiamForm.CMB_InnerDiameterUnits.Text Then
                    SourceForm.cGRD_LossMultiplier.Text = DiamForm.TXT_InnerDiameter.Text
                Else
                    ' The factor takes the form's units to feet and then to the grid units; for
                    ' example, 2 inches becomes 2/12 ft and then 50.8 mm.
                    Dim ConversionUnitsFactor As Single = Convert_From_Feet(SourceForm.cCMB_MultiplierDiameterUnits.Text) _
                                                    * Convert_To_Feet(DiamForm.CMB_InnerDiameterUnits.Text)
                    Dim ReturnData As Single = ConversionUnitsFactor * CSingle(DiamForm.TXT_InnerDiameter.Text, False, False)
                    SourceForm.cGRD_LossMultiplier.Text = FormatStandard(ReturnData, True)
                End If
            End If

        End With
        DiamForm.Dispose()

    End Sub


    ''' <summary> Determine visibility and enabled state of certain controls.</summary>
    ''' <param name="LocalForm">    (REF) Form used to fill in controls.</param>
    ''' <param name="ControlState"> (REF) Control state flag, values above 0 fill the loss grid.</param>
    Friend Sub LossControlArrangement(ByRef LocalForm As iCommonJunctionForm, ByRef ControlState As Integer)

        If EXE_Mode Then On Error Resume Next

        Dim LossEnabledFlag, ConstEnabledFlag As Boolean
        ' ControlState 0 shows the loss box, and -1 hides both. Every other value, including
        ' negatives below -1, shows the constants button. The loss box and constants button are
        ' never shown together.
        If ControlState = 0 Then
            'Disable the constants window (instance 1), disallow constant entries..
            LossEnabledFlag = True
            ConstEnabledFlag = False 'To turn off the constants for one of the instances of this option

        ElseIf ControlState = -1 Then
            ' Disable all selections to instance 1 and zero instance 1 constants
            LossEnabledFlag = False
            ConstEnabledFlag = False

        Else
            ' Allow constants.
            LossEnabledFlag = False
            ConstEnabledFlag = True 'To allow constants for one of the instances of this option

        End If

        With LocalForm

            .cBTN_Constants.Enabled = ConstEnabledFlag  ' Both these selections controlled by ConstEnabledFlag
            .cBTN_Constants.Visible = ConstEnabledFlag  ' Both these selections controlled by ConstEnabledFlag

            'Additive loss text box and label
            .cTXT_Loss.Visible = LossEnabledFlag
            .cTXT_Loss.Enabled = LossEnabledFlag
            .cLBL_Loss.Visible = LossEnabledFlag
            .cLBL_Loss.Enabled = LossEnabledFlag

        End With

    End Sub
#End Region


#Region " O P E R A T I O N A L    P A R A M E T E R "


    ''' <summary> Returns string used to name the operational parameter.</summary> 
    ''' <param name="FlowType"> (REF) T 0 = Pump, 1 = Motor </param>
    ''' <param name="textType"> (OPTIONAL, defaults to 0) T 0 = Long label text, 1 = Abbreviated text </param> 
    ''' <returns> The efficiency parameter text.</returns>
    Friend Function EfficiencyParameterText(ByRef FlowType As Integer, Optional ByRef textType As Integer = 0) As String

        ' Any combination other than textType 0 or 1 with FlowType 0 or 1 leaves the result
        ' unassigned, so Nothing is returned. The long and short texts differ only for FlowType 0.
        If textType = 0 Then
            If FlowType = 0 Then
                EfficiencyParameterText = "Efficiency"
            ElseIf FlowType = 1 Then
                EfficiencyParameterText = "Power"
            End If

        ElseIf textType = 1 Then
            If FlowType = 0 Then
                EfficiencyParameterText = "Eff."
            ElseIf FlowType = 1 Then
                EfficiencyParameterText = "Power"
            End If
        End If

    End Function

#End Region


#Region " G R I D    R E L A T E D "
    'CODE KEY: Private, Friend, Public

    ''' <summary>
    ''' Returns the pipe number from a (scaled or unscaled) Y coordinate on the grid.
    ''' Y is the + vertical distance below row zero's top boundary. This is not
    ''' the same as a row number. In the following example, Y would return 4, even
    ''' though the cell boundary contains Y is row's 3.
    ''' </summary>
    ''' <param name="JctGrid">Parent grid for data.</param>
    ''' <param name="Y">The vertical distance below row zero's top boundary. 
    ''' This is not the same as a row number.</param>
    ''' <returns>Pipe number for the given row.</returns>
    ''' <remarks>
    ''' Function added 12/22/09. Parts of this function were copied from MovePicture
    ''' and GetHeightDimension utilities in ModuleWIN.
    ''' </remarks>
    Public Function GridPipeNumber(ByRef JctGrid As C1FlexGridClassic, ByRef Y As Single) As Integer
        Dim CurrentRow As Integer
        Dim CurrentY As Single

        With JctGrid
            ' Start at row 0
            CurrentY = .RowHeight(0)
            ' If Y falls within row 0's height the loop never runs, and the row just above TopRow
            ' is used. Example: with all heights 20 and TopRow 1, Y = 10 gives row 0, Y = 30 gives
            ' row 1 and Y = 50 gives row 2.
            CurrentRow = .TopRow - 1

            ' Loop through rows until the row boundary at or below Y is found.
            Do Until Y <= CurrentY

                CurrentRow = CurrentRow + 1
                If CurrentRow > .Rows - 1 Then Exit Do ' to match pattern in GetWidth function

                ' Hidden rows add no height, so the scan passes over them.
                If Not .RowHidden(CurrentRow) Then
                    CurrentY = CurrentY + .RowHeight(CurrentRow)
                End If

            Loop

            ' Return Row's pipe number
            If CurrentRow < .Rows Then
                GridPipeNumber = Abs(.RowData(CurrentRow))
            Else
                ' Error: not within grid bounds
                GridPipeNumber = 0
            End If

        End With

    End Function

#End Region


#Region " S T O R A G E    T A N K    V A L V E S   "

    ''' <summary>
    ''' Calculates the Bend Loss for a standard 90 degree bend using Cameron's Figure 5-8.
    ''' </summary>
    ''' <param name="ElbowType">(REF) Elbow type 0 for smooth radius, 1 for standard, 2 for mitre.</param>
    ''' <param name="d">(REF) Inside pipe diameter.</param>
    ''' <param name="Angle">(REF) Bend angle. If 90, uses a more exact formula; otherwise assumes 45 degres</param>
    ''' <param name="R_D">(REF) Ratio of radius of curvature to downstream diameter.</param>
    ''' <returns>K bend value.</returns>
    ''' <remarks>
    ''' Function added to GraftLib 7/23/2011. Parameter localBaseAreaRatio added 9/15/2021 (Jira AR-78)
    ''' </remarks>
    Public Function CalcBend_K(ElbowType As Integer, ByRef d As Single, ByRef Angle As Single, ByRef R_D As Single,
                               Optional ByRef localBaseAreaRatio As Single = 1.0) As Object

        If EXE_Mode Then On Error Resume Next
        Dim KLocal As Single

        ' Only an angle of exactly 90 takes the 90 degree formulas. At other angles the smooth and
        ' mitre formulas use the angle, but a standard elbow always uses the 45 degree formula.
        If Angle = 90 Then
            If ElbowType = 0 Then
                KLocal = K_Bend_90_Smooth(d, R_D)
            ElseIf ElbowType = 2 Then
                KLocal = K_Bend_90_Mitre(d)
            ElseIf ElbowType = 1 Then
                KLocal = K_Bend_90_Standard(d)
            End If
        Else
            If ElbowType = 0 Then
                KLocal = K_Bend_Any_Smooth(d, R_D, Angle)
            ElseIf ElbowType = 1 Then
                KLocal = K_Bend_45_Standard(d)
            ElseIf ElbowType = 2 Then
                KLocal = K_Bend_Any_Mitre(d, Angle)
            End If
        End If
        ' An ElbowType other than 0 to 2 leaves KLocal at 0. K scales with the square of
        ' localBaseAreaRatio, so a ratio of 0.5 quarters K. The Single result is returned boxed in
        ' an Object.
        Return KLocal * (localBaseAreaRatio ^ 2)

    End Function

    ''' <summary>
    ''' Calculates a screen's K.
    ''' </summary>
    ''' <param name="ScreenType">(REF) Screen type flag (0..3): Square-Edged Orifice, Round-Edged Orifice, Wiremesh & Woven Silk.</param>
    ''' <param name="AreaRatio1">(REF) Ratio of open area to gross area [for orifices, d1^2/d2^2].</param>
    ''' <param name="AreaRatio2">(REF) Ratio of open area to gross area [for orifices, d1^2/d2^2].</param>
    ''' <param name="R_D">(REF) Ratio of radius of curvature to downstream diameter in decimal form ('D' is hole circle for orifices).</param>
    ''' <returns>K screen/orifice value.</returns>
    ''' <remarks>
    ''' Function added to GraftLib 7/23/2011. Parameter localBaseAreaRatio added 9/15/2021 (Jira AR-78)
    ''' </remarks>
    Public Function CalcScreen_K(ScreenType As Integer, ByRef AreaRatio1 As Single, ByRef AreaRatio2 As Single,
                                 ByRef R_D As Single, Optional ByRef localBaseAreaRatio As Single = 1.0) As Object
        If EXE_Mode Then On Error Resume Next
        Dim KLocal As Single
        Dim returnValue As Object = 0.0

        'Check for AreaRatio = 0 to avoid divide by zero condition
        If AreaRatio1 = 0 Or AreaRatio2 = 0 Then
            Return returnValue
        End If

        If ScreenType = 0 Then
            KLocal = K_Orifice_SquareEdged(AreaRatio1, AreaRatio2, 1.0F)
        ElseIf ScreenType = 1 Then
            KLocal = K_Orifice_RoundEdge(AreaRatio1, AreaRatio2, R_D, 1.0F)
        ElseIf ScreenType = 2 Then
            ' The mesh formulas use only AreaRatio1. R_D is used only for the round-edged orifice.
            KLocal = K_Screen_WireMesh(AreaRatio1)
        ElseIf ScreenType = 3 Then
            KLocal = K_Screen_SilkThreadMesh(AreaRatio1)
        End If
        ' An unknown ScreenType leaves KLocal at 0. The result is scaled by the square of
        ' localBaseAreaRatio, as in CalcBend_K.
        returnValue = KLocal * (localBaseAreaRatio ^ 2)
        Return returnValue

    End Function


#End Region


#Region "Common Subroutines"
    ''' <summary>
    ''' Sets a combo box selection to the item containing the word "None" if that's allowed
    ''' and none is selected.
    ''' </summary>
    ''' <param name="Combo1">(REF) Combo box object.</param>
    ''' <remarks></remarks>
    Public Sub ChkCustomVal(ByRef Combo1 As AFTComboBox)
        If EXE_Mode Then On Error Resume Next
        ' Option Compare Text makes the comparison with "(None)" case-insensitive.
        Const strngNone As String = "(None)"

        'Nothing to do if the selection is already "None" or there is no selection
        If Combo1.Text = strngNone Or String.IsNullOrEmpty(Combo1.Text) Then Exit Sub
        ' Any other non-empty text, including a typed custom value, is replaced by the "(None)"
        ' entry.
        Combo1.SelectedIndex = Combo1.AFTListGetIndex(strngNone)

    End Sub


    ''' <summary>
    ''' On the optimization and spreadsheet buttons on the form, the color of the button's face was changing
    ''' in order to mirror the Auto Update function. This Function checks for highlighting being turned on/off
    ''' and determines whether the face/back colors need to be changed for the buttons. Because the button back
    ''' color and label text color is different for each form (because of the choice of label backgrounds), the Flag
    ''' option is sent to this function to change the face/back color in the buttons, and a return value of
    ''' .BackColor value of -1 indicates that the color is to be cleared (Empty). ZERO indicates that the Back
    ''' Color is to be set.
    ''' </summary>
    ''' <returns>Integer set to signify the Face/Back Color of the full button. </returns>
    ''' <remarks>Code modified only to change button color from BTN to SimpleButton. 12/11/2018</remarks>
    Public Function CheckHighlight() As Integer

        '-1 if the .Empty color is to be assigned to the back/label color of the auto update color
        ' 0 if the actual colors are to be assigned to the back/label color of the auto update color

        If ParameterData.Highlight = True Then
            ' 0 and -1 are button color codes, not True and False: 0 means apply the colors, -1
            ' means clear them to Empty.
            Return 0
        Else
            Return -1
        End If

    End Function


    ''' <summary> Make final checks on a new label and assign Tag values to junction. </summary>
    ''' <param name="SourceForm">     (REF) Object holding form pointers.</param>
    ''' <param name="ErrorsExist"> (REF) True if an error message has been presented. </param>
    Public Sub ChkJctNum(ByRef SourceForm As JUNCTION.iCommonJunctionForm, ByRef ErrorsExist As Boolean)

        ' Err is cleared first, so the Err.Number test below reflects only the CInteger conversion
        ' in this call.
        Err.Clear()
        Dim TempJctTag As Integer
        Dim ErrMsgText As String

        If Not String.IsNullOrEmpty(SourceForm.cTXT_JctNumber.Text) Then
            ' Valid
            TempJctTag = CInteger(SourceForm.cTXT_JctNumber.Text, False)
            If Err.Number > 0 Then
                ' Integers only
                ErrMsgText = "Only integers are allowed for junction label numbers."
                ErrMsgText = ErrMsgText & " Please select a new junction label."
                GoTo ErrorsExistPoint
            End If

            ' Valid junction numbers are 1 to 99999.
            If CInteger(SourceForm.cTXT_JctNumber.Text, False) < 1 _
                                Or CInteger(SourceForm.cTXT_JctNumber.Text, False) > 99999 Then
                ' 5 digits max (not counting leading zeros)
                ErrMsgText = "All junction numbers must be integers between"
                ErrMsgText = ErrMsgText & " 1 and " & (99999).ToString & ". Please select a new junction number."
                GoTo ErrorsExistPoint
            End If
            ' The text is rewritten from the parsed integer so the label matches the value checked
            ' below.
            SourceForm.cTXT_JctNumber.Text = ToSTR(CInteger(SourceForm.cTXT_JctNumber.Text, False))
            ' This assures the value is valid number (we wouldn't be in here if the current entry matches the cJctObj
            TempJctTag = CInteger(SourceForm.cTXT_JctNumber.Text, False)
            ' An unchanged number skips both checks, so re-saving a junction with its own number
            ' never reports it as taken.
            If TempJctTag <> JctObj(SourceForm.cCurrentJctIndex).Number Then
                ' Is the tag being used elsewhere?
                If Not JctTagRegister.IsTagOKToUse(TempJctTag) Then
                    ErrMsgText = "A junction has already been assigned '" & SourceForm.cTXT_JctNumber.Text.Trim
                    ErrMsgText = ErrMsgText & "' as a label number in one or more scenarios." & vbCrLf
                    ErrMsgText = ErrMsgText & "Please select one that is not currently being used."
                    GoTo ErrorsExistPoint
                ElseIf JctTagRegister.IsTagUsedInAParentScenario(JctObj(SourceForm.cCurrentJctIndex).Number) Then
                    ErrMsgText = "This junction exists in one or more parent scenarios."
                    ErrMsgText = ErrMsgText & " If you change the junction number all junction data will" _
                                                & " become permanently disconnected from the parent scenario."
                    ErrMsgText = ErrMsgText & vbCrLf & vbCrLf & "Do you want to change the junction number here?"
                    ' No is the default button. Answering No reverts the text without another
                    ' message and still flags an error, while Yes falls through and accepts the
                    ' new number.
                    If ShowMessage(ErrMsgText, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation,
                              Nothing, -1, MessageBoxDefaultButton.Button2, Nothing) = DialogResult.No Then
                        GoTo SkipErrRoutine
                    End If
                End If
            End If
        End If
        Exit Sub

' Both error paths revert the text to the form junction's number, select it for editing and set
' ErrorsExist. ErrorsExist is only ever set True here, so the caller must clear it beforehand.
ErrorsExistPoint:
        ShowMessage(ErrMsgText, MessageBoxButtons.OK, MessageBoxIcon.Warning, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)

SkipErrRoutine:
        With SourceForm.cTXT_JctNumber
            .Text = ToSTR(SourceForm.cFormJCTObj.Number)
            If .Enabled And .Visible Then .Focus()
            .SelectionStart = 0
            .SelectionLength = .TextLength
        End With
        ErrorsExist = True

    End Sub


    ''' <summary>
    ''' Adds the junction icon to the main window and assignes properties to the tags.
    ''' </summary>
    ''' <param name="CurrentPic">Picture box showing the junction icon.</param>
    Friend Sub ChangeJctIcon(ByRef CurrentPic As System.Windows.Forms.PictureBox, ByRef TempJctObject As CJctCommon)
        Dim dlgResult As DialogResult
        Dim SelectedColor As System.Drawing.Color

        Cursor.Current = Cursors.WaitCursor

        Dim ChangeIconForm As New IconForm
        ChangeIconForm.IconJctType = TempJctObject.JctType
        ' A negative IconIndex, a rotation below RotateNoneFlipNone and an Empty color each mean
        ' the toolbox default for this junction type.
        If TempJctObject.IconIndex < 0 Then
            'User default
            ChangeIconForm.IconIdx = ToolboxData(TempJctObject.JctType).UserDefaultIcon
        Else
            ChangeIconForm.IconIdx = TempJctObject.IconIndex
        End If

        Dim LocalRotation As System.Drawing.RotateFlipType = TempJctObject.IconRotation
        If (LocalRotation) < RotateFlipType.RotateNoneFlipNone Then LocalRotation = ToolboxData(TempJctObject.JctType).UserDefaultRotation
        ChangeIconForm.IconRotation = LocalRotation

        SelectedColor = TempJctObject.WSLabelColor
        If SelectedColor.IsEmpty Then
            SelectedColor = ToolboxData(TempJctObject.JctType).UserDefaultColor
        End If
        ChangeIconForm.IconColor = SelectedColor
        ChangeIconForm.tbColor.Color = SelectedColor

        ChangeIconForm.LoadIcons()
        Cursor.Current = Cursors.Default
        Cursor.Current = Cursors.WaitCursor

        dlgResult = ChangeIconForm.ShowDialog()
        ' Cancel, or any result other than OK or Yes, leaves the picture and the junction object
        ' unchanged.
        If dlgResult = DialogResult.OK Then
            CurrentPic.Image = GetJunctionIcon(ChangeIconForm.IconJctType, ChangeIconForm.IconIdx,
                                                       ChangeIconForm.IconRotation, ChangeIconForm.IconColor, False)
            CurrentPic.Tag = ChangeIconForm.IconIdx
            TempJctObject.IconIndex = ChangeIconForm.IconIdx
            TempJctObject.WSLabelColor = ChangeIconForm.IconColor
            TempJctObject.IconRotation = ChangeIconForm.IconRotation

        ElseIf dlgResult = DialogResult.Yes Then 'Yes selected...Selected Reset To Default on the form
            ' Reset draws the toolbox defaults and stores an Empty color and rotation -1, the same
            ' markers read above, so color and rotation keep following the defaults.
            CurrentPic.Image = GetJunctionIcon(ChangeIconForm.IconJctType, ToolboxData(ChangeIconForm.IconJctType).UserDefaultIcon,
                                                       ToolboxData(ChangeIconForm.IconJctType).UserDefaultRotation, ToolboxData(ChangeIconForm.IconJctType).UserDefaultColor, False)
            CurrentPic.Tag = ChangeIconForm.IconIdx
            TempJctObject.IconIndex = ChangeIconForm.IconIdx
            TempJctObject.WSLabelColor = System.Drawing.Color.Empty
            TempJctObject.IconRotation = -1

        End If
        ChangeIconForm.Dispose()

        Cursor.Current = Cursors.Default

    End Sub


    ''' <summary>
    ''' Performs limited error checking on the "GET UPSTREAM/DOWNSTREAM HGL" form.
    ''' </summary>
    ''' <param name="TXT_Pressure">Text box containing value to be checked.</param>
    ''' <param name="CMB_PressureUnits">Combobox containing units associated with value.</param>
    ''' <param name="Description">variable that identifies if we are checking the pressure or the HGL.</param>
    ''' <param name="ErrorsExist">Flag variable identifying whether errors were found or not.</param>
    ''' <param name="ValueIsPressure">Flag variable indicating if the value is pressure or HGL.</param>
    ''' <remarks></remarks>
    Public Sub CheckSpecWinPressure(ByRef TXT_Pressure As System.Windows.Forms.TextBox, _
                                    ByRef CMB_PressureUnits As AFTComboBox, ByRef Description As String, _
                                    ByRef ErrorsExist As Boolean, ByRef ValueIsPressure As Boolean)

        Dim ErrMsgText As String
        Dim localPressure As Single

        Dim ValueOnly As Single
        Dim PressureUnits As String

        If Not String.IsNullOrEmpty(TXT_Pressure.Text) Then
            ' Single.TryParse uses the current culture, so the decimal separator follows the
            ' user's regional settings.
            If Not Single.TryParse(TXT_Pressure.Text, ValueOnly) Then
                ErrMsgText = "Only real numbers are allowed"
                If ValueIsPressure = True Then
                    ErrMsgText = ErrMsgText & " for pressure."
                Else
                    ErrMsgText = ErrMsgText & " for HGL."
                End If
                GoTo ErrorsDetectedPoint
            Else

                'Ensure that the absolute pressure is a positive value only if the value to be checked
                'is a pressure.
                If ValueIsPressure = True Then
                    ' Only values at or below zero are converted, since a gauge reading can be
                    ' negative while its absolute pressure is positive. Any positive entry is
                    ' accepted without conversion, and HGL values skip this check entirely.
                    If ValueOnly <= 0.0 Then
                        PressureUnits = CMB_PressureUnits.Text
                        localPressure = ConvertPressure(ValueOnly, PressureUnits, "psia", -1)
                        If localPressure <= 0.0 Then
                            ErrMsgText = "Negative or zero absolute pressures are" & _
                                 " not physically possible. Please enter a new pressure for the " & _
                                  Description & "."
                            GoTo ErrorsDetectedPoint
                        End If
                    End If
                End If

                ' The text is rewritten from the parsed value to keep a consistent number format.
                TXT_Pressure.Text = ToSTR(CSingle(TXT_Pressure.Text, False, False))

            End If
        End If

        ' An empty or valid entry leaves ErrorsExist as it was; only the error path sets it True.
        GoTo SkipErrRoutine

ErrorsDetectedPoint:
        ShowMessage(ErrMsgText, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
        'If contents have wrong sign set them = to null 
        With TXT_Pressure
            ' localPressure is set only by the sign check, so the text is blanked only for a
            ' negative absolute pressure. A parse failure or a zero absolute pressure keeps the
            ' text, selected for correction.
            If (localPressure < 0.0) Then .Text = ""
            If .Enabled And .Visible Then
                If .Enabled And .Visible Then .Focus()
                .SelectionStart = 0
                .SelectionLength = .Text.Length
            End If
        End With
        ErrorsExist = True

SkipErrRoutine:

    End Sub

#End Region

End Module
#End Region
