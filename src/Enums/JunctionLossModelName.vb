''' <summary>
''' Four models are numbered 0 to 3, from JctKFireSprinkler 0 to JctNotModeled 3.
''' </summary>
Public Enum JunctionLossModelName
    JctKFireSprinkler
    JctCdSpray
    JctSpecifiedCurve
    JctNotModeled
End Enum
