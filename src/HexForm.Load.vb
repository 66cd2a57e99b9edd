Option Strict Off
Option Explicit On

' Setup routine of the heat exchanger form that its own code calls, as in the sibling junction forms (VenturiForm, ControlValveForm).
Partial Friend Class HexForm

    ''' <summary>Prepares the form before it is shown and loads the junction, as the sibling junction forms do.</summary>
    Private Sub SetupFormBeforeLoad()
        ' Clear the cancel state and jump targets so nothing carries over from an earlier showing.
        Cancelled = False
        JumpToJctIndex = 0
        JumpToPipeIndex = 0

        SetFormObj()
        SetTabIconImages()
        TAB_Specs.ImageList = TabIcons
        ArrangeForm()

        New_JctLoad()

    End Sub

End Class
