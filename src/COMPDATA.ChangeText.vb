' Turns the parts of a change record (object type, parameter, change code, error flag) into report
' text through three lookups that share no state and can be called in any order.
' GetChangeParamText first picks a label list by object type, pipe or junction, and then the
' parameter within that list. GetChangeCodeText wraps the value string in a phrase chosen by the
' change code, and GetChangeCodeErrorText names an error flag. Each lookup is a Select Case with
' an early Return per arm and a fallback after it: an unmatched parameter gives an empty string,
' an unmatched code the bare value, and an unmatched flag a generic error text.
Option Strict Off
Option Explicit On

' The texts that the change-from-spreadsheet report shows for a parameter, a change code and an error.
' The parameter and change-code texts are the spreadsheet labels that GetExcelParamForPipe (COMPDATAMOD.vb),
' GetExcelParamForJctType (COMPDATA.ExcelJctTypeParams.vb) and GetExcelChangeCodeFromText read; where several labels give one
' code, the first one listed there is shown.
Partial Friend Module COMPDATA

    ''' <summary>
    ''' Param is only tested against the list in ObjType's branch, so a junction parameter passed
    ''' with the pipe object type gets no match. Any object type other than pipe or junction also
    ''' skips both lists and gets the empty string. Keep every returned string exactly equal to the
    ''' spreadsheet label it stands for, so the report shows what the sheet itself would contain.
    ''' </summary>
    Private Function GetChangeParamText(ByVal ObjType As Integer, ByVal Param As Integer) As String
        If ObjType = objtypesEnum.objtypePipe Then
            Select Case Param
                ' The pipe labels run in alphabetical order down to Wetted Perimeter, and the
                ' heat-related ones after it do not. The three design factors differ only in the
                ' words after the dash, while the junction list has one plain Design Factor and a
                ' separate heat exchanger one.
                Case ChangeParamsEnum.prmPipeDesignFctAddLoss : Return "Design Factor - Additional Losses"
                Case ChangeParamsEnum.prmPipeDesignFct : Return "Design Factor - Friction"
                Case ChangeParamsEnum.prmPipeDesignFctHT : Return "Design Factor - Heat Transfer"
                ' Parenthesized qualifiers are part of the label text itself and not a note added
                ' for the report. The same holds for the two nominal set labels below, which say
                ' they must match the Spec Window text.
                Case ChangeParamsEnum.prmPipeDuctHeight : Return "Duct Height (for rectangular ducts)"
                Case ChangeParamsEnum.prmPipeDuctWidth : Return "Duct Width (for rectangular ducts)"
                ' A pipe's fixed loss is labelled Fixed K Loss, while the junction losses further
                ' down are all labelled Loss Value.
                Case ChangeParamsEnum.prmPipeSpecifiedLoss : Return "Fixed K Loss"
                Case ChangeParamsEnum.prmPipeFlowArea : Return "Flow Area (for non-circular pipes)"
                Case ChangeParamsEnum.prmPipeInitialGuessFlowrate : Return "Initial Guess Flowrate"
                Case ChangeParamsEnum.prmPipeID : Return "Inner Diameter (for unspecified, cylindrical pipes)"
                Case ChangeParamsEnum.prmPipeLength : Return "Length"
                Case ChangeParamsEnum.prmPipeNominalSizeInc : Return "Nominal Size Increment"
                Case ChangeParamsEnum.prmPipeNominalSizeSet : Return "Nominal Size Set (must match text in Spec Window)"
                Case ChangeParamsEnum.prmPipeNominalTypeSet : Return "Nominal Type Set (must match text in Spec Window)"
                Case ChangeParamsEnum.prmPipeName : Return "Pipe Name"
                Case ChangeParamsEnum.prmPipeRoughnessValue : Return "Roughness Value (for unspecified friction models)"
                Case ChangeParamsEnum.prmPipeScaleFactor : Return "Scaling Factor"
                Case ChangeParamsEnum.prmPipeOptLevel : Return "Sizing/Cost Setting"
                ' Special Condition and Sizing/Cost Setting are returned again by the junction
                ' list, so only ObjType tells which parameter a report line means.
                Case ChangeParamsEnum.prmPipeSpecialCond : Return "Special Condition"
                Case ChangeParamsEnum.prmPipeWetPerim : Return "Wetted Perimeter (non-circular pipes)"
                Case ChangeParamsEnum.prmPipeHeatFlux : Return "Heat Flux (also includes trace flux)"
                Case ChangeParamsEnum.prmPipeHeatRate : Return "Heat Rate"
                Case ChangeParamsEnum.prmPipeAmbTemp : Return "Ambient Temperature"
                Case ChangeParamsEnum.prmPipeAmbVelocity : Return "Ambient Fluid Velocity"
                Case ChangeParamsEnum.prmPipeSoilTemp : Return "Soil Temperature"
                Case ChangeParamsEnum.prmPipeBuriedDepth : Return "Buried Pipe Depth"
            End Select
        ElseIf ObjType = objtypesEnum.objtypeJct Then
            ' Parameters common to all junctions come first, then groups by junction type. The
            ' enum names carry the junction type, but most returned texts do not, so one text can
            ' stand for parameters of several junction types.
            Select Case Param
                Case ChangeParamsEnum.prmJctCommElevIn : Return "Inlet Elevation"
                Case ChangeParamsEnum.prmJctCommElevOut : Return "Outlet Elevation"
                Case ChangeParamsEnum.prmJctCommDesignFct : Return "Design Factor"
                Case ChangeParamsEnum.prmJctCommSpecialCond : Return "Special Condition"
                Case ChangeParamsEnum.prmJctCommOptLevel : Return "Sizing/Cost Setting"
                Case ChangeParamsEnum.prmJctCommName : Return "Junction Name"
                ' The initial guesses for a junction are pressure and temperature, where a pipe's
                ' is a flowrate.
                Case ChangeParamsEnum.prmJctCommInitialGuessPressure : Return "Initial Guess Pressure"
                Case ChangeParamsEnum.prmJctCommInitialGuessTemperature : Return "Initial Guess Temperature"
                Case ChangeParamsEnum.prmJctBranchImposedFlow : Return "Imposed Flow"
                Case ChangeParamsEnum.prmJctBranchImposedTemp : Return "Imposed Flow Temperature"
                Case ChangeParamsEnum.prmJctTankSurfPres : Return "Surface Pressure"
                ' Temperature is also returned for prmJctPresKnownTemp, so a tank and an
                ' assigned-pressure junction show the same label.
                Case ChangeParamsEnum.prmJctTankTemp : Return "Temperature"
                Case ChangeParamsEnum.prmJctTankLiqSurfElev : Return "Surface Elevation"
                Case ChangeParamsEnum.prmJctTankLiqSurfType : Return "Surface Elevation Type"
                Case ChangeParamsEnum.prmJctTankBottomElev : Return "Bottom Elevation"
                Case ChangeParamsEnum.prmJctTankArea : Return "Tank Area"
                ' An assigned-flow junction's flow is labelled Flow Setting, where a branch's is
                ' labelled Imposed Flow.
                Case ChangeParamsEnum.prmJctFlowKnownFlowSet : Return "Flow Setting"
                Case ChangeParamsEnum.prmJctFlowKnownFlowTemp : Return "Flow Temperature"
                Case ChangeParamsEnum.prmJctPresKnownPressureSet : Return "Pressure Setting"
                Case ChangeParamsEnum.prmJctPresKnownTemp : Return "Temperature"
                ' Loss Value is returned for eleven parameters: area change, elbow, valve, check
                ' valve, orifice, venturi, screen, heat exchanger, spray, general component and
                ' relief valve. A reader of the report needs the junction's own type to tell them
                ' apart.
                Case ChangeParamsEnum.prmJctAChangeLossValue : Return "Loss Value"
                Case ChangeParamsEnum.prmJctElbowLossValue : Return "Loss Value"
                Case ChangeParamsEnum.prmJctVlvLossValue : Return "Loss Value"
                Case ChangeParamsEnum.prmJctVlvRestrictArea : Return "Restricted Area"
                Case ChangeParamsEnum.prmJctVlvOpenPercentage : Return "Open Percentage"
                ' Exit Pressure and Exit Temperature are shared by the valve, orifice and spray
                ' parameters.
                Case ChangeParamsEnum.prmJctVlvBackPres : Return "Exit Pressure"
                Case ChangeParamsEnum.prmJctVlvBackTemp : Return "Exit Temperature"
                Case ChangeParamsEnum.prmJctCtrlValveSetting : Return "Control Setting"
                Case ChangeParamsEnum.prmJctCtrlValveFullOpenLoss : Return "Full Open Loss"
                Case ChangeParamsEnum.prmJctCheckVlvLossValue : Return "Loss Value"
                Case ChangeParamsEnum.prmJctCheckVlvFBArea : Return "Area (Force Balance)"
                ' After Loss Value, the check valve labels run alphabetically and carry the
                ' closing model in parentheses. For example, Spring Force is tagged Force Balance,
                ' Translating and Spring Torque is tagged Force Balance, Swing, which keeps
                ' parameters of different models apart.
                Case ChangeParamsEnum.prmJctCheckVlvEstVelDecelerationInterval : Return "Deceleration Calculation Interval (Estimated Fluid Velocity)"
                Case ChangeParamsEnum.prmJctCheckVlvFBSwingDistanceToCG : Return "Distance to Center of Gravity (Force Balance, Swing)"
                Case ChangeParamsEnum.prmJctCheckVlvCustomVelForwardCloseVelocity : Return "Forward Velocity to Close (User Specified Fluid Velocity)"
                Case ChangeParamsEnum.prmJctCheckVlvFBSwingInertia : Return "Inertia (Force Balance, Swing)"
                Case ChangeParamsEnum.prmJctCheckVlvFBTransMaxLength : Return "Max. Travel Length (Force Balance, Translating)"
                Case ChangeParamsEnum.prmJctCheckVlvEstVelMinVelocityToOpen : Return "Min. Velocity to Fully Open (Estimated Fluid Velocity, Non-Dimensional)"
                Case ChangeParamsEnum.prmJctCheckVlvCustomVelPressureToOpen : Return "Pressure/Head to Reopen (User Specified Fluid Velocity)"
                Case ChangeParamsEnum.prmJctCheckVlvFBSpringConst : Return "Spring Constant (Force Balance)"
                Case ChangeParamsEnum.prmJctCheckVlvFBTransSpringForce : Return "Spring Force with Valve Closed (Force Balance, Translating)"
                Case ChangeParamsEnum.prmJctCheckVlvFBSwingSpringTorque : Return "Spring Torque with Valve Closed (Force Balance, Swing)"
                Case ChangeParamsEnum.prmJctCheckVlvFBWeight : Return "Weight (Force Balance)"
                Case ChangeParamsEnum.prmJctOrificeLossValue : Return "Loss Value"
                Case ChangeParamsEnum.prmJctOrificeBackPres : Return "Exit Pressure"
                Case ChangeParamsEnum.prmJctOrificeBackTemp : Return "Exit Temperature"
                ' One parameter covers either an area or a diameter, and the label names both.
                Case ChangeParamsEnum.prmJctOrificeAreaOrDiameter : Return "Area/Diameter"
                Case ChangeParamsEnum.prmJctVenturiLossValue : Return "Loss Value"
                Case ChangeParamsEnum.prmJctScreenLossValue : Return "Loss Value"
                Case ChangeParamsEnum.prmJctHEXLossValue : Return "Loss Value"
                Case ChangeParamsEnum.prmJctHEXHeatRate : Return "Heat Rate"
                Case ChangeParamsEnum.prmJctHEXControlTemp : Return "Controlled Temperature"
                Case ChangeParamsEnum.prmJctHEXSecFlow : Return "Secondary Flow"
                Case ChangeParamsEnum.prmJctHEXSecTemp : Return "Secondary Temperature"
                Case ChangeParamsEnum.prmJctHEXSecSpecHeat : Return "Secondary Specific Heat"
                Case ChangeParamsEnum.prmJctHEXSecConvCoef : Return "Secondary Convection Coefficient"
                Case ChangeParamsEnum.prmJctHEXSecArea : Return "Secondary Area"
                Case ChangeParamsEnum.prmJctHEXDesignFctHT : Return "Heat Transfer Design Factor"
                Case ChangeParamsEnum.prmJctSprayLossValue : Return "Loss Value"
                ' The spray's Flow Area carries no qualifier, unlike the pipe label for
                ' non-circular pipes.
                Case ChangeParamsEnum.prmJctSprayFlowArea : Return "Flow Area"
                Case ChangeParamsEnum.prmJctSprayNumHoles : Return "Number of Holes"
                Case ChangeParamsEnum.prmJctSprayExitPres : Return "Exit Pressure"
                Case ChangeParamsEnum.prmJctSprayExitTemp : Return "Exit Temperature"
                ' The pump's two speed labels are told apart only by the unit in parentheses:
                ' percent for Pump Speed, rpm for Rated Speed.
                Case ChangeParamsEnum.prmJctPumpSpeed : Return "Pump Speed (%)"
                Case ChangeParamsEnum.prmJctPumpFlow : Return "Assigned Flow"
                Case ChangeParamsEnum.prmJctPumpControlPoint : Return "Control Point"
                Case ChangeParamsEnum.prmJctPumpSpeedRPM : Return "Rated Speed (rpm)"
                Case ChangeParamsEnum.prmJctPumpChkVlvVelToClose : Return "Forward Close Velocity (Integral Check Valve)"
                Case ChangeParamsEnum.prmJctPumpChkVlvDeltaHeadReopen : Return "Delta Head to Re-Open (Integral Check Valve)"
                Case ChangeParamsEnum.prmJctPumpSubmergedSuctionPress : Return "Suction Pressure (Submerged)"
                Case ChangeParamsEnum.prmJctPumpImpellerRatioPct : Return "Impeller Ratio Percentage (Trimmed Impeller)"
                Case ChangeParamsEnum.prmJctPumpPDNumHeads : Return "Number of Heads (Positive Displacement, Periodic)"
                Case ChangeParamsEnum.prmJctPumpPDOperatingSpeed : Return "Operating Speed (Positive Displacement, Periodic)"
                Case ChangeParamsEnum.prmJctGenCompLossValue : Return "Loss Value"
                Case ChangeParamsEnum.prmJctReliefVlvLossValue : Return "Loss Value"
                ' Cracking Pressure is also returned for the vacuum valve parameter below.
                Case ChangeParamsEnum.prmJctReliefVlvCrackPres : Return "Cracking Pressure"
                Case ChangeParamsEnum.prmJctReliefVlvBackPres : Return "Back Pressure"
                Case ChangeParamsEnum.prmJctGasAccInitialGas : Return "Initial Gas Volume"
                Case ChangeParamsEnum.prmJctLiquidAccInitialVolume : Return "Initial Volume"
                Case ChangeParamsEnum.prmJctLiquidAccElasticity : Return "Elasticity"
                ' Surface Pressure is returned for the tank, the surge tank and the weir.
                Case ChangeParamsEnum.prmJctSurgeTankSurfacePres : Return "Surface Pressure"
                Case ChangeParamsEnum.prmJctSurgeTankContArea : Return "Cross-Section Area (constant)"
                ' The three CdA labels differ only in the last word: Inflow, Outflow or
                ' Intermediate.
                Case ChangeParamsEnum.prmJctVacuumValveOrificeCdAInflow : Return "Orifice CdA Inflow"
                Case ChangeParamsEnum.prmJctVacuumValveOrificeCdAOutflow : Return "Orifice CdA Outflow"
                Case ChangeParamsEnum.prmJctVacuumValveOrificeCdAIntermediate : Return "Orifice CdA Intermediate"
                Case ChangeParamsEnum.prmJctVacuumValveGasPressure : Return "Gas Pressure"
                Case ChangeParamsEnum.prmJctVacuumValveInitialGasMass : Return "Initial Gas Mass"
                Case ChangeParamsEnum.prmJctVacuumValveCrackPressure : Return "Cracking Pressure"
                Case ChangeParamsEnum.prmJctVacuumValveTrigger : Return "Intermediate Orifice Activation"
                ' Open Percentage is shared with the plain valve parameter above.
                Case ChangeParamsEnum.prmJctThreeWayValveOpenPercentage : Return "Open Percentage"
                Case ChangeParamsEnum.prmJctWeirType : Return "Weir Type"
                Case ChangeParamsEnum.prmJctWeirSurfacePres : Return "Surface Pressure"
                Case ChangeParamsEnum.prmJctWeirNotchWidth : Return "Notch Width"
                Case ChangeParamsEnum.prmJctWeirChannelWidth : Return "Channel Width"
                Case ChangeParamsEnum.prmJctWeirUpstreamBottomElev : Return "Upstream Bottom Elevation"
                Case ChangeParamsEnum.prmJctWeirUpstreamWeirHeight : Return "Upstream Weir Height"
                Case ChangeParamsEnum.prmJctWeirUpstreamArea : Return "Upstream Cross-Sectional Area"
                Case ChangeParamsEnum.prmJctWeirDownstreamBottomElev : Return "Downstream Bottom Elevation"
                Case ChangeParamsEnum.prmJctWeirDownstreamWeirHeight : Return "Downstream Weir Height"
                ' The weir's upstream and downstream labels are mirror pairs that differ only in
                ' the first word.
                Case ChangeParamsEnum.prmJctWeirDownstreamArea : Return "Downstream Cross-Sectional Area"
            End Select
        End If
        ' This line is reached when ObjType is neither pipe nor junction, or when Param has no arm
        ' in the chosen list. Callers then get an empty label and no error.
        Return ""
    End Function

    ''' <summary>
    ''' Every matched arm appends ValueAsString after one space, so an empty value leaves a trailing
    ''' space. For example, chngAddValuePct with "10" gives "Change by percent (+/-) 10".
    ''' </summary>
    Private Function GetChangeCodeText(ByVal ChangeCode As ChangeCodeEnum, ByVal ValueAsString As String) As String
        Select Case ChangeCode
            ' Real, integer and string sets share one text, so the report does not show which kind
            ' of value was set.
            Case ChangeCodeEnum.chngSetEqualTo, ChangeCodeEnum.chngSetIntegerTo, ChangeCodeEnum.chngSetStringTo
                Return "Set equal to value " & ValueAsString
            ' Additions of real and integer values share one text. Percent changes get their own
            ' text in the next arm, since the same number means a different change there.
            Case ChangeCodeEnum.chngAddValue, ChangeCodeEnum.chngAddIntegerValue
                Return "Change by value (+/-) " & ValueAsString
            Case ChangeCodeEnum.chngAddValuePct
                Return "Change by percent (+/-) " & ValueAsString
            ' Add and delete each get their own wording, so the value shown is read as the string
            ' added to or deleted from the list.
            Case ChangeCodeEnum.chngAddString
                Return "Add string to list " & ValueAsString
            Case ChangeCodeEnum.chngDeleteString
                Return "Delete string from list " & ValueAsString
        End Select
        ' Any other code returns the value alone with no phrase, so a new ChangeCodeEnum member
        ' needs its own arm to be described.
        Return ValueAsString
    End Function

    ' One text per ChangeObjErrorEnum member, worded after its name; the caller appends the object and parameter.
    Private Function GetChangeCodeErrorText(ByVal ErrorFlag As ChangeObjErrorEnum) As String
        ' chngerrNone has an arm like the real errors, so a call with it yields No error rather
        ' than the fallback text.
        Select Case ErrorFlag
            Case ChangeObjErrorEnum.chngerrNone : Return "No error"
            Case ChangeObjErrorEnum.chngerrObjNotFound : Return "Object not found"
            Case ChangeObjErrorEnum.chngerrInvalidParamID : Return "Invalid parameter"
            Case ChangeObjErrorEnum.chngerrParamConflict : Return "Parameter conflict"
            Case ChangeObjErrorEnum.chngerrParamValueInvalid : Return "Parameter value invalid"
            Case ChangeObjErrorEnum.chngerrChangeTypeInvalid : Return "Change type invalid"
            Case ChangeObjErrorEnum.chngerrExcelDataInvalid : Return "Excel data invalid"
            Case ChangeObjErrorEnum.chngerrParamNoUnits : Return "Parameter has no units"
            Case ChangeObjErrorEnum.chngerrObjTypeInvalid : Return "Object type invalid"
            Case ChangeObjErrorEnum.chngerrScenarioNotFound : Return "Scenario not found"
            Case ChangeObjErrorEnum.chngerrScenarioNotUnique : Return "Scenario not unique"
            Case ChangeObjErrorEnum.chngerrJctTypeInvalid : Return "Junction type invalid"
        End Select
        ' A flag with no arm, such as an Integer cast to the enum, gives "Error " followed by
        ' ToSTR's text of the flag.
        Return "Error " & ToSTR(ErrorFlag)
    End Function

End Module
