''' <summary>
''' Twelve output point kinds numbered 0 to 11 by place: the eight XYZ point kinds come first at 0
''' to 7, then pipe extreme value at 9, pipes summary object at 10 and special name sum at 11.
''' </summary>
Public Enum codeOPType
    codeOPTypePipeForThrustSmallPointXYZ
    codeOPTypePipeAbsVelBigPointXYZ
    codeOPTypePlantSuctionHeadPointXYZ
    codeOPTypeNodeHGLPointXYZ
    codeOPTypeNodePressurePointXYZ
    codeOPTypeTankLevelPointXYZ
    codeOPTypeLumpLevelPointXYZ
    codeOPTypeNodeConsumptionPointXYZ
    codeOPTypeLumpVolPointXYZ
    codeOPTypePipeExtremeValue
    codeOPTypePipesSummaryObject
    codeOPTypeSpecialNameSum
End Enum
