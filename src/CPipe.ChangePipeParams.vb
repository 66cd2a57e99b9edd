' Edits and prepares one pipe's state: it subtracts another pipe's additional losses from this
' pipe, applies single-parameter edits with validation, prepares solver copies before a solve,
' builds a size/schedule label, reads name-display bits and sizes the constraint status array.
' ChangePipeParams is the main entry point. Each case copies the current value into a temporary,
' lets ChangeSingleValue, ChangeIntegerValue or ChangeStringValue produce the candidate, and
' writes the property back only when no error was raised and the case's range, units or geometry
' test passes. Edits that alter length or cross-section set SectioningChange so the whole pipe is
' recalculated. GetSizeSchedText and the Name edit both rely on IsTextShownOnWksp reading the
' ShowNameNum bits.
Option Strict Off
Option Explicit On

Partial Friend Class CPipe


#Region "Remove Losses from Pipe"


    '   Purpose:  This sub removes losses from one pipe.
    '         by deleting entries from the additional losses
    '         object in the pipe instance.
    '
    '27 Jul 2007
    '
    Friend Sub RemoveLossesFromPipe(ByRef OtherPipeIndex As Integer)

        ' When EXE_Mode is set, any run-time error in this sub is skipped and execution resumes at
        ' the next statement, so a failed lookup or removal does not stop the loss string rebuild
        ' at the end.
        If EXE_Mode Then
            On Error Resume Next
        End If

        ' The other pipe's losses are matched against this pipe's losses by LossID; each match
        ' either lowers this pipe's quantity or removes the loss outright.
        Dim OtherPipeAddLossObj As CPipeAddLoss
        Dim PipeAddLossCounter As Integer
        Dim PipeAddLossCounterIn As Integer
        Dim kPipeAddLossIndex As Integer

        ' *******************************************************************
        ' MAKE SURE THAT THIS PIPE IS INCLUDED IN THE SYSTEM
        ' *******************************************************************

        ' 10/15/96
        If PipeObj(OtherPipeIndex) Is Nothing Then
            Return
        End If

        ' LOCAL SHORTCUTS
        OtherPipeAddLossObj = PipeObj(OtherPipeIndex).AddLossObj

        ' *******************************************************************
        ' EXAMINE EACH CURRENT LOSS, AND COMPARE ONE OF THOSE LOSSES TO THE
        ' LIST OF LOSSES OF THE OTHER PIPE.
        ' *******************************************************************

        For PipeAddLossCounterIn = 1 To OtherPipeAddLossObj.NumAddLosses
            ' The inner loop scans this pipe's losses for each of the other pipe's losses, so a
            ' LossID that appears more than once in this pipe is handled at every place it
            ' appears.
            For PipeAddLossCounter = 1 To mvarAddLossObj.NumAddLosses
                ' Example: this pipe holds a loss with quantity 3 and the other pipe holds the
                ' same LossID with quantity 1. Since 3 > 1 the quantity becomes 2; if the other
                ' pipe held 3 or more, the loss would be removed instead.
                If mvarAddLossObj.LossID(PipeAddLossCounter) = OtherPipeAddLossObj.LossID(PipeAddLossCounterIn) Then

                    ' THIS IS AN EXISTING LOSS; GET RID OF CORRECT QUANTITY
                    If mvarAddLossObj.Quantity(PipeAddLossCounter) > OtherPipeAddLossObj.Quantity(PipeAddLossCounterIn) Then

                        ' STILL LEFT SOME LOSSES AT THIS LOCATION
                        mvarAddLossObj.ChangeAddLossQuantity(PipeAddLossCounter, -1 * OtherPipeAddLossObj.Quantity(PipeAddLossCounterIn))
                    Else

                        ' THIS LOSS LOCATION NO LONGER HAS ANY LOSSES
                        kPipeAddLossIndex = COMPDATA.AddLossMgr.GetAddLossIndex(mvarAddLossObj.LossID(PipeAddLossCounter))
                        ' Removal goes by the index that COMPDATA.AddLossMgr returns for the
                        ' LossID, not by the loop counter, so the manager's index and the counter
                        ' are not interchangeable here.
                        mvarAddLossObj.RemoveLoss(kPipeAddLossIndex)
                    End If
                End If
            Next PipeAddLossCounter
        Next PipeAddLossCounterIn

        ' Drops the local reference to the other pipe's loss object once matching is done; the
        ' other pipe's own data is not changed by this sub.
        OtherPipeAddLossObj = Nothing

        ' *******************************************************************
        ' UPDATE THE LOSS STRING AND PROPAGATE RECALCULATION
        ' *******************************************************************
        mvarPipeLossString = mvarAddLossObj.BuildLossString()

        ' Rebuilding the loss string first means the K recalculation for input values works from
        ' the reduced loss list.
        UpdateAdditionalLossK(diaChangeEnum.diaInput)

    End Sub

