Public Enum WinEnum
    WndVR
End Enum
