Option Compare Text
Partial Module SolveMod

    Private Sub CheckPressures(ByRef PConvergenceFlag As Boolean, _
    ByRef PIterations As Integer, _
    ByRef THIterations As Integer, _
    ByRef FlowIterations As Integer, _
    Optional ByRef UpdateIterations As Boolean = True, _
    Optional ByRef CheckType As Integer = 0)

        Dim AbsoluteConvergenceTolerance As Boolean = True 'used to identify out of tolerance junction
        Dim JctRow As Integer 'first row in Vectors of junctions
        Dim NumPressureEqns As Integer
        Dim JctNo, JctNoForAbsError, JctNoForRelError As Integer
        Dim VectorJct() As Integer
        Dim AbsConvTol, RelConvTol As Single
        Dim PressureDiff As Double
        Dim ConcentrationAbsConvTolOut, ConcentrationRelConvTolOut As Single
        Dim i As Integer

        Dim RelativeConvergenceTolerance As Boolean = True
        AbsConvTol = 0

        If CheckType = 0 Then
            'Normal case

            'put all junctions in vector of junctions to check convergence
            JctRow = 1
            NumPressureEqns = GlobalMod.MaxJctIndex
            ' Arrays are 1-based, so slot 0 is unused.
            ReDim VectorJct(NumPressureEqns)
            For i = JctRow To NumPressureEqns
                VectorJct(i) = i
            Next
        Else
            'check sequential
            JctRow = 1
            NumPressureEqns = NEQNS
            'put all junctions in vector of junctions to check convergence
            ReDim VectorJct(NumPressureEqns)
            For i = JctRow To NumPressureEqns
                ' The sequential check covers only junctions that still have an equation.
                VectorJct(i) = JctNumOfEqn(i)
            Next

        End If

        For i = JctRow To NumPressureEqns

            With JctObj(VectorJct(i))
                'determine relaxation if solver is in Relaxing mode
                If COMPDATA.SolutionData.RelaxationType = RelaxType.Relax Then
                    ' Blends old and new as (1 - r)*old + r*new. With r = 0.5, old 100 and new 110
                    ' this gives 105. The difference below is then taken after relaxing, so it is
                    ' 5 rather than 10.
                    .OutputPressureStag = (1.0 - PressureRelax) * (.OldOutputPressureStag - .OutputPressureStag) + .OutputPressureStag
                End If
                PressureDiff = Math.Abs(.OldOutputPressureStag - .OutputPressureStag)


                'CHECK RELATIVE AND ABSOLUTE PRESSURE ERROR TOLERANCES

                'first the largest error (absolute value) relative to the absolute tolerance
                'then smallest error relative to absolute value
                'store which index had the largest absolute error
                '- repeat for relative error

                If PressureDiff > AbsPressureTolerance Then
                    AbsoluteConvergenceTolerance = False
                End If

                'then check relative tolerances
                'if one is out of tolerance then set flag
                If Math.Abs(.OutputPressureStag) > 0 Then
                    ' Relative error is the change divided by the current pressure.
                    If Math.Abs(PressureDiff / .OutputPressureStag) > RelPressureTolerance Then
                        RelativeConvergenceTolerance = False
                    End If
                Else
                    ' At zero pressure the raw change is compared against the relative tolerance,
                    ' which avoids dividing by zero.
                    If PressureDiff > RelPressureTolerance Then
                        RelativeConvergenceTolerance = False
                    End If
                End If


                'first the error relative to the absolute tolerance
                'then smallest error relative to absolute value
                If PressureDiff > AbsConvTol Then
                    ' Tracks the largest absolute change, starting from zero.
                    JctNoForAbsError = JctNo
                    AbsConvTol = PressureDiff
                End If


                If Math.Abs(.OutputPressureStag) > 0 Then
                    ' Tracks the largest relative change, or the raw change at zero pressure.
                    If Math.Abs(PressureDiff / .OutputPressureStag) > RelConvTol Then
                        JctNoForRelError = JctNo
                        RelConvTol = Math.Abs(PressureDiff / .OutputPressureStag)
                    End If
                Else
                    If PressureDiff > RelConvTol Then
                        JctNoForRelError = JctNo
                        RelConvTol = PressureDiff
                    End If
                End If
            End With
        Next

        'and set convergence flag based on selected pressure type to check (output or input tolerances)
        Select Case COMPDATA.SolutionData.PressureType
            ' In the Either and Both cases the flag is only ever set to True, so an incoming value
            ' is otherwise left unchanged.
            Case PressType.OutputPressure
                PConvergenceFlag = AbsoluteConvergenceTolerance

            Case PressType.OutputPressureRelative
                PConvergenceFlag = RelativeConvergenceTolerance

            Case PressType.OutputPressureEither
                If AbsoluteConvergenceTolerance Or RelativeConvergenceTolerance Then
                    PConvergenceFlag = True
                End If

            Case PressType.OutputPressureBoth
                If AbsoluteConvergenceTolerance And RelativeConvergenceTolerance Then
                    PConvergenceFlag = True
                End If
        End Select

        If UpdateIterations Then

            ' This scaling affects only the displayed value. The convergence decision above has
            ' already been made.
            AbsConvTol *= Pressure_Tol_Factor_Abs

            With FORMIterate

                ' CSingle throws if a text box holds non-numeric text.
                Dim QConvTolOutAbs As Single = CSingle(.TXT_Q_Out_Abs.Text)
                Dim QConvTolOutRel As Single = CSingle(.TXT_Q_Out_Rel.Text)
                Dim THConvTolOutAbs As Single = CSingle(.TXT_TH_Out_Abs.Text)
                Dim THConvTolOutRel As Single = CSingle(.TXT_TH_Out_Rel.Text)
                ConcentrationAbsConvTolOut = CSingle(.TXT_Concentration_Out_Abs.Text)
                ConcentrationRelConvTolOut = CSingle(.TXT_Concentration_Out_Rel.Text)

                ' Pressure and flow counts add this run's iterations to the totals. TH and
                ' concentration pass their totals only.
                UpdateFormIterate(TotalPIterations + PIterations, TotalTHIterations, TotalFlowIterations + FlowIterations, _
                    TotalCIterations, _
                    AbsConvTol, THConvTolOutAbs, QConvTolOutAbs, ConcentrationAbsConvTolOut, RelConvTol, THConvTolOutRel, QConvTolOutRel, ConcentrationRelConvTolOut)

                ' Check for CANCEL button
                If CancelSolver() = -1 Then Exit Sub 'IF Cancelled/error THEN EXIT ..
                ' Lets the form repaint and handle clicks such as Cancel during the solve loop.
                System.Windows.Forms.Application.DoEvents()
            End With

        End If

    End Sub

    Friend Sub ReduceEquations()
        'this routine is called when a closed system is found
        'it discards junction equations that have no variable flow legs
        'this should be a rare situation requiring a rare topology - 
        'e.g. two reservoirs connected to each other with nothing else

        Dim EqnNo, JctNo As Integer
        Dim VariableLegPresent As Boolean
        Dim LegRow, LegNumber As Integer
        'first discard junctions with no variable flow legs
        For EqnNo = NEQNS To 1 Step -1
            JctNo = JctNumOfEqn(EqnNo)
            VariableLegPresent = False
            'look through all legs at junction to see if any are variable
            For LegRow = 1 To JctObj(JctNo).NumLegsAtJct
                LegNumber = JctObj(JctNo).LegsAtJct(LegRow)
                If SolverLegObj(LegNumber).FlowGroup = CLegObject.leggroupEnum.leggroupVariable Then
                    VariableLegPresent = True
                    Exit For
                End If
            Next
            If Not VariableLegPresent Then 'discard this junction
                ' Clear the discarded junction's equation number before its slot is overwritten.
                JctObj(JctNumOfEqn(EqnNo)).JctEqnNumber = 0
                ' The last equation is moved into this slot. Walking backwards means the moved
                ' equation has already been checked.
                JctNumOfEqn(EqnNo) = JctNumOfEqn(NEQNS)
                ' When EqnNo equals NEQNS the slot is the one being removed, so no junction is
                ' renumbered.
                If EqnNo < NEQNS Then JctObj(JctNumOfEqn(EqnNo)).JctEqnNumber = EqnNo
                NEQNS -= 1S
                If NEQNS > 0 Then
                    ' Shrinking drops only the last slot, which has already been copied into
                    ' EqnNo.
                    ReDim Preserve JctNumOfEqn(NEQNS)
                Else
                    'NO equations left??
                    JctNumOfEqn = Nothing
                End If
            End If
        Next

    End Sub
    ''' <summary>
    ''' Only LegType changes here, and FlowGroup is left as it was.
    ''' </summary>
    Private Sub SetSummedLegTypesToVariable()
        Dim Index As Integer
        For Index = 1 To NumSolverLegObjs
            With SolverLegObj(Index)
                If .LegType = CLegObject.legtypeEnum.legtypeSummed Then
                    .LegType = CLegObject.legtypeEnum.legtypeVariable
                End If
            End With
        Next

    End Sub
    ''' <summary>
    ''' Writes each of the NEQNS rows as coefficients, then "|" and the right-hand value, with rows
    ''' separated by vbCr.
    ''' </summary>
    Private Sub DbgPrintMatrix(ByRef DF(,) As Double, ByRef FVctr() As Double, Optional ByRef SepChar As String = vbTab)

        If Not EXE_Mode Then
            Dim StrOut As String = ""
            Dim Row, Col As Integer

            For Row = 1 To NEQNS
                For Col = 1 To NEQNS
                    StrOut &= Format(DF(Row, Col), "0.000e+00") & SepChar
                Next
                StrOut &= "|" & SepChar & Format(FVctr(Row), "0.000e+00") & vbCr

            Next


            ' Clipboard calls need an STA thread.
            My.Computer.Clipboard.Clear()
            My.Computer.Clipboard.SetText(StrOut)
        End If
    End Sub

    Friend Sub SortOutputByTag()
        Dim I As Integer

        ReDim PipeIndexFromRow(MaxPipeIndex), JctIndexFromRow(MaxJctIndex)
        ReDim PipeTagArray(MaxPipeIndex), JctTagArray(MaxJctIndex)
        For I = 1 To MaxPipeIndex
            PipeTagArray(I) = PipeObj(I).Number
            PipeIndexFromRow(I) = I
        Next
        ' The index array is reordered in step with the tags, so PipeIndexFromRow(r) gives the
        ' pipe holding the r-th sorted tag.
        Sort_Integer_Array_With_IntegerData(PipeTagArray, PipeIndexFromRow, MaxPipeIndex, False)

        For I = 1 To MaxJctIndex
            JctTagArray(I) = JctObj(I).Number
            JctIndexFromRow(I) = I
        Next
        Sort_Integer_Array_With_IntegerData(JctTagArray, JctIndexFromRow, MaxJctIndex, False)

    End Sub


End Module
