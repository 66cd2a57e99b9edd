''' <summary>
''' Four members are numbered 0 to 3, from cvtypePRV 0 to cvtypePDCV 3.
''' </summary>
Public Enum ControlValveTypeEnums
    cvtypePRV
    cvtypePSV
    cvtypeFCV
    cvtypePDCV
End Enum
