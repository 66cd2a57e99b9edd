' Part of the visual options form: it declares the grid and option controls, marks the control for
' this input/output type as opened when the form closes, and fills the color-map grid.
' AddColorMapToGrid builds one row from the operator, value and color arrays at a map index, then
' appends it or inserts it. It colors the row's third column and hands off to
' EnableOrDisableButtons, which sets the reverse, clear and remove buttons from the grid's row
' count. Load_Digit_Box fills the digits combo.
#Region "Imports"

Imports System.Data.OleDb
Imports ArrowGlobals.HzBndData
Imports ArrowGlobals.Structures
Imports ArrowGlobals
Imports ArrowGlobals.Constants
Imports ArrowFlowEngine
Imports BrimeRia.MatrixLibrary
Imports BrimeRia.CMT
Imports DevExpress.XtraSpreadsheet.Commands
Imports ArrowGlobals.EpanetData
Imports System.Drawing.Drawing2D
Imports ArrowGlobals.CTypeThicknessMapType

#End Region

Partial Class VisualOptionsForm
    Inherits System.Windows.Forms.Form

#Region "Friend Components"

    Public WithEvents GRD_DisplayJunctions As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
    Public WithEvents OPT_DisplayJcts_Selected As System.Windows.Forms.RadioButton
    Public WithEvents OPT_DisplayJcts_All As System.Windows.Forms.RadioButton
    Public WithEvents OPT_DisplayPipes_Selected As System.Windows.Forms.RadioButton
    Public WithEvents OPT_DisplayPipes_All As System.Windows.Forms.RadioButton
    Public WithEvents OPT_InputOutput_Animate As System.Windows.Forms.RadioButton
    Public WithEvents FRM_BackColor As System.Windows.Forms.GroupBox
    Public WithEvents BTN_BackColor As System.Windows.Forms.Button
    Public WithEvents BTN_ResetBackColor As System.Windows.Forms.Button
    Public WithEvents LBL_ReadOnly As System.Windows.Forms.Label
    Public WithEvents FRM_ShowJctResults As System.Windows.Forms.Panel
    Public WithEvents OPT_CollapseJctResults As System.Windows.Forms.RadioButton
    Public WithEvents OPT_ShowAllJctResults As System.Windows.Forms.RadioButton
    Public WithEvents OPT_ShowSelectedJctResults As System.Windows.Forms.RadioButton
    Public WithEvents FRM_ShowPipeResults As System.Windows.Forms.Panel
    Public WithEvents OPT_CollapsePipeResults As System.Windows.Forms.RadioButton
    Public WithEvents OPT_ShowAllPipeResults As System.Windows.Forms.RadioButton
    Public WithEvents OPT_ShowSelectedPipeResults As System.Windows.Forms.RadioButton
    Public WithEvents LBL_InOutDescription_DisplayParameters As System.Windows.Forms.Label

#End Region

#Region "Form Events"


    ''' <summary>
    ''' Runs when the form is closing.  It sets the flag
    ''' for this input/output type and disposes of the
    ''' form's controls.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub FrmClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try

            ' The flag for this input/output type is set to True before the controls are disposed;
            ' any exception from either step is caught and dropped.
            GRAPHICS.VisualOutput.VRCtrlOpened(InOutType) = True
            CommonControls.DisposeControls(Me)

        Catch ex As Exception
        End Try
    End Sub

#End Region
#Region "Local Subs Functions"


    Private Sub AddColorMapToGrid(ByVal MapIndex As Integer, ByVal RowNumber As Integer)

        Dim RowString As String
        Dim RowAdded As Integer
        ' In EXE_Mode, runtime errors in the rest of this sub are skipped rather than raised.
        If EXE_Mode Then On Error Resume Next

        ' The leading tab leaves column 0 empty and the trailing tab leaves column 3 empty. Column
        ' 3 carries only the back color set below.
        RowString = vbTab & Oper(ColorMapOperator(MapIndex)) & vbTab & ColorMapValue(MapIndex) & vbTab

        With GRD_ColorMap

            ' A RowNumber of 0 appends the row at the end, and the new row's index is then Rows -
            ' 1. Any other value inserts the row at that index.
            If RowNumber = 0 Then

                .AddItem(RowString)
                RowAdded = (.Rows - 1)

            Else

                RowAdded = RowNumber
                .AddItem(RowString, RowAdded)

            End If

            ' A stored color of zero or less falls back to the color at map index 1.
            If ColorMapColor(MapIndex) > 0 Then

                ' ColorTranslator.FromOle turns the stored OLE color integer into a Color for the
                ' cell.
                .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpBackColor, RowAdded, 3) = System.Drawing.ColorTranslator.FromOle(ColorMapColor(MapIndex))

            Else

                .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpBackColor, RowAdded, 3) = System.Drawing.ColorTranslator.FromOle(ColorMapColor(1))

            End If


            ' These checks only turn buttons on; EnableOrDisableButtons below applies the same
            ' thresholds and can also turn them off.
            If GRD_ColorMap.Rows > 2 And ButtonReverseColorSpread.Enabled = False Then

                ButtonReverseColorSpread.Enabled = True

            End If

            If GRD_ColorMap.Rows > 1 And (BTN_RemoveColor_ClearAll.Enabled = False Or BTN_RemoveColor_RemoveSetting.Enabled = False) Then

                BTN_RemoveColor_ClearAll.Enabled = True
                BTN_RemoveColor_RemoveSetting.Enabled = True

            End If

            EnableOrDisableButtons()

            ' AutoSizeCols runs first, so the fixed widths set next override it: column 0 is
            ' hidden and the operator column is held at 35.
            .AutoSizeCols()
            .ColWidth(0) = 0
            .ColWidth(1) = 35

        End With

    End Sub

    ''' <summary>
    ''' Reverse is enabled only when the grid has more than 2 rows, and clear/remove only when it
    ''' has more than 1. With exactly 2 rows, for example, clear/remove are on and reverse is off.
    ''' Each branch writes only when the current state differs from the target.
    ''' </summary>
    Private Sub EnableOrDisableButtons()

        If GRD_ColorMap.Rows > 2 And ButtonReverseColorSpread.Enabled = False Then

            ButtonReverseColorSpread.Enabled = True

        ElseIf GRD_ColorMap.Rows <= 2 And ButtonReverseColorSpread.Enabled = True Then

            ButtonReverseColorSpread.Enabled = False
        End If

        If GRD_ColorMap.Rows > 1 And (BTN_RemoveColor_ClearAll.Enabled = False Or BTN_RemoveColor_RemoveSetting.Enabled = False) Then

            BTN_RemoveColor_ClearAll.Enabled = True
            BTN_RemoveColor_RemoveSetting.Enabled = True

        ElseIf GRD_ColorMap.Rows <= 1 And (BTN_RemoveColor_ClearAll.Enabled = True Or BTN_RemoveColor_RemoveSetting.Enabled = True) Then

            BTN_RemoveColor_ClearAll.Enabled = False
            BTN_RemoveColor_RemoveSetting.Enabled = False

        End If

    End Sub

    Private Sub Load_Digit_Box()

        Dim I As Integer
        ' Adds the strings "1" through "8" to CMB_Digits in ascending order, passing 1 as the
        ' second argument each time.
        For I = 1 To 8
            CMB_Digits.AFTListAdd(CommonStrings.ToSTR(I), 1)
        Next

    End Sub

#End Region

End Class
