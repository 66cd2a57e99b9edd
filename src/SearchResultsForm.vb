Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Friend Class SearchResultsForm
	Inherits System.Windows.Forms.Form
	Friend AFTListBoxesInitialized As Boolean = False

	Friend Cancelled As Boolean
	Friend Structure ListStruct
		Friend DisplayName As String
		Friend LongValue As Long
	End Structure
	Private lstLongs As Dictionary(Of String, Long) = New Dictionary(Of String, Long)
	Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click

		Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.Close()

	End Sub

	Private Sub BTN_Select_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Select.Click

		Me.DialogResult = System.Windows.Forms.DialogResult.OK
		Me.Close()
	End Sub
	Private Sub Form_Initialize_Renamed()

	End Sub
	Private Sub SearchResultsForm_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
	End Sub
	Private Sub SearchResultsForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
		'-------------------------------------------------
		'     Make sure fonts are current in this form
		'-------------------------------------------------
	    SetFonts(Me)

		If Not AFTListBoxesInitialized Then
			ForeColor = System.Drawing.SystemColors.WindowText
		End If
		LST_Results.SelectedIndex = 0
	End Sub
	''' <summary>
	''' Callers must add at least one entry before showing the form, since index 0 is out of range
	''' on an empty list. The list is sorted, so this selects the alphabetically first name.
	''' </summary>
	Friend Sub AFTListAdd(ByVal Name As String, ByVal Value As Long)
		' Every name is shown, even a repeat, but only the first value added for a name is kept.
		LST_Results.Items.Add(Name)
		If lstLongs.ContainsKey(Name) Then
			'DUPLICATES occur on GO-536 rotors (HL and MS Rotor), Some Height Groups (Ht 2 and 3 have duplicate), and certain Surface Group Names ('H Strip', 'S Stripe') not sure about others
		Else
			lstLongs.Add(Name, Value)
		End If
	End Sub

	Friend ReadOnly Property SelectedValue As Long
		Get
			' Repeated names all return that first value.
			SelectedValue = lstLongs(LST_Results.SelectedItem.ToString)
		End Get
	End Property
End Class
