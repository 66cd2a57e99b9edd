''' <summary>
''' Holds the extra fitting losses of one pipe as parallel arrays indexed 1 to mvarNumAddLosses,
''' with slot 0 never filled. Every array must be resized together, or one index would point at
''' different losses in different arrays.
''' </summary>
Friend Class CPipeAddLoss
    'Class to contain additional losses in a pipe

    Private mvarNumAddLosses As Integer

    'these variables are same as the vars in the CAddLoss class
    Private mvarCategory() As CAddLoss.addlossCatEnum
    Private mvarID() As Integer
    Private mvarQuantity() As Integer
    Private mvarAngle() As Single
    Private mvarAreaRatio() As Single
    Private mvarLossIndex() As Integer

    'store static K's here
    Private mvarLossValue() As Single
    Private mvarLossIsDynamic() As Boolean
    Friend AllKsAreSet As Boolean
    ''' <summary>
    ''' mvarSumStaticK caches the sum of the static K's from the last full CalcTotalK pass.
    ''' AllKsAreSet is True when that pass met no dynamic loss.
    ''' </summary>
    Private mvarSumStaticK As Single

    ''' <summary>
    ''' Entries are separated by one space, with none before the first. Each entry is ID:Quantity,
    ''' and special losses append :Angle:AreaRatio, e.g. "ID:Qty ID:Qty:Angle:AreaRatio". A pipe
    ''' with no losses yields "".
    ''' </summary>
    Friend Function BuildLossString() As String
        'this function takes all the various variables setting loss information
        'and creates a "addloss string" 
        'this addloss string can be read using the ReadAddLossString routine and it will be
        'converted into the variable (arrays) again.

        If EXE_Mode Then On Error Resume Next

        Dim ThisLossString As String
        Dim Index As Integer

        ThisLossString = "" 'initialize the return string
        For Index = 1 To mvarNumAddLosses 'lupe through the losses

            'build the string here
            'format of addloss string: {LossName:#,LossName:#,...}
            'if it "special" (1),(2),(3),(4): {Name:#:Angle:AreaRatio:Sh0:Sh1:Sh2,Name:#,...}
            If Not String.IsNullOrEmpty(ThisLossString) Then ThisLossString = ThisLossString & " " 'delimiter
            ThisLossString = ThisLossString & ToSTR(mvarID(Index)) _
                             & ":" & ToSTR(mvarQuantity(Index))

            If mvarCategory(Index) = CAddLoss.addlossCatEnum.addlossCatSpecial Then 'other stuff 
                ThisLossString = ThisLossString _
                             & ":" & CDecimalWrite(ToSTR(mvarAngle(Index))) _
                             & ":" & CDecimalWrite(ToSTR(mvarAreaRatio(Index)))
            End If

        Next Index

        BuildLossString = ThisLossString

    End Function

    ''' <summary>
    ''' A loss whose ID is already in the pipe is merged into that entry: quantities add and the
    ''' other fields are overwritten. Special losses other than ID 800 always get a new slot, so the
    ''' same ID can appear more than once.
    ''' </summary>
    Friend Sub AddNewLoss(ByRef LocalCat As CAddLoss.addlossCatEnum, ByRef LocalID As Integer, _
                                           ByRef LocalQuantity As Integer, ByRef LocalAngle As Single, ByRef LocalAreaRatio As Single, _
                                           ByRef LocalLossIndex As Integer)

        'debugging note:  make sure there are no two losses in one pipe which have the same
        'ID number.  NOTE:  This creates a problem for Darby 3K System because there are to ID #1!!!

        If EXE_Mode Then On Error Resume Next

        Dim ThisLoss As Integer

        ThisLoss = GetLossIndexInPipe(LocalID)

        If ThisLoss = 0 Or ((LocalCat = CAddLoss.addlossCatEnum.addlossCatSpecial) And (LocalID <> 800)) Then

            'this is a new loss, increment the loss count by 1 and redim thearrays
            mvarNumAddLosses = mvarNumAddLosses + 1

            ReDim Preserve mvarCategory(mvarNumAddLosses)
            ReDim Preserve mvarID(mvarNumAddLosses)
            ReDim Preserve mvarQuantity(mvarNumAddLosses)
            ReDim Preserve mvarAngle(mvarNumAddLosses)
            ReDim Preserve mvarAreaRatio(mvarNumAddLosses)
            ReDim Preserve mvarLossIndex(mvarNumAddLosses)
            ReDim Preserve mvarLossValue(mvarNumAddLosses)
            ReDim Preserve mvarLossIsDynamic(mvarNumAddLosses)

            ThisLoss = mvarNumAddLosses
            ' New slots start from zero so the additions below do not pick up values left in the
            ' array.
            mvarQuantity(ThisLoss) = 0
            mvarAngle(ThisLoss) = 0
        End If

        mvarCategory(ThisLoss) = LocalCat
        mvarID(ThisLoss) = LocalID
        ' ID 800 keeps a user K in the angle field. Repeated adds sum that K and leave quantity at
        ' 1, e.g. adding 0.5 then 0.3 leaves an angle of 0.8.
        If LocalCat = CAddLoss.addlossCatEnum.addlossCatSpecial And LocalID = 800 Then
            mvarQuantity(ThisLoss) = 1
            mvarAngle(ThisLoss) = mvarAngle(ThisLoss) + LocalAngle
        Else
            mvarQuantity(ThisLoss) = mvarQuantity(ThisLoss) + LocalQuantity
            mvarAngle(ThisLoss) = LocalAngle
        End If

        mvarAreaRatio(ThisLoss) = LocalAreaRatio
        mvarLossIndex(ThisLoss) = LocalLossIndex

        'set up other vars for loss
        mvarLossValue(ThisLoss) = -1 'flags recalculate
        mvarLossIsDynamic(ThisLoss) = False
        If mvarCategory(ThisLoss) = CAddLoss.addlossCatEnum.addlossCatSpecial Then
            ' An area ratio of -1 marks the 800 K as user-given, so it is kept as a static value.
            If mvarID(ThisLoss) = 800 Then
                'this is static if it has userspecified
                If mvarAreaRatio(ThisLoss) = -1 Then mvarLossValue(ThisLoss) = mvarAngle(ThisLoss)
            End If
        Else
            ' Special losses are never marked dynamic. CalcTotalK therefore evaluates them only on
            ' a full pass, and CalcPipe3KLoss ignores them.
            If LocalLossIndex > 0 Then mvarLossIsDynamic(ThisLoss) = AddLossMgr.AddLossItem(LocalLossIndex).IsDynamicK
        End If

    End Sub

    ''' <summary>
    ''' Matches on ID only, not category. The first match wins.
    ''' </summary>
    Private Function GetLossIndexInPipe(ByRef LocalID As Integer) As Integer
        'returns LossIndex for the ID of the given
        'returns 0 if there is no loss with that ID in this pipe

        If EXE_Mode Then On Error Resume Next

        Dim Index As Integer
        Dim ReturnVal As Integer

        ReturnVal = 0
        For Index = 1 To mvarNumAddLosses
            If mvarID(Index) = LocalID Then
                ReturnVal = Index
                Exit For
            End If
        Next Index
        GetLossIndexInPipe = ReturnVal

    End Function

    Friend Function AreAllLossesStatic() As Boolean
        'returns true if all losses ar static
        'returns false if any losses are dynamic

        Dim Index As Integer

        Dim ReturnVal As Boolean
        ReturnVal = True

        For Index = 1 To mvarNumAddLosses
            If mvarLossIsDynamic(Index) Then
                ReturnVal = False
                Exit For
            End If
        Next Index
        AreAllLossesStatic = ReturnVal

    End Function

    ''' <summary>
    ''' Returns 0 for an ID not listed below. CInt rounds the angle to a whole number before it is
    ''' passed on.
    ''' </summary>
    Friend Function CalcSpecialAddLoss(ByRef PipeSpecificLossIndex As Integer) As Single
        'note:  PipeSpecificLossIndex is the index of the LOSS in this specific pipe

        If EXE_Mode Then On Error Resume Next

        Dim ReturnVal As Single
        Select Case mvarID(PipeSpecificLossIndex)

            Case 1
                'use the calc_areachange_k routine to calc a K
                ReturnVal = Calc_PipeAreaChange_K(mvarID(PipeSpecificLossIndex), CInt(mvarAngle(PipeSpecificLossIndex)), _
                                                   mvarAreaRatio(PipeSpecificLossIndex))
                ReturnVal = ReturnVal * mvarQuantity(PipeSpecificLossIndex) 'multiply by quantity


            Case 2
                'use the calc_areachange_k routine to calc a K
                ReturnVal = Calc_PipeAreaChange_K(mvarID(PipeSpecificLossIndex), CInt(mvarAngle(PipeSpecificLossIndex)), _
                                                   mvarAreaRatio(PipeSpecificLossIndex))
                ReturnVal = ReturnVal * mvarQuantity(PipeSpecificLossIndex) 'qty

            ' For IDs 3 and 4 the K is divided by the area ratio squared before the quantity is
            ' applied, e.g. K 0.2 with ratio 0.5 gives 0.2 / 0.25 = 0.8.
            Case 3
                'use the equivalent for a gate valve by dividing by areaRatio**2
                ReturnVal = Calc_PipeAreaChange_K(mvarID(PipeSpecificLossIndex), CInt(mvarAngle(PipeSpecificLossIndex)), _
                                                    mvarAreaRatio(PipeSpecificLossIndex)) / mvarAreaRatio(PipeSpecificLossIndex) ^ 2
                ReturnVal = ReturnVal * mvarQuantity(PipeSpecificLossIndex) 'qty

            Case 4

                'use the equivalent for a gate valve by dividing by areaRatio**2
                ReturnVal = Calc_PipeAreaChange_K(mvarID(PipeSpecificLossIndex), CInt(mvarAngle(PipeSpecificLossIndex)), _
                                                  mvarAreaRatio(PipeSpecificLossIndex)) / mvarAreaRatio(PipeSpecificLossIndex) ^ 2
                ReturnVal = ReturnVal * mvarQuantity(PipeSpecificLossIndex) 'qty

            ' Quantity is not applied here, since AddNewLoss fixes it at 1 and sums the K into the
            ' angle.
            Case 800
                'just return the "K" value which is stored as an angle!!
                ReturnVal = mvarAngle(PipeSpecificLossIndex)

        End Select

        CalcSpecialAddLoss = ReturnVal

    End Function

    ''' <summary>
    ''' With CalcDynamicLossesOnly False, every loss is evaluated, the static sum is rebuilt and
    ''' AllKsAreSet is updated. With True, only dynamic losses are evaluated and the cached static
    ''' sum is added, so a full pass must have run first.
    ''' </summary>
    Friend Function CalcTotalK(ByRef CalcDynamicLossesOnly As Boolean, ByRef PipeIndex As Integer, Optional ByRef InputPipeDia As Single = 0, Optional ByRef InputPipeFlow As Double = 0) As Single
        'sums all k's in the pipe
        'note:  to save time, if alL the K's are set within the add loss string, (string contains all info to 
        'calc the K's no recalculation is done.

        If EXE_Mode Then On Error Resume Next

        ' When the last full pass met no dynamic loss, the cached static sum is the whole answer.
        If AllKsAreSet And CalcDynamicLossesOnly Then
            CalcTotalK = mvarSumStaticK
            Exit Function
        End If

        Dim DynamicVarSet As Boolean
        DynamicVarSet = False

        Dim ReturnVal As Single
        Dim Index As Integer

        Dim LocalPipeDia As Single

        Dim LocalK As Single
        ReturnVal = 0

        ' Only a full pass resets the cache. The loop then rebuilds it from the static losses.
        If Not CalcDynamicLossesOnly Then mvarSumStaticK = 0

        ' A PipeIndex of -1 is a fitting at a node, so the caller's diameter is used. Otherwise
        ' the solver diameter is used, falling back to the input diameter when it is 0.
        If PipeIndex = -1 Then 'means its a node with a fitting
            LocalPipeDia = InputPipeDia
        Else
            LocalPipeDia = PipeObj(PipeIndex).IDFeet(diaChangeEnum.diaSolver)
            If LocalPipeDia = 0 Then LocalPipeDia = PipeObj(PipeIndex).IDFeet(diaChangeEnum.diaInput)
        End If

        'lupe through addtional losses in this pipe
        For Index = 1 To mvarNumAddLosses
            If mvarLossIsDynamic(Index) Or Not CalcDynamicLossesOnly Then
                LocalK = 0
                Select Case mvarCategory(Index)

                    Case CAddLoss.addlossCatEnum.addlossCatSpecial
                        'calculate the K for the special loss

                        LocalK = CalcSpecialAddLoss(Index)

                    Case Else
                        'in this case, it is an addloss object, not a "special" type
                        If mvarLossIndex(Index) > 0 Then
                            ' Manager losses get -1 as the pipe index here. A negative product is
                            ' clamped to 0; special K's are not clamped.
                            LocalK = AddLossMgr.AddLossItem(mvarLossIndex(Index)).CalcLossForItem(-1, LocalPipeDia, InputPipeFlow)
                            LocalK = LocalK * mvarQuantity(Index)
                            If LocalK < 0 Then LocalK = 0
                        Else
                            LocalK = 0
                        End If



                End Select

                ReturnVal = ReturnVal + LocalK
                If mvarLossIsDynamic(Index) Then
                    DynamicVarSet = True
                Else
                    mvarSumStaticK = mvarSumStaticK + LocalK
                End If
            End If

        Next Index

        ' A dynamic-only pass adds the cached static sum and leaves AllKsAreSet as it was.
        If CalcDynamicLossesOnly Then
            ReturnVal = ReturnVal + mvarSumStaticK
        ElseIf DynamicVarSet Then
            AllKsAreSet = False
        Else
            AllKsAreSet = True
        End If

        CalcTotalK = ReturnVal

    End Function

    ''' <summary>
    ''' Only dynamic losses whose source is Darby3K add to the result; other dynamic losses
    ''' contribute 0. Unlike CalcTotalK, the real PipeIndex is passed to the manager.
    ''' </summary>
    Friend Function CalcPipe3KLoss(ByRef PipeIndex As Integer, Optional ByRef InputPipeDia As Single = 0, Optional ByRef InputPipeFlow As Double = 0) As Single
        'sums all DARBY3K losses in the pipe.  3k losses are always dynamic!!
        'the K is calculated on the fly!! (reynolds dependent)
        'note the 3k loss is handled by the Calc_Pipe_Loss routine

        If EXE_Mode Then On Error Resume Next

        Dim DynamicVarSet As Boolean
        DynamicVarSet = False

        Dim ReturnVal As Single
        Dim Index As Integer

        Dim LocalPipeDia As Single
        Dim LocalLoss As Single

        ReturnVal = 0
        If PipeIndex = -1 Then
            LocalPipeDia = InputPipeDia
        Else
            LocalPipeDia = PipeObj(PipeIndex).IDFeet(diaChangeEnum.diaSolver)
            If LocalPipeDia = 0 Then LocalPipeDia = PipeObj(PipeIndex).IDFeet(diaChangeEnum.diaInput)
        End If

        'lupe through addtional losses in this pipe
        For Index = 1 To mvarNumAddLosses
            If mvarLossIsDynamic(Index) Then
                LocalLoss = 0
                If mvarLossIndex(Index) > 0 Then
                    With AddLossMgr.AddLossItem(mvarLossIndex(Index))
                        If .Source = CAddLoss.addlossSourceEnum.addlossSourceDarby3K Then
                            LocalLoss = .CalcLossForItem(PipeIndex, LocalPipeDia, InputPipeFlow)
                        End If
                        LocalLoss = LocalLoss * mvarQuantity(Index)
                        If LocalLoss < 0 Then LocalLoss = 0
                    End With
                Else
                    LocalLoss = 0
                End If
                ReturnVal = ReturnVal + LocalLoss
            End If
        Next Index

        CalcPipe3KLoss = ReturnVal
    End Function

    ''' <summary>
    ''' Later losses move down one slot, so any index held for them is one too high after the call.
    ''' </summary>
    Friend Sub RemoveLoss(ByRef LossIndex As Integer)
        'removes the loss at Lossindex and closes up empty space in loss arrays

        If EXE_Mode Then On Error Resume Next

        Dim Index As Integer

        If LossIndex < 1 Or LossIndex > mvarNumAddLosses Then Exit Sub

        For Index = LossIndex + 1 To mvarNumAddLosses
            'close up space
            mvarCategory(Index - 1) = mvarCategory(Index)
            mvarID(Index - 1) = mvarID(Index)
            mvarQuantity(Index - 1) = mvarQuantity(Index)
            mvarAngle(Index - 1) = mvarAngle(Index)
            mvarAreaRatio(Index - 1) = mvarAreaRatio(Index)
            mvarLossIndex(Index - 1) = mvarLossIndex(Index)
            mvarLossValue(Index - 1) = mvarLossValue(Index)
            mvarLossIsDynamic(Index - 1) = mvarLossIsDynamic(Index)
        Next Index

        'dimension all the variables
        mvarNumAddLosses = mvarNumAddLosses - 1
        ReDim Preserve mvarCategory(mvarNumAddLosses)
        ReDim Preserve mvarID(mvarNumAddLosses)
        ReDim Preserve mvarQuantity(mvarNumAddLosses)
        ReDim Preserve mvarAngle(mvarNumAddLosses)
        ReDim Preserve mvarAreaRatio(mvarNumAddLosses)
        ReDim Preserve mvarLossIndex(mvarNumAddLosses)
        ReDim Preserve mvarLossValue(mvarNumAddLosses)
        ReDim Preserve mvarLossIsDynamic(mvarNumAddLosses)


    End Sub

    ''' <summary>
    ''' Erase leaves the arrays as Nothing. The ReDim Preserve in AddNewLoss creates them again.
    ''' </summary>
    Friend Sub ClearAllAddLosses()

        mvarNumAddLosses = 0

        Erase mvarCategory
        Erase mvarID
        Erase mvarQuantity
        Erase mvarAngle
        Erase mvarAreaRatio
        Erase mvarLossIndex
        Erase mvarLossIsDynamic


    End Sub

    ''' <summary>
    ''' This is the default property, so obj(i) returns the category. Out-of-range indices here and
    ''' in the getters below return 0.
    ''' </summary>
    Default Friend ReadOnly Property LossCategory(ByVal Index As Integer) As Integer
        Get
            If Index > 0 And Index <= mvarNumAddLosses Then
                LossCategory = mvarCategory(Index)
            End If

        End Get
    End Property

    Friend ReadOnly Property LossID(ByVal Index As Integer) As Integer
        Get
            If Index > 0 And Index <= mvarNumAddLosses Then
                LossID = mvarID(Index)
            End If

        End Get
    End Property

    Friend ReadOnly Property Quantity(ByVal Index As Integer) As Integer
        Get
            If Index > 0 And Index <= mvarNumAddLosses Then
                Quantity = mvarQuantity(Index)
            End If

        End Get
    End Property

    Friend ReadOnly Property Angle(ByVal Index As Integer) As Single
        Get
            If Index > 0 And Index <= mvarNumAddLosses Then
                Angle = mvarAngle(Index)
            End If

        End Get
    End Property

    Friend ReadOnly Property LossIndex(ByVal Index As Integer) As Integer
        Get
            If Index > 0 And Index <= mvarNumAddLosses Then
                LossIndex = mvarLossIndex(Index)
            End If

        End Get
    End Property

    Friend ReadOnly Property AreaRatio(ByVal Index As Integer) As Single
        Get
            If Index > 0 And Index <= mvarNumAddLosses Then
                AreaRatio = mvarAreaRatio(Index)
            End If

        End Get
    End Property

    Friend ReadOnly Property NumAddLosses() As Integer
        Get
            NumAddLosses = mvarNumAddLosses

        End Get
    End Property

    Friend Sub ChangeAddLossQuantity(ByRef Index As Integer, ByRef ChangeBy As Integer)

        If EXE_Mode Then On Error Resume Next
        mvarQuantity(Index) = mvarQuantity(Index) + ChangeBy
        ' The quantity never drops below 0.
        If mvarQuantity(Index) < 0 Then mvarQuantity(Index) = 0

    End Sub

    ''' <summary>
    ''' Without AddToExisting the pipe is cleared first. With it, entries whose ID is already
    ''' present are merged and their quantities add. The loop ends only when the parse returns an ID
    ''' below 0.
    ''' </summary>
    Friend Sub ParseLossString(ByRef LossString As String, _
                               Optional ByRef AddToExisting As Boolean = False)
        'see similar rotuine in COutput (parselossstring) 

        If EXE_Mode Then On Error Resume Next

        If Not AddToExisting Then ClearAllAddLosses()

        If EmptyString(LossString) Then Exit Sub

        'cycle through possible loss types
        Dim SearchIndex As Integer
        SearchIndex = 1

        Dim ThisLossAnglePoss As Single
        Dim LocalMFRPoss As Integer
        Dim ThisAreaRatioPoss As Single
        Dim TempLossCat As CAddLoss.addlossCatEnum
        Dim LocalLossID As Integer
        Dim LocalLossIndex As Integer
        Do
            AddLossMgr.ParseLossString(SearchIndex, LossString, TempLossCat, LocalLossID, LocalMFRPoss, ThisLossAnglePoss, _
                            ThisAreaRatioPoss, LocalLossIndex)

            'if a loss has a Name then fill array
            If LocalLossID > -1 Then
                AddNewLoss(TempLossCat, LocalLossID, LocalMFRPoss, ThisLossAnglePoss, _
                           ThisAreaRatioPoss, LocalLossIndex)
            End If
        Loop While LocalLossID >= 0

    End Sub

    'CLASS INITIALIZATION
    Private Sub Class_Initialize_Renamed()

        ' A new object starts with no losses.
        ClearAllAddLosses()

    End Sub
    Friend Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub
End Class
