''' <summary>
''' Four heat transfer model members, numbered 0 to 3 in declared order.
''' </summary>
Public Enum htmHeatTransferModel
    eU_value_material_w_insulation
    eU_value_for_material_wo_insulation
    eNone
    eImport_temperatures_time
End Enum
