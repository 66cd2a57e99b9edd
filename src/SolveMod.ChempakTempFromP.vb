Option Compare Text
Option Strict Off
Option Explicit On

Imports System.Diagnostics
Imports System.Math
Imports C1.Win.C1FlexGrid
Imports System.Runtime.InteropServices.Marshal
Imports System.Runtime.InteropServices
Imports DevExpress.XtraEditors
Imports DevExpress.XtraSpreadsheet
Imports DevExpress.XtraSpreadsheet.Commands
Imports DevExpress.Spreadsheet
'This module contains alot of things, at the moment, mostly for solution

Partial Module SolveMod


#Region "Variables"



    '--------------------------------------------------------
    '10.0.3137.19367, we need to swap out  preference output

#End Region

    ''' <summary>
    ''' Finds the temperature at which the property selected by KnownStateType, at pressure PKnown,
    ''' equals Known. On failure it sets SolverError to ENTHALPY_INTERPOLATION and returns
    ''' AutoDetectMultiplier instead of a temperature. Known is never written even though it is
    ''' ByRef.
    ''' </summary>
    Private Function ChempakTempFromP_Any(ByVal KnownStateType As Integer, ByRef Known As Double, ByVal PKnown As Double) As Double
        'PURPOSE: to return the temperature given a saturation pressure
        'NOTE: will not return the enthalpy piecewise curve fit.  This is because this function intended for initial guess only

        Dim j As Integer
        Dim TrialTemp1 As Double
        Dim TrialTemp2 As Double
        Dim SwapValue As Double
        Dim I_TrialTemp As Integer
        Dim ChempakTempsArray(3) As Double
        Dim TempArray(4) As Double
        Dim Values(3) As Double
        Dim IR_Temp As Integer
        Dim IncreasingStateType As Boolean
        Dim ChempakProperty As Double
        Dim HighestTempChempak As Double
        Dim MachLimitedChempak As Double
        Dim InterpolationAccuracy As Single
        Dim Multipler As Double, RefTemp As Double
        Dim i As Integer, IR As Integer
        Dim FoundState As Integer
        Dim ArrayIndex As Integer
        Dim NumIteration As Integer



        Multipler = 25

        IncreasingStateType = True
        ' A non-positive pressure is replaced by a fixed default. PKnown is ByVal, so the caller's
        ' value is unchanged.
        If PKnown <= 0 Then
            PKnown = 14.7
        End If

        ' Setting 2 uses the looser tolerance of 1e-4. Every other setting uses 1e-5.
        If SystemData.InterpolationAccuracy = 2 Then
            InterpolationAccuracy = 0.0001
        Else
            InterpolationAccuracy = 0.00001
        End If

        ' need to input at least 4 points, otherwise, chord might exceed, or do funky things
        NumIteration = 3
        i = 2

        If (PureFluidIR(1) > 600 And PureFluidIR(1) < 755) Then
            HighestTempChempak = Chempak.RENVEVIAGetChempakPropertyPT(1, PKnown, 1, -1, FoundState, 0, True, 1)
        Else
            HighestTempChempak = Chempak.RENVEVIAGetChempakPropertyPT(1, PKnown, 0, -1, FoundState, 0, True, 1)
        End If

        If FoundState = 4 Then    'supercritical
            HighestTempChempak = 560 ' I think this is machine limit

            ChempakProperty = Chempak.RENVEVIAGetChempakPropertyPT(KnownStateType, PKnown, HighestTempChempak, 0, FoundState, 0, True, 1)

        ElseIf FoundState > 0 Then  'too high around 120
            HighestTempChempak = 750

            ChempakProperty = Chempak.RENVEVIAGetChempakPropertyPT(KnownStateType, PKnown, HighestTempChempak, 0, FoundState, 0, True, 1)

        Else
            ChempakProperty = Chempak.RENVEVIAGetChempakPropertyPT(KnownStateType, PKnown, 0, -1, FoundState, 0, True, 1)
        End If


        ' ensure this value is below the melting point of the chemical
        HighestTempChempak = TemperatureLimit(HighestTempChempak)

        Values(1) = Chempak.RENVEVIAGetChempakPropertyPT(KnownStateType, PKnown, HighestTempChempak, 0, FoundState, 0, True, 1)
        Values(3) = Chempak.RENVEVIAGetChempakPropertyPT(KnownStateType, PKnown, HighestTempChempak + 10, 0, FoundState, 0, True, 1)   ' must add 10 degrees, or may be at freezing point

        ' Equal values count as decreasing.
        If Values(3) > Values(1) Then
            IncreasingStateType = True
        Else
            IncreasingStateType = False
        End If

        ' Known lies on the low-temperature side of the start value: below it when the property
        ' rises with temperature, above it when it falls. The bracket then walks downward in steps
        ' of 10. Otherwise it walks upward in steps of 25, starting 10 above.
        If (Known > ChempakProperty And Not IncreasingStateType) Or (Known < ChempakProperty And IncreasingStateType) Then
            ' we need to set Temp1 and Temp3

            Multipler = 10
            ChempakTempsArray(3) = HighestTempChempak
            ChempakTempsArray(1) = ChempakTempsArray(3) - Multipler
            ChempakTempsArray(1) = TemperatureLimit(ChempakTempsArray(1))

            ' There is no room below the start temperature to bracket the target.
            If ChempakTempsArray(1) <= 0 Then
                SolverError = SolverErrorEnum.ENTHALPY_INTERPOLATION
                ChempakTempFromP_Any = AutoDetectMultiplier
                Exit Function
            End If

            ChempakTempsArray(2) = Avg_D(ChempakTempsArray(1), ChempakTempsArray(3))
            Values(1) = Chempak.RENVEVIAGetChempakPropertyPT(KnownStateType, PKnown, ChempakTempsArray(1), 0, FoundState, 0, True, 1)
            Values(2) = Chempak.RENVEVIAGetChempakPropertyPT(KnownStateType, PKnown, ChempakTempsArray(2), 0, FoundState, 0, True, 1)
            Values(3) = Chempak.RENVEVIAGetChempakPropertyPT(KnownStateType, PKnown, ChempakTempsArray(3), 0, FoundState, 0, True, 1)

            j = 0
            Do While Known < Values(1)
                j = j + 1
                Values(3) = Values(1)   'assign old
                ChempakTempsArray(3) = ChempakTempsArray(1)

                ChempakTempsArray(1) = ChempakTempsArray(1) - Multipler
                ChempakTempsArray(1) = TemperatureLimit(ChempakTempsArray(1))


                'calculate Chempak enthlapy, and move the known pressure
                Values(1) = Chempak.RENVEVIAGetChempakPropertyPT(KnownStateType, PKnown, ChempakTempsArray(1), 0, FoundState, 0, True, 1)

                ' FoundState > 0 during the downward walk ends the search with the limited start
                ' temperature, and no error is flagged. Reaching 1000 steps does the same.
                If FoundState > 0 Then ' we hit zero wall.  Just take value of past molar volume
                    ChempakTempFromP_Any = TemperatureLimit(HighestTempChempak)
                    Exit Function
                End If

                If j > 1000 Then
                    ChempakTempFromP_Any = TemperatureLimit(HighestTempChempak)
                    Exit Function
                End If

            Loop
        Else
            ChempakTempsArray(1) = HighestTempChempak + 10
            ChempakTempsArray(3) = ChempakTempsArray(1) + Multipler
            ChempakTempsArray(3) = TemperatureLimit(ChempakTempsArray(3))
            ChempakTempsArray(2) = Avg_D(ChempakTempsArray(1), ChempakTempsArray(3))

            Values(1) = Chempak.RENVEVIAGetChempakPropertyPT(KnownStateType, PKnown, ChempakTempsArray(1), 0, FoundState, 0, True, 1)
            Values(2) = Chempak.RENVEVIAGetChempakPropertyPT(KnownStateType, PKnown, ChempakTempsArray(2), 0, FoundState, 0, True, 1)
            Values(3) = Chempak.RENVEVIAGetChempakPropertyPT(KnownStateType, PKnown, ChempakTempsArray(3), 0, FoundState, 0, True, 1)


            ' the machine limited value returned a value bigger than the desired enthalpy
            If Known < Values(1) Then
                Values(3) = Values(1)   'assign old
                ChempakTempsArray(3) = ChempakTempsArray(1)
                Values(1) = ChempakProperty
                ChempakTempsArray(1) = HighestTempChempak
            Else

                ' only iterate, if need to decrement the value.
                j = 0
                ' Shifts the bracket up by 25 at a time until Known falls below the upper value.
                ' After 1000 shifts this is reported as an error.
                Do
                    If Known < Values(3) Then
                        Exit Do
                    End If
                    If j > 1000 Then
                        Exit Do
                    End If
                    j = j + 1

                    Values(1) = Values(3)   'assign old
                    ChempakTempsArray(1) = ChempakTempsArray(3)

                    ChempakTempsArray(3) = ChempakTempsArray(3) + Multipler
                    ChempakTempsArray(3) = TemperatureLimit(ChempakTempsArray(3))

                    'calculate Chempak enthlapy, and move the known pressure
                    Values(3) = Chempak.RENVEVIAGetChempakPropertyPT(KnownStateType, PKnown, ChempakTempsArray(3), 0, FoundState, 0, True, 1)

                Loop
                If j > 1000 Then
                    SolverError = SolverErrorEnum.ENTHALPY_INTERPOLATION
                    ChempakTempFromP_Any = AutoDetectMultiplier
                    Exit Function
                End If

            End If

        End If

        ' Recomputed because the bracket ends may have moved during the walk.
        ChempakTempsArray(2) = Avg_D(ChempakTempsArray(1), ChempakTempsArray(3))
        Values(2) = Chempak.RENVEVIAGetChempakPropertyPT(KnownStateType, PKnown, ChempakTempsArray(2), 0, FoundState, 0, True, 1)

        ' A flat property over the bracket gives no usable fit, so the midpoint is returned
        ' without iterating.
        If Values(1) = Values(3) Then
            TrialTemp1 = ChempakTempsArray(2)
        Else

            '-------------------------------------------------------------
            ' Compare input value to the FittedValue(1) to determine if H is
            ' between H1 and H2 or between H2 and H3.
            ' (1) If between H2 and H3, relabel the points to H1,H2,H3
            ' (2) If between H1 and H2, relabel the points to H3,H2,H1
            '   Using the U.S.M.Serves Method(Richard L. Burden,J.Douglas Faires)
            '   If (F0 betwwn F2 and F3) then
            '      call interpolation methods to get TrialTemp1.and FoundedValue(2)
            '
            '      relabel (FoundedValue(1),ChempakTempsArray(1)) to (FoundedValue(3),ChempakTempsArray(3))and relabel to
            '      (FoundedValue(2),ChempakTempsArray(2)) to (FoundedValue(1),ChempakTempsArray(2))
            '  Else   ( F0 is between F1 and F2 )
            '          relabel (FoundedValue(1),ChempakTempsArray(1)) to (FoundedValue(2),ChempakTempsArray(2))
            '                  (FoundedValue(2),ChempakTempsArray(2)) to (FoundedValue(3),ChempakTempsArray(3))
            '                  (FoundedValue(3),ChempakTempsArray(3)) to (FoundedValue(1),ChempakTempsArray(1))
            '                  call interpolation method to get TrialTemp1 and FoundedValue(2)
            '  end Ifselection
            '------------------------------------------------------------

            j = 0
            Do
                j = j + 1
                ' TrialTemp2 keeps the previous trial for the convergence test. On the first pass
                ' it holds 0, so the relative change is 1 and the loop cannot stop there.
                TrialTemp2 = TrialTemp1
                ' Fits temperature as a quadratic in the property value through the three points,
                ' then evaluates it at Known. This is inverse interpolation, for example T = a0 +
                ' a1*Known + a2*Known^2.
                PolynomialCurveFitD(Values, ChempakTempsArray, NumIteration, i, TempArray)
                ' Get the H(TrialTemp1) by Value=a0+a1*Trialtemp1+a2*trialtemp1^2.....
                ' With TrialTemp1 get by the polynomial Curve

                TrialTemp1 = TempArray(0) + TempArray(1) * Known + TempArray(2) * Known ^ 2
                TrialTemp1 = TemperatureLimit(TrialTemp1)

                ChempakProperty = Chempak.RENVEVIAGetChempakPropertyPT(KnownStateType, PKnown, TrialTemp1, 0, FoundState, 0, True, 1)

                If IncreasingStateType Then
                    Select Case ChempakProperty
                        Case Is < Values(2)
                            Values(3) = Values(2)
                            ChempakTempsArray(3) = ChempakTempsArray(2)
                        Case Is > Values(2)
                            Values(1) = Values(2)
                            ChempakTempsArray(1) = ChempakTempsArray(2)
                        Case Else
                            TrialTemp2 = TrialTemp1
                    End Select
                Else
                    Select Case ChempakProperty
                        Case Is < Values(2)
                            Values(1) = Values(2)
                            ChempakTempsArray(1) = ChempakTempsArray(2)
                        Case Is > Values(2)
                            Values(3) = Values(2)
                            ChempakTempsArray(3) = ChempakTempsArray(2)
                        Case Else
                            TrialTemp2 = TrialTemp1
                    End Select
                End If


                ' Crossed ends are only logged, and the iteration carries on.
                If ChempakTempsArray(1) > ChempakTempsArray(3) Then
                    WriteLog()
                End If

                '----------------------------------------------
                'This condition means the input value between the T1 and T2
                ' But FoundedValue(2) <> input value and TrialTemp2 <> TrialTemp1.
                '-----------------------------------------------

                If Values(1) = Values(3) Then
                    TrialTemp2 = TrialTemp1
                    ChempakProperty = Known
                ElseIf ChempakProperty = Values(3) Or ChempakProperty = Values(1) Then 'next line gets new value
                    ChempakTempsArray(2) = Avg_D(ChempakTempsArray(1), ChempakTempsArray(3))
                    Values(2) = Chempak.RENVEVIAGetChempakPropertyPT(KnownStateType, PKnown, ChempakTempsArray(2), 0, FoundState, 0, True, 1)
                    TrialTemp1 = ChempakTempsArray(2)
                    ChempakProperty = Values(2)
                Else
                    ChempakTempsArray(2) = TrialTemp1
                    Values(2) = ChempakProperty
                End If

                '-------------------------------------------------------------
                ' use value of trial temp and spread the Fvalue and Tvalue
                ' to T1,T2,T3 and F1,F2F3.  Where, the FValue(2) is the next
                ' calculated value, and the FValue(1) must set to between
                ' value FValue(2) and FValue(3),so that the selected
                ' interval cover compare value.
                '------------------------------------------------------------

                If ChempakTempsArray(1) > ChempakTempsArray(2) Then ' switch them
                    SwapValue = ChempakTempsArray(2)
                    ChempakTempsArray(2) = ChempakTempsArray(1)
                    ChempakTempsArray(1) = SwapValue

                    SwapValue = Values(2)
                    Values(2) = Values(1)
                    Values(1) = SwapValue

                ElseIf ChempakTempsArray(2) > ChempakTempsArray(3) Then    'switch them
                    SwapValue = ChempakTempsArray(2)
                    ChempakTempsArray(2) = ChempakTempsArray(3)
                    ChempakTempsArray(3) = SwapValue

                    SwapValue = Values(2)
                    Values(2) = Values(3)
                    Values(3) = SwapValue
                End If

                ' And binds tighter than Or, so this reads (property close And temperature
                ' settled) Or j > 1000. Property closeness is either a relative tolerance or an
                ' absolute gap below 0.01. A zero Known can only pass through the absolute 0.01
                ' test.
                If (Abs((Known - ChempakProperty) / Known) < InterpolationAccuracy Or Abs(Known - ChempakProperty) < 0.01) And _
                    Abs((TrialTemp1 - TrialTemp2) / TrialTemp1) < InterpolationAccuracy Or _
                            j > 1000 Then Exit Do

            Loop

            ' After 1000 passes the error is flagged, but the last trial is still returned.
            If j > 1000 Then
                SolverError = SolverErrorEnum.ENTHALPY_INTERPOLATION
            End If
        End If

        ChempakTempFromP_Any = TemperatureLimit(TrialTemp1)

    End Function


    ''' <summary>
    ''' Brackets Known between a start temperature and a point in 0..MaxTemp. It then adds up to
    ''' four fitted trial points per round, for at most ten rounds.
    ''' </summary>
    Private Function XStream_ChempakTempFromP_Any(ByVal KnownStateType As Integer, ByRef Known As Double, ByVal PKnown As Double) As Double
        'PURPOSE: to return the temperature given a saturation pressure
        'NOTE: will not return the enthalpy piecewise curve fit.  This is because this function intended for initial guess only

        'microphase reveals 2340 as limit near about 80 MPA
        Const MaxTemp As Double = 2340
        Const MinTemp As Double = 0
        Dim FittedValue(4) As Double  'for Chempak calls
        Dim ChempakTempsArray(6) As Double
        Dim FoundState As Integer

        Dim Values(6) As Double

        Dim IncreasingStateType As Boolean
        Dim ChempakProperty As Double
        Dim HighestTempChempak As Double
        Dim MachLimitedChempak As Double
        Dim InterpolationAccuracy As Single

        Dim IR_Temp As Integer

        Dim Multipler As Double, RefTemp As Double

        Dim i As Integer, IR As Integer


        Dim TrialTemp2 As Double
        Dim I_TrialTemp As Integer
        Dim IR_Value As Integer

        Dim ProPertyTargetReachedX As Double
        Dim FoundLargeIterationV As Double
        Dim FoundLargeIterationW As Double

        Dim BracketedLowValueI As Integer

        Dim FirstValue As Double
        Dim SecondValue As Double

        Dim FoundMark As Boolean

        Dim TargetStateValue As Double
        Dim EvensOutTheTemps As Double
        Dim ReturnTemperature As Double


        IncreasingStateType = True
        BracketedLowValueI = 1
        If PKnown <= 0 Then
            PKnown = 14.7
        End If

        If SystemData.InterpolationAccuracy = 2 Then
            InterpolationAccuracy = 0.0001
        Else
            InterpolationAccuracy = 0.00001
        End If

        ' need to input at least 4 points, otherwise, chord might exceed, or do funky things

        If (PureFluidIR(1) > 600 And PureFluidIR(1) < 755) Then
            HighestTempChempak = Chempak.RENVEVIAGetChempakPropertyPT(1, PKnown, 1, -1, FoundState, 0, True, 1)
        Else
            HighestTempChempak = Chempak.RENVEVIAGetChempakPropertyPT(1, PKnown, 0, -1, FoundState, 0, True, 1)
        End If

        If FoundState = 4 Then
            HighestTempChempak = 300
        Else
            HighestTempChempak = TemperatureLimit(HighestTempChempak)
        End If

        TargetStateValue = HighestTempChempak


        FirstValue = Chempak.RENVEVIAGetChempakPropertyPT(KnownStateType, PKnown, TargetStateValue, 0, FoundState, 0, True, 1)

        ' The midpoint of MaxTemp, 1170.
        EvensOutTheTemps = MaxTemp / 2

        SecondValue = Chempak.RENVEVIAGetChempakPropertyPT(KnownStateType, PKnown, EvensOutTheTemps, 0, FoundState, 0, True, 1)

        ' Equal values count as decreasing.
        IncreasingStateType = (SecondValue > FirstValue)

        ' the known property lies beyond the value at the middle temperature,
        ' so extend the search range up to the maximum temperature
        If Known > SecondValue = IncreasingStateType Then

            FirstValue = SecondValue
            EvensOutTheTemps = MaxTemp

            SecondValue = Chempak.RENVEVIAGetChempakPropertyPT(KnownStateType, PKnown, EvensOutTheTemps, 0, FoundState, 0, True, 1)

            TargetStateValue = MaxTemp / 2

        End If

        ChempakTempsArray(1) = TargetStateValue
        ChempakTempsArray(2) = EvensOutTheTemps

        Values(1) = FirstValue
        Values(2) = SecondValue

        ' Within a round, trial k fits a polynomial of degree k through k+1 points. That is linear
        ' through 2 points, then quadratic through 3, up to quartic through 5, which adds point 6.
        ' After each trial, points 1..k+2 are sorted by temperature with their values moved
        ' alongside. Index 0 is never used.
        For j As Integer = 1 To 10

            For I_TrialTemp = 1 To 4
                IR_Value = I_TrialTemp
                i = I_TrialTemp + 1

                ' FittedValue is cleared at the end of each round, so each round starts without
                ' earlier coefficients.
                CommonNumbers.PolynomialCurveFitD(Values, ChempakTempsArray, i, IR_Value, FittedValue)

                ChempakTempsArray(I_TrialTemp + 2) = FittedValue(0) + FittedValue(1) * Known + FittedValue(2) * Known ^ 2 + FittedValue(3) * Known ^ 3 + FittedValue(4) * Known ^ 4


                ' Trial temperatures are clamped to MinTemp..MaxTemp before the property is
                ' evaluated.
                If ChempakTempsArray(I_TrialTemp + 2) > MaxTemp Then
                    ChempakTempsArray(I_TrialTemp + 2) = MaxTemp

                End If

                If ChempakTempsArray(I_TrialTemp + 2) < MinTemp Then
                    ChempakTempsArray(I_TrialTemp + 2) = MinTemp
                End If

                Values(I_TrialTemp + 2) = Chempak.RENVEVIAGetChempakPropertyPT(KnownStateType, PKnown, ChempakTempsArray(I_TrialTemp + 2), 0, FoundState, 0, True, 1)


                ' Only a relative test is used here, with no absolute fallback.
                If Math.Abs((Values(I_TrialTemp + 2) - Known) / Known) < InterpolationAccuracy Then
                    ProPertyTargetReachedX = ChempakTempsArray(I_TrialTemp + 2)
                    FoundMark = True
                    Exit For

                End If


                'Sorting the first five

                Array.Sort(ChempakTempsArray, Values, 1, I_TrialTemp + 2)
            Next


            If FoundMark Then
                Exit For
            End If


            If j > 9 Then
                SolverError = SolverErrorEnum.CHEMPAK_TEMP_ITERATION_ERROR
                XStream_ChempakTempFromP_Any = AutoDetectMultiplier
                Exit Function
            End If


            ' Finds the first point lying past Known in the direction the property moves. That
            ' point and the one before it become the new bracket. An index of 0 is raised to 1. If
            ' no point qualifies, the previous index is kept.
            For I_TrialTemp = 1 To Values.Length - 1

                If Values(I_TrialTemp) > Known = IncreasingStateType Then

                    BracketedLowValueI = I_TrialTemp - 1
                    Exit For

                End If

            Next

            If BracketedLowValueI < 1 Then BracketedLowValueI = 1
            ChempakTempsArray(1) = ChempakTempsArray(BracketedLowValueI)
            ChempakTempsArray(2) = ChempakTempsArray(BracketedLowValueI + 1)

            Values(1) = Values(BracketedLowValueI)
            Values(2) = Values(BracketedLowValueI + 1)

            ' Clears indices 3 to 6 so the next round fits from the two bracket points only.
            System.Array.Clear(ChempakTempsArray, 3, ChempakTempsArray.Length - 3)
            System.Array.Clear(Values, 3, Values.Length - 3)

            System.Array.Clear(FittedValue, 0, FittedValue.Length)


        Next j

        XStream_ChempakTempFromP_Any = TemperatureLimit(ProPertyTargetReachedX)

    End Function

    ''' <summary>
    ''' Reloads the stored output of the current scenario into the solver and shows it. It does
    ''' nothing when the scenario has no stored data.
    ''' </summary>
    Friend Sub DisplayArchiveData()
        ' This sub is called when the archive data is desired to view
        ' at the moment, it is called after each solve and after a window
        ' is closed.
        SolverError = SolverErrorEnum.NO_ERRORS

        If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("Current Scenario = " & ScenarioMgr.CurrentPathName, 0, "", 1, 0, False)
        If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("Current Scenario = " & ToSTR(ScenarioMgr.CurrentNumber), 0, "", 1, 0, False)
        If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("Current Scenario data exists " & ToSTR(ScenarioMgr.DoesCurrentHaveDataAvailable), 0, "", 1, 0, False)
        ' This early exit leaves OutputData and OutputDataFromArchive untouched, with SolverError
        ' already reset.
        If Not ScenarioMgr.DoesCurrentHaveDataAvailable() Then Exit Sub

        ' DoEvents runs queued window messages, so other event handlers can run at this point.
        Application.DoEvents()

        NumLocalIterationStored = 0

        If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("Unarchiving Output", 0, "", 1, 0, False)
        ScenarioMgr.UnarchiveOutput(1, False)

        ' The order is statuses first, then leg status, then a second unarchive pass with True.
        If SpecialJctsInModel Then

            SetModelStatus(False, False, False)
            SetModelStatus(True, False, True)
            DetermineLegStatus(False)
            ScenarioMgr.UnarchiveOutput(1, True)

        End If

        ' did the unarchive work out
        If SolverError = SolverErrorEnum.UNARCHIVE_ERROR Then
            OutputData.IsThereOutput = 0
        Else

            If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("Calling ReadArchiveDataIntoSolver", 0, "", 1, 0, False)
            ReadArchiveDataIntoSolver()
            OutputData.IsThereOutput = True

            If FORMMDI.gscAccess = gscAccessEnum.gscAccessUse Then
                If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("Calling UnarchiveGSCVariableData", 0, "", 1, 0, False)
                'Must load the archive GSC data because variables/goals will display
                'if there is output and performed a solve
                ScenarioMgr.ActiveScenario.UnarchiveGSCVariableData(1)
                ' CalcPipeJctEnergy runs once for every applied pipe flow-rate variable. It must
                ' follow UnarchiveGSCVariableData.
                For j As Integer = 1 To GSCManager.NumVariables
                    If GSCManager.VariableObj(j).Apply AndAlso GSCManager.VariableObj(j).ObjectType = CGSCManagerClass.objectTypeEnum.Pipe And GSCManager.VariableObj(j).ParameterType = PropEnum.pipeFlowRate Then
                        CalcPipeJctEnergy(False, True)
                    End If
                Next

                If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("Calling UnarchiveGSCGoalData", 0, "", 1, 0, False)
                ScenarioMgr.ActiveScenario.UnarchiveGSCGoalData(1)
            End If
            ' Concentrations are recalculated only when pure fluids are defined.
            If NumberOfPureFluids > 0 Then
                'if just a water model, should not occur
                CalcJctandPipeConcentrations(True, True)
            End If

            If IsAutomatedSizingUsedAny() Then
                CheckCostReportConsistency()
            End If

            ' Any error raised by the recalculations above is cleared before results are shown.
            SolverError = SolverErrorEnum.NO_ERRORS
            ' Okay:  Technically, this variable doesn't spell out from this subroutine,
            ' what the meaning is.  Soon, the unarchived output data and the results from
            ' the last solve should be visually, interlaced together.
            OutputDataFromArchive = True

            If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("Calling ViewResults", 0, "", 1, 0, False)
            ViewResults(True, False, True, -1)

            If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("Calling ArrangeOutputForm", 0, "", 1, 0, False)
            ArrangeFormOutput()


        End If

    End Sub

    ''' <summary>
    ''' Returns the output-table row for the element at ObjIndex in the current scenario, looked up
    ''' by the element's Number. Pump, valve, heat-exchanger and tank summaries index JctObj. Pipe,
    ''' optimisation and slurry tables index PipeObj. Other types return 0.
    ''' </summary>
    Private Function GetMSOutputRowFromObjIndex(ByRef ObjType As objtypesEnum, ByRef ObjIndex As Integer) As Integer
        Dim MSOutput As CMSOutput
        Dim RowV As Integer

        RowV = 0

        Select Case ObjType
            Case objtypesEnum.objtypePipe
                RowV = MSPipeOutput.GetRowFromTag(PipeObj(ObjIndex).Number, ScenarioMgr.CurrentNumber)
            Case objtypesEnum.objtypeJct
                RowV = (MSJctOutput.GetRowFromTag(JctObj(ObjIndex).Number, ScenarioMgr.CurrentNumber))
            Case objtypesEnum.objtypePumpSummary
                RowV = (MSPumpSumOutput.GetRowFromTag(JctObj(ObjIndex).Number, ScenarioMgr.CurrentNumber))
            Case objtypesEnum.objtypeValveSummary
                RowV = (MSValveSumOutput.GetRowFromTag(JctObj(ObjIndex).Number, ScenarioMgr.CurrentNumber))
            Case objtypesEnum.objtypeHexSummary
                RowV = (MSHexSumOutput.GetRowFromTag(JctObj(ObjIndex).Number, ScenarioMgr.CurrentNumber))
            Case objtypesEnum.objtypeTankSummary
                RowV = (MSTankSumOutput.GetRowFromTag(JctObj(ObjIndex).Number, ScenarioMgr.CurrentNumber))
            Case objtypesEnum.objtypePipeOptOutput
                RowV = (MSOptPipeOutput.GetRowFromTag(PipeObj(ObjIndex).Number, ScenarioMgr.CurrentNumber))
            Case objtypesEnum.objtypeSlurryOutput
                RowV = (MSSlurryOutput.GetRowFromTag(PipeObj(ObjIndex).Number, ScenarioMgr.CurrentNumber))
            Case Else
        End Select

        GetMSOutputRowFromObjIndex = RowV

    End Function

End Module
