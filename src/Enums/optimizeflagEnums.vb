''' <summary>
''' Three optimize flag members, numbered 0 to 2 in declared order.
''' </summary>
Public Enum optimizeflagEnums
    optimizeflagCV_Sized
    optimizeflagCostInSizing
    optimizeflagCostReportOnly
End Enum
