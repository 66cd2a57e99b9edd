Option Strict Off
Option Explicit On

''' <summary>
''' One printable section of the model data or output window: a tab page, its caption, whether
''' the user chose it for printing (Selected) and whether it is offered at all (Show, the page is
''' visible). Held by PrintFormatProps, keyed by the page's name.
''' </summary>
Friend Class PrintInfo

    Friend Text As String
    Friend Selected As Boolean
    Friend Show As Boolean
    Friend NewPage As Boolean
    Friend TabPage As Object

    Friend Sub New(ByVal Caption As String, ByVal IsSelected As Boolean, ByVal IsShown As Boolean, ByVal OnNewPage As Boolean, ByVal Page As Object)
        MyBase.New()
        Text = Caption
        Selected = IsSelected
        Show = IsShown
        NewPage = OnNewPage
        TabPage = Page
    End Sub

End Class
