Partial Module USBKeyMod
    ' Licensed product numbers, as GlobalMod.appNumbers numbers the applications.
    Public Enum aftHASPProdNumEnum
        aftHASPProdNumFathom = 1
        aftHASPProdNumArrow = 6
        aftHASPProdNumImpulse = 9
        aftHASPProdNumMercury = 11
        aftHASPProdNumTitan = 16
        aftHASPProdNumXStream = 20
    End Enum
End Module
