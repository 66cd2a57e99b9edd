Option Strict Off
Option Explicit On

Imports Microsoft.Win32
Imports VB = Microsoft.VisualBasic

Partial Friend Class CPipe
	
	'********************
	'Multi-dimensionals*
	'********************
	' Keeps track of the number of multi-dimensional parameters
	
	' Stores the multi-dimensionals as an array of parameter IDs
	
	' Stores all the multi-dimensional data as a dynamic array
	
	' For the purposes of writing and reading multi-dimensional parameters
	' it is useful to have a temporary store to store the settings.
	' This function transfers the multi-dimensional parameters to
	' a dynamic array
	Friend Sub MakeTempMDSettings()
		
		Dim i As Integer
		
		' In EXE mode a failing step is skipped and the loop carries on.
		If GlobalMod.EXE_Mode Then On Error Resume Next
		
		' Init store
		mvarMDStore = Nothing
		' A fresh store is built on every call, so repeated calls never pile up earlier
		' parameters.
		mvarMDStore = New CDynArray
		
		' Write parameters to store
		For i = 1 To mvarNumMDParameters
			mvarMDStore.AddElement(mvarMDParameters(i), -1)
		Next i
		
	End Sub
	
	' A settings grid has been created with a fixed size
	' However, if there are N multidimensional parameters
	' then extra columns need adding for each of them,
	' depending on the kind of multi-dimensional parameter
	Friend Sub ResetMDGridSize(ByRef LocalGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic)
		
		Dim i As Integer
		Dim newGridSize As Integer
		
		newGridSize = 1
		
		' Parameters are read from index 1, so with none the grid is left with one column.
		For i = 1 To mvarNumMDParameters
			
			' Worked example: parameter IDs 70 and 11 give 1 + 35 + 3 = 39 columns, and any other
			' ID adds 2.
			Select Case mvarMDParameters(i)
				Case 70
					newGridSize = newGridSize + (2 * 17) + 1
				Case 11
					newGridSize = newGridSize + 3
				Case Else
					newGridSize = newGridSize + 2
			End Select
			
		Next i
		
		LocalGrid.Cols = newGridSize
		
	End Sub

	''' <summary>
	''' Writes the column headers of the model data pipe grid (row 0), one per cell that FillMDGrid
	''' writes for each parameter, in the order of mvarMDParameters. Column 0 holds the pipe number.
	''' </summary>
	Friend Sub LoadMDHeader(ByRef LocalGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic)
		Dim ParamNames As Dictionary(Of Integer, String)
		Dim Heads As New List(Of String)
		Dim ParamName As String
		Dim i, iCol As Integer

		If EXE_Mode Then On Error Resume Next

		' FillMDGrid takes the parameter list from the settings first; the header follows it (the
		' settings' own copy would be emptied by copying it onto itself).
		If Me IsNot GeneralPipeDataObj Then TransferMDSettings()
		ParamNames = GetMDParamDictionary()

		Heads.Add("Pipe")
		For i = 1 To mvarNumMDParameters
			ParamName = ""
			If ParamNames IsNot Nothing AndAlso ParamNames.ContainsKey(mvarMDParameters(i)) Then ParamName = ParamNames(mvarMDParameters(i))
			Select Case mvarMDParameters(i)
				Case 14 : ParamName = "Fluid"
				Case 15 : ParamName = "Fluid Pressure"
				Case 16 : ParamName = "Fluid Temperature"
				Case 17 : ParamName = "Fluid Density"
				Case 18 : ParamName = "Fluid Viscosity"
				Case 19 : ParamName = "Fluid Vapor Pressure"
				Case 20 : ParamName = "Fluid Bulk Modulus"
				Case 121 : ParamName = "Percent Full"
				Case 130 : ParamName = "Wall Thickness"
				Case 131 : ParamName = "Modulus of Elasticity"
				Case 132 : ParamName = "Poisson Ratio"
				Case 133 : ParamName = "Restraint Type"
				Case 134 : ParamName = "Restraint Value"
				Case 135 : ParamName = "Wavespeed"
				Case 136 : ParamName = "Wavespeed Source"
				Case 137 : ParamName = "Impedance"
				Case 139 : ParamName = "Reference Pressure"
				Case 145 : ParamName = "Rock/Soil Rigidity"
			End Select

			' The cell counts are those of the matching Case of FillMDGrid.
			Select Case mvarMDParameters(i)
				Case 7, 9, 105, 135, 137, 28, 26, 141, 27, 144, 147, 148, 15, 16, 17, 18, 19, 20, 55, 56, 66, 67, 57, 58, 59, 130, 131, 145
					Heads.Add(ParamName)
					Heads.Add(ParamName & vbCrLf & "Units")
				Case 13
					Heads.Add(ParamName)
					Select Case COMPDATA.SystemData.AltLossFactorMethod
						Case GlobalMod.alternateLossMethodEnum.alternateLossMethodEquivLength_English, GlobalMod.alternateLossMethodEnum.alternateLossMethodEquivLength_Metric
							Heads.Add(ParamName & vbCrLf & "Units")
					End Select
				Case 11
					Heads.Add(ParamName & vbCrLf & "Data Set")
					Heads.Add(ParamName)
					Heads.Add(ParamName & vbCrLf & "Units")
				Case 143
					Heads.Add("Soil" & vbCrLf & "Conductivity")
					Heads.Add("Conductivity" & vbCrLf & "Units")
					Heads.Add("Pipe" & vbCrLf & "Depth")
					Heads.Add("Depth" & vbCrLf & "Units")
				Case 70
					Heads.Add("Resistance" & vbCrLf & "Geometry")
					Heads.Add("Convection" & vbCrLf & "Units")
					Heads.Add("Conductivity" & vbCrLf & "Units")
					Heads.Add("Thickness" & vbCrLf & "Units")
					Heads.Add("Fluid Internal" & vbCrLf & "Applied")
					Heads.Add("Fluid Internal" & vbCrLf & "Area Ratio")
					Heads.Add("Fluid Internal" & vbCrLf & "Convection")
					Heads.Add("Pipe Wall" & vbCrLf & "Applied")
					Heads.Add("Pipe Wall" & vbCrLf & "Area Ratio")
					Heads.Add("Pipe Wall" & vbCrLf & "Conductivity")
					For iCol = 1 To 3
						Heads.Add("Insulation #" & ToSTR(iCol) & vbCrLf & "Applied")
						Heads.Add("Insulation #" & ToSTR(iCol) & vbCrLf & "Location")
						Heads.Add("Insulation #" & ToSTR(iCol) & vbCrLf & "Area Ratio")
						Heads.Add("Insulation #" & ToSTR(iCol) & vbCrLf & "Thickness")
						Heads.Add("Insulation #" & ToSTR(iCol) & vbCrLf & "Conductivity")
					Next iCol
					Heads.Add("External" & vbCrLf & "Applied")
					Heads.Add("External" & vbCrLf & "Area Ratio")
					Heads.Add("External" & vbCrLf & "Convection")
				Case Else
					Heads.Add(ParamName)
			End Select
		Next i

		With LocalGrid
			If .Cols < Heads.Count Then .Cols = Heads.Count
			For iCol = 0 To Heads.Count - 1
				.TextMatrix(0, iCol) = Heads(iCol)
			Next iCol
		End With
	End Sub
End Class
