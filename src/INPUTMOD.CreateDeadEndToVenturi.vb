' Builds, for each component kind, the list of labels handed back to the caller through InfoString
' and InfoIndex. Each label is a connected pipe's inner diameter and units, optionally followed by
' the component's custom name. Every routine except CreateMiscData fills two local parallel
' arrays: a diameter read with IDFeet(diaChangeEnum.diaInput) and its matching label. It passes
' them with the filled count to SortSingleArrayWithStringDescending, then copies only the labels
' out. Entries come from the JctXxx collections, bounded by that kind's NumberOfComponentTypes
' slot, and in several routines also from the additional losses on each PipeObj, one entry per
' unit of quantity. CreateMiscData instead lists junction names of one JctType, sorted with
' Sort_String_Array, and no routine keeps anything between calls because all working arrays are
' local.
Option Compare Text
Option Strict Off
Option Explicit On

Partial Module INPUTMOD
    
    ''' <summary>
    ''' Lists one label per JctDeadEnd entry from 1 to NumberOfComponentTypes(11), using the pipe
    ''' whose tag is the absolute value of PipeNumber(1); these labels never include a custom name.
    ''' On return InfoString(1..InfoIndex) holds the labels in the order the sort left them, and
    ''' with no entries InfoIndex is 0 and InfoString is not written.
    ''' </summary>
    Private Sub CreateDeadEndData(ByRef InfoString() As String, ByRef InfoIndex As Integer)
        
        ' Index 0 stays unused, so slots 1 to 10000 hold entries; the arrays are new on every
        ' call, so a slot whose reads failed keeps diameter 0 and no label.
        Dim PipeDia(10000) As Single
        Dim PipeInfoString(10000) As String
        Dim NumElevPts As Integer
        Dim CurrIndex As Integer
        Dim PipeNum As Integer
        Dim CurrPipeIndex As Integer
        ' When EXE_Mode is true, a runtime error skips only the failing statement and execution
        ' continues, so a bad pipe lookup still leaves its row counted because CurrIndex was
        ' already incremented; otherwise errors propagate to the caller.
        If EXE_Mode Then On Error Resume Next
        
        'Get data from all DeadEnd components in setup file
        CurrIndex = 0
        ' NumElevPts is only the junction counter here, running over the JctDeadEnd slots in
        ' order.
        For NumElevPts = 1 To NumberOfComponentTypes(11)
            CurrIndex = CurrIndex + 1
            ' Math.Abs drops the sign, so PipeNumber(1) values of -7 and 7 both resolve to tag 7;
            ' the doubled parentheses pass PipeNum by value, so PipeIndexFromTag cannot change it.
            PipeNum = System.Math.Abs(JctDeadEnd(NumElevPts).PipeNumber(1))
            CurrPipeIndex = PipeIndexFromTag((PipeNum))
            ' The diameter serves only as the sort key; it is never copied to the caller.
            PipeDia(CurrIndex) = PipeObj(CurrPipeIndex).IDFeet(diaChangeEnum.diaInput)
            ' Example: a pipe whose ID converts to 2 through ToSTR, with units in, gives the label
            ' "2 in".
            PipeInfoString(CurrIndex) = ToSTR(PipeObj(CurrPipeIndex).ID) & " " & PipeObj(CurrPipeIndex).IDUnits
        Next NumElevPts
        
        'Sort the array
        Call SortSingleArrayWithStringDescending(PipeDia, PipeInfoString, CurrIndex)
        
        ' InfoIndex is set before the copy so the loop bound and the reported count agree;
        ' InfoString needs an upper bound of at least InfoIndex, and its slots above InfoIndex
        ' keep whatever they held before.
        InfoIndex = CurrIndex
        For NumElevPts = 1 To InfoIndex
            InfoString(NumElevPts) = PipeInfoString(NumElevPts)
        Next NumElevPts
        
    End Sub
    
    ''' <summary>
    ''' Lists Generic Components in two optional passes sorted together. The first pass covers all
    ''' JctGenComp entries when GenCompType is not negative. The second covers every pipe additional
    ''' loss in the GenericCompIndex category whose AddLossItem type equals LossTypeString.
    ''' GenCompType only switches the first pass on or off and is never compared with a component's
    ''' data.
    ''' </summary>
    Private Sub CreateGenCompData(ByRef InfoString() As String, ByRef InfoIndex As Integer, ByVal GenCompType As Integer, ByVal LossTypeString As String)
        
        Dim GenCompNum As Integer
        Dim CurrIndex As Integer
        Dim PipeNum As Integer
        Dim CurrPipeIndex As Integer
        ' InfoVar plays the part PipeDia plays in the other routines: the per-row diameter used as
        ' the sort key.
        Dim InfoVar(10000) As Single
        Dim PipeInfoString(10000) As String
        Dim LossNum As Integer
        Dim LossCode As Integer
        Dim QuantityNum As Integer
        Dim GenComp As CJctCommon
        If EXE_Mode Then On Error Resume Next
        
        'Get data from all Generic Components in setup file
        CurrIndex = 0
        'The picker for choosing what Generic components to show
        'is backwards, so the parameter GenComptype can also be
        'negative
        If GenCompType >= 0 Then
            ' Each junction adds exactly one row, so this pass adds NumberOfComponentTypes(20)
            ' rows.
            For GenCompNum = 1 To NumberOfComponentTypes(20)
                GenComp = JctGenComp(GenCompNum)
                With GenComp
                    CurrIndex = CurrIndex + 1
                    PipeNum = System.Math.Abs(.PipeNumber(1))
                    CurrPipeIndex = PipeIndexFromTag((PipeNum))
                    InfoVar(CurrIndex) = PipeObj(CurrPipeIndex).IDFeet(diaChangeEnum.diaInput)
                    ' Under Option Compare Text this comparison ignores case, so a CustomName of
                    ' "none" also counts as no name and gets the plain diameter label.
                    If .CustomName = "None" Then
                        PipeInfoString(CurrIndex) = ToSTR(PipeObj(CurrPipeIndex).ID) & " " & PipeObj(CurrPipeIndex).IDUnits
                    Else

                        ' Generic Component names changes

                        PipeInfoString(CurrIndex) = ToSTR(PipeObj(CurrPipeIndex).ID) & " " & PipeObj(CurrPipeIndex).IDUnits & " " & .CustomName
                    End If
                End With
            Next GenCompNum
        End If
        
        ' When EmptyString reports LossTypeString empty, the additional-loss pass is skipped and
        ' the list holds only junction rows.
        If Not EmptyString(LossTypeString) Then
            ' Pipes are walked by position from 1 to MaxPipeIndex and index PipeObj directly, with
            ' no PipeIndexFromTag step as in the junction pass.
            For PipeNum = 1 To MaxPipeIndex
                If PipeObj(PipeNum).AddLossObj.NumAddLosses > 0 Then
                    With PipeObj(PipeNum).AddLossObj
                        For LossNum = 1 To .NumAddLosses
                            LossCode = .LossCategory(LossNum)
                            ' Both the category and the type must match: a generic loss of another
                            ' type, or a loss of another category whose type has the same name,
                            ' adds nothing.
                            If LossCode = AddLossCodesEnum.GenericCompIndex Then
                                If AddLossMgr.AddLossItem(.LossIndex(LossNum)).AddLossType = LossTypeString Then
                                    ' A loss with Quantity 3 adds three identical rows for the
                                    ' same pipe, and a Quantity of 0 or less adds none;
                                    ' additional-loss rows never carry a custom name.
                                    For QuantityNum = 1 To .Quantity(LossNum)
                                        CurrIndex = CurrIndex + 1
                                        InfoVar(CurrIndex) = PipeObj(PipeNum).IDFeet(diaChangeEnum.diaInput)
                                        PipeInfoString(CurrIndex) = ToSTR(PipeObj(PipeNum).ID) & " " & PipeObj(PipeNum).IDUnits
                                    Next QuantityNum 'add in those pipes with generic comp additional losses
                                End If
                            End If
                        Next LossNum 'LossNum = 1 to .NumAddLosses
                    End With 'PipeObj(PipeNum).AddLossObj
                End If
            Next PipeNum 'PipeNum = 1 to MaxPipeIndex
        End If
        
        'Sort the array
        Call SortSingleArrayWithStringDescending(InfoVar, PipeInfoString, CurrIndex)
        
        ' Example: four junctions plus one matching loss with Quantity 2 give InfoIndex 6, all
        ' sorted as one list.
        InfoIndex = CurrIndex
        For GenCompNum = 1 To InfoIndex
            InfoString(GenCompNum) = PipeInfoString(GenCompNum)
        Next GenCompNum
        
    End Sub
    
    ''' <summary>
    ''' One row per JctHeatExch entry from 1 to NumberOfComponentTypes(15), with CustomName appended
    ''' unless it is "None" in any letter case; there is no additional-loss pass.
    ''' </summary>
    Private Sub CreateHexData(ByRef InfoString() As String, ByRef InfoIndex As Integer)
        
        Dim PipeDia(10000) As Single
        Dim PipeInfoString(10000) As String
        
        Dim NumElevPts As Integer
        Dim CurrIndex As Integer
        Dim PipeNum As Integer
        Dim CurrPipeIndex As Integer
        Dim hex As CJctCommon
        If EXE_Mode Then On Error Resume Next
        
        'Get data from all HeatExch components in setup file
        CurrIndex = 0
        ' NumElevPts is only the junction counter, reused later as the copy counter.
        For NumElevPts = 1 To NumberOfComponentTypes(15)
            hex = JctHeatExch(NumElevPts)
            With hex
                CurrIndex = CurrIndex + 1
                PipeNum = System.Math.Abs(.PipeNumber(1))
                CurrPipeIndex = PipeIndexFromTag((PipeNum))
                PipeDia(CurrIndex) = PipeObj(CurrPipeIndex).IDFeet(diaChangeEnum.diaInput)
                'How come here there is no intelligence here to assign a default name
                'to hex? The problem is addressed also in the JID_Jct messages
                If .CustomName = "None" Then
                    PipeInfoString(CurrIndex) = ToSTR(PipeObj(CurrPipeIndex).ID) & " " & PipeObj(CurrPipeIndex).IDUnits
                Else
                    ' Example: label "2 in" with custom name HX1 becomes "2 in HX1", the name
                    ' joined by a single space.
                    PipeInfoString(CurrIndex) = ToSTR(PipeObj(CurrPipeIndex).ID) & " " & PipeObj(CurrPipeIndex).IDUnits & " " & .CustomName
                End If
            End With
        Next NumElevPts
        
        'Sort the array
        Call SortSingleArrayWithStringDescending(PipeDia, PipeInfoString, CurrIndex)
        
        InfoIndex = CurrIndex
        For NumElevPts = 1 To InfoIndex
            InfoString(NumElevPts) = PipeInfoString(NumElevPts)
        Next NumElevPts
        
    End Sub
    
    ''' <summary>
    ''' Rows come from every junction in JctObj from 1 to MaxJctIndex whose JctType equals the
    ''' argument, and each label is the junction's own name: CustomName, or Name when CustomName is
    ''' "None". No pipe is consulted, and a JctType that no junction has yields InfoIndex 0.
    ''' </summary>
    Private Sub CreateMiscData(ByRef InfoString() As String, ByRef InfoIndex As Integer, ByVal JctType As Integer)
        
        Dim PipeCustomNameString(10000) As String
        Dim CurrIndex As Integer
        Dim JctNum As Integer
        Dim PipeDia(10000) As Single
        If EXE_Mode Then On Error Resume Next
        
        'Get names of all junctions of the given type in setup file
        CurrIndex = 0
        For JctNum = 1 To MaxJctIndex
            ' Only junctions of the requested type advance CurrIndex, so the list has no gaps.
            If JctObj(JctNum).JctType = JctType Then
                CurrIndex = CurrIndex + 1
                With JctObj(JctNum)
                    If .CustomName = "None" Then
                        PipeCustomNameString(CurrIndex) = .Name
                    Else
                        PipeCustomNameString(CurrIndex) = .CustomName
                    End If
                End With
            End If
        Next JctNum
        
        ' Only the name array and the count are passed, so the final order depends on the names
        ' alone.
        Sort_String_Array(PipeCustomNameString, CurrIndex)
        
        InfoIndex = CurrIndex
        For JctNum = 1 To InfoIndex
            InfoString(JctNum) = PipeCustomNameString(JctNum)
        Next JctNum
        
    End Sub
    
    ''' <summary>
    ''' Lists JctOrifice entries up to NumberOfComponentTypes(12), then every pipe additional loss
    ''' in the OrificeIndex category. No AddLossType check is made, so every loss of that category
    ''' counts, once per unit of Quantity.
    ''' </summary>
    Private Sub CreateOrificeData(ByRef InfoString() As String, ByRef InfoIndex As Integer)
        
        Dim LossNum As Integer
        Dim LossCode As Integer
        Dim CurrIndex As Integer
        Dim QuantityNum As Integer
        Dim PipeNum As Integer
        Dim PipeDia(10000) As Single
        Dim PipeInfoString(10000) As String
        Dim orifice As CJctCommon
        ' VB.NET applies the As clause to every name in the list, so NumElevPts and CurrPipeIndex
        ' are both Integer.
        Dim NumElevPts, CurrPipeIndex As Integer
        If EXE_Mode Then On Error Resume Next
        
        'Get data from all Orifice components in setup file
        CurrIndex = 0
        For NumElevPts = 1 To NumberOfComponentTypes(12)
            orifice = JctOrifice(NumElevPts)
            With orifice
                CurrIndex = CurrIndex + 1
                ' The pipe comes from PipeNumber(1) with its sign dropped, as in the dead-end
                ' routine.
                PipeNum = System.Math.Abs(.PipeNumber(1))
                CurrPipeIndex = PipeIndexFromTag((PipeNum))
                PipeDia(CurrIndex) = PipeObj(CurrPipeIndex).IDFeet(diaChangeEnum.diaInput)
                If .CustomName = "None" Then
                    PipeInfoString(CurrIndex) = ToSTR(PipeObj(CurrPipeIndex).ID) & " " & PipeObj(CurrPipeIndex).IDUnits
                Else
                    ' Generic Component names changes
                    PipeInfoString(CurrIndex) = ToSTR(PipeObj(CurrPipeIndex).ID) & " " & PipeObj(CurrPipeIndex).IDUnits & " " & .CustomName
                End If
            End With
        Next NumElevPts
        
        ' This pass always runs, after the junction rows, so both sources end up in one sorted
        ' list.
        For PipeNum = 1 To MaxPipeIndex
            If PipeObj(PipeNum).AddLossObj.NumAddLosses > 0 Then
                With PipeObj(PipeNum).AddLossObj
                    For LossNum = 1 To .NumAddLosses
                        LossCode = .LossCategory(LossNum)
                        If LossCode = AddLossCodesEnum.OrificeIndex Then
                            For QuantityNum = 1 To .Quantity(LossNum)
                                CurrIndex = CurrIndex + 1
                                PipeDia(CurrIndex) = PipeObj(PipeNum).IDFeet(diaChangeEnum.diaInput)
                                PipeInfoString(CurrIndex) = ToSTR(PipeObj(PipeNum).ID) & " " & PipeObj(PipeNum).IDUnits
                            Next QuantityNum 'add in those pipes with orifice
                        End If
                    Next LossNum 'LossNum = 1 to .NumAddLosses
                End With 'PipeObj(PipeNum).AddLossObj
            End If
        Next PipeNum 'PipeNum = 1 to MaxPipeIndex
        
        'Sort the array
        Call SortSingleArrayWithStringDescending(PipeDia, PipeInfoString, CurrIndex)
        
        InfoIndex = CurrIndex
        ' LossNum is reused as the copy counter once the loss scan is finished.
        For LossNum = 1 To InfoIndex
            InfoString(LossNum) = PipeInfoString(LossNum)
        Next LossNum
        
    End Sub
    
    ''' <summary>
    ''' Lists only the JctReliefValve entries whose JReliefValve.ValveType equals ValveType; a
    ''' ValveType of 0 or less skips the loop and gives InfoIndex 0. There is no additional-loss
    ''' pass.
    ''' </summary>
    Private Sub CreateReliefValveData(ByRef InfoString() As String, ByRef InfoIndex As Integer, ByVal ValveType As Integer)
        
        Dim ValveNum As Integer
        Dim CurrIndex As Integer
        Dim PipeNum As Integer
        Dim PipeDia(10000) As Single
        Dim PipeInfoString(10000) As String
        Dim NumElevPts As Integer
        Dim CurrPipeIndex As Integer
        Dim RVComp As CJctCommon
        If EXE_Mode Then On Error Resume Next
        
        'Get data from all RVcomponents in setup file
        CurrIndex = 0
        If ValveType > 0 Then
            For NumElevPts = 1 To NumberOfComponentTypes(21)
                RVComp = JctReliefValve(NumElevPts)
                With RVComp
                    ' Example: relief valves of types 1, 2 and 1 with ValveType 1 give two rows;
                    ' CurrIndex advances only on a match, so skipped valves leave no empty slots.
                    If .JReliefValve.ValveType = ValveType Then
                        CurrIndex = CurrIndex + 1
                        PipeNum = System.Math.Abs(.PipeNumber(1))
                        CurrPipeIndex = PipeIndexFromTag((PipeNum))
                        PipeDia(CurrIndex) = PipeObj(CurrPipeIndex).IDFeet(diaChangeEnum.diaInput)
                        If .CustomName = "None" Then
                            PipeInfoString(CurrIndex) = ToSTR(PipeObj(CurrPipeIndex).ID) & " " & PipeObj(CurrPipeIndex).IDUnits
                        Else
                            ' Generic Component names changes
                            PipeInfoString(CurrIndex) = ToSTR(PipeObj(CurrPipeIndex).ID) & " " & PipeObj(CurrPipeIndex).IDUnits & " " & .CustomName
                        End If
                    End If
                End With
            Next NumElevPts
        End If
        
        'Sort the array
        Call SortSingleArrayWithStringDescending(PipeDia, PipeInfoString, CurrIndex)
        
        InfoIndex = CurrIndex
        For ValveNum = 1 To InfoIndex
            InfoString(ValveNum) = PipeInfoString(ValveNum)
        Next ValveNum
        
    End Sub
    
    ''' <summary>
    ''' Lists JctScreen entries up to NumberOfComponentTypes(14), then the generic-category
    ''' additional losses whose type equals the fixed search string.
    ''' </summary>
    Private Sub CreateScreenData(ByRef InfoString() As String, ByRef InfoIndex As Integer)
        
        
        Dim LossNum As Integer
        Dim LossCode As Integer
        Dim CurrIndex As Integer
        Dim QuantityNum As Integer
        Dim PipeNum As Integer
        Dim PipeDia(10000) As Single
        Dim PipeInfoString(10000) As String
        Dim SCComp As CJctCommon
        Dim NumElevPts As Integer
        Dim CurrPipeIndex As Integer
        Dim SearchString As String
        If EXE_Mode Then On Error Resume Next
        
        ' The fixed type plays the part LossTypeString plays in CreateGenCompData; under Option
        ' Compare Text an AddLossType of "screen" also matches.
        SearchString = "Screen"
        CurrIndex = 0
        For NumElevPts = 1 To NumberOfComponentTypes(14)
            SCComp = JctScreen(NumElevPts)
            With SCComp
                CurrIndex = CurrIndex + 1
                PipeNum = System.Math.Abs(.PipeNumber(1))
                CurrPipeIndex = PipeIndexFromTag((PipeNum))
                PipeDia(CurrIndex) = PipeObj(CurrPipeIndex).IDFeet(diaChangeEnum.diaInput)
                If .CustomName = "None" Then
                    PipeInfoString(CurrIndex) = ToSTR(PipeObj(CurrPipeIndex).ID) & " " & PipeObj(CurrPipeIndex).IDUnits
                Else
                    ' Generic Component names changes
                    PipeInfoString(CurrIndex) = ToSTR(PipeObj(CurrPipeIndex).ID) & " " & PipeObj(CurrPipeIndex).IDUnits & " " & .CustomName
                End If
            End With
        Next NumElevPts
        
        ' Unlike CreateGenCompData, this pass always runs, since the search string is never empty.
        For PipeNum = 1 To MaxPipeIndex
            If PipeObj(PipeNum).AddLossObj.NumAddLosses > 0 Then
                With PipeObj(PipeNum).AddLossObj
                    For LossNum = 1 To .NumAddLosses
                        LossCode = .LossCategory(LossNum)
                        If LossCode = AddLossCodesEnum.GenericCompIndex Then
                            If AddLossMgr.AddLossItem(.LossIndex(LossNum)).AddLossType = SearchString Then
                                For QuantityNum = 1 To .Quantity(LossNum)
                                    CurrIndex = CurrIndex + 1
                                    PipeDia(CurrIndex) = PipeObj(PipeNum).IDFeet(diaChangeEnum.diaInput)
                                    PipeInfoString(CurrIndex) = ToSTR(PipeObj(PipeNum).ID) & " " & PipeObj(PipeNum).IDUnits
                                Next QuantityNum 'add in those pipes with screen
                            End If
                        End If
                    Next LossNum 'LossNum = 1 to .NumAddLosses
                End With 'PipeObj(PipeNum).AddLossObj
            End If
        Next PipeNum 'PipeNum = 1 to MaxPipeIndex
        
        'Sort the array
        Call SortSingleArrayWithStringDescending(PipeDia, PipeInfoString, CurrIndex)
        
        InfoIndex = CurrIndex
        For NumElevPts = 1 To InfoIndex
            InfoString(NumElevPts) = PipeInfoString(NumElevPts)
        Next NumElevPts
        
    End Sub
    
    ''' <summary>
    ''' One row per JctSpray entry up to NumberOfComponentTypes(16), built the same way as the heat
    ''' exchanger rows; there is no additional-loss pass.
    ''' </summary>
    Private Sub CreateSprayData(ByRef InfoString() As String, ByRef InfoIndex As Integer)
        
        Dim PipeDia(10000) As Single
        Dim PipeInfoString(10000) As String
        
        Dim NumElevPts As Integer
        Dim CurrIndex As Integer
        Dim PipeNum As Integer
        Dim CurrPipeIndex As Integer
        Dim spray As CJctCommon
        
        If EXE_Mode Then On Error Resume Next
        
        'Get data from all Spray components in setup file
        CurrIndex = 0
        For NumElevPts = 1 To NumberOfComponentTypes(16)
            spray = JctSpray(NumElevPts)
            With spray
                CurrIndex = CurrIndex + 1
                PipeNum = System.Math.Abs(.PipeNumber(1))
                CurrPipeIndex = PipeIndexFromTag((PipeNum))
                PipeDia(CurrIndex) = PipeObj(CurrPipeIndex).IDFeet(diaChangeEnum.diaInput)
                'How come here there is no intelligence here to assign a default name
                'to spray? The problem is addressed also in the JID_Jct messages
                If .CustomName = "None" Then
                    PipeInfoString(CurrIndex) = ToSTR(PipeObj(CurrPipeIndex).ID) & " " & PipeObj(CurrPipeIndex).IDUnits
                Else
                    PipeInfoString(CurrIndex) = ToSTR(PipeObj(CurrPipeIndex).ID) & " " & PipeObj(CurrPipeIndex).IDUnits & " " & .CustomName
                End If
            End With
        Next NumElevPts
        
        'Sort the array
        Call SortSingleArrayWithStringDescending(PipeDia, PipeInfoString, CurrIndex)
        
        InfoIndex = CurrIndex
        For NumElevPts = 1 To InfoIndex
            InfoString(NumElevPts) = PipeInfoString(NumElevPts)
        Next NumElevPts
        
    End Sub
    
    ''' <summary>
    ''' One row per JctThreeWayValve entry up to NumberOfComponentTypes(27), with the custom name
    ''' appended unless it is "None".
    ''' </summary>
    Private Sub CreateThreeWayValveData(ByRef InfoString() As String, ByRef InfoIndex As Integer)
        
        Dim PipeDia(10000) As Single
        Dim PipeInfoString(10000) As String
        
        Dim NumElevPts As Integer
        Dim CurrIndex As Integer
        Dim CurrPipeIndex As Integer
        Dim OFValve As CJctCommon
        
        If EXE_Mode Then On Error Resume Next
        
        'Get data from all ThreeWayValve components in setup file
        CurrIndex = 0
        For NumElevPts = 1 To NumberOfComponentTypes(27)
            OFValve = JctThreeWayValve(NumElevPts)
            CurrIndex = CurrIndex + 1
            ' The pipe comes from JUNCTION.GetNthPipeIndex on the junction's JctIndex rather than
            ' from PipeNumber(1), and the result indexes PipeObj directly with no tag lookup.
            CurrPipeIndex = JUNCTION.GetNthPipeIndex(OFValve.JctIndex, 1, False)
            PipeDia(CurrIndex) = PipeObj(CurrPipeIndex).IDFeet(diaChangeEnum.diaInput)
            If OFValve.CustomName = "None" Then
                PipeInfoString(CurrIndex) = ToSTR(PipeObj(CurrPipeIndex).ID) & " " & PipeObj(CurrPipeIndex).IDUnits
            Else
                ' Generic Component names changes
                PipeInfoString(CurrIndex) = ToSTR(PipeObj(CurrPipeIndex).ID) & " " & PipeObj(CurrPipeIndex).IDUnits & " " & OFValve.CustomName
            End If
        Next NumElevPts
        'Sort the array
        Call SortSingleArrayWithStringDescending(PipeDia, PipeInfoString, CurrIndex)
        
        InfoIndex = CurrIndex
        For NumElevPts = 1 To InfoIndex
            InfoString(NumElevPts) = PipeInfoString(NumElevPts)
        Next NumElevPts
        
    End Sub
    
    ''' <summary>
    ''' Picks one connected pipe per JctTeeWye entry according to TYType, then adds generic-category
    ''' additional losses of type "Tee"; tee rows never carry a custom name.
    ''' </summary>
    Private Sub CreateTeeData(ByRef InfoString() As String, ByRef InfoIndex As Integer)
        
        Dim LossNum As Integer
        Dim LossCode As Integer
        Dim CurrIndex As Integer
        Dim QuantityNum As Integer
        Dim PipeNum As Integer
        Dim PipeDia(10000) As Single
        Dim PipeInfoString(10000) As String
        Dim Tee As CJctCommon
        Dim NumElevPts As Integer
        Dim CurrPipeIndex As Integer
        Dim SearchString As String
        If EXE_Mode Then On Error Resume Next
        SearchString = "Tee"
        'Get data from all Tee components in setup file
        CurrIndex = 0
        ' A TYType outside the three branches below adds no row, so InfoIndex can be lower than
        ' NumberOfComponentTypes(7).
        For NumElevPts = 1 To NumberOfComponentTypes(7)
            'Branch supply and exit tees use the branch pipe
            Tee = JctTeeWye(NumElevPts)
            ' A TYType of 1 or below uses the first connected pipe, TypeEntrance the second and
            ' TypeOutlet the third, counted as GetNthPipeIndex numbers them.
            If Tee.JTeeWye.TYType <= 1 Then
                CurrIndex = CurrIndex + 1
                CurrPipeIndex = JUNCTION.GetNthPipeIndex(Tee.JctIndex, 1, False)
                PipeDia(CurrIndex) = PipeObj(CurrPipeIndex).IDFeet(diaChangeEnum.diaInput)
                PipeInfoString(CurrIndex) = ToSTR(PipeObj(CurrPipeIndex).ID) & " " & PipeObj(CurrPipeIndex).IDUnits
            ElseIf Tee.JTeeWye.TYType = TypeTeeWye.TypeEntrance Then
                CurrIndex = CurrIndex + 1
                CurrPipeIndex = JUNCTION.GetNthPipeIndex(Tee.JctIndex, 2, False)
                PipeDia(CurrIndex) = PipeObj(CurrPipeIndex).IDFeet(diaChangeEnum.diaInput)
                PipeInfoString(CurrIndex) = ToSTR(PipeObj(CurrPipeIndex).ID) & " " & PipeObj(CurrPipeIndex).IDUnits
            ElseIf Tee.JTeeWye.TYType = TypeTeeWye.TypeOutlet Then
                CurrIndex = CurrIndex + 1
                CurrPipeIndex = JUNCTION.GetNthPipeIndex(Tee.JctIndex, 3, False)
                PipeDia(CurrIndex) = PipeObj(CurrPipeIndex).IDFeet(diaChangeEnum.diaInput)
                PipeInfoString(CurrIndex) = ToSTR(PipeObj(CurrPipeIndex).ID) & " " & PipeObj(CurrPipeIndex).IDUnits
            End If
        Next NumElevPts
        
        ' The additional-loss scan matches the category GenericCompIndex and the type "Tee" (any
        ' case), adding one row per unit of Quantity.
        For PipeNum = 1 To MaxPipeIndex
            If PipeObj(PipeNum).AddLossObj.NumAddLosses > 0 Then
                With PipeObj(PipeNum).AddLossObj
                    For LossNum = 1 To .NumAddLosses
                        LossCode = .LossCategory(LossNum)
                        If LossCode = AddLossCodesEnum.GenericCompIndex Then
                            If AddLossMgr.AddLossItem(.LossIndex(LossNum)).AddLossType = SearchString Then
                                For QuantityNum = 1 To .Quantity(LossNum)
                                    CurrIndex = CurrIndex + 1
                                    PipeDia(CurrIndex) = PipeObj(PipeNum).IDFeet(diaChangeEnum.diaInput)
                                    PipeInfoString(CurrIndex) = ToSTR(PipeObj(PipeNum).ID) & " " & PipeObj(PipeNum).IDUnits
                                Next QuantityNum 'add in those pipes with Tee
                            End If
                        End If
                    Next LossNum 'LossNum = 1 to .NumAddLosses
                End With 'PipeObj(PipeNum).AddLossObj
            End If
        Next PipeNum 'PipeNum = 1 to MaxPipeIndex
        
        'Sort the array
        Call SortSingleArrayWithStringDescending(PipeDia, PipeInfoString, CurrIndex)
        
        InfoIndex = CurrIndex
        For NumElevPts = 1 To InfoIndex
            InfoString(NumElevPts) = PipeInfoString(NumElevPts)
        Next NumElevPts
        
    End Sub
    
    ''' <summary>
    ''' Follows the same two-pass shape as CreateGenCompData for valves: all JctValve entries when
    ''' ValveType is above 0, then ValveIndex-category losses whose AddLossType equals
    ''' LossTypeString. ValveType only switches the first pass on or off; the valves are not
    ''' filtered by it.
    ''' </summary>
    Private Sub CreateValveData(ByRef InfoString() As String, ByRef InfoIndex As Integer, ByVal ValveType As Integer, ByVal LossTypeString As String)
        
        Dim ValveNum As Integer
        Dim CurrIndex As Integer
        Dim PipeNum As Integer
        Dim CurrPipeIndex As Integer
        Dim InfoVar(10000) As Single
        Dim PipeInfoString(10000) As String
        Dim LossNum As Integer
        Dim LossCode As Integer
        Dim QuantityNum As Integer
        Dim Valve As CJctCommon
        If EXE_Mode Then On Error Resume Next
        
        'Get data from all Valve components in setup file
        CurrIndex = 0
        If ValveType > 0 Then
            For ValveNum = 1 To NumberOfComponentTypes(8)
                Valve = JctValve(ValveNum)
                CurrIndex = CurrIndex + 1
                ' Valve rows use PipeNumber(1) with its sign dropped, looked up through
                ' PipeIndexFromTag.
                PipeNum = System.Math.Abs(Valve.PipeNumber(1))
                CurrPipeIndex = PipeIndexFromTag((PipeNum))
                InfoVar(CurrIndex) = PipeObj(CurrPipeIndex).IDFeet(diaChangeEnum.diaInput)
                If Valve.CustomName = "None" Then
                    PipeInfoString(CurrIndex) = ToSTR(PipeObj(CurrPipeIndex).ID) & " " & PipeObj(CurrPipeIndex).IDUnits
                Else
                    ' Generic Component names changes
                    PipeInfoString(CurrIndex) = ToSTR(PipeObj(CurrPipeIndex).ID) & " " & PipeObj(CurrPipeIndex).IDUnits & " " & Valve.CustomName
                End If
            Next ValveNum
        End If
        
        ' An empty LossTypeString, as judged by EmptyString, leaves only the junction rows.
        If Not EmptyString(LossTypeString) Then
            For PipeNum = 1 To MaxPipeIndex
                If PipeObj(PipeNum).AddLossObj.NumAddLosses > 0 Then
                    With PipeObj(PipeNum).AddLossObj
                        For LossNum = 1 To .NumAddLosses
                            LossCode = .LossCategory(LossNum)
                            ' The category here is ValveIndex, not GenericCompIndex, so the same
                            ' type string picks out different losses than in CreateGenCompData.
                            If LossCode = AddLossCodesEnum.ValveIndex Then
                                If AddLossMgr.AddLossItem(.LossIndex(LossNum)).AddLossType = LossTypeString Then
                                    For QuantityNum = 1 To .Quantity(LossNum)
                                        CurrIndex = CurrIndex + 1
                                        InfoVar(CurrIndex) = PipeObj(PipeNum).IDFeet(diaChangeEnum.diaInput)
                                        PipeInfoString(CurrIndex) = ToSTR(PipeObj(PipeNum).ID) & " " & PipeObj(PipeNum).IDUnits
                                    Next QuantityNum 'add in those pipes with valve add'l losses
                                End If
                            End If
                        Next LossNum 'LossNum = 1 to .NumAddLosses
                    End With 'PipeObj(PipeNum).AddLossObj
                End If
            Next PipeNum 'PipeNum = 1 to MaxPipeIndex
        End If
        
        'Sort the array
        Call SortSingleArrayWithStringDescending(InfoVar, PipeInfoString, CurrIndex)
        
        ' Example: two valves plus a matching loss with Quantity 1 give InfoIndex 3.
        InfoIndex = CurrIndex
        For ValveNum = 1 To InfoIndex
            InfoString(ValveNum) = PipeInfoString(ValveNum)
        Next ValveNum
        
    End Sub
    
    ''' <summary>
    ''' One row per JctVenturi entry up to NumberOfComponentTypes(13), built the same way as the
    ''' heat exchanger and spray rows; there is no additional-loss pass.
    ''' </summary>
    Private Sub CreateVenturiData(ByRef InfoString() As String, ByRef InfoIndex As Integer)
        
        Dim PipeDia(10000) As Single
        Dim PipeInfoString(10000) As String
        
        Dim NumElevPts As Integer
        Dim CurrIndex As Integer
        Dim PipeNum As Integer
        Dim CurrPipeIndex As Integer
        Dim venturi As CJctCommon
        If EXE_Mode Then On Error Resume Next
        
        'Get data from all Venturi components in setup file
        CurrIndex = 0
        For NumElevPts = 1 To NumberOfComponentTypes(13)
            venturi = JctVenturi(NumElevPts)
            With venturi
                CurrIndex = CurrIndex + 1
                PipeNum = System.Math.Abs(.PipeNumber(1))
                CurrPipeIndex = PipeIndexFromTag((PipeNum))
                PipeDia(CurrIndex) = PipeObj(CurrPipeIndex).IDFeet(diaChangeEnum.diaInput)
                'How come here there is no intelligence here to assign a default name
                'to venturi? The problem is addressed also in the JID_Jct messages
                If .CustomName = "None" Then
                    PipeInfoString(CurrIndex) = ToSTR(PipeObj(CurrPipeIndex).ID) & " " & PipeObj(CurrPipeIndex).IDUnits
                Else
                    PipeInfoString(CurrIndex) = ToSTR(PipeObj(CurrPipeIndex).ID) & " " & PipeObj(CurrPipeIndex).IDUnits & " " & .CustomName
                End If
            End With
        Next NumElevPts
        
        'Sort the array
        Call SortSingleArrayWithStringDescending(PipeDia, PipeInfoString, CurrIndex)
        
        ' With no venturi entries InfoIndex is 0 and the copy loop does not run.
        InfoIndex = CurrIndex
        For NumElevPts = 1 To InfoIndex
            InfoString(NumElevPts) = PipeInfoString(NumElevPts)
        Next NumElevPts
        
    End Sub
    
End Module
