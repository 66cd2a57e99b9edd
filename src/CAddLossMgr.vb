''' <summary>
''' Manages the fitting & loss data and "Used" losses in all models read in by the application.
''' </summary>
''' <remarks></remarks>
Friend Class CAddLossMgr

#Region "Local variables for class object"

    ''' <summary>
    ''' Loss items use slots 1..mvarCount and categories use slots 1..7. Slot 0 is never filled in
    ''' either array.
    ''' </summary>
    Private mvarCount As Integer 'local copy
    Private mvarLossObj() As CAddLoss 'local copy
    Private mvarLossCategory() As CAddLossCategory 'local copy
    Friend addLossVer As String
    Private mvarNumUsedLosses As Integer 'Used to track which losses actually used by the model. Some losses are copied from the old customized dbase
    ''' <summary>
    ''' The four mvarUsedLoss arrays are parallel over 1..mvarNumUsedLosses. Every resize or shift
    ''' must touch all four together.
    ''' </summary>
    Private mvarUsedLossIDs() As Integer
    Private mvarUsedLossIndex() As Integer
    ''' <summary>
    ''' Status 0 means not logged in the current pass, 1 means logged for the current scenario, and
    ''' 2 means marked for removal in CleanUpUsedArrays.
    ''' </summary>
    Private mvarUsedLossStatus() As Integer
    ''' <summary>
    ''' Keys are loss IDs and items are scenario full paths.
    ''' </summary>
    Private mvarUsedLossChain As CChainedArray 'Used to track which scenarios each loss is used in
    Private mvarUsedLossDataString() As String 'Used to copy used loss data lines to the specified model data file

#End Region 'End of Local variables


    Friend Sub ClearDBLossItems()

        '************************************************************************************************************
        'Purpose: Deletes all fitting & loss data items from the current manager.
        '
        'Assumptions:   None
        '
        'Inputs:    None
        '
        'Outputs:   None
        '************************************************************************************************************

        Dim i As Integer

        'Clear the current database item collection

        For i = 1 To mvarCount
            mvarLossObj(i) = Nothing
        Next i

        mvarCount = 0

        ' SetupCategories below builds fresh, empty categories, so old item indexes are not kept.
        For i = 1 To 7
            mvarLossCategory(i) = Nothing
        Next i

        SetupCategories()

    End Sub

    Friend ReadOnly Property NumUsedLosses() As Integer
        Get
            NumUsedLosses = mvarNumUsedLosses
        End Get
    End Property

    Default Friend ReadOnly Property AddLossCategory(ByVal CatIndex As Integer) As CAddLossCategory
        Get
            '*************************************************************************************
            'Purpose: Returns an object reference to an AddLossCategory object based on Index location within list of Addloss categories
            'Assumptions: assumes Addloss category data was read in properly
            'Inputs: passed addloss category index
            'Returns: Returns an object variable of type CAddLosssCategory
            '************************************************************************************************************************

            If GlobalMod.EXE_Mode Then On Error Resume Next
            ' An index outside 1..7 returns Nothing.
            If (CatIndex > 0) And (CatIndex <= 7) Then
                AddLossCategory = mvarLossCategory(CatIndex)
            End If

        End Get
    End Property

    Friend ReadOnly Property AddLossItem(ByVal ListIndex As Integer) As CAddLoss
        Get
            '*****************************************************************************************
            'Purpose: Returns the data for the requested pipe object index '
            'Assumptions: Assumes the data for this routine is stored in memory
            'Inputs: Pipe Index
            'Outputs: Data for the requested pipe object index
            '****************************************************************************************

            If GlobalMod.EXE_Mode Then On Error Resume Next
            ' An index outside 1..mvarCount returns Nothing.
            If (ListIndex > 0) And (ListIndex <= mvarCount) Then
                AddLossItem = mvarLossObj(ListIndex)
            End If
        End Get
    End Property

    Friend ReadOnly Property count() As Integer
        Get
            count = mvarCount
        End Get
    End Property

    Friend Function GetAddLossItemTextFromRef(ByRef LossID As Integer, ByRef DisplayType As Integer, Optional ByRef ShowSourceLetter As Boolean = True) As String

        '*****************************************************************************************
        'Purpose: Returns the fitting and loss text for the given addloss ID.
        'Assumptions: Assumes the data for this routine is stored in memory.
        'Inputs: Fitting and loss ID and display type.
        'Returns: Fitting and loss text of the given ID and display type.
        '****************************************************************************************

        Dim LossIndex As Integer

        If GlobalMod.EXE_Mode Then On Error Resume Next

        LossIndex = GetAddLossIndex(LossID)

        GetAddLossItemTextFromRef = mvarLossObj(LossIndex).GetDisplayName(DisplayType, ShowSourceLetter)

    End Function

    Friend Function GetAddLossCatIndexFromText(ByRef CatText As String) As Integer

        Dim DispType As CAddLoss.addlossCatEnum
        Dim RetInt As Integer

        'This routine gets a Loss Category index from text.

        RetInt = -1

        ' A result of -1 means no category text matched. Special is compared with RefNum 0, so it
        ' matches "Area Change".
        For DispType = CAddLoss.addlossCatEnum.addlossCatSpecial To CAddLoss.addlossCatEnum.addlossCatFlange
            If CatText = GetAddLossCatText(DispType) Then
                RetInt = CommonNumbers.CInteger(CStr(DispType))
                Exit For
            End If
        Next DispType

        GetAddLossCatIndexFromText = RetInt

    End Function

    Friend Function GetGeometryIndexFromText(ByRef CatText As String) As Integer

        Dim GeometryType As CAddLoss.addlossGeometryEnum
        Dim RetInt As Integer

        'This routine gets a geometry index from text.

        RetInt = -1

        For GeometryType = CAddLoss.addlossGeometryEnum.addlossGeometryNone To CType(9, CAddLoss.addlossGeometryEnum)
            If CatText = GetGeometryTextFromNumber(GeometryType) Then
                RetInt = CommonNumbers.CInteger(CStr(GeometryType))
                Exit For
            End If
        Next GeometryType

        GetGeometryIndexFromText = RetInt

    End Function

    Friend Function GetModelTypeIndexFromText(ByRef CatText As String) As Integer

        Dim CatType As CAddLoss.addlossCatEnum
        Dim RetInt As Integer

        'This routine gets a model type index from text.

        RetInt = -1

        For CatType = CType(-6, CAddLoss.addlossCatEnum) To CType(12, CAddLoss.addlossCatEnum)
            If CatText = GetLossModelTextFromNumber(CatType) Then
                RetInt = CommonNumbers.CInteger(CStr(CatType))
                Exit For
            End If
        Next CatType

        GetModelTypeIndexFromText = RetInt

    End Function

    Friend Sub SetCategoryParentMrg(ByRef LocalMgr As CAddLossMgr)

        '************************************************************************************************************
        'Purpose: This routine sets the parent manager variable
        '
        'Assumptions:   None
        '
        'Inputs:    Local Addition Loss Manager
        '
        'Outputs:   None
        '
        'Called by:
        '
        'Calls:     None
        '************************************************************************************************************

        Dim CatType As CAddLoss.addlossCatEnum

        If GlobalMod.EXE_Mode Then On Error Resume Next

        For CatType = CAddLoss.addlossCatEnum.addlossCatElbow To CAddLoss.addlossCatEnum.addlossCatFlange
            mvarLossCategory(CatType).SetCategoryParentMrg(LocalMgr)
        Next CatType

    End Sub

    Friend Sub SetupAddLossInfo()

        '*****************************************************************************************
        'Purpose: Sets up the type drawing information
        'Assumptions: Assumes that widgets have been sorted by Y location
        'Inputs: None
        'Outputs: None
        '****************************************************************************************

        Dim JJ As Integer
        Dim TempCat As CAddLossCategory

        'Make sure that addloss types are set up
        For JJ = 1 To 7

            'Get this category
            TempCat = mvarLossCategory(JJ)

            'Make sure that type information has been set up
            If TempCat.NumTypes = 0 Then
                ' Type information is set up only once per category, so repeated calls keep what
                ' is already there.
                TempCat.SetTypeInfo()
            End If

            TempCat = Nothing

        Next JJ

    End Sub


    ''' <summary>
    ''' Two modes. FullClean empties every used-loss array and replaces the chain. Otherwise only
    ''' losses with no scenarios left in the chain are dropped. Survivors keep their order and leave
    ''' with status 0.
    ''' </summary>
    Private Sub CleanUpUsedArrays(Optional ByRef FullClean As Boolean = False)

        '*****************************************************************************************
        'Purpose: This routine removes any unused losses from the list of used losses
        'Assumptions: None
        'Inputs: None
        'Outputs: None
        '****************************************************************************************

        Dim JJ, MM As Integer

        If GlobalMod.EXE_Mode Then On Error Resume Next

        'Cleanup the temporary Used Loss arrays
        If FullClean Then
            'This is the full cleanup of the Used Loss arrays
            mvarNumUsedLosses = 0
            ' A bound of 0 leaves only the unused slot 0, which keeps the arrays 1-based.
            ReDim mvarUsedLossIDs(mvarNumUsedLosses)
            ReDim mvarUsedLossIndex(mvarNumUsedLosses)
            ReDim mvarUsedLossStatus(mvarNumUsedLosses)
            ReDim mvarUsedLossDataString(mvarNumUsedLosses)
            mvarUsedLossChain = Nothing 'Destroy the class
            mvarUsedLossChain = New CChainedArray 'Create a new instance of the class
        Else 'This is only removing items with no scenarios left in them
            'Remove any items with no scenarios
            For JJ = 1 To mvarNumUsedLosses
                'If no scenarios left then remove the item from the chain and set status=2
                If mvarUsedLossChain.GetKeyCount(mvarUsedLossIDs(JJ)) = 0 Then
                    ' Status 2 marks the entry for removal below. The chain key is removed right
                    ' away, while the ID is still at slot JJ.
                    mvarUsedLossStatus(JJ) = 2
                    mvarUsedLossChain.RemoveKey(mvarUsedLossIDs(JJ))
                Else
                    'Reset the status array
                    mvarUsedLossStatus(JJ) = 0
                End If
            Next JJ

            'Remove any losses with no scenarios left using them
            JJ = 1
            ' Removal is a second pass so that marking and shifting never share one For loop whose
            ' bound changes underneath it.
            Do While JJ <= mvarNumUsedLosses
                If mvarUsedLossStatus(JJ) = 2 Then
                    ' Every parallel array is shifted down by one from JJ so that entry J still
                    ' describes the same loss in all four.
                    For MM = JJ + 1 To mvarNumUsedLosses
                        mvarUsedLossIDs(MM - 1) = mvarUsedLossIDs(MM)
                        mvarUsedLossIndex(MM - 1) = mvarUsedLossIndex(MM)
                        mvarUsedLossStatus(MM - 1) = mvarUsedLossStatus(MM)
                        mvarUsedLossDataString(MM - 1) = mvarUsedLossDataString(MM)
                    Next MM
                    mvarNumUsedLosses -= 1
                    ReDim Preserve mvarUsedLossIDs(mvarNumUsedLosses)
                    ReDim Preserve mvarUsedLossIndex(mvarNumUsedLosses)
                    ReDim Preserve mvarUsedLossStatus(mvarNumUsedLosses)
                    ReDim Preserve mvarUsedLossDataString(mvarNumUsedLosses)
                    ' The scan restarts at 1 because the entry just shifted into slot JJ has not
                    ' been checked yet. Example: statuses 0,2,2 become 0,2 after the first
                    ' removal, and the restart finds the remaining 2 in slot 2.
                    JJ = 1
                Else
                    JJ += 1
                End If
            Loop

        End If 'If FullClean

    End Sub

    ''' <summary>
    ''' Removes one item and closes the gap, so every later item's index drops by one. Example:
    ''' deleting 5 of 10 items turns indexes 6..10 into 5..9. Category lists hold these indexes and
    ''' are corrected at the end.
    ''' </summary>
    Friend Sub DeleteAddLossItem(ByRef LossIndex As Integer)

        '************************************************************************************************************
        'Purpose: Deletes an Addloss item
        'Inputs: ListIndex of pipe object to be deleted
        '
        'Assumptions:   None
        '
        'Outputs:    None
        '
        'Called by:
        '
        'Calls:
        '************************************************************************************************************

        Dim CatNum As Integer
        Dim NodeIndex As Integer
        Dim LocalCat As CAddLossCategory

        If GlobalMod.EXE_Mode Then On Error Resume Next

        'Remove the item from the appropriate category
        CatNum = CommonNumbers.CInteger(CStr(mvarLossObj(LossIndex).Category))
        LocalCat = mvarLossCategory(CatNum)
        ' LocalCat gets a copy, so LossIndex stays unchanged for the shift below whatever the
        ' callee does with its argument.
        NodeIndex = LossIndex
        LocalCat.DeleteItem(NodeIndex)

        'Remove the item from the current directory
        For NodeIndex = LossIndex + 1 To mvarCount
            mvarLossObj(NodeIndex - 1) = mvarLossObj(NodeIndex)
        Next NodeIndex
        mvarLossObj(mvarCount) = Nothing
        mvarCount -= 1
        ' After the decrement the upper bound again equals mvarCount, with slot 0 unused.
        ReDim Preserve mvarLossObj(mvarCount)

        'Correct the LossIndex for any items in categories after this one
        For CatNum = 1 To 7
            LocalCat = mvarLossCategory(CatNum)
            NodeIndex = LossIndex
            LocalCat.ShiftLossItemIndexes(NodeIndex)
        Next CatNum

    End Sub

    ''' <summary>
    ''' Each category owns a block of 100000 IDs. Example: 204521 falls under 300000 and maps to
    ''' Valve. IDs below 100000, including negatives, are Special, and 800000 or more falls back to
    ''' Other.
    ''' </summary>
    Friend Function GetAddLossCatFromRef(ByRef RefID As Integer) As CAddLoss.addlossCatEnum

        '*****************************************************************************************
        'Purpose: This routine returns the loss category for a given reference number
        'Assumptions: None
        'Inputs: Reference number
        'Outputs: Loss category
        '****************************************************************************************

        If GlobalMod.EXE_Mode Then On Error Resume Next

        Select Case RefID

            'Special Loss, like Contraction/Expansion, Etc.
            Case Is < 100000
                GetAddLossCatFromRef = CAddLoss.addlossCatEnum.addlossCatSpecial

                'Bend addition losses
            Case Is < 200000
                GetAddLossCatFromRef = CAddLoss.addlossCatEnum.addlossCatElbow

                'Valve addition losses
            Case Is < 300000
                GetAddLossCatFromRef = CAddLoss.addlossCatEnum.addlossCatValve

                'Check Valve addition losses
            Case Is < 400000
                GetAddLossCatFromRef = CAddLoss.addlossCatEnum.addlossCatChkValve

                'Orifice Addition Losses
            Case Is < 500000
                GetAddLossCatFromRef = CAddLoss.addlossCatEnum.addlossCatOrifice

                'Entrance/exit
            Case Is < 600000
                GetAddLossCatFromRef = CAddLoss.addlossCatEnum.addlossCatEntExit

                'Other
            Case Is < 700000
                GetAddLossCatFromRef = CAddLoss.addlossCatEnum.addlossCatOther

                'Flange
            Case Is < 800000
                GetAddLossCatFromRef = CAddLoss.addlossCatEnum.addlossCatFlange

            Case Else ' Just in case  -  set to Other
                GetAddLossCatFromRef = CAddLoss.addlossCatEnum.addlossCatOther

        End Select

    End Function

    Friend Function GetAddLossCatText(ByRef Category As CAddLoss.addlossCatEnum, Optional ByRef RefNum As Integer = 0) As String

        '*****************************************************************************************
        'Purpose: This routine returns the category for the requested category index
        'Assumptions: None
        'Inputs: Loss category
        'Outputs: Text of loss category
        '****************************************************************************************

        Select Case Category

            'Case of special flowpath changes
            Case CAddLoss.addlossCatEnum.addlossCatSpecial
                ' Special losses use small fixed IDs. RefNum 800 gets its own text, and every
                ' other special ID reads as an area change.
                Select Case RefNum
                    Case 1, 2, 3, 4
                        GetAddLossCatText = "Area Change"
                    Case 800
                        GetAddLossCatText = GetSpecialTypeTextFrom(RefNum)
                    Case Else
                        GetAddLossCatText = "Area Change"
                End Select

                'Case of an elbow/bend
            Case CAddLoss.addlossCatEnum.addlossCatElbow
                GetAddLossCatText = "Elbow/Bend"

                'Case of a valve
            Case CAddLoss.addlossCatEnum.addlossCatValve
                GetAddLossCatText = "Valve"

                'Case of a check valve
            Case CAddLoss.addlossCatEnum.addlossCatChkValve
                GetAddLossCatText = "Check Valve"

                'Case of an orifice
            Case CAddLoss.addlossCatEnum.addlossCatOrifice
                GetAddLossCatText = "Orifice"

                'Case of an exit/entrance
            Case CAddLoss.addlossCatEnum.addlossCatEntExit
                GetAddLossCatText = "Entrance/Exit"

                'Case of "other"
            Case CAddLoss.addlossCatEnum.addlossCatOther
                GetAddLossCatText = "Other"

            Case CAddLoss.addlossCatEnum.addlossCatFlange
                GetAddLossCatText = "Flange"

        End Select

    End Function

    Friend Function GetAddLossCatTextFromRef(ByRef LossID As Integer) As String

        '*****************************************************************************************
        'Purpose: Returns the category text for the requested reference number
        'Assumptions: None
        'Inputs: The reference number of the additional loss.
        'Outputs: Text of addloss category for requested reference number
        '****************************************************************************************

        Dim Category As CAddLoss.addlossCatEnum

        If GlobalMod.EXE_Mode Then On Error Resume Next

        Category = GetAddLossCatFromRef(LossID)

        ' The ID is passed as RefNum so special IDs such as 800 get their own text.
        GetAddLossCatTextFromRef = GetAddLossCatText(Category, LossID)

    End Function

    Friend Function GetGeometryTextFromNumber(ByRef LocalGeom As CAddLoss.addlossGeometryEnum) As String

        '*****************************************************************************************
        'Purpose: This routine returns the text for the requested Geometry type
        'Inputs: Local geometry variable
        'Outputs: Loss model text
        '****************************************************************************************

        If GlobalMod.EXE_Mode Then On Error Resume Next

        Select Case LocalGeom

            Case CAddLoss.addlossGeometryEnum.addlossGeometryNone
                GetGeometryTextFromNumber = "None"

            Case CAddLoss.addlossGeometryEnum.addlossGeometryAngle
                GetGeometryTextFromNumber = "Angle (degrees)"

            Case CAddLoss.addlossGeometryEnum.addlossGeometryPctOpen
                GetGeometryTextFromNumber = "Open Percentage"

            Case CAddLoss.addlossGeometryEnum.addlossGeometryAreaRatio
                GetGeometryTextFromNumber = "Area Ratio"

            Case CAddLoss.addlossGeometryEnum.addlossGeometryL_D
                GetGeometryTextFromNumber = "L/D"

            Case CAddLoss.addlossGeometryEnum.addlossGeometryR_D
                GetGeometryTextFromNumber = "R/D"

            Case CAddLoss.addlossGeometryEnum.addlossGeometryType
                GetGeometryTextFromNumber = "Type"

            Case CAddLoss.addlossGeometryEnum.addlossGeometryPipeSize
                GetGeometryTextFromNumber = "Pipe Size (nominal)"

        End Select

    End Function

    Friend Function GetLossModelTextFromNumber(ByRef LossModel As lossModelEnum) As String

        '*****************************************************************************************
        '   Purpose: This routine returns the text for the requested loss model type
        '   Inputs: Local loss model variable
        '   Outputs: Loss model text
        '****************************************************************************************

        If GlobalMod.EXE_Mode Then On Error Resume Next

        Select Case LossModel

            Case lossModelEnum.lossModelCraneSmthBend
                GetLossModelTextFromNumber = "Smooth Bend (Crane)"

            Case lossModelEnum.lossModelKvsDdivfT
                GetLossModelTextFromNumber = "K(d) / fT (Crane)"

            Case lossModelEnum.lossModelKvsD
                GetLossModelTextFromNumber = "K(d)"

            Case lossModelEnum.lossModelKdivfT
                GetLossModelTextFromNumber = "K / fT (Crane)"

            Case lossModelEnum.lossModelKConstant
                GetLossModelTextFromNumber = "K (constant)"

            Case lossModelEnum.lossModelKVariable
                GetLossModelTextFromNumber = "K (variable)"

            Case lossModelEnum.lossModelPolynomial
                GetLossModelTextFromNumber = "Polynomial"

        End Select

    End Function

    ''' <summary>
    ''' IDs are the category times 100000 plus 1..99999, so GetAddLossCatFromRef maps them back to
    ''' the same range. Example: category 2 with RandNum 4521 gives 204521. Random picks are tried
    ''' first, up to MaxTries.
    ''' </summary>
    Friend Function GetNewID(ByRef LossCategory As Integer) As Integer

        '*****************************************************************************************
        'Purpose: This routine assigns a unique ID to each custom loss
        'Assumptions: None
        'Inputs: Loss category
        'Outputs: Unique ID
        '****************************************************************************************

        Dim TempNum, NumTries, MaxTries As Integer
        Dim RandNum As Integer 'Random number used to seed the Add Loss ID
        Dim NewID As Integer

        If GlobalMod.EXE_Mode Then On Error Resume Next

        MaxTries = 2000
        NumTries = 0
        Do
            NumTries += 1
            Randomize()
            ' Rnd is in [0,1), so RandNum is 1..99999 and the ID never leaves its category's
            ' block.
            RandNum = CInt(Int((99999 * Rnd()) + 1))
            NewID = (LossCategory * 100000) + RandNum
            ' A taken ID is set to 0 so the loop tries again.
            If GetAddLossIndex(NewID) > 0 Then
                NewID = 0
            End If
        Loop While Not (NewID > 0 Or NumTries >= MaxTries)

        ' A sequential scan of the category's block runs only when every random pick collided.
        If NewID = 0 Then
            'Search for a loss index number
            NewID = (LossCategory * 100000) + 1 - 1
            TempNum = (LossCategory * 100000) + 99999
            NumTries = 0
            Do
                NewID += 1
                If GetAddLossIndex(NewID) = 0 Then
                    NumTries = 1
                    Exit Do
                End If
            Loop While NewID < TempNum - 1

            ' A result of -1 means no ID was found, and callers must not add the loss.
            If NumTries = 0 Then
                ShowMessage("There was an error obtaining a unique ID for the new loss. Cannot add the loss to the database.", MessageBoxButtons.OK, MessageBoxIcon.Error, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
                NewID = -1
            End If
        End If

        GetNewID = NewID

    End Function

    Friend Function GetSourceLetterFromNumber(ByRef SourceNum As CAddLoss.addlossSourceEnum) As String

        '*****************************************************************************************
        'Purpose: This routine returns the text for the requested source
        'Inputs: Source number
        'Outputs: Loss model text
        '****************************************************************************************

        Select Case SourceNum

            Case CAddLoss.addlossSourceEnum.addlossSourceNotUsed
                GetSourceLetterFromNumber = "N"

            Case CAddLoss.addlossSourceEnum.addlossSourceJctDB
                GetSourceLetterFromNumber = "D"

            Case CAddLoss.addlossSourceEnum.addlossSourceUser
                GetSourceLetterFromNumber = "U"

            Case CAddLoss.addlossSourceEnum.addlossSourceCrane
                GetSourceLetterFromNumber = "C"

            Case CAddLoss.addlossSourceEnum.addlossSourceIdelchik
                GetSourceLetterFromNumber = "I"

            Case CAddLoss.addlossSourceEnum.addlossSourceMiller
                GetSourceLetterFromNumber = "M"

            Case CAddLoss.addlossSourceEnum.addlossSourceOther
                GetSourceLetterFromNumber = "O"

            Case CAddLoss.addlossSourceEnum.addlossSourceDarby3K
                GetSourceLetterFromNumber = "D"

            Case Else
                GetSourceLetterFromNumber = "N"

        End Select

    End Function

    Friend Function GetSourceTextFromNumber(ByRef SourceNum As CAddLoss.addlossSourceEnum) As String

        '*****************************************************************************************
        'Purpose: This routine returns the text for the requested source
        'Inputs: Source number
        'Outputs: Loss model text
        '****************************************************************************************

        Select Case SourceNum

            Case CAddLoss.addlossSourceEnum.addlossSourceNotUsed
                GetSourceTextFromNumber = "None"

            Case CAddLoss.addlossSourceEnum.addlossSourceJctDB
                GetSourceTextFromNumber = "Junction Database"

            Case CAddLoss.addlossSourceEnum.addlossSourceUser
                GetSourceTextFromNumber = "User Defined"

            Case CAddLoss.addlossSourceEnum.addlossSourceCrane
                GetSourceTextFromNumber = "Crane"

            Case CAddLoss.addlossSourceEnum.addlossSourceIdelchik
                GetSourceTextFromNumber = "Idelchik"

            Case CAddLoss.addlossSourceEnum.addlossSourceMiller
                GetSourceTextFromNumber = "Miller"

            Case CAddLoss.addlossSourceEnum.addlossSourceOther
                GetSourceTextFromNumber = "Other"

            Case Else
                GetSourceTextFromNumber = "None"

        End Select

    End Function

    Friend Function GetSpecialTypeTextFrom(ByRef LossID As Integer) As String

        '*****************************************************************************************
        'Purpose:   This function returns the text for the requested special code
        'Inputs:    LossID - Special fitting ID
        'Outputs:   Special fitting type text
        '****************************************************************************************

        Select Case LossID
            Case 1
                GetSpecialTypeTextFrom = "Contraction to Smaller Area"
            Case 2
                GetSpecialTypeTextFrom = "Expansion to Pipe Area"
            Case 3
                GetSpecialTypeTextFrom = "Contraction to Pipe Area"
            Case 4
                GetSpecialTypeTextFrom = "Expansion to Larger Area"
            Case 800
                GetSpecialTypeTextFrom = "Additional K"
        End Select

    End Function

    Private Function GetUsedLossArrayIndex(ByRef LossID As Integer) As Integer

        '*****************************************************************************************
        'Purpose: This routine returns the array index for the requested loss in the Used Loss list
        'Assumptions: None
        'Inputs: Loss ID
        'Outputs: Pipe Index
        '****************************************************************************************

        Dim J As Integer

        J = 0
        For GetUsedLossArrayIndex = 1 To mvarNumUsedLosses
            If mvarUsedLossIDs(GetUsedLossArrayIndex) = LossID Then
                J = GetUsedLossArrayIndex
                Exit For
            End If
        Next GetUsedLossArrayIndex
        ' A result of 0 means the ID is not in the used list.
        GetUsedLossArrayIndex = J

    End Function

    ''' <summary>
    ''' The second comma field is the loss ID. A result of 0 means that ID is already loaded and
    ''' nothing was added. Otherwise the new item's index is returned.
    ''' </summary>
    Friend Function ParseDatabaseLineAndAdd(ByRef DataString As String, ByRef StartPos As Integer) As Integer

        '****************************************************************************************
        'Purpose: Parse date from data file line
        'Assumptions: None
        'Inputs: Information string from the file
        'Outputs: None
        '****************************************************************************************

        Dim JunkRefNum, TempLossRef, TempLossIndex, SourceCat As Integer
        Dim TempPos As Integer
        Dim LengthOK As Integer

        If GlobalMod.EXE_Mode Then On Error Resume Next

        TempPos = StartPos
        GetIntegerData(DataString, TempPos, sepTypeEnum.Comma, JunkRefNum, LengthOK)
        GetIntegerData(DataString, TempPos, sepTypeEnum.Comma, TempLossRef, LengthOK)

        'If ok then load the item and set up the category
        TempLossIndex = GetAddLossIndex(TempLossRef)
        If TempLossIndex > 0 Then
            'This item is already in the database
            ParseDatabaseLineAndAdd = 0
            Exit Function
        End If

        'This item is not in the database. Add it.
        mvarCount += 1
        ReDim Preserve mvarLossObj(mvarCount)
        mvarLossObj(mvarCount) = New CAddLoss
        ' Parsing restarts at StartPos so the new item reads the line from its first field.
        TempPos = StartPos
        mvarLossObj(mvarCount).ParseData(DataString, TempPos)

        'add the loss data to the dbase
        SourceCat = mvarLossObj(mvarCount).Category
        ' The category list stores the manager index, which DeleteAddLossItem later shifts.
        mvarLossCategory(SourceCat).AddItem(mvarCount)
        ParseDatabaseLineAndAdd = mvarCount

    End Function

    ''' <summary>
    ''' This is a linear search by ID. A result of 0 means not found, since valid indexes start at
    ''' 1.
    ''' </summary>
    Friend Function GetAddLossIndex(ByRef LossID As Integer) As Integer

        '*****************************************************************************************
        'Purpose: This routine returns the array index for the requested loss
        'Assumptions: None
        'Inputs: Loss ID
        'Outputs: Pipe Index
        '****************************************************************************************

        Dim J As Integer

        If GlobalMod.EXE_Mode Then On Error Resume Next

        J = 0
        For GetAddLossIndex = 1 To mvarCount
            If mvarLossObj(GetAddLossIndex).ID = LossID Then
                J = GetAddLossIndex
                Exit For
            End If
        Next GetAddLossIndex
        ' The result comes from J because the For variable ends at mvarCount + 1 after a full
        ' pass.
        GetAddLossIndex = J

    End Function


    ''' <summary>
    ''' Reads one star-delimited loss entry from a pipe's loss string and advances IPos past it.
    ''' RefNumber stays -1 when there is nothing left or the entry cannot be read.
    ''' </summary>
    Friend Sub ParseLossString(ByRef IPos As Integer, ByRef LossString As String, _
                               ByRef LossCategory As CAddLoss.addlossCatEnum, ByRef RefNumber As Integer, _
                               ByRef LocalQuantity As Integer, ByRef LocalAngle As Single, ByRef LocalAreaRatio As Single, _
                               ByRef LossIndex As Integer)

        '*****************************************************************************************
        'Purpose: This routine parses the data of one additional loss from a pipe's loss string
        'Assumptions: None
        'Inputs:  IPos - String start position
        '         LossString - Loss data string
        '         LossCategory - Loss Category
        '         LocalQuantity - Local variable to return the number of losses of this category
        '         LocalAnge - Local variable to return the angle of the loss
        '         LocalAreaRatio - Local variable to return the area ratio of the loss
        'Outputs: LosseIndex - Loss index in the add. loss list
        '****************************************************************************************

        Dim DLength As Integer
        Dim TempData As String
        Dim LengthOK As Integer
        Dim TempPos As Integer
        Dim DType As Integer

        'Set the return value first
        RefNumber = -1
        DLength = 0
        If Not String.IsNullOrEmpty(LossString) Then DLength = LossString.Length

        LocalAngle = 0
        LocalAreaRatio = 0

        'Get the additional
        If IPos < DLength Then

            'Initialize variables
            DType = sepTypeEnum.Stars
            LocalAngle = 0
            LocalAreaRatio = 0

            'Get the data
            GetStringData(LossString, IPos, DType, TempData, LengthOK, True)
            ' On this exit LossCategory, LocalQuantity and LossIndex keep whatever the caller
            ' passed in.
            If LengthOK <> 0 Then Exit Sub 'There was some kind of error so exit

            'Parse out the data for this loss
            DType = 6 'Setup the data type value
            TempPos = 1
            GetIntegerData(TempData, TempPos, DType, RefNumber, LengthOK)
            LossCategory = GetAddLossCatFromRef(RefNumber)
            GetIntegerData(TempData, TempPos, DType, LocalQuantity, LengthOK)
            ' Only special losses carry an angle and an area ratio in the entry.
            Select Case LossCategory
                Case CAddLoss.addlossCatEnum.addlossCatSpecial
                    GetSingleData(TempData, TempPos, DType, LocalAngle, LengthOK)
                    GetSingleData(TempData, TempPos, DType, LocalAreaRatio, LengthOK)
            End Select

            'Get the proper loss index
            If LossCategory = CAddLoss.addlossCatEnum.addlossCatSpecial Then
                LossIndex = 0
            Else
                LossIndex = GetAddLossIndex(RefNumber)
            End If

        End If

    End Sub


    ''' <summary>
    ''' A line holds the loss ID, the count of scenarios, that many scenario indexes, and then the
    ''' loss data itself. This is the layout WriteUsedLosses produces.
    ''' </summary>
    Friend Sub ParseUsedLoss(ByRef DataLine As String)

        '*****************************************************************************************
        'Purpose: This routine parses a fitting and loss data item from a line of user entered data
        'Assumptions: None
        'Inputs: None
        'Outputs: None
        '****************************************************************************************

        Dim FileLossIndex, NewLossIndex, NewLossRef As Integer
        Dim DeleteFromDB, LossProject As Integer
        Dim LengthOK As Integer
        Dim Msg As String
        Dim TempScenario, TStart, NumScenarios As Integer
        Dim TempLossPos As Integer
        Dim TempPos As Integer
        Dim TempLoss As CAddLoss
        Dim TempCursor As Windows.Forms.Cursor
        Dim FittingLossOption As GeneralOptionsForm
        Dim DType As Integer

        If GlobalMod.EXE_Mode Then On Error Resume Next

        'Get the loss ID
        TempPos = 1
        DType = sepTypeEnum.Comma
        GetIntegerData(DataLine, TempPos, DType, NewLossRef, LengthOK)

        'Check to see if the item exists
        FileLossIndex = GetAddLossIndex(NewLossRef)
        ' The used entry and its chain key are appended before the scenarios are read, whether or
        ' not the ID is already in the list.
        mvarNumUsedLosses += 1
        ReDim Preserve mvarUsedLossIDs(mvarNumUsedLosses)
        ReDim Preserve mvarUsedLossIndex(mvarNumUsedLosses)
        ReDim Preserve mvarUsedLossStatus(mvarNumUsedLosses)
        ReDim Preserve mvarUsedLossDataString(mvarNumUsedLosses)
        mvarUsedLossIDs(mvarNumUsedLosses) = NewLossRef
        mvarUsedLossChain.AddKey(NewLossRef)

        'Now get which scenarios use this item
        GetIntegerData(DataLine, TempPos, DType, NumScenarios, LengthOK)
        For TStart = 1 To NumScenarios
            GetIntegerData(DataLine, TempPos, DType, TempScenario, LengthOK)
            ' Scenario indexes outside 1..NumScenarios are ignored. Scenarios are stored by full
            ' path rather than by index.
            If (TempScenario > 0) And (TempScenario <= ScenarioMgr.NumScenarios) Then
                mvarUsedLossChain.AddItem(NewLossRef, ScenarioMgr.Scenario(TempScenario).FullPath, False)
            End If
        Next TStart

        'Save the position
        TempLossPos = TempPos
        If FileLossIndex > 0 Then
            'IF the loss has already been added then check for differrences, data in model
            'file prevails
            TempLoss = New CAddLoss
            TempLoss.ParseData(DataLine, TempPos)
            ' A True result leads to the conflict dialog. Otherwise the loaded item is used as it
            ' stands.
            If AddLossMgr.AddLossItem(FileLossIndex).CompareLossData(TempLoss) Then
                ' The current cursor is saved and the default cursor is shown while the dialog is
                ' open.
                TempCursor = Windows.Forms.Cursor.Current
                Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default

                'For consistency (since the message box is common, use the general options form and put in the needed options
                'to deal with a case like this (message box is common since it was in so many places).

                FittingLossOption = New GeneralOptionsForm
                With FittingLossOption
                    .Text = "User Fitting & Loss Data Changed"
                    .ShowCancel = False 'no cancel button
                    .ShowRemember = False 'no remember checkbox
                    Msg = "The data for the following user specified fitting && loss" & ControlChars.CrLf & ControlChars.CrLf & TempLoss.GetDisplayName(1, False)
                    If (TempLoss.Category <> CAddLoss.addlossCatEnum.addlossCatFlange) Then
                        Msg = Msg & ControlChars.CrLf & "     Model Loss = " & ToSTR(TempLoss.LossValue)
                        Msg = Msg & ControlChars.CrLf & "     Database Loss = " & ToSTR(AddLossMgr.AddLossItem(FileLossIndex).LossValue)
                    End If
                    Msg = Msg & ControlChars.CrLf & ControlChars.CrLf & "What would you like to do?"
                    .LBL_GeneralOptions.Text = Msg
                    .NumOptions = 3
                    .OPT_GeneralOptions_Option1.Text = "Use the data in the model"
                    .OPT_GeneralOptions_Option2.Text = "Use the data in the database"
                    .OPT_GeneralOptions_Option3.Text = "Update the database with the data in the model"
                    .OPT_GeneralOptions_Option1.Checked = True
                    .ArrangeForm(False)
                    .ShowDialog() 'Shows the form and BLOCKS the app
                    If .DialogResult = DialogResult.OK Then

                        'Return the cursor
                        Windows.Forms.Cursor.Current = TempCursor

                        'Select the course of action based on which option is chosen
                        Select Case .OptChosen
                            ' OptChosen counts from 0, so the first option shown is case 0.
                            Case 0 'Use the data in the model and don't save it to the database
                                TempPos = TempLossPos
                                AddLossMgr.AddLossItem(FileLossIndex).ParseData(DataLine, TempPos)
                                mvarUsedLossIndex(mvarNumUsedLosses) = FileLossIndex
                                mvarLossObj(FileLossIndex).OrigFromModelFile = True
                            Case 1 'Use the data in the database
                                mvarUsedLossIndex(mvarNumUsedLosses) = FileLossIndex
                                mvarLossObj(FileLossIndex).OrigFromModelFile = False
                            Case 2 'Update the database with the data in the model
                                'Delete the loss from the custom loss database
                                DeleteFromDB = AddLossMgr.AddLossItem(FileLossIndex).DBSourceNum
                                DelCstmAddLoss(DeleteFromDB, AddLossMgr.AddLossItem(FileLossIndex).ID)

                                'Delete the loss from the Addloss manager
                                AddLossMgr.DeleteAddLossItem(FileLossIndex)
                                For TStart = 1 To mvarNumUsedLosses - 1
                                    If mvarUsedLossIndex(TStart) > FileLossIndex Then mvarUsedLossIndex(TStart) -= 1
                                Next TStart

                                'Add the item from the file to the manager and custom database
                                TempPos = TempLossPos
                                ' After the deletion, indexes past FileLossIndex have shifted. The
                                ' replacement is appended at the end, so its index comes from the
                                ' return value.
                                NewLossIndex = ParseDatabaseLineAndAdd(DataLine, TempPos)
                                mvarUsedLossIndex(mvarNumUsedLosses) = NewLossIndex
                                AddCustomAddLoss(DeleteFromDB, NewLossIndex, LossProject, -1)
                                mvarLossObj(NewLossIndex).OrigFromModelFile = False
                        End Select
                    End If
                End With
                FittingLossOption.Dispose()
            Else 'If IsSame
                'Associate the used loss with the item
                mvarUsedLossIndex(mvarNumUsedLosses) = FileLossIndex
                mvarLossObj(FileLossIndex).OrigFromModelFile = False
            End If
        Else 'FileLossIndex = 0
            'This is data being imported from a model file. Add the item to the database

            NewLossIndex = ParseDatabaseLineAndAdd(DataLine, TempPos)
            mvarUsedLossIndex(mvarNumUsedLosses) = NewLossIndex
            mvarLossObj(NewLossIndex).OrigFromModelFile = True
            ' The data line is kept so RestoreUserLosses can add this loss back later.
            mvarUsedLossDataString(mvarNumUsedLosses) = mvarLossObj(NewLossIndex).BuildData()
        End If

    End Sub


    Private Sub SetupCategories()

        '************************************************************************************************************
        'Purpose: The purpose of this routine is to initialize the data that will be used for
        'walking the additional loss database.
        '
        'Assumptions:   None
        '
        'Inputs:    None
        '
        'Outputs:   None
        '
        'Called by:
        '
        'Calls:     None
        '************************************************************************************************************

        Dim AddLossType As CAddLoss.addlossCatEnum

        ' Only Elbow through Flange get objects, so slot 0 stays Nothing.
        ReDim mvarLossCategory(7)

        'Make a loop to output the addloss categories
        For AddLossType = CAddLoss.addlossCatEnum.addlossCatElbow To CAddLoss.addlossCatEnum.addlossCatFlange
            mvarLossCategory(AddLossType) = New CAddLossCategory
            mvarLossCategory(AddLossType).CategoryName = GetAddLossCatText(AddLossType)
            mvarLossCategory(AddLossType).CategoryType = AddLossType
        Next AddLossType

    End Sub

    ''' <summary>
    ''' The used list is always reset before reading, so losses from a previously read model never
    ''' carry over. A missing section or count leaves the list empty.
    ''' </summary>
    Friend Sub ReadUsedLosses(ByRef FileNum As Integer)

        '*****************************************************************************************
        'Purpose: This routine reads the data for the fitting and loss data used in a model
        'Assumptions: None
        'Inputs: None
        'Outputs: None
        '****************************************************************************************

        Dim TempUsedLoss As String

        Dim JJ, LengthOK, Calc, NumUsedLosses As Integer

        If GlobalMod.EXE_Mode Then On Error Resume Next

        Me.CleanUpUsedArrays(True)

        Calc = 0
        NEWFindHeading(FileNum, "[USER ADDITIONAL LOSSES USED]", LengthOK, False, False)
        If LengthOK <> 0 Then
            Exit Sub
        End If

        NEWReadNumberOfItems(FileNum, "Number", NumUsedLosses, LengthOK, False)
        If LengthOK <> 0 Then
            Exit Sub
        End If

        ' NumUsedLosses here is the local count read from the file, not the property.
        For JJ = 1 To NumUsedLosses
            TempUsedLoss = NewLineInput(FileNum)
            TempUsedLoss = TempUsedLoss.Trim
            ParseUsedLoss(TempUsedLoss)
        Next JJ

    End Sub


    Friend Sub TestChain()

        Dim TestArray As New CChainedArray

        'Add some keys and items
        With TestArray
            .AddKey("Test 1")
            .AddKey("Test 2")
            .AddKey("Test 3")
            .AddItem("Test 1", "Item 1-1", False)
            .AddItem("Test 1", "Item 1-2", False)
            .AddItem("Test 1", "Item 1-3", False)
            .AddItem("Test 1", "Item 1-4", False)
            .AddItem("Test 2", "Item 2-1", True)
            .AddItem("Test 2", "Item 2-2", True)
            .AddItem("Test 2", "Item 2-3", True)
            .AddItem("Test 2", "Item 2-1", True)
            .AddItem("Test 2", "Item 2-2", True)
            .AddItem("Test 2", "Item 2-3", True)

            'Remove some keys and items
            .RemoveItem("Test 1", "Item 1-1", 0)
            .RemoveItem("Test 1", "Item 1-3", 0)
            .AddItem("Test 2", "Item 2-2", False)
            .AddItem("Test 2", "Item 2-4", False)

            'Add a bunch back in
            .AddItem("Test 1", "Item 1-1a", False)
            .AddItem("Test 1", "Item 1-3a", False)

            'Try removing some multiple times
            .RemoveItem("Test 2", "Item 2-1", 2)
            .RemoveItem("Test 2", "Item 2-2", 1)
        End With

        'Destroy the class variable
        TestArray = Nothing

    End Sub


    ''' <summary>
    ''' Logs the current scenario against every junction-database or user loss used by any pipe.
    ''' Losses no pipe uses have the current scenario removed from their chain.
    ''' </summary>
    Friend Sub UpdateUsedLosses()

        '*****************************************************************************************
        'Purpose: This routine searches through each scenario to see what pipes use additional losses
        'Assumptions: None
        'Inputs: None
        'Outputs: None
        '****************************************************************************************

        Dim LossIndex As Integer
        Dim JJ, JP, KK, UL As Integer
        Dim TempAddLoss As CPipeAddLoss

        If GlobalMod.EXE_Mode Then On Error Resume Next

        'Initialize the status arrays
        For JJ = 1 To mvarNumUsedLosses
            mvarUsedLossStatus(JJ) = 0
        Next JJ

        For JP = 1 To MaxPipeIndex
            If PipeObj(JP).AddLossObj.NumAddLosses > 0 Then 'Does the pipe have additional Losses?
                TempAddLoss = PipeObj(JP).AddLossObj
                For KK = 1 To TempAddLoss.NumAddLosses
                    LossIndex = TempAddLoss.LossIndex(KK)
                    ' Index 0 is a special loss, which is not in the loss list and is not tracked.
                    If LossIndex > 0 Then
                        Select Case mvarLossObj(LossIndex).Source
                            Case CAddLoss.addlossSourceEnum.addlossSourceJctDB, CAddLoss.addlossSourceEnum.addlossSourceUser
                                ' The used list is searched by ID, not by index, because indexes
                                ' shift when items are deleted.
                                UL = GetUsedLossArrayIndex(TempAddLoss.LossID(KK))
                                If UL = 0 Then
                                    'This loss is not currently in the used loss list. Add it.
                                    mvarNumUsedLosses += 1
                                    ReDim Preserve mvarUsedLossIDs(mvarNumUsedLosses)
                                    ReDim Preserve mvarUsedLossIndex(mvarNumUsedLosses)
                                    ReDim Preserve mvarUsedLossStatus(mvarNumUsedLosses)
                                    ReDim Preserve mvarUsedLossDataString(mvarNumUsedLosses)
                                    mvarUsedLossIDs(mvarNumUsedLosses) = TempAddLoss.LossID(KK)
                                    mvarUsedLossIndex(mvarNumUsedLosses) = LossIndex

                                    'Set up a string for the copy data case in write pipe additional losses
                                    If LossIndex > 0 And LossIndex <= Me.count Then
                                        mvarUsedLossDataString(mvarNumUsedLosses) = mvarLossObj(LossIndex).BuildData()
                                    End If

                                    'Add the item to the chain
                                    mvarUsedLossChain.AddKey(TempAddLoss.LossID(KK))
                                    UL = mvarNumUsedLosses
                                End If
                                If mvarUsedLossStatus(UL) = 0 Then
                                    'This scenario has not been logged for this loss. Add it.
                                    mvarUsedLossChain.AddItem(TempAddLoss.LossID(KK), ScenarioMgr.CurrentPathName, False)
                                    mvarUsedLossStatus(UL) = 1
                                End If

                        End Select
                    End If
                Next KK
                TempAddLoss = Nothing
            End If
        Next JP

        'Remove any used losses without scenarios and reset the Status array
        For JJ = 1 To mvarNumUsedLosses
            If mvarUsedLossStatus(JJ) = 0 Then
                mvarUsedLossChain.RemoveItem(mvarUsedLossIDs(JJ), ScenarioMgr.CurrentPathName, 0)
            End If
        Next JJ

    End Sub


#Region "Write Procedures"

    ''' <summary>
    ''' The cleanup runs first so losses no scenario uses any more are not written. The count
    ''' written must equal the number of lines that follow.
    ''' </summary>
    Friend Sub WriteUsedLosses(ByRef FileNum As Integer)

        '*****************************************************************************************
        'Purpose: This routine writes the used losses in a model
        'Assumptions: None
        'Inputs: None
        'Outputs: None
        '****************************************************************************************

        Dim JJ, KK, II, JS, CS As Integer
        Dim DataString, TempScenario As String

        If GlobalMod.EXE_Mode Then On Error Resume Next

        'Cleanup the used loss list. This cleanup is to remove any losses that were deleted from
        'any scenarios.
        Me.CleanUpUsedArrays()

        'Do nothing if there are no used losses
        If mvarNumUsedLosses = 0 Then Exit Sub

        PrintLine(FileNum, "")
        PrintLine(FileNum, "[USER ADDITIONAL LOSSES USED]")
        PrintLine(FileNum, "Number= " & ToSTR(mvarNumUsedLosses))
        For JJ = 1 To mvarNumUsedLosses
            DataString = ToSTR(mvarUsedLossIDs(JJ))
            II = mvarUsedLossChain.GetKeyCount(mvarUsedLossIDs(JJ))
            DataString = DataString & "," & ToSTR(II)
            JS = mvarUsedLossChain.GetKeyIndex(mvarUsedLossIDs(JJ))
            For KK = 1 To II
                TempScenario = CStr(mvarUsedLossChain.GetNthItemForKey("", KK, JS))
                ' Scenario paths from the chain are turned back into current scenario indexes,
                ' which is what ParseUsedLoss expects.
                CS = ScenarioMgr.GetScenarioIndex(TempScenario)
                DataString = DataString & "," & ToSTR(CS)
            Next KK

            'We need to output the data line so we can add new losses to the proper scenarios if the cleanup deleted any scenarios
            '  for a particular loss. Build the data string and add it to the data line to be written out to the model.
            DataString = DataString & "," & mvarLossObj(mvarUsedLossIndex(JJ)).BuildData()
            PrintLine(FileNum, DataString)

        Next JJ

    End Sub

    Friend Sub ClearAllFavorties()
        'Sets all Additional Losses' Favorite property to False
        Dim i As Integer
        For i = 1 To mvarCount
            mvarLossObj(i).IsFavorite = False
        Next
    End Sub

#End Region 'End of Procedures to Write Output

#Region "Class Initialization and Termination Routines"

    ''' <summary>
    ''' The chain must exist before ParseUsedLoss or UpdateUsedLosses add keys to it.
    ''' </summary>
    Private Sub Class_Initialize_Renamed()

        If GlobalMod.EXE_Mode Then On Error Resume Next

        'Initialize the add loss list
        mvarCount = 0

        'Setup the version number
        addLossVer = "06 "

        'Setup the categories
        SetupCategories()

        'Create a new instance of the chained array class
        mvarUsedLossChain = New CChainedArray

    End Sub

    Friend Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub

    Private Sub Class_Terminate_Renamed()

        Dim JJ As Integer

        If GlobalMod.EXE_Mode Then On Error Resume Next

        For JJ = 1 To 7
            mvarLossCategory(JJ) = Nothing
        Next JJ

        For JJ = 1 To mvarCount
            mvarLossObj(JJ) = Nothing
        Next JJ

        mvarUsedLossChain = Nothing

    End Sub
#End Region 'End of Class Constructor and Destructor

    ''' <summary>
    ''' Entries whose loss is already loaded are skipped by ParseDatabaseLineAndAdd, so nothing is
    ''' added twice.
    ''' </summary>
    Friend Sub RestoreUserLosses()

        'This routine is used during a scenario swap if there are no used losses
        Dim JJ, KK As Integer

        'For all losses used in the arrays, add that loss back into the additional losses
        For JJ = 1 To mvarNumUsedLosses
            ' Each saved line is read from its first character.
            KK = 1
            ParseDatabaseLineAndAdd(mvarUsedLossDataString(JJ), KK)
        Next JJ

    End Sub


End Class ' End of CAddLossMgr Class
