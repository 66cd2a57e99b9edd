#Region " Imports "
Imports System
Imports System.Math
Imports System.Drawing
Imports Northwoods.Go
Imports AFT.UnitConversion
#End Region

Partial Friend Class CJctCommon
    '-------------------------------------------------------------------------------------------
    'This class is a common underlying engine.  The JctType determines the specific job 
    'subroutines contained within the class and the special cases which call those subroutines
    'as a result.  The calling routine should query SpecificJunctionType to set the
    'specific handle for working with properties or methods that are not common.
    '
    'AddObject method creates a new instance of this class and directs to SpecificJunctionType
    'to add things specific to the new instance.
    '-------------------------------------------------------------------------------------------


#Region "Pipe indexing"
#End Region

#Region "Labeling"

#End Region

#Region "What to show"
#End Region

#Region "Fonts and colors"

#End Region

    'Variables added for multiple cost database functionality 7/5/02

#Region "Design alerts"
#End Region

#Region "Pipe indexing"
#End Region

    ''' <summary>
    ''' Records a cost database description for this junction once only; a description already in
    ''' the list is skipped. Energy cost databases are kept in a separate list.
    ''' </summary>
    Public Sub AddCostDB(ByRef DBDesc As String, Optional ByRef IsEnergyCost As Boolean = False)

        Dim n As Integer
        Dim p As Integer

        '  This subroutine adds the current cost database
        '  utilized to the junction variables

        If Not IsEnergyCost Then
            n = 0
            For p = 1 To mvarNumCostDBsUsed
                If mvarCostDBDesc(p) = DBDesc Then
                    n = p
                    Exit For
                End If
            Next p
            If n = 0 Then
                mvarNumCostDBsUsed = mvarNumCostDBsUsed + 1
                ' The list is 1-based, so element 0 stays unused. The array grows by one slot for
                ' each new description, e.g. a third description gives ReDim to 3.
                ReDim Preserve mvarCostDBDesc(mvarNumCostDBsUsed)
                mvarCostDBDesc(mvarNumCostDBsUsed) = DBDesc
            End If
        Else
            n = 0
            For p = 1 To mvarNumEnergyCostDBsUsed
                If mvarEnergyCostDBDesc(p) = DBDesc Then
                    n = p
                    Exit For
                End If
            Next p
            If n = 0 Then
                mvarNumEnergyCostDBsUsed = mvarNumEnergyCostDBsUsed + 1
                ReDim Preserve mvarEnergyCostDBDesc(mvarNumEnergyCostDBsUsed)
                mvarEnergyCostDBDesc(mvarNumEnergyCostDBsUsed) = DBDesc
            End If
        End If

    End Sub


    ''' <summary>
    ''' Returns rho divided by the curve reference density, e.g. 998 / 1000 = 0.998. When either
    ''' density is zero or negative it returns 1 instead, so there is no division by zero and no
    ''' negative ratio.
    ''' </summary>
    Public Function RefDensityRatio(ByVal rho As Single) As Single

        If (CurveRefDensitySolver <= 0.0!) Or (rho <= 0.0!) Then
            RefDensityRatio = 1.0!
        Else
            RefDensityRatio = rho / CurveRefDensitySolver
        End If

    End Function

    ''' <summary>
    ''' Copy levels: 6 and 8 copy only the internal type object. 9 copies type, number, name and
    ''' cost data. 0 and 1 also rebuild the pipe list. Number is copied only below 3. ModelStatus,
    ''' JctClosedBy and design alerts are copied only below 4. Level 4 keeps this junction's own
    ''' JctType, Defined and SpecialCondition but copies pressure drop data. Position, label,
    ''' visibility, font and image settings are copied only below 5.
    ''' </summary>
    Public Sub CopyMeFrom(ByRef OtherJct As CJctCommon, ByRef CopyLevel As Integer)

        Dim i As Integer
        Dim NumberOfPipesToCopy As Integer
        Dim j As Integer
        Dim ConstraintSetIndex As Integer

        ' In EXE_Mode a failing step is skipped and copying goes on, so LoadFlag is still reset at
        ' the end.
        If EXE_Mode Then On Error Resume Next

        ' LoadFlag is True only while this copy runs. Each early exit and the normal end set it
        ' back to False.
        LoadFlag = True
        Select Case CopyLevel
            'JctType, Number, Name
            Case 6 'LoadType only
                mvarInternalType.CopyJctTypeFrom(OtherJct, CopyLevel)
                LoadFlag = False
                Exit Sub
            Case 8 'LoadType only
                mvarInternalType.CopyJctTypeFrom(OtherJct)
                LoadFlag = False
                Exit Sub
            Case 9 'Stub to remne
                JctType = OtherJct.JctType
                Number = OtherJct.Number
                Name = OtherJct.Name
                CopyCostDataFrom(OtherJct)
                LoadFlag = False
                Exit Sub
        End Select
        With OtherJct
            If CopyLevel <> 4 Then JctType = .JctType
            JctDataAppNum = .JctDataAppNum '5/26/2010
            JctDataVersion = .JctDataVersion '5/26/2010
            If CopyLevel < 3 Then Number = .Number
            Name = .Name
            'The following replaces the line above so that each partner pipe
            'in sets for which one pipe is being added is also added
            If CopyLevel < 2 Then 'There is no need for AddPipe below to redefine partner pipes
                ' Level 0 passes -1 to AddPipe and level 1 passes 0. The pipes are added in the
                ' other junction's order.
                If CopyLevel = 0 Then 'Everything (i.e., it happens when making a copy)
                    j = -1
                Else
                    j = 0
                End If
                RemoveAllPipes()
                ' Type 7 always copies exactly three pipe slots, whatever NumberOfPipes reports.
                If .JctType = 7 Then
                    NumberOfPipesToCopy = 3
                Else
                    NumberOfPipesToCopy = .NumberOfPipes
                End If
                For i = 1 To NumberOfPipesToCopy
                    AddPipe(.PipeNumber(i), j, False)
                Next i
            End If
            If CopyLevel < 5 Then
                CenterX = .CenterX
                CenterY = .CenterY
            End If
            ImageSize = .ImageSize
            IconRotation = .IconRotation
            IconIndex = .IconIndex
            WSLabelColor = .WSLabelColor
            If CopyLevel <> 4 Then Defined = .Defined
            Locked = .Locked
            SecondElevationUsed = .SecondElevationUsed
            Elevation = .Elevation
            ElevationOut = .ElevationOut ''20070806
            ElevationUnits = .ElevationUnits
            ' This must run after SecondElevationUsed and ElevationOut are copied above, or the
            ' copied values would overwrite the reset.
            If CopyLevel = 4 Then
                'Modified for the pipe parameters (using partner pipes) model update
                If SpecificJunctionType.JctHasPipeValues = True Then
                    SecondElevationUsed = enumTernary.tFalse
                    ElevationOut = 0.0#
                End If
            End If
            XActual = .XActual
            YActual = .YActual
            ZActual = .ZActual
            ActualXYZUnits = .ActualXYZUnits
            DesignFactor = .DesignFactor
            InitialPressureType = .InitialPressureType
            InitialPressure = .InitialPressure
            InitialPressureUnits = .InitialPressureUnits
            InitialTemperature = .InitialTemperature
            InitialTemperatureUnits = .InitialTemperatureUnits
            NumInitialConcentrations = .NumInitialConcentrations
            CustomName = .CustomName
            RawDataFileName = .RawDataFileName
            If CopyLevel <> 4 Then SpecialCondition = .SpecialCondition
            ShowNameNum = .ShowNameNum
            If CopyLevel < 4 Then
                ModelStatus = .ModelStatus
                JctClosedBy = .JctClosedBy
            End If
            If CopyLevel < 5 Then
                WorkspaceID = .WorkspaceID
                LabelX = .LabelX
                LabelY = .LabelY
                CenterX = .CenterX
                CenterY = .CenterY
                VRLabelX = .VRLabelX
                VRLabelY = .VRLabelY
                ShowOnWorkspace = .ShowOnWorkspace
                ShowInModelData = .ShowInModelData
                ShowInOutput = .ShowInOutput
                ShowOnVR = .ShowOnVR
            End If
            Notes = .Notes
            If CopyLevel < 5 Then
                WSLabelDefaultLocation = .WSLabelDefaultLocation
                WSLabelFontname = .WSLabelFontname
                WSLabelFontSize = .WSLabelFontSize
                WSLabelFontBold = .WSLabelFontBold
                WSLabelFontItalic = .WSLabelFontItalic
                WSLabelColor = .WSLabelColor
            End If

            'Added for multiple cost data functionality 7/5/02
            CopyCostDataFrom(OtherJct)

            ' Alerts are cleared at every level that reaches here, so levels 4 and above end with
            ' no design alerts.
            ClearAllDesignAlerts()
            If CopyLevel < 4 Then
                For i = 1 To .NumDesignAlerts
                    AddDesignAlert(.DesignAlertSetID(i), .DesignAlertVersion(i), .DesignAlertObjType(i))
                Next i
            End If
            If CopyLevel < 5 Then ImageIndex = .ImageIndex

            If CopyLevel = 4 Then
                CopyPressureDropData(OtherJct)

                'code added 6/24/02
                If (SpecificJunctionType.JctHasRestrictedArea And .SpecificJunctionType.JctHasRestrictedArea) Then
                    SpecificJunctionType.RestrictedArea = .SpecificJunctionType.RestrictedArea
                    SpecificJunctionType.RestrictedAreaUnits = .SpecificJunctionType.RestrictedAreaUnits
                End If

                'set optimization flag for all pipes too
                If (JctOptimizationLevel >= optlevelEnum.enumOptimizeGlobal) And (.JctOptimizationLevel >= optlevelEnum.enumOptimizeGlobal) Then
                    SpecificJunctionType.OptimizeFlag = .SpecificJunctionType.OptimizeFlag
                End If

                If IsAutomatedSizingUsedAny() Then
                    'code added 5/30/03 w/ SCR 815
                    If SpecificJunctionType.JctHasConstraints And .SpecificJunctionType.JctHasConstraints Then
                        For i = 1 To .SpecificJunctionType.NumConstraints
                            'make sure this constraint exists in database
                            ConstraintSetIndex = JctConstraints.GetConstraintSetIndex(.SpecificJunctionType.ConstraintName(i))
                            If ConstraintSetIndex > 0 Then
                                'modified to make sure constraint is appropriate for this junction type 6/8/07
                                If JctConstraints.IsRelevantConstraintSet(JctType, JctConstraints.ConstraintSet(ConstraintSetIndex)) Then
                                    SpecificJunctionType.AddConstraint(.SpecificJunctionType.ConstraintName(i))
                                End If
                            End If
                        Next i
                    End If
                End If
            End If
        End With

        ' The scenario is taken from the current scenario path, not from the other junction.
        ScenarioName = COMPDATA.ScenarioMgr.CurrentPathName '06-1104
        If CopyLevel = 0 Then
            UpdateJctLabel(True)
            OtherJct.UpdateJctLabel(True)
        End If

        'This code needed since pipes are copied in other sub.
        LoadFlag = False
        ' The internal type object is copied last, after LoadFlag is cleared, and without a copy
        ' level.
        mvarInternalType.CopyJctTypeFrom(OtherJct)

        'copy selected state
        Selected = OtherJct.Selected


    End Sub

    ''' <summary>
    ''' Detaches every pipe and resets both pipe arrays to mvarMaxNumPipes empty slots with a count
    ''' of 0.
    ''' </summary>
    Public Sub RemoveAllPipes()

        If EXE_Mode Then On Error Resume Next
        Dim i As Integer
        Dim Junk As Integer

        ' Types 7 and 27 use three fixed slots in which 0 marks an empty slot, so only nonzero
        ' slots are removed.
        If JctType = 7 Or JctType = 27 Then
            For i = 1 To 3
                If mvarPipeNumber(i) <> 0 Then
                    Junk = RemovePipe(mvarPipeNumber(i))
                End If
            Next i
        Else
            ' Always removes the last pipe. RemovePipe must lower mvarNumberOfPipes on each call
            ' or this loop never ends. A count of zero or less skips the loop.
            Do Until mvarNumberOfPipes <= 0
                Junk = RemovePipe(mvarPipeNumber(mvarNumberOfPipes))
            Loop
        End If
        ' ReDim without Preserve leaves every slot at 0, including the fixed slots of types 7 and
        ' 27.
        ReDim mvarPipeNumber(mvarMaxNumPipes)
        ReDim mvarPipeIndex(mvarMaxNumPipes)
        mvarNumberOfPipes = 0

    End Sub

