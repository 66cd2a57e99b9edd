' Reads workspace display preferences one named property at a time into the shared WorkspacePref
' structure, applies the grid, snap and pipe draw modes, and writes selected settings back to the
' INI file. WorkspacePrefRead fetches each value through GetInputLine, turns OLE color integers
' into Colors, and resets out-of-range numbers to defaults. Its AllRequired argument decides
' whether a missing property stops the read. Write_INI_Database rebuilds the INI file through a
' temp file, copying the lines outside the database section and regenerating that section with
' SaveDBConnects. The three small writers each update one key with WritePrivateProfileString and
' show an error message when it returns zero.
Option Compare Text
Option Strict Off
Option Explicit On

Imports ArrowGlobals.Constants
Imports EventLog = AFTEL.EventLog
Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports System.Diagnostics
Imports ArrowGlobals
Imports ArrowGlobals.Structures
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms
Imports System.Data.SqlClient
Imports System.Reflection

Partial Module IOFILES

#Region "   Import/Export"

    ''' <summary>
    ''' GetInputLine sets count for each property name, and a count of 0 means the property was not
    ''' found. When AllRequired is nonzero, the first missing gated property ends the sub at once,
    ''' so fields read before it keep their new values and later ones keep their old values. When
    ''' AllRequired is 0, missing properties leave the current WorkspacePref values in place as
    ''' defaults.
    ''' </summary>
    Public Sub WorkspacePrefRead(ByRef AllRequired As Integer, ByRef ErrLocation As String)
        '------------------------------------------------------------------------
        'PURPOSE: Process data for workspace preferences
        '------------------------------------------------------------------------
        Dim IOString As String
        Dim count As Integer
        Dim index As Integer
        Dim MaxCount As Integer
        Dim HoldString As String
        Dim PropertyName As String
        Dim PrevPref As WorkspaceInfo
        ' Bounds are 0 to 4. GetSingleArray is asked to fill indices 1 to 4, so slot 0 is not read
        ' here.
        Dim SingleArray(4) As Single

        ' count is zeroed before the first lookup so each test below only reflects what
        ' GetInputLine reports.
        count = 0
        ErrLocation = ""

        'allow for missing workspace properties
        PropertyName = "JunctionLabelColor"
        GetInputLine(PropertyName, count, IOString, ErrLocation)
        If count = 0 And AllRequired <> 0 Then Exit Sub
        ' FromOle reads the integer as an OLE color with red in the low byte, so a stored value of
        ' 255 gives pure red.
        If (count > 0) Then WorkspacePref.JctLabelColor = ColorTranslator.FromOle(CommonNumbers.CInteger(IOString, False))
        PropertyName = "PipeLabelColor"
        GetInputLine(PropertyName, count, IOString, ErrLocation)
        If count = 0 And AllRequired <> 0 Then Exit Sub
        If (count > 0) Then WorkspacePref.PipeLabelColor = ColorTranslator.FromOle(CommonNumbers.CInteger(IOString, False))
        PropertyName = "PipeColor"
        GetInputLine(PropertyName, count, IOString, ErrLocation)
        If count = 0 And AllRequired <> 0 Then Exit Sub
        If (count > 0) Then WorkspacePref.PipeColor = ColorTranslator.FromOle(CommonNumbers.CInteger(IOString, False))
        PropertyName = "SelectColor"
        GetInputLine(PropertyName, count, IOString, ErrLocation)
        If count = 0 And AllRequired <> 0 Then Exit Sub
        If (count > 0) Then WorkspacePref.SelectColor = ColorTranslator.FromOle(CommonNumbers.CInteger(IOString, False))
        PropertyName = "WorkspaceColor"
        GetInputLine(PropertyName, count, IOString, ErrLocation)
        If count = 0 And AllRequired <> 0 Then Exit Sub
        If (count > 0) Then WorkspacePref.WorkspaceBaseColor = ColorTranslator.FromOle(CommonNumbers.CInteger(IOString, False))

        'copy base color to all level colors
        WorkspacePref.WorkspaceChildColor = WorkspacePref.WorkspaceBaseColor
        ' These defaults are set after WorkspaceColor is read and before the per-level colors are
        ' read. A file without the level entries therefore shows every level in the base color,
        ' while any level entry that is present overrides its default.
        WorkspacePref.WorkspaceGrandChildColor = WorkspacePref.WorkspaceBaseColor
        WorkspacePref.WorkspaceGen3Color = WorkspacePref.WorkspaceBaseColor
        WorkspacePref.WorkspaceGen4Color = WorkspacePref.WorkspaceBaseColor
        WorkspacePref.WorkspaceOptimizedColor = WorkspacePref.WorkspaceBaseColor

        PropertyName = "WorkspaceChildColor"
        GetInputLine(PropertyName, count, IOString, ErrLocation)
        If count = 0 And AllRequired <> 0 Then Exit Sub
        If (count > 0) Then WorkspacePref.WorkspaceChildColor = ColorTranslator.FromOle(CommonNumbers.CInteger(IOString, False))
        PropertyName = "WorkspaceGrandChildColor"
        GetInputLine(PropertyName, count, IOString, ErrLocation)
        If count = 0 And AllRequired <> 0 Then Exit Sub
        If (count > 0) Then WorkspacePref.WorkspaceGrandChildColor = ColorTranslator.FromOle(CommonNumbers.CInteger(IOString, False))
        PropertyName = "WorkspaceGen3Color"
        GetInputLine(PropertyName, count, IOString, ErrLocation)
        If count = 0 And AllRequired <> 0 Then Exit Sub
        If (count > 0) Then WorkspacePref.WorkspaceGen3Color = ColorTranslator.FromOle(CommonNumbers.CInteger(IOString, False))
        PropertyName = "WorkspaceGen4Color"
        GetInputLine(PropertyName, count, IOString, ErrLocation)
        If count = 0 And AllRequired <> 0 Then Exit Sub
        If (count > 0) Then WorkspacePref.WorkspaceGen4Color = ColorTranslator.FromOle(CommonNumbers.CInteger(IOString, False))
        PropertyName = "WorkspaceOptimizedColor"
        GetInputLine(PropertyName, count, IOString, ErrLocation)
        If count = 0 And AllRequired <> 0 Then Exit Sub
        If (count > 0) Then WorkspacePref.WorkspaceOptimizedColor = ColorTranslator.FromOle(CommonNumbers.CInteger(IOString, False))
        PropertyName = "WorkspaceGridColor"
        GetInputLine(PropertyName, count, IOString, ErrLocation)
        If count = 0 And AllRequired <> 0 Then Exit Sub
        If (count > 0) Then WorkspacePref.GridColor = ColorTranslator.FromOle(CommonNumbers.CInteger(IOString, False))
        PropertyName = "UndefinedColor"
        GetInputLine(PropertyName, count, IOString, ErrLocation)
        If count = 0 And AllRequired <> 0 Then Exit Sub
        If (count > 0) Then WorkspacePref.UndefinedColor = ColorTranslator.FromOle(CommonNumbers.CInteger(IOString, False))
        PropertyName = "ClosedJctColor"
        GetInputLine(PropertyName, count, IOString, ErrLocation)
        If count = 0 And AllRequired <> 0 Then Exit Sub
        If (count > 0) Then WorkspacePref.ClosedJctColor = ColorTranslator.FromOle(CommonNumbers.CInteger(IOString, False))
        PropertyName = "GridSize"
        GetInputLine(PropertyName, count, IOString, ErrLocation)
        If count = 0 And AllRequired <> 0 Then Exit Sub
        If (count > 0) Then WorkspacePref.GridSizeIndex = CommonNumbers.CInteger(IOString, False)
        PropertyName = "GridShow"
        GetInputLine(PropertyName, count, IOString, ErrLocation)
        If count = 0 And AllRequired <> 0 Then Exit Sub
        If (count > 0) Then WorkspacePref.ShowGrid = CommonNumbers.CBoolean(IOString)
        ' At this point count still holds the GridShow lookup, so this flag records whether
        ' GridShow was absent, not whether GridLineStyle was.
        Dim MissingGridLineStyle As Boolean = False
        If count = 0 Then MissingGridLineStyle = True
        PropertyName = "GridLineStyle"
        GetInputLine(PropertyName, count, IOString, ErrLocation)
        If count = 0 And AllRequired <> 0 Then Exit Sub
        If (count > 0) Then WorkspacePref.GridLineStyle = CommonNumbers.CInteger(IOString, False)

        ' When GridShow is absent, the sign of GridLineStyle decides visibility. For example,
        ' style 2 gives ShowGrid True and keeps style 2, and style -1 gives ShowGrid False and
        ' stores style 0. When GridShow is present, a negative style is only clamped to 0.
        If MissingGridLineStyle Then
            If WorkspacePref.GridLineStyle >= 0 Then
                WorkspacePref.ShowGrid = True
            Else
                WorkspacePref.ShowGrid = False
                WorkspacePref.GridLineStyle = 0
            End If
        Else
            If WorkspacePref.GridLineStyle < 0 Then WorkspacePref.GridLineStyle = 0
        End If

        PropertyName = "GridOn"
        GetInputLine(PropertyName, count, IOString, ErrLocation)
        If count = 0 And AllRequired <> 0 Then Exit Sub
        ' The snap state is applied directly from the GridOn value rather than stored first.
        If (count > 0) Then SetSnapToState(CommonNumbers.CInteger(IOString, False))
        ' A grid size index below 1 is replaced by 2, and snapping is forced off, overriding any
        ' GridOn value just applied.
        If WorkspacePref.GridSizeIndex < 1 Then
            WorkspacePref.GridSizeIndex = 2
            WorkspacePref.SnapToGrid = 0
            SetSnapToState(WorkspacePref.SnapToGrid)
        End If
        ' Grid visibility and view settings are pushed to the diagram here, mid-read. Properties
        ' read after this point are not part of this UpdateViewSettings call.
        SetShowGrid(WorkspacePref.ShowGrid, True)
        UpdateViewSettings(WorkspacePref, GlobalMod.FORMWorkspace.DiagramWS, PrevPref, True)
        PropertyName = "Pipe Thickness"
        GetInputLine(PropertyName, count, IOString, ErrLocation)
        If count = 0 And AllRequired <> 0 Then Exit Sub
        If (count > 0) Then WorkspacePref.PipeLineThickness = CommonNumbers.CInteger(IOString, False)
        PropertyName = "Vary Thickness"
        GetInputLine(PropertyName, count, IOString, ErrLocation)
        If count = 0 And AllRequired <> 0 Then Exit Sub
        If (count > 0) Then WorkspacePref.VaryThickness = CommonNumbers.CInteger(IOString, False)

        PropertyName = "Thickness Parameters"
        GetInputLine(PropertyName, count, IOString, ErrLocation)
        If count = 0 And AllRequired <> 0 Then Exit Sub
        If (count > 0) Then
            MaxCount = 4
            ErrLocation = "Thickness Parameters"

            ' The text is parsed into up to four singles at indices 1 to 4. A positive index makes
            ' the sub return with ErrLocation left as "Thickness Parameters" and DiaThickValues
            ' unchanged.
            GetSingleArray(IOString, 1, MaxCount, SingleArray, index, ErrLocation)
            If index > 0 Then Exit Sub
            ' The four values fill the 2 by 2 table row by row: values 1 and 2 go to row 1, values
            ' 3 and 4 go to row 2. For example, "1,2,10,8" gives row 2 a difference of -2, which
            ' turns a VaryThickness of 2 into 0.
            WorkspacePref.DiaThickValues(1, 1) = SingleArray(1)
            WorkspacePref.DiaThickValues(1, 2) = SingleArray(2)
            WorkspacePref.DiaThickValues(2, 1) = SingleArray(3)
            WorkspacePref.DiaThickValues(2, 2) = SingleArray(4)

            'NOTE: make sure that if the second value of the max diameter (field 2,2) is <= the min value
            ' (field 2,1) and varying thickness is set (2), set varying thickness to none (0)
            If WorkspacePref.DiaThickValues(2, 2) - WorkspacePref.DiaThickValues(2, 1) <= 0 And WorkspacePref.VaryThickness = 2 Then
                WorkspacePref.VaryThickness = 0
            End If

        End If

        PropertyName = "Thick Units"
        GetInputLine(PropertyName, count, IOString, ErrLocation)
        If count = 0 And AllRequired <> 0 Then Exit Sub
        If (count > 0) Then WorkspacePref.DiaThickUnits = IOString
        PropertyName = "Closed Pipe Style"
        GetInputLine(PropertyName, count, IOString, ErrLocation)
        If count = 0 And AllRequired <> 0 Then Exit Sub
        If (count > 0) Then WorkspacePref.ClosedPipeStyle = CommonNumbers.CInteger(IOString, False)
        PropertyName = "Junction Size"
        GetInputLine(PropertyName, count, IOString, ErrLocation)
        If count = 0 And AllRequired <> 0 Then Exit Sub
        If (count > 0) Then WorkspacePref.JunctionIconSize = CommonNumbers.CInteger(IOString, False)
        ' The font properties are not checked against count or AllRequired, so a Font is always
        ' rebuilt from whatever name and size text GetInputLine leaves in IOString.
        PropertyName = "Workspace Font Name"
        GetInputLine(PropertyName, count, IOString, ErrLocation)
        ' The name is kept aside because the next GetInputLine call overwrites IOString with the
        ' size.
        HoldString = IOString
        PropertyName = "Workspace Font Size"
        GetInputLine(PropertyName, count, IOString, ErrLocation)
        WorkspacePref.WkspFont = New Font(HoldString, CommonNumbers.CSingle(IOString, True, False))
        PropertyName = "Workspace Font Bold"
        GetInputLine(PropertyName, count, IOString, ErrLocation)
        With WorkspacePref
            ' A stored 0 clears only the Bold bit and any other integer sets it; the other style
            ' bits carry over from the current font. For example, an Italic font with a bold value
            ' of 1 becomes Italic Or Bold.
            .WkspFont = New Font(.WkspFont, If(CommonNumbers.CInteger(IOString, False) = 0, .WkspFont.Style And (Not FontStyle.Bold), .WkspFont.Style Or FontStyle.Bold))
        End With
        PropertyName = "Workspace Font Italic"
        GetInputLine(PropertyName, count, IOString, ErrLocation)
        With WorkspacePref
            ' Built from the font produced by the bold step, so both flags combine into a single
            ' style.
            .WkspFont = New Font(.WkspFont, If(CommonNumbers.CInteger(IOString, False) = 0, .WkspFont.Style And (Not FontStyle.Italic), .WkspFont.Style Or FontStyle.Italic))
        End With
        PropertyName = "Reverse CTRL"
        GetInputLine(PropertyName, count, IOString, ErrLocation)
        If count = 0 And AllRequired <> 0 Then Exit Sub
        If (count > 0) Then WorkspacePref.ReverseCTRL = CommonNumbers.CInteger(IOString, False)
        PropertyName = "Use Shift For Labels"
        GetInputLine(PropertyName, count, IOString, ErrLocation)
        If count = 0 And AllRequired <> 0 Then Exit Sub
        If (count > 0) Then WorkspacePref.UseShiftForLabelDrags = CommonNumbers.CInteger(IOString, False)
        PropertyName = "ShowNameNumber"
        GetInputLine(PropertyName, count, IOString, ErrLocation)
        If count = 0 And AllRequired <> 0 Then Exit Sub
        If (count > 0) Then WorkspacePref.ShowNameNum = CommonNumbers.CInteger(IOString, False)
        PropertyName = "JunctionLableLocation"
        GetInputLine(PropertyName, count, IOString, ErrLocation)
        If count = 0 And AllRequired <> 0 Then Exit Sub
        If (count > 0) Then WorkspacePref.JctLabelLoc = CommonNumbers.CInteger(IOString, False)
        PropertyName = "JunctionIconStyle"
        GetInputLine(PropertyName, count, IOString, ErrLocation)
        If count = 0 And AllRequired <> 0 Then Exit Sub
        If (count > 0) Then WorkspacePref.JctIconStyle = CommonNumbers.CInteger(IOString, False)
        PropertyName = "AutoIncPipe"
        GetInputLine(PropertyName, count, IOString, ErrLocation)
        If count = 0 And AllRequired <> 0 Then Exit Sub
        If (count > 0) Then WorkspacePref.AutoIncPipeLabel = CommonNumbers.CInteger(IOString, False)
        PropertyName = "AutoIncJct"
        GetInputLine(PropertyName, count, IOString, ErrLocation)
        If count = 0 And AllRequired <> 0 Then Exit Sub
        If (count > 0) Then WorkspacePref.AutoIncJctLabel = CommonNumbers.CInteger(IOString, False)
        PropertyName = "PipeArrow"
        GetInputLine(PropertyName, count, IOString, ErrLocation)
        If count = 0 And AllRequired <> 0 Then Exit Sub
        ' A missing PipeArrow defaults to 150. The value is then normalized: negatives, 1 to 124,
        ' and anything above 500 all become 150. For example, 100 becomes 150, while 0, 125 and
        ' 500 are kept as read.
        If (count > 0) Then WorkspacePref.ArrowsOnPipes = CommonNumbers.CInteger(IOString, False) Else WorkspacePref.ArrowsOnPipes = 150
        If WorkspacePref.ArrowsOnPipes < 0 Then
            WorkspacePref.ArrowsOnPipes = 150
        ElseIf WorkspacePref.ArrowsOnPipes > 0 And WorkspacePref.ArrowsOnPipes < 125 Then
            WorkspacePref.ArrowsOnPipes = 150
        ElseIf WorkspacePref.ArrowsOnPipes > 500 Then
            WorkspacePref.ArrowsOnPipes = 150
        End If
        PropertyName = "ReverseSelectBehavior"
        GetInputLine(PropertyName, count, IOString, ErrLocation)
        If count = 0 And AllRequired <> 0 Then Exit Sub
        If (count > 0) Then WorkspacePref.ReverseSelectBehavior = CommonNumbers.CInteger(IOString, False)
        PropertyName = "Popup"
        GetInputLine(PropertyName, count, IOString, ErrLocation)
        If count = 0 And AllRequired <> 0 Then Exit Sub
        If (count > 0) Then WorkspacePref.Popup = CommonNumbers.CBoolean(IOString)
        PropertyName = "AutoAdjust"
        GetInputLine(PropertyName, count, IOString, ErrLocation)
        If count = 0 And AllRequired <> 0 Then Exit Sub
        If (count > 0) Then WorkspacePref.AutoAdjust = CommonNumbers.CBoolean(IOString)
        PropertyName = "BackgroundPictureScaling"
        GetInputLine(PropertyName, count, IOString, ErrLocation)
        If count = 0 And AllRequired <> 0 Then Exit Sub
        If (count > 0) Then WorkspacePref.BackgroundPictureScaling = CommonNumbers.CSingle(IOString, True, False)
        ' A scale of zero or less, whether read from the file or left over when the entry is
        ' missing, is replaced by 1.
        If WorkspacePref.BackgroundPictureScaling <= 0 Then WorkspacePref.BackgroundPictureScaling = 1
        PropertyName = "OrthogonalGridOnly"
        GetInputLine(PropertyName, count, IOString, ErrLocation)
        If count = 0 And AllRequired <> 0 Then Exit Sub
        ' The value stored under the OrthogonalGridOnly key is used as the PipeDrawMode enum
        ' value.
        If (count > 0) Then WorkspacePref.PipeDrawMode = CommonNumbers.CInteger(IOString, False)
        'check for isometric or orthogonal mode forced on
        'NOTE: make sure the designer only allows setting one of these forced modes
        If WorkspacePref.PipeDrawMode = PipeDrawModeEnum.Isometric Then
            ' Isometric turns the isometric state on, Orthogonal turns the orthogonal state on,
            ' and any other mode turns the orthogonal state off.
            SetIsometricState(True, True)
        ElseIf WorkspacePref.PipeDrawMode = PipeDrawModeEnum.Orthogonal Then
            SetOrthogonalState(True, True)
        Else
            SetOrthogonalState(False, True)
        End If

        ' Not works bitwise on an Integer, so this condition is false only when AllRequired is -1.
        ' Values of 0 and 1 give -1 and -2 and both clear ErrLocation.
        If Not AllRequired Then ErrLocation = ""
    End Sub

    ''' <summary>
    ''' The database section is replaced by streaming the INI file into a temp file and then copying
    ''' the temp file back. The text before the section, the regenerated section, and the text after
    ''' it are written in that order, so the steps below must not be reordered.
    ''' </summary>
    Public Sub Write_INI_Database()
        '-------------------------------------------------------------------------------------------
        ' PURPOSE: Copy every line from old INI file to new INI file
        '           until database configuration.   Replace database section with new database config.
        '           copy the temp file over the INI file and delete the temp file
        '-------------------------------------------------------------------------------------------

        Dim FileNameOutput As Integer
        Dim LineIN As String

        Dim FileNameInput As Integer

        ' Put the database configuration in the INI file
        Dim TempstrINIFilepath As String = GetTempFileName(CPathObj.pathtypeEnum.pathtypeINIFile)
        ' Write every line to temp INI path until database connection
        FileNameOutput = FreeFile()
        FileOpen(FileNameOutput, TempstrINIFilepath, OpenMode.Output)

        ' Read every line from INI path until database connection and write to temp INI file.
        FileNameInput = FreeFile()
        ' The source INI is opened for shared reading only, because all writing goes to the temp
        ' file until the final copy.
        FileOpen(FileNameInput, INI_FileName, OpenMode.Input, OpenAccess.Read, OpenShare.Shared)

        ' if database information does not exist, create a database connection string.
        LineIN = ""
        ' Each line is trimmed and copied, including the header line when it is found. Option
        ' Compare Text makes the header match case-insensitive.
        Do Until LineIN = "[Database Connections]" Or EOF(FileNameInput)
            LineIN = LineInput(FileNameInput)
            LineIN = Trim(LineIN)
            PrintLine(FileNameOutput, LineIN)
        Loop
        ' Reaching end of file without the header means the whole file was copied, so a blank line
        ' and a new header are appended before the connections are written.
        If LineIN <> "[Database Connections]" Then
            PrintLine(FileNameOutput, " ")
            PrintLine(FileNameOutput, "[Database Connections]")
        End If
        ' write new database connections to file.
        SaveDBConnects(FileNameOutput)
        ' write spaces for the next section, skip until next section is read from the database section of INI file
        PrintLine(FileNameOutput, " ")
        LineIN = ""
        ' Lines of the old database section are read and discarded until the next line that starts
        ' with "[". These lines are not trimmed, so only a bracket in the first column ends the
        ' skip. If no later section exists, everything after the old header is dropped.
        Do Until Not (String.IsNullOrEmpty(LineIN)) AndAlso LineIN.Substring(0, 1) = "[" Or EOF(FileNameInput)
            LineIN = LineInput(FileNameInput)
        Loop

        ' The next section's header was consumed by the skip loop, so it is written here before
        ' the rest of the file is copied.
        If Not String.IsNullOrEmpty(LineIN) AndAlso LineIN.Substring(0, 1) = "[" Then
            PrintLine(FileNameOutput, LineIN)

            ' read and write until EOF
            LineIN = ""
            ' The remaining lines are copied trimmed, as in the first copy loop.
            Do While Not EOF(FileNameInput)
                LineIN = LineInput(FileNameInput)
                LineIN = Trim(LineIN)
                PrintLine(FileNameOutput, LineIN)
            Loop
        End If
        ' close the file so it can be copied
        FileClose(FileNameOutput)
        ' Both files are closed before FileCopy so that the temp file's contents are flushed and
        ' the INI file is released.
        FileClose(FileNameInput)

        '' Copy the temp INI file to the real one.
        FileCopy(TempstrINIFilepath, INI_FileName)
        ' The temp file is deleted only after it has overwritten the INI file, and the backup is
        ' made from the rewritten file.
        Kill(TempstrINIFilepath)
        BackupFile(CPathObj.pathtypeEnum.pathtypeINIFile)


    End Sub

