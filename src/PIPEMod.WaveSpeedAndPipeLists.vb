Option Strict Off
Option Explicit On

' Routines about pipes that the forms and modules call as PIPEMod.X or unqualified.
Partial Module PIPEMod

    ''' <summary>
    ''' Pipe restraint factor C1 of the wave speed for the restraint chosen on the pipe window.
    ''' Lengths in feet; Modulus (pipe) and Rigidity (rock or soil) in one pressure unit, -1 when
    ''' not given. Returns 0 when it cannot be computed, which the window shows as a blank.
    ''' </summary>
    Friend Function CalcC1(ByVal RestraintType As Integer, ByVal PoissonRatio As Single, ByVal WallThickness As Single, ByVal InnerDiameter As Single, ByVal Modulus As Single, ByVal Rigidity As Single) As Single
        Dim eD As Single

        ' The textbook restraint factors (thin and thick walled pipe, tunnels) stand in for a
        ' restraint table the code does not hold.
        If InnerDiameter > 0 Then eD = WallThickness / InnerDiameter
        Select Case RestraintType
            Case pipeRestraintEnum.pipeRestraintThinAnchorUp
                CalcC1 = 1 - PoissonRatio / 2
            Case pipeRestraintEnum.pipeRestraintThinAnchorThrough
                CalcC1 = 1 - PoissonRatio ^ 2
            Case pipeRestraintEnum.pipeRestraintThinExpansions
                CalcC1 = 1
            Case pipeRestraintEnum.pipeRestraintThickAnchorUp
                If InnerDiameter <= 0 Then Return 0
                CalcC1 = 2 * eD * (1 + PoissonRatio) + (1 - PoissonRatio / 2) / (1 + eD)
            Case pipeRestraintEnum.pipeRestraintThickAnchorThrough
                If InnerDiameter <= 0 Then Return 0
                CalcC1 = 2 * eD * (1 + PoissonRatio) + (1 - PoissonRatio ^ 2) / (1 + eD)
            Case pipeRestraintEnum.pipeRestraintThickExpansions
                If InnerDiameter <= 0 Then Return 0
                CalcC1 = 2 * eD * (1 + PoissonRatio) + 1 / (1 + eD)
            Case pipeRestraintEnum.pipeRestraintTunnelUnlined
                ' With the rock's rigidity entered as the modulus, this gives 1 + 2K/G in the
                ' wave speed.
                CalcC1 = 2 * eD
            Case pipeRestraintEnum.pipeRestraintTunnelLined, pipeRestraintEnum.pipeRestraintBuriedPipe
                ' Lined tunnel: C1 = E e / (G D + E e); a buried pipe takes the soil's rigidity the
                ' same way.
                If Modulus <= 0 Or Rigidity < 0 Or InnerDiameter <= 0 Then Return 0
                CalcC1 = Modulus * WallThickness / (Rigidity * InnerDiameter + Modulus * WallThickness)
            Case Else
                CalcC1 = 0
        End Select
    End Function

    ''' <summary>
    ''' Wave speed in ft/s: a = Sqr((K/rho) / (1 + (K/E)(D/e) C1)). Moduli in psia, lengths in
    ''' feet, density in lbm/ft3. Returns 0 when an input needed is not positive.
    ''' </summary>
    Friend Function CalcWaveSpeed(ByVal ElasticModulus As Single, ByVal WallThickness As Single, ByVal InnerDiameter As Single, ByVal C1 As Single, ByVal FluidDensity As Single, ByVal BulkModulus As Single) As Single
        Dim Denominator As Double

        If BulkModulus <= 0 Or FluidDensity <= 0 Or ElasticModulus <= 0 Or WallThickness <= 0 Then Return 0
        Denominator = 1 + CDbl(BulkModulus) * InnerDiameter * C1 / (CDbl(ElasticModulus) * WallThickness)
        If Denominator <= 0 Then Return 0
        ' psi to lbf/ft2 (144) and lbf to lbm ft/s2 (ONE_G).
        CalcWaveSpeed = CSng(System.Math.Sqrt(BulkModulus * 144.0# * UNITS.ONE_G / FluidDensity / Denominator))
    End Function

    ''' <summary>
    ''' Fills the pipe window's cost list: the cost databases used, the cost multipliers and the
    ''' service duration, as FillJctCostInfo does for a junction. Shown only in full cost mode or
    ''' with automated sizing.
    ''' </summary>
    Friend Sub FillPipeCostInfo(ByRef LocalList As AFTListBox, ByRef LocalPipeObj As CPipe)
        Dim DBIndex As Integer
        Dim DBIndex0 As Integer
        Dim CostUnits As String
        Dim CostFmt As String

        If EXE_Mode Then On Error Resume Next

        LocalList.BindStart()

        If ShowFullCostInfo() Then
            With LocalPipeObj
                LocalList.AFTListAdd("=== COST DATABASES USED ===", LIST_NOITEMDATA)
                If .IsAllCostDBsSelected Then
                    LocalList.AFTListAdd("All connected cost databases", LIST_NOITEMDATA)
                Else
                    For DBIndex0 = 1 To .NumCostDBsUsed
                        DBIndex = GetDBIndex(.CostDBDesc(DBIndex0))
                        If DBIndex > 0 Then
                            If DatabaseObj(DBIndex).IsDBFieldConnected(DATABASE_FLDCostImport) Then
                                LocalList.AFTListAdd("#" & ToSTR(DBIndex0) & " - " & .CostDBDesc(DBIndex0), LIST_NOITEMDATA)
                            Else
                                LocalList.AFTListAdd("#" & ToSTR(DBIndex0) & " - " & .CostDBDesc(DBIndex0) & " (field disconnected)", LIST_NOITEMDATA)
                            End If
                        Else
                            LocalList.AFTListAdd("#" & ToSTR(DBIndex0) & " - " & .CostDBDesc(DBIndex0) & " (disconnected)", LIST_NOITEMDATA)
                        End If
                    Next DBIndex0
                End If

                If .CostMultUnits = "Percent" Then
                    CostFmt = "##0.#"
                    CostUnits = " %"
                Else
                    CostFmt = "0.###"
                    CostUnits = ""
                End If
                LocalList.AFTListAdd("", LIST_NOITEMDATA)
                LocalList.AFTListAdd("=== COST MULTIPLIERS APPLIED ===", LIST_NOITEMDATA)
                LocalList.AFTListAdd(GetObjectiveCostTypeName(optobjCostTypeEnum.optobjCostTypeMaterial) & vbTab & Format(.GetCostMult(optobjCostTypeEnum.optobjCostTypeMaterial), CostFmt) & CostUnits, LIST_NOITEMDATA)
                LocalList.AFTListAdd(GetObjectiveCostTypeName(optobjCostTypeEnum.optobjCostTypeInstallation) & vbTab & Format(.GetCostMult(optobjCostTypeEnum.optobjCostTypeInstallation), CostFmt) & CostUnits, LIST_NOITEMDATA)
                LocalList.AFTListAdd(GetObjectiveCostTypeName(optobjCostTypeEnum.optobjCostTypeMaintenance) & vbTab & Format(.GetCostMult(optobjCostTypeEnum.optobjCostTypeMaintenance), CostFmt) & CostUnits, LIST_NOITEMDATA)

                ' -9999 is a pipe's unset service year (as in the pipe's model data row).
                LocalList.AFTListAdd("", LIST_NOITEMDATA)
                LocalList.AFTListAdd("=== SERVICE DURATION ===", LIST_NOITEMDATA)
                If .ServiceStart <> -9999 Then
                    LocalList.AFTListAdd("Start" & vbTab & ToSTR(.ServiceStart) & " " & .ServiceUnits, LIST_NOITEMDATA)
                Else
                    LocalList.AFTListAdd("Start" & vbTab & "None", LIST_NOITEMDATA)
                End If
                If .ServiceEnd <> -9999 Then
                    LocalList.AFTListAdd("End" & vbTab & ToSTR(.ServiceEnd) & " " & .ServiceUnits, LIST_NOITEMDATA)
                Else
                    LocalList.AFTListAdd("End" & vbTab & "None", LIST_NOITEMDATA)
                End If
            End With
        End If

        LocalList.BindEnd()
    End Sub

    ''' <summary>
    ''' Fills a material combo with "(User Specified)" (value 0) when AddUserSpecified, then every
    ''' pipe material, each entry's value its index in PipeMaterialList. Every caller passes False
    ''' for the last two flags, which are taken and not used.
    ''' </summary>
    Friend Sub LoadPipeMaterialsIntoList(ByVal LocalCombo As AFTComboBox, ByVal AddUserSpecified As Boolean, ByVal Flag2 As Boolean, ByVal Flag3 As Boolean)
        Dim i As Integer
        With LocalCombo
            .BindStart()
            If AddUserSpecified Then .AFTListAdd("(User Specified)", 0)
            For i = 1 To NumberOfPipeMaterials
                .AFTListAdd(PipeMaterialList(i).Name, i)
            Next i
            .BindEnd()
        End With
    End Sub

    ''' <summary>
    ''' Shows the tab of the fittings and losses window that holds the loss selected in a summary
    ''' list: an item row (value = loss item), a category header (value = minus the category) or an
    ''' area change row (0 or below -9000). LossForm is the window to switch; without it, the
    ''' window that holds the list.
    ''' </summary>
    Friend Sub SwitchAddLossTab(ByVal LocalList As AFTListBox, Optional ByVal LossForm As AddLossPipeForm = Nothing)
        Dim RefNumber As Integer
        Dim LossCategory As CAddLoss.addlossCatEnum

        If LossForm Is Nothing Then LossForm = TryCast(LocalList.FindForm(), AddLossPipeForm)
        If LossForm Is Nothing Or LocalList.SelectedIndex < 0 Then Exit Sub
        If String.IsNullOrEmpty(LocalList.AFTListSelectedNameText) Then Exit Sub

        RefNumber = LocalList.AFTListSelectedValue
        If RefNumber > 0 Then
            LossCategory = COMPDATA.AddLossMgr.AddLossItem(RefNumber).Category
        ElseIf RefNumber < -9000 Or RefNumber = 0 Then
            ' The pipe window's added K row (value 0) has no tab of its own.
            If LocalList.AFTListSelectedNameText.Contains("Added K value") Then Exit Sub
            LossCategory = CAddLoss.addlossCatEnum.addlossCatSpecial
        Else
            LossCategory = -RefNumber
        End If

        With LossForm
            Select Case LossCategory
                Case CAddLoss.addlossCatEnum.addlossCatSpecial
                    .TAB_Losses.SelectedIndex = .TAB_Losses.TabPages.IndexOf(.TAB_AreaChanges)
                Case CAddLoss.addlossCatEnum.addlossCatElbow
                    .TAB_Losses.SelectedIndex = .TAB_Losses.TabPages.IndexOf(.TAB_Bends)
                Case CAddLoss.addlossCatEnum.addlossCatValve
                    .TAB_Losses.SelectedIndex = .TAB_Losses.TabPages.IndexOf(.TAB_Valves)
                Case CAddLoss.addlossCatEnum.addlossCatChkValve
                    .TAB_Losses.SelectedIndex = .TAB_Losses.TabPages.IndexOf(.TAB_CheckValves)
                Case CAddLoss.addlossCatEnum.addlossCatOrifice
                    .TAB_Losses.SelectedIndex = .TAB_Losses.TabPages.IndexOf(.TAB_Orifices)
                Case CAddLoss.addlossCatEnum.addlossCatEntExit
                    .TAB_Losses.SelectedIndex = .TAB_Losses.TabPages.IndexOf(.TAB_EntranceExits)
                Case CAddLoss.addlossCatEnum.addlossCatOther
                    .TAB_Losses.SelectedIndex = .TAB_Losses.TabPages.IndexOf(.TAB_Others)
                Case CAddLoss.addlossCatEnum.addlossCatFlange
                    .TAB_Losses.SelectedIndex = .TAB_Losses.TabPages.IndexOf(.TAB_Flanges)
            End Select
        End With
    End Sub

    ''' <summary>
    ''' Lines of the model data pipe detail list for one pipe, from PrintLine(1) to
    ''' PrintLine(LineCount): the pipe, then each of its fittings and losses with its quantity and
    ''' total K (per item K times quantity, as the pipe window's loss summary shows it).
    ''' </summary>
    Friend Sub MakePipeLossPrintString(ByVal PipeID As Integer, ByRef PrintLine() As String, ByRef LineCount As Integer)
        Dim LossNum As Integer
        Dim LossText As String
        Dim KText As String
        Dim PipeDiaFt As Single

        If EXE_Mode Then On Error Resume Next

        With PipeObj(PipeID)
            ReDim PrintLine(1 + .AddLossObj.NumAddLosses)
            LineCount = 1
            PrintLine(1) = "Pipe " & .NumberAndName(False, 1, False)
            PipeDiaFt = .IDFeet(diaChangeEnum.diaInput)

            For i As Integer = 1 To .AddLossObj.NumAddLosses
                LossNum = i
                With .AddLossObj
                    If .LossCategory(LossNum) = CAddLoss.addlossCatEnum.addlossCatSpecial Or .LossIndex(LossNum) = 0 Then
                        LossText = COMPDATA.AddLossMgr.GetAddLossCatText(CAddLoss.addlossCatEnum.addlossCatSpecial, .LossID(LossNum))
                        KText = Format(.CalcSpecialAddLoss(LossNum), "###0.00")
                    Else
                        LossText = COMPDATA.AddLossMgr.AddLossItem(.LossIndex(LossNum)).GetDisplayName(2, True)
                        If COMPDATA.AddLossMgr.AddLossItem(.LossIndex(LossNum)).IsDynamicK Then
                            KText = COMMON.GetSpecialOutputText(COMMON.GetSpecialOutputFlags(3, False))
                        Else
                            KText = Format(COMPDATA.AddLossMgr.AddLossItem(.LossIndex(LossNum)).CalcLossForItem(-1, PipeDiaFt, 0) * .Quantity(LossNum), "###0.00")
                        End If
                    End If
                    LineCount = LineCount + 1
                    PrintLine(LineCount) = "    " & LossText & ", Quantity= " & ToSTR(.Quantity(LossNum)) & ", K= " & KText
                End With
            Next i
        End With
    End Sub

End Module
