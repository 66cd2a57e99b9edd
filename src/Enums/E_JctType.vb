Public Enum E_JctType
    StartJunction
    ENDJct
    UnspecStartEndJct
    FlowControl
End Enum
