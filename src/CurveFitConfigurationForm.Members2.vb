Option Strict Off
Option Explicit On

' Members of CurveFitConfigurationForm that its pieces use and no file of the first commit declares.
Partial Friend Class CurveFitConfigurationForm

    ''' <summary>
    ''' Shows the units of the flow column beside the End of Curve flow rate, as the grid's unit
    ''' change does.
    ''' </summary>
    Private Sub SetRunoutUnitText()
        LBL_RunOutUnits.Text = ColUnits(GetGridColForDataType(colDataTypeEnum.colDataTypeVolMassFlow))
    End Sub

    ''' <summary>
    ''' Shows the units of the flow column on the allowable operating region labels, as the grid's
    ''' unit change does.
    ''' </summary>
    Private Sub SetAORUnitText()
        Dim UnitStr As String = ColUnits(GetGridColForDataType(colDataTypeEnum.colDataTypeVolMassFlow))
        If EnableMisaVoFeatures Then
            LBL_AORFlowUnits.Text = "Flow Units:  " & UnitStr
        Else
            LBL_AORFlowUnitsLower.Text = UnitStr
            LBL_AORFlowUnitsUpper.Text = UnitStr
        End If
    End Sub

End Class
