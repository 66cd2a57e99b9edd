' Heat transfer resistances listed by PipeForm.14.vb from NotApplicable To External; the numbers between are
' those of GlobalMod.HTResistEnum (1 internal film ... 6 external).
Public Enum ResistanceTypeEnum
    NotApplicable = 0
    External = 6
End Enum
