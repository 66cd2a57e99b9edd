Public NotInheritable Class CSystem
    Public Enum VariablePropertiesEnum
        viscNSL
        constantProperties
    End Enum
    ' 0 is the constant viscosity (CPipe's default); 6 the user's scaled curve, whose NSL scale data
    ' the pipes convert to solver units (CPipe.ChangePipeParams.vb, CPipe.FluidPropertiesMSTConsistency.vb: ViscosityModel = 6).
    Public Enum ViscosityModelEnum
        userEquationOrTable = 6
    End Enum
End Class
