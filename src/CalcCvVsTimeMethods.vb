' Checks the valve rangeability box each time focus leaves it. Blank input is accepted, while
' non-numeric or non-positive text brings up a warning, clears the box and puts focus back on it.
Imports EGIS.ShapeFileLib
Imports Northwoods.Go
Imports AFT.Import
Imports VB = Microsoft.VisualBasic
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraBars
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Nodes
Imports DevExpress.XtraCharts
Imports C1.Win.C1FlexGrid

Partial Friend Class CalcCvVsTime
    Inherits System.Windows.Forms.Form

#Region " Keyboard functions "

    Private Sub TXT_ValveRangeability_Leave(sender As Object, e As EventArgs) Handles TXT_ValveRangeability.Leave
        ' An empty box returns without any check, so the field may be left blank.
        If String.IsNullOrEmpty(TXT_ValveRangeability.Text) Then
            Return
        End If
        ' The numeric test runs before the CSingle conversion below, so that conversion is only
        ' reached with parseable text.
        If Not IsNumeric(TXT_ValveRangeability.Text) Then
            Dim msg As String
            msg = "Only real numbers are allowed."
            msg += vbNewLine & "Please enter a numeric value."
            COMMON.ShowMessage(msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            TXT_ValveRangeability.Text = ""
            TXT_ValveRangeability.Focus()
            Return
        End If

        Dim gErrBox As Boolean = False
        Dim gErrBool As Boolean = False
        ' A value such as "0" or "-5" is rejected here, while "2.5" passes and the handler ends
        ' without changing the box.
        If CommonNumbers.CSingle(TXT_ValveRangeability.Text, gErrBox, gErrBool) <= 0 Then
            Dim msg As String
            msg = "Only positive numbers are allowed."
            msg += vbNewLine & "Please enter a value greater than zero."
            COMMON.ShowMessage(msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            TXT_ValveRangeability.Text = ""
            TXT_ValveRangeability.Focus()
        End If
    End Sub


#End Region

End Class
