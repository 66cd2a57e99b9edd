Option Strict Off
Option Explicit On

Namespace MatLibArrow8

    ''' <summary>
    ''' The program's matrix library object (SolveMod.MatLibTest). VerInfo reports the version of
    ''' the build the library ships with, which StartForm compares with the program's own version:
    ''' 1 major, 2 minor, 3 build, 4 revision. This build's library carries no matrix information:
    ''' MatrixInfo is 0 for every index.
    ''' </summary>
    Friend Class MatLibA8

        Public ReadOnly Property VerInfo(ByVal Index As Integer) As Integer
            Get
                Dim LibVersion As System.Version = GetType(MatLibA8).Assembly.GetName().Version
                Select Case Index
                    Case 1
                        VerInfo = LibVersion.Major
                    Case 2
                        VerInfo = LibVersion.Minor
                    Case 3
                        VerInfo = LibVersion.Build
                    Case 4
                        VerInfo = LibVersion.Revision
                    Case Else
                        VerInfo = 0
                End Select
            End Get
        End Property

        Public ReadOnly Property MatrixInfo(ByVal Index As Integer) As Double
            Get
                MatrixInfo = 0
            End Get
        End Property

    End Class

End Namespace
