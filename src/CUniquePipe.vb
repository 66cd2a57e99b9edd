' Groups pipes that share one material, size and type string into a single block. Each block
' carries the pipe numbers, the cost database selections, cost items, additional loss IDs and a
' computed mass per foot. Every list is a 1-based array grown by ReDim Preserve with its own
' count, so slot 0 is never read and the count, not the array bound, marks the valid entries.
' AddPipe records pipe numbers and the material strings, and SetMassValue derives LbmMassPerFt
' from the material tables. In the cost database list, the marker "%ALL%" as the sole entry stands
' for every database.
Option Strict Off
Option Explicit On

Friend Class CUniquePipe
    ''' <summary>
    ''' Holds the combined material/size/type key. GetMSTPartIndex reads its parts, split at the "S"
    ''' and "T" markers, and AddPipe overwrites it on each call.
    ''' </summary>
    Friend MSTString As String
    Friend MaterialName As String
    Friend MaterialSize As String
    Friend MaterialType As String

    ''' <summary>
    ''' AddPipe sets this when a negative pipe number is added, and this class never clears it.
    ''' </summary>
    Friend PipeOptimized As Boolean
    Friend CostDataAvailable As Boolean

    Private mvarNumCostDBsUsed As Integer
    ''' <summary>
    ''' 1-based list of selected cost database descriptions; a single "%ALL%" entry means every
    ''' database is selected.
    ''' </summary>
    Private mvarCostDBDesc() As String

    Private mvarNumPipes As Integer
    Private mvarPipeNumbers() As Integer

    Private mvarNumCostItems As Integer
    Private mvarCostItem() As CCostItem

    ''' <summary>
    ''' Mass per foot in lbm/ft. Only SetMassValue writes it, and it is 0 when the material data
    ''' can't be resolved.
    ''' </summary>
    Friend LbmMassPerFt As Single

    Private mvarNumAddLossIDs As Integer
    Private mvarAddLossID() As Integer

    ''' <summary>
    ''' Adds a database description unless it is already listed. "%ALL%" replaces the whole list
    ''' with itself, and while it is the sole entry any other description is ignored. Example:
    ''' adding "A", "B", then "%ALL%" leaves only "%ALL%", and adding "C" afterward changes nothing.
    ''' </summary>
    Friend Sub AddCostDB(ByRef DBDesc As String)

        If DBDesc = "%ALL%" Then
            ' Setting the count to 1 and shrinking the array to that size discards every earlier
            ' selection and leaves just "%ALL%" in slot 1.
            mvarNumCostDBsUsed = 1
            ReDim Preserve mvarCostDBDesc(mvarNumCostDBsUsed)
            mvarCostDBDesc(mvarNumCostDBsUsed) = DBDesc
        Else
            If mvarNumCostDBsUsed = 1 Then
                ' see if the only current selection is %ALL%
                ' if it is, it will be preserved unless the user
                ' specifically asks to overwrite that
                If mvarCostDBDesc(1) = "%ALL%" Then
                    ' do not change anything if the manager
                    ' only has an ALL return, the next procedure
                    ' looks for %ALL%
                    Exit Sub
                Else
                    ReDim Preserve mvarCostDBDesc(mvarNumCostDBsUsed)
                End If
            End If
            ' check for Presense of DB in DB Collection:
            Dim CostDBIndex As Integer = 0
            ' A linear search keeps the list free of duplicates; an index of 0 means the
            ' description was not found.
            Dim I As Integer
            For I = 1 To mvarNumCostDBsUsed
                If mvarCostDBDesc(I) = DBDesc Then
                    CostDBIndex = I
                    Exit For
                End If
            Next I
            If CostDBIndex = 0 Then
                mvarNumCostDBsUsed = mvarNumCostDBsUsed + 1
                ReDim Preserve mvarCostDBDesc(mvarNumCostDBsUsed)
                mvarCostDBDesc(mvarNumCostDBsUsed) = DBDesc
            End If
        End If

    End Sub

    ''' <summary>
    ''' Returns True only when the list holds exactly one entry and that entry is "%ALL%".
    ''' </summary>
    Friend Function IsAllCostDBsSelected() As Boolean

        If mvarNumCostDBsUsed = 1 Then
            If mvarCostDBDesc(1) = "%ALL%" Then
                IsAllCostDBsSelected = True
            Else
                IsAllCostDBsSelected = False
            End If
        Else
            IsAllCostDBsSelected = False
        End If

    End Function

    Friend Function IsCostDBUsed(ByRef DBDesc As String) As Boolean

        Dim CostDBIndex As Integer

        ' With "%ALL%" selected, every description counts as used whatever DBDesc is; otherwise
        ' the description must be in the list.
        If IsAllCostDBsSelected() Then
            CostDBIndex = 1
        Else
            CostDBIndex = 0
            Dim I As Integer
            For I = 1 To mvarNumCostDBsUsed
                If mvarCostDBDesc(I) = DBDesc Then
                    CostDBIndex = I
                    Exit For
                End If
            Next I
        End If

        If CostDBIndex > 0 Then
            IsCostDBUsed = True
        Else
            IsCostDBUsed = False
        End If

    End Function

    ''' <summary>
    ''' Removes the first match by moving the last entry into its slot and shrinking the list by
    ''' one, so order is not kept. Example: with "A", "B", "C", removing "A" leaves "C", "B". An
    ''' unknown description changes nothing.
    ''' </summary>
    Friend Sub RemoveCostDB(ByRef DBDesc As String)

        Dim CostDBIndex As Integer
        CostDBIndex = 0
        Dim I As Integer
        For I = 1 To mvarNumCostDBsUsed
            If mvarCostDBDesc(I) = DBDesc Then
                CostDBIndex = I
                Exit For
            End If
        Next I

        If CostDBIndex > 0 Then
            mvarCostDBDesc(CostDBIndex) = mvarCostDBDesc(mvarNumCostDBsUsed)
            mvarNumCostDBsUsed = mvarNumCostDBsUsed - 1
            ReDim Preserve mvarCostDBDesc(mvarNumCostDBsUsed)
        End If

    End Sub

    Friend Sub ClearAllCostDBs()
        mvarNumCostDBsUsed = 0
        Erase mvarCostDBDesc
    End Sub

    ''' <summary>
    ''' An index outside 1..NumCostDBsUsed returns Nothing instead of raising an error.
    ''' </summary>
    Default Friend ReadOnly Property CostDBDesc(ByVal Index As Integer) As String
        Get
            If Index > 0 And Index <= mvarNumCostDBsUsed Then
                CostDBDesc = mvarCostDBDesc(Index)
            End If
        End Get
    End Property

    Friend ReadOnly Property NumCostDBsUsed() As Integer
        Get
            NumCostDBsUsed = mvarNumCostDBsUsed
        End Get
    End Property

    Friend ReadOnly Property AddLossID(ByVal Index As Integer) As Integer
        Get
            If Index > 0 And Index <= mvarNumAddLossIDs Then
                AddLossID = mvarAddLossID(Index)
            End If
        End Get
    End Property

    ''' <summary>
    ''' Both accessors ignore indexes outside 1..NumCostItems. The setter can only replace an
    ''' existing item, so new items must go through AddCost.
    ''' </summary>
    Friend Property CostItem(ByVal Index As Integer) As CCostItem
        Get
            ' When EXE_Mode is set, runtime errors are skipped and execution continues at the next
            ' statement; most members below use the same pattern.
            If EXE_Mode Then On Error Resume Next

            If Index > 0 And Index <= mvarNumCostItems Then
                CostItem = mvarCostItem(Index)
            End If
        End Get

        Set(ByVal Value As CCostItem)
            If EXE_Mode Then On Error Resume Next

            If Index > 0 And Index <= mvarNumCostItems Then
                mvarCostItem(Index) = Value
            End If
        End Set
    End Property

    Friend ReadOnly Property NumAddLossIDs() As Integer
        Get
            NumAddLossIDs = mvarNumAddLossIDs
        End Get
    End Property

    Friend ReadOnly Property NumCostItems() As Integer
        Get
            NumCostItems = mvarNumCostItems
        End Get
    End Property

    Friend ReadOnly Property NumPipes() As Integer
        Get
            NumPipes = mvarNumPipes
        End Get
    End Property

    ''' <summary>
    ''' Returns 0 for an index outside 1..NumPipes.
    ''' </summary>
    Friend ReadOnly Property PipeNumber(ByVal Index As Integer) As Integer
        Get
            If EXE_Mode Then On Error Resume Next

            If Index > 0 And Index <= mvarNumPipes Then
                PipeNumber = mvarPipeNumbers(Index)
            Else
                PipeNumber = 0
            End If
        End Get
    End Property

    ''' <summary>
    ''' Returns the 1-based position of NewID and appends it when new. Example: with IDs 7 and 9,
    ''' adding 9 returns 2 and adding 4 returns 3.
    ''' </summary>
    Friend Function AddNewAddLossID(ByRef NewID As Integer) As Integer
        If EXE_Mode Then On Error Resume Next

        Dim AddLossIndex As Integer
        AddLossIndex = 0
        Dim I As Integer
        For I = 1 To mvarNumAddLossIDs
            If mvarAddLossID(I) = NewID Then
                AddLossIndex = I
                Exit For
            End If
        Next I
        If AddLossIndex = 0 Then
            ' ID not found, add it; otherwise, return Index
            mvarNumAddLossIDs = mvarNumAddLossIDs + 1
            ReDim Preserve mvarAddLossID(mvarNumAddLossIDs)
            mvarAddLossID(mvarNumAddLossIDs) = NewID
            AddLossIndex = mvarNumAddLossIDs
        End If

        AddNewAddLossID = AddLossIndex

    End Function

    ''' <summary>
    ''' Records the pipe number once, then overwrites the block's material fields with the passed
    ''' values on every call. A negative pipe number also marks the block as optimized.
    ''' </summary>
    Friend Function AddPipe(ByRef LocalMSTString As String, ByRef MatName As String, ByRef MatSize As String, ByRef MatType As String, ByRef PipeNumber As Integer) As Integer

        If EXE_Mode Then On Error Resume Next

        Dim I As Integer
        Dim Found As Boolean

        ' Add the pipe to its list, if it's not there already:
        Found = False
        For I = 1 To mvarNumPipes
            If mvarPipeNumbers(I) = PipeNumber Then
                Found = True
                Exit For
            End If
        Next I
        If Not Found Then
            mvarNumPipes = mvarNumPipes + 1
            ReDim Preserve mvarPipeNumbers(mvarNumPipes)
            mvarPipeNumbers(mvarNumPipes) = PipeNumber
        End If


        MSTString = LocalMSTString
        MaterialName = MatName
        MaterialSize = MatSize
        MaterialType = MatType

        If PipeNumber < 0 Then PipeOptimized = True

    End Function

    ''' <summary>
    ''' Extracts part 1, 2 or 3 of MSTString, using the first "S" and "T" as separators, and
    ''' converts it with CommonNumbers.CInteger. Any other PartLocation leaves StartAt and Length at
    ''' 0.
    ''' </summary>
    Friend Function GetMSTPartIndex(ByRef PartLocation As Integer) As Integer

        If EXE_Mode Then On Error Resume Next

        Dim StartAt As Integer
        Dim Length As Integer
        If PartLocation = 1 Then
            StartAt = 1
            Length = MSTString.IndexOf("S") - StartAt
        ElseIf PartLocation = 2 Then
            StartAt = MSTString.IndexOf("S") + 1
            Length = MSTString.IndexOf("T") - StartAt
        ElseIf PartLocation = 3 Then
            StartAt = MSTString.IndexOf("T") + 1
            Length = MSTString.Length - StartAt
        End If

        Dim strSub As String = MSTString.Substring(StartAt, Length)
        Dim redo As String

        redo = strSub


        Return CommonNumbers.CInteger(redo, False)

    End Function

    ''' <summary>
    ''' Computes mass per foot as cross-section area in square feet times density in lbm/ft3. It
    ''' looks these up in COMPDATA using the indexes GetPipeMST gives for the three names.
    ''' </summary>
    Friend Sub SetMassValue(ByRef MatName As String, ByRef MatSize As String, ByRef MatType As String)

        If EXE_Mode Then On Error Resume Next

        Dim ID As Single
        Dim Area As Single
        Dim Density_lbm_ft3 As Single
        Dim MatIndex As Integer
        Dim SizeIndex As Integer
        Dim TypeIndex As Integer

        GetPipeMST(MatName, MatSize, MatType, MatIndex, SizeIndex, TypeIndex)

        ' If any index is not positive, the mass is set to 0 and the method exits. If the density
        ' units fail UnitsExist, the density stays 0, so the mass also ends up 0.
        If MatIndex > 0 And SizeIndex > 0 And TypeIndex > 0 Then
            Dim MatDensityUnits As String
            MatDensityUnits = COMPDATA.PipeMaterialList(MatIndex).PropertyUnits(0)
            If UnitsExist(MatDensityUnits) Then
                ' Element (0, 0) of the material entry is used as the density, scaled by the
                ' conversion factor for its units.
                Density_lbm_ft3 = COMPDATA.PipeMaterialList(MatIndex)(0, 0) * UNITS.Convert_To_lbm_ft3(MatDensityUnits)
            End If
        Else
            LbmMassPerFt = 0.0#
            Exit Sub
        End If

        ' Geometries other than 0 and 4 leave Area at 0, so the resulting mass is 0.
        Select Case COMPDATA.PipeMaterialList(MatIndex).Geometry
            Case 0
                With COMPDATA.PipeMaterialList(MatIndex).PipeSize(SizeIndex).PipeType(TypeIndex)
                    ' Compute Area:
                    ID = .ID * UNITS.Convert_To_Feet(.IDUnits)
                    ' Annulus area from inner diameter ID and wall thickness t, both in feet.
                    ' Example: ID 1 ft and t 0.1 ft give 0.7854 × (1.44 − 1) ≈ 0.3456 ft².
                    Area = 3.1415927 / 4 * ((ID + 2 * .WallThicknessFeet) ^ 2 - ID ^ 2)
                End With
            Case 4
                ' Donut Variation
                With COMPDATA.PipeMaterialList(MatIndex).PipeSize(SizeIndex).PipeType(TypeIndex)
                    ' This equals (a+2t)(b+2t) − ab, the wall area of a rectangle with inner sides
                    ' a and b and wall t. Example: a 1 ft, b 0.5 ft and t 0.1 ft give 0.2 + 0.1 +
                    ' 0.04 = 0.34 ft².
                    Area = 2 * .NonCylinder1 * UNITS.Convert_To_Feet(.NonCylinder1Units) * .WallThicknessFeet + 2 * .NonCylinder2 * UNITS.Convert_To_Feet(.NonCylinder2Units) * .WallThicknessFeet + 4 * .WallThicknessFeet ^ 2
                End With
        End Select

        LbmMassPerFt = Area * Density_lbm_ft3

    End Sub

    Private Sub Class_Initialize_Renamed()
        mvarNumPipes = 0
        PipeOptimized = False
        CostDataAvailable = False
    End Sub

    Friend Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub

    Private Sub Class_Terminate_Renamed()
        If EXE_Mode Then On Error Resume Next

        Erase mvarPipeNumbers

        Dim I As Integer
        For I = 1 To mvarNumCostItems
            mvarCostItem(I) = Nothing
        Next I

    End Sub

    ''' <summary>
    ''' By default the item is appended, so duplicates are allowed. With AllowOnlyUniqueCosts, an
    ''' item whose CostID matches an existing one replaces it in place and the count stays the same.
    ''' </summary>
    Friend Sub AddCost(ByRef LocalCostItem As CCostItem, Optional ByRef AllowOnlyUniqueCosts As Boolean = False)

        If EXE_Mode Then On Error Resume Next

        Dim CostIndex As Integer

        ' Add the cost to its list:
        CostIndex = 0
        If AllowOnlyUniqueCosts Then
            Dim I As Integer
            For I = 1 To mvarNumCostItems
                If mvarCostItem(I).CostID = LocalCostItem.CostID Then
                    CostIndex = I
                    Exit For
                End If
            Next
        End If

        If CostIndex = 0 Then
            mvarNumCostItems = mvarNumCostItems + 1
            ReDim Preserve mvarCostItem(mvarNumCostItems)
            mvarCostItem(mvarNumCostItems) = LocalCostItem
        Else
            mvarCostItem(CostIndex) = LocalCostItem
        End If

    End Sub

End Class
