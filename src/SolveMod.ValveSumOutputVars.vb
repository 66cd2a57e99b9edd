' Fills one column of the valve summary output table, writing one number per row into TempArray.
' Each value comes either from the live junction and pipe objects or from the saved output, via
' GetValveSumJctIndexOrValueFromOutFile. The routine first settles the data source and time step
' from the analysis type, Index, TimeStep and UseOutputFile, then picks the row range, then
' dispatches on OutType to a loop written for that column. In each loop a row gets a junction
' index or a ready value, passes shared closure rules, has its quantity computed, and is scaled by
' a unit factor unless it is a flag code at or below GetSpecialOutputFlags(0, True). Scratch
' locals such as TrimWarning, TempValue1 and TempValue4 carry over between rows and branches, so
' the order in which branches set them matters. Option Strict Off lets Double results narrow into
' the Single locals and back without explicit casts.
Option Compare Text
Option Strict Off
Option Explicit On
Imports EGIS.ShapeFileLib
Imports DevExpress.Spreadsheet

Partial Module SolveMod
''' <summary>
''' Fills TempArray for one column of the valve summary table, chosen by OutType, over rows
''' FirstObjIndex to LastObjIndex. Index above zero fills that single row. Index = -1 fills every
''' row of MSValveSumOutput, and any other Index fills rows 1 to NumDataObjs. The sign of
''' RowValveIndex picks the branch of a three-way valve (JctType 27): positive uses pipe 2 and the
''' Cv1 values, negative uses pipe 3 and the Cv2 values. With ConvertUnits False most results stay
''' in internal units. Flag codes from GetSpecialOutputFlags mark rows that have no value.
''' </summary>
Friend Sub GetValveSumOutputVars(ByRef NumDataObjs As Integer, ByRef RowValveIndex() As Integer, ByRef TempArray() As Double, ByRef OutType As Integer, ByRef Units As String, ByRef Index As Integer, Optional ByRef ConvertUnits As Boolean = True, Optional ByVal TimeStep As Integer = -1, Optional ByRef UseOutputFile As Boolean = False)

    ' Holds the K factor that the orifice area and diameter columns size with, set from
    ' FinalKFactor for valves other than three-way valves. In the K column's relief-valve branch
    ' it holds either the solver loss product or a flag code before being copied into TempArray.
    Dim CriticalKFactor As Single
    ' Written by each per-row lookup call. A positive value is the junction to read live. Zero or
    ' less means the row's value came back in ReturnJctValue instead.
    Dim JctIndex As Integer
    ' Pipe whose flow, pressure, area or fluid state a row uses. It is chosen per row as pipe 1,
    ' or as pipe 2 or 3 for the branch of a three-way valve.
    Dim PipeIndex As Integer
    ' End number of pipe 1 at this junction, from FindPipeEndpoint, used to index that pipe's
    ' OutputPressureStag in the relief-valve pressure-drop branch.
    Dim PipePtr As Integer
    ' Tells the lookup helpers whether to read the saved output. It is settled once before any row
    ' loop runs.
    Dim UseSolutionData As Boolean
    ' Inclusive bounds of the TempArray elements written. TempArray needs room up to LastObjIndex.
    ' When the range is not empty both bounds are at least 1, so element 0 is never written.
    Dim FirstObjIndex As Integer
    Dim LastObjIndex As Integer
    ' Pressure difference in internal units for the two pressure-drop columns. It stays a Double
    ' until it is tested against the flag threshold and converted.
    Dim ReturnValue As Double
    ' Cv of the current row, or the Cv a Kv is derived from. In the trim and Kv columns it may
    ' also hold -1 or a flag code.
    Dim TempValue1 As Single
    ' Set to -1.0 before every Cv_From_K_Arrow call and passed as that call's second argument.
    ' Nothing in this routine reads it afterwards.
    Dim TempValue2 As Single
    ' Row value read from the saved output when JctIndex is not positive. It is either in internal
    ' units or a flag code.
    Dim ReturnJctValue As Double
    ' Side selector for the inlet and outlet pressure columns: 1 for OutType 6, 2 for OutType 17.
    ' It picks both the InOutJctPress side and the elevation used for the ambient pressure.
    Dim ReturnMsgIndex As Integer
    ' Kv of the current row in the Kv columns. In the Cv column it briefly holds a table or
    ' loss-value Kv before that is converted to Cv.
    Dim TempValue4 As Single
    ' Live inlet or outlet pressure from InOutJctPress. It is treated as psia, since it is
    ' converted from "psia" below.
    Dim ReturnJctP As Single
    ' Row number, used as the loop counter and as the index into both TempArray and RowValveIndex.
    Dim TypeIndex As Integer
    ' Unit factor multiplied into numeric results. Each column that reads it sets it before its
    ' own loop, so a value from an earlier call never leaks in.
    Dim TempValue3 As Single
    ' Ambient pressure handed to ConvertPressure. It is 0 for absolute units; otherwise it is
    ' computed live from elevation or read from the saved output.
    Dim PressAmbient As Single
    ' Row of the junction output table that holds the ambient pressure belonging to this valve
    ' row, used when saved pressures are shown in gauge units.
    Dim RowIndex As Integer
    ' Trim warning reported through Cv_From_K_Arrow. In most branches of the Cv and Kv columns a
    ' raised warning turns the row into no value. In OutType 22 and 24 only rows with it raised
    ' keep a value.
    Dim TrimWarning As Boolean

    ' TrimWarning is set once here and is not cleared at the start of each row; TempValue1 and
    ' TempValue4 are not cleared either. A branch that neither clears TrimWarning nor calls
    ' Cv_From_K_Arrow reads whatever the previous row left. Keep this in mind when adding a
    ' branch.
    TrimWarning = False
    ' This is only the starting point. The branches below may switch it either way depending on
    ' the analysis type, Index and TimeStep.
    UseSolutionData = UseOutputFile
    ' In steady and analysisTypeTransientWH runs, a whole-table fill (Index = -1) reads the saved
    ' output at step 0 when UseOutputFile is set, and live results otherwise. A single-row fill
    ' always reads live results with TimeStep -1, whatever UseOutputFile says.
    If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeSteady Or (FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientWH) Then
        ' Index -1 marks a whole-table fill, the only case in these analysis types that may read
        ' the saved output.
        If Index = -1 Then
            If UseOutputFile = True Then
                ' Step 0 is the step the saved output is read at in these analysis types, with
                ' UseSolutionData left True.
                TimeStep = 0
            Else
                ' -1 means live results, in line with the rule for other analysis types, where
                ' only a step of 0 or more turns the saved output on.
                TimeStep = -1
            End If
        Else
            UseSolutionData = False
            TimeStep = -1
        End If

    Else
        ' For other analysis types, asking for the output file without a step means the step now
        ' shown in FORMOutput. Any step of 0 or more then forces the saved output to be read, even
        ' when UseOutputFile was False.
        If TimeStep = -1 And UseSolutionData = True Then
            TimeStep = FORMOutput.CurrentStep
        End If
        ' Example: a transient call with TimeStep 5 and UseOutputFile False ends with
        ' UseSolutionData True. TimeStep -1 with UseOutputFile False leaves both unchanged, and
        ' the rows come from live results.
        If TimeStep >= 0 Then UseSolutionData = True
    End If

    ' Example: Index 7 fills only TempArray(7). Index -1 with 8 summary rows fills 1 to 8. Index 0
    ' or -2 with NumDataObjs 12 fills 1 to 12.
    If Index > 0 Then
        FirstObjIndex = Index
        LastObjIndex = Index
    ElseIf Index = -1 Then
        FirstObjIndex = 1
        LastObjIndex = MSValveSumOutput.NumItems
    Else
        FirstObjIndex = 1
        LastObjIndex = NumDataObjs
    End If

    ' TempValue3 is the unit factor applied to plain numeric results, and it is 1.0 when not
    ' converting. Cases that do not set it below (6, 17, 7, 8, 19 to 24) never read it.
    If ConvertUnits = False Then TempValue3 = 1.0
    ' Each Case is one column and runs its own loop. The columns share only the range, the source
    ' settings and the unit factor set above, plus the per-row lookup through
    ' GetValveSumJctIndexOrValueFromOutFile.
    Select Case OutType
        Case 3 'Flow
            ' Internal flow is in lbm/s. The factor is taken once here and taken again per row
            ' below whenever a fluid-property update runs first.
            If ConvertUnits = True Then TempValue3 = CodeBase.UNITS.Convert_from_lbm_s(Units)
            ' Each pass writes exactly one element, TempArray(TypeIndex), whichever branch it
            ' takes.
            For TypeIndex = FirstObjIndex To LastObjIndex
                ' A positive JctIndex means this row is taken from the live junction object.
                ' Otherwise ReturnJctValue already holds the row's value read from the saved
                ' output, in internal units.
                GetValveSumJctIndexOrValueFromOutFile(Index, TypeIndex, RowValveIndex, OutType, TimeStep, UseSolutionData, JctIndex, ReturnJctValue)
                If JctIndex > 0 Then
                    ' These closure rules are shared by every column. SpecialConditionSolver 1 or
                    ' a non-empty JctClosedBy closes the whole valve. 3 closes only the
                    ' positive-index branch and 4 only the negative-index branch. The flow column
                    ' reports a real 0 for these, while the other columns report the no-value
                    ' flag.
                    If JctObj(JctIndex).SpecialConditionSolver = 1 Or Len(JctObj(JctIndex).JctClosedBy) > 0 Then
                        TempArray(TypeIndex) = 0.0
                    ElseIf JctObj(JctIndex).SpecialConditionSolver = 3 And RowValveIndex(TypeIndex) > 0 Then
                        TempArray(TypeIndex) = 0.0
                    ElseIf JctObj(JctIndex).SpecialConditionSolver = 4 And RowValveIndex(TypeIndex) < 0 Then
                        TempArray(TypeIndex) = 0.0
                    Else
                        ' The type-3 relief test comes before the three-way test, so such a row
                        ' never reads a pipe flow.
                        If ReliefValveType(JctIndex) = 3 Then
                            If ReliefValveJctIsOpen(JctIndex) = True Then
                                ' Pipe 1 is used here only to update fluid properties before the
                                ' unit factor is read. The number reported does not come from the
                                ' pipe.
                                PipeIndex = JctObj(JctIndex).PipeIndex(1)
                                ' With these database sources and concentration balance on, the
                                ' pipe's concentrations or conditions are set first and the unit
                                ' factor is taken again afterwards. The same order is kept in both
                                ' branches so the factor is read after the state changes.
                                If (COMPDATA.SystemData.DatabaseSource = 2 Or COMPDATA.SystemData.DatabaseSource = 3) And COMPDATA.SolutionData.ConcentrationBalance = True Then
                                    Chempak.AFTSetConcentrations(NumberOfPureFluids, PipeIndex, COMPDATA.objtypesEnum.objtypePipe, COMPDATA.SolutionData.ConcentrationBalance)
                                    If ConvertUnits = True Then TempValue3 = CodeBase.UNITS.Convert_from_lbm_s(Units)
                                ElseIf COMPDATA.SystemData.DatabaseSource = 6 And COMPDATA.SolutionData.ConcentrationBalance = True Then
                                    ' UpdateSTPConditions plays the part for database source 6
                                    ' that AFTSetConcentrations plays for sources 2 and 3.
                                    UpdateSTPConditions(PipeIndex, COMPDATA.objtypesEnum.objtypePipe)
                                    If ConvertUnits = True Then TempValue3 = CodeBase.UNITS.Convert_from_lbm_s(Units)
                                End If
                                ' Open type-3 relief valves report the spray mass flow rather than
                                ' a pipe flow.
                                TempArray(TypeIndex) = TempValue3 * JctObj(JctIndex).JReliefValve.MDotSpray
                            Else
                                ' A closed type-3 relief valve reports the no-value flag here, not
                                ' the 0 used for the closures above.
                                TempArray(TypeIndex) = COMMON.GetSpecialOutputFlags(3, False)
                            End If

                        Else
                            ' A three-way valve takes the flow of the row's branch pipe. Every
                            ' other valve takes pipe 1.
                            If JctObj(JctIndex).JctType = 27 Then
                                If RowValveIndex(TypeIndex) > 0 Then
                                    PipeIndex = JctObj(JctIndex).PipeIndex(2)
                                Else
                                    PipeIndex = JctObj(JctIndex).PipeIndex(3)
                                End If
                            Else
                                PipeIndex = JctObj(JctIndex).PipeIndex(1)
                            End If
                            If (COMPDATA.SystemData.DatabaseSource = 2 Or COMPDATA.SystemData.DatabaseSource = 3) And COMPDATA.SolutionData.ConcentrationBalance = True Then
                                Chempak.AFTSetConcentrations(NumberOfPureFluids, PipeIndex, COMPDATA.objtypesEnum.objtypePipe, COMPDATA.SolutionData.ConcentrationBalance)
                                If ConvertUnits = True Then TempValue3 = CodeBase.UNITS.Convert_from_lbm_s(Units)
                            ElseIf COMPDATA.SystemData.DatabaseSource = 6 And COMPDATA.SolutionData.ConcentrationBalance = True Then
                                UpdateSTPConditions(PipeIndex, COMPDATA.objtypesEnum.objtypePipe)
                                If ConvertUnits = True Then TempValue3 = CodeBase.UNITS.Convert_from_lbm_s(Units)
                            End If
                            ' The pipe flow keeps its sign, so reverse flow shows as negative.
                            TempArray(TypeIndex) = TempValue3 * PipeObj(PipeIndex).OutputFlowPipe
                        End If

                    End If
                Else
                    ' Values at or below GetSpecialOutputFlags(0, True) are flag codes, not data.
                    ' They are copied without the unit factor so they keep their flag value and
                    ' the table can still recognise them. Every column follows this rule.
                    If ReturnJctValue > COMMON.GetSpecialOutputFlags(0, True) Then
                        ' Example: a saved value of 2.0 with a factor of 60 stores 120, while a
                        ' flag code passes through untouched.
                        TempArray(TypeIndex) = TempValue3 * ReturnJctValue
                    Else
                        TempArray(TypeIndex) = ReturnJctValue
                    End If

                End If
            Next TypeIndex

        ' Pressure-drop column. Here closures and closed relief valves show the no-value flag,
        ' unlike the zeros of the flow column.
        Case 4 'DP
            ' TempValue3 scales only values read from the saved output. Live drops go through
            ' ConvertPressure instead.
            If ConvertUnits = True Then TempValue3 = CodeBase.UNITS.Convert_From_psid(Units)
            For TypeIndex = FirstObjIndex To LastObjIndex
                GetValveSumJctIndexOrValueFromOutFile(Index, TypeIndex, RowValveIndex, OutType, TimeStep, UseSolutionData, JctIndex, ReturnJctValue)
                If JctIndex > 0 Then
                    With JctObj(JctIndex)
                        If .SpecialConditionSolver = 1 Or Len(.JctClosedBy) > 0 Then
                            TempArray(TypeIndex) = COMMON.GetSpecialOutputFlags(3, False) 'MoJctIsClosed
                        ElseIf .SpecialConditionSolver = 3 And RowValveIndex(TypeIndex) > 0 Then
                            TempArray(TypeIndex) = COMMON.GetSpecialOutputFlags(3, False) 'Jct3WayIsClosed
                        ElseIf .SpecialConditionSolver = 4 And RowValveIndex(TypeIndex) < 0 Then
                            TempArray(TypeIndex) = COMMON.GetSpecialOutputFlags(3, False) 'Jct3WayIsClosed
                        ElseIf ReliefValveType(JctIndex) = 3 Then
                            If ReliefValveJctIsOpen(JctIndex) = True Then
                                PipeIndex = JctObj(JctIndex).PipeIndex(1)
                                ' FindPipeEndpoint gives the end of pipe 1 that meets this
                                ' junction, so the drop uses the pipe pressure at the valve side.
                                PipePtr = FindPipeEndpoint(PipeIndex, JctIndex)
                                ' Type-3 relief valve drop: stagnation pressure at the end of pipe
                                ' 1 that meets this junction, minus P_Exit.
                                ReturnValue = PipeObj(PipeIndex).OutputPressureStag(PipePtr) - P_Exit(JctIndex)
                                ' CSng narrows the Double difference before conversion. The empty
                                ' source unit and the ambient of -1 are the same arguments the
                                ' other drop branches pass.
                                TempArray(TypeIndex) = CodeBase.UNITS.ConvertPressure(CSng(ReturnValue), "", Units, -1)
                            Else
                                TempArray(TypeIndex) = COMMON.GetSpecialOutputFlags(3, False) 'MoValveIsOpen
                            End If
                        Else
                            ' Valves other than three-way valves take their drop directly from
                            ' DP_Jct. Three-way valves build it from the stagnation pressures of
                            ' the row's branch pipe and the junction.
                            If JctObj(JctIndex).JctType <> 27 Then
                                ReturnValue = DP_Jct(JctIndex)
                            Else
                                'Get Inlet Pressure
                                If RowValveIndex(TypeIndex) > 0 Then
                                    PipeIndex = JctObj(JctIndex).PipeIndex(2)
                                    ' With a positive signed index, the branch pipe's end 2 is
                                    ' paired with the junction. Otherwise the junction is paired
                                    ' with the pipe's end 1. In both orders the pressure at the
                                    ' lower-numbered point along the pipe's direction comes first.
                                    If JctObj(JctIndex).PipeIndexSigned(2) > 0 Then
                                        ReturnValue = PipeObj(PipeIndex).OutputPressureStag(2) - JctObj(JctIndex).OutputPressureStag
                                    Else
                                        ReturnValue = (JctObj(JctIndex).OutputPressureStag - PipeObj(PipeIndex).OutputPressureStag(1))
                                    End If
                                Else
                                    PipeIndex = JctObj(JctIndex).PipeIndex(3)
                                    If JctObj(JctIndex).PipeIndexSigned(3) > 0 Then
                                        ReturnValue = PipeObj(PipeIndex).OutputPressureStag(2) - JctObj(JctIndex).OutputPressureStag
                                    Else
                                        ReturnValue = (JctObj(JctIndex).OutputPressureStag - PipeObj(PipeIndex).OutputPressureStag(1))
                                    End If
                                End If
                                ' Negative flow in the branch flips the sign. Example: pipe end 60
                                ' psia and junction 50 psia give 10 psid, which becomes -10 psid
                                ' when the branch flow is negative.
                                If PipeObj(PipeIndex).OutputFlowPipe < 0 Then ReturnValue = -ReturnValue
                            End If
                            ' A result at or below the flag threshold is shown as no value rather
                            ' than converted.
                            If ReturnValue > COMMON.GetSpecialOutputFlags(0, True) Then
                                ' With ConvertUnits False the drop stays in internal units,
                                ' matching the saved-output branch, where TempValue3 is then 1.
                                If ConvertUnits = True Then
                                    TempArray(TypeIndex) = CodeBase.UNITS.ConvertPressure(ReturnValue, "", Units, -1)
                                Else
                                    TempArray(TypeIndex) = ReturnValue
                                End If
                            Else
                                TempArray(TypeIndex) = COMMON.GetSpecialOutputFlags(3, False)
                            End If
                        End If
                    End With
                Else
                    ' Saved drops are stored in internal units, so they take only the psid factor
                    ' and not ConvertPressure.
                    If ReturnJctValue > COMMON.GetSpecialOutputFlags(0, True) Then
                        TempArray(TypeIndex) = TempValue3 * ReturnJctValue
                    Else
                        TempArray(TypeIndex) = ReturnJctValue
                    End If

                End If
            Next TypeIndex

        ' Static pressure drop measured from the inlet. Unlike OutType 4, it is built from
        ' pipe-end static pressures rather than from DP_Jct or stagnation pressures.
        Case 18 'DP FromInlet
            If ConvertUnits = True Then TempValue3 = CodeBase.UNITS.Convert_From_psid(Units)
            For TypeIndex = FirstObjIndex To LastObjIndex
                GetValveSumJctIndexOrValueFromOutFile(Index, TypeIndex, RowValveIndex, OutType, TimeStep, UseSolutionData, JctIndex, ReturnJctValue)
                If JctIndex > 0 Then
                    With JctObj(JctIndex)
                        If .SpecialConditionSolver = 1 Or Len(.JctClosedBy) > 0 Then
                            TempArray(TypeIndex) = COMMON.GetSpecialOutputFlags(3, False) 'MoJctIsClosed
                        ElseIf .SpecialConditionSolver = 3 And RowValveIndex(TypeIndex) > 0 Then
                            TempArray(TypeIndex) = COMMON.GetSpecialOutputFlags(3, False) 'Jct3WayIsClosed
                        ElseIf .SpecialConditionSolver = 4 And RowValveIndex(TypeIndex) < 0 Then
                            TempArray(TypeIndex) = COMMON.GetSpecialOutputFlags(3, False) 'Jct3WayIsClosed
                        Else
                            If JctObj(JctIndex).JctType <> 27 Then
                                ' Two-pipe valves use static pressures: pipe 1 end 2 against pipe
                                ' 2 end 1. The subtraction order follows the sign of pipe 1 flow,
                                ' so both forward and reverse flow give upstream minus downstream.
                                ' A flow of exactly 0 takes the reverse order.
                                If .NumberOfPipes = 2 Then
                                    ' Type-3 relief valves on two pipes compare against
                                    ' BackPressureSolver instead of pipe 2's inlet pressure.
                                    If JctObj(JctIndex).JctType = 21 AndAlso JctObj(JctIndex).JReliefValve.ValveType = 3 Then
                                        ' Example: pipe 1 end 2 at 40 and BackPressureSolver at 15
                                        ' give 25 with forward flow. At zero or reverse flow the
                                        ' same pressures give -25.
                                        If PipeObj(.PipeIndex(1)).OutputFlowPipe > 0.0 Then
                                            ReturnValue = (PipeObj(.PipeIndex(1)).OutputPressureStatic(2) - JctObj(JctIndex).JReliefValve.BackPressureSolver)
                                        Else
                                            ReturnValue = (JctObj(JctIndex).JReliefValve.BackPressureSolver - PipeObj(.PipeIndex(1)).OutputPressureStatic(2))
                                        End If
                                    Else
                                        ' Example: pipe 1 end 2 at 100 and pipe 2 end 1 at 92 give
                                        ' 8 when pipe 1 flow is positive, and -8 when it is zero
                                        ' or negative.
                                        If PipeObj(.PipeIndex(1)).OutputFlowPipe > 0.0 Then
                                            ReturnValue = (PipeObj(.PipeIndex(1)).OutputPressureStatic(2) - PipeObj(.PipeIndex(2)).OutputPressureStatic(1))
                                        Else
                                            ReturnValue = (PipeObj(.PipeIndex(2)).OutputPressureStatic(1) - PipeObj(.PipeIndex(1)).OutputPressureStatic(2))
                                        End If
                                    End If
                                Else
                                    ' Single-pipe valves compare pipe 1's static pressure at end 2
                                    ' with the junction's stagnation pressure, ordered by the sign
                                    ' of pipe 1 flow.
                                    If PipeObj(.PipeIndex(1)).OutputFlowPipe > 0.0 Then
                                        ReturnValue = (PipeObj(.PipeIndex(1)).OutputPressureStatic(2) - .OutputPressureStag)
                                    Else
                                        ReturnValue = (.OutputPressureStag - PipeObj(.PipeIndex(1)).OutputPressureStatic(2))
                                    End If
                                End If
                            Else
                                'Get Inlet Pressure
                                If RowValveIndex(TypeIndex) > 0 Then
                                    PipeIndex = JctObj(JctIndex).PipeIndex(2)
                                Else
                                    PipeIndex = JctObj(JctIndex).PipeIndex(3)
                                End If
                                ' For three-way valves, pipe 1 end 2 is compared with the row's
                                ' branch pipe at end 1. The order again follows the sign of pipe 1
                                ' flow, not the branch flow.
                                If PipeObj(.PipeIndex(1)).OutputFlowPipe > 0.0 Then
                                    ReturnValue = PipeObj(.PipeIndex(1)).OutputPressureStatic(2) - PipeObj(PipeIndex).OutputPressureStatic(1)
                                Else
                                    ReturnValue = PipeObj(PipeIndex).OutputPressureStatic(1) - PipeObj(.PipeIndex(1)).OutputPressureStatic(2)
                                End If
                            End If
                            If ReturnValue > COMMON.GetSpecialOutputFlags(0, True) Then
                                If ConvertUnits = True Then
                                    TempArray(TypeIndex) = CodeBase.UNITS.ConvertPressure(ReturnValue, "", Units, -1)
                                Else
                                    TempArray(TypeIndex) = ReturnValue
                                End If
                            Else
                                TempArray(TypeIndex) = COMMON.GetSpecialOutputFlags(3, False)
                            End If
                        End If
                    End With
                Else
                    ' Saved values take the same psid factor as in OutType 4.
                    If ReturnJctValue > COMMON.GetSpecialOutputFlags(0, True) Then
                        TempArray(TypeIndex) = TempValue3 * ReturnJctValue
                    Else
                        TempArray(TypeIndex) = ReturnJctValue
                    End If

                End If
            Next TypeIndex

        ' These pressure columns apply no closure rules. A missing pressure is recognised only by
        ' InOutJctPress returning a value at or below the flag threshold.
        Case 6, 17
            For TypeIndex = FirstObjIndex To LastObjIndex
                ' OutType is passed through to the lookup, so a saved value comes from the
                ' matching inlet or outlet column.
                GetValveSumJctIndexOrValueFromOutFile(Index, TypeIndex, RowValveIndex, OutType, TimeStep, UseSolutionData, JctIndex, ReturnJctValue)
                If JctIndex > 0 Then
                    ' OutType 6 is the inlet side (index 1) and 17 the outlet side (index 2).
                    ' ReturnMsgIndex also selects which side's elevation sets the ambient
                    ' pressure.
                    If OutType = 6 Then
                        ReturnJctP = InOutJctPress(JctIndex, 1)
                        ReturnMsgIndex = 1
                    Else
                        ReturnJctP = InOutJctPress(JctIndex, 2)
                        ReturnMsgIndex = 2
                    End If
                    If ReturnJctP > COMMON.GetSpecialOutputFlags(0, True) Then
                        If ConvertUnits = True Then
                            ' Gauge units need the ambient pressure at that side's elevation.
                            ' Absolute units use 0.
                            If Not CodeBase.UNITS.IsPressAbsolute(Units) Then
                                ' GetPAmbientAt is asked only for the ambient at the chosen side's
                                ' elevation; its other arguments are 0. Gauge pressure is absolute
                                ' minus ambient, so 64.7 psia over 14.7 ambient reads as 50 in a
                                ' gauge unit.
                                PressAmbient = GetPAmbientAt(PressureAmbientLocationEnum.UseElevation, 0, 0, JctObj(JctIndex).JctElevation(ReturnMsgIndex), 0)
                            Else
                                PressAmbient = 0.0
                            End If
                            TempArray(TypeIndex) = CodeBase.UNITS.ConvertPressure(ReturnJctP, "psia", Units, PressAmbient)
                        Else
                            ' Without conversion the pressure stays in psia and no ambient is
                            ' needed.
                            TempArray(TypeIndex) = ReturnJctP
                        End If
                    Else
                        ' A missing pressure with ModelStatus 8 or above gets the rupture-disk
                        ' flag (code 4). Anything else gets the plain no-value flag (code 3).
                        If JctObj(JctIndex).ModelStatus >= 8 Then
                            TempArray(TypeIndex) = COMMON.GetSpecialOutputFlags(4, False) 'RuptureDisk
                        Else
                            TempArray(TypeIndex) = COMMON.GetSpecialOutputFlags(3, False) 'NoValue
                        End If
                    End If
                Else
                    ' Saved pressures get the same psia-based conversion as live ones. Only the
                    ' ambient comes from the saved output instead of the elevation.
                    If ReturnJctValue > COMMON.GetSpecialOutputFlags(0, True) Then
                        If ConvertUnits = True Then
                            ' Absolute units need no ambient, so the junction ambient lookup is
                            ' skipped for them.
                            If Not CodeBase.UNITS.IsPressAbsolute(Units) Then
                                Select Case OutType
                                    Case 6
                                        ReturnMsgIndex = 1
                                    Case 17
                                        ReturnMsgIndex = 2
                                End Select
                                ' From the saved output, the ambient pressure is itself read as
                                ' junction output type 64 (inlet) or 65 (outlet). A whole-table
                                ' fill finds the junction row by the valve row's tag and scenario.
                                ' A single-row fill uses RowValveIndex as the row.
                                If Index = -1 Then
                                    ' Matching on both tag and scenario ties this valve row to the
                                    ' junction row of the same scenario.
                                    RowIndex = MSJctOutput.GetRowFromTag(MSValveSumOutput.ObjTag(TypeIndex), MSValveSumOutput.ScenIndex(TypeIndex))
                                Else
                                    RowIndex = RowValveIndex(TypeIndex)
                                End If
                                If ReturnMsgIndex = 1 Then
                                    ' This call also overwrites JctIndex. The next row's lookup
                                    ' sets it again before it is read.
                                    GetJctIndexOrValueFromOutFile(Index, RowIndex, 64, TimeStep, UseSolutionData, JctIndex, PressAmbient)
                                Else
                                    GetJctIndexOrValueFromOutFile(Index, RowIndex, 65, TimeStep, UseSolutionData, JctIndex, PressAmbient)
                                End If
                            Else
                                PressAmbient = 0.0
                            End If
                            TempArray(TypeIndex) = CodeBase.UNITS.ConvertPressure(ReturnJctValue, "psia", Units, PressAmbient)
                        Else
                            TempArray(TypeIndex) = ReturnJctValue
                        End If
                    Else
                        ' Flag codes read from the file are copied as read, without conversion.
                        TempArray(TypeIndex) = ReturnJctValue
                    End If
                End If

            Next TypeIndex

        ' Cv column. Control valves and type-3 relief valves have their own rules before the
        ' general case for other valves.
        Case 7
            For TypeIndex = FirstObjIndex To LastObjIndex
                GetValveSumJctIndexOrValueFromOutFile(Index, TypeIndex, RowValveIndex, OutType, TimeStep, UseSolutionData, JctIndex, ReturnJctValue)
                If JctIndex > 0 Then
                    With JctObj(JctIndex)
                        If .SpecialConditionSolver = 1 Or Len(.JctClosedBy) > 0 Then
                            TempArray(TypeIndex) = COMMON.GetSpecialOutputFlags(3, False) 'MoJctIsClosed
                        ElseIf .SpecialConditionSolver = 3 And RowValveIndex(TypeIndex) > 0 Then
                            TempArray(TypeIndex) = COMMON.GetSpecialOutputFlags(3, False) 'Jct3WayIsClosed
                        ElseIf .SpecialConditionSolver = 4 And RowValveIndex(TypeIndex) < 0 Then
                            TempArray(TypeIndex) = COMMON.GetSpecialOutputFlags(3, False) 'Jct3WayIsClosed
                        ' Control valves (JctType 9). ModelStatus 11 or a non-empty JctClosedBy
                        ' gives -1, shown as no value. ModelStatus 2 or 6 reports FullyOpenCV, and
                        ' a table gives the Cv directly. Otherwise the Cv comes from the K factor
                        ' through Cv_From_K_Arrow.
                        ElseIf .JctType = 9 Then
                            If .ModelStatus = 11 Or Len(.JctClosedBy) > 0 Then
                                TempValue1 = -1
                            ' LossType 0 and 7 differ only on the table path, where the LossType 7
                            ' table gives a Kv that is converted to Cv. Full-open rows use
                            ' FullyOpenCV in both.
                            ElseIf .JControlValve.LossType = 0 Then
                                If .ModelStatus = 2 Or .ModelStatus = 6 Then
                                    TempValue1 = .JControlValve.FullyOpenCV
                                    ' Clearing TrimWarning here stops a warning left by an earlier
                                    ' row from hiding this row's value.
                                    TrimWarning = False
                                Else
                                    If .JControlValve.CvKvFromTable = 1 Then
                                        TempValue1 = Cv_or_Kv_From_ControlValveTable(JctIndex)
                                        TrimWarning = False
                                    Else
                                        TempValue2 = -1.0
                                        ' Cv_From_K_Arrow derives the Cv from the junction's K and
                                        ' may raise TrimWarning, which the test below reads.
                                        TempValue1 = Cv_From_K_Arrow(JctIndex, TempValue2, TrimWarning)
                                    End If
                                End If
                            ElseIf .JControlValve.LossType = 7 Then
                                If .ModelStatus = 2 Or .ModelStatus = 6 Then
                                    TempValue1 = .JControlValve.FullyOpenCV
                                    TrimWarning = False
                                Else
                                    If .JControlValve.CvKvFromTable = 1 Then
                                        TempValue4 = Cv_or_Kv_From_ControlValveTable(JctIndex)
                                        ' With LossType 7 the table holds Kv, so it is turned into
                                        ' Cv for this column.
                                        TempValue1 = CodeBase.UNITS.Kv_To_Cv(TempValue4)
                                        TrimWarning = False
                                    Else
                                        TempValue2 = -1.0
                                        TempValue1 = Cv_From_K_Arrow(JctIndex, TempValue2, TrimWarning)
                                    End If
                                End If
                            Else
                                ' Any other LossType always goes through the K route, so its
                                ' TrimWarning comes fresh from that call.
                                TempValue2 = -1.0
                                TempValue1 = Cv_From_K_Arrow(JctIndex, TempValue2, TrimWarning)
                            End If
                            ' A negative Cv or a raised TrimWarning is shown as no value.
                            If TempValue1 < 0.0 Or TrimWarning = True Then
                                TempArray(TypeIndex) = COMMON.GetSpecialOutputFlags(3, False) 'NoValue
                            Else
                                TempArray(TypeIndex) = TempValue1
                            End If
                        ElseIf ReliefValveType(JctIndex) = 3 Then
                            If ReliefValveJctIsOpen(JctIndex) = True Then
                                ' For an open type-3 relief valve with LossType 0, the loss
                                ' product is used directly as the Cv.
                                If JctObj(JctIndex).JReliefValve.LossType = 0 Then
                                    ' For an open type-3 relief valve, the solver loss value is
                                    ' multiplied by LossMultiplierValue. With LossType 7 that
                                    ' product is a Kv and is converted to Cv.
                                    TempValue1 = JctObj(JctIndex).JReliefValve.LossValue(diaChangeEnum.diaSolver) * JctObj(JctIndex).JReliefValve.LossMultiplierValue
                                ElseIf JctObj(JctIndex).JReliefValve.LossType = 7 Then
                                    TempValue4 = JctObj(JctIndex).JReliefValve.LossValue(diaChangeEnum.diaSolver) * JctObj(JctIndex).JReliefValve.LossMultiplierValue
                                    TempValue1 = CodeBase.UNITS.Kv_To_Cv(TempValue4)
                                Else
                                    ' Other relief loss types fall back to the K route and its
                                    ' trim warning.
                                    TempValue2 = -1.0
                                    TempValue1 = Cv_From_K_Arrow(JctIndex, TempValue2, TrimWarning)
                                End If
                                If TempValue1 < 0.0 Or TrimWarning = True Then
                                    TempArray(TypeIndex) = COMMON.GetSpecialOutputFlags(3, False) 'NoValue
                                Else
                                    TempArray(TypeIndex) = TempValue1
                                End If
                            Else
                                ' A closed type-3 relief valve shows no value in this column.
                                TempArray(TypeIndex) = COMMON.GetSpecialOutputFlags(3, False)
                            End If
                        Else
                            If JctObj(JctIndex).JctType <> 27 Then
                                TempValue2 = -1.0
                                ' Valves other than three-way valves derive the Cv from K.
                                ' Three-way valves use the solver Cv stored for the row's branch
                                ' and do not touch TrimWarning.
                                TempValue1 = Cv_From_K_Arrow(JctIndex, TempValue2, TrimWarning)
                            Else
                                ' Three-way valves take the solver Cv of the row's branch.
                                If RowValveIndex(TypeIndex) > 0 Then
                                    TempValue1 = JctObj(JctIndex).JThreeWayValve.Cv1Solver
                                Else
                                    TempValue1 = JctObj(JctIndex).JThreeWayValve.Cv2Solver
                                End If
                            End If
                            ' A closed junction state reports Cv 0 rather than the no-value flag.
                            If .GetJctState() = jctstatusEnum.jctstatusClosed Then
                                TempArray(TypeIndex) = 0.0
                            ElseIf TempValue1 < 0.0 Or TrimWarning = True Then
                                TempArray(TypeIndex) = COMMON.GetSpecialOutputFlags(3, False) 'NoValue
                            Else
                                TempArray(TypeIndex) = TempValue1
                            End If
                        End If
                    End With
                Else
                    ' Saved Cv values are copied with no factor, flags included, since this column
                    ' has no unit conversion.
                    TempArray(TypeIndex) = ReturnJctValue
                End If
            Next TypeIndex

        ' This column keeps a Cv only when TrimWarning is set and the Cv is positive. Every other
        ' row shows no value, including control valves at full open or driven by a table, since
        ' those branches clear TrimWarning. Closed type-3 relief valves and closed junctions
        ' report 0 here instead of the flag.
        Case 22
            ' Only Cv_From_K_Arrow can raise TrimWarning. A row shows a value here only when the
            ' warning is raised and the Cv is positive.
            For TypeIndex = FirstObjIndex To LastObjIndex
                GetValveSumJctIndexOrValueFromOutFile(Index, TypeIndex, RowValveIndex, OutType, TimeStep, UseSolutionData, JctIndex, ReturnJctValue)
                If JctIndex > 0 Then
                    With JctObj(JctIndex)
                        If .SpecialConditionSolver = 1 Or Len(.JctClosedBy) > 0 Then
                            TempArray(TypeIndex) = COMMON.GetSpecialOutputFlags(3, False) 'MoJctIsClosed
                        ElseIf .SpecialConditionSolver = 3 And RowValveIndex(TypeIndex) > 0 Then
                            TempArray(TypeIndex) = COMMON.GetSpecialOutputFlags(3, False) 'Jct3WayIsClosed
                        ElseIf .SpecialConditionSolver = 4 And RowValveIndex(TypeIndex) < 0 Then
                            TempArray(TypeIndex) = COMMON.GetSpecialOutputFlags(3, False) 'Jct3WayIsClosed
                        ElseIf .JctType = 9 Then
                            ' ModelStatus 11 or a closed-by name leaves TempValue1 at -1, which
                            ' fails the positive test below.
                            If .ModelStatus = 11 Or Len(.JctClosedBy) > 0 Then
                                TempValue1 = -1
                            ElseIf .JControlValve.CvKvFromTable = 1 Then
                                TrimWarning = False
                            ElseIf (.JControlValve.LossType = 0 And (.ModelStatus = 2 Or .ModelStatus = 6)) Then
                                TrimWarning = False
                            ElseIf (.JControlValve.LossType = 7 And (.ModelStatus = 2 Or .ModelStatus = 6)) Then
                                TrimWarning = False
                            Else
                                ' Here the table test comes before the LossType tests, unlike
                                ' OutType 7, where the loss type is checked first.
                                TempValue2 = -1.0
                                TempValue1 = Cv_From_K_Arrow(JctIndex, TempValue2, TrimWarning)
                            End If
                            If TrimWarning = True And TempValue1 > 0.0 Then
                                TempArray(TypeIndex) = TempValue1
                            Else
                                TempArray(TypeIndex) = COMMON.GetSpecialOutputFlags(3, False) 'NoValue
                            End If
                        ElseIf ReliefValveType(JctIndex) = 3 Then
                            If ReliefValveJctIsOpen(JctIndex) = True Then
                                If JctObj(JctIndex).JReliefValve.LossType = 0 Then
                                    ' This column reads the relief loss value at diaInput, where
                                    ' the Cv column reads it at diaSolver.
                                    TempValue1 = JctObj(JctIndex).JReliefValve.LossValue(diaChangeEnum.diaInput) * JctObj(JctIndex).JReliefValve.LossMultiplierValue
                                ElseIf JctObj(JctIndex).JReliefValve.LossType = 7 Then
                                    TempValue1 = JctObj(JctIndex).JReliefValve.LossValue(diaChangeEnum.diaInput) * JctObj(JctIndex).JReliefValve.LossMultiplierValue
                                    TempValue1 = CodeBase.UNITS.Kv_To_Cv(TempValue1)
                                ElseIf JctObj(JctIndex).JReliefValve.RSpray < 0.0 Then
                                    TempValue1 = COMMON.GetSpecialOutputFlags(3, False) 'NoValue
                                Else
                                    TempValue2 = -1.0
                                    TempValue1 = Cv_From_K_Arrow(JctIndex, TempValue2, TrimWarning)
                                End If
                                If TrimWarning = True And TempValue1 > 0.0 Then
                                    TempArray(TypeIndex) = TempValue1
                                Else
                                    TempArray(TypeIndex) = COMMON.GetSpecialOutputFlags(3, False) 'NoValue
                                End If
                            Else
                                ' Closed type-3 relief valves report 0 here, unlike the flag in
                                ' the Cv column.
                                TempArray(TypeIndex) = 0.0
                            End If
                        Else
                            If .JctType <> 27 Then
                                TempValue2 = -1.0
                                TempValue1 = Cv_From_K_Arrow(JctIndex, TempValue2, TrimWarning)
                            Else
                                If RowValveIndex(TypeIndex) > 0 Then
                                    TempValue1 = JctObj(JctIndex).JThreeWayValve.Cv1Solver
                                Else
                                    TempValue1 = JctObj(JctIndex).JThreeWayValve.Cv2Solver
                                End If
                            End If
                            ' A closed junction gives 0 here even when a trim Cv was found.
                            If .GetJctState() = jctstatusEnum.jctstatusClosed Then
                                TempArray(TypeIndex) = 0.0
                            ElseIf TrimWarning = True And TempValue1 > 0.0 Then
                                TempArray(TypeIndex) = TempValue1
                            Else
                                TempArray(TypeIndex) = COMMON.GetSpecialOutputFlags(3, False) 'NoValue
                            End If
                        End If
                    End With
                Else
                    ' Saved values are copied unscaled, as in the Cv column.
                    TempArray(TypeIndex) = ReturnJctValue
                End If
            Next TypeIndex

        ' Kv column. With LossType 0 every source is a Cv and is converted. With LossType 7 a
        ' table already gives Kv, while FullyOpenCV is still a Cv and is converted.
        Case 23
            For TypeIndex = FirstObjIndex To LastObjIndex
                GetValveSumJctIndexOrValueFromOutFile(Index, TypeIndex, RowValveIndex, OutType, TimeStep, UseSolutionData, JctIndex, ReturnJctValue)
                If JctIndex > 0 Then
                    With JctObj(JctIndex)
                        If .SpecialConditionSolver = 1 Or Len(.JctClosedBy) > 0 Then
                            TempArray(TypeIndex) = COMMON.GetSpecialOutputFlags(3, False) 'MoJctIsClosed
                        ElseIf .SpecialConditionSolver = 3 And RowValveIndex(TypeIndex) > 0 Then
                            TempArray(TypeIndex) = COMMON.GetSpecialOutputFlags(3, False) 'Jct3WayIsClosed
                        ElseIf .SpecialConditionSolver = 4 And RowValveIndex(TypeIndex) < 0 Then
                            TempArray(TypeIndex) = COMMON.GetSpecialOutputFlags(3, False) 'Jct3WayIsClosed
                        ElseIf .JctType = 9 Then
                            ' -1 makes the Kv test below report no value.
                            If .ModelStatus = 11 Or Len(.JctClosedBy) > 0 Then
                                TempValue4 = -1
                            ElseIf .JControlValve.LossType = 0 Then
                                If .ModelStatus = 2 Or .ModelStatus = 6 Then
                                    TempValue1 = .JControlValve.FullyOpenCV
                                    TrimWarning = False
                                ElseIf .JControlValve.CvKvFromTable = 1 Then
                                    TempValue1 = Cv_or_Kv_From_ControlValveTable(JctIndex)
                                    TrimWarning = False
                                Else
                                    TempValue2 = -1.0
                                    TempValue1 = Cv_From_K_Arrow(JctIndex, TempValue2, TrimWarning)
                                End If
                                ' The Kv conversion is applied once, to whichever Cv the three
                                ' options above produced.
                                TempValue4 = CodeBase.UNITS.Cv_To_Kv(TempValue1)
                            ElseIf .JControlValve.LossType = 7 Then
                                If .ModelStatus = 2 Or .ModelStatus = 6 Then
                                    TempValue1 = .JControlValve.FullyOpenCV
                                    TempValue4 = CodeBase.UNITS.Cv_To_Kv(TempValue1)
                                    TrimWarning = False
                                ' With LossType 7 the table value is used as the Kv directly, so
                                ' TempValue1 is not set on this path.
                                ElseIf .JControlValve.CvKvFromTable = 1 Then
                                    TempValue4 = Cv_or_Kv_From_ControlValveTable(JctIndex)
                                    TrimWarning = False
                                Else
                                    TempValue2 = -1.0
                                    TempValue1 = Cv_From_K_Arrow(JctIndex, TempValue2, TrimWarning)
                                    TempValue4 = CodeBase.UNITS.Cv_To_Kv(TempValue1)
                                End If
                            End If
                            If TempValue4 < 0.0 Or TrimWarning = True Then
                                TempArray(TypeIndex) = COMMON.GetSpecialOutputFlags(3, False) 'NoValue
                            Else
                                TempArray(TypeIndex) = TempValue4
                            End If
                        ElseIf ReliefValveType(JctIndex) = 3 Then
                            If ReliefValveJctIsOpen(JctIndex) = True Then
                                ' For relief valves, LossType 0 gives a Cv that is converted, and
                                ' LossType 7 gives a Kv that is used as is. Both read LossValue at
                                ' diaSolver, as the Cv column does.
                                If JctObj(JctIndex).JReliefValve.LossType = 0 Then
                                    TempValue1 = JctObj(JctIndex).JReliefValve.LossValue(diaChangeEnum.diaSolver) * JctObj(JctIndex).JReliefValve.LossMultiplierValue
                                    TempValue4 = CodeBase.UNITS.Cv_To_Kv(TempValue1)
                                ElseIf JctObj(JctIndex).JReliefValve.LossType = 7 Then
                                    TempValue4 = JctObj(JctIndex).JReliefValve.LossValue(diaChangeEnum.diaSolver) * JctObj(JctIndex).JReliefValve.LossMultiplierValue
                                ElseIf JctObj(JctIndex).JReliefValve.RSpray < 0.0 Or JctObj(JctIndex).JReliefValve.IsChoked = True Then
                                    TempValue4 = COMMON.GetSpecialOutputFlags(3, False) 'NoValue
                                Else
                                    TempValue2 = -1.0
                                    TempValue1 = Cv_From_K_Arrow(JctIndex, TempValue2, TrimWarning)
                                    TempValue4 = CodeBase.UNITS.Cv_To_Kv(TempValue1)
                                End If
                                If TempValue4 < 0.0 Or TrimWarning = True Then
                                    TempArray(TypeIndex) = COMMON.GetSpecialOutputFlags(3, False) 'NoValue
                                Else
                                    TempArray(TypeIndex) = TempValue4
                                End If
                            Else
                                TempArray(TypeIndex) = COMMON.GetSpecialOutputFlags(3, False)
                            End If
                        Else
                            If JctObj(JctIndex).JctType <> 27 Then
                                TempValue2 = -1.0
                                TempValue1 = Cv_From_K_Arrow(JctIndex, TempValue2, TrimWarning)
                            Else
                                If RowValveIndex(TypeIndex) > 0 Then
                                    TempValue1 = JctObj(JctIndex).JThreeWayValve.Cv1Solver
                                Else
                                    TempValue1 = JctObj(JctIndex).JThreeWayValve.Cv2Solver
                                End If
                            End If
                            ' The Cv is converted to Kv before the closed-state check, and a
                            ' closed junction still reports 0.
                            TempValue4 = CodeBase.UNITS.Cv_To_Kv(TempValue1)
                            If .GetJctState() = jctstatusEnum.jctstatusClosed Then
                                TempArray(TypeIndex) = 0.0
                            ElseIf TempValue4 < 0.0 Or TrimWarning = True Then
                                TempArray(TypeIndex) = COMMON.GetSpecialOutputFlags(3, False) 'NoValue
                            Else
                                TempArray(TypeIndex) = TempValue4
                            End If
                        End If
                    End With
                Else
                    ' Saved Kv values are copied unscaled, flags included.
                    TempArray(TypeIndex) = ReturnJctValue
                End If
            Next TypeIndex

        ' This is the Kv counterpart of OutType 22: a Kv is kept only where TrimWarning is set and
        ' the value is positive. Table-driven and fully open control valves clear TrimWarning and
        ' so show no value.
        Case 24
            For TypeIndex = FirstObjIndex To LastObjIndex
                GetValveSumJctIndexOrValueFromOutFile(Index, TypeIndex, RowValveIndex, OutType, TimeStep, UseSolutionData, JctIndex, ReturnJctValue)
                If JctIndex > 0 Then
                    With JctObj(JctIndex)
                        If .SpecialConditionSolver = 1 Or Len(.JctClosedBy) > 0 Then
                            TempArray(TypeIndex) = COMMON.GetSpecialOutputFlags(3, False) 'MoJctIsClosed
                        ElseIf .SpecialConditionSolver = 3 And RowValveIndex(TypeIndex) > 0 Then
                            TempArray(TypeIndex) = COMMON.GetSpecialOutputFlags(3, False) 'Jct3WayIsClosed
                        ElseIf .SpecialConditionSolver = 4 And RowValveIndex(TypeIndex) < 0 Then
                            TempArray(TypeIndex) = COMMON.GetSpecialOutputFlags(3, False) 'Jct3WayIsClosed
                        ElseIf .JctType = 9 Then
                            ' -1 makes the positive Kv test below fail.
                            If .ModelStatus = 11 Or Len(.JctClosedBy) > 0 Then
                                TempValue4 = -1
                            ' Table-driven control valves only clear TrimWarning here, so the
                            ' warning test below reports no value for them whatever TempValue4
                            ' holds.
                            ElseIf .JControlValve.CvKvFromTable = 1 Then
                                TrimWarning = False
                            ElseIf (.JControlValve.LossType = 0 And (.ModelStatus = 2 Or .ModelStatus = 6)) Then
                                TrimWarning = False
                            ElseIf (.JControlValve.LossType = 7 And (.ModelStatus = 2 Or .ModelStatus = 6)) Then
                                TrimWarning = False
                            Else
                                ' Only this path computes a fresh Kv and can raise TrimWarning for
                                ' a control valve.
                                TempValue2 = -1.0
                                TempValue1 = Cv_From_K_Arrow(JctIndex, TempValue2, TrimWarning)
                                TempValue4 = CodeBase.UNITS.Cv_To_Kv(TempValue1)
                            End If
                            If TrimWarning = True And TempValue4 > 0.0 Then
                                TempArray(TypeIndex) = TempValue4
                            Else
                                TempArray(TypeIndex) = COMMON.GetSpecialOutputFlags(3, False) 'NoValue
                            End If
                        ElseIf ReliefValveType(JctIndex) = 3 Then
                            If ReliefValveJctIsOpen(JctIndex) = True Then
                                ' For open type-3 relief valves, LossType 0 converts the loss
                                ' product from Cv to Kv, while LossType 7 takes the product as the
                                ' Kv.
                                If JctObj(JctIndex).JReliefValve.LossType = 0 Then
                                    TempValue1 = JctObj(JctIndex).JReliefValve.LossValue(diaChangeEnum.diaInput) * JctObj(JctIndex).JReliefValve.LossMultiplierValue
                                    TempValue4 = CodeBase.UNITS.Cv_To_Kv(TempValue1)
                                ElseIf JctObj(JctIndex).JReliefValve.LossType = 7 Then
                                    TempValue4 = JctObj(JctIndex).JReliefValve.LossValue(diaChangeEnum.diaSolver) * JctObj(JctIndex).JReliefValve.LossMultiplierValue
                                ElseIf JctObj(JctIndex).JReliefValve.RSpray < 0.0 Then
                                    TempValue4 = COMMON.GetSpecialOutputFlags(3, False) 'NoValue
                                Else
                                    TempValue2 = -1.0
                                    TempValue1 = Cv_From_K_Arrow(JctIndex, TempValue2, TrimWarning)
                                    TempValue4 = CodeBase.UNITS.Cv_To_Kv(TempValue1)
                                End If
                                If TrimWarning = True And TempValue4 > 0.0 Then
                                    TempArray(TypeIndex) = TempValue4
                                Else
                                    TempArray(TypeIndex) = COMMON.GetSpecialOutputFlags(3, False) 'NoValue
                                End If
                            Else
                                ' A closed relief valve reports 0 here, matching OutType 22.
                                TempArray(TypeIndex) = 0.0
                            End If
                        Else
                            If .JctType <> 27 Then
                                TempValue2 = -1.0
                                TempValue1 = Cv_From_K_Arrow(JctIndex, TempValue2, TrimWarning)
                            Else
                                If RowValveIndex(TypeIndex) > 0 Then
                                    TempValue1 = JctObj(JctIndex).JThreeWayValve.Cv1Solver
                                Else
                                    TempValue1 = JctObj(JctIndex).JThreeWayValve.Cv2Solver
                                End If
                            End If
                            ' The Kv conversion happens before the closed-state test, as in
                            ' OutType 23.
                            TempValue4 = CodeBase.UNITS.Cv_To_Kv(TempValue1)
                            If .GetJctState() = jctstatusEnum.jctstatusClosed Then
                                TempArray(TypeIndex) = 0.0
                            ElseIf TrimWarning = True And TempValue4 > 0.0 Then
                                TempArray(TypeIndex) = TempValue4
                            Else
                                TempArray(TypeIndex) = COMMON.GetSpecialOutputFlags(3, False) 'NoValue
                            End If
                        End If
                    End With
                Else
                    ' Saved values are copied unscaled.
                    TempArray(TypeIndex) = ReturnJctValue
                End If
            Next TypeIndex

        ' K factor column. ModelStatus 11 also counts as closed here. Open type-3 relief valves
        ' report a K only for LossType 1. Closed junctions report no value rather than 0.
        Case 8
            For TypeIndex = FirstObjIndex To LastObjIndex
                GetValveSumJctIndexOrValueFromOutFile(Index, TypeIndex, RowValveIndex, OutType, TimeStep, UseSolutionData, JctIndex, ReturnJctValue)
                If JctIndex > 0 Then
                    With JctObj(JctIndex)
                        PipeIndex = .PipeIndex(1)
                        If .SpecialConditionSolver = 1 Or Len(.JctClosedBy) > 0 Or .ModelStatus = 11 Then
                            TempArray(TypeIndex) = COMMON.GetSpecialOutputFlags(3, False) 'MoJctIsClosed
                        ElseIf .SpecialConditionSolver = 3 And RowValveIndex(TypeIndex) > 0 Then
                            TempArray(TypeIndex) = COMMON.GetSpecialOutputFlags(3, False) 'Jct3WayIsClosed
                        ElseIf .SpecialConditionSolver = 4 And RowValveIndex(TypeIndex) < 0 Then
                            TempArray(TypeIndex) = COMMON.GetSpecialOutputFlags(3, False) 'Jct3WayIsClosed
                        ElseIf ReliefValveType(JctIndex) = 3 Then
                            If ReliefValveJctIsOpen(JctIndex) = True Then
                                ' Example: a solver loss value of 2.5 with a multiplier of 1.2
                                ' gives a K of 3.0. Any other loss type stores the no-value flag.
                                If .JReliefValve.LossType = 1 Then
                                    CriticalKFactor = .JReliefValve.LossValue(diaChangeEnum.diaSolver) * .JReliefValve.LossMultiplierValue
                                ElseIf .JReliefValve.RSpray < 0.0 Then
                                    CriticalKFactor = COMMON.GetSpecialOutputFlags(3, False) 'NoValue
                                Else
                                    CriticalKFactor = COMMON.GetSpecialOutputFlags(3, False) 'NoValue
                                End If
                                TempArray(TypeIndex) = CriticalKFactor
                            Else
                                TempArray(TypeIndex) = COMMON.GetSpecialOutputFlags(3, False)
                            End If
                        ElseIf .GetJctState() = jctstatusEnum.jctstatusClosed Then
                            TempArray(TypeIndex) = COMMON.GetSpecialOutputFlags(3, False)
                        Else
                            If .JctType <> 27 Then
                                ' The K is stored after a round trip through its text form, so the
                                ' table gets the value as ToSTR writes it. A negative result
                                ' becomes no value just below.
                                TempArray(TypeIndex) = CommonNumbers.CDouble(CommonStrings.ToSTR(FinalKFactor(JctIndex, False)), False, False)
                            Else
                                If RowValveIndex(TypeIndex) > 0 Then
                                    PipeIndex = .PipeIndex(2)
                                Else
                                    PipeIndex = .PipeIndex(3)
                                End If
                            End If
                            ' Only a negative value is replaced, so a K of exactly 0 stays 0.
                            If TempArray(TypeIndex) < 0.0 Then TempArray(TypeIndex) = COMMON.GetSpecialOutputFlags(3, False) 'NoValue
                        End If
                    End With
                Else
                    ' Saved K values are copied as read, without scaling.
                    TempArray(TypeIndex) = ReturnJctValue
                End If
            Next TypeIndex

        ' Open-percent column. Without a recognised unit, the fallback factor 100 reports percent:
        ' 0.45 becomes 45 before the division by AutoDetectMultiplier.
        Case 9
            ' Convert_From_decimal turns the internal fraction into the requested unit. Without
            ' conversion the fraction is kept with a factor of 1.
            If ConvertUnits = True Then
                If CommonStrings.UnitsExist(Units) Then
                    TempValue3 = CodeBase.UNITS.Convert_From_decimal(Units)
                Else
                    TempValue3 = 100.0
                End If
            Else
                TempValue3 = 1.0

            End If
            For TypeIndex = FirstObjIndex To LastObjIndex
                GetValveSumJctIndexOrValueFromOutFile(Index, TypeIndex, RowValveIndex, OutType, TimeStep, UseSolutionData, JctIndex, ReturnJctValue)
                If JctIndex > 0 Then

                    With JctObj(JctIndex)
                        If .SpecialConditionSolver = 1 Or Len(.JctClosedBy) > 0 Or .ModelStatus = 11 Then
                            TempArray(TypeIndex) = COMMON.GetSpecialOutputFlags(3, False) 'MoJctIsClosed
                        ElseIf .SpecialConditionSolver = 3 And RowValveIndex(TypeIndex) > 0 Then
                            TempArray(TypeIndex) = COMMON.GetSpecialOutputFlags(3, False) 'Jct3WayIsClosed
                        ElseIf .SpecialConditionSolver = 4 And RowValveIndex(TypeIndex) < 0 Then
                            TempArray(TypeIndex) = COMMON.GetSpecialOutputFlags(3, False) 'Jct3WayIsClosed
                        Else
                            ' Only control valves (9), valves (8) and three-way valves (27) get a
                            ' value. Any other junction type shows no value.
                            Select Case .JctType
                                Case 9
                                    Select Case .JControlValve.LossType
                                        Case 0
                                            ' Full open (ModelStatus 2 or 6) uses FullyOpenCV.
                                            ' Otherwise this column takes the control-valve table
                                            ' value whatever CvKvFromTable says.
                                            If .ModelStatus = 2 Or .ModelStatus = 6 Then
                                                TempValue1 = .JControlValve.FullyOpenCV
                                            Else
                                                TempValue1 = Cv_or_Kv_From_ControlValveTable(JctIndex)
                                            End If
                                            ' A Cv of 0 or less cannot be mapped to an open
                                            ' percent and is shown as no value.
                                            If TempValue1 <= 0.0 Then
                                                TempArray(TypeIndex) = COMMON.GetSpecialOutputFlags(3, False) 'NoValue
                                            Else
                                                TempArray(TypeIndex) = .JControlValve.GetOpenPctFromCV(TempValue1)
                                            End If
                                        Case 7
                                            If .ModelStatus = 2 Or .ModelStatus = 6 Then
                                                TempValue1 = .JControlValve.FullyOpenCV
                                                ' The full-open Cv is converted so that the value
                                                ' handed to GetOpenPctFromCV is a Kv under LossType
                                                ' 7, as on the table path.
                                                TempValue4 = CodeBase.UNITS.Cv_To_Kv(TempValue1)
                                            Else
                                                ' With LossType 7 the Kv is passed to
                                                ' GetOpenPctFromCV unconverted.
                                                TempValue4 = Cv_or_Kv_From_ControlValveTable(JctIndex)
                                            End If
                                            If TempValue4 <= 0.0 Then
                                                TempArray(TypeIndex) = COMMON.GetSpecialOutputFlags(3, False) 'NoValue
                                            Else
                                                TempArray(TypeIndex) = .JControlValve.GetOpenPctFromCV(TempValue4)
                                            End If
                                        ' Other control-valve LossTypes derive a Cv from K. A Cv
                                        ' of 0 or less shows no value.
                                        Case Else
                                            TempValue2 = -1.0
                                            TempValue1 = Cv_From_K_Arrow(JctIndex, TempValue2, TrimWarning)
                                            If TempValue1 <= 0.0 Then
                                                TempArray(TypeIndex) = COMMON.GetSpecialOutputFlags(3, False) 'NoValue
                                            Else
                                                TempArray(TypeIndex) = .JControlValve.GetOpenPctFromCV(TempValue1)
                                            End If
                                    End Select
                                    ' Scaling skips flag codes so they survive unchanged.
                                    If TempArray(TypeIndex) > COMMON.GetSpecialOutputFlags(0, True) Then
                                        TempArray(TypeIndex) = TempValue3 * TempArray(TypeIndex) / AutoDetectMultiplier
                                    End If
                                Case 8
                                    ' A table-driven valve reports its solver open percent
                                    ' directly.
                                    If .JValve.CvKvFromTable = 1 Then
                                        TempArray(TypeIndex) = .JValve.OpenPctSolver
                                        If TempArray(TypeIndex) > COMMON.GetSpecialOutputFlags(0, True) Then
                                            TempArray(TypeIndex) = TempValue3 * TempArray(TypeIndex) / AutoDetectMultiplier
                                        End If
                                    Else
                                        Select Case .JValve.LossType
                                            ' Without a table, LossType 0 derives a Cv from K.
                                            ' LossType 7 converts that Cv to Kv before the percent
                                            ' lookup. Other loss types show no value.
                                            Case 0
                                                TempValue2 = -1.0
                                                TempValue1 = Cv_From_K_Arrow(JctIndex, TempValue2, TrimWarning)
                                                ' Only a negative Cv is rejected here, so a Cv of
                                                ' exactly 0 still reaches GetOpenPctFromCV, unlike
                                                ' the control-valve branch.
                                                If TempValue1 < 0.0 Then
                                                    TempArray(TypeIndex) = COMMON.GetSpecialOutputFlags(3, False) 'NoValue
                                                Else
                                                    TempArray(TypeIndex) = .JValve.GetOpenPctFromCV(TempValue1)
                                                End If
                                            Case 7
                                                TempValue2 = -1.0
                                                TempValue1 = Cv_From_K_Arrow(JctIndex, TempValue2, TrimWarning)
                                                TempValue4 = CodeBase.UNITS.Cv_To_Kv(TempValue1)
                                                If TempValue4 < 0.0 Then
                                                    TempArray(TypeIndex) = COMMON.GetSpecialOutputFlags(3, False) 'NoValue
                                                Else
                                                    TempArray(TypeIndex) = .JValve.GetOpenPctFromCV(TempValue4)
                                                End If
                                            Case Else
                                                TempArray(TypeIndex) = COMMON.GetSpecialOutputFlags(3, False) 'NoValue
                                        End Select
                                        If TempArray(TypeIndex) > COMMON.GetSpecialOutputFlags(0, True) Then
                                            TempArray(TypeIndex) = TempValue3 * TempArray(TypeIndex) / AutoDetectMultiplier
                                        End If
                                    End If
                                Case 27
                                    ' Three-way valves read branch curve 1 (positive row index) or
                                    ' 3 (negative). They pass the Kv instead of the Cv when
                                    ' LossType is not 0.
                                    If RowValveIndex(TypeIndex) > 0 Then
                                        PipeIndex = .PipeIndex(2)
                                        If .JThreeWayValve.LossType = 0 Then
                                            TempValue1 = .JThreeWayValve.Cv1Solver
                                            TempArray(TypeIndex) = .JThreeWayValve.GetOpenPctFromCV(TempValue1, 1)
                                        Else
                                            TempValue4 = .JThreeWayValve.Kv1Solver
                                            TempArray(TypeIndex) = .JThreeWayValve.GetOpenPctFromCV(TempValue4, 1)
                                        End If
                                    Else
                                        PipeIndex = .PipeIndex(3)
                                        If .JThreeWayValve.LossType = 0 Then
                                            TempValue1 = .JThreeWayValve.Cv2Solver
                                            TempArray(TypeIndex) = .JThreeWayValve.GetOpenPctFromCV(TempValue1, 3)
                                        Else
                                            TempValue4 = .JThreeWayValve.Kv2Solver
                                            TempArray(TypeIndex) = .JThreeWayValve.GetOpenPctFromCV(TempValue4, 3)
                                        End If
                                    End If
                                    ' Both branches get the same TempValue3 scaling and
                                    ' AutoDetectMultiplier division as the other valve types.
                                    If TempArray(TypeIndex) > COMMON.GetSpecialOutputFlags(0, True) Then
                                        TempArray(TypeIndex) = TempValue3 * TempArray(TypeIndex) / AutoDetectMultiplier
                                    End If
                                Case Else
                                    TempArray(TypeIndex) = COMMON.GetSpecialOutputFlags(3, False) 'NoValue
                            End Select
                        End If
                    End With
                Else
                    ' Saved open percentages are scaled by TempValue3 only, without the
                    ' AutoDetectMultiplier division applied to live values.
                    If ReturnJctValue > COMMON.GetSpecialOutputFlags(0, True) Then
                        TempArray(TypeIndex) = TempValue3 * ReturnJctValue
                    Else
                        TempArray(TypeIndex) = ReturnJctValue
                    End If

                End If
            Next TypeIndex

        ' Flow-area column, read from the valve's open-percent curve.
        Case 10
            ' Areas are in ft² internally, and this factor turns ft² into Units.
            If ConvertUnits = True Then TempValue3 = CodeBase.UNITS.Convert_From_Feet_Squared(Units)
            For TypeIndex = FirstObjIndex To LastObjIndex
                GetValveSumJctIndexOrValueFromOutFile(Index, TypeIndex, RowValveIndex, OutType, TimeStep, UseSolutionData, JctIndex, ReturnJctValue)
                If JctIndex > 0 Then
                    With JctObj(JctIndex)
                        If .SpecialConditionSolver = 1 Or Len(.JctClosedBy) > 0 Or .ModelStatus = 11 Then
                            TempArray(TypeIndex) = COMMON.GetSpecialOutputFlags(3, False) 'MoJctIsClosed
                        ElseIf .SpecialConditionSolver = 3 And RowValveIndex(TypeIndex) > 0 Then
                            TempArray(TypeIndex) = COMMON.GetSpecialOutputFlags(3, False) 'Jct3WayIsClosed
                        ElseIf .SpecialConditionSolver = 4 And RowValveIndex(TypeIndex) < 0 Then
                            TempArray(TypeIndex) = COMMON.GetSpecialOutputFlags(3, False) 'Jct3WayIsClosed
                        Else
                            ' Only types 9, 8 and 27 get an area. Any other junction type shows no
                            ' value.
                            Select Case .JctType
                                Case 9
                                    ' Control valves read the table value here with no LossType
                                    ' split. A negative result shows no value.
                                    TempValue1 = Cv_or_Kv_From_ControlValveTable(JctIndex)
                                    If TempValue1 < 0.0 Then
                                        TempArray(TypeIndex) = COMMON.GetSpecialOutputFlags(3, False) 'NoValue
                                    Else
                                        ' The curve needs at least two points and a unit on its Y
                                        ' column 2. The area comes out in that unit, is turned
                                        ' into ft², then into Units. For a curve in in², 144 in²
                                        ' becomes 1 ft².
                                        If .JControlValve.OpenPctInfo.NumDataPoints >= 2 And (CommonStrings.UnitsExist(.JControlValve.OpenPctInfo.YUnits(2))) Then
                                            ' GetAreaFromCV maps the value through the valve's
                                            ' open-percent curve. A result at or below the flag
                                            ' threshold is left unscaled.
                                            TempArray(TypeIndex) = .JControlValve.GetAreaFromCV(TempValue1)
                                            If TempArray(TypeIndex) > COMMON.GetSpecialOutputFlags(0, True) Then
                                                TempArray(TypeIndex) = TempValue3 * TempArray(TypeIndex) * CodeBase.UNITS.Convert_To_Feet_Squared(.JControlValve.OpenPctInfo.YUnits(2))
                                            End If
                                        Else
                                            TempArray(TypeIndex) = COMMON.GetSpecialOutputFlags(3, False) 'NoValue
                                        End If
                                    End If
                                ' Valves of type 8 first derive a Cv from K. When LossType is not
                                ' 0 they turn it into a Kv before the area lookup.
                                Case 8
                                    TempValue2 = -1.0
                                    TempValue1 = Cv_From_K_Arrow(JctIndex, TempValue2, TrimWarning)
                                    If TempValue1 < 0.0 Then
                                        TempArray(TypeIndex) = COMMON.GetSpecialOutputFlags(3, False) 'NoValue
                                    Else
                                        If .JValve.OpenPctInfo.NumDataPoints >= 2 And (CommonStrings.UnitsExist(.JValve.OpenPctInfo.YUnits(2))) Then
                                            If JctObj(JctIndex).JValve.LossType = 0 Then
                                                TempArray(TypeIndex) = .JValve.GetAreaFromCV(TempValue1)
                                            Else
                                                TempValue4 = CodeBase.UNITS.Cv_To_Kv(TempValue1)
                                                TempArray(TypeIndex) = .JValve.GetAreaFromCV(TempValue4)
                                            End If
                                            If TempArray(TypeIndex) > COMMON.GetSpecialOutputFlags(0, True) Then
                                                TempArray(TypeIndex) = TempValue3 * TempArray(TypeIndex) * CodeBase.UNITS.Convert_To_Feet_Squared(.JValve.OpenPctInfo.YUnits(2))
                                            End If
                                        Else
                                            TempArray(TypeIndex) = COMMON.GetSpecialOutputFlags(3, False) 'NoValue
                                        End If
                                    End If
                                Case 27
                                    If RowValveIndex(TypeIndex) > 0 Then
                                        PipeIndex = JctObj(JctIndex).PipeIndex(2)
                                        TempValue1 = .JThreeWayValve.Cv1Solver
                                        ' Three-way branches read curve column pairs (1, 2) and
                                        ' (3, 4).
                                        TempArray(TypeIndex) = .JThreeWayValve.GetAreaFromCV(TempValue1, 1, 2)
                                    Else
                                        PipeIndex = JctObj(JctIndex).PipeIndex(3)
                                        TempValue1 = .JThreeWayValve.Cv2Solver
                                        TempArray(TypeIndex) = .JThreeWayValve.GetAreaFromCV(TempValue1, 3, 4)
                                    End If
                                    ' Both branches are scaled by the curve's YUnits(2) first and
                                    ' then by TempValue3.
                                    If TempArray(TypeIndex) > COMMON.GetSpecialOutputFlags(0, True) Then
                                        TempArray(TypeIndex) = TempArray(TypeIndex) * CodeBase.UNITS.Convert_To_Feet_Squared(.JThreeWayValve.OpenPctInfo.YUnits(2))
                                        TempArray(TypeIndex) = TempValue3 * TempArray(TypeIndex)
                                    End If
                                Case Else
                                    TempArray(TypeIndex) = COMMON.GetSpecialOutputFlags(3, False) 'NoValue
                            End Select
                        End If
                    End With
                Else
                    ' Saved areas are already in ft², so only TempValue3 is applied.
                    If ReturnJctValue > COMMON.GetSpecialOutputFlags(0, True) Then
                        TempArray(TypeIndex) = TempValue3 * ReturnJctValue
                    Else
                        TempArray(TypeIndex) = ReturnJctValue
                    End If

                End If
            Next TypeIndex

        ' Equivalent orifice area from the final K factor, passing 0.6 to FindOrificeEquivArea. A
        ' K of 0 or less gives no value.
        Case 13
            If ConvertUnits = True Then TempValue3 = CodeBase.UNITS.Convert_From_Feet_Squared(Units)
            For TypeIndex = FirstObjIndex To LastObjIndex
                GetValveSumJctIndexOrValueFromOutFile(Index, TypeIndex, RowValveIndex, OutType, TimeStep, UseSolutionData, JctIndex, ReturnJctValue)
                If JctIndex > 0 Then
                    With JctObj(JctIndex)
                        If .SpecialConditionSolver = 1 Or Len(.JctClosedBy) > 0 Then
                            TempArray(TypeIndex) = COMMON.GetSpecialOutputFlags(3, False) 'MoJctIsClosed
                        ElseIf .SpecialConditionSolver = 3 And RowValveIndex(TypeIndex) > 0 Then
                            TempArray(TypeIndex) = COMMON.GetSpecialOutputFlags(3, False) 'Jct3WayIsClosed
                        ElseIf .SpecialConditionSolver = 4 And RowValveIndex(TypeIndex) < 0 Then
                            TempArray(TypeIndex) = COMMON.GetSpecialOutputFlags(3, False) 'Jct3WayIsClosed
                        Else
                            If .JctType <> 27 Then
                                ' The orifice is sized against pipe 1, or against the row's branch
                                ' pipe for a three-way valve.
                                PipeIndex = .PipeIndex(1)
                                ' FinalKFactor(JctIndex, False) supplies the K the orifice is
                                ' sized with.
                                CriticalKFactor = FinalKFactor(JctIndex, False)
                            Else
                                If RowValveIndex(TypeIndex) > 0 Then
                                    PipeIndex = .PipeIndex(2)
                                Else
                                    PipeIndex = .PipeIndex(3)
                                End If
                            End If
                            If CriticalKFactor > 0.0 Then
                                ' FindOrificeEquivArea sizes an orifice for the given K against
                                ' PipeIndex, with 0.6 as its last argument. The area comes back in
                                ' ft², to match TempValue3.
                                TempArray(TypeIndex) = FindOrificeEquivArea(JctIndex, CriticalKFactor, PipeIndex, 0.6)
                            Else
                                TempArray(TypeIndex) = COMMON.GetSpecialOutputFlags(3, False) 'NoValue
                            End If
                            ' Example: an area of 0.5 with a factor of 144 stores 72. Flag codes
                            ' stay unscaled.
                            If TempArray(TypeIndex) > COMMON.GetSpecialOutputFlags(0, True) Then TempArray(TypeIndex) = TempValue3 * TempArray(TypeIndex)
                        End If
                    End With
                Else
                    If ReturnJctValue > COMMON.GetSpecialOutputFlags(0, True) Then
                        TempArray(TypeIndex) = TempValue3 * ReturnJctValue
                    Else
                        TempArray(TypeIndex) = ReturnJctValue
                    End If
                End If
            Next TypeIndex

        ' Equivalent orifice diameter: the same area as OutType 13, turned into a diameter and
        ' scaled from feet.
        Case 14
            If ConvertUnits = True Then TempValue3 = CodeBase.UNITS.Convert_From_Feet(Units)
            For TypeIndex = FirstObjIndex To LastObjIndex
                GetValveSumJctIndexOrValueFromOutFile(Index, TypeIndex, RowValveIndex, OutType, TimeStep, UseSolutionData, JctIndex, ReturnJctValue)
                If JctIndex > 0 Then
                    With JctObj(JctIndex)
                        If .SpecialConditionSolver = 1 Or Len(.JctClosedBy) > 0 Then
                            TempArray(TypeIndex) = COMMON.GetSpecialOutputFlags(3, False) 'MoJctIsClosed
                        ElseIf .SpecialConditionSolver = 3 And RowValveIndex(TypeIndex) > 0 Then
                            TempArray(TypeIndex) = COMMON.GetSpecialOutputFlags(3, False) 'Jct3WayIsClosed
                        ElseIf .SpecialConditionSolver = 4 And RowValveIndex(TypeIndex) < 0 Then
                            TempArray(TypeIndex) = COMMON.GetSpecialOutputFlags(3, False) 'Jct3WayIsClosed
                        Else
                            If .JctType <> 27 Then
                                PipeIndex = .PipeIndex(1)
                                CriticalKFactor = FinalKFactor(JctIndex, False)
                            Else
                                If RowValveIndex(TypeIndex) > 0 Then
                                    PipeIndex = .PipeIndex(2)
                                Else
                                    PipeIndex = .PipeIndex(3)
                                End If
                            End If
                            TempArray(TypeIndex) = JUNCTION.Orifice_Area_From_K(CriticalKFactor, PipeObj(PipeIndex).Area(diaChangeEnum.diaSolverReduced), 0.6)
                            ' Only a positive K gets an area. Otherwise the row shows no value and
                            ' is not turned into a diameter.
                            If CriticalKFactor > 0.0 Then
                                TempArray(TypeIndex) = FindOrificeEquivArea(JctIndex, CriticalKFactor, PipeIndex, 0.6)
                            Else
                                TempArray(TypeIndex) = COMMON.GetSpecialOutputFlags(3, False) 'NoValue
                            End If
                            ' Diameter from the area of a circle, d = sqrt(4A/π). 0.7854 ft² gives
                            ' 1 ft before unit scaling.
                            If TempArray(TypeIndex) > COMMON.GetSpecialOutputFlags(0, True) Then TempArray(TypeIndex) = TempValue3 * CommonNumbers.Sqrt(4.0 / Math.PI * TempArray(TypeIndex))
                        End If
                    End With
                Else
                    ' Saved diameters are already in feet and take only TempValue3.
                    If ReturnJctValue > COMMON.GetSpecialOutputFlags(0, True) Then
                        TempArray(TypeIndex) = TempValue3 * ReturnJctValue
                    Else
                        TempArray(TypeIndex) = ReturnJctValue
                    End If
                End If
            Next TypeIndex

        ' Accumulated volume through the valve, scaled from ft³.
        Case 15
            If ConvertUnits = True Then TempValue3 = CodeBase.UNITS.Convert_From_Feet_Cubed(Units)

            For TypeIndex = FirstObjIndex To LastObjIndex
                ' The lookup still runs for steady runs and step 0, although those rows do not use
                ' its result.
                GetValveSumJctIndexOrValueFromOutFile(Index, TypeIndex, RowValveIndex, OutType, TimeStep, UseSolutionData, JctIndex, ReturnJctValue)
                ' Accumulated totals exist only in transient runs, so steady runs show no value.
                ' Step 0 shows 0 since nothing has accumulated yet. A whole-table read of the
                ' saved output in an analysisTypeTransientWH run sets TimeStep to 0, so every row
                ' there shows 0 as well.
                If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeSteady Then
                    TempArray(TypeIndex) = COMMON.GetSpecialOutputFlags(3, False) 'NoValue
                ElseIf TimeStep = 0 Then
                    TempArray(TypeIndex) = 0.0
                Else
                    ' Live totals are read from the accumulator kept by each junction type.
                    If JctIndex > 0 Then
                        Select Case JctObj(JctIndex).JctType
                            Case 9
                                TempArray(TypeIndex) = JctObj(JctIndex).JControlValve.OutputVolFlowAcc
                            Case 10
                                TempArray(TypeIndex) = JctObj(JctIndex).JCheckValve.OutputVolFlowAcc
                            Case 21
                                TempArray(TypeIndex) = JctObj(JctIndex).JReliefValve.OutputVolFlowAcc
                            Case 8
                                TempArray(TypeIndex) = JctObj(JctIndex).JValve.OutputVolFlowAcc
                            Case 27
                                ' Three-way valves keep a separate accumulated total for each
                                ' branch.
                                If RowValveIndex(TypeIndex) > 0 Then
                                    TempArray(TypeIndex) = JctObj(JctIndex).JThreeWayValve.OutputVolFlowAcc1
                                Else
                                    TempArray(TypeIndex) = JctObj(JctIndex).JThreeWayValve.OutputVolFlowAcc2
                                End If
                        End Select
                        ' Flag codes skip the unit factor.
                        If TempArray(TypeIndex) > COMMON.GetSpecialOutputFlags(0, True) Then
                            TempArray(TypeIndex) = TempValue3 * TempArray(TypeIndex)
                        End If
                    Else
                        If ReturnJctValue > COMMON.GetSpecialOutputFlags(0, True) Then
                            TempArray(TypeIndex) = TempValue3 * ReturnJctValue
                        Else
                            TempArray(TypeIndex) = ReturnJctValue
                        End If

                    End If
                End If
            Next TypeIndex

        ' Accumulated mass through the valve, scaled from lbm.
        Case 16
            If ConvertUnits = True Then TempValue3 = CodeBase.UNITS.Convert_From_lbm(Units)

            For TypeIndex = FirstObjIndex To LastObjIndex
                GetValveSumJctIndexOrValueFromOutFile(Index, TypeIndex, RowValveIndex, OutType, TimeStep, UseSolutionData, JctIndex, ReturnJctValue)
                ' Same rules as the accumulated volume column: steady runs show no value and step
                ' 0 shows 0.
                If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeSteady Then
                    TempArray(TypeIndex) = COMMON.GetSpecialOutputFlags(3, False) 'NoValue
                ElseIf TimeStep = 0 Then
                    TempArray(TypeIndex) = 0.0
                Else
                    If JctIndex > 0 Then
                        ' Same per-type selection as the volume column, reading the mass totals
                        ' instead.
                        Select Case JctObj(JctIndex).JctType
                            Case 9
                                TempArray(TypeIndex) = JctObj(JctIndex).JControlValve.OutputMassFlowAcc
                            Case 10
                                TempArray(TypeIndex) = JctObj(JctIndex).JCheckValve.OutputMassFlowAcc
                            Case 21
                                TempArray(TypeIndex) = JctObj(JctIndex).JReliefValve.OutputMassFlowAcc
                            Case 8
                                TempArray(TypeIndex) = JctObj(JctIndex).JValve.OutputMassFlowAcc
                            Case 27
                                If RowValveIndex(TypeIndex) > 0 Then
                                    TempArray(TypeIndex) = JctObj(JctIndex).JThreeWayValve.OutputMassFlowAcc1
                                Else
                                    TempArray(TypeIndex) = JctObj(JctIndex).JThreeWayValve.OutputMassFlowAcc2
                                End If
                        End Select
                        If TempArray(TypeIndex) > COMMON.GetSpecialOutputFlags(0, True) Then
                            TempArray(TypeIndex) = TempValue3 * TempArray(TypeIndex)
                        End If
                    Else
                        If ReturnJctValue > COMMON.GetSpecialOutputFlags(0, True) Then
                            TempArray(TypeIndex) = TempValue3 * ReturnJctValue
                        Else
                            TempArray(TypeIndex) = ReturnJctValue
                        End If

                    End If
                End If
            Next TypeIndex

        ' Valve factors FP, FR and ReV are shown without unit scaling. Values from the saved
        ' output are copied as read.
        Case 19
            For TypeIndex = FirstObjIndex To LastObjIndex
                GetValveSumJctIndexOrValueFromOutFile(Index, TypeIndex, RowValveIndex, OutType, TimeStep, UseSolutionData, JctIndex, ReturnJctValue)
                If JctIndex > 0 Then
                    With JctObj(JctIndex)
                        If .SpecialConditionSolver = 1 Or Len(.JctClosedBy) > 0 Then
                            TempArray(TypeIndex) = COMMON.GetSpecialOutputFlags(3, False) 'MoJctIsClosed
                        ElseIf .SpecialConditionSolver = 3 And RowValveIndex(TypeIndex) > 0 Then
                            TempArray(TypeIndex) = COMMON.GetSpecialOutputFlags(3, False) 'Jct3WayIsClosed
                        ElseIf .SpecialConditionSolver = 4 And RowValveIndex(TypeIndex) < 0 Then
                            TempArray(TypeIndex) = COMMON.GetSpecialOutputFlags(3, False) 'Jct3WayIsClosed
                        Else
                            ' Types 8, 10, 21 and 9 each report the FP field of their own valve
                            ' data.
                            Select Case .JctType
                                Case 8
                                    TempArray(TypeIndex) = .JValve.FP
                                Case 10
                                    TempArray(TypeIndex) = .JCheckValve.FP
                                Case 21
                                    TempArray(TypeIndex) = .JReliefValve.FP
                                Case 9
                                    TempArray(TypeIndex) = .JControlValve.FP
                            End Select
                        End If
                    End With
                Else
                    TempArray(TypeIndex) = ReturnJctValue
                End If
            Next TypeIndex
        ' FR column, with the same closure rules as the FP column.
        Case 20
            For TypeIndex = FirstObjIndex To LastObjIndex
                GetValveSumJctIndexOrValueFromOutFile(Index, TypeIndex, RowValveIndex, OutType, TimeStep, UseSolutionData, JctIndex, ReturnJctValue)
                If JctIndex > 0 Then
                    With JctObj(JctIndex)
                        If .SpecialConditionSolver = 1 Or Len(.JctClosedBy) > 0 Then
                            TempArray(TypeIndex) = COMMON.GetSpecialOutputFlags(3, False) 'MoJctIsClosed
                        ElseIf .SpecialConditionSolver = 3 And RowValveIndex(TypeIndex) > 0 Then
                            TempArray(TypeIndex) = COMMON.GetSpecialOutputFlags(3, False) 'Jct3WayIsClosed
                        ElseIf .SpecialConditionSolver = 4 And RowValveIndex(TypeIndex) < 0 Then
                            TempArray(TypeIndex) = COMMON.GetSpecialOutputFlags(3, False) 'Jct3WayIsClosed
                        Else
                            ' Valves, check valves and relief valves report their own FR. Types 9
                            ' and 27 are given the no-value flag explicitly.
                            Select Case .JctType
                                Case 8
                                    TempArray(TypeIndex) = .JValve.FR
                                Case 10
                                    TempArray(TypeIndex) = .JCheckValve.FR
                                Case 21
                                    TempArray(TypeIndex) = .JReliefValve.FR
                                Case 9
                                    ' Control valves and three-way valves have no FR and show no
                                    ' value.
                                    TempArray(TypeIndex) = COMMON.GetSpecialOutputFlags(3, False) 'NoValue
                                Case 27
                                    TempArray(TypeIndex) = COMMON.GetSpecialOutputFlags(3, False) 'NoValue
                            End Select
                        End If
                    End With
                Else
                    TempArray(TypeIndex) = ReturnJctValue
                End If
            Next TypeIndex
        ' ReV column. Only types 8, 10 and 21 are matched, each reading its own ReV.
        Case 21
            For TypeIndex = FirstObjIndex To LastObjIndex
                GetValveSumJctIndexOrValueFromOutFile(Index, TypeIndex, RowValveIndex, OutType, TimeStep, UseSolutionData, JctIndex, ReturnJctValue)
                If JctIndex > 0 Then
                    With JctObj(JctIndex)
                        If .SpecialConditionSolver = 1 Or Len(.JctClosedBy) > 0 Then
                            TempArray(TypeIndex) = COMMON.GetSpecialOutputFlags(3, False) 'MoJctIsClosed
                        ElseIf .SpecialConditionSolver = 3 And RowValveIndex(TypeIndex) > 0 Then
                            TempArray(TypeIndex) = COMMON.GetSpecialOutputFlags(3, False) 'Jct3WayIsClosed
                        ElseIf .SpecialConditionSolver = 4 And RowValveIndex(TypeIndex) < 0 Then
                            TempArray(TypeIndex) = COMMON.GetSpecialOutputFlags(3, False) 'Jct3WayIsClosed
                        Else
                            Select Case .JctType
                                Case 8
                                    TempArray(TypeIndex) = .JValve.ReV
                                Case 10
                                    TempArray(TypeIndex) = .JCheckValve.ReV
                                Case 21
                                    TempArray(TypeIndex) = .JReliefValve.ReV
                            End Select
                        End If
                    End With
                Else
                    TempArray(TypeIndex) = ReturnJctValue
                End If
            Next TypeIndex
        ' An unknown OutType fills every row with the no-value flag.
        Case Else
            ' The row range is still honoured, so a single-row call marks only that row.
            For TypeIndex = FirstObjIndex To LastObjIndex
                TempArray(TypeIndex) = COMMON.GetSpecialOutputFlags(3, False)
            Next TypeIndex
    End Select
End Sub

End Module
