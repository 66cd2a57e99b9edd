Friend Class CChainedArray


'---------------------------------------------------------------------------------------
' Procedure : CChainedArray
' Purpose   : INDIVIDUAL CLASS MODULE FOR A KEYED CHAINED ARRAY. THIS ALLOWS AN ARBITRARY NUMBER
'           : OF ENTRIES TO BE ORGANIZED IN CHAINED INDEX (INTEGER) CHAINS. THESE CHAINS ARE
'           : IDENTIFIED WITH CHARACTER KEYS, AND THE ORDER OF THE CHAINS
'           : IS MAINTAINED IN THE ORDER THAT THE KEYS WERE CREATED.
'---------------------------------------------------------------------------------------


Private mvarNumKeys As Integer
Private mvarKeys() '                       array of key values
''' <summary>
''' Number of items currently in each key's chain, kept in step by AddItem, RemoveItem and
''' RemoveKey.
''' </summary>
Private mvarKeyCount() As Integer '           array of number of chains (based on a key) - MAY BE ZERO
Private mvarKeyStartIndex() As Integer '   array of first element number in each chain associated with a key
Private mvarMaxIndex As Integer '          current max size of element data arrays
''' <summary>
''' Lowest free slot, or mvarMaxIndex + 1 when every slot is in use. RemoveItem and RemoveKey lower
''' it on each free, and AddItem rescans after each use, which keeps it the lowest.
''' </summary>
Private mvarNextIndex As Integer '         next (first) open element for new links
Private mvarItemValue() '                  current value of each element
''' <summary>
''' Each slot's link to the next item in its chain. 0 ends a chain and -1 marks a free slot.
''' ResetNextIndexPointer treats only -1 as free.
''' </summary>
Private mvarItemNextIndex() As Integer '   next element pointed to by each element (chained to )
Private mvarItemPrevIndex() As Integer '   prev element pointed to by each element (chained from)


'---------------------------------------------------------------------------------------
' Procedure : AddItem
' Purpose   : ADD A NEW ITEM DATA (MUST BE AN OBJECT) TO THE KEYED CHAIN. KEY MAY BE ANY
'           : TYPE ACCEPTED BY COLLECTIONS
' Calls     :
' Arguments : KeyName - STRING VALUE TO IDENTIFY WHICH CHAIN TO ADD ITEM DATA
'           : ItemData - NEW ITEM TO ADD TO THE CHAIN.
'           : AllowDuplicates - IF TRUE, THEN THIS ITEMDATA IS ALWAYS ADDED, EVEN IF IT
'           : ALREADY EXISTS. OTHERWISE ONLY FIRST OCCURANCE IS ADDED, IF IT EXISTS
' Returns   : RECORD NUMBER OF ITEM ENTRY (CHAINED INDEX NUMBER FOR ITEM'S POSITION IN CHAIN) - CALCULATED INDEX
' Modified  : 10/12/2005 - CONVERTED FOR ARROWVIEWER PURPOSE
'---------------------------------------------------------------------------------------
'
Friend Function AddItem(ByRef KeyName As Object, ByRef ItemData As Object, _
                        Optional ByRef AllowDuplicates As Boolean = False) As Integer
    ' When EXE_Mode is set, runtime errors are skipped and execution continues at the next
    ' statement, so the result is whatever was assigned so far.
    If EXE_Mode Then On Error Resume Next

    Dim i As Integer
    Dim prev As Integer
    Dim keyindex As Integer
    Dim foundindex As Integer

    Dim newitemindex As Integer

    newitemindex = 0
    keyindex = GetKeyIndex(KeyName) '     get index for the key chain
    If (keyindex = 0) Then
        AddItem = 0
        Exit Function
    End If

    foundindex = 0 '                      not found now
    prev = 0 '                            this is the previous pointer
    i = mvarKeyStartIndex(keyindex) '     start to trace the linked list
    Do While (i <> 0)
        ' Values are compared with = on Object, so matching follows late-bound equality.
        ' foundindex ends on the last match and prev on the chain tail, where the new item is
        ' appended.
        If mvarItemValue(i) = ItemData Then
            foundindex = i '                                  found a match (use this slot if not duplicating)
        End If
        prev = i
        i = mvarItemNextIndex(i) '                    get next item in the list
    Loop

    ' A skipped duplicate returns 0, the same value as a missing key.
    If (foundindex = 0) Or (AllowDuplicates = True) Then
        '                                     these are the conditions when we insert the item
        '                                     either dont allow dups, or duplicate is not found(found
        '                                     index is zero), so ok to insert. if allow dups is set
        '                                     to true, the always add the item
        newitemindex = mvarNextIndex '                    insert at the end (next element in the arrays
        ' mvarNextIndex is never more than mvarMaxIndex + 1, so this grows the three item arrays
        ' by exactly one slot and keeps them the same length.
        If (newitemindex > mvarMaxIndex) Then '           redim for array to fit
            ReDim Preserve mvarItemValue(newitemindex - 0) '  preserve the data and expand the array
            ReDim Preserve mvarItemNextIndex(newitemindex - 0) '  by one element - which is also incremented
            ReDim Preserve mvarItemPrevIndex(newitemindex - 0) '  by one element - which is also incremented
            mvarMaxIndex = newitemindex - 0 '              redefine array size to new max element (new element)
        End If
        mvarItemValue(newitemindex) = ItemData '          add the new item to the max index, array element
        mvarItemNextIndex(newitemindex) = 0 '             add pointer to 'no more items' to this new entry
        mvarItemPrevIndex(newitemindex) = prev '          add pointer to previous item
        If (prev > 0) Then '                              already items in this chain
            mvarItemNextIndex(prev) = newitemindex
        Else
            mvarKeyStartIndex(keyindex) = newitemindex '  set the new beginning of the list, or the first item in the list
        End If
        mvarKeyCount(keyindex) = mvarKeyCount(keyindex) + 1 ' increase key ref count (# of chains with this key)
        ' This must run after the new slot's link is set to 0, so the scan no longer sees that
        ' slot as free. For example, with slots 1 to 3 used and slot 2 freed, next is 2. An add
        ' fills slot 2, the scan finds no -1, and next becomes 4.
        Call ResetNextIndexPointer() '                   reset the pointer to the next index
    End If
    AddItem = newitemindex
