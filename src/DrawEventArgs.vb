Partial Public Class AFTToolTip

    ''' <summary>
    ''' Passed to the Draw and DrawBackground events when the tip is owner drawn: the surface to
    ''' draw on and the tip's rectangle on it.
    ''' </summary>
    Public Class DrawEventArgs
        Inherits System.EventArgs

        Private ReadOnly _graphics As System.Drawing.Graphics
        Private ReadOnly _bounds As System.Drawing.Rectangle

        Public Sub New(ByVal g As System.Drawing.Graphics, ByVal rect As System.Drawing.Rectangle)
            _graphics = g
            _bounds = rect
        End Sub

        Public ReadOnly Property Graphics() As System.Drawing.Graphics
            Get
                Return _graphics
            End Get
        End Property

        Public ReadOnly Property Bounds() As System.Drawing.Rectangle
            Get
                Return _bounds
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Passed to the Popup event; with owner drawing on, the handler sets Size to the tip's size.
    ''' </summary>
    Public Class PopupEventArgs
        Inherits System.EventArgs

        Private _size As System.Drawing.Size

        Public Property Size() As System.Drawing.Size
            Get
                Return _size
            End Get
            Set(ByVal value As System.Drawing.Size)
                _size = value
            End Set
        End Property
    End Class

End Class
