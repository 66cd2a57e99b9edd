''' <summary>
''' Holds the settings of one or two Y axes and converts them to and from a "~"-separated string.
''' GetProperties writes seven Y1 fields and, only when Y2 is above -1, seven Y2 fields. The string
''' constructor reads the fields back by position, so both must keep the same order. Number and
''' FormatIndex are not part of the string.
''' </summary>
Friend Class GraphMultiParms

    Friend Property Number As Integer

    '   Y1
    Friend Property Y1 As Integer = -1
    Friend Property Y1Units As String = ""
    Friend Property Y1Maximum As Boolean = False
    Friend Property Y1Minimum As Boolean = False
    Friend Property Y1SteadyState As Boolean = False
    Friend Property Y1DesignAlerts As Boolean = False
    '   Y2
    Friend Property Y2 As Integer = -1
    Friend Property Y2Units As String = ""
    Friend Property Y2Maximum As Boolean = False
    Friend Property Y2Minimum As Boolean = False
    Friend Property Y2SteadyState As Boolean = False
    Friend Property Y2DesignAlerts As Boolean = False

    '   Visibility
    Friend Property Y1Show As Boolean = True
    Friend Property Y2Show As Boolean = True

    '   Format
    Friend Property FormatIndex As Integer

    ''' <summary>
    ''' Leaves every property at its declared default.
    ''' </summary>
    Sub New()
    End Sub

    Public Sub New(ByVal str As String)
        ' Each field is read in its own Try, so a missing or unconvertible field keeps its default
        ' and later fields are still read; a seven-field string leaves Y2 at -1, its flags False
        ' and Y2Show True.
        Dim substrings() As String = str.Split("~")
        Try
            If substrings.Length >= 1 Then Me.Y1 = substrings(0)
        Catch ex As Exception

        End Try
        Try
            If substrings.Length >= 2 Then Me.Y1Show = substrings(1)
        Catch ex As Exception

        End Try
        Try
            ' Character 21 in the units text is turned back into ";".
            If substrings.Length >= 3 Then Me.Y1Units = substrings(2).Replace(Convert.ToChar(21), ";")
        Catch ex As Exception

        End Try
        Try
            If substrings.Length >= 4 Then Me.Y1Maximum = substrings(3)
        Catch ex As Exception

        End Try
        Try
            If substrings.Length >= 5 Then Me.Y1Minimum = substrings(4)
        Catch ex As Exception

        End Try
        Try
            If substrings.Length >= 6 Then Me.Y1SteadyState = substrings(5)
        Catch ex As Exception

        End Try
        Try
            If substrings.Length >= 7 Then Me.Y1DesignAlerts = substrings(6)
        Catch ex As Exception

        End Try
        Try
            If substrings.Length >= 8 Then Me.Y2 = substrings(7)
        Catch ex As Exception

        End Try
        Try
            If substrings.Length >= 9 Then Me.Y2Show = substrings(8)
        Catch ex As Exception

        End Try
        Try
            If substrings.Length >= 10 Then Me.Y2Units = substrings(9).Replace(Convert.ToChar(21), ";")
        Catch ex As Exception

        End Try
        Try
            If substrings.Length >= 11 Then Me.Y2Maximum = substrings(10)
        Catch ex As Exception

        End Try
        Try
            If substrings.Length >= 12 Then Me.Y2Minimum = substrings(11)
        Catch ex As Exception

        End Try
        Try
            If substrings.Length >= 13 Then Me.Y2SteadyState = substrings(12)
        Catch ex As Exception

        End Try
        Try
            If substrings.Length >= 14 Then Me.Y2DesignAlerts = substrings(13)
        Catch ex As Exception

        End Try

    End Sub


    ''' <summary>
    ''' Fields are written in the constructor's order with booleans as True or False; for example Y1
    ''' = 2, shown, units "m", all flags off and Y2 = -1 give "2~True~m~False~False~False~False".
    ''' Units containing "~" would shift every later field.
    ''' </summary>
    Public Function GetProperties() As Object
        Dim out As String = ""
        out &= Me.Y1 & "~"
        out &= Me.Y1Show & "~"
        out &= Me.Y1Units & "~"
        out &= Me.Y1Maximum & "~"
        out &= Me.Y1Minimum & "~"
        out &= Me.Y1SteadyState & "~"
        out &= Me.Y1DesignAlerts
        If Me.Y2 > -1 Then
            out &= "~" & Me.Y2 & "~"
            out &= Me.Y2Show & "~"
            out &= Me.Y2Units & "~"
            out &= Me.Y2Maximum & "~"
            out &= Me.Y2Minimum & "~"
            out &= Me.Y2SteadyState & "~"
            out &= Me.Y2DesignAlerts
        End If
        Return out
    End Function


End Class
