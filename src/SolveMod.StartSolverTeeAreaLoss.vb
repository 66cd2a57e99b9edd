' Runs one solver session and provides the tee junction loss factors. StartSolver checks demo and
' save state, seeds the first-run junction values, clears old output and tag registries, and
' allocates History. It then waits on the modal progress form, whose result and Cancelled flag
' decide between restoring the model and arranging, printing or batch-exporting the output.
' History is released at the end, so it only exists while a run is in progress. TeeAreaChangeLoss
' turns the flows of a tee's three legs into a loss factor for one leg, with a formula chosen by
' flow pattern. StaticPress converts a total pressure to a static pressure.
Option Compare Text
Option Strict Off
Option Explicit On
Imports System.Math
Imports AFT.FormDef
Imports AFT.CoordTrans
Imports Northwoods.Go
Imports EGIS.ShapeFileLib
Imports EGIS.Projections
Imports AFT.Input_Output_Data_Class
Imports AFT.AFTConstants

Partial Module SolveMod


    Friend Sub StartSolver()
        Dim BatchAddedFile As String
        Dim ReturnFlag As Boolean
        Dim Result As DialogResult
        Const DoNothing As Integer = 0

        If GeneralDebugFlag = gendebugEnum.gendebugModelRun Then
            Call WriteDebugLineToFile("In StartSolver", DoNothing, , 1)
        End If

        ErrorTrap = True

        ' For demo type 3, a zero result from CheckDemoOK ends the run before any flag, output or
        ' form is touched.
        If DemoType = 3 Then
            If CheckDemoOK() = 0 Then
                Exit Sub
            End If
        End If

        If GeneralDebugFlag = gendebugEnum.gendebugModelRun Then
            Call WriteDebugLineToFile("Setting icons", DoNothing, , 1)
        End If

        With AllJctTypeObj
            ' Counter bounded at 10000; once it reaches that value it stops changing.
            If .IconRotation < 10000 Then
                .IconRotation = .IconRotation + 1
            End If
            ' Seeding happens at most once, because IconIndex is set to 2 inside the block; later
            ' runs keep whatever the solver left in these outputs.
            If .IconIndex <= 1 Then

                ' Start the model being run at the step before iteration 1
                .OutputPressureStag = .InitialPressure / 1.0#
                .OutputTemperatureStag = .InitialTemperature / 2.0#
                .SolverCost = .InitialCost / 3.0#

                .IconIndex = 2
                ' Write debug information in same format as standard output : 01/25/06
                If GeneralDebugFlag = gendebugEnum.gendebugMatLib Then
                    Call WriteDebugLineToFile("AllJctTypeObj.OutputPressureStag = " & AllJctTypeObj.OutputPressureStag, DoNothing, , 1)
                End If
                If GeneralDebugFlag = gendebugEnum.gendebugMatLib Then
                    Call WriteDebugLineToFile("AllJctTypeObj.OutputTemperatureStag = " & AllJctTypeObj.OutputTemperatureStag, DoNothing, , 1)
                End If
                If GeneralDebugFlag = gendebugEnum.gendebugMatLib Then
                    Call WriteDebugLineToFile("AllJctTypeObj.SolverCost = " & AllJctTypeObj.SolverCost, DoNothing, , 1)
                End If
                ' End write debug information in same format as standard output : 01/25/06
            End If
        End With

        ' An untitled project must be saved before running, unless DemoType is 1; a True
        ' ReturnFlag from the save dialog aborts the run before any state is reset.
        If (ToUpperAFT(ProjectName).Trim = "UNTITLED") And (DemoType <> 1) Then
            Call SaveProjectAsDialog(ReturnFlag, True)
            If ReturnFlag Then Exit Sub
        End If

        ' Marks the model as unsaved and needing its output erased before the old output windows
        ' are cleared below.
        ModelSavedFlag = ModelSaveFlagEnum.modelNotSavedEraseOutputRequired

        If GeneralDebugFlag = gendebugEnum.gendebugModelRun Then
            Call WriteDebugLineToFile("Clearing flags and output", DoNothing, , 1)
        End If

        FORMWorkspace.UndoFlag = editEnum.EditNone

        ' SolverError is reset before ClearOutputWindows, so a CANCEL_SOLVER value seen afterwards
        ' can only have been set during that call, and the run stops.
        SolverError = SolverErrorEnum.NO_ERRORS
        ClearOutputWindows(True, True, False, False, False)
        If (SolverError = SolverErrorEnum.CANCEL_SOLVER) Then Exit Sub

        If GeneralDebugFlag = gendebugEnum.gendebugModelRun Then
            Call WriteDebugLineToFile("Cleaning tag registeries", DoNothing, , 1)
        End If
        'Clean up the Tag Regs - No need for a check for Tag flag
        'JCT
        JctTagRegister.CleanUpDeletedTags(False)
        'Pipe
        PipeTagRegister.CleanUpDeletedTags(False)

        ' If GSCManager hasn't not be cleaned recently, it may retain tag items
        GSCManager.ClearAllUnusedTags()

        ' History holds indices 0 to 10000 (10001 entries) for the duration of the run; it is set
        ' to Nothing near the end of this routine.
        ReDim History(10000)

        If GeneralDebugFlag = gendebugEnum.gendebugModelRun Then
            Call WriteDebugLineToFile("Starting to load the Solution Progress form", DoNothing, , 1)
        End If

        ' A fresh progress form is built each run, with its pause and cancel flags reset, so state
        ' from an earlier run cannot leak in.
        FORMIterate = New IterateForm
        With FORMIterate
            .Paused = False
            .Cancelled = False
            .LST_Message.Items.Clear()
            ' Records which primary window was showing, so the MDI form can be sent back to it
            ' after the dialog closes.
            Select Case FORMMDI.PrimaryWindowActive
                Case PrimaryWindowEnum.WORKSPACE_WINDOW
                    .ActiveFrm = FORMWorkspace
                Case PrimaryWindowEnum.MODEL_DATA_WINDOW
                    .ActiveFrm = FORMInput
                Case PrimaryWindowEnum.OUTPUT_WINDOW
                    .ActiveFrm = FORMOutput
                Case PrimaryWindowEnum.GRAPH_RESULTS_WINDOW
                    .ActiveFrm = FormGraphTabber
                Case PrimaryWindowEnum.VISUAL_REPORT_WINDOW
                    .ActiveFrm = FORMVisual
                Case PrimaryWindowEnum.SIZING_WINDOW
                    .ActiveFrm = FORMSizingPanel
            End Select

            ' The start time and version string are captured just before the dialog opens.
            StartDateAndTime = Now.ToString

            VersionRunForArchive = GetAppVersionString(0)

            ' #######################################################################
            ' ### CALL ITERATION PROGRESS DIALOG AND PERFORM THE 2-PHASE SOLUTION ###
            ' #######################################################################
            Result = FORMIterate.ShowDialog(FORMMDI)


            ' 06/12 Exporting all files automatically in Excel after iteration 
            ' QC #1478
            If Not (Result = Windows.Forms.DialogResult.Cancel) Then
                ' Automatic Excel export runs only for a run that was not cancelled, outside batch
                ' mode, and only when the run started from the output, visual report or graph
                ' window.
                If Not (BatchMode) Then
                    If (.ActiveFrm Is FORMOutput) OrElse (.ActiveFrm Is FORMVisual) _
                  OrElse (.ActiveFrm Is FormGraphTabber) Then
                        ExcelExportMgr.ExecuteExcelExport(FORMMDI, True, False)
                    End If
                End If
            End If

            ' Has to come before SetActiveForm(ActiveFrm) 

            If (FORMMDI.PrimaryWindowActive = GlobalMod.PrimaryWindowEnum.GRAPH_RESULTS_WINDOW And
                .ActiveFrm Is FormGraphTabber) Then
                ' When the run started from the graph window, switching to the workspace first
                ' means the SetActiveForm call below moves away from the graph window and then
                ' back to it.
                FORMMDI.SetActiveForm(FORMWorkspace)
            End If

            FORMMDI.SetActiveForm(.ActiveFrm) 'Send the MDI form back to where it started, except for above

            If GeneralDebugFlag = gendebugEnum.gendebugInterCancel Then
                Call WriteDebugLineToFile("DlgResult = " & CInt(Result), DoNothing, , 1)
            End If
            If GeneralDebugFlag = gendebugEnum.gendebugInterCancel Then
                Call WriteDebugLineToFile("FORMIterate.DialogResult = " & CInt(FORMIterate.DialogResult), DoNothing, , 1)
            End If
            If GeneralDebugFlag = gendebugEnum.gendebugInterCancel Then
                Call WriteDebugLineToFile("FORMIterate.Cancelled = " & FORMIterate.Cancelled, DoNothing, , 1)
            End If

            ' A cancelled run restores the model through ResetModelToOnCancel; the visual report
            ' is then told its content changed, but only if it was the active primary window.
            If Result = Windows.Forms.DialogResult.Cancel Then
                Call ResetModelToOnCancel()
                ' Check VISUAL_REPORT_WINDOW and FORMVisual
                If FORMMDI.PrimaryWindowActive = GlobalMod.PrimaryWindowEnum.VISUAL_REPORT_WINDOW And .ActiveFrm Is FORMVisual Then
                    FORMMDI.ActiveContentChanged(FORMVisual)
                End If
            End If

            ' A minimized progress form gets one round of message processing before continuing.
            If .Minimized Then
                Call Application.DoEvents()
            End If
            ' Program hangs if we don't do this...

            'Won't do in batch mode or after iteration.
            If Not (BatchMode) Then
                ' The double negation reduces to "UseTimer And TIM_Auto.Enabled": messages are
                ' pumped until the form's auto timer is disabled or the form stops using a timer.
                Do While (Not (Not (.UseTimer) Or Not (.TIM_Auto.Enabled)))
                    Call Application.DoEvents()
                Loop
            End If

            ' The form's Cancelled flag becomes both the global cancel flag and ReturnFlag, which
            ' drives the output handling below.
            SolverCancelFlag = .Cancelled
            ReturnFlag = .Cancelled
        End With

        If GeneralDebugFlag = gendebugEnum.gendebugModelRun Then
            Call WriteDebugLineToFile("Unloading the Solutions Progress form", DoNothing, , 1)
        End If

        ' The wait cursor stays up through the output arrangement and printing, and is reset to
        ' the default on the last line.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        'UseLumpedVolumeToInitialize flag needs to be saved 03/12/1999
        If (SolutionData.UseLumpedMethodToInitialize = True) And (ActualMethodSelected > 0) Then
            '10/20/03: Force the method to be the one selected in the solution initialization window.
            SolutionData.SolutionMethod = ActualMethodSelected
        End If

        If GeneralDebugFlag = gendebugEnum.gendebugInterCancel Then
            Call WriteDebugLineToFile("Cancel_Op = " & ReturnFlag, DoNothing, , 1)
        End If

        ' Output is arranged only when the run was not cancelled and produced output; otherwise
        ' the output flag is forced False and the output windows are cleared again.
        If (Not ReturnFlag And OutputData.IsThereOutput) Then
            ArrangeFormOutput()
        Else
            OutputData.IsThereOutput = False
            ClearOutputWindows(False, True, False, False, False)
        End If

        ' Interactive runs print externally. Batch runs either jump straight to the multi-scenario
        ' step (file conversion), print, or export text plus graphs and then print.
        If (Not ReturnFlag And OutputData.IsThereOutput) Then
            If Not BatchMode Then
                PrintExternal()
            Else
                If BatchFlagConvertFiles Then GoTo nextbatchfile
                If Not BatchFlagExportOutput Then
                    PrintBatch()
                Else
                    ' The last three characters of the built path are replaced with TXT; for
                    ' example, a path ending in ".abc" becomes one ending in ".TXT".
                    BatchAddedFile = BuildFilePath(ProjectName, 2, 0)
                    BatchAddedFile = BatchAddedFile.Substring(0, BatchAddedFile.Length - 3)
                    BatchAddedFile &= "TXT"
                    ' Passes the comma as the field separator and character code 34, the double
                    ' quote, as the text qualifier.
                    Call ExportOutput(BatchAddedFile, ",", Convert.ToChar(34), BatchFlagExportOutput)
                    PrintBatch()
                    ' Graphs are exported to the location BuildFilePath gives for an empty name
                    ' with the same arguments.
                    FORMMDI.GraphList.BatchExport(BuildFilePath("", 2, 0), ProjectName)
                End If
            End If

