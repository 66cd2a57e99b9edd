' Stand-in for Northwoods GoDiagram (Northwoods.Go.dll): GoContextMenu, a context menu that
' remembers the view it was opened for, so menu handlers can find that view again.
Option Strict On
Imports System.Windows.Forms

Namespace Northwoods.Go

    Public Class GoContextMenu
        Inherits ContextMenu

        Private ReadOnly myView As GoView

        Public Sub New(ByVal view As GoView)
            myView = view
        End Sub

        Public ReadOnly Property View As GoView
            Get
                Return myView
            End Get
        End Property

        ''' <summary>The view whose context menu holds item (Nothing when it is not on a GoContextMenu).</summary>
        Public Shared Function FindView(ByVal item As MenuItem) As GoView
            If item Is Nothing Then Return Nothing
            Dim cm As GoContextMenu = TryCast(item.GetContextMenu(), GoContextMenu)
            If cm Is Nothing Then Return Nothing
            Return cm.View
        End Function
    End Class

End Namespace
