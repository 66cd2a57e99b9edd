' The default output list: every pipe and junction column that uses units gets the display units of its
' parameter's unit family, and the output routine converts that column's ID with a conversion of the same
' family (a wrong family reaches the program's units conversion error).
Public Class OutputParamTests

    <Fact>
    Public Sub DefaultOutputColumnsConvertInTheirOwnUnits()
        TestProgram.SetUpProgram()
        Dim SavedMessageForm As GeneralOptionsForm = UNITS.UnitsConversionMessageForm
        ' The error form as the program leaves it after "don't show again": an error only changes its text.
        Dim MessageForm As New GeneralOptionsForm("", "")
        MessageForm.RememberChecked = True
        MessageForm.LBL_GeneralOptions.Text = ""
        UNITS.UnitsConversionMessageForm = MessageForm
        Try
            Dim Values(0) As Double
            Dim PipeIDs As New List(Of Integer)
            For j As Integer = 1 To OutputData.NumPipeParamsUsed
                Dim ID As Integer = OutputData.DisplayOrderPipe(j).ParamID
                PipeIDs.Add(ID)
                If PipeOutputParams(ID).UsesUnits Then
                    GetPipeOutputVars(Values, ID, OutputData.DisplayOrderPipe(j).OutputDisplayUnits, 0)
                    Assert.True(MessageForm.LBL_GeneralOptions.Text = "", "pipe column " & ID & " (" & PipeOutputParams(ID).OutputCtrlName & "): " & MessageForm.LBL_GeneralOptions.Text)
                End If
            Next
            For j As Integer = 1 To OutputData.NumJctParamsUsed
                Dim ID As Integer = OutputData.DisplayOrderJct(j).ParamID
                If JctOutputParams(ID).UsesUnits Then
                    GetJctOutputVars(Values, ID, OutputData.DisplayOrderJct(j).OutputDisplayUnits, 0)
                    Assert.True(MessageForm.LBL_GeneralOptions.Text = "", "junction column " & ID & " (" & JctOutputParams(ID).OutputCtrlName & "): " & MessageForm.LBL_GeneralOptions.Text)
                End If
            Next
            ' Case 4 of GetPipeOutputVars is the mass flow rate; 83 and 84 the Mach numbers, without units.
            Assert.Contains(4, PipeIDs)
            Assert.Equal(UnitsCategoryEnum.ucMassFlow_kg_sec, CType(PipeOutputParams(4).UnitType, UnitsCategoryEnum))
            Assert.Contains(83, PipeIDs)
            Assert.Contains(84, PipeIDs)
            Assert.False(PipeOutputParams(83).UsesUnits)
            Assert.False(PipeOutputParams(84).UsesUnits)
        Finally
            UNITS.UnitsConversionMessageForm = SavedMessageForm
            MessageForm.Dispose()
        End Try
    End Sub

    ' A value changed from one unit of a family to another takes the family's factor: per minute
    ' squared is per second squared over 3600, one K/W is 0.527 hr-R/Btu, and a gradient per 100 m
    ' is a hundredth of the same per metre.
    <Theory>
    <InlineData(41, "meters/min2", "meters/sec2", 1 / 3600.0)>
    <InlineData(23, "K/W", "hr-R/Btu", 0.527175)>
    <InlineData(13, "Pascals/100 m", "Pascals/m", 0.01)>
    Public Sub UnitFamiliesConvertByTheirFactors(ByVal Family As Integer, ByVal OldUnits As String, ByVal NewUnits As String, ByVal Expected As Double)
        TestProgram.SetUpProgram()
        Assert.InRange(UNITS.GetConversionFactor(Family, OldUnits, NewUnits) / Expected, 0.9999, 1.0001)
    End Sub

End Class
