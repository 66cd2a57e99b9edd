''' <summary>
''' Eleven methods are numbered 0 to 10. None is 10, while the default 0 is Constant.
''' </summary>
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
