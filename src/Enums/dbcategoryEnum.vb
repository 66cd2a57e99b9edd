Public Enum dbcategoryEnum
    dbcategoryEngineering
    dbcategoryEnergyCost
    Imported_dataDB
    Cost_dataDB
    Cost
End Enum
