' An about/support dialog: on load it applies shared fonts, fills one label with fixed contact
' text and another with distributor text from IOFILES.Get_DistributorText. When that text is
' empty, the distributor labels are hidden and the layout closes up around the contact label. When
' it starts with a web scheme, leading lines are trimmed with CommonStrings helpers before
' display.
Imports DevExpress.XtraCharts
Imports DevExpress.Utils
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraPrinting.Preview
Imports DevExpress.XtraPrinting.Drawing
Imports System.Drawing.Printing
Imports DevExpress.Utils.Menu
Imports System.Drawing.Imaging
Imports C1.Win.C1FlexGrid
Imports DevExpress.XtraEditors
Imports DevExpress.XtraNavBar
Imports System.Drawing.Drawing2D
Imports System.Math, System.Convert
Imports EGIS.ShapeFileLib
Imports Northwoods.Go
Imports DevExpress.XtraSpreadsheet.Commands

Partial Friend Class SupportForm
	Inherits System.Windows.Forms.Form

	Private Sub BTN_Close_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Close.Click
		Me.Close()
	End Sub

    Private Sub SupportForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim KeyCode As Integer = eventArgs.KeyCode
        ' Modifier flags live in the upper word of KeyData, so this yields 1 for Shift, 2 for Ctrl
        ' and 4 for Alt, summed when combined.
        Dim Shift As Integer = eventArgs.KeyData \ &H10000
        If eventArgs.Modifiers = Keys.Control And eventArgs.KeyCode = Keys.K Then

        End If

    End Sub

    Private Sub SupportForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim sAFT As String
        Dim sCompanyTxt As String
        Dim iPos As Integer

        CommonControls.SetFonts(Me)

        sAFT = Get_AFTText()
        LBL_AFT.Text = sAFT

        sCompanyTxt = IOFILES.Get_DistributorText()
        If Len(sCompanyTxt) <= 0 Then

            Me.LBL_2.Visible = False
            Me.LBL_Dist.Visible = False

            ' With the distributor labels hidden, the close button moves just below the contact
            ' label and the form shrinks to end below the button, leaving no gap.
            Me.BTN_Close.Top = Me.LBL_AFT.Top + Me.LBL_AFT.Height + 11
            Me.Height = Me.BTN_Close.Top + Me.BTN_Close.Height + 32

        Else

            If Microsoft.VisualBasic.Left(sCompanyTxt, 7) = "http://" Or Microsoft.VisualBasic.Left(sCompanyTxt, 8) = "https://" Then
                ' Finds the third line break; adding 2 steps past the two-character vbNewLine so
                ' the offset lands at the start of the next line.
                iPos = CommonStrings.GetPosOfNthCharacter(sCompanyTxt, vbNewLine, 3)
                If iPos >= 0 Then iPos = iPos + 2
                If iPos < sCompanyTxt.Length - 1 Then
                    sCompanyTxt = CommonStrings.RightX(sCompanyTxt, iPos)
                End If
            End If

            Me.LBL_Dist.Text = sCompanyTxt

        End If

    End Sub

#Region "Support Info"
    ''' <summary>
    ''' Builds the fixed contact block line by line with CRLF endings, blank lines separating
    ''' sections and a trailing CRLF after the last line.
    ''' </summary>
    Private Function Get_AFTText() As String
        Dim body As String


        body = "Northfield Engineering Software, Inc." & vbCrLf
        body = body & vbCrLf
        body = body & "Internet: www.vendor.example, sales@vendor.example, support@vendor.example" & vbCrLf
        body = body & vbCrLf
        body = body & "Phone: (555) 010-1000, Fax: (555) 010-1001" & vbCrLf
        body = body & vbCrLf
        body = body & "Mail: Northfield Engineering Software, Inc." & vbCrLf
        body = body & "         100 Sample Street, Suite 1" & vbCrLf
        body = body & "         Anytown, ST 00000 USA" & vbCrLf
        Get_AFTText = body

    End Function

#End Region

    Private Sub SupportForm_FormClosed(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

    End Sub

End Class
