Option Strict Off
Option Explicit On

' The scenario manager's rewrite of descendant scenario paths after a rename.
Partial Friend Class CScenarioManager

    ''' <summary>
    ''' After the scenario at OldPath took the path NewPath, rewrites the paths of its descendants:
    ''' each full path (and parent path) that starts with OldPath and the separator takes NewPath
    ''' in its place, and a parent of OldPath becomes NewPath. The name dictionaries, the current
    ''' scenario and the objects that name it follow, as RenameScenario does for the scenario
    ''' itself. SkipIndex (nonzero) is a scenario that already holds its new path.
    ''' </summary>
    Friend Sub ChangePathsOnRename(ByRef OldPath As String, ByRef NewPath As String, ByRef CalledFromScenarioManagerForm As Boolean, ByVal SkipIndex As Integer)

        If EXE_Mode Then On Error Resume Next

        Dim i As Integer
        Dim OldPrefix As String = OldPath & ScenarioPathSeparator
        Dim ChildOldPath As String
        Dim ChildNewPath As String

        For i = 1 To mvarNumScenarios
            If i <> SkipIndex Then
                With mvarScenario(i)
                    If .Parent = OldPath Then
                        .Parent = NewPath
                    ElseIf .Parent IsNot Nothing AndAlso .Parent.StartsWith(OldPrefix) Then
                        .Parent = NewPath & .Parent.Substring(OldPath.Length)
                    End If
                    If .FullPath IsNot Nothing AndAlso .FullPath.StartsWith(OldPrefix) Then
                        ChildOldPath = .FullPath
                        ChildNewPath = NewPath & ChildOldPath.Substring(OldPath.Length)
                        .FullPath = ChildNewPath
                        Call RenameScenarioDictionaryName(i, ChildOldPath, ChildNewPath)
                        Call UpdateCurrentName(ChildOldPath, ChildNewPath, CalledFromScenarioManagerForm)
                        Call COMPDATA.JctTagRegister.ChangeScenarioName(ChildOldPath, ChildNewPath)
                        Call COMPDATA.PipeTagRegister.ChangeScenarioName(ChildOldPath, ChildNewPath)
                        Call COMPDATA.AnnotationMgr.ChangeScenarioName(ChildOldPath, ChildNewPath)
                    End If
                End With
            End If
        Next i

    End Sub

End Class
