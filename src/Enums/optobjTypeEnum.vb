''' <summary>
''' Four members numbered 0 to 3 in declared order, mixing status and type names.
''' </summary>
Public Enum optobjTypeEnum
    optobjStatusSized
    optobjTypeCost
    OptObjStatusCostReportOnly
    optobjTypeDependentDesignCase
End Enum