End Function
'---------------------------------------------------------------------------------------
' Procedure : AddKey
' Purpose   : Add a new key into the Table (this initializes the key) - NOTE:
'           : THE KEYNAME PASSED IN MUST BE AN OBJECT TYPE, ANY TYPE, NOT STRING SPECIFICALLY
' Calls     :
' Arguments : KeyName
' Returns   : TRUE IF THE KEY WAS ADDED, FALSE IF IT ALREADY EXISTS
' Modified  : 10/10/2005 - CONVERTED FOR ARROWVIEWER
'---------------------------------------------------------------------------------------
'
Friend Function AddKey(ByRef KeyName As Object) As Boolean
    If EXE_Mode Then On Error Resume Next

    Dim retval As Boolean

    If GetKeyIndex(KeyName) > 0 Then
        'ALREADY AN ENTRY FOR THIS KEY
        retval = False
    Else
        'NO ENTRY FOR THIS KEY, SO
        mvarNumKeys = mvarNumKeys + 1 '                          INCREMENT THE KEY COUNT
        ' The key arrays are 1-based with slot 0 unused, so GetKeyIndex can use 0 to mean no key.
        ReDim Preserve mvarKeys(mvarNumKeys) '                    PRESERVE EXISTING VALUES
        ReDim Preserve mvarKeyCount(mvarNumKeys) '                PRESERVE EXISTING VALUES
        ReDim Preserve mvarKeyStartIndex(mvarNumKeys) '         PRESERVE EXISTING VALUES

        mvarKeys(mvarNumKeys) = KeyName '                        ADD THE KEY VALUE
        mvarKeyCount(mvarNumKeys) = 0 '                          INITIALIZE THE ITEM COUNT
        mvarKeyStartIndex(mvarNumKeys) = 0 '                        INITIALIZE THE SINGLE INDEX (ROOT) TO 0
        retval = True
    End If
    AddKey = retval
End Function

'---------------------------------------------------------------------------------------
' Procedure : ArrayItem
' Purpose   : Return the actual item data at this index position (not the key for this
' : object, but the actual viewpointing item data. This is right now used for a
' : verifying sequence only.
' Calls     :
' Arguments : ItemIndex
' Returns   : Object - NOTE: There may be an index mismatch if the client code needs to reference array
'           : data directly. The index value changes to the array index reference, not the chained index.
'           : If the client code need to search items directly, it should use the
'           : ItemsForIndex or ItemsForKey property function for that.
' Modified  : 10/24/2005 - CONVERTED FOR ARROWVIEWER
'---------------------------------------------------------------------------------------
'
Default Friend ReadOnly Property ArrayItem(ItemIndex As Integer) As Object
    Get
        ' ItemIndex is a raw slot number, not a chain position. Outside 1 to mvarMaxIndex this
        ' returns Nothing, and a freed slot returns "".
        If (ItemIndex > 0) And (ItemIndex <= mvarMaxIndex) Then
            ArrayItem = mvarItemValue(ItemIndex)
        End If
    End Get
