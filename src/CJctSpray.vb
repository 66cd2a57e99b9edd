Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid.Classic
Imports System.Math
Imports DevExpress.XtraEditors

Partial Friend Class CJctSpray

    ''' <summary>
    ''' Per-pipe arrays, read and written here at indexes 1 to NumJctTypePipes. Index 0 is not
    ''' touched by the copy method.
    ''' </summary>
    Private mvarK_In() As Single
    Private mvarK_Out() As Single
    Private mvarElevationDelta() As Single


    Public SprayType As Integer
    Private mvarLossType As Integer
    Public PressureType As Integer
    Public PressureUnits As String
    Public FlowType As Integer
    Public FlowUnits As String
    Public MaxGraphX As Single
    Public CurveFitType As Integer
    Public NumCurveFitConsts As Integer
    ''' <summary>
    ''' Curve fit constants, copied at indexes 0 to NumCurveFitConsts - 1.
    ''' </summary>
    Private mvarCurveFitConstant() As Single
    Public FlowArea As Single
    Public FlowAreaUnits As String
    Public SpargerHoles As Integer
    Public LossValue As Single
    Public ExitPressureType As Integer
    Public ExitPressure As Single
    Public ExitPressureUnits As String
    Public ExitTemperature As Single
    Public ExitTemperatureUnits As String
    Public ElevationDeltaUnits As String
    Public PctDependentValues As Integer
    Private mvarTransientSpecialCondition As Integer
    Public AbsoluteTime As Integer
    Private mvarOptimizeFlag As Integer 'indicates which sprayer will have CdA set by optimizer routine
    Private mvarNumConstraints As Integer
    Private mvarConstraintName() As String
    Public JctCostDBDesc As String

    ''' <summary>
    ''' Set from the source only when the loss type is pipeSprayLinear. For any other loss type, the
    ''' copy method resets it to NoCorrection with units "None".
    ''' </summary>
    Public RefDensityType As GlobalMod.refdensityEnum
    Public RefDensityUserValue As Single
    Public RefDensityUserUnits As String

    Private mvarRestrictedArea As Single
    Private mvarRestrictedAreaUnits As String
    Private mvarNumMDParameters As Integer
    Private mvarMDParameters() As Integer
    Private mvarMDStore As CDynArray


    Public RSpray As Single
    Public IsChoked As Boolean


    Public FlowOut As Double      'calculated flow value (lbm/s)

    Public RestrictedAreaSqFt As Single

    Public JctHasPipeValues As Boolean


    Public JctHasRestrictedArea As Boolean


    Public JctHasConstraints As Boolean


    Public JctHasEvents As Boolean


    Public JctHasCostData As Boolean


    Public JctSupportsSpecialCondition As Boolean


    Public JctSupportsTransientData As Boolean


    Public JctSupportsTransientDataInOutfile As Boolean


    Public JctSupportsReferencePressure As Boolean


    Public JctDirectionalType As Boolean


    Public NumTransientDataTypes As Integer


    Public NumTransientOutput As Integer


    Public JctTypeName As String

    Public JctTypeVerNum As Integer

    Public ParentJctIndex As Integer

    ''' <summary>
    ''' Upper bound of the per-pipe loops in the K factor and elevation copies. It is compared with
    ''' the source's NumberOfPipes to choose a pipe mapping.
    ''' </summary>
    Public NumJctTypePipes As Integer


    Private mvarMaxNumPipes As Integer


    Public NumJctTypePopUpLines As Integer

    Private ListItemData() As Integer

    Public TransientExists As Boolean
    Public ExitPressureSolver As Single
    Public SteadyCdA As Double
    Public ExitFlowrate As Double
    Public LastCdA As Double
    Public StartIndex As Integer
    Public CdASolver As Single
    Public SpargerHolesSolver As Single


    Private mvarStoredLossValueUser As Single 'display units
    Private mvarStoredFlowArea As Single
    Private mvarStoredElevation As Single
    Private mvarStoredSpargerHoles As Single
    Private mvarStoredRestrictedArea As Single

    'propdef variables
    Private mvarNumPropDefs As Integer
    Private mvarPropDefString() As String
    Private mvarPropDefStatus() As Integer
    'data origin variables


    Public Function CopyJctTypeDataFromGrid(ByRef SourceJct As CJctCommon, ByRef GEGrid As C1FlexGridClassic) As Boolean
        'copies jct data from the data grid into the jct
        If EXE_Mode Then On Error Resume Next
        ' Walks every grid row and, for each row whose column 1 checkbox is checked, uses the
        ' row's RowData item to pick which group of spray settings to copy from SourceJct.JSpray
        ' into this junction. In EXE_Mode, On Error Resume Next lets a failing step be skipped and
        ' the loop continue. The result is True only when a transient data set was refused for a
        ' unit mismatch; in that case messages have been added to the parent junction's error
        ' array.
        Dim i As Integer, j As Integer, K As Integer
        Dim SourceSpray As CJctSpray
        Dim FlowAreaDifference As Boolean
        Dim index As Integer
        Dim JctCommon As CJctCommon
        Dim TempIndex As Integer

        ' Defaults to False. Only the two transient-data branches set it to True, so a caller can
        ' tell that error lines were added.
        CopyJctTypeDataFromGrid = False
        For i = 0 To GEGrid.Rows - 1
            If GEGrid.Cell(CellPropertySettings.flexcpChecked, i, 1) = CellCheckedSettings.flexChecked Then
                Select Case GEGrid.RowData(i)
                    ' These four grid items all copy the same whole loss-model block, so checking
                    ' any of them brings over the full loss definition.
                    Case jctspraylistItems.jctsprayLossType, jctspraylistItems.jctsprayLossConstants, jctspraylistItems.jctspraySprinkler, jctspraylistItems.jctsprayRefDensity
                        SourceSpray = SourceJct.JSpray
                        Me.SprayType = SourceSpray.SprayType
                        ' Compares the loss types before the next line overwrites this junction's
                        ' LossType. Reversing the order would always give False.
                        If Me.LossType = SourceSpray.LossType Then
                            FlowAreaDifference = False
                        Else
                            FlowAreaDifference = True
                        End If
                        Me.LossType = SourceSpray.LossType
                        Me.LossValue = SourceSpray.LossValue
                        Me.PressureType = SourceSpray.PressureType
                        Me.FlowType = SourceSpray.FlowType
                        Me.PressureUnits = SourceSpray.PressureUnits
                        Me.FlowUnits = SourceSpray.FlowUnits
                        Me.MaxGraphX = SourceSpray.MaxGraphX
                        ' Changing loss type keeps this junction's FlowArea number but resets its
                        ' units to "None". For example, if the loss types differ, FlowArea stays
                        ' as it was and FlowAreaUnits becomes "None". When the types match, both
                        ' value and units come from the source.
                        If FlowAreaDifference = True Then
                            Me.FlowAreaUnits = "None"
                        Else
                            Me.FlowArea = SourceSpray.FlowArea
                            Me.FlowAreaUnits = SourceSpray.FlowAreaUnits
                        End If
                        ' Sparger hole count travels with the loss block only for the sprinkler
                        ' row. The other three items leave SpargerHoles unchanged.
                        If GEGrid.RowData(i) = jctspraylistItems.jctspraySprinkler Then Me.SpargerHoles = SourceSpray.SpargerHoles
                        Me.CurveFitType = SourceSpray.CurveFitType
                        Me.NumCurveFitConsts = SourceSpray.NumCurveFitConsts
                        ' When NumCurveFitConsts is zero, this loop copies nothing.
                        For j = 0 To Me.NumCurveFitConsts - 1
                            mvarCurveFitConstant(j) = SourceSpray.CurveFitConstant(j)
                        Next j
                        ' LossType already holds the source's value here, so the reference-density
                        ' choice follows the newly copied loss model.
                        Select Case LossType
                            Case GlobalMod.losstypeEnum.pipeSprayLinear
                                Me.RefDensityType = SourceSpray.RefDensityType
                                Me.RefDensityUserValue = SourceSpray.RefDensityUserValue
                                Me.RefDensityUserUnits = SourceSpray.RefDensityUserUnits
                            Case Else
                                Me.RefDensityType = GlobalMod.refdensityEnum.NoCorrection
                                Me.RefDensityUserUnits = "None"
                        End Select
                        SourceSpray = Nothing
                        ' Gets the junction object that owns this spray data through
                        ' ParentJctIndex, so the raw data file reference can be updated on it.
                        JctCommon = JctObj(ParentJctIndex)
                        ' Raw data references change only when the file names differ. The old
                        ' name's reference is removed for the current scenario, the source's name
                        ' is adopted, and a new reference is registered under that name.
                        If JctCommon.RawDataFileName <> SourceJct.RawDataFileName Then
                            If Not EmptyString(JctCommon.RawDataFileName) Then

                                RawDataManager.RemoveRawDataReference(JctCommon.RawDataFileName, JctCommon.Number, ScenarioMgr.CurrentNumber)

                            End If
                            JctCommon.RawDataFileName = SourceJct.RawDataFileName
                            If Not EmptyString(JctCommon.RawDataFileName) Then
                                TempIndex = RawDataManager.AddRawDataReference(JctCommon.RawDataFileName, JctCommon.Number, ScenarioMgr.CurrentNumber, 1)

                                ' A returned index of 0 means the reference was not added, so the
                                ' file name falls back to "None" rather than naming an
                                ' unregistered file.
                                If TempIndex = 0 Then

                                    JctCommon.RawDataFileName = "None"

                                End If

                            End If
                        End If

                        JctCommon = Nothing

                    ' Exit pressure type, value and units are copied as one set so the value is
                    ' read in matching units.
                    Case jctspraylistItems.jctsprayExitPressure
                        Me.ExitPressureType = SourceJct.JSpray.ExitPressureType
                        Me.ExitPressure = SourceJct.JSpray.ExitPressure
                        Me.ExitPressureUnits = SourceJct.JSpray.ExitPressureUnits
                    Case jctspraylistItems.jctsprayExitTemperature
                        Me.ExitTemperature = SourceJct.JSpray.ExitTemperature
                        Me.ExitTemperatureUnits = SourceJct.JSpray.ExitTemperatureUnits
                    ' The flow area row also copies SprayType and SpargerHoles, and it does this
                    ' whatever the loss type. This differs from the loss-model rows, where
                    ' SpargerHoles is copied only for the sprinkler item.
                    Case jctspraylistItems.jctsprayFlowArea
                        Me.SprayType = SourceJct.JSpray.SprayType
                        Me.FlowArea = SourceJct.JSpray.FlowArea
                        Me.FlowAreaUnits = SourceJct.JSpray.FlowAreaUnits
                        Me.SpargerHoles = SourceJct.JSpray.SpargerHoles
                    Case jctspraylistItems.jctsprayKFactors
                        ' When both junctions have the same pipe count, pipe K takes the source's
                        ' pipe K. Otherwise every pipe takes the source's pipe 1. For example,
                        ' with 3 pipes here and 2 on the source, K_In(1), K_In(2) and K_In(3) all
                        ' receive the source's K_In(1), and K_Out follows the same rule.
                        For K = 1 To NumJctTypePipes
                            If NumJctTypePipes = SourceJct.NumberOfPipes Then
                                index = K
                            Else
                                index = 1
                            End If
                            mvarK_In(K) = SourceJct.JSpray.K_In(index)
                            mvarK_Out(K) = SourceJct.JSpray.K_Out(index)
                        Next K
                    Case jctspraylistItems.jctsprayElevDelta
                        ' Uses the same pipe mapping as the K factors. When pipe counts differ,
                        ' every pipe gets the source's first elevation delta. The units are copied
                        ' once after the loop.
                        For K = 1 To NumJctTypePipes
                            If NumJctTypePipes = SourceJct.NumberOfPipes Then
                                index = K
                            Else
                                index = 1
                            End If
                            mvarElevationDelta(K) = SourceJct.JSpray.ElevationDelta(index)
                        Next K
                        ElevationDeltaUnits = SourceJct.JSpray.ElevationDeltaUnits
                    Case jctspraylistItems.jctsprayCdA
                        ' Copies the restricted area value and its units. The units are trimmed of
                        ' surrounding spaces first.
                        Me.RestrictedArea = SourceJct.JSpray.RestrictedArea
                        Me.RestrictedAreaUnits = SourceJct.JSpray.RestrictedAreaUnits.Trim
                    Case jctspraylistItems.jctsprayFirstTransientData
                        ' The first transient set is accepted only if its Y units at index 1 equal
                        ' this junction's FlowAreaUnits or are "Percent". For example, with
                        ' FlowAreaUnits "in2" a source in "ft2" is refused, while "Percent" is
                        ' accepted. A refused set leaves the existing transient data unchanged and
                        ' adds three guidance lines to the parent's error list.
                        If FlowAreaUnits <> SourceJct.JSpray.TransientData(0).YUnits(1) And SourceJct.JSpray.TransientData(0).YUnits(1) <> "Percent" Then

                            JctObj(ParentJctIndex).AddStringToErrorArray("Junction J" & ToSTR(JctObj(ParentJctIndex).Number) & " - New transient data units (" & SourceJct.JSpray.TransientData(0).YUnits(1) & ") do not match original Flow Area units (" & Me.FlowAreaUnits & ").")
                            JctObj(ParentJctIndex).AddStringToErrorArray("  -- Set the transient data units for J" & ToSTR(JctObj(ParentJctIndex).Number) & " by selecting the correct Flow Area units")
                            JctObj(ParentJctIndex).AddStringToErrorArray("  -- on the Loss Model tab, or by applying changes to the J" & ToSTR(JctObj(ParentJctIndex).Number) & " Flow Area.")
                            CopyJctTypeDataFromGrid = True
                        Else
                            ' Clears slot 0 before copying so no earlier points remain.
                            ' PctDependentValues comes along because it goes with the copied data.
                            ClearAllTransientData(0, False)
                            mvarTransientData(0).CopyMeFrom(SourceJct.JSpray.TransientData(0))
                            Me.PctDependentValues = SourceJct.JSpray.PctDependentValues
                        End If

                    ' Same unit check and copy as the first transient set, applied to slot 1. The
                    ' comparison is still made against this junction's FlowAreaUnits.
                    Case jctspraylistItems.jctspraySecondTransientData
                        If FlowAreaUnits <> SourceJct.JSpray.TransientData(1).YUnits(1) And SourceJct.JSpray.TransientData(1).YUnits(1) <> "Percent" Then
                            JctObj(ParentJctIndex).AddStringToErrorArray("Junction J" & ToSTR(JctObj(ParentJctIndex).Number) & " - New transient data units (" & SourceJct.JSpray.TransientData(1).YUnits(1) & ") do not match original Flow Area units (" & Me.FlowAreaUnits & ").")
                            JctObj(ParentJctIndex).AddStringToErrorArray("  -- Set the transient data units for J" & ToSTR(JctObj(ParentJctIndex).Number) & " by selecting the correct Flow Area units")
                            JctObj(ParentJctIndex).AddStringToErrorArray("  -- on the Loss Model tab, or by applying changes to the J" & ToSTR(JctObj(ParentJctIndex).Number) & " Flow Area.")
                            CopyJctTypeDataFromGrid = True
                        Else
                            ' Clears slot 1 and copies the source data into it. PctDependentValues
                            ' is replaced here too, so copying both sets leaves the value from the
                            ' second.
                            ClearAllTransientData(1, False)
                            mvarTransientData(1).CopyMeFrom(SourceJct.JSpray.TransientData(1))
                            Me.PctDependentValues = SourceJct.JSpray.PctDependentValues
                        End If

                    Case jctspraylistItems.jctsprayTransientSpecialCondition
                        TransientSpecialCondition = SourceJct.JSpray.TransientSpecialCondition
                    ' One grid row carries the repeat flags for both transient slots, 0 and 1.
                    Case jctspraylistItems.jctsprayRepeatTransient
                        mvarRepeatTransient(0) = SourceJct.JSpray.RepeatTransient(0)
                        mvarRepeatTransient(1) = SourceJct.JSpray.RepeatTransient(1)
                    Case jctspraylistItems.jctsprayAbsoluteTime
                        AbsoluteTime = SourceJct.JSpray.AbsoluteTime
                    ' Copies all eight fields that define event slot 0 from the source. Copying
                    ' them together keeps parameter, operator, value, units and the two
                    ' location/object pairs consistent.
                    Case jctspraylistItems.jctsprayFirstEvent
                        With SourceJct.JSpray
                            EventParameter(0) = .EventParameter(0)
                            EventOperator(0) = .EventOperator(0)
                            EventValue(0) = .EventValue(0)
                            EventValueUnits(0) = .EventValueUnits(0)
                            EventFirstLocation(0) = .EventFirstLocation(0)
                            EventFirstObject(0) = .EventFirstObject(0)
                            EventSecondLocation(0) = .EventSecondLocation(0)
                            EventSecondObject(0) = .EventSecondObject(0)
                        End With

                    ' Same as the first event but for slot 1. The two event slots are copied
                    ' independently, each by its own grid row.
                    Case jctspraylistItems.jctspraySecondEvent
                        With SourceJct.JSpray
                            EventParameter(1) = .EventParameter(1)
                            EventOperator(1) = .EventOperator(1)
                            EventValue(1) = .EventValue(1)
                            EventValueUnits(1) = .EventValueUnits(1)
                            EventFirstLocation(1) = .EventFirstLocation(1)
                            EventFirstObject(1) = .EventFirstObject(1)
                            EventSecondLocation(1) = .EventSecondLocation(1)
                            EventSecondObject(1) = .EventSecondObject(1)
                        End With
                End Select
            End If
        Next i
    End Function


End Class
