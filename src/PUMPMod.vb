Option Strict Off
Option Explicit On

Imports System.Windows.Forms

Module PUMPMod

    ''' <summary>
    ''' DHData(row, point, column): point is 1 or 2, column 1 is x and column 2 is y. The y values
    ''' are interpolated at the x of the nearest row's points, and DHValues(row) is the ascending
    ''' lookup key.
    ''' </summary>
    Private DHData(,,) As Single
    Private DHValues() As Single
    Private NumDHData As Integer
    ''' <summary>
    ''' Same shape as DHData, but column 2 is x and column 1 is y.
    ''' </summary>
    Private ViscData(,,) As Single
    Private ViscValues() As Single
    Private NumViscData As Integer
    Private CQData(,) As Single
    Private NumCQData As Integer
    Private CHData(,,) As Single
    Private NumCHData As Integer
    ''' <summary>
    ''' CEData(row, 1) is compared with log10 of the viscous flow, and CEData(row, 2) is the value
    ''' interpolated.
    ''' </summary>
    Private CEData(,) As Single
    Private NumCEData As Integer

    Friend Const WATERVISCOSITY_CST_AT68F As Double = 1.0
    ''' <summary>
    ''' This is a fraction, so 0.8 means 80 percent.
    ''' </summary>
    Friend Const ASSUMED_MAX_EFFICIENCY_DECIMAL As Double = 0.8

    Private Viscosity_Correction_MaxEff_Flag As Integer

    Friend Enum FourQuadQualityCategory
        Preferred = 1
        Average = 2
        UseWithCaution = 3
    End Enum

    Friend Enum Viscosity_Correction_MaxEff_Flags
        maxEff_NoError = 0
        maxEff_UseNominalEffAsMaxEff = 1
        maxEff_AssumeMaxEff = 2
        ''' <summary>
        ''' maxEff_Max shares the value 2 with maxEff_AssumeMaxEff and marks the highest valid flag.
        ''' </summary>
        maxEff_Max = 2
    End Enum


    '-----------------------------------------------------------------------------
    '   Description:    Returns text string indicating the PumpType
    '-----------------------------------------------------------------------------
    Friend Function PumpTypeText(ByRef PumpType As PumpTypeEnum) As String

        ' A PumpType that is not listed falls through and returns Nothing.
        Select Case PumpType
            Case PumpTypeEnum.PumpTypeCurve
                Return "Pump Curve"
            Case PumpTypeEnum.PumpTypeVolFlow
                Return "Fixed Volumetric Flow Rate"
            Case PumpTypeEnum.PumpTypeMassFlow
                Return "Fixed Mass Flow Rate"
            Case PumpTypeEnum.PumpTypeFixedHeadRise
                Return "Fixed Head Rise"
            Case PumpTypeEnum.PumpTypeFixedPressureRise
                Return "Fixed Pressure Rise"
            Case PumpTypeEnum.PumpTypeFixedCompressionRatio
                Return "Fixed Compression Ratio"
        End Select

    End Function

    '----------------------------------------------------------------------------------------------
    '   Purpose:  Used to calculate the head derating factor for slurry solids
    '----------------------------------------------------------------------------------------------

    Friend Function CalcCHSolids(ByVal SGS As Single, ByVal Cv As Single, ByVal imp_diam As Single, ByVal xh As Single, ByVal d50 As Single) As Single

        ' Returns the head factor 1 - CH/100, with CH clamped to 0..100. Example: d50 = 1000 (A =
        ' 0.4 and the d50 term is 1), SGS = 2.65, Cv = 0.15, xh = 0 and a scaled diameter of 43.75
        ' make every ratio 1. CH is then C = 6.5 and the result is 0.935.
        Dim CH As Single
        Dim CHSolids As Single

        ' The diameter is multiplied by 12 before use; the 28 cutoff and the 43.75 reference are
        ' in these scaled units.
        imp_diam = imp_diam * 12
        Dim C As Single
        If imp_diam <= 28 Then
            C = 4.04
        Else
            C = 6.5
        End If
        ' d50 must be positive: zero makes 1000 / d50 infinite, and a negative value gives NaN.
        Dim A As Single = 0.4 * (1000 / d50) ^ 0.25
        Dim B As Single = 1
        CH = C * (d50 * 0.001) ^ A * (43.75 / imp_diam) ^ 0.9 * ((SGS - 1) / 1.65) ^ 0.65 * (Cv / 0.15) ^ B * (1 - xh) ^ 2

        ' A NaN CH, for example from SGS below 1 under the 0.65 power, fails every comparison here
        ' and below and ends as a factor of 1.
        If CH < 0 Then
            CH = 0
        ElseIf CH > 100 Then
            CH = 100
        End If

        If CH < 100 Then
            CHSolids = 1 - CH / 100
        ElseIf CH >= 100 Then
            CHSolids = 0
        Else
            CHSolids = 1
        End If

        Return CHSolids

    End Function

    Friend Function DerateMethodText(ByRef SlurryFlowMethod As Integer) As String

        ' Only codes 0 to 3 are known; any other value returns an empty string.
        Select Case SlurryFlowMethod
            Case 0
                Return "None"
            Case 1
                Return "ANSI/HI 12.1-12.6-2016"
            Case 2
                Return "Warman"
            Case 3
                Return "User Defined"
            Case Else
                Return ""
        End Select

    End Function


    '-----------------------------------------------------------------------------
    ' Purpose:   Populate Four quadrant data array
    '-----------------------------------------------------------------------------
    Friend Sub LoadStandardFourQuadDataIntoArrays()

    End Sub

    '-----------------------------------------------------------------------------
    ' Purpose:   Populate Four quadrant data array using AyderIlikan solution
    '-----------------------------------------------------------------------------
    Friend Sub LoadStandardFourQuadDataIntoArraysAyderIlikan()

    End Sub

    '-----------------------------------------------------------------------------
    ' Purpose:   Populate Four quadrant data array using BrownRogers solution
    '-----------------------------------------------------------------------------
    Friend Sub LoadStandardFourQuadDataIntoArraysBrownRogers()

    End Sub

    '-----------------------------------------------------------------------------
    ' Purpose:   Populate Four quadrant data array using Donsky solution
    '-----------------------------------------------------------------------------
    Friend Sub LoadStandardFourQuadDataIntoArraysDonsky()

    End Sub

    '-----------------------------------------------------------------------------
    ' Purpose:   Populate Four quadrant data array using Thorley solution
    '-----------------------------------------------------------------------------
    Friend Sub LoadStandardFourQuadDataIntoArraysThorley()

    End Sub

    ' 11/29/2006
    Friend Function PumpCtrlState(ByRef JctIndex As Integer) As Integer

        '************************************************************************
        'Purpose: This function returns the pump control state for the junction
        'Parameters: JCTIN% - the pump junction index (i.e. JunctionIndex)
        'Returns; 0 - Invalid Junction (not a pump), 1 - Fixed Speed, 2 - SQ table being used,
        '         3 - not speed controlling, not flow controling, 4 - flow control, 5 - controlling, 6 - Constant Speed
        '************************************************************************

        Dim TJPump As CJctPump

        ' In EXE_Mode, runtime errors are suppressed and execution continues at the next statement
        ' instead of raising.
        If (EXE_Mode) Then
            On Error Resume Next
        End If

        If Not (JctObj(JctIndex).JctType = JctTypeEnum.PumpJct) Then
            Return 0
        End If

        TJPump = JctObj(JctIndex).JPump

        ' The checks run in this order and the first match wins; for example, a flow-control pump
        ' with SpecialCondition > 0 reports 2, not 4.
        If (TJPump.ControlType = 0) Then  ' This is fixed speed pump with no pump curve
            Return 1
        End If

        If JctObj(JctIndex).SpecialCondition > 0 Then
            Return 2
        End If

        If (TJPump.IsControlFlowPump = True) Then
            Return 4
        End If

        If TJPump.ControlIfExceeded = 0 Then
            Return 6
        End If

        If TJPump.IsPumpControlling Then
            Return 5
        Else
            Return 3
        End If

    End Function

    ' 8/23/2007
    Friend Function PumpCurveOK(Optional ByVal JctIndex As Integer = 0, Optional ByRef ArgConstants As Object = Nothing, Optional ByVal CurveOrder As Integer = 0, Optional ByRef DisplayWarning As Boolean = False) As Boolean

        '************************************************************************
        'Purpose: This function determines whether the pump curve is ok by looking
        'at the discriminate of the quadratic, cubic or higher equation. For higher equations, the first
        'part of the discrimianate formula is copied.  If the discriminate is positive, then
        'pump curve may result in a situation that will result in zero head, leading to
        'a divide by zero error.

        'Parameters:  JCTIN% - Junction Index
        '             ArgConstants - Constants passed in argument (since the pump curve
        '             may not reside in the CJctPump Class)
        '             CurveORder - Order of Polynomial
        '             DisplayWarning - If True, a message will be given

        'Returns: True if pump curve is ok, otheriwse False
        '************************************************************************

        Dim Discriminant As Boolean
        ' Returns True without checking for a junction that is not a pump, PumpCategory 4,
        ' PumpType above 0, CurveFitType other than 1, or all-zero constants. Otherwise the result
        ' comes from the root search and slope test below.
        Dim DeltaP As Single
        Dim Constants() As Single
        Dim Msg As String

        Dim RootPolyNoGradient As rootEnum
        Dim RootPolyNoGradientAnother As rootEnum

        Dim i As Integer
        Dim TJPump As CJctPump

        Dim CurveZeroRisk As Boolean
        Dim CloseOffCurveAfterZero As Boolean
        Dim QuickStart As Boolean
        Dim CurveIntercept As Single
        Dim x1 As Single
        Dim RootConstant As Single

        PumpCurveOK = True

        ' First Get The Constants From The Pump
        If (JctIndex > 0) Then

            If Not (JctObj(JctIndex).JctType = JctTypeEnum.PumpJct) Then
                PumpCurveOK = True
                Exit Function
            End If

            TJPump = JctObj(JctIndex).JPump

            If TJPump.PumpCategory = 4 Then
                'this is an external pump curve. Assume is true for now (check done in MOC)
                PumpCurveOK = True
                Exit Function
            End If


            If (TJPump.PumpType > 0) Then
                PumpCurveOK = True
                Exit Function
            End If

            If (TJPump.PumpConfig(TJPump.CurrentConfig).CurveFitType <> 1) Then
                PumpCurveOK = True
                Exit Function
            End If

            Dim DidOne As Boolean = False

            ' NumCurveFitConsts of N gives polynomial order N - 1, with Constants indexed 0 to
            ' order.
            CurveOrder = TJPump.PumpConfig(TJPump.CurrentConfig).NumCurveFitConsts - 1

            ReDim Constants(CurveOrder)

            For i = 0 To CurveOrder
                Constants(i) = TJPump.PumpConfig(TJPump.CurrentConfig).CurveFitConstant(i)
                If Constants(i) <> 0 Then
                    DidOne = True
                End If
            Next

            If DidOne = False Then
                PumpCurveOK = True
                Exit Function
            End If

            TJPump = Nothing

        Else

            Dim DidOne As Boolean = False

            ' With JctIndex 0, the caller's CurveOrder and ArgConstants are used, and ArgConstants
            ' must hold at least CurveOrder + 1 values.
            ReDim Constants(CurveOrder)

            For i = 0 To CurveOrder
                Constants(i) = ArgConstants(i)
                If Constants(i) <> 0 Then
                    DidOne = True
                End If
            Next

        End If


        ' Largely taken from MOCSubs
        ' But there are two differences for this subroutine:
        '   In the Order = 1 case (linear equation), the first root is found but _
        '       no other conditions are checked
        '   In the Order = 2 case(quadratic equation) the first root is found, then _
        '       conditions are checked to determine if there is a second root .
        '      - If not there is not match with the Imaginary subr 
        '      - The 1st derivative is checked at deltaP to make sure head decreases with
        '          increasing flow



        Select Case CurveOrder
            Case 0
                Discriminant = True

            Case 1 ' Linear

                ' Linear: a zero slope is accepted and a rising line is rejected. A falling line
                ' is accepted only if FindRoot reports a unique root.
                If Constants(1) = 0 Then
                    Discriminant = True
                ElseIf Constants(1) > 0 Then
                    Discriminant = False  ' only one intercept possible
                Else
                    CurveIntercept = 0
                    CloseOffCurveAfterZero = True
                    CurveZeroRisk = False
                    QuickStart = True
                    x1 = 0.00001
                    RootPolyNoGradient = CommonNumbers.FindRoot(Constants, CurveOrder, DeltaP, CurveIntercept, CloseOffCurveAfterZero, CurveZeroRisk, QuickStart, x1)
                    If RootPolyNoGradient = rootEnum.RootUnique Then
                        Discriminant = True
                    Else
                        Discriminant = False
                    End If
                End If

            Case Is = 2 ' Quadratic
                x1 = 0 ' accept first zero root found (don't try to find a high flow zero root if it exists)
                QuickStart = True  ' only find first root
                CurveZeroRisk = False  ' don't take into account curve zero concern
                CloseOffCurveAfterZero = True 'make sure there are no roots past a unique zero
                CurveIntercept = 0.00001
                RootPolyNoGradient = CommonNumbers.FindRoot(Constants, CurveOrder, DeltaP, x1, QuickStart, CurveZeroRisk, CloseOffCurveAfterZero, CurveIntercept)

                Select Case RootPolyNoGradient
                    Case rootEnum.rootNone
                        CommonFiles.WriteLog()
                        Discriminant = True ' Actually this would be unexpected result and there is nothing we can do
                    Case rootEnum.RootError
                        Discriminant = True
                    Case rootEnum.RootImaginary, rootEnum.RootUniqueUnsatisfactory, rootEnum.RootMultipleUnsatisfactory
                        ' if only one root or multiple roots and it is unsatisfactory
                        ' then the curve is ok

                        Discriminant = False
                    Case rootEnum.RootMultiple, rootEnum.RootUnique
                        ' Accepted only when the slope at DeltaP is zero or negative, so head is
                        ' falling where it reaches zero.
                        RootConstant = CommonNumbers.GetPolyFirstDerivative(DeltaP, Constants, CurveOrder)
                        If (RootConstant <= 0) Then ' a negative slope will have increasing flow have decreasing head, which is counterintuitive
                            Discriminant = True
                        Else
                            Discriminant = False
                        End If
                End Select

            Case Is >= 3 ' Cubic and higher

                x1 = 0 ' accept first zero head root found (don't try to find a high flow zero root if it exists)
                QuickStart = True  ' only find first root
                CurveZeroRisk = False  ' don't take into account curve zero concern
                CloseOffCurveAfterZero = True 'make sure there are no roots past a unique zero
                CurveIntercept = 0.00001
                RootPolyNoGradient = CommonNumbers.FindRoot(Constants, CurveOrder, DeltaP, x1, QuickStart, CurveZeroRisk, CloseOffCurveAfterZero, CurveIntercept)

                Select Case RootPolyNoGradient
                    Case rootEnum.rootNone
                        CommonFiles.WriteLog()
                        Discriminant = True
                        GoTo ResumeLine
                    Case rootEnum.RootError

                        Discriminant = True
                        ' On a root-search error the curve is accepted unless FindPumpCurveZero
                        ' returns a negative value.
                        If CommonNumbers.FindPumpCurveZero(Constants, CurveOrder) < 0 Then ' not good, will go below zero after unique first root
                            Discriminant = False
                        End If

                        GoTo ResumeLine
                    Case rootEnum.RootImaginary, rootEnum.RootUniqueUnsatisfactory
                        Discriminant = False
                        GoTo ResumeLine
                    Case rootEnum.RootMultipleUnsatisfactory, rootEnum.RootMultiple, rootEnum.RootUnique
                        ' these cases, will test derivative and possibly find a second root
                    Case Else
                        ' Any other root result skips the slope test with Discriminant still
                        ' False, so the curve is reported as not OK.
                        GoTo ResumeLine

                End Select

                If RootPolyNoGradient = rootEnum.RootMultipleUnsatisfactory Then
                    x1 = 0
                    Dim Direction As Integer = 1
                    RootPolyNoGradientAnother = CommonNumbers.FindAnotherRoot(Constants, CurveOrder, DeltaP, x1, Direction)
                    If RootPolyNoGradientAnother = rootEnum.rootNone Then ' not good, there are no other positive roots, will go below zero after unique first root
                        Discriminant = False
                        GoTo ResumeLine
                    End If
                End If


                RootConstant = CommonNumbers.GetPolyFirstDerivative(DeltaP, Constants, CurveOrder)
                If (RootConstant <= 0) Then ' a negative slope will have increasing flow have decreasing head, which is counterintuitive
                    Discriminant = True
                Else
                    Discriminant = False
                End If

        End Select


