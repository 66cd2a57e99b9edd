' Stand-in for C1FlexGrid of ComponentOne FlexGrid for WinForms (C1.Win.C1FlexGrid): the grid with
' the object model (Rows and Cols collections of Row and Column objects) over the C1FlexGridBase engine.
Namespace C1.Win.C1FlexGrid

    Public Class C1FlexGrid
        Inherits C1FlexGridBase

        Private ReadOnly _rowCollection As RowCollection
        Private ReadOnly _colCollection As ColumnCollection

        Public Sub New()
            _rowCollection = New RowCollection(Me)
            _colCollection = New ColumnCollection(Me)
        End Sub

        Public ReadOnly Property Rows As RowCollection
            Get
                Return _rowCollection
            End Get
        End Property

        Public ReadOnly Property Cols As ColumnCollection
            Get
                Return _colCollection
            End Get
        End Property

    End Class

End Namespace
