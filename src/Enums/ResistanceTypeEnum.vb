' Resistance geometries PipeForm.SetupHeatTransferGrid.vb lists from NotApplicable To External; its combo stores them as 0 and 1.
Public Enum ResistanceTypeEnum
    NotApplicable = 0
    External = 1
End Enum