End Property


'---------------------------------------------------------------------------------------
' Procedure : NumKeys
' Purpose   : RETRIEVE THE CURRENT NUMBER OF VALID KEYS IN THE CHAIN. THIS IS A PROPERTY
' Calls     :
' Arguments :
' Returns   : CURRENT VALUE OF NUMKEYS
' Modified  : 10/17/2005 - CONVERTED FOR ARROWVIEWER
'---------------------------------------------------------------------------------------
'
Friend ReadOnly Property NumKeys() As Integer
    Get
        NumKeys = mvarNumKeys
    End Get
End Property
'---------------------------------------------------------------------------------------
' Procedure : BuildKeyData
' Purpose   : FOR A SPECIFIC KEY, BUILD A STRING TO CONTAIN ALL OF THE ITEM DATA ASSOCIATED
'           : WITH THAT KEY. FOR KEY DATA ITEMS < 8000 BYTES, THIS CAN BE A USEFUL WAY TO
'           : RETRIEVE DATA SEQUENTIALLY WITH MINIMUM CALLS. THIS IS A TRADE-OFF BETWEEN THE
'           : TIME PENALTY OF ADDING LARGE STRING SEGMENTS TO EACH OTHER WHEN BUILDING THE STRING
'           : AND THE TIME PROCESS OF MOVING FORWARD IN THE KEY CHAIN FOR EACH DATA ITEM.(AND THE
'           : CONSEQUENT CALL TO RETRIEVE THE ITEM DATA FOR A GIVEN ITEM NUMBER).
'           : THE STRING AS RETURNED ALWAYS HAS THE FOLLOWING STRUCTURE:
'           : [KEY#,ITEMCOUNT,ITEM1,...,ITEMN]
'           : WHERE THE KEY# IS THE KEY VALUE FOR THAT BLOCK OF DATA, ITEMCOUNT IS
'           : THE NUMBER OF THE FOLLOWING ITEMS IN THE BLOCK THAT ARE ACCUMULATED AS STRING
'           : DATA, AND ITEM1...ITEMN ARE THE INDIVIDUAL ITEMS IN THE LIST.
'           : AN EXAMPLE OF CHAINED STRING DATA VALUE IS:
'           : A STREAM OF THREE INDIVIDUAL VALUES (1,2,3 = "1,2,3")
' Calls     :
' Arguments : KeyName(Variant)
' Returns   : A FORMATTED STRING TO REPRESENT A STREAM OF THE INDIVIDUAL ITEM STRINGS
'           : ASSOCIATED WITH THE KEY.
'           : NOTE: ASSUMES THAT BOTH KEYS AND ITEM VALUES CAN BE CONVERTED TO STRING
'           : OBJECTS IN THE COMMONSTRINGS TOSTR FUNCTION. ALSO IF THE ARRAY STRUCTURE HAS BEEN
'           : TAMPERED WITH, THE INTERNAL INDEX REFERENCE FOR THE CHAINED ARRAY ITEMS, THEN
'           : THIS FUNCTION WILL RETURN INVALID RESULTS
'           : THIS ALSO ASSUMES THAT A STRING REPRESENTATION IS ALSO BEING USED TO STORE THE DATA.
'           : TAKE CARE WHEN USED IN CLIENT CODE TO PROPERLY PARCE THE COMMA-DELIMITED DATA
'           : ASSOCIATED WITH EACH ITEM.
' Modified  : 10/21/2005 - CONVERTED FOR ARROWVIEWER
'---------------------------------------------------------------------------------------
'
Friend Function BuildKeyData(ByRef KeyName As Object) As String
    If EXE_Mode Then On Error Resume Next

    Dim keyindex As Integer
    Dim CurString As String
    Dim nextindex As Integer

    keyindex = GetKeyIndex(KeyName)
    If (keyindex = 0) Then
        BuildKeyData = ""
        Exit Function
    End If
    ' The result is the key, the item count, then the items in chain order. For example, key "A"
    ' holding 1, 2, 3 gives "A,3,1,2,3". A missing key gives "".
    CurString = CommonStrings.ToSTR(mvarKeys(keyindex)) & "," & CommonStrings.ToSTR(mvarKeyCount(keyindex))
    nextindex = mvarKeyStartIndex(keyindex)
    Do While nextindex <> 0 '                               next itemindex becomes 0 (last item added)
        CurString = CurString & "," & CommonStrings.ToSTR(mvarItemValue(nextindex))
        nextindex = mvarItemNextIndex(nextindex) '               get the next item number in the chain
    Loop
    BuildKeyData = CurString
