Option Strict Off
Option Explicit On

''' <summary>
''' A table of raw curve data: one column of X values and NumYGroups columns of Y values, each
''' column with its own units. Junction transient data, curve fit data (pump curves, loss
''' multipliers, tank volumes...), cost scale tables and fluid property tables are held in it.
''' Points and Y columns are one-based. SetupArraysInSolverUnits makes a copy of the values in
''' the solver's base units for the *SolverUnits members. Data sets shared between junctions
''' are held by COMPDATA.RawDataManager under their RefKey, with the objects that use them.
''' </summary>
Friend Class CRawDataSet

    Friend RefKey As String                      'Name of the data set in the raw data manager
    Friend TempObjIndex As Integer               'Index in the raw data manager of the set this copy came from (0 = none)
    Friend XUnits As String
    Friend YUnits() As String                    'One-based, 1 To NumYGroups
    Friend CurveType As Integer                  'curvefittypeEnums
    Friend HeaderColumnNames As New List(Of String)  'Grid headers: point column, X column, Y columns

    Private mvarNumDataPoints As Integer
    Private mvarNumYGroups As Integer
    Private mvarXValue() As Single               '(point)
    Private mvarYValue(,) As Single              '(point, Y column)

    Private mvarXSolver() As Double
    Private mvarYSolver(,) As Double
    Private mvarActualXValueUsed As Single

    '   -- Objects that use this data set (tag, scenario, object type) --
    Private mvarNumRefObjects As Integer
    Private mvarRefObjectTag() As Integer
    Private mvarRefObjectScenario() As Integer
    Private mvarRefObjectType() As Integer

    Friend Sub New()
        MyBase.New()
        RefKey = "None"
        XUnits = "None"
        CurveType = curvefittypeEnums.curvefittypeXYInterpolation
        ResetNumYGroups(1)
    End Sub

