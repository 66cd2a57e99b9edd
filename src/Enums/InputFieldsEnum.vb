' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
Public Enum InputFieldsEnum
    frm_Text
    frm_ModelSeg
    frm_ModelName
    frm_State
    frm_Status
    frm_OptLev_desc
    frm_Linking_desc
End Enum
