Option Compare Text
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Math
Imports System
Imports System.IO
Imports Microsoft.VisualBasic.FileIO
Imports System.Windows.Forms
Imports DevExpress.XtraSpreadsheet
Imports DevExpress.Spreadsheet

Partial Module IOFILES
#Region "Visual Reports"

    ''' <summary>
    ''' Loads one parameter group for one report mode from its "VR" line. Returns False when the
    ''' line is absent and AllRequired is set, or when its ID list fails to parse. Otherwise it
    ''' returns True, and an absent line leaves the group arrays unchanged.
    ''' </summary>
    Friend Function ReadVRGroupParametersFromFileAndLoadVRObj(ByRef LocalVRDataUDT As VisualPrefInfo, ByVal GroupEnum As VisualOptionsForm.OutputParamGroupEnum, ByVal GroupName As String, ByVal NUM_PARAMS As Integer, ByVal VRMode As VRModeEnum, ByVal AllRequired As Boolean) As Boolean
        'NEED TO KEEP THIS BECAUSE VISUAL REPORTS CAN BE SELECTED BUT NOT GRAPHS/TABLES
        Dim DataLine As String
        Dim NumInputs As Integer
        Dim rtn As Integer
        Dim RequiredKeyword As String
        Dim LineID As String
        Dim LineSuffix As String
        Dim ParamUnitsLine As String
        ' Index 0 is unused. Order(1) holds the count, and IDs run from Order(2) to
        ' Order(numorders).
        Dim Order() As Integer = New Integer(100) {}
        Dim Units() As String = New String(100) {}
        Dim numorders As Integer
        Dim id As Integer

        ReadVRGroupParametersFromFileAndLoadVRObj = True

        'get pointer to arrays
        Dim NumParamGroupArray() As Integer = LocalVRDataUDT.GetVRNumGroupArray(GroupEnum)
        Dim ParamIDGroupArray(,) As Integer = LocalVRDataUDT.GetVRParamIDGroupArray(GroupEnum)
        Dim ParamUnitsGroupArray(,) As String = LocalVRDataUDT.GetVRUnitsGroupArray(GroupEnum)
        Dim OpParamGroup() As COutputParam = VisualOptionsForm.GetOutputParamGroupFromGroupNumber(GroupEnum)
        Dim SectionString As String = ""

        'get specifier text based on VRMode
        Select Case VRMode
            ' id selects the first index of the group arrays: 0 input, 1 steady output, 2
            ' transient output.
            Case VRModeEnum.ModeInput
                LineSuffix = "Input"
                id = 0
            Case VRModeEnum.ModeSteadyOutput
                LineSuffix = "Output"
                id = 1
            Case VRModeEnum.ModeTransientOutput
                LineSuffix = "Output"
                SectionString = "Transient"
                id = 2
        End Select

        ' The transient key puts "Transient" between "VR" and the group name, giving "VRTransient"
        ' & GroupName & "Output".
        LineID = "VR" & SectionString & GroupName & LineSuffix
        Call GetInputLine(LineID, NumInputs, DataLine, RequiredKeyword)
        If NumInputs = 0 And AllRequired Then
            ReadVRGroupParametersFromFileAndLoadVRObj = False
            Exit Function
        ElseIf NumInputs > 0 Then
            'get parameter IDs
            numorders = -1
            RequiredKeyword = "Visual Report " & SectionString & GroupName & LineSuffix & "Data Order"
            Call GetIntArray(DataLine, 1, numorders, Order, rtn, RequiredKeyword, False)
            If rtn > 0 Then
                ReadVRGroupParametersFromFileAndLoadVRObj = False
                Exit Function
            End If

            'get units
            LineID = "VR" & SectionString & GroupName & LineSuffix & "Units"
            Call GetInputLine(LineID, NumInputs, ParamUnitsLine, RequiredKeyword)
            Dim useDefaults As Boolean
            If NumInputs = 0 Then
                useDefaults = True
            Else
                useDefaults = False
                ' The units line is read with the same count as the ID line, so Units(i) belongs
                ' to Order(i). Any parse failure sends every unit to "None".
                Call GetStringArray(ParamUnitsLine, 1, numorders, Units, rtn, RequiredKeyword)
                If rtn > 0 Then
                    useDefaults = True
                End If
            End If

            'put info in UDT
            NumParamGroupArray(id) = Order(1)
            Dim NumSkipped As Integer = 0 'used if an undefined/undefinable id is encountered
            For i As Integer = 2 To numorders
                Dim ParamID As Integer
                If (id = 2) Then
                    ' Transient IDs may carry a sign. Only the magnitude is range-checked, and the
                    ' signed value is what gets stored.
                    ParamID = Math.Abs(Order(i))
                Else
                    ParamID = Order(i)
                End If
                If ParamID < 1 Or ParamID > NUM_PARAMS Then
                    'undefined or undefinable parameter id
                    NumSkipped += 1
                Else
                    'check the display status of the found parameter object -- determine if the project requires it
                    If OpParamGroup(ParamID).DisplayStatus < 0 Then
                        'parameter object display status is negative meaning that is cannot be selected in this project
                        NumSkipped += 1
                    Else 'we found a selected parameter and can be used in this project
                        ' Kept IDs are packed from position 1 up, closing the gaps left by skipped
                        ' ones. Example: Order(1..4) = 3, 5, 0, 7 stores 5 at 1 and 7 at 2, and
                        ' the count becomes 3 - 1 = 2.
                        ParamIDGroupArray(id, i - 1 - NumSkipped) = Order(i)
                        If useDefaults Then
                            ParamUnitsGroupArray(id, i - 1 - NumSkipped) = "None"
                        Else
                            ParamUnitsGroupArray(id, i - 1 - NumSkipped) = Units(i)
                        End If
                    End If
                End If
            Next
            If NumSkipped > 0 Then
                NumParamGroupArray(id) -= NumSkipped
            End If
        End If
    End Function

    ''' <summary>
    ''' Same layout as the parameter reader, but IDs are checked against the constraint sets of the
    ''' chosen type and are not made positive for transient mode. Returns True whenever the ID list
    ''' parses, including when the line is absent and AllRequired is off.
    ''' </summary>
    Friend Function ReadVRDesignRequirementsFromFileAndLoadVRObj(ByRef LocalVRDataUDT As VisualPrefInfo, ByVal DRType As VisualOptionsForm.DesignRequirementTypeEnum, ByVal VRMode As VRModeEnum, ByVal AllRequired As Boolean) As Boolean
        Dim DataLine As String
        Dim NumInputs As Integer
        Dim rtn As Integer
        Dim LineSuffix As String
        Dim RequiredKeyword As String
        Dim LineID As String
        Dim DRObj As CConstraintManager
        Dim Order(100) As Integer
        Dim numorders As Integer
        Dim index As Integer
        Dim NumSkipped As Integer
        Dim CompID As Integer 'index of constraint applied to component
        Dim SectionString As String = ""
        Dim NumComps() As Integer
        Dim CompIDs(,) As Integer

        'get specifier text based on VRMode
        Select Case VRMode
            Case VRModeEnum.ModeInput
                LineSuffix = "Input"
                index = 0
            Case VRModeEnum.ModeSteadyOutput
                LineSuffix = "Output"
                index = 1
            Case VRModeEnum.ModeTransientOutput
                LineSuffix = "Output"
                SectionString = "Transient"
                index = 2
        End Select

        'get required data based on DRType
        Select Case DRType
            Case VisualOptionsForm.DesignRequirementTypeEnum.DesReqsPipes
                LineID = "PipeDR"
                NumComps = LocalVRDataUDT.NumPipeDesignRequirements
                CompIDs = LocalVRDataUDT.PipeDesignRequirements
                DRObj = Optimization.PipeConstraints
            Case VisualOptionsForm.DesignRequirementTypeEnum.DesReqsJcts
                LineID = "JctDR"
                NumComps = LocalVRDataUDT.NumJctDesignRequirements
                CompIDs = LocalVRDataUDT.JctDesignRequirements
                DRObj = Optimization.JctConstraints
            Case VisualOptionsForm.DesignRequirementTypeEnum.DesReqsPmps
                LineID = "PumpDR"
                NumComps = LocalVRDataUDT.NumPumpDesignRequirements
                CompIDs = LocalVRDataUDT.PumpDesignRequirements
                DRObj = Optimization.PumpConstraints
            Case VisualOptionsForm.DesignRequirementTypeEnum.DesReqsValves
                LineID = "ValveDR"
                NumComps = LocalVRDataUDT.NumValveDesignRequirements
                CompIDs = LocalVRDataUDT.ValveDesignRequirements
                DRObj = Optimization.CVConstraints
        End Select

        Dim InputLineID As String = "VR" & SectionString & LineID & LineSuffix
        Call GetInputLine(InputLineID, NumInputs, DataLine, RequiredKeyword)

        If NumInputs = 0 And AllRequired Then
            ReadVRDesignRequirementsFromFileAndLoadVRObj = False
            Exit Function
        ElseIf NumInputs > 0 Then
            'get parameter IDs
            numorders = -1
            RequiredKeyword = "Visual Report " & SectionString & LineID & LineSuffix & "Data Order"
            Call GetIntArray(DataLine, 1, numorders, Order, rtn, RequiredKeyword, False)
            If rtn > 0 Then
                ReadVRDesignRequirementsFromFileAndLoadVRObj = False
                Exit Function
            End If

            'input array CompIDs(index, position) = constraint ID
            'index stores value (0,1,2) --> which has the type of constraint (Input, SS output, Trans Output)
            'input NumComps(index)  - this is the value from Order(1)
            NumComps(index) = Order(1)
            NumSkipped = 0
            For i As Integer = 2 To numorders
                CompID = Order(i)
                ' Valid IDs are 1 through NumConstraintSets. Anything else is dropped and counted
                ' so the stored count can be lowered.
                If CompID < 1 Or CompID > DRObj.NumConstraintSets Then
                    NumSkipped += 1
                Else
                    ' Same packing as for parameter groups: kept IDs start at position 1 with no
                    ' gaps.
                    CompIDs(index, i - 1 - NumSkipped) = Order(i)
                End If
            Next
            If NumSkipped > 0 Then
                NumComps(index) -= NumSkipped
            End If
        End If
        ReadVRDesignRequirementsFromFileAndLoadVRObj = True
    End Function

