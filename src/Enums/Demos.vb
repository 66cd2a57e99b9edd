Public Enum Demos
    ThreeD_Model
End Enum
