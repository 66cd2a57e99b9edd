''' <summary>
''' Four parameter members, numbered 0 to 3 in declared order.
''' </summary>
Public Enum parameterEnum
    Pip_moc_boundasor_MOC
    Pip_status
    Pip_outp_pres1s
    Pip_outp_pres1
End Enum
