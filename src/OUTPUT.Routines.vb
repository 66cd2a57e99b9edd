Option Compare Text

Imports System.Text
Imports C1.Win.C1FlexGrid.Classic

Partial Module OUTPUT

    ''' <summary>
    ''' Edit ▸ Copy in the output window: the selected cells of the output table that has the focus
    ''' (tab-separated, one line per row, hidden rows left out), or the selected lines of an output
    ''' list, go to the clipboard, as InputEditCopy does for the model data window.
    ''' </summary>
    Public Sub OutputEditCopy()
        If EXE_Mode Then On Error Resume Next
        Dim Row As Integer
        Dim Col As Integer
        Dim LastRow As Integer
        Dim LastCol As Integer
        Dim r2 As Integer
        Dim c2 As Integer
        Dim Text As New StringBuilder
        Dim ActiveCtrl As Control
        Dim OutputList As ListBox
        Dim TargetGrid As C1FlexGridClassic

        ' The focused control sits inside the tab pages, so the innermost active control is used.
        ActiveCtrl = FORMOutput.ActiveControl
        Do While TypeOf ActiveCtrl Is ContainerControl AndAlso CType(ActiveCtrl, ContainerControl).ActiveControl IsNot Nothing
            ActiveCtrl = CType(ActiveCtrl, ContainerControl).ActiveControl
        Loop

        If TypeOf ActiveCtrl Is C1FlexGridClassic Then
            TargetGrid = CType(ActiveCtrl, C1FlexGridClassic)
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            With TargetGrid
                r2 = .Row
                LastRow = .RowSel
                If r2 > LastRow Then
                    Row = r2 : r2 = LastRow : LastRow = Row
                End If
                ' A selection from the first data row to the last takes in header row 0.
                If r2 = 1 And LastRow = .Rows - 1 Then r2 = 0
                c2 = .Col
                LastCol = .ColSel
                If c2 > LastCol Then
                    Col = c2 : c2 = LastCol : LastCol = Col
                End If
                ' Likewise a selection from column 1 to the last takes in the row-title column 0.
                If c2 = 1 And LastCol = .Cols - 1 Then c2 = 0
                For Row = r2 To LastRow
                    If Not .RowHidden(Row) Then
                        For Col = c2 To LastCol
                            If Row = 0 Then
                                Text.Append(RemoveNotesCRLF(.TextMatrix(Row, Col), " ", True))
                            Else
                                Text.Append(.TextMatrix(Row, Col))
                            End If
                            If Col < LastCol Then
                                Text.Append(vbTab)
                            Else
                                Text.Append(vbCrLf)
                            End If
                        Next Col
                    End If
                Next Row
            End With
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        ElseIf TypeOf ActiveCtrl Is ListBox Then
            OutputList = CType(ActiveCtrl, ListBox)
            With OutputList
                For Row = 0 To .Items.Count - 1
                    If .SelectedIndices.Contains(Row) Then
                        Text.Append(.Items(Row).ToString & vbCrLf)
                    End If
                Next Row
            End With
        End If

        My.Computer.Clipboard.Clear()
        If Text.Length > 0 Then
            My.Computer.Clipboard.SetText(Text.ToString)
        End If
        FORMWorkspace.UndoFlag = editEnum.EditCopy
    End Sub

    ''' <summary>
    ''' Lays out the output window after its tables are built or changed: the general, pipe and
    ''' junction areas are shown when they hold pages, their splitters follow, and the areas share
    ''' the window.
    ''' </summary>
    Friend Sub ArrangeFormOutput()
        If EXE_Mode Then On Error Resume Next

        With FORMOutput
            .P1.Visible = .TAB_GeneralOutput.TabPages.Count > 0
            .TAB_GeneralOutput.Visible = .TAB_GeneralOutput.TabPages.Count > 0
            .P2.Visible = .TAB_PipeOutput.TabPages.Count > 0
            .TAB_PipeOutput.Visible = .TAB_PipeOutput.TabPages.Count > 0
            .P3.Visible = .TAB_JunctionOutput.TabPages.Count > 0
            .TAB_JunctionOutput.Visible = .TAB_JunctionOutput.TabPages.Count > 0
            .s1.Visible = .TAB_GeneralOutput.TabPages.Count > 0
            .s2.Visible = .TAB_PipeOutput.TabPages.Count > 0
            .pnlTabs.Visible = True
            AFTPanelXpand.ExpandAllPanels(.pnlTabs, False)
            .RefreshForm()
        End With
    End Sub

    ''' <summary>
    ''' Fills TempArray(1 To NumSegments + 1) with one pipe internal parameter (a para* ID) at the pipe's
    ''' section points 0 to NumSegments, converted from solver units into Units.
    ''' </summary>
    Friend Sub GetPipeInternalVars(ByRef TempArray() As Double, ByVal VarIndex As Integer, ByVal Units As String, ByVal PipeIndex As Integer, ByRef NumSegments As Long)
        Dim k As Integer
        Dim Value As Double

        If EXE_Mode Then On Error Resume Next

        For k = 0 To CInt(NumSegments)
            With InternalPipeResults(PipeIndex, k)
                Select Case VarIndex
                    Case paraLength : Value = .X * Convert_From_Feet(Units)
                    Case paraMachNum : Value = .M
                    Case paraTstatic : Value = ConvertTemperature(.T, "", Units)
                    Case paraTstag : Value = ConvertTemperature(.T_o, "", Units)
                    Case paraPstatic : Value = ConvertPressure(.p, "", Units)
                    Case paraPstag : Value = ConvertPressure(.Po, "", Units)
                    Case paraRHOstatic : Value = .rho * Convert_From_lbm_ft3(Units)
                    Case paraRHOstag : Value = .Rho_o * Convert_From_lbm_ft3(Units)
                    Case paraHstatic : Value = .H * Convert_From_Btu_p_lbm(Units)
                    Case paraHstag : Value = .Ho * Convert_From_Btu_p_lbm(Units)
                    Case paraCondstatic : Value = .kt * Convert_From_Btu_p_hr_ft_R(Units)
                    Case paraMu : Value = .mu * Convert_From_lbm_p_sec_ft(Units)
                    Case paraCpstatic : Value = .cp * Convert_From_Btu_p_lbm_R(Units)
                    Case paraVstatic : Value = .V * Convert_From_FPS(Units)
                    Case paraVsonic : Value = .A * Convert_From_FPS(Units)
                    Case paraRe : Value = .ReNum
                    Case paraQ : Value = .Q * Convert_From_CFS(Units)
                    Case paraM : Value = PipeObj(PipeIndex).OutputFlowPipe * Convert_from_lbm_s(Units)
                    Case paraZ : Value = .Z
                    Case paraGamma : Value = .GAMMA
                    Case paraFriz : Value = .F
                    Case paraUstatic : Value = .U_Total * Convert_From_Btu_p_hr_ft2_R(Units)
                    Case paraHConvi : Value = .HT_coeff * Convert_From_Btu_p_hr_ft2_R(Units)
                    Case paraHConvO : Value = .HT_coeff_Ext * Convert_From_Btu_p_hr_ft2_R(Units)
                    Case paraTw : Value = ConvertTemperature(.wallTemp, "", Units)
                    Case paraDPgrav : Value = .dp_hydro * ConvertPressure(1, "psid", Units)
                    Case paraDPStaticAccel : Value = .dp_accel * ConvertPressure(1, "psid", Units)
                    Case paraDPStaticFric : Value = .dp_friction * ConvertPressure(1, "psid", Units)
                    Case paraDPStaticTotal : Value = (.dp_hydro + .dp_accel + .dp_friction) * ConvertPressure(1, "psid", Units)
                    Case Else : Value = GetSpecialOutputFlags(3, False)
                End Select
            End With
            TempArray(k + 1) = Value
        Next k
    End Sub

End Module
