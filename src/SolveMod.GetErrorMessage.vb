' Turns solver error codes into user-facing text, copies per-pipe loss coefficients from certain
' junctions into the solver's KLJ arrays, spreads leg selection along chains of two-leg junctions,
' and checks whether any leg carries a set or summed flow. The routines share module-level solver
' state rather than passing data to each other: JctObj, SolverLegObj, NumSolverLegObjs and the
' four KLJ arrays. SetPipeSpecificJctKValues needs each junction's PipeIndex and PipeIndexSigned
' lists filled first, and SetFlowPathLegs needs NumLegsAtJct and LegsAtJct built before it walks.
' GetErrorMessage reads no solver state; it only maps a code to text.
Option Strict Off
Option Explicit On

Partial Module SolveMod

    'KLJOff - Misc Solver


    ' --- construct a message to report to the user about the error code given. ---
    Friend Function GetErrorMessage(ByRef LocalSolverError As SolverErrorEnum) As String
        ' Used only for the no-steady-solution message, which is built from two sentences joined
        ' with a leading space.
        Dim suffix As String
        ' Start with the empty string so every path that assigns no text returns "". A code of
        ' zero gives "" whatever the value of CANCEL_SOLVER: either it matches that case and
        ' exits, or it matches no case at all.
        GetErrorMessage = ""

        ' Positive codes are treated as Visual Basic runtime error numbers, and ErrorToString
        ' returns the runtime's own text for them. For example, 11 gives the division-by-zero
        ' message.
        If (LocalSolverError > 0) Then
            GetErrorMessage = ErrorToString(LocalSolverError)
        Else
            ' Only zero and negative codes reach here. CANCEL_SOLVER is tested before the negative
            ' range, so a cancel never reaches the Case Else logging below, whatever its sign.
            Select Case LocalSolverError

                Case SolverErrorEnum.CANCEL_SOLVER
                    Exit Function  'no message is shown.

                ' Negative codes are the solver's own error codes, and the inner Select maps each
                ' of them to fixed text.
                Case Is < 0
                    Select Case LocalSolverError

                        Case SolverErrorEnum.FLOWRATE_CONVERGENCE_ERROR
                            GetErrorMessage = "Flow rate did not converge. Check Help for suggestions."

                        Case SolverErrorEnum.PRESSURE_CONVERGENCE_ERROR
                            GetErrorMessage = "Pressure did not converge. Check Help for suggestions."

                        Case SolverErrorEnum.TEMPERATURE_CONVERGENCE_ERROR
                            GetErrorMessage = "Temperature did not converge. Check Help for suggestions."

                        Case SolverErrorEnum.TEMPERATURE_FROM_ENTHALPY_ERROR
                            GetErrorMessage = "Problem occurred calculating Temperature From Enthalpy."

                        Case SolverErrorEnum.HEAT_EXCHANGER_ERROR
                            GetErrorMessage = "Problem occurred calculating heat exchanger conditions."

                        Case SolverErrorEnum.PIPE_fluidVariablePropertiesHeatTransfer_ERROR
                            GetErrorMessage = "Problem occurred calculating heat transfer in a pipe."

                        Case SolverErrorEnum.PIPE_HEAT_FLUX_ERROR
                            GetErrorMessage = "Problem occurred calculating heat flux in a pipe."

                        Case SolverErrorEnum.REDLICHKWONG_ERROR
                            GetErrorMessage = "Problem calculating compressibility using Redlich Kwong."


                        Case SolverErrorEnum.MACH_NUMBER_ITERATION_ERROR
                            GetErrorMessage = "Problem iterating on Mach number."

                        Case SolverErrorEnum.GENERALIZED_ENTHALPY_ERROR
                            GetErrorMessage = "Problem calculating enthalpy with Generalized method."

                        Case SolverErrorEnum.LOG_MEAN_TEMP_PROBLEM
                            GetErrorMessage = "Problem resolving log mean temperature for a pipe."

                        Case SolverErrorEnum.ENTHALPY_INTERPOLATION
                            GetErrorMessage = "Problem occurred calculating temperature from enthalpy and pressure."

                        Case SolverErrorEnum.MIXTURE_ENTHALPY_CONVERGENCE_ERROR
                            GetErrorMessage = "Problem calculating enthalpy at a junction with dynamic mixing."

                        Case SolverErrorEnum.RELIEF_VALVE_ITERATION_ERROR
                            GetErrorMessage = "Relief valve convergence problem."

                        Case SolverErrorEnum.VOL_FLOW_PUMP_ERROR
                            GetErrorMessage = "Error calculating flow in pipe with volumetric flow compressor/fan."

                        Case SolverErrorEnum.VOL_FLOW_CONTROL_VALVE_ERROR
                            GetErrorMessage = "Error calculating flow in pipe with volumetric flow control valve."

                        Case SolverErrorEnum.MATRIX_ERROR
                            ' The suggested alternative is whatever GetMatrixMethodText returns
                            ' for method index 1, so this text changes if that mapping changes.
                            GetErrorMessage = "An error occurred during matrix inversion. Try a different matrix method in Solution Control, such as " & GetMatrixMethodText(1) & "."

                        Case SolverErrorEnum.CAVITATION_ERROR
                            GetErrorMessage = "Cavitation exists in steady flow results. Transient calculation cannot be performed."

                        Case SolverErrorEnum.REF_TEMPERATURE_ERROR
                            GetErrorMessage = "Problem calculating reference temperature for fluid."

                        Case SolverErrorEnum.ENTHALPY_TABLE_LOOKUP_ERROR
                            GetErrorMessage = "Problem calculating enthalpy with Table Lookup method."

                        Case SolverErrorEnum.COMPRESSIBILITY_FACTOR_ERROR
                            GetErrorMessage = "Problem calculating compressibility factor."

                        Case SolverErrorEnum.ADIABATIC_METHOD_ERROR
                            GetErrorMessage = "Problem iterating for Mach Number in adiabatic solution."

                        Case SolverErrorEnum.ISOTHERMAL_METHOD_ERROR
                            GetErrorMessage = "Problem iterating for Mach Number in isothermal solution."

                        Case SolverErrorEnum.INCONSISTENT_TRANSIENT_ERROR
                            GetErrorMessage = "Steady state and initial transient input is inconsistent."

                        Case SolverErrorEnum.PIPE_COSTS_NOT_ALL_DEFINED
                            GetErrorMessage = "Some pipe costs have not been specified."

                        Case SolverErrorEnum.JCT_COSTS_NOT_ALL_DEFINED
                            GetErrorMessage = "Some junction costs have not been specified."


                        Case SolverErrorEnum.OPTIMIZATION_SETUP_ERROR
                            GetErrorMessage = "There were errors in the model setup for sizing."

                        Case SolverErrorEnum.OPTIMIZATION_SETUP_SIZE
                            GetErrorMessage = "Model size larger than recommended size."

                        Case SolverErrorEnum.UNARCHIVE_ERROR
                            GetErrorMessage = "Error unarchiving data."

                        Case SolverErrorEnum.PIPE_MATERIAL_NOT_IN_DB
                            GetErrorMessage = "Pipe material not found in database."

                        Case SolverErrorEnum.TANK_LIQUIDLEVEL_ERROR
                            GetErrorMessage = "Tank with unknown initial liquid level had a liquid level below the pipe elevations, and the level could not be calculated."

                        Case SolverErrorEnum.TANK_SURFACEPRESSURE_ERROR
                            GetErrorMessage = "Tank with unknown initial surface pressure had a negative absolute pressure at the Tank."

                        Case SolverErrorEnum.MULTIFLUID_ERROR
                            GetErrorMessage = "Fluid groups not setup properly for multifluid heat transfer."

                        Case SolverErrorEnum.GSC_SETUP_ERROR
                            GetErrorMessage = "Error setting up Goal Seek and Control."

                        Case SolverErrorEnum.FORCE_SET_ERROR
                            GetErrorMessage = "Force Set definition errors."

                        Case SolverErrorEnum.STMCALC_ERROR
                            GetErrorMessage = "Error occurred obtaining ASME Steam properties."

                        Case SolverErrorEnum.FLUID_PROPERTY_ERROR
                            GetErrorMessage = "Custom fluid created by user does not have gas thermal conductivity data which is required for pipe heat transfer calculations."

                        Case SolverErrorEnum.TRANSIENT_ITERATION_ERROR
                            GetErrorMessage = "Could not converge on finite tank level change during transient."

                        Case SolverErrorEnum.BAYER_DLL_ERROR
                            GetErrorMessage = "Error accessing Bayer Liquor Properties DLL"

                        Case SolverErrorEnum.DETERMINE_LEG_ERROR
                            GetErrorMessage = "Error setting up flow path legs."

                        Case SolverErrorEnum.OUT_FILE_PERMISSIONS_ERROR
                            GetErrorMessage = "Could not write to the .out file. Verify you have write permissions to the folder where the model file is located."

                        Case SolverErrorEnum.NO_REF_PRESSURE_ERROR
                            GetErrorMessage = "There are areas in the model that do not have a reference pressure."

                        Case SolverErrorEnum.SOLUTION_CONTROL_ERROR
                            GetErrorMessage = "Error with Solution Control parameters."

                        Case SolverErrorEnum.FRICTION_FACTOR_CONVERGENCE_ERROR
                            GetErrorMessage = "Could not converge on friction factor."

                        Case SolverErrorEnum.VACUUM_VALVE_TEMPERATURE_ERROR
                            GetErrorMessage = "Vacuum Breaker valve does not have temperature data."

                        Case SolverErrorEnum.PUMP_FOUR_QUAD_ITERATION_ERROR
                            GetErrorMessage = "Four quadrant pump convergence problem."

                        Case SolverErrorEnum.PUMP_INERTIA_ERROR
                            GetErrorMessage = "Pump inertia convergence problem."

                        Case SolverErrorEnum.ACCUMULATOR_ITERATION_ERROR
                            GetErrorMessage = "Accumulator volume convergence problem."

                        Case SolverErrorEnum.PUMP_SPEED_ITERATION_ERROR
                            GetErrorMessage = "Pump speed and head curve convergence problem."

                        Case SolverErrorEnum.INTERIOR_FLOW_ERROR
                            GetErrorMessage = "Interior flow balance error."

                        Case SolverErrorEnum.PIPE_SECTION_ERROR
                            GetErrorMessage = "A pipe had zero pipe sections."

                        Case SolverErrorEnum.LOCAL_LOSS_ROOT_ERROR
                            GetErrorMessage = "Root solution error for local loss."

                        Case SolverErrorEnum.VACUUM_VALVE_ITERATION_ERROR
                            GetErrorMessage = "Vacuum Breaker valve convergence problem."

                        Case SolverErrorEnum.VALVE_ITERATION_ERROR
                            GetErrorMessage = "Valve convergence problem."

                        Case SolverErrorEnum.TRANSIENT_INPUT_ERROR
                            GetErrorMessage = "Error in transient input data."

                        Case SolverErrorEnum.NO_STEADY_SOLUTION_ERROR
                            ' The text is built in two steps and only then assigned to the result,
                            ' so the second sentence needs its leading space.
                            suffix = "One or more pipes did not have a valid steady-state solution. Run the model as Steady-State Only and check for pipes with 'No Solution'."
                            suffix = suffix & " A likely cause of this problem are pipes that are isolated during steady-state calculations due to junction Special Condition application at both ends."
                            GetErrorMessage = suffix

                        Case SolverErrorEnum.IMPROPER_PARTIAL_PIPE
                            GetErrorMessage = "Improper use of partially full pipe feature."

                        Case SolverErrorEnum.WEIR_ITERATION_ERROR
                            GetErrorMessage = "Weir liquid level convergence problem."

                        Case SolverErrorEnum.DUPLICATE_REF_PRESSURES
                            GetErrorMessage = "Duplicate reference pressures exist in the system."

                        Case SolverErrorEnum.PAT_SPEED_ITERATION_ERROR
                            GetErrorMessage = "Pump as turbine speed and head curve convergence problem."

                        Case SolverErrorEnum.PAT_SPEED_ITERATION_ERROR
                            GetErrorMessage = "Pump as turbine inertia convergence problem."

                        Case SolverErrorEnum.GENERAL_TRANSIENT_ERROR
                            GetErrorMessage = "General error occurred during the transient calculations."

                        Case SolverErrorEnum.PROTECTION_ERROR
                            GetErrorMessage = "Error occurred checking copy protection."

                        Case SolverErrorEnum.CONTINUOUS_ERROR
                            GetErrorMessage = "Error running the continuous sizing problem."

                        Case SolverErrorEnum.CONTINUOUS_ERROR_WK
                            GetErrorMessage = "Error running the continuous sizing problem in WK dimension. Contact Brightwater Software for assistance."

                        Case SolverErrorEnum.CONTINUOUS_ERROR_BOUND
                            GetErrorMessage = "Error running the continuous sizing problem in upper and lower bounds. Contact Brightwater Software for assistance."

                        ' Two distinct codes share one message here, so the user cannot tell them
                        ' apart from the text alone.
                        Case SolverErrorEnum.CONTINUOUS_ERROR_NCOLA1, SolverErrorEnum.CONTINUOUS_ERROR_NCOLA2
                            GetErrorMessage = "Error running the continuous sizing problem in design requirement gradient matrix size. Contact Brightwater Software for assistance."

                        Case SolverErrorEnum.CONTINUOUS_INFEASIBLE_ERROR
                            GetErrorMessage = "No feasible design found for the continuous sizing problem."

                        Case SolverErrorEnum.PFADATA_ERROR
                            GetErrorMessage = "PFA data is not valid."

                        Case SolverErrorEnum.DISCRETE_ERROR
                            GetErrorMessage = "Error running the discrete sizing problem."

                        Case SolverErrorEnum.DISCRETE_ERROR_WK
                            GetErrorMessage = "Error running the discrete sizing problem in WK dimension. Contact Brightwater Software for assistance."

                        Case SolverErrorEnum.DISCRETE_ERROR_BOUND
                            GetErrorMessage = "Error running the discrete sizing problem in upper and lower bounds. Contact Brightwater Software for assistance."

                        ' As with the continuous case, both discrete NCOLA codes give identical
                        ' text.
                        Case SolverErrorEnum.DISCRETE_ERROR_NCOLA1, SolverErrorEnum.DISCRETE_ERROR_NCOLA2
                            GetErrorMessage = "Error running the discrete sizing problem in design requirement gradient matrix size. Contact Brightwater Software for assistance."

                        Case SolverErrorEnum.DISCRETE_INFEASIBLE_ERROR
                            GetErrorMessage = "No feasible design found for the discrete sizing problem."

                        Case SolverErrorEnum.GENERAL_ERROR
                            GetErrorMessage = "General Error."

                        Case SolverErrorEnum.IGNORE_LOCAL_ITERATION_ERROR
                            GetErrorMessage = "Local iteration problem ignored.."

                        Case SolverErrorEnum.REFPROP_FLUID_NOT_FOUND_GENERAL
                            GetErrorMessage = "Internal REFPROP system fluid or external convection fluid could not be defined."

                        Case SolverErrorEnum.REFPROP_FLUID_NOT_FOUND_EXTERNAL
                            GetErrorMessage = "One or more external convection fluids could not be defined"

                        Case SolverErrorEnum.REFPROP_FLUID_NOT_FOUND_INTERNAL
                            GetErrorMessage = "REFPROP System fluid could not be defined."

                        Case SolverErrorEnum.REFPROP_MIXTURE_COMPONENT_NOT_FOUND
                            GetErrorMessage = "One or more REFPROP mixture components could not be defined."

                        Case SolverErrorEnum.MULTI_CONDITION_EVENT_ERROR
                            GetErrorMessage = "One or more transient mulit-condition events is not defined properly."

                        Case SolverErrorEnum.GASTRAN_BOUNDARY_SONIC_INFLOW_CONVERGENCE
                            GetErrorMessage = "Sonic inflow boundary iteration problem."

                        Case SolverErrorEnum.GASTRAN_BOUNDARY_SONIC_OUTFLOW_CONVERGENCE
                            GetErrorMessage = "Sonic outflow boundary iteration problem."

                        Case SolverErrorEnum.GASTRAN_BOUNDARY_STAGNATION_INFLOW_CONVERGENCE
                            GetErrorMessage = "Stagnation pressure inflow boundary iteration problem."

                        Case SolverErrorEnum.GASTRAN_BOUNDARY_STAGNATION_KFACTOR_INFLOW_CONVERGENCE
                            GetErrorMessage = "Stagnation pressure inflow boundary with K Factor iteration problem."

                        Case SolverErrorEnum.GASTRAN_BOUNDARY_STAGNATION_KFACTOR_OUTFLOW_CONVERGENCE
                            GetErrorMessage = "Stagnation pressure outflow boundary with K Factor iteration problem."

                        Case SolverErrorEnum.GASTRAN_BOUNDARY_STAGNATION_OUTFLOW_CONVERGENCE
                            GetErrorMessage = "Stagnation pressure outflow boundary iteration problem."

                        Case SolverErrorEnum.GASTRAN_BOUNDARY_STATICPRESSURE_KFACTOR_INFLOW_CONVERGENCE
                            GetErrorMessage = "Static pressure inflow boundary with K Factor iteration problem."

                        Case SolverErrorEnum.GASTRAN_BOUNDARY_STATICPRESSURE_KFACTOR_OUTFLOW_CONVERGENCE
                            GetErrorMessage = "Static pressure outflow boundary with K Factor iteration problem."

                        Case SolverErrorEnum.GASTRAN_BOUNDARY_FLOW_INFLOW_CONVERGENCE
                            GetErrorMessage = "Known flow inflow boundary iteration problem."

                        Case SolverErrorEnum.GASTRAN_BOUNDARY_FLOW_KFACTOR_INFLOW_CONVERGENCE
                            GetErrorMessage = "Known flow inflow boundary with K Factor iteration problem."

                        Case SolverErrorEnum.GASTRAN_BOUNDARY_FLOW_KFACTOR_OUTFLOW_CONVERGENCE
                            GetErrorMessage = "Known flow outflow boundary with K Factor iteration problem."

                        Case SolverErrorEnum.GASTRAN_BRANCH_CONVERGENCE
                            GetErrorMessage = "Branch iteration problem."

                        Case SolverErrorEnum.GASTRAN_FINITE_TANK_CONVERGENCE
                            GetErrorMessage = "Finite Tank iteration problem."

                        Case SolverErrorEnum.GASTRAN_FLOWCOEFF_EXIT_REVERSAL_CONVERGENCE
                            GetErrorMessage = "Exit Flow Coefficient Reversal iteration problem."

                        Case SolverErrorEnum.GASTRAN_FLOWCOEFF_INFLOW_STATE_CONVERGENCE
                            GetErrorMessage = "Inflow Flow Coefficient sonic state convergence problem."

                        Case SolverErrorEnum.GASTRAN_FLOWCOEFF_INFLOW_SUBSONIC_CONVERGENCE
                            GetErrorMessage = "Inflow Flow Coefficient subsonic iteration problem."

                        Case SolverErrorEnum.GASTRAN_FLOWCOEFF_INLINE_REVERSAL_CONVERGENCE
                            GetErrorMessage = "Inline Flow Coefficient reversal iteration problem."

                        Case SolverErrorEnum.GASTRAN_FLOWCOEFF_INLINE_SONIC_ERROR
                            GetErrorMessage = "Inline Flow Coefficient sonic iteration problem."

                        Case SolverErrorEnum.GASTRAN_FLOWCOEFF_INLINE_STATE_CONVERGENCE
                            GetErrorMessage = "Inline Flow Coefficient sonic state convergence problem."

                        Case SolverErrorEnum.GASTRAN_FLOWCOEFF_INLINE_SUBSONIC_CONVERGENCE
                            GetErrorMessage = "Inline Flow Coefficient subsonic iteration problem."

                        Case SolverErrorEnum.GASTRAN_FLOWCOEFF_OUTFLOW_SONIC_ERROR
                            GetErrorMessage = "Outflow Flow Coefficient sonic iteration problem."

                        Case SolverErrorEnum.GASTRAN_FLOWCOEFF_OUTFLOW_STATE_CONVERGENCE
                            GetErrorMessage = "Outflow Flow Coefficient sonic state convergence problem."

                        Case SolverErrorEnum.GASTRAN_FLOWCOEFF_OUTFLOW_SUBSONIC_CONVERGENCE
                            GetErrorMessage = "Outflow Flow Coefficient subsonic iteration problem."

                        Case SolverErrorEnum.GASTRAN_KFACTOR_INFLOW_SUBSONIC_CONVERGENCE
                            GetErrorMessage = "Inflow K Factor subsonic iteration problem."

                        Case SolverErrorEnum.GASTRAN_KFACTOR_INLINE_REVERSAL_CONVERGENCE
                            GetErrorMessage = "Inline K Factor reversal iteration problem."

                        Case SolverErrorEnum.GASTRAN_KFACTOR_INLINE_SONIC_CONVERGENCE
                            GetErrorMessage = "Inline K Factor sonic iteration problem."

                        Case SolverErrorEnum.GASTRAN_KFACTOR_INLINE_SUBSONIC_CONVERGENCE
                            GetErrorMessage = "Inline K Factor subsonic iteration problem."

                        Case SolverErrorEnum.GASTRAN_KFACTOR_OUTFLOW_SUBSONIC_CONVERGENCE
                            GetErrorMessage = "Outflow K Factor subsonic iteration problem."

                        Case SolverErrorEnum.GASTRAN_SECTION_CONDENSATION_VIOLATION
                            GetErrorMessage = "Transient Static Temperature violation of minimum temperature. Condensation likely."

                        Case SolverErrorEnum.GASTRAN_SECTION_MACH_ONE_EXCEEDED
                            GetErrorMessage = "Mach 1 was exceeded in the calculation of an interior pipe node."

                        Case SolverErrorEnum.GASTRAN_SECTION_SIGNIFICANT_GAMMA_CHANGE
                            GetErrorMessage = "Gamma changed more than allowed for a given time step."

                        Case SolverErrorEnum.GASTRAN_TRANSIENT_SETUP_DATA_MAPPING
                            GetErrorMessage = "Problem encountered during mapping of steady state results to transient intiial guess."

                        Case SolverErrorEnum.GASTRAN_TRANSIENT_SETUP_GRIDSPEED
                            GetErrorMessage = "Gridspeed calculation problem."

                        Case SolverErrorEnum.GASTRAN_TRANSIENT_SETUP_CHARACTERISTIC_INTERPOLATION_ERROR
                            GetErrorMessage = "The interpolation distance for the characteristics exceeded 1."

                        Case SolverErrorEnum.GASTRAN_STEADY_RESULTS_PROBLEM
                            GetErrorMessage = "The steady solution has unresolvable issues - the transient solution cannot continue. Run in Steady to diagnose."

                        ' Any negative code without its own Case lands here. It gets generic text,
                        ' and WriteLog is called, on this path only, so unmapped codes leave a log
                        ' call behind while mapped ones do not.
                        Case Else
                            GetErrorMessage = "Unknown error."
                            WriteLog()
                    End Select
            End Select
        End If

    End Function

    '=== SetCH_CQ ===========================================================
    Private Sub SetCH_CQ(ByRef jct As Integer, ByRef CH As Single, ByRef CQ As Single)

    End Sub

    '=== SetPipeSpecificJctKValues ==========================================
    ' Set the k values from the specific junction pointed to in the JBRanch
    ' into the LocalJctK array
    '========================================================================
    Private Sub SetPipeSpecificJctKValues(ByVal JctIndex As Integer)
        ' When EXE_Mode is true, a runtime error inside this routine skips to the next statement.
        ' For example, a bad pipe index would leave some KLJ entries unwritten while the loop goes
        ' on. Outside EXE_Mode, errors go to the caller.
        If EXE_Mode Then On Error Resume Next

        Dim loc_pipeindex As Integer
        Dim tempk As Integer

        ' Inside the With block, the dotted members and the explicit JctObj(JctIndex) references
        ' name the same junction.
        With JctObj(JctIndex)

            ' Only Specific junctions and the types numbered 2, 4, 16 and 24 write coefficients.
            ' For every other type the four KLJ arrays keep whatever they already held for these
            ' pipes.
            Select Case .JctType
                Case JunctionGeometryEnum.Specific, 2, 4, 16, 24
                    ' tempk is the 1-based position of a pipe in this junction's own list. It
                    ' indexes PipeIndex, PipeIndexSigned, K_In and K_Out together, so those lists
                    ' must stay in the same order.
                    For tempk = 1 To .NumberOfPipes

                        ' PipeIndex gives the network-wide pipe number that indexes the KLJ
                        ' arrays, unlike tempk, which is local to the junction.
                        loc_pipeindex = JctObj(JctIndex).PipeIndex(tempk)
                        ' The sign of PipeIndexSigned picks which pair of arrays is written. A
                        ' positive entry fills the Down-junction arrays for the pipe, and zero or
                        ' negative fills the Up-junction arrays, so each pipe gets one end's
                        ' values from this junction.
                        If JctObj(JctIndex).PipeIndexSigned(tempk) > 0 Then
                            ' On the Down side, K_Out goes with positive flow and K_In with
                            ' negative flow. For example, with signed index +7, K_In(1)=0.5 and
                            ' K_Out(1)=1.2, this gives KLJ_DownJctFlowPositive(7)=1.2 and
                            ' KLJ_DownJctFlowNegative(7)=0.5.
                            KLJ_DownJctFlowPositive(loc_pipeindex) = _
                              .SpecificJunctionType.K_Out(tempk)
                            KLJ_DownJctFlowNegative(loc_pipeindex) = _
                              .SpecificJunctionType.K_In(tempk)
                        Else
                            ' On the Up side the pairing is reversed: K_In goes with positive flow
                            ' and K_Out with negative flow. With signed index -7 and the same
                            ' values, this gives KLJ_UpJctFlowPositive(7)=0.5 and
                            ' KLJ_UpJctFlowNegative(7)=1.2.
                            KLJ_UpJctFlowPositive(loc_pipeindex) = _
                              .SpecificJunctionType.K_In(tempk)
                            KLJ_UpJctFlowNegative(loc_pipeindex) = _
                              .SpecificJunctionType.K_Out(tempk)
                        End If
                    Next

            End Select
        End With

    End Sub

    '=== SetFlowPathLegs ====================================================
    ' Walks along the flow path from a leg through junctions that have
    ' exactly two legs, for determining leg selection status
    '========================================================================
    Private Sub SetFlowPathLegs(ByRef OrigLeg As Integer, ByRef AnchorJct As Integer, ByRef ObjectType As Integer)

        ' --- determine if the JCT has only two legs.  If so, set the other leg. ---
        ' --- loop until JCT no longer has 2 legs ---

        Dim i As Integer
        ' CurLeg and CurJct advance together. CurJct is always the junction the walk has just
        ' reached, and CurLeg is the leg it arrived along.
        Dim CurLeg As Integer
        Dim CurJct As Integer
        ' OtherJct holds the far end of the next leg until it has been compared with CurJct.
        Dim OtherJct As Integer
        ' Local and sized 0 to NumSolverLegObjs, so visit marks reset on every call and index 0 is
        ' valid. -1 means visited, and all other entries start at 0.
        Dim LegVisited(NumSolverLegObjs) As Integer

        ' OrigLeg itself is never marked visited. In a closed ring of two-leg junctions, for
        ' example legs A (original), B and C, the walk selects B, C and then A again, and stops
        ' when it next meets B.
        CurLeg = OrigLeg 'set the current leg with the original leg.
        ' The walk starts from the anchor end only, so the opposite end of OrigLeg has to be
        ' handled by a separate call.
        CurJct = AnchorJct 'set the current junction with the anchor junction of the original leg.

        'The Anchor junction will also be the first current Jct.

        If CurJct = 0 Then Exit Sub  'the leg has one side that goes nowhere (can happen since legs can terminate at branches)

        'the original leg has been hit and set.

        ' the curent junction has two legs if the following while loop is executed.
        Do While JctObj(CurJct).NumLegsAtJct = 2

            ' continue only if the leg at the current junction is another leg (and NOT the original leg).
            i = JctObj(CurJct).LegsAtJct(1)  '  ".LegsAtJct" is the index of a leg attached to the Junction.
            ' At a two-leg junction, the next leg is whichever of the two entries is not the leg
            ' the walk arrived on.
            If i = CurLeg Then i = JctObj(CurJct).LegsAtJct(2)  ' get the index of another leg attached to the Junction.

            ' This check ends the walk when it closes a loop, so a cycle of two-leg junctions
            ' cannot spin forever. It also means each leg is selected at most once per call, apart
            ' from OrigLeg.
            If LegVisited(i) = -1 Then Exit Do 'if the leg has already been visited, return to calling routine.

            ' A leg index of 0 means this side of the junction has no leg.
            If i = 0 Then Exit Do 'if the leg doesn't exist (goes no where) return to the calling program

            ' if the junction is a fixed flow junction, return to the calling program
            If ((JctObj(CurJct).JctType = JunctionGeometryEnum.FixedFlow) Or (JctObj(CurJct).JctType = JunctionGeometryEnum.DynamicMixing)) Then
                ' A FixedFlow or DynamicMixing junction stops the walk unless its
                ' SystemCurveIsFixedFlow flag is set, in which case the walk passes through it
                ' like an ordinary two-leg junction.
                If Not JctObj(CurJct).SystemCurveIsFixedFlow Then Exit Do
            End If
            ' A Boundary junction stops the walk only when its flow units exist and its boundary
            ' flow is nonzero. A boundary with zero flow, or without units, is passed through.
            If JctObj(CurJct).JctType = JunctionGeometryEnum.Boundary Then
                ' UnitsExist is checked first, so BoundaryFlow is only read when units are defined
                ' for it.
                If UnitsExist(JctObj(CurJct).JBranch.BoundaryFlowUnits) <> 0 Then
                    If JctObj(CurJct).JBranch.BoundaryFlow <> 0 Then Exit Do
                End If
            End If

            ' Set the leg selection status (density, temperature, friction factor, etc). The current set status
            ' is from the preceeding leg's energy solution.  It  happens first because the leg-set appears out of
            ' order.  The preceeding leg (AdjustLegs) has density, temperature, zeta, friction,
            ' etc. updates (the energy and local iteration, essentially) AFTER the leg fluxes are determined.
            SetLegSelected(i, ObjectType)

            ' --- set the current leg to be visited and to be selected.
            LegVisited(i) = -1 'prevent revisiting

            CurLeg = i  ' set the CurLeg for moving down the path
            ' GetOtherJctIndex returns the junction at the far end of leg CurLeg as seen from
            ' CurJct.
            OtherJct = SolverLegObj(CurLeg).GetOtherJctIndex(CurJct) ' Get the other junction on the nextleg

            ' Both ends of the leg are the same junction, so moving on would revisit it without
            ' progress.
            If OtherJct = CurJct Then Exit Do  'if nowhere to go, then leave sub 


            ' The walk moves to the far junction, and the loop condition re-checks that junction's
            ' leg count before any further leg is selected.
            CurJct = OtherJct  'set the search to move to the next junction  
            If CurJct = 0 Then Exit Do 'if the leg has no other junction, return to calling routine.


        Loop

    End Sub

    '=== SetFlowsExist ======================================================
    ' A function to determine if any real fluxes exist in the network.  If there are no real fluxes
    ' (set by user), then a radial flow model is assumed and the solver never allows 'adjustment
    ' of fluxes if the local iteration convergence is not achieved.
    '========================================================================
    Private Function SetFlowsExist() As Boolean
        ' --- loop through all legs ---
        Dim i As Integer
        ' A linear scan over legs 1 to NumSolverLegObjs that stops at the first matching leg, so
        ' in the worst case every leg is checked once.
        For i = 1 To NumSolverLegObjs
            With SolverLegObj(i)
                ' --- if a leg is of a "SET" type, then return true ---
                If .LegType = CLegObject.legtypeEnum.legtypeSummed Or .LegType = CLegObject.legtypeEnum.legtypeSet Or .LegType = CLegObject.legtypeEnum.legtypeSetInternal Or .LegType = CLegObject.legtypeEnum.legtypeSetExternal Then
                    ' Returning at the first match means the order of legs does not affect the
                    ' result, only whether such a leg exists at all.
                    SetFlowsExist = True
                    Exit Function
                End If
            End With
        Next i

        ' Reached only when no leg matched. This includes the case where NumSolverLegObjs is 0 and
        ' the loop body never runs.
        Return False

    End Function

    '======================================================================
End Module
