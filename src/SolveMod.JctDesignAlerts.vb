' Writes design-alert results into the output window. DispWHDesignAlerts copies alert strings
' already built by COMPDATA.DesignAlertMgr into the general warnings list, grouped by object type.
' DispJctDesignAlerts checks each junction's alert limits against its computed output, lists each
' breach and colours the matching cells in the junction grids. Both work on shared state: the
' design alert manager, JctObj, FORMMDI.AnalysisType and the FORMOutput controls. Every alert
' written sets FORMOutput.WarningLevel to 3 and DesignAlertsExist to True. In waterhammer runs,
' DispJctDesignAlerts opens the transient output file before its junction loop and closes it
' afterwards.
Option Compare Text
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.FileIO.FileSystem 'Add a Reference to Microsoft VisualBasic to access this
Imports System.Collections.Generic
Imports System.IO 'Used to create download paths for the help windows
Imports System.Net.Sockets 'For Port Input
Imports ArrowGlobal
Imports System.Windows.Forms
Imports EGISS.Shapelib.CSharp
Imports C1.Win.C1FlexGrid.Util
Imports CSUTIL
Imports CSWORDARROW

Partial Module SolveMod

       ''' <summary>
       ''' Appends alert strings that the design alert manager has already built for pipes,
       ''' junctions, pump summaries, valve summaries and force sets, in that fixed order. It
       ''' evaluates no limits itself. A type that returns no strings adds nothing, so when every
       ''' count comes back zero the list and the warning flags are left untouched.
       ''' </summary>
       Friend Sub DispWHDesignAlerts()

           Dim i As Integer
           ' Starts with a single slot. The loops below read from index 1 up to the returned
           ' count, so the manager must return an array that reaches at least that index, and slot
           ' 0 is never shown.
           Dim AlertString(0) As String
           ' Shared by the first four blocks, so the blank separator and the 'Transient Design
           ' Alerts' heading are written once, above whichever of those types first has alerts,
           ' not once per type.
           Dim FirstTime As Boolean
           'Display Transient Design Alerts
           FirstTime = True

           With COMPDATA.DesignAlertMgr
               ' The count is zeroed before each call so that a type returning no strings cannot
               ' reuse the previous type's count and add its lines a second time.
               i = 0
               .GetOutputDisplayStrings(COMPDATA.objtypesEnum.objtypePipe, i, AlertString)
               ' A count of zero means this object type has no alerts, and nothing is written for
               ' it.
               If i > 0 Then
                   With FORMOutput.LST_GeneralWarnings
                       If FirstTime Then
                           .Items.Add(" ") 'Record the End of the steady analysis warnings
                           .Items.Add("===== " & LanguageObj.GetLangString(LangGroupEnum.langgroupCONSTRAINTS, "Transient Design Alerts") & " =====")
                           FirstTime = False
                       End If
                       For counter As Integer = 1 To i
                           .Items.Add(AlertString(counter))
                           ' Each alert line raises the form's warning level to 3 and marks that
                           ' design alerts exist; setting these once per line has the same effect
                           ' as setting them once.
                           FORMOutput.WarningLevel = 3
                           FORMOutput.DesignAlertsExist = True
                       Next
                   End With

               End If

               ' Same pattern as the pipe block, for junctions; the heading is added here only if
               ' the pipe block wrote nothing.
               i = 0
               .GetOutputDisplayStrings(COMPDATA.objtypesEnum.objtypeJct, i, AlertString)
               If i > 0 Then
                   With FORMOutput.LST_GeneralWarnings
                       If FirstTime Then
                           .Items.Add(" ") 'Record the End of the steady analysis warnings
                           .Items.Add("===== " & LanguageObj.GetLangString(LangGroupEnum.langgroupCONSTRAINTS, "Transient Design Alerts") & " =====")
                           FirstTime = False
                       End If
                       For counter As Integer = 1 To i
                           .Items.Add(AlertString(counter))
                           FORMOutput.WarningLevel = 3
                           FORMOutput.DesignAlertsExist = True
                       Next
                   End With

               End If

               ' Same pattern for pump summaries; the heading appears here only if neither pipes
               ' nor junctions had alerts.
               i = 0
               .GetOutputDisplayStrings(COMPDATA.objtypesEnum.objtypePumpSummary, i, AlertString)
               If i > 0 Then
                   With FORMOutput.LST_GeneralWarnings
                       If FirstTime Then
                           .Items.Add(" ") 'Record the End of the steady analysis warnings
                           .Items.Add("===== " & LanguageObj.GetLangString(LangGroupEnum.langgroupCONSTRAINTS, "Transient Design Alerts") & " =====")
                           FirstTime = False
                       End If
                       For counter As Integer = 1 To i
                           .Items.Add(AlertString(counter))
                           FORMOutput.WarningLevel = 3
                           FORMOutput.DesignAlertsExist = True
                       Next
                   End With

               End If

               ' Same pattern for valve summaries, the last type that shares the transient
               ' heading.
               i = 0
               .GetOutputDisplayStrings(COMPDATA.objtypesEnum.objtypeValveSummary, i, AlertString)
               If i > 0 Then
                   With FORMOutput.LST_GeneralWarnings
                       If FirstTime Then
                           .Items.Add(" ") 'Record the End of the steady analysis warnings
                           .Items.Add("===== " & LanguageObj.GetLangString(LangGroupEnum.langgroupCONSTRAINTS, "Transient Design Alerts") & " =====")
                           FirstTime = False
                       End If
                       For counter As Integer = 1 To i
                           .Items.Add(AlertString(counter))
                           FORMOutput.WarningLevel = 3
                           FORMOutput.DesignAlertsExist = True
                       Next
                   End With

               End If

               ' Force set alerts are not governed by FirstTime. When present they always get
               ' their own blank line and 'Force Set Design Alerts' heading, even if transient
               ' alerts were listed just above.
               i = 0
               .GetOutputDisplayStrings(COMPDATA.objtypesEnum.objtypeForceSet, i, AlertString)
               If i > 0 Then
                   With FORMOutput.LST_GeneralWarnings
                       .Items.Add(" ")  'Record the End of the Steady State Warnings
                       .Items.Add("===== " & LanguageObj.GetLangString(LangGroupEnum.langgroupCONSTRAINTS, "Force Set Design Alerts") & " =====")
                       For counter As Integer = 1 To i
                           .Items.Add(AlertString(counter))
                           FORMOutput.WarningLevel = 3
                           FORMOutput.DesignAlertsExist = True
                       Next
                   End With

               End If

           End With
       End Sub

       ''' <summary>
       ''' Checks each junction's design alert parameters against its output, adds a message for
       ''' each breach to the general warnings list and paints breaching cells in the junction
       ''' grids. With SetupOutput True it builds the messages and, for XTS runs, scans the whole
       ''' time range. With False it only colours the main grids from the value at TimeStep.
       ''' TimeStep is passed straight to GetJctOutputVars in the XTS case.
       ''' </summary>
       Private Sub DispJctDesignAlerts(Optional ByRef SetupOutput As Boolean = True,
                                       Optional ByRef TimeStep As Integer = -1)
           Dim ParamID As Integer
           Dim NumDeltaTime As Integer
           Dim JctOutputval As Double
           Dim MinDATransOutputVal As Double
           Dim MinValArrayPosition As Integer
           Dim MaxDATransOutputVal As Double

           'Added variables for redesign of design alerts
           Dim AlarmType As Integer

           Dim Units As String

           Dim GridInvertColor As Boolean
           Dim ExceedMin As Boolean
           Dim ExceedMinUpstream As Boolean
           Dim ExceedMinDownstream As Boolean
           Dim DesignAlertSetIndex As Integer
           Dim CtrlID As Integer
           Dim ExceedFlag As Boolean
           ' Junction index for the current row position; it addresses JctObj and JctOutputParam
           ' and is matched against grid RowData.
           Dim ROW_Renamed As Integer

           ' Re-dimensioned per junction so that index ROW_Renamed exists; the junction's value is
           ' read back from that index after each GetJctOutputVars call.
           Dim JctOutputParam() As Double

           'Define string variables
           Dim MinString As String
           Dim MaxString As String
           Dim AvgString As String
           Dim CurIntervalString As String
           Dim DesignAlertToDisplay As String

           Dim WriteToFile As Boolean

           Dim HitDesignAlert As Boolean
           Dim AddedToList As Boolean

           Dim GridIndex As Integer

           Dim NumCalcVarsFromAlertParam As Integer

           Dim JunctionsToGet(MaxJctIndex) As Integer

           Dim FirstTime As Boolean

           Dim GridPosition As Integer

           Dim Jct As Integer
           Dim DesignAlertSetID As Integer
           Dim DesignAlertParamIndex As Integer
           Dim CalcVarIndex As Integer
           Dim TimeIndex As Integer
           Dim ColValuesWritten As Integer
           ' Time-series buffer for the XTS case. Entries 0 to NumDeltaTime are read later, so the
           ' time-range call must leave it at least that long.
           Dim JctOutputTimeParam(1) As Double

           'Change to string type
           Dim MinUpstreamText As String
           Dim MinDownstreamText As String

           ' Both suffixes begin with a space because they are appended straight onto a finished
           ' message. The average case uses the empty AvgString, so it appends nothing.
           MinUpstreamText = " " & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Upstream")
           MinDownstreamText = " " & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Downstream")

           AvgString = ""
           FirstTime = True
           ExceedMinUpstream = False

           'Added to optimize design alert printing
           'Fill Junction Array for Last junction number
           Call WORKMOD.FillJctArray(ObjSelectEnum.ObjSelectAll, JunctionsToGet, MaxJctIndex, False, -1, 0)

           'In case of Transient Wave Speed Trace, open the Transient Output File here
           If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientWH And TransientSolverError = SolverErrorEnum.NO_ERRORS Then
               'Now open the File if required
               TransOutFile.OpenFile(False, -1, False)
               ' If the transient output file cannot be opened, the sub leaves before any junction
               ' is checked. No junction alerts are then listed or coloured, and the closing call
               ' at the end is never reached.
               If TransOutFile.FileIsOpen = False Then
                   Exit Sub
               End If
           End If

           ' Jct is a position, and JctIndexFromRow maps it to the index used for JctObj and the
           ' output arrays.
           For Jct = 1 To MaxJctIndex
               ROW_Renamed = JctIndexFromRow(Jct)

               If JctObj(ROW_Renamed).NumDesignAlerts > 0 Then
                   ' ReDim without Preserve clears earlier values, so each junction starts from
                   ' zeros. Junctions with no alerts skip this step because their inner loop does
                   ' not run.
                   ReDim JctOutputParam(ROW_Renamed)
               End If

               For DesignAlertSetID = 1 To JctObj(ROW_Renamed).NumDesignAlerts
                   ' The junction's default indexed member yields the alert set ID held in slot
                   ' DesignAlertSetID. The manager turns that ID into the set's position in
                   ' DesignAlertSet.
                   DesignAlertSetIndex = COMPDATA.DesignAlertMgr.GetDAIndexFromSetID(JctObj(ROW_Renamed)(DesignAlertSetID))
                   With COMPDATA.DesignAlertMgr.DesignAlertSet(DesignAlertSetIndex)
                       'Redesign of design alerts
                       If .DASetObjType = COMPDATA.objtypesEnum.objtypeJct Then

                           For DesignAlertParamIndex = 1 To .NumDesignAlertParams

                               ' Reset for every parameter so that IDs and flags from the previous
                               ' parameter do not carry into the lookup.
                               ParamID = 0
                               CtrlID = 0
                               GridInvertColor = False
                               WriteToFile = False

                               With .DesignAlertParam(DesignAlertParamIndex)

                                   ' Direction of this limit; it selects the comparison, the
                                   ' message text and the kind of time-array search used below.
                                   Dim AlertMinMax As MaxMinEnum = .MinMax

                                   ExceedMin = False
                                   ExceedMinDownstream = False

                                   ' Called with index 0 only to learn how many calculated output
                                   ' variables this alert parameter maps to. The loop below then
                                   ' requests each of them by index.
                                   COMPDATA.DesignAlertMgr.GetCalcOutputParamIDFromAlertParam(COMPDATA.objtypesEnum.objtypeJct, .Parameter, 0, AlertMinMax, NumCalcVarsFromAlertParam, ParamID, AlarmType, CtrlID)


                                   For CalcVarIndex = 1 To NumCalcVarsFromAlertParam

                                       ' With a real index, the same call yields that variable's
                                       ' ParamID and AlarmType. ColValuesWritten only fills the
                                       ' count argument here and is reused later as a grid row.
                                       COMPDATA.DesignAlertMgr.GetCalcOutputParamIDFromAlertParam(COMPDATA.objtypesEnum.objtypeJct, .Parameter, CalcVarIndex, AlertMinMax, ColValuesWritten, ParamID, AlarmType, CtrlID)
                                       ' AlarmType picks the message suffix: 1 marks the upstream
                                       ' value, 2 the downstream value, and any other value adds
                                       ' nothing.
                                       Select Case AlarmType
                                           Case 1
                                               CurIntervalString = MinUpstreamText
                                           Case 2
                                               CurIntervalString = MinDownstreamText
                                           Case Else
                                               CurIntervalString = AvgString
                                       End Select

                                       'Only perform the following if the ParamID points to a valid output Value
                                       If ParamID <> 0 And ExceedMin = False Then
                                           'Set the Units String 
                                           Units = .Units
                                           ' Steady and waterhammer results hold one value per
                                           ' junction, so the same number serves as the current,
                                           ' minimum and maximum value in the tests below.
                                           Select Case FORMMDI.AnalysisType
                                               Case analysisTypeEnum.analysisTypeSteady, analysisTypeEnum.analysisTypeTransientWH
                                                   If ParamID >= 0 Then 'Added to avoid returning state
                                                       Call GetJctOutputVars(JctOutputParam, ParamID, Units, ROW_Renamed, True, -1, False, 3)
                                                   End If
                                                   ' When ParamID is negative nothing is fetched, so
                                                   ' the value is whatever JctOutputParam already holds
                                                   ' for this junction.
                                                   JctOutputval = JctOutputParam(ROW_Renamed)
                                                   MaxDATransOutputVal = JctOutputval
                                                   MinDATransOutputVal = JctOutputval
                                               Case analysisTypeEnum.analysisTypeTransientXTS
                                                   ' The full time range and its extreme are computed
                                                   ' only on the setup pass, which is also the only
                                                   ' pass that reads MinDATransOutputVal,
                                                   ' MaxDATransOutputVal and the time strings.
                                                   If SetupOutput = True Then
                                                       'Get the MaxMin Value and the Appropriate time index
                                                       Call GetJctOutputVarsTimeRangeSingleJunction(JctOutputTimeParam, NumDeltaTime, ParamID, Units, ROW_Renamed, True)

                                                       ' The array search covers entries 0 to NumDeltaTime.
                                                       ' It yields the extreme value, its position and the
                                                       ' time text (MinString or MaxString) that is later
                                                       ' added to the message.
                                                       If AlertMinMax = MaxMinEnum.MinFlag Then
                                                           'Find Minimum value and its DeltaTimeIndex to identify when the minimum occurred
                                                           Call CommonNumbers.FindMaxMinLimitInArrayD(JctOutputTimeParam, NumDeltaTime, 0, MaxMinEnum.MinFlag, MinDATransOutputVal, MinValArrayPosition, 1, MinString, True, .Value)
                                                       ElseIf AlertMinMax = MaxMinEnum.MaxFlag Then
                                                           'Find Maximum value and its DeltaTimeIndex to identify when the maximum occurred
                                                           Call CommonNumbers.FindMaxMinLimitInArrayD(JctOutputTimeParam, NumDeltaTime, 0, MaxMinEnum.MaxFlag, MaxDATransOutputVal, MinValArrayPosition, 1, MaxString, True, .Value)
                                                       End If
                                                       'If is a minimum or maximum design
                                                   End If
                                                   ' On every pass, the current value comes from the
                                                   ' requested TimeStep and drives ExceedFlag, which
                                                   ' controls colouring of the main junction grids.
                                                   Call GetJctOutputVars(JctOutputParam, ParamID, Units, ROW_Renamed, True, TimeStep, True, 3)
                                                   JctOutputval = JctOutputParam(ROW_Renamed)

                                           End Select
                                           ' A breach needs a value strictly past the limit and
                                           ' above the special output flag from
                                           ' GetSpecialOutputFlags, so values at or below that
                                           ' flag are never reported. Example: with a minimum
                                           ' alert of 20, an output of 15 sets ExceedFlag, while
                                           ' an output of exactly 20 does not.
                                           ExceedFlag = False
                                           Select Case AlertMinMax
                                               Case MaxMinEnum.MinFlag
                                                   If JctOutputval < .Value And JctOutputval > COMMON.GetSpecialOutputFlags(0, True) Then
                                                       ExceedFlag = True
                                                   End If
                                               Case MaxMinEnum.MaxFlag
                                                   'ONLY EXCEEDS MAX
                                                   If JctOutputval > .Value And JctOutputval > COMMON.GetSpecialOutputFlags(0, True) Then
                                                       ExceedFlag = True
                                                   End If
                                           End Select
                                           'Write the output to the list
                                           If SetupOutput = True Then
                                               ' The list test uses the extreme value, not the
                                               ' current one. In XTS runs this is the time-range
                                               ' minimum or maximum, and in other runs the single
                                               ' output value. A transient breach is therefore
                                               ' listed even when the value at TimeStep is within
                                               ' limits.
                                               AddedToList = False
                                               Select Case AlertMinMax
                                                   Case MaxMinEnum.MinFlag
                                                       If MinDATransOutputVal < .Value And MinDATransOutputVal > COMMON.GetSpecialOutputFlags(0, True) Then
                                                           ' Waterhammer messages say 'Steady-State' and name
                                                           ' the junction by number and name, while other types
                                                           ' give only the number. xxxx, yyyy and zzzz are
                                                           ' filled with the parameter name passed through
                                                           ' StripAvg, the limit with its units, and the
                                                           ' junction.
                                                           If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientWH Then
                                                               If .Parameter >= 0 Then 'Added to avoid returning state
                                                                   DesignAlertToDisplay = LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_CHECKS, "Steady-State xxxx is below the minimum design alert of yyyy at Junction zzzz", CommonStrings.StripAvg(COMPDATA.JctOutputParams(.Parameter).OutputCtrlName), CommonStrings.ToSTR(.Value) & " " & .Units, JctObj(ROW_Renamed).NumberAndName(False, 1, True), "")
                                                               End If
                                                           Else
                                                               If .Parameter >= 0 Then 'Added to avoid returning state
                                                                   DesignAlertToDisplay = LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_CHECKS, "xxxx is below the minimum design alert of yyyy at Junction zzzz", CommonStrings.StripAvg(COMPDATA.JctOutputParams(.Parameter).OutputCtrlName), CommonStrings.ToSTR(.Value) & " " & .Units, CommonStrings.ToSTR(JctObj(ROW_Renamed).Number), "")
                                                               End If
                                                           End If

                                                           ' Adds the upstream or downstream suffix chosen from
                                                           ' AlarmType.
                                                           DesignAlertToDisplay = DesignAlertToDisplay & CurIntervalString

                                                           ' For XTS runs, the time text from the range search
                                                           ' and the time format are added in parentheses after
                                                           ' the message.
                                                           If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS Then
                                                               DesignAlertToDisplay = DesignAlertToDisplay & " " & CommonStrings.AddParen(MinString & " " & COMPDATA.OutputData.TimeFormat, False)
                                                           End If
                                                           AddedToList = True
                                                       End If

                                                   ' Mirror of the minimum case: the message is built
                                                   ' only when the extreme value lies strictly above
                                                   ' the limit and above the special output flag.
                                                   Case MaxMinEnum.MaxFlag
                                                       'ONLY EXCEEDS MAX
                                                       If MaxDATransOutputVal > .Value And MaxDATransOutputVal > COMMON.GetSpecialOutputFlags(0, True) Then
                                                           If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientWH Then
                                                               If .Parameter >= 0 Then 'Added to avoid returning state
                                                                   DesignAlertToDisplay = LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_CHECKS, "Steady-State xxxx is above the maximum design alert of yyyy at Junction zzzz", CommonStrings.StripAvg(COMPDATA.JctOutputParams(.Parameter).OutputCtrlName), CommonStrings.ToSTR(.Value) & " " & .Units, JctObj(ROW_Renamed).NumberAndName(False, 1, True), "")
                                                               End If
                                                           Else
                                                               If .Parameter >= 0 Then 'Added to avoid returning state
                                                                   DesignAlertToDisplay = LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_CHECKS, "xxxx is above the maximum design alert of yyyy at Junction zzzz", CommonStrings.StripAvg(COMPDATA.JctOutputParams(.Parameter).OutputCtrlName), CommonStrings.ToSTR(.Value) & " " & .Units, CommonStrings.ToSTR(JctObj(ROW_Renamed).Number), "")
                                                               End If

                                                           End If

                                                           DesignAlertToDisplay = DesignAlertToDisplay & CurIntervalString

                                                           If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS Then
                                                               DesignAlertToDisplay = DesignAlertToDisplay & " " & CommonStrings.AddParen(MaxString & " " & COMPDATA.OutputData.TimeFormat, False)
                                                           End If
                                                           AddedToList = True
                                                       End If

                                               End Select
                                               ' Each message goes below a single 'Junction Design
                                               ' Alerts' heading that is written before the first
                                               ' one. The blank line before it depends on
                                               ' AddBlankLineIfNeeded, and column 0 of the first
                                               ' junction grid gets ColData 1 at that moment.
                                               If AddedToList = True And ExceedMinDownstream = False Then
                                                   With FORMOutput.LST_GeneralWarnings
                                                       If FirstTime = True Then
                                                           FORMOutput.GRDLST_JunctionOutput(0).ColData(0) = 1
                                                           CommonControls.AddBlankLineIfNeeded(FORMOutput.LST_GeneralWarnings)
                                                           .Items.Add("===== " & LanguageObj.GetLangString(LangGroupEnum.langgroupCONSTRAINTS, "Junction Design Alerts") & " =====")
                                                           FirstTime = False
                                                       End If
                                                       .Items.Add(DesignAlertToDisplay)
                                                       FORMOutput.WarningLevel = 3
                                                       FORMOutput.DesignAlertsExist = True
                                                   End With
                                               End If

                                           End If
                                           ' Cells are coloured only for junctions shown in the
                                           ' output that have a grid row, and only in columns
                                           ' whose displayed parameter matches ParamID. A breach
                                           ' in an undisplayed parameter is listed but colours
                                           ' nothing.
                                           If ExceedFlag = True And ExceedMin = False Then
                                               If JctObj(ROW_Renamed).ShowInOutput And JctObj(ROW_Renamed).OutputGridRow > 0 Then
                                                   If ParamID >= 0 Then 'Added to avoid returning state
                                                       For ColNumber As Integer = 1 To COMPDATA.OutputData.NumJctParamsUsed
                                                           If COMPDATA.OutputData.DisplayOrderJct(ColNumber).ParamID = ParamID Then

                                                               ' With reversed colours, the cell is first given the
                                                               ' alert back colour and then inverted; otherwise
                                                               ' only the back colour is set.
                                                               If COMPDATA.OutputData.DesignAlertReverseColors = True Then
                                                                   CommonControls.SetGridCellColor(FORMOutput.GRDLST_JunctionOutput(0), COMPDATA.OutputData.DesignAlertBackColor, JctObj(ROW_Renamed).OutputGridRow, COMPDATA.OutputData.DisplayOrderJct(ColNumber).GridColumn)
                                                                   CommonControls.SetGridCellColorInvert(FORMOutput.GRDLST_JunctionOutput(0), True, JctObj(ROW_Renamed).OutputGridRow, COMPDATA.OutputData.DisplayOrderJct(ColNumber).GridColumn)
                                                               Else
                                                                   CommonControls.SetGridCellColor(FORMOutput.GRDLST_JunctionOutput(0), COMPDATA.OutputData.DesignAlertBackColor, JctObj(ROW_Renamed).OutputGridRow, COMPDATA.OutputData.DisplayOrderJct(ColNumber).GridColumn)
                                                               End If

                                                               'Find the correct row in the appropriate type of grid and set the backcolor
                                                               GridPosition = JctObj(ROW_Renamed).JctType
                                                               'Find the row
                                                               ColValuesWritten = 0
                                                               ' ColValuesWritten is reused as the found row
                                                               ' number. It stays 0 when no row from 1 upward
                                                               ' matches.
                                                               For GridIndex = 1 To FORMOutput.GRDLST_JunctionOutput(GridPosition).Rows - 1
                                                                   If (FORMOutput.GRDLST_JunctionOutput(GridPosition).RowData(GridIndex) = ROW_Renamed) Then
                                                                       ColValuesWritten = GridIndex
                                                                       Exit For
                                                                   End If
                                                               Next GridIndex


                                                               If COMPDATA.OutputData.DesignAlertReverseColors = True Then
                                                                   CommonControls.SetGridCellColor(FORMOutput.GRDLST_JunctionOutput(GridPosition), COMPDATA.OutputData.DesignAlertBackColor, ColValuesWritten, COMPDATA.OutputData.DisplayOrderJct(ColNumber).GridColumn)
                                                                   CommonControls.SetGridCellColorInvert(FORMOutput.GRDLST_JunctionOutput(GridPosition), True, ColValuesWritten, COMPDATA.OutputData.DisplayOrderJct(ColNumber).GridColumn)
                                                               Else
                                                                   CommonControls.SetGridCellColor(FORMOutput.GRDLST_JunctionOutput(GridPosition), COMPDATA.OutputData.DesignAlertBackColor, ColValuesWritten, COMPDATA.OutputData.DisplayOrderJct(ColNumber).GridColumn)
                                                               End If
                                                           End If
                                                       Next
                                                   End If

                                               End If
                                           End If

                                           'Write transient values to the grid
                                           If AddedToList = True And FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS Then
                                               ' Time-step cells are coloured only after a message
                                               ' was added on the setup pass of an XTS run.
                                               ' AddedToList is never set on other passes, so those
                                               ' passes leave this grid alone.
                                               If JctObj(ROW_Renamed).ShowInOutput And JctObj(ROW_Renamed).OutputTransGridStartRow > 0 Then
                                                   ' Each junction owns a block of transient grid rows
                                                   ' starting at OutputTransGridStartRow, one row per
                                                   ' time index. Example: a start row of 40 with
                                                   ' TimeIndex 3 colours row 43.
                                                   For TimeIndex = 0 To NumDeltaTime
                                                       HitDesignAlert = False
                                                       Select Case AlertMinMax
                                                           Case MaxMinEnum.MinFlag
                                                               ' Each time entry is compared with the limit, but
                                                               ' the special-flag check uses the extreme value from
                                                               ' the range search rather than the entry itself.
                                                               If JctOutputTimeParam(TimeIndex) < .Value And MinDATransOutputVal > COMMON.GetSpecialOutputFlags(0, True) Then
                                                                   HitDesignAlert = True
                                                               End If
                                                           Case MaxMinEnum.MaxFlag
                                                               If JctOutputTimeParam(TimeIndex) > .Value And MaxDATransOutputVal > COMMON.GetSpecialOutputFlags(0, True) Then
                                                                   HitDesignAlert = True
                                                               End If
                                                       End Select
                                                       If HitDesignAlert = True Then
                                                           If ParamID >= 0 Then 'Added to avoid returning state
                                                               For ColNumber As Integer = 1 To COMPDATA.OutputData.NumJctTransParamsUsed
                                                                   If COMPDATA.OutputData.DisplayOrderJctTrans(ColNumber).ParamID = ParamID Then

                                                                       Dim Row As Integer = JctObj(ROW_Renamed).OutputTransGridStartRow + TimeIndex

                                                                       If COMPDATA.OutputData.DesignAlertReverseColors = True Then
                                                                           CommonControls.SetGridCellColor(FORMOutput.GRD_JunctionTransient, COMPDATA.OutputData.DesignAlertBackColor, Row, COMPDATA.OutputData.DisplayOrderJctTrans(ColNumber).GridColumn)
                                                                           CommonControls.SetGridCellColorInvert(FORMOutput.GRD_JunctionTransient, True, Row, COMPDATA.OutputData.DisplayOrderJctTrans(ColNumber).GridColumn)
                                                                       Else
                                                                           CommonControls.SetGridCellColor(FORMOutput.GRD_JunctionTransient, COMPDATA.OutputData.DesignAlertBackColor, Row, COMPDATA.OutputData.DisplayOrderJctTrans(ColNumber).GridColumn)
                                                                       End If
                                                                   End If
                                                               Next
                                                           End If
                                                       End If
                                                   Next
                                               End If

                                           End If
                                       End If
                                       'Max/min warning printout
                                   Next CalcVarIndex
                               End With
                           Next DesignAlertParamIndex
                       End If 'If design alert is Jct

                   End With
               Next
           Next Jct
           'In case of Transient Wave Speed Trace, close the Transient Output File here
           If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientWH And TransientSolverError = SolverErrorEnum.NO_ERRORS Then
               ' Closed under the same condition that opened it; this point is reached only if the
               ' open succeeded.
               TransOutFile.CloseFile(False)
           End If
       End Sub

       ''' <summary>
       ''' Takes the same optional parameters as DispJctDesignAlerts but has an empty body, so
       ''' calling it lists and colours nothing.
       ''' </summary>
       Private Sub DispForceSetsDesignAlerts(Optional ByRef SetupOutput As Boolean = True, Optional ByRef TimeStep As Integer = -1)

           'This is left blank because force set design alerts were removed from transient solver code.

       End Sub

   End Module