' Reached by normal flow or by the file-conversion jump; in both cases the multi-scenario graph
' step can still run.
nextbatchfile:
            ' Runs only in batch mode and only when a multi-scenario graph name has been set.
            If (Not (FORMMDI.GraphList.BatchMultiScenarioGraphName = "")) And BatchMode Then FORMMDI.GraphList.BatchMultiScenario()
        End If

        ' ************************************************************************************
        ' *** Need to destroy the History array for memory leak but will increase run time ***
        ' ************************************************************************************
        History = Nothing

        If GeneralDebugFlag = gendebugEnum.gendebugInterCancel Then
            Call WriteDebugLineToFile("Leaving StartSolver", DoNothing, , 1)
        End If

        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Velocity is mass flow over density times area, and the returned static pressure is the total
    ''' pressure minus 0.5·ρ·V² scaled by pCon. For example, flow 10, density 2 and area 0.5 give V
    ''' = 10 and subtract 100·pCon. Zero density or area makes the velocity division undefined.
    ''' </summary>
    Friend Function StaticPress(ByVal TotalPressure As Double, ByVal LocalFlow As Double, ByVal Area As Single, ByVal Density As Single) As Single
        Dim Velocity As Single

        Velocity = LocalFlow / (Density * Area)
        StaticPress = TotalPressure - 0.5 * Density * Velocity ^ 2 * pCon

    End Function

    Private Function Stock_f_BH(ByRef Pipe As Integer, ByRef mdot As Double, ByRef Re_BH As Single, ByRef f_BH As Single) As Single
    End Function

    Private Function Stock_f_Duffy(ByRef Pipe As Integer, ByRef mdot As Double, ByRef VMax As Single, ByRef Vw As Single) As Single
    End Function

    ''' <summary>
    ''' Returns the loss factor for leg PipeIndex of junction JctIndex, where FlowPipeTee(1..3) are
    ''' the flows of the junction's three pipes and Pattern selects the flow arrangement. The
    ''' reference leg of each pattern gets 0. FlowPipeTee is ByRef, and leg 3's flow can be
    ''' rewritten when the split ratio is clamped, so the caller sees that change; Angle is ByVal,
    ''' so the changes made to it here stay local.
    ''' </summary>
    Private Function TeeAreaChangeLoss(ByRef FlowPipeTee() As Double, ByRef Pattern As Integer, ByRef JctIndex As Integer, ByRef PipeIndex As Integer, ByVal Angle As Single) As Single
        Dim Alpha As Single
        Dim AreaRatio As Single
        Dim SplitRatio As Single
        Dim DynPressure As Single
        Dim RelativeVelocity As Single
        Dim Density As Single
        Dim inode As Integer
        Dim UseMin As Single
        ' Despite its name, this holds a flow ratio of the other outlet leg, not a percentage; it
        ' is passed to K_DivergingAreaChange.
        Dim SplitRatioPercent As Single ' "Adding slowly changing coefficients 12/03/02 Step 4"

        ' "Adding slowly changing coefficients 12/03/02 Step6"
        If (UserMinFlowSplit >= 0 And UserMinFlowSplit <= 0.1) Then
            UseMin = UserMinFlowSplit
        Else
            UseMin = 0.001
        End If

        '********************************************************
        '***** Branching - general code for Diverging walls *****
        '********************************************************

        If (JctObj(JctIndex).JTeeWye.LossType = 2) Then
            TeeAreaChangeLoss = 0
        Else
            Dim Pipe1 As Integer = JctObj(JctIndex).PipeIndex(1)
            Dim Pipe2 As Integer = JctObj(JctIndex).PipeIndex(2)
            Dim Pipe3 As Integer = JctObj(JctIndex).PipeIndex(3)
            Dim BySoln As Single
            Dim ByArea As Single
            Dim BzSoln As Single
            Dim BzArea As Single
            Dim inode_Second As Integer
            Dim VBSoln As Single

            ' Patterns other than 1 to 6 match no Case, and the function returns its default value
            ' of 0.
            Select Case Pattern

                Case 1 ' pipe1 in, pipes 2 and 3 out (Diverging flow from branch)

                    If PipeIndex = Pipe1 Then
                        TeeAreaChangeLoss = 0

                    Else
                        ' The angle is reflected and capped: 45 becomes 135 and then 90, while 150
                        ' becomes 30.
                        Angle = 180 - Angle
                        If Angle > 90 Then Angle = 90
                        Alpha = (3.1415927 / 180.0) * Angle

                        inode_Second = Pipe1
                        inode = FindPipeEndpoint(inode_Second, JctIndex)

                        ' Velocity in the reference leg (pipe 1), used later to move the factor
                        ' onto the current leg's velocity basis.
                        VBSoln = FlowPipeTee(1) / (PipeObj(inode_Second).Area(diaChangeEnum.diaSolverReduced) * DensityStaticInPipe(inode_Second, inode, FlowPipeTee(1)))

                        inode = FindPipeEndpoint(Pipe1, JctIndex)
                        Density = DensityStaticInPipe(Pipe1, inode, FlowPipeTee(1))
                        inode = FindPipeEndpoint(Pipe3, JctIndex)
                        ' Density now holds the ratio ρ1/ρ3, which turns the mass flow ratio below
                        ' into a volumetric one.
                        Density = Density / DensityStaticInPipe(Pipe3, inode, FlowPipeTee(3))
                        ' For example, a mass ratio m3/m1 of 0.4 with ρ1/ρ3 = 1.1 gives a split
                        ' ratio of 0.44.
                        SplitRatio = Abs(FlowPipeTee(3) / FlowPipeTee(1) * Density)
                        SplitRatioPercent = Abs(FlowPipeTee(2) / FlowPipeTee(1) * Density)

                        ' Keep from bottoming out to approximately zero
                        If (SplitRatio < UseMin) Then
                            SplitRatio = UseMin
                            ' Writes back a leg 3 flow that matches the clamped ratio, keeping its
                            ' sign; a flow of exactly zero stays zero because Sign(0) is 0.
                            FlowPipeTee(3) = Math.Sign(FlowPipeTee(3)) * SplitRatio * Abs(FlowPipeTee(1) / (Density))
                        End If

                        ' "Adding slowly changing coefficients 12/03/02 Step 7"
                        If (SplitRatio > 1) Then SplitRatio = 1

                        If (PipeIndex = Pipe3) Then

                            ' NEED AREA RATIO
                            AreaRatio = PipeObj(Pipe3).Area(diaChangeEnum.diaSolverReduced) / PipeObj(inode_Second).Area(diaChangeEnum.diaSolverReduced)
                            ' This factor is based on the reference-leg velocity; the return below
                            ' rescales it.
                            TeeAreaChangeLoss = 1.0 + (1 - KsPrime(Angle)) * (SplitRatio / AreaRatio) ^ 2 - 2 * (SplitRatio / AreaRatio) * Cos(Alpha)

                            Density = DensityStaticInPipe(PipeIndex, inode, FlowPipeTee(3))
                            RelativeVelocity = FlowPipeTee(3) / (PipeObj(PipeIndex).Area(diaChangeEnum.diaSolverReduced) * Density)
                        ElseIf (PipeIndex = Pipe2) Then

                            ' NEED AREA RATIO
                            AreaRatio = PipeObj(Pipe2).Area(diaChangeEnum.diaSolverReduced) / PipeObj(inode_Second).Area(diaChangeEnum.diaSolverReduced)
                            ' Leg 2 uses the diverging area-change correlation with its own
                            ' volumetric ratio Q2/Q1.
                            TeeAreaChangeLoss = K_DivergingAreaChange(SplitRatioPercent, AreaRatio, Angle)

                            Density = DensityStaticInPipe(PipeIndex, inode, FlowPipeTee(2))
                            RelativeVelocity = FlowPipeTee(2) / (PipeObj(PipeIndex).Area(diaChangeEnum.diaSolverReduced) * Density)
                        End If

                        ' A leg velocity at or below 1e-10 in magnitude would blow up the
                        ' rescaling, so such a leg gets 0.
                        If Abs(RelativeVelocity) > (0.0000000001) Then
                            ' Converts the factor to the current leg's velocity: K·(Vref/Vleg)².
                            ' For example, K = 0.5 with Vref = 4 and Vleg = 2 returns 2.0.
                            Return TeeAreaChangeLoss * (VBSoln / RelativeVelocity) ^ 2
                        Else
                            TeeAreaChangeLoss = 0
                        End If

                    End If

                Case 2 ' pipe2 in, pipes 1 and 3 out
                    If PipeIndex = Pipe2 Then
                        TeeAreaChangeLoss = 0

                    Else

                        inode_Second = Pipe2
                        inode = FindPipeEndpoint(Pipe2, JctIndex)
                        Density = DensityStaticInPipe(Pipe2, inode, FlowPipeTee(2))
                        inode = FindPipeEndpoint(Pipe3, JctIndex)
                        Density = Density / DensityStaticInPipe(Pipe3, inode, FlowPipeTee(3))

                        ' Volumetric split of leg 3 relative to the reference leg 2.
                        SplitRatio = Abs(FlowPipeTee(3) / FlowPipeTee(2) * Density)

                        ' Keep from bottoming out to approximately zero
                        If (SplitRatio < UseMin) Then
                            SplitRatio = UseMin
                            FlowPipeTee(3) = Math.Sign(FlowPipeTee(3)) * SplitRatio * Abs(FlowPipeTee(2) / (Density))
                        End If

                        ' "Adding slowly changing coefficients 12/03/02 Step 7"
                        If (SplitRatio > 1) Then SplitRatio = 1

                        ' Areas of legs 3 and 1 relative to leg 2, the reference leg in this
                        ' pattern.
                        ByArea = PipeObj(Pipe3).Area(diaChangeEnum.diaSolverReduced) / PipeObj(inode_Second).Area(diaChangeEnum.diaSolverReduced)
                        BzArea = PipeObj(Pipe1).Area(diaChangeEnum.diaSolverReduced) / PipeObj(inode_Second).Area(diaChangeEnum.diaSolverReduced)
                        ' Unlike patterns 1 and 4, the angle here is only capped at 90 and not
                        ' reflected.
                        If (Angle > 90) Then Angle = 90
                        Alpha = (3.1415927 / 180.0) * Angle

                        ' Dynamic pressure of the reference leg; dividing by the target leg's
                        ' dynamic pressure moves the factor onto that leg's basis.
                        DynPressure = DynPressureInPipe_Arrow(JctIndex, inode_Second, 0, True, True)

                        If PipeIndex = Pipe1 Then
                            BySoln = (1.0 + ((1 - SplitRatio) / BzArea) ^ 2 - 2 / BzArea * (1 - SplitRatio) ^ 2 - 2.0 * Cos(Alpha) * SplitRatio ^ 2 / ByArea + KsDPrime(ByArea, Angle))

                            ' With Option Strict Off the Double flow is converted to Boolean, so
                            ' any nonzero flow, negative included, counts as True; only an exactly
                            ' zero flow gives 0.
                            If FlowPipeTee(1) Then
                                TeeAreaChangeLoss = BySoln * DynPressure / DynPressureInPipe_Arrow(JctIndex, Pipe1, 0, True, True)
                            Else
                                TeeAreaChangeLoss = 0
                            End If
                        ElseIf PipeIndex = Pipe3 Then

                            BzSoln = (1.0 + (SplitRatio / ByArea) ^ 2 - 2 / BzArea * (1 - SplitRatio) ^ 2 - 2.0 * Cos(Alpha) * SplitRatio ^ 2 / ByArea + Kss(ByArea, Angle))

                            If FlowPipeTee(3) Then
                                TeeAreaChangeLoss = BzSoln * DynPressure / DynPressureInPipe_Arrow(JctIndex, Pipe3, 0, True, True)
                            Else
                                TeeAreaChangeLoss = 0
                            End If
                        End If
                    End If

                Case 3 ' pipe3 in, pipes 1 and 2 (Diverging from mnf - pipe3 in, pipe 1 the straight length, pipe2 sucked out of side)
                    If (PipeIndex = Pipe2) Then
                        TeeAreaChangeLoss = 0

                    Else

                        If (Angle > 90) Then Angle = 90
                        Alpha = (3.1415927 / 180.0) * Angle

                        ' In this pattern pipe 2 is treated as the reference leg: its velocity
                        ' sets VBSoln and it gets a zero loss.
                        inode_Second = Pipe2
                        inode = FindPipeEndpoint(inode_Second, JctIndex)
                        VBSoln = FlowPipeTee(2) / (PipeObj(inode_Second).Area(diaChangeEnum.diaSolverReduced) * DensityStaticInPipe(inode_Second, inode, FlowPipeTee(2)))
                        inode = FindPipeEndpoint(Pipe2, JctIndex)
                        Density = DensityStaticInPipe(Pipe2, inode, FlowPipeTee(2))
                        inode = FindPipeEndpoint(Pipe3, JctIndex)
                        Density = Density / DensityStaticInPipe(Pipe3, inode, FlowPipeTee(3))
                        ' Split of leg 3 relative to leg 2, with the density ratio ρ2/ρ3.
                        SplitRatio = Abs(FlowPipeTee(3) / FlowPipeTee(2) * Density)
                        ' Ratio of leg 1 to leg 2, passed to the diverging correlation when leg 1
                        ' is evaluated.
                        SplitRatioPercent = Abs(FlowPipeTee(1) / FlowPipeTee(2) * Density)

                        ' Keep from bottoming out to approximately zero
                        If (SplitRatio < UseMin) Then
                            SplitRatio = UseMin
                            FlowPipeTee(3) = Math.Sign(FlowPipeTee(3)) * SplitRatio * Abs(FlowPipeTee(2) / Density)
                        End If

                        ' "Adding slowly changing coefficients 12/03/02 Step 7"
                        If (SplitRatio > 1) Then SplitRatio = 1

                        If (PipeIndex = Pipe3) Then
                            ' NEED AREA RATIO
                            AreaRatio = PipeObj(Pipe3).Area(diaChangeEnum.diaSolverReduced) / PipeObj(inode_Second).Area(diaChangeEnum.diaSolverReduced)
                            TeeAreaChangeLoss = 1.0 + (1 - KsPrime(Angle)) * (SplitRatio / AreaRatio) ^ 2 - 2 * (SplitRatio / AreaRatio) * Cos(Alpha)

                            Density = DensityStaticInPipe(Pipe3, inode, FlowPipeTee(3))
                            RelativeVelocity = FlowPipeTee(3) / (PipeObj(Pipe3).Area(diaChangeEnum.diaSolverReduced) * Density)

                        ElseIf (PipeIndex = Pipe1) Then
                            ' NEED AREA RATIO
                            AreaRatio = PipeObj(Pipe1).Area(diaChangeEnum.diaSolverReduced) / PipeObj(inode_Second).Area(diaChangeEnum.diaSolverReduced)
                            TeeAreaChangeLoss = K_DivergingAreaChange(SplitRatioPercent, AreaRatio, Angle)

                            Density = DensityStaticInPipe(Pipe1, inode, FlowPipeTee(1))
                            RelativeVelocity = FlowPipeTee(1) / (PipeObj(Pipe1).Area(diaChangeEnum.diaSolverReduced) * Density)
                        End If

                        ' Same velocity-basis rescaling and near-zero guard as in pattern 1.
                        If Abs(RelativeVelocity) > (0.0000000001) Then
                            Return TeeAreaChangeLoss * (VBSoln / RelativeVelocity) ^ 2
                        Else
                            TeeAreaChangeLoss = 0
                        End If
                    End If

                Case 4 ' pipe1 in, pipe3 out (Diverging from straight pipe - pipe1 in, pipe3 the straight length, pipe2 the branch)
                    If (PipeIndex = Pipe1) Then
                        TeeAreaChangeLoss = 0

                    Else

                        inode_Second = Pipe1
                        inode = FindPipeEndpoint(Pipe1, JctIndex)
                        Density = DensityStaticInPipe(Pipe1, inode, FlowPipeTee(1))
                        inode = FindPipeEndpoint(Pipe3, JctIndex)
                        Density = Density / DensityStaticInPipe(Pipe3, inode, FlowPipeTee(3))

                        ' Here the cap at 1 comes before the floor at UseMin, the reverse of the
                        ' other patterns; since UseMin never exceeds 0.1, the clamped result is
                        ' the same.
                        SplitRatio = Abs(FlowPipeTee(3) / FlowPipeTee(1) * Density)

                        ' "Adding slowly changing coefficients 12/03/02 Step 7"
                        If (SplitRatio > 1) Then SplitRatio = 1

                        ' Keep from bottoming out to approximately zero
                        If (SplitRatio < UseMin) Then
                            SplitRatio = UseMin
                            FlowPipeTee(3) = Math.Sign(FlowPipeTee(3)) * SplitRatio * Abs(FlowPipeTee(1) / Density)
                        End If

                        ' NEED AREA RATIO
                        ByArea = PipeObj(Pipe3).Area(diaChangeEnum.diaSolverReduced) / PipeObj(inode_Second).Area(diaChangeEnum.diaSolverReduced)
                        BzArea = PipeObj(Pipe2).Area(diaChangeEnum.diaSolverReduced) / PipeObj(inode_Second).Area(diaChangeEnum.diaSolverReduced)
                        ' The angle is reflected only after the area ratios are formed; it affects
                        ' only Alpha and the K correlations.
                        Angle = 180 - Angle
                        If (Angle > 90) Then Angle = 90
                        Alpha = (3.1415927 / 180.0) * Angle

                        DynPressure = DynPressureInPipe_Arrow(JctIndex, inode_Second, 0, True, True)

                        If PipeIndex = Pipe2 Then
                            BySoln = (1.0 + ((1 - SplitRatio) / BzArea) ^ 2 - 2 / BzArea * (1 - SplitRatio) ^ 2 - 2.0 * Cos(Alpha) * SplitRatio ^ 2 / ByArea + KsDPrime(ByArea, Angle))

                            ' Nonzero flow in either direction counts as True; exactly zero gives
                            ' 0.
                            If FlowPipeTee(2) Then
                                TeeAreaChangeLoss = BySoln * DynPressure / DynPressureInPipe_Arrow(JctIndex, Pipe2, 0, True, True)
                            Else
                                TeeAreaChangeLoss = 0
                            End If
                        ElseIf PipeIndex = Pipe3 Then

                            BzSoln = (1.0 + (SplitRatio / ByArea) ^ 2 - 2 / BzArea * (1 - SplitRatio) ^ 2 - 2.0 * Cos(Alpha) * SplitRatio ^ 2 / ByArea + Kss(ByArea, Angle))

                            If FlowPipeTee(3) Then
                                TeeAreaChangeLoss = BzSoln * DynPressure / DynPressureInPipe_Arrow(JctIndex, Pipe3, 0, True, True)
                            Else
                                TeeAreaChangeLoss = 0
                            End If
                        End If
                    End If

                ' Patterns 5 and 6 get their value from TeeStraightLoss with the same arguments,
                ' so any change it makes to FlowPipeTee also reaches the caller.
                Case 5, 6 ' pipe1 and 2 in, pipe3 out (COMBINING FROM Straight and branching)
                    Return TeeStraightLoss(FlowPipeTee, Pattern, JctIndex, PipeIndex, Angle)
            End Select
        End If
        'Will this ever get here? YES, CASE STATEMENT DOESN'T capture all.

    End Function
End Module