#Region "Data"
    Friend ReadOnly Property NumDataPoints() As Integer
        Get
            Return mvarNumDataPoints
        End Get
    End Property

    Friend ReadOnly Property NumYGroups() As Integer
        Get
            Return mvarNumYGroups
        End Get
    End Property

    Friend Function XValue(ByVal PointIndex As Integer) As Single
        If PointIndex < 1 Or PointIndex > mvarNumDataPoints Then Return 0
        Return mvarXValue(PointIndex)
    End Function

    Friend Function YValue(ByVal PointIndex As Integer, Optional ByVal YColumn As Integer = 1) As Single
        If PointIndex < 1 Or PointIndex > mvarNumDataPoints Or YColumn < 1 Or YColumn > mvarNumYGroups Then Return 0
        Return mvarYValue(PointIndex, YColumn)
    End Function

    Friend Function get_XValue(ByVal PointIndex As Integer) As Single
        Return XValue(PointIndex)
    End Function

    Friend Function get_YValue(ByVal PointIndex As Integer, Optional ByVal YColumn As Integer = 1) As Single
        Return YValue(PointIndex, YColumn)
    End Function

    Friend Function get_YUnits(ByVal YColumn As Integer) As String
        If YColumn < 1 Or YColumn > mvarNumYGroups Then Return "None"
        Return YUnits(YColumn)
    End Function

    Friend Sub set_YUnits(ByVal YColumn As Integer, ByVal NewUnits As String)
        If YColumn < 1 Then Exit Sub
        If YColumn > mvarNumYGroups Then ResetNumYGroups(YColumn)
        YUnits(YColumn) = NewUnits
    End Sub

    ''' <summary>
    ''' Sets the number of Y columns, keeping the data of the columns that stay. New columns get
    ''' "None" units and the no-value flag.
    ''' </summary>
    Friend Sub ResetNumYGroups(ByVal NewNumYGroups As Integer)
        Dim OldNumYGroups As Integer = mvarNumYGroups
        Dim NewY(,) As Single
        Dim PointIndex As Integer
        Dim ColIndex As Integer

        If NewNumYGroups < 1 Then NewNumYGroups = 1
        ReDim Preserve YUnits(NewNumYGroups)
        For ColIndex = 1 To NewNumYGroups
            If ColIndex > OldNumYGroups OrElse YUnits(ColIndex) Is Nothing Then YUnits(ColIndex) = "None"
        Next
        ReDim NewY(mvarNumDataPoints, NewNumYGroups)
        For PointIndex = 1 To mvarNumDataPoints
            For ColIndex = 1 To NewNumYGroups
                If ColIndex <= OldNumYGroups Then
                    NewY(PointIndex, ColIndex) = mvarYValue(PointIndex, ColIndex)
                Else
                    NewY(PointIndex, ColIndex) = CSng(GetSpecialOutputFlags(3, False))
                End If
            Next
        Next
        mvarYValue = NewY
        mvarNumYGroups = NewNumYGroups
        If mvarXValue Is Nothing Then ReDim mvarXValue(0)
    End Sub

    Friend Sub ClearAllXYData()
        mvarNumDataPoints = 0
        ReDim mvarXValue(0)
        ReDim mvarYValue(0, mvarNumYGroups)
        mvarXSolver = Nothing
        mvarYSolver = Nothing
    End Sub

    ''' <summary>
    ''' ElementIndex > 0 sets column YColumn of that existing point (and its X value); otherwise a
    ''' new point is added, at the end or, with InsertSorted, in ascending X order. The other Y
    ''' columns of a new point hold the no-value flag. Returns the point's index.
    ''' </summary>
    Friend Function AddXYData(ByVal NewX As Single, ByVal NewY As Single, Optional ByVal YColumn As Integer = 1, Optional ByVal ElementIndex As Integer = 0, Optional ByVal InsertSorted As Boolean = False) As Integer
        Dim PointIndex As Integer
        Dim NewIndex As Integer
        Dim ColIndex As Integer

        If YColumn > mvarNumYGroups Then ResetNumYGroups(YColumn)
        If YColumn < 1 Then YColumn = 1

        If ElementIndex > 0 And ElementIndex <= mvarNumDataPoints Then
            mvarXValue(ElementIndex) = NewX
            mvarYValue(ElementIndex, YColumn) = NewY
            Return ElementIndex
        End If

        NewIndex = mvarNumDataPoints + 1
        If InsertSorted Then
            For PointIndex = 1 To mvarNumDataPoints
                If NewX < mvarXValue(PointIndex) Then
                    NewIndex = PointIndex
                    Exit For
                End If
            Next
        End If
        ResizePoints(mvarNumDataPoints + 1)
        For PointIndex = mvarNumDataPoints To NewIndex + 1 Step -1
            mvarXValue(PointIndex) = mvarXValue(PointIndex - 1)
            For ColIndex = 1 To mvarNumYGroups
                mvarYValue(PointIndex, ColIndex) = mvarYValue(PointIndex - 1, ColIndex)
            Next
        Next
        mvarXValue(NewIndex) = NewX
        For ColIndex = 1 To mvarNumYGroups
            mvarYValue(NewIndex, ColIndex) = CSng(GetSpecialOutputFlags(3, False))
        Next
        mvarYValue(NewIndex, YColumn) = NewY
        Return NewIndex
    End Function

    Private Sub ResizePoints(ByVal NewNumPoints As Integer)
        Dim NewY(,) As Single
        Dim PointIndex As Integer
        Dim ColIndex As Integer

        ReDim Preserve mvarXValue(NewNumPoints)
        ReDim NewY(NewNumPoints, mvarNumYGroups)
        For PointIndex = 1 To System.Math.Min(mvarNumDataPoints, NewNumPoints)
            For ColIndex = 1 To mvarNumYGroups
                NewY(PointIndex, ColIndex) = mvarYValue(PointIndex, ColIndex)
            Next
        Next
        mvarYValue = NewY
        mvarNumDataPoints = NewNumPoints
    End Sub

    ''' <summary>
    ''' True when column YColumn holds different values at different points.
    ''' </summary>
    Friend Function YDataVaries(Optional ByVal YColumn As Integer = 1) As Boolean
        Dim PointIndex As Integer

        If YColumn < 1 Or YColumn > mvarNumYGroups Then Return False
        For PointIndex = 2 To mvarNumDataPoints
            If mvarYValue(PointIndex, YColumn) <> mvarYValue(1, YColumn) Then Return True
        Next
        Return False
    End Function

    Friend Function YDataExists(ByVal YColumn As Integer) As Boolean
        Return NumValidYDataPoints(YColumn) > 0
    End Function

    ''' <summary>
    ''' The number of points whose value in column YColumn is not a special (no value) flag.
    ''' </summary>
    Friend Function NumValidYDataPoints(ByVal YColumn As Integer) As Integer
        Dim PointIndex As Integer
        Dim Count As Integer

        If YColumn < 1 Or YColumn > mvarNumYGroups Then Return 0
        For PointIndex = 1 To mvarNumDataPoints
            If mvarYValue(PointIndex, YColumn) > GetSpecialOutputFlags(0, True) Then Count += 1
        Next
        Return Count
    End Function

    Friend Function GetMaxXValue() As Single
        Dim PointIndex As Integer
        If mvarNumDataPoints = 0 Then Return 0
        GetMaxXValue = mvarXValue(1)
        For PointIndex = 2 To mvarNumDataPoints
            If mvarXValue(PointIndex) > GetMaxXValue Then GetMaxXValue = mvarXValue(PointIndex)
        Next
    End Function

    Friend Function GetMinXValue() As Single
        Dim PointIndex As Integer
        If mvarNumDataPoints = 0 Then Return 0
        GetMinXValue = mvarXValue(1)
        For PointIndex = 2 To mvarNumDataPoints
            If mvarXValue(PointIndex) < GetMinXValue Then GetMinXValue = mvarXValue(PointIndex)
        Next
    End Function

    ''' <summary>
    ''' The largest value of column YColumn (a Single), Nothing when the column holds none.
    ''' </summary>
    Friend Function GetMaxYValue(ByVal YColumn As Integer) As Object
        Dim PointIndex As Integer
        Dim Found As Boolean
        Dim Result As Single
        If YColumn < 1 Or YColumn > mvarNumYGroups Then Return Nothing
        For PointIndex = 1 To mvarNumDataPoints
            If mvarYValue(PointIndex, YColumn) > GetSpecialOutputFlags(0, True) Then
                If Not Found OrElse mvarYValue(PointIndex, YColumn) > Result Then Result = mvarYValue(PointIndex, YColumn)
                Found = True
            End If
        Next
        If Not Found Then Return Nothing
        Return Result
    End Function

    ''' <summary>
    ''' The smallest value of column YColumn (a Single), Nothing when the column holds none.
    ''' </summary>
    Friend Function GetMinYValue(ByVal YColumn As Integer) As Object
        Dim PointIndex As Integer
        Dim Found As Boolean
        Dim Result As Single
        If YColumn < 1 Or YColumn > mvarNumYGroups Then Return Nothing
        For PointIndex = 1 To mvarNumDataPoints
            If mvarYValue(PointIndex, YColumn) > GetSpecialOutputFlags(0, True) Then
                If Not Found OrElse mvarYValue(PointIndex, YColumn) < Result Then Result = mvarYValue(PointIndex, YColumn)
                Found = True
            End If
        Next
        If Not Found Then Return Nothing
        Return Result
    End Function

    ''' <summary>
    ''' The X value at the point where column YColumn is largest (e.g. the best efficiency flow
    ''' of a pump curve). YColumn 0 gives the largest X value.
    ''' </summary>
    Friend Function GetIndependentAtMaxValue(ByVal YColumn As Integer) As Single
        Dim PointIndex As Integer
        Dim MaxIndex As Integer

        If mvarNumDataPoints = 0 Then Return 0
        If YColumn < 1 Or YColumn > mvarNumYGroups Then Return GetMaxXValue()
        For PointIndex = 1 To mvarNumDataPoints
            If mvarYValue(PointIndex, YColumn) > GetSpecialOutputFlags(0, True) Then
                If MaxIndex = 0 OrElse mvarYValue(PointIndex, YColumn) > mvarYValue(MaxIndex, YColumn) Then MaxIndex = PointIndex
            End If
        Next
        If MaxIndex = 0 Then Return 0
        Return mvarXValue(MaxIndex)
    End Function
#End Region

#Region "Interpolation"
    ''' <summary>
    ''' The points PtA and PtB (PtA &lt; PtB) whose X values bracket X among the points with a
    ''' value in column YColumn; outside the data the first two or the last two points. With
    ''' SolverUnits the solver copy of the X values is searched. PtA = PtB = 0 when fewer than two
    ''' points have values; one point gives PtA = PtB.
    ''' </summary>
    Friend Sub GetDataPointsForInterpolation(ByVal X As Double, ByRef PtA As Integer, ByRef PtB As Integer, Optional ByVal YColumn As Integer = 1, Optional ByVal SolverUnits As Boolean = False, Optional ByVal Reversed As Boolean = False)
        Dim ValidPoints As New List(Of Integer)
        Dim PointIndex As Integer
        Dim i As Integer

        PtA = 0
        PtB = 0
        If YColumn < 1 Or YColumn > mvarNumYGroups Then Exit Sub
        For PointIndex = 1 To mvarNumDataPoints
            If mvarYValue(PointIndex, YColumn) > GetSpecialOutputFlags(0, True) Then ValidPoints.Add(PointIndex)
        Next
        If ValidPoints.Count = 0 Then Exit Sub
        If ValidPoints.Count = 1 Then
            PtA = ValidPoints(0)
            PtB = PtA
            Exit Sub
        End If
        PtA = ValidPoints(ValidPoints.Count - 2)
        PtB = ValidPoints(ValidPoints.Count - 1)
        For i = 0 To ValidPoints.Count - 2
            If X <= GetX(ValidPoints(i + 1), SolverUnits) Then
                PtA = ValidPoints(i)
                PtB = ValidPoints(i + 1)
                Exit For
            End If
        Next
    End Sub

    Private Function GetX(ByVal PointIndex As Integer, ByVal SolverUnits As Boolean) As Double
        If SolverUnits AndAlso mvarXSolver IsNot Nothing AndAlso PointIndex <= mvarXSolver.GetUpperBound(0) Then Return mvarXSolver(PointIndex)
        Return mvarXValue(PointIndex)
    End Function

    Private Function GetY(ByVal PointIndex As Integer, ByVal YColumn As Integer, ByVal SolverUnits As Boolean) As Double
        If SolverUnits AndAlso mvarYSolver IsNot Nothing AndAlso PointIndex <= mvarYSolver.GetUpperBound(0) Then Return mvarYSolver(PointIndex, YColumn)
        Return mvarYValue(PointIndex, YColumn)
    End Function

    ''' <summary>
    ''' Linear interpolation of column YColumn at X. Outside the data the line through the end
    ''' points is extended when AllowExtrapolation, else the end value is taken. IsReversed
    ''' interpolates against 1/X (scaling tables that fall with size). The X actually used is kept
    ''' in ActualXValueUsed. With no data the not-found flag is returned.
    ''' </summary>
    Friend Function GetInterpolatedValue(ByVal X As Single, Optional ByVal YColumn As Integer = 1, Optional ByVal AllowExtrapolation As Boolean = True, Optional ByVal IsReversed As Boolean = False, Optional ByVal StartIndex As Integer = 0) As Single
        Dim Extrapolated As Boolean
        Return CSng(Interpolate(X, YColumn, AllowExtrapolation, IsReversed, False, Extrapolated))
    End Function

    ''' <summary>
    ''' As GetInterpolatedValue on the solver copy of the data (SetupArraysInSolverUnits).
    ''' PastEndOfData comes back True when X lies beyond the last point.
    ''' </summary>
    Friend Function GetInterpolatedValueSolverUnits(ByVal X As Double, Optional ByVal YColumn As Integer = 1, Optional ByVal AllowExtrapolation As Boolean = True, Optional ByRef StartIndex As Integer = 0, Optional ByRef PastEndOfData As Boolean = False, Optional ByVal ValveWithKData As Boolean = False, Optional ByVal IsReversed As Boolean = False) As Double
        Dim Extrapolated As Boolean
        If mvarXSolver Is Nothing Then SetupArraysInSolverUnits(-1, -1, -1)
        GetInterpolatedValueSolverUnits = Interpolate(X, YColumn, AllowExtrapolation, IsReversed, True, Extrapolated)
        PastEndOfData = (mvarNumDataPoints > 0 AndAlso X > mvarXSolver(mvarNumDataPoints))
    End Function

    Private Function Interpolate(ByVal X As Double, ByVal YColumn As Integer, ByVal AllowExtrapolation As Boolean, ByVal IsReversed As Boolean, ByVal SolverUnits As Boolean, ByRef Extrapolated As Boolean) As Double
        Dim PtA As Integer
        Dim PtB As Integer
        Dim XA As Double, XB As Double, YA As Double, YB As Double
        Dim XUsed As Double

        Extrapolated = False
        GetDataPointsForInterpolation(X, PtA, PtB, YColumn, SolverUnits, IsReversed)
        If PtA = 0 Then
            mvarActualXValueUsed = CSng(X)
            Return GetSpecialOutputFlags(eSpecialOutputReturnType.NotFound, False)
        End If
        XA = GetX(PtA, SolverUnits)
        XB = GetX(PtB, SolverUnits)
        YA = GetY(PtA, YColumn, SolverUnits)
        YB = GetY(PtB, YColumn, SolverUnits)
        XUsed = X
        If PtA = PtB Or XA = XB Then
            mvarActualXValueUsed = CSng(XA)
            Return YA
        End If
        If X < XA Or X > XB Then
            Extrapolated = True
            If Not AllowExtrapolation Then
                If X < XA Then XUsed = XA Else XUsed = XB
            End If
        End If
        mvarActualXValueUsed = CSng(XUsed)
        If IsReversed AndAlso XA <> 0 AndAlso XB <> 0 AndAlso XUsed <> 0 Then
            Return Interpolate_Y_Double(1.0# / XUsed, 1.0# / XA, 1.0# / XB, YA, YB)
        End If
        Return Interpolate_Y_Double(XUsed, XA, XB, YA, YB)
    End Function

    ''' <summary>
    ''' The X value at which column YColumn reaches Y (first segment that brackets it). Without a
    ''' bracketing segment the end X nearest in value, or the extended line when
    ''' AllowExtrapolation. Interrupt is set True when no segment brackets Y.
    ''' </summary>
    Friend Function GetInterpolatedXValueFromY(ByVal Y As Single, Optional ByVal YColumn As Integer = 1, Optional ByVal AllowExtrapolation As Boolean = True, Optional ByVal StartIndex As Integer = 0, Optional ByRef Interrupt As Boolean = False) As Single
        Dim PointIndex As Integer
        Dim YA As Double, YB As Double

        Interrupt = False
        If YColumn < 1 Or YColumn > mvarNumYGroups Or mvarNumDataPoints = 0 Then
            Interrupt = True
            Return CSng(GetSpecialOutputFlags(eSpecialOutputReturnType.NotFound, False))
        End If
        If mvarNumDataPoints = 1 Then Return mvarXValue(1)
        For PointIndex = System.Math.Max(1, StartIndex) To mvarNumDataPoints - 1
            YA = mvarYValue(PointIndex, YColumn)
            YB = mvarYValue(PointIndex + 1, YColumn)
            If (Y >= YA And Y <= YB) Or (Y <= YA And Y >= YB) Then
                If YA = YB Then Return mvarXValue(PointIndex)
                Return CSng(Interpolate_Y_Double(Y, YA, YB, mvarXValue(PointIndex), mvarXValue(PointIndex + 1)))
            End If
        Next
        Interrupt = True
        If AllowExtrapolation Then
            If System.Math.Abs(Y - mvarYValue(1, YColumn)) <= System.Math.Abs(Y - mvarYValue(mvarNumDataPoints, YColumn)) Then
                PointIndex = 1
            Else
                PointIndex = mvarNumDataPoints - 1
            End If
            YA = mvarYValue(PointIndex, YColumn)
            YB = mvarYValue(PointIndex + 1, YColumn)
            If YA <> YB Then Return CSng(Interpolate_Y_Double(Y, YA, YB, mvarXValue(PointIndex), mvarXValue(PointIndex + 1)))
        End If
        If System.Math.Abs(Y - mvarYValue(1, YColumn)) <= System.Math.Abs(Y - mvarYValue(mvarNumDataPoints, YColumn)) Then
            Return mvarXValue(1)
        End If
        Return mvarXValue(mvarNumDataPoints)
    End Function

    ''' <summary>
    ''' The trapezoidal integral of column YColumn from X1 to X2, divided by (X2 - X1): the
    ''' average value over the range. The not-applicable flag when there is no data.
    ''' </summary>
    Friend Function GetIntegratedValue(ByVal X1 As Single, ByVal X2 As Single, Optional ByVal YColumn As Integer = 1) As Single
        Const NumSteps As Integer = 100
        Dim StepIndex As Integer
        Dim Dx As Double
        Dim Sum As Double
        Dim YLow As Double, YHigh As Double

        If NumValidYDataPoints(YColumn) = 0 Then Return CSng(GetSpecialOutputFlags(eSpecialOutputReturnType.NotFound, False))
        If X1 = X2 Then Return GetInterpolatedValue(X1, YColumn, False, False, 0)
        Dx = (CDbl(X2) - X1) / NumSteps
        YLow = GetInterpolatedValue(X1, YColumn, False, False, 0)
        For StepIndex = 1 To NumSteps
            YHigh = GetInterpolatedValue(CSng(X1 + Dx * StepIndex), YColumn, False, False, 0)
            Sum += (YLow + YHigh) / 2.0#
            YLow = YHigh
        Next
        Return CSng(Sum / NumSteps)
    End Function

    Friend ReadOnly Property ActualXValueUsed() As Single
        Get
            Return mvarActualXValueUsed
        End Get
    End Property
