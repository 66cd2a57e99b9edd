' Reads one pump junction's saved settings from a delimited data string into this object. Each
' reader (GetIntegerData, GetSingleData, GetStringData, GetBooleanData, ParseData,
' ParseDataSetData) consumes the next fields and advances the shared cursor IPos, so the read
' order must match the stored field order exactly. Fields added in later formats are read only
' once DataStringVersion reaches their threshold, and CustomJctDataOnly skips the per-instance
' blocks. After reading, legacy values are mapped and inconsistent combinations are reset. BEP,
' control settings and solver variables are then refreshed with LoadFlag switched as needed.
Option Strict Off
Option Explicit On

Imports GlobalMod
Partial Class CJctPump
    ''' <summary>
    ''' IPos is ByRef and is left just past the last field consumed, so a caller can continue
    ''' parsing from there. ErrFlag is handed to every reader call.
    ''' </summary>
    Public Sub ParseJctTypeData(ByRef DataString As String, ByRef IPos As Integer, ByRef SepType As Integer, ByRef CustomJctDataOnly As Boolean, ByRef DataStringVersion As Integer, ByRef ErrFlag As Integer, Optional ByRef OrigFileAppNum As appNumbers = appNumbers.appNumberCurrent, Optional ByRef ConvertFromVer As Single = 0.0!)
        Dim i, j, iNum, NumAdditionalConstraints, PumpEV As Integer
        Dim NewName As String
        Dim SingleValue As Single

        ' Any runtime error skips to the next statement instead of aborting the load, so a short
        ' or malformed string still produces partially populated settings.
        On Error Resume Next

        ' The caller's LoadFlag is saved here and restored near the end, so a caller that was
        ' already loading keeps its own state after this returns.
        Dim OldLoadFlag As Boolean = LoadFlag
        LoadFlag = True


        'Get initial data ---------------------------------------------------------------------------------------------------
        GetIntegerData(DataString, IPos, SepType, iNum, ErrFlag)
        PumpType = iNum

        ' This integer is consumed only to keep IPos aligned; iNum is overwritten by later reads
        ' before it is used again.
        GetIntegerData(DataString, IPos, SepType, iNum, ErrFlag)

        GetSingleData(DataString, IPos, SepType, SingleValue, ErrFlag)
        DesignFlowHead = SingleValue
        GetStringData(DataString, IPos, SepType, NewName, ErrFlag, True)
        DesignFlowHeadUnits = NewName

        GetIntegerData(DataString, IPos, SepType, Stagnation, ErrFlag)

        GetIntegerData(DataString, IPos, SepType, PressureType, ErrFlag)
        GetStringData(DataString, IPos, SepType, PressureUnits, ErrFlag, True)

        GetIntegerData(DataString, IPos, SepType, FlowType, ErrFlag)
        GetStringData(DataString, IPos, SepType, FlowUnits, ErrFlag, True)

        GetIntegerData(DataString, IPos, SepType, PowerType, ErrFlag)
        GetStringData(DataString, IPos, SepType, PowerUnits, ErrFlag, True)

        'Reset the configurations BEFORE parsing the configuration data
        ClearConfigs()

        ' ClearConfigs has just emptied the configuration list, so the loop relies on
        ' AddPumpConfig creating entry j before mvarPumpConfig(j) parses its own block. A count of
        ' zero or less adds none.
        GetIntegerData(DataString, IPos, SepType, CurrentConfig, ErrFlag)
        GetIntegerData(DataString, IPos, SepType, iNum, ErrFlag)
        For j = 1 To iNum
            AddPumpConfig()
            mvarPumpConfig(j).ParseData(DataString, IPos, SepType, DataStringVersion, ErrFlag)
        Next j

        GetSingleData(DataString, IPos, SepType, Speed, ErrFlag)

        GetIntegerData(DataString, IPos, SepType, PumpState, ErrFlag)

        GetIntegerData(DataString, IPos, SepType, CurrentSealDrag, ErrFlag)
        GetIntegerData(DataString, IPos, SepType, NumSealDrags, ErrFlag)
        ' The arrays are resized only for a positive count. ReDim gives indices 0 to N, and the
        ' loop fills 1 to N, so 3 drags use slots 1 to 3 and leave slot 0 empty. With a count of 0
        ' the loop never runs and the old arrays are kept.
        If NumSealDrags > 0 Then
            ReDim mvarSealDragName(NumSealDrags)
            ReDim mvarSealDrag(NumSealDrags)
            ReDim mvarSealDragUnits(NumSealDrags)
        End If
        For j = 1 To NumSealDrags
            GetStringData(DataString, IPos, SepType, NewName, ErrFlag, True)
            ' Names read from the string pass through AddFluidComma before storage here, as the
            ' list name, constraint names and cost description do below.
            mvarSealDragName(j) = AddFluidComma(NewName, True)
            GetSingleData(DataString, IPos, SepType, mvarSealDrag(j), ErrFlag)
            GetStringData(DataString, IPos, SepType, mvarSealDragUnits(j), ErrFlag, True)
        Next j

        GetSingleData(DataString, IPos, SepType, ShaftSize, ErrFlag)
        GetStringData(DataString, IPos, SepType, ShaftSizeUnits, ErrFlag, True)
        GetSingleData(DataString, IPos, SepType, MaxImpellerDia, ErrFlag)
        GetSingleData(DataString, IPos, SepType, MinImpellerDia, ErrFlag)
        GetStringData(DataString, IPos, SepType, MaxMinImpellerDiaUnits, ErrFlag, True)

        ' PumpEV lives only in this method and is used only by the version 0/1 control-type
        ' mapping further down.
        GetIntegerData(DataString, IPos, SepType, iNum, ErrFlag)
        PumpEV = iNum

        GetIntegerData(DataString, IPos, SepType, iNum, ErrFlag)
        ControlType = iNum
        GetSingleData(DataString, IPos, SepType, ControlValue, ErrFlag)
        GetStringData(DataString, IPos, SepType, ControlUnits, ErrFlag, True)
        GetIntegerData(DataString, IPos, SepType, iNum, ErrFlag)
        ControlIfExceeded = iNum
        ' A stored -1 is treated as 1.
        If ControlIfExceeded = -1 Then ControlIfExceeded = 1

        ' Legacy strings (version 0 or 1) map control type through PumpEV. PumpEV 1 with control
        ' type 0 or 1 becomes 4, and PumpEV 2 with 0 or 1 becomes 2. Any nonzero ControlIfExceeded
        ' becomes 1. A PumpEV below 1 turns control off. For example, version 1 with PumpEV 2 and
        ' ControlType 1 ends as ControlType 2.
        If DataStringVersion <= 1 Then
            If PumpEV >= 1 Then
                If PumpEV = 1 And ControlType = 0 Then
                    ControlType = 4
                ElseIf PumpEV = 1 And ControlType = 1 Then
                    ControlType = 4
                ElseIf PumpEV = 2 And ControlType = 0 Then
                    ControlType = 2
                ElseIf PumpEV = 2 And ControlType = 1 Then
                    ControlType = 2
                End If
                If ControlIfExceeded <> 0 Then ControlIfExceeded = 1
            Else
                ControlType = 0
            End If
        End If
        ' Whatever the version, control units that UnitsExist does not recognize switch control
        ' off.
        If UnitsExist(ControlUnits) = False Then
            ControlType = 0
        End If

        GetIntegerData(DataString, IPos, SepType, RemoteJct, ErrFlag)
        GetIntegerData(DataString, IPos, SepType, RemoteJctInOut, ErrFlag)
        GetIntegerData(DataString, IPos, SepType, ViscosityCorrection, ErrFlag)
        GetIntegerData(DataString, IPos, SepType, MaxEfficiencyType, ErrFlag)
        GetSingleData(DataString, IPos, SepType, MaxEfficiencyFlow, ErrFlag)
        GetStringData(DataString, IPos, SepType, MaxEfficiencyFlowUnits, ErrFlag, True)

        GetIntegerData(DataString, IPos, SepType, ThermalEffType, ErrFlag)
        GetSingleData(DataString, IPos, SepType, ThermalPercentage, ErrFlag)
        ' Version 0 strings have no separate thermal type, so a positive percentage alone enables
        ' it.
        If DataStringVersion = 0 Then
            If ThermalPercentage > 0 Then
                ThermalEffType = 1
            End If
        End If

        GetIntegerData(DataString, IPos, SepType, iNum, ErrFlag)
        ' A negative stored reference-density type is replaced by 2.
        If iNum < 0 Then iNum = 2
        RefDensityType = iNum
        GetSingleData(DataString, IPos, SepType, RefDensityUserValue, ErrFlag)
        GetStringData(DataString, IPos, SepType, RefDensityUserUnits, ErrFlag, True)

        ' Per-instance data: this block and the others guarded by CustomJctDataOnly are absent
        ' when only the custom junction type definition is stored.
        If CustomJctDataOnly = False Then
            GetIntegerData(DataString, IPos, SepType, mvarOptimizeFlag, ErrFlag)
            If mvarOptimizeFlag < 0 Then mvarOptimizeFlag = 0 'Legacy

            GetStringData(DataString, IPos, SepType, NewName, ErrFlag, True)
            PumpListName = AddFluidComma(NewName, True)

            GetIntegerData(DataString, IPos, SepType, LinkData, ErrFlag)
            GetIntegerData(DataString, IPos, SepType, NumAdditionalConstraints, ErrFlag)
            ' Each constraint name is passed to AddConstraint in turn; a count of zero or less
            ' adds nothing.
            For j = 1 To NumAdditionalConstraints
                GetStringData(DataString, IPos, SepType, NewName, ErrFlag, True)
                NewName = AddFluidComma(NewName, True)
                AddConstraint(NewName)
            Next j
        End If

        GetSingleData(DataString, IPos, SepType, SingleValue, ErrFlag)
        NPSHRefElevation = SingleValue
        GetSingleData(DataString, IPos, SepType, SingleValue, ErrFlag)
        NominalEfficiency = SingleValue
        GetStringData(DataString, IPos, SepType, NewName, ErrFlag, True)
        NominalEfficiencyUnits = NewName

        GetSingleData(DataString, IPos, SepType, NominalNPSH, ErrFlag)
        GetStringData(DataString, IPos, SepType, NominalNPSHUnits, ErrFlag, True)

        If CustomJctDataOnly = False Then
            GetStringData(DataString, IPos, SepType, NewName, ErrFlag, True)
            JctCostDBDesc = AddFluidComma(NewName, True)

            ' Version 0/1 strings carry nine further fields that are read into scratch variables
            ' and discarded, purely to move IPos past them.
            If DataStringVersion <= 1 Then
                GetSingleData(DataString, IPos, SepType, SingleValue, ErrFlag)
                GetStringData(DataString, IPos, SepType, NewName, ErrFlag, True)
                GetSingleData(DataString, IPos, SepType, SingleValue, ErrFlag)
                GetSingleData(DataString, IPos, SepType, SingleValue, ErrFlag)
                GetSingleData(DataString, IPos, SepType, SingleValue, ErrFlag)
                GetStringData(DataString, IPos, SepType, NewName, ErrFlag, True)
                GetStringData(DataString, IPos, SepType, NewName, ErrFlag, True)
                GetStringData(DataString, IPos, SepType, NewName, ErrFlag, True)
                GetStringData(DataString, IPos, SepType, NewName, ErrFlag, True)
            End If
        End If

        GetIntegerData(DataString, IPos, SepType, ControlPressureStagnation, ErrFlag)

        'Load the motor / VFD efficiencies
        ClearAllMotorAndVFDEffData(False)
        If IPos < DataString.Length And CustomJctDataOnly = False Then
            mvarMotorEfficiency.ParseDataSetData(DataString, IPos, True)
            mvarVFDEfficiency.ParseDataSetData(DataString, IPos, True)
        End If

        If CustomJctDataOnly = False Then
            ' The variables are seeded before each read: 0 for the pump count and 1001 for
            ' ImpellerData. Whatever value the reader leaves in the variable is what gets stored.
            iNum = 0
            GetIntegerData(DataString, IPos, SepType, iNum, ErrFlag)
            NumPumps = iNum
            SingleValue = 1001.0#
            GetSingleData(DataString, IPos, SepType, SingleValue, ErrFlag)
            ImpellerData = SingleValue
        End If

        If CustomJctDataOnly = False Then
            GetIntegerData(DataString, IPos, SepType, PctDependentValues, ErrFlag)

            ' The current value is used as the seed, so the stored value is whatever the reader
            ' leaves in iNum. AbsoluteTime below is seeded the same way.
            iNum = TransientSpecialCondition
            GetIntegerData(DataString, IPos, SepType, iNum, ErrFlag)
            TransientSpecialCondition = iNum

            GetIntegerData(DataString, IPos, SepType, mvarRepeatTransient(0), ErrFlag)
            GetIntegerData(DataString, IPos, SepType, mvarRepeatTransient(1), ErrFlag)

            iNum = AbsoluteTime
            GetIntegerData(DataString, IPos, SepType, iNum, ErrFlag)
            AbsoluteTime = iNum

            ' Two event slots, 0 and 1, each stored as eight consecutive fields: parameter,
            ' operator, value, units, then two location/object pairs.
            For i = 0 To 1
                GetIntegerData(DataString, IPos, SepType, mvarEventParameter(i), ErrFlag)
                GetIntegerData(DataString, IPos, SepType, mvarEventOperator(i), ErrFlag)
                GetSingleData(DataString, IPos, SepType, mvarEventValue(i), ErrFlag)
                GetStringData(DataString, IPos, SepType, mvarEventValueUnits(i), ErrFlag, True)
                GetIntegerData(DataString, IPos, SepType, mvarEventFirstLocation(i), ErrFlag)
                GetIntegerData(DataString, IPos, SepType, mvarEventFirstObject(i), ErrFlag)
                GetIntegerData(DataString, IPos, SepType, mvarEventSecondLocation(i), ErrFlag)
                GetIntegerData(DataString, IPos, SepType, mvarEventSecondObject(i), ErrFlag)
            Next i

            ' Each transient table is cleared before its data set is parsed, so the parsed values
            ' do not merge with previous contents.
            ClearAllTransientData(0, False)
            mvarTransientData(0).ParseDataSetData(DataString, IPos, True)
            ClearAllTransientData(1, False)
            mvarTransientData(1).ParseDataSetData(DataString, IPos, True)
        End If

        If CustomJctDataOnly = False Then
            GetBooleanData(DataString, IPos, SepType, IntegralCheckValve, ErrFlag)
        End If

        ' The units are pre-set to "None" before the read. If thermal efficiency is enabled but
        ' its units are not recognized, the type, value and units are reset together.
        ThermalPercentageUnits = "None"
        GetStringData(DataString, IPos, SepType, ThermalPercentageUnits, ErrFlag, True)
        If ThermalEffType > 0 And UnitsExist(ThermalPercentageUnits) = False Then
            ThermalEffType = 0
            ThermalPercentage = 0.0#
            ThermalPercentageUnits = "Percent"
        End If

        ' Each version gate from here on reads only fields that exist in strings of that version
        ' or later. Older strings keep the current values of these properties.
        If DataStringVersion >= 2 Then GetSingleData(DataString, IPos, SepType, RatedPumpSpeedRPM, ErrFlag)

        If DataStringVersion >= 3 Then
            GetIntegerData(DataString, IPos, SepType, SlurryFlowType, ErrFlag)
            GetIntegerData(DataString, IPos, SepType, SlurryDerateMethod, ErrFlag)
            GetIntegerData(DataString, IPos, SepType, SlurryDerateImpellerLink, ErrFlag)
            GetSingleData(DataString, IPos, SepType, SlurryDerateImpellerSize, ErrFlag)
            GetStringData(DataString, IPos, SepType, SlurryDerateImpellerSizeUnits, ErrFlag, True)
            GetSingleData(DataString, IPos, SepType, SlurryDeratePercentFines, ErrFlag)
            GetIntegerData(DataString, IPos, SepType, SlurryEffDeratingType, ErrFlag)
            GetSingleData(DataString, IPos, SepType, SlurryEffDeratingValue, ErrFlag)
        End If

        ' Version 4 and later store the transient, submerged and four-quadrant data. Older strings
        ' fall to the Else branch, which forces TransientModel 1.
        If DataStringVersion >= 4 Then
            GetIntegerData(DataString, IPos, SepType, SubmergedPump, ErrFlag)
            GetIntegerData(DataString, IPos, SepType, SubmergedPumpPressureType, ErrFlag)
            GetSingleData(DataString, IPos, SepType, SubmergedPumpPressure, ErrFlag)
            GetStringData(DataString, IPos, SepType, SubmergedPumpPressureUnits, ErrFlag, True)

            GetIntegerData(DataString, IPos, SepType, Periodic, ErrFlag)
            GetIntegerData(DataString, IPos, SepType, ChoppedSine, ErrFlag)
            GetSingleData(DataString, IPos, SepType, Frequency, ErrFlag)
            GetSingleData(DataString, IPos, SepType, Amplitude, ErrFlag)
            GetStringData(DataString, IPos, SepType, AmplitudeUnits, ErrFlag, True)

            GetIntegerData(DataString, IPos, SepType, TransientModel, ErrFlag)

            GetSingleData(DataString, IPos, SepType, Inertia, ErrFlag)
            GetStringData(DataString, IPos, SepType, InertiaUnits, ErrFlag, True)

            GetSingleData(DataString, IPos, SepType, RatedSpeed, ErrFlag)
            GetIntegerData(DataString, IPos, SepType, iNum, ErrFlag)
            FourQuadSource = iNum
            GetIntegerData(DataString, IPos, SepType, iNum, ErrFlag)
            NumAngleIncr = iNum

            GetIntegerData(DataString, IPos, SepType, FourQuadDataAngleType, ErrFlag)
            ' Angle types outside 0..1 fall back to 0.
            If FourQuadDataAngleType < 0 Or FourQuadDataAngleType > 1 Then FourQuadDataAngleType = 0

            FourQuadData.ClearAllXYData()
            ' The four-quadrant table is emptied and set to two Y groups before parsing, so the
            ' stored data set is read into that shape.
            FourQuadData.ResetNumYGroups(2)
            FourQuadData.ParseDataSetData(DataString, IPos, True)
            ' This runs only for positive sources and after FourQuadData has been parsed.
            ' FourQuadSource passes through -1 and ends at the value read, so the final assignment
            ' is a change from -1.
            If FourQuadSource > 0 Then
                iNum = FourQuadSource
                FourQuadSource = -1
                FourQuadSource = iNum
            End If

            GetSingleData(DataString, IPos, SepType, CloseVelocity, ErrFlag)
            GetStringData(DataString, IPos, SepType, CloseVelocityUnits, ErrFlag, True)

            GetBooleanData(DataString, IPos, SepType, BackwardsRotationAllowed, ErrFlag)

            ' Defaults are taken from ParameterData before the stored values are read. Pressure
            ' type 0 takes preferred-units entry 0, and type 1 takes entry 11. Other types keep
            ' the previous value and units.
            DeltaPressureType = ParameterData.PressureType
            If DeltaPressureType = 0 Then
                DeltaPressure = 0.0#
                DeltaPressureUnits = ParameterData.PreferredUnits(0)
            ElseIf DeltaPressureType = 1 Then
                DeltaPressure = 0.0#
                DeltaPressureUnits = ParameterData.PreferredUnits(11)
            End If
            GetIntegerData(DataString, IPos, SepType, DeltaPressureType, ErrFlag)
            GetSingleData(DataString, IPos, SepType, DeltaPressure, ErrFlag)
            GetStringData(DataString, IPos, SepType, DeltaPressureUnits, ErrFlag, True)

        Else
            ' Strings older than version 4 have no transient model field, so model 1 is set and
            ' CheckAndClearTransientModel is called.
            TransientModel = 1
            CheckAndClearTransientModel()
        End If

        If DataStringVersion >= 5 Then
            GetSingleData(DataString, IPos, SepType, UserPumpCH, ErrFlag)
            GetSingleData(DataString, IPos, SepType, UserPumpCQ, ErrFlag)
            GetSingleData(DataString, IPos, SepType, UserPumpCE, ErrFlag)
        End If

        If DataStringVersion >= 6 Then
            GetSingleData(DataString, IPos, SepType, InertiaEstimate_RatedSpeed, ErrFlag)
            GetSingleData(DataString, IPos, SepType, InertiaEstimate_RatedHead, ErrFlag)
            GetStringData(DataString, IPos, SepType, InertiaEstimate_RatedHeadUnits, ErrFlag, True)
            GetSingleData(DataString, IPos, SepType, InertiaEstimate_RatedFlow, ErrFlag)
            GetStringData(DataString, IPos, SepType, InertiaEstimate_RatedFlowUnits, ErrFlag, True)
            GetSingleData(DataString, IPos, SepType, InertiaEstimate_RatedEff, ErrFlag)
            GetStringData(DataString, IPos, SepType, InertiaEstimate_RatedEffUnits, ErrFlag, True)
            GetSingleData(DataString, IPos, SepType, InertiaEstimate_FluidDensity, ErrFlag)
            GetStringData(DataString, IPos, SepType, InertiaEstimate_FluidDensityUnits, ErrFlag, True)
            GetBooleanData(DataString, IPos, SepType, InertiaEstimate_UseSystemProperties, ErrFlag)
            GetIntegerData(DataString, IPos, SepType, FourQuadRatedConditions, ErrFlag)
        End If

        If DataStringVersion >= 7 Then
            GetSingleData(DataString, IPos, SepType, SubmergedPumpTemperature, ErrFlag)
            GetStringData(DataString, IPos, SepType, SubmergedPumpTemperatureUnits, ErrFlag, True)
        End If

        ' Only version 9 and 10 strings hold these operating-region values at pump level. The same
        ' values are copied into each configuration 1 to mvarNumConfigs parsed above.
        If DataStringVersion = 9 Or DataStringVersion = 10 Then
            Dim NewPORSourceType As Integer
            Dim NewPORUpper, NewPORLower, NewAORLF, NewAORLFMin, NewAORHF, NewAORHFMin As Single
            Dim NewAORFlowUnits As String
            GetIntegerData(DataString, IPos, SepType, NewPORSourceType, ErrFlag)
            GetSingleData(DataString, IPos, SepType, NewPORUpper, ErrFlag)
            GetSingleData(DataString, IPos, SepType, NewPORLower, ErrFlag)
            GetSingleData(DataString, IPos, SepType, NewAORLF, ErrFlag)
            GetSingleData(DataString, IPos, SepType, NewAORLFMin, ErrFlag)
            GetSingleData(DataString, IPos, SepType, NewAORHF, ErrFlag)
            GetSingleData(DataString, IPos, SepType, NewAORHFMin, ErrFlag)
            GetStringData(DataString, IPos, SepType, NewAORFlowUnits, ErrFlag, True)
            For i = 1 To mvarNumConfigs
                With mvarPumpConfig(i)
                    .PORSourceType = NewPORSourceType
                    .PORUpper = NewPORUpper
                    .PORLower = NewPORLower
                    .AORLowFlowFullSpeed = NewAORLF
                    .AORLowFlowMinSpeed = NewAORLFMin
                    .AORHighFlowFullSpeed = NewAORHF
                    .AORHighFlowMinSpeed = NewAORHFMin
                    .AORFlowUnits = NewAORFlowUnits
                End With
            Next i
        End If

        If DataStringVersion >= 9 Then
            GetSingleData(DataString, IPos, SepType, MinPumpSpeed, ErrFlag)
            GetStringData(DataString, IPos, SepType, PipingGroup, ErrFlag, True)
        End If

        ' Version 10 adds the takeoff junction links and the acceleration-head inputs.
        ' CalcPDAccHead is read here but forced to False later in this method.
        If DataStringVersion >= 10 Then
            GetIntegerData(DataString, IPos, SepType, PumpCategory, ErrFlag)
            GetIntegerData(DataString, IPos, SepType, UpstreamJctForTakeoffCalcs, ErrFlag)
            GetIntegerData(DataString, IPos, SepType, DownstreamJctForTakeoffCalcs, ErrFlag)
            GetBooleanData(DataString, IPos, SepType, CalcPDAccHead, ErrFlag)
            GetIntegerData(DataString, IPos, SepType, PDAccHead_PumpType, ErrFlag)
            GetSingleData(DataString, IPos, SepType, PDAccHead_C, ErrFlag)
            GetIntegerData(DataString, IPos, SepType, PDAccHead_FluidType, ErrFlag)
            GetSingleData(DataString, IPos, SepType, PDAccHead_K, ErrFlag)
            GetSingleData(DataString, IPos, SepType, PDAccHead_SpeedRPM, ErrFlag)
        End If

        ' Version 12 adds a long block of PD, turbine, inertia-estimate, four-quadrant transform,
        ' startup-speed and reference inlet fields. All of them are read in this fixed order.
        If DataStringVersion >= 12 Then
            GetIntegerData(DataString, IPos, SepType, ReverseFlowAllowed, ErrFlag)
            GetIntegerData(DataString, IPos, SepType, RotationalInertiaType, ErrFlag)
            GetIntegerData(DataString, IPos, SepType, PD_FlowrateType, ErrFlag)
            GetIntegerData(DataString, IPos, SepType, PD_NumHeads, ErrFlag)
            GetSingleData(DataString, IPos, SepType, PD_SpeedRPM, ErrFlag)
            GetBooleanData(DataString, IPos, SepType, PAT_CurveKnown, ErrFlag)
            GetSingleData(DataString, IPos, SepType, PAT_MinFlowrate, ErrFlag)
            GetStringData(DataString, IPos, SepType, PAT_MinFlowrateUnits, ErrFlag, True)
            GetSingleData(DataString, IPos, SepType, PAT_TurbineSpeed, ErrFlag)
            GetSingleData(DataString, IPos, SepType, PAT_PumpSpeed, ErrFlag)
            GetIntegerData(DataString, IPos, SepType, InertiaEstimate_FlowType, ErrFlag)
            GetIntegerData(DataString, IPos, SepType, InertiaEstimate_PressType, ErrFlag)
            GetBooleanData(DataString, IPos, SepType, InertiaEstimate_isCustom, ErrFlag)
            GetIntegerData(DataString, IPos, SepType, InertiaEstimate_NumStages, ErrFlag)
            GetSingleData(DataString, IPos, SepType, InertiaEstimate_ImpellerMax, ErrFlag)
            GetSingleData(DataString, IPos, SepType, InertiaEstimate_ImpellerActual, ErrFlag)
            GetStringData(DataString, IPos, SepType, InertiaEstimate_ImpellerUnits, ErrFlag, True)
            GetIntegerData(DataString, IPos, SepType, FourQuadEntry_TransformType, ErrFlag)
            GetIntegerData(DataString, IPos, SepType, FourQuadEntry_TransformFlowType, ErrFlag)
            GetSingleData(DataString, IPos, SepType, FourQuadEntry_TransformFlow, ErrFlag)
            GetIntegerData(DataString, IPos, SepType, FourQuadEntry_TransformPressureType, ErrFlag)
            GetSingleData(DataString, IPos, SepType, FourQuadEntry_TransformPressure, ErrFlag)
            GetSingleData(DataString, IPos, SepType, FourQuadEntry_TransformTestedOP, ErrFlag)
            GetSingleData(DataString, IPos, SepType, PD_Bore, ErrFlag)
            GetStringData(DataString, IPos, SepType, PD_BoreUnits, ErrFlag, True)
            GetSingleData(DataString, IPos, SepType, PD_Stroke, ErrFlag)
            GetStringData(DataString, IPos, SepType, PD_StrokeUnits, ErrFlag, True)
            GetSingleData(DataString, IPos, SepType, PD_RodLength, ErrFlag)
            GetStringData(DataString, IPos, SepType, PD_RodLengthUnits, ErrFlag, True)
            GetIntegerData(DataString, IPos, SepType, StartupSpeedType, ErrFlag)
            GetSingleData(DataString, IPos, SepType, SynchronousMotorSpeedRPM, ErrFlag)
            GetIntegerData(DataString, IPos, SepType, RefInletConditionsType, ErrFlag)
            GetSingleData(DataString, IPos, SepType, RefInletStaticPressure, ErrFlag)
            GetSingleData(DataString, IPos, SepType, RefInletStaticTemperature, ErrFlag)
            GetStringData(DataString, IPos, SepType, RefInletStaticPressureUnits, ErrFlag, True)
            GetStringData(DataString, IPos, SepType, RefInletStaticTemperatureUnits, ErrFlag, True)
            GetBooleanData(DataString, IPos, SepType, FourQuadAutomaticSelection, ErrFlag)
        End If


        'Backwards compatibility
        If DataStringVersion < 12 Then
            'In V12, we accidentally had two rated speed fields (FourQuadPump RatedSpeed, and DatasheetInput RatedPumpSpeed)
            If RatedSpeed > 0 Then
                ' For strings older than 12, the first positive value wins, in this order:
                ' RatedSpeed, then RatedPumpSpeedRPM, then InertiaEstimate_RatedSpeed. For
                ' example, RatedSpeed 0 and RatedPumpSpeedRPM 1780 give RatedSpeed 1780. Only the
                ' first branch writes RatedPumpSpeedRPM.
                RatedPumpSpeedRPM = RatedSpeed
            ElseIf RatedPumpSpeedRPM > 0 Then
                RatedSpeed = RatedPumpSpeedRPM
            ElseIf InertiaEstimate_RatedSpeed > 0 Then
                RatedSpeed = InertiaEstimate_RatedSpeed
            End If

            StartupSpeedType = 1 'PreV12, we forced a linear start to an inputted rated speed
        End If
        ' With no transient model, the special condition, both transient tables and AbsoluteTime
        ' are cleared after loading. Any transient data read above is discarded.
        If TransientModel = 0 Then
            'This is here to avoid this length of code being initiated with every call of clearalltransientdata (which happens regularly during initiation)
            mvarTransientSpecialCondition = 0
            ClearAllTransientData(0, False)
            ClearAllTransientData(1, False)
            AbsoluteTime = 0
        End If
        ' Models 0 and 1 also drop the inertia units and four-quadrant source settings.
        If TransientModel <= 1 Then
            InertiaUnits = "None"
            FourQuadSource = 0
            NumAngleIncr = 0
        End If

        ' PctDependentValues is cleared only when all three values are 0, 0 and 1 respectively.
        If PumpType = 0 And mvarControlType = 0 And TransientModel = 1 Then
            PctDependentValues = 0
        End If

        ' Models 2 and 3 need an event definition. If AbsoluteTime is still 0, event slot 0 is set
        ' up with parameter 0 and operator 1, using the transient start time and its units as the
        ' value.
        Select Case TransientModel
            Case 2, 3
                If AbsoluteTime = 0 Then
                    AbsoluteTime = 1
                    EventParameter(0) = 0
                    EventOperator(0) = 1
                    EventValue(0) = TransientControl.StartTime
                    EventValueUnits(0) = TransientControl.TimeUnits
                End If
        End Select

        ' A user-specified reference density must have a positive value and recognized units.
        ' Otherwise it falls back to no correction, with value 0 and units "None".
        If RefDensityType = refdensityEnum.UserSpecified And (RefDensityUserValue <= 0 Or UnitsExist(RefDensityUserUnits) = False) Then
            RefDensityType = refdensityEnum.NoCorrection
            RefDensityUserValue = 0
            RefDensityUserUnits = "None"
        End If

        ' A nonzero SubmergedPump read from any version is cleared on load, together with its
        ' pressure units.
        If SubmergedPump <> 0 Then
            SubmergedPump = 0
            SubmergedPumpPressureUnits = "None"
        End If

        ' Category 2 is replaced by category 0, and both takeoff junction links are cleared to -1.
        If PumpCategory = 2 Then
            PumpCategory = 0
            UpstreamJctForTakeoffCalcs = -1
            DownstreamJctForTakeoffCalcs = -1
        End If
        CalcPDAccHead = False 'Reset this with every load

        ' In category 3, every configuration's operating-region settings are set to -1 with units
        ' "None". In other categories, any positive PORSourceType is reset to 0.
        For i = 1 To mvarNumConfigs
            With mvarPumpConfig(i)
                If PumpCategory = 3 Then
                    .PORSourceType = -1
                    .AORLowFlowFullSpeed = -1
                    .AORLowFlowMinSpeed = -1
                    .AORHighFlowFullSpeed = -1
                    .AORHighFlowMinSpeed = -1
                    .AORFlowUnits = "None"
                ElseIf .PORSourceType > 0 Then
                    .PORSourceType = 0
                End If
            End With
        Next i
        'Compute the BEP efficiency
        UpdateBEP(CurrentConfig, 0.0#, -1.0!, 0.0!)
        ' LoadFlag is False for these two calls regardless of the caller's state. The saved value
        ' is then restored.
        LoadFlag = False
        UpdateControlSettings()
        Call InitializeSolverVariables(True)
        LoadFlag = OldLoadFlag

        ' This check runs after LoadFlag has been restored. SlurryFlowType is kept only in
        ' settling slurry mode.
        If SlurryMode() <> slurrymodeEnum.slurrymodeSettling Then
            SlurryFlowType = 0
        End If
    End Sub
End Class
