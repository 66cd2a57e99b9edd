''' <summary>
''' Holds a single data path ID, numbered 0 by default.
''' </summary>
Public Enum eDataPathID
    PathChempak
End Enum
