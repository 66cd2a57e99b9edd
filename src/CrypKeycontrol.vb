' Checks a license feature through one shared CCrypkey object and returns both a pass/fail result
' and a text log of the check. The first successful call creates the object, calls SetModule and
' sets CrypKeyInitialized; later calls only run CheckModule on that object. When DebugTokens is
' set, each log line is also appended to Token.dbg. EndCrypKey and CrypKeyTimerCheck work on the
' same object, so CrypKeyTimerCheck needs it to exist.
Option Strict Off
Option Explicit On

Imports USBKeyMod

Module CrypKeycontrol
    Private CKObj As CCrypkey
    Friend CrypKeyInitialized As Boolean

    Friend Function CheckCrypKey(ByVal CheckType As Integer, ByVal FeatureNum As aftHASPProdNumEnum, ByRef ReturnMessage As String, ByRef ErrorCode As String, ByVal NumNetUsers As Integer, ByVal ProdSerialNum As Long, Optional ByVal newKey As String = "") As Boolean
        Dim i As Integer
        Dim sLines As String()
        Dim sLine As Object
        Dim strTmp As String
        Dim TokenFile As Integer
        Dim SetKeyIsValid As Boolean
        Dim TokenContents As Boolean

        ' The debug file is opened in append mode, every write to it is guarded by DebugTokens,
        ' and it is closed on each return path.
        If DebugTokens Then
            TokenFile = FreeFile()
            FileOpen(TokenFile, BuildFilePath("Token.dbg", 1, 0), OpenMode.Append)
            PrintLine(TokenFile, " ")
            PrintLine(TokenFile, "Section Written: " & Now)
            PrintLine(TokenFile, "===== CrypKey SetModule =====")
            PrintLine(TokenFile, "  App Version = " & AppVersion)
            PrintLine(TokenFile, "  App Folder  = " & My.Application.Info.DirectoryPath)
            PrintLine(TokenFile, "  FeatureNum  = " & CStr(FeatureNum))
            PrintLine(TokenFile, "  Path        = " & PathObj(14).CurrentPath)
        End If

        ' ReturnMessage repeats the debug header, so callers get the log even without DebugTokens.
        ReturnMessage = ""
        ReturnMessage = ReturnMessage & "Section Written: " & Now & vbCrLf
        ReturnMessage = ReturnMessage & "===== CrypKey SetModule =====" & vbCrLf
        ReturnMessage = ReturnMessage & "  App Version = " & AppVersion & vbCrLf
        ReturnMessage = ReturnMessage & "  App Folder  = " & My.Application.Info.DirectoryPath & vbCrLf
        ReturnMessage = ReturnMessage & "  FeatureNum  = " & CStr(FeatureNum) & vbCrLf
        ReturnMessage = ReturnMessage & "  Path        = " & PathObj(14).CurrentPath & vbCrLf

        If DebugTokens Then PrintLine(TokenFile, "  CrypKeyInitialized = " & CrypKeyInitialized.ToString)
        If CrypKeyInitialized Then
            If CKObj.CheckModule(CheckType, FeatureNum, CSng(CommonStrings.ToSTR(COMMON.GetAppVersion(""))), PathObj(14).CurrentPath, ErrorCode, True) Then
                SetKeyIsValid = True
            Else
                SetKeyIsValid = False
            End If
            If DebugTokens Then PrintLine(TokenFile, "  ===== log =====")
            ReturnMessage = ReturnMessage & "  ===== log =====" & vbCrLf
            ' The object's message is split on CRLF by the Split below, and each line is added to
            ' the log.
            Split(CKObj.Message, vbCrLf, sLines)
            For Each sLine In sLines
                If DebugTokens Then PrintLine(TokenFile, "  " & sLine.ToString)
                ReturnMessage = ReturnMessage & sLine.ToString & vbCrLf
            Next
            If DebugTokens Then PrintLine(TokenFile, "===== CrypKey SetModule End =====")
            ReturnMessage = ReturnMessage & "===== CrypKey SetModule End ====="
            If DebugTokens Then FileClose(TokenFile)
        Else
            ' If construction fails, the function returns False at once and CKObj may stay
            ' Nothing.
            If DebugTokens Then PrintLine(TokenFile, "  Setting CKObj = New CCrypkey")
            Try
                CKObj = New CCrypkey()
                If DebugTokens Then PrintLine(TokenFile, "  CKObj OK")
            Catch ex As Exception
                If DebugTokens Then PrintLine(TokenFile, "  CKObj Failed: " & ex.Message)
                ReturnMessage = ReturnMessage & "  CKObj Failed: " & ex.Message & vbCrLf
                SetKeyIsValid = False
                If DebugTokens Then FileClose(TokenFile)
                Return False
            End Try

            If DebugTokens Then PrintLine(TokenFile, " Calling CKObj.SetModule")
            ' On failure or an exception, EndCrypKey is called and CrypKeyInitialized stays False,
            ' so the next call creates a new object and calls SetModule again.
            Try
                If CKObj.SetModule(CheckType, FeatureNum, CSng(CommonStrings.ToSTR(COMMON.GetAppVersion(""))), PathObj(14).CurrentPath, ErrorCode, newKey) Then
                    SetKeyIsValid = True
                    CrypKeyInitialized = True
                Else
                    SetKeyIsValid = False
                    CKObj.EndCrypKey()
                End If
            Catch
                If DebugTokens Then PrintLine(TokenFile, " CKObj.SetModule failed")
                SetKeyIsValid = False
                CKObj.EndCrypKey()
            End Try

            If DebugTokens Then PrintLine(TokenFile, "  ===== log =====")
            ReturnMessage = ReturnMessage & "  ===== log =====" & vbCrLf
            Split(CKObj.Message, vbCrLf, sLines)
            For Each sLine In sLines
                If DebugTokens Then PrintLine(TokenFile, "  " & sLine.ToString)
                ReturnMessage = ReturnMessage & sLine.ToString & vbCrLf
            Next
            'check for contents of the token file
            i = FreeFile()
            If FileExists(PathObj(14).CurrentPath & "\AFT_CK.ckn") Then
                FileOpen(i, PathObj(14).CurrentPath & "\AFT_CK.ckn", OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
                TokenContents = False
                Do While Not EOF(i)
                    strTmp = LineInput(i)
                    If strTmp.Length >= 4 Then
                        If strTmp.Substring(0, 4) = "====" Then TokenContents = True
                    End If
                    If TokenContents Then
                        If DebugTokens Then PrintLine(TokenFile, "    " & strTmp)
                        ReturnMessage = ReturnMessage & "    " & strTmp & vbCrLf
                    End If
                Loop
                FileClose(i)
            End If
            If DebugTokens Then PrintLine(TokenFile, "===== CrypKey SetModule End =====")
            ReturnMessage = ReturnMessage & "===== CrypKey SetModule End ====="
            If DebugTokens Then FileClose(TokenFile)
        End If

        ' Seats and license ID are read whenever an object exists, even after SetModule failed.
        If CKObj IsNot Nothing Then
            NumNetUsers = CInteger(CKObj.Seats, False)
            ProdSerialNum = CKObj.LicenseID
        End If

        Return SetKeyIsValid
    End Function

    ''' <summary>
    ''' Leaves CrypKeyInitialized set after ending.
    ''' </summary>
    Friend Sub EndCrypKey()
        If CrypKeyInitialized Then
            CKObj.EndCrypKey()
        End If
    End Sub

    ''' <summary>
    ''' Each remainder after a delimiter is trimmed, which drops leading spaces and a trailing CRLF.
    ''' For example, "a"&amp;CRLF&amp;" b"&amp;CRLF gives {"a","b"}, while text with no delimiter
    ''' gives one element.
    ''' </summary>
    Public Sub Split(ByVal sString As String, ByVal sDelimiter As String, ByRef sResult As String())
        Dim n As Integer = 0
        Dim sTemp As String
        Dim sTestString As String

        sTestString = sString
        If sTestString.IndexOf(sDelimiter) >= 0 Then
            While sTestString.IndexOf(sDelimiter) >= 0
                ReDim Preserve sResult(n)
                sTemp = sTestString.Substring(0, sTestString.IndexOf(sDelimiter))
                sTestString = sTestString.Substring(sTestString.IndexOf(sDelimiter) + sDelimiter.Length).Trim
                sResult(n) = sTemp
                n += 1
            End While
            ReDim Preserve sResult(n)
            sResult(n) = sTestString
        Else
            ReDim sResult(0)
            sResult(0) = sTestString
        End If
    End Sub

    ''' <summary>
    ''' Returns an empty string when the timer check passes, and the object's message otherwise.
    ''' </summary>
    Public Function CrypKeyTimerCheck() As String
        If CKObj.TimerCheck() Then
            Return ""
        Else
            Return CKObj.Message
        End If
    End Function

End Module
