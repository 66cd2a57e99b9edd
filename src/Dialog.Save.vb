Option Strict Off
Option Explicit On

Imports System.Windows.Forms

Partial Module Dialog

    ''' <summary>
    ''' Begins a save: the application is disabled while the file is written, as it is while a
    ''' model is read (OpenNamedBuildFile), so no second save can start meanwhile. With
    ''' KeepAppEnabled only the wait cursor is shown.
    ''' </summary>
    Friend Sub SaveProcessStart(ByVal KeepAppEnabled As Boolean)
        Cursor.Current = Cursors.WaitCursor
        If Not KeepAppEnabled Then
            Try
                FORMMDI.SetAppEnabled(False)
            Catch ex As Exception
                WriteLog(ex)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Ends the save SaveProcessStart began, enabling the application again. It may run twice
    ''' for one save (CheckModelFileSave ends the state before offering another save).
    ''' </summary>
    Friend Sub SaveProcessEnd(ByVal KeepAppEnabled As Boolean)
        If Not KeepAppEnabled Then
            Try
                FORMMDI.SetAppEnabled(True)
            Catch ex As Exception
                WriteLog(ex)
            End Try
        End If
        Cursor.Current = Cursors.Default
    End Sub

End Module
