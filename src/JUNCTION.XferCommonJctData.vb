' Moves the data that all junction specification dialogs share between an iCommonJunctionForm and
' its junction object. Some routines fill the dialog: the name list, the base-area choices, the
' connected-pipe labels and a base-area readout built from the chosen pipe's geometry.
' XferCommonJctData writes the dialog back into the junction object. It raises the global
' GraphicsChange flag whenever the workspace display must be redrawn. When EXE_Mode is set,
' several routines run under On Error Resume Next, so a failing statement is skipped rather than
' aborting the transfer.
Option Compare Text
Imports System.Windows.Forms
Imports AFTCOMMON2dot2LIB.CODE
Imports CodeBase.GlobalMod
Imports DevExpress.XtraBars.Docking
Imports DevExpress.XtraCharts
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.ViewInfo
Imports EGIS.ShapeFileLib
Imports AFTCOMMON2dot2LIB.PDF
Imports AFTCOMMON2dot2LIB.UNITS
Imports AFTCOMMON2dot2LIB.VB
Imports AFTCOMMON2dot2LIB.FORMS
Imports AFTCOMMON2dot2LIB.NUMBERS
Imports AFTCOMMON2dot2LIB.STRINGS
Partial Module JUNCTION
#Region "Common Junction Functions"
    ''' <summary>
    ''' Labels the upstream and downstream connected pipes from the junction's first two pipe
    ''' numbers, then optionally refreshes the base-area readout. A positive pipe number is shown as
    ''' upstream and a negative one, without its sign, as downstream.
    ''' </summary>
    Public Sub SetPipeLabels(ByRef SourceForm As iCommonJunctionForm, ByVal FindArea As Boolean)
        ' With EXE_Mode set, any error moves on to the next statement, so a bad pipe lookup leaves
        ' a label unchanged instead of raising.
        If EXE_Mode Then On Error Resume Next
        Dim PipeTag1 As Integer
        Dim PipeTag2 As Integer
        Dim PipeIndex1 As Integer
        Dim PipeIndex2 As Integer

        Dim JctObj As CJctCommon = SourceForm.cFormJCTObj
        PipeTag1 = JctObj.PipeNumber(1)
        PipeTag2 = JctObj.PipeNumber(2)
        PipeIndex1 = PipeIndexFromTag(Math.Abs(PipeTag1))
        PipeIndex2 = PipeIndexFromTag(Math.Abs(PipeTag2))
        JctObj = Nothing
        With SourceForm
            ' Example: PipeTag1 = 5 and PipeTag2 = -7 give Upstream "5" and Downstream "7". When
            ' both numbers are positive, the second assignment wins, so tags 3 and 8 show Upstream
            ' "8".
            If PipeTag1 > 0 Then .cLBL_ConnectedPipe_Upstream.Text = ToSTR(PipeTag1)
            If PipeTag1 < 0 Then .cLBL_ConnectedPipe_Downstream.Text = ToSTR(Math.Abs(PipeTag1))
            If PipeTag2 > 0 Then .cLBL_ConnectedPipe_Upstream.Text = ToSTR(PipeTag2)
            If PipeTag2 < 0 Then .cLBL_ConnectedPipe_Downstream.Text = ToSTR(Math.Abs(PipeTag2))
            ' "None" is written only when no number of that sign exists; a zero tag counts as
            ' neither side. So tags 0 and 0 set both labels to "None".
            If PipeTag1 <= 0 And PipeTag2 <= 0 Then .cLBL_ConnectedPipe_Upstream.Text = "None"
            If PipeTag1 >= 0 And PipeTag2 >= 0 Then .cLBL_ConnectedPipe_Downstream.Text = "None"
        End With
        ' The base-area text depends on which pipes are connected, so callers pass True when the
        ' pipe connections may have changed.
        If FindArea Then
            SetBaseAreaOnSpecWindow(SourceForm)
        End If
    End Sub
    ''' <summary>
    ''' Fills a combo with base-area choices, storing the numeric type as each item's value, so
    ''' UserBaseAreaText and the value codes stay in step. It then selects DefaultBaseAreaType.
    ''' </summary>
    Friend Sub LoadUserBaseAreaTypes(ByRef Combo1 As AFTComboBox, Optional ByRef DefaultBaseAreaType As Integer = 0, Optional ByRef LoadReduced As Boolean = False)
        Dim CurrentBaseArea, LastDisplayedBaseArea As Integer
        With Combo1
            .BindStart()
            LastDisplayedBaseArea = 5
            For CurrentBaseArea = 0 To LastDisplayedBaseArea
                ' Types 4 and 5 (the reduced-pipe choices) are added only when LoadReduced is
                ' True; otherwise the list holds types 0 to 3.
                If CurrentBaseArea = 4 And Not LoadReduced Then
                ElseIf CurrentBaseArea = 5 And Not LoadReduced Then
                Else : .AFTListAdd(UserBaseAreaText(CurrentBaseArea), CurrentBaseArea)
                End If
            Next CurrentBaseArea
            ' The selection is cleared first and then set to the item whose value matches the
            ' default. If that lookup gives a negative index, for example a default of 4 with
            ' LoadReduced False, the first item is selected instead.
            .BindEnd() : .SelectedIndex = -1 : .SelectedIndex = .AFTListGetIndex(DefaultBaseAreaType)
            If .SelectedIndex < 0 Then .SelectedIndex = 0
        End With
    End Sub
    ''' <summary>
    ''' Splits a custom name at the first "RPM=" and returns the tail through the ByRef
    ''' PumpConfigString. Both arguments are changed in place, and a null or empty name yields an
    ''' empty config string.
    ''' </summary>
    Friend Sub SplitPumpConfigRefersTo(ByRef CustName As String, ByRef PumpConfigString As String)
        If String.IsNullOrEmpty(CustName) Then
            PumpConfigString = ""
        Else
            Dim PumpIndex As Integer = CustName.IndexOf("RPM=")
            If PumpIndex >= 0 Then
                PumpConfigString = CommonStrings.RightX(CustName, PumpIndex)
                ' The name keeps only the text before "RPM=", trimmed, so "Pump A RPM=..." leaves
                ' CustName as "Pump A".
                CustName = CustName.Substring(0, PumpIndex).Trim
            Else
                PumpConfigString = ""
            End If
        End If
    End Sub
    ''' <summary>
    ''' Maps base-area type codes 0 to 5 to display text; any other code falls through the Select
    ''' and returns Nothing.
    ''' </summary>
    Friend Function UserBaseAreaText(ByRef BaseAreaType As Integer) As String
        Select Case BaseAreaType
            Case 0
                UserBaseAreaText = "Upstream Pipe"
            Case 1
                UserBaseAreaText = "Downstream Pipe"
            Case 2
                UserBaseAreaText = "User Specified Area"
            Case 3
                UserBaseAreaText = "User Specified Diameter"
            Case 4
                UserBaseAreaText = "Upstream Pipe Reduced"
            Case 5
                UserBaseAreaText = "Downstream Pipe Reduced"
        End Select
    End Function
    Friend Sub SetBaseAreaOnSpecWindow(ByRef SourceForm As iCommonJunctionForm)
        'Sets the Base Area text controls in a junction calculation dialog in accordance with what type of ares is used to calculate Cd in that dialog
        If EXE_Mode Then On Error Resume Next
        With SourceForm
            ' The selected item's value is the type code stored by LoadUserBaseAreaTypes.
            Dim BaseAreaType As Integer = .cCMB_BaseAreaType.AFTListSelectedValue
            Select Case BaseAreaType
                ' Types 2 and 3 take their area from user input elsewhere in the dialog, so no
                ' pipe geometry is read.
                Case 2, 3 ' User Specified
                    With .cTXT_BaseArea : .Multiline = True : .WordWrap = True : .Text = "Base Area: User Specified" : End With
                Case Else
                    Dim BaseArea As Single
                    Dim BaseAreaUnits As String
                    Dim AreaUnits As String
                    Dim BaseAreaPipe As Integer
                    Dim BaseAreaPipeTag As Integer
                    Dim PipeDiameter As Single
                    Dim PipeDiaUnits As String
                    Dim ErrMsg1 As String
                    With SourceForm.cFormJCTObj
                        Dim BranchTag1, BranchTag2 As Integer
                        Dim BranchIndex1, BranchIndex2 As Integer
                        BranchTag1 = .PipeNumber(1)
                        BranchTag2 = .PipeNumber(2)
                        BranchIndex1 = PipeIndexFromTag(Math.Abs(BranchTag1))
                        BranchIndex2 = PipeIndexFromTag(Math.Abs(BranchTag2))
                        ' Types 0 and 4 use the first pipe and its signed number, so a negative
                        ' first number later counts as unspecified. Types 1 and 5 use the second
                        ' pipe with the sign removed.
                        Select Case BaseAreaType
                            Case 0, 4
                                BaseAreaPipe = BranchIndex1
                                BaseAreaPipeTag = BranchTag1
                            Case 1, 5
                                BaseAreaPipe = BranchIndex2
                                BaseAreaPipeTag = Math.Abs(BranchTag2)
                        End Select
                    End With
                    With .cTXT_BaseArea
                        ' The area is unspecified when no pipe index was found or the chosen pipe
                        ' number is negative. The pipe number is named in the message only when it
                        ' is positive.
                        If BaseAreaPipe = 0 Or BaseAreaPipeTag < 0 Then
                            .Multiline = True : .WordWrap = True
                            If BaseAreaPipeTag > 0 Then
                                .Text = "Base Area from Pipe " & ToSTR(Math.Abs(BaseAreaPipeTag)) & ": Unspecified"
                            Else
                                .Text = "Base Area: Unspecified"
                            End If
                            Exit Sub
                        End If
                    End With
                    With PipeObj(BaseAreaPipe)
                        Select Case .Geometry
                            ' The diameter comes from the reduced input diameter in feet,
                            ' converted back into the pipe's own diameter units. Without valid
                            ' units it is treated as 0.
                            Case GeometryConstants.GeomCircular, GeometryConstants.GeomPDxDxH
                                If UnitsExist(.IDUnits) Then
                                    PipeDiameter = CSng(.IDFeet(diaChangeEnum.diaInputReduced) * UNITS.Convert_From_Feet(.IDUnits))
                                Else : PipeDiameter = 0.0#
                                End If
                                PipeDiaUnits = .IDUnits.Trim
                                ' 0.785398175 is pi/4, so a diameter of 2 gives an area of about
                                ' 3.1416 in the squared diameter units. GetBaseArea receives those
                                ' units and fills AreaUnits for display.
                                BaseArea = CSng(0.785398175 * PipeDiameter ^ 2)
                                BaseAreaUnits = .IDUnits
                                GetBaseArea(BaseAreaUnits, BaseArea, AreaUnits)
                            Case GeometryConstants.GeomRectangular
                                If UnitsExist(.NonCylinderDimension1Units) Then
                                    'first dimension is squared, units are squared
                                    BaseArea = CSng(0.785398175 * (.NonCylinderDimension1 ^ 2 - (UNITS.Convert_From_Feet(.NonCylinderDimension1Units) * UNITS.Convert_To_Feet(.NonCylinderDimension2Units) * .NonCylinderDimension2) ^ 2))
                                    GetBaseArea(PipeObj(BaseAreaPipe).NonCylinderDimension1Units, BaseArea, AreaUnits)
                                Else : BaseArea = 0.0# : AreaUnits = ""
                                End If
                            Case GeometryConstants.GeomDuct
                                If UnitsExist(.NonCylinderDimension1Units) Then
                                    ' Width times height in feet gives square feet, which is then
                                    ' converted to the user's preferred area units.
                                    BaseArea = CSng(.DuctWidthFeet(diaChangeEnum.diaInput) * .DuctHeightFeet(diaChangeEnum.diaInput))
                                    AreaUnits = ParameterData.PreferredUnits(FieldIndex.Area)
                                    BaseArea *= Convert_From_Feet_Squared(AreaUnits)
                                Else : BaseArea = 0.0# : AreaUnits = ""
                                End If
                            Case Else
                                ' For other geometries, dimension 1 is used directly as the area.
                                BaseArea = .NonCylinderDimension1
                                GetBaseArea(PipeObj(BaseAreaPipe).NonCylinderDimension1Units, BaseArea, AreaUnits)
                        End Select
                    End With
                    With .cTXT_BaseArea
                        Dim msg1Start As Integer = 0
                        ' Units containing "None" mean the pipe has no usable size, so an
                        ' unspecified message replaces the numbers.
                        If AreaUnits.IndexOf("None") >= 0 Then
                            .WordWrap = True
                            .Text = "Base Area from Pipe " & ToSTR(BaseAreaPipeTag) & ": Unspecified"
                        Else
                            .Text = FormatStandard(BaseArea, True) & " " & AreaUnits
                            ' PipeDiaUnits is assigned only in the circular branch, so the "(D =
                            ' ...)" suffix appears only for circular pipes.
                            If Not String.IsNullOrEmpty(PipeDiaUnits) Then .Text &= " (D = " & FormatStandard(PipeDiameter, True) & " " & PipeDiaUnits & ")"
                            .Multiline = True : .WordWrap = True
                            ErrMsg1 = "Base Area from Pipe " & BaseAreaPipeTag & ":"
                            ' The pipe heading goes on its own line above the value, for example
                            ' "Base Area from Pipe 4:" followed by the area and its units.
                            .Text = ErrMsg1 & vbCrLf & .Text
                            msg1Start = .TextLength
                        End If
                    End With
            End Select
        End With
    End Sub
