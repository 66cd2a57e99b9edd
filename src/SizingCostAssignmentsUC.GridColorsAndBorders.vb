' Paints the background colours and draws the cell borders of the GRD_SizeCostAssignments grid,
' choosing a layout from a sizecostTypeEnum value: pipes, pumps and control valves together, or
' any other type, junctions among them. The two header methods work on the fixed rows 0 to 2, and
' the two row methods work on one data row at a time. Colours come from
' COMPDATA.SizingPrefs.SizingColors, and ControlPaint.Light and LightLight make them paler for
' deeper header rows and data cells. Column positions are read from shared grdcol fields, which
' must match the grid's current columns before any of these methods runs.
Partial Friend Class SizingCostAssignmentsUC
    Inherits System.Windows.Forms.UserControl

    ' GRID column references:

    '--------------------------------------------------------------------------------------------------------
    ' Set the colors for the column and row headers
    '--------------------------------------------------------------------------------------------------------
    Private Sub SetGridHeaderColors(ByRef LocalObjectType As sizecostTypeEnum)

        Dim Ncols As Integer
        Dim NumCSG As Integer

        ' Header header colors:
        With GRD_SizeCostAssignments
            ' Row 0 is filled light gray from column 0 to the last column (Cols - 1) first. The
            ' later calls overwrite parts of rows 1 and 2, so this blanket fill has to stay ahead
            ' of them.
            SetGridFixedBackColor(GRD_SizeCostAssignments, Color.LightGray, 0, 0, 0, .Cols - 1)
            Select Case LocalObjectType
                Case sizecostTypeEnum.sizecostPipes
                    ' Second level color (n/az):
                    ' Third level color:
                    NumCSG = GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeCommonSize)
                    ' The single "individual" column gets the not-in-group colour in row 1 only.
                    SetGridFixedBackColor(GRD_SizeCostAssignments, COMPDATA.SizingPrefs.SizingColors(sizingColorsEnum.sizingColorNotInGroup), 1, grdcolIndidual, 1, grdcolIndidual)
                    ' Skipping this with no groups keeps the end column (start + NumCSG - 1) from
                    ' falling left of the start. With grdcolStartGroupNames = 5 and NumCSG = 3,
                    ' columns 5 to 7 get the full group colour in row 1 and a lighter one in row
                    ' 2.
                    If NumCSG > 0 Then
                        SetGridFixedBackColor(GRD_SizeCostAssignments, COMPDATA.SizingPrefs.SizingColors(sizingColorsEnum.sizingColorCSG), 1, grdcolStartGroupNames, 1, grdcolStartGroupNames + NumCSG - 1)
                        SetGridFixedBackColor(GRD_SizeCostAssignments, ControlPaint.Light(COMPDATA.SizingPrefs.SizingColors(sizingColorsEnum.sizingColorCSG)), 2, grdcolStartGroupNames, 2, grdcolStartGroupNames + NumCSG - 1)
                    End If
                Case sizecostTypeEnum.sizecostPumps, sizecostTypeEnum.sizecostCVs
                    If LocalObjectType = sizecostTypeEnum.sizecostPumps Then
                        ' Pumps:
                        Ncols = GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeMaxCostPumpMaterial)
                        Ncols = Ncols + GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeMaxCostPumpInstall)
                        Ncols = Ncols + GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeMaxCostPumpMaint)
                    ElseIf LocalObjectType = sizecostTypeEnum.sizecostCVs Then
                        ' Control Valves:
                        Ncols = GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeMaxCostCVMaterial)
                        Ncols = Ncols + GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeMaxCostCVInstall)
                        Ncols = Ncols + GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeMaxCostCVMaint)
                    End If

                    ' Row 1 takes the group colour from the material section to the last column.
                    ' Row 2 is then coloured per section: the lead column of material,
                    ' installation and maintenance gets the not-in-group colour, and the rest of
                    ' that section gets the lightened group colour.
                    SetGridFixedBackColor(GRD_SizeCostAssignments, COMPDATA.SizingPrefs.SizingColors(sizingColorsEnum.sizingColorCSG), 1, grdcolMaterialStart, 1, GRD_SizeCostAssignments.Cols - 1)
                    SetGridFixedBackColor(GRD_SizeCostAssignments, COMPDATA.SizingPrefs.SizingColors(sizingColorsEnum.sizingColorNotInGroup), 2, grdcolMaterialStart)
                    ' When installation starts right after the material lead column, the material
                    ' section has no group columns and this range would be empty. For example,
                    ' with material at 4 and installation at 7, columns 5 and 6 are lightened.
                    If grdcolMaterialStart + 1 <> grdcolInstallationStart Then
                        SetGridFixedBackColor(GRD_SizeCostAssignments, ControlPaint.Light(COMPDATA.SizingPrefs.SizingColors(sizingColorsEnum.sizingColorCSG)), 2, grdcolMaterialStart + 1, 2, grdcolInstallationStart - 1)
                    End If
                    SetGridFixedBackColor(GRD_SizeCostAssignments, COMPDATA.SizingPrefs.SizingColors(sizingColorsEnum.sizingColorNotInGroup), 2, grdcolInstallationStart)
                    ' The same adjacency test as for material, applied to the installation
                    ' section, which ends just before grdcolMaintenanceStart.
                    If grdcolInstallationStart + 1 <> grdcolMaintenanceStart Then
                        SetGridFixedBackColor(GRD_SizeCostAssignments, ControlPaint.Light(COMPDATA.SizingPrefs.SizingColors(sizingColorsEnum.sizingColorCSG)), 2, grdcolInstallationStart + 1, 2, grdcolMaintenanceStart - 1)
                    End If
                    SetGridFixedBackColor(GRD_SizeCostAssignments, COMPDATA.SizingPrefs.SizingColors(sizingColorsEnum.sizingColorNotInGroup), 2, grdcolMaintenanceStart)
                    ' The maintenance section runs to the grid's end. Cols is a count, so the last
                    ' index is Cols - 1, and a lead column that is itself the last column leaves
                    ' nothing to lighten.
                    If grdcolMaintenanceStart + 1 <> .Cols Then
                        SetGridFixedBackColor(GRD_SizeCostAssignments, ControlPaint.Light(COMPDATA.SizingPrefs.SizingColors(sizingColorsEnum.sizingColorCSG)), 2, grdcolMaintenanceStart + 1, 2, .Cols - 1)
                    End If
            End Select

            ' Third level color:
            Select Case LocalObjectType
                ' For pipes, the sized block spans grdcolSizeObject through
                ' grdcolSizeObjIgnoreExisting in rows 1 and 2, with row 2 lighter. The two
                ' don't-size columns share one colour in row 1 and are split into cost-only and
                ' not-sized in row 2.
                Case sizecostTypeEnum.sizecostPipes
                    SetGridFixedBackColor(GRD_SizeCostAssignments, COMPDATA.SizingPrefs.SizingColors(sizingColorsEnum.sizingColorSized), 1, grdcolSizeObject, 1, grdcolSizeObjIgnoreExisting)
                    SetGridFixedBackColor(GRD_SizeCostAssignments, ControlPaint.Light(COMPDATA.SizingPrefs.SizingColors(sizingColorsEnum.sizingColorSized)), 2, grdcolSizeObject, 2, grdcolSizeObjIgnoreExisting)

                    SetGridFixedBackColor(GRD_SizeCostAssignments, ControlPaint.Light(COMPDATA.SizingPrefs.SizingColors(sizingColorsEnum.sizingColorNotSized)), 1, grdcolDontSizeIncCost, 1, grdcolDontSizeNoCost)
                    SetGridFixedBackColor(GRD_SizeCostAssignments, ControlPaint.LightLight(COMPDATA.SizingPrefs.SizingColors(sizingColorsEnum.sizingColorCostOnly)), 2, grdcolDontSizeIncCost)
                    SetGridFixedBackColor(GRD_SizeCostAssignments, ControlPaint.LightLight(COMPDATA.SizingPrefs.SizingColors(sizingColorsEnum.sizingColorNotSized)), 2, grdcolDontSizeNoCost)
                ' Pumps and control valves also fall into this branch, so their size and
                ' don't-size headers are coloured in row 1 only, one column each.
                Case Else
                    SetGridFixedBackColor(GRD_SizeCostAssignments, COMPDATA.SizingPrefs.SizingColors(sizingColorsEnum.sizingColorSized), 1, grdcolSizeObject)
                    SetGridFixedBackColor(GRD_SizeCostAssignments, ControlPaint.Light(COMPDATA.SizingPrefs.SizingColors(sizingColorsEnum.sizingColorCostOnly)), 1, grdcolDontSizeIncCost)
                    SetGridFixedBackColor(GRD_SizeCostAssignments, ControlPaint.Light(COMPDATA.SizingPrefs.SizingColors(sizingColorsEnum.sizingColorNotSized)), 1, grdcolDontSizeNoCost)
            End Select
        End With
    End Sub
    '--------------------------------------------------------------------------------------------------------
    ' Set the colors for a grid row
    '--------------------------------------------------------------------------------------------------------
    Private Sub SetGridRowColors(ByRef LocalObjectType As sizecostTypeEnum, ByRef irow As Integer)

        ' Fixed at True and compared against the row's selection flag below.
        Dim GreySelect As Boolean = True
        Dim NumCSG As Integer
        ' The flag is read once from GridSelectionArray, so irow must lie within that array's
        ' bounds as well as the grid's rows.
        Dim bSelected As Boolean = GridSelectionArray(irow)

        ' An unselected row gets its type's pale colours. A selected row skips all of that and is
        ' painted over in the caption colour instead.
        If bSelected = False Then
            With GRD_SizeCostAssignments
                Select Case LocalObjectType
                    Case sizecostTypeEnum.sizecostPipes
                        NumCSG = GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeCommonSize)

                        ' The object-type cell uses the grid's own fixed back colour, so it looks
                        ' like part of the header rather than a data cell.
                        SetGridCellColor(GRD_SizeCostAssignments, .BackColorFixed, irow, grdcolObjType, irow, grdcolObjType)
                        SetGridCellColor(GRD_SizeCostAssignments, ControlPaint.LightLight(COMPDATA.SizingPrefs.SizingColors(sizingColorsEnum.sizingColorNotInGroup)), irow, grdcolIndidual, irow, grdcolIndidual)
                        ' The group cells run from grdcolStartGroupNames to grdcolStartGroupNames
                        ' + NumCSG - 1, the same span the header colours in rows 1 and 2.
                        SetGridCellColor(GRD_SizeCostAssignments, ControlPaint.LightLight(COMPDATA.SizingPrefs.SizingColors(sizingColorsEnum.sizingColorCSG)), irow, grdcolStartGroupNames, irow, grdcolStartGroupNames + NumCSG - 1)
                        SetGridCellColor(GRD_SizeCostAssignments, ControlPaint.LightLight(COMPDATA.SizingPrefs.SizingColors(sizingColorsEnum.sizingColorSized)), irow, grdcolSizeObject, irow, grdcolSizeObjIgnoreExisting)
                        SetGridCellColor(GRD_SizeCostAssignments, ControlPaint.LightLight(COMPDATA.SizingPrefs.SizingColors(sizingColorsEnum.sizingColorCostOnly)), irow, grdcolDontSizeIncCost)
                        SetGridCellColor(GRD_SizeCostAssignments, ControlPaint.LightLight(COMPDATA.SizingPrefs.SizingColors(sizingColorsEnum.sizingColorNotSized)), irow, grdcolDontSizeNoCost)
                        ' Column 0 of the row, its row header, is reset to the system control
                        ' colour.
                        SetGridFixedBackColor(GRD_SizeCostAssignments, System.Drawing.SystemColors.Control, irow, 0)
                    Case sizecostTypeEnum.sizecostPumps, sizecostTypeEnum.sizecostCVs
                        ' The lead column of each cost section uses Light, and the group columns
                        ' after it use LightLight, so the lead column stays darker than its
                        ' neighbours. The adjacency tests are the same ones used for the header.
                        SetGridCellColor(GRD_SizeCostAssignments, ControlPaint.Light(COMPDATA.SizingPrefs.SizingColors(sizingColorsEnum.sizingColorNotInGroup)), irow, grdcolMaterialStart)
                        If grdcolMaterialStart + 1 <> grdcolInstallationStart Then
                            SetGridCellColor(GRD_SizeCostAssignments, ControlPaint.LightLight(COMPDATA.SizingPrefs.SizingColors(sizingColorsEnum.sizingColorCSG)), irow, grdcolMaterialStart + 1, irow, grdcolInstallationStart - 1)
                        End If
                        SetGridCellColor(GRD_SizeCostAssignments, ControlPaint.Light(COMPDATA.SizingPrefs.SizingColors(sizingColorsEnum.sizingColorNotInGroup)), irow, grdcolInstallationStart)
                        If grdcolInstallationStart + 1 <> grdcolMaintenanceStart Then
                            SetGridCellColor(GRD_SizeCostAssignments, ControlPaint.LightLight(COMPDATA.SizingPrefs.SizingColors(sizingColorsEnum.sizingColorCSG)), irow, grdcolInstallationStart + 1, irow, grdcolMaintenanceStart - 1)
                        End If
                        SetGridCellColor(GRD_SizeCostAssignments, ControlPaint.Light(COMPDATA.SizingPrefs.SizingColors(sizingColorsEnum.sizingColorNotInGroup)), irow, grdcolMaintenanceStart)
                        If grdcolMaintenanceStart + 1 <> GRD_SizeCostAssignments.Cols Then
                            SetGridCellColor(GRD_SizeCostAssignments, ControlPaint.LightLight(COMPDATA.SizingPrefs.SizingColors(sizingColorsEnum.sizingColorCSG)), irow, grdcolMaintenanceStart + 1, irow, GRD_SizeCostAssignments.Cols - 1)
                        End If
                        ' The three sizing columns here are single columns, matching the Case Else
                        ' header layout used for pumps and control valves.
                        SetGridCellColor(GRD_SizeCostAssignments, ControlPaint.LightLight(COMPDATA.SizingPrefs.SizingColors(sizingColorsEnum.sizingColorSized)), irow, grdcolSizeObject)
                        SetGridCellColor(GRD_SizeCostAssignments, ControlPaint.LightLight(COMPDATA.SizingPrefs.SizingColors(sizingColorsEnum.sizingColorCostOnly)), irow, grdcolDontSizeIncCost)
                        SetGridCellColor(GRD_SizeCostAssignments, ControlPaint.LightLight(COMPDATA.SizingPrefs.SizingColors(sizingColorsEnum.sizingColorNotSized)), irow, grdcolDontSizeNoCost)
                        SetGridFixedBackColor(GRD_SizeCostAssignments, System.Drawing.SystemColors.Control, irow, 0)

                    ' Other types have two object columns, grdcolObjType and the one after it.
                    ' Both are painted with the fixed colour here, and their fixed back colour is
                    ' reset in the last two calls of this branch.
                    Case Else
                        SetGridCellColor(GRD_SizeCostAssignments, .BackColorFixed, irow, grdcolObjType, irow, grdcolObjType + 1)
                        SetGridCellColor(GRD_SizeCostAssignments, ControlPaint.LightLight(COMPDATA.SizingPrefs.SizingColors(sizingColorsEnum.sizingColorSized)), irow, grdcolSizeObject)
                        SetGridCellColor(GRD_SizeCostAssignments, ControlPaint.LightLight(COMPDATA.SizingPrefs.SizingColors(sizingColorsEnum.sizingColorCostOnly)), irow, grdcolDontSizeIncCost)
                        SetGridCellColor(GRD_SizeCostAssignments, ControlPaint.LightLight(COMPDATA.SizingPrefs.SizingColors(sizingColorsEnum.sizingColorNotSized)), irow, grdcolDontSizeNoCost)
                        SetGridFixedBackColor(GRD_SizeCostAssignments, System.Drawing.SystemColors.Control, irow, 0)
                        SetGridFixedBackColor(GRD_SizeCostAssignments, System.Drawing.SystemColors.Control, irow, grdcolObjType + 1)
                End Select
            End With
        Else
            ' Inside this branch bSelected is True and GreySelect is True, so the test always
            ' passes.
            If bSelected = GreySelect Then
                With GRD_SizeCostAssignments
                    ' The highlight covers grdcolObjType through the last column, and the fixed
                    ' colour at grdcolObjType is set to match. Junctions also have their second
                    ' object column highlighted.
                    SetGridCellColor(GRD_SizeCostAssignments, System.Drawing.SystemColors.ActiveCaption, irow, grdcolObjType, irow, GRD_SizeCostAssignments.Cols - 1)
                    SetGridFixedBackColor(GRD_SizeCostAssignments, System.Drawing.SystemColors.ActiveCaption, irow, grdcolObjType)
                    If LocalObjectType = sizecostTypeEnum.sizecostJcts Then
                        SetGridFixedBackColor(GRD_SizeCostAssignments, System.Drawing.SystemColors.ActiveCaption, irow, grdcolObjType + 1)
                    End If
                End With
            End If
        End If
    End Sub
    '--------------------------------------------------------------------------------------------------------
    ' Set the Cell borders for the column and row headers
    '--------------------------------------------------------------------------------------------------------
    Private Sub SetGridHeaderBorders(ByRef LocalObjectType As sizecostTypeEnum)

        Dim NumCSG As Integer
        Dim NumDontSize As Integer
        Dim icol As Integer
        Dim i As Integer

        With GRD_SizeCostAssignments
            ' Main Pipe Objects:
            .DrawBottomBorder(0, grdcolObjType, 1)
            ' The object-type header borders are drawn here for every type. The pipe and
            ' pump/valve branches repeat these same calls, and Case Else draws grdcolObjType's
            ' right border again with a different last argument and adds one at grdcolObjType + 1.
            .DrawRightBorder(0, grdcolObjType, 3)

            ' Following are unique to each type (pipes, pumps and control valves):
            Select Case LocalObjectType
                Case sizecostTypeEnum.sizecostPipes
                    ' P/J/V/CV type object:
                    .DrawBottomBorder(0, grdcolObjType, 1)
                    .DrawRightBorder(0, grdcolObjType, 3)

                    ' Individual size names:
                    NumCSG = GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeCommonSize)
                    ' The individual column gets right and bottom borders in row 0 and row 1.
                    .DrawRightBorder(0, grdcolIndidual, 1)
                    .DrawBottomBorder(0, grdcolIndidual, 1)
                    .DrawRightBorder(1, grdcolIndidual, 2, grdcolIndidual, 1)
                    .DrawBottomBorder(1, grdcolIndidual, 1)
                    ' Group borders are drawn only when common-size groups exist, which matches
                    ' the colour guard in SetGridHeaderColors.
                    If NumCSG > 0 Then
                        .DrawRightBorder(1, grdcolStartGroupNames, 1, grdcolStartGroupNames, 1)
                        .DrawBottomBorder(1, grdcolStartGroupNames, 1, grdcolStartGroupNames + NumCSG - 1, 1)
                        ' Starting one column left of the first group makes the first row-2 right
                        ' border fall between the individual column and the first group. The loop
                        ' runs COMPDATA.WkspGroups.NumGroups times. For example, with a start of 5
                        ' and 3 groups, borders land after columns 4, 5 and 6.
                        icol = grdcolStartGroupNames - 1
                        For i = 1 To COMPDATA.WkspGroups.NumGroups
                            .DrawRightBorder(2, icol, 1)
                            icol = icol + 1
                        Next i
                    End If

                Case sizecostTypeEnum.sizecostPumps, sizecostTypeEnum.sizecostCVs
                    ' P/J/V/CV type object:
                    .DrawBottomBorder(0, grdcolObjType, 1)
                    .DrawRightBorder(0, grdcolObjType, 3)

                    ' Material Start:
                    .DrawRightBorder(0, grdcolMaterialStart, 1)
                    .DrawBottomBorder(0, grdcolMaterialStart, 1)
                    If LocalObjectType = sizecostTypeEnum.sizecostPumps Then
                        ' Pumps:
                        NumDontSize = GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeMaxCostPumpMaterial)
                    ElseIf LocalObjectType = sizecostTypeEnum.sizecostCVs Then
                        ' Control Valves:
                        NumDontSize = GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeMaxCostCVMaterial)
                    End If
                    .DrawRightBorder(1, grdcolMaterialStart, 1)
                    .DrawBottomBorder(1, grdcolMaterialStart, 1)
                    ' The loop is inclusive at both ends, so it draws NumDontSize + 1 right
                    ' borders: one after the lead column and one after each group column. With a
                    ' start of 4 and 2 groups, borders go after columns 4, 5 and 6.
                    For icol = grdcolMaterialStart To grdcolMaterialStart + NumDontSize Step 1
                        .DrawRightBorder(2, icol, 1)
                    Next icol

                    ' Pump/CV Align: Install:
                    If LocalObjectType = sizecostTypeEnum.sizecostPumps Then
                        ' The installation section repeats the material pattern using its own
                        ' group count.
                        NumDontSize = GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeMaxCostPumpInstall)
                    ElseIf LocalObjectType = sizecostTypeEnum.sizecostCVs Then
                        NumDontSize = GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeMaxCostCVInstall)
                    End If
                    .DrawRightBorder(1, grdcolInstallationStart, 1)
                    .DrawBottomBorder(1, grdcolInstallationStart, 1)
                    ' With installation at 7 and 1 group, row-2 borders go after columns 7 and 8.
                    For icol = grdcolInstallationStart To grdcolInstallationStart + NumDontSize Step 1
                        .DrawRightBorder(2, icol, 1)
                    Next icol

                    ' Pump/CV Align: Maint:
                    If LocalObjectType = sizecostTypeEnum.sizecostPumps Then
                        ' The maintenance section uses the same pattern with the maintenance group
                        ' count, measured from grdcolMaintenanceStart.
                        NumDontSize = GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeMaxCostPumpMaint)
                    ElseIf LocalObjectType = sizecostTypeEnum.sizecostCVs Then
                        NumDontSize = GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeMaxCostCVMaint)
                    End If
                    .DrawRightBorder(1, grdcolMaintenanceStart, 1)
                    .DrawBottomBorder(1, grdcolMaintenanceStart, 1)
                    For icol = grdcolMaintenanceStart To grdcolMaintenanceStart + NumDontSize Step 1
                        .DrawRightBorder(2, icol, 1)
                    Next icol
                ' Other types get a right border after each of the two object columns, with
                ' different last arguments for the two.
                Case Else
                    ' P/J/V/CV type object:
                    .DrawRightBorder(0, grdcolObjType, 1)
                    .DrawRightBorder(0, grdcolObjType + 1, 3)
            End Select

            ' Size Object - Only pipe & Valves can be sized:
            Select Case LocalObjectType
                ' Junctions get a size-column right border with a different last argument than
                ' every other type; the bottom border is the same.
                Case sizecostTypeEnum.sizecostJcts
                    ' Do not allow them to be sized:
                    .DrawRightBorder(0, grdcolSizeObject, 1)
                    .DrawBottomBorder(0, grdcolSizeObject, 1)
                Case Else
                    ' Size:
                    .DrawRightBorder(0, grdcolSizeObject, 3)
                    .DrawBottomBorder(0, grdcolSizeObject, 1)
            End Select

            ' DO NOT size - Cost Only & Not Sized Objects:
            Select Case LocalObjectType
                ' For pipes, the sized block (grdcolSizeObject to grdcolSizeObjIgnoreExisting) and
                ' the don't-size block (grdcolDontSizeIncCost to grdcolDontSizeNoCost) each get a
                ' row-1 heading border and row-2 column dividers with a bottom line spanning the
                ' block.
                Case sizecostTypeEnum.sizecostPipes
                    .DrawRightBorder(1, grdcolSizeObject, 1)
                    .DrawBottomBorder(1, grdcolSizeObject, 1)

                    .DrawRightBorder(2, grdcolSizeObject, 1)
                    .DrawRightBorder(2, grdcolSizeObjIgnoreExisting, 1)
                    .DrawBottomBorder(2, grdcolSizeObject, 2, grdcolSizeObjIgnoreExisting, 1)

                    .DrawRightBorder(1, grdcolDontSizeIncCost, 3)
                    .DrawBottomBorder(1, grdcolDontSizeIncCost, 1)

                    .DrawRightBorder(2, grdcolDontSizeIncCost, 1)
                    .DrawRightBorder(2, grdcolDontSizeNoCost, 3)
                    .DrawBottomBorder(2, grdcolDontSizeIncCost, 2, grdcolDontSizeNoCost, 1)
                ' Pumps and control valves draw only vertical dividers here. One bottom border
                ' call then spans row 1 from grdcolSizeObject to grdcolDontSizeNoCost.
                Case sizecostTypeEnum.sizecostPumps, sizecostTypeEnum.sizecostCVs
                    ' Sized pipes:
                    .DrawRightBorder(1, grdcolSizeObject, 1)
                    .DrawRightBorder(2, grdcolSizeObjIgnoreExisting, 1)

                    ' Not Sized pipes:
                    .DrawRightBorder(2, grdcolDontSizeIncCost, 1)
                    .DrawRightBorder(2, grdcolDontSizeNoCost, 3)

                    ' horizontal line:
                    .DrawBottomBorder(1, grdcolSizeObject, 1, grdcolDontSizeNoCost, -2)
                ' Other types get row-1 dividers after each of the three sizing columns, plus the
                ' same row-1 span as pumps.
                Case Else
                    ' Sized & Not Sized and No Cost objects:
                    .DrawRightBorder(1, grdcolSizeObject, 1)
                    .DrawRightBorder(1, grdcolDontSizeIncCost, 1)
                    .DrawRightBorder(1, grdcolDontSizeNoCost, 2)

                    ' horizontal line:
                    .DrawBottomBorder(1, grdcolSizeObject, 1, grdcolDontSizeNoCost, -2)
            End Select

            ' Horizontal Lines for the banners on the left:
            Select Case LocalObjectType
                ' The final horizontal lines close off each layout's header: below row 2 for
                ' pipes, below row 0 on the left and row 2 on the right for pumps and valves, and
                ' below row 0 for the two object columns of other types.
                Case sizecostTypeEnum.sizecostPipes
                    .DrawBottomBorder(1, grdcolIndidual, -2)
                    .DrawBottomBorder(2, grdcolObjType, 2, grdcolDontSizeNoCost, -2)

                Case sizecostTypeEnum.sizecostPumps, sizecostTypeEnum.sizecostCVs
                    .DrawBottomBorder(0, grdcolObjType, 0, 0, -2)
                    .DrawBottomBorder(2, grdcolMaterialStart, 2, .Cols - 1, -2)
                Case Else
                    .DrawBottomBorder(0, grdcolObjType, 0, grdcolObjType + 1, -2)
            End Select

        End With
    End Sub

    '--------------------------------------------------------------------------------------------------------
    ' Set the Cell borders for a grid row
    '--------------------------------------------------------------------------------------------------------
    Private Sub SetGridRowBorders(ByRef LocalObjectType As sizecostTypeEnum, ByRef irow As Integer)

        ' Each data row gets vertical dividers matching its header layout. Pumps and control
        ' valves use left borders at the installation and maintenance starts to separate the cost
        ' sections. Every type finishes with a right border on the last column.
        With GRD_SizeCostAssignments
            Select Case LocalObjectType
                Case sizecostTypeEnum.sizecostPipes
                    .DrawRightBorder(irow, grdcolObjType, 3)
                    .DrawRightBorder(irow, grdcolDontSizeNoCost, 3)
                    .DrawRightBorder(irow, grdcolIndidual, 1)
                    .DrawRightBorder(irow, grdcolSizeObjIgnoreExisting, 1)
                Case sizecostTypeEnum.sizecostPumps, sizecostTypeEnum.sizecostCVs
                    .DrawRightBorder(irow, grdcolObjType, 3)
                    .DrawRightBorder(irow, grdcolDontSizeNoCost, 3)
                    'Big lines:
                    .DrawLeftBorder(irow, grdcolInstallationStart, 1)
                    .DrawLeftBorder(irow, grdcolMaintenanceStart, 1)
                Case Else
                    .DrawRightBorder(irow, grdcolObjType, 1)
                    .DrawRightBorder(irow, grdcolObjType + 1, 3)
            End Select
            ' Default for common size groups rows:
            .DrawRightBorder(irow, .Cols - 1, 1)
        End With
    End Sub


End Class
