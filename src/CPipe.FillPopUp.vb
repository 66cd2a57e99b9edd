' Builds the lines of text shown in a pipe's popup, and keeps the pipe's constraint-name list,
' error list, copied dimensions and tag number up to date. FillPopUp writes each text line into a
' local array and an edit code into the class-level ListItemData array at the same index j, so
' line j and its code always match, and it stores the final count in NumPopUpLines. FindConstraint
' and RemoveConstraint both treat mvarConstraintName as a 1-based list whose length is
' mvarNumConstraints. CopyMeFromMST and UpdateTagOnly push copied dimensions and a new tag through
' the area, heat-transfer, scenario and label routines.
Partial Friend Class CPipe


    ''' <summary>
    ''' Returns the popup lines as an Object holding a String array and fills ListItemData alongside
    ''' it; the caller reads NumPopUpLines to know how many lines are valid. Each section either
    ''' adds a line or skips it, depending on TypeFlag, the pipe's own values and global modes.
    ''' Because each line pre-increments j, the text sits at indexes 1 to NumPopUpLines and index 0
    ''' is left unused.
    ''' </summary>
    Friend Function FillPopUp(ByVal TypeFlag As GlobalMod.PopUpConstants) As Object

        'If TypeFlag goes up, the text returned for the popup increases
        'PopUpConstants.popupRequiredDataOnly: just what is needed for steady state or entry name
        'PopUpConstants.popupAllData:          includes tag, num, name(s)

        ' PopupStrings - popup text for an pipe line
        ' ListItemData() - index for the item listed by Popupstrings
        '                        This is needed to determine the proper edit if the line is clicked on.

        On Error Resume Next

        Dim strTemp As String
        Dim strTemp2 As String
        Dim EquivLength As Single
        Dim PopupStrings() As String
        ' The arrays get upper bound 100, so line indexes 1 through 100 can be used; the running
        ' count j has to stay within that.
        Dim MaxNumLines As Integer = 100
        ReDim PopupStrings(MaxNumLines)
        ' ListItemData is not declared here. It is class state that this method resizes and
        ' refills, and it stays with the object after the call so that a click on a line can be
        ' mapped to its edit code.
        ReDim ListItemData(MaxNumLines)
        Dim i As Integer
        Dim j As Integer
        Dim vpn As Integer
        Dim numstr As String
        Dim vf As Single
        Dim dflt As String
        ' Fallback text shown whenever a value has no units or no source to display.
        dflt = "Unspecified"

        ' j counts the lines written so far; every addition increments it before writing, which is
        ' what makes the arrays 1-based.
        j = 0

        ' need this always as long as Name is always there
        If Not String.IsNullOrEmpty(mvarName) Then
            ' The Name line is added only when a name exists, so with no name the first line is
            ' whatever section comes next.
            j = j + 1
            PopupStrings(j) = "Name: " & mvarName
            ListItemData(j) = 1
        End If


        '------------  MORE DATA -----------------

        If TypeFlag >= GlobalMod.PopUpConstants.popupMoreData Then


            ' -------------------------------------
            ' Show on workspace 
            ' -------------------------------------
            j = j + 1
            ' The Show on Workspace line exists only at popupMoreData or a higher level, and it
            ' always takes edit code 2.
            PopupStrings(j) = "Show on Workspace: "
            ListItemData(j) = 2

            ' ShowNameNum = 0 means no label text at all; any other value lists the individual
            ' flags that are set.
            If (ShowNameNum = 0) Then
                PopupStrings(j) = PopupStrings(j) & "No Label Text"
            Else
                ' Builds a comma-separated list in a fixed order: Number, Name, Size, Schedule.
                ' For example, with Number and Size set the line reads "Show on Workspace: Number,
                ' Size".
                numstr = ""
                If IsTextShownOnWksp(GlobalMod.ShowItemFlag.ShowNum) Then numstr = "Number"
                If IsTextShownOnWksp(GlobalMod.ShowItemFlag.ShowName) Then
                    ' A separator goes in only when something is already in the list, so the
                    ' result never starts with a comma.
                    If Not String.IsNullOrEmpty(numstr) Then numstr = numstr & ", "
                    numstr = numstr & "Name"
                End If
                If IsTextShownOnWksp(GlobalMod.ShowItemFlag.ShowSize) Then
                    If Not String.IsNullOrEmpty(numstr) Then numstr = numstr & ", "
                    numstr = numstr & "Size"
                End If
                If IsTextShownOnWksp(GlobalMod.ShowItemFlag.ShowScheduleFlag) Then
                    If Not String.IsNullOrEmpty(numstr) Then numstr = numstr & ", "
                    numstr = numstr & "Schedule"
                End If
                PopupStrings(j) = PopupStrings(j) & numstr
            End If

        End If

        ' -------------------------------------
        ' Special Condition
        ' -------------------------------------
        j = j + 1
        PopupStrings(j) = "Special Condition: "
        ListItemData(j) = 3
        ' With no special condition, the line appears as "None" only at the higher detail levels.
        ' At lower levels j is decremented, so the next section overwrites this slot and its edit
        ' code.
        Select Case SpecialCondition
            Case 0
                If TypeFlag >= GlobalMod.PopUpConstants.popupMoreData Then
                    PopupStrings(j) = PopupStrings(j) & " None"
                Else
                    ' Rolls back the slot reserved above. ListItemData(j + 1) keeps the value 3
                    ' until the Material section writes over it.
                    j = j - 1
                End If
            Case 1      ' closed
                PopupStrings(j) = PopupStrings(j) & " Closed"
        End Select

        ' -------------------------------------
        ' Material
        ' -------------------------------------
        j = j + 1
        PopupStrings(j) = "Material: "
        ListItemData(j) = 4
        ' Precedence: a named material comes first; with no material but a positive mvarID the
        ' pipe counts as user specified; otherwise the fallback text is used.
        If Not CommonStrings.EmptyString(Material) Then
            PopupStrings(j) = PopupStrings(j) & Material
        ElseIf mvarID > 0 Then
            PopupStrings(j) = PopupStrings(j) & "User Specified"
        Else
            PopupStrings(j) = PopupStrings(j) & dflt
        End If

        ' Nominal size and type are added only when they contain text, so both lines can be
        ' missing.
        If Not CommonStrings.EmptyString(Size) Then
            j = j + 1
            PopupStrings(j) = "Nominal Size: " & Size
            ListItemData(j) = 5
        End If

        If Not CommonStrings.EmptyString(MaterialType) Then
            j = j + 1
            PopupStrings(j) = "Type: " & MaterialType
            ListItemData(j) = 6
        End If

        ' -------------------------------------
        ' Length
        ' -------------------------------------

        j = j + 1
        PopupStrings(j) = "Length= "
        ListItemData(j) = 7
        ' Length is shown only when its units exist. The value displayed is LengthTotal, not an
        ' input field.
        If CommonStrings.UnitsExist(mvarLengthUnits) Then
            PopupStrings(j) = PopupStrings(j) & CommonStrings.ToSTR(LengthTotal) & " " & mvarLengthUnits
        Else
            PopupStrings(j) = PopupStrings(j) & dflt
        End If

        ' -------------------------------------
        ' Geometry
        ' -------------------------------------
        j = j + 1
        PopupStrings(j) = "Geometry: "
        ListItemData(j) = 8
        ' The geometry name always appears; the dimension lines below depend on the catalog
        ' condition.
        PopupStrings(j) = PopupStrings(j) & PIPEMod.GeometryText(Geometry)

        'If the pipe is not in the catalog, show important geometry output
        If Material = "(User Specified)" Or CommonStrings.EmptyString(Material) Or TypeFlag = GlobalMod.PopUpConstants.popupAllData Then   ' not in the catalog 
            ' One slot is reserved before the Select. If Geometry matches none of the listed
            ' cases, that slot stays empty and its ListItemData keeps whatever it held before, yet
            ' it is still counted.
            j = j + 1

            Select Case Geometry
                Case PIPEMod.eGeometryType.PipeGeom_Cylinder
                    ListItemData(j) = 9
                    PopupStrings(j) = "Inner Diameter= "
                    If CommonStrings.UnitsExist(mvarIDUnits) Then
                        ' Writes the whole string again with the value added, which gives the same
                        ' text as appending to the label.
                        PopupStrings(j) = "Inner Diameter= " & CommonStrings.ToSTR(mvarID) & " " & mvarIDUnits
                    Else
                        PopupStrings(j) = PopupStrings(j) & dflt
                    End If

                Case PIPEMod.eGeometryType.PipeGeom_Annulus
                    ' An annulus takes two lines, outer pipe ID and inner pipe OD, and both map to
                    ' edit code 9.
                    PopupStrings(j) = "Outer Pipe ID= "
                    ListItemData(j) = 9
                    If CommonStrings.UnitsExist(NonCylinderDimension1Units) Then
                        PopupStrings(j) = PopupStrings(j) & CommonStrings.ToSTR(NonCylinderDimension1) & " " & NonCylinderDimension1Units
                    Else
                        PopupStrings(j) = PopupStrings(j) & dflt
                    End If

                    'For an annulus, second dimension is inner pipe outer diameter
                    j = j + 1
                    PopupStrings(j) = "Inner Pipe OD= "
                    ListItemData(j) = 9
                    If CommonStrings.UnitsExist(NonCylinderDimension2Units) Then
                        PopupStrings(j) = PopupStrings(j) & CommonStrings.ToSTR(NonCylinderDimension2) & " " & NonCylinderDimension2Units
                    Else
                        PopupStrings(j) = PopupStrings(j) & dflt
                    End If

                ' A flow-area geometry uses dimension 1 as area and dimension 2 as wetted
                ' perimeter, and both take code 9.
                Case PIPEMod.eGeometryType.PipeGeom_FlowArea
                    ListItemData(j) = 9
                    PopupStrings(j) = "Flow Area= "
                    If CommonStrings.UnitsExist(NonCylinderDimension1Units) Then
                        PopupStrings(j) = PopupStrings(j) & CommonStrings.ToSTR(NonCylinderDimension1) & " " & NonCylinderDimension1Units
                    Else
                        PopupStrings(j) = PopupStrings(j) & dflt
                    End If

                    ' For an open channel, second dimension is wetted perimeter
                    j = j + 1
                    PopupStrings(j) = "Wetted Perimeter= "
                    ListItemData(j) = 9
                    If CommonStrings.UnitsExist(NonCylinderDimension2Units) Then
                        PopupStrings(j) = PopupStrings(j) & CommonStrings.ToSTR(NonCylinderDimension2) & " " & NonCylinderDimension2Units
                    Else
                        PopupStrings(j) = PopupStrings(j) & dflt
                    End If

                ' A coil shows only its coil diameter, so it adds one line where the annulus,
                ' flow-area and duct cases add two.
                Case PIPEMod.eGeometryType.PipeGeom_Coil
                    ListItemData(j) = 9
                    PopupStrings(j) = "Coil Diameter= "
                    If CommonStrings.UnitsExist(NonCylinderDimension1Units) Then
                        PopupStrings(j) = PopupStrings(j) & CommonStrings.ToSTR(NonCylinderDimension1) & " " & NonCylinderDimension1Units
                    Else
                        PopupStrings(j) = PopupStrings(j) & dflt
                    End If

                ' Duct dimensions have their own edit codes, 66 for width and 67 for height,
                ' rather than the shared code 9.
                Case PIPEMod.eGeometryType.PipeGeom_Duct
                    PopupStrings(j) = "Duct Width= "
                    ListItemData(j) = 66
                    If CommonStrings.UnitsExist(NonCylinderDimension1Units) Then
                        PopupStrings(j) = PopupStrings(j) & CommonStrings.ToSTR(NonCylinderDimension1) & " " & NonCylinderDimension1Units
                    Else
                        PopupStrings(j) = PopupStrings(j) & dflt
                    End If

                    'For a duct, second dimension is Height
                    j = j + 1
                    PopupStrings(j) = "Duct Height= "
                    ListItemData(j) = 67
                    If CommonStrings.UnitsExist(NonCylinderDimension2Units) Then
                        PopupStrings(j) = PopupStrings(j) & CommonStrings.ToSTR(NonCylinderDimension2) & " " & NonCylinderDimension2Units
                    Else
                        PopupStrings(j) = PopupStrings(j) & dflt
                    End If

            End Select
        End If

        ' -------------------------------------
        ' Interconnecting Pipe Stuff
        ' -------------------------------------
        If NumParallelPipes > 1 Or TypeFlag >= GlobalMod.PopUpConstants.popupMoreData Then
            j = j + 1
            ListItemData(j) = 12
            PopupStrings(j) = "Number of Parallel Pipes= " & CommonStrings.ToSTR(mvarNumParallelPipes)

        End If




        ' -------------------------------------
        ' Friction Data Set
        ' -------------------------------------

        '   Frictions  (F, FV Lists)
        j = j + 1
        ListItemData(j) = 11
        ' An empty RoughnessDB means no named friction data set, which is shown as User Specified.
        If CommonStrings.EmptyString(RoughnessDB) Then
            PopupStrings(j) = "Friction Data Set= User Specified"
        Else
            PopupStrings(j) = "Friction Data Set= " & mvarRoughnessDB
        End If


        ' -------------------------------------
        ' Roughness Type
        ' -------------------------------------
        Select Case mvarRoughnessType
            Case 0      ' absolute
                j = j + 1
                PopupStrings(j) = "Roughness= "
                ListItemData(j) = 11
                ' Absolute roughness needs units. Relative roughness, Hazen-Williams C and
                ' friction factor are shown without units.
                If CommonStrings.UnitsExist(mvarRoughnessUnits) Then
                    PopupStrings(j) = PopupStrings(j) & CommonStrings.ToSTR(mvarRoughness) & " " & mvarRoughnessUnits
                Else
                    PopupStrings(j) = PopupStrings(j) & dflt
                End If

            Case 1      ' relative
                j = j + 1
                PopupStrings(j) = "Roughness (e/D)= " & CommonStrings.ToSTR(mvarRoughness) & " (Relative)"
                ListItemData(j) = 11

            ' Types 2 and 5 to 9 show the text returned by GetRoughText for the type code instead
            ' of a number.
            Case 2      ' Use Table
                j = j + 1
                PopupStrings(j) = "Roughness= " & PIPEMod.GetRoughText(mvarRoughnessType)
                ListItemData(j) = 11

            Case 3      ' HW
                j = j + 1
                PopupStrings(j) = "C Hazen Williams= " & CommonStrings.ToSTR(mvarRoughness)
                ListItemData(j) = 11

            Case 4      ' darcy Weisbach friction factor
                j = j + 1
                PopupStrings(j) = "Friction Factor= " & CommonStrings.ToSTR(mvarRoughness)
                ListItemData(j) = 11

            Case 5 To 9
                j = j + 1
                PopupStrings(j) = "Roughness= " & PIPEMod.GetRoughText(mvarRoughnessType)
                ListItemData(j) = 11
        End Select

        ' -------------------------------------
        ' Pipe Color and Thickness
        ' -------------------------------------
        If TypeFlag >= GlobalMod.PopUpConstants.popupMoreData Then
            j = j + 1
            ' Color.Empty and a thickness of -1 mean the pipe uses the workspace defaults.
            If PipeColor = Color.Empty Then
                PopupStrings(j) = "Pipe Color = Workspace default"
            Else
                PopupStrings(j) = "Pipe Color = User defined"
            End If
            ListItemData(j) = 75

            j = j + 1
            If PipeThickness = -1 Then
                PopupStrings(j) = "Pipe Thickness = Workspace default"
            Else
                PopupStrings(j) = "Pipe Thickness = " & CommonStrings.ToSTR(PipeThickness)
            End If
            ListItemData(j) = 77
        End If

        ' -------------------------------------
        ' Fittings and Losses
        ' -------------------------------------
        Select Case COMPDATA.SystemData.AltLossFactorMethod
            Case GlobalMod.alternateLossMethodEnum.alternateLossMethodEquivLength_English, GlobalMod.alternateLossMethodEnum.alternateLossMethodEquivLength_Metric
                ' Nothing is shown when the total added equivalent length is zero or less.
                If PipeTotalEquivLengthFeet > 0 Then
                    If COMPDATA.SystemData.AltLossFactorMethod = GlobalMod.alternateLossMethodEnum.alternateLossMethodEquivLength_Metric Then
                        ' The stored length is always in feet and is scaled by the factor from the
                        ' units module for display. For example, with a factor of 0.3048, 10 feet
                        ' shows as 3.048 meters.
                        EquivLength = UNITS.Convert_From_Feet("meters") * PipeTotalEquivLengthFeet
                        strTemp2 = "meters"
                    Else
                        EquivLength = PipeTotalEquivLengthFeet
                        strTemp2 = "feet"
                    End If
                    j = j + 1
                    PopupStrings(j) = "Total Added Equivalent Length= " & CommonStrings.ToSTR(EquivLength) & " " & strTemp2
                    ListItemData(j) = 13
                End If

            Case Else
                ' A negative mvarLosses hides the K line. Dynamic losses take priority over the
                ' fixed number, so the line then reads Variable.
                If mvarLosses >= 0 Then
                    j = j + 1
                    If PipeHasDynamicLosses() Then
                        PopupStrings(j) = "Fittings/Losses K= Variable"
                    Else
                        PopupStrings(j) = "Fittings/Losses K= " & CommonStrings.ToSTR(mvarLosses)
                    End If
                    ListItemData(j) = 13
                End If
        End Select

        ' -------------------------------------
        ' Design Factor
        ' -------------------------------------
        If TypeFlag >= GlobalMod.PopUpConstants.popupMoreData Or DesignFactor(GlobalMod.diaChangeEnum.diaInput) <> 1 Then
            j = j + 1
            PopupStrings(j) = "Design Factor= " & CommonStrings.ToSTR(DesignFactor(GlobalMod.diaChangeEnum.diaInput))
            ListItemData(j) = 53
        End If

        ' -------------------------------------
        ' Design Factor for Losses
        ' -------------------------------------
        If TypeFlag >= GlobalMod.PopUpConstants.popupMoreData Or DesignFactorLosses <> 1 Then
            j = j + 1
            PopupStrings(j) = "Design Factor For Losses= " & CommonStrings.ToSTR(DesignFactorLosses)
            ListItemData(j) = 54
        End If

        '------------  HEAT TRANSFER -----------------

        If OUTPUT.IsHeatTransferModeled() Then
            ' -------------------------------------
            ' Design Factor for Heat Transfer
            ' -------------------------------------

            'Design Factor for Heat Transfer
            If TypeFlag >= GlobalMod.PopUpConstants.popupMoreData Or DesignFactorHeatTransfer <> 1 Then
                j = j + 1
                PopupStrings(j) = "Design Factor Heat Transfer= " & CommonStrings.ToSTR(DesignFactorHeatTransfer)
                ListItemData(j) = 51
            End If
        End If

        ' -------------------------------------
        ' Scaling Factor
        ' -------------------------------------
        If TypeFlag >= GlobalMod.PopUpConstants.popupMoreData Or ScalingFactor(GlobalMod.diaChangeEnum.diaInput) <> 0 Then
            j = j + 1
            PopupStrings(j) = "Scaling Factor= " & CommonStrings.ToSTR(ScalingFactor(GlobalMod.diaChangeEnum.diaInput)) & "%"
            ListItemData(j) = 104
        End If

        ' -------------------------------------
        ' Heat Transfer Modelling
        ' -------------------------------------
        j = j + 1
        PopupStrings(j) = "Heat Transfer Model: "
        ListItemData(j) = 25
        Select Case HeatTransferModel
            Case 1
                PopupStrings(j) = PopupStrings(j) & "Isothermal"
                ' Isothermal and convective models show the ambient temperature, and they share
                ' code 25 with the model line itself.
                If CommonStrings.UnitsExist(mvarAmbientTemperatureUnits) Then
                    j = j + 1
                    PopupStrings(j) = "Ambient Temperature= " & CommonStrings.ToSTR(mvarAmbientTemperature) & " " & mvarAmbientTemperatureUnits
                    ListItemData(j) = 25
                End If
            Case 0
                PopupStrings(j) = PopupStrings(j) & "Adiabatic"
            Case 3
                PopupStrings(j) = PopupStrings(j) & "Constant Heat Flux"
                ' Heat flux and heat rate both display U with mvarU_Units and use edit code 21.
                If CommonStrings.UnitsExist(mvarU_Units) Then
                    j = j + 1
                    PopupStrings(j) = "Heat Flux= " & CommonStrings.ToSTR(U) & " " & mvarU_Units
                    ListItemData(j) = 21
                End If
            Case 4
                PopupStrings(j) = PopupStrings(j) & "Constant Heat Rate"
                If CommonStrings.UnitsExist(mvarU_Units) Then
                    j = j + 1
                    PopupStrings(j) = "Heat Rate= " & CommonStrings.ToSTR(U) & " " & mvarU_Units
                    ListItemData(j) = 21
                End If
            Case 2
                PopupStrings(j) = PopupStrings(j) & "Convective Heat Transfer"
                If CommonStrings.UnitsExist(mvarAmbientTemperatureUnits) Then
                    j = j + 1
                    PopupStrings(j) = "Ambient Temperature= " & CommonStrings.ToSTR(mvarAmbientTemperature) & " " & mvarAmbientTemperatureUnits
                    ListItemData(j) = 25
                End If
            Case 5
                PopupStrings(j) = PopupStrings(j) & "Convective Heat Transfer and Heat Flux"
                If CommonStrings.UnitsExist(mvarAmbientTemperatureUnits) Then
                    j = j + 1
                    ' In the combined convection cases, values are joined without ToSTR, so they
                    ' use VB's default number-to-string conversion rather than the formatting used
                    ' elsewhere.
                    PopupStrings(j) = "Ambient Temperature= " & mvarAmbientTemperature & " " & mvarAmbientTemperatureUnits
                    ListItemData(j) = 25
                End If
                If CommonStrings.UnitsExist(mvarHeatFluxWithConvectionUnits) Then
                    j = j + 1
                    PopupStrings(j) = "Heat Flux= " & mvarHeatFluxWithConvection & " " & mvarHeatFluxWithConvectionUnits
                    ListItemData(j) = 27
                End If
            Case 6
                PopupStrings(j) = PopupStrings(j) & "Convective Heat Transfer and Heat Trace"
                If CommonStrings.UnitsExist(mvarAmbientTemperatureUnits) Then
                    j = j + 1
                    PopupStrings(j) = "Ambient Temperature= " & mvarAmbientTemperature & " " & mvarAmbientTemperatureUnits
                    ListItemData(j) = 25
                End If
                ' Heat trace shows either a flux value or a power-and-turns pair. The trace-type
                ' line takes code 146 in both branches.
                If TraceType = GlobalMod.TraceTypeEnum.Flux Then
                    j = j + 1
                    PopupStrings(j) = "Trace Type: Flux"
                    ListItemData(j) = 146
                    If CommonStrings.UnitsExist(mvarHeatFluxWithConvectionUnits) Then
                        j = j + 1
                        PopupStrings(j) = "Heat Trace Flux= " & mvarHeatFluxWithConvection & " " & mvarHeatFluxWithConvectionUnits
                        ListItemData(j) = 144
                    End If
                Else
                    j = j + 1
                    PopupStrings(j) = "Trace Type: Power and Number Turns"
                    ListItemData(j) = 146
                    If CommonStrings.UnitsExist(PowerPerLenUnits) Then
                        j = j + 1
                        PopupStrings(j) = "Trace Power= " & PowerPerLen & " " & PowerPerLenUnits
                        ListItemData(j) = 147
                    End If
                    If CommonStrings.UnitsExist(NumTurnsPerLenUnits) Then
                        j = j + 1
                        PopupStrings(j) = "Number Turns= " & NumTurnsPerLen & " turns per " & NumTurnsPerLenUnits
                        ListItemData(j) = 148
                    End If
                End If
        End Select

        ' A fixed line with no value of its own, opening the resistance data edit (code 70).
        If TypeFlag >= GlobalMod.PopUpConstants.popupMoreData And OUTPUT.IsHeatTransferModeled() Then
            j = j + 1
            PopupStrings(j) = "Heat Transfer Resistance Data"
            ListItemData(j) = 70
        End If

        ' ------------  UNSTEADY -----------------
        ' UNSTEADY STATE Options
        If GlobalMod.FORMMDI.AnalysisType = GlobalMod.analysisTypeEnum.analysisTypeTransientWH Then
            ' Wavespeed Specification
            j = j + 1
            ' WavespeedSource 0 means user specified; any other value is shown as calculated.
            If WavespeedSource = 0 Then
                PopupStrings(j) = "Wavespeed: User Specified"
            Else
                PopupStrings(j) = "Wavespeed: Calculated"
            End If
            ListItemData(j) = 136

            'Wavespeed
            If CommonStrings.UnitsExist(WavespeedUnits) And Wavespeed > 0 Then
                j = j + 1
                PopupStrings(j) = "Wavespeed= " & CommonStrings.ToSTR(Wavespeed) & " " & WavespeedUnits
                ListItemData(j) = 135
            Else
                j = j + 1
                PopupStrings(j) = "Wavespeed= " & dflt
                ListItemData(j) = 135
            End If

            'For User Specified Material, display Wall Thickness, Modulus of Elasticity, and Poisson Ratio if material is (User Specified)
            If Material = "(User Specified)" Or TypeFlag >= GlobalMod.PopUpConstants.popupMoreData Then
                'Wall Thickness
                If CommonStrings.UnitsExist(WallThicknessUnits) Then
                    j = j + 1
                    PopupStrings(j) = "Wall Thickness= " & CommonStrings.ToSTR(WallThickness) & " " & WallThicknessUnits
                    ListItemData(j) = 130
                Else
                    j = j + 1
                    PopupStrings(j) = "Wall Thickness= " & dflt
                    ListItemData(j) = 130
                End If

                ' Modulus of Elasticity
                If CommonStrings.UnitsExist(ModulusElasticityUnits) Then
                    j = j + 1
                    PopupStrings(j) = "Modulus of Elasticity= " & CommonStrings.ToSTR(ModulusElasticity) & " " & ModulusElasticityUnits
                    ListItemData(j) = 131
                Else
                    j = j + 1
                    PopupStrings(j) = "Modulus of Elasticity= " & dflt
                    ListItemData(j) = 131
                End If

                ' Poisson ratio (no units)
                j = j + 1
                PopupStrings(j) = "Poisson Ratio= " & CommonStrings.ToSTR(PoissonRatio)
                ListItemData(j) = 132
            End If
        End If

        ' Initial flow is shown only at the higher detail levels.
        If TypeFlag >= GlobalMod.PopUpConstants.popupMoreData Then
            ' --------------------------------------
            ' Initial Flow 
            ' --------------------------------------
            j = j + 1
            PopupStrings(j) = "Initial Flow= "
            ListItemData(j) = 28
            If CommonStrings.UnitsExist(InitialFlowUnits) Then
                PopupStrings(j) = PopupStrings(j) & CommonStrings.ToSTR(InitialFlow) & " " & InitialFlowUnits
            Else
                PopupStrings(j) = PopupStrings(j) & dflt
            End If
        End If

        ' optimization stuff

        If GlobalMod.IsAutomatedSizingUsedAny() Then

            ' SIZING LEVEL
            Select Case mvarOptimizeFlag
                ' Sized (5) and Dependent Design Case (1) each add three lines: level, candidate
                ' set and common size group.
                Case 5
                    j = j + 1
                    ListItemData(j) = 30
                    PopupStrings(j) = "Sizing Level= Sized"

                    j = j + 1
                    'CANDIDATE SET
                    ListItemData(j) = 31
                    PopupStrings(j) = "Candidate Set= " & PipeSizeRangeName

                    j = j + 1
                    'Common Size Group
                    ListItemData(j) = 33
                    ' The group lookup takes the pipe's index, which is obtained from its tag
                    ' number. The returned text "None" is shown as "Not in Group".
                    vpn = WORKMOD.PipeIndexFromTag(Number)
                    strTemp = Optimization.GetPipeCommonSizeGroupName(vpn)
                    If strTemp = "None" Then
                        PopupStrings(j) = "Common Size Group= Not in Group"
                    Else
                        PopupStrings(j) = "Common Size Group= " & strTemp
                    End If

                Case 1
                    j = j + 1
                    ListItemData(j) = 30
                    PopupStrings(j) = "Sizing Level= Dependent Design Case"

                    j = j + 1
                    'CANDIDATE SET
                    ListItemData(j) = 31
                    PopupStrings(j) = "Candidate Set= " & PipeSizeRangeName

                    j = j + 1
                    'Common Size Group
                    ListItemData(j) = 33
                    vpn = WORKMOD.PipeIndexFromTag(Number)
                    strTemp = Optimization.GetPipeCommonSizeGroupName(vpn)
                    If strTemp = "None" Then
                        PopupStrings(j) = "Common Size Group= Not in Group"
                    Else
                        PopupStrings(j) = "Common Size Group= " & strTemp
                    End If

                ' Flag 3 means cost is used in sizing and flag 2 means cost report only. Both add
                ' just the level line.
                Case 2, 3     ' cost
                    j = j + 1
                    ListItemData(j) = 30
                    If mvarOptimizeFlag = 3 Then
                        PopupStrings(j) = "Sizing Level= Cost Used in Sizing"
                    Else
                        PopupStrings(j) = "Sizing Level= Cost Report Only"
                    End If

                Case Else
                    j = j + 1
                    ListItemData(j) = 30
                    PopupStrings(j) = "Sizing Level= Not Sized"

            End Select
            'NUMBER OF CONSTRAINTS TO SIZE TO
            j = j + 1
            ListItemData(j) = 32
            PopupStrings(j) = "# Design Requirements= " & CommonStrings.ToSTR(mvarNumConstraints)

            'only one constraint; show which ones. Otherwise, let grid gander display which ones when expanded
            If NumConstraints = 1 Then
                PopupStrings(j) = PopupStrings(j) & " (" & mvarConstraintName(1) & ")"
            End If

            'COST IF INITIAL
            j = j + 1
            ListItemData(j) = 110
            ' Any nonzero ZeroCostIfOptIsInitial is displayed as Yes.
            If ZeroCostIfOptIsInitial <> 0 Then
                PopupStrings(j) = "Zero Cost If Intitial= Yes"
            Else
                PopupStrings(j) = "Zero Cost If Intitial= No"
            End If

        ElseIf Optimization.ShowFullCostInfo() Then

            ' With no sizing in use, only flag 2 counts as included in the cost report.
            Select Case mvarOptimizeFlag
                Case 2            ' cost
                    j = j + 1
                    ListItemData(j) = 30
                    PopupStrings(j) = "Cost Report= Included"

                Case Else
                    j = j + 1
                    ListItemData(j) = 30
                    PopupStrings(j) = "Cost Report= Not Included"
            End Select
        End If

        ' COST DATABASE
        If Optimization.ShowFullCostInfo() And mvarOptimizeFlag >= 2 Then

            '# COST DATABASES
            j = j + 1
            ListItemData(j) = 34
            ' All-connected is checked first, then a positive count; a count of zero or less reads
            ' None.
            If IsAllCostDBsSelected() Then
                PopupStrings(j) = "Cost Database= All Connected"
            ElseIf mvarNumCostDBsUsed > 0 Then
                PopupStrings(j) = "Cost Database= " & CommonStrings.ToSTR(mvarNumCostDBsUsed) & " Selected"
            Else ' none?
                PopupStrings(j) = "Cost Database= None"
            End If

            ' The neutral multiplier is 100 for Percent units and 1 otherwise. A multiplier equal
            ' to that value is hidden unless more data is requested; in Percent units a value of
            ' 120 shows as "…= 120%".
            If mvarCostMultUnits = "Percent" Then
                vf = 100.0#
                numstr = "%"
            Else
                vf = 1.0#
                numstr = ""
            End If
            For i = 1 To mvarNumCostMults
                If mvarCostMultValue(i) <> vf Or TypeFlag >= GlobalMod.PopUpConstants.popupMoreData Then
                    j = j + 1
                    ' Type 0 is the fittings/losses multiplier. Other types take their name from
                    ' Optimization. Types not listed in the inner Select keep whatever
                    ' ListItemData held at that slot.
                    If mvarCostMultType(i) = 0 Then
                        PopupStrings(j) = "Fittings/Losses Cost Multiplier= " & CommonStrings.ToSTR(mvarCostMultValue(i)) & numstr
                        ListItemData(j) = 36
                    Else
                        PopupStrings(j) = Optimization.GetObjectiveCostTypeName(mvarCostMultType(i), False) & " Cost Multiplier= " & CommonStrings.ToSTR(mvarCostMultValue(i)) & numstr
                        Select Case mvarCostMultType(i)
                            Case GlobalMod.optobjCostTypeEnum.optobjCostTypeMaterial
                                ListItemData(j) = 35
                            Case GlobalMod.optobjCostTypeEnum.optobjCostTypeInstallation
                                ListItemData(j) = 37
                            Case GlobalMod.optobjCostTypeEnum.optobjCostTypeMaintenance
                                ListItemData(j) = 38
                        End Select
                    End If
                End If
            Next i
            '
            ' NPV values
            '
            If ServiceStart <> -9999 Then
                j = j + 1   'SERVICE START
                ListItemData(j) = 101
                PopupStrings(j) = "Service Duration Start= " & CommonStrings.ToSTR(ServiceStart) & " " & ServiceUnits
            ElseIf TypeFlag >= GlobalMod.PopUpConstants.popupMoreData Then
                j = j + 1   'SERVICE START
                ListItemData(j) = 101
                PopupStrings(j) = "Service Duration Start= None"
            End If
            If ServiceEnd <> -9999 Then
                j = j + 1   'SERVICE END
                ListItemData(j) = 102
                PopupStrings(j) = "Service Duration End= " & CommonStrings.ToSTR(ServiceEnd) & " " & ServiceUnits
            ElseIf TypeFlag >= GlobalMod.PopUpConstants.popupMoreData Then
                j = j + 1   'SERVICE END
                ListItemData(j) = 102
                PopupStrings(j) = "Service Duration End= None"
            End If

        End If

        If TypeFlag >= GlobalMod.PopUpConstants.popupMoreData Then
            'Design Alerts
            j = j + 1
            ' A count of zero is shown as "(none)" rather than "(0 defined)".
            If NumDesignAlerts = 0 Then
                PopupStrings(j) = "Design Alerts (none)"
            Else
                PopupStrings(j) = "Design Alerts (" & CommonStrings.ToSTR(NumDesignAlerts) & " defined)"
            End If
            ListItemData(j) = 52


        End If

        ' Notes
        If TypeFlag >= GlobalMod.PopUpConstants.popupMoreData Then
            ' The Notes line carries no text from the note itself. It appears only when notes
            ' exist, and only at higher detail.
            If Not CommonStrings.EmptyString(Notes) Then
                j = j + 1
                PopupStrings(j) = "Notes"
                ListItemData(j) = 98
            End If
        End If

        'Static Pressure Data

        If TypeFlag >= GlobalMod.PopUpConstants.popupMoreData And GlobalMod.PipeStaticPressureBoundaryAvailable Then
            ' boundary data;  a line, not edited directly like items listed above
            j = j + 1
            ListItemData(j) = 69
            PopupStrings(j) = "Static Pressure Boundary Data"
        End If

        ' The closed-by text is shown only when EXE_Mode is False, and it is used as the whole
        ' line.
        If GlobalMod.EXE_Mode = False Then

            '   PIPE CLOSED BY
            If Not String.IsNullOrEmpty(PipeClosedBy) Then
                j = j + 1
                PopupStrings(j) = PipeClosedBy
                ListItemData(j) = 99
            End If

        End If

        ' The count is stored in class state so callers know how many array entries are valid;
        ' entries above it may be empty or left over.
        NumPopUpLines = j

        Return PopupStrings
    End Function

    ''' <summary>
    ''' Shifts each name after ConstraintIndex down one place, then shrinks the array by one,
    ''' keeping the list 1-based with mvarNumConstraints as its length. Errors are suppressed only
    ''' in EXE_Mode; otherwise they reach the caller.
    ''' </summary>
    Friend Function RemoveConstraint(ByRef ConstraintName As String, ByRef ConstraintIndex As Integer) As Boolean
        'Name: 	 RemoveConstraint
        'ConstraintName : the name to search for
        'ConstraintIndex : the index to the name

        'This function removes the criteria at ConstraintIndex and shifts the list up

        If GlobalMod.EXE_Mode Then
            On Error Resume Next
        End If

        Dim i As Integer
        Dim FoundIt As Boolean

        If ConstraintIndex < mvarNumConstraints Then
            ' For example, with names A, B, C and a count of 3, removing index 2 copies C into
            ' slot 2. The loop ends with i = 3, which is then cleared, and ReDim Preserve to 2
            ' leaves A, C.
            For i = ConstraintIndex To mvarNumConstraints - 1
                mvarConstraintName(i) = mvarConstraintName(i + 1)
            Next i
        End If

        'reduce the number used
        mvarConstraintName(i) = ""
        ' The count has to be decremented before ReDim Preserve, because the new upper bound is
        ' taken from it.
        mvarNumConstraints = mvarNumConstraints - 1
        ReDim Preserve mvarConstraintName(mvarNumConstraints)
        Return FoundIt
    End Function

    ''' <summary>
    ''' Searches slots 1 to mvarNumConstraints for the exact name and returns at the first match.
    ''' Its index goes out through the ByRef ConstraintIndex, which is left unchanged when no name
    ''' matches.
    ''' </summary>
    Friend Function FindConstraint(ByRef ConstraintName As String, Optional ByRef ConstraintIndex As Integer = 0) As Boolean
        'Name: 	 FindConstraint
        'ConstraintName : the name to search for
        'ConstraintIndex : the index to the name

        'This function checks if the criteria is already if use and
        'will be used to search for the key name

        If GlobalMod.EXE_Mode Then
            On Error Resume Next
        End If
        Dim i As Integer
        Dim FoundIt As Boolean

        FoundIt = False
        For i = 1 To mvarNumConstraints
            If mvarConstraintName(i) = ConstraintName Then
                FoundIt = True
                ConstraintIndex = i
                Return FoundIt
            End If
        Next i
        Return FoundIt
    End Function
    ''' <summary>
    ''' Appends one entry to mvarErrorArray, which grows by one slot per call and is filled from
    ''' index 1, with mvarNumErrorArray as its count. Each call resizes the array with ReDim
    ''' Preserve, copying the existing entries.
    ''' </summary>
    Private Function AddStringToErrorArray(ByRef NewErrorString As Object) As String
        mvarNumErrorArray = mvarNumErrorArray + 1
        ReDim Preserve mvarErrorArray(mvarNumErrorArray)
        mvarErrorArray(mvarNumErrorArray) = NewErrorString
    End Function

    'copy stuff from pipe to pipe
    Friend Sub CopyMeFromMST(ByRef OtherPipe As CPipe, Optional ByRef UpdateArea As Boolean = False)
        Dim savedflag As Boolean
        ' The caller's LoadFlag is saved and held True while the properties are assigned, then
        ' restored at the end, so the caller's load state is the same afterwards.
        savedflag = LoadFlag
        LoadFlag = True
        With OtherPipe
            ID = .ID
            IDUnits = .IDUnits
            NonCylinderDimension1 = .NonCylinderDimension1
            NonCylinderDimension1Units = .NonCylinderDimension1Units
            NonCylinderDimension2 = .NonCylinderDimension2
            NonCylinderDimension2Units = .NonCylinderDimension2Units
            Material = .Material
            Geometry = .Geometry
            Size = .Size
            MaterialType = .MaterialType
            PipeSizeRangeName = .PipeSizeRangeName
            WallThickness = .WallThickness
            WallThicknessUnits = .WallThicknessUnits
            ModulusElasticity = .ModulusElasticity
            ModulusElasticityUnits = .ModulusElasticityUnits
            PoissonRatio = .PoissonRatio
        End With

        ' Area is recalculated only on request, and only after all dimensions are copied. LoadFlag
        ' is cleared first so the calculation runs outside the loading state.
        If UpdateArea Then
            LoadFlag = False
            CalcPipeArea(GlobalMod.diaChangeEnum.diaInput, False)
        End If

        ' These updates run in every case, after any area calculation, so they see the copied wall
        ' thickness and dimensions.
        UpdateHTWallThickness(GlobalMod.diaChangeEnum.diaInput)
        UpdateConvCoefficients(0)
        LoadFlag = savedflag

    End Sub

    ''' <summary>
    ''' Changes the pipe's tag number to vdata in the tag register, the current scenario and its
    ''' child scenarios, then marks the graphics as changed and refreshes the label.
    ''' </summary>
    Friend Sub UpdateTagOnly(ByVal vdata As Integer)
        If GlobalMod.EXE_Mode Then
            ' Errors are suppressed only in EXE_Mode, so in that mode a failed step does not stop
            ' the ones after it.
            On Error Resume Next
        End If
        COMPDATA.PipeTagRegister.ChangeTag(0, vdata, COMPDATA.ScenarioMgr.CurrentPathName, PipeIndex, 0)
        COMPDATA.ScenarioMgr.Scenario(COMPDATA.ScenarioMgr.CurrentNumber).ChangeScenarioJctPipe(COMPDATA.objtypesEnum.objtypePipe, 0, vdata, mvarName, 0)
        COMPDATA.ScenarioMgr.ChangeChildrenTags(COMPDATA.objtypesEnum.objtypePipe, COMPDATA.ScenarioMgr.CurrentPathName, 0, vdata, mvarName, 0)
        GlobalMod.GraphicsChange = True
        UpdateLabel(True)
        ' mvarNumber is assigned only after the register, scenario and label calls have run.
        mvarNumber = vdata
    End Sub


End Class
