' Event handlers for the material editing form. They plot the selected property of the current
' pipe material across its temperature range, and they open a naming dialog to add a new material,
' size or type, or a friction or insulation data set at the selected tree level. Each "new"
' handler reads the material, size and type selection indices, prefills a MatNameForm, and on OK
' writes the dialog's data string through PutMatInDB. It then refreshes the display and sets the
' shared DBChanged flag. The OK handler reads DBChanged to decide whether UpdateCstmMatList runs
' before the form closes. Option Strict Off permits the late-bound member access on MaterialObj,
' which is declared As Object.
Option Strict Off
Option Explicit On
Imports DevExpress.XtraCharts
Partial Friend Class MaterialEditForm
	Inherits System.Windows.Forms.Form
	
    Private Sub BTN_Graph_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Graph.Click
		
		Dim units As String
		Dim CstmIndex, PropID, CurveType, DBIndex, NumPts, I As Integer
		Dim MaxTemp, TempInt, MinTemp, Temperature As Single
		Dim PropValue As Single
        ' Five slots hold polynomial constants a through e, at indices 0 to 4. Slots the loop
        ' below does not fill stay zero.
        Dim CurveFits() As Single = New Single(4) {}
		Dim W As QuickGraphForm
		Dim TempUnits As String
		Dim TSS As DevExpress.XtraCharts.Series
		Dim TSA As DevExpress.XtraCharts.SeriesPoint
		Dim RawData As CRawDataSet
		Dim ColIndex As Integer
		
		' In EXE_Mode a failing statement is skipped and execution continues with the next one.
		' Outside it, errors propagate to the caller.
		If EXE_Mode Then On Error Resume Next

		PropID = CMB_GraphPropertyTypes.AFTListSelectedValue
		DBIndex = CInt(GetMaterialIndex)

        ' A property without units, without constants, or for interpolated data (type 2) without
        ' X-Y points, is refused.
        If Not PipeMaterialList(DBIndex).DataExists(PropID) Then
            ' The units variable holds the message text only on this early-exit path.
            units = CMB_GraphPropertyTypes.Text & " not specified. Cannot show graph."
            Call ShowMessage(units, ButtonType:=MessageBoxButtons.OK, _
                             IconType:=MessageBoxIcon.Exclamation, _
                             Sender:=Me)
            Exit Sub
        End If
		
		' The graph form is created only after the data check passes, so a refused property builds
		' no form.
		W = New QuickGraphForm
		
		If Not EXE_Mode Then
		End If
		
		With W
			
			.LBL_Text_0.Text = PipeMaterialList(DBIndex).Name
			.GRA_Curve.SetDefaultStyle()
            .GRA_Curve.Series.Clear()
			
            ' CurveType picks how each point is produced. Type 1 evaluates the polynomial
            ' constants and type 2 interpolates the raw data set. Other values get no label text
            ' but still go through GetCstmFluidProp with the CurveFits array.
            CurveType = PipeMaterialList(DBIndex).CurveFitType(PropID)
            TempUnits = "Temperature (" & PipeMaterialList(DBIndex).TemperatureUnits & ")"
			
			Select Case CurveType
                Case 1
                    .LBL_Text_1.Text = "Polynomial, " & GetPipeMaterialPropertyText(PropID) & " (" & PipeMaterialList(DBIndex).PropertyUnits(PropID) & ") vs. " & TempUnits
                    .LBL_Text_2.Text = GetPipeMaterialPropertyText(PropID) & "(T) = a + bT + cT^2 + dT^3 + eT^4"
                    ' Each constant gets its own label, and its letter comes from an offset from
                    ' "a". For example, I = 2 gives "c: " followed by the constant.
                    For I = 0 To PipeMaterialList(DBIndex).NumCurveFitConsts(PropID) - 1
                        Select Case I
                            Case 0
                                .LBL_Text_3.Text = ChrW(AscW("a") + I) & ": " & ToSTR(PipeMaterialList(DBIndex)(PropID, I))
                            Case 1
                                .LBL_Text_4.Text = ChrW(AscW("a") + I) & ": " & ToSTR(PipeMaterialList(DBIndex)(PropID, I))
                            Case 2
                                .LBL_Text_5.Text = ChrW(AscW("a") + I) & ": " & ToSTR(PipeMaterialList(DBIndex)(PropID, I))
                            Case 3
                                .LBL_Text_6.Text = ChrW(AscW("a") + I) & ": " & ToSTR(PipeMaterialList(DBIndex)(PropID, I))
                            Case 4
                                .LBL_Text_7.Text = ChrW(AscW("a") + I) & ": " & ToSTR(PipeMaterialList(DBIndex)(PropID, I))
                        End Select
                        ' The constant is kept as Single so GetCstmFluidProp can evaluate the
                        ' curve inside the temperature loop.
                        CurveFits(I) = CSng(PipeMaterialList(DBIndex)(PropID, I))
                    Next I
                Case 2
                    .LBL_Text_1.Text = "X-Y Interpolated Data, " & GetPipeMaterialPropertyText(PropID) & " (" & PipeMaterialList(DBIndex).PropertyUnits(PropID) & ") vs. " & TempUnits
					' The raw data set and its column are captured only for interpolated data and
					' are read only in the type 2 branch of the loop.
					RawData = PipeMaterialList(DBIndex).RawDataSet
					ColIndex = PipeMaterialList(DBIndex).InterpolatedColumn(PropID)
					
			End Select
			
			With .GRA_Curve
				
				MaxTemp = CSng(PipeMaterialList(DBIndex).MaxTemp)
				MinTemp = CSng(PipeMaterialList(DBIndex).MinTemp)
                ' The step divides the temperature span into MaxDataPointsInTables intervals, less
                ' a tiny amount so the step does not exceed the exact division. For example, 0 to
                ' 100 with 50 intervals steps by about 2, giving points near 0, 2, …, 100.
                TempInt = (MaxTemp - MinTemp - 0.000001) / GeneralPref.MaxDataPointsInTables
                .AxisX.WholeRange.SetMinMaxValues(MinTemp, MaxTemp)
				
				TSS = New DevExpress.XtraCharts.Series("Curve Fit", ViewType.Line)
				
                ' When MinTemp equals MaxTemp the step is slightly negative, and the loop runs
                ' once and plots a single point.
                For Temperature = MinTemp To MaxTemp Step TempInt
                    If CurveType <> 2 Then
                        PropValue = GetCstmFluidProp(CurveType, Temperature, CurveFits, units)
                    Else
                        PropValue = RawData.GetInterpolatedValue(Temperature, ColIndex, True, False, 0)
                    End If
                    ' A value below -9E+30 marks a failed evaluation. Plotting stops there, and
                    ' the points already added are kept.
                    If PropValue < -9.0E+30 Then Exit For
                    ' X is the temperature and the single Y value is the computed property.
                    TSA = New DevExpress.XtraCharts.SeriesPoint(Temperature, New Double(0) {PropValue})
                    TSS.Points.Add(TSA)
                Next Temperature
				
                .Series.Add(TSS)
                ' The series was cleared above, so index 0 is the curve just added. Its point
                ' markers are hidden.
                .SeriesView(0).MarkerVisibility = DevExpress.Utils.DefaultBoolean.False
				
                ' The default line style is applied first, and FormatGraphVisuals then adjusts the
                ' chart with both options set to True.
                W.GRA_Curve.SetDefaultLinesStyle()
                Call FormatGraphVisuals(W.GRA_Curve, True, True)
                .AxisX.Title.Visibility = DevExpress.Utils.DefaultBoolean.True
                .AxisY.Title.Visibility = DevExpress.Utils.DefaultBoolean.True
                .AxisX.Title.Text = TempUnits
                .AxisY.Title.Text = GetPipeMaterialPropertyText(PropID) & " (" & PipeMaterialList(DBIndex).PropertyUnits(PropID) & ")"
				
                ' PropValue holds the last value computed. If the loop stopped on the failure
                ' marker, the form is closed without being shown, even if earlier points were
                ' plotted.
                If PropValue > -9.0E+30 Then
                    W.ShowDialog()
                Else
                    W.Close()
                End If
				
			End With
			
        End With
		
		RawData = Nothing
		
	End Sub
	
    Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click
		
        Call Get_Help(529)
		
	End Sub
	
    Private Sub BTN_ImportFile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ImportFile.Click
		
	End Sub
	
    ''' <summary>
    ''' The deepest selected level decides what gets created. A selected size leads to a new type
    ''' under it, a selected material leads to a new size, and no selection leads to a new material.
    ''' Additions under an existing entry are refused when that entry's source database is
    ''' read-only.
    ''' </summary>
    Private Sub BTN_New_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_New.Click
		
		Dim Response As System.Windows.Forms.DialogResult
		Dim DataMode As editEnum
		Dim W As MatNameForm
		Dim MaterialObj As Object
		Dim DBIndex As Integer
		Dim SizeIndex, TypeIndex As Integer
		Dim ErrMsg As String
		
		DBIndex = CInt(GetMaterialIndex)
		SizeIndex = GetSizeIndex
		TypeIndex = GetTypeIndex
		If SizeIndex > 0 Then
			MaterialObj = PipeMaterialList(DBIndex).PipeSize(SizeIndex)
			DataMode = editEnum.editNewType
			' The source database index is read late-bound from the selected size object.
			If DatabaseObj(MaterialObj.MSTSourceDBIndex).DBReadOnly Then
				ErrMsg = "This is a read-only database and cannot be edited."
			End If
		ElseIf DBIndex > 0 Then 
			MaterialObj = PipeMaterialList(DBIndex)
			DataMode = editEnum.editNewSize
			If DatabaseObj(MaterialObj.MSTSourceDBIndex).DBReadOnly Then
				ErrMsg = "This is a read-only database and cannot be edited."
			End If
		Else
			DataMode = editEnum.editNewMaterial
			' In the other branches a writable database leaves ErrMsg as Nothing. IsNullOrEmpty
			' treats that the same as this empty string.
			ErrMsg = ""
		End If
		
		If Not String.IsNullOrEmpty(ErrMsg) Then
            Call ShowMessage(ErrMsg, ButtonType:=MessageBoxButtons.OK, _
                             IconType:=MessageBoxIcon.Exclamation, _
                             Sender:=Me)
        Else
            W = New MatNameForm
            With W
                Call .SetupMSTEdit(DataMode)
                Select Case DataMode
                    Case editEnum.editNewType
                        .TXT_Material.Text = MaterialObj.MaterialName
                        .TXT_Size.Text = MaterialObj.Name
                        .Geometry = MaterialObj.MaterialGeometry
                        ' The geometry combo is set to match the geometry copied from the existing
                        ' entry.
                        .CMB_Geometry.SelectedIndex = .CMB_Geometry.AFTListGetIndex(.Geometry)
                    Case editEnum.editNewSize
                        .TXT_Material.Text = MaterialObj.Name
                        .Geometry = MaterialObj.Geometry
                        .CMB_Geometry.SelectedIndex = .CMB_Geometry.AFTListGetIndex(.Geometry)
                End Select
                Response = .ShowDialog
            End With
            Select Case Response
                Case System.Windows.Forms.DialogResult.OK
                    
                    Select Case DataMode
                        Case editEnum.editNewMaterial
                            ' A new material writes two records. The first uses the arguments (0,
                            ' False, True, False), and the second is the (-1, True, False, False)
                            ' record that the size and type modes write alone.
                            Call PutMatInDB(W.BuildMSTDataString(0, False, True, False), 2)
                            Call PutMatInDB(W.BuildMSTDataString(-1, True, False, False), 2)
                        Case editEnum.editNewSize
                            Call PutMatInDB(W.BuildMSTDataString(-1, True, False, False), 2)
                        Case editEnum.editNewType
                            Call PutMatInDB(W.BuildMSTDataString(-1, True, False, False), 2)
                    End Select
                    ' The materials are reloaded, and the entry is reselected by the names typed
                    ' in the dialog so the new item becomes the current selection.
                    Call LoadUserMaterial()
                    Call SelectMST(W.TXT_Material.Text, W.TXT_Size.Text, W.TXT_Type.Text)
                    DBChanged = True
            End Select
            
            W = Nothing
            MaterialObj = Nothing
        End If

    End Sub
	
    ''' <summary>
    ''' The dialog is prefilled from the deepest selected level: type, then size, then material. On
    ''' OK, the first argument passed to BuildMSTDataString matches that level as 2, 1 or 0. The
    ''' third argument set to True distinguishes this friction data from the insulation handler,
    ''' which sets the fourth.
    ''' </summary>
    Private Sub BTN_NewFrictionDataSet_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_NewFrictionDataSet.Click
		
		Dim Response As System.Windows.Forms.DialogResult
		Dim W As MatNameForm
		Dim MaterialObj As Object
		Dim DBIndex As Integer
		Dim SizeIndex, TypeIndex As Integer
		Dim OK As Boolean
		
		DBIndex = CInt(GetMaterialIndex)
		SizeIndex = GetSizeIndex
		TypeIndex = GetTypeIndex
		W = New MatNameForm
		Call W.SetupMSTEdit(4)
		
		If TypeIndex > 0 Then
            MaterialObj = PipeMaterialList(DBIndex).PipeSize(SizeIndex).PipeType(TypeIndex)
            With W
                .TXT_Material.Text = MaterialObj.MaterialName
                .TXT_Size.Text = MaterialObj.SizeName
                .TXT_Type.Text = MaterialObj.Name
                .TXT_InnerDiameter.Text = ToSTR(MaterialObj.ID)
                ' If the stored diameter units are not in the combo list, they are added and the
                ' selection is retried.
                OK = CommonControls.Change_ComboBox_ListIndex(.CMB_InnerDiameterUnits, MaterialObj.IDUnits)
                If Not OK Then
                    Call .CMB_InnerDiameterUnits.AFTListAdd(MaterialObj.IDUnits)
                    OK = CommonControls.Change_ComboBox_ListIndex(.CMB_InnerDiameterUnits, MaterialObj.IDUnits)
                End If
                ' Wall thickness is filled in only when its units exist and can be selected in the
                ' combo.
                If UnitsExist(MaterialObj.WallThicknessUnits) Then
                    OK = CommonControls.Change_ComboBox_ListIndex(.CMB_WallThicknessUnits, MaterialObj.WallThicknessUnits)
                    If OK Then .TXT_WallThickness.Text = ToSTR(MaterialObj.WallThickness)
                End If
                .TXT_FrictionDescription.Text = GetNewFrictionName(MaterialObj)
            End With
        ElseIf SizeIndex > 0 Then 
            MaterialObj = PipeMaterialList(DBIndex).PipeSize(SizeIndex)
            With W
                .TXT_Material.Text = MaterialObj.MaterialName
                .TXT_Size.Text = MaterialObj.Name
                .TXT_FrictionDescription.Text = GetNewFrictionName(MaterialObj)
            End With
        ElseIf DBIndex > 0 Then 
            MaterialObj = PipeMaterialList(DBIndex)
            With W
                .TXT_Material.Text = MaterialObj.Name
                .TXT_FrictionDescription.Text = GetNewFrictionName(MaterialObj)
            End With
        End If
		
		' With nothing selected, the dialog opens without prefill, and on OK no record is written,
		' although the view still reloads and DBChanged is set.
		Response = W.ShowDialog
        
        With W
            If Response = System.Windows.Forms.DialogResult.OK Then
                If TypeIndex > 0 Then
                    Call PutMatInDB(W.BuildMSTDataString(2, False, True, False), 2)
                ElseIf SizeIndex > 0 Then 
                    Call PutMatInDB(W.BuildMSTDataString(1, False, True, False), 2)
                ElseIf DBIndex > 0 Then 
                    Call PutMatInDB(W.BuildMSTDataString(0, False, True, False), 2)
                End If
                ' The list view is refreshed for the currently selected tree node by building the
                ' event arguments the node-selection handler expects.
                Call LoadMaterialInListView(New System.Windows.Forms.TreeViewEventArgs(TVW_Materials.SelectedNode))
                DBChanged = True
            End If
        End With
		' A form shown with ShowDialog is not disposed when it closes, so it is disposed here
		' explicitly.
		W.Dispose()
		
		W = Nothing
		MaterialObj = Nothing
		
	End Sub

    ''' <summary>
    ''' Mirrors the friction handler with setup mode 5 and no wall-thickness fields. On OK it writes
    ''' with the fourth BuildMSTDataString argument set to True.
    ''' </summary>
    Private Sub BTN_NewInsulationDataSet_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_NewInsulationDataSet.Click
		
		Dim Response As System.Windows.Forms.DialogResult
		Dim W As MatNameForm
		Dim MaterialObj As Object
		Dim DBIndex As Integer
		Dim SizeIndex, TypeIndex As Integer
		Dim OK As Boolean
		
		DBIndex = CInt(GetMaterialIndex)
		SizeIndex = GetSizeIndex
		TypeIndex = GetTypeIndex
		W = New MatNameForm
		Call W.SetupMSTEdit(5)
		
		If TypeIndex > 0 Then
            MaterialObj = PipeMaterialList(DBIndex).PipeSize(SizeIndex).PipeType(TypeIndex)
            With W
                .TXT_Material.Text = MaterialObj.MaterialName
                .TXT_Size.Text = MaterialObj.SizeName
                .TXT_Type.Text = MaterialObj.Name
                .TXT_InnerDiameter.Text = ToSTR(MaterialObj.ID)
                OK = CommonControls.Change_ComboBox_ListIndex(.CMB_InnerDiameterUnits, MaterialObj.IDUnits)
                If Not OK Then
                    Call .CMB_InnerDiameterUnits.AFTListAdd(MaterialObj.IDUnits)
                    OK = CommonControls.Change_ComboBox_ListIndex(.CMB_InnerDiameterUnits, MaterialObj.IDUnits)
                End If
                .TXT_InsulationDescription.Text = GetNewInsulationName(MaterialObj)
            End With
        ElseIf SizeIndex > 0 Then 
            MaterialObj = PipeMaterialList(DBIndex).PipeSize(SizeIndex)
            With W
                .TXT_Material.Text = MaterialObj.MaterialName
                .TXT_Size.Text = MaterialObj.Name
                .TXT_InsulationDescription.Text = GetNewInsulationName(MaterialObj)
            End With
        ElseIf DBIndex > 0 Then 
            MaterialObj = PipeMaterialList(DBIndex)
            With W
                .TXT_Material.Text = MaterialObj.Name
                .TXT_InsulationDescription.Text = GetNewInsulationName(MaterialObj)
            End With
        End If
		
		Response = W.ShowDialog
        
        With W
            If Response = System.Windows.Forms.DialogResult.OK Then
                If TypeIndex > 0 Then
                    Call PutMatInDB(W.BuildMSTDataString(2, False, False, True), 2)
                ElseIf SizeIndex > 0 Then 
                    Call PutMatInDB(W.BuildMSTDataString(1, False, False, True), 2)
                ElseIf DBIndex > 0 Then 
                    Call PutMatInDB(W.BuildMSTDataString(0, False, False, True), 2)
                End If
                Call LoadMaterialInListView(New System.Windows.Forms.TreeViewEventArgs(TVW_Materials.SelectedNode))
                DBChanged = True
            End If
        End With
		W.Dispose()
		
		W = Nothing
		MaterialObj = Nothing
		
	End Sub
	
    Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_OK.Click
		
		' The custom material list is rebuilt only if one of the add handlers recorded a change.
		If DBChanged Then Call UpdateCstmMatList()
		Call Me.Close()
		
	End Sub
	
End Class
