' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
Public Enum htmHeatTransferModel
    eU_value_material_w_insulation
    eU_value_for_material_wo_insulation
    eNone
    eImport_temperatures_time
End Enum
