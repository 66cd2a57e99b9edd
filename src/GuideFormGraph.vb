Option Strict Off
Option Explicit On

''' <summary>
''' The graph guide: a small tool window beside the graph control panel listing the steps to make
''' a graph, in the guide colours of GuideSettings. The main window creates and loads it once;
''' the graph windows move, hide and deactivate it.
''' </summary>
Partial Friend Class GuideFormGraph
    Inherits System.Windows.Forms.Form

    ''' <summary>True while the guide is being put away, so the handlers it sets off do nothing.</summary>
    Friend DeActivating As Boolean

    ''' <summary>Sets the colours from the guide settings.</summary>
    Friend Sub LoadGuide()
        SetFonts(Me)
        With COMPDATA.GuideSettings
            LBL_Step1.BackColor = .GuideFirstLevelTileBackColor
            LBL_Step2.BackColor = .GuideSecondLevelTileBackColor
            LBL_Step3.BackColor = .GuideThridLevelTileBackColor
            Me.BackColor = .DirectionBubbleBackColor
        End With
    End Sub

    ''' <summary>Keeps the guide beside the graph control panel of the main window.</summary>
    Friend Sub MoveForm()
        If FORMGraphData Is Nothing OrElse Not FORMGraphData.Visible Then Exit Sub
        Me.Location = FORMGraphData.PointToScreen(New Point(FORMGraphData.Width, 0))
    End Sub

    Friend Sub HideTooltips()
        TIP_Guide.Hide(Me)
    End Sub

    ''' <summary>Puts the guide away when another graph command is used.</summary>
    Friend Sub HideAndAnimate()
        HideTooltips()
        Me.Hide()
    End Sub

    ''' <summary>Puts the guide away while the graph windows change.</summary>
    Friend Sub DeactivateGuide()
        DeActivating = True
        Try
            HideAndAnimate()
        Finally
            DeActivating = False
        End Try
    End Sub

    Private Sub BTN_Close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Close.Click
        HideAndAnimate()
    End Sub

    Private Sub GuideFormGraph_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The guide is kept for the session; closing it only hides it.
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            HideAndAnimate()
        End If
    End Sub

End Class
