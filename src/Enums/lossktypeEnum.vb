Public Enum lossktypeEnum
    lossktypeSum
    lossktypeReliefValve
End Enum
