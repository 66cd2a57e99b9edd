' Appends human-readable lines to WinForms list boxes that describe the model's fluid and system
' settings. The text comes from the shared SystemData, ParameterData and OutputData objects, and
' labels are translated through LanguageObj.GetLangString. The two listing routines only ever add
' items, so the caller decides when to clear a list and in what order the sections appear.
' GetTabIndex separately finds a tab page's one-based position by its text or tag. Option Compare
' Text makes every = and <> string comparison here case-insensitive, which affects both the alias
' checks and the tab text match.
Option Compare Text
Option Strict Off
Option Explicit On
Imports System.Windows.Forms
Partial Module OUTPUT

    ''' <summary>
    ''' Starts with a blank separator line, then chooses the listing by SystemData.DatabaseSource.
    ''' Any other database source adds only that blank line.
    ''' </summary>
    Friend Sub GeneralFluidInfo_Arrow(ByVal List1 As ListBox)

        Dim i As Integer
        Dim J As Integer
        Dim s As String
        Dim LineString As String
        Dim gasconst As Single
        Dim Gstr As String
        Dim Ufluid As CFluid
        Dim TempComp As CCPMixture

        ' In EXE_Mode a failing statement is skipped and the next one runs, so a bad value just
        ' drops that line from the list. Outside that mode the error propagates to the caller.
        If EXE_Mode Then On Error Resume Next

        ' With no project fluids nothing at all is added, not even the blank separator.
        If SystemData.NumberOfProjectFluids = 0 Then Exit Sub

        List1.Items.Add(" ")

        Select Case SystemData.DatabaseSource
            Case FluidDatabaseEnum.dbAFT_STD_API

                'Add the basic fluid data to the list.
                Ufluid = SystemData.ProjectFluid(1)
                ' Only the first project fluid is reported for this database. An empty name exits
                ' after the blank line was already added, so the model lines below are also
                ' omitted.
                If EmptyString(Ufluid.FluidName) Then Exit Sub

                List1.Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Fluid Database") & ": AFT Standard")
                ' The alias is shown, with the real name in parentheses, only when it is non-empty
                ' and differs from the name. Because comparison is case-insensitive, a case-only
                ' difference counts as equal.
                If Not (Ufluid.FluidNameAlias = Ufluid.FluidName) And Not EmptyString(Ufluid.FluidNameAlias) Then
                    List1.Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Fluid") & ": " & Ufluid.FluidNameAlias &
                                    " (" & Ufluid.FluidName & ")")
                Else
                    List1.Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Fluid") & ": " &
                                    Ufluid.FluidName)
                End If

                List1.Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Max Fluid Temperature Data") & "= " & ToSTR(Ufluid.MaxTemp) & " " & Ufluid.TemperatureUnits)
                List1.Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Min Fluid Temperature Data") & "= " & ToSTR(Ufluid.MinTemp) & " " & Ufluid.TemperatureUnits)
                List1.Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Molecular Weight") & " =" &
                                ToSTR(Ufluid.MolecularWeight) & " amu")

                'Gas Constant
                Gstr = ParameterData.PreferredUnits(FlowPropEnum.Gas_Constant_R)
                ' 1.9858532979618 is the universal gas constant in Btu/(lbmol·R). Dividing by the
                ' molecular weight gives Btu/(lbm·R), which is then scaled into the preferred
                ' units. For example, a molecular weight of 28.97 gives about 0.06855 Btu/lbm-R
                ' before conversion.
                gasconst = Convert_From_Btu_p_lbm_R(Gstr) * 1.9858532979618 / Ufluid.MolecularWeight
                Dim tstr1 As String = FormattedNumber(gasconst, gasconst, gasconst, OutputData.Digits)
                LineString = LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Gas Constant") & " =" & tstr1 & " " & Gstr
                List1.Items.Add(LineString)

                ' Critical pressure and temperature are listed only when their units are present.
                ' The acentric factor is listed only when it is nonzero.
                If UnitsExist(Ufluid.PcUnits) Then List1.Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Critical Pressure") & " =" & ToSTR(Ufluid.PC) & " " & Ufluid.PcUnits)
                If UnitsExist(Ufluid.TcUnits) Then List1.Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Critical Temperature") & " =" & ToSTR(Ufluid.TC) & " " & Ufluid.TcUnits)
                If Ufluid.AcentricFactor <> 0.0! Then List1.Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Acentric Factor") & " =" & ToSTR(Ufluid.AcentricFactor))
                ' The fluid reference is released here because the equation-of-state and enthalpy
                ' lines read SystemData, not the fluid.
                Ufluid = Nothing

                'Add the state model and enthalpy model, if they exist.
                List1.Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Equation of State") & "= " &
                                GetStateModelText(SystemData.StateModel).Trim)
                List1.Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Enthalpy Model") & "= " &
                                GetEnthalpyModelText(SystemData.EnthalpyModel).Trim)

            ' Both databases share this listing, which covers every project fluid rather than only
            ' the first.
            Case FluidDatabaseEnum.dbChempak, FluidDatabaseEnum.dbREFPROP

                'Add the basic fluid data to the list.
                If SystemData.DatabaseSource = FluidDatabaseEnum.dbChempak Then
                    List1.Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Fluid Database") & ": Chempak")
                Else
                    List1.Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Fluid Database") & ": NIST REFPROP")
                End If

                ' The fraction-basis line is written only when the model has mixtures. A
                ' FractionUnitsType other than Mass or Mole adds no line.
                If FluidMixturesExistInModel() Then

                    Select Case SystemData.FractionUnitsType
                        Case FlowRateFractionEnum.Mass
                            List1.Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Fraction Basis for Mixture") & "= " & LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Mass"))
                        Case FlowRateFractionEnum.Mole
                            List1.Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Fraction Basis for Mixture") & "= " & LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Mole"))
                    End Select

                End If

                For i = 1 To SystemData.NumberOfProjectFluids

                    'Determine the label for the number of fluids.
                    With SystemData.ProjectFluid(i)

                        ' The number suffix appears only when there are several fluids. A lone
                        ' fluid prints "Fluid: X"; the second of three prints "Fluid 2: X".
                        If SystemData.NumberOfProjectFluids = 1 Then
                            s = ""
                        Else
                            s = " " & ToSTR(i)
                        End If

                        'Write out the fluid information.
                        If .CPNumFluidsInMixture = 0 Then

                            If .FluidNameAlias <> .FluidName Then
                                List1.Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Fluid") & s & ": " & .FluidNameAlias & " (" & .FluidName & ")")
                            Else
                                List1.Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Fluid") & s & ": " & .FluidName)
                            End If

                        Else
                            List1.Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Fluid") & s & ": " & .FluidName & " (mixture)")
                            ' Each component is indented five spaces under its mixture. Its
                            ' fraction is multiplied by 100 for display, so 0.25 shows as 25%.
                            For J = 1 To .CPNumFluidsInMixture

                                TempComp = SystemData.ProjectFluid(i).CPMixture(J)

                                If TempComp.FluidNameAlias <> TempComp.Fluidname Then
                                    List1.Items.Add("     " & LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Component") & " " & ToSTR(J) & ": " & TempComp.FluidNameAlias & " (" & TempComp.Fluidname &
                                                    ") (" & ToSTR(100 * TempComp.MixtureFraction) & "%)")
                                Else
                                    List1.Items.Add("     " & LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Component") & " " & ToSTR(J) & ": " & TempComp.Fluidname &
                                                    " (" & ToSTR(100 * TempComp.MixtureFraction) & "%)")
                                End If

                                TempComp = Nothing
                            Next J
                        End If
                    End With

                Next i

            ' Steam uses fixed water values, and these labels are written without translation. No
            ' equation-of-state or enthalpy lines are added for steam.
            Case FluidDatabaseEnum.dbSteam

                Ufluid = SystemData.ProjectFluid(1)
                If EmptyString(Ufluid.FluidName) Then Exit Sub

                List1.Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Fluid Database") & ": ASME Steam Tables")

                If Ufluid.FluidNameAlias <> Ufluid.FluidName Then
                    List1.Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Fluid") & ": " & Ufluid.FluidNameAlias &
                                    " (" & Ufluid.FluidName & ")")
                Else
                    List1.Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Fluid") & ": " & Ufluid.FluidName)
                End If

                List1.Items.Add("Molecular Weight= 18.016 amu")
                Gstr = ParameterData.PreferredUnits(FlowPropEnum.Gas_Constant_R)
                ' Same conversion as the standard database, using 18.016 as the molecular weight:
                ' 1.9858532979618 / 18.016 is about 0.1102 Btu/lbm-R before scaling to the
                ' preferred units.
                LineString = "Gas Constant= " & ToSTR(Convert_From_Btu_p_lbm_R(Gstr) * 1.9858532979618 / 18.016) & " " & Gstr
                List1.Items.Add(LineString)
                Ufluid = Nothing

        End Select

        Exit Sub

    End Sub

    '*
    '* *** GeneralSystemInfo ******************************************************
    '*
    Friend Sub GeneralSystemInfo(ByRef List1 As ListBox)
        ' Appends solver and environment settings. State and sonic accuracy are listed only for
        ' Chempak and REFPROP, while the gamma, ambient, acceleration, standard-condition and
        ' Reynolds lines are added for every database.
        Dim s As String
        Dim bool(0) As Integer ' Ok as one
        If EXE_Mode Then On Error Resume Next
        Select Case SystemData.DatabaseSource
            Case FluidDatabaseEnum.dbChempak, FluidDatabaseEnum.dbREFPROP
                'Calculation accuracy for state properties.
                s = LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "State Property Accuracy") & " = "
                ' An accuracy value other than Norm or High leaves the line ending in " = " with
                ' nothing after it.
                Select Case SystemData.InterpolationAccuracy
                    Case InterpolationAccuracyEnum.Norm
                        s = s & LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Standard")
                    Case InterpolationAccuracyEnum.High
                        s = s & LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "High")
                End Select
                List1.Items.Add(s)
                'Calculation accuracy for sonic speed.
                s = LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Sonic Velocity Accuracy") & " = "
                Select Case SystemData.SonicSpeedAccuracy
                    Case InterpolationAccuracyEnum.Norm
                        s = s & LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Standard")
                    Case InterpolationAccuracyEnum.High
                        s = s & LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "High")
                End Select
                List1.Items.Add(s)
        End Select
        'Calculation accuracy for gamma.
        If SystemData.GammaSource = 0 Then
            ' A GammaSource of 0 means gamma is computed, so its accuracy setting is shown. Any
            ' other value lists the user-entered ratio instead.
            s = LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Specific Heat Ratio Accuracy") & " = "
            Select Case SystemData.GammaAccuracy
                Case InterpolationAccuracyEnum.Norm
                    s = s & LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Standard")
                Case InterpolationAccuracyEnum.High
                    s = s & LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "High")
            End Select
        Else
            s = LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Specific Heat Ratio User Specified") & " = " &
                FormattedNumber(SystemData.GammaUser, OutputData.Digits, OutputData.Digits, OutputData.Digits)
        End If
        List1.Items.Add(s)
        'Ambient pressure.

        List1.Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Ambient Pressure") & "= " & SystemData.AmbientPressure & " " & SystemData.AmbientPressureUnits)
        'Acceleration.
        Select Case SystemData.AccelerationSource
            Case AccelerationEnum.Gravity
                ' The singular "g" is used only for exactly 1; a value of 2 reads "2 g's".
                If SystemData.Gravity = 1 Then
                    List1.Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Gravitational Acceleration") & "= " & SystemData.Gravity & " g")
                Else
                    List1.Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Gravitational Acceleration") & "= " & SystemData.Gravity & " g's")
                End If
            Case AccelerationEnum.Rms
                ' The rotational case reuses the Gravity field and labels it in rpm.
                List1.Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Rotational Velocity") & "= " & SystemData.Gravity & " rpm")
        End Select
        'Standard conditions.
        List1.Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Standard Pressure") & "= " & SystemData.STPPressure & " " & SystemData.STPPressureUnits)
        List1.Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Standard Temperature") & "= " & SystemData.STPTemperature & " " & SystemData.STPTemperatureUnits)
        'Ranges for different flow regimes.
        With SystemData
            ' The Reynolds thresholds are concatenated directly, relying on implicit conversion
            ' under Option Strict Off, so they are not rounded to OutputData.Digits.
            List1.Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Turbulent Flow Above Reynolds Number") & "= " & .ReTransTurb)
            List1.Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Laminar Flow Below Reynolds Number") & "= " & .ReTransLam)
        End With
        Exit Sub

    End Sub


    Friend Sub GeneralPFAInfo(ByRef List1 As ListBox, ByVal ClearList As Boolean)
    End Sub

    ''' <summary>
    ''' Returns the one-based position of the first matching tab page, or 0 when none matches. A
    ''' non-empty TabKey is matched against page text and takes priority. Otherwise TabTag is
    ''' matched against page tags, and a TabTag left at -9999 or below matches nothing.
    ''' </summary>
    Friend Function GetTabIndex(ByRef LocalTab As TabControl, Optional ByRef TabTag As Integer = -9999,
                                Optional ByRef TabKey As String = "") As Integer
        Dim T As Integer
        Dim i As Integer

        If EXE_Mode Then On Error Resume Next
        With LocalTab
            ' Loops 1 to Count and indexes TabPages with i - 1, because the result is one-based
            ' while the collection is zero-based.
            For i = 1 To .TabPages.Count
                If Not (String.IsNullOrEmpty(TabKey)) Then
                    ' The page text must match the key exactly apart from case, because of Option
                    ' Compare Text.
                    If .TabPages(i - 1).Text = TabKey Then
                        T = i
                        Exit For
                    End If
                Else
                    If TabTag > -9999 Then
                        If .TabPages(i - 1).Tag = TabTag Then
                            T = i
                            Exit For
                        End If
                    End If
                End If
            Next i
        End With
        ' T starts at 0, which is the result when nothing matches or the control has no pages.
        GetTabIndex = T
        Exit Function

    End Function

End Module
