Option Strict Off
Option Explicit On

''' <summary>
''' Names of the pipe parameters of the visual report and the graphs, looked up by their data
''' name (the name GRAPHICS.LoadPipeProfileParameters passes). The lookup runs over the program's
''' own list of pipe output parameters (COMPDATA.PipeOutputParams, filled by
''' OutputMain.SetUpOutputParamObjects): each data name stands for the inlet entry of its
''' parameter, and the description is that entry's name without the " Inlet" ending.
''' </summary>
Friend Module VisualPrefList

    ''' <summary>The pipe output parameter (inlet entry) each data name stands for; 0 when unknown.</summary>
    Friend Function GetPipeOutputParamFromADOName(ByVal ADOName As String) As Integer
        Select Case ADOName
            Case "ZActuator" : Return OP_PIPE.ZinIn
            Case "Conductivity" : Return OP_PIPE.CondIn
            Case "HeatTransferCoefficientOuterPipe" : Return OP_PIPE.overalltConvCoefO
            Case "ConvectionCoefficientPipe" : Return OP_PIPE.overalltConvCoefInt
            Case "HeatTransferCoefficientInnerPipe" : Return OP_PIPE.overalltConvCoef
            Case "Density_Total" : Return OP_PIPE.DensityStagIn
            Case "Density_Static" : Return OP_PIPE.DensityStaticIn
            Case "Enthalpy_Total" : Return OP_PIPE.EnthalpyStagIn
            Case "Enthalpy_Static" : Return OP_PIPE.EnthalpyStaticIn
            Case "FrictionFactor" : Return OP_PIPE.FrictionFactor
            Case "MachNumber" : Return OP_PIPE.MachInlet
            Case "Pressure_Total" : Return OP_PIPE.PStagIn
            Case "Pressure_Static" : Return OP_PIPE.PStaticIn
            Case "ReynoldsNumber" : Return OP_PIPE.ReINOUT
            Case "Velocity_Sound" : Return OP_PIPE.VelSonicIn
            Case "SpecificHeat_ConstPress" : Return OP_PIPE.cpIn
            Case "Temp_Total" : Return OP_PIPE.TempStagIn
            Case "Temp_Static" : Return OP_PIPE.TempStaticIn
            Case "Velocity" : Return OP_PIPE.VelIn
            Case "Viscosity" : Return OP_PIPE.ViscIn
            Case "VolumetricFlowRate" : Return OP_PIPE.VFlowRateIn
            Case "TemperatureSurfaceIn" : Return OP_PIPE.TempWalIn
            Case "TemperatureOuterSurface" : Return OP_PIPE.TempOuterSurfIn
            Case "MassFlowRate" : Return OP_PIPE.MassFlowRate
            Case "ResidenceTime" : Return OP_PIPE.TravelTime
            Case Else : Return 0
        End Select
    End Function

    ''' <summary>
    ''' The description of the parameter with this data name: its output parameter name without
    ''' the " Inlet" ending. An unknown name, or a list not yet filled, gives the data name back.
    ''' </summary>
    Friend Function GetDescriptionFromADOName(ByVal ADOName As String) As String
        Dim ParamID As Integer = GetPipeOutputParamFromADOName(ADOName)
        Dim Description As String

        If ParamID <= 0 OrElse COMPDATA.PipeOutputParams Is Nothing OrElse ParamID > UBound(COMPDATA.PipeOutputParams) _
            OrElse COMPDATA.PipeOutputParams(ParamID) Is Nothing Then
            Return ADOName
        End If

        Description = COMPDATA.PipeOutputParams(ParamID).OutputCtrlNameENGLISH
        If String.IsNullOrEmpty(Description) Then Description = COMPDATA.PipeOutputParams(ParamID).OutputCtrlName
        If String.IsNullOrEmpty(Description) Then Return ADOName

        If Description.EndsWith(" Inlet") Then Description = Description.Substring(0, Description.Length - " Inlet".Length)
        Return Description
    End Function

End Module
