Option Compare Text
Option Explicit On

Partial Friend Class WorkspaceForm

    ''' <summary>
    ''' After the toolbox colours have changed (Set All Junction Colors, the user or the program
    ''' defaults), the junctions on the workspace take the toolbox colour of their type; the caller
    ''' then redraws their icons (UpdateJctImages). The colours are saved with the model, so the
    ''' model counts as changed; the output stays.
    ''' </summary>
    Friend Sub UpdateWorkspaceJunctionIcons()
        Dim Jct_i As Integer

        If EXE_Mode Then On Error Resume Next
        If JctObj Is Nothing Then Exit Sub

        For Jct_i = 1 To MaxJctIndex
            If JctObj(Jct_i) IsNot Nothing Then
                With JctObj(Jct_i)
                    If .JctType >= 1 And .JctType <= ToolboxData.GetUpperBound(0) Then
                        .WSLabelColor = ToolboxData(.JctType).UserDefaultColor
                    End If
                End With
            End If
        Next Jct_i

        If MaxJctIndex > 0 Then ModelSavedFlag = ModelSaveFlagEnum.modelNotSavedDoNotEraseOutput
        DiagramWS.Invalidate()
    End Sub

End Class
