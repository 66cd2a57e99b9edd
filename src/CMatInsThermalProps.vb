Option Strict Off
Option Explicit On

''' <summary>
''' The wall and insulation conductivities the solver uses (SolveMod.ConductivityObj). SetupObj
''' takes the insulation materials as they stand before a run (COMPDATA.CustomInsulationObj);
''' Conductivity gives material Index's thermal conductivity at a wall temperature in deg. R, in
''' Btu/hr-ft-R, from the material's polynomial of conductivity vs. wall temperature
''' (CInsulation property 1, in its TemperatureUnits and PropertyUnits(0)).
''' </summary>
Friend Class CMatInsThermalProps

    Private mvarMaterials As New List(Of CInsulation)

    Public Sub SetupObj()
        Dim i As Integer
        If EXE_Mode Then On Error Resume Next
        mvarMaterials.Clear()
        If CustomInsulationObj Is Nothing Then Exit Sub
        For i = 1 To UBound(CustomInsulationObj)
            mvarMaterials.Add(CustomInsulationObj(i))
        Next i
    End Sub

    ''' <summary>0 when the material Index isn't known or has no conductivity curve.</summary>
    Public Function Conductivity(ByVal Index As Integer, ByVal TemperatureR As Single) As Single
        Dim Material As CInsulation
        Dim T As Double
        Dim k As Double
        Dim i As Integer
        Conductivity = 0
        If EXE_Mode Then On Error Resume Next
        If Index < 1 Or Index > mvarMaterials.Count Then Exit Function
        Material = mvarMaterials(Index - 1)
        If Material Is Nothing Then Exit Function
        If Not UnitsExist(Material.TemperatureUnits) Or Not UnitsExist(Material.PropertyUnits(0)) Then Exit Function
        T = UNITS.ConvertTemperature(TemperatureR, "deg. R", Material.TemperatureUnits)
        For i = Material.NumCurveFitConsts(1) - 1 To 0 Step -1
            k = k * T + Material(1, i)
        Next i
        Conductivity = CSng(k * Convert_To_Btu_p_hr_ft_R(Material.PropertyUnits(0)))
    End Function

End Class
