' Keeps a pipe's per-location flow results, its cost-type amounts, its selected MD parameter list,
' its elevation segments and its solver sizing in step with the pipe's input data. The indexed
' Output properties read or write separate inlet and outlet fields. The segment routines chain
' downwards: adding a segment or changing units leads to SetPipeLength, which leads to
' CalcSinePipe and CalcPipeVolume, so total length, slope and volume follow the segment arrays.
' The MD routines keep one 1-based list, mvarMDParameters, with its count mvarNumMDParameters, and
' every add, remove, reset or copy has to update both together. A set of small private functions
' builds the wave and path coefficients used in transient compatibility calculations from
' friction, density, velocity, sonic velocity and geometry.
Option Strict Off
Option Explicit On

Partial Friend Class CPipe
    ''' <summary>
    ''' Stagnation enthalpy at one end of the pipe. Location 1 selects the inlet field, and every
    ''' other value, including 0 or 3, selects the outlet field. The other Output properties below
    ''' follow the same 1-or-anything-else rule.
    ''' </summary>
    Friend Property OutputEnthalpyStag(ByVal Location As Integer) As Double
        Get
            ' In EXE mode, errors inside the accessor are skipped rather than raised, so a failing
            ' read leaves the default return value of 0.
            If EXE_Mode Then On Error Resume Next
            If Location = 1 Then
                OutputEnthalpyStag = mvarPipeEnthInlet
            Else
                OutputEnthalpyStag = mvarPipeEnthOutlet
            End If
        End Get
        Set(ByVal value As Double)
            If EXE_Mode Then On Error Resume Next
            If Location = 1 Then
                mvarPipeEnthInlet = value
            Else
                mvarPipeEnthOutlet = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Stores Rg for the inlet (Location 1) or the outlet (any other Location), with no range check
    ''' on Location.
    ''' </summary>
    Friend Property OutputRg(ByVal Location As Integer) As Double
        Get
            If EXE_Mode Then On Error Resume Next
            If Location = 1 Then
                OutputRg = mvarPipeRgInlet
            Else
                OutputRg = mvarPipeRgOutlet
            End If
        End Get
        Set(ByVal value As Double)
            If EXE_Mode Then On Error Resume Next
            If Location = 1 Then
                mvarPipeRgInlet = value
            Else
                mvarPipeRgOutlet = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Sonic velocity at the inlet or outlet. It is held apart from the Compatibility helpers,
    ''' which take sonic velocity as an argument.
    ''' </summary>
    Friend Property OutputASonic(ByVal Location As Integer) As Double
        Get
            If EXE_Mode Then On Error Resume Next
            If Location = 1 Then
                OutputASonic = mvarPipeAInlet
            Else
                OutputASonic = mvarPipeAOutlet
            End If
        End Get
        Set(ByVal value As Double)
            If EXE_Mode Then On Error Resume Next
            If Location = 1 Then
                mvarPipeAInlet = value
            Else
                mvarPipeAOutlet = value
            End If
        End Set
    End Property

    Friend Property OutputGamma(ByVal Location As Integer) As Double
        Get
            If EXE_Mode Then On Error Resume Next
            If Location = 1 Then
                OutputGamma = mvarPipeGammaInlet
            Else
                OutputGamma = mvarPipeGammaOutlet
            End If
        End Get
        Set(ByVal value As Double)
            If EXE_Mode Then On Error Resume Next
            If Location = 1 Then
                mvarPipeGammaInlet = value
            Else
                mvarPipeGammaOutlet = value
            End If
        End Set
    End Property

    Friend Property OutputZ(ByVal Location As Integer) As Double
        Get
            If EXE_Mode Then On Error Resume Next
            If Location = 1 Then
                OutputZ = mvarPipeZInlet
            Else
                OutputZ = mvarPipeZOutlet
            End If
        End Get
        Set(ByVal value As Double)
            If EXE_Mode Then On Error Resume Next
            If Location = 1 Then
                mvarPipeZInlet = value
            Else
                mvarPipeZOutlet = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Static density per end. A set with Location 2 and a later get with Location 5 both reach the
    ''' same outlet field.
    ''' </summary>
    Friend Property OutputRhoStatic(ByVal Location As Integer) As Double
        Get
            If EXE_Mode Then On Error Resume Next
            If Location = 1 Then
                OutputRhoStatic = mvarPipeRhoInlet
            Else
                OutputRhoStatic = mvarPipeRhoOutlet
            End If
        End Get
        Set(ByVal value As Double)
            If EXE_Mode Then On Error Resume Next
            If Location = 1 Then
                mvarPipeRhoInlet = value
            Else
                mvarPipeRhoOutlet = value
            End If
        End Set
    End Property

    Friend Property OutputMachNumber(ByVal Location As Integer) As Double
        Get
            If EXE_Mode Then On Error Resume Next
            If Location = 1 Then
                OutputMachNumber = mvarPipeMachInlet
            Else
                OutputMachNumber = mvarPipeMachOutlet
            End If
        End Get
        Set(ByVal value As Double)
            If EXE_Mode Then On Error Resume Next
            If Location = 1 Then
                mvarPipeMachInlet = value
            Else
                mvarPipeMachOutlet = value
            End If
        End Set
    End Property


    ''' <summary>
    ''' Rebuilds one family of cost arrays with room for NumCostTypes entries, using indices
    ''' 1..NumCostTypes. Which family is rebuilt depends on LocalPipeCostType: pipe costs or
    ''' additional-loss costs. Any other object type changes nothing.
    ''' </summary>
    Friend Sub ResetCostTypeAmounts(ByRef NumCostTypes As Integer,
                                    Optional ByRef LocalPipeCostType As objtypesEnum = objtypesEnum.objtypePipe)

        If EXE_Mode Then On Error Resume Next
        Dim i As Integer

        Select Case LocalPipeCostType
            Case objtypesEnum.objtypePipe
                ' ReDim without Preserve throws away earlier amounts, types and descriptions. The
                ' bound NumCostTypes creates indices 0..N, and index 0 is never filled.
                ReDim mvarCostTypeAmount(NumCostTypes)
                ReDim mvarCostType(NumCostTypes)
                ReDim mvarCostTypeDBDesc(NumCostTypes)
                mvarNumCostTypeAmounts = NumCostTypes
                For i = 1 To NumCostTypes
                    ' Each amount starts from the value GetSpecialOutputFlags(3, False) returns,
                    ' and each description is cleared. The cost-type array itself is only resized
                    ' and keeps its default entries. With NumCostTypes = 0 the loop does not run.
                    mvarCostTypeAmount(i) = GetSpecialOutputFlags(3, False)
                    mvarCostTypeDBDesc(i) = ""
                Next
            Case objtypesEnum.objtypeAddLoss
                ReDim mvarAddLossCostTypeAmount(NumCostTypes)
                ReDim mvarAddLossCostType(NumCostTypes)
                ReDim mvarAddLossCostTypeDBDesc(NumCostTypes)
                mvarNumAddLossCostTypeAmounts = NumCostTypes
                For i = 1 To NumCostTypes
                    mvarAddLossCostTypeAmount(i) = GetSpecialOutputFlags(3, False)
                    mvarAddLossCostTypeDBDesc(i) = ""
                Next
        End Select
    End Sub

    ''' <summary>
    ''' Must follow an earlier save into mvarMDStore. The restore path walks that store without
    ''' first checking it for Nothing.
    ''' </summary>
    Friend Sub ResetMDToTempSettings(Optional ByRef ClearTempOnly As Boolean = False)
        ' This method restores the md settings from the temp buffer
        ' The temp buffer could be used to save MD settings before opening a savefile
        ' or running an optimization

        If EXE_Mode Then On Error Resume Next
        Dim i As Integer

        If ClearTempOnly Then
            ' Drops only the saved copy and leaves the current MD list as it is.
            mvarMDStore = Nothing
        Else
            ' Clearing first means that any parameter missing from the store ends up removed.
            ' SetMDParam would otherwise keep it, because re-adding only appends values that are
            ' not already present.
            ClearAllMDParams()
            Dim a_vdtTemp As CDynArray = mvarMDStore
            For i = 1 To a_vdtTemp.NumElements
                SetMDParam(a_vdtTemp(i), True)
            Next
            ' Releases only the local reference; mvarMDStore still holds the stored list
            ' afterwards.
            a_vdtTemp = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Resets the solver geometry to the input geometry and then recomputes what depends on it.
    ''' CalcPipeArea has to run before the last line, which copies the freshly computed mvarArea
    ''' into the solver area. There is no On Error here, so failures in the called routines reach
    ''' the caller.
    ''' </summary>
    Friend Sub ResetPipeIDandArea()

        SolverSize = Size 'Default value from db
        SolverMaterialType = MaterialType
        mvarSolverIDFeet = mvarIDFeet
        mvarSolverDuctWidthFeet = mvarDuctWidthFeet
        mvarSolverDuctHeightFeet = mvarDuctHeightFeet
        UpdateHTWallThickness(diaChangeEnum.diaInput)
        UpdateConvCoefficients(0)
        CalcPipeArea(diaChangeEnum.diaInput, False)
        RoughnessChange()
        mvarSolverAreaSqFt = mvarArea

    End Sub

    Friend Sub SetDataOrigin(ByRef SlotNumber As Integer, ByRef ScenarioName As String)

        Exit Sub

        If EXE_Mode Then On Error Resume Next

        Select Case SlotNumber
            Case 2      ' Temps for flow computations
                mvarDataOrigin(1) = ScenarioName
            Case 3, 4, 5, 6, 7      'Add Leak 1 xy coords on drag
                mvarDataOrigin(7) = ScenarioName
            Case 8, 9, 10      ' Any temperature 1-3 FLOW network element
            Case 14, 15   'HT Fouling Factor (in and out)
                mvarDataOrigin(40) = ScenarioName
            Case 16, 17      'HT Overall Coeff (in and out)
                mvarDataOrigin(9) = ScenarioName
            Case 18, 19     'Reynold's No.
                mvarDataOrigin(55) = ScenarioName
                mvarDataOrigin(57) = ScenarioName
                mvarDataOrigin(59) = ScenarioName
            Case 20, 21   'Nusselt No
                mvarDataOrigin(56) = ScenarioName
                mvarDataOrigin(58) = ScenarioName
            Case 22, 23, 24, 25    'HT Layer Prandtl
                mvarDataOrigin(11) = ScenarioName
            Case 26      ' Heat Traeed Pumping Power Dissipated
                mvarDataOrigin(60) = ScenarioName
            Case 27     '   Heat Flux at Pipe Centerpoint
                mvarDataOrigin(8) = ScenarioName
            Case 28     'Heat Flux Surface
                mvarDataOrigin(4) = ScenarioName
            Case 29    'Heat Flux Wall
                mvarDataOrigin(5) = ScenarioName
            Case 30      '   Heat Flux wall / surface
                mvarDataOrigin(6) = ScenarioName
            Case 31, 32         '   Temp Surface and Wall
                mvarDataOrigin(13) = ScenarioName
            Case 33     'Overall Loss Coeff A
                mvarDataOrigin(53) = ScenarioName
            Case 34     'Overall Loss Coeff Un
                mvarDataOrigin(54) = ScenarioName
            Case 35, 36, 37    'Surface Temp 1-3 HT FLOW network element
                mvarDataOrigin(28) = ScenarioName
            Case 38, 39     ' Enthalpy Inlet/ outlet
                mvarDataOrigin(14) = ScenarioName
            Case 40, 41
                mvarDataOrigin(15) = ScenarioName
            Case 42, 43     'Pressure Stag Inlet / Outlet
                mvarDataOrigin(16) = ScenarioName
            Case 44, 45      ' ZIn/ZOut
                mvarDataOrigin(17) = ScenarioName
            Case 46, 47      ' Mach Inlet/Outlet
                mvarDataOrigin(18) = ScenarioName
            Case 48, 49
                mvarDataOrigin(19) = ScenarioName
            Case 50    'Orifice Plate Dia Ratio
                mvarDataOrigin(3) = ScenarioName
            Case 66     'leak hole geom
                mvarDataOrigin(25) = ScenarioName
            Case 67, 68    'surging
                mvarDataOrigin(21) = ScenarioName
            Case 69     'choked
                mvarDataOrigin(22) = ScenarioName
            Case 70, 71     'included
                mvarDataOrigin(26) = ScenarioName
            Case 72     'leakstate
                mvarDataOrigin(24) = ScenarioName
            Case 73, 74     'constraint
                mvarDataOrigin(52) = ScenarioName
            Case 75, 76     '   Transient pressure drop positive flow
                mvarDataOrigin(98) = ScenarioName
            Case 77     ' Total Loss Coefficient
                mvarDataOrigin(51) = ScenarioName
            Case 84     'Cp/Cv
                mvarDataOrigin(30) = ScenarioName
            Case 85     'Cp
                mvarDataOrigin(31) = ScenarioName
            Case 86     'Molecular Wt
                mvarDataOrigin(33) = ScenarioName
            Case 87, 88     'Velocity
                mvarDataOrigin(32) = ScenarioName
            Case 89, 100, 101     'Fluid Temps
                mvarDataOrigin(69) = ScenarioName
            Case 90     'Sonic vel inlet
                mvarDataOrigin(71) = ScenarioName
            Case 91     'Sonic vel exit
                mvarDataOrigin(72) = ScenarioName
            Case 92     'Viscosity inlet
                mvarDataOrigin(73) = ScenarioName
            Case 93, 94     'Density Inlet/Exit
                mvarDataOrigin(70) = ScenarioName
            Case 102    'Uncertainty flag Report
                mvarDataOrigin(104) = ScenarioName
            Case 104     ' Heat Trace Elev
                mvarDataOrigin(12) = ScenarioName
        End Select
    End Sub

    ''' <summary>
    ''' Param and the optional file arguments are ByRef, so the caller's Param variable receives the
    ''' converted value when an old Impulse file is being loaded.
    ''' </summary>
    Friend Sub SetMDParam(ByRef Param As Integer,
                          ByRef Selected As Boolean,
                          Optional ByRef OrigFileAppNum As appNumbers = appNumbers.appNumberCurrent,
                          Optional ByRef OrigFileVer As Single = 0)
        ' Adds or deletes a simulator data token from the list of stored MDParams for the block

        If EXE_Mode Then On Error Resume Next
        Dim i As Integer, j As Integer

        ' if this was an impulse file, ensure integer conversion
        If OrigFileAppNum = appNumbers.appNumberImpulse And (OrigFileVer > 0.5 And OrigFileVer <= 4) Then
            ' Applies to Impulse files with a version above 0.5 and up to 4. For example, version
            ' 3.0 with Param 21 is stored as 121.
            Param = ConvertI4MDParam(Param)
        End If

        j = MDParamIndex(Param)
        ' A zero index from MDParamIndex counts as not present. Selecting a parameter that is
        ' already listed does nothing, so duplicates never enter the list.
        If Selected And j = Nothing Then  ' Add the md parameter
            ' Appends at the end, so parameters stay in the order they were selected.
            mvarNumMDParameters = mvarNumMDParameters + 1
            ReDim Preserve mvarMDParameters(mvarNumMDParameters)
            mvarMDParameters(mvarNumMDParameters) = Param
        ElseIf Not Selected And j > 0 Then   'Remove the parameter
            ' Removes an entry by shifting every later entry down one slot. For example, removing
            ' 10 from [1, 10, 7] gives [1, 7], and the final ReDim Preserve cuts off the leftover
            ' last slot. Deselecting a parameter that is not listed does nothing.
            For i = j + 1 To mvarNumMDParameters
                mvarMDParameters(i - 1) = mvarMDParameters(i)
            Next
            mvarNumMDParameters = mvarNumMDParameters - 1
            ReDim Preserve mvarMDParameters(mvarNumMDParameters)
        End If
    End Sub

    ''' <summary>
    ''' Maps MD parameter numbers from older Impulse files onto current numbers: 21 and 30-37 gain
    ''' 100, 100 becomes 104 and 101 becomes 105. Any other number passes through unchanged.
    ''' </summary>
    Private Function ConvertI4MDParam(ByVal OldI4Param As Integer) As Integer

        Select Case OldI4Param
            Case 21 : ConvertI4MDParam = 121
            Case 30 : ConvertI4MDParam = 130
            Case 31 : ConvertI4MDParam = 131
            Case 32 : ConvertI4MDParam = 132
            Case 33 : ConvertI4MDParam = 133
            Case 34 : ConvertI4MDParam = 134
            Case 35 : ConvertI4MDParam = 135
            Case 36 : ConvertI4MDParam = 136
            Case 37 : ConvertI4MDParam = 137
            Case 100 : ConvertI4MDParam = 104
            Case 101 : ConvertI4MDParam = 105
            Case Else : ConvertI4MDParam = OldI4Param
        End Select
    End Function
    ''' <summary>
    ''' Replaces the whole list with 15 standard entries in slots 1..15, discarding any earlier
    ''' selection. Slot 0 is left unused, as in the other MD routines.
    ''' </summary>
    Friend Sub SetMDDefaults()

        If EXE_Mode Then On Error Resume Next

        ' Resets the custom and standard DB paramters to default settings

        mvarNumMDParameters = 15

        ReDim mvarMDParameters(mvarNumMDParameters)
        mvarMDParameters(1) = 1 'Length unit
        mvarMDParameters(2) = 10 'Elev Unit
        mvarMDParameters(3) = 7 'Press unit
        mvarMDParameters(4) = 9 'Temp unit
        mvarMDParameters(5) = 11  'Energy unit
        mvarMDParameters(6) = 13  'Alpha unit
        mvarMDParameters(7) = 28  'Density sip unit
        mvarMDParameters(8) = 40  'Sonic Vel Unit
        mvarMDParameters(9) = 8  'Match Rho to tin
        mvarMDParameters(10) = 4 'Pres tol
        mvarMDParameters(11) = 5 'temp tol
        mvarMDParameters(12) = 6 'enth tol
        mvarMDParameters(13) = 25  'Leak dir exit mn
        mvarMDParameters(14) = 26 'Leak seg press
        mvarMDParameters(15) = 3 'Match Alpha
    End Sub

    Friend Sub TransientUpdate()
    End Sub

    ''' <summary>
    ''' Friction term FScript = f·ρ·|V³|/(2·ID·32.17404). With positive friction, density and ID the
    ''' result is never negative, whatever the flow direction. Example: f=0.02, ρ=1, V=10, ID=1
    ''' gives 20/64.34808 ≈ 0.311.
    ''' </summary>
    Private Function CompatibilityFScript(ByVal FrictionFactor As Double, ByVal Rho As Double, ByVal Vel As Double, ByVal ID As Double) As Double
        CompatibilityFScript = FrictionFactor * Rho * Math.Abs(Vel ^ 3.0#) / (2.0# * ID * 32.17404)
    End Function

    Private Function CompatibilityF1(ByVal FScript As Double, ByVal Beta As Double, ByVal SonicVel As Double, ByVal Cp As Double) As Double
        ' Scales FScript by Beta·a²/(32.17404·Cp). CompatibilityF and CompatibilityG both use it
        ' as their common first term.
        CompatibilityF1 = Beta * SonicVel ^ 2.0# * FScript / (32.17404 * Cp)
    End Function

    Private Function CompatibilityF2(ByVal FrictionFactor As Double, ByVal Vel As Double, ByVal ID As Double, ByVal dz As Double, ByVal dx As Double) As Double
        ' Acceleration from wall friction and slope. V·|V| keeps the sign of the flow direction,
        ' and dz/dx is the elevation change per unit length. dx must not be zero.
        CompatibilityF2 = -FrictionFactor * Vel * Math.Abs(Vel) / (2.0# * ID) - 32.17404 * (dz / dx)
    End Function

    ''' <summary>
    ''' F and G below are built from the same F1 and F2 and differ only in the sign of the
    ''' ρ·a·F2/32.17404 term. F adds it, which pairs F with CompatibilityWaveCP, while G subtracts
    ''' it and pairs with CompatibilityWaveCM.
    ''' </summary>
    Private Function CompatibilityF(ByVal FrictionFactor As Double, ByVal Beta As Double, ByVal Cp As Double, ByVal Rho As Double, ByVal Vel As Double, ByVal ID As Double, ByVal SonicVel As Double, ByVal dz As Double, ByVal dx As Double) As Double
        Dim FScript As Double
        Dim F1 As Double
        Dim F2 As Double

        FScript = CompatibilityFScript(FrictionFactor, Rho, Vel, ID)
        F1 = CompatibilityF1(FScript, Beta, SonicVel, Cp)
        F2 = CompatibilityF2(FrictionFactor, Vel, ID, dz, dx)
        CompatibilityF = F1 + Rho * SonicVel * F2 / 32.17404
    End Function

    Private Function CompatibilityG(ByVal FrictionFactor As Double, ByVal Beta As Double, ByVal Cp As Double, ByVal Rho As Double, ByVal Vel As Double, ByVal ID As Double, ByVal SonicVel As Double, ByVal dz As Double, ByVal dx As Double) As Double
        Dim FScript As Double
        Dim F1 As Double
        Dim F2 As Double

        FScript = CompatibilityFScript(FrictionFactor, Rho, Vel, ID)
        F1 = CompatibilityF1(FScript, Beta, SonicVel, Cp)
        F2 = CompatibilityF2(FrictionFactor, Vel, ID, dz, dx)
        CompatibilityG = F1 - Rho * SonicVel * F2 / 32.17404
    End Function

    ''' <summary>
    ''' Path-line source term −Beta·FScript/Cp. It has the same sign as −Beta/Cp times a
    ''' non-negative friction term, and CompatibilityPathC multiplies it by dt.
    ''' </summary>
    Private Function CompatibilityH(ByVal FrictionFactor As Double, ByVal Beta As Double, ByVal Cp As Double, ByVal Rho As Double, ByVal Vel As Double, ByVal ID As Double) As Double
        Dim FScript As Double

        FScript = CompatibilityFScript(FrictionFactor, Rho, Vel, ID)
        CompatibilityH = -Beta * FScript / Cp
    End Function

    Private Function CompatibilityWaveCP(ByVal BaseP As Double, ByVal F As Double, ByVal dt As Double, ByVal BaseRho As Double, ByVal BaseSonicVel As Double, ByVal BaseVel As Double) As Double
        ' Known part of the positive-direction relation. It takes the base pressure, adds F·dt and
        ' the base ρ·a·V term, and scales each by 0.0069444438888889. CompatibilityWaveCM is
        ' identical except that the ρ·a·V term is subtracted.
        CompatibilityWaveCP = BaseP + F * dt * 0.0069444438888889 + BaseRho * BaseSonicVel * BaseVel * 0.0069444438888889 / 32.17404
    End Function

    Private Function CompatibilityWaveCM(ByVal BaseP As Double, ByVal G As Double, ByVal dt As Double, ByVal BaseRho As Double, ByVal BaseSonicVel As Double, ByVal BaseVel As Double) As Double
        CompatibilityWaveCM = BaseP + G * dt * 0.0069444438888889 - BaseRho * BaseSonicVel * BaseVel * 0.0069444438888889 / 32.17404
    End Function

    Private Function CompatibilityWaveBP(ByVal BaseRho As Double, ByVal BaseSonicVel As Double) As Double
        ' Pressure-to-velocity coefficient for the positive direction. It is the exact negative of
        ' CompatibilityWaveBM, so the two directions carry equal and opposite ρ·a weights.
        CompatibilityWaveBP = -BaseRho * BaseSonicVel * 0.0069444438888889 / 32.17404
    End Function

    Private Function CompatibilityWaveBM(ByVal BaseRho As Double, ByVal BaseSonicVel As Double) As Double
        CompatibilityWaveBM = BaseRho * BaseSonicVel * 0.0069444438888889 / 32.17404
    End Function

    Private Function CompatibilityPathC(ByVal BaseP As Double, ByVal H As Double, ByVal dt As Double, ByVal BaseRho As Double, ByVal BaseSonicVel As Double) As Double
        ' Known part of the path relation for density. It divides the base pressure by the same
        ' factor the wave functions multiply by, and it divides by a², so BaseSonicVel must not be
        ' zero.
        CompatibilityPathC = BaseRho + H * dt - BaseP / 0.0069444438888889 * 32.17404 / BaseSonicVel ^ 2.0#
    End Function

    Private Function CompatibilityPathB(ByVal BaseSonicVel As Double) As Double
        ' Pressure-to-density slope 32.17404/(a²·0.0069444438888889). It falls with the square of
        ' sonic velocity, so doubling a cuts it to a quarter.
        CompatibilityPathB = 32.17404 / (BaseSonicVel ^ 2.0# * 0.0069444438888889)
    End Function
    ''' <summary>
    ''' Linear interpolation in which dx is a fraction of the way from x1 to x2. Example: x1=10,
    ''' x2=20, dx=0.25 gives 12.5. dx=0 returns x1 and dx=1 returns x2.
    ''' </summary>
    Private Function CompatibilityInterpolation(ByVal x1 As Double, ByVal x2 As Double, ByVal dx As Double) As Double
        CompatibilityInterpolation = (x2 - x1) * dx + x1
    End Function

    ''' <summary>
    ''' Overwrites this block's list with a full copy of the general pipe data list. ReDim without
    ''' Preserve discards the earlier entries before the copy.
    ''' </summary>
    Friend Sub TransferMDSettings()
        ' Copies the MD settings from GeneralPipeDataObj to the block

        If EXE_Mode Then On Error Resume Next
        Dim i As Integer

        With GeneralPipeDataObj
            mvarNumMDParameters = .NumMDParams
            ReDim mvarMDParameters(mvarNumMDParameters)
            For i = 1 To mvarNumMDParameters
                mvarMDParameters(i) = .MDParam(i)
            Next
        End With
    End Sub

    Friend Sub AddLengthSegment(ByRef SegLen As Single,
                                Optional ByRef EndElev As Single = 0)
        ' Allows for a pipe to be assigned more than 1 length.  This is how piping elevation changes
        ' would be specified.

        If EXE_Mode Then On Error Resume Next

        ' The four segment arrays grow together, so index k refers to the same segment in each of
        ' them. They are 1-based, and slot 0 stays unused.
        mvarNumLengthSegments = mvarNumLengthSegments + 1

        ReDim Preserve mvarLengthSegmentLength(mvarNumLengthSegments)
        ReDim Preserve mvarLengthSegmentEndElev(mvarNumLengthSegments)
        ReDim Preserve mvarLengthSegmentLengthFeet(mvarNumLengthSegments)
        ReDim Preserve mvarLengthSegmentEndElevFeet(mvarNumLengthSegments)

        mvarLengthSegmentLength(mvarNumLengthSegments) = SegLen
        mvarLengthSegmentEndElev(mvarNumLengthSegments) = EndElev

        ' The feet value is filled in only when the units are known; otherwise it keeps its
        ' default of 0. SetPipeLength recomputes the total from every segment, not only the new
        ' one.
        If UnitsExist(mvarLengthUnits) Then
            mvarLengthSegmentLengthFeet(mvarNumLengthSegments) = Convert_To_Feet(mvarLengthUnits) * mvarLengthSegmentLength(mvarNumLengthSegments)
            SetPipeLength()
        End If

        If UnitsExist(mvarElevationUnits) Then
            ' Only the new segment's end elevation is converted here. SetPipeElevs reconverts all
            ' of them when the elevation units change.
            mvarLengthSegmentEndElevFeet(mvarNumLengthSegments) = Convert_To_Feet(mvarElevationUnits) * mvarLengthSegmentEndElev(mvarNumLengthSegments)
            CalcSinePipe()
        End If

    End Sub

    Friend Sub ClearAllLengthSegments()

        If EXE_Mode Then On Error Resume Next

        ' After the arrays are released, the next AddLengthSegment's ReDim Preserve starts again
        ' from segment 1. Setting the count and SinePipe to Nothing puts both back to 0.
        mvarLengthSegmentLength = Nothing
        mvarLengthSegmentEndElev = Nothing
        mvarLengthSegmentLengthFeet = Nothing
        mvarLengthSegmentEndElevFeet = Nothing
        mvarNumLengthSegments = Nothing
        SinePipe = Nothing

    End Sub

    ''' <summary>
    ''' Resets the error list to empty: the count goes to zero and the array keeps two empty slots.
    ''' </summary>
    Friend Function ClearErrorArray()

        mvarNumErrorArray = 0
        ReDim mvarErrorArray(1)

    End Function

    Friend Sub RenameConstraint(ByRef Index As Integer,
                                ByRef NewName As String)
        ' Index must be 1..mvarNumConstraints, since comparing with Nothing here means comparing
        ' with 0. An index out of range is ignored without any error.
        If Index > Nothing And Index <= mvarNumConstraints Then
            mvarConstraintName(Index) = NewName
        End If
    End Sub

    Private Sub ResetIDData()

        If EXE_Mode Then On Error Resume Next

        Dim oldflag As Boolean
        ' Saves LoadFlag and forces it to True so IDChange runs as it would during a load. The
        ' caller's value is restored afterwards.
        oldflag = LoadFlag 'IDChange and PipeAreaChange can occur during load
        LoadFlag = True
        IDChange()
        LoadFlag = oldflag
    End Sub

    Private Sub SetPipeElevs()

        If EXE_Mode Then On Error Resume Next

        ' Recomputes the begin elevation and every segment's end elevation in feet from the stored
        ' values, then updates the slope. Nothing changes while the elevation units are undefined.
        If UnitsExist(mvarElevationUnits) Then
            mvarBeginElevationFeet = Convert_To_Feet(mvarElevationUnits) * mvarBeginElevation
            For i As Integer = 1 To mvarNumLengthSegments
                mvarLengthSegmentEndElevFeet(i) = Convert_To_Feet(mvarElevationUnits) * mvarLengthSegmentEndElev(i)
            Next
            CalcSinePipe()
        End If

    End Sub

    Private Sub SetPipeLength()

        If EXE_Mode Then On Error Resume Next

        ' SetPipeLength sets the length of a fitting to the sum of the segment lengths.
        ' For a "normal" pipe with no balance holes, there is only 1 segment whose length is
        ' the fitting length.
        ' This call requeires that the units on the glbPipeLengthUnits are defined
        If UnitsExist(mvarLengthUnits) Then
            mvarLengthTotalFeet = 0#
            For i As Integer = 1 To mvarNumLengthSegments
                ' Sums the segments in Decimal, rounding back to Single after each addition, and
                ' converts the total to feet once at the end. Because of this, all segments must
                ' share mvarLengthUnits.
                mvarLengthTotalFeet = CSng(CDec(mvarLengthTotalFeet) + CDec(mvarLengthSegmentLength(i)))
            Next i
            mvarLengthTotalFeet = Convert_To_Feet(mvarLengthUnits) * mvarLengthTotalFeet
            ' Slope and volume both depend on the new total, so they are recomputed straight away.
            CalcSinePipe()
            CalcPipeVolume()
        End If

    End Sub

    ''' <summary>
    ''' SinePipe is the elevation change divided by the total length, with the end elevations taken
    ''' from PipeElevationFeet(1) and (2). It is 0 with no segments, with level ends or with zero
    ''' length. Example: ends at 0 and 50 ft over 100 ft give 0.5, while a rise of 150 ft over 100
    ''' ft gives 1.5, which is clamped to 1.
    ''' </summary>
    Private Sub CalcSinePipe()
        If mvarNumLengthSegments = Nothing Then
            SinePipe = 0
        ElseIf PipeElevationFeet(1) <> PipeElevationFeet(2) And mvarLengthTotalFeet > Nothing Then
            SinePipe = (PipeElevationFeet(2) - PipeElevationFeet(1)) / mvarLengthTotalFeet
            If SinePipe < -1.0# Then SinePipe = -1.0#
            If SinePipe > 1.0# Then SinePipe = 1.0#
        Else
            SinePipe = 0
        End If
    End Sub

    Private Sub CalcPipeVolume(Optional ByRef ForceUpdate As Boolean = False)
        ' Volume uses the solver-reduced area, so it follows the solver geometry rather than the
        ' input geometry.
        Volume = Area(diaChangeEnum.diaSolverReduced) * LengthTotalFeet
    End Sub

    Friend Sub UpdateRangeSetForLinkedPipes()

        If EXE_Mode Then On Error Resume Next

        Dim i As Integer

        ' Only a pipe whose LinkData is -1 pushes updates. It then scans every pipe whose LinkData
        ' equals this pipe's number. A range name of "None" skips the scan.
        If LinkData <> -1 Then Exit Sub 'Just update pipes linked to this one
        If mvarPipeSizeRangeName = "None" Then Exit Sub
        For i = 1 To MaxPipeIndex
            With PipeObj(i)
                If .LinkData = mvarNumber Then
                    ' A linked pipe whose material, size and material type already fall within
                    ' this pipe's range set is left alone. Any other linked pipe is recopied from
                    ' this one.
                    If Not MSTInRangeSet(.Material, .Size, .MaterialType, mvarPipeSizeRangeName) Then
                        .CopyMeFromMST(Me, True)
                    End If
                End If
            End With
        Next
    End Sub

    Friend Sub UpdateOptimizedParams()

        If EXE_Mode Then On Error Resume Next

        ' Updates the solver input parameters as required
        ' Updates the size if necessary and the area
        ' or continuous IDs if necessary

        If Not IsAutomatedSizingUsedAny() Then Exit Sub

        ' For discrete or dependent sizing, the solver's continuous result is matched to a listed
        ' discrete size within ±0.1%. Example: a true diameter of 0.5 ft accepts solver IDs from
        ' 0.4995 to 0.5005 ft.
        If IsPipeDiscreteOrDependent Then
            Dim fac1 As Single = 1.001
            Dim fac2 As Single = 0.999

            Dim i As Integer
            Dim RangeFound As Boolean = False
            Dim numrange As Integer
            Dim rangename As String

            rangename = PipeSizeRangeName
            numrange = GetPipeSizeRangeNumber(rangename)
            PipeSizeRangeName = rangename

            If numrange > 0 Then                        ' found the set
                With PipeSizeRange(numrange)
                    ' Matching is tried only when the range's DiameterVariation is 0. Otherwise
                    ' RangeFound stays False and the size is reported as unavailable.
                    If .DiameterVariation = 0 Then
                        If .Geometry = 4 Then        ' make sure that width is always greater than ht
                            ' Width and height are swapped together with their discrete indices
                            ' and continuous values, so that width is at least height before
                            ' matching. This keeps a duct given as 2×3 from failing to match one
                            ' listed as 3×2.
                            If mvarSolverDuctWidthFeet < mvarSolverDuctHeightFeet Then
                                SwapSingle(mvarSolverDuctWidthFeet, mvarSolverDuctHeightFeet)
                                SwapIntegers(WidthNumDiscreteFromCont, HeightNumDiscreteFromCont)
                                SwapSingle(ContinuousWidthFt, ContinuousHeightFt)
                            End If
                        End If
                        ' Sizes are checked in list order and the first match wins. Round sizes
                        ' compare the diameter; geometry 4 sizes need width and height both inside
                        ' the band.
                        For i = 1 To .NumDiscreteSizes
                            If .Geometry <> 4 Then
                                If mvarSolverIDFeet >= .DiscreteSizeList(i).TrueDiameter * fac2 And mvarSolverIDFeet <= .DiscreteSizeList(i).TrueDiameter * fac1 Then
                                    SolverSize = .DiscreteSizeList(i).MSize
                                    SolverMaterialType = .DiscreteSizeList(i).MType
                                    CalcPipeArea(diaChangeEnum.diaSolver, False)
                                    UpdateHTWallThickness(diaChangeEnum.diaSolver)
                                    RangeFound = True
                                    Exit For
                                End If
                            ElseIf .Geometry = 4 Then
                                If mvarSolverDuctWidthFeet >= .DiscreteSizeList(i).TrueDuctWidth * fac2 And mvarSolverDuctWidthFeet <= .DiscreteSizeList(i).TrueDuctWidth * fac1 And
                                    mvarSolverDuctHeightFeet >= .DiscreteSizeList(i).TrueDuctHeight * fac2 And mvarSolverDuctHeightFeet <= .DiscreteSizeList(i).TrueDuctHeight * fac1 Then
                                    SolverSize = .DiscreteSizeList(i).MSize
                                    SolverMaterialType = .DiscreteSizeList(i).MType
                                    CalcPipeArea(diaChangeEnum.diaSolver, False)
                                    RangeFound = True
                                    Exit For
                                End If
                            End If
                        Next
                    End If
                End With

            End If
            ' Reached when the range is not found, DiameterVariation is not 0, or no size matches.
            ' Size and material type then both show the localized "Unavailable" text.
            If RangeFound = False Then
                SolverSize = LanguageObj.GetLangString(LangGroupEnum.langgroupJCT_STATUS, "Unavailable", "", "", "", "") 'Not found
                SolverMaterialType = LanguageObj.GetLangString(LangGroupEnum.langgroupJCT_STATUS, "Unavailable", "", "", "", "") 'Not found
            End If
        Else
            ' Without discrete sizing, the solver geometry equals the input geometry, and the size
            ' fields show the not-applicable text.
            mvarSolverIDFeet = mvarIDFeet
            mvarSolverAreaSqFt = mvarArea
            SolverSize = GetSpecialOutputTextNA()
            SolverMaterialType = GetSpecialOutputTextNA()
            mvarSolverDuctWidthFeet = mvarDuctWidthFeet
            mvarSolverDuctHeightFeet = mvarDuctHeightFeet
        End If

    End Sub
    Friend Sub AddConstraint(ByRef Name As String)
        If EXE_Mode Then On Error Resume Next
        ' Adds a constraint id to the constraint list
        If String.IsNullOrEmpty(Name) Then Exit Sub
        mvarNumConstraints = mvarNumConstraints + 1
        ReDim Preserve mvarConstraintName(mvarNumConstraints)
        mvarConstraintName(mvarNumConstraints) = Name.Trim
    End Sub

End Class
