''' <summary>
''' NoErrorRet is the only member and is 0, the default.
''' </summary>
Public Enum ErrorReturnCodes
    NoErrorRet
End Enum
