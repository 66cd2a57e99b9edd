' Stand-in for DevExpress.XtraTreeList.Columns (TreeListColumn, TreeListColumnCollection and the
' column options). A column names a field of the nodes
' (FieldName), has a caption, a width, an order among the visible columns (VisibleIndex) and an
' optional editor (ColumnEdit) used when its cells are edited.
Imports System.ComponentModel
Imports DevExpress.Utils

Namespace DevExpress.XtraTreeList.Columns

    ''' <summary>
    ''' Of these options this stub reads only AllowEdit, ReadOnly and AllowFocus, and only to decide
    ''' whether TreeList opens an in-place editor. The other options are stored and ignored, as are
    ''' the column's ShowButtonMode, FilterMode and OptionsFilter. DevExpress drives sorting, column
    ''' moving and sizing, filtering and the customization form from these settings, and this stub
    ''' has none of those features.
    ''' </summary>
    Public Class OptionsColumn
        Public Property AllowEdit As Boolean = True
        Public Property AllowFocus As Boolean = True
        Public Property AllowMove As Boolean = True
        Public Property AllowMoveToCustomizationForm As Boolean = True
        Public Property AllowSize As Boolean = True
        Public Property FixedWidth As Boolean
        Public Property AllowSort As Boolean = True
        Public Property [ReadOnly] As Boolean
        Public Property ShowInCustomizationForm As Boolean = True
        Public Property ShowInExpressionEditor As Boolean = True
    End Class

    Public Class OptionsColumnFilter
        Public Property AllowFilter As Boolean = True
    End Class

    ''' <summary>A column of a TreeList.</summary>
    <ToolboxItem(False), DesignTimeVisible(False)>
    Public Class TreeListColumn
        Inherits Component

        Friend Owner As TreeList
        Friend AbsoluteIndexValue As Integer = -1
        Private _caption As String = ""
        Private _fieldName As String = ""
        Private _visible As Boolean
        Private _visibleIndex As Integer = -1
        Private _width As Integer = 75
        Private _minWidth As Integer = 20
        Private _columnEdit As DevExpress.XtraEditors.Repository.RepositoryItem
        Private ReadOnly _appearanceCell As New AppearanceObject()

        Public Sub New()
            AddHandler _appearanceCell.Changed, Sub() Owner?.Invalidate()
        End Sub

        Public Property Name As String = ""

        Public Property Caption As String
            Get
                Return _caption
            End Get
            Set(value As String)
                _caption = If(value, "")
                Owner?.RefreshView()
            End Set
        End Property

        ''' <summary>The node field the column shows.</summary>
        Public Property FieldName As String
            Get
                Return _fieldName
            End Get
            Set(value As String)
                _fieldName = If(value, "")
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                If _visible = value Then Return
                _visible = value
                If value AndAlso _visibleIndex < 0 AndAlso Owner IsNot Nothing Then
                    _visibleIndex = Owner.Columns.Where(Function(c) c.Visible AndAlso c IsNot Me).Select(Function(c) c.VisibleIndex).DefaultIfEmpty(-1).Max() + 1
                ElseIf Not value Then
                    _visibleIndex = -1
                End If
                Owner?.RefreshView()
            End Set
        End Property

        ''' <summary>Position among the visible columns; -1 hides the column.</summary>
        Public Property VisibleIndex As Integer
            Get
                Return _visibleIndex
            End Get
            Set(value As Integer)
                _visibleIndex = value
                _visible = value >= 0
                Owner?.RefreshView()
            End Set
        End Property

        Public Property Width As Integer
            Get
                Return _width
            End Get
            Set(value As Integer)
                _width = Math.Max(_minWidth, value)
                Owner?.RefreshView()
            End Set
        End Property

        Public Property MinWidth As Integer
            Get
                Return _minWidth
            End Get
            Set(value As Integer)
                _minWidth = Math.Max(0, value)
                If _width < _minWidth Then _width = _minWidth
                Owner?.RefreshView()
            End Set
        End Property

        ''' <summary>The editor used for this column's cells (a text editor when none is set).</summary>
        Public Property ColumnEdit As DevExpress.XtraEditors.Repository.RepositoryItem
            Get
                Return _columnEdit
            End Get
            Set(value As DevExpress.XtraEditors.Repository.RepositoryItem)
                _columnEdit = value
            End Set
        End Property

        ''' <summary>When the cell's editor button is shown.</summary>
        Public Property ShowButtonMode As ShowButtonModeEnum = ShowButtonModeEnum.Default

        ''' <summary>Whether filtering compares values or display texts.</summary>
        Public Property FilterMode As DevExpress.XtraGrid.ColumnFilterMode = DevExpress.XtraGrid.ColumnFilterMode.Value

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property AppearanceCell As AppearanceObject
            Get
                Return _appearanceCell
            End Get
        End Property

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property OptionsColumn As New OptionsColumn()

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property OptionsFilter As New OptionsColumnFilter()

        ''' <summary>Place of the column in the Columns collection (its index into node values).</summary>
        Public ReadOnly Property AbsoluteIndex As Integer
            Get
                Return AbsoluteIndexValue
            End Get
        End Property

        ''' <summary>Left edge and width of the column as last laid out.</summary>
        Friend LayoutLeft As Integer
        Friend LayoutWidth As Integer

        Public Overrides Function ToString() As String
            Return If(_caption.Length > 0, _caption, _fieldName)
        End Function
    End Class

    Public Class TreeListColumnCollection
        Inherits System.Collections.ObjectModel.Collection(Of TreeListColumn)

        Private ReadOnly _owner As TreeList

        Friend Sub New(owner As TreeList)
            _owner = owner
        End Sub

        Public Sub AddRange(columns As TreeListColumn())
            If columns Is Nothing Then Return
            For Each c In columns
                Add(c)
            Next
        End Sub

        ''' <summary>Adds a visible column showing the named field (also its caption).</summary>
        Public Function AddVisible(fieldName As String) As TreeListColumn
            Dim c As New TreeListColumn() With {.FieldName = fieldName, .Caption = fieldName, .Name = "col" & fieldName}
            Add(c)
            c.Visible = True
            Return c
        End Function

        Public Overloads ReadOnly Property Item(fieldName As String) As TreeListColumn
            Get
                Return Me.FirstOrDefault(Function(c) String.Equals(c.FieldName, fieldName, StringComparison.OrdinalIgnoreCase))
            End Get
        End Property

        Protected Overrides Sub InsertItem(index As Integer, item As TreeListColumn)
            If Contains(item) Then Return
            MyBase.InsertItem(index, item)
            item.Owner = _owner
            Renumber()
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            Dim c = Me(index)
            MyBase.RemoveItem(index)
            c.Owner = Nothing
            c.AbsoluteIndexValue = -1
            Renumber()
        End Sub

        Protected Overrides Sub ClearItems()
            For Each c In Me
                c.Owner = Nothing
                c.AbsoluteIndexValue = -1
            Next
            MyBase.ClearItems()
            _owner.RefreshView()
        End Sub

        Private Sub Renumber()
            For i = 0 To Count - 1
                Me(i).AbsoluteIndexValue = i
            Next
            _owner.RefreshView()
        End Sub
    End Class

End Namespace