#End Region

#Region "INIFiles"
    ''' <summary>
    ''' Fills LocalUDT from the [Solution Preferences] section. If the heading is not found, an
    ''' error message is shown and defaults are loaded instead.
    ''' </summary>
    Public Sub Read_INI_SolutionPreferences(ByRef LocalUDT As SolutionInfo)
        Dim linetoget As String = "[Solution Preferences]"
        Dim rtn As Integer
        Dim FileRef As Integer
        Dim ErrTagline As String = "Opening " & INI_FileName
        Dim Msgstring As String
        Dim rv As Integer

        FileRef = FreeFile()
        Call FileOpen(FileRef, INI_FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
        Call LoadHeadingData(FileRef, linetoget, rtn, False, False)
        If rtn = 0 Then
            ErrTagline = "Can't find heading " & linetoget
            GoTo CantFind
        End If
        rv = 0
        Call ReadSolutionControlFromFile(LocalUDT, ErrTagline)
        If String.IsNullOrEmpty(ErrTagline) And rv <> 0 Then
            GoTo CantFind
        Else
            FileClose(FileRef)
        End If

        Exit Sub

CantFind:
        'If didn't find appropriate information in the file, something is wrong--set ALLInputs to ALLDefault
        'message string MsgString should be set
        If EOF(FileRef) = False Then
            Msgstring = "Error reading " & INI_FileName & " custom solution control preferences. "
            Msgstring += AFTAppName & " default solution control preferences were used." 'Vbcrlf is a return-linefeed combination
            If Not String.IsNullOrEmpty(ErrTagline) Then
                Msgstring += vbCrLf & ErrTagline 'Add the info from the file to the display of useful information
            End If
            Call ShowMessage(Msgstring, MessageBoxButtons.OK, MessageBoxIcon.Error, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing) 'don't alert/don't invoke MessageCode
            Call LoadSolutionCtrlPrefDefaults(LocalUDT)
        End If
        FileClose(FileRef)
    End Sub

    ''' <summary>
    ''' Same as the solution-preference reader, for [System Data Preferences].
    ''' </summary>
    Public Sub Read_INI_SystemDataPreferences(ByRef LocalUDT As SystemProperties)
        Dim linetoget As String = "[System Data Preferences]"
        Dim rtn As Integer
        Dim FileRef As Integer
        Dim ErrTagline As String = "Opening " & INI_FileName
        Dim Msgstring As String
        Dim rv As Integer

        FileRef = FreeFile()
        Call FileOpen(FileRef, INI_FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
        Call LoadHeadingData(FileRef, linetoget, rtn, False, False)
        If rtn = 0 Then
            ErrTagline = "Can't find heading " & linetoget
            GoTo CantFind
        End If
        rv = 0
        Call ReadSystemDataPrefFromFile(LocalUDT, ErrTagline)
        If Not (String.IsNullOrEmpty(ErrTagline)) And rv <> 0 Then
            GoTo CantFind
        Else
            FileClose(FileRef)
        End If

        Exit Sub

CantFind:
        'If didn't find appropriate information in the file, something is wrong--set ALLInputs to ALLDefault
        'message string MsgString should be set
        If EOF(FileRef) = False Then
            Msgstring = "Error reading " & INI_FileName & " custom system data preferences. "
            Msgstring += AFTAppName & " default system data preferences were used." 'Vbcrlf is a return-linefeed combination
            If Not String.IsNullOrEmpty(ErrTagline) Then
                Msgstring += vbCrLf & ErrTagline 'Add the info from the file to the display of useful information
            End If
            Call ShowMessage(Msgstring, MessageBoxButtons.OK, MessageBoxIcon.Error, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing) 'don't alert/don't invoke MessageCode
            Call LoadSystemDataATKFPrefDefaults(LocalUDT)
        End If
        FileClose(FileRef)
    End Sub

    Public Sub Read_INI_RuntimeEstimates()

    End Sub

    ''' <summary>
    ''' Rewrites [Solution Preferences] through a temp file. Lines before the heading and from the
    ''' next heading on are copied, the section body is regenerated, and the temp file then replaces
    ''' the INI file.
    ''' </summary>
    Public Sub Write_INI_SolutionPreferences()

        Dim NewFileRef As Integer
        Dim INIFileRef As Integer
        Dim linetoget As String
        Dim TempFile As String
        Dim tempstring As String

        'write code to create a copy of file and make sure items in that N file equal
        TempFile = GetTempFileName(CPathObj.pathtypeEnum.pathtypeINIFile)
        linetoget = "[Solution Preferences]"
        NewFileRef = FreeFile() 'new temp file
        FileOpen(NewFileRef, TempFile, OpenMode.Output)
        'open INI file
        INIFileRef = FreeFile() 'INI file
        FileOpen(INIFileRef, INI_FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
        'begin at the first line of the file - assume that the first heading parameter is weel known
        tempstring = ""
        ' Option Compare Text makes this heading match case-insensitive. Lines are trimmed first,
        ' so an indented heading still matches, and every copied line loses its surrounding
        ' blanks.
        While tempstring <> linetoget And Not EOF(INIFileRef)
            tempstring = LineInput(INIFileRef) 'read every line as a string and write it to the new file - we don't understand the line so just copy it over as found
            tempstring = tempstring.Trim()
            PrintLine(NewFileRef, tempstring)
        End While

        ' Ending the loop without the heading means it is absent, so a new section is appended
        ' after a blank line.
        If tempstring <> linetoget Then
            'if we looped throught the file but never find the heading - need to add a blank line then the linetoget
            PrintLine(NewFileRef, " ")
            PrintLine(NewFileRef, linetoget)
        End If

        'IS it always just writing newly generated or old information - so will not need to keep track as we write the file
        WriteSolutionControlToFile(NewFileRef)
        ' This blank line keeps the rewritten section apart from the next heading.
        PrintLine(NewFileRef, " ")
        'skip the old lines of this section until the next heading is found
        tempstring = ""
        ' Old lines of this section are dropped, not copied. The "[" test is on the untrimmed
        ' line, so a heading preceded by spaces is dropped with them.
        Do Until (Not String.IsNullOrEmpty(tempstring) AndAlso tempstring.Substring(0, 1) = "[") Or EOF(INIFileRef)
            '[ is at the beginning of every heading in .ini files
            tempstring = LineInput(INIFileRef)
        Loop
        If Not String.IsNullOrEmpty(tempstring) AndAlso tempstring.Substring(0, 1) = "[" Then
            PrintLine(NewFileRef, tempstring)

            'now copy over any other headings padded with blanks that are after this section
            tempstring = ""
            While Not EOF(INIFileRef)
                tempstring = LineInput(INIFileRef)
                tempstring = tempstring.Trim()
                PrintLine(NewFileRef, tempstring)
            End While
        End If

        ' Both files are closed before the copy so the temp output is flushed and the INI file is
        ' not held open while it is overwritten.
        FileClose(NewFileRef)
        FileClose(INIFileRef)

        'recopy new file over old file
        FileCopy(TempFile, INI_FileName)
        Kill(TempFile)

        BackupFile(CPathObj.pathtypeEnum.pathtypeINIFile)
    End Sub

    ''' <summary>
    ''' Same rewrite as for solution preferences, for [System Data Preferences].
    ''' </summary>
    Public Sub Write_INI_SystemDataPreferences()

        Dim NewFileRef As Integer
        Dim INIFileRef As Integer
        Dim linetoget As String
        Dim TempFile As String
        Dim tempstring As String

        'write code to create a copy of file and make sure items in that N file equal
        TempFile = GetTempFileName(CPathObj.pathtypeEnum.pathtypeINIFile)
        linetoget = "[System Data Preferences]"
        NewFileRef = FreeFile() 'new temp file
        FileOpen(NewFileRef, TempFile, OpenMode.Output)
        'open INI file
        INIFileRef = FreeFile() 'INI file
        FileOpen(INIFileRef, INI_FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
        'begin at the first line of the file - assume that the first heading parameter is weel known
        tempstring = ""
        While tempstring <> linetoget And Not EOF(INIFileRef)
            tempstring = LineInput(INIFileRef) 'read every line as a string and write it to the new file - we don't understand the line so just copy it over as found
            tempstring = tempstring.Trim()
            PrintLine(NewFileRef, tempstring)
        End While

        If tempstring <> linetoget Then
            'if we looped throught the file but never find the heading - need to add a blank line then the linetoget
            PrintLine(NewFileRef, " ")
            PrintLine(NewFileRef, linetoget)
        End If

        'IS it always just writing newly generated or old information - so will not need to keep track as we write the file
        WriteSystemDataToFile(NewFileRef)
        PrintLine(NewFileRef, " ")
        'skip the old lines of this section until the next heading is found
        tempstring = ""
        Do Until (Not String.IsNullOrEmpty(tempstring) AndAlso tempstring.Substring(0, 1) = "[") Or EOF(INIFileRef)
            '[ is at the beginning of every heading in .ini files
            tempstring = LineInput(INIFileRef)
        Loop
        If Not String.IsNullOrEmpty(tempstring) AndAlso tempstring.Substring(0, 1) = "[" Then
            PrintLine(NewFileRef, tempstring)

            'now copy over any other headings padded with blanks that are after this section
            tempstring = ""
            While Not EOF(INIFileRef)
                tempstring = LineInput(INIFileRef)
                tempstring = tempstring.Trim()
                PrintLine(NewFileRef, tempstring)
            End While
        End If

        FileClose(NewFileRef)
        FileClose(INIFileRef)

        'recopy new file over old file
        FileCopy(TempFile, INI_FileName)
        Kill(TempFile)

        BackupFile(CPathObj.pathtypeEnum.pathtypeINIFile)
    End Sub

    Friend Sub Write_INI_Sectioning()

    End Sub

    Friend Sub Write_INI_RuntimeEstimates()

    End Sub
#End Region

End Module
