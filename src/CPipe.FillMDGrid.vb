' Builds one tab-delimited row describing a pipe's input settings and writes it into a grid,
' either appending a new row or overwriting an existing one. FillMDGrid walks the pipe's list of
' selected column codes in order. Each code's Case appends one or more cells, each prefixed by a
' tab, holding a value, its units, a label or a blank placeholder. The finished string is split
' into grid cells by tab position, so each branch of a code is written to emit the same number of
' cells and later columns stay aligned. The first cell is the pipe number, optionally joined with
' a scenario name.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Friend Class CPipe

    ''' <summary>
    ''' GridRow selects the mode: 0 appends a new row to LocalGrid, and any other value names an
    ''' existing row to overwrite. ScenarioName, when non-empty, is appended to the number in the
    ''' first cell. In both modes the grid row ends up tagged with PipeIndex through RowData.
    ''' </summary>
    Friend Sub FillMDGrid(ByRef GridRow As Integer, ByRef LocalGrid As RENVEVIAGrid, Optional ByRef ScenarioName As String = "")
        Dim rowString, StrBuff As String
        Dim LenUnits As String
        Dim GroupName As String
        Dim tmp As Single
        Dim i, j, eq As Integer
        ' Receives the result of CommonNumbers.NearInteger applied to the stored external
        ' convection coefficient, and is then passed on to GetExternalConvectionModelText.
        Dim ConvectionModel As Object
        Dim HT_Resist As CHTResistance
        Dim index As Integer
        Dim LocalComp As Integer

        ' In executable mode a failing statement is skipped and execution continues with the next
        ' one, so an error while formatting one column does not stop the row from being written to
        ' the grid. Outside that mode errors propagate to the caller.
        If GlobalMod.EXE_Mode Then
            On Error Resume Next
        End If

        ' Runs first, before the loop below reads mvarNumMDParameters and mvarMDParameters and
        ' before any column is formatted.
        TransferMDSettings()

        ' The first cell is the pipe number formatted with "###0", which always yields at least
        ' one digit and no grouping separators. Example: pipe 12 with ScenarioName "Base" gives
        ' "12 - Base"; with no scenario the cell is just "12".
        If ScenarioName = "" Then
            rowString = VB.Format(mvarNumber, "###0")
        Else
            rowString = VB.Format(mvarNumber, "###0") & " - " & ScenarioName
        End If


        ' Columns are emitted in the order held by mvarMDParameters, indexed from 1. Cells are
        ' placed purely by tab position, so this order has to match the grid's column layout. A
        ' code with no matching Case adds nothing to the row.
        For j = 1 To mvarNumMDParameters

            ' index is a column code, not a position. For example, if mvarMDParameters holds 1, 7,
            ' 9, the row gets the name, then the length and its units, then the diameter and its
            ' units.
            index = mvarMDParameters(j)

            Select Case index

                Case 1 'NAME
                    rowString = rowString & vbTab & mvarName

                ' A single cell showing Yes or No from the Defined property.
                Case 10 'IS PIPE DEFINED
                    If Defined = True Then
                        rowString = rowString & vbTab & "Yes"
                    Else
                        rowString = rowString & vbTab & "No"
                    End If

                ' Length takes two cells, the value and its units. When no length units are set,
                ' both cells are left empty (two tabs) rather than showing a bare number, which
                ' keeps the following columns in place. The value shown is LengthTotal, formatted
                ' with ToSTR.
                Case 7 ' LENGTH
                    If UnitsExist(mvarLengthUnits) = False Then
                        rowString = rowString & vbTab & vbTab
                    Else
                        rowString = rowString & vbTab & ToSTR(LengthTotal) & vbTab & mvarLengthUnits
                    End If

                ' Same two-cell pattern as length: the inside diameter and its units, or two empty
                ' cells when no diameter units are set.
                Case 9 ' INSIDE DIAMETER
                    If UnitsExist(mvarIDUnits) = False Then
                        rowString = rowString & vbTab & vbTab
                    Else
                        rowString = rowString & vbTab & ToSTR(mvarID) & vbTab & mvarIDUnits
                    End If

                ' Roughness always contributes three cells. The first holds the roughness database
                ' name, or "Unspecified" when it is empty. The other two are a value cell and a
                ' units or model-label cell chosen by mvarRoughnessType. Each branch below appends
                ' exactly two tabs, so the total stays at three.
                Case 11 ' ROUGHNESS

                    If EmptyString(mvarRoughnessDB) = True Then
                        rowString = rowString & vbTab & "Unspecified"
                    Else
                        rowString = rowString & vbTab & mvarRoughnessDB
                    End If

                    ' THE GRID DOES NOT DISPLAY ASTERICS IN ROUGHNESS COLUMN.

                    Select Case mvarRoughnessType

                        ' Types 0 and 10 show the absolute roughness with its stored units, or two
                        ' blanks when units are missing.
                        Case 0, 10
                            If UnitsExist(mvarRoughnessUnits) = True Then
                                rowString = rowString & vbTab & ToSTR(mvarRoughness)
                                rowString = rowString & vbTab & mvarRoughnessUnits
                            Else
                                rowString = rowString & vbTab & vbTab
                            End If

                        ' Type 1 shows the stored value as a relative roughness, labelled "Eps/D"
                        ' in the units cell.
                        Case 1
                            rowString = rowString & vbTab & ToSTR(mvarRoughness)
                            rowString = rowString & vbTab & "Eps/D"

                        ' Named-model types carry no number: the label goes in the value cell, and
                        ' the trailing tab leaves the units cell blank.
                        Case 2
                            rowString = rowString & vbTab & "Smooth" & vbTab

                        ' Types 3 and 4 show a coefficient only when it is positive. A zero or
                        ' negative value leaves the value cell empty, while the label still fills
                        ' the second cell.
                        Case 3
                            If mvarRoughness > 0 Then
                                rowString = rowString & vbTab & ToSTR(mvarRoughness)
                            Else
                                rowString = rowString & vbTab
                            End If
                            rowString = rowString & vbTab & "C Hazen-Williams"

                        Case 4
                            If mvarRoughness > 0 Then
                                rowString = rowString & vbTab & ToSTR(mvarRoughness)
                            Else
                                rowString = rowString & vbTab
                            End If
                            rowString = rowString & vbTab & "Explicit f"

                        Case 7
                            rowString = rowString & vbTab & "Frictionless" & vbTab

                        Case 5
                            rowString = rowString & vbTab & "MIT Crude Oil" & vbTab

                        Case 6
                            rowString = rowString & vbTab & "Miller Turbulent" & vbTab

                        Case 8
                            rowString = rowString & vbTab & "Weymouth" & vbTab

                        Case 9
                            rowString = rowString & vbTab & "Panhandle" & vbTab

                        ' Unrecognised roughness types still emit two empty cells, so the columns
                        ' after roughness stay aligned.
                        Case Else
                            rowString = rowString & vbTab & vbTab
                    End Select

                ' Losses take two cells when an equivalent-length method is active system-wide,
                ' and one cell otherwise. With PipeTotalEquivLengthFeet above zero, the length is
                ' shown in feet or converted to meters, formatted "####0.00". For example, 123.456
                ' feet under the English method shows "123.46" and "feet". A length of zero or
                ' less leaves both cells blank.
                Case 13 ' LOSSES
                    Select Case COMPDATA.SystemData.AltLossFactorMethod
                        Case GlobalMod.alternateLossMethodEnum.alternateLossMethodEquivLength_English, GlobalMod.alternateLossMethodEnum.alternateLossMethodEquivLength_Metric
                            If PipeTotalEquivLengthFeet > 0 Then
                                If (COMPDATA.SystemData.AltLossFactorMethod = GlobalMod.alternateLossMethodEnum.alternateLossMethodEquivLength_Metric) Then
                                    ' The metric value is the foot length multiplied by the factor
                                    ' UNITS.Convert_From_Feet returns for meters.
                                    tmp = UNITS.Convert_From_Feet("meters") * PipeTotalEquivLengthFeet
                                    LenUnits = "meters"
                                Else
                                    tmp = PipeTotalEquivLengthFeet
                                    LenUnits = "feet"
                                End If
                                rowString = rowString & vbTab & VB.Format(tmp, "####0.00") & vbTab & LenUnits
                            Else
                                rowString = rowString & vbTab & vbTab
                            End If
                        ' Any other loss method shows "Variable" when the pipe has dynamic losses,
                        ' and the stored loss factor otherwise.
                        Case Else
                            If Me.PipeHasDynamicLosses = True Then
                                rowString = rowString & vbTab & "Variable"
                            Else
                                rowString = rowString & vbTab & ToSTR(mvarLosses)
                            End If
                    End Select

                ' Design and scaling factors are single cells. The diameter ones are read for the
                ' input diameter through diaChangeEnum.diaInput.
                Case 53 'diameter design Factor
                    rowString = rowString & vbTab & ToSTR(DesignFactor(GlobalMod.diaChangeEnum.diaInput))

                Case 54  'loss Design Factor
                    rowString = rowString & vbTab & ToSTR(DesignFactorLosses)

                Case 51 'HT design Factor
                    rowString = rowString & vbTab & ToSTR(DesignFactorHeatTransfer)

                Case 104  'pipe Diameter Scaling Factor
                    rowString = rowString & vbTab & ToSTR(ScalingFactor(GlobalMod.diaChangeEnum.diaInput))

                ' Shows the diameter reduced by the scaling factor, taken as a percentage: ID ×
                ' (100 − factor) / 100. Example: ID 10 with factor 5 gives 10 × 95 / 100 = 9.5, in
                ' the inside diameter's units. A factor of zero or below leaves the diameter
                ' unchanged. Missing diameter units give two blank cells.
                Case 105 'DIAMETER after scaling
                    If UnitsExist(mvarIDUnits) = False Then
                        rowString = rowString & vbTab & vbTab
                    Else
                        If ScalingFactor(GlobalMod.diaChangeEnum.diaInput) > 0 Then
                            tmp = mvarID * (100.0 - ScalingFactor(GlobalMod.diaChangeEnum.diaInput)) / 100.0
                        Else
                            tmp = mvarID
                        End If
                        rowString = rowString & vbTab & ToSTR(tmp) & vbTab & mvarIDUnits
                    End If


                Case 12 'NUM parallel pipes
                    rowString = rowString & vbTab & ToSTR(mvarNumParallelPipes)


                ' A PartialFullPct of zero or less is reported as "Not used" instead of a number.
                Case 121
                    If PartialFullPct > 0 Then
                        rowString = rowString & vbTab & ToSTR(PartialFullPct)
                    Else
                        rowString = rowString & vbTab & "Not used"
                    End If


                ' WavespeedSource 0 reads "User Specified"; every other value reads "Calculated".
                Case 136 'wavespeed source
                    If WavespeedSource = 0 Then
                        rowString = rowString & vbTab & "User Specified"
                    Else
                        rowString = rowString & vbTab & "Calculated"
                    End If

                ' Wavespeed and its units fill two cells, or two blanks when no units are set.
                Case 135 'wavespeed
                    ' THE GRID COLUMN DOES NOT DISPLAY ASTERISKS
                    If UnitsExist(WavespeedUnits) = True Then
                        rowString = rowString & vbTab & ToSTR(Wavespeed)
                        rowString = rowString & vbTab & WavespeedUnits
                    Else
                        rowString = rowString & vbTab & vbTab
                    End If

                ' Two cells: the user impedance value and its units when B is positive, otherwise
                ' two blanks.
                Case 137 'wavespeed impedance
                    ' THE GRID COLUMN DOES NOT DISPLAY ASTERISKS
                    If B > 0 Then
                        rowString = rowString & vbTab & ToSTR(ImpedanceUserValue)
                        rowString = rowString & vbTab & ImpedanceUserUnits
                    Else
                        rowString = rowString & vbTab & vbTab
                    End If


                ' The flow value is formatted by FormattedNumber with the output digit count from
                ' COMPDATA.OutputData.Digits, and InitialFlow is passed for all three of its value
                ' arguments. The units check happens after formatting, so missing units still give
                ' two blank cells.
                Case 28 ' INITIAL FLOW

                    StrBuff = FormattedNumber(InitialFlow, InitialFlow, InitialFlow, COMPDATA.OutputData.Digits)
                    If UnitsExist(InitialFlowUnits) = True Then
                        rowString = rowString & vbTab & StrBuff & vbTab & InitialFlowUnits
                    Else
                        rowString = rowString & vbTab & vbTab
                    End If

                ' One cell lists both end junctions as "up, down", and a label of zero or less
                ' prints "None". Example: upstream 3 and no downstream junction gives "3, None".
                Case 40  'upstream and downstream junctions
                    StrBuff = ""

                    If UpstreamJctLabel > 0 Then
                        StrBuff = ToSTR(UpstreamJctLabel) & ", "
                    Else
                        StrBuff = "None, "
                    End If

                    If DownstreamJctLabel > 0 Then
                        StrBuff = StrBuff & ToSTR(DownstreamJctLabel)
                    Else
                        StrBuff = StrBuff & "None"
                    End If

                    rowString = rowString & vbTab & StrBuff


                ' The geometry code is turned into display text by GeometryText.
                Case 8 ' GEOMETRY
                    rowString = rowString & vbTab & GeometryText(Geometry)


                ' UnitsExist is applied here to the material name itself; when it reports False,
                ' the cell reads "User Specified".
                Case 4 ' MATERIAL NAME
                    If UnitsExist(Material) = False Then
                        rowString = rowString & vbTab & "User Specified"
                    Else
                        rowString = rowString & vbTab & Material
                    End If


                ' Size and material type each take one cell, left empty when UnitsExist reports no
                ' text.
                Case 5 ' MATERIAL'S SIZE

                    If UnitsExist(Size) = True Then
                        rowString = rowString & vbTab & Size
                    Else
                        rowString = rowString & vbTab
                    End If


                Case 6 'MATERIAL TYPE

                    If UnitsExist(MaterialType) = True Then
                        rowString = rowString & vbTab & MaterialType
                    Else
                        rowString = rowString & vbTab
                    End If


                ' One cell names the heat transfer model. The codes 0 through 7 are mapped to
                ' labels here, listed out of ascending order.
                Case 25 ' HEAT TRANSFER MODEL
                    Select Case Me.HeatTransferModel
                        Case 0
                            rowString = rowString & vbTab & "Adiabatic"
                        Case 1
                            rowString = rowString & vbTab & "Isothermal"
                        Case 3
                            rowString = rowString & vbTab & "Heat Flux"
                        Case 4
                            rowString = rowString & vbTab & "Heat Rate"
                        Case 2
                            rowString = rowString & vbTab & "Convective Heat Transfer"
                        Case 5
                            rowString = rowString & vbTab & "Conv. Heat Transfer and Heat Flux"
                        Case 6
                            rowString = rowString & vbTab & "Conv. Heat Transfer with Heat Tracing"
                        Case 7
                            rowString = rowString & vbTab & "Buried Pipe"
                    End Select

                ' Ambient temperature and its units, or two blanks when no units are set.
                Case 26 'AMBIENT TEMPERATURE
                    If UnitsExist(mvarAmbientTemperatureUnits) = True Then
                        rowString = rowString & vbTab & ToSTR(mvarAmbientTemperature)
                        rowString = rowString & vbTab & mvarAmbientTemperatureUnits
                    Else
                        rowString = rowString & vbTab & vbTab
                    End If


                ' One cell with the ambient fluid name as stored, written without an empty check.
                Case 142 'amb fluid for forced convection model
                    rowString = rowString & vbTab & AmbientFluidName

                ' Ambient fluid velocity and its units form two cells, or two blanks when no units
                ' exist.
                Case 141 'amb fluid sp. vel.; used in forced convection only
                    If UnitsExist(AmbientFluidVelocityUnits) = True Then
                        rowString = rowString & vbTab & ToSTR(AmbientFluidVelocity)
                        rowString = rowString & vbTab & AmbientFluidVelocityUnits
                    Else
                        rowString = rowString & vbTab & vbTab
                    End If

                ' Always two cells. Model 5 shows the heat flux that accompanies convection,
                ' appended without ToSTR formatting. Otherwise the overall U value appears only
                ' for models 3 and 4.
                Case 27 ' HEAT FLUX/U

                    If (Me.HeatTransferModel = 5) Then
                        If UnitsExist(mvarHeatFluxWithConvectionUnits) = True Then
                            rowString = rowString & vbTab & mvarHeatFluxWithConvection
                            rowString = rowString & vbTab & mvarHeatFluxWithConvectionUnits
                        Else
                            rowString = rowString & vbTab & vbTab
                        End If
                    Else

                        If UnitsExist(mvarU_Units) = True Then
                            ' Only Heat Transfer Mode 3 (Heat Flux) and Heat Transfer mode 4 (Heat Rate) use U values
                            If (Me.HeatTransferModel = 3) Or (Me.HeatTransferModel = 4) Then
                                rowString = rowString & vbTab & ToSTR(U)
                                rowString = rowString & vbTab & mvarU_Units
                            Else
                                ' If Heat Transfer Mode is not 3 or 4 then no U values
                                rowString = rowString & vbTab & vbTab
                            End If
                        Else
                            ' If no units exist then no U values
                            rowString = rowString & vbTab & vbTab
                        End If

                    End If

                ' One cell. For model 6 it names how tracing is specified: "Flux" for
                ' TraceTypeEnum.Flux and the power-and-turns wording for anything else. Other
                ' models leave it blank.
                Case 146 'trace type

                    If Me.HeatTransferModel = 6 Then
                        If TraceType = GlobalMod.TraceTypeEnum.Flux Then
                            rowString = rowString & vbTab & "Flux"
                        Else
                            rowString = rowString & vbTab & "Power and Number Turns"
                        End If
                    Else
                        rowString = rowString & vbTab
                    End If

                ' Tracing columns 144, 147 and 148 each emit two cells and are filled only under
                ' model 6. Every other model, or missing units, gives two blanks.
                Case 144 'heat flux for tracing

                    If (HeatTransferModel = 6) Then
                        If UnitsExist(mvarHeatFluxWithConvectionUnits) = True Then
                            rowString = rowString & vbTab & mvarHeatFluxWithConvection
                            rowString = rowString & vbTab & mvarHeatFluxWithConvectionUnits
                        Else
                            rowString = rowString & vbTab & vbTab
                        End If
                    Else
                        rowString = rowString & vbTab & vbTab
                    End If

                Case 147 ' power input

                    If (HeatTransferModel = 6) Then
                        If UnitsExist(PowerPerLenUnits) = True Then
                            rowString = rowString & vbTab & PowerPerLen
                            rowString = rowString & vbTab & PowerPerLenUnits
                        Else
                            rowString = rowString & vbTab & vbTab
                        End If
                    Else
                        rowString = rowString & vbTab & vbTab
                    End If

                Case 148  'num trace turns

                    If (HeatTransferModel = 6) Then
                        If UnitsExist(NumTurnsPerLenUnits) = True Then
                            rowString = rowString & vbTab & NumTurnsPerLen
                            ' The units cell is built by prefixing "turns/" to the stored length
                            ' unit; for example, a unit of "ft" gives "turns/ft".
                            rowString = rowString & vbTab & "turns/" & NumTurnsPerLenUnits
                        Else
                            rowString = rowString & vbTab & vbTab
                        End If
                    Else
                        rowString = rowString & vbTab & vbTab
                    End If


                ' Resistance columns use one of three layouts. When heat transfer is modeled, both
                ' inner branches emit 28 cells, so columns line up. These are 4 header cells, 3
                ' for internal convection, 3 for the first conduction layer, 5 for each of
                ' resistances 3 to 5, and 3 for external convection. When heat transfer is not
                ' modeled, only 5 cells are written, covering resistance 3.
                Case 70 'resistances
                    If (OUTPUT.IsHeatTransferModeled = True) Then

                        ' Models 2, 5, 6 and 7 show the full resistance stack from
                        ' mvarHTResistance slots 1 to 6. Other models fall to the shorter branch,
                        ' which fills only slot 3 and pads the rest with blanks.
                        If HeatTransferModel = 2 Or HeatTransferModel = 5 Or HeatTransferModel = 6 Or HeatTransferModel = 7 Then
                            ' Four header cells: the resistance geometry text, then the U,
                            ' conductivity and thickness unit labels that apply to the values in
                            ' the cells that follow.
                            rowString = rowString & vbTab & GetResistanceText(ResistanceGeometry)
                            rowString = rowString & vbTab & U_Units
                            rowString = rowString & vbTab & ConductivityUnits
                            rowString = rowString & vbTab & ThicknessUnits

                            '****   Internal Convection
                            HT_Resist = mvarHTResistance(1)

                            ' Slot 1 is internal convection: an applied Yes/No cell, then area
                            ' ratio and coefficient cells, or two blanks when it is not applied.
                            rowString = rowString & vbTab & COMMON.GetAppliedYesNo(HT_Resist.Applied)

                            If HT_Resist.Applied = False Then
                                rowString = rowString & vbTab & vbTab

                            Else
                                rowString = rowString & vbTab & ToSTR(HT_Resist.HTAreaRatio)

                                ' resistance sourcing
                                If HT_Resist.ConductivitySourceType = 1 Then
                                    ' With ConductivitySourceType 1, the ConvectionCoeff field is
                                    ' read as a model selector, 0 for Dittus-Boelter and 1 for
                                    ' Gnielinski, and the model name is shown. With any other
                                    ' source type, the numeric coefficient itself is printed.
                                    Select Case HT_Resist.ConvectionCoeff
                                        Case 0
                                            rowString = rowString & vbTab & GetInternalConvectionModelText(GlobalMod.pipeIntConvectionEnum.pipeIntConvectionDittusBoelter)
                                        Case 1
                                            rowString = rowString & vbTab & GetInternalConvectionModelText(GlobalMod.pipeIntConvectionEnum.pipeIntConvectionGnielinski)
                                    End Select
                                Else
                                    rowString = rowString & vbTab & ToSTR(HT_Resist.ConvectionCoeff)
                                End If


                            End If

                            ' The local reference is cleared after each slot, so each block reads
                            ' only the slot it assigned itself.
                            HT_Resist = Nothing

                            '****   conduction-1
                            HT_Resist = mvarHTResistance(2)

                            ' Slot 2 is the first conduction layer: the applied flag, the area
                            ' ratio, then either the conductivity value (source type 0) or the
                            ' trimmed name of the conductivity source.
                            rowString = rowString & vbTab & COMMON.GetAppliedYesNo(HT_Resist.Applied)

                            If HT_Resist.Applied = False Then
                                rowString = rowString & vbTab & vbTab

                            Else
                                rowString = rowString & vbTab & ToSTR(HT_Resist.HTAreaRatio)

                                ' resistance sourcing
                                If HT_Resist.ConductivitySourceType = 0 Then
                                    rowString = rowString & vbTab & ToSTR(HT_Resist.Conductivity)
                                Else
                                    rowString = rowString & vbTab & HT_Resist.ConductivitySourceName.Trim
                                End If

                            End If

                            HT_Resist = Nothing

                            '****  Track External Resistances
                            For eq = 3 To 5
                                ' Slots 3 to 5 each give five cells: the applied flag,
                                ' Internal/External from InternalResistanceFlag, area ratio,
                                ' thickness, and conductivity or source name. Unapplied slots pad
                                ' with four tabs to keep the same width.
                                HT_Resist = mvarHTResistance(eq)

                                rowString = rowString & vbTab & COMMON.GetAppliedYesNo(HT_Resist.Applied)

                                If HT_Resist.Applied = False Then
                                    rowString = rowString & vbTab & vbTab & vbTab & vbTab


                                Else
                                    If mvarHTResistance(eq).InternalResistanceFlag = True Then
                                        rowString = rowString & vbTab & "Internal"
                                    Else
                                        rowString = rowString & vbTab & "External"
                                    End If

                                    rowString = rowString & vbTab & ToSTR(HT_Resist.HTAreaRatio)
                                    rowString = rowString & vbTab & ToSTR(HT_Resist.Thickness)

                                    If HT_Resist.ConductivitySourceType = 0 Then
                                        rowString = rowString & vbTab & ToSTR(HT_Resist.Conductivity)
                                    Else
                                        rowString = rowString & vbTab & HT_Resist.ConductivitySourceName.Trim
                                    End If

                                End If

                                HT_Resist = Nothing
                            Next eq

                            '****   external convection
                            HT_Resist = mvarHTResistance(6)

                            ' Slot 6 is external convection: the applied flag, the area ratio,
                            ' then one cell whose content depends on the model and the source
                            ' type.
                            rowString = rowString & vbTab & COMMON.GetAppliedYesNo(HT_Resist.Applied)

                            If HT_Resist.Applied = False Then
                                rowString = rowString & vbTab & vbTab

                            Else
                                rowString = rowString & vbTab & ToSTR(HT_Resist.HTAreaRatio)

                                ' Buried pipe (model 7) has no external convection, so the
                                ' coefficient cell is left empty. Otherwise, source type 0, read
                                ' via the HTResistance(6) property, prints the coefficient. Any
                                ' other source converts the stored coefficient to an integer model
                                ' selector and shows that model's name.
                                If (Me.HeatTransferModel = 7) Then ' Buried pipe... no convection
                                    rowString = rowString & vbTab

                                ElseIf HTResistance(6).ConductivitySourceType = 0 Then
                                    rowString = rowString & vbTab & ToSTR(HT_Resist.ConvectionCoeff)

                                Else
                                    ConvectionModel = CommonNumbers.NearInteger(HT_Resist.ConvectionCoeff, True)
                                    rowString = rowString & vbTab & GetExternalConvectionModelText((ConvectionModel))
                                End If

                            End If

                            HT_Resist = Nothing

                        Else
                            ' This is the shorter heat transfer layout. It writes three empty
                            ' header cells plus thickness units, then six blanks standing in for
                            ' the internal convection and first conduction groups. As a result,
                            ' slot 3 lands in the same columns as in the full layout.
                            rowString = rowString & vbTab
                            rowString = rowString & vbTab
                            rowString = rowString & vbTab
                            rowString = rowString & vbTab & ThicknessUnits
                            rowString = rowString & New String(vbTab, 3)
                            rowString = rowString & New String(vbTab, 3)

                            ' Only slot 3 is filled; slots 4 and 5 become five blanks each, and
                            ' three final blanks take the place of the external convection group.
                            ' In this layout, conductivity source type 0 shows "User Specified"
                            ' instead of a value. Area ratio and thickness are appended without
                            ' ToSTR.
                            For eq = 3 To 5
                                If eq = 3 Then
                                    HT_Resist = mvarHTResistance(eq)

                                    rowString = rowString & vbTab & COMMON.GetAppliedYesNo(HT_Resist.Applied)

                                    If HT_Resist.Applied = False Then
                                        rowString = rowString & vbTab & vbTab & vbTab & vbTab

                                    Else
                                        If mvarHTResistance(eq).InternalResistanceFlag = True Then
                                            rowString = rowString & vbTab & "Internal"
                                        Else
                                            rowString = rowString & vbTab & "External"
                                        End If

                                        rowString = rowString & vbTab & HT_Resist.HTAreaRatio
                                        rowString = rowString & vbTab & HT_Resist.Thickness

                                        If HT_Resist.ConductivitySourceType = 0 Then
                                            rowString = rowString & vbTab & "User Specified"
                                        Else
                                            rowString = rowString & vbTab & HT_Resist.ConductivitySourceName.Trim
                                        End If

                                    End If

                                    HT_Resist = Nothing
                                Else
                                    rowString = rowString & New String(vbTab, 5)
                                End If
                            Next eq

                            rowString = rowString & New String(vbTab, 3)

                        End If

                    Else
                        ' When heat transfer is not modeled, the row carries only thickness units
                        ' and slot 3. Slot 3 gives the applied flag, Internal/External, thickness
                        ' and conductivity source, or three blanks when not applied. There is no
                        ' area ratio cell in this layout.
                        rowString = rowString & vbTab & ThicknessUnits


                        '****   External Insulation
                        eq = 3
                        HT_Resist = mvarHTResistance(eq)

                        rowString = rowString & vbTab & COMMON.GetAppliedYesNo(HT_Resist.Applied)


                        If HT_Resist.Applied = False Then
                            rowString = rowString & vbTab & vbTab & vbTab
                        Else
                            If mvarHTResistance(eq).InternalResistanceFlag = True Then
                                rowString = rowString & vbTab & "Internal"
                            Else
                                rowString = rowString & vbTab & "External"
                            End If

                            rowString = rowString & vbTab & ToSTR(HT_Resist.Thickness)

                            If HT_Resist.ConductivitySourceType = 0 Then
                                rowString = rowString & vbTab & "User Specified"
                            Else
                                rowString = rowString & vbTab & HT_Resist.ConductivitySourceName.Trim
                            End If
                        End If

                        HT_Resist = Nothing

                    End If


                ' Four cells: the soil conductivity and the burial depth, each followed by its
                ' units. Both values come from resistance slot 6: conductivity from its
                ' Conductivity and depth from its Thickness.
                Case 143 ' pipe conductivity and depth

                    ' Load Conductivity & Pipe Depth units
                    If UnitsExist(ConductivityUnits) = True Then
                        rowString = rowString & vbTab & ToSTR(HTResistance(6).Conductivity)
                        rowString = rowString & vbTab & ConductivityUnits
                    Else
                        rowString = rowString & vbTab & vbTab
                    End If


                    If UnitsExist(PipeSoilDepthUnits) = True Then
                        rowString = rowString & vbTab & ToSTR(HTResistance(6).Thickness)
                        rowString = rowString & vbTab & PipeSoilDepthUnits
                    Else
                        rowString = rowString & vbTab & vbTab
                    End If



                ' FluidType 0 with a non-empty name is marked with an "Alias: " prefix. Other
                ' types show the name as is, and an empty name leaves the cell blank.
                Case 14 ' FLUID NAME

                    If FluidType = 0 And Not EmptyString(FluidName) Then
                        rowString = rowString & vbTab & "Alias: " & FluidName
                    ElseIf Not EmptyString(FluidName) Then
                        rowString = rowString & vbTab & FluidName
                    Else
                        rowString = rowString & vbTab
                    End If


                ' Fluid pressure, temperature, density, viscosity and vapor pressure all follow
                ' the value-and-units pattern, with two blanks when units are missing.
                Case 15  ' FLUID PRESSURE
                    If UnitsExist(FluidPressureUnits) = True Then
                        rowString = rowString & vbTab & ToSTR(FluidPressure)
                        rowString = rowString & vbTab & FluidPressureUnits
                    Else
                        rowString = rowString & vbTab & vbTab
                    End If


                Case 16 ' FLUID TEMPERATURE
                    If UnitsExist(FluidTemperatureUnits) = True Then
                        rowString = rowString & vbTab & ToSTR(FluidTemperature)
                        rowString = rowString & vbTab & FluidTemperatureUnits
                    Else
                        rowString = rowString & vbTab & vbTab
                    End If

                Case 17   ' FLUID DENSITY
                    If UnitsExist(FluidDensityUnits) = True Then
                        rowString = rowString & vbTab & ToSTR(FluidDensity)
                        rowString = rowString & vbTab & FluidDensityUnits
                    Else
                        rowString = rowString & vbTab & vbTab
                    End If

                Case 18 ' FLUID VISCOSITY
                    If UnitsExist(FluidViscosityUnits) = True Then
                        rowString = rowString & vbTab & ToSTR(FluidViscosity)
                        rowString = rowString & vbTab & FluidViscosityUnits
                    Else
                        rowString = rowString & vbTab & vbTab
                    End If

                ' Bulk modulus is shown only when system data has VariableProperties equal to 1
                ' and its units are set; otherwise the two cells are blank.
                Case 20 ' FLUID BULK MODULUS
                    If UnitsExist(FluidBulkModulusUnits) = True And COMPDATA.SystemData.VariableProperties = 1 Then
                        rowString = rowString & vbTab & ToSTR(FluidBulkModulus)
                        rowString = rowString & vbTab & FluidBulkModulusUnits
                    Else
                        rowString = rowString & vbTab & vbTab
                    End If

                Case 19 ' FLUID VAPOR PRESSURE
                    If UnitsExist(FluidVaporPressureUnits) = True Then
                        rowString = rowString & vbTab & ToSTR(FluidVaporPressure)
                        rowString = rowString & vbTab & FluidVaporPressureUnits
                    Else
                        rowString = rowString & vbTab & vbTab
                    End If

                ' Each non-cylindrical dimension column is filled only for one Geometry code: 55
                ' and 56 for geometry 1, 57 and 58 for geometry 2, 59 for geometry 3, and 66 and
                ' 67 for geometry 4. Any other geometry leaves the pair blank, so all these
                ' columns can appear together without shifting.
                Case 55  'Non-cylinder channel flow... dimension1
                    If (UnitsExist(NonCylinderDimension1Units)) And (Me.Geometry = 1) Then
                        rowString = rowString & vbTab & ToSTR(NonCylinderDimension1)
                        rowString = rowString & vbTab & NonCylinderDimension1Units
                    Else
                        rowString = rowString & vbTab & vbTab
                    End If

                Case 56 'Non-cylinder channel flow... dimension2
                    If (UnitsExist(NonCylinderDimension2Units)) And (Me.Geometry = 1) Then
                        rowString = rowString & vbTab & ToSTR(NonCylinderDimension2)
                        rowString = rowString & vbTab & NonCylinderDimension2Units
                    Else
                        rowString = rowString & vbTab & vbTab
                    End If

                Case 66  'Non-cylinder channel flow... dimension1
                    If (UnitsExist(NonCylinderDimension1Units)) And (Me.Geometry = 4) Then
                        rowString = rowString & vbTab & ToSTR(NonCylinderDimension1)
                        rowString = rowString & vbTab & NonCylinderDimension1Units
                    Else
                        rowString = rowString & vbTab & vbTab
                    End If

                Case 67 'Non-cylinder channel flow... dimension2
                    If (UnitsExist(NonCylinderDimension2Units)) And (Me.Geometry = 4) Then
                        rowString = rowString & vbTab & ToSTR(NonCylinderDimension2)
                        rowString = rowString & vbTab & NonCylinderDimension2Units
                    Else
                        rowString = rowString & vbTab & vbTab
                    End If

                Case 57 ' Non-cylinder channel flow... Any dimension
                    If (UnitsExist(NonCylinderDimension1Units)) And (Me.Geometry = 2) Then
                        rowString = rowString & vbTab & ToSTR(NonCylinderDimension1)
                        rowString = rowString & vbTab & NonCylinderDimension1Units
                    Else
                        rowString = rowString & vbTab & vbTab
                    End If

                Case 58  ' Non-cylinder channel flow... Any dimension
                    If (UnitsExist(NonCylinderDimension2Units)) And (Me.Geometry = 2) Then
                        rowString = rowString & vbTab & ToSTR(NonCylinderDimension2)
                        rowString = rowString & vbTab & NonCylinderDimension2Units
                    Else
                        rowString = rowString & vbTab & vbTab
                    End If

                Case 59 'Non-cylinder channel flow... Any dimension
                    If (UnitsExist(NonCylinderDimension1Units)) And (Me.Geometry = 3) Then
                        rowString = rowString & vbTab & ToSTR(NonCylinderDimension1)
                        rowString = rowString & vbTab & NonCylinderDimension1Units
                    Else
                        rowString = rowString & vbTab & vbTab
                    End If

                ' Wall thickness and elastic modulus use the value-and-units pair. Poisson ratio
                ' and restraint value are single cells, left blank unless positive.
                Case 130  ' wall thickness
                    If (UnitsExist(WallThicknessUnits) = True) Then
                        rowString = rowString & vbTab & ToSTR(WallThickness)
                        rowString = rowString & vbTab & WallThicknessUnits
                    Else
                        rowString = rowString & vbTab & vbTab
                    End If

                Case 131  ' modulus of elasticity
                    If (UnitsExist(ModulusElasticityUnits) = True) Then
                        rowString = rowString & vbTab & ToSTR(ModulusElasticity)
                        rowString = rowString & vbTab & ModulusElasticityUnits
                    Else
                        rowString = rowString & vbTab & vbTab
                    End If

                Case 132  ' poisson
                    If (PoissonRatio > 0) Then
                        rowString = rowString & vbTab & ToSTR(PoissonRatio)
                    Else
                        rowString = rowString & vbTab
                    End If


                ' Restraint type is shown as the text from GetRestraintText, called with False as
                ' its second argument.
                Case 133  ' restraint type
                    rowString = rowString & vbTab & GetRestraintText(RestraintType, False)

                Case 134    ' restraint value
                    If (RestraintValue > 0) Then
                        rowString = rowString & vbTab & ToSTR(RestraintValue)
                    Else
                        rowString = rowString & vbTab
                    End If

                ' Rock/soil rigidity applies only when the restraint text, lower-cased, equals
                ' "circular tunnel (lined)" or "buried pipe". Other restraints show "N/A" in both
                ' cells. The check depends on GetRestraintText returning exactly these wordings.
                Case 145   ' rock soil rigidity
                    If (GetRestraintText(RestraintType, False).ToLower = "circular tunnel (lined)") Or (GetRestraintText(RestraintType, False).ToLower = "buried pipe") Then
                        If UnitsExist(RockSoilRigidityUnits) = True Then
                            rowString = rowString & vbTab & ToSTR(RockSoilRigidity)
                            rowString = rowString & vbTab & RockSoilRigidityUnits
                        Else
                            rowString = rowString & vbTab & vbTab
                        End If
                    Else
                        rowString = rowString & vbTab & "N/A"
                        rowString = rowString & vbTab & "N/A"
                    End If
                ' SpecialCondition values 0, 1 and 2 map to None, Closed and Open in a single
                ' cell.
                Case 3 'special condition
                    Select Case SpecialCondition
                        Case 0
                            StrBuff = "None"
                        Case 1
                            StrBuff = "Closed"
                        Case 2
                            StrBuff = "Open"
                    End Select
                    rowString = rowString & vbTab & StrBuff

                ' Three cells: pressure, units, and "Upstream" when ReferencePressureLocation is 1
                ' or "Downstream" for any other value. The number uses ToString rather than ToSTR.
                ' Missing units give "None" and two blanks.
                Case 139 'reference pressure and location
                    If UnitsExist(ReferencePressureUnits) = True Then
                        If ReferencePressureLocation = 1 Then
                            StrBuff = ReferencePressure.ToString & vbTab & ReferencePressureUnits & vbTab & "Upstream"
                        Else
                            StrBuff = ReferencePressure.ToString & vbTab & ReferencePressureUnits & vbTab & "Downstream"
                        End If
                    Else
                        StrBuff = "None" & vbTab & vbTab
                    End If
                    rowString = rowString & vbTab & StrBuff

                ' The count of design alerts, as a single cell.
                Case 52  'design alerts - number of
                    StrBuff = ToSTR(NumDesignAlerts)
                    rowString = rowString & vbTab & StrBuff

                ' Lists which labels are shown on the workspace. It tests flags 1, 2, 4 and 8 in
                ' that order and joins the hits with ", ". Example: Number and Size shown gives
                ' "Number, Size". ShowNameNum 0 gives "None" without testing the flags.
                Case 2
                    If ShowNameNum = 0 Then
                        StrBuff = "None"
                    Else
                        StrBuff = ""
                        If IsTextShownOnWksp(1) = True Then StrBuff = "Number"
                        If IsTextShownOnWksp(2) = True Then
                            If Not String.IsNullOrEmpty(StrBuff) Then
                                StrBuff = StrBuff & ", "
                            End If
                            StrBuff = StrBuff + "Name"
                        End If
                        If IsTextShownOnWksp(4) Then
                            If Not String.IsNullOrEmpty(StrBuff) Then
                                StrBuff = StrBuff & ", "
                            End If
                            StrBuff = StrBuff + "Size"
                        End If
                        If IsTextShownOnWksp(8) Then
                            If Not String.IsNullOrEmpty(StrBuff) Then
                                StrBuff = StrBuff & ", "
                            End If
                            StrBuff = StrBuff + "Schedule"
                        End If
                    End If
                    rowString = rowString & vbTab & StrBuff

                ' Only ShowOnWorkspace values 0 and 5 are mapped, to "Not Shown" and "Shown".
                Case 41 'show object
                    Select Case ShowOnWorkspace
                        Case 0
                            StrBuff = "Not Shown"
                        Case 5
                            StrBuff = "Shown"
                    End Select

                    rowString = rowString & vbTab & StrBuff


                ' ShowInOutput uses 0 for "Not Shown" and -1, the integer value of True in Visual
                ' Basic, for "Shown".
                Case 42 'show in output reports
                    Select Case ShowInOutput
                        Case 0
                            StrBuff = "Not Shown"
                        Case -1
                            StrBuff = "Shown"
                    End Select
                    rowString = rowString & vbTab & StrBuff

                ' Builds a comma list from bits 5, 1, 2 and 4 of ShowOnVR, in that order and
                ' without spaces, then drops any trailing comma. Example: bits 5 and 2 set give
                ' "Pipe,Name," trimmed to "Pipe,Name". No bits set gives "None".
                Case 43 ' show on variable report
                    StrBuff = ""
                    If GetBit(5, ShowOnVR) = 1 Then StrBuff = StrBuff & "Pipe,"
                    If GetBit(1, ShowOnVR) = 1 Then StrBuff = StrBuff & "Number,"
                    If GetBit(2, ShowOnVR) = 1 Then StrBuff = StrBuff & "Name,"
                    If GetBit(4, ShowOnVR) = 1 Then StrBuff = StrBuff & "Data"

                    If String.IsNullOrEmpty(StrBuff) Then
                        StrBuff = "None"
                    ElseIf StrBuff.Substring(StrBuff.Length - 1) = "," Then
                        StrBuff = StrBuff.Substring(0, StrBuff.Length - 1)
                    End If

                    rowString = rowString & vbTab & StrBuff

                ' Maps mvarOptimizeFlag values 5, 3, 2 and 1 to their labels; 0 and any other
                ' value read "Not Sized".
                Case 30 'optimization status (optimization options only)

                    If mvarOptimizeFlag = 5 Then
                        rowString = rowString & vbTab & "Sized"
                    ElseIf mvarOptimizeFlag = 3 Then
                        rowString = rowString & vbTab & "Cost in Sizing"
                    ElseIf mvarOptimizeFlag = 2 Then
                        rowString = rowString & vbTab & "Cost Report Only"
                    ElseIf mvarOptimizeFlag = 1 Then
                        rowString = rowString & vbTab & "Dependent Design Case"
                    Else
                        rowString = rowString & vbTab & "Not Sized"
                    End If

                ' The pipe number is converted to an index with PipeIndexFromTag before the size
                ' group is looked up. A lookup result of "None" is shown as "Not in Group".
                Case 33 'optimization Pipe size group (optimization options only)

                    LocalComp = PipeIndexFromTag(Number)
                    GroupName = GetPipeCommonSizeGroupName(LocalComp)
                    If GroupName = "None" Then
                        rowString = rowString & vbTab & "Not in Group"
                    Else
                        rowString = rowString & vbTab & GroupName
                    End If

                ' The size range name appears only for discrete or dependent pipes; other pipes
                ' show "N/A".
                Case 31  ' pipe size range (optimization options only)

                    If IsPipeDiscreteOrDependent Then
                        rowString = rowString & vbTab & PipeSizeRangeName
                    Else
                        rowString = rowString & vbTab & "N/A"
                    End If

                ' Constraint names are read from the 1-based mvarConstraintName array and joined
                ' with ", ", and a count of zero shows "None". Example: two constraints named A
                ' and B give "A, B".
                Case 32  'list of constraint names (optimization options only)
                    If mvarNumConstraints = 0 Then
                        rowString = rowString & vbTab & "None"
                    Else
                        StrBuff = ""
                        For i = 1 To mvarNumConstraints
                            If i > 1 Then StrBuff = StrBuff & ", "
                            StrBuff = StrBuff & mvarConstraintName(i)
                        Next i
                        rowString = rowString & vbTab & StrBuff
                    End If

                Case 110 ' zero cost if initial (optimization options only)
                    If ZeroCostIfOptIsInitial Then
                        rowString = rowString & vbTab & "Yes"
                    Else
                        rowString = rowString & vbTab & "No"
                    End If
                ' Cost columns 34 to 38 share a gate. They show "N/A" when ShowFullCostInfo is
                ' False and carry values only when mvarOptimizeFlag is 2. Otherwise column 34
                ' shows "N/A" and the multipliers show "None".
                Case 34 'cost detail - material (optimization options only)

                    If Not ShowFullCostInfo() Then
                        rowString = rowString & vbTab & "N/A"
                    ElseIf mvarOptimizeFlag = 2 Then
                        If IsAllCostDBsSelected() Then
                            rowString = rowString & vbTab & "All"
                        Else
                            rowString = rowString & vbTab & "Selected"
                        End If
                    Else
                        rowString = rowString & vbTab & "N/A"
                    End If

                ' Multipliers carry a "%" suffix when mvarCostMultUnits equals "Percent";
                ' otherwise the bare number is shown.
                Case 35  'cost multiplier - material (optimization options only)
                    If Not ShowFullCostInfo() Then
                        rowString = rowString & vbTab & "N/A"
                    ElseIf mvarOptimizeFlag = 2 Then
                        If mvarCostMultUnits = "Percent" Then
                            rowString = rowString & vbTab & ToSTR(GetCostMult(GlobalMod.optobjCostTypeEnum.optobjCostTypeMaterial)) & "%"
                        Else
                            rowString = rowString & vbTab & ToSTR(GetCostMult(GlobalMod.optobjCostTypeEnum.optobjCostTypeMaterial))
                        End If
                    Else
                        rowString = rowString & vbTab & "None"
                    End If

                Case 37  'cost detail - installation (optimization options only)
                    If Not ShowFullCostInfo() Then
                        rowString = rowString & vbTab & "N/A"
                    ElseIf mvarOptimizeFlag = 2 Then
                        If mvarCostMultUnits = "Percent" Then
                            rowString = rowString & vbTab & ToSTR(GetCostMult(GlobalMod.optobjCostTypeEnum.optobjCostTypeInstallation)) & "%"
                        Else
                            rowString = rowString & vbTab & ToSTR(GetCostMult(GlobalMod.optobjCostTypeEnum.optobjCostTypeInstallation))
                        End If
                    Else
                        rowString = rowString & vbTab & "None"
                    End If

                Case 38  'cost detail - maint (optimization options only)
                    If Not ShowFullCostInfo() Then
                        rowString = rowString & vbTab & "N/A"
                    ElseIf mvarOptimizeFlag = 2 Then
                        If mvarCostMultUnits = "Percent" Then
                            rowString = rowString & vbTab & ToSTR(GetCostMult(GlobalMod.optobjCostTypeEnum.optobjCostTypeMaintenance)) & "%"
                        Else
                            rowString = rowString & vbTab & ToSTR(GetCostMult(GlobalMod.optobjCostTypeEnum.optobjCostTypeMaintenance))
                        End If
                    Else
                        rowString = rowString & vbTab & "None"
                    End If

                ' The miscellaneous multiplier is fetched by calling GetCostMult without a cost
                ' type argument.
                Case 36  'cost detail - misc (optimization options only)
                    If Not ShowFullCostInfo() Then
                        rowString = rowString & vbTab & "N/A"
                    ElseIf mvarOptimizeFlag = 2 Then
                        If mvarCostMultUnits = "Percent" Then
                            rowString = rowString & vbTab & ToSTR(GetCostMult()) & "%"
                        Else
                            rowString = rowString & vbTab & ToSTR(GetCostMult())
                        End If
                    Else
                        rowString = rowString & vbTab & "None"
                    End If


                ' Service start and end show only when full cost info is shown and
                ' mvarOptimizeFlag is 2 or more. A value of -9999 marks an unset year and leaves
                ' the cell blank. The value is followed by a space and ServiceUnits; for example,
                ' 5 and "years" give "5 years".
                Case 101 ' Pipe Service year.. start
                    If Not ShowFullCostInfo() Then
                        rowString = rowString & vbTab & "N/A"
                    ElseIf mvarOptimizeFlag < 2 Then
                        rowString = rowString & vbTab
                    Else
                        If ServiceStart <> -9999 Then
                            rowString = rowString & vbTab & ToSTR(ServiceStart) & " " & ServiceUnits
                        Else
                            rowString = rowString & vbTab
                        End If
                    End If

                Case 102  ' Pipe Service year.. end
                    If Not ShowFullCostInfo() Then
                        rowString = rowString & vbTab & "N/A"
                    ElseIf mvarOptimizeFlag < 2 Then
                        rowString = rowString & vbTab
                    Else
                        If ServiceEnd <> -9999 Then
                            rowString = rowString & vbTab & ToSTR(ServiceEnd) & " " & ServiceUnits
                        Else
                            rowString = rowString & vbTab
                        End If
                    End If

            End Select

        Next j

        ' GridRow 0 appends the row with AddItem, initialises cell data for the new last row at
        ' Rows - 1, and stores PipeIndex in that row's RowData.
        If (GridRow = 0) Then
            With LocalGrid
                .AddItem(rowString)
                .InitCellDataStructForRow(.Rows - 1)
                .RowData(.Rows - 1) = PipeIndex
            End With

        Else
            ' Otherwise the existing row is selected from column 0 to the last column, and the
            ' tab-delimited string is assigned to Clip, spreading its cells across that range. Row
            ' and RowSel are both set to GridRow, so the selection covers that one row. RowData is
            ' refreshed with PipeIndex as well.
            With LocalGrid
                .RowSel = GridRow
                .Row = GridRow
                .Col = 0
                .ColSel = .Cols - 1
                .Clip = rowString
                .RowData(.Row) = PipeIndex
            End With
        End If


    End Sub


End Class
