Imports System.IO

' File > Batch Run with a list of two saved models (the Viewer's way to run the solver): two
' two-tank models written by the save path, the upper tank at 50 and at 80 psia, are run through
' RunBatch with "Save All Results to File" as the batch form hands them on. Each run completes,
' writes its results file beside its model (more flow for the larger pressure difference), and no
' lock file is left beside the models.
Public Class BatchRunTests

    <Fact>
    Public Sub BatchRunWritesEachModelsResults()
        TestProgram.SetUpProgram()
        Dim dir As String = Path.Combine(Path.GetTempPath(), "BatchRunTests" & Process.GetCurrentProcess().Id)
        Directory.CreateDirectory(dir)
        Dim Report As String = ""
        Try
            SolverTests.BuildTwoTanksModel()
            ' What the pipe window runs when its data is accepted (the checklist's model item).
            FORMMDI(ChecklistEnum.checkListDefinePipesJcts) = AreAllObjDefined()
            Dim Models As New List(Of String)
            For Each Psia As Single In {50.0F, 80.0F}
                JctObj(1).JTank.SurfacePressure = Psia
                ProjectName = Path.Combine(dir, "Tanks" & Psia & ".aro")
                ProjectPathName = ProjectName
                WriteBuildFile(0, 0, True, False, False)
                Models.Add(ProjectName)
            Next
            SolverTests.NewModel()

            ' What the batch form's Start Run hands on: the list, its run type and output option.
            FormBatchManager = New BatchManagerForm
            FormBatchManager.CHK_File.CheckState = CheckState.Checked
            BatchRunTypeSelected = BatchRunTypeEnum.ProjectFileList
            BatchFiles = {"", Models(0), Models(1), ""}
            NumberOfBatchFiles = 2
            ' The status window at the end is read and closed as the user does (and the units
            ' notice the test model's fluid data brings up on each open).
            Dim Closer As New Timer With {.Interval = 200}
            AddHandler Closer.Tick, Sub()
                                        For Each f As Form In Application.OpenForms
                                            If TypeOf f Is InfoForm Then Report = String.Join(vbLf, BatchErrorArray)
                                            If TypeOf f Is InfoForm OrElse TypeOf f Is GeneralOptionsForm Then
                                                f.Close()
                                                Exit For
                                            End If
                                        Next
                                    End Sub
            Closer.Start()
            RunBatch()
            Closer.Stop()

            Assert.Contains("All batch runs completed without errors!", Report)
            Assert.Empty(Directory.GetFiles(dir, "*.97114111"))
            ' Each results file's pipe table: pipe 1's mass flow, below the "(lbm/sec)" header.
            Dim Flow As New List(Of Double)
            For Each Name As String In {"Tanks50_A1.dat", "Tanks80_A1.dat"}
                Dim Lines As String() = File.ReadAllLines(Path.Combine(dir, Name))
                Dim Row As Integer = Array.FindIndex(Lines, Function(l) l.Contains("(lbm/sec)"))
                Row = Array.FindIndex(Lines, Row, Function(l) l.Trim().StartsWith("1 "))
                Flow.Add(CDbl(Lines(Row).Split({" "c}, StringSplitOptions.RemoveEmptyEntries)(2)))
            Next
            Assert.True(Flow(1) > Flow(0) AndAlso Flow(0) > 1, "the flows are not more for the larger pressure difference: " & String.Join(", ", Flow))
        Finally
            SolverTests.NewModel()
            Directory.Delete(dir, True)
        End Try
    End Sub

End Class
