Option Strict Off
Option Explicit On

' Routines of PIPEMod that the material, insulation and curve fit forms use and no file of the
' first commit declares.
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
    ''' The name of an insulation property (pipeInsulationPropertyEnum), or its symbol when
    ''' ShortForm is True, in the manner of GetFluidPropertyText. An unlisted index returns Nothing.
    ''' </summary>
    Friend Function GetInsulationPropertyText(ByVal propIndex As Integer, Optional ByVal ShortForm As Boolean = False) As String
        If Not ShortForm Then
            Select Case propIndex
                Case pipeInsulationPropertyEnum.pipeInsulationPropertyDensity
                    GetInsulationPropertyText = "Density"
                Case pipeInsulationPropertyEnum.pipeInsulationPropertyConductivity
                    GetInsulationPropertyText = "Thermal Conductivity"
                Case pipeInsulationPropertyEnum.pipeInsulationPropertySpecificHeat
                    GetInsulationPropertyText = "Specific Heat"
                Case Else
                    GetInsulationPropertyText = Nothing
            End Select
        Else
            Select Case propIndex
                Case pipeInsulationPropertyEnum.pipeInsulationPropertyDensity
                    GetInsulationPropertyText = "Rho"
                Case pipeInsulationPropertyEnum.pipeInsulationPropertyConductivity
                    GetInsulationPropertyText = "k"
                Case pipeInsulationPropertyEnum.pipeInsulationPropertySpecificHeat
                    GetInsulationPropertyText = "Cp"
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
