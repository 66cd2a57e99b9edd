' Writes print-page, graph-format and toolbox settings as key=value text lines to a file that is
' already open under the handle FileNum. The caller opens and closes that file and decides the
' order of the three calls. Each routine only reads shared module state
' (PrinterMod.PrintPageConfigs, GlobalMod.CurrentGraphFormat and COMPDATA.ToolboxData). Values
' that may contain commas or line breaks have them swapped for substitute characters, so every
' setting stays on one comma-separated line. The page and graph sections each end with a line
' holding a single space.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports DevExpress.XtraEditors
Imports ArrowGlobal.Structures
Imports ArrowGlobal
Imports ArrowGlobal.Enumerations

Partial Module Dialog

    ''' <summary>
    ''' Writes one line per page setting, and each line carries the values of configs 1 to 5.
    ''' </summary>
    Friend Sub SavePrintPageConfig(ByVal FileNum As Integer)

        ' If a line throws while it is being built or written, that line is skipped and the rest
        ' of the section is still written, so the output can be partial.
        On Error Resume Next

        ' Each line starts with a "0," placeholder for slot 0, followed by configs 1 to 5 in
        ' order, so a reader that splits on commas finds config n at field n. Commas inside a font
        ' string become Convert.ToChar(20) and CRLF becomes Convert.ToChar(21), so one value can
        ' never add fields or lines.
        PrintLine(FileNum, "BoxFont=" & "0," & CommonControls.FontToString(PrinterMod.PrintPageConfigs(1).BoxFont).Replace(",", Convert.ToChar(20)).Replace(vbCrLf, Convert.ToChar(21)) & "," & CommonControls.FontToString(PrinterMod.PrintPageConfigs(2).BoxFont).Replace(",", Convert.ToChar(20)).Replace(vbCrLf, Convert.ToChar(21)) & "," & CommonControls.FontToString(PrinterMod.PrintPageConfigs(3).BoxFont).Replace(",", Convert.ToChar(20)).Replace(vbCrLf, Convert.ToChar(21)) & "," & CommonControls.FontToString(PrinterMod.PrintPageConfigs(4).BoxFont).Replace(",", Convert.ToChar(20)).Replace(vbCrLf, Convert.ToChar(21)) & "," & CommonControls.FontToString(PrinterMod.PrintPageConfigs(5).BoxFont).Replace(",", Convert.ToChar(20)).Replace(vbCrLf, Convert.ToChar(21)))
        PrintLine(FileNum, "BoxHeight=" & "0," & PrinterMod.PrintPageConfigs(1).BoxHeight & "," & PrinterMod.PrintPageConfigs(2).BoxHeight & "," & PrinterMod.PrintPageConfigs(3).BoxHeight & "," & PrinterMod.PrintPageConfigs(4).BoxHeight & "," & PrinterMod.PrintPageConfigs(5).BoxHeight)
        PrintLine(FileNum, "BoxMiddleText=" & "0," & PrinterMod.PrintPageConfigs(1).BoxMiddleText.Replace(",", Convert.ToChar(20)).Replace(vbCrLf, Convert.ToChar(21)) & "," & PrinterMod.PrintPageConfigs(2).BoxMiddleText.Replace(",", Convert.ToChar(20)).Replace(vbCrLf, Convert.ToChar(21)) & "," & PrinterMod.PrintPageConfigs(3).BoxMiddleText.Replace(",", Convert.ToChar(20)).Replace(vbCrLf, Convert.ToChar(21)) & "," & PrinterMod.PrintPageConfigs(4).BoxMiddleText.Replace(",", Convert.ToChar(20)).Replace(vbCrLf, Convert.ToChar(21)) & "," & PrinterMod.PrintPageConfigs(5).BoxMiddleText.Replace(",", Convert.ToChar(20)).Replace(vbCrLf, Convert.ToChar(21)))
        ' Enum values are cast to Integer, so the file holds their numbers and not their names.
        PrintLine(FileNum, "BoxPosition=" & "0," & CType(PrinterMod.PrintPageConfigs(1).BoxPosition, Integer) & "," & CType(PrinterMod.PrintPageConfigs(2).BoxPosition, Integer) & "," & CType(PrinterMod.PrintPageConfigs(3).BoxPosition, Integer) & "," & CType(PrinterMod.PrintPageConfigs(4).BoxPosition, Integer) & "," & CType(PrinterMod.PrintPageConfigs(5).BoxPosition, Integer))
        ' Only commas are replaced in image paths. Line breaks are not replaced here.
        PrintLine(FileNum, "ImagePath=" & "0," & PrinterMod.PrintPageConfigs(1).ImagePath.Replace(",", Convert.ToChar(20)) & "," & PrinterMod.PrintPageConfigs(2).ImagePath.Replace(",", Convert.ToChar(20)) & "," & PrinterMod.PrintPageConfigs(3).ImagePath.Replace(",", Convert.ToChar(20)) & "," & PrinterMod.PrintPageConfigs(4).ImagePath.Replace(",", Convert.ToChar(20)) & "," & PrinterMod.PrintPageConfigs(5).ImagePath.Replace(",", Convert.ToChar(20)))
        PrintLine(FileNum, "Landscape=" & "0," & PrinterMod.PrintPageConfigs(1).Landscape & "," & PrinterMod.PrintPageConfigs(2).Landscape & "," & PrinterMod.PrintPageConfigs(3).Landscape & "," & PrinterMod.PrintPageConfigs(4).Landscape & "," & PrinterMod.PrintPageConfigs(5).Landscape)
        ' ToOle stores each colour as a single integer, so a reader must turn it back with
        ' ColorTranslator.FromOle to get the same colour.
        PrintLine(FileNum, "LineColor=" & "0," & System.Drawing.ColorTranslator.ToOle(PrinterMod.PrintPageConfigs(1).LineColor) & "," & System.Drawing.ColorTranslator.ToOle(PrinterMod.PrintPageConfigs(2).LineColor) & "," & System.Drawing.ColorTranslator.ToOle(PrinterMod.PrintPageConfigs(3).LineColor) & "," & System.Drawing.ColorTranslator.ToOle(PrinterMod.PrintPageConfigs(4).LineColor) & "," & System.Drawing.ColorTranslator.ToOle(PrinterMod.PrintPageConfigs(5).LineColor))
        PrintLine(FileNum, "LineStyle=" & "0," & CType(PrinterMod.PrintPageConfigs(1).LineStyle, Integer) & "," & CType(PrinterMod.PrintPageConfigs(2).LineStyle, Integer) & "," & CType(PrinterMod.PrintPageConfigs(3).LineStyle, Integer) & "," & CType(PrinterMod.PrintPageConfigs(4).LineStyle, Integer) & "," & CType(PrinterMod.PrintPageConfigs(5).LineStyle, Integer))
        PrintLine(FileNum, "LineWidth=" & "0," & PrinterMod.PrintPageConfigs(1).LineWidth & "," & PrinterMod.PrintPageConfigs(2).LineWidth & "," & PrinterMod.PrintPageConfigs(3).LineWidth & "," & PrinterMod.PrintPageConfigs(4).LineWidth & "," & PrinterMod.PrintPageConfigs(5).LineWidth)

        ' Margins are formatted through CDecimalWrite instead of plain concatenation. Here the
        ' slot-0 placeholder is written inside the key text as "=0".
        PrintLine(FileNum, "marginBottom=0" & "," & CDecimalWrite(PrinterMod.PrintPageConfigs(1).marginBottom) & "," & CDecimalWrite(PrinterMod.PrintPageConfigs(2).marginBottom) & "," & CDecimalWrite(PrinterMod.PrintPageConfigs(3).marginBottom) & "," & CDecimalWrite(PrinterMod.PrintPageConfigs(4).marginBottom) & "," & CDecimalWrite(PrinterMod.PrintPageConfigs(5).marginBottom))
        PrintLine(FileNum, "marginLeft=0" & "," & CDecimalWrite(PrinterMod.PrintPageConfigs(1).marginLeft) & "," & CDecimalWrite(PrinterMod.PrintPageConfigs(2).marginLeft) & "," & CDecimalWrite(PrinterMod.PrintPageConfigs(3).marginLeft) & "," & CDecimalWrite(PrinterMod.PrintPageConfigs(4).marginLeft) & "," & CDecimalWrite(PrinterMod.PrintPageConfigs(5).marginLeft))
        PrintLine(FileNum, "marginRight=0" & "," & CDecimalWrite(PrinterMod.PrintPageConfigs(1).marginRight) & "," & CDecimalWrite(PrinterMod.PrintPageConfigs(2).marginRight) & "," & CDecimalWrite(PrinterMod.PrintPageConfigs(3).marginRight) & "," & CDecimalWrite(PrinterMod.PrintPageConfigs(4).marginRight) & "," & CDecimalWrite(PrinterMod.PrintPageConfigs(5).marginRight))
        PrintLine(FileNum, "marginTop=0" & "," & CDecimalWrite(PrinterMod.PrintPageConfigs(1).marginTop) & "," & CDecimalWrite(PrinterMod.PrintPageConfigs(2).marginTop) & "," & CDecimalWrite(PrinterMod.PrintPageConfigs(3).marginTop) & "," & CDecimalWrite(PrinterMod.PrintPageConfigs(4).marginTop) & "," & CDecimalWrite(PrinterMod.PrintPageConfigs(5).marginTop))


        PrintLine(FileNum, "Scaling=" & "0," & PrinterMod.PrintPageConfigs(1).Scaling & "," & PrinterMod.PrintPageConfigs(2).Scaling & "," & PrinterMod.PrintPageConfigs(3).Scaling & "," & PrinterMod.PrintPageConfigs(4).Scaling & "," & PrinterMod.PrintPageConfigs(5).Scaling)
        PrintLine(FileNum, "StretchImage=" & "0," & PrinterMod.PrintPageConfigs(1).StretchImage & "," & PrinterMod.PrintPageConfigs(2).StretchImage & "," & PrinterMod.PrintPageConfigs(3).StretchImage & "," & PrinterMod.PrintPageConfigs(4).StretchImage & "," & PrinterMod.PrintPageConfigs(5).StretchImage)
        PrintLine(FileNum, "PaperKind=" & "0," & CType(PrinterMod.PrintPageConfigs(1).PaperKind, Integer) & "," & CType(PrinterMod.PrintPageConfigs(2).PaperKind, Integer) & "," & CType(PrinterMod.PrintPageConfigs(3).PaperKind, Integer) & "," & CType(PrinterMod.PrintPageConfigs(4).PaperKind, Integer) & "," & CType(PrinterMod.PrintPageConfigs(5).PaperKind, Integer))
        ' The single-space line ends the page section.
        PrintLine(FileNum, " ")
    End Sub

    ''' <summary>
    ''' Writes the current graph format as one line, followed by a single-space separator line.
    ''' </summary>
    Friend Sub SaveGraphConfig(ByVal FileNum As Integer)

        On Error Resume Next

        ' The key text is exactly "CurrentGraphFormat =", including the space, and a reader has to
        ' match it. Only CRLF is replaced, because the whole line is one value and any commas stay
        ' as they are.
        PrintLine(FileNum, "CurrentGraphFormat =" & GlobalMod.CurrentGraphFormat.Replace(vbCrLf, Convert.ToChar(21)))
        PrintLine(FileNum, " ")
    End Sub

    ''' <summary>
    ''' Writes toolbox layout lines: the tools shown (in position order) with their icon, rotation
    ''' and colour, then the same lists for valid tools that are not used, then two shortcut flags.
    ''' </summary>
    Friend Sub SaveToolboxPref(ByVal FileNum As Integer)
        Dim Index As Integer
        Dim k As Integer
        Dim ToolsUsed As String
        Dim iconsUsed As String
        Dim rotationUsed As String
        Dim colorUsed As String
        Dim NumUsed As Integer
        Dim NumNotUsed As Integer


        ' Errors are suppressed only in EXE_Mode. Otherwise an exception ends the routine and
        ' reaches the caller.
        If GlobalMod.EXE_Mode Then On Error Resume Next

        NumUsed = 0
        ' A positive Position counts as used and a negative one as not used. A tool with Position
        ' 0 falls into neither group and is not written.
        For k = 1 To 29
            If COMPDATA.ToolboxData(k).Position > 0 Then NumUsed += 1
        Next k
        PrintLine(FileNum, "NumberOfToolsUsed=" & NumUsed)

        ' These arrays are indexed by position, not by tool number, so reading them from index 1
        ' upward gives the tools in display order. Index 0 is never used.
        Dim ToolsUsedArray(29) As Integer 'if negative position then user does not use tool in sideboard, if possitive then the value is the tool position
        Dim IconUsedArray(29) As Integer
        Dim RotationUsedArray(29) As Integer
        Dim ColorUsedArray(29) As Integer
        For k = 1 To 29
            With COMPDATA.ToolboxData(k)
                If .Position > 0 Then
                    ' For example, if tool 7 has Position 1 and tool 3 has Position 2, slot 1
                    ' holds 7 and slot 2 holds 3, and the output is "ToolsUsed=7,3".
                    ToolsUsedArray(.Position) = k
                    IconUsedArray(.Position) = .UserDefaultIcon
                    RotationUsedArray(.Position) = .UserDefaultRotation
                    ColorUsedArray(.Position) = System.Drawing.ColorTranslator.ToOle(.UserDefaultColor)
                End If
            End With
        Next k
        ToolsUsed = "ToolsUsed="
        ' Only slots 1 to NumUsed are read, so the four lists are complete only when the used
        ' positions fill 1 to NumUsed without gaps. The icon, rotation and colour lists line up
        ' field by field with ToolsUsed.
        For k = 1 To NumUsed
            If k > 1 Then ToolsUsed = ToolsUsed & ","
            ToolsUsed = ToolsUsed & CommonStrings.ToSTR(ToolsUsedArray(k))
        Next k
        ToolsUsed = ToolsUsed & ""
        PrintLine(FileNum, ToolsUsed)

        iconsUsed = "ToolIcons="
        For k = 1 To NumUsed
            If k > 1 Then iconsUsed = iconsUsed & ","
            iconsUsed = iconsUsed & CommonStrings.ToSTR(IconUsedArray(k))
        Next k
        iconsUsed = iconsUsed & ""
        PrintLine(FileNum, iconsUsed)

        rotationUsed = "ToolIconRotation="
        For k = 1 To NumUsed
            If k > 1 Then rotationUsed = rotationUsed & ","
            rotationUsed = rotationUsed & CommonStrings.ToSTR(RotationUsedArray(k))
        Next k
        rotationUsed = rotationUsed & ""
        PrintLine(FileNum, rotationUsed)

        colorUsed = "ToolIconColor="
        For k = 1 To NumUsed
            If k > 1 Then colorUsed = colorUsed & ","
            colorUsed = colorUsed & CommonStrings.ToSTR(ColorUsedArray(k))
        Next k
        colorUsed = colorUsed & ""
        PrintLine(FileNum, colorUsed)

        NumNotUsed = 0
        For k = 1 To 29
            ' A tool with a negative Position counts as not used only when IsJctTypeValidForApp
            ' accepts its number. Tools it rejects are left out of every not-used list. And
            ' evaluates both sides.
            If COMPDATA.ToolboxData(k).Position < 0 And VERSION.IsJctTypeValidForApp(k) = True Then NumNotUsed += 1
        Next k
        PrintLine(FileNum, "NumberOfToolsNotUsed=" & NumNotUsed)

        ' The not-used lists are written only when there is at least one such tool, so a reader
        ' must treat those keys as optional.
        If NumNotUsed > 0 Then

            ' New arrays are allocated so that entries from the used pass cannot stay behind in
            ' slots the not-used pass does not fill.
            ToolsUsedArray = New Integer(29) {} 'if negative position then user does not use tool in sideboard, if possitive then the value is the tool position
            IconUsedArray = New Integer(29) {}
            RotationUsedArray = New Integer(29) {}
            ColorUsedArray = New Integer(29) {}
            For k = 1 To 29
                With COMPDATA.ToolboxData(k)
                    If .Position < 0 And VERSION.IsJctTypeValidForApp(k) = True Then
                        ' A negative position is turned into a slot number, so Position -3 goes to
                        ' slot 3. Slots 1 to NumNotUsed are then read, the same way as for used
                        ' tools.
                        Index = -(.Position)
                        ToolsUsedArray(Index) = k
                        IconUsedArray(Index) = .UserDefaultIcon
                        RotationUsedArray(Index) = .UserDefaultRotation
                        ColorUsedArray(Index) = System.Drawing.ColorTranslator.ToOle(.UserDefaultColor)
                    End If
                End With
            Next k
            ToolsUsed = "ToolsNotUsed="
            For k = 1 To NumNotUsed
                If k > 1 Then ToolsUsed = ToolsUsed & ","
                ToolsUsed = ToolsUsed & CommonStrings.ToSTR(ToolsUsedArray(k))
            Next k
            ToolsUsed = ToolsUsed & ""
            PrintLine(FileNum, ToolsUsed)

            ToolsUsed = "ToolsNotUsedIcons="
            For k = 1 To NumNotUsed
                If k > 1 Then ToolsUsed = ToolsUsed & ","
                ToolsUsed = ToolsUsed & CommonStrings.ToSTR(IconUsedArray(k))
            Next k
            ToolsUsed = ToolsUsed & ""
            PrintLine(FileNum, ToolsUsed)

            ToolsUsed = "ToolsNotUsedIconRotation="
            For k = 1 To NumNotUsed
                If k > 1 Then ToolsUsed = ToolsUsed & ","
                ToolsUsed = ToolsUsed & CommonStrings.ToSTR(RotationUsedArray(k))
            Next k
            ToolsUsed = ToolsUsed & ""
            PrintLine(FileNum, ToolsUsed)

            ToolsUsed = "ToolsNotUsedIconColor="
            For k = 1 To NumNotUsed
                If k > 1 Then ToolsUsed = ToolsUsed & ","
                ToolsUsed = ToolsUsed & CommonStrings.ToSTR(ColorUsedArray(k))
            Next k
            ToolsUsed = ToolsUsed & ""
            PrintLine(FileNum, ToolsUsed)
        End If

        ' Both shortcut settings are read from toolbox entry 1 only and are written as integers
        ' through CInt.
        PrintLine(FileNum, "ShowShortcutButton=" & CInt(COMPDATA.ToolboxData(1).ShowShortcutButton))
        PrintLine(FileNum, "ShowShortcutLabel=" & CInt(COMPDATA.ToolboxData(1).ShowShortcutLabel))
    End Sub

End Module
