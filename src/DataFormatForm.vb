Option Strict Off
Option Explicit On

''' <summary>
''' Asks how the values of a data file to import are laid out: the separator between values
''' and whether the first line holds titles. ShowPumpFormat names the file and the columns
''' expected; after OK the caller reads Separator (a sepTypeEnum value) and IgnoreFirstLine.
''' </summary>
Partial Friend Class DataFormatForm
    Inherits System.Windows.Forms.Form

    Friend Separator As Integer = sepTypeEnum.SepTypeComma
    Friend IgnoreFirstLine As Boolean

    ''' <summary>
    ''' Shows the file name, the expected columns and the first lines of the file, and guesses the
    ''' separator from them.
    ''' </summary>
    Friend Sub ShowPumpFormat(ByVal FileName As String, ByVal FormatStr As String)
        LBL_FileName.Text = FileName
        LBL_Format.Text = FormatStr
        LST_Preview.Items.Clear()

        Try
            If Not EmptyString(FileName) AndAlso System.IO.File.Exists(FileName) Then
                Using Reader As New System.IO.StreamReader(FileName)
                    Dim Count As Integer = 0
                    While Not Reader.EndOfStream And Count < 20
                        LST_Preview.Items.Add(Reader.ReadLine())
                        Count += 1
                    End While
                End Using
            End If
        Catch ex As Exception
            LST_Preview.Items.Add(ex.Message)
        End Try

        ' A first line that does not start with a number is taken as titles.
        If LST_Preview.Items.Count > 0 Then
            Dim First As String = CStr(LST_Preview.Items(0)).Trim
            CHK_IgnoreFirstLine.Checked = (First.Length > 0 AndAlso Not (Char.IsDigit(First(0)) OrElse First(0) = "-"c OrElse First(0) = "."c))
            Dim Sample As String = CStr(LST_Preview.Items(LST_Preview.Items.Count - 1))
            If Sample.Contains(vbTab) Then
                OPT_Tab.Checked = True
            ElseIf Sample.Contains(",") Then
                OPT_Comma.Checked = True
            ElseIf Sample.Contains(":") Then
                OPT_Colon.Checked = True
            ElseIf Sample.Trim.Contains(" ") Then
                OPT_Blank.Checked = True
            End If
        End If
    End Sub

    Private Sub DataFormatForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetFonts(Me)
    End Sub

    Private Sub BTN_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_OK.Click
        If OPT_Blank.Checked Then
            Separator = sepTypeEnum.septypeBlank
        ElseIf OPT_Tab.Checked Then
            Separator = sepTypeEnum.sepTypeTab
        ElseIf OPT_Colon.Checked Then
            Separator = sepTypeEnum.septypeColon
        ElseIf OPT_ForwardSlash.Checked Then
            Separator = sepTypeEnum.septypeForwardSlash
        ElseIf OPT_BackSlash.Checked Then
            Separator = sepTypeEnum.septypeBackSlash
        Else
            Separator = sepTypeEnum.SepTypeComma
        End If
        IgnoreFirstLine = CHK_IgnoreFirstLine.Checked
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

End Class
