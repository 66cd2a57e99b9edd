''' <summary>
''' Transient condition choices by place: None is 0 and Ignore is 1.
''' </summary>
Public Enum checkvalveTransientConditionType
    None
    Ignore
End Enum