#End Region


    ''' <summary>
    ''' Returns chngerrNone on success, chngerrParamValueInvalid when the candidate fails the case's
    ''' range or units test, chngerrParamConflict when the pipe's geometry, material or model does
    ''' not allow the parameter, and chngerrParamNoUnits for missing units or when a length is set
    ''' on a pipe with no segments. A PrameterID that matches no case changes nothing and returns
    ''' chngerrNone.
    ''' </summary>
    Friend Function ChangePipeParams(ByRef PrameterID As ChangeParamsEnum,
                                     ByRef ChangeCode As ChangeCodeEnum,
                                     ByRef NewSingleParam As Single,
                                     ByRef NewIntParam As Integer,
                                     ByRef NewStringParam As String
                                    ) As ChangeObjErrorEnum

        ' In EXE_Mode errors inside this function are skipped, so a failing helper leaves
        ' ReturnError as whatever was last assigned.
        If EXE_Mode Then
            On Error Resume Next
        End If

        '
        Dim ReturnError As ChangeObjErrorEnum
        '
        Dim NewLengthSegmentLength As Single
        Dim TempLen As Single
        Dim LenCounter As Integer
        Dim lenVar3 As Single
        Dim TempInt As Integer
        Dim TempString As String
        Dim IsOneLosysKLoss As Boolean
        Dim CurrentPipeSizeIndex As Integer
        Dim MatIndex As Integer
        '
        Dim MatSizeIndex As Integer
        Dim NewPipeSizeIndex As Integer
        '
        Dim GSCResistanceThickness As Single


        ' Starting at chngerrNone means every case that does not explicitly fail reports success.
        ReturnError = ChangeObjErrorEnum.chngerrNone

        ' SELECT THE CODE NUMBER .AND. GROUP
        '
        Select Case PrameterID
            ' The three design-factor cases follow the same pattern: the value produced by
            ' ChangeSingleValue must be strictly greater than 0, so 0 or a negative result is
            ' rejected and the stored factor keeps its old value.
            Case ChangeParamsEnum.prmPipeDesignFctAddLoss
                GSCResistanceThickness = DesignFactorLosses
                '
                ChangeSingleValue(ChangeCode, NewSingleParam, GSCResistanceThickness, ReturnError)
                If ReturnError = ChangeObjErrorEnum.chngerrNone Then
                    If GSCResistanceThickness > 0 Then
                        '
                        DesignFactorLosses = GSCResistanceThickness
                        '
                    Else
                        '
                        ReturnError = ChangeObjErrorEnum.chngerrParamValueInvalid
                        '
                    End If
                End If
                '
            Case ChangeParamsEnum.prmPipeDesignFctHT
                ' Same rule as the losses design factor: the candidate must be above 0 before
                ' DesignFactorHeatTransfer is overwritten.
                GSCResistanceThickness = DesignFactorHeatTransfer
                '
                ChangeSingleValue(ChangeCode, NewSingleParam, GSCResistanceThickness, ReturnError)
                If ReturnError = ChangeObjErrorEnum.chngerrNone Then
                    If GSCResistanceThickness > 0 Then
                        '
                        DesignFactorHeatTransfer = GSCResistanceThickness
                        '
                    Else
                        '
                        ReturnError = ChangeObjErrorEnum.chngerrParamValueInvalid
                        '
                    End If
                End If
                '
            Case ChangeParamsEnum.prmPipeDesignFct
                ' DesignFactor is read and written through its input index, so this edit touches
                ' only the input copy and not any solver copy.
                GSCResistanceThickness = DesignFactor(diaChangeEnum.diaInput)
                '
                ChangeSingleValue(ChangeCode, NewSingleParam, GSCResistanceThickness, ReturnError)
                If ReturnError = ChangeObjErrorEnum.chngerrNone Then
                    If GSCResistanceThickness > 0 Then
                        '
                        DesignFactor(diaChangeEnum.diaInput) = GSCResistanceThickness
                        '
                    Else
                        '
                        ReturnError = ChangeObjErrorEnum.chngerrParamValueInvalid
                        '
                    End If
                End If

            ' The candidate from ChangeIntegerValue is accepted only if it is exactly 0 or 1; for
            ' example, a result of 2 leaves SpecialCondition unchanged and returns
            ' chngerrParamValueInvalid.
            Case ChangeParamsEnum.prmPipeSpecialCond
                ' SPECIAL CONDITION INDICATOR - INTEGER DATA OF 0 OR 1
                '
                TempInt = SpecialCondition
                ChangeIntegerValue(ChangeCode, NewIntParam, TempInt, ReturnError)
                If ReturnError = ChangeObjErrorEnum.chngerrNone Then
                    Select Case TempInt
                        Case 0, 1
                            SpecialCondition = TempInt
                        Case Else
                            ReturnError = ChangeObjErrorEnum.chngerrParamValueInvalid
                    End Select
                End If
                '
            Case ChangeParamsEnum.prmPipeOptLevel
                ' OPTIMIZATION LEVEL INDICATOR - INTEGER DATA OF 0 OR 2 OR 3
                '
                TempInt = OptimizeFlag
                ' Accepted values are 0, 2 and 3 only; a result of 1 is rejected just as any value
                ' outside that set is.
                ChangeIntegerValue(ChangeCode, NewIntParam, TempInt, ReturnError)
                If ReturnError = ChangeObjErrorEnum.chngerrNone Then
                    Select Case TempInt
                        Case 0, 2, 3
                            OptimizeFlag = TempInt
                        Case Else
                            ReturnError = ChangeObjErrorEnum.chngerrParamValueInvalid
                    End Select
                End If
                '
            Case ChangeParamsEnum.prmPipeScaleFactor
                ' The scaling factor range is half-open: 0 is allowed but 100 is not, so 99.9 is
                ' accepted and 100 returns chngerrParamValueInvalid.
                GSCResistanceThickness = ScalingFactor(diaChangeEnum.diaInput)
                '
                ChangeSingleValue(ChangeCode, NewSingleParam, GSCResistanceThickness, ReturnError)
                If ReturnError = ChangeObjErrorEnum.chngerrNone Then
                    If (GSCResistanceThickness >= 0) And (GSCResistanceThickness < 100) Then
                        '
                        ScalingFactor(diaChangeEnum.diaInput) = GSCResistanceThickness
                        '
                    Else
                        '
                        ReturnError = ChangeObjErrorEnum.chngerrParamValueInvalid
                        '
                    End If
                End If

            ' The name starts from the backing field mvarName but is written back through the Name
            ' property, so any logic in that property setter runs for the edit.
            Case ChangeParamsEnum.prmPipeName
                TempString = mvarName
                '
                ChangeStringValue(ChangeCode, NewStringParam, TempString, ReturnError)
                '
                If ReturnError = ChangeObjErrorEnum.chngerrNone Then
                    '
                    Name = TempString
                    '
                    If (IsTextShownOnWksp(2) = False) Then
                        ' Sets bit 2 of ShowNameNum, the same bit IsTextShownOnWksp(2) reads, so a
                        ' renamed pipe has its name display switched on. Any error from
                        ' ChangeStringValue is reported as chngerrParamValueInvalid, replacing the
                        ' specific code.
                        PutBit(1, 2, ShowNameNum) ' PUT IT ON !!!
                    End If
                    '
                Else
                    '
                    ReturnError = ChangeObjErrorEnum.chngerrParamValueInvalid
                    '
                End If

            ' The initial guess flow has no range check; zero or negative values are accepted as
            ' long as InitialFlowUnits exist.
            Case ChangeParamsEnum.prmPipeInitialGuessFlowrate
                lenVar3 = InitialFlow
                ChangeSingleValue(ChangeCode, NewSingleParam, lenVar3, ReturnError)
                If ReturnError = ChangeObjErrorEnum.chngerrNone Then
                    ' If InitialFlowUnits do not exist, the flow is left unchanged and the error
                    ' is chngerrParamValueInvalid rather than chngerrParamNoUnits.
                    If UnitsExist(InitialFlowUnits) Then
                        InitialFlow = lenVar3
                    Else
                        ReturnError = ChangeObjErrorEnum.chngerrParamValueInvalid
                    End If
                End If

                ' *******************************************************************
                ' LENGTH CHANGE OPTIONS
                ' *******************************************************************

            Case ChangeParamsEnum.prmPipeLength
                ' The new total length must be greater than 0. How the segments are reshaped
                ' depends on the segment count and on whether the pipe grows or shrinks.
                lenVar3 = LengthTotal
                ChangeSingleValue(ChangeCode, NewSingleParam, lenVar3, ReturnError)
                If ReturnError = ChangeObjErrorEnum.chngerrNone Then
                    If (lenVar3 > 0) Then
                        ' With a single segment the whole length is that segment, so it is
                        ' overwritten directly.
                        If mvarNumLengthSegments = 1 Then
                            mvarLengthSegmentLength(1) = lenVar3
                        ElseIf mvarNumLengthSegments = 0 Then
                            ' NO EXISTING SEGMENT, CAN'T CHANGE LENGTH
                            ReturnError = ChangeObjErrorEnum.chngerrParamNoUnits
                        Else
                            ' Growing or keeping the length changes only the last segment.
                            ' Example: segments 10, 20, 30 (total 60) and new length 70 give 70 -
                            ' (60 - 30) = 40, so the segments become 10, 20, 40.
                            If LengthTotal <= lenVar3 Then
                                ' REMOVE LAST SEGMENT AND ADD NEW LENGTH TO THAT PLACE
                                NewLengthSegmentLength = lenVar3 _
                                        - (LengthTotal _
                                        - mvarLengthSegmentLength(mvarNumLengthSegments))
                                ' The count is lowered before AddLengthSegment so that the
                                ' recomputed last length takes the place of the old last segment
                                ' instead of following it.
                                mvarNumLengthSegments = mvarNumLengthSegments - 1
                                AddLengthSegment(NewLengthSegmentLength, 0)
                            Else
                                ' WALK BACK UP ROUTE - CALC SHORT DISTANCE AND REMOVE
                                NewLengthSegmentLength = 0.0#
                                TempLen = lenVar3
                                ' Shrinking keeps whole segments from the start while their
                                ' running sum stays at or below the target, then stops at the
                                ' first segment that would overshoot it.
                                For LenCounter = 1 To mvarNumLengthSegments
                                    If NewLengthSegmentLength _
                                            + mvarLengthSegmentLength(LenCounter) > TempLen Then
                                        ' SKIP THIS LENGTH SEGMENT .AND. TRUNCATE
                                        Exit For
                                    End If
                                    NewLengthSegmentLength = NewLengthSegmentLength _
                                            + mvarLengthSegmentLength(LenCounter)
                                Next LenCounter
                                ' LenCounter is the first segment that overshot, so LenCounter - 1
                                ' whole segments are kept. Example: segments 10, 20, 30 and target
                                ' 25 stop at counter 2, keep one segment of 10, and add a
                                ' remainder of 15.
                                mvarNumLengthSegments = LenCounter - 1
                                ' The remainder is the target minus the kept sum. A target that
                                ' falls exactly on a boundary, such as 30 with segments 10, 20,
                                ' 30, keeps 10 and 20 and passes a remainder of 0 to
                                ' AddLengthSegment.
                                NewLengthSegmentLength = TempLen _
                                        - NewLengthSegmentLength
                                ' After the segment array is reshaped, SetPipeLength rebuilds the
                                ' length data and SectioningChange forces a full pipe
                                ' recalculation.
                                AddLengthSegment(NewLengthSegmentLength, 0)
                            End If
                        End If

                        ' UPDATE .AND. REBUILD PIPE LENGTH RELATED DATA
                        SetPipeLength()

                        ' FORCE FULL PIPE RECALC
                        SectioningChange = True

                    Else
                        ' A non-positive length is rejected before any segment is touched, so the
                        ' segment array stays as it was.
                        ReturnError = ChangeObjErrorEnum.chngerrParamValueInvalid
                        '
                    End If
                End If

                ' *******************************************************************
                ' PIPE MATERIAL - SIZE - TYPE
                ' *******************************************************************

            Case ChangeParamsEnum.prmPipeNominalSizeSet
                ' NOMINAL PIPE SIZE BY NAME - STRING DATA
                '
                If (Me.Geometry = 0) _
                        And (Me.Material <> "(User Specified)") Then
                    '
                    TempString = Me.Size
                    '
                    ChangeStringValue(ChangeCode, NewStringParam.Trim, TempString, ReturnError)
                    '
                    If ReturnError = ChangeObjErrorEnum.chngerrNone Then

                        ' The size name must exist in the size list of the pipe's current
                        ' material. A material name that GetMatNameIndex does not find yields 0
                        ' and is reported as an invalid value.
                        MatIndex = GetMatNameIndex(Me.Material)

                        ' VALIDATE
                        If (MatIndex > 0) AndAlso PipeMaterialList(MatIndex).GetSizeIndex(TempString) > 0 Then
                            ' Setting Size is followed by IDChange and CalcPipeArea for input
                            ' values, so the diameter and area follow the new nominal size before
                            ' sectioning is flagged.
                            Me.Size = TempString
                            '
                            Me.IDChange()
                            ' The area is recalculated only after IDChange has run, which keeps
                            ' the same order used by the other cross-section edits in this
                            ' function.
                            Me.CalcPipeArea(diaChangeEnum.diaInput, False)

                            SectioningChange = True
                        Else
                            '
                            ReturnError = ChangeObjErrorEnum.chngerrParamValueInvalid
                            '
                        End If
                    End If
                Else
                    ReturnError = ChangeObjErrorEnum.chngerrParamConflict
                End If


            ' Steps through the material's size list by index, applying ChangeIntegerValue to the
            ' current size's position; only circular pipes with a catalog material qualify.
            Case ChangeParamsEnum.prmPipeNominalSizeInc
                ' NOMINAL PIPE SIZE BY INCREMENT (MORE OR LESS) - INTEGER DATA
                '
                If (Me.Geometry = 0) _
                        And (Me.Material <> "(User Specified)") Then

                    MatIndex = GetMatNameIndex(Me.Material)

                    ' An unknown material gives index 0 and is a conflict, because there is no
                    ' size list to step through.
                    If MatIndex = 0 Then
                        ' CAN'T DO IT....
                        ReturnError = ChangeObjErrorEnum.chngerrParamConflict
                    Else
                        ' FIND CURRENT NOMINAL SIZE
                        CurrentPipeSizeIndex = PipeMaterialList(MatIndex).GetSizeIndex(Me.Size)

                        If MatIndex > 0 And CurrentPipeSizeIndex > 0 Then
                            NewPipeSizeIndex = CurrentPipeSizeIndex
                            ' The candidate index starts at the current size's position in the
                            ' material's list, so the change code works on list positions and not
                            ' on diameters.
                            ChangeIntegerValue(ChangeCode, NewIntParam, NewPipeSizeIndex, ReturnError)
                            ' Valid positions run from 1 to NumSizes. For example, with 5 sizes a
                            ' result of 0 or 6 is rejected and the size stays as it was.
                            If NewPipeSizeIndex > 0 _
                                    And NewPipeSizeIndex <= PipeMaterialList(MatIndex).NumSizes Then
                                ' The size is stored by the name found at the new position,
                                ' matching how prmPipeNominalSizeSet stores the size by name.
                                Me.Size = PipeMaterialList(MatIndex).PipeSize(NewPipeSizeIndex).Name

                                Me.IDChange()
                                Me.CalcPipeArea(diaChangeEnum.diaInput, False)

                                SectioningChange = True
                            Else
                                ReturnError = ChangeObjErrorEnum.chngerrParamValueInvalid
                            End If
                        Else
                            ReturnError = ChangeObjErrorEnum.chngerrParamConflict
                        End If
                    End If
                Else
                    ReturnError = ChangeObjErrorEnum.chngerrParamConflict
                End If

            ' A type name is validated against the types listed under the pipe's current size of
            ' its current material, so material, size and type must all resolve in that order.
            Case ChangeParamsEnum.prmPipeNominalTypeSet
                ' NOMINAL PIPE TYPE BY NAME - STRING DATA
                '
                If (Me.Geometry = 0) _
                        And (Me.Material <> "(User Specified)") Then
                    '
                    TempString = Me.MaterialType
                    '
                    ChangeStringValue(ChangeCode, NewStringParam.Trim, TempString, ReturnError)
                    '
                    If ReturnError = ChangeObjErrorEnum.chngerrNone Then

                        MatIndex = GetMatNameIndex(Me.Material)

                        ' VALIDATE
                        If (MatIndex = 0) Then
                            ReturnError = ChangeObjErrorEnum.chngerrParamConflict
                        Else
                            ' If the current size is not in the material's list, no type lookup is
                            ' possible and the edit is a conflict rather than an invalid value.
                            MatSizeIndex = PipeMaterialList(MatIndex).GetSizeIndex(Me.Size)

                            If (MatSizeIndex = 0) Then
                                ReturnError = ChangeObjErrorEnum.chngerrParamConflict
                            Else
                                ' Only a type that GetTypeIndex finds under that size is accepted;
                                ' the same IDChange, area and sectioning steps follow as for a
                                ' size change.
                                If PipeMaterialList(MatIndex).PipeSize(MatSizeIndex).GetTypeIndex(TempString) > 0 Then
                                    '
                                    Me.MaterialType = TempString
                                    '
                                    Me.IDChange()
                                    Me.CalcPipeArea(diaChangeEnum.diaInput, False)

                                    SectioningChange = True
                                Else
                                    '
                                    ReturnError = ChangeObjErrorEnum.chngerrParamValueInvalid
                                    '
                                End If
                            End If
                        End If
                    End If              ' end If (ReturnError=0)
                Else
                    ReturnError = ChangeObjErrorEnum.chngerrParamConflict
                End If              ' end If (Me.Geom=...

            ' A direct inside diameter is editable only for circular pipes whose material is
            ' "(User Specified)" or empty; catalog materials take their diameter from the chosen
            ' size and type.
            Case ChangeParamsEnum.prmPipeID
                '
                ' INSIDE DIAMETER - SINGLE DATA
                ' ONLY AVAILABLE FOR CIRCULAR CROSS SECTIONS .AND. USER INPUT MATERIAL
                '
                If (Me.Geometry = 0) _
                        And _
                         ((Me.Material = "(User Specified)" _
                         ) Or (EmptyString(Me.Material) = True)) Then
                    '
                    lenVar3 = ID
                    ChangeSingleValue(ChangeCode, NewSingleParam, lenVar3, ReturnError)
                    If ReturnError = ChangeObjErrorEnum.chngerrNone Then
                        ' Missing ID units are checked before the value, so a pipe without units
                        ' reports chngerrParamNoUnits even for a positive diameter.
                        If Not UnitsExist(IDUnits) Then
                            ReturnError = ChangeObjErrorEnum.chngerrParamNoUnits
                        ElseIf lenVar3 > 0 Then
                            ID = lenVar3

                            Me.IDChange()

                            Me.CalcPipeArea(diaChangeEnum.diaInput, False)


                            SectioningChange = True
                        Else
                            ReturnError = ChangeObjErrorEnum.chngerrParamValueInvalid
                        End If
                    End If

                Else
                    ReturnError = ChangeObjErrorEnum.chngerrParamConflict
                End If

            ' Height is stored in NonCylinderDimension1, the same field that holds flow area when
            ' Geometry is 2, so the Geometry test decides what that field means.
            Case ChangeParamsEnum.prmPipeDuctHeight
                ' NONCYLINDER PARAMETER #1 HEIGHT (SINGLE DATA)
                ' ONLY AVAILABLE FOR NONCIRCULAR CROSS SECTIONS
                '
                If (Me.Geometry = 4) Then
                    ' The candidate must be above 0; a valid height updates the diameter data and
                    ' area and flags sectioning, just as a circular ID change does.
                    lenVar3 = NonCylinderDimension1
                    '
                    ChangeSingleValue(ChangeCode, NewSingleParam, lenVar3, ReturnError)
                    '
                    If ReturnError = ChangeObjErrorEnum.chngerrNone Then
                        If (lenVar3 > 0) Then
                            '
                            NonCylinderDimension1 = lenVar3
                            Me.IDChange()
                            '
                            Me.CalcPipeArea(diaChangeEnum.diaInput, False)
                            '
                            SectioningChange = True
                            '
                        Else
                            '
                            ReturnError = ChangeObjErrorEnum.chngerrParamValueInvalid
                            '
                        End If
                    End If
                Else
                    ReturnError = ChangeObjErrorEnum.chngerrParamConflict
                End If

            ' Width shares NonCylinderDimension2 with the wetted perimeter used when Geometry is
            ' 2, and only Geometry 4 may edit it here.
            Case ChangeParamsEnum.prmPipeDuctWidth
                ' NONCYLINDER PARAMETER #2 WIDTH (SINGLE DATA)
                ' ONLY AVAILABLE FOR NONCIRCULAR CROSS SECTIONS
                '
                If (Me.Geometry = 4) Then
                    lenVar3 = NonCylinderDimension2
                    '
                    ChangeSingleValue(ChangeCode, NewSingleParam, lenVar3, ReturnError)
                    '
                    If ReturnError = ChangeObjErrorEnum.chngerrNone Then
                        If (lenVar3 > 0) Then
                            '
                            NonCylinderDimension2 = lenVar3
                            Me.IDChange()
                            '
                            Me.CalcPipeArea(diaChangeEnum.diaInput, False)
                            SectioningChange = True
                            '
                        Else
                            '
                            ReturnError = ChangeObjErrorEnum.chngerrParamValueInvalid
                            '
                        End If
                    End If
                Else
                    ReturnError = ChangeObjErrorEnum.chngerrParamConflict
                End If

            ' For Geometry 2 the flow area is kept in NonCylinderDimension1, so this case and the
            ' duct height case write the same field under different geometries.
            Case ChangeParamsEnum.prmPipeFlowArea
                ' NONCYLINDER PARAMETER #1 FLOW AREA (SINGLE DATA)
                ' ONLY AVAILABLE FOR NATURAL CROSS SECTIONS
                '
                If (Me.Geometry = 2) Then
                    ' A positive flow area drives IDChange and CalcPipeArea in the same way as a
                    ' duct dimension change.
                    lenVar3 = NonCylinderDimension1
                    '
                    ChangeSingleValue(ChangeCode, NewSingleParam, lenVar3, ReturnError)
                    '
                    If ReturnError = ChangeObjErrorEnum.chngerrNone Then
                        If (lenVar3 > 0) Then
                            '
                            NonCylinderDimension1 = lenVar3
                            Me.IDChange()
                            '
                            Me.CalcPipeArea(diaChangeEnum.diaInput, False)
                            '
                            SectioningChange = True
                            '
                        Else
                            '
                            ReturnError = ChangeObjErrorEnum.chngerrParamValueInvalid
                            '
                        End If
                    End If
                Else
                    ReturnError = ChangeObjErrorEnum.chngerrParamConflict
                End If


            ' The wetted perimeter for Geometry 2 is held in NonCylinderDimension2 and must be
            ' greater than 0.
            Case ChangeParamsEnum.prmPipeWetPerim
                ' NONCYLINDER PARAMETER #2 WETTED PERIMETER (SINGLE DATA)
                ' ONLY AVAILABLE FOR NATURAL CROSS SECTIONS
                '
                If (Me.Geometry = 2) Then
                    lenVar3 = NonCylinderDimension2
                    '
                    ChangeSingleValue(ChangeCode, NewSingleParam, lenVar3, ReturnError)
                    '
                    If ReturnError = ChangeObjErrorEnum.chngerrNone Then
                        If (lenVar3 > 0) Then
                            '
                            NonCylinderDimension2 = lenVar3
                            Me.IDChange()
                            '
                            Me.CalcPipeArea(diaChangeEnum.diaInput, False)
                            SectioningChange = True
                            '
                        Else
                            '
                            ReturnError = ChangeObjErrorEnum.chngerrParamValueInvalid
                            '
                        End If
                    End If
                Else
                    ReturnError = ChangeObjErrorEnum.chngerrParamConflict
                End If

                ' *******************************************************************
                ' EQUIVALENT LOSS PARAMETERS
                ' *******************************************************************

            Case ChangeParamsEnum.prmPipeSpecifiedLoss
                ' SPECIFIED LOSS - SINGLE DATA
                ' ONLY VALID IF PIPE HAS OTHER COMMON SPECIAL CHARACTERISTICS
                '   OR - OTHERWISE - NO OTHER LOSSES DEFINED AT ALL
                '
                lenVar3 = Losses
                ' The current loss string is copied here, but the checks below read PipeLossString
                ' and AddLossObj directly.
                TempString = PipeLossString
                '
                ' DETERMINES TWO THINGS
                '   ONLY 1 CONSTANT K-LOSS FACTOR IN LOSS STRING
                '   IF IT EXISTS, IT WAS THE ONLY LOSS FOR THE PIPE
                TempInt = 0
                IsOneLosysKLoss = False
                ' TempInt records which compatible case was found: 1 means the pipe has exactly
                ' one loss, the indexer of AddLossObj returns 0 for it and its LossID is 800; 2
                ' means there are no losses and the current Losses value is above 0; 0 means
                ' neither of those.
                If AddLossObj.NumAddLosses = 1 Then
                    ' STANDARD COMMON KLOSS IS SINGLE K-FACTOR LOSS,
                    '   WITH NO DISTRIBUTION FACTORS
                    ' OTHER LOSSES ALLOW OTHER FORMATS
                    If AddLossObj(1) = 0 Then
                        ' Only LossID 800 qualifies; a single loss with any other ID leaves
                        ' IsOneLosysKLoss False, so the edit ends as a conflict.
                        If AddLossObj.LossID(1) = 800 Then
                            ' A COMPATIBLE CONDITION EXISTS.
                            IsOneLosysKLoss = True
                            TempInt = 1
                        End If
                    End If

                ElseIf EmptyString(Me.PipeLossString) Then
                    ' NO LOSSES CURRENTLY EXIST IN PIPE
                    IsOneLosysKLoss = True
                    ' With no loss string, the edit is allowed whatever the current Losses value,
                    ' but TempInt becomes 2 only when that value is already positive.
                    If lenVar3 > 0 Then TempInt = 2
                End If

                ' When the pipe has more than one loss, or a single loss that fails the tests
                ' above, the edit is a conflict and nothing changes.
                If IsOneLosysKLoss Then

                    ChangeSingleValue(ChangeCode, NewSingleParam, lenVar3, ReturnError)
                    If ReturnError = ChangeObjErrorEnum.chngerrNone Then
                        If lenVar3 > 0 Then
                            ' SINGLE LOSS .AND. NON-ZERO VALUE

                            If TempInt = 2 Then
                                ' DELETE THE PIPELOSS STRING
                                PipeLossString = ""
                            Else
                                ' The string has four colon-separated fields: the LossID 800, 1,
                                ' the new value as written by CDecimalWrite, and -1. It is built
                                ' when TempInt is 1 or 0.
                                PipeLossString = ToSTR(800) & ":1:" _
                                        & CDecimalWrite(ToSTR(lenVar3)) _
                                        & ":-1"
                            End If
                            ' Parsing the string just assigned keeps AddLossObj consistent with
                            ' PipeLossString; when TempInt is 2 the string is empty.
                            AddLossObj.ParseLossString(PipeLossString, False)
                            ' Losses is stored only after the string is parsed and only for a
                            ' value above 0; zero or negative values return
                            ' chngerrParamValueInvalid.
                            Losses = lenVar3
                            '
                        Else
                            ReturnError = ChangeObjErrorEnum.chngerrParamValueInvalid
                        End If
                    End If
                Else
                    ' Conflict is returned before ChangeSingleValue is called, so the candidate is
                    ' never computed for an incompatible pipe.
                    ReturnError = ChangeObjErrorEnum.chngerrParamConflict
                End If

                ' *******************************************************************
                ' WETTED SURFACE PARAMETERS
                ' *******************************************************************

            Case ChangeParamsEnum.prmPipeRoughnessValue
                ' WETTED SURFACE ROUGHNESS - SINGLE DATA
                ' UNITS DEPEND ON TYPE OF VALUE
                '
                Select Case mvarRoughnessType
                    ' SEE LIST OF VALUES
                    Case 0
                        ' Type 0 requires roughness units before the value is considered; missing
                        ' units give chngerrParamValueInvalid.
                        If UnitsExist(mvarRoughnessUnits) Then
                            lenVar3 = mvarRoughness
                            '
                            ChangeSingleValue(ChangeCode, NewSingleParam, lenVar3, ReturnError)
                            If ReturnError = ChangeObjErrorEnum.chngerrNone Then
                                If lenVar3 > 0 Then
                                    Roughness = lenVar3
                                Else
                                    ReturnError = ChangeObjErrorEnum.chngerrParamValueInvalid
                                End If
                            End If
                        Else
                            ReturnError = ChangeObjErrorEnum.chngerrParamValueInvalid
                        End If

                    ' Types 1, 3 and 4 skip the units check but still need a value above 0,
                    ' written through the Roughness property.
                    Case 1, 3, 4
                        lenVar3 = mvarRoughness
                        '
                        ChangeSingleValue(ChangeCode, NewSingleParam, lenVar3, ReturnError)
                        If ReturnError = ChangeObjErrorEnum.chngerrNone Then
                            If lenVar3 > 0 Then
                                Roughness = lenVar3
                            Else
                                ReturnError = ChangeObjErrorEnum.chngerrParamValueInvalid
                            End If
                        End If
                        '
                    Case 2, 5, 6, 7, 8, 9
                        ' Types 2 and 5 to 9 may not be edited here. A type outside 0 to 9 matches
                        ' no case, so nothing changes and chngerrNone is returned.
                        ReturnError = ChangeObjErrorEnum.chngerrParamConflict
                End Select


                ' *******************************************************************
                ' HEAT TRANSFER PARAMETERS
                ' *******************************************************************

            Case ChangeParamsEnum.prmPipeHeatFlux
                ' PIPE HEAT FLUX  - SINGLE DATA
                '
                Select Case HeatTransferModel
                    ' In heat transfer model 3 the heat flux is stored in U. There is no range
                    ' check, so zero or negative values are accepted once U_Units exist.
                    Case 3
                        If UnitsExist(U_Units) Then
                            lenVar3 = U
                            ChangeSingleValue(ChangeCode, NewSingleParam, lenVar3, ReturnError)
                            If ReturnError = ChangeObjErrorEnum.chngerrNone Then
                                U = lenVar3
                            End If
                        Else
                            ReturnError = ChangeObjErrorEnum.chngerrParamValueInvalid
                        End If


                    ' Models 5 and 6 keep the flux in HeatFluxWithConvection, which is also taken
                    ' without a range check.
                    Case 5, 6
                        If UnitsExist(HeatFluxWithConvectionUnits) Then
                            lenVar3 = HeatFluxWithConvection
                            ChangeSingleValue(ChangeCode, NewSingleParam, lenVar3, ReturnError)
                            If ReturnError = ChangeObjErrorEnum.chngerrNone Then
                                HeatFluxWithConvection = lenVar3
                            End If
                        Else
                            ReturnError = ChangeObjErrorEnum.chngerrParamValueInvalid
                        End If

                    ' Every other heat transfer model has no editable heat flux and reports a
                    ' conflict.
                    Case Else
                        ReturnError = ChangeObjErrorEnum.chngerrParamConflict
                End Select

            ' Model 4 also stores its value in U, so the same field holds a heat flux under model
            ' 3 and a heat rate under model 4.
            Case ChangeParamsEnum.prmPipeHeatRate
                ' HEAT -OR- HEAT PER UNIT LENGTH -OR- HEAT DOT - SINGLE DATA
                '
                Select Case HeatTransferModel
                    ' Units must exist before the value is taken; any value that ChangeSingleValue
                    ' returns is accepted.
                    Case 4
                        If UnitsExist(U_Units) Then
                            lenVar3 = U
                            ChangeSingleValue(ChangeCode, NewSingleParam, lenVar3, ReturnError)
                            If ReturnError = ChangeObjErrorEnum.chngerrNone Then
                                U = lenVar3
                            End If
                        Else
                            ReturnError = ChangeObjErrorEnum.chngerrParamValueInvalid
                        End If

                    Case Else
                        ReturnError = ChangeObjErrorEnum.chngerrParamConflict
                End Select


            ' Ambient temperature applies to models 2, 5 and 6 and has no range check, so values
            ' at or below 0 are accepted.
            Case ChangeParamsEnum.prmPipeAmbTemp
                ' AMBIENT TEMPERATURE - SINGLE DATA
                '
                Select Case HeatTransferModel
                    ' Missing temperature units give chngerrParamValueInvalid rather than
                    ' chngerrParamNoUnits.
                    Case 2, 5, 6
                        If UnitsExist(AmbientTemperatureUnits) Then
                            lenVar3 = AmbientTemperature
                            ChangeSingleValue(ChangeCode, NewSingleParam, lenVar3, ReturnError)
                            If ReturnError = ChangeObjErrorEnum.chngerrNone Then
                                AmbientTemperature = lenVar3
                            End If
                        Else
                            ReturnError = ChangeObjErrorEnum.chngerrParamValueInvalid
                        End If

                    Case Else
                        ReturnError = ChangeObjErrorEnum.chngerrParamConflict
                End Select
            ' Ambient velocity is allowed for the same models 2, 5 and 6 but, unlike the
            ' temperature, must be greater than 0.
            Case ChangeParamsEnum.prmPipeAmbVelocity
                '
                ' AMBIENT VELOCITY - SINGLE DATA
                '
                Select Case HeatTransferModel
                    Case 2, 5, 6
                        If UnitsExist(AmbientFluidVelocityUnits) Then
                            lenVar3 = AmbientFluidVelocity
                            ChangeSingleValue(ChangeCode, NewSingleParam, lenVar3, ReturnError)
                            If ReturnError = ChangeObjErrorEnum.chngerrNone Then
                                ' A zero or negative velocity is rejected and the old
                                ' AmbientFluidVelocity is kept.
                                If (lenVar3 > 0) Then
                                    AmbientFluidVelocity = lenVar3
                                Else
                                    ReturnError = ChangeObjErrorEnum.chngerrParamValueInvalid
                                End If
                            '
                            End If
                        Else
                            ReturnError = ChangeObjErrorEnum.chngerrParamValueInvalid
                        End If
                    Case Else
                        ReturnError = ChangeObjErrorEnum.chngerrParamConflict
                End Select


            ' For the buried model 7 the soil temperature is stored in AmbientTemperature, the
            ' same field used by models 2, 5 and 6, and is checked against the same units.
            Case ChangeParamsEnum.prmPipeSoilTemp
                '
                ' SOIL TEMPERATURE - SINGLE DATA
                '
                Select Case HeatTransferModel
                    Case 7
                        If UnitsExist(AmbientTemperatureUnits) Then
                            lenVar3 = AmbientTemperature
                            ChangeSingleValue(ChangeCode, NewSingleParam, lenVar3, ReturnError)
                            If ReturnError = ChangeObjErrorEnum.chngerrNone Then
                                ' As with ambient temperature, any value is accepted once units
                                ' exist.
                                AmbientTemperature = lenVar3
                            End If
                        Else
                            ReturnError = ChangeObjErrorEnum.chngerrParamValueInvalid
                        End If

                    Case Else
                        ReturnError = ChangeObjErrorEnum.chngerrParamConflict
                End Select

            ' The burial depth is held as the thickness of heat transfer resistance 6 and can be
            ' edited only in model 7.
            Case ChangeParamsEnum.prmPipeBuriedDepth
                '
                ' BURIED DEPTH - SINGLE DATA
                '
                Select Case HeatTransferModel
                    Case 7
                        If UnitsExist(PipeSoilDepthUnits) Then
                            ' The depth must be greater than 0 and is checked against
                            ' PipeSoilDepthUnits.
                            lenVar3 = HTResistance(6).Thickness
                            ChangeSingleValue(ChangeCode, NewSingleParam, lenVar3, ReturnError)
                            If ReturnError = ChangeObjErrorEnum.chngerrNone Then
                                If (lenVar3 > 0) Then
                                    HTResistance(6).Thickness = lenVar3
                                Else
                                    ReturnError = ChangeObjErrorEnum.chngerrParamValueInvalid
                                End If
                            End If
                        Else
                            ReturnError = ChangeObjErrorEnum.chngerrParamValueInvalid
                        End If

                    Case Else
                        ReturnError = ChangeObjErrorEnum.chngerrParamConflict
                End Select


        End Select


        '
        '   Purpose:  This function handles changes to a single input
        '         parameter for the specified 'pipe' object.

        '
        ChangePipeParams = ReturnError

    End Function


    ''' <summary>
    ''' Must be called before a solve. It seeds solver-side copies from the input values, resets the
    ''' iteration trackers and sets per-solve flags such as slurry use and the equivalent length
    ''' total.
    ''' </summary>
    Friend Sub SetupInitialSolverData(ByRef SolverType As analysisTypeEnum)
        ' *******************************************************************
        ' SET UP INITIAL DATA FOR SOLVER
        ' *******************************************************************


        '   Purpose:  This subroutine takes the regular SOURCE .AND. TARGET
        '         values for data now that we are about to solve
        '         (things we don't want the solver changing!) .AND.
        '         duplicates them.

        Dim CalcPipeCounter As Integer
        Dim PrevDepth As Single
        Dim TopDepth As Single
        Dim PipeDepth As Single

        ' These solver copies are set to -1 instead of being copied. For the design and scaling
        ' factors, -1 lies outside the ranges ChangePipeParams accepts (above 0, and 0 to below
        ' 100).
        DesignFactorSolver = -1
        ScalingFactorSolver = -1
        epsSolver = -1
        ' The flow output and special condition are copied as they stand, so later solver changes
        ' to their solver copies leave the input values untouched.
        OutputFlowPipeSteady = OutputFlowPipe
        SpecialConditionSolver = SpecialCondition
        ' - - - - - 4/15/98
        PreviousFfactor = -1
        ' The previous friction factor, K correction and flow are all reset to -1, so no value
        ' from an earlier solve carries into this one.
        PreviousKCorrection = -1

        PreviousFlow = -1


        ' The solver-unit viscosity scale arrays are prepared only for variable property modes 1
        ' and 3 combined with viscosity model 6.
        Select Case SystemData.VariableProperties
            Case 1, 3
                If ViscosityData.ViscosityModel = 6 Then
                    ' The -1 arguments are passed for all three parameters; FluidIndex selects
                    ' which project fluid is prepared.
                    SystemData.ProjectFluid(FluidIndex).NSLScaleData.SetupArraysInSolverUnits(-1, -1, -1)
                End If
        End Select

        ' VARIABLE GEOM. BECAUSE OF FORCED CONVECTION
        If HeatTransferModel = 5 Then
            ' Geometries 0 and 1 run the same steps. Other resistance geometries skip the depth
            ' build-up.
            Select Case Me.ResistanceGeometry
                Case 0
                    ' The depth starts at the inner radius, half the reduced solver ID in feet.
                    ' Each applied resistance at order positions 2 to 5 adds its solver value to
                    ' TopDepth, and PrevDepth keeps the depth before the latest layer.
                    PipeDepth = CSng(IDFeet(diaChangeEnum.diaSolverReduced) / 2)
                    TopDepth = PipeDepth
                    ' Example: a 1 ft ID gives 0.5. Applied layers of 0.1 and 0.05 give TopDepth
                    ' 0.65 and PrevDepth 0.6, and layers that are not applied are skipped.
                    For CalcPipeCounter = 2 To 5
                        If HTResistance(HTResistanceOrder(CalcPipeCounter)).Applied <> 0 Then
                            PrevDepth = TopDepth
                            TopDepth = TopDepth _
                                + HTResistance(HTResistanceOrder(CalcPipeCounter))(diaChangeEnum.diaSolver)
                        End If
                    Next CalcPipeCounter
                Case 1
                    PipeDepth = CSng(IDFeet(diaChangeEnum.diaSolverReduced) / 2)
                    TopDepth = PipeDepth
                    For CalcPipeCounter = 2 To 5
                        If HTResistance(HTResistanceOrder(CalcPipeCounter)).Applied <> 0 Then
                            PrevDepth = TopDepth
                            TopDepth = TopDepth _
                                + HTResistance(HTResistanceOrder(CalcPipeCounter))(diaChangeEnum.diaSolver)
                        End If
                    Next CalcPipeCounter
            End Select
        End If

        ' Cleared first so that a pipe does not keep the slurry flag from an earlier solve when
        ' the conditions below no longer hold.
        IsPipeUsingSlurry = False
        ' FluidIndex must be above 0 before ProjectFluid is indexed, and at least one added solid
        ' is needed for the pipe to count as slurry.
        If IsSettlingSlurryMode() And (FluidIndex > 0) Then
            If SystemData.ProjectFluid(FluidIndex).NumSolidsAdded >= 1 Then
                IsPipeUsingSlurry = True
            End If
        End If

        ' FIXES PROBLEM W/ LACK OF 'SOLVER' GRAVITY CHECKER; IF NO GSC THIS PART HERE HAS JUNK
        If FORMMDI.gscAccess = gscAccessEnum.gscAccessUse Then
            ' The exterior wall thickness is copied into its solver field only under GSC use
            ' access and when variable type 3 is used; otherwise SolverThickness is left as it
            ' was.
            If Me.IsGSCVariableTypeUsed(3) Then
                ' *******************************************************************
                ' UPDATE SET EXTERIOR PORTION OF WALL
                ' *******************************************************************
                HTResistance(3).SolverThickness = HTResistance(3).Thickness
            End If
        End If

        ' *******************************************************************
        Select Case SystemData.AltLossFactorMethod
            ' Only the English and Metric equivalent length methods recompute the total; other
            ' methods leave PipeTotalEquivLengthFeet unchanged.
            Case alternateLossMethodEnum.alternateLossMethodEquivLength_English, _
                    alternateLossMethodEnum.alternateLossMethodEquivLength_Metric

                PipeTotalEquivLengthFeet = 0

                ' The total is cleared and then replaced by the value from
                ' Update_Pipe_EquivLength_Total.
                PipeTotalEquivLengthFeet = Update_Pipe_EquivLength_Total()

        End Select

    End Sub


    ''' <summary>
    ''' Builds a short label from the size and type text. The optional flags are used only when
    ''' UseShownPassedIn is True; otherwise the workspace display bits decide which parts appear.
    ''' </summary>
    Friend Function GetSizeSchedText( _
Optional ByRef UseShownPassedIn As Boolean = False, _
Optional ByRef ShowSize As Boolean = False, _
                    Optional ByRef ShowSched As Boolean = False) As String
        ' *******************************************************************
        ' FOR NOW - ASSUMES SIZE IN INCHES.
        ' *******************************************************************

        '   Purpose:  This function returns the diameter text for the current pipe.

        Dim ScrnResSize As String
        Dim TempLen As Integer
        Dim ScrnResSched As String
        Dim ShowSizeLocal As Boolean
        Dim ShowSchedLocal As Boolean
        Dim RetVal As String


        ' Text types 4 and 8 map to bits 3 and 4 of ShowNameNum in IsTextShownOnWksp.
        If UseShownPassedIn = False Then
            ShowSizeLocal = IsTextShownOnWksp(4)
            ShowSchedLocal = IsTextShownOnWksp(8)
        Else
            ShowSizeLocal = ShowSize
            ShowSchedLocal = ShowSched
        End If

        If ShowSizeLocal Then
            ' "inch" in the size text is replaced by the double-quote character, Char 34.
            ScrnResSize = ReplaceStringWithString(Me.Size, "inch", CStr(System.Convert.ToChar(34)), True)
        End If

        If ShowSchedLocal Then
            ' Only the part of the type text before its first "(" is kept. For example, "schedule
            ' 40 (x)" becomes "schedule 40 " and then "sch 40" after trimming.
            TempLen = Me.MaterialType.IndexOf("(")
            If TempLen >= 0 Then
                ScrnResSched = Me.MaterialType.Substring(0, TempLen)
            Else
                ScrnResSched = Me.MaterialType
            End If
            ' Shortens "schedule" to "sch" after the parenthesised part has been removed.
            ScrnResSched = ReplaceStringWithString(ScrnResSched, "schedule", "sch", False)
        End If

        ' Size and schedule are joined by one space when both are shown; each part is trimmed
        ' first.
        If ShowSizeLocal And ShowSchedLocal Then
            RetVal = ScrnResSize.Trim() & " " & ScrnResSched.Trim()
        ElseIf ShowSizeLocal Then
            RetVal = ScrnResSize.Trim()
        ElseIf ShowSchedLocal Then
            RetVal = ScrnResSched.Trim()
        End If

        ' When neither part is shown RetVal is never assigned, so the function returns Nothing
        ' rather than an empty string.
        Return RetVal
        '
    End Function


    ''' <summary>
    ''' Maps textType 1, 2, 4 and 8 to bits 1, 2, 3 and 4 of ShowNameNum. Type 0 is True only when
    ''' no bit is set at all, and any other textType returns False.
    ''' </summary>
    Friend Function IsTextShownOnWksp(ByRef textType As Integer) As Boolean
        ' *********************************************************************************
        ' *********************************************************************************
        '   Purpose:  This routine checks the name display flags
        '         to see if the text is explicitly turned on or turned on at all
        '         for a specific object type.
        '         DIFFERENT TYPE OF SINGLE BIT VALUES DEPENDING ON TEXT TYPE
        Dim RetVal As Boolean

        Select Case textType
            Case 0
                ' Type 0 tests the whole ShowNameNum value, not a single bit, so any set bit makes
                ' it False.
                If ShowNameNum = 0 Then
                    RetVal = True
                Else
                    RetVal = False
                End If
                '
            Case 1
                ' Types 1 and 2 read bits 1 and 2. Bit 2 is the one the Name edit in
                ' ChangePipeParams switches on.
                RetVal = (GetBit(1, ShowNameNum) <> 0)
                '
            Case 2
                RetVal = (GetBit(2, ShowNameNum) <> 0)
                '
            Case 4
                ' Types 4 and 8 read bits 3 and 4, which GetSizeSchedText uses for size and
                ' schedule display.
                RetVal = (GetBit(3, ShowNameNum) <> 0)
                '
            Case 8
                RetVal = (GetBit(4, ShowNameNum) <> 0)
                '
        End Select
        '
        Return RetVal
        '

    End Function
    ' *********************************************************************************
    ' *********************************************************************************


    Friend Sub ResetContinousConstraintStatus(ByRef MaxParams As Integer)
        ' *******************************************************************
        ' SET THE SIZE OF THE CONTINOUS CONSTRAINT STATUS ARRAY
        ' *******************************************************************


        '   Purpose:  Resets the status of continuous constraints.

        If mvarNumConstraints = 0 Or MaxParams = 0 Then
            ' When there are no constraints or no parameters, the array is still allocated at a
            ' minimal 1 by 1 upper bound and the max count is set to 0, so callers can rely on
            ' mvarMaxNumConstParams instead of the array bounds.
            ReDim mvarContinousConstraintStatus(1, 1)
            mvarMaxNumConstParams = 0
        Else
            ' ReDim without Preserve discards any existing status. For example, 3 constraints and
            ' MaxParams 5 give upper bounds of 3 and 5, and mvarMaxNumConstParams becomes 5.
            ReDim mvarContinousConstraintStatus(mvarNumConstraints, MaxParams)
            mvarMaxNumConstParams = MaxParams
        End If

    End Sub

End Class
