' Shows a fixed table of valve styles in a list view and, once a row is picked, copies that row's
' three factors into FL, XT and FD before closing with OK. Each list item's Tag holds its row
' index in ValveStyles, which is the only link from the selection back to the numbers. The three
' fields stay at their default of 0 unless OK closes the dialog with a selection, so callers
' should read them only after a DialogResult of OK.
Option Strict Off
Option Explicit On

''' <summary>
''' Guide to the valve style factors of ANSI/ISA-75.01.01: the user picks the valve style closest
''' to the valve and OK hands back its liquid pressure recovery factor FL, pressure differential
''' ratio factor xT and valve style modifier FD.
''' </summary>
Partial Friend Class ValveCVDataForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set only by BTN_OK_Click, from columns 3 to 5 of the chosen row.
    ''' </summary>
    Friend FL As Double
    Friend XT As Double
    Friend FD As Double

    ''' <summary>
    ''' Typical values at full rated travel: valve type, trim, flow direction, FL, xT, FD.
    ''' </summary>
    Private Shared ReadOnly ValveStyles As Object(,) = {
        {"Globe, single port", "3 V-port plug", "Open or close", 0.9, 0.7, 0.48},
        {"Globe, single port", "4 V-port plug", "Open or close", 0.9, 0.7, 0.41},
        {"Globe, single port", "6 V-port plug", "Open or close", 0.9, 0.7, 0.3},
        {"Globe, single port", "Contoured plug", "Open", 0.9, 0.72, 0.46},
        {"Globe, single port", "Contoured plug", "Close", 0.8, 0.55, 1.0},
        {"Globe, single port", "60 hole drilled cage", "Outward or inward", 0.9, 0.68, 0.13},
        {"Globe, single port", "120 hole drilled cage", "Outward or inward", 0.9, 0.68, 0.09},
        {"Globe, single port", "Characterized cage, 4-port", "Outward", 0.9, 0.75, 0.41},
        {"Globe, single port", "Characterized cage, 4-port", "Inward", 0.85, 0.7, 0.41},
        {"Globe, single port", "Characterized cage, 6-port", "Outward", 0.9, 0.75, 0.3},
        {"Globe, single port", "Characterized cage, 6-port", "Inward", 0.85, 0.7, 0.3},
        {"Globe, double port", "Ported plug", "Inlet between seats", 0.9, 0.75, 0.28},
        {"Globe, double port", "Contoured plug", "Either direction", 0.85, 0.7, 0.32},
        {"Globe, angle", "Contoured plug", "Open", 0.9, 0.72, 0.46},
        {"Globe, angle", "Contoured plug", "Close", 0.8, 0.65, 1.0},
        {"Globe, angle", "Characterized cage, 4-port", "Outward", 0.9, 0.65, 0.41},
        {"Globe, angle", "Characterized cage, 4-port", "Inward", 0.85, 0.6, 0.41},
        {"Globe, angle", "Characterized cage, 6-port", "Outward", 0.9, 0.65, 0.3},
        {"Globe, angle", "Characterized cage, 6-port", "Inward", 0.85, 0.6, 0.3},
        {"Globe, angle", "Venturi", "Close", 0.5, 0.2, 1.0},
        {"Rotary", "Eccentric spherical plug", "Open", 0.85, 0.6, 0.42},
        {"Rotary", "Eccentric spherical plug", "Close", 0.68, 0.4, 0.42},
        {"Rotary", "Eccentric conical plug", "Open", 0.77, 0.54, 0.44},
        {"Rotary", "Eccentric conical plug", "Close", 0.79, 0.55, 0.44},
        {"Butterfly, centred shaft", "Swing-through (70 deg)", "Either", 0.62, 0.35, 0.57},
        {"Butterfly, centred shaft", "Swing-through (60 deg)", "Either", 0.7, 0.42, 0.5},
        {"Butterfly, centred shaft", "Fluted vane (70 deg)", "Either", 0.67, 0.38, 0.3},
        {"Butterfly, eccentric shaft", "Offset seat (70 deg)", "Either", 0.67, 0.35, 0.57},
        {"Ball", "Full bore (70 deg)", "Either", 0.74, 0.42, 0.99},
        {"Ball", "Segmented ball", "Either", 0.6, 0.3, 0.98}
    }

    Private Sub ValveCVDataForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetFonts(Me)

        LVW_Valves.Columns.Add("Valve Type", 160)
        LVW_Valves.Columns.Add("Trim", 170)
        LVW_Valves.Columns.Add("Flow Direction", 130)
        LVW_Valves.Columns.Add("FL", 50)
        LVW_Valves.Columns.Add("xT", 50)
        LVW_Valves.Columns.Add("FD", 50)

        ' Rows and list items are added in the same order, and Tag keeps the row index, so the
        ' lookup on OK does not depend on item position.
        For r As Integer = 0 To ValveStyles.GetUpperBound(0)
            Dim Item As ListViewItem = LVW_Valves.Items.Add(CStr(ValveStyles(r, 0)))
            Item.SubItems.Add(CStr(ValveStyles(r, 1)))
            Item.SubItems.Add(CStr(ValveStyles(r, 2)))
            For c As Integer = 3 To 5
                ' Factors are displayed after conversion through Single, while OK returns them
                ' from the table as Double.
                Item.SubItems.Add(ToSTR(CSng(ValveStyles(r, c))))
            Next
            Item.Tag = r
        Next
    End Sub

    Private Sub LVW_Valves_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles LVW_Valves.SelectedIndexChanged
        ' OK is enabled only while a row is selected.
        BTN_OK.Enabled = (LVW_Valves.SelectedItems.Count > 0)
    End Sub

    Private Sub LVW_Valves_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LVW_Valves.DoubleClick
        ' A double-click reuses the OK path, so both ways of choosing close the dialog the same
        ' way.
        If LVW_Valves.SelectedItems.Count > 0 Then BTN_OK.PerformClick()
    End Sub

    Private Sub BTN_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_OK.Click
        ' If the button is clicked with nothing selected, the handler exits and the fields are
        ' left unchanged.
        If LVW_Valves.SelectedItems.Count = 0 Then Exit Sub
        ' Only the first selected item is used. For example, the segmented ball row, index 29,
        ' returns FL 0.6, XT 0.3 and FD 0.98.
        Dim r As Integer = CInt(LVW_Valves.SelectedItems(0).Tag)
        FL = CDbl(ValveStyles(r, 3))
        XT = CDbl(ValveStyles(r, 4))
        FD = CDbl(ValveStyles(r, 5))
        ' DialogResult is set before Close so the caller sees OK.
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

End Class
