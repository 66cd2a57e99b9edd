' Clears a junction's computed results, fills the common rows of a junction edit grid, and tracks
' which design alert sets are attached to the junction. Attached alerts live in three parallel
' arrays (set ID, version, object type) that use slots 1 to NumDesignAlerts and leave slot 0
' unused. AddDesignAlert, RemoveDesignAlert and ClearAllDesignAlerts resize all three arrays
' together so their upper bound equals the count. UpdateDesignAlertUsage and RestoreDesignAlerts
' change the list only through those add and remove calls, keyed by set ID.
' DesignAlertExists_FathomArrow reads the same list to find a limit value in DesignAlertMgr and
' convert it to fixed units.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic
Partial Friend Class CJctCommon

    ''' <summary>
    ''' Zeroes the general outputs first, then only the accumulators of the sub-object that matches
    ''' the current JctType. Sub-objects of other types keep their values, and a JctType with no
    ''' Case below clears only the general outputs.
    ''' </summary>
    Public Sub ClearOutput()

        Dim i As Integer

        'Clear general outputs
        TransientDataExtrapolated = False
        JctEqnNumber = 0.0#
        OutputPressureStag = 0.0#
        OutputPressureStatic = 0.0#
        OutputTemperatureStatic = 0.0#
        OutputTemperatureStag = 0.0#
        TransientJctPressure = 0.0#
        OutputEnthalpyStag = 0.0#
        OutputRg = 0.0#
        OutputMassFlowAcc = 0.0#
        OutputVolFlowAcc = 0.0#
        OutputMassFlowThruAcc = 0.0#
        OutputVolFlowThruAcc = 0.0#

        'Input not cleared because each time user chooses variable for pipe it should be in the same units as last entry

        'Clear type specific outputs
        Select Case JctType
            Case 10 'check valve
                With JCheckValve
                    .OutputVolFlowAcc = 0.0#
                    .OutputMassFlowAcc = 0.0#
                End With
            Case 9 'control valve
                With JControlValve
                    .OutputVolFlowAcc = 0.0#
                    .OutputMassFlowAcc = 0.0#
                End With
            Case 15 'heat exchanger
                With JHeatExch
                    .OutputVolFlowAcc = 0.0#
                    .OutputMassFlowAcc = 0.0#
                    .OutputEnergyAcc = 0.0#
                End With
            ' The pump clears its four power accumulators as well as the flow ones.
            Case 17 'pump
                With JPump
                    .OutputVolFlowAcc = 0.0#
                    .OutputMassFlowAcc = 0.0#
                    .OutputOverallPowerAcc = 0.0#
                    .OutputIdealPowerAcc = 0.0#
                    .OutputShaftPowerAcc = 0.0#
                    .OutputMotorPowerAcc = 0.0#
                End With
            Case 21 'relief valve
                With JReliefValve
                    .OutputVolFlowAcc = 0.0#
                    .OutputMassFlowAcc = 0.0#
                End With
            Case 8 'valve
                With JValve
                    .OutputVolFlowAcc = 0.0#
                    .OutputMassFlowAcc = 0.0#
                End With
            ' The three way valve has two sets of flow accumulators, suffixed 1 and 2, and both
            ' are reset.
            Case 27 'three way valve
                With JThreeWayValve
                    .OutputVolFlowAcc1 = 0.0#
                    .OutputMassFlowAcc1 = 0.0#
                    .OutputVolFlowAcc2 = 0.0#
                    .OutputMassFlowAcc2 = 0.0#
                End With
        End Select

    End Sub


    '--------------------------------------------------------------------------------------------------
    Public Function FillEditGridJctCommon(ByRef GEGrid As C1FlexGridClassic, ByRef Parent As CJctCommon, Optional ByRef CommonJctData As Boolean = False) As Boolean

        ' Adds the common junction rows to GEGrid. With CommonJctData True, the grid is emptied
        ' first, the Common Data, Design Alerts and Notes sections are added, and the columns are
        ' sized. Otherwise rows are appended to whatever the grid already holds, and the Junction
        ' Icon row is added.
        If GlobalMod.EXE_Mode Then
            ' In EXE_Mode a runtime error moves on to the next statement, so a failing row call
            ' leaves the grid partly filled instead of raising. Outside EXE_Mode, errors reach the
            ' caller.
            On Error Resume Next
        End If
        Dim tstring As String
        Dim err As Boolean
        Dim isUnspe As String = "Unspecified"
        Dim frmlabel As String
        Dim tStr As String
        Dim displayMode As Integer

        '--------------------------------------------------------------------------------------------------
        If CommonJctData = True Then

            ' Only common mode empties the grid; in per-junction mode the caller's earlier rows
            ' stay above these.
            GEGrid.Rows = 0

            err = CommonControls.AddCheckBoxGridHeaderSection(GEGrid, "Common Data", 0, 0, False)

            ' The value shows number and units only when a units string exists; otherwise it shows
            ' "Unspecified", whatever Elevation holds.
            If CommonStrings.UnitsExist(ElevationUnits) Then
                err = CommonControls.AddCheckBoxGridRow(GEGrid, "Elevation", CStr(Elevation) & " " & ElevationUnits, 0, 5, "", False, "")
            Else
                err = CommonControls.AddCheckBoxGridRow(GEGrid, "Elevation", isUnspe, 0, 5, "", False, "")
            End If

        End If

        displayMode = 0

        GlobalMod.geJctShowOnWorkspaceComboText = CommonStrings.GetGEJctGridComboListText(0)
        tStr = ""
        ' The label text is read from Parent's flags, not from Me. Bits 1 and 2 both set give
        ' "Number, Name", bit 2 alone gives "Name", and ShowNameNum 0 gives "No Label Text". A
        ' nonzero value with neither bit set leaves tStr empty.
        With Parent
            If .ShowNameNum = 0 Then

                tStr = tStr & "No Label Text"

            Else 'build label based on check boxes

                frmlabel = ""
                If .IsTextShownOnWksp(1) Then
                    frmlabel = "Number"
                End If
                If .IsTextShownOnWksp(2) Then
                    ' The separator goes in only when "Number" is already present, so a lone
                    ' "Name" has no leading comma.
                    If Not String.IsNullOrEmpty(frmlabel) Then
                        frmlabel = frmlabel & ", "
                    End If
                    frmlabel = frmlabel & "Name"
                End If

                tStr = tStr & frmlabel

            End If
        End With
        err = CommonControls.AddCheckBoxGridRow(GEGrid, "Show on Workspace", tStr, 1, 4, GlobalMod.geJctShowOnWorkspaceComboText, False, "")

        err = CommonControls.AddCheckBoxGridRow(GEGrid, "Design Factor", CommonStrings.ToSTR(MyClass.DesignFactor), 0, 14, "", False, "")

        ' And binds tighter than Or, so this reads (JctType not 4 and not 2) or CommonJctData. For
        ' example, JctType 2 with CommonJctData False gets no Initial Pressure row, but the same
        ' type in common mode does.
        If JctType <> 4 And JctType <> 2 Or CommonJctData = True Then

            GlobalMod.geJctInitialPressureComboText = CommonStrings.GetGEJctGridComboListText(0) 'used for saving which display mode chosen
            If CommonStrings.UnitsExist(mvarInitialPressureUnits) Then
                err = CommonControls.AddCheckBoxGridRow(GEGrid, "Initial Pressure/HGL", CommonStrings.ToSTR(mvarInitialPressure) & " " & mvarInitialPressureUnits, 5, 6, GlobalMod.geJctInitialPressureComboText, False, "")
            Else
                err = CommonControls.AddCheckBoxGridRow(GEGrid, "Initial Pressure/HGL", isUnspe, 5, 6, GlobalMod.geJctInitialPressureComboText, False, "")
            End If

            ' The initial temperature row appears only when heat transfer is modeled, and only
            ' inside the same branch as the initial pressure row.
            If OUTPUT.IsHeatTransferModeled Then
                GlobalMod.geJctInitialTemperatureComboText = CommonStrings.GetGEJctGridComboListText(0)
                If CommonStrings.UnitsExist(mvarInitialTemperatureUnits) Then
                    err = CommonControls.AddCheckBoxGridRow(GEGrid, "Initial Temperature", CommonStrings.ToSTR(mvarInitialTemperature) & " " & mvarInitialTemperatureUnits, 8, 7, GlobalMod.geJctInitialTemperatureComboText, False, "")
                Else
                    err = CommonControls.AddCheckBoxGridRow(GEGrid, "Initial Temperature", isUnspe, 8, 7, GlobalMod.geJctInitialTemperatureComboText, False, "")
                End If
            End If

        End If


        If CommonJctData = False Then
            err = CommonControls.AddCheckBoxGridRow(GEGrid, "Junction Icon", "Apply Selected Junction Icon", 0, 15, "", False, "")
        End If

        ' Only the listed ImageSize values add a Junction Size row. Any other value, such as 80,
        ' adds no row and calls WriteLog instead.
        Select Case MyClass.ImageSize
            Case -1
                err = CommonControls.AddCheckBoxGridRow(GEGrid, "Junction Size", "Default", 0, 18, "", False, "")
            Case 100
                err = CommonControls.AddCheckBoxGridRow(GEGrid, "Junction Size", "100%", 0, 18, "", False, "")
            Case 75
                err = CommonControls.AddCheckBoxGridRow(GEGrid, "Junction Size", "75%", 0, 18, "", False, "")
            Case 50
                err = CommonControls.AddCheckBoxGridRow(GEGrid, "Junction Size", "50%", 0, 18, "", False, "")
            Case 25
                err = CommonControls.AddCheckBoxGridRow(GEGrid, "Junction Size", "25%", 0, 18, "", False, "")
            Case 200
                err = CommonControls.AddCheckBoxGridRow(GEGrid, "Junction Size", "200%", 0, 18, "", False, "")
            Case 150
                err = CommonControls.AddCheckBoxGridRow(GEGrid, "Junction Size", "150%", 0, 18, "", False, "")
            Case Else
                WriteLog()
        End Select


        '----------------------------------------------------------------------------------------------
        'Build design limit list
        If CommonJctData Then
            err = CommonControls.AddCheckBoxGridHeaderSection(GEGrid, "Design Alerts", 0, 0, False)

            GlobalMod.geJctDesignLimitsComboText = CommonStrings.GetGEJctGridComboListText(0)
            ' Zero alerts shows "(none)"; otherwise the count is wrapped as "( n defined )", with
            ' n formatted by ToSTR.
            If MyClass.NumDesignAlerts = 0 Then
                err = CommonControls.AddCheckBoxGridRow(GEGrid, "Design Alerts", "(none)", 3, 30, GlobalMod.geJctDesignLimitsComboText, False, "")

            Else
                err = CommonControls.AddCheckBoxGridRow(GEGrid, "Design Alerts", "( " & CommonStrings.ToSTR(NumDesignAlerts) & " defined )", 3, 30, GlobalMod.geJctDesignLimitsComboText, False, "")

            End If

        End If
        '-----------------------------------------------------------------------------------------------


        '----------------------------------------------------------------------------------------------
        'Build notes list
        If CommonJctData Then

            err = CommonControls.AddCheckBoxGridHeaderSection(GEGrid, "Notes", 0, 0, False)

            GlobalMod.geJctNotesComboText = CommonStrings.GetGEJctGridComboListText(0)
            ' The notes state is taken from JctObj(0), not from Me; any non-empty notes show as
            ' "New Notes".
            If CommonStrings.EmptyString(JctObj(0).Notes) Then
                tstring = "No Notes"
            Else
                tstring = "New Notes"
            End If
            err = CommonControls.AddCheckBoxGridRow(GEGrid, "Notes", tstring, 2, 8, GlobalMod.geJctNotesComboText, False, "")

        End If


        If CommonJctData = True Then

            ' Column 0 gets a fixed width of 20. Column 1, column 2 and the remaining columns are
            ' auto-sized, and the third argument of each call is the extra space added beyond the
            ' content width.
            With GEGrid
                .ColWidth(0) = 20
                Call .AutoSizeCols(1, 1, 10)
                Call .AutoSizeCols(2, 2, 20)
                Call .AutoSizeCols(3, .Cols - 1, 5)
            End With

        End If

    End Function




    ''' <summary>
    ''' textType 0 is True only when ShowNameNum is 0. Types 1 and 2 read the matching bit of
    ''' ShowNameNum through GetBit. Any other textType matches no Case, so the result stays at its
    ''' default of False. textType is ByRef but is never written.
    ''' </summary>
    Public Function IsTextShownOnWksp(ByRef textType As Integer) As Boolean

        Select Case textType
            Case 0 'no text shown
                If MyClass.ShowNameNum = 0 Then
                    IsTextShownOnWksp = True
                Else
                    IsTextShownOnWksp = False
                End If

            Case 1 'compdata number
                IsTextShownOnWksp = CBool(GetBit(1, MyClass.ShowNameNum))

            Case 2 'Compdata name
                IsTextShownOnWksp = CBool(GetBit(2, MyClass.ShowNameNum))
        End Select

    End Function

    ''' <summary>
    ''' Starts False. Types 2 and 4 are always True, a valve is True when its ExitType is nonzero,
    ''' and a known-flow junction is True when UseReferencePressure is nonzero. Types 22 and 24 have
    ''' empty Cases, so they stay False like any unlisted type.
    ''' </summary>
    Public Function IsReferencePressure() As Boolean

        IsReferencePressure = False 'default

        Select Case JctType
            Case 2
                IsReferencePressure = True
            Case 4
                IsReferencePressure = True
            Case 8 'valve
                If JValve.ExitType <> 0 Then IsReferencePressure = True
            Case 22
            Case 24
            Case 3 'known flow
                If JFlowKnown.UseReferencePressure <> 0 Then IsReferencePressure = True

        End Select

    End Function

    ''' <summary>
    ''' The count and both arrays are cleared together so they stay consistent. Erase leaves the
    ''' arrays as Nothing, so any code that adds messages must dimension them again before writing.
    ''' </summary>
    Public Sub ClearTransientMessages()

        NumTransientMessages = 0
        Erase mvarTransientMessages
        Erase mvarTransientMessageTime

    End Sub

    ''' <summary>
    ''' Plain pass-through to mvarStoredCdAUser, with no range checks.
    ''' </summary>
    Public Property StoredCdAUser() As Single
        Get
            StoredCdAUser = mvarStoredCdAUser
        End Get
        Set(ByVal Value As Single)
            mvarStoredCdAUser = Value
        End Set
    End Property

    'Add for Fathom
    Public Function DesignAlertExists_FathomArrow(ByVal JctType As COMPDATA.objtypesEnum, ByVal Param As Integer, ByRef MaxMin As GlobalMod.MaxMinEnum, ByRef DesignAlertValue As Single, Optional ByRef DesignAlertName As String = "") As Boolean
        ' Looks through the attached sets for a limit on Param with the given MaxMin. Transient
        ' object types are first mapped to their summary types, and every non-summary type becomes
        ' objtypeJct. Because JctType is ByVal, this remapping does not change the caller's value.
        Dim DAIndex As Integer
        Dim Found As Boolean
        Dim i As Integer
        Dim DAParam As Integer
        Dim Units As String

        'Set object type to non-transient type backwards compatibility
        Select Case JctType
            Case COMPDATA.objtypesEnum.objtypePumpTransient
                JctType = COMPDATA.objtypesEnum.objtypePumpSummary
            Case COMPDATA.objtypesEnum.objtypeHexTransient
                JctType = COMPDATA.objtypesEnum.objtypeHexSummary
            Case COMPDATA.objtypesEnum.objtypeValveTransient
                JctType = COMPDATA.objtypesEnum.objtypeValveSummary
            Case COMPDATA.objtypesEnum.objtypeTankTransient
                JctType = COMPDATA.objtypesEnum.objtypeTankSummary
            Case COMPDATA.objtypesEnum.objtypePumpSummary, COMPDATA.objtypesEnum.objtypeHexSummary, COMPDATA.objtypesEnum.objtypeValveSummary, COMPDATA.objtypesEnum.objtypeTankSummary
                'already a summary type, keep as passed
            Case Else
                JctType = COMPDATA.objtypesEnum.objtypeJct
        End Select

        ' A miss returns 0 and False. DesignAlertName is only written on a match, so on a miss it
        ' keeps what the caller passed.
        DesignAlertValue = 0.0#

        Found = False
        ' Attached sets are visited in list order. The search ends at the first set that has the
        ' right object type and a parameter with equal Parameter and MinMax, provided Param has a
        ' conversion Case below. A match with no conversion Case sets Found and the raw value but
        ' keeps looping, so a later match can overwrite the value and the name.
        For i = 1 To Me.NumDesignAlerts
            ' Each attached set ID is turned into a DesignAlertMgr index; the index is used
            ' directly, without checking it.
            DAIndex = DesignAlertMgr.GetDAIndexFromSetID(Me.mvarDesignAlertSetID(i))
            If DesignAlertMgr.DesignAlertSet(DAIndex).DASetObjType = JctType Then
                For DAParam = 1 To DesignAlertMgr.DesignAlertSet(DAIndex).NumDesignAlertParams
                    If DesignAlertMgr.DesignAlertSet(DAIndex).DesignAlertParam(DAParam).Parameter = Param And _
                        DesignAlertMgr.DesignAlertSet(DAIndex).DesignAlertParam(DAParam).MinMax = MaxMin Then
                        Found = True
                        DesignAlertValue = DesignAlertMgr.DesignAlertSet(DAIndex).DesignAlertParam(DAParam).Value
                        DesignAlertName = DesignAlertMgr.DesignAlertSet(DAIndex).DASetName
                        Units = DesignAlertMgr.DesignAlertSet(DAIndex).DesignAlertParam(DAParam).Units
                        ' Converts to fixed units by object type and Param. Pressures go through
                        ' ConvertPressure to "psia", and other quantities are multiplied by a
                        ' Convert_To_* factor for the stored Units. For example, a stored 10 whose
                        ' units give a Convert_To_Feet factor f returns 10·f.
                        Select Case JctType
                            Case COMPDATA.objtypesEnum.objtypeJct
                                Select Case Param
                                    Case 1
                                        DesignAlertValue = ConvertPressure(DesignAlertValue, Units, "psia", -1)
                                        Found = True
                                        Return Found
                                    Case 2
                                        DesignAlertValue = ConvertPressure(DesignAlertValue, Units, "psia", -1)
                                        Found = True
                                        Return Found
                                    Case 3
                                        DesignAlertValue = ConvertPressure(DesignAlertValue, Units, "psia", -1)
                                        Found = True
                                        Return Found
                                    Case 4
                                        DesignAlertValue = ConvertPressure(DesignAlertValue, Units, "psia", -1)
                                        Found = True
                                        Return Found
                                    Case 5
                                        DesignAlertValue = DesignAlertValue * Convert_To_psid(Units)
                                        Found = True
                                        Return Found
                                    Case 6
                                        DesignAlertValue = DesignAlertValue * Convert_To_psid(Units)
                                        Found = True
                                        Return Found
                                    Case 7
                                        DesignAlertValue = DesignAlertValue * Convert_To_Feet(Units)
                                        Found = True
                                        Return Found
                                    Case 8
                                        DesignAlertValue = DesignAlertValue * Convert_To_Feet(Units)
                                        Found = True
                                        Return Found
                                    Case 9
                                        DesignAlertValue = DesignAlertValue * Convert_To_Feet(Units)
                                        Found = True
                                        Return Found
                                    Case 10
                                        DesignAlertValue = DesignAlertValue * Convert_To_Feet(Units)
                                        Found = True
                                        Return Found
                                End Select
                            Case COMPDATA.objtypesEnum.objtypePumpSummary
                                Select Case Param
                                    Case 4
                                        DesignAlertValue = DesignAlertValue * Convert_To_Feet(Units)
                                        Found = True
                                        Return Found
                                    Case 3
                                        DesignAlertValue = DesignAlertValue * Convert_To_psid(Units)
                                        Found = True
                                        Return Found
                                    Case 1
                                        DesignAlertValue = DesignAlertValue * Convert_To_CFS(Units)
                                        Found = True
                                        Return Found
                                    Case 2
                                        DesignAlertValue = DesignAlertValue * Convert_To_lbm_s(Units)
                                        Found = True
                                        Return Found
                                    Case 10
                                        DesignAlertValue = DesignAlertValue * Convert_To_Feet(Units)
                                        Found = True
                                        Return Found
                                    Case 28
                                        DesignAlertValue = DesignAlertValue * Convert_To_Feet(Units)
                                        Found = True
                                        Return Found
                                    Case 9
                                        DesignAlertValue = DesignAlertValue * Convert_To_Decimal(Units)
                                        Found = True
                                        Return Found
                                    Case 7
                                        DesignAlertValue = DesignAlertValue * Convert_To_Btu_p_s(Units)
                                        Found = True
                                        Return Found
                                    Case 6
                                        DesignAlertValue = DesignAlertValue * Convert_To_Decimal(Units)
                                        Found = True
                                        Return Found
                                    Case 42
                                        DesignAlertValue = ConvertPressure(DesignAlertValue, Units, "psia", -1)
                                        Found = True
                                        Return Found
                                    Case 43
                                        DesignAlertValue = ConvertPressure(DesignAlertValue, Units, "psia", -1)
                                        Found = True
                                        Return Found
                                    Case 44
                                        DesignAlertValue = ConvertPressure(DesignAlertValue, Units, "psia", -1)
                                        Found = True
                                        Return Found
                                    Case 45
                                        DesignAlertValue = ConvertPressure(DesignAlertValue, Units, "psia", -1)
                                        Found = True
                                        Return Found
                                End Select
                            Case COMPDATA.objtypesEnum.objtypeValveSummary
                                Select Case Param
                                    Case 4
                                        DesignAlertValue = DesignAlertValue * Convert_To_psid(Units)
                                        Found = True
                                        Return Found
                                    Case 5
                                        DesignAlertValue = DesignAlertValue * Convert_To_Feet(Units)
                                        Found = True
                                        Return Found
                                    ' Valve params 7, 8 and 23 return the stored value unchanged,
                                    ' with no unit conversion.
                                    Case 7
                                        Found = True
                                        Return Found
                                    Case 8
                                        Found = True
                                        Return Found
                                    Case 23
                                        Found = True
                                        Return Found
                                    Case 9
                                        DesignAlertValue = DesignAlertValue * Convert_To_Decimal(Units)
                                        Found = True
                                        Return Found
                                    Case 10
                                        DesignAlertValue = DesignAlertValue * Convert_To_Feet_Cubed(Units)
                                        Found = True
                                        Return Found
                                    Case 2
                                        DesignAlertValue = DesignAlertValue * Convert_To_CFS(Units)
                                        Found = True
                                        Return Found
                                    Case 3
                                        DesignAlertValue = DesignAlertValue * Convert_To_lbm_s(Units)
                                        Found = True
                                        Return Found
                                    Case 6
                                        DesignAlertValue = ConvertPressure(DesignAlertValue, Units, "psia", -1)
                                        Found = True
                                        Return Found
                                    Case 17
                                        DesignAlertValue = ConvertPressure(DesignAlertValue, Units, "psia", -1)
                                        Found = True
                                        Return Found
                                End Select
                            ' For tanks, only params 3, 4, 7 and 8 are converted and returned;
                            ' other tank params fall through and the search goes on.
                            Case COMPDATA.objtypesEnum.objtypeTankSummary
                                Select Case Param
                                    Case 3
                                        DesignAlertValue = DesignAlertValue * Convert_To_Feet(Units)
                                        Found = True
                                        Return Found
                                    Case 4
                                        DesignAlertValue = DesignAlertValue * Convert_To_Feet(Units)
                                        Found = True
                                        Return Found
                                    Case 7
                                        DesignAlertValue = DesignAlertValue * Convert_To_Feet_Cubed(Units)
                                        Found = True
                                        Return Found
                                    Case 8
                                        DesignAlertValue = DesignAlertValue * Convert_To_lbm(Units)
                                        Found = True
                                        Return Found
                                End Select
                        End Select

                    End If
                Next DAParam
            End If
        Next i

        ' Reaching here means no converted match was returned, so Found is True only if a match
        ' had no conversion Case.
        DesignAlertExists_FathomArrow = Found

    End Function
    'End Add for Fathom
    Public Sub UpdateDesignAlertUsage(ByRef DASetIndex As Integer, ByRef UseDASet As Boolean)
        'Updates whether or not a Design Alert check box is checked in Edit Grid.

        Dim DAObjIndex As Integer
        ' DASetIndex is an index into DesignAlertMgr, not a position in this junction's list. The
        ' set's ID and object type are looked up there, then the alert is added or removed by ID.
        ' Both directions are idempotent: checking an alert that is already attached, or
        ' unchecking one that is absent, changes nothing. Newly added alerts always get version 2.
        Dim DASetID As Integer
        Dim DASetObjType As COMPDATA.objtypesEnum

        DASetID = DesignAlertMgr.DesignAlertSet(DASetIndex).DASetID
        DASetObjType = DesignAlertMgr.DesignAlertSet(DASetIndex).DASetObjType

        DAObjIndex = GetDesignAlertIndexInObject(DASetID)

        If UseDASet = True Then
            If DAObjIndex = 0 Then
                Call AddDesignAlert(DASetID, 2, DASetObjType)
            End If
        Else
            If DAObjIndex > 0 Then
                Call RemoveDesignAlert(DASetID)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Puts the attached design alerts back to the saved set IDs (slots 1 to NumSaveDAIDs). A junction
    ''' window's alert list writes straight to the junction, so its Cancel calls this.
    ''' </summary>
    Public Sub RestoreDesignAlerts(ByVal SaveDAIDs() As Integer, ByVal NumSaveDAIDs As Integer)
        Dim i As Integer
        Dim DAIndex As Integer

        ' The loop runs backwards because RemoveDesignAlert shifts later entries down, so a
        ' forward loop would skip the entry after each removal. Array.IndexOf searches only slots
        ' 1 to NumSaveDAIDs, so slot 0 and anything beyond the count are ignored. When
        ' NumSaveDAIDs is 0, every alert is removed.
        For i = Me.NumDesignAlerts To 1 Step -1
            If NumSaveDAIDs = 0 OrElse Array.IndexOf(SaveDAIDs, mvarDesignAlertSetID(i), 1, NumSaveDAIDs) < 0 Then
                Call RemoveDesignAlert(mvarDesignAlertSetID(i))
            End If
        Next i
        ' IDs still attached are skipped, and IDs the manager no longer knows (index 0) are
        ' dropped. Restored IDs are appended with version 2. Example: current {7,9,12} and saved
        ' {9,15}: the first loop leaves {9}, then 9 is skipped and 15 is appended, giving {9,15}.
        For i = 1 To NumSaveDAIDs
            DAIndex = DesignAlertMgr.GetDAIndexFromSetID(SaveDAIDs(i))
            If DAIndex > 0 Then Call UpdateDesignAlertUsage(DAIndex, True)
        Next i
    End Sub

    ''' <summary>
    ''' Linear search for the 1-based slot holding DASetID. A result of 0 means the ID is not
    ''' attached, which works because slot 0 never holds an attached alert. Callers use this 0 as
    ''' their test for absence.
    ''' </summary>
    Public Function GetDesignAlertIndexInObject(ByVal DASetID As Integer) As Integer
        Dim i As Integer

        For i = 1 To Me.NumDesignAlerts
            If mvarDesignAlertSetID(i) = DASetID Then
                GetDesignAlertIndexInObject = i
                Exit Function
            End If
        Next i

        GetDesignAlertIndexInObject = 0


    End Function

    ''' <summary>
    ''' Appends ID, version and type at a new last slot in all three arrays. ReDim Preserve to the
    ''' new count keeps the upper bound equal to NumDesignAlerts. If the ID is already present,
    ''' nothing changes, including its stored version and type.
    ''' </summary>
    Public Sub AddDesignAlert(ByVal DASetID As Integer, ByVal DASetVersion As Integer, ByVal DASetObjType As COMPDATA.objtypesEnum)
        'Check for previous existence and avoid duplicate entries
        Dim i As Integer

        For i = 1 To Me.NumDesignAlerts
            If mvarDesignAlertSetID(i) = DASetID Then
                'already there, done
                Exit Sub
            End If
        Next i

        Me.NumDesignAlerts = Me.NumDesignAlerts + 1
        ReDim Preserve mvarDesignAlertSetID(Me.NumDesignAlerts)
        ReDim Preserve mvarDesignAlertVersion(Me.NumDesignAlerts)
        ReDim Preserve mvarDesignAlertObjType(Me.NumDesignAlerts)

        mvarDesignAlertSetID(Me.NumDesignAlerts) = DASetID
        mvarDesignAlertVersion(Me.NumDesignAlerts) = DASetVersion
        mvarDesignAlertObjType(Me.NumDesignAlerts) = DASetObjType

    End Sub

    Public Sub ClearAllDesignAlerts()

        ' ReDim without Preserve discards all entries and leaves each array with only the unused
        ' slot 0.
        Me.NumDesignAlerts = 0
        ReDim mvarDesignAlertSetID(Me.NumDesignAlerts)
        ReDim mvarDesignAlertVersion(Me.NumDesignAlerts)
        ReDim mvarDesignAlertObjType(Me.NumDesignAlerts)

    End Sub

    ''' <summary>
    ''' Removal shifts each later slot down by one, so the remaining entries keep their order, then
    ''' trims the arrays to the new count. Example: IDs [_,7,9,12] and removing 9 gives index 2;
    ''' slot 2 takes 12, the count becomes 2, and the result is [_,7,12]. An ID that is not attached
    ''' leaves everything unchanged.
    ''' </summary>
    Public Sub RemoveDesignAlert(ByVal DASetID As Integer)
        Dim DAIndex As Integer
        Dim i As Integer

        DAIndex = GetDesignAlertIndexInObject(DASetID)

        If DAIndex > 0 Then
            For i = DAIndex To Me.NumDesignAlerts - 1
                mvarDesignAlertSetID(i) = mvarDesignAlertSetID(i + 1)
                mvarDesignAlertVersion(i) = mvarDesignAlertVersion(i + 1)
                mvarDesignAlertObjType(i) = mvarDesignAlertObjType(i + 1)
            Next i
            Me.NumDesignAlerts = Me.NumDesignAlerts - 1
            ReDim Preserve mvarDesignAlertSetID(Me.NumDesignAlerts)
            ReDim Preserve mvarDesignAlertVersion(Me.NumDesignAlerts)
            ReDim Preserve mvarDesignAlertObjType(Me.NumDesignAlerts)
        End If

    End Sub

End Class
