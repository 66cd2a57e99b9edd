' Constants that the code of OUTPUT uses.
Partial Module OUTPUT
    ' The along-pipe parameters, in the order SetUpOutputParamObjects defines them: IDs 1 to 29 of
    ' PipeInternalParams (ReDim 29, filled from 1).
    Private Const paraLength As Integer = 1
    ''' <summary>
    ''' The values run from 1 with no gaps, so each constant equals its slot in PipeInternalParams;
    ''' changing one here without changing the matching definition would point it at a different
    ''' parameter.
    ''' </summary>
    Private Const paraMachNum As Integer = 2
    Private Const paraTstatic As Integer = 3
    Private Const paraTstag As Integer = 4
    Private Const paraPstatic As Integer = 5
    Private Const paraPstag As Integer = 6
    Private Const paraRHOstatic As Integer = 7
    Private Const paraRHOstag As Integer = 8
    Private Const paraHstatic As Integer = 9
    Private Const paraHstag As Integer = 10
    Private Const paraCondstatic As Integer = 11
    Private Const paraMu As Integer = 12
    Private Const paraCpstatic As Integer = 13
    Private Const paraVstatic As Integer = 14
    Private Const paraVsonic As Integer = 15
    Private Const paraRe As Integer = 16
    Private Const paraQ As Integer = 17
    Private Const paraM As Integer = 18
    Private Const paraZ As Integer = 19
    Private Const paraGamma As Integer = 20
    Private Const paraFriz As Integer = 21
    Private Const paraUstatic As Integer = 22
    Private Const paraHConvi As Integer = 23
    Private Const paraHConvO As Integer = 24
    Private Const paraTw As Integer = 25
    Private Const paraDPgrav As Integer = 26
    Private Const paraDPStaticAccel As Integer = 27
    Private Const paraDPStaticTotal As Integer = 28
    ''' <summary>
    ''' 29 is the top index of PipeInternalParams (ReDim 29), so a new constant of 30 would fall
    ''' outside that array unless the array is enlarged too.
    ''' </summary>
    Private Const paraDPStaticFric As Integer = 29
End Module