#End Region

    ''' <summary>
    ''' Writes LockAfterRun in the General Preferences section as the text produced by
    ''' CBooleanWrite. WritePrivateProfileString returns 0 on failure, which triggers the error
    ''' message.
    ''' </summary>
    Public Sub Write_INI_SizingPanelLock()
        'write sizing panel lock settings to ini file
        Dim TempString As String
        Dim retval As Integer

        ' The INI file is updated in place with the single key, with no temp file or backup step.
        retval = WritePrivateProfileString("General Preferences", "LockAfterRun", CommonNumbers.CBooleanWrite(GeneralPref.LockAfterRun), INI_FileName)

        If retval = 0 Then
            TempString = "Updating Sizing panel lock in INI file failed - this is typically caused by a write protected file."
            ShowMessage(TempString, MessageBoxButtons.OK, MessageBoxIcon.Error, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Writes the Highlight key in General Preferences from GeneralPref.HighlightRequired,
    ''' reporting a zero return from WritePrivateProfileString as a failed write.
    ''' </summary>
    Public Sub Write_INI_Highlight()
        'write form highlight ini file
        Dim TempString As String
        Dim retval As Integer

        retval = WritePrivateProfileString("General Preferences", "Highlight", CommonNumbers.CBooleanWrite(GeneralPref.HighlightRequired), INI_FileName)

        If retval = 0 Then
            TempString = "Updating Highlight in INI file failed - this is typically caused by a write protected file."
            ShowMessage(TempString, MessageBoxButtons.OK, MessageBoxIcon.Error, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Writes AutoShowGraphGuide in the Guide Settings section, using the same zero-return failure
    ''' check and message pattern as the other single-key writers.
    ''' </summary>
    Public Sub Write_INI_AutoShowGraphGuide()

        'write forced open graph guide state to ini file
        Dim TempString As String
        Dim retval As Integer

        retval = WritePrivateProfileString("Guide Settings", "AutoShowGraphGuide", CommonNumbers.CBooleanWrite(GuideSettings.AutoShowGraphGuide), INI_FileName)

        If retval = 0 Then
            TempString = "Updating Show Grpah Guide in INI file failed - this is typically caused by a write protected file."
            ShowMessage(TempString, MessageBoxButtons.OK, MessageBoxIcon.Error, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
        End If

    End Sub

End Module
