''' <summary>
''' Plain data holder for one fluid in a mixture: its name, alias, Long identifier and mixture
''' fraction.
''' </summary>
Friend Class CCPMixture
    Friend Fluidname As String
    Friend FluidNameAlias As String
    Friend Fluid_IR As Long
    Friend MixtureFraction As Single
End Class
