' Undo manager that commits only relink, move and resize transactions, all three under the name
' "Move Selection", and sets workspace flags as it does so. Every other transaction is ended with
' commit False. Undo then matches the "Move" in that name, undoes the edit and has each affected
' pipe and junction refresh its connections. Edits whose name contains "Elevation" are not undone.
' The remaining overrides pass straight through to the base.
Option Strict Off

<Serializable()> Public Class RENVEVIAUndoManager
    Inherits Northwoods.Go.GoUndoManager

    Public Overrides Sub Undo()
        If UndoPresentationName.Contains("Move") Then

            ' A move edit is taken to be a compound edit, and the objects it touched are gathered
            ' here, before MyBase.Undo runs.
            Dim cedit As Northwoods.Go.GoUndoManagerCompoundEdit = CType(EditToUndo, Northwoods.Go.GoUndoManagerCompoundEdit)
            Dim EditDescription As String = ""
            Dim HashJuncts As New Hashtable
            Dim cnt As Integer = 0
            For Each gce As Northwoods.Go.GoChangedEventArgs In cedit.AllEdits
                If gce.GoObject IsNot Nothing Then
                    cnt = cnt + 1
                    ' Keys are a running count, so an object changed several times is stored, and
                    ' later refreshed, once per change.
                    HashJuncts.Add(cnt, gce.GoObject)
                End If
            Next
            MyBase.Undo()
            ' With positions restored, each pipe refreshes its connected junctions and each
            ' junction its connected pipes; annotations and other objects are skipped.
            For Each GOOBJ As Northwoods.Go.GoObject In HashJuncts.Values
                Select Case True
                    Case TypeOf GOOBJ Is AFTDiagramPipe
                        Dim CPipe As CPipe = CType(GOOBJ, AFTDiagramPipe).AFTPipe
                        CPipe.SetConnectedJcts(True)
                    Case TypeOf GOOBJ Is AFTDiagramJunction
                        Dim CJct As CJctCommon = CType(GOOBJ, AFTDiagramJunction).AFTJunction
                        CJct.SetConnectedPipes(True)
                    Case TypeOf GOOBJ Is RENVEVIADiagramAnnotation

                    Case Else

                End Select
            Next
            Exit Sub
        ElseIf UndoPresentationName.Contains("Elevation") Then
            Exit Sub
        Else
            MyBase.Undo()
            Exit Sub

        End If
    End Sub

    Public Overrides Function StartTransaction() As Boolean
        Return MyBase.StartTransaction()
    End Function

    Public Overrides Function SkipEvent(evt As Northwoods.Go.GoChangedEventArgs) As Boolean
        Return MyBase.SkipEvent(evt)
    End Function

    Public Overrides Function EndTransaction(commit As Boolean, tname As String, pname As String) As Boolean


        ' Renaming all three to Move Selection is what lets the Move check in Undo give relinks
        ' and resizes the same reconnection pass.
        If tname = "Relink" Or tname = "Move Selection" Or tname = "Resize" Then
            FORMWorkspace.UndoFlag = editEnum.EditGO
            FORMWorkspace.SelectionMoved = True
            Return MyBase.EndTransaction(commit, "Move Selection", "Move Selection")
        ElseIf tname = "" Then
            Return MyBase.EndTransaction(False, tname, pname)

        Else
            Return MyBase.EndTransaction(False, tname, pname)
        End If


    End Function

    Public Overrides Function CommitCompoundEdit(cedit As Northwoods.Go.GoUndoManagerCompoundEdit) As Northwoods.Go.GoUndoManagerCompoundEdit
        Return MyBase.CommitCompoundEdit(cedit)

    End Function


    Public Overrides Function CanUndo() As Boolean
        Return MyBase.CanUndo()
    End Function


    Public Overrides ReadOnly Property EditToUndo As Northwoods.Go.IGoUndoableEdit
        Get
            Return MyBase.EditToUndo
        End Get
    End Property

    Public Overrides Sub DocumentChanged(sender As Object, e As Northwoods.Go.GoChangedEventArgs)

        MyBase.DocumentChanged(sender, e)

    End Sub

    Public Overrides ReadOnly Property EditToRedo As Northwoods.Go.IGoUndoableEdit
        Get
            Return MyBase.EditToRedo
        End Get
    End Property
End Class
