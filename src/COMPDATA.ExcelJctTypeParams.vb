' Maps a spreadsheet parameter label to a ChangeParamsEnum code through a two-level Select Case:
' the outer level picks a block by junction type, and the inner level compares the label against
' the wordings that type accepts. A matched label returns its code at once. A label the type does
' not list writes chngerrInvalidParamID into ErrorFlag and returns 0. A successful match never
' touches ErrorFlag, so a caller that reuses one flag across several calls keeps any earlier error
' unless it resets the flag itself. Eight labels, such as "Design Factor" and "Outlet Elevation",
' return the same code in every block that lists them, while type-specific labels each return a
' code of their own.
Option Compare Text

Imports System.Math
Imports ArrowGlobal
Imports MatLibArrow8V
Imports ArrowInput8V

Partial Friend Module COMPDATA

	''' <summary>
	''' Turns a spreadsheet parameter label into the parameter code for one junction type. One
	''' label can give different codes for different types, as with "Loss Value", "Surface
	''' Pressure", "Exit Pressure", "Open Percentage", "Cracking Pressure" and "Temperature", so
	''' a label means something only together with JctType. JctType is read here but never
	''' assigned.
	''' </summary>
	Private Function GetExcelParamForJctType(ByRef JctType As JunctionTypeEnum, _
											 ByVal LocalString As String, _
											 ByRef ErrorFlag As ChangeObjErrorEnum) As COMPDATA.ChangeParamsEnum
		' The outer Select compares enum members, not strings, so only one block runs per call.
		' Each block holds the complete list of labels for its type, so a label shared by several
		' types has to be repeated in every block that should accept it; adding it to one block
		' makes it valid for that type only.
		Select Case JctType
			Case JunctionTypeEnum.AREA_CHANGE
				' Option Compare Text at the top of the file makes every string Case in this
				' function case-insensitive, so "junction name" and "JUNCTION NAME" both match
				' "Junction Name". Apart from case the label must match exactly, including
				' spaces, punctuation, parenthesised qualifiers and suffixes such as "(%)" or
				' "(rpm)". A label of Nothing compares as an empty string, so it falls to Case
				' Else and sets the error flag.
				Select Case LocalString
					' Within each block every label appears once and every Case ends in Return, so
					' the order of the Cases never changes which code comes back and no block
					' falls through into the next.
					Case "Design Factor" : Return ChangeParamsEnum.prmPipeDesignFct
					' "Elevation" and "Inlet Elevation" return the same code here and in every
					' type that accepts both. Either label therefore changes the same
					' parameter.
					Case "Elevation" : Return ChangeParamsEnum.prmPipeDesignFctAddLoss
					' "Initial Guess Pressure" returns prmPipeInitialGuessFlowrate in every block
					' that lists it, so the code is the same whatever the junction type. TANK is
					' the one type that does not list this label.
					Case "Initial Guess Pressure" : Return ChangeParamsEnum.prmPipeInitialGuessFlowrate
					' prmJctCommInitialGuessTemperature is likewise shared by all blocks that list
					' this label. GAS_ACCUMULATOR, LIQUID_ACCUMULATOR, SURGE_TANK, TANK, TURBINE
					' and VACUUM_VALVE do not list it, so for those six types it sets the error
					' flag.
					Case "Initial Guess Temperature" : Return ChangeParamsEnum.prmJctCommInitialGuessTemperature
					Case "Inlet Elevation" : Return ChangeParamsEnum.prmPipeDesignFctAddLoss
					' "Junction Name" is listed in all 29 type blocks and always returns
					' prmPipeName, so a name label is recognised for every junction type handled
					' here.
					Case "Junction Name" : Return ChangeParamsEnum.prmPipeName
					' Example of why the type matters: "Loss Value" with AREA_CHANGE returns
					' prmJctAChangeLossValue, with ELBOW prmJctElbowLossValue, and with BRANCH,
					' which has no such Case, it reaches Case Else, sets the flag and returns 0.
					Case "Loss Value" : Return ChangeParamsEnum.prmJctAChangeLossValue
					' "Outlet Elevation" returns prmPipeDesignFctHT, a different code from the one
					' shared by "Elevation" and "Inlet Elevation", so it addresses a separate
					' parameter. Every block that accepts it uses this same code.
					Case "Outlet Elevation" : Return ChangeParamsEnum.prmPipeDesignFctHT
					' "Sizing/Cost Setting" is listed in all 29 type blocks and always returns
					' prmPipeOptLevel.
					Case "Sizing/Cost Setting" : Return ChangeParamsEnum.prmPipeOptLevel
					Case "Special Condition" : Return ChangeParamsEnum.prmPipeSpecialCond
					' This is the only place ErrorFlag is written for this junction type. The
					' same pattern closes every block below.
					Case Else : ErrorFlag = ChangeObjErrorEnum.chngerrInvalidParamID : Return 0
				End Select

			' BRANCH keeps the shared labels of AREA_CHANGE, adds the two imposed-flow labels and
			' does not list "Loss Value", so that label sets the error flag for a branch.
			Case JunctionTypeEnum.BRANCH
				Select Case LocalString
					Case "Design Factor" : Return ChangeParamsEnum.prmPipeDesignFct
					Case "Elevation" : Return ChangeParamsEnum.prmPipeDesignFctAddLoss
					' Matching is on the whole string, never on a prefix. "Imposed Flow" matches
					' only this Case and "Imposed Flow Temperature" only the next one, even though
					' one label begins with the other.
					Case "Imposed Flow" : Return ChangeParamsEnum.prmJctBranchImposedFlow
					Case "Imposed Flow Temperature" : Return ChangeParamsEnum.prmJctBranchImposedTemp
					Case "Initial Guess Pressure" : Return ChangeParamsEnum.prmPipeInitialGuessFlowrate
					Case "Initial Guess Temperature" : Return ChangeParamsEnum.prmJctCommInitialGuessTemperature
					Case "Inlet Elevation" : Return ChangeParamsEnum.prmPipeDesignFctAddLoss
					Case "Junction Name" : Return ChangeParamsEnum.prmPipeName
					Case "Outlet Elevation" : Return ChangeParamsEnum.prmPipeDesignFctHT
					Case "Sizing/Cost Setting" : Return ChangeParamsEnum.prmPipeOptLevel
					Case "Special Condition" : Return ChangeParamsEnum.prmPipeSpecialCond
					Case Else : ErrorFlag = ChangeObjErrorEnum.chngerrInvalidParamID : Return 0
				End Select

			' Check valve labels name in parentheses the model they belong to. The function reads
			' nothing but JctType and the label, so it returns each code whatever model the valve
			' uses. Whether the parameter applies to that valve is decided by whatever code uses
			' the result, not here.
			Case JunctionTypeEnum.CHECK_VALVE
				Select Case LocalString
					' For this type the parenthesised qualifiers are part of each label.
					' "Spring Constant" without "(Force Balance)", for example, does not match
					' and sets the error flag.
					Case "Area (Force Balance)" : Return ChangeParamsEnum.prmJctCheckVlvFBArea
					' Long labels like this must be reproduced character for character apart from
					' case. An extra space, a missing comma or a different bracket sends the label
					' to Case Else.
					Case "Deceleration Calculation Interval (Estimated Fluid Velocity)" : Return ChangeParamsEnum.prmJctCheckVlvEstVelDecelerationInterval
					Case "Design Factor" : Return ChangeParamsEnum.prmPipeDesignFct
					Case "Distance to Center of Gravity (Force Balance, Swing)" : Return ChangeParamsEnum.prmJctCheckVlvFBSwingDistanceToCG
					Case "Elevation" : Return ChangeParamsEnum.prmPipeDesignFctAddLoss
					Case "Forward Velocity to Close (User Specified Fluid Velocity)" : Return ChangeParamsEnum.prmJctCheckVlvCustomVelForwardCloseVelocity
					Case "Inertia (Force Balance, Swing)" : Return ChangeParamsEnum.prmJctCheckVlvFBSwingInertia
					Case "Initial Guess Pressure" : Return ChangeParamsEnum.prmPipeInitialGuessFlowrate
					Case "Initial Guess Temperature" : Return ChangeParamsEnum.prmJctCommInitialGuessTemperature
					Case "Inlet Elevation" : Return ChangeParamsEnum.prmPipeDesignFctAddLoss
					Case "Junction Name" : Return ChangeParamsEnum.prmPipeName
					' For a check valve "Loss Value" gives prmJctCheckVlvCheckVlvLossValue's own
					' type code, prmJctCheckVlvLossValue, not the code used by area changes,
					' elbows or any other type.
					Case "Loss Value" : Return ChangeParamsEnum.prmJctCheckVlvLossValue
					Case "Max. Travel Length (Force Balance, Translating)" : Return ChangeParamsEnum.prmJctCheckVlvFBTransMaxLength
					' The "Non-Dimensional" qualifier after the comma is part of the label.
					' Leaving it out makes the label match nothing in this block.
					Case "Min. Velocity to Fully Open (Estimated Fluid Velocity, Non-Dimensional)" : Return ChangeParamsEnum.prmJctCheckVlvEstVelMinVelocityToOpen
					Case "Outlet Elevation" : Return ChangeParamsEnum.prmPipeDesignFctHT
					Case "Pressure/Head to Reopen (User Specified Fluid Velocity)" : Return ChangeParamsEnum.prmJctCheckVlvCustomVelPressureToOpen
					Case "Sizing/Cost Setting" : Return ChangeParamsEnum.prmPipeOptLevel
					Case "Special Condition" : Return ChangeParamsEnum.prmPipeSpecialCond
					Case "Spring Constant (Force Balance)" : Return ChangeParamsEnum.prmJctCheckVlvFBSpringConst
					Case "Spring Force with Valve Closed (Force Balance, Translating)" : Return ChangeParamsEnum.prmJctCheckVlvFBTransSpringForce
					Case "Spring Torque with Valve Closed (Force Balance, Swing)" : Return ChangeParamsEnum.prmJctCheckVlvFBSwingSpringTorque
					Case "Weight (Force Balance)" : Return ChangeParamsEnum.prmJctCheckVlvFBWeight
					Case Else : ErrorFlag = ChangeObjErrorEnum.chngerrInvalidParamID : Return 0
				End Select

			' Control valves take "Control Setting" and "Full Open Loss". The plain "Loss Value"
			' label is not listed, so it sets the error flag for this type even though many other
			' types accept it.
			Case JunctionTypeEnum.CONTROL_VALVE
				Select Case LocalString
					Case "Control Setting" : Return ChangeParamsEnum.prmJctCtrlValveSetting
					Case "Design Factor" : Return ChangeParamsEnum.prmPipeDesignFct
					Case "Elevation" : Return ChangeParamsEnum.prmPipeDesignFctAddLoss
					Case "Full Open Loss" : Return ChangeParamsEnum.prmJctCtrlValveFullOpenLoss
					Case "Initial Guess Pressure" : Return ChangeParamsEnum.prmPipeInitialGuessFlowrate
					Case "Initial Guess Temperature" : Return ChangeParamsEnum.prmJctCommInitialGuessTemperature
					Case "Inlet Elevation" : Return ChangeParamsEnum.prmPipeDesignFctAddLoss
					Case "Junction Name" : Return ChangeParamsEnum.prmPipeName
					Case "Outlet Elevation" : Return ChangeParamsEnum.prmPipeDesignFctHT
					Case "Sizing/Cost Setting" : Return ChangeParamsEnum.prmPipeOptLevel
					Case "Special Condition" : Return ChangeParamsEnum.prmPipeSpecialCond
					Case Else : ErrorFlag = ChangeObjErrorEnum.chngerrInvalidParamID : Return 0
				End Select

			' This type accepts no "Design Factor", "Outlet Elevation" or "Special Condition";
			' those labels set the error flag here.
			Case JunctionTypeEnum.DEAD_END
				' DEAD_END accepts six labels, all returning shared codes. No label returns a code
				' specific to this type.
				Select Case LocalString
					Case "Elevation" : Return ChangeParamsEnum.prmPipeDesignFctAddLoss
					Case "Initial Guess Pressure" : Return ChangeParamsEnum.prmPipeInitialGuessFlowrate
					Case "Initial Guess Temperature" : Return ChangeParamsEnum.prmJctCommInitialGuessTemperature
					Case "Inlet Elevation" : Return ChangeParamsEnum.prmPipeDesignFctAddLoss
					Case "Junction Name" : Return ChangeParamsEnum.prmPipeName
					Case "Sizing/Cost Setting" : Return ChangeParamsEnum.prmPipeOptLevel
					Case Else : ErrorFlag = ChangeObjErrorEnum.chngerrInvalidParamID : Return 0
				End Select

			' ELBOW accepts the same ten labels as AREA_CHANGE. Only "Loss Value" returns a
			' different code.
			Case JunctionTypeEnum.ELBOW
				Select Case LocalString
					Case "Design Factor" : Return ChangeParamsEnum.prmPipeDesignFct
					Case "Elevation" : Return ChangeParamsEnum.prmPipeDesignFctAddLoss
					Case "Initial Guess Pressure" : Return ChangeParamsEnum.prmPipeInitialGuessFlowrate
					Case "Initial Guess Temperature" : Return ChangeParamsEnum.prmJctCommInitialGuessTemperature
					Case "Inlet Elevation" : Return ChangeParamsEnum.prmPipeDesignFctAddLoss
					Case "Junction Name" : Return ChangeParamsEnum.prmPipeName
					Case "Loss Value" : Return ChangeParamsEnum.prmJctElbowLossValue
					Case "Outlet Elevation" : Return ChangeParamsEnum.prmPipeDesignFctHT
					Case "Sizing/Cost Setting" : Return ChangeParamsEnum.prmPipeOptLevel
					Case "Special Condition" : Return ChangeParamsEnum.prmPipeSpecialCond
					Case Else : ErrorFlag = ChangeObjErrorEnum.chngerrInvalidParamID : Return 0
				End Select

			' FLOW_KNOWN takes "Flow Setting" and "Flow Temperature". A bare "Temperature", which
			' PRESSURE_KNOWN and TANK accept, is not listed here and sets the error flag.
			Case JunctionTypeEnum.FLOW_KNOWN
				Select Case LocalString
					Case "Design Factor" : Return ChangeParamsEnum.prmPipeDesignFct
					Case "Elevation" : Return ChangeParamsEnum.prmPipeDesignFctAddLoss
					Case "Flow Setting" : Return ChangeParamsEnum.prmJctFlowKnownFlowSet
					Case "Flow Temperature" : Return ChangeParamsEnum.prmJctFlowKnownFlowTemp
					Case "Initial Guess Pressure" : Return ChangeParamsEnum.prmPipeInitialGuessFlowrate
					Case "Initial Guess Temperature" : Return ChangeParamsEnum.prmJctCommInitialGuessTemperature
					Case "Inlet Elevation" : Return ChangeParamsEnum.prmPipeDesignFctAddLoss
					Case "Junction Name" : Return ChangeParamsEnum.prmPipeName
					Case "Outlet Elevation" : Return ChangeParamsEnum.prmPipeDesignFctHT
					Case "Sizing/Cost Setting" : Return ChangeParamsEnum.prmPipeOptLevel
					Case "Special Condition" : Return ChangeParamsEnum.prmPipeSpecialCond
					Case Else : ErrorFlag = ChangeObjErrorEnum.chngerrInvalidParamID : Return 0
				End Select

			' "Initial Guess Temperature", "Inlet Elevation" and "Outlet Elevation" are not
			' accepted for this type and set the error flag.
			Case JunctionTypeEnum.GAS_ACCUMULATOR
				' "Initial Gas Volume" is the only label in this block with a code of its own; the
				' others return shared codes.
				Select Case LocalString
					Case "Design Factor" : Return ChangeParamsEnum.prmPipeDesignFct
					Case "Elevation" : Return ChangeParamsEnum.prmPipeDesignFctAddLoss
					Case "Initial Gas Volume" : Return ChangeParamsEnum.prmJctGasAccInitialGas
					Case "Initial Guess Pressure" : Return ChangeParamsEnum.prmPipeInitialGuessFlowrate
					Case "Junction Name" : Return ChangeParamsEnum.prmPipeName
					Case "Sizing/Cost Setting" : Return ChangeParamsEnum.prmPipeOptLevel
					Case "Special Condition" : Return ChangeParamsEnum.prmPipeSpecialCond
					Case Else : ErrorFlag = ChangeObjErrorEnum.chngerrInvalidParamID : Return 0
				End Select

			' GENCOMP has the same ten labels as AREA_CHANGE and ELBOW, with "Loss Value"
			' returning prmJctGenCompLossValue.
			Case JunctionTypeEnum.GENCOMP
				Select Case LocalString
					Case "Design Factor" : Return ChangeParamsEnum.prmPipeDesignFct
					Case "Elevation" : Return ChangeParamsEnum.prmPipeDesignFctAddLoss
					Case "Initial Guess Pressure" : Return ChangeParamsEnum.prmPipeInitialGuessFlowrate
					Case "Initial Guess Temperature" : Return ChangeParamsEnum.prmJctCommInitialGuessTemperature
					Case "Inlet Elevation" : Return ChangeParamsEnum.prmPipeDesignFctAddLoss
					Case "Junction Name" : Return ChangeParamsEnum.prmPipeName
					Case "Loss Value" : Return ChangeParamsEnum.prmJctGenCompLossValue
					Case "Outlet Elevation" : Return ChangeParamsEnum.prmPipeDesignFctHT
					Case "Sizing/Cost Setting" : Return ChangeParamsEnum.prmPipeOptLevel
					Case "Special Condition" : Return ChangeParamsEnum.prmPipeSpecialCond
					Case Else : ErrorFlag = ChangeObjErrorEnum.chngerrInvalidParamID : Return 0
				End Select

			' The heat exchanger block lists eighteen labels. Seven of them, including its own
			' "Loss Value" code, are specific to this type, and the rest return shared codes.
			Case JunctionTypeEnum.HEAT_EXCH
				Select Case LocalString
					Case "Controlled Temperature" : Return ChangeParamsEnum.prmJctHEXControlTemp
					Case "Design Factor" : Return ChangeParamsEnum.prmPipeDesignFct
					Case "Elevation" : Return ChangeParamsEnum.prmPipeDesignFctAddLoss
					Case "Heat Rate" : Return ChangeParamsEnum.prmJctHEXHeatRate
					' "Heat Transfer Design Factor" and "Design Factor" are different whole
					' strings, so each matches only its own Case. The first returns
					' prmJctHEXDesignFctHT and the second the shared prmPipeDesignFct.
					Case "Heat Transfer Design Factor" : Return ChangeParamsEnum.prmJctHEXDesignFctHT
					Case "Initial Guess Pressure" : Return ChangeParamsEnum.prmPipeInitialGuessFlowrate
					Case "Initial Guess Temperature" : Return ChangeParamsEnum.prmJctCommInitialGuessTemperature
					Case "Inlet Elevation" : Return ChangeParamsEnum.prmPipeDesignFctAddLoss
					Case "Junction Name" : Return ChangeParamsEnum.prmPipeName
					Case "Loss Value" : Return ChangeParamsEnum.prmJctHEXLossValue
					Case "Outlet Elevation" : Return ChangeParamsEnum.prmPipeDesignFctHT
					' Each of the five "Secondary ..." labels returns its own heat exchanger code,
					' and no other type lists any of them.
					Case "Secondary Area" : Return ChangeParamsEnum.prmJctHEXSecArea
					Case "Secondary Convection Coefficient" : Return ChangeParamsEnum.prmJctHEXSecConvCoef
					Case "Secondary Flow" : Return ChangeParamsEnum.prmJctHEXSecFlow
					Case "Secondary Specific Heat" : Return ChangeParamsEnum.prmJctHEXSecSpecHeat
					Case "Secondary Temperature" : Return ChangeParamsEnum.prmJctHEXSecTemp
					Case "Sizing/Cost Setting" : Return ChangeParamsEnum.prmPipeOptLevel
					Case "Special Condition" : Return ChangeParamsEnum.prmPipeSpecialCond
					Case Else : ErrorFlag = ChangeObjErrorEnum.chngerrInvalidParamID : Return 0
				End Select

			' JET_PUMP accepts only the nine shared labels. SEPARATOR_JCT and VOLUME_BALANCE have
			' the identical list, so a change to that shared set has to be made in each of these
			' blocks separately.
			Case JunctionTypeEnum.JET_PUMP
				Select Case LocalString
					Case "Design Factor" : Return ChangeParamsEnum.prmPipeDesignFct
					Case "Elevation" : Return ChangeParamsEnum.prmPipeDesignFctAddLoss
					Case "Initial Guess Pressure" : Return ChangeParamsEnum.prmPipeInitialGuessFlowrate
					Case "Initial Guess Temperature" : Return ChangeParamsEnum.prmJctCommInitialGuessTemperature
					Case "Inlet Elevation" : Return ChangeParamsEnum.prmPipeDesignFctAddLoss
					Case "Junction Name" : Return ChangeParamsEnum.prmPipeName
					Case "Outlet Elevation" : Return ChangeParamsEnum.prmPipeDesignFctHT
					Case "Sizing/Cost Setting" : Return ChangeParamsEnum.prmPipeOptLevel
					Case "Special Condition" : Return ChangeParamsEnum.prmPipeSpecialCond
					Case Else : ErrorFlag = ChangeObjErrorEnum.chngerrInvalidParamID : Return 0
				End Select

			' "Design Factor", "Initial Guess Temperature", "Inlet Elevation" and "Outlet
			' Elevation" are not accepted for this type.
			Case JunctionTypeEnum.LIQUID_ACCUMULATOR
				' "Initial Volume" here and "Initial Gas Volume" under GAS_ACCUMULATOR are
				' different strings. Each works only with its own accumulator type, and sending
				' either one to the other type sets the error flag.
				Select Case LocalString
					Case "Elasticity" : Return ChangeParamsEnum.prmJctLiquidAccElasticity
					Case "Elevation" : Return ChangeParamsEnum.prmPipeDesignFctAddLoss
					Case "Initial Guess Pressure" : Return ChangeParamsEnum.prmPipeInitialGuessFlowrate
					Case "Initial Volume" : Return ChangeParamsEnum.prmJctLiquidAccInitialVolume
					Case "Junction Name" : Return ChangeParamsEnum.prmPipeName
					Case "Sizing/Cost Setting" : Return ChangeParamsEnum.prmPipeOptLevel
					Case "Special Condition" : Return ChangeParamsEnum.prmPipeSpecialCond
					Case Else : ErrorFlag = ChangeObjErrorEnum.chngerrInvalidParamID : Return 0
				End Select

			Case JunctionTypeEnum.ORIFICE
				Select Case LocalString
					' The slash in "Area/Diameter" is part of the label. "Area" or "Diameter"
					' alone is not listed and sets the error flag.
					Case "Area/Diameter" : Return ChangeParamsEnum.prmJctOrificeAreaOrDiameter
					Case "Design Factor" : Return ChangeParamsEnum.prmPipeDesignFct
					Case "Elevation" : Return ChangeParamsEnum.prmPipeDesignFctAddLoss
					' For an orifice, "Exit Pressure" and "Exit Temperature" return the orifice
					' back-pressure and back-temperature codes. The same labels under VALVE and
					' SPRAY give those types' own codes instead.
					Case "Exit Pressure" : Return ChangeParamsEnum.prmJctOrificeBackPres
					Case "Exit Temperature" : Return ChangeParamsEnum.prmJctOrificeBackTemp
					Case "Initial Guess Pressure" : Return ChangeParamsEnum.prmPipeInitialGuessFlowrate
					Case "Initial Guess Temperature" : Return ChangeParamsEnum.prmJctCommInitialGuessTemperature
					Case "Inlet Elevation" : Return ChangeParamsEnum.prmPipeDesignFctAddLoss
					Case "Junction Name" : Return ChangeParamsEnum.prmPipeName
					Case "Loss Value" : Return ChangeParamsEnum.prmJctOrificeLossValue
					Case "Outlet Elevation" : Return ChangeParamsEnum.prmPipeDesignFctHT
					Case "Sizing/Cost Setting" : Return ChangeParamsEnum.prmPipeOptLevel
					Case "Special Condition" : Return ChangeParamsEnum.prmPipeSpecialCond
					Case Else : ErrorFlag = ChangeObjErrorEnum.chngerrInvalidParamID : Return 0
				End Select

			' "Temperature" here returns a code specific to this type, separate from "Initial
			' Guess Temperature".
			Case JunctionTypeEnum.PRESSURE_KNOWN
				' Example: "Temperature" with PRESSURE_KNOWN returns prmJctPresKnownTemp and with
				' TANK returns prmJctTankTemp. With FLOW_KNOWN it matches nothing and returns 0
				' with the flag set.
				Select Case LocalString
					Case "Design Factor" : Return ChangeParamsEnum.prmPipeDesignFct
					Case "Elevation" : Return ChangeParamsEnum.prmPipeDesignFctAddLoss
					Case "Initial Guess Pressure" : Return ChangeParamsEnum.prmPipeInitialGuessFlowrate
					Case "Initial Guess Temperature" : Return ChangeParamsEnum.prmJctCommInitialGuessTemperature
					Case "Inlet Elevation" : Return ChangeParamsEnum.prmPipeDesignFctAddLoss
					Case "Junction Name" : Return ChangeParamsEnum.prmPipeName
					Case "Outlet Elevation" : Return ChangeParamsEnum.prmPipeDesignFctHT
					' "Pressure Setting" is listed in no other block.
					Case "Pressure Setting" : Return ChangeParamsEnum.prmJctPresKnownPressureSet
					Case "Sizing/Cost Setting" : Return ChangeParamsEnum.prmPipeOptLevel
					Case "Special Condition" : Return ChangeParamsEnum.prmPipeSpecialCond
					Case "Temperature" : Return ChangeParamsEnum.prmJctPresKnownTemp
					Case Else : ErrorFlag = ChangeObjErrorEnum.chngerrInvalidParamID : Return 0
				End Select

			' Example: with JctType = PUMP, "speed (%)" returns prmJctPumpSpeed because case
			' is ignored. "Speed" without the "(%)" suffix matches nothing, sets the error
			' flag and returns 0.
			Case JunctionTypeEnum.PUMP
				' The pump block has twenty labels but only nineteen distinct codes, since two
				' wordings share prmJctPumpSpeed. As with CHECK_VALVE, parenthesised qualifiers
				' name the option the value belongs to. The code is returned without any check
				' that the pump uses that option.
				Select Case LocalString
					Case "Assigned Flow" : Return ChangeParamsEnum.prmJctPumpFlow
					Case "Control Point" : Return ChangeParamsEnum.prmJctPumpControlPoint
					Case "Delta Head to Re-Open (Integral Check Valve)" : Return ChangeParamsEnum.prmJctPumpChkVlvDeltaHeadReopen
					Case "Design Factor" : Return ChangeParamsEnum.prmPipeDesignFct
					Case "Elevation" : Return ChangeParamsEnum.prmPipeDesignFctAddLoss
					Case "Forward Close Velocity (Integral Check Valve)" : Return ChangeParamsEnum.prmJctPumpChkVlvVelToClose
					Case "Impeller Ratio Percentage (Trimmed Impeller)" : Return ChangeParamsEnum.prmJctPumpImpellerRatioPct
					Case "Initial Guess Pressure" : Return ChangeParamsEnum.prmPipeInitialGuessFlowrate
					Case "Initial Guess Temperature" : Return ChangeParamsEnum.prmJctCommInitialGuessTemperature
					Case "Inlet Elevation" : Return ChangeParamsEnum.prmPipeDesignFctAddLoss
					Case "Junction Name" : Return ChangeParamsEnum.prmPipeName
					Case "Number of Heads (Positive Displacement, Periodic)" : Return ChangeParamsEnum.prmJctPumpPDNumHeads
					Case "Operating Speed (Positive Displacement, Periodic)" : Return ChangeParamsEnum.prmJctPumpPDOperatingSpeed
					Case "Outlet Elevation" : Return ChangeParamsEnum.prmPipeDesignFctHT
					Case "Pump Speed (%)" : Return ChangeParamsEnum.prmJctPumpSpeed
					' "Rated Speed (rpm)" returns prmJctPumpSpeedRPM, a separate code from the two
					' percentage labels, so the unit suffix decides which speed parameter the
					' label changes.
					Case "Rated Speed (rpm)" : Return ChangeParamsEnum.prmJctPumpSpeedRPM
					' "Pump Speed (%)" and "Speed (%)" both return prmJctPumpSpeed. Removing
					' either makes that wording set the error flag.
					Case "Speed (%)" : Return ChangeParamsEnum.prmJctPumpSpeed
					Case "Sizing/Cost Setting" : Return ChangeParamsEnum.prmPipeOptLevel
					Case "Special Condition" : Return ChangeParamsEnum.prmPipeSpecialCond
					Case "Suction Pressure (Submerged)" : Return ChangeParamsEnum.prmJctPumpSubmergedSuctionPress
					Case Else : ErrorFlag = ChangeObjErrorEnum.chngerrInvalidParamID : Return 0
				End Select

			' A relief valve takes "Back Pressure" and does not list "Exit Pressure", which sets
			' the error flag here. Under ORIFICE and VALVE it is the other way round: "Exit
			' Pressure" is accepted and "Back Pressure" is not.
			Case JunctionTypeEnum.RELIEF_VALVE
				Select Case LocalString
					Case "Back Pressure" : Return ChangeParamsEnum.prmJctReliefVlvBackPres
					Case "Cracking Pressure" : Return ChangeParamsEnum.prmJctReliefVlvCrackPres
					Case "Design Factor" : Return ChangeParamsEnum.prmPipeDesignFct
					Case "Elevation" : Return ChangeParamsEnum.prmPipeDesignFctAddLoss
					Case "Initial Guess Pressure" : Return ChangeParamsEnum.prmPipeInitialGuessFlowrate
					Case "Initial Guess Temperature" : Return ChangeParamsEnum.prmJctCommInitialGuessTemperature
					Case "Inlet Elevation" : Return ChangeParamsEnum.prmPipeDesignFctAddLoss
					Case "Junction Name" : Return ChangeParamsEnum.prmPipeName
					Case "Loss Value" : Return ChangeParamsEnum.prmJctReliefVlvLossValue
					Case "Outlet Elevation" : Return ChangeParamsEnum.prmPipeDesignFctHT
					Case "Sizing/Cost Setting" : Return ChangeParamsEnum.prmPipeOptLevel
					Case "Special Condition" : Return ChangeParamsEnum.prmPipeSpecialCond
					Case Else : ErrorFlag = ChangeObjErrorEnum.chngerrInvalidParamID : Return 0
				End Select

			' SCREEN_LOSS repeats the ten-label set of AREA_CHANGE, with "Loss Value" returning
			' prmJctScreenLossValue.
			Case JunctionTypeEnum.SCREEN_LOSS
				Select Case LocalString
					Case "Design Factor" : Return ChangeParamsEnum.prmPipeDesignFct
					Case "Elevation" : Return ChangeParamsEnum.prmPipeDesignFctAddLoss
					Case "Initial Guess Pressure" : Return ChangeParamsEnum.prmPipeInitialGuessFlowrate
					Case "Initial Guess Temperature" : Return ChangeParamsEnum.prmJctCommInitialGuessTemperature
					Case "Inlet Elevation" : Return ChangeParamsEnum.prmPipeDesignFctAddLoss
					Case "Junction Name" : Return ChangeParamsEnum.prmPipeName
					Case "Loss Value" : Return ChangeParamsEnum.prmJctScreenLossValue
					Case "Outlet Elevation" : Return ChangeParamsEnum.prmPipeDesignFctHT
					Case "Sizing/Cost Setting" : Return ChangeParamsEnum.prmPipeOptLevel
					Case "Special Condition" : Return ChangeParamsEnum.prmPipeSpecialCond
					Case Else : ErrorFlag = ChangeObjErrorEnum.chngerrInvalidParamID : Return 0
				End Select

			' SEPARATOR_JCT has the same nine shared labels as JET_PUMP, and none of them is
			' specific to this type.
			Case JunctionTypeEnum.SEPARATOR_JCT
				Select Case LocalString
					Case "Design Factor" : Return ChangeParamsEnum.prmPipeDesignFct
					Case "Elevation" : Return ChangeParamsEnum.prmPipeDesignFctAddLoss
					Case "Initial Guess Pressure" : Return ChangeParamsEnum.prmPipeInitialGuessFlowrate
					Case "Initial Guess Temperature" : Return ChangeParamsEnum.prmJctCommInitialGuessTemperature
					Case "Inlet Elevation" : Return ChangeParamsEnum.prmPipeDesignFctAddLoss
					Case "Junction Name" : Return ChangeParamsEnum.prmPipeName
					Case "Outlet Elevation" : Return ChangeParamsEnum.prmPipeDesignFctHT
					Case "Sizing/Cost Setting" : Return ChangeParamsEnum.prmPipeOptLevel
					Case "Special Condition" : Return ChangeParamsEnum.prmPipeSpecialCond
					Case Else : ErrorFlag = ChangeObjErrorEnum.chngerrInvalidParamID : Return 0
				End Select

			' "Exit Pressure" and "Exit Temperature" give codes specific to this type,
			' different from the ORIFICE and VALVE codes for the same labels.
			Case JunctionTypeEnum.SPRAY
				Select Case LocalString
					Case "Design Factor" : Return ChangeParamsEnum.prmPipeDesignFct
					Case "Elevation" : Return ChangeParamsEnum.prmPipeDesignFctAddLoss
					Case "Exit Pressure" : Return ChangeParamsEnum.prmJctSprayExitPres
					Case "Exit Temperature" : Return ChangeParamsEnum.prmJctSprayExitTemp
					' "Flow Area" and "Number of Holes" are listed only in this block.
					Case "Flow Area" : Return ChangeParamsEnum.prmJctSprayFlowArea
					Case "Initial Guess Pressure" : Return ChangeParamsEnum.prmPipeInitialGuessFlowrate
					Case "Initial Guess Temperature" : Return ChangeParamsEnum.prmJctCommInitialGuessTemperature
					Case "Inlet Elevation" : Return ChangeParamsEnum.prmPipeDesignFctAddLoss
					Case "Junction Name" : Return ChangeParamsEnum.prmPipeName
					Case "Loss Value" : Return ChangeParamsEnum.prmJctSprayLossValue
					Case "Number of Holes" : Return ChangeParamsEnum.prmJctSprayNumHoles
					Case "Outlet Elevation" : Return ChangeParamsEnum.prmPipeDesignFctHT
					Case "Sizing/Cost Setting" : Return ChangeParamsEnum.prmPipeOptLevel
					Case "Special Condition" : Return ChangeParamsEnum.prmPipeSpecialCond
					Case Else : ErrorFlag = ChangeObjErrorEnum.chngerrInvalidParamID : Return 0
				End Select

			' Only six labels are accepted for this type. "Design Factor", "Elevation", "Inlet
			' Elevation", "Outlet Elevation" and "Initial Guess Temperature" all set the error
			' flag.
			Case JunctionTypeEnum.SURGE_TANK
				Select Case LocalString
					' The hyphen and the "(constant)" suffix are part of the label. "Cross-Section
					' Area" alone sets the error flag.
					Case "Cross-Section Area (constant)" : Return ChangeParamsEnum.prmJctSurgeTankContArea
					Case "Initial Guess Pressure" : Return ChangeParamsEnum.prmPipeInitialGuessFlowrate
					Case "Junction Name" : Return ChangeParamsEnum.prmPipeName
					Case "Sizing/Cost Setting" : Return ChangeParamsEnum.prmPipeOptLevel
					Case "Special Condition" : Return ChangeParamsEnum.prmPipeSpecialCond
					' "Surface Pressure" returns prmJctSurgeTankSurfacePres here. TANK and WEIR
					' map the same label to their own codes.
					Case "Surface Pressure" : Return ChangeParamsEnum.prmJctSurgeTankSurfacePres
					Case Else : ErrorFlag = ChangeObjErrorEnum.chngerrInvalidParamID : Return 0
				End Select

			' This type accepts neither "Initial Guess Pressure" nor "Initial Guess
			' Temperature", and no "Outlet Elevation". "Temperature" and "Surface Pressure"
			' return tank-specific codes.
			Case JunctionTypeEnum.TANK
				Select Case LocalString
					' "Bottom Elevation", "Surface Elevation" and "Surface Elevation Type" are
					' compared as whole strings, so none of them matches another, and each returns
					' its own tank code, unrelated to the shared "Elevation" code.
					Case "Bottom Elevation" : Return ChangeParamsEnum.prmJctTankBottomElev
					Case "Design Factor" : Return ChangeParamsEnum.prmPipeDesignFct
					Case "Elevation" : Return ChangeParamsEnum.prmPipeDesignFctAddLoss
					' TANK accepts both "Elevation" and "Inlet Elevation", and both return the
					' shared prmPipeDesignFctAddLoss.
					Case "Inlet Elevation" : Return ChangeParamsEnum.prmPipeDesignFctAddLoss
					Case "Junction Name" : Return ChangeParamsEnum.prmPipeName
					Case "Sizing/Cost Setting" : Return ChangeParamsEnum.prmPipeOptLevel
					Case "Special Condition" : Return ChangeParamsEnum.prmPipeSpecialCond
					Case "Surface Elevation" : Return ChangeParamsEnum.prmJctTankLiqSurfElev
					Case "Surface Elevation Type" : Return ChangeParamsEnum.prmJctTankLiqSurfType
					Case "Surface Pressure" : Return ChangeParamsEnum.prmJctTankSurfPres
					Case "Tank Area" : Return ChangeParamsEnum.prmJctTankArea
					Case "Temperature" : Return ChangeParamsEnum.prmJctTankTemp
					Case Else : ErrorFlag = ChangeObjErrorEnum.chngerrInvalidParamID : Return 0
				End Select

			' Unlike most types, "Special Condition" is not accepted here and sets the error
			' flag.
			Case JunctionTypeEnum.TEE_AND_WYE
				' TEE_AND_WYE accepts eight labels, and every one of them returns a shared code.
				Select Case LocalString
					Case "Design Factor" : Return ChangeParamsEnum.prmPipeDesignFct
					Case "Elevation" : Return ChangeParamsEnum.prmPipeDesignFctAddLoss
					Case "Initial Guess Pressure" : Return ChangeParamsEnum.prmPipeInitialGuessFlowrate
					Case "Initial Guess Temperature" : Return ChangeParamsEnum.prmJctCommInitialGuessTemperature
					Case "Inlet Elevation" : Return ChangeParamsEnum.prmPipeDesignFctAddLoss
					Case "Junction Name" : Return ChangeParamsEnum.prmPipeName
					Case "Outlet Elevation" : Return ChangeParamsEnum.prmPipeDesignFctHT
					Case "Sizing/Cost Setting" : Return ChangeParamsEnum.prmPipeOptLevel
					Case Else : ErrorFlag = ChangeObjErrorEnum.chngerrInvalidParamID : Return 0
				End Select

			' "Elevation" and "Outlet Elevation" are accepted for this type, but "Inlet
			' Elevation" is not.
			Case JunctionTypeEnum.THREE_WAY_VALVE
				' The Cases in this block are not in alphabetical order. Because every label is
				' distinct and each Case returns, the order has no effect on the result.
				Select Case LocalString
					Case "Design Factor" : Return ChangeParamsEnum.prmPipeDesignFct
					Case "Initial Guess Pressure" : Return ChangeParamsEnum.prmPipeInitialGuessFlowrate
					Case "Initial Guess Temperature" : Return ChangeParamsEnum.prmJctCommInitialGuessTemperature
					Case "Elevation" : Return ChangeParamsEnum.prmPipeDesignFctAddLoss
					Case "Junction Name" : Return ChangeParamsEnum.prmPipeName
					' "Open Percentage" returns prmJctThreeWayValveOpenPercentage here and
					' prmJctVlvOpenPercentage under VALVE.
					Case "Open Percentage" : Return ChangeParamsEnum.prmJctThreeWayValveOpenPercentage
					Case "Outlet Elevation" : Return ChangeParamsEnum.prmPipeDesignFctHT
					Case "Sizing/Cost Setting" : Return ChangeParamsEnum.prmPipeOptLevel
					Case "Special Condition" : Return ChangeParamsEnum.prmPipeSpecialCond
					Case Else : ErrorFlag = ChangeObjErrorEnum.chngerrInvalidParamID : Return 0
				End Select

			' "Inlet Elevation" is accepted for this type, but plain "Elevation" and "Initial
			' Guess Temperature" set the error flag.
			Case JunctionTypeEnum.TURBINE
				' TURBINE accepts seven labels, all returning shared codes. No label is specific
				' to this type.
				Select Case LocalString
					Case "Design Factor" : Return ChangeParamsEnum.prmPipeDesignFct
					Case "Initial Guess Pressure" : Return ChangeParamsEnum.prmPipeInitialGuessFlowrate
					Case "Inlet Elevation" : Return ChangeParamsEnum.prmPipeDesignFctAddLoss
					Case "Junction Name" : Return ChangeParamsEnum.prmPipeName
					Case "Outlet Elevation" : Return ChangeParamsEnum.prmPipeDesignFctHT
					Case "Sizing/Cost Setting" : Return ChangeParamsEnum.prmPipeOptLevel
					Case "Special Condition" : Return ChangeParamsEnum.prmPipeSpecialCond
					Case Else : ErrorFlag = ChangeObjErrorEnum.chngerrInvalidParamID : Return 0
				End Select

			' "Cracking Pressure" returns a code for this type, separate from the RELIEF_VALVE
			' code. "Design Factor", "Initial Guess Temperature", "Inlet Elevation" and
			' "Outlet Elevation" are not accepted here.
			Case JunctionTypeEnum.VACUUM_VALVE
				' Seven of the twelve vacuum valve labels return codes of this type, and the other
				' five return shared codes. The Cases are listed in no fixed order, which does not
				' matter since each label is distinct.
				Select Case LocalString
					Case "Cracking Pressure" : Return ChangeParamsEnum.prmJctVacuumValveCrackPressure
					Case "Gas Pressure" : Return ChangeParamsEnum.prmJctVacuumValveGasPressure
					Case "Initial Gas Mass" : Return ChangeParamsEnum.prmJctVacuumValveInitialGasMass
					Case "Intermediate Orifice Activation" : Return ChangeParamsEnum.prmJctVacuumValveTrigger
					Case "Elevation" : Return ChangeParamsEnum.prmPipeDesignFctAddLoss
					Case "Initial Guess Pressure" : Return ChangeParamsEnum.prmPipeInitialGuessFlowrate
					Case "Junction Name" : Return ChangeParamsEnum.prmPipeName
					' The three "Orifice CdA ..." labels differ only in their last word, and each
					' returns its own code. "Orifice CdA" alone matches none of them.
					Case "Orifice CdA Inflow" : Return ChangeParamsEnum.prmJctVacuumValveOrificeCdAInflow
					Case "Orifice CdA Outflow" : Return ChangeParamsEnum.prmJctVacuumValveOrificeCdAOutflow
					Case "Orifice CdA Intermediate" : Return ChangeParamsEnum.prmJctVacuumValveOrificeCdAIntermediate
					Case "Sizing/Cost Setting" : Return ChangeParamsEnum.prmPipeOptLevel
					Case "Special Condition" : Return ChangeParamsEnum.prmPipeSpecialCond
					Case Else : ErrorFlag = ChangeObjErrorEnum.chngerrInvalidParamID : Return 0
				End Select

			' VALVE lists fourteen labels. Five return valve-specific codes: exit pressure, exit
			' temperature, loss value, open percentage and restricted area.
			Case JunctionTypeEnum.VALVE
				Select Case LocalString
					Case "Design Factor" : Return ChangeParamsEnum.prmPipeDesignFct
					Case "Elevation" : Return ChangeParamsEnum.prmPipeDesignFctAddLoss
					Case "Exit Pressure" : Return ChangeParamsEnum.prmJctVlvBackPres
					Case "Exit Temperature" : Return ChangeParamsEnum.prmJctVlvBackTemp
					Case "Initial Guess Pressure" : Return ChangeParamsEnum.prmPipeInitialGuessFlowrate
					Case "Initial Guess Temperature" : Return ChangeParamsEnum.prmJctCommInitialGuessTemperature
					Case "Inlet Elevation" : Return ChangeParamsEnum.prmPipeDesignFctAddLoss
					Case "Junction Name" : Return ChangeParamsEnum.prmPipeName
					Case "Loss Value" : Return ChangeParamsEnum.prmJctVlvLossValue
					Case "Open Percentage" : Return ChangeParamsEnum.prmJctVlvOpenPercentage
					Case "Outlet Elevation" : Return ChangeParamsEnum.prmPipeDesignFctHT
					' "Restricted Area" is listed only in this block.
					Case "Restricted Area" : Return ChangeParamsEnum.prmJctVlvRestrictArea
					Case "Sizing/Cost Setting" : Return ChangeParamsEnum.prmPipeOptLevel
					Case "Special Condition" : Return ChangeParamsEnum.prmPipeSpecialCond
					Case Else : ErrorFlag = ChangeObjErrorEnum.chngerrInvalidParamID : Return 0
				End Select

			' VENTURI repeats the ten-label set of AREA_CHANGE, with "Loss Value" returning
			' prmJctVenturiLossValue.
			Case JunctionTypeEnum.VENTURI
				Select Case LocalString
					Case "Design Factor" : Return ChangeParamsEnum.prmPipeDesignFct
					Case "Elevation" : Return ChangeParamsEnum.prmPipeDesignFctAddLoss
					Case "Initial Guess Pressure" : Return ChangeParamsEnum.prmPipeInitialGuessFlowrate
					Case "Initial Guess Temperature" : Return ChangeParamsEnum.prmJctCommInitialGuessTemperature
					Case "Inlet Elevation" : Return ChangeParamsEnum.prmPipeDesignFctAddLoss
					Case "Junction Name" : Return ChangeParamsEnum.prmPipeName
					Case "Loss Value" : Return ChangeParamsEnum.prmJctVenturiLossValue
					Case "Outlet Elevation" : Return ChangeParamsEnum.prmPipeDesignFctHT
					Case "Sizing/Cost Setting" : Return ChangeParamsEnum.prmPipeOptLevel
					Case "Special Condition" : Return ChangeParamsEnum.prmPipeSpecialCond
					Case Else : ErrorFlag = ChangeObjErrorEnum.chngerrInvalidParamID : Return 0
				End Select

			' VOLUME_BALANCE has the same nine shared labels as JET_PUMP and SEPARATOR_JCT.
			Case JunctionTypeEnum.VOLUME_BALANCE
				Select Case LocalString
					Case "Design Factor" : Return ChangeParamsEnum.prmPipeDesignFct
					Case "Elevation" : Return ChangeParamsEnum.prmPipeDesignFctAddLoss
					Case "Initial Guess Pressure" : Return ChangeParamsEnum.prmPipeInitialGuessFlowrate
					Case "Initial Guess Temperature" : Return ChangeParamsEnum.prmJctCommInitialGuessTemperature
					Case "Inlet Elevation" : Return ChangeParamsEnum.prmPipeDesignFctAddLoss
					Case "Junction Name" : Return ChangeParamsEnum.prmPipeName
					Case "Outlet Elevation" : Return ChangeParamsEnum.prmPipeDesignFctHT
					Case "Sizing/Cost Setting" : Return ChangeParamsEnum.prmPipeOptLevel
					Case "Special Condition" : Return ChangeParamsEnum.prmPipeSpecialCond
					Case Else : ErrorFlag = ChangeObjErrorEnum.chngerrInvalidParamID : Return 0
				End Select

			' Plain "Elevation" is not accepted for this type; only "Inlet Elevation" and
			' "Outlet Elevation" are. "Surface Pressure" gives a weir-specific code, separate
			' from the TANK and SURGE_TANK codes.
			Case JunctionTypeEnum.WEIR
				' Weir labels come in upstream and downstream pairs for bottom elevation,
				' cross-sectional area and weir height. Each of those six returns its own code, so
				' the side named in the label decides which parameter changes.
				Select Case LocalString
					Case "Channel Width" : Return ChangeParamsEnum.prmJctWeirChannelWidth
					Case "Design Factor" : Return ChangeParamsEnum.prmPipeDesignFct
					Case "Downstream Bottom Elevation" : Return ChangeParamsEnum.prmJctWeirDownstreamBottomElev
					Case "Downstream Cross-Sectional Area" : Return ChangeParamsEnum.prmJctWeirDownstreamArea
					Case "Downstream Weir Height" : Return ChangeParamsEnum.prmJctWeirDownstreamWeirHeight
					Case "Initial Guess Pressure" : Return ChangeParamsEnum.prmPipeInitialGuessFlowrate
					Case "Initial Guess Temperature" : Return ChangeParamsEnum.prmJctCommInitialGuessTemperature
					Case "Inlet Elevation" : Return ChangeParamsEnum.prmPipeDesignFctAddLoss
					Case "Junction Name" : Return ChangeParamsEnum.prmPipeName
					Case "Notch Width" : Return ChangeParamsEnum.prmJctWeirNotchWidth
					Case "Outlet Elevation" : Return ChangeParamsEnum.prmPipeDesignFctHT
					Case "Sizing/Cost Setting" : Return ChangeParamsEnum.prmPipeOptLevel
					Case "Special Condition" : Return ChangeParamsEnum.prmPipeSpecialCond
					Case "Surface Pressure" : Return ChangeParamsEnum.prmJctWeirSurfacePres
					Case "Upstream Bottom Elevation" : Return ChangeParamsEnum.prmJctWeirUpstreamBottomElev
					Case "Upstream Cross-Sectional Area" : Return ChangeParamsEnum.prmJctWeirUpstreamArea
					Case "Upstream Weir Height" : Return ChangeParamsEnum.prmJctWeirUpstreamWeirHeight
					' "Weir Type" returns prmJctWeirType. A label of just "Type" is not listed and
					' sets the error flag.
					Case "Weir Type" : Return ChangeParamsEnum.prmJctWeirType
					Case Else : ErrorFlag = ChangeObjErrorEnum.chngerrInvalidParamID : Return 0
				End Select

		End Select
		' This line is reached only when JctType matches none of the types above. ErrorFlag is
		' not set on this path, so an unhandled junction type returns 0 with the flag left as
		' the caller set it. A new junction type needs its own Case block, or every one of its
		' labels ends up here.
		Return 0
	End Function

End Module