' Every branch arrives here. Discriminant starts False, so a negative CurveOrder, which matches no
' case, is reported as not OK.
ResumeLine:

        If (DisplayWarning) Then
            If Not (Discriminant) Then
                If (JctIndex > 0) Then
                    Msg = "Junction " & JctObj(JctIndex).NumberAndName(False, 1, False) & vbCrLf

                    ' 9/3/2008
                    If JctObj(JctIndex).JPump.NumConfigs > 1 Then
                        Msg = Msg & "Configuration: " & JctObj(JctIndex).JPump.PumpConfig(JctObj(JctIndex).JPump.CurrentConfig).ConfigName & vbCrLf
                    End If

                    Msg = Msg & vbCrLf

                    Msg = Msg & "The above compressor/fan appears to have an invalid curve fit. The curve fit constants do not close off the first quadrant."

                    Msg = Msg & " Please consult the User Guide or Help System for more information."

                Else
                    Msg = "This compressor/fan appears to have an invalid curve fit. The curve fit constants do not close off the first quadrant."

                    Msg = Msg & " Please consult the User Guide or Help System for more information."
                End If
                ' Restores the default cursor so the modal message is not shown under a wait
                ' cursor.
                Cursor.Current = Cursors.Default
                ShowMessage(Msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
            End If
        End If

        PumpCurveOK = Discriminant

    End Function

    ''' <summary>
    ''' mu / rho is taken as ft^2/s. Dividing by 10.7639 ft^2 per m^2 and multiplying by 1e6 gives
    ''' centistokes. Example: 1.0764e-5 ft^2/s gives 1.0 cSt, the value of WATERVISCOSITY_CST_AT68F.
    ''' A zero rho gives an infinite or NaN result rather than an error.
    ''' </summary>
    Friend Function Convert_to_CStoke(ByRef mu As Single, ByRef rho As Single) As Single

        Dim nu As Single

        nu = mu / rho
        'conversion from square feet to square meters
        nu = nu / 10.7639111056

        'conversion to centiStoke
        Convert_to_CStoke = nu * 1000000

    End Function

    Friend Function Convert_to_SSU(ByRef mu As Single, ByRef rho As Single) As Single

        Const A As Single = 1
        Dim B As Single
        Const C As Single = -818.1818
        Dim x1 As Single

        Dim nu As Single

        nu = Convert_to_CStoke(mu, rho)
        B = -nu / (0.22)
        ' Solves SSU^2 - (nu/0.22)*SSU - 818.1818 = 0 for its positive root, which inverts nu =
        ' 0.22*SSU - 180/SSU (818.1818 * 0.22 = 180). C is negative, so the discriminant is always
        ' positive and exactly one root is positive. Example: 1 cSt gives about 31.0 SSU.
        x1 = -B / 2 + Math.Sqrt(B ^ 2 - 4 * A * C) / 2

        Convert_to_SSU = x1

    End Function

    ''' <summary>
    ''' Two-stage table lookup. For each of the two points of the row nearest DHFeet, the y values
    ''' of 3 or 4 neighbouring rows are fitted against log10(DHValues) and evaluated at
    ''' log10(DHFeet). The two results are then interpolated at log10(PumpFlowGPM). DHFeet of zero
    ''' returns 0; DHFeet and the table values must be positive for log10.
    ''' </summary>
    Private Function GetAbscissaValue(ByRef PumpFlowGPM As Single, ByRef DHFeet As Single) As Single

        Dim i As Integer
        Dim IndexQP1 As Integer

        Dim P_coef(2) As Single
        Dim ILargeData As Integer
        Dim InearestIndex As Integer
        Dim INextNearestIndex As Integer
        Dim IPolyfit As Integer
        Dim Log10DHNearest As Single
        Dim Log10DHNextNearest As Single
        Dim DHAbscissaFit() As Single
        Dim abscissaFitLogData() As Single

        If DHFeet = 0 Then


            Exit Function
        End If

        ILargeData = 1
        '#######################################################
        '##   FIND  CORRECT DH  VALUE IN DH DATA TABLE
        '#######################################################
        For i = 1 To NumDHData
            ' Stops at the first row with DHFeet <= DHValues(i), so DHValues must be ascending. If
            ' DHFeet exceeds every row, i ends at NumDHData + 1 and the upper edge branch applies.
            If DHFeet <= DHValues(i) Then
                Exit For
            End If
        Next

        ' At either end there are not rows on both sides, so three rows are fitted; inside, rows
        ' i-2 to i+1 are used. Example: DHFeet 50 stops at row 5 (60), so rows 3 to 6 (30, 40, 60,
        ' 80) are fitted. The table needs at least three rows.
        If i <= 2 Then
            IPolyfit = 3
        ElseIf i >= (NumDHData - 1) Then
            IPolyfit = 3
        Else
            IPolyfit = 4
        End If

        ReDim DHAbscissaFit(IPolyfit)
        ReDim abscissaFitLogData(IPolyfit)
        ' the curve fitting will use the next highest shot point and the immediately 
        ' previous two shot points
        ' or the highest two shotpoints if the next 
        '  highest is larger than the highest or the smallest two shotpoints
        '  if the next highest is the first
        Dim nextNearestIndex As Integer
        If i <= 2 Then
            InearestIndex = 1
            INextNearestIndex = 2
            nextNearestIndex = 3
        ElseIf i >= (NumDHData - 1) Then
            InearestIndex = NumDHData - 2
            INextNearestIndex = NumDHData - 1
            nextNearestIndex = NumDHData
        Else
            InearestIndex = i - 2
            INextNearestIndex = i - 1
            nextNearestIndex = i
            IndexQP1 = i + 1
        End If
        ' assign the data for the curve fitting
        DHAbscissaFit(1) = DHValues(InearestIndex)
        DHAbscissaFit(2) = DHValues(INextNearestIndex)
        DHAbscissaFit(3) = DHValues(nextNearestIndex)
        If IPolyfit = 4 Then
            DHAbscissaFit(4) = DHValues(IndexQP1)
        End If

        ' Sets lower DH limit's Log10 log value 

        Log10DHNearest = DHData(InearestIndex, 1, 1)

        ' Sets lower DH limit's Log10 Abscissa log value dependant on Log10DH lower limit    
        abscissaFitLogData(1) = DHData(InearestIndex, 1, 2)


        ' Calculate the Log10 DH (LDH) value dependant on the Log10DH of 
        ' one (DHLDHQM1) higher element and lower element &
        ' Sets higher FirstQ limit's and next highest Log10 Abscissa log value dependant on Log10DH at upper or higher limit
        abscissaFitLogData(2) = Interpolate_Y(Log10DHNearest, DHData(INextNearestIndex, 1, 1), DHData(INextNearestIndex, 2, 1), DHData(INextNearestIndex, 1, 2), DHData(INextNearestIndex, 2, 2))


        ' Calculate the Log10 DH (LDH) value dependant on the Log10DH of 
        ' one (  DHLDHQM1 ) higher element and lower element &
        ' Sets FirstQ limit's Log10 next highest Log10 Abscissa log value 

        abscissaFitLogData(3) = Interpolate_Y(Log10DHNearest, DHData(nextNearestIndex, 1, 1), DHData(nextNearestIndex, 2, 1), DHData(nextNearestIndex, 1, 2), DHData(nextNearestIndex, 2, 2))


        If IPolyfit = 4 Then
            ' Calculate the Log10 FirstQ (LDH) value dependant on the Log10DH of 
            ' one (  DHLDHQM1 ) higher element and lower element &
            ' Sets lower FirstQ limit's Log10 next highest Abscissa log value dependant on Log10DH at lower limit
            abscissaFitLogData(4) = Interpolate_Y(Log10DHNearest, DHData(IndexQP1, 1, 1), DHData(IndexQP1, 2, 1), DHData(IndexQP1, 1, 2), DHData(IndexQP1, 2, 2))
        End If

        ' Index 4 exists only when IPolyfit = 4, since the arrays were sized to IPolyfit.
        For i = 1 To 4
            If i <= 3 Or IPolyfit = 4 Then
                ' Sets all elements Log10 Abscissa data to log value 
                DHAbscissaFit(i) = log10(DHAbscissaFit(i))
                abscissaFitLogData(i) = log10(abscissaFitLogData(i))
            End If
        Next

        ' Call the polynomial curve fit subroutine using external data 
        PolyCurveFit(DHAbscissaFit, abscissaFitLogData, IPolyfit, ILargeData, P_coef)

        ' Sets lower Log10 Abscissa value 
        ' sum the products of the powers and the coefficients
        Dim DHLogAbscissa As Single = 0 'polynomial value at y intercept
        ' Only coefficients 0 to ILargeData are summed. With ILargeData = 1 the fit is evaluated
        ' as a straight line in log10(DHFeet).
        For i = 0 To ILargeData
            DHLogAbscissa = DHLogAbscissa + P_coef(i) * log10(DHFeet) ^ i
        Next i
        ' convert from log of abscissa to abscissa
        DHLogAbscissa = 10 ^ DHLogAbscissa

        '**************************************DH 
        Log10DHNextNearest = DHData(InearestIndex, 2, 1)
        '    * Sets lower DH limit's Log10 Abscissa log value dependant on Log10DH lower limit     **'
        abscissaFitLogData(1) = DHData(InearestIndex, 2, 2)
        ' The second pass repeats the first at the x of the nearest row's point 2. DHAbscissaFit
        ' is already in log10 from the first pass and is reused as is; only the new y values are
        ' converted below.
        abscissaFitLogData(2) = Interpolate_Y(Log10DHNextNearest, DHData(INextNearestIndex, 1, 1), _
            DHData(INextNearestIndex, 2, 1), DHData(INextNearestIndex, 1, 2), DHData(INextNearestIndex, 2, 2))

        ' Calculate the Log10 DH (LDH) value dependant on the Log10DH of 
        '            one (DHLDHQM1) higher element and lower element &
        '*Sets higher FirstQ limit's and next highest Log10 Abscissa log value dependant on Log10DH at upper or higher limit**'

        abscissaFitLogData(3) = Interpolate_Y(Log10DHNextNearest, DHData(nextNearestIndex, 1, 1), _
            DHData(nextNearestIndex, 2, 1), DHData(nextNearestIndex, 1, 2), DHData(nextNearestIndex, 2, 2))

        '            *Calculate the Log10 FirstQ (LDH) value dependant on the Log10DH of '**'
        '            *one (  DHLDHQM1 ) higher element and lower element '**'
        '            *Sets lower FirstQ limit's  Log10 next highest Abscissa log value dependant on Log10DH at lower limit**'
        If IPolyfit = 4 Then
            abscissaFitLogData(4) = Interpolate_Y(Log10DHNextNearest, DHData(IndexQP1, 1, 1), _
                DHData(IndexQP1, 2, 1), DHData(IndexQP1, 1, 2), DHData(IndexQP1, 2, 2))
        End If


        For i = 1 To 4
            If i <= 3 Or IPolyfit = 4 Then
                '    *Sets all elements Log10 Abscissa data to log value  **'
                abscissaFitLogData(i) = log10(abscissaFitLogData(i))
            End If
        Next

        ' Call the polynomial curve fit subroutine using external data 
        PolyCurveFit(DHAbscissaFit, abscissaFitLogData, IPolyfit, ILargeData, P_coef)

        ' Sets lower Log10 Abscissa value 
        ' sum the products of the powers and the coefficients
        Dim NextHighestDHLogAbscissa As Single = 0 'polynomial value at y intercept
        For i = 0 To ILargeData
            NextHighestDHLogAbscissa = NextHighestDHLogAbscissa + P_coef(i) * log10(DHFeet) ^ i
        Next i
        ' convert from log of abscissa to abscissa
        NextHighestDHLogAbscissa = 10 ^ NextHighestDHLogAbscissa
        ' End of DH dependant data construction----------------------------------------------------------------------


        Dim Current_FirstQLogData As Single
        ' Set Log10 Current_FirstQ value for internal data to log value 
        If PumpFlowGPM > 0 Then
            ' Flow of zero or below is treated as log10 = 0, the same as 1 gpm, so log10 is never
            ' taken of a value that is not positive.
            Current_FirstQLogData = log10(PumpFlowGPM)
        Else
            Current_FirstQLogData = 0
        End If

        ' Calculate the Log10 Abscissa (LDH) value dependant on the Log10DH of 
        '            one (DHLDHQM1) higher element and lower element &
        GetAbscissaValue = Interpolate_Y(Current_FirstQLogData, Log10DHNearest, Log10DHNextNearest, DHLogAbscissa, NextHighestDHLogAbscissa)


    End Function

    ''' <summary>
    ''' Same two-stage scheme as GetAbscissaValue, but in ViscData column 2 holds x and column 1
    ''' holds y. The y values are fitted without log10, and the interpolated result is turned back
    ''' with 10 ^ only at the end. Nu_cs must be positive for log10.
    ''' </summary>
    Private Function GetViscousFlow(ByRef Abscissa As Single, ByRef Nu_cs As Single) As Single

        Dim i As Integer
        Dim IndexNuP1 As Integer
        Dim ViscosityAbscissaLog As Single

        ' Variables
        Dim ViscAbscissaFit() As Single
        Dim ILargeData As Integer
        Dim InearestIndex As Integer
        Dim INextNearestIndex As Integer
        Dim IPolyfit As Integer

        Dim Log10VISCNearest As Single
        Dim Log10VISCNextNearest As Single
        Dim abscissaFitLogData() As Single
        Dim P_coef(2) As Single
        Dim nextNearestIndex As Integer
        ILargeData = 1
        '    '###########################################################
        '    '##   FIND  CORRECT Q VALUE IN NU DATA TABLE 3
        '    '#######################################################
        For i = 1 To NumViscData
            ' Strict < here, unlike the <= in the DH search, so a Nu_cs equal to a table value
            ' makes the next row i.
            If Nu_cs < ViscValues(i) Then
                Exit For
            End If
        Next


        If i <= 2 Then
            IPolyfit = 3
        ElseIf i >= (NumViscData - 1) Then
            IPolyfit = 3
        Else
            IPolyfit = 4
        End If

        ReDim ViscAbscissaFit(IPolyfit)
        ReDim abscissaFitLogData(IPolyfit)

        ' the curve fitting will use the next highest shot point and the immediately 
        ' previous two shot points
        ' or the highest two shotpoints if the next 
        '  highest is larger than the highest or the smallest two shotpoints
        '  if the next highest is the first
        If i <= 2 Then
            InearestIndex = 1
            INextNearestIndex = 2
            nextNearestIndex = 3
        ElseIf i >= (NumViscData - 1) Then
            InearestIndex = NumViscData - 2
            INextNearestIndex = NumViscData - 1
            nextNearestIndex = NumViscData
        Else
            InearestIndex = i - 2
            INextNearestIndex = i - 1
            nextNearestIndex = i
            IndexNuP1 = i + 1
        End If
        ' assign the data for the curve fitting
        ViscAbscissaFit(1) = ViscValues(InearestIndex)
        ViscAbscissaFit(2) = ViscValues(INextNearestIndex)
        ViscAbscissaFit(3) = ViscValues(nextNearestIndex)
        If IPolyfit = 4 Then
            ViscAbscissaFit(4) = ViscValues(IndexNuP1)
        End If

        ' Sets lower NU limit's Log10 VISC log value 

        Log10VISCNearest = ViscData(InearestIndex, 1, 2)

        ' Sets lower NU limit's Log10 abscissa log value dependant on Log10VISC lower limit    
        abscissaFitLogData(1) = ViscData(InearestIndex, 1, 1)

        ' Calculate the Log10 NU (LNU) value dependant on the Log10VISC of 
        ' one (NuLNU_m1) higher element and lower element &
        ' Sets higher Q limit's and next highest Log10 abscissa log value dependant on Log10VISC at upper or higher limit
        abscissaFitLogData(2) = Interpolate_Y(Log10VISCNearest, ViscData(INextNearestIndex, 1, 2), _
            ViscData(INextNearestIndex, 2, 2), ViscData(INextNearestIndex, 1, 1), ViscData(INextNearestIndex, 2, 1))

        ' Calculate the Log10 Q (LQ) value dependant on the Log10VISC of 
        ' one (  NuLNU_m1 ) higher element and lower element &
        ' Sets Q limit's Log10 next highest Log10 abscissa log value 

        abscissaFitLogData(3) = Interpolate_Y(Log10VISCNearest, ViscData(nextNearestIndex, 1, 2), _
            ViscData(nextNearestIndex, 2, 2), ViscData(nextNearestIndex, 1, 1), ViscData(nextNearestIndex, 2, 1))


        If IPolyfit = 4 Then
            ' Calculate the Log10 Q (LQ) value dependant on the Log10VISC of 
            ' one (  NuLNU_m1 ) higher element and lower element &
            ' Sets lower Q limit's Log10 next highest abscissa log value dependant on Log10VISC at lower limit
            abscissaFitLogData(4) = Interpolate_Y(Log10VISCNearest, ViscData(IndexNuP1, 1, 2), _
                ViscData(IndexNuP1, 2, 2), ViscData(IndexNuP1, 1, 1), ViscData(IndexNuP1, 2, 1))
        End If

        ' Only the viscosity x values are put in log10. The guard skips index 4 when three rows
        ' are fitted, because the arrays were sized to IPolyfit.
        For i = 1 To 4
            If i <= 3 Or IPolyfit = 4 Then
                ' Sets all elements Log10 viscosity data to log value 
                ViscAbscissaFit(i) = log10(ViscAbscissaFit(i))
            End If
        Next

        ' Call the polynomial curve fit subroutine using external data 
        PolyCurveFit(ViscAbscissaFit, abscissaFitLogData, IPolyfit, ILargeData, P_coef)

        ' Sets lower Log10 abscissa value 
        ' sum the products of the powers and the coefficients
        Dim LogAbscissaNuLowerQ As Single = 0
        For i = 0 To ILargeData
            LogAbscissaNuLowerQ = LogAbscissaNuLowerQ + P_coef(i) * log10(Nu_cs) ^ i 'polynomial value at NuIntercept
        Next i

        ' **************************************VISC
        Log10VISCNextNearest = ViscData(InearestIndex, 2, 2)
        '* Sets lower NU limit's Log10 abscissa log value dependant on Log10Visc lower limit     *'
        abscissaFitLogData(1) = ViscData(InearestIndex, 2, 1)
        ' The second pass works at point 2 of the nearest row. ViscAbscissaFit still holds the
        ' log10 values from the first pass and is reused for the second fit.
        abscissaFitLogData(2) = Interpolate_Y(Log10VISCNextNearest, ViscData(INextNearestIndex, 1, 2), _
            ViscData(INextNearestIndex, 2, 2), ViscData(INextNearestIndex, 1, 1), ViscData(INextNearestIndex, 2, 1))


        ' Calculate the Log10 NU (LNU) value dependant on the Log10Visc of 
        '            one (NuLNU_m1) higher element and lower element &
        '*Sets higher Q limit's and next highest Log10 abscissa log value dependant on Log10VISC at upper or higher limit**'

        abscissaFitLogData(3) = Interpolate_Y(Log10VISCNextNearest, ViscData(nextNearestIndex, 1, 2), _
            ViscData(nextNearestIndex, 2, 2), ViscData(nextNearestIndex, 1, 1), ViscData(nextNearestIndex, 2, 1))


        '            *Calculate the Log10 Q (LQ) value dependant on the Log10Visc of '**'
        '            *one (  NuLNU_m1 ) higher element and lower element '**'
        '            *Sets lower Q limit's  Log10 next highest abscissa log value dependant on Log10VISC at lower limit**'
        If IPolyfit = 4 Then
            abscissaFitLogData(4) = Interpolate_Y(Log10VISCNextNearest, ViscData(IndexNuP1, 1, 2), _
                ViscData(IndexNuP1, 2, 2), ViscData(IndexNuP1, 1, 1), ViscData(IndexNuP1, 2, 1))
        End If

        '********************************************************************************************************

        ' Call the polynomial curve fit subroutine using external data 
        PolyCurveFit(ViscAbscissaFit, abscissaFitLogData, IPolyfit, ILargeData, P_coef)

        Dim LogAbscissaNuHigherQ As Single = 0
        For i = 0 To ILargeData
            LogAbscissaNuHigherQ = LogAbscissaNuHigherQ + P_coef(i) * log10(Nu_cs) ^ i
        Next i

        ' Calculate the Log10 Viscosity Abscissa (LVA) value dependant on the Log10Visc of 
        '            one (  NuLNU_m1 ) higher element and lower element &
        '*Sets Q limit's Log10 LVA value dependant on Log10VISC&
        ' at Log10 Abscissa Lower NuLNU_m1  &
        '*at Log10 Abscissa Higher NuLNU_m1 *'

        ViscosityAbscissaLog = Interpolate_Y(Abscissa, Log10VISCNearest, Log10VISCNextNearest, LogAbscissaNuLowerQ, LogAbscissaNuHigherQ)

        ' *Sets Q limit's VA value dependant on LVA value
        GetViscousFlow = 10 ^ ViscosityAbscissaLog
    End Function

    ''' <summary>
    ''' Fills every lookup table. Indices start at 1 and index 0 is unused. The x values of each
    ''' table must stay ascending, because the lookups stop at the first larger entry. This must run
    ''' before GetAbscissaValue, GetViscousFlow or GetCE, which otherwise index unallocated arrays.
    ''' </summary>
    Private Sub SetStaticConstants()

        '----------------------------------------------------------------------------------------------
        '   Purpose:  Sets static calculations and values without reading from file
        '----------------------------------------------------------------------------------------------


        NumDHData = 12
        NumViscData = 19
        NumCQData = 12
        NumCHData = 13
        NumCEData = 12

        ' CHData is indexed (row, curve 1 to 4, x or y).
        ReDim DHData(NumDHData, 2, 2)
        ReDim DHValues(NumDHData)
        ReDim ViscData(NumViscData, 2, 2)
        ReDim ViscValues(NumViscData)
        ReDim CQData(NumCQData, 2)	   'not used for now
        ReDim CHData(NumCHData, 4, 2)
        ReDim CEData(NumCEData, 2)


        '            *****************NS**********************
        DHValues(1) = 15
        DHData(1, 1, 1) = 2
        DHData(1, 1, 2) = 9.25
        DHData(1, 2, 1) = 3.51
        DHData(1, 2, 2) = 55.2
        DHValues(2) = 20
        DHData(2, 1, 1) = 2
        DHData(2, 1, 2) = 11.5
        DHData(2, 2, 1) = 3.67
        DHData(2, 2, 2) = 61.8
        DHValues(3) = 30
        DHData(3, 1, 1) = 2
        DHData(3, 1, 2) = 14
        DHData(3, 2, 1) = 3.85
        DHData(3, 2, 2) = 69.9
        DHValues(4) = 40
        DHData(4, 1, 1) = 2
        DHData(4, 1, 2) = 15.8
        DHData(4, 2, 1) = 4
        DHData(4, 2, 2) = 76.2
        DHValues(5) = 60
        DHData(5, 1, 1) = 2
        DHData(5, 1, 2) = 18.7
        DHData(5, 2, 1) = 4
        DHData(5, 2, 2) = 79.3
        DHValues(6) = 80
        DHData(6, 1, 1) = 2
        DHData(6, 1, 2) = 20.5
        DHData(6, 2, 1) = 4
        DHData(6, 2, 2) = 81
        DHValues(7) = 100
        DHData(7, 1, 1) = 2
        DHData(7, 1, 2) = 22.3
        DHData(7, 2, 1) = 4
        DHData(7, 2, 2) = 82.9
        DHValues(8) = 150
        DHData(8, 1, 1) = 2
        DHData(8, 1, 2) = 24.8
        DHData(8, 2, 1) = 4
        DHData(8, 2, 2) = 85.1
        DHValues(9) = 200
        DHData(9, 1, 1) = 2
        DHData(9, 1, 2) = 26.5
        DHData(9, 2, 1) = 4
        DHData(9, 2, 2) = 87.2
        DHValues(10) = 300
        DHData(10, 1, 1) = 2
        DHData(10, 1, 2) = 29.3
        DHData(10, 2, 1) = 4
        DHData(10, 2, 2) = 89.7
        DHValues(11) = 400
        DHData(11, 1, 1) = 2
        DHData(11, 1, 2) = 31.2
        DHData(11, 2, 1) = 4
        DHData(11, 2, 2) = 91.8
        DHValues(12) = 600
        DHData(12, 1, 1) = 2
        DHData(12, 1, 2) = 33.7
        DHData(12, 2, 1) = 4
        DHData(12, 2, 2) = 94.3


        '    '************NU**********************
        ViscValues(1) = 4.3
        ViscData(1, 1, 1) = 2
        ViscData(1, 1, 2) = 81.8
        ViscData(1, 2, 1) = 2.588
        ViscData(1, 2, 2) = 10.5
        ViscValues(2) = 10
        ViscData(2, 1, 1) = 2.0547
        ViscData(2, 1, 2) = 100
        ViscData(2, 2, 1) = 2.771
        ViscData(2, 2, 2) = 10.5
        ViscValues(3) = 15
        ViscData(3, 1, 1) = 2.139
        ViscData(3, 1, 2) = 100
        ViscData(3, 2, 1) = 2.86
        ViscData(3, 2, 2) = 10.5
        ViscValues(4) = 20
        ViscData(4, 1, 1) = 2.198
        ViscData(4, 1, 2) = 100
        ViscData(4, 2, 1) = 2.916
        ViscData(4, 2, 2) = 10.5
        ViscValues(5) = 32
        ViscData(5, 1, 1) = 2.304
        ViscData(5, 1, 2) = 100
        ViscData(5, 2, 1) = 3.02
        ViscData(5, 2, 2) = 10.5
        ViscValues(6) = 43
        ViscData(6, 1, 1) = 2.366
        ViscData(6, 1, 2) = 100
        ViscData(6, 2, 1) = 3.08
        ViscData(6, 2, 2) = 10.5
        ViscValues(7) = 65
        ViscData(7, 1, 1) = 2.459
        ViscData(7, 1, 2) = 100
        ViscData(7, 2, 1) = 3.18
        ViscData(7, 2, 2) = 10.5
        ViscValues(8) = 88
        ViscData(8, 1, 1) = 2.52
        ViscData(8, 1, 2) = 100
        ViscData(8, 2, 1) = 3.24
        ViscData(8, 2, 2) = 10.5
        ViscValues(9) = 132
        ViscData(9, 1, 1) = 2.604
        ViscData(9, 1, 2) = 100
        ViscData(9, 2, 1) = 3.33
        ViscData(9, 2, 2) = 10.5
        ViscValues(10) = 176
        ViscData(10, 1, 1) = 2.663
        ViscData(10, 1, 2) = 100
        ViscData(10, 2, 1) = 3.39
        ViscData(10, 2, 2) = 10.5
        ViscValues(11) = 220
        ViscData(11, 1, 1) = 2.711
        ViscData(11, 1, 2) = 100
        ViscData(11, 2, 1) = 3.44
        ViscData(11, 2, 2) = 10.5
        ViscValues(12) = 330
        ViscData(12, 1, 1) = 2.798
        ViscData(12, 1, 2) = 100
        ViscData(12, 2, 1) = 3.53
        ViscData(12, 2, 2) = 10.5
        ViscValues(13) = 440
        ViscData(13, 1, 1) = 2.857
        ViscData(13, 1, 2) = 100
        ViscData(13, 2, 1) = 3.6
        ViscData(13, 2, 2) = 10.5
        ViscValues(14) = 660
        ViscData(14, 1, 1) = 2.944
        ViscData(14, 1, 2) = 100
        ViscData(14, 2, 1) = 3.68
        ViscData(14, 2, 2) = 10.5
        ViscValues(15) = 880
        ViscData(15, 1, 1) = 3.01
        ViscData(15, 1, 2) = 100
        ViscData(15, 2, 1) = 3.74
        ViscData(15, 2, 2) = 10.5
        ViscValues(16) = 1320
        ViscData(16, 1, 1) = 3.1
        ViscData(16, 1, 2) = 100
        ViscData(16, 2, 1) = 3.83
        ViscData(16, 2, 2) = 10.5
        ViscValues(17) = 1760
        ViscData(17, 1, 1) = 3.16
        ViscData(17, 1, 2) = 100
        ViscData(17, 2, 1) = 3.89
        ViscData(17, 2, 2) = 10.5
        ViscValues(18) = 2200
        ViscData(18, 1, 1) = 3.21
        ViscData(18, 1, 2) = 100
        ViscData(18, 2, 1) = 3.94
        ViscData(18, 2, 2) = 10.5
        ViscValues(19) = 3300
        ViscData(19, 1, 1) = 3.29
        ViscData(19, 1, 2) = 100
        ViscData(19, 2, 1) = 4.02
        ViscData(19, 2, 2) = 12

        '********************CQ*********************
        CQData(1, 1) = 2.808
        CQData(1, 2) = 100
        CQData(2, 1) = 2.917
        CQData(2, 2) = 99.4625
        CQData(3, 1) = 3.01
        CQData(3, 2) = 98.325
        CQData(4, 1) = 3.12
        CQData(4, 2) = 95.8875
        CQData(5, 1) = 3.21
        CQData(5, 2) = 92.475
        CQData(6, 1) = 3.29
        CQData(6, 2) = 88.25
        CQData(7, 1) = 3.36
        CQData(7, 2) = 83.5375
        CQData(8, 1) = 3.43
        CQData(8, 2) = 78.0125
        CQData(9, 1) = 3.49
        CQData(9, 2) = 72.4875
        CQData(10, 1) = 3.54
        CQData(10, 2) = 66.8
        CQData(11, 1) = 3.58
        CQData(11, 2) = 61.6
        CQData(12, 1) = 3.64
        CQData(12, 2) = 54.6125

        '*******************CH**********************
        CHData(1, 1, 1) = 2
        CHData(1, 1, 2) = 100
        CHData(2, 1, 1) = 2.2
        CHData(2, 1, 2) = 100
        CHData(3, 1, 1) = 2.49
        CHData(3, 1, 2) = 100
        CHData(4, 1, 1) = 2.65
        CHData(4, 1, 2) = 99.3
        CHData(5, 1, 1) = 2.78
        CHData(5, 1, 2) = 98.9
        CHData(6, 1, 1) = 2.88
        CHData(6, 1, 2) = 98.7
        CHData(7, 1, 1) = 3.01
        CHData(7, 1, 2) = 97.4
        CHData(8, 1, 1) = 3.14
        CHData(8, 1, 2) = 96
        CHData(9, 1, 1) = 3.26
        CHData(9, 1, 2) = 93.7
        CHData(10, 1, 1) = 3.37
        CHData(10, 1, 2) = 90.5
        CHData(11, 1, 1) = 3.46
        CHData(11, 1, 2) = 86.6
        CHData(12, 1, 1) = 3.54
        CHData(12, 1, 2) = 82.5
        CHData(13, 1, 1) = 3.63
        CHData(13, 1, 2) = 77.5
        CHData(1, 2, 1) = 2
        CHData(1, 2, 2) = 100
        CHData(2, 2, 1) = 2.1
        CHData(2, 2, 2) = 100
        CHData(3, 2, 1) = 2.2
        CHData(3, 2, 2) = 100
        CHData(4, 2, 1) = 2.4
        CHData(4, 2, 2) = 100
        CHData(5, 2, 1) = 2.73
        CHData(5, 2, 2) = 98.5
        CHData(6, 2, 1) = 2.91
        CHData(6, 2, 2) = 97
        CHData(7, 2, 1) = 3.07
        CHData(7, 2, 2) = 95.4
        CHData(8, 2, 1) = 3.2
        CHData(8, 2, 2) = 92.9
        CHData(9, 2, 1) = 3.32
        CHData(9, 2, 2) = 89.2
        CHData(10, 2, 1) = 3.4
        CHData(10, 2, 2) = 85.5
        CHData(11, 2, 1) = 3.51
        CHData(11, 2, 2) = 80
        CHData(12, 2, 1) = 3.57
        CHData(12, 2, 2) = 76.7
        CHData(13, 2, 1) = 3.63
        CHData(13, 2, 2) = 72.6
        CHData(1, 3, 1) = 2
        CHData(1, 3, 2) = 100
        CHData(2, 3, 1) = 2.1
        CHData(2, 3, 2) = 100
        CHData(3, 3, 1) = 2.385
        CHData(3, 3, 2) = 100
        CHData(4, 3, 1) = 2.385
        CHData(4, 3, 2) = 100
        CHData(5, 3, 1) = 2.623
        CHData(5, 3, 2) = 98.375
        CHData(6, 3, 1) = 2.81
        CHData(6, 3, 2) = 96.9125
        CHData(7, 3, 1) = 2.976
        CHData(7, 3, 2) = 94.8
        CHData(8, 3, 1) = 3.14
        CHData(8, 3, 2) = 92.2
        CHData(9, 3, 1) = 3.27
        CHData(9, 3, 2) = 88.625
        CHData(10, 3, 1) = 3.38
        CHData(10, 3, 2) = 84.075
        CHData(11, 3, 1) = 3.48
        CHData(11, 3, 2) = 78.7125
        CHData(12, 3, 1) = 3.55
        CHData(12, 3, 2) = 74.975
        CHData(13, 3, 1) = 3.64
        CHData(13, 3, 2) = 68.8
        CHData(1, 4, 1) = 2.19
        CHData(1, 4, 2) = 100
        CHData(2, 4, 1) = 2.32
        CHData(2, 4, 2) = 99.1
        CHData(3, 4, 1) = 2.43
        CHData(3, 4, 2) = 98.3
        CHData(4, 4, 1) = 2.58
        CHData(4, 4, 2) = 97.5
        CHData(5, 4, 1) = 2.7
        CHData(5, 4, 2) = 96
        CHData(6, 4, 1) = 2.82
        CHData(6, 4, 2) = 95
        CHData(7, 4, 1) = 2.92
        CHData(7, 4, 2) = 93.4
        CHData(8, 4, 1) = 3.03
        CHData(8, 4, 2) = 91.3
        CHData(9, 4, 1) = 3.13
        CHData(9, 4, 2) = 89.3
        CHData(10, 4, 1) = 3.24
        CHData(10, 4, 2) = 86.4
        CHData(11, 4, 1) = 3.33
        CHData(11, 4, 2) = 82.3
        CHData(12, 4, 1) = 3.48
        CHData(12, 4, 2) = 74.3
        CHData(13, 4, 1) = 3.63
        CHData(13, 4, 2) = 64.3


        '********************CE*******************'
        CEData(1, 1) = 2
        CEData(1, 2) = 100
        CEData(2, 1) = 2.176
        CEData(2, 2) = 99
        CEData(3, 1) = 2.301
        CEData(3, 2) = 97.5
        CEData(4, 1) = 2.477
        CEData(4, 2) = 94.1
        CEData(5, 1) = 2.602
        CEData(5, 2) = 90.2
        CEData(6, 1) = 2.699
        CEData(6, 2) = 87.2
        CEData(7, 1) = 2.778
        CEData(7, 2) = 83.4
        CEData(8, 1) = 2.903
        CEData(8, 2) = 77.9
        CEData(9, 1) = 3
        CEData(9, 2) = 72.5
        CEData(10, 1) = 3.176
        CEData(10, 2) = 60
        CEData(11, 1) = 3.301
        CEData(11, 2) = 48.5
        CEData(12, 1) = 3.477
        CEData(12, 2) = 28.8

    End Sub


    ''' <summary>
    ''' Looks up log10(ViscousFlow) in CEData and interpolates linearly between bracketing rows.
    ''' Example: ViscousFlow 1000 gives 3.0. The search stops at row 10 (3.176), so rows 9 and 10
    ''' are used and the result is 72.5.
    ''' </summary>
    Friend Function GetCE(ByRef ViscousFlow As Single) As Single
        'efficiency correction interpolated from the CE data table
        Dim FirstI As Integer

        ' Zero is caught here so log10 is never taken of 0.
        If (ViscousFlow = 0) Then
            GetCE = 100
            Exit Function
        End If
        Dim ViscousFlowX As Single = log10(ViscousFlow)
        Dim i As Integer = 1
        While i <= NumCEData
            ' Strict < means a value equal to a table x moves on, so that row becomes the left end
            ' of the interval.
            If (ViscousFlowX < CEData(i, 1)) Then
                Exit While
            End If
            i = i + 1
        End While

        ' Below the first tabulated point no correction applies, and 100 is returned.
        If (i = 1) Then
            GetCE = 100
            Exit Function
        End If
        If i <= 2 Then
            FirstI = 1
            i = 2

        ElseIf i >= NumCEData Then
            ' Past the last point i is NumCEData + 1, and the last two rows are used.
            FirstI = NumCEData - 1
            i = NumCEData
        Else
            FirstI = i - 1

        End If


        GetCE = Interpolate_Y(ViscousFlowX, CEData(FirstI, 1), CEData(i, 1), CEData(FirstI, 2), CEData(i, 2))

    End Function

    Friend Function GetSteadyStatePumpCurveText(ByRef Index As Integer) As String

    End Function


    Friend Function GetPumpFourQuadText(ByRef Index As Integer, Optional ByVal ShowQuality As Boolean = False) As String

    End Function

    Private Function BuildFourQuadText(ByVal ImperialValue As String, ByVal MetricValue As String) As String

        BuildFourQuadText = "Ns = " & CStr(If(IsEnglishDefaultUnits(), ImperialValue & " gpm units", MetricValue & " m3/s units"))


    End Function

    '-----------------------------------------------------------------------------
    '   Purpose:  Returns text string used to identify the slurry model of the pump
    '-----------------------------------------------------------------------------
    Friend Function GetPumpModelText(ByRef Index As Integer) As String

    End Function

    ' 3/8/2013
    Friend Function GetPumpRawDataIndex(ByRef DataType As Integer, ByRef TransientModel As Integer, ByRef TransientType As Integer) As Integer

    End Function


    ' 3/8/2013
    Friend Function PumpConfigurationHeadDataAreSame(ByRef JctIndexPump1 As Integer, _
                                                     ByRef JctIndexPump2 As Integer, _
                                                     ByRef mdotOperation As Double, _
                                                     Optional ByRef NumPointsToCheck As Integer = 12) As Boolean

        ' Both CompressorDP calls use identical options, so only the pump data differ between
        ' them.
        Dim DeltaP1 As Double
        Dim DeltaP2 As Double
        Dim mdotGiven As Double
        Dim i As Integer

        PumpConfigurationHeadDataAreSame = True

        For i = 1 To NumPointsToCheck

            ' Samples evenly up to 120% of mdotOperation and skips zero; mdotOperation 10 with 12
            ' points gives 1, 2, ... 12.
            mdotGiven = (mdotOperation * 1.2) * i / NumPointsToCheck

            DeltaP1 = CompressorDP(JctIndexPump1, mdotGiven, False, -1, False, False, -1) 'See call for Compressor DP for details

            DeltaP2 = CompressorDP(JctIndexPump2, mdotGiven, False, -1, False, False, -1) 'See call for Compressor DP for details

            ' The first pair that fails NearRealNumbers at 0.999 ends the scan. NumPointsToCheck
            ' of 0 or less skips the loop and reports the pumps as the same.
            If NearRealNumbers(DeltaP1, DeltaP2, 0.999) = False Then
                PumpConfigurationHeadDataAreSame = False
                Exit For
            End If

        Next


    End Function

    ' 3/8/2013
    Friend Function PumpConfigurationEfficiencyDataAreSame(ByRef JctIndexPump1 As Integer, _
                                                           ByRef JctIndexPump2 As Integer, _
                                                           ByRef mdotOperation As Double, _
                                                           Optional ByRef NumPointsToCheck As Integer = 12) As Boolean

        PumpConfigurationEfficiencyDataAreSame = True

    End Function

    ' 3/1/2013
    ' Returns the flow in cfs
    Friend Function GetPDPumpInstantFlow(ByRef JctIndex As Integer, CurrentTime As Single) As Object

        Dim TimeInCycle As Single
        Dim AngleDeltaInCycle As Single
        Dim SinAngleInCycle As Single
        Dim FlowAmplitudeHead As Single

        Dim NumHeads As Integer
        Dim DesignFlowHead As Single
        Dim HeadCounter As Integer
        Dim CycleTimeSeconds As Single
        Dim OneHeadAngleRadians As Single


        NumHeads = 3
        DesignFlowHead = 34.94854
        Dim SpeedRPM As Single = 250

        ' Each head's clipped sine averages amplitude/pi, so the three heads together average
        ' DesignFlowHead.
        FlowAmplitudeHead = DesignFlowHead * 3.1415927 / NumHeads

        OneHeadAngleRadians = 6.2831854 / NumHeads

        ' At 250 rpm one crank turn lasts 60/250 = 0.24 s.
        CycleTimeSeconds = 60.0 / SpeedRPM

        ' Mod on Single gives the time into the current turn; for example, 0.5 s gives 0.02 s. A
        ' negative CurrentTime gives a negative remainder.
        TimeInCycle = CurrentTime Mod CycleTimeSeconds

        Dim TotalDelivery As Single = 0
        For HeadCounter = 1 To NumHeads

            AngleDeltaInCycle = 2 * TimeInCycle * 3.1415927 / CycleTimeSeconds
            If HeadCounter > 1 Then
                AngleDeltaInCycle = AngleDeltaInCycle + ((HeadCounter - 1) * OneHeadAngleRadians)
            End If

            ' Sin is periodic, so this wrap does not change the flow; it only keeps the angle
            ' within one turn.
            If AngleDeltaInCycle > 6.2831854 Then
                AngleDeltaInCycle = AngleDeltaInCycle - 6.2831854
            End If
            SinAngleInCycle = Math.Sin(AngleDeltaInCycle)
            'note returns are only positive for half the cycle
            If SinAngleInCycle > 0 Then
                TotalDelivery = TotalDelivery + (FlowAmplitudeHead * SinAngleInCycle)
            End If
        Next

        If TotalDelivery > 0 Then
            ' Return boxes the Single in an Object, so callers must convert it.
            Return TotalDelivery
        Else
            Return 0
        End If

    End Function

    ' 3/1/2013
    ' Returns flow in cfs
    ' Should only be called in TransientControl class in steps defined by the TransientControl.TimeStep
    ' This routine should be optimized as much as possible for performance

    Friend Function GetPDPumpPeriodicFlowUsingAngle(ByRef JctIndex As Integer, UpdatePrimeAngle As Boolean) As Single


        GetPDPumpPeriodicFlowUsingAngle = 0


        Dim TJPump As CJctPump = JctObj(JctIndex).JPump

        Dim Flow As Single

        ' Both branches read the stored prime angle. The Simple model scales DesignFlowHead by
        ' SpeedSolver, while the Detailed model scales crank speed by it.
        If TJPump.PD_FlowrateType = PDFlowrateType.Simple Then
            Flow = GetPDPumpPeriodicFlowUsingAngleSimple(TJPump.DesignFlowHead, TJPump.PD_NumHeads, TJPump.PD_PrimeAngleRadiansSolver, TJPump.SpeedSolver)
        Else
            Flow = GetPDPumpPeriodicFlowUsingAngleDetailed(TJPump.PD_NumHeads, TJPump.PD_BoreFeet, TJPump.PD_StrokeFeet, TJPump.PD_RodLengthFeet, TJPump.PD_SpeedRPM, _
                                                           TJPump.PD_PrimeAngleRadiansSolver, TJPump.SpeedSolver)

        End If

        TJPump = Nothing

        ' False evaluates the flow without moving the crank, as the angle search requires.
        If UpdatePrimeAngle Then
            With JctObj(JctIndex).JPump
                ' The angle advances after the flow is computed, so the returned flow belongs to
                ' the start of the step. One step turns the crank RPM * SpeedSolver * dt / 60
                ' revolutions. At 250 rpm, SpeedSolver 1 and dt 0.01 s, that is 0.0417 rev, or
                ' 0.262 rad.
                .PD_PrimeAngleRadiansSolver = .PD_PrimeAngleRadiansSolver + .PD_SpeedRPM * .SpeedSolver * (TransientControl.TimeStepSeconds / 60) * 6.2831854
                ' A single subtraction brings the angle back within one turn only while each step
                ' advances less than a full turn.
                If .PD_PrimeAngleRadiansSolver > 6.2831854 Then
                    .PD_PrimeAngleRadiansSolver = .PD_PrimeAngleRadiansSolver - 6.2831854
                End If
            End With
        End If

        GetPDPumpPeriodicFlowUsingAngle = Flow

    End Function

    ''' <summary>
    ''' Piston velocity comes from slider-crank kinematics and is multiplied by the bore area
    ''' pi*D^2/4, summed over heads that are delivering. A NumHeads of 0 skips the loop and returns
    ''' 0.
    ''' </summary>
    Friend Function GetPDPumpPeriodicFlowUsingAngleDetailed(ByRef NumHeads As Integer, _
                                                            ByRef BoreFeet As Single, _
                                                            StrokeFeet As Single, _
                                                            RodLengthFeet As Single, _
                                                            OperatingRPM As Single, _
                                                            ByRef CurrentPrimeAngle As Single, _
                                                            ByRef CurrentSpeedSolver As Single) As Single

        Dim A_SingleHeadRadians As Single

        Dim FlowThisAngleCFS As Single
        Dim TotalDeliveryCFS As Single
        Dim AngleThisHeadRadians As Single
        Dim HeadCounter As Integer

        A_SingleHeadRadians = 6.2831854 / NumHeads
        ' L is the crank radius, half the stroke. RodLengthFeet must exceed L, or the square root
        ' argument below goes negative wherever L*|sin(angle)| exceeds RodLengthFeet.
        Dim L As Single
        L = StrokeFeet / 2

        ' Crank speed in radians per second
        Dim SpeedRadpS As Single
        ' Converts RPM to rad/s, scaled by the solver speed ratio; 250 rpm at SpeedSolver 1 gives
        ' 26.18 rad/s.
        SpeedRadpS = 6.2831854 * CurrentSpeedSolver * OperatingRPM / 60

        TotalDeliveryCFS = 0


        For HeadCounter = 1 To NumHeads
            'Evaluate the crank angle

            If HeadCounter = 1 Then
                AngleThisHeadRadians = CurrentPrimeAngle
            Else    ' initial (first head) angle plus the angle offset for each subsequent head
                AngleThisHeadRadians = CurrentPrimeAngle + (HeadCounter - 1) * A_SingleHeadRadians
            End If
            ' Sin and Cos are periodic, so the wrap does not change the flow. It brings the angle
            ' below 2*pi only when CurrentPrimeAngle is already below 2*pi.
            If AngleThisHeadRadians > 6.2831854 Then
                AngleThisHeadRadians = AngleThisHeadRadians - 6.2831854
            End If

            ' Instantaneous piston velocity for this head from the slider-crank relation
            FlowThisAngleCFS = SpeedRadpS * (-L * Math.Sin(AngleThisHeadRadians) - _
                L ^ 2 * Math.Sin(AngleThisHeadRadians) * Math.Cos(AngleThisHeadRadians) / _
                Sqrt(RodLengthFeet ^ 2 - L ^ 2 * Math.Sin(AngleThisHeadRadians) ^ 2))

            ' With this sign the velocity is positive roughly while sin(angle) is negative. A head
            ' here therefore delivers over the opposite half-turn from the Simple model, which
            ' counts sin > 0. Only the delivering part is summed; the suction part adds nothing.
            If FlowThisAngleCFS > 0 Then
                ' Delivery through the bore area in cfs
                TotalDeliveryCFS = TotalDeliveryCFS + FlowThisAngleCFS * (BoreFeet ^ 2 * 3.1415927 / 4)
            End If

        Next HeadCounter

        If TotalDeliveryCFS > 0 Then
            Return TotalDeliveryCFS
        Else
            Return 0.0#
        End If
    End Function


    ''' <summary>
    ''' The heads are offset by 2*pi/NumHeads, and the time average equals DesignFlowHead *
    ''' CurrentSpeedSolver. A NumHeads of 0 skips the loop and returns 0.
    ''' </summary>
    Friend Function GetPDPumpPeriodicFlowUsingAngleSimple(ByRef DesignFlowHead As Single, ByRef NumHeads As Integer, ByRef CurrentPrimeAngle As Single, ByRef CurrentSpeedSolver As Single) As Single


        ' Each head delivers a sine shaped flow over half of its cycle.
        ' The heads are offset from each other by an equal angle.


        Dim AngleThisHeadRadians As Single
        Dim HeadCounter As Integer
        Dim RadiansPerHead As Single
        Dim InflowHeadsCfs As Single
        Dim FlowAmplitudeHeadCfs As Single
        Dim SinAngleThisHead As Single
        Dim TotalDeliveryCFS As Single

        InflowHeadsCfs = DesignFlowHead * CurrentSpeedSolver
        ' A half-sine clipped to zero over the other half-turn averages amplitude/pi over one
        ' turn. So NumHeads heads of amplitude InflowHeadsCfs*pi/NumHeads average exactly
        ' InflowHeadsCfs. Example, 3 heads and 1 cfs: the amplitude is 1.047. At angle 0 only head
        ' 2 (120 degrees) delivers, giving 0.907 cfs. At 90 degrees only head 1 delivers, giving
        ' 1.047 cfs.
        FlowAmplitudeHeadCfs = InflowHeadsCfs * 3.1415927 / NumHeads
        RadiansPerHead = 6.2831854 / NumHeads

        TotalDeliveryCFS = 0.0#
        For HeadCounter = 1 To NumHeads
            'Evaluate the crank angle

            If HeadCounter = 1 Then
                AngleThisHeadRadians = CurrentPrimeAngle
            Else    ' initial (first head) angle plus the angle offset for each subsequent head
                AngleThisHeadRadians = CurrentPrimeAngle + (HeadCounter - 1) * RadiansPerHead

            End If
            If AngleThisHeadRadians > 6.2831854 Then
                AngleThisHeadRadians = AngleThisHeadRadians - 6.2831854
            End If

            ' Instantaneous flow for this head in cfs
            SinAngleThisHead = Math.Sin(AngleThisHeadRadians)
            If SinAngleThisHead > 0 Then
                TotalDeliveryCFS = TotalDeliveryCFS + FlowAmplitudeHeadCfs * SinAngleThisHead
            End If

        Next HeadCounter

        If TotalDeliveryCFS > 0 Then
            Return TotalDeliveryCFS
        Else
            Return 0.0#
        End If

    End Function


    ''' <summary>
    ''' Steps the prime angle forward by 0.01 rad until the periodic flow reaches SteadyFlow. On
    ''' each overshoot it steps back and divides the step by 10. The pump is left at the returned
    ''' angle; a junction that is not a pump returns 0.
    ''' </summary>
    Friend Function GetPDPumpAngleToMatchFlow(JctIndex As Integer, SteadyFlow As Single) As Single

        Dim LimitExceeded As Boolean = False
        Dim Forward As Boolean
        Dim Flow As Single
        Dim Increment As Single = 0.01
        Dim AngleTol As Single = 0.000001
        Dim FlowTol As Single = AngleTol
        Dim PassedSteadyFlow As Boolean = False


        'Increment the angle until the flow matches the steady flow

        If JctObj(JctIndex).JctType <> JctTypeEnum.PumpJct Then
            Exit Function
        End If

        Dim TJPump As CJctPump = JctObj(JctIndex).JPump

        ' The search always restarts from angle 0 and overwrites the pump's stored prime angle.
        TJPump.PD_PrimeAngleRadiansSolver = 0


        ' A pump whose solver speed is zero or negative returns 0, with the angle already reset.
        If TJPump.SpeedSolver <= 0 Then
            GetPDPumpAngleToMatchFlow = 0
            Exit Function
        End If

        Flow = GetPDPumpPeriodicFlowUsingAngle(JctIndex, False)
        ' The tolerance is relative to SteadyFlow. A SteadyFlow of zero never passes this test, so
        ' the search then ends only after the step has shrunk to AngleTol.
        If Math.Abs((Flow - SteadyFlow) / SteadyFlow) < FlowTol Then ' already good as starts at a perfect match
            GetPDPumpAngleToMatchFlow = TJPump.PD_PrimeAngleRadiansSolver
            Exit Function
        Else
            If Flow < SteadyFlow Then
                Forward = True ' increase the angle to increase the flow
            End If
        End If

        Dim AngleAdded As Single = 0

        ' The loop ends only on a match, or when an overshoot comes after the step has been
        ' refined to AngleTol. SteadyFlow must therefore lie within the values the waveform
        ' reaches. If the flow at angle 0 is already above SteadyFlow, every step overshoots and
        ' the result stays just above 0.
        While (LimitExceeded = False)


            TJPump.PD_PrimeAngleRadiansSolver += Increment
            AngleAdded += Increment

            Flow = GetPDPumpPeriodicFlowUsingAngle(JctIndex, False)

            If Math.Abs((Flow - SteadyFlow) / SteadyFlow) < FlowTol Then ' matched
                LimitExceeded = True
                Exit While
            End If

            If Flow < SteadyFlow Then
                Forward = True ' increase the angle to increase the flow
            Else
                Forward = False
                PassedSteadyFlow = True
                ' Stepping back to the last angle below SteadyFlow before refining means the
                ' crossing is always approached from below.
                If Increment > AngleTol Then ' adjust the angle increment to smaller increments
                    TJPump.PD_PrimeAngleRadiansSolver -= Increment
                    Increment /= 10
                Else
                    LimitExceeded = True
                End If
            End If

        End While

        GetPDPumpAngleToMatchFlow = TJPump.PD_PrimeAngleRadiansSolver

    End Function


    ''' <summary>
    ''' Mean detailed delivery over one crank turn by the rectangle rule.
    ''' </summary>
    Friend Function GetAveragePDPumpFlow(ByRef NumHeads As Integer, _
                                         ByRef BoreFeet As Single, _
                                         StrokeFeet As Single, _
                                         RodLengthFeet As Single, _
                                         OperatingRPM As Single, _
                                         ByRef CurrentSpeedSolver As Single) As Single

        Dim TotalDeliveryCFS As Single
        Dim AngleDeltaRadians As Single
        Dim Counter As Integer
        Dim Numerator As Integer
        Dim Denominator As Integer
        Dim NumCounts As Integer

        Numerator = 1
        Denominator = 1

        ' The angle spans 360 * Numerator degrees in steps of Denominator degrees. With both equal
        ' to 1, that is 360 samples at 1 to 360 degrees.
        NumCounts = CInt(360 * Numerator / Denominator)
        TotalDeliveryCFS = 0

        For Counter = 1 To NumCounts
            AngleDeltaRadians = (Counter * Denominator) * 3.1415927 / 180

            TotalDeliveryCFS = TotalDeliveryCFS + _
                GetPDPumpPeriodicFlowUsingAngleDetailed(NumHeads, BoreFeet, StrokeFeet, RodLengthFeet, OperatingRPM, AngleDeltaRadians, CurrentSpeedSolver)
        Next

        GetAveragePDPumpFlow = TotalDeliveryCFS / NumCounts

    End Function


End Module
