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
End Class
