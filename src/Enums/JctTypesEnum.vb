Public Enum JctTypesEnum
    TypePump
    TypeCheckValve
    TypeReliefValve
    TypeControlValve
    TypeAllJunction
    TypeSpray
    TypeReservoir
    TypeValveCV
    TypePRV
End Enum
