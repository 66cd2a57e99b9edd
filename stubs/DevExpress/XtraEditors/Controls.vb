' Stand-in for DevExpress.XtraEditors.Controls: editor buttons (EditorButton, ButtonPredefines),
' border and text-edit styles, and the event arguments editors raise (ChangingEventArgs,
' ClosedEventArgs, ButtonPressedEventArgs, AddingMRUItemEventArgs), plus ImageSlider (on PictureBox).
Imports System.ComponentModel

Namespace DevExpress.XtraEditors.Controls

    Public Enum BorderStyles
        [Default] = 0
        NoBorder = 1
        Simple = 2
        Flat = 3
        HotFlat = 4
        UltraFlat = 5
        Style3D = 6
        Office2003 = 7
    End Enum

    Public Enum TextEditStyles
        Standard = 0
        DisableTextEditor = 1
        HideTextEditor = 2
    End Enum

    Public Enum ButtonPredefines
        Glyph = 0
        Close = 1
        Right = 2
        Left = 3
        Up = 4
        Down = 5
        Ellipsis = 6
        Plus = 7
        Minus = 8
        Delete = 9
        OK = 10
        Search = 11
        Clear = 12
        DropDown = -6
        Combo = -5
    End Enum

    Public Enum PopupCloseMode
        Normal = 0
        Cancel = 1
        Immediate = 2
        CloseUpKey = 3
        ButtonClick = 4
    End Enum

    ''' <summary>A button shown inside an editor (the combo arrow, a glyph …).</summary>
    Public Class EditorButton
        Public Sub New()
            Me.New(ButtonPredefines.Glyph)
        End Sub
        Public Sub New(kind As ButtonPredefines)
            Me.Kind = kind
        End Sub
        Public Property Kind As ButtonPredefines
    End Class

    Public Class EditorButtonCollection
        Inherits System.Collections.ObjectModel.Collection(Of EditorButton)
        Public Sub AddRange(buttons As EditorButton())
            If buttons Is Nothing Then Return
            For Each b In buttons
                Add(b)
            Next
        End Sub
    End Class

    Public Class ChangingEventArgs
        Inherits CancelEventArgs
        Public Sub New(oldValue As Object, newValue As Object)
            Me.OldValue = oldValue
            Me.NewValue = newValue
        End Sub
        Public ReadOnly Property OldValue As Object
        Public Property NewValue As Object
    End Class
    Public Delegate Sub ChangingEventHandler(sender As Object, e As ChangingEventArgs)

    Public Class ClosedEventArgs
        Inherits EventArgs
        Public Sub New(closeMode As PopupCloseMode)
            Me.CloseMode = closeMode
        End Sub
        Public ReadOnly Property CloseMode As PopupCloseMode
    End Class
    Public Delegate Sub ClosedEventHandler(sender As Object, e As ClosedEventArgs)

    Public Class ButtonPressedEventArgs
        Inherits EventArgs
        Public Sub New(button As EditorButton)
            Me.Button = button
        End Sub
        Public ReadOnly Property Button As EditorButton
    End Class
    Public Delegate Sub ButtonPressedEventHandler(sender As Object, e As ButtonPressedEventArgs)

    Public Class AddingMRUItemEventArgs
        Inherits CancelEventArgs
        Public Sub New(item As Object)
            Me.Item = item
        End Sub
        Public Property Item As Object
    End Class
    Public Delegate Sub AddingMRUItemEventHandler(sender As Object, e As AddingMRUItemEventArgs)

    ''' <summary>Shows a picture (the program only declares one; it never fills it).</summary>
    Public Class ImageSlider
        Inherits PictureBox
    End Class

End Namespace
