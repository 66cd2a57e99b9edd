''' <summary>
''' Table-driven CRC-32 using the standard reflected polynomial &amp;HEDB88320. The table is built
''' once in the constructor.
''' </summary>
Friend Class clsCrc
    Private crcTable() As Integer
    Private mvarStoredVal As Integer
    Private mvarStoredString As String
    '*******************************************************************************
    'Purpose: Access the current calculated crc value as an integer. You can
    '   optionally just get a substring of the value from the first
    '   to the last digits.
    'Inputs:  FirstDig [optional] -- the first digit to take in the substring
    '           LastDig [optional] -- the last digit to take in the substring
    'Outputs: The value, either the entire value or the optionally extracted substring
    Friend Function Access(Optional ByRef FirstDig As Integer = 0, Optional ByRef LastDig As Integer = -1) As Integer
        ' Digit positions are 0-based into the Str() text, which has a leading space or minus
        ' sign. For example, " 12345" with FirstDig 1 and LastDig 3 gives 123. Before any CRC32
        ' call this returns 0.
        Dim lLength As Integer
        Dim lEnd As Integer
        Dim lStart As Integer

        lLength = If(String.IsNullOrEmpty(mvarStoredString), 0, mvarStoredString.Length)

        If lLength = 0 Then
            Access = 0
            Exit Function
        End If

        If LastDig >= 0 Then
            lEnd = LastDig
        Else
            lEnd = lLength - 1
        End If

        If FirstDig >= lLength Then
            lStart = lEnd
        Else
            lStart = FirstDig
        End If

        Access = CInt(mvarStoredString.Substring(lStart, lEnd - lStart + 1))
    End Function
    '*******************************************************************************
    'Purpose: Calculate a 32 bit cyclic redundancy checksum (CRC) of the input array
    '       stream passed in.
    'Inputs:  bArrayIn -- the input data
    'Outputs: The 32-bit crc of the data
    Friend Function CRC32(ByRef bArrayIn() As Byte, ByVal lLen As Integer, Optional ByVal lcrc As Integer = 0) As Integer

        ' Reads bArrayIn(0) through bArrayIn(lLen) inclusive. Pass a previous result as lcrc to
        ' continue over several blocks. An lLen of 0 returns 0 and keeps the stored value.
        Dim lLcl As Integer
        Dim crc As Integer
        Dim Index As Integer

        If (lLen = 0) Then
            Exit Function
        End If


        ' &HFFFFFFFF is the Integer -1, so Xor inverts all bits, as the CRC-32 pre- and
        ' post-conditioning requires.
        crc = (lcrc Xor &HFFFFFFFF)
        For Index = 0 To lLen
            ' Clearing the low byte makes the division exact. The mask then clears the
            ' sign-extended top byte, giving an unsigned shift right by 8.
            lLcl = crc And &HFFFFFF00
            lLcl = lLcl \ 256 And &HFFFFFF
            crc = lLcl Xor crcTable(((crc And &HFF) Xor bArrayIn(Index)))
        Next
        CRC32 = crc Xor &HFFFFFFFF

        mvarStoredVal = crc Xor &HFFFFFFFF

        ' Str() prefixes a space for non-negative values, which Access relies on for digit
        ' positions.
        mvarStoredString = Str(mvarStoredVal)

    End Function
    '*******************************************************************************
    'Purpose: Build the internal crc table so that the crc can be rapidly calculated.
    '       In theory, this could be pre-calculated, but it's faster to do it once
    'and then store the internal values from then on.
    Private Function BuildTable() As Boolean
        Dim crc As Integer
        Dim i As Integer
        Dim j As Integer

        For i = 0 To &HFF
            crc = i
            For j = 0 To 7
                If (crc And &H1) <> 0 Then
                    ' Clearing bit 0 and masking the sign bit makes this an unsigned shift right
                    ' by 1 on a signed Integer.
                    crc = (crc And &HFFFFFFFE) \ &H2 And &H7FFFFFFF
                    crc = crc Xor &HEDB88320

                Else
                    crc = (crc And &HFFFFFFFE) \ &H2 And &H7FFFFFFF
                End If
            Next j
            crcTable(i) = crc
        Next

    End Function
    Private Sub Class_Initialize_Renamed()
        BuildTable()
    End Sub
    Friend Sub New()
        MyBase.New()
        ' Sized before BuildTable, which writes indexes 0 through 255.
        ReDim crcTable(255)
        Class_Initialize_Renamed()
    End Sub
End Class
