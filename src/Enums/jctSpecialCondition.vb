''' <summary>
''' Single special condition member, jctSpecialConditionSteady, with the default value 0.
''' </summary>
Public Enum jctSpecialCondition
    jctSpecialConditionSteady
End Enum
