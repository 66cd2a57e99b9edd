Option Explicit On

Imports System.IO
Friend Class RENVEVIAFile
    Private mNumber As Integer
    Private mName As String
    Private mCurrentLine As Integer
    Private mLines() As String

    ' dictionary of RENVEVIA section headers names and line numbers
    Friend Headers As New Dictionary(Of String, Integer)

    ''' <summary>
    ''' Logical File Number of Renvevia File
    ''' </summary>
    Friend ReadOnly Property Number() As Integer
        Get
            Number = mNumber
        End Get
    End Property


    ''' <summary>
    ''' File Name of Renvevia File
    ''' </summary>
    Friend ReadOnly Property Name() As String
        Get
            Name = mName
        End Get
    End Property


    ''' <summary>
    ''' Current line number of Renvevia File
    ''' </summary>
    Friend Property CurrentLine() As Integer
        Get
            CurrentLine = mCurrentLine
        End Get
        Set(ByVal value As Integer)
            If value > Lines.Length Then
                mCurrentLine = Lines.Length - 1
                Exit Property
            End If
            mCurrentLine = value
        End Set
    End Property

    Friend ReadOnly Property Lines() As String()
        Get
            Lines = mLines
        End Get
    End Property

    ''' <summary>
    ''' Initialization of an Renvevia File.
    ''' </summary>
    Sub New(ByVal filenum As Integer, ByVal path As String, ByRef errorMsg As String)
        Try
            Dim streamReader As New StreamReader(path, System.Text.Encoding.[Default])
            Dim strLine As String
            Dim tempBuffer As New List(Of String)
            Dim i As Integer
            ' Any non-Nothing seed makes the loop run at least once.
            strLine = " "
            i = 0
            While Not (strLine Is Nothing)
                strLine = streamReader.ReadLine()
                If Not (strLine Is Nothing) Then
                    tempBuffer.Add(strLine.ToString)
                    ' if a section header, create a dictionary entry for it
                    ' with the upper-cased header line as the key
                    ' and the line number as the value
                    If strLine.StartsWith("[") Then
                        ' The value is the zero-based index of the header line, so a header on the
                        ' third line read maps to 2. Only lines whose first character is "["
                        ' count. A header repeated after upper-casing and trimming throws here and
                        ' ends the load through the Catch.
                        Headers.Add(ToUpperAFT(strLine).Trim, tempBuffer.Count - 1)
                    End If
                End If
            End While
            mLines = tempBuffer.ToArray
            mName = path
            mCurrentLine = 0
            mNumber = filenum
        Catch ex As Exception
            ' On failure Lines stays Nothing and Number and Name are unset, so callers must check
            ' errorMsg before use. On success errorMsg is left as passed in.
            errorMsg = ex.Message
        End Try

    End Sub


    ''' <summary>
    ''' Read the next line of the Renvevia File
    ''' </summary>
    Function Readline() As String
        ' Callers must check EOF first, since reading past the last line raises an index error.
        Dim temp = mLines(mCurrentLine)
        mCurrentLine += 1
        Readline = temp
    End Function

    ''' <summary>
    '''     True when the current line is past the last line in the Renvevia data.
    ''' </summary>
    Friend ReadOnly Property EOF() As Boolean
        Get
            If CurrentLine >= Lines.Length Then
                EOF = True
            Else
                EOF = False
            End If
        End Get
    End Property


    ''' <summary>
    ''' Find the section header s in the Renvevia file and move the current line to it.
    ''' Returns the line number, or -1 if it is not found.
    ''' </summary>
    Friend Function Find(ByVal s As String, ByVal part As Boolean) As Integer
        If part Then
            For Each key As String In Headers.Keys
                If ToUpperAFT(key).StartsWith(ToUpperAFT(s)) Then
                    mCurrentLine = Headers(key)
                    Return mCurrentLine
                End If
            Next
            Return -1
        Else
            ' The key is built the same way as at load (ToUpperRENVEVIA, then Trim), so s needs no
            ' prior normalising.
            If Headers.ContainsKey(ToUpperAFT(s).Trim) Then
                mCurrentLine = Headers(ToUpperAFT(s).Trim)
                ' The current line is the header itself, so the next Readline returns the header
                ' line.
                Return mCurrentLine
            Else
                Find = -1
            End If
        End If
    End Function

    ''' <summary>
    ''' close file and deallocate any allocated buffers
    ''' </summary>
    Sub Close()
        ' After Close, Lines is Nothing, so Readline and EOF can no longer be used.
        mLines = Nothing
    End Sub


End Class