#End Region
    ''' <summary>
    ''' Fills the name combo with each distinct junction name, then makes sure the edited junction's
    ''' own name is present and selected.
    ''' </summary>
    Public Sub SetupJctName(ByRef SourceForm As iCommonJunctionForm)
        Dim JctIndex As Integer
        Dim JctNameCollection As New Collections.Hashtable
        With SourceForm.cCMB_Name
            .BindStart()
            For JctIndex = 1 To MaxJctIndex
                ' A failure on any one junction index, such as a missing object or a Nothing name
                ' used as a Hashtable key, is swallowed, and that index is skipped.
                Try
                    ' Hashtable keys compare case-sensitively, so names that differ only in letter
                    ' case each get their own entry despite Option Compare Text.
                    If Not JctNameCollection.Contains(JctObj(JctIndex).Name) Then
                        JctNameCollection.Add(JctObj(JctIndex).Name, -1)
                        .AFTListAdd(JctObj(JctIndex).Name, True)
                    End If
                Catch ex As Exception

                End Try

            Next JctIndex
            ' The current junction's name is added last so it is always selectable, even if it was
            ' not found among the junction objects.
            If Not JctNameCollection.Contains(SourceForm.cFormJCTObj.Name) Then
                JctNameCollection.Add(SourceForm.cFormJCTObj.Name, -1)
                .AFTListAdd(SourceForm.cFormJCTObj.Name, True)
            End If
            .BindEnd() : .AFTListSetSelectedItem(SourceForm.cFormJCTObj.Name, True)
        End With

    End Sub
    ''' <summary>
    ''' Copies the dialog's shared fields into the form's junction object. GraphicsChange is set to
    ''' True when the number, name, label display, icon size or similar workspace-visible data
    ''' changes. When ChangeTag is True, an edited junction number is applied as well.
    ''' </summary>
    Public Sub XferCommonJctData(ByRef CurrentForm As iCommonJunctionForm, ByVal ChangeTag As Boolean)
        If EXE_Mode Then On Error Resume Next
        With CurrentForm
            ' GraphicsChange is shared state, so it is reset here and only set again by the steps
            ' below.
            GraphicsChange = False
            Dim NewJctNum As Integer
            Dim UserChoice As System.Windows.Forms.DialogResult
            Dim MakeNameLabelVisible As Boolean
            Dim DebugStr As String

            Dim Ctrl1TimeOut, Ctrl2TimeOut As Boolean
            Dim Ctrl1TimIn, Ctrl2TimeIn As Boolean
            With .cFormJCTObj
                Dim ChangeString As String
                Dim PrevIcon As Integer
                Dim PrevSpecialCon As Integer

                If GeneralDebugFlag = gendebugEnum.gendebugSpecWinClose Then
                    DebugStr = "  Starting common transfer"
                    CommonFiles.WriteDebugLineToFile(DebugStr, 0, "", 1, 0, False)
                End If

                ' For CompConfig and CompWye both flags are True, which skips the initial pressure
                ' and initial temperature transfers below; every other type transfers both.
                Select Case .JctType
                    Case ComponentConstants.CompConfig : Ctrl1TimIn = True : Ctrl2TimeIn = True
                    Case ComponentConstants.CompBranch : Ctrl1TimIn = False : Ctrl2TimeIn = False
                    Case ComponentConstants.CompWye : Ctrl1TimIn = True : Ctrl2TimeIn = True
                    Case Else : Ctrl1TimIn = False : Ctrl2TimeIn = False
                End Select

                MakeNameLabelVisible = False
                ' With Ctrl1TimeOut set True, the second-elevation block below always takes its
                ' Else branch and clears SecondElevationUsed.
                Ctrl1TimeOut = True

                If ChangeTag Then
                    Dim TempText As String
                    TempText = CurrentForm.cTXT_JctNumber.Text
                    NewJctNum = CInteger(TempText, False)
                    ' The number is applied only when it differs and the form is bound to a
                    ' junction index above 0.
                    If NewJctNum <> .Number Then
                        If CurrentForm.cCurrentJctIndex > 0 Then 'make sure we aren't working on a file loaded in the old user interface; if we are, we will skip processing here.
                            If GeneralDebugFlag = gendebugEnum.gendebugSpecWinClose Then
                                ChangeString = "  Number changed checks"
                                CommonFiles.WriteDebugLineToFile(ChangeString, 0, "", 1, 0, False)
                            End If
                            ' ChangeJctDeltas must see the old number, so it runs before .Number
                            ' is overwritten.
                            ChangeJctDeltas(.Number, CInteger(CurrentForm.cTXT_JctNumber.Text, False))
                            .Number = CInteger(CurrentForm.cTXT_JctNumber.Text, False)
                            PrevIcon = .ImageIndex
                            GraphicsChange = True
                        End If
                    End If
                End If

                ' StrComp returns nonzero when the strings differ, and this Binary comparison is
                ' case-sensitive. The <> test on the next line follows Option Compare Text, so a
                ' name that changes only in case skips the prompt but is still saved.
                If StrComp(CurrentForm.cFormJCTObj.Name, CType(CurrentForm.cCMB_Name, ComboBox).Text, CompareMethod.Binary) Then
                    If GeneralDebugFlag = gendebugEnum.gendebugSpecWinClose Then
                        ChangeString = "  Name changed checks"
                        CommonFiles.WriteDebugLineToFile(ChangeString, 0, "", 1, 0, False)
                    End If
                    ' The user is asked about showing the name only when the junction still has
                    ' its default type name, name display is off and the dialog is in normal
                    ' usage.
                    If .Name <> CType(CurrentForm.cCMB_Name, ComboBox).Text And .Name = JunctionTypeText(.JctType) And CurrentForm.cCHK_DisplayName.CheckState = System.Windows.Forms.CheckState.Unchecked And CurrentForm.cFormUsage = specwinUsageEnum.specwinUsageNormal Then
                        ' The cursor is switched to the default for the message box and restored
                        ' afterwards.
                        Dim OldCursor As Cursor = Cursor.Current
                        Cursor.Current = Cursors.Default
                        DebugStr = "Do you want to display the " & JunctionTypeText(.JctType) & " junction name on the Workspace?"
                        UserChoice = COMMON.ShowMessage(DebugStr, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Nothing, -1, System.Windows.Forms.MessageBoxDefaultButton.Button1, Nothing)
                        If UserChoice = System.Windows.Forms.DialogResult.Yes Then CurrentForm.cCHK_DisplayName.CheckState = System.Windows.Forms.CheckState.Checked
                        Cursor.Current = OldCursor
                    End If
                    .Name = CType(CurrentForm.cCMB_Name, ComboBox).Text
                    GraphicsChange = True
                End If

                If GeneralDebugFlag = gendebugEnum.gendebugSpecWinClose Then
                    ChangeString = "  Second elevation checks"
                    CommonFiles.WriteDebugLineToFile(ChangeString, 0, "", 1, 0, False)
                End If

                If Not Ctrl1TimeOut Then
                    If CurrentForm.cCHK_ElevationSame.CheckState = CheckState.Checked Or CurrentForm.cTXT_ElevationOut.Text = Nothing Then
                        .SecondElevationUsed = CheckState.Unchecked
                    Else
                        .SecondElevationUsed = True
                        .ElevationOut = CSingle(CurrentForm.cTXT_ElevationOut.Text, False, False)
                    End If
                Else : .SecondElevationUsed = CheckState.Unchecked
                End If

                ' Ctrl2TimeOut is never assigned, so it stays False and the elevation is always
                ' transferred. An empty elevation is stored as 0 with units "None".
                If Not Ctrl2TimeOut Then
                    If GeneralDebugFlag = gendebugEnum.gendebugSpecWinClose Then
                        ChangeString = "  Regular elevation checks"
                        CommonFiles.WriteDebugLineToFile(ChangeString, 0, "", 1, 0, False)
                    End If
                    If Not String.IsNullOrEmpty(CurrentForm.cTXT_Elevation.Text) Then
                        .Elevation = CSingle(CurrentForm.cTXT_Elevation.Text, False, False)
                        .ElevationUnits = CType(CurrentForm.cCMB_ElevationUnits, ComboBox).Text
                    Else : .Elevation = 0.0# : .ElevationUnits = "None"
                    End If
                End If

                If Not Ctrl1TimIn Then
                    If GeneralDebugFlag = gendebugEnum.gendebugSpecWinClose Then
                        ChangeString = "  Initial pressure transfer"
                        CommonFiles.WriteDebugLineToFile(ChangeString, 0, "", 1, 0, False)
                    End If
                    .InitialPressureType = 1
                    ' Comparing a string with Nothing in VB treats Nothing as an empty string, so
                    ' an empty box also takes the Else branch.
                    If CurrentForm.cTXT_InitialPressure.Text <> Nothing Then
                        .InitialPressure = CDouble(CurrentForm.cTXT_InitialPressure.Text, False, False)
                        .InitialPressureUnits = CType(CurrentForm.cCMB_InitialPressureUnits, ComboBox).Text
                    Else : .InitialPressure = 0.0# : .InitialPressureUnits = "None"
                    End If
                End If

                If Not Ctrl2TimeIn Then
                    If GeneralDebugFlag = gendebugEnum.gendebugSpecWinClose Then
                        ChangeString = "  Initial temperature transfer"
                        CommonFiles.WriteDebugLineToFile(ChangeString, 0, "", 1, 0, False)
                    End If
                    If CurrentForm.cTXT_InitialTemperature.Text <> Nothing Then
                        .InitialTemperature = CDouble(CurrentForm.cTXT_InitialTemperature.Text, False, False)
                        .InitialTemperatureUnits = CType(CurrentForm.cCMB_InitialTemperatureUnits, ComboBox).Text
                    Else : .InitialTemperature = 0.0# : .InitialTemperatureUnits = "None"
                    End If
                End If

                Dim SpecCondChange As Boolean
                SpecCondChange = False
                ' Each junction type maps the option buttons to its own SpecialCondition codes.
                ' PrevSpecialCon records the old value so a change can be detected.
                If .JctSupportsSpecialConditions() Then
                    If GeneralDebugFlag = gendebugEnum.gendebugSpecWinClose Then
                        ChangeString = "  Special condition transfer"
                        CommonFiles.WriteDebugLineToFile(ChangeString, 0, "", 1, 0, False)
                    End If
                    PrevSpecialCon = .SpecialCondition
                    ' Check valves keep their existing special condition untouched.
                    If .JctType = ComponentConstants.CompCheckValve Then

                    ElseIf CurrentForm.cOPT_SpecialCondition_None.Checked Then
                        .SpecialCondition = 0
                    ElseIf .JctType = ComponentConstants.CompRectContraction Or .JctType = ComponentConstants.CompOrificePlateLimEOU Or .JctType = ComponentConstants.CompOrificePlateSimple Then
                        ' If neither alternate option is checked, the existing value is kept.
                        If CurrentForm.cOPT_SpecialCondition_Alt1.Checked Then .SpecialCondition = 1 Else If CurrentForm.cOPT_SpecialCondition_Alt2.Checked Then .SpecialCondition = 2
                    ElseIf .JctType = ComponentConstants.CompSideOutlet Then
                        .SpecialCondition = 2
                    ElseIf .JctType = ComponentConstants.CompExpan2 Then
                        .SpecialCondition = 2
                    ElseIf .JctType = ComponentConstants.CompPump Then
                        ' GetOption reads the option group on the None button's parent, with -1 as
                        ' the default. Position 1 maps to code 2 and position 2 to code 5; any
                        ' other result leaves the value unchanged.
                        Select Case CommonControls.GetOption(CurrentForm.cOPT_SpecialCondition_None.Parent, -1)
                            Case 1 : .SpecialCondition = 2
                            Case 2 : .SpecialCondition = 5
                        End Select
                    ElseIf .JctType = ComponentConstants.CompWyeStandard Or .JctType = ComponentConstants.CompWyeUser Or .JctType = ComponentConstants.CompTeeBullHead Or .JctType = ComponentConstants.CompTeeStandard Or .JctType = ComponentConstants.CompTeeStandardLO Then
                        Select Case CommonControls.GetOption(CurrentForm.cOPT_SpecialCondition_None.Parent, -1)
                            Case 2 : .SpecialCondition = 5
                        End Select
                    Else : If CurrentForm.cOPT_SpecialCondition_Alt1.Checked Then .SpecialCondition = 1
                    End If
                    If PrevSpecialCon <> .SpecialCondition Then SpecCondChange = True
                End If

                PrevSpecialCon = .SpecificJunctionType.TransientSpecialCondition
                ' The transient condition is updated only when its current value is at least
                ' transientSpecConNone; the option group's result defaults to 0.
                If .SpecificJunctionType.TransientSpecialCondition >= transientSpecConEnums.transientSpecConNone Then
                    .SpecificJunctionType.TransientSpecialCondition = CommonControls.GetOption(CurrentForm.cOPT_ApplyTransientNone.Parent, 0)
                    If PrevSpecialCon <> .SpecificJunctionType.TransientSpecialCondition Then SpecCondChange = True
                End If
                If GeneralDebugFlag = gendebugEnum.gendebugSpecWinClose Then
                    ChangeString = "  Workspace display transfer"
                    CommonFiles.WriteDebugLineToFile(ChangeString, 0, "", 1, 0, False)
                End If
                ' ShowNameNum is a bit sum: number only = 1, name only = 2, both = 3, neither = 0.
                PrevIcon = .ShowNameNum
                .ShowNameNum = 0
                If CurrentForm.cCHK_DisplayNumber.CheckState = System.Windows.Forms.CheckState.Checked Then .ShowNameNum = 1
                If CurrentForm.cCHK_DisplayName.CheckState = System.Windows.Forms.CheckState.Checked Then .ShowNameNum += 2
                If PrevIcon <> .ShowNameNum Then GraphicsChange = True

                If GeneralDebugFlag = gendebugEnum.gendebugSpecWinClose Then
                    ChangeString = "  Icon size transfer"
                    CommonFiles.WriteDebugLineToFile(ChangeString, 0, "", 1, 0, False)
                End If
                PrevIcon = CInt(.ImageSize)
                ' Checked stores -1 for the default size and Unchecked stores the selected item's
                ' value. An indeterminate state leaves ImageSize as it was.
                Select Case CurrentForm.cCHK_DefaultIconSize.CheckState
                    Case System.Windows.Forms.CheckState.Checked : .ImageSize = -1
                    Case System.Windows.Forms.CheckState.Unchecked : .ImageSize = CurrentForm.cCMB_IconSize.SelectedItem.value
                End Select
                If PrevIcon <> .ImageSize Then GraphicsChange = True

                If GeneralDebugFlag = gendebugEnum.gendebugSpecWinClose Then
                    ChangeString = "  Notes transfer"
                    CommonFiles.WriteDebugLineToFile(ChangeString, 0, "", 1, 0, False)
                End If
                .Notes = CommonStrings.RemoveNotesCRLF(CurrentForm.cTXT_Notes.Text, "", True)

                If GeneralDebugFlag = gendebugEnum.gendebugSpecWinClose Then
                    ChangeString = "  Icon image transfer"
                    CommonFiles.WriteDebugLineToFile(ChangeString, 0, "", 1, 0, False)
                End If
                PrevIcon = .IconIndex
                .IconIndex = CInt(CurrentForm.cIMG_Icon.Tag)
                ' The workspace image is redrawn only for a placed junction. An empty label color,
                ' a negative rotation or a negative icon index each falls back to that junction
                ' type's toolbox default.
                If .ImageIndex > 0 And CurrentForm.cCurrentJctIndex > 0 Then
                    Dim DefColor As System.Drawing.Color
                    DefColor = .WSLabelColor
                    If DefColor.IsEmpty Then DefColor = ToolboxData(.JctType).UserDefaultColor
                    Dim NewAngle As System.Drawing.RotateFlipType
                    NewAngle = .IconRotation
                    If NewAngle < 0 Then NewAngle = ToolboxData(.JctType).UserDefaultRotation
                    Dim NewIcon As Integer
                    NewIcon = .IconIndex
                    If NewIcon < 0 Then NewIcon = ToolboxData(.JctType).UserDefaultIcon
                    .GoJunction.Image.Image = CType(GetJunctionIcon(.JctType, NewIcon, NewAngle, DefColor, False), System.Drawing.Image)
                End If

                If JctUsesDesignFactor(.JctType) Then
                    If GeneralDebugFlag = gendebugEnum.gendebugSpecWinClose Then
                        ChangeString = "  Design factor transfer"
                        CommonFiles.WriteDebugLineToFile(ChangeString, 0, "", 1, 0, False)
                    End If
                    ' An empty design factor box stores 1.0.
                    If CurrentForm.cTXT_DesignFactorJct.Text <> Nothing Then
                        .DesignFactor = CSingle(CurrentForm.cTXT_DesignFactorJct.Text, False, False)
                    Else
                        .DesignFactor = 1.0#
                    End If
                End If

                ' With Option Compare Text, "none" in any letter case is normalized to "None", as
                ' is an empty file name.
                If String.IsNullOrEmpty(CurrentForm.cRawDataFileName) Or CurrentForm.cRawDataFileName = "None" Then
                    If GeneralDebugFlag = gendebugEnum.gendebugSpecWinClose Then
                        ChangeString = "  Raw Data empty"
                        CommonFiles.WriteDebugLineToFile(ChangeString, 0, "", 1, 0, False)
                    End If
                    .RawDataFileName = "None"
                Else
                    If GeneralDebugFlag = gendebugEnum.gendebugSpecWinClose Then
                        ChangeString = "  Raw Data transfer"
                        CommonFiles.WriteDebugLineToFile(ChangeString, 0, "", 1, 0, False)
                    End If
                    .RawDataFileName = CurrentForm.cRawDataFileName
                End If

                ' Not every dialog has a custom list; when it is absent, CustomName is left
                ' unchanged.
                If CurrentForm.cCMB_CustomList IsNot Nothing Then
                    If Not String.IsNullOrEmpty(CType(CurrentForm.cCMB_CustomList, ComboBox).Text) And CType(CurrentForm.cCMB_CustomList, ComboBox).Text <> "(None)" Then
                        If GeneralDebugFlag = gendebugEnum.gendebugSpecWinClose Then
                            ChangeString = "  Custom name transfer"
                            CommonFiles.WriteDebugLineToFile(ChangeString, 0, "", 1, 0, False)
                        End If
                        .CustomName = CType(CurrentForm.cCMB_CustomList, ComboBox).Text
                        .CustomName = CommonStrings.Clean_String(.CustomName)
                    Else
                        If GeneralDebugFlag = gendebugEnum.gendebugSpecWinClose Then
                            ChangeString = "  Custom name empty"
                            CommonFiles.WriteDebugLineToFile(ChangeString, 0, "", 1, 0, False)
                        End If
                        .CustomName = "None"
                    End If
                End If

                ' Clears any error left behind by On Error Resume Next, so callers do not see a
                ' stale Err state.
                Err.Clear()
            End With
            If GeneralDebugFlag = gendebugEnum.gendebugSpecWinClose Then
                Dim ChangeString As String = "  Done with common transfer"
                CommonFiles.WriteDebugLineToFile(ChangeString, 0, "", 1, 0, False)
            End If
        End With
    End Sub
    ''' <summary>
    ''' Looks up a valve name. It returns -1 for a custom component and the 1-based position in
    ''' AddLossMgr for a database valve. It returns 0 for an empty or unknown name, and an unknown
    ''' name also shows a message unless SuppressMessage is True.
    ''' </summary>
    Friend Function VlvDBType(ByRef ValveName As String, Optional ByRef SuppressMessage As Boolean = False) As Integer
        Dim DisplayStr As String
        Dim ValveDBIndex As Integer
        VlvDBType = 0
        Dim cltr As Integer
        If EmptyString(ValveName) Then Exit Function
        ValveDBIndex = GetCustomCompIndex(ValveName)
        ' A custom component match takes priority over the loss database.
        If ValveDBIndex > 0 Then Return -1
        With AddLossMgr
            For cltr = 1 To .count
                With .AddLossItem(cltr)
                    If .Category = CAddLoss.addlossCatEnum.addlossCatValve Then
                        ' Both sides are uppercased, so the match ignores case; the first matching
                        ' valve-category item wins, for example position 3 returns 3.
                        If ToUpperAFT(.GetDisplayName(CAddLoss.displayNameEnum.nameValveFitting, True)) = ToUpperAFT(ValveName) Then  'seems backwards, but we are comparing the user input to the DB name
                            VlvDBType = cltr
                            Exit Function
                        End If
                    End If
                End With
            Next cltr
        End With
        ' Reached only when no item matched, so the cursor is reset before the warning is shown.
        Cursor.Current = Cursors.Default
        If Not SuppressMessage Then
            DisplayStr = "Error reading in custom junction component '" & ValveName & "'. This component is no longer in your user data file."
            COMMON.ShowMessage(DisplayStr, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, -1, System.Windows.Forms.MessageBoxDefaultButton.Button1, Nothing)
        End If
        VlvDBType = 0
    End Function
End Module
