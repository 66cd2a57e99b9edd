Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Friend Class CostDatabaseForm
    Inherits System.Windows.Forms.Form

#Region "****Junctions****"
#End Region ' junctions

#Region "*****Additional Losses****"
#End Region ' additional losses

    ''' <summary>
    ''' Writes the junction grid back into the cost database for the group named by
    ''' ActiveJctRefersTo. It does nothing when no group is active. Otherwise every global or
    ''' group-owned column is checked and added again, and invalid columns are reported.
    ''' </summary>
    Private Sub UpdateJunctionCosts()
        Dim GlobalIndex As Integer
        Dim ColHeadAsString As String
        Dim EqualSignIndex As Integer
        Dim JctIndex As Integer
        Dim ErrorCode As Integer
        Dim ErrString As String
        Dim Col As Integer
        Dim RowX As Integer
        Dim CostValue As Single
        Dim MaterialName As String
        Dim DiameterName As String
        Dim TypeDesignation As String
        Dim CostUnitsIndex As Integer
        Dim CostUnitsName As String
        Dim CostUnits2 As String
        Dim MonetaryName As String
        Dim NonNumeric As Boolean

        Dim CostTableName As String
        Dim TempCostPer As Optimization.costperEnum
        Dim TempObjCostType As GlobalMod.optobjCostTypeEnum
        Dim GoodCostPer As Boolean
        Dim CostID As Integer
        Dim sCostID As String
        Dim ItemName As String
        Dim MultiplierTableName As String
        Dim SizeScalingTableName As String
        Dim TimeScalingTableName As String
        Dim UsageType As Integer
        Dim DescriptionName As String
        Dim VariableName As String
        Dim tempCostValue As Single
        Dim CostTableNameRow As Integer

        'Use the saved information in ActiveJctRefersTo and ActiveJctMgr to write to the cost
        'data object if necessary.
        If String.IsNullOrEmpty(ActiveJctRefersTo) Then
            Return
        End If
        CostUnits2 = "None"
        MaterialName = "None"
        DiameterName = "None"
        TypeDesignation = "None"

        ' The whole group is emptied before the grid is written back, so every column is added
        ' again from scratch. A column that fails below is not in the database afterwards, which
        ' is why the warning asks the user to reenter it.
        GlobalIndex = CostDB.FindCostGroupIndex(ActiveJctRefersTo, COMPDATA.objtypesEnum.objtypeBoth)
        If GlobalIndex > 0 Then CostDB.RemoveAllCostItemsFromGroup(GlobalIndex)

        Dim GridObj = GRD_JctCosts

        For Col = 1 To GridObj.Cols - 1
            'Pull out the object ID.
            ColHeadAsString = GridObj.ColData(Col)
            ' Column data of the form "<one character><index>-id" carries the owning group. For
            ' "J12-id" the "-id" is at 3 and Substring(1, 2) yields 12. Data without "-id" counts
            ' as global, index 0.
            EqualSignIndex = ColHeadAsString.IndexOf("-id")
            JctIndex = 0 'Assume a global
            If EqualSignIndex >= 0 Then
                JctIndex = CommonNumbers.CInteger(ColHeadAsString.Substring(1, EqualSignIndex - 1), False)
            End If

            'If this is a global (objid = 0) or is the ActiveJct (objid = ActiveJctindex),
            '   then attempt to add it.
            If JctIndex = 0 Or JctIndex = GlobalIndex Then
                GoodCostPer = True

                'Get the description.
                If String.IsNullOrEmpty(GridObj.TextMatrix(1, Col)) Then
                    DescriptionName = ""
                Else
                    DescriptionName = GridObj.TextMatrix(1, Col).Trim
                End If

                'Get the cost type.
                TempObjCostType = Optimization.GetObjectiveCostTypeFromName(GridObj.TextMatrix(2, Col), True)
                If TempObjCostType = 0 Then GoodCostPer = False

                'Set the multipliertable.
                UsageType = Optimization.GetTableUsageFromText(GridObj.TextMatrix(6, Col))
                ' Usage 0 or 1 takes the value from row 7, usage 2 from row 11. These row numbers
                ' are fixed here and must stay in step with grdRowEnum and SetupGrid.
                Select Case UsageType
                    Case 0, 1 'multiplier
                        CostTableNameRow = 7
                    Case 2 'unit
                        CostTableNameRow = 11
                End Select

                ' Text that is not numeric marks the column invalid, and it is reported with code
                ' -999.
                If IsNumeric(GridObj.TextMatrix(CostTableNameRow, Col)) Then
                    CostValue = CommonNumbers.CSingle(GridObj.TextMatrix(CostTableNameRow, Col), False, False)
                Else
                    GoodCostPer = False
                End If

                'Get the designations now.
                'If the designation name is empty we need to go to "none"
                '   from the strict standpoint the "GetCostTableID" function
                '   won't find the "empty".
                MaterialName = GridObj.TextMatrix(3, Col)
                DiameterName = GridObj.TextMatrix(4, Col)
                TypeDesignation = GridObj.TextMatrix(5, Col)
                If CommonStrings.EmptyString(MaterialName) Then MaterialName = "None"
                If CommonStrings.EmptyString(DiameterName) Then DiameterName = "None"
                If CommonStrings.EmptyString(TypeDesignation) Then TypeDesignation = "None"

                'Now get the cost per.
                TempCostPer = Optimization.GetCostPerFromText(GridObj.TextMatrix(8, Col))
                If TempCostPer = 0 Then GoodCostPer = False

                'Now get cost units.
                CostUnitsName = GridObj.TextMatrix(9, Col).Trim
                ' A blank cost-per-units cell rejects the column. The second units are always sent
                ' as "None".
                If String.IsNullOrEmpty(CostUnitsName) Then GoodCostPer = False

                'Now get the monetary units.
                MonetaryName = CMB_MonetaryUnit.Text.Trim  'Always take from the combo-box.

                'get names of stuff...
                SizeScalingTableName = GridObj.TextMatrix(12, Col).Trim
                If CommonStrings.EmptyString(SizeScalingTableName) Then SizeScalingTableName = "None"
                TimeScalingTableName = GridObj.TextMatrix(13, Col).Trim
                If CommonStrings.EmptyString(TimeScalingTableName) Then TimeScalingTableName = "None"

                ' The cost ID is "10", then the cost type and the cost per as two digits each,
                ' then "10". Cost type 3 and cost per 5 give "10030510", stored as 10030510. Only
                ' the last pair differs from the fitting/loss IDs, which end in "01".
                If GoodCostPer Then
                    'Now add the cost.  Create a costid.
                    'Set up for a pipe object.
                    CostTableName = "10"
                    CostTableName = CostTableName & VB.Format(CInt(TempObjCostType), "0#")
                    CostTableName = CostTableName & VB.Format(CInt(TempCostPer), "0#")
                    '7/12/01: Accommodates a per length and a multiplier
                    CostTableName = CostTableName & "10"
                    CostID = CInt(CostTableName)

                    ' Group type 1 is passed for junctions; the fitting/loss call passes 5. A
                    ' return of 0 means added; -1 and -2 are turned into messages below.
                    ErrorCode = CostDB.AddJctCost(CostDBFilename, 1, ActiveJctRefersTo, DescriptionName, CostID, MaterialName, DiameterName, TypeDesignation, MonetaryName, CostUnitsName, CostUnits2, UsageType, CostValue, SizeScalingTableName, TimeScalingTableName)
                Else
                    'passing an invalid error code
                    ErrorCode = -999
                End If

                'Now set up to handle an error.
                If ErrorCode <> 0 Then
                    ' One warning is shown per failed column, and the loop goes on, so later
                    ' columns are still added.
                    Select Case ErrorCode
                        Case -1 : ErrString = "it was a duplicate cost item."
                        Case -2 : ErrString = "the material, size or type designation was invalid."
                        Case -999 : ErrString = "the data for the cost item was either invalid or incomplete."
                        Case Else : ErrString = "of an unknown error adding cost item."
                    End Select

                    ErrString = "A cost item for the previous junction was not added because " & ErrString
                    ErrString = ErrString & vbNewLine & vbNewLine & "Please reselect the previous junction and reenter the data as needed."

                    ShowMessage(ErrString, MessageBoxButtons.OK, MessageBoxIcon.Warning, Me)
                End If
            End If
        Next Col

        ' JctGridChanged is cleared because the grid is now written back. CostDBSaved = False
        ' means the file still needs saving.
        CostDBSaved = False
        JctGridChanged = False
    End Sub

    ''' <summary>
    ''' Returns the index of the custom junction chosen in the tree, taken from the item name in the
    ''' node tag. -1 means no selection or the top-level node. A tag starting with any other letter
    ''' returns 0.
    ''' </summary>
    Private Function GetCustomJctIndex(
            ) As Integer

        If TVW_Junctions.SelectedNode Is Nothing Then
            Return -1
        End If
        Dim ObjID As Integer
        Dim GroupIndex As Integer = 1
        Dim SearchField As Integer = 1
        Dim ItemName As String, ItemIndex As Integer
        Dim RetString As String
        RetString = TVW_Junctions.SelectedNode.Tag
        ' The first character of the tag gives the node level. A "P" node reads its parent's tag,
        ' so it resolves to the same index as that parent.
        Select Case RetString.Substring(0, 1)
            Case "T" 'top-level tree node of Custom Junctions
                ObjID = -1
                Return ObjID
            Case "C" 'parent tree node with single lower level
                RetString = TVW_Junctions.SelectedNode.Tag
                READMOD.GetStringData(RetString, GroupIndex, SearchField, ItemName, ItemIndex, True)
                ObjID = CommonNumbers.CInteger(CommonStrings.RightX(ItemName, 1), False)
            Case "P" 'child tree node with parent tree node
                RetString = TVW_Junctions.SelectedNode.Parent.Tag
                READMOD.GetStringData(RetString, GroupIndex, SearchField, ItemName, ItemIndex, True)
                ObjID = CommonNumbers.CInteger(CommonStrings.RightX(ItemName, 1), False)
        End Select
        Return ObjID
    End Function

    Private Function CostListJunction(
            ) As String
        Return CostListMaterial()
    End Function

    ''' <summary>
    ''' Returns the "|" list of cost-per choices for a junction. Recurring costs get only Time, and
    ''' JctType and PerItemOnly are ignored. Otherwise Item always comes first: type 17 adds Power,
    ''' types 2, 3, 4 and 19 stay Item only, and every other type adds Diameter. PerItemOnly
    ''' suppresses the second choice.
    ''' </summary>
    Private Function CostPerListJunction(
           ByRef RecurringCost As Boolean,
           Optional ByRef JctType As Integer = 0,
           Optional ByRef PerItemOnly As Boolean = False) As String

        'The CostPerListJunction returns a list of the cost per options.
        '   It determines which subset of the total cost per options should
        '   be available to the user based on whether or not the cost
        '   method is recurring.
        'Load the cost per options that the user is allowed based upon the method.

        Dim RetString As String
        Dim sep As String = "|"
        Dim CostPer As String
        Dim CostPerase As Optimization.costperEnum


        If RecurringCost Then
            'All methods which are recurring can only have
            '   a cost perase of Time.
            CostPerase = Optimization.costperEnum.costperTime
            CostPer = Optimization.GetCostPerText(CostPerase)
        Else
            'No method is recurring.  The type will determine the subset
            '   of cost perases which are available to the user.
            Select Case JctType
                Case 17
                    CostPerase = Optimization.costperEnum.costperItem
                    CostPer = Optimization.GetCostPerText(CostPerase)
                    If Not PerItemOnly Then CostPer = CostPer & sep & Optimization.GetCostPerText(Optimization.costperEnum.costperPower)
                Case 2, 3, 4, 19
                    'Load the cost pers.
                    CostPerase = Optimization.costperEnum.costperItem
                    CostPer = Optimization.GetCostPerText(CostPerase)
                Case Else
                    'Load the cost pers.
                    CostPerase = Optimization.costperEnum.costperItem
                    CostPer = Optimization.GetCostPerText(CostPerase)
                    If Not PerItemOnly Then CostPer = CostPer & sep & Optimization.GetCostPerText(Optimization.costperEnum.costperDiameter)
            End Select
        End If


        RetString = CostPer

        Return RetString

    End Function

    ''' <summary>
    ''' True only for the material, installation and maintenance cost types. Any other name is
    ''' logged, and the function returns its default, False.
    ''' </summary>
    Private Function SizeCostItem(ByRef InString As String) As Boolean
        Select Case Optimization.GetObjectiveCostTypeFromName(InString, True)
            Case GlobalMod.optobjCostTypeEnum.optobjCostTypeMaterial, GlobalMod.optobjCostTypeEnum.optobjCostTypeInstallation, GlobalMod.optobjCostTypeEnum.optobjCostTypeMaintenance
                Return True
            Case Else
                CommonFiles.WriteLog()
        End Select
    End Function

    ''' <summary>
    ''' Fitting/loss counterpart of UpdateJunctionCosts. It works from ActiveAddLossRefersTo and
    ''' GRD_AddLossCosts and adds items with group type 5.
    ''' </summary>
    Private Sub UpdateAddLossCosts()
        Dim GlobalIndex As Integer
        Dim ColHeadAsString As String
        Dim EqualSignIndex As Integer
        Dim JctIndex As Integer
        Dim ErrorCode As Integer
        Dim ErrString As String
        Dim Col As Integer
        Dim RowX As Integer
        Dim CostValue As Single
        Dim MaterialName As String
        Dim DiameterName As String
        Dim TypeDesignation As String
        Dim CostUnitsIndex As Integer
        Dim CostUnitsName As String
        Dim CostUnits2 As String
        Dim MonetaryName As String
        Dim NonNumeric As Boolean

        Dim CostTableName As String
        Dim TempCostPer As Optimization.costperEnum
        Dim TempObjCostType As GlobalMod.optobjCostTypeEnum
        Dim GoodCostPer As Boolean
        Dim CostID As Integer
        Dim sCostID As String
        Dim ItemName As String
        Dim MultiplierTableName As String
        Dim SizeScalingTableName As String
        Dim TimeScalingTableName As String
        Dim UsageType As Integer
        Dim DescriptionName As String
        Dim VariableName As String
        Dim tempCostValue As Single
        Dim CostTableNameRow As Integer

        'Use the saved information in ActiveJctRefersTo and ActiveJctMgr to write to the cost
        'data object if necessary.
        If String.IsNullOrEmpty(ActiveAddLossRefersTo) Then
            Return
        End If
        CostUnits2 = "None"
        MaterialName = "None"
        DiameterName = "None"
        TypeDesignation = "None"

        ' As for junctions, the group is emptied first, so a failed column is dropped rather than
        ' keeping its old value.
        GlobalIndex = CostDB.FindCostGroupIndex(ActiveAddLossRefersTo, COMPDATA.objtypesEnum.objtypeBoth)
        If GlobalIndex > 0 Then CostDB.RemoveAllCostItemsFromGroup(GlobalIndex)

        Dim GridObj = GRD_AddLossCosts

        For Col = 1 To GridObj.Cols - 1
            'Pull out the object ID.
            ColHeadAsString = GridObj.ColData(Col)
            ' Decoded as for the junction grid: the index sits between the first character and
            ' "-id", and a column without "-id" is global.
            EqualSignIndex = ColHeadAsString.IndexOf("-id")
            JctIndex = 0 'Assume a global
            If EqualSignIndex >= 0 Then
                JctIndex = CommonNumbers.CInteger(ColHeadAsString.Substring(1, EqualSignIndex - 1), False)
            End If

            'If this is a global (objid = 0) or is the ActiveJct (objid = ActiveJctindex),
            '   then attempt to add it.
            If JctIndex = 0 Or JctIndex = GlobalIndex Then
                GoodCostPer = True

                'Get the description.
                If String.IsNullOrEmpty(GridObj.TextMatrix(1, Col)) Then
                    DescriptionName = ""
                Else
                    DescriptionName = GridObj.TextMatrix(1, Col).Trim
                End If

                'Get the cost type.
                TempObjCostType = Optimization.GetObjectiveCostTypeFromName(GridObj.TextMatrix(2, Col), True)
                If TempObjCostType = 0 Then GoodCostPer = False

                'Set the multipliertable.
                UsageType = Optimization.GetTableUsageFromText(GridObj.TextMatrix(6, Col))
                Select Case UsageType
                    Case 0, 1 'multiplier
                        CostTableNameRow = 7
                    Case 2 'unit
                        CostTableNameRow = 11
                End Select

                If IsNumeric(GridObj.TextMatrix(CostTableNameRow, Col)) Then
                    CostValue = CommonNumbers.CSingle(GridObj.TextMatrix(CostTableNameRow, Col), False, False)
                Else
                    GoodCostPer = False
                End If

                'Get the designations now.
                'If the designation name is empty we need to go to "none"
                '   from the strict standpoint the "GetCostTableID" function
                '   won't find the "empty".
                MaterialName = GridObj.TextMatrix(3, Col)
                DiameterName = GridObj.TextMatrix(4, Col)
                TypeDesignation = GridObj.TextMatrix(5, Col)
                If CommonStrings.EmptyString(MaterialName) Then MaterialName = "None"
                If CommonStrings.EmptyString(DiameterName) Then DiameterName = "None"
                If CommonStrings.EmptyString(TypeDesignation) Then TypeDesignation = "None"

                'Now get the cost per.
                TempCostPer = Optimization.GetCostPerFromText(GridObj.TextMatrix(8, Col))
                If TempCostPer = 0 Then GoodCostPer = False

                'Now get cost units.
                CostUnitsName = GridObj.TextMatrix(9, Col).Trim
                If String.IsNullOrEmpty(CostUnitsName) Then GoodCostPer = False

                'Now get the monetary units.
                MonetaryName = CMB_MonetaryUnit.Text.Trim  'Always take from the combo-box.

                'get names of stuff...
                SizeScalingTableName = GridObj.TextMatrix(12, Col).Trim
                If CommonStrings.EmptyString(SizeScalingTableName) Then SizeScalingTableName = "None"
                TimeScalingTableName = GridObj.TextMatrix(13, Col).Trim
                If CommonStrings.EmptyString(TimeScalingTableName) Then TimeScalingTableName = "None"

                ' Same layout as the junction ID but ending in "01". Cost type 3 and cost per 5
                ' give 10030501.
                If GoodCostPer Then
                    'Now add the cost.  Create a costid.
                    'Set up for a pipe object.
                    CostTableName = "10"
                    CostTableName = CostTableName & VB.Format(CInt(TempObjCostType), "0#")
                    CostTableName = CostTableName & VB.Format(CInt(TempCostPer), "0#")
                    CostTableName = CostTableName & "01"
                    CostID = CInt(CostTableName)

                    ErrorCode = CostDB.AddAddLossCost(CostDBFilename, 5, ActiveAddLossRefersTo, DescriptionName, CostID, MaterialName, DiameterName, TypeDesignation, MonetaryName, CostUnitsName, CostUnits2, UsageType, CostValue, SizeScalingTableName, TimeScalingTableName)
                Else
                    'passing an invalid error code
                    ErrorCode = -999
                End If

                'Now set up to handle an error.
                If ErrorCode <> 0 Then
                    Select Case ErrorCode
                        Case -1 : ErrString = "it was a duplicate cost item."
                        Case -2 : ErrString = "the material, size or type designation was invalid."
                        Case -999 : ErrString = "the data for the cost item was either invalid or incomplete."
                        Case Else : ErrString = "of an unknown error adding cost item."
                    End Select

                    ErrString = "A cost item for the previous fitting/loss was not added because " & ErrString
                    ErrString = ErrString & vbNewLine & vbNewLine & "Please reselect the previous fitting/loss item and reenter the data as needed."

                    ShowMessage(ErrString, MessageBoxButtons.OK, MessageBoxIcon.Warning, Me)
                End If
            End If
        Next Col

        CostDBSaved = False
        AddLossGridChanged = False
    End Sub
    ''' <summary>
    ''' Returns the fitting/loss index from the selected node's tag, or -1 when the tag has no "I".
    ''' A node must be selected. RightX starts just after the first "I".
    ''' </summary>
    Private Function GetAddLossIndex() As Integer
        Dim SearchStr As String
        Dim RetString As String, PrefixLength As Integer
        Dim IData As Integer
        SearchStr = TVW_AddLoss.SelectedNode.Tag
        PrefixLength = SearchStr.IndexOf("I")
        If PrefixLength = -1 Then
            IData = -1
        Else
            IData = CommonNumbers.CInteger(CommonStrings.RightX(SearchStr, PrefixLength + 1), False)
        End If
        Return IData
    End Function

    Private Function CostListAddLoss() As String

        Return CostListMaterial()
    End Function

    ''' <summary>
    ''' Row 0 holds the labels, and the grid starts with only the label column, so the numbering
    ''' loop runs no times until columns are added. The update routines read rows 1 to 13 by number,
    ''' so this 14-row layout and grdRowEnum must keep the same order.
    ''' </summary>
    Private Sub SetupGrid(ByRef Grid1 As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByRef GridType As GridTypeEnum)
        Dim RowX As Integer
        Dim ColX As Integer

        With Grid1
            .Rows = 14               'set up column and row sizes
            .Cols = 1 '1 col and   rows
            .Clear() ' clear  grid
            'Set up the column names.
            For ColX = 1 To .Cols - 1
                .TextMatrix(grdRowEnum.grdRowNumber, ColX) = CommonStrings.ToSTR(ColX)
            Next

            'Give names to each row.
            RowX = 0

            .TextMatrix(grdRowEnum.grdRowNumber, RowX) = ""
            .TextMatrix(grdRowEnum.grdRowDescription, RowX) = "Description"
            .TextMatrix(grdRowEnum.grdRowCostType, RowX) = "Cost Type"
            .TextMatrix(grdRowEnum.grdRowMaterial, RowX) = "Material"
            .TextMatrix(grdRowEnum.grdRowSize, RowX) = "Material Size"
            .TextMatrix(grdRowEnum.grdRowType, RowX) = "Material Type"
            .TextMatrix(grdRowEnum.grdRowUseSizeTables, RowX) = "Use Size Table"
            ' The monetary unit is written into this label only here. Changing the combo box
            ' afterwards does not relabel the row.
            .TextMatrix(grdRowEnum.grdRowMultiplierTable, RowX) = "Cost (" & CMB_MonetaryUnit.Text & ")"
            .TextMatrix(grdRowEnum.grdRowCostUnits, RowX) = "Cost Per"
            .TextMatrix(grdRowEnum.grdRowCostPerUnits, RowX) = "Cost Per Units"
            .TextMatrix(grdRowEnum.grdRowCostPerUnits2, RowX) = "Cost Per Units #2"
            .TextMatrix(grdRowEnum.grdRowMultiplier, RowX) = "Multiplier"
            .TextMatrix(grdRowEnum.grdRowSizeScalingTable, RowX) = "Size Scaling Table"
            .TextMatrix(grdRowEnum.grdRowTimeScalingTable, RowX) = "Time Scaling Table"

            ' Hidden rows still exist and are still read by number. A hidden designation row left
            ' empty is stored as "None".
            Select Case GridType
                Case GridTypeEnum.gridTypePipe  '1
                    .RowHidden(grdRowEnum.grdRowMaterial) = True
                    .RowHidden(grdRowEnum.grdRowSize) = True
                    .RowHidden(grdRowEnum.grdRowType) = True
                    .RowHidden(grdRowEnum.grdRowUseSizeTables) = True
                    .RowHidden(grdRowEnum.grdRowMultiplier) = True
                    .RowHidden(grdRowEnum.grdRowSizeScalingTable) = True
                Case GridTypeEnum.gridTypeJct  '2
                    .RowHidden(grdRowEnum.grdRowCostPerUnits2) = True
                    .RowHidden(grdRowEnum.grdRowMaterial) = True
                    .RowHidden(grdRowEnum.grdRowSize) = True
                    .RowHidden(grdRowEnum.grdRowType) = True

                Case GridTypeEnum.gridTypeAddLoss 'additional losses
                    .RowHidden(grdRowEnum.grdRowCostPerUnits2) = True
            End Select

            .AutoSizeCols(0, 0, .Rows - 1, 0, 2, C1.Win.C1FlexGrid.AutoSizeFlags.None)
            .ColAlignment(0) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignLeftCenter

            'Set up the column formatting.
            For ColX = 1 To .Cols - 1
                .ColAlignment(ColX) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignLeftCenter
            Next
        End With

    End Sub

    'This function returns a "|" delimited string list of
    '   all of the different material names supplied in
    '   the database.
    Private Function CostListMaterialNames(ByRef IncludeAllMatText As Boolean) As String
        Dim NumMatNames As Integer
        Dim MaterialNames As String
        Dim CostPer As String
        Dim ii As Integer, sep As String = "|"

        ' With no pipe materials the result is Nothing. "All Materials" is added only when at
        ' least one material exists. Materials are indexed from 1.
        If COMPDATA.NumberOfPipeMaterials > 0 Then
            MaterialNames = COMPDATA.PipeMaterialList(1).Name
            For ii = 2 To COMPDATA.NumberOfPipeMaterials
                MaterialNames = MaterialNames & sep & COMPDATA.PipeMaterialList(ii).Name
            Next ii
        End If

        If IncludeAllMatText And COMPDATA.NumberOfPipeMaterials > 0 Then
            MaterialNames = "All Materials" & sep & MaterialNames
        End If

        Return MaterialNames
    End Function

    Private Function CostListMaterialSizes(ByRef mIndex As Integer) As String
        Dim ii As Integer
        Dim sep As String = "|"

        ' The list always starts with "All Sizes", so entry 0 means all sizes and entry n is
        ' PipeSize(n).
        Dim RetString As String = "All Sizes"
        With COMPDATA.PipeMaterialList(mIndex)
            For ii = 1 To .NumSizes
                RetString = RetString & sep & .PipeSize(ii).Name
            Next ii
        End With
        Return RetString
    End Function

    Private Function CostListMaterialTypes(ByRef mIndex As Integer, ByRef sIndex As Integer) As String
        Dim ii As Integer, kk As Integer, sep As String
        Dim RetString As String
        Dim TypeList(1) As String
        Dim tNum As Integer

        sep = "|"
        RetString = "All Types"
        ' An sIndex of 0 or less stands for "All Sizes" and lists every type of the material. A
        ' positive sIndex lists only that size's types, trimmed by MSTTrimSTD.
        If (sIndex > 0) Then
            With COMPDATA.PipeMaterialList(mIndex).PipeSize(sIndex)

                For kk = 1 To .NumTypes
                    RetString = RetString & sep & PIPEMod.MSTTrimSTD(.PipeType(kk).Name)
                Next kk

            End With

        Else

            'Get all types for that material.
            PIPEMod.GetAllMaterialTypes(COMPDATA.PipeMaterialList(mIndex), TypeList, tNum, True)

            'Get them all.
            For ii = 1 To tNum
                RetString = RetString & sep & TypeList(ii)
            Next ii
        End If

        Return RetString
    End Function

    Private Function TableUsageList(Optional ByRef JctType As Integer = 0) As String
        Dim RetString As String

        Dim ii As Integer, sep As String
        Dim tUse As Optimization.tableUsageEnum

        sep = "|"
        tUse = Optimization.tableUsageEnum.tableUsageNone
        RetString = Optimization.GetTableUsageText(tUse)
        ' Types 2, 3 and 4 get only the None entry. All other types add every usage from
        ' Multiplier through ScaleUnit in enum order, so a value inserted in that range of
        ' tableUsageEnum appears here too.
        Select Case JctType
            Case 2, 3, 4
                'no multiplier tables for the MCM, or leaks.
            Case Else
                For tUse = Optimization.tableUsageEnum.tableUsageMultiplier To Optimization.tableUsageEnum.tableUsageScaleUnit
                    RetString = RetString & sep & Optimization.GetTableUsageText(tUse)
                Next tUse

                '8/9/07: Disable pressure scaling of junctions.
        End Select

        Return RetString
    End Function

    ''' <summary>
    ''' Maps a time-based cost per to a unit type: per item gives -1, per length 0, per mass 28. Any
    ''' other text also returns 0, the same as per length.
    ''' </summary>
    Private Function Unit2TypeForCost(ByRef InString As String) As Integer
        Dim RetValue As Integer
        Select Case Optimization.GetCostPerFromText(InString)
            Case Optimization.costperEnum.costperTimeperItem
                RetValue = -1
            Case Optimization.costperEnum.costperTimeperLength 'METER
                RetValue = 0
            Case Optimization.costperEnum.costperTimeperMass
                RetValue = 28
        End Select
        Return RetValue
    End Function

    ''' <summary>
    ''' Rebuilds TempAddLossMgr from the fittings section of the engineering data file. The Fittings
    ''' and Losses tab is hidden when that section is missing or holds no items.
    ''' </summary>
    Private Sub LoadAddLosses()
        ' Run-time errors are skipped only in EXE_Mode; otherwise they are raised to the caller.
        If GlobalMod.EXE_Mode Then
            On Error Resume Next
        End If

        Dim DataString As String
        Dim ErrorCode As Integer
        Dim FileNumber As Integer
        Dim NumAddLossItems As Integer
        Dim ii As Integer

        'Clear any stored addloss items in the object manager.
        '7/22/00: If we are saving addloss items stored in a ship object
        '   manager, we will want to continue to store all addloss items
        '   in the addloss object manager.  We will draw them from the file
        '   in the rare instance that a user wants to look at a junctions
        '   object (from a pre-stored ship file) and there have been new
        '   addloss items that were created and added.
        ClearAddLossAndTree()

        'Load the object.
        TempAddLossMgr = New CAddLossMgr

        'Set the category master object (a global object) that contains
        '   the "real" lists of categories.
        TempAddLossMgr.SetCategoryParentMrg(TempAddLossMgr)

        'Use the data from the engineering data file.
        'Open the engineering database file to the junctions section.
        FileNumber = FreeFile
        FileOpen(FileNumber, Me.EngineeringDBFilename, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
        If Not GlobalMod.EXE_Mode Then On Error GoTo CloseAddLossFile


        'Find and position the marker at the beginning of the object-specific section.
        ' If not found, don't attempt to read the section.

        Dim ErrCode As Integer
        Dim desc As String = COMPDATA.DatabaseObj(1).GetDBSectionHeader(20, False)
        READMOD.FindHeading(FileNumber, desc, ErrCode, False, False)
        If ErrCode <> 0 Then
            TAB_FittingsAndLosses.TabVisible = False
            FileClose(FileNumber)
            Return

        End If

        'Now open that object's database file.
        'Find the number of items.
        READMOD.ReadNumberOfItems(FileNumber, "Number", NumAddLossItems, ErrCode, False)

        ' Every early return closes the file before leaving.
        If ErrCode <> 0 Or NumAddLossItems = 0 Then
            TAB_FittingsAndLosses.TabVisible = False
            FileClose(FileNumber)
            Return
        End If

        'Cycle through the next lines of the file and load up the items.
        For ii = 1 To NumAddLossItems
            DataString = LineInput(FileNumber)

            ErrorCode = TempAddLossMgr.ParseDatabaseLineAndAdd(DataString, 1)
        Next ii

        'Close the database file whether or not a read error occurred.
        FileClose(FileNumber)
        Exit Sub

CloseAddLossFile:
        FileClose(FileNumber)
        Throw Err.GetException()
    End Sub

    ''' <summary>
    ''' A Col of 0 recolors every cost column; any other value recolors only that column. Row 0 is
    ''' never touched. Col is ByVal, so reusing it as the loop variable does not change the caller's
    ''' value.
    ''' </summary>
    Private Sub SetGridCellColors(ByRef Grid1 As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, Optional ByVal Col As Integer = 0)
        Dim Row As Integer, StartCol As Integer, EndCol As Integer
        Dim BackColor As System.Drawing.Color = System.Drawing.Color.Black
        Dim ForeColor As System.Drawing.Color = System.Drawing.SystemColors.Window
        Dim DefaultBackColor As System.Drawing.Color = System.Drawing.Color.Black
        Dim DefaultForeColor As System.Drawing.Color = System.Drawing.SystemColors.WindowText
        With Grid1
            If Col = 0 Then
                StartCol = 1
                EndCol = .Cols - 1
            Else
                StartCol = Col
                EndCol = Col
            End If
            For Col = StartCol To EndCol
                For Row = 1 To .Rows - 1
                    ' "NA" cells get black text on black, so their content does not show. All
                    ' other cells get the window background and window text.
                    If .TextMatrix(Row, Col) = "NA" Then
                        'Set background and forecolor to disabled.
                        .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpBackColor, Row, Col, Row, Col) = BackColor
                        .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpForeColor, Row, Col, Row, Col) = DefaultBackColor
                    Else
                        .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpBackColor, Row, Col, Row, Col) = ForeColor
                        .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpForeColor, Row, Col, Row, Col) = System.Drawing.SystemColors.WindowText
                    End If
                Next Row
            Next Col
        End With
    End Sub

    ''' <summary>
    ''' Row and RowSel follow the drag direction, so the pair is swapped to give FirstRow &lt;=
    ''' LastRow.
    ''' </summary>
    Private Sub FindRowRange(ByRef Grid1 As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByRef FirstRow As Integer, ByRef LastRow As Integer)
        With Grid1
            FirstRow = .Row
            LastRow = .RowSel
            If LastRow < FirstRow Then CommonNumbers.SwapLongs(FirstRow, LastRow)
        End With
    End Sub
    ''' <summary>
    ''' Selection columns are normalized the same way, so FirstCol &lt;= LastCol.
    ''' </summary>
    Private Sub FindColRange(ByRef Grid1 As RENVEVIAGrid, ByRef FirstCol As Integer, ByRef LastCol As Integer)
        With Grid1
            FirstCol = .Selection.c1
            LastCol = .Selection.c2
            If LastCol < FirstCol Then CommonNumbers.SwapLongs(FirstCol, LastCol)
        End With
    End Sub
    ''' <summary>
    ''' Asks for confirmation, then removes each selected column's cost from the pipe group named
    ''' "Material, Size, Type". The remaining columns are renumbered "Cost #1" upward. The function
    ''' returns Nothing.
    ''' </summary>
    Private Function DeleteCostItems(ByRef Grid1 As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic) As Object
        'This routine will delete the currently selected cost item(s).

        Dim RowX As Integer, ColX As Integer
        Dim StartCostCol As Integer, StartCostRow As Integer, EndCostCol As Integer, EndCostRow As Integer
        Dim QuestionString As String
        Dim DesignName As String
        Dim CostType As GlobalMod.optobjCostTypeEnum
        Dim CostType2 As String
        Dim UnitsIndex As Object
        Dim CostID As Integer
        Dim FirstMaterial As String
        Dim FirstSize As String
        Dim FirstType As String
        Dim response As DialogResult

        'Get the first and last columns selected.
        Call FindColRange(Grid1, StartCostCol, EndCostCol)

        'Create a question string.
        QuestionString = "Are you sure you want to delete the following costs?"
        QuestionString = QuestionString & vbNewLine
        For ColX = StartCostCol To EndCostCol
            QuestionString = QuestionString & vbNewLine & Grid1.TextMatrix(grdRowEnum.grdRowNumber, ColX)
            If Not String.IsNullOrEmpty(Grid1.TextMatrix(grdRowEnum.grdRowDescription, ColX)) Then
                QuestionString = QuestionString & ", " & Grid1.TextMatrix(grdRowEnum.grdRowDescription, ColX)
            End If
        Next ColX

        'Offer a messagebox to ask the user if they want to delete the cost items.
        response = ShowMessage(QuestionString, MessageBoxButtons.YesNo, MessageBoxIcon.Warning, Me, , MessageBoxDefaultButton.Button2)

        If response = System.Windows.Forms.DialogResult.Yes Then
            For ColX = EndCostCol To StartCostCol Step -1
                FirstMaterial = Grid1.Item(grdRowEnum.grdRowMaterial, ColX)
                FirstSize = Grid1.Item(grdRowEnum.grdRowSize, ColX)
                FirstType = Grid1.Item(grdRowEnum.grdRowType, ColX)
                DesignName = FirstMaterial & ", " & FirstSize & ", " & FirstType
                CostType = Optimization.GetObjectiveCostTypeFromName(Grid1.Item(grdRowEnum.grdRowCostType, ColX), True)
                UnitsIndex = Optimization.GetCostPerFromText(Grid1.TextMatrix(grdRowEnum.grdRowCostUnits, ColX))

                ' The ID is rebuilt from the column's cost type and cost per, with the pipe object
                ' type.
                CostID = GenerateCostID(CostType, UnitsIndex, COMPDATA.objtypesEnum.objtypePipe)

                CostDB.RemoveCost(CostDB.FindCostGroupIndex(DesignName, COMPDATA.objtypesEnum.objtypePipe), CostID, True)

                Call DeleteColumn(Grid1, ColX)
            Next ColX

            'Renumber the other columns to match.
            For ColX = 1 To Grid1.Cols - 1
                Grid1.TextMatrix(grdRowEnum.grdRowNumber, ColX) = "Cost #" & CommonStrings.ToSTR(ColX)
            Next ColX
        End If
    End Function
    Private Function EnableDeleteCostButton(ByRef Grid1 As RENVEVIAGrid) As Boolean
        'The MouseDownRow is set if a header was clicked.  It is either 0
        '   or a negative number if a lable was clicked.
        With Grid1
            If (.MouseDownRow = 0) Then
                EnableDeleteCostButton = True
            Else
                EnableDeleteCostButton = False
            End If
        End With
    End Function

    ''' <summary>
    ''' Shows or hides all nine tab panels. It changes Visible, not Enabled.
    ''' </summary>
    Private Sub SetFrameEnable(ByRef State As Boolean)
        _FRM_TabFolder_0.Visible = State
        _FRM_TabFolder_1.Visible = State
        _FRM_TabFolder_2.Visible = State
        _FRM_TabFolder_3.Visible = State
        _FRM_TabFolder_4.Visible = State
        _FRM_TabFolder_5.Visible = State
        _FRM_TabFolder_6.Visible = State
        _FRM_TabFolder_7.Visible = State
        _FRM_TabFolder_8.Visible = State
    End Sub

    Friend Function GetColWidth() As Integer
        Const ComboBoxWidth As Integer = 160

        GetColWidth = ComboBoxWidth
    End Function

    ''' <summary>
    ''' Sets every cell outside row 0 and column 0 to "1" and leaves "NA" cells alone. Pass False to
    ''' reset without marking the database unsaved. The function returns Nothing.
    ''' </summary>
    Private Function SetGlobalMultipliersToUnity(Optional ByRef ChangeDBSaveFlag As Boolean = True) As Object
        Dim RowX As Integer
        Dim ColX As Integer

        With GRD_GlobalMultipliers
            For RowX = 1 To .Rows - 1
                For ColX = 1 To .Cols - 1
                    If .TextMatrix(RowX, ColX) <> "NA" Then .TextMatrix(RowX, ColX) = "1"
                Next ColX
            Next RowX
        End With

        If ChangeDBSaveFlag Then CostDBSaved = False
    End Function
End Class
