' Builds the list of candidate pumps for the pump-suggestion form and shows each one's performance
' at the current operating point. Loading sets default limits and XML tag tokens, fills the
' database and basis-pump lists, then runs the default and search handlers. Choosing a source
' database sets SourceDBNum and TempSourceDBObj, and BuildAllPumpArray reads every custom pump
' type 17 from the chosen files into TempPump; curve-type pumps are also handed to
' CopyCustomDataToAllDBPumps. DisplayValidPumps sorts ValidDBPumps and fills GRD_Pumps with values
' from the GetPump helpers. Those helpers use each pump's IconRotation as its TempPump index, so
' TempPump must still hold the list the valid pumps came from.
#Region "Imports"

Imports System.Web

Imports EGIS.ShapeFileLib


Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic

Imports DevExpress.XtraCharts
Imports DevExpress.XtraCharts.UI

Imports Arrow_Module.ARROW_READMOD
Imports Arrow_Module.CommonStrings
Imports Arrow_Module.CString_Functions

Imports Arrow_Module.CASTNET_Functions

Imports System.Xml.XPath
#End Region

Partial Friend Class PumpSuggestForm
	Inherits System.Windows.Forms.Form
#Region "Form Events"

	''' <summary>
	''' Releases the pump arrays from the top index down to 1. Index 0 is never touched, because
	''' these arrays are used 1-based throughout.
	''' </summary>
	Private Sub PumpSuggestForm_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

		Dim I As Integer

		For I = NumTempPumps To 1 Step -1
			TempPump(I) = Nothing
		Next I

		For I = NumDBPumpsWithCurve To 1 Step -1
			AllDBPumpsWithCurve(I) = Nothing
		Next I

		For I = NumValidDBPumps To 1 Step -1
			ValidDBPumps(I) = Nothing
		Next I

	End Sub

	''' <summary>
	''' Sets defaults and parse tokens, fills the database and basis-pump lists, applies the default
	''' settings, runs a first search when a basis pump is selected, and then shows the results.
	''' </summary>
	Private Sub PumpSuggestForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

		Call CommonControls.SetFonts(Me)

		' These limits are set before the default and search handlers are called further down.
		DefaultHeadHigh = 125.0#
		DefaultHeadLow = 100.0#
		DefaultBEPHigh = 110.0#
		DefaultBEPLow = 70.0#
		DefaultNPSHLow = 100.0#

		LoadFlag = True
		DefaultIQHeadUnits = "meters"
		DefaultIQVolFlowUnits = "m3/hr"

		' Text fragments of the XML performance data, matched as plain text. The ones followed by
		' attributes, such as "<performanceDetails", have no closing ">".
		NodeTitle = "<performanceDetails"
		HeadCurveName = "headCurveWater"
		EfficiencyCurveName = "efficiencyCurveWater"
		NPSHCurveName = "npshCurveWater"
		PumpModelHeading = "<productSize>"
		PumpImpellerSizeHeading = "<diaRatedRounded>"
		PumpSpeedHeading = "<speedRated>"
		CurveTypeHeading = "<performanceCurve type="
		CurveSectionHeading = "<section>"
		BeginPointsHeading = "<points>"
		EndPointsHeading = "</points>"
		PointDataHeading = "<point>"

		RecentDatabase = -1

		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		' The error handler is only armed from here on, so the assignments above are not covered
		' by it.
		On Error GoTo ErrHandler

		LoadFlag = True

		OriginalDirectory = CurDir()

		Call ArrangeForm()

		Call LoadAvailableDB()

		Call LoadBasisPumps()

		OPT_Sort_OPProximity.Checked = True
		' Runs the Default button's handler directly, as if the user had clicked it.
		Call BTN_Default_Click(BTN_Default, New System.EventArgs())

		Call SelectInitialBasisPump()

		OPT_SourceDBType_AllConnected.Checked = True

		' Searching needs a basis pump, so the automatic search is skipped when the combo has no
		' selection.
		If CMB_BasisPump.SelectedIndex >= 0 Then

			Call BTN_Search_Click(BTN_Search, New System.EventArgs())

		End If

		' LoadFlag is cleared before the grid is rebuilt, so the display code below runs with the
		' form no longer marked as loading.
		LoadFlag = False
		Call ClearGrid(True, True)
		Call DisplayValidPumps()
		Call SizeGridGeneric(GRD_Pumps, 10, 0, False, False)

		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		Exit Sub

