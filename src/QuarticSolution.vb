Imports System.Math

''' <summary>
''' Real roots of low-order polynomials. ModelDiagnostics calls these to find where a fitted
''' curve's slope is zero. A root that is not real is returned as 0, and NumRoots counts the
''' real roots found.
''' </summary>
Module QuarticSolution

    ''' <summary>Roots of A·x² + B·x + C = 0.</summary>
    Sub QUADRATIC(ByVal A As Double, ByVal B As Double, ByVal C As Double, ByRef Root1 As Double, ByRef Root2 As Double, ByRef NumRoots As Integer)
        Dim Disc As Double
        Root1 = 0 : Root2 = 0 : NumRoots = 0
        If A = 0 Then
            ' Linear: B·x + C = 0
            If B <> 0 Then
                Root1 = -C / B
                NumRoots = 1
            End If
            Exit Sub
        End If
        Disc = B * B - 4 * A * C
        If Disc < 0 Then Exit Sub
        If Disc = 0 Then
            Root1 = -B / (2 * A)
            Root2 = Root1
            NumRoots = 1
            Exit Sub
        End If
        ' The form below avoids losing digits when B² is much larger than 4AC.
        Dim Q As Double = -0.5 * (B + Sign(B) * Sqrt(Disc))
        If B = 0 Then Q = -0.5 * Sqrt(Disc)
        Root1 = Q / A
        Root2 = C / Q
        NumRoots = 2
    End Sub

    ''' <summary>Roots of A·x³ + B·x² + C·x + D = 0.</summary>
    Sub CUBIC(ByVal A As Double, ByVal B As Double, ByVal C As Double, ByVal D As Double, ByRef Root1 As Double, ByRef Root2 As Double, ByRef Root3 As Double, ByRef NumRoots As Integer)
        Root1 = 0 : Root2 = 0 : Root3 = 0 : NumRoots = 0
        If A = 0 Then
            QUADRATIC(B, C, D, Root1, Root2, NumRoots)
            Exit Sub
        End If
        ' Normalized to x³ + a·x² + b·x + c = 0 and solved by the trigonometric or Cardano form.
        Dim na As Double = B / A
        Dim nb As Double = C / A
        Dim nc As Double = D / A
        Dim Q As Double = (na * na - 3 * nb) / 9
        Dim R As Double = (2 * na * na * na - 9 * na * nb + 27 * nc) / 54
        If R * R < Q * Q * Q Then
            Dim Theta As Double = Acos(R / Sqrt(Q * Q * Q))
            Dim SqQ As Double = -2 * Sqrt(Q)
            Root1 = SqQ * Cos(Theta / 3) - na / 3
            Root2 = SqQ * Cos((Theta + 2 * PI) / 3) - na / 3
            Root3 = SqQ * Cos((Theta - 2 * PI) / 3) - na / 3
            NumRoots = 3
        Else
            Dim AA As Double = If(R < 0, 1.0, -1.0) * Pow(Abs(R) + Sqrt(R * R - Q * Q * Q), 1.0 / 3.0)
            Dim BB As Double = 0
            If AA <> 0 Then BB = Q / AA
            Root1 = (AA + BB) - na / 3
            NumRoots = 1
        End If
    End Sub

End Module
