''' <summary>
''' Pipe output parameters by place: MAX_HGL 0, HGL_DNSTREAM 1, MIN_HGL 2, HGL_UPSTREAM 3.
''' </summary>
Public Enum eTransientPipeOutputParams
    MAX_HGL
    HGL_DNSTREAM
    MIN_HGL
    HGL_UPSTREAM
End Enum