#End Region

#Region "Solver units"
    ''' <summary>
    ''' Makes the solver copy of the data: each column converted from its units into the base
    ''' units of its unit family (pressures absolute, temperatures deg. R). PAmbient is used for
    ''' gauge pressures (-1 = the standard atmosphere); XFactor and YFactor, when above 0, multiply
    ''' the converted X and Y values.
    ''' </summary>
    Friend Sub SetupArraysInSolverUnits(ByVal XFactor As Single, ByVal YFactor As Single, ByVal PAmbient As Single)
        Dim PointIndex As Integer
        Dim ColIndex As Integer

        ReDim mvarXSolver(mvarNumDataPoints)
        ReDim mvarYSolver(mvarNumDataPoints, mvarNumYGroups)
        For PointIndex = 1 To mvarNumDataPoints
            mvarXSolver(PointIndex) = ToSolverUnits(mvarXValue(PointIndex), XUnits, PAmbient)
            If XFactor > 0 Then mvarXSolver(PointIndex) *= XFactor
            For ColIndex = 1 To mvarNumYGroups
                If mvarYValue(PointIndex, ColIndex) > GetSpecialOutputFlags(0, True) Then
                    mvarYSolver(PointIndex, ColIndex) = ToSolverUnits(mvarYValue(PointIndex, ColIndex), YUnits(ColIndex), PAmbient)
                    If YFactor > 0 Then mvarYSolver(PointIndex, ColIndex) *= YFactor
                Else
                    mvarYSolver(PointIndex, ColIndex) = mvarYValue(PointIndex, ColIndex)
                End If
            Next
        Next
    End Sub

    Private Function ToSolverUnits(ByVal Value As Single, ByVal Units As String, ByVal PAmbient As Single) As Double
        Dim Family As Integer

        If Not UnitsExist(Units) Then Return Value
        Family = GetUnitFamilyIndexFromUnitName(Units)
        If Family < 0 Then Return Value
        Select Case Family
            Case UnitTypeEnum.unitPressureType
                Return ConvertPressure(Value, Units, UnitFamily(Family).BaseUnit, PAmbient)
            Case UnitTypeEnum.unitTemperatureType
                Return ConvertTemperature(Value, Units, "deg. R")
            Case Else
                Return Value * CDbl(GetConversionFactor(Family, Units, UnitFamily(Family).BaseUnit))
        End Select
    End Function

    Friend Function XValueSolverUnits(ByVal PointIndex As Integer) As Double
        If mvarXSolver Is Nothing Then SetupArraysInSolverUnits(-1, -1, -1)
        If PointIndex < 1 Or PointIndex > mvarNumDataPoints Then Return 0
        Return mvarXSolver(PointIndex)
    End Function

    Friend Function YValueSolverUnits(ByVal PointIndex As Integer, Optional ByVal YColumn As Integer = 1) As Double
        If mvarYSolver Is Nothing Then SetupArraysInSolverUnits(-1, -1, -1)
        If PointIndex < 1 Or PointIndex > mvarNumDataPoints Or YColumn < 1 Or YColumn > mvarNumYGroups Then Return 0
        Return mvarYSolver(PointIndex, YColumn)
    End Function

    Friend ReadOnly Property MaxXSolver() As Double
        Get
            If mvarNumDataPoints = 0 Then Return 0
            Return XValueSolverUnits(mvarNumDataPoints)
        End Get
    End Property

    Friend ReadOnly Property MinXSolver() As Double
        Get
            If mvarNumDataPoints = 0 Then Return 0
            Return XValueSolverUnits(1)
        End Get
    End Property

    ''' <summary>
    ''' Writes one point of the solver copy (a curve adjusted for speed or impeller size); the set
    ''' must already hold that point.
    ''' </summary>
    Friend Sub AdjustXYSolver(ByVal PointIndex As Integer, ByVal NewX As Double, ByVal NewY As Double, ByVal YColumn As Integer)
        If mvarXSolver Is Nothing Then SetupArraysInSolverUnits(-1, -1, -1)
        If PointIndex < 1 Or PointIndex > mvarNumDataPoints Or YColumn < 1 Or YColumn > mvarNumYGroups Then Exit Sub
        mvarXSolver(PointIndex) = NewX
        mvarYSolver(PointIndex, YColumn) = NewY
    End Sub
