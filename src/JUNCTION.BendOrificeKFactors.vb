Option Compare Text

Partial Module JUNCTION

    Public Sub CheckSpecWinTemperature(ByRef TXT_Temperature As TextBox, ByRef CMB_TemperatureUnits As AFTComboBox, ByRef ErrorsExist As Boolean)
        Dim ErrorMsg As String
        Dim RValue As Single
        Dim Temperature As Single
        Dim TempUnits As String

        ' An empty entry is accepted with no message, and ErrorsExist is left alone.
        If String.IsNullOrEmpty(TXT_Temperature.Text) Then Exit Sub

        If Single.TryParse(TXT_Temperature.Text, Temperature) = False Then
            ErrorMsg = "Only real numbers are allowed for temperature."
            GoTo badTemperature
        End If
        TempUnits = CMB_TemperatureUnits.Text
        RValue = UNITS.ConvertTemperature(Temperature, TempUnits, "deg. R")
        ' The check is made in absolute degrees R, so a value below absolute zero in any unit
        ' is caught; unit text that UnitsExist does not recognise skips the check.
        If RValue < 0.0F And UnitsExist(TempUnits) Then
            ErrorMsg = "Negative absolute temperatures are not physically possible."
            ErrorMsg = ErrorMsg & " Please enter a new temperature."
            GoTo badTemperature
        End If
        TXT_Temperature.Text = ToSTR(CSingle(TXT_Temperature.Text, False, False))
        Exit Sub
