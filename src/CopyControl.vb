Option Strict Off
Option Explicit On

''' <summary>
''' Module licence checks (the copy-protection back-end that ModuleSelectForm calls) are not to be
''' had here. This stand-in REFUSES BY DESIGN: no module licence is ever found valid, every token
''' state is set to NotValid, every module is switched off, and a module's check box and label are
''' set to show it unavailable. No key, setting or date passes it.
''' </summary>
Friend Module CopyControl

    ''' <summary>Marks the module's token as not valid and switches the module off.</summary>
    Private Sub RefuseModule(ByVal WhichModule As ModuleEnum)
        Select Case WhichModule
            Case ModuleEnum.ModuleGSC
                GSCTotkenState = copyproStateEnum.copyproStateNotValid
                GSCEnabled = False
            Case ModuleEnum.ModuleXTS
                XTSTotkenState = copyproStateEnum.copyproStateNotValid
                XTSEnabled = False
            Case ModuleEnum.ModuleSSL
                SSLTotkenState = copyproStateEnum.copyproStateNotValid
                SSLEnabled = False
            Case ModuleEnum.ModuleAPS
                APSTotkenState = copyproStateEnum.copyproStateNotValid
                APSEnabled = False
            Case ModuleEnum.ModuleANS
                ANSTotkenState = copyproStateEnum.copyproStateNotValid
                ANSEnabled = False
            Case ModuleEnum.ModulePFA
                PFATotkenState = copyproStateEnum.copyproStateNotValid
                PFAEnabled = False
        End Select
    End Sub

    ''' <summary>Checks the GSC module licence: always refused, so GSC stays off.</summary>
    Friend Sub CheckGSCProtection(ByVal Mode As Integer, ByRef msg As String)
        Call RefuseModule(ModuleEnum.ModuleGSC)
        msg = "No valid licence was found for this module."
    End Sub

    ''' <summary>Checks the ANS module licence: always refused, so ANS stays off.</summary>
    Friend Sub CheckANSProtection(ByVal Mode As Integer, ByRef msg As String)
        Call RefuseModule(ModuleEnum.ModuleANS)
        msg = "No valid licence was found for this module."
    End Sub

    ''' <summary>Looks for a valid licence of the module: none is ever found.</summary>
    Friend Function FindValidModuleProtection(ByVal WhichModule As ModuleEnum, ByVal ShowMessages As Boolean) As Boolean
        Call RefuseModule(WhichModule)
        Return False
    End Function

    ''' <summary>
    ''' Shows the module's licence state on its check box and label: always unavailable, the box
    ''' unchecked and disabled, and the token state NotValid.
    ''' </summary>
    Friend Sub SetModuleInfo(ByVal WhichModule As ModuleEnum, ByVal ModuleCheckBox As System.Windows.Forms.CheckBox, ByVal ModuleLabel As System.Windows.Forms.Label, ByRef TokenState As copyproStateEnum)
        Call RefuseModule(WhichModule)
        TokenState = copyproStateEnum.copyproStateNotValid
        If ModuleCheckBox IsNot Nothing Then
            ModuleCheckBox.CheckState = System.Windows.Forms.CheckState.Unchecked
            ModuleCheckBox.Enabled = False
        End If
        If ModuleLabel IsNot Nothing Then
            ModuleLabel.Text = "** Not Available **"
            ModuleLabel.Visible = True
        End If
    End Sub

End Module
