Option Strict Off
Option Explicit On

Imports System.Math

''' <summary>
''' Loss coefficient data for tees and wyes, called by the tee loss routines of SolveMod
''' (TeeStraightLoss, TeeStraightLossRounded, TeeAreaChangeLoss). FlowRatio is the branch flow
''' over the combined flow (0 to 1), AreaRatio the branch area over the combined-flow area, Angle
''' the branch angle in degrees (at most 90 as the callers pass it). Each coefficient is based on
''' the velocity head of the combined-flow pipe; the callers rebase it onto their own pipe.
''' </summary>
Partial Module TEEMod

    ''' <summary>
    ''' Factor A' of the diverging-branch coefficient A'[1 + (q/AreaRatio)^2 - 2 (q/AreaRatio) cos(angle)].
    ''' </summary>
    Friend Function APrime(ByVal FlowRatio As Double, ByVal AreaRatio As Double, ByVal Angle As Double) As Double
        ' Stands in for the A' chart of sharp diverging tees: 1 below 60 degrees, else the 90-degree values.
        If Angle < 60 Then Return 1.0
        If AreaRatio <= 0.35 Then
            If FlowRatio <= 0.4 Then Return 1.1 - 0.7 * FlowRatio
            Return 0.85
        End If
        If FlowRatio <= 0.6 Then Return 1.0 - 0.65 * FlowRatio
        Return 0.6
    End Function

    ''' <summary>
    ''' Factor tau of the straight-passage coefficient tau * q^2 of a diverging tee.
    ''' </summary>
    Friend Function TAU(ByVal FlowRatio As Double, ByVal AreaRatio As Double) As Double
        ' Stands in for the tau chart of sharp diverging tees.
        If AreaRatio <= 0.4 Then Return 0.4
        If FlowRatio <= 0.5 Then Return 2.0 * (2.0 * FlowRatio - 1.0)
        Return 0.3 * (2.0 * FlowRatio - 1.0)
    End Function

    ''' <summary>
    ''' Factor A of the converging-branch coefficient A[1 + (q/AreaRatio)^2 - 2(1 - q)^2 - 2 cos(angle) q^2/AreaRatio].
    ''' </summary>
    Friend Function A_Tee(ByVal FlowRatio As Double, ByVal AreaRatio As Double) As Double
        ' Stands in for the A chart of sharp converging tees.
        If AreaRatio <= 0.35 Then Return 1.0
        If FlowRatio <= 0.4 Then Return 0.9 * (1.0 - FlowRatio)
        Return 0.55
    End Function

    ''' <summary>
    ''' Loss coefficient of one run pipe of a tee whose branch carries the whole flow: 1 sharp and
    ''' dividing, 2 rounded and dividing, 3 sharp and combining, 4 rounded and combining. FlowRatio
    ''' is the run pipe's flow over the branch flow.
    ''' </summary>
    Friend Function MillerTeeBranchFlow(ByVal Curve As Integer, ByVal FlowRatio As Double) As Double
        Dim q As Double = Abs(FlowRatio)
        If q > 1 Then q = 1
        ' Stands in for the branch-flow tee charts: a turning loss (1 sharp, 0.5 rounded) plus a term in the run flow share.
        Select Case Curve
            Case 1 : Return 1.0 + 0.3 * q ^ 2
            Case 2 : Return 0.5 + 0.3 * q ^ 2
            Case 3 : Return 1.0 + q ^ 2
            Case 4 : Return 0.5 + q ^ 2
        End Select
        Return 0
    End Function

    ''' <summary>
    ''' Branch coefficient of a rounded diverging tee.
    ''' </summary>
    Friend Function TeeDivergeRoundData(ByVal FlowRatio As Double, ByVal AreaRatio As Double, ByVal Angle As Double) As Double
        Dim v As Double = FlowRatio / AreaRatio
        ' Stands in for the rounded diverging tee chart: half the sharp-tee form.
        Return 0.5 * APrime(FlowRatio, AreaRatio, Angle) * (1.0 + v ^ 2 - 2.0 * v * Cos(Angle * PI / 180.0))
    End Function

    ''' <summary>
    ''' Straight-run coefficient of a rounded converging tee.
    ''' </summary>
    Friend Function TeeConvergeStraightRoundData(ByVal FlowRatio As Double, ByVal AreaRatio As Double, ByVal Angle As Double) As Double
        ' Stands in for the rounded converging tee chart: the sharp-tee straight-run form.
        If Angle < 75 Then Return 1.0 - (1.0 - FlowRatio) ^ 2 - 2.0 * Cos(Angle * PI / 180.0) * FlowRatio ^ 2 / AreaRatio
        Return 1.55 * FlowRatio - FlowRatio ^ 2
    End Function

    ''' <summary>
    ''' Branch coefficient of a rounded converging tee.
    ''' </summary>
    Friend Function TeeConvergeBranchRoundData(ByVal FlowRatio As Double, ByVal AreaRatio As Double, ByVal Angle As Double) As Double
        ' Stands in for the rounded converging tee chart: the sharp-tee branch form with A reduced by a fifth for the rounding.
        Return 0.8 * A_Tee(FlowRatio, AreaRatio) * (1.0 + (FlowRatio / AreaRatio) ^ 2 - 2.0 * (1.0 - FlowRatio) ^ 2 - 2.0 * Cos(Angle * PI / 180.0) * FlowRatio ^ 2 / AreaRatio)
    End Function

    ''' <summary>
    ''' K's of the diverging-branch coefficient 1 + (1 - K's)(q/AreaRatio)^2 - 2 (q/AreaRatio) cos(angle).
    ''' </summary>
    Friend Function KsPrime(ByVal Angle As Double) As Double
        ' Stands in for the K's table: rising with the square of the angle to 0.7 at 90 degrees.
        If Angle > 90 Then Angle = 90
        Return 0.7 * (Angle / 90.0) ^ 2
    End Function

    ''' <summary>
    ''' Straight-passage coefficient of a diverging tee with an area change. StraightRatio is the
    ''' straight outlet's flow over the inlet flow and AreaRatio its area over the inlet area.
    ''' </summary>
    Friend Function K_DivergingAreaChange(ByVal StraightRatio As Double, ByVal AreaRatio As Double, ByVal Angle As Double) As Double
        ' Stands in for the diverging straight-passage chart: 0.4 (1 - w_st/w_c)^2.
        Return 0.4 * (1.0 - StraightRatio / AreaRatio) ^ 2
    End Function

    ''' <summary>
    ''' Correction K_s added to the branch coefficient of a converging tee with an area change.
    ''' </summary>
    Friend Function Kss(ByVal BranchAreaRatio As Double, ByVal Angle As Double) As Double
        ' Stands in for the K_s table: nil for small branches and shallow angles, up to 0.1 for a full-size 90-degree branch.
        If BranchAreaRatio <= 0.2 Then Return 0
        Return 0.1 * Min(BranchAreaRatio, 1.0) * (Min(Angle, 90.0) / 90.0)
    End Function

    ''' <summary>
    ''' Correction K_st added to the straight-run coefficient of a converging tee with an area change.
    ''' </summary>
    Friend Function KsDPrime(ByVal BranchAreaRatio As Double, ByVal Angle As Double) As Double
        ' Stands in for the K_st table: largest for shallow angles and falling to nil at 90 degrees.
        Return 0.1 * Min(BranchAreaRatio, 1.0) * (1.0 - Min(Angle, 90.0) / 90.0)
    End Function

End Module
