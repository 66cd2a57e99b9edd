' Values from the code: the sizing method options set OptimizeLevel to 4 for continuous sizes and 5 for
' discrete ones (SizingMethodUC.vb, MDI_Form.EditTransferAndLoadImages.vb, GlobalMod's optlevelEnum); the other members have no
' value in the code and follow in order of first use.
Public Enum OptimizeLevelEnum
    Continuous = 4
    Discrete = 5
    BestDiscrete
    LevelSystem
    Catenary
End Enum
