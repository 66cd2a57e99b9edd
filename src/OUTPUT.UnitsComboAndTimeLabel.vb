' Module-level helpers for the results views. They build the default title and fill a units combo
' from the output parameter chosen by object type and index. They also close gaps in output
' parameters' AppDefault numbering and turn COMPDATA.OutputData.TimeFormat into an index and a
' numeric format pattern. Finally, they size the time-step label on two forms and parse typed
' times into a chosen unit. UpdateTimeIndex sets TimeFormatIndex, which UpdateTimeLabelTooltip and
' UpdateTimeFormatting read, so it must run after TimeFormat changes and before those two.
Option Compare Text
Option Strict Off
Option Explicit On

Partial Module OUTPUT
	
	Friend Function GetDefaultTitle() As String
		
		' Result is the application name with " Model" appended.
		GetDefaultTitle = GlobalMod.AFTAppName & " Model"
		
	End Function
	
	''' <summary>
	''' Picks one output parameter from the list for ObjType at Index, reloads the combo with the
	''' units for that parameter's unit type, then selects Units if it exists.
	''' </summary>
	Friend Sub LoadOutputUnitsCombo(ByRef Combo As AFTComboBox, ByRef ObjType As COMPDATA.objtypesEnum, Index As Integer, Units As String)


        Dim OutputParam As COutputParam
        Dim TempBool As Boolean

        ' In EXE mode any runtime error here is skipped and execution resumes at the next
        ' statement.
        If GlobalMod.EXE_Mode Then On Error Resume Next

        Combo.BindStart()
        Combo.BindEnd()

        Select Case ObjType
            Case COMPDATA.objtypesEnum.objtypePipe
                OutputParam = COMPDATA.PipeOutputParams(Index)
            Case COMPDATA.objtypesEnum.objtypePipeTransient
                OutputParam = COMPDATA.PipeTransOutputParams(Index)
            Case COMPDATA.objtypesEnum.objtypeJct
                OutputParam = COMPDATA.JctOutputParams(Index)
            Case COMPDATA.objtypesEnum.objtypeJctTransient
                OutputParam = COMPDATA.JctTransOutputParams(Index)
            Case COMPDATA.objtypesEnum.objtypePumpSummary
                OutputParam = COMPDATA.PumpSumOutputParams(Index)
            Case COMPDATA.objtypesEnum.objtypePumpTransient
                OutputParam = COMPDATA.PumpTransSumOutputParams(Index)
            Case COMPDATA.objtypesEnum.objtypeValveSummary
                OutputParam = COMPDATA.ValveSumOutputParams(Index)
            Case COMPDATA.objtypesEnum.objtypeValveTransient
                OutputParam = COMPDATA.ValveTransSumOutputParams(Index)
            Case COMPDATA.objtypesEnum.objtypeHexSummary
                OutputParam = COMPDATA.HexSumOutputParams(Index)
            Case COMPDATA.objtypesEnum.objtypeHexTransient
                OutputParam = COMPDATA.HexTransSumOutputParams(Index)
            Case COMPDATA.objtypesEnum.objtypeTankSummary
                OutputParam = COMPDATA.TankSumOutputParams(Index)
            Case COMPDATA.objtypesEnum.objtypeTankTransient
                OutputParam = COMPDATA.TankTransSumOutputParams(Index)
            Case COMPDATA.objtypesEnum.objtypeForceSet
                OutputParam = COMPDATA.ForceSumOutputParams(Index)
        End Select

        With OutputParam

            ' A unit type of -1 returns after BindStart/BindEnd have run but before any units are
            ' loaded into the combo.
            If .UnitType = -1 Then
                Exit Sub
            End If

            Call CodeBase.UNITS.LoadUnitsInCombo(Combo, .UnitType)

            ' The selection is only attempted for a recognised units string; the success flag
            ' returned is not acted on.
            If UnitsExist(Units) Then
                TempBool = Change_ComboBox_ListIndex(Combo, Units)
            End If


        End With

    End Sub
	''' <summary>
	''' Renumbers AppDefault values in place so the values used form a run with no gaps from 1
	''' upward, keeping their relative order and ties. Only entries 1 to NumParams are read, and
	''' values of 0 or below are never changed. Example: {0,2,5,5} gives Maxdefault 5. Level 4 is
	''' missing, so 5 becomes 4. Level 3 is missing, so 4 becomes 3. Level 2 exists. Level 1 is
	''' missing, so 3 becomes 2 and 2 becomes 1. The result is {0,1,2,2}.
	''' </summary>
	Private Sub RemoveAppDefaultGaps(ByRef NumParams As Integer, ByRef TempOutputParam() As COutputParam)

        Dim GapFound As Boolean
        Dim ParamIdx As Integer
        Dim AppDefault As Integer
        Dim DefaultLoopIdx As Integer
        Dim Maxdefault As Integer

        Maxdefault = 0
        For ParamIdx = 1 To NumParams
            If TempOutputParam(ParamIdx).AppDefault > Maxdefault Then
                Maxdefault = TempOutputParam(ParamIdx).AppDefault
            End If
        Next ParamIdx

        ' Levels are scanned from the highest down to 1; each missing level shifts every larger
        ' value down by one.
        For AppDefault = Maxdefault To 1 Step -1 'Lowest default setting must equal 1
            GapFound = True
            For ParamIdx = 1 To NumParams
                If TempOutputParam(ParamIdx).AppDefault = AppDefault Then
                    GapFound = False
                    Exit For
                End If
            Next ParamIdx
            If GapFound = True Then
                For DefaultLoopIdx = 1 To NumParams
                    If TempOutputParam(DefaultLoopIdx).AppDefault > AppDefault Then
                        TempOutputParam(DefaultLoopIdx).AppDefault = TempOutputParam(DefaultLoopIdx).AppDefault - 1
                    End If
                Next DefaultLoopIdx
            End If
        Next AppDefault

    End Sub
	
	''' <summary>
	''' Always returns True.
	''' </summary>
	Friend Function IsHeatTransferModeled() As Boolean
		
		IsHeatTransferModeled = True
	End Function
	
	''' <summary>
	''' Sets TimeFormatIndex to 1, 2 or 3 when TimeFormat equals ToSTR of that number, else 0. Zero
	''' means TimeFormat holds a units name, which UpdateTimeFormatting converts with
	''' Convert_To_seconds.
	''' </summary>
	Friend Sub UpdateTimeIndex()


        Dim TempIdx As Integer

        With COMPDATA.OutputData

            ' Reset first so a TimeFormat matching none of 1 to 3 leaves 0 rather than a stale
            ' index.
            .TimeFormatIndex = 0
            For TempIdx = 1 To 3

                If .TimeFormat = ToSTR(TempIdx) Then
                    .TimeFormatIndex = TempIdx
                    Exit For
                End If

            Next TempIdx

        End With

    End Sub
	
	''' <summary>
	''' Chooses the display text for the current time format: the number-format text for a positive
	''' index, the raw TimeFormat for index 0, and a log entry for a negative index.
	''' </summary>
	Friend Sub UpdateTimeLabelTooltip(ByRef PrimaryWindowIndex As Integer)

        Dim tempstr As String

        With COMPDATA.OutputData

            Select Case .TimeFormatIndex
                Case Is > 0
                    tempstr = GetNumberFormatTextFromIndex(.TimeFormatIndex)
                Case 0
                    tempstr = .TimeFormat
                Case Else
                    Call WriteLog()
            End Select

        End With


    End Sub
	
	''' <summary>
	''' Only for the unit-based time format (index 0). Builds TransientControl.TimeFormat, a numeric
	''' pattern whose decimal places follow the precision of the time step after rescaling into the
	''' display unit.
	''' </summary>
	Friend Sub UpdateTimeFormatting()

        Dim TempBool As Boolean
        Dim TimeFormatPrimary As String
        Dim DPs As Integer
        Dim Mag As Single

        If COMPDATA.OutputData.TimeFormatIndex = 0 Then

            TimeFormatPrimary = ToSTR(COMPDATA.TransientControl.TimeStep)
            ' A time step with no decimal symbol starts from zero decimal places.
            If TimeFormatPrimary.IndexOf(DecimalSymbol) = -1 Then

                DPs = 0
                If COMPDATA.OutputData.TimeFormat <> COMPDATA.TransientControl.TimeStepUnits Then
                    Mag = Convert_To_seconds(COMPDATA.OutputData.TimeFormat) / Convert_To_seconds(COMPDATA.TransientControl.TimeStepUnits)
                    ' The log10 of the unit-size ratio is added, and the sum is converted back to
                    ' Integer under Option Strict Off, so a ratio of 0.001 subtracts 3 places.
                    DPs = DPs + log10(Mag)
                End If

            Else

                DPs = 0
                ' Strips characters from the end until no decimal symbol remains, counting each
                ' one. "0.05" strips '5', '0' and '.', giving 3.
                Do While TimeFormatPrimary.IndexOf(DecimalSymbol) <> -1
                    Call Incr(DPs)
                    TimeFormatPrimary = TimeFormatPrimary.Substring(0, TimeFormatPrimary.Length - 1)
                Loop

                If COMPDATA.TransientControl.TimeStepUnits <> COMPDATA.OutputData.TimeFormat Then
                    Mag = Convert_To_seconds(COMPDATA.OutputData.TimeFormat) / Convert_To_seconds(COMPDATA.TransientControl.TimeStepUnits)
                    DPs = DPs + log10(Mag)
                End If

            End If

            ' Zero or negative places give a whole-number pattern; otherwise each place becomes an
            ' optional '#' digit, so 2 gives "###########0.##".
            If DPs <= 0 Then
                COMPDATA.TransientControl.TimeFormat = "###########0"
            Else
                COMPDATA.TransientControl.TimeFormat = "###########0." & New String("#"c, DPs)
            End If

        End If

    End Sub
	
	''' <summary>
	''' Window 3 sizes the output form's label and window 5 the visual form's; any other value only
	''' writes a log entry. The form font is first made to match the label's name, size, bold and
	''' italic, so the text is measured as the label draws it. The label then gets the widest
	''' measured "Time: " text plus 150.
	''' </summary>
	Friend Sub UpdateTimeLabelSize(ByRef PrimaryWindowIndex As Integer)

        Dim TimeString As String
        Dim TimeValue As String
        Dim MaxWidth As Single
        Dim Time As Integer
        Dim SysVisForm As VisualForm
        Dim SysOutForm As OutputForm


        If PrimaryWindowIndex = 3 Then


            SysOutForm = GlobalMod.FORMOutput
            With SysOutForm


                ' Each New Font call rebuilds the form font from the previous one, so these steps
                ' must stay in this order: name, then bold, then italic, then size.
                .Font = New System.Drawing.Font(SysOutForm.LBL_TimeStep.Font.Name, SysOutForm.Font.Size, SysOutForm.Font.Style, SysOutForm.Font.Unit, SysOutForm.Font.GdiCharSet, SysOutForm.Font.GdiVerticalFont)
                If SysOutForm.LBL_TimeStep.Font.Style = System.Drawing.FontStyle.Bold Then
                    SysOutForm.Font = New System.Drawing.Font(SysOutForm.Font, SysOutForm.Font.Style Or System.Drawing.FontStyle.Bold)
                Else
                    SysOutForm.Font = New System.Drawing.Font(SysOutForm.Font, SysOutForm.Font.Style And Not System.Drawing.FontStyle.Bold)
                End If
                If SysOutForm.LBL_TimeStep.Font.Style = System.Drawing.FontStyle.Italic Then
                    SysOutForm.Font = New System.Drawing.Font(SysOutForm.Font, SysOutForm.Font.Style Or System.Drawing.FontStyle.Italic)
                Else
                    SysOutForm.Font = New System.Drawing.Font(SysOutForm.Font, SysOutForm.Font.Style And Not System.Drawing.FontStyle.Italic)
                End If
                SysOutForm.Font = New System.Drawing.Font(SysOutForm.Font.Name, SysOutForm.LBL_TimeStep.Font.Size, SysOutForm.Font.Style, SysOutForm.Font.Unit, SysOutForm.Font.GdiCharSet, SysOutForm.Font.GdiVerticalFont)

            End With

            MaxWidth = 0.0#
            TimeString = GlobalMod.LanguageObj.GetLangString(GlobalMod.LangGroupEnum.langgroupGENERAL, "Time", "", "", "", "") & ": "
            ' Measures the text for every step from 0 to TotalTimeSteps at the Frequency interval,
            ' so the width fits the longest time shown.
            For Time = 0 To COMPDATA.TransientControl.TotalTimeSteps Step COMPDATA.TransientControl.Frequency
                TimeValue = TimeString & GlobalMod.FORMOutput.CurrentTimeText(Time, True)
                MaxWidth = Math.Max(MaxWidth, System.Windows.Forms.TextRenderer.MeasureText(TimeValue, SysOutForm.Font).Width)
            Next Time

            ' The extra 150 is added to the widest measured text.
            SysOutForm.LBL_TimeStep.Width = MaxWidth + 150


        ElseIf PrimaryWindowIndex = 5 Then


            SysVisForm = GlobalMod.FORMVisual
            With SysVisForm


                .Font = New System.Drawing.Font(SysVisForm.LBL_TimeStep.Font.Name, SysVisForm.Font.Size, SysVisForm.Font.Style, SysVisForm.Font.Unit, SysVisForm.Font.GdiCharSet, SysVisForm.Font.GdiVerticalFont)
                If SysVisForm.LBL_TimeStep.Font.Style = System.Drawing.FontStyle.Bold Then
                    SysVisForm.Font = New System.Drawing.Font(SysVisForm.Font, SysVisForm.Font.Style Or System.Drawing.FontStyle.Bold)
                Else
                    SysVisForm.Font = New System.Drawing.Font(SysVisForm.Font, SysVisForm.Font.Style And Not System.Drawing.FontStyle.Bold)
                End If
                If SysVisForm.LBL_TimeStep.Font.Style = System.Drawing.FontStyle.Italic Then
                    SysVisForm.Font = New System.Drawing.Font(SysVisForm.Font, SysVisForm.Font.Style Or System.Drawing.FontStyle.Italic)
                Else
                    SysVisForm.Font = New System.Drawing.Font(SysVisForm.Font, SysVisForm.Font.Style And Not System.Drawing.FontStyle.Italic)
                End If
                SysVisForm.Font = New System.Drawing.Font(SysVisForm.Font.Name, SysVisForm.LBL_TimeStep.Font.Size, SysVisForm.Font.Style, SysVisForm.Font.Unit, SysVisForm.Font.GdiCharSet, SysVisForm.Font.GdiVerticalFont)

            End With

            MaxWidth = 0.0#
            TimeString = GlobalMod.LanguageObj.GetLangString(GlobalMod.LangGroupEnum.langgroupGENERAL, "Time", "", "", "", "") & ": "
            For Time = 0 To COMPDATA.TransientControl.TotalTimeSteps Step COMPDATA.TransientControl.Frequency
                TimeValue = TimeString & GlobalMod.FORMOutput.CurrentTimeText(Time, True)
                MaxWidth = Math.Max(MaxWidth, System.Windows.Forms.TextRenderer.MeasureText(TimeValue, SysVisForm.Font).Width)
            Next Time

            SysVisForm.LBL_TimeStep.Width = MaxWidth + 150


        Else

            Call WriteLog()

        End If

    End Sub
	
	''' <summary>
	''' Parses a typed time into a value in TimeUnits. It sums seconds, minutes, hours, days and
	''' 365-day years, then multiplies by Convert_From_seconds(TimeUnits). TimeString_Renamed is
	''' ByRef and is cut down as it is parsed, so the caller's variable is changed. Null or empty
	''' input returns 0.
	''' </summary>
	Friend Function ConvertTimeFormat(ByRef TimeFormat As Integer, ByRef TimeString_Renamed As String, ByRef TimeUnits As String) As Single


        Dim TimeIndex As Integer
        Dim Days As Integer
        Dim Hours As Integer
        Dim Minutes As Integer
        Dim Seconds As Single
        Dim Years As Integer


        Years = 0
        Days = 0
        Hours = 0
        Minutes = 0
        Seconds = 0

        If String.IsNullOrEmpty(TimeString_Renamed) Then
            ConvertTimeFormat = 0
        Else

            ' Format 2 takes an optional leading "<n>d" as days. Format 3 takes an optional "<n>y"
            ' as years, then "<n>d" as days. Any other format parses only the clock part.
            Select Case TimeFormat
                Case 2

                    TimeIndex = TimeString_Renamed.IndexOf("d")
                    If TimeIndex >= 0 Then
                        Days = CSingle(TimeString_Renamed.Substring(0, TimeIndex), False, False)
                        TimeString_Renamed = TimeString_Renamed.Substring(TimeIndex + 1)
                    End If

                Case 3

                    TimeIndex = TimeString_Renamed.IndexOf("y")
                    If TimeIndex >= 0 Then
                        Years = CSingle(TimeString_Renamed.Substring(0, TimeIndex), False, False)
                        TimeString_Renamed = TimeString_Renamed.Substring(TimeIndex + 1)
                    End If

                    TimeIndex = TimeString_Renamed.IndexOf("d")
                    If TimeIndex >= 0 Then
                        Days = CSingle(TimeString_Renamed.Substring(0, TimeIndex), False, False)
                        TimeString_Renamed = TimeString_Renamed.Substring(TimeIndex + 1)
                    End If

            End Select

            ' The clock part is split on colons from the right as seconds, minutes, then hours.
            ' Text before a third colon is dropped.
            TimeIndex = FindLastCharacterOccurrence(TimeString_Renamed, ":")
            If TimeIndex = -1 Then
                Seconds = CSingle(TimeString_Renamed, False, False)
            Else
                Seconds = CSingle(TimeString_Renamed.Substring(TimeIndex + 1), False, False)
                TimeString_Renamed = TimeString_Renamed.Substring(0, TimeIndex)
                TimeIndex = FindLastCharacterOccurrence(TimeString_Renamed, ":")
                If TimeIndex = -1 Then
                    Minutes = CSingle(TimeString_Renamed, False, False)
                Else
                    Minutes = CSingle(TimeString_Renamed.Substring(TimeIndex + 1), False, False)
                    TimeString_Renamed = TimeString_Renamed.Substring(0, TimeIndex)
                    TimeIndex = FindLastCharacterOccurrence(TimeString_Renamed, ":")
                    If TimeIndex = -1 Then
                        Hours = CSingle(TimeString_Renamed, False, False)
                    Else
                        Hours = CSingle(TimeString_Renamed.Substring(TimeIndex + 1), False, False)
                        TimeString_Renamed = TimeString_Renamed.Substring(0, TimeIndex)
                    End If
                End If
            End If

            ' Example with format 2: "1d2:03:04.5" gives days 1, hours 2, minutes 3 and seconds
            ' 4.5. That is 86400 + 7200 + 180 + 4.5 = 93784.5 seconds before the unit factor is
            ' applied.
            ConvertTimeFormat = (Seconds + (Minutes * 60) + (Hours * 3600) + (Days * 86400) + (Years * 365 * 86400)) * Convert_From_seconds(TimeUnits)
        End If



    End Function
	
End Module
