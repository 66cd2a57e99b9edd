Imports DevExpress.XtraEditors

Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic

Partial Friend Class SizingDesignRequirementsUC
    Inherits UserControl

#Region " Class-Level Declarations "
#End Region

#Region " Private Family Procedures "
    ''' <summary>
    ''' Rewrites the header row of the design-requirement grid for the active object type and then
    ''' styles and sizes it. Each set column shows the set name, a line break, and the set's first
    ''' limit or "Undefined".
    ''' </summary>
    Private Sub UpdateDRApplicationGridHeaders()
        Dim setIndex As Integer
        Dim setConstraintName, setString, setStringSymbol, setUnits As String
        Dim i As Integer

        Select Case ActiveDesignReqObjType
            Case constraintTypeEnum.constraintPipes
                With GRD_DesignReqApplication
                    ' Height 40 leaves room for the two-line name-and-limit header.
                    .RowHeight(0) = 40

                    .Cell(CellPropertySettings.flexcpText, 0, 0) = "Common Size Groups" ' first cell is column for set names, second cell is dummy to look like column 1 maps to pipe constraint set 1, column 2 to constraint set 2, etc...
                    CommonControls.SetGridCellDataInteger(GRD_DesignReqApplication, 0, 0, 0)  ' set 1 = deafult pipe constraint set =1 by definition

                    ' Column i shows constraint set i, so each set from 1 to Cols - 1 must exist.
                    ' Only the first constraint of each set, index 1, is shown in the header.
                    For i = 1 To .Cols - 1 'put labels in of constraint set name and constraint using DR app for the set
                        setConstraintName = PipeConstraints.ConstraintSet(i).SetName
                        setIndex = PipeConstraints.ConstraintSet(i).ConstraintIndex(1)
                        ' Single.MinValue marks a first constraint with no value. Those sets take
                        ' the "Undefined" label below.
                        If PipeConstraints.ConstraintSet(i).ConstraintValue(1) <> Single.MinValue Then
                            setString = CommonStrings.ToSTR(PipeConstraints.ConstraintSet(i).ConstraintValue(1))

                            If PipeConstraints.ConstraintSet(i).ConstraintUnits(1) = "None" Then
                                setUnits = NAConstant '"N/A"  
                            Else
                                setUnits = PipeConstraints.ConstraintSet(i).ConstraintUnits(1)
                            End If

                            ' The sign of the referenced constraint gives the comparison: 1 shows
                            ' "<", -1 shows ">", and any other value shows none.
                            Select Case PipeConstraints.Constraint(setIndex)
                                Case 1
                                    setStringSymbol = "< "
                                Case -1
                                    setStringSymbol = "> "
                                Case Else
                                    setStringSymbol = ""
                            End Select

                            ' Units are left out only when setUnits is the literal "N/A". The
                            ' symbol already ends in a space, so a name "A", symbol "< ", value
                            ' "3" and units "m/s" give "A", a new line, then "( <  3 m/s )".
                            .Cell(CellPropertySettings.flexcpText, 0, i) = setConstraintName & ControlChars.NewLine &
                                      "( " & setStringSymbol & " " & setString &
                                       If(setUnits = "N/A", "", " " & setUnits) & " )"
                        Else
                            ' setUnits is never "N/A" here, so the header always reads the set
                            ' name, a new line, then "( Undefined )".
                            setUnits = "Undefined"

                            .Cell(CellPropertySettings.flexcpText, 0, i) = setConstraintName & ControlChars.NewLine &
                                      If(setUnits = "N/A", "", "( " & setUnits & " )") 'then DR app not defined: only constraint set name labled 
                        End If
                        CommonControls.SetGridCellDataInteger(GRD_DesignReqApplication, i, 0, i)

                    Next i
                End With
            Case constraintTypeEnum.constraintJcts

                With GRD_DesignReqApplication
                    .RowHeight(0) = 40
                    .Cell(CellPropertySettings.flexcpText, 0, 0) = "General" & ControlChars.NewLine & "Junctions" ' first cell is column for set names, second cell is for junction type
                    CommonControls.SetGridCellDataInteger(GRD_DesignReqApplication, 0, 0, 0) ' set 1 = deafult pipe constraint set =1 by definition
                    .Cell(CellPropertySettings.flexcpText, 0, 1) = "Junction" & ControlChars.NewLine & "Type"

                    ' Column 1 holds the junction type, so the loop starts at column 2 and reads
                    ' set i - 1. Column 2 shows set 1, column 3 shows set 2, and so on.
                    For i = 2 To .Cols - 1 'put labels in of constraint set name and constraint using DR app for the set
                        setConstraintName = JctConstraints.ConstraintSet(i - 1).SetName
                        setIndex = JctConstraints.ConstraintSet(i - 1).ConstraintIndex(1)
                        If JctConstraints.ConstraintSet(i - 1).ConstraintValue(1) <> Single.MinValue Then
                            setString = CommonStrings.ToSTR(JctConstraints.ConstraintSet(i - 1).ConstraintValue(1))

                            If JctConstraints.ConstraintSet(i - 1).ConstraintUnits(1) = "None" Then
                                setUnits = NAConstant '"N/A"  
                            Else
                                setUnits = JctConstraints.ConstraintSet(i - 1).ConstraintUnits(1)
                            End If

                            Select Case JctConstraints.Constraint(setIndex)
                                Case 1
                                    setStringSymbol = "< "
                                Case -1
                                    setStringSymbol = "> "
                                Case Else
                                    setStringSymbol = ""
                            End Select

                            ' Same label layout as the pipe branch, using the shifted set index.
                            .Cell(CellPropertySettings.flexcpText, 0, i) = setConstraintName & ControlChars.NewLine &
                                      "( " & setStringSymbol & " " & setString &
                                       If(setUnits = "N/A", "", " " & setUnits) & " )"
                        Else
                            setUnits = "Undefined"

                            .Cell(CellPropertySettings.flexcpText, 0, i) = setConstraintName & ControlChars.NewLine &
                                      If(setUnits = "N/A", "", "( " & setUnits & " )") 'then DR app not defined: only constraint set name labled 
                        End If
                        CommonControls.SetGridCellDataInteger(GRD_DesignReqApplication, i, 0, i)

                    Next i
                End With

            Case constraintTypeEnum.constraintPumps
                With GRD_DesignReqApplication
                    .RowHeight(0) = 40
                    'first cell is column for set names, second cell is dummy to look like column 1 maps to  constraint set 1, column 2 to constraint set 2, etc...
                    .Cell(CellPropertySettings.flexcpText, 0, 0) = "Comp./Fans"
                    CommonControls.SetGridCellDataInteger(GRD_DesignReqApplication, 0, 0, 0) ' set 1 = deafult pipe constraint set =1 by definition

                    For i = 1 To .Cols - 1 'put labels in of constraint set name and constraint using DR app for the set
                        setConstraintName = PumpConstraints.ConstraintSet(i).SetName
                        setIndex = PumpConstraints.ConstraintSet(i).ConstraintIndex(1)
                        If PumpConstraints.ConstraintSet(i).ConstraintValue(1) <> Single.MinValue Then
                            setString = CommonStrings.ToSTR(PumpConstraints.ConstraintSet(i).ConstraintValue(1))

                            If PumpConstraints.ConstraintSet(i).ConstraintUnits(1) = "None" Then
                                setUnits = NAConstant '"N/A"  
                            Else
                                setUnits = PumpConstraints.ConstraintSet(i).ConstraintUnits(1)
                            End If

                            Select Case PumpConstraints.Constraint(setIndex)
                                Case 1
                                    setStringSymbol = "< "
                                Case -1
                                    setStringSymbol = "> "
                                Case Else
                                    setStringSymbol = ""
                            End Select

                            .Cell(CellPropertySettings.flexcpText, 0, i) = setConstraintName & ControlChars.NewLine &
                                      "( " & setStringSymbol & " " & setString &
                                       If(setUnits = "N/A", "", " " & setUnits) & " )"
                        Else
                            setUnits = "Undefined"

                            .Cell(CellPropertySettings.flexcpText, 0, i) = setConstraintName & ControlChars.NewLine &
                             If(setUnits = "N/A", "", "( " & setUnits & " )") 'then DR app not defined: only constraint set name labled 
                        End If

                        CommonControls.SetGridCellDataInteger(GRD_DesignReqApplication, i, 0, i)

                    Next i
                End With

            Case constraintTypeEnum.constraintCVs
                With GRD_DesignReqApplication
                    .RowHeight(0) = 40
                    .Cell(CellPropertySettings.flexcpText, 0, 0) = "Control Valves" 'first cell is column for set names,second cell is dummy to look like column 1 maps to  constraint set 1, column 2 to constraint set 2, etc...
                    CommonControls.SetGridCellDataInteger(GRD_DesignReqApplication, 0, 0, 0) '       set 1 = deafult pipe constraint set =1 by definition

                    For i = 1 To .Cols - 1 'put labels in of constraint set name and constraint using DR app for the set
                        setConstraintName = CVConstraints.ConstraintSet(i).SetName
                        setIndex = CVConstraints.ConstraintSet(i).ConstraintIndex(1)
                        If CVConstraints.ConstraintSet(i).ConstraintValue(1) <> Single.MinValue Then
                            setString = CommonStrings.ToSTR(CVConstraints.ConstraintSet(i).ConstraintValue(1))

                            If CVConstraints.ConstraintSet(i).ConstraintUnits(1) = "None" Then
                                setUnits = NAConstant '"N/A"  
                            Else
                                setUnits = CVConstraints.ConstraintSet(i).ConstraintUnits(1)
                            End If

                            Select Case CVConstraints.Constraint(setIndex)
                                Case 1
                                    setStringSymbol = "< "
                                Case -1
                                    setStringSymbol = "> "
                                Case Else
                                    setStringSymbol = ""
                            End Select

                            .Cell(CellPropertySettings.flexcpText, 0, i) = setConstraintName & ControlChars.NewLine &
                                      "( " & setStringSymbol & " " & setString &
                                       If(setUnits = "N/A", "", " " & setUnits) & " )"
                        Else
                            setUnits = "Undefined"

                            .Cell(CellPropertySettings.flexcpText, 0, i) = setConstraintName & ControlChars.NewLine &
                                      If(setUnits = "N/A", "", "( " & setUnits & " )") 'then DR app not defined: only constraint set name labled 
                        End If
                        CommonControls.SetGridCellDataInteger(GRD_DesignReqApplication, i, 0, i)

                    Next i
                End With

        End Select

        ' Styling runs after the Select. If no case matches, the headers keep their old text but
        ' are still bolded, centred and resized.
        CommonControls.SetGridCellBold(GRD_DesignReqApplication, True, 0, GRD_DesignReqApplication.Cols - 1)
        CommonControls.SetGridCellAlignment(GRD_DesignReqApplication, TextAlignEnum.CenterCenter, 0, GRD_DesignReqApplication.Cols - 1)

        'Set DRApplicationGrid Colors.
        SetDRApplicationGridColors()

        Dim RowIndex As Integer
        ' With at least one row, this ends as the longest text length found in column 0.
        Dim MaxRowHeaderSize As Integer = Integer.MinValue

        ' This measures column 0 in every row, header included. Length counts the two newline
        ' characters, so "General" + newline + "Junctions" counts as 18.
        For RowIndex = 0 To GRD_DesignReqApplication.Rows - 1
            If GRD_DesignReqApplication.TextMatrix(RowIndex, 0).Length > MaxRowHeaderSize Then
                MaxRowHeaderSize = GRD_DesignReqApplication.TextMatrix(RowIndex, 0).Length
            End If
        Next

        ' Column 0 is set after the auto-size. Reversing these two lines would let the auto-size
        ' replace the computed width.
        GRD_DesignReqApplication.AutoSizeCols(20)
        ' This is about 5 per character plus 20. A longest text of 18 characters gives 18 * 5 + 20
        ' = 110.
        GRD_DesignReqApplication.ColWidth(0) = MaxRowHeaderSize * 5 + 20

    End Sub

#End Region

End Class
