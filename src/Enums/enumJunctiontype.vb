Public Enum enumJunctiontype
    jctcontrolvalve
    jctpumpsingle
    jctspecial
    jctthermalvapor
End Enum
