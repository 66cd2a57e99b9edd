' Shows the workspace display-symbol options and the background picture scaling factor, reading
' both from COMPDATA.WorkspacePref. When the control loads, it styles itself and then builds a
' three-column grid: a Use checkbox, a read-only Type label and an editable one-character Symbol,
' with one row per marker kind. The edit handlers keep the Type column locked and cut Symbol
' entries down to one character. A custom mouse-wheel handler scrolls the grid five rows at a
' time.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid.Classic
Imports VB = Microsoft.VisualBasic

Partial Friend Class OptionsWkspOther
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' The values double as grid row numbers. Row 0 holds the headers, so the first member is set
    ''' to 1 and the rest follow as 2 through 9, which match the nine labels written in
    ''' LoadSymbolGrid and its Rows = 10. Reordering these members or the labels would put symbols
    ''' on the wrong rows.
    ''' </summary>
    Friend Enum SymbolRowEnum
        SymbolRowJctSpecCon = 1
        SymbolRowPipeSpecCon
        SymbolRowPipeFittings
        SymbolRowTransData
        SymbolRowSpecConIgnore
        SymbolRowGSCVar
        SymbolRowGSCGoal
        SymbolRowInflow
        SymbolRowOutflow
    End Enum
	
	''' <summary>
	''' The grid is filled before the scaling box. A stored scaling of zero or less, such as 0 or
	''' -2, is shown as "1" rather than the stored value.
	''' </summary>
	Private Sub LoadWorkspaceOtherOptions()
		

        Call LoadSymbolGrid()

        If COMPDATA.WorkspacePref.BackgroundPictureScaling > 0 Then
            TXT_BackgroundScaling.Text = ToSTR(COMPDATA.WorkspacePref.BackgroundPictureScaling)
        Else
            TXT_BackgroundScaling.Text = "1"
        End If


    End Sub
	
    ''' <summary>
    ''' Fonts and the transparent style are applied first, and only then are the preference values
    ''' loaded into the controls.
    ''' </summary>
    Private Sub OptionsWkspOther_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Call CommonControls.SetFonts(Me)
        Call CommonControls.SetFormStyles(Me, CommonControls.StyleEnum.Transparent)

        Call LoadWorkspaceOtherOptions()

    End Sub
	


    ''' <summary>
    ''' Only the Symbol column (2) is trimmed, and only its first character is kept, so "AB" becomes
    ''' "A". Empty or one-character entries are left unchanged.
    ''' </summary>
    Private Sub GRD_Symbols_AfterEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_Symbols.AfterEdit
        With Me.GRD_Symbols
            If eventArgs.Col = 2 Then
                If .get_TextMatrix(eventArgs.Row, eventArgs.Col).Length > 1 Then
                    .set_TextMatrix(eventArgs.Row, eventArgs.Col, .get_TextMatrix(eventArgs.Row, eventArgs.Col).Substring(0, 1))
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Editing is cancelled only for the Type column (1), which keeps the labels read-only. Case 0
    ''' does nothing, so the Use checkbox stays editable, and column 2 is not listed, so it stays
    ''' editable too.
    ''' </summary>
    Private Sub GRD_Symbols_BeforeEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_Symbols.BeforeEdit
        With Me.GRD_Symbols
            Select Case eventArgs.Col
                Case 0
                Case 1
                    eventArgs.Cancel = True
            End Select
        End With
    End Sub

    ''' <summary>
    ''' A stored symbol equal to a single space means the marker is switched off. In that case the
    ''' Use box is unchecked and a built-in default character is shown. Any other value checks the
    ''' box and shows the stored character as it is.
    ''' </summary>
    Private Sub LoadSymbolGrid()
        Dim idx As Integer
        Dim row As Integer

        With GRD_Symbols

            .Cols = 3
            .Rows = 10

            'HEADERS
            .set_TextMatrix(0, 0, "Use")
            .set_TextMatrix(0, 1, "Type")
            .set_TextMatrix(0, 2, "Symbol")
            For idx = 0 To .Cols - 1
                .set_FixedAlignment(idx, AlignmentSettings.flexAlignCenterCenter)
            Next idx

            ' Column 0 of each data row is centred so that the checkbox image sits in the middle
            ' of the Use cell.
            For row = 1 To .Rows - 1
                .Cell(CellPropertySettings.flexcpPictureAlignment, row, 0, row, 0) = PictureAlignmentSettings.flexPicAlignCenterCenter
            Next row

            'CHECK COLUMN
            .set_ColAlignment(0, AlignmentSettings.flexAlignCenterCenter)


            'TYPE COLUMN
            .set_ColAlignment(1, AlignmentSettings.flexAlignLeftCenter)

            'SYMBOL COLUMN
            .set_ColAlignment(2, AlignmentSettings.flexAlignCenterCenter)

            .set_TextMatrix(1, 1, "Junction Special Condition")
            .set_TextMatrix(2, 1, "Pipe Special Condition")
            .set_TextMatrix(3, 1, "Pipe Fittings & Losses")
            .set_TextMatrix(4, 1, "Transient Data Exists")
            .set_TextMatrix(5, 1, "Transient Special Condition - Ignore Data")
            .set_TextMatrix(6, 1, "GSC Variable")
            .set_TextMatrix(7, 1, "GSC Goal")
            .set_TextMatrix(8, 1, "Inflow Symbol")
            .set_TextMatrix(9, 1, "Outflow Symbol")


            ' The GSC rows (6, 7) and transient rows (4, 5) are only hidden, not removed, and they
            ' are still filled in below, so their row numbers stay in line with SymbolRowEnum.
            If Not GSCEnabled Then
                .set_RowHidden(6, True)
                .set_RowHidden(7, True)
            End If

            If Not XTSEnabled Then
                .set_RowHidden(4, True)
                .set_RowHidden(5, True)
            End If

            'SYMBOLS
            row = SymbolRowEnum.SymbolRowJctSpecCon
            ' For example, a stored " " shows as unchecked with "X" in the Symbol cell, while a
            ' stored "J" shows as checked with "J".
            If COMPDATA.WorkspacePref.ClosedJctSymbol = " " Then
                .Cell(CellPropertySettings.flexcpChecked, row, 0, row, 0) = CellCheckedSettings.flexUnchecked
                .set_TextMatrix(row, 2, "X")
            Else
                .Cell(CellPropertySettings.flexcpChecked, row, 0, row, 0) = CellCheckedSettings.flexChecked
                .set_TextMatrix(row, 2, COMPDATA.WorkspacePref.ClosedJctSymbol)
            End If

            row = SymbolRowEnum.SymbolRowPipeSpecCon
            If COMPDATA.WorkspacePref.ClosedPipeSymbol = " " Then
                .Cell(CellPropertySettings.flexcpChecked, row, 0, row, 0) = CellCheckedSettings.flexUnchecked
                .set_TextMatrix(row, 2, "X")
            Else
                .Cell(CellPropertySettings.flexcpChecked, row, 0, row, 0) = CellCheckedSettings.flexChecked
                .set_TextMatrix(row, 2, COMPDATA.WorkspacePref.ClosedPipeSymbol)
            End If

            row = SymbolRowEnum.SymbolRowPipeFittings
            If COMPDATA.WorkspacePref.PipeFittingSymbol = " " Then
                .Cell(CellPropertySettings.flexcpChecked, row, 0, row, 0) = CellCheckedSettings.flexUnchecked
                .set_TextMatrix(row, 2, "&")
            Else
                .Cell(CellPropertySettings.flexcpChecked, row, 0, row, 0) = CellCheckedSettings.flexChecked
                .set_TextMatrix(row, 2, COMPDATA.WorkspacePref.PipeFittingSymbol)
            End If

            row = SymbolRowEnum.SymbolRowTransData
            If COMPDATA.WorkspacePref.TransientExistsSymbol = " " Then
                .Cell(CellPropertySettings.flexcpChecked, row, 0, row, 0) = CellCheckedSettings.flexUnchecked
                .set_TextMatrix(row, 2, "T")
            Else
                .Cell(CellPropertySettings.flexcpChecked, row, 0, row, 0) = CellCheckedSettings.flexChecked
                .set_TextMatrix(row, 2, COMPDATA.WorkspacePref.TransientExistsSymbol)
            End If

            row = SymbolRowEnum.SymbolRowSpecConIgnore
            If COMPDATA.WorkspacePref.TransientSpecialConditionSymbol = " " Then
                .Cell(CellPropertySettings.flexcpChecked, row, 0, row, 0) = CellCheckedSettings.flexUnchecked
                .set_TextMatrix(row, 2, "#")
            Else
                .Cell(CellPropertySettings.flexcpChecked, row, 0, row, 0) = CellCheckedSettings.flexChecked
                .set_TextMatrix(row, 2, COMPDATA.WorkspacePref.TransientSpecialConditionSymbol)
            End If

            row = SymbolRowEnum.SymbolRowGSCVar
            If COMPDATA.WorkspacePref.GSCVariable = " " Then
                .Cell(CellPropertySettings.flexcpChecked, row, 0, row, 0) = CellCheckedSettings.flexUnchecked
                .set_TextMatrix(row, 2, "V")
            Else
                .Cell(CellPropertySettings.flexcpChecked, row, 0, row, 0) = CellCheckedSettings.flexChecked
                .set_TextMatrix(row, 2, COMPDATA.WorkspacePref.GSCVariable)
            End If

            row = SymbolRowEnum.SymbolRowGSCGoal
            If COMPDATA.WorkspacePref.GSCGoal = " " Then
                .Cell(CellPropertySettings.flexcpChecked, row, 0, row, 0) = CellCheckedSettings.flexUnchecked
                .set_TextMatrix(row, 2, "G")
            Else
                .Cell(CellPropertySettings.flexcpChecked, row, 0, row, 0) = CellCheckedSettings.flexChecked
                .set_TextMatrix(row, 2, COMPDATA.WorkspacePref.GSCGoal)
            End If

            row = SymbolRowEnum.SymbolRowInflow
            If COMPDATA.WorkspacePref.InflowSymbol = " " Then
                .Cell(CellPropertySettings.flexcpChecked, row, 0, row, 0) = CellCheckedSettings.flexUnchecked
                ' The inflow default is a lowercase "v", which differs from the uppercase "V"
                ' default for the GSC variable row; the two are separate characters.
                .set_TextMatrix(row, 2, "v")
            Else
                .Cell(CellPropertySettings.flexcpChecked, row, 0, row, 0) = CellCheckedSettings.flexChecked
                .set_TextMatrix(row, 2, COMPDATA.WorkspacePref.InflowSymbol)
            End If

            row = SymbolRowEnum.SymbolRowOutflow
            If COMPDATA.WorkspacePref.OutflowSymbol = " " Then
                .Cell(CellPropertySettings.flexcpChecked, row, 0, row, 0) = CellCheckedSettings.flexUnchecked
                .set_TextMatrix(row, 2, "^")
            Else
                .Cell(CellPropertySettings.flexcpChecked, row, 0, row, 0) = CellCheckedSettings.flexChecked
                .set_TextMatrix(row, 2, COMPDATA.WorkspacePref.OutflowSymbol)
            End If

        End With
		
		'SIZING COLUMNS AND ROWS
		CommonControls.SizeGridGeneric(GRD_Symbols, 10, 0, False, False)

    End Sub


    ''' <summary>
    ''' Each wheel event moves five rows in the direction given by the sign of Delta, whatever its
    ''' size. Scrolling up needs TopRow to be at least 1, and scrolling down stops once the last row
    ''' is showing at the bottom.
    ''' </summary>
    Private Sub GRD_Symbols_MouseWheel(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles GRD_Symbols.MouseWheel
        With GRD_Symbols
            If eventArgs.Delta > 0 And .TopRow >= 1 Then

                .TopRow -= 5

            ElseIf eventArgs.Delta < 0 And .BottomRow < .Rows - 1 Then

                .TopRow += 5

            End If
        End With
    End Sub


End Class
