Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Math

Partial Friend Class CScenario

    'for Batch Run storage

    'variables for saving the each Leg & Sets of Archived Funciton Data
  
    'variables for saving the each Cost Pipes & Sets of Archived Funciton Data

    'for GSC Varables data storage

    'for GSC Goals data storage


    Private Sub BuildSysProps_Arrow(ByRef ScenarioIndex As Integer, ByRef LocalSysPropUDT As COMPDATA.SystemProperties, ByRef ErrLocation As String)
        'read in the batch run SystemProperties Data for Arrow
        
        If EXE_Mode Then On Error Resume Next

        Dim InputLineNum As Integer = 0
        Dim sData As String
        Dim PropertyName As String
        Dim LineCount As Long = 0
        ErrLocation = ""


        ' Index 0 reads from this object's own buffered data. Any other index reads from that
        ' scenario's buffer.
        If ScenarioIndex = 0 Then 'this is the Base Case
            Call SendDataToReadMod(2) 'number lines in the Standard Properites Header
        Else
            Call ScenarioMgr.Scenario(ScenarioIndex).SendDataToReadMod(2) 'number lines in the Standard Properites Header
        End If

        PropertyName = "Fluid Database Source"
        Call READMOD.GetInputLine(PropertyName, LineCount, sData, ErrLocation)
        If LineCount = 0 And InputLineNum Then Exit Sub
        If LineCount > 0 Then LocalSysPropUDT.DatabaseSource = CInteger(sData, False)


        PropertyName = "Number of Fluids"
        Call READMOD.GetInputLine(PropertyName, LineCount, sData, ErrLocation)
        If LineCount = 0 And InputLineNum Then Exit Sub
        If LineCount > 0 Then
            LocalSysPropUDT.NumberOfProjectFluids = CInteger(sData, False)
            If LocalSysPropUDT.NumberOfProjectFluids > 0 Then
                ' ReDim gives indices 0..NumberOfProjectFluids. Fluids are stored from 1, and slot
                ' 0 stays empty.
                ReDim LocalSysPropUDT.ProjectFluid(LocalSysPropUDT.NumberOfProjectFluids)
                Dim I As Integer
                For I = 1 To LocalSysPropUDT.NumberOfProjectFluids
                    ' The keys are "Fluid 1", "Fluid 2", … up to the count read above.
                    PropertyName = "Fluid " & ToSTR(I)
                    Call READMOD.GetInputLine(PropertyName, LineCount, sData, ErrLocation)
                    LocalSysPropUDT.ProjectFluid(I) = New CFluid
                    Call LocalSysPropUDT.ProjectFluid(I).ParseData(sData, False, False) 'sames has in in-line data NOT the dictionary
                Next

            Else
                ' With no fluids a single "None" fluid is built. This keeps ProjectFluid(1) valid
                ' for the model checks below and for the Z lookup.
                LocalSysPropUDT.NumberOfProjectFluids = 1
                ReDim LocalSysPropUDT.ProjectFluid(LocalSysPropUDT.NumberOfProjectFluids) 'dimension array for the 1 fluid
                LocalSysPropUDT.ProjectFluid(1) = New CFluid 'build the null fluid
                LocalSysPropUDT.ProjectFluid(1).FluidType = 1
                LocalSysPropUDT.ProjectFluid(1).FluidName = "None"
            End If
 
            'only look for state & enthalpy data IF Database source = User Input -- this is the only pipe data used in windows
            '2019-07-02 - original oversite did NOT check for numberoffluids properly with the user model
            If LocalSysPropUDT.DatabaseSource = 1 And LocalSysPropUDT.NumberOfProjectFluids = 1 Then
                If LocalSysPropUDT.ProjectFluid(1).StateModel_NOTUSED > 0 Then
                    LocalSysPropUDT.StateModel = LocalSysPropUDT.ProjectFluid(1).StateModel_NOTUSED
                    LocalSysPropUDT.ProjectFluid(1).StateModel_NOTUSED = 0 'clear it so data is not brought forward on bulk case saves
                End If

                If LocalSysPropUDT.ProjectFluid(1).EnthalpyModel_NOTUSED > 0 Then
                    LocalSysPropUDT.EnthalpyModel = LocalSysPropUDT.ProjectFluid(1).EnthalpyModel_NOTUSED
                    LocalSysPropUDT.ProjectFluid(1).EnthalpyModel_NOTUSED = 0 'clear it so data is not brought forward on bulk case saves
                End If
            End If
        End If

        ' This is set on every read, whatever the file contains.
        LocalSysPropUDT.HeatXferAvailable = 2 'User cannot switch, and it is always Checked = True


        PropertyName = "Interpolation Type"
        Call READMOD.GetInputLine(PropertyName, LineCount, sData, ErrLocation)
        If LineCount = 0 And InputLineNum Then Exit Sub
        If LineCount > 0 Then LocalSysPropUDT.InterpolationAccuracy = CInteger(sData, False)
        ' The default of 2 also applies when the line is missing and the field was 0, or when it
        ' parsed to 0.
        If LocalSysPropUDT.InterpolationAccuracy = 0 Then LocalSysPropUDT.InterpolationAccuracy = 2 'set to default value of 2


        PropertyName = "Ambient Pressure"
        Call READMOD.GetInputLine(PropertyName, LineCount, sData, ErrLocation)
        If LineCount = 0 And InputLineNum Then Exit Sub
        If LineCount > 0 Then
            ErrLocation = "Ambient Pressure"
            Call READMOD.SplitValueAndUnits(sData, LocalSysPropUDT.AmbientPressure, LocalSysPropUDT.AmbientPressureUnits, ErrLocation)
            ' If ErrLocation is still set after the split, reading stops here. The remaining
            ' properties, including the STP values, keep whatever LocalSysPropUDT already held.
            If Not String.IsNullOrEmpty(ErrLocation) Then Exit Sub

            ' PAmbientPSIA is updated only for recognised units. With unknown units it keeps its
            ' previous value.
            If UnitsExist(LocalSysPropUDT.AmbientPressureUnits) Then
                LocalSysPropUDT.PAmbientPSIA = UNITS.ConvertPressure(LocalSysPropUDT.AmbientPressure, LocalSysPropUDT.AmbientPressureUnits, "psia", -1.0!)
            End If
        End If


        PropertyName = "StateModel"
        Call READMOD.GetInputLine(PropertyName, LineCount, sData, ErrLocation)
        If LineCount = 0 And InputLineNum Then Exit Sub
        If LineCount > 0 Then LocalSysPropUDT.StateModel = CSingle(sData, False, False)

        PropertyName = "EnthalpyModel"
        Call READMOD.GetInputLine(PropertyName, LineCount, sData, ErrLocation)
        If LineCount = 0 And InputLineNum Then Exit Sub
        If LineCount > 0 Then LocalSysPropUDT.EnthalpyModel = CSingle(sData, False, False)


        PropertyName = "Gamma Accuracy"
        Call READMOD.GetInputLine(PropertyName, LineCount, sData, ErrLocation)
        If LineCount = 0 And InputLineNum Then Exit Sub
        If LineCount > 0 Then LocalSysPropUDT.GammaAccuracy = CInteger(sData, False)
        ' The default also applies when the line is missing or parsed to 0.
        If LocalSysPropUDT.GammaAccuracy = 0 Then LocalSysPropUDT.GammaAccuracy = 2 'set default value


        PropertyName = "Sonic Accuracy"
        Call READMOD.GetInputLine(PropertyName, LineCount, sData, ErrLocation)
        If LineCount = 0 And InputLineNum Then Exit Sub
        If LineCount > 0 Then LocalSysPropUDT.SonicSpeedAccuracy = CInteger(sData, False)
        ' The default also applies when the line is missing or parsed to 0.
        If LocalSysPropUDT.SonicSpeedAccuracy = 0 Then LocalSysPropUDT.SonicSpeedAccuracy = 2 'set default value


        PropertyName = "Gamma Source"
        Call READMOD.GetInputLine(PropertyName, LineCount, sData, ErrLocation)
        If LineCount = 0 And InputLineNum Then Exit Sub
        If LineCount > 0 Then LocalSysPropUDT.GammaSource = CInteger(sData, False)


        PropertyName = "Gamma User"
        Call READMOD.GetInputLine(PropertyName, LineCount, sData, ErrLocation)
        If LineCount = 0 And InputLineNum Then Exit Sub
        If LineCount > 0 Then LocalSysPropUDT.GammaUser = CSingle(sData, True, False)


        PropertyName = "Z User"
        Call READMOD.GetInputLine(PropertyName, LineCount, sData, ErrLocation)
        If LineCount = 0 And InputLineNum Then Exit Sub
        If LineCount > 0 Then LocalSysPropUDT.CompressibilityFactorUser = CSingle(sData, False, False)
        ' ProjectFluid(1) exists only after "Number of Fluids" was read. When that line is missing
        ' the count stays at its prior value, and the guard avoids indexing an empty array.
        If LocalSysPropUDT.NumberOfProjectFluids > 0 Then
            ' Z is taken from the first fluid only when the Z-constant state model is selected and
            ' no non-zero user Z was read.
            If LocalSysPropUDT.StateModel = StateModelEnum.StateModelZConstant And LocalSysPropUDT.CompressibilityFactorUser = 0.0! Then
                'then get it from the fluid data if a State Model of "Z" Constant
                LocalSysPropUDT.CompressibilityFactorUser = LocalSysPropUDT.ProjectFluid(1).Z
            End If
        End If

        PropertyName = "Fraction Units Type"
        Call READMOD.GetInputLine(PropertyName, LineCount, sData, ErrLocation)
        If LineCount = 0 And InputLineNum Then Exit Sub
        If LineCount > 0 Then LocalSysPropUDT.FractionUnitsType = CInteger(sData, False)


        PropertyName = "Acceleration Source"
        Call READMOD.GetInputLine(PropertyName, LineCount, sData, ErrLocation)
        If LineCount = 0 And InputLineNum Then Exit Sub
        If LineCount > 0 Then LocalSysPropUDT.AccelerationSource = CInteger(sData, False)


        PropertyName = "Gravity"
        Call READMOD.GetInputLine(PropertyName, LineCount, sData, ErrLocation)
        If LineCount = 0 And InputLineNum Then Exit Sub
        If LineCount > 0 Then LocalSysPropUDT.Gravity = CSingle(sData, True, False)


        PropertyName = "ReTransLam"
        Call READMOD.GetInputLine(PropertyName, LineCount, sData, ErrLocation)
        If LineCount = 0 And InputLineNum Then Exit Sub
        If LineCount > 0 Then LocalSysPropUDT.ReTransLam = CSingle(sData, True, False)


        PropertyName = "ReTransTurb"
        Call READMOD.GetInputLine(PropertyName, LineCount, sData, ErrLocation)
        If LineCount = 0 And InputLineNum Then Exit Sub
        If LineCount > 0 Then LocalSysPropUDT.ReTransTurb = CSingle(sData, True, False)


        PropertyName = "STP Pressure"
        Call READMOD.GetInputLine(PropertyName, LineCount, sData, ErrLocation)
        If LineCount = 0 And InputLineNum Then Exit Sub
        If LineCount > 0 Then
            ErrLocation = "STP Pressure"
            Call READMOD.SplitValueAndUnits(sData, LocalSysPropUDT.STPPressure, LocalSysPropUDT.STPPressureUnits, ErrLocation)
            If Not String.IsNullOrEmpty(ErrLocation) Then Exit Sub
        End If

        PropertyName = "STP Temperature"
        Call READMOD.GetInputLine(PropertyName, LineCount, sData, ErrLocation)
        If LineCount = 0 And InputLineNum Then Exit Sub
        If LineCount > 0 Then
            ErrLocation = "STP Temperature"
            Call READMOD.SplitValueAndUnits(sData, LocalSysPropUDT.STPTemperature, LocalSysPropUDT.STPTemperatureUnits, ErrLocation)
            If Not String.IsNullOrEmpty(ErrLocation) Then Exit Sub
        End If

        ' InputLineNum stays 0, so Not InputLineNum is -1 (True). ErrLocation is therefore cleared
        ' whenever the end of the read is reached.
        If Not InputLineNum Then ErrLocation = ""

    End Sub


    Friend Sub WriteScenarioGSCControl(ByRef FileNum As Integer, ByRef ScenarioNum As Integer)
        If EXE_Mode Then On Error Resume Next

        ' Without stored lines no heading is written at all. The reader then finds no section and
        ' leaves mvarGSCCtrlData as it was.
        If Me.NumGSCCtrlLines = 0 Then Exit Sub

        Dim sTitle As String
        Dim sKey As String

        ' Scenario 1 gets the short heading. All other scenarios embed Name in the heading, so the
        ' reader finds the section only if Name matches the name used when the file was written.
        If ScenarioNum = 1 Then
            sTitle = "[GSC CONTROL]"
        Else
            sTitle = "[GSC CONTROL -- SCENARIO #" & ToSTR(ScenarioNum) & " -- " & Name & "]"
        End If

        PrintLine(FileNum, "")
        PrintLine(FileNum, sTitle)
        For Each sKey In mvarGSCCtrlData.Keys
            PrintLine(FileNum, sKey & " = " & mvarGSCCtrlData(sKey))
        Next sKey

    End Sub

    Friend Sub ReadScenarioGSCControl(ByRef FileNum As Integer, ByRef ScenarioNum As Integer, ByRef ErrLocation As String)
        If EXE_Mode Then On Error Resume Next

        ErrLocation = "Scenario GSC Control"
        Dim NumLines As Integer = 0
        Dim sTitle As String

        If ScenarioNum = 1 Then
            sTitle = "[GSC CONTROL]"
            Call NEWLoadHeadingData(FileNum, sTitle, NumLines, False, False, True)
            If NumLines = 0 Then 'try with just the name and scenario number for previous version which would NOT have the scenario name
                sTitle = "[GSC CONTROL -- SCENARIO #" & ToSTR(ScenarioNum) & " -- " & Name & "]"
                Call NEWLoadHeadingData(FileNum, sTitle, NumLines, False, False, True)
            End If
        Else
    		sTitle = "[GSC CONTROL -- SCENARIO #" & ToSTR(ScenarioNum) & " -- " & Name & "]"
            Call NEWLoadHeadingData(FileNum, sTitle, NumLines, False, False, True)
        End If

        ' The dictionary is loaded only when the heading was found. Otherwise its current contents
        ' are kept.
        If NumLines > 0 Then Call READMOD.ReturnLinesStoredAsDictionary(mvarGSCCtrlData)

        ErrLocation = ""

    End Sub

    Friend Sub WriteScenarioArchiveGSCVariableData(ByRef FileNum As Integer)
        If EXE_Mode Then On Error Resume Next
        Dim j As Integer
        Dim I As Integer

        ' The count line comes first, then count × mvarNumArchiveSets lines with no separators.
        ' The reader relies on this exact layout to stay aligned with the following sections.
        PrintLine(FileNum, "NumberOfArchiveVariables= " & ToSTR(mvarNumArchiveGSCVariables))
        For I = 1 To mvarNumArchiveSets
            For j = 1 To mvarNumArchiveGSCVariables
                PrintLine(FileNum, mvarGSCVariableArchiveData(j, I))
            Next j
        Next I

    End Sub

    Friend Sub WriteScenarioArchiveGSCGoalData(ByRef FileNum As Integer)
        If EXE_Mode Then On Error Resume Next
        Dim j As Integer
        Dim I As Integer

        PrintLine(FileNum, "NumberOfArchiveGoals= " & ToSTR(mvarNumArchiveGSCGoals))
        For I = 1 To mvarNumArchiveSets
            For j = 1 To mvarNumArchiveGSCGoals
                PrintLine(FileNum, mvarGSCGoalArchiveData(j, I))
            Next j
        Next I

    End Sub

    Friend Function ReadScenarioArchiveGSCVariableData(ByRef FileNum As Integer) As Integer
        'returns 0 if no data, -1 if an error, and DOES NOT return # lines--loads storage data itself

        If EXE_Mode Then On Error Resume Next
        Dim NumLines, I, j As Integer
        Dim sdata As String

        ReadScenarioArchiveGSCVariableData = 0 'initialize the return to the no data condition
        'get the number of Archive GSC Variables
        Call READMOD.NEWReadNumberOfItems(FileNum, "NumberOfArchiveVariables", mvarNumArchiveGSCVariables, NumLines, False)
        ' A zero NumLines means the count was read. The archive lines follow and are loaded below.
        If NumLines = 0 Then 'no data -- return 0
            'do nothing
        Else 'NumLines was not 0 -- meaning an error was encountered while trying to load the number of variables
            ReadScenarioArchiveGSCVariableData = -1
            Exit Function
        End If

        'check for no archive GSC Variable Data
        If mvarNumArchiveGSCVariables > 0 Then
            ' mvarNumArchiveSets must already be loaded before this section is read, because the
            ' array is sized by it. Sets run 1..mvarNumArchiveSets, and row and column 0 are never
            ' filled.
            ReDim mvarGSCVariableArchiveData(mvarNumArchiveGSCVariables, mvarNumArchiveSets)
        Else
            ' With zero variables the array still gets row 1, so index 1 exists. The read loop
            ' below stores nothing in that case.
            ReDim mvarGSCVariableArchiveData(1, mvarNumArchiveSets)
        End If

        ' The read order must match WriteScenarioArchiveGSCVariableData: sets in the outer loop,
        ' items in the inner loop. For example, 3 variables and 2 sets are six lines: variables
        ' 1-3 of set 1, then variables 1-3 of set 2.
        For I = 1 To mvarNumArchiveSets
            For j = 1 To mvarNumArchiveGSCVariables
                sdata = NewLineInput(FileNum)
                mvarGSCVariableArchiveData(j, I) = sdata.Trim()
            Next j
        Next I


    End Function

    Friend Function ReadScenarioArchiveGSCGoalData(ByRef FileNum As Integer) As Integer
        'returns 0 if no data, -1 if an error, and DOES NOT return # lines--loads storage data itself

        If EXE_Mode Then On Error Resume Next
        Dim NumLines, I, j As Integer
        Dim sdata As String

        ReadScenarioArchiveGSCGoalData = 0 'initialize the return to the no data condition
        'get the number of Archive GSC Goals
        Call READMOD.NEWReadNumberOfItems(FileNum, "NumberOfArchiveGoals", mvarNumArchiveGSCGoals, NumLines, False)
        ' As for variables, a zero NumLines means the count was read and the goal lines follow.
        If NumLines = 0 Then 'no data -- return 0
            'do nothing
        Else 'NumLines was not 0 -- meaning an error was encountered while trying to load the number of goals
            ReadScenarioArchiveGSCGoalData = -1
            Exit Function
        End If

        'check for no archive GSC Goal Data
        If mvarNumArchiveGSCGoals > 0 Then
            ReDim mvarGSCGoalArchiveData(mvarNumArchiveGSCGoals, mvarNumArchiveSets)
        Else
            ReDim mvarGSCGoalArchiveData(1, mvarNumArchiveSets)
        End If
        'stores goals as they were written with the most important number in the fisrt position
        For I = 1 To mvarNumArchiveSets
            For j = 1 To mvarNumArchiveGSCGoals
                sdata = NewLineInput(FileNum)
                mvarGSCGoalArchiveData(j, I) = sdata.Trim()
            Next j
        Next I


    End Function
    'replaces ArrowOptimizationLayer Level and Objective Property CommandButton captions
    Friend Function GetScenarioOptDataText(ByRef textType As Integer) As String
        'called from the UI to set the caption on the 4 Property CommandButtons
        If EXE_Mode Then On Error Resume Next

        Dim I As Integer

        ' At level 0 only text type 1 gives the level name. Every other type shows "N/A".
        If ScenarioOptCtrl.OptimizeLevel = 0 Then
            Select Case textType
                Case 1 : GetScenarioOptDataText = Optimization.GetOptimizationLevelText(ScenarioOptCtrl.OptimizeLevel)
                Case Else : GetScenarioOptDataText = "N/A"
            End Select
        Else
            Select Case textType
                Case 1 'set level button text
                    GetScenarioOptDataText = GetOptimizationLevelText(ScenarioOptCtrl.OptimizeLevel)

                Case 2 'set industry button text -- NOT UsE for versions 2008.04.18

                Case 3 'set objective category text (DESIGN or GSC)
                    GetScenarioOptDataText = GetObjectiveCategoryName(ScenarioOptCtrl.ObjectiveCategory)

                Case 4 'set objective text (for objective list below it)
                    GetScenarioOptDataText = ""
                    For I = 1 To ScenarioOptCtrl.NumObjectiveCostTypes
                        ' The cost type names are joined with ", ", for example "A, B, C" for
                        ' three types.
                        If I > 1 Then GetScenarioOptDataText = GetScenarioOptDataText & ", "
                        GetScenarioOptDataText = GetScenarioOptDataText & GetObjectiveCostTypeName(ScenarioOptCtrl.ObjectiveCostType(I), False)
                    Next I

                Case 5 'set objective list...meaning use category -- costtype list
                    ' The category name comes first, then " -- ", then the same comma-separated
                    ' cost type list as case 4.
                    GetScenarioOptDataText = GetObjectiveCategoryName(ScenarioOptCtrl.ObjectiveCategory) & " -- "
                    For I = 1 To ScenarioOptCtrl.NumObjectiveCostTypes
                        If I > 1 Then GetScenarioOptDataText = GetScenarioOptDataText & ", "
                        GetScenarioOptDataText = GetScenarioOptDataText & GetObjectiveCostTypeName(ScenarioOptCtrl.ObjectiveCostType(I), False)
                    Next I

                Case 6 : GetScenarioOptDataText = ScenarioCostSettings.SystemLife & " " & ScenarioCostSettings.SystemLifeUnits

                Case 7 : GetScenarioOptDataText = ToSTR(ScenarioCostSettings.InterestRate) & " " & ScenarioCostSettings.RatePerPeriod

                Case 8 : GetScenarioOptDataText = ToSTR(ScenarioCostSettings.InflationRate) & " " & ScenarioCostSettings.RatePerPeriod

                Case 9 : GetScenarioOptDataText = ToSTR(ScenarioCostSettings.MaxInitialCost) & " " & ScenarioCostSettings.MaxInitialCostUnits

            End Select
        End If

    End Function

    Friend Sub WriteScenarioExcelExportApply(ByRef FileNum As Integer, ByRef ScenarioNum As Integer)
        If EXE_Mode Then On Error Resume Next

        ' Without stored lines no heading is written, so ReadScenarioExcelExportApply finds
        ' nothing for this scenario.
        If Me.NumExcelExportApplyLines = 0 Then Exit Sub

        Dim sTitle As String
        Dim sKey As String

        If ScenarioNum = 1 Then
            sTitle = "[EXCEL EXPORT APPLY]"
        Else
            sTitle = "[EXCEL EXPORT APPLY -- SCENARIO #" & ToSTR(ScenarioNum) & " -- " & Name & "]"
        End If

        PrintLine(FileNum, "")
        PrintLine(FileNum, sTitle)
        For Each sKey In mvarExcelExportApplyData.Keys
            PrintLine(FileNum, sKey & " = " & mvarExcelExportApplyData(sKey))
        Next sKey

    End Sub

    Friend Sub ReadScenarioExcelExportApply(ByRef FileNum As Integer, ByRef ScenarioNum As Integer, ByRef ErrLocation As String)
        If EXE_Mode Then On Error Resume Next

        ErrLocation = "Scenario Excel Export Apply Information"
        Dim NumLines As Integer = 0
        Dim sTitle As String

        If ScenarioNum = 1 Then
            sTitle = "[EXCEL EXPORT APPLY]"
            Call NEWLoadHeadingData(FileNum, sTitle, NumLines, False, False, True)
            If NumLines = 0 Then 'try with just the name and scenario number for previous version which would NOT have the scenario name
                sTitle = "[EXCEL EXPORT APPLY -- SCENARIO #" & ToSTR(ScenarioNum) & " -- " & Name & "]"
                Call NEWLoadHeadingData(FileNum, sTitle, NumLines, False, False, True)
            End If
        Else
            sTitle = "[EXCEL EXPORT APPLY -- SCENARIO #" & ToSTR(ScenarioNum) & " -- " & Name & "]"
            Call NEWLoadHeadingData(FileNum, sTitle, NumLines, False, False, True)
        End If

        ' As with GSC control, the dictionary is loaded only when the heading was found.
        If NumLines > 0 Then Call READMOD.ReturnLinesStoredAsDictionary(mvarExcelExportApplyData)
        ErrLocation = ""

    End Sub

    Friend Property LegArchiveData(ByVal LegPointer As Integer, ByVal ArchiveNum As Integer) As String
        Get
            ' Valid indexes are 1..mvarNumArchiveLegs and 1..mvarNumArchiveSets. Anything outside
            ' returns Nothing.
            If LegPointer > 0 And LegPointer <= mvarNumArchiveLegs And ArchiveNum > 0 And ArchiveNum <= mvarNumArchiveSets Then
                LegArchiveData = mvarLegArchiveData(LegPointer, ArchiveNum)
            End If
        End Get
        Set(ByVal Value As String)
           
        End Set
    End Property

    Friend Function ReadScenarioArchiveLegData(ByVal FileNum As Integer) As Integer
        'returns 0 if no data, -1 if an error, and DOES NOT return # lines--loads storage data itself
        'If -1 is returned, the reading of the file should stop
        If EXE_Mode Then On Error Resume Next
        Dim NumLines, I, j As Integer
        Dim sdata As String

        ReadScenarioArchiveLegData = 0 'initialize the return to the no data condition

        'get the number of Archive Legs
        Call READMOD.NEWReadNumberOfItems(FileNum, "NumberOfArchiveLegs", mvarNumArchiveLegs, NumLines, False)
        If NumLines = 0 Then 'no data -- return 0
            'do nothing
        Else 'NumLines was not 0 -- meaning an error was encountered while trying to load the number of systems
            ReadScenarioArchiveLegData = -1
            Exit Function
        End If

        ' Unlike the GSC sections there is no zero guard here. With zero legs the array has only
        ' row 0, and the loop reads no lines.
        ReDim mvarLegArchiveData(mvarNumArchiveLegs, mvarNumArchiveSets)

        'The Old version did NOT have the LEG Archived data stored in Sets
        For I = 1 To mvarNumArchiveSets
            For j = 1 To mvarNumArchiveLegs
                sdata = NewLineInput(FileNum)
                mvarLegArchiveData(j, I) = sdata.Trim()
            Next j
        Next I

    End Function

    Friend Sub WriteScenarioArchiveLegData(ByVal FileNum As Integer)
        If EXE_Mode Then On Error Resume Next
        Dim j As Integer
        Dim I As Integer

        ' The layout must match ReadScenarioArchiveLegData: the count line, then legs within each
        ' set.
        PrintLine(FileNum, "NumberOfArchiveLegs= " & ToSTR(mvarNumArchiveLegs))
        For I = 1 To mvarNumArchiveSets
            For j = 1 To mvarNumArchiveLegs
                PrintLine(FileNum, mvarLegArchiveData(j, I))
            Next j
        Next I
    End Sub

    Friend Property NumArchiveLegs() As Integer
        'called from GUI to display the Sizing Summary Output
        Get
            NumArchiveLegs = mvarNumArchiveLegs
        End Get
        Set(ByVal Value As Integer)

        End Set
    End Property

    Friend Function ReadScenarioArchiveCostPipeData(ByRef FileNum As Integer) As Integer
        'returns 0 if no data, -1 if an error, and DOES NOT return # lines--loads storage data itself
        'If -1 is returned, the reading of the file should stop
        If EXE_Mode Then On Error Resume Next
        Dim NumLines, I, j As Integer
        Dim sdata As String


        ReadScenarioArchiveCostPipeData = 0 'initialize the return to the no data condition

        'get the number of Archive Cost Pipes
        Call READMOD.NEWReadNumberOfItems(FileNum, "NumberOfArchiveCostPipes", mvarNumArchiveCostPipes, NumLines, False)
        ' A zero NumLines means the count was read and the cost pipe lines follow.
        If NumLines = 0 Then 'no data -- return 0
            'do nothing
        Else 'NumLines was not 0 -- meaning an error was encountered while trying to load the number of systems
            ReadScenarioArchiveCostPipeData = -1
            Exit Function
        End If

        ' The layout matches the other archives: sets in the outer loop, cost pipes in the inner
        ' loop, one trimmed line each.
        ReDim mvarCostPipeArchiveData(mvarNumArchiveCostPipes, mvarNumArchiveSets)
        For I = 1 To mvarNumArchiveSets
            For j = 1 To mvarNumArchiveCostPipes
                sdata = NewLineInput(FileNum)
                mvarCostPipeArchiveData(j, I) = sdata.Trim()
            Next j
        Next I

    End Function

End Class
