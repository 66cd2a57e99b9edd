Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraBars
Imports Northwoods.Go
Imports Northwoods.Go.Collections
Imports Northwoods.Go.Draw

Class AFTDiagramImage
    Inherits GoImage

    ''' <summary>
    ''' Holds the junction given to the constructor.
    ''' </summary>
    Dim mParent As AFTDiagramJunction

    Public Sub New(ByVal Parent As AFTDiagramJunction)
        MyBase.New()
        mParent = Parent
    End Sub

    ''' <summary>
    ''' Drawing is left entirely to GoImage, with no steps of its own added.
    ''' </summary>
    Public Overrides Sub Paint(ByVal g As System.Drawing.Graphics, ByVal view As Northwoods.Go.GoView)
        MyBase.Paint(g, view)
    End Sub

End Class

Friend Class GoAFTText
    Inherits GoText

    ''' <summary>
    ''' A string slot kept apart from the displayed text.
    ''' </summary>
    Friend Property Tag As String
    Public Sub New()
        MyBase.New()
        ' The text grows to fit its content and may span several lines, so callers need not size
        ' it themselves.
        Me.AutoResizes = True
        Me.Multiline = True
    End Sub

End Class
