' Copies chosen properties from a source junction onto this junction, using a grid in which each
' row's RowData names one property and a checkbox in column 1 marks whether that property is
' copied. A first scan of the grid checks whether the custom-name row is ticked; if it is, this
' junction is linked to the source's custom component before anything else is copied. The error
' array is then cleared, and every ticked row is applied in grid order. Several rows follow a mode
' (overwrite, add, append, remove and so on) read from the matching global-edit combo text. When
' the grid is not the common-data grid, type-specific copying is handed to the internal type
' object. The result is True when errors were found, so True means failure.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports System.Math
Imports C1.Win.C1FlexGrid.Classic
Imports VB = Microsoft.VisualBasic

Partial Friend Class CJctCommon

    '********************************************************************************************************
    'Common copy code
    '********************************************************************************************************

    Public Function CopyDataFromGrid(ByRef SourceJct As CJctCommon, ByRef GEGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, Optional ByRef GlobalJctChangeType As Integer = 1) As Boolean

        ' Holds the source pump's current configuration while the custom component is linked, so
        ' that it can be put back afterwards.
        Dim j As Integer
        Dim JctCustomIndex As Integer
        ' Only element 1 is used. It holds this junction's index and is passed to UpdateCustomJcts
        ' with a count of 1.
        Dim CustomNum(1) As Integer
        ' CustomErrorsFound is the function's return value. It becomes True only through the
        ' max-cost material group check or through a True result from the type-specific copy.
        Dim CustomUsed, CustomErrorsFound As Boolean
        Dim rv As Boolean
        ' CommandIndex is reused as the 1-based index into design alert, cost DB and cost
        ' multiplier lists in the different cases below.
        Dim i, CommandIndex, DesignAlertIndex As Integer
        Dim OK As Boolean
        ' DBIndex walks the source junction's cost DB lists. WkspMatch receives this junction's
        ' position in a workspace group, where a value of 0 or less means it is not a member.
        Dim DBIndex, WkspMatch As Integer
        Dim ErrorMessage As String

        'Allow the program to continue even if error occurs
        If EXE_Mode Then On Error Resume Next

        'Initialize the error code to no error
        CustomErrorsFound = False

        ' Set True only when the custom-name row is present and ticked, and only then is the
        ' custom linking below done.
        CustomUsed = False

        'See if custom components are used in grid
        For i = 0 To GEGrid.Rows - 1

            ' Rows are matched by RowData, not by position, so the grid's row order does not
            ' affect which property a row stands for.
            Select Case GEGrid.RowData(i)
                Case CJctCommon.jctcomlistItems.jctcomlistCustomName
                    If GEGrid.Cell(CellPropertySettings.flexcpChecked, i, 1) = CellCheckedSettings.flexChecked Then
                        CustomUsed = True
                    End If
                    ' The loop leaves at the first custom-name row whether or not it is ticked, so
                    ' any later row with the same RowData is ignored by this scan.
                    Exit For
            End Select

        Next i


        'If component is custom, set linking with routines in CustomData and get custom data from Access
        If CustomUsed Then
            ' Only pump sources have a configuration to save. For other types j stays 0, and the
            ' restore below is skipped for them as well.
            If SourceJct.JctType = CompDataJctIndices.JctType_Pump Then
                j = SourceJct.JPump.CurrentConfig
            End If
            ' This junction's index, found from its number tag, is the one entry handed to the
            ' custom update.
            CustomNum(1) = WORKMOD.JctIndexFromTag(mvarNumber)
            ' The component index is looked up by the source's custom name, and this junction
            ' takes that same name before the update runs.
            JctCustomIndex = CUSTOM.GetCustomCompIndex(SourceJct.CustomName)
            Me.CustomName = SourceJct.CustomName
            CUSTOM.UpdateCustomJcts(JctCustomIndex, 1, CustomNum, False, False)
            If SourceJct.JctType = CompDataJctIndices.JctType_Pump Then
                ' The saved configuration is restored only when it is still within the source
                ' pump's configuration count, so an index past the end is never assigned.
                If j <= SourceJct.JPump.NumConfigs Then
                    SourceJct.JPump.CurrentConfig = j
                End If
            End If
        End If
        'End of Check for custom data ************************************************************

        'Code to clear error array and error variables
        Call ClearErrorArray()

        ' Inside this block, dotted members read from SourceJct, while unqualified members and
        ' calls act on this junction. Any errors added to the error array from here on belong to
        ' this copy only, because the array was just cleared.
        With SourceJct
            For i = 0 To GEGrid.Rows - 1
                ' Rows are applied top to bottom. Where two rows touch the same field
                ' (ElevationUnits, ElevationOut, ServiceUnits), the later row's result stands.
                If GEGrid.Cell(CellPropertySettings.flexcpChecked, i, 1) = CellCheckedSettings.flexChecked Then
                    Select Case GEGrid.RowData(i)
                        Case CJctCommon.jctcomlistItems.jctcomlistName
                            Me.Name = .Name
                        Case CJctCommon.jctcomlistItems.jctcomlistCustomName
                            Me.CustomName = .CustomName
                            CustomUsed = True
                        Case CJctCommon.jctcomlistItems.jctcomlistShow
                            ' Index 1 of IsTextShownOnWksp is the number flag and index 2 is the
                            ' name flag. Both are copied straight onto this junction before
                            ' ShowNameNum is adjusted.
                            Me.IsNumberShown = .IsTextShownOnWksp(1)
                            Me.IsNameShown = .IsTextShownOnWksp(2)
                            ' Overwrite copies the whole ShowNameNum value. Add and Remove only
                            ' change bit 1 (number) and bit 2 (name), and only for the items the
                            ' source shows; all other bits keep their values.
                            If GetGEJctGridComboListEnum(geJctShowOnWorkspaceComboText) = geJctGridComboListEnum.geJctShowOverwrite Then
                                Me.ShowNameNum = .ShowNameNum
                            ElseIf GetGEJctGridComboListEnum(geJctShowOnWorkspaceComboText) = geJctGridComboListEnum.geJctShowAdd Then
                                If Me.IsNumberShown Then
                                    PutBit(1, 1, Me.ShowNameNum)
                                End If
                                If Me.IsNameShown Then
                                    PutBit(1, 2, Me.ShowNameNum)
                                End If
                            ElseIf GetGEJctGridComboListEnum(geJctShowOnWorkspaceComboText) = geJctGridComboListEnum.geJctShowRemove Then
                                ' In Remove mode, the bits cleared are those the source shows,
                                ' because IsNumberShown and IsNameShown were just set from the
                                ' source.
                                If Me.IsNumberShown Then
                                    PutBit(0, 1, Me.ShowNameNum)
                                End If
                                If Me.IsNameShown Then
                                    PutBit(0, 2, Me.ShowNameNum)
                                End If
                            End If
                            'Modified below for unit conversions
                        Case CJctCommon.jctcomlistItems.jctcomlistElevation
                            ' Elevation and its units are copied together, so the value is never
                            ' read against the target's old units. Trim drops padding so that
                            ' later unit comparisons match.
                            Me.Elevation = .Elevation
                            Me.ElevationUnits = .ElevationUnits.Trim
                        Case CJctCommon.jctcomlistItems.jctcomlistElevationOut
                            'Skip these elevations if a dummy junction
                            If SourceJct.JctType = CompDataJctIndices.JctType_Dummy Then
                            Else
                                ' The outlet elevation is copied without unit conversion. The
                                ' check below only warns about a mismatch and does not undo the
                                ' copy.
                                Me.SecondElevationUsed = .SecondElevationUsed
                                Me.ElevationOut = .ElevationOut
                                ' The comparison uses this junction's current units. If the
                                ' elevation row came earlier and was ticked, the units already
                                ' match the source and no message appears.
                                If Me.mvarElevationUnits <> .ElevationUnits.Trim Then
                                    ErrorMessage = "There is an inconsistent units for the outlet elevation at junction J" & ToSTR(Me.Number)
                                    ShowMessage(ErrorMessage, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
                                End If
                            End If
                        ' This row sets the outlet elevation to this junction's own current
                        ' Elevation, not to the source's outlet elevation. It equals the source's
                        ' elevation only if the elevation row was applied earlier.
                        Case CJctCommon.jctcomlistItems.jctcomlistUseInElev
                            'Skip these elevations if a dummy junction
                            If SourceJct.JctType = CompDataJctIndices.JctType_Dummy Then
                            Else
                                Me.SecondElevationUsed = .SecondElevationUsed
                                Me.ElevationOut = Me.Elevation
                            End If
                        Case CJctCommon.jctcomlistItems.jctcomlistDesignFactor
                            ' The change type comes from the caller, with a default of 1. Mode 0
                            ' skips targets that are pumps, modes 1 and 2 always copy, and any
                            ' other value copies nothing.
                            Select Case GlobalJctChangeType
                                Case 0
                                    If Me.JctType <> COMPDATA.CompDataJctIndices.JctType_Pump Then Me.DesignFactor = .DesignFactor
                                Case 1
                                    Me.DesignFactor = .DesignFactor
                                Case 2
                                    Me.DesignFactor = .DesignFactor
                            End Select
                        ' A dummy or riser source copies nothing here. Overwrite copies the type,
                        ' the value and the units. SpecifiedOnes fills in the value and units only
                        ' when this junction has no units yet, and leaves InitialPressureType
                        ' unchanged.
                        Case CJctCommon.jctcomlistItems.jctcomlistInitialPressure
                            'Skip these elevations if a dummy or riser junction
                            If SourceJct.JctType = CompDataJctIndices.JctType_Dummy Or SourceJct.JctType = CompDataJctIndices.JctType_Riser Then
                            ElseIf GetGEJctGridComboListEnum(geJctInitialPressureComboText) = geJctGridComboListEnum.geJctInitialPressureOverwrite Then
                                Me.InitialPressureType = .InitialPressureType
                                Me.InitialPressure = .InitialPressure
                                Me.InitialPressureUnits = .InitialPressureUnits.Trim
                            ElseIf GetGEJctGridComboListEnum(geJctInitialPressureComboText) = geJctGridComboListEnum.geJctInitialPressureSpecifiedOnes Then
                                If Not UnitsExist(Me.InitialPressureUnits) Then
                                    Me.InitialPressure = .InitialPressure
                                    Me.InitialPressureUnits = .InitialPressureUnits.Trim
                                End If
                            End If
                        ' Works the same way as the initial pressure row: a dummy or riser source
                        ' copies nothing, Overwrite always copies, and SpecifiedOnes copies only
                        ' when this junction's temperature units are not yet set.
                        Case CJctCommon.jctcomlistItems.jctcomlistInitialTemp
                            'Skip these elevations if a dummy or riser junction
                            If SourceJct.JctType = CompDataJctIndices.JctType_Dummy Or SourceJct.JctType = CompDataJctIndices.JctType_Riser Then
                            ElseIf GetGEJctGridComboListEnum(geJctInitialTemperatureComboText) = geJctGridComboListEnum.geJctInitialTemperatureOverwrite Then
                                Me.InitialTemperature = .InitialTemperature
                                Me.InitialTemperatureUnits = .InitialTemperatureUnits.Trim
                            ElseIf GetGEJctGridComboListEnum(geJctInitialTemperatureComboText) = geJctGridComboListEnum.geJctInitialTemperatureSpecifiedOnes Then
                                If Not UnitsExist(Me.InitialTemperatureUnits) Then
                                    Me.InitialTemperature = .InitialTemperature
                                    Me.InitialTemperatureUnits = .InitialTemperatureUnits.Trim
                                End If
                            End If
                        Case CJctCommon.jctcomlistItems.jctcomlistIcon
                            Dim oldIconIndex As Integer = .IconIndex
                            ' The icon index is always copied. The image is rebuilt only when this
                            ' junction's own ImageIndex is positive; otherwise the color and
                            ' rotation are left as they were.
                            Me.IconIndex = .IconIndex
                            If ImageIndex > 0 Then
                                Dim tempColor As System.Drawing.Color = SourceJct.WSLabelColor
                                ' An empty label color or a negative icon index falls back to the
                                ' toolbox defaults for the source's junction type. For example,
                                ' with IconIndex -1 the user's default icon for that type is
                                ' drawn.
                                If tempColor.IsEmpty Then tempColor = COMPDATA.ToolboxData(SourceJct.JctType).UserDefaultColor
                                Dim tempIconIndex As Integer = SourceJct.IconIndex 'Was .IconIndex but caused problems - also should be source (SourceJct)
                                If tempIconIndex < 0 Then tempIconIndex = COMPDATA.ToolboxData(SourceJct.JctType).UserDefaultIcon
                                ' The workspace image is built from the source's type, icon,
                                ' rotation and color. It is drawn without changing this junction's
                                ' JctType.
                                GoJunction.Image.Image = JUNCTION.GetJunctionIcon(SourceJct.JctType, tempIconIndex, _
                                    .IconRotation, tempColor, False)
                                ' The index, color and rotation are assigned after the image is
                                ' drawn, so this junction's stored values match what was drawn.
                                ' The stored IconIndex is the source's raw value and may still be
                                ' negative.
                                Me.IconIndex = SourceJct.IconIndex 'Was .IconIndex but caused problems - also should be source (SourceJct)
                                Me.WSLabelColor = SourceJct.WSLabelColor 'This was not needed before because it was not assigned in UpdateComponentDataFromGrid but rather WSLabelColor was assigned this when IconIndex was set to index of icon
                                Me.IconRotation = SourceJct.IconRotation 'This was not needed before because it was not assigned in UpdateComponentDataFromGrid but rather IconRotation was assigned this when IconIndex was set to index of icon
                            End If

                        Case CJctCommon.jctcomlistItems.jctcomlistIconSize
                            Me.ImageSize = .ImageSize
                        Case CJctCommon.jctcomlistItems.jctcomlistNotes
                            ' Overwrite replaces the notes. Append joins the two notes with a
                            ' blank line between them, then passes the result through
                            ' RemoveNotesCRLF; if this junction's notes are empty, it simply takes
                            ' the source's notes. Any other mode only writes a log entry.
                            If GetGEJctGridComboListEnum(geJctNotesComboText) = geJctGridComboListEnum.geJctNotesOverwrite Then
                                Me.Notes = .Notes
                            ElseIf GetGEJctGridComboListEnum(geJctNotesComboText) = geJctGridComboListEnum.geJctNotesAppend Then
                                If Not EmptyString(Me.Notes) Then
                                    Me.Notes = RemoveNotesCRLF(System.String.Concat(Me.Notes, vbCrLf & vbCrLf, .Notes), "", True)
                                Else
                                    Me.Notes = .Notes
                                End If
                            Else
                                WriteLog()
                            End If
                        Case CJctCommon.jctcomlistItems.jctcomlistSpecialCondition
                            Me.SpecialCondition = .SpecialCondition
                        Case CJctCommon.jctcomlistItems.jctcomlistDesignAlert
                            If GetGEJctGridComboListEnum(geJctDesignLimitsComboText) = geJctGridComboListEnum.geJctDesignLimitsOverwrite Then
                                ' Overwrite clears all of this junction's design alerts, then adds
                                ' each source alert in order, from 1 to NumDesignAlerts, with its
                                ' set ID and version.
                                ClearAllDesignAlerts()
                                For CommandIndex = 1 To .NumDesignAlerts
                                    AddDesignAlert(.DesignAlertSetID(CommandIndex), .DesignAlertVersion(CommandIndex), COMPDATA.objtypesEnum.objtypeJct)
                                Next CommandIndex
                            ElseIf GetGEJctGridComboListEnum(geJctDesignLimitsComboText) = geJctGridComboListEnum.geJctDesignLimitsAddNew Then
                                ' AddNew adds a source alert only when GetDesignAlertIndexInObject
                                ' returns 0 for its set ID, so alerts already on this junction are
                                ' neither duplicated nor changed to the source's version.
                                For CommandIndex = 1 To .NumDesignAlerts
                                    If GetDesignAlertIndexInObject(.DesignAlertSetID(CommandIndex)) = 0 Then
                                        AddDesignAlert(.DesignAlertSetID(CommandIndex), .DesignAlertVersion(CommandIndex), COMPDATA.objtypesEnum.objtypeJct)
                                    End If
                                Next CommandIndex
                            ElseIf GetGEJctGridComboListEnum(geJctDesignLimitsComboText) = geJctGridComboListEnum.geJctDesignLimitsNoChange Then
                            ElseIf GetGEJctGridComboListEnum(geJctDesignLimitsComboText) = geJctGridComboListEnum.geJctDesignLimitsDelete Then
                                ' Delete removes from this junction every alert whose set ID the
                                ' source also has; IDs the source lacks are kept. An unknown mode
                                ' falls through to WriteLog.
                                For CommandIndex = 1 To .NumDesignAlerts
                                    DesignAlertIndex = GetDesignAlertIndexInObject(.DesignAlertSetID(CommandIndex))
                                    If DesignAlertIndex > 0 Then
                                        RemoveDesignAlert(.DesignAlertSetID(CommandIndex))
                                    End If
                                Next CommandIndex
                            Else
                                WriteLog()
                            End If

                        Case CJctCommon.jctcomlistItems.jctcomlistCostDBsUsed
                            ' The Boolean argument picks the list: False is the general cost DB
                            ' list, and True, used in the energy case below, is the energy list.
                            ' Overwrite clears the list and then adds every source description.
                            If GetGEJctGridComboListEnum(geJctCostDBComboText) = geJctGridComboListEnum.geJctCostDBCompleteListOverwrite Then
                                ClearAllCostDBs(False)
                                For CommandIndex = 1 To .NumCostDBsUsed
                                    AddCostDB(.CostDBDesc(CommandIndex), False)
                                Next CommandIndex
                            ElseIf GetGEJctGridComboListEnum(geJctCostDBComboText) = geJctGridComboListEnum.geJctCostDBCompleteListAdd Then
                                ' Add mode does a linear search of this junction's list for each
                                ' source description and adds only those not found. For example,
                                ' with a target list (A, B) and a source list (B, C), only C is
                                ' added.
                                For DBIndex = 1 To .NumCostDBsUsed
                                    OK = False
                                    For CommandIndex = 1 To NumCostDBsUsed
                                        If CostDBDesc(CommandIndex) = .CostDBDesc(DBIndex) Then
                                            OK = True
                                            Exit For
                                        End If
                                    Next CommandIndex
                                    If Not OK Then AddCostDB(.CostDBDesc(DBIndex), False)
                                Next DBIndex
                            ElseIf GetGEJctGridComboListEnum(geJctCostDBComboText) = geJctGridComboListEnum.geJctCostDBCompleteListRemove Then
                                ' Remove mode deletes each source description that this junction
                                ' also lists. The loop exits right after a removal, so it does not
                                ' go on scanning a list that has just shrunk. A mode matching none
                                ' of the three branches changes nothing.
                                For DBIndex = 1 To .NumCostDBsUsed
                                    For CommandIndex = 1 To NumCostDBsUsed
                                        If CostDBDesc(CommandIndex) = .CostDBDesc(DBIndex) Then
                                            RemoveCostDB(.CostDBDesc(DBIndex), False)
                                            Exit For
                                        End If
                                    Next CommandIndex
                                Next DBIndex
                            End If
                        ' Uses the same three modes as the general cost DB row, but on the energy
                        ' cost DB list. The True argument selects that list in ClearAllCostDBs,
                        ' AddCostDB and RemoveCostDB.
                        Case CJctCommon.jctcomlistItems.jctcomlistEnergyCostDBsUsed
                            If GetGEJctGridComboListEnum(geJctEnergyCostDBComboText) = geJctGridComboListEnum.geJctCostDBCompleteListOverwrite Then
                                ClearAllCostDBs(True)
                                For CommandIndex = 1 To .NumEnergyCostDBsUsed
                                    AddCostDB(.EnergyCostDBDesc(CommandIndex), True)
                                Next CommandIndex
                            ElseIf GetGEJctGridComboListEnum(geJctEnergyCostDBComboText) = geJctGridComboListEnum.geJctCostDBCompleteListAdd Then
                                For DBIndex = 1 To .NumEnergyCostDBsUsed
                                    OK = False
                                    For CommandIndex = 1 To NumEnergyCostDBsUsed
                                        If EnergyCostDBDesc(CommandIndex) = .EnergyCostDBDesc(DBIndex) Then
                                            OK = True
                                            Exit For
                                        End If
                                    Next CommandIndex
                                    If Not OK Then AddCostDB(.EnergyCostDBDesc(DBIndex), True)
                                Next DBIndex
                            ElseIf GetGEJctGridComboListEnum(geJctEnergyCostDBComboText) = geJctGridComboListEnum.geJctCostDBCompleteListRemove Then
                                For DBIndex = 1 To .NumEnergyCostDBsUsed
                                    For CommandIndex = 1 To NumEnergyCostDBsUsed
                                        If EnergyCostDBDesc(CommandIndex) = .EnergyCostDBDesc(DBIndex) Then
                                            RemoveCostDB(.EnergyCostDBDesc(DBIndex), True)
                                            Exit For
                                        End If
                                    Next CommandIndex
                                Next DBIndex
                            End If
                        ' All cost multiplier types share one units field. So before adopting the
                        ' source's units, every multiplier on this junction is restated, not just
                        ' the material one. For example, a value of 4 with a to-decimal factor of
                        ' 0.5 and a from-decimal factor of 3 becomes 6.
                        Case CJctCommon.jctcomlistItems.jctcomlistCostMultMaterial
                            'Modified to work with unit conversions
                            Dim CostMult As Single

                            'Convert cost multiplier
                            If .CostMultUnits <> Me.mvarCostMultUnits Then
                                For CommandIndex = 1 To Me.mvarNumCostMults
                                    ' Now we need to convert the Cost Multiplier to the other units
                                    'Multiply the old value by the current (old) conversion factor and divide by the new conversion factor
                                    CostMult = GetCostMult(Me.mvarCostMultType(CommandIndex))
                                    SetCostMult(Me.mvarCostMultType(CommandIndex), CostMult * UNITS.Convert_To_Decimal(Me.mvarCostMultUnits) * UNITS.Convert_From_decimal(.CostMultUnits))
                                Next CommandIndex
                                ' The units are switched only after all multipliers have been
                                ' converted, because the loop above reads the old units on every
                                ' pass.
                                Me.mvarCostMultUnits = .CostMultUnits
                            End If
                            ' Once the units match, only the multiplier whose type is material is
                            ' taken from the source. This junction's other types keep their
                            ' converted values. Types this junction lacks are never copied.
                            For CommandIndex = 1 To Me.mvarNumCostMults
                                If Me.mvarCostMultType(CommandIndex) = optobjCostTypeEnum.optobjCostTypeMaterial Then
                                    SetCostMult(Me.mvarCostMultType(CommandIndex), .GetCostMult(Me.mvarCostMultType(CommandIndex)))
                                End If
                            Next CommandIndex
                        ' Follows the material row's steps: first convert all multipliers to the
                        ' source's units, then copy only the installation-type multiplier from the
                        ' source.
                        Case CJctCommon.jctcomlistItems.jctcomlistCostMultInstallation
                            'Modified to work with unit conversions
                            Dim CostMult As Single

                            'Convert cost multiplier
                            If .CostMultUnits <> Me.mvarCostMultUnits Then
                                For CommandIndex = 1 To Me.mvarNumCostMults
                                    ' Now we need to convert the Cost Multiplier to the other units
                                    'Multiply the old value by the current (old) conversion factor and divide by the new conversion factor
                                    CostMult = GetCostMult(Me.mvarCostMultType(CommandIndex))
                                    SetCostMult(Me.mvarCostMultType(CommandIndex), CostMult * UNITS.Convert_To_Decimal(Me.mvarCostMultUnits) * UNITS.Convert_From_decimal(.CostMultUnits))
                                Next CommandIndex
                                Me.mvarCostMultUnits = .CostMultUnits
                            End If
                            For CommandIndex = 1 To Me.mvarNumCostMults
                                If Me.mvarCostMultType(CommandIndex) = optobjCostTypeEnum.optobjCostTypeInstallation Then
                                    SetCostMult(Me.mvarCostMultType(CommandIndex), .GetCostMult(Me.mvarCostMultType(CommandIndex)))
                                End If
                            Next CommandIndex
                        ' Converts all multipliers to the source's units, then copies only the
                        ' maintenance-type multiplier.
                        Case CJctCommon.jctcomlistItems.jctcomlistCostMultMaintenance
                            'Modified to work with unit conversions
                            Dim CostMult As Single

                            'Convert cost multiplier
                            If .CostMultUnits <> Me.mvarCostMultUnits Then
                                For CommandIndex = 1 To Me.mvarNumCostMults
                                    ' Now we need to convert the Cost Multiplier to the other units
                                    'Multiply the old value by the current (old) conversion factor and divide by the new conversion factor
                                    CostMult = GetCostMult(Me.mvarCostMultType(CommandIndex))
                                    SetCostMult(Me.mvarCostMultType(CommandIndex), CostMult * UNITS.Convert_To_Decimal(Me.mvarCostMultUnits) * UNITS.Convert_From_decimal(.CostMultUnits))
                                Next CommandIndex
                                Me.mvarCostMultUnits = .CostMultUnits
                            End If
                            For CommandIndex = 1 To Me.mvarNumCostMults
                                If Me.mvarCostMultType(CommandIndex) = optobjCostTypeEnum.optobjCostTypeMaintenance Then
                                    SetCostMult(Me.mvarCostMultType(CommandIndex), .GetCostMult(Me.mvarCostMultType(CommandIndex)))
                                End If
                            Next CommandIndex
                        ' Converts all multipliers to the source's units, then copies only the
                        ' operation-type multiplier.
                        Case CJctCommon.jctcomlistItems.jctcomlistCostMultOperation
                            'Modified to work with unit conversions
                            Dim CostMult As Single

                            'Convert cost multiplier
                            If .CostMultUnits <> Me.mvarCostMultUnits Then
                                For CommandIndex = 1 To Me.mvarNumCostMults
                                    ' Now we need to convert the Cost Multiplier to the other units
                                    'Multiply the old value by the current (old) conversion factor and divide by the new conversion factor
                                    CostMult = GetCostMult(Me.mvarCostMultType(CommandIndex))
                                    SetCostMult(Me.mvarCostMultType(CommandIndex), CostMult * UNITS.Convert_To_Decimal(Me.mvarCostMultUnits) * UNITS.Convert_From_decimal(.CostMultUnits))
                                Next CommandIndex
                                Me.mvarCostMultUnits = .CostMultUnits
                            End If
                            For CommandIndex = 1 To Me.mvarNumCostMults
                                If Me.mvarCostMultType(CommandIndex) = optobjCostTypeEnum.optobjCostTypeOperation Then
                                    SetCostMult(Me.mvarCostMultType(CommandIndex), .GetCostMult(Me.mvarCostMultType(CommandIndex)))
                                End If
                            Next CommandIndex
                        Case CJctCommon.jctcomlistItems.jctcomlistMaxGroupMaterial
                            ' The group name comes from the source, but the group type depends on
                            ' this junction's type: pump and control valve each have their own
                            ' material group type. Any other type gets group number 0.
                            Dim GroupNum As Integer
                            Select Case Me.JctType
                                Case CompDataJctIndices.JctType_Pump
                                    GroupNum = WkspGroups.GetGroupNameIndex(.GetMaxCostGroup(optobjCostTypeEnum.optobjCostTypeMaterial), CGroup.grouptypeEnum.grouptypeMaxCostPumpMaterial)
                                Case CompDataJctIndices.JctType_ControlValve
                                    GroupNum = WkspGroups.GetGroupNameIndex(.GetMaxCostGroup(optobjCostTypeEnum.optobjCostTypeMaterial), CGroup.grouptypeEnum.grouptypeMaxCostCVMaterial)
                                Case Else
                                    GroupNum = 0
                            End Select
                            ' The group is assigned only if this junction is already a member of
                            ' the named group. Otherwise the failure is recorded in the error
                            ' array, and the function returns True.
                            WkspMatch = WkspGroups.GetObjIndexInGroup(GroupNum, COMPDATA.objtypesEnum.objtypeJct, Me.JctIndex, False, True)
                            If WkspMatch > 0 Then
                                SetMaxCostGroup(optobjCostTypeEnum.optobjCostTypeMaterial, .GetMaxCostGroup(optobjCostTypeEnum.optobjCostTypeMaterial))
                            Else
                                mvarErrorString = "Junction " & ToSTR(mvarNumber) & ", error setting Max Cost Group to '" & .GetMaxCostGroup(optobjCostTypeEnum.optobjCostTypeMaterial) & "'. Junction not in specified group."
                                Me.AddStringToErrorArray(mvarErrorString)
                                CustomErrorsFound = True
                            End If
                        Case CJctCommon.jctcomlistItems.jctcomlistMaxGroupInstallation
                            ' Works like the material row with the installation group types. When
                            ' this junction is not in the group, the group is left as it is and
                            ' nothing is added to the error array.
                            Dim GroupNum As Integer
                            Select Case Me.JctType
                                Case CompDataJctIndices.JctType_Pump
                                    GroupNum = WkspGroups.GetGroupNameIndex(.GetMaxCostGroup(optobjCostTypeEnum.optobjCostTypeInstallation), CGroup.grouptypeEnum.grouptypeMaxCostPumpInstall)
                                Case CompDataJctIndices.JctType_ControlValve
                                    GroupNum = WkspGroups.GetGroupNameIndex(.GetMaxCostGroup(optobjCostTypeEnum.optobjCostTypeInstallation), CGroup.grouptypeEnum.grouptypeMaxCostCVInstall)
                                Case Else
                                    GroupNum = 0
                            End Select
                            WkspMatch = WkspGroups.GetObjIndexInGroup(GroupNum, COMPDATA.objtypesEnum.objtypeJct, Me.JctIndex, False, True)
                            If WkspMatch > 0 Then
                                Me.SetMaxCostGroup(optobjCostTypeEnum.optobjCostTypeInstallation, .GetMaxCostGroup(optobjCostTypeEnum.optobjCostTypeInstallation))
                            End If
                        Case CJctCommon.jctcomlistItems.jctcomlistMaxGroupMaintenance
                            ' Works like the installation row with the maintenance group types. A
                            ' junction outside the group keeps its current setting, and no error
                            ' is recorded.
                            Dim GroupNum As Integer
                            Select Case Me.JctType
                                Case CompDataJctIndices.JctType_Pump
                                    GroupNum = WkspGroups.GetGroupNameIndex(.GetMaxCostGroup(optobjCostTypeEnum.optobjCostTypeMaintenance), CGroup.grouptypeEnum.grouptypeMaxCostPumpMaint)
                                Case CompDataJctIndices.JctType_ControlValve
                                    GroupNum = WkspGroups.GetGroupNameIndex(.GetMaxCostGroup(optobjCostTypeEnum.optobjCostTypeMaintenance), CGroup.grouptypeEnum.grouptypeMaxCostCVMaint)
                                Case Else
                                    GroupNum = 0
                            End Select
                            WkspMatch = WkspGroups.GetObjIndexInGroup(GroupNum, COMPDATA.objtypesEnum.objtypeJct, Me.JctIndex, False, True)
                            If WkspMatch > 0 Then
                                Me.SetMaxCostGroup(optobjCostTypeEnum.optobjCostTypeMaintenance, .GetMaxCostGroup(optobjCostTypeEnum.optobjCostTypeMaintenance))
                            End If
                        Case CJctCommon.jctcomlistItems.jctcomlistServiceStart
                            ' When the units differ, this junction's existing ServiceEnd is
                            ' converted into the source's units through seconds, so that start and
                            ' end share one unit. A value of -9999 is left unconverted. For
                            ' example, an end of 2 with a to-seconds factor of 3600 and a
                            ' from-seconds factor of 1/60 becomes 120.
                            If .ServiceUnits <> Me.ServiceUnits Then
                                If Me.ServiceEnd <> -9999 Then
                                    Me.ServiceEnd = Me.ServiceEnd * UNITS.Convert_To_seconds(Me.ServiceUnits) * UNITS.Convert_From_seconds(.ServiceUnits)
                                End If
                            End If
                            Me.ServiceUnits = .ServiceUnits
                            Me.ServiceStart = .ServiceStart
                        Case CJctCommon.jctcomlistItems.jctcomlistServiceEnd
                            ' This mirrors the service-start row. This junction's ServiceStart is
                            ' restated in the source's units (unless it is -9999) before the units
                            ' and the end value are copied.
                            If .ServiceUnits <> Me.ServiceUnits Then
                                If Me.ServiceStart <> -9999 Then
                                    Me.ServiceStart = Me.ServiceStart * UNITS.Convert_To_seconds(Me.ServiceUnits) * UNITS.Convert_From_seconds(.ServiceUnits)
                                End If
                            End If
                            Me.ServiceUnits = .ServiceUnits
                            Me.ServiceEnd = .ServiceEnd
                    End Select
                End If
            Next i
        End With

        ' A grid whose top-left cell reads "Common Data" carries only the common rows handled
        ' above. Any other grid also holds type-specific rows, which the internal type object
        ' applies from the same source and grid.
        If GEGrid.Cell(CellPropertySettings.flexcpText, 0, 0) <> "Common Data" Then
            rv = mvarInternalType.CopyJctTypeDataFromGrid(SourceJct, GEGrid)
            ' A True result from the type-specific copy counts as an error. A False result never
            ' clears an error already found above.
            If rv Then CustomErrorsFound = True
        End If

        ' Returns True if the max-cost material group check or the type-specific copy reported a
        ' problem, and False otherwise.
        Return CustomErrorsFound

    End Function


End Class