End Function
'---------------------------------------------------------------------------------------
' Procedure : dbgPrintChain
' Purpose   : Debug function to walk the entire chain for a given key
' Calls     :
' Arguments : KeyName
' Modified  : 10/12/2005 - CONVERTED FOR ARROWVIEWER
'---------------------------------------------------------------------------------------
'
Friend Sub dbgPrintChain(ByRef KeyName As Object)

    Dim index As Integer
    Dim keyindex As Integer
    Dim count As Integer

    keyindex = GetKeyIndex(KeyName)
    If (keyindex = 0) Then
        Exit Sub
    End If
    count = 0
    index = mvarKeyStartIndex(keyindex)
    Do While index <> 0
        count = count + 1
        index = mvarItemNextIndex(index)
    Loop
End Sub
'---------------------------------------------------------------------------------------
' Procedure : GetKeyCount
' Purpose   : RETRIEVE AND RETURN THE NUMBER OF CHAINS ASSOCIATED WITH A KEY
' Calls     :
' Arguments : KeyName
' Returns   : Integer
' Modified  : 10/12/2005 - CONVERTED FOR ARROWVIEWER
'---------------------------------------------------------------------------------------
'
Friend Function GetKeyCount(ByRef KeyName As Object) As Integer
    Dim keyindex As Integer
    keyindex = GetKeyIndex(KeyName)
    If (keyindex > 0) Then
        GetKeyCount = mvarKeyCount(keyindex)
    Else
        ' -1 marks a missing key, so it differs from an existing key with no items, which returns
        ' 0.
        GetKeyCount = (-1)
    End If
End Function
'---------------------------------------------------------------------------------------
' Procedure : GetKeyIndex
' Purpose   : RETURN THE INDEX FOR THE KEY IF IT EXISTS. OTHERWISE RETURN ZERO, WHICH
'           : WILL NEVER BE A VALID KEY INDEX (ZERO-BASE FOR NON-VALID KEY ARRAYS).
' Arguments : KeyName
' Returns   : INDEX FOR THE KEY VALUE IF IT EXISTS IN LIST OF KEYS (1 OR GREATER). IF IT
'           : DOSE NOT EXIST, RETURNS ZERO FOR NO INDEX
' Modified  : 10/12/2005 - CONVERTED FOR ARROWVIEWER
'---------------------------------------------------------------------------------------
'
Friend Function GetKeyIndex(ByRef KeyName As Object) As Integer
    If EXE_Mode Then On Error Resume Next
    Dim I As Integer
    GetKeyIndex = 0
    ' Linear search in creation order. The first key that compares equal wins, and 0 means not
    ' found.
    For I = 1 To mvarNumKeys
        If KeyName = mvarKeys(I) Then
            GetKeyIndex = I
            Exit For
        End If
    Next I

End Function
'---------------------------------------------------------------------------------------
' Procedure : GetNthItemForKey
' Purpose   : Return the data value that represents the Nth item in the chain
' Arguments : KeyName - STRING VALUE TO IDENTIFY WHICH CHAIN TO SEARCH
'           : NthItemNum - SECOND PARAM BY WHICH KEY IS FOUND, THE Nth ITEM DATA APPEARS
'           : IN THE CHAIN.
'         : InKeyIndex - The calling code can pass back to this function the previous
'                      found index as the KeyName param, which this function will user
'                       as the keyed index rather than find the index in the KeyName array.
' Returns   : OBJECT REPRESENTING DATA AT Nth ITEM POSITION OF CHAIN, OR AN EMPTY STRING
' Modified  : 10/21/2005 - CONVERTED FOR ARROWVIEWER
'---------------------------------------------------------------------------------------
'
Friend Function GetNthItemForKey(ByRef KeyName As Object, ByRef NthItemNum As Integer, _
                                 Optional ByRef InKeyIndex As Integer = 0) As Object
    If EXE_Mode Then On Error Resume Next

    Dim i As Integer
    Dim keyindex As Integer

    ' InKeyIndex is used as given, so it must be a current index returned by GetKeyIndex.
    If (InKeyIndex > 0) Then
        keyindex = InKeyIndex
    Else
        keyindex = GetKeyIndex(KeyName)
        If (keyindex = 0) Then
            GetNthItemForKey = ""
            Exit Function
        End If
    End If

    Dim j As Integer
    Dim holditemdata
    holditemdata = ""
    j = 1
    i = mvarKeyStartIndex(keyindex)
    ' N is 1-based, and N of 1 or less returns the first item. A missing key, an empty chain or N
    ' past the end all return "", which cannot be told apart from a stored "" value.
    Do While (i <> 0) And (j < NthItemNum) '      until we reach the end (next item = 0) - OR THE NTH ITEM
        j = j + 1
        i = mvarItemNextIndex(i)
    Loop
    If (i = 0) Then
        GetNthItemForKey = ""
    Else
        GetNthItemForKey = mvarItemValue(i)
    End If
