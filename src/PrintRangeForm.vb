' Lets the user pick a start and stop page from two combo boxes, and each selection handler clamps
' its own box so the start index never exceeds the stop index. Cancelled is cleared on load and
' set only by the Cancel button, while OK just closes, so callers read Cancelled after the form
' closes to tell the two apart.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Friend Class PrintRangeForm
	Inherits System.Windows.Forms.Form

    Friend Property Cancelled() As Boolean
        Get
            Cancelled = mvarCancelled
        End Get
        Set(ByVal value As Boolean)
            mvarCancelled = value
        End Set
    End Property
    Dim mvarCancelled As Boolean
	
	Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click
		Cancelled = True
		Close()
	End Sub
	
	Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_OK.Click
		Close()
	End Sub
	
	Private Sub CMB_StartPage_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_StartPage.SelectedIndexChanged
		' If start is moved to index 5 while stop is at 3, start snaps back to 3; the reassignment
		' raises this event again, but the test is then false, so it settles.
		If CMB_StartPage.SelectedIndex > CMB_StopPage.SelectedIndex Then
			CMB_StartPage.SelectedIndex = CMB_StopPage.SelectedIndex
		End If
	End Sub
	
	Private Sub CMB_StopPage_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_StopPage.SelectedIndexChanged
		If CMB_StopPage.SelectedIndex < CMB_StartPage.SelectedIndex Then
			CMB_StopPage.SelectedIndex = CMB_StartPage.SelectedIndex
		End If
	End Sub
	
	Private Sub PrintRangeForm_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
	End Sub
	
	Private Sub PrintRangeForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		CommonControls.SetFonts(Me)
        Cancelled = False
	End Sub
End Class
