' Filters a list of compressor/fan curves against the operating point of a chosen junction and
' shows the matches in GRD_Pumps. Choosing a basis junction reads its pressure change, volume flow
' and inlet density from solver output, clears the grid and flashes the search button. The search
' handler then keeps only the curves whose pressure rise, and optionally best-efficiency flow,
' fall inside percentage bands of that point. Files can also be loaded: each is read into
' IQXReturnString, split into pieces by CreateStringDataArray and parsed, and the entry at the end
' of AllDBPumpsWithCurve is appended to ValidDBPumps. The arrays AllDBPumpsWithCurve, ValidDBPumps
' and TempPump are 1-based, and each has a count that ClearAllFormPumps resets along with it.
Option Strict Off
Option Explicit On
Imports System.Text
Imports System.IO
Partial Friend Class PumpSuggestForm
	Inherits System.Windows.Forms.Form
	
#Region "Windows Form Designer generated code "
#End Region 
	
	
	
	
	
	'  Variables Used to flash the search button
	
	
	Private Sub ArrangeForm()
		
		' Hides the NPSH, apply and internet-database controls, so the form offers only the local
		' search.
		LBL_OperatingNPSHAHeader.Visible = False
		LBL_OperatingNPSHA.Visible = False
		CHK_NPSH.Visible = False
		FRM_NPSH.Visible = False
		
		
		BTN_ApplyPumpData.Visible = False
		
		OPT_SourceDBType_Internet.Visible = False
		
		
		Me.CMB_InternetDatabase.Visible = False
		
		
		' Sets eight grid columns and rewrites the pump-worded captions in compressor/fan terms.
		Me.GRD_Pumps.Cols = 8
		
		Me.Text = "Suggested Compressors/Fans"
		
		Me.FRM_Pump.Text = "&Basis Compressor/Fan From Model"
		Me.FRM_Head.Text = "Pressure Rise Proximity"
		Me.FRM_Criteria.Text = "Database Compressor/Fans With Respect to Basis Operating Point"
		Me.BTN_ShowPump.Text = "Sho&w Compressor/Fan Curve..."
		Me.LBL_OperatingHeadHeader.Text = "Operating Point Pressure Rise:"
	End Sub
	
	
	Private Sub ClearAllFormPumps()
		
		' Sets every element of the three arrays to Nothing from the top index down, then drops
		' each array and zeroes its count, so each count matches an unallocated array.
		Dim i As Integer
		
		' In EXE_Mode, errors such as indexing an array that is already Nothing are skipped, and
		' the reset carries on.
		If EXE_Mode Then
			On Error Resume Next
		End If
		
		For i = Me.NumDBPumpsWithCurve To 1 Step -1
			Me.AllDBPumpsWithCurve(i) = Nothing
		Next i
		Me.AllDBPumpsWithCurve = Nothing
		Me.NumDBPumpsWithCurve = 0
		
		For i = Me.NumValidDBPumps To 1 Step -1
			Me.ValidDBPumps(i) = Nothing
		Next i
		Me.ValidDBPumps = Nothing
		Me.NumValidDBPumps = 0
		
		For i = Me.NumTempPumps To 1 Step -1
			Me.TempPump(i) = Nothing
		Next i
		Me.TempPump = Nothing
		Me.NumTempPumps = 0
	End Sub
	
	
	'new sub for the button flashing
	Private Sub ButtonFlash(ByRef State As Boolean)
		
		' Any call that passes the NumFlashes check resets ButtonFlashCount. If State is True and
		' the timer is off, the timer starts at 250 ms. Any other case, including True while
		' already flashing, stops the timer and restores BTN_Search's default color.
		With TIM_ButtonFlash
			
			' With zero flashes configured, this returns before touching the timer, so a timer
			' that is already running keeps running.
			If COMPDATA.GeneralPref.NumFlashes = 0 Then
				Exit Sub 'The button will not flash at all
			End If
			
			Me.ButtonFlashCount = 0
			
			If State And Not .Enabled Then 'The button will flash if state = true as long as timer1.enable = False
				.Interval = 250
				.Enabled = True
			Else 'Otherwise, turn the flashing off and make sure that the button is the right color.
				.Enabled = False
				Me.BTN_Search.BackColor = System.Drawing.SystemColors.Control
			End If
		End With
		
		
		
	End Sub
	
	
	'   ---------------------------------------------------------
	Private Sub CreateStringDataArray(ByRef NumDataFileLines As Integer, ByRef DataFileLine() As String)
		'   ---------------------------------------------------------
		'This routine was copied from CreatePipeInputDataArray in ArrowFiles.
		
		Dim Ndx1 As Integer
		' Splits IQXReturnString into DataFileLine, with pieces at 1..NumDataFileLines and index 0
		' unused. SepType is forced to septypeNone, so only that branch runs. Splitting is on CRLF
		' while one is still found after Ndx2. Once none is found, IsCRLFType stays False and the
		' rest of the string is split on XML tags.
		Dim Ndx2 As Integer
		Dim LenOfVariant As Integer
		Dim SepType As sepTypeEnum
		Dim IsCRLFType As Boolean
		Dim MaxVar As Integer
		Dim DataString As String
		
		If EXE_Mode Then
			On Error Resume Next
		End If
		
		
		'Setup separator type - this should already be defined, but just to make sure...
		SepType = sepTypeEnum.septypeNone
		'Set the default flag to true (for no separator)
		IsCRLFType = True
		
		Ndx2 = 0
		NumDataFileLines = 0
		' Room for 2000 pieces to start; the array grows by 100 each time the count passes the
		' bound and is trimmed to the exact count at the end.
		MaxVar = 2000
		ReDim DataFileLine((MaxVar))
		
		With Me
			DataString = .IQXReturnString
			LenOfVariant = Len(DataString)
			
			' The loop needs Ndx2 below length minus one, so an empty string gives zero pieces and
			' a lone trailing character is never emitted.
			While Ndx2 < LenOfVariant - 1
				Select Case SepType
					Case sepTypeEnum.septypeCRLF
						Ndx1 = DataString.IndexOf(vbCrLf, Ndx2)
						If Ndx1 = -1 Then Ndx1 = LenOfVariant
					Case sepTypeEnum.septypeNone
						If IsCRLFType Then
							' Example for "ab"+CRLF+"cd": IndexOf gives 2, the piece is "ab" and
							' Ndx2 jumps past the pair to 4. The next search finds no CRLF, and
							' the XML branch finds no ">", so the final piece is "cd".
							Ndx1 = DataString.IndexOf(vbCrLf, Ndx2)
							If Ndx1 = -1 Then IsCRLFType = False
						End If
						If Not IsCRLFType Then
							'This is for a pure XML (no separator) type data
							Ndx1 = DataString.IndexOf(">", Ndx2 + 1)
							' When no ">" remains, or it is the last character, the whole
							' remainder becomes the final piece.
							If Ndx1 < LenOfVariant - 1 And Ndx1 >= 0 Then
								'Check to see if <LINE>, in which case, ignore it because it is part of the data line
								If Mid(DataString, Ndx1 + 2, 1) = "<" And Mid(DataString, Ndx1 + 3, 1) <> "/" Then
									'Found <LINE>, so ignore
									Ndx1 += 1
								Else
									' A closing tag at the start, or a self-closing "/>" tag, also
									' ends at its ">". Any other element runs to the ">" of the
									' next "</". For "<A>1</A><B>2</B>" the first piece is
									' "<A>1</A>" and Ndx2 moves to 8.
									If DataString.Substring(Ndx2, 2) = "</" Then 'This is the end of the input data
										'Found </LINE>, so ignore
										Ndx1 += 1
									ElseIf Mid(DataString, Ndx1, 2) = "/>" Then 'This is the end of the input data
										'Found <LINE/>, so ignore
										Ndx1 += 1
									Else
										Ndx1 = DataString.IndexOf("</", Ndx1)
										If Ndx1 = -1 Then
											Ndx1 = LenOfVariant
										Else
											Ndx1 = DataString.IndexOf(">", Ndx1)
											If Ndx1 = -1 Then
												Ndx1 = LenOfVariant
											Else
												Ndx1 += 1
											End If
										End If
									End If
								End If
							Else
								Ndx1 = LenOfVariant
							End If
							
						End If
				End Select
				
				NumDataFileLines += 1
				If NumDataFileLines > MaxVar Then
					MaxVar += 100
					ReDim Preserve DataFileLine((MaxVar))
				End If
				' Mid is 1-based while Ndx1 and Ndx2 are 0-based, so this takes characters Ndx2
				' through Ndx1-1.
				DataFileLine(NumDataFileLines) = Mid(DataString, Ndx2 + 1, Ndx1 - Ndx2)
				Select Case SepType
					Case sepTypeEnum.septypeCRLF
						Ndx2 = Ndx1 + 2
					Case sepTypeEnum.septypeNone
						If IsCRLFType Then
							Ndx2 = Ndx1 + 2
						Else
							Ndx2 = Ndx1
						End If
				End Select
			End While
			
			ReDim Preserve DataFileLine((NumDataFileLines))
		End With
	End Sub
	
	
	'------------------------------------------
	Default Friend ReadOnly Property CustomPumpItem(ByVal Index As Integer) As CCustomJct
		Get
			'--------------------------------
			If Index > 0 And Index <= Me.NumTempPumps Then
				' Index 1..NumTempPumps returns TempPump(Index); any other index returns Nothing.
				' As the default property, the form can be indexed directly.
				CustomPumpItem = TempPump(Index)
			End If
		End Get
	End Property
	
	
	'------------------------------------------
	Friend Function GetTempIndexFromValidRow(ByRef RowNum As Integer) As Integer
		'--------------------------------
		Dim FirstVarRowIndex As Integer
		
		With Me.GRD_Pumps
			If RowNum >= 0 And RowNum < .Rows Then
				' The grid row's RowData selects a ValidDBPumps entry, and that entry's
				' IconRotation is returned as the index. A row outside the grid returns 0.
				FirstVarRowIndex = CInt(.RowData(RowNum))
				GetTempIndexFromValidRow = Me.ValidDBPumps(FirstVarRowIndex).IconRotation
			End If
		End With
	End Function
	
	
	Private Sub BTN_ApplyPumpData_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ApplyPumpData.Click
		
	End Sub
	
	
	Private Sub BTN_Close_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Close.Click
		
		
		Dim PipeIndex As Integer
		PipeIndex = 0
		
		
		' Change directory to the original directory that Arrow was started in.
		System.Environment.CurrentDirectory = OriginalDirectory
		
		
		Me.Close()
		
	End Sub
	
	
	Private Sub BTN_Copy_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Copy.Click
		'COPY BUTTON : COPY RESULTS TO CLIPBOARD
		
		Try
			' Copies the results as tab-separated text. A clipboard failure is shown in a message,
			' not raised.
			My.Computer.Clipboard.Clear()
			My.Computer.Clipboard.SetText(CreateOutdataText(sepTypeEnum.sepTypeTab))
		Catch ex As Exception
			ShowMessage(ex, Me, "")
		End Try
	End Sub
	
	
	Private Sub BTN_Default_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Default.Click
		
		Dim LastLoadFlag As Boolean
		
		' LoadFlag stays True while defaults are written and is then put back; BTN_Search_Click
		' reads it to hold back its no-match message.
		LastLoadFlag = Me.LoadFlag
		Me.LoadFlag = True
		
		Me.CHK_BEP.CheckState = System.Windows.Forms.CheckState.Checked
		
		Me.TXT_HeadHigh.Text = ToSTR(Me.DefaultHeadHigh)
		Me.TXT_HeadLow.Text = ToSTR(Me.DefaultHeadLow)
		Me.TXT_BEPHigh.Text = ToSTR(Me.DefaultBEPHigh)
		Me.TXT_BEPLow.Text = ToSTR(Me.DefaultBEPLow)
		Me.OPT_Sort_OPProximity.Checked = True
		
		Me.LoadFlag = LastLoadFlag
		
		
		' The grid is cleared because the shown rows no longer match the restored criteria.
		Call Me.ClearGrid(True, True)
		
		With Me.BTN_Search
			If .Enabled And .Visible Then .Focus()
		End With
		
	End Sub
	
	
	Private Sub BTN_File_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_File.Click
		
		'FILE BUTTON :  SAVE SUGGESTIONS TO FILE
		
		Dim FileNum As Integer 'file variables
		Dim FileDialogReturn As System.Windows.Forms.DialogResult
		
		
		Dim FileDialogTitle As String
		Dim CDFilter As String
		Dim CDDefaultExt As String
		Dim CDFileName As String
		Dim ErrorMess As StringBuilder
		
		
		FileDialogTitle = "Save Suggestions As"
		CDFilter = "Text (*.txt)|*.txt|Data (*.dat)|*.dat"
		CDDefaultExt = ".txt"
		CDFileName = "*.txt"
		' Cancel leaves without writing anything.
		FileDialogReturn = DisplaySaveFileDialog(FileDialogTitle, CDFilter, CDDefaultExt, CDFileName, Me, Nothing, True)
		
		If FileDialogReturn = System.Windows.Forms.DialogResult.Cancel Then
			Exit Sub 'the user DIDN'T push the ok button so exit
		End If
		
		
		' Err.Number is checked after the dialog; a nonzero code is described through
		' CMDialogErrorCheck and the save stops.
		If Err.Number Then
			ErrorMess = New StringBuilder
			ErrorMess.AppendLine("The following error occurred while saving to file:")
			ErrorMess.AppendLine()
			ErrorMess.Append(" "c, 6).AppendLine(CMDialogErrorCheck(Err.Number))
			ShowMessage(ErrorMess, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error, Me, -1, System.Windows.Forms.MessageBoxDefaultButton.Button1, Nothing)
			Exit Sub
		End If
		
		Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		FileNum = FreeFile
		' The path comes from the shared FORMMDI.CMDialogSave dialog. Output mode replaces an
		' existing file, and the comma-separated text is written with one PrintLine.
		FileOpen(FileNum, FORMMDI.CMDialogSave.FileName, OpenMode.Output, OpenAccess.Default, OpenShare.Default)
		PrintLine(FileNum, Me.CreateOutdataText(sepTypeEnum.SepTypeComma))
		FileClose(FileNum)
		Cursor.Current = System.Windows.Forms.Cursors.Default
		
		
		Exit Sub
		
	End Sub
	
	
	Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click
		Get_Help(590)
	End Sub
	
	
	
	'  ---------------------------------------------------------
	Public Sub ProcessFileInfos(ByVal FileInfos() As System.IO.FileInfo)
		'  ---------------------------------------------------------
		
		
		Dim i As Integer
		Dim LineInputCounter As Integer
		Dim ErrorMess As String
		
		Dim StrippedInfoString As String
		Dim TempString As String
		Dim CurrentPathName As String
		Dim CurrentFileName As String
		Dim FileNum As Integer
		Dim DataFileLine() As String
		
		Dim NumDataFileLines As Integer
		
		' For each file: read every line, join them, split, parse, append the final
		' AllDBPumpsWithCurve entry to ValidDBPumps, then redisplay.
		Cursor = System.Windows.Forms.Cursors.WaitCursor
		Dim FileInfo As System.IO.FileInfo
		Try
			Cursor = System.Windows.Forms.Cursors.WaitCursor
			
			'Loop through different files.
			
			For Each FileInfo In FileInfos
				'Path name
				CurrentPathName = FileInfo.FullName
				
				
				'Open the file for input
				FileNum = FreeFile
				FileOpen(FileNum, CurrentPathName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
				strippedInfoString = ""
				'The file is being read in line by line and added to a string
				'that will be passed on for parsing.
				Do While Not EOF(FileNum)
					TempString = LineInput(FileNum)
					' A CRLF goes in only once the joined text is non-empty, so leading blank
					' lines are dropped; lines "", "a", "b" become "a"+CRLF+"b", with no trailing
					' CRLF.
					If Not String.IsNullOrEmpty(strippedInfoString) Then
						strippedInfoString &= vbCrLf
					End If
					strippedInfoString &= TempString
				Loop 
				
		'This while loop reads in the data file as one giant string.
				
				
				FileClose(FileNum)
				
				
				Me.IQXReturnString = strippedInfoString
				
				Call CreateStringDataArray(NumDataFileLines, DataFileLine)
				Call ParseIntelliquipFile(NumDataFileLines, DataFileLine)
				
				
				Me.NumValidDBPumps = Me.NumValidDBPumps + 1
				ReDim Preserve Me.ValidDBPumps(Me.NumValidDBPumps)
				Me.ValidDBPumps(Me.NumValidDBPumps) = Me.AllDBPumpsWithCurve(Me.NumDBPumpsWithCurve)
				' A display error is ignored for this file so later files still load; any other
				' exception ends the loop and is shown once.
				Try
					Call DisplayValidPumps()
				Catch ex As Exception 'Ignore possible multi row in grid or operating point error
				End Try
				
				
			Next FileInfo
			
			
		Catch ex As Exception
			ShowMessage(ex, Me, "")
		End Try
		
		Cursor = System.Windows.Forms.Cursors.Default
		
	End Sub
	
	
	Private Sub BTN_Search_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Search.Click
		
		'SEARCH BUTTON : SHOWS ALL SUITABLE PUMPS AVAILABLE
		
		
		Dim RisePSID As Single
		Dim HighRisePSID As Single
		Dim LowRisePSID As Single
		Dim HighBEPFlowCFS As Single
		Dim LowBEPFlowCFS As Single
		Dim BEPFlowCFS As Single
		Dim DeliveryFlowCFS As Single
		Dim i As Integer
		Dim ValidPump As Boolean
		Dim CurrentCursor As System.Windows.Forms.Cursor
		
		If EXE_Mode Then
			On Error Resume Next
		End If
		
		' The internet source is not searched here; the handler returns with the grid unchanged.
		If Me.OPT_SourceDBType_Internet.Checked Then
			Exit Sub
		End If
		
		
		CurrentCursor = System.Windows.Forms.Cursor.Current
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		
		
		
		' The previous matches are dropped before filtering. With no curves loaded, the cursor is
		' restored and the valid list stays empty.
		For i = Me.NumValidDBPumps To 1 Step -1
			Me.ValidDBPumps(i) = Nothing
		Next i
		Me.ValidDBPumps = Nothing
		Me.NumValidDBPumps = 0
		
		
		If Me.NumDBPumpsWithCurve = 0 Then
			System.Windows.Forms.Cursor.Current = CurrentCursor
			Exit Sub
		End If
		
		
		' Percent text becomes a fraction. An exact "100" is widened slightly so a curve whose
		' rise rounds just off the operating value is still kept. With 110 and 90 at 10 psid, a
		' rise from 9 to 11 psid passes.
		If Me.TXT_HeadHigh.Text = "100" Then
			HighRisePSID = 1.000001F
		Else
			HighRisePSID = CSingle(Me.TXT_HeadHigh.Text, False, False) / 100
		End If 
		
		If Me.TXT_HeadLow.Text = "100" Then
			LowRisePSID = 0.999999F
		Else
			LowRisePSID = CSingle(Me.TXT_HeadLow.Text, False, False) / 100
		End If 
		
		' The BEP bounds are set only when the BEP check is on; otherwise they stay 0 and are
		' never read.
		If Me.CHK_BEP.CheckState = System.Windows.Forms.CheckState.Checked Then
			If Me.TXT_BEPHigh.Text = "100" Then
				HighBEPFlowCFS = 1.000001F
			Else
				HighBEPFlowCFS = CSingle(Me.TXT_BEPHigh.Text, False, False) / 100
			End If 
			
			If Me.TXT_BEPLow.Text = "100" Then
				LowBEPFlowCFS = 0.999999F
			Else
				LowBEPFlowCFS = CSingle(Me.TXT_BEPLow.Text, False, False) / 100
			End If 
		End If
		
		
		For i = 1 To Me.NumDBPumpsWithCurve
			ValidPump = True
			
			RisePSID = Me.GetPumpRisePSID(Me.AllDBPumpsWithCurve(i))
			
			If RisePSID > (HighRisePSID * Me.OperatingPressurePSID) Or RisePSID < (LowRisePSID * Me.OperatingPressurePSID) Then
				' If not within percent pressure rise
				ValidPump = False
			End If
			
			
			
			If ValidPump And CHK_BEP.CheckState = System.Windows.Forms.CheckState.Checked Then
				
				BEPFlowCFS = Me.GetPumpBEP_CFS(Me.AllDBPumpsWithCurve(i))
				
				' This band is based on each curve's own BEP flow, not on the operating flow. With
				' a BEP of 2 cfs and bounds of 120 and 80, the operating flow must lie between 1.6
				' and 2.4 cfs.
				If Me.OperatingFlowCFS > (HighBEPFlowCFS * BEPFlowCFS) Or Me.OperatingFlowCFS < (LowBEPFlowCFS * BEPFlowCFS) Then
					' If not within percent BEP Flow,
					ValidPump = False
				End If
				
				
			End If
			If Me.OPT_SourceDBType_Internet.Checked Then ValidPump = True
			
			If ValidPump Then
				Me.NumValidDBPumps = Me.NumValidDBPumps + 1
				ReDim Preserve Me.ValidDBPumps(Me.NumValidDBPumps)
				Me.ValidDBPumps(Me.NumValidDBPumps) = Me.AllDBPumpsWithCurve(i)
			End If
		Next i
		
		
		
		Call DisplayValidPumps()
		
		System.Windows.Forms.Cursor.Current = CurrentCursor
		
		
		
		' The no-match message is held back while LoadFlag is set.
		If Not Me.LoadFlag And Me.NumValidDBPumps = 0 Then
			Call ShowMessage("Could not find any compressor/fans that meet the criteria.", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation, Me, -1, System.Windows.Forms.MessageBoxDefaultButton.Button1, Nothing)
		End If
		
		
		
	End Sub
	
	
	Private Sub BTN_ShowPump_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ShowPump.Click
		
	End Sub
	
	
	Friend Function EffDataExists(ByRef LocalConfig1 As CPumpConfiguration, ByRef RawDataObj1 As CRawDataSet) As Boolean
		
		If EXE_Mode Then
			On Error Resume Next
		End If
		
		' The configuration flag decides first. Otherwise the raw data set decides through
		' NumValidYDataPoints(2), and a missing raw set gives False.
		If LocalConfig1.EfficiencyDataExists Then
			EffDataExists = True
			
		ElseIf RawDataObj1 Is Nothing Then
			EffDataExists = False
		ElseIf RawDataObj1.NumValidYDataPoints(2) > 0 Then
			EffDataExists = True
		Else
			EffDataExists = False
		End If
		
	End Function
	
	Friend Function NPSHDataExists(ByRef LocalConfig1 As CPumpConfiguration, ByRef RawDataObj1 As CRawDataSet) As Boolean
		
		' Same order as EffDataExists: the configuration flag first, then NumValidYDataPoints(2)
		' of the raw set, and False when there is no raw set.
		If LocalConfig1.NPSHDataExists Then
			NPSHDataExists = True
			
		ElseIf RawDataObj1 Is Nothing Then
			NPSHDataExists = False
			
		ElseIf RawDataObj1.NumValidYDataPoints(2) > 0 Then
			NPSHDataExists = True
			
		Else
			NPSHDataExists = False
			
		End If
	End Function
	
	
	
	
	Private Sub CHK_BEP_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_BEP.CheckStateChanged
		
		
		' Enables FRM_BEP's controls to match the check. Turning it on reloads the default bands,
		' and any change clears the grid and flashes Search.
		Call EnableControlsInContainer(Me, Me.FRM_BEP, Me.CHK_BEP.CheckState = System.Windows.Forms.CheckState.Checked, False, True)
		
		If Me.CHK_BEP.CheckState = System.Windows.Forms.CheckState.Checked Then
			Me.TXT_BEPHigh.Text = ToSTR(Me.DefaultBEPHigh)
			Me.TXT_BEPLow.Text = ToSTR(Me.DefaultBEPLow)
		End If
		
		Call Me.ClearGrid(True, True)
		
		With Me.BTN_Search
			If .Enabled And .Visible Then
				.Focus()
				Call Me.ButtonFlash(True)
			End If
		End With
		
	End Sub
	
	
	Private Sub CHK_NPSH_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_NPSH.CheckStateChanged
		
		
		' Works like the BEP handler, but without flashing the search button.
		Call EnableControlsInContainer(Me, Me.FRM_NPSH, Me.CHK_NPSH.CheckState = System.Windows.Forms.CheckState.Checked, False, True)
		
		If Me.CHK_NPSH.CheckState = System.Windows.Forms.CheckState.Checked Then
			Me.TXT_NPSHLow.Text = ToSTR(Me.DefaultNPSHLow)
		End If
		
		Call Me.ClearGrid(True, True)
		
		With Me.BTN_Search
			If .Enabled And .Visible Then
				.Focus()
			End If
		End With
		
	End Sub
	
	
	Private Sub CMB_BasisPump_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_BasisPump.SelectedIndexChanged
		
		Dim DeliveryFlowCFS As Double
		Dim JctVals As Double()
		Dim FlowType As String
		Dim FlowValue As Double()
		Dim DispUnits As String
		Dim Digits As Integer
		Dim RiseKPA As Double
		
		
		' Initialize variables
		Dim DPVals As Double()
		DPVals = New Double((MaxJctIndex)) {}
		Dim FlowPVals(1) As Integer
		FlowValue = New Double((1)) {}
		
		' Resets the operating values before reading them. With no junction selected, pressure
		' stays -1 and flow and density stay 0, and the labels and grid are left unchanged.
		Me.OperatingPressurePSID = -1
		Me.OperatingFlowCFS = 0
		Me.OperatingDensity = 0
		Dim JctIndex, PipeIndex As Integer
		With Me.CMB_BasisPump
			If .SelectedIndex >= 0 Then
				JctIndex = Me.CMB_BasisPump.AFTListSelectedValue
			End If
		End With
		If JctIndex = 0 Then Exit Sub
		
		'Get the dP from the solver so we can subtract out pressure losses in the inlet pipe.
		FlowType = "psid"
		Call GetJctOutputVars(DPVals, Conv.JCTOBJ, FlowType, JctIndex, True, -1, False, JCTVars.JCTVARDelta_Pressure)
		
		
		' The solver's pressure change is negated into a rise, so -5 psid becomes a 5 psid rise.
		Me.OperatingPressurePSID = CSng(-DPVals(JctIndex))
		FlowType = "ft3/sec"
		FlowPVals(1) = JctIndex
		Call GetPumpSumOutputVars(1, FlowPVals, FlowValue, pumpsumOutputEnum.pumpsumVolumeFlow, FlowType, 1, False, True, -1, False)
		Me.OperatingFlowCFS = CSng(FlowValue(1))
		
		' Density is entry 2 of OutputRhoStatic on the junction's first pipe, using the magnitude
		' of its index.
		PipeIndex = System.Math.Abs(JctObj(JctIndex).PipeIndex(1))
		FlowType = "lbm/ft3"
		Me.OperatingDensity = CSng(PipeObj(PipeIndex).OutputRhoStatic(2))
		
		'Operating Point Pressure Rise
		DispUnits = COMPDATA.ParameterData.PreferredUnits(11)
		' The rise is converted from psid to the preferred pressure unit for display.
		RiseKPA = ConvertPressure(Me.OperatingPressurePSID, "psid", DispUnits, -1)
		Me.LBL_OperatingHead.Text = FormattedNumber(RiseKPA, RiseKPA, RiseKPA, COMPDATA.OutputData.Digits) & " " & DispUnits
		
		
		'Operating Point Volume Flow
		DispUnits = COMPDATA.ParameterData.PreferredUnits(4)
		DeliveryFlowCFS = Me.OperatingFlowCFS * Convert_From_CFS(DispUnits)
		Me.LBL_OperatingFlow.Text = FormattedNumber(DeliveryFlowCFS, DeliveryFlowCFS, DeliveryFlowCFS, COMPDATA.OutputData.Digits) & " " & DispUnits
		
		'Operating Point Mass Flow
		DispUnits = COMPDATA.ParameterData.PreferredUnits(5)
		' Mass flow is volume flow times density; 2 ft3/s × 0.075 lbm/ft3 gives 0.15 lbm/s before
		' unit conversion. It is appended to the flow label after a comma.
		DeliveryFlowCFS = Me.OperatingFlowCFS * Me.OperatingDensity * Convert_from_lbm_s(DispUnits)
		Me.LBL_OperatingFlow.Text = Me.LBL_OperatingFlow.Text & ", " & FormattedNumber(DeliveryFlowCFS, DeliveryFlowCFS, DeliveryFlowCFS, COMPDATA.OutputData.Digits) & " " & DispUnits
		
		
		Call Me.ClearGrid(True, True)
		
		With Me.BTN_Search
			If .Enabled And .Visible Then
				.Focus()
				Call Me.ButtonFlash(True)
			End If
		End With
		
	End Sub
	
	
	
	Private Sub CMB_InternetDatabase_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_InternetDatabase.SelectedIndexChanged
		
		If EXE_Mode Then
			On Error Resume Next
		End If
		
		With Me.CMB_InternetDatabase
			' Tag holds the last accepted selection as text, with "-1" for none. A negative
			' selection records -1 and leaves the pumps alone.
			If .AFTListSelectedValue < 0 Then
				.Tag = "-1"
				Exit Sub
				
			ElseIf .AFTListSelectedValue <> CInt(.Tag) Then
				If Me.CMB_InternetDatabase.AFTListSelectedValue <> CInt(.Tag) And Me.NumValidDBPumps > 0 Then
					If CInt(.Tag) >= 0 Then
						' When pumps are shown from an earlier database, answering No puts back
						' the previous selection and keeps the pumps.
						If ShowMessage("All displayed pumps will from " & Me.InternetDatabaseTextFromIndex(CInt(.Tag)) & " be erased if " & _
								"you change databases. Continue to change databases?", _
								System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Exclamation, Me, -1, System.Windows.Forms.MessageBoxDefaultButton.Button2, Nothing) = System.Windows.Forms.DialogResult.No Then
							.SelectedIndex = Me.CMB_InternetDatabase.AFTListGetIndex(CInt(.Tag))
							Exit Sub
						End If
					End If
				End If
			End If
		End With
		
		' Once the change is accepted, every pump array and the grid are cleared, and Tag then
		' records the new value.
		Call Me.ClearAllFormPumps()
		Call Me.ClearGrid(True, True)
		
		' This needs to happen in order to make the form behave properly
		With Me.CMB_InternetDatabase
			If .SelectedIndex >= 0 Then
				.Tag = ToSTR(Me.CMB_InternetDatabase.AFTListSelectedValue)
			Else
				.Tag = "-1"
			End If
		End With
		
		
	End Sub
	
	
	
	Private Sub PumpSuggestForm_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated
		
		
		With Me.GRD_Pumps
			' Puts focus on the grid whenever the form is activated, if the grid can take it.
			If .Enabled And .Visible Then .Focus()
		End With
		
	End Sub
	
	
	Private Sub PumpSuggestForm_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.DoubleClick
		' Outside EXE_Mode, double-clicking the form checks the internet option, which makes
		' Search return at once.
		If Not EXE_Mode Then Me.OPT_SourceDBType_Internet.Checked = True
	End Sub
	
	
End Class
