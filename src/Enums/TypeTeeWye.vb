''' <summary>
''' TypeEntrance is 0 and TypeOutlet is 1, numbered implicitly.
''' </summary>
Public Enum TypeTeeWye
    TypeEntrance
    TypeOutlet
End Enum
