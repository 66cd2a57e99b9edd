Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports C1.Win.C1FlexGrid.Classic
Partial Friend Class CurveFitConfigurationForm
    Inherits System.Windows.Forms.Form

    '=========================================================================================================
    'This form is used when a pump or pipe component uses data tables (polynomial uses the Customized Curve Fit form)
    '=========================================================================================================

    'Variables for managing the pump configurations

    'This variable maps each config number (ConfigNum) to the index of the config in the TreeView.SelectedNode (.Name=mvarPumpConfig(XX).RPM etc...), PumpFormNum

    'The following are dimensioned according to the grid col index; e.g. ColDataType(0) applies to grid Col 0

    'Form usage type

    'Store pump component type

    Friend Sub AddPumpConfig(ByRef FormJctObj As CJctCommon, ByRef ConfigNum As Integer, LocalCallingForm As PumpForm)
        'ConfigNum - 1-based index to get pump config from JPump  (generally PumpFormOriginalConfigNum(ParentFormNum))
        Dim Line As String
        Dim LineNum As Integer
        Dim Pos As Integer
        Dim tempIndex As Integer
        Dim tempObjIndex, tempConstIndex As Integer

        ' In EXE mode a failing step is skipped and the sub carries on, so a parse error can leave
        ' a config only partly filled.
        If EXE_Mode Then On Error Resume Next


        'Increment config value for this pump
        mvarNumPumpConfigs = mvarNumPumpConfigs + 1
        ' The config arrays are 1-based with slot 0 left empty, so the new config's index equals
        ' the new count.
        ReDim Preserve mvarPumpConfig(mvarNumPumpConfigs)
        mvarPumpConfig(mvarNumPumpConfigs) = New CPumpConfiguration

        'Update the config information
        Line = FormJctObj.JPump.PumpConfig(ConfigNum).BuildData(9999)
        LineNum = 2 'Line 1 is the header

        Pos = 0
        mvarPumpConfig(mvarNumPumpConfigs).ParseData(Line, LineNum, Pos, FormJctObj.JPump.JctTypeVerNum, tempIndex)

        'Increment the raw data
        ReDim Preserve mvarOriginalConfigIndex(mvarNumPumpConfigs)
        ReDim Preserve mvarConfigRawData(mvarNumPumpConfigs)
        ' A raw data set is created for every config, even when no raw data string comes back, so
        ' all per-config arrays stay aligned by index.
        mvarConfigRawData(mvarNumPumpConfigs) = New CRawDataSet
        mvarConfigRawData(mvarNumPumpConfigs).ResetNumYGroups(2)

        'Set the original config index variable
        mvarOriginalConfigIndex(mvarNumPumpConfigs) = ConfigNum

        'Get the raw data to use for the curve fit for this configuration
        LocalCallingForm.GetRawDataString(ConfigNum, Line, tempObjIndex, tempConstIndex)
        ' With an empty raw data string the data set stays empty, and no reference object or temp
        ' index is set.
        If Not String.IsNullOrEmpty(Line) Then
            'Parse the raw data info
            LineNum = 1 'No header any more
            With mvarConfigRawData(mvarNumPumpConfigs)
                .ParseDataSetData(Line, LineNum, True)
                .TempObjIndex = tempObjIndex
                .AddRefObj(FormJctObj.JctIndex, COMPDATA.ScenarioMgr.CurrentNumber, 1)
            End With
        End If

    End Sub

    Private Sub BuildConfigTree()

        Dim AlreadySet() As Boolean 'Flags for already set variables
        Dim ConfigIndex As Integer 'configuration currently being searched for node
        Dim RPMstring As String 'String for RPM value
        Dim RPMValue As Single 'Current RPM value
        Dim PumpConfigNum As Integer 'Pump configuration number
        Dim DiaString As String 'String for impeller diameter
        Dim NoDiaNodeArray As Integer 'Array for making unique "no dia" strings
        Dim FullPumpSpecString As String 'Trial node name for pump
        Dim NodeItem As TreeNode 'Node address
        Dim CurrentPump As CPumpConfiguration
        Dim OtherPump As CPumpConfiguration
        Dim Pumpcounter As Integer 'Counter for all set pumps

        If EXE_Mode Then On Error Resume Next

        Cursor.Current = Cursors.WaitCursor

        'Clear the tree view
        TVW_PumpConfigs.Nodes.Clear()

        'Now add the original pump as a child (RPM1 Pump)
        NodeItem = TVW_PumpConfigs.Nodes.Add(mvarPumpName, mvarPumpName)
        NodeItem.Tag = 0

        'Exit if no pump configs yet
        If mvarNumPumpConfigs = 0 Then
            Cursor.Current = Cursors.Default
            Exit Sub
        End If


        'Create a dynamic array to use to determine if a config has been set in the configuration list or not
        ReDim AlreadySet(mvarNumPumpConfigs)
        For ConfigIndex = 1 To mvarNumPumpConfigs
            AlreadySet(ConfigIndex) = False
        Next ConfigIndex

        Pumpcounter = 0
        PumpConfigNum = 0
        ' Configs are grouped by RPM in order of first appearance. Pumpcounter counts placed
        ' configs, and the loop ends once every config is in the tree.
        Do While Pumpcounter < mvarNumPumpConfigs
            'Get the index of the next config - start newConfig = 1 and increment mvarpumpconfignum by 1 for each pump set
            PumpConfigNum = PumpConfigNum + 1
            If PumpConfigNum > mvarNumPumpConfigs Then Exit Do 'should never happen as pumpcounter<mvarnumpumpconfigs specifies the while condition
             'start by setting the rpm value for the first
            If Not AlreadySet(PumpConfigNum) Then
                CurrentPump = mvarPumpConfig(PumpConfigNum)
                If CurrentPump.RPM < 0 Then
                    RPMstring = "Unspecified RPM"
                Else
                    RPMstring = CStr(CurrentPump.RPM) & " RPM"
                End If
                RPMValue = CurrentPump.RPM

                'Add the RPM to the list of pump configurations
                NodeItem = AddNodeToTreeView(TVW_PumpConfigs, mvarPumpName, RPMstring, RPMstring, -1, Nothing)
                NodeItem.Tag = 0

                If CurrentPump.ImpellerDia < 0 Or CurrentPump.ImpellerDiaUnits = "None" Then
                    DiaString = "Unspecified Dia"
                    NoDiaNodeArray = 1
                Else
                    DiaString = CStr(CurrentPump.ImpellerDia) & " " & CurrentPump.ImpellerDiaUnits.Trim()
                    NoDiaNodeArray = 0
                End If

                'Back to local stuff
                FullPumpSpecString = RPMstring & " " & DiaString
                'Now add the child
                NodeItem = AddNodeToTreeView(TVW_PumpConfigs, RPMstring, FullPumpSpecString, DiaString, -1, Nothing)
                ' Leaf nodes carry the 1-based config index in Tag, while the root and RPM nodes
                ' carry 0, which is never a config index.
                NodeItem.Tag = PumpConfigNum

                AlreadySet(PumpConfigNum) = True
                'For this case, don't need to show pressure or power parameters
                Pumpcounter = Pumpcounter + 1
                CurrentPump = Nothing

                '''''''''''''''''''''''List all other configurations belonging to this selected rpm parameter'''''''''''''''''''''''''''''''''''''''''
                For ConfigIndex = PumpConfigNum + 1 To mvarNumPumpConfigs
                    'search for an unused list with the selected RPM value already having been used
                    If mvarPumpConfig(ConfigIndex).RPM = RPMValue And Not AlreadySet(ConfigIndex) Then
                        OtherPump = mvarPumpConfig(ConfigIndex)
                        If OtherPump.ImpellerDia < 0 Or OtherPump.ImpellerDiaUnits = "None" Then
                            NoDiaNodeArray = NoDiaNodeArray + 1
                            ' Each further no-diameter config under this RPM gets a numbered label
                            ' so its node key stays unique. If the first config had no diameter,
                            ' the next one is "Unspecified Dia. 2"; otherwise the first numbered
                            ' one is "Unspecified Dia. 1".
                            DiaString = "Unspecified Dia. " & CStr(NoDiaNodeArray)
                        Else
                            DiaString = CStr(OtherPump.ImpellerDia) & " " & OtherPump.ImpellerDiaUnits.Trim()
                        End If
                        FullPumpSpecString = RPMstring & " " & DiaString
                        NodeItem = AddNodeToTreeView(TVW_PumpConfigs, RPMstring, FullPumpSpecString, DiaString, -1, Nothing)
                        NodeItem.Tag = ConfigIndex

                        AlreadySet(ConfigIndex) = True
                        Pumpcounter = Pumpcounter + 1
                        OtherPump = Nothing

                    End If
                Next ConfigIndex
            End If
        Loop

        'Expand the Tree
        ExpandEntireTree(True, TVW_PumpConfigs)

        'Set the pump configuration
        HighlightCurrentConfig()

        Cursor.Current = Cursors.Default

    End Sub

    Friend Sub HighlightCurrentConfig(Optional ByRef SelectConfig As Boolean = False)
        'mvarCurrentConfig gives the config that should be highlighted
        'Note 1 pump config may be duplicated in several parent pumps, so there maybe multiple entries
        'Also note that this sub is complicated because node name must be built and searched for.  Node name is mvarcurparentname and then
        'string of RPM curve diad

        Dim NodeStr As String
        Dim Nodes() As TreeNode

        If EXE_Mode Then On Error Resume Next

        ' A value of 0 means no config is selected, and an index above NumConfigs is ignored
        ' instead of raising.
        If mvarCurrentConfig = 0 Then Exit Sub
        If mvarCurrentConfig > NumConfigs Then Exit Sub

        'Build the name for the node to search for
        With mvarPumpConfig(mvarCurrentConfig)
            If .RPM < 0 Then
                NodeStr = "Unspecified RPM"
            Else
                NodeStr = CStr(.RPM) & " RPM"
            End If
            ' This must produce the same key that BuildConfigTree gives the first config under an
            ' RPM.
            If .ImpellerDia < 0 Or .ImpellerDiaUnits = "None" Then
                NodeStr = NodeStr & " Unspecified Dia"
            Else
                NodeStr = NodeStr & " " & CStr(.ImpellerDia) & " " & .ImpellerDiaUnits.Trim()
            End If
        End With

        'search for matching entries in the pump configuration nodes
        'Search for the specified node
        Nodes = TVW_PumpConfigs.Nodes.Find(NodeStr, True)
        If Nodes.Length > 0 Then
            'If a match is found, select it
            TVW_PumpConfigs.SelectedNode = Nodes(0)
            If SelectConfig Then
                ' With SelectConfig set, the tree click handler runs as if the user had clicked
                ' the node.
                TVW_PumpConfigs_ClickEvent(TVW_PumpConfigs, New System.EventArgs)
            End If
        End If

    End Sub

    Private Sub ClearPumpConfig()
        Dim FC As Integer
        Dim UnitsChanged As Integer

        If EXE_Mode Then On Error Resume Next

        TXT_ConfigName.Text = ""
        CMB_RPM.Text = ""
        CMB_ImpellerDia.Text = ""
        UnitsChanged = CInt(CommonControls.Change_ComboBox_ListIndex(CMB_ImpellerDiaUnits, COMPDATA.ParameterData.PreferredUnits(10), False, False, False))
        ' The default order is set only when the combo has at least three entries; a shorter list
        ' keeps its current selection.
        If CMB_CurveOrder.Items.Count >= 3 Then
            CMB_CurveOrder.SelectedIndex = 2
        End If

        'Clear the column settings if the config name is none
        For FC = 0 To NumDataCols
            If ColDependantType(FC) = colDependantTypeEnum.colDependantY Then
                ColCurveFitConstants(FC).NumConstants = 0
                ColCurveFitConstants(FC).CurveFitType = curvefittypeEnums.curvefittypePolynomial
                ' ConstVal is reallocated with indices 0 to 4, which discards the old constants.
                ReDim ColCurveFitConstants(FC).ConstVal(4)
            End If
        Next

        'Clear the grid
        ClearGrid(EditGridEnum.editgridData)

        'Reset the pump config data status
        PumpConfigDataStatus = ConfigStatus.statusNONE

    End Sub

    Private Sub DisplayConstants()
        'Display the curve fit constants in the grid
        Dim FC As Integer
        Dim NumConstants As Integer
        Dim ConstFound As Boolean
        Dim tmpColDataType As Integer


        If EXE_Mode Then On Error Resume Next

        'Don't display constants for XY interpolation
        If getCurveType() = curvefittypeEnums.curvefittypeXYInterpolation Then
            Exit Sub
        End If

        With GRD_Constants
            'Clear the grid
            .Rows = 1
            .FixedRows = 0
            .Cols = 2
            .Clear()

            'Fill the grid
            Select Case mvarFormUsageType
                Case formusageEnum.formusageNonPumpJct, formusageEnum.formusageSpecialValve, formusageEnum.formusageHexHeatRate, formusageEnum.formusageReliefValve, formusageEnum.formusageNSLPowerLaw, formusageEnum.formusageNSLBinghamPlastic, formusageEnum.formusageCheckValveDecelData
                    'Show dependant variables
                    .TextMatrix(0, 1) = "CONSTANTS"

                    For FC = 1 To NumDataCols
                        If ColDependantType(FC) = colDependantTypeEnum.colDependantY Then
                            'only show dependant variables
                            tmpColDataType = ColDataType(FC)
                            ' A heading row stores the negated column data type, a "None" row
                            ' stores 0 and a constant row stores a positive code, so the sign
                            ' separates headings from constants.
                            .RowData(0) = -tmpColDataType 'Set the column data type for the row
                            CommonControls.SetGridCellColor(GRD_Constants, SystemColors.ButtonFace, .Rows - 1, .Cols - 1)

                            'Now add the constants
                            If (ColCurveFitConstants(FC).NumConstants = 0) Or (Not DataExistsForColumn(FC, 0)) Then
                                .AddItem(vbTab & "None")
                                .RowData(.Rows - 1) = 0
                                .Cell(CellPropertySettings.flexcpAlignment, .Rows - 1, 1) = AlignmentSettings.flexAlignRightBottom
                            Else
                                For NumConstants = 0 To ColCurveFitConstants(FC).NumConstants - 1
                                    ' Constants are labelled a, b, c and so on from character code
                                    ' 97 upward, so each label follows the ConstVal index.
                                    .AddItem(Convert.ToChar(97 + NumConstants) & vbTab & CStr(ColCurveFitConstants(FC).ConstVal(NumConstants)))
                                    ' Each constant row stores its column times 100 plus the
                                    ' constant index, so constant c (index 2) of column 3 gives
                                    ' 302. This only stays unambiguous while a column has fewer
                                    ' than 100 constants.
                                    .RowData(.Rows - 1) = FC * 100 + NumConstants 'Set the column data type for the row
                                Next
                            End If
                        End If
                    Next

                Case formusageEnum.formusagePump
                    'Head curve
                    Select Case PumpCompType
                        Case pumpcomptypeEnum.pumpcomptypePump
                            .TextMatrix(0, 1) = "PUMP CURVE"
                        Case pumpcomptypeEnum.pumpcomptypeCompressor
                            .TextMatrix(0, 1) = "COMPRESSOR CURVE"
                        Case pumpcomptypeEnum.pumpcomptypeFan
                            .TextMatrix(0, 1) = "FAN CURVE"
                        Case pumpcomptypeEnum.pumpcomptypePAT
                            .TextMatrix(0, 1) = "PAT CURVE"
                    End Select

                    tmpColDataType = colDataTypeEnum.colDataHead 'Make sure it is negative so that DependantY is tested against it
                    FC = GetGridColForDataType(tmpColDataType)
                    .RowData(0) = -tmpColDataType 'Set the column data type for the row
                    CommonControls.SetGridCellColor(GRD_Constants, SystemColors.ButtonFace, .Rows - 1, .Cols - 1)

                    If (ColCurveFitConstants(FC).NumConstants = 0) Or (Not DataExistsForColumn(FC, 0)) Then
                        .AddItem(vbTab & "None")
                        .RowData(.Rows - 1) = 0
                        .Cell(CellPropertySettings.flexcpAlignment, .Rows - 1, 1) = AlignmentSettings.flexAlignRightBottom
                    Else
                        For NumConstants = 0 To ColCurveFitConstants(FC).NumConstants - 1
                            .AddItem(Convert.ToChar(97 + NumConstants) & vbTab & CStr(ColCurveFitConstants(FC).ConstVal(NumConstants)))
                            .RowData(.Rows - 1) = FC * 100 + NumConstants 'Set the column data type for the row
                        Next
                    End If

                    'Efficiency Curve
                    'Make sure that this changes for pumps and compressors
                    .AddItem(vbTab & CommonStrings.ToUpperAFT(JUNCTION.EfficiencyParameterText(PowerType, 0)))

                    tmpColDataType = colDataTypeEnum.colDataEff 'Make sure it is negative so that DependantY is tested against it
                    FC = GetGridColForDataType(tmpColDataType)
                    .RowData(.Rows - 1) = -tmpColDataType 'Set the column data type for the row
                    CommonControls.SetGridCellColor(GRD_Constants, SystemColors.ButtonFace, .Rows - 1, .Cols - 1)

                    If (ColCurveFitConstants(FC).NumConstants = 0) Or (Not DataExistsForColumn(FC, 0)) Then
                        .AddItem(vbTab & "None")
                        .RowData(.Rows - 1) = 0
                        .Cell(CellPropertySettings.flexcpAlignment, .Rows - 1, 1) = AlignmentSettings.flexAlignRightBottom
                    Else
                        For NumConstants = 0 To ColCurveFitConstants(FC).NumConstants - 1
                            .AddItem(Convert.ToChar(97 + NumConstants) & vbTab & CStr(ColCurveFitConstants(FC).ConstVal(NumConstants)))
                            .RowData(.Rows - 1) = FC * 100 + NumConstants 'Set the column data type for the row
                        Next
                    End If
                    .AutoSizeCol(1)
                Case formusageEnum.formusageFluidProperties
                    'Find the first property to display and use the temperature and get the object
                    ConstFound = True
                    For FC = 1 To NumDataCols
                        If ColPropertyObjIndex(FC) >= 0 Then
                            ' Only properties stored as polynomials have constants to show here.
                            If mvarFluidObj.PhysicalPropertyIsPolynomial(ColPropertyObjIndex(FC)) = True Then
                                'Define the key parameters
                                tmpColDataType = ColDataType(FC)
                                If ConstFound Then
                                    .TextMatrix(0, 1) = GetColDataTypeStringForCol(FC, True)
                                    .RowData(0) = -tmpColDataType 'Set the column data type for the row
                                    ConstFound = False
                                Else
                                    .AddItem(vbTab & GetColDataTypeStringForCol(FC, True))
                                    .RowData(.Rows - 1) = -tmpColDataType
                                End If

                                CommonControls.SetGridCellColor(GRD_Constants, SystemColors.ButtonFace, .Rows - 1, .Cols - 1)

                                If (ColCurveFitConstants(FC).NumConstants = 0) Or (Not DataExistsForColumn(FC, 0)) Then
                                    .AddItem(vbTab & "None")
                                    .RowData(.Rows - 1) = 0
                                    .Cell(CellPropertySettings.flexcpAlignment, .Rows - 1, 1) = AlignmentSettings.flexAlignRightBottom
                                Else
                                    For NumConstants = 0 To ColCurveFitConstants(FC).NumConstants - 1
                                        .AddItem(Convert.ToChar(97 + NumConstants) & vbTab & CStr(ColCurveFitConstants(FC).ConstVal(NumConstants)))
                                        .RowData(.Rows - 1) = FC * 100 + NumConstants 'Set the column data type for the row
                                    Next
                                End If

                            End If
                        End If
                    Next

                Case formusageEnum.formusagePipeProperties
                    'Find the first property to display and use the temperature and get the object
                    ConstFound = True
                    For FC = 1 To NumDataCols
                        If ColPropertyObjIndex(FC) >= 0 Then
                            If mvarMaterialObj.PhysicalPropertyIsPolynomial(ColPropertyObjIndex(FC)) = True Then
                                'Define the key parameters
                                tmpColDataType = ColDataType(FC)
                                If ConstFound Then
                                    .TextMatrix(0, 1) = GetColDataTypeStringForCol(FC, True)
                                    .RowData(0) = -tmpColDataType 'Set the column data type for the row
                                    ConstFound = False
                                Else
                                    .AddItem(vbTab & GetColDataTypeStringForCol(FC, True))
                                    .RowData(.Rows - 1) = -tmpColDataType
                                End If

                                CommonControls.SetGridCellColor(GRD_Constants, SystemColors.ButtonFace, .Rows - 1, .Cols - 1)

                                If (ColCurveFitConstants(FC).NumConstants = 0) Or (Not DataExistsForColumn(FC, 0)) Then
                                    .AddItem(vbTab & "None")
                                    .RowData(.Rows - 1) = 0
                                    .Cell(CellPropertySettings.flexcpAlignment, .Rows - 1, 1) = AlignmentSettings.flexAlignRightBottom
                                Else
                                    For NumConstants = 0 To ColCurveFitConstants(FC).NumConstants - 1
                                        .AddItem(Convert.ToChar(97 + NumConstants) & vbTab & CStr(ColCurveFitConstants(FC).ConstVal(NumConstants)))
                                        .RowData(.Rows - 1) = FC * 100 + NumConstants 'Set the column data type for the row
                                    Next
                                End If

                            End If
                        End If
                    Next
                Case formusageEnum.formusageInsulationProperties
                    'Find the first property to display and use the temperature and get the object
                    ConstFound = True
                    For FC = 1 To NumDataCols
                        If ColPropertyObjIndex(FC) >= 0 Then
                            If mvarInsulationObj.PhysicalPropertyIsPolynomial(ColPropertyObjIndex(FC)) = True Then
                                'Define the key parameters
                                tmpColDataType = ColDataType(FC)
                                If ConstFound Then
                                    .TextMatrix(0, 1) = GetColDataTypeStringForCol(FC, True)
                                    .RowData(0) = -tmpColDataType 'Set the column data type for the row
                                    ConstFound = False
                                Else
                                    .AddItem(vbTab & GetColDataTypeStringForCol(FC, True))
                                    .RowData(.Rows - 1) = -tmpColDataType
                                End If

                                CommonControls.SetGridCellColor(GRD_Constants, SystemColors.ButtonFace, .Rows - 1, .Cols - 1)

                                If (ColCurveFitConstants(FC).NumConstants = 0) Or (Not DataExistsForColumn(FC, 0)) Then
                                    .AddItem(vbTab & "None")
                                    .RowData(.Rows - 1) = 0
                                    .Cell(CellPropertySettings.flexcpAlignment, .Rows - 1, 1) = AlignmentSettings.flexAlignRightBottom
                                Else
                                    For NumConstants = 0 To ColCurveFitConstants(FC).NumConstants - 1
                                        .AddItem(Convert.ToChar(97 + NumConstants) & vbTab & CStr(ColCurveFitConstants(FC).ConstVal(NumConstants)))
                                        .RowData(.Rows - 1) = FC * 100 + NumConstants 'Set the column data type for the row
                                    Next
                                End If

                            End If
                        End If
                    Next
            End Select

            .ColAlignment(0) = AlignmentSettings.flexAlignCenterBottom
            .ColWidth(0) = 20
            .AutoSize(1, 1)
        End With

    End Sub

    Private Sub LoadDataFromGrid(ByRef Xcol As Integer, ByRef Ycol As Integer, ByRef NumberOfDataPoints As Integer, ByRef X() As Single, ByRef Y() As Single, Optional ByVal ConvertXYToLog As Boolean = False)
        'Routine loads X and Y data values from the Col specified from the Grid into arrays for curve fitting
        Dim FR As Integer

        If EXE_Mode Then On Error Resume Next

        With GRD_Data
            ' The arrays are 1-based and sized to the grid's row count, which always leaves room
            ' for every data row.
            ReDim X(.Rows)
            ReDim Y(.Rows)
            NumberOfDataPoints = 0
            For FR = FirstDataRowOffset + 1 To .Rows - 1
                ' A row counts only when both its X and Y cells are non-empty; any other row is
                ' skipped without error.
                If Not String.IsNullOrEmpty(.TextMatrix(FR, Xcol)) Then
                    If Not String.IsNullOrEmpty(.TextMatrix(FR, Ycol)) Then
                        NumberOfDataPoints = NumberOfDataPoints + 1
                        Y(NumberOfDataPoints) = CommonNumbers.CSingle(.TextMatrix(FR, Ycol), False, False)
                        X(NumberOfDataPoints) = CommonNumbers.CSingle(.TextMatrix(FR, Xcol), False, False)
                        If ConvertXYToLog Then
                            If X(NumberOfDataPoints) > 0 And Y(NumberOfDataPoints) > 0 Then
                                Y(NumberOfDataPoints) = log10(Y(NumberOfDataPoints))
                                X(NumberOfDataPoints) = log10(X(NumberOfDataPoints))
                            Else
                                ' Log10 needs positive values, so a point with X or Y at or below
                                ' zero is dropped and its slot is reused by the next point.
                                NumberOfDataPoints = NumberOfDataPoints - 1
                            End If
                        End If
                    End If
                End If
            Next
        End With

        ' With no valid points, the arrays keep their full size filled with zeros, so callers must
        ' rely on NumberOfDataPoints. For example, with 12 rows and FirstDataRowOffset 2, rows 3
        ' to 11 are scanned, and 5 valid points trim X and Y to indices 0 to 5.
        If NumberOfDataPoints > 0 And NumberOfDataPoints < GRD_Data.Rows Then
            'Resize to only have data points
            ReDim Preserve X(NumberOfDataPoints)
            ReDim Preserve Y(NumberOfDataPoints)
        End If

    End Sub

    Friend Function NewConfigNumber(ByRef ConfigNum As Integer) As Integer
        'Finds configuration number in new list when provided with ConfigNumber
        Dim retval As Integer
        Dim ConfigIndex As Integer

        If EXE_Mode Then On Error Resume Next

        retval = 0

        ' Returns the first new index whose original config number matches, or 0 when none does.
        For ConfigIndex = 1 To mvarNumPumpConfigs
            If mvarOriginalConfigIndex(ConfigIndex) = ConfigNum Then
                retval = ConfigIndex
                Return retval
            End If
        Next

        Return retval

    End Function

End Class
