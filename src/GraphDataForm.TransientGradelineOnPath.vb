Option Compare Text

Imports System.Collections.Generic
Imports System.Windows.Forms
Imports C1.Win.C1FlexGrid

Partial Friend Class GraphDataForm
    Inherits System.Windows.Forms.Form

    '*******************  Data that is global to this form ***************************
    'Next Line Pre-GraphFormDateEtc

    'Next two hold data associated with composite pump curves
    '********************************************************************************

    ''' <summary>
    ''' PipeArray is read from 1 to NumPipesOnPath. Each pipe contributes its computing sections
    ''' plus one point, so pipes with 10 and 5 sections give 11 + 6 = 17 points.
    ''' </summary>
    Private Function GetNumPointsInFlowPath(ByRef NumPipesOnPath As Integer, ByRef PipeArray() As Integer) As Integer

        'Set value to return in case of error

        GetNumPointsInFlowPath = 0

        Dim Count As Integer
        Dim NumPoints As Integer
        Dim PipeNum As Integer

        NumPoints = 0

        For Count = 1 To NumPipesOnPath
            PipeNum = WORKMOD.PipeIndexFromTag(PipeArray(Count))
            NumPoints = NumPoints + PipeObj(PipeNum).NumCompSections + 1
        Next Count

        GetNumPointsInFlowPath = NumPoints

        Exit Function

    End Function

    Private Function GetNumPointsInFlowPath(ByRef PipeList As List(Of Integer)) As Integer

        'Set value to return in case of error
        GetNumPointsInFlowPath = 0

        'Declare needed variables
        Dim NumPoints As Integer
        Dim PipeIndex As Integer

        NumPoints = 0

        'Loop through tags for the pipes in the flow path, find the
        'number of points associated with each pipe, and total
        For Each PipeTag As Integer In PipeList
            ' Tags of zero or below are skipped and add no points.
            If PipeTag <= 0 Then Continue For
            PipeIndex = WORKMOD.PipeIndexFromTag(PipeTag)
            NumPoints = NumPoints + PipeObj(PipeIndex).NumCompSections + 1
        Next

        'Return the results
        Return NumPoints

    End Function

    ''' <summary>
    ''' Option Compare Text makes these comparisons case-insensitive. Any other text returns 0.
    ''' </summary>
    Private Function GetNodeTypeIndex(ByRef NodeText As String) As Integer

        If NodeText = "Difference" Then
            Return NodeType.Difference
        ElseIf NodeText = "Point" Then
            Return NodeType.Point
        End If

    End Function

    ''' <summary>
    ''' Any other value returns Nothing.
    ''' </summary>
    Private Function GetNodeTypeText(ByRef NodeType As Integer) As String

        Select Case NodeType
            Case ShowGradeline.NodeType.Difference : Return "Difference"
            Case ShowGradeline.NodeType.Point : Return "Point"
        End Select

    End Function


    Private Sub Show_TransientGradelineOnPath(ByRef ErrorFlag As Boolean, Optional ByRef CalcNumPlotsOnly As Boolean = False)

    End Sub

    ''' <summary>
    ''' Pipes and junctions are always listed. The other types appear only when the model has
    ''' components of the matching type numbers, which must agree with the numbers used in
    ''' LoadTransientObjects.
    ''' </summary>
    Private Sub LoadTransientTypes()

        cmb_XTSTypes.BindStart()

        With cmb_XTSTypes
            .AFTList.Clear()

            .AFTListAdd("Pipes", objtypesEnum.objtypePipeTransient)
            .AFTListAdd("Junctions (General)", objtypesEnum.objtypeJctTransient)

            'Check if there is a pump then add pump transients if true
            If NumberOfComponentTypes(17) > 0 Then
                .AFTListAdd("Pumps", objtypesEnum.objtypePumpTransient)
            End If

            'Add Valves if any Valves
            If NumberOfComponentTypes(8) + _
               NumberOfComponentTypes(10) + _
               NumberOfComponentTypes(21) + _
               NumberOfComponentTypes(9) + _
               NumberOfComponentTypes(27) _
                    > 0 Then
                .AFTListAdd("Valves", objtypesEnum.objtypeValveTransient)
            End If

            'Add heat exchangers if any
            If NumberOfComponentTypes(15) > 0 Then
                .AFTListAdd("Heat Exchangers", objtypesEnum.objtypeHexTransient)
            End If

            'Check if there is a tank/reservoir then add reservoir transients if true
            If NumberOfComponentTypes(2) > 0 Then
                .AFTListAdd("Reservoir", objtypesEnum.objtypeTankTransient)
            End If

            ' Pipes are always present, so the default selection never fails to find its item.
            .SelectedIndex = cmb_XTSTypes.AFTListGetIndex(objtypesEnum.objtypePipeTransient)

        End With

        'we've bound everything, inform the control
        cmb_XTSTypes.BindEnd()

    End Sub

    Private Sub LoadTransientObjects()

        Dim ObjType As objtypesEnum

        ObjType = cmb_XTSTypes.Items.Item(cmb_XTSTypes.SelectedIndex).Value
        ' A negative value leaves the object list as it was.
        If ObjType < 0 Then Exit Sub

        Select Case ObjType
            Case objtypesEnum.objtypePipeTransient : LoadPipesIntoList(chklst_XTSObjects, False, True, False) ' "Pipes"
            Case objtypesEnum.objtypeJctTransient : LoadJctsIntoList(chklst_XTSObjects, 0, False, 0, True, False, True, True)
            Case objtypesEnum.objtypePumpTransient : LoadJctsIntoList(chklst_XTSObjects, 17, False, 0, True, False, True, False) ' Pumps 
            Case objtypesEnum.objtypeValveTransient
                ' The valve types are loaded one after another into the same list. Only this first
                ' call passes True as the seventh argument, like the single-type cases, so it must
                ' stay first.
                LoadJctsIntoList(chklst_XTSObjects, 9, False, 0, True, False, True, False)
                LoadJctsIntoList(chklst_XTSObjects, 8, False, 0, True, False, False, False)
                LoadJctsIntoList(chklst_XTSObjects, 10, False, 0, True, False, False, False)
                LoadJctsIntoList(chklst_XTSObjects, 21, False, 0, True, False, False, False)
                LoadJctsIntoList(chklst_XTSObjects, 27, False, 0, True, False, False, False)

            Case objtypesEnum.objtypeHexTransient : LoadJctsIntoList(chklst_XTSObjects, 15, False, 0, True, False, True, False) ' Heat Exchangers            
            Case objtypesEnum.objtypeTankTransient : LoadJctsIntoList(chklst_XTSObjects, 2, False, 0, True, False, True, False) ' Tanks
            Case Else : WriteLog()
        End Select

    End Sub

   
    ''' <summary>
    ''' These texts differ from the combo box captions ("Junctions", "Reservoirs"), so they cannot
    ''' be used to find combo items. Unknown types are logged and return Nothing.
    ''' </summary>
    Private Function GetObjectTypeText(ByRef ObjType As objtypesEnum) As String
        Select Case ObjType
            Case objtypesEnum.objtypePipeTransient : Return "Pipes"
            Case objtypesEnum.objtypeJctTransient : Return "Junctions"
            Case objtypesEnum.objtypePumpTransient : Return "Pumps"
            Case objtypesEnum.objtypeValveTransient : Return "Valves"
            Case objtypesEnum.objtypeHexTransient : Return "Heat Exchangers"
            Case objtypesEnum.objtypeTankTransient : Return "Reservoirs"
            Case Else : WriteLog()
        End Select

    End Function
    ''' <summary>
    ''' The backup is 1-based with element 0 unused. Three items are stored at indexes 1 to 3. An
    ''' empty list leaves the previous backup untouched.
    ''' </summary>
    Private Sub MakeBackUpTransientListSelectionStatus()

        '****************************************************************
        'Purpose: Make and fill the BackUpListSelectionStatus array
        '****************************************************************
        Dim Count As Integer
        With chklst_XTSObjects
            'If there are no junctions, nothing further to do
            If .Items.Count = 0 Then Exit Sub
            'Otherwise, find out how many junctions there are, and set
            'the back up option array to match. Note we add 1 to the
            'item number because array is 1 based.
            NumBackUpTransientListSelectionStatus = .Items.Count
            ReDim BackUpTransientListSelectionStatus(NumBackUpTransientListSelectionStatus)
            'Now save the state of each item in the check list box
            For Count = 0 To .Items.Count - 1
                BackUpTransientListSelectionStatus(Count + 1) = .GetItemChecked(Count)
            Next Count
        End With

    End Sub

    ''' <summary>
    ''' Every entry is reset to False. A later restore will then uncheck up to MaxAllowedJcts items.
    ''' </summary>
    Private Sub ClearBackUpTransientListSelectionStatus()

        '****************************************************************
        'Purpose: Reset the array (in case user has switched from nodes to pipes)
        '****************************************************************
        NumBackUpTransientListSelectionStatus = MaxAllowedJcts
        ReDim BackUpTransientListSelectionStatus(NumBackUpTransientListSelectionStatus)

    End Sub

    Friend Sub SelectBackUpTransientListSelectionStatus()

        '****************************************************************
        'Purpose: Select the items based upon BackUpListSelectionStatus array
        '****************************************************************
        Dim Count As Integer

        With chklst_XTSObjects

            'If there are no junctions, nothing further to do
            If .Items.Count = 0 Then Exit Sub

            'Loop through items, 1 based due to option buttons
            For Count = 0 To .Items.Count - 1
                ' Items beyond the stored count keep their current checks.
                If Count + 1 > NumBackUpTransientListSelectionStatus Then Exit Sub
                'Set check based upon whatever the back up selection was
                .SetItemChecked(Count, BackUpTransientListSelectionStatus(Count + 1))
            Next Count

        End With

    End Sub



    ''' <summary>
    ''' Setting True while DirtyActive clears the selected node in the graph list. Setting False
    ''' only stores the value.
    ''' </summary>
    Private Property DirtySet() As Boolean
        '**************************************************
        'Purpose: Sets Dirty value
        '**************************************************
        Get

            Return mvarDirtySet

        End Get

        Set(ByVal value As Boolean)

            mvarDirtySet = value

            'If the variable is set true, and the dirty
            'routine is active, then disable focus
            If mvarDirtySet = True And DirtyActive = True Then
                FORMMDI.GraphList.lst_Current.SelectedNode = Nothing
            End If

        End Set

    End Property

    Private Function CheckPumpCurvesIdentical() As Boolean

        Dim NumPumps As Integer
        Dim NumChecked As Integer
        Dim PumpIndex() As Integer
        Dim Count As Integer
        Dim ReferenceFlow As Double
        Dim PumpNum As Integer
        Const BasePumpMode As Integer = 12


        ' With this feature enabled, the curves are never reported as identical.
        If EnableMisaVoFeatures Then Return False

        'Check if all pump curves identical
        NumPumps = chklst_PvSMultiplePumps.CheckedItems.Count
        If NumPumps = 0 Then
            'No pumps checked, will never reach here
            Return (False)
        End If

        ' A single qualifying pump is identical to itself. Note that this branch fills PumpIndex
        ' from 0.
        If NumPumps = 1 Then
            CheckPumpCurvesIdentical = True

            ReDim PumpIndex(NumPumps)

            'Get indexes of the checked pumps
            NumChecked = 0

            With chklst_PvSMultiplePumps
                For Each AFTI As AFTListItem In .CheckedItems

                    PumpIndex(NumChecked) = JctIndexFromTag(AFTI.Value)
                    'Pump check 
                    If Not JctObj(PumpIndex(NumChecked)).JPump.PumpType = 0 Or JctObj(PumpIndex(NumChecked)).JPump.CurrentConfig = 0 Then
                        Return False
                    End If
                    NumChecked = NumChecked + 1

                Next
            End With

            Exit Function
        End If

        'If fall here, more than one pump selected, check if all identical
        ReDim PumpIndex(NumPumps)

        'Get indexes of the checked pumps
        NumChecked = 0

        'For all checked nodes
        With chklst_PvSMultiplePumps
            ' Checked pumps are stored from index 1 because the flow and comparison loops below
            ' read indexes 1 to NumPumps.
            For Count = 0 To .Items.Count - 1
                If .GetItemChecked(Count) = True Then
                    NumChecked = NumChecked + 1
                    PumpIndex(NumChecked) = JctIndexFromTag(chklst_PvSMultiplePumps.Items(Count).Value)
                    'Pump check 
                    If Not JctObj(PumpIndex(NumChecked)).JPump.PumpType = 0 Or JctObj(PumpIndex(NumChecked)).JPump.CurrentConfig = 0 Then
                        Return False
                    End If
                End If
            Next Count
        End With

        'Find the average flow of the pumps, use that to check the pump curve data
        ReferenceFlow = 0#
        For Count = 1 To NumPumps
            ' The reference flow is the average flow of the pipe at each pump's first connection.
            ' Flows of 100 and 140 give 120.
            PumpNum = Math.Abs(JctObj(PumpIndex(Count)).PipeIndex(1))
            ReferenceFlow = ReferenceFlow + PipeObj(PumpNum).OutputFlowPipe
        Next Count
        ReferenceFlow = ReferenceFlow / NumPumps

        ' Only neighbouring pumps are compared, so every pump is matched through the chain 1-2,
        ' 2-3 and so on.
        For Count = 2 To NumPumps
            If Not PumpConfigurationHeadDataAreSame(PumpIndex(Count), PumpIndex(Count - 1), ReferenceFlow, BasePumpMode) Then Return (False)
        Next Count

        Return (True)

    End Function

    ''' <summary>
    ''' Returns True only when an efficiency curve can be plotted for the current curve type. A
    ''' SelectedIndex other than 0, 1 or 2 returns False.
    ''' </summary>
    Private Function EfficiencyCurveExists() As Boolean

        '******************************************************************
        'Purpose:Make sure we have a pump curve
        '******************************************************************
        Dim NumChecked As Integer
        ' Only element 1 is used.
        Dim PumpIndex(1) As Integer
        Dim JP As CJctPump


        Select Case cmb_PvSCurveType.SelectedIndex

            'Single pump
            Case 0

                'If no pump selected in list, exit
                If lst_PvSSinglePumps.SelectedIndex < 0 Then Return False

                'Make sure type of pump selected is consistent
                PumpIndex(1) = JctIndexFromTag(lst_PvSSinglePumps.Items(lst_PvSSinglePumps.SelectedIndex).Value)
                JP = JctObj(PumpIndex(1)).JPump
                If Not JP.PumpType = 0 Or JP.CurrentConfig = 0 Then
                    Return False
                End If

                'Make sure that efficiency curve exists
                Return (JP.PumpConfig(JP.CurrentConfig).EfficiencyDataExists)

                'Multiple pumps
                '11/21/07 There are two valid multiple pump options ("All pumps have same settings" and "Choose which pumps to use")
            Case 1, 2
                NumChecked = chklst_PvSMultiplePumps.CheckedItems.Count

                If EnableMisaVoFeatures Then
                    'rev8.0.1 
                    'Plot pump efficiencies for multiple pumps scenarios even though the data is not identical as required for the single non-modified pump curve
                    'The returned value from this section should be true if there is at least one pump with an efficiency curve, but that is OK - the other code will protect from
                    'attempts to plot efficiencies if not all defined
                    Dim AFTI2 As AFTListItem
                    Dim JP2 As CJctPump
                    Dim PumpIndex2 As Integer
                    EfficiencyCurveExists = False
                    ' Pumps failing the type or configuration check are skipped. The first
                    ' qualifying pump with efficiency data ends the search, and the result stays
                    ' False if there is none.
                    For Each AFTI2 In chklst_PvSMultiplePumps.CheckedItems
                        PumpIndex2 = JctIndexFromTag(AFTI2.Value)
                        JP2 = JctObj(PumpIndex2).JPump
                        If Not JP2.PumpType = 0 Or JP2.CurrentConfig = 0 Then
                            Continue For
                        End If
                        EfficiencyCurveExists = JctObj(PumpIndex2).JPump.PumpConfig(JctObj(PumpIndex2).JPump.CurrentConfig).EfficiencyDataExists
                        If EfficiencyCurveExists Then Exit Function
                    Next

                    Return (EfficiencyCurveExists)
                Else
                    ' Without the feature flag, all checked pumps must have identical efficiency
                    ' curves.
                    If NumChecked = 0 Then
                        Return (False)
                    Else
                        If CheckEfficiencyCurvesIdentical() = False Then
                            Return False
                        Else
                            Return True
                        End If
                    End If
                End If


        End Select

    End Function
    

    'these arrays contain the composite pump curve
    Private Sub CreateCompositePumpCurve(ByRef PumpJctIndex() As Integer, ByRef NumPumpsInCurve As Integer, ByRef Speed() As Single, _
                                  ByRef FactorDPFromPSID() As Single, ByRef FactorFlowToMDot() As Single, ByRef ErrFlag As Boolean, Optional ByRef LocalNumPointsInCompositePumpCurve As Integer = 200, _
                                  Optional ByVal ShowCorrectedCurves As Boolean = False, Optional ByRef HToP() As Single = Nothing)

        ' Station indexes run from 1 to NumPumpsInCurve, like PumpJctIndex.
        Dim PumpStationIndex(NumPumpsInCurve) As Integer

        'Use these arrays to generate the composite pump curve (the flows, mdot_split and dp vectors), the composite flow is the sum of the flows of the individual pumps
        'and the composite DP is the average
        Dim CompositeFlow() As Single
        Dim CompositeDP() As Single

        Dim dP_Mdot(,) As Single  'CDP and C-Flow are stored in array CompositePumpCurve, but need to calculate CF_Split in a separate array before dimensioning CPC

        Dim JctIndex As Integer
        Dim AnyPumpInReverse As Integer

        Dim PressureDifference As Single

        Dim MaximumDPatZeroFlow As Single
        Dim PumpsDPAtZeroFlow() As Single
        Dim DPPoint As Integer

        Dim Split(,) As Single       'Note that "split" is defined from upstream to downstream

        Dim p As String

        Dim j As Integer
        Dim Count As Integer

        'This flag indicates whether an on screen version of the curve is being generated (or whether just Excel data).
        Dim ProgramMode As Boolean = False

        ' Explanation text is only built when not in EXE_Mode. It is appended to
        ' CurveExplanationString, which is never cleared here.
        If Not EXE_Mode Then ProgramMode = True

        'Clear the composite pump curve data
        CompositePumpCurveData = New CRawDataSet
        ' The data set is replaced before the pump count is checked. A call with fewer than two
        ' pumps therefore leaves an empty curve, not the previous one.
        CompositePumpCurveData.ResetNumYGroups(NumPumpsInCurve + 1)

        If ShowCorrectedCurves Then
            CompositePumpCurveDataMod = New CRawDataSet
            CompositePumpCurveDataMod.ResetNumYGroups(NumPumpsInCurve + 1)
        End If

        Dim OutputString As String = ""

        'Only create composite if more than one pump (otherwise no point).
        'If one pump use dP/flow as a default
        If NumPumpsInCurve <= 1 Then
            WriteLog()
            Exit Sub
        End If

        'Set array sizes
        If LocalNumPointsInCompositePumpCurve < 5 Then LocalNumPointsInCompositePumpCurve = 5
        ReDim CompositeDP(LocalNumPointsInCompositePumpCurve)
        ReDim CompositeFlow(LocalNumPointsInCompositePumpCurve)

        ReDim Split(NumPumpsInCurve, LocalNumPointsInCompositePumpCurve)
        ReDim dP_Mdot(NumPumpsInCurve, LocalNumPointsInCompositePumpCurve)
        ReDim PumpsDPAtZeroFlow(NumPumpsInCurve)

        If ProgramMode Then
            CurveExplanationString = CurveExplanationString & vbCrLf
            If Not ShowCorrectedCurves Then
                p = "*** Creating Composite Pump Curve ***"
            Else
                p = "*** Creating Corrected Composite Pump Curve ***"
            End If
            CurveExplanationString = CurveExplanationString & vbCrLf & p
            CurveExplanationString = CurveExplanationString & vbCrLf
        End If

        If EnableMisaVoFeatures And ShowCorrectedCurves Then
            For j = 1 To NumPumpsInCurve
                PumpStationIndex(j) = GetPumpStationIndex(PumpJctIndex(j))
            Next
        End If

        'Find shutoff DP for each pump
        If ProgramMode Then
            p = "Shutoff Pressure/Head"
            CurveExplanationString = CurveExplanationString & vbCrLf & p
        End If

        MaximumDPatZeroFlow = 0.0!
        For Count = 1 To NumPumpsInCurve
            JctIndex = PumpJctIndex(Count)
            ' Shutoff dP is the pump dP at zero flow at that pump's speed. The largest shutoff
            ' sets the top of the dP sweep.
            PressureDifference = SOLVMOD2.CompressorDP(JctIndex, 0.0, True, Speed(Count), False, False, -1.0!)
            PumpsDPAtZeroFlow(Count) = PressureDifference

            If ProgramMode Then
                p = vbTab & JctObj(PumpJctIndex(Count)).NumberAndName(True, 1, True) & "  " & FormattedNumber(PressureDifference, PressureDifference, PressureDifference, -1) & _
                                 " psid (" & FormattedNumber(PressureDifference * FactorDPFromPSID(Count), PressureDifference * FactorDPFromPSID(Count), PressureDifference * FactorDPFromPSID(Count), -1) & ")"
                CurveExplanationString = CurveExplanationString & vbCrLf & p
            End If

            ' The maximum starts at zero, so if no pump has a positive shutoff dP, every point
            ' lies at zero dP.
            MaximumDPatZeroFlow = Maximum(MaximumDPatZeroFlow, PressureDifference)

        Next Count

        'Starting with maximum shutoff DP, stepping down to its set number of points, 
        'work out composite pump flowrate and composite pump dP/m-dot# for PUMP CURVE variation with flow

        AnyPumpInReverse = 1

        If ProgramMode Then
            CurveExplanationString = CurveExplanationString & vbCrLf
            If Not ShowCorrectedCurves Then
                p = "dP(psid), [mdot, split], CompFlow (graph units), CompHead (graph units)"
            Else
                p = "dP(psid), [mdot, split, dPmod], CompFlow (graph units), CompHead (graph units)"
            End If
            CurveExplanationString = CurveExplanationString & vbCrLf & p
        End If

        ' The sweep runs from the highest dP down to zero so that point DPPoint+1 (higher dP,
        ' lower flow) is already solved when DPPoint is reached. Its flow is passed as the
        ' starting value at the lower points.
        For DPPoint = LocalNumPointsInCompositePumpCurve To 0 Step -1 'note that the "step" variable sets zero flow region to zero
            ' Points are spaced evenly from the maximum shutoff dP down to zero. With 200 points
            ' and a maximum of 100 psid, point 150 is at 75 psid.
            PressureDifference = DPPoint / LocalNumPointsInCompositePumpCurve * MaximumDPatZeroFlow

            If ProgramMode Then
                p = PressureDifference.ToString
            End If

            For Count = 1 To NumPumpsInCurve

                JctIndex = PumpJctIndex(Count)

                'In the reverse case, DP at maximum flow is reduced compared to shutoff DP.
                'In this case test if calculated Composite DP is below any of the pump DP 
                'at maximum Q for its respective speed. If it is, then fudge that pumps
                'flow value to zero

                'Correct the tiny differences that can occur (due to rounding) in the
                'composite Dp calculation versus the individual pump Dp at shutoff

                If NearRealNumbers(PumpsDPAtZeroFlow(Count), PressureDifference, 0.99999) Then
                    Split(Count, DPPoint) = 0.0!

                ElseIf (PressureDifference >= PumpsDPAtZeroFlow(Count)) Then

                    Split(Count, DPPoint) = -1.0!

                ElseIf DPPoint = LocalNumPointsInCompositePumpCurve Then
                    Split(Count, DPPoint) = FindPumpFlowForGivenDP(JctIndex, Speed(Count), PressureDifference, ErrFlag, 0.0!, False, Nothing)

                Else
                    'NOTE THAT FindPumpFlowForGivenDP uses the CompUM defined for the pipe the pump is on!
                    If ShowCorrectedCurves Then
                        'Pass PumpStationPipingdP into the function to make sure unbiased dP vars are passed back (not overwriting the original data)
                        Split(Count, DPPoint) = FindPumpFlowForGivenDP(JctIndex, Speed(Count), PressureDifference, ErrFlag, Split(Count, DPPoint + 1), ShowCorrectedCurves, PumpStationInfo(PumpStationIndex(Count)).PumpStationPipingdP)
                    Else
                        Split(Count, DPPoint) = FindPumpFlowForGivenDP(JctIndex, Speed(Count), PressureDifference, ErrFlag, Split(Count, DPPoint + 1), False, Nothing)
                    End If
                End If

                ' Every pump adds its dP in graph units, including pumps marked -1, and the sum is
                ' divided by the pump count. With factors 2.31 and 2.31 at 50 psid this gives
                ' 115.5.
                CompositeDP(DPPoint) = CompositeDP(DPPoint) + (PressureDifference * FactorDPFromPSID(Count))

                ' Split holds mass flow. Dividing by FactorFlowToMDot converts it to graph flow
                ' units. For example, 10 and 30 with a factor of 0.5 give a composite flow of 20 +
                ' 60 = 80.
                If Split(Count, DPPoint) > 0.0! Then
                    CompositeFlow(DPPoint) = CompositeFlow(DPPoint) + (Split(Count, DPPoint) / FactorFlowToMDot(Count))
                End If


            Next Count

            CompositeDP(DPPoint) = CompositeDP(DPPoint) / NumPumpsInCurve

            'Check if all pumps modified due to flow reversals
            If AnyPumpInReverse > 0 Then
                AnyPumpInReverse = 0
                For Count = 1 To NumPumpsInCurve
                    If Split(Count, DPPoint) < 0.0! Then AnyPumpInReverse = AnyPumpInReverse + 1
                Next Count
            End If

            'Turn split to relative quantity (fraction of flow with specific flow
            'rather than flow with specific speed
            For Count = 1 To NumPumpsInCurve
                If Split(Count, DPPoint) < 0.0! Then
                    dP_Mdot(Count, DPPoint) = -1.0!
                ElseIf CompositeFlow(DPPoint) = 0.0! Then
                    dP_Mdot(Count, DPPoint) = 1 / (NumPumpsInCurve - AnyPumpInReverse)
                ElseIf (NumPumpsInCurve - AnyPumpInReverse) = 1 Then
                    dP_Mdot(Count, DPPoint) = 1.0!
                Else
                    dP_Mdot(Count, DPPoint) = Split(Count, DPPoint) / FactorFlowToMDot(Count) / CompositeFlow(DPPoint)
                End If

                If ProgramMode Then
                    p = p & ",    " & Split(Count, DPPoint).ToString & ", " & dP_Mdot(Count, DPPoint).ToString
                    If ShowCorrectedCurves Then
                        p = p & ", " & PumpStationInfo(PumpStationIndex(Count)).PumpStationPipingdP.GetInterpolatedValue(Split(Count, DPPoint), 1, True, False, 0).ToString
                    End If
                End If
            Next Count

            If ProgramMode Then
                p = p & ",    " & CompositeFlow(DPPoint).ToString & ", " & CompositeDP(DPPoint).ToString
                CurveExplanationString = CurveExplanationString & vbCrLf & p
            End If
        Next DPPoint

        ' Points are added from the highest dP (lowest flow) down to zero dP, with the composite
        ' point first and then one fraction per pump.
        If ShowCorrectedCurves Then
            CompositePumpCurveDataMod.ClearAllXYData()
            For DPPoint = LocalNumPointsInCompositePumpCurve To 0 Step -1 'note that the "step" variable sets zero flow region to zero
                CompositePumpCurveDataMod.AddXYData(CompositeFlow(DPPoint), CompositeDP(DPPoint), 1, 0, False)
                For Count = 1 To NumPumpsInCurve
                    CompositePumpCurveDataMod.AddXYData(CompositeFlow(DPPoint), dP_Mdot(Count, DPPoint), Count + 1, -1, False)
                Next
            Next
        Else
            'Fill the composite pump curve data
            CompositePumpCurveData.ClearAllXYData()
            For DPPoint = LocalNumPointsInCompositePumpCurve To 0 Step -1 'note that the "step" variable sets zero flow region to zero
                CompositePumpCurveData.AddXYData(CompositeFlow(DPPoint), CompositeDP(DPPoint), 1, 0, False)
                For Count = 1 To NumPumpsInCurve
                    CompositePumpCurveData.AddXYData(CompositeFlow(DPPoint), dP_Mdot(Count, DPPoint), Count + 1, -1, False)
                Next
            Next
        End If

    End Sub

End Class
