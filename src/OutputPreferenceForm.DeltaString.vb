Option Strict Off
Option Explicit On

' Members of OutputPreferenceForm that its pieces use.
Partial Friend Class OutputPreferenceForm

    ''' <summary>
    ''' The list text of junction delta Index of COMPDATA.JctDeltas: the parameter symbol, the up and
    ''' down junctions with their side (a positive tag is the inlet, otherwise the outlet) and the
    ''' units, tab separated as in the delta summary of the output.
    ''' </summary>
    Private Function BuildDeltaString(ByVal Index As Integer) As String
        Dim s1 As String, s2 As String
        Dim jIndex As Integer

        With COMPDATA.JctDeltas(Index)
            s1 = GetDeltaSymbol(.DeltaType)
            jIndex = JctIndexFromTag(Math.Abs(.UpJct))
            If .UpJct > 0 Then
                s2 = "  (" & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "inlet") & ")"      'inlet
            Else
                s2 = "  (" & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "outlet") & ")"     'outlet
            End If
            s1 = s1 & vbTab & JctObj(jIndex).NumberAndName(False, 1, False) & s2
            jIndex = JctIndexFromTag(Math.Abs(.DownJct))
            If .DownJct > 0 Then
                s2 = "  (" & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "inlet") & ")"      'inlet
            Else
                s2 = "  (" & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "outlet") & ")"     'outlet
            End If
            s1 = s1 & vbTab & JctObj(jIndex).NumberAndName(False, 1, False) & s2
            s1 = s1 & vbTab & .JctDeltaUnits
        End With

        Return s1
    End Function

End Class
