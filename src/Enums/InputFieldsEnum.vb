' The junction text columns GetJctInputVars fills, by their junction output parameter IDs
' (JctOutputParams): 37 the junction type, 39 the connected pipes, 40 the name, 41 the state, 59 the
' status. The last two have no junction output parameter, so they are numbered past that table (66).
Public Enum InputFieldsEnum
    frm_Text = 37
    frm_ModelSeg = 39
    frm_ModelName = 40
    frm_State = 41
    frm_Status = 59
    frm_OptLev_desc = 67
    frm_Linking_desc = 68
End Enum
