' Defines the check valve's inertia-model, orientation and unit enums and the numeric ids for its
' list items. It also provides routines that find the straight segment of a Cv curve around a
' given disk angle or travel length, and one that samples the user's deceleration data for a plot.
' Each line-constant routine picks two neighbouring curve points and scales their Cv values by the
' junction's DesignFactor. It then hands the points to GetStraightLineEqn, which fills CvB and
' CvA. The plot routine puts deceleration in meters/sec2 and velocity in meters/sec no matter what
' units the stored data uses.
Option Strict Off
Option Explicit On
Partial Friend Class CJctCheckValve
	Public Enum checkvalveInertiaType
		Traditional = 0
		CloseOnDeceleration = 1
		SwingCheck = 2
		TranslatingDisk = 3
    End Enum
    Public Enum checkvalveOrientation
        Horizontal = 0
        Vertical = 1
        SpecifyAngle = 2
    End Enum
    Public Enum checkvalveSpringConstantUnits
        Empty_Value = -1
        FtLbfPerDeg = 0
        NewtonMetersPerDeg = 1
    End Enum
    Public Enum checkvalveTorqueUnits
        NoUnits = -1
        FtLbf = 0
        NewtonMeters = 1
	End Enum
    ''' <summary>
    ''' Numbering starts at 101 and each later member is one more than the one before, so
    ''' jctcheckvalvelistLossType is 102 and jctcheckvalvelistCutoff values run on from there.
    ''' </summary>
    Private Enum jctcheckvalvelistItems
        jctcheckvalvelistSpecialCondition = 101
        jctcheckvalvelistLossType
        jctcheckvalvelistLossValue
        jctcheckvalvelistCurveParams
        jctcheckvalvelistLossConstants
        jctcheckvalvelistCdA
        jctcheckvalvelistBaseArea
        jctcheckvalvelistOptFlag
        jctcheckvalvelistLossMultipliers
        jctcheckvalvelistOptConstraint
        jctcheckvalvelistCostDBDesc
        jctcheckvalvelistDeltaPressure
        jctcheckvalvelistFD
        jctcheckvalvelistFL
        jctcheckvalvelistID
        jctcheckvalvelistPctValues
        jctcheckvalvelistTransientSpecialCondition
        jctcheckvalvelistOpenTransientData
        jctcheckvalvelistCloseTransientData
        jctcheckvalvelistCloseVelocity
        jctcheckvalvelistRefDensity
        jctcheckvalvelistAllowOpen
        jctcheckvalvelistInertiaModel
        jctcheckvalvelistDiskInertia
        jctcheckvalvelistDistanceToCG
        jctcheckvalvelistDiskArea
        jctcheckvalvelistDiskWeight
        jctcheckvalvelistSpringConstant
        jctcheckvalvelistValveClosedSpringTorque
        jctcheckvalvelistFullOpenAngle
        jctcheckvalvelistFullClosedAngle
        jctcheckvalvelistValveCvVsTheta
        jctcheckvalvelistDynamicPerfDataType
        jctcheckvalvelistValveOrientation
        jctcheckvalvelistInertiaEstimiateClose
        jctcheckvalvelistDynamicMinVelocity
        jctcheckvalvelistDynamicPerfCalcInterval
        jctcheckvalvelistDynamicPerfDataSource
        jctcheckvalvelistInertiaSwing
        jctcheckvalvelistValveDisplacedFluidMass
        jctcheckvalvelistInertiaTranslating
        jctcheckvalvelistMaxTravelLength
        jctcheckvalvelistDiskArea_Trans
        jctcheckvalvelistDiskWeight_Trans
        jctcheckvalvelistSpringConstant_Trans
        jctcheckvalvelistValveClosedSpringForce
        jctcheckvalvelistValveCvVsLength
        jctcheckvalvelistValveOrientation_Trans
        jctcheckvalvelistValveDisplacedFluidMass_Trans
        jctcheckvalvelistUserDynamicPerfData
        jctcheckvalvelistInertiaSwingLossData
        jctcheckvalvelistInertiaTranslatingLossData
    End Enum

    ''' <summary>
    ''' Chooses the Cv-vs-angle segment that brackets Theta. At or below zero it uses the first two
    ''' points, and at or past the last X it uses the last two, so the line is extended beyond the
    ''' data. The curve needs at least two points.
    ''' </summary>
    Sub GetCvThetaLineConstants(ByRef JctIndex As Integer, ByVal Theta As Single, ByRef CvA As Single, ByRef CvB As Single)
        Dim x1 As Single, y1 As Single, i As Integer
        Dim x2 As Single, y2 As Single
        Dim theCurve As CRawDataSet

        theCurve = ValveCvVsTheta

        If Theta <= 0.0# Then
            y1 = theCurve.YValueSolverUnits(1, 1)
            y2 = theCurve.YValueSolverUnits(2, 1)
            x1 = theCurve.XValueSolverUnits(1)
            x2 = theCurve.XValueSolverUnits(2)
        ElseIf Theta >= theCurve.XValueSolverUnits(theCurve.NumDataPoints) Then
            y1 = theCurve.YValueSolverUnits(theCurve.NumDataPoints - 1, 1)
            y2 = theCurve.YValueSolverUnits(theCurve.NumDataPoints, 1)
            x1 = theCurve.XValueSolverUnits(theCurve.NumDataPoints - 1)
            x2 = theCurve.XValueSolverUnits(theCurve.NumDataPoints)
        Else
            ' Stops at the first segment whose right end reaches Theta, so X values must ascend.
            ' For example, with X = 0, 10, 20, 30 and Theta = 15, i = 1 fails at x2 = 10 and i = 2
            ' stops with the segment from 10 to 20.
            For i = 1 To theCurve.NumDataPoints - 1
                y1 = theCurve.YValueSolverUnits(i, 1)
                y2 = theCurve.YValueSolverUnits(i + 1, 1)
                x1 = theCurve.XValueSolverUnits(i)
                x2 = theCurve.XValueSolverUnits(i + 1)
                If Theta <= x2 Then
                    Exit For
                End If
            Next
        End If
        theCurve = Nothing

        ' adjust for area changes (added 8/26/97)
        y1 = y1 / (GlobalMod.JctObj(JctIndex).DesignFactor ^ 0.5)
        y2 = y2 / (GlobalMod.JctObj(JctIndex).DesignFactor ^ 0.5)

        ' The endpoints go in as x1, y1, x2, y2, and the results come back in CvB then CvA, in
        ' that argument order.
        GetStraightLineEqn(x1, y1, x2, y2, CvB, CvA)
    End Sub

    ''' <summary>
    ''' Does the same segment lookup by Length. SwingCheck reads ValveCvVsTheta and TranslatingDisk
    ''' reads ValveCvVsTranslation. For any other inertia model neither branch runs, so all four
    ''' endpoints keep their default of zero when they reach the scaling and GetStraightLineEqn.
    ''' </summary>
    Sub GetCvLengthLineConstants(ByRef JctIndex As Integer, ByVal Length As Single, ByRef CvA As Single, ByRef CvB As Single)
        Dim x1 As Single
        Dim y1 As Single
        Dim i As Integer
        Dim x2 As Single
        Dim theCurve As CRawDataSet
        Dim y2 As Single

        If ValveInertiaModel = checkvalveInertiaType.SwingCheck Then
            theCurve = ValveCvVsTheta
            If Length <= 0.0# Then
                y1 = theCurve.YValueSolverUnits(1, 1)
                y2 = theCurve.YValueSolverUnits(2, 1)
                x1 = theCurve.XValueSolverUnits(1)
                x2 = theCurve.XValueSolverUnits(2)
            ElseIf Length >= theCurve.XValueSolverUnits(theCurve.NumDataPoints) Then
                y1 = theCurve.YValueSolverUnits(theCurve.NumDataPoints - 1, 1)
                y2 = theCurve.YValueSolverUnits(theCurve.NumDataPoints, 1)
                x1 = theCurve.XValueSolverUnits(theCurve.NumDataPoints - 1)
                x2 = theCurve.XValueSolverUnits(theCurve.NumDataPoints)
            Else
                For i = 1 To theCurve.NumDataPoints - 1
                    y1 = theCurve.YValueSolverUnits(i, 1)
                    y2 = theCurve.YValueSolverUnits(i + 1, 1)
                    x1 = theCurve.XValueSolverUnits(i)
                    x2 = theCurve.XValueSolverUnits(i + 1)
                    If Length <= x2 Then
                        Exit For
                    End If
                Next
            End If
            theCurve = Nothing
        ElseIf ValveInertiaModel = checkvalveInertiaType.TranslatingDisk Then
            theCurve = ValveCvVsTranslation
            If Length <= 0.0# Then
                y1 = theCurve.YValueSolverUnits(1, 1)
                y2 = theCurve.YValueSolverUnits(2, 1)
                x1 = theCurve.XValueSolverUnits(1)
                x2 = theCurve.XValueSolverUnits(2)
            ElseIf Length >= theCurve.XValueSolverUnits(theCurve.NumDataPoints) Then
                y1 = theCurve.YValueSolverUnits(theCurve.NumDataPoints - 1, 1)
                y2 = theCurve.YValueSolverUnits(theCurve.NumDataPoints, 1)
                x1 = theCurve.XValueSolverUnits(theCurve.NumDataPoints - 1)
                x2 = theCurve.XValueSolverUnits(theCurve.NumDataPoints)
            Else
                For i = 1 To theCurve.NumDataPoints - 1
                    y1 = theCurve.YValueSolverUnits(i, 1)
                    y2 = theCurve.YValueSolverUnits(i + 1, 1)
                    x1 = theCurve.XValueSolverUnits(i)
                    x2 = theCurve.XValueSolverUnits(i + 1)
                    If Length <= x2 Then
                        Exit For
                    End If
                Next
            End If
            theCurve = Nothing
        End If

        ' adjust for area changes (added 8/26/97)
        y1 = y1 / (GlobalMod.JctObj(JctIndex).DesignFactor ^ 0.5)
        y2 = y2 / (GlobalMod.JctObj(JctIndex).DesignFactor ^ 0.5)

        GetStraightLineEqn(x1, y1, x2, y2, CvB, CvA)
    End Sub

	Sub GetThetaCvLineConstants_DEAD(ByRef JctIndex As Integer, ByRef Cv As Double, ByRef CvA As Double, ByRef CvB As Double)
	End Sub

	''' <summary>
	''' Holds the user's deceleration-vs-velocity data set that GetUserDecelPlotData reads.
	''' </summary>
	Friend Property DecelUserRawData() As CRawDataSet
		Get
			DecelUserRawData = mvarDecelUserRawData
		End Get
		Set(ByVal Value As CRawDataSet)
			mvarDecelUserRawData = Value
		End Set
	End Property

	''' <summary>
	''' Fills XVals and YVals at indices 0 to NumDataPoints - 1, so the caller must size both arrays
	''' for that many entries.
	''' </summary>
	Friend Sub GetUserDecelPlotData(ByVal NumDataPoints As Integer, ByRef XVals() As Single, ByRef YVals() As Single)
		' Purpose:  Get the data for plotting from the user raw data
		' Chronology:  Created 1/19/07.
		Dim i As Integer, MaxX As Single, MaxXValue As Single
		Dim XValue As Single, YValue As Single
		Dim XFiddleFactor As Single, Yfiddle_Factor As Single

		MaxXValue = CSng(mvarDecelUserRawData.GetMaxXValue)
		If mvarDecelUserRawData.XUnits = "meters/sec2" Then
			XFiddleFactor = 1
		Else
            ' Converts the data's X units to meters/sec2 by going through ft/sec2. The peak X is
            ' rescaled with the same factor so the cap below compares in meters/sec2.
            XFiddleFactor = Convert_To_ft_p_sec2((mvarDecelUserRawData.XUnits)) * Convert_From_ft_p_sec2("meters/sec2")
			MaxXValue = CSng(MaxXValue * XFiddleFactor)
		End If

		' The plotted deceleration range is capped at 16 meters/sec2. For a peak of 30 and
		' NumDataPoints = 5, the step is 16 / 4 = 4, giving points at 0, 4, 8, 12 and 16.
		If MaxXValue > 16.0# Then
			MaxX = 16.0#
		Else
			MaxX = MaxXValue
		End If
		XValue = MaxX / (NumDataPoints - 1)

        If mvarDecelUserRawData.YUnits(1) = "meters/sec" Then
			Yfiddle_Factor = 1
		Else
            ' Converts the data's first Y column into meters/sec through feet per second, by the
            ' same two-step approach used for X.
            Yfiddle_Factor = Convert_to_FPS((mvarDecelUserRawData.YUnits(1))) * Convert_From_FPS("meters/sec")
		End If
		YValue = 0.0#
        ' Inside this loop YValue carries the plotted deceleration and XValue is the fixed step
        ' added after each point. Both start from zero.
        For i = 0 To (NumDataPoints - 1)
            Dim TempYValue As Single

			' Fit type 1 evaluates the stored polynomial, with the constant at index 0 and
			' DecelNumCurveFitConsts terms in all. Dividing YValue^k by XFiddleFactor^k is the
			' same as evaluating the polynomial at YValue / XFiddleFactor, which is the
			' deceleration back in the data's own units.
			If DecelCurveFitType = 1 Then
				' a curve fit.  use the coefficients
                TempYValue = DecelCurveFitConstant(0)
                For ConstIndex As Integer = 1 To (DecelNumCurveFitConsts - 1)
                    TempYValue = TempYValue + (DecelCurveFitConstant(ConstIndex) * (YValue ^ ConstIndex)) / (XFiddleFactor ^ ConstIndex)
                Next
            Else
                ' With no curve fit, the raw data is interpolated at the deceleration converted
                ' back to its stored units.
                TempYValue = mvarDecelUserRawData.GetInterpolatedValue(YValue / XFiddleFactor, 1, True, False, 0)
            End If

            ' The velocity comes out in the data's Y units and is moved to meters/sec before it is
            ' stored.
            TempYValue = TempYValue * Yfiddle_Factor

			' store the values for plotting
			XVals(i) = YValue
			YVals(i) = TempYValue
			YValue = YValue + XValue
        Next
	End Sub
End Class