#Region "Pipe indexing"
#End Region

    'Added to make sure that junctions don't access the wrong specific type object after misc. addtype functions call objcreate

    ''' <summary>
    ''' Copies the loss model (loss type and value, loss curve and base area) from OtherJct when both
    ''' junction types carry one (CJctLossBase); otherwise nothing is copied.
    ''' </summary>
    Private Sub CopyPressureDropData(ByRef OtherJct As CJctCommon)
        Dim ThisLoss As CJctLossBase
        Dim OtherLoss As CJctLossBase
        Dim i As Integer

        If EXE_Mode Then On Error Resume Next

        ThisLoss = TryCast(SpecificJunctionType, CJctLossBase)
        OtherLoss = TryCast(OtherJct.SpecificJunctionType, CJctLossBase)
        If ThisLoss Is Nothing Or OtherLoss Is Nothing Then Exit Sub

        ThisLoss.LossType = OtherLoss.LossType
        ThisLoss.LossValueUser = OtherLoss.LossValueUser
        ThisLoss.BaseAreaType = OtherLoss.BaseAreaType
        ThisLoss.BaseAreaUnits = OtherLoss.BaseAreaUnits
        ThisLoss.BaseAreaValue = OtherLoss.BaseAreaValue
        ThisLoss.CurveFitType = OtherLoss.CurveFitType
        ThisLoss.NumCurveFitConsts = OtherLoss.NumCurveFitConsts
        For i = 0 To OtherLoss.NumCurveFitConsts - 1
            ThisLoss.CurveFitConstant(i) = OtherLoss.CurveFitConstant(i)
        Next i
        ThisLoss.MaxGraphX = OtherLoss.MaxGraphX
        ThisLoss.FlowType = OtherLoss.FlowType
        ThisLoss.FlowUnits = OtherLoss.FlowUnits
        ThisLoss.PressureType = OtherLoss.PressureType
        ThisLoss.PressureUnits = OtherLoss.PressureUnits
    End Sub

End Class
