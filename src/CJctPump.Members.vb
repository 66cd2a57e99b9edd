Option Strict Off
Option Explicit On

Partial Friend Class CJctPump

    ''' <summary>Adds one point (X and efficiency) to the motor efficiency curve.</summary>
    Public Sub AddMotorEff(ByRef XValue As Single, ByRef Efficiency As Single)
        If EXE_Mode Then On Error Resume Next
        If mvarMotorEfficiency Is Nothing Then mvarMotorEfficiency = New CRawDataSet
        mvarMotorEfficiency.AddXYData(XValue, Efficiency, 1, -2, False)
    End Sub

    ''' <summary>Adds one point (X and efficiency) to the variable frequency drive efficiency curve.</summary>
    Public Sub AddVFDEff(ByRef XValue As Single, ByRef Efficiency As Single)
        If EXE_Mode Then On Error Resume Next
        If mvarVFDEfficiency Is Nothing Then mvarVFDEfficiency = New CRawDataSet
        mvarVFDEfficiency.AddXYData(XValue, Efficiency, 1, -2, False)
    End Sub

    ''' <summary>Empties the motor and VFD efficiency curves (TerminateObject drops them).</summary>
    Public Sub ClearAllMotorAndVFDEffData(Optional ByRef TerminateObject As Boolean = False)
        If TerminateObject Then
            mvarMotorEfficiency = Nothing
            mvarVFDEfficiency = Nothing
            Exit Sub
        End If
        If mvarMotorEfficiency Is Nothing Then mvarMotorEfficiency = New CRawDataSet
        If mvarVFDEfficiency Is Nothing Then mvarVFDEfficiency = New CRawDataSet
        mvarMotorEfficiency.ClearAllXYData()
        mvarVFDEfficiency.ClearAllXYData()
    End Sub

    Public Sub SetLoadFlagForObj(ByRef LoadFlagValue As Integer)
        LoadFlag = CBool(LoadFlagValue)
    End Sub

    ''' <summary>Orders the configurations by impeller diameter, smallest first.</summary>
    Public Sub SortConfigsByImpeller()
        If EXE_Mode Then On Error Resume Next
        Dim I, J As Integer
        Dim Temp As CPumpConfiguration
        For I = 2 To mvarNumConfigs
            Temp = mvarPumpConfig(I)
            J = I - 1
            Do While J >= 1
                If ImpellerDiaFeet(mvarPumpConfig(J)) <= ImpellerDiaFeet(Temp) Then Exit Do
                mvarPumpConfig(J + 1) = mvarPumpConfig(J)
                J = J - 1
            Loop
            mvarPumpConfig(J + 1) = Temp
        Next I
    End Sub

    Private Function ImpellerDiaFeet(ByVal Config As CPumpConfiguration) As Single
        If UnitsExist(Config.ImpellerDiaUnits) Then Return Config.ImpellerDia * Convert_To_Feet(Config.ImpellerDiaUnits)
        Return Config.ImpellerDia
    End Function

    ''' <summary>The pump's custom data already leaves out the non-custom fields, so InString comes back unchanged.</summary>
    Public Function RemoveNonCustomData(ByRef InString As String) As String
        If EXE_Mode Then On Error Resume Next
        RemoveNonCustomData = InString
    End Function

    ''' <summary>
    ''' False when a percent transient of the pump does not start at 100 percent of steady state, or
    ''' a repeated transient does not end where it starts; ErrorMessage then holds the reason.
    ''' </summary>
    Public Function SteadyTransientConsistent(ByRef ParentObj As CJctCommon, ByRef ErrorMessage As String) As Boolean
        Dim InitialTransientValue As Single
        Dim FinalValue As Single
        Dim Time As Single
        Dim Index As Integer

        SteadyTransientConsistent = True
        If mvarTransientData(0).NumDataPoints = 0 Then Exit Function
        If Not ShowTransientFeatures() Then Exit Function
        If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeSteady Then Exit Function

        ErrorMessage = ""
        If TransientSpecialCondition <> 0 Then Exit Function

        If PctDependentValues <> 0 Then
            ' Start-time transients are read at the simulation start, event transients at their own time 0.
            If AbsoluteTime = 0 Then Time = TransientControl.StartTimeSeconds * GetConversionFactor(24, "seconds", ParameterData.PreferredUnits(24))
            InitialTransientValue = mvarTransientData(0).GetInterpolatedValue(Time, 1, True, False, 0)
            If Not NearRealNumbers(100, InitialTransientValue, 0.999) Then
                ErrorMessage = "Inconsistent input." & vbNewLine & vbNewLine & "Initial transient percentage should be 100%, but is specified as " & FormatStandard(InitialTransientValue, True) & "%."
                SteadyTransientConsistent = False
                Exit Function
            End If
        End If

        For Index = 0 To 1
            If RepeatTransient(Index) And mvarTransientData(Index).NumDataPoints > 0 Then
                InitialTransientValue = mvarTransientData(Index).YValue(1, 1)
                FinalValue = mvarTransientData(Index).YValue(mvarTransientData(Index).NumDataPoints, 1)
                If Not NearRealNumbers(InitialTransientValue, FinalValue, 0.999) Then
                    ErrorMessage = "The " & If(Index = 0, "first", "second") & " transient is specified to repeat, but the first and last data points are different."
                    ErrorMessage = ErrorMessage & vbNewLine & vbNewLine & "The first data point is " & FormatStandard(InitialTransientValue, True) & "."
                    ErrorMessage = ErrorMessage & vbNewLine & "The last data point is " & FormatStandard(FinalValue, True) & "."
                    SteadyTransientConsistent = False
                    Exit Function
                End If
            End If
        Next Index
    End Function

End Class
