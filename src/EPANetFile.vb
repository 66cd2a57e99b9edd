' Opens the chosen file under a free VB file number, counts its lines, passes both to Import, then
' closes the file. ShowProgress posts throttled progress to the main window's status bar.
Imports System.IO

Partial Friend Class EPANetFile

    Public Property cancel As Boolean = False
    Private _Errortext As String = ""
    Private _EPAInfo As EPANetFile.EPA_Info

    ' The export's instance (TransferEPA's Export button): no file is read; Export writes the model
    ' to the file the caller has opened.
    Friend Sub New()
    End Sub

    Sub New(ByVal path As String)

        ' Zero when the file is missing, which makes ShowProgress leave out the "of total" part.
        Dim total As Integer = If(File.Exists(path), File.ReadAllLines(path).Length, 0)

        Dim f As Integer = FreeFile()
        Try
            FileOpen(f, path, OpenMode.Input)
        Catch ex As Exception
            COMMON.ShowMessage("Import Error: the chosen file does not exist.", MessageBoxButtons.OK, MessageBoxIcon.Error, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
            ' Leaves without calling Import, so EPAInfo stays unset.
            Exit Sub
        End Try

        Import(f, path, total)

        FileClose(f)

    End Sub

    Friend Property Errortext As String
        Get
            Return _Errortext
        End Get
        Set(value As String)
            _Errortext = value
        End Set
    End Property

    Friend Property EPAInfo As EPA_Info
        Get
            Return _EPAInfo
        End Get
        Set(value As EPA_Info)
            _EPAInfo = value
        End Set
    End Property

    Public Sub ShowProgress(ByVal msg As String, ByRef count As Integer, ByVal total As Integer)
        ' An empty message clears the status and does not advance the counter.
        If msg = "" Then
            GlobalMod.FORMMDI.displayStatus("")
        Else
            ' Only every 100th call updates the display, e.g. count 100 with total 250 shows "msg
            ' 100 of 250".
            If (count Mod 100) = 0 Then
                If total = 0 Then
                    GlobalMod.FORMMDI.displayStatus(msg & " " & count)
                Else
                    GlobalMod.FORMMDI.displayStatus(msg & " " & count & " of " & total)
                End If
            End If
            ' Count is ByRef, so the caller's counter advances here.
            count += 1
        End If
    End Sub

End Class
