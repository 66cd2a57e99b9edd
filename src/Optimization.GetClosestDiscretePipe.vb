Option Strict Off
Option Explicit On

Imports System.Text.RegularExpressions
Imports EGIS.ShapeFileLib
Imports DevExpress.Spreadsheet
Imports DevExpress.XtraCharts
Imports System.ComponentModel

Partial Module Optimization

    'Double pass flag

    'Cycle counter
    'Search termination flag

    Friend Sub InitializeDOC()

        ' Nothing to prepare when every design variable is continuous. All the state below is left
        ' untouched.
        If NumDiscreteDesignVariables = 0 Then
            Exit Sub
        End If

        'UPGRADE_WARNING: Lower bound of array DesignVariable was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-13F9-476D-8350-A44926C83061"'
        ReDim ContinuousDesignVariableValue(NumDesignVariables)

        '     ***** convert constraint value if necessary *****
        If (NumConstraints > 0) Then
            ' With no constraints the array is still allocated, with bound 1, so later code always
            ' has an array to index.
            ReDim ContinuousConstraintValue(NumConstraints)
        Else
            ReDim ContinuousConstraintValue(1)
        End If

        ' The continuous solution is snapshotted here, before the discrete search state below is
        ' reset and the solver values are overwritten.
        ContinuousObjective = objective

        Dim VarIndex As Long
        For VarIndex = 1 To NumDesignVariables
            ContinuousDesignVariableValue(VarIndex) = DesignVariableValue(VarIndex)
        Next VarIndex

        For VarIndex = 1 To NumConstraints
            ContinuousConstraintValue(VarIndex) = ConstraintValue(VarIndex)
        Next VarIndex

        SIZE_XBND = 10000
        NRXBND = NumDesignVariables + 1
        ' "/" is floating division, and the assignment to Integer rounds to nearest. Example: 2
        ' design variables give NRXBND = 3 and NCXBND = 10000/3 → 3333 columns.
        NCXBND = SIZE_XBND / NRXBND
        ReDim XBND(SIZE_XBND)
        IFIL = 6

        'UPGRADE_WARNING: Lower bound of array BX was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-13F9-476D-8350-A44926C83061"'
        'UPGRADE_WARNING: Lower bound of array IBX was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-13F9-476D-8350-A44926C83061"'
        'UPGRADE_WARNING: Lower bound of array BXL was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-13F9-476D-8350-A44926C83061"'
        'UPGRADE_WARNING: Lower bound of array BXU was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-13F9-476D-8350-A44926C83061"'
        'UPGRADE_WARNING: Lower bound of array XBST was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-13F9-476D-8350-A44926C83061"'
        ReDim BX(NumDesignVariables), IBX(NumDesignVariables), BXL(NumDesignVariables), BXU(NumDesignVariables), XBST(NumDesignVariables)
        IPRDOC = -1 'this flag is used in Printing. -1 value means there is some output to be printed
        'some constants are set here instead of in COMMON/XVAR/ and COMMON/CONSTS/ because I moved them
        'to PICYC's parent class

        Call SetupDiscreteArrays()

        ' Search counters and best-so-far values restart from zero, so nothing carries over from
        ' an earlier discrete run.
        II = 0
        JJ = 0
        j1 = 0
        K1 = 0
        FBST = 0
        CTSAV = 0
        ICYC = 0
        NSEP = 0
        NOPT = 0

        FBST1 = 0

        IFATHM = 0
        icount1 = 0
        NODES1 = 0
        NODEST = 0
        NODE1 = 0
        NODE2 = 0
        N1 = 0
        GAFailed = False

        ' Copies the first 20 elements, indices 0 to 19. Both source and target must hold at least
        ' 20 elements, or Array.Copy throws.
        Call Array.Copy(IPRM, IPRMSaveDiscrete, 20)
        Call Array.Copy(RPRM, RPRMSaveDiscrete, 20)

    End Sub

    Friend Sub GetClosestDiscretePipe(ByRef PipeIndex As Integer, ByRef Aconst As Single, ByRef Bconst As Single,
                                      ByRef UPipeIndex1 As Integer, ByRef UPipeIndex2 As Integer, ByRef Cconst As Single, ByRef Dconst As Single, ByRef UPipeIndex3 As Integer, ByRef UPipeIndex4 As Integer)
        'this procedure will find the closest discrete size pipe based on the true diameters and return a weighted value on each side of the actual pipe
        'the two closest discrete pipe are found with there their unique pipe indexes, these values are returned in UPipeIndex1 and UPipeIndex2 with their multipiers
        'in aconst and bconst, for two discrete size outer faces. UPipeIndex3 and UPipeIndex4 can then be used to optimization optimize just a single dimentions of
        'a rectangular duct. The reason I created this procedure, was that the pipe inner diameters match those ids of the unique pipe array, but the new unique pipe
        'array outer diameters match those of the original pipes. The way the closest pipe was picked out before, with its linear interpolation, was not consistant with the
        'outer diameters being large and consistant. So this procedure will return the closest pipe based on the central lines
        Dim Pipe As CPipe
        Dim UPipeSpecByID(), UPipeSpecByODWidth(), UPipeSpecByODHeight() As PipeMaterialInfo
        Dim PipeSpecByID As Single, PipeSpecByODWidth As Single, PipeSpecByODHeight As Single
        Dim PipeLocID As Integer, PipeLocODWidth As Integer, PipeLocODHeight As Integer

        ' In EXE mode, runtime errors are skipped and execution continues with the next statement,
        ' so output arguments may be left partly set.
        If EXE_Mode = True Then On Error Resume Next

        Pipe = PipeObj(PipeIndex)
        PipeLocID = GetPipeSizeRangeNumber(Pipe.PipeSizeRangeName)
        PipeSpecByID = Pipe.IDFeet(GlobalMod.diaChangeEnum.diaSolver)
        If Pipe.Geometry = PipeGeometry.Rectangular Then
            PipeSpecByODWidth = Pipe.DuctWidthFeet(GlobalMod.diaChangeEnum.diaSolver)
            PipeSpecByODHeight = Pipe.DuctHeightFeet(GlobalMod.diaChangeEnum.diaSolver)
            ' Width is kept as the larger side so that it compares against the width list and
            ' height against the height list regardless of how the duct was drawn.
            If PipeSpecByODWidth < PipeSpecByODHeight Then Call SwapSingle(PipeSpecByODWidth, PipeSpecByODHeight)
        End If
        Pipe = Nothing

        ' This path is for pipes outside a size range, pipes not sized discretely, OptimizeLevel
        ' below 4, or no automated sizing in use. The pipe maps to a single unique pipe with
        ' weight 1. The lookups try, in order: its own UniquePipeIndex, a set with the same
        ' material/size/type string, then any set containing its number.
        If PipeLocID = 0 Or PipeObj(PipeIndex).IsPipeDiscreteOrDependent = False Or OptimizationData.OptimizeLevel < 4 Or IsAutomatedSizingUsedAny() = False Then
            'this pipe is not sized by a range or is a continuous size or a range of one size
            If PipeObj(PipeIndex).UniquePipeIndex > 0 Then
                Dim UPipes As CUniquePipe
                ' Returns only if this unique pipe set actually lists the pipe's number. Otherwise
                ' the search goes on by material string.
                UPipes = UniquePipeSet(PipeObj(PipeIndex).UniquePipeIndex)
                For j As Integer = 1 To UPipes.NumPipes
                    If UPipes.PipeNumber(j) = PipeObj(PipeIndex).Number Then
                        UPipeIndex1 = PipeObj(PipeIndex).UniquePipeIndex
                        UPipeIndex2 = 0
                        Aconst = 1
                        Bconst = 0
                        Cconst = 0
                        Dconst = 0
                        UPipeIndex3 = 0
                        UPipeIndex4 = 0
                        Exit Sub
                    End If
                Next j
                UPipes = Nothing
            End If

            Dim PipeSpecs As String
            Pipe = PipeObj(PipeIndex)
            PipeSpecs = BuildMSTString(Pipe.Material, Pipe.Size, Pipe.MaterialType)
            Pipe = Nothing
            'this code will spin all unique pipe and find the unique pipe that has this pipe in it
            With UniquePipeSet
                For i As Integer = 1 To .NumUniquePipes
                    If .UniquePipe(i).MSTString = PipeSpecs Then
                        For j As Integer = 1 To .UniquePipe(i).NumPipes
                            If .UniquePipe(i).PipeNumber(j) = PipeObj(PipeIndex).Number Then
                                UPipeIndex1 = i
                                UPipeIndex2 = 0
                                Aconst = 1
                                Bconst = 0
                                Cconst = 0
                                Dconst = 0
                                UPipeIndex3 = 0
                                UPipeIndex4 = 0
                                Exit Sub
                            End If
                        Next j
                    End If
                Next i
            End With

            With UniquePipeSet
                For i As Integer = 1 To .NumUniquePipes
                    For j As Integer = 1 To .UniquePipe(i).NumPipes
                        If .UniquePipe(i).PipeNumber(j) = PipeObj(PipeIndex).Number Then
                            UPipeIndex1 = i
                            UPipeIndex2 = 0
                            Aconst = 1
                            Bconst = 0
                            Cconst = 0
                            Dconst = 0
                            UPipeIndex3 = 0
                            UPipeIndex4 = 0
                            Exit Sub

                        End If
                    Next j
                Next i
            End With
            ' Last resort when no unique pipe set contains this pipe. Index 1 is returned with
            ' every weight at 0.
            UPipeIndex1 = 1
            UPipeIndex2 = 0
            Aconst = 0
            Bconst = 0
            Cconst = 0
            Dconst = 0
            UPipeIndex3 = 0
            UPipeIndex4 = 0
            Exit Sub
        End If

        ' A range with one size cannot be interpolated, because there is no second neighbour. That
        ' size gets the full weight.
        If PipeSizeRange(PipeLocID).NumDiscreteSizes = 1 Then
            UPipeIndex1 = PipeSizeRange(PipeLocID).DiscreteSizeList(1).UniquePipeIndex
            UPipeIndex2 = 0
            Aconst = 1
            Bconst = 0
            Cconst = 0
            Dconst = 0
            UPipeIndex3 = 0
            UPipeIndex4 = 0
            Exit Sub
        End If

        If PipeSizeRange(PipeLocID).Geometry <> PipeGeometry.Rectangular Then
            Dim Found As Integer = 0
            Dim FoundOne As Boolean = False
            ' The scan assumes DiscreteSizeList is in ascending TrueDiameter order. Otherwise
            ' "first larger size" does not bracket the pipe.
            For i As Integer = 1 To PipeSizeRange(PipeLocID).NumDiscreteSizes
                With PipeSizeRange(PipeLocID)
                    If NearRealNumbers(PipeSpecByID, .DiscreteSizeList(i).TrueDiameter, 0.99999) Then
                        FoundOne = True
                        UPipeIndex1 = .DiscreteSizeList(i).UniquePipeIndex
                        UPipeIndex2 = 0
                        'in this case, there is only one pipe in the discrete set
                        Aconst = 1
                        Bconst = 0
                        'Done setting up special case
                        Exit Sub
                    Else
                        If PipeSpecByID < .DiscreteSizeList(i).TrueDiameter Then
                            Found = i
                            Exit For
                        End If
                    End If
                End With
            Next
            ' Found is the first size larger than the pipe. Found = 1 means the pipe is below the
            ' smallest size, so the first two sizes are used. Found = 0 means nothing is larger,
            ' so the last two are used. Either way Found - 1 and Found are both valid indices.
            If Found = 1 Then
                Found = 2
            ElseIf Found = 0 Then
                Found = PipeSizeRange(PipeLocID).NumDiscreteSizes
            End If
            With PipeSizeRange(PipeLocID)
                UPipeIndex1 = .DiscreteSizeList(Found - 1).UniquePipeIndex
                ' Linear weight on the lower neighbour. Example: neighbours 0.5 ft and 1.0 ft,
                ' pipe 0.6 ft: Aconst = 1 - 0.1/0.5 = 0.8 and Bconst = 0.2. Outside the catalogue
                ' the weights extrapolate: 0.4 ft gives Aconst = 1.2 and Bconst = -0.2. The two
                ' neighbouring diameters must differ, or the divisor is zero.
                Aconst = 1 - (PipeSpecByID - .DiscreteSizeList(Found - 1).TrueDiameter) / (PipeSizeRange(PipeLocID).DiscreteSizeList(Found).TrueDiameter - .DiscreteSizeList(Found - 1).TrueDiameter)
                UPipeIndex2 = .DiscreteSizeList(Found).UniquePipeIndex
                Bconst = 1 - Aconst
            End With
        Else
            Dim Found As Integer = 0
            Dim Found2 As Integer = 0
            Dim FoundOneW As Boolean
            Dim FoundOneH As Boolean
            FoundOneW = False
            FoundOneH = False
            With PipeSizeRange(PipeLocID)
                For i As Integer = 1 To .NumDiscreteWidths
                    If NearRealNumbers(PipeSpecByODWidth, .DiscreteWidthList(i).TrueDuctWidth, 0.99999) Or PipeObj(PipeIndex).RectWidthOptimized = False Then
                        FoundOneW = True
                        ' Found is set one past the match so that Found - 1 points at the matched
                        ' width, the same slot the interpolated case reads as its lower neighbour.
                        Found = i + 1
                        Aconst = 1
                        Bconst = 0
                        Exit For
                    Else
                        If PipeSpecByODWidth < .DiscreteWidthList(i).TrueDuctWidth Then
                            Found = i
                            Exit For
                        End If
                    End If
                Next

                For i As Integer = 1 To .NumDiscreteHeights
                    If NearRealNumbers(PipeSpecByODHeight, .DiscreteHeightList(i).TrueDuctHeight, 0.99999) Or PipeObj(PipeIndex).RectHeightOptimized = False Then
                        FoundOneH = True
                        Found2 = i + 1
                        Cconst = 1
                        Dconst = 0
                        Exit For
                    Else
                        If PipeSpecByODHeight < .DiscreteHeightList(i).TrueDuctHeight Then
                            Found2 = i
                            Exit For
                        End If
                    End If
                Next
            End With
            If FoundOneW = False Then

                If Found = 1 Then
                    Found = 2
                ElseIf Found = 0 Then
                    Found = PipeSizeRange(PipeLocID).NumDiscreteWidths
                End If
                With PipeSizeRange(PipeLocID)
                    Aconst = 1 - (PipeSpecByODWidth - .DiscreteWidthList(Found - 1).TrueDuctWidth) / (PipeSizeRange(PipeLocID).DiscreteWidthList(Found).TrueDuctWidth - .DiscreteWidthList(Found - 1).TrueDuctWidth)
                    Bconst = 1 - Aconst
                End With
            End If
            If FoundOneH = False Then

                If Found2 = 1 Then
                    Found2 = 2
                ElseIf Found2 = 0 Then
                    Found2 = PipeSizeRange(PipeLocID).NumDiscreteHeights
                End If
                With PipeSizeRange(PipeLocID)
                    Cconst = 1 - (PipeSpecByODHeight - .DiscreteHeightList(Found2 - 1).TrueDuctHeight) / (PipeSizeRange(PipeLocID).DiscreteHeightList(Found2).TrueDuctHeight - .DiscreteHeightList(Found2 - 1).TrueDuctHeight)
                    Dconst = 1 - Cconst
                End With
            End If
            ' UPipeIndex1 is the catalogue size with the lower width and the lower height. If no
            ' size has both dimensions, it keeps the value passed in.
            For i As Integer = 1 To PipeSizeRange(PipeLocID).NumDiscreteSizes 'test that this unique pipe includes a smaller sized pipe
                With PipeSizeRange(PipeLocID)
                    If NearRealNumbers(.DiscreteSizeList(i).TrueDuctWidth, .DiscreteWidthList(Found - 1).TrueDuctWidth, 0.99999) And NearRealNumbers(.DiscreteSizeList(i).TrueDuctHeight, .DiscreteHeightList(Found2 - 1).TrueDuctHeight, 0.99999) Then
                        UPipeIndex1 = .DiscreteSizeList(i).UniquePipeIndex

                        'in this case, there is only one pipe in the discrete set
                        Exit For
                    End If
                End With
            Next
            If FoundOneW = True And FoundOneH = True Then
                UPipeIndex2 = 0
                UPipeIndex3 = 0
                UPipeIndex4 = 0
                Exit Sub
            End If
            If FoundOneW = True Then
                UPipeIndex2 = 0
                UPipeIndex4 = 0
            Else
                ' UPipeIndex2 is the corner with the upper width and the lower height. Aconst and
                ' Bconst weight the width, and Cconst and Dconst weight the height.
                For i As Integer = 1 To PipeSizeRange(PipeLocID).NumDiscreteSizes 'test that this unique pipe includes a smaller sized pipe
                    With PipeSizeRange(PipeLocID)
                        If NearRealNumbers(.DiscreteSizeList(i).TrueDuctWidth, .DiscreteWidthList(Found).TrueDuctWidth, 0.99999) And NearRealNumbers(.DiscreteSizeList(i).TrueDuctHeight, .DiscreteHeightList(Found2 - 1).TrueDuctHeight, 0.99999) Then
                            UPipeIndex2 = .DiscreteSizeList(i).UniquePipeIndex

                            'in this case, there is only one pipe in the discrete set
                            Exit For
                        End If
                    End With
                Next
            End If
            If FoundOneH = True Then
                UPipeIndex3 = 0
                UPipeIndex4 = 0
            Else
                ' UPipeIndex3 is the corner with the lower width and the upper height.
                For i As Integer = 1 To PipeSizeRange(PipeLocID).NumDiscreteSizes 'test that this unique pipe includes a smaller sized pipe
                    With PipeSizeRange(PipeLocID)
                        If NearRealNumbers(.DiscreteSizeList(i).TrueDuctWidth, .DiscreteWidthList(Found - 1).TrueDuctWidth, 0.99999) And NearRealNumbers(.DiscreteSizeList(i).TrueDuctHeight, .DiscreteHeightList(Found2).TrueDuctHeight, 0.99999) Then

                            UPipeIndex3 = .DiscreteSizeList(i).UniquePipeIndex
                            'in this case, there is only one pipe in the discrete set
                            Exit For
                        End If
                    End With
                Next
            End If

            ' The fourth corner, with the upper width and upper height, exists only when both
            ' dimensions are interpolated.
            If FoundOneW = False And FoundOneH = False Then
                For i As Integer = 1 To PipeSizeRange(PipeLocID).NumDiscreteSizes 'test that this unique pipe includes a smaller sized pipe
                    With PipeSizeRange(PipeLocID)
                        If NearRealNumbers(.DiscreteSizeList(i).TrueDuctWidth, .DiscreteWidthList(Found).TrueDuctWidth, 0.99999) And NearRealNumbers(.DiscreteSizeList(i).TrueDuctHeight, .DiscreteHeightList(Found2).TrueDuctHeight, 0.99999) Then
                            UPipeIndex4 = .DiscreteSizeList(i).UniquePipeIndex
                            'in this case, there is only one pipe in the discrete set
                            Exit For
                        End If
                    End With
                Next
            End If
        End If
    End Sub
    Friend Sub ReadPipeSizeRangesFromFile(ByRef FileNum As Integer, ByRef OrigFileAppNum As appNumbers, ByRef OrigFileVer As Single)
        Dim i As Integer
        Dim j As Integer
        Dim FoundMatch As Boolean
        Dim LineItem As Long
        Dim Index As Integer
        Dim MaterialStr As String
        Dim NumberRecords As Integer
        Dim NumDBItems As Integer
        Dim ErrNumber As Integer
        Dim sepType As Integer = GlobalMod.sepTypeEnum.commaSep
        Dim LineStr As String
        Dim CostDBDesc As String
        Dim MaterialName As String
        If EXE_Mode = True Then On Error Resume Next
        Dim TempStr, TempMaterial As String
        Dim TempNumberOfDiscreteSizes As Integer
        Dim TempMaterialType As String

        Dim itemString As String = "Number Size Ranges"
        NEWReadNumberOfItems(FileNum, itemString, NumberRecords, ErrNumber, False)
        If ErrNumber <> 0 Then Exit Sub
        For i = 1 To NumberRecords
            LineStr = NewLineInput(FileNum)
            ' A record line not starting with "Range" ends reading. The remaining records of this
            ' section are left unread.
            If LineStr.Substring(0, 5) <> "Range" Then
                Exit Sub
            End If
            ' IndexOf is zero-based. Adding 2 gives the one-based position just past the "=",
            ' matching the LineItem = 1 used for the size lines.
            LineItem = LineStr.IndexOf("=") + 2
            'this section is when a range name is imported that already exists in the range list
            Call GetStringData(LineStr, LineItem, sepType, TempStr, ErrNumber, True)
            TempStr = AddFluidComma(TempStr, True)
            FoundMatch = False
            For j = 1 To NumberOfProjectPipeSizeRanges
                If PipeSizeRange(j).Name = TempStr Then
                    FoundMatch = True
                    Exit For
                End If
            Next j
            ' A duplicate name is not imported. Its fields are still parsed and its size lines
            ' consumed, so the file stays aligned on the next record.
            If FoundMatch Then
                Dim RangesToSkip As Integer
                itemString = "Common Size Group: " & TempStr & " already exists."
                ShowMessage(itemString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
                ' Read only to step LineItem past the DiameterVariation field.
                Call GetIntegerData(LineStr, LineItem, sepType, RangesToSkip, ErrNumber)
                Call GetStringData(LineStr, LineItem, sepType, TempMaterial, ErrNumber, True)
                Call GetIntegerData(LineStr, LineItem, sepType, TempNumberOfDiscreteSizes, ErrNumber)
                For Index = 1 To TempNumberOfDiscreteSizes
                    LineStr = NewLineInput(FileNum)
                Next
            Else
                NumberOfProjectPipeSizeRanges = NumberOfProjectPipeSizeRanges + 1
                ' Preserve keeps the ranges already loaded. The new range takes the last index,
                ' and NumberOfProjectPipeSizeRanges stays equal to the upper bound.
                ReDim Preserve PipeSizeRange(NumberOfProjectPipeSizeRanges)
                PipeSizeRange(NumberOfProjectPipeSizeRanges).Name = TempStr
                Call GetIntegerData(LineStr, LineItem, sepType, PipeSizeRange(NumberOfProjectPipeSizeRanges).DiameterVariation, ErrNumber)
                Call GetStringData(LineStr, LineItem, sepType, PipeSizeRange(NumberOfProjectPipeSizeRanges).Material, ErrNumber, True)
                Call GetIntegerData(LineStr, LineItem, sepType, PipeSizeRange(NumberOfProjectPipeSizeRanges).NumDiscreteSizes, ErrNumber)
                'add cost databases
                Call GetStringData(LineStr, LineItem, sepType, CostDBDesc, ErrNumber, True)
                PipeSizeRange(NumberOfProjectPipeSizeRanges).PipeCostDBDesc = AddFluidComma(CostDBDesc, True)
                'loss component databases
                Call GetStringData(LineStr, LineItem, sepType, CostDBDesc, ErrNumber, True)
                PipeSizeRange(NumberOfProjectPipeSizeRanges).AddLossCostDBDesc = AddFluidComma(CostDBDesc, True)
                'flange components databases
                Call GetStringData(LineStr, LineItem, sepType, CostDBDesc, ErrNumber, True)
                PipeSizeRange(NumberOfProjectPipeSizeRanges).FlangeCostDBDesc = AddFluidComma(CostDBDesc, True)
                ClearAllRangeSetCostDBs(NumberOfProjectPipeSizeRanges)
                NumDBItems = 0
                ' The count is followed on the same line by that many cost database names.
                Call GetIntegerData(LineStr, LineItem, sepType, NumDBItems, ErrNumber)
                Dim TempDesc As String
                If NumDBItems > 0 Then
                    For Index = 1 To NumDBItems
                        TempDesc = ""
                        Call GetStringData(LineStr, LineItem, sepType, TempDesc, ErrNumber, True)
                        If Not String.IsNullOrEmpty(TempDesc) Then
                            TempDesc = AddFluidComma(TempDesc, True)
                            AddRangeSetCostDB(NumberOfProjectPipeSizeRanges, TempDesc)
                        End If
                    Next
                ElseIf ErrNumber <> 0 Then
                    AddRangeSetCostDB(NumberOfProjectPipeSizeRanges, "%ALL%")
                End If
                ' With no database list, the older single descriptions decide. "All Cost
                ' Databases" means all of them. Otherwise the pipe and loss descriptions are used
                ' unless empty or "NA". The flange description is not added.
                If PipeSizeRange(NumberOfProjectPipeSizeRanges).PipeCostDBDesc = "All Cost Databases" And PipeSizeRange(NumberOfProjectPipeSizeRanges).NumCostDBsUsed = 0 Then
                    AddRangeSetCostDB(NumberOfProjectPipeSizeRanges, "%ALL%")
                ElseIf PipeSizeRange(NumberOfProjectPipeSizeRanges).NumCostDBsUsed = 0 Then
                    If Not (String.IsNullOrEmpty(PipeSizeRange(NumberOfProjectPipeSizeRanges).PipeCostDBDesc)) And PipeSizeRange(NumberOfProjectPipeSizeRanges).PipeCostDBDesc <> "NA" Then
                        AddRangeSetCostDB(NumberOfProjectPipeSizeRanges, PipeSizeRange(NumberOfProjectPipeSizeRanges).PipeCostDBDesc)
                    End If
                    If Not (String.IsNullOrEmpty(PipeSizeRange(NumberOfProjectPipeSizeRanges).AddLossCostDBDesc)) And PipeSizeRange(NumberOfProjectPipeSizeRanges).AddLossCostDBDesc <> "NA" Then
                        AddRangeSetCostDB(NumberOfProjectPipeSizeRanges, PipeSizeRange(NumberOfProjectPipeSizeRanges).AddLossCostDBDesc)
                    End If
                End If
                ' The three descriptions have been folded into the range's cost database list, and
                ' from here on they read "NA".
                With PipeSizeRange(NumberOfProjectPipeSizeRanges)
                    .PipeCostDBDesc = "NA"
                    .AddLossCostDBDesc = "NA"
                    .FlangeCostDBDesc = "NA"
                    If .NumDiscreteSizes > 0 Then
                        ReDim .DiscreteSizeList(.NumDiscreteSizes)
                    End If
                    For j = 1 To .NumDiscreteSizes
                        LineStr = NewLineInput(FileNum)
                        LineItem = 1
                        Call GetIntegerData(LineStr, LineItem, sepType, Index, ErrNumber)
                        ' Each size line must carry the number of the current record. On a
                        ' mismatch the range keeps no sizes, and its remaining size lines are not
                        ' read here.
                        If Index <> i Then
                            .NumDiscreteSizes = 0
                            Exit For
                        End If
                        ' Geometry defaults to circular and is overwritten by the trailing field
                        ' of each size line. The last line read sets the range's geometry.
                        .Geometry = PipeGeometry.Circular
                        Call GetStringData(LineStr, LineItem, sepType, .DiscreteSizeList(j).MSize, ErrNumber, True)
                        Call GetStringData(LineStr, LineItem, sepType, .DiscreteSizeList(j).MType, ErrNumber, True)
                        Call GetSingleData(LineStr, LineItem, sepType, .DiscreteSizeList(j).TrueDiameter, ErrNumber)
                        .DiscreteSizeList(j).TrueDuctWidth = 0
                        .DiscreteSizeList(j).TrueDuctHeight = 0
                        Call GetSingleData(LineStr, LineItem, sepType, .DiscreteSizeList(j).TrueDuctWidth, ErrNumber)
                        Call GetSingleData(LineStr, LineItem, sepType, .DiscreteSizeList(j).TrueDuctHeight, ErrNumber)
                        Call GetIntegerData(LineStr, LineItem, sepType, .Geometry, ErrNumber) 'added in 8.0.999.5
                    Next j
                    ' Called only after all size lines are read, since it works from the whole
                    ' range by name.
                    If .Geometry = PipeGeometry.Rectangular Then
                        SetupDuctDiscreteSizes(.Name)
                    End If
                End With
            End If
            'currently, this program converts old size range pipe to a different material.
            If OrigFileAppNum = GlobalMod.appNumbers.appNumberMercury And OrigFileVer <= 7 AndAlso Not FoundMatch AndAlso PipeSizeRange(NumberOfProjectPipeSizeRanges).NumDiscreteSizes > 0 Then
                'converting very old size range numbers to new ones
                With PipeSizeRange(NumberOfProjectPipeSizeRanges)
                    MaterialName = .Material
                    ConvertOldAFTMaterial(MaterialName, .DiscreteSizeList(1).MSize, .DiscreteSizeList(1).MType)
                    .Material = MaterialName
                End With
            End If
        Next i
    End Sub
End Module
