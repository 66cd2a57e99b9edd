Public Enum fluidSourceEnum
    fluidSourceREFPROP9
    fluidSourceREFPROP10
    StandardProgramDatabase
End Enum
