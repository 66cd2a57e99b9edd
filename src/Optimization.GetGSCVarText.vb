' Maps a junction type and a variable index to the display label of that variable. GetGSCVarText
' first settles which index to use: for a negative index it searches for the first valid variable
' of the type, using the shared helpers GetGSCVarMaxIndex and IsValidVariableForApp. It then picks
' the label through a nested Select Case, first on the junction type and then on that type's
' column enumeration. No state of its own is kept, and an unrecognised combination comes back as
' an empty string.
Partial Module Optimization

	''' <summary>
	''' Both parameters are ByRef but neither is assigned here, so the caller's values never change;
	''' the result is "" whenever no label matches.
	''' </summary>
	Friend Function GetGSCVarText(ByRef JunctionType As Integer, ByRef VarIndexIn As Integer) As String

		'------------------------------------------------------------
		'This function takes a JunctionType and the index of a 
		'variable and returns an appropriate string for the variable.
		'If the index is negative then the first valid variable is returned
		'------------------------------------------------------------

		Dim Ret As String = ""
		' VarIndex starts at 0 like any Integer, so if the search below finds no valid variable,
		' index 0 is the one looked up.
		Dim VarIndex As Integer

		'find the first variable if required
		If VarIndexIn < 0 Then
			' The scan runs from 0 up to and including the maximum index for this type, and Exit
			' For keeps the first index that IsValidVariableForApp accepts; for example, if 0 is
			' rejected and 1 accepted, VarIndex becomes 1.
			For I = 0 To GetGSCVarMaxIndex(JunctionType)
				If IsValidVariableForApp(JunctionType, I) Then
					VarIndex = I
					Exit For
				End If
			Next I
		Else
			' A non-negative index is used as given, with no validity check.
			VarIndex = VarIndexIn
		End If

		'create a string depending on the junction type and the variable index
		Select Case JunctionType
			' Each junction type compares the index against its own column enumeration, so the
			' same number can give different labels under different types. A junction type not
			' listed here matches no case, calls no WriteLog and yields "".
			Case JunctionTypeEnum.pipeentry	   'pipeentry
				Select Case VarIndex
					Case PipeEntryDataCol.opendesign	 'design factor
						Ret = "Design Factor"
					Case PipeEntryDataCol.friction
						Ret = "Friction"
					Case PipeEntryDataCol.scaling
						Ret = "ID Reduction (Scaling)"
					Case PipeEntryDataCol.insulation
						Ret = "Insulation Thickness"
					Case Else
						' An index this type does not know calls WriteLog with no arguments and
						' leaves Ret as "", and every other type's Case Else does the same.
						WriteLog()
				End Select
			Case JunctionTypeEnum.imposedflowinput
				Select Case VarIndex
					Case JuncManOpenDesignCol.flow
						Ret = "Imposed Flow"
					Case Else
						WriteLog()
				End Select
			Case JunctionTypeEnum.controlvalve	'controlvalve
				Select Case VarIndex
					Case ControlValveCol.losscoef
						Ret = "Loss Value"
					Case ControlValveCol.cda
						Ret = "CdA"
					Case Else
						WriteLog()
				End Select
			Case JunctionTypeEnum.flowcontrolinput		   'flowcontrol
				Select Case VarIndex
					Case InputFlowControlCol.setpoint
						Ret = "Control Setpoint"
					Case Else
						WriteLog()
				End Select
			Case JunctionTypeEnum.globalentry 'globalentry
				Select Case VarIndex
					Case GEColumns.Flow	   'flow
						Ret = "Flow"
					Case GEColumns.Elevation	'elevation
						Ret = "Elevation"
					Case GEColumns.InletTemp	 'initial temperature
						Ret = "Temperature"
					Case Else
						WriteLog()
				End Select
			Case JunctionTypeEnum.gschx	  'gs heat exchanger
				Select Case VarIndex
					Case GSHXColCon.losscoef 'losscoef
						Ret = "Loss Factor"
					Case GSHXColCon.cda		'cda
						Ret = "CdA"
					Case Else
						WriteLog()
				End Select
			Case JunctionTypeEnum.heatexch			'heatexch
				Select Case VarIndex
					Case HeatExchColCon.losscoef 'losscoef
						Ret = "Loss Factor"
					Case HeatExchColCon.heatrate 'heat rate
						Ret = "Heat Rate"
					Case HeatExchColCon.secinfo  'exit temperature after cooler
						Ret = "Discharge Temperature"
					Case HeatExchColCon.DeltaT
						Ret = "Temperature Rise"
					Case HeatExchColCon.Deltah
						Ret = "Enthalpy Rise"
					Case HeatExchColCon.HTArea
						Ret = "Heat Transfer Area"
					Case HeatExchColCon.U
						Ret = "Overall Heat Transfer Coefficient"
					Case HeatExchColCon.SecFlow
						Ret = "Secondary Flow"
					Case HeatExchColCon.SecTin
						Ret = "Secondary Inlet Temperature"
					Case Else
						WriteLog()
				End Select
			Case JunctionTypeEnum.junction	'junction
				Select Case VarIndex
					' Labels such as "CdA", "Elevation" and "Loss Factor" repeat across types, so
					' the returned text alone does not tell which junction type it came from.
					Case GeneralJuncConsCol.diarat
						Ret = "Diameter/Area"
					Case GeneralJuncConsCol.losscoef 'losscoef
						Ret = "Loss Factor"
					Case GeneralJuncConsCol.elev
						Ret = "Elevation"
					Case GeneralJuncConsCol.cda
						Ret = "CdA"
					Case GeneralJuncConsCol.sonic
						Ret = "CdA Sonic/Subsonic"
					Case Else
						WriteLog()
				End Select
			Case JunctionTypeEnum.jungschx
				Select Case VarIndex
					Case JunctionHXInputCol.Pressure
						Ret = "Pressure"
					Case JunctionHXInputCol.Elevation
						Ret = "Elevation"
					Case JunctionHXInputCol.Temperature
						Ret = "Temperature"
					Case Else
						WriteLog()
				End Select
			Case JunctionTypeEnum.pump	'pump
				Select Case VarIndex
					Case PumpCol.Speed
						Ret = "Speed"
					Case PumpCol.Flow
						Ret = "Flow"
					Case PumpCol.head
						Ret = "Head Rise"
					Case PumpCol.DP
						Ret = "Pressure Rise" 'dp instead of head
					Case PumpCol.DTrim
						Ret = "Impeller Size"
					Case PumpCol.SetPoint
						Ret = "Control Setpoint"
					Case Else
						WriteLog()
				End Select
			Case JunctionTypeEnum.regulator 'regulator
				Select Case VarIndex
					Case RegulatorCol.losscoef
						Ret = "Loss Value"
					Case RegulatorCol.cda
						Ret = "CdA"
					Case Else
						WriteLog()
				End Select
			Case JunctionTypeEnum.storagejun	'Storage tank
				Select Case VarIndex
					Case SoWStorageJunCol.LToD
						Ret = "Liquid Level"
					Case SoWStorageJunCol.Pressure	   'pressure
						Ret = "Pressure"
					Case SoWStorageJunCol.Temperature	'Inlet Temperature
						Ret = "Temperature"
					Case Else
						WriteLog()
				End Select
			Case JunctionTypeEnum.TankDrain
				Select Case VarIndex
					Case TankDrainColCon.OpenAreaFt
						Ret = "Open Area"
					Case TankDrainColCon.losscoef
						Ret = "Loss Factor"
					Case TankDrainColCon.CadDrain
						Ret = "CdA"
					Case Else
						WriteLog()
				End Select
			Case JunctionTypeEnum.svrec 'svrec condenser
				Select Case VarIndex
					Case svRecColCon.SprayArea
						Ret = "Spray Area"
					Case svRecColCon.SprayK
						Ret = "K"
					Case svRecColCon.NumSpr
						Ret = "Number Sprinklers"
					Case svRecColCon.numsparg
						Ret = "Number Sparger Holes"
					Case svRecColCon.elev
						Ret = "Elevation"
					Case svRecColCon.CadSpray
						Ret = "CdA"
					Case Else
						WriteLog()
				End Select
			Case JunctionTypeEnum.GateValve	   'Gate valve
				Select Case VarIndex
					Case GateValveCol.OpenPercentage
						Ret = "Open Percentage"
					Case Else
						WriteLog()
				End Select
			Case JunctionTypeEnum.Entrance
				Select Case VarIndex
					Case GeneralValveColCon.losscoef
						Ret = "Loss Value"
					Case GeneralValveColCon.elevation
						Ret = "Elevation"
					Case GeneralValveColCon.cda
						Ret = "CdA"
					Case GeneralValveColCon.OpenPercent
						Ret = "Open Percent"
					Case Else
						WriteLog()
				End Select
			Case JunctionTypeEnum.Sudden
				Select Case VarIndex
					' Unlike the other types, Sudden is matched on literal indices rather than an
					' enumeration, so a change in its column layout is not picked up here.
					Case 0
						Ret = "Loss Factor"
					Case 1
						Ret = "CdA"
					Case Else
						WriteLog()
				End Select
		End Select

		' Ret is still "" here when either the junction type or the index found no match.
		Return Ret

	End Function

End Module
