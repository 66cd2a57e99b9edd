' Parses an EPANET .inp text file into a new EPA_Info held in EPAInfo, reading the already open
' file number twice. The first pass scans only the node sections and [PIPES]. It finds the highest
' small numeric ID and gives every ID that HasAlphaCharacters flags, or that is 100000 or more, a
' fresh integer above that maximum, kept in tempJuncDict and pipeidDict. The file is then closed
' and reopened, and the second pass dispatches on each section header, converting fields and
' handing them to the EPAInfo Add methods, with node and link IDs resolved through those two maps.
' Pumps and valves with such IDs draw further numbers from the same node counter during the second
' pass. After the file is closed, pumps and valves are adjusted, junction numbering and spacing
' are fixed up, and stored vertices are attached to their pipes, with any exception along the way
' reported through ShowMessage.
Partial Friend Class EPANetFile

    ''' <summary>
    ''' The caller must already have file open for input on path, since the first LineInput happens
    ''' before any FileOpen. The same number is closed and reopened between the passes and closed
    ''' again before post-processing. totalLines is only passed to the first pass's progress calls.
    ''' </summary>
    Private Sub Import(ByVal file As Integer, ByVal path As String, ByVal totalLines As Integer)

        ' A fresh EPA_Info replaces any previously imported network, so each call starts from
        ' empty collections. If an exception is caught later, it keeps whatever was added up to
        ' that point.
        EPAInfo = New EPA_Info
        ' Maps each node ID that can't serve as its own number to an assigned integer. It is
        ' filled for junctions, reservoirs and tanks in the first pass and extended with pump and
        ' valve IDs in the second, so pumps and valves share the node number range.
        Dim tempJuncDict As New Dictionary(Of String, Integer)
        ' The same kind of map for [PIPES] IDs, numbered from its own counter, so a pipe and a
        ' node with identical ID text land in different maps.
        Dim pipeidDict As New Dictionary(Of String, Integer)
        ' Queued in file order, and that order decides the numbers handed out after the first
        ' pass.
        Dim newJunctions As New List(Of String)
        Dim newPipes As New List(Of String)
        Dim line As String
        Dim Num1 As Integer
        Dim Num2 As Integer
        Dim Str1 As String = ""
        Dim Str2 As String = ""
        Dim Str3 As String = ""
        Dim Str4 As String = ""
        Dim strPattern As String
        Dim SngC As Single
        Dim SngD As Single
        Dim currentLine As Integer = 1
        ' Holds the highest node ID below 100000 seen in the first pass, then serves as the next
        ' node number to hand out. currentPipeIndex plays the same role for pipes.
        Dim currentJuncIndex As Integer = 0
        Dim currentPipeIndex As Integer = 0
        ' Defaults for the pump keyword values; each [PUMPS] line resets them to these same values
        ' before reading its own keywords.
        SngC = 1
        SngD = -1
        strPattern = CStr(-1)
        Dim strAry() As String
        Dim tabChar As Char = ControlChars.Tab
        ' Fields are split on spaces and tabs with empty entries dropped, so any run of mixed
        ' whitespace between columns yields exactly one boundary.
        Dim strDelimit() As Char = {" "c, tabChar}
        Dim strID As String
        Dim JctID As Integer
        Dim bValve As EPA_ValveTypes
        Dim bPipeStatus As EPA_PipeStatus
        Dim tempVertex() As EPA_Vertex
        Dim pipeIndex As Integer
        Dim J As Integer
        Dim tempID() As Integer
        Dim Ans As Object

        Try

            ' ---------------- Initial Read of File ----------------
            ' Loop 1: Find the highest node number and the linkid for Pipes

            line = LineInput(file)
            ' Every line read in either pass goes through CDecimalRead before any header match or
            ' split, so comparisons see its result rather than the raw text. The outer loops
            ' expect line to hold the next unhandled line when they test it, which is why it is
            ' primed here.
            line = CDecimalRead(line)

            ' Section branches leave line holding the header that ended them, so the next
            ' iteration dispatches on that header without reading. Only Case Else reads a fresh
            ' line. A section that runs to end of file ends both loops.
            Do While EOF(file) = False

                line = CDecimalRead(line)

                Select Case line
                    ' The three node sections share one ID space, so the same flagged ID in, say,
                    ' [JUNCTIONS] and [TANKS] is queued twice and later makes tempJuncDict.Add
                    ' throw ArgumentException, ending the import in the Catch.
                    Case "[JUNCTIONS]", "[RESERVOIRS]", "[TANKS]"

                        Do Until EOF(file)
                            line = LineInput(file)
                            line = CDecimalRead(line)
                            ShowProgress("Initial File Read...", currentLine, totalLines)

                            If line.Length > 0 Then
                                ' A line starting with "[" is the next section header; leaving the
                                ' loop with it still in line lets the outer Select handle it.
                                ' Lines starting with ";" are comments, and empty lines are passed
                                ' over by the length check.
                                If line.Substring(0, 1) = "[" Then Exit Do
                                If line.Substring(0, 1) = ";" Then Continue Do

                                strAry = line.Split(strDelimit, StringSplitOptions.RemoveEmptyEntries)

                                For J = 0 To strAry.Length - 1
                                    strAry(J) = strAry(J).Trim
                                Next

                                ' This three-way split is used for every ID in the file. Text that
                                ' HasAlphaCharacters flags and numbers of 100000 or more are
                                ' queued for renumbering, while smaller numbers only raise the
                                ' running maximum and later serve as their own number. For
                                ' example, IDs 3, 17, J5 and 250000 leave currentJuncIndex at 17
                                ' and queue J5 and 250000. A field that isn't flagged and doesn't
                                ' convert makes CInt throw.
                                If HasAlphaCharacters(strAry(0)) Then
                                    newJunctions.Add(strAry(0))
                                ElseIf CInt(strAry(0)) >= 100000 Then
                                    newJunctions.Add(strAry(0))
                                ElseIf CDbl(strAry(0)) > currentJuncIndex Then
                                    currentJuncIndex = CInt(strAry(0))
                                End If
                            End If
                        Loop

                    ' Pipe IDs follow the same rule with their own maximum, so pipe numbers are
                    ' independent of node numbers.
                    Case "[PIPES]"

                        Do Until EOF(file)
                            line = LineInput(file)
                            line = CDecimalRead(line)
                            ShowProgress("Initial File Read...", currentLine, totalLines)

                            If line.Length > 0 Then
                                If line.Substring(0, 1) = "[" Then Exit Do
                                If line.Substring(0, 1) = ";" Then Continue Do

                                strAry = line.Split(strDelimit, StringSplitOptions.RemoveEmptyEntries)

                                For J = 0 To strAry.Length - 1
                                    strAry(J) = strAry(J).Trim
                                Next

                                If HasAlphaCharacters(strAry(0)) Then
                                    newPipes.Add(strAry(0))
                                ElseIf CInt(strAry(0)) >= 100000 Then
                                    newPipes.Add(strAry(0))
                                ElseIf CDbl(strAry(0)) > currentPipeIndex Then
                                    currentPipeIndex = CInt(strAry(0))
                                End If
                            End If
                        Loop

                    ' Lines outside the four scanned sections are ignored in this pass; this read
                    ' is what moves the outer loop forward.
                    Case Else
                        line = LineInput(file)
                        line = CDecimalRead(line)
                        ShowProgress("Initial File Read...", currentLine, totalLines)

                End Select

            Loop

            ' Numbering for queued IDs starts one above the largest small number. Continuing the
            ' example, J5 gets 18 and 250000 gets 19, and currentJuncIndex ends at 20, the counter
            ' from which the second pass hands out pump and valve numbers.
            currentJuncIndex += 1
            currentPipeIndex += 1

            ' An ID queued twice makes Add throw ArgumentException, so flagged and large node IDs
            ' must be unique across junctions, reservoirs and tanks.
            For Each strID In newJunctions
                tempJuncDict.Add(strID, currentJuncIndex)
                currentJuncIndex += 1
            Next

            For Each strID In newPipes
                pipeidDict.Add(strID, currentPipeIndex)
                currentPipeIndex += 1
            Next

            ' FileClose takes a ParamArray of file numbers, hence the one-element array. Closing
            ' and reopening under the same number makes the second pass start again from the first
            ' line.
            ReDim tempID(0)
            tempID(0) = file
            FileClose(tempID)
            currentLine = 1

            ' ---------------- Reading of File ----------------

            FileOpen(file, path, OpenMode.Input)
            ' Primed before the loop for the same reason as in the first pass.
            line = LineInput(file)
            line = CDecimalRead(line)
            ShowProgress("Reading File...", currentLine, 0)

            ' Because every node ID was numbered in the first pass, links can name nodes whose
            ' sections appear later in the file. IDs assigned to pumps and valves here, however,
            ' are only known to sections read after [PUMPS] or [VALVES].
            Do While EOF(file) = False

                'Note: does not check for a violation of the JUNCTION, PIPES, RESERVOIRS, TANKS, or VALVES sections and therefore dumps it
                Select Case line
                    ' Each junction line needs at least three fields. In EPANET layout field 1 is
                    ' elevation and field 2 base demand; a demand starting with ";" is a trailing
                    ' comment and becomes 0. A line with fewer fields throws
                    ' IndexOutOfRangeException.
                    Case "[JUNCTIONS]"
                        currentLine = 1

                        Do Until EOF(file)

                            line = LineInput(file)
                            line = CDecimalRead(line)

                            ShowProgress("Reading File, [JUNCTIONS]...", currentLine, 0)

                            If line.Length > 0 Then
                                If line.Substring(0, 1) = "[" Then Exit Do
                                If line.Substring(0, 1) = ";" Then Continue Do

                                strAry = line.Split(strDelimit, StringSplitOptions.RemoveEmptyEntries)

                                For J = 0 To strAry.Length - 1
                                    strAry(J) = strAry(J).Trim
                                Next

                                If HasAlphaCharacters(strAry(0)) Then
                                    ' When the last field starts with ";" and is longer than two characters, its first
                                    ' character is dropped and the rest becomes the name, so
                                    ' ";Main" gives "Main". Otherwise the junction is named
                                    ' "Branch " plus its id.
                                    If strAry(strAry.Length - 1).Length > 2 AndAlso strAry(strAry.Length - 1).StartsWith(";") Then
                                        strID = strAry(strAry.Length - 1).Substring(1, strAry(strAry.Length - 1).Length - 1)
                                    Else
                                        strID = "Branch " & strAry(0)
                                    End If
                                    ' Flagged IDs take the number assigned in the first pass, and
                                    ' the original text is still passed as the last argument so it
                                    ' isn't lost.
                                    JctID = tempJuncDict(strAry(0))

                                    EPAInfo.AddJct(strID, JctID, CDbl(strAry(1)), CDbl(If(strAry(2).StartsWith(";"), 0.0, strAry(2))), 0, strAry(0))
                                Else
                                    If CInt(strAry(0)) >= 100000 Then

                                        If strAry(strAry.Length - 1).Length > 2 AndAlso strAry(strAry.Length - 1).StartsWith(";") Then
                                            strID = strAry(strAry.Length - 1).Substring(1, strAry(strAry.Length - 1).Length - 1)
                                        Else
                                            strID = "Branch " & strAry(0)
                                        End If
                                        JctID = tempJuncDict(strAry(0))

                                        EPAInfo.AddJct(strID, JctID, CDbl(strAry(1)), CDbl(If(strAry(2).StartsWith(";"), 0.0, strAry(2))), 0, strAry(0))
                                    Else
                                        ' go ahead and use old method

                                        If strAry(strAry.Length - 1).Length > 2 AndAlso strAry(strAry.Length - 1).StartsWith(";") Then
                                            strID = strAry(strAry.Length - 1).Substring(1, strAry(strAry.Length - 1).Length - 1)
                                        Else
                                            strID = "Branch " & strAry(0)
                                        End If

                                        ' Small numeric IDs are used directly as the junction
                                        ' number, with no map lookup.
                                        EPAInfo.AddJct(strID, CInt(strAry(0)), CDbl(strAry(1)), CDbl(If(strAry(2).StartsWith(";"), 0.0, strAry(2))), 0, strAry(0))

                                    End If

                                End If

                            End If

                        Loop
                        ' Runs once after [JUNCTIONS] ends, moving the counter one past the next
                        ' free number. In the example above, pumps and valves read later would
                        ' start at 21 rather than 20.
                        currentJuncIndex += 1
                    ' Reservoir lines use field 0 as the ID and field 1 as the value passed to
                    ' AddReservoir, resolved by the same three-way rule as junctions.
                    Case "[RESERVOIRS]"
                        currentLine = 1

                        Do Until EOF(file)

                            line = LineInput(file)
                            line = CDecimalRead(line)

                            ShowProgress("Reading File [RESERVOIRS]...", currentLine, 0)

                            If line.Length > 0 Then
                                If line.Substring(0, 1) = "[" Then Exit Do
                                If line.Substring(0, 1) = ";" Then Continue Do

                                strAry = line.Split(strDelimit, StringSplitOptions.RemoveEmptyEntries)

                                For J = 0 To strAry.Length - 1
                                    strAry(J) = strAry(J).Trim
                                Next

                                If HasAlphaCharacters(strAry(0)) Then
                                    JctID = tempJuncDict(strAry(0))

                                    EPAInfo.AddReservoir(JctID, CDbl(strAry(1)), 0)
                                Else
                                    If CInt(strAry(0)) >= 100000 Then
                                        JctID = tempJuncDict(strAry(0))

                                        EPAInfo.AddReservoir(JctID, CDbl(strAry(1)), 0)
                                    Else
                                        ' go ahead and use old method

                                        EPAInfo.AddReservoir(CInt(strAry(0)), CDbl(strAry(1)), 0)

                                    End If

                                End If

                            End If

                        Loop
                    Case "[TANKS]"
                        currentLine = 1

                        Do Until EOF(file)

                            line = LineInput(file)
                            line = CDecimalRead(line)

                            ShowProgress("Reading File [TANKS]...", currentLine, 0)

                            If line.Length > 0 Then
                                If line.Substring(0, 1) = "[" Then Exit Do
                                If line.Substring(0, 1) = ";" Then Continue Do

                                strAry = line.Split(strDelimit, StringSplitOptions.RemoveEmptyEntries)

                                For J = 0 To strAry.Length - 1
                                    strAry(J) = strAry(J).Trim
                                Next

                                ' Cleared per line so a tank without an eighth field doesn't
                                ' inherit the previous tank's curve name. Field 7 counts only when
                                ' present and not a trailing comment.
                                Str2 = ""
                                If strAry.Length > 7 Then
                                    If strAry(7) <> "" AndAlso Not strAry(7).StartsWith(";") Then Str2 = strAry(7)
                                End If

                                ' Fields 1 to 6 are all required and converted with CDbl; a short
                                ' tank line throws at the first missing index.
                                If HasAlphaCharacters(strAry(0)) Then
                                    JctID = tempJuncDict(strAry(0))

                                    EPAInfo.AddTank(JctID, CDbl(strAry(1)), CDbl(strAry(2)), CDbl(strAry(3)), CDbl(strAry(4)), CDbl(strAry(5)), CDbl(strAry(6)), Str2)
                                Else
                                    If CInt(strAry(0)) >= 100000 Then
                                        JctID = tempJuncDict(strAry(0))

                                        EPAInfo.AddTank(JctID, CDbl(strAry(1)), CDbl(strAry(2)), CDbl(strAry(3)), CDbl(strAry(4)), CDbl(strAry(5)), CDbl(strAry(6)), Str2)
                                    Else
                                        ' proceed with old method

                                        EPAInfo.AddTank(CInt(strAry(0)), CDbl(strAry(1)), CDbl(strAry(2)), CDbl(strAry(3)), CDbl(strAry(4)), CDbl(strAry(5)), CDbl(strAry(6)), Str2)

                                    End If
                                End If
                            End If

                        Loop
                    Case "[PUMPS]"
                        currentLine = 1

                        Do Until EOF(file)

                            line = LineInput(file)
                            line = CDecimalRead(line)

                            ShowProgress("Reading File [PUMPS]...", currentLine, 0)

                            If line.Length > 0 Then
                                If line.Substring(0, 1) = "[" Then Exit Do
                                If line.Substring(0, 1) = ";" Then Continue Do

                                strAry = line.Split(strDelimit, StringSplitOptions.RemoveEmptyEntries)

                                For J = 0 To strAry.Length - 1
                                    strAry(J) = strAry(J).Trim
                                Next
                                ' Reset per line so a pump that omits HEAD, SPEED, POWER or
                                ' PATTERN doesn't carry over the previous pump's setting.
                                Str2 = ""
                                SngC = 1
                                SngD = -1
                                strPattern = CStr(-1)
                                ' Keywords start at field 3 and each consumes the following field;
                                ' advancing J inside the For skips that value. For example, "HEAD
                                ' C1 SPEED 1.2" sets Str2 to C1 and SngC to 1.2. Unknown words are
                                ' passed over, and a keyword in the last field throws because J +
                                ' 1 is out of range.
                                For J = 3 To strAry.Length - 1
                                    Select Case strAry(J).ToUpper
                                        Case "HEAD"
                                            Str2 = strAry(J + 1)
                                            J += 1
                                        Case "SPEED"
                                            SngC = CSingle(strAry(J + 1))
                                            J += 1
                                        Case "POWER"
                                            SngD = CSingle(strAry(J + 1))
                                            J += 1
                                        Case "PATTERN"
                                            strPattern = strAry(J + 1)
                                            J += 1
                                    End Select
                                Next

                                ' Start and end nodes are resolved with the three-way rule; a
                                ' flagged or large ID that isn't in tempJuncDict throws
                                ' KeyNotFoundException.
                                If HasAlphaCharacters(strAry(1)) Then
                                    Num1 = tempJuncDict(strAry(1))
                                Else
                                    If CInt(strAry(1)) >= 100000 Then
                                        Num1 = tempJuncDict(strAry(1))
                                    Else
                                        Num1 = CInt(strAry(1))
                                    End If
                                End If
                                If HasAlphaCharacters(strAry(2)) Then
                                    Num2 = tempJuncDict(strAry(2))
                                Else
                                    If CInt(strAry(2)) >= 100000 Then
                                        Num2 = tempJuncDict(strAry(2))
                                    Else
                                        Num2 = CInt(strAry(2))
                                    End If
                                End If
                                ' A flagged or large pump ID takes the next node number and is
                                ' registered in tempJuncDict, so later sections can resolve it.
                                ' Registering the same ID twice throws. Small numeric pump IDs
                                ' keep their own number and are not added to the map.
                                If HasAlphaCharacters(strAry(0)) Then
                                    EPAInfo.AddPump(currentJuncIndex, Num1, Num2, Str2, strAry(0), strAry(1), strAry(2))
                                    tempJuncDict.Add(strAry(0), currentJuncIndex)
                                    currentJuncIndex += 1
                                Else
                                    If CInt(strAry(0)) >= 100000 Then
                                        EPAInfo.AddPump(currentJuncIndex, Num1, Num2, Str2, strAry(0), strAry(1), strAry(2))
                                        tempJuncDict.Add(strAry(0), currentJuncIndex)
                                        currentJuncIndex += 1
                                    Else
                                        ' old way

                                        EPAInfo.AddPump(CInt(strAry(0)), Num1, Num2, Str2, strAry(0), strAry(1), strAry(2))

                                    End If
                                End If

                            End If

                        Loop
                    Case "[PIPES]"
                        currentLine = 1

                        Do Until EOF(file)

                            line = LineInput(file)
                            line = CDecimalRead(line)

                            ShowProgress("Reading File [PIPES]...", currentLine, 0)

                            If line.Length > 0 Then
                                If line.Substring(0, 1) = "[" Then Exit Do
                                If line.Substring(0, 1) = ";" Then Continue Do

                                strAry = line.Split(strDelimit, StringSplitOptions.RemoveEmptyEntries)

                                For J = 0 To strAry.Length - 1
                                    strAry(J) = strAry(J).Trim
                                Next

                                ' Status comes from field 7; a missing field or any word other
                                ' than OPEN, CLOSED or CV gives OPEN.
                                If strAry.Length > 7 Then
                                    Select Case strAry(7).ToUpper
                                        Case "OPEN"
                                            bPipeStatus = EPA_PipeStatus.OPEN
                                        Case "CLOSED"
                                            bPipeStatus = EPA_PipeStatus.CLOSED
                                        Case "CV"
                                            bPipeStatus = EPA_PipeStatus.CV
                                        Case Else
                                            bPipeStatus = EPA_PipeStatus.OPEN
                                    End Select
                                Else
                                    bPipeStatus = EPA_PipeStatus.OPEN
                                End If

                                ' End nodes use the node map, while the pipe's own number below
                                ' comes from pipeidDict.
                                If HasAlphaCharacters(strAry(1)) Then
                                    Num1 = tempJuncDict(strAry(1))
                                Else
                                    If CInt(strAry(1)) >= 100000 Then
                                        Num1 = tempJuncDict(strAry(1))
                                    Else
                                        Num1 = CInt(strAry(1))
                                    End If
                                End If

                                If HasAlphaCharacters(strAry(2)) Then
                                    Num2 = tempJuncDict(strAry(2))
                                Else
                                    If CInt(strAry(2)) >= 100000 Then
                                        Num2 = tempJuncDict(strAry(2))
                                    Else
                                        Num2 = CInt(strAry(2))
                                    End If
                                End If

                                ' The display name is "Pipe " plus the raw ID, such as "Pipe P12".
                                ' Fields 3 to 6 are converted with CDbl and must all be present.
                                strID = "Pipe " & strAry(0)

                                If HasAlphaCharacters(strAry(0)) Then
                                    ' Flagged and large pipe IDs take the number assigned to them
                                    ' in the first pass.
                                    JctID = pipeidDict(strAry(0))
                                    EPAInfo.AddPipe(JctID, Num1, Num2, CDbl(strAry(3)), CDbl(strAry(4)), CDbl(strAry(5)), CDbl(strAry(6)), bPipeStatus, False, False, strID, strAry(0), strAry(1), strAry(2))
                                Else
                                    If CInt(strAry(0)) >= 100000 Then
                                        JctID = pipeidDict(strAry(0))
                                        EPAInfo.AddPipe(JctID, Num1, Num2, CDbl(strAry(3)), CDbl(strAry(4)), CDbl(strAry(5)), CDbl(strAry(6)), bPipeStatus, False, False, strID, strAry(0), strAry(1), strAry(2))
                                    Else
                                        JctID = CInt(strAry(0))
                                        EPAInfo.AddPipe(JctID, Num1, Num2, CDbl(strAry(3)), CDbl(strAry(4)), CDbl(strAry(5)), CDbl(strAry(6)), bPipeStatus, False, False, strID, strAry(0), strAry(1), strAry(2))
                                    End If
                                End If

                                ' instead of using the setconnection function use the function that sets the pipe on the junction directly
                                EPAInfo.SetPipeOnJct(strAry(1), strAry(0), -1)
                                ' Both calls pass the original text IDs rather than the assigned
                                ' numbers, with -1 marking the start node and 1 the end node.
                                EPAInfo.SetPipeOnJct(strAry(2), strAry(0), 1)

                            End If

                        Loop
                    ' Valve lines need at least six fields: field 4 is the type word, and fields 3
                    ' and 5 are passed to AddValve as numbers.
                    Case "[VALVES]"
                        currentLine = 1

                        Do Until EOF(file)

                            line = LineInput(file)
                            line = CDecimalRead(line)

                            ShowProgress("Reading File [VALVES]...", currentLine, 0)

                            If line.Length > 0 Then
                                If line.Substring(0, 1) = "[" Then Exit Do
                                If line.Substring(0, 1) = ";" Then Continue Do

                                strAry = line.Split(strDelimit, StringSplitOptions.RemoveEmptyEntries)

                                For J = 0 To strAry.Length - 1
                                    strAry(J) = strAry(J).Trim
                                Next
                                ' Only the six listed type words assign bValve.
                                Select Case strAry(4).ToUpper
                                    Case "PRV"
                                        bValve = EPA_ValveTypes.PRV
                                    Case "PSV"
                                        bValve = EPA_ValveTypes.PSV
                                    Case "PBV"
                                        bValve = EPA_ValveTypes.PBV
                                    Case "FCV"
                                        bValve = EPA_ValveTypes.FCV
                                    Case "TCV"
                                        bValve = EPA_ValveTypes.TCV
                                    Case "GPV"
                                        bValve = EPA_ValveTypes.GPV
                                End Select

                                ' Here Num2 receives the start node and Num1 the end node, and
                                ' AddValve gets Num2 first, so the start-then-end order matches
                                ' the pump and pipe calls.
                                If HasAlphaCharacters(strAry(1)) Then
                                    Num2 = tempJuncDict(strAry(1))
                                Else
                                    If CInt(strAry(1)) >= 100000 Then
                                        Num2 = tempJuncDict(strAry(1))
                                    Else
                                        Num2 = CInt(strAry(1))
                                    End If
                                End If

                                If HasAlphaCharacters(strAry(2)) Then
                                    Num1 = tempJuncDict(strAry(2))
                                Else
                                    If CInt(strAry(2)) >= 100000 Then
                                        Num1 = tempJuncDict(strAry(2))
                                    Else
                                        Num1 = CInt(strAry(2))
                                    End If
                                End If

                                ' Unlike pumps, an ID already in tempJuncDict is not added again,
                                ' so a repeated valve ID doesn't throw. The counter still
                                ' advances, so every flagged valve line consumes a new number.
                                If HasAlphaCharacters(strAry(0)) Then
                                    EPAInfo.AddValve(currentJuncIndex, Num2, Num1, CDbl(strAry(3)), CDbl(strAry(5)), bValve, strAry(0), strAry(1), strAry(2))
                                    If Not tempJuncDict.ContainsKey(strAry(0)) Then
                                        tempJuncDict.Add(strAry(0), currentJuncIndex)
                                    Else
                                        ' id number has already been assigned so no worries
                                    End If
                                    currentJuncIndex += 1
                                Else
                                    If CInt(strAry(0)) >= 100000 Then
                                        EPAInfo.AddValve(currentJuncIndex, Num2, Num1, CDbl(strAry(3)), CDbl(strAry(5)), bValve, strAry(0), strAry(1), strAry(2))
                                        If Not tempJuncDict.ContainsKey(strAry(0)) Then
                                            tempJuncDict.Add(strAry(0), currentJuncIndex)
                                        Else
                                            ' id number has already been assigned so no worries
                                        End If

                                        currentJuncIndex += 1
                                    Else
                                        ' Val reads the leading numeric part of the text and
                                        ' yields 0 when there is none, whereas the CDbl calls in
                                        ' the other two branches throw on non-numeric text.
                                        EPAInfo.AddValve(CInt(strAry(0)), Num2, Num1, Val(strAry(3)), Val(strAry(5)), bValve, strAry(0), strAry(1), strAry(2))

                                    End If
                                End If
                            End If

                        Loop
                    Case "[EMITTERS]"
                        currentLine = 1

                        Do Until EOF(file)

                            line = LineInput(file)
                            line = CDecimalRead(line)

                            ShowProgress("Reading File [EMITTERS]...", currentLine, 0)

                            If line.Length > 0 Then
                                If line.Substring(0, 1) = "[" Then Exit Do
                                If line.Substring(0, 1) = ";" Then Continue Do

                                strAry = line.Split(strDelimit, StringSplitOptions.RemoveEmptyEntries)

                                For J = 0 To strAry.Length - 1
                                    strAry(J) = strAry(J).Trim
                                Next

                                ' The emitter's node is resolved by the three-way rule, and field
                                ' 1 is passed to AddEmitter as the coefficient.
                                If HasAlphaCharacters(strAry(0)) Then

                                    EPAInfo.AddEmitter(tempJuncDict(strAry(0)), CDbl(strAry(1)))
                                Else
                                    If CInt(strAry(0)) >= 100000 Then

                                        EPAInfo.AddEmitter(tempJuncDict(strAry(0)), CDbl(strAry(1)))
                                    Else
                                        ' go ahead and use old method

                                        EPAInfo.AddEmitter(CInt(strAry(0)), CDbl(strAry(1)))

                                    End If
                                End If
                            End If

                        Loop
                    ' Curve data lines carry no curve type, so the type comes from comment lines.
                    ' Str1 holds the last type marker, and Str3 and Str4 hold the labels from the
                    ' last ";ID" line; all persist across curves until another marker line
                    ' replaces them.
                    Case "[CURVES]"
                        currentLine = 1

                        Do Until EOF(file)

                            line = LineInput(file)
                            line = CDecimalRead(line)

                            ShowProgress("Reading File [CURVES]...", currentLine, 0)

                            If line.Length > 0 Then
                                If line.Substring(0, 1) = "[" Then Exit Do
                                If line.Substring(0, 1) = ";" Then

                                    ' Dropping the ";" makes the marker word the first token. For
                                    ' example, ";PUMP: Pump Curve" yields PUMP:, whose first four
                                    ' letters set Str1 to PUMP. Comment lines matching no marker
                                    ' leave the state unchanged.
                                    line = line.Remove(0, 1)
                                    strAry = line.Split(strDelimit, StringSplitOptions.RemoveEmptyEntries)

                                    If strAry.Length = 0 Then
                                        Continue Do
                                    ElseIf strAry(0).ToUpper = "ID" Then
                                        'ID information does not directly change important curve points, therefore just read until 'X-Value' is identified

                                        'store next IDs
                                        If strAry.Length > 1 Then
                                            ' For ";ID X-Value Y-Value" this stores X-Value and
                                            ' Y-Value; missing labels become empty strings.
                                            Str3 = strAry(1)
                                            Str4 = If(strAry.Length > 2, strAry(2), "")
                                        Else
                                            Str3 = ""
                                            Str4 = ""
                                        End If
                                        ' reset curve Id since this curveId is not rlly going to be a existing valid curve id
                                        Str2 = ""

                                    ElseIf strAry(0).Length >= 4 AndAlso strAry(0).Substring(0, 4).ToUpper = "PUMP" Then
                                        Str1 = "PUMP"
                                        Str2 = ""

                                    ElseIf strAry(0).Length >= 6 AndAlso strAry(0).Substring(0, 6).ToUpper = "VOLUME" Then
                                        Str1 = "VOLUME"
                                        Str2 = ""

                                    ElseIf strAry(0).Length >= 10 AndAlso strAry(0).Substring(0, 10).ToUpper = "EFFICIENCY" Then
                                        Str1 = "EFFICIENCY"
                                        Str2 = ""

                                    End If
                                    ' everything that begins with a semicolon is a comment line and should be specially checked for important information
                                Else

                                    ' On a data line field 0 is the curve ID, field 1 the x value
                                    ' and field 2 the y value. With exactly two fields y is 0, and
                                    ' a one-field line throws at strAry(1).
                                    strAry = line.Split(strDelimit, StringSplitOptions.RemoveEmptyEntries)

                                    Str2 = strAry(0)
                                    If strAry.Length = 2 Then
                                        EPAInfo.AddCurvePair(Str2, Str1, Str3, Str4, CDouble(strAry(1)), 0.0)
                                    Else
                                        EPAInfo.AddCurvePair(Str2, Str1, Str3, Str4, CDouble(strAry(1)), CDouble(strAry(2)))
                                    End If
                                End If
                            End If

                        Loop
                    ' Flagged or large IDs missing from tempJuncDict are skipped instead of
                    ' throwing, unlike the other sections. Small numeric IDs are always added
                    ' under their own number, with the raw ID passed as text.
                    Case "[COORDINATES]"
                        currentLine = 1

                        Do Until EOF(file)

                            line = LineInput(file)
                            line = CDecimalRead(line)

                            ShowProgress("Reading File [COORDINATES]...", currentLine, 0)

                            If line.Length > 0 Then
                                If line.Substring(0, 1) = "[" Then Exit Do
                                If line.Substring(0, 1) = ";" Then Continue Do

                                strAry = line.Split(strDelimit, StringSplitOptions.RemoveEmptyEntries)

                                For J = 0 To strAry.Length - 1
                                    strAry(J) = strAry(J).Trim
                                Next
                                If HasAlphaCharacters(strAry(0)) Then

                                    If tempJuncDict.ContainsKey(strAry(0)) Then
                                        EPAInfo.AddCoord(tempJuncDict(strAry(0)), CDbl(strAry(1)), CDbl(strAry(2)), strAry(0))
                                    End If

                                Else
                                    If CInt(strAry(0)) >= 100000 Then

                                        If tempJuncDict.ContainsKey(strAry(0)) Then
                                            EPAInfo.AddCoord(tempJuncDict(strAry(0)), CDbl(strAry(1)), CDbl(strAry(2)), strAry(0))
                                        End If

                                    Else
                                        ' use old method

                                        EPAInfo.AddCoord(CInt(strAry(0)), CDbl(strAry(1)), CDbl(strAry(2)), strAry(0))

                                    End If
                                End If
                            End If

                        Loop
                    Case "[TIMES]"
                        currentLine = 1

                        Do Until EOF(file)

                            line = LineInput(file)
                            line = CDecimalRead(line)

                            ShowProgress("Reading File [TIMES]...", currentLine, 0)

                            If line.Length > 0 Then
                                If line.Substring(0, 1) = "[" Then Exit Do
                                If line.Substring(0, 1) = ";" Then Continue Do

                                strAry = line.Split(strDelimit, StringSplitOptions.RemoveEmptyEntries)

                                For J = 0 To strAry.Length - 1
                                    strAry(J) = strAry(J).Trim
                                Next

                                ' The Select expects strAry(0) to hold a whole two-word key such
                                ' as HYDRAULIC TIMESTEP, which a split on spaces can't produce, so
                                ' those keys depend on JoinKeyFields. Values are stored as text,
                                ' and only the first token after the key is kept; for example,
                                ' "DURATION 24:00" sets Duration to "24:00". Keys not listed are
                                ' ignored.
                                strAry = TransferEPA.JoinKeyFields(strAry, New String() {"HYDRAULIC TIMESTEP", "QUALITY TIMESTEP", "PATTERN TIMESTEP", "PATTERN START", "REPORT TIMESTEP", "REPORT START", "START CLOCKTIME"})
                                Select Case strAry(0).ToUpper
                                    Case "DURATION"
                                        EPAInfo.timeInfo.Duration = strAry(1)
                                    Case "HYDRAULIC TIMESTEP"
                                        EPAInfo.timeInfo.HydroStep = strAry(1)
                                    Case "QUALITY TIMESTEP"
                                        EPAInfo.timeInfo.QualStep = strAry(1)
                                    Case "PATTERN TIMESTEP"
                                        EPAInfo.timeInfo.PattStep = strAry(1)
                                    Case "PATTERN START"
                                        EPAInfo.timeInfo.PattStart = strAry(1)
                                    Case "REPORT TIMESTEP"
                                        EPAInfo.timeInfo.ReportStep = strAry(1)
                                    Case "REPORT START"
                                        EPAInfo.timeInfo.ReportStart = strAry(1)
                                    Case "START CLOCKTIME"
                                        EPAInfo.timeInfo.ClockStart = strAry(1)
                                    Case "STATISTIC"
                                        EPAInfo.timeInfo.Statistic = strAry(1)
                                End Select
                            End If

                        Loop
                    ' Values are converted to each option's type with CSng, CInt or CDbl; one that
                    ' doesn't convert throws and ends the import in the Catch. Keys not listed are
                    ' ignored.
                    Case "[OPTIONS]"
                        currentLine = 1

                        Do Until EOF(file)

                            line = LineInput(file)
                            line = CDecimalRead(line)

                            ShowProgress("Reading File [OPTIONS]...", currentLine, 0)

                            If line.Length > 0 Then
                                If line.Substring(0, 1) = "[" Then Exit Do
                                If line.Substring(0, 1) = ";" Then Continue Do

                                strAry = line.Split(strDelimit, StringSplitOptions.RemoveEmptyEntries)

                                For J = 0 To strAry.Length - 1
                                    strAry(J) = strAry(J).Trim
                                Next

                                strAry = TransferEPA.JoinKeyFields(strAry, New String() {"SPECIFIC GRAVITY", "DEMAND MULTIPLIER", "EMITTER EXPONENT"})
                                Select Case strAry(0).ToUpper
                                    Case "UNITS"
                                        EPAInfo.options.Units = strAry(1)
                                    Case "HEADLOSS"
                                        EPAInfo.options.HeadLossModel = strAry(1)
                                    Case "SPECIFIC GRAVITY"
                                        EPAInfo.options.SysSpecGrav = CSng(strAry(1))
                                    Case "VISCOSITY"
                                        EPAInfo.options.SysViscosity = CSng(strAry(1))
                                    Case "TRIALS"
                                        EPAInfo.options.Trials = CInt(strAry(1))
                                    Case "ACCURACY"
                                        EPAInfo.options.Accuracy = CDbl(strAry(1))
                                    Case "CHECKFREQ"
                                        EPAInfo.options.CheckFrequency = CInt(strAry(1))
                                    Case "MAXCHECK"
                                        EPAInfo.options.MaxCheck = CInt(strAry(1))
                                    Case "DAMPLIMIT"
                                        EPAInfo.options.DampLimit = CInt(strAry(1))
                                    Case "UNBALANCED"
                                        EPAInfo.options.ActionIfUnbalanced = strAry(1)
                                    Case "PATTERN"
                                        EPAInfo.options.Pattern = CInt(strAry(1))
                                    Case "DEMAND MULTIPLIER"
                                        EPAInfo.options.DemandMult = CSng(strAry(1))
                                    Case "EMITTER EXPONENT"
                                        EPAInfo.options.EmitterExp = CSng(strAry(1))
                                    Case "QUALITY"
                                        EPAInfo.options.Quality = strAry(1)
                                    Case "DIFFUSIVITY"
                                        EPAInfo.options.Diffusivity = CSng(strAry(1))
                                    Case "TOLERANCE"
                                        EPAInfo.options.Tolerance = CDbl(strAry(1))
                                End Select

                            End If

                        Loop
                    Case "[VERTICES]"
                        currentLine = 1

                        Do Until EOF(file)

                            line = LineInput(file)
                            line = CDecimalRead(line)

                            ShowProgress("Reading File [VERTICES]...", currentLine, 0)

                            If line.Length > 0 Then
                                If line.Substring(0, 1) = "[" Then Exit Do
                                If line.Substring(0, 1) = ";" Then Continue Do

                                strAry = line.Split(strDelimit, StringSplitOptions.RemoveEmptyEntries)

                                For J = 0 To strAry.Length - 1
                                    strAry(J) = strAry(J).Trim
                                Next
                                ' Vertex IDs are tried as pipes first, then in tempJuncDict, which
                                ' also holds flagged pump and valve IDs. A vertex for such a pump
                                ' or valve is found only if its section came earlier, and an ID in
                                ' neither map throws.
                                If HasAlphaCharacters(strAry(0)) Then
                                    If pipeidDict.ContainsKey(strAry(0)) Then
                                        EPAInfo.AddVertex(pipeidDict(strAry(0)), CDbl(strAry(1)), CDbl(strAry(2)))
                                    Else
                                        EPAInfo.AddVertex(tempJuncDict(strAry(0)), CDbl(strAry(1)), CDbl(strAry(2)))
                                    End If

                                Else
                                    If CInt(strAry(0)) >= 100000 Then
                                        If pipeidDict.ContainsKey(strAry(0)) Then
                                            EPAInfo.AddVertex(pipeidDict(strAry(0)), CDbl(strAry(1)), CDbl(strAry(2)))
                                        Else
                                            EPAInfo.AddVertex(tempJuncDict(strAry(0)), CDbl(strAry(1)), CDbl(strAry(2)))
                                        End If
                                    Else
                                        ' use old method

                                        EPAInfo.AddVertex(CInt(strAry(0)), CDbl(strAry(1)), CDbl(strAry(2)))

                                    End If
                                End If
                            End If

                        Loop
                    Case Else
                        line = LineInput(file)
                        line = CDecimalRead(line)

                        ShowProgress("Reading File...", currentLine, 0)
                End Select

            Loop
            ' Mirrors the close after the first pass; post-processing below works only on EPAInfo
            ' and tempJuncDict, not the file.
            ShowProgress("", 0, 0)
            ReDim tempID(0)
            tempID(0) = file
            FileClose(tempID)

            ShowProgress("Adjusting Pumps", 0, 0)

            ' These run only after every section has been read, so they see all pumps, valves and
            ' nodes whatever order the sections had in the file.
            EPAInfo.AdjustPumps()

            ShowProgress("Adjusting Valves", 0, 0)

            EPAInfo.AdjustValves()

            ShowProgress("Making All Junction List", 0, 0)

            ' Receives tempJuncDict, the map from original IDs to assigned numbers built above,
            ' along with the parsed node and link collections.
            FixSpecialJunctionNumbers(EPAInfo.GetJcts, EPAInfo.GetResvrs, EPAInfo.GetTanks, EPAInfo.GetValves, EPAInfo.GetPumps, tempJuncDict, EPAInfo)

            Call MakeAllJunctionList(EPAInfo, tempJuncDict)

            CorrectNodeSpacing(EPAInfo)

            ShowProgress("Making Vertices", 0, 0)
            tempVertex = EPAInfo.GetVertices
            ' Starts at index 1, so element 0 of the array from GetVertices is never attached.
            ' Each vertex is matched to a pipe by the number stored on it.
            For J = 1 To tempVertex.Length - 1
                pipeIndex = FindPipeIndexFromNumber(tempVertex(J).Number, EPAInfo.GetPipes)
                ' A pipe index of 0 is treated as no match, and that vertex is left unattached.
                If pipeIndex <> 0 Then EPAInfo.AddVertexToPipe(pipeIndex, tempVertex(J))
            Next

            ShowProgress("", 0, 0)

        Catch ex As Exception
            ' Any exception from a short field list, a failed conversion, or a missing or
            ' duplicate map key lands here. Parsing stops at that line, and EPAInfo keeps the
            ' partial network.
            Call ShowMessage(ex, Ans, "Error occurred while reading .inp file.")
        End Try
    End Sub

End Class
