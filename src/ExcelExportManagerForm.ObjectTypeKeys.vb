' Works out the object type of a row in the export-objects grid and decides whether that row has
' anything to export. GetObjectTypeKeyFromString turns the row's displayed type label into an
' objtypesEnum key. The label is in the current language and may or may not end in "*".
' NoObjectExistsForObjectType reads the key stored as integer cell data in the type column, looks
' for a first object of that type, and when none is found writes the not-available text and
' integer into the document, input and output cells of the same row. Both methods work on
' GRD_ExportObjs through the row index passed in.
Option Strict Off
Option Explicit On

Imports DevExpress.Spreadsheet
Imports DevExpress.XtraEditors

Partial Friend Class ExcelExportManagerForm
	Inherits System.Windows.Forms.Form

#Region "Member Variables"

#End Region

	''' <summary>
	''' Returns True when the row's object type has nothing to export, after filling the row's
	''' document, input and output cells with not-available values. Returns False when an object
	''' exists or the type is the cost report. How the first object ID is found depends on the type:
	''' graph types build their graph list, force sets are judged by a "*" in the type text, and
	''' every other type calls GetFirstObject.
	''' </summary>
	Private Function NoObjectExistsForObjectType(Row As Integer) As Boolean

		Dim sFirstObjectID As String
		Dim lCObjType As COMPDATA.objtypesEnum
		' The type is taken from the integer cell data of the type column, not from its displayed
		' text, so that data must already be stored before this call.
		lCObjType = GetGridCellDataInteger(Me.GRD_ExportObjs, Row, EO_COL_OBJTYPE)
		Select Case lCObjType

			' Each graph type takes the ID returned when its graph list is built, and that ID is
			' then compared with NA_STRING below like the other cases.
			Case COMPDATA.objtypesEnum.objtypeProfileGraph, COMPDATA.objtypesEnum.objTypePumpSystemCurveGraph, COMPDATA.objtypesEnum.objtypeSlurrySystemCurveGraph, COMPDATA.objtypesEnum.objtypeForceGraph, COMPDATA.objtypesEnum.objtypePFAGraph, COMPDATA.objtypesEnum.objtypeXTSTransientGraph, COMPDATA.objtypesEnum.objtypeTransientPipeGraph, COMPDATA.objtypesEnum.objtypeTransientJctGraph
				'if message is showing that a specific graph doesn't exist, don't need to create item because there are just no available graphs
				sFirstObjectID = BuildComboListGraphListItems(lCObjType)
			' The cost report returns early and never reaches the NA_STRING check below. Its three
			' cells get the same not-available values as a missing object, yet the result is
			' False, so callers treat it as present.
			Case COMPDATA.objtypesEnum.objtypeCostReport
				'cost report always exists
				GRD_ExportObjs.TextMatrix(Row, EO_COL_DOC) = CExcelExportManager.NA_STRING
				' Each cell gets both the display text and the matching integer cell data, which
				' keeps the two in step. The same three pairs are written in the not-found branch
				' below.
				SetGridCellDataInteger(GRD_ExportObjs, COMPDATA.NA_INTEGER, Row, EO_COL_DOC)
				GRD_ExportObjs.TextMatrix(Row, EO_COL_INPUT) = CExcelExportManager.NA_STRING
				SetGridCellDataInteger(GRD_ExportObjs, COMPDATA.NA_INTEGER, Row, EO_COL_INPUT)
				GRD_ExportObjs.TextMatrix(Row, EO_COL_OUTPUT) = CExcelExportManager.NA_STRING
				SetGridCellDataInteger(GRD_ExportObjs, COMPDATA.NA_INTEGER, Row, EO_COL_OUTPUT)
				Return False
			' A force set is judged from the displayed type text rather than by a lookup. A "*"
			' there is mapped to NA_STRING, so the row is then handled as having no objects.
			Case COMPDATA.objtypesEnum.objtypeForceSet 'Doesn't have a */* suffix 
				'if * shows up in this row then the set doesn't exist
				If GRD_ExportObjs.TextMatrix(Row, EO_COL_OBJTYPE).Contains("*") Then
					'no forces have been set
					sFirstObjectID = CExcelExportManager.NA_STRING
				End If
			' Every type not listed above, including the pipe and junction cost reports, goes
			' through GetFirstObject.
			Case Else
				'for all other simple types
				sFirstObjectID = GetFirstObject(lCObjType)
		End Select

		'if there are no objects in the database, then set the combo box in the row to null and disable as well as disable the corresponding cell in the input and/or output columns if selected
		If sFirstObjectID = CExcelExportManager.NA_STRING Then
			'disable grid for this row
			GRD_ExportObjs.TextMatrix(Row, EO_COL_DOC) = CExcelExportManager.NA_STRING
			' After these writes every cell of the row shows the not-available value, the same
			' state the cost-report case leaves, but here the result is True.
			SetGridCellDataInteger(GRD_ExportObjs, COMPDATA.NA_INTEGER, Row, EO_COL_DOC)
			GRD_ExportObjs.TextMatrix(Row, EO_COL_INPUT) = CExcelExportManager.NA_STRING
			SetGridCellDataInteger(GRD_ExportObjs, COMPDATA.NA_INTEGER, Row, EO_COL_INPUT)
			GRD_ExportObjs.TextMatrix(Row, EO_COL_OUTPUT) = CExcelExportManager.NA_STRING
			SetGridCellDataInteger(GRD_ExportObjs, COMPDATA.NA_INTEGER, Row, EO_COL_OUTPUT)
			'set boolean to true
			Return True
		Else
			'the object exists, set boolean to false
			Return False
		End If

	End Function
	''' <summary>
	''' Maps a type label shown in the grid back to its objtypesEnum key. Every candidate label is
	''' loaded through LanguageObj and compared for exact equality, once as is and once with "*"
	''' appended. Because the match is exact, "Pipe Transient" never falls into the "Pipe" case. A
	''' label matching no case leaves the return value at the enum's default of zero. Row is read
	''' only for the forces label.
	''' </summary>
	Friend Function GetObjectTypeKeyFromString(ByRef ObjectTypeName As String, Row As Integer) As COMPDATA.objtypesEnum

		Dim sPipeString As String
		' All labels are resolved on every call before the Select Case, with nothing cached, so
		' the comparison always uses the strings LanguageObj returns at that moment.
		sPipeString = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Pipe", "", "", "", "")
		Dim sJctString As String
		Dim sSlurryString As String
		sSlurryString = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Slurry", "", "", "", "")
		sJctString = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Junction", "", "", "", "")
		Dim sValveSummString As String
		Dim sHexSummString As String
		sValveSummString = LanguageObj.GetLangString(LangGroupEnum.langgroupVALVE_INFO, "Valve Summary", "", "", "", "")
		sHexSummString = LanguageObj.GetLangString(LangGroupEnum.langgroupHEX_INFO, "Heat Exchanger Summary", "", "", "", "")
		Dim sProfileString As String
		sProfileString = LanguageObj.GetLangString(LangGroupEnum.langgroupEXCEL_INFO, "Profile", "", "", "", "")
		Dim sSysCurveString As String
		sSysCurveString = LanguageObj.GetLangString(LangGroupEnum.langgroupEXCEL_INFO, "Pump System Curve", "", "", "", "")
		Dim sSlurrySysCurveString As String
		sSlurrySysCurveString = LanguageObj.GetLangString(LangGroupEnum.langgroupEXCEL_INFO, "Slurry System Curve", "", "", "", "")
		Dim sGSCGoalString As String
		sGSCGoalString = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "GSC Goals", "", "", "", "")
		Dim sGSCVarString As String
		sGSCVarString = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "GSC Variables", "", "", "", "")

		Dim sPipeTransString As String
		sPipeTransString = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Pipe Transient", "", "", "", "")
		Dim sSlurryTransString As String
		sSlurryTransString = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Slurry Transient", "", "", "", "")
		Dim sJctTransString As String
		sJctTransString = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Junction Transient", "", "", "", "")
		Dim sPumpTransString As String
		sPumpTransString = LanguageObj.GetLangString(LangGroupEnum.langgroupPUMP_INFO, "Pump Transient", "", "", "", "")
		Dim sValveTransString As String
		sValveTransString = LanguageObj.GetLangString(LangGroupEnum.langgroupVALVE_INFO, "Valve Transient", "", "", "", "")
		Dim sHexTransString As String
		sHexTransString = LanguageObj.GetLangString(LangGroupEnum.langgroupHEX_INFO, "Heat Exchanger Transient", "", "", "", "")
		Dim sXTSMaxMinString As String
		sXTSMaxMinString = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Transient Max/Min", "", "", "", "")

		Dim sForcesString As String
		sForcesString = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Forces", "", "", "", "")
		Dim sPFAString As String
		sPFAString = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Excitation Frequency Analysis", "", "", "", "")
		Dim sTransientString As String
		sTransientString = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Transient", "", "", "", "")
		Dim sTransientPipeString As String
		sTransientPipeString = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Transient Pipe", "", "", "", "")
		Dim sTransJctString As String
		sTransJctString = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Transient Junction", "", "", "", "")
		Dim sPumpSummString As String
		Dim sTankSummString As String
		Dim sAxialPointsString As String
		Dim sTankTransString As String
		' When GetAppNumber returns 6, the pump and tank cases compare against the compressor/fan
		' and tank labels, and the axial-points label is loaded. Otherwise the pump and reservoir
		' labels are used and sAxialPointsString is never assigned.
		If GetAppNumber("") = 6 Then
			sPumpSummString = LanguageObj.GetLangString(LangGroupEnum.langgroupPUMP_INFO, "Compressor/Fan Summary", "", "", "", "")
			sAxialPointsString = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Axial Points", "", "", "", "")
			sTankSummString = LanguageObj.GetLangString(LangGroupEnum.langgroupTANK_INFO, "Tank Summary", "", "", "", "")
			sTankTransString = LanguageObj.GetLangString(LangGroupEnum.langgroupTANK_INFO, "Tank Transient", "", "", "", "")
		Else
			sPumpSummString = LanguageObj.GetLangString(LangGroupEnum.langgroupPUMP_INFO, "Pump Summary", "", "", "", "")
			sTankSummString = LanguageObj.GetLangString(LangGroupEnum.langgroupTANK_INFO, "Reservoir Summary", "", "", "", "")
			sTankTransString = LanguageObj.GetLangString(LangGroupEnum.langgroupTANK_INFO, "Reservoir Transient", "", "", "", "")
		End If

		Dim sCostPipes As String
		Dim sCostJunctions As String
		Dim sCostGeneral As String
		' The three cost-report labels are separate exact strings, so "Cost Report Pipes" and
		' "Cost Report Junctions" never match the plain "Cost Report" case.
		sCostPipes = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Cost Report Pipes", "", "", "", "")
		sCostJunctions = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Cost Report Junctions", "", "", "", "")
		sCostGeneral = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Cost Report", "", "", "", "")

		Dim sPipeDesignReq As String
		sPipeDesignReq = LanguageObj.GetLangString(LangGroupEnum.langgroupOPTIMIZATION, "Pipe Design Requirements", "", "", "", "")
		Dim sJctDesignReq As String
		sJctDesignReq = LanguageObj.GetLangString(LangGroupEnum.langgroupOPTIMIZATION, "Junction Design Requirements", "", "", "", "")
		Dim sPumpDesignReq As String
		sPumpDesignReq = LanguageObj.GetLangString(LangGroupEnum.langgroupOPTIMIZATION, "Pump Design Requirements", "", "", "", "")
		Dim sControlValveDesignReq As String
		sControlValveDesignReq = LanguageObj.GetLangString(LangGroupEnum.langgroupOPTIMIZATION, "Control Valve Design Requirements", "", "", "", "")
		Dim sSizingDatabases As String
		sSizingDatabases = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Database Sources", "", "", "", "")
		Dim sSizeTable As String
		sSizeTable = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Sizing", "", "", "", "")

		' Cases are tried top to bottom and the first equal label wins. If two translated labels
		' happened to be identical, the earlier case would decide the key.
		Select Case ObjectTypeName
			' With English labels, a row showing "Pipe*" matches the second expression here and
			' yields objtypePipe, the same key as "Pipe". The "*" suffix is accepted the same way
			' in every case below.
			Case sPipeString, sPipeString & "*"
				GetObjectTypeKeyFromString = COMPDATA.objtypesEnum.objtypePipe
			Case sAxialPointsString, sAxialPointsString & "*"
				GetObjectTypeKeyFromString = COMPDATA.objtypesEnum.objtypePipeInternal
			Case sSlurryString, sSlurryString & "*"
				GetObjectTypeKeyFromString = COMPDATA.objtypesEnum.objtypeSlurryOutput
			Case sJctString, sJctString & "*"
				GetObjectTypeKeyFromString = COMPDATA.objtypesEnum.objtypeJct
			Case sPumpSummString, sPumpSummString & "*"
				GetObjectTypeKeyFromString = COMPDATA.objtypesEnum.objtypePumpSummary
			Case sValveSummString, sValveSummString & "*"
				GetObjectTypeKeyFromString = COMPDATA.objtypesEnum.objtypeValveSummary
			Case sHexSummString, sHexSummString & "*"
				GetObjectTypeKeyFromString = COMPDATA.objtypesEnum.objtypeHexSummary
			Case sTankSummString, sTankSummString & "*"
				GetObjectTypeKeyFromString = COMPDATA.objtypesEnum.objtypeTankSummary

			Case sProfileString, sProfileString & "*"
				GetObjectTypeKeyFromString = COMPDATA.objtypesEnum.objtypeProfileGraph
			Case sSysCurveString, sSysCurveString & "*"
				GetObjectTypeKeyFromString = COMPDATA.objtypesEnum.objTypePumpSystemCurveGraph
			Case sSlurrySysCurveString, sSlurrySysCurveString & "*"
				GetObjectTypeKeyFromString = COMPDATA.objtypesEnum.objtypeSlurrySystemCurveGraph

			Case sGSCGoalString, sGSCGoalString & "*"
				GetObjectTypeKeyFromString = COMPDATA.objtypesEnum.objtypeGSCGoal
			Case sGSCVarString, sGSCVarString & "*"
				GetObjectTypeKeyFromString = COMPDATA.objtypesEnum.objtypeGSCVariable

			Case sPipeTransString, sPipeTransString & "*"
				GetObjectTypeKeyFromString = COMPDATA.objtypesEnum.objtypePipeTransient
			Case sSlurryTransString, sSlurryTransString & "*"
				GetObjectTypeKeyFromString = COMPDATA.objtypesEnum.objtypeSlurryTransient

			Case sJctTransString, sJctTransString & "*"
				GetObjectTypeKeyFromString = COMPDATA.objtypesEnum.objtypeJctTransient

			Case sPumpTransString, sPumpTransString & "*"
				GetObjectTypeKeyFromString = COMPDATA.objtypesEnum.objtypePumpTransient
			Case sValveTransString, sValveTransString & "*"
				GetObjectTypeKeyFromString = COMPDATA.objtypesEnum.objtypeValveTransient
			Case sHexTransString, sHexTransString & "*"
				GetObjectTypeKeyFromString = COMPDATA.objtypesEnum.objtypeHexTransient
			Case sTankTransString, sTankTransString & "*"
				GetObjectTypeKeyFromString = COMPDATA.objtypesEnum.objtypeTankTransient

			Case sXTSMaxMinString, sXTSMaxMinString & "*"
				GetObjectTypeKeyFromString = COMPDATA.objtypesEnum.objtypePipeTransientMaxMin


			' The forces label covers two keys, and the choice comes from the integer cell data in
			' column 2 of the same row. A value of 4 gives the force graph and any other value
			' gives the force set. NoObjectExistsForObjectType then treats the two differently:
			' the graph through its graph list, the set through the "*" check.
			Case sForcesString, sForcesString & "*"
				Dim lCalcID As Integer
				lCalcID = GetGridCellDataInteger(Me.GRD_ExportObjs, Row, 2)
				If lCalcID = 4 Then
					GetObjectTypeKeyFromString = COMPDATA.objtypesEnum.objtypeForceGraph
				Else
					GetObjectTypeKeyFromString = COMPDATA.objtypesEnum.objtypeForceSet
				End If
			' The graph keys chosen here and in the profile and system-curve cases are the ones
			' NoObjectExistsForObjectType sends through the graph-list lookup.
			Case sPFAString, sPFAString & "*"
				GetObjectTypeKeyFromString = COMPDATA.objtypesEnum.objtypePFAGraph
			Case sTransientString, sTransientString & "*"
				GetObjectTypeKeyFromString = COMPDATA.objtypesEnum.objtypeXTSTransientGraph
			Case sTransientPipeString, sTransientPipeString & "*"
				GetObjectTypeKeyFromString = COMPDATA.objtypesEnum.objtypeTransientPipeGraph
			Case sTransJctString, sTransJctString & "*"
				GetObjectTypeKeyFromString = COMPDATA.objtypesEnum.objtypeTransientJctGraph


			' The sizing labels come from the optimization group for design requirements and the
			' general group for database sources and the size table.
			Case sPipeDesignReq, sPipeDesignReq & "*"
				GetObjectTypeKeyFromString = COMPDATA.objtypesEnum.objtypeSizingPipeDesignReq
			Case sJctDesignReq, sJctDesignReq & "*"
				GetObjectTypeKeyFromString = COMPDATA.objtypesEnum.objtypeSizingJctDesignReq
			Case sPumpDesignReq, sPumpDesignReq & "*"
				GetObjectTypeKeyFromString = COMPDATA.objtypesEnum.objtypeSizingPumpDesignReq
			Case sControlValveDesignReq, sControlValveDesignReq & "*"
				GetObjectTypeKeyFromString = COMPDATA.objtypesEnum.objtypeSizingControlValveDesignReq
			Case sSizingDatabases, sSizingDatabases & "*"
				GetObjectTypeKeyFromString = COMPDATA.objtypesEnum.objtypeSizingDatabaseSources
			Case sSizeTable, sSizeTable & "*"
				GetObjectTypeKeyFromString = COMPDATA.objtypesEnum.objtypeSizingSizingTable
			Case sCostPipes, sCostPipes & "*"
				GetObjectTypeKeyFromString = COMPDATA.objtypesEnum.objtypeCostReportPipes
			Case sCostJunctions, sCostJunctions & "*"
				GetObjectTypeKeyFromString = COMPDATA.objtypesEnum.objtypeCostReportJcts
			' Only this general cost-report key gets the early False return in
			' NoObjectExistsForObjectType. The pipe and junction cost-report keys go through
			' GetFirstObject there.
			Case sCostGeneral, sCostGeneral & "*"
				GetObjectTypeKeyFromString = COMPDATA.objtypesEnum.objtypeCostReport

		End Select

	End Function


End Class
