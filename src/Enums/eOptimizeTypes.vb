''' <summary>
''' Optimization kinds by place: lookup 0, both regression and NLP 1, regression 2.
''' </summary>
Public Enum eOptimizeTypes
    eLookupOptimization
    eBothRegressionNLP
    eRegressionOptimization
End Enum
