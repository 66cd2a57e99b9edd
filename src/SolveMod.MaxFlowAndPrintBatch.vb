' Reads solved results from the shared PipeObj, JctObj and SolverLegObj arrays to answer questions
' about single pipes and junctions, and sends finished output to a printer, a data file or a PDF.
' The query functions take indexes into those arrays and work from stored output fields, calling
' SOLVMOD2 routines for density, static pressure, Mach number and sound speed. They are meaningful
' only once those output fields hold a solution. PrintBatch and PrintExternal share the
' module-level OutputFilePathName and OutputPDFFilePathName. PrintBatch rebuilds both from the
' project folder and the active scenario's output name. Option Compare Text makes the string
' comparisons in this file case-insensitive.
Option Compare Text

#Region " Imports "

Imports EngUnits
Imports CodeArchitects.VB.Geometry
Imports CodeArchitects.VB.Geometry.GeometryFunctions
Imports CodeArchitects.VB.Geometry.Constants
Imports CodeArchitects.VB2010.Utils.Math.WW
Imports CodeArchitects.VB2010.Utils.Constants.WW
Imports CodeArchitects.VB2010.Utils.Math.ExtensionMethods

#End Region

Partial Module SolveMod

#Region " Declares "

    '  External Variables

    ' Private variables

    ' External Variable

