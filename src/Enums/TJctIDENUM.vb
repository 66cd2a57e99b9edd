''' <summary>
''' IDENUM_TeeDeleted is 0 and IDENUM_Tee is 1, numbered implicitly.
''' </summary>
Public Enum TJctIDENUM
    IDENUM_TeeDeleted
    IDENUM_Tee
End Enum
