''' <summary>
''' FlowKnownFlowVolCFS is 0 and FlowKnownFlowKgs is 1, in declaration order.
''' </summary>
Public Enum FlowKnownFlowTypeEnum
    FlowKnownFlowVolCFS
    FlowKnownFlowKgs
End Enum
