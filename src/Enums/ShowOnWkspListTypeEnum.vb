''' <summary>
''' The four members are numbered 0 to 3; eShowData_OnVR is 3.
''' </summary>
Public Enum ShowOnWkspListTypeEnum
    eShowNumber_OnVR
    eShowNameNumber_OnVR
    eShowName_OnVR
    eShowData_OnVR
End Enum
