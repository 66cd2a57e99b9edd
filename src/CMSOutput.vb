' Keeps a 1-based table of grid rows as parallel arrays: object index, current-scenario object
' index, tag, scenario index, output scenario index, display text and object type index.
' AddGridItem grows every array together and writes each new row at position NumItems, so element
' 0 is never filled. Indexed read-only properties return one field of a row. ReOrderGridInfo
' permutes all arrays with a row map, GetRowFromTag searches by tag and scenario, and ClearAll
' empties everything. Every array must stay the same length, so a new field has to be handled in
' each of these methods.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Friend Class CMSOutput

    Friend GridType As COMPDATA.objtypesEnum

    ''' <summary>
    ''' Holds both the row count and the highest used index; each array's upper bound equals this
    ''' value.
    ''' </summary>
    Private mvarNumItems As Integer
    Private mvarObjIndex() As Integer
    Private mvarCurrentScenObjIndex() As Integer
    Private mvarObjTag() As Integer
    Private mvarScenIndex() As Integer
    Private mvarMSOutScenIndex() As Integer
    Private mvarDispText() As String

    ' Mod 1.8.1
    Private mvarObjTypeIndex() As Integer

    ''' <summary>
    ''' The ByRef arguments are only read, so the caller's variables are left unchanged. After two
    ''' calls, each array spans 0..2, with the rows at 1 and 2.
    ''' </summary>
    Friend Sub AddGridItem(ByRef LocalObjIndex As Integer, ByRef LocalCurrentScenarioObjIndex As Integer, ByRef LocalTag As Integer, ByRef LocalScenIndex As Integer, ByRef LocalMSOutScenIndex As Integer, ByRef LocalDispText As String, Optional ByRef LocalObjTypeIndex As Integer = 0)
        ' When EXE_Mode is true, a failing statement is skipped and the rest still runs; otherwise
        ' the error goes to the caller.
        If EXE_Mode Then On Error Resume Next
        ' The count is raised before the ReDim Preserve calls, so each array is extended to the
        ' new row number while earlier rows keep their values.
        mvarNumItems = mvarNumItems + 1
        ReDim Preserve mvarObjIndex(mvarNumItems)
        ReDim Preserve mvarCurrentScenObjIndex(mvarNumItems)
        ReDim Preserve mvarObjTag(mvarNumItems)
        ReDim Preserve mvarScenIndex(mvarNumItems)
        ReDim Preserve mvarMSOutScenIndex(mvarNumItems)
        ReDim Preserve mvarDispText(mvarNumItems)
        ' Mod 1.8.1
        ReDim Preserve mvarObjTypeIndex(mvarNumItems)

        mvarObjIndex(mvarNumItems) = LocalObjIndex
        mvarCurrentScenObjIndex(mvarNumItems) = LocalCurrentScenarioObjIndex
        mvarObjTag(mvarNumItems) = LocalTag
        mvarScenIndex(mvarNumItems) = LocalScenIndex
        mvarMSOutScenIndex(mvarNumItems) = LocalMSOutScenIndex
        mvarDispText(mvarNumItems) = LocalDispText
        ' Mod 1.8.1
        mvarObjTypeIndex(mvarNumItems) = LocalObjTypeIndex
    End Sub

    ''' <summary>
    ''' Once the count is 0, every getter returns its default. The next AddGridItem builds fresh
    ''' arrays from Nothing.
    ''' </summary>
    Friend Sub ClearAll()
        mvarNumItems = 0
        mvarObjIndex = Nothing
        mvarCurrentScenObjIndex = Nothing
        mvarObjTag = Nothing
        mvarScenIndex = Nothing
        mvarMSOutScenIndex = Nothing
        mvarDispText = Nothing
        ' Mod 1.8.1
        mvarObjTypeIndex = Nothing
    End Sub

    ''' <summary>
    ''' Scans rows from 1 upward and returns the first row whose tag and scenario both match, or 0
    ''' when none does. Because rows start at 1, 0 cannot be mistaken for a real row. Example: with
    ''' tags 5,7,5 and scenarios 1,1,2, asking for tag 5 in scenario 2 gives 3.
    ''' </summary>
    Friend Function GetRowFromTag(ByRef FindTag As Integer, ByRef InScenario As Integer) As Integer
        If EXE_Mode Then On Error Resume Next
        Dim i As Integer
        GetRowFromTag = 0
        For i = 1 To mvarNumItems
            If mvarObjTag(i) = FindTag Then
                If mvarScenIndex(i) = InScenario Then
                    GetRowFromTag = i
                    Exit For
                End If
            End If
        Next i
    End Function

    Friend ReadOnly Property NumItems() As Integer
        Get
            NumItems = mvarNumItems
        End Get
    End Property

    ''' <summary>
    ''' As the default property, obj(i) returns this value. An index outside 1..NumItems returns 0
    ''' instead of raising an error.
    ''' </summary>
    Default Friend ReadOnly Property ObjIndex(ByVal Index As Integer) As Integer
        Get
            If Index > 0 And Index <= mvarNumItems Then
                ObjIndex = mvarObjIndex(Index)
            End If
        End Get
    End Property

    Friend ReadOnly Property CurrentScenarioObjIndex(ByVal Index As Integer) As Integer
        Get
            If Index > 0 And Index <= mvarNumItems Then
                CurrentScenarioObjIndex = mvarCurrentScenObjIndex(Index)
            End If
        End Get
    End Property

    Friend ReadOnly Property ObjTag(ByVal Index As Integer) As Integer
        Get
            If Index > 0 And Index <= mvarNumItems Then
                ObjTag = mvarObjTag(Index)
            End If
        End Get
    End Property

    Friend ReadOnly Property ScenIndex(ByVal Index As Integer) As Integer
        Get
            If Index > 0 And Index <= mvarNumItems Then
                ScenIndex = mvarScenIndex(Index)
            End If
        End Get
    End Property

    Friend ReadOnly Property MSOutScenIndex(ByVal Index As Integer) As Integer
        Get
            If Index > 0 And Index <= mvarNumItems Then
                MSOutScenIndex = mvarMSOutScenIndex(Index)
            End If
        End Get
    End Property

    ''' <summary>
    ''' An index outside 1..NumItems returns Nothing.
    ''' </summary>
    Friend ReadOnly Property DispText(ByVal Index As Integer) As String
        Get
            If Index > 0 And Index <= mvarNumItems Then
                DispText = mvarDispText(Index)
            End If
        End Get
    End Property

    Friend ReadOnly Property ObjTypeIndex(ByVal Index As Integer) As Integer
        Get
            If Index > 0 And Index <= mvarNumItems Then
                ObjTypeIndex = mvarObjTypeIndex(Index)
            End If
        End Get
    End Property

    ''' <summary>
    ''' RefRowIndex(i) is the old row number that becomes new row i. It needs entries 1..NumItems,
    ''' each in that range. Example: old rows A,B,C with map 3,1,2 become C,A,B. A repeated value
    ''' copies one row twice and drops another.
    ''' </summary>
    Friend Sub ReOrderGridInfo(ByRef RefRowIndex() As Integer)
        If EXE_Mode Then On Error Resume Next
        Dim TempObjIndex() As Integer
        Dim TempCurrentScenObjIndex() As Integer
        Dim TempObjTag() As Integer
        Dim TempScenIndex() As Integer
        Dim TempMSOutScenIndex() As Integer
        Dim TempDispText() As String
        ' Mod 1.8.1
        Dim TempObjTypeIndex() As Integer
        Dim i As Integer

        ' Zero or one row leaves nothing to reorder, and the arrays may still be Nothing.
        If mvarNumItems <= 1 Then Exit Sub

        ReDim TempObjIndex(mvarNumItems)
        ReDim TempCurrentScenObjIndex(mvarNumItems)
        ReDim TempObjTag(mvarNumItems)
        ReDim TempScenIndex(mvarNumItems)
        ReDim TempMSOutScenIndex(mvarNumItems)
        ReDim TempDispText(mvarNumItems)
        ' Mod 1.8.1
        ReDim TempObjTypeIndex(mvarNumItems)

        ' All rows are copied first, because rewriting in place would overwrite rows that later
        ' map entries still need to read.
        For i = 1 To mvarNumItems
            TempObjIndex(i) = mvarObjIndex(i)
            TempCurrentScenObjIndex(i) = mvarCurrentScenObjIndex(i)
            TempObjTag(i) = mvarObjTag(i)
            TempScenIndex(i) = mvarScenIndex(i)
            TempMSOutScenIndex(i) = mvarMSOutScenIndex(i)
            TempDispText(i) = mvarDispText(i)
            ' Mod 1.8.1
            TempObjTypeIndex(i) = mvarObjTypeIndex(i)
        Next i

        For i = 1 To mvarNumItems
            mvarObjIndex(i) = TempObjIndex(RefRowIndex(i))
            mvarCurrentScenObjIndex(i) = TempCurrentScenObjIndex(RefRowIndex(i))
            mvarObjTag(i) = TempObjTag(RefRowIndex(i))
            mvarScenIndex(i) = TempScenIndex(RefRowIndex(i))
            mvarMSOutScenIndex(i) = TempMSOutScenIndex(RefRowIndex(i))
            mvarDispText(i) = TempDispText(RefRowIndex(i))
            ' Mod 1.8.1
            mvarObjTypeIndex(i) = TempObjTypeIndex(RefRowIndex(i))
        Next i

    End Sub

    Private Sub Class_Initialize_Renamed()
        mvarNumItems = 0
    End Sub

    Friend Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub

    Private Sub Class_Terminate_Renamed()
        Call Me.ClearAll()
    End Sub

    'UPGRADE_NOTE: Class_Terminate se actualizó a Class_Terminate_Renamed. Haga clic aquí para obtener más información: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
    Protected Overrides Sub Finalize()
        ' Runs when the object is garbage collected: it clears the table, then calls the base
        ' finalizer.
        Class_Terminate_Renamed()
        MyBase.Finalize()
    End Sub
End Class
