Imports System.IO

' File > Import Piping Layout From > EPANET: a reservoir and a tank come in with their elevation in
' the file's units (feet for GPM), as the imported junctions have theirs, so their windows show it.
Public Class ImportTankElevationTests

    <Fact>
    Public Sub ImportedReservoirAndTankTakeTheFilesElevationUnits()
        Dim inp As String = String.Join(vbLf, {
            "[JUNCTIONS]", " 2	10	0	;", "",
            "[RESERVOIRS]", " 1	200	;", "",
            "[TANKS]", " 6	50	10	0	20	50	0	;", "",
            "[PIPES]", " 11	1	2	1000	12	100	0	Open	;", " 12	2	6	500	10	100	0	Open	;", "",
            "[OPTIONS]", " Units	GPM", "",
            "[COORDINATES]", " 1	0	0", " 2	100	0", " 6	200	0", "", "[END]", ""})
        Dim folder As String = ImportPipingLayoutTests.WriteFile("tanks.inp", inp)
        Try
            ImportPipingLayoutTests.ImportThroughWizard(FORMMDI.tb_File_Import_EPANet, folder, New List(Of String))
            Dim tanks As String() = JctObj.Where(Function(j) j IsNot Nothing AndAlso j.JctType = JunctionTypeEnum.TANK).Select(Function(j) j.Number & ":" & j.ElevationUnits).OrderBy(Function(s) s).ToArray()
            Assert.Equal({"1:feet", "6:feet"}, tanks)
        Finally
            ImportPipingLayoutTests.CloseWizard()
            SolverTests.NewModel()
            Directory.Delete(folder, True)
        End Try
    End Sub

End Class
