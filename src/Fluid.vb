Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.ComponentModel
Imports System.Text
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports C1.Win.C1FlexGrid

Module FLUID

    Friend Declare Function StmCalc Lib "stmclc32.dll" Alias "_STMCALC@20" (ByRef i As Integer, ByRef j As Integer, ByRef k As Integer, ByRef L As Double, ByRef M As Double) As Double

    ''' <summary>
    ''' These values select the key prefixes in MixKey and are read back by SysPropFluidType: 0 is
    ''' "PX", 1 is "MP" and 2 is "MC". Keep both functions in step with these constants.
    ''' </summary>
    Friend Const CPFLUID_PURE As Integer = 0
    Friend Const CPFLUID_MIX_PARENT As Integer = 1
    Friend Const CPFLUID_MIX_CHILD As Integer = 2
    Friend Const RPFLUID_PURE As Integer = 0
    Friend Const RPFLUID_MIX_PARENT As Integer = 1
    Friend Const RPFLUID_MIX_CHILD As Integer = 2

    ''' <summary>
    ''' Each field comes from a 40-byte record, decoded as ASCII and trimmed. Empty synonyms are
    ''' stored as "-".
    ''' </summary>
    Public Structure ChempakDiskFluidInfo
        Dim Name As String
        Dim Formula As String
        Dim Synonym1 As String
        Dim Synonym2 As String
        Dim FluidStructure As String
    End Structure
    ''' <summary>
    ''' NumChempakFluids is 826 after a load and 0 when a data file cannot be opened. ChempakFluid
    ''' runs from 1 to NumChempakFluids, and element 0 is unused.
    ''' </summary>
    Friend NumChempakFluids As Integer
    Friend ChempakFluid() As ChempakDiskFluidInfo

    ' Used by the Search Menu item.
    Private CPConstantsFilename As String
    Private CPFluidInfoFilename As String

    Friend Enum allowphaseEnum
        allowphaseAny = 0 ' (Fluid can be liquid, vapor, or two-phase.)
        allowphaseLiquidOnly = 1 ' (Fluid must be liquid, if two-phase, use saturated liquid properties.)
        allowphaseVaporOnly = 2 ' ( Fluid must be vapor, if two-phase, use saturated vapor properties.)
    End Enum
    Friend Enum phaseEnum
        phaseSupercritical = -3
        phaseSuperheated = -2
        phaseSubcooled = -1
        phaseSaturatedLiquid = 0
        phaseSaturatedVapor = 1
        phaseSaturated = 2
    End Enum

    Friend Enum stmcalcPropEnum
        stmcalcPressure = 1
        stmcalcTemperature = 2
        stmcalcEnthalpy = 3
        stmcalcDensity = 4
        stmcalcSpecificVolume = 5
        stmcalcEntropy = 6
        stmcalcInternalEnergy = 7
        stmcalcQuality = 8
        stmcalcSaturatedLiquid = 9
        stmcalcSaturatedVapor = 10
        ''' <summary>
        ''' This shares the value 4 with stmcalcDensity, so the two cannot be told apart once held
        ''' as a number or tested in a Select Case.
        ''' </summary>
        stmcalcInputMax = 4
        ' The following values are not valid inputs but can be
        ' specified during output.
        stmcalcPhase = 11
        stmcalcThermalConductivity = 12
        stmcalcViscosity = 13
        stmcalcCp = 14
        stmcalcCv = 15
        stmcalcSonicVelocity = 16
        stmcalcGamma = 17
        stmcalcBulkModulus = 18
        ''' <summary>
        ''' This shares the value 18 with stmcalcBulkModulus, so the two cannot be told apart by
        ''' value.
        ''' </summary>
        stmcalcMax = 18
    End Enum

    ''' <summary>
    ''' Always returns False, because Solids is never set.
    ''' </summary>
    Friend Function SolidsExistInModel() As Boolean
        Dim Solids As Boolean = False
        SolidsExistInModel = Solids
    End Function

    ''' <summary>
    ''' An enum value without a case returns Nothing.
    ''' </summary>
    Friend Function GetEnthalpyModelText(ByVal ParamIndex As EnthalpyModelEnum) As String
        Select Case ParamIndex
            Case EnthalpyModelEnum.EnthalpyModelReference
                GetEnthalpyModelText = "Reference"
            Case EnthalpyModelEnum.EnthalpyModelGeneralized
                GetEnthalpyModelText = "Generalized"
            Case EnthalpyModelEnum.EnthalpyModelTable
                GetEnthalpyModelText = "Table"
            Case EnthalpyModelEnum.EnthalpyModelSteamTables
                GetEnthalpyModelText = "Steam Tables"
            Case EnthalpyModelEnum.EnthalpyModelChempak
                GetEnthalpyModelText = "AFT Chempak"
        End Select
    End Function


    ''' <summary>
    ''' Returns True exactly when some list item's key carries FluidIR. The first such item supplies
    ''' FluidAlias and the loop stops, so Count is only ever 0 or 1. When nothing matches, a message
    ''' is shown and FluidAlias is left unchanged.
    ''' </summary>
    Public Function IsFluidInChempakList(ByRef ListView1 As ListView, ByRef FluidIR As Long, Optional ByRef FluidAlias As String = "") As Boolean

        ' PURPOSE:

        ' Checks to make sure that a Fluid Mixture in a Chempak export file contains Fluid
        ' components that are available in AFT Arrow. If all of the components are available,
        ' this function returns a value of True. If any Fluid components in the mixture are
        ' not available, this function returns a value of True only if the mixture components
        ' are already in the model.

        ' PARAMETERS:

        ' ListView1 - a ListView control that contains the Fluids that can be imported.
        ' FluidIR - the internal representation of the Fluid ( e.g. 7100 for Isobutene).

        ' KEY VARIABLES:

        ' Count - the number of Fluid components in AFT Chempak that match FluidIR;
        ' must be one for the function to return True.
        ' iListView - the loop counter.

        ' RESTRICTIONS:

        ' None.

        If EXE_Mode Then On Error Resume Next

        Dim Count As Integer = 0 ' (Zero = no Fluid components in AFT Chempak match the mixture components.)
        Dim iListView As Integer
        Dim SearchResultsFrm As New SearchResultsForm()

        ' Determine whether the mixture contains Fluids that are all available in AFT Chempak.
        For iListView = 0 To ListView1.Items.Count - 1
            If SysPropGetIR(ListView1.Items(iListView).Tag) = FluidIR Then
                ' Save the Fluid's alias.
                FluidAlias = Trim(ListView1.Items(iListView).Text)
                Count += 1
                Exit For
            End If
        Next iListView

        ' If no error occurred in loading file, return a value of 1 (True).
        If Count > 0 Then
            IsFluidInChempakList = True
        Else
            ' If an error occurred, return a value of 0 ( False).
            Call ShowMessage("Unable to import the selected Chempak mixture file." & " One or more of the Chempak mixture components are unavailable in " & AFTAppName & ".", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
            IsFluidInChempakList = False
        End If

    End Function

    Friend Sub SetSolidInformationInPipes()

    End Sub


    ''' <summary>
    ''' Returns one property computed from two known ones by ASMEMod97.CalcASME97Props. The known
    ''' values must already be in the fixed units that GetAppUnitsForStmCalc names for their types.
    ''' </summary>
    Friend Function SteamCalcProp(ByRef KnownPropType1 As stmcalcPropEnum, ByRef KnownPropType2 As stmcalcPropEnum, ByRef FindPropType As stmcalcPropEnum, ByRef KnownProp1 As Double, ByRef KnownProp2 As Double, Optional ByRef ForceToPhase As Integer = -1, Optional ByRef IncludeSolids As Boolean = True, Optional ByRef FluidIndex As Object = 1) As Double

        ' PURPOSE:

        ' This function is intended to be the superset of all enthalpy,
        ' temperature, pressure, state and transport property calculations required in
        ' the rest of the program. At present, SteamCalcState only supports water, but
        ' it can be upgraded to support a wider variety of fluids if necessary.

        ' PARAMETERS:

        ' KnownPropType1 - specifies the identity of the Known 1 variable.
        ' KnownPropType2 - specifies the identity of the Known 2 variable; must differ from KnownPropType1.
        ' FindPropType - specifies identity of output variable.
        ' KnownProp1 - a value of KnownPropType1.
        ' KnownProp2 - a value of KnownPropType2.
        ' ForceToPhase - specifies that the output state must be either
        '   all-liquid or all-vapor.
        ' FluidIndex - specifies fluid index, 1=main fluid, 2=B-side mixture.
        ' IncludeSolids - if True ( default), mixture includes solids, if present.

        ' RESTRICTIONS:

        ' None.

        Dim StmCalcInputArray() As Integer
        Dim StmCalcOutputArray() As Double
        Dim ErrorCode As Integer
        Dim allowphase As FLUID.allowphaseEnum
        Dim KnownProp1InAppUnits As String
        Dim KnownProp2InAppUnits As String
        Dim KnownPropType1InAppUnits As Integer
        Dim KnownPropType2InAppUnits As Integer

        ReDim StmCalcInputArray(1)
        ReDim StmCalcOutputArray(1)

        ' Obtain the current application units for the property to be entered into
        ' spreadsheet.
        KnownProp1InAppUnits = GetAppUnitsForStmCalc(KnownPropType1)
        KnownProp2InAppUnits = GetAppUnitsForStmCalc(KnownPropType2)
        StmCalcInputArray(1) = CInteger(CStr(FindPropType), False)

        ' A value of -1 means no forcing. The phase then comes from SystemData.ChempakPhase:
        ' saturated liquid gives liquid-only and every other phase gives vapor-only, so this path
        ' never allows any phase. An explicit 0 or 1 forces liquid or vapor, and any other value,
        ' such as 2, allows any phase. Because phaseSubcooled is also -1, passing it behaves like
        ' the default.
        If ForceToPhase = -1 Then
            If SystemData.ChempakPhase = phaseEnum.phaseSaturatedLiquid Then  ' It's liquid.
                allowphase = allowphaseEnum.allowphaseLiquidOnly
            Else
                allowphase = allowphaseEnum.allowphaseVaporOnly
            End If
        ElseIf ForceToPhase = phaseEnum.phaseSaturatedLiquid Then
            allowphase = allowphaseEnum.allowphaseLiquidOnly
        ElseIf ForceToPhase = phaseEnum.phaseSaturatedVapor Then
            allowphase = allowphaseEnum.allowphaseVaporOnly
        Else
            allowphase = allowphaseEnum.allowphaseAny
        End If

        KnownPropType1InAppUnits = CInteger(CStr(KnownPropType1), False)
        KnownPropType2InAppUnits = CInteger(CStr(KnownPropType2), False)
        ' The type codes are wrapped in parentheses, so they are passed as copies and the callee
        ' cannot change the caller's variables even through ByRef parameters. Slot 1 of the input
        ' array names the wanted property and slot 1 of the output array receives its value; slot
        ' 0 of each is not used here.
        ASMEMod97.CalcASME97Props((KnownPropType1InAppUnits), KnownProp1, KnownProp1InAppUnits, (KnownPropType2InAppUnits), KnownProp2, KnownProp2InAppUnits, 1, StmCalcInputArray, StmCalcOutputArray, allowphase, ErrorCode)
        ' On a calculation error the result stays at 0 and only SolverError records the failure.
        ' Callers must check SolverError rather than trust a zero.
        If (ErrorCode <> 0) Then
            SolverError = SolverErrorEnum.STMCALC_ERROR
        Else
            SteamCalcProp = (StmCalcOutputArray(1))
        End If

    End Function

    ''' <summary>
    ''' These are fixed US customary units sent along with each value, regardless of the units shown
    ''' to the user. For example, 60 °F must be passed as 519.67 deg. R. Property types without a
    ''' case here, such as specific volume, entropy, quality or bulk modulus, return Nothing.
    ''' </summary>
    Friend Function GetAppUnitsForStmCalc(ByRef UnitType As stmcalcPropEnum) As String
        ' PURPOSE: This function gets the current application units for
        ' StmCalc.

        Select Case UnitType

            Case stmcalcPropEnum.stmcalcPressure
                GetAppUnitsForStmCalc = ("psia")

            Case stmcalcPropEnum.stmcalcTemperature
                GetAppUnitsForStmCalc = ("deg. R")

            Case stmcalcPropEnum.stmcalcEnthalpy
                GetAppUnitsForStmCalc = ("Btu/lbm")

            Case stmcalcPropEnum.stmcalcDensity
                GetAppUnitsForStmCalc = ("lbm/ft3")


            Case stmcalcPropEnum.stmcalcThermalConductivity
                GetAppUnitsForStmCalc = ("Btu/hr-ft-R")

            Case stmcalcPropEnum.stmcalcViscosity
                GetAppUnitsForStmCalc = ("lbm/s-ft")

            Case stmcalcPropEnum.stmcalcCp
                GetAppUnitsForStmCalc = ("Btu/lbm-R")

            Case stmcalcPropEnum.stmcalcCv
                GetAppUnitsForStmCalc = ("Btu/lbm-R")

            Case stmcalcPropEnum.stmcalcSonicVelocity
                GetAppUnitsForStmCalc = ("ft/sec")

            Case stmcalcPropEnum.stmcalcGamma
                GetAppUnitsForStmCalc = ("None")

            Case stmcalcPropEnum.stmcalcSaturatedLiquid, stmcalcPropEnum.stmcalcSaturatedVapor
                GetAppUnitsForStmCalc = ("None")

        End Select

    End Function

    ''' <summary>
    ''' Versions are read as "major.minor", one digit each, from characters 0 and 2. The major must
    ''' match exactly, whether the installed one is newer or older, and the installed minor must be
    ''' at least the required one. With "3.2" required, "3.4" passes, while "3.1" and "4.0" fail. A
    ''' two-digit major such as "10.2" is read as major 1.
    ''' </summary>
    Friend Function CheckChempakVersion(ByRef CPVerFilePath As String) As Boolean
        ' PURPOSE: This function checks the version of the Chempak database
        ' against the version supported by Arrow.

        Dim CPVer As String
        Dim Version1Installed, Version2Installed As Integer
        Dim Version1Required, Version2Required As Integer
        Dim ReturnBool As Boolean
        Dim MsgString As String

        CPVer = GetCPVersionFromFile(CPVerFilePath)

        If Not (String.IsNullOrEmpty(CPVer)) AndAlso CPVer.Length >= 1 Then
            Version1Installed = CInteger(CPVer.Substring(0, 1), False)
        End If

        If Not (String.IsNullOrEmpty(CPVer)) AndAlso CPVer.Length >= 3 Then
            Version2Installed = CInteger(CPVer.Substring(2, 1), False)
        Else
            Version2Installed = 0
        End If

        If Not (String.IsNullOrEmpty((ChempakVersionRequired))) AndAlso ChempakVersionRequired.Length >= 1 Then
            Version1Required = CInteger(ChempakVersionRequired.Substring(0, 1), False)
        End If

        If Not String.IsNullOrEmpty((ChempakVersionRequired)) AndAlso (ChempakVersionRequired.Length >= 3) Then
            Version2Required = CInteger(ChempakVersionRequired.Substring(2, 1), False)
        Else
            Version2Required = 0
        End If

        ' Check the major-version number.
        If Version1Installed <> Version1Required Then
            ReturnBool = False
        ElseIf Version2Installed < Version2Required Then

            ' Check the minor-version number.
            ReturnBool = False
        Else

            ' If version number is OK, return a value of True.
            ReturnBool = True
        End If

        ' If the version number is not supported, return a value of False.
        If (ReturnBool = False) Then

            ' GetCPVersionFromFile returns "0" when the version file cannot be read. So "0", or an
            ' empty first line, is reported as missing data files rather than as a wrong version.
            If CPVer = "0" Or String.IsNullOrEmpty(CPVer) Then
                MsgString = "Cannot find the Chempak data files. " _
                & "Please check the path listed for 'ChempakDataPath' in " _
                & "the 'control.aft' file and restart " & AFTAppName & "."
            Else
                MsgString = AFTAppName & " cannot work with the version of " _
                              & "Chempak database currently installed."
                MsgString = MsgString & vbCrLf & vbCrLf & "Required version: " _
                            & ChempakVersionRequired
                MsgString = MsgString & vbCrLf & "Installed version: " & CPVer
                ' Here the whole version strings are compared through CSingle. With "3.2" required
                ' and "4.0" installed, the installed database is the newer one, so the message
                ' asks for an update of the application rather than of the database.
                If CSingle(CPVer, False, False) > CSingle(ChempakVersionRequired, False, False) Then
                    MsgString = MsgString & vbCrLf & vbCrLf _
                                & "Please install an updated version of " _
                                & AFTAppName & "."
                Else
                    MsgString = MsgString & vbCrLf & vbCrLf _
                                & "Please install an updated version of " _
                                & "Chempak Property Database which " _
                                & "can be downloaded from AFT's website."
                End If

            End If

            ' Generate a message that reveals the version conflict.
            Call ShowMessage(MsgString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, 608, MessageBoxDefaultButton.Button1, Nothing)
        End If

        CheckChempakVersion = ReturnBool

    End Function

    ''' <summary>
    ''' Only the first line of the file is returned. Any exception, including a missing file or an
    ''' empty one, yields "0", which is the value CheckChempakVersion treats as missing data files.
    ''' </summary>
    Friend Function GetCPVersionFromFile(ByRef CPVerFilePath As String) As String

        ' PURPOSE: This function retrieves the Chempak Version Number from the file.

        ' PARAMETERS:
        ' CPVerFilePath - the path of the file that contains the version number.

        ' KEY VARIABLES:
        ' MsgString - the string value returned to the user, containing the file contents once the file has been opened.
        ' FileNum - the locally-defined number of the file that is to be opened.

        ' RESTRICTIONS: None.

        Dim FileNum As Integer
        Dim MsgString As String

        Try

            FileNum = FreeFile()
            FileOpen(FileNum, CPVerFilePath, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
            MsgString = LineInput(FileNum)
            FileClose(FileNum)
            GetCPVersionFromFile = MsgString

        Catch ex As Exception
            ' Handle the error here.
            If (FileNum > 0) Then
                ' If command failed before it could close the file, close it now.
                FileClose(FileNum)

            End If
            GetCPVersionFromFile = "0"

        End Try

    End Function


    Friend Function FluidMixturesExistInModel() As Boolean

        ' PURPOSE: Returns a True/False value depending on whether the model
        ' uses any Fluid mixtures.

        ' KEY VARIABLES:
        ' MixEnabled - specifies if the model uses Fluid mixtures.
        ' iFluid - the looping variable.

        ' RESTRICTIONS: This function only works if the model uses the Steam Tables
        ' or Chempak Fluid data source.

        Dim MixEnabled As Boolean
        Dim iFluid As Integer

        MixEnabled = False

        ' For data sources other than these two, the result is False without looking at any fluid.
        ' Otherwise it is True as soon as one project fluid has mixture components.
        If (SystemData.DatabaseSource <> DatabaseEnum.datasourceChempak) And (SystemData.DatabaseSource <> DatabaseEnum.datasourceSteamTables) Then
            Exit Function
        End If

        For iFluid = 1 To SystemData.NumberOfProjectFluids
            With SystemData.ProjectFluid(iFluid)
                If .CPNumFluidsInMixture > 0 Then
                    MixEnabled = True
                    Exit For
                End If
            End With
        Next iFluid

        FluidMixturesExistInModel = MixEnabled

    End Function

    ''' <summary>
    ''' Zero means not found. The pipe's own fluid index is tried first only when PipeIndex is above
    ''' 0 and properties are equilibrium, in either settling-slurry mode or with a user-supplied
    ''' viscosity table. When several entries share a name and type, the pipe's entry therefore wins
    ''' over the first one in the list.
    ''' </summary>
    Friend Function FindProjectFluidIndex(ByRef LocalUDT As COMPDATA.SystemProperties, ByRef FluidName As String, ByRef FluidType As Integer, Optional ByRef PipeIndex As Integer = 0) As Integer

        ' PURPOSE: Finds index of a Fluid in Fluid array in the COMPDATA.SystemData UDT.
        ' Returns zero if Fluid is not found.

        ' PARAMETERS:

        ' LocalUDT - the structure in which the Fluids are found.
        ' FluidName - the name of the Fluid to be found.
        ' FluidType - if Fluid is a pure component or a mixture.

        ' KEY VARIABLES:

        ' iFluid - loop variable that retrieves information for each individual Fluid to see
        ' if it matches FluidName or FluidPipeRef.

        ' RESTRICTIONS: Fluid can only search SysPropLocal, found before we have to compare
        ' BSysPropLocal, to SysPropLocal.

        If EXE_Mode Then On Error Resume Next

        Dim iFluid As Integer
        Dim FluidIndex As Integer

        FindProjectFluidIndex = 0 ' (Value of 0 indicates Fluid was not found.)

        If IsSettlingSlurryMode And (LocalUDT.VariableProperties = VariablePropertiesEnum.EQUIL_FLUID_PROPS) Then
            If PipeIndex > 0 Then
                ' Check for matched fluid name at index of pipe object.
                FluidIndex = PipeObj(PipeIndex).FluidIndex
                If (FluidName = LocalUDT.ProjectFluid(FluidIndex).FluidName) And (FluidType = LocalUDT.ProjectFluid(FluidIndex).FluidType) Then
                    FindProjectFluidIndex = FluidIndex
                    Exit Function
                End If
            End If
        End If

        If (PipeIndex > 0) And (LocalUDT.VariableProperties = VariablePropertiesEnum.EQUIL_FLUID_PROPS) Then
            If PipeObj(PipeIndex).ViscosityData.ViscosityModel = ViscosityModelEnum.viscmodelUserSuppliedTable Then
                ' Check for matched Fluid name at index of pipe object.
                FluidIndex = PipeObj(PipeIndex).FluidIndex
                If (FluidName = LocalUDT.ProjectFluid(FluidIndex).FluidName) And (FluidType = LocalUDT.ProjectFluid(FluidIndex).FluidType) Then
                    FindProjectFluidIndex = FluidIndex
                    Exit Function
                End If
            End If
        End If

        ' Loop through each Fluid until we find a match.
        For iFluid = 1 To LocalUDT.NumberOfProjectFluids
            With LocalUDT.ProjectFluid(iFluid)
                ' The fallback returns the lowest index, counting from 1, whose name and type both
                ' match.
                If (FluidName = .FluidName) And (FluidType = .FluidType) Then
                    FindProjectFluidIndex = iFluid
                    Exit Function
                End If
            End With
        Next iFluid

        ' Return the index where Fluid was found or zero if the Fluid was not found.

    End Function

    Friend Function IsFluidAllDefined() As Boolean

        ' PURPOSE:

        ' Checks to make sure that all parameters required for the model to execute
        ' have been defined. If not all parameters have been defined, this function
        ' returns a value of False. If all parameters have been defined, this
        ' function returns a value of True.

        ' PARAMETERS:

        ' None.

        ' KEY VARIABLES:

        ' Continuing - If parameters are undefined, this variable is set to false, otherwise it
        ' remains True.

        ' RESTRICTIONS:

        ' None.

        Dim Continuing As Boolean

        Continuing = True

        IsFluidAllDefined = False

        ' Skip the checks if no model has been defined.
        If SystemData.ProjectFluid IsNot Nothing Then
            ' Length must exceed 1 because element 0 is not a fluid and fluid 1 is the first real
            ' one. If ProjectFluid is Nothing, none of these checks run and the result is True. A
            ' gravity of exactly 0 passes.
            If SystemData.ProjectFluid.Length > 1 Then
                ' If a model exists, check to make sure that the Fluid is defined.
                If (EmptyString(SystemData.ProjectFluid(1).FluidName) = True) Then
                    Continuing = False
                End If
            Else
                Continuing = False
            End If

            ' Check to make sure that the ambient pressure units are defined.
            If Not (UnitsExist(SystemData.AmbientPressureUnits)) Then
                Continuing = False
            End If

            ' Check to make sure that gravitational acceleration has been specified
            ' correctly.
            If SystemData.Gravity < 0 Then
                Continuing = False
            End If

            ' Check to make sure that standard pressure units have been defined.
            If Not (UnitsExist(SystemData.STPPressureUnits)) Then
                Continuing = False
            End If

            ' Check to make sure that standard temperature units have been defined.
            If Not (UnitsExist(SystemData.STPTemperatureUnits)) Then
                Continuing = False
            End If
        End If

        ' If all Fluid info is defined, return a value of True. Otherwise, return a
        ' value of False.
        IsFluidAllDefined = Continuing
    End Function

    ''' <summary>
    ''' Only two mixture-child fluids are ever compared. If either one is another type the result is
    ''' True, even for two identical pure fluids. Components are compared by position, so the same
    ''' components in a different order count as different, and fractions must be exactly equal.
    ''' </summary>
    Friend Function IsMixtureDifferent(ByRef Fluid1 As CFluid, ByRef Fluid2 As CFluid) As Boolean

        ' PURPOSE:

        ' Returns a value of True if the mixtures in the two fluids are not the same,
        ' or if one or both of the fluids is not a mixture. Returns False if the
        ' fluids are a mixture, and all of the mixture components match.

        ' PARAMETERS:

        ' Fluid1 - the first fluid to be compared.
        ' Fluid2 - the second fluid to be compared.

        ' KEY VARIABLES:

        ' iFluid - the loop counter.

        ' RESTRICTIONS:

        ' None.

        If EXE_Mode Then On Error Resume Next

        Dim iFluid As Integer
        Dim NotEQ As Boolean

        ' See if the first Fluid is not a mixture.
        NotEQ = False

        If (Fluid1.FluidType <> FluidEnum.fluidMixtureChild) Or (Fluid2.FluidType <> FluidEnum.fluidMixtureChild) Then
            NotEQ = True

            ' See if number of mixtures is different.
        ElseIf Fluid1.CPNumFluidsInMixture <> Fluid2.CPNumFluidsInMixture Then
            NotEQ = True
        Else
            For iFluid = 1 To Fluid1.CPNumFluidsInMixture
                ' See if the Fluid names match each other.
                If Fluid1.CPMixture(iFluid).Fluidname <> Fluid2.CPMixture(iFluid).Fluidname Then
                    NotEQ = True
                    Exit For
                End If

                ' See if the Fluid mixture fractions match each other.
                If Fluid1.CPMixture(iFluid).MixtureFraction <> Fluid2.CPMixture(iFluid).MixtureFraction Then
                    NotEQ = True
                    Exit For
                End If
            Next iFluid
        End If

        ' Return the value of the statement "mixtures are equivalent"
        IsMixtureDifferent = NotEQ

    End Function


    Friend Sub RemoveUnusedProjectFluids()

    End Sub

    Friend Function IsFluidUsedInOtherPipes(ByRef FluidName As String, ByRef FluidType As Integer, Optional ByRef PipeNumber As Integer = 0) As Boolean

    End Function

    Friend Sub LoadChempakFluidsFromDisk()

        ' PURPOSE: This loads all the Chempak fluid names into an array for searching

        ' KEY VARIABLES: FluidNames() array that holds all the names split into Fluid, synonim,  and structure
        ' NumChempakFluids - number of Chempak fluids to load.  If the binding file changes this constant will need to be changed.
        ' FluidNum - Iterator

        Dim CPConstantsFileNum As Integer
        Dim CPFluidInfoFileNum As Integer
        Dim FluidNum As Integer
        Dim CPFluidInfoFilePos As Long
        Dim CPConstantsFilePos As Long
        Dim CPFluidFlag As Short
        ' The 40-byte buffers match the record length given to FileOpen for the info file. Because
        ' the array arguments are False, FileGet reads exactly 40 bytes into each buffer with no
        ' length header.
        Dim tempName As Byte() = New Byte((40) - 1) {}
        Dim tempsyn1 As Byte() = New Byte((40) - 1) {}
        Dim tempFormula As Byte() = New Byte((40) - 1) {}
        Dim tempStructure As Byte() = New Byte((40) - 1) {}
        Dim tempSynonim1 As Byte() = New Byte((40) - 1) {}
        Dim tempSynonim2 As Byte() = New Byte((40) - 1) {}
        Dim Msg As String

        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        CPConstantsFilename = PathObj(eDataPathID.PathChempak).CurrentPath & "\" & "CP0.DTR".Trim()
        CPFluidInfoFilename = PathObj(eDataPathID.PathChempak).CurrentPath & "\" & "CP18.DTR".Trim()

        If GeneralDebugFlag = gendebugEnum.gendebugCPLoad Then WriteDebugLineToFile("In LoadChempakFluidsFromDisk", 0, "", 1, 0, False)
        If GeneralDebugFlag = gendebugEnum.gendebugCPLoad Then WriteDebugLineToFile("CPFluidInfoFilename = " & CPFluidInfoFilename, 0, "", 1, 0, False)

        ' The fluid constant file cannot be bound to the internal binding reference, so the
        ' number of fluids is set to the number of fluids in the Chempak database.

        NumChempakFluids = 826
        ReDim ChempakFluid(NumChempakFluids)

        ' Load this information into an array called ChempakFluid, defined in Fluid.bas.
        If (GeneralDebugFlag = gendebugEnum.gendebugCPLoad) Then WriteDebugLineToFile("Opening CPFluidInfoFilename = " & CPFluidInfoFilename, 0, "", 1, 0, False)
        On Error Resume Next
        CPFluidInfoFileNum = FreeFile()
        FileOpen(CPFluidInfoFileNum, CPFluidInfoFilename, OpenMode.Random, , , 40)
        If Err.Number > 0 Then ' Cannot open the file.
            Msg = "Cannot find Chempak data file " & CPFluidInfoFilename & _
            ". Chempak fluids cannot be loaded."
            Cursor.Current = System.Windows.Forms.Cursors.Default
            Call ShowMessage(Msg, MessageBoxButtons.OK, MessageBoxIcon.Error, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
            NumChempakFluids = 0
            Exit Sub
        End If

        If (GeneralDebugFlag = gendebugEnum.gendebugCPLoad) Then WriteDebugLineToFile("Opening CPConstantsFilename = " & CPConstantsFilename, 0, "", 1, 0, False)
        CPConstantsFileNum = FreeFile()
        FileOpen(CPConstantsFileNum, CPConstantsFilename, OpenMode.Random, , , 2)
        If Err.Number > 0 Then ' Cannot open the file.
            Msg = "Cannot find Chempak data file " & CPConstantsFilename & _
            ". Chempak fluids cannot be loaded."
            FileClose(CPFluidInfoFileNum)
            Cursor.Current = System.Windows.Forms.Cursors.Default
            Call ShowMessage(Msg, MessageBoxButtons.OK, MessageBoxIcon.Error, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
            NumChempakFluids = 0
            Exit Sub
        End If

        For FluidNum = 1 To NumChempakFluids

            ' Record numbers are 1-based. Each fluid owns five consecutive 40-byte records in the
            ' info file: formula, name, synonym 1, synonym 2 and structure, in that order. It also
            ' owns six 2-byte records in the constants file. For fluid 3 the info records are 11
            ' to 15, and the flag comes from constants record 6*2+5 = 17, the fifth of that
            ' fluid's six.
            CPFluidInfoFilePos = (5 * (FluidNum - 1))
            CPConstantsFilePos = (6 * (FluidNum - 1))
            FileGet(CPConstantsFileNum, CPFluidFlag, CPConstantsFilePos + 5)

            ' Only fluids whose flag reads 1 are filled in. Every other slot keeps Nothing in all
            ' five fields, including the synonyms, because the "-" replacement happens only inside
            ' this branch.
            If (CPFluidFlag = 1) Then
                ' Store the information in the UDT.
                FileGet(CPFluidInfoFileNum, tempFormula, CPFluidInfoFilePos + 1, False, False)
                FileGet(CPFluidInfoFileNum, tempName, CPFluidInfoFilePos + 2, False, False)
                FileGet(CPFluidInfoFileNum, tempsyn1, CPFluidInfoFilePos + 3, False, False)
                FileGet(CPFluidInfoFileNum, tempSynonim2, CPFluidInfoFilePos + 4, False, False)
                FileGet(CPFluidInfoFileNum, tempStructure, CPFluidInfoFilePos + 5, False, False)

                ChempakFluid(FluidNum).Formula = System.Text.Encoding.ASCII.GetString(tempFormula).Trim()
                ChempakFluid(FluidNum).Name = System.Text.Encoding.ASCII.GetString(tempName).Trim()
                ChempakFluid(FluidNum).Synonym1 = System.Text.Encoding.ASCII.GetString(tempsyn1).Trim()
                ChempakFluid(FluidNum).Synonym2 = System.Text.Encoding.ASCII.GetString(tempSynonim2).Trim()
                ChempakFluid(FluidNum).FluidStructure = System.Text.Encoding.ASCII.GetString(tempStructure).Trim()

                ' Change Water to Steam for Arrow
                If (ChempakFluid(FluidNum).Name = "water") Then
                    If (GeneralDebugFlag = gendebugEnum.gendebugCPLoad) Then WriteDebugLineToFile("Changing name to steam for Arrow", 0, "", 1, 0, False)
                    ChempakFluid(FluidNum).Name = "steam"
                End If

                ' Synonyms should not be null so change them to - in order to be viewed in the pipe editing dialog
                If String.IsNullOrEmpty((ChempakFluid(FluidNum).Synonym1)) Then
                    ChempakFluid(FluidNum).Synonym1 = "-"
                End If

                If String.IsNullOrEmpty((ChempakFluid(FluidNum).Synonym2)) Then
                    ChempakFluid(FluidNum).Synonym2 = "-"
                End If

            End If

        Next FluidNum

        If (GeneralDebugFlag = gendebugEnum.gendebugCPLoad) Then WriteDebugLineToFile("Closing files", 0, "", 1, 0, False)
        FileClose(CPFluidInfoFileNum)
        FileClose(CPConstantsFileNum)
        Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub
    ''' <summary>
    ''' A key is a two-letter type prefix plus a four-digit mixture number, six characters in all,
    ''' and callers append the IR after it. MixKey(CPFLUID_MIX_CHILD, 12) gives "MC0012", and with
    ''' IR 7100 the full key is "MC00127100". Pure fluids use "PXXXXX". A mixture number above 9999
    ''' prints five digits and shifts every later field, so SysPropGetIR and SysPropGetMixNum would
    ''' read the wrong characters. An unlisted AType returns Nothing.
    ''' </summary>
    Friend Function MixKey(ByVal AType As Integer, ByVal MixNum As Integer) As String

        ' PURPOSE: Returns the search and select key.

        ' PARAMETERS:

        ' AType - mixed fluid.

        Select Case AType
            Case FLUID.CPFLUID_PURE

                ' Pure Fluid.
                MixKey = "PX" & New String("X"c, 4)
            Case FLUID.CPFLUID_MIX_PARENT

                ' Mixed Parent fluid.
                MixKey = "MP" & MixNum.ToString("0000")
            Case FLUID.CPFLUID_MIX_CHILD

                ' Mixed Child fluid.
                MixKey = "MC" & MixNum.ToString("0000")
        End Select
    End Function

    ''' <summary>
    ''' A key shorter than two characters makes Substring throw. An unrecognised prefix leaves the
    ''' result at 0, which equals CPFLUID_PURE, so unknown keys read as pure fluids.
    ''' </summary>
    Friend Function SysPropFluidType(ByVal KeyString As String) As Integer

        ' PURPOSE: Returns FluidType variable from SysProp from a KeyString.

        ' PARAMETERS:

        ' KeyString - FluidType, MixNum, IR.

        Select Case KeyString.Substring(0, 2)
            Case "PX"
                SysPropFluidType = FLUID.CPFLUID_PURE
            Case "MP"
                SysPropFluidType = FLUID.CPFLUID_MIX_PARENT
            Case "MC"
                SysPropFluidType = FLUID.CPFLUID_MIX_CHILD
        End Select

    End Function

    ''' <summary>
    ''' Everything from character 6 on is the IR, so "PXXXXX7100" gives 7100. A key of six
    ''' characters or fewer, or Nothing, returns 0, which means a FluidIR of 0 matches every short
    ''' or empty tag.
    ''' </summary>
    Friend Function SysPropGetIR(ByVal KeyString As String) As Long

        ' PURPOSE: Returns IR variable from SysProp from a KeyString.

        ' PARAMETERS:

        ' KeyString - FluidType, MixNum, IR.

        ' KEY VARIABLES:

        ' IR - the internal representation for the Fluid (to be returned).

        ' RESTRICTIONS:

        ' None.

        If Not (String.IsNullOrEmpty(KeyString)) AndAlso KeyString.Length > 6 Then
            SysPropGetIR = CLong(KeyString.Substring(6), False)
        Else
            SysPropGetIR = CLng(0)
        End If

    End Function

    ''' <summary>
    ''' Reads characters 2 to 5 as the mixture number, so "MC00127100" gives 12. In a pure key those
    ''' characters are "XXXX", which CType cannot convert to Integer, so call this only on mixture
    ''' keys.
    ''' </summary>
    Friend Function SysPropGetMixNum(ByVal KeyString As String) As Integer

        ' PURPOSE: Returns MixNum variable from SysProp from a KeyString.

        ' PARAMETERS:

        ' KeyString - FluidType, MixNum, IR.

        ' KEY VARIABLES:

        ' MixNum - the mixture number, to be returned.

        ' RESTRICTIONS:

        ' None.

        If Not (String.IsNullOrEmpty(KeyString)) AndAlso KeyString.Length >= 6 Then
            SysPropGetMixNum = CType(KeyString.Substring(2, 4), Integer)
        Else
            SysPropGetMixNum = 0
        End If

    End Function

    ''' <summary>
    ''' Returns FullFluidName unchanged when nothing matches. Pure fluids (CPMixtureNumber = 0)
    ''' match on their own name. Mixtures match only on their component names, never on the
    ''' mixture's own name. The first match wins.
    ''' </summary>
    Friend Function GetFluidAlias(ByRef FullFluidName As String) As String

        ' PURPOSE: finds a the fluid alias based on the full name of the
        ' Fluid.

        ' PARAMETERS:

        ' FullFluidName - the full name of the Fluid to be searched for.

        ' KEY VARIABLES:

        ' iFluid - loop variable that retrieves information for each individual Fluid to see
        ' if it matches FullFluidName.
        ' iFluidComponent - loop variable for Fluid mixtures.
        ' FluidAlias - the alias for the Fluid (returned by the function).

        ' RESTRICTIONS:

        ' None.

        Dim iFluid As Integer
        Dim iFluidComponent As Integer
        Dim FluidAlias As String

        FluidAlias = FullFluidName

        ' Loop through each Fluid until we find a match.
        For iFluid = 1 To SystemData.NumberOfProjectFluids
            With SystemData.ProjectFluid(iFluid)

                If (.CPMixtureNumber = 0) Then
                    If (FullFluidName = .FluidName) Then
                        FluidAlias = .FluidNameAlias
                        Exit For
                    End If
                Else
                    For iFluidComponent = 1 To .CPNumFluidsInMixture
                        If (FullFluidName = .CPMixture(iFluidComponent).Fluidname) Then
                            FluidAlias = .CPMixture(iFluidComponent).FluidNameAlias
                            ' The jump leaves both loops at once. Exit For here would leave only
                            ' the component loop, and the search would go on to the next fluid.
                            GoTo ErrorExit
                        End If
                    Next iFluidComponent
                End If
            End With
        Next iFluid

ErrorExit:
        GetFluidAlias = FluidAlias

    End Function

    ''' <summary>
    ''' Removal moves the last fluid into the freed slot, so list order is not kept and the moved
    ''' fluid's index changes from NumberOfProjectFluids to iFluid. At most one entry is removed per
    ''' call. With a non-zero RemoveIndex, only the entry at that index can match.
    ''' </summary>
    Private Sub RemoveFluidFromProject(ByRef LocalFluidName As String, ByRef LocalFluidtype As Integer, Optional ByRef RemoveIndex As Integer = 0)

        ' PURPOSE: Removes Fluid, its mixture, if necessary, and all the Fluid
        ' associate with the Fluid from the array of Fluids in the the COMPDATA.SystemData.ProjectFluid
        ' UDT.

        ' PARAMETERS:

        ' LocalFluidName - Fluid name for Fluids with mixtures
        ' LocalFluidtype - the type of the Fluid to be removed.
        ' RemoveIndex - either zero or rename index, ignored if zero.

        ' KEY VARIABLES:

        ' iFluid - loop variable that retrieves information for each individual Fluid.
        ' iPipe - loop variable used when updating the Fluid index of pipes.

        ' RESTRICTIONS:

        ' Can only remove Fluid fluids.

        Dim iFluid As Integer
        Dim iFluidComponent As Integer
        Dim iPipe As Integer

        ' Loop through each Fluid until we find a match.
        For iFluid = 1 To SystemData.NumberOfProjectFluids
            With SystemData.ProjectFluid(iFluid)

                If (.FluidName = LocalFluidName) And (.FluidType = LocalFluidtype) And ((RemoveIndex = 0) Or (RemoveIndex = iFluid)) Then

                    ' If Fluid number being removed is not last Fluid, move last Fluid
                    ' into location of Fluid being removed.
                    If (iFluid < SystemData.NumberOfProjectFluids) Then
                        SystemData.ProjectFluid(iFluid) = SystemData.ProjectFluid(SystemData.NumberOfProjectFluids)
                    End If

                    ' This must run before the count is decremented, because pipes are repointed
                    ' by comparing against the old last index. Pipe indices are updated only in
                    ' settling-slurry mode with a non-zero RemoveIndex.
                    If IsSettlingSlurryMode And (RemoveIndex > 0) Then
                        For iPipe = 1 To MaxPipeIndex
                            If PipeObj(iPipe).FluidIndex = SystemData.NumberOfProjectFluids Then PipeObj(iPipe).FluidIndex = iFluid
                        Next iPipe
                    End If

                    ' Remove last Fluid.
                    SystemData.ProjectFluid(SystemData.NumberOfProjectFluids) = Nothing
                    SystemData.NumberOfProjectFluids = SystemData.NumberOfProjectFluids - 1
                    ' ReDim Preserve keeps elements 0 to the new count. Element 0 is never used as
                    ' a fluid.
                    ReDim Preserve SystemData.ProjectFluid(SystemData.NumberOfProjectFluids)

                    Exit For
                End If
            End With
        Next iFluid

    End Sub

    ''' <summary>
    ''' An unlisted variable or text type returns Nothing. Both viscosity entries give the same
    ''' short text.
    ''' </summary>
    Friend Function FluidIndVarText(ByRef VarType_Renamed As Integer, Optional ByRef UpperCase As Boolean = True, Optional ByRef textType As Integer = VariableTextEnum.longtext) As String

        ' PURPOSE: Returns the text for an independent variable of a fluid.

        ' PARAMETERS:

        ' VarType_Renamed - the independent variable.

        Select Case textType
            Case VariableTextEnum.longtext
                Select Case VarType_Renamed
                    Case FluidIndepVarEnum.fluidIndVarDensity
                        If UpperCase Then
                            FluidIndVarText = "Temperature"
                        Else
                            FluidIndVarText = "temperature"
                        End If
                    Case FluidIndepVarEnum.fluidIndVarViscosity
                        If UpperCase Then
                            FluidIndVarText = "Solids Concentration (Newtonian)"
                        Else
                            FluidIndVarText = "solids concentration (Newtonian)"
                        End If
                    Case FluidIndepVarEnum.fluidIndVarBinghamViscosity
                        If UpperCase Then
                            FluidIndVarText = "Solids Concentration (Bingham Plastic)"
                        Else
                            FluidIndVarText = "solids concentration (Bingham Plastic)"
                        End If
                End Select
            Case VariableTextEnum.shorttext
                Select Case VarType_Renamed
                    Case FluidIndepVarEnum.fluidIndVarDensity
                        If UpperCase Then
                            FluidIndVarText = "T"
                        Else
                            FluidIndVarText = "t"
                        End If
                    Case FluidIndepVarEnum.fluidIndVarViscosity
                        If UpperCase Then
                            FluidIndVarText = "Solids"
                        Else
                            FluidIndVarText = "solids"
                        End If
                    Case FluidIndepVarEnum.fluidIndVarBinghamViscosity
                        If UpperCase Then
                            FluidIndVarText = "Solids"
                        Else
                            FluidIndVarText = "solids"
                        End If
                End Select
        End Select
    End Function


    ''' <summary>
    ''' "K" (bulk modulus) and "k" (thermal conductivity) differ only in case, so short forms must
    ''' be compared case-sensitively. Density and SMT density share one label. An unlisted index
    ''' returns Nothing.
    ''' </summary>
    Friend Function GetFluidPropertyText(ByRef propIndex As Integer, Optional ByRef ShortForm As Boolean = False) As String

        ' PURPOSE: Returns text for queried property.

        ' PARAMETERS:

        ' propIndex - index of property.

        Select Case True
            Case ShortForm = False
                Select Case propIndex
                    Case FluidPropEnum.fluidPropertyDensity, FluidPropEnum.fluidPropertySMTDensity
                        GetFluidPropertyText = "Density"
                    Case FluidPropEnum.fluidPropertyViscosity
                        GetFluidPropertyText = "Viscosity"
                    Case FluidPropEnum.fluidPropertySpecificHeat
                        GetFluidPropertyText = "Specific Heat"
                    Case FluidPropEnum.fluidPropertyThermalConductivity
                        GetFluidPropertyText = "Thermal Conductivity"
                    Case FluidPropEnum.fluidPropertyVaporPressure
                        GetFluidPropertyText = "Vapor Pressure"
                    Case FluidPropEnum.fluidPropertyBulkModulus
                        GetFluidPropertyText = "Bulk Modulus of Elasticity"
                    Case FluidPropEnum.fluidPropertyRigidityCoefficient
                        GetFluidPropertyText = "Rigidity Coefficient"
                    Case FluidPropEnum.fluidPropertyYieldStress
                        GetFluidPropertyText = "Yield Stress"
                    Case FluidPropEnum.fluidPropertyEnthalpy
                        GetFluidPropertyText = "Enthalpy"
                End Select
            Case ShortForm = True
                Select Case propIndex
                    Case FluidPropEnum.fluidPropertyDensity, FluidPropEnum.fluidPropertySMTDensity
                        GetFluidPropertyText = "Rho"
                    Case FluidPropEnum.fluidPropertyViscosity
                        GetFluidPropertyText = "Mu"
                    Case FluidPropEnum.fluidPropertySpecificHeat
                        GetFluidPropertyText = "Cp"
                    Case FluidPropEnum.fluidPropertyThermalConductivity
                        GetFluidPropertyText = "k"
                    Case FluidPropEnum.fluidPropertyVaporPressure
                        GetFluidPropertyText = "Pv"
                    Case FluidPropEnum.fluidPropertyBulkModulus
                        GetFluidPropertyText = "K"
                    Case FluidPropEnum.fluidPropertyRigidityCoefficient
                        GetFluidPropertyText = "Rig. Coef."
                    Case FluidPropEnum.fluidPropertyYieldStress
                        GetFluidPropertyText = "Yld Stress"
                    Case FluidPropEnum.fluidPropertyEnthalpy
                        GetFluidPropertyText = "h"
                End Select
        End Select
    End Function

    Friend Function GetInternalConvectionModelText(ByRef Index As Object) As String

        ' PURPOSE: Returns text for queried internal convection model.

        ' PARAMETERS:

        ' Index - index of the convection model.

        Select Case NearInteger(Index, True)
            Case InternalConvectionEnum.IntConvectionDittusBoelter
                GetInternalConvectionModelText = "Dittus-Boelter"
            Case InternalConvectionEnum.IntConvectionGnielinski
                GetInternalConvectionModelText = "Gnielinski"
            ' Any unlisted index yields the Gnielinski text, so an unknown index cannot be told
            ' apart from Gnielinski by its text.
            Case Else
                ' Default.
                GetInternalConvectionModelText = "Gnielinski"
        End Select
    End Function

    Friend Function GetExternalConvectionModelText(ByRef Index As Object) As String

        ' PURPOSE: Returns text for queried external convection model.

        ' PARAMETERS:

        ' Index - index of the convection model.

        Select Case NearInteger(Index, True)
            Case ExternalConvectionEnum.ExtConvectionForced
                GetExternalConvectionModelText = "Forced (Churchill-Bernstein)"
            Case ExternalConvectionEnum.ExtConvectionNatHorizontal
                GetExternalConvectionModelText = "Free-Horizontal (Churchill-Chu)"
            Case ExternalConvectionEnum.ExtConvectionNatVertical
                GetExternalConvectionModelText = "Free-Vertical (Churchill-Chu)"
            ' Any unlisted index yields the forced-convection text, so an unknown index cannot be
            ' told apart from forced convection by its text.
            Case Else
                ' Default.
                GetExternalConvectionModelText = "Forced (Churchill-Bernstein)"
        End Select

    End Function

    ''' <summary>
    ''' When no text matches exactly, the result is the Gnielinski index, whereas
    ''' GetExternalConvectionModelIndex returns -1. Callers must test the two differently.
    ''' </summary>
    Friend Function GetInternalConvectionModelIndex(ByRef modelText As String) As Integer
        Dim i As Integer
        Dim TestText As String

        GetInternalConvectionModelIndex = InternalConvectionEnum.IntConvectionGnielinski

        For i = InternalConvectionEnum.IntConvectionDittusBoelter To InternalConvectionEnum.IntConvectionGnielinski
            TestText = GetInternalConvectionModelText(i)
            If (TestText = modelText) Then
                GetInternalConvectionModelIndex = i
                Exit For
            End If
        Next i
    End Function

    ''' <summary>
    ''' Returns -1 when the text matches no model exactly.
    ''' </summary>
    Friend Function GetExternalConvectionModelIndex(ByRef modelText As String) As Integer
        Dim i As Integer
        Dim TestText As String

        GetExternalConvectionModelIndex = -1

        For i = ExternalConvectionEnum.ExtConvectionForced To ExternalConvectionEnum.ExtConvectionNatVertical
            TestText = GetExternalConvectionModelText(i)
            If (TestText = modelText) Then
                GetExternalConvectionModelIndex = i
                Exit For
            End If
        Next i
    End Function

    Friend Function GetInternalConvectionComboString() As String
        Dim iBound_Upper As Integer
        Const iBound_Lower As Integer = 0

        ' This routine is for BRANCH data.

        Dim i As Integer
        Dim iThing As Integer
        Dim iBound As Integer
        Dim Asc_Text() As String
        Dim cText As String
        Dim bFirst As Boolean

        ' This counts the values in the enum range as last minus first plus 1.
        For i = InternalConvectionEnum.IntConvectionDittusBoelter To InternalConvectionEnum.IntConvectionGnielinski
            iBound_Upper = iBound_Upper + 1
        Next i

        ReDim Asc_Text(iBound_Upper - iBound_Lower - 1)
        cText = "|"

        For iThing = InternalConvectionEnum.IntConvectionDittusBoelter To InternalConvectionEnum.IntConvectionGnielinski
            ' The array is indexed by enum value and sized to the count of values, so the enum
            ' values must start at 0 and run without gaps.
            Asc_Text(iThing) = GetInternalConvectionModelText(iThing)
        Next iThing

        ' iThing is a dummy variable used to sort only part of the array.

        iBound = iBound_Upper
        iThing = iBound_Upper - 1
        Call Sort_String_Array(Asc_Text, iThing)

        GetInternalConvectionComboString = ""

        bFirst = True
        ' Entries are joined with "|" and no trailing separator, so two models give
        ' "first|second".
        For i = iBound_Lower To iBound - 1
            If Not bFirst Then GetInternalConvectionComboString = GetInternalConvectionComboString & cText
            GetInternalConvectionComboString = GetInternalConvectionComboString & Asc_Text(i)
            bFirst = False
        Next i

    End Function

    Friend Function GetExternalConvectionComboString() As String
        Dim iBound_Upper As Integer
        Const iBound_Lower As Integer = 0

        ' This routine is for BRANCH data.

        Dim i As Integer
        Dim iThing As Integer
        Dim iBound As Integer
        Dim Asc_Text() As String
        Dim cText As String
        Dim bFirst As Boolean

        For i = ExternalConvectionEnum.ExtConvectionForced To ExternalConvectionEnum.ExtConvectionNatVertical
            iBound_Upper = iBound_Upper + 1
        Next i

        ReDim Asc_Text(iBound_Upper - iBound_Lower - 1)
        cText = "|"

        For iThing = ExternalConvectionEnum.ExtConvectionForced To ExternalConvectionEnum.ExtConvectionNatVertical
            ' The array is indexed by enum value and sized to the count of values, so the enum
            ' values must start at 0 and run without gaps.
            Asc_Text(iThing) = GetExternalConvectionModelText(iThing)
        Next iThing

        ' iThing is a dummy variable used to sort only part of the array.

        iBound = iBound_Upper
        iThing = iBound_Upper - 1
        Call Sort_String_Array(Asc_Text, iThing)

        GetExternalConvectionComboString = ""

        bFirst = True
        For i = iBound_Lower To iBound - 1
            If Not bFirst Then GetExternalConvectionComboString = GetExternalConvectionComboString & cText
            GetExternalConvectionComboString = GetExternalConvectionComboString & Asc_Text(i)
            bFirst = False
        Next i

    End Function

    Friend Sub SearchChempak(ByRef ListView1 As ListView)

        ' PURPOSE: Searches the list of fluids for a text entered by the user, using less memory.

        ' PARAMETERS:

        ' ListView1 - the ListView that contains the fluid names.

        ' KEY VARIABLES:

        ' Name - the string the user wants to search for.

        ' RESTRICTIONS:

        ' None.

        If EXE_Mode Then On Error Resume Next

        Dim Name As String
        Dim iColumn As Integer
        Dim SelectedItem As Short
        Dim NameFrm As New NameForm
        Dim iMatch As Integer
        Dim SearchResultsFrm As SearchResultsForm
        Dim Msg As String
        Dim SelectedFluidKey As String

        ' Bring up a small form with a search text box.
        NameFrm.Text = "Search for Fluid"

        NameFrm.ShowDialog()

        ' If no string is entered, display a message and show the form again until
        ' the user enters a search text or cancels.
        Do While Not (NameFrm.DialogResult = DialogResult.Cancel Or Not (String.IsNullOrEmpty(NameFrm.TXT_Name.Text)))
            If (String.IsNullOrEmpty(NameFrm.TXT_Name.Text)) Then
                Msg = ("Please enter a search text.")
                Call ShowMessage(Msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
            End If
            ' Show the form again.
            NameFrm.ShowDialog()
        Loop


        ' If the user clicks the CANCEL button, then close the form and exit
        If NameFrm.DialogResult = DialogResult.Cancel Then
            NameFrm.Close()
            NameFrm.Dispose()
            Exit Sub
        Else
            ' Convert the text entered to upper case.
            Name = ToUpperAFT(NameFrm.TXT_Name.Text)
            NameFrm.Close()
            NameFrm.Dispose()
        End If

        ' Loop though each item in the ListView that contains fluid names & search for
        ' a match with the string.
        iMatch = 0
        ' Create a new object to store search results.
        SearchResultsFrm = New SearchResultsForm

        With ListView1
            ' The loop variable is Short, so CShort throws when the list holds more than 32768
            ' items.
            For SelectedItem = 0 To CShort(.Items.Count - 1)
                ' The main column is tested first. Only when it does not match are the other
                ' columns searched, and each matching column adds its own result. One row can
                ' therefore yield several entries, shown as "column text (name)".
                If ToUpperAFT((.Items(SelectedItem).Text)).IndexOf(Name) >= 0 Then
                    ' Database property name matches the search key. Add the Database property name to the search results object.
                    iMatch = iMatch + 1
                    SearchResultsFrm.AFTListAdd((.Items(SelectedItem).Text), SysPropGetIR(.Items(SelectedItem).Tag))
                Else
                    For iColumn = 1 To .Columns.Count - 1
                        If ToUpperAFT((.Items(SelectedItem).SubItems(iColumn).Text)).IndexOf(ToUpperAFT((Name))) >= 0 Then
                            iMatch = iMatch + 1
                            SearchResultsFrm.AFTListAdd((.Items(SelectedItem).SubItems(iColumn).Text & " (" & .Items(SelectedItem).Text & ")"), SysPropGetIR(.Items(SelectedItem).Tag))
                        End If
                    Next
                End If
            Next SelectedItem
        End With

        If iMatch > 0 Then
            With SearchResultsFrm
                Call .ShowDialog()
                If SearchResultsFrm.DialogResult = DialogResult.OK Then
                    ' Set the node and ensure that it is visible
                    SelectedFluidKey = MixKey(CPFLUID_PURE, 0) & ToSTR(SearchResultsFrm.SelectedValue)
                    ListView1.Items(SelectedFluidKey).Selected = True
                    ListView1.Items(SelectedFluidKey).EnsureVisible()
                End If
            End With
            SearchResultsFrm.Close()
        Else
            Msg = ("Could not find any matches to " & Chr(34) & Name & Chr(34) & ".")
            Call ShowMessage(Msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
        End If
        SearchResultsFrm.Dispose()

    End Sub

    ''' <summary>
    ''' An enum value without a case returns Nothing.
    ''' </summary>
    Friend Function GetStateModelText(ByRef ParamIndex As StateModelEnum) As String
        Select Case ParamIndex
            Case StateModelEnum.StateModelZConstant
                GetStateModelText = "Constant Z"
            Case StateModelEnum.StateModelIdealGas
                GetStateModelText = "Ideal Gas"
            Case StateModelEnum.StateModelTable
                GetStateModelText = "Table"
            Case StateModelEnum.StateModelRedlichKwong
                GetStateModelText = "Redlich-Kwong"
            Case StateModelEnum.StateModelThreeParameter
                GetStateModelText = "Three-parameter"
            Case StateModelEnum.StateModelSteamTables
                GetStateModelText = "Steam Tables"
            Case StateModelEnum.StateModelChempak
                GetStateModelText = "AFT Chempak"
            Case StateModelEnum.StateModelRefProp
                GetStateModelText = "NIST REFPROP"
        End Select
    End Function

    Friend Sub SetFluidSolidInfoOnReadin()

    End Sub

    ''' <summary>
    ''' Reads fluid 1 only, so ProjectFluid must hold at least elements 0 and 1. Redlich-Kwong needs
    ''' both critical pressure and critical temperature units. The generalized enthalpy model also
    ''' needs a non-zero acentric factor. With Pc and Tc units but an acentric factor of 0, the
    ''' state model is Redlich-Kwong, while enthalpy falls to Table if the first table pressure is
    ''' above 0 and to Reference otherwise.
    ''' </summary>
    Friend Sub ResetStateAndEnthalpyModels()


        ' If a Fluid is defined, generalized thermodynamics is possible. Otherwise, use reference state.
        With SystemData.ProjectFluid(1)
            If UnitsExist(.PcUnits) And UnitsExist(.TcUnits) Then
                SystemData.StateModel = StateModelEnum.StateModelRedlichKwong
            Else
                ' NOTE: Set the StateModelEnum.StateModelIdealGas as the default because many cases are
                ' modeled with liquids. As a result, the default StateModelEnum.StateModelIdealGas state model is used 
                ' to ensure that vaporization does not occur in pipes when calculations were performed.
                SystemData.StateModel = StateModelEnum.StateModelIdealGas
            End If

            If UnitsExist(.PcUnits) And UnitsExist(.TcUnits) And (.AcentricFactor <> 0) Then
                SystemData.EnthalpyModel = EnthalpyModelEnum.EnthalpyModelGeneralized
            ElseIf .EnthalpyTablePressurePoint(1) > 0 Then
                SystemData.EnthalpyModel = EnthalpyModelEnum.EnthalpyModelTable
            Else
                SystemData.EnthalpyModel = EnthalpyModelEnum.EnthalpyModelReference
            End If
        End With

    End Sub

End Module