#End Region

    ''' <summary>
    ''' Walks every pipe slot of the junction, skips slots holding 0, and keeps the largest flow
    ''' magnitude it finds. With FlowType 0 the magnitude is divided by the pipe's static density.
    ''' That density is taken at end 2 when the signed pipe index is positive and at end 1
    ''' otherwise. Any other FlowType keeps the raw magnitude.
    ''' </summary>
    Private Function MaxFlowIntoJct(ByRef JctIndex As Integer, ByRef FlowType As Integer, Optional ByRef TimeStep As Integer = -1) As Double
        ' Declared Single, so the Double result carries only single precision. A junction with no
        ' pipe slots returns this starting 0.
        Dim MaxFlow As Single = 0
        Dim i, PipeIdx As Integer
        For i = 1 To JctObj(JctIndex).NumberOfPipes
            PipeIdx = JctObj(JctIndex).PipeIndex(i)
            If PipeIdx <> 0 Then
                With PipeObj(PipeIdx)
                    If Math.Abs(.OutputFlowPipe) > MaxFlow Then
                        If FlowType = 0 Then
                            If JctObj(JctIndex).PipeIndexSigned(i) > 0 Then
                                MaxFlow = CSng(Math.Abs(.OutputFlowPipe) / SOLVMOD2.DensityStaticInPipe(PipeIdx, 2, -1.0E+20))
                            Else
                                MaxFlow = CSng(Math.Abs(.OutputFlowPipe) / SOLVMOD2.DensityStaticInPipe(PipeIdx, 1, -1.0E+20))
                            End If
                        Else
                            MaxFlow = CSng(Math.Abs(.OutputFlowPipe))
                        End If
                    End If
                End With
            End If
        Next
        Return MaxFlow
    End Function

    ''' <summary>
    ''' Range picks the value. 1 and 2 give static pressure at end 1 and end 2. 3 and 4 give
    ''' stagnation pressure at those ends. 5 and 6 give the larger and smaller end static pressure.
    ''' 7 and 8 give the mean static and mean stagnation pressure. Any other Range leaves Result at
    ''' 0.
    ''' </summary>
    Friend Function MaxMinPipePress(ByRef PipeIndex As Integer, Range As Integer, Optional ByRef UseStagForMaxMin As Boolean = False, Optional ByRef BaseOnGagePressure As Boolean = False) As Single
        Dim Result As Single
        Dim PressStag2, PressStag1, PressStatic2, PressStatic1 As Single
        With PipeObj(PipeIndex)
            PressStag1 = CSng(.OutputPressureStag(1))
            PressStag2 = CSng(.OutputPressureStag(2))
            ' Both static pressures are computed from each end's stored Mach number, gamma, gas
            ' constant and temperatures before Range is examined, even for ranges that read only
            ' stagnation values.
            PressStatic1 = CSng(SOLVMOD2.PStatic(PipeIndex, CDbl(PressStag1), .OutputMachNumber(1), .OutputGamma(1), .OutputRg(1), .OutputTemperatureStag(1), .OutputTemperatureStatic(1), -1.0F))
            PressStatic2 = CSng(SOLVMOD2.PStatic(PipeIndex, CDbl(PressStag2), .OutputMachNumber(2), .OutputGamma(2), .OutputRg(2), .OutputTemperatureStag(2), .OutputTemperatureStatic(2), -1.0F))
            ' SolutionStatus 8 yields the special output flag for every range. Status 10 does so
            ' for ranges that read end 1, and status 9 for ranges that read end 2.
            Select Case Range
                Case 1, 3
                    If .SolutionStatus = 8 Or .SolutionStatus = 10 Then
                        Result = CSng(COMMON.GetSpecialOutputFlags(4, False))
                    ElseIf Range = 1 Then
                        Result = PressStatic1
                    Else
                        Result = PressStag1
                    End If
                Case 2, 4
                    If .SolutionStatus = 8 Or .SolutionStatus = 9 Then
                        Result = CSng(COMMON.GetSpecialOutputFlags(4, False))
                    ElseIf Range = 2 Then
                        Result = PressStatic2
                    Else
                        Result = PressStag2
                    End If
                Case 7, 8
                    If .SolutionStatus = 8 Or .SolutionStatus = 10 Or .SolutionStatus = 9 Then
                        Result = CSng(COMMON.GetSpecialOutputFlags(4, False))
                    ElseIf Range = 7 Then
                        ' Worked example: end static pressures of 100 and 80 give 0.5 × 180 = 90.
                        Result = CSng(0.5 * (PressStatic1 + PressStatic2))
                    Else
                        Result = CSng(0.5 * (PressStag1 + PressStag2))
                    End If
                Case 5, 6
                    If .SolutionStatus = 8 Then
                        Result = CSng(COMMON.GetSpecialOutputFlags(4, False))
                    ' For the max/min ranges, status 10 or 9 returns the stagnation pressure of
                    ' the remaining end instead of comparing static pressures.
                    ElseIf .SolutionStatus = 10 Then
                        Result = PressStag2
                    ElseIf .SolutionStatus = 9 Then
                        Result = PressStag1
                    ElseIf Range = 5 Then
                        Result = CSng(CommonNumbers.Maximum(PressStatic1, PressStatic2))
                    Else
                        Result = CSng(CommonNumbers.Minimum(PressStatic1, PressStatic2))
                    End If
            End Select
        End With
        Return Result
    End Function

    ''' <summary>
    ''' Returns a nonzero value only for junction type 17 whose pump has PumpType 0 and whose
    ''' current configuration uses curve fit type 1. Every other case, including curve fit type 2,
    ''' returns 0.
    ''' </summary>
    Friend Function MaxPumpMDot(ByRef JctIndex As Integer) As Double
        Dim MaxMDot As Double
        If JctObj(JctIndex).JctType = 17 Then
            Dim AllZero As Boolean
            Dim NumCoeffs, i As Integer
            Dim Coeffs() As Single
            With JctObj(JctIndex).JPump
                If .PumpType <> 0 Then Return MaxMDot
                Select Case .PumpConfig(.CurrentConfig).CurveFitType
                    Case 1
                        AllZero = True
                        With .PumpConfig(.CurrentConfig)
                            ' The current configuration's five curve-fit constants are checked
                            ' first. If all of them are zero, the result is 0 and the root search
                            ' is skipped.
                            For i = 0 To 4
                                If .CurveFitConstant(i) <> 0 Then
                                    AllZero = False
                                    Exit For
                                End If
                            Next
                        End With
                        If AllZero Then
                            MaxMDot = 0
                            Return MaxMDot
                        End If
                        ReDim Coeffs(4)
                        NumCoeffs = 0
                        ' Coefficients come from JctConstant. NumCoeffs ends as the index of the
                        ' highest nonzero entry plus one, so trailing zeros are dropped. For
                        ' example, 5, 0, -2, 0, 0 gives NumCoeffs = 3.
                        For i = 0 To 4
                            Coeffs(i) = JctConstant(JctIndex, i)
                            If JctConstant(JctIndex, i) <> 0 Then
                                NumCoeffs = i + 1
                            End If
                        Next
                        If NumCoeffs > 0 Then
                            MaxMDot = CommonNumbers.FindPumpCurveZero(Coeffs, NumCoeffs)
                        End If
                    Case 2
                End Select
            End With
        End If
        Return MaxMDot
    End Function

    ''' <summary>
    ''' Only the first two entries of LegsAtJct are examined. A Leg that matches neither of them
    ''' returns 0.
    ''' </summary>
    Public Function OtherLegConnectedToJct(ByRef JctIndex As Integer, ByRef Leg As Integer) As Integer
        Dim OtherLeg As Integer
        With JctObj(JctIndex)
            If .LegsAtJct(1) = Leg Then
                OtherLeg = .LegsAtJct(2)
            ElseIf .LegsAtJct(2) = Leg Then
                OtherLeg = .LegsAtJct(1)
            End If
        End With
        Return OtherLeg
    End Function

    ''' <summary>
    ''' Maps 1 to 2 and 2 to 1. Any other input returns 0.
    ''' </summary>
    Friend Function OtherEndPoint(ByRef EndPoint As Integer) As Integer
        Dim OtherPoint As Integer
        Select Case EndPoint
            Case 1
                OtherPoint = 2
            Case 2
                OtherPoint = 1
        End Select
        Return OtherPoint
    End Function

    Private Function PartialLegHydroPress(Leg As Integer, FirstPipe As Integer, LastPipe As Integer) As Single
        Dim HydroPress As Single
        Return HydroPress
    End Function

    ''' <summary>
    ''' EndPt, from FindPipeEndpoint, selects which end's stored output values are used. Zero flow
    ''' returns 0 without any thermodynamic calls. Every error exit returns 0, because DynPress is
    ''' still unset at those points.
    ''' </summary>
    Friend Function DynPressureInPipe_Arrow(jct As Integer, Pipe As Integer, mdot1 As Double, Optional UseOutputFlow As Boolean = False, Optional ForJctKFactor As Boolean = True) As Double
        Dim DynPress, PStat, TStat As Double
        Dim EndPt As Integer = FindPipeEndpoint(Pipe, jct)
        Dim Mach, Rg, Velocity As Double
        With PipeObj(Pipe)
            Rg = .OutputRg(EndPt)
            If UseOutputFlow Then
                ' For a mass flow, flow divided by area equals density times velocity. So
                ' 0.5·|flow·V/A| equals 0.5·ρ·V², which is then scaled by pCon.
                DynPress = 0.5 * Math.Abs(.OutputFlowPipe * SOLVMOD2.VelocityInPipe(Pipe, EndPt) / .Area(diaChangeEnum.diaSolverReduced)) * pCon
            ElseIf mdot1 = 0 Then
                DynPress = 0
            Else
                ' Outside junction K-factor use, the value is the pipe end's stagnation pressure
                ' minus the static pressure. That static pressure comes from the Mach number that
                ' |mdot1| produces at the end's stagnation state.
                If Not ForJctKFactor Then
                    mdot1 = Math.Abs(mdot1)
                    Mach = SOLVMOD2.M_Trans(SOLVMOD2.F_Trans(.OutputPressureStag(EndPt), .OutputTemperatureStag(EndPt), mdot1, .Area(diaChangeEnum.diaSolverReduced)), .OutputZ(EndPt), .OutputGamma(EndPt), Rg)
                    SOLVMOD2.GetPandTStatic(Pipe, .OutputPressureStag(EndPt), .OutputTemperatureStag(EndPt), Mach, .OutputGamma(EndPt), Rg, PStat, TStat, -1)
                    If SolverError = SolverErrorEnum.STMCALC_ERROR Then Return DynPress
                    DynPress = .OutputPressureStag(EndPt) - PStat
                ElseIf EndPt = 2 And mdot1 > 0 Or EndPt = 1 And mdot1 < 0 Then
                    mdot1 = Math.Abs(mdot1)
                    Mach = SOLVMOD2.M_Trans(SOLVMOD2.F_Trans(.OutputPressureStag(EndPt), .OutputTemperatureStag(EndPt), mdot1, .Area(diaChangeEnum.diaSolverReduced)), .OutputZ(EndPt), .OutputGamma(EndPt), Rg)
                    SOLVMOD2.GetPandTStatic(Pipe, .OutputPressureStag(EndPt), .OutputTemperatureStag(EndPt), Mach, .OutputGamma(EndPt), Rg, PStat, TStat, -1)
                    Velocity = Mach * SOLVMOD2.a_sonic(Pipe, TStat, PStat, .OutputZ(EndPt), .OutputGamma(EndPt), Rg)
                    If SolverError = SolverErrorEnum.STMCALC_ERROR Then Return DynPress
                    DynPress = 0.5 * Math.Abs(mdot1 * Velocity / .Area(diaChangeEnum.diaSolverReduced)) * pCon
                Else
                    ' In the remaining sign cases, the junction's stagnation pressure and
                    ' temperature replace the pipe end's values. Here mdot1 is passed with its
                    ' sign, and only the final product takes Math.Abs.
                    Mach = SOLVMOD2.M_Trans(SOLVMOD2.F_Trans(JctObj(jct).OutputPressureStag, JctObj(jct).OutputTemperatureStag, mdot1, .Area(diaChangeEnum.diaSolverReduced)), .OutputZ(EndPt), .OutputGamma(EndPt), Rg)
                    SOLVMOD2.GetPandTStatic(Pipe, JctObj(jct).OutputPressureStag, JctObj(jct).OutputTemperatureStag, Mach, .OutputGamma(EndPt), Rg, PStat, TStat, -1)
                    Velocity = Mach * SOLVMOD2.a_sonic(Pipe, TStat, PStat, .OutputZ(EndPt), .OutputGamma(EndPt), Rg)
                    If SolverError = SolverErrorEnum.STMCALC_ERROR Then Return DynPress
                    DynPress = 0.5 * Math.Abs(mdot1 * Velocity / .Area(diaChangeEnum.diaSolverReduced)) * pCon
                End If
            End If
        End With
        Return DynPress
    End Function

    ''' <summary>
    ''' Runs after a batch solve. It prints if requested, writes the .dat and .pdf outputs next to
    ''' the project file under the active scenario's output name, and appends a timestamped line per
    ''' action to the batch error list.
    ''' </summary>
    Private Sub PrintBatch()
        ' With ErrorTrap set, failures do not stop the routine. Err.Number is checked after the
        ' save calls to decide whether to fall back to a default name.
        If ErrorTrap Then On Error Resume Next
        If BatchFlagPrintOutput Then
            Dialog.SetBasicPrinterProperties(0)
            My.Forms.PrinterForm.PrimaryWindow = 3
            PrinterMod.PrintReport(PrinterMod.ExportEnum.none)
        End If
        Dim Ext, Msg As String
        Dim i As Integer
        Dim FolderPath As String
        If BatchFlagSaveOutputFile Then
            Err.Clear()
            Ext = "dat"
            i = ProjectPathName.Length - 1
            ' This scans back to the last backslash (or slash). FolderPath stops before it, which is
            ' why "\" is added when the scenario name is joined.
            Do While ProjectPathName.Substring(i, 1) <> "\" And ProjectPathName.Substring(i, 1) <> "/"
                i = i - 1
            Loop
            ' Worked example: a project path of C:\Models\net.xyz gives FolderPath C:\Models. A
            ' scenario output name Run1 then yields C:\Models\Run1.dat.
            FolderPath = ProjectPathName.Substring(0, i)
            OutputFilePathName = ""
            If Not String.IsNullOrEmpty(COMPDATA.ScenarioMgr.ActiveScenario.ScenarioOutputFileName) Then
                OutputFilePathName = COMPDATA.ScenarioMgr.ActiveScenario.ScenarioOutputFileName & "." & Ext
                OutputFilePathName = FolderPath & "\" & OutputFilePathName
                Dialog.SaveOutputFile(OutputFilePathName, 3)
            End If
            ' The default name is used when the scenario has no output name or the first save
            ' raised an error. That default is written back to the scenario and to
            ' GlobalMod.OutputFileName, so the PDF step below reuses it.
            If String.IsNullOrEmpty(COMPDATA.ScenarioMgr.ActiveScenario.ScenarioOutputFileName) Or Err.Number > 0 Then
                OutputFilePathName = OUTPUT.CreateDefaultOutfileName(Ext)
                COMPDATA.ScenarioMgr.ActiveScenario.ScenarioOutputFileName = CommonStrings.FileNameWithoutExtension(OutputFilePathName)
                GlobalMod.OutputFileName = COMPDATA.ScenarioMgr.ActiveScenario.ScenarioOutputFileName
                OutputFilePathName = FolderPath & "\" & OutputFilePathName
                Dialog.SaveOutputFile(OutputFilePathName, 3)
            End If
        End If
        Dim SavedFilePathName As String
        If BatchFlagSavePDFFile Then
            Ext = "pdf"
            i = ProjectPathName.Length - 1
            Do While ProjectPathName.Substring(i, 1) <> "\" And ProjectPathName.Substring(i, 1) <> "/"
                i = i - 1
            Loop
            FolderPath = ProjectPathName.Substring(0, i)
            OutputPDFFilePathName = ""
            If Not String.IsNullOrEmpty(COMPDATA.ScenarioMgr.ActiveScenario.ScenarioOutputFileName) Then
                OutputPDFFilePathName = COMPDATA.ScenarioMgr.ActiveScenario.ScenarioOutputFileName & "." & Ext
                OutputPDFFilePathName = FolderPath & "\" & OutputPDFFilePathName
                Dialog.SaveOutputPDFFile(OutputPDFFilePathName)
            End If
            ' Err is not cleared before the PDF step, so an error left over from the .dat step
            ' also sends this branch to a default name.
            If String.IsNullOrEmpty(COMPDATA.ScenarioMgr.ActiveScenario.ScenarioOutputFileName) Or Err.Number > 0 Then
                ' OutputFilePathName is held aside and blanked while the default PDF name is
                ' created, then restored. This keeps the .dat path available for the log message
                ' below.
                SavedFilePathName = OutputFilePathName
                OutputFilePathName = ""
                OutputPDFFilePathName = OUTPUT.CreateDefaultOutfileName(Ext)
                OutputFilePathName = SavedFilePathName
                COMPDATA.ScenarioMgr.ActiveScenario.ScenarioOutputFileName = CommonStrings.FileNameWithoutExtension(OutputPDFFilePathName)
                GlobalMod.OutputFileName = COMPDATA.ScenarioMgr.ActiveScenario.ScenarioOutputFileName
                OutputPDFFilePathName = FolderPath & "\" & OutputPDFFilePathName
                Dialog.SaveOutputPDFFile(OutputPDFFilePathName)
            End If
        End If
        Cursor.Current = Cursors.Default
        ' Each message is prefixed with "  - " before Solver3.AddStringToBatchErrorArray stores
        ' it. The PDF message is added separately, after any printer or .dat message.
        If BatchFlagPrintOutput And BatchFlagSaveOutputFile Then
            Msg = "Output sent to printer and to file " & OutputFilePathName & ", " & Now.ToShortDateString() & " " & Now.ToLongTimeString()
            BatchErrorArrayString = "  - " & Msg
            Solver3.AddStringToBatchErrorArray(BatchErrorArrayString)
        ElseIf BatchFlagPrintOutput Then
            Msg = "Output sent to printer," & Now.ToShortDateString() & " " & Now.ToLongTimeString()
            BatchErrorArrayString = "  - " & Msg
            Solver3.AddStringToBatchErrorArray(BatchErrorArrayString)
        ElseIf BatchFlagSaveOutputFile Then
            Msg = "Output sent to file " & OutputFilePathName & ", " & Now.ToShortDateString() & " " & Now.ToLongTimeString()
            BatchErrorArrayString = "  - " & Msg
            Solver3.AddStringToBatchErrorArray(BatchErrorArrayString)
        End If
        If BatchFlagSavePDFFile Then
            Msg = "Output sent to file " & OutputPDFFilePathName & ", " & Now.ToShortDateString() & " " & Now.ToLongTimeString()
            BatchErrorArrayString = "  - " & Msg
            Solver3.AddStringToBatchErrorArray(BatchErrorArrayString)
        End If
    End Sub

    ''' <summary>
    ''' The interactive counterpart of PrintBatch is driven by the OutputData flags equal to 1
    ''' rather than the batch flags. It reports with a message box instead of the batch list.
    ''' </summary>
    Private Sub PrintExternal()
        If COMPDATA.OutputData.OutputToPrinter = 1 Then
            Dialog.SetBasicPrinterProperties(0)
            My.Forms.PrinterForm.PrimaryWindow = 3
            PrinterMod.PrintReport(PrinterMod.ExportEnum.none)
        End If
        Dim Msg, Ext As String
        If COMPDATA.OutputData.OutputToFile = 1 Then
            ' An existing OutputFilePathName is reused as is. Only an empty one is replaced by a
            ' default .dat name.
            If String.IsNullOrEmpty(OutputFilePathName) Then
                Ext = "dat"
                OutputFilePathName = OUTPUT.CreateDefaultOutfileName(Ext)
            End If
            Dialog.SaveOutputFile(OutputFilePathName, 3)
        End If
        If COMPDATA.OutputData.OutputToPrinter = 1 And COMPDATA.OutputData.OutputToFile = 1 Then
            Cursor.Current = Cursors.Default
            Msg = "Output sent to printer and to file " & OutputFilePathName & "."
            COMMON.ShowMessage(Msg, MessageBoxButtons.OK, MessageBoxIcon.Information, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
        ElseIf COMPDATA.OutputData.OutputToPrinter = 1 Then
            Cursor.Current = Cursors.Default
            Msg = "Output sent to printer."
            COMMON.ShowMessage(Msg, MessageBoxButtons.OK, MessageBoxIcon.Information, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
        ElseIf COMPDATA.OutputData.OutputToFile = 1 Then
            Cursor.Current = Cursors.Default
            Msg = "Output sent to file " & OutputFilePathName & "."
            COMMON.ShowMessage(Msg, MessageBoxButtons.OK, MessageBoxIcon.Information, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Writes to legs.txt only when FilePrint is set. PrintExhustive adds the leg-to-pipe lists,
    ''' leg end junctions and junction-to-leg lists ahead of the summary table.
    ''' </summary>
    Public Sub DbgPrintLegs(Optional ByRef PrintExhustive As Boolean = False, Optional ByRef FilePrint As Boolean = False)
        Dim FileNum, Leg, PipeNum, JctNum, i, MaxPipes As Integer
        If FilePrint Then
            FileNum = FreeFile()
            FileOpen(FileNum, CommonFiles.BuildFilePath("legs.txt", 1, 0), OpenMode.Output)
        End If
        If PrintExhustive Then
            MaxPipes = 0
            ' MaxPipes is the largest NumPipes over all legs. It bounds the inner loop below.
            For i = 1 To NumSolverLegObjs
                If SolverLegObj(i).NumPipes > MaxPipes Then
                    MaxPipes = SolverLegObj(i).NumPipes
                End If
            Next
            If FilePrint Then PrintLine(FileNum, "Legs= " & NumSolverLegObjs)
            If FilePrint Then PrintLine(FileNum, "MaxPipesInLeg= " & MaxPipes)
            If FilePrint Then PrintLine(FileNum, " ")
            For Leg = 1 To NumSolverLegObjs
                If FilePrint Then Print(FileNum, "Leg=" & Leg & ": ")
                For PipeNum = 1 To MaxPipes
                    ' A 0 in PipeIndexSigned ends a leg's list. Each entry is printed as the
                    ' pipe's Number carrying the sign of its signed index. For example, a negative
                    ' index to pipe number 12 prints "-12, ".
                    If SolverLegObj(Leg).PipeIndexSigned(PipeNum) = 0 Then Exit For
                    If FilePrint Then Print(FileNum, Math.Sign(SolverLegObj(Leg).PipeIndexSigned(PipeNum)) * PipeObj(SolverLegObj(Leg).PipeIndex(PipeNum)).Number & ", ")
                Next
                If FilePrint Then PrintLine(FileNum, " ")
            Next
            If FilePrint Then PrintLine(FileNum, " ")
            For Leg = 1 To NumSolverLegObjs
                If FilePrint Then Print(FileNum, "Leg=" & Leg & ", Junctions: ")
                If FilePrint Then PrintLine(FileNum, JctObj(SolverLegObj(Leg).FirstJctIndex).Number & JctObj(SolverLegObj(Leg).LastJctIndex).Number)
            Next
            If FilePrint Then PrintLine(FileNum, " ")
            For JctNum = 1 To MaxJctIndex
                With JctObj(JctNum)
                    If .NumLegsAtJct > 0 Then
                        If FilePrint Then Print(FileNum, "Jct=" & .Number & ", Legs ")
                        For Leg = 1 To .NumLegsAtJct
                            If FilePrint Then Print(FileNum, .LegsAtJctSigned(Leg) & ", ")
                        Next
                        If FilePrint Then PrintLine(FileNum, " ")
                    End If
                End With
            Next
        End If
        If FilePrint Then PrintLine(FileNum, "  Leg         Type          Flow         UpJct       DownJct")
        For Leg = 1 To NumSolverLegObjs
            With SolverLegObj(Leg)
                ' PrintLine with several arguments places each value in its own print zone, which
                ' lines the values up under the header columns.
                If FilePrint Then PrintLine(FileNum, Leg, .LegType, .FlowLeg, .FirstJctIndex, .LastJctIndex)
            End With
        Next
        FileClose(FileNum)
    End Sub

    ''' <summary>
    ''' Reads the pipe in the junction's second pipe slot at that pipe's end 1. It returns the
    ''' static pressure when ReturnStaticPressure is set and the stagnation pressure otherwise.
    ''' </summary>
    Friend Function GetPumpDischargePressure(ByRef jct As Integer, Optional ByRef ReturnStaticPressure As Boolean = False) As Single
        Dim DischargePress As Single
        If ReturnStaticPressure Then
            DischargePress = CSng(PipeObj(JctObj(jct).PipeIndex(2)).OutputPressureStatic(1))
        Else
            DischargePress = CSng(PipeObj(JctObj(jct).PipeIndex(2)).OutputPressureStag(1))
        End If
        Return DischargePress
    End Function

End Module
