''' <summary>
''' Shared Integer constants sit beside five nested enums. CalculateAllVariableProperties is 0,
''' CalculateOnlyLiquidProperties 1, CalculateOnlySpecifiedProperties 3 and
''' AllChemPakPropertiesConstant 4, so no constant takes 2. True_Renamed is -1, the Integer that
''' True converts to in Visual Basic. Each nested enum counts from 0 in declaration order:
''' FluidTypeEnum runs from ftUser 0 to ftSIFluid 7, and eSystemDataTypes from FluidName 0 to
''' VaporPressure 6.
''' </summary>
Public NotInheritable Class GlobalConstants
    Public Const CalculateAllVariableProperties As Integer = 0
    Public Const CalculateOnlyLiquidProperties As Integer = 1
    Public Const True_Renamed As Integer = -1
    Public Const CalculateOnlySpecifiedProperties As Integer = 3
    Public Const AllChemPakPropertiesConstant As Integer = 4
    Public Enum eGeneralInfoTypes
        OutputFileTitle
        RunDateAndTime
        InputFileName
        OutputFileName
        ScenarioNameOnly
        ScenarioNameAndFullPath
    End Enum
    Public Enum eSystemDataTypes
        FluidName
        FluidAlias
        FluidPressure
        FluidTemperature
        FluidDensity
        Viscosity
        VaporPressure
    End Enum
    Public Enum eProjectTextTypes
        OutputProjectGeneralInfo
    End Enum
    Public Enum FluidTypeEnum
        ftUser
        ftREFPROPmixture
        ftREFPROP
        ftBayer
        ftSteam
        ftSIFluidMixture
        ftSIFluidMix
        ftSIFluid
    End Enum
    Public Enum IndependentVariableTypeEnum
        TothSolid
        TSolid
    End Enum
End Class
