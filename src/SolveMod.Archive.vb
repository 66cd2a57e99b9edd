Option Strict Off
Option Explicit On

Imports System.Text

Partial Module SolveMod

    ''' <summary>
    ''' Reads the results archived in the current scenario (archive set 1, the set UnarchiveOutput
    ''' puts back into the junctions and pipes) into the solver's own data: the general run
    ''' information, the special valve change, the sizing information when automated sizing is
    ''' used, and the solver legs. Each piece is read as its archiving routine (ArchiveGeneralInfo,
    ''' ArchiveLegData) wrote it.
    ''' </summary>
    Friend Sub ReadArchiveDataIntoSolver()
        Dim I As Integer
        Dim ArchiveText As String

        If EXE_Mode Then On Error Resume Next

        With ScenarioMgr.ActiveScenario
            If .NumArchiveSets < 1 Then Exit Sub

            'General network data
            UnarchiveGeneralInfo(1, New StringBuilder(.GeneralDataArchive(1)))

            'Special valve change; read only when there is one
            ArchiveText = .SpecialValveChange(1)
            If Not String.IsNullOrEmpty(ArchiveText) Then
                UnarchiveGeneralInfo(2, New StringBuilder(ArchiveText))
            End If

            'Automated sizing data
            If IsAutomatedSizingUsedAny() Then
                UnarchiveGeneralInfo(3, New StringBuilder(.GenOptDataArchive(1)))
            End If

            'Legs and control loops, stored by solver leg index
            For I = 1 To System.Math.Min(.NumArchiveLegs, NumSolverLegObjs)
                UnarchiveLegData(I, New StringBuilder(.LegArchiveData(I, 1)))
            Next I
        End With

        ' The enthalpy added at each pipe's junctions follows from the results, as after a run.
        CalcFinalDH()

    End Sub

End Module
