' Holds pipe routines for clearing outputs, storing reaction concentrations with a save and
' restore copy, building display and parameter strings, looking up cost settings, listing
' property-definition status, and computing flow area. CalcPipeArea is the core: it reads either
' the input or the solver dimensions, computes full and insulation-reduced area and hydraulic
' diameter for the Geometry code, and writes them back. When anything changed, or an update is
' forced, it pushes the new area to the attached junctions and refreshes friction, then insulation
' data, added loss K and volume. InitializeConcentrations must size the concentration arrays
' before the other concentration members touch them.
Partial Class CPipe

#Region "File Input and Output Routines"
    ''' <summary>
    ''' Every call sets bits on ShowOnVR through CommonNumbers.PutBit with start bit 1. A 4-bit call
    ''' always runs first, then a 5-bit call when ShowOnWorkspace is 5. ShowNameNum 1 adds a 1-bit
    ''' call, 2 adds a 2-bit call, and 3 adds both in that order.
    ''' </summary>
    Private Sub SetShowOnVRDefault()
        Dim startBit As Integer = 1
        Dim numBits As Integer = 4
        CommonNumbers.PutBit(startBit, numBits, ShowOnVR)

        If ShowOnWorkspace = 5 Then
            startBit = 1
            numBits = 5
            CommonNumbers.PutBit(startBit, numBits, ShowOnVR)
            'called this "Show_EXTRA" in excel's version of VR utility
        End If
        If ShowNameNum = 1 Then
            startBit = 1
            numBits = 1
            CommonNumbers.PutBit(startBit, numBits, ShowOnVR)
        ElseIf ShowNameNum = 2 Then
            startBit = 1
            numBits = 2
            CommonNumbers.PutBit(startBit, numBits, ShowOnVR)
        ElseIf ShowNameNum = 3 Then
            startBit = 1
            numBits = 1
            CommonNumbers.PutBit(startBit, numBits, ShowOnVR)
            startBit = 1
            numBits = 2
            CommonNumbers.PutBit(startBit, numBits, ShowOnVR)
        End If
    End Sub
    Friend Sub DimensionTransientPropertyArrays()

    End Sub
    Friend Sub SetupTransientData_XStream(ByRef ClearMessagesFlag As Object)

    End Sub
    ''' <summary>
    ''' Only elements 1 and 2 of each output array are zeroed; element 0 is never touched.
    ''' </summary>
    Friend Sub ClearOutput()
        Dim I As Integer
        For I = 1 To 2
            OutputASonic(I) = 0.0#
            OutputEnthalpyStag(I) = 0.0#
            OutputGamma(I) = 0.0#
            OutputMachNumber(I) = 0.0#
            OutputPressureStag(I) = 0.0#
            OutputRg(I) = 0.0#
            OutputRhoStatic(I) = 0.0#
            OutputTemperatureStag(I) = 0.0#
            OutputZ(I) = 0.0#
            OutputTemperatureStatic(I) = 0.0#
            OutputPressureStatic(I) = 0.0#
        Next I
        OutputFlowPipe = 0.0# 'Added v5.0.24.
    End Sub
    'Pipe Reaction Concentrations
    Friend Property GetSavedConc(ByVal FluidNumber As Integer) As Double
        Get
            ' An out-of-range FluidNumber (0 or less, or above the configured count) leaves the
            ' result unassigned, so it reads as 0. The setter ignores its value.
            If FluidNumber > 0 And FluidNumber <= mvarNumConcentrations Then GetSavedConc = mvarOutputConcSave(FluidNumber)
        End Get
        Set(ByVal Value As Double)
            'Not implemented
        End Set
    End Property
    Friend Property OutputConc(ByVal FluidNumber As Integer) As Double
        Get
            If FluidNumber > 0 And FluidNumber <= mvarNumConcentrations Then OutputConc = mvarOutputConc(FluidNumber)
        End Get
        Set(ByVal Value As Double)
            ' An out-of-range index is ignored silently rather than raising an error.
            If FluidNumber > 0 And FluidNumber <= mvarNumConcentrations Then mvarOutputConc(FluidNumber) = Value
        End Set
    End Property
    ''' <summary>
    ''' Save copies the live values into the saved copy, and Restore copies them back. Clear zeroes
    ''' only the saved copy and leaves the live values as they are. Every case walks indices 1 to
    ''' mvarNumConcentrations, so InitializeConcentrations must already have sized both arrays.
    ''' </summary>
    Friend Sub SaveRestoreConcentrations(ByVal Action As saverestoreEnum)
        Dim I As Integer
        If EXE_Mode Then On Error Resume Next

        Select Case Action
            Case saverestoreEnum.dataSave
                For I = 1 To mvarNumConcentrations
                    mvarOutputConcSave(I) = mvarOutputConc(I)
                Next I
            Case saverestoreEnum.dataRestore
                For I = 1 To mvarNumConcentrations
                    mvarOutputConc(I) = mvarOutputConcSave(I)
                Next I
            Case saverestoreEnum.dataClear
                For I = 1 To mvarNumConcentrations
                    mvarOutputConcSave(I) = 0.0#
                Next I
        End Select
    End Sub
    'Pipe Reaction Concentrations
    Friend Sub InitializeConcentrations(ByVal NumConcentrations As Integer)

        ' ReDim without Preserve discards any earlier values. Each array gets indices 0 to
        ' NumConcentrations, and index 0 is never used by the loops. A count of 0 makes every loop
        ' run zero times.
        ReDim mvarOutputConc(NumConcentrations)
        ReDim mvarOutputConcSave(NumConcentrations)

        mvarNumConcentrations = NumConcentrations

    End Sub
    ''' <summary>
    ''' When EmptyString reports Material empty, Material itself is returned unchanged. Otherwise
    ''' the result is material, size and type joined by single spaces.
    ''' </summary>
    Friend Function MST() As String
        Dim returnValue As String
        returnValue = Material
        If Not EmptyString(returnValue) Then returnValue = Material & " " & Size & " " & MaterialType
        MST = returnValue
    End Function
    ''' <summary>
    ''' With the defaults, number 7 and name "Feed" give "P", then the number text, one space and
    ''' "(Feed)". With HideNameIfDefaultName True, a name of "Pipe" or an empty or Nothing name
    ''' gives just "P" and the number. Any other name is still shown.
    ''' </summary>
    Friend Function NumberAndName(Optional ByRef ShowP As Boolean = True, Optional ByRef NumSpaces As Integer = 1, Optional ByRef HideNameIfDefaultName As Boolean = False) As String
        Dim returnValue As String = ""
        If ShowP Then returnValue = "P"
        If HideNameIfDefaultName = False And Not String.IsNullOrEmpty(mvarName) Then
            returnValue = returnValue & ToSTR(mvarNumber) & "".PadLeft(NumSpaces) & "(" & mvarName & ")"
        ElseIf mvarName = "Pipe" Or mvarName = "" Then
            returnValue = returnValue & ToSTR(mvarNumber)
        Else
            returnValue = returnValue & ToSTR(mvarNumber) & "".PadLeft(NumSpaces) & "(" & mvarName & ")"
        End If

        NumberAndName = returnValue
    End Function
    Friend Function AddLoss3K() As Single
        AddLoss3K = mvarAddLossObj.CalcPipe3KLoss(PipeIndex, 0, 0)
    End Function
    Friend Function AddLossK(ByRef CalcDynamicLossesOnly As Boolean) As Single
        If CalcDynamicLossesOnly Then
            AddLossK = mvarAddLossObj.CalcTotalK(CalcDynamicLossesOnly, PipeIndex, 0, 0)
        Else
            ' Only the full (non-dynamic) total passes the special output flag from
            ' GetSpecialOutputFlags(3, False); the dynamic-only call passes 0 in that position.
            AddLossK = mvarAddLossObj.CalcTotalK(CalcDynamicLossesOnly, PipeIndex, 0, GetSpecialOutputFlags(3, False))
        End If
    End Function
    Friend Function GetCostMult(Optional ByRef CostMultType As optobjCostTypeEnum = 0) As Single
        Dim I As Integer
        Dim returnValue As Single
        ' If no entry matches, the result is the neutral multiplier in the current units: 100 for
        ' "Percent", otherwise 1.
        If mvarCostMultUnits = "Percent" Then
            returnValue = 100.0#
        Else
            returnValue = 1.0#
        End If

        ' The first entry whose type matches wins; later duplicates are ignored.
        For I = 1 To mvarNumCostMults
            If mvarCostMultType(I) = CostMultType Then
                returnValue = mvarCostMultValue(I)
                Exit For
            End If
        Next I
        GetCostMult = returnValue
    End Function
    Friend Function IsAllCostDBsSelected() As Boolean
        ' True only when exactly one database is in use and its description is the literal
        ' "%ALL%".
        If mvarNumCostDBsUsed = 1 Then
            If mvarCostDBDesc(1) = "%ALL%" Then
                IsAllCostDBsSelected = True
            Else
                IsAllCostDBsSelected = False
            End If
        Else
            IsAllCostDBsSelected = False
        End If
    End Function
    Friend Function IsCostDBUsed(ByRef DBDesc As String) As Boolean
        Dim I As Integer
        Dim J As Integer
        If IsAllCostDBsSelected() Then
            I = 1
        Else
            I = 0
            For J = 1 To mvarNumCostDBsUsed
                If mvarCostDBDesc(J) = DBDesc Then
                    I = J
                    Exit For
                End If
            Next J
        End If
        If I > 0 Then
            IsCostDBUsed = True
        Else
            IsCostDBUsed = False
        End If
    End Function
    Friend Sub ShowSpecWindowStatus(ByRef LocalListBox As AFTListBox)

        Dim I As Integer
        Dim NumUndefinedItems As Integer
        Dim Undefined(100) As String
        Dim FirstLine As Integer
        Dim DefinedString As String
        Dim ReturnStatus As Boolean

        If EXE_Mode Then On Error Resume Next

        ' IsPipeDefined runs before the scan below, which reads mvarPropDefStatus.
        ReturnStatus = IsPipeDefined(False)
        FirstLine = 0
        NumUndefinedItems = 0
        ' Each call resumes after FirstLine and returns the next undefined entry (status 0), with
        ' the index in FirstLine and the plain definition text. When none remain, FirstLine comes
        ' back 0 and the loop stops.
        Do
            GetPropertyDefinedString(FirstLine, 0, True, DefinedString)
            If (FirstLine > 0) Then
                NumUndefinedItems = NumUndefinedItems + 1
                Undefined(NumUndefinedItems) = DefinedString
            End If
        Loop Until FirstLine <= 0

        If NumUndefinedItems > 0 Then
            Undefined(0) = "(Undefined Items)"
        Else
            Undefined(0) = "All Items Defined"
        End If

        With LocalListBox
            .BindStart()
            ' The "All Items Defined" text is shown only when nothing is undefined. Otherwise the
            ' list holds numbered lines such as " 1)   name".
            If NumUndefinedItems = 0 Then
                .AFTListAdd("   " & Undefined(0).Trim, -1)
            Else
                For I = 1 To NumUndefinedItems
                    .AFTListAdd(Format$(I, " #0") & ")   " & Undefined(I).Trim, -1)
                Next I
            End If
            .BindEnd()
        End With
    End Sub
    Friend Sub GetPropertyDefinedString(ByRef PrevLineNumber As Integer, ByRef ReturnStatus As Integer, ByRef DefinitionOnly As Boolean, ByRef DefinedString As String)

        Dim StartLine As Integer
        Dim I As Integer
        Dim LocalStatusFlag As Integer

        If EXE_Mode Then On Error Resume Next

        ' A negative PrevLineNumber selects count mode: every entry is scanned, and the number of
        ' matches comes back in PrevLineNumber with an empty DefinedString. Zero or more selects
        ' step mode, which resumes at the next index.
        If PrevLineNumber < 0 Then
            StartLine = 1
        Else
            StartLine = PrevLineNumber + 1
        End If
        LocalStatusFlag = 0
        For I = StartLine To mvarNumPropDefs
            ' ReturnStatus 2 matches every entry; any other value matches entries whose status
            ' equals it.
            If mvarPropDefStatus(I) = ReturnStatus Or ReturnStatus = 2 Then

                If PrevLineNumber < 0 Then LocalStatusFlag = LocalStatusFlag + 1

                ' Example in step mode, with statuses [1,0,1,0] and ReturnStatus 0: start 0
                ' returns index 2; start 2 returns index 4; start 4 leaves the loop empty and
                ' returns 0.
                If PrevLineNumber >= 0 Then
                    If DefinitionOnly Then
                        DefinedString = mvarPropDefString(I)
                    ElseIf mvarPropDefStatus(I) = 0 Then
                        DefinedString = mvarPropDefString(I) & " = Undefined"
                    Else
                        DefinedString = mvarPropDefString(I) & " = Defined"
                    End If
                    PrevLineNumber = I
                    Exit Sub
                End If
            Else

                ' If the last entry does not match in step mode, the cursor is reset to 0 and the
                ' text cleared, which ends the caller's loop.
                If I = mvarNumPropDefs And PrevLineNumber >= 0 Then
                    PrevLineNumber = 0
                    DefinedString = ""
                End If
            End If
        Next I
        If PrevLineNumber < 0 Then
            PrevLineNumber = LocalStatusFlag
            DefinedString = ""
        Else
            ' This is reached when the loop found nothing to return. For any start up to
            ' mvarNumPropDefs, the subtraction and floor make the result 0.
            PrevLineNumber = PrevLineNumber - mvarNumPropDefs
            If PrevLineNumber < 0 Then PrevLineNumber = 0
        End If
    End Sub
    Friend Sub AddDesignLimit_DEAD(ByRef Param As Integer, ByRef MinMax As Integer, ByRef Value As Single, ByRef Units As String)

    End Sub
    Friend Function BuildMDParams() As String
        Dim I As Integer
        Dim MDString As String

        If EXE_Mode Then On Error Resume Next

        ' The result is the parameter count followed by each value, comma-separated, e.g. "2,a,b".
        ' Each value passes through ToSTR and then CDecimalWrite.
        MDString = ToSTR(mvarNumMDParameters)

        For I = 1 To mvarNumMDParameters
            MDString = MDString & "," & CDecimalWrite(ToSTR(mvarMDParameters(I)))
        Next I

        BuildMDParams = MDString
    End Function
    Private Sub CalcPipeArea(Optional ByRef diaChangeType As diaChangeEnum = diaChangeEnum.diaInput, Optional ByRef ForceUpdate As Boolean = False)

        'Calculate the area and internal diameter of the pipe.  If there
        '    is an internal heat transfer coefficient and non-cylindrical
        '    pipe, we are assuming that it coats the walls (not a weir)
        '    And it has the same height as the walls.
        Dim CircleArea As Single
        Dim IDAnnulus As Single
        Dim ODAnnulus As Single
        Dim diaChangeTypeReduced As diaChangeEnum
        Dim IDFeet As Single
        Dim IDFeetReduced As Single
        Dim LocalMaterialType As String
        Dim LocalSize As String
        Dim DuctHeightFeetReduced As Single
        Dim DuctWidthFeetReduced As Single
        Dim DuctWidthFeet As Single
        Dim DuctHeightFeet As Single
        Dim RectanglePerimeter As Single
        Dim CircleAreaReduced As Single
        Dim lbm_ft3 As Single
        Dim Units As String
        Dim SaveAreaFull As Single
        Dim SaveAreaReduced As Single
        Dim SaveDimFull As Single
        Dim SavePerimIDFull As Single
        Dim CurrentInternalInsulationThk As Single
        Dim MatIndex As Integer
        Dim PSIndex As Integer
        Dim PTIndex As Integer
        Dim WallThk As Single
        Dim PerimOD As Single

        If EXE_Mode Then On Error Resume Next

        ' Nothing is computed while LoadFlag is set.
        If LoadFlag Then Exit Sub

        ' A -1 baseline keeps the dimension comparison in the change test inactive unless the duct
        ' branch sets it. SavePerimIDFull starts at 0, which has the same effect.
        SaveDimFull = -1.0#
        'Check if internal thermal insulation exists.
        Call CheckInternalInsulationExists()

        ' The reduced variants collapse to plain input or solver for all the work here. The
        ' original diaChangeType is still what UpdateFrictionFactor receives.
        Select Case diaChangeType
            Case diaChangeEnum.diaSolverReduced
                diaChangeTypeReduced = diaChangeEnum.diaSolver
            Case diaChangeEnum.diaInputReduced
                diaChangeTypeReduced = diaChangeEnum.diaInput
            Case Else
                diaChangeTypeReduced = diaChangeType
        End Select

        Select Case diaChangeTypeReduced
            Case diaChangeEnum.diaInput
                ' The earlier area values are captured here as the baseline for the change test
                ' below. The reduced diameter and area come from the current stored fields, before
                ' any recalculation.
                IDFeet = mvarIDFeet
                IDFeetReduced = ReducedHydraulicDiameterForInternalInsulation(diaChangeEnum.diaInput)
                SaveAreaFull = mvarArea

                SaveAreaReduced = ReducedAreaForInternalInsulation(diaChangeEnum.diaInput, False)

                LocalSize = Size
                LocalMaterialType = MaterialType

                If Geometry = 4 Then
                    ' For ducts, DuctSizeChange runs before the duct dimensions and mvarIDFeet are
                    ' read. The post-call mvarIDFeet becomes the baseline, while IDFeet was read
                    ' before the call.
                    Call DuctSizeChange()
                    SaveDimFull = mvarIDFeet
                    SavePerimIDFull = SaveDimFull
                    DuctWidthFeet = mvarDuctWidthFeet
                    DuctHeightFeet = mvarDuctHeightFeet

                    DuctWidthFeetReduced = ReducedDuctDimensionForInternalInsulation(DuctWidthFeet)
                    DuctHeightFeetReduced = ReducedDuctDimensionForInternalInsulation(DuctHeightFeet)
                End If
            Case diaChangeEnum.diaSolver
                IDFeet = mvarSolverIDFeet
                IDFeetReduced = ReducedHydraulicDiameterForInternalInsulation(diaChangeEnum.diaSolver)
                SaveAreaFull = mvarSolverAreaSqFt
                SaveAreaReduced = ReducedAreaForInternalInsulation(diaChangeEnum.diaSolver, False)
                LocalSize = SolverSize
                LocalMaterialType = SolverMaterialType
                If Geometry = 4 Then
                    SaveDimFull = IDFeet
                    ' In the solver case, the reduced hydraulic diameter is the baseline that the
                    ' recalculated reduced value is compared against.
                    SavePerimIDFull = IDFeetReduced
                    DuctWidthFeet = mvarSolverDuctWidthFeet
                    DuctHeightFeet = mvarSolverDuctHeightFeet

                    DuctWidthFeetReduced = ReducedDuctDimensionForInternalInsulation(DuctWidthFeet)
                    DuctHeightFeetReduced = ReducedDuctDimensionForInternalInsulation(DuctHeightFeet)
                End If
        End Select
        ' A perimeter of -1 means none was computed. Only the annulus, open-channel and duct
        ' branches set it, and the ID write-back below depends on it.
        RectanglePerimeter = -1.0#
        PerimOD = 0.0#
        lbm_ft3 = 0.0#
        Call GetPipeMST(Material, LocalSize, LocalMaterialType, MatIndex, PSIndex, PTIndex)
        ' All three lookup indices must be positive. Otherwise the wall thickness is -1, so no
        ' wall volume is computed and the mass stays 0.
        If MatIndex > 0 And PSIndex > 0 And PTIndex > 0 Then
            WallThk = COMPDATA.PipeMaterialList(MatIndex).PipeSize(PSIndex).PipeType(PTIndex).WallThicknessFeet
            Units = COMPDATA.PipeMaterialList(MatIndex).PropertyUnits(0)
            ' The density stays 0 when the material's property units are missing, which also makes
            ' the mass 0.
            If UnitsExist(Units) Then lbm_ft3 = COMPDATA.PipeMaterialList(MatIndex)(0, 0) * Convert_To_lbm_ft3(Units)
        Else
            WallThk = -1.0# 'pipe does not exist
        End If

        Select Case Geometry
            Case 0
                ' 0.785398175 is pi/4. PerimOD is the wall volume: length times the ring area. For
                ' ID 1 ft, wall 0.05 ft and length 100 ft: (1.1² − 1) × 0.7854 × 100 = 16.49 ft³.
                CircleArea = 0.785398175 * IDFeet ^ 2
                CircleAreaReduced = 0.785398175 * (IDFeetReduced) ^ 2
                If WallThk > 0.0# Then PerimOD = LengthTotalFeet * 3.1415927 / 4.0# * ((IDFeet + 2.0! * WallThk) ^ 2 - IDFeet ^ 2)
            ' Area is computed as for a circle. The coil ratio is the reduced ID divided by
            ' dimension 1 in feet, and there is no wall mass. Missing units or a zero ID zero
            ' everything.
            Case 3
                If UnitsExist(NonCylinderDimension1Units) And (IDFeet <> 0.0#) Then
                    CircleArea = 0.785398175 * IDFeet ^ 2
                    CircleAreaReduced = 0.785398175 * (IDFeetReduced) ^ 2
                    If IsUnitsInFamily(0, NonCylinderDimension1Units) Then mvarCoil_D_Ratio = (IDFeetReduced / (NonCylinderDimension1 * Convert_To_Feet(NonCylinderDimension1Units)))
                Else
                    CircleArea = 0.0#
                    IDFeet = 0.0#
                    IDFeetReduced = IDFeet
                    CircleAreaReduced = CircleArea
                End If

            ' Dimension 1 is the outer diameter and dimension 2 the inner. The hydraulic diameter
            ' 4A/P reduces to OD − ID; for 1 ft and 0.6 ft: A = 0.5027, P = 5.027, so 0.4 ft.
            Case 1
                If UnitsExist(NonCylinderDimension1Units) And UnitsExist(NonCylinderDimension2Units) Then
                    Dim OD As Single
                    Dim ID As Single
                    If IsUnitsInFamily(0, NonCylinderDimension1Units) And IsUnitsInFamily(0, NonCylinderDimension2Units) Then
                        OD = NonCylinderDimension1 * Convert_To_Feet(NonCylinderDimension1Units)
                        ID = NonCylinderDimension2 * Convert_To_Feet(NonCylinderDimension2Units)

                        IDAnnulus = ReducedDuctDimensionForInternalInsulation(OD)
                        ODAnnulus = ID
                        CircleAreaReduced = 0.785398175 * (IDAnnulus ^ 2 - ODAnnulus ^ 2)
                        RectanglePerimeter = 3.1415927 * IDAnnulus + 3.1415927 * ODAnnulus
                        ' The reduced pair is computed first. The perimeter is then overwritten
                        ' with the full value, so the write-back test below sees the full
                        ' perimeter.
                        IDFeetReduced = 4.0! * CircleAreaReduced / RectanglePerimeter

                        CircleArea = 0.785398175 * (OD ^ 2 - ID ^ 2)
                        RectanglePerimeter = 3.1415927 * OD + 3.1415927 * ID
                        IDFeet = 4.0! * CircleArea / RectanglePerimeter
                    End If
                Else
                    CircleArea = 0.0#
                    IDFeet = 0.0#
                    IDFeetReduced = IDFeet
                    CircleAreaReduced = CircleArea
                End If
            Case 2
                If UnitsExist(NonCylinderDimension1Units) And UnitsExist(NonCylinderDimension2Units) Then
                    Dim Height As Single
                    Dim Width As Single
                    ' Dimension 1 is converted as an area (Height holds that area) and dimension 2
                    ' as the wetted length used as perimeter. For 2 ft² over 4 ft, the diameter is
                    ' 4 × 2 / 4 = 2 ft. No insulation reduction applies.
                    If IsUnitsInFamily(1, NonCylinderDimension1Units) And IsUnitsInFamily(0, NonCylinderDimension2Units) Then
                        Height = NonCylinderDimension1 * Convert_To_Feet_Squared(NonCylinderDimension1Units)
                        CircleArea = Height
                        Width = NonCylinderDimension2 * Convert_To_Feet(NonCylinderDimension2Units)
                        RectanglePerimeter = Width
                        IDFeet = 4.0! * Height / RectanglePerimeter
                    End If
                Else
                    CircleArea = 0.0#
                    IDFeet = 0.0#
                End If
                IDFeetReduced = IDFeet
                CircleAreaReduced = CircleArea

            Case 4
                ' For a 2 × 1 ft duct: A = 2, P = 6, D = 1.333 ft. With 0.1 ft of internal
                ' insulation: 1.8 × 0.8 = 1.44, P = 5.2, reduced D = 1.108 ft.
                If DuctWidthFeet > 0.0 And DuctHeightFeet > 0.0 Then
                    CircleAreaReduced = DuctWidthFeetReduced * DuctHeightFeetReduced
                    RectanglePerimeter = 2.0! * DuctWidthFeetReduced + 2.0! * DuctHeightFeetReduced

                    If RectanglePerimeter > 0.0 Then
                        IDFeetReduced = 4.0! * CircleAreaReduced / RectanglePerimeter
                    Else
                        IDFeetReduced = 0.0#
                    End If

                    If diaChangeTypeReduced = diaChangeEnum.diaSolver Then
                        DuctWidthFeet = mvarSolverDuctWidthFeet
                        DuctHeightFeet = mvarSolverDuctHeightFeet
                    End If

                    CircleArea = DuctWidthFeet * DuctHeightFeet
                    RectanglePerimeter = 2.0! * DuctWidthFeet + 2.0! * DuctHeightFeet

                    If RectanglePerimeter > 0.0 Then
                        IDFeet = 4.0! * CircleArea / RectanglePerimeter
                    Else
                        IDFeet = 0.0#
                    End If

                    ' This is the wall volume of a rectangular shell. For W = 2, H = 1, t = 0.05
                    ' and L = 10: (0.2 + 0.1 + 0.01) × 10 = 3.1 ft³.
                    If WallThk > 0.0 Then PerimOD = LengthTotalFeet * (2.0! * DuctWidthFeet * WallThk + 2.0! * DuctHeightFeet * WallThk + 4.0! * WallThk * WallThk)
                Else
                    IDFeet = 0.0#
                    IDFeetReduced = 0.0#
                    CircleArea = 0.0#
                    CircleAreaReduced = 0.0#
                End If
        End Select

        ' IDs are written back only when a perimeter-based branch produced a positive perimeter.
        ' Circular and coil pipes skip this block.
        If RectanglePerimeter > 0.0# Then
            Select Case diaChangeTypeReduced
                Case diaChangeEnum.diaInput
                    mvarIDFeet = IDFeet
                Case diaChangeEnum.diaSolver
                    mvarSolverIDFeet = IDFeet
                    mvarSolverIDFeetReduced = IDFeetReduced
            End Select
        End If
        ' An input change copies every result into the solver fields too, so the solver starts
        ' from the input geometry. A solver change leaves all input fields unchanged.
        Select Case diaChangeTypeReduced
            Case diaChangeEnum.diaInput
                mvarSolverIDFeet = IDFeet
                mvarSolverIDFeetReduced = IDFeetReduced
                SolverSize = LocalSize
                SolverMaterialType = LocalMaterialType
                mvarArea = CircleArea
                mvarSolverAreaSqFt = CircleArea
                mvarSolverAreaSqFtReduced = CircleAreaReduced
                mvarLbs_Mass = PerimOD * lbm_ft3
                SolverLbs_Mass = PerimOD * lbm_ft3
                If Geometry = 4 Then
                    mvarDuctWidthFeet = DuctWidthFeet
                    mvarDuctHeightFeet = DuctHeightFeet
                End If
            Case diaChangeEnum.diaSolver
                mvarSolverAreaSqFt = CircleArea
                mvarSolverAreaSqFtReduced = CircleAreaReduced
                SolverLbs_Mass = PerimOD * lbm_ft3
                If Geometry = 4 Then
                    mvarSolverDuctWidthFeet = DuctWidthFeet
                    mvarSolverDuctHeightFeet = DuctHeightFeet
                    mvarSolverDuctWidthFeetReduced = DuctWidthFeetReduced
                    mvarSolverDuctHeightFeetReduced = DuctHeightFeetReduced
                End If
        End Select


        ' Junctions and friction are refreshed when the full or reduced area changed, an active
        ' duct baseline moved, an alternate loss method is on, or ForceUpdate is set.
        If SaveAreaFull <> CircleArea Or SaveAreaReduced <> CircleAreaReduced Or (SaveDimFull > 0.0 And SaveDimFull <> IDFeet) Or (SavePerimIDFull > 0.0 And SavePerimIDFull <> IDFeetReduced) Or COMPDATA.SystemData.AltLossFactorMethod <> alternateLossMethodEnum.alternateLossMethodNone Or ForceUpdate Then
            If Not PipeIndex <= 0 Then
                ' Junction indices left at 0 are resolved from their labels on demand.
                If UpstreamJctLabel <> 0 And UpstreamJctIndex = 0 Then UpstreamJctIndex = JctIndexFromTag(UpstreamJctLabel)
                If DownstreamJctLabel <> 0 And DownstreamJctIndex = 0 Then DownstreamJctIndex = JctIndexFromTag(DownstreamJctLabel)
                If UpstreamJctIndex <> 0 Then Call JctObj(UpstreamJctIndex).UpdatePipeAreaForLoss(diaChangeTypeReduced)
                If DownstreamJctIndex <> 0 Then Call JctObj(DownstreamJctIndex).UpdatePipeAreaForLoss(diaChangeTypeReduced)
                Call UpdateFrictionFactor(diaChangeType)
            End If
        End If

        ' The thickness is recorded before UpdateInsulationData. If NearRealNumbers reports the
        ' two values apart, the reduced diameter, area and duct dimensions are recomputed so they
        ' reflect the new insulation.
        If InternalInsulationExists Then
            CurrentInternalInsulationThk = InternalInsulationTotalThicknessFt()
            Call UpdateInsulationData(diaChangeTypeReduced)
            If Not NearRealNumbers(CurrentInternalInsulationThk, InternalInsulationTotalThicknessFt(), 0.99999) Then
                mvarSolverIDFeetReduced = ReducedHydraulicDiameterForInternalInsulation(diaChangeTypeReduced)
                mvarSolverAreaSqFtReduced = ReducedAreaForInternalInsulation(diaChangeTypeReduced, False)

                If Geometry = 4 Then
                    mvarSolverDuctWidthFeetReduced = ReducedDuctDimensionForInternalInsulation(DuctWidthFeet)
                    mvarSolverDuctHeightFeetReduced = ReducedDuctDimensionForInternalInsulation(DuctHeightFeet)
                End If
            End If
        Else
            Call UpdateInsulationData(diaChangeTypeReduced)
        End If

        ' Added loss K and volume come last, so they use the areas just stored.
        Call UpdateAdditionalLossK(diaChangeTypeReduced)

        Call CalcPipeVolume(False)

        Exit Sub

    End Sub
    ''' <summary>
    ''' Sums resistance slots 3 to 5 that are both internal and applied. Each thickness is read at
    ''' the diaSolver index whatever the caller's mode. Returns 0 when no slot qualifies.
    ''' </summary>
    Private Function InternalInsulationTotalThicknessFt() As Single
        Dim I As Integer
        Dim Thickness As Single
        For I = 3 To 5
            With mvarHTResistance(I)
                If .InternalResistanceFlag = True And Not .Applied = 0 Then Thickness = Thickness + mvarHTResistance(I)(diaChangeEnum.diaSolver)
            End With
        Next I
        InternalInsulationTotalThicknessFt = Thickness
    End Function
    Private Sub CheckInternalInsulationExists()
        ' The flag depends on slot 3 alone.
        With mvarHTResistance(3)
            If .InternalResistanceFlag = True And Not .Applied = 0 Then InternalInsulationExists = True Else InternalInsulationExists = False
        End With
    End Sub
    ''' <summary>
    ''' Subtracts the total internal thickness from both sides, but only when mvarGeometry is 4; for
    ''' any other geometry the input comes back unchanged. For 1 ft and 0.1 ft the result is 0.8 ft.
    ''' Anything at or below 0 is floored to 0.001 ft and sets ErrorFlag.
    ''' </summary>
    Private Function ReducedDuctDimensionForInternalInsulation(ByVal DuctWidthOrHeightFt As Single, Optional ByRef ErrorFlag As Boolean = False) As Single
        If EXE_Mode Then On Error Resume Next
        ReducedDuctDimensionForInternalInsulation = DuctWidthOrHeightFt
        If mvarGeometry = 4 Then
            ReducedDuctDimensionForInternalInsulation = ReducedDuctDimensionForInternalInsulation - 2.0! * InternalInsulationTotalThicknessFt()
            If ReducedDuctDimensionForInternalInsulation <= 0.0! Then
                ReducedDuctDimensionForInternalInsulation = 0.001!
                ErrorFlag = True
            End If
        End If
    End Function
    Private Function ReducedHydraulicDiameterForInternalInsulation(Optional ByRef diaChangeType As diaChangeEnum = diaChangeEnum.diaSolver, Optional ByRef ErrorFlag As Boolean = False) As Single
        Dim W As Single
        Dim H As Single
        If EXE_Mode Then On Error Resume Next

        ' The starting value is the stored input or solver ID. Geometry 2, and geometry 1 with
        ' missing units, return it unreduced.
        Select Case diaChangeType
            Case diaChangeEnum.diaInput, diaChangeEnum.diaInputReduced
                ReducedHydraulicDiameterForInternalInsulation = mvarIDFeet
            Case diaChangeEnum.diaSolver, diaChangeEnum.diaSolverReduced
                ReducedHydraulicDiameterForInternalInsulation = mvarSolverIDFeet
        End Select

        Select Case mvarGeometry
            Case 0, 3
                ReducedHydraulicDiameterForInternalInsulation = ReducedHydraulicDiameterForInternalInsulation - 2.0! * InternalInsulationTotalThicknessFt()
                If ReducedHydraulicDiameterForInternalInsulation <= 0.0! Then
                    ReducedHydraulicDiameterForInternalInsulation = 0.001!
                    ErrorFlag = True
                End If
            Case 1
                If UnitsExist(mvarNonCylinderDimension1Units) And UnitsExist(mvarNonCylinderDimension2Units) Then
                    Dim OD As Single
                    Dim I As Integer
                    ' The outer dimension has twice each applied slot thickness removed.
                    ' Subtracting the inner dimension then gives the annulus hydraulic diameter OD
                    ' − ID.
                    Dim ODReduced As Single = Convert_To_Feet(mvarNonCylinderDimension1Units) * mvarNonCylinderDimension1

                    For I = 3 To 5
                        With mvarHTResistance(I)
                            If .InternalResistanceFlag = True And Not .Applied = 0 Then ODReduced = ODReduced - 2.0! * mvarHTResistance(I)(diaChangeEnum.diaSolver)
                        End With
                    Next I
                    OD = Convert_To_Feet(mvarNonCylinderDimension2Units) * mvarNonCylinderDimension2

                    ReducedHydraulicDiameterForInternalInsulation = ODReduced - OD

                    If ReducedHydraulicDiameterForInternalInsulation <= 0.0! Then
                        ReducedHydraulicDiameterForInternalInsulation = 0.001!
                        ErrorFlag = True
                    End If
                End If
            Case 2
            Case 4
                ' Always uses the solver duct dimensions, whatever diaChangeType is. 2WH/(W+H)
                ' equals 4A/P for a rectangle.
                W = ReducedDuctDimensionForInternalInsulation(mvarSolverDuctWidthFeet)
                H = ReducedDuctDimensionForInternalInsulation(mvarSolverDuctHeightFeet)
                ReducedHydraulicDiameterForInternalInsulation = 2.0! * W * H / (W + H)

                If W <= 0.0! Then
                    ReducedHydraulicDiameterForInternalInsulation = 0.001!
                    ErrorFlag = True
                End If
                If H <= 0.0! Then
                    ReducedHydraulicDiameterForInternalInsulation = 0.001!
                    ErrorFlag = True
                End If
        End Select
    End Function
    Friend Sub ClearAllDesignLimits_DEAD()

    End Sub
#End Region
End Class
