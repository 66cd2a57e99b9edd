' Relabels the pipe output parameter table for automated-sizing or ordinary runs, and marks which
' parameters of a group stand on a display list. UpdateOutputParamsForANS branches once on
' IsAutomatedSizingUsedAny. For slots 112, 113 and 121 it asks LanguageObj for localized phrases,
' writes hard-coded text only when that lookup returns False, then always writes the English
' copies. It also toggles display of slots 169 to 171 and the archive level of 171.
' SetOutputParamDisplayStatus first clears the display flags and then sets them from a
' DisplayOrder array.
Option Compare Text

Partial Module OUTPUT

    ''' <summary>
    ''' Values rise with severity, from None at 0 to Critical at 4.
    ''' </summary>
    Friend Enum warninglevelEnum
        warninglevelNone = 0
        warninglevelInfo = 1
        warninglevelCaution = 2
        warninglevelWarning = 3
        warninglevelCritical = 4
    End Enum

    ''' <summary>
    ''' archivelevelStaticArea is the only negative member, one below archivelevelNever (0).
    ''' </summary>
    Friend Enum archivelevelEnum
        archivelevelStaticArea = -1
        archivelevelNever = 0
        archivelevelAlways = 1
        archivelevelVarProps = 2
        archivelevelHeatTransfer = 3
        archivelevelXTS = 4
    End Enum

