' Reads an EPANET .inp text file in two passes and builds an EPA_Info model, which the workspace
' then places. The first pass scans only the node and pipe sections to find the highest numeric
' IDs, so that named nodes and named pipes can be numbered above them. The second pass reopens the
' file and hands each section's data rows to the EPA_Info Add methods, turning names into numbers
' through two dictionaries. Named pumps and valves take further numbers from the same node counter
' and join the node dictionary, so sections read after theirs can refer to them by name. After
' loading, the model goes through the adjust and junction-list calls, free vertices are attached
' to pipes, and the result is passed to FORMWorkspace.EPA_PlaceComponents, while any exception is
' reported through ShowMessage.
Imports System.IO
Imports DevExpress.XtraEditors
Imports DevExpress.LookAndFeel
Partial Friend Class TransferEPA
    Inherits System.Windows.Forms.Form

#Region "************************ Parse the EPANET Input file to an EPA_Info struct ************************"
    ''' <summary>
    ''' Builds the model from the file already open under the given file number. The second pass
    ''' reopens that number by TXT_Path.Text, so the caller must have opened that same path. Nothing
    ''' is returned: the finished EPA_Info goes straight to EPA_PlaceComponents, and on any
    ''' exception nothing is placed and only the message is shown.
    ''' </summary>
    Private Sub Import(ByVal file As Integer)
        ' Filled by the second pass, then adjusted and handed to the workspace.
        Dim epa As New EPA_Info()
        ' Maps every named node to the number it is given here: first the named junctions,
        ' reservoirs and tanks after the first pass, then named pumps and valves as the second
        ' pass meets them. Add throws on a name seen twice, which ends the import through the
        ' Catch.
        Dim junctionNameToNumber As New Dictionary(Of String, Integer)
        ' Collects names from all three node sections, junctions included, in file order; that
        ' order fixes the numbers they receive.
        Dim reservoirNames As New List(Of String)
        ' Holds the highest numeric node ID after the first pass, then serves as the next free
        ' node number for everything named.
        Dim junctionCount As Integer = 0
        ' Plays the same role as junctionCount for pipe IDs, in a numbering of its own.
        Dim pipeCount As Integer = 0
        ' curveType and the two curve IDs carry over from one [CURVES] row to the next: comment
        ' rows set them, and every data row after that uses them until they change.
        Dim curveType As String = ""
        Dim curveID1 As String = ""
        Dim curveID2 As String = ""
        Dim curveValueName As String = ""
        Dim tankValueName As String = ""
        Dim pumpCurveName As String = ""
        ' Number used for the current item, whether read from the file or looked up by name.
        Dim resID As Integer
        ' Maps named pipes to numbers above the highest numeric pipe ID; used both for pipe rows
        ' and for vertex rows.
        Dim pipeNameToNumber As New Dictionary(Of String, Integer)
        Dim pipeNames As New List(Of String)


        '---------------------------------------------------------------------------
        '   First, get node count so that we can start the numbering
        '---------------------------------------------------------------------------

        Dim strLine As String
        ' One field array is reused by every section; each data row replaces it.
        Dim s() As String


        ' Fields are split on spaces and tabs, and RemoveEmptyEntries makes a run of either count
        ' as one separator, so column-aligned rows split into the same fields as single-spaced
        ' ones.
        Dim delimiters(1) As Char
        delimiters(0) = " "c
        delimiters(1) = ControlChars.Tab

        Try
            ' Headers are compared whole and case-sensitively, so a header with trailing blanks or
            ' other casing is not recognized, and its section is read past as ignored lines.
            strLine = LineInput(file)
            Do While EOF(file) <> True
                ' A section loop stops at a line starting with "[" and leaves that header in
                ' strLine, so the Select is re-entered on it without another read, or at the end
                ' of the file.
                Select Case strLine
                    ' All three node sections are scanned here only for their IDs; their other
                    ' fields are read in the second pass.
                    Case "[JUNCTIONS]", "[RESERVOIRS]", "[TANKS]"    '   read next line which will contain data
                        Do Until EOF(file)
                            strLine = LineInput(file)
                            If strLine.Length > 0 Then
                                ' Any line starting with "[" ends the section and stays in strLine
                                ' for the outer Select. Blank lines are passed over by the length
                                ' check, and ";" lines are comments.
                                If strLine.Substring(0, 1) = "[" Then
                                    Exit Do
                                ElseIf strLine.Substring(0, 1) = ";" Then
                                    Continue Do
                                Else
                                    s = strLine.Split(delimiters, StringSplitOptions.RemoveEmptyEntries)
                                    Dim i As Integer
                                    For i = 0 To s.Length - 1
                                        s(i) = s(i).Trim
                                    Next
                                    ' An ID containing letters is kept for numbering later; a
                                    ' purely numeric one may raise the maximum.
                                    If EPANetFile.HasAlphaCharacters(s(0)) Then
                                        reservoirNames.Add(s(0))
                                    Else
                                        ' With a string compared to an Integer the comparison is
                                        ' numeric, so IDs "9" and "12" give a maximum of 12, not
                                        ' the text order.
                                        If s(0) > junctionCount Then junctionCount = CInt(s(0))
                                    End If

                                End If
                            End If
                        Loop
                    ' Pipe IDs are scanned the same way, into their own maximum and their own name
                    ' list.
                    Case "[PIPES]"
                        Do Until EOF(file)
                            strLine = LineInput(file)
                            If strLine.Length > 0 Then
                                If strLine.Substring(0, 1) = "[" Then
                                    Exit Do
                                ElseIf strLine.Substring(0, 1) = ";" Then
                                    Continue Do
                                Else
                                    s = strLine.Split(delimiters, StringSplitOptions.RemoveEmptyEntries)
                                    Dim i As Integer
                                    For i = 0 To s.Length - 1
                                        s(i) = s(i).Trim
                                    Next
                                    If EPANetFile.HasAlphaCharacters(s(0)) Then
                                        pipeNames.Add(s(0))
                                    Else
                                        If s(0) > pipeCount Then pipeCount = CInt(s(0))
                                    End If

                                End If
                            End If
                        Loop
                    ' Every other line, including headers of sections not handled here, is read
                    ' past.
                    Case Else
                        strLine = LineInput(file)   '   these lines aren't needed, move on
                End Select
            Loop

            ' Named items start one above the highest numeric ID. Example: numeric junctions 1 to
            ' 12, then a named reservoir R1 and a named tank T1 in that order, give R1 = 13 and T1
            ' = 14, and leave junctionCount at 15. With no numeric IDs at all, numbering starts at
            ' 1.
            junctionCount += 1
            ' Pipes are numbered the same way: numeric pipes up to 40 followed by named pipes P-a
            ' and P-b give P-a = 41 and P-b = 42.
            pipeCount += 1

            For Each item In reservoirNames
                ' A name that appears twice across the node sections makes Add throw.
                junctionNameToNumber.Add(item, junctionCount)
                junctionCount += 1
            Next

            For Each item In pipeNames
                pipeNameToNumber.Add(item, pipeCount)
                pipeCount += 1
            Next

            '---------------------------------------------------------------------------
            '   Now, let's get the actual data
            '---------------------------------------------------------------------------
            FileClose(file)
            ' Reopening the same file number from the path puts the second pass back at the top of
            ' the file.
            FileOpen(file, TXT_Path.Text, OpenMode.Input)

            ' Label text given to a junction or a pipe.
            Dim strSnap As String
            strLine = LineInput(file)
            Do While EOF(file) <> True
                ' Same header dispatch as the first pass. Sections not listed below fall to Case
                ' Else and are read past line by line.
                Select Case strLine
                    ' In the EPANET format, junction rows are ID, elevation, demand and an
                    ' optional pattern. Elevation and demand are passed on as the text in s(1) and
                    ' s(2), so a row with fewer than three fields raises an exception that the
                    ' Catch reports.
                    Case "[JUNCTIONS]"

                        Do Until EOF(file)
                            strLine = LineInput(file)
                            If strLine.Length > 0 Then
                                If strLine.Substring(0, 1) = "[" Then
                                    Exit Do
                                ElseIf strLine.Substring(0, 1) = ";" Then
                                    Continue Do
                                Else
                                    s = strLine.Split(delimiters, StringSplitOptions.RemoveEmptyEntries)
                                    Dim i As Integer
                                    For i = 0 To s.Length - 1
                                        s(i) = s(i).Trim
                                    Next
                                    ' Named junctions were numbered in the first pass, so the
                                    ' lookup below finds them. The raw name is still passed last,
                                    ' so the name stays with the number.
                                    If EPANetFile.HasAlphaCharacters(s(0)) Then    '   the node has a name, not a value
                                        ' A last field starting with ";" and longer than two
                                        ' characters becomes the label without its first
                                        ' character, so ";Main" gives
                                        ' "Main". Otherwise the label is "Branch " and the ID,
                                        ' e.g. "Branch 12".
                                        If s(s.Length - 1).Length > 2 AndAlso s(s.Length - 1).StartsWith(";") Then
                                            strSnap = s(s.Length - 1).Substring(1, s(s.Length - 1).Length - 1)
                                        Else
                                            strSnap = "Branch " & s(0)
                                        End If
                                        resID = junctionNameToNumber.Item(s(0))
                                        epa.AddJct(strSnap, resID, s(1), s(2), 0, s(0))
                                    Else    '   node has a number
                                        If s(s.Length - 1).Length > 2 AndAlso s(s.Length - 1).StartsWith(";") Then
                                            strSnap = s(s.Length - 1).Substring(1, s(s.Length - 1).Length - 1)
                                        Else
                                            strSnap = "Branch " & s(0)
                                        End If
                                        ' A numeric ID is used directly as the junction number.
                                        epa.AddJct(strSnap, CInt(s(0)), s(1), s(2), 0, s(0))
                                    End If
                                End If
                            End If
                        Loop
                        ' Advances the free node number once after the section, so the first named
                        ' pump or valve is numbered one higher than the count left by the first
                        ' pass.
                        junctionCount += 1
                    ' Reservoir rows are ID and head. Only the head in s(1) is converted and
                    ' passed, with 0 as the third argument.
                    Case "[RESERVOIRS]"
                        Do Until EOF(file)
                            strLine = LineInput(file)
                            If strLine.Length > 0 Then
                                If strLine.Substring(0, 1) = "[" Then
                                    Exit Do
                                ElseIf strLine.Substring(0, 1) = ";" Then
                                    Continue Do
                                Else
                                    s = strLine.Split(delimiters, StringSplitOptions.RemoveEmptyEntries)
                                    Dim i As Integer
                                    For i = 0 To s.Length - 1
                                        s(i) = s(i).Trim
                                    Next
                                    If Not EPANetFile.HasAlphaCharacters(s(0)) Then    '   reservoir has no name, add it with its number
                                        epa.AddReservoir(CInt(s(0)), CDbl(s(1)), 0)
                                    Else    '   reservoir has a name so find its number
                                        resID = junctionNameToNumber.Item(s(0))
                                        epa.AddReservoir(resID, CDbl(s(1)), 0)
                                    End If
                                End If
                            End If
                        Loop
                    ' Tank rows are ID, elevation, initial, minimum and maximum level, diameter,
                    ' minimum volume and an optional volume curve. The first seven fields must be
                    ' present and convert with CDbl.
                    Case "[TANKS]"
                        Do Until EOF(file)
                            strLine = LineInput(file)
                            If strLine.Length > 0 Then
                                If strLine.Substring(0, 1) = "[" Then
                                    Exit Do
                                ElseIf strLine.Substring(0, 1) = ";" Then
                                    Continue Do
                                Else
                                    s = strLine.Split(delimiters, StringSplitOptions.RemoveEmptyEntries)
                                    Dim i As Integer
                                    For i = 0 To s.Length - 1
                                        s(i) = s(i).Trim
                                    Next
                                    ' Reset on each row so that a tank without a volume curve does
                                    ' not inherit the previous tank's curve.
                                    tankValueName = ""
                                    If s.Length > 7 Then
                                        If s(7) <> "" Then tankValueName = s(7)
                                    End If

                                    ' A numeric tank ID becomes the number directly; named tanks
                                    ' were numbered in the first pass.
                                    If Not EPANetFile.HasAlphaCharacters(s(0)) Then    '   tank has no name, add it with its number
                                        epa.AddTank(CInt(s(0)), CDbl(s(1)), CDbl(s(2)), CDbl(s(3)), CDbl(s(4)), CDbl(s(5)), CDbl(s(6)), tankValueName)
                                    Else    '   tank has a name so find its number
                                        resID = junctionNameToNumber.Item(s(0))
                                        epa.AddTank(resID, CDbl(s(1)), CDbl(s(2)), CDbl(s(3)), CDbl(s(4)), CDbl(s(5)), CDbl(s(6)), tankValueName)
                                    End If
                                End If
                            End If
                        Loop
                    ' Pump rows are ID, start node and end node, followed by keyword and value
                    ' pairs.
                    Case "[PUMPS]"
                        Do Until EOF(file)
                            strLine = LineInput(file)
                            If strLine.Length > 0 Then
                                If strLine.Substring(0, 1) = "[" Then
                                    Exit Do
                                ElseIf strLine.Substring(0, 1) = ";" Then
                                    Continue Do
                                Else
                                    s = strLine.Split(delimiters, StringSplitOptions.RemoveEmptyEntries)
                                    Dim i As Integer
                                    For i = 0 To s.Length - 1
                                        s(i) = s(i).Trim
                                    Next
                                    ' Reset per row so that a pump without HEAD gets an empty
                                    ' curve name rather than the last pump's.
                                    pumpCurveName = ""
                                    Dim curveSpeed As Single = 1.0#
                                    Dim curvePower As Single = -1.0#
                                    Dim patternName As String = CStr(-1)
                                    ' Scanning starts after the three fixed fields. Each
                                    ' recognized keyword also advances i past its value, so a
                                    ' value is never read as a keyword. For "P1 N1 N2 HEAD C1
                                    ' SPEED 1.2" the loop sees HEAD at index 3 and SPEED at index
                                    ' 5. Unrecognized words are stepped over one at a time, and a
                                    ' keyword in the last field has no value after it and throws.
                                    For i = 3 To s.Length - 1
                                        Select Case s(i).ToUpper
                                            Case "HEAD"
                                                pumpCurveName = s(i + 1)
                                                i += 1
                                            Case "SPEED"
                                                Dim dum As String = s(i + 1)
                                                Dim valid As Boolean = False
                                                Dim empty As Boolean = False
                                                curveSpeed = CommonNumbers.CSingle(dum, valid, empty)
                                                i += 1
                                            Case "POWER"
                                                Dim dum As String = s(i + 1)
                                                Dim empty As Boolean = False
                                                Dim valid As Boolean = False
                                                curvePower = CommonNumbers.CSingle(dum, empty, valid)
                                                i += 1
                                            Case "PATTERN"
                                                patternName = s(i + 1)
                                                i += 1
                                        End Select
                                    Next

                                    Dim intFrom As Integer
                                    Dim intTo As Integer
                                    ' Node references may be names or numbers. A name must already
                                    ' be in the dictionary, which after the first pass holds every
                                    ' named junction, reservoir and tank; otherwise the lookup
                                    ' throws.
                                    If EPANetFile.HasAlphaCharacters(s(1)) Then
                                        intFrom = junctionNameToNumber.Item(s(1))
                                    Else
                                        intFrom = CInt(s(1))
                                    End If
                                    If EPANetFile.HasAlphaCharacters(s(2)) Then
                                        intTo = junctionNameToNumber.Item(s(2))
                                    Else
                                        intTo = CInt(s(2))
                                    End If

                                    If Not EPANetFile.HasAlphaCharacters(s(0)) Then    '   pump has no name, add it with its number
                                        epa.AddPump(CInt(s(0)), intFrom, intTo, pumpCurveName, s(0), s(1), s(2))
                                    Else    '   pump has a name, add it with its number (for AUTOCAD) and name (for user)
                                        ' A named pump takes the next free node number and is
                                        ' added to the node dictionary, so later sections can
                                        ' refer to it by name. The raw ID and node strings are
                                        ' passed as well.
                                        epa.AddPump(junctionCount, intFrom, intTo, pumpCurveName, s(0), s(1), s(2))
                                        junctionNameToNumber.Add(s(0), junctionCount)
                                        junctionCount += 1
                                    End If
                                End If
                            End If
                        Loop
                    ' Pipe rows are ID, start node, end node, length, diameter, roughness, minor
                    ' loss and an optional status. Fields 3 to 6 go through CDbl, so the first
                    ' seven fields are required.
                    Case "[PIPES]"
                        Dim pipeStatus As EPA_PipeStatus
                        Do Until EOF(file)
                            strLine = LineInput(file)
                            If strLine.Length > 0 Then
                                If strLine.Substring(0, 1) = "[" Then
                                    Exit Do
                                ElseIf strLine.Substring(0, 1) = ";" Then
                                    Continue Do
                                Else
                                    s = strLine.Split(delimiters, StringSplitOptions.RemoveEmptyEntries)
                                    Dim i As Integer
                                    For i = 0 To s.Length - 1
                                        s(i) = s(i).Trim
                                    Next

                                    ' Status comes only from the eighth field. When that field is
                                    ' absent, or is any word other than OPEN, CLOSED or CV, the
                                    ' pipe is treated as OPEN.
                                    If s.Length > 7 Then
                                        Select Case s(7).ToUpper
                                            Case "OPEN"
                                                pipeStatus = EPA_PipeStatus.OPEN
                                            Case "CLOSED"
                                                pipeStatus = EPA_PipeStatus.CLOSED
                                            Case "CV"
                                                pipeStatus = EPA_PipeStatus.CV
                                            Case Else
                                                pipeStatus = EPA_PipeStatus.OPEN
                                        End Select
                                    Else
                                        pipeStatus = EPA_PipeStatus.OPEN
                                    End If

                                    Dim intFrom As Integer
                                    Dim intTo As Integer
                                    If EPANetFile.HasAlphaCharacters(s(1)) Then
                                        intFrom = junctionNameToNumber.Item(s(1))
                                    Else
                                        intFrom = CInt(s(1))
                                    End If
                                    If EPANetFile.HasAlphaCharacters(s(2)) Then
                                        intTo = junctionNameToNumber.Item(s(2))
                                    Else
                                        intTo = CInt(s(2))
                                    End If

                                    ' The label uses the raw ID, so pipe 7 becomes "Pipe 7" and a
                                    ' named pipe keeps its name in the label.
                                    strSnap = "Pipe " & s(0)
                                    If Not EPANetFile.HasAlphaCharacters(s(0)) Then    '   pipe has a number name
                                        resID = CInt(s(0))
                                        epa.AddPipe(resID, intFrom, intTo, CDbl(s(3)), CDbl(s(4)), CDbl(s(5)), CDbl(s(6)), pipeStatus, False, False, strSnap, s(0), s(1), s(2))
                                    Else    '   pipe has a name, assign a number to it
                                        ' Named pipes were all numbered in the first pass, so this
                                        ' lookup finds each name seen there.
                                        resID = pipeNameToNumber.Item(s(0))
                                        epa.AddPipe(resID, intFrom, intTo, CDbl(s(3)), CDbl(s(4)), CDbl(s(5)), CDbl(s(6)), pipeStatus, False, False, strSnap, s(0), s(1), s(2))
                                    End If
                                    ' Registers the pipe on its start node with -1 and on its end
                                    ' node with 1. Both calls are keyed by the raw ID strings from
                                    ' the file, not by the numbers computed above.
                                    epa.SetPipeOnJct(s(1), s(0), -1)
                                    epa.SetPipeOnJct(s(2), s(0), 1)

                                End If
                            End If
                        Loop
                    ' Valve rows are ID, start node, end node, diameter, type and setting; s(3)
                    ' and s(5) are converted with CDbl.
                    Case "[VALVES]"
                        ' Declared outside the row loop, so a type not in the list below keeps the
                        ' previous row's value, or the enum default on the first row.
                        Dim valveType As EPA_ValveTypes
                        Do Until EOF(file)
                            strLine = LineInput(file)
                            If strLine.Length > 0 Then
                                If strLine.Substring(0, 1) = "[" Then
                                    Exit Do
                                ElseIf strLine.Substring(0, 1) = ";" Then
                                    Continue Do
                                Else
                                    s = strLine.Split(delimiters, StringSplitOptions.RemoveEmptyEntries)
                                    Dim i As Integer
                                    For i = 0 To s.Length - 1
                                        s(i) = s(i).Trim
                                    Next

                                    Select Case s(4).ToUpper
                                        Case "PRV"
                                            valveType = EPA_ValveTypes.PRV
                                        Case "PSV"
                                            valveType = EPA_ValveTypes.PSV
                                        Case "PBV"
                                            valveType = EPA_ValveTypes.PBV
                                        Case "FCV"
                                            valveType = EPA_ValveTypes.FCV
                                        Case "TCV"
                                            valveType = EPA_ValveTypes.TCV
                                        Case "GPV"
                                            valveType = EPA_ValveTypes.GPV
                                    End Select

                                    Dim intFrom As Integer
                                    Dim intTo As Integer
                                    If EPANetFile.HasAlphaCharacters(s(1)) Then    '   NODE1
                                        intFrom = junctionNameToNumber.Item(s(1))
                                    Else
                                        intFrom = CInt(s(1))
                                    End If
                                    If EPANetFile.HasAlphaCharacters(s(2)) Then    '   NODE2
                                        intTo = junctionNameToNumber.Item(s(2))
                                    Else
                                        intTo = CInt(s(2))
                                    End If
                                    '
                                    '   Valve.Number = position (CInt() where correct)
                                    '   Valve.Name1 = ID number (A10 only)
                                    '   Valve.Name2 = From Jct
                                    '   Valve.Name3 = To Jct
                                    '
                                    If Not EPANetFile.HasAlphaCharacters(s(0)) Then    '   valve has no name, add it with its number
                                        epa.AddValve(CInt(s(0)), intFrom, intTo, CDbl(s(3)), CDbl(s(5)), valveType, s(0), s(1), s(2))
                                    Else    '   valve has a name, add it with its number (for AUTOCAD) and name (for user)
                                        ' A named valve takes the next free node number,
                                        ' continuing after any named pumps, and joins the node
                                        ' dictionary just like a named pump.
                                        epa.AddValve(junctionCount, intFrom, intTo, CDbl(s(3)), CDbl(s(5)), valveType, s(0), s(1), s(2))
                                        junctionNameToNumber.Add(s(0), junctionCount)
                                        junctionCount += 1
                                    End If
                                End If
                            End If
                        Loop
                    ' Emitter rows are junction ID and coefficient. A named junction is looked up
                    ' through the dictionary's default Item property, which throws for a name the
                    ' dictionary does not hold.
                    Case "[EMITTERS]"
                        Do Until EOF(file)
                            strLine = LineInput(file)
                            If strLine.Length > 0 Then
                                If strLine.Substring(0, 1) = "[" Then
                                    Exit Do
                                ElseIf strLine.Substring(0, 1) = ";" Then
                                    Continue Do
                                Else
                                    s = strLine.Split(delimiters, StringSplitOptions.RemoveEmptyEntries)
                                    Dim i As Integer
                                    For i = 0 To s.Length - 1
                                        s(i) = s(i).Trim
                                    Next
                                    If Not EPANetFile.HasAlphaCharacters(s(0)) Then    '   emitter has no name, add it with its number
                                        '
                                        '   Emitter.Number = position (CInt() where correct)
                                        '   Emitter.Name1 = name of junction (A10 only)
                                        '
                                        epa.AddEmitter(CInt(s(0)), CDbl(s(1)))
                                    Else    '   emitter has a name, so find the number of its junction
                                        epa.AddEmitter(junctionNameToNumber(s(0)), CDbl(s(1)))
                                    End If
                                End If
                            End If
                        Loop
                    ' Curve data rows carry no type, so the type and IDs come from the comment
                    ' lines placed above each curve. They apply to every data row after them until
                    ' another such comment changes them.
                    Case "[CURVES]"
                        Dim valueName As String
                        Do Until EOF(file)
                            strLine = LineInput(file)
                            If strLine.Length > 0 Then
                                If strLine.Substring(0, 1) = "[" Then
                                    Exit Do
                                ElseIf strLine.Substring(0, 1) = ";" Then
                                    ' The leading ";" is removed and the rest is split. A first
                                    ' word of exactly ID sets one or two curve IDs, and a first
                                    ' word beginning with PUMP, VOLUME or EFFICIENCY, in any case,
                                    ' sets the type; other comments are ignored. For ";PUMP: curve
                                    ' for pump 1" the first word "PUMP:" begins with PUMP, so the
                                    ' type becomes PUMP.
                                    strLine = strLine.Remove(0, 1)
                                    s = strLine.Split(delimiters, StringSplitOptions.RemoveEmptyEntries)
                                    Select Case s(0).ToUpper
                                        Case "ID"   '   new curve ID
                                            If s.Length > 1 Then
                                                curveID1 = s(1)
                                                curveID2 = If(s.Length > 2, s(2), "")
                                            Else
                                                curveID1 = ""
                                                curveID2 = ""
                                            End If
                                            valueName = ""
                                        Case Else
                                            ' Each length check keeps Substring from throwing on a
                                            ' shorter word.
                                            If s(0).Length >= 4 Then
                                                If s(0).Substring(0, 4).ToUpper = "PUMP" Then
                                                    curveType = "PUMP"
                                                    valueName = ""
                                                End If
                                            End If
                                            If s(0).Length >= 6 Then
                                                If s(0).Substring(0, 6).ToUpper = "VOLUME" Then
                                                    curveType = "VOLUME"
                                                    valueName = ""
                                                End If
                                            End If
                                            If s(0).Length >= 10 Then
                                                If s(0).Substring(0, 10).ToUpper = "EFFICIENCY" Then
                                                    curveType = "EFFICIENCY"
                                                    valueName = ""
                                                End If
                                            End If
                                    End Select
                                Else
                                    ' Data rows are not trimmed field by field, but splitting on
                                    ' blanks with RemoveEmptyEntries already leaves no spaces or
                                    ' tabs inside the fields.
                                    s = strLine.Split(delimiters, StringSplitOptions.RemoveEmptyEntries)
                                    ' The curve's own ID column is passed as valueName, alongside
                                    ' the IDs taken from the comment line.
                                    valueName = s(0)
                                    ' A row with two fields is stored with a Y of 0. With three or
                                    ' more fields, the second and third are X and Y, and any
                                    ' further fields are ignored.
                                    If s.Length = 2 Then
                                        Dim valid As Boolean = False
                                        Dim empty As Boolean = False
                                        epa.AddCurvePair(valueName, curveType, curveID1, curveID2, CommonNumbers.CDouble(s(1), valid, empty), 0.0#)
                                    Else
                                        Dim valid1 As Boolean = False
                                        Dim empty1 As Boolean = False
                                        Dim valid2 As Boolean = False
                                        Dim empty2 As Boolean = False
                                        epa.AddCurvePair(valueName, curveType, curveID1, curveID2, CommonNumbers.CDouble(s(1), valid1, empty1), CommonNumbers.CDouble(s(2), valid2, empty2))
                                    End If
                                End If
                            End If
                        Loop
                    ' Coordinate rows are node ID, X and Y. The raw ID is passed with the number
                    ' in both branches, and a named node missing from the dictionary is skipped
                    ' rather than throwing.
                    Case "[COORDINATES]"
                        Do Until EOF(file)
                            strLine = LineInput(file)
                            If strLine.Length > 0 Then
                                If strLine.Substring(0, 1) = "[" Then
                                    Exit Do
                                ElseIf strLine.Substring(0, 1) = ";" Then
                                    Continue Do
                                Else
                                    s = strLine.Split(delimiters, StringSplitOptions.RemoveEmptyEntries)
                                    Dim i As Integer
                                    For i = 0 To s.Length - 1
                                        s(i) = s(i).Trim
                                    Next

                                    If Not EPANetFile.HasAlphaCharacters(s(0)) Then    '   junction has no name
                                        epa.AddCoord(CInt(s(0)), CDbl(s(1)), CDbl(s(2)), s(0))
                                    Else    '   junction has a name, so find its number
                                        If junctionNameToNumber.ContainsKey(s(0)) Then
                                            epa.AddCoord(junctionNameToNumber.Item(s(0)), CDbl(s(1)), CDbl(s(2)), s(0))
                                        End If
                                    End If
                                End If
                            End If
                        Loop
                    ' Time keys may be one or two words. JoinKeyFields merges the two-word ones
                    ' first, so that one Select can match them all. Values are stored as the text
                    ' in s(1) only, so "Duration 24 HOURS" stores "24".
                    Case "[TIMES]"
                        Do Until EOF(file)
                            strLine = LineInput(file)
                            If strLine.Length > 0 Then
                                If strLine.Substring(0, 1) = "[" Then
                                    Exit Do
                                ElseIf strLine.Substring(0, 1) = ";" Then
                                    Continue Do
                                Else
                                    s = strLine.Split(delimiters, StringSplitOptions.RemoveEmptyEntries)
                                    Dim i As Integer
                                    For i = 0 To s.Length - 1
                                        s(i) = s(i).Trim
                                    Next

                                    ' For "Hydraulic Timestep 1:00" this gives {"HYDRAULIC
                                    ' TIMESTEP", "1:00"}, which the case below matches. A two-word
                                    ' key needs a value after it to be joined, so "Pattern Start"
                                    ' alone stays two fields and matches no case.
                                    s = JoinKeyFields(s, New String() {"HYDRAULIC TIMESTEP", "QUALITY TIMESTEP", "PATTERN TIMESTEP", "PATTERN START", "REPORT TIMESTEP", "REPORT START", "START CLOCKTIME"})
                                    ' Keys not listed here, and two-word keys that were not
                                    ' joined, are ignored.
                                    Select Case s(0).ToUpper
                                        Case "DURATION"
                                            epa.timeInfo.Duration = s(1)
                                        Case "HYDRAULIC TIMESTEP"
                                            epa.timeInfo.HydroStep = s(1)
                                        Case "QUALITY TIMESTEP"
                                            epa.timeInfo.QualStep = s(1)
                                        Case "PATTERN TIMESTEP"
                                            epa.timeInfo.PattStep = s(1)
                                        Case "PATTERN START"
                                            epa.timeInfo.PattStart = s(1)
                                        Case "REPORT TIMESTEP"
                                            epa.timeInfo.ReportStep = s(1)
                                        Case "REPORT START"
                                            epa.timeInfo.ReportStart = s(1)
                                        Case "START CLOCKTIME"
                                            epa.timeInfo.ClockStart = s(1)
                                        Case "STATISTIC"
                                            epa.timeInfo.Statistic = s(1)
                                    End Select
                                End If
                            End If
                        Loop
                    ' Options are read the same way. Numeric options go through CSng, CDbl or
                    ' CInt, so a value that will not convert ends the import through the Catch;
                    ' text options such as UNITS and HEADLOSS are stored as given.
                    Case "[OPTIONS]"
                        Do Until EOF(file)
                            strLine = LineInput(file)
                            If strLine.Length > 0 Then
                                If strLine.Substring(0, 1) = "[" Then
                                    Exit Do
                                ElseIf strLine.Substring(0, 1) = ";" Then
                                    Continue Do
                                Else
                                    s = strLine.Split(delimiters, StringSplitOptions.RemoveEmptyEntries)
                                    Dim i As Integer, t As String
                                    For i = 0 To s.Length - 1
                                        s(i) = s(i).Trim
                                    Next
                                    ' Only these three options are two-word keys here; "Specific
                                    ' Gravity 1.0" becomes {"SPECIFIC GRAVITY", "1.0"}.
                                    s = JoinKeyFields(s, New String() {"SPECIFIC GRAVITY", "DEMAND MULTIPLIER", "EMITTER EXPONENT"})
                                    t = s(0).ToUpper

                                    Select Case t
                                        Case "UNITS"
                                            epa.options.Units = s(1)
                                        Case "HEADLOSS"
                                            epa.options.HeadLossModel = s(1)
                                        Case "SPECIFIC GRAVITY"
                                            epa.options.SysSpecGrav = CSng(s(1))
                                        Case "VISCOSITY"
                                            epa.options.SysViscosity = CSng(s(1))
                                        Case "TRIALS"
                                            epa.options.Trials = CInt(s(1))
                                        Case "ACCURACY"
                                            epa.options.Accuracy = CDbl(s(1))
                                        Case "CHECKFREQ"
                                            epa.options.CheckFrequency = CInt(s(1))
                                        Case "MAXCHECK"
                                            epa.options.MaxCheck = CInt(s(1))
                                        Case "DAMPLIMIT"
                                            epa.options.DampLimit = CInt(s(1))
                                        Case "UNBALANCED"
                                            epa.options.ActionIfUnbalanced = s(1)
                                        Case "PATTERN"
                                            epa.options.Pattern = CInt(s(1))
                                        Case "DEMAND MULTIPLIER"
                                            epa.options.DemandMult = CSng(s(1))
                                        Case "EMITTER EXPONENT"
                                            epa.options.EmitterExp = CSng(s(1))
                                        Case "QUALITY"
                                            epa.options.Quality = s(1)
                                        Case "DIFFUSIVITY"
                                            epa.options.Diffusivity = CSng(s(1))
                                        Case "TOLERANCE"
                                            epa.options.Tolerance = CDbl(s(1))
                                    End Select

                                End If
                            End If
                        Loop
                    ' Vertex rows are link ID, X and Y. A numeric ID is passed as it is. A name is
                    ' looked up among pipes first and then among nodes, where named pumps and
                    ' valves were added, and a name in neither dictionary throws.
                    Case "[VERTICES]"
                        Do Until EOF(file)
                            strLine = LineInput(file)
                            If strLine.Length > 0 Then
                                If strLine.Substring(0, 1) = "[" Then
                                    Exit Do
                                ElseIf strLine.Substring(0, 1) = ";" Then
                                    Continue Do
                                Else
                                    s = strLine.Split(delimiters, StringSplitOptions.RemoveEmptyEntries)
                                    Dim i As Integer
                                    For i = 0 To s.Length - 1
                                        s(i) = s(i).Trim
                                    Next

                                    If Not EPANetFile.HasAlphaCharacters(s(0)) Then    '   junction has no name
                                        epa.AddVertex(CInt(s(0)), CDbl(s(1)), CDbl(s(2)))
                                    Else    '   junction has a name, so find its number
                                        If pipeNameToNumber.ContainsKey(s(0)) Then
                                            epa.AddVertex(pipeNameToNumber.Item(s(0)), CDbl(s(1)), CDbl(s(2)))
                                        Else
                                            epa.AddVertex(junctionNameToNumber.Item(s(0)), CDbl(s(1)), CDbl(s(2)))
                                        End If
                                    End If
                                End If

                            End If

                        Loop
                    Case Else
                        strLine = LineInput(file)   '   these lines aren't needed, move on
                End Select
            Loop
            ' Post-processing runs only after both passes have finished and the file is closed.
            ' These calls receive the complete collections and the node dictionary, which by now
            ' also holds the named pumps and valves.
            FileClose(file)
            '
            '   Fix the pump type field so that it is consistent; we'll use the PumpCurveType enum
            '   Fix the valve type field so that it is consistent; we'll use the ValveType enum
            '
            epa.AdjustPumps()
            epa.AdjustValves()
            FixSpecialJunctionNumbers(epa.GetJcts, epa.GetResvrs, epa.GetTanks, epa.GetValves, epa.GetPumps, junctionNameToNumber, epa)
            MakeAllJunctionList(epa, junctionNameToNumber)
            EPANetFile.CorrectNodeSpacing(epa)
            '   ---------------------------------------------
            '   Place free vertices onto pipes that they belong to
            '   ---------------------------------------------
            Dim verts As EPANetFile.EPA_Vertex() = epa.GetVertices
            Dim idx As Integer, n As Integer
            ' Vertices gathered from [VERTICES] are attached to the pipe whose number they carry.
            ' The loop starts at index 1. Any nonzero index from the lookup counts as a match, and
            ' 0 is skipped.
            For idx = 1 To verts.Length - 1
                n = EPANetFile.FindPipeIndexFromNumber(verts(idx).Number, epa.GetPipes)
                If n Then
                    epa.AddVertexToPipe(n, verts(idx))
                End If
            Next
            ' Reached only when parsing succeeded; on an exception the Catch leaves the button as
            ' it was.
            btn_Cancel.Visible = False
            ' Both name maps are handed over with the model, so the placement step gets the
            ' numbers assigned here for every named node and pipe.
            FORMWorkspace.EPA_PlaceComponents(epa, junctionNameToNumber, pipeNameToNumber, Me)

        Catch ex As Exception
            ' Every failure lands here and is shown to the user: a missing name, a value that will
            ' not convert or a duplicate name.
            ShowMessage(ex, Me, "An error occurred while reading the .inp file.")
            Exit Sub
        End Try


    End Sub

    ''' <summary>
    ''' When the first two fields form one of the given two-word keys and a value follows,
    ''' returns the fields with that key joined into the first field, in upper case.
    ''' </summary>
    Friend Shared Function JoinKeyFields(ByVal s() As String, ByVal keys() As String) As String()
        ' With two fields or fewer, no value follows a two-word key, so the fields are returned
        ' unchanged.
        If s.Length > 2 Then
            ' The key is built in upper case and matched exactly by Array.IndexOf, so the keys
            ' array must hold upper-case entries. For example, "Report", "Start", "0:00" gives
            ' "REPORT START".
            Dim key As String = (s(0) & " " & s(1)).ToUpper
            If Array.IndexOf(keys, key) >= 0 Then
                ' An upper bound of s.Length - 2 gives one element fewer than s, since the two key
                ' fields become one; for {"Report", "Start", "0:00"}, joined has two elements.
                Dim joined(s.Length - 2) As String
                joined(0) = key
                ' Copies every field from the third one on into place after the key, so "0:00"
                ' lands in joined(1).
                Array.Copy(s, 2, joined, 1, s.Length - 2)
                Return joined
            End If
        End If
        ' When no key matches, the same array comes back, so callers see the original fields.
        Return s
    End Function
#End Region

End Class
