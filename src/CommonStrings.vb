Imports DevExpress.XtraEditors
Imports System.Globalization
Imports DevExpress.Utils
Imports C1.Win.C1FlexGrid

Module CommonStrings
    ''' <summary>
    ''' A fixed en-US culture with user overrides turned off, so ToUpperAFT and ToLowerAFT map case
    ''' the same way on every machine.
    ''' </summary>
    Dim CultureInfoObj As New CultureInfo("en-US", False)
#Region "Text Functions"
    Friend Function AwkError(ErrNum As Integer) As String
        AwkError = vbNullString
        ' Codes outside 1 to 16 return vbNullString.
        Select Case ErrNum
            Case 1
                AwkError = "Cannot open file."
            Case 2
                AwkError = "Line too long."
            Case 3
                AwkError = "Field too long."
            Case 4, 5
                AwkError = "Invalid field index."
            Case 6
                AwkError = "Syntax error."
            Case 7
                AwkError = "Unrecognized variable."
            Case 8
                AwkError = "Unbalanced brackets."
            Case 9
                AwkError = "Division by zero."
            Case 10
                AwkError = "Argument domain error."
            Case 11
                AwkError = "Argument has singularity."
            Case 12
                AwkError = "Overflow."
            Case 13, 14, 15, 16
                AwkError = "Unknown error."
            Case Else
        End Select
    End Function

    ''' <summary> builds a number format string based on the provided number of places. </summary>
    ''' <param name="NumDecPlaces"> The integer representing the number of decimal places. </param>
    ''' <return> A number format string in the specified format. </return>
    ''' <remarks></remarks>
    Friend Function BuildFormatString(ByRef NumDecPlaces As Integer) As String
        ' Example: 3 places gives "#,##0.000". Zero or a negative count gives "#,##0" with no
        ' decimal point.
        Dim FormatString As String = "#,##0" 'start with no decimal places
        Dim DecPointer As Integer

        If NumDecPlaces > 0 Then
            FormatString = FormatString & "."
            For DecPointer = 1 To NumDecPlaces
                FormatString = FormatString & "0"
            Next
        End If

        Return FormatString
    End Function

    ''' <summary> Formats the specified cost value. </summary>
    ''' <param name="CostValue"> The cost value to be formatted. </param>
    ''' <param name="UnitStyle"></param>
    ''' <param name="NumDecPlaces"></param>
    ''' <param name="UseFormat"></param>
    ''' <returns> Returns a string. </returns>
    ''' <remarks></remarks>
    Friend Function FormatCostValue(ByVal CostValue As Single, ByRef UnitStyle As COMPDATA.unitstyleEnum, Optional ByRef NumDecPlaces As Integer = -1, Optional ByRef UseFormat As String = "") As String
        ' Errors are ignored only when EXE_Mode is set; otherwise they are raised to the caller.
        If EXE_Mode Then On Error Resume Next
        ' The enum's numeric value is used as a power of ten. Example: a style valued 3 turns
        ' 1,234,567 into 1,234.567. CostValue is ByVal, so the caller's value is not scaled.
        Select Case UnitStyle
            Case COMPDATA.unitstyleEnum.unitstyleWholeUnits
                'do nothing
            Case Else
                'divide by power of 10 to get the correct units.
                CostValue = CostValue / 10 ^ UnitStyle
        End Select
        Select Case NumDecPlaces
            ' A value of -1 decimal places means UseFormat is applied as given.
            Case -1
                FormatCostValue = UseFormat
            Case Else
                ' Same pattern as BuildFormatString: 2 places gives "#,##0.00", so 1,234.567 shows
                ' as "1,234.57".
                FormatCostValue = "#,##0"
                If NumDecPlaces > 0 Then
                    FormatCostValue = FormatCostValue & "."
                    For i = 1 To NumDecPlaces
                        FormatCostValue = FormatCostValue & "0"
                    Next
                End If
        End Select
        Return Format(CostValue, FormatCostValue)
    End Function

    ''' <summary>
    ''' Cuts from InAndRemainingLine the longest leading run of whole words whose drawn width fits
    ''' between the margins. That run is returned in StringToFit, and the rest is left, trimmed, in
    ''' InAndRemainingLine. LocalObj is late-bound and needs Width and TextWidth in the same units
    ''' as the margins.
    ''' </summary>
    Friend Sub BreakStringToFit(ByRef LocalObj As Object, ByRef InAndRemainingLine As String, ByRef StringToFit As String, Optional ByRef LeftMargin As Integer = 0, Optional ByRef RightMargin As Integer = 0)
        If EXE_Mode Then On Error Resume Next
        ' Blank input clears StringToFit but leaves InAndRemainingLine as it was passed.
        If String.IsNullOrWhiteSpace(InAndRemainingLine) Then
            StringToFit = ""
            Exit Sub
        End If
        Dim StringDone As Boolean
        Dim Space_Int As Integer
        Dim StringLenth As Integer
        Dim CutoffLen As Integer
        Dim LocalTextLen As Integer

        CutoffLen = LocalObj.Width - LeftMargin - RightMargin
        LocalTextLen = LocalObj.TextWidth(InAndRemainingLine)
        If LocalTextLen <= CutoffLen Then
            StringToFit = InAndRemainingLine
            InAndRemainingLine = ""
            Exit Sub
        End If

        'reduce messages to lines that will fit in designbaseform - approx of width
        StringLenth = InAndRemainingLine.Length
        ' Guesses a character count from the width ratio, plus 10 spare characters. Example: a
        ' cutoff of 300, a text width of 600 and 80 characters give 40 + 10 = 50.
        Space_Int = Int(CutoffLen / LocalTextLen * StringLenth) + 10

        'adjust the text extraction length if the estimated length is too long
        If Space_Int > StringLenth Then Space_Int = StringLenth
        StringDone = False

        Do While StringDone = False
            'grab next word and check for fit
            If Space_Int >= 0 Then
                StringToFit = InAndRemainingLine.Substring(0, Space_Int)
                ' An occurrence of -1 finds the last space in the candidate, so the cut always
                ' falls on a word boundary.
                Space_Int = FindNthCharacterOccurrence(StringToFit, " ", -1)
            End If
            ' With no space left, the whole candidate is kept even if it is wider than the cutoff.
            ' This ends the loop for a single long word.
            If Space_Int = -1 Then
                'must be the last word in the string
                Space_Int = StringToFit.Length
                StringDone = True
            Else
                StringToFit = StringToFit.Substring(0, Space_Int).Trim
                LocalTextLen = LocalObj.TextWidth(StringToFit)
                If LocalTextLen <= CutoffLen Then
                    StringDone = True
                Else
                    'decrease cutoff by 1 word and try again
                    Space_Int = Space_Int - 1
                End If
            End If
        Loop
        ' RightX takes Space_Int as a start index, so the fitted text is dropped and the remainder
        ' begins at the cut.
        InAndRemainingLine = RightX(InAndRemainingLine, Space_Int)
        'trim the string - done also to get rid of vbLF to signify new line
        InAndRemainingLine = InAndRemainingLine.Trim
    End Sub

    ''' <summary> Determines if exact number is found in string. </summary>
    ''' <param name="InString"> A string used to hold the input string value. </param>
    ''' <param name="CheckNum"> A string used to check to see a number is found in the input string. </param>
    ''' <returns> Returns True if found, returns false if not. </returns>
    ''' <remarks></remarks>
    Friend Function IsExactNumberFoundInStr(ByVal InString As String, ByRef CheckNum As String) As Boolean
        If EXE_Mode Then On Error Resume Next
        Dim FoundPos As Integer
        IsExactNumberFoundInStr = True
        If String.IsNullOrEmpty(InString) Or String.IsNullOrEmpty(CheckNum) Then
            IsExactNumberFoundInStr = False
            Exit Function
        End If
        ' Only the first occurrence is tested, and the match fails when a digit sits directly
        ' before or after it. Example: "P12,P3" with "12" is True, while "125" with "12" is False.
        FoundPos = InString.IndexOf(CheckNum)
        If FoundPos = -1 Then
            IsExactNumberFoundInStr = False
            Exit Function
        End If
        If FoundPos > 0 Then
            If IsNumeric(InString.Substring(FoundPos - 1, 1)) Then
                IsExactNumberFoundInStr = False
            End If
        End If
        FoundPos = FoundPos + CheckNum.Length
        If FoundPos < InString.Length Then
            If IsNumeric(InString.Substring(FoundPos, 1)) Then
                IsExactNumberFoundInStr = False
            End If
        Else
            If FoundPos > InString.Length Then
                IsExactNumberFoundInStr = False
            End If
        End If
    End Function

    Friend Function ConvertFractionStr(ByVal LocalFraction As String) As Single
        If EXE_Mode Then On Error Resume Next
        If String.IsNullOrEmpty(LocalFraction) Then Return 0
        LocalFraction = LocalFraction.Trim
        'define working variables
        Dim Denominator As Single
        Dim Numerator As Single
        Dim WholeNumber As Single = 0
        Dim SpacePos As Integer

        ' A space, or failing that a hyphen, separates the whole number from the fraction.
        ' Example: "1 3/4" and "1-3/4" both give 1.75.
        SpacePos = LocalFraction.IndexOf(" ")
        If SpacePos = -1 Then
            SpacePos = LocalFraction.IndexOf("-")
        End If
        ' Position 0 is excluded, so a leading minus stays with the number: "-3/4" gives -0.75.
        If SpacePos >= 1 Then
            WholeNumber = CommonNumbers.CSingle(LocalFraction.Substring(0, SpacePos), False, False)
            LocalFraction = RightX(LocalFraction, SpacePos + 1)
        End If

        SpacePos = LocalFraction.IndexOf("/")
        If SpacePos >= 1 Then
            Numerator = CommonNumbers.CSingle(LocalFraction.Substring(0, SpacePos), False, False)
            Denominator = CommonNumbers.CSingle(RightX(LocalFraction, SpacePos + 1), False, False)
            ' Single division by zero gives infinity rather than raising an error.
            WholeNumber = WholeNumber + (Numerator / Denominator)
        Else
            WholeNumber = CommonNumbers.CSingle(LocalFraction, False, False)
        End If

        Return WholeNumber
    End Function

    ''' <summary>
    ''' Builds a window of text around IPos with "^|^" marking the position, prefixed by
    ''' LeadingChars.
    ''' </summary>
    Friend Sub dbgPrintString(ByRef IPos As Integer, ByRef LocalString As String, Optional ByRef LOffset As Integer = 20, Optional ByRef ROffset As Integer = 60, Optional ByRef LeadingChars As String = "")
        Dim LStart As Double
        Dim RStart As Double
        Dim BeforeLength As Double
        If String.IsNullOrEmpty(LocalString) Then
            BeforeLength = 0
        Else
            BeforeLength = LocalString.Length
        End If
        If LOffset >= IPos Then
            LStart = IPos
        Else
            LStart = LOffset
        End If
        If (ROffset + IPos) > BeforeLength Then
            RStart = (BeforeLength - IPos)
        Else
            RStart = ROffset
        End If
        Dim GroupString As String
        ' A position outside 0 to the string length produces an error line instead of a window.
        If IPos >= 0 And IPos <= BeforeLength Then
            GroupString = LeadingChars
            If IPos >= LStart Then
                GroupString = GroupString & LocalString.Substring(CInt(IPos - LStart), CInt(LStart - 1))
            End If
            GroupString = GroupString & "^|^"
            If RStart > 0 Then
                GroupString = GroupString & LocalString.Substring(IPos - 1, CInt(RStart))
            End If
        Else
            If String.IsNullOrEmpty(LocalString) Then
                GroupString = LeadingChars & "*** error: string is Null or Empty - pos = " & ToSTR(IPos)
            Else
                GroupString = LeadingChars & LocalString.Substring(CInt(IPos - LStart), CInt(LStart)) & " **** error: beyond of string - length =" & ToSTR(BeforeLength) & " pos = " & ToSTR(IPos)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows the scenario and parent strings at their current read positions, prefixed "S: " and
    ''' "P: ".
    ''' </summary>
    Friend Sub dbgScenarioStringCompare(ByRef IPos As Integer, ByRef ScenarioString As String, ByRef ParentPos As Integer, ByRef ParentString As String)
        dbgPrintString(IPos, ScenarioString, 20, 60, "S: ")
        dbgPrintString(ParentPos, ParentString, 20, 60, "P: ")
    End Sub

    Friend Function FillGEPipeGridComboLists(ByRef ComboIndex As Integer, Optional ByRef AlternateList As Integer = 0) As String
        Dim tmpStr As String = "|"
        Dim ReturnStr As String = ""

        ' Returns a "|"-terminated option list for the given column. AlternateList 1 offers only
        ' "Replace With". An unlisted column or list returns an empty string.
        Select Case ComboIndex
            Case 1 'I.D. column
                Select Case AlternateList
                    Case 0
                        ReturnStr &= GetGEPipeGridComboListText(0) & "|"
                        ReturnStr &= GetGEPipeGridComboListText(2) & "|"
                    Case 1
                        ReturnStr &= GetGEPipeGridComboListText(0) & "|"
                End Select
            Case 2 'Friction column
                Select Case AlternateList
                    Case 0
                        ReturnStr &= GetGEPipeGridComboListText(0) & "|"
                        ReturnStr &= GetGEPipeGridComboListText(2) & "|"
                        ReturnStr &= GetGEPipeGridComboListText(4) & "|"
                    Case 1
                        ReturnStr &= GetGEPipeGridComboListText(0) & "|"
                End Select
            Case 3 'Data Application column
                Select Case AlternateList
                    Case 0
                        ReturnStr &= GetGEPipeGridComboListText(0) & "|"
                        ReturnStr &= GetGEPipeGridComboListText(2) & "|"
                    Case 1
                        ReturnStr &= GetGEPipeGridComboListText(0) & "|"
                End Select
            Case 4 'Insulation column
                Select Case AlternateList
                    Case 0
                        ReturnStr &= GetGEPipeGridComboListText(0) & "|"
                        ReturnStr &= GetGEPipeGridComboListText(2) & "|"
                        ReturnStr &= GetGEPipeGridComboListText(3) & "|"
                        ReturnStr &= GetGEPipeGridComboListText(4) & "|"
                    Case 1
                        ReturnStr &= GetGEPipeGridComboListText(0) & "|"
                End Select
            Case 6 'HT_LENGTH column
                Select Case AlternateList
                    Case 0
                        ReturnStr &= GetGEPipeGridComboListText(0) & "|"
                        ReturnStr &= GetGEPipeGridComboListText(2) & "|"
                        ReturnStr &= GetGEPipeGridComboListText(4) & "|"
                    Case 1
                        ReturnStr &= GetGEPipeGridComboListText(0) & "|"
                End Select
            ' Cases 8 to 13 and 15 ignore AlternateList. Index 13 adds the dashed separator entry.
            Case 8 'Insulation Application
                ReturnStr &= GetGEPipeGridComboListText(1) & "|"
                ReturnStr &= GetGEPipeGridComboListText(13) & "|"
                ReturnStr &= GetGEPipeGridComboListText(5) & "|"
                ReturnStr &= GetGEPipeGridComboListText(9) & "|"
                ReturnStr &= GetGEPipeGridComboListText(12) & "|"
            Case 9 'Convection Application
                ReturnStr &= GetGEPipeGridComboListText(1) & "|"
                ReturnStr &= GetGEPipeGridComboListText(13) & "|"
                ReturnStr &= GetGEPipeGridComboListText(5) & "|"
                ReturnStr &= GetGEPipeGridComboListText(10) & "|"
                ReturnStr &= GetGEPipeGridComboListText(11) & "|"
                ReturnStr &= GetGEPipeGridComboListText(12) & "|"
            Case 10 'Insulation Conductivity Application
                ReturnStr &= GetGEPipeGridComboListText(1) & "|"
                ReturnStr &= GetGEPipeGridComboListText(13) & "|"
                ReturnStr &= GetGEPipeGridComboListText(5) & "|"
                ReturnStr &= GetGEPipeGridComboListText(9) & "|"
                ReturnStr &= GetGEPipeGridComboListText(12) & "|"
            Case 15 'Insulation Conductivity Application - for Multilayer Insulation from UA Optimizer
                ReturnStr &= GetGEPipeGridComboListText(1) & "|"
                ReturnStr &= GetGEPipeGridComboListText(13) & "|"
                ReturnStr &= GetGEPipeGridComboListText(5) & "|"
                ReturnStr &= GetGEPipeGridComboListText(10) & "|"
                ReturnStr &= GetGEPipeGridComboListText(12) & "|"
            Case 11 'Insulation Thickness Application - for Multilayer Insulation from UA Optimizer
                ReturnStr &= GetGEPipeGridComboListText(1) & "|"
                ReturnStr &= GetGEPipeGridComboListText(2) & "|"
                ReturnStr &= GetGEPipeGridComboListText(13) & "|"
                ReturnStr &= GetGEPipeGridComboListText(5) & "|"
                ReturnStr &= GetGEPipeGridComboListText(10) & "|"
                ReturnStr &= GetGEPipeGridComboListText(11) & "|"
                ReturnStr &= GetGEPipeGridComboListText(12) & "|"
            Case 12 'Insulation Area Ratio Application - for Multilayer Insulation from UA Optimizer
                ReturnStr &= GetGEPipeGridComboListText(1) & "|"
                ReturnStr &= GetGEPipeGridComboListText(2) & "|"
                ReturnStr &= GetGEPipeGridComboListText(13) & "|"
                ReturnStr &= GetGEPipeGridComboListText(5) & "|"
                ReturnStr &= GetGEPipeGridComboListText(10) & "|"
                ReturnStr &= GetGEPipeGridComboListText(11) & "|"
                ReturnStr &= GetGEPipeGridComboListText(12) & "|"
            Case 13 'Insulation Application Code - for Multilayer Insulation from UA Optimizer
                ReturnStr &= GetGEPipeGridComboListText(1) & "|"
                ReturnStr &= GetGEPipeGridComboListText(2) & "|"
                ReturnStr &= GetGEPipeGridComboListText(13) & "|"
                ReturnStr &= GetGEPipeGridComboListText(5) & "|"
                ReturnStr &= GetGEPipeGridComboListText(10) & "|"
                ReturnStr &= GetGEPipeGridComboListText(11) & "|"
                ReturnStr &= GetGEPipeGridComboListText(12) & "|"
            Case 14 'Insulation Code column
                Select Case AlternateList
                    Case 0
                        ReturnStr &= GetGEPipeGridComboListText(0) & "|"
                        ReturnStr &= GetGEPipeGridComboListText(2) & "|"
                        ReturnStr &= GetGEPipeGridComboListText(4) & "|"
                    Case 1
                        ReturnStr &= GetGEPipeGridComboListText(0) & "|"
                End Select
            Case 5
                Select Case AlternateList
                    Case 0
                        ReturnStr &= GetGEPipeGridComboListText(0) & "|"
                        ReturnStr &= GetGEPipeGridComboListText(2) & "|"
                        ReturnStr &= GetGEPipeGridComboListText(4) & "|"
                End Select
        End Select
        Return ReturnStr
    End Function

    ''' <summary> Formats an integer value right-aligned to a fixed width. </summary>
    ''' <param name="InputVal"> The integer value to format. </param>
    ''' <param name="NumPlaces"> The width used when no maximum value is given. </param>
    ''' <param name="MaxValue"> (Optional) A value whose number of digits sets the width. </param>
    ''' <returns> Returns a string. </returns>
    ''' <remarks></remarks>
    Friend Function FormatIntValue(ByRef InputVal As Integer, ByRef NumPlaces As Integer, Optional ByRef MaxValue As Integer = 0) As String
        Dim LocalString As String
        Dim OrigLen As Integer
        Dim MaxLen As Integer
        LocalString = ToSTR(InputVal)
        If String.IsNullOrEmpty(LocalString) Then
            OrigLen = 0
        Else
            OrigLen = LocalString.Length
        End If
        ' The width comes from the digit count of MaxValue when it is given, and from NumPlaces
        ' otherwise. Example: 7 with MaxValue 250 gives "  7". Longer values are returned whole
        ' and never cut.
        If MaxValue = 0 Then
            MaxLen = NumPlaces
        Else
            MaxLen = ToSTR(MaxValue).Length
        End If
        Dim PaddedString As String
        If OrigLen >= MaxLen Then
            PaddedString = LocalString
        Else
            PaddedString = "".PadLeft(MaxLen)
            ' Mid writes the digits into the right end of the blank string.
            Mid(PaddedString, MaxLen - OrigLen + 1) = LocalString
        End If
        FormatIntValue = PaddedString
    End Function
    ''' <summary> Gets ge pipe grid combo list text. </summary>
    ''' <param name="TextIndex"> Zero-based index of the text. </param>
    ''' <returns> Returns a string. </returns>
    ''' <remarks></remarks>
    Friend Function GetGEPipeGridComboListText(ByRef TextIndex As Integer) As String
        ' Indexes 6 to 8, and any other unlisted value, return Nothing.
        Select Case TextIndex
            Case 0 'Replace
                Return "Replace With"
            Case 1 'Replace All
                Return "Replace All"
            Case 2 'Add
                Return "Add"
            Case 3 'Update
                Return "Update"
            Case 4 'Remove
                Return "Remove"
            Case 5 'Data Application
                Return "Data Application"
            Case 9
                Return "Convection Data"
            Case 10
                Return "Conductivity Data"
            Case 11
                Return "Thickness"
            Case 12
                Return "HT Area Ratio"
            Case 13
                Return "--------------------"
            Case Else
        End Select
    End Function
    ''' <summary> Gets ge pipe grid combo list enum. </summary>
    ''' <param name="ComboText"> The combo text. </param>
    ''' <returns> Returns an integer. </returns>
    ''' <remarks></remarks>
    Friend Function GetGEPipeGridComboListEnum(ByRef ComboText As String) As Integer
        Dim i As Integer
        ' Text that matches no entry returns 0, the same value as "Replace With".
        For i = 0 To 13
            If ComboText = GetGEPipeGridComboListText(i) Then
                GetGEPipeGridComboListEnum = i
            End If
        Next
    End Function

    Friend Function StripCharacter(ByRef TextString As String, ByRef StripString As String) As String
        Return ReplaceStringWithString(TextString, StripString, "")
    End Function
    ''' <summary> Gets name of the file without extension. </summary>
    ''' <param name="FileName"> Filename of the file. </param>
    ''' <returns> Returns a string. </returns>
    ''' <remarks></remarks>
    Friend Function FileNameWithoutExtension(Optional ByRef FileName As String = "") As String
        Dim ValString As String
        Dim FilePointer As Integer

        ' An empty name falls back to ProjectName.
        If String.IsNullOrEmpty(FileName) Then
            ValString = ProjectName
        Else
            ValString = FileName
        End If
        Dim SymbolLoc As Integer = ValString.Length
        SymbolLoc = -1

        ' Only the text from the last "." onward is removed, so "pipe.net.dat" gives "pipe.net". A
        ' name with no dot is returned whole.
        For FilePointer = ValString.Length - 1 To 0 Step -1
            If ValString.Substring(FilePointer, 1) = "." Then
                SymbolLoc = FilePointer
                Exit For
            End If
        Next
        If SymbolLoc >= 0 Then ValString = ValString.Substring(0, SymbolLoc)
        Return ValString
    End Function


    ''' <summary> Gets string before delimiter. </summary>
    ''' <param name="InString"> The input string. </param>
    ''' <param name="StartPos"> (Optional) Start position of the string to get the string before the
    '''                         deliminator.  Returns the string prior to the first space or new
    '''                         line. </param>
    ''' <returns> Returns a string. </returns>
    ''' <remarks></remarks>
    Friend Function GetStringBeforeDelimiter(InString As String, Optional StartPos As Integer = 0) As String
        'gets the string present before the first new line character or space
        Dim iPosSpace As Integer
        Dim iPosNewline As Integer
        ' Empty input returns an empty string. With no space or CrLf after StartPos, the rest of
        ' the string from StartPos is returned.
        If String.IsNullOrEmpty(InString) Then
            Return ""
        End If
        iPosSpace = InString.IndexOf(" ", StartPos)
        iPosNewline = InString.IndexOf(vbCrLf, StartPos)

        'return the 1st delimiter that appears in the string
        If iPosSpace >= 0 And iPosNewline >= 0 Then
            iPosSpace = CInt(Minimum(iPosSpace, iPosNewline))
        ElseIf iPosNewline >= 0 Then
            'no space, so get the text before the 1st new line character
            iPosSpace = iPosNewline
        End If

        If iPosSpace < 0 Then
            'no delimiters present in string
            iPosSpace = InString.Length
        End If

        ' A delimiter exactly at StartPos gives an empty string.
        If iPosSpace - StartPos < 1 Then
            'delimiter is the first character, return the empty string.
            iPosSpace = StartPos
        End If

        Return InString.Substring(StartPos, iPosSpace - StartPos)
    End Function

    Friend Function BuildPumpConfigReferToText(ByRef LocalConfig As CPumpConfiguration) As String
        If EXE_Mode Then On Error Resume Next
        Dim LocalStr As String
        With LocalConfig
            ' Example: RPM 1750, impeller 10 "in" and name "A" give "RPM= 1750 - Impeller= 10 in
            ' (A)".
            LocalStr = "RPM= " & ToSTR(.RPM) & " - Impeller= " & ToSTR(.ImpellerDia) & " " & .ImpellerDiaUnits
            If Not String.IsNullOrEmpty(.ConfigName) Then
                LocalStr = LocalStr & " (" & .ConfigName & ")"
            End If
        End With
        Return LocalStr
    End Function

    Friend Function Clean_String(ByVal InString As String) As String
        If EXE_Mode Then On Error Resume Next
        If String.IsNullOrWhiteSpace(InString) Then Return ""
        Dim OutString As String
        ' Trim runs first and removes line breaks at the ends; only interior line breaks become
        ' spaces.
        OutString = InString.Trim
        OutString = OutString.Replace(Chr(13), " ")
        OutString = OutString.Replace(Chr(10), " ")
        ' Commas become spaces so that the text fits inside one comma-separated field.
        OutString = OutString.Replace(",", " ")
        Return OutString
    End Function

    ''' <summary> Converts input string to none vbCrLf string. Replaces all vbCR and vbLF codes with blanks for just one string.  This routine is used when long strings are placed into a cell. </summary>
    ''' <param name="InString"> A string to process and convert. </param>
    ''' <returns> Returns a string. </returns>
    ''' <remarks></remarks>
    Friend Function Non_vbCrLf_String(InString As String) As String
        If EXE_Mode Then On Error Resume Next

        If String.IsNullOrEmpty(InString) Then Return ""
        Dim OutString As String
        OutString = InString
        ' CrLf is replaced first so that each pair becomes one space, not two.
        OutString = OutString.Replace(vbCrLf, " ")
        OutString = OutString.Replace(vbCr, " ")
        OutString = OutString.Replace(vbLf, " ")
        Return OutString
    End Function

    Friend Sub SwapStrings(ByRef Item1 As String, ByRef Item2 As String)
        Dim Temp As String
        Temp = Item1
        Item1 = Item2
        Item2 = Temp
    End Sub

    Friend Function AddFluidComma(ByVal OrigFluid As String, Optional ByRef TrimString As Boolean = True) As String
        If String.IsNullOrEmpty(OrigFluid) Then
            Return ""
        Else
            Dim ReturnString As String
            ' Reverses RemoveFluidComma by turning character 21 back into a comma.
            ReturnString = OrigFluid.Replace(Convert.ToChar(21), ",")
            If TrimString Then ReturnString = ReturnString.Trim
            Return ReturnString
        End If
    End Function

    Friend Function AddNotesCRLF(ByVal OrigNotes As String, Optional ByRef ReplaceChar As String = "", Optional ByRef TrimString As Boolean = True) As String
        ' ReplaceChar is ByRef, so a caller's empty variable is set to character 21. OrigNotes
        ' must not be Nothing, because there is no empty check here.
        If ReplaceChar = "" Then ReplaceChar = Convert.ToChar(21)
        If TrimString Then
            Return OrigNotes.Replace(ReplaceChar, vbCrLf).Trim()
        Else
            Return OrigNotes.Replace(ReplaceChar, vbCrLf)
        End If
    End Function

    Friend Function AddParen(ByRef InString As String, Optional ByRef AddSpaces As Boolean = False) As String
        Dim ReturnString As String
        ReturnString = "(" & InString & ")"
        If AddSpaces Then
            ReturnString = " " & ReturnString & " "
        End If
        Return ReturnString
    End Function

    Friend Function AddBrackets(ByRef InString As String, Optional ByRef AddSpaces As Boolean = False) As String
        Dim ReturnString As String
        ReturnString = "[" & InString & "]"
        If AddSpaces Then
            ReturnString = " " & ReturnString & " "
        End If
        Return ReturnString
    End Function


    Friend Function AreAllFieldsNull(ByRef TotalString As String, ByVal IPos As Integer) As Boolean
        If EXE_Mode Then On Error Resume Next
        Dim iPosLocal As Integer
        Dim FoundData As Boolean = False
        If String.IsNullOrEmpty(TotalString) Then
            Return True
        End If
        ' IPos is a zero-based index. Only commas count as empty, so a space counts as data. An
        ' IPos past the end checks nothing and returns True.
        For iPosLocal = IPos To TotalString.Length - 1
            If TotalString.Substring(iPosLocal, 1) <> "," Then
                'found a nonblank character, exit sub
                FoundData = True
                Exit For
            End If
        Next
        Return Not FoundData
    End Function

    Friend Sub CompareDataString(ByRef ActionType As Integer, ByRef TotalString As String, ByRef TempString As String, ByRef TempString2 As String, ByRef DataUsed As datasourceEnum, ByRef OverallDataSource As datasourceEnum, ByRef ErrFlag As Integer, ByRef ErrFlag2 As Integer, Optional ByRef CounterFieldFlag As Integer = 0)
        ' Appends one comma-prefixed field to TotalString, chosen from the scenario value
        ' (TempString) or the parent value (TempString2), and reports the choice in DataUsed.
        Dim OutString As New System.Text.StringBuilder
        OutString.Append(TotalString)
        If EXE_Mode Then On Error Resume Next
        ' Actions 1 and 4 keep the scenario value whenever it was read. Actions 2 and 3 store the
        ' scenario value only where it differs from the parent.
        If ActionType = 1 Or ActionType = 4 Then
            'action result data source only
            If ErrFlag = 0 Then
                'data matches between scenarios, use scenario data
                If CounterFieldFlag = 1 Then
                    ' For a counter field, a scenario value starting with "-" makes the parent
                    ' value be written instead.
                    If TempString.Substring(0, 1) = "-" Then
                        OutString.Append("," & TempString2)
                        DataUsed = datasourceEnum.datasourceParent
                    Else
                        OutString.Append("," & TempString)
                        DataUsed = datasourceEnum.datasourceScenario
                    End If
                Else
                    OutString.Append("," & TempString)
                    DataUsed = datasourceEnum.datasourceScenario
                End If
            Else
                ' When both reads failed, nothing is appended and DataUsed keeps the value it came
                ' in with.
                If ErrFlag > 0 And ErrFlag2 > 0 Then
                    'error in both then can't do anything - use scenario data
                Else
                    OutString.Append("," & TempString2)
                    DataUsed = datasourceEnum.datasourceParent
                End If
            End If
        ElseIf ActionType = 2 Or ActionType = 3 Then
            ' Example: scenario "12" against parent "12" appends an empty field ",", so unchanged
            ' values stay blank; "14" against "12" appends ",14". A field neither side has (both
            ' reads failed) is left out, as actions 1 and 4 leave it out when they read it back.
            If ErrFlag > 0 And ErrFlag2 > 0 Then
            ElseIf TempString <> TempString2 Then
                OutString.Append("," & TempString)
                DataUsed = datasourceEnum.datasourceScenario
            Else
                ' A counter flag of 1 writes the value with a leading "-", so "3" becomes ",-3".
                If CounterFieldFlag = 1 Then
                    'overall counter field was 0, but a negative value was found - keep the negative value
                    OutString.Append(",-" & TempString)
                    DataUsed = datasourceEnum.datasourceParent
                ElseIf CounterFieldFlag = 2 Then
                    OutString.Append("," & TempString)
                    DataUsed = datasourceEnum.datasourceScenario
                Else
                    OutString.Append(",")
                    DataUsed = datasourceEnum.datasourceParent
                End If
            End If
        End If
        ' OverallDataSource is only ever raised to Scenario here and never set back to Parent. It
        ' therefore records whether any field came from the scenario.
        If DataUsed = datasourceEnum.datasourceScenario Then
            OverallDataSource = datasourceEnum.datasourceScenario
        End If
        TotalString = OutString.ToString
    End Sub

    Friend Sub CompareVariableDataString(ByRef ActionType As Integer, ByRef ObjType As Integer, ByRef SlotNumber As Integer, ByRef NumVariables As Integer, ByRef TotalString As String, ByRef ScenarioCount As Integer, ByRef IPos As Integer, ByRef ScenarioString As String, ByRef ParentCount As Integer, ByRef ParentPos As Integer, ByRef ParentString As String, ByRef SepType As Integer, ByRef OverallDataSource As datasourceEnum, ByRef ScenarioName As String, Optional ByRef CounterFieldFlag As Integer = 0, Optional ByRef SkipData As Boolean = False, Optional ByRef NumParentVariables As Integer = -999)
        'this routine is used to grab variable strings for plotting
        'it is not designed to compare string data associated with actions
        If EXE_Mode Then On Error Resume Next

        ' NumParentVariables is ByRef, so a caller's negative variable is also overwritten with
        ' NumVariables.
        If NumParentVariables < 0 Then
            NumParentVariables = NumVariables
        End If

        Dim DataUsed As datasourceEnum
        Dim ScenarioError As Integer
        Dim ParentError As Integer
        Dim SIndex As Integer
        Dim VarIndex As Integer
        Dim OutString As New System.Text.StringBuilder
        OutString.Append(TotalString)
        Dim LocalDataSource As datasourceEnum
        Dim ScenarioVal As String
        Dim ParentVal As String
        ' Either the row counts or the row widths differ, and the scenario carries its own count,
        ' so the scenario rows are taken whole.
        If (ScenarioCount <> ParentCount Or NumVariables <> NumParentVariables) And ScenarioCount >= 0 Then
            'use action data only
            For SIndex = 1 To ScenarioCount
                For VarIndex = 1 To NumVariables
                    GetStringData(ScenarioString, IPos, SepType, ScenarioVal, ScenarioError, True)
                    ' With SkipData the values are still read so that IPos advances, but nothing
                    ' is written.
                    If SkipData Then
                    Else
                        OutString.Append("," & ScenarioVal)
                    End If
                Next
            Next
            ' The parent rows are still read, only to move ParentPos past them so that later
            ' fields line up.
            For SIndex = 1 To ParentCount
                For VarIndex = 1 To NumParentVariables
                    'skip over parent data
                    GetStringData(ParentString, ParentPos, SepType, ParentVal, ParentError, True)
                Next
            Next
            ' For action 4 the slot's data origin is set to this scenario, on PipeObj(0) for
            ' ObjType 2 and on AllJctTypeObj for ObjType 1. Other object types record nothing.
            If ActionType = 4 Then
                'this is a variable action object
                If ObjType = 2 Then
                    PipeObj(0).SetDataOrigin(SlotNumber, ScenarioName)
                ElseIf ObjType = 1 Then
                    AllJctTypeObj.SetDataOrigin(SlotNumber, ScenarioName)
                End If
            End If
            OverallDataSource = datasourceEnum.datasourceScenario
            TotalString = OutString.ToString
        ElseIf (ScenarioCount <> ParentCount Or NumVariables <> NumParentVariables) And ScenarioCount < 0 Then
            'the scenario field was not present, use parent data only
            For SIndex = 1 To ParentCount
                For VarIndex = 1 To NumParentVariables
                    ' A negative scenario count means the scenario has no rows of its own. An
                    ' empty value with error -1 makes CompareDataString take the parent value.
                    ScenarioVal = ""
                    ScenarioError = -1
                    GetStringData(ParentString, ParentPos, SepType, ParentVal, ParentError, True)
                    If SkipData Then
                    Else
                        CompareDataString(ActionType, TotalString, ScenarioVal, ParentVal, DataUsed, LocalDataSource, ScenarioError, ParentError)
                    End If
                Next
            Next
            ' -9999 is the value SetCounterFieldInfo assigns for a "-0" counter, and it skips this
            ' step, so IPos does not move. Any other negative count above -9990 gives the number
            ' of scenario rows to step over.
            If ScenarioCount > -9990 Then
                'scenario string is present and non-zero - grab data (must grab to increment data pointer)
                For SIndex = 1 To Math.Abs(ScenarioCount)
                    For VarIndex = 1 To NumVariables
                        GetStringData(ScenarioString, IPos, SepType, ScenarioVal, ScenarioError, True)
                    Next
                Next
            End If
        Else
            'All scenarios are present in both scenario and parent string
            For SIndex = 1 To ParentCount
                ' The counts match, so scenario and parent rows are read in lockstep and compared
                ' value by value. Only a CounterFieldFlag of 2 is passed on to CompareDataString.
                For VarIndex = 1 To NumVariables
                    'grab both scenario and parent variable data
                    GetStringData(ScenarioString, IPos, SepType, ScenarioVal, ScenarioError, True)
                    GetStringData(ParentString, ParentPos, SepType, ParentVal, ParentError, True)
                    If SkipData Then
                        'don't compare string data
                    ElseIf CounterFieldFlag = 2 Then
                        CompareDataString(ActionType, TotalString, ScenarioVal, ParentVal, DataUsed, LocalDataSource, ScenarioError, ParentError, CounterFieldFlag)
                    Else
                        CompareDataString(ActionType, TotalString, ScenarioVal, ParentVal, DataUsed, LocalDataSource, ScenarioError, ParentError)
                    End If
                    If DataUsed = datasourceEnum.datasourceScenario Then
                        OverallDataSource = datasourceEnum.datasourceScenario
                    End If

                Next
            Next
        End If
    End Sub
    ''' <summary> Used when "Add/Update Node"-type actions have been called.  Used to compare data objects strings of items in string arrays. </summary>
    ''' <param name="ActionType"> Type of the action. </param>
    ''' <param name="ObjType"> Data object slot type. </param>
    ''' <param name="UseDelFlag"> Indicates whether to use the Delete Flag (true or false). </param>
    ''' <param name="ReadUnits"> Indicates whether or not to read units strings. </param>
    ''' <param name="NumItemsPerSet"> Number of items per data set that needed to be read, including the data set name (i.e. "[Pipe 1] Material"). </param>
    ''' <param name="TotalString">          The data total string for the appropriate data slot. </param>
    ''' <param name="IPos">                 The position of the data string. </param>
    ''' <param name="ScenarioString">       The scenario data object key and string value. </param>
    ''' <param name="ParentPos">            The parent data object key and string value. </param>
    ''' <param name="ParentString"> A data object key and string value are key pairs separated by a
    '''                             separation character that should match the SepType value. </param>
    ''' <param name="SepType"> The separator type to use to get the data strings. </param>
    ''' <param name="OverallDataSource"> The overall data source.  This value is changed from Parent to
    '''                                  Scenario or remains unchanged depending on the contents of the
    '''                                  strings read. </param>
    ''' <param name="ScenarioName">        Name of the scenario (for updating purposes). </param>
    ''' <param name="ScenarioDataVer">     The scenario data version.  High values are more recently
    '''                                     saved. </param>
    ''' <param name="ParentDataVer">       The parent data version.  High values are more recently saved. </param>
    Friend Sub CompareAddDeleteData(ByRef ActionType As Integer, ByRef ObjType As Integer, ByRef UseDelFlag As Boolean, ByRef ReadUnits As Boolean, ByRef NumItemsPerSet As Integer, ByRef TotalString As String, ByRef IPos As Integer, ByRef ScenarioString As String, ByRef ParentPos As Integer, ByRef ParentString As String, ByRef SepType As Integer, ByRef OverallDataSource As datasourceEnum, ByRef ScenarioName As String, Optional ByRef ScenarioDataVer As Integer = 9999, Optional ByRef ParentDataVer As Integer = 9999)
        ' Merges the named data sets of a scenario and its parent into one entry appended to
        ' TotalString. The entry holds a set count, then the units field when ReadUnits is set,
        ' then NumItemsPerSet items per set. Item 1 of each set is the key used for matching sets
        ' between the two sides.
        Dim DataUsed As datasourceEnum
        Dim ScenarioError As Integer
        Dim ParentError As Integer
        Dim SIndex As Integer
        Dim VarIndex As Integer
        Dim CheckIndex As Integer
        Dim CheckError As Integer
        Dim SearchString As String
        Dim NumDataFound As Integer
        Dim ScenarioUnits As String
        Dim ScenarioNumSets As Integer
        Dim ScenarioError2 As Integer
        Dim ParentUnits As String
        Dim ParentNumSets As Integer
        Dim ParentError2 As Integer
        Dim ScenarioData(,) As String
        Dim ParentData(,) As String
        Dim TotalData(,) As String
        Dim TempString As String
        Dim UnitsString As String

        ' A data version below 2 carries no set data. Nothing is read, IPos stays where it was,
        ' and that side counts as zero sets.
        If ScenarioDataVer >= 2 Then
            'read the scenario data (new format)
            GetStringData(ScenarioString, IPos, SepType, TempString, ScenarioError, True)
            If ScenarioError = 0 Then
                ScenarioNumSets = CommonNumbers.CInteger(TempString, False)
            Else
                ScenarioNumSets = 0
            End If
            If ReadUnits Then
                GetStringData(ScenarioString, IPos, SepType, ScenarioUnits, ScenarioError2, True)
            Else
                ScenarioUnits = "None"
            End If
            ' The arrays are used from index 1, so row 0 and column 0 stay empty. A zero count
            ' still allocates, so the loops below can run with no sets.
            ReDim ScenarioData(ScenarioNumSets, NumItemsPerSet)
            'this is the new format that doesn't use the num Sets in the first string set
            For SIndex = 1 To ScenarioNumSets
                For VarIndex = 1 To NumItemsPerSet
                    GetStringData(ScenarioString, IPos, SepType, TempString, ScenarioError, True)
                    ' Items are trimmed so that keys and values compare equal regardless of
                    ' surrounding spaces.
                    ScenarioData(SIndex, VarIndex) = TempString.Trim
                Next VarIndex
            Next SIndex
        Else
            'Old format - no data
            ScenarioError = 0
            ScenarioNumSets = 0
            ScenarioUnits = "None"
            ReDim ScenarioData(ScenarioNumSets, NumItemsPerSet)
        End If

        If ParentDataVer >= 2 Then
            GetStringData(ParentString, ParentPos, SepType, TempString, ParentError, True)
            If ParentError = 0 Then
                ParentNumSets = CommonNumbers.CInteger(TempString, False)
            Else
                ParentNumSets = 0
            End If
            If ReadUnits Then
                GetStringData(ParentString, ParentPos, SepType, ParentUnits, ParentError2, True)
            Else
                ParentUnits = "None"
            End If
            ReDim ParentData(ParentNumSets, NumItemsPerSet)
            For SIndex = 1 To ParentNumSets
                For VarIndex = 1 To NumItemsPerSet
                    GetStringData(ParentString, ParentPos, SepType, TempString, ParentError, True)
                    ParentData(SIndex, VarIndex) = TempString.Trim
                Next VarIndex
            Next SIndex
        Else
            'Old format - no data
            ParentError = 0
            ParentNumSets = 0
            ParentUnits = "None"
            ReDim ParentData(ParentNumSets, NumItemsPerSet)
        End If
        ' Each error flag holds the result of the last read on its side. When both sides failed,
        ' nothing at all is appended to TotalString.
        If (ScenarioError <> 0) And (ParentError <> 0) Then
            Exit Sub
        Else
            NumDataFound = 0
            ' Sized for every scenario set plus every parent set, which is the most rows any
            ' branch below can add.
            ReDim TotalData(ParentNumSets + ScenarioNumSets, NumItemsPerSet)
            If ActionType = 1 Or ActionType = 4 Then
                'only use action data (1)
                If ReadUnits Then
                    ' CompareDataString appends the chosen units to UnitsString with a leading
                    ' comma, and may raise OverallDataSource to Scenario.
                    CompareDataString(ActionType, UnitsString, ScenarioUnits, ParentUnits, DataUsed, OverallDataSource,
                    ScenarioError2, ParentError2)
                End If
                ' Actions 1 and 4 take the scenario list as the result, then add the parent sets
                ' that the scenario does not mention.
                For SIndex = 1 To ScenarioNumSets
                    If ScenarioData(SIndex, 1).StartsWith("%DEL%") And UseDelFlag Then
                        'skip over values that have been marked as deleted by the Add/Update Node Action
                    Else
                        NumDataFound = NumDataFound + 1
                        For VarIndex = 1 To NumItemsPerSet
                            TotalData(NumDataFound, VarIndex) = ScenarioData(SIndex, VarIndex)
                        Next VarIndex
                    End If
                Next SIndex
                ' With UseDelFlag, a parent set is left out only when the scenario holds a set
                ' keyed "%DEL%" plus the parent key. Without the flag, a scenario set with the
                ' same key stands in place of the parent set.
                For CheckIndex = 1 To ParentNumSets
                    SearchString = ParentData(CheckIndex, 1)
                    CheckError = 0
                    For VarIndex = 1 To ScenarioNumSets
                        If UseDelFlag Then
                            'see if the node has been marked for deletion
                            If ScenarioData(VarIndex, 1).StartsWith("%DEL%") Then
                                If ScenarioData(VarIndex, 1) = "%DEL%" & SearchString Then
                                    CheckError = VarIndex
                                    Exit For
                                End If
                            End If
                        Else
                            If ScenarioData(VarIndex, 1) = SearchString Then
                                CheckError = VarIndex
                                Exit For
                            End If
                        End If
                    Next VarIndex
                    If CheckError = 0 Then
                        'shape not found in scenario data, use data from parent
                        NumDataFound = NumDataFound + 1
                        For VarIndex = 1 To NumItemsPerSet
                            TotalData(NumDataFound, VarIndex) = ParentData(CheckIndex, VarIndex)
                        Next VarIndex
                    End If
                Next CheckIndex
                ' A single scenario set keyed "%ALL%" stands for the whole list. The count is
                ' reset to 1, so everything gathered above is dropped from the output.
                If ScenarioNumSets = 1 Then
                    If ScenarioData(1, 1) = "%ALL%" Then
                        NumDataFound = 1
                        For VarIndex = 1 To NumItemsPerSet
                            TotalData(NumDataFound, VarIndex) = ScenarioData(1, VarIndex)
                        Next VarIndex
                    End If
                End If
            Else
                'search for differences in the data (if Action Type = 2)
                If ReadUnits Then
                    CompareDataString(ActionType, UnitsString, ScenarioUnits, ParentUnits, DataUsed, OverallDataSource,
                    ScenarioError2, ParentError2)
                End If
                ' Actions 2 and 3 store only the differences from the parent. Example with
                ' UseDelFlag: parent {A, B} and scenario {A, C} give C, then %DEL%B; A is left out
                ' because it is in both.
                For SIndex = 1 To ScenarioNumSets
                    SearchString = ScenarioData(SIndex, 1)
                    CheckError = 0
                    For CheckIndex = 1 To ParentNumSets
                        If ParentData(CheckIndex, 1) = SearchString Then
                            CheckError = CheckIndex
                            Exit For
                        End If
                    Next CheckIndex
                    If CheckError = 0 Then
                        'not in parent, add to current list
                        NumDataFound = NumDataFound + 1
                        For VarIndex = 1 To NumItemsPerSet
                            TotalData(NumDataFound, VarIndex) = ScenarioData(SIndex, VarIndex)
                        Next VarIndex
                        OverallDataSource = datasourceEnum.datasourceScenario
                    Else
                        'add the data because this is an "Add"
                        If UseDelFlag = False Then
                            'both were found, now search for differences in actual data strings
                            For VarIndex = 2 To NumItemsPerSet
                                ' Item 1 is the key and has already matched, so the comparison
                                ' starts at item 2. The first differing item makes the scenario
                                ' set count as changed.
                                If ParentData(CheckError, VarIndex) <> ScenarioData(SIndex, VarIndex) Then
                                    'both strings are present but data does not match, use data in current object
                                    CheckError = 0
                                    Exit For
                                End If
                            Next VarIndex

                            'end check on data
                            'check node present in both datasets and data is the same, nothing changes - or Add flag not used.
                            If CheckError = 0 Then
                                'add node to the list
                                NumDataFound = NumDataFound + 1
                                For VarIndex = 1 To NumItemsPerSet
                                    TotalData(NumDataFound, VarIndex) = ScenarioData(SIndex, VarIndex)
                                Next VarIndex
                                OverallDataSource = datasourceEnum.datasourceScenario
                            End If
                        End If
                    End If
                Next SIndex
                ' With UseDelFlag, a parent set the scenario no longer holds is written out as a
                ' deletion marker rather than dropped.
                If UseDelFlag Then
                    For CheckIndex = 1 To ParentNumSets
                        SearchString = ParentData(CheckIndex, 1)
                        CheckError = 0
                        For VarIndex = 1 To ScenarioNumSets
                            If ScenarioData(VarIndex, 1) = SearchString Then
                                CheckError = VarIndex
                                Exit For
                            End If
                        Next VarIndex
                        If CheckError = 0 Then
                            'shape not found in scenario data and "remove flag" is being used, add node to the object along with remove flag
                            NumDataFound = NumDataFound + 1
                            TotalData(NumDataFound, 1) = "%DEL%" & ParentData(CheckIndex, 1)
                            For VarIndex = 2 To NumItemsPerSet
                                TotalData(NumDataFound, VarIndex) = ParentData(CheckIndex, VarIndex)
                            Next VarIndex
                            OverallDataSource = datasourceEnum.datasourceScenario
                        End If
                    Next CheckIndex
                End If
                ' A scenario "%ALL%" set replaces the list unless the parent also holds exactly
                ' one set keyed "%ALL%". A parent with any other number of sets is compared as
                ' "None".
                If ScenarioNumSets = 1 Then
                    'add special cases
                    'check for new scenario data with old parent data
                    If ParentNumSets = 1 Then
                        SearchString = ParentData(1, 1)
                    Else
                        SearchString = "None"
                    End If
                    If (ScenarioData(1, 1) = "%ALL%") And (SearchString <> "%ALL%") Then
                        NumDataFound = 1
                        For VarIndex = 1 To NumItemsPerSet
                            TotalData(NumDataFound, VarIndex) = ScenarioData(1, VarIndex)
                        Next VarIndex
                        OverallDataSource = datasourceEnum.datasourceScenario
                    End If
                End If
            End If
            ' Output order is the count, then the units (UnitsString already starts with its own
            ' comma), then the items row by row. Example: two sets of two items append
            ' ",2,A,1,B,2".
            TotalString &= "," & ToSTR(NumDataFound)
            If ReadUnits Then
                TotalString &= UnitsString
            End If
            For SIndex = 1 To NumDataFound
                For VarIndex = 1 To NumItemsPerSet
                    TotalString &= "," & TotalData(SIndex, VarIndex)
                Next VarIndex
            Next SIndex
            Exit Sub
        End If
    End Sub

    Friend Function HasVariableStringDataChanged(ByRef NumVariables As Integer, ByRef ScenarioCount As Integer, ByVal IPos As Integer, ByRef ScenarioString As String, ByRef ParentNumber As Integer, ByVal ParentPos As Integer, ByRef ParentString As String, ByRef SepType As Integer) As Boolean
        If EXE_Mode Then On Error Resume Next
        Dim SIndex As Integer
        Dim VarIndex As Integer
        Dim ScenarioError As Integer
        Dim ParentError As Integer
        Dim ScenarioVal As String
        Dim ParentVal As String
        Dim FoundData As Boolean = False
        ' A differing row count counts as changed without reading any values, and so does an empty
        ' parent string.
        If ScenarioCount <> ParentNumber Then
            FoundData = True
        ElseIf String.IsNullOrEmpty(ParentString) Then
            FoundData = True
        Else
            ' IPos and ParentPos are ByVal, so reading ahead here does not move the caller's
            ' positions. The first differing value ends both loops.
            For SIndex = 1 To ParentNumber
                For VarIndex = 1 To NumVariables
                    'grab both scenario and parent variable data
                    GetStringData(ScenarioString, IPos, SepType, ScenarioVal, ScenarioError, True)
                    GetStringData(ParentString, ParentPos, SepType, ParentVal, ParentError, True)
                    If ScenarioVal <> ParentVal Then
                        FoundData = True
                        Exit For
                    End If
                Next VarIndex
                If FoundData Then
                    Exit For
                End If
            Next SIndex
        End If
        Return FoundData
    End Function

    Friend Sub SetCounterFieldInfo(ByRef ActionType As Integer, ByRef NumVariables As Integer, ByRef ScenarioCount As Integer, ByVal IPos As Integer, ByRef ScenarioString As String, ByRef ParentCount As Integer, ByVal ParentPos As Integer, ByRef ParentString As String, ByRef SepType As Integer, ByRef TempString As String, ByRef TempString2 As String, ByRef ErrFlag As Integer, ByRef CounterFieldFlag As Integer, Optional ByRef NumExtraSets As Integer = 0)
        'determine if the data is increasing or decreasing based on the first field
        If EXE_Mode Then On Error Resume Next
        ' ErrFlag is tested as a Boolean, so any nonzero value takes the scenario count from the
        ' parent value.
        If ErrFlag Then
            ScenarioCount = CommonNumbers.CInteger(TempString2, False)
        Else
            ScenarioCount = CommonNumbers.CInteger(TempString, False)
        End If
        ' ParentCount always comes from TempString2, whatever ErrFlag is.
        ParentCount = CommonNumbers.CInteger(TempString2, False)
        ' The flag defaults to 1. Actions 2 and 3 may change it to 2 or 0 below; actions 1 and 4
        ' keep it.
        CounterFieldFlag = 1
        ' IPos and ParentPos are ByVal in this routine, so the look-ahead in
        ' HasVariableStringDataChanged leaves the caller's read positions untouched. NumExtraSets
        ' is added to both counts so that the extra rows are compared too.
        If ActionType = 2 Or ActionType = 3 Then
            'determine if scenario data values have changed OR if the row counters have changed
            If HasVariableStringDataChanged(NumVariables, ScenarioCount + NumExtraSets, IPos, ScenarioString, ParentCount + NumExtraSets, ParentPos, ParentString, SepType) Then
                'variable data has changed, use scenario data
                CounterFieldFlag = 2
            ElseIf ActionType = 3 Then
                'variable data sets are the exact same, vector data is different
                CounterFieldFlag = 0
            End If
        Else
            If String.IsNullOrEmpty(TempString) Then
                'don't do anything
            ElseIf TempString.Length < 2 Then
                'don't do anything
            Else
                ' A counter written as "-0" becomes -9999. CompareVariableDataString then steps
                ' over no scenario rows, because it only consumes counts above -9990.
                If TempString.Substring(0, 2) = "-0" Then
                    'count data has changed from the parent to the child
                    ScenarioCount = -9999 'this means that the data is not equal, overall change
                End If
            End If
        End If
    End Sub

    Friend Function GetFieldFromReference(ByRef FieldNumber As Integer, ByRef CostRefersToName As String, ByRef SepType As sepTypeEnum) As String
        If EXE_Mode Then On Error Resume Next
        If String.IsNullOrEmpty(CostRefersToName) Then Return ""
        Dim ReturnString As String = ""
        Dim SlotIndex As Integer
        Dim Position As Integer = 0
        Dim StartPosition As Integer
        ' Fields are numbered from 1. Example with comma separators: "Pipe 12,Steel,Sch 40" with
        ' FieldNumber 2 gives "Steel", and with FieldNumber 1 gives "Pipe 12".
        For SlotIndex = 1 To FieldNumber
            StartPosition = Position
            ' Running out of text before reaching the requested field returns an empty string.
            If StartPosition + 1 >= CostRefersToName.Length Then
                ReturnString = ""
                Return ReturnString
            End If
            Dim CharType = GetSepTypeCharacter(SepType)
            Position = CostRefersToName.IndexOf(CharType, StartPosition + 1)
            If Position = -1 Then
                Position = CostRefersToName.Length
            End If
        Next
        ' A FieldNumber of 0 or less leaves both positions at 0 and returns an empty string.
        If Position - StartPosition <= 0 Then
            ReturnString = ""
        Else
            ' Later fields start one character after their separator. Field 1 starts at index 0
            ' because no separator precedes it.
            If FieldNumber = 1 Then
                ReturnString = CostRefersToName.Substring(StartPosition, Position - StartPosition).Trim
            Else
                ReturnString = CostRefersToName.Substring(StartPosition + 1, Position - StartPosition - 1).Trim
            End If
        End If
        Return ReturnString
    End Function

    ''' <summary> Converts a passed text value to a number value. </summary>
    ''' <param name="Text1"> A text string to be converted. </param>
    ''' <returns> Returns an object with a numeric value. </returns>
    ''' <remarks></remarks>
    Friend Function ConvertToNumber(ByVal Text1) As Object
        ' Only an empty or missing value becomes 0. Any other value comes back as passed, without
        ' conversion.
        If String.IsNullOrEmpty(Text1) Then
            ConvertToNumber = 0
        Else
            ConvertToNumber = Text1
        End If
    End Function

    ''' <summary> Function to return an ascii value from a character. Generic error handling. First byte of string. </summary>
    ''' <param name="SingleChrIn"> The single character in. </param>
    ''' <returns> Returns an integer. </returns>
    ''' <remarks></remarks>
    Friend Function AFTtoAsc(ByVal SingleChrIn As String) As Integer
        Try
            If String.IsNullOrEmpty(SingleChrIn) Then
                Return 0
            Else
                ' Returns the UTF-16 code of the first character, so "A" gives 65. Empty input or
                ' a failure gives 0.
                Return Convert.ToInt32(Convert.ToChar(SingleChrIn.Substring(0, 1)))
            End If

        Catch ex As System.Exception
            Return 0
        End Try
    End Function

    Friend Function GetSepTypeCharacter(ByRef SepType As sepTypeEnum) As String
        Select Case SepType
            Case sepTypeEnum.SepTypeComma
                Return ","
            Case sepTypeEnum.septypeBlank
                Return " "
            Case sepTypeEnum.sepTypeTab
                Return vbTab
            Case sepTypeEnum.septypeBackSlash
                Return "\"
            Case sepTypeEnum.septypeDoubleSpace
                Return "  "
            Case sepTypeEnum.septypeForwardSlash
                Return "/"
            Case sepTypeEnum.septypeColon
                Return ":"
            ' Any unlisted separator type falls back to a comma.
            Case Else
                Return ","
        End Select
    End Function

    Friend Function UnitsExist(ByVal Units As String) As Boolean
        Select Case Units
            ' These placeholder spellings count as no units, as does an empty string.
            Case "None", "(None)", "NA"
                Return False
            Case Else
                If String.IsNullOrEmpty(Units) Then
                    Return False
                Else
                    Return True
                End If
        End Select
    End Function

    Friend Sub WriteStringToFile(ByVal WriteString As String, ByVal FileNum As Integer, ByVal MaxLength As Integer)
        'this routine adds a PrintLine statement, but checks to see if the string is too long for the printed file and creates multiple print line statements to ensure that the text is properly wrapped in the file.
        Dim WriteAfterSpacePos As Integer
        Dim WorkingString As String = WriteString
        ' Each pass writes up to the last space at or before MaxLength and drops that space. The
        ' last piece is written trimmed.
        Do While WorkingString.Length > MaxLength
            WriteAfterSpacePos = MaxLength
            Do While WorkingString.Substring(WriteAfterSpacePos, 1) <> " "
                WriteAfterSpacePos = WriteAfterSpacePos - 1
                If WriteAfterSpacePos = 0 Then
                    WriteAfterSpacePos = MaxLength
                    Exit Do
                End If
            Loop
            PrintLine(FileNum, WorkingString.Substring(0, WriteAfterSpacePos))
            If WorkingString.Substring(WriteAfterSpacePos, 1) = " " Then
                WorkingString = WorkingString.Substring(WriteAfterSpacePos + 1)
            Else
                WorkingString = WorkingString.Substring(WriteAfterSpacePos)
            End If
        Loop
        PrintLine(FileNum, WorkingString.Trim)
    End Sub

    Friend Function CountCharacterOccurence(ByRef InString As String, ByRef CheckChar As String) As Long
        If EXE_Mode Then On Error Resume Next
        Dim CountOccuranceNum As Integer = 0
        If String.IsNullOrEmpty(InString) Then Return 0
        Dim IPos As Long
        ' Compares one-character substrings, so a longer CheckChar never matches and the result is
        ' 0.
        For IPos = 0 To InString.Length - 1
            If InString.Substring(CInt(IPos), 1) = CheckChar Then
                CountOccuranceNum = CountOccuranceNum + 1
            End If
        Next
        Return CountOccuranceNum
    End Function
    ''' <summary> Gets a string before comma. </summary>
    ''' <param name="InString"> The input string to check. </param>
    ''' <returns> Returns a string up to the first comma. </returns>
    ''' <remarks></remarks>
    Friend Function GetStringBeforeComma(InString As String) As String
        Dim IPos As Integer
        Dim strLength As Integer
        If String.IsNullOrEmpty(InString) Then Return ""
        IPos = InString.IndexOf(",")
        ' Leading commas are skipped one at a time, so ",,abc,d" gives "abc". A string with no
        ' comma is returned whole, and "," alone gives an empty string.
        Select Case IPos
            Case 0
                If InString.Length > 1 Then
                    InString = RightX(InString, 1)
                    InString = GetStringBeforeComma(InString)
                Else
                    InString = ""
                End If
            Case Is > 0
                InString = InString.Substring(0, IPos)
        End Select
        Return InString
    End Function

    Friend Function EmptyString(InString As String) As Boolean
        ' True for an empty value and for "None", "(None)" and "NA".
        EmptyString = Not UnitsExist(InString)
    End Function
    ''' <summary> Formats the standard. </summary>
    ''' <param name="InString">           The input value string. </param>
    ''' <param name="bRemoveDecimalZeroes"> (Optional) True to remove trailing decimal
    '''                                     zeroes. </param>
    ''' <returns> Returns a string. </returns>
    ''' <remarks></remarks>
    Friend Function FormatStandard(ByRef InString As Single, Optional ByRef bRemoveDecimalZeroes As Boolean = True) As String
        Dim InputString As String
        Dim InputVal As Single
        InputString = ToSTR(InString)
        Dim bOK As Boolean = False
        InputVal = Math.Abs(CommonNumbers.CSingle(InputString, bOK, False))
        ' Magnitudes of 10 and up use "Standard" (grouped, with two decimals), magnitudes below
        ' 0.001 use scientific, and those in between get up to six decimals. Example with "." as
        ' DecimalSymbol: 1234.5 gives "1,234.50", then "1,234.5" once trailing zeros are removed,
        ' and 0 ends as "0".
        If InputVal >= 10 Then
            FormatStandard = Format(InString, "Standard")
        ElseIf InputVal = 0 Then
            FormatStandard = Format(InString, "#####0.0###")
        ElseIf InputVal < 0.001 Or InputVal > 1000000.0 Then
            FormatStandard = Format(InString, "Scientific")
        ElseIf InputVal >= 0 Then
            FormatStandard = Format(InString, "#####0.0#####")
        Else
            FormatStandard = ""
        End If
        If bRemoveDecimalZeroes And FormatStandard.IndexOf("E") = -1 Then
            FormatStandard = RemoveDecimalZeroes(FormatStandard, True)
        End If
    End Function

    ''' <summary> Trims scenario name. </summary>
    ''' <param name="FullNameString"> The full name string to trim. </param>
    ''' <param name="NumChar"> (Optional) The number of characters to leave on the left side. </param>
    ''' <returns> Returns a string. </returns>
    ''' <remarks></remarks>
    Friend Function TrimScenarioName(ByRef FullNameString As String, Optional ByRef NumChar As Integer = 40) As String
        Dim ScenName As String
        Dim ThreePeriod As String
        Dim SlashChar As String = "/"
        Dim LocalString As String
        Dim StartPos As Integer
        Dim MoveRight As Boolean

        If String.IsNullOrEmpty(FullNameString) Then Return ""

        ScenName = FullNameString
        MoveRight = False
        LocalString = FullNameString
        ' Leading "/"-separated levels are dropped until the rest, plus ".../", fits. Example with
        ' NumChar 20: "Base/Design A/Case 2/Run" (24 characters) becomes ".../Case 2/Run". When no
        ' "/" is left, the result can still be longer than NumChar.
        If FullNameString.Length > NumChar Then
            ThreePeriod = "..." & SlashChar
            StartPos = LocalString.IndexOf(SlashChar)
            Do Until (LocalString.Length + ThreePeriod.Length) <= NumChar Or StartPos = -1
                If StartPos >= 0 Then
                    LocalString = RightX(LocalString, StartPos + 1)
                End If
                StartPos = LocalString.IndexOf(SlashChar)
            Loop
            ScenName = ThreePeriod & LocalString
        End If
        Return ScenName
    End Function

    Friend Function ConvertToString(ByVal Number1) As String
        Return ToSTR(Number1)
    End Function

    Public Function StripQuotes(ByRef TextString As String) As String
        If String.IsNullOrEmpty(TextString) Then
            Return ""
        End If
        Dim TempString As String
        TempString = TextString.Trim
        ' One quote is removed from each end independently. Double (34) and single (39) quotes
        ' both count, and the two ends need not match.
        If TempString.Length > 0 AndAlso (TempString.Substring(0, 1) = Convert.ToChar(34) Or TempString.Substring(0, 1) = Convert.ToChar(39)) Then
            TempString = TempString.Substring(1)
        End If
        If TempString.Length > 0 AndAlso (TempString.Substring(TempString.Length - 1) = Convert.ToChar(34) Or TempString.Substring(TempString.Length - 1) = Convert.ToChar(39)) Then
            TempString = TempString.Substring(0, TempString.Length - 1)
        End If
        Return TempString
    End Function

    ''' <summary> Gets end parenthetical string. </summary>
    ''' <param name="InString"> The input string. </param>
    ''' <returns> Returns a string. </returns>
    ''' <remarks></remarks>
    Friend Function GetEndParentheticalString(InString As String) As String
        Dim BeginParen As String
        Dim EndParen As String
        Dim StartPos As Integer
        Dim EndPos As Integer
        Dim InPos As Integer
        Dim ParenMatch As Integer
        BeginParen = "("
        EndParen = ")"
        StartPos = 0
        EndPos = 0
        ParenMatch = 0
        If String.IsNullOrEmpty(InString) Then
            Return ""
        ElseIf InString.IndexOf(EndParen) = -1 Then
            Return ""
        End If

        ' The search starts from the last ")". Example: "Flow (kg/s)" gives "kg/s".
        For InPos = InString.Length - 1 To 0 Step -1
            If InString.Substring(InPos, 1) = EndParen Then
                Exit For
            End If
        Next
        EndPos = InPos - 1
        ParenMatch = 1
        'use partial string to find parentheses
        If InString.IndexOf(BeginParen) = -1 Or EndPos < 0 Then
            'begin paren is not present, so no substring occurs
            Return ""
        End If
        'when we find a ")" increment the match number by 1
        'when we find a "(" decrement the match number by 1
        'when the match number equals zero we have found the proper start parentheses
        For InPos = EndPos To 0 Step -1
            If InString.Substring(InPos, 1) = BeginParen And ParenMatch = 1 Then
                Exit For
            End If
            If InString.Substring(InPos, 1) = EndParen Then
                ParenMatch = ParenMatch + 1
            End If
            If InString.Substring(InPos, 1) = BeginParen Then
                ParenMatch = ParenMatch - 1
            End If
        Next
        StartPos = InPos
        'now either have StartPos >= 0 and a new EndPos which is the closing paren for the outside units
        'OR StartPos < 0 and the closing paren isn't found.  So there isn't a string present
        If EndPos - StartPos < 1 Then
            Return ""
        ElseIf StartPos < 0 Then
            Return ""
        Else
            Return InString.Substring(StartPos + 1, EndPos - StartPos)
        End If
    End Function
    ''' <summary> Strip avg. </summary>
    ''' <param name="OutputName"> Name of the output. </param>
    ''' <returns> Returns a string. </returns>
    ''' <remarks></remarks>
    Friend Function StripAvg(ByVal OutputName As String) As String
        If EXE_Mode Then On Error Resume Next
        If String.IsNullOrEmpty(OutputName) Then Return ""
        Dim i As Integer
        Dim LocalText As String
        ' The word is looked up through LanguageObj, so the translated word is the one matched.
        LocalText = " " & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Average", "", "", "", "")
        i = OutputName.IndexOf(LocalText)
        ' The word must start after index 0, so a name beginning with it is returned whole. The
        ' word and everything after it are removed.
        If i >= 1 Then
            Return OutputName.Substring(0, i)
        Else
            Return OutputName
        End If
    End Function
    ''' <summary> Strip maximum minimum words. </summary>
    ''' <param name="OutputName"> Name of the output. </param>
    ''' <returns> Returns a string. </returns>
    ''' <remarks></remarks>
    Friend Function StripMaxMinWords(ByVal OutputName As String) As String
        If EXE_Mode Then On Error Resume Next
        Dim i As Integer
        Dim LocalText As String
        ' Minimum is tried before Maximum. The first one found, and all text after it, is removed.
        LocalText = " " & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Minimum", "", "", "", "")
        i = OutputName.IndexOf(LocalText)
        If i >= 1 Then
            Return OutputName.Substring(0, i)
        Else
            LocalText = " " & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Maximum", "", "", "", "")
            i = OutputName.IndexOf(LocalText)
            If i >= 1 Then
                Return OutputName.Substring(0, i)
            Else
                Return OutputName
            End If
        End If
    End Function
    ''' <summary> Strip average minimum maximum words. </summary>
    ''' <param name="OutputName"> Name of the output. </param>
    ''' <returns> Returns a string. </returns>
    ''' <remarks></remarks>
    Friend Function StripAvgMaxMinWords(ByVal OutputName As String) As String
        If EXE_Mode Then On Error Resume Next
        Dim i As Integer
        Dim LocalText As String
        ' The words are tried in the order Average, Minimum, Maximum, and only the first one found
        ' is handled.
        LocalText = " " & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Average", "", "", "", "")
        i = OutputName.IndexOf(LocalText)
        If i > 1 Then
            Return OutputName.Substring(0, i)
        Else
            LocalText = " " & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Minimum", "", "", "", "")
            i = OutputName.IndexOf(LocalText)
            If i > 1 Then
                Return OutputName.Substring(0, i)
            Else
                LocalText = " " & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Maximum", "", "", "", "")
                i = OutputName.IndexOf(LocalText)
                If i > 1 Then
                    Return OutputName.Substring(0, i)
                Else
                    Return OutputName
                End If
            End If
        End If
    End Function
    ''' <summary> Gets position of the nth character. </summary>
    ''' <param name="InString">     The input string. </param>
    ''' <param name="CharToFind">  A single character string to find. </param>
    ''' <param name="NumToFind">   Number to find. </param>
    ''' <returns> Returns an integer. </returns>
    ''' <remarks></remarks>
    Friend Function GetPosOfNthCharacter(ByRef InString As String, ByRef CharToFind As String, ByRef NumToFind As Integer) As Integer
        If EXE_Mode Then On Error Resume Next
        Dim i As Integer
        GetPosOfNthCharacter = -1
        If String.IsNullOrEmpty(InString) Then Return GetPosOfNthCharacter

        ' Example: "a,b,c" with "," and 2 gives 3. A NumToFind of 0 or less, or fewer matches than
        ' asked for, gives -1.
        For i = 1 To NumToFind
            GetPosOfNthCharacter = InString.IndexOf(CharToFind, GetPosOfNthCharacter + 1)
            If GetPosOfNthCharacter = -1 Then Exit For
        Next
        Return GetPosOfNthCharacter
    End Function
    ''' <summary> inserts a string into the original string. </summary>
    ''' <param name="OrigString">  The original string. </param>
    ''' <param name="NewString">   The new string to be inserted. </param>
    ''' <param name="InsertLoc">   Start location for the insert function. </param>
    ''' <returns> Returns a string. </returns>
    ''' <remarks></remarks>
    Friend Function InsertString(ByRef OrigString As String, ByRef NewString As String, ByRef InsertLoc As Integer) As String
        If EXE_Mode Then On Error Resume Next
        If String.IsNullOrEmpty(OrigString) Then
            Return NewString
        ElseIf String.IsNullOrEmpty(NewString) Then
            Return OrigString
        End If
        ' Example: "abc" with "X" at 1 gives "aXbc" and at 2 gives "abXc". A location of 3 or more
        ' appends, and 0 or less prepends.
        If InsertLoc > OrigString.Length - 1 Then
            Return OrigString & NewString
        ElseIf InsertLoc <= 0 Then
            Return NewString & OrigString
        Else
            Return OrigString.Substring(0, InsertLoc) & NewString & OrigString.Substring(InsertLoc)
        End If
    End Function
    ''' <summary> Null field in string. </summary>
    ''' <param name="InString">      The input string. </param>
    ''' <param name="FieldNumber">  Number of the field to clear in the input string. </param>
    ''' <param name="SepType">      The separator type between each field. </param>
    ''' <returns> Returns a string. </returns>
    ''' <remarks></remarks>
    Friend Function NullFieldInString(ByRef InString As String, ByRef FieldNumber As Integer, Optional ByRef SepType As sepTypeEnum = sepTypeEnum.SepTypeComma) As String
        Dim Loc1 As Integer
        Dim Loc2 As Integer
        Dim SepString As String
        'clears the data in the field
        SepString = GetSepTypeCharacter(SepType)
        ' Loc1 is the separator that ends the previous field. Field 1 has none, so -1 is allowed
        ' only there.
        Loc1 = GetPosOfNthCharacter(InString, SepString, FieldNumber - 1)
        If Loc1 = -1 And FieldNumber > 1 Then Return InString
        Loc1 = Loc1 + 1
        ' A field number past the last separator returns the input unchanged.
        If Loc1 >= InString.Length Then Return InString
        Loc2 = InString.IndexOf(SepString, Loc1)
        ' An already empty field returns the input unchanged.
        If Loc1 = Loc2 Then Return InString
        ' Example: "1,2,3" with field 2 gives "1,,3", field 1 gives ",2,3" and field 3 gives
        ' "1,2,". The separators are kept so that later field numbers do not shift.
        If Loc1 > 0 Then
            NullFieldInString = InString.Substring(0, Loc1)
        Else
            NullFieldInString = ""
        End If
        If Loc2 > 0 Then
            NullFieldInString = NullFieldInString & RightX(InString, Loc2)
        End If
    End Function
    ''' <summary> Replace string with string. </summary>
    ''' <param name="OrigString">     The original string. </param>
    ''' <param name="FindSubString">            The sub-string to find. </param>
    ''' <param name="ReplaceSubString">        The replacement sub-string. </param>
    ''' <param name="ReplaceToNextComma"> (Optional) [false] true to replace text sub string to next
    '''                                   comma. </param>
    ''' <returns> Returns a string. </returns>
    ''' <remarks></remarks>
    Friend Function ReplaceStringWithString(OrigString As String, ByRef FindSubString As String, ByRef ReplaceSubString As String, Optional ByRef ReplaceToNextComma As Boolean = False) As String
        Dim SearchPos As Integer
        Dim FindLength As Integer
        Dim ReplaceLength As Integer
        Dim LeftPos As Integer
        Dim Offset As Integer
        Dim CurrentString As String
        SearchPos = 0
        If String.IsNullOrEmpty(OrigString) Then
            Return ""
        End If
        ' The input is trimmed even when nothing is replaced, which is why StripCharacter also
        ' trims.
        CurrentString = OrigString.Trim
        If CurrentString.IndexOf(FindSubString, SearchPos) = -1 Then
            'nothing is changed
            Return CurrentString
        End If
        FindLength = FindSubString.Length
        ReplaceLength = ReplaceSubString.Length
        Offset = 0
        Do
            LeftPos = CurrentString.IndexOf(FindSubString, SearchPos)
            ' ReplaceToNextComma also removes the text after the match, up to but not including
            ' the next comma, or to the end. Example: "a=1,b=2" with "a=" replaced by "" gives
            ' ",b=2".
            If ReplaceToNextComma And LeftPos >= 0 Then
                Offset = CurrentString.IndexOf(",", LeftPos + FindLength)
                If Offset = -1 Then
                    Offset = CurrentString.Length - LeftPos - FindLength
                Else
                    Offset = Offset - LeftPos - FindLength
                End If
            End If
            If LeftPos >= 1 Then
                CurrentString = CurrentString.Substring(0, LeftPos) & ReplaceSubString & CurrentString.Substring(LeftPos + FindLength + Offset, CurrentString.Length - LeftPos - FindLength - Offset)
            ElseIf LeftPos = 0 Then
                CurrentString = ReplaceSubString & CurrentString.Substring(LeftPos + FindLength + Offset, CurrentString.Length - LeftPos - FindLength - Offset)
            End If
            ' The search resumes after the inserted text, so a replacement that itself contains
            ' FindSubString is not replaced again.
            SearchPos = LeftPos + ReplaceLength
        Loop Until LeftPos = -1
        Return CurrentString
    End Function
    ''' <summary> Gets the trimmed scenario name. Currently returns the full name unchanged. </summary>
    ''' <param name="FullName">     Full name of the scenario. </param>
    ''' <param name="StaticHeader"> The static header. </param>
    ''' <returns> Returns a string. </returns>
    ''' <remarks></remarks>
    Friend Function GetTrimmedScenarioName(ByRef FullName As String, Optional ByRef StaticHeader As String = "") As String
        Return FullName
        If EXE_Mode Then On Error Resume Next
        Dim PictureFont As String
        Dim PictureSize As Single
        Dim PictureBold As Boolean
        Dim PictureItalic As Boolean
        With FORMWorkspace
            PictureFont = .Font.Name
            PictureSize = .Font.Size
            PictureBold = .Font.Bold
            PictureItalic = .Font.Italic
        End With
        Dim LocalString As String = StaticHeader & FullName
        Dim ReturnVal As String = LocalString
        With FORMWorkspace
        End With
        Return ReturnVal
    End Function

    ''' <summary> Removes the fluid comma. </summary>
    ''' <param name="OrigFluid">         The original fluid passed to remove the comma. </param>
    ''' <param name="ReplaceWithChar"> (Optional) replacement character to use. </param>
    ''' <param name="TrimString">      (Optional) true to trim string. </param>
    ''' <returns> Returns a string. </returns>
    ''' <remarks></remarks>
    Friend Function RemoveFluidComma(OrigFluid As String, Optional ByRef ReplaceWithChar As String = "", Optional ByRef TrimString As Boolean = True) As String
        Dim tempstring As String
        Dim NewReplace As String
        If String.IsNullOrEmpty(OrigFluid) Then
            Return ""
        End If
        If ReplaceWithChar.Length = 0 Then
            NewReplace = Convert.ToChar(21)
        Else
            NewReplace = ReplaceWithChar
        End If
        ' Commas are swapped for character 21, or for ReplaceWithChar, so that the text stays
        ' inside one comma-separated field. AddFluidComma restores them.
        tempstring = OrigFluid.Replace(",", NewReplace)

        If TrimString Then tempstring = tempstring.Trim
        Return tempstring
    End Function

    Friend Sub RemDupsInStrArray(ByRef StringArray() As String, ByRef NumStringArray As Integer, Optional ByRef CaseSensitive As Boolean = True)
        'removes duplicates in the array and updates the NumArray count to adjust for missing data.
        Dim iPos1 As Integer
        Dim iPos2 As Integer
        Dim iPos3 As Integer
        Dim LocalStr As String
        ' The array is used from index 1. The first occurrence of each value is kept and order is
        ' preserved. VB evaluates the For limit only once, so iPos1 may run past the shrunk count;
        ' the inner loop then does nothing.
        For iPos1 = 1 To NumStringArray
            LocalStr = StringArray(iPos1)
            If Not CaseSensitive Then LocalStr = ToUpperAFT(LocalStr)
            ' Walking down from the end means the shift below only moves items that have already
            ' been checked.
            For iPos2 = NumStringArray To iPos1 + 1 Step -1
                ' And binds tighter than Or, so this reads as (case-sensitive and equal) or (not
                ' case-sensitive and equal in upper case).
                If CaseSensitive And StringArray(iPos2) = LocalStr Or
                (Not CaseSensitive And ToUpperAFT(StringArray(iPos2)) = LocalStr) Then
                    'remove the string and adjust the number of array items
                    For iPos3 = iPos2 To NumStringArray - 1
                        StringArray(iPos3) = StringArray(iPos3 + 1)
                    Next iPos3
                    NumStringArray = NumStringArray - 1
                End If
            Next iPos2
            'no need to check items below the current one because the double for loop above checks from the end of the array to that point, so every value in the array will be checked.  The dupes could be on the beginning or the back at these numbers could be negative.
        Next
        'once duplicates have been removed parse down the array to the correct size so that any further reads don't get the old values mistakenly.
        ReDim Preserve StringArray(NumStringArray)
    End Sub

    Friend Sub RemDupsInIntArray(ByRef IntArray() As Integer, ByRef NumIntArray As Integer)
        'removes duplicates in the array and updates the NumArray count to adjust for missing data.
        Dim iPos1 As Integer
        Dim iPos2 As Integer
        Dim iPos3 As Integer
        Dim LocalInt As Integer
        ' Same rules as RemDupsInStrArray: the array is used from index 1, the first occurrence is
        ' kept and order is preserved.
        For iPos1 = 1 To NumIntArray
            LocalInt = IntArray(iPos1)
            For iPos2 = NumIntArray To iPos1 + 1 Step -1
                If IntArray(iPos2) = LocalInt Then
                    'remove the value and adjust the number of array items
                    For iPos3 = iPos2 To NumIntArray - 1
                        IntArray(iPos3) = IntArray(iPos3 + 1)
                    Next iPos3
                    NumIntArray = NumIntArray - 1
                End If
            Next iPos2
            'no need to check items below the current one because the double for loop above checks from the end of the array to that point, so every value in the array will be checked.  The dupes could be on the beginning or the back at these numbers could be negative.
        Next
        'once duplicates have been removed parse down the array to the correct size so that any further reads don't get the old values mistakenly.
        ReDim Preserve IntArray(NumIntArray)
    End Sub

    Friend Function GetIntegerListDupesRemoved(ListIn As List(Of Integer)) As List(Of Integer)
        ' Keeps the first occurrence of each value in input order. Contains makes this quadratic
        ' in the list length.
        Dim ReturnList As New List(Of Integer)
        For Each LocalVal In ListIn
            If Not ReturnList.Contains(LocalVal) Then
                ReturnList.Add(LocalVal)
            End If
        Next
        Return ReturnList
    End Function

    ''' <summary> Removes the notes described by OrigNotes. </summary>
    ''' <param name="OrigNotes">         The original notes. </param>
    ''' <param name="ReplaceWithChar"> (Optional) replacement character to use. </param>
    ''' <param name="TrimString">      (Optional) true to trim string. </param>
    ''' <returns> Returns a string. </returns>
    ''' <remarks></remarks>
    Friend Function RemoveNotesCRLF(ByVal OrigNotes As String, Optional ByRef ReplaceWithChar As String = "", Optional ByRef TrimString As Boolean = True) As String
        Dim LocalReplaceString As String
        Dim ReturnString As String
        If String.IsNullOrEmpty(OrigNotes) Then
            Return ""
        End If
        ' ReplaceWithChar is ByRef, so an empty caller variable becomes character 21.
        If ReplaceWithChar = "" Then ReplaceWithChar = Convert.ToChar(21)
        If TrimString Then
            ' CrLf pairs are replaced first so that each becomes one marker. Lone CR and LF
            ' characters are replaced afterwards.
            ReturnString = OrigNotes.Replace(vbCrLf, ReplaceWithChar).Trim
            LocalReplaceString = vbCr
            If ReturnString.IndexOf(LocalReplaceString) >= 0 Then ReturnString = ReturnString.Replace(LocalReplaceString, ReplaceWithChar).Trim
            LocalReplaceString = vbLf
            If ReturnString.IndexOf(LocalReplaceString) >= 0 Then ReturnString = ReturnString.Replace(LocalReplaceString, ReplaceWithChar).Trim
        Else
            ReturnString = OrigNotes.Replace(vbCrLf, ReplaceWithChar)
            LocalReplaceString = vbCr
            If ReturnString.IndexOf(LocalReplaceString) >= 0 Then ReturnString = ReturnString.Replace(LocalReplaceString, ReplaceWithChar)
            LocalReplaceString = vbLf
            If ReturnString.IndexOf(LocalReplaceString) >= 0 Then ReturnString = ReturnString.Replace(LocalReplaceString, ReplaceWithChar)
        End If
        Return ReturnString
    End Function
    Friend Function StripThousandSep(ByVal InString As String) As String
        If EXE_Mode Then On Error Resume Next
        If String.IsNullOrEmpty(InString) Then Return ""
        Dim Locater As Integer
        Dim LocalReturnString As String
        ' An empty separator returns early. IndexOf with an empty string always finds index 0, so
        ' the loop below would never end.
        If ThousandSepSymbol.Length = 0 Then
            Return InString
        End If
        LocalReturnString = InString
        Locater = LocalReturnString.IndexOf(ThousandSepSymbol)
        Do Until Locater = -1
            If Locater = 0 Then
                LocalReturnString = RightX(LocalReturnString, Locater + 1)
            Else
                LocalReturnString = LocalReturnString.Substring(0, Locater) & RightX(LocalReturnString, Locater + 1)
            End If
            Locater = LocalReturnString.IndexOf(ThousandSepSymbol)
        Loop
        Return LocalReturnString
    End Function
    Friend Sub SplitTextInTwo(ByRef InString As String, ByRef Outstring1 As String, ByRef Outstring2 As String)
        Dim SplitPos As Integer
        Dim ForwardPos As Integer
        Dim ReversePos As Integer
        Dim iFor As Integer
        Dim iRev As Integer
        ' Empty input leaves both outputs as they were.
        If String.IsNullOrEmpty(InString) Then Exit Sub
        'handle the "/" case
        If InString.IndexOf("/") >= 0 Then
            ' The "/" stays at the end of the first part, and the second part is not trimmed.
            SplitPos = InString.IndexOf("/") + 1
            Outstring1 = InString.Substring(0, SplitPos).Trim
            If SplitPos < InString.Length Then
                Outstring2 = InString.Substring(SplitPos)
            Else
                Outstring2 = ""
            End If
            Exit Sub
        End If
        If InString.IndexOf(" ") = -1 Then
            'no split string found, output the full string
            Outstring1 = InString
            Outstring2 = ""
        Else
            Dim InLength As Integer = InString.Length
            ' Assigning to an Integer rounds half to even, so a length of 19 gives 10.
            SplitPos = InLength / 2
            iFor = SplitPos
            'search forward first
            Do While InString.Substring(iFor, 1) <> " "
                iFor = iFor + 1
                If iFor = InLength Then Exit Do
            Loop
            iRev = SplitPos
            Do While InString.Substring(iRev - 1, 1) <> " "
                iRev = iRev - 1
                If (iRev - 1) < 0 Then Exit Do
            Loop
            ' The nearer space wins, and a tie goes forward. Example: "Inlet Pressure Drop" splits
            ' into "Inlet Pressure" and "Drop".
            If Math.Abs(SplitPos - iRev) >= Math.Abs(SplitPos - iFor) Then SplitPos = iFor Else SplitPos = iRev
            Outstring1 = InString.Substring(0, SplitPos).Trim
            Outstring2 = InString.Substring(SplitPos).Trim
        End If
    End Sub

    Friend Function RightX(InString As String, Cutoff As Integer) As String
        If String.IsNullOrEmpty(InString) Then Return ""
        ' Cutoff is a start index, not a count: "abcdef" with 2 gives "cdef". A Cutoff equal to or
        ' past the length gives an empty string.
        If (InString.Length - Cutoff) >= 0 Then Return InString.Substring(Cutoff) Else Return ""
    End Function
    ''' <summary> Removes the end parenthetical string described by InString. </summary>
    ''' <param name="InString"> The input string. </param>
    ''' <returns> Returns a string. </returns>
    ''' <remarks></remarks>
    Friend Function RemoveEndParentheticalString(InString As String) As String
        Dim Paren As String
        Dim EndPos As Integer
        Dim IPos As Integer
        Dim ParenMatch As Integer
        If String.IsNullOrEmpty(InString) Then Return ""
        Paren = "("
        RemoveEndParentheticalString = InString
        'first see if an open paren is present in the string
        If InString.IndexOf(Paren) = -1 Then Exit Function
        'search backwards for the last open paren, counting the closing parens passed
        EndPos = InString.Length - 1
        ParenMatch = 0
        ' The loop ends at the last "(", which is known to exist because of the check above.
        Do While InString.Substring(EndPos, 1) <> Paren
            If InString.Substring(EndPos, 1) = ")" Then
                ParenMatch = ParenMatch + 1
            End If
            EndPos = EndPos - 1
        Loop
        'now have the position of the last open paren, keep the text before it
        Dim TempString As String
        ' A "(" at index 0 leaves nothing before it, so the result is empty.
        If EndPos >= 1 Then
            TempString = InString.Substring(0, EndPos).Trim
        Else
            TempString = ""
        End If
        ' More than one ")" after the last "(" means it was nested, and the call then removes the
        ' enclosing group. Example: "Flow (rate (kg/s))" gives "Flow (rate", then "Flow". The
        ' recursive result is kept only when it is not empty.
        If ParenMatch > 1 Then
            'if paren match is > 1, recall the function to remove the end paren string
            Dim TempString2 As String
            TempString2 = RemoveEndParentheticalString(TempString)
            If TempString2.Length > 0 Then TempString = TempString2
        End If
        Return TempString
    End Function

    Friend Function FillGEJctGridComboLists(ByRef ComboIndex As Integer, Optional ByRef AlternateList As Integer = 0) As String
        Dim tmpStr As String = "|"
        Dim ReturnStr As String = ""

        ' Returns a "|"-terminated option list. AlternateList 1 gives only "Replace With", and any
        ' other column returns an empty string.
        Select Case ComboIndex
            Case 1 'Operator column - old friction/pressure loss
                Select Case AlternateList
                    Case 0
                        ReturnStr &= GetGEJctGridComboListText(0) & "|"
                        ReturnStr &= GetGEJctGridComboListText(2) & "|"
                        ReturnStr &= GetGEJctGridComboListText(4) & "|"
                    Case 1
                        ReturnStr &= GetGEJctGridComboListText(0) & "|"
                End Select
            Case 5 'Operator column
                Select Case AlternateList
                    Case 0
                        ReturnStr &= GetGEJctGridComboListText(0) & "|"
                        ReturnStr &= GetGEJctGridComboListText(2) & "|"
                    Case 1
                        ReturnStr &= GetGEJctGridComboListText(0) & "|"
                End Select
            Case 8 'Data Application column
                Select Case AlternateList
                    Case 0
                        ReturnStr &= GetGEJctGridComboListText(0) & "|"
                        ReturnStr &= GetGEJctGridComboListText(2) & "|"
                    Case 1
                        ReturnStr &= GetGEJctGridComboListText(0) & "|"
                End Select
            Case 2 'K ref data Application column
                Select Case AlternateList
                    Case 0
                        ReturnStr &= GetGEJctGridComboListText(0) & "|"
                        ReturnStr &= GetGEJctGridComboListText(2) & "|"
                    Case 1
                        ReturnStr &= GetGEJctGridComboListText(0) & "|"
                End Select
            Case 4 'Crv ref data Application column
                Select Case AlternateList
                    Case 0
                        ReturnStr &= GetGEJctGridComboListText(0) & "|"
                        ReturnStr &= GetGEJctGridComboListText(2) & "|"
                        ReturnStr &= GetGEJctGridComboListText(4) & "|"
                    Case 1
                        ReturnStr &= GetGEJctGridComboListText(0) & "|"
                End Select
            Case 6 'Flow rate A data Application column
                Select Case AlternateList
                    Case 0
                        ReturnStr &= GetGEJctGridComboListText(0) & "|"
                        ReturnStr &= GetGEJctGridComboListText(2) & "|"
                        ReturnStr &= GetGEJctGridComboListText(4) & "|"
                    Case 1
                        ReturnStr &= GetGEJctGridComboListText(0) & "|"
                End Select
            Case 7 'Symbol column
                Select Case AlternateList
                    Case 0
                        ReturnStr &= GetGEJctGridComboListText(0) & "|"
                        ReturnStr &= GetGEJctGridComboListText(2) & "|"
                        ReturnStr &= GetGEJctGridComboListText(4) & "|"
                    Case 1
                        ReturnStr &= GetGEJctGridComboListText(0) & "|"
                End Select
            Case 3 'Optimize column
                Select Case AlternateList
                    Case 0
                        ReturnStr &= GetGEJctGridComboListText(0) & "|"
                        ReturnStr &= GetGEJctGridComboListText(2) & "|"
                        ReturnStr &= GetGEJctGridComboListText(4) & "|"
                    Case 1
                        ReturnStr &= GetGEJctGridComboListText(0) & "|"
                End Select
            Case Else
        End Select
        Return ReturnStr
    End Function
    Friend Function GetGEJctGridComboListText(ByRef TextIndex As Integer) As String
        ' Indexes above 5 return Nothing.
        Select Case TextIndex
            Case 0 'Replace
                Return "Replace With"
            Case 1 'Replace All
                Return "Replace All"
            Case 2 'Add
                Return "Add"
            Case 3 'Update
                Return "Update"
            Case 4 'Remove
                Return "Remove"
            Case 5 'separator
                Return "--------------------"
            Case Else
        End Select
    End Function
    Friend Function GetGEJctGridComboListEnum(ByRef ComboText As String) As Integer
        Dim i As Integer
        ' Text that matches no entry returns 0, the same value as "Replace With".
        For i = 0 To 5
            If ComboText = GetGEJctGridComboListText(i) Then
                GetGEJctGridComboListEnum = i
            End If
        Next
    End Function
    Friend Function GetNumCharToEqualTextLength(ByRef InString As String, ByRef AChar As String) As Integer
        ' returns the number of characters AChar needs to add to InString to equal a given text length
        ' when the text is displayed in a flexgrid cell
    End Function

#End Region
    ''' <summary>
    ''' InString is ByRef and is cut in place, so the caller's variable changes too. Example with
    ''' "." as DecimalSymbol: "12.500" gives "12.5" and "12.000" gives "12". Text without the symbol
    ''' keeps its zeros.
    ''' </summary>
    Friend Function RemoveDecimalZeroes(ByRef InString As String, Optional ByRef RemoveDecimal As Boolean = True) As String
        If String.IsNullOrEmpty(InString) Then Return ""
        If InString <> "0" Then
            If InString.IndexOf(DecimalSymbol) >= 0 Then 'if it's an int, don't do anything to the number.
                ' RightX with Length - 1 returns the last character.
                While RightX(InString, InString.Length - 1) = "0"
                    InString = InString.Substring(0, InString.Length - 1)
                End While
            End If
        End If
        If RemoveDecimal Then
            If RightX(InString, InString.Length - 1) = DecimalSymbol Then
                InString = InString.Substring(0, InString.Length - 1)
            End If
        End If
        Return InString
    End Function

    ''' <summary> If NthOccurance is positive, finds the Nth occurance starting at the beginning of the string. If NthOccurance is negative, finds the Nth Occurance starting at the end of the string working backwards. If not found returns -1. Counting begins at 1.  Does not check string validity - instead just returns a -1 value if not found. </summary>
    ''' <param name="InString"> The input string to search. </param>
    ''' <param name="CheckChar"> A string used to check the occurrence of a character. </param>
    ''' <param name="NthOccurance"> A parameter used to determine which occurrence to find. </param>
    ''' <returns> Returns an integer. </returns>
    ''' <remarks></remarks>
    Friend Function FindNthCharacterOccurrence(ByVal InString As String, ByRef CheckChar As String, ByRef NthOccurance As Integer) As Integer
        If EXE_Mode Then On Error Resume Next
        Dim iFound As Integer = 0
        FindNthCharacterOccurrence = -1
        Dim iStart As Integer
        Dim iEnd As Integer
        Dim iInc As Integer
        Dim iPos As Integer
        'determine the direction to search and the start and end limits
        'at the end we want iFound to be equal to abs(NthOccurance) if found
        If NthOccurance > 0 Then
            'looking from the beginning of the string
            iStart = 0
            iEnd = InString.Length - 1
            iInc = 1
        Else
            'looking from the end of the string
            iStart = InString.Length - 1
            iEnd = 0
            iInc = -1
        End If

        ' Example: "a b c" searched for " " gives 1 for an NthOccurance of 1, 3 for 2 and 3 for
        ' -1. An NthOccurance of 0 always returns -1. Only one-character substrings are compared,
        ' so CheckChar must be a single character.
        For iPos = iStart To iEnd Step iInc
            If InString.Substring(iPos, 1) = CheckChar Then
                iFound = iFound + 1
                FindNthCharacterOccurrence = iPos
                If iFound = Math.Abs(NthOccurance) Then Exit For  'found the value, exit the loop
            End If
        Next
        'if the Nth occurance isn't found, then return -1
        If iFound <> Math.Abs(NthOccurance) Then FindNthCharacterOccurrence = -1

    End Function

    Friend Function FindLastCharacterOccurrence(ByVal InString As String, ByRef CheckChar As String) As Integer
        If EXE_Mode Then On Error Resume Next
        FindLastCharacterOccurrence = -1
        If String.IsNullOrEmpty(InString) Or String.IsNullOrEmpty(CheckChar) Then
            Exit Function
        End If
        Dim iPos As Integer
        ' Scans the whole string and keeps the last match. An empty InString or CheckChar returns
        ' -1.
        For iPos = 0 To InString.Length - 1
            If InString.Substring(iPos, 1) = CheckChar Then
                FindLastCharacterOccurrence = iPos
            End If
        Next
    End Function

    Public Function ToSTR(ByVal s As Date) As String
        ToSTR = s.ToString
    End Function

    Public Function ToSTR(ByVal s As Boolean) As String
        ' CShort(True) is -1, so True gives "-1" and False gives "0".
        ToSTR = CShort(s).ToString
    End Function

    Public Function ToSTR(ByVal s As Single) As String
        ' This and the Double overload use the current culture, not CultureInfoObj, so the decimal
        ' separator follows the thread's regional settings.
        ToSTR = s.ToString
    End Function

    Public Function ToSTR(ByVal s As Double) As String
        ToSTR = s.ToString
    End Function

    Public Function ToSTR(ByVal s As Integer) As String
        ToSTR = s.ToString
    End Function

    Public Function ToSTR(ByVal s As Long) As String
        ToSTR = s.ToString
    End Function

    ''' <summary>
    ''' Converts a list of string arrays into an HTML table. Each string array represents a row
    ''' in the table, with each item in the array a column. Bolds any columns in boldColumns,
    ''' which should be a comma-seperated list of column numbers (for instance
    ''' ToHTMLTable("x,y,z","0",htmltablestyle,htmlcellstyle) bolds column 0 of each row, leaving
    ''' the other asis.
    '''
    ''' Each item can also have HTML formatting in it; this is a way to add extra tags. For
    ''' instance splist.add({"<font color='red'>ouch</font>","left par","right par})
    ''' </summary>
    ''' <param name="slist">List of arrays of strings</param>
    ''' <param name="boldcolumns">list of column numbers to be BOLDED</param>
    ''' <param name="tablestyle">Any additional HTML style tags for the whole table</param>
    ''' <param name="cellstyle">Any additional HTML class tag or celldata that specifies a cell</param>
    ''' <returns>Output HTML formatted table</returns>
    ''' <remarks></remarks>
    Public Function ToHTMLTable(ByVal slist As List(Of String()), ByVal boldColumns As String, ByVal tablestyle As String, ByVal cellstyle As String) As String
        If slist.Count = 0 Then Return ""
        Dim returnstring As String
        returnstring = "<table  " & tablestyle & ">"
        Dim colcount As Integer = 0
        If slist Is Nothing Then Return ""
        For Each row As String() In slist
            colcount = 0
            returnstring &= "<tr>"
            ' Cell text and styles are inserted as given, so any embedded tags are kept as markup.
            For Each column As String In row
                ' Both sides are wrapped in commas so that column 1 does not match "11". For
                ' example, "0,2" bolds columns 0 and 2. Column numbers restart at 0 on each row.
                If ("," & boldColumns & ",").Contains("," & colcount.ToString & ",") Then
                    returnstring &= "<td " & cellstyle & "><b>" & column & "</b></td>"
                Else
                    returnstring &= "<td " & cellstyle & ">" & column & "</td>"
                End If
                colcount += 1
            Next
            returnstring &= "</tr>"

        Next
        returnstring &= "</table>"
        Return returnstring
    End Function

    Friend Function ToUpperAFT(ByVal str As String) As String
        Try
            If String.IsNullOrEmpty(str) Then Return ""
            Return str.ToUpper(CultureInfoObj)

        Catch ex As System.Exception
            Return str
        End Try
    End Function

    Friend Function ToLowerAFT(ByVal str As String) As String
        Try
            If String.IsNullOrEmpty(str) Then Return ""
            Return str.ToLower(CultureInfoObj)

        Catch ex As System.Exception
            Return str
        End Try
    End Function

#Region "Excel File String Conversion Routine"
    Friend Sub ConvertExcelCellReferenceToRC(ByVal ExcelRef As String, ByRef RowNum As Integer, ByRef ColNum As Integer, ByRef AFTRefString As String)
        'Input: String such as "A1" or "AB15"
        'Output: row and column numbers (both starting at 1) and a "Row::Col" string, e.g. "AB15" gives "15::28"

        Const cSplit As String = "::"
        Dim Chars() As Char
        Dim i As Integer
        Dim FirstNumPos As Integer
        Dim ChrAsc As Integer
        FirstNumPos = 0
        RowNum = 0
        ColNum = 0
        ' Only Nothing is rejected here. An empty or blank reference yields "0::0".
        If ExcelRef Is Nothing Then
            AFTRefString = "ERROR"
            Exit Sub
        End If

        ExcelRef = ExcelRef.Trim
        'column letters are base 26 with A = 1 ... Z = 26, so AA = 27 and AB = 28
        Chars = ExcelRef.ToCharArray
        ' Example: "$B$3" gives row 3, column 2 and "3::2", and "AB15" gives column 1*26+2 = 28.
        ' Lowercase letters fall through to the error branch.
        For i = 0 To Chars.Length - 1 'go through the col/row once and determine the locations of the characters
            'A = 65, Z = 90
            ChrAsc = Convert.ToInt32(Chars(i))
            If ChrAsc = AFTtoAsc("$") Then
                'skip over the excel "$" sign
            ElseIf ChrAsc >= AFTtoAsc("A") And ChrAsc <= AFTtoAsc("Z") Then
                ' Letters after the first digit are rejected, so "A1B" gives "ERROR".
                If FirstNumPos > 0 Then
                    'don't accept column values AFTER the row values
                    RowNum = 0
                    ColNum = 0
                    AFTRefString = "ERROR"
                    Exit Sub
                End If
                'calculate the column value
                ColNum = ColNum * 26 + (ChrAsc - AFTtoAsc("A") + 1)
            ElseIf ChrAsc >= AFTtoAsc("0") And ChrAsc <= AFTtoAsc("9") Then
                If FirstNumPos = 0 Then FirstNumPos = i
                'calculate the row value
                RowNum = RowNum * 10 + (ChrAsc - AFTtoAsc("0"))
            Else
                RowNum = 0
                ColNum = 0
                AFTRefString = "ERROR"
                Exit Sub
            End If
        Next
        AFTRefString = RowNum.ToString & cSplit & ColNum.ToString
    End Sub
    Friend Function ColumnIndexToColumnLetter(colIndex As Integer) As String
        Dim div As Integer = colIndex
        Dim colLetter As String = String.Empty
        Dim modnum As Integer = 0

        ' Bijective base 26 with no zero digit. Example: 28 gives modnum 1 ("B"), then div 1 gives
        ' "A", so the result is "AB". Zero or a negative index returns an empty string.
        While div > 0
            modnum = (div - 1) Mod 26
            colLetter = Convert.ToChar(65 + modnum) & colLetter
            div = ((div - modnum) \ 26)
        End While

        Return colLetter
    End Function

    Friend Function BuildExcelA1String(RowIndex As Integer, ColVal As Integer) As String
        ' Example: row 15 and column 28 give "AB15".
        Return ColumnIndexToColumnLetter(ColVal) & RowIndex.ToString
    End Function

#End Region


    Friend Function ConvertListToCommaSepString(LocalList As List(Of Integer), AddCountAtStart As Boolean) As String
        Dim ReturnString As String = ""
        ' Example: {3, 5} gives "2,3,5" with the count and "3,5" without it. An empty list gives
        ' "0" or "".
        If AddCountAtStart Then ReturnString = LocalList.Count.ToString
        If LocalList.Count = 0 Then
            Return ReturnString
        End If
        If AddCountAtStart Then
            ReturnString = ReturnString & "," & LocalList(0)
        Else
            ReturnString = LocalList(0)
        End If
        For i = 1 To LocalList.Count - 1
            ReturnString = ReturnString & "," & LocalList(i)
        Next
        Return ReturnString
    End Function

    Friend Function ReadCSVDataToIntList(LocalDataLine As String, CountAtStart As Boolean) As List(Of Integer)
        Dim ReturnList As New List(Of Integer)
        Dim iPos As Integer = 1
        Dim iValue As Integer
        Dim Error1 As Integer = 0
        Dim NumItems As Integer = 0
        Dim NumFound As Integer = 0
        If CountAtStart Then
            ' The leading count is read first and is not added to the list.
            GetIntegerData(LocalDataLine, iPos, sepTypeEnum.SepTypeComma, NumItems, Error1)
        Else
            NumItems = -1
        End If
        ' Reading stops at the first value GetIntegerData reports as an error, or once NumItems
        ' values have been found. Without a leading count NumItems is -1, which is never reached,
        ' so every readable value is taken.
        Do
            GetIntegerData(LocalDataLine, iPos, sepTypeEnum.SepTypeComma, iValue, Error1)
            If Error1 = 0 Then
                ReturnList.Add(iValue)
                NumFound += 1
            End If
        Loop Until Error1 <> 0 Or NumFound = NumItems
        Return ReturnList
    End Function

    ''' <summary>
    ''' The text of InString between StartText and the first EndText after it (neither included),
    ''' or "" when InString does not hold both.
    ''' </summary>
    Friend Function RemoveNonDBString(ByVal StartText As String, ByVal EndText As String, ByVal InString As String) As String
        Dim StartPos As Integer
        Dim EndPos As Integer
        RemoveNonDBString = ""
        If String.IsNullOrEmpty(InString) Then Exit Function
        StartPos = InString.IndexOf(StartText)
        If StartPos < 0 Then Exit Function
        StartPos = StartPos + StartText.Length
        EndPos = InString.IndexOf(EndText, StartPos)
        If EndPos < 0 Then Exit Function
        RemoveNonDBString = InString.Substring(StartPos, EndPos - StartPos)
    End Function

End Module
