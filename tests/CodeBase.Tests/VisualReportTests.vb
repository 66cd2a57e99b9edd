Imports System.Reflection
Imports System.Text.RegularExpressions

' The visual report after a steady run: View > Visual Report opens the display options window; the
' user picks the Output mode, four digits and the pipe output "Mass Flow Rate" in the pipe results
' list, and shows the report. The report's diagram then has a label for the pipe with its mass
' flow in the units the list names (lbm/sec, the solver's own), and one for each junction.
Public Class VisualReportTests

    <Fact>
    Public Sub VisualReportShowsPipeMassFlow()
        TestProgram.SetUpProgram()
        SolverTests.BuildTwoTanksModel()

        Dim picked As String = ""
        Dim fault As String = ""
        Dim shown As Form = Nothing
        Dim timer As New Timer()
        timer.Interval = 500
        AddHandler timer.Tick, Sub()
                                   ' A unit conversion notice of the run's output is closed as the user closes it.
                                   Dim notice As Form = Application.OpenForms.OfType(Of GeneralOptionsForm)().FirstOrDefault(Function(o) o.Modal)
                                   If notice IsNot Nothing Then
                                       notice.DialogResult = DialogResult.Cancel
                                       Return
                                   End If
                                   Dim f As VisualOptionsForm = Application.OpenForms.OfType(Of VisualOptionsForm)().FirstOrDefault()
                                   If f Is Nothing OrElse picked <> "" Then Return
                                   ' The window is used on the tick after it is seen, when its load is over.
                                   If shown IsNot f Then
                                       shown = f
                                       Return
                                   End If
                                   Try
                                       f.OPT_InputOutput_Output.PerformClick()
                                       f.CMB_Digits.SelectedIndex = f.CMB_Digits.FindStringExact("4")
                                       picked = PickPipeParameter(f, "Mass Flow Rate")
                                       ' The Viewer's window hides and disables Show (ArrangeForm, read-only); the test
                                       ' calls past it into the routine the Show button runs.
                                       GetType(VisualOptionsForm).GetMethod("BTN_Show_Click", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, New Object() {f.BTN_Show, EventArgs.Empty})
                                   Catch ex As Exception
                                       fault = ex.ToString()
                                   End Try
                                   If Not f.IsDisposed AndAlso f.Visible Then f.Close()
                               End Sub
        timer.Start()
        SolverTests.RunAsBatch("VisualReportTests.aro")
        FORMMDI.MNU_ViewVisualReport()
        timer.Stop()
        timer.Dispose()

        Dim flow As Double = PipeObj(1).OutputFlowPipe
        Dim tags As New List(Of String)
        Dim texts As New List(Of String)
        For Each LBL As AFTDiagramLabel In FORMVisual.LBL_ObjText
            tags.Add(CStr(LBL.Tag))
            texts.Add(LBL.Text)
        Next
        Dim pipeText As String = If(PipeObj(1).VRIndex > 0, FORMVisual.LBL_ObjText(PipeObj(1).VRIndex).Text, "")
        SolverTests.NewModel()

        Assert.True(fault = "", fault)
        Assert.Equal("Mass Flow Rate (lbm/sec)", picked)
        Assert.True(flow > 0, "no flow after the run: " & flow)
        ' The pattern label, then pipe 1 (tag -1) and junctions 1 and 2.
        Assert.Equal(New String() {"", "-1", "1", "2"}, tags.ToArray())
        Assert.True(texts(2).StartsWith("J1") AndAlso texts(3).StartsWith("J2"), String.Join("|", texts))
        Dim value As Match = Regex.Match(pipeText, "^P1\r\nm'=([-0-9.E+]+) lbm/sec")
        Assert.True(value.Success, pipeText)
        Assert.Equal(flow, Double.Parse(value.Groups(1).Value, Globalization.CultureInfo.InvariantCulture), 3)
    End Sub

    ' After a run of a new model, View > Visual Report opens the options window in Output mode: the
    ' model's visual report settings have no image chosen yet (CurrentVRImage -1), and the window
    ' then picks Output because there is output.
    <Fact>
    Public Sub VisualReportOpensInOutputModeAfterRun()
        TestProgram.SetUpProgram()
        SolverTests.BuildTwoTanksModel()

        Dim image As Integer = -99
        Dim outputChecked As Boolean
        Dim inputChecked As Boolean
        Dim digitsText As String = Nothing
        Dim timer As New Timer()
        timer.Interval = 500
        AddHandler timer.Tick, Sub()
                                   Dim notice As Form = Application.OpenForms.OfType(Of GeneralOptionsForm)().FirstOrDefault(Function(o) o.Modal)
                                   If notice IsNot Nothing Then
                                       notice.DialogResult = DialogResult.Cancel
                                       Return
                                   End If
                                   Dim f As VisualOptionsForm = Application.OpenForms.OfType(Of VisualOptionsForm)().FirstOrDefault()
                                   If f Is Nothing OrElse digitsText IsNot Nothing Then Return
                                   outputChecked = f.OPT_InputOutput_Output.Checked
                                   inputChecked = f.OPT_InputOutput_Input.Checked
                                   digitsText = f.CMB_Digits.Text
                                   f.Close()
                               End Sub
        timer.Start()
        SolverTests.RunAsBatch("VisualReportModeTests.aro")
        image = VisualOutput.CurrentVRImage
        Dim digits As Integer = VisualOutput.Digits
        FORMMDI.MNU_ViewVisualReport()
        timer.Stop()
        timer.Dispose()
        SolverTests.NewModel()

        Assert.Equal(-1, image)
        Assert.True(outputChecked AndAlso Not inputChecked, "output " & outputChecked & ", input " & inputChecked)
        ' No routine gives a new model's visual report a digit count (the model file's VRNumDigits
        ' or the user's pick sets it), so the box shows the count only once one is set.
        Assert.Equal(If(digits > 0, CStr(digits), ""), digitsText)
    End Sub

    ' The display options window's Recall reads a file's visual report preferences with no parent show
    ' string: the background picture, grid, scenario name and time flags in the file are taken too.
    <Fact>
    Public Sub RecalledPreferencesKeepTheGridAndBackgroundFlags()
        TestProgram.SetUpProgram()
        VisualOutput.ShowBackgroundPicture = 0
        VisualOutput.ShowGrid = 0
        ' The section's lines as LoadHeadingData stores them from the file.
        PutLinesStored(1, {"", "VRShowOptions"}, {"", "0,0,0,0,1,1,1,1,0,0,0,1,1,1,1,0,0"})
        Dim msg As String = ""
        BuildVRControlData(-1, VisualOutput, "", msg)

        Assert.Equal(1, VisualOutput.ShowBackgroundPicture)
        Assert.Equal(1, VisualOutput.ShowGrid)
    End Sub

    ' The display options window's color map: three conditions > 50, > 30 and > 10 are added, and
    ' the last one's value is edited to 60, which sorts it to the top. Each row then shows its own
    ' condition.
    <Fact>
    Public Sub ColorMapRowsShowTheirConditionsAfterAnEditMovesOne()
        TestProgram.SetUpProgram()
        SolverTests.BuildTwoTanksModel()

        Dim values As String = Nothing
        Dim fault As String = ""
        Dim timer As New Timer()
        timer.Interval = 500
        AddHandler timer.Tick, Sub()
                                   Dim f As VisualOptionsForm = Application.OpenForms.OfType(Of VisualOptionsForm)().FirstOrDefault()
                                   If f Is Nothing OrElse values IsNot Nothing Then Return
                                   values = ""
                                   Try
                                       f.OPT_Operation_GreaterThan.Checked = True
                                       For Each v As String In {"50", "30", "10"}
                                           ' Each condition has its own color, as Set Colors... picks it.
                                           GetType(VisualOptionsForm).GetField("ActiveColor", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(f, CInt(v))
                                           f.TXT_Value.Text = v
                                           GetType(VisualOptionsForm).GetMethod("BTN_AddColor_Click", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, New Object() {f.BTN_AddColor, EventArgs.Empty})
                                       Next
                                       Dim GRD As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic = f.GRD_ColorMap
                                       GRD.StartEditing(3, 2)
                                       GRD.Editor.Text = "60"
                                       GRD.FinishEditing(True)
                                       For Row As Integer = 1 To GRD.Rows - 1
                                           values &= GRD.TextMatrix(Row, 1) & GRD.TextMatrix(Row, 2) & " "
                                       Next
                                   Catch ex As Exception
                                       fault = ex.ToString()
                                   End Try
                                   f.Close()
                               End Sub
        timer.Start()
        FORMMDI.MNU_ViewVisualReport()
        timer.Stop()
        timer.Dispose()
        SolverTests.NewModel()

        Assert.True(fault = "", fault)
        Assert.Equal(">60 >50 >30", values.TrimEnd())
    End Sub

    ' Ticks the row of the pipe results list whose text starts with Name, as a click on its check
    ' box does, and returns the row's text.
    Private Shared Function PickPipeParameter(ByVal f As VisualOptionsForm, ByVal Name As String) As String
        Dim GRD As RENVEVIAGrid = f.GRD_PipeResults
        For Row As Integer = 0 To GRD.Rows - 1
            If GRD.RowData(Row) <> "0" AndAlso GRD.TextMatrix(Row, 1).StartsWith(Name & " (") Then
                GetType(VisualOptionsForm).GetMethod("Grid_Results_Clicked", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, New Object() {GRD, Row, 0})
                Return GRD.TextMatrix(Row, 1)
            End If
        Next
        Return ""
    End Function

End Class
