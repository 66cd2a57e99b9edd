''' <summary>
''' Six base choices numbered 0 to 5 by place; UserSpecified is 0.
''' </summary>
Public Enum basetypeEnum
    UserSpecified
    UserSpecifiedDiameter
    DefaultUpstreamPipe
    DefaultDownstreamPipe
    UpstreamPipeReduced
    DownstreamPipeReduced
End Enum
