''' <summary>
''' The graph preferences (GRAPHICS.GraphPreference): colour palette, background colour and the
''' colour and thickness of the plot lines, saved in the [GRAPH PREFERENCES] section. Lines are
''' numbered from 1 to NumLineStyles (what the reader takes back); higher series numbers use the
''' same styles again in turn.
''' </summary>
Friend Class GraphStyleType

    Friend Const NumLineStyles As Integer = 10

    Friend Palette As Integer
    Friend BackgroundColor As System.Drawing.Color = System.Drawing.Color.White

    Private mvarLineThickness(NumLineStyles) As Integer
    Private mvarLineColor(NumLineStyles) As System.Drawing.Color

    Friend Sub New()
        Initialize()
    End Sub

    ''' <summary>
    ''' Puts back the default palette, white background and the default line styles.
    ''' </summary>
    Friend Sub Initialize()
        Dim DefaultColors() As System.Drawing.Color = {System.Drawing.Color.Blue, System.Drawing.Color.Red, System.Drawing.Color.Green,
            System.Drawing.Color.Magenta, System.Drawing.Color.DarkOrange, System.Drawing.Color.Cyan, System.Drawing.Color.Brown,
            System.Drawing.Color.Purple, System.Drawing.Color.Olive, System.Drawing.Color.Black}
        Dim i As Integer

        Palette = 0
        BackgroundColor = System.Drawing.Color.White
        For i = 0 To NumLineStyles
            mvarLineThickness(i) = 2
            mvarLineColor(i) = DefaultColors(LineSlot(i) - 1)
        Next
    End Sub

    Private Shared Function LineSlot(ByVal Index As Integer) As Integer
        If Index < 1 Then Return 1
        Return ((Index - 1) Mod NumLineStyles) + 1
    End Function

    Friend Property GraphLineThickness(ByVal Index As Integer) As Integer
        Get
            Return mvarLineThickness(LineSlot(Index))
        End Get
        Set(ByVal value As Integer)
            mvarLineThickness(LineSlot(Index)) = value
        End Set
    End Property

    Friend Property GraphLineColor(ByVal Index As Integer) As System.Drawing.Color
        Get
            Return mvarLineColor(LineSlot(Index))
        End Get
        Set(ByVal value As System.Drawing.Color)
            mvarLineColor(LineSlot(Index)) = value
        End Set
    End Property

End Class
