' Builds a display title for every series in the graph's data chart and stores it in
' GRAPHICS.NumSetTitles at the series position plus one. Each legend text is uppercased and split
' on colons into tokens. Whole-token matches then choose a title: composite, system,
' correction-loss, AOR/POR band, or a per-junction pump curve. For a pump curve, the first numeric
' token gives the junction tag, and the other tokens add labels for corrected, efficiency, full or
' minimum speed. Series whose tokens match none of these and carry no positive tag keep their
' legend text unchanged.
Option Compare Text
Imports C1.C1Excel
Imports MatLib
Partial Friend Class GraphDataForm
    Inherits System.Windows.Forms.Form

    Public Sub SetPumpTitles(NumPumpsInCurve As Integer, PumpOrCompressor As String, Optional useTags As Boolean = False)
        Dim CurrentTagNum As Integer = 0, lastTagNum As Integer = 0, LastNumPumpsInCurve As Integer = 0, NumPumpCurves As Integer = 0, NumNonPumpCurves As Integer = 0
        Dim SeriesName As New List(Of String)
        Dim NumSeriesPoints As Integer = 0
        Dim AllLabel As String = ""
        Dim CorrLabel As String = ""
        Dim MinLabel As String = ""
        Dim CurvetLabel As String = " Curve"
        Dim NormalIndex = 0

        For index = NormalIndex To FORMGraph.GRA_Data.Series.Count - 1
            ' The list is refilled for each series. List.Contains compares whole tokens, so "AOR"
            ' does not match a token such as "AOR LOWER".
            SeriesName.Clear()
            'Gets tags and/or text for the current series 
            SeriesName.AddRange(FORMGraph.GRA_Data.Series(index).LegendText.ToUpper.Split(":"))
            ' All labels are reset here so that a label chosen for one series does not carry into
            ' the next title.
            AllLabel = ""
            CorrLabel = ""
            MinLabel = ""
            CurvetLabel = " Curve"
            Dim PumpLabel As String = PumpOrCompressor

            If SeriesName.Contains("COMPOSITE") Then
                If SeriesName.Contains("FULL") Then
                    AllLabel = " @ 100%"
                End If
                If SeriesName.Contains("CORRECTED") Then
                    CorrLabel = "Corrected "
                End If
                If SeriesName.Contains("MIN") Then
                    MinLabel = "Minimum "
                End If
                ' For example, tokens COMPOSITE, CORRECTED, MIN and FULL with "Pump" give
                ' "Composite Pump Curve Corrected Minimum (All @ 100%)".
                GRAPHICS.NumSetTitles(index + 1) = "Composite " & PumpOrCompressor & " Curve " & CorrLabel & MinLabel & "(All" & AllLabel & ")"
            ElseIf SeriesName.Contains("SYSTEM") Then
                If SeriesName.Contains("CORRECTED") Then
                    CorrLabel = " Corrected"
                End If
                GRAPHICS.NumSetTitles(index + 1) = "System Curve" & CorrLabel
            ElseIf SeriesName.Contains("PUMPCORRECTIONLOSS") Then
                GRAPHICS.NumSetTitles(index + 1) = "Pump Correction Loss"
            ElseIf SeriesName.Contains("AOR LOWER") Then
                ' Val reads only the leading number of the legend with ":AOR" removed, so "12:AOR
                ' LOWER" gives "Pump J12 AOR Lower". The Replace works on the original casing, not
                ' the uppercased tokens.
                GRAPHICS.NumSetTitles(index + 1) = "Pump J" & Val(FORMGraph.GRA_Data.Series(index).LegendText.Replace(":AOR", "")) & " AOR Lower"
            ElseIf SeriesName.Contains("AOR UPPER") Then
                GRAPHICS.NumSetTitles(index + 1) = "Pump J" & Val(FORMGraph.GRA_Data.Series(index).LegendText.Replace(":AOR", "")) & " AOR Upper"
            ElseIf SeriesName.Contains("POR UPPER") Then
                GRAPHICS.NumSetTitles(index + 1) = "Pump J" & Val(FORMGraph.GRA_Data.Series(index).LegendText.Replace(":POR", "")) & " POR Upper"
            ElseIf SeriesName.Contains("POR LOWER") Then
                GRAPHICS.NumSetTitles(index + 1) = "Pump J" & Val(FORMGraph.GRA_Data.Series(index).LegendText.Replace(":POR", "")) & " POR Lower"
            ElseIf SeriesName.Contains("AOR") Then
                GRAPHICS.NumSetTitles(index + 1) = "Pump J" & Val(FORMGraph.GRA_Data.Series(index).LegendText.Replace(":AOR", "")) & " AOR"
            ElseIf SeriesName.Contains("POR") Then
                GRAPHICS.NumSetTitles(index + 1) = "Pump J" & Val(FORMGraph.GRA_Data.Series(index).LegendText.Replace(":POR", "")) & " POR"
            Else
                'gets the tag or number if there is one
                CurrentTagNum = 0
                ' Only the first numeric token is used as the junction tag. A legend with no
                ' number, or only zero, leaves the tag at 0.
                For Each tag As String In SeriesName
                    If IsNumeric(tag) Then
                        CurrentTagNum = CInt(tag)
                        Exit For
                    End If
                Next
                If CurrentTagNum > 0 Then
                    If LastNumPumpsInCurve = 0 Then
                        LastNumPumpsInCurve = CurrentTagNum
                    End If
                    ' This counts each change of tag between successive pump series.
                    If lastTagNum <> CurrentTagNum Then
                        lastTagNum = CurrentTagNum
                        NumPumpCurves += 1
                    End If
                    If SeriesName.Contains("CORRECTED") Then CorrLabel = " Corrected"
                    If SeriesName.Contains("PUMPCORRECTION") Then
                        CorrLabel = " Correction"
                        CurvetLabel = ""
                    End If
                    ' This is checked after the corrected and correction flags, so an efficiency
                    ' series drops them and its title starts with "Efficiency", e.g. "Efficiency
                    ' (J5)".
                    If SeriesName.Contains("EFFICIENCY") Then
                        CorrLabel = ""
                        CurvetLabel = "Efficiency"
                        PumpLabel = ""
                    End If
                    If SeriesName.Contains("FULL") Then AllLabel = " @ 100%"
                    If SeriesName.Contains("MIN") Then
                        MinLabel = " Min"
                        ' The last token containing a percent sign wins, so "5:MIN:80%" gives "
                        ' Min @ 80%".
                        For Each st In SeriesName
                            If st.Contains("%") Then
                                MinLabel = " Min @ " & st
                            End If
                        Next
                    End If
                    Dim SpeedChange As String
                    ' The speed fraction is scaled to a two-digit percentage, so 0.9 becomes " @
                    ' 90%".
                    SpeedChange = " @ " & Format(SolveMod.GetPumpSpeed(WORKMOD.JctIndexFromTag(CurrentTagNum), False) * 100, "00") & "%"
                    ' The speed suffix is dropped at exactly full speed, or when a full or minimum
                    ' label already states the speed.
                    If SolveMod.GetPumpSpeed(WORKMOD.JctIndexFromTag(CurrentTagNum), False) = 1 Or AllLabel <> "" Or MinLabel <> "" Then
                        SpeedChange = ""
                    End If
                    If LastNumPumpsInCurve = CurrentTagNum Then
                        ' With "Pump", tag 5, speed 0.9 and CORRECTED, this gives "Pump Curve
                        ' Corrected (J5 @ 90%)".
                        GRAPHICS.NumSetTitles(index + 1) = PumpLabel & CurvetLabel & CorrLabel & " (J" & CStr(CurrentTagNum) & SpeedChange & AllLabel & MinLabel & ")"
                    Else
                        GRAPHICS.NumSetTitles(index + 1) = PumpLabel & CurvetLabel & CorrLabel & " (J" & CStr(CurrentTagNum) & SpeedChange & AllLabel & MinLabel & ")"
                    End If
                Else
                    GRAPHICS.NumSetTitles(index + 1) = FORMGraph.GRA_Data.Series(index).LegendText
                End If
            End If
        Next
    End Sub

End Class
