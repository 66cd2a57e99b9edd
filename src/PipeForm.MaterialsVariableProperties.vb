' Refreshes the pipe form's material, size and type lists, fluid property grid, friction data set
' list and insulation name list from the pipe being edited (FormPipeObj) and the project data.
' LoadPipeRangeMaterials snapshots the current selections, rebuilds the material combo either from
' the full material list or from the pipe's single size-range material, then re-selects and
' restores friction settings through ResetFrictionData when material, size and type all come back
' unchanged. LoadFrictionDatabase and SetupInsulationDataNames read the same material/size/type
' selection to fill their lists. Option Compare Text makes every string comparison here
' case-insensitive, including the checks against "(User Specified)".
Option Compare Text

Partial Friend Class PipeForm
    Inherits System.Windows.Forms.Form
#Region "Form Scope Variables"

#End Region
#Region "Form Scope Functions"
    ''' <summary>
    ''' Rebuilds the material/size/type combos and puts the user's prior choices back. With no
    ''' usable size range, or no diameter or wall sizing, it reloads all materials and exits early.
    ''' Otherwise it limits the material list to the range's material and re-selects in cascade,
    ''' falling back to a middle discrete size. Friction data is restored only when the final
    ''' material, size and type equal the ones captured at entry. The size frame caption then names
    ''' the common size group or candidate set.
    ''' </summary>
    Private Sub LoadPipeRangeMaterials()
        Dim PipeRangeIndex As Integer

        ' Errors are suppressed only in EXE_Mode; in other modes any error in this routine
        ' propagates to the caller.
        If EXE_Mode Then On Error Resume Next
        Dim i As Integer
        Dim MaterialName As String
        Dim PipeSizeName As String

        Dim [CType] As String

        Dim FrictionDataBaseType As Integer

        ' If neither friction source option is checked, FrictionDataBaseType keeps the Integer
        ' default of 0.
        If OPT_FrictionDatabase_Unspecified.Checked Then
            FrictionDataBaseType = FrictionSourceEnum.Unspecified
        ElseIf OPT_FrictionDatabase_Database.Checked Then
            FrictionDataBaseType = FrictionSourceEnum.Database
        End If

        ' Friction, geometry and dimension values are captured here, before the combos are
        ' repopulated, so they can be written back after re-selection.
        Dim FrictionDataSet As String = CMB_FrictionDatabase.Text
        Dim FrictionModel As String = CMB_FrictionType.Text
        Dim FrictionValue As String = TXT_Friction.Text
        Dim FrictionValueUnits As String = CMB_FrictionUnits.Text

        Dim GeomIndex As Integer = CMB_Geometry.AFTListSelectedValue()
        Dim Ed As String = TXT_InnerDiameter.Text.Trim
        Dim EdUnits As String = CMB_InnerDiameterUnits.Text.Trim

        Dim NonCylinder1 As String = TXT_NonCylinder1.Text.Trim
        Dim NonCylinder1Units As String = CMB_NonCylinder1Units.Text.Trim
        Dim NonCylinder2 As String = TXT_NonCylinder2.Text.Trim
        Dim NonCylinder2Units As String = CMB_NonCylinder2Units.Text.Trim

        MaterialName = CMB_Material.Text

        Dim DiamFound As Boolean
        Dim ItemFound As Boolean

        ' For a user-specified material the size key is the diameter text plus its units, e.g.
        ' "10" and "in" give "10 in", and the type key is empty.
        If MaterialName = "(User Specified)" Then  ' If the pipe material is user specified then disable selecting a size or type.
            PipeSizeName = TXT_InnerDiameter.Text.Trim
            If PipeSizeName <> "" Then
                PipeSizeName = PipeSizeName & " " & CMB_InnerDiameterUnits.Text
            End If
            [CType] = ""
        Else  ' else the pipe material is no user specified so we can select a size and type
            PipeSizeName = CMB_Size.Text
            ' The type is passed through MSTTrimSTD so that it can later be compared with
            ' MSTTrimSTD(CMB_Type.Text) in the same form.
            [CType] = MSTTrimSTD(CMB_Type.Text)
        End If

        ' See if the Pipe has Optimization or Common Size Group Ranges.
        PipeRangeIndex = GetPipeSizeRangeNumber(FormPipeObj.PipeSizeRangeName)

        ' The full material list is used if any one holds: no size range (index below 1), an
        ' optimize flag other than DiameterWalltakeoff or WallCalc, or an optimization level at or
        ' below ConstituentTypesOptimize. Or evaluates every operand.
        If (PipeRangeIndex < 1) Or  ' not using either a CS Group or Candidate Size Set
        ((FormPipeObj.OptimizeFlag <> OptimizeFlagEnum.DiameterWalltakeoff) And (FormPipeObj.OptimizeFlag <> OptimizeFlagEnum.WallCalc)) Or
        OptimizationData.OptimizeLevel <= OptimizationLevels.ConstituentTypesOptimize Then
            LoadUserMats()

            ' Re-selection is by text, so a material, size or type absent from the reloaded lists
            ' does not match the captured name in the checks below.
            CMB_Material.SelectedIndex = Find_ComboBox_ListIndex(CMB_Material, MaterialName, False, False)

            CMB_Size.SelectedIndex = Find_ComboBox_ListIndex(CMB_Size, PipeSizeName, False, False) ' this code and the diameter orig is used if we aren't doing rapid size.
            CMB_Type.SelectedIndex = Find_ComboBox_ListIndex(CMB_Type, [CType], False, True)


            ' This path always resets the caption to plain "Size", since it exits before the group
            ' or candidate set label logic at the end.
            FRM_Size.Text = "Size"

            ' Both conditions mean the user-specified material was re-selected, so geometry,
            ' diameter, non-cylinder dimensions and their units are written back from the
            ' snapshot.
            If (MaterialName = CMB_Material.Text) And (MaterialName = "(User Specified)") Then
                CMB_Geometry.SelectedIndex = CMB_Geometry.AFTListGetIndex(GeomIndex)
                TXT_InnerDiameter.Text = Ed
                ItemFound = Change_ComboBox_ListIndex(CMB_InnerDiameterUnits, EdUnits, False, False, False)
                TXT_NonCylinder1.Text = NonCylinder1
                ItemFound = Change_ComboBox_ListIndex(CMB_NonCylinder1Units, NonCylinder1Units, False, False, False)
                TXT_NonCylinder2.Text = NonCylinder2

                ItemFound = Change_ComboBox_ListIndex(CMB_NonCylinder2Units, NonCylinder2Units, False, False, False)
                ResetFrictionData(FrictionDataBaseType, FrictionDataSet, FrictionModel, FrictionValue, FrictionValueUnits)
            Else
                ' For a database material, friction and dimension units are restored only when
                ' material, size and type all came back unchanged; otherwise the controls keep
                ' what the new selection set.
                If (MaterialName = CMB_Material.Text) And (PipeSizeName = CMB_Size.Text) And ([CType] = MSTTrimSTD(CMB_Type.Text)) Then
                    ResetFrictionData(FrictionDataBaseType, FrictionDataSet, FrictionModel, FrictionValue, FrictionValueUnits)
                    'DiamFound doesn't need to be set here since these are a Material Size Type.  DiamFound is only for pipes that don't have sizes.
                    ItemFound = Change_ComboBox_ListIndex(CMB_InnerDiameterUnits, EdUnits, False, False, False)
                    ItemFound = Change_ComboBox_ListIndex(CMB_NonCylinder1Units, NonCylinder1Units, False, False, False)
                    ItemFound = Change_ComboBox_ListIndex(CMB_NonCylinder2Units, NonCylinder2Units, False, False, False)
                End If
            End If

            ' Leaving here skips both the range-restricted selection and the size-group caption
            ' logic below.
            Exit Sub
        End If

        CMB_Material.BindStart()
        CMB_Material.BindEnd()

        With PipeSizeRange(PipeRangeIndex)
            ' In range mode the material combo is given the range's material, with GetMatNameIndex
            ' as its value.
            CMB_Material.AFTListAdd(.Material, GetMatNameIndex(.Material))
            ' The cascade below tries material, then size, then type. Each step runs only if the
            ' one before matched, and DiamFound ends True only if all three were found.
            i = Find_ComboBox_ListIndex(CMB_Material, MaterialName, False, False)
            DiamFound = False
            If i >= 0 Then
                CMB_Material.SelectedIndex = i
                ' The SelectedIndexChanged handler is called directly, so whatever it does for the
                ' new material happens before CMB_Size is searched.
                CMB_Material_SelectedIndexChanged(CMB_Material, New System.EventArgs())
                DiamFound = True
            End If
            If DiamFound Then
                DiamFound = False
                i = Find_ComboBox_ListIndex(CMB_Size, PipeSizeName, False, False)
                If i >= 0 Then
                    CMB_Size.SelectedIndex = i
                    ' Likewise the size handler runs before CMB_Type is searched for the captured
                    ' type.
                    CMB_Size_SelectedIndexChanged(CMB_Size, New System.EventArgs())
                    DiamFound = True
                End If
            End If

            If DiamFound Then
                DiamFound = False
                i = Find_ComboBox_ListIndex(CMB_Type, [CType], False, True)
                If i >= 0 Then
                    CMB_Type.SelectedIndex = i
                    DiamFound = True
                End If
            End If

            ' Not binds tighter than And, so this runs when any cascade step failed and the range
            ' is a discrete size list.
            If Not DiamFound And PipeSizeRange(PipeRangeIndex).DiameterVariation = PipeSizeVariationType.DiscreteSizes Then
                ' Set values that do not exist outside the exist range to the first value in it i.e. Lower Bound
                CMB_Material.SelectedIndex = -1 ' changing index to -1 executes event. Thus calling the rtn twice if we don't do this
                ' Position 0 is selected first as a baseline, then the range's material is looked
                ' up by name on the next line.
                CMB_Material.SelectedIndex = 0
                TXT_InnerDiameter.Text = ""
                With PipeSizeRange(PipeRangeIndex)
                    CMB_Material.SelectedIndex = Find_ComboBox_ListIndex(CMB_Material, .Material, False, False)
                    ' The fallback picks the middle discrete size: 7 sizes gives 7 \ 2 = 3, and a
                    ' single size gives 0, which is raised to 1 because DiscreteSizeList is used
                    ' from index 1.
                    i = Int(.NumDiscreteSizes \ 2)
                    If i < 1 Then
                        i = 1
                    End If
                    With .DiscreteSizeList(i)
                        ' The size and type come from that discrete entry's MSize and MType.
                        CMB_Size.SelectedIndex = Find_ComboBox_ListIndex(CMB_Size, .MSize, False, False)
                        CMB_Type.SelectedIndex = Find_ComboBox_ListIndex(CMB_Type, .MType, False, False)
                    End With
                End With
            End If
            ' This overrides everything. If all three match then reset the Friction Data to the saved value
            If (MaterialName = CMB_Material.Text) And (PipeSizeName = CMB_Size.Text) And ([CType] = MSTTrimSTD(CMB_Type.Text)) Then
                ' When the range path reproduces the original material, size and type, the user's
                ' friction settings win over whatever the selection handlers loaded.
                ResetFrictionData(FrictionDataBaseType, FrictionDataSet, FrictionModel, FrictionValue, FrictionValueUnits)
            End If
        End With

        ' The caption is only relabelled for automated sizing at DiameterOptimize or WallOptimize
        ' level.
        If IsAutomatedSizingUsedAny() Then
            If OptimizationData.OptimizeLevel = OptimizationLevels.DiameterOptimize Or OptimizationData.OptimizeLevel = OptimizationLevels.WallOptimize Then
                ' A common size group (index above 0) takes precedence over the pipe's candidate
                ' set name.
                Dim GroupIndex As Integer = GetGroupIndexFromPipeIndex(CurrentPipeIndex)
                Dim GroupSizeName As String
                If GroupIndex > 0 Then ' and we have a std group names then we need to use it to change the label.
                    GroupSizeName = WkspGroups(GroupIndex).GroupName
                    ' Names longer than 25 characters are cut to their first 24 plus "...", so a
                    ' 30-character name is shown as 27 characters.
                    If GroupSizeName.Length > 25 Then
                        GroupSizeName = GroupSizeName.Substring(0, 24) & "..."
                    End If
                    FRM_Size.Text = "Size" & " (From Common Size Group: " & GroupSizeName & ")"
                Else
                    Dim CandidateSizeSet As String
                    ' With no group and an empty range name, the caption is left as it was.
                    If FormPipeObj.PipeSizeRangeName <> "" Then
                        CandidateSizeSet = FormPipeObj.PipeSizeRangeName
                        If CandidateSizeSet.Length > 25 Then
                            CandidateSizeSet = CandidateSizeSet.Substring(0, 24) & "..."
                        End If
                        FRM_Size.Text = "Size" & " (From Candidate Set: " & CandidateSizeSet & ")"
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes the pipe's fluid name and properties into GRD_Fluid and a text summary of its
    ''' viscosity model into TXT_ViscosityData, then resizes the grid and places the text box below
    ''' it.
    ''' </summary>
    Private Sub UpdateVariableProperties()
        Dim PropString As String
        Dim x As Integer

        ' define the size and cell labels of the grid if this is the first time
        If LoadFlag Then
            With GRD_Fluid
                If IsSettlingSlurryMode() Then
                    ' Settling slurry mode adds three rows (6-8), giving a height of rows times
                    ' row 0's height plus 5, e.g. 9 × 20 + 5 = 185. This routine labels those rows
                    ' but does not fill their values.
                    .Rows = 9
                    .Height = .RowHeight(0) * .Rows + 5
                    .TextMatrix(6, 0) = "Solid Concentration"
                    .TextMatrix(7, 0) = "Solid Name"
                    .TextMatrix(8, 0) = "Solid Density"
                End If

                .TextMatrix(0, 0) = "Fluid"
                .TextMatrix(1, 0) = "Temperature"
                .TextMatrix(2, 0) = "Pressure"
                .TextMatrix(3, 0) = "Density"
                .TextMatrix(4, 0) = "Dynamic Viscosity"
                .TextMatrix(5, 0) = "Vapor Pressure"

                .ColAlignment(1) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignRightCenter
                .ColAlignment(2) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignLeftCenter
            End With
        End If
        ' get the current comp data pipe data record
        With FormPipeObj

            ' **** STARTING WITH V8i COMPONENT FLUID DATA **** 
            x = FindProjectFluidIndex(SystemData, .FluidName, .FluidType, .PipeIndex)
            ' The comparison uses the grid cell before it is overwritten below, so FluidChangeFlag
            ' reflects a change from the previously displayed name.
            If .FluidName <> GRD_Fluid.TextMatrix(0, 1) Then
                FluidChangeFlag = True '  Declare FluidChangeFlag = True if the Fluid names change and LoadPipeRangeMaterials will take appropriate actions
            End If
            ' A named fluid found in the project (x > 0) is shown by name or alias; otherwise the
            ' display falls back to project fluid 1.
            If Not EmptyString(.FluidName) And x > 0 Then


                TempFluidName = .FluidName
                ' If the alias equals the name, only the name is shown. A non-empty alias other
                ' than "User Specified" is shown followed by AddParen of the name. Any other case
                ' shows the name alone.
                If SystemData.ProjectFluid(x).FluidNameAlias = .FluidName Then
                    GRD_Fluid.TextMatrix(0, 1) = .FluidName
                Else
                    If Not EmptyString(SystemData.ProjectFluid(x).FluidNameAlias) And SystemData.ProjectFluid(x).FluidNameAlias <> "User Specified" Then
                        GRD_Fluid.TextMatrix(0, 1) = SystemData.ProjectFluid(x).FluidNameAlias & " " & AddParen(.FluidName, False)
                    Else
                        GRD_Fluid.TextMatrix(0, 1) = .FluidName
                    End If
                End If

            Else
                TempFluidName = "None"
                ' x is forced to 1 so the ProjectFluid(x) lookups here and at the temperature row
                ' use an existing entry instead of the unfound index.
                x = 1
                If Not EmptyString(SystemData.ProjectFluid(x).FluidNameAlias) Then '  FluidNameAlias doesn't need to be put in a constant because we're looking up data that was put in via the constant when the project was created.
                    GRD_Fluid.TextMatrix(0, 1) = SystemData.ProjectFluid(x).FluidNameAlias & " " & AddParen("User Specified", False)
                Else
                    GRD_Fluid.TextMatrix(0, 1) = "User Specified"
                End If

            End If

            LocalFluidtype = .FluidType

            ' We can't temp fluid type if we do that then the fluid list won't have the right fluids.  If we see this as an issue then added a user item in the fluid manager to copy a pipe fluid to the global fluid data. So they can be used here.

            If UnitsExist(.FluidTemperatureUnits) Then
                ' Each property row is filled only when its units string passes UnitsExist;
                ' otherwise the value and unit cells are blanked.
                GRD_Fluid.TextMatrix(1, 1) = ToSTR(.FluidTemperature)
                GRD_Fluid.TextMatrix(1, 2) = .FluidTemperatureUnits
                ' When the fluid's independent variable is percent solids by weight or by volume,
                ' row 1 is relabelled "Solids Concentration" but still shows the temperature
                ' fields.
                If ((SystemData.ProjectFluid(x).IndependentVariableType = FluidIndependentVariableType.PercentSolidsByWeight) _
                     Or SystemData.ProjectFluid(x).IndependentVariableType = FluidIndependentVariableType.PercentSolidsByVolume) Then
                    GRD_Fluid.TextMatrix(1, 0) = "Solids Concentration"
                End If
            Else
                GRD_Fluid.TextMatrix(1, 1) = ""
                GRD_Fluid.TextMatrix(1, 2) = ""
            End If

            If UnitsExist(.FluidPressureUnits) Then
                GRD_Fluid.TextMatrix(2, 1) = ToSTR(.FluidPressure)
                GRD_Fluid.TextMatrix(2, 2) = .FluidPressureUnits
            Else
                ' Unlike the other rows, pressure without units shows special output text in both
                ' cells instead of blanks.
                GRD_Fluid.TextMatrix(2, 1) = GetSpecialOutputText(GetSpecialOutputFlags(SpecialOutputsEnum.PresOutput, False))
                GRD_Fluid.TextMatrix(2, 2) = GetSpecialOutputText(GetSpecialOutputFlags(SpecialOutputsEnum.PresOutput, False))
            End If

            If UnitsExist(.FluidDensityUnits) Then
                GRD_Fluid.TextMatrix(3, 1) = ToSTR(.FluidDensity)
                GRD_Fluid.TextMatrix(3, 2) = .FluidDensityUnits
            Else
                GRD_Fluid.TextMatrix(3, 1) = ""
                GRD_Fluid.TextMatrix(3, 2) = ""

            End If

            If UnitsExist(.FluidViscosityUnits) Then
                GRD_Fluid.TextMatrix(4, 1) = ToSTR(.FluidViscosity)
                GRD_Fluid.TextMatrix(4, 2) = .FluidViscosityUnits
            Else
                GRD_Fluid.TextMatrix(4, 1) = ""
                GRD_Fluid.TextMatrix(4, 2) = ""
            End If

            If UnitsExist(.FluidVaporPressureUnits) Then
                GRD_Fluid.TextMatrix(5, 1) = ToSTR(.FluidVaporPressure)
                GRD_Fluid.TextMatrix(5, 2) = .FluidVaporPressureUnits
            Else
                GRD_Fluid.TextMatrix(5, 1) = ""
                GRD_Fluid.TextMatrix(5, 2) = ""
            End If

            ' display the viscosity temperature data
            PropString = ""
            ' Any viscosity model not listed leaves PropString empty, which clears
            ' TXT_ViscosityData.
            With .ViscosityData
                Select Case .ViscosityModel
                    Case ViscosityModelTypes.Newtonian
                        PropString = "Viscosity model is Newtonian"
                    Case ViscosityModelTypes.DuffyMethodPulpPaper
                        PropString = "Viscosity model is Duffy Method for pulp and paper"
                        PropString = PropString & vbCrLf & "Pulp Type = " & .StockTextDuffy(.PulpType)
                        PropString = PropString & vbCrLf & "Dryness = " & ToSTR(.Data(StockMethodEnum.Dryness)) & "%"
                        ' The Duffy safety factor line appears only when that factor is positive.
                        If .Data(StockMethodEnum.SafteyFactor) > 0 Then
                            PropString = PropString & vbCrLf & "Safety Factor = " & ToSTR(.Data(StockMethodEnum.SafteyFactor))
                        End If
                    Case ViscosityModelTypes.BrechtHellerMethodForPulpPaper
                        PropString = "Viscosity model is Brecht & Heller for pulp and paper"
                        PropString = PropString & vbCrLf & "Pulp Type = " & .StockTextBH(.PulpType)
                        PropString = PropString & vbCrLf & "Dryness = " & ToSTR(.Data(StockMethodEnum.Dryness)) & "%"
                    Case ViscosityModelTypes.ViscosityModelTypePowerLaw
                        PropString = "Viscosity model is Power Law (non-newtonian)"
                        PropString = PropString & vbCrLf & "K= " & ToSTR(.Data(PowerLaw.ConsistencyIndex)) & " " & .ViscosityConstantUnits(PowerLaw.ConsistencyIndex)
                        PropString = PropString & vbCrLf & "n= " & ToSTR(.Data(PowerLaw.PowerIndex))
                    Case ViscosityModelTypes.ViscosityModelTypeBingham
                        PropString = "Viscosity model is Bingham Plastic (non-newtonian)"
                        PropString = PropString & vbCrLf & "Coefficient of Rigidity= " & ToSTR(.Data(Bingham.Rigidity)) & " " & .ViscosityConstantUnits(Bingham.Rigidity)
                        PropString = PropString & vbCrLf & "Yield Stress = " & ToSTR(.Data(Bingham.YieldStress)) & " " & .ViscosityConstantUnits(Bingham.YieldStress)
                    Case ViscosityModelTypes.WilsonAddieClift
                        PropString = "Viscosity model is Settling Slurry - Wilson, Addie, Clift"
                    Case ViscosityModelTypes.SRC2Layer
                        PropString = "Viscosity model is Settling Slurry - SRC 2-Layer"
                    Case ViscosityModelTypes.Homog
                        PropString = "Viscosity model is Homogeneous Scale-up"
                        ' The homogeneous scale-up details use FormPipeObj.FluidIndex, not the x
                        ' found above. They appear only when that index is positive, scale data is
                        ' used, and the scale material is set and non-empty.
                        If FormPipeObj.FluidIndex > 0 Then
                            If SystemData.ProjectFluid(FormPipeObj.FluidIndex).NSLScaleDataUsed And Not SystemData.ProjectFluid(FormPipeObj.FluidIndex).NSLScaleMaterial Is Nothing Then
                                With SystemData.ProjectFluid(FormPipeObj.FluidIndex)
                                    If .NSLScaleMaterial.Length > 0 Then
                                        ' The test pipe line is left out for a user-specified
                                        ' scale material. The diameter line needs a positive ID
                                        ' and existing units.
                                        If .NSLScaleMaterial <> "(User Specified)" Then
                                            PropString = PropString & vbCrLf & "Scale Test Pipe = " & .NSLScaleMaterial & ", " & .NSLScaleSize & ", " & .NSLScaleMaterialType
                                        End If
                                        If .NSLScaleID > 0 And UnitsExist(.NSLScaleIDUnits) Then
                                            PropString = PropString & vbCrLf & "Scale Test Diameter = " & .NSLScaleID.ToString & " " & .NSLScaleIDUnits
                                        End If
                                    End If
                                End With
                            End If
                        End If
                End Select
            End With

            TXT_ViscosityData.Text = PropString

        End With
        ' Resizing happens before the text box is positioned, because its Top depends on the
        ' grid's new height; it sits 13 pixels below the grid.
        SizeGridGeneric(GRD_Fluid, 10, 0, False, False)
        TXT_ViscosityData.Top = GRD_Fluid.Top + GRD_Fluid.Height + 13

    End Sub

    ''' <summary>
    ''' Fills CMB_FrictionDatabase with the friction data set descriptions of the selected
    ''' material/size/type, valued 1 to N, and selects the default set by name or else the first
    ''' item.
    ''' </summary>
    Private Sub LoadFrictionDatabase()
        Dim PipeTypeIndex As Integer, PipeMaterialIndex As Integer, PipeSizeIndex As Integer, i As Integer
        Dim ItemFound As Boolean

        PipeMaterialIndex = CMB_Material.AFTListSelectedValue()
        ' An empty size or type selection is mapped to -1 so the guard below exits.
        If CMB_Size.SelectedItem Is Nothing Then
            PipeSizeIndex = -1
        Else
            PipeSizeIndex = CMB_Size.AFTListSelectedValue()
        End If
        If CMB_Type.SelectedItem Is Nothing Then
            PipeTypeIndex = -1
        Else
            PipeTypeIndex = CMB_Type.AFTListSelectedValue()
        End If

        ' Any index of 0 or less leaves the friction data set list unchanged.
        If (PipeMaterialIndex <= 0) Or (PipeSizeIndex <= 0) Or (PipeTypeIndex <= 0) Then
            Exit Sub
        End If

        With PipeMaterialList(PipeMaterialIndex).PipeSize(PipeSizeIndex).PipeType(PipeTypeIndex)

            CMB_FrictionDatabase.BindStart()

            For i = 1 To .NumFrictionDataSets(-1, -1)
                CMB_FrictionDatabase.AFTListAdd(.FrictionDescription(i), i)
            Next i

            CMB_FrictionDatabase.BindEnd()

            ItemFound = Change_ComboBox_ListIndex(CMB_FrictionDatabase, .FrictionDataSetDefault, False, False, False)
            ' If the default name is not in the list, the first entry is selected, provided the
            ' list has any items.
            If Not ItemFound And CMB_FrictionDatabase.AFTList.Count > 0 Then
                CMB_FrictionDatabase.SelectedItem = CMB_FrictionDatabase.AFTList(0) ' if not found then set it to the fist item in the list i.e. Default
            End If

        End With
    End Sub

    ''' <summary>
    ''' Re-applies a saved friction source and its values. A source already checked gets its
    ''' CheckedChanged handler called directly, because setting Checked to the value it already has
    ''' raises no event. A source value matching neither case skips that step. The saved fields are
    ''' then written back into the controls of whichever source ended up checked.
    ''' </summary>
    Private Sub ResetFrictionData(ByRef FrictionDBType As Integer, ByRef FrictionDataSet As String, ByRef FrictionModel As String, ByRef FrictionValue As String, ByRef FrictionValueUnits As String)
        ' Changed FrictionDBType to an integer since the constants are integers
        Select Case FrictionDBType
            Case FrictionSourceEnum.Unspecified
                If OPT_FrictionDatabase_Unspecified.Checked Then
                    OPT_FrictionDatabase_Unspecified_CheckedChanged(OPT_FrictionDatabase_Unspecified, New System.EventArgs())
                Else
                    OPT_FrictionDatabase_Unspecified.Checked = True
                End If

            Case FrictionSourceEnum.Database
                If OPT_FrictionDatabase_Database.Checked Then
                    OPT_FrictionDatabase_Database_CheckedChanged(OPT_FrictionDatabase_Database, New System.EventArgs())
                Else
                    OPT_FrictionDatabase_Database.Checked = True
                End If
        End Select

        ' This code fixed an issue with the friction data screen when we switch from a user pipe to a pipe with a database.
        Dim ItemFound As Boolean

        ' Unspecified restores the friction model, units and value text. Database restores the
        ' data set name and units, since the value comes from the set.
        If OPT_FrictionDatabase_Unspecified.Checked Then
            ItemFound = Change_ComboBox_ListIndex(CMB_FrictionType, FrictionModel, False, False, False)
            ItemFound = Change_ComboBox_ListIndex(CMB_FrictionUnits, FrictionValueUnits, False, False, False)
            TXT_Friction.Text = FrictionValue
        ElseIf OPT_FrictionDatabase_Database.Checked Then
            ItemFound = Change_ComboBox_ListIndex(CMB_FrictionDatabase, FrictionDataSet, False, False, False)
            ItemFound = Change_ComboBox_ListIndex(CMB_FrictionUnits, FrictionValueUnits, False, False, False)
        End If
    End Sub

    ''' <summary>
    ''' Returns False for an empty material or the user-specified entry (case-insensitive), and True
    ''' for any other material.
    ''' </summary>
    Private Function IsMSTSelected() As Boolean
        If String.IsNullOrEmpty(CMB_Material.Text) Or CMB_Material.Text = "(User Specified)" Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Rebuilds CMB_InsulationDataName for the source in CMB_InsulationDataSource. Database lists
    ''' the selected pipe type's insulation sets, custom lists the custom insulations (both sorted),
    ''' and typical gives one disabled blank entry. It then picks the database default, the previous
    ''' position, or the first item.
    ''' </summary>
    Friend Sub SetupInsulationDataNames()

        Dim i As Integer
        Dim SelectIndex As Integer = -1
        Dim NumberKSource As Integer

        Dim InsulationDataName As Integer
        Dim PipeMaterialIndex As Integer = CMB_Material.AFTListSelectedValue()
        Dim PipeSizeIndex As Integer
        Dim PipeTypeIndex As Integer

        If CMB_Size.SelectedItem Is Nothing Then
            PipeSizeIndex = -1
        Else
            PipeSizeIndex = CMB_Size.AFTListSelectedValue()
        End If

        If CMB_Type.SelectedItem Is Nothing Then
            PipeTypeIndex = -1
        Else
            PipeTypeIndex = CMB_Type.AFTListSelectedValue()
        End If

        ' NameArray is used from index 1; element 0 is never filled, so ReDim to N gives room for
        ' names 1 to N.
        Dim NameArray(1) As String

        With CMB_InsulationDataName
            ' The previous selection is remembered by position, not name, for use after the list
            ' is rebuilt.
            If .SelectedItem Is Nothing Then
                InsulationDataName = -1
            Else
                InsulationDataName = .SelectedIndex
            End If

            .BindStart()

            ' NameArray
            Select Case KSourceIndex(CMB_InsulationDataSource.Text)
                Case KSourceEnum.Database
                    ' The database branch indexes PipeMaterialList by the selected material, size
                    ' and type, so it needs all three chosen.
                    ReDim NameArray(PipeMaterialList(PipeMaterialIndex).PipeSize(PipeSizeIndex).PipeType(PipeTypeIndex).NumInsulationDataSets(-1, -1))

                    With PipeMaterialList(PipeMaterialIndex).PipeSize(PipeSizeIndex).PipeType(PipeTypeIndex)
                        NumberKSource = .NumInsulationDataSets(-1, -1)
                        For i = 1 To NumberKSource ' cycle through the pipes in the current project.
                            ' Each entry is the description with its database name append joined
                            ' on, so the default lookup below must rebuild the same combined
                            ' string.
                            NameArray(i) = .InsulationDescription(i) & .InsulationDatabaseNameAppend(i)
                        Next i

                        ' the array is then sorted.
                        Sort_String_Array(NameArray, NumberKSource)

                        For i = 1 To NumberKSource
                            If .InsulationDescription(i) = .InsulationDataSetDefault Then
                                ' IndexOf searches elements 1 to N and returns the array position;
                                ' subtracting 1 converts it to the combo position, e.g. a default
                                ' sorted into NameArray(3) becomes SelectIndex 2, the third item.
                                SelectIndex = Array.IndexOf(NameArray, .InsulationDescription(i) & .InsulationDatabaseNameAppend(i), 1, NumberKSource) - 1
                                Exit For
                            End If
                        Next

                    End With
                    ' Now fill the Combo box with the sorted fluid list.
                    If NumberKSource <= 0 Then
                        ' An empty source still gets one blank item so that AFTList(0) exists for
                        ' the final selection.
                        .AFTListAdd("", -1)
                    Else
                        For i = 1 To NumberKSource
                            .AFTListAdd(NameArray(i), -1)
                        Next i
                    End If

                    CMB_InsulationDataName.Enabled = True
                    LBL_InsulationDataName.Enabled = True


                Case KSourceEnum.Custom
                    ' The custom branch sets no default, so SelectIndex stays -1 and the earlier
                    ' position or the first item is used.
                    ReDim NameArray(NumCustomInsulations)
                    NumberKSource = NumCustomInsulations

                    For i = 1 To NumberKSource
                        With CustomInsulationObj(i)
                            NameArray(i) = .Name
                        End With
                    Next i

                    ' the array is then sorted.
                    Sort_String_Array(NameArray, NumberKSource)

                    ' Now fill the Combo box with the sorted fluid list.
                    If NumberKSource <= 0 Then
                        .AFTListAdd("", -1)
                    Else
                        For i = 1 To NumberKSource
                            .AFTListAdd(NameArray(i), -1)
                        Next i
                    End If
                    CMB_InsulationDataName.Enabled = True
                    LBL_InsulationDataName.Enabled = True
                Case KSourceEnum.Typical
                    ' Typical has no named data sets, so only a blank item is added and the name
                    ' controls are disabled.
                    .AFTListAdd("", -1)
                    CMB_InsulationDataName.Enabled = False
                    LBL_InsulationDataName.Enabled = False

            End Select
            .BindEnd()

            If SelectIndex <> -1 Then
                .SelectedItem = .AFTList(SelectIndex)
            Else
                ' The previous position is reused only if it fits the new list and the source is
                ' not Typical. Because it is restored by position, a different source can end up
                ' selecting a different name.
                If InsulationDataName <> -1 And InsulationDataName < .AFTList.Count And KSourceIndex(CMB_InsulationDataSource.Text) <> KSourceEnum.Typical Then
                    .SelectedItem = .AFTList(InsulationDataName)
                Else
                    .SelectedItem = .AFTList(0)
                End If
            End If

        End With
    End Sub

#End Region

End Class
