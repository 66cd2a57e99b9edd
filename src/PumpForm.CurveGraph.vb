Option Strict Off
Option Explicit On

' Redraw of the pump form's curve graphs that its own code calls, like the shared curve
' drawing of JUNCTION.DisplayCurveAFTGraph.
Partial Friend Class PumpForm

    ''' <summary>
    ''' Redraws the pump, NPSHR and efficiency curves of the selected pump configuration from its
    ''' curve fit constants, up to the configuration's MaxGraphX (the axis limit the three update
    ''' buttons share). Series are cleared first, so a stale curve never remains. DisplayFlag
    ''' follows JUNCTION.DisplaySpecWinCurveData: 0 redraws all; callers here pass 0.
    ''' </summary>
    Private Sub UpdatePumpCurveGraph(Optional ByVal DisplayFlag As Integer = 0)
        If EXE_Mode Then On Error Resume Next

        Dim Consts(4) As Single
        Dim i As Integer
        Dim MaxGraphX As Single
        ' One more point than the table limit, as DisplayCurveAFTGraph draws.
        Dim MaxPoints As Integer = COMPDATA.GeneralPref.MaxDataPointsInTables + 1

        GRA_Curve.Series.Clear()
        GRA_NPSHR.Series.Clear()
        GRA_Efficiency.Series.Clear()

        With FormJctObj.JPump
            If .CurrentConfig <= 0 Then Exit Sub
            With .PumpConfig(.CurrentConfig)
                MaxGraphX = .MaxGraphX

                ' Fit type 2 is a curve given as raw XY data (head in Y column 1), drawn as given.
                If .CurveFitType = curvefittypeEnums.curvefittypeXYInterpolation Then
                    GRA_Curve.DrawXYData(COMPDATA.RawDataManager.Item(COMPDATA.RawDataManager.GetDataSetIndex(.RawDataFileName)), 1, False, 1, 1, "")
                ElseIf .NumCurveFitConsts > 0 Then
                    ReDim Consts(System.Math.Max(4, .NumCurveFitConsts - 1))
                    For i = 0 To .NumCurveFitConsts - 1
                        Consts(i) = .CurveFitConstant(i)
                    Next i
                    If PolyDataExists(.NumCurveFitConsts, Consts) Then
                        GRA_Curve.DrawCurve(CType(.CurveFitType, curvefittypeEnums), .NumCurveFitConsts, Consts, MaxGraphX, 0, MaxPoints, False, 0, "")
                    End If
                End If

                If .NumNPSHCurveFitConsts > 0 Then
                    ReDim Consts(System.Math.Max(4, .NumNPSHCurveFitConsts - 1))
                    For i = 0 To .NumNPSHCurveFitConsts - 1
                        Consts(i) = .NPSHCurveFitConstant(i)
                    Next i
                    If PolyDataExists(.NumNPSHCurveFitConsts, Consts) Then
                        GRA_NPSHR.DrawCurve(CType(.NPSHCurveFitType, curvefittypeEnums), .NumNPSHCurveFitConsts, Consts, MaxGraphX, 0, MaxPoints, False, 0, "")
                    End If
                End If

                If .NumEffCurveFitConsts > 0 Then
                    ReDim Consts(System.Math.Max(4, .NumEffCurveFitConsts - 1))
                    For i = 0 To .NumEffCurveFitConsts - 1
                        Consts(i) = .EffCurveFitConstant(i)
                    Next i
                    If PolyDataExists(.NumEffCurveFitConsts, Consts) Then
                        GRA_Efficiency.DrawCurve(CType(.EffCurveFitType, curvefittypeEnums), .NumEffCurveFitConsts, Consts, MaxGraphX, 0, MaxPoints, False, 0, "")
                    End If
                End If
            End With
        End With
    End Sub

End Class
