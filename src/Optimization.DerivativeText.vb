Option Strict Off
Option Explicit On

' Name of the perturbation derivative method, beside the other method-name functions of
' this module (GetGSCSearchMethodText, GetGoalSeekMethodText, GetOptimizationMethodText).
Partial Module Optimization

    ''' <summary>
    ''' Index is the gradient parameter of the optimizer control data (DOTCtrlIGRAD): 0 is forward
    ''' difference and -1 central difference, as SizingMethodAdvancedOptionsUC sets it. Forward is
    ''' the default there, so only it gets the " (Default)" suffix. Other indexes give "".
    ''' </summary>
    Friend Function GetDerivativeMethodText(ByVal Index As Integer, Optional ByVal ShowDefaultText As Boolean = False) As String
        Dim sTmp As String

        Select Case Index
            Case 0
                sTmp = "Forward Difference"
                If ShowDefaultText = True Then
                    sTmp &= " (Default)"
                End If
            Case -1
                sTmp = "Central Difference"
            Case Else
                sTmp = ""
        End Select

        Return sTmp
    End Function

End Module
