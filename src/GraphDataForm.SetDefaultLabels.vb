' Builds the graph title and the bottom, left and right axis titles for whichever kind of graph
' the form is set up for, chosen by mFormUsageType. Each branch reads that mode's selector
' controls, looks up a parameter description or output control name, mostly passes the English
' text through LanguageObj.GetLangString, and appends the unit combo text in parentheses. Results
' go into the form-level TempGraphTitle, TempBottomTitle, TempLeftTitle and TempRightTitle, which
' this routine only assigns and never clears, so a branch that sets nothing or exits early leaves
' the previous values in place. Option Compare Text makes the string comparisons below, such as
' the slurry flow parameter match, case-insensitive.
Option Compare Text
Option Explicit On

Imports RenveviaMath
Imports System.Math
Imports C1.C1FlexGrid
Imports DevExpress.XtraEditors.XtraMessageBox
Imports DevExpress.XtraEditors
Imports RENVEVIAPipeData
Imports RenveviaMath.TIMSUtilities


'Contains routines for graphing functions

Partial Friend Class GraphDataForm
    Inherits System.Windows.Forms.Form

#Region "Helper routines"

    'Sets "Real" names for axis titles
    Private Sub SetDefaultLabels()

        ' nJctID is used one-based: element 0 is never filled, the single-pump path writes element
        ' 1, and the multiple-pump path resizes it so that elements 1 to the checked count hold
        ' junction indices.
        Dim nParam, nJct As Integer
        Dim nPumpParam As Integer
        Dim sText, sText1, tempstring As String
        Dim nPC As Integer
        Dim nObjType As COMPDATA.objtypesEnum
        Dim nLoop As Integer
        Dim nJctID(1) As Integer

        sText = ""
        sText1 = ""


        ' Any exception raised while building the titles is reported through MsgBoxtoErrorMsg
        ' instead of propagating, so titles assigned before the failing step keep their new values
        ' while the others keep their old ones.
        Try
            Select Case mFormUsageType
                Case formusageEnum.formusagePumpSystemCurve

                    'Determine number of pumps curves to be graphed
                    If cmb_PvSCurveType.SelectedIndex = 0 Or cmb_PvSCurveType.SelectedIndex = 3 Or chklst_PvSMultiplePumps.CheckedItems.Count = 1 Then 'Single pump operations
                        ' Curve types 0 and 3 always take the pump from the single-pump list;
                        ' otherwise this path is reached only because exactly one box is checked
                        ' in the multiple-pump list, so CheckedItems(0) is that pump.
                        If cmb_PvSCurveType.SelectedIndex = 0 Or cmb_PvSCurveType.SelectedIndex = 3 Then
                            With lst_PvSSinglePumps
                                ' The selected item's tag value is turned into an index into
                                ' JctObj, which supplies the junction number shown in the title
                                ' below.
                                nJctID(1) = JctIndexFromTag(lst_PvSSinglePumps.Items(.SelectedIndex).Value)
                            End With
                        Else
                            With chklst_PvSMultiplePumps
                                nJctID(1) = JctIndexFromTag(chklst_PvSMultiplePumps.CheckedItems(0).Value)
                            End With
                        End If


                        ' Only the interstage bleed type builds its axis text from the flow type
                        ' and pressure type combos; the other single-pump branch uses fixed
                        ' parameter index 1 for both axes whatever those combos show.
                        If cmb_PvSCurveType.SelectedIndex = 3 Then 'interstage bleed pump curve against flow
                            TempGraphTitle = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "Interstage Bleed Pump Curve vs. Flow - " + lst_PvSSinglePumps.AFTListSelectedNameText)
                            TempBottomTitle = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, FlowParameterText(cmb_PVSFlowType.SelectedIndex, 0)) + " (" + cmb_PvSXUnits.Text + ")"
                            TempLeftTitle = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, PressureParameterText(cmb_PvSPressureType.SelectedIndex, 2, 0, False)) + " (" + cmb_PvSYUnits.Text + ")"

                        Else
                            ' When a pump curve will be drawn, the title begins "Compressor/Fan
                            ' Curve vs. " and the system curve text is appended after it;
                            ' otherwise the title starts empty and holds only the system curve
                            ' part.
                            If PumpCurveExists() Then
                                TempGraphTitle = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "Compressor/Fan Curve") + " " + _
                                LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "vs.") + " "
                            Else
                                TempGraphTitle = ""
                            End If
                            TempGraphTitle += LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "System Curve") + " " + LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "for Compressor/Fan") & " " & ToSTR(JctObj(nJctID(1)).Number)
                            TempBottomTitle = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, FlowParameterText(1, 0)) + " (" + cmb_PvSXUnits.Text + ")"
                            TempLeftTitle = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, PressureParameterText(1, 2, 0, False))
                            ' Units are added only when the Y unit combo has text, so an empty
                            ' unit never produces a bare "()".
                            If Not String.IsNullOrEmpty(cmb_PvSYUnits.Text) Then TempLeftTitle += " (" + cmb_PvSYUnits.Text + ")"
                        End If

                    Else 'Multiple pump
                        ' Worked example: with five pumps listed and items 0, 2 and 4 checked,
                        ' nPumpParam is 3, nJctID gets slots 0 to 3, and slots 1, 2 and 3 receive
                        ' the junction indices of items 0, 2 and 4 in list order.
                        nPumpParam = chklst_PvSMultiplePumps.CheckedItems.Count
                        ' ReDim without Preserve discards the single-slot array used by the other
                        ' path; its old contents are not needed here.
                        ReDim nJctID(nPumpParam)
                        nParam = 0

                        ' The loop walks every item and tests its checked state rather than
                        ' reading CheckedItems, and nParam counts the hits so that it ends equal
                        ' to nPumpParam and fills the array from slot 1 upward.
                        For nLoop = 0 To chklst_PvSMultiplePumps.Items.Count - 1
                            If chklst_PvSMultiplePumps.GetItemChecked(nLoop) Then
                                nParam += 1
                                nJctID(nParam) = JctIndexFromTag(chklst_PvSMultiplePumps.Items(nLoop).Value)
                            End If
                        Next


                        If PumpCurveExists() Then
                            TempGraphTitle = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "Compressor/Fan Curve") + " " + _
                            LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "vs.") + " " + _
                            LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "System Curve")
                        Else
                            TempGraphTitle = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "System Curve")
                        End If

                        ' Up to five pumps are listed by number. With more, only the count is
                        ' shown, so seven pumps give "for 7 Compressor/Fans", with each word translated.
                        If nPumpParam <= 5 Then
                            TempGraphTitle = TempGraphTitle & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "for Compressor/Fans") & " " & ToSTR(JctObj(nJctID(1)).Number)
                            ' Starting at 2 puts a comma before every number after the first, so
                            ' pumps numbered 4, 7 and 9 give "... for Compressor/Fans 4, 7, 9".
                            For nLoop = 2 To nPumpParam
                                TempGraphTitle = TempGraphTitle & ", " & ToSTR(JctObj(nJctID(nLoop)).Number)
                            Next
                        Else
                            TempGraphTitle = TempGraphTitle & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "for") & " " & ToSTR(nPumpParam) & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "Compressor/Fans")
                        End If

                        ' Both multiple-pump axis labels use fixed parameter index 1, matching the
                        ' single-pump system curve branch.
                        TempBottomTitle = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, FlowParameterText(1, 0)) + " (" + cmb_PvSXUnits.Text + ")"
                        TempLeftTitle = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, PressureParameterText(1, 2, 0, False))
                        If Not String.IsNullOrEmpty(cmb_PvSYUnits.Text) Then TempLeftTitle += " (" + cmb_PvSYUnits.Text + ")"


                    End If

                Case formusageEnum.formusageGraphSystemCurve

                    ' With no junctions listed the routine returns before SelectedIndex is used to
                    ' index the items, leaving all titles unchanged.
                    If cmb_SystemJunctions.Items.Count = 0 Then Exit Sub

                    With cmb_SystemJunctions
                        nJct = JctIndexFromTag(cmb_SystemJunctions.Items(.SelectedIndex).Value)
                    End With

                    TempGraphTitle = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "System Curve") + " " + _
                    LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "for Junction") & " " & ToSTR(JctObj(nJct).Number)
                    TempBottomTitle = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, FlowParameterText(1, 0)) + " (" + cmb_SystemXUnits.Text + ")"
                    TempLeftTitle = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, PressureParameterText(1, 2, 0, False))
                    If Not String.IsNullOrEmpty(cmb_SystemYUnits.Text) Then TempLeftTitle += " (" + cmb_SystemYUnits.Text + ")"

                ' No titles are assigned for this usage, so they keep whatever values they already
                ' held.
                Case formusageEnum.formusageTransientWHPipeData
                    'Graphing done in COMPDATA via button

                Case formusageEnum.formusageTransientWHJctData
                    With cmb_TransientJunctionsParameter
                        ' The selected value becomes an integer index into
                        ' JctTransGraphOutputParams; its OutputCtrlName starts the title and forms
                        ' the left axis title without passing through GetLangString.
                        sText = COMPDATA.JctTransGraphOutputParams(CInt(cmb_TransientJunctionsParameter.AFTListSelectedValue)).OutputCtrlName
                    End With


                    TempGraphTitle = sText + " " + LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "vs.") + " " + LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Time")
                    TempBottomTitle = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Time")
                    ' UnitsExist decides whether units are shown and AddParen supplies the
                    ' parentheses, unlike the branches above that append " (" and ")" themselves.
                    If UnitsExist(cmb_TransientJunctionsXUnits.Text) Then TempBottomTitle += " " + AddParen(cmb_TransientJunctionsXUnits.Text)
                    TempLeftTitle = sText
                    If UnitsExist(cmb_TransientJunctionsYUnits.Text) Then TempLeftTitle += " " + AddParen(cmb_TransientJunctionsYUnits.Text)

                Case formusageEnum.formusageGraphProfile

                    ' The selected item's value indexes PipeProfileParameters, and the description
                    ' text is the key for translation in both the title and the left axis.
                    sText = PipeProfileParameters(cmb_ProfileParameters.SelectedItem.value).Description

                    TempGraphTitle = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, sText) + " " + _
                                     LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "vs.") + " " + _
                                     LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "Flow Length")

                    TempLeftTitle = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, sText)
                    If Not String.IsNullOrEmpty(cmb_ProfileYUnits.Text) Then TempLeftTitle += " (" + cmb_ProfileYUnits.Text + ")"

                    TempBottomTitle = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "Flow Length") + " (" + cmb_ProfileXUnits.Text + ")"

                    ' A value of -1 means no second Y parameter is chosen; in that case
                    ' TempRightTitle is not assigned here and keeps its earlier text.
                    If cmb_ProfileParametersY2.AFTListSelectedValue > -1 Then
                        sText = PipeProfileParameters(cmb_ProfileParametersY2.AFTListSelectedValue).Description
                        sText = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, sText)
                        TempRightTitle = sText
                        If UnitsExist(cmb_ProfileY2Units.AFTListSelectedNameText()) Then TempRightTitle += " " & AddParen(cmb_ProfileY2Units.AFTListSelectedNameText())
                    End If


                Case formusageEnum.formusageGraphGradeline

                    ' Only the first checked gradeline parameter names the graph and left axis,
                    ' even when several are checked.
                    sText = PipeProfileParameters(chklst_GradelineParameters.CheckedItems(0).Value).Description

                    TempGraphTitle = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, sText) + " " + _
                                     LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "vs.") + " " + _
                                     LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "Flow Length")

                    ' Unlike the profile branch, the unit parentheses are always added here, even
                    ' when the Y unit combo is empty.
                    TempLeftTitle = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, sText) + " (" + cmb_GradelineYUnits.Text + ")"
                    TempBottomTitle = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "Flow Length") + " (" + cmb_GradelineXUnits.Text + ")"


                Case formusageEnum.formusageGraphSolutions

                    ' Filter index 0 plots pipe output parameters against pipe number; any other
                    ' filter index plots junction output parameters against junction number.
                    If cmb_SolutionsComponentsFilter.SelectedIndex = 0 Then
                        With chklst_SolutionsParameters
                        sText = COMPDATA.PipeOutputParams(chklst_SolutionsParameters.CheckedItems(0).Value).OutputCtrlName
                        End With
                        TempGraphTitle = sText + " " + LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "vs.") + " " + LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "Pipe Number")
                        TempBottomTitle = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "Pipe Number")
                    Else
                        With chklst_SolutionsParameters
                        sText = COMPDATA.JctOutputParams(chklst_SolutionsParameters.CheckedItems(0).Value).OutputCtrlName
                        End With
                        TempGraphTitle = sText + " " + LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "vs.") + " " + LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "Junction Number")
                        TempBottomTitle = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "Junction Number")
                    End If


                    ' The left axis repeats the output control name chosen above, untranslated,
                    ' with units only when the combo has text.
                    TempLeftTitle = sText
                    If Not String.IsNullOrEmpty(cmb_SolutionsYUnits.Text) Then TempLeftTitle += " (" + cmb_SolutionsYUnits.Text + ")"

                Case formusageEnum.formusageTransientXTSData

                    With cmb_XTSParameterY
                        ' With no Y parameter selected the routine returns before any title for
                        ' this usage is set.
                        If .SelectedIndex < 0 Then Exit Sub
                        nPC = CInt(cmb_XTSParameterY.Items(.SelectedIndex).Value)
                        ' The object type chosen in the types combo decides which output-parameter
                        ' table the selected value nPC indexes; a type outside the six cases
                        ' leaves sText as it was, an empty string at this point.
                        nObjType = CType(CInt(cmb_XTSTypes.Items(cmb_XTSTypes.SelectedIndex).Value), COMPDATA.objtypesEnum)

                        Select Case nObjType
                            Case COMPDATA.objtypesEnum.objtypePipeTransient
                                sText = COMPDATA.PipeTransOutputParams(nPC).OutputCtrlName

                            Case COMPDATA.objtypesEnum.objtypeJctTransient
                                sText = COMPDATA.JctTransOutputParams(nPC).OutputCtrlName

                            Case COMPDATA.objtypesEnum.objtypePumpTransient
                                sText = COMPDATA.PumpTransSumOutputParams(nPC).OutputCtrlName


                            Case COMPDATA.objtypesEnum.objtypeValveTransient
                                sText = COMPDATA.ValveTransSumOutputParams(nPC).OutputCtrlName


                            Case COMPDATA.objtypesEnum.objtypeHexTransient
                                sText = COMPDATA.HexTransSumOutputParams(nPC).OutputCtrlName


                            Case COMPDATA.objtypesEnum.objtypeTankTransient
                                sText = COMPDATA.TankTransSumOutputParams(nPC).OutputCtrlName


                        End Select
                    End With
                    ' sText1 is reset here and becomes non-empty only when a second parameter is
                    ' found below; its value picks the title form at the end of this branch.
                    sText1 = ""

                    TempGraphTitle = sText
                    TempBottomTitle = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Time")
                    If UnitsExist(cmb_XTSXUnits.Text) Then TempBottomTitle += " " + AddParen(cmb_XTSXUnits.Text)

                    TempLeftTitle = sText
                    If UnitsExist(cmb_XTSYUnits.Text) Then TempLeftTitle += " " + AddParen(cmb_XTSYUnits.Text)


                    ' The second Y parameter goes through the same type-driven table lookup, using
                    ' the Y2 combo's value but the same object type.
                    If cmb_XTSParameterY2.AFTListSelectedValue <> -1 Then
                        With cmb_XTSParameterY2
                            nPC = CInt(cmb_XTSParameterY2.Items(.SelectedIndex).Value)
                            nObjType = CType(CInt(cmb_XTSTypes.Items(cmb_XTSTypes.SelectedIndex).Value), COMPDATA.objtypesEnum)
                            Select Case nObjType
                                Case COMPDATA.objtypesEnum.objtypePipeTransient
                                    sText = COMPDATA.PipeTransOutputParams(nPC).OutputCtrlName

                                Case COMPDATA.objtypesEnum.objtypeJctTransient
                                    sText = COMPDATA.JctTransOutputParams(nPC).OutputCtrlName

                                Case COMPDATA.objtypesEnum.objtypePumpTransient
                                    sText = COMPDATA.PumpTransSumOutputParams(nPC).OutputCtrlName

                                Case COMPDATA.objtypesEnum.objtypeValveTransient
                                    sText = COMPDATA.ValveTransSumOutputParams(nPC).OutputCtrlName

                                Case COMPDATA.objtypesEnum.objtypeHexTransient
                                    sText = COMPDATA.HexTransSumOutputParams(nPC).OutputCtrlName

                                Case COMPDATA.objtypesEnum.objtypeTankTransient
                                    sText = COMPDATA.TankTransSumOutputParams(nPC).OutputCtrlName

                            End Select
                        End With

                        ' Keeping the second name in sText1 lets the final title list both
                        ' parameters even though sText is reused.
                        sText1 = sText

                        TempRightTitle = sText
                        If UnitsExist(cmb_XTSY2Units.Text) Then TempRightTitle += " " + AddParen(cmb_XTSY2Units.Text)
                    End If

                    ' Worked example: a Y parameter named "Pressure" alone gives "Pressure vs.
                    ' Time"; adding a Y2 parameter named "Flow" gives "Pressure, Flow vs. Time",
                    ' with only "vs." and "Time" translated.
                    If sText1 = "" Then
                        TempGraphTitle = TempGraphTitle + " " + LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "vs.") + " " + LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Time")
                    Else
                        TempGraphTitle = TempGraphTitle + ", " + sText1 + " " + LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "vs.") + " " + LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Time")
                    End If

                Case formusageEnum.formusageGraphSlurrySystemCurve

                    ' And binds tighter than Or, so this reads as one series, or two series with
                    ' the water curve shown; two series without the water curve, or three or more
                    ' series, give "Pump vs. System Curve".
                    If FORMGraph.GRA_Data.Series.Count = 1 Or FORMGraph.GRA_Data.Series.Count = 2 And chk_SlurryShowWaterCurve.CheckState = CheckState.Checked Then
                        TempGraphTitle = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "System Curve")
                    Else
                        TempGraphTitle = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "Pump vs. System Curve")
                    End If

                    ' The match is on the combo's displayed text, and text outside these four
                    ' cases leaves TempBottomTitle unchanged; the "8V/D" case adds "^-1" after the
                    ' unit text inside the parentheses.
                    Select Case cmb_SlurryFlowParameter.Text
                        Case "Mass Flowrate"
                            TempBottomTitle = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, FlowParameterText(1, 0)) + " (" + cmb_SlurryXUnits.Text + ")"
                        Case "Velocity"
                            TempBottomTitle = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, FlowParameterText(2, 0)) + " (" + cmb_SlurryXUnits.Text + ")"
                        Case "Volumetric Flowrate"
                            TempBottomTitle = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, FlowParameterText(0, 0)) + " (" + cmb_SlurryXUnits.Text + ")"
                        Case "8V/D"
                            TempBottomTitle = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "8V/D") + " (" + cmb_SlurryXUnits.Text + "^-1)"
                    End Select

                    ' The pressure parameter's displayed text serves directly as the translation
                    ' key for the left axis, with the unit parentheses always added.
                    tempstring = cmb_SlurryPressureParameter.Text

                    TempLeftTitle = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, tempstring) & " (" & cmb_SlurryYUnits.Text & ")"

                Case formusageEnum.formusageTransientWHForceData

                    ' "Force" is translated for the graph title, but the left axis below uses the
                    ' English string as it stands.
                    tempstring = "Force"

                    TempGraphTitle = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, tempstring) + " " + LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "vs.") + " " + LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Time")
                    TempBottomTitle = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Time")
                    If UnitsExist(cmb_XUnits_Forces.Text) Then TempBottomTitle += " " + AddParen(cmb_XUnits_Forces.Text)

                    TempLeftTitle = tempstring
                    If UnitsExist(cmb_YUnits_Forces.Text) Then TempLeftTitle += " " + AddParen(cmb_YUnits_Forces.Text)


                Case formusageEnum.formusagePFA

                    tempstring = "Acoustical Frequency Analysis"

                    ' The title, bottom axis and base of the left axis are fixed phrases from the
                    ' general language group; only the left axis units depend on the combos.
                    TempGraphTitle = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, tempstring)
                    TempBottomTitle = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Frequency (Hz)")
                    TempLeftTitle = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Amplitude Peak-to-Peak")
                    ' The left axis shows pressure over flow units when both exist, pressure units
                    ' alone when only they exist, and no units when the pressure unit is missing,
                    ' even if a flow unit is set.
                    If UnitsExist(cmb_PFAPressureUnits.Text) Then
                        If UnitsExist(cmb_PFAFlowUnits.Text) Then
                            TempLeftTitle += " " & AddParen(cmb_PFAPressureUnits.Text & "/" & cmb_PFAFlowUnits.Text)
                        Else
                            TempLeftTitle += " " & AddParen(cmb_PFAPressureUnits.Text)
                        End If
                    End If

            End Select

        Catch ex As Exception

            ' ex.ToString passes the exception type, message and stack trace to the error display
            ' rather than the message alone.
            MsgBoxtoErrorMsg(ex.ToString)

        End Try

    End Sub

#End Region


End Class
