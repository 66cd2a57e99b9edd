Partial Class CJctCommon


    'story 249




    Public Sub UnarchiveOutput(ByRef ArchiveString As String)
        'This subroutine reads common output from the specified archive string.
        'It accepts: mvarType, mvarNumber 
        'It sets: LoadFlag
        'It calls: InitializeConcentrations
        'It is called by: all flowsheet elements except boundary elements
        If EXE_Mode Then On Error Resume Next
        Dim ArchiveStringPosition As Integer = 1
        Dim OK As Integer
        Dim readSeparatorSpecification As GlobalMod.sepTypeEnum = sepTypeEnum.symComma
        Dim wrkSng As Single
        Dim wrkDbl As Double
        Dim wrkInt As Integer
        Dim wrkBool As Boolean
        Dim wrkStr As String
        Dim wrkStatus As Integer
        ' Fields are read strictly in the order they were written. This first integer lands in
        ' wrkInt and is overwritten before use.
        GetIntegerData(ArchiveString, ArchiveStringPosition, readSeparatorSpecification, wrkInt, OK)
        GetDoubleData(ArchiveString, ArchiveStringPosition, readSeparatorSpecification, OutputPressureStag, OK)
        GetDoubleData(ArchiveString, ArchiveStringPosition, readSeparatorSpecification, OutputTemperatureStag, OK)
        GetDoubleData(ArchiveString, ArchiveStringPosition, readSeparatorSpecification, OutputEnthalpyStag, OK)
        GetDoubleData(ArchiveString, ArchiveStringPosition, readSeparatorSpecification, OutputRg, OK)

        Dim i As Integer

        GetIntegerData(ArchiveString, ArchiveStringPosition, readSeparatorSpecification, wrkInt, OK)

        ' The concentration array is sized from the stored count before it is filled from index 1.
        InitializeConcentrations(wrkInt)
        For i = 1 To wrkInt
            GetDoubleData(ArchiveString, ArchiveStringPosition, readSeparatorSpecification, wrkDbl, OK)
            mvarOutputConc(i) = wrkDbl
        Next i

        GetIntegerData(ArchiveString, ArchiveStringPosition, readSeparatorSpecification, mvarModelStatus, OK)

        ' The cost and constraint block is read only when IsAutomatedSizingUsedAny is true, so the
        ' writer must apply the same test or every later field is read at the wrong position.
        If IsAutomatedSizingUsedAny() Then
            Dim j As Integer
            GetIntegerData(ArchiveString, ArchiveStringPosition, readSeparatorSpecification, wrkInt, OK)
            ResetCostTypeAmounts(wrkInt)
            For i = 1 To mvarNumCostTypeAmounts
                GetIntegerData(ArchiveString, ArchiveStringPosition, readSeparatorSpecification, wrkInt, OK)
                CostType(i) = wrkInt
                GetSingleData(ArchiveString, ArchiveStringPosition, readSeparatorSpecification, wrkSng, OK)
                CostTypeAmount(i) = wrkSng
                GetStringData(ArchiveString, ArchiveStringPosition, readSeparatorSpecification, wrkStr, OK, True)
                CostTypeDBDesc(i) = wrkStr

            Next

            'story 249
            GetIntegerData(ArchiveString, ArchiveStringPosition, readSeparatorSpecification, wrkInt, OK)
            ' The constraint count and parameter count are always read in this block, even when
            ' the grid that follows is skipped.
            GetIntegerData(ArchiveString, ArchiveStringPosition, readSeparatorSpecification, mvarMaxNumConstParams, OK)

            If mvarInternalType.JctHasConstraints() Then
                ' The status grid is read only when the junction has constraints, the stored
                ' parameter count is above zero and the stored constraint count equals
                ' NumConstraints; otherwise the grid is reset to size 0 and nothing more is read
                ' here.
                If mvarMaxNumConstParams > 0 And wrkInt = mvarInternalType.NumConstraints Then
                    ResetContinousConstraintStatus(mvarMaxNumConstParams)


                    For i = 1 To wrkInt
                        For j = 1 To mvarMaxNumConstParams
                            GetIntegerData(ArchiveString, ArchiveStringPosition, readSeparatorSpecification, wrkStatus, OK)
                            mvarContinousConstraintStatus(i, j) = wrkStatus
                        Next
                    Next
                Else
                    ResetContinousConstraintStatus(0)
                End If
            Else
                ResetContinousConstraintStatus(0)
            End If

        End If

        'transient warning flags 
        wrkInt = 0
        ' The type code comes from the string rather than JctType, and it decides which flag
        ' layout is read next; a code with no matching case reads nothing further.
        GetIntegerData(ArchiveString, ArchiveStringPosition, readSeparatorSpecification, wrkInt, OK)
        Select Case wrkInt
            Case enumJctType.jctValve
                GetBooleanData(ArchiveString, ArchiveStringPosition, readSeparatorSpecification, wrkBool, OK)
                mvarInternalType.ValveFailed = wrkBool

                GetSingleData(ArchiveString, ArchiveStringPosition, readSeparatorSpecification, wrkSng, OK)
                mvarInternalType.ValveFailureTime = wrkSng

            Case enumJctType.JctPump
                GetBooleanData(ArchiveString, ArchiveStringPosition, readSeparatorSpecification, wrkBool, OK)
                mvarInternalType.IsPumpControlling = wrkBool

                GetBooleanData(ArchiveString, ArchiveStringPosition, readSeparatorSpecification, wrkBool, OK)
                ' From here on each pump field is assigned only when OK is 0, so a string that
                ' ends early leaves these flags at their current values.
                If OK = 0 Then
                    mvarInternalType.FourQuadOutsideRangeFlag = wrkBool
                End If
                GetSingleData(ArchiveString, ArchiveStringPosition, readSeparatorSpecification, wrkSng, OK)
                If OK = 0 Then
                    mvarInternalType.FourQuadOutsideRangeTime = wrkSng
                End If

                GetBooleanData(ArchiveString, ArchiveStringPosition, readSeparatorSpecification, wrkBool, OK)
                If OK = 0 Then
                    mvarInternalType.TransWarnFlag_StandPumpCurveReverseFlow = wrkBool
                End If

                GetBooleanData(ArchiveString, ArchiveStringPosition, readSeparatorSpecification, wrkBool, OK)
                If OK = 0 Then
                    mvarInternalType.TransWarnFlag_PDPumpAddedNegativeDP = wrkBool
                End If

                GetBooleanData(ArchiveString, ArchiveStringPosition, readSeparatorSpecification, wrkBool, OK)
                If OK = 0 Then
                    mvarInternalType.TransWarnFlag_EffOver100Percent = wrkBool
                End If

                GetBooleanData(ArchiveString, ArchiveStringPosition, readSeparatorSpecification, wrkBool, OK)
                If OK = 0 Then
                    mvarInternalType.TransWarnFlag_FourQuadForcedToBEP = wrkBool
                End If

                GetBooleanData(ArchiveString, ArchiveStringPosition, readSeparatorSpecification, wrkBool, OK)
                If OK = 0 Then
                    mvarInternalType.TransWarnFlag_NegativePower = wrkBool
                End If

                GetBooleanData(ArchiveString, ArchiveStringPosition, readSeparatorSpecification, wrkBool, OK)
                If OK = 0 Then
                    mvarInternalType.TransWarnFlag_SPCEndOfCurveExceeded = wrkBool
                End If

                GetBooleanData(ArchiveString, ArchiveStringPosition, readSeparatorSpecification, wrkBool, OK)
                If OK = 0 Then
                    mvarInternalType.TransWarnFlag_SPCNegativeHeadRegion = wrkBool
                End If

                GetSingleData(ArchiveString, ArchiveStringPosition, readSeparatorSpecification, wrkSng, OK)
                If OK = 0 Then
                    mvarInternalType.TransWarnFlag_SPCEndOfCurveExceededValue = wrkSng
                End If

                GetSingleData(ArchiveString, ArchiveStringPosition, readSeparatorSpecification, wrkSng, OK)
                If OK = 0 Then
                    mvarInternalType.TransWarnFlag_SPCEndOfCurveExceededTime = wrkSng
                End If

                GetSingleData(ArchiveString, ArchiveStringPosition, readSeparatorSpecification, wrkSng, OK)
                If OK = 0 Then
                    mvarInternalType.TransWarnFlag_SPCEndofCurveExceededSpeed = wrkSng
                End If

            Case enumJctType.jctSurgeTank
                GetBooleanData(ArchiveString, ArchiveStringPosition, readSeparatorSpecification, wrkBool, OK)
                mvarInternalType.SurgeTankDrainedFlag = wrkBool

                GetSingleData(ArchiveString, ArchiveStringPosition, readSeparatorSpecification, wrkSng, OK)
                mvarInternalType.SurgeTankDrainedTime = wrkSng

            Case enumJctType.JctStaticK
                GetBooleanData(ArchiveString, ArchiveStringPosition, readSeparatorSpecification, wrkBool, OK)
                mvarInternalType.StaticKChoked = wrkBool

            Case Else

        End Select

    End Sub


    Public Function ArchiveCostOutput() As String
        '***************************************************************
        'Returns a string containing the modifiable data in the
        '  model.
        'It requires the logical parent of the Job.
        'It accepts: mvarType(JCTTYPE), mvarNumber(Flow Arrow)
        'It calls: Nothing
        'It is called by: CPRjct.CreateFullArchiveString
        '***************************************************************
        If EXE_Mode Then On Error Resume Next
        'Purpose: Archives type data to a string.
        'Assumption: mvarType is set.
        'Effect: None.
        'Inputs: None.
        'Returns: String.
        'Overrides: None
        Dim ArchiveString As String
        Dim i As Integer
        ArchiveString = ToSTR(mvarNumber)
        ' The layout is number, the constant 1, optimization level, then for costed levels a count
        ' followed by one type, amount, description triple per entry; UnarchiveCostOutput reads it
        ' in this order.
        ArchiveString = ArchiveString & "," & ToSTR(1)
        ArchiveString = ArchiveString & "," & ToSTR(CInt(JctOptimizationLevel))
        Select Case JctOptimizationLevel
            Case optlevelEnum.optlevelNone
                'no additional output
            Case optlevelEnum.optlevelCostReportOnly
                ArchiveString = ArchiveString & "," & CDecimalWrite(ToSTR(mvarNumCostTypeAmounts))
                For i = 1 To mvarNumCostTypeAmounts
                    ArchiveString = ArchiveString & "," & CDecimalWrite(ToSTR(mvarCostType(i)))
                    ArchiveString = ArchiveString & "," & CDecimalWrite(ToSTR(mvarCostTypeAmount(i)))
                    ArchiveString = ArchiveString & "," & mvarCostTypeDBDesc(i).Trim
                Next

            Case optlevelEnum.optlevelDiscrete, optlevelEnum.optlevelDependentDesignCase
                ArchiveString = ArchiveString & "," & CDecimalWrite(ToSTR(mvarNumCostTypeAmounts))
                For i = 1 To mvarNumCostTypeAmounts
                    ArchiveString = ArchiveString & "," & CDecimalWrite(ToSTR(mvarCostType(i)))
                    ArchiveString = ArchiveString & "," & CDecimalWrite(ToSTR(mvarCostTypeAmount(i)))
                    ArchiveString = ArchiveString & "," & mvarCostTypeDBDesc(i).Trim
                Next
        End Select

        Return ArchiveString

    End Function


    Public Sub UnarchiveCostOutput(ByRef ArchiveString As String)
        'This subroutine reads  data from the specified archive string.
        'It accepts: mvarType
        'It is called by: all object classes
        If EXE_Mode Then On Error Resume Next
        Dim ArchiveStringPosition As Integer = 1
        Dim OK As Integer
        Dim readSeparatorSpecification As sepTypeEnum = sepTypeEnum.symComma
        Dim i As Integer
        Dim readOne As Integer, readTwo As Integer
        ' The first two integers are the junction number and the constant 1 written by
        ' ArchiveCostOutput; neither is kept.
        GetIntegerData(ArchiveString, ArchiveStringPosition, readSeparatorSpecification, readTwo, OK)
        GetIntegerData(ArchiveString, ArchiveStringPosition, readSeparatorSpecification, readOne, OK)

        Dim readInt As Integer
        GetIntegerData(ArchiveString, ArchiveStringPosition, readSeparatorSpecification, readInt, OK)
        ' The branch follows the current JctOptimizationLevel, not the level just read into
        ' readInt, so the two must agree or the cost fields are left unread.
        Select Case JctOptimizationLevel
            Case optlevelEnum.optlevelNone
                'no additional output
            Case optlevelEnum.optlevelCostReportOnly
                readTwo = 0
                GetIntegerData(ArchiveString, ArchiveStringPosition, readSeparatorSpecification, readTwo, OK)
                ResetCostTypeAmounts(readTwo)
                Dim wrkSng As Single
                Dim wrkStr As String
                For i = 1 To mvarNumCostTypeAmounts
                    GetIntegerData(ArchiveString, ArchiveStringPosition, readSeparatorSpecification, readTwo, OK)
                    CostType(i) = readTwo
                    GetSingleData(ArchiveString, ArchiveStringPosition, readSeparatorSpecification, wrkSng, OK)
                    ' Amounts are written from Double but read back as Single, so digits beyond
                    ' Single precision are lost on a round trip.
                    CostTypeAmount(i) = wrkSng
                    GetStringData(ArchiveString, ArchiveStringPosition, readSeparatorSpecification, wrkStr, OK, True)
                    CostTypeDBDesc(i) = wrkStr
                Next


            Case optlevelEnum.optlevelDiscrete, optlevelEnum.optlevelDependentDesignCase
                readTwo = 0
                GetIntegerData(ArchiveString, ArchiveStringPosition, readSeparatorSpecification, readTwo, OK)
                ResetCostTypeAmounts(readTwo)
                Dim wrkSng As Single
                Dim wrkStr As String
                For i = 1 To mvarNumCostTypeAmounts
                    GetIntegerData(ArchiveString, ArchiveStringPosition, readSeparatorSpecification, readTwo, OK)
                    CostType(i) = readTwo
                    GetSingleData(ArchiveString, ArchiveStringPosition, readSeparatorSpecification, wrkSng, OK)
                    CostTypeAmount(i) = wrkSng
                    GetStringData(ArchiveString, ArchiveStringPosition, readSeparatorSpecification, wrkStr, OK, True)
                    CostTypeDBDesc(i) = wrkStr
                Next
        End Select

    End Sub

    Public Sub UpdatePipeAreaForLoss(Optional ByRef diaChangeType As GlobalMod.diaChangeEnum = diaChangeEnum.diaInput)   ''04272016 adding option for diameter change


        'Purpose: This sub updates the area variable in the CJctCommon class (PipeAreaForLossSqFt) for all Junction types subject to a loss factor
        '         It also calls the appropriate subroutine to update the loss factor.   Management of the ScalingFactor is done by pipe.SetArea
        '         This area is used in the
        'VBlossFactorGen() subroutine in CPBend.vb (and possibly others) to determine the loss factor at each iteration of the solution.
        'This factor is stored in the loss object within the class that calls VBLossFactorGen.  It is used when the Loss object is called in the vb version
        'of the junction.   In the Compiled DLL version, this is not required because the factor is determined directly in Compiled DLL with input parameters passed.
        'Effect: Update functions which use the Base Area Type settings for Junctions.  Equipment elements do not use the base Area Type.
        'This is based on Story 528
        'It accepts: mvarType, mvarNumber, mvarPipeNumber
        'It sets PipeAreaForLossSqFt
        'It calls:   DLL version - UpdateLossFactor subroutine in each Junction; VB version - VBlossFactorGen subroutine in <jctname>.vb
        'It is called by: pipe.setarea and UpdateAllJunctionsArea which are called when the DiaInputHasChanged occurs in the definition form or the p/f table update occurs.
        '  It is also called after an 'iterate' or 'Iterate toggle changes since that can lead to scenarios in which the base area values are changed.

        Dim changeType As GlobalMod.diaChangeEnum = diaChangeType
        Dim jPipeIndex As Integer
        Dim jctPipeTag As Integer

        'get pipe index and area ratio    
        Select Case JctType

            Case enumJctType.jctProTreatment, enumJctType.JctRelief, enumJctType.jctSource, enumJctType.jctMeter, enumJctType.jctDemand, enumJctType.jctHydrant, enumJctType.jctStaticK, enumJctType.jctFRD, enumJctType.jctFCV
                ' -1 marks junction types whose loss factor does not use a base area; types not
                ' listed in either case are left unchanged.
                PipeAreaForLossSqFt = -1
            Case enumJctType.jctValve, enumJctType.JctBendLbn, enumJctType.jctBendGeneric, enumJctType.jctTee, enumJctType.jctExitLoss, enumJctType.jctEntranceLoss, enumJctType.jctGateValve, enumJctType.jctGeneralLoss, enumJctType.jctOrifice
                With mvarInternalType
                    If .BaseAreaType = BaseAreaTypeEnum.baseareaUpstream Then
                        ' The sign of the pipe number is dropped before the tag lookup.
                        jctPipeTag = Math.Abs(mvarPipeNumber(1))
                        jPipeIndex = PipeIndexFromTag(jctPipeTag)
                        ' If the pipe tag is not found, PipeAreaForLossSqFt keeps its previous
                        ' value, but UpdateLossFactor below still runs.
                        If jPipeIndex > 0 Then   ''02152019 ''02142019 added upstream pipe
                            PipeAreaForLossSqFt = PipeObj(jPipeIndex).Area(changeType)
                            .BaseAreaValue = PipeAreaForLossSqFt
                            .BaseAreaUnits = "feet"
                        End If
                    ElseIf .BaseAreaType = BaseAreaTypeEnum.baseareaUpstreamReduced Then
                        jctPipeTag = Math.Abs(mvarPipeNumber(1))
                        jPipeIndex = PipeIndexFromTag(jctPipeTag)
                        If jPipeIndex > 0 Then   ''02152019 ''02142019 added upstream pipe

                            ' Reduced base areas map diaInput to diaInputReduced and any other
                            ' change kind to diaSolverReduced; the mapped kind is also what
                            ' UpdateLossFactor receives.
                            If changeType = diaChangeEnum.diaInput Then
                                changeType = diaChangeEnum.diaInputReduced
                            Else
                                changeType = diaChangeEnum.diaSolverReduced
                            End If
                            PipeAreaForLossSqFt = PipeObj(jPipeIndex).Area(changeType)
                            .BaseAreaValue = PipeAreaForLossSqFt
                            .BaseAreaUnits = "feet"
                        End If
                    ElseIf .BaseAreaType = BaseAreaTypeEnum.baseareaDownstream Then
                        ' With more than one pipe, index 2 is the downstream pipe; a junction with
                        ' a single pipe uses that pipe for both sides.
                        If mvarNumberOfPipes > 1 Then
                            jctPipeTag = Math.Abs(mvarPipeNumber(2))
                        Else
                            jctPipeTag = Math.Abs(mvarPipeNumber(1))
                        End If

                        jPipeIndex = PipeIndexFromTag(jctPipeTag)
                        If jPipeIndex > 0 Then
                            PipeAreaForLossSqFt = PipeObj(jPipeIndex).Area(changeType)
                            .BaseAreaValue = PipeAreaForLossSqFt
                            .BaseAreaUnits = "feet"
                        End If
                    ElseIf .BaseAreaType = BaseAreaTypeEnum.baseareaDownstreamReduced Then
                        If mvarNumberOfPipes > 1 Then
                            jctPipeTag = Math.Abs(mvarPipeNumber(2))
                        Else
                            jctPipeTag = Math.Abs(mvarPipeNumber(1))
                        End If

                        jPipeIndex = PipeIndexFromTag(jctPipeTag)
                        If jPipeIndex > 0 Then
                            If changeType = diaChangeEnum.diaInput Then
                                changeType = diaChangeEnum.diaInputReduced
                            Else
                                changeType = diaChangeEnum.diaSolverReduced
                            End If
                            PipeAreaForLossSqFt = PipeObj(jPipeIndex).Area(changeType)
                            .BaseAreaValue = PipeAreaForLossSqFt
                            .BaseAreaUnits = "feet"
                        End If

                    ElseIf .BaseAreaType = BaseAreaTypeEnum.baseareaUserArea Or .BaseAreaType = BaseAreaTypeEnum.baseareaUserDiameter Then

                        ' For user area or diameter the stored BaseAreaSqFt is used as is and
                        ' changeType stays as passed in.
                        PipeAreaForLossSqFt = .BaseAreaSqFt

                        ''the area has already been set in the CLsb class based on this user selection

                    End If

                    .UpdateLossFactor(changeType)
                End With
        End Select

    End Sub

    Public Function BaseAreaRatio() As Single

        Dim jPipeIndex As Integer
        Dim jctPipeTag As Integer
        Dim PipeAreaForLossSqFtBase As Single

        'The value returned is based on the ratio of the area of the pipe entered into the base area of the junction.    It serves as the area multiplier.

        BaseAreaRatio = 1
        ' While LoadFlag is set, and for types without a base area, the ratio stays at 1.
        If LoadFlag Then Exit Function

        'get base area and pipe index
        Select Case JctType

            Case enumJctType.jctProTreatment, enumJctType.JctRelief, enumJctType.jctSource, enumJctType.jctMeter, enumJctType.jctDemand, enumJctType.jctHydrant, enumJctType.jctStaticK, enumJctType.jctFRD, enumJctType.jctFCV
                Exit Function
            Case enumJctType.jctValve, enumJctType.JctBendLbn, enumJctType.jctBendGeneric, enumJctType.jctTee, enumJctType.jctExitLoss, enumJctType.jctEntranceLoss, enumJctType.jctGateValve, enumJctType.jctGeneralLoss, enumJctType.jctOrifice


                jctPipeTag = Math.Abs(mvarPipeNumber(1))
                jPipeIndex = PipeIndexFromTag(jctPipeTag)
                If jPipeIndex Then
                    ' The divisor is always the solver-reduced area of pipe 1, whatever base area
                    ' type is selected.
                    PipeAreaForLossSqFtBase = PipeObj(jPipeIndex).Area(diaChangeEnum.diaSolverReduced)    'the solver reduced value is the value when the pipe is entered in the next page - modified after half reduction

                End If

                With mvarInternalType
                    If .BaseAreaType = BaseAreaTypeEnum.baseareaUpstream Then
                        ' Requiring a positive divisor keeps a zero or unfound pipe area from
                        ' dividing by zero; the ratio then stays at 1.
                        If jPipeIndex > 0 And PipeAreaForLossSqFtBase > 0 Then
                            Select Case JctType
                                ' Bends with an upstream base area keep a ratio of 1.
                                Case enumJctType.JctBendLbn, enumJctType.jctBendGeneric
                                    'Updated 082016 - to handle if bend is fth and the base area is downstream of jct.  In that case, Area get
                                    'With pipe object sets area = base area so scaling factor is = 1.  However, the original area in 
                                    'the virtual pipe in the next page is a new full sized pipe area.
                                    'So, the area ratio is based on the original read value of PipeObj.Area and the value set 
                                    'For the pipe when the bend is opened

                                Case Else
                                    ' Other types use the ratio only when the pipe reports a
                                    ' nonzero input scaling factor.
                                    If PipeObj(jPipeIndex).ScalingFactor(diaChangeEnum.diaInput) Then   'an entered value in the main form of the junction is required if the pipeobj.area has been revised (scalingfactor)

                                        BaseAreaRatio = PipeObj(jPipeIndex).Area(diaChangeEnum.diaSolverReduced) / PipeAreaForLossSqFtBase
                                    End If
                            End Select
                        End If
                    ElseIf .BaseAreaType = BaseAreaTypeEnum.baseareaUpstreamReduced Then
                        If jPipeIndex > 0 And PipeAreaForLossSqFtBase > 0 Then
                            BaseAreaRatio = PipeObj(jPipeIndex).Area(diaChangeEnum.diaSolverReduced) / PipeAreaForLossSqFtBase
                        End If

                    ElseIf .BaseAreaType = BaseAreaTypeEnum.baseareaDownstream Then
                        If mvarNumberOfPipes > 1 Then
                            jctPipeTag = Math.Abs(mvarPipeNumber(2))
                        Else
                            jctPipeTag = Math.Abs(mvarPipeNumber(1))
                        End If

                        jPipeIndex = PipeIndexFromTag(jctPipeTag)
                        If jPipeIndex > 0 And PipeAreaForLossSqFtBase > 0 Then
                            Select Case JctType
                                Case enumJctType.JctBendLbn, enumJctType.jctBendGeneric
                                    ' Downstream uses the plain solver area over the reduced
                                    ' upstream area, for example 0.2 sq ft over 0.1 sq ft gives 2;
                                    ' both branches compute the same value.
                                    BaseAreaRatio = PipeObj(jPipeIndex).Area(diaChangeEnum.diaSolver) / PipeAreaForLossSqFtBase  'the solver value is the value of the pipe downstream after the bend is entered in the next page - does not change when bend is opened

                                Case Else
                                    BaseAreaRatio = PipeObj(jPipeIndex).Area(diaChangeEnum.diaSolver) / PipeAreaForLossSqFtBase  'did not include downstream part of all bends until 082016  The A(ds) / A(base jct) option now includes bends
                            End Select

                        End If
                    ElseIf .BaseAreaType = BaseAreaTypeEnum.baseareaDownstreamReduced Then

                        If mvarNumberOfPipes > 1 Then
                            jctPipeTag = Math.Abs(mvarPipeNumber(2))
                        Else
                            jctPipeTag = Math.Abs(mvarPipeNumber(1))
                        End If

                        jPipeIndex = PipeIndexFromTag(jctPipeTag)
                        If jPipeIndex > 0 And PipeAreaForLossSqFtBase > 0 Then
                            BaseAreaRatio = PipeObj(jPipeIndex).Area(diaChangeEnum.diaSolverReduced) / PipeAreaForLossSqFtBase
                        End If
                    ElseIf .BaseAreaType = BaseAreaTypeEnum.baseareaUserArea Or .BaseAreaType = BaseAreaTypeEnum.baseareaUserDiameter Then

                        'This version of the junction is using the baseareatype = user defined
                        If PipeAreaForLossSqFtBase > 0 Then
                            ' For example a BaseAreaSqFt of 0.05 over an upstream area of 0.1
                            ' gives a ratio of 0.5.
                            BaseAreaRatio = .BaseAreaSqFt / PipeAreaForLossSqFtBase
                        End If
                    End If
                End With
        End Select

    End Function

    Public Function AreaChanges() As Boolean
        'DLL version of code is also modified in 'upstream' pipe case just as it is modified in the VB version.
        'This function determines whether or not the area of the junction area changes from the upstream to the downstream pipe.    
        'this functionality is assured by treating the pipe downstream of a bend as the 'downstream'  pipe.  This is incontrast to pressure drop 
        'For which the entrance and exiting effects are combined

        '09062016 Note that when an Fth bend is opened, the next page information for those bends is neglected
        'For Fth type bends only, the change in area across the kbend is assumed to be orifice type
        'with the change in diameter downstream of the bend thus taking particular care to account 
        'for additional expansion losses through the remainder of the elbow.  Thus, the downstream
        'pipe is drawn a bit large in the next page basically as the virtual pipe length is 
        'increased (to reflect the additional equivalent length due to the contraction loss 
        '(in addition to the change due to the bend alone).  Note that
        'this is not so much an issue in the next page view because the diameter is adjusted 
        'graphically as the pipe lengthens or shortens in virtual pipe mode
        If EXE_Mode Then On Error Resume Next
        Dim PipeIndex1 As Integer
        Dim PipeIndex2 As Integer
        Dim area1 As Object
        Dim area2 As Object
        'Early exit as True if there are more than two pipes connected to the junction
        If NumberOfPipes > 2 Then
            AreaChanges = True
            Exit Function
        ElseIf NumberOfPipes <= 1 Then
            AreaChanges = False
            Exit Function
        End If


        'Get pipe objects
        PipeIndex1 = PipeIndexFromTag(Math.Abs(PipeNumber(1)))    'one pipe 
        PipeIndex2 = PipeIndexFromTag(Math.Abs(PipeNumber(2)))    'next pipe

        ''dtype has already changed in reduction function
        ''just check values


        area1 = PipeObj(PipeIndex1).Area(diaChangeEnum.diaSolverReduced)  'Pipe area can change from upstream to downstream
        area2 = PipeObj(PipeIndex2).Area(diaChangeEnum.diaSolverReduced)

        Dim tolerance As Double
        tolerance = 0.99999

        If NearRealNumbers(area1, area2, tolerance) Then  'If equal areas

            'Early exit as False if reduced pipe areas are equal
            AreaChanges = False
            Exit Function
        End If

        'If the reduced areas are not equal then the area does indeed change so set
        'the return value as True.
        AreaChanges = True


    End Function


End Class
