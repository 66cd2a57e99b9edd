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

End Class
