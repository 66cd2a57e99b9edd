Partial Module GlobalMod
    ''' <summary>
    ''' Holds a pump station's junction and group indices, a flow-point count and Single result
    ''' arrays.
    ''' </summary>
    Friend Class PumpStationClass
        Friend PumpJctIndex As Integer
        Friend GroupIndex As Integer
        Friend InletJctIndex As Integer
        Friend OutletJctIndex As Integer
        Friend NumFlowPoints As Integer
        Friend FlowPoint() As Single
        Friend PipingdH() As Single
        Friend dEGL() As Single
        Friend PumpdH() As Single
        Friend SystemdH() As Single
        Friend PumpStationPipingdP As CRawDataSet

    End Class
End Module