End Function
'---------------------------------------------------------------------------------------
' Procedure : RemoveItem
' Purpose   : REMOVE AN ITEM FROM THE CHAIN. EITHER ALL INSTANCES OF THAT ITEM OR JUST 1.
' Arguments : KeyName - STRING VALUE TO IDENTIFY WHICH CHAIN TO REMOVE ITEM DATA FROM
'           : ItemData - ITEM TO REMOVE FROM THE CHAIN.
'           : RemoveType - IF 0 - REMOVE 1ST INSTANCE ONLY. IF 1 - REMOVE LAST INSTANCE ONLY.
'           : IF 2 - REMOVE ALL INSTANCES
' Returns   : TRUE IF REMOVED, FALSE IF NOT OR NOT FOUND
' Modified  : 10/11/2005 - CONVERTED FOR ARROWVIEWER
'---------------------------------------------------------------------------------------
'
Friend Function RemoveItem(ByRef KeyName As Object, ByRef ItemData As Object, _
        Optional ByRef RemoveType As Integer = 0) As Boolean
    If EXE_Mode Then On Error Resume Next
    Dim keyindex As Integer
    Dim ItemIndex As Integer
    Dim previndex As Integer
    Dim retval As Boolean

    keyindex = GetKeyIndex(KeyName)
    If (keyindex = 0) Then '                  INVALID KEY INDEX
        RemoveItem = False
        Exit Function
    End If
    retval = False

    ItemIndex = mvarKeyStartIndex(keyindex)
    ' Here previndex holds the slot of the match to remove, not a predecessor. RemoveType 1 keeps
    ' scanning to end on the last match, while 0 and 2 stop on the first, and any other value acts
    ' as 0. Only type 2 repeats passes, until a pass finds nothing.
    Do
        previndex = 0 '                                   always start with the 'clean' previous pointer
        Do While (ItemIndex <> 0)
            If (mvarItemValue(ItemIndex) = ItemData) Then
                '                                                               THIS WILL REMOVE FIRST
                '                                               OCCURANCE ONLY
                previndex = ItemIndex
                retval = True
                If (RemoveType <> 1) Then
                    Exit Do
                End If
            End If
            ItemIndex = mvarItemNextIndex(ItemIndex)
        Loop
        If (previndex > 0) Then '      ELEMENT TO REMOVE FOUND
            ' The successor is read before the slot is freed, because its link is set to -1 below.
            ' For RemoveType 2 the next pass resumes from this successor, not from the chain
            ' start.
            ItemIndex = mvarItemNextIndex(ItemIndex)
            If (mvarItemPrevIndex(previndex) > 0) Then
                'IN MIDDLE OF THE CHAIN STRING
                mvarItemNextIndex(mvarItemPrevIndex(previndex)) = mvarItemNextIndex(previndex)

            Else
                'AT THE TOP OF THE CHAIN STRING
                mvarKeyStartIndex(keyindex) = mvarItemNextIndex(previndex)

            End If
            If (mvarItemNextIndex(previndex) > 0) Then
                mvarItemPrevIndex(mvarItemNextIndex(previndex)) = mvarItemPrevIndex(previndex)
            End If
            mvarKeyCount(keyindex) = mvarKeyCount(keyindex) - 1
            ' Freeing the slot clears its value and sets its link to -1 so AddItem can reuse it.
            ' Its prev link is left as is and is overwritten on reuse.
            mvarItemValue(previndex) = ""
            mvarItemNextIndex(previndex) = (-1)
            If (previndex < mvarNextIndex) Then
                mvarNextIndex = previndex
            End If
        End If

    Loop Until (previndex = 0) Or (RemoveType <> 2)
    'IF REMOVETYPE IS SET TO ALL INSTANCES, THEN KEEP GOING UNTIL WE CAN FIND NO MORE
    If retval = True Then
        RemoveItem = True
    Else
        RemoveItem = False
    End If
