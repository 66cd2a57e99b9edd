' Fills in the description column of the specific pipe changes grid while a combo cell is being
' edited, so that each row shows what the chosen action will do or the current value it would
' change. One handler compares the editor text with each action label from
' GetGEPipeGridComboListText. It reads the current cell's Data tag to learn which heat-transfer
' layer the row concerns, then writes text into column 4 of the current row. Current values come
' from the resistance layers of PipeObj(0), where indexes 1 to 6 are fluid internal, pipe wall,
' insulation 1 to 3 and external. Option Compare Text makes every string = comparison in this file
' ignore case.
Option Compare Text

Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic
#Region "Imports"
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Math
Imports stdole

Imports DevExpress.UserSkins
Imports DevExpress.Skins
Imports DevExpress.LookAndFeel
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.XtraPrinting

Imports MVMCOMLib
Imports CALCACLib
Imports NetSimEngineWrapper
Imports EGIS.ShapeFileLib
Imports CSScriptInterface
Imports ArrowGlobal
Imports DBPropertyBag

#End Region

Partial Friend Class GlobalPipeForm
    Inherits System.Windows.Forms.Form

#Region "     Specific Pipe Changes"

    ''' <summary>
    ''' Runs whenever the grid raises ChangeEdit for its cell editor. A branch writes only when both
    ''' the action text and the layer tag match one of its cases; any other combination leaves
    ''' column 4 as it was.
    ''' </summary>
    Private Sub GRD_SpecificPipeChanges_ChangeEdit(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GRD_SpecificPipeChanges.ChangeEdit
        ' Only a shorter alias. The grid's current Row and Col are read throughout, so the handler
        ' always acts on whichever cell the editor is in.
        Dim grd As C1FlexGridClassic = GRD_SpecificPipeChanges

        ' EditText is the editor's current text, checked against the label of each action in turn.
        ' The ElseIf chain means at most one action branch runs per event.
        If grd.EditText = GetGEPipeGridComboListText(geSpecificPipeHTGridCombo.gesipeHTFluidInternalProperties) Then
            ' A cell range whose start and end are both the current cell returns that one cell's
            ' Data. That value is the geEditGridComboBoxesEnum tag naming the layer whose combo is
            ' being edited.
            Select Case grd.Cell(CellPropertySettings.flxcpData, grd.Row, grd.Col, grd.Row, grd.Col)
                Case geEditGridComboBoxesEnum.gePipeHTFluidInternalCombo
                    ' Column 4 is the description column that every branch in this handler writes
                    ' to.
                    grd.TextMatrix(grd.Row, 4) = "Replace Existing Fluid Internal Data"

                Case geEditGridComboBoxesEnum.gePipeHTPipeWallCombo
                    grd.TextMatrix(grd.Row, 4) = "Replace Existing Pipe Wall Data"

                Case geEditGridComboBoxesEnum.gePipeHTInsulation1Combo
                    grd.TextMatrix(grd.Row, 4) = "Replace Existing Insulation #1 Data"

                Case geEditGridComboBoxesEnum.gePipeHTInsulation2Combo
                    grd.TextMatrix(grd.Row, 4) = "Replace Existing Insulation #2 Data"

                Case geEditGridComboBoxesEnum.gePipeHTInsulation3Combo
                    grd.TextMatrix(grd.Row, 4) = "Replace Existing Insulation #3 Data"
                Case geEditGridComboBoxesEnum.gePipeHTExternalCombo
                    grd.TextMatrix(grd.Row, 4) = "Replace Existing External Data"
            End Select

        ElseIf grd.EditText = GetGEPipeGridComboListText(geSpecificPipeHTGridCombo.gesipeHTAddInsulation) Then
            ' Adding applies only to the three insulation layers. Fluid internal, pipe wall and
            ' external tags have no case here, so column 4 is left unchanged for them.
            Select Case grd.Cell(CellPropertySettings.flxcpData, grd.Row, grd.Col, grd.Row, grd.Col)

                Case geEditGridComboBoxesEnum.gePipeHTInsulation1Combo
                    grd.TextMatrix(grd.Row, 4) = "Add Insul. #1 Where Does Not Exist"

                Case geEditGridComboBoxesEnum.gePipeHTInsulation2Combo
                    grd.TextMatrix(grd.Row, 4) = "Add Insul. #2 Where Does Not Exist"

                Case geEditGridComboBoxesEnum.gePipeHTInsulation3Combo
                    grd.TextMatrix(grd.Row, 4) = "Add Insul. #3 Where Does Not Exist"
            End Select

        ElseIf grd.EditText = GetGEPipeGridComboListText(geSpecificPipeHTGridCombo.gesipeHTApplyLayer) Then

            ' The text reflects the layer's current Applied state on PipeObj(0), not a new choice.
            ' For example, with the Insulation2 tag and HTResistance(4).Applied equal to
            ' geHTResistanceNodeApply, the column reads "Apply Insulation #2 Data"; any other
            ' Applied value gives the "Do Not Apply" wording.
            Select Case grd.Cell(CellPropertySettings.flxcpData, grd.Row, grd.Col, grd.Row, grd.Col)

                Case geEditGridComboBoxesEnum.gePipeHTFluidInternalCombo
                    If PipeObj(0).HTResistance(1).Applied = geResistanceNodeApplyEnum.geHTResistanceNodeApply Then
                        grd.TextMatrix(grd.Row, 4) = "Apply Fluid Internal Data"
                    Else
                        grd.TextMatrix(grd.Row, 4) = "Do Not Apply Fluid Internal Data"
                    End If
                Case geEditGridComboBoxesEnum.gePipeHTPipeWallCombo
                    If PipeObj(0).HTResistance(2).Applied = geResistanceNodeApplyEnum.geHTResistanceNodeApply Then
                        grd.TextMatrix(grd.Row, 4) = "Apply Pipe Wall Data"
                    Else
                        grd.TextMatrix(grd.Row, 4) = "Do Not Apply Pipe Wall Data"
                    End If
                Case geEditGridComboBoxesEnum.gePipeHTInsulation1Combo
                    If PipeObj(0).HTResistance(3).Applied = geResistanceNodeApplyEnum.geHTResistanceNodeApply Then
                        grd.TextMatrix(grd.Row, 4) = "Apply Insulation #1 Data"
                    Else
                        grd.TextMatrix(grd.Row, 4) = "Do Not Apply Insulation #1 Data"
                    End If
                Case geEditGridComboBoxesEnum.gePipeHTInsulation2Combo
                    If PipeObj(0).HTResistance(4).Applied = geResistanceNodeApplyEnum.geHTResistanceNodeApply Then
                        grd.TextMatrix(grd.Row, 4) = "Apply Insulation #2 Data"
                    Else
                        grd.TextMatrix(grd.Row, 4) = "Do Not Apply Insulation #2 Data"
                    End If

                Case geEditGridComboBoxesEnum.gePipeHTInsulation3Combo
                    If PipeObj(0).HTResistance(5).Applied = geResistanceNodeApplyEnum.geHTResistanceNodeApply Then
                        grd.TextMatrix(grd.Row, 4) = "Apply Insulation #3 Data"
                    Else
                        grd.TextMatrix(grd.Row, 4) = "Do Not Apply Insulation #3 Data"
                    End If

                Case geEditGridComboBoxesEnum.gePipeHTExternalCombo
                    If PipeObj(0).HTResistance(6).Applied = geResistanceNodeApplyEnum.geHTResistanceNodeApply Then
                        grd.TextMatrix(grd.Row, 4) = "Apply External Data"
                    Else
                        grd.TextMatrix(grd.Row, 4) = "Do Not Apply External Data"
                    End If
            End Select

        ElseIf grd.EditText = GetGEPipeGridComboListText(geSpecificPipeHTGridCombo.gesipeHTConvectionModel) Then
            ' Only the fluid internal and external layers have cases here; every other tag leaves
            ' column 4 unchanged.
            Select Case grd.Cell(CellPropertySettings.flxcpData, grd.Row, grd.Col, grd.Row, grd.Col)

                Case geEditGridComboBoxesEnum.gePipeHTFluidInternalCombo
                    ' ConvectionCoeff holds one of two things, chosen by the source type. When the
                    ' source type is calculated, it holds a model code that is shown by name.
                    ' Otherwise it holds the coefficient value itself, which is shown with
                    ' U_Units.
                    If PipeObj(0).HTResistance(1).ConductivitySourceType = geResistanceSourceTypeEnum.geHTCalculated Then
                        Select Case PipeObj(0).HTResistance(1).ConvectionCoeff
                            ' Any calculated model code other than DittusBoelter, including values
                            ' outside the enum, is shown as Gnielinski.
                            Case gePipeConvectModel.DittusBoelter
                                grd.TextMatrix(grd.Row, 4) = "Dittus-Boelter"
                            Case Else
                                grd.TextMatrix(grd.Row, 4) = "Gnielinski"
                        End Select
                    Else
                        ' The number is joined to the units with a single space. For example, a
                        ' user coefficient of 12.5 is shown as "12.5 " followed by the U_Units
                        ' text.
                        grd.TextMatrix(grd.Row, 4) = PipeObj(0).HTResistance(1).ConvectionCoeff & " " & PipeObj(0).U_Units
                    End If
                Case geEditGridComboBoxesEnum.gePipeHTExternalCombo
                    If PipeObj(0).HTResistance(6).ConductivitySourceType = geResistanceSourceTypeEnum.geHTCalculated Then
                        ' The coefficient is copied into a Single and compared with each external
                        ' model code in turn. If it matches none of the three codes, column 4
                        ' keeps its previous text.
                        Dim ConvectionCoeff As Single = PipeObj(0).HTResistance(6).ConvectionCoeff
                        If ConvectionCoeff = gePipeExternalConvectModels.NoConvectiveHeatTransfer Then
                            grd.TextMatrix(grd.Row, 4) = GetExternalConvectionModelText(gePipeExternalConvectModels.NoConvectiveHeatTransfer)
                        ElseIf ConvectionCoeff = gePipeExternalConvectModels.ForcedConvection Then
                            grd.TextMatrix(grd.Row, 4) = GetExternalConvectionModelText(gePipeExternalConvectModels.ForcedConvection)
                        ElseIf ConvectionCoeff = gePipeExternalConvectModels.FreeConvection Then
                            grd.TextMatrix(grd.Row, 4) = GetExternalConvectionModelText(gePipeExternalConvectModels.FreeConvection)
                        End If
                    Else
                        grd.TextMatrix(grd.Row, 4) = PipeObj(0).HTResistance(6).ConvectionCoeff & " " & PipeObj(0).U_Units
                    End If
            End Select

        ElseIf grd.EditText = GetGEPipeGridComboListText(geSpecificPipeHTGridCombo.gesipeHTConductivity) Then
            ' Covers the pipe wall, the three insulation layers and the layer at index 6. Index 6
            ' is matched here by the gePipeHTExternalBuriedCombo tag, so a row tagged
            ' gePipeHTExternalCombo writes nothing in this branch.
            Select Case grd.Cell(CellPropertySettings.flxcpData, grd.Row, grd.Col, grd.Row, grd.Col)

                Case geEditGridComboBoxesEnum.gePipeHTPipeWallCombo
                    ' A user-specified conductivity is shown as its number plus ConductivityUnits.
                    ' Every other source type shows ConductivitySourceName instead of a value.
                    If PipeObj(0).HTResistance(2).ConductivitySourceType = geResistanceSourceTypeEnum.geHTUserSpecified Then
                        grd.TextMatrix(grd.Row, 4) = CStr(PipeObj(0).HTResistance(2).Conductivity) & " " & PipeObj(0).ConductivityUnits
                    Else
                        grd.TextMatrix(grd.Row, 4) = PipeObj(0).HTResistance(2).ConductivitySourceName
                    End If
                Case geEditGridComboBoxesEnum.gePipeHTInsulation1Combo
                    If PipeObj(0).HTResistance(3).ConductivitySourceType = geResistanceSourceTypeEnum.geHTUserSpecified Then
                        grd.TextMatrix(grd.Row, 4) = CStr(PipeObj(0).HTResistance(3).Conductivity) & " " & PipeObj(0).ConductivityUnits
                    Else
                        grd.TextMatrix(grd.Row, 4) = PipeObj(0).HTResistance(3).ConductivitySourceName
                    End If

                Case geEditGridComboBoxesEnum.gePipeHTInsulation2Combo
                    If PipeObj(0).HTResistance(4).ConductivitySourceType = geResistanceSourceTypeEnum.geHTUserSpecified Then
                        grd.TextMatrix(grd.Row, 4) = CStr(PipeObj(0).HTResistance(4).Conductivity) & " " & PipeObj(0).ConductivityUnits
                    Else
                        grd.TextMatrix(grd.Row, 4) = PipeObj(0).HTResistance(4).ConductivitySourceName
                    End If

                Case geEditGridComboBoxesEnum.gePipeHTInsulation3Combo
                    If PipeObj(0).HTResistance(5).ConductivitySourceType = geResistanceSourceTypeEnum.geHTUserSpecified Then
                        grd.TextMatrix(grd.Row, 4) = CStr(PipeObj(0).HTResistance(5).Conductivity) & " " & PipeObj(0).ConductivityUnits
                    Else
                        grd.TextMatrix(grd.Row, 4) = PipeObj(0).HTResistance(5).ConductivitySourceName
                    End If

                ' Same rule as the layers above, applied to resistance index 6.
                Case geEditGridComboBoxesEnum.gePipeHTExternalBuriedCombo
                    If PipeObj(0).HTResistance(6).ConductivitySourceType = geResistanceSourceTypeEnum.geHTUserSpecified Then
                        grd.TextMatrix(grd.Row, 4) = CStr(PipeObj(0).HTResistance(6).Conductivity) & " " & PipeObj(0).ConductivityUnits
                    Else
                        grd.TextMatrix(grd.Row, 4) = PipeObj(0).HTResistance(6).ConductivitySourceName
                    End If
            End Select

        ElseIf grd.EditText = GetGEPipeGridComboListText(geSpecificPipeHTGridCombo.gesipeHTThickness) Then
            ' Only the pipe wall and insulation layers (indexes 2 to 5) have a thickness, each
            ' shown with its own ThicknessUnits. Fluid internal and external tags write nothing
            ' here.
            Select Case grd.Cell(CellPropertySettings.flxcpData, grd.Row, grd.Col, grd.Row, grd.Col)

                Case geEditGridComboBoxesEnum.gePipeHTPipeWallCombo
                    grd.TextMatrix(grd.Row, 4) = CStr(PipeObj(0).HTResistance(2).Thickness) & " " & PipeObj(0).HTResistance(2).ThicknessUnits

                Case geEditGridComboBoxesEnum.gePipeHTInsulation1Combo
                    grd.TextMatrix(grd.Row, 4) = CStr(PipeObj(0).HTResistance(3).Thickness) & " " & PipeObj(0).HTResistance(3).ThicknessUnits

                Case geEditGridComboBoxesEnum.gePipeHTInsulation2Combo
                    grd.TextMatrix(grd.Row, 4) = CStr(PipeObj(0).HTResistance(4).Thickness) & " " & PipeObj(0).HTResistance(4).ThicknessUnits

                Case geEditGridComboBoxesEnum.gePipeHTInsulation3Combo
                    grd.TextMatrix(grd.Row, 4) = CStr(PipeObj(0).HTResistance(5).Thickness) & " " & PipeObj(0).HTResistance(5).ThicknessUnits

            End Select

        ElseIf grd.EditText = GetGEPipeGridComboListText(geSpecificPipeHTGridCombo.gesipeHTAreaRatio) Then
            ' All six layers are covered, and the area ratio is shown as a bare number with no
            ' units.
            Select Case grd.Cell(CellPropertySettings.flxcpData, grd.Row, grd.Col, grd.Row, grd.Col)

                Case geEditGridComboBoxesEnum.gePipeHTFluidInternalCombo
                    grd.TextMatrix(grd.Row, 4) = CStr(PipeObj(0).HTResistance(1).HTAreaRatio)

                Case geEditGridComboBoxesEnum.gePipeHTPipeWallCombo
                    grd.TextMatrix(grd.Row, 4) = CStr(PipeObj(0).HTResistance(2).HTAreaRatio)

                Case geEditGridComboBoxesEnum.gePipeHTInsulation1Combo
                    grd.TextMatrix(grd.Row, 4) = CStr(PipeObj(0).HTResistance(3).HTAreaRatio)

                Case geEditGridComboBoxesEnum.gePipeHTInsulation2Combo
                    grd.TextMatrix(grd.Row, 4) = CStr(PipeObj(0).HTResistance(4).HTAreaRatio)

                Case geEditGridComboBoxesEnum.gePipeHTInsulation3Combo
                    grd.TextMatrix(grd.Row, 4) = CStr(PipeObj(0).HTResistance(5).HTAreaRatio)

                Case geEditGridComboBoxesEnum.gePipeHTExternalCombo
                    grd.TextMatrix(grd.Row, 4) = CStr(PipeObj(0).HTResistance(6).HTAreaRatio)

            End Select

        ElseIf grd.EditText = GetGEPipeGridComboListText(geSpecificPipeHTGridCombo.gesipeHTReset) Then

            ' Reset first moves the combo selection back to its first item. The descriptions
            ' written below are the same as those of the replace branch at the top.
            grd.ComboIndex = 0
            ' This tag-to-text mapping duplicates the one in the first branch, so a wording change
            ' in one should be copied to the other to keep them consistent.
            Select Case grd.Cell(CellPropertySettings.flxcpData, grd.Row, grd.Col, grd.Row, grd.Col)

                Case geEditGridComboBoxesEnum.gePipeHTFluidInternalCombo
                    grd.TextMatrix(grd.Row, 4) = "Replace Existing Fluid Internal Data"

                Case geEditGridComboBoxesEnum.gePipeHTPipeWallCombo
                    grd.TextMatrix(grd.Row, 4) = "Replace Existing Pipe Wall Data"
                Case geEditGridComboBoxesEnum.gePipeHTInsulation1Combo
                    grd.TextMatrix(grd.Row, 4) = "Replace Existing Insulation #1 Data"

                Case geEditGridComboBoxesEnum.gePipeHTInsulation2Combo
                    grd.TextMatrix(grd.Row, 4) = "Replace Existing Insulation #2 Data"

                Case geEditGridComboBoxesEnum.gePipeHTInsulation3Combo
                    grd.TextMatrix(grd.Row, 4) = "Replace Existing Insulation #3 Data"

                Case geEditGridComboBoxesEnum.gePipeHTExternalCombo
                    grd.TextMatrix(grd.Row, 4) = "Replace Existing External Data"

            End Select
        End If

    End Sub

#End Region

End Class
