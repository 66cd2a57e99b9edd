' Lets the user pick a unit system (US, metric, or both with a US or metric default), how wide the
' offered unit list is (common, common plus chosen industries, or all), and a preferred unit for
' each active unit family, and writes each choice straight into ParameterData. On load, the grid
' gets one row per unit family with FamilyStatus 1 out of indexes 0 to 43. Each row's RowData
' keeps the family index, so later code can map a row back to its family after sorting.
' Unit-system radio handlers run a fixed chain: ResetUnitSystem, FilterUnits,
' AddIndustryUnitTypes, TryToKeepUserPreferredUnits, then LoadOptionsUnitSystem(False). The filter
' radios and industry checkboxes keep ParameterData.UnitFilter and UnitIndustries in step and
' re-run the unit filtering.
Imports System.Windows.Forms
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic
Partial Friend Class OptionsUnitSystem
    Inherits System.Windows.Forms.UserControl
    Private Sub OptionsUnitSystem_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call SetFonts(Me)


        'Set up preferred unit grid
        With GRD_PreferredUnits
            ' The grid stays hidden while rows are added and sorted, so the partly built list is
            ' never shown.
            .Visible = False
            ' One row is left as the fixed header. AddItem then adds each family row after it.
            .Rows = 1
            .Cols = 2
            .FixedRows = 1
            .FixedCols = 1
            .TextMatrix(0, 0) = "Unit Family"
            .TextMatrix(0, 1) = "Preferred Unit"
            Dim i As Integer
            Dim StrTemp As String
            For i = 0 To 43
                If UnitFamily(i).FamilyStatus = 1 Then
                    StrTemp = UnitFamily(i).FamilyName
                    'strip off space, unit to save space in grid
                    StrTemp = StrTemp.Replace(" Units", "")
                    ' The tab splits the AddItem text into cells: the family name goes in column 0
                    ' and the current preferred unit in column 1.
                    StrTemp = StrTemp & vbTab & ParameterData.PreferredUnits(i)
                    .AddItem(StrTemp)
                    ' The row just added is the last one. Its RowData keeps the family index, and
                    ' that index moves with the row when the grid is sorted.
                    .RowData(.Rows - 1) = i
                End If
            Next
            .Col = 0
            ' Sorts the rows by family name, ignoring case. Code that edits or reads the grid must
            ' therefore go through RowData, not the row number.
            .Sort = C1.Win.C1FlexGrid.Classic.SortSettings.flexSortStringNoCaseAscending
            .Row = 0
            .Visible = True
        End With

        Call SizeGridGeneric(GRD_PreferredUnits, 10, 0, False, False)
        ' Passing True also sets the unit-system radio from saved settings. Checking a radio can
        ' raise its CheckedChanged handler, which runs the full reset chain.
        Call LoadOptionsUnitSystem(True)
    End Sub
    Friend Sub AdjustControlLocationAfterDock()
        ' Stretches the grid to fill the control below its label, leaving 17 pixels under it.
        GRD_PreferredUnits.Height = Me.Height - LBL_PreferredUnits.Top - LBL_PreferredUnits.Height - 17
    End Sub
    ''' <summary>
    ''' When SetSystem is True, it also selects the unit-system radio. When False, it only refreshes
    ''' the filter radios, the industry checkboxes and the grid text; the radio handlers use False
    ''' so they don't retrigger each other.
    ''' </summary>
    Private Sub LoadOptionsUnitSystem(ByVal SetSystem As Boolean)
        If SetSystem Then
            ' 0 means both systems, and SIDefault chooses the metric-default radio over the
            ' US-default one. 1 selects US and 2 selects metric. Any other value leaves the radios
            ' as they are.
            Select Case ParameterData.UnitSystem
                Case 0 'units are english or mks
                    If ParameterData.SIDefault Then
                        OPT_UnitSystem_BothMetric.Checked = True
                    Else 'english default
                        OPT_UnitSystem_BothUS.Checked = True
                    End If
                Case 1
                    OPT_UnitSystem_US.Checked = True
                Case 2
                    OPT_UnitSystem_Metric.Checked = True
            End Select
        End If


        ' A common filter with at least one industry chosen shows as "common plus industry". An
        ' empty industry list shows as plain common.
        If ParameterData.UnitFilter = unitcommonlevelEnum.unitcommonlevelCommon Then
            'See whether dialog needs to be adjusted, if currently only common units allowed
            If ParameterData.UnitIndustries.Count = 0 Then
                OPT_UnitsCommon.Checked = True
            Else
                OPT_UnitsCommonPlusIndustry.Checked = True
            End If
        Else
            OPT_UnitsAll.Checked = True
        End If

        ' Industry codes 0 to 4 map to the petroleum, civil, pipeline, ducting and slurry
        ' checkboxes. Their handlers only change UnitIndustries when it disagrees with the box, so
        ' this sync adds or removes nothing.
        If ParameterData.UnitIndustries.Contains(0) Then
            CHK_UnitsPetroleum.Checked = True
        Else
            CHK_UnitsPetroleum.Checked = False
        End If
        If ParameterData.UnitIndustries.Contains(1) Then
            CHK_UnitsCivil.Checked = True
        Else
            CHK_UnitsCivil.Checked = False
        End If
        If ParameterData.UnitIndustries.Contains(2) Then
            CHK_UnitsPipeline.Checked = True
        Else
            CHK_UnitsPipeline.Checked = False
        End If
        If ParameterData.UnitIndustries.Contains(3) Then
            CHK_UnitsDucting.Checked = True
        Else
            CHK_UnitsDucting.Checked = False
        End If
        If ParameterData.UnitIndustries.Contains(4) Then
            CHK_UnitsSlurry.Checked = True
        Else
            CHK_UnitsSlurry.Checked = False
        End If

        'fill grid
        Dim i As Integer
        Dim r As Integer
        With GRD_PreferredUnits
            .Visible = False
            ' Starts at row 1 to skip the header. Only rows with a non-negative family index get
            ' their text replaced from PreferredUnits.
            For r = 1 To .Rows - 1
                i = CInt(.RowData(r))
                If i >= 0 Then
                    .Cell(CellPropertySettings.flexcpText, r, 1) = ParameterData.PreferredUnits(i)
                End If
            Next
            .Visible = True
        End With

    End Sub
    ''' <summary>
    ''' Cancel is passed by reference from BeforeEdit's e.Cancel, so setting it here stops the edit.
    ''' The drop-down list is built for the family in the current row.
    ''' </summary>
    Private Sub LoadUnitCombos(ByRef Cancel As Boolean)
        'combo load routine
        Dim iUnitFamilyIndex As Integer
        With GRD_PreferredUnits
            iUnitFamilyIndex = CInt(.RowData(.Row))
            ' A negative RowData marks a row that must not be edited.
            If iUnitFamilyIndex < 0 Then
                'Speed link row
                Cancel = True
                Exit Sub
            End If
            .ComboList = GetGridComboUnitString(iUnitFamilyIndex)
        End With
    End Sub
    ''' <summary>
    ''' Copies the edited text back into PreferredUnits for the row's family. It only does so for
    ''' family indexes 0 to 43, the same range the load loop uses.
    ''' </summary>
    Private Sub GRD_PreferredUnits_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_PreferredUnits.AfterEdit
        Dim i As Integer
        With GRD_PreferredUnits
            i = CInt(.RowData(.Row))
            If i >= 0 And i <= 43 Then
                ParameterData.PreferredUnits(i) = CStr(.Cell(CellPropertySettings.flexcpText, e.Row, e.Col))
            End If
        End With
    End Sub
    Private Sub GRD_PreferredUnits_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_PreferredUnits.BeforeEdit
        ' Only the preferred-unit column of data rows can be edited. Editing the header row or the
        ' family-name column is cancelled.
        If e.Col = 1 And e.Row > 0 Then
            Call LoadUnitCombos(e.Cancel)
        Else
            e.Cancel = True
        End If
    End Sub
    Private Sub BTN_ApplyDefaultUnits_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_ApplyDefaultUnits.Click
        Call ApplyDefaultUnits()
    End Sub
    ''' <summary>
    ''' Re-applies whichever unit-system radio is checked, then re-runs the current filter and
    ''' refreshes the controls without touching the radios. Unlike the radio handlers, it does not
    ''' call AddIndustryUnitTypes or TryToKeepUserPreferredUnits. If no radio is checked, only the
    ''' filter and refresh run.
    ''' </summary>
    Private Sub ApplyDefaultUnits()
        ' When EXE_Mode is set, any runtime error in the rest of this method is skipped and
        ' execution goes on at the next statement.
        If EXE_Mode Then On Error Resume Next
        Dim UsSystem As unitsystemEnum
        Dim SIDefault As Boolean
        'apply unit system
        If OPT_UnitSystem_US.Checked Then
            UsSystem = unitsystemEnum.unitsystemEnglish
            SIDefault = False
            ResetUnitSystem(UsSystem, SIDefault)
        ElseIf OPT_UnitSystem_Metric.Checked Then
            UsSystem = unitsystemEnum.unitsystemSI
            SIDefault = True
            ResetUnitSystem(UsSystem, SIDefault)
        ElseIf OPT_UnitSystem_BothUS.Checked Then
            UsSystem = unitsystemEnum.unitsystemBoth
            SIDefault = False
            ResetUnitSystem(UsSystem, SIDefault)
        ElseIf OPT_UnitSystem_BothMetric.Checked Then
            UsSystem = unitsystemEnum.unitsystemBoth
            SIDefault = True
            ResetUnitSystem(UsSystem, SIDefault)
        End If
        Call FilterUnits(ParameterData.UnitFilter)
        Call LoadOptionsUnitSystem(False)

    End Sub
    ''' <summary>
    ''' Runs after ResetUnitSystem and before LoadOptionsUnitSystem(False). At that point the grid
    ''' still shows the old preferred units, so this method can copy them back into PreferredUnits
    ''' before the grid is overwritten. A unit is kept only if it is still found, active and fits
    ''' the new system.
    ''' </summary>
    Private Sub TryToKeepUserPreferredUnits()
        Dim iRowData As Integer
        Dim r As Integer
        Dim s As String
        Dim Index As Integer
        With GRD_PreferredUnits
            For r = 1 To .Rows - 1
                iRowData = CInt(.RowData(r))
                If iRowData >= 0 And iRowData <= 43 Then
                    s = CStr(.Cell(CellPropertySettings.flexcpText, r, 1))
                    Index = UnitFamily(iRowData).GetCustomIndex(s)
                    ' An index of 0 or less is treated as not found, and that row keeps whatever
                    ' PreferredUnits now holds.
                    If Index > 0 Then
                        If UnitFamily(iRowData).UnitType(Index).Status = 1 Then

                            ' A unit is kept when its system equals the current one. Under the
                            ' both-systems setting (0), US units (1) are kept only with a US
                            ' default, and metric units (2) only with an SI default. For example,
                            ' with system 0 and SIDefault False, a unit of system 1 is kept and a
                            ' unit of system 2 is dropped.
                            If UnitFamily(iRowData).UnitType(Index).UnitSystem = ParameterData.UnitSystem Then
                                ParameterData.PreferredUnits(iRowData) = s
                            ElseIf UnitFamily(iRowData).UnitType(Index).UnitSystem = 1 And ParameterData.UnitSystem = 0 And Not ParameterData.SIDefault Then
                                ParameterData.PreferredUnits(iRowData) = s
                            ElseIf UnitFamily(iRowData).UnitType(Index).UnitSystem = 2 And ParameterData.UnitSystem = 0 And ParameterData.SIDefault Then
                                ParameterData.PreferredUnits(iRowData) = s
                            End If
                        End If

                    End If
                End If
            Next
        End With
    End Sub
    Private Sub OPT_UnitSystem_US_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_UnitSystem_US.CheckedChanged
        ' CheckedChanged fires on both the radio being cleared and the one being checked. This
        ' guard lets only the newly checked radio run the chain.
        If Not OPT_UnitSystem_US.Checked Then Exit Sub
        Dim UsSystem As unitsystemEnum
        Dim SIDefault As Boolean

        UsSystem = unitsystemEnum.unitsystemEnglish
        SIDefault = False
        ' The chain order matters. Filtering and industry units must be set before the kept units
        ' are checked for validity, and the grid is refreshed last so the user's previous choices
        ' can still be read from it.
        ResetUnitSystem(UsSystem, SIDefault)
        FilterUnits(ParameterData.UnitFilter)
        Call AddIndustryUnitTypes(ParameterData.UnitIndustries)
        Call TryToKeepUserPreferredUnits()
        Call LoadOptionsUnitSystem(False)
    End Sub

    ''' <summary>
    ''' Same chain as the US handler, for a metric-only system with SI as default.
    ''' </summary>
    Private Sub OPT_UnitSystem_Metric_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_UnitSystem_Metric.CheckedChanged
        If Not OPT_UnitSystem_Metric.Checked Then Exit Sub
        Dim UsSystem As unitsystemEnum
        Dim SIDefault As Boolean

        UsSystem = unitsystemEnum.unitsystemSI
        SIDefault = True
        ResetUnitSystem(UsSystem, SIDefault)
        Call FilterUnits(ParameterData.UnitFilter)
        Call AddIndustryUnitTypes(ParameterData.UnitIndustries)
        Call TryToKeepUserPreferredUnits()
        Call LoadOptionsUnitSystem(False)
    End Sub

    ''' <summary>
    ''' Same chain, for both systems with a US default.
    ''' </summary>
    Private Sub OPT_UnitSystem_BothUS_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_UnitSystem_BothUS.CheckedChanged

        If Not OPT_UnitSystem_BothUS.Checked Then Exit Sub
        Dim UsSystem As unitsystemEnum
        Dim SIDefault As Boolean

        UsSystem = unitsystemEnum.unitsystemBoth
        SIDefault = False
        ResetUnitSystem(UsSystem, SIDefault)
        Call FilterUnits(ParameterData.UnitFilter)
        Call AddIndustryUnitTypes(ParameterData.UnitIndustries)
        Call TryToKeepUserPreferredUnits()
        Call LoadOptionsUnitSystem(False)
    End Sub

    ''' <summary>
    ''' Same chain, for both systems with a metric default.
    ''' </summary>
    Private Sub OPT_UnitSystem_BothMetric_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_UnitSystem_BothMetric.CheckedChanged
        If Not OPT_UnitSystem_BothMetric.Checked Then Exit Sub
        Dim UsSystem As unitsystemEnum
        Dim SIDefault As Boolean

        UsSystem = unitsystemEnum.unitsystemBoth
        SIDefault = True
        ResetUnitSystem(UsSystem, SIDefault)
        Call FilterUnits(ParameterData.UnitFilter)
        Call AddIndustryUnitTypes(ParameterData.UnitIndustries)
        Call TryToKeepUserPreferredUnits()
        Call LoadOptionsUnitSystem(False)
    End Sub

    ''' <summary>
    ''' Showing all units drops every chosen industry and disables the industry frame. The
    ''' checkboxes keep their state until LoadOptionsUnitSystem next runs.
    ''' </summary>
    Private Sub OPT_UnitsComplete_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_UnitsAll.CheckedChanged
        If Not OPT_UnitsAll.Checked Then Exit Sub
        ParameterData.UnitFilter = unitcommonlevelEnum.unitcommonlevelComplete
        Call FilterUnits(unitcommonlevelEnum.unitcommonlevelComplete)
        ParameterData.UnitIndustries.Clear()
        FRM_UnitIndustry.Enabled = False
    End Sub

    Private Sub OPT_UnitsCommon_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_UnitsCommon.CheckedChanged
        If Not OPT_UnitsCommon.Checked Then Exit Sub
        ParameterData.UnitFilter = unitcommonlevelEnum.unitcommonlevelCommon
        Call FilterUnits(unitcommonlevelEnum.unitcommonlevelCommon)
        ParameterData.UnitIndustries.Clear()
        'Disable Industry picks
        FRM_UnitIndustry.Enabled = False
    End Sub

    ''' <summary>
    ''' Unlike plain common, this keeps the chosen industries and adds their unit types on top of
    ''' the common filter.
    ''' </summary>
    Private Sub OPT_UnitsCommonPlusIndustry_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_UnitsCommonPlusIndustry.CheckedChanged
        If Not OPT_UnitsCommonPlusIndustry.Checked Then Exit Sub
        ParameterData.UnitFilter = unitcommonlevelEnum.unitcommonlevelCommon
        Call FilterUnits(unitcommonlevelEnum.unitcommonlevelCommon)
        Call AddIndustryUnitTypes(ParameterData.UnitIndustries)
        FRM_UnitIndustry.Enabled = True
    End Sub

    ''' <summary>
    ''' Adding an industry applies the whole industry list again. Removing one only re-runs
    ''' FilterUnits with the current filter. The Contains checks keep the list free of duplicates.
    ''' </summary>
    Private Sub CHK_UnitsPetroleum_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CHK_UnitsPetroleum.CheckedChanged
        If CHK_UnitsPetroleum.Checked Then
            If Not ParameterData.UnitIndustries.Contains(0) Then
                ParameterData.UnitIndustries.Add(0)
                Call AddIndustryUnitTypes(ParameterData.UnitIndustries)
            End If
        Else
            If ParameterData.UnitIndustries.Contains(0) Then
                ParameterData.UnitIndustries.Remove(0)
                Call FilterUnits(ParameterData.UnitFilter)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same add and remove pattern as petroleum, for industry code 1.
    ''' </summary>
    Private Sub CHK_UnitsCivil_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CHK_UnitsCivil.CheckedChanged
        If CHK_UnitsCivil.Checked Then
            If Not ParameterData.UnitIndustries.Contains(1) Then
                ParameterData.UnitIndustries.Add(1)
                Call AddIndustryUnitTypes(ParameterData.UnitIndustries)
            End If
        Else
            If ParameterData.UnitIndustries.Contains(1) Then
                ParameterData.UnitIndustries.Remove(1)
                Call FilterUnits(ParameterData.UnitFilter)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same pattern, for industry code 2.
    ''' </summary>
    Private Sub CHK_UnitsPipeline_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CHK_UnitsPipeline.CheckedChanged
        If CHK_UnitsPipeline.Checked Then
            If Not ParameterData.UnitIndustries.Contains(2) Then
                ParameterData.UnitIndustries.Add(2)
                Call AddIndustryUnitTypes(ParameterData.UnitIndustries)
            End If
        Else
            If ParameterData.UnitIndustries.Contains(2) Then
                ParameterData.UnitIndustries.Remove(2)
                Call FilterUnits(ParameterData.UnitFilter)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same pattern, for industry code 3.
    ''' </summary>
    Private Sub CHK_UnitsDucting_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CHK_UnitsDucting.CheckedChanged
        If CHK_UnitsDucting.Checked Then
            If Not ParameterData.UnitIndustries.Contains(3) Then
                ParameterData.UnitIndustries.Add(3)
                Call AddIndustryUnitTypes(ParameterData.UnitIndustries)
            End If
        Else
            If ParameterData.UnitIndustries.Contains(3) Then
                ParameterData.UnitIndustries.Remove(3)
                Call FilterUnits(ParameterData.UnitFilter)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same pattern, for industry code 4.
    ''' </summary>
    Private Sub CHK_UnitsSlurry_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CHK_UnitsSlurry.CheckedChanged
        If CHK_UnitsSlurry.Checked Then
            If Not ParameterData.UnitIndustries.Contains(4) Then
                ParameterData.UnitIndustries.Add(4)
                Call AddIndustryUnitTypes(ParameterData.UnitIndustries)
            End If
        Else
            If ParameterData.UnitIndustries.Contains(4) Then
                ParameterData.UnitIndustries.Remove(4)
                Call FilterUnits(ParameterData.UnitFilter)
            End If
        End If
    End Sub

    Private Sub GRD_PreferredUnits_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRD_PreferredUnits.MouseWheel
        With GRD_PreferredUnits
            ' Each wheel notch moves the grid 5 rows. Scrolling up happens only while TopRow is at
            ' least 1, and scrolling down only while the last row is not yet visible.
            If e.Delta > 0 And .TopRow >= 1 Then
                .TopRow = .TopRow - 5
            ElseIf e.Delta < 0 And .BottomRow < .Rows - 1 Then
                .TopRow = .TopRow + 5
            End If
        End With
    End Sub
End Class
