' Provides in-place bubble sorts over 1-based arrays, several of which give one or two companion
' arrays the same swaps as the key array so that rows stay aligned. It also has helpers that build
' lists of pipe or junction indices, sort them by object number, and read names, types and tags
' back from those lists. SortedObjects gathers numbers and indices for the chosen object set and
' passes them to Sort_Integer_Array_With_IntegerData. The three Get functions then decode each
' resulting index: a positive value is a live object position, and a negative value points into a
' tag register. Every sort leaves element 0 untouched and stops early after a pass with no swaps,
' and a ListView comparer class at the end orders list rows by one column's text.
Option Strict Off
Option Explicit On
Imports System
Module CommonSort

    ''' <summary>
    ''' Selects which objects SortedObjects collects: every object, the workspace selection, a list
    ''' the caller supplies, junctions of one type, or every tag-registry entry, including entries
    ''' absent from the current scenario.
    ''' </summary>
    Friend Enum sortsetEnum
        sortsetAll = 0
        sortsetWSSelect = 1
        sortsetUser = 2
        sortsetJctType = 3
        sortsetTagRegistry = 4
    End Enum

    ''' <summary>
    ''' Bubble sort over elements 1 to ArraySize that swaps whenever the later value is larger, so
    ''' larger values rise toward index 1 and the array ends largest-first. Ref_Key and Ref_String
    ''' receive the same swaps, so row k of all three arrays stays together. For example, 2, 5, 3
    ''' ends as 5, 3, 2. Equal values are never swapped, so they keep their original order.
    ''' </summary>
    Friend Sub SortSingleArrayAscendingWithStringAndIntegerData( _
    ByRef SortArray() As Single, _
    ByRef Ref_String() As String, ByRef Ref_Key() As Integer, _
    ByVal ArraySize As Integer)
        Dim i As Integer
        Dim j As Integer
        Dim Changes As Boolean

        For i = 1 To ArraySize
            Changes = False
            ' Scans from the end down to i+1, carrying the winning value of elements i..ArraySize
            ' into position i. Because j-1 never drops below 1, index 0 is never read or moved.
            For j = ArraySize To i + 1 Step -1
                If SortArray(j) > SortArray(j - 1) Then
                    SwapSingle(SortArray(j), SortArray(j - 1))
                    SwapIntegers(Ref_Key(j), Ref_Key(j - 1))
                    SwapStrings(Ref_String(j), Ref_String(j - 1))
                    Changes = True
                End If
            Next j
            ' A pass without swaps means the rest of the range is already ordered, so the
            ' remaining passes are skipped.
            If Changes = False Then Exit For
        Next i
    End Sub
    ''' <summary>
    ''' Orders A(1..Size) by magnitude, smallest first, while each element keeps its sign; for
    ''' example, -5, 2, -1 becomes -1, 2, -5. Ties in magnitude, such as 3 and -3, keep their
    ''' original order because only a strict less-than triggers a swap.
    ''' </summary>
    Friend Sub Sort_ArrayAbsolute(ByRef A() As Integer, ByRef Size As Integer)
        Dim k As Integer
        Dim i As Integer
        Dim j As Integer
        '******************************************************************
        ' Sort the elements of the array A in ascending order.
        ' Size is the Number of elements in the array A.
        '******************************************************************
        If EXE_Mode Then On Error Resume Next
        ' When EXE_Mode is set, the On Error Resume Next above makes any runtime error, such as an
        ' index beyond the array's upper bound, continue at the next statement instead of raising.
        ' A Size of 0 or less skips the loop entirely.
        For k = 1 To Size
            j = 0
            For i = Size To k + 1 Step -1
                If Math.Abs(A(i)) < Math.Abs(A(i - 1)) Then
                    SwapIntegers(A(i), A(i - 1))
                    j = 1
                End If
            Next i
            ' j serves only as the swap flag for this pass.
            If j = 0 Then Exit For
        Next k
    End Sub

    ''' <summary>
    ''' Ascending bubble sort of A(1..Size) that applies each swap to B as well, keeping the pairs
    ''' aligned. With SortByAbsValue the comparison uses magnitudes, and otherwise signed values.
    ''' Example: A = 3, 1, 2 with B = 30, 10, 20. Pass 1 swaps positions 2 and 1, giving 1, 3, 2.
    ''' Pass 2 swaps positions 3 and 2, giving 1, 2, 3 and B = 10, 20, 30. Pass 3 has no inner steps
    ''' and exits.
    ''' </summary>
    Friend Sub Sort_Integer_Array_With_IntegerData(ByRef A() As Integer, ByRef B() As Integer, ByRef Size As Integer, Optional ByVal SortByAbsValue As Boolean = False)
        Dim k As Integer
        Dim i As Integer
        Dim j As Integer
        '******************************************************************
        ' Sort the elements of the array A in ascending order.
        ' Size is the Number of elements in the array A.
        '******************************************************************
        If EXE_Mode Then On Error Resume Next
        For k = 1 To Size
            j = 0
            For i = Size To k + 1 Step -1
                ' The flag is checked on every comparison, but it cannot change during a call, so
                ' one mode applies to the whole sort.
                If SortByAbsValue Then
                    If Math.Abs(A(i)) < Math.Abs(A(i - 1)) Then
                        SwapIntegers(A(i), A(i - 1))
                        SwapIntegers(B(i), B(i - 1))
                        j = 1
                    End If
                Else
                    If A(i) < A(i - 1) Then
                        SwapIntegers(A(i), A(i - 1))
                        SwapIntegers(B(i), B(i - 1))
                        j = 1
                    End If
                End If
            Next i
            If j = 0 Then Exit For
        Next k
    End Sub

    ''' <summary>
    ''' Ascending in-place sort of A(1..Size) using the string &lt; operator, whose ordering follows
    ''' the project's Option Compare setting. Under Visual Basic string comparison, a Nothing
    ''' element compares as an empty string.
    ''' </summary>
    Friend Sub Sort_String_Array(ByRef A() As String, ByRef Size As Integer)
        Dim k As Integer
        Dim i As Integer
        Dim j As Integer
        Dim X As String
        '******************************************************************
        ' Sort the elements of the array A in ascending order.
        ' Size is the Number of elements in the array A.
        '******************************************************************
        If EXE_Mode Then On Error Resume Next
        For k = 1 To Size
            j = 0
            For i = Size To k + 1 Step -1
                If A(i) < A(i - 1) Then
                    ' X holds the later string while the pair is exchanged.
                    X = A(i)
                    A(i) = A(i - 1)
                    A(i - 1) = X
                    j = 1
                End If
            Next i
            If j = 0 Then Exit For
        Next k
    End Sub

    ''' <summary>
    ''' Ascending string sort of AString(1..Size) that puts BLong through the same exchanges, so
    ''' BLong(k) still describes AString(k) afterwards.
    ''' </summary>
    Friend Sub Sort_String_Array_With_LongData(ByRef AString() As String, ByRef BLong() As Integer, ByRef Size As Integer)
        Dim k As Integer
        Dim i As Integer
        Dim j As Integer
        Dim X As String
        Dim Y As Integer
        '******************************************************************
        ' Sort the elements of the array A in ascending order.
        ' Size is the Number of elements in the array A.
        '******************************************************************
        If EXE_Mode Then On Error Resume Next
        For k = 1 To Size
            j = 0
            For i = Size To k + 1 Step -1
                If AString(i) < AString(i - 1) Then
                    X = AString(i)
                    AString(i) = AString(i - 1)
                    AString(i - 1) = X
                    Y = BLong(i)
                    BLong(i) = BLong(i - 1)
                    BLong(i - 1) = Y
                    j = 1
                End If
            Next i
            If j = 0 Then Exit For
        Next k
    End Sub

    ''' <summary>
    ''' Same algorithm as Sort_String_Array_With_LongData; BInteger is permuted together with
    ''' AString, so each pair stays matched.
    ''' </summary>
    Friend Sub Sort_String_Array_With_IntegerData(ByRef AString() As String, ByRef BInteger() As Integer, ByRef Size As Integer)
        Dim k As Integer
        Dim i As Integer
        Dim j As Integer
        Dim X As String
        Dim Y As Integer
        '******************************************************************
        ' Sort the elements of the array A in ascending order.
        ' Size is the Number of elements in the array A.
        '******************************************************************
        If EXE_Mode Then On Error Resume Next
        For k = 1 To Size
            j = 0
            For i = Size To k + 1 Step -1
                If AString(i) < AString(i - 1) Then
                    X = AString(i)
                    AString(i) = AString(i - 1)
                    AString(i - 1) = X
                    Y = BInteger(i)
                    BInteger(i) = BInteger(i - 1)
                    BInteger(i - 1) = Y
                    j = 1
                End If
            Next i
            If j = 0 Then Exit For
        Next k
    End Sub

    ' Rev. 18-April-2001 - removed Hungarian notation
    Friend Sub SortSingleArrayWithIntegerAscending(ByRef SortArray() As Single, ByRef Ref_Key() As Integer, ByVal ArraySize As Integer)
        ' Swaps whenever the later value is larger, so SortArray(1..ArraySize) ends largest-first,
        ' with Ref_Key permuted alongside. For 1.5, 4.0, 2.5 the result is 4.0, 2.5, 1.5.
        Dim i As Integer
        Dim j As Integer
        Dim Changes As Boolean

        For i = 1 To ArraySize
            Changes = False
            For j = ArraySize To i + 1 Step -1
                If SortArray(j) > SortArray(j - 1) Then
                    SwapSingle(SortArray(j), SortArray(j - 1))
                    SwapIntegers(Ref_Key(j), Ref_Key(j - 1))
                    Changes = True
                End If
            Next j
            If Changes = False Then Exit For
        Next i

    End Sub

    ''' <summary>
    ''' Swaps whenever the later value is smaller, so SortArray(1..ArraySize) ends smallest-first,
    ''' the opposite order to SortSingleArrayWithIntegerAscending. Ref_Key follows every swap.
    ''' </summary>
    Friend Sub SortSingleArrayWithIntegerDescending(ByRef SortArray() As Single, ByRef Ref_Key() As Integer, ByVal ArraySize As Integer)
        Dim i As Integer
        Dim j As Integer
        Dim Changes As Boolean

        For i = 1 To ArraySize
            Changes = False
            For j = ArraySize To i + 1 Step -1
                If SortArray(j) < SortArray(j - 1) Then
                    SwapSingle(SortArray(j), SortArray(j - 1))
                    SwapIntegers(Ref_Key(j), Ref_Key(j - 1))
                    Changes = True
                End If
            Next j
            If Changes = False Then Exit For
        Next i

    End Sub

    ''' <summary>
    ''' Plain ascending sort of A(1..Size) using signed comparison; Size is passed ByRef but is only
    ''' read.
    ''' </summary>
    Friend Sub Sort_Integer_Array(ByRef A() As Integer, ByRef Size As Integer)
        Dim k As Integer
        Dim i As Integer
        Dim j As Integer
        '******************************************************************
        ' Sort the elements of the array A in ascending order.
        ' Size is the Number of elements in the array A.
        '******************************************************************
        If EXE_Mode Then On Error Resume Next
        For k = 1 To Size
            j = 0
            For i = Size To k + 1 Step -1
                If A(i) < A(i - 1) Then
                    SwapIntegers(A(i), A(i - 1))
                    j = 1
                End If
            Next i
            If j = 0 Then Exit For
        Next k
    End Sub

    ''' <summary>
    ''' Ascending sort keyed on ALong(1..Size). Within each swap, BString is exchanged before ALong;
    ''' the order does not matter because both use the same pair of positions.
    ''' </summary>
    Friend Sub Sort_Long_Array_With_StringData(ByRef ALong() As Integer, ByRef BString() As String, ByRef Size As Integer)
        Dim k As Integer
        Dim i As Integer
        Dim j As Integer
        Dim X As String
        Dim Y As Integer
        '******************************************************************
        ' Sort the elements of the array A in ascending order.
        ' Size is the Number of elements in the array A.
        '******************************************************************
        If EXE_Mode Then On Error Resume Next
        For k = 1 To Size
            j = 0
            For i = Size To k + 1 Step -1
                If ALong(i) < ALong(i - 1) Then
                    X = BString(i)
                    BString(i) = BString(i - 1)
                    BString(i - 1) = X
                    Y = ALong(i)
                    ALong(i) = ALong(i - 1)
                    ALong(i - 1) = Y
                    j = 1
                End If
            Next i
            If j = 0 Then Exit For
        Next k
    End Sub

    ''' <summary>
    ''' The direction is chosen on each comparison from sortType. With sortDescending, a swap
    ''' happens when the later value is smaller, giving smallest-first. With the default
    ''' sortAscending, a swap happens when the later value is larger, giving largest-first. For
    ''' example, 2, 9, 4 becomes 2, 4, 9 under sortDescending and 9, 4, 2 by default.
    ''' </summary>
    Friend Sub Sort_Long_Array(ByRef A() As Integer, ByRef Size As Integer, Optional ByRef sortType As sortEnum = sortEnum.sortAscending)
        Dim k As Integer
        Dim i As Integer
        Dim Changes As Boolean
        '******************************************************************
        ' Sort the elements of the array A in ascending or decending order
        ' Size is the Number of elements in the array A.
        '******************************************************************
        If EXE_Mode Then On Error Resume Next
        For k = 1 To Size
            Changes = False
            For i = Size To k + 1 Step -1
                If sortType = sortEnum.sortDescending Then
                    If A(i) < A(i - 1) Then
                        SwapLongs(A(i), A(i - 1))
                        Changes = True
                    End If
                Else
                    If A(i) > A(i - 1) Then
                        SwapLongs(A(i), A(i - 1))
                        Changes = True
                    End If

                End If
            Next i

            If Not Changes Then Exit For
        Next k

    End Sub


   
    ''' <summary>
    ''' Compares Object elements with late binding, which Option Strict Off allows, so the elements
    ''' must be comparable with each other at run time. Ref_Data is permuted alongside. With
    ''' DecendFlag False, a later larger element moves up and the array ends largest-first. With
    ''' DecendFlag True, a later smaller element moves up and the array ends smallest-first.
    ''' </summary>
    Friend Sub SortGeneralArrayWithData(ByRef SortArray() As Object, ByRef Ref_Data() As Object, ByVal ArraySize As Integer, Optional ByRef DecendFlag As Boolean = False)
        Dim i As Integer
        Dim j As Integer
        Dim Changes As Boolean
        ' TempData serves both the key exchange and the data exchange, so the key swap must finish
        ' before TempData is reused.
        Dim TempData As Object

        For i = 1 To ArraySize
            Changes = False
            For j = ArraySize To i + 1 Step -1
                If Not DecendFlag Then
                    If SortArray(j) > SortArray(j - 1) Then
                        TempData = SortArray(j)
                        SortArray(j) = SortArray(j - 1)
                        SortArray(j - 1) = TempData
                        TempData = Ref_Data(j)
                        Ref_Data(j) = Ref_Data(j - 1)
                        Ref_Data(j - 1) = TempData
                        Changes = True
                    End If
                Else
                    If SortArray(j) < SortArray(j - 1) Then
                        TempData = SortArray(j)
                        SortArray(j) = SortArray(j - 1)
                        SortArray(j - 1) = TempData
                        TempData = Ref_Data(j)
                        Ref_Data(j) = Ref_Data(j - 1)
                        Ref_Data(j - 1) = TempData
                        Changes = True
                    End If
                End If
            Next j
            If Changes = False Then Exit For
        Next i
    End Sub


    ''' <summary>
    ''' Swaps when the later integer is smaller, so SortArray(1..ArraySize) ends smallest-first. The
    ''' paired Ref_Key strings are exchanged through strTemp.
    ''' </summary>
    Friend Sub SortIntegerArrayWithStringDescending(ByRef SortArray() As Integer, ByRef Ref_Key() As String, ByVal ArraySize As Integer)
        Dim i As Integer
        Dim j As Integer
        Dim Changes As Boolean
        Dim strTemp As String

        For i = 1 To ArraySize
            Changes = False
            For j = ArraySize To i + 1 Step -1
                If SortArray(j) < SortArray(j - 1) Then
                    SwapIntegers(SortArray(j), SortArray(j - 1))
                    strTemp = Ref_Key(j)
                    Ref_Key(j) = Ref_Key(j - 1)
                    Ref_Key(j - 1) = strTemp
                    Changes = True
                End If
            Next j
            If Changes = False Then Exit For
        Next i
    End Sub

    ''' <summary>
    ''' Same ordering as SortIntegerArrayWithStringDescending, but with Single keys: smallest-first,
    ''' with the strings carried along.
    ''' </summary>
    Friend Sub SortSingleArrayWithStringDescending(ByRef SortArray() As Single, ByRef Ref_Key() As String, ByVal ArraySize As Integer)
        Dim i As Integer
        Dim j As Integer
        Dim Changes As Boolean
        Dim strTemp As String

        For i = 1 To ArraySize
            Changes = False
            For j = ArraySize To i + 1 Step -1
                If SortArray(j) < SortArray(j - 1) Then
                    SwapSingle(SortArray(j), SortArray(j - 1))
                    strTemp = Ref_Key(j)
                    Ref_Key(j) = Ref_Key(j - 1)
                    Ref_Key(j - 1) = strTemp
                    Changes = True
                End If
            Next j
            If Changes = False Then Exit For
        Next i
    End Sub

    ''' <summary>
    ''' A smaller later string is moved up, so SortArray ends in ascending string order and Ref_Key
    ''' follows each exchange.
    ''' </summary>
    Friend Sub SortStringArrayWithIntegerDescending(ByRef SortArray() As String, ByRef Ref_Key() As Integer, ByVal ArraySize As Integer)
        Dim i As Integer
        Dim j As Integer
        Dim Changes As Boolean
        Dim strTemp As String

        For i = 1 To ArraySize
            Changes = False
            For j = ArraySize To i + 1 Step -1
                If SortArray(j) < SortArray(j - 1) Then
                    strTemp = SortArray(j)
                    SortArray(j) = SortArray(j - 1)
                    SortArray(j - 1) = strTemp
                    SwapIntegers(Ref_Key(j), Ref_Key(j - 1))
                    Changes = True
                End If
            Next j
            If Changes = False Then Exit For
        Next i
    End Sub

    ''' <summary>
    ''' A larger later string is moved up, so SortArray ends in descending string order; for
    ''' example, "b", "c", "a" becomes "c", "b", "a".
    ''' </summary>
    Friend Sub SortStringArrayWithIntegerAscending(ByRef SortArray() As String, ByRef Ref_Key() As Integer, ByVal ArraySize As Integer)
        Dim i As Integer
        Dim j As Integer
        Dim Changes As Boolean
        Dim strTemp As String

        For i = 1 To ArraySize
            Changes = False
            For j = ArraySize To i + 1 Step -1
                If SortArray(j) > SortArray(j - 1) Then
                    strTemp = SortArray(j)
                    SortArray(j) = SortArray(j - 1)
                    SortArray(j - 1) = strTemp
                    SwapIntegers(Ref_Key(j), Ref_Key(j - 1))
                    Changes = True
                End If
            Next j
            If Changes = False Then Exit For
        Next i
    End Sub

    ''' <summary>
    ''' Fills ObjectsIndices(1..NumObjects) with object positions and a parallel ObjectsNumbers with
    ''' each object's number for the requested set. It then sorts both by number, ascending, so the
    ''' indices come out ordered by pipe or junction number. A tag-registry entry whose tag is not
    ''' in the current scenario is stored as -j, the negative of its 1-based list position.
    ''' </summary>
    Friend Sub SortedObjects(ByRef ObjectType As objtypesEnum, ByRef SortSetType As sortsetEnum, ByRef NumObjects As Integer, ByRef ObjectsIndices() As Integer, Optional ByRef JctType As Integer = 0)
        Dim ObjectsNumbers() As Integer
        Dim TagReg As CTagRegister
        Dim i As Integer
        Dim j As Integer

        Select Case ObjectType
            Case objtypesEnum.objtypePipe
                Select Case SortSetType
                    Case sortsetEnum.sortsetAll
                        ' All pipes: positions 1..MaxPipeIndex serve directly as indices. An empty
                        ' set exits before the final sort, leaving ObjectsIndices as the caller
                        ' passed it.
                        NumObjects = MaxPipeIndex

                        If NumObjects = 0 Then Exit Sub
                        ReDim ObjectsIndices(NumObjects)
                        ReDim ObjectsNumbers(NumObjects)
                        For j = 1 To MaxPipeIndex
                            ObjectsNumbers(j) = PipeObj(j).Number
                            ObjectsIndices(j) = j
                        Next j
                    Case sortsetEnum.sortsetWSSelect

                        NumObjects = SelectedObjs.NumSelectedPipes
                        If NumObjects = 0 Then Exit Sub
                        ReDim ObjectsIndices(NumObjects)
                        ReDim ObjectsNumbers(NumObjects)
                        For j = 1 To SelectedObjs.NumSelectedPipes
                            ' GetSelectedPipe(j) yields a pipe position, which is used both to
                            ' read the number and as the stored index.
                            ObjectsNumbers(j) = PipeObj(SelectedObjs.GetSelectedPipe(j)).Number
                            ObjectsIndices(j) = SelectedObjs.GetSelectedPipe(j)
                        Next j
                    Case sortsetEnum.sortsetUser

                        ' The caller has already filled ObjectsIndices and NumObjects, so only the
                        ' numbers are looked up here. Every supplied index must be a valid
                        ' positive pipe position.
                        ReDim ObjectsNumbers(NumObjects)
                        For j = 1 To NumObjects
                            ObjectsNumbers(j) = PipeObj(ObjectsIndices(j)).Number
                        Next j

                    Case sortsetEnum.sortsetTagRegistry
                        TagReg = PipeTagRegister

                        NumObjects = TagReg.NumTagsUsed
                        ' No zero check here: with no tags, each array gets one unused slot, and
                        ' the final sort with NumObjects 0 does nothing.
                        ReDim ObjectsIndices(NumObjects)
                        ReDim ObjectsNumbers(NumObjects)

                        For j = 1 To TagReg.NumTagsUsed
                            ' The register is addressed from 0 while the lists start at 1, hence j
                            ' - 1. Example: register slot 4 lands in list position 5. If its tag
                            ' is absent from the scenario, the stored index is -5, and Abs(-5) - 1
                            ' recovers slot 4.
                            ObjectsNumbers(j) = TagReg(j - 1).TagNumber
                            If TagReg(j - 1).IsTagInCurrentScenario Then
                                ObjectsIndices(j) = PipeIndexFromTag(ObjectsNumbers(j))
                            Else
                                ObjectsIndices(j) = -j
                            End If
                        Next j

                        TagReg = Nothing
                End Select
            Case objtypesEnum.objtypeJct
                Dim JctTagRegistry As CTagRegister
                Select Case SortSetType
                    Case sortsetEnum.sortsetAll
                        NumObjects = MaxJctIndex

                        If NumObjects = 0 Then Exit Sub
                        ReDim ObjectsIndices(NumObjects)
                        ReDim ObjectsNumbers(NumObjects)
                        For j = 1 To MaxJctIndex
                            ObjectsNumbers(j) = JctObj(j).Number
                            ObjectsIndices(j) = j
                        Next j

                    Case sortsetEnum.sortsetWSSelect
                        NumObjects = SelectedObjs.NumSelectedJcts
                        If NumObjects = 0 Then Exit Sub
                        ReDim ObjectsIndices(NumObjects)
                        ReDim ObjectsNumbers(NumObjects)
                        For j = 1 To SelectedObjs.NumSelectedJcts
                            ObjectsNumbers(j) = JctObj(SelectedObjs.GetSelectedJct(j)).Number
                            ObjectsIndices(j) = SelectedObjs.GetSelectedJct(j)
                        Next j

                    Case sortsetEnum.sortsetUser

                        ReDim ObjectsNumbers(NumObjects)
                        For j = 1 To NumObjects
                            ObjectsNumbers(j) = JctObj(ObjectsIndices(j)).Number
                        Next j

                    Case sortsetEnum.sortsetJctType

                        ' Only junction types 1 to 29 are gathered; for any other JctType this
                        ' case builds nothing.
                        If JctType >= 1 And JctType <= 29 Then
                            ' The arrays are sized from NumberOfComponentTypes, but the loop
                            ' counts matches itself. That count must equal the number of junctions
                            ' of this type for j to stay within bounds and for every slot to be
                            ' filled.
                            NumObjects = NumberOfComponentTypes(JctType)
                            If NumObjects = 0 Then
                                ' With no junctions of this type, ObjectsIndices is released to
                                ' Nothing, and the final sort runs with size 0.
                                Erase ObjectsIndices
                                If ObjectsNumbers IsNot Nothing Then Array.Clear(ObjectsNumbers, 0, ObjectsNumbers.Length)
                            Else
                                ReDim ObjectsIndices(NumObjects)
                                ReDim ObjectsNumbers(NumObjects)
                                j = 0
                                For i = 1 To MaxJctIndex
                                    If JctObj(i).JctType = JctType Then
                                        j = j + 1
                                        ObjectsNumbers(j) = JctObj(i).Number
                                        ObjectsIndices(j) = i
                                    End If
                                Next i
                            End If
                        End If

                    Case sortsetEnum.sortsetTagRegistry
                        JctTagRegistry = JctTagRegister

                        NumObjects = JctTagRegistry.NumTagsUsed
                        ReDim ObjectsIndices(NumObjects)
                        ReDim ObjectsNumbers(NumObjects)

                        For j = 1 To JctTagRegistry.NumTagsUsed
                            ObjectsNumbers(j) = JctTagRegistry(j - 1).TagNumber
                            If JctTagRegistry(j - 1).IsTagInCurrentScenario Then
                                ObjectsIndices(j) = JctIndexFromTag(ObjectsNumbers(j))
                            Else
                                ObjectsIndices(j) = -j
                            End If
                        Next j

                        JctTagRegistry = Nothing

                End Select
        End Select

        ' Sorts ascending by signed object number, carrying the indices. For tag-registry sets the
        ' numbers are tag numbers, so live and absent entries interleave by tag.
        Call Sort_Integer_Array_With_IntegerData(ObjectsNumbers, ObjectsIndices, NumObjects)

    End Sub

    ''' <summary>
    ''' A positive ObjIndex gives the object's NumberAndName text. A negative one builds J or P,
    ''' then the tag number, then three spaces from "".PadLeft(3), then (*), for example P12   (*).
    ''' An index of 0 falls back to the first positive entry in ObjIndicesSorted(1..NumObjIndices).
    ''' With no such entry, or an unmatched ObjType, the function returns Nothing.
    ''' </summary>
    Friend Function GetObjNameAndNumber(ByRef ObjType As objtypesEnum, ByRef ObjIndex As Integer, ByRef NumObjIndices As Integer, ByRef ObjIndicesSorted() As Integer) As String
        Dim i As Integer
        Select Case ObjType
            Case objtypesEnum.objtypeJct
                If ObjIndex > 0 Then
                    With JctObj(ObjIndex)
                        GetObjNameAndNumber = .NumberAndName(True, 1, False)
                    End With
                ElseIf ObjIndex < 0 Then
                    ' Abs(ObjIndex) - 1 reverses the -j encoding from SortedObjects to reach the
                    ' register slot.
                    GetObjNameAndNumber = "J" & ToSTR(JctTagRegister(System.Math.Abs(ObjIndex) - 1).TagNumber) & "".PadLeft(3) & "(*)"
                Else
                    ' Entries are scanned in sorted order, so the first live object by number is
                    ' chosen, and negative entries are passed over.
                    For i = 1 To NumObjIndices
                        If ObjIndicesSorted(i) > 0 Then
                            With JctObj(ObjIndicesSorted(i))
                                GetObjNameAndNumber = .NumberAndName(True, 1, False)
                            End With
                            Exit For
                        End If
                    Next i
                End If
            Case objtypesEnum.objtypePipe
                If ObjIndex > 0 Then
                    With PipeObj(ObjIndex)
                        GetObjNameAndNumber = .NumberAndName(True, 1, False)
                    End With
                ElseIf ObjIndex < 0 Then
                    GetObjNameAndNumber = "P" & ToSTR(PipeTagRegister(System.Math.Abs(ObjIndex) - 1).TagNumber) & "".PadLeft(3) & "(*)"
                Else
                    For i = 1 To NumObjIndices
                        If ObjIndicesSorted(i) > 0 Then
                            With PipeObj(ObjIndicesSorted(i))
                                GetObjNameAndNumber = .NumberAndName(True, 1, False)
                            End With
                            Exit For
                        End If
                    Next i
                End If
        End Select
    End Function

    ''' <summary>
    ''' A positive index reads the live junction's type, and a negative index reads the type held in
    ''' register slot Abs(JctIndex) - 1. An index of 0 returns the default 0.
    ''' </summary>
    Friend Function GetSortedJctType(ByRef JctIndex As Integer) As Integer
        If JctIndex > 0 Then
            GetSortedJctType = JctObj(JctIndex).JctType
        ElseIf JctIndex < 0 Then
            GetSortedJctType = JctTagRegister(System.Math.Abs(JctIndex) - 1).ObjJctType
        End If
    End Function

    ''' <summary>
    ''' Uses the same sign rule to give a number: a positive index reads the live object's Number, a
    ''' negative index reads the register slot's TagNumber, and 0 returns 0.
    ''' </summary>
    Friend Function GetSortedObjTag(ByRef ObjType As objtypesEnum, ByRef ObjIndex As Integer) As Integer
        Select Case ObjType
            Case objtypesEnum.objtypeJct
                If ObjIndex > 0 Then
                    GetSortedObjTag = JctObj(ObjIndex).Number
                ElseIf ObjIndex < 0 Then
                    GetSortedObjTag = JctTagRegister(Math.Abs(ObjIndex) - 1).TagNumber
                End If
            Case objtypesEnum.objtypePipe
                If ObjIndex > 0 Then
                    GetSortedObjTag = PipeObj(ObjIndex).Number
                ElseIf ObjIndex < 0 Then
                    GetSortedObjTag = PipeTagRegister(Math.Abs(ObjIndex) - 1).TagNumber
                End If
        End Select
    End Function

    ''' <summary>
    ''' sortAscending moves a smaller later value upward, giving smallest-first, and sortDescending
    ''' does the reverse. Any other SortOrder makes every comparison a no-op, so the first pass
    ''' finds no changes and the array is returned unchanged.
    ''' </summary>
    Friend Sub Sort_Single_Array(ByRef A() As Single, ByRef Size As Integer, Optional ByRef SortOrder As sortEnum = sortEnum.sortAscending)
        Dim i As Integer
        Dim j As Integer
        Dim Changes As Boolean
        If EXE_Mode Then On Error Resume Next
        For i = 1 To Size
            Changes = False

            For j = Size To i + 1 Step -1

                If SortOrder = sortEnum.sortAscending Then
                    If A(j) < A(j - 1) Then
                        SwapSingle(A(j), A(j - 1))
                        Changes = True
                    End If
                ElseIf SortOrder = sortEnum.sortDescending Then
                    If A(j) > A(j - 1) Then
                        SwapSingle(A(j), A(j - 1))
                        Changes = True
                    End If
                End If
            Next j
            If Not Changes Then Exit For
        Next i
    End Sub

    ''' <summary>
    ''' Same direction handling as Sort_Single_Array, for Double values; for 0.5, -1.0, 2.0,
    ''' ascending order gives -1.0, 0.5, 2.0.
    ''' </summary>
    Friend Sub Sort_Double_Array(ByRef A() As Double, ByRef Size As Integer, Optional ByRef SortOrder As sortEnum = sortEnum.sortAscending)
        Dim i As Integer
        Dim j As Integer
        Dim Changes As Boolean

        If EXE_Mode Then
            On Error Resume Next
        End If

        For i = 1 To Size
            Changes = False
            For j = Size To i + 1 Step -1
                If SortOrder = sortEnum.sortAscending Then
                    If A(j) < A(j - 1) Then
                        SwapDouble(A(j), A(j - 1))
                        Changes = True
                    End If
                ElseIf SortOrder = sortEnum.sortDescending Then
                    If A(j) > A(j - 1) Then
                        SwapDouble(A(j), A(j - 1))
                        Changes = True
                    End If
                End If
            Next j
            If Changes = False Then Exit For
        Next i

    End Sub

    ''' <summary>
    ''' IComparer for ListView rows: each comparison reads the subitem text at SortColumn from both
    ''' rows, compares it without regard to case, then applies Order. SortColumn must be a valid
    ''' subitem index for every row compared, and index 0 is the item's own text.
    ''' </summary>
    Friend Class ListViewColumnSorter
        Implements System.Collections.IComparer
        Private ColumnToSort As Integer
        Private OrderOfSort As System.Windows.Forms.SortOrder
        ''' <summary>
        ''' Built with its parameterless constructor, so case folding uses the current thread's
        ''' culture.
        ''' </summary>
        Private ObjectCompare As System.Collections.CaseInsensitiveComparer

        ' Class constructor.  
        Friend Sub New()
            'Initialize the column to '0'.  
            ColumnToSort = 0

            'Initialize the sort order to 'none'.  
            OrderOfSort = System.Windows.Forms.SortOrder.None

            'Initialize the CaseInsensitiveComparer object.  
            ObjectCompare = New System.Collections.CaseInsensitiveComparer()
        End Sub

        ' This method is inherited from the IComparer interface.  It compares the two objects passed using a case insensive comparison.  
        Friend Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
            Dim returnVal As Integer

            Dim listviewX As System.Windows.Forms.ListViewItem
            Dim listviewY As System.Windows.Forms.ListViewItem

            'Initial Casting

            'x and y is of object type not listviewitem type
            'so we need to cast it to listviewitem type
            'after the cast, we can access listview's subitem
            listviewX = CType(x, System.Windows.Forms.ListViewItem)
            ' These casts throw InvalidCastException if the comparer receives anything other than
            ' ListViewItem objects.
            listviewY = CType(y, System.Windows.Forms.ListViewItem)

            ' Compare the two items.  
            returnVal = ObjectCompare.Compare(listviewX.SubItems(ColumnToSort).Text, listviewY.SubItems(ColumnToSort).Text)

            ' Determine whether the sort order is descending.  
            If OrderOfSort = System.Windows.Forms.SortOrder.Ascending Then
                Compare = returnVal
            ElseIf OrderOfSort = System.Windows.Forms.SortOrder.Descending Then
                ' Negating the result flips the order for Descending; under None, every pair
                ' compares equal.
                Compare = -returnVal
            Else
                ' Return '0' to indicate they are equal.  
                Compare = 0
            End If
        End Function

        ' Gets or sets the number of the column to which to apply the sorting operation (Defaults to '0').  
        Friend Property SortColumn() As Integer
            Get
                SortColumn = ColumnToSort
            End Get
            Set(ByVal Value As Integer)
                ' There is no range check here, so an invalid column shows up only when Compare
                ' reads SubItems.
                ColumnToSort = Value
            End Set
        End Property

        ' Gets or sets the order of sorting to use (defaults to no sorting).  
        Friend Property Order() As System.Windows.Forms.SortOrder
            Get
                Order = OrderOfSort
            End Get
            Set(ByVal Value As System.Windows.Forms.SortOrder)
                OrderOfSort = Value
            End Set
        End Property
    End Class

End Module