#Region "General Methods"

    ''' <summary>
    ''' Both branches touch the same slots (112, 113, 121, 169, 170, 171), so calling this again
    ''' after the sizing mode changes fully overwrites the previous labels.
    ''' </summary>
    Friend Sub UpdateOutputParamsForANS()

        If IsAutomatedSizingUsedAny() = True Then
            'The suppresed parameters are archived
            If LanguageObj.SetOutputParameterGroupPhrasesForSingleParameter(CLanguage.OutputParamHeadingEnum.HeadingPipe, "Sized Pipe Nominal Size",
                                                 112, PipeOutputParams, "", False) = False Then
                ' This fallback runs only when the language lookup returns False, so a successful
                ' translation is left untouched.
                With PipeOutputParams(112)
                    .OutputCtrlName = "Sized Pipe Nominal Size"
                    .SetHeaderText("Sized - Nominal Size")
                    .VRText = "Sized="
                    .Description = "Nominal pipe size after the automated sizing process"
                End With
            End If

            ' The English fields are written unconditionally, so an English copy exists beside any
            ' translated text.
            With PipeOutputParams(112)
                .OutputCtrlNameENGLISH = "Sized Pipe Nominal Size"
                .HeaderTextENGLISH = "Sized - Nominal Size"
                .VRTextENGLISH = "Sized="
                .DescriptionTextENGLISH = "Nominal pipe size after the automated sizing process"
            End With
            If LanguageObj.SetOutputParameterGroupPhrasesForSingleParameter(CLanguage.OutputParamHeadingEnum.HeadingPipe, "Sized Pipe Schedule/Type",
                                                 113, PipeOutputParams, "", False) = False Then
                With PipeOutputParams(113)
                    .OutputCtrlName = "Sized Pipe Schedule/Type"
                    .SetHeaderText("Sized - Schedule/Type")
                    .VRText = "Sized="
                    .Description = "Pipe schedule/type after the automated sizing process"
                End With
            End If
            With PipeOutputParams(113)
                .OutputCtrlNameENGLISH = "Sized Pipe Schedule/Type"
                .HeaderTextENGLISH = "Sized - Schedule/Type"
                .VRTextENGLISH = "Sized="
                .DescriptionTextENGLISH = "Pipe schedule/type after the automated sizing process"
            End With
            If LanguageObj.SetOutputParameterGroupPhrasesForSingleParameter(CLanguage.OutputParamHeadingEnum.HeadingPipe, "Sized Pipe Cost/Value Total",
                                                 121, PipeOutputParams, "", False) = False Then
                With PipeOutputParams(121)
                    .OutputCtrlName = "Sized Pipe Cost/Value Total"
                    .SetHeaderText("Sized - Cost/Value")
                    .VRText = "Cost="
                    .Description = "Cost or value of the pipe based on the automated sizing parameter. Preferred units will be used."
                End With
            End If
            With PipeOutputParams(121)
                .OutputCtrlNameENGLISH = "Sized Pipe Cost/Value Total"
                .HeaderTextENGLISH = "Sized - Cost/Value"
                .VRTextENGLISH = "Cost="
                .DescriptionTextENGLISH = "Cost or value of the pipe based on the automated sizing parameter. Preferred units will be used."
                ' The cost parameter sits in OutputGroup 11 during sizing runs and in group 12
                ' otherwise (see the other branch).
                .OutputGroup = 11
            End With

            ' Slots 169 to 170 are switched off here and switched back to DisplayStatusAutomatic
            ' in the non-sizing branch.
            With PipeOutputParams(169)
                .DisplayStatus = DisplayStatusEnum.DisplayStatusOff
            End With

            With PipeOutputParams(170)
                .DisplayStatus = DisplayStatusEnum.DisplayStatusOff
            End With

            With PipeOutputParams(171)
                .DisplayStatus = DisplayStatusEnum.DisplayStatusOff
                ' Slot 171 is the only hidden slot given an archive level: Always here, reset to
                ' Never in the other branch.
                .ArchiveTransient = OUTPUT.archivelevelEnum.archivelevelAlways
            End With

        Else
            If LanguageObj.SetOutputParameterGroupPhrasesForSingleParameter(CLanguage.OutputParamHeadingEnum.HeadingPipe, "Nominal Size",
                                                 112, PipeOutputParams, "", False) = False Then
                With PipeOutputParams(112)
                    .OutputCtrlName = "Nominal Size"
                    .SetHeaderText("Pipe Nominal Size")
                    ' The size and schedule labels carry no VR prefix in ordinary runs, while the
                    ' cost label keeps "Cost=".
                    .VRText = ""
                    .Description = "Nominal size of pipe"
                End With
            End If

            With PipeOutputParams(112)
                .OutputCtrlNameENGLISH = "Nominal Size"
                .HeaderTextENGLISH = "Pipe Nominal Size"
                .VRTextENGLISH = ""
                .DescriptionTextENGLISH = "Nominal size of pipe"
            End With
            If LanguageObj.SetOutputParameterGroupPhrasesForSingleParameter(CLanguage.OutputParamHeadingEnum.HeadingPipe, "Schedule/Type",
                                                 113, PipeOutputParams, "", False) = False Then
                With PipeOutputParams(113)
                    .OutputCtrlName = "Schedule/Type"
                    .SetHeaderText("Pipe Schedule/Type")
                    .VRText = ""
                    .Description = "Schedule or type of material for pipe"
                End With
            End If
            With PipeOutputParams(113)
                .OutputCtrlNameENGLISH = "Schedule/Type"
                .HeaderTextENGLISH = "Pipe Schedule/Type"
                .VRTextENGLISH = ""
                .DescriptionTextENGLISH = "Schedule or type of material for pipe"
            End With
            If LanguageObj.SetOutputParameterGroupPhrasesForSingleParameter(CLanguage.OutputParamHeadingEnum.HeadingPipe, "Pipe Cost/Value Total",
                                                 121, PipeOutputParams, "", False) = False Then
                With PipeOutputParams(121)
                    .OutputCtrlName = "Pipe Cost/Value Total"
                    .SetHeaderText("Cost/Value")
                    .VRText = "Cost="
                    .Description = "Cost or value of the pipe. Preferred units will be used."
                End With
            End If
            With PipeOutputParams(121)
                .OutputCtrlNameENGLISH = "Pipe Cost/Value Total"
                .HeaderTextENGLISH = "Cost/Value"
                .VRTextENGLISH = "Cost="
                .DescriptionTextENGLISH = "Cost or value of the pipe. Preferred units will be used."
                .OutputGroup = 12
            End With

            With PipeOutputParams(169)
                .DisplayStatus = DisplayStatusEnum.DisplayStatusAutomatic
            End With

            With PipeOutputParams(170)
                .DisplayStatus = DisplayStatusEnum.DisplayStatusAutomatic
            End With

            With PipeOutputParams(171)
                .DisplayStatus = DisplayStatusEnum.DisplayStatusAutomatic
                .ArchiveTransient = OUTPUT.archivelevelEnum.archivelevelNever
            End With

        End If

    End Sub

    ' Marks which parameters of a group stand on its display list: those on DisplayOrder(1 To NumUsed)
    ' get 1, the other offered ones 0; a negative status (never offered) stays as it is.
    Friend Sub SetOutputParamDisplayStatus(ByRef OutputParams() As COutputParam, ByVal NumParams As Integer, ByRef DisplayOrder() As COMPDATA.OutputDisplayStruct, ByVal NumUsed As Integer)
        Dim i As Integer
        Dim ParamID As Integer
        If OutputParams Is Nothing Then Exit Sub
        ' NumParams is clamped to the array's upper bound. For example, NumParams 200 with UBound
        ' 180 loops over 1 to 180, and later ParamIDs above 180 are skipped.
        If NumParams > UBound(OutputParams) Then NumParams = UBound(OutputParams)
        ' Index 0 is never visited; parameters are addressed from 1.
        For i = 1 To NumParams
            ' Only non-negative statuses are reset to 0, so a negative status survives both loops.
            If OutputParams(i) IsNot Nothing AndAlso OutputParams(i).DisplayStatus >= 0 Then OutputParams(i).DisplayStatus = 0
        Next
        ' With no DisplayOrder array, every offered parameter is left at 0.
        If DisplayOrder Is Nothing Then Exit Sub
        ' Math.Min keeps the loop inside DisplayOrder. A NumUsed of 0 or less runs no iterations,
        ' leaving everything at 0.
        For i = 1 To Math.Min(NumUsed, UBound(DisplayOrder))
            ParamID = DisplayOrder(i).ParamID
            ' IDs outside 1 to NumParams are ignored. A duplicate ID simply sets the same
            ' parameter to 1 again.
            If ParamID > 0 And ParamID <= NumParams Then
                If OutputParams(ParamID) IsNot Nothing AndAlso OutputParams(ParamID).DisplayStatus >= 0 Then OutputParams(ParamID).DisplayStatus = 1
            End If
        Next
    End Sub

#End Region 'General Methods

End Module