' Any failure skips the remaining load steps. The flag and cursor are reset here, because the
' normal path that resets them was not reached.
ErrHandler:
		LoadFlag = False
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		Call ShowMessage("The following error occurred while loading the form: " & Err.Description, MessageBoxButtons.OK, MessageBoxIcon.Error, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
	End Sub

#End Region

	''' <summary>
	''' Maps the checked source option to a code. Only code 0 (a listed external database) and code
	''' 3 (any file) open a chooser. The other codes go straight to the rebuild. If no option is
	''' checked, the code stays 0 and the listed-database chooser is shown.
	''' </summary>
	Private Sub BTN_SelectSourceDB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SelectSourceDB.Click

		Dim SourceDBType As Integer
		Dim SelectedFile As String

		If OPT_SourceDBType_AllConnected.Checked = True Then
			SourceDBType = 1
		ElseIf OPT_SourceDBType_AllAvailable.Checked = True Then
			SourceDBType = 4
		ElseIf OPT_SourceDBType_LocalUserDB.Checked = True Then
			SourceDBType = 2
		ElseIf OPT_SourceDBType_AvailableExternal.Checked = True Then
			SourceDBType = 0
		ElseIf OPT_SourceDBType_Other.Checked = True Then
			SourceDBType = 3
		ElseIf OPT_SourceDBType_Internet.Checked = True Then
			SourceDBType = 5
		End If

		Select Case SourceDBType

			Case 0

				Dim SelectDBForm As New DatabaseSelectionForm()

				With SelectDBForm
					.DBLoadType = CDatabaseObject.dbcategoryEnum.dbcategoryEngineering
					.ShowStaticDBLevel = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeNetwork

					Call .LoadBDListFromExisting(NumEngDBs, EngDBFilename, EngDBDescription, EngDBSourceType, EngDBIsPipeMaterial)

					.BTN_Browse.Visible = False

					Dim ReturnValue As System.Windows.Forms.DialogResult = SelectDBForm.ShowDialog(Me)

					' The comparison with Cancel is evaluated first, and its Boolean result is
					' then compared with True, so this exits only on Cancel.
					If ReturnValue = Windows.Forms.DialogResult.Cancel = True Then Exit Sub

					SelectedFile = .SelectedDBFilename

				End With

				If SelectedFile = "" Then Exit Sub

				LBL_SourceDBFileName.Text = TrimFileName(SelectedFile, 100)
				Dim SelectedDBDescription As String = GetDBName(SelectedFile, False)
				LBL_SourceDBTitle.Text = SelectedDBDescription

				' Gives the 1-based position in the available-database list, or 0 when the
				' description is not listed. LoadSourceDBInfo rebuilds TempSourceDBObj only for
				' positive values.
				SourceDBNum = GetAvailableDBIndex(SelectedDBDescription)

				Call LoadSourceDBInfo()

			Case 3

				Dim ReturnValue As System.Windows.Forms.DialogResult = DisplayOpenFileDialog("Select External Database", "Database (*.dat)|*.dat|All (*.*)|*.*", ".dat", "*.dat", Me, Nothing)

				If ReturnValue = System.Windows.Forms.DialogResult.Cancel Then Exit Sub

				' A nonzero Err.Number left by the dialog call is turned into text by
				' CMDialogErrorCheck, and the selection is abandoned.
				If Err.Number <> 0 Then

					Dim ErrorPrompt As System.Text.StringBuilder = New System.Text.StringBuilder()
					ErrorPrompt.Append("The following error occurred while selecting database:")
					ErrorPrompt.AppendLine()
					ErrorPrompt.Append(" "c, 6)
					ErrorPrompt.AppendLine(CMDialogErrorCheck(Err.Number))
					Call ShowMessage(ErrorPrompt, MessageBoxButtons.OK, MessageBoxIcon.Error, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
					Exit Sub

				End If

				SelectedFile = FORMMDI.CMDialogOpen.FileName

				LBL_SourceDBFileName.Text = TrimFileName(SelectedFile, 100)
				Dim SelectedDBDescription As String = GetDBName(SelectedFile, False)
				LBL_SourceDBTitle.Text = SelectedDBDescription

				' -1 marks a file that is not in the available list. The database object is built
				' here from a comma-separated info string: "0", the description, the title record
				' type, the input source type and "None".
				SourceDBNum = -1
				TempSourceDBObj = Nothing
				TempSourceDBObj = New CDatabaseObject()

				Dim DBInfoString As String = "0"
				DBInfoString = DBInfoString & "," & SelectedDBDescription
				DBInfoString = DBInfoString & "," & ToSTR(CDatabaseObject.dbidrecordtypeEnum.dbidrecordtypeTitle)
				DBInfoString = DBInfoString & "," & ToSTR(CDatabaseObject.dbsourcetypeEnum.dbsourcetypeInput)
				DBInfoString = DBInfoString & "," & "None"
				Call TempSourceDBObj.ParseDBInfo(DBInfoString, SelectedFile)

				' A file with no database sections is rejected. The labels are cleared and the
				' object is dropped before exiting, so the grid and pump arrays are not rebuilt
				' from it.
				If TempSourceDBObj.IsValidDBFile(False) = False Then
					ShowMessage("This is not a valid engineering database. It does not contain any database sections.", MessageBoxButtons.OK, MessageBoxIcon.Warning, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
					Call ClearSourceDBInfo()

					TempSourceDBObj = Nothing
					Exit Sub

				End If

		End Select

		' Every path that reaches this point rebuilds the pump array from the currently selected
		' source, including options that opened no chooser.
		Call ClearGrid(True, True)
		Call BuildAllPumpArray()

		If BTN_Search.Enabled = True And BTN_Search.Visible = True Then
			BTN_Search.Focus()
			Call ButtonFlash(True)
		End If

	End Sub

	''' <summary>
	''' SourceDBNum -1 (a file outside the list) and 0 (not found) leave TempSourceDBObj as it is. A
	''' positive index rebuilds it from that entry's description, source type and file name. Errors
	''' are trapped only in EXE_Mode, and the handler ends silently.
	''' </summary>
	Private Sub LoadSourceDBInfo()

		If EXE_Mode = True Then On Error GoTo ErrHandler

		Select Case SourceDBNum

			Case -1

			Case 0

			Case Is > 0

				TempSourceDBObj = Nothing
				TempSourceDBObj = New CDatabaseObject()

				Dim DBInfoString As String = "0"
				DBInfoString = DBInfoString & "," & EngDBDescription(SourceDBNum)
				DBInfoString = DBInfoString & "," & ToSTR(CDatabaseObject.dbidrecordtypeEnum.dbidrecordtypeTitle)
				DBInfoString = DBInfoString & "," & ToSTR(CInt(EngDBSourceType(SourceDBNum)))
				DBInfoString = DBInfoString & "," & "None"
				Call TempSourceDBObj.ParseDBInfo(DBInfoString, EngDBFilename(SourceDBNum))

		End Select

		Exit Sub

ErrHandler:
	End Sub

	''' <summary>
	''' Linear search that returns the first 1-based match, or 0 when none matches. For example,
	''' descriptions "A","B","B" with "B" gives 2.
	''' </summary>
	Private Function GetAvailableDBIndex(ByRef DBDescription As String) As Integer

		If EXE_Mode = True Then On Error GoTo ErrHandler

		Dim I As Integer

		For I = 1 To NumEngDBs

			If EngDBDescription(I) = DBDescription Then
				GetAvailableDBIndex = I
				Exit Function
			End If

		Next I

		GetAvailableDBIndex = 0

		Exit Function

ErrHandler:
	End Function


	''' <summary>
	''' Fills the basis-pump combo with junctions of type 17 in sorted order, skipping any whose
	''' SpecialCondition is nonzero. Each item keeps its junction reference as item data.
	''' </summary>
	Private Sub LoadBasisPumps()

		Dim I, NumEnts As Integer
		Dim TempDynamicJctRefArray() As Integer

		Call SortedObjects(objtypesEnum.objtypeJct, sortsetEnum.sortsetJctType, NumEnts, TempDynamicJctRefArray, 17)

		With CMB_BasisPump

			.BindStart()

			For I = 1 To NumEnts

				If JctObj(TempDynamicJctRefArray(I)).SpecialCondition = 0 Then
					.AFTListAdd(JctObj(TempDynamicJctRefArray(I)).NumberAndName(True, 1, False), TempDynamicJctRefArray(I))
				End If

			Next I

			.BindEnd()

		End With

	End Sub


	''' <summary>
	''' Clicking a grid row shows the stored file data for the pump in the current row.
	''' </summary>
	Private Sub GRD_Pumps_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles GRD_Pumps.MouseUp
		Call UpdatePumpFiledata(GRD_Pumps.Row)
	End Sub

	Private Sub ClearSourceDBInfo()
		LBL_SourceDBFileName.Text = ""
		LBL_SourceDBTitle.Text = ""
	End Sub


	''' <summary>
	''' Discards the previous pump lists and reads the custom type-17 section of each selected
	''' database file. ReadCustCompTypeFromFile appends to TempPump and raises NumTempPumps.
	''' LastCustomCount marks where each file's new entries start, so only those entries are set up
	''' and possibly copied. If FindHeading reports an error, nothing is read, and the setup loop
	''' runs zero times.
	''' </summary>
	Private Sub BuildAllPumpArray()

		Dim PrevMousePointer As Windows.Forms.Cursor
		PrevMousePointer = Windows.Forms.Cursor.Current
		Windows.Forms.Cursor.Current = Cursors.WaitCursor

		Dim I As Integer
		Dim TempFileNumber As Integer
		Dim HeadingError As Integer

		Dim CustomNumber As Integer

		Dim LastCustomCount As Integer

		For I = NumDBPumpsWithCurve To 1 Step -1

			AllDBPumpsWithCurve(I) = Nothing

		Next I
		' Counts are zeroed before the arrays are dropped, so later loops bounded by these counts
		' do not index a released array.
		NumDBPumpsWithCurve = 0
		AllDBPumpsWithCurve = Nothing

		For I = NumTempPumps To 1 Step -1
			TempPump(I) = Nothing
		Next I
		NumTempPumps = 0
		TempPump = Nothing

		LastCustomCount = 0

		' Local and external modes read TempSourceDBObj.FileName, so a source database must
		' already have been chosen.
		If OPT_SourceDBType_LocalUserDB.Checked = True Then

			CustomNumber = SourceDBNum
			TempFileNumber = FreeFile()
			FileOpen(TempFileNumber, TempSourceDBObj.FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)

			LastCustomCount = NumTempPumps
			Call FindHeading(TempFileNumber, AllJctTypeObj.GetCustomHeader(17), HeadingError, False, False)
			If HeadingError = 0 Then Call ReadCustCompTypeFromFile(TempFileNumber, CustomNumber, 17, TempPump, NumTempPumps)

			FileClose(TempFileNumber)

			For I = LastCustomCount + 1 To NumTempPumps
				Call TempPump(I).SetUpCustomData(HeadingError, "")
				If TempPump(I).InternalJctObj.PumpType = PumpTypeEnum.PumpTypeCurve Then Call CopyCustomDataToAllDBPumps(TempPump(I), I)
			Next I

		ElseIf OPT_SourceDBType_AvailableExternal.Checked = True Or OPT_SourceDBType_Other.Checked Then

			CustomNumber = SourceDBNum
			TempFileNumber = FreeFile()
			FileOpen(TempFileNumber, TempSourceDBObj.FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)

			LastCustomCount = NumTempPumps
			Call FindHeading(TempFileNumber, AllJctTypeObj.GetCustomHeader(17), HeadingError, False, False)
			If HeadingError = 0 Then Call ReadCustCompTypeFromFile(TempFileNumber, CustomNumber, 17, TempPump, NumTempPumps)

			FileClose(TempFileNumber)

			For I = LastCustomCount + 1 To NumTempPumps
				' Pumps from listed external or other files are tagged with source 3 and given
				' their file path. Pumps from the local database are given an empty path.
				TempPump(I).DBSourceNum = 3
				Call TempPump(I).SetUpCustomData(HeadingError, TempSourceDBObj.FileName)
				If TempPump(I).InternalJctObj.PumpType = PumpTypeEnum.PumpTypeCurve Then Call CopyCustomDataToAllDBPumps(TempPump(I), I)
			Next I



		ElseIf OPT_SourceDBType_AllConnected.Checked = True Then

			' Here CustomNumber is a DatabaseObj index. Only engineering databases whose field 2
			' is connected are read.
			For CustomNumber = 1 To NumDatabases

				If DatabaseObj(CustomNumber).DBCategory = CDatabaseObject.dbcategoryEnum.dbcategoryEngineering And _
				   DatabaseObj(CustomNumber).IsDBFieldConnected(2) = True Then

					TempFileNumber = FreeFile()
					FileOpen(TempFileNumber, DatabaseObj(CustomNumber).FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)

					LastCustomCount = NumTempPumps
					Call FindHeading(TempFileNumber, AllJctTypeObj.GetCustomHeader(17), HeadingError, False, False)
					If HeadingError = 0 Then Call ReadCustCompTypeFromFile(TempFileNumber, CustomNumber, 17, TempPump, NumTempPumps)

					FileClose(TempFileNumber)

					For I = LastCustomCount + 1 To NumTempPumps
						Call TempPump(I).SetUpCustomData(HeadingError, "")
						If TempPump(I).InternalJctObj.PumpType = PumpTypeEnum.PumpTypeCurve Then Call CopyCustomDataToAllDBPumps(TempPump(I), I)
					Next I

				End If

			Next CustomNumber

		ElseIf OPT_SourceDBType_AllAvailable.Checked = True Then

			' Here CustomNumber is an EngDB index, and each file's path is passed to
			' SetUpCustomData.
			For CustomNumber = 1 To NumEngDBs
				TempFileNumber = FreeFile()
				FileOpen(TempFileNumber, EngDBFilename(CustomNumber), OpenMode.Input, OpenAccess.Default, OpenShare.Shared)

				LastCustomCount = NumTempPumps
				Call FindHeading(TempFileNumber, AllJctTypeObj.GetCustomHeader(17), HeadingError, False, False)
				If HeadingError = 0 Then Call ReadCustCompTypeFromFile(TempFileNumber, CustomNumber, 17, TempPump, NumTempPumps)

				FileClose(TempFileNumber)

				For I = LastCustomCount + 1 To NumTempPumps
					Call TempPump(I).SetUpCustomData(HeadingError, EngDBFilename(CustomNumber))
					If TempPump(I).InternalJctObj.PumpType = PumpTypeEnum.PumpTypeCurve Then Call CopyCustomDataToAllDBPumps(TempPump(I), I)
				Next I
			Next CustomNumber

		End If

		Windows.Forms.Cursor.Current = PrevMousePointer

	End Sub

	Private Sub LoadAvailableDB()
		Call LoadAvailableEngDBs(CDatabaseObject.dbsourcetypeEnum.dbsourcetypeInternal,
											 NumEngDBs, EngDBFilename, EngDBDescription, EngDBSourceType, EngDBIsPipeMaterial)
	End Sub

	''' <summary>
	''' Converts OperatingFlowCFS into the pump's own flow units. For mass flow it first multiplies
	''' by density, so 2 ft3/s at 62.4 lbm/ft3 gives 124.8 lbm/s before unit conversion. Head comes
	''' from the polynomial fit or from column 1 of the TempPump curve. It is converted to feet only
	''' when the pump's pressure type is head. Any other fit type leaves the result at 0.
	''' </summary>
	Private Function GetPumpHeadFeet(ByRef PumpObj As CJctCommon) As Single


		Dim FlowRate, HeadRise As Double

		With PumpObj.JPump

			If .FlowType = CJctPump.pumpflowtypeEnum.pumpflowtypeMass Then

				FlowRate = OperatingFlowCFS * OperatingDensity * GetConversionFactor(UnitTypeEnum.MassFlowUnit, "lbm/sec", .FlowUnits)

			Else

				FlowRate = OperatingFlowCFS * GetConversionFactor(UnitTypeEnum.VolumeFlowUnit, "ft3/sec", .FlowUnits)

			End If

			Select Case .PumpConfig(.CurrentConfig).CurveFitType

				Case CJctPump.curvefittypeEnum.curvefittypePolynomial

					HeadRise = .CalcHeadRise(.CurrentConfig, FlowRate, OperatingDensity, 1)

				Case CJctPump.curvefittypeEnum.curvefittypeCustomCurve

					HeadRise = TempPump(PumpObj.IconRotation)(.CurrentConfig).GetInterpolatedValue(CSng(FlowRate), 1, True, False, 0)

			End Select

			If .PressureType = CJctPump.pumppressiontypeEnum.pumppressiontypeHead Then

				HeadRise = HeadRise * GetConversionFactor(UnitTypeEnum.HeadUnit, .PressureUnits, "feet")

			End If

		End With

		GetPumpHeadFeet = CSng(HeadRise)

	End Function


	''' <summary>
	''' Starts from the special "numeric value" flag and returns it unchanged when no NPSH data
	''' exists. Otherwise it evaluates NPSHR at the operating flow, using column 2 for custom
	''' curves, with the same flow and head conversions as GetPumpHeadFeet.
	''' </summary>
	Friend Function GetPumpNPSHFeet(ByRef PumpObj As CJctCommon) As Single

		Dim FlowRate As Double
		Dim NPSHR As Single

		NPSHR = GetSpecialOutputFlags(COMMON.SpecialOutputEnum.NumericValue, False)

		With PumpObj.JPump

			If NPSHDataExists(.PumpConfig(.CurrentConfig), TempPump(PumpObj.IconRotation)(.CurrentConfig)) = True Then

				If .FlowType = CJctPump.pumpflowtypeEnum.pumpflowtypeMass Then

					FlowRate = OperatingFlowCFS * OperatingDensity * GetConversionFactor(UnitTypeEnum.MassFlowUnit, "lbm/sec", .FlowUnits)

				Else

					FlowRate = OperatingFlowCFS * GetConversionFactor(UnitTypeEnum.VolumeFlowUnit, "ft3/sec", .FlowUnits)

				End If

				Select Case .PumpConfig(.CurrentConfig).NPSHCurveFitType

					Case CJctPump.curvefittypeEnum.curvefittypePolynomial

						NPSHR = CSng(.CalcNPSHR(.CurrentConfig, FlowRate, OperatingDensity, 1))

					Case CJctPump.curvefittypeEnum.curvefittypeCustomCurve

						NPSHR = TempPump(PumpObj.IconRotation)(.CurrentConfig).GetInterpolatedValue(CSng(FlowRate), 2, True, False, 0)

				End Select

				If .PressureType = CJctPump.pumppressiontypeEnum.pumppressiontypeHead Then

					NPSHR = NPSHR * GetConversionFactor(UnitTypeEnum.HeadUnit, .PressureUnits, "feet")

				End If

			End If

		End With

		GetPumpNPSHFeet = CSng(NPSHR)

	End Function

	''' <summary>
	''' Returns BEP flow in ft3/s, or the special flag value when there is no efficiency data or the
	''' fit type is not handled. The polynomial case refreshes BEP_Flow through UpdateBEP. The
	''' custom case takes the flow at the maximum of column 3. Mass flow is converted to lbm/s and
	''' then divided by density, so 124.8 lbm/s at 62.4 lbm/ft3 gives 2 ft3/s.
	''' </summary>
	Friend Function GetPumpBEP_CFS(ByRef PumpObj As CJctCommon) As Single

		Dim BEPFlow As Single

		BEPFlow = GetSpecialOutputFlags(COMMON.SpecialOutputEnum.NumericValue, False)

		With PumpObj.JPump

			If EffDataExists(.PumpConfig(.CurrentConfig), TempPump(PumpObj.IconRotation)(.CurrentConfig)) = True Then

				Select Case .PumpConfig(.CurrentConfig).EffCurveFitType

					Case CJctPump.curvefittypeEnum.curvefittypePolynomial

						Call .UpdateBEP(.CurrentConfig, 0, OperatingDensity, 0)

						If .FlowType = CJctPump.pumpflowtypeEnum.pumpflowtypeMass Then

							BEPFlow = .BEP_Flow / OperatingDensity * GetConversionFactor(UnitTypeEnum.MassFlowUnit, .FlowUnits, "lbm/sec")

						Else

							BEPFlow = .BEP_Flow * GetConversionFactor(UnitTypeEnum.VolumeFlowUnit, .FlowUnits, "ft3/sec")

						End If

					Case CJctPump.curvefittypeEnum.curvefittypeCustomCurve

						BEPFlow = TempPump(PumpObj.IconRotation)(.CurrentConfig).GetIndependentAtMaxValue(3)

						If .FlowType = CJctPump.pumpflowtypeEnum.pumpflowtypeMass Then

							BEPFlow = BEPFlow / OperatingDensity * GetConversionFactor(UnitTypeEnum.MassFlowUnit, .FlowUnits, "lbm/sec")

						Else

							BEPFlow = BEPFlow * GetConversionFactor(UnitTypeEnum.VolumeFlowUnit, .FlowUnits, "ft3/sec")

						End If

					Case Else

				End Select

			End If

		End With

		GetPumpBEP_CFS = CSng(BEPFlow)

	End Function

	''' <summary>
	''' Same flow conversion as GetPumpHeadFeet, but the rise is always converted to psid through
	''' ConvertPressure, whatever the pump's pressure type.
	''' </summary>
	Private Function GetPumpRisePSID(ByRef LocalJctObj As CJctCommon) As Single

		Dim FlowRate, RiseRate As Double

		With LocalJctObj.JPump

			If .FlowType = CJctPump.pumpflowtypeEnum.pumpflowtypeMass Then

				FlowRate = OperatingFlowCFS * OperatingDensity * GetConversionFactor(UnitTypeEnum.MassFlowUnit, "lbm/sec", .FlowUnits)

			Else

				FlowRate = OperatingFlowCFS * GetConversionFactor(UnitTypeEnum.VolumeFlowUnit, "ft3/sec", .FlowUnits)

			End If

			Select Case .PumpConfig(.CurrentConfig).CurveFitType

				Case CJctPump.curvefittypeEnum.curvefittypePolynomial

					RiseRate = .CalcPressureRise(.CurrentConfig, FlowRate, OperatingDensity, 1)

				Case CJctPump.curvefittypeEnum.curvefittypeCustomCurve

					RiseRate = TempPump(LocalJctObj.IconRotation)(.CurrentConfig).GetInterpolatedValue(CSng(FlowRate), 1, True, False, 0)

			End Select

			RiseRate = ConvertPressure(CSng(RiseRate), .PressureUnits, "psid", -1)

		End With

		GetPumpRisePSID = CSng(RiseRate)

	End Function

	''' <summary>
	''' Row 0 is the header, so rows are count + 1. RowData keeps each row's ValidDBPumps index,
	''' because sorting makes the row order differ from the array order.
	''' </summary>
	Private Sub DisplayValidPumps()

		Dim DisplayValue, BEPFlowCfs As Double
		Dim RPMText, ImpDiaText As String

		Dim PumpIndex As Integer
		Dim X As Integer

		Dim tempCursor As Windows.Forms.Cursor
		tempCursor = Windows.Forms.Cursor.Current
		Windows.Forms.Cursor.Current = Cursors.WaitCursor

		Call ClearGrid(True, True)

		With GRD_Pumps

			If NumValidDBPumps = 0 Then

			Else

				.Rows = NumValidDBPumps + 1

				Call SortPumpObjects()

				For X = 1 To NumValidDBPumps

					PumpIndex = SortedPumpIndex(X)

					GRD_Pumps.TextMatrix(X, 0) = ToSTR(X)

					With ValidDBPumps(PumpIndex).JPump

						GRD_Pumps.TextMatrix(X, 1) = ValidDBPumps(PumpIndex).CustomName

						RPMText = ""
						ImpDiaText = ""

						' With no current configuration, or a negative RPM, both RPM and impeller
						' diameter show the special text.
						If .CurrentConfig = 0 Then

							RPMText = GetSpecialOutputText(GetSpecialOutputFlags(COMMON.SpecialOutputEnum.NumericValue, False))
							ImpDiaText = GetSpecialOutputText(GetSpecialOutputFlags(COMMON.SpecialOutputEnum.NumericValue, False))

						Else

							If .PumpConfig(.CurrentConfig).RPM < 0 Then

								RPMText = GetSpecialOutputText(GetSpecialOutputFlags(COMMON.SpecialOutputEnum.NumericValue, False))
								ImpDiaText = GetSpecialOutputText(GetSpecialOutputFlags(COMMON.SpecialOutputEnum.NumericValue, False))

							Else

								RPMText = ToSTR(.PumpConfig(.CurrentConfig).RPM)

								' A negative diameter or unknown units show the special text
								' instead of a number.
								If .PumpConfig(.CurrentConfig).ImpellerDia < 0 Or UnitsExist(.PumpConfig(.CurrentConfig).ImpellerDiaUnits) = False Then

									ImpDiaText = GetSpecialOutputText(GetSpecialOutputFlags(COMMON.SpecialOutputEnum.NumericValue, False))

								Else

									ImpDiaText = FormattedNumber(.PumpConfig(.CurrentConfig).ImpellerDia, 3, 3, 3) & " " & .PumpConfig(.CurrentConfig).ImpellerDiaUnits

								End If

							End If

						End If

						GRD_Pumps.TextMatrix(X, 2) = RPMText
						GRD_Pumps.TextMatrix(X, 3) = ImpDiaText

						' Rise is computed in psid and shown in preferred unit 11.
						DisplayValue = ConvertPressure(GetPumpRisePSID(ValidDBPumps(PumpIndex)), "psid", ParameterData.PreferredUnits(11), -1)
						GRD_Pumps.TextMatrix(X, 4) = FormattedNumber(DisplayValue, DisplayValue, DisplayValue, OutputData.Digits)

						BEPFlowCfs = GetPumpBEP_CFS(ValidDBPumps(PumpIndex))

						' Columns 5 to 7 are filled only for a positive BEP, which also keeps
						' column 7 from dividing by zero. Column 7 is the operating flow as a
						' percent of BEP, so 1.5 ft3/s against a BEP of 2 ft3/s shows 75.
						If BEPFlowCfs > 0 Then

							DisplayValue = BEPFlowCfs * Convert_From_CFS(ParameterData.PreferredUnits(4))
							GRD_Pumps.TextMatrix(X, 5) = FormattedNumber(DisplayValue, DisplayValue, DisplayValue, OutputData.Digits)
							DisplayValue = BEPFlowCfs * OperatingDensity * Convert_from_lbm_s(ParameterData.PreferredUnits(5))
							GRD_Pumps.TextMatrix(X, 6) = FormattedNumber(DisplayValue, DisplayValue, DisplayValue, OutputData.Digits)
							DisplayValue = 100.0F * OperatingFlowCFS / BEPFlowCfs
							GRD_Pumps.TextMatrix(X, 7) = FormattedNumber(DisplayValue, DisplayValue, DisplayValue, OutputData.Digits)

						Else

							GRD_Pumps.TextMatrix(X, 5) = GetSpecialOutputText(GetSpecialOutputFlags(COMMON.SpecialOutputEnum.NumericValue, False))
							GRD_Pumps.TextMatrix(X, 6) = GetSpecialOutputText(GetSpecialOutputFlags(COMMON.SpecialOutputEnum.NumericValue, False))
							GRD_Pumps.TextMatrix(X, 7) = GetSpecialOutputText(GetSpecialOutputFlags(COMMON.SpecialOutputEnum.NumericValue, False))

						End If

						GRD_Pumps.RowData(X) = PumpIndex

					End With

				Next X

				If .Rows > 1 Then

					.Row = 1

				End If

			End If

		End With

		' Shows file data for row 1 whenever at least one pump is listed, matching the row
		' selected above.
		If NumValidDBPumps >= 1 Then

			Call UpdatePumpFiledata(1)

		End If

		' With the Internet source option checked, Search is disabled after every display.
		If OPT_SourceDBType_Internet.Checked = True Then BTN_Search.Enabled = False

		Windows.Forms.Cursor.Current = tempCursor

	End Sub


End Class
