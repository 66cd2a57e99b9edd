' Builds and maintains the heat-transfer part of the pipe dialog, driven by the current material,
' size and type combo selections. Each routine reads those combos as indices, using -1 when
' nothing is selected, and uses them to look into PipeMaterialList for wall thickness and
' insulation data sets. SetupHeatTransferGrid lays out one grid row per thermal layer: fluid in
' row 2, wall in row 3, insulations in rows 4 to 6 and the outer layer in row 7. CellEditable then
' applies the same layer rules to decide which cells a user may edit. UpdateHydraulicDiameter
' derives an equivalent diameter for non-circular geometries, and LoadResistanceTypes refills the
' resistance geometry list that SetupHeatTransferGrid later reads to label row 7.
Option Compare Text
Option Strict Off
Imports System.Math
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic
Imports VB = Microsoft.VisualBasic
Partial Class PipeForm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Rebuilds the insulation data source combo so it offers only the sources that currently have
    ''' data. The library source is offered only when a pipe type is selected and it has insulation
    ''' data sets; source 2 is offered only when custom insulations exist; source 0 is always
    ''' offered. The previous choice is kept when it is still offered, otherwise the library source,
    ''' then source 2, then source 0 is chosen, in that order of preference.
    ''' </summary>
    Friend Sub SetupInsulationDataSources()

        Dim DataBasePresent As Boolean
        Dim CustomPresent As Boolean
        Dim I As Integer
        Dim MaterialIndex As Integer
        Dim PipeSizeIndex As Integer
        Dim PipeTypeIndex As Integer
        Dim H As AFTComboBox

        MaterialIndex = Me.CMB_Material.AFTListSelectedValue
        If Me.CMB_Size.SelectedItem Is Nothing Then
            PipeSizeIndex = -1
        Else
            PipeSizeIndex = Me.CMB_Size.AFTListSelectedValue
        End If

        If Me.CMB_Type.SelectedItem Is Nothing Then
            PipeTypeIndex = -1
        Else
            PipeTypeIndex = Me.CMB_Type.AFTListSelectedValue
        End If

        ' A type index of 0 or -1 means no library pipe type, so the library lookup is skipped and
        ' no library insulation is offered.
        If PipeTypeIndex > 0 Then
            If PipeMaterialList(MaterialIndex).PipeSize(PipeSizeIndex).PipeType(PipeTypeIndex).NumInsulationDataSets(-1, -1) > 0 Then
                DataBasePresent = True
            Else
                DataBasePresent = False
            End If
        Else
            DataBasePresent = False
        End If

        If NumCustomInsulations > 0 Then
            CustomPresent = True
        Else
            CustomPresent = False
        End If

        ' The old selection is kept as a source value before the list is rebuilt; -1 means
        ' nothing was selected or the old source is no longer offered, and a default is picked below.
        H = Me.CMB_InsulationDataSource
        If H.SelectedItem Is Nothing Then
            I = -1
        Else
            I = H.AFTListSelectedValue
        End If
        If (I = Database And Not DataBasePresent) Or (I = 2 And Not CustomPresent) Then I = -1


        ' Items are added between BindStart and BindEnd, and the selection is set only after
        ' BindEnd, once the rebuilt list is in place.
        H.BindStart()
        If DataBasePresent And CustomPresent Then
            ' Me(n) supplies the display text for source n; KSourceIndex elsewhere maps that text
            ' back to the number.
            H.AFTListAdd(Me(Database), Database) ' Data Base
            H.AFTListAdd(Me(2), 2)
            H.AFTListAdd(Me(0), 0)

            H.BindEnd()
            If I <> -1 Then
                H.AFTListSetSelectedItem(I, True)
            Else
                H.AFTListSetSelectedItem(Database, True)
            End If

        ElseIf DataBasePresent Then
            H.AFTListAdd(Me(Database), Database) ' Data Base
            H.AFTListAdd(Me(0), 0)
            H.BindEnd()
            If I <> -1 Then
                H.AFTListSetSelectedItem(I, True)
            Else
                H.AFTListSetSelectedItem(Database, True)
            End If

        ElseIf CustomPresent Then
            H.AFTListAdd(Me(2), 2)
            H.AFTListAdd(Me(0), 0)
            H.BindEnd()
            If I <> -1 Then
                H.AFTListSetSelectedItem(I, True)
            Else
                H.AFTListSetSelectedItem(2, True)
            End If
        Else
            ' With no library or custom data, user-specified (0) is the only entry, so a kept
            ' selection here can only be 0.
            H.AFTListAdd(Me(0), 0)
            H.BindEnd()
            If I <> -1 Then
                H.AFTListSetSelectedItem(I, True)
            Else
                H.AFTListSetSelectedItem(0, True)
            End If

        End If
        H = Nothing

        Exit Sub


    End Sub


    ''' <summary>
    ''' Lays out GRD_HeatTransfer and fills it with the defaults for the selected pipe. Headings go
    ''' in ResistanceTypeRow and units in the row below it, and rows 2 to 7 hold one thermal layer
    ''' each. Source cells for rows 3 and 4 are passed through the grid's after-edit handler, so the
    ''' same follow-up a user edit would trigger runs during setup.
    ''' </summary>
    Private Sub SetupHeatTransferGrid()


        Dim I As Integer
        Dim GrayColor As Color = System.Drawing.Color.Black
        Dim MaterialIndex As Integer
        Dim PipeSizeIndex As Integer
        Dim PipeTypeIndex As Integer
        Dim conductivityString As String

        MaterialIndex = Me.CMB_Material.AFTListSelectedValue
        If Me.CMB_Size.SelectedItem Is Nothing Then
            PipeSizeIndex = -1
        Else
            PipeSizeIndex = Me.CMB_Size.AFTListSelectedValue
        End If

        If Me.CMB_Type.SelectedItem Is Nothing Then
            PipeTypeIndex = -1
        Else
            PipeTypeIndex = Me.CMB_Type.AFTListSelectedValue
        End If

        With GRD_HeatTransfer

            .InitRENVEVIAGrid(Me.Name, True)
            .WordWrap = False
            .Cols = 7
            ' Eight rows: the heading and units rows, then six layer rows from 2 to 7.
            .Rows = 8 'fluid, wall, insulation, system
            For I = 2 To .Rows - 1
                .RowHeight(I) = 20
            Next I

            Dim Col As Integer

            Col = 0
            .TextMatrix(2, Col) = "Fluid Internal"
            .TextMatrix(3, Col) = "Pipe Wall"
            For I = 3 To 5
                .RowData(I + 1) = 0
                .TextMatrix(I + 1, Col) = "Insulation #" & ToSTR(I - 2) & " (external)"
            Next I

            Col = 0
            .TextMatrix(ResistanceTypeRow, Col) = "Resistance" & vbCrLf & "Type"
            .TextMatrix(ResistanceTypeRow + 1, Col) = "Units"
            .TextMatrix(ResistanceTypeRow, ApplyCol) = "Apply"
            .TextMatrix(ResistanceTypeRow, ThicknessCol) = "Thickness"
            .TextMatrix(ResistanceTypeRow, HTAreaRatioCol) = "HT Area" & vbCrLf & "Ratio"
            .TextMatrix(ResistanceTypeRow, KSourceCol) = "Conductivity/Convection" & vbCrLf & "Data Source"
            .TextMatrix(ResistanceTypeRow, ConductivityCol) = "Conductivity"
            .TextMatrix(ResistanceTypeRow, UCol) = "Convection" & vbCrLf & "Coefficient"

            ' Fluid, wall and outer layer start applied. The three insulation rows start
            ' unapplied; only row 4 can later be switched on by a library default.
            .Cell(CellPropertySettings.flexcpChecked, 2, ApplyCol, 3, ApplyCol) = CellCheckedSettings.flexChecked
            .Cell(CellPropertySettings.flexcpChecked, 7, ApplyCol) = CellCheckedSettings.flexChecked

            .Cell(CellPropertySettings.flexcpChecked, 4, ApplyCol, 6, ApplyCol) = CellCheckedSettings.flexUnchecked


            ' HT area ratio starts at 1 in every layer row from 2 to 7.
            For I = 1 To 6
                .TextMatrix(I + 1, HTAreaRatioCol) = "1"
            Next I

            ' The fluid row always starts with source text 1 and the Gnielinski internal
            ' convection model.
            .TextMatrix(2, KSourceCol) = IntConvSourceText(1)
            .TextMatrix(2, UCol) = GetInternalConvectionModelText(pipeIntConvectionEnum.pipeIntConvectionGnielinski)


            ' Row 7 depends on two combos. With external resistance geometry it is an external
            ' layer with source text 0 and no conductivity. For a below-grade-in-backfill model it
            ' becomes "Soil" with a user-specified conductivity and no convection text. Otherwise
            ' it is external forced convection.
            If Me.CMB_ResistanceGeometry.AFTListSelectedValue = ResistanceTypeEnum.External Then
                .TextMatrix(7, Col) = "External"
                .TextMatrix(7, KSourceCol) = IntConvSourceText(0)
                .TextMatrix(7, ConductivityCol) = ""
            Else
                If Me.CMB_HeatTransferModel.AFTListSelectedValue = HeatTransferModelEnum.BelowGradeInBackfill Then
                    .TextMatrix(7, Col) = "Soil"
                    .TextMatrix(7, KSourceCol) = "User Specified"
                    .TextMatrix(7, UCol) = ""
                Else
                    .TextMatrix(7, Col) = "External"
                    .TextMatrix(7, KSourceCol) = IntConvSourceText(1)
                    .TextMatrix(7, UCol) = GetExternalConvectionModelText(pipeExtConvectionEnum.ForcedConvection)
                    .TextMatrix(7, ConductivityCol) = ""
                End If

            End If


            ' A stored unit of "None" is replaced by the preferred unit and written back to
            ' FormPipeObj, so the pipe object itself changes here, not just the grid.
            If FormPipeObj.ConductivityUnits = "None" Then
                FormPipeObj.ConductivityUnits = ParameterData.PreferredUnits(15)
            End If
            .TextMatrix(ResistanceTypeRow + 1, ConductivityCol) = FormPipeObj.ConductivityUnits

            If FormPipeObj.ThicknessUnits = "None" Then
                FormPipeObj.ThicknessUnits = ParameterData.PreferredUnits(10)
            End If
            .TextMatrix(ResistanceTypeRow + 1, ThicknessCol) = FormPipeObj.ThicknessUnits

            ' Unlike the two units above, a convection unit outside family 17 is only replaced in
            ' the grid; FormPipeObj.U_Units is left as it was.
            If IsUnitsInFamily(17, FormPipeObj.U_Units) Then
                .TextMatrix(ResistanceTypeRow + 1, UCol) = FormPipeObj.U_Units
            Else
                conductivityString = ParameterData.PreferredUnits(17)
                .TextMatrix(ResistanceTypeRow + 1, UCol) = conductivityString
            End If


            'wall conductivity value and source
            If MaterialIndex > 0 Then
                ' When the material has library data, the conductivity cell shows the text "From
                ' Database" rather than a number. CellEditable keeps that cell read-only while its
                ' source is not user-specified.
                If PipeMaterialList(MaterialIndex).DataExists(Database) Then
                    .TextMatrix(3, KSourceCol) = Me(Database)
                    .TextMatrix(3, ConductivityCol) = "From Database"

                Else
                    .TextMatrix(3, KSourceCol) = Me(0)
                End If

                ' Wall thickness is filled in only when a material is selected.
                SetThicknessInGrid(3)
            Else
                .TextMatrix(3, KSourceCol) = Me(0)
            End If
            ' Calls the after-edit handler directly so row 3 gets whatever the handler derives
            ' from a source change, exactly as if the user had picked that source.
            GRD_HeatTransfer_AfterEdit(GRD_HeatTransfer, New C1.Win.C1FlexGrid.RowColEventArgs(3, KSourceCol))

            Dim PT As CPipeType

            ' The nested library lookup is made only for a real type index, so PipeSizeIndex is
            ' trusted to match that type.
            If PipeTypeIndex > 0 Then
                PT = PipeMaterialList(MaterialIndex).PipeSize(PipeSizeIndex).PipeType(PipeTypeIndex)
                'insulation 1 conductivity value and source
                If PT.NumInsulationDataSets(-1, -1) > 0 Then
                    .TextMatrix(4, KSourceCol) = Me(Database)
                    ' The conductivity cell holds the default data set's text. CellEditable later
                    ' passes this text to InsulationDataSetIndex to find that set's thickness.
                    .TextMatrix(4, ConductivityCol) = PT.InsulationDataSetAndDatabaseDefault
                    .Cell(CellPropertySettings.flexcpChecked, 4, ApplyCol) = CellCheckedSettings.flexChecked
                    SetThicknessInGrid(4)
                Else
                    .TextMatrix(4, KSourceCol) = Me(0)
                End If
                PT = Nothing
            Else
                .TextMatrix(4, KSourceCol) = Me(0)
            End If

            'insulation 1 convection source values
            GRD_HeatTransfer_AfterEdit(GRD_HeatTransfer, New C1.Win.C1FlexGrid.RowColEventArgs(4, KSourceCol))

            ' Insulations 2 and 3 always start as user-specified, and the after-edit handler is
            ' not run for them.
            .TextMatrix(5, KSourceCol) = Me(0)
            .TextMatrix(6, KSourceCol) = Me(0)


            ' Alignment is set first per column and then per heading cell, so the centered
            ' headings override their column settings.
            For Col = 0 To 6
                .FixedAlignment(Col) = AlignmentSettings.flexAlignCenterBottom
            Next

            SetGridColAlignment(GRD_HeatTransfer, TextAlignEnum.LeftCenter, ResistanceTypeCol, 1, CType(-1, TextAlignEnum))
            SetGridColAlignment(GRD_HeatTransfer, TextAlignEnum.CenterCenter, ApplyCol, 1, CType(-1, TextAlignEnum))
            SetGridColAlignment(GRD_HeatTransfer, TextAlignEnum.RightCenter, ThicknessCol, 1, CType(-1, TextAlignEnum))
            SetGridColAlignment(GRD_HeatTransfer, TextAlignEnum.RightCenter, HTAreaRatioCol, 1, CType(-1, TextAlignEnum))
            SetGridColAlignment(GRD_HeatTransfer, TextAlignEnum.LeftCenter, KSourceCol, 1, CType(-1, TextAlignEnum))
            SetGridColAlignment(GRD_HeatTransfer, TextAlignEnum.RightCenter, ConductivityCol, 1, CType(-1, TextAlignEnum))
            SetGridColAlignment(GRD_HeatTransfer, TextAlignEnum.LeftCenter, UCol, 1, CType(-1, TextAlignEnum))
            SetGridCellAlignment(GRD_HeatTransfer, TextAlignEnum.CenterCenter, 0, ResistanceTypeCol)
            SetGridCellAlignment(GRD_HeatTransfer, TextAlignEnum.CenterCenter, ResistanceTypeRow, ApplyCol)
            SetGridCellAlignment(GRD_HeatTransfer, TextAlignEnum.CenterCenter, ResistanceTypeRow, KSourceCol)
            SetGridCellAlignment(GRD_HeatTransfer, TextAlignEnum.CenterCenter, ResistanceTypeRow, ConductivityCol)
            SetGridCellAlignment(GRD_HeatTransfer, TextAlignEnum.CenterCenter, ResistanceTypeRow, ThicknessCol)
            SetGridCellAlignment(GRD_HeatTransfer, TextAlignEnum.CenterCenter, ResistanceTypeRow, HTAreaRatioCol)
            SetGridCellAlignment(GRD_HeatTransfer, TextAlignEnum.CenterCenter, ResistanceTypeRow, UCol)

            SetGridCellAlignment(GRD_HeatTransfer, TextAlignEnum.LeftCenter, 2, UCol)

            SetGridCellAlignment(GRD_HeatTransfer, TextAlignEnum.LeftCenter, ResistanceTypeRow + 1, ConductivityCol)
            SetGridCellAlignment(GRD_HeatTransfer, TextAlignEnum.LeftCenter, ResistanceTypeRow + 1, ThicknessCol)

            SetGridCellAlignment(GRD_HeatTransfer, TextAlignEnum.LeftCenter, ResistanceTypeRow + 1, UCol)
            ' These colored cells match the cells CellEditable locks: thickness and conductivity
            ' for the fluid and outer rows, and convection for the wall and insulation rows. Row 7
            ' conductivity is the exception, because it is editable for the backfill model.
            SetGridCellColor(GRD_HeatTransfer, GrayColor, 2, ThicknessCol)
            SetGridCellColor(GRD_HeatTransfer, GrayColor, 7, ThicknessCol)
            SetGridCellColor(GRD_HeatTransfer, GrayColor, 2, ConductivityCol)
            SetGridCellColor(GRD_HeatTransfer, GrayColor, 7, ConductivityCol)
            SetGridCellColor(GRD_HeatTransfer, GrayColor, 3, UCol, 6, UCol)

            ' Gives the units row a button-face background from the resistance type column through
            ' the convection column.
            SetGridCellColor(GRD_HeatTransfer, SystemColors.ButtonFace, ResistanceTypeRow + 1, ResistanceTypeCol, ResistanceTypeRow + 1, UCol)


            GRD_HeatTransfer.DrawBottomBorder(ResistanceTypeRow, ResistanceTypeCol, ResistanceTypeRow, UCol, -1)
            GRD_HeatTransfer.DrawBottomBorder(ResistanceTypeRow + 1, ResistanceTypeCol, ResistanceTypeRow + 1, UCol, 2)
            SizeGridGeneric(GRD_HeatTransfer, 10, ResistanceTypeCol, False, False)

            ' Fixed widths are set after SizeGridGeneric, so these are the widths left in place
            ' for these columns.
            .ColWidth(ResistanceTypeCol) = 122
            .ColWidth(KSourceCol) = 135
            .ColWidth(ConductivityCol) = 180
            .ColWidth(UCol) = 185
            .ColWidth(ThicknessCol) = 90

            .Cell(CellPropertySettings.flexcpPictureAlignment, 2, ApplyCol, 7, ApplyCol) = PictureAlignmentSettings.flexPicAlignCenterCenter


            ' Row visibility is applied only after every row has its content.
            SetVisibleHTGridRows()


            ' Leaves the cursor on the fluid row's Apply cell.
            .Select(2, ApplyCol)


        End With

    End Sub

    ''' <summary>
    ''' Returns the selected geometry value, or 0 when nothing is selected; UpdateHydraulicDiameter
    ''' then treats 0 as the plain case.
    ''' </summary>
    Private Function getGeometryIndex() As Integer
        With CMB_Geometry
            If .SelectedIndex >= 0 Then
                getGeometryIndex = Me.CMB_Geometry.AFTListSelectedValue
            Else
                getGeometryIndex = 0
            End If
        End With

    End Function

    ''' <summary>
    ''' Derives the hydraulic diameter from the two non-cylinder dimensions and writes it into
    ''' TXT_InnerDiameter in that field's units. Geometries 0 and 3 leave the field untouched. Every
    ''' other geometry clears the field first, so any early exit (a missing value, a failed
    ''' magnitude check or the annulus order message) leaves it blank. Both inputs are converted to
    ''' feet, combined, and the result is converted into TXT_InnerDiameter's units.
    ''' </summary>
    Private Sub UpdateHydraulicDiameter()

        ' Errors are suppressed only in EXE_Mode; otherwise a conversion failure raises normally.
        If EXE_Mode Then On Error Resume Next

        Dim length1 As Single
        Dim length2 As Single
        Dim Error_Renamed As Boolean
        Dim message As String
        Dim Area1 As Single
        Dim Area2 As Single
        Dim HydraulicDiameter As Single

        Select Case getGeometryIndex()

            Case 0, 3

            Case Else
                Me.TXT_InnerDiameter.Text = ""
                If Len(Me.TXT_NonCylinder1.Text) > 0 And Len(Me.TXT_NonCylinder2.Text) > 0 Then

                    Select Case getGeometryIndex()

                        ' Annulus case: the gap between the outer pipe's inner diameter and the
                        ' inner pipe's outer diameter. For example, 0.5 ft and 0.3 ft give 0.2 ft.
                        ' Equal or reversed sizes show a message and return.
                        Case 1
                            CheckParameterMagnitude(TXT_NonCylinder1, "Outer Pipe ID", 0, magnitudeValueTypeEnum.GreaterThanOrEqual, 0, magnitudeValueTypeEnum.GreaterThan, Error_Renamed, False)
                            If Error_Renamed Then Exit Sub
                            CheckParameterMagnitude(TXT_NonCylinder2, "Inner Pipe OD", 0, magnitudeValueTypeEnum.GreaterThanOrEqual, 0, magnitudeValueTypeEnum.GreaterThan, Error_Renamed, False)
                            If Error_Renamed Then Exit Sub

                            length1 = Convert_To_Feet(Me.CMB_NonCylinder1Units.Text) * CSingle(Me.TXT_NonCylinder1.Text, False, False) 'outer pipe or duct
                            length2 = Convert_To_Feet(Me.CMB_NonCylinder2Units.Text) * CSingle(Me.TXT_NonCylinder2.Text, False, False) 'inner pipe outer diam

                            If length2 >= length1 Then
                                message = "Outer Pipe inner diameter must be greater than the Inner Pipe outer diameter."
                                ShowMessage(message, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                                Exit Sub
                            End If

                            HydraulicDiameter = Convert_From_Feet(Me.CMB_InnerDiameterUnits.Text) * (length1 - length2)

                        Case 2
                            CheckParameterMagnitude(TXT_NonCylinder1, "Coil Diameter", 0, magnitudeValueTypeEnum.GreaterThanOrEqual, 0, magnitudeValueTypeEnum.GreaterThan, Error_Renamed, False)
                            If Error_Renamed Then Exit Sub
                            CheckParameterMagnitude(TXT_NonCylinder2, "Coil Length", 0, magnitudeValueTypeEnum.GreaterThanOrEqual, 0, magnitudeValueTypeEnum.GreaterThan, Error_Renamed, False)
                            If Error_Renamed Then Exit Sub
                            ' Area1 is converted with a squared-length factor while Area2 uses a
                            ' length factor, and the result is 4 * Area1 / Area2. For example, 2
                            ' and 4 in feet give 2 ft. A zero Area2 leaves the diameter at 0.
                            Area1 = Convert_To_Feet_Squared(Me.CMB_NonCylinder1Units.Text) * CSingle(Me.TXT_NonCylinder1.Text, False, False) 'coil diameter
                            Area2 = Convert_To_Feet(Me.CMB_NonCylinder2Units.Text) * CSingle(Me.TXT_NonCylinder2.Text, False, False) 'coil length

                            If Area2 > 0 Then
                                HydraulicDiameter = Convert_From_Feet(Me.CMB_InnerDiameterUnits.Text) * (4 * Area1 / Area2)
                            End If

                        Case 4
                            CheckParameterMagnitude(TXT_NonCylinder1, "Duct Width", 0, magnitudeValueTypeEnum.GreaterThanOrEqual, 0, magnitudeValueTypeEnum.GreaterThan, Error_Renamed, False)
                            If Error_Renamed Then Exit Sub
                            CheckParameterMagnitude(TXT_NonCylinder2, "Duct Height", 0, magnitudeValueTypeEnum.GreaterThanOrEqual, 0, magnitudeValueTypeEnum.GreaterThan, Error_Renamed, False)
                            If Error_Renamed Then Exit Sub

                            ' Rectangular duct case: 2ab/(a+b). For example, a width of 0.4 ft and
                            ' a height of 0.6 ft give 2 * 0.24 / 1.0 = 0.48 ft.
                            Area1 = Convert_To_Feet(Me.CMB_NonCylinder1Units.Text) * CSingle(Me.TXT_NonCylinder1.Text, False, False)
                            Area2 = Convert_To_Feet(Me.CMB_NonCylinder2Units.Text) * CSingle(Me.TXT_NonCylinder2.Text, False, False)

                            If Area1 + Area2 > 0 Then
                                HydraulicDiameter = Convert_From_Feet(Me.CMB_InnerDiameterUnits.Text) * 2 * Area1 * Area2 / (Area1 + Area2)
                            End If

                    End Select

                    'put a minimum limit
                    If HydraulicDiameter < 0.001 Then
                        Me.TXT_InnerDiameter.Text = VB.Format(HydraulicDiameter, "0.000E+00")
                    Else
                        Me.TXT_InnerDiameter.Text = VB.Format(HydraulicDiameter, "0.#####")
                    End If
                End If

        End Select


    End Sub

    ''' <summary>
    ''' Refills the resistance geometry combo from the selected geometry. Geometries 0, 1 and 3
    ''' offer only not-applicable, and 4 offers only external. Geometry 2 offers every value from
    ''' not-applicable to external unless the heat-transfer model is below-grade-in-backfill, in
    ''' which case only not-applicable is offered. Geometry 2 always starts on not-applicable.
    ''' </summary>
    Private Sub LoadResistanceTypes()

        Dim J As Integer

        With CMB_ResistanceGeometry
            .BindStart()

            Select Case CMB_Geometry.AFTListSelectedValue
                Case 0, 1, 3
                    .AFTListAdd(GetResistanceText(ResistanceTypeEnum.NotApplicable), 0)
                    .BindEnd()
                    .AFTListSetSelectedItem(ResistanceTypeEnum.NotApplicable, True)
                Case 4
                    .AFTListAdd(GetResistanceText(ResistanceTypeEnum.External), 1)
                    .BindEnd()
                    .AFTListSetSelectedItem(ResistanceTypeEnum.External, True)

                Case 2
                    If CMB_HeatTransferModel.AFTListSelectedValue = HeatTransferModelEnum.BelowGradeInBackfill Then
                        .AFTListAdd(GetResistanceText(ResistanceTypeEnum.NotApplicable), 0)
                    Else
                        For J = ResistanceTypeEnum.NotApplicable To ResistanceTypeEnum.External
                            .AFTListAdd(GetResistanceText(J), J)
                        Next
                    End If

                    .BindEnd()
                    .AFTListSetSelectedItem(ResistanceTypeEnum.NotApplicable, True)
            End Select

        End With

        Exit Sub

    End Sub

    ''' <summary>
    ''' Decides whether a heat-transfer grid cell may be edited, starting from True and narrowing by
    ''' row and then column. It reads the same combo indices as the setup routine, and for thickness
    ''' cells it also checks library thickness data. The row and column arguments are only read.
    ''' </summary>
    Private Function CellEditable(ByRef Row As Integer, ByRef Col As Integer) As Boolean

        Dim Index As Integer
        Dim MaterialIndex As Integer
        Dim PipeSizeIndex As Integer
        Dim PipeTypeIndex As Integer
        Dim Pipe_Type As CPipeType

        CellEditable = True

        MaterialIndex = Me.CMB_Material.AFTListSelectedValue
        If Me.CMB_Size.SelectedItem Is Nothing Then
            PipeSizeIndex = -1
        Else
            PipeSizeIndex = Me.CMB_Size.AFTListSelectedValue
        End If


        If Me.CMB_Type.SelectedItem Is Nothing Then
            PipeTypeIndex = -1
        Else
            PipeTypeIndex = Me.CMB_Type.AFTListSelectedValue
        End If


        With Me.GRD_HeatTransfer

            Select Case Row

                ' The heading row is never editable. In the units row, only the convection,
                ' thickness and conductivity units can be changed.
                Case ResistanceTypeRow
                    CellEditable = False
                Case ResistanceTypeRow + 1
                    Select Case Col
                        Case UCol, ThicknessCol, ConductivityCol
                            CellEditable = True
                        Case ApplyCol, KSourceCol, HTAreaRatioCol
                            CellEditable = False
                    End Select
                Case Else
                    Select Case Col

                        ' Apply and HT area ratio are editable in every layer row.
                        Case ApplyCol
                            CellEditable = True

                        Case ThicknessCol
                            Select Case Row
                                Case 2, 7
                                    CellEditable = False

                                ' Wall thickness is locked when the selected library pipe type
                                ' supplies a positive wall thickness, and editable when there is
                                ' no type or the thickness is 0.
                                Case 3

                                    If PipeTypeIndex > 0 Then
                                        If PipeMaterialList(MaterialIndex).PipeSize(PipeSizeIndex).PipeType(PipeTypeIndex).WallThicknessFeet > 0 Then
                                            CellEditable = False
                                        Else
                                            CellEditable = True
                                        End If

                                    Else
                                        CellEditable = True
                                    End If

                                ' An insulation thickness is locked only when its source is the
                                ' library and the data set named in its conductivity cell has a
                                ' positive thickness.
                                Case 4, 5, 6
                                    If Me.KSourceIndex(.TextMatrix(Row, KSourceCol)) = Database And PipeTypeIndex > 0 Then
                                        Pipe_Type = PipeMaterialList(MaterialIndex).PipeSize(PipeSizeIndex).PipeType(PipeTypeIndex)
                                        Index = Pipe_Type.InsulationDataSetIndex(GRD_HeatTransfer.TextMatrix(Row, ConductivityCol), -1, True)
                                        ' Comparing an Integer with Nothing tests for 0, so a
                                        ' returned index of 0 leaves the cell editable.
                                        If Index = Nothing Then
                                            CellEditable = True
                                        Else
                                            If Pipe_Type.InsulationThicknessFeet(Index) > 0 Then
                                                CellEditable = False
                                            Else
                                                CellEditable = True
                                            End If
                                        End If
                                        Pipe_Type = Nothing
                                    Else
                                        CellEditable = True
                                    End If

                            End Select
                        Case HTAreaRatioCol
                            CellEditable = True

                        Case KSourceCol
                            ' Row 5 is not listed here, so its source cell keeps the initial True.
                            ' The outer row's source is fixed for the backfill model.
                            Select Case Row

                                Case 2
                                    CellEditable = True
                                Case 7
                                    If Me.CMB_HeatTransferModel.AFTListSelectedValue = HeatTransferModelEnum.BelowGradeInBackfill Then
                                        CellEditable = False
                                    Else
                                        CellEditable = True
                                    End If

                                Case 3, 4, 6
                                    CellEditable = True
                            End Select

                        ' Fluid conductivity is never editable. The outer row's conductivity is
                        ' editable only as soil in the backfill model. Wall conductivity is
                        ' editable only while its source text maps to 0.
                        Case ConductivityCol
                            Select Case Row
                                Case 2
                                    CellEditable = False
                                Case 7
                                    If Me.CMB_HeatTransferModel.AFTListSelectedValue = HeatTransferModelEnum.BelowGradeInBackfill Then
                                        CellEditable = True
                                    Else
                                        CellEditable = False
                                    End If
                                Case 3
                                    If Me.KSourceIndex(.TextMatrix(Row, KSourceCol)) = 0 Then
                                        CellEditable = True
                                    Else
                                        CellEditable = False
                                    End If

                                Case 4, 5, 6
                                    CellEditable = True
                            End Select

                        ' A convection coefficient can be entered only for the fluid row and for a
                        ' non-soil outer row.
                        Case UCol
                            Select Case Row
                                Case 2
                                    CellEditable = True
                                Case 7
                                    If Me.CMB_HeatTransferModel.AFTListSelectedValue = HeatTransferModelEnum.BelowGradeInBackfill Then
                                        CellEditable = False
                                    Else
                                        CellEditable = True
                                    End If
                                Case Else
                                    CellEditable = False
                            End Select


                        ' Columns not handled above, such as the resistance type labels, are
                        ' read-only in layer rows.
                        Case Else
                            CellEditable = False

                    End Select
            End Select


        End With


    End Function

End Class
