' Stand-in for Northwoods GoDiagram (Northwoods.Go.dll): undo. GoUndoManager records the changes a
' document reports, groups them per transaction into a GoUndoManagerCompoundEdit, and undoes or
' redoes whole transactions. IGoUndoableEdit is one undoable step.
Option Strict On

Namespace Northwoods.Go

    Public Interface IGoUndoableEdit
        Function CanUndo() As Boolean
        Function CanRedo() As Boolean
        Sub Undo()
        Sub Redo()
        ReadOnly Property PresentationName As String
    End Interface

    ''' <summary>The changes of one transaction, undone in reverse order and redone in order.</summary>
    Public Class GoUndoManagerCompoundEdit
        Implements IGoUndoableEdit

        Private ReadOnly myEdits As New List(Of IGoUndoableEdit)
        Friend Name As String = ""

        Public ReadOnly Property AllEdits As IList(Of IGoUndoableEdit)
            Get
                Return myEdits
            End Get
        End Property

        Friend Sub AddEdit(ByVal e As IGoUndoableEdit)
            myEdits.Add(e)
        End Sub

        Private ReadOnly Property PresentationName As String Implements IGoUndoableEdit.PresentationName
            Get
                Return Name
            End Get
        End Property

        Private Function CanUndo() As Boolean Implements IGoUndoableEdit.CanUndo
            Return myEdits.Count > 0
        End Function

        Private Function CanRedo() As Boolean Implements IGoUndoableEdit.CanRedo
            Return myEdits.Count > 0
        End Function

        Private Sub Undo() Implements IGoUndoableEdit.Undo
            For i As Integer = myEdits.Count - 1 To 0 Step -1
                If myEdits(i).CanUndo() Then myEdits(i).Undo()
            Next
        End Sub

        Private Sub Redo() Implements IGoUndoableEdit.Redo
            For Each e As IGoUndoableEdit In myEdits
                If e.CanRedo() Then e.Redo()
            Next
        End Sub
    End Class

    Public Class GoUndoManager

        Private ReadOnly myEdits As New List(Of GoUndoManagerCompoundEdit)
        Private myIndex As Integer = -1
        Private myCurrent As GoUndoManagerCompoundEdit
        Private myLevel As Integer
        Private myMaximum As Integer = 999
        Private myApplying As Boolean

        ''' <summary>How many transactions are kept; the oldest are dropped beyond it.</summary>
        Public Property MaximumEditCount As Integer
            Get
                Return myMaximum
            End Get
            Set(ByVal value As Integer)
                myMaximum = Math.Max(1, value)
                Trim()
            End Set
        End Property

        Public Sub Clear()
            myEdits.Clear()
            myIndex = -1
            myCurrent = Nothing
            myLevel = 0
        End Sub

        ''' <summary>Called by the document for every change; inside a transaction it is kept in the current compound edit.</summary>
        Public Overridable Sub DocumentChanged(ByVal sender As Object, ByVal e As GoChangedEventArgs)
            ' Changes made while no transaction is open are dropped here, unlike GoDiagram, whose
            ' manager gathers them into the current compound edit for the next commit.
            If myApplying OrElse myLevel = 0 OrElse SkipEvent(e) Then Return
            If myCurrent Is Nothing Then myCurrent = New GoUndoManagerCompoundEdit()
            myCurrent.AddEdit(e)
        End Sub

        ''' <summary>True for changes that are not recorded: before-change notices and objects that skip undo.</summary>
        Public Overridable Function SkipEvent(ByVal evt As GoChangedEventArgs) As Boolean
            If evt Is Nothing OrElse evt.IsBeforeChanging Then Return True
            Dim o As GoObject = evt.GoObject
            While o IsNot Nothing
                If o.SkipsUndoManager Then Return True
                o = o.Parent
            End While
            Return False
        End Function

        Public Overridable Function StartTransaction() As Boolean
            myLevel += 1
            If myLevel = 1 Then myCurrent = New GoUndoManagerCompoundEdit()
            Return myLevel = 1
        End Function

        ''' <summary>Ends a transaction; at the outermost level a committed one becomes one undoable step, an aborted one is dropped.</summary>
        Public Overridable Function EndTransaction(ByVal commit As Boolean, ByVal tname As String, ByVal pname As String) As Boolean
            If myLevel > 0 Then myLevel -= 1
            If myLevel > 0 Then Return False
            Dim cedit As GoUndoManagerCompoundEdit = myCurrent
            myCurrent = Nothing
            If Not commit OrElse cedit Is Nothing OrElse cedit.AllEdits.Count = 0 Then Return False
            cedit.Name = If(pname, tname)
            Return CommitCompoundEdit(cedit) IsNot Nothing
        End Function

        Public Sub AbortTransaction()
            EndTransaction(False, "", "")
        End Sub

        ''' <summary>Adds a finished compound edit to the history, dropping any redo steps after the current one.</summary>
        Public Overridable Function CommitCompoundEdit(ByVal cedit As GoUndoManagerCompoundEdit) As GoUndoManagerCompoundEdit
            If cedit Is Nothing OrElse cedit.AllEdits.Count = 0 Then Return Nothing
            If myIndex < myEdits.Count - 1 Then myEdits.RemoveRange(myIndex + 1, myEdits.Count - myIndex - 1)
            myEdits.Add(cedit)
            myIndex = myEdits.Count - 1
            Trim()
            Return cedit
        End Function

        Private Sub Trim()
            While myEdits.Count > myMaximum
                myEdits.RemoveAt(0)
                myIndex -= 1
            End While
            If myIndex < -1 Then myIndex = -1
        End Sub

        Public Overridable ReadOnly Property EditToUndo As IGoUndoableEdit
            Get
                If myLevel > 0 OrElse myIndex < 0 OrElse myIndex >= myEdits.Count Then Return Nothing
                Return myEdits(myIndex)
            End Get
        End Property

        Public Overridable ReadOnly Property EditToRedo As IGoUndoableEdit
            Get
                If myLevel > 0 OrElse myIndex + 1 >= myEdits.Count Then Return Nothing
                Return myEdits(myIndex + 1)
            End Get
        End Property

        Public Overridable Function CanUndo() As Boolean
            Dim e As IGoUndoableEdit = EditToUndo
            Return e IsNot Nothing AndAlso e.CanUndo()
        End Function

        ''' <summary>
        ''' CanRedo is Friend in this stub, unlike GoDiagram, where it is public, so outside code
        ''' cannot ask whether Redo will do anything.
        ''' </summary>
        Friend Function CanRedo() As Boolean
            Dim e As IGoUndoableEdit = EditToRedo
            Return e IsNot Nothing AndAlso e.CanRedo()
        End Function

        Public ReadOnly Property UndoPresentationName As String
            Get
                Dim e As IGoUndoableEdit = EditToUndo
                If e Is Nothing Then Return ""
                Return e.PresentationName
            End Get
        End Property

        Public ReadOnly Property RedoPresentationName As String
            Get
                Dim e As IGoUndoableEdit = EditToRedo
                If e Is Nothing Then Return ""
                Return e.PresentationName
            End Get
        End Property

        Public Overridable Sub Undo()
            If Not CanUndo() Then Return
            Dim e As IGoUndoableEdit = EditToUndo
            myApplying = True
            Try
                e.Undo()
            Finally
                myApplying = False
            End Try
            myIndex -= 1
        End Sub

        Public Sub Redo()
            If Not CanRedo() Then Return
            Dim e As IGoUndoableEdit = EditToRedo
            myApplying = True
            Try
                e.Redo()
            Finally
                myApplying = False
            End Try
            myIndex += 1
        End Sub
    End Class

End Namespace
