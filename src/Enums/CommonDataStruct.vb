Public NotInheritable Class CommonDataStruct
    Public Enum EnergyCostSourceEnum
        EnergyType
    End Enum
    ' Junction kinds, compared with a junction's JctType: each kind takes the number of its type in
    ' GlobalMod.JunctionTypeEnum (1 branch, 2 tank, 3 assigned flow, 4 assigned pressure, 5 area change, 6 elbow, 7 tee,
    ' 8 valve, 9 control valve, 10 check valve, 11 dead end, 12 orifice, 13 venturi, 14 screen, 15 heat exchanger,
    ' 16 spray, 17 pump, 18 jet pump, 19 volume balance, 20 general component, 21 relief valve, 22 gas accumulator,
    ' 23 liquid accumulator, 24 surge tank, 25 vacuum breaker, 26 separator, 27 three-way valve, 28 weir, 29 turbine);
    ' kinds that are no junction type of their own are numbered from 101.
    Public Enum epumInternalType
        CONTROLVALVE = 9
        NODEPUMP = 17
    End Enum
End Class
