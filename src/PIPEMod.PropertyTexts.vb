Option Strict Off
Option Explicit On

' Routines of PIPEMod that the material, insulation and curve fit forms use.
Partial Module PIPEMod

    ''' <summary>
    ''' The name of a pipe material property (pipeMaterialPropertyEnum), or its symbol when
    ''' ShortForm is True, in the manner of GetFluidPropertyText. An unlisted index returns Nothing.
    ''' </summary>
    Friend Function GetPipeMaterialPropertyText(ByVal propIndex As Integer, Optional ByVal ShortForm As Boolean = False) As String
        If Not ShortForm Then
            Select Case propIndex
                Case pipeMaterialPropertyEnum.pipeMaterialPropertyDensity
                    GetPipeMaterialPropertyText = "Density"
                Case pipeMaterialPropertyEnum.pipeMaterialPropertyConductivity
                    GetPipeMaterialPropertyText = "Thermal Conductivity"
                Case pipeMaterialPropertyEnum.pipeMaterialPropertySpecificHeat
                    GetPipeMaterialPropertyText = "Specific Heat"
                Case pipeMaterialPropertyEnum.pipeMaterialPropertyBulkModulus
                    GetPipeMaterialPropertyText = "Bulk Modulus"
                Case pipeMaterialPropertyEnum.pipeMaterialPropertyPoissonRatio
                    GetPipeMaterialPropertyText = "Poisson Ratio"
                Case pipeMaterialPropertyEnum.pmpYieldStress
                    GetPipeMaterialPropertyText = "Yield Stress"
                Case Else
                    GetPipeMaterialPropertyText = Nothing
            End Select
        Else
            Select Case propIndex
                Case pipeMaterialPropertyEnum.pipeMaterialPropertyDensity
                    GetPipeMaterialPropertyText = "Rho"
                Case pipeMaterialPropertyEnum.pipeMaterialPropertyConductivity
                    GetPipeMaterialPropertyText = "k"
                Case pipeMaterialPropertyEnum.pipeMaterialPropertySpecificHeat
                    GetPipeMaterialPropertyText = "Cp"
                Case pipeMaterialPropertyEnum.pipeMaterialPropertyBulkModulus
                    GetPipeMaterialPropertyText = "K"
                Case pipeMaterialPropertyEnum.pipeMaterialPropertyPoissonRatio
                    GetPipeMaterialPropertyText = "Nu"
                Case pipeMaterialPropertyEnum.pmpYieldStress
                    GetPipeMaterialPropertyText = "Yld Stress"
                Case Else
                    GetPipeMaterialPropertyText = Nothing
            End Select
        End If
    End Function

    ''' <summary>
    ''' The name of an insulation property in CInsulation's order (0 thermal conductivity, 1 wall
    ''' temperature, 2 fraction effective), or its symbol when ShortForm is True, in the manner of
    ''' GetFluidPropertyText. An unlisted index returns Nothing.
    ''' </summary>
    Friend Function GetInsulationPropertyText(ByVal propIndex As Integer, Optional ByVal ShortForm As Boolean = False) As String
        If Not ShortForm Then
            Select Case propIndex
                Case 0
                    GetInsulationPropertyText = "Thermal Conductivity"
                Case 1
                    GetInsulationPropertyText = "Wall Temperature"
                Case 2
                    GetInsulationPropertyText = "Fraction Effective"
                Case Else
                    GetInsulationPropertyText = Nothing
            End Select
        Else
            Select Case propIndex
                Case 0
                    GetInsulationPropertyText = "k"
                Case 1
                    GetInsulationPropertyText = "Tw"
                Case 2
                    GetInsulationPropertyText = "F"
                Case Else
                    GetInsulationPropertyText = Nothing
            End Select
        End If
    End Function

    ''' <summary>
    ''' Fills a geometry combo with every pipe cross-section (eGeometryType), each entry's value
    ''' its geometry number, named by GeometryText.
    ''' </summary>
    Friend Sub LoadPipeGeometries(ByVal LocalCombo As AFTComboBox)
        Dim i As Integer
        With LocalCombo
            .BindStart()
            For i = eGeometryType.PipeGeom_Cylinder To eGeometryType.PipeGeom_Duct
                .AFTListAdd(GeometryText(i), i)
            Next i
            .BindEnd()
        End With
    End Sub

End Module