badTemperature:
        COMMON.ShowMessage(ErrorMsg, vbOKOnly, vbExclamation, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
        Do
            With TXT_Temperature
                ' After a parse failure RValue is still 0, so the bad text is kept and
                ' selected for correction; only a negative absolute value is cleared.
                If RValue < 0.0 Then .Text = ""
                If .Enabled = True And .Visible = True Then
                    If .Enabled = True And .Visible Then .Focus()
                    .SelectionStart = 0
                    .SelectionLength = .Text.Length
                End If
                ErrorsExist = True
            End With
            Exit Do
        Loop While True   'to allow keeping old frmComponent structure
    End Sub

    Public Sub CheckSpecWinEnthalpy(ByRef TXT_Enthalpy As TextBox, ByRef CMB_EnthalpyUnits As AFTComboBox, ByRef ErrorsExist As Boolean)
        Dim ErrorMsg As String
        Dim RValue As Single
        Dim Enthalpy As Single
        Dim EnthalpyUnits As String

        If String.IsNullOrEmpty(TXT_Enthalpy.Text) Then Exit Sub

        If Single.TryParse(TXT_Enthalpy.Text, Enthalpy) = False Then
            ErrorMsg = "Only real numbers are allowed for Enthalpy."
            GoTo badEnthalpy
        End If
        EnthalpyUnits = CMB_EnthalpyUnits.Text
        RValue = Enthalpy * UNITS.Convert_To_Btu_p_lbm(EnthalpyUnits)
        If RValue < 0.0F And UnitsExist(EnthalpyUnits) Then
            ErrorMsg = "Negative absolute Enthalpies are not physically possible."
            ErrorMsg = ErrorMsg & " Please enter a new Enthalpy."
            GoTo badEnthalpy
        End If
        TXT_Enthalpy.Text = ToSTR(CSingle(TXT_Enthalpy.Text, False, False))
        Exit Sub
badEnthalpy:
        COMMON.ShowMessage(ErrorMsg, vbOKOnly, vbExclamation, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
        Do
            With TXT_Enthalpy
                ' After a parse failure RValue is still 0, so the bad text is kept and
                ' selected for correction.
                If RValue < 0.0 Then .Text = ""
                If .Enabled = True And .Visible = True Then
                    If .Enabled = True And .Visible Then .Focus()
                    .SelectionStart = 0
                    .SelectionLength = .Text.Length
                End If
                ErrorsExist = True
            End With
            Exit Do
        Loop While True   'to allow keeping old frmComponent structure
    End Sub

    ''' <summary>
    ''' Table of f_t against d, interpolated between listed points and flat from 2.5 to 3, 8 to
    ''' 10 and 12 to 16. Cases are tried in order, so each covers the range above the previous
    ''' bound; d at or below 1/2 gives 0.027 and above 18 gives 0.012. Every caller here passes
    ''' 12 times its own d.
    ''' </summary>
    Public Function f_t(d As Single) As Single
        If EXE_Mode Then
            On Error Resume Next
        End If

        Select Case d
            Case Is <= 1 / 2
                f_t = 0.027

            Case Is <= 3 / 4
                f_t = Interpolate_Y(d, 1 / 2, 3 / 4, 0.027, 0.025)

            Case Is <= 1
                f_t = Interpolate_Y(d, 3 / 4, 1, 0.025, 0.023)

            Case Is <= 1.25
                f_t = Interpolate_Y(d, 1, 1.25, 0.023, 0.022)

            Case Is <= 1.5
                f_t = Interpolate_Y(d, 1.25, 1.5, 0.022, 0.021)

            Case Is <= 2
                f_t = Interpolate_Y(d, 1.5, 2, 0.021, 0.019)

            Case Is <= 2.5
                f_t = Interpolate_Y(d, 2, 2.5, 0.019, 0.018)

            Case Is <= 3
                f_t = 0.018

            Case Is <= 4
                f_t = Interpolate_Y(d, 3, 4, 0.018, 0.017)

            Case Is <= 5
                f_t = Interpolate_Y(d, 4, 5, 0.017, 0.016)

            Case Is <= 6
                f_t = Interpolate_Y(d, 5, 6, 0.016, 0.015)

            Case Is <= 8
                f_t = Interpolate_Y(d, 6, 8, 0.015, 0.014)

            Case Is <= 10
                f_t = 0.014

            Case Is <= 12
                f_t = Interpolate_Y(d, 10, 12, 0.014, 0.013)

            Case Is <= 16
                f_t = 0.013

            Case Is <= 18
                f_t = Interpolate_Y(d, 16, 18, 0.013, 0.012)

            Case Else
                f_t = 0.012

        End Select

    End Function

    ''' <summary>
    ''' Find the next junction in a direction from the current junction number.
    ''' </summary>
    Public Function FindNextJct(CurrentIndex As Integer, Optional ByRef SameJctType As Boolean = False) As Integer
        Dim I As Integer
        Dim CurrentJctType As Integer
        Dim BestIndex As Integer
        Dim CurrentMin As Integer

        ' The sign of CurrentIndex sets the direction: positive steps to the next higher
        ' junction Number, negative to the next lower. The result is a positive index into
        ' JctObj unless no candidate exists.
        CurrentJctType = JctObj(Math.Abs(CurrentIndex)).JctType

        ' Forward: keep the smallest Number above the current one; 99999 marks nothing found.
        If CurrentIndex > 0 Then
            CurrentMin = 99999
            For I = 1 To MaxJctIndex
                If JctObj(I).Number > JctObj(CurrentIndex).Number _
                        And JctObj(I).Number <= CurrentMin _
                        And (SameJctType = False _
                        Or CurrentJctType = JctObj(I).JctType) Then
                    ' A Number exactly one higher cannot be beaten, so the scan stops early.
                    If JctObj(I).Number = JctObj(CurrentIndex).Number + 1 Then
                        Return I
                    Else
                        CurrentMin = JctObj(I).Number
                        BestIndex = I
                    End If
                End If
            Next I
            If CurrentMin < 99999 Then
                Return BestIndex
            End If
            ' Nothing higher exists, so wrap around to the lowest Number. Example: Numbers 2,
            ' 5 and 9; stepping forward from 9 returns the index of 2.
            CurrentMin = JctObj(CurrentIndex).Number
            For I = 1 To MaxJctIndex
                If JctObj(I).Number < JctObj(CurrentIndex).Number _
                    And JctObj(I).Number < CurrentMin _
                    And (SameJctType = False _
                    Or CurrentJctType = JctObj(I).JctType) Then
                    ' Number 1 is taken as the lowest possible, so the scan stops there.
                    If JctObj(I).Number = 1 Then
                        Return I
                    Else
                        CurrentMin = JctObj(I).Number
                        BestIndex = I
                    End If
                End If
            Next I
            FindNextJct = BestIndex

        Else
            ' Backward: keep the largest Number below the current one; 0 marks nothing found,
            ' so only positive Numbers can be chosen.
            CurrentMin = 0
            For I = 1 To MaxJctIndex
                If JctObj(I).Number < JctObj(-CurrentIndex).Number _
                    And JctObj(I).Number > CurrentMin _
                    And (SameJctType = False _
                    Or CurrentJctType = JctObj(I).JctType) Then
                    If JctObj(I).Number = JctObj(-CurrentIndex).Number - 1 Then
                        Return I
                    Else
                        CurrentMin = JctObj(I).Number
                        BestIndex = I
                    End If
                End If
            Next I
            If CurrentMin > 0 Then
                Return BestIndex
            End If
            ' Nothing lower exists, so wrap around to the highest Number. Example: Numbers 2,
            ' 5 and 9; stepping back from 2 returns the index of 9.
            CurrentMin = JctObj(-CurrentIndex).Number
            For I = 1 To MaxJctIndex
                If JctObj(I).Number > JctObj(-CurrentIndex).Number _
                    And JctObj(I).Number > CurrentMin _
                    And (SameJctType = False _
                    Or CurrentJctType = JctObj(I).JctType) Then
                    CurrentMin = JctObj(I).Number
                    BestIndex = I
                End If
            Next I
            FindNextJct = BestIndex

        End If

        ' When no other junction qualifies, for example SameJctType is set and no other
        ' junction has this type, CurrentIndex is returned unchanged, sign included.
        If BestIndex = 0 Then
            Return CurrentIndex
        End If

    End Function

    Public Function FindTextBeforeTab(InString As String) As String
        'Purpose:  Find the text before the tab character in InString

        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim TabPosition As Integer

        If String.IsNullOrEmpty(InString) Then Return ""

        ' Only the first tab counts; text after it is dropped, and the result is trimmed
        ' either way.
        TabPosition = InString.IndexOf(vbTab)
        If TabPosition >= 0 Then
            FindTextBeforeTab = InString.Substring(0, TabPosition).Trim
        Else
            FindTextBeforeTab = InString.Trim
        End If

    End Function

    Public Function GetHighlightColor() As Color

        ' Color.Equals also compares known-color identity, so only SystemColors.Control itself
        ' counts as the default; the default maps to the window background color.
        If Not SystemColors.Control.Equals(GeneralPref.HighlightColor) Then
            'User has selected highlight color other than the default button control color 
            Return GeneralPref.HighlightColor
        Else
            Return SystemColors.Window
        End If

    End Function

    ''' <summary>
    ''' Import observed data from a text file to a frmComponent grid control. The starting
    ''' row and column in the grid control may be specified.
    ''' </summary>
    ''' <param name="GRD_Data">C1 Flex grid control that the data is imported to.  Grid control must be on the
    ''' calling form.</param>
    ''' <param name="ImportFileName">Name of the ascii file to be imported.</param>
    ''' <param name="FormatType">1 = Reads a pair of values per line; the first goes to the column after the start
    '''                          column and the second to the start column.
    '''                          Otherwise NumColumns values are read from each line.</param>
    ''' <param name="SeparatorType">Character that is used to separate different readings on each line of the text file.</param>
    ''' <param name="IgnoreFirstLine">True = means ignore the first line of the input file</param>
    ''' <param name="ErrorFlag">_0  No errors.
    '''                         _ -3 The input file could not be read.</param>
    ''' <remarks>
    ''' This sub routine is used to import observed data from a txt file to a frmComponent grid control.
    ''' </remarks>
    Public Sub ImportRawDataFromFile(ByRef GRD_Data As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic,
                                     ImportFileName As String,
                                     FormatType As Integer,
                                     SeparatorType As GlobalMod.sepTypeEnum,
                                     IgnoreFirstLine As Boolean,
                                     ByRef ErrorFlag As Integer,
                                     Optional ByRef NumColumns As Integer = 2,
                                     Optional ByRef MaxRows As Integer = -1,
                                     Optional ByRef StartRow As Integer = -1,
                                     Optional ByRef StartCol As Integer = -1)
        Dim Infile As Integer
        Dim I As Integer
        Dim J As Integer
        Dim N As Integer
        Dim CurrData As Single
        Dim CurrError As Integer
        Dim TextLine As String
        Dim AutoNumber As Integer
        Dim LastFilledRow As Integer
        Dim AutoNumberRows As Boolean
        Dim RowsAdded As Boolean = False

        ' Any error while opening, reading or filling jumps to ReadError and sets ErrorFlag to
        ' -3.
        On Error GoTo ReadError

        'Original # of rows in the grid
        LastFilledRow = GRD_Data.Rows
        'Default to allow auto-numbering of rows
        If MaxRows < 0 Then
            ' A negative MaxRows turns on row growth: MaxRows is written back as the last grid
            ' row and rows are appended as needed. With a given MaxRows the grid never grows
            ' and reading stops once the last row is filled.
            MaxRows = GRD_Data.Rows - 1
            AutoNumberRows = True
        Else
            AutoNumberRows = False
        End If

        Infile = FreeFile()
        FileOpen(Infile, ImportFileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
        If IgnoreFirstLine = True Then
            TextLine = LineInput(Infile)
        End If

        With GRD_Data
            ' The grid stays hidden while it fills and is shown again at the end.
            .Visible = False
            If StartRow < 0 Then
                'Default to the first row of the grid
                .Row = 0
            Else
                ' Row is set one above the target because the loop advances Row before writing
                ' each line. Example: StartRow 3 starts at 2, so the first line lands in row
                ' 3.
                .Row = StartRow - 1
            End If
            If StartCol < 0 Then
                'Default to first column
                J = 1
            Else
                J = StartCol
            End If
            Do While Not EOF(Infile)
                TextLine = LineInput(Infile)

                ' A blank line ends the import; lines after it are never read.
                If TextLine.Length = 0 Then
                    Exit Do
                End If

                If .Row + 1 > .Rows - 1 Then
                    If AutoNumberRows = True Then
                        ' The new row's label in column 0 is one more than the current row's
                        ' label. Example: a last row labelled 12 gets a new row labelled 13.
                        AutoNumber = CInteger(.TextMatrix(.Row, 0), False)
                        .Rows = .Rows + 1
                        RowsAdded = True
                        AutoNumber = AutoNumber + 1

                        .TextMatrix(.Rows - 1, 0) = AutoNumber.ToString
                    Else
                        Exit Do
                    End If
                End If

                .Row = .Row + 1

                ' FormatType 1 reads two values per line in swapped order: the first goes to
                ' column J + 1, the second to column J.
                If FormatType = 1 Then
                    .Col = J + 1
                    N = 0
                    Call GetSingleData(TextLine, N, SeparatorType, CurrData, CurrError)
                    .TextMatrix(.Row, .Col) = CurrData
                    .Col = J
                    Call GetSingleData(TextLine, N, SeparatorType, CurrData, CurrError)
                    .TextMatrix(.Row, .Col) = CurrData
                Else
                    ' N restarts at 0 for each line and is shared by the successive
                    ' GetSingleData calls on it. A value that fails to read leaves its cell
                    ' blank.
                    N = 0
                    For I = 1 To NumColumns
                        Call GetSingleData(TextLine, N, SeparatorType, CurrData, CurrError)
                        If CurrError = 0 Then
                            .TextMatrix(.Row, J + I - 1) = CurrData
                        Else
                            .TextMatrix(.Row, J + I - 1) = ""
                        End If
                    Next I
                End If

            Loop

            ' Rows below the last written row are cleared from column 1 on, so column 0 labels
            ' stay and no data from an earlier fill remains.
            If .Row < .Rows - 1 Then
                .Clear(C1.Win.C1FlexGrid.ClearFlags.Content, .Row + 1, 1, .Rows - 1, .Cols - 1)
            End If
            .Col = 1
            .Row = 1
            .Visible = True

        End With

        If RowsAdded Then
            Call SizeGridGenericTopBottomRowsOnly(GRD_Data, 10, 0)
        End If

        FileClose(Infile)
        ErrorFlag = 0
        Exit Sub
ReadError:
        ErrorFlag = -3
        If Infile > 0 Then FileClose(Infile)
        GRD_Data.Visible = True

    End Sub

    Public Function JctSelected(ByRef jct As Integer) As Integer
        'Purpose: determine if node # jct is selected or not.

        Dim I As Integer
        Dim JctSelectedFlag As Integer

        JctSelectedFlag = 0
        ' Returns -1 when selected and 0 otherwise, the integer values of VB True and False;
        ' the scan stops at the first match.
        For I = 1 To SelectedObjs.NumSelectedJcts()
            If jct = SelectedObjs.GetSelectedJct(I) Then JctSelectedFlag = -1
            If JctSelectedFlag = -1 Then Exit For
        Next I

        If JctSelectedFlag = -1 Then Return -1
        Return 0

    End Function

    ''' <summary>
    ''' Example: d = 0.25 gives f_t(3) = 0.018 and K = 16 * 0.018 = 0.288.
    ''' </summary>
    Public Function K_Bend_45_Standard(d As Single) As Single
        'From table 8-10 in Crane 410 Appendix A

        If EXE_Mode Then
            On Error Resume Next
        End If

        '16 * f_T
        K_Bend_45_Standard = 16.0 * f_t(12.0 * d)

    End Function

    Friend Function JctUsesDesignFactor(ByRef JctType As Integer) As Boolean
        'Purpose:  Find out if the element uses the design factor

        Select Case JctType
            ' Only the types in this first list return False; the second list and every
            ' unlisted type return True.
            Case JctEnum.All_re_Point, JctEnum.BlindCap, JctEnum.FlowMeter, JctEnum.Const_MN_w_A, JctEnum.Const_MN_w_Hw, _
                                     JctEnum.Const_MN_w_HwOverVel, JctEnum.Const_NM_w_K, JctEnum.K_for_Node_Type_Jct, JctEnum.Pump
                Return False
            Case JctEnum.Const_M_w_A, JctEnum.Const_M_w_Hw, JctEnum.Const_M_w_HwOverVel, JctEnum.Orifice_Orifice_Plate, _
            JctEnum.Vent_Abrupt, JctEnum.Vent_Conical, JctEnum.Const_M_w_K, JctEnum.Orifice_Orifice_Plate_EdgePosition, _
            JctEnum.Orifice_Orifice_Plate_NPSHr, JctEnum.PumpNPSHr, JctEnum.PumpNPSHr_with_I_value, JctEnum.K_for_EleType_28, _
            JctEnum.Tee_Split_Branch, JctEnum.Tee_Split_Run, JctEnum.Tee_Split_Side, JctEnum.Tee_Confluence, JctEnum.area_change_element, _
            JctEnum.Tee_Jct_Type, JctEnum.Tee_Branch, JctEnum.Tee_Run, JctEnum.Tee_Side, JctEnum.Unspecified_Reducer, _
            JctEnum.Unspecified_Enlarger, JctEnum.OrificePlate_Vena_Contracta
                'These elements use a design factor:
                Return True
            Case Else
                Return True
        End Select

    End Function

    ''' <summary>
    ''' Example: d = 0.25 gives K = 60 * 0.018 = 1.08.
    ''' </summary>
    Public Function K_Bend_90_Mitre(d As Single) As Single
        'From table 8-10 in Crane 410 Appendix A
        'By insepction, 60.0*f_T = (+/-)3% or better for 1/2<=D<=18

        If EXE_Mode Then
            On Error Resume Next
        End If

        '60.0 * f_T
        K_Bend_90_Mitre = 60.0 * f_t(12.0 * d)

    End Function

    ''' <summary>
    ''' Table multiplier times f_t. Example: R_D = 2.5 and d = 0.25 give 12 * 0.018 = 0.216.
    ''' </summary>
    Public Function K_Bend_90_Smooth(d As Single, ByRef R_D As Single) As Single
        'From table 8-10 in Crane 410 Appendix A

        If EXE_Mode Then
            On Error Resume Next
        End If

        ' Only an R_D of exactly 1 takes the first case; values below 1 reach the next case
        ' and go to Interpolate_Y outside its 1 to 1.5 span. Above 16 the 16 to 20 span is
        ' used, even past 20.
        Select Case R_D
            Case 1
                K_Bend_90_Smooth = 20.0
            Case Is <= 1.5
                K_Bend_90_Smooth = Interpolate_Y(R_D, 1, 1.5, 20.0, 14.0)
            Case Is <= 2
                K_Bend_90_Smooth = Interpolate_Y(R_D, 1.5, 2, 14.0, 12.0)
            Case Is <= 3
                K_Bend_90_Smooth = 12.0
            Case Is <= 4
                K_Bend_90_Smooth = Interpolate_Y(R_D, 3, 4, 12.0, 14.0)
            Case Is <= 6
                K_Bend_90_Smooth = Interpolate_Y(R_D, 4, 6, 14.0, 17.0)
            Case Is <= 8
                K_Bend_90_Smooth = Interpolate_Y(R_D, 6, 8, 17.0, 24.0)
            Case Is <= 10
                K_Bend_90_Smooth = Interpolate_Y(R_D, 8, 10, 24.0, 30.0)
            Case Is <= 12
                K_Bend_90_Smooth = Interpolate_Y(R_D, 10, 12, 30.0, 34.0)
            Case Is <= 14
                K_Bend_90_Smooth = Interpolate_Y(R_D, 12, 14, 34.0, 38.0)
            Case Is <= 16
                K_Bend_90_Smooth = Interpolate_Y(R_D, 14, 16, 38.0, 42.0)
            Case Else
                K_Bend_90_Smooth = Interpolate_Y(R_D, 16, 20, 42.0, 50.0)
        End Select
        '(+/-)25% of table reading for f_T
        K_Bend_90_Smooth *= f_t(12.0 * d)

    End Function

    ''' <summary>
    ''' d / (1 / 12) equals 12 * d, the same argument the other bends pass. Example: d = 0.25
    ''' gives K = 30 * 0.018 = 0.54.
    ''' </summary>
    Public Function K_Bend_90_Standard(d As Single) As Single
        'From table 8-10 in Crane 410 Appendix A

        If EXE_Mode Then
            On Error Resume Next
        End If

        '30.0 * f_t ' 60%
        K_Bend_90_Standard = 30.0 * f_t(d / (1 / 12))

    End Function

    Public Function K_Bend_Any_Mitre(d As Single, ByRef Angle As Single) As Single
        'From table 8-10 in Crane 410 Appendix A

        If EXE_Mode Then
            On Error Resume Next
        End If

        ' Only an Angle of exactly 0 takes the first case; at 90 the table reaches 60, the
        ' same multiplier as K_Bend_90_Mitre. Every angle above 75 uses the 75 to 90 span.
        Select Case Angle
            Case 0
                K_Bend_Any_Mitre = 2.0
            Case Is <= 15
                K_Bend_Any_Mitre = Interpolate_Y(Angle, 0, 15, 2.0, 4.0)
            Case Is <= 30
                K_Bend_Any_Mitre = Interpolate_Y(Angle, 15, 30, 4.0, 8.0)
            Case Is <= 45
                K_Bend_Any_Mitre = Interpolate_Y(Angle, 30, 45, 8.0, 15.0)
            Case Is <= 60
                K_Bend_Any_Mitre = Interpolate_Y(Angle, 45, 60, 15.0, 25.0)
            Case Is <= 75
                K_Bend_Any_Mitre = Interpolate_Y(Angle, 60, 75, 25.0, 40.0)
            Case Else
                K_Bend_Any_Mitre = Interpolate_Y(Angle, 75, 90, 40.0, 60.0)
        End Select
        K_Bend_Any_Mitre *= f_t(d / (1 / 12))

    End Function

    Public Function K_Bend_Any_Smooth(d As Single, R_D As Single, ByRef Angle As Single) As Single
        'From table 8-10 in Crane 410 Appendix A

        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim K90Smooth As Single

        ' Starts from the 90-degree value and adds (Angle / 90 - 1) times (pi / 4 * f_t * R_D
        ' + 0.5 * K90), so Angle = 90 returns K90Smooth and smaller angles reduce it. Example:
        ' d = 0.25, R_D = 2.5, Angle = 180: K90 = 0.216, the added term is 0.0353 + 0.108, K ≈
        ' 0.359.
        K90Smooth = K_Bend_90_Smooth(d, R_D)
        K_Bend_Any_Smooth = (Angle / 90 - 1) * _
                    (3.1415927 / 4.0 * f_t(d / (1 / 12)) * R_D + 0.5 * K90Smooth) + K90Smooth

    End Function

    ''' <summary>
    ''' K factor for smooth elbow from the Flow of Fluids through Valves, Fittings and Pipe Engineering Monograph.  The correlation
    ''' was developed by Dr. Donald S. Miller.
    ''' </summary>
    ''' <param name="PipeIndex">Upstream pipe's index.</param>
    ''' <param name="mdot">Mass fow rate.</param>
    ''' <returns>K factor value</returns>
    ''' <remarks>this K value is valid for flow at Re >= 100,000. Values based on 1.5 D elbow.</remarks>
    Public Function K_Bend_Miller_Smooth(ByRef JctIndex As Integer, ByRef PipeIndex As Integer, ByRef mdot As Double) As Single
        'NOTE:  This will work only in new file format
        'Caller must be certain the elbow is an smooth elbow
        'Based on table 6.2: K factors for smooth elbows from the FLOW OF FLUIDS 
        '                    THROUGH VALVES, FITTINGS AND PIPE ENGINEERING
        'Monograph. The citation is
        'Miller, D. S., 1990. "Internal Flow Systems, 2nd Ed." Vol 5, No 5 of the 
        'series BHR Group Fluids Engineering. BHRA The Fluid Engineering Centre

        Dim i As Integer, J As Integer
        Dim IntMinus As Integer, IntPlus As Integer
        Dim RemoveFlag As Integer

        Dim Data As Single
        Dim AngMinus As Single, AngPlus As Single
        Dim rDminus As Single, rDplus As Single
        Dim AngMinusRd As Single, AngPlusRd As Single

        Dim Angle As Single, R_D As Single
        ' MillerInfo(i, J) holds the four bracketing data sets: i picks the first or second
        ' R_D bound and J the first or second angle bound, as the later stages read rD_Ratio
        ' from MillerInfo(i, 0) and Angle from MillerInfo(i, J).
        Dim MillerInfo(1, 1) As MillerElbowKFactorStruct
        ' BoundsArr(i, J, a, b) first holds (K, Reynolds number) pairs, with a choosing the
        ' first or second Reynolds point and b choosing K or Re; -1 marks a slot with no data.
        ' Each stage leaves its result in slot (…, 0, 0) and writes the coordinate for the
        ' next stage beside it.
        Dim BoundsArr(1, 1, 1, 1) As Single
        Dim Re As Single

        With JctObj(JctIndex).JElbow
            R_D = .R_D
            Angle = .Angle
            For i = 0 To 1
                For J = 0 To 1
                    MillerInfo(i, J) = .LossValueBounds(i, J)
                Next J
            Next i
        End With

        Re = FindFlowVariable(JctIndex, PipeIndex, 3, mdot, 0.0F, -1.0F)
        For i = 0 To 1
            For J = 0 To 1
                ' A data set without a K_Array contributes nothing: all four of its slots are
                ' set to -1.
                If IsNothing(MillerInfo(i, J).K_Array) Then
                    BoundsArr(i, J, 0, 0) = -1
                    BoundsArr(i, J, 0, 1) = -1
                    BoundsArr(i, J, 1, 0) = -1
                    BoundsArr(i, J, 1, 1) = -1
                Else
                    Dim ReynoldsArr() As Single
                    ReynoldsArr = MillerInfo(i, J).ReynoldsNumArray
                    FindBoundingIndicies(Re, ReynoldsArr, False, False, IntMinus, IntPlus, RemoveFlag)
                    ' When IntMinus is not -1 only that one point is kept; otherwise IntPlus
                    ' and RemoveFlag index the two points used for interpolation.
                    If IntMinus <> -1 Then 'Re is less or equal to lowest value in array
                        BoundsArr(i, J, 0, 0) = MillerInfo(i, J).K_Array(IntMinus)
                        BoundsArr(i, J, 0, 1) = MillerInfo(i, J).ReynoldsNumArray(IntMinus)
                        BoundsArr(i, J, 1, 0) = -1
                        BoundsArr(i, J, 1, 1) = -1
                    Else
                        BoundsArr(i, J, 0, 0) = MillerInfo(i, J).K_Array(IntPlus)
                        BoundsArr(i, J, 0, 1) = MillerInfo(i, J).ReynoldsNumArray(IntPlus)
                        BoundsArr(i, J, 1, 0) = MillerInfo(i, J).K_Array(RemoveFlag)
                        BoundsArr(i, J, 1, 1) = MillerInfo(i, J).ReynoldsNumArray(RemoveFlag)
                    End If
                End If
            Next J
        Next i

        'Interpolate on Reynolds
        For i = 0 To 1
            For J = 0 To 1
                ' Stage one collapses each data set to a single K at the flow's Reynolds
                ' number.
                If BoundsArr(i, J, 0, 0) = -1 And BoundsArr(i, J, 1, 0) = -1 Then
                    'No values for this bound
                ElseIf BoundsArr(i, J, 1, 0) = -1 Then
                    'Single value, nothing to interpolate
                ElseIf BoundsArr(i, J, 0, 0) = -1 Then
                    BoundsArr(i, J, 0, 0) = BoundsArr(i, J, 1, 0)
                Else
                    ' The Ang* and rD* variables are scratch here: they hold the first K,
                    ' first Re, second K and second Re, so the call interpolates K against Re.
                    AngMinus = BoundsArr(i, J, 0, 0)
                    AngPlus = BoundsArr(i, J, 0, 1)
                    rDminus = BoundsArr(i, J, 1, 0)
                    rDplus = BoundsArr(i, J, 1, 1)
                    BoundsArr(i, J, 0, 0) = Interpolate_Y(Re, AngPlus, rDplus, AngMinus, rDminus)
                End If
                ' Slot (i, J, 1, 0) now takes the set's angle so the angle stage can read K
                ' and angle side by side.
                If BoundsArr(i, J, 0, 0) <> -1 Then BoundsArr(i, J, 1, 0) = MillerInfo(i, J).Angle
            Next J
        Next i

        'Interpolate on Angle
        For i = 0 To 1
            ' Stage two, for each R_D bound, interpolates the two angle bounds' K values at
            ' the elbow's Angle.
            If BoundsArr(i, 0, 0, 0) = -1 And _
                BoundsArr(i, 1, 0, 0) = -1 Then
                'No values for this bound
            ElseIf BoundsArr(i, 1, 0, 0) = -1 Then
                'Single value, nothing to interpolate
            ElseIf BoundsArr(i, 0, 0, 0) = -1 Then
                BoundsArr(i, 0, 0, 0) = BoundsArr(i, 1, 0, 0)
            Else
                AngMinus = BoundsArr(i, 0, 0, 0)
                AngPlus = BoundsArr(i, 0, 1, 0)
                AngMinusRd = BoundsArr(i, 1, 0, 0)
                AngPlusRd = BoundsArr(i, 1, 1, 0)
                BoundsArr(i, 0, 0, 0) = Interpolate_Y(Angle, AngPlus, AngPlusRd, AngMinus, AngMinusRd)
            End If
            ' Slot (i, 1, 0, 0) is reused for this bound's R_D ratio, which the last stage
            ' reads.
            If BoundsArr(i, 0, 0, 0) <> -1 Then BoundsArr(i, 1, 0, 0) = MillerInfo(i, 0).rD_Ratio
        Next i

        ' Interpolate on R_D
        If BoundsArr(1, 0, 0, 0) <> -1 Then
            ' Stage three runs only when the second R_D bound has a value; otherwise the first
            ' bound's K is returned as it stands.
            AngMinus = BoundsArr(0, 0, 0, 0)
            AngPlus = BoundsArr(0, 1, 0, 0)

            'Find extremes for interpolation
            AngMinusRd = BoundsArr(1, 0, 0, 0)
            AngPlusRd = BoundsArr(1, 1, 0, 0)
            BoundsArr(0, 0, 0, 0) = Interpolate_Y(R_D, AngPlus, AngPlusRd, AngMinus, AngMinusRd)
        End If
        ' If no data set has a K_Array, every slot is still -1 and the result is -1.
        Data = BoundsArr(0, 0, 0, 0)
        K_Bend_Miller_Smooth = Data

    End Function

    ''' <summary>
    ''' Ratios above 1 are capped at 1, which gives K = 0; zero or negative ratios return 0
    ''' before dividing by AreaRatio ^ 2. Example: AreaRatio 0.5 gives 0.5 * 0.5 ^ 0.75 / 0.25 ≈
    ''' 1.19.
    ''' </summary>
    Public Function K_Contraction_Abrupt(ByVal AreaRatio As Single) As Single
        'From Page 53 Eq. 5-81 in Hydraulic Losses in Pipeline Networks, Pinckney

        If AreaRatio > 1 Then
            AreaRatio = 1
        ElseIf AreaRatio <= 0 Then
            K_Contraction_Abrupt = 0.0
            Exit Function
        End If
        K_Contraction_Abrupt = _
            0.5 * (1 - AreaRatio) ^ 0.75 / AreaRatio ^ 2

    End Function

    Public Function K_Contraction_Conical(ByVal AreaRatio As Single, ByVal AngleDeg As Single) As Single
        'From Page 53 Eq. 5-82 in Hydraulic Losses in Pipeline Networks, Pinckney

        Dim AngleRad As Single

        If AreaRatio > 1 Then
            AreaRatio = 1
        ElseIf AreaRatio <= 0 Then
            K_Contraction_Conical = 0.0
            Exit Function
        ElseIf AngleDeg <= 0 Then
            AngleDeg = 0
        ElseIf AngleDeg > 180 Then
            AngleDeg = 180
        End If
        ' Degrees to radians; both formulas use the half angle.
        AngleRad = AngleDeg * 2.0 * 3.1415927 / 360.0
        ' The two branches nearly meet at 45 degrees: 0.8 * sin(22.5°) = 0.306 against 0.5 *
        ' sqrt(sin(22.5°)) = 0.309, both times (1 - AreaRatio) / AreaRatio ^ 2. Example:
        ' AreaRatio 0.5 at 30 degrees gives 0.8 * 0.259 * 0.5 / 0.25 ≈ 0.41.
        If AngleDeg <= 45 Then
            K_Contraction_Conical = _
                0.8 * Math.Sin(AngleRad / 2) * (1 - AreaRatio) / _
                AreaRatio ^ 2
        Else
            K_Contraction_Conical = _
                0.5 * (1 - AreaRatio) * Math.Sqrt((Math.Sin(AngleRad / 2))) / AreaRatio ^ 2
        End If

    End Function

    ''' <summary>
    ''' Example: AreaRatio 0.5 gives 0.25.
    ''' </summary>
    Public Function K_Expansion_Abrupt(AreaRatio As Single) As Single
        'From Pg 52 5-79 in Hydraulic Losses in Pipeline Networks, Pinckney

        If AreaRatio <= 0 Then
            K_Expansion_Abrupt = 0
        Else
            K_Expansion_Abrupt = (1 - AreaRatio) ^ 2
        End If

    End Function

    Public Function K_Expansion_Conical(ByVal AreaRatio As Single, ByVal AngleDeg As Single) As Single
        'From Pg 52 5-80 in Hydraulic Losses in Pipeline Networks, Pinckney

        Dim AngleRad As Single

        If AreaRatio <= 0 Then
            K_Expansion_Conical = 0
            Exit Function
        End If
        If AngleDeg <= 0 Then
            AngleDeg = 0
        ElseIf AngleDeg > 180 Then
            AngleDeg = 180
        End If
        AngleRad = AngleDeg * 2.0 * 3.1415927 / 360.0
        ' At 45 degrees 2.6 * sin(22.5°) ≈ 0.995, so the conical value meets the abrupt (1 -
        ' AreaRatio) ^ 2 used above 45.
        If AngleDeg <= 45 Then
            K_Expansion_Conical = 2.6 * Math.Sin(AngleRad / 2) * (1 - AreaRatio) ^ 2
        Else
            K_Expansion_Conical = (1 - AreaRatio) ^ 2
        End If

    End Function

    ' K of an area change in a pipe (loss types 1 to 4 of the pipe's fittings and losses), from its angle in
    ' degrees (below 1 or above 179: abrupt) and its area ratio. Types 1 (contraction to a smaller area) and
    ' 2 (expansion to the pipe area) take the smaller over the larger area and give K on the pipe's
    ' velocity; types 3 (contraction to the pipe area) and 4 (expansion to a larger area) take the larger
    ' over the pipe area and give K on the velocity of the other area (callers divide by the ratio squared).
    Public Function Calc_PipeAreaChange_K(ByVal LossType As Integer, ByVal AngleDeg As Integer, ByVal AreaRatio As Single) As Single
        Dim Abrupt As Boolean = (AngleDeg < 1 Or AngleDeg > 179)
        Calc_PipeAreaChange_K = 0
        If AreaRatio <= 0 Then Exit Function
        Select Case LossType
            Case 1
                If Abrupt Then Return K_Contraction_Abrupt(AreaRatio)
                Return K_Contraction_Conical(AreaRatio, AngleDeg)
            Case 2
                If Abrupt Then Return K_Expansion_Abrupt(AreaRatio) / AreaRatio ^ 2
                Return K_Expansion_Conical(AreaRatio, AngleDeg) / AreaRatio ^ 2
            Case 3
                If Abrupt Then Return K_Contraction_Abrupt(1 / AreaRatio)
                Return K_Contraction_Conical(1 / AreaRatio, AngleDeg)
            Case 4
                If Abrupt Then Return K_Expansion_Abrupt(1 / AreaRatio) * AreaRatio ^ 2
                Return K_Expansion_Conical(1 / AreaRatio, AngleDeg) * AreaRatio ^ 2
        End Select
    End Function

    ''' <summary>
    ''' Example: AreaRatio 0.5 and Cd 0.6 give 0.5 * 0.75 / 0.36 / 0.25 ≈ 4.17.
    ''' </summary>
    Public Function K_Orifice_From_Cd(Cd As Single, AreaRatio As Single) As Single
        'From ANSI/ISO-5167-1980 in the Fluid Meters Handbook by ASME

        If EXE_Mode Then
            On Error Resume Next
        End If

        If AreaRatio > 1 Then
            AreaRatio = 1
        ElseIf AreaRatio <= 0 Then
            K_Orifice_From_Cd = 0
            Exit Function
        End If
        '(+/-)2.5% for 0.2 < Cd < 0.75
        K_Orifice_From_Cd = (1 - AreaRatio) * (1 - AreaRatio ^ 2) _
                                 / Cd ^ 2 / AreaRatio ^ 2

    End Function

    Public Function K_Orifice_RoundEdge(UpStreamAreaRatio As Single, _
                                       DownStreamAreaRatio As Single, R_D As Single, Optional ByRef localBaseAreaRatio As Single = 1.0F) As Single
        'from "Experimental Investigation of Liquid Someya, S and Okamoto, K
        'Journal of Fluids Engineering vol. 122 Sep. 2000 536 - 543
        'Eqn 12 : Note calculation of B & n appears to be incorrect from
        'paper.  Present version matches Okamoto's Thesis
        'For 0.03 <= R/D <= 0.5

        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim B As Single
        Dim K As Single

        ' Either ratio at or below 0 returns 0; ratios above 1 are capped at 1.
        If UpStreamAreaRatio > 1 Then
            UpStreamAreaRatio = 1
        ElseIf UpStreamAreaRatio <= 0 Then
            K_Orifice_RoundEdge = 0
            Exit Function
        End If
        If DownStreamAreaRatio > 1 Then
            DownStreamAreaRatio = 1
        ElseIf DownStreamAreaRatio <= 0 Then
            K_Orifice_RoundEdge = 0
            Exit Function
        End If
        If R_D > 0.5 Then
            'only valid till 0.5 (still decreases for greater values)
            R_D = 0.5
        ElseIf R_D < 0 Then
            R_D = 0
        End If
        ' B runs from 0.5 at R_D = 0 down to about 0.030 at the R_D cap of 0.5.
        B = 0.03 + 0.47 * 10.0 ^ (-7.7 * R_D)

        'use alternate equation from paper for small expansion/contraction ratio
        If UpStreamAreaRatio > 0.99 * DownStreamAreaRatio And UpStreamAreaRatio < 1.01 * DownStreamAreaRatio Then
            ' Ratios within 1% of each other use the single-ratio form.
            K = ((1 - UpStreamAreaRatio + Math.Sqrt(B) * (1 - UpStreamAreaRatio) ^ 0.75) ^ 2 * UpStreamAreaRatio ^ -2)
        Else
            K = ((B * (1 - UpStreamAreaRatio) ^ 0.75 + (1 - DownStreamAreaRatio) ^ 2 + _
            2 * (1 - DownStreamAreaRatio) * Math.Sqrt(B * (1 - UpStreamAreaRatio) ^ 0.375)) _
            * UpStreamAreaRatio ^ -2)
        End If

        K_Orifice_RoundEdge = K * localBaseAreaRatio ^ 2

    End Function

    Public Function K_Orifice_SquareEdged(ByVal UpStreamAreaRatio As Single, _
                         ByVal DownStreamAreaRatio As Single, Optional ByRef localBaseAreaRatio As Single = 1.0F) As Single
        'Eq. 51 page 57 umich_33rd_181-219 Darby and Meselhe
        'see also page 10 FAS Cd = 0.707*(A1/A)^(3/8)

        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim K As Single

        If UpStreamAreaRatio > 1 Then
            UpStreamAreaRatio = 1
        ElseIf UpStreamAreaRatio <= 0 Then
            K_Orifice_SquareEdged = 0
            Exit Function
        End If
        If DownStreamAreaRatio > 1 Then
            DownStreamAreaRatio = 1
        ElseIf DownStreamAreaRatio <= 0 Then
            K_Orifice_SquareEdged = 0
            Exit Function
        End If

        'see also 'Hydraulic Modeling Concepts & Practice' Manual & Practice Series asce
        'chapter 1 - Daubert, Graeef
        'This is often found as Cd = .61 given an edge radius < 0.02D published by
        'Crane Ltd thru Nickel & Tulis.  (coefficients of discharge 0.62-1.0 7%)
        'Undersized orifices are better modeled as pipe flow with K to account for
        'shape loss.
        If UpStreamAreaRatio > 0.99 * DownStreamAreaRatio _
            And UpStreamAreaRatio < 1.01 * DownStreamAreaRatio Then
            ' Example with both ratios 0.5: (0.5 + 0.707 * 0.771) ^ 2 / 0.25 ≈ 4.37.
            K = ((1 - UpStreamAreaRatio + 0.707 * (1 - UpStreamAreaRatio) ^ 0.375) ^ 2 _
                         * UpStreamAreaRatio ^ -2)
        Else
            K = ((1 - DownStreamAreaRatio + 0.707 * (1 - UpStreamAreaRatio) ^ 0.375) _
                ^ 2 * UpStreamAreaRatio ^ -2)
        End If
        K_Orifice_SquareEdged = K * localBaseAreaRatio ^ 2

    End Function

    Public Function K_Screen_SilkThreadMesh(ByVal AreaRatio As Single) As Single
        'Equation 7 in Journal of Fluids Engineering by Oio, Iguchi, Lecturer, and Tanaka
        'June 1996, K is based on the expanded area immediately after the screen.

        If EXE_Mode Then
            On Error Resume Next
        End If

        If AreaRatio > 1 Then
            AreaRatio = 1
        ElseIf AreaRatio <= 0 Then
            K_Screen_SilkThreadMesh = 0
            Exit Function
        End If
        ' Example: AreaRatio 0.5 gives 2.1 * 0.5 + 1 = 2.05; AreaRatio 1 gives 0.
        K_Screen_SilkThreadMesh = 2.1 * (1.0F - AreaRatio) _
                  + (1.0F / AreaRatio - 1.0F) ^ 2

    End Function

End Module
