' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
Public Enum FrictionMethods
    Constant
    ResistanceCoefficient
    ExactConstant
    GiacomelloPoggi
    DarcyWeisbach
    VardyFit
    Vardy
    Brunone
    Evett2Term
    Evett1Term
    None
End Enum