#End Region

#Region "Copy, compare, text"
    Friend Sub CopyMeFrom(ByRef OtherData As CRawDataSet)
        Dim Position As Integer = 1

        If OtherData Is Nothing Then Exit Sub
        ClearAllXYData()
        ParseDataSetData(OtherData.BuildDataSetData(True), Position, True)
        TempObjIndex = OtherData.TempObjIndex
        HeaderColumnNames = New List(Of String)(OtherData.HeaderColumnNames)
    End Sub

    ''' <summary>
    ''' True when the other set's units, curve type or values differ from this one's.
    ''' </summary>
    Friend Function HasDataChanged(ByRef OtherData As CRawDataSet) As Boolean
        If OtherData Is Nothing Then Return True
        Return OtherData.BuildDataSetData(False) <> Me.BuildDataSetData(False)
    End Function

    ''' <summary>
    ''' Comma-separated: [RefKey,] NumYGroups, CurveType, XUnits, the Y units, NumDataPoints, then
    ''' per point X and the Y values. ParseDataSetData reads the same order.
    ''' </summary>
    Friend Function BuildDataSetData(Optional ByVal IncludeRefKey As Boolean = False) As String
        Dim SB As New System.Text.StringBuilder
        Dim PointIndex As Integer
        Dim ColIndex As Integer

        If IncludeRefKey Then SB.Append(RemoveFluidComma(RefKey) & ",")
        SB.Append(ToSTR(mvarNumYGroups))
        SB.Append("," & ToSTR(CurveType))
        SB.Append("," & RemoveFluidComma(XUnits))
        For ColIndex = 1 To mvarNumYGroups
            SB.Append("," & RemoveFluidComma(YUnits(ColIndex)))
        Next
        SB.Append("," & ToSTR(mvarNumDataPoints))
        For PointIndex = 1 To mvarNumDataPoints
            SB.Append("," & CDecimalWrite(ToSTR(mvarXValue(PointIndex))))
            For ColIndex = 1 To mvarNumYGroups
                SB.Append("," & CDecimalWrite(ToSTR(mvarYValue(PointIndex, ColIndex))))
            Next
        Next
        Return SB.ToString
    End Function

    ''' <summary>
    ''' Reads what BuildDataSetData wrote, starting at IPos in DataString (a longer record may
    ''' hold it); IPos is left after the data set.
    ''' </summary>
    Friend Sub ParseDataSetData(ByVal DataString As String, ByRef IPos As Integer, Optional ByVal IncludesRefKey As Boolean = False)
        Dim ErrFlag As Integer
        Dim TempString As String = ""
        Dim TempInt As Integer
        Dim NumY As Integer
        Dim NumPoints As Integer
        Dim PointIndex As Integer
        Dim ColIndex As Integer
        Dim TempX As Single
        Dim TempY As Single

        If IncludesRefKey Then
            GetStringData(DataString, IPos, sepTypeEnum.SepTypeComma, TempString, ErrFlag, True)
            RefKey = AddFluidComma(TempString)
        End If
        GetIntegerData(DataString, IPos, sepTypeEnum.SepTypeComma, NumY, ErrFlag)
        GetIntegerData(DataString, IPos, sepTypeEnum.SepTypeComma, TempInt, ErrFlag)
        CurveType = TempInt
        GetStringData(DataString, IPos, sepTypeEnum.SepTypeComma, TempString, ErrFlag, True)
        XUnits = AddFluidComma(TempString)
        ClearAllXYData()
        ResetNumYGroups(NumY)
        For ColIndex = 1 To NumY
            GetStringData(DataString, IPos, sepTypeEnum.SepTypeComma, TempString, ErrFlag, True)
            YUnits(ColIndex) = AddFluidComma(TempString)
        Next
        GetIntegerData(DataString, IPos, sepTypeEnum.SepTypeComma, NumPoints, ErrFlag)
        If NumPoints < 0 Then NumPoints = 0
        ResizePoints(NumPoints)
        For PointIndex = 1 To NumPoints
            GetSingleData(DataString, IPos, sepTypeEnum.SepTypeComma, TempX, ErrFlag)
            mvarXValue(PointIndex) = TempX
            For ColIndex = 1 To mvarNumYGroups
                GetSingleData(DataString, IPos, sepTypeEnum.SepTypeComma, TempY, ErrFlag)
                mvarYValue(PointIndex, ColIndex) = TempY
            Next
        Next
    End Sub

    ''' <summary>
    ''' The data as text lines: optional point number, optional X value, then column YColumn (0 =
    ''' all columns), separated by SepType; IncludeUnits adds a units line first. JoinLines returns
    ''' one string with the lines separated by vbCrLf, else an array of lines.
    ''' </summary>
    Friend Function DataList(ByVal YColumn As Integer, ByVal IncludePointNumber As Boolean, ByVal SepType As sepTypeEnum, ByVal IncludeXValue As Boolean, ByVal IncludeUnits As Boolean, ByVal JoinLines As Boolean) As Object
        Dim Lines As New List(Of String)
        Dim Sep As String = GetSepTypeCharacter(SepType)
        Dim Line As String
        Dim PointIndex As Integer
        Dim ColIndex As Integer
        Dim FirstCol As Integer
        Dim LastCol As Integer

        If YColumn <= 0 Then
            FirstCol = 1
            LastCol = mvarNumYGroups
        Else
            FirstCol = YColumn
            LastCol = System.Math.Min(YColumn, mvarNumYGroups)
        End If
        If IncludeUnits Then
            Line = ""
            If IncludePointNumber Then Line = Sep
            If IncludeXValue Then Line &= XUnits
            For ColIndex = FirstCol To LastCol
                If Line <> "" Or IncludeXValue Then Line &= Sep
                Line &= YUnits(ColIndex)
            Next
            Lines.Add(Line)
        End If
        For PointIndex = 1 To mvarNumDataPoints
            Line = ""
            If IncludePointNumber Then Line = ToSTR(PointIndex)
            If IncludeXValue Then
                If IncludePointNumber Then Line &= Sep
                Line &= ToSTR(mvarXValue(PointIndex))
            End If
            For ColIndex = FirstCol To LastCol
                If IncludePointNumber Or IncludeXValue Or ColIndex > FirstCol Then Line &= Sep
                If mvarYValue(PointIndex, ColIndex) > GetSpecialOutputFlags(0, True) Then Line &= ToSTR(mvarYValue(PointIndex, ColIndex))
            Next
            Lines.Add(Line)
        Next
        If JoinLines Then Return String.Join(vbCrLf, Lines.ToArray())
        Return Lines.ToArray()
    End Function

    ''' <summary>
    ''' Reads the grid's rows into the set: X in column FirstCol, then NumYCols Y columns.
    ''' FirstDataRowOffset rows after the fixed rows are skipped. Rows without an X value end the
    ''' data; empty Y cells get the no-value flag. SortDirection 1 sorts ascending and -1
    ''' descending by X (0 keeps the grid's order).
    ''' </summary>
    Friend Sub TransferDataFromGrid(ByRef Grid As Object, Optional ByVal FirstCol As Integer = 1, Optional ByVal NumYCols As Integer = 1, Optional ByVal SortDirection As Integer = 1, Optional ByVal FirstDataRowOffset As Integer = 0)
        Dim RowIndex As Integer
        Dim ColIndex As Integer
        Dim Text As String
        Dim PointIndex As Integer
        Dim Xs As New List(Of Single)
        Dim Ys As New List(Of Single())
        Dim Order() As Integer
        Dim i As Integer

        If NumYCols < 1 Then NumYCols = 1
        For RowIndex = CInt(Grid.FixedRows) + FirstDataRowOffset To CInt(Grid.Rows) - 1
            Text = CStr(Grid.get_TextMatrix(RowIndex, FirstCol))
            If String.IsNullOrEmpty(Text) OrElse Text.Trim = "" Then Exit For
            Dim YRow(NumYCols) As Single
            For ColIndex = 1 To NumYCols
                Text = CStr(Grid.get_TextMatrix(RowIndex, FirstCol + ColIndex))
                If String.IsNullOrEmpty(Text) OrElse Text.Trim = "" Then
                    YRow(ColIndex) = CSng(GetSpecialOutputFlags(3, False))
                Else
                    YRow(ColIndex) = CommonNumbers.CSingle(Text, False, False)
                End If
            Next
            Xs.Add(CommonNumbers.CSingle(CStr(Grid.get_TextMatrix(RowIndex, FirstCol)), False, False))
            Ys.Add(YRow)
        Next

        ReDim Order(Xs.Count - 1)
        For i = 0 To Xs.Count - 1
            Order(i) = i
        Next
        If SortDirection <> 0 AndAlso Xs.Count > 1 Then
            Dim Keys() As Single = Xs.ToArray()
            Array.Sort(Keys, Order)
            If SortDirection < 0 Then Array.Reverse(Order)
        End If

        ClearAllXYData()
        If NumYCols > mvarNumYGroups Then ResetNumYGroups(NumYCols)
        ResizePoints(Xs.Count)
        For i = 0 To Xs.Count - 1
            PointIndex = i + 1
            mvarXValue(PointIndex) = Xs(Order(i))
            For ColIndex = 1 To mvarNumYGroups
                If ColIndex <= NumYCols Then
                    mvarYValue(PointIndex, ColIndex) = Ys(Order(i))(ColIndex)
                Else
                    mvarYValue(PointIndex, ColIndex) = CSng(GetSpecialOutputFlags(3, False))
                End If
            Next
        Next
    End Sub
