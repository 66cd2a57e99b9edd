' Handles the accept, cancel, create and OK buttons of a curve-fit configuration dialog whose
' behaviour depends on mvarFormUsageType. Create starts a new entry by clearing the form, making a
' fresh raw data set and putting PumpConfigDataStatus into editing with mvarCurrentConfig at 0.
' Accept runs the curve fit if it has not been done yet and copies the grid GRD_Data into
' RawDataObj row by row. For pumps it also stores RPM, impeller diameter and curve-fit constants
' in the mvarPumpConfig array, appending a new entry when mvarCurrentConfig is 0. After an accept
' the status returns to none, so a second Accept does nothing until the status is set again; OK
' checks that the required property data is complete before closing with an OK result.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports DevExpress.XtraNavBar.Helpers
Imports System.Windows.Forms
Partial Friend Class CurveFitConfigurationForm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Commits the configuration being edited: every usage branch first makes sure a curve fit
    ''' exists, then clears RawDataObj, sets its Y group count and refills it from the grid rows.
    ''' Afterwards the form state is reset according to mvarConfigType.
    ''' </summary>
    Private Sub BTN_Accept_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Accept.Click
        Dim XVal As Single
        Dim YVal As Single
        Dim ColumnIndex As Integer
        Dim pointloc As Integer
        Dim tempstr As String
        Dim tempRPM As Single
        Dim tempImpellerDia As Single
        Dim tempImpellerDiaUnits As String
        Dim RowIndex As Integer
        Dim response As DialogResult
        Dim dataExist As Boolean
        Dim newstr As Integer
        Dim NumCurvesinEntTable As Integer
        Dim NumCurvesInDenTable As Integer
        Dim TempY() As Single
        Dim GridGroupColumn As Integer

        ' In EXE_Mode any runtime error, such as a failed number conversion or an out-of-range
        ' grid index, is skipped and execution goes on with the next statement.
        If EXE_Mode = True Then On Error Resume Next

        Dim TempX As Single

        ' With no configuration being created or edited there is nothing to commit.
        If PumpConfigDataStatus = ConfigStatus.statusNONE Then Exit Sub

        Select Case mvarFormUsageType
            Case formusageEnum.formusageNonPumpJct, formusageEnum.formusageSpecialValve, formusageEnum.formusageHexHeatRate, formusageEnum.formusageCheckValveDecelData
                ' While the status is still editing, no fit has been done since the last change.
                ' The fit is run here with the graph suppressed, and the flag is cleared right
                ' after so later manual fits show their graph. If the status is still editing
                ' after the call, the fit did not complete and the raw data is left untouched.
                If PumpConfigDataStatus = ConfigStatus.statusEditing Then
                    mvarDontShowGraph = True
                    BTN_PerformCurveFit_Click(BTN_PerformCurveFit, New System.EventArgs())
                    mvarDontShowGraph = False
                    If PumpConfigDataStatus = ConfigStatus.statusEditing Then Exit Sub
                End If

                If Not RawDataObj Is Nothing Then
                    With RawDataObj
                        'CurveFit is done, update the rawdata object for real
                        'Reset number of y groups to 1 & clear all the previous data
                        .ClearAllXYData()
                        ' The data is cleared and the group count set before
                        ' TransferUnitsToRawDataObj and the AddXYData calls, so the units and
                        ' points go into a set of the new size.
                        .ResetNumYGroups(1)

                        'get Y and Z units
                        TransferUnitsToRawDataObj()

                        With GRD_Data
                            ' Data rows start after FirstDataRowOffset; a row whose column 1 (the
                            ' X cell) is blank is skipped entirely.
                            For RowIndex = FirstDataRowOffset + 1 To .Rows - 1
                                If Not String.IsNullOrEmpty(.TextMatrix(RowIndex, 1)) Then
                                    tempstr = .TextMatrix(RowIndex, 1)
                                    TempX = CommonNumbers.CSingle(tempstr, False, False)
                                    dataExist = True
                                    For ColumnIndex = 0 To .Cols - 1
                                        If ColDependantType(ColumnIndex) = colDependantTypeEnum.colDependantY Then
                                            If String.IsNullOrEmpty(.TextMatrix(RowIndex, ColumnIndex)) Then
                                                ' An empty Y cell is stored as the value
                                                ' GetSpecialOutputFlags returns, not as zero, so the
                                                ' row's point is still added.
                                                YVal = GetSpecialOutputFlags(3, False)
                                            Else
                                                tempstr = .TextMatrix(RowIndex, ColumnIndex)
                                                YVal = CommonNumbers.CSingle(tempstr, False, False)
                                            End If

                                            If dataExist Then
                                                ' AddXYData's return value is kept in pointloc so
                                                ' the later Y columns of the same row can pass it
                                                ' back with their own group number.
                                                pointloc = RawDataObj.AddXYData(TempX, YVal, 1, -2, False)
                                            Else
                                                newstr = RawDataObj.AddXYData(TempX, YVal, ColumnIndex - 1, pointloc, False)
                                            End If
                                        End If
                                    Next
                                End If
                            Next RowIndex
                        End With
                    End With
                End If
            Case formusageEnum.formusagePump
                'get the RPM
                If String.IsNullOrWhiteSpace(CMB_RPM.Text) Then
                    ' A blank or "Unspecified" RPM becomes -1, the marker the checks below test
                    ' for.
                    tempRPM = -1
                ElseIf CMB_RPM.Text.Trim = "Unspecified" Then
                    tempRPM = -1
                Else
                    tempstr = CMB_RPM.Text
                    tempRPM = CommonNumbers.CSingle(tempstr, False, False)
                End If

                'get the ImpellerDia & Units
                If String.IsNullOrWhiteSpace(CMB_ImpellerDia.Text) Then
                    ' A blank or "Unspecified" diameter becomes -1 with units "None"; the checks
                    ' below test the units string, not the number.
                    tempImpellerDia = -1
                    tempImpellerDiaUnits = "None"
                ElseIf CMB_ImpellerDia.Text.Trim = "Unspecified" Then
                    tempImpellerDia = -1
                    tempImpellerDiaUnits = "None"
                Else
                    tempstr = CMB_ImpellerDia.Text
                    tempImpellerDia = CommonNumbers.CSingle(tempstr, False, False)
                    tempImpellerDiaUnits = CMB_ImpellerDiaUnits.Text
                End If


                ' Only multiple-configuration mode asks about missing values. For example, a blank
                ' RPM with a 10 inch diameter gives "No RPM was specified. Do you want to accept
                ' this configuration?", and answering No leaves everything unchanged.
                If (tempRPM = -1 Or tempImpellerDiaUnits = "None") And mvarConfigType = pumpconfigtype.configMultiple Then
                    If tempRPM = -1 And tempImpellerDiaUnits = "None" Then 'no pump configuration specified.
                        tempstr = "No RPM or Impeller Diameter were specified."
                    ElseIf tempRPM = -1 Then
                        tempstr = "No RPM was specified."
                    ElseIf tempImpellerDiaUnits = "None" Then
                        tempstr = "No Impeller Diameter was specified."
                    End If
                    tempstr &= " Do you want to accept this configuration?"
                    response = ShowMessage(tempstr, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                    If response = DialogResult.No Then Exit Sub
                End If

                'check to see if the same RPM and Impeller Dia wasn't specified for another configuration
                For RowIndex = 1 To mvarNumPumpConfigs
                    ' The entry being edited is skipped so re-accepting it with the same values is
                    ' not flagged. A match blocks only when the RPM is specified and UnitsExist
                    ' accepts the units, so several entries that are all unspecified can coexist.
                    If RowIndex <> mvarCurrentConfig Then
                        With mvarPumpConfig(RowIndex)
                            If .RPM = tempRPM And .ImpellerDia = tempImpellerDia And .ImpellerDiaUnits = tempImpellerDiaUnits Then
                                'they are the same!
                                If tempRPM <> -1 And UnitsExist(tempImpellerDiaUnits) Then
                                    tempstr = "The RPM and Impeller Diameter specified is already configured"
                                    response = ShowMessage(tempstr, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                                    Exit Sub
                                End If
                            End If
                        End With
                    End If
                Next RowIndex


                ' The fit runs only after the RPM and diameter checks pass, so a rejected
                ' duplicate never triggers a fit.
                If PumpConfigDataStatus = ConfigStatus.statusEditing Then
                    mvarDontShowGraph = True
                    BTN_PerformCurveFit_Click(BTN_PerformCurveFit, New System.EventArgs())
                    mvarDontShowGraph = False
                    If PumpConfigDataStatus = ConfigStatus.statusEditing Then Exit Sub
                End If

                ' mvarCurrentConfig of 0 is set by Create and marks a new entry. The three
                ' parallel arrays are grown together with ReDim Preserve and indexed from 1, so
                ' entry n uses slot n in each. The new slot stores a reference to RawDataObj, so
                ' the refill further down also fills this stored set.
                If mvarCurrentConfig = 0 Then 'this is a NEW configuration
                    'increment the number of configs
                    mvarNumPumpConfigs += 1

                    'add a new config object, rawdata object, indexed array
                    ReDim Preserve mvarOriginalConfigIndex(mvarNumPumpConfigs)
                    ReDim Preserve mvarPumpConfig(mvarNumPumpConfigs)
                    mvarPumpConfig(mvarNumPumpConfigs) = New CPumpConfiguration
                    mvarOriginalConfigIndex(mvarNumPumpConfigs) = 0
                    ReDim Preserve mvarConfigRawData(mvarNumPumpConfigs)
                    mvarConfigRawData(mvarNumPumpConfigs) = RawDataObj

                    ' From here on the new entry is edited in place, exactly like an existing one.
                    mvarCurrentConfig = mvarNumPumpConfigs
                End If

                'update the pump configuration object for real
                With mvarPumpConfig(mvarCurrentConfig)

                    .ConfigName = TXT_ConfigName.Text.Trim
                    .RPM = tempRPM
                    .ImpellerDia = tempImpellerDia
                    .ImpellerDiaUnits = tempImpellerDiaUnits
                    ' mvarMaxGraphX is -1 after Create unless something else has set it since.
                    .MaxGraphX = mvarMaxGraphX

                    TransferOtherPumpData()

                    ' The head/pressure fit and the efficiency/power fit each come from the
                    ' constants of their own grid column, found by GetGridColForDataType.
                    GridGroupColumn = GetGridColForDataType(colDataTypeEnum.colDataTypeHeadPressure)

                    .CurveFitType = ColCurveFitConstants(GridGroupColumn).CurveFitType
                    .NumCurveFitConsts = ColCurveFitConstants(GridGroupColumn).NumConstants
                    ' All five constant slots are zeroed before copying. For example, with three
                    ' constants slots 0 to 2 get the fitted values and slots 3 and 4 stay 0
                    ' instead of keeping values from an earlier fit.
                    For ColumnIndex = 0 To 4
                        .CurveFitConstant(ColumnIndex) = 0
                    Next
                    For ColumnIndex = 0 To ColCurveFitConstants(GridGroupColumn).NumConstants - 1
                        .CurveFitConstant(ColumnIndex) = ColCurveFitConstants(GridGroupColumn).ConstVal(ColumnIndex)
                    Next ColumnIndex

                    GridGroupColumn = GetGridColForDataType(colDataTypeEnum.colDataTypeEffPower)

                    .EffCurveFitType = ColCurveFitConstants(GridGroupColumn).CurveFitType
                    .NumEffCurveFitConsts = ColCurveFitConstants(GridGroupColumn).NumConstants
                    For ColumnIndex = 0 To 4
                        .EffCurveFitConstant(ColumnIndex) = 0
                    Next
                    For ColumnIndex = 0 To ColCurveFitConstants(GridGroupColumn).NumConstants - 1
                        .EffCurveFitConstant(ColumnIndex) = ColCurveFitConstants(GridGroupColumn).ConstVal(ColumnIndex)
                    Next ColumnIndex
                End With

                'update the rawdata object for real
                If Not RawDataObj Is Nothing Then
                    With RawDataObj
                        'CurveFit is done, update the rawdata object for real
                        'Reset number of y groups & clear all the previous data
                        .ClearAllXYData()
                        ' Pump data always uses two Y groups.
                        .ResetNumYGroups(2)

                        'get Y and Z units
                        TransferUnitsToRawDataObj()

                        ' The X column is found from the column types instead of being assumed to
                        ' be column 1; the scan stops at the first independent column.
                        Dim ColIndepX As Integer = -1
                        With GRD_Data
                            For ColumnIndex = 0 To .Cols - 1
                                If ColDependantType(ColumnIndex) = colDependantTypeEnum.colIndependantX Then
                                    ColIndepX = ColumnIndex
                                    Exit For
                                End If
                            Next

                            For RowIndex = FirstDataRowOffset + 1 To .Rows - 1
                                If Not String.IsNullOrEmpty(.TextMatrix(RowIndex, ColIndepX)) Then
                                    tempstr = .TextMatrix(RowIndex, ColIndepX)
                                    TempX = CommonNumbers.CSingle(tempstr, False, False)
                                    ' dataExist is set per row and turned off after the first Y
                                    ' column, so only that column starts a new point with group 1
                                    ' and -2, and the remaining Y columns add to it through
                                    ' pointloc.
                                    dataExist = True
                                    For ColumnIndex = 0 To .Cols - 1
                                        If ColDependantType(ColumnIndex) = colDependantTypeEnum.colDependantY Then
                                            If String.IsNullOrEmpty(.TextMatrix(RowIndex, ColumnIndex)) Then
                                                YVal = GetSpecialOutputFlags(3, False)
                                            Else
                                                tempstr = .TextMatrix(RowIndex, ColumnIndex)
                                                YVal = CommonNumbers.CSingle(tempstr, False, False)
                                            End If

                                            If dataExist Then
                                                pointloc = RawDataObj.AddXYData(TempX, YVal, 1, -2, False)
                                                dataExist = False
                                            Else
                                                newstr = RawDataObj.AddXYData(TempX, YVal, ColumnIndex - 1, pointloc, False)
                                            End If
                                        End If
                                    Next
                                End If
                            Next RowIndex
                        End With
                    End With
                End If
                ' Runs after the raw data has been refilled, so the check sees the data just
                ' written.
                mvarPumpConfig(mvarCurrentConfig).UpdateCheckForDataExist()
            Case formusageEnum.formusageFluidProperties
                If PumpConfigDataStatus = ConfigStatus.statusEditing Then
                    mvarDontShowGraph = True
                    BTN_PerformCurveFit_Click(BTN_PerformCurveFit, New System.EventArgs())
                    mvarDontShowGraph = False
                    If PumpConfigDataStatus = ConfigStatus.statusEditing Then Exit Sub
                End If

                'load the data into the configuration object
                NumCurvesinEntTable = GetNumTableCurves(colDataTypeEnum.colDataTypeEnthalpyTable)
                ' Up to ten enthalpy columns are mapped to raw-data group numbers; columns beyond
                ' the table's curve count get 0, which the fill loop below skips. For example, if
                ' GetEnthalpyTableRawDataFirstCol returns 4 and there are 3 curves, the columns
                ' map to 4, 5 and 6.
                For RowIndex = 0 To 9
                    If RowIndex < NumCurvesinEntTable Then
                        ColYRawDataIndex(FirstEnthalpyCol + RowIndex) = mvarFluidObj.GetEnthalpyTableRawDataFirstCol() + RowIndex
                    Else
                        ColYRawDataIndex(FirstEnthalpyCol + RowIndex) = 0
                    End If
                Next RowIndex

                ' Density groups continue straight after the last enthalpy group. With the example
                ' above and 2 density curves, they map to 7 and 8.
                NumCurvesInDenTable = GetNumTableCurves(colDataTypeEnum.colDataTypeDensityTable)
                For RowIndex = 0 To 9
                    If RowIndex < NumCurvesInDenTable Then
                        ColYRawDataIndex(FirstDensityCol + RowIndex) = ColYRawDataIndex(FirstEnthalpyCol + NumCurvesinEntTable - 1) + RowIndex + 1
                    Else
                        ColYRawDataIndex(FirstDensityCol + RowIndex) = 0
                    End If
                Next RowIndex

                'update the rawdata object
                If Not RawDataObj Is Nothing Then
                    With RawDataObj
                        'CurveFit is done, update the rawdata object for real
                        'Reset number of y groups & clear all the previous data
                        .ClearAllXYData()
                        ' The group count is five plus the table curves, 10 in the example. It is
                        ' set before the units transfer and the fill loop read NumYGroups.
                        .ResetNumYGroups(5 + NumCurvesinEntTable + NumCurvesInDenTable)

                        'get Y and Z units
                        TransferUnitsToRawDataObj()

                        With GRD_Data
                            ' TempY is indexed by raw-data group number rather than by grid
                            ' column, so each row's values can be emitted in group order whatever
                            ' order the columns have.
                            ReDim TempY(.Cols)
                            For RowIndex = FirstDataRowOffset + 1 To .Rows - 1
                                If Not String.IsNullOrEmpty(.TextMatrix(RowIndex, 1)) Then
                                    tempstr = .TextMatrix(RowIndex, 1)
                                    XVal = CommonNumbers.CSingle(tempstr, False, False)

                                    For ColumnIndex = 2 To .Cols - 1
                                        If String.IsNullOrEmpty(.TextMatrix(RowIndex, ColumnIndex)) Then
                                            YVal = GetSpecialOutputFlags(3, False)
                                        Else
                                            tempstr = .TextMatrix(RowIndex, ColumnIndex)
                                            YVal = CommonNumbers.CSingle(tempstr, False, False)
                                        End If

                                        ' Columns mapped to 0 are read but not stored.
                                        pointloc = ColYRawDataIndex(ColumnIndex)
                                        If pointloc > 0 Then TempY(pointloc) = YVal
                                    Next ColumnIndex

                                    ' Group 1 creates the row's point and the returned value is
                                    ' passed to every other group, so each row adds exactly
                                    ' NumYGroups values.
                                    For ColumnIndex = 1 To RawDataObj.NumYGroups
                                        If ColumnIndex = 1 Then
                                            pointloc = RawDataObj.AddXYData(XVal, TempY(ColumnIndex), 1, -2, False)
                                        Else
                                            newstr = RawDataObj.AddXYData(XVal, TempY(ColumnIndex), ColumnIndex, pointloc, False)
                                        End If
                                    Next ColumnIndex
                                End If
                            Next RowIndex
                        End With
                    End With
                End If
            Case formusageEnum.formusagePipeProperties, formusageEnum.formusageInsulationProperties, formusageEnum.formusageNSLPowerLaw, formusageEnum.formusageNSLBinghamPlastic

                If PumpConfigDataStatus = ConfigStatus.statusEditing Then
                    mvarDontShowGraph = True
                    BTN_PerformCurveFit_Click(BTN_PerformCurveFit, New System.EventArgs())
                    mvarDontShowGraph = False
                    If PumpConfigDataStatus = ConfigStatus.statusEditing Then Exit Sub
                End If

                If Not RawDataObj Is Nothing Then
                    'Analyze the Raw Data Object to figure out how many Y Groups
                    '   to initialize it to.
                    NumCurvesinEntTable = 0
                    ' NumCurvesinEntTable is reused here as a plain counter: the number of grid
                    ' columns with a positive raw-data index is the Y group count. For example,
                    ' with indexes 0, 1, 2, 0, 3 across the columns the count is 3.
                    For ColumnIndex = 1 To GRD_Data.Cols - 1
                        If ColYRawDataIndex(ColumnIndex) > 0 Then NumCurvesinEntTable += 1
                    Next

                    With RawDataObj
                        'Reset number of y groups & clear all the previous data
                        .ClearAllXYData()
                        .ResetNumYGroups(NumCurvesinEntTable)

                        'get Y and Z units
                        TransferUnitsToRawDataObj()

                        With GRD_Data
                            ReDim TempY(.Cols)
                            For RowIndex = FirstDataRowOffset + 1 To .Rows - 1
                                If Not String.IsNullOrEmpty(.TextMatrix(RowIndex, 1)) Then

                                    ' In this branch an index of 0 marks the X column and a
                                    ' positive index gives the Y group. Negative indexes are
                                    ' ignored, and X may sit in any column because the points are
                                    ' only emitted after the whole row has been read.
                                    For ColumnIndex = 1 To .Cols - 1
                                        pointloc = ColYRawDataIndex(ColumnIndex)
                                        If pointloc = 0 Then 'X column
                                            tempstr = .TextMatrix(RowIndex, ColumnIndex)
                                            XVal = CommonNumbers.CSingle(tempstr, False, False)

                                        ElseIf pointloc > 0 Then 'Y column
                                            If String.IsNullOrEmpty(.TextMatrix(RowIndex, ColumnIndex)) Then
                                                YVal = GetSpecialOutputFlags(3, False)
                                            Else
                                                tempstr = .TextMatrix(RowIndex, ColumnIndex)
                                                YVal = CommonNumbers.CSingle(tempstr, False, False)
                                            End If

                                            TempY(pointloc) = YVal
                                        End If
                                    Next ColumnIndex

                                    For ColumnIndex = 1 To RawDataObj.NumYGroups
                                        If ColumnIndex = 1 Then
                                            pointloc = RawDataObj.AddXYData(XVal, TempY(ColumnIndex), 1, -2, False)
                                        Else
                                            newstr = RawDataObj.AddXYData(XVal, TempY(ColumnIndex), ColumnIndex, pointloc, False)
                                        End If
                                    Next ColumnIndex
                                End If
                            Next RowIndex
                        End With
                    End With
                End If
            Case formusageEnum.formusageReliefValve
                If PumpConfigDataStatus = ConfigStatus.statusEditing Then
                    mvarDontShowGraph = True
                    BTN_PerformCurveFit_Click(BTN_PerformCurveFit, New System.EventArgs())
                    mvarDontShowGraph = False
                    If PumpConfigDataStatus = ConfigStatus.statusEditing Then Exit Sub
                End If

                If Not RawDataObj Is Nothing Then
                    With RawDataObj
                        'CurveFit is done, update the rawdata object for real
                        'Reset number of y groups to 1 & clear all the previous data
                        .ClearAllXYData()
                        .ResetNumYGroups(1)

                        'get Y and Z units
                        TransferUnitsToRawDataObj()

                        With GRD_Data
                            For RowIndex = FirstDataRowOffset + 1 To .Rows - 1
                                If Not String.IsNullOrEmpty(.TextMatrix(RowIndex, 1)) Then
                                    tempstr = .TextMatrix(RowIndex, 1)
                                    TempX = CommonNumbers.CSingle(tempstr, False, False)
                                    ' Columns from 2 onward are Y values: column 2 creates the
                                    ' point in group 1 and column c adds to group c - 1 using the
                                    ' value returned for column 2.
                                    For ColumnIndex = 2 To .Cols - 1
                                        If String.IsNullOrEmpty(.TextMatrix(RowIndex, ColumnIndex)) Then
                                            YVal = GetSpecialOutputFlags(3, False)
                                        Else
                                            tempstr = .TextMatrix(RowIndex, ColumnIndex)
                                            YVal = CommonNumbers.CSingle(tempstr, False, False)
                                        End If


                                        If ColumnIndex = 2 Then
                                            pointloc = RawDataObj.AddXYData(TempX, YVal, 1, -2, False)
                                        Else
                                            newstr = RawDataObj.AddXYData(TempX, YVal, ColumnIndex - 1, pointloc, False)
                                        End If

                                    Next
                                End If
                            Next RowIndex
                        End With
                    End With
                End If
            Case formusageEnum.formusageSolidProperties
                If PumpConfigDataStatus = ConfigStatus.statusEditing Then
                    mvarDontShowGraph = True
                    BTN_PerformCurveFit_Click(BTN_PerformCurveFit, New System.EventArgs())
                    mvarDontShowGraph = False
                    If PumpConfigDataStatus = ConfigStatus.statusEditing Then Exit Sub
                End If

                If Not RawDataObj Is Nothing Then
                    With RawDataObj
                        'CurveFit is done, update the rawdata object for real
                        'Reset number of y groups & clear all the previous data
                        .ClearAllXYData()
                        ' One Y group is made per grid column after the first two, so column c
                        ' fills group c - 1 and the last column fills group Cols - 2.
                        .ResetNumYGroups(GRD_Data.Cols - 2)

                        'get Y and Z units
                        TransferUnitsToRawDataObj()

                        With GRD_Data
                            For RowIndex = FirstDataRowOffset + 1 To .Rows - 1
                                If Not String.IsNullOrEmpty(.TextMatrix(RowIndex, 1)) Then
                                    tempstr = .TextMatrix(RowIndex, 1)
                                    TempX = CommonNumbers.CSingle(tempstr, False, False)
                                    For ColumnIndex = 2 To .Cols - 1
                                        If String.IsNullOrEmpty(.TextMatrix(RowIndex, ColumnIndex)) Then
                                            YVal = GetSpecialOutputFlags(3, False)
                                        Else
                                            tempstr = .TextMatrix(RowIndex, ColumnIndex)
                                            YVal = CommonNumbers.CSingle(tempstr, False, False)
                                        End If


                                        ' Unlike the other branches, the first Y column passes 0
                                        ' as the fourth argument and later columns pass -1, and
                                        ' the returned value is not passed on to later calls.
                                        If ColumnIndex = 2 Then
                                            newstr = RawDataObj.AddXYData(TempX, YVal, 1, 0, False)
                                        Else
                                            newstr = RawDataObj.AddXYData(TempX, YVal, ColumnIndex - 1, -1, False)
                                        End If

                                    Next
                                End If
                            Next RowIndex
                        End With
                    End With
                End If

        End Select

        ' In multiple mode the tree is rebuilt, the form is cleared and mvarCurrentConfig goes
        ' back to 0, so the next Create appends a new entry. Once more than one entry exists, the
        ' simple method can no longer be chosen. Simple mode keeps editing entry 1 and does not
        ' clear the form.
        If mvarConfigType = pumpconfigtype.configMultiple Then
            BuildConfigTree()
            ClearPumpConfig()
            mvarCurrentConfig = 0
            'update the UI tabs
            EnableTabs(False)
            If mvarNumPumpConfigs > 1 Then OPT_ConfigurationMethod_Simple.Enabled = False
            PumpConfigDataStatus = ConfigStatus.statusNONE
        ElseIf mvarConfigType = pumpconfigtype.configSimple Then
            BuildConfigTree()
            mvarCurrentConfig = 1
            PumpConfigDataStatus = ConfigStatus.statusNONE
        Else
            PumpConfigDataStatus = ConfigStatus.statusNONE
        End If
    End Sub
    ''' <summary>
    ''' Closes the dialog with a Cancel result, so the caller can tell it apart from an OK close.
    ''' </summary>
    Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Starts a new, empty entry; the following Accept appends it because mvarCurrentConfig is 0
    ''' and the status is editing.
    ''' </summary>
    Private Sub BTN_Create_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Create.Click
        If EXE_Mode = True Then On Error Resume Next

        ButtonFlash(False)

        If PumpConfigDataStatus = ConfigStatus.statusEditing Or PumpConfigDataStatus = ConfigStatus.statusCurveDone Then
        End If


        ' The tabs are enabled before ClearPumpConfig runs, so the cleared controls are the ones
        ' the user will fill in.
        EnableTabs(True)
        ClearPumpConfig()

        RawDataObj = Nothing
        ' A brand-new raw data set is made, so nothing stored in mvarConfigRawData is changed by
        ' this edit. The three groups set here are replaced when Accept resets the group count for
        ' the usage.
        RawDataObj = New CRawDataSet
        RawDataObj.ResetNumYGroups(3)

        PumpConfigDataStatus = ConfigStatus.statusEditing
        mvarCurrentConfig = 0
        ' -1 is the start value copied into MaxGraphX on a pump accept.
        mvarMaxGraphX = -1

        'update the combo boxes
        FillComboImpellerDia()
        ' The combo lists are refilled on each Create. In multiple mode focus moves to the RPM
        ' box, but only if it can take it, that is when it is both enabled and visible.
        FillComboRPM()
        If mvarConfigType = pumpconfigtype.configMultiple Then
            With CMB_RPM
                If (.Enabled = True) And (.Visible = True) Then .Focus()

            End With
        End If

    End Sub

    ''' <summary>
    ''' Closes the dialog with OK once the property data this usage needs is complete (each check
    ''' tells the user what is missing); the caller then transfers the data from the form.
    ''' </summary>
    Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_OK.Click
        ' Usages not listed here close without any completeness check.
        Select Case mvarFormUsageType
            Case formusageEnum.formusageFluidProperties
                If Not CheckFluidPropsComplete() Then Exit Sub
            Case formusageEnum.formusageInsulationProperties
                If Not CheckInsulationPropsComplete() Then Exit Sub
            Case formusageEnum.formusagePipeProperties
                If Not CheckMaterialPropsComplete() Then Exit Sub
        End Select
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

End Class