End Function
'---------------------------------------------------------------------------------------
' Procedure : RemoveKey
' Purpose   : REMOVE THE KEY FROM THE TABLE AS WELL AS ALL OF THE ITEM DATA
'           : ASSOCIATED WITH THE KEY
' Calls     :
' Arguments : KeyName
' Returns   :  TRUE IF REMOVED OK, FALSE OTHERWISE
' Modified  : 10/24/2005 - CONVERTED FOR ARROWVIEWER
'---------------------------------------------------------------------------------------
'
Friend Function RemoveKey(ByRef KeyName As Object) As Boolean
    If EXE_Mode Then On Error Resume Next
    Dim keyindex As Integer
    Dim locnext As Integer
    Dim index As Integer
    Dim i As Integer

    keyindex = GetKeyIndex(KeyName)
    If (keyindex = 0) Then
        RemoveKey = False
        Exit Function
    Else
        locnext = mvarKeyStartIndex(keyindex)
        Do While (locnext <> 0)
            index = locnext
            ' The next link is read before this slot's link is overwritten with -1.
            locnext = mvarItemNextIndex(index)
            mvarItemValue(index) = ""
            mvarItemNextIndex(index) = (-1)
            If (index < mvarNextIndex) Then
                mvarNextIndex = index
            End If
        Loop

        ' Shifting the later keys down keeps creation order. Every key index above the removed one
        ' drops by one, so an index held from GetKeyIndex, such as one passed as InKeyIndex, no
        ' longer points to the same key.
        For i = keyindex + 1 To mvarNumKeys
            mvarKeys(i - 1) = mvarKeys(i)
            mvarKeyCount(i - 1) = mvarKeyCount(i)
            mvarKeyStartIndex(i - 1) = mvarKeyStartIndex(i)
        Next i
        mvarNumKeys = mvarNumKeys - 1
        ' After the last key is removed these arrays keep only the unused slot 0.
        ReDim Preserve mvarKeys(mvarNumKeys)
        ReDim Preserve mvarKeyCount(mvarNumKeys)
        ReDim Preserve mvarKeyStartIndex(mvarNumKeys)
        RemoveKey = True
    End If
End Function
'---------------------------------------------------------------------------------------
' Procedure : ResetNextIndexPointer
' Purpose   : ABSTRACTION FOR RESETTING THE NEXT INDEX POINTER. TRAVEL THROUGH THE ARRAY(S)
'           : UNTIL IT FINDS THE LOWEST INDEX NUMBER THAT HAS A FREE ITEM ARRAY ELEMENT
' Calls     :
' Arguments :
' Returns   :
' Modified  : 10/24/2005 - CONVERTED FOR ARROWVIEWER
'---------------------------------------------------------------------------------------
'
Private Sub ResetNextIndexPointer()
    If EXE_Mode Then On Error Resume Next
    Dim I As Integer
    Dim setval As Integer
    ' This shortcut holds because mvarNextIndex is always the lowest free slot. If that slot was
    ' just filled at mvarMaxIndex, no lower slot can be free, so the next free one is past the
    ' end.
    If (mvarNextIndex = mvarMaxIndex) Then
        mvarNextIndex = mvarNextIndex + 1
    Else
        setval = (-1)
        For I = 1 To mvarMaxIndex
            If (mvarItemNextIndex(I) = (-1)) Then
                setval = I
                Exit For '   I
            End If
        Next I
        If (setval = (-1)) Then
            mvarNextIndex = mvarMaxIndex + 1
        Else
            mvarNextIndex = setval
        End If
    End If
End Sub

Private Sub Class_Initialize_Renamed()
    mvarNumKeys = 0 '                                INIT NUMBER OF KEYS
    mvarMaxIndex = 0 '                               INIT MAX SIZE OF ITEM DATA ARRAYS
    ' Starts at 1 because 0 is the end-of-chain marker. The item arrays stay unallocated until the
    ' first AddItem.
    mvarNextIndex = 1 '                             INIT THE NEXT DATA ARRAY ELEMENT TO BE ADDED
    ' (MIN 1)
End Sub
Friend Sub New()
    MyBase.New()
    Class_Initialize_Renamed()
End Sub
End Class
