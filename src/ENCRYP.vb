' Reads the first line of a license file, checks its trailing checksum, and decodes it with a
' keyed, byte-chained cipher before splitting it into "|"-separated fields. GetUserInfoFromLicense
' drives this path. It calls CheckString on the raw line and runs Crypt in "D" mode with the key
' from GetKey(2) only when the checksum matches; otherwise it parses the line as plain text.
' Crypt's "E" and "D" modes invert each other, sharing the same key cycling and chaining order.
Imports System.Convert

Module ENCRYP
    ''' <summary>
    ''' Returns -1 when the number in the last six characters equals the sum of AFTtoAsc over every
    ''' character except the last ten; otherwise returns 0.
    ''' </summary>
    Public Function CheckString(ByVal ReadString As String) As Integer
        Dim CompResult, ICount, WorkTot As Integer
        WorkTot = Val(ReadString.Substring(ReadString.Length - 6))
        For ICount = 0 To ReadString.Length - 11
            CompResult += AFTtoAsc(ReadString.Substring(ICount, 1))
        Next ICount
        If WorkTot = CompResult Then
            CheckString = -1
        Else
            CheckString = 0
        End If
    End Function
    Public Function Crypt(ByRef Action As String, ByRef Key As String, ByRef Src As String) As String
        Dim I, RTF, Offs, S2As, KeyLen, Temp As Integer
        KeyLen = Key.Length
        If Action = "E" Then
            Randomize()
            ' The random start value becomes the first hex pair of the output. Each later byte is
            ' mixed with the previous ciphertext byte, so the same input encrypts differently on
            ' each call.
            RTF = CInt(Rnd() * 10000 Mod 255 + 1)
            Crypt = Convert.ToString(RTF, 16).ToUpper()
            If Crypt.Length = 1 Then Crypt = "0" & Crypt
            For I = 0 To Src.Length - 1
                ' Adds the previous byte modulo 255, then XORs with a key character. Offs cycles
                ' through 1 to KeyLen, so the key characters repeat in order.
                S2As = (AFTtoAsc(Src.Substring(I, 1)) + RTF) Mod 255
                If Offs < KeyLen Then
                    Offs += 1
                Else : Offs = 1
                End If
                S2As = S2As Xor AFTtoAsc(Key.Substring(Offs - 1, 1))
                ' PadLeft pads with a space rather than a zero, which is why decryption trims each
                ' pair.
                Crypt = Crypt + Convert.ToString(S2As, 16).ToUpper.PadLeft(2)
                RTF = S2As
            Next
        ElseIf Action = "D" Then
            RTF = CInt(Val("&H" + Src.Substring(0, 2)))
            For I = 2 To Src.Length - 1 Step 2
                S2As = CInt(Val("&H" + Src.Substring(I, 2).Trim()))
                If Offs < KeyLen Then
                    Offs += 1
                Else : Offs = 1
                End If
                Temp = S2As Xor AFTtoAsc(Key.Substring(Offs - 1, 1))
                ' Undoes the modulo-255 addition. With RTF 10, plaintext 250 encrypts to 5, and
                ' since 5 <= 10 this gives 255 + 5 - 10 = 250. Plaintext 65 encrypts to 75, and 75
                ' - 10 = 65.
                If Temp <= RTF Then
                    Temp = 255 + Temp - RTF
                Else : Temp = Temp - RTF
                End If
                Crypt = Crypt & ToChar(Temp)
                ' Chains on the ciphertext byte, matching what encryption used.
                RTF = S2As
            Next
        End If
    End Function
    Public Function GetBypassInfo_DEAD(ByRef LicenseName As String, ByRef LType As Integer) As String
        'OBSOLETE: CAUSES FALSE POSITIVES IN VIRUS SCANNERS, so not used
    End Function

    Public Function GetKey(ByRef KeyCode As Integer) As String
        Dim TempKey As String
        ' Only codes 1 and 2 assign a key.
        Select Case KeyCode
            Case 1
                TempKey = "KEY_PLACEHOLDER_1"
            Case 2
                TempKey = "KEY_PLACEHOLDER_2"
        End Select

        GetKey = TempKey.Trim
    End Function

    Public Function GetUserInfoFromLicense(ByRef LType As Integer) As String
        'Extract the client info label from the license file.
        Dim User As String
        Dim LocalTemp As String
        Dim Temp1 As String
        Dim LicensePath As String
        Dim LicenseFileNumber As Integer
        Dim LenTemp1 As Integer
        Dim LocalAction As String
        Dim LocalKey As String
        Dim TempString As String

        ' Demo builds skip the file entirely: type 2 yields the app name plus " User", and every
        ' other type yields an empty string.
        If DemoType > 0 Then
            Select Case LType
                Case 2
                    Return AFTAppName & " User"
                Case Else
                    Return ""
            End Select
        End If

        LicenseFileNumber = FreeFile()
        LicensePath = BuildFilePath("ARROW8.LIC", 1)
        If FileExists(LicensePath) Then
            FileOpen(LicenseFileNumber, LicensePath, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
        Else
            FileClose(LicenseFileNumber)
            LicensePath = BuildFilePath("ARROW8.LIC", 1)
            ' If opening fails, the user is told and the program ends.
            Try
                FileOpen(LicenseFileNumber, LicensePath, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
            Catch ex As Exception
                TempString = "Could not find the license file in the System or Application folder. " & AFTAppName & " will now exit."
                ShowMessage(TempString, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End
            End Try
        End If

        ' Only the first line of the file is read.
        LocalTemp = LineInput(LicenseFileNumber)
        FileClose(LicenseFileNumber)

        ' A line whose checksum matches is treated as encrypted; any other line is parsed as
        ' already plain.
        If CheckString(LocalTemp) = -1 Then
            LocalAction = "D"
            LocalKey = GetKey(2)
            Temp1 = Crypt(LocalAction, LocalKey, LocalTemp)
        Else
            Temp1 = LocalTemp
        End If

        'Get the length of the name.
        LenTemp1 = 0

        ' Finds the first "|". If there is none, the function returns Nothing.
        Do Until Temp1.Substring(LenTemp1, 1) = "|"
            LenTemp1 = LenTemp1 + 1
            If LenTemp1 >= Temp1.Length() Then
                Exit Function
            End If
        Loop

        ' For a decoded "N|O|42", type 1 gives "N", type 2 gives "O", type 3 gives "License
        ' Number: 42" and type 4 gives "42". Any other type leaves User unset.
        Select Case LType
            Case 1
                User = Temp1.Substring(0, LenTemp1)
            Case Else
                Temp1 = Temp1.Substring(LenTemp1 + 1)
                LenTemp1 = 0
                Do Until Temp1.Substring(LenTemp1, 1) = "|"
                    LenTemp1 = LenTemp1 + 1
                    If LenTemp1 >= Temp1.Length() Then
                        Exit Function
                    End If
                Loop
                Select Case LType
                    Case 2
                        User = Temp1.Substring(0, LenTemp1)
                    Case 3
                        User = "License Number: " & Temp1.Substring(LenTemp1 + 1).Trim
                    Case 4
                        User = Temp1.Substring(LenTemp1 + 1).Trim
                End Select
        End Select

        GetUserInfoFromLicense = User
    End Function

End Module
