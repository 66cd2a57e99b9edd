''' <summary>
''' Its one member, datatypeJunction, takes the default value 0.
''' </summary>
Public Enum datatypeEnum
    datatypeJunction
End Enum
