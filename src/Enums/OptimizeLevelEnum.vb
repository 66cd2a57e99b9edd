' The sizing method options set OptimizeLevel to 4 for continuous sizes and 5 for
' discrete ones (SizingMethodUC.vb, MDI_Form.EditTransferAndLoadImages.vb, GlobalMod's optlevelEnum).
Public Enum OptimizeLevelEnum
    Continuous = 4
    Discrete = 5
    BestDiscrete
    LevelSystem
    Catenary
End Enum
