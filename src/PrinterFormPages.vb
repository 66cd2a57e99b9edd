Option Strict Off
Option Explicit On

''' <summary>
''' Asks how many pages wide (ComboBox1) and tall (ComboBox2) the workspace printout is to fill.
''' Item n - 1 of each list is the number n, as the print preview expects.
''' </summary>
Partial Friend Class PrinterFormPages
    Inherits System.Windows.Forms.Form

    ''' <summary>The most pages offered in each direction.</summary>
    Private Const MaxPages As Integer = 10

    Friend Sub loadCombos()
        For Each Combo As ComboBox In New ComboBox() {ComboBox1, ComboBox2}
            Combo.Items.Clear()
            For n As Integer = 1 To MaxPages
                Combo.Items.Add(n)
            Next
            Combo.SelectedIndex = 0
        Next
    End Sub

    Private Sub PrinterFormPages_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetFonts(Me)
    End Sub

End Class
