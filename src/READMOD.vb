Module READMOD
    ''' <summary>
    ''' Slot 0 of FileDataName holds the stored line count as text. Slots 1 to that count hold
    ''' the key names, with the matching value text at the same index in FileDataLine. Every Get
    ''' and Return routine starts from slot 0, so a block must be loaded or put before they are
    ''' called.
    ''' </summary>
    Private FileDataName() As String
    Private FileDataLine() As String

    ''' <summary>
    ''' Files opened through NewFileOpen, keyed by their file number.
    ''' </summary>
    Friend AFTFiles As New SortedList(Of Integer, RENVEVIAFile)

    ''' <summary>
    ''' Reads exactly one line. The text before the first '=' is trimmed and must equal
    ''' DescriptionText. A mismatch or a line with no '=' gives ErrFlag 1 and leaves
    ''' NumberOfItemsLong unchanged.
    ''' </summary>
    Sub ReadNumberOfItemsLong(ByRef FileNum As Integer, ByRef DescriptionText As String, ByRef NumberOfItemsLong As Integer, ByRef ErrFlag As Integer)
        'read a line and get the long integer in it after the equals sign, erflag is 0 unless error is defined within the routine
        'no preceding "DescriptionText" allowed
        Dim ILoc As Integer
        Dim WholeLine As String
        Dim DescriptionFromFile As String

        'begin code
        ErrFlag = 0
        'read whole line, and find the equals sign
        WholeLine = LineInput(FileNum)

        ILoc = WholeLine.IndexOf("=")
        If ILoc = -1 Then
            ErrFlag = 1
        Else            'find the data text and convert
            DescriptionFromFile = WholeLine.Substring(0, ILoc).Trim()
            'test to make sure it's the proper text
            If DescriptionFromFile <> DescriptionText Then
                ErrFlag = 1
            Else
                WholeLine = WholeLine.Substring(ILoc + 1).Trim()
                ' CInt raises on a non-numeric value, since nothing in this routine traps
                ' errors.
                NumberOfItemsLong = CInt(WholeLine)
            End If
        End If
    End Sub

    Private Sub EraseInputDataArrays()
        'delete the arrays holding input data
        Erase FileDataName
        Erase FileDataLine
    End Sub
    Sub FindHeading(ByRef FileNum As Integer, ByRef Heading As String, ByRef ErrFlag As Integer, Optional ByRef AllowPartialMatch As Boolean = False, Optional ByRef IsEncryptFile As Boolean = False)
        'AllowPartialMatch allows anything after the heading to be matched
        'Find either a section heading (i.e. [header]) or a line heading (i.e. keyword=)
        'This assumes the file is already reopened and free, so it goes to the beginning.
        'also uppercases everything
        Dim Flag As Integer = 0
        Dim EndOfFileOneEntered As Boolean = False
        Dim UpHeading As String
        Dim zLoc As Integer
        Dim WholeLine As String

        ' ErrFlag 3 marks a blank heading and leaves the file position unchanged; 1 means not
        ' found and 0 found.
        If String.IsNullOrWhiteSpace(Heading) Then
            ErrFlag = 3             'no heading, so let it go
            Exit Sub
        End If

        'make the heading uppercase
        UpHeading = ToUpperAFT(Heading)

        'here's where we look
        zLoc = CInt(Seek(FileNum))

        'seek back to beginning
        If EOF(FileNum) Then
            ' Starting at end of file searches once from the top; EndOfFileOneEntered stops
            ' the wrap-around below from repeating that same pass.
            zLoc = 1
            EndOfFileOneEntered = True
        End If

        ErrFlag = 0
        Do Until (ErrFlag <> 0) Or Flag


            'seek back to the beginning and start searching
            Seek(FileNum, zLoc)
            Do While Not EOF(FileNum)

                'read a line
                If IsEncryptFile Then
                    WholeLine = GetEncryptLine(FileNum, 1, ErrFlag)
                Else
                    WholeLine = LineInput(FileNum)
                End If

                'compare text in the heading with what's requested here
                If ToUpperAFT(WholeLine.Trim) = UpHeading Then
                    Flag = True
                    Exit Do
                End If
                ' Partial matching finds the heading anywhere in the untrimmed line, so
                ' 'NAME=' also matches 'OLDNAME=...'.
                If AllowPartialMatch Then
                    If ToUpperAFT(WholeLine).IndexOf(UpHeading) >= 0 Then
                        Flag = True
                        Exit Do
                    End If
                End If
            Loop

            If Not Flag Then
                ' A miss after starting mid-file rewinds to position 1 for one more pass over
                ' the whole file. A miss on a pass that started at 1 ends with ErrFlag 1.
                If (zLoc > 1) And (Not EndOfFileOneEntered) Then
                    zLoc = 1
                Else
                    ErrFlag = 1
                    Exit Do
                End If
            End If
        Loop
    End Sub

    Function GetBinaryLine(ByRef FileNum As Integer, ByRef ErrFlag As Integer) As String
        'get a line using the input line as specified, handles quoted strings, truncates the ending carriage return character
        Dim BinaryLine As String
        Dim LenBinLine As Integer

        ' With EXE_Mode set, a statement that raises an error is skipped and execution carries
        ' on with the next one instead of raising to the caller.
        If EXE_Mode Then On Error Resume Next

        ErrFlag = 0

        'check for end of file
        If Loc(FileNum) >= LOF(FileNum) Then
            ErrFlag = 2
            Return ""
        End If

        'read the first character, get the length (first is ascii 0)
        BinaryLine = InputString(FileNum, 1)
        LenBinLine = AFTtoAsc(BinaryLine)

        'read the string separator (probably a comma)
        BinaryLine = InputString(FileNum, 1)
        If AFTtoAsc(BinaryLine) <> 0 Then ErrFlag = 1

        'read the rest of the line
        BinaryLine = InputString(FileNum, LenBinLine)

        'check to see if it's a quoted string, if so then strip off the quotes
        If BinaryLine.Length() > 0 AndAlso (AFTtoAsc(BinaryLine.Substring(0, 1)) = 34) AndAlso (AFTtoAsc(BinaryLine.Substring(BinaryLine.Length() - 1)) = 34) Then
            LenBinLine = BinaryLine.Length()
            If LenBinLine > 2 Then BinaryLine = BinaryLine.Substring(1, LenBinLine - 2)
        End If

        'all done
        Return BinaryLine
    End Function
    ''' <summary>
    ''' Reads one line and decodes it whole with the key chosen by KeyID. At end of file it
    ''' reads nothing and returns an empty string with ErrFlag 2. Every caller in this module
    ''' passes KeyID 1.
    ''' </summary>
    Function GetEncryptLine(ByRef FileNum As Integer, ByRef KeyID As Integer, ByRef ErrFlag As Integer) As String
        'opens an old encrypted file
        'since they're line entry files, returns one line
        Dim WholeLine As String

        If EXE_Mode Then On Error Resume Next

        ErrFlag = 0

        'check for end of file
        If EOF(FileNum) Then
            ErrFlag = 2
            Return ""
        End If

        'read the next line
        WholeLine = LineInput(FileNum)

        'decode it
        Return ENCRYP.Crypt("D", ENCRYP.GetKey(KeyID), WholeLine)
    End Function

    Sub GetInputLine(ByRef VarName As String, ByRef LineNum As Integer, ByRef DataLine As String, ByRef ErrLocation As String)
        'Get a line of input data.  First input line is number of lines in stored file.
        '3/31/09 removed "1" first entry, removed last entry just replicates each other
        'needs reset before every series of lines, kind of an overkill
        Dim i As Integer

        'Find the variable name in the array.
        Dim NumDataLines As Integer = CommonNumbers.CLong(FileDataName(0))
        ' The search starts just after the previous match and wraps to the top once, so
        ' passing the returned LineNum back in walks through a repeated key. With the key at
        ' rows 3 and 7, LineNum 3 returns 7 and LineNum 7 wraps round to 3. Pass 0 to start
        ' from the top.
        Dim VarLineCount As Integer = LineNum + 1
        If VarLineCount > NumDataLines Then VarLineCount = 1
        ' LineNum is 0 on return when the name is absent; DataLine is then left as it was and
        ' only ErrLocation is set.
        LineNum = 0
        Do
            For i = VarLineCount To NumDataLines
                If FileDataName(i) = ToUpperAFT(VarName) Then
                    LineNum = i
                    Exit For
                End If
            Next
            ' A second pass runs only when the first one started after row 1, so the loop ends
            ' after at most two passes.
            If LineNum = 0 And VarLineCount > 1 Then
                VarLineCount = 1
            Else
                Exit Do
            End If
        Loop
        If LineNum = 0 Then
            ErrLocation = "Can't find variable name " & VarName
        Else
            DataLine = If(String.IsNullOrEmpty(FileDataLine(LineNum)), "", FileDataLine(LineNum).Trim())
        End If
    End Sub
    Sub GetIntArray(ByRef DataLine As String, ByRef Strt As Integer, ByRef NumVals As Integer, ByRef ArrName() As Integer, ByRef ErrFlag As Integer, ByRef ErrLocation As String, Optional ByRef AllowNullFields As Boolean = False)
        'takes an already defined array and sets a variable to the input values
        Dim WholeLine As String
        Dim [ENum] As Integer, N As Integer, IPos As Integer, Strt2 As Integer
        Dim tempErrLocation As String
        Dim zErrFlag As Boolean = True

        ErrFlag = 0
        tempErrLocation = ErrLocation
        IPos = 1
        Strt2 = Strt
        'find out whether we know how many numbers we're transferring
        If NumVals > 0 Then
            [ENum] = (NumVals + Strt2 - 1)
        Else
            [ENum] = UBound(ArrName)
        End If
        For N = Strt2 To [ENum]
            GetStringData(DataLine, IPos, sepTypeEnum.SepTypeComma, WholeLine, ErrFlag, zErrFlag)

            ' With AllowNullFields, an empty field leaves its slot unchanged but still uses up
            ' an index. '1,,3' from Strt 1 sets slots 1 and 3 only.
            If AllowNullFields And ErrFlag = -1 Then
                ErrFlag = 0
            Else

                ' Without AllowNullFields, an empty field counts like the end of the line. In
                ' negative mode NumVals becomes the count read, so Strt 1 with '4,5,6' gives
                ' NumVals 3.
                If (ErrFlag <> 0) And (NumVals < 0) Then        'reached end of list
                    ErrLocation = ""
                    ErrFlag = 0
                    NumVals = N - Strt2
                    Exit Sub
                ElseIf ErrFlag <> 0 Then
                    ErrFlag = 1
                    ' ErrLocation comes in holding the item name. It goes out as '' on success
                    ' or as this message on failure, so callers test it for ''.
                    ErrLocation = "Not enough data for " & tempErrLocation
                    Exit Sub
                End If
                ArrName(N) = CommonNumbers.CInteger(WholeLine, False)
            End If
        Next N
        ' When the line filled the array in negative mode, NumVals is set to the upper bound.
        If NumVals < 0 Then NumVals = [ENum]
        ErrLocation = ""
    End Sub
    ''' <summary>
    ''' PutDataName and PutDataLine are read from index 1 to NumLines, matching the stored
    ''' layout, and index 0 is ignored. Any block stored before is discarded.
    ''' </summary>
    Sub PutLinesStored(ByRef NumLines As Integer, ByRef PutDataName() As String, ByRef PutDataLine() As String)
        '3/31/09 removed "1" first entry, removed last entry just replicates each other
        Dim i As Integer

        If EXE_Mode Then On Error Resume Next

        'transfer data from putarrays to stored arrays
        ReDimInputDataArrays(0)
        ' Up to 25 lines fit in the 0 to 25 arrays from the reset; more lines get an upper
        ' bound of NumLines + 25.
        If (NumLines > 25) Then ReDimInputDataArrays(NumLines)

        For i = 1 To NumLines
            FileDataName(i) = ToUpperAFT(PutDataName(i))
            FileDataLine(i) = PutDataLine(i)
        Next

        'assign the number of lines
        FileDataName(0) = ToSTR(NumLines)

    End Sub
    ''' <summary>
    ''' Appends to the caller's lists in stored order without clearing them first.
    ''' </summary>
    Sub ReturnLinesStored(ByRef ReturnDataName As List(Of String), ByRef ReturnDataLine As List(Of String))
        '3/31/09 removed +1 for first entry
        Dim i As Integer

        If EXE_Mode Then On Error Resume Next

        Dim zLen As Integer = CommonNumbers.CInteger(FileDataName(0))

        For i = 1 To zLen
            ReturnDataName.Add(FileDataName(i))
            ReturnDataLine.Add(FileDataLine(i))
        Next

    End Sub
    ''' <summary>
    ''' Appends to the caller's lists in stored order without clearing them first.
    ''' </summary>
    Sub ReturnLinesStoredAsLists(ByRef ReturnDataName As List(Of String), ByRef ReturnDataLine As List(Of String))
        '3/31/09 removed +1 for first entry
        Dim i As Integer

        If EXE_Mode Then On Error Resume Next

        Dim zLen As Integer = CommonNumbers.CInteger(FileDataName(0))

        For i = 1 To zLen
            ReturnDataName.Add(FileDataName(i))
            ReturnDataLine.Add(FileDataLine(i))
        Next
    End Sub
    Sub PutLinesStoredAsLists(ByRef NumLines As Integer, ByRef PutDataName As List(Of String), ByRef PutDataLine As List(Of String))
        '3/31/09 removed +1 for first entry
        Dim i As Integer

        If EXE_Mode Then On Error Resume Next

        'transfer data from putarrays to stored arrays
        ReDimInputDataArrays(0)
        If (NumLines > 25) Then ReDimInputDataArrays(NumLines)

        For i = 1 To NumLines
            ' The lists are zero-based, so list item i - 1 goes to stored row i.
            FileDataName(i) = ToUpperAFT(PutDataName(i - 1))
            FileDataLine(i) = PutDataLine(i - 1)
        Next

        'assign the number of lines
        FileDataName(0) = ToSTR(NumLines)

    End Sub
    Sub ReturnLinesStoredAsDictionary(ByRef ReturnData As Dictionary(Of String, String))
        '3/31/09 removed +1 for first entry
        Dim i As Integer

        If EXE_Mode Then On Error Resume Next

        Dim zLen As Integer = CommonNumbers.CInteger(FileDataName(0))

        For i = 1 To zLen
            ' A name stored more than once keeps its first value; later duplicates are
            ' dropped.
            If Not (ReturnData.ContainsKey(FileDataName(i))) Then
                ReturnData.Add(FileDataName(i), FileDataLine(i))
            End If
        Next
    End Sub
    Sub PutLinesStoredAsDictionary(ByRef NumLines As Integer, ByRef PutData As Dictionary(Of String, String))
        '3/31/09 removed +1 for first entry
        Dim i As Integer
        Dim zEntry As KeyValuePair(Of String, String)

        If EXE_Mode Then On Error Resume Next

        'transfer data from putarrays to stored arrays
        ReDimInputDataArrays(0)
        If (NumLines > 25) Then ReDimInputDataArrays(NumLines)

        i = 1
        ' Rows are stored in the dictionary's enumeration order.
        For Each zEntry In PutData
            FileDataName(i) = ToUpperAFT(zEntry.Key)
            FileDataLine(i) = zEntry.Value
            i += 1
        Next

        'assign the number of lines
        FileDataName(0) = ToSTR(NumLines)

    End Sub

    ''' <summary>
    ''' Same filling rules as GetIntArray but without AllowNullFields, so an empty field ends a
    ''' negative-count read or fails a fixed one. CLng raises on non-numeric text.
    ''' </summary>
    Sub GetLongArray(ByRef DataLine As String, ByRef Strt As Integer, ByRef NumVals As Integer, ByRef ArrName() As Long, ByRef ErrFlag As Integer, ByRef ErrLocation As String)
        'takes an already defined array and sets a variable to the input values
        Dim WholeLine As String
        Dim [ENum] As Integer, N As Integer, IPos As Integer, Strt2 As Integer
        Dim tempErrLocation As String

        ErrFlag = 0
        tempErrLocation = ErrLocation
        IPos = 1
        Strt2 = Strt
        'find out whether we know how many numbers we're transferring
        If NumVals > 0 Then
            [ENum] = (NumVals + Strt2 - 1)
        Else
            [ENum] = UBound(ArrName)
        End If

        Dim zErrFlag As Boolean = True
        For N = Strt2 To [ENum]
            GetStringData(DataLine, IPos, sepTypeEnum.SepTypeComma, WholeLine, ErrFlag, zErrFlag)
            If (ErrFlag <> 0) And (NumVals < 0) Then        'reached end of list
                ErrLocation = ""
                ErrFlag = 0
                NumVals = N - Strt2
                Exit Sub
            ElseIf ErrFlag <> 0 Then
                ErrFlag = 1
                ErrLocation = "Not enough data for " & tempErrLocation
                Exit Sub
            End If

            ArrName(N) = CLng(WholeLine)
        Next N
        If NumVals < 0 Then NumVals = [ENum]
        ErrLocation = ""
    End Sub

    Function GetNumLinesRead() As Integer
        'return the number of stored lines
        Return CommonNumbers.CInteger(FileDataName(0))
    End Function

    ''' <summary>
    ''' Same filling rules as GetIntArray but without AllowNullFields, so an empty field ends a
    ''' negative-count read or fails a fixed one.
    ''' </summary>
    Sub GetSingleArray(ByRef DataLine As String, ByRef Strt As Integer, ByRef NumVals As Integer, ByRef ArrName() As Single, ByRef ErrFlag As Integer, ByRef ErrLocation As String)
        'takes an already defined array and sets a variable to the input values
        Dim WholeLine As String
        Dim [ENum] As Integer, N As Integer, IPos As Integer, Strt2 As Integer
        Dim tempErrLocation As String

        ErrFlag = 0
        tempErrLocation = ErrLocation
        IPos = 1
        Strt2 = Strt
        'find out whether we know how many numbers we're transferring
        If NumVals > 0 Then
            [ENum] = (NumVals + Strt2 - 1)
        Else
            [ENum] = UBound(ArrName)
        End If

        Dim zErrFlag As Boolean = True
        For N = Strt2 To [ENum]
            GetStringData(DataLine, IPos, sepTypeEnum.SepTypeComma, WholeLine, ErrFlag, zErrFlag)
            If (ErrFlag <> 0) And (NumVals < 0) Then        'reached end of list
                ErrLocation = ""
                ErrFlag = 0
                NumVals = N - Strt2
                Exit Sub
            ElseIf ErrFlag <> 0 Then
                ErrFlag = 1
                ErrLocation = "Not enough data for " & tempErrLocation
                Exit Sub
            End If
            ArrName(N) = CommonNumbers.CSingle(WholeLine, True)
        Next N
        If NumVals < 0 Then NumVals = [ENum]
        ErrLocation = ""
    End Sub
    ''' <summary>
    ''' Same filling rules as GetIntArray but without AllowNullFields, so an empty field ends a
    ''' negative-count read or fails a fixed one.
    ''' </summary>
    Sub GetStringArray(ByRef DataLine As String, ByRef Strt As Integer, ByRef NumVals As Integer, ByRef ArrName() As String, ByRef ErrFlag As Integer, ByRef ErrLocation As String)
        'takes an already defined array and sets a variable to the input values
        Dim WholeLine As String
        Dim [ENum] As Integer, N As Integer, IPos As Integer, Strt2 As Integer
        Dim tempErrLocation As String

        ErrFlag = 0
        tempErrLocation = ErrLocation
        IPos = 1
        Strt2 = Strt
        'find out whether we know how many numbers we're transferring
        If NumVals > 0 Then
            [ENum] = (NumVals + Strt2 - 1)
        Else
            [ENum] = UBound(ArrName)
        End If
        Dim zErrFlag As Boolean = True
        For N = Strt2 To [ENum]
            GetStringData(DataLine, IPos, sepTypeEnum.SepTypeComma, WholeLine, ErrFlag, zErrFlag)
            If (ErrFlag <> 0) And (NumVals < 0) Then        'reached end of list
                ErrLocation = ""
                ErrFlag = 0
                NumVals = N - Strt2
                Exit Sub
            ElseIf ErrFlag <> 0 Then
                ErrFlag = 1
                ErrLocation = "Not enough data for " & tempErrLocation
                Exit Sub
            End If
            ArrName(N) = WholeLine
        Next N
        If NumVals < 0 Then NumVals = [ENum]
        ErrLocation = ""
    End Sub
    ''' <summary>
    ''' Stores every key=value line from just after the heading up to the next line starting
    ''' with '[' or the end of file. Lines with no '=', or with '=' as the first character, are
    ''' skipped and not counted. Keys and values are trimmed.
    ''' </summary>
    Sub LoadHeadingData(ByRef FileNum As Integer, ByRef Heading As String, ByRef NumDataLines As Integer, Optional ByRef AllowPartialMatch As Boolean = False, Optional ByRef IsEncryptFile As Boolean = False)
        'load a data block into memory for later retrieval, assuming the file is open already
        Dim EqualSignPosition As Integer
        Dim ErrFlag As Integer
        Dim LineTest As String
        Dim zLoc As Integer

        NumDataLines = 0

        'erase existing data array and reset to 25
        EraseInputDataArrays()
        ReDimInputDataArrays(NumDataLines)

        FindHeading(FileNum, Heading, ErrFlag, AllowPartialMatch, IsEncryptFile)

        If ErrFlag > 0 Then Exit Sub

        'allows for GetInput stuff (gets all input values once and for all re: user input and such.
        zLoc = CInt(Seek(FileNum))
        ' A heading on the last line of the file leaves nothing to read.
        If EOF(FileNum) Then
            NumDataLines = 0
            zLoc = 0
            Exit Sub
        End If

        'read the next and finish this badgerbag
        If IsEncryptFile Then
            LineTest = GetEncryptLine(FileNum, 1, ErrFlag)
        Else
            LineTest = LineInput(FileNum)
        End If
        Do
            ' Only a '[' in the very first character ends the block; blank lines are passed
            ' over.
            If String.IsNullOrEmpty(LineTest) OrElse LineTest.Substring(0, 1) <> "[" Then

                'redim for next incremental amount if out of data space
                If NumDataLines >= UBound(FileDataName) Then ReDimInputDataArrays(NumDataLines)

                'load data into array, find heading and data
                EqualSignPosition = If(String.IsNullOrEmpty(LineTest), -1, LineTest.IndexOf("="))
                If EqualSignPosition >= 1 Then
                    NumDataLines += 1
                    FileDataName(NumDataLines) = ToUpperAFT(LineTest.Substring(0, EqualSignPosition).Trim)
                    FileDataLine(NumDataLines) = LineTest.Substring(EqualSignPosition + 1).Trim
                End If

                'end routine when no data
                zLoc = CInt(Seek(FileNum))
                If EOF(FileNum) Then
                    ' At end of file there is nothing to rewind to, and zLoc 0 skips the final
                    ' Seek.
                    zLoc = 0
                    Exit Do
                End If

                'get the next line
                If IsEncryptFile Then
                    LineTest = GetEncryptLine(FileNum, 1, ErrFlag)
                Else
                    LineTest = LineInput(FileNum)
                End If
            Else
                Exit Do
            End If
        Loop
        'assign the number of lines
        FileDataName(0) = Str(NumDataLines)
        If zLoc > 0 Then Seek(FileNum, zLoc)

    End Sub
    Sub ReadXYValues(ByVal DataLine As String, ByRef XValue As Single, ByRef YValue As Single, ByRef ErrLocation As String)
        Dim IPos As Integer = 1
        Dim ErrFlag As Integer
        GetSingleData(DataLine, IPos, sepTypeEnum.SepTypeComma, XValue, ErrFlag)
        If ErrFlag <> 0 Then
            ErrLocation = "Can't determine x and y values for " & ErrLocation
            Exit Sub
        End If
        ' Both values must be present. '3.5' alone fails here because IPos is then past the
        ' end.
        GetSingleData(DataLine, IPos, sepTypeEnum.SepTypeComma, YValue, ErrFlag)
        If ErrFlag <> 0 Then
            ErrLocation = "Can't determine x and y values for " & ErrLocation
            Exit Sub
        End If
        ErrLocation = ""
    End Sub
    Private Sub ReDimInputDataArrays(ByRef NumElements As Integer)
        'resize the input arrays to match new number of lines
        Dim zLen As Integer = NumElements + 25 'This gives 25 empty slots and keeps from being redimmed every time we add another entry or 3
        ' A count of zero or less lands in the Else branch and builds fresh 0 to 25 arrays,
        ' dropping any stored data. A positive count keeps the contents and sets the upper
        ' bound to count + 25, so 25 stored lines give an upper bound of 50.
        If zLen > 25 Then
            ReDim Preserve FileDataName(zLen)
            ReDim Preserve FileDataLine(zLen)
        Else
            ReDim FileDataName(zLen)
            ReDim FileDataLine(zLen)
        End If
    End Sub
    Sub SplitValueAndUnits(ByRef DataLine As String, ByRef Value As Single, ByRef Units As String, ByRef ErrLocation As String)
        'given an input string, return the value and the units
        Dim IPos As Integer = 1
        Dim ErrFlag As Integer
        GetSingleData(DataLine, IPos, sepTypeEnum.SepTypeComma, Value, ErrFlag)
        If ErrFlag <> 0 Then
            ErrLocation = "Can't determine value and units for " & ErrLocation
            Exit Sub
        End If
        ' The units field is required: '10,ft' gives 10 and 'ft', while '10' alone fails here.
        GetStringData(DataLine, IPos, sepTypeEnum.SepTypeComma, Units, ErrFlag)
        If ErrFlag <> 0 Then
            ErrLocation = "Can't determine value and units for " & ErrLocation
            Exit Sub
        End If

        ErrLocation = ""
    End Sub

    Function GetNextLine(ByRef FileNum As Integer) As String
        'get the next line, for working with arbitrary files, allows for some embedded instructions
        Dim WholeLine As String

        'check for extraordinary (embedded) information
        '*$*EOF end of file
        '*$*[   start new section

        If EOF(FileNum) Then
            Return ("*$*EOF")       'end of file
        Else
            WholeLine = LineInput(FileNum)
            ' A heading line is consumed and only the marker is returned, so its text does not
            ' reach the caller. The '[' must be the first character, because trimming happens
            ' only afterwards.
            If WholeLine.Length > 0 AndAlso WholeLine.Substring(0, 1) = "[" Then
                Return ("*$*[")     'start new section, return now
            Else
                Return (WholeLine.Trim)     'all is well
            End If
        End If
    End Function

    ''' <summary>
    ''' IPos is a 1-based position that moves past each field and its separator, so repeated
    ''' calls walk a line. For '1,,3' the calls return '1' (IPos 3), then '' with ErrFlag -1
    ''' (IPos 4), then '3' (IPos 5), then ErrFlag 1 because 5 is past the length 4.
    ''' </summary>
    Sub GetStringData(ByVal WholeLine As String, ByRef IPos As Integer, ByVal SeparatorType As sepTypeEnum, ByRef ReturnString As String, ByRef ErrFlag As Integer, Optional ByRef TrimString As Boolean = True)
        'get a single string from a long line of strings
        'assumes a separator type from a list of constants
        Dim SepChar As String
        Dim LineLen As Integer
        Dim POne As Integer

        ErrFlag = 0
        SepChar = CommonStrings.GetSepTypeCharacter(SeparatorType)
        LineLen = Len(WholeLine)
        ' IPos 0 is taken as the first character. A position past the end gives ErrFlag 1 and
        ' leaves ReturnString unchanged; this includes any position on an empty line.
        If IPos = 0 Then
            IPos = 1
        ElseIf (IPos < 0) Or (IPos > LineLen) Then
            ErrFlag = 1
            Exit Sub
        End If
        'find the next separator character
        POne = InStr(IPos, WholeLine, SepChar, CompareMethod.Binary)
        ' A trailing separator, as in '1,2,', moves IPos past the end after the '2'. No empty
        ' last field is returned, and the next call reports ErrFlag 1.
        If POne = 0 Then            'at the last one
            ReturnString = Right(WholeLine, LineLen - IPos + 1)
            IPos = LineLen + 1
        ElseIf POne > IPos Then     'in the middle of the line
            ReturnString = Mid(WholeLine, IPos, POne - IPos)
            IPos = POne + 1
        Else                'went past the point, null string
            ' A separator at IPos means an empty field. ErrFlag -1 still advances IPos, so
            ' callers can skip the field and go on.
            IPos = POne + 1
            ReturnString = ""
            ErrFlag = -1
        End If
        If TrimString Then ReturnString = Trim(ReturnString)
    End Sub
    ''' <summary>
    ''' Same walking rules as GetStringData. On ErrFlag -1 or 1, ReturnLong keeps its old value.
    ''' Text that CLng cannot convert raises an error rather than setting ErrFlag.
    ''' </summary>
    Sub GetLongData(ByVal WholeLine As String, ByRef IPos As Integer, ByVal SeparatorType As sepTypeEnum, ByRef ReturnLong As Long, ByRef ErrFlag As Integer)
        'get a single string from a long line of strings
        'assumes a separator type from a list of constants
        Dim SepChar As String
        Dim LineLen As Integer
        Dim TempString As String
        Dim POne As Integer

        ErrFlag = 0
        SepChar = CommonStrings.GetSepTypeCharacter(SeparatorType)
        LineLen = Len(WholeLine)
        If IPos = 0 Then
            IPos = 1
        ElseIf (IPos < 0) Or (IPos > LineLen) Then
            ErrFlag = 1
            Exit Sub
        End If
        'find the next separator character
        POne = InStr(IPos, WholeLine, SepChar, CompareMethod.Binary)
        If POne = 0 Then            'at the last one
            TempString = Right(WholeLine, LineLen - IPos + 1)
            ReturnLong = CLng(TempString)
            IPos = LineLen + 1
        ElseIf POne > IPos Then     'in the middle of the line
            TempString = Mid(WholeLine, IPos, POne - IPos)
            ReturnLong = CLng(TempString)
            IPos = POne + 1
        Else                'went past the point, null string
            IPos = POne + 1
            ErrFlag = -1
        End If
    End Sub
    ''' <summary>
    ''' Same walking rules as GetStringData; ReturnSingle keeps its old value on ErrFlag -1 or
    ''' 1.
    ''' </summary>
    Sub GetSingleData(ByVal WholeLine As String, ByRef IPos As Integer, ByVal SeparatorType As sepTypeEnum, ByRef ReturnSingle As Single, ByRef ErrFlag As Integer)
        'get the first number from a long string extracting a numeric value, assumes a single ending constant type
        Dim SepChar As String
        Dim LineLen As Integer
        Dim TempString As String
        Dim POne As Integer

        ErrFlag = 0
        SepChar = CommonStrings.GetSepTypeCharacter(SeparatorType)
        LineLen = Len(WholeLine)
        If IPos = 0 Then
            IPos = 1
        ElseIf (IPos < 0) Or (IPos > LineLen) Then
            ErrFlag = 1
            Exit Sub
        End If
        'find the next separator character
        POne = InStr(IPos, WholeLine, SepChar, CompareMethod.Binary)
        If POne = 0 Then            'at the last one
            TempString = Right(WholeLine, LineLen - IPos + 1)
            ReturnSingle = CommonNumbers.CSingle(TempString, True, False)
            IPos = LineLen + 1
        ElseIf POne > IPos Then     'in the middle of the line
            TempString = Mid(WholeLine, IPos, POne - IPos)
            ReturnSingle = CommonNumbers.CSingle(TempString, True)
            IPos = POne + 1
        Else                'went past the point, null string
            IPos = POne + 1
            ErrFlag = -1
        End If
    End Sub
    ''' <summary>
    ''' Same walking rules as GetStringData, except that a position past the end also sets
    ''' ReturnInt to 0. An empty field still leaves it unchanged.
    ''' </summary>
    Sub GetIntegerData(ByVal WholeLine As String, ByRef IPos As Integer, ByVal SeparatorType As sepTypeEnum, ByRef ReturnInt As Integer, ByRef ErrFlag As Integer)
        'get the first number from a long string extracting an integer value
        Dim SepChar As String
        Dim LineLen As Integer
        Dim TempString As String
        Dim POne As Integer

        ErrFlag = 0
        SepChar = CommonStrings.GetSepTypeCharacter(SeparatorType)
        LineLen = Len(WholeLine)
        If IPos = 0 Then
            IPos = 1
        ElseIf (IPos < 0) Or (IPos > LineLen) Then
            ErrFlag = 1
            ReturnInt = 0
            Exit Sub
        End If
        'find the next separator character
        POne = InStr(IPos, WholeLine, SepChar, CompareMethod.Binary)
        If POne = 0 Then            'at the last one
            TempString = Right(WholeLine, LineLen - IPos + 1)
            ReturnInt = CommonNumbers.CInteger(TempString)
            IPos = LineLen + 1
        ElseIf POne > IPos Then     'in the middle of the line
            TempString = Mid(WholeLine, IPos, POne - IPos)
            ReturnInt = CommonNumbers.CInteger(TempString)
            IPos = POne + 1
        Else                'went past the point, null string
            IPos = POne + 1
            ErrFlag = -1
        End If
    End Sub
    ''' <summary>
    ''' Same walking rules as GetStringData; ReturnDouble keeps its old value on ErrFlag -1 or
    ''' 1.
    ''' </summary>
    Sub GetDoubleData(ByVal WholeLine As String, ByRef IPos As Integer, ByVal SeparatorType As sepTypeEnum, ByRef ReturnDouble As Double, ByRef ErrFlag As Integer)
        'get the first number from a long string extracting a numeric value in double precision
        Dim SepChar As String
        Dim LineLen As Integer
        Dim TempString As String
        Dim POne As Integer

        ErrFlag = 0
        SepChar = CommonStrings.GetSepTypeCharacter(SeparatorType)
        LineLen = Len(WholeLine)
        If IPos = 0 Then
            IPos = 1
        ElseIf (IPos < 0) Or (IPos > LineLen) Then
            ErrFlag = 1
            Exit Sub
        End If
        'find the next separator character
        POne = InStr(IPos, WholeLine, SepChar, CompareMethod.Binary)
        If POne = 0 Then            'at the last one
            TempString = Right(WholeLine, LineLen - IPos + 1)
            ReturnDouble = CommonNumbers.CDouble(TempString, True)
            IPos = LineLen + 1
        ElseIf POne > IPos Then     'in the middle of the line
            TempString = Mid(WholeLine, IPos, POne - IPos)
            ReturnDouble = CommonNumbers.CDouble(TempString, True)
            IPos = POne + 1
        Else                'went past the point, null string
            IPos = POne + 1
            ErrFlag = -1
        End If
    End Sub
    ''' <summary>
    ''' Same walking rules as GetStringData; ReturnBoolean keeps its old value on ErrFlag -1 or
    ''' 1.
    ''' </summary>
    Sub GetBooleanData(ByVal WholeLine As String, ByRef IPos As Integer, ByVal SeparatorType As sepTypeEnum, ByRef ReturnBoolean As Boolean, ByRef ErrFlag As Integer)
        'get a single string from a long line of strings
        'assumes a separator type from a list of constants
        Dim SepChar As String
        Dim LineLen As Integer
        Dim TempString As String
        Dim POne As Integer

        ErrFlag = 0
        SepChar = CommonStrings.GetSepTypeCharacter(SeparatorType)
        LineLen = Len(WholeLine)
        If IPos = 0 Then
            IPos = 1
        ElseIf (IPos < 0) Or (IPos > LineLen) Then
            ErrFlag = 1
            Exit Sub
        End If
        'find the next separator character
        POne = InStr(IPos, WholeLine, SepChar, CompareMethod.Binary)
        If POne = 0 Then            'at the last one
            TempString = Right(WholeLine, LineLen - IPos + 1)
            ReturnBoolean = CommonNumbers.CBoolean(TempString)
            IPos = LineLen + 1
        ElseIf POne > IPos Then     'in the middle of the line
            TempString = Mid(WholeLine, IPos, POne - IPos)
            ReturnBoolean = CommonNumbers.CBoolean(TempString)
            IPos = POne + 1
        Else                'went past the point, null string
            IPos = POne + 1
            ErrFlag = -1
        End If
    End Sub

    Sub ReadNumberOfItems(ByRef FileNum As Integer, ByRef DescriptionText As String, ByRef NumberOfItems As Integer, ByRef ErrFlag As Integer, Optional ByRef IsEncryptFile As Boolean = False)
        'read a line and get the integer in it after the equals sign, erflag is 0 unless error is defined within the routine
        'no preceding "DescriptionText" allowed
        Dim ILoc As Integer
        Dim WholeLine As String
        Dim DescriptionFromFile As String

        ' Any error from reading or converting, including reading past end of file, is caught
        ' and reported as ErrFlag 1.
        ErrFlag = 0
        Try
            'read whole line, and find the equals sign
            If IsEncryptFile Then
                WholeLine = GetEncryptLine(FileNum, 1, ErrFlag)
            Else
                WholeLine = LineInput(FileNum)
            End If
            ILoc = WholeLine.IndexOf("=")

            If ILoc = -1 Then
                ErrFlag = 1
                Exit Sub

            Else            'find the data text and convert
                DescriptionFromFile = WholeLine.Substring(0, ILoc).Trim()
                'test to make sure it's the proper text
                If DescriptionFromFile <> DescriptionText Then
                    ErrFlag = 1
                    Exit Sub
                Else
                    WholeLine = WholeLine.Substring(ILoc + 1).Trim()

                    NumberOfItems = CommonNumbers.CInteger(WholeLine)
                End If
            End If

        Catch ex As Exception
            ErrFlag = 1
            Exit Sub
        End Try

    End Sub
    Function GetStringAfterEqualSign(ByRef WholeLine As String) As String
        'given a line after an equal sign, return value after the equal sign
        Dim ELoc As Integer

        'find the equals sign
        ELoc = WholeLine.IndexOf("=")
        ' 'A = 5' gives '5', while 'A=' and a line with no '=' both give ''. Only the first
        ' '=' splits, so 'A=B=C' gives 'B=C'.
        If (ELoc = -1) Or (ELoc + 1 = WholeLine.Length()) Then
            GetStringAfterEqualSign = ""
        Else    'give the value back and exit
            GetStringAfterEqualSign = WholeLine.Substring(ELoc + 1).Trim()
        End If
    End Function
    ''' <summary>
    ''' Skips FieldNum - 1 fields and returns the 1-based start of field FieldNum, so 'a,bb,c'
    ''' with FieldNum 3 returns 6. IPos is updated as well, and ErrFlag reflects only the last
    ''' step.
    ''' </summary>
    Function GetFieldPosition(ByRef DataLine As String, ByVal SepType As Integer, ByRef FieldNum As Integer, ByRef ErrFlag As Integer, Optional ByRef IPos As Integer = 1) As Integer
        'return the position of the starting character in the field
        Dim i As Integer
        Dim SepChar As String

        'return position of the last actual value
        For i = 1 To FieldNum - 1
            GetStringData(DataLine, IPos, SepType, SepChar, ErrFlag)
        Next

        Return (IPos)
    End Function
    Function GetFieldAtPosition(ByVal DataLine As String, ByVal IPos As Integer, ByVal SepChar As String) As Integer
        'returns the field number at position IPos, if it's in a separator it returns the previous number
        'start by determining how many separator characters are before IPos
        Dim i As Integer
        Dim FieldNum As Integer = 1

        ' IPos here is a 0-based index, unlike the 1-based positions of GetStringData, and it
        ' is clamped to the last character. Separators before IPos are counted but one at IPos
        ' is not, so for 'a,bb,c' both IPos 3 and IPos 4 (the second comma) give field 2. An
        ' empty line gives 1.
        If IPos >= DataLine.Length Then IPos = DataLine.Length - 1

        For i = 0 To IPos - 1
            If DataLine.Substring(i, 1) = SepChar Then FieldNum += 1
        Next

        Return (FieldNum)
    End Function

#Region "NEW FILE COMMANDS"
    Public Function NewLineInput(filenum As Integer) As String

        Try
            ' An exception is logged and the function then returns an empty string.
            NewLineInput = AFTFiles(filenum).Readline
        Catch ex As Exception
            WriteLog(ex)
            NewLineInput = ""
        End Try
    End Function
    Public Function NewEOF(filenum As Integer) As Boolean
        ' Throws when FileNum has no entry, since there is no Catch here.
        NewEOF = AFTFiles(filenum).EOF
    End Function

    Sub NEWReadNumberOfItemsLong(ByRef FileNum As Integer, ByRef DescriptionText As String, ByRef NumberOfItemsLong As Integer, ByRef ErrFlag As Integer)
        'read a line and get the long integer in it after the equals sign, erflag is 0 unless error is defined within the routine
        'no preceding "DescriptionText" allowed
        Dim ILoc As Integer
        Dim WholeLine As String
        Dim DescriptionFromFile As String

        'begin code
        ErrFlag = 0
        'read whole line, and find the equals sign
        WholeLine = NewLineInput(FileNum)

        ILoc = WholeLine.IndexOf("=")
        If ILoc = -1 Then
            ErrFlag = 1
        Else            'find the data text and convert
            DescriptionFromFile = WholeLine.Substring(0, ILoc).Trim()
            'test to make sure it's the proper text
            If DescriptionFromFile <> DescriptionText Then
                ErrFlag = 1
            Else
                WholeLine = WholeLine.Substring(ILoc + 1).Trim()
                NumberOfItemsLong = CInt(WholeLine)
            End If
        End If
    End Sub
    Sub NEWFindHeading(ByRef FileNum As Integer, ByRef Heading As String, ByRef ErrFlag As Integer, Optional ByRef AllowPartialMatch As Boolean = False, Optional ByRef IsEncryptFile As Boolean = False)
        'AllowPartialMatch allows anything after the heading to be matched
        'Find either a section heading (i.e. [header]) or a line heading (i.e. keyword=)
        'also uppercases everything

        If String.IsNullOrWhiteSpace(Heading) Then
            ErrFlag = 3             'no heading, so let it go
            Exit Sub
        End If

        ErrFlag = 0
        Try
            ' Find returns -1 when the heading is absent; any other value means found.
            ' CurrentLine is then advanced so the next read starts after the heading. A
            ' FileNum with no entry makes the SortedList indexer throw, and the Catch below
            ' turns that into ErrFlag 1.
            ErrFlag = AFTFiles(FileNum).Find(ToUpperAFT(Heading), AllowPartialMatch)
            If ErrFlag = -1 Then
                ErrFlag = 1
            Else
                ErrFlag = 0
                AFTFiles(FileNum).CurrentLine += 1
            End If

        Catch ex As Exception
            ErrFlag = 1
        End Try

    End Sub

    Function NEWGetEncryptLine(ByRef FileNum As Integer, ByRef KeyID As Integer, ByRef ErrFlag As Integer) As String
        'opens an old encrypted file
        'since they're line entry files, returns one line
        If EXE_Mode Then On Error Resume Next

        ErrFlag = 0

        'check for end of file
        If NewEOF(FileNum) Then
            ErrFlag = 2
            Return ""
        End If

        'read the next line
        Dim WholeLine As String = NewLineInput(FileNum)

        'decode it
        Return ENCRYP.Crypt("D", ENCRYP.GetKey(KeyID), WholeLine)
    End Function

    Sub NEWLoadHeadingData(ByRef FileNum As Integer, ByRef Heading As String, ByRef NumDataLines As Integer, Optional ByRef AllowPartialMatch As Boolean = False, Optional ByRef IsEncryptFile As Boolean = False, Optional ByRef WasHeadingFound As Boolean = True)
        'load a data block into memory for later retrieval, assuming the file is open already
        Dim EqualSignPosition As Integer
        Dim ErrFlag As Integer
        Dim LineTest As String

        NumDataLines = 0
        EraseInputDataArrays()
        ReDimInputDataArrays(NumDataLines)

        Dim CurrentLine As Integer
        NEWFindHeading(FileNum, Heading, ErrFlag, AllowPartialMatch, IsEncryptFile)

        ' A missing heading is reported only through WasHeadingFound. The arrays are left
        ' empty with slot 0 unset.
        If ErrFlag > 0 Then

            'just get out and let user decide what to do. No need to pass back errorflag I think
            WasHeadingFound = False
            Exit Sub
        Else
            WasHeadingFound = True
        End If

        'allows for GetInput stuff (gets all input values once and for all re: user input and such.
        CurrentLine = AFTFiles(FileNum).CurrentLine
        'read the next and finish this badgerbag
        If IsEncryptFile Then
            LineTest = NEWGetEncryptLine(FileNum, 1, ErrFlag)
        Else
            LineTest = NewLineInput(FileNum)
        End If
        Do
            If String.IsNullOrEmpty(LineTest) OrElse LineTest.Substring(0, 1) <> "[" Then

                'redim for next incremental amount if out of data space
                If NumDataLines >= UBound(FileDataName) Then ReDimInputDataArrays(NumDataLines)

                'load data into array, find heading and data
                EqualSignPosition = If(String.IsNullOrEmpty(LineTest), -1, LineTest.IndexOf("="))
                If EqualSignPosition >= 1 Then
                    NumDataLines += 1
                    FileDataName(NumDataLines) = ToUpperAFT(LineTest.Substring(0, EqualSignPosition).Trim)
                    FileDataLine(NumDataLines) = LineTest.Substring(EqualSignPosition + 1).Trim
                End If

                'end routine when no data
                CurrentLine = AFTFiles(FileNum).CurrentLine

                If NewEOF(FileNum) Then Exit Do

                'get the next line
                If IsEncryptFile Then
                    LineTest = NEWGetEncryptLine(FileNum, 1, ErrFlag)
                Else
                    LineTest = NewLineInput(FileNum)
                End If

            Else
                Exit Do
            End If
        Loop
        'assign the number of lines
        FileDataName(0) = Str(NumDataLines)
        ' A value of 0 leaves the file's own line counter as it stands.
        If CurrentLine > 0 Then AFTFiles(FileNum).CurrentLine = CurrentLine
    End Sub

    Function NEWGetNextLine(ByRef FileNum As Integer) As String
        'get the next line, for working with arbitrary files, allows for some embedded instructions
        Dim WholeLine As String

        'check for extraordinary (embedded) information
        '*$*EOF end of file
        '*$*[   start new section

        If NewEOF(FileNum) Then
            Return ("*$*EOF")       'end of file
        Else
            WholeLine = NewLineInput(FileNum)
            ' A heading line is consumed and only the marker is returned. The '[' must be the
            ' first character, because trimming happens only afterwards.
            If WholeLine.Length > 0 AndAlso WholeLine.Substring(0, 1) = "[" Then
                Return ("*$*[")     'start new section, return now
            Else
                Return (WholeLine.Trim)     'all is well
            End If
        End If
    End Function

    Sub NEWReadNumberOfItems(ByRef FileNum As Integer, ByRef DescriptionText As String, ByRef NumberOfItems As Integer, ByRef ErrFlag As Integer, Optional ByRef IsEncryptFile As Boolean = False)
        'read a line and get the integer in it after the equals sign, erflag is 0 unless error is defined within the routine
        'no preceding "DescriptionText" allowed
        Dim ILoc As Integer
        Dim WholeLine As String
        Dim DescriptionFromFile As String

        ' Any error from reading or converting is logged and reported as ErrFlag 1.
        ErrFlag = 0
        Try
            'read whole line, and find the equals sign
            If IsEncryptFile Then
                WholeLine = NEWGetEncryptLine(FileNum, 1, ErrFlag)
            Else
                WholeLine = NewLineInput(FileNum)
            End If
            ILoc = WholeLine.IndexOf("=")

            If ILoc = -1 Then
                ErrFlag = 1
                Exit Sub
            Else            'find the data text and convert
                DescriptionFromFile = WholeLine.Substring(0, ILoc).Trim()
                'test to make sure it's the proper text
                If DescriptionFromFile <> DescriptionText Then
                    ErrFlag = 1
                    Exit Sub
                Else
                    WholeLine = WholeLine.Substring(ILoc + 1).Trim()

                    NumberOfItems = CommonNumbers.CInteger(WholeLine)
                End If
            End If

        Catch ex As Exception
            WriteLog(ex)
            ErrFlag = 1
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Nothing in this module removes entries from AFTFiles, and NewFileClose leaves them in
    ''' place, so the count grows with each open. It gives an unused key only while every key
    ''' came from this function, starting at 0.
    ''' </summary>
    Public Function newFreeFile() As Integer
        'find max filenumber open
        newFreeFile = AFTFiles.Count
    End Function
    Public Function NewFileOpen(ByVal FileNum As Integer, ByVal ProjectPathName As String, Optional m As Object = Nothing, Optional n As Object = Nothing, Optional o As Object = Nothing, Optional p As Object = Nothing) As String
        Try
            Dim zError As String = ""
            Dim aftfile As RENVEVIAFile = New RENVEVIAFile(FileNum, ProjectPathName, zError)
            ' Add throws when FileNum is already a key, so a number cannot be opened twice.
            ' That failure and any constructor failure come back as the exception message.
            ' Otherwise the zError text from the AFTFile constructor is returned, and the
            ' entry is kept either way.
            AFTFiles.Add(FileNum, aftfile)
            Return (zError)
        Catch ex As Exception
            WriteLog(ex)
            Return (ex.Message)
        End Try
    End Function
    Public Function NewFileOK(ByVal FileNum As Integer, Optional ByVal m As Object = Nothing, Optional ByVal n As Object = Nothing, Optional ByVal o As Object = Nothing, Optional p As Object = Nothing) As Boolean
        Try
            ' A missing key throws and returns False. A Number that differs from FileNum falls
            ' through to the default False.
            If FileNum = AFTFiles.Item(FileNum).Number Then Return True
        Catch ex As Exception
            Return (False)
        End Try
    End Function
    Public Function NewFileClose(ByVal FileNum As Integer, Optional ByVal m As Object = Nothing, Optional ByVal n As Object = Nothing, Optional ByVal o As Object = Nothing, Optional p As Object = Nothing) As Boolean
        Try
            ' The entry stays in AFTFiles after Close.
            AFTFiles.Item(FileNum).Close()
            Return True
        Catch
            Return False
        End Try
    End Function

#End Region

End Module
