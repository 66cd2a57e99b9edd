' Lays out one pipe's settings as labelled rows in a FlexGrid edit grid. It adds one header
' section or value row at a time by passing the grid to AddCheckBoxGridHeaderSection and
' AddCheckBoxGridRow. Which rows appear depends on the pipe's own fields and on shared switches
' read during the fill: FORMMDI.AnalysisType for the waterhammer rows,
' OUTPUT.IsHeatTransferModeled for heat transfer, and Optimization.ShowFullCostInfo for cost. A
' row that takes a list first stores the text from GetGEPipeGridComboListText in its gePipe
' ComboText variable, then passes that variable to the row. The grid is emptied at the start, and
' column widths are set only after the last row is added.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports C1.Win.C1FlexGrid
Imports System.Data.SqlClient
Imports GlobalProcedures.ArrowSharedFunctions
Imports Arrow.clsConvertToMetric.unitconvert
Imports EGIS.ShapeFileLib
Imports Northwoods.Go
'--------------------------------------------------------------------------------------------------
' 
'                                     THE PIPECLS CLASS
'
'--------------------------------------------------------------------------------------------------
Partial Friend Class CPipe

#Region "CLASS DECLARES"
#Region "CLASS FEATURE ROUTINES"
#Region "GENERAL EDITGRID ROUTINES"
    ''' <summary>
    ''' Rebuilds the edit grid for this pipe from scratch, section by section: general data, pipe
    ''' model, waterhammer data, friction, fittings, heat transfer, design alerts, optional display
    ''' data, cost and notes. Rows appear in the order they are added here.
    ''' </summary>
    Friend Function FillEditGrid(ByRef GEGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic) As Boolean

        ' In EXE_Mode any failing row is skipped and filling goes on, so the grid can come back
        ' with rows missing. Outside EXE_Mode the first error leaves the grid partly filled and
        ' reaches the caller.
        If EXE_Mode Then
            ' Resume Next covers everything inside the With block, including the combo-text calls
            ' and the cost multiplier loop. If a row call fails, bRefNum keeps the value from the
            ' previous row.
            On Error Resume Next
        End If

        ' UnitsString is reused for the workspace-label text and the notes text, and is reset
        ' before each use.
        Dim UnitsString As String
        ' Holds only the comma-separated workspace label list built from PipeObj(0). The notes row
        ' builds its text in UnitsString instead.
        Dim _temp_Notes As String
        ' Shown wherever a value has no units or a required value is missing.
        Dim unitsNotDefined As String = "Unspecified"
        Dim bRefNum As Boolean
        ' Loop counter for the 1-based cost multiplier arrays near the end.
        Dim i As Integer
        ' The unit word, "meters" or "feet", appended to the Equivalent Length value.
        Dim line2 As String
        ' The equivalent length in the unit named by line2. Because it is a Single, the converted
        ' value keeps only single precision.
        Dim vdw As Single
        ' Inside this block the grid is touched directly only to clear its rows and set column
        ' widths. Every row is added by a helper that is handed GEGrid.
        With GEGrid
            ' Clearing the rows first means repeated calls rebuild the grid instead of appending
            ' to it.
            .Rows = 0

            ' PIPE NAME
            bRefNum = AddCheckBoxGridHeaderSection(GEGrid, "General Data")
            ' Every row that passes a nonzero fourth argument also passes combo list text, and
            ' rows with 0 pass none. Keep that pairing when adding rows.
            bRefNum = AddCheckBoxGridRow(GEGrid, "Name", mvarName, 0, 1)

            'ANALYSIS TYPE
            bRefNum = AddCheckBoxGridHeaderSection(GEGrid, "Pipe Model")

            ' An empty material shows "Unspecified" and also suppresses the Nominal Size and Type
            ' rows below.
            If Not CommonStrings.EmptyString(Material) Then
                ' The last argument is the row's field id, here 4, with 5 and 6 for the next two
                ' rows. Several rows elsewhere share one id, so the id alone does not identify a
                ' row.
                bRefNum = AddCheckBoxGridRow(GEGrid, "Material", Material, 0, 4)
            Else
                ' The Material row is always added, with field 4 in both branches.
                bRefNum = AddCheckBoxGridRow(GEGrid, "Material", unitsNotDefined, 0, 4)
            End If

            ' The same emptiness test is repeated, so a non-empty material always adds both
            ' Nominal Size and Type right after Material. Size is shown as stored, with no units
            ' check.
            If Not CommonStrings.EmptyString(Material) Then
                bRefNum = AddCheckBoxGridRow(GEGrid, "Nominal Size", Size, 0, 5)
            End If

            ' MaterialType is likewise shown as stored text, in field 6.
            If Not CommonStrings.EmptyString(Material) Then
                bRefNum = AddCheckBoxGridRow(GEGrid, "Type", MaterialType, 0, 6)
            End If

            'GeometryType
            bRefNum = AddCheckBoxGridRow(GEGrid, "Geometry", GeometryText(Geometry), 0, 8)

            ' Measured values follow one rule throughout. If UnitsExist rejects the units, the
            ' number is hidden and only "Unspecified" shows. Otherwise the cell holds ToSTR of the
            ' value, a space, and the units, so a length whose ToSTR text is "120" with units "ft"
            ' reads "120 ft". Length (field 7) comes after Geometry (field 8), so row order does
            ' not follow field order.
            If UnitsExist(mvarLengthUnits) Then
                bRefNum = AddCheckBoxGridRow(GEGrid, "Length", ToSTR(LengthTotal) & " " & mvarLengthUnits, 0, 7)
            Else
                bRefNum = AddCheckBoxGridRow(GEGrid, "Length", unitsNotDefined, 0, 7)
            End If


            ' Explicit dimension rows appear only for "(User Specified)" or an empty material.
            ' With a named material, only the Nominal Size and Type rows above describe the pipe.
            If Material = "(User Specified)" Or EmptyString(Material) Then
                ' Geometries not listed here add no dimension rows.
                Select Case Geometry
                    ' The circular pipe shows mvarID with mvarIDUnits. The coil case below reads
                    ' the same pair under a different label.
                    Case CCOMEnums.geoPipeCircPipe
                        If UnitsExist(mvarIDUnits) Then
                            bRefNum = AddCheckBoxGridRow(GEGrid, "Inner Diameter", ToSTR(mvarID) & " " & mvarIDUnits, 0, 9)
                        Else
                            bRefNum = AddCheckBoxGridRow(GEGrid, "Inner Diameter", unitsNotDefined, 0, 9)
                        End If
                    ' Both annular rows use field 9, the same id as the circular inner diameter.
                    Case CCOMEnums.geoPipeAnnularPipe
                        ' For annular geometry, NonCylinderDimension1 is the outer pipe's ID and
                        ' NonCylinderDimension2 is the inner pipe's OD. Each is checked against
                        ' its own units field.
                        If UnitsExist(NonCylinderDimension1Units) Then
                            bRefNum = AddCheckBoxGridRow(GEGrid, "Outer Pipe ID", ToSTR(NonCylinderDimension1) & " " & NonCylinderDimension1Units, 0, 9)
                        Else
                            bRefNum = AddCheckBoxGridRow(GEGrid, "Outer Pipe ID", unitsNotDefined, 0, 9)
                        End If
                        If UnitsExist(NonCylinderDimension2Units) Then
                            bRefNum = AddCheckBoxGridRow(GEGrid, "Inner Pipe OD", ToSTR(NonCylinderDimension2) & " " & NonCylinderDimension2Units, 0, 9)
                        Else
                            bRefNum = AddCheckBoxGridRow(GEGrid, "Inner Pipe OD", unitsNotDefined, 0, 9)
                        End If
                    ' The rectangular pipe reuses the same two NonCylinderDimension fields as flow
                    ' area and wetted perimeter, so what those fields hold depends on Geometry.
                    Case CCOMEnums.geoPipeRectPipe
                        If UnitsExist(NonCylinderDimension1Units) Then
                            bRefNum = AddCheckBoxGridRow(GEGrid, "Flow Area", ToSTR(NonCylinderDimension1) & " " & NonCylinderDimension1Units, 0, 9)
                        Else
                            bRefNum = AddCheckBoxGridRow(GEGrid, "Flow Area", unitsNotDefined, 0, 9)
                        End If
                        If UnitsExist(NonCylinderDimension2Units) Then
                            bRefNum = AddCheckBoxGridRow(GEGrid, "Wetted Perimeter", ToSTR(NonCylinderDimension2) & " " & NonCylinderDimension2Units, 0, 9)
                        Else
                            bRefNum = AddCheckBoxGridRow(GEGrid, "Wetted Perimeter", unitsNotDefined, 0, 9)
                        End If

                    ' A coil shows mvarID as the hydraulic diameter and NonCylinderDimension1 as
                    ' the coil diameter. NonCylinderDimension2 is not shown for this geometry.
                    Case CCOMEnums.geoPipeCircCoil
                        If UnitsExist(mvarIDUnits) Then
                            ' Coil rows both use field 9.
                            bRefNum = AddCheckBoxGridRow(GEGrid, "Hydraulic Diameter", ToSTR(mvarID) & " " & mvarIDUnits, 0, 9)
                        Else
                            bRefNum = AddCheckBoxGridRow(GEGrid, "Hydraulic Diameter", unitsNotDefined, 0, 9)
                        End If
                        If UnitsExist(NonCylinderDimension1Units) Then
                            bRefNum = AddCheckBoxGridRow(GEGrid, "Coil Diameter", ToSTR(NonCylinderDimension1) & " " & NonCylinderDimension1Units, 0, 9)
                        Else
                            bRefNum = AddCheckBoxGridRow(GEGrid, "Coil Diameter", unitsNotDefined, 0, 9)
                        End If

                    ' Duct dimensions use their own fields, 66 and 67, unlike the other
                    ' geometries, which all use 9.
                    Case CCOMEnums.geoPipeRectDuct
                        ' Width comes from NonCylinderDimension1 and height from
                        ' NonCylinderDimension2, the same order as the other two-dimension
                        ' geometries.
                        If UnitsExist(NonCylinderDimension1Units) Then
                            bRefNum = AddCheckBoxGridRow(GEGrid, "Duct Width", ToSTR(NonCylinderDimension1) & " " & NonCylinderDimension1Units, 0, 66)
                        Else
                            bRefNum = AddCheckBoxGridRow(GEGrid, "Duct Width", unitsNotDefined, 0, 66)
                        End If
                        If UnitsExist(NonCylinderDimension2Units) Then
                            bRefNum = AddCheckBoxGridRow(GEGrid, "Duct Height", ToSTR(NonCylinderDimension2) & " " & NonCylinderDimension2Units, 0, 67)
                        Else
                            bRefNum = AddCheckBoxGridRow(GEGrid, "Duct Height", unitsNotDefined, 0, 67)
                        End If
                End Select
            End If
            'wall thickness
            If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientWH Then
                ' Wall thickness, modulus and Poisson ratio (fields 130 to 132) are added only for
                ' the transient waterhammer analysis type. Other analyses list none of them.
                If UnitsExist(WallThicknessUnits) Then
                    bRefNum = AddCheckBoxGridRow(GEGrid, "Wall Thickness", ToSTR(WallThickness) & " " & WallThicknessUnits, 0, 130)
                Else
                    bRefNum = AddCheckBoxGridRow(GEGrid, "Wall Thickness", unitsNotDefined, 0, 130)
                End If

                'Modulus of elasticity
                If UnitsExist(ModulusElasticityUnits) Then
                    bRefNum = AddCheckBoxGridRow(GEGrid, "Modulus of Elasticity", ToSTR(ModulusElasticity) & " " & ModulusElasticityUnits, 0, 131)
                Else
                    bRefNum = AddCheckBoxGridRow(GEGrid, "Modulus of Elasticity", unitsNotDefined, 0, 131)
                End If


                'Poisson Ratio
                If PoissonRatio > 0 Then
                    ' The Poisson ratio has no units field, so its sign decides instead. A
                    ' positive ratio such as 0.3 is shown through ToSTR with no unit text. Zero or
                    ' a negative value shows "Unspecified".
                    bRefNum = AddCheckBoxGridRow(GEGrid, "Poisson Ratio", ToSTR(PoissonRatio), 0, 132)
                Else
                    bRefNum = AddCheckBoxGridRow(GEGrid, "Poisson Ratio", unitsNotDefined, 0, 132)
                End If
            End If


            ' A scaling factor of 0 shows "None". Any other value is shown as a percent, so 5
            ' displays as "5%".
            If ScalingFactor(diaChangeEnum.diaInput) <> 0 Then
                ' Reads the diaInput entry of ScalingFactor, the same index that DesignFactor uses
                ' in the Optional section.
                bRefNum = AddCheckBoxGridRow(GEGrid, "Scaling (ID Reduction)", ToSTR(ScalingFactor(diaChangeEnum.diaInput)) & "%", 0, 104)
            Else
                bRefNum = AddCheckBoxGridRow(GEGrid, "Scaling (ID Reduction)", "None", 0, 104)
            End If

            'friction data set
            If EmptyString(RoughnessDB) Then
                ' The emptiness test reads RoughnessDB, while the text shown is mvarRoughnessDB.
                ' This row and every roughness row below share field 11.
                bRefNum = AddCheckBoxGridRow(GEGrid, "Friction Data Set", unitsNotDefined, 0, 11)
            Else
                bRefNum = AddCheckBoxGridRow(GEGrid, "Friction Data Set", mvarRoughnessDB, 0, 11)
            End If

            'Friction Type
            Select Case mvarRoughnessType
                ' Absolute roughness and resistance are the only friction cases that check units
                ' before showing the stored number.
                Case RoughnessTypes.roughTypeAbsoluteHW
                    If UnitsExist(mvarRoughnessUnits) Then
                        bRefNum = AddCheckBoxGridRow(GEGrid, "Roughness", ToSTR(mvarRoughness) & " " & mvarRoughnessUnits, 0, 11)
                    Else
                        bRefNum = AddCheckBoxGridRow(GEGrid, "Roughness", unitsNotDefined, 0, 11)
                    End If

                Case RoughnessTypes.roughTypeIncrementalHW
                    ' Relative roughness is shown without checking units, because the value
                    ' carries none.
                    bRefNum = AddCheckBoxGridRow(GEGrid, "Roughness", ToSTR(mvarRoughness) & " (Relative)", 0, 11)

                ' Custom data shows the GetRoughText description of the type rather than a number.
                ' The multi-slope, multi-value and fallback cases do the same.
                Case RoughnessTypes.roughTypeCustomVsCompDataHW
                    bRefNum = AddCheckBoxGridRow(GEGrid, "Roughness", GetRoughText(mvarRoughnessType), 0, 11)

                ' The Hazen-Williams C value is shown as a bare number under its own label, with
                ' no unit text.
                Case RoughnessTypes.roughTypeC_HazenW
                    bRefNum = AddCheckBoxGridRow(GEGrid, "C Hazen Williams", ToSTR(mvarRoughness), 0, 11)

                ' The friction factor is likewise shown bare, without units.
                Case RoughnessTypes.roughtype_FF
                    bRefNum = AddCheckBoxGridRow(GEGrid, "Friction Factor", ToSTR(mvarRoughness), 0, 11)

                ' Frictionless ignores mvarRoughness entirely and shows fixed text.
                Case RoughnessTypes.roughtype_FL
                    bRefNum = AddCheckBoxGridRow(GEGrid, "Roughness", "Frictionless", 0, 11)

                Case RoughnessTypes.roughTypeMultiSlopeWH, RoughnessTypes.roughTypeMultiValueWH
                    bRefNum = AddCheckBoxGridRow(GEGrid, "Roughness", GetRoughText(mvarRoughnessType), 0, 11)

                ' Resistance reuses mvarRoughness and mvarRoughnessUnits. Only the label differs
                ' from the absolute roughness case.
                Case RoughnessTypes.roughtype_R
                    If UnitsExist(mvarRoughnessUnits) Then
                        bRefNum = AddCheckBoxGridRow(GEGrid, "Resistance", ToSTR(mvarRoughness) & " " & mvarRoughnessUnits, 0, 11)
                    Else
                        bRefNum = AddCheckBoxGridRow(GEGrid, "Resistance", unitsNotDefined, 0, 11)
                    End If

                Case Else
                    bRefNum = AddCheckBoxGridRow(GEGrid, "Roughness", GetRoughText(mvarRoughnessType), 0, 11)
            End Select


            'waveSpeed

            If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientWH Then

                ' A WavespeedSource of 0 shows "User Specified" and any other value shows
                ' "Calculated". The restraint rows below appear only for exactly 1, so other
                ' nonzero values show "Calculated" with no restraint data.
                If WavespeedSource = 0 Then
                    bRefNum = AddCheckBoxGridRow(GEGrid, "Wavespeed Source", "User Specified", 0, 136)
                Else
                    bRefNum = AddCheckBoxGridRow(GEGrid, "Wavespeed Source", "Calculated", 0, 136)
                End If

                ' The wavespeed value (field 135) is shown for every source, so a calculated
                ' wavespeed still displays the stored Wavespeed number.
                If UnitsExist(WavespeedUnits) Then
                    bRefNum = AddCheckBoxGridRow(GEGrid, "Wavespeed", ToSTR(Wavespeed) & " " & WavespeedUnits, 0, 135)
                Else
                    bRefNum = AddCheckBoxGridRow(GEGrid, "Wavespeed", unitsNotDefined, 0, 135)
                End If

                ' Only source 1 adds restraint data. The source and wavespeed rows above appear
                ' for every source.
                If WavespeedSource = 1 Then
                    ' A restraint constant of zero or less adds no row, while Restraint Type is
                    ' always listed.
                    If RestraintValue > 0 Then
                        ' The restraint constant is shown as a bare number with no unit text.
                        bRefNum = AddCheckBoxGridRow(GEGrid, "Restraint Constant", ToSTR(RestraintValue), 0, 134)
                    End If
                    ' The label uses GetRestraintText with True, while the check below compares
                    ' the text that GetRestraintText returns with False for the same restraint.
                    bRefNum = AddCheckBoxGridRow(GEGrid, "Restraint Type", GetRestraintText(RestraintType, True), 0, 133)
                    ' The rock/soil row depends on the lower-cased text of the restraint name, so
                    ' renaming those texts hides or shows the row.
                    If GetRestraintText(RestraintType, False).ToLower = "circular tunnel (lined)" Or GetRestraintText(RestraintType, False).ToLower = "buried pipe" Then
                        ' Once one of the two restraint names matches, rigidity (field 145)
                        ' follows the usual units rule.
                        If UnitsExist(RockSoilRigidityUnits) Then
                            bRefNum = AddCheckBoxGridRow(GEGrid, "Modulus of Rock/Soil Rigidity", ToSTR(RockSoilRigidity) & " " & RockSoilRigidityUnits, 0, 145)
                        Else
                            bRefNum = AddCheckBoxGridRow(GEGrid, "Modulus of Rock/Soil Rigidity", unitsNotDefined, 0, 145)
                        End If
                    End If
                End If
            End If

            'fittings and losses
            bRefNum = AddCheckBoxGridHeaderSection(GEGrid, "Fittings & Losses")
            ' The equivalent length is kept in feet and only converted for display. With a factor
            ' of 0.3048 m per ft, 100 ft would show as 30.48 meters. The combo text is refreshed,
            ' but this row passes no list.
            Select Case COMPDATA.SystemData.AltLossFactorMethod
                ' Both equivalent-length methods share this branch. The inner test only chooses
                ' metric or English display.
                Case alternateLossMethodEnum.alternateLossMethodEquivLength_English, alternateLossMethodEnum.alternateLossMethodEquivLength_Metric
                    If COMPDATA.SystemData.AltLossFactorMethod = alternateLossMethodEnum.alternateLossMethodEquivLength_Metric Then
                        vdw = UNITS.Convert_From_Feet("meters") * PipeTotalEquivLengthFeet
                        line2 = "meters"
                    Else
                        vdw = PipeTotalEquivLengthFeet
                        ' English display shows PipeTotalEquivLengthFeet unchanged, with no
                        ' conversion factor applied.
                        line2 = "feet"
                    End If
                    gePipeLossesComboText = GetGEPipeGridComboListText(0)
                    ' Shares field 13 with the Fittings & Losses row. The two never appear
                    ' together, because they sit in separate Case branches of the loss method.
                    bRefNum = AddCheckBoxGridRow(GEGrid, "Equivalent Length", ToSTR(vdw) & " " & line2, 0, 13)
                Case Else
                    ' A negative mvarLosses adds no Fittings & Losses row at all, so the section
                    ' header then stands alone.
                    If mvarLosses >= 0 Then
                        gePipeLossesComboText = GetGEPipeGridComboListText(0)
                        ' A zero mvarLosses still adds the row and shows ToSTR of 0. This row is
                        ' one of the few that passes list text.
                        bRefNum = AddCheckBoxGridRow(GEGrid, "Fittings & Losses", ToSTR(mvarLosses), 5, 13, gePipeLossesComboText)
                    End If

            End Select

            'heat transfer calculations
            If OUTPUT.IsHeatTransferModeled() Then
                ' The header is added only inside this test, so when heat transfer is not modeled,
                ' neither the header nor any heat row appears.
                bRefNum = AddCheckBoxGridHeaderSection(GEGrid, "Heat Transfer")

                ' Models 0, 1, 3 and 4 show fixed data plus the insulation block. Models 2, 5, 6
                ' and 7 show the resistance rows. Any other value adds only the section header.
                Select Case HeatTransferModel
                    ' Each heat model begins with its label row in field 25. The isothermal model
                    ' then adds ambient temperature (field 26) before the insulation block.
                    Case 1
                        bRefNum = AddCheckBoxGridRow(GEGrid, "Heat Transfer Model", "Isothermal", 0, 25)
                        If UnitsExist(mvarAmbientTemperatureUnits) Then
                            bRefNum = AddCheckBoxGridRow(GEGrid, "Ambient Temperature", ToSTR(mvarAmbientTemperature) & " " & mvarAmbientTemperatureUnits, 0, 26)
                        Else
                            bRefNum = AddCheckBoxGridRow(GEGrid, "Ambient Temperature", unitsNotDefined, 0, 26)
                        End If

                        'UA Physical insulating qualities of the wall.
                        'Heat leaving/entering flow is proportional to this value.
                        If HTResistance(3).InternalResistanceFlag = 0 And HTResistance(3).Applied <> 0 Then
                            ' HTResistance(3) supplies the insulation block for models 0, 1, 3 and
                            ' 4. A flag of 0 with a nonzero Applied means External, and a flag of
                            ' -1 means Internal. Any other flag, or an Applied of 0, shows "None".
                            ' The block is written out in each of the four cases, so a change to
                            ' it has to be repeated in every copy.
                            bRefNum = AddCheckBoxGridRow(GEGrid, "Insulation Type", "External", 0, 106)
                            ' ConductivitySourceType 0 is user data and 2 is the insulation
                            ' database. Every other value is shown as the material database and
                            ' gets no Thickness row. Thickness is joined with & rather than ToSTR,
                            ' so it uses default number formatting.
                            If HTResistance(3).ConductivitySourceType = 0 Then
                                ' Only source types 0 and 2 add a Thickness row (field 108). Every
                                ' Thickness row uses ThicknessUnits, whichever insulation it
                                ' describes.
                                bRefNum = AddCheckBoxGridRow(GEGrid, "Data Source", "User Specified", 0, 107)
                                bRefNum = AddCheckBoxGridRow(GEGrid, "Thickness", HTResistance(3).Thickness & " " & ThicknessUnits, 0, 108)
                            ElseIf HTResistance(3).ConductivitySourceType = 2 Then
                                ' The source name is placed between parentheses as is, so an empty
                                ' name leaves empty parentheses after "Insulation Database".
                                bRefNum = AddCheckBoxGridRow(GEGrid, "Data Source", "Insulation Database (" & HTResistance(3).ConductivitySourceName & ")", 0, 107)
                                bRefNum = AddCheckBoxGridRow(GEGrid, "Thickness", HTResistance(3).Thickness & " " & ThicknessUnits, 0, 108)
                            Else
                                bRefNum = AddCheckBoxGridRow(GEGrid, "Data Source", "Material Database (" & HTResistance(3).ConductivitySourceName & ")", 0, 107)
                            End If

                        ElseIf HTResistance(3).InternalResistanceFlag = -1 And HTResistance(3).Applied <> 0 Then
                            ' Internal insulation uses the same data-source rows and field ids,
                            ' 107 and 108, as the External branch above.
                            bRefNum = AddCheckBoxGridRow(GEGrid, "Insulation Type", "Internal", 0, 106)
                            If HTResistance(3).ConductivitySourceType = 0 Then
                                bRefNum = AddCheckBoxGridRow(GEGrid, "Data Source", "User Specified", 0, 107)
                                bRefNum = AddCheckBoxGridRow(GEGrid, "Thickness", HTResistance(3).Thickness & " " & ThicknessUnits, 0, 108)
                            ElseIf HTResistance(3).ConductivitySourceType = 2 Then
                                bRefNum = AddCheckBoxGridRow(GEGrid, "Data Source", "Insulation Database (" & HTResistance(3).ConductivitySourceName & ")", 0, 107)
                                bRefNum = AddCheckBoxGridRow(GEGrid, "Thickness", HTResistance(3).Thickness & " " & ThicknessUnits, 0, 108)
                            Else
                                bRefNum = AddCheckBoxGridRow(GEGrid, "Data Source", "Material Database (" & HTResistance(3).ConductivitySourceName & ")", 0, 107)
                            End If

                        Else
                            ' "None" also covers an Applied value of 0 with either flag.
                            bRefNum = AddCheckBoxGridRow(GEGrid, "Insulation Type", "None", 0, 106)
                        End If

                    ' The adiabatic model has no ambient temperature row.
                    Case 0
                        ' The adiabatic model goes straight from its label to the insulation
                        ' block.
                        bRefNum = AddCheckBoxGridRow(GEGrid, "Heat Transfer Model", "Adiabatic", 0, 25)
                        ' Same External, Internal and None test as in the isothermal case.
                        If HTResistance(3).InternalResistanceFlag = 0 And HTResistance(3).Applied <> 0 Then
                            bRefNum = AddCheckBoxGridRow(GEGrid, "Insulation Type", "External", 0, 106)
                            If HTResistance(3).ConductivitySourceType = 0 Then
                                bRefNum = AddCheckBoxGridRow(GEGrid, "Data Source", "User Specified", 0, 107)
                                bRefNum = AddCheckBoxGridRow(GEGrid, "Thickness", HTResistance(3).Thickness & " " & ThicknessUnits, 0, 108)
                            ElseIf HTResistance(3).ConductivitySourceType = 2 Then
                                bRefNum = AddCheckBoxGridRow(GEGrid, "Data Source", "Insulation Database (" & HTResistance(3).ConductivitySourceName & ")", 0, 107)
                                bRefNum = AddCheckBoxGridRow(GEGrid, "Thickness", HTResistance(3).Thickness & " " & ThicknessUnits, 0, 108)
                            Else
                                bRefNum = AddCheckBoxGridRow(GEGrid, "Data Source", "Material Database (" & HTResistance(3).ConductivitySourceName & ")", 0, 107)
                            End If

                        ElseIf HTResistance(3).InternalResistanceFlag = -1 And HTResistance(3).Applied <> 0 Then
                            bRefNum = AddCheckBoxGridRow(GEGrid, "Insulation Type", "Internal", 0, 106)
                            If HTResistance(3).ConductivitySourceType = 0 Then
                                bRefNum = AddCheckBoxGridRow(GEGrid, "Data Source", "User Specified", 0, 107)
                                bRefNum = AddCheckBoxGridRow(GEGrid, "Thickness", HTResistance(3).Thickness & " " & ThicknessUnits, 0, 108)
                            ElseIf HTResistance(3).ConductivitySourceType = 2 Then
                                bRefNum = AddCheckBoxGridRow(GEGrid, "Data Source", "Insulation Database (" & HTResistance(3).ConductivitySourceName & ")", 0, 107)
                                bRefNum = AddCheckBoxGridRow(GEGrid, "Thickness", HTResistance(3).Thickness & " " & ThicknessUnits, 0, 108)
                            Else
                                bRefNum = AddCheckBoxGridRow(GEGrid, "Data Source", "Material Database (" & HTResistance(3).ConductivitySourceName & ")", 0, 107)
                            End If
                        Else
                            bRefNum = AddCheckBoxGridRow(GEGrid, "Insulation Type", "None", 0, 106)
                        End If

                    ' Heat flux and heat rate both show U and share field 21, and only the label
                    ' tells them apart.
                    Case 3
                        ' Model 3 shows U in field 21 under the label Heat Flux, and mvarU_Units
                        ' decides whether the number appears.
                        bRefNum = AddCheckBoxGridRow(GEGrid, "Heat Transfer Model", "Constant Heat Flux", 0, 25)
                        If UnitsExist(mvarU_Units) Then
                            bRefNum = AddCheckBoxGridRow(GEGrid, "Heat Flux", ToSTR(U) & " " & mvarU_Units, 0, 21)
                        Else
                            bRefNum = AddCheckBoxGridRow(GEGrid, "Heat Flux", unitsNotDefined, 0, 21)
                        End If

                        ' Insulation block identical to the one in models 0 and 1.
                        If HTResistance(3).InternalResistanceFlag = 0 And HTResistance(3).Applied <> 0 Then
                            bRefNum = AddCheckBoxGridRow(GEGrid, "Insulation Type", "External", 0, 106)
                            If HTResistance(3).ConductivitySourceType = 0 Then
                                bRefNum = AddCheckBoxGridRow(GEGrid, "Data Source", "User Specified", 0, 107)
                                bRefNum = AddCheckBoxGridRow(GEGrid, "Thickness", HTResistance(3).Thickness & " " & ThicknessUnits, 0, 108)
                            ElseIf HTResistance(3).ConductivitySourceType = 2 Then
                                bRefNum = AddCheckBoxGridRow(GEGrid, "Data Source", "Insulation Database (" & HTResistance(3).ConductivitySourceName & ")", 0, 107)
                                bRefNum = AddCheckBoxGridRow(GEGrid, "Thickness", HTResistance(3).Thickness & " " & ThicknessUnits, 0, 108)
                            Else
                                bRefNum = AddCheckBoxGridRow(GEGrid, "Data Source", "Material Database (" & HTResistance(3).ConductivitySourceName & ")", 0, 107)
                            End If

                        ElseIf HTResistance(3).InternalResistanceFlag = -1 And HTResistance(3).Applied <> 0 Then
                            bRefNum = AddCheckBoxGridRow(GEGrid, "Insulation Type", "Internal", 0, 106)
                            If HTResistance(3).ConductivitySourceType = 0 Then
                                bRefNum = AddCheckBoxGridRow(GEGrid, "Data Source", "User Specified", 0, 107)
                                bRefNum = AddCheckBoxGridRow(GEGrid, "Thickness", HTResistance(3).Thickness & " " & ThicknessUnits, 0, 108)
                            ElseIf HTResistance(3).ConductivitySourceType = 2 Then
                                bRefNum = AddCheckBoxGridRow(GEGrid, "Data Source", "Insulation Database (" & HTResistance(3).ConductivitySourceName & ")", 0, 107)
                                bRefNum = AddCheckBoxGridRow(GEGrid, "Thickness", HTResistance(3).Thickness & " " & ThicknessUnits, 0, 108)
                            Else
                                bRefNum = AddCheckBoxGridRow(GEGrid, "Data Source", "Material Database (" & HTResistance(3).ConductivitySourceName & ")", 0, 107)
                            End If
                        Else
                            bRefNum = AddCheckBoxGridRow(GEGrid, "Insulation Type", "None", 0, 106)
                        End If

                    Case 4
                        ' Model 4 differs from model 3 only in its model label and in the Heat
                        ' Rate label.
                        bRefNum = AddCheckBoxGridRow(GEGrid, "Heat Transfer Model", "Constant Heat Rate", 0, 25)
                        If UnitsExist(mvarU_Units) Then
                            bRefNum = AddCheckBoxGridRow(GEGrid, "Heat Rate", ToSTR(U) & " " & mvarU_Units, 0, 21)
                        Else
                            bRefNum = AddCheckBoxGridRow(GEGrid, "Heat Rate", unitsNotDefined, 0, 21)
                        End If

                        ' Insulation block identical to the one in models 0, 1 and 3.
                        If HTResistance(3).InternalResistanceFlag = 0 And HTResistance(3).Applied <> 0 Then
                            bRefNum = AddCheckBoxGridRow(GEGrid, "Insulation Type", "External", 0, 106)
                            If HTResistance(3).ConductivitySourceType = 0 Then
                                bRefNum = AddCheckBoxGridRow(GEGrid, "Data Source", "User Specified", 0, 107)
                                bRefNum = AddCheckBoxGridRow(GEGrid, "Thickness", HTResistance(3).Thickness & " " & ThicknessUnits, 0, 108)
                            ElseIf HTResistance(3).ConductivitySourceType = 2 Then
                                bRefNum = AddCheckBoxGridRow(GEGrid, "Data Source", "Insulation Database (" & HTResistance(3).ConductivitySourceName & ")", 0, 107)
                                bRefNum = AddCheckBoxGridRow(GEGrid, "Thickness", HTResistance(3).Thickness & " " & ThicknessUnits, 0, 108)
                            Else
                                bRefNum = AddCheckBoxGridRow(GEGrid, "Data Source", "Material Database (" & HTResistance(3).ConductivitySourceName & ")", 0, 107)
                            End If

                        ElseIf HTResistance(3).InternalResistanceFlag = -1 And HTResistance(3).Applied <> 0 Then
                            bRefNum = AddCheckBoxGridRow(GEGrid, "Insulation Type", "Internal", 0, 106)
                            If HTResistance(3).ConductivitySourceType = 0 Then
                                bRefNum = AddCheckBoxGridRow(GEGrid, "Data Source", "User Specified", 0, 107)
                                bRefNum = AddCheckBoxGridRow(GEGrid, "Thickness", HTResistance(3).Thickness & " " & ThicknessUnits, 0, 108)
                            ElseIf HTResistance(3).ConductivitySourceType = 2 Then
                                bRefNum = AddCheckBoxGridRow(GEGrid, "Data Source", "Insulation Database (" & HTResistance(3).ConductivitySourceName & ")", 0, 107)
                                bRefNum = AddCheckBoxGridRow(GEGrid, "Thickness", HTResistance(3).Thickness & " " & ThicknessUnits, 0, 108)
                            Else
                                bRefNum = AddCheckBoxGridRow(GEGrid, "Data Source", "Material Database (" & HTResistance(3).ConductivitySourceName & ")", 0, 107)
                            End If
                        Else
                            bRefNum = AddCheckBoxGridRow(GEGrid, "Insulation Type", "None", 0, 106)
                        End If

                    ' Models 2, 5, 6 and 7 add no insulation block. Instead they list the
                    ' resistance-layer rows and then, depending on the model, ambient fluid, heat
                    ' flux or heat trace rows.
                    Case 2, 5, 6, 7
                        Select Case HeatTransferModel
                            Case 2
                                ' This inner Select only picks the model label. The rows below are
                                ' shared by models 2, 5, 6 and 7.
                                bRefNum = AddCheckBoxGridRow(GEGrid, "Heat Transfer Model", "Convective Heat Transfer", 0, 25)

                            Case 5
                                bRefNum = AddCheckBoxGridRow(GEGrid, "Heat Transfer Model", "Conv. Heat Transfer and Heat Flux", 0, 25)

                            Case 6
                                bRefNum = AddCheckBoxGridRow(GEGrid, "Heat Transfer Model", "Conv. Heat Transfer and Heat Trace", 0, 25)

                            Case 7
                                bRefNum = AddCheckBoxGridRow(GEGrid, "Heat Transfer Model", "Buried Pipe", 0, 25)

                        End Select
                        ' A buried pipe reuses the ambient temperature and its field 26 under the
                        ' label Soil Surface Temperature.
                        If HeatTransferModel = HeatTransferModelEnum.modelBuriedPipe Then
                            If UnitsExist(mvarAmbientTemperatureUnits) Then
                                bRefNum = AddCheckBoxGridRow(GEGrid, "Soil Surface Temperature", ToSTR(mvarAmbientTemperature) & " " & mvarAmbientTemperatureUnits, 0, 26)
                            Else
                                bRefNum = AddCheckBoxGridRow(GEGrid, "Soil Surface Temperature", unitsNotDefined, 0, 26)
                            End If
                        Else
                            ' Models 2, 5 and 6 show the same ambient temperature value under the
                            ' usual label, in field 26.
                            If UnitsExist(mvarAmbientTemperatureUnits) Then
                                bRefNum = AddCheckBoxGridRow(GEGrid, "Ambient Temperature", ToSTR(mvarAmbientTemperature) & " " & mvarAmbientTemperatureUnits, 0, 26)
                            Else
                                bRefNum = AddCheckBoxGridRow(GEGrid, "Ambient Temperature", unitsNotDefined, 0, 26)
                            End If
                        End If

                        'pipe heat transfer resistance qualities
                        gePipeHTFluidInternalComboText = GetGEPipeGridComboListText(1)
                        ' Every resistance-layer row uses field 70 and shows fixed "Replace
                        ' Existing ... Data" text rather than a stored value. The fourth argument
                        ' (8, 9, 11, 12 and 13, then 10 or 15) tells the layers apart. Each layer
                        ' keeps its own combo text variable, and all of them are filled from
                        ' GetGEPipeGridComboListText(1).
                        bRefNum = AddCheckBoxGridRow(GEGrid, "     Fluid Internal", "Replace Existing Fluid Internal Data", 8, 70, gePipeHTFluidInternalComboText)

                        gePipeHTPipeWallComboText = GetGEPipeGridComboListText(1)
                        ' Pipe wall layer, fourth argument 9.
                        bRefNum = AddCheckBoxGridRow(GEGrid, "     Pipe Wall", "Replace Existing Pipe Wall Data", 9, 70, gePipeHTPipeWallComboText)

                        gePipeHTInsulation1ComboText = GetGEPipeGridComboListText(1)
                        ' Insulation layers 1 to 3 follow with 11, 12 and 13. Value 10 is left for
                        ' the External row and 15 for the Soil row.
                        bRefNum = AddCheckBoxGridRow(GEGrid, "     Insulation #1", "Replace Existing Insulation #1 Data", 11, 70, gePipeHTInsulation1ComboText)

                        gePipeHTInsulation2ComboText = GetGEPipeGridComboListText(1)
                        bRefNum = AddCheckBoxGridRow(GEGrid, "     Insulation #2", "Replace Existing Insulation #2 Data", 12, 70, gePipeHTInsulation2ComboText)
                        gePipeHTInsulation3ComboText = GetGEPipeGridComboListText(1)
                        bRefNum = AddCheckBoxGridRow(GEGrid, "     Insulation #3", "Replace Existing Insulation #3 Data", 13, 70, gePipeHTInsulation3ComboText)
                        'calculation model string
                        gePipeHTExternalComboText = GetGEPipeGridComboListText(1)
                        ' For a buried pipe the Soil row (fourth argument 15) takes the place of
                        ' the External row (10). The depth is read from HTResistance(6).Thickness,
                        ' the same slot that holds the external data otherwise.
                        If HeatTransferModel = HeatTransferModelEnum.modelBuriedPipe Then
                            ' Uses the gePipeHTExternalComboText value set just before the If,
                            ' under the Soil label.
                            bRefNum = AddCheckBoxGridRow(GEGrid, "     Soil", "Replace Existing Soil Data", 15, 70, gePipeHTExternalComboText)
                            If UnitsExist(PipeSoilDepthUnits) Then
                                ' The depth row uses field 143 and the PipeSoilDepthUnits units
                                ' field.
                                bRefNum = AddCheckBoxGridRow(GEGrid, "Buried Pipe Depth", ToSTR(HTResistance(6).Thickness) & " " & PipeSoilDepthUnits, 0, 143)
                            Else
                                bRefNum = AddCheckBoxGridRow(GEGrid, "Buried Pipe Depth", unitsNotDefined, 0, 143)
                            End If
                        Else
                            ' The External branch sets gePipeHTExternalComboText again, with the
                            ' same argument, before adding its row.
                            gePipeHTExternalComboText = GetGEPipeGridComboListText(1)
                            ' External row, fourth argument 10. The ambient-fluid rows that follow
                            ' read HTResistance(6), the same slot that holds the buried depth in
                            ' the other branch.
                            bRefNum = AddCheckBoxGridRow(GEGrid, "     External", "Replace Existing External Data", 10, 70, gePipeHTExternalComboText)
                            ' The ambient-fluid rows appear only when the external resistance has
                            ' a nonzero ConductivitySourceType. Its ConvectionCoeff, rounded by
                            ' NearInteger, then works as a selector: 0 adds the velocity row and
                            ' any other value shows only the fluid name.
                            If HTResistance(6).ConductivitySourceType <> 0 Then
                                Dim nValue As Integer
                                With HTResistance(6)
                                    ' The NearInteger result, called with True, is the only input
                                    ' to the Select below.
                                    nValue = NearInteger(.ConvectionCoeff, True)
                                End With

                                Select Case nValue
                                    Case 0
                                        ' Both branches show AmbientFluidName in field 142. Only
                                        ' the 0 branch adds the velocity row, in field 141.
                                        bRefNum = AddCheckBoxGridRow(GEGrid, "Ambient Fluid", AmbientFluidName, 0, 142)
                                        If UnitsExist(AmbientFluidVelocityUnits) Then
                                            bRefNum = AddCheckBoxGridRow(GEGrid, "Ambient Fluid Velocity", ToSTR(AmbientFluidVelocity) & " " & AmbientFluidVelocityUnits, 0, 141)
                                        Else
                                            bRefNum = AddCheckBoxGridRow(GEGrid, "Ambient Fluid Velocity", unitsNotDefined, 0, 141)
                                        End If
                                    Case Else
                                        bRefNum = AddCheckBoxGridRow(GEGrid, "Ambient Fluid", AmbientFluidName, 0, 142)
                                End Select

                            End If

                        End If

                        'heat flux with convection
                        If HeatTransferModel = HeatTransferModelEnum.modelConstantHeatTransferAndFlux Then
                            ' Model 5 adds heat flux with convection in field 27. The value is
                            ' joined with & rather than ToSTR, so it uses default number
                            ' formatting.
                            If UnitsExist(mvarHeatFluxWithConvectionUnits) Then
                                bRefNum = AddCheckBoxGridRow(GEGrid, "Heat Flux", mvarHeatFluxWithConvection & " " & mvarHeatFluxWithConvectionUnits, 0, 27)
                            Else
                                bRefNum = AddCheckBoxGridRow(GEGrid, "Heat Flux", unitsNotDefined, 0, 27)
                            End If
                        End If

                        'heat trace data
                        If HeatTransferModel = HeatTransferModelEnum.modelHeatTransferAndHeatTrace Then
                            ' The Flux trace type reuses the convective heat flux value, under
                            ' field 144.
                            If TraceType = TraceTypeEnum.Flux Then
                                ' Trace type is shown in field 146 for both trace branches.
                                bRefNum = AddCheckBoxGridRow(GEGrid, "Trace Type", "Flux", 0, 146)
                                If UnitsExist(mvarHeatFluxWithConvectionUnits) Then
                                    ' Shows the same value and units as model 5's Heat Flux row,
                                    ' here in field 144, and is also joined with & rather than
                                    ' ToSTR.
                                    bRefNum = AddCheckBoxGridRow(GEGrid, "Heat Trace Flux", mvarHeatFluxWithConvection & " " & mvarHeatFluxWithConvectionUnits, 0, 144)
                                Else
                                    bRefNum = AddCheckBoxGridRow(GEGrid, "Heat Trace Flux", unitsNotDefined, 0, 144)
                                End If
                            Else
                                ' Every TraceType other than Flux is shown as "Power And Number
                                ' Turns", with power and turn rows.
                                bRefNum = AddCheckBoxGridRow(GEGrid, "Trace Type", "Power And Number Turns", 0, 146)
                                If UnitsExist(PowerPerLenUnits) Then
                                    ' Power per length uses field 147 and default & formatting.
                                    bRefNum = AddCheckBoxGridRow(GEGrid, "Heat Trace Power per Length", PowerPerLen & " " & PowerPerLenUnits, 0, 147)
                                Else
                                    bRefNum = AddCheckBoxGridRow(GEGrid, "Heat Trace Power per Length", unitsNotDefined, 0, 147)
                                End If

                                If UnitsExist(NumTurnsPerLenUnits) Then
                                    ' " turns/" goes between the value and the units, so 3 turns
                                    ' with units "ft" reads "3 turns/ft". This row uses field 148.
                                    bRefNum = AddCheckBoxGridRow(GEGrid, "Number Turns per Length", NumTurnsPerLen & " turns/" & NumTurnsPerLenUnits, 0, 148)
                                Else
                                    bRefNum = AddCheckBoxGridRow(GEGrid, "Number Turns per Length", unitsNotDefined, 0, 148)
                                End If
                            End If
                        End If
                End Select
            End If
            'DESIGN ALERTS
            bRefNum = AddCheckBoxGridHeaderSection(GEGrid, "Design Alerts")
            ' The list text is fetched before either branch, so both versions of the Design Alerts
            ' row carry the same list.
            gePipeDesignLimitsComboText = GetGEPipeGridComboListText(0)
            ' Zero alerts shows "(none)", and 3 shows "( 3 defined )".
            If NumDesignAlerts = 0 Then
                ' Design alerts use fourth argument 4 and field 52, whether or not any alerts are
                ' defined.
                bRefNum = AddCheckBoxGridRow(GEGrid, "Design Alerts", "(none)", 4, 52, gePipeDesignLimitsComboText)
            Else
                bRefNum = AddCheckBoxGridRow(GEGrid, "Design Alerts", "( " & ToSTR(NumDesignAlerts) & " defined )", 4, 52, gePipeDesignLimitsComboText)
            End If

            'OTHER DATA
            bRefNum = AddCheckBoxGridHeaderSection(GEGrid, "Optional")
            ' Fetches the list text for Show on Workspace. UnitsString is cleared next, so the
            ' label text starts empty.
            gePipeShowOnWorkspaceComboText = GetGEPipeGridComboListText(0)
            UnitsString = ""
            ' Workspace labels come from PipeObj(0). A ShowNameNum of 0 shows "No Label Text".
            ' Otherwise flags 1, 2, 4 and 8 add Number, Name, Size and Schedule in that order,
            ' comma-separated: flags 1 and 4 give "Number, Size". If no flag is set, the value is
            ' empty.
            With PipeObj(0)
                If .ShowNameNum = 0 Then
                    UnitsString = UnitsString & "No Label Text"
                Else
                    _temp_Notes = ""
                    ' Number is added first with no separator. Each later flag prefixes ", " only
                    ' when some text is already present.
                    If .IsTextShownOnWksp(1) Then _temp_Notes = "Number"
                    If .IsTextShownOnWksp(2) Then
                        If Not String.IsNullOrEmpty(_temp_Notes) Then _temp_Notes = _temp_Notes & ", "
                        _temp_Notes = _temp_Notes & "Name"
                    End If
                    If .IsTextShownOnWksp(4) Then
                        If Not String.IsNullOrEmpty(_temp_Notes) Then _temp_Notes = _temp_Notes & ", "
                        _temp_Notes = _temp_Notes & "Size"
                    End If
                    If .IsTextShownOnWksp(8) Then
                        If Not String.IsNullOrEmpty(_temp_Notes) Then _temp_Notes = _temp_Notes & ", "
                        _temp_Notes = _temp_Notes & "Schedule"
                    End If
                    UnitsString = UnitsString & _temp_Notes
                End If
            End With
            ' Uses fourth argument 2 and field 2. With all four flags set, the value reads
            ' "Number, Name, Size, Schedule".
            bRefNum = AddCheckBoxGridRow(GEGrid, "Show on Workspace", UnitsString, 2, 2, gePipeShowOnWorkspaceComboText)
            ' Special conditions other than 0 and 1 add no row.
            Select Case SpecialCondition
                ' Both shown states use field 3.
                Case 0
                    bRefNum = AddCheckBoxGridRow(GEGrid, "Special Condition", "None", 0, 3)
                Case 1
                    bRefNum = AddCheckBoxGridRow(GEGrid, "Special Condition", "Closed", 0, 3)
            End Select

            ' Initial Flow is the one row in this section with fourth argument 1. Its list text is
            ' fetched just before the row.
            gePipeInitialFlowComboText = GetGEPipeGridComboListText(0)
            If UnitsExist(InitialFlowUnits) Then
                ' Field 28, following the usual units rule.
                bRefNum = AddCheckBoxGridRow(GEGrid, "Initial Flow", ToSTR(InitialFlow) & " " & InitialFlowUnits, 1, 28, gePipeInitialFlowComboText)
            Else
                bRefNum = AddCheckBoxGridRow(GEGrid, "Initial Flow", unitsNotDefined, 1, 28, gePipeInitialFlowComboText)
            End If

            ' The design factor comes from the diaInput entry and is shown bare through ToSTR in
            ' field 53.
            bRefNum = AddCheckBoxGridRow(GEGrid, "Design Factor", ToSTR(DesignFactor(diaChangeEnum.diaInput)), 0, 53)

            ' Design factor for losses, field 54, shown without units.
            bRefNum = AddCheckBoxGridRow(GEGrid, "Design Factor For Losses", ToSTR(DesignFactorLosses), 0, 54)

            ' The heat-transfer design factor is listed only when heat transfer is modeled,
            ' matching the section above.
            If OUTPUT.IsHeatTransferModeled() Then
                ' Heat transfer design factor, field 51.
                bRefNum = AddCheckBoxGridRow(GEGrid, "Design Factor Heat Transfer", ToSTR(DesignFactorHeatTransfer), 0, 51)
            End If

            ' The parallel pipe count is shown as a bare number in field 12.
            bRefNum = AddCheckBoxGridRow(GEGrid, "Number of Parallel Pipes", ToSTR(NumParallelPipes), 0, 12)

            ' Only Color.Empty counts as the workspace default. Any set color shows "User
            ' defined", even one that matches the default.
            If PipeColor = System.Drawing.Color.Empty Then
                ' Both pipe color texts use field 75. The color value itself is never shown.
                bRefNum = AddCheckBoxGridRow(GEGrid, "Pipe Color", "Workspace default", 0, 75)
            Else
                bRefNum = AddCheckBoxGridRow(GEGrid, "Pipe Color", "User defined", 0, 75)
            End If

            ' -1 marks the workspace default thickness.
            If PipeThickness = -1 Then
                ' Any value other than -1, including 0, is shown as a number through ToSTR in
                ' field 77.
                bRefNum = AddCheckBoxGridRow(GEGrid, "Pipe Thickness", "Workspace default", 0, 77)
            Else
                bRefNum = AddCheckBoxGridRow(GEGrid, "Pipe Thickness", ToSTR(PipeThickness), 0, 77)
            End If

            'COST DATA
            If Optimization.ShowFullCostInfo() Then
                ' The Cost header and the rows in the next block are gated by the same
                ' ShowFullCostInfo call, so they appear or disappear together.
                bRefNum = AddCheckBoxGridHeaderSection(GEGrid, "Cost")
                ' Only optimApplyCostDB counts as Included. Every other flag shows "Not Included"
                ' in field 30.
                Select Case mvarOptimizeFlag
                    Case OptimizeFlagEnum.optimApplyCostDB
                        bRefNum = AddCheckBoxGridRow(GEGrid, "Cost Report", "Included", 0, 30)
                    Case Else
                        bRefNum = AddCheckBoxGridRow(GEGrid, "Cost Report", "Not Included", 0, 30)
                End Select
            End If

            If Optimization.ShowFullCostInfo() Then
                gePipeCostDBComboText = GetGEPipeGridComboListText(0)
                ' "All Connected" takes precedence over the count of selected databases.
                If IsAllCostDBsSelected() Then
                    ' All three Cost Database rows use fourth argument 14 and field 34.
                    bRefNum = AddCheckBoxGridRow(GEGrid, "Cost Database", "All Connected", 14, 34, gePipeCostDBComboText)
                Else
                    If mvarNumCostDBsUsed > 0 Then
                        ' A count of 2 shows "2 Selected". Zero or a negative count falls through
                        ' to "None".
                        bRefNum = AddCheckBoxGridRow(GEGrid, "Cost Database", ToSTR(mvarNumCostDBsUsed) & " Selected", 14, 34, gePipeCostDBComboText)
                    Else
                        bRefNum = AddCheckBoxGridRow(GEGrid, "Cost Database", "None", 14, 34, gePipeCostDBComboText)
                    End If
                End If

                ' The multiplier arrays are 1-based, and the loop runs zero times when
                ' mvarNumCostMults is 0. With "Percent" units a value of 10 shows as "10%".
                For i = 1 To mvarNumCostMults
                    Dim strText As String
                    ' The same mvarCostMultUnits string is tested for every multiplier, so either
                    ' all values get a "%" suffix or none do. The test is a plain comparison
                    ' against the exact text "Percent".
                    If mvarCostMultUnits = "Percent" Then
                        strText = ToSTR(mvarCostMultValue(i)) & "%"
                    Else
                        strText = ToSTR(mvarCostMultValue(i))
                    End If
                    Dim fieldId As Integer
                    Dim labelText As String
                    ' Type 0 is labelled directly as Fittings/Losses in field 36. Material,
                    ' installation and maintenance take their names from GetObjectiveCostTypeName
                    ' and use fields 35, 37 and 38.
                    Select Case mvarCostMultType(i)
                        Case 0
                            fieldId = 36
                            labelText = "Fittings/Losses Cost Multiplier"
                        Case optobjCostTypeEnum.optobjCostTypeMaterial
                            fieldId = 35
                            labelText = Optimization.GetObjectiveCostTypeName(mvarCostMultType(i), False) & " Cost Multiplier"
                        Case optobjCostTypeEnum.optobjCostTypeInstallation
                            fieldId = 37
                            labelText = Optimization.GetObjectiveCostTypeName(mvarCostMultType(i), False) & " Cost Multiplier"
                        Case optobjCostTypeEnum.optobjCostTypeMaintenance
                            fieldId = 38
                            labelText = Optimization.GetObjectiveCostTypeName(mvarCostMultType(i), False) & " Cost Multiplier"
                    End Select
                    ' Every multiplier row passes 0 as the fourth argument and no list text.
                    bRefNum = AddCheckBoxGridRow(GEGrid, labelText, strText, 0, fieldId)
                Next i

                ' -9999 marks an unset service start and is shown as "None".
                If ServiceStart <> -9999 Then
                    ' Start and end share ServiceUnits, so a start whose ToSTR text is "5", with
                    ' units "years", reads "5 years".
                    bRefNum = AddCheckBoxGridRow(GEGrid, "Service Duration Start", ToSTR(ServiceStart) & " " & ServiceUnits, 0, 101)
                Else
                    bRefNum = AddCheckBoxGridRow(GEGrid, "Service Duration Start", "None", 0, 101)
                End If

                ' -9999 likewise marks an unset service end.
                If ServiceEnd <> -9999 Then
                    bRefNum = AddCheckBoxGridRow(GEGrid, "Service Duration End", ToSTR(ServiceEnd) & " " & ServiceUnits, 0, 102)
                Else
                    bRefNum = AddCheckBoxGridRow(GEGrid, "Service Duration End", "None", 0, 102)
                End If
            End If

            'pipe Notes
            bRefNum = AddCheckBoxGridHeaderSection(GEGrid, "Notes")
            ' The notes list text is fetched just before the Notes row.
            gePipeNotesComboText = GetGEPipeGridComboListText(0)

            ' The notes text itself is never shown. Any non-empty notes show "New Notes".
            If EmptyString(PipeObj(0).Notes) Then UnitsString = "No Notes" Else UnitsString = "New Notes"
            ' The Notes row uses fourth argument 3 and field 98.
            bRefNum = AddCheckBoxGridRow(GEGrid, "Notes", UnitsString, 3, 98, gePipeNotesComboText)

            ' Column widths are set after all rows are added. Columns 0 and 1 are kept narrow, and
            ' 2 to 4 hold the label and value text.
            .ColWidth(0) = 100
            .ColWidth(1) = 100
            .ColWidth(2) = 1700
            .ColWidth(3) = 2500
            .ColWidth(4) = 2000
        End With

        ' Always returns False, whatever rows were added. The bRefNum results of the individual
        ' rows are never combined into it.
        Return False

    End Function
#End Region 'General EditGrid Routines ***
#End Region 'CLASS FEATURE ROUTINES
#End Region 'CLASS DECLARES

#Region "SUBROUTINES NEEDED ONLY AS PUBLIC SHELLS"
#End Region 'SUBROUTINES NEEDED ONLY AS PUBLIC SHELLS

End Class
