' Keeps the design-requirements grid and its shared drop-down editor CMB_DesignReqEditor in step
' with the row being edited. For the active object type and the parameter in column 2, two methods
' either fill the drop-down with the allowed location (column 3) or max/min (column 4) choices, or
' write a default straight into row FilledRow. MouseDown records the cell under the pointer in
' DR_MouseRow and DR_MouseCol and sets RightMouseClick; Click then reads this state to toggle row
' selection, enable the row buttons and open the editor. For a pump's "Pressure Static", the
' max/min choice depends on column 3, so the location must be set before SetMaxMinComboList runs.
Partial Friend Class SizingDesignRequirementsUC
    Inherits System.Windows.Forms.UserControl


    ''' <summary>
    ''' Builds the location choices for the parameter in row irow, or, when OnlySetDefaultText is
    ''' True, writes a default location into FilledRow instead of touching the drop-down. The
    ''' parameter is read from irow but written to FilledRow, so in default mode both must refer to
    ''' the row being filled.
    ''' </summary>
    Private Function SetLocationComboList(ByVal irow As Integer, Optional ByVal OnlySetDefaultText As Boolean = False) As Boolean

        'this function will be called when double clicking on a cell in the grid. If a constraint property is selected, the location combo list will be updated accordingly 
        Dim ColNo As Integer

        ' The grid's current column is saved, switched to the location column 3 for the work
        ' below, and restored at the end, so callers see Col unchanged.
        ColNo = GRD_DesignRequirements.Col
        GRD_DesignRequirements.Col = 3

        Select Case ActiveDesignReqObjType
            Case constraintTypeEnum.constraintPipes
                ' Default mode for pipes: a listed parameter such as "Mass Flow Rate" gets NA, and
                ' any other, such as "Velocity", gets Inlet.
                If OnlySetDefaultText Then
                    Dim param As String
                    param = GRD_DesignRequirements.TextMatrix(irow, 2)
                    If param = "Head Gradient" Or param = "Mass Flow Rate" Or param = "Pressure Gradient" Or param = "Pressure Drop Stagnation" Or param = "Pressure Drop Static" Or param = "Margin Above Vapor Pressure" Or param = "MOP / MAOP Ratio" Or param = "OD/Wall Thickness Ratio" Then
                        'set text to NA for these parameters
                        GRD_DesignRequirements.TextMatrix(FilledRow, 3) = GetParamLocationText(ParamLocationEnum.NA)
                    Else
                        GRD_DesignRequirements.TextMatrix(FilledRow, 3) = GetParamLocationText(ParamLocationEnum.Inlet)

                    End If
                Else
                    ' The list is cleared first so choices from the previously edited cell never
                    ' carry over.
                    CMB_DesignReqEditor.Items.Clear()
                    Select Case GRD_DesignRequirements.TextMatrix(irow, 2)
                        Case "Head Gradient", "Mass Flow Rate", "Pressure Gradient", "Pressure Drop Stagnation", "Pressure Drop Static", "Margin Above Vapor Pressure", "MOP / MAOP Ratio", "OD/Wall Thickness Ratio"
                            'the control will be invisible in this case but we add code to help identify the cause of error if it does occur
                            CMB_DesignReqEditor.Items.Add(GetParamLocationText(ParamLocationEnum.NA))
                        ' Temperature and enthalpy parameters allow only Inlet or Outlet; the
                        ' remaining parameters below also allow Overall.
                        Case "Temperature Stagnation", "Temperature Static", "Enthalpy Stagnation", "Enthalpy Static"
                            CMB_DesignReqEditor.Items.Add(GetParamLocationText(ParamLocationEnum.Inlet))
                            CMB_DesignReqEditor.Items.Add(GetParamLocationText(ParamLocationEnum.Outlet))
                        Case "Velocity", "Volumetric Flow Rate"
                            CMB_DesignReqEditor.Items.Add(GetParamLocationText(ParamLocationEnum.Inlet))
                            CMB_DesignReqEditor.Items.Add(GetParamLocationText(ParamLocationEnum.Outlet))
                            CMB_DesignReqEditor.Items.Add(GetParamLocationText(ParamLocationEnum.Overall))
                        Case Else
                            CMB_DesignReqEditor.Items.Add(GetParamLocationText(ParamLocationEnum.Inlet))
                            CMB_DesignReqEditor.Items.Add(GetParamLocationText(ParamLocationEnum.Outlet))
                            CMB_DesignReqEditor.Items.Add(GetParamLocationText(ParamLocationEnum.Overall))
                    End Select
                End If
            ' Object types other than pipes, pumps, control valves and junctions fall through
            ' without changing the grid or the drop-down.
            Case constraintTypeEnum.constraintPumps, constraintTypeEnum.constraintCVs, constraintTypeEnum.constraintJcts
                If OnlySetDefaultText Then
                    ' Only a pump's "Pressure Static" has a real location: its default is Inlet,
                    ' and column 4 is set to Min in the same step, which matches the Inlet-to-Min
                    ' rule in SetMaxMinComboList.
                    If ActiveDesignReqObjType = constraintTypeEnum.constraintPumps Then
                        If GRD_DesignRequirements.TextMatrix(irow, 2) = "Pressure Static" Then
                            GRD_DesignRequirements.TextMatrix(FilledRow, 3) = GetParamLocationText(ParamLocationEnum.Inlet)
                            GRD_DesignRequirements.TextMatrix(FilledRow, 4) = GetMaxMinText(ConstraintMinMaxEnum.ConstraintMin)
                        Else
                            GRD_DesignRequirements.TextMatrix(FilledRow, 3) = GetParamLocationText(ParamLocationEnum.NA)
                        End If
                    Else
                        GRD_DesignRequirements.TextMatrix(FilledRow, 3) = GetParamLocationText(ParamLocationEnum.NA)
                    End If
                Else
                    CMB_DesignReqEditor.Items.Clear()
                    ' In drop-down mode, a pump's "Pressure Static" offers Inlet and Outlet; every
                    ' other pump, valve or junction parameter offers NA only.
                    If ActiveDesignReqObjType = constraintTypeEnum.constraintPumps Then
                        If GRD_DesignRequirements.TextMatrix(irow, 2) = "Pressure Static" Then
                            CMB_DesignReqEditor.Items.Add(GetParamLocationText(ParamLocationEnum.Inlet))
                            CMB_DesignReqEditor.Items.Add(GetParamLocationText(ParamLocationEnum.Outlet))
                        Else
                            CMB_DesignReqEditor.Items.Add(GetParamLocationText(ParamLocationEnum.NA))
                        End If
                    Else
                        CMB_DesignReqEditor.Items.Add(GetParamLocationText(ParamLocationEnum.NA))
                    End If
                End If
        End Select
        GRD_DesignRequirements.Col = ColNo
    End Function

    ''' <summary>
    ''' Same two modes as SetLocationComboList, but for the max/min column 4: either fills the
    ''' drop-down with the allowed limit kinds or writes a default limit into FilledRow.
    ''' </summary>
    Private Function SetMaxMinComboList(ByVal irow As Integer, Optional ByVal OnlySetDefaultText As Boolean = False) As Boolean

        'this function will be called when double clicking on a cell in the grid. If a constraint property is selected, the location combo list will be updated accordingly 
        Dim ColNo As Integer

        ColNo = GRD_DesignRequirements.Col
        ' Column is switched to 4 for the duration and restored from ColNo before returning.
        GRD_DesignRequirements.Col = 4
        Select Case ActiveDesignReqObjType
            Case constraintTypeEnum.constraintPipes
                If OnlySetDefaultText Then
                    Dim param As String
                    param = GRD_DesignRequirements.TextMatrix(irow, 2)
                    ' For pipes, "Margin Above Vapor Pressure" defaults to Min and every other
                    ' parameter defaults to Max.
                    If param = "Margin Above Vapor Pressure" Then
                        GRD_DesignRequirements.TextMatrix(FilledRow, 4) = GetConstraintMaxMinText(ConstraintMinMaxEnum.ConstraintMin)
                    Else
                        GRD_DesignRequirements.TextMatrix(FilledRow, 4) = GetConstraintMaxMinText(ConstraintMinMaxEnum.ConstraintMax)
                    End If
                Else
                    CMB_DesignReqEditor.Items.Clear()
                    Select Case GRD_DesignRequirements.TextMatrix(irow, 2)
                        ' These two ratios allow only Max, vapor-pressure margin allows only Min,
                        ' and everything else allows both, listed Max first.
                        Case "OD/Wall Thickness Ratio", "MOP / MAOP Ratio"
                            'the control will be invisible in this case but we add code to help identify the cause of error if it does occur
                            CMB_DesignReqEditor.Items.Add(GetConstraintMaxMinText(ConstraintMinMaxEnum.ConstraintMax))
                        Case "Margin Above Vapor Pressure"
                            CMB_DesignReqEditor.Items.Add(GetConstraintMaxMinText(ConstraintMinMaxEnum.ConstraintMin))
                        Case Else
                            CMB_DesignReqEditor.Items.Add(GetConstraintMaxMinText(ConstraintMinMaxEnum.ConstraintMax))
                            CMB_DesignReqEditor.Items.Add(GetConstraintMaxMinText(ConstraintMinMaxEnum.ConstraintMin))
                    End Select
                End If

            Case constraintTypeEnum.constraintPumps
                If OnlySetDefaultText Then
                    ' NPSH and NPSP margins are always minimum limits; any other pump parameter
                    ' defaults to Max.
                    Select Case GRD_DesignRequirements.TextMatrix(irow, 2)
                        Case "NPSH Margin", "NPSP Margin", "% NPSH Margin"
                            GRD_DesignRequirements.TextMatrix(FilledRow, 4) = GetConstraintMaxMinText(ConstraintMinMaxEnum.ConstraintMin)
                        Case "Pressure Static"
                            ' The limit follows the location already in column 3 of FilledRow. For
                            ' example, Inlet gives Min, Outlet gives Max, and NA or empty text
                            ' falls back to Min. That is why the location must be written before
                            ' this runs.
                            Select Case GRD_DesignRequirements.TextMatrix(FilledRow, 3)
                                Case "Inlet"
                                    GRD_DesignRequirements.TextMatrix(FilledRow, 4) = GetConstraintMaxMinText(ConstraintMinMaxEnum.ConstraintMin)
                                Case "Outlet"
                                    GRD_DesignRequirements.TextMatrix(FilledRow, 4) = GetConstraintMaxMinText(ConstraintMinMaxEnum.ConstraintMax)
                                Case Else
                                    GRD_DesignRequirements.TextMatrix(FilledRow, 4) = GetConstraintMaxMinText(ConstraintMinMaxEnum.ConstraintMin)
                            End Select
                        Case Else
                            GRD_DesignRequirements.TextMatrix(FilledRow, 4) = GetConstraintMaxMinText(ConstraintMinMaxEnum.ConstraintMax)
                    End Select
                Else
                    CMB_DesignReqEditor.Items.Clear()
                    Select Case GRD_DesignRequirements.TextMatrix(irow, 2)
                        Case "NPSH Margin", "NPSP Margin", "% NPSH Margin"
                            CMB_DesignReqEditor.Items.Add(GetConstraintMaxMinText(ConstraintMinMaxEnum.ConstraintMin))
                        Case "Pressure Static"
                            ' In drop-down mode, "Pressure Static" still offers a single choice,
                            ' chosen by the current location, so the user cannot pick the opposite
                            ' limit.
                            Select Case GRD_DesignRequirements.TextMatrix(FilledRow, 3)
                                Case "Inlet"
                                    CMB_DesignReqEditor.Items.Add(GetConstraintMaxMinText(ConstraintMinMaxEnum.ConstraintMin))
                                Case "Outlet"
                                    CMB_DesignReqEditor.Items.Add(GetConstraintMaxMinText(ConstraintMinMaxEnum.ConstraintMax))
                                Case Else
                                    CMB_DesignReqEditor.Items.Add(GetConstraintMaxMinText(ConstraintMinMaxEnum.ConstraintMin))
                            End Select
                        Case Else
                            CMB_DesignReqEditor.Items.Add(GetConstraintMaxMinText(ConstraintMinMaxEnum.ConstraintMax))
                            CMB_DesignReqEditor.Items.Add(GetConstraintMaxMinText(ConstraintMinMaxEnum.ConstraintMin))
                    End Select
                End If

            Case constraintTypeEnum.constraintCVs
                If OnlySetDefaultText Then
                    Dim param As String
                    param = GRD_DesignRequirements.TextMatrix(irow, 2)
                    ' Control valves follow the pipe rule: vapor-pressure margin gets Min only,
                    ' and the rest default to Max with both offered in the list.
                    If param = "Margin Above Vapor Pressure" Then
                        GRD_DesignRequirements.TextMatrix(FilledRow, 4) = GetConstraintMaxMinText(ConstraintMinMaxEnum.ConstraintMin)
                    Else
                        GRD_DesignRequirements.TextMatrix(FilledRow, 4) = GetConstraintMaxMinText(ConstraintMinMaxEnum.ConstraintMax)
                    End If
                Else
                    CMB_DesignReqEditor.Items.Clear()
                    Dim param As String
                    param = GRD_DesignRequirements.TextMatrix(irow, 2)
                    If param = "Margin Above Vapor Pressure" Then
                        CMB_DesignReqEditor.Items.Add(GetConstraintMaxMinText(ConstraintMinMaxEnum.ConstraintMin))
                    Else
                        CMB_DesignReqEditor.Items.Add(GetConstraintMaxMinText(ConstraintMinMaxEnum.ConstraintMax))
                        CMB_DesignReqEditor.Items.Add(GetConstraintMaxMinText(ConstraintMinMaxEnum.ConstraintMin))
                    End If
                End If

            Case constraintTypeEnum.constraintJcts
                If OnlySetDefaultText Then
                    Dim param As String
                    param = GRD_DesignRequirements.TextMatrix(irow, 2)
                    ' For junctions, the "(Multiple)" vapor-pressure margin is a minimum. The
                    ' shutoff parameters default to Max, the same as the else branch, but differ
                    ' in the drop-down, where they offer Max only.
                    If param = "Margin Above Vapor Pressure (Multiple)" Then
                        GRD_DesignRequirements.TextMatrix(FilledRow, 4) = GetConstraintMaxMinText(ConstraintMinMaxEnum.ConstraintMin)
                    ElseIf param = "Shutoff Delta Pressure (Valve)" Or param = "Shutoff Delta Head (Valve)" Then
                        GRD_DesignRequirements.TextMatrix(FilledRow, 4) = GetConstraintMaxMinText(ConstraintMinMaxEnum.ConstraintMax)
                    Else
                        GRD_DesignRequirements.TextMatrix(FilledRow, 4) = GetConstraintMaxMinText(ConstraintMinMaxEnum.ConstraintMax)
                    End If
                Else
                    CMB_DesignReqEditor.Items.Clear()
                    Dim param As String
                    param = GRD_DesignRequirements.TextMatrix(irow, 2)
                    If param = "Margin Above Vapor Pressure (Multiple)" Then
                        CMB_DesignReqEditor.Items.Add(GetConstraintMaxMinText(ConstraintMinMaxEnum.ConstraintMin))
                    ElseIf param = "Shutoff Delta Pressure (Valve)" Or param = "Shutoff Delta Head (Valve)" Then
                        CMB_DesignReqEditor.Items.Add(GetConstraintMaxMinText(ConstraintMinMaxEnum.ConstraintMax))
                    Else
                        CMB_DesignReqEditor.Items.Add(GetConstraintMaxMinText(ConstraintMinMaxEnum.ConstraintMax))
                        CMB_DesignReqEditor.Items.Add(GetConstraintMaxMinText(ConstraintMinMaxEnum.ConstraintMin))
                    End If
                End If
        End Select

        GRD_DesignRequirements.Col = ColNo


    End Function

    ''' <summary>
    ''' Handles a left click on the grid using the row and column recorded by the preceding
    ''' MouseDown. It updates row selection, enables or disables the row buttons, then opens the
    ''' cell editor for data columns.
    ''' </summary>
    Private Sub GRD_DesignRequirements_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles GRD_DesignRequirements.Click
        ' A right click is swallowed here and the flag reset, so the next left click is handled
        ' normally.
        If RightMouseClick Then
            RightMouseClick = False
            Return
        End If

        ' While the requirements panel is locked, only the lock indicator is shown and nothing is
        ' selected or edited.
        If OptimizationData.PanelLockStatus(3) Then
            ShowLockNearMouse(gridTypeEnum.gridRequirements)
            Return
        End If

        ' Row 0 is the header, so clicks on it, or a pointer position that maps to no row, do
        ' nothing.
        If DR_MouseRow < 1 Then
            Return
        End If

        If DR_MouseCol > (GRD_DesignRequirements.Cols - 1) Or DR_MouseRow > (GRD_DesignRequirements.Rows - 1) Then
            Return
        End If

        With Me.GRD_DesignRequirements
            ' Clicks in columns 0 and 1 toggle selection. Clicking the already selected row again
            ' flips its state, and clicking another row moves the selection there. For example,
            ' with row 2 selected, a click on row 2 deselects it, and a second click reselects it.
            If DR_MouseCol <= 1 Then
                'this is the modified stage of the normal row selection code formerly applied to all columns. In this version, we deselect on clicking in the 
                'group of columns to the left of the data area
                If PreviouslySelectedRow > .Rows - 1 Then
                    PreviouslySelectedRow = 0
                End If
                If PreviouslySelectedRow > 0 Then
                    If PreviouslySelectedRow = DR_MouseRow Then
                        'this click must mean we are toggling the selected status of the previously selected row, so we change its status and toggle variable 
                        'PreviouslySelectedRow
                        If .IsSelected(DR_MouseRow) Then
                            .IsSelected(PreviouslySelectedRow) = False
                        Else
                            .IsSelected(PreviouslySelectedRow) = True
                        End If
                    Else
                        .IsSelected(PreviouslySelectedRow) = False
                    End If
                    SetDRGridRowColors(PreviouslySelectedRow)
                End If

                If PreviouslySelectedRow <> DR_MouseRow Then
                    .IsSelected(DR_MouseRow) = True
                    SetDRGridRowColors(DR_MouseRow)
                End If
                PreviouslySelectedRow = DR_MouseRow

            Else
                ' Clicks in data columns always end with exactly the clicked row selected, never
                ' toggled off.
                If PreviouslySelectedRow > 0 Then
                    .IsSelected(PreviouslySelectedRow) = False
                    SetDRGridRowColors(PreviouslySelectedRow)
                End If

                .IsSelected(DR_MouseRow) = True
                SetDRGridRowColors(DR_MouseRow)
                PreviouslySelectedRow = DR_MouseRow
            End If

            ' Delete, rename and duplicate apply to selected rows, so they are enabled only while
            ' at least one row is selected.
            If RowsAreSelected() Then
                BTN_DeleteDR.Enabled = True
                BTN_RenameDR.Enabled = True
                BTN_DuplicateDR.Enabled = True
            Else
                BTN_DeleteDR.Enabled = False
                BTN_RenameDR.Enabled = False
                BTN_DuplicateDR.Enabled = False
            End If
        End With

        ' Column 0 only changes selection. Column 1 is also excluded from editing by the check
        ' below.
        If DR_MouseCol < 1 Then
            Return
        End If

        If DR_MouseCol > 1 Then
            Select Case DR_MouseCol
                ' Column 5 uses its own editor, so no drop-down is opened. Columns 2 to 4 open the
                ' shared combo already expanded.
                Case 5
                    GRD_DesignRequirements.StartEditing()
                Case Else
                    GRD_DesignRequirements.StartEditing()
                    CMB_DesignReqEditor.DroppedDown = True
            End Select
        End If


        GRD_DesignRequirements.RowSel = DR_MouseRow

    End Sub

    ''' <summary>
    ''' Returns the first selected data row. If none is selected, the loop runs to completion and r
    ''' ends at .Rows, for example 5 for a grid with 5 rows, so callers must treat a result equal to
    ''' Rows as "no selection".
    ''' </summary>
    Private Function FindSelectedRow() As Integer
        Dim r As Integer

        With GRD_DesignRequirements
            For r = 1 To .Rows - 1
                If .IsSelected(r) Then
                    Exit For
                End If
            Next
        End With

        Return r

    End Function

    ''' <summary>
    ''' Scans data rows 1 to Rows-1 only, so the header row never counts as a selection.
    ''' </summary>
    Private Function RowsAreSelected() As Boolean
        Dim r As Integer
        'the function returns true if any row is selected
        RowsAreSelected = False
        With GRD_DesignRequirements
            For r = 1 To .Rows - 1
                If .IsSelected(r) Then
                    RowsAreSelected = True
                    Exit For
                End If
            Next
        End With
    End Function

    Private Sub GRD_DesignRequirements_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) _
       Handles GRD_DesignRequirements.DoubleClick

    End Sub

    ''' <summary>
    ''' Supplies the error text the grid shows for a cell: an empty column 5 is flagged as an
    ''' undefined requirement.
    ''' </summary>
    Private Sub GRD_DesignRequirements_GetCellErrorInfo(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.GetErrorInfoEventArgs) Handles GRD_DesignRequirements.GetCellErrorInfo

        ' The column 5 check below still runs for row 0, and its result replaces the cleared text.
        If e.Row = 0 Then e.ErrorText = ""
        If e.Col = 5 Then
            If Not String.IsNullOrEmpty(GRD_DesignRequirements.TextMatrix(e.Row, e.Col)) Then
                e.ErrorText = ""
            Else
                e.ErrorText = "Design Requirement Undefined"
            End If
        End If


    End Sub

    ''' <summary>
    ''' Leaving the grid refreshes the optimization controls' enabled state, as edits may have
    ''' changed which requirements are defined.
    ''' </summary>
    Private Sub GRD_DesignRequirements_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles GRD_DesignRequirements.LostFocus
        SetOptControlStatus()
    End Sub

    ''' <summary>
    ''' Records the clicked cell and button for the Click handler, which fires after this event.
    ''' </summary>
    Private Sub GRD_DesignRequirements_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRD_DesignRequirements.MouseDown
        If OptimizationData.PanelLockStatus(3) Then
            ' Stores the pointer position shifted 7 pixels right and 7 up for ShowLockNearMouse;
            ' the cell is not recorded while the panel is locked.
            mouseX_Req = e.X + 7
            mouseY_Req = e.Y - 7
            ShowLockNearMouse(gridTypeEnum.gridRequirements)
            Exit Sub
        End If
        DR_MouseCol = GridColForX(GRD_DesignRequirements, e.X)
        DR_MouseRow = GridRowForY(GRD_DesignRequirements, e.Y)

        ' The flag is consumed and cleared by the next Click event.
        If e.Button = Windows.Forms.MouseButtons.Right Then
            RightMouseClick = True
        End If
        ' For the parameter column, the row's current parameter text is kept in
        ' PreviousParameterSelection before any edit replaces it.
        If DR_MouseCol = 2 Then
            PreviousParameterSelection = GRD_DesignRequirements.TextMatrix(DR_MouseRow, 2)
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' The grid takes focus on hover only when no cell editor is open, so an active editor does not
    ''' lose focus to the grid.
    ''' </summary>
    Private Sub GRD_DesignRequirements_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles GRD_DesignRequirements.MouseEnter
        If GRD_DesignRequirements.Editor Is Nothing Then
            GRD_DesignRequirements.Focus()
        End If
    End Sub

    Private Sub GRD_DesignRequirements_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles GRD_DesignRequirements.MouseLeave

    End Sub
End Class
