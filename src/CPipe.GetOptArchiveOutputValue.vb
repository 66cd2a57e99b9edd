' Reads back values that a pipe model wrote into an archive string as a fixed run of fields,
' either to pull out one display value on request or to restore the pipe's whole saved output.
' Both readers keep a one-based cursor, pos, which each GetIntegerData, GetDoubleData or
' GetStringData call moves past the field it read. The number and order of reads is therefore the
' file format itself and must match the writer field for field. GetOptArchiveOutputValue steps
' over the fields it does not need and returns one as text, falling back to the NA text.
' UnarchiveOutput fills the pipe's own fields and then passes the same cursor to the wall
' heat-transfer object. The remaining members turn wall data and pipe geometry into a conductivity
' and an impedance.
Option Strict Off
Option Explicit On
Imports C1.Win.C1FlexGrid
Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports DevExpress.XtraEditors
Partial Friend Class CPipe


    ''' <summary>
    ''' Picks one optional output value out of an archived record: InputType selects the field,
    ''' ReturnStringValue receives its text and ReturnErrFlag reports whether InputType was
    ''' recognised. Nothing is written to the pipe itself; every field before the wanted one is read
    ''' into a throwaway local only to move pos forward.
    ''' </summary>
    Friend Sub GetOptArchiveOutputValue(ByRef ArchiveString As String, ByRef InputType As Integer, ByRef ReturnStringValue As String, ByRef ReturnErrFlag As Integer)
        ' In EXE mode a failing read is stepped over rather than raised, so a short or malformed
        ' archive yields whatever the locals held at that point instead of an error.
        If EXE_Mode Then
            On Error Resume Next
        End If

        ' ArchFileIntValue is passed to every reader but is never inspected in this method.
        Dim ArchFileIntValue As Integer
        ' pos is passed by reference to every reader, so each one leaves it just past the field it
        ' consumed and the next read starts there.
        Dim pos As Integer = 1
        Dim Ignore As Integer = 0
        ' Success is assumed up front; the only path that changes it is an unknown InputType
        ' inside the automated sizing branch.
        ReturnErrFlag = ERR_SUCCESS
        Dim TrayRowIndex As Integer
        Dim TrayColIndex As Integer
        Dim ArchFileBaseCurrency As Integer

        Dim IntegerData As Integer

        ' The record always opens with three integers: a tray row index, a tray column index and
        ' the units option the file was saved in. The row index is read only to step over it.
        GetIntegerData(ArchiveString, pos, Ignore, TrayRowIndex, ArchFileIntValue)
        GetIntegerData(ArchiveString, pos, Ignore, TrayColIndex, ArchFileIntValue)
        GetIntegerData(ArchiveString, pos, Ignore, ArchFileBaseCurrency, ArchFileIntValue)

        ' DummyInteger and TempString collect fields that are skipped; TempString ends up holding
        ' the last string read, which is what most cases return.
        Dim DummyInteger As Integer
        Dim TempString As String

        '*****************************************************************************
        'NOTE: If the below If-Then condition is ever changed, it MUST be changed for
        '      ALL the corresponding CModel_UnArchiveOutput modules (correspdonding
        '      to the relocated ProcessType's).
        If IsAutomatedSizingUsedAny() Then
            '*****************************************************************************
            Dim i As Integer
            Dim j As Integer
            ' NumConstParams is the column count of the integer grid that cases 17 to 19 step
            ' over.
            Dim NumConstParams As Integer

            ' Reached only when IsAutomatedSizingUsedAny is true; otherwise ReturnStringValue
            ' keeps whatever the caller passed in and ReturnErrFlag stays at success. Cases 1, 2,
            ' 3 and 7 return the fourth, fifth, sixth and seventh field after the header
            ' respectively.
            Select Case InputType
                Case 1 'ProcessType
                    Select Case ArchFileBaseCurrency
                        ' Only records saved in default or lab units carry these fields; any other
                        ' saved units option returns the NA text without reading further.
                        Case UnitsOption.DefaultUnits, UnitsOption.LabUnits
                            ' Two strings and an integer lead every units-dependent block; they
                            ' are skipped, and the string after them is the value returned.
                            GetStringData(ArchiveString, pos, Ignore, TempString, ArchFileIntValue)
                            GetStringData(ArchiveString, pos, Ignore, TempString, ArchFileIntValue)
                            GetIntegerData(ArchiveString, pos, Ignore, IntegerData, ArchFileIntValue)
                            GetStringData(ArchiveString, pos, Ignore, TempString, ArchFileIntValue)
                            ReturnStringValue = TempString
                        Case Else
                            ReturnStringValue = GetSpecialOutputTextNA() 'string NA
                    End Select
                ' Same leading fields as case 1, then one more string; the second string after the
                ' integer is returned.
                Case 2 'Time units
                    Select Case ArchFileBaseCurrency
                        Case UnitsOption.DefaultUnits, UnitsOption.LabUnits
                            GetStringData(ArchiveString, pos, Ignore, TempString, ArchFileIntValue)
                            GetStringData(ArchiveString, pos, Ignore, TempString, ArchFileIntValue)
                            GetIntegerData(ArchiveString, pos, Ignore, IntegerData, ArchFileIntValue)
                            GetStringData(ArchiveString, pos, Ignore, TempString, ArchFileIntValue)
                            GetStringData(ArchiveString, pos, Ignore, TempString, ArchFileIntValue)
                            ReturnStringValue = TempString
                        Case Else
                            ReturnStringValue = GetSpecialOutputTextNA() 'string NA
                    End Select
                ' One field further again: the third string after the leading integer is returned.
                Case 3 'Currency 
                    Select Case ArchFileBaseCurrency
                        Case UnitsOption.DefaultUnits, UnitsOption.LabUnits
                            GetStringData(ArchiveString, pos, Ignore, TempString, ArchFileIntValue)
                            GetStringData(ArchiveString, pos, Ignore, TempString, ArchFileIntValue)
                            GetIntegerData(ArchiveString, pos, Ignore, IntegerData, ArchFileIntValue)
                            GetStringData(ArchiveString, pos, Ignore, TempString, ArchFileIntValue)
                            GetStringData(ArchiveString, pos, Ignore, TempString, ArchFileIntValue)
                            GetStringData(ArchiveString, pos, Ignore, TempString, ArchFileIntValue)
                            ReturnStringValue = TempString
                        Case Else
                            ReturnStringValue = GetSpecialOutputTextNA() 'string NA
                    End Select
                ' The fourth string after the leading integer is returned, so cases 1, 2, 3 and 7
                ' differ only in how many strings are skipped.
                Case 7
                    Select Case ArchFileBaseCurrency
                        Case UnitsOption.DefaultUnits, UnitsOption.LabUnits
                            GetStringData(ArchiveString, pos, Ignore, TempString, ArchFileIntValue)
                            GetStringData(ArchiveString, pos, Ignore, TempString, ArchFileIntValue)
                            GetIntegerData(ArchiveString, pos, Ignore, IntegerData, ArchFileIntValue)
                            GetStringData(ArchiveString, pos, Ignore, TempString, ArchFileIntValue)
                            GetStringData(ArchiveString, pos, Ignore, TempString, ArchFileIntValue)
                            GetStringData(ArchiveString, pos, Ignore, TempString, ArchFileIntValue)
                            GetStringData(ArchiveString, pos, Ignore, TempString, ArchFileIntValue)
                            ReturnStringValue = TempString
                        Case Else
                            ReturnStringValue = GetSpecialOutputTextNA() 'string NA
                    End Select
                ' Cases 14 to 16 return a signed integer rather than a string, and only when the
                ' integer read third in the block matches the layout each case expects.
                Case 14
                    Select Case ArchFileBaseCurrency
                        Case UnitsOption.DefaultUnits, UnitsOption.LabUnits
                            Dim tempValue As Integer
                            Dim TempLongForm As String
                            Dim TempShortForm As String

                            GetStringData(ArchiveString, pos, Ignore, TempString, ArchFileIntValue)
                            GetStringData(ArchiveString, pos, Ignore, TempString, ArchFileIntValue)
                            GetIntegerData(ArchiveString, pos, Ignore, IntegerData, ArchFileIntValue)
                            ' A value of 0 marks the layout this case understands. Any other value
                            ' returns NA and leaves the remaining fields unread.
                            If IntegerData = 0 Then
                                ' Three long-form strings, three short-form strings and one more
                                ' string sit between the marker and the wanted integer; all seven
                                ' are discarded.
                                GetStringData(ArchiveString, pos, Ignore, TempLongForm, ArchFileIntValue)
                                GetStringData(ArchiveString, pos, Ignore, TempLongForm, ArchFileIntValue)
                                GetStringData(ArchiveString, pos, Ignore, TempLongForm, ArchFileIntValue)
                                GetStringData(ArchiveString, pos, Ignore, TempShortForm, ArchFileIntValue)
                                GetStringData(ArchiveString, pos, Ignore, TempShortForm, ArchFileIntValue)
                                GetStringData(ArchiveString, pos, Ignore, TempShortForm, ArchFileIntValue)
                                GetStringData(ArchiveString, pos, Ignore, TempString, ArchFileIntValue)
                                GetIntegerData(ArchiveString, pos, Ignore, tempValue, ArchFileIntValue)
                                ' Positive values get an explicit plus sign, so 3 comes back as
                                ' "+3"; zero and negative values go through ToSTR with no prefix
                                ' added.
                                If tempValue > 0 Then
                                    ReturnStringValue = "+" & ToSTR(tempValue)
                                Else
                                    ReturnStringValue = ToSTR(tempValue)
                                End If
                            Else
                                ReturnStringValue = GetSpecialOutputTextNA()
                            End If

                        Case Else
                            ReturnStringValue = GetSpecialOutputTextNA() 'string NA
                    End Select

                Case 15
                    Select Case ArchFileBaseCurrency
                        Case UnitsOption.DefaultUnits, UnitsOption.LabUnits
                            Dim tempValue As Integer
                            Dim TempLongForm As String
                            Dim TempShortForm As String

                            GetStringData(ArchiveString, pos, Ignore, TempString, ArchFileIntValue)
                            GetStringData(ArchiveString, pos, Ignore, TempString, ArchFileIntValue)
                            GetIntegerData(ArchiveString, pos, Ignore, IntegerData, ArchFileIntValue)
                            ' Here the marker must be 4. Eight strings then precede the integer,
                            ' mixing long-form, short-form and plain strings; only their count
                            ' matters, because all of them are discarded.
                            If IntegerData = 4 Then
                                GetStringData(ArchiveString, pos, Ignore, TempLongForm, ArchFileIntValue)
                                GetStringData(ArchiveString, pos, Ignore, TempLongForm, ArchFileIntValue)
                                GetStringData(ArchiveString, pos, Ignore, TempShortForm, ArchFileIntValue)
                                GetStringData(ArchiveString, pos, Ignore, TempString, ArchFileIntValue)
                                GetStringData(ArchiveString, pos, Ignore, TempLongForm, ArchFileIntValue)
                                GetStringData(ArchiveString, pos, Ignore, TempLongForm, ArchFileIntValue)
                                GetStringData(ArchiveString, pos, Ignore, TempShortForm, ArchFileIntValue)

                                GetStringData(ArchiveString, pos, Ignore, TempString, ArchFileIntValue)

                                GetIntegerData(ArchiveString, pos, Ignore, tempValue, ArchFileIntValue)
                                If tempValue > 0 Then
                                    ReturnStringValue = "+" & ToSTR(tempValue)
                                Else
                                    ReturnStringValue = ToSTR(tempValue)
                                End If
                            Else
                                ReturnStringValue = GetSpecialOutputTextNA()
                            End If

                        Case Else
                            ReturnStringValue = GetSpecialOutputTextNA() 'string NA
                    End Select

                Case 16
                    Select Case ArchFileBaseCurrency
                        Case UnitsOption.DefaultUnits, UnitsOption.LabUnits
                            Dim tempValue As Integer
                            GetStringData(ArchiveString, pos, Ignore, TempString, ArchFileIntValue)
                            GetStringData(ArchiveString, pos, Ignore, TempString, ArchFileIntValue)
                            GetIntegerData(ArchiveString, pos, Ignore, IntegerData, ArchFileIntValue)
                            ' Also expects a marker of 4, but nine strings precede the integer,
                            ' one more than in case 15.
                            If IntegerData = 4 Then
                                GetStringData(ArchiveString, pos, Ignore, TempString, ArchFileIntValue)
                                GetStringData(ArchiveString, pos, Ignore, TempString, ArchFileIntValue)
                                GetStringData(ArchiveString, pos, Ignore, TempString, ArchFileIntValue)
                                GetStringData(ArchiveString, pos, Ignore, TempString, ArchFileIntValue)
                                GetStringData(ArchiveString, pos, Ignore, TempString, ArchFileIntValue)
                                GetStringData(ArchiveString, pos, Ignore, TempString, ArchFileIntValue)
                                GetStringData(ArchiveString, pos, Ignore, TempString, ArchFileIntValue)
                                GetStringData(ArchiveString, pos, Ignore, TempString, ArchFileIntValue)
                                GetStringData(ArchiveString, pos, Ignore, TempString, ArchFileIntValue)
                                GetIntegerData(ArchiveString, pos, Ignore, tempValue, ArchFileIntValue)
                                If tempValue > 0 Then
                                    ReturnStringValue = "+" & ToSTR(tempValue)
                                Else
                                    ReturnStringValue = ToSTR(tempValue)
                                End If
                            Else
                                ReturnStringValue = GetSpecialOutputTextNA()
                            End If

                        Case Else
                            ReturnStringValue = GetSpecialOutputTextNA() 'string NA
                    End Select

                Case 17
                    ' Cases 17 to 19 apply only when the tray column index from the header is at
                    ' least 3. For a smaller index such as 2, the NA text is returned without
                    ' reading past the header.
                    If TrayColIndex >= 3 Then
                        ' The thirteen-field block (two strings, an integer, nine strings, an
                        ' integer) is present only for default or lab units. For any other units
                        ' option nothing is skipped here, and the grid count below is read
                        ' straight after the header.
                        Select Case ArchFileBaseCurrency
                            Case UnitsOption.DefaultUnits, UnitsOption.LabUnits
                                GetStringData(ArchiveString, pos, Ignore, TempString, ArchFileIntValue)
                                GetStringData(ArchiveString, pos, Ignore, TempString, ArchFileIntValue)
                                GetIntegerData(ArchiveString, pos, Ignore, IntegerData, ArchFileIntValue)
                                GetStringData(ArchiveString, pos, Ignore, TempString, ArchFileIntValue)
                                GetStringData(ArchiveString, pos, Ignore, TempString, ArchFileIntValue)
                                GetStringData(ArchiveString, pos, Ignore, TempString, ArchFileIntValue)
                                GetStringData(ArchiveString, pos, Ignore, TempString, ArchFileIntValue)
                                GetStringData(ArchiveString, pos, Ignore, TempString, ArchFileIntValue)
                                GetStringData(ArchiveString, pos, Ignore, TempString, ArchFileIntValue)
                                GetStringData(ArchiveString, pos, Ignore, TempString, ArchFileIntValue)
                                GetStringData(ArchiveString, pos, Ignore, TempString, ArchFileIntValue)
                                GetStringData(ArchiveString, pos, Ignore, TempString, ArchFileIntValue)
                                GetIntegerData(ArchiveString, pos, Ignore, DummyInteger, ArchFileIntValue)

                        End Select
                        ' This read, not the integer at the end of the block above, sets the row
                        ' count for the outer loop.
                        GetIntegerData(ArchiveString, pos, Ignore, DummyInteger, ArchFileIntValue)
                        ' The archived column count goes to a local, so reading leaves the pipe's
                        ' own constraint parameter count alone.
                        GetIntegerData(ArchiveString, pos, Ignore, NumConstParams, ArchFileIntValue)
                        ' Steps over a rows-by-columns grid of integers; for example, 2 rows and 3
                        ' columns consume 6 integers. A count below 1 in either dimension skips
                        ' nothing, because a For loop whose upper bound is below its start does
                        ' not run.
                        For i = 1 To DummyInteger
                            For j = 1 To NumConstParams
                                GetIntegerData(ArchiveString, pos, Ignore, IntegerData, ArchFileIntValue)
                            Next j
                        Next i
                        ' The first string after the grid is the value case 17 returns.
                        GetStringData(ArchiveString, pos, Ignore, TempString, ArchFileIntValue)
                        ReturnStringValue = TempString
                    Else
                        ReturnStringValue = GetSpecialOutputTextNA()
                    End If
                ' Same layout and grid skip as case 17; the second string after the grid is
                ' returned.
                Case 18
                    If TrayColIndex >= 3 Then
                        Select Case ArchFileBaseCurrency
                            Case UnitsOption.DefaultUnits, UnitsOption.LabUnits
                                GetStringData(ArchiveString, pos, Ignore, TempString, ArchFileIntValue)
                                GetStringData(ArchiveString, pos, Ignore, TempString, ArchFileIntValue)
                                GetIntegerData(ArchiveString, pos, Ignore, IntegerData, ArchFileIntValue)
                                GetStringData(ArchiveString, pos, Ignore, TempString, ArchFileIntValue)
                                GetStringData(ArchiveString, pos, Ignore, TempString, ArchFileIntValue)
                                GetStringData(ArchiveString, pos, Ignore, TempString, ArchFileIntValue)
                                GetStringData(ArchiveString, pos, Ignore, TempString, ArchFileIntValue)
                                GetStringData(ArchiveString, pos, Ignore, TempString, ArchFileIntValue)
                                GetStringData(ArchiveString, pos, Ignore, TempString, ArchFileIntValue)
                                GetStringData(ArchiveString, pos, Ignore, TempString, ArchFileIntValue)
                                GetStringData(ArchiveString, pos, Ignore, TempString, ArchFileIntValue)
                                GetStringData(ArchiveString, pos, Ignore, TempString, ArchFileIntValue)
                                GetIntegerData(ArchiveString, pos, Ignore, DummyInteger, ArchFileIntValue)
                        End Select
                        GetIntegerData(ArchiveString, pos, Ignore, DummyInteger, ArchFileIntValue)
                        GetIntegerData(ArchiveString, pos, Ignore, NumConstParams, ArchFileIntValue)
                        For i = 1 To DummyInteger
                            For j = 1 To NumConstParams
                                GetIntegerData(ArchiveString, pos, Ignore, IntegerData, ArchFileIntValue)
                            Next j
                        Next i

                        ' The first string after the grid is discarded so the one after it can be
                        ' returned.
                        GetStringData(ArchiveString, pos, Ignore, TempString, ArchFileIntValue)
                        GetStringData(ArchiveString, pos, Ignore, TempString, ArchFileIntValue)
                        ReturnStringValue = TempString
                    Else
                        ReturnStringValue = GetSpecialOutputTextNA()
                    End If

                ' Same layout again, returning the third string after the grid.
                Case 19
                    If TrayColIndex >= 3 Then
                        Select Case ArchFileBaseCurrency
                            Case UnitsOption.DefaultUnits, UnitsOption.LabUnits
                                GetStringData(ArchiveString, pos, Ignore, TempString, ArchFileIntValue)
                                GetStringData(ArchiveString, pos, Ignore, TempString, ArchFileIntValue)
                                GetIntegerData(ArchiveString, pos, Ignore, IntegerData, ArchFileIntValue)
                                GetStringData(ArchiveString, pos, Ignore, TempString, ArchFileIntValue)
                                GetStringData(ArchiveString, pos, Ignore, TempString, ArchFileIntValue)
                                GetStringData(ArchiveString, pos, Ignore, TempString, ArchFileIntValue)
                                GetStringData(ArchiveString, pos, Ignore, TempString, ArchFileIntValue)
                                GetStringData(ArchiveString, pos, Ignore, TempString, ArchFileIntValue)
                                GetStringData(ArchiveString, pos, Ignore, TempString, ArchFileIntValue)
                                GetStringData(ArchiveString, pos, Ignore, TempString, ArchFileIntValue)
                                GetStringData(ArchiveString, pos, Ignore, TempString, ArchFileIntValue)
                                GetStringData(ArchiveString, pos, Ignore, TempString, ArchFileIntValue)
                                GetIntegerData(ArchiveString, pos, Ignore, DummyInteger, ArchFileIntValue)
                        End Select
                        GetIntegerData(ArchiveString, pos, Ignore, DummyInteger, ArchFileIntValue)
                        GetIntegerData(ArchiveString, pos, Ignore, NumConstParams, ArchFileIntValue)
                        For i = 1 To DummyInteger
                            For j = 1 To NumConstParams
                                GetIntegerData(ArchiveString, pos, Ignore, IntegerData, ArchFileIntValue)
                            Next j
                        Next i

                        GetStringData(ArchiveString, pos, Ignore, TempString, ArchFileIntValue)
                        GetStringData(ArchiveString, pos, Ignore, TempString, ArchFileIntValue)
                        GetStringData(ArchiveString, pos, Ignore, TempString, ArchFileIntValue)
                        ReturnStringValue = TempString
                    Else
                        ReturnStringValue = GetSpecialOutputTextNA()
                    End If
                ' An InputType with no case here is reported as a failure together with the NA
                ' text.
                Case Else
                    ReturnStringValue = GetSpecialOutputTextNA() 'string NA
                    ' Not applied to an integer constant is a bitwise complement, so the flag
                    ' differs from ERR_SUCCESS without being a named error code; callers should
                    ' test for inequality with ERR_SUCCESS.
                    ReturnErrFlag = Not ERR_SUCCESS
            End Select
        End If

    End Sub

    ''' <summary>
    ''' Restores the pipe's computed output from an archived record in a fixed order. That order is
    ''' one skipped integer, seventeen doubles, a concentration count and that many doubles, the
    ''' model status, the choke status, then the wall heat-transfer object's own fields. Values go
    ''' straight into the pipe's fields, so a record out of step with the writer puts values into
    ''' the wrong members without raising any error.
    ''' </summary>
    Friend Sub UnarchiveOutput(ByRef ArchiveString As String)

        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim ArchFileIntValue As Integer

        Dim i As Integer
        Dim pos As Integer = 1
        Dim Ignore As Integer = 0

        Dim CurrentConc As Double

        ' Used as dummy variables to ignore unused variables in the read file.
        Dim DummyInteger As Integer

        ' The leading integer is read only to move past it.
        GetIntegerData(ArchiveString, pos, Ignore, DummyInteger, ArchFileIntValue)
        ' Flow comes first, then inlet and outlet pairs of pressure, temperature, enthalpy, A,
        ' gamma, Mach number, Rg and Z. Swapping any two reads would silently swap the restored
        ' values.
        GetDoubleData(ArchiveString, pos, Ignore, OutputFlowPipe, ArchFileIntValue)
        GetDoubleData(ArchiveString, pos, Ignore, mvarPipePressureInlet, ArchFileIntValue)
        GetDoubleData(ArchiveString, pos, Ignore, mvarPipePressureOutlet, ArchFileIntValue)
        GetDoubleData(ArchiveString, pos, Ignore, mvarPipeTempInlet, ArchFileIntValue)
        GetDoubleData(ArchiveString, pos, Ignore, mvarPipeTempOutlet, ArchFileIntValue)
        GetDoubleData(ArchiveString, pos, Ignore, mvarPipeEnthInlet, ArchFileIntValue)
        GetDoubleData(ArchiveString, pos, Ignore, mvarPipeEnthOutlet, ArchFileIntValue)
        GetDoubleData(ArchiveString, pos, Ignore, mvarPipeAInlet, ArchFileIntValue)
        GetDoubleData(ArchiveString, pos, Ignore, mvarPipeAOutlet, ArchFileIntValue)
        GetDoubleData(ArchiveString, pos, Ignore, mvarPipeGammaInlet, ArchFileIntValue)
        GetDoubleData(ArchiveString, pos, Ignore, mvarPipeGammaOutlet, ArchFileIntValue)
        GetDoubleData(ArchiveString, pos, Ignore, mvarPipeMachInlet, ArchFileIntValue)
        GetDoubleData(ArchiveString, pos, Ignore, mvarPipeMachOutlet, ArchFileIntValue)
        GetDoubleData(ArchiveString, pos, Ignore, mvarPipeRgInlet, ArchFileIntValue)
        GetDoubleData(ArchiveString, pos, Ignore, mvarPipeRgOutlet, ArchFileIntValue)
        GetDoubleData(ArchiveString, pos, Ignore, mvarPipeZInlet, ArchFileIntValue)
        GetDoubleData(ArchiveString, pos, Ignore, mvarPipeZOutlet, ArchFileIntValue)
        GetIntegerData(ArchiveString, pos, Ignore, DummyInteger, ArchFileIntValue)
        ' The concentration array is sized for the archived count before the loop fills it from
        ' index 1; a count of 0 reads no concentrations and goes straight on to the model status.
        InitializeConcentrations(DummyInteger)
        For i = 1 To DummyInteger
            GetDoubleData(ArchiveString, pos, Ignore, CurrentConc, ArchFileIntValue)
            mvarOutputConc(i) = CurrentConc
        Next i
        GetIntegerData(ArchiveString, pos, Ignore, ModelStatus, ArchFileIntValue)

        GetIntegerData(ArchiveString, pos, Ignore, DummyInteger, ArchFileIntValue)
        ChokeStatus = DummyInteger

        ' The wall heat-transfer object is created on demand so a pipe that has none can still
        ' take the trailing fields. pos is handed over so its reads continue exactly where the
        ' pipe's own fields end.
        If mvarPipeWallHT Is Nothing Then mvarPipeWallHT = New CPipeWallHT
        Call mvarPipeWallHT.UnarchiveOutput(ArchiveString, pos)

    End Sub

    ''' <summary>
    ''' Returns the wall conductivity for one heat-transfer resistance entry at a given temperature.
    ''' The result is 0 when that resistance is not applied, and a positive constant stored for the
    ''' entry takes precedence. Otherwise the value comes from ConductivityObj, looked up by the
    ''' entry's conductivity index at that temperature.
    ''' </summary>
    Friend Function WallConductivity(ByRef Index As Integer, ByRef Temperature As Object) As Single

        Dim T As Single

        ' Temperature arrives as an Object and is converted to Single here, which Option Strict
        ' Off allows; a value that cannot be converted raises an error at this line.
        T = Temperature

        If Not mvarHTResistance(Index).Applied Then
            WallConductivity = 0 ' NO_PIPEWALL_HT_RESISTANCE
        Else
            ' A constant of zero or below counts as no constant: 0 falls through to the
            ' temperature lookup, while 15 would be returned at every temperature.
            If mvarWallConductivityConstantData(Index) > 0 Then
                WallConductivity = mvarWallConductivityConstantData(Index)
            Else
                WallConductivity = ConductivityObj.Conductivity(mvarWallConductivityIndex(Index), T)
            End If
        End If

    End Function

    ''' <summary>
    ''' Recomputes the pipe's impedance B from the wavespeed, the solver-reduced inner diameter and
    ''' the number of parallel pipes, leaving B at -1 whenever it cannot be worked out.
    ''' </summary>
    Private Sub UpdateImpedance()

        ' While loading, the method returns before touching B, so B keeps its previous value until
        ' a call made after loading.
        If LoadFlag = True Then Exit Sub


        ' Setting -1 before the checks makes each early exit, and each non-positive area or
        ' wavespeed, leave B at -1 rather than a stale value.
        B = -1

        ' Both the wavespeed units and the diameter units must exist before either conversion is
        ' attempted.
        If UnitsExist(WavespeedUnits) = False Or UnitsExist(mvarIDUnits) = False Then
            Exit Sub
        End If

        Dim WaveSpeedFPS As Single
        Dim Area As Single

        WaveSpeedFPS = Wavespeed * Convert_to_FPS(WavespeedUnits)
        ' Area is pi/4 times the squared diameter, multiplied by the number of parallel pipes, so
        ' two identical pipes in parallel halve B.
        Area = 3.1415927 / 4.0# * System.Math.Pow(IDFeet(diaChangeEnum.diaSolverReduced), 2) * mvarNumParallelPipes
        ' Both area and wavespeed must be positive; a zero diameter or a zero wavespeed leaves B
        ' at -1 and avoids a division by zero.
        If Area > 0 And WaveSpeedFPS > 0 Then
            ' Example: a diameter value of 1, one pipe and a converted wavespeed of 1000 give an
            ' area of about 0.7854, then 1000 / 0.7854 ≈ 1273.2, and B ≈ 1273.2 × 0.00021584 ≈
            ' 0.2748.
            B = WaveSpeedFPS / Area * 0.0002158399718807119 '[lb/in^2/in^3]
        End If

    End Sub

    ''' <summary>
    ''' Has an empty body, so calling it changes nothing.
    ''' </summary>
    Friend Sub UpdateWavespeed()

    End Sub

    ''' <summary>
    ''' Has an empty body; CurrentTime is accepted and not used.
    ''' </summary>
    Friend Sub UpdateTransientMaxMin_XStream(ByVal CurrentTime As Single)
    End Sub

End Class