#End Region

#Region "Objects that use the data set"
    Friend ReadOnly Property NumRefObjects() As Integer
        Get
            Return mvarNumRefObjects
        End Get
    End Property

    Friend ReadOnly Property RefObjectTag(ByVal Index As Integer) As Integer
        Get
            Return mvarRefObjectTag(Index)
        End Get
    End Property

    Friend ReadOnly Property RefObjectScenarioNum(ByVal Index As Integer) As Integer
        Get
            Return mvarRefObjectScenario(Index)
        End Get
    End Property

    Friend ReadOnly Property RefObjectType(ByVal Index As Integer) As Integer
        Get
            Return mvarRefObjectType(Index)
        End Get
    End Property

    ''' <summary>
    ''' Records that object ObjTag of scenario ScenarioNum uses this set (once). Returns the
    ''' number of objects using it.
    ''' </summary>
    Friend Function AddRefObj(ByVal ObjTag As Integer, ByVal ScenarioNum As Integer, Optional ByVal ObjType As Integer = 1) As Integer
        If FindRefObj(ObjTag, ScenarioNum, ObjType) = 0 Then
            mvarNumRefObjects += 1
            ReDim Preserve mvarRefObjectTag(mvarNumRefObjects)
            ReDim Preserve mvarRefObjectScenario(mvarNumRefObjects)
            ReDim Preserve mvarRefObjectType(mvarNumRefObjects)
            mvarRefObjectTag(mvarNumRefObjects) = ObjTag
            mvarRefObjectScenario(mvarNumRefObjects) = ScenarioNum
            mvarRefObjectType(mvarNumRefObjects) = ObjType
        End If
        Return mvarNumRefObjects
    End Function

    Friend Function FindRefObj(ByVal ObjTag As Integer, ByVal ScenarioNum As Integer, Optional ByVal ObjType As Integer = 1) As Integer
        Dim Index As Integer
        For Index = 1 To mvarNumRefObjects
            If mvarRefObjectTag(Index) = ObjTag And mvarRefObjectScenario(Index) = ScenarioNum And mvarRefObjectType(Index) = ObjType Then Return Index
        Next
        Return 0
    End Function

    Friend Sub RemoveRefObj(ByVal Index As Integer)
        Dim i As Integer
        If Index < 1 Or Index > mvarNumRefObjects Then Exit Sub
        For i = Index To mvarNumRefObjects - 1
            mvarRefObjectTag(i) = mvarRefObjectTag(i + 1)
            mvarRefObjectScenario(i) = mvarRefObjectScenario(i + 1)
            mvarRefObjectType(i) = mvarRefObjectType(i + 1)
        Next
        mvarNumRefObjects -= 1
        ReDim Preserve mvarRefObjectTag(mvarNumRefObjects)
        ReDim Preserve mvarRefObjectScenario(mvarNumRefObjects)
        ReDim Preserve mvarRefObjectType(mvarNumRefObjects)
    End Sub

    Friend Function NumRefObjsFromScenario(ByVal ScenarioNum As Integer) As Integer
        Dim Index As Integer
        For Index = 1 To mvarNumRefObjects
            If mvarRefObjectScenario(Index) = ScenarioNum Then NumRefObjsFromScenario += 1
        Next
    End Function
#End Region

End Class
