''' <summary>
''' Dynamic Array Class.
''' Used to store unknown numbers of data like iteratioon numbers, source pipe numbers, 
''' transient observation points in each pipe,that might occur when doing steady, or
''' any other type of array data.
''' </summary>
''' <remarks></remarks>
Friend Class CDynArray
    ''' <summary>
    ''' One-based growable list with a parallel second value per element. Slot 0 of both arrays is
    ''' never used.
    ''' </summary>
    Friend Tag As String        'Not used
    Friend Reference As Integer 'Not used

    Private mvarNumElements As Integer              'Local copy
    ''' <summary>
    ''' AddElement and RemoveElement resize both arrays together, keeping their upper bounds equal
    ''' to mvarNumElements.
    ''' </summary>
    Private mvarElement() As Object                 'The actual data.
    Private mvarSecondElement() As Object           'Optional second data array value

    ''' <summary>
    ''' Add new element to the data array.
    ''' Used to add new data like to a Dynamic array.
    ''' </summary>
    ''' <param name="Value">Value added.</param>
    ''' <param name="Position">Position of the added data. If Position is -1 or larger than the array size,
    '''     it is added to the end of the array. If Position is -2, it is inserted in sorted order
    '''     (and not added if the value already exists).
    '''     If the Position is given an index, the array data following the index shifts down.</param>
    ''' <returns>Index of added data; 0 if not added.</returns>
    ''' <remarks>
    '''     OPERATION:  Adds the new element to array, by assigning array
    '''                 value in the position above the new position to the existing value below 
    '''                 The same procedure is done for <c>mvarSecondElement</c>
    ''' </remarks>
    Friend Function AddElement(Optional ByRef Value As Object = 0, Optional ByRef Position As Integer = -1) As Integer
        Dim Index As Integer        'Iterator
        Dim InsertIndex As Integer  'index of added data

        If EXE_Mode Then
            On Error Resume Next
        End If

        ' Scans from the end, so the sorted result only holds if the elements are already
        ' ascending. With [2,5,9], adding 6 stops at 5 and inserts at 3. Adding 5 returns 0 and
        ' adds nothing. Adding 1 goes to index 1.
        Select Case Position
            Case -2                             'Find a position to sort to
                InsertIndex = -1
                For Index = mvarNumElements To 1 Step -1
                    ' Value and elements are Object, so this comparison is late bound and follows
                    ' VB's Object comparison rules.
                    If Value > mvarElement(Index) Then
                        InsertIndex = Index + 1
                        Exit For
                    ElseIf Value = mvarElement(Index) Then
                        'already exists, don't add it
                        InsertIndex = 0
                        Exit For
                    End If
                Next
                If InsertIndex = -1 Then
                    'smaller than all elements, put it at the start of the list
                    InsertIndex = 1
                End If
            Case -1                             'default (add to the end of array)
                InsertIndex = mvarNumElements + 1
            Case Else
                InsertIndex = Position
        End Select
        'Validity Check, insertion index must be within 1 to mvarNumElement + 1 
        If InsertIndex > mvarNumElements + 1 Then
            InsertIndex = mvarNumElements + 1
        ElseIf InsertIndex < 0 Then
            InsertIndex = 1
        End If
        'Add the element
        If InsertIndex > 0 Then
            mvarNumElements += 1
            'Reserve the required space
            ReDim Preserve mvarElement(mvarNumElements)
            ReDim Preserve mvarSecondElement(mvarNumElements)

            ' Runs top-down so each value is moved before its slot is overwritten.
            For Index = mvarNumElements - 1 To InsertIndex Step -1
                mvarElement(Index + 1) = mvarElement(Index)
                mvarSecondElement(Index + 1) = mvarSecondElement(Index)
            Next Index
            'Assign the given value on the added element location
            mvarElement(InsertIndex) = Value
            mvarSecondElement(InsertIndex) = Nothing
        End If
        Return InsertIndex

    End Function
    Friend Sub ClearAllElements()
        mvarNumElements = 0
        mvarElement = Nothing
        mvarSecondElement = Nothing
    End Sub

    ''' <summary>
    ''' Copies one array(<c>Object</c>) to another.
    ''' </summary>
    ''' <param name="OtherArray">Data array.</param>
    ''' <remarks></remarks>
    Friend Sub CopyArrayFrom(ByRef OtherArray As CDynArray)
        Dim Index As Integer            'Iterator

        If EXE_Mode Then
            On Error Resume Next
        End If

        Call ClearAllElements()
        With OtherArray
            For Index = 1 To .NumElements
                Call AddElement(.Element(Index))
                ' Relies on AddElement appending at Index, which holds because the list was just
                ' cleared and the default position is -1.
                mvarSecondElement(Index) = .SecondElement(Index)
            Next
        End With
    End Sub

    ''' <summary>
    ''' ElementType 1 writes text through RemoveFluidComma, 2 writes ToSTR and 3 writes
    ''' CDecimalWrite of ToSTR. With IncludeCount and elements a, b, c the result is "3,a,b,c". With
    ''' no elements it is "0,".
    ''' </summary>
    Friend Function BuildDataString(ByRef ElementType As Integer, Optional ByRef IncludeCount As Boolean = False) As String
        Dim Index As Integer    'iterator
        Dim Element As String   'Element
        Dim DataBuilder As String = ""


        For Index = 1 To mvarNumElements
            Select Case ElementType
                Case 1
                    Element = CStr(mvarElement(Index))
                    Element = RemoveFluidComma(Element)
                Case 2
                    Element = ToSTR(mvarElement(Index))
                Case 3
                    Element = CDecimalWrite(ToSTR(mvarElement(Index)))
            End Select
            If Index = 1 Then
                DataBuilder = Element
            Else
                DataBuilder &= "," & Element
            End If
        Next Index
        If IncludeCount = True Then
            DataBuilder = ToSTR(mvarNumElements) & "," & DataBuilder
        End If

        Return DataBuilder
    End Function

    ''' <summary>
    ''' Get the element in the position specified by the index(<c>Object</c>).
    ''' </summary>
    ''' <param name="Index">Array Index; must be positive and not more than the defined number of elements.</param>
    ''' <value>Array Element.</value>
    ''' <returns>Array Element; Nothing if the index is zero or higher than the defined number of elements.</returns>
    ''' <remarks></remarks>
    Default Friend Property Element(ByVal Index As Integer) As Object
        Get
            If EXE_Mode Then
                On Error Resume Next
            End If

            If (Index > 0) And (Index <= mvarNumElements) Then
                Element = mvarElement(Index)
            End If
        End Get
        Set(ByVal Value As Object)
            If EXE_Mode Then
                On Error Resume Next
            End If

            If (Index > 0) And (Index <= mvarNumElements) Then
                mvarElement(Index) = Value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Get/Set Second Element in the position indicated by the index.
    ''' </summary>
    ''' <param name="Index"></param>
    ''' <returns>Return the value at that index (Object) or (Nothing if index out of bound).</returns>
    ''' <remarks>
    '''     VALIDITY CHECKING: index must be more than zero and not more than the number of elements.
    ''' </remarks>
    Friend Property SecondElement(ByVal Index As Integer) As Object
        Get
            If EXE_Mode Then
                On Error Resume Next
            End If

            If (Index > 0) And (Index <= mvarNumElements) Then
                SecondElement = mvarSecondElement(Index)
            End If
        End Get
        Set(ByVal Value As Object)
            If EXE_Mode Then
                On Error Resume Next
            End If

            If (Index > 0) And (Index <= mvarNumElements) Then
                mvarSecondElement(Index) = Value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Get the number of elements in the array.(<c>Integer</c>).
    ''' </summary>
    ''' <value></value>
    ''' <returns>Number of current elements in the array.</returns>
    ''' <remarks></remarks>
    Friend ReadOnly Property NumElements() As Integer
        Get
            NumElements = mvarNumElements
        End Get
    End Property

    ''' <summary>
    ''' Get the index of the element with the given value.
    ''' </summary>
    ''' <param name="Value">Element Value.</param>
    ''' <returns>The index of the element to be found; 0 if not found.</returns>
    ''' <remarks></remarks>
    Friend Function GetElementIndex(ByRef Value As Object) As Integer
        Dim Index As Integer        'Iterator

        If EXE_Mode Then
            On Error Resume Next
        End If
        'Search for the value of element to be found
        For Index = 1 To mvarNumElements
            If mvarElement(Index) = Value Then
                GetElementIndex = Index
                Exit Function
            End If
        Next
        GetElementIndex = 0
    End Function

    ''' <summary>
    ''' Remove the element pointed by the index.
    ''' </summary>
    ''' <param name="Index">Element index.</param>
    ''' <remarks>
    '''     OPERATION:  1. Move each following array value up to fill the space of the removed one
    '''                 2. Shorten the array by one.
    '''     The same procedure is done for <c>mvarSecondElement</c>
    ''' </remarks>
    Friend Sub RemoveElement(ByRef Index As Integer)
        Dim TempIndex As Integer    'Iterator

        If EXE_Mode Then
            On Error Resume Next
        End If
        'Validity check, index > 0 and index <= number of elements
        If (Index > 0) And (Index <= mvarNumElements) Then
            'Move the following values up to fill the gap
            For TempIndex = Index + 1 To mvarNumElements
                mvarElement(TempIndex - 1) = mvarElement(TempIndex)
                mvarSecondElement(TempIndex - 1) = mvarSecondElement(TempIndex)
            Next
            mvarNumElements = mvarNumElements - 1
            'ReDim the array to shorten the array by 1 element
            ReDim Preserve mvarElement(mvarNumElements)
            ReDim Preserve mvarSecondElement(mvarNumElements)
        End If
    End Sub

    Private Sub Class_Initialize_Renamed()
        mvarNumElements = 0
    End Sub

    Friend Sub New()
        MyBase.New()
        Call Class_Initialize_Renamed()
    End Sub
    Private Sub Class_Terminate_Renamed()
        mvarElement = Nothing
        mvarSecondElement = Nothing
    End Sub
    Protected Overrides Sub Finalize()
        Call Class_Terminate_Renamed()
        MyBase.Finalize()
    End Sub
End Class
