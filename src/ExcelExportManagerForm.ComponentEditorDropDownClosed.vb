' Reacts when the user closes the in-cell combo editor on the export grid: the chosen item is
' written to the cell being edited, and the rest of that row is brought back into agreement with
' it. Each grid cell holds both display text and an integer key set through CommonControls, and
' the code reads the keys of the source (column 2), object type (3), object name (4), parameter
' (5) and units (6) to decide what to reset. Before branching, it works out default parameter and
' units values for the row's object as it stood on entry, and several branches use these to
' replace placeholder text. A change in an earlier column can reset every later column of the row,
' so the effect of a source change is the widest and a parameter change only touches the units.
' Source and object-type changes also recompute the end cell in column 9 and may recolor the
' example grid, and every path past the early exits finishes by autosizing the columns.
Partial Friend Class ExcelExportManagerForm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Runs each time the list closes, whether or not the user picked a different item; the text
    ''' comparison further down stops the routine when the choice matches what the cell already
    ''' shows.
    ''' </summary>
    Private Sub CMB_ComponentEditor_DropDownClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMB_ComponentEditor.DropDownClosed

        ' Defaults for the parameter name, parameter key, units text and units key, set once in
        ' the first pass below for the row's type and object on entry. For cost reports and the
        ' listed graph types the first pass sets nothing, so these keep their language defaults of
        ' Nothing and 0.
        Dim strParam As String
        Dim lngParam As Integer
        Dim strUnits As String
        Dim lngUnits As Integer

        ' SelectedItem can be Nothing when the list closes without a pick. With items present, the
        ' first one is selected so the rest of the routine has a value to work with; with an empty
        ' list the grid is left untouched.
        If CMB_ComponentEditor.SelectedItem Is Nothing Then
            If CMB_ComponentEditor.Items.Count > 0 Then
                'automatically set to first in list (this happens in some instances)
                CMB_ComponentEditor.SelectedIndex = 0
            Else
                Exit Sub
            End If
        End If

        ' The chosen text becomes the new cell text. ArrayIndex is the item's position in the
        ' list, and the source branch uses it directly as the new source key, so the order of the
        ' source list must match the keys 0 to 5.
        Dim strTemp As String = CMB_ComponentEditor.SelectedItem.ToString()

        Dim ArrayIndex As Integer = CMB_ComponentEditor.SelectedIndex

        ' FilledRow and FilledCol name the grid cell the editor was shown over; they must be set
        ' before the list closes, since every write below goes to this row.
        Dim intRow As Integer = FilledRow
        Dim intColumn As Integer = FilledCol

        'a quick first check to see if the value is even different
        If strTemp = GRD_ExportObjs.TextMatrix(intRow, intColumn) Then
            ' Leaving here also skips the end-cell check and the column autosizing, so picking the
            ' same item again has no side effects at all.
            Exit Sub
        Else
            ' The text is written first, so every later read of this cell's text sees the new
            ' choice. The cell's integer key is not touched here; it keeps the old value until the
            ' branch for this column stores the new one.
            GRD_ExportObjs.TextMatrix(intRow, intColumn) = strTemp
        End If

        'update all relevant variables based on this one initial change

        Dim intObjType As COMPDATA.objtypesEnum = CommonControls.GetGridCellDataInteger(GRD_ExportObjs, intRow, 3)

        ' First pass: work out default parameter and units values for every type that is neither a
        ' cost report nor one of the listed graph types.
        Select Case intObjType

            'COST REPORTS
            Case COMPDATA.objtypesEnum.objtypeCostReport

            'GRAPH LISTS
            Case COMPDATA.objtypesEnum.objtypeProfileGraph, _
                 COMPDATA.objtypesEnum.objTypePumpSystemCurveGraph, _
                COMPDATA.objtypesEnum.objtypeSlurrySystemCurveGraph, _
                COMPDATA.objtypesEnum.objtypeForceGraph, _
                 COMPDATA.objtypesEnum.objtypePFAGraph, _
                 COMPDATA.objtypesEnum.objtypeXTSTransientGraph, _
                 COMPDATA.objtypesEnum.objtypeTransientPipeGraph, _
                 COMPDATA.objtypesEnum.objtypeTransientJctGraph

            'TABULAR REPORTS
            Case Else


                ' Object key as it stands before this change. In the object-name branch the new
                ' key has not been stored yet, so the defaults are looked up for the previously
                ' chosen object.
                Dim intObjName As Integer = CommonControls.GetGridCellDataInteger(GRD_ExportObjs, intRow, 4)


                ' For type keys 42 and 43, an object key of -1000, -999 or -1 is replaced with the
                ' key of the type's first object, so the lookups below run for a real object.
                ' Example: a row showing ALL_STRING with key -1000 gets its default parameter and
                ' units from the first object of its type.
                Select Case CommonControls.GetGridCellDataInteger(GRD_ExportObjs, intRow, 3)
                    Case 42, 43
                        Select Case intObjName
                            Case -1000, -999, -1
                                'set to valid type
                                intObjName = GetKeyFromObject(intObjType, _
                                                          GetFirstObject(intObjType))
                        End Select
                End Select

                ' Object key -99999 skips the lookups; the four defaults take the fixed values
                ' -99999 and -999, with the numbers converted to text for the two String
                ' variables.
                If intObjName = -99999 Then
                    strParam = -99999
                    lngParam = -999
                    strUnits = -999
                    lngUnits = -999

                Else
                    'get variables to be used for this routine
                    strParam = GetFirstParameter(intObjType, intObjName)
                    ' Each lookup feeds the next: the parameter key picks the preferred units
                    ' text, and that text together with type, parameter and object gives the units
                    ' key, so these calls must stay in this order.
                    lngParam = GetFirstParamaterID(intObjType, intObjName)
                    strUnits = GetPreferredParameterUnits(intObjType, lngParam, intObjName)
                    lngUnits = GetUnitsKeyFromString(strUnits, intObjType, lngParam, intObjName)
                End If

        End Select

        ' Second pass: dispatch on the column the editor covered. Every write pairs text through
        ' TextMatrix with an integer key through SetGridCellDataInteger; ALL_STRING always goes
        ' with -1000, and NA_STRING with -999 in the units column or -9999 in the type and object
        ' columns.
        Select Case intColumn
            Case 2 'source changed?
                ' Old source key, captured before any branch overwrites it; it drives the checkbox
                ' reset after the branch. Each branch stores its ArrayIndex as the new key only at
                ' its end, so the nested reads of column 2 inside the branches also see the old
                ' source.
                Dim lngOldSource As Integer = CommonControls.GetGridCellDataInteger(GRD_ExportObjs, intRow, 2)

                Select Case ArrayIndex
                    ' New source 0. Coming from source 4 or 5, the row is rebuilt around object
                    ' type key 2; from any other source, only the cells the row's current type
                    ' needs are filled in.
                    Case 0

                        Select Case CommonControls.GetGridCellDataInteger(GRD_ExportObjs, intRow, 2)
                            Case 4, 5
                                'IF SOURCE CHANGED, CHANGE OBJTYPE SO THAT IT IS NOT ALL OBJECTS
                                GRD_ExportObjs.TextMatrix(intRow, 3) = GetSourceFromKey(2, CExcelExportManager.ExportTypeEnum.grdExportTypeSingleValue)
                                ' The label comes from GetSourceFromKey with the single-value
                                ' export type, and key 2 is stored beside it so that later reads
                                ' of column 3 see the new type.
                                CommonControls.SetGridCellDataInteger(GRD_ExportObjs, 2, intRow, 3)

                                If NoObjectExistsForObjectType(intRow) = False Then 'short circuit needed

                                    ' The steps below run in a fixed order: first object of type
                                    ' 2, that object's key read back from the cell, its first
                                    ' parameter and key, then the preferred units and their key.
                                    ' Each step reads the key the previous step stored, so moving
                                    ' a write later would feed a stale key to the next lookup.
                                    Dim lngObjType As Integer = 2
                                    GRD_ExportObjs.TextMatrix(intRow, 4) = GetFirstObject(lngObjType)
                                    ' GetFirstObject is called twice, once for the text and once
                                    ' inside GetKeyFromObject for the key; the two calls must
                                    ' return the same name for text and key to agree.
                                    CommonControls.SetGridCellDataInteger(GRD_ExportObjs, GetKeyFromObject(lngObjType, GetFirstObject(lngObjType)), intRow, 4)

                                    ' Reading the key back from the cell, instead of reusing the
                                    ' computed value, makes the following lookups use exactly what
                                    ' was stored.
                                    Dim lngObjName As Integer = CommonControls.GetGridCellDataInteger(GRD_ExportObjs, intRow, 4)

                                    'CHANGE THE PARAMETER ALSO
                                    GRD_ExportObjs.TextMatrix(intRow, 5) = GetFirstParameter(lngObjType, lngObjName)
                                    CommonControls.SetGridCellDataInteger(GRD_ExportObjs, GetFirstParamaterID(lngObjType, lngObjName), intRow, 5)

                                    Dim lngTempParamID As Integer = CommonControls.GetGridCellDataInteger(GRD_ExportObjs, intRow, 5)

                                    Dim strTempUnits As String = GetPreferredParameterUnits(lngObjType, lngTempParamID, lngObjName)
                                    ' Units text and key are derived from the same parameter and
                                    ' object, so the units cell's text and key stay a matched
                                    ' pair.
                                    Dim lngTempUnits As Integer = GetUnitsKeyFromString(strTempUnits, lngObjType, lngTempParamID, lngObjName)

                                    GRD_ExportObjs.TextMatrix(intRow, 6) = strTempUnits
                                    CommonControls.SetGridCellDataInteger(GRD_ExportObjs, lngTempUnits, intRow, 6)

                                End If

                            ' Any other old source: adjust only what the row's current type needs,
                            ' and only when objects of that type exist.
                            Case Else
                                If NoObjectExistsForObjectType(intRow) = False Then 'short circuit needed
                                    Select Case intObjType

                                        'EMPTY CELL CHANGES (IF COST CHANGED FROM ENTIRE REPORT TO SINGLE VALUE)
                                        Case COMPDATA.objtypesEnum.objtypeCostReport

                                            ' A cost report row becomes a single-value row of type
                                            ' key 2 and is filled with that type's first object,
                                            ' first parameter and preferred units, in the same
                                            ' order as the source 4 or 5 path above.
                                            GRD_ExportObjs.TextMatrix(intRow, 3) = GetSourceFromKey(2, CExcelExportManager.ExportTypeEnum.grdExportTypeSingleValue)
                                            CommonControls.SetGridCellDataInteger(GRD_ExportObjs, 2, intRow, 3)

                                            Dim lngObjType As Integer = 2

                                            GRD_ExportObjs.TextMatrix(intRow, 4) = GetFirstObject(lngObjType)
                                            CommonControls.SetGridCellDataInteger(GRD_ExportObjs, GetKeyFromObject(lngObjType, GetFirstObject(lngObjType)), intRow, 4)

                                            Dim lngObjName As Integer = CommonControls.GetGridCellDataInteger(GRD_ExportObjs, intRow, 4)

                                            'CHANGE THE PARAMETER ALSO
                                            GRD_ExportObjs.TextMatrix(intRow, 5) = GetFirstParameter(lngObjType, lngObjName)
                                            CommonControls.SetGridCellDataInteger(GRD_ExportObjs, GetFirstParamaterID(lngObjType, lngObjName), intRow, 5)

                                            Dim lngTempParamID As Integer = CommonControls.GetGridCellDataInteger(GRD_ExportObjs, intRow, 5)

                                            Dim strTempUnits As String = GetPreferredParameterUnits(lngObjType, lngTempParamID, lngObjName)
                                            Dim lngTempUnits As Integer = GetUnitsKeyFromString(strTempUnits, lngObjType, lngTempParamID, lngObjName)

                                            GRD_ExportObjs.TextMatrix(intRow, 6) = strTempUnits
                                            CommonControls.SetGridCellDataInteger(GRD_ExportObjs, lngTempUnits, intRow, 6)

                                        ' Sizing design-requirement types: only cells that
                                        ' currently show ALL_STRING are replaced with concrete
                                        ' choices; cells already holding a specific value keep it.
                                        Case COMPDATA.objtypesEnum.objtypeSizingPipeDesignReq, COMPDATA.objtypesEnum.objtypeSizingJctDesignReq, _
                                            COMPDATA.objtypesEnum.objtypeSizingPumpDesignReq, COMPDATA.objtypesEnum.objtypeSizingControlValveDesignReq

                                            'IF BOTH CHANGED TO ALL, SET THE FIRST ONES
                                            If GRD_ExportObjs.TextMatrix(intRow, 4) = CExcelExportManager.ALL_STRING Then
                                                GRD_ExportObjs.TextMatrix(intRow, 4) = GetFirstObject(intObjType)
                                                CommonControls.SetGridCellDataInteger(GRD_ExportObjs, GetKeyFromObject(intObjType, GetFirstObject(intObjType)), intRow, 4)
                                            End If

                                            If GRD_ExportObjs.TextMatrix(intRow, 5) = CExcelExportManager.ALL_STRING Then
                                                Dim lngObjName As Integer = CommonControls.GetGridCellDataInteger(GRD_ExportObjs, intRow, 4)
                                                ' GetSizingDesignReqsParams runs for the object key,
                                                ' with its result unused, before the first-parameter
                                                ' lookup; each sizing branch in this routine that
                                                ' sets a first parameter keeps this order.
                                                GetSizingDesignReqsParams(intObjType, lngObjName)
                                                'Set the first parameter
                                                GRD_ExportObjs.TextMatrix(intRow, 5) = GetFirstParameter(intObjType, lngObjName)
                                                CommonControls.SetGridCellDataInteger(GRD_ExportObjs, GetFirstParamaterID(intObjType, lngObjName), intRow, 5)
                                            End If

                                            If GRD_ExportObjs.TextMatrix(intRow, 6) = CExcelExportManager.ALL_STRING Then
                                                'Set to first unit
                                                Dim lngTempUnits As Integer = 1
                                                ' The units key is fixed at 1 instead of being
                                                ' looked up; the units text comes from
                                                ' GetSizingUnitString, given the parameter key from
                                                ' column 5 and the object key from column 4.
                                                Dim lngUnitSystem As Integer = CommonControls.GetGridCellDataInteger(GRD_ExportObjs, intRow, 4)

                                                GRD_ExportObjs.TextMatrix(intRow, 6) = GetSizingUnitString(intObjType, CommonControls.GetGridCellDataInteger(GRD_ExportObjs, intRow, 5), lngUnitSystem)
                                                CommonControls.SetGridCellDataInteger(GRD_ExportObjs, lngTempUnits, intRow, 6)
                                            End If


                                        ' Other types: ALL_STRING cells in columns 4 to 6 become
                                        ' the type's first object and the first-pass defaults;
                                        ' concrete values are left alone.
                                        Case Else
                                            If GRD_ExportObjs.TextMatrix(intRow, 4) = CExcelExportManager.ALL_STRING Then
                                                GRD_ExportObjs.TextMatrix(intRow, 4) = GetFirstObject(intObjType)
                                                CommonControls.SetGridCellDataInteger(GRD_ExportObjs, GetKeyFromObject(intObjType, GetFirstObject(intObjType)), intRow, 4)
                                            End If

                                            If GRD_ExportObjs.TextMatrix(intRow, 5) = CExcelExportManager.ALL_STRING Then
                                                ' strParam and lngParam are the first-pass defaults,
                                                ' computed for the row's type and object as they
                                                ' were on entry.
                                                GRD_ExportObjs.TextMatrix(intRow, 5) = strParam
                                                CommonControls.SetGridCellDataInteger(GRD_ExportObjs, lngParam, intRow, 5)
                                            End If

                                            If GRD_ExportObjs.TextMatrix(intRow, 6) = CExcelExportManager.ALL_STRING Then
                                                GRD_ExportObjs.TextMatrix(intRow, 6) = strUnits
                                                CommonControls.SetGridCellDataInteger(GRD_ExportObjs, lngUnits, intRow, 6)
                                            End If
                                    End Select
                                End If
                        End Select

                        ' Store the new source key 0 only now, after the nested reads above have
                        ' used the old one.
                        CommonControls.SetGridCellDataInteger(GRD_ExportObjs, 0, intRow, 2)

                    ' New source 1. Coming from source 4 or 5, the row becomes type key 2 with
                    ' every object selected; otherwise the outcome depends on the row's type key.
                    Case 1

                        Select Case CommonControls.GetGridCellDataInteger(GRD_ExportObjs, intRow, 2)
                            Case 4, 5
                                GRD_ExportObjs.TextMatrix(intRow, 3) = GetSourceFromKey(2, CExcelExportManager.ExportTypeEnum.grdExportTypeSingleValue)
                                CommonControls.SetGridCellDataInteger(GRD_ExportObjs, 2, intRow, 3)

                                Dim lngObjType As Integer = 2

                                If NoObjectExistsForObjectType(intRow) = False Then
                                    GRD_ExportObjs.TextMatrix(intRow, 4) = CExcelExportManager.ALL_STRING
                                    ' With object key -1000, the first-parameter and units lookups
                                    ' below run for the all-objects key instead of a specific
                                    ' object.
                                    CommonControls.SetGridCellDataInteger(GRD_ExportObjs, -1000, intRow, 4)

                                    Dim lngObjName As Integer = CommonControls.GetGridCellDataInteger(GRD_ExportObjs, intRow, 4)

                                    GRD_ExportObjs.TextMatrix(intRow, 5) = GetFirstParameter(lngObjType, lngObjName)
                                    CommonControls.SetGridCellDataInteger(GRD_ExportObjs, GetFirstParamaterID(lngObjType, lngObjName), intRow, 5)

                                    Dim lngTempParamID As Integer = CommonControls.GetGridCellDataInteger(GRD_ExportObjs, intRow, 5)

                                    Dim strTempUnits As String = GetPreferredParameterUnits(lngObjType, lngTempParamID, lngObjName)
                                    Dim lngTempUnits As Integer = GetUnitsKeyFromString(strTempUnits, lngObjType, lngTempParamID, lngObjName)

                                    GRD_ExportObjs.TextMatrix(intRow, 6) = strTempUnits
                                    CommonControls.SetGridCellDataInteger(GRD_ExportObjs, lngTempUnits, intRow, 6)
                                End If
                            ' Other old sources: type key 43 and the value held by
                            ' SPREADSHEETCONTROLMINHEIGHT set all three trailing columns to
                            ' ALL_STRING, key 24 sets the object to ALL_STRING and picks a first
                            ' parameter, keys 57 and 58 become a concrete type 2 row, and any
                            ' other key sets the object to ALL_STRING and fills only placeholder
                            ' parameter and units cells.
                            Case Else
                                If NoObjectExistsForObjectType(intRow) = False Then
                                    Select Case CommonControls.GetGridCellDataInteger(GRD_ExportObjs, intRow, 3)
                                        Case 43, SPREADSHEETCONTROLMINHEIGHT
                                            GRD_ExportObjs.TextMatrix(intRow, 4) = CExcelExportManager.ALL_STRING
                                            CommonControls.SetGridCellDataInteger(GRD_ExportObjs, -1000, intRow, 4)
                                            GRD_ExportObjs.TextMatrix(intRow, 5) = CExcelExportManager.ALL_STRING
                                            CommonControls.SetGridCellDataInteger(GRD_ExportObjs, -1000, intRow, 5)
                                            GRD_ExportObjs.TextMatrix(intRow, 6) = CExcelExportManager.ALL_STRING
                                            CommonControls.SetGridCellDataInteger(GRD_ExportObjs, -1000, intRow, 6)
                                        ' For type key 24 the units column is not written, so the
                                        ' units the row already had stay in place.
                                        Case 24
                                            GRD_ExportObjs.TextMatrix(intRow, 4) = CExcelExportManager.ALL_STRING
                                            CommonControls.SetGridCellDataInteger(GRD_ExportObjs, -1000, intRow, 4)
                                            Dim lngObjName As Integer = CommonControls.GetGridCellDataInteger(GRD_ExportObjs, intRow, 4)
                                            GRD_ExportObjs.TextMatrix(intRow, 5) = GetFirstParameter(intObjType, lngObjName)
                                            CommonControls.SetGridCellDataInteger(GRD_ExportObjs, GetFirstParamaterID(intObjType, lngObjName), intRow, 5)

                                        Case 57, 58
                                            GRD_ExportObjs.TextMatrix(intRow, 3) = GetSourceFromKey(2, CExcelExportManager.ExportTypeEnum.grdExportTypeSingleValue)
                                            CommonControls.SetGridCellDataInteger(GRD_ExportObjs, 2, intRow, 3)

                                            Dim lngObjType As Integer = 2

                                            ' As in the other type 2 conversions, the object is
                                            ' set before the parameter and the parameter before
                                            ' the units, each read back from its cell.
                                            GRD_ExportObjs.TextMatrix(intRow, 4) = GetFirstObject(lngObjType)
                                            CommonControls.SetGridCellDataInteger(GRD_ExportObjs, GetKeyFromObject(lngObjType, GetFirstObject(lngObjType)), intRow, 4)

                                            Dim lngObjName As Integer = CommonControls.GetGridCellDataInteger(GRD_ExportObjs, intRow, 4)

                                            'CHANGE THE PARAMETER ALSO
                                            GRD_ExportObjs.TextMatrix(intRow, 5) = GetFirstParameter(lngObjType, lngObjName)
                                            CommonControls.SetGridCellDataInteger(GRD_ExportObjs, GetFirstParamaterID(lngObjType, lngObjName), intRow, 5)

                                            Dim lngTempParamID As Integer = CommonControls.GetGridCellDataInteger(GRD_ExportObjs, intRow, 5)

                                            Dim strTempUnits As String = GetPreferredParameterUnits(lngObjType, lngTempParamID, lngObjName)
                                            Dim lngTempUnits As Integer = GetUnitsKeyFromString(strTempUnits, lngObjType, lngTempParamID, lngObjName)

                                            GRD_ExportObjs.TextMatrix(intRow, 6) = strTempUnits
                                            CommonControls.SetGridCellDataInteger(GRD_ExportObjs, lngTempUnits, intRow, 6)
                                        ' The object always becomes ALL_STRING here, while
                                        ' parameter and units are filled from the first-pass
                                        ' defaults only where they show ALL_STRING.
                                        Case Else
                                            GRD_ExportObjs.TextMatrix(intRow, 4) = CExcelExportManager.ALL_STRING
                                            CommonControls.SetGridCellDataInteger(GRD_ExportObjs, -1000, intRow, 4)

                                            If GRD_ExportObjs.TextMatrix(intRow, 5) = CExcelExportManager.ALL_STRING Then
                                                GRD_ExportObjs.TextMatrix(intRow, 5) = strParam
                                                CommonControls.SetGridCellDataInteger(GRD_ExportObjs, lngParam, intRow, 5)
                                            End If

                                            If GRD_ExportObjs.TextMatrix(intRow, 6) = CExcelExportManager.ALL_STRING Then
                                                GRD_ExportObjs.TextMatrix(intRow, 6) = strUnits
                                                CommonControls.SetGridCellDataInteger(GRD_ExportObjs, lngUnits, intRow, 6)
                                            End If

                                    End Select
                                End If
                        End Select

                        ' Record the new source key 1.
                        CommonControls.SetGridCellDataInteger(GRD_ExportObjs, 1, intRow, 2)

                    ' New source 2. Type keys 42 and 43 keep their type and only swap ALL_STRING
                    ' cells for concrete defaults; any other type, when objects exist, ends with
                    ' ALL_STRING in both parameter and units.
                    Case 2

                        Select Case CommonControls.GetGridCellDataInteger(GRD_ExportObjs, intRow, 3)
                            Case 42, 43
                                If NoObjectExistsForObjectType(intRow) = False Then
                                    If GRD_ExportObjs.TextMatrix(intRow, 4) = CExcelExportManager.ALL_STRING Then
                                        GRD_ExportObjs.TextMatrix(intRow, 4) = GetFirstObject(intObjType)
                                        CommonControls.SetGridCellDataInteger(GRD_ExportObjs, GetKeyFromObject(intObjType, GetFirstObject(intObjType)), intRow, 4)
                                    End If

                                    If GRD_ExportObjs.TextMatrix(intRow, 5) = CExcelExportManager.ALL_STRING Then
                                        GRD_ExportObjs.TextMatrix(intRow, 5) = strParam
                                        CommonControls.SetGridCellDataInteger(GRD_ExportObjs, lngParam, intRow, 5)
                                    End If

                                    If GRD_ExportObjs.TextMatrix(intRow, 6) = CExcelExportManager.ALL_STRING Then
                                        GRD_ExportObjs.TextMatrix(intRow, 6) = strUnits
                                        CommonControls.SetGridCellDataInteger(GRD_ExportObjs, lngUnits, intRow, 6)
                                    End If
                                End If
                            Case Else
                                ' Nested on the old source: coming from 4 or 5, the type becomes
                                ' key 2 labeled with the row export type, and the object becomes
                                ' that type's first object.
                                Select Case CommonControls.GetGridCellDataInteger(GRD_ExportObjs, intRow, 2)
                                    Case 4, 5
                                        GRD_ExportObjs.TextMatrix(intRow, 3) = GetSourceFromKey(2, CExcelExportManager.ExportTypeEnum.grdExportTypeRow)
                                        CommonControls.SetGridCellDataInteger(GRD_ExportObjs, 2, intRow, 3)
                                        Dim lngObjType As Integer = 2
                                        GRD_ExportObjs.TextMatrix(intRow, 4) = GetFirstObject(lngObjType)
                                        CommonControls.SetGridCellDataInteger(GRD_ExportObjs, GetKeyFromObject(lngObjType, GetFirstObject(lngObjType)), intRow, 4)
                                    Case Else
                                        Select Case intObjType
                                            ' A cost report is likewise relabeled as type key 2
                                            ' with the row export type, and the object text
                                            ' becomes the first pipe object's name.
                                            Case COMPDATA.objtypesEnum.objtypeCostReport
                                                GRD_ExportObjs.TextMatrix(intRow, 3) = GetSourceFromKey(2, CExcelExportManager.ExportTypeEnum.grdExportTypeRow)
                                                CommonControls.SetGridCellDataInteger(GRD_ExportObjs, 2, intRow, 3)
                                                Dim intPipeType As COMPDATA.objtypesEnum = COMPDATA.objtypesEnum.objtypePipe
                                                GRD_ExportObjs.TextMatrix(intRow, 4) = GetFirstObject(intPipeType)
                                            Case Else
                                                ' Any other type keeps a concrete object and only
                                                ' turns an ALL_STRING object into the type's first
                                                ' object.
                                                If GRD_ExportObjs.TextMatrix(intRow, 4) = CExcelExportManager.ALL_STRING Then
                                                    GRD_ExportObjs.TextMatrix(intRow, 4) = GetFirstObject(intObjType)
                                                    CommonControls.SetGridCellDataInteger(GRD_ExportObjs, GetKeyFromObject(intObjType, GetFirstObject(intObjType)), intRow, 4)
                                                End If
                                        End Select
                                End Select

                                ' Runs for every type outside 42 and 43 after the object handling
                                ' above, so those rows end with ALL_STRING parameters and units
                                ' unless the type has no objects.
                                If NoObjectExistsForObjectType(intRow) = False Then
                                    GRD_ExportObjs.TextMatrix(intRow, 5) = CExcelExportManager.ALL_STRING
                                    CommonControls.SetGridCellDataInteger(GRD_ExportObjs, -1000, intRow, 5)
                                    GRD_ExportObjs.TextMatrix(intRow, 6) = CExcelExportManager.ALL_STRING
                                    CommonControls.SetGridCellDataInteger(GRD_ExportObjs, -1000, intRow, 6)
                                End If
                        End Select

                        ' Record the new source key 2.
                        CommonControls.SetGridCellDataInteger(GRD_ExportObjs, 2, intRow, 2)

                    ' New source 3. The two Select blocks run in order: the first may change the
                    ' type key to 2, and the second then reads that updated key, so a row coming
                    ' from source 4 or 5 falls into the Case Else of the second block.
                    Case 3

                        Select Case CommonControls.GetGridCellDataInteger(GRD_ExportObjs, intRow, 2)
                            Case 4, 5
                                GRD_ExportObjs.TextMatrix(intRow, 3) = GetSourceFromKey(2, CExcelExportManager.ExportTypeEnum.grdExportTypeSingleValue)
                                CommonControls.SetGridCellDataInteger(GRD_ExportObjs, 2, intRow, 3)
                                Dim lngObjType As Integer = 2
                                ' Only the object text is set here; the second block below decides
                                ' what columns 4 to 6 finally hold.
                                GRD_ExportObjs.TextMatrix(intRow, 4) = GetFirstObject(lngObjType)
                        End Select

                        Select Case CommonControls.GetGridCellDataInteger(GRD_ExportObjs, intRow, 3)
                            ' Type keys 57 and 58 become type 2 labeled as a row export, and
                            ' columns 4 to 6 all become ALL_STRING without checking whether
                            ' objects exist.
                            Case 57, 58
                                GRD_ExportObjs.TextMatrix(intRow, 3) = GetSourceFromKey(2, CExcelExportManager.ExportTypeEnum.grdExportTypeRow)
                                CommonControls.SetGridCellDataInteger(GRD_ExportObjs, 2, intRow, 3)
                                GRD_ExportObjs.TextMatrix(intRow, 4) = CExcelExportManager.ALL_STRING
                                CommonControls.SetGridCellDataInteger(GRD_ExportObjs, -1000, intRow, 4)
                                GRD_ExportObjs.TextMatrix(intRow, 5) = CExcelExportManager.ALL_STRING
                                CommonControls.SetGridCellDataInteger(GRD_ExportObjs, -1000, intRow, 5)
                                GRD_ExportObjs.TextMatrix(intRow, 6) = CExcelExportManager.ALL_STRING
                                CommonControls.SetGridCellDataInteger(GRD_ExportObjs, -1000, intRow, 6)
                            Case Else
                                ' All other types, when objects exist, show ALL_STRING in object,
                                ' parameter and units.
                                If NoObjectExistsForObjectType(intRow) = False Then
                                    GRD_ExportObjs.TextMatrix(intRow, 4) = CExcelExportManager.ALL_STRING
                                    CommonControls.SetGridCellDataInteger(GRD_ExportObjs, -1000, intRow, 4)
                                    GRD_ExportObjs.TextMatrix(intRow, 5) = CExcelExportManager.ALL_STRING
                                    CommonControls.SetGridCellDataInteger(GRD_ExportObjs, -1000, intRow, 5)
                                    GRD_ExportObjs.TextMatrix(intRow, 6) = CExcelExportManager.ALL_STRING
                                    CommonControls.SetGridCellDataInteger(GRD_ExportObjs, -1000, intRow, 6)
                                End If
                        End Select

                        ' Record the new source key 3.
                        CommonControls.SetGridCellDataInteger(GRD_ExportObjs, 3, intRow, 2)

                    ' New source 4: the type is fixed to key 40 labeled as a graph export. When
                    ' objects exist, the object becomes the first entry of the profile graph list,
                    ' the parameter ALL_STRING and the units NA_STRING.
                    Case 4

                        GRD_ExportObjs.TextMatrix(intRow, 3) = GetSourceFromKey(40, CExcelExportManager.ExportTypeEnum.grdExportTypeGraph)
                        CommonControls.SetGridCellDataInteger(GRD_ExportObjs, 40, intRow, 3)

                        If NoObjectExistsForObjectType(intRow) = False Then
                            ' The graph list arrives as one pipe-delimited string; splitting on
                            ' the bar and taking element 0 gives the first name, so a list
                            ' "First|Second" yields "First". The stored key is the position 0, not
                            ' a lookup.
                            GRD_ExportObjs.TextMatrix(intRow, 4) = BuildComboListGraphListItems(COMPDATA.objtypesEnum.objtypeProfileGraph).Split("|"c).GetValue(0)
                            CommonControls.SetGridCellDataInteger(GRD_ExportObjs, 0, intRow, 4)

                            GRD_ExportObjs.TextMatrix(intRow, 5) = CExcelExportManager.ALL_STRING
                            CommonControls.SetGridCellDataInteger(GRD_ExportObjs, -1000, intRow, 5)

                            GRD_ExportObjs.TextMatrix(intRow, 6) = CExcelExportManager.NA_STRING
                            CommonControls.SetGridCellDataInteger(GRD_ExportObjs, -999, intRow, 6)
                        End If

                        ' Record the new source key 4.
                        CommonControls.SetGridCellDataInteger(GRD_ExportObjs, 4, intRow, 2)

                    ' New source 5: type and object become NA_STRING with key -9999, and no
                    ' object-existence check is made. The parameter is looked up for type -9999
                    ' and for the object key read back from the cell, which is also -9999.
                    Case 5
                        'change all fields to page
                        GRD_ExportObjs.TextMatrix(intRow, 3) = CExcelExportManager.NA_STRING
                        CommonControls.SetGridCellDataInteger(GRD_ExportObjs, -9999, intRow, 3)

                        'SET OBJECT VALUES
                        Dim lngObjType As Integer = -9999
                        GRD_ExportObjs.TextMatrix(intRow, 4) = CExcelExportManager.NA_STRING
                        CommonControls.SetGridCellDataInteger(GRD_ExportObjs, -9999, intRow, 4)

                        Dim lngObjName As Integer = CommonControls.GetGridCellDataInteger(GRD_ExportObjs, intRow, 4)

                        'SET PARAM VALUES
                        GRD_ExportObjs.TextMatrix(intRow, 5) = GetFirstParameter(lngObjType, lngObjName)
                        CommonControls.SetGridCellDataInteger(GRD_ExportObjs, GetFirstParamaterID(lngObjType, lngObjName), intRow, 5)
                        GRD_ExportObjs.TextMatrix(intRow, 6) = CExcelExportManager.NA_STRING
                        CommonControls.SetGridCellDataInteger(GRD_ExportObjs, -999, intRow, 6)

                        ' Record the new source key 5.
                        CommonControls.SetGridCellDataInteger(GRD_ExportObjs, 5, intRow, 2)
                End Select

                'HERE, CHANGE STYLES OF CHECKBOXES BASED ON SOURCE ONLY
                If ArrayIndex = 5 Then
                    GRD_ExportObjs.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, intRow, 10) = C1.Win.C1FlexGrid.CheckEnum.None
                    CommonControls.SetGridCellDataInteger(GRD_ExportObjs, 0, intRow, 10)

                    GRD_ExportObjs.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, intRow, 11) = C1.Win.C1FlexGrid.CheckEnum.None
                    CommonControls.SetGridCellDataInteger(GRD_ExportObjs, 0, intRow, 11)

                    GRD_ExportObjs.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, intRow, 12) = C1.Win.C1FlexGrid.CheckEnum.Unchecked
                    CommonControls.SetGridCellDataInteger(GRD_ExportObjs, 0, intRow, 12)
                ElseIf lngOldSource = 5 Then
                    GRD_ExportObjs.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, intRow, 10) = C1.Win.C1FlexGrid.CheckEnum.Checked
                    CommonControls.SetGridCellDataInteger(GRD_ExportObjs, -1, intRow, 10)

                    GRD_ExportObjs.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, intRow, 11) = C1.Win.C1FlexGrid.CheckEnum.Checked
                    CommonControls.SetGridCellDataInteger(GRD_ExportObjs, -1, intRow, 11)

                    GRD_ExportObjs.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, intRow, 12) = C1.Win.C1FlexGrid.CheckEnum.Unchecked
                    CommonControls.SetGridCellDataInteger(GRD_ExportObjs, 0, intRow, 12)
                End If

                'Check if the end cell needs to be changed
                Dim strTempEndCell As String = GRD_ExportObjs.TextMatrix(intRow, 9) 'ENDn
                ' The old end cell is kept so the example grid is recolored only when the
                ' recomputed end cell differs and passes CellIsValid. Because And does not
                ' short-circuit, CellIsValid is evaluated, and DetermineEndCell runs a second
                ' time, even when nothing changed.
                GRD_ExportObjs.TextMatrix(intRow, 9) = DetermineEndCell(CStr(intRow))  'SET ENDn
                Dim strEndCell As String = GRD_ExportObjs.TextMatrix(intRow, 9)

                If Not (strEndCell = strTempEndCell) And CExcelExportManager.CellIsValid(DetermineEndCell(CStr(intRow))) Then
                    ColorExampleGrid()
                End If

            ' Object type changed. A graph row (source 4) takes the new graph type; any other
            ' source maps the chosen text to a type key and then resets or keeps columns 4 to 6
            ' for that type.
            Case 3 'obj type changed?

                Select Case CommonControls.GetGridCellDataInteger(GRD_ExportObjs, intRow, 2)

                    Case 4

                        GRD_ExportObjs.TextMatrix(intRow, 3) = strTemp
                        ' The key is found from the chosen text and the graph export type; the
                        ' text write repeats what was written on entry.
                        CommonControls.SetGridCellDataInteger(GRD_ExportObjs, GetKeyFromSource(strTemp, CExcelExportManager.ExportTypeEnum.grdExportTypeGraph), intRow, 3)

                        If NoObjectExistsForObjectType(intRow) = False Then

                            ' Read back after the store above, so the graph list is built for the
                            ' newly chosen graph type.
                            Dim intGraphType As COMPDATA.objtypesEnum = CommonControls.GetGridCellDataInteger(GRD_ExportObjs, intRow, 3)

                            GRD_ExportObjs.TextMatrix(intRow, 4) = BuildComboListGraphListItems(intGraphType).Split("|"c).GetValue(0)
                            CommonControls.SetGridCellDataInteger(GRD_ExportObjs, 0, intRow, 4)

                            'CHANGE THE PARAMETER ALSO
                            GRD_ExportObjs.TextMatrix(intRow, 5) = CExcelExportManager.ALL_STRING
                            CommonControls.SetGridCellDataInteger(GRD_ExportObjs, -1000, intRow, 5)


                            GRD_ExportObjs.TextMatrix(intRow, 6) = CExcelExportManager.NA_STRING
                            CommonControls.SetGridCellDataInteger(GRD_ExportObjs, -999, intRow, 6)
                        End If


                    Case Else


                        ' intObjType still holds the previous type here, so this branch works only
                        ' with the new key, which is stored before NoObjectExistsForObjectType is
                        ' called with the row.
                        Dim intNewObjType As COMPDATA.objtypesEnum = GetObjectTypeKeyFromString(strTemp, intRow)
                        CommonControls.SetGridCellDataInteger(GRD_ExportObjs, intNewObjType, intRow, 3)

                        If NoObjectExistsForObjectType(intRow) = False Then
                            Select Case intNewObjType
                                ' Variables and goals: on source 0 or 2 the row gets the first
                                ' object, its first parameter and preferred units; on source 1 or
                                ' 3 everything becomes ALL_STRING and only the source key, not its
                                ' text, is set to 3.
                                Case COMPDATA.objtypesEnum.objtypeGSCVariable, _
                                 COMPDATA.objtypesEnum.objtypeGSCGoal

                                    Select Case CommonControls.GetGridCellDataInteger(GRD_ExportObjs, intRow, 2)
                                        Case 0, 2
                                            GRD_ExportObjs.TextMatrix(intRow, 4) = GetFirstObject(intNewObjType)
                                            CommonControls.SetGridCellDataInteger(GRD_ExportObjs, GetKeyFromObject(intNewObjType, GetFirstObject(intNewObjType)), intRow, 4)

                                            Dim lngObjName As Integer = CommonControls.GetGridCellDataInteger(GRD_ExportObjs, intRow, 4)

                                            'CHANGE THE PARAMETER ALSO
                                            GRD_ExportObjs.TextMatrix(intRow, 5) = GetFirstParameter(intNewObjType, lngObjName)
                                            CommonControls.SetGridCellDataInteger(GRD_ExportObjs, GetFirstParamaterID(intNewObjType, lngObjName), intRow, 5)

                                            Dim lngTempParamID As Integer = CommonControls.GetGridCellDataInteger(GRD_ExportObjs, intRow, 5)

                                            Dim strTempUnits As String = GetPreferredParameterUnits(intNewObjType, lngTempParamID, lngObjName)
                                            Dim lngTempUnits As Integer = GetUnitsKeyFromString(strTempUnits, intNewObjType, lngTempParamID, lngObjName)

                                            GRD_ExportObjs.TextMatrix(intRow, 6) = strTempUnits
                                            CommonControls.SetGridCellDataInteger(GRD_ExportObjs, lngTempUnits, intRow, 6)
                                        Case 1, 3
                                            GRD_ExportObjs.TextMatrix(intRow, 4) = CExcelExportManager.ALL_STRING
                                            CommonControls.SetGridCellDataInteger(GRD_ExportObjs, -1000, intRow, 4)

                                            GRD_ExportObjs.TextMatrix(intRow, 5) = CExcelExportManager.ALL_STRING
                                            CommonControls.SetGridCellDataInteger(GRD_ExportObjs, -1000, intRow, 5)

                                            GRD_ExportObjs.TextMatrix(intRow, 6) = CExcelExportManager.ALL_STRING
                                            CommonControls.SetGridCellDataInteger(GRD_ExportObjs, -1000, intRow, 6)

                                            CommonControls.SetGridCellDataInteger(GRD_ExportObjs, 3, intRow, 2)
                                    End Select

                                ' Cost reports: on source 1 the object becomes ALL_STRING and
                                ' parameter and units are looked up for the all-objects key -1000;
                                ' on source 3 all three columns become ALL_STRING and the source
                                ' key is set to 3; other sources change nothing.
                                Case COMPDATA.objtypesEnum.objtypeCostReport

                                    Select Case CommonControls.GetGridCellDataInteger(GRD_ExportObjs, intRow, 2)
                                        Case 1
                                            GRD_ExportObjs.TextMatrix(intRow, 4) = CExcelExportManager.ALL_STRING
                                            CommonControls.SetGridCellDataInteger(GRD_ExportObjs, -1000, intRow, 4)

                                            'change the parameter also
                                            Dim lngObjName As Integer = CommonControls.GetGridCellDataInteger(GRD_ExportObjs, intRow, 4)

                                            GRD_ExportObjs.TextMatrix(intRow, 5) = GetFirstParameter(intNewObjType, lngObjName)
                                            CommonControls.SetGridCellDataInteger(GRD_ExportObjs, GetFirstParamaterID(intNewObjType, lngObjName), intRow, 5)

                                            Dim lngTempParamID As Integer = CommonControls.GetGridCellDataInteger(GRD_ExportObjs, intRow, 5)

                                            Dim strTempUnits As String = GetPreferredParameterUnits(intNewObjType, lngTempParamID, lngObjName)
                                            Dim lngTempUnits As Integer = GetUnitsKeyFromString(strTempUnits, intNewObjType, lngTempParamID, lngObjName)

                                            GRD_ExportObjs.TextMatrix(intRow, 6) = strTempUnits
                                            CommonControls.SetGridCellDataInteger(GRD_ExportObjs, lngTempUnits, intRow, 6)
                                        Case 3
                                            GRD_ExportObjs.TextMatrix(intRow, 4) = CExcelExportManager.ALL_STRING
                                            CommonControls.SetGridCellDataInteger(GRD_ExportObjs, -1000, intRow, 4)

                                            'SET THE REST OF THE COLUMNS TO ALL
                                            GRD_ExportObjs.TextMatrix(intRow, 5) = CExcelExportManager.ALL_STRING
                                            CommonControls.SetGridCellDataInteger(GRD_ExportObjs, -1000, intRow, 5)

                                            GRD_ExportObjs.TextMatrix(intRow, 6) = CExcelExportManager.ALL_STRING
                                            CommonControls.SetGridCellDataInteger(GRD_ExportObjs, -1000, intRow, 6)

                                            CommonControls.SetGridCellDataInteger(GRD_ExportObjs, 3, intRow, 2)
                                    End Select

                                Case COMPDATA.objtypesEnum.objtypeSizingPipeDesignReq, _
                                        COMPDATA.objtypesEnum.objtypeSizingJctDesignReq, _
                                        COMPDATA.objtypesEnum.objtypeSizingPumpDesignReq, _
                                        COMPDATA.objtypesEnum.objtypeSizingControlValveDesignReq

                                    ' Here the test is the reverse of the source branch: a
                                    ' specific object, parameter or units value belonging to the
                                    ' old type is replaced with the first one of the new type,
                                    ' while ALL_STRING cells are kept unchanged.
                                    If GRD_ExportObjs.TextMatrix(intRow, 4) <> CExcelExportManager.ALL_STRING Then
                                        GRD_ExportObjs.TextMatrix(intRow, 4) = GetFirstObject(intNewObjType)
                                        CommonControls.SetGridCellDataInteger(GRD_ExportObjs, GetKeyFromObject(intNewObjType, GetFirstObject(intNewObjType)), intRow, 4)
                                    End If

                                    If GRD_ExportObjs.TextMatrix(intRow, 5) <> CExcelExportManager.ALL_STRING Then
                                        Dim lngObjName As Integer = CommonControls.GetGridCellDataInteger(GRD_ExportObjs, intRow, 4)
                                        GetSizingDesignReqsParams(intNewObjType, lngObjName)
                                        'Set the first parameter
                                        GRD_ExportObjs.TextMatrix(intRow, 5) = GetFirstParameter(intNewObjType, lngObjName)
                                        CommonControls.SetGridCellDataInteger(GRD_ExportObjs, GetFirstParamaterID(intNewObjType, lngObjName), intRow, 5)
                                    End If

                                    If GRD_ExportObjs.TextMatrix(intRow, 6) <> CExcelExportManager.ALL_STRING Then
                                        'Set to first unit
                                        Dim lngTempUnits As Integer = 1
                                        Dim lngUnitSystem As Integer = CommonControls.GetGridCellDataInteger(GRD_ExportObjs, intRow, 4)

                                        GRD_ExportObjs.TextMatrix(intRow, 6) = GetSizingUnitString(intNewObjType, CommonControls.GetGridCellDataInteger(GRD_ExportObjs, intRow, 5), lngUnitSystem)
                                        CommonControls.SetGridCellDataInteger(GRD_ExportObjs, lngTempUnits, intRow, 6)
                                    End If


                                ' Sizing database sources keep columns 4 to 6 exactly as they
                                ' were.
                                Case COMPDATA.objtypesEnum.objtypeSizingDatabaseSources
                                Case Else


                                    ' Other types follow the same rule: concrete values give way
                                    ' to the new type's first object, first parameter and
                                    ' preferred units, each step reading the key the step before
                                    ' it stored.
                                    If GRD_ExportObjs.TextMatrix(intRow, 4) <> CExcelExportManager.ALL_STRING Then
                                        GRD_ExportObjs.TextMatrix(intRow, 4) = GetFirstObject(intNewObjType)
                                        CommonControls.SetGridCellDataInteger(GRD_ExportObjs, GetKeyFromObject(intNewObjType, GetFirstObject(intNewObjType)), intRow, 4)
                                    End If

                                    If GRD_ExportObjs.TextMatrix(intRow, 5) <> CExcelExportManager.ALL_STRING Then
                                        Dim lngObjName As Integer = CommonControls.GetGridCellDataInteger(GRD_ExportObjs, intRow, 4)
                                        GRD_ExportObjs.TextMatrix(intRow, 5) = GetFirstParameter(intNewObjType, lngObjName)
                                        CommonControls.SetGridCellDataInteger(GRD_ExportObjs, GetFirstParamaterID(intNewObjType, lngObjName), intRow, 5)
                                    End If

                                    If GRD_ExportObjs.TextMatrix(intRow, 6) <> CExcelExportManager.ALL_STRING Then
                                        Dim lngTempParamID As Integer = CommonControls.GetGridCellDataInteger(GRD_ExportObjs, intRow, 5)
                                        Dim lngObjName As Integer = CommonControls.GetGridCellDataInteger(GRD_ExportObjs, intRow, 4)

                                        Dim strTempUnits As String = GetPreferredParameterUnits(intNewObjType, lngTempParamID, lngObjName)
                                        Dim lngTempUnits As Integer = GetUnitsKeyFromString(strTempUnits, intNewObjType, lngTempParamID, lngObjName)

                                        GRD_ExportObjs.TextMatrix(intRow, 6) = strTempUnits
                                        CommonControls.SetGridCellDataInteger(GRD_ExportObjs, lngTempUnits, intRow, 6)
                                    End If
                            End Select
                        End If

                        'Check if the end cell needs to be changed
                        Dim strTempEndCell As String = GRD_ExportObjs.TextMatrix(intRow, 9) 'ENDn
                        ' Only the non-graph path recomputes the end cell; a type change on a
                        ' graph row leaves column 9 as it was.
                        GRD_ExportObjs.TextMatrix(intRow, 9) = DetermineEndCell(CStr(intRow))  'SET ENDn
                        Dim strEndCell As String = GRD_ExportObjs.TextMatrix(intRow, 9)

                        If Not (strEndCell = strTempEndCell) And CExcelExportManager.CellIsValid(DetermineEndCell(CStr(intRow))) Then
                            ColorExampleGrid()
                        End If

                End Select

            ' Object name changed. The new name is already in the cell text; what follows stores
            ' its key and decides whether parameter and units keep their values.
            Case 4 'object name changed?

                Select Case CommonControls.GetGridCellDataInteger(GRD_ExportObjs, intRow, 2)
                    Case 4
                        ' Graph rows store key 0 for the object, reset the parameter to ALL_STRING
                        ' and the units to NA_STRING.
                        CommonControls.SetGridCellDataInteger(GRD_ExportObjs, 0, intRow, 4)

                        GRD_ExportObjs.TextMatrix(intRow, 5) = CExcelExportManager.ALL_STRING
                        CommonControls.SetGridCellDataInteger(GRD_ExportObjs, -1000, intRow, 5)

                        GRD_ExportObjs.TextMatrix(intRow, 6) = CExcelExportManager.NA_STRING
                        CommonControls.SetGridCellDataInteger(GRD_ExportObjs, -999, intRow, 6)

                    Case 2
                        ' Source 2 stores the key for the chosen name and resets parameter and
                        ' units to ALL_STRING, whatever they held before.
                        CommonControls.SetGridCellDataInteger(GRD_ExportObjs, GetKeyFromObject(intObjType, strTemp), intRow, 4)

                        GRD_ExportObjs.TextMatrix(intRow, 5) = CExcelExportManager.ALL_STRING
                        CommonControls.SetGridCellDataInteger(GRD_ExportObjs, -1000, intRow, 5)

                        GRD_ExportObjs.TextMatrix(intRow, 6) = CExcelExportManager.ALL_STRING
                        CommonControls.SetGridCellDataInteger(GRD_ExportObjs, -1000, intRow, 6)

                    Case Else
                        GRD_ExportObjs.TextMatrix(intRow, 4) = strTemp
                        CommonControls.SetGridCellDataInteger(GRD_ExportObjs, GetKeyFromObject(intObjType, strTemp), intRow, 4)

                        Select Case CommonControls.GetGridCellDataInteger(GRD_ExportObjs, intRow, 3)
                            ' Type keys 51 to 54 take the sizing path: first parameter for the new
                            ' object, then units text from GetSizingUnitString with a fixed units
                            ' key of 1.
                            Case 51, 52, 53, 54
                                Dim lngObjName As Integer = CommonControls.GetGridCellDataInteger(GRD_ExportObjs, intRow, 4)
                                GetSizingDesignReqsParams(intObjType, lngObjName)
                                'Set the first parameter
                                GRD_ExportObjs.TextMatrix(intRow, 5) = GetFirstParameter(intObjType, lngObjName)
                                CommonControls.SetGridCellDataInteger(GRD_ExportObjs, GetFirstParamaterID(intObjType, lngObjName), intRow, 5)

                                'Set to first unit
                                Dim lngTempUnits As Integer = 1
                                GRD_ExportObjs.TextMatrix(intRow, 6) = GetSizingUnitString(intObjType, CommonControls.GetGridCellDataInteger(GRD_ExportObjs, intRow, 5), lngObjName)
                                CommonControls.SetGridCellDataInteger(GRD_ExportObjs, lngTempUnits, intRow, 6)

                            Case Else
                                ' A placeholder parameter (ALL, NONE or NA) is replaced with the
                                ' first-pass default, which was looked up with the object key read
                                ' before the new key was stored. A concrete parameter is kept,
                                ' except for GSC goals and variables, whose parameter is reset to
                                ' the first one of the new object.
                                Select Case GRD_ExportObjs.TextMatrix(intRow, 5)
                                    Case CExcelExportManager.ALL_STRING, CExcelExportManager.NONE_STRING, CExcelExportManager.NA_STRING
                                        GRD_ExportObjs.TextMatrix(intRow, 5) = strParam
                                        CommonControls.SetGridCellDataInteger(GRD_ExportObjs, lngParam, intRow, 5)
                                    Case Else
                                        If intObjType = COMPDATA.objtypesEnum.objtypeGSCGoal Or intObjType = COMPDATA.objtypesEnum.objtypeGSCVariable Then
                                            Dim lngObjName As Integer = CommonControls.GetGridCellDataInteger(GRD_ExportObjs, intRow, 4)
                                            GRD_ExportObjs.TextMatrix(intRow, 5) = GetFirstParameter(intObjType, lngObjName)
                                            Dim lngParamID As Integer = GetFirstParamaterID(intObjType, lngObjName)
                                            CommonControls.SetGridCellDataInteger(GRD_ExportObjs, lngParamID, intRow, 5)
                                        End If
                                End Select

                                ' Units follow the same rule: placeholders get the first-pass
                                ' default units, and concrete units are kept except for GSC goals
                                ' and variables, which are looked up again from the parameter now
                                ' in column 5.
                                Select Case GRD_ExportObjs.TextMatrix(intRow, 6)
                                    Case CExcelExportManager.ALL_STRING, CExcelExportManager.NONE_STRING, CExcelExportManager.NA_STRING
                                        GRD_ExportObjs.TextMatrix(intRow, 6) = strUnits
                                        CommonControls.SetGridCellDataInteger(GRD_ExportObjs, lngUnits, intRow, 6)
                                    Case Else
                                        If intObjType = COMPDATA.objtypesEnum.objtypeGSCGoal Or intObjType = COMPDATA.objtypesEnum.objtypeGSCVariable Then
                                            Dim lngTempParamID As Integer = CommonControls.GetGridCellDataInteger(GRD_ExportObjs, intRow, 5)
                                            Dim lngObjName As Integer = CommonControls.GetGridCellDataInteger(GRD_ExportObjs, intRow, 4)

                                            Dim strTempUnits As String = GetPreferredParameterUnits(intObjType, lngTempParamID, lngObjName)
                                            Dim lngTempUnits As Integer = GetUnitsKeyFromString(strTempUnits, intObjType, lngTempParamID, lngObjName)

                                            GRD_ExportObjs.TextMatrix(intRow, 6) = strTempUnits
                                            CommonControls.SetGridCellDataInteger(GRD_ExportObjs, lngTempUnits, intRow, 6)
                                        End If
                                End Select
                        End Select
                End Select

            ' Parameter changed: the key is found from the chosen name for the row's type. Graph
            ' rows (source 4) stop there and keep their units; all other rows get new units.
            Case 5 'parameter changed?

                GRD_ExportObjs.TextMatrix(intRow, 5) = strTemp
                Dim strParamName As String = strTemp
                ' GetParameterIDFromOutputControlName maps the chosen parameter name to its key
                ' for the row's current type.
                Dim lngParamID As Integer = GetParameterIDFromOutputControlName(intObjType, strParamName)
                CommonControls.SetGridCellDataInteger(GRD_ExportObjs, lngParamID, intRow, 5)

                Select Case CommonControls.GetGridCellDataInteger(GRD_ExportObjs, intRow, 2)
                    Case 4
                    Case Else
                        Select Case CommonControls.GetGridCellDataInteger(GRD_ExportObjs, intRow, 3)
                            ' Type key 51 sets units through GetSizingUnitString with a fixed key
                            ' of 1; every other type looks up preferred units for the new
                            ' parameter key and the object key in column 4.
                            Case 51
                                Dim lngTempUnits As Integer = 1
                                GRD_ExportObjs.TextMatrix(intRow, 6) = GetSizingUnitString(intObjType, lngParamID, intObjType)
                                CommonControls.SetGridCellDataInteger(GRD_ExportObjs, lngTempUnits, intRow, 6)
                            Case Else
                                Dim lngObjName As Integer = CommonControls.GetGridCellDataInteger(GRD_ExportObjs, intRow, 4)

                                Dim strTempUnits As String = GetPreferredParameterUnits(intObjType, lngParamID, lngObjName)
                                Dim lngTempUnits As Integer = GetUnitsKeyFromString(strTempUnits, intObjType, lngParamID, lngObjName)

                                GRD_ExportObjs.TextMatrix(intRow, 6) = strTempUnits
                                CommonControls.SetGridCellDataInteger(GRD_ExportObjs, lngTempUnits, intRow, 6)
                        End Select
                End Select
        End Select

        'AUTOSIZE COLUMNS
        GRD_ExportObjs.AutoSizeCols(1, 1, 0)
        ' Columns 2 to 7 are fitted with GRIDCELLPADDING, while column 1 above and columns 8 to 13
        ' below use no padding; this runs on every path past the early exits, so text written into
        ' any cell of the row is sized for.
        GRD_ExportObjs.AutoSizeCols(2, 7, GRIDCELLPADDING)
        GRD_ExportObjs.AutoSizeCols(8, 13, 0)

    End Sub
End Class
