' Fills junction property forms and junction pickers from the model, and builds a few related
' helper values. LoadCommonJctData reads one junction object (CJctCommon) and pushes its shared
' values into the form's controls. It relies on the small loaders below (LoadElevationData,
' LoadInitialPressureUnits) to fill each unit combo before picking a saved unit in it. The
' LoadJctsInto* routines walk the global junction array GlobalMod.JctObj from 1 to MaxJctIndex,
' gather junction numbers, sort them, and map each number back to its array index with
' WORKMOD.JctIndexFromTag. JType 0 means every junction in these routines and in LoadJctTypes.
' Option Compare Text makes the string = tests here case-insensitive.
Option Compare Text
Option Strict Off
Option Explicit On

Imports Northwoods.Go
Imports Northwoods.Go.Draw
Imports C1.Win.C1FlexGrid
Imports Arrow.DiagramTools

Partial Module JUNCTION

    ''' <summary>
    ''' Returns a wire-mesh screen loss factor from the open-area ratio. For AreaRatio 0.5 the
    ''' result is 1.3*0.5 + (1/0.5 - 1)^2 = 0.65 + 1 = 1.65.
    ''' </summary>
    Function K_Screen_WireMesh(ByVal AreaRatio As Single) As Single
        'filename: JUNCTION.K_Screen_WireMesh
        If EXE_Mode Then
            ' Errors are suppressed only when EXE_Mode is set; otherwise they propagate to the
            ' caller.
            On Error Resume Next
        End If
        'K Factor adjustment for Wire Mesh screens from Crane Technical Manual
        If AreaRatio > 1.0 Then
            ' A ratio above 1 is clamped to a fully open screen, for which the formula gives 1.3*0
            ' + 0^2 = 0.
            AreaRatio = 1.0
        ElseIf AreaRatio <= 0.0 Then
            ' A zero or negative ratio returns 0 before the 1/AreaRatio division can be reached.
            K_Screen_WireMesh = 0.0
            Exit Function
        End If
        K_Screen_WireMesh = 1.3 * (1 - AreaRatio) + (1 / AreaRatio - 1) ^ 2
    End Function
    ''' <summary>
    ''' CurrentForm must expose cFormJCTObj and the common controls, and the unit combos for
    ''' pressure and elevation are reloaded here. The initial temperature units combo is not loaded
    ''' here, so it must already be filled before this call for a saved unit to be selected. Any
    ''' exception is logged and the rest of the form stays as far as it was loaded.
    ''' </summary>
    Public Sub LoadCommonJctData(ByRef CurrentForm As iCommonJunctionForm)
        'filename: JUNCTION.LoadCommonJctData
        'Load all junction values that don't always appear on the same tab.
        'This procedure should be called for each form constructed.
        Try
            ' Every value below is read from this one junction object, and nothing is written back
            ' to it.
            Dim CommonJct As CodeBase.CJctCommon = CurrentForm.cFormJCTObj
            Dim IsInitialPressureModeled As Boolean
            Dim IsInitialTemperatureModeled As Boolean
            ' Only types 2 and 4 set the flags to True, and a True flag skips loading of the
            ' initial pressure or temperature controls further down. Type 3 and all other types
            ' behave the same way.
            Select Case CommonJct.JctType
                Case 3
                    IsInitialPressureModeled = False
                    IsInitialTemperatureModeled = False
                Case 2, 4
                    IsInitialPressureModeled = True
                    IsInitialTemperatureModeled = True
                Case Else
                    IsInitialPressureModeled = False
                    IsInitialTemperatureModeled = False
            End Select

            ' Elevation is loaded for every type. This flag only decides whether the second
            ' (outlet) elevation checkbox is set from the junction, which happens for types that
            ' are not listed here.
            Dim IsElevationModeled As Boolean
            Select Case CommonJct.JctType
                Case 1, 2, 3, 4, 7, 11, 16, 19, 22, 23, 24, 25, 27
                    IsElevationModeled = True
                Case Else
                    IsElevationModeled = False
            End Select

            LoadElevationData(CurrentForm.cTXT_Elevation, CurrentForm.cCMB_ElevationUnits, _
                            CommonJct.Elevation, CommonJct.ElevationUnits)
            ' When the junction uses a second elevation, the "same" box is cleared and the outlet
            ' value is shown; otherwise the box is checked and the outlet text is left as it is.
            If Not IsElevationModeled Then
                If CommonJct.SecondElevationUsed Then
                    CurrentForm.cCHK_ElevationSame.CheckState = System.Windows.Forms.CheckState.Unchecked
                    CurrentForm.cTXT_ElevationOut.Text = ToSTR(CommonJct.ElevationOut)
                Else
                    CurrentForm.cCHK_ElevationSame.CheckState = System.Windows.Forms.CheckState.Checked
                End If
            End If

            ' The size list must be filled before the ImageSize step further down, which selects
            ' an entry by its stored value and otherwise keeps the 100% default chosen here.
            Dim JctIconSizeCombo As AFTComboBox = CurrentForm.cCMB_IconSize
            With JctIconSizeCombo
                .BindStart()
                .AFTListAdd("200" & "%", 200)
                .AFTListAdd("150" & "%", 150)
                .AFTListAdd("100" & "%", 100)
                .AFTListAdd("75" & "%", 75)
                .AFTListAdd("50" & "%", 50)
                .AFTListAdd("25" & "%", 25)
                .BindEnd()
                .AFTListSetSelectedItem("100" & "%", True)
            End With
            JctIconSizeCombo = Nothing

            ' LoadInitialPressureUnits first fills the combo with pressure units and selects the
            ' preferred one. The junction's own units then replace that choice only if they exist
            ' and can be selected, and the value text is filled only on a successful selection.
            If Not IsInitialPressureModeled Then
                If UnitsExist(CommonJct.InitialPressureUnits) Then
                    LoadInitialPressureUnits(1, CurrentForm.cCMB_InitialPressureUnits)
                    If Change_ComboBox_ListIndex(CurrentForm.cCMB_InitialPressureUnits, CommonJct.InitialPressureUnits, False, False, False) Then
                        CurrentForm.cTXT_InitialPressure.Text = ToSTR(CommonJct.InitialPressure)
                    End If
                Else
                    LoadInitialPressureUnits(1, CurrentForm.cCMB_InitialPressureUnits)
                End If
            End If

            If Not IsInitialTemperatureModeled Then
                ' With heat transfer on, the text is cleared first so that a saved value shows
                ' only when its units are found in the combo. With it off, the text box, units and
                ' label are all disabled instead.
                If OUTPUT.IsHeatTransferModeled() Then
                    CurrentForm.cTXT_InitialTemperature.Text = ""
                    If UnitsExist(CommonJct.InitialTemperatureUnits) Then

                        If Change_ComboBox_ListIndex(CurrentForm.cCMB_InitialTemperatureUnits, CommonJct.InitialTemperatureUnits, False, False, False) Then
                            CurrentForm.cTXT_InitialTemperature.Text = ToSTR(CommonJct.InitialTemperature)
                        End If
                    End If
                Else
                    EnableTextBox(CurrentForm.cTXT_InitialTemperature, False, True, True)
                    CurrentForm.cCMB_InitialTemperatureUnits.Enabled = False
                    CurrentForm.cLBL_InitialTemperature.Enabled = False
                End If
            End If

            ' The branches map the junction's special condition code to one of three option
            ' buttons. Type 27 leaves all of them alone, and so does code -1. Code 2 picks Alt1
            ' for type 21 and Alt2 for any other type, code 5 picks Alt2, and any other code picks
            ' Alt1.
            If CommonJct.JctType = 27 Then
                'it's a Differential Pressure Indicator
            ElseIf CommonJct.SpecialCondition = 0 Then
                CurrentForm.cOPT_SpecialCondition_None.Checked = True
            ElseIf CommonJct.SpecialCondition = 2 Then
                'DISCONNECTED_PUMP and BALANCED_VALVE
                If CommonJct.JctType = 21 Then 'disconnected pump
                    CurrentForm.cOPT_SpecialCondition_Alt1.Checked = True
                Else 'balanced valve
                    CurrentForm.cOPT_SpecialCondition_Alt2.Checked = True
                End If
            ElseIf CommonJct.SpecialCondition = 5 Then
                'Backpressure regulator with Escape Flow
                CurrentForm.cOPT_SpecialCondition_Alt2.Checked = True
            ElseIf CommonJct.SpecialCondition = -1 Then
                'No logic
            Else
                CurrentForm.cOPT_SpecialCondition_Alt1.Checked = True
            End If

            With CommonJct
                ' Values below transientSpecConNone set no option, and values above the three
                ' listed cases fall through without a match.
                If .SpecificJunctionType.TransientSpecialCondition >= transientSpecConEnums.transientSpecConNone Then

                    Select Case .SpecificJunctionType.TransientSpecialCondition
                        Case transientSpecConEnums.transientSpecConNone
                            CurrentForm.cOPT_ApplyTransientNone.Checked = True
                        Case transientSpecConEnums.transientSpecConIgnore
                            CurrentForm.cOPT_ApplyTransientIgnore.Checked = True
                        Case transientSpecConEnums.transientSpecConInfinitePipe
                            CurrentForm.cOPT_ApplyTransientInfinitePipe.Checked = True
                    End Select
                End If
                ' 1 shows the number only, 2 the name only and 3 both; any other value leaves both
                ' checkboxes as the form set them.
                Select Case .ShowNameNum
                    Case 1
                        CurrentForm.cCHK_DisplayNumber.CheckState = System.Windows.Forms.CheckState.Checked
                        CurrentForm.cCHK_DisplayName.CheckState = System.Windows.Forms.CheckState.Unchecked
                    Case 2
                        CurrentForm.cCHK_DisplayNumber.CheckState = System.Windows.Forms.CheckState.Unchecked
                        CurrentForm.cCHK_DisplayName.CheckState = System.Windows.Forms.CheckState.Checked
                    Case 3
                        CurrentForm.cCHK_DisplayNumber.CheckState = System.Windows.Forms.CheckState.Checked
                        CurrentForm.cCHK_DisplayName.CheckState = System.Windows.Forms.CheckState.Checked
                End Select

                ' Each icon setting falls back to the user default for this junction type when it
                ' is unset: an empty colour, a negative rotation or an icon index below 1.
                Dim JPickColor As System.Drawing.Color = .WSLabelColor
                If JPickColor.IsEmpty Then JPickColor = COMPDATA.ToolboxData(.JctType).UserDefaultColor
                Dim JPickRotateFlip As System.Drawing.RotateFlipType = .IconRotation
                If JPickRotateFlip < 0 Then JPickRotateFlip = COMPDATA.ToolboxData(.JctType).UserDefaultRotation
                Dim JPickImageIndex As Integer = .IconIndex
                If .IconIndex < 1 Then JPickImageIndex = COMPDATA.ToolboxData(.JctType).UserDefaultIcon

                CurrentForm.cIMG_Icon.Image = GetJunctionIcon(CType(.JctType, JunctionTypeEnum), JPickImageIndex, JPickRotateFlip, JPickColor, False)
                ' The Tag keeps the junction's raw IconIndex, not the fallback index used to draw
                ' the picture, so a value below 1 stays visible to later code as "use the
                ' default".
                CurrentForm.cIMG_Icon.Tag = .IconIndex
                ' A negative ImageSize means the default size. Only a stored size enables the size
                ' controls and selects that size, for example 150 selects the "150%" entry added
                ' above.
                If .ImageSize < 0 Then  'default
                    CurrentForm.cCHK_DefaultIconSize.CheckState = System.Windows.Forms.CheckState.Checked
                Else
                    CurrentForm.cCHK_DefaultIconSize.CheckState = System.Windows.Forms.CheckState.Unchecked
                    CurrentForm.cLBL_IconSize.Enabled = True
                    CurrentForm.cCMB_IconSize.Enabled = True
                    CurrentForm.cCMB_IconSize.SelectedIndex = CurrentForm.cCMB_IconSize.AFTListGetIndex(CType(.ImageSize, Integer))
                End If
                ' The design factor text is filled only for junction types that use it; for other
                ' types the box is left untouched.
                If JctUsesDesignFactor(CommonJct.JctType) Then
                    CurrentForm.cTXT_DesignFactorJct.Text = ToSTR(.DesignFactor)
                End If
                ' AddNotesCRLF formats the stored notes for the text box, and CheckNotesOnTab is
                ' then given the resulting text together with the specifications tab.
                CurrentForm.cTXT_Notes.Text = CodeBase.AddNotesCRLF(.Notes, "", True)
                CheckNotesOnTab(CurrentForm.cTab_Specs, CurrentForm.cTXT_Notes.Text)
            End With

            ' The tab order of the specifications tab is set only when the optimization list is
            ' not being set: 1 for type 2 and 0 for every other type.
            If Not SettingOptimizationList Then
                If (CurrentForm.cFormJCTObj.JctType <> 2) Then
                    CurrentForm.cTab_Specs.TabIndex = 0
                Else
                    CurrentForm.cTab_Specs.TabIndex = 1
                End If
            End If

        Catch ex As Exception
            CodeBase.WriteLog(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Fills the combo with "(None)" followed by the names of custom junctions whose type matches
    ''' JctType. Only type 8 stores the custom junction's index as item data, so the caller can find
    ''' the entry; all others store -1. Nothing is left selected afterwards.
    ''' </summary>
    Public Sub LoadCustomData(ByRef Combo As AFTComboBox, ByVal JctType As Integer)
        If EXE_Mode Then
            On Error Resume Next
        End If
        'This subroutine loads the names of a specified custom junction into
        'a combo
        Dim Index As Integer
        With Combo
            .BindStart()
            .AFTListAdd("(None)", -1)
            For Index = 1 To COMPDATA.NumCustomJcts
                If COMPDATA.CustomJctObj(Index).JctType = JctType Then
                    If JctType <> 8 Then
                        .AFTListAdd(COMPDATA.CustomJctObj(Index).CustomName, -1)
                    Else 'SHX COMPATIBILITY to check for custom modules
                        .AFTListAdd(COMPDATA.CustomJctObj(Index).CustomName, Index)
                    End If
                End If
            Next Index
            .BindEnd()
            .SelectedIndex = -1
        End With
    End Sub
    ''' <summary>
    ''' The text box is cleared before the lookup, so a junction whose saved units are not in the
    ''' length list shows a blank value rather than a number in the wrong units.
    ''' </summary>
    Public Sub LoadElevationData(ByRef Elev_Text As TextBox, ByRef Elev_Units As AFTComboBox, ByRef JctElv As Single, ByRef JctElvUnits As String)
        'load initial values for elevation and units
        If EXE_Mode Then
            On Error Resume Next
        End If
        UNITS.Load_Length_Units(Elev_Units)
        Elev_Text.Text = ""
        Dim Index As Integer = Elev_Units.AFTListGetIndex(JctElvUnits)
        If Index >= 0 Then
            Elev_Units.AFTListSetSelectedItem(JctElvUnits, True)
            Elev_Text.Text = ToSTR(JctElv)
        End If
    End Sub
    ''' <summary>
    ''' Index 0 loads volumetric units and preferred-units slot 4, and Index 1 loads mass units and
    ''' slot 5. For any other Index the combo is not reloaded and no preferred name is set. The
    ''' preferred unit is selected only when it is found in the list.
    ''' </summary>
    Public Sub LoadFlowRateUnits(ByVal Index As Integer, ByRef CMB_FlowUnits As AFTComboBox)
        If EXE_Mode Then
            On Error Resume Next
        End If
        Dim UnitsIndex As Integer
        Dim UnitsName As String
        If Index = 0 Then
            UNITS.Load_VolumetricFlowRate_Units(CMB_FlowUnits)
            UnitsName = COMPDATA.ParameterData.PreferredUnits(4)
        ElseIf Index = 1 Then
            UNITS.Load_MassFlowRate_Units(CMB_FlowUnits)
            UnitsName = COMPDATA.ParameterData.PreferredUnits(5)
        End If
        UnitsIndex = CMB_FlowUnits.AFTListGetIndex(UnitsName)
        If UnitsIndex >= 0 Then CMB_FlowUnits.SelectedIndex = UnitsIndex
    End Sub
    ''' <summary>
    ''' Index 0 loads length (head) units with preferred slot 0. Index 1 loads pressure units with
    ''' preferred slot 6, limited to absolute units when OnlyAbsolute is True. LoadCommonJctData
    ''' calls this with 1 before it applies the junction's own units.
    ''' </summary>
    Public Sub LoadInitialPressureUnits(ByVal Index As Integer, ByRef CMB_InitialPressureUnits As Control, Optional ByRef OnlyAbsolute As Boolean = False)

        If EXE_Mode Then
            On Error Resume Next
        End If
        Dim UnitsName As String
        If Index = 0 Then
            UNITS.Load_Length_Units(CMB_InitialPressureUnits)
            UnitsName = COMPDATA.ParameterData.PreferredUnits(0)
        ElseIf Index = 1 Then
            If OnlyAbsolute Then
                UNITS.Load_PressureAbsolute_Units(CMB_InitialPressureUnits)
            Else
                UNITS.Load_Pressure_Units(CMB_InitialPressureUnits)
            End If
            UnitsName = COMPDATA.ParameterData.PreferredUnits(6)
        End If
        Change_ComboBox_ListIndex(CMB_InitialPressureUnits, UnitsName, False, False, False)
    End Sub
    ''' <summary>
    ''' Fills a combo with junctions, each shown through NumberAndName and listed in the order of
    ''' the sorted junction numbers. JType 0 includes every junction; any other value includes only
    ''' that type. DontShowTag leaves out the junction with that number. ItemDataTag chooses whether
    ''' each item stores the junction number or its array index. ClearList False skips BindStart, so
    ''' the new items are added without restarting the binding.
    ''' </summary>
    Public Sub LoadJctsIntoCombo(ByRef CMB_Junctions As AFTComboBox, ByVal JType As Integer, ByRef PreSelect As Boolean, Optional ByRef DontShowTag As Integer = 0, Optional ByRef ItemDataTag As Boolean = False, Optional ByRef DirectionalTypeJctsOnly As Boolean = False, Optional ByRef ClearList As Boolean = True, Optional ByRef ShowJctType As Boolean = False)

        If EXE_Mode Then
            On Error Resume Next
        End If
        Dim NumJcts As Integer
        ' For a single type, NumJcts comes from the per-type count kept in COMPDATA, and it also
        ' sizes the array and bounds the loops below.
        Select Case JType
            Case 0
                NumJcts = GlobalMod.MaxJctIndex
            Case Else
                NumJcts = COMPDATA.NumberOfComponentTypes(JType)
        End Select
        ' With no junctions the list is emptied, if asked, by an empty bind and the routine
        ' returns at once.
        If NumJcts = 0 Then
            If ClearList Then
                CMB_Junctions.BindStart()
                CMB_Junctions.BindEnd()
            End If
            Exit Sub
        End If

        ' The array has NumJcts+1 slots and slot 0 is never filled. For JType 0 slot i holds
        ' junction i's number; otherwise the matching numbers are packed into slots 1 to Ctr.
        Dim TagArray(NumJcts) As Integer
        Dim Ctr As Integer = 0
        For i As Integer = 1 To GlobalMod.MaxJctIndex
            If JType = 0 Then
                TagArray(i) = GlobalMod.JctObj(i).Number
            ElseIf GlobalMod.JctObj(i).JctType = JType Then
                Ctr = Ctr + 1
                TagArray(Ctr) = GlobalMod.JctObj(i).Number
            End If
        Next i
        ' The numbers are sorted before the list is built, so the entry order follows the sorted
        ' numbers and not the array order of JctObj.
        Sort_Integer_Array(TagArray, NumJcts)

        Dim NumSelect As Integer = GlobalMod.SelectedObjs.NumSelectedJcts()
        Dim IT As Integer
        Dim Name As String
        With CMB_Junctions
            If ClearList Then .BindStart()
            For i As Integer = 1 To NumJcts
                If DontShowTag <> TagArray(i) Then
                    ' Each number is mapped back to its array index, and items are added only for
                    ' junctions that index resolves to.
                    IT = WORKMOD.JctIndexFromTag(TagArray(i))
                    ' And binds tighter than Or, so the test reads (IT > 0 And Not
                    ' DirectionalTypeJctsOnly) Or (DirectionalTypeJctsOnly And the type is
                    ' directional).
                    If IT > 0 And Not DirectionalTypeJctsOnly Or (DirectionalTypeJctsOnly And GlobalMod.JctObj(IT).SpecificJunctionType.JctDirectionalType) Then
                        Name = GlobalMod.JctObj(IT).NumberAndName(False, 1, False)
                        If ShowJctType Then
                            ' The type text is appended in parentheses only when the name differs
                            ' from it, compared case-insensitively, so a junction still named
                            ' after its type is not labelled twice.
                            If Not GlobalMod.JctObj(IT).Name = COMPDATA.JunctionTypeText(GlobalMod.JctObj(IT).JctType) Then Name &= " " & AddParen(COMPDATA.JunctionTypeText(GlobalMod.JctObj(IT).JctType), False)
                        End If
                        If ItemDataTag Then
                            .AFTListAdd(Name, TagArray(i))
                        Else
                            .AFTListAdd(Name, IT)
                        End If
                    End If
                End If
            Next i
            .BindEnd()
            ' PreSelect selects the first item when the list is not empty; otherwise nothing is
            ' selected.
            If PreSelect Then
                If .AFTList.Count > 0 Then
                    .SelectedItem = .AFTList.Item(0)
                Else
                    .SelectedIndex = -1
                End If
            Else
                .SelectedIndex = -1
            End If
        End With
        Exit Sub
        Stop
        Resume Next
    End Sub
    ''' <summary>
    ''' Works like LoadJctsIntoCombo, but each item's text is the junction number, a tab and the
    ''' name. When PreSelect is set and junctions are selected on the workspace, it also tries to
    ''' select each one as it is added.
    ''' </summary>
    Public Sub LoadJctsIntoList(ByRef LST_Junctions As AFTListBox, ByVal JType As Integer, ByRef PreSelect As Boolean, Optional ByRef DontShowTag As Integer = 0, Optional ByRef ItemDataTag As Boolean = False, Optional ByRef DirectionalTypeJctsOnly As Boolean = False, Optional ByRef ClearList As Boolean = True, Optional ByRef ShowJctType As Boolean = False)

        If EXE_Mode Then
            On Error Resume Next
        End If
        Dim NumJcts As Integer
        Select Case JType
            Case 0
                NumJcts = GlobalMod.MaxJctIndex
            Case Else
                NumJcts = COMPDATA.NumberOfComponentTypes(JType)
        End Select
        If NumJcts = 0 Then
            If ClearList Then
                LST_Junctions.BindStart()
                LST_Junctions.BindEnd()
            End If
            Exit Sub
        End If

        Dim TagArray(NumJcts) As Integer
        Dim Ctr As Integer = 0
        For i As Integer = 1 To GlobalMod.MaxJctIndex
            If JType = 0 Then
                TagArray(i) = GlobalMod.JctObj(i).Number
            ElseIf GlobalMod.JctObj(i).JctType = JType Then
                Ctr = Ctr + 1
                TagArray(Ctr) = GlobalMod.JctObj(i).Number
            End If
        Next i
        Sort_Integer_Array(TagArray, NumJcts)

        Dim NumSelect As Integer = GlobalMod.SelectedObjs.NumSelectedJcts()

        Dim IT As Integer
        Dim str As String
        With LST_Junctions
            If ClearList Then .BindStart()
            For i As Integer = 1 To NumJcts
                If DontShowTag <> TagArray(i) Then
                    IT = WORKMOD.JctIndexFromTag(TagArray(i))
                    If IT > 0 And Not DirectionalTypeJctsOnly Or (DirectionalTypeJctsOnly And GlobalMod.JctObj(IT).SpecificJunctionType.JctDirectionalType) Then
                        str = ToSTR(TagArray(i)) & vbTab & GlobalMod.JctObj(IT).Name

                        If ShowJctType Then
                            If Not GlobalMod.JctObj(IT).Name = COMPDATA.JunctionTypeText(GlobalMod.JctObj(IT).JctType) Then
                                str &= " " & AddParen(COMPDATA.JunctionTypeText(GlobalMod.JctObj(IT).JctType), False)
                            End If
                        End If

                        If ItemDataTag Then
                            .AFTListAdd(str, TagArray(i))
                        Else
                            .AFTListAdd(str, IT)
                        End If

                        ' NumSelect counts down as selected junctions are found, so once all of
                        ' them are matched the per-item rebinding stops.
                        If NumSelect > 0 And PreSelect Then
                            ' The binding is closed after each add so the item just added exists
                            ' in RENVEVIAList and can be selected. JctSelected returns -1 for a
                            ' selected junction.
                            .BindEnd()
                            If JctSelected(IT) = -1 Then
                                .SelectedItem = .AFTList.Item(.AFTList.Count - 1)
                                NumSelect -= 1
                            End If
                        End If
                    End If
                End If
            Next i
            .BindEnd()
            ' After the loop, PreSelect makes the first list item the selected item, and the list
            ' is left with no selection when it is empty.
            If PreSelect Then
                If .AFTList.Count > 0 Then
                    .SelectedItem = .AFTList.Item(0)
                Else
                    .SelectedIndex = -1
                End If
            Else
                .SelectedIndex = -1
            End If
        End With
    End Sub
    ''' <summary>
    ''' Checked-list version: the same filtering and item text as the list box version, but selected
    ''' junctions are marked by checking their items after the whole list is bound, instead of by
    ''' selecting them.
    ''' </summary>
    Public Sub LoadJctsIntoList(ByRef LST_Junctions As AFTCheckedListBox, ByVal JType As Integer, ByRef PreSelect As Boolean, Optional ByRef DontShowTag As Integer = 0, Optional ByRef ItemDataTag As Boolean = False, Optional ByRef DirectionalTypeJctsOnly As Boolean = False, Optional ByRef ClearList As Boolean = True, Optional ByRef ShowJctType As Boolean = False)

        If EXE_Mode Then
            On Error Resume Next
        End If
        Dim NumJcts As Integer
        Select Case JType
            Case 0
                NumJcts = GlobalMod.MaxJctIndex
            Case Else
                NumJcts = COMPDATA.NumberOfComponentTypes(JType)
        End Select
        If NumJcts = 0 Then
            If ClearList Then
                LST_Junctions.BindStart()
                LST_Junctions.BindEnd()
            End If
            Exit Sub
        End If

        Dim TagArray(NumJcts) As Integer
        Dim Ctr As Integer = 0
        For i As Integer = 1 To GlobalMod.MaxJctIndex
            If JType = 0 Then
                TagArray(i) = GlobalMod.JctObj(i).Number
            ElseIf GlobalMod.JctObj(i).JctType = JType Then
                Ctr = Ctr + 1
                TagArray(Ctr) = GlobalMod.JctObj(i).Number
            End If
        Next i
        Sort_Integer_Array(TagArray, NumJcts)

        Dim NumSelect As Integer = GlobalMod.SelectedObjs.NumSelectedJcts()

        Dim IT As Integer
        Dim str As String
        With LST_Junctions
            ' The control is hidden while it is filled and checked, and it is shown again only at
            ' the end of the With block.
            .Visible = False
            If ClearList Then .BindStart()
            For i As Integer = 1 To NumJcts
                If DontShowTag <> TagArray(i) Then
                    IT = WORKMOD.JctIndexFromTag(TagArray(i))
                    If IT > 0 And Not DirectionalTypeJctsOnly Or (DirectionalTypeJctsOnly And GlobalMod.JctObj(IT).SpecificJunctionType.JctDirectionalType) Then
                        str = ToSTR(TagArray(i)) & vbTab & GlobalMod.JctObj(IT).Name

                        If ShowJctType Then
                            If Not GlobalMod.JctObj(IT).Name = COMPDATA.JunctionTypeText(GlobalMod.JctObj(IT).JctType) Then
                                str &= " " & AddParen(COMPDATA.JunctionTypeText(GlobalMod.JctObj(IT).JctType), False)
                            End If
                        End If

                        If ItemDataTag Then
                            .AFTListAdd(str, TagArray(i))
                        Else
                            .AFTListAdd(str, IT)
                        End If
                    End If
                End If
            Next i
            .BindEnd()
            If PreSelect Then
                ' The loop runs from 1 to Count and reads item i-1 because AFTList is zero-based.
                ' Each item's stored value is passed to JctSelected, and -1 marks the item as
                ' checked.
                For i As Integer = 1 To .AFTList.Count
                    If NumSelect > 0 Then
                        IT = .AFTList.Item(i - 1).Value
                        If JctSelected(IT) = -1 Then
                            .SetItemChecked(.AFTListGetIndex(IT), True)
                            NumSelect -= 1
                        End If
                    End If
                Next i
            End If
            .Visible = True
        End With
        ' Clearing the selection removes the highlight only; the checks set above stay.
        LST_Junctions.SelectedIndex = -1
    End Sub
    ''' <summary>
    ''' Lists junction types 1 to 29 that are valid for the application and have at least one
    ''' junction in the model, with the type number as item data. The optional "All Junctions" entry
    ''' carries 0, the value the LoadJctsInto* routines treat as every type.
    ''' </summary>
    Friend Sub LoadJctTypes(ByRef Combo As AFTComboBox, Optional ByRef AddAll As Boolean = True)
        Dim JctTypeIndex As Integer
        With Combo
            .BindStart()
            If AddAll Then .AFTListAdd("All Junctions", 0)
            For JctTypeIndex = 1 To 29
                If IsJctTypeValidForApp(JctTypeIndex) Then
                    If COMPDATA.NumberOfComponentTypes(JctTypeIndex) > 0 Then
                        .AFTListAdd(COMPDATA.JunctionTypeText(JctTypeIndex), JctTypeIndex)
                    End If
                End If
            Next JctTypeIndex
            .BindEnd()
        End With
    End Sub
    ''' <summary>
    ''' Fills two parallel 1-based arrays with type names and type numbers, and ArraySize returns
    ''' the count; element 0 is never set. With OnlyExistingType False, valid types without
    ''' junctions are included too. For example, if only types 3 and 7 qualify, ArraySize is 2, with
    ''' JctTypeIndex(1) = 3 and JctTypeIndex(2) = 7 before sorting.
    ''' </summary>
    Friend Sub FillJctTypeArray(ByRef ArraySize As Integer, ByRef JctTypeName() As String, ByRef JctTypeIndex() As Integer, Optional ByRef OnlyExistingType As Boolean = True, Optional ByRef SortArray As Boolean = True, Optional ByRef ChangeLanguage As Boolean = False)
        ArraySize = 0
        For jIndex As Integer = 1 To 29
            If IsJctTypeValidForApp(jIndex) Then
                If COMPDATA.NumberOfComponentTypes(jIndex) > 0 Or Not OnlyExistingType Then
                    ArraySize += 1
                    ' Both arrays grow by one on each match and keep their contents, so they stay
                    ' the same length and index for index.
                    ReDim Preserve JctTypeName(ArraySize)
                    ReDim Preserve JctTypeIndex(ArraySize)
                    If ChangeLanguage Then
                        ' ChangeLanguage replaces the stored type text with its entry from the
                        ' JCT_TYPE language group.
                        JctTypeName(ArraySize) = LanguageObj.GetLangString(LangGroupEnum.langgroupJCT_TYPE, COMPDATA.JunctionTypeText(jIndex), "", "", "", "")
                    Else
                        JctTypeName(ArraySize) = COMPDATA.JunctionTypeText(jIndex)
                    End If
                    JctTypeIndex(ArraySize) = jIndex
                End If
            End If
        Next jIndex
        ' The sort reorders the names and carries each type number along with its name.
        If SortArray Then Sort_String_Array_With_IntegerData(JctTypeName, JctTypeIndex, ArraySize)
    End Sub
    ''' <summary>
    ''' Builds a "Variable: &lt;dependent&gt; vs. &lt;independent&gt;" label. LossType 3 names a
    ''' head, pressure or compression ratio quantity by PressureType, and 2, 5 and 8 name K, Cv and
    ''' Kv. For example, LossType 2 with FlowType 1 and FlowUnits "kg/s" gives "Variable: K vs. Mass
    ''' Flow Rate (kg/s)".
    ''' </summary>
    Function PopupCommonString(ByVal LossType As Integer, ByRef PressureType As Integer, ByRef FlowType As Integer, ByRef PressureUnits As String, ByRef FlowUnits As String) As String

        Dim JctPopup As String
        If LossType = 3 Then
            If PressureType = 0 Then
                JctPopup = "Variable: Delta Head (" & PressureUnits & ") vs. "
            ElseIf PressureType = 1 Then
                JctPopup = "Variable: Delta Pressure (" & PressureUnits & ") vs. "
            ElseIf PressureType = 8 Then
                JctPopup = "Variable: Compression Ratio (" & PressureUnits & ") vs. "
            End If
        ElseIf LossType = 2 Then
            JctPopup = "Variable: K vs. "
        ElseIf LossType = 5 Then
            JctPopup = "Variable: Cv vs. "
        ElseIf LossType = 8 Then
            JctPopup = "Variable: Kv vs. "
        End If
        ' For Cv and Kv the independent part is delta head or delta pressure, chosen by
        ' PressureType; for every other loss type it is the flow quantity chosen by FlowType.
        ' Codes that match no branch add nothing to their part of the label.
        If LossType = 5 Or LossType = 8 Then
            If PressureType = 0 Then
                JctPopup = JctPopup & "Delta Head (" & PressureUnits & ")"
            ElseIf PressureType = 1 Then
                JctPopup = JctPopup & "Delta Pressure (" & PressureUnits & ")"
            End If
        Else
            If FlowType = 0 Then
                JctPopup = JctPopup & "Volumetric Flow Rate (" & FlowUnits & ")"
            ElseIf FlowType = 1 Then
                JctPopup = JctPopup & "Mass Flow Rate (" & FlowUnits & ")"
            ElseIf FlowType = 2 Then
                JctPopup = JctPopup & "Velocity (" & FlowUnits & ")"
            ElseIf FlowType = 3 Then
                JctPopup = JctPopup & "Reynolds Number"
            End If
        End If
        PopupCommonString = JctPopup
    End Function
    ''' <summary>
    ''' Redraws workspace icons for junctions that have an image index above 0 and a ShowOnWorkspace
    ''' value of 5. Each qualifying junction is passed by array index to LoadAndSetupJctIcon
    ''' together with its own image index.
    ''' </summary>
    Friend Sub ReloadAllJctIcons(ByVal wrkspace As AFTDiagram)
        'Update the junction icons on the workspace
        If EXE_Mode Then
            On Error Resume Next
        End If
        For i As Integer = 1 To GlobalMod.MaxJctIndex
            With GlobalMod.JctObj(i)
                If .ImageIndex > 0 And .ShowOnWorkspace = 5 Then
                    WORKMOD.LoadAndSetupJctIcon(i, wrkspace, False, .ImageIndex)
                End If
            End With
        Next i
    End Sub
End Module
