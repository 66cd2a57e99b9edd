''' <summary>
''' Routines that walk the main MDI form, the workspace toolbox images and the junction objects. As
''' shown, their With blocks and If branches contain no statements, so calling them changes no
''' state.
''' </summary>
Module ToolbarMod
    Friend Sub SetToolbarTextType()

        With FORMMDI

        End With

    End Sub
    Friend Sub SetToolbarTooltips()
        With FORMMDI


        End With
    End Sub

    Friend Sub SetToolboxTooltips()
        Dim index As Integer

        ' Only the indices 1 to 29 that VERSION.IsJctTypeValidForApp accepts reach the IMG_Toolbox
        ' block.
        For index = 1 To 29
            'Valid junction type ?
            If (VERSION.IsJctTypeValidForApp(index)) Then
                With FORMWorkspace.IMG_Toolbox(index)

                End With
            End If
        Next
        With (FORMWorkspace)


        End With
    End Sub

    Friend Sub SetJunctionTooltips()
        Dim jctindex As Integer
        Dim toolbarindex As Integer

        For jctindex = 1 To MaxJctIndex
            ' A junction is passed over unless its ImageIndex is above zero.
            toolbarindex = JctObj(jctindex).ImageIndex

            'Junction Tooltips
            If toolbarindex > 0 Then
            End If
        Next

    End Sub

End Module
