Partial Class CAddLoss
    ' Fitting categories. 1 bends, 2 valves, 3 check valves, 4 orifices, 5 entrances and exits, 6 other,
    ' 7 flanges (AddLossPipeForm.SetPreviousData.vb); Special (0) comes before Elbow in the loop Special To Flange
    ' (CAddLossMgr.vb). The four area-change items of the special category carry RefNum 1 to 4, the
    ' numbers that GetAddLossCatText reads as "Area Change".
    Public Enum addlossCatEnum
        addlossCatSpecial = 0
        addlossCatElbow = 1
        addlossCatValve = 2
        addlossCatChkValve = 3
        addlossCatOrifice = 4
        addlossCatEntExit = 5
        addlossCatOther = 6
        addlossCatFlange = 7
        addlossCatExpansion = 8
        addlossCatUserDefined = 9
        addlossCatSpecial_CtoS = 1
        addlossCatSpecial_EtoPA = 2
        addlossCatSpecial_CtoPA = 3
        addlossCatSpecial_EtoLA = 4
    End Enum
    ' Geometry of a fitting's loss; CAddLossMgr.GetGeometryIndexFromText walks None (0) To 9.
    Public Enum addlossGeometryEnum
        addlossGeometryNone
        addlossGeometryAngle
        addlossGeometryPctOpen
        addlossGeometryAreaRatio
        addlossGeometryL_D
        addlossGeometryR_D
        addlossGeometryType
        addlossGeometryPipeSize
    End Enum
    Public Enum addlossSourceEnum
        addlossSourceUser
        addlossSourceCrane
        addlossSourceDarby3K
        addlossSourceIdelchik
        addlossSourceMiller
        addlossSourceOther
        addlossSourceNotUsed
        addlossSourceJctDB
    End Enum
    Public Enum displayNameEnum
        nameValveFitting
    End Enum
End Class
