' Copies pump junction settings from another pump junction, keeps this pump's constraint and
' configuration lists, and checks whether its pipe connections and input data are complete.
' CopyJctTypeFrom either copies only one configuration's curve constants or rebuilds every
' configuration by serializing each source configuration to text and parsing it back. Each
' configuration's raw data reference is registered with COMPDATA.RawDataManager when it is built
' and released in ClearConfigs. JctConnectionsOK and JctPropertiesOK share mvarNumPropDefs,
' mvarPropDefString and mvarPropDefStatus. Each check appends a label and a pass (1) or fail (0)
' status, and neither method resets the counter, so entries follow whatever count it held on
' entry.
Option Strict Off
Option Explicit On

Imports System.Math
Imports EpanetNetCode
Imports AFT.Msg

Partial Friend Class CJctPump

    ''' <summary>
    ''' Acts only when the source junction's JctType is 17 and otherwise returns without changing
    ''' anything. A negative CopyLevel selects a partial copy into a single configuration. For
    ''' example, CopyLevel -3 targets configuration 3. Zero or a positive value copies the whole
    ''' pump, including its configurations, seal drags, transient, four-quadrant and motor/VFD data.
    ''' </summary>
    Public Sub CopyJctTypeFrom(ByRef OtherJct As CJctCommon, Optional ByRef CopyLevel As Integer = 0)
        ' When EXE_Mode is set, a failing step is skipped and the copy carries on with the next
        ' assignment.
        If EXE_Mode Then On Error Resume Next

        Dim OP As Integer
        Dim ConfigIndex As Integer
        Dim LoadSave As Boolean
        ' Receives the stage count that ParseData returns, and the value is discarded.
        Dim NumStagesnotused As Integer

        If OtherJct.JctType = 17 Then

            ' The entry value is saved so it can be restored on both exit paths. LoadFlag stays
            ' True while properties are assigned, and the caller's value is put back afterwards.
            LoadSave = LoadFlag   ' flags that data is being read from disk
            LoadFlag = True

            Dim j As Integer
            Dim OtherJctPump As CJctPump
            Dim OtherConfig As CPumpConfiguration
            Dim Temp As String
            Dim NewOP As Integer

            ' OtherJctPump is the pump-specific object of the source junction, and every later
            ' read comes from it.
            OtherJctPump = OtherJct.JPump

            If CopyLevel < 0 Then
                'only copy the new curve parameters into the specified OP
                OP = CopyLevel * (-1)
                ' If the target index is above NumConfigs, nothing is copied, but LoadFlag is
                ' still restored below.
                If OP <= NumConfigs Then
                    ' Finds the configuration in the source junction that uses the same raw data
                    ' file name as this pump's target configuration. A result of 0 means no match,
                    ' and the partial copy then does nothing.
                    ConfigIndex = OtherJct.GetRawDataConfigIndex(mvarPumpConfig(OP).RawDataFileName)
                    If ConfigIndex > 0 Then
                        ' These pressure, flow and power types and units are copied together with
                        ' the curve constants, so this pump takes the source's type and unit
                        ' settings along with them.
                        PressureType = OtherJctPump.PressureType
                        PressureUnits = OtherJctPump.PressureUnits
                        FlowType = OtherJctPump.FlowType
                        FlowUnits = OtherJctPump.FlowUnits
                        PowerType = OtherJctPump.PowerType
                        PowerUnits = OtherJctPump.PowerUnits

                        ' Copies the curve constants of source configuration ConfigIndex into this
                        ' pump's configuration OP. The other configurations keep their data.
                        mvarPumpConfig(OP).CopyCurveConstantsFrom(OtherJct, ConfigIndex)
                        'don't need to add any transient here

                        'not sure if the rest of this should be done or not
                        RefDensityType = OtherJctPump.RefDensityType
                        RefDensityUserValue = OtherJctPump.RefDensityUserValue
                        RefDensityUserUnits = OtherJctPump.RefDensityUserUnits

                        RefInletConditionsType = OtherJctPump.RefInletConditionsType
                        RefInletStaticPressure = OtherJctPump.RefInletStaticPressure
                        RefInletStaticPressureUnits = OtherJctPump.RefInletStaticPressureUnits
                        RefInletStaticTemperature = OtherJctPump.RefInletStaticTemperature
                        RefInletStaticTemperatureUnits = OtherJctPump.RefInletStaticTemperatureUnits
                    End If
                End If

                ' The partial path restores LoadFlag and returns early. It skips
                ' UpdateControlSettings and InitializeSolverVariables, which only the full copy
                ' runs.
                LoadFlag = LoadSave

                'not sure if units of all parameters should automatically be made this units
                Exit Sub
            End If

            ' Full copy starts here. The scalar settings are copied field by field from the source
            ' pump.
            PumpCategory = OtherJctPump.PumpCategory
            PumpType = OtherJctPump.PumpType
            UpstreamJctForTakeoffCalcs = OtherJctPump.UpstreamJctForTakeoffCalcs
            DownstreamJctForTakeoffCalcs = OtherJctPump.DownstreamJctForTakeoffCalcs

            DesignFlowHeadUnits = OtherJctPump.DesignFlowHeadUnits
            DesignFlowHead = OtherJctPump.DesignFlowHead
            Stagnation = OtherJctPump.Stagnation

            'slurry flowrate type, slurry derate type, slurry give, etc.
            SlurryFlowType = OtherJctPump.SlurryFlowType
            SlurryDerateMethod = OtherJctPump.SlurryDerateMethod
            SlurryDeratePercentFines = OtherJctPump.SlurryDeratePercentFines
            SlurryDerateImpellerLink = OtherJctPump.SlurryDerateImpellerLink
            SlurryDerateImpellerSize = OtherJctPump.SlurryDerateImpellerSize
            SlurryDerateImpellerSizeUnits = OtherJctPump.SlurryDerateImpellerSizeUnits
            SlurryEffDeratingType = OtherJctPump.SlurryEffDeratingType
            SlurryEffDeratingValue = OtherJctPump.SlurryEffDeratingValue

            UserPumpCH = OtherJctPump.UserPumpCH
            UserPumpCQ = OtherJctPump.UserPumpCQ
            UserPumpCE = OtherJctPump.UserPumpCE

            PressureType = OtherJctPump.PressureType
            PressureUnits = OtherJctPump.PressureUnits
            FlowType = OtherJctPump.FlowType
            FlowUnits = OtherJctPump.FlowUnits
            PowerType = OtherJctPump.PowerType
            PowerUnits = OtherJctPump.PowerUnits

            ' Releases the raw data references of the existing configurations and empties the
            ' list. This must run first so that the configurations added below land at positions
            ' 1..N and the old references are not left registered.
            ClearConfigs()
            ' CurrentConfig is assigned before the list is rebuilt. It ends up pointing into a
            ' list with the same count as the source's.
            CurrentConfig = OtherJctPump.CurrentConfig
            For j = 1 To OtherJctPump.NumConfigs
                OtherConfig = OtherJctPump.PumpConfig(j)
                ' Each source configuration is written to text with BuildData(9999) and parsed
                ' into the configuration just added. This pump's configuration j is therefore
                ' filled from the text rather than being assigned the source's object.
                Temp = OtherConfig.BuildData(9999)
                AddPumpConfig()
                OP = 2 ' pass the op
                NewOP = 0
                ' Indexing by j assumes AddPumpConfig appended at position j. That holds because
                ' ClearConfigs left the list empty. JctTypeVerNum is passed as the version for
                ' parsing.
                mvarPumpConfig(j).ParseData(Temp, OP, NewOP, JctTypeVerNum, NumStagesnotused)

                ' redo reference to raw data file if there is one
                If Not EmptyString(mvarPumpConfig(j).RawDataFileName) And ParentJctIndex > 0 Then  'need to do check for Parent index here
                    ' Registers a raw data reference under this junction's number and the current
                    ' scenario, mirroring the removal in ClearConfigs. It needs ParentJctIndex > 0
                    ' to look up the number. A return of 0 means the reference was not added, so
                    ' the file name is replaced with "None".
                    NewOP = COMPDATA.RawDataManager.AddRawDataReference(mvarPumpConfig(j).RawDataFileName, JctObj(ParentJctIndex).Number, COMPDATA.ScenarioMgr.CurrentNumber, 1)
                    If NewOP = 0 Then
                        mvarPumpConfig(j).RawDataFileName = "None"
                    End If
                End If
            Next j

            RefDensityType = OtherJctPump.RefDensityType
            RefDensityUserValue = OtherJctPump.RefDensityUserValue
            RefDensityUserUnits = OtherJctPump.RefDensityUserUnits

            RefInletConditionsType = OtherJctPump.RefInletConditionsType
            RefInletStaticPressure = OtherJctPump.RefInletStaticPressure
            RefInletStaticPressureUnits = OtherJctPump.RefInletStaticPressureUnits
            RefInletStaticTemperature = OtherJctPump.RefInletStaticTemperature
            RefInletStaticTemperatureUnits = OtherJctPump.RefInletStaticTemperatureUnits

            Speed = OtherJctPump.Speed
            PumpState = OtherJctPump.PumpState
            ImpellerData = OtherJctPump.ImpellerData

            IntegralCheckValve = OtherJctPump.IntegralCheckValve
            CurrentSealDrag = OtherJctPump.CurrentSealDrag
            ' The count is reset before AddSealDrag appends each source entry. Without the reset,
            ' the source's drags would be added after this pump's existing ones.
            NumSealDrags = 0
            For j = 1 To OtherJctPump.NumSealDrags
                AddSealDrag(OtherJctPump.SealDragName(j), OtherJctPump.SealDrag(j), OtherJctPump.SealDragUnits(j))
            Next j

            ShaftSize = OtherJctPump.ShaftSize
            ShaftSizeUnits = OtherJctPump.ShaftSizeUnits
            MaxImpellerDia = OtherJctPump.MaxImpellerDia
            MinImpellerDia = OtherJctPump.MinImpellerDia
            MaxMinImpellerDiaUnits = OtherJctPump.MaxMinImpellerDiaUnits

            'variable speed settings - optimization data
            ControlType = OtherJctPump.ControlType
            ControlValue = OtherJctPump.ControlValue
            ControlUnits = OtherJctPump.ControlUnits
            ControlIfExceeded = OtherJctPump.ControlIfExceeded
            ControlPressureStagnation = OtherJctPump.ControlPressureStagnation

            RemoteJct = OtherJctPump.RemoteJct
            RemoteJctInOut = OtherJctPump.RemoteJctInOut

            ViscosityCorrection = OtherJctPump.ViscosityCorrection

            MaxEfficiencyType = OtherJctPump.MaxEfficiencyType
            MaxEfficiencyFlow = OtherJctPump.MaxEfficiencyFlow
            MaxEfficiencyFlowUnits = OtherJctPump.MaxEfficiencyFlowUnits
            RatedPumpSpeedRPM = OtherJctPump.RatedPumpSpeedRPM

            ThermalEffType = OtherJctPump.ThermalEffType
            ThermalPercentage = OtherJctPump.ThermalPercentage
            ThermalPercentageUnits = OtherJctPump.ThermalPercentageUnits

            'now that we have the user set the excluded OPs we also NumPumps from the old pump again
            NumPumps = OtherJctPump.NumPumps
            ' Receives the same source pump object as OtherJctPump and runs after NumPumps has
            ' been set from the source.
            CopyOptimizationData(OtherJct.JPump)

            'NPSH parameters
            NPSHRefElevation = OtherJctPump.NPSHRefElevation
            NominalEfficiency = OtherJctPump.NominalEfficiency
            NominalEfficiencyUnits = OtherJctPump.NominalEfficiencyUnits
            NominalNPSH = OtherJctPump.NominalNPSH
            NominalNPSHUnits = OtherJctPump.NominalNPSHUnits
            ' Writes the backing field directly instead of going through a property assignment.
            mvarBEP_Flow = OtherJctPump.BEP_Flow

            'copy motor and/or vfd efficiency structures
            ' Initialize motot and vfd efficiency values
            ClearAllMotorAndVFDEffData(False)
            ' Motor and VFD efficiency data are cleared with ClearAllMotorAndVFDEffData(False) and
            ' then filled from the source's structures.
            mvarMotorEfficiency.CopyMeFrom(OtherJctPump.MotorEfficiency)
            mvarVFDEfficiency.CopyMeFrom(OtherJctPump.VFDEfficiency)

            'transient parameters
            PctDependentValues = OtherJctPump.PctDependentValues

            TransientSpecialCondition = OtherJctPump.TransientSpecialCondition
            ' Both RepeatTransient entries, indexes 0 and 1, are copied.
            RepeatTransient(0) = OtherJctPump.RepeatTransient(0)
            RepeatTransient(1) = OtherJctPump.RepeatTransient(1)

            AbsoluteTime = OtherJctPump.AbsoluteTime

            ' Event settings and transient data are copied for every index from fDownIndex to
            ' fUpIndex. Each index's transient data is cleared before CopyMeFrom fills it.
            For j = fDownIndex To fUpIndex
                mvarEventParameter(j) = OtherJctPump.EventParameter(j)
                mvarEventOperator(j) = OtherJctPump.EventOperator(j)
                mvarEventValue(j) = OtherJctPump.EventValue(j)
                mvarEventValueUnits(j) = OtherJctPump.EventValueUnits(j)
                mvarEventFirstLocation(j) = OtherJctPump.EventFirstLocation(j)
                mvarEventFirstObject(j) = OtherJctPump.EventFirstObject(j)
                mvarEventSecondLocation(j) = OtherJctPump.EventSecondLocation(j)
                mvarEventSecondObject(j) = OtherJctPump.EventSecondObject(j)

                ClearAllTransientData(j, False)
                mvarTransientData(j).CopyMeFrom(OtherJctPump.TransientData(j))
            Next j

            'Submerged Pump Data
            SubmergedPump = OtherJctPump.SubmergedPump
            SubmergedPumpPressureType = OtherJctPump.SubmergedPumpPressureType
            SubmergedPumpPressure = OtherJctPump.SubmergedPumpPressure
            SubmergedPumpPressureUnits = OtherJctPump.SubmergedPumpPressureUnits
            SubmergedPumpTemperature = OtherJctPump.SubmergedPumpTemperature
            SubmergedPumpTemperatureUnits = OtherJctPump.SubmergedPumpTemperatureUnits

            MinPumpSpeed = OtherJctPump.MinPumpSpeed

            PipingGroup = OtherJctPump.PipingGroup

            'add periodic transient data
            Periodic = OtherJctPump.Periodic

            ChoppedSine = OtherJctPump.ChoppedSine
            Frequency = OtherJctPump.Frequency
            Amplitude = OtherJctPump.Amplitude
            AmplitudeUnits = OtherJctPump.AmplitudeUnits

            'add variable speed transient model parameters
            TransientModel = OtherJctPump.TransientModel
            Inertia = OtherJctPump.Inertia
            InertiaUnits = OtherJctPump.InertiaUnits
            RatedSpeed = OtherJctPump.RatedSpeed

            'four quad pump data
            FourQuadSource = OtherJctPump.FourQuadSource
            NumAngleIncr = OtherJctPump.NumAngleIncr
            FourQuadDataAngleType = OtherJctPump.FourQuadDataAngleType
            FourQuadData.CopyMeFrom(OtherJctPump.FourQuadData)
            FourQuadRatedConditions = OtherJctPump.FourQuadRatedConditions
            FourQuadAutomaticSelection = OtherJctPump.FourQuadAutomaticSelection
            CloseVelocity = OtherJctPump.CloseVelocity
            CloseVelocityUnits = OtherJctPump.CloseVelocityUnits
            DeltaPressureType = OtherJctPump.DeltaPressureType
            DeltaPressure = OtherJctPump.DeltaPressure
            DeltaPressureUnits = OtherJctPump.DeltaPressureUnits

            BackwardsRotationAllowed = OtherJctPump.BackwardsRotationAllowed
            InertiaEstimate_RatedSpeed = OtherJctPump.InertiaEstimate_RatedSpeed
            InertiaEstimate_RatedHead = OtherJctPump.InertiaEstimate_RatedHead
            InertiaEstimate_RatedHeadUnits = OtherJctPump.InertiaEstimate_RatedHeadUnits
            InertiaEstimate_RatedFlow = OtherJctPump.InertiaEstimate_RatedFlow
            InertiaEstimate_RatedFlowUnits = OtherJctPump.InertiaEstimate_RatedFlowUnits
            InertiaEstimate_RatedEff = OtherJctPump.InertiaEstimate_RatedEff
            InertiaEstimate_RatedEffUnits = OtherJctPump.InertiaEstimate_RatedEffUnits
            InertiaEstimate_FluidDensity = OtherJctPump.InertiaEstimate_FluidDensity
            InertiaEstimate_FluidDensityUnits = OtherJctPump.InertiaEstimate_FluidDensityUnits
            InertiaEstimate_UseSystemProperties = OtherJctPump.InertiaEstimate_UseSystemProperties
            CalcPDAccHead = OtherJctPump.CalcPDAccHead
            PDAccHead_PumpType = OtherJctPump.PDAccHead_PumpType
            PDAccHead_C = OtherJctPump.PDAccHead_C
            PDAccHead_FluidType = OtherJctPump.PDAccHead_FluidType
            PDAccHead_K = OtherJctPump.PDAccHead_K
            PDAccHead_SpeedRPM = OtherJctPump.PDAccHead_SpeedRPM
            ReverseFlowAllowed = OtherJctPump.ReverseFlowAllowed
            RotationalInertiaType = OtherJctPump.RotationalInertiaType
            PD_FlowrateType = OtherJctPump.PD_FlowrateType
            PD_NumHeads = OtherJctPump.PD_NumHeads
            PD_SpeedRPM = OtherJctPump.PD_SpeedRPM
            PAT_CurveKnown = OtherJctPump.PAT_CurveKnown
            PAT_MinFlowrate = OtherJctPump.PAT_MinFlowrate
            PAT_MinFlowrateUnits = OtherJctPump.PAT_MinFlowrateUnits
            PAT_PumpSpeed = OtherJctPump.PAT_PumpSpeed
            PAT_TurbineSpeed = OtherJctPump.PAT_TurbineSpeed

            'Centrifugal
            InertiaEstimate_FlowType = OtherJctPump.InertiaEstimate_FlowType
            InertiaEstimate_PressType = OtherJctPump.InertiaEstimate_PressType
            InertiaEstimate_isCustom = OtherJctPump.InertiaEstimate_isCustom
            InertiaEstimate_NumStages = OtherJctPump.InertiaEstimate_NumStages
            InertiaEstimate_ImpellerMax = OtherJctPump.InertiaEstimate_ImpellerMax
            InertiaEstimate_ImpellerActual = OtherJctPump.InertiaEstimate_ImpellerActual
            InertiaEstimate_ImpellerUnits = OtherJctPump.InertiaEstimate_ImpellerUnits

            '4Q Additions
            FourQuadEntry_TransformType = OtherJctPump.FourQuadEntry_TransformType
            FourQuadEntry_TransformFlowType = OtherJctPump.FourQuadEntry_TransformFlowType
            FourQuadEntry_TransformFlow = OtherJctPump.FourQuadEntry_TransformFlow
            FourQuadEntry_TransformPressureType = OtherJctPump.FourQuadEntry_TransformPressureType
            FourQuadEntry_TransformPressure = OtherJctPump.FourQuadEntry_TransformPressure
            FourQuadEntry_TransformTestedOP = OtherJctPump.FourQuadEntry_TransformTestedOP

            'PD Pump-Specific Data
            PD_Bore = OtherJctPump.PD_Bore
            PD_BoreUnits = OtherJctPump.PD_BoreUnits
            PD_Stroke = OtherJctPump.PD_Stroke
            PD_StrokeUnits = OtherJctPump.PD_StrokeUnits
            PD_RodLength = OtherJctPump.PD_RodLength
            PD_RodLengthUnits = OtherJctPump.PD_RodLengthUnits

            'add AC motor state added at version 8.0.1107
            StartupSpeedType = OtherJctPump.StartupSpeedType
            SynchronousMotorSpeedRPM = OtherJctPump.SynchronousMotorSpeedRPM

            ' Drops the local reference to the source pump object once copying is done.
            OtherJctPump = Nothing

            ' LoadFlag is False while UpdateControlSettings and InitializeSolverVariables(True)
            ' run. It is then restored to the value saved on entry.
            LoadFlag = False

            Call UpdateControlSettings()
            InitializeSolverVariables(True)

            LoadFlag = LoadSave

        End If

    End Sub
    ''' <summary>
    ''' Empties the constraint list. The array is recreated with bounds 0..1, and names are stored
    ''' from index 1 upward.
    ''' </summary>
    Public Sub ClearConstraints()
        mvarNumConstraints = 0
        ReDim mvarConstraintName(0 To 1)
    End Sub
    ''' <summary>
    ''' Walks the configurations from last to first. For each one with a raw data file name, it
    ''' releases the reference held under this junction's number and the current scenario, then
    ''' drops the object. It then sets CurrentConfig and the count to 0 and recreates the array with
    ''' bounds 0..1.
    ''' </summary>
    Public Sub ClearConfigs()
        Dim i As Integer
        If EXE_Mode Then On Error Resume Next
        For i = mvarNumConfigs To 1 Step -1
            With mvarPumpConfig(i)
                ' The reference can be removed only when ParentJctIndex > 0, because the junction
                ' number comes from JctObj(ParentJctIndex).
                If Not EmptyString(.RawDataFileName) And ParentJctIndex > 0 Then  'need to do check for Parent index here
                    COMPDATA.RawDataManager.RemoveRawDataReference(.RawDataFileName, JctObj(ParentJctIndex).Number, COMPDATA.ScenarioMgr.CurrentNumber)
                End If
            End With
            mvarPumpConfig(i) = Nothing
        Next i
        CurrentConfig = 0
        mvarNumConfigs = 0
        ReDim mvarPumpConfig(0 To 1)
    End Sub
    ''' <summary>
    ''' Null or empty names are ignored. A whitespace-only name passes this test and is stored as an
    ''' empty string after Trim.
    ''' </summary>
    Public Sub AddConstraint(ByRef Name As String)
        If EXE_Mode Then On Error Resume Next
        If String.IsNullOrEmpty(Name) Then
            Exit Sub
        End If
        ' The array grows by one and keeps its contents, and the new name goes at index equal to
        ' the new count. For example, with two constraints the third is stored at index 3.
        mvarNumConstraints = mvarNumConstraints + 1
        ReDim Preserve mvarConstraintName(0 To mvarNumConstraints)
        mvarConstraintName(mvarNumConstraints) = Name.Trim
    End Sub
    ''' <summary>
    ''' Removes by moving the last name into the deleted slot, so the order is not kept. For
    ''' example, names A, B, C at indexes 1..3 with Index 1 become C, B. Index is taken as a
    ''' position from 1 to the current count.
    ''' </summary>
    Public Sub DeleteConstraint(ByRef Index As Integer)
        If EXE_Mode Then On Error Resume Next
        mvarConstraintName(Index) = mvarConstraintName(mvarNumConstraints)
        mvarNumConstraints = mvarNumConstraints - 1
        ' When the last constraint is removed, the array returns to bounds 0..1, as in
        ' ClearConstraints.
        If mvarNumConstraints > 0 Then
            ReDim Preserve mvarConstraintName(0 To mvarNumConstraints)
        Else
            ReDim mvarConstraintName(0 To 1)
        End If
    End Sub
    ''' <summary>
    ''' Passes when the pipe numbers fit the pump style. A submerged pump needs exactly one pipe
    ''' with a negative number. Otherwise there must be exactly two pipes whose numbers have
    ''' opposite signs. The result is appended as a "Pipe Connections" entry.
    ''' </summary>
    Public Function JctConnectionsOK(ByRef Parent As CJctCommon) As Boolean
        Dim retval As Boolean

        retval = True
        If Me.SubmergedPump <> False Then
            If Parent.NumberOfPipes <> 1 Then retval = False
            If Parent.PipeNumber(1) > 0 Then retval = False
        Else
            If Parent.NumberOfPipes <> 2 Then retval = False
            ' Opposite signs give a zero sum. For example, -4 and 7 give -1 + 1 = 0 and pass,
            ' while 4 and 7 give 2 and fail. A pair of zeros also sums to zero, but the next check
            ' rejects a zero first pipe.
            If Sign(Parent.PipeNumber(1)) + Sign(Parent.PipeNumber(2)) <> 0 Then retval = False
        End If
        ' A zero first pipe number fails in both cases. For a submerged pump this, together with
        ' the positive test, leaves only negative numbers.
        If Parent.PipeNumber(1) = 0 Then retval = False

        'make sure number of pipes agrees with value of last updating

        If NumJctTypePipes <> Parent.NumberOfPipes Then
            ' NumJctTypePipes is brought in line with the parent's pipe count as a side effect,
            ' whatever the result.
            NumJctTypePipes = Parent.NumberOfPipes
        End If

        ' The arrays are written at the incremented count without being resized here, so they must
        ' already be large enough to hold the new entry.
        mvarNumPropDefs = mvarNumPropDefs + 1
        mvarPropDefString(mvarNumPropDefs) = "Pipe Connections"
        If retval Then
            mvarPropDefStatus(mvarNumPropDefs) = 1
        Else
            mvarPropDefStatus(mvarNumPropDefs) = 0
        End If

        JctConnectionsOK = retval

    End Function
    ''' <summary>
    ''' Starts from True, and each check that applies appends one labelled entry. Any failed check
    ''' sets the result to False, and no later check sets it back, so one failure makes the whole
    ''' result False.
    ''' </summary>
    Public Function JctPropertiesOK(ByRef Parent As CJctCommon, ByRef AllowExtendedResults As Boolean) As Boolean

        ' error check routine - called at end of AddJctSubPropertiesForm to determine if
        '   appropriate parameters have entered values
        '   also called when user clicks calculate after being notified that errors exist to determine if parameters have been fixed

        Dim retval As Boolean
        Dim Temp As Boolean = False

        Dim DataIndex As Integer
        Dim n As Integer

        retval = True   ' assume ok until proven wrong

        ' PumpType 0 checks the curve, the reference density or inlet conditions, and the control
        ' setpoint. PumpTypes 1 to 5 check the fixed design value. Any other type adds no entry in
        ' this block.
        Select Case Me.PumpType

            Case 0  ' centrifugal

                '11/7/02 - now check for actual points for case of speed parameters it runs.
                'assume data points will be present if runs match is being used
                'otherwise one set of constants have to have been entered for this pump.
                mvarNumPropDefs = mvarNumPropDefs + 1
                mvarPropDefString(mvarNumPropDefs) = "Compressor/Fan Curve"
                Temp = False
                ' If CurrentConfig is outside 1..NumConfigs, Temp stays False and the curve entry
                ' fails.
                If CurrentConfig > 0 And CurrentConfig <= NumConfigs Then
                    With mvarPumpConfig(CurrentConfig)
                        ' CurveFitType 2 relies on raw data. A data set found with more than one
                        ' point passes, while a found set with one or no points fails. A data set
                        ' that is not found passes only when AllowExtendedResults is True.
                        If .CurveFitType = 2 Then
                            DataIndex = COMPDATA.RawDataManager.GetDataSetIndex(.RawDataFileName)
                            If DataIndex > 0 Then
                                If COMPDATA.RawDataManager(DataIndex).NumDataPoints > 1 Then
                                    Temp = True
                                End If
                            ElseIf AllowExtendedResults Then
                                Temp = True
                            End If
                        Else
                            ' Otherwise the curve passes if any fitted constant is nonzero,
                            ' because the value is converted to Boolean. For example, constants 0,
                            ' 0, 3.2 pass at n = 2. With NumCurveFitConsts equal to 0 the loop
                            ' does not run and the curve fails.
                            For n = 0 To .NumCurveFitConsts - 1
                                If .CurveFitConstant(n) Then
                                    Temp = True
                                    Exit For
                                End If
                            Next n
                        End If
                    End With
                End If

                If Temp = False Then
                    retval = False
                    Me.mvarPropDefStatus(mvarNumPropDefs) = 0
                Else
                    Me.mvarPropDefStatus(mvarNumPropDefs) = 1
                End If

                ' check ref density or reference inlet conditions
                mvarNumPropDefs = mvarNumPropDefs + 1

                ' PressureType 8 checks the reference inlet conditions instead of the reference
                ' density. ISO always passes. User-specified conditions need a positive pressure
                ' and temperature, each with valid units. For any other type the label is written
                ' but no status is set here.
                If Me.PressureType = 8 Then
                    mvarPropDefString(mvarNumPropDefs) = "Reference Inlet Conditions"

                    Select Case RefInletConditionsType
                        Case refInletConditionsEnum.ISO
                            Me.mvarPropDefStatus(mvarNumPropDefs) = 1

                        Case refInletConditionsEnum.UserSpecified
                            If (RefInletStaticPressure <= 0 Or Not UnitsExist(RefInletStaticPressureUnits)) Or (RefInletStaticTemperature <= 0 Or Not UnitsExist(RefInletStaticTemperatureUnits)) Then
                                retval = False
                                Me.mvarPropDefStatus(mvarNumPropDefs) = 0
                            Else
                                Me.mvarPropDefStatus(mvarNumPropDefs) = 1
                            End If
                    End Select
                Else
                    mvarPropDefString(mvarNumPropDefs) = "Reference Density"
                    Select Case Me.RefDensityType
                        Case refdensityEnum.NoCorrection
                            Me.mvarPropDefStatus(mvarNumPropDefs) = 1

                        Case refdensityEnum.WaterAtSTP
                            Me.mvarPropDefStatus(mvarNumPropDefs) = 1

                        Case refdensityEnum.UserSpecified
                            ' A user-specified density must be positive and have valid units.
                            ' NoCorrection and WaterAtSTP pass without any value being checked.
                            If (RefDensityUserValue <= 0 Or Not UnitsExist(RefDensityUserUnits)) Then
                                retval = False
                                Me.mvarPropDefStatus(mvarNumPropDefs) = 0   ' has been set
                            Else
                                Me.mvarPropDefStatus(mvarNumPropDefs) = 1
                            End If
                    End Select
                End If

                'now check for speed control check for control value (numeric with any sign allowed) and units (if control type not = 0)
                If mvarControlType > 0 Then
                    ' Only ControlUnits is tested here, and ControlValue itself is not examined.
                    ' No entry is added when mvarControlType is 0 or less.
                    mvarNumPropDefs = mvarNumPropDefs + 1
                    mvarPropDefString(mvarNumPropDefs) = "Control Setpoint"
                    If Not UnitsExist(ControlUnits) Then
                        retval = False
                        mvarPropDefStatus(mvarNumPropDefs) = 0
                    Else
                        mvarPropDefStatus(mvarNumPropDefs) = 1
                    End If
                End If


            Case Else ' fixed flow cases don't need to check reference density since it is no constant*** well, not anymore under >=version 7

                Select Case Me.PumpType
                    Case 1, 2
                        mvarNumPropDefs = mvarNumPropDefs + 1
                        mvarPropDefString(mvarNumPropDefs) = "Fixed Flow"
                        ' A fixed flow or head needs valid units and a nonzero value. Negative
                        ' values pass this test.
                        If Not UnitsExist(DesignFlowHeadUnits) Or (DesignFlowHead = 0) Then
                            retval = False
                            mvarPropDefStatus(mvarNumPropDefs) = 0
                        Else
                            mvarPropDefStatus(mvarNumPropDefs) = 1
                        End If

                    Case 3, 4  'fixed Head
                        mvarNumPropDefs = mvarNumPropDefs + 1
                        mvarPropDefString(mvarNumPropDefs) = "Fixed Pressure/Head Rise"
                        If Not UnitsExist(DesignFlowHeadUnits) Or (DesignFlowHead = 0) Then
                            retval = False
                            mvarPropDefStatus(mvarNumPropDefs) = 0
                        Else
                            mvarPropDefStatus(mvarNumPropDefs) = 1
                        End If

                    Case 5
                        mvarNumPropDefs = mvarNumPropDefs + 1
                        mvarPropDefString(mvarNumPropDefs) = "Fixed Compression Ratio"
                        ' A fixed compression ratio must be positive. Its units are not checked.
                        If DesignFlowHead <= 0 Then
                            retval = False
                            Me.mvarPropDefStatus(mvarNumPropDefs) = 0
                        Else
                            Me.mvarPropDefStatus(mvarNumPropDefs) = 1
                        End If

                End Select

        End Select

        ' A second pass applies to PumpTypes 1 and 2 and depends on PD_FlowrateType. Type 1 needs
        ' a positive speed. Type 2 also needs valid bore, stroke and rod length units, although
        ' their values are not checked. Other values add no entry.
        Select Case Me.PumpType
            Case 1, 2
                Select Case PD_FlowrateType
                    Case 1
                        mvarNumPropDefs = mvarNumPropDefs + 1
                        mvarPropDefString(mvarNumPropDefs) = "Operating Speed"
                        If PD_SpeedRPM <= 0 Then
                            retval = False
                            mvarPropDefStatus(mvarNumPropDefs) = 0
                        Else
                            mvarPropDefStatus(mvarNumPropDefs) = 1
                        End If
                    Case 2
                        mvarNumPropDefs = mvarNumPropDefs + 1
                        mvarPropDefString(mvarNumPropDefs) = "Operating Speed"
                        If PD_SpeedRPM <= 0 Then
                            retval = False
                            mvarPropDefStatus(mvarNumPropDefs) = 0
                        Else
                            mvarPropDefStatus(mvarNumPropDefs) = 1
                        End If
                        mvarNumPropDefs = mvarNumPropDefs + 1
                        mvarPropDefString(mvarNumPropDefs) = "Bore"
                        If (Not UnitsExist(PD_BoreUnits)) Then
                            retval = False
                            mvarPropDefStatus(mvarNumPropDefs) = 0
                        Else
                            mvarPropDefStatus(mvarNumPropDefs) = 1
                        End If
                        mvarNumPropDefs = mvarNumPropDefs + 1
                        mvarPropDefString(mvarNumPropDefs) = "Stroke"
                        If (Not UnitsExist(PD_StrokeUnits)) Then
                            retval = False
                            mvarPropDefStatus(mvarNumPropDefs) = 0
                        Else
                            mvarPropDefStatus(mvarNumPropDefs) = 1
                        End If
                        mvarNumPropDefs = mvarNumPropDefs + 1
                        mvarPropDefString(mvarNumPropDefs) = "Rod Length"
                        If (Not UnitsExist(PD_RodLengthUnits)) Then
                            retval = False
                            mvarPropDefStatus(mvarNumPropDefs) = 0
                        Else
                            mvarPropDefStatus(mvarNumPropDefs) = 1
                        End If
                End Select
        End Select

        ' The submerged data uses a single entry. When heat transfer is modeled, the temperature
        ' result overwrites the pressure result in that entry. So bad pressure units followed by
        ' good temperature units show status 1, while retval stays False.
        If SubmergedPump Then
            mvarNumPropDefs = mvarNumPropDefs + 1
            mvarPropDefString(mvarNumPropDefs) = "Submerged Pump Data"

            'check submerged pump pressure
            If Not UnitsExist(SubmergedPumpPressureUnits) Then
                retval = False
                Me.mvarPropDefStatus(mvarNumPropDefs) = 0 ' has been set
            Else
                Me.mvarPropDefStatus(mvarNumPropDefs) = 1
            End If


            'check fluid temperature if heat transfer case
            If OUTPUT.IsHeatTransferModeled Then
                If Not UnitsExist(SubmergedPumpTemperatureUnits) Then
                    retval = False
                    Me.mvarPropDefStatus(mvarNumPropDefs) = 0
                Else
                    Me.mvarPropDefStatus(mvarNumPropDefs) = 1
                End If
            End If
        End If

        'check for data set for case of pump tripping, pump speed, or motor speed
        ' only check for those times if the parameters are really being used by looking at the event operator and absolute/relative time
        ' only the time since trip is not considered - have left this case to report no data set.
        ' relative time two, if used as second, still doesn't require data set here, but if tripped, then in relative time two,
        ' then need data set
        Select Case Me.TransientModel
            ' For transient models 1 to 6, an event value needs valid units only when the event is
            ' in use. That means AbsoluteTime is at least 1 or 2, and EventParameterType of that
            ' event's parameter is 2 or less. The first event is labelled "Event Value" when
            ' AbsoluteTime is 1 and "First Event Value" when it is higher.
            Case 1, 2, 3, 4, 5, 6
                If ((Me.AbsoluteTime >= 1) And (PIPEMod.EventParameterType(Me.EventParameter(0)) <= 2)) Then
                    If Me.AbsoluteTime = 1 Then
                        Me.mvarNumPropDefs = Me.mvarNumPropDefs + 1
                        Me.mvarPropDefString(Me.mvarNumPropDefs) = "Event Value"
                    Else
                        Me.mvarNumPropDefs = Me.mvarNumPropDefs + 1
                        Me.mvarPropDefString(Me.mvarNumPropDefs) = "First Event Value"
                    End If
                    If Not UnitsExist(Me.EventValueUnits(0)) Then
                        retval = False
                        Me.mvarPropDefStatus(Me.mvarNumPropDefs) = 0
                    Else
                        Me.mvarPropDefStatus(Me.mvarNumPropDefs) = 1
                    End If
                End If

                If ((Me.AbsoluteTime >= 2) And (PIPEMod.EventParameterType(Me.EventParameter(1)) <= 2)) Then
                    Me.mvarNumPropDefs = Me.mvarNumPropDefs + 1
                    Me.mvarPropDefString(Me.mvarNumPropDefs) = "Second Event Value"
                    If Not UnitsExist(Me.EventValueUnits(1)) Then
                        retval = False
                        Me.mvarPropDefStatus(Me.mvarNumPropDefs) = 0
                    Else
                        Me.mvarPropDefStatus(Me.mvarNumPropDefs) = 1
                    End If
                End If

        End Select

        ' Transient models 1 and 4 need at least one transient data point at fDownIndex.
        If Me.TransientModel = 1 Or Me.TransientModel = 4 Then
            Me.mvarNumPropDefs = Me.mvarNumPropDefs + 1
            Me.mvarPropDefString(Me.mvarNumPropDefs) = "Transient Pump Speed"
            If Me.TransientData(fDownIndex).NumDataPoints <= 0 Then
                retval = False
                Me.mvarPropDefStatus(Me.mvarNumPropDefs) = 0
            Else
                Me.mvarPropDefStatus(Me.mvarNumPropDefs) = 1
            End If
        End If

        ' This block applies only in settling slurry modes. Derate methods 1 and 2 check the
        ' impeller size and then the efficiency derating, while method 3 checks the user factors.
        If WORKMOD.SlurryMode() = slurrymodeEnum.slurrymodeSettling Or WORKMOD.SlurryMode() = slurrymodeEnum.slurrymodeJalbelia Then ' settling slurries
            Select Case Me.SlurryDerateMethod
                Case 1, 2
                    ' user specified impeller link
                    If Me.SlurryDerateImpellerLink = 1 Then
                        mvarNumPropDefs = mvarNumPropDefs + 1
                        mvarPropDefString(mvarNumPropDefs) = "Slurry De-Rating Impeller Size"
                        If Not UnitsExist(Me.SlurryDerateImpellerSizeUnits) Or Me.SlurryDerateImpellerSize = 0 Then
                            retval = False
                            mvarPropDefStatus(mvarNumPropDefs) = 0
                        Else
                            mvarPropDefStatus(mvarNumPropDefs) = 1
                        End If

                        '11-8-16 - must have a user link for map data
                    ElseIf Me.NumConfigs = 0 Then
                        mvarNumPropDefs = mvarNumPropDefs + 1
                        mvarPropDefString(mvarNumPropDefs) = "Slurry De-Rating Impeller Size (Need to Use Add Pump Curve With Multiple Configurations Option)"
                        If Not UnitsExist(Me.SlurryDerateImpellerSizeUnits) Or Me.SlurryDerateImpellerSize = 0 Then
                            retval = False
                            mvarPropDefStatus(mvarNumPropDefs) = 0
                        Else
                            mvarPropDefStatus(mvarNumPropDefs) = 1
                        End If
                    ElseIf Not UnitsExist((Me.mvarPumpConfig(Me.CurrentConfig).ImpellerDiaUnits)) Then
                        mvarNumPropDefs = mvarNumPropDefs + 1
                        mvarPropDefString(mvarNumPropDefs) = "Slurry De-Rating Impeller Size (Need to Use Pump Curve Multiple Configuration Option and Add Impeller Size)"
                        If Not UnitsExist(Me.SlurryDerateImpellerSizeUnits) Or Me.SlurryDerateImpellerSize = 0 Then
                            retval = False
                            mvarPropDefStatus(mvarNumPropDefs) = 0
                        Else
                            mvarPropDefStatus(mvarNumPropDefs) = 1
                        End If
                    End If
                    mvarNumPropDefs = mvarNumPropDefs + 1
                    mvarPropDefString(mvarNumPropDefs) = "Slurry Efficiency De-Rating"

                    ' Derating type 1 needs a value in the range (0, 1]. For example, 0.85 passes,
                    ' while 0 and 1.2 fail. Other types pass without a check.
                    If Me.SlurryEffDeratingType = 1 Then
                        If SlurryEffDeratingValue > 0 And SlurryEffDeratingValue <= 1 Then
                            mvarPropDefStatus(mvarNumPropDefs) = 1
                        Else
                            retval = False
                            mvarPropDefStatus(mvarNumPropDefs) = 0
                        End If
                    Else
                        mvarPropDefStatus(mvarNumPropDefs) = 1
                    End If

                Case 3
                    mvarNumPropDefs = mvarNumPropDefs + 1
                    mvarPropDefString(mvarNumPropDefs) = "User Defined De-Rating Factors"

                    ' The user head and flow factors must be positive, while the efficiency factor
                    ' may be zero.
                    If UserPumpCH <= 0 Or UserPumpCQ <= 0 Or UserPumpCE < 0 Then
                        retval = False
                        mvarPropDefStatus(mvarNumPropDefs) = 0
                    Else
                        mvarPropDefStatus(mvarNumPropDefs) = 1
                    End If

            End Select

        End If

        ' PumpCategory 2 needs at least one takeoff junction reference that is not negative. For
        ' example, upstream -1 with downstream 5 passes, but -1 with -1 fails.
        If Me.PumpCategory = 2 Then
            mvarNumPropDefs = mvarNumPropDefs + 1
            mvarPropDefString(mvarNumPropDefs) = "Suction or Discharge Pump for Bleed/Takeoff Flow"

            If Me.UpstreamJctForTakeoffCalcs < 0 And Me.DownstreamJctForTakeoffCalcs < 0 Then
                retval = False
                mvarPropDefStatus(mvarNumPropDefs) = 0
            Else
                mvarPropDefStatus(mvarNumPropDefs) = 1
            End If
        End If

        JctPropertiesOK = retval

    End Function
End Class
