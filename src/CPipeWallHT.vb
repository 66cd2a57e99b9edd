''' <summary>
''' Keeps a grid of doubles indexed by radial node (0 to mvarMaxRadialNodes, which the constructor
''' sets to 6) and axial section (0 to NumSections, one more point than the count), plus one integer
''' per radial node. CreateSections sizes both arrays and must run before values are written;
''' UnarchiveOutput calls it itself. ArchiveOutput writes a comma-separated string of section count,
''' radial maximum, then the grid section by section with radial node innermost, and UnarchiveOutput
''' reads back in that same order. The indexers return 0 for out-of-range indices and ignore
''' out-of-range writes.
''' </summary>
Friend Class CPipeWallHT
    Private mvarNumSections As Integer 'local copy
    Private mvarTempProfile(,) As Double
    Private mvarPropertyPointer() As Integer
    Private mvarMaxRadialNodes As Integer
    Private TempProfileSave() As Double

    Friend Function ArchiveOutput() As String
        If EXE_Mode Then On Error Resume Next
        Dim I, J As Integer
        ' With no sections the result is just the count, e.g. "0"; with 2 sections it is "2,6,"
        ' followed by 3 × 7 = 21 values.
        ArchiveOutput = ToSTR(mvarNumSections)
        If mvarNumSections > 0 Then
            ArchiveOutput = ArchiveOutput & "," & ToSTR(mvarMaxRadialNodes)
            For I = 0 To mvarNumSections
                For J = 0 To mvarMaxRadialNodes
                    ' J (radial) is the inner loop; UnarchiveOutput reads values in this same
                    ' order, so the two loops must stay matched.
                    ArchiveOutput = ArchiveOutput & "," & CDecimalWrite(ToSTR(mvarTempProfile(J, I)))
                Next
            Next
        End If
    End Function

    Default Friend Property TempProfile(ByVal RadialNode As Integer, ByVal AxialNode As Integer) As Double
        Get
            If RadialNode < 0 Or RadialNode > mvarMaxRadialNodes Then Exit Property
            If AxialNode < 0 Or AxialNode > mvarNumSections Then Exit Property
            ' Before CreateSections has run the array is Nothing, so the getter returns 0.
            If mvarTempProfile Is Nothing Then Exit Property
            TempProfile = mvarTempProfile(RadialNode, AxialNode)
        End Get
        Set(ByVal Value As Double)
            If RadialNode < 0 Or RadialNode > mvarMaxRadialNodes Then Exit Property
            If AxialNode < 0 Or AxialNode > mvarNumSections Then Exit Property
            mvarTempProfile(RadialNode, AxialNode) = Value
        End Set
    End Property

    Friend ReadOnly Property NumSections() As Integer
        Get
            NumSections = mvarNumSections
        End Get
    End Property

    Friend Property PropertyPointer(ByVal RadialNode As Integer) As Integer
        Get
            If RadialNode < 0 Or RadialNode > mvarMaxRadialNodes Then Exit Property
            PropertyPointer = mvarPropertyPointer(RadialNode)
        End Get
        Set(ByVal Value As Integer)
            If RadialNode < 0 Or RadialNode > mvarMaxRadialNodes Then Exit Property
            mvarPropertyPointer(RadialNode) = Value
        End Set
    End Property

    Friend Sub UnarchiveOutput(ByRef ArchiveString As String, ByRef IPos As Integer)
        If EXE_Mode Then On Error Resume Next
        Dim ErrorString As Integer
        Dim I, J As Integer
        Dim SepType As GlobalMod.sepTypeEnum
        Dim Double_Renamed As Double
        Dim Integer_Renamed As Integer
        Call GetIntegerData(ArchiveString, IPos, SepType, Integer_Renamed, ErrorString)
        ' A zero count or a read error returns early, leaving the existing grid as it was.
        If Integer_Renamed = 0 Or ErrorString <> 0 Then Exit Sub
        Call CreateSections(Integer_Renamed)
        ' If the count was negative, CreateSections cleared the arrays and set 0, so the two
        ' values differ and reading stops.
        If Integer_Renamed <> mvarNumSections Then Exit Sub
        ' This reads the stored radial maximum only to advance IPos; the grid is then read using
        ' the current mvarMaxRadialNodes.
        Call GetIntegerData(ArchiveString, IPos, SepType, Integer_Renamed, ErrorString)
        For I = 0 To mvarNumSections
            For J = 0 To mvarMaxRadialNodes
                Call GetDoubleData(ArchiveString, IPos, SepType, Double_Renamed, ErrorString)
                ' On a read error, values already read stay in place and the rest keep the zeros
                ' from the fresh ReDim.
                If ErrorString <> 0 Then Exit Sub
                mvarTempProfile(J, I) = Double_Renamed
            Next
        Next
    End Sub

    Friend Sub CreateSections(ByRef NumSectionsToCreate As Integer, Optional ByRef KeepOldData As Boolean = False)
        If EXE_Mode Then On Error Resume Next
        ' A count of zero or less releases both arrays; finalization relies on this path.
        If NumSectionsToCreate < 1 Then
            Erase mvarTempProfile
            Erase mvarPropertyPointer
            mvarNumSections = 0
            Exit Sub
        End If
        mvarNumSections = NumSectionsToCreate
        If KeepOldData Then
            ' ReDim Preserve can only resize the last dimension, which is why the axial index
            ' comes second and the radial size stays fixed.
            ReDim Preserve mvarTempProfile(0 To mvarMaxRadialNodes, 0 To mvarNumSections)
            ReDim Preserve mvarPropertyPointer(0 To mvarMaxRadialNodes)
        Else
            ReDim mvarTempProfile(0 To mvarMaxRadialNodes, 0 To mvarNumSections)
            ReDim mvarPropertyPointer(0 To mvarMaxRadialNodes)
        End If
    End Sub

    Private Sub Class_Initialize_Renamed()
        mvarMaxRadialNodes = 6
    End Sub
    Friend Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub

    Private Sub Class_Terminate_Renamed()
        Call CreateSections(0)
    End Sub
    Protected Overrides Sub Finalize()
        Class_Terminate_Renamed()
        MyBase.Finalize()
    End Sub
End Class
