' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
Public Enum parameterEnum
    Pip_moc_boundasor_MOC
    Pip_status
    Pip_outp_pres1s
    Pip_outp_pres1
End Enum
