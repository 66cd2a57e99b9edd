' Ranks candidate compressors/fans from ValidDBPumps by the sort option chosen on the form,
' manages the GRD_Pumps results grid with its labels and buttons, builds a delimited text report
' of the results, and imports curve data from an Intelliquip-style tagged text file. The import
' runs ParseIntelliquipFile, which reads name, impeller diameter and RPM, then calls
' ParseIntelliquipCurveData once each for the head, efficiency and NPSH curves. It converts the
' values to preferred units, builds a new CCustomJct in TempPump, and hands it to
' CopyCustomDataToAllDBPumps, which appends one CJctCommon per configuration to
' AllDBPumpsWithCurve. Grid rows point back into ValidDBPumps through RowData, which
' GetDatabaseForRow and GetDatabaseFilenameForRow read. LoadFlag stops grid clearing and button
' flashing while the form loads.
Option Strict Off
Option Explicit On

Imports ArrowFileParser

Partial Friend Class PumpSuggestForm
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Produces SortedPumpIndex(1..NumValidDBPumps), where each entry is an index into
	''' ValidDBPumps. Index arrays start as the identity permutation and are reordered by the sort
	''' helper along with the keys, so after the sort they list original positions in sorted order.
	''' Element 0 of every array is left unused.
	''' </summary>
	Private Sub SortPumpObjects()

        'Sort the valid database pumps based on the sort setting on the form

        Dim PumpRise() As Single
        Dim PumpName() As String
        Dim followerIndex() As Integer
        Dim SortedIndex() As Integer
        Dim i As Integer
        Dim PumpSort As PumpSortEnum
        Dim TmpCursor As System.Windows.Forms.Cursor

        ' Every array is resized on each call, so SortedPumpIndex is always rebuilt from scratch
        ' and never keeps the order from a previous sort.
        ReDim PumpRise(NumValidDBPumps)
        ReDim PumpName(NumValidDBPumps)
        ReDim followerIndex(NumValidDBPumps)
        ReDim SortedIndex(NumValidDBPumps)
        ReDim SortedPumpIndex(NumValidDBPumps)

        ' In EXE_Mode a run-time error in any later statement of this method is skipped and
        ' execution continues with the next statement.
        If EXE_Mode Then
            On Error Resume Next
        End If

        ' The caller's cursor is saved here and restored at the end, after the wait cursor has
        ' been shown during the sort.
        TmpCursor = System.Windows.Forms.Cursor.Current
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' When none of the three options is checked, PumpSort keeps its default value.
        If OPT_Sort_OPProximity.Checked Then
            PumpSort = PumpSortEnum.PumpSortPressure
        ElseIf OPT_Sort_BEPProximity.Checked Then
            PumpSort = PumpSortEnum.PumpSortBEP
        ElseIf OPT_Sort_Alphabetically.Checked Then
            PumpSort = PumpSortEnum.PumpSortAlphabet
        End If

        For i = 1 To NumValidDBPumps
            'load a dummy shape index
            SortedIndex(i) = i
            followerIndex(i) = i

            ' Preload the data elements for sorting here
            If PumpSort = PumpSortEnum.PumpSortAlphabet Then
                PumpName(i) = (ValidDBPumps(i).CustomName)
            ElseIf PumpSort = PumpSortEnum.PumpSortPressure Then
                ' The ratio of pump rise to operating pressure is folded into the range up to 1,
                ' so over- and under-sized pumps score alike. For example, a rise of 120 against
                ' 100 psid gives 1.2 and then 1/1.2 ≈ 0.833, while a rise of 80 gives 0.8. A score
                ' of 1 is an exact match.
                PumpRise(i) = GetPumpRisePSID(ValidDBPumps(i)) / OperatingPressurePSID
                If PumpRise(i) > 1! Then PumpRise(i) = 1! / PumpRise(i)
            ElseIf PumpSort = PumpSortEnum.PumpSortBEP Then
                ' The same folding is applied to flow. An operating flow of 2 cfs against a BEP of
                ' 2.5 gives 0.8, and against a BEP of 1.6 it gives 1.25 and then 0.8.
                PumpRise(i) = OperatingFlowCFS / GetPumpBEP_CFS(ValidDBPumps(i))
                If PumpRise(i) > 1! Then PumpRise(i) = 1! / PumpRise(i)
            End If

        Next

        If PumpSort = PumpSortEnum.PumpSortAlphabet Then
            ' The alphabetical sort carries followerIndex along with the names, while the two
            ' numeric sorts below carry SortedIndex. Both arrays start as identity, so either one
            ' yields the permutation.
            CommonSort.Sort_String_Array_With_LongData(PumpName, followerIndex, NumValidDBPumps)
            ' Need to create dummy index so that shortselectsort will still work 
            '    though shape list was in order  originally 
        ElseIf PumpSort = PumpSortEnum.PumpSortPressure Then
            CommonSort.SortSingleArrayWithIntegerAscending(PumpRise, SortedIndex, NumValidDBPumps)
        ElseIf PumpSort = PumpSortEnum.PumpSortBEP Then
            CommonSort.SortSingleArrayWithIntegerAscending(PumpRise, SortedIndex, NumValidDBPumps)
        End If

        ' The permutation filled by the chosen sort is copied into SortedPumpIndex.
        For i = 1 To NumValidDBPumps
            If PumpSort = PumpSortEnum.PumpSortAlphabet Then
                SortedPumpIndex(i) = followerIndex(i)
            ElseIf PumpSort = PumpSortEnum.PumpSortPressure Then
                SortedPumpIndex(i) = SortedIndex(i)
            ElseIf PumpSort = PumpSortEnum.PumpSortBEP Then
                SortedPumpIndex(i) = SortedIndex(i)
            End If
        Next

        System.Windows.Forms.Cursor.Current = TmpCursor

    End Sub
    ''' <summary>
    ''' Chooses the starting entry of the basis combo. With a single entry, that entry is selected.
    ''' Otherwise the pump on the current row of the output summary grid is used when it is in the
    ''' combo list, and any other case falls back to entry 0.
    ''' </summary>
    Private Sub SelectInitialBasisPump()
        Dim StateIndex, Row, PumpIndex As Integer
        If CMB_BasisPump.AFTList.Count = 0 Then Exit Sub
        If CMB_BasisPump.AFTList.Count = 1 Then
            CMB_BasisPump.SelectedIndex = 0
        Else
            With FORMOutput.GRDLST_Summary(1)
                If .Row > 0 Then
                    ' Column 0 of the summary row holds the junction number. JctIndexFromTag turns
                    ' it into an index, and AFTListGetIndex maps that index to a combo position.
                    Row = CommonNumbers.CInteger(.get_TextMatrix(.Row, 0), False)
                    StateIndex = WORKMOD.JctIndexFromTag(Row)
                    PumpIndex = CMB_BasisPump.AFTListGetIndex(StateIndex)
                    ' A position of 0 or less selects entry 0, which is also where a match at
                    ' position 0 would land.
                    If PumpIndex > 0 Then
                        'This pump exists in the valid pump list
                        CMB_BasisPump.SelectedIndex = PumpIndex
                    Else
                        'This pump does not exist in the valid pump list, so we
                        '  simply default to the first pump in the list
                        CMB_BasisPump.SelectedIndex = 0
                    End If
                Else
                    'The current row is <= 0, so we simply default to the
                    '  first pump in the list
                    CMB_BasisPump.SelectedIndex = 0
                End If
            End With
        End If


    End Sub
    ''' <summary>
    ''' Resets GRD_Pumps to its header row and the database labels to their bare captions. It also
    ''' enables Search and disables Show Pump. Nothing happens while LoadFlag is set, so text-change
    ''' events fired during form loading leave the grid untouched.
    ''' </summary>
    Private Sub ClearGrid(Optional ByRef ReSizeGrid As Boolean = True, Optional ByRef DeleteAllRows As Boolean = True)
        Dim ColIndex As Integer

        If LoadFlag Then
            Exit Sub
        End If

        With GRD_Pumps
            .Clear()
            ' With DeleteAllRows the grid shrinks to the header row alone. Otherwise Clear only
            ' blanks cell text and keeps the row count.
            If DeleteAllRows Then .Rows = 1

            .set_TextMatrix(0, 1, "Compressor/Fan Name")
            .set_TextMatrix(0, 2, "RPM")
            .set_TextMatrix(0, 3, "Impeller Diameter")
            ' Unit headers come from the preferred units, wrapped in parentheses. The vbCrLf
            ' splits each header over two lines, which CreateOutdataText later strips when
            ' exporting.
            .set_TextMatrix(0, 4, "Pressure" & vbCrLf & CStr(CommonStrings.AddParen(COMPDATA.ParameterData.PreferredUnits(UnitTypePump.Pressure), False)))
            .set_TextMatrix(0, 5, "BEP" & vbCrLf & CStr(CommonStrings.AddParen(COMPDATA.ParameterData.PreferredUnits(UnitTypePump.PumpVolFlow), False)))
            .set_TextMatrix(0, 6, "BEP" & vbCrLf & CStr(CommonStrings.AddParen(COMPDATA.ParameterData.PreferredUnits(UnitTypePump.PumpSmallVolFlow), False)))
            .set_TextMatrix(0, 7, "Percent of BEP")

            ' Column 0 is centred and column 1, which holds the name, is left-aligned. All other
            ' columns hold numbers and are right-aligned. Every header cell is centred at the top.
            For ColIndex = 0 To .Cols - 1
                .set_FixedAlignment((ColIndex), AlignmentSettings.flexAlignCenterTop)
                If ColIndex = 0 Then
                    .set_ColAlignment(ColIndex, AlignmentSettings.flexAlignCenterCenter)
                ElseIf ColIndex = 1 Then
                    .set_ColAlignment(ColIndex, AlignmentSettings.flexAlignLeftCenter)
                Else
                    .set_ColAlignment(ColIndex, AlignmentSettings.flexAlignRightCenter)
                End If
            Next ColIndex
            ' Autosizing covers columns 1 through the last, so column 0 keeps its width.
            If ReSizeGrid Then .AutoSize(1, .Cols - 1, False, 0) 'Adjust column widths
            .Refresh()
        End With
        LBL_Database.Text = "Database:"
        LBL_DatabaseFile.Text = "Database Filename:"
        BTN_Search.Enabled = True
        BTN_ShowPump.Enabled = False
    End Sub
	''' <summary>
	''' Scans DataFileLine(1..NumDataFileLines) for the curve whose quoted name equals curvetype.
	''' After that curve is found, its points go into 0-based XPoints and YPoints, and the scan
	''' stops at the next end-of-points heading. Lines are matched by their tag text against
	''' CurveTypeHeading, CurveSectionHeading, PointDataHeading and EndPointsHeading. CurveDataFound
	''' reports whether the named curve appeared at all.
	''' </summary>
	Private Sub ParseIntelliquipCurveData(ByRef NumDataFileLines As Integer, ByRef DataFileLine() As String, ByRef curvetype As String, ByRef CurveConstants() As Double, ByRef XPoints() As Single, ByRef YPoints() As Single, ByRef NumberOfPoints As Integer, ByRef InterpolateCurve As Boolean, ByRef CurveDataFound As Boolean)
        'This routine parses out the data for a single curve

        Dim i, j, pos1, pos2, datalineitem As Integer
        Dim InputString As String
        Dim parameter As String

        i = 1 'loop index set to start at the first line
        datalineitem = -1


        NumberOfPoints = 0 'This is the count for points extracted

        InterpolateCurve = True ' assume that the curve will be interpolated vs. polynomially fit

        CurveDataFound = False

        Dim CurveDataFlagTest As String
        ' The point arrays start with 101 slots (0..100) and grow by 100 whenever a new point
        ' would exceed MaxPointCount.
        Dim MaxPointCount As Integer = 100
        ReDim XPoints(MaxPointCount)
        ReDim YPoints(MaxPointCount)
        Do While (i <= NumDataFileLines)
            'Loop that looks for curve data. Each <line is scanned for applicable data

            InputString = DataFileLine(i)
            pos1 = InputString.IndexOf("<")
            ' A line with no "<" is read from its first character.
            If pos1 < 0 Then pos1 = 0
            ' pos2 is the index just past the first "=", or 0 when there is none.
            pos2 = InputString.IndexOf("=") + 1

            If pos2 = 0 Then

                'This handles the case where the data is within <> in a separate line as in
                '     <CurvePoints> 
                '          </CurvePoints> 
                '  This is same in rest of IQ code as well

                pos2 = InputString.IndexOf(">") + 1
            End If

            ' The tag text runs from "<" through "=" (or ">"). For example, "  <Name value=" gives
            ' pos1 2 and pos2 14, so parameter is "<Name value=".
            parameter = InputString.Substring(pos1, pos2 - pos1)
            parameter = CommonNumbers.CDecimalRead(parameter)

            ' NumberOfPoints is reset at every curve-name heading, so only points after the most
            ' recent name heading are kept.
            If parameter = CurveTypeHeading Then
                'Name of a curve as a string ' should appear first when found
                NumberOfPoints = 0
                ' The curve name is the text between the first and second double-quote characters
                ' (character 34) on the line.
                pos1 = CommonStrings.GetPosOfNthCharacter(InputString, System.Convert.ToChar(34), 1) + 1 'finds the first quote after >
                pos2 = CommonStrings.GetPosOfNthCharacter(InputString, System.Convert.ToChar(34), 2) 'finds second "
                parameter = InputString.Substring(pos1, pos2 - pos1)
                CurveDataFlagTest = parameter
                ' Only a name equal to curvetype sets the flag. A different name later does not
                ' clear it, because Case Else does nothing.
                Select Case CurveDataFlagTest
                    Case curvetype
                        CurveDataFound = True

                    Case Else


                End Select
            ElseIf parameter = CurveSectionHeading And CurveDataFound Then  'the check for curve data has been found

                'only reads in Curve Points not the curvefit constants
                If datalineitem = 0 Then
                    datalineitem = datalineitem + 1
                    InterpolateCurve = False
                    ' Five constant lines follow the heading. Each value is the text between the
                    ' first ">" and the second "<", as in "<C>1.5</C>", which yields 1.5.
                    For j = 0 To 4
                        i = i + 1
                        InputString = DataFileLine(i)
                        pos1 = CommonStrings.GetPosOfNthCharacter(InputString, System.Convert.ToChar(">"), 1) + 1
                        pos2 = CommonStrings.GetPosOfNthCharacter(InputString, System.Convert.ToChar("<"), 2)
                        parameter = InputString.Substring(pos1, pos2 - pos1)
                        CurveConstants(j) = CommonNumbers.CDecimalRead(parameter)
                    Next j
                Else

                    ' In this branch the curve is treated as point data, and all five constants
                    ' are zeroed so no earlier values reach the caller.
                    InterpolateCurve = True
                    For j = 0 To 4
                        CurveConstants(j) = 0.0#
                    Next j

                End If


            ElseIf parameter = PointDataHeading And CurveDataFound Then
                NumberOfPoints = NumberOfPoints + 1

                ' Growing the arrays with ReDim Preserve keeps the points already read.
                If NumberOfPoints > MaxPointCount Then

                    MaxPointCount = MaxPointCount + 100

                    ReDim Preserve XPoints(MaxPointCount), YPoints(MaxPointCount)

                End If

                ' The X value sits on the next line and the Y value on the one after. Advancing i
                ' here, together with the increment at the bottom of the loop, moves the scan past
                ' both lines. Points are stored 0-based at NumberOfPoints - 1.
                i = i + 1
                InputString = DataFileLine(i)
                pos1 = CommonStrings.GetPosOfNthCharacter(InputString, System.Convert.ToChar(">"), 1) + 1
                pos2 = CommonStrings.GetPosOfNthCharacter(InputString, System.Convert.ToChar("<"), 2)
                parameter = InputString.Substring(pos1, pos2 - pos1)
                XPoints(NumberOfPoints - 1) = CommonNumbers.CDecimalRead(parameter)

                i = i + 1
                InputString = DataFileLine(i)
                pos1 = CommonStrings.GetPosOfNthCharacter(InputString, System.Convert.ToChar(">"), 1) + 1
                pos2 = CommonStrings.GetPosOfNthCharacter(InputString, System.Convert.ToChar("<"), 2)
                parameter = InputString.Substring(pos1, pos2 - pos1)
                YPoints(NumberOfPoints - 1) = CommonNumbers.CDecimalRead(parameter)

            ElseIf parameter = EndPointsHeading And CurveDataFound Then
                ' The end heading stops the scan only after the requested curve is found, so the
                ' end of an earlier curve in the file does not cut the search short.
                Exit Do
            End If

            i = i + 1
        Loop


        ' The arrays are trimmed to exactly NumberOfPoints entries. When no point was read, they
        ' keep the 101 zeroed slots allocated at the start.
        If NumberOfPoints > 0 Then
            ReDim Preserve XPoints(NumberOfPoints - 1), YPoints(NumberOfPoints - 1)

        End If

    End Sub
    'UPGRADE_WARNING: Event TIM_ButtonFlash.Tick may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
    Private Sub TIM_ButtonFlash_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TIM_ButtonFlash.Tick
        ' Flashes the Search button. Each tick toggles its colour, and a flash is counted each
        ' time it turns to FlashColor. With NumFlashes = 3, ticks 1, 3 and 5 show FlashColor, and
        ' tick 6 finds the count at 3, so it resets the count, stops the timer and restores the
        ' control colour.
        With Me.BTN_Search
            ' No ticks are counted while the button is hidden or disabled, or while the form is
            ' loading.
            If .Visible And .Enabled And LoadFlag = False Then
                If ButtonFlashCount < COMPDATA.GeneralPref.NumFlashes Then
                    If .BackColor = SystemColors.Control Then
                        ButtonFlashCount = ButtonFlashCount + 1
                        .BackColor = FlashColor
                    Else
                        .BackColor = SystemColors.Control
                    End If
                Else
                    ButtonFlashCount = 0
                    TIM_ButtonFlash.Enabled = False
                    .BackColor = SystemColors.Control
                End If
            End If
        End With
    End Sub
    'UPGRADE_WARNING: Event TXT_BEPHigh.TextChanged may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
    Private Sub TXT_BEPHigh_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_BEPHigh.TextChanged
        ' Changing any search limit clears the grid so results found with the old limits are not
        ' left on screen.
        ClearGrid()
    End Sub
    'UPGRADE_WARNING: Event TXT_BEPLow.TextChanged may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
    Private Sub TXT_BEPLow_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_BEPLow.TextChanged
        ClearGrid()
    End Sub
    'UPGRADE_WARNING: Event TXT_HeadHigh.TextChanged may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
    Private Sub TXT_HeadHigh_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_HeadHigh.TextChanged
        ClearGrid()
    End Sub
    'UPGRADE_WARNING: Event TXT_HeadLow.TextChanged may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
    Private Sub TXT_HeadLow_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_HeadLow.TextChanged
        ClearGrid()
    End Sub
    'UPGRADE_WARNING: Event TXT_NPSHLow.TextChanged may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
    Private Sub TXT_NPSHLow_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_NPSHLow.TextChanged
        ClearGrid()
    End Sub
    ''' <summary>
    ''' For a data row, shows that row's database name and filename, with the filename trimmed to
    ''' 120, and highlights the whole row. A row of 0 or less moves the selection to the header.
    ''' Show Pump and Apply are enabled in either case.
    ''' </summary>
    Private Sub UpdatePumpFiledata(Optional ByRef Row As Integer = 1)

        If Row > 0 Then

            ' The captions are reset before appending, so repeated calls do not pile up text.
            LBL_Database.Text = "Database: "
            LBL_DatabaseFile.Text = "Database Filename: "

            LBL_Database.Text = LBL_Database.Text & GetDatabaseForRow(Row)
            LBL_DatabaseFile.Text = LBL_DatabaseFile.Text & CommonFiles.TrimFileName(GetDatabaseFilenameForRow(Row), 120)
            With Me.GRD_Pumps
                .RowSel = Row
                .Col = 0
                .ColSel = .Cols - 1
                .Refresh()
            End With
        Else
            With Me.GRD_Pumps
                .Row = 0 : .RowSel = 0
            End With
        End If
        BTN_ShowPump.Enabled = True
        BTN_ApplyPumpData.Enabled = True

    End Sub
    ''' <summary>
    ''' Builds a text report from a title, the basis pump's operating data, the proximity limits,
    ''' and then one line per grid row. Cells are joined by the separator character for SepType.
    ''' </summary>
    Private Function CreateOutdataText(ByRef SepType As sepTypeEnum) As String

        Dim com As String
        Dim ColIndex, RowIndex As Integer

        com = CommonStrings.GetSepTypeCharacter(SepType)

        CreateOutdataText = "Suggested Compressors/Fans"

        CreateOutdataText = CreateOutdataText & vbCrLf
        CreateOutdataText = CreateOutdataText & vbCrLf & CMB_BasisPump.Text & " Operating Data:"
        CreateOutdataText = CreateOutdataText & vbCrLf & LBL_OperatingHeadHeader.Text & com & LBL_OperatingHead.Text
        CreateOutdataText = CreateOutdataText & vbCrLf & LBL_OperatingFlowHeader.Text & com & LBL_OperatingFlow.Text

        CreateOutdataText = CreateOutdataText & vbCrLf
        CreateOutdataText = CreateOutdataText & vbCrLf & "Compressor/Fan Pressure Proximity:"
        CreateOutdataText = CreateOutdataText & vbCrLf & LBL_HeadHigh.Text & com & TXT_HeadHigh.Text
        CreateOutdataText = CreateOutdataText & vbCrLf & LBL_HeadLow.Text & com & TXT_HeadLow.Text
        CreateOutdataText = CreateOutdataText & vbCrLf & LBL_BEPHigh.Text & com & TXT_BEPHigh.Text
        CreateOutdataText = CreateOutdataText & vbCrLf & LBL_BEPLow.Text & com & TXT_BEPLow.Text


        CreateOutdataText = CreateOutdataText & vbCrLf
        With GRD_Pumps
            For RowIndex = 0 To .Rows - 1
                ColIndex = 0
                If RowIndex = 0 Then
                    ' Header cells contain vbCrLf, so Non_vbCrLf_String keeps each header on one
                    ' report line. Data cells are copied as they are.
                    CreateOutdataText = CreateOutdataText & vbCrLf & CommonStrings.Non_vbCrLf_String(.get_TextMatrix(RowIndex, ColIndex))
                Else
                    CreateOutdataText = CreateOutdataText & vbCrLf & .get_TextMatrix(RowIndex, ColIndex)
                End If
                For ColIndex = 1 To .Cols - 1
                    If RowIndex = 0 Then

                        CreateOutdataText = CreateOutdataText & com & CommonStrings.Non_vbCrLf_String(.get_TextMatrix(RowIndex, ColIndex))
                    Else

                        CreateOutdataText = CreateOutdataText & com & .get_TextMatrix(RowIndex, ColIndex)
                    End If
                Next ColIndex
                'Add database columns
                If RowIndex = 0 Then

                    ' The header gets two empty cells so its width matches the two database
                    ' columns appended to each data row. With a comma separator, for example, the
                    ' header ends in ",,".
                    CreateOutdataText = CreateOutdataText & com & com
                Else
                    CreateOutdataText = CreateOutdataText & com & GetDatabaseForRow(RowIndex)
                    CreateOutdataText = CreateOutdataText & com & GetDatabaseFilenameForRow(RowIndex)
                End If
            Next RowIndex
        End With


    End Function
    ''' <summary>
    ''' Returns the database description for a grid row, chosen by the source-type option. For
    ''' AllConnected and AllAvailable, the value depends on the row's pump through IconIndex. The
    ''' other options give the same value for every row. With Row ≤ 0 or no option checked, the
    ''' function returns Nothing.
    ''' </summary>
    Private Function GetDatabaseForRow(Optional ByRef Row As Integer = 1) As String
        Dim PumpIndex As Integer
        If Row > 0 Then
            ' RowData holds the ValidDBPumps index of the pump shown on that row.
            PumpIndex = GRD_Pumps.get_RowData(Row)
            If CBool(OPT_SourceDBType_AvailableExternal.Checked) Then
                'UPGRADE_WARNING: Couldn't resolve default property of object EngDBDescription(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                GetDatabaseForRow = EngDBDescription(SourceDBNum)
            ElseIf CBool(OPT_SourceDBType_AllConnected.Checked) Then
                GetDatabaseForRow = COMPDATA.DatabaseObj(ValidDBPumps(PumpIndex).IconIndex).Description
            ElseIf CBool(OPT_SourceDBType_LocalUserDB.Checked) Then
                GetDatabaseForRow = EngDBDescription(2)
            ElseIf CBool(OPT_SourceDBType_Other.Checked) Then
                GetDatabaseForRow = TempSourceDBObj.Description
            ElseIf CBool(OPT_SourceDBType_AllAvailable.Checked) Then
                'UPGRADE_WARNING: Could not resolve the default property of the object EngDBDescription. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
                GetDatabaseForRow = EngDBDescription(ValidDBPumps(PumpIndex).IconIndex)
            ElseIf CBool(OPT_SourceDBType_Internet.Checked) Then
                GetDatabaseForRow = "Internet"
            End If
        End If

    End Function
    ''' <summary>
    ''' Mirrors GetDatabaseForRow but returns the database filename. For the Internet option, it
    ''' returns the selected internet database text.
    ''' </summary>
    Private Function GetDatabaseFilenameForRow(Optional ByRef Row As Integer = 1) As String
        Dim PumpIndex As Integer
        If Row > 0 Then
            PumpIndex = GRD_Pumps.get_RowData(Row)
            If CBool(OPT_SourceDBType_AvailableExternal.Checked) Then
                'UPGRADE_WARNING: Couldn't resolve default property of object EngDBFilename(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                GetDatabaseFilenameForRow = EngDBFilename(SourceDBNum)
            ElseIf CBool(OPT_SourceDBType_AllConnected.Checked) Then
                GetDatabaseFilenameForRow = COMPDATA.DatabaseObj(ValidDBPumps(PumpIndex).IconIndex).FileName
            ElseIf CBool(OPT_SourceDBType_LocalUserDB.Checked) Then
                GetDatabaseFilenameForRow = EngDBFilename(2)
            ElseIf CBool(OPT_SourceDBType_Other.Checked) Then
                GetDatabaseFilenameForRow = TempSourceDBObj.FileName
            ElseIf CBool(OPT_SourceDBType_AllAvailable.Checked) Then
                'UPGRADE_WARNING: Could not resolve the default property of the object EngDBFilename. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
                GetDatabaseFilenameForRow = EngDBFilename(ValidDBPumps(PumpIndex).IconIndex)
            ElseIf CBool(OPT_SourceDBType_Internet.Checked) Then
                GetDatabaseFilenameForRow = (CMB_InternetDatabase.Text)
            End If
        End If
    End Function
    ''' <summary>
    ''' Appends one new CJctCommon to AllDBPumpsWithCurve for each configuration 1..NumConfigs of
    ''' the custom pump. Each entry is a copy with its CurrentConfig set to that number. IconIndex
    ''' carries the pump's DBSourceNum, and IconRotation carries TempIndex, the pump's slot in
    ''' TempPump.
    ''' </summary>
    Private Sub CopyCustomDataToAllDBPumps(ByRef LocalTempPump As CCustomJct, ByRef TempIndex As Integer)

        Dim i As Integer
        Dim TempJct As CJctCommon


        For i = 1 To LocalTempPump.InternalJctObj.NumConfigs
            NumDBPumpsWithCurve = NumDBPumpsWithCurve + 1
            ' The array grows by one per configuration and stays 1-based, with NumDBPumpsWithCurve
            ' as its last index.
            ReDim Preserve AllDBPumpsWithCurve(NumDBPumpsWithCurve)

            TempJct = Nothing
            ' A fresh TempJct is built from the custom junction for each configuration and is used
            ' as the source that the stored entry copies from. It uses the same junction type code
            ' 17 as in ParseIntelliquipFile.
            TempJct = New CJctCommon
            TempJct.InitializeJctType(17)
            TempJct.SetInternalToCustomJct(LocalTempPump)

            ' Copy JctCommon object
            AllDBPumpsWithCurve(NumDBPumpsWithCurve) = New CJctCommon
            AllDBPumpsWithCurve(NumDBPumpsWithCurve).InitializeJctType(17)
            AllDBPumpsWithCurve(NumDBPumpsWithCurve).JPump.CopyJctTypeFrom(TempJct, False)

            AllDBPumpsWithCurve(NumDBPumpsWithCurve).JPump.CurrentConfig = i

            AllDBPumpsWithCurve(NumDBPumpsWithCurve).CustomName = LocalTempPump.CustomName
            'Set source database
            AllDBPumpsWithCurve(NumDBPumpsWithCurve).IconIndex = (LocalTempPump.DBSourceNum)
            AllDBPumpsWithCurve(NumDBPumpsWithCurve).IconRotation = (TempIndex)

        Next i
        TempJct = Nothing
    End Sub
    Private Sub DebugPrintTempPump()

        Dim i As Integer

        For i = 1 To NumTempPumps

        Next i

    End Sub
    Private Sub DebugPrintAllDBPumps()

        Dim i As Integer

        For i = 1 To NumDBPumpsWithCurve

        Next i

    End Sub
    Private Sub DebugPrintValidPumps()

        Dim i As Integer

        For i = 1 To NumValidDBPumps

        Next i

    End Sub


	''' <summary>
	''' Imports one pump from the parsed file lines. The head curve is required, and the efficiency
	''' and NPSH curves are optional. Values are converted to preferred units, a new CCustomJct is
	''' appended to TempPump, and its configurations are then copied into AllDBPumpsWithCurve.
	''' </summary>
	Private Sub ParseIntelliquipFile(ByRef NumDataFileLines As Integer, ByRef DataFileLine() As String)

        Dim HeadCoefficients(4) As Double
        Dim EffCoefficients(4) As Double
        Dim NPSHCoefficients(4) As Double
        Dim EffCurveFound As Boolean
        Dim EffXPoints() As Single
        Dim EffYPoints() As Single
        Dim HeadCurveFound As Boolean
        Dim HeadXPoints() As Single
        Dim HeadYPoints() As Single
        Dim HeadInterpolate As Boolean
        Dim EffInterpolate As Boolean
        Dim NPSHInterpolate As Boolean
        Dim NPSHCurveFound As Boolean
        Dim NPSHXPoints() As Single
        Dim NPSHYPoints() As Single
        Dim HeadUnitAdjustFactor As Double
        Dim VolUnitAdjustFactor As Double
        Dim LineIndex As Integer
        Dim EffNumberOfPoints, HeadNumberOfPoints, NPSHNumberOfPoints As Integer
        Dim pumpName, iqImpDia, tempRPM As String

        'read the iq file and bring in applicable data
        'determine the unit adjustment factors to be applied when reading the iq file.
        'The iq file is brought in with the data as recoreded in the file.
        'This conversion is made in the next block
        ParseIntelliquipPumpData(NumDataFileLines, DataFileLine, pumpName, iqImpDia, tempRPM)
        ' Both factors convert from the file's default units to the preferred ones. They are used
        ' for both the points and the fit constants below.
        HeadUnitAdjustFactor = UNITS.GetConversionFactor(UnitTypePump.Head, DefaultIQHeadUnits, COMPDATA.ParameterData.PreferredUnits(UnitTypePump.Head))
        '
        'convert volume to preffered units from external file units
        VolUnitAdjustFactor = UNITS.GetConversionFactor(UnitTypePump.PumpVolFlow, DefaultIQVolFlowUnits, COMPDATA.ParameterData.PreferredUnits(UnitTypePump.PumpVolFlow))

        ' figure out how many curve points are entered in the file. Only one iteration done for now to find
        ' out the # of points. the curve fit points are brought in as well.
        ParseIntelliquipCurveData(NumDataFileLines, DataFileLine, HeadCurveName, HeadCoefficients, HeadXPoints, HeadYPoints, HeadNumberOfPoints, HeadInterpolate, HeadCurveFound)

        ' only bring in the iq data if the head curve is defined in the file
        If HeadCurveFound = False Then
            Exit Sub
        End If

        For LineIndex = 0 To 4
            ' Constant k multiplies Q^k. With Q' = Q·v and H' = H·h, the new constant is
            ' c_k·h/v^k. For example, with h = 1, v = 2 and c2 = 4, the new c2 is 4/4 = 1.
            HeadCoefficients(LineIndex) = HeadCoefficients(LineIndex) * (HeadUnitAdjustFactor / (VolUnitAdjustFactor ^ LineIndex))
        Next LineIndex

        For LineIndex = 0 To HeadNumberOfPoints - 1
            HeadXPoints(LineIndex) = HeadXPoints(LineIndex) * VolUnitAdjustFactor
            HeadYPoints(LineIndex) = HeadYPoints(LineIndex) * HeadUnitAdjustFactor
        Next LineIndex
        ParseIntelliquipCurveData(NumDataFileLines, DataFileLine, EfficiencyCurveName, EffCoefficients, EffXPoints, EffYPoints, EffNumberOfPoints, EffInterpolate, EffCurveFound)
        If EffCurveFound Then

            For LineIndex = 0 To 4
                ' Efficiency values are not converted, so only the flow scaling 1/v^k applies to
                ' the constants, and only the X points are scaled.
                EffCoefficients(LineIndex) = EffCoefficients(LineIndex) / (VolUnitAdjustFactor ^ LineIndex)
            Next LineIndex

            For LineIndex = 0 To EffNumberOfPoints - 1
                EffXPoints(LineIndex) = EffXPoints(LineIndex) * VolUnitAdjustFactor

            Next LineIndex
        End If

        ParseIntelliquipCurveData(NumDataFileLines, DataFileLine, NPSHCurveName, NPSHCoefficients, NPSHXPoints, NPSHYPoints, NPSHNumberOfPoints, NPSHInterpolate, NPSHCurveFound)
        If NPSHCurveFound Then

            For LineIndex = 0 To 4
                NPSHCoefficients(LineIndex) = NPSHCoefficients(LineIndex) * (HeadUnitAdjustFactor / (VolUnitAdjustFactor ^ LineIndex))
            Next LineIndex

            For LineIndex = 0 To NPSHNumberOfPoints - 1
                NPSHXPoints(LineIndex) = NPSHXPoints(LineIndex) * VolUnitAdjustFactor
                NPSHYPoints(LineIndex) = NPSHYPoints(LineIndex) * HeadUnitAdjustFactor
            Next LineIndex
        End If

        ' TempPump grows by one and stays 1-based. The RefKey is "IQ" followed by the new count,
        ' so each imported pump gets a distinct key.
        NumTempPumps = NumTempPumps + 1
        ReDim Preserve TempPump(NumTempPumps)
        TempPump(NumTempPumps) = New CCustomJct
        TempPump(NumTempPumps).JctType = 17
        TempPump(NumTempPumps).InitializeJctType()
        TempPump(NumTempPumps).InitializeRawDataSet()
        ' There are three Y groups: group 1 holds head, group 2 holds NPSH and group 3 holds
        ' efficiency, as the AddXYData calls and YUnits below show.
        TempPump(NumTempPumps)(1).ResetNumYGroups(3)

        TempPump(NumTempPumps)(1).RefKey = "IQ" & CommonStrings.ToSTR(NumTempPumps)

        TempPump(NumTempPumps).CustomName = pumpName

        With TempPump(NumTempPumps)(1)

            ' The NPSH and efficiency arrays are indexed with the head point count, up to their own
            ' last point when those curves have fewer points.
            For LineIndex = 0 To HeadNumberOfPoints - 1
                'addXYdata default searchandreplace = true,reset = false
                .AddXYData(HeadXPoints(LineIndex), HeadYPoints(LineIndex), 1, -3, False)
                If LineIndex <= UBound(NPSHXPoints) Then .AddXYData(NPSHXPoints(LineIndex), NPSHYPoints(LineIndex), 2, -3, False)
                If LineIndex <= UBound(EffXPoints) Then .AddXYData(EffXPoints(LineIndex), EffYPoints(LineIndex), 3, -3, False)


            Next LineIndex
            .XUnits = COMPDATA.ParameterData.PreferredUnits(UnitTypePump.PumpVolFlow)
            .YUnits(1) = COMPDATA.ParameterData.PreferredUnits(UnitTypePump.Head)
            .YUnits(2) = COMPDATA.ParameterData.PreferredUnits(UnitTypePump.Head)
            ' Group 3 is efficiency, so its units are percent rather than head units.
            .YUnits(3) = "Percent"


        End With
        With CType(TempPump(NumTempPumps).InternalJctObj, CJctPump)
            .PumpType = 0
            ' Configurations are cleared and one is added before CurrentConfig is set to 1 and
            ' PumpConfig(1) is filled below.
            .ClearConfigs()
            .AddPumpConfig()
            .CurrentConfig = 1
            .PressureType = 0
            .FlowType = 0
            .PowerType = 0

            ' Pressure uses head units and power uses percent, matching the head and efficiency
            ' curves stored in the raw data.
            .PressureUnits = COMPDATA.ParameterData.PreferredUnits(UnitTypePump.Head)
            .FlowUnits = COMPDATA.ParameterData.PreferredUnits(UnitTypePump.PumpVolFlow)
            .PowerUnits = "Percent"

            With .PumpConfig(1)

                ' Five-constant fits (type 1) are used only when none of the three curves is
                ' flagged for interpolation. The parser starts each curve flagged for
                ' interpolation, so a curve missing from the file forces type 2 for all three.
                If HeadInterpolate = False And EffInterpolate = False And NPSHInterpolate = False Then
                    .CurveFitType = 1
                    .NPSHCurveFitType = 1
                    .EffCurveFitType = 1
                    .NumCurveFitConsts = 5
                    .NumNPSHCurveFitConsts = 5
                    .NumEffCurveFitConsts = 5
                    For LineIndex = 0 To 4
                        .CurveFitConstant(LineIndex) = HeadCoefficients(LineIndex)
                        .NPSHCurveFitConstant(LineIndex) = NPSHCoefficients(LineIndex)
                        .EffCurveFitConstant(LineIndex) = EffCoefficients(LineIndex)


                    Next LineIndex
                Else
                    .CurveFitType = 2
                    .NPSHCurveFitType = 2
                    .EffCurveFitType = 2
                End If
                ' The RPM text comes from ParseIntelliquipPumpData and is converted here without
                ' any unit change.
                .RPM = CommonNumbers.CSingle(tempRPM, False, False)

                ' The diameter from the file is taken as millimetres and converted to the
                ' preferred small-length unit. For example, 250 mm in inches is 250/25.4 ≈ 9.8425.
                ' The result is formatted and then parsed back, so ImpellerDia holds the formatted
                ' value.
                iqImpDia = CommonNumbers.FormattedNumber(CommonNumbers.CSingle(iqImpDia, False, False) * UNITS.GetConversionFactor(UnitTypePump.SmallLength, "mm", COMPDATA.ParameterData.PreferredUnits(UnitTypePump.SmallLength)), 3, 3, 3)

                .ImpellerDia = CommonNumbers.CSingle(iqImpDia, False, False)
                .ImpellerDiaUnits = COMPDATA.ParameterData.PreferredUnits(UnitTypePump.SmallLength)
                'UPGRADE_WARNING: Couldn't resolve default property of object TempPump(NumTempPumps)(1).GetMaxXValue(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                .MaxGraphX = TempPump(NumTempPumps)(1).GetMaxXValue()

            End With

        End With

        ' The new pump's index is passed as TempIndex, so every AllDBPumpsWithCurve entry made
        ' from it records its TempPump slot in IconRotation.
        CopyCustomDataToAllDBPumps(TempPump(NumTempPumps), NumTempPumps)

	End Sub
End Class
