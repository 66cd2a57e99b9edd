' Builds the lists and grid of the visual options form and writes the user's color map settings
' back into VisualOutput. Load_TextOptions fills the text options checklist. LoadColorMapList
' fills CMB_Parameter through SetColorMapParamListItem, which takes each item's caption from
' PipeOutputParams. SetupColorMapGrid resets GRD_ColorMap to a four-column header row and calls
' SetColorMapGridHeading, which builds its headings from the current CMB_Parameter and CMB_Units
' selections. TransferColorMap copies NumMaps, the ColorMapValue, ColorMapOperator and
' ColorMapColor arrays and several checkboxes into the VisualOutput slot picked by InOutType.
Option Compare Text
Option Explicit On

Imports C1.Win.C1FlexGrid.Classic

Partial Friend Class VisualOptionsForm
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Each entry pairs a caption with a flag from one of the APVDBVisTextOpt enum groups, and the
	''' order of calls is the order shown. The grid, background picture, time and size group entries
	''' are added only when their condition holds.
	''' </summary>
	Private Sub Load_TextOptions()
        'UPGRADE_WARNING: On Error Resume Next has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="92AFC209-A396-4980-98FD-97BE0AA62ABC"'
        If EXE_Mode Then On Error Resume Next

        With LST_TextOptions
            .AFTListAdd("Show Analysis Title", APVDBVisTextOpt1.APVDBSHOWTITLE)
            .AFTListAdd("Show Input Filename", APVDBVisTextOpt1.APVDBINPUTFILE)
            .AFTListAdd("Show Scenario Name", APVDBVisTextOpt1.APVDBSHOWSCEN)
            .AFTListAdd("Show Units in Legend", APVDBVisTextOpt1.APVDBUNITSINLEGEND)
            If WorkspacePref.ShowGrid Then
                .AFTListAdd("Show Grid", APVDBVisTextOpt2.APVDBSHOWGRID)
            End If
            If FORMWorkspace.BackgroundPictureExists Then
                .AFTListAdd("Show Background Picture", APVDBVisTextOpt2.APVDBPICTURE)
            End If
            .AFTListAdd("Show Closed Symbols", APVDBVisTextOpt2.APVDBCLOSEDSYMBOLS)
            .AFTListAdd("Use Closed Object Style", APVDBVisTextOpt2.APVDBCLOSEDSTYLE)
            .AFTListAdd("Show Other Workspace Symbols", APVDBVisTextOpt3.APVDBOTHERSYMBOLS)

            ' Both conditions must hold. With And, XTSEnabled is evaluated even when the analysis
            ' type differs.
            If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS And XTSEnabled Then
                .AFTListAdd("Show Time for Displayed Results", APVDBVisTextOpt1.APVDBSHOWTIME)
            End If

            If IsAutomatedSizingUsedAny() Then
                .AFTListAdd("Show Common Size Groups in Color", APVDBVisTextOpt6.APVDBSHOWSIZEGROUPSCOLOR)
            End If

        End With

	End Sub
	
	''' <summary>
	''' The items added depend on InOutType and, for InOutType 1, on the number returned by
	''' GetAppNumber. Any other InOutType, or an app number outside the listed cases, leaves the
	''' combo empty. Within a branch the call order is the display order, so in the first branch 168
	''' appears between 80 and 81.
	''' </summary>
	Private Sub LoadColorMapList()
		Dim AppID As Integer
        Dim TextDum As String = ""
        ' TextDum is only a buffer that GetAppNumber needs. Its contents are not used here.
        AppID = GetAppNumber(TextDum)
		With CMB_Parameter
			' Every item is added between BindStart and BindEnd.
			.BindStart()
			Select Case InOutType
				Case 1
					Select Case AppID
						Case 6, 16
							Call SetColorMapParamListItem(1)
							Call SetColorMapParamListItem(2)
							Call SetColorMapParamListItem(4)
							Call SetColorMapParamListItem(5)
							Call SetColorMapParamListItem(6)
							Call SetColorMapParamListItem(8)
							Call SetColorMapParamListItem(9)
							Call SetColorMapParamListItem(11)
							Call SetColorMapParamListItem(12)
							Call SetColorMapParamListItem(14)
							Call SetColorMapParamListItem(15)
							Call SetColorMapParamListItem(17)
							Call SetColorMapParamListItem(18)
							Call SetColorMapParamListItem(19)
							Call SetColorMapParamListItem(20)
							Call SetColorMapParamListItem(21)
							Call SetColorMapParamListItem(22)
							Call SetColorMapParamListItem(23)
							Call SetColorMapParamListItem(24)
							Call SetColorMapParamListItem(25)
							Call SetColorMapParamListItem(32)
							Call SetColorMapParamListItem(33)
							Call SetColorMapParamListItem(35)
							Call SetColorMapParamListItem(36)
							Call SetColorMapParamListItem(38)
							Call SetColorMapParamListItem(39)
							Call SetColorMapParamListItem(40)
							Call SetColorMapParamListItem(42)
							Call SetColorMapParamListItem(43)
							Call SetColorMapParamListItem(45)
							Call SetColorMapParamListItem(50)
							Call SetColorMapParamListItem(51)
							Call SetColorMapParamListItem(53)
							Call SetColorMapParamListItem(54)
							Call SetColorMapParamListItem(59)
							Call SetColorMapParamListItem(60)
							Call SetColorMapParamListItem(62)
							Call SetColorMapParamListItem(63)
							Call SetColorMapParamListItem(65)
							Call SetColorMapParamListItem(66)
							Call SetColorMapParamListItem(69)
							Call SetColorMapParamListItem(70)
							Call SetColorMapParamListItem(71)
							Call SetColorMapParamListItem(72)
							Call SetColorMapParamListItem(73)
							Call SetColorMapParamListItem(75)
							Call SetColorMapParamListItem(76)
							Call SetColorMapParamListItem(78)
							Call SetColorMapParamListItem(79)
							Call SetColorMapParamListItem(80)
							Call SetColorMapParamListItem(168)
							Call SetColorMapParamListItem(81)
							Call SetColorMapParamListItem(83)
							Call SetColorMapParamListItem(84)
							Call SetColorMapParamListItem(85)
							Call SetColorMapParamListItem(86)
							Call SetColorMapParamListItem(87)
							Call SetColorMapParamListItem(88)
							Call SetColorMapParamListItem(93)
							Call SetColorMapParamListItem(94)
							Call SetColorMapParamListItem(96)
							Call SetColorMapParamListItem(97)
							Call SetColorMapParamListItem(102)
							Call SetColorMapParamListItem(103)
							Call SetColorMapParamListItem(104)
							Call SetColorMapParamListItem(107)
							Call SetColorMapParamListItem(135)
							Call SetColorMapParamListItem(136)
							Call SetColorMapParamListItem(137)
							Call SetColorMapParamListItem(152)
							Call SetColorMapParamListItem(153)
							Call SetColorMapParamListItem(165)
							Call SetColorMapParamListItem(166)
							Call SetColorMapParamListItem(167)
						Case 1, 11
							Call SetColorMapParamListItem(104)
							Call SetColorMapParamListItem(23)
							Call SetColorMapParamListItem(69)
							Call SetColorMapParamListItem(70)
							Call SetColorMapParamListItem(103)
							Call SetColorMapParamListItem(102)
							Call SetColorMapParamListItem(81)
							Call SetColorMapParamListItem(22)
							Call SetColorMapParamListItem(8)
							Call SetColorMapParamListItem(9)
							Call SetColorMapParamListItem(14)
							Call SetColorMapParamListItem(15)
							Call SetColorMapParamListItem(11)
							Call SetColorMapParamListItem(12)
							Call SetColorMapParamListItem(89)
							Call SetColorMapParamListItem(38)
							Call SetColorMapParamListItem(35)
							Call SetColorMapParamListItem(36)
							Call SetColorMapParamListItem(7)
							Call SetColorMapParamListItem(3)
							Call SetColorMapParamListItem(153)
							Call SetColorMapParamListItem(165)
							Call SetColorMapParamListItem(166)
							Call SetColorMapParamListItem(167)
						Case 9
							Call SetColorMapParamListItem(104)
							Call SetColorMapParamListItem(23)
							Call SetColorMapParamListItem(103)
							Call SetColorMapParamListItem(102)
							Call SetColorMapParamListItem(22)
							Call SetColorMapParamListItem(8)
							Call SetColorMapParamListItem(9)
							Call SetColorMapParamListItem(14)
							Call SetColorMapParamListItem(15)
							Call SetColorMapParamListItem(11)
							Call SetColorMapParamListItem(12)
							Call SetColorMapParamListItem(89)
							Call SetColorMapParamListItem(7)
							Call SetColorMapParamListItem(3)
					End Select
				Case 2
					Call SetColorMapParamListItem(1)
					Call SetColorMapParamListItem(2)
					Call SetColorMapParamListItem(3)
					Call SetColorMapParamListItem(4)
					Call SetColorMapParamListItem(5)
					Call SetColorMapParamListItem(6)
					Call SetColorMapParamListItem(7)
					Call SetColorMapParamListItem(8)
					Call SetColorMapParamListItem(9)
					Call SetColorMapParamListItem(10)
					Call SetColorMapParamListItem(11)
					Call SetColorMapParamListItem(12)
					Call SetColorMapParamListItem(13)
					Call SetColorMapParamListItem(14)
					Call SetColorMapParamListItem(31)
				Case 0
					Call SetColorMapParamListItem(102)
					Call SetColorMapParamListItem(103)
					Call SetColorMapParamListItem(104)
					Call SetColorMapParamListItem(153)
			End Select
			.BindEnd()
			' The selection is cleared first and then moved to the first item. Any exception from
			' selecting index 0 is discarded, and the form then stays with no selection.
			.SelectedIndex = -1
			Try
				.AFTListSetSelectedItem(0, True)
			Catch Excep As Exception
			End Try
		End With
	End Sub
	
	''' <summary>
	''' The column 2 heading is the selected parameter caption, or "Parameter" when nothing is
	''' selected. Units are appended on a second line only when CMB_Units is enabled and has a
	''' selection, giving for example "Name" + newline + "(units)". The column 3 heading is the
	''' localized "Pipe" and "Color" on two lines.
	''' </summary>
	Private Sub SetColorMapGridHeading()
        'UPGRADE_WARNING: On Error Resume Next has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="92AFC209-A396-4980-98FD-97BE0AA62ABC"'
        If EXE_Mode Then On Error Resume Next

        Dim AnsString As String
        With CMB_Parameter
            If .SelectedIndex >= 0 Then
                AnsString = .Text.Trim
            Else
                AnsString = "Parameter"
            End If
        End With
        With CMB_Units
            If .Enabled And .SelectedIndex >= 0 Then
                AnsString = AnsString & vbNewLine & "(" & .Text.Trim & ")"
            End If
        End With
        With GRD_ColorMap
            ' A header height of 30 leaves room for the two-line headings.
            .RowHeight(0) = 30
            .Cell(CellPropertySettings.flexcpText, 0, 2) = AnsString 'here is the text property
            AnsString = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Pipe") &
            vbNewLine & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Color")

            .Cell(CellPropertySettings.flexcpText, 0, 3) = AnsString 'here is the text property
            .AutoSizeCols()
            ' These widths are set after AutoSizeCols so they override the autosized values.
            ' Column 0 is hidden and column 1 is fixed at 35.
            .ColWidth(0) = 0
            .ColWidth(1) = 35
            .ExtendLastCol = True
        End With
    End Sub
	
	''' <summary>
	''' The item's value is the constant itself and its caption is that entry's OutputCtrlName.
	''' TransferColorMap later reads the constant back through AFTListSelectedValue. An index
	''' outside PipeOutputParams raises an error, which is skipped only in EXE_Mode.
	''' </summary>
	Private Sub SetColorMapParamListItem(ByRef OutputConst As Integer)
		'UPGRADE_WARNING: On Error Resume Next has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="92AFC209-A396-4980-98FD-97BE0AA62ABC"'
		If EXE_Mode Then On Error Resume Next
		With CMB_Parameter
			.AFTListAdd(PipeOutputParams(OutputConst).OutputCtrlName, OutputConst)
		End With
	End Sub
	
	''' <summary>
	''' Clearing the grid and setting Rows to 1 removes any earlier color map rows, leaving only the
	''' header row for the caller to add to.
	''' </summary>
	Private Sub SetupColorMapGrid()
		'UPGRADE_WARNING: On Error Resume Next has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="92AFC209-A396-4980-98FD-97BE0AA62ABC"'
		If EXE_Mode Then On Error Resume Next
		With GRD_ColorMap
			.Clear()
			.Rows = 1
			.Cols = 4
			.Row = 0
			' The heading is written before the column alignments are set. It relies on the combos
			' already holding their selections.
			SetColorMapGridHeading()
			.FixedAlignment(0) = vbCenter
			.ColAlignment(0) = vbCenter
			.FixedAlignment(1) = vbCenter
			.ColAlignment(1) = vbCenter
            .FixedAlignment(2) = vbCenter
            .ColAlignment(2) = vbCenter
            .FixedAlignment(3) = vbCenter
            .ColAlignment(3) = vbCenter

            .Col = 1
            ' AutoSizeCols recomputes every width, so the hidden column 0 and the fixed column 1
            ' are set again right after it.
            .AutoSizeCols()
            .ColWidth(0) = 0
            .ColWidth(1) = 35

        End With
	End Sub
	
	''' <summary>
	''' Runs in three steps: first the database flag for color maps, then the color map count,
	''' parameter and entries for the current InOutType, and last the four option bits.
	''' </summary>
	Private Sub TransferColorMap()
        'UPGRADE_WARNING: On Error Resume Next has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="92AFC209-A396-4980-98FD-97BE0AA62ABC"'
        If EXE_Mode Then On Error Resume Next

        Dim DBValue As Integer = 2
        Dim DBDefault As Integer
        ' The DBDefault value after this call decides, together with ResetDBFlag, whether stored
        ' options are recalled.
        Call GetDBDefault(PARAMDBCOLORMAPS / 10, DBValue, DBDefault)
        ' The checkbox is used only when enabled, and its Tag holds the DatabaseObj index. When
        ' checked, the recall button handler runs first if DBDefault is 2 or the reset flag is on,
        ' and the field is then set on. When unchecked, the field is set off.
        With CHK_DB
            If .Enabled Then
                If .CheckState = CheckState.Checked Then
                    If DBDefault = 2 Or ResetDBFlag = TURNONFLAG Then
                        Call BTN_RecallOptions_Click(BTN_RecallOptions, New System.EventArgs())
                    End If
                    DatabaseObj(CInteger(.Tag)).DBField(PARAMDBCOLORMAPS / 10) = DATABASEON
                Else
                    DatabaseObj(CInteger(.Tag)).DBField(PARAMDBCOLORMAPS / 10) = DATABASEOFF
                End If
            End If
        End With
        ' Maxmaps is the largest stored count among the three types. The arrays grow only when
        ' NumMaps exceeds it. For example, stored counts 3, 5 and 2 with NumMaps 7 give the arrays
        ' an upper bound of (2, 7). Preserve keeps existing entries, and only the last dimension
        ' changes.
        Dim Maxmaps As Integer = CInteger(Maximum(VisualOutput.VRColorMaps(VRNTYPE), VisualOutput.VRColorMaps(VRWTYPE)))
        Maxmaps = CInteger(Maximum(Maxmaps, VisualOutput.VRColorMaps(VRJTYPE)))
        If NumMaps > Maxmaps Then
            Maxmaps = NumMaps
            If Maxmaps < 1 Then Maxmaps = 1
            ReDim Preserve VisualOutput.VRColorMapValue(2, Maxmaps), VisualOutput.VRColorMapOper(2, Maxmaps), VisualOutput.VRColorMapColor(2, Maxmaps)
        End If
        ' The count is assigned first and then reset to zero below when there are no maps or no
        ' parameter is selected.
        VisualOutput.VRColorMaps(InOutType) = NumMaps
        Dim i As Integer
        ' In the reset case the parameter, count and absolute flag are zeroed. The units and the
        ' value, operator and color arrays keep their earlier contents.
        If NumMaps = 0 Or CMB_Parameter.SelectedIndex < 0 Then
            VisualOutput.VRColorMapParam(InOutType) = 0
            VisualOutput.VRColorMaps(InOutType) = 0
            VisualOutput.VRColorMapAbs(InOutType) = 0
        Else
            VisualOutput.VRColorMapParam(InOutType) = CMB_Parameter.AFTListSelectedValue()
            VisualOutput.VRColorMapUnits(InOutType) = CMB_Units.AFTListSelectedNameText()
            ' An empty units selection is stored as "None" rather than as an empty string.
            If VisualOutput.VRColorMapUnits(InOutType) = "" Then
                VisualOutput.VRColorMapUnits(InOutType) = "None"
            End If
            If CHK_Absolute.CheckState = CheckState.Checked Then
                VisualOutput.VRColorMapAbs(InOutType) = TRUEVALUE
            Else
                VisualOutput.VRColorMapAbs(InOutType) = FALSEVALUE
            End If

            ' Entries 1 through NumMaps are copied from the form's arrays. Index 0 is not touched.
            For i = 1 To NumMaps
                VisualOutput.VRColorMapValue(InOutType, i) = ColorMapValue(i)
                VisualOutput.VRColorMapOper(InOutType, i) = ColorMapOperator(i)
                VisualOutput.VRColorMapColor(InOutType, i) = ColorMapColor(i)
            Next
        End If
        ' Each checkbox state is written as its integer value (Unchecked 0, Checked 1) into its
        ' own bit of VRColorMapOptions through PutBit. This happens even when the color map was
        ' cleared above.
        Dim Temp As Integer = CHK_MapOptions_ColorPipes.CheckState
        PutBit(Temp, AVCMColorPipes, VisualOutput.VRColorMapOptions)
        Temp = CInteger(CHK_MapOptions_ColorPipeLabels.CheckState)
        PutBit(Temp, AVCMColorPipeLabels, VisualOutput.VRColorMapOptions)
        Temp = CInteger(CHK_MapOptions_DisplayInLegend.CheckState)
        PutBit(Temp, AVCMDisplayInLegend, VisualOutput.VRColorMapOptions)
        Temp = CInteger(CHK_MapOptions_PrintBW.CheckState)
        PutBit(Temp, AVCMPrintonBW, VisualOutput.VRColorMapOptions)
    End Sub

End Class
