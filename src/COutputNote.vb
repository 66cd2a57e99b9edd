Option Strict Off
Option Explicit On 
Friend Class COutputNote
    'This class contains information on a Note on the output grid.
    'It is also responsible for building strings to save the Notes in the
    'database on a workspace.

    Friend Property NoteUniqueID As Integer 'Unique Identifier for Note
    Friend Property NoteScenario As String = ""
    Friend Property NoteObjectType As Integer
    Friend Property NoteGridTag As String  'Grid1, 2, 3, 4, etc
    Friend Property NoteTag As Integer  'origin or destination number
    Friend Property NoteParameterID As Integer  'ParameterID = DepXX or NumDest or Cost, etc
    Friend Property NoteParameterIDInstance As Integer  'if Multiple Modes, this will be Dep01-09
    Friend Property NoteText As String
    Friend Property NoteBackColor As Color = SystemColors.Info
    Friend Property NoteWidth As Integer
    Friend Property NoteHeight As Integer
    Friend Property NoteFont As Font
    Friend Property NoteAlignment As HorizontalAlignment = HorizontalAlignment.Left

    Private comma As String = ","

    Friend Sub New()
        ' New notes start with the main form's font.
        NoteFont = FORMMDI.Font
    End Sub

    Friend Sub New(ByVal CopyFrom As COutputNote)
        CopyMeFrom(CopyFrom)
    End Sub

    Public Overrides Function ToString() As String
        Dim retval As String = ""
        retval &= "NoteUniqueID: " & NoteUniqueID & vbCrLf
        retval &= "NoteScenario: " & NoteScenario & vbCrLf
        retval &= "NoteObjectType: " & NoteObjectType & vbCrLf
        retval &= "NoteGridTag: " & NoteGridTag & vbCrLf
        retval &= "NoteTag: " & NoteTag & vbCrLf
        retval &= "NoteParameterID: " & NoteParameterID & vbCrLf
        retval &= "NoteParameterIDInstance: " & NoteParameterIDInstance & vbCrLf
        retval &= "NoteText: " & NoteText & vbCrLf
        retval &= "NoteBackColor: " & NoteBackColor.ToString() & vbCrLf
        retval &= "NoteWidth: " & NoteWidth & vbCrLf
        retval &= "NoteHeight: " & NoteHeight.ToString & vbCrLf
        retval &= "NoteFont: " & FontToString(NoteFont) & vbCrLf
        retval &= "NoteAlignment: " & NoteAlignment.ToString & vbCrLf
        ToString = retval
    End Function

    Friend Sub CopyMeFrom(ByVal CopyFrom As COutputNote)

    End Sub

    ''' <summary>
    ''' Field order here is the contract with ParseData: 13 comma-separated fields, index 0 to 12.
    ''' Changing the order or count breaks notes already saved in workspaces.
    ''' </summary>
    Friend Function BuildData() As String
        'Builds a data string in a known format for saving a Note in the database
        'or for recreating the Note with the ParseData function

        Dim retval As String = ""
        retval = retval & NoteUniqueID
        retval = retval & comma & NoteScenario
        retval = retval & comma & NoteObjectType
        retval = retval & comma & NoteGridTag
        retval = retval & comma & NoteTag
        retval = retval & comma & NoteParameterID
        retval = retval & comma & NoteParameterIDInstance
        ' Line breaks become Chr(20) and Chr(21) so the record stays on one line. Commas become
        ' Chr(22) so the text stays a single field.
        retval = retval & comma & NoteText.Replace(vbCr, Chr(20)).Replace(vbLf, Chr(21)).Replace(",", Chr(22))  'Replace commas with chr(22)
        ' The colour is stored as an OLE colour integer, which ParseData reads back with FromOle.
        retval = retval & comma & ColorTranslator.ToOle(NoteBackColor)
        retval = retval & comma & NoteWidth
        retval = retval & comma & NoteHeight
        ' Font strings can contain commas, so they get the same Chr(22) substitution.
        retval = retval & comma & FontToString(NoteFont).Replace(",", Chr(22))
        ' The alignment is written as its integer value, which ParseData reads back with CInt.
        retval = retval & comma & NoteAlignment
        BuildData = retval
    End Function

    Friend Function ParseData(ByRef DataString As String) As Integer
        'Parses the data string received from a workspace object and sets
        'the class values

        Dim DataValues() As String = DataString.Split(","c)
        ' Fewer than 13 fields or a value that fails to convert returns -1. Properties assigned
        ' before the failure keep their new values.
        Try
            NoteUniqueID = DataValues(0)
            NoteScenario = DataValues(1)
            NoteObjectType = DataValues(2)
            NoteGridTag = DataValues(3)
            NoteTag = DataValues(4)
            NoteParameterID = DataValues(5)
            NoteParameterIDInstance = DataValues(6)
            NoteText = DataValues(7).Replace(Chr(20), vbCr).Replace(Chr(21), vbLf).Replace(Chr(22), ",")
            NoteBackColor = ColorTranslator.FromOle(CInt(DataValues(8)))
            NoteWidth = DataValues(9)
            NoteHeight = DataValues(10)
            NoteFont = FontFromString(DataValues(11).Replace(Chr(22), ","))
            NoteAlignment = CType(CInt(DataValues(12)), HorizontalAlignment)
            ParseData = 0
        Catch ex As Exception
            ParseData = -1
        End Try
    End Function

End Class
