Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid.Classic
Partial Friend Class CJctControlValve
	
	'* CONTROL VALVE JUNCTION OBJECT
	
    '******************************************************************************
    '*
    '*                             Control Valve
    '*                             =============
    '*
    '* Note: In ARROW, the Control Valve (CV) and Pressure Reducing Valve (PRV)
    '*       Junctions are exactly the same. The only difference is the special
    '*       conditions that they enforce. In order for ARROW to know what 
    '*       type of Control Valve we are dealing with, a flag must be set.
    '*       The two types of valves are:
    '*
    '*       0) - Pressure Reducing Valve
    '*            a) Control Downstream Pressure
    '*            b) Set Loss
    '*       1) - Pressure Sustaining Valve
    '*            a) Control Upstream Pressure
    '*            b) Set Loss
    '*       2) - Flow Control Valve
    '*            a) Control Flow
    '*            b) Set Loss
    '******************************************************************************

    '******************************************************************************
    '*                                      
    '*                             Member Variables
    '*                             ================
    '*
    '******************************************************************************
	
	'* THESE VARIABLES HAVE TO DO WITH THE UNKNOWN BOUNDARY CONDITIONS OF A CONTROL VALVE

	'* These variables are used for modeling the downstream loss using a coefficient or table
	
	'* This variable is used to store the transient setpoints at which the status changes
	'* and for which a status checkpoint is created
		
	'* Here we can customize how we would like ARROW to perform the simulation

	'* This variable is used for the system report
	
	'* These variables have to do with junction type modifiers
	
	'* This variable is used to store the origin of calculated global values

    '******************************************************************************
    '*                                      
    '*                                Functions
    '*                                =========
    '* 
    '******************************************************************************

	'******************************************************************************
	'* Name:     GetOpenPctFromCV - Public function
    '*
    '* Overview: This function returns the Interpolated value for
    '*           open percent given an LocalCV and the XY table 
    '*           stored for a given control valve.
    '******************************************************************************
    Public Function GetOpenPctFromCV(ByRef LocalCV As Single) As Single

        ' When EXE_Mode is True, a runtime error skips the failing statement and execution carries
        ' on, so a failure here shows up as a wrong return value rather than an exception.
        If EXE_Mode = True Then On Error Resume Next

        Dim CVArr() As Single
        Dim OpenArr() As Single
        Dim NumOpenPctDataPoints As Integer
        Dim Count As Integer
        Dim CVDataIndex As Integer
        Dim openDataIndex As Integer
        Dim newCount As Integer
        Dim Pct As Single
        Dim SmallerIndex As Integer
        Dim LargerIndex As Integer

        Dim withBlock As CRawDataSet = mvarOpenPctInfo
        With withBlock
            ' Quick exit: the table needs at least two Cv entries before a segment can be formed.
            ' GetSpecialOutputFlags(3, False) is the value every failure path in this function
            ' returns.
            If .NumValidYDataPoints(1) < 2 Then
                GetOpenPctFromCV = GetSpecialOutputFlags(3, False)
                Exit Function
            End If

            '* IF THE CV VALUE IS LESS THAN ZERO THEN WE HAVE AN ERROR
            If LocalCV < GetSpecialOutputFlags(0, True) Then
                GetOpenPctFromCV = GetSpecialOutputFlags(3, False)
                Exit Function
            End If

            '* FIND NUMBER OF DATA POINTS IN THE ARRAY
            NumOpenPctDataPoints = 0
            ' Arrays are filled from index 1 and index 0 is never used. They are sized for every
            ' row, although only NumOpenPctDataPoints of them are filled.
            ReDim CVArr(.NumDataPoints)
            ReDim OpenArr(.NumDataPoints)
            For Count = 1 To .NumDataPoints
                ' A row is kept only when both its Cv (Y group 1) and its open percent (X) are
                ' above the threshold. Rows at the closed end therefore drop out of the lookup.
                If .YValue(Count, 1) > GetSpecialOutputFlags(0, True) And .XValue(Count) > GetSpecialOutputFlags(0, True) Then
                    NumOpenPctDataPoints = NumOpenPctDataPoints + 1
                    '* CREATE CV/OPEN PCT XY TABLE THIS IS DIFFERENT FROM THE OPEN PCT TABLE
                    '* BECAUSE ONLY DATA POINTS WITH CV > 0 ARE INCLUDED
                    CVArr(NumOpenPctDataPoints) = .YValue(Count, 1)
                    OpenArr(NumOpenPctDataPoints) = .XValue(Count)
                End If
            Next Count

        End With

        ' This check runs again after filtering. A table that passed the check on valid Y points
        ' can still fail here once low rows are dropped.
        If NumOpenPctDataPoints < 2 Then GetOpenPctFromCV = GetSpecialOutputFlags(3, False) : Exit Function

        '* FIND RELATIVE EXTENSION WHICH CORRESPONDS TO THE MAX CV VALUE, MIN CV VALUE
        '* OR EXACTLY TO A CV VALUE GIVEN, ELSE FIND TWO HIGHER AND LOWER RELATIVE
        '*  EXTENSIONS TO INTERPOLATE THE Open Pct
        If NearRealNumbers(LocalCV, CVArr(1), 0.99999) Then

            GetOpenPctFromCV = OpenArr(1)
            Exit Function

        ElseIf NearRealNumbers(LocalCV, CVArr(NumOpenPctDataPoints), 0.99999) Then

            GetOpenPctFromCV = OpenArr(NumOpenPctDataPoints)
            Exit Function

        End If

        '* FIND TWO HIGHER AND LOWER INDICES IF LARGER AND SMALLER DO NOT EXIST
        '*  SET INDEX EQUAL TO -1
        If LocalCV < CVArr(1) Then

            SmallerIndex = 1
            LargerIndex = 2

        Else

            ' An input above the last Cv is extrapolated along the last segment (rows N-1 and N).
            If LocalCV > CVArr(NumOpenPctDataPoints) Then

                SmallerIndex = NumOpenPctDataPoints - 1
                LargerIndex = NumOpenPctDataPoints

            Else

                ' The loop takes the first entry whose Cv exceeds LocalCV. For example, with CVArr
                ' = {10, 20, 40} and LocalCV = 30, Count = 3 is the first match, giving Smaller =
                ' 2 and Larger = 3. SmallerIndex stays -1 when no entry from 2 onward exceeds
                ' LocalCV.
                SmallerIndex = -1

                For Count = 2 To NumOpenPctDataPoints

                    If LocalCV < CVArr(Count) Then

                        SmallerIndex = Count - 1
                        LargerIndex = Count
                        Exit For

                    End If

                Next Count

            End If

        End If

        '* IF SMALLER INDEX DOES NOT EXIST ISSUE AN ERROR MESSAGE
        If SmallerIndex < 1 Then GetOpenPctFromCV = GetSpecialOutputFlags(3, False) : Exit Function

        ' The bracketing Cv pair and the matching open percents go to Interpolate_Y in the order
        ' x, x1, x2, y1, y2.
        GetOpenPctFromCV = Interpolate_Y(LocalCV, CVArr(SmallerIndex), CVArr(LargerIndex), OpenArr(SmallerIndex), OpenArr(LargerIndex))

    End Function

	'******************************************************************************
	'* Name:     GetAreaFromCV - Public function
    '*
    '* Overview: This function returns the Interpolated value for
    '*           area given an LocalCV and the XY table 
    '*           stored for a given control valve.
    '******************************************************************************
    Public Function GetAreaFromCV(ByRef LocalCV As Single) As Single
        ' This mirrors GetOpenPctFromCV but returns area (Y group 2) in place of open percent (X).
        If EXE_Mode = True Then On Error Resume Next

        Dim CVArr() As Single
        Dim AreaArr() As Single
        Dim NumAreaPctDataPoints As Integer
        Dim Count As Integer
        Dim CVDataIndex As Integer
        Dim AreaDataIndex As Integer
        Dim newCount As Integer
        Dim Pct As Single
        Dim SmallerIndex As Integer
        Dim LargerIndex As Integer

        Dim withBlock As CRawDataSet = mvarOpenPctInfo
        With withBlock
            If .NumValidYDataPoints(1) < 2 Then
                GetAreaFromCV = GetSpecialOutputFlags(3, False)
                Exit Function
            End If

            '* IF THE CV VALUE IS LESS THAN ZERO THEN WE HAVE AN ERROR
            If LocalCV < GetSpecialOutputFlags(0, True) Then
                GetAreaFromCV = GetSpecialOutputFlags(3, False)
                Exit Function
            End If

            '* FIND NUMBER OF DATA POINTS IN THE ARRAY
            NumAreaPctDataPoints = 0
            ReDim CVArr(.NumDataPoints)
            ReDim AreaArr(.NumDataPoints)
            For Count = 1 To .NumDataPoints
                ' Here the filter tests Cv and area, not open percent. A row with zero open
                ' percent but a positive Cv and area is kept here, yet dropped by
                ' GetOpenPctFromCV.
                If .YValue(Count, 1) > GetSpecialOutputFlags(0, True) And .YValue(Count, 2) > GetSpecialOutputFlags(0, True) Then
                    NumAreaPctDataPoints = NumAreaPctDataPoints + 1
                    '* CREATE CV/Area% XY TABLE THIS IS DIFFERENT FROM THE OPEN PCT TABLE
                    '* BECAUSE ONLY DATA POINTS WITH CV > 0 ARE INCLUDED
                    CVArr(NumAreaPctDataPoints) = .YValue(Count, 1)
                    AreaArr(NumAreaPctDataPoints) = .YValue(Count, 2)
                End If
            Next Count

        End With

        ' At least two rows must survive the Cv and area filter before interpolation can run.
        If NumAreaPctDataPoints < 2 Then GetAreaFromCV = GetSpecialOutputFlags(3, False) : Exit Function

        '* FIND RELATIVE EXTENSION WHICH CORRESPONDS TO THE MAX CV VALUE, MIN CV VALUE
        '* OR EXACTLY TO A CV VALUE GIVEN, ELSE FIND TWO HIGHER AND LOWER RELATIVE
        '*  EXTENSIONS TO INTERPOLATE THE Open Pct
        If NearRealNumbers(LocalCV, CVArr(1), 0.99999) Then

            GetAreaFromCV = AreaArr(1)
            Exit Function

        ElseIf NearRealNumbers(LocalCV, CVArr(NumAreaPctDataPoints), 0.99999) Then

            GetAreaFromCV = AreaArr(NumAreaPctDataPoints)
            Exit Function

        End If

        '* FIND TWO HIGHER AND LOWER INDICES IF LARGER AND SMALLER DO NOT EXIST
        '*  SET INDEX EQUAL TO -1
        If LocalCV < CVArr(1) Then

            SmallerIndex = 1
            LargerIndex = 2

        Else

            If LocalCV > CVArr(NumAreaPctDataPoints) Then

                SmallerIndex = NumAreaPctDataPoints - 1
                LargerIndex = NumAreaPctDataPoints

            Else

                SmallerIndex = -1

                For Count = 2 To NumAreaPctDataPoints

                    If LocalCV < CVArr(Count) Then

                        SmallerIndex = Count - 1
                        LargerIndex = Count
                        Exit For

                    End If

                Next Count

            End If

        End If

        '* IF SMALLER INDEX DOES NOT EXIST ISSUE AN ERROR MESSAGE
        If SmallerIndex < 1 Then GetAreaFromCV = GetSpecialOutputFlags(3, False) : Exit Function


        ' Interpolates area between the bracketing rows, in the order x, x1, x2, y1, y2.
        GetAreaFromCV = Interpolate_Y(LocalCV, CVArr(SmallerIndex), CVArr(LargerIndex), AreaArr(SmallerIndex), AreaArr(LargerIndex))

    End Function

	'******************************************************************************
	'*                                      
	'*                               Subroutines
	'*                               ===========
	'*                               
	'******************************************************************************
	
	'******************************************************************************
    '* Name:     SetDataOrigin - Public Sub (SlotNumber as integer)
	'******************************************************************************
	Public Sub SetDataOrigin(ByRef SlotNumber As Integer, ByRef ScenarioName As String)

		If EXE_Mode = True Then On Error Resume Next
		
		Exit Sub
		
	End Sub
	
	'******************************************************************************
    '* Name:     AddOpenPct_Arrow - Public Sub
    '*
    '* Overview: This sub initializes the open percent (Extension) vs. Cv (area) data 
    '*           table for the valve type.  This is different than the one added for GUI.
    '*           This one comes from the hermes file.
    '*
	'******************************************************************************
	Public Sub AddOpenPct_Arrow(ByVal Pct As Single, ByVal Cv As Single, ByVal Area As Single, ByVal XT As Single)
		
		If EXE_Mode = True Then On Error Resume Next
		
		Dim LocalIndex As Integer
		
		' One table row holds three Y groups: 1 Cv, 2 area, 3 X/t. GetOpenPctFromCV, GetAreaFromCV
		' and FillJctTypeMDGrid read groups 1 and 2 by these numbers.
		With mvarOpenPctInfo
			' The index returned by the first call is passed to the next two calls, so area and
			' X/t are added against the same row as the Cv.
			LocalIndex = .AddXYData(Pct, Cv, 1, -2, False)
			LocalIndex = .AddXYData(Pct, Area, 2, LocalIndex, False)
			LocalIndex = .AddXYData(Pct, XT, 3, LocalIndex, False)
		End With
		
	End Sub
	
	'******************************************************************************
    '* Name:     ClearAllOpenPctData - Public Sub (TerminateObject as boolean)
    '*
    '* Overview: This sub will terminate the open percent information
    '*           and leave the object unloaded.
    '*
	'******************************************************************************
    Public Sub ClearAllOpenPctData(Optional ByRef TerminateObject As Boolean = False)

        If TerminateObject = True Then

            ' With TerminateObject True the table object is released rather than emptied. Code
            ' that reads mvarOpenPctInfo afterward needs a new object assigned first.
            mvarOpenPctInfo = Nothing

        Else

            With mvarOpenPctInfo

                .ClearAllXYData()
                ' The group count is reset to 3 before the units of groups 1 to 3 are set,
                ' matching the layout used by AddOpenPct_Arrow.
                .ResetNumYGroups(3)
                .XUnits = "None"
                .YUnits(1) = "None"
                .YUnits(2) = "None"
                .YUnits(3) = "None"

            End With

        End If

    End Sub

	'******************************************************************************
    '* Name:     ResetJctTypeMDToTempSettings - Public Sub
    '*
    '* Overview: This function reloads the parameters from the temp list
    '*           to the permanent list.
    '*
	'******************************************************************************
	Public Sub ResetJctTypeMDToTempSettings(Optional ByRef ClearTempOnly As Boolean = False)
		
		If EXE_Mode = True Then On Error Resume Next

        ' ClearTempOnly releases only the saved snapshot. The current modifier list is left
        ' unchanged.
        If ClearTempOnly = True Then

            mvarMDStore = Nothing
            Exit Sub

        End If
		
		' The current modifiers are cleared before the snapshot is re-applied, so the result
		' matches the snapshot exactly instead of merging with it.
		ClearAllJctTypeMDParams()
		
		Dim Count As Integer
		
		'* SAVE MD PARAMETER SETTINGS
		With mvarMDStore

            ' mvarMDStore must have been filled by MakeTempJctTypeMDSettings before this runs.
            For Count = 1 To .NumElements
                SetJctTypeMDParam(.Element(Count), True)
            Next Count

        End With
		
	End Sub
	
	'******************************************************************************
    '* Name:     MakeTempJctTypeMDSettings - Public Sub
    '*
    '* Overview: This function transfers the junction specific modifier list
    '*           to a temp list so that we can add back junction specific modifiers
    '*           after a copy.
    '*
	'******************************************************************************
	Public Sub MakeTempJctTypeMDSettings()
		
		If EXE_Mode = True Then On Error Resume Next
		
		Dim Count As Integer
		
        ' Every call starts a new store, so an earlier snapshot is replaced and not appended to.
        mvarMDStore = Nothing
        mvarMDStore = New CDynArray
		
		'* SAVE MD PARAMETER SETTINGS
		With mvarMDStore
			' mvarMDParameters is read from index 1 up to mvarNumMDParameters. Index 0 is not part
			' of the saved list.
			For Count = 1 To mvarNumMDParameters
				Call .AddElement(mvarMDParameters(Count), -1)
			Next Count
		End With
		
	End Sub
	
	'******************************************************************************
	'* Name:     TransferMDSettings - Public Sub
    '*
    '* Overview: This routine will create an a list of settings for the
    '*           temporary array for an input modifier screen.
    '*
	'******************************************************************************
	Public Sub TransferMDSettings()

		If EXE_Mode = True Then On Error Resume Next
		
		Dim Count As Integer
		
		' The list is copied from the shared control valve junction type object, replacing this
		' junction's count and array.
		With AllJctTypeObj.JControlValve
			mvarNumMDParameters = .NumMDParams
			' The array is resized to the new count, so values from earlier entries are dropped.
			' Filling starts at index 1.
			ReDim mvarMDParameters(mvarNumMDParameters)
			For Count = 1 To mvarNumMDParameters
				mvarMDParameters(Count) = .MDParam(Count)
			Next Count
		End With
		
	End Sub
	
	'******************************************************************************
	'* Name:     FillJctTypeMDGrid - Public Sub
    '*
    '* Overview: This function fills the flexgrid for the input datasheet.
    '*
	'******************************************************************************
	Public Sub FillJctTypeMDGrid(ByRef ParentObj As CJctCommon, ByRef LocalGrid As C1FlexGridClassic, ByRef ParamNum As Integer, ByRef ClipString As String)

		If EXE_Mode = True Then On Error Resume Next
		
		Dim Count As Integer
		Dim LocalString As String
		Dim DummyInteger As Integer
		Dim DummySingle As Single
		
		'* GET CORRECT MD PARAMETER FOR CLIPBOARD
		Select Case ParamNum
			
			'* Valve Type
            Case 102

                ' Only valve types 0 to 3 produce text. Any other value adds no field.
                If ValveType = 0 Then
                    ClipString = ClipString & vbTab & "PRV"
                ElseIf ValveType = 1 Then 
                    ClipString = ClipString & vbTab & "PSV"
				ElseIf ValveType = 2 Then 
                    ClipString = ClipString & vbTab & "FCV"
				ElseIf ValveType = 3 Then 
                    ClipString = ClipString & vbTab & "PDCV"
				End If
				
				
				'* Control Point
            Case 103

                ' This case always adds three fields: value, units, and pressure basis. When the
                ' units are missing, three empty fields keep the columns aligned.
                If UnitsExist(ControlUnits) = True Then
                    ClipString = ClipString & vbTab & ToSTR(ControlValue)
                    ClipString = ClipString & vbTab & ControlUnits.Trim
                    ' A pressure basis applies only to valve types 0 and 1. Other types write N/A
                    ' in the third field.
                    If ValveType = 0 Or ValveType = 1 Then
                        If Stagnation = 0 Then
                            ClipString = ClipString & vbTab & "Stagnation"
                        Else
                            ClipString = ClipString & vbTab & "Static"
                        End If
                    Else
                        ClipString = ClipString & vbTab & "N/A"
                    End If
                Else

                    ClipString = ClipString & vbTab & vbTab & vbTab

                End If

            Case 132

                ' Type 3 writes N/A. Every other type writes Yes or No from AlwaysControl.
                Select Case ValveType

                    Case 3
                        ClipString = ClipString & vbTab & "N/A"

                    Case Else
                        If AlwaysControl = True Then
                            ClipString = ClipString & vbTab & "Yes"

                        Else
                            ClipString = ClipString & vbTab & "No"

                        End If

                End Select

                '* Failure Action
            Case 104

                ' Types 0 to 3 each write two fields, inlet then outlet. Type 2 reports only the
                ' inlet action, and other types add nothing.
                Select Case ValveType

                    Case 3
                        ClipString = ClipString & vbTab & "N/A" & vbTab & "N/A"

                    Case 2
                        If FailureActionInlet = 0 Then
                            ClipString = ClipString & vbTab & "Fully Open" & vbTab & "N/A"
                        Else
                            ClipString = ClipString & vbTab & "Close" & vbTab & "N/A"
                        End If

                    Case 0, 1
                        If FailureActionInlet = 0 Then
                            ClipString = ClipString & vbTab & "Fully Open"
                        Else
                            ClipString = ClipString & vbTab & "Close"
                        End If

                        If FailureActionOutlet = 0 Then
                            ClipString = ClipString & vbTab & "Fully Open"
                        Else
                            ClipString = ClipString & vbTab & "Close"
                        End If


                End Select

                '* Loss Model
            Case 105

                ' Apart from LossType values not handled below, this case writes two fields: the
                ' model name and its full-open value. Type 3 writes N/A for both.
                If ValveType = 3 Then

                    ClipString = ClipString & vbTab & "N/A" & vbTab & "N/A"

                Else
                    ' LossType values map as -1 None, 0 Cv, 7 Kv, 1 K. Any other value adds no
                    ' field.
                    If LossType = -1 Then

                        ClipString = ClipString & vbTab & "None" & vbTab & "N/A"

                    ElseIf LossType = 0 Then

                        If CvKvFromTable = 0 Then
                            ClipString = ClipString & vbTab & "Cv" & vbTab & ToSTR(FullOpenLoss)
                        Else
                            If mvarOpenPctInfo IsNot Nothing Then
                                ' With a Cv table, the value shown is the group 1 value looked up
                                ' at an X of 100.
                                ClipString = ClipString & vbTab & "CV Table" & vbTab & ToSTR(mvarOpenPctInfo.GetInterpolatedValue(100, 1, True, False, 0))
                            Else
                                ClipString = ClipString & vbTab & "CV Table" & vbTab & "N/A"
                            End If
                        End If

                    ElseIf LossType = 7 Then

                        If CvKvFromTable = 0 Then
                            ClipString = ClipString & vbTab & "Kv" & vbTab & ToSTR(FullOpenLoss)
                        Else
                            If mvarOpenPctInfo IsNot Nothing Then
                                ClipString = ClipString & vbTab & "KV Table" & vbTab & ToSTR(mvarOpenPctInfo.GetInterpolatedValue(100, 1, True, False, 0))
                            Else
                                ClipString = ClipString & vbTab & "KV Table" & vbTab & "N/A"
                            End If
                        End If

                    ElseIf LossType = 1 Then

                        ClipString = ClipString & vbTab & "K" & vbTab & ToSTR(FullOpenLoss)

                    End If

                End If



            Case 137
                ' This case writes one field. X/t is shown only for the Cv and Kv models, whether
                ' fixed or from a table.
                If ValveType = 3 Then

                    ClipString = ClipString & vbTab & "N/A"

                Else

                    If LossType = -1 Then

                        ClipString = ClipString & vbTab & "N/A"

                    ElseIf LossType = 0 Then

                        If CvKvFromTable = 0 Then
                            ClipString = ClipString & vbTab & ToSTR(FullOpenXt)
                        Else
                            If mvarOpenPctInfo IsNot Nothing Then
                                ClipString = ClipString & vbTab & ToSTR(FullOpenXt)
                            Else
                                ClipString = ClipString & vbTab & ToSTR(FullOpenXt)
                            End If
                        End If

                    ElseIf LossType = 7 Then

                        If CvKvFromTable = 0 Then
                            ClipString = ClipString & vbTab & ToSTR(FullOpenXt)
                        Else
                            If mvarOpenPctInfo IsNot Nothing Then
                                ClipString = ClipString & vbTab & ToSTR(FullOpenXt)
                            Else
                                ClipString = ClipString & vbTab & ToSTR(FullOpenXt)
                            End If
                        End If

                    ElseIf LossType = 1 Then

                        ClipString = ClipString & vbTab & "N/A"

                    End If

                End If

        Case 107

            ' Types other than 3 report Yes whenever the opening table holds any rows.
            If ValveType = 3 Then

                ClipString = ClipString & vbTab & "N/A"

            Else

                If mvarOpenPctInfo.NumDataPoints > 0 Then
                    ClipString = ClipString & vbTab & "Yes"
                Else
                    ClipString = ClipString & vbTab & "No"
                End If

            End If

        ' ParamNum 136 adds no field.
        Case 136

        Case 121

            ' ID and its units are written only for the Cv (0) and Kv (7) loss models and when
            ' units exist. Otherwise two empty fields keep the layout.
            If LossType = 0 And UnitsExist(IDUnits) = True Then

                ClipString = ClipString & vbTab & ToSTR(ID)
                ClipString = ClipString & vbTab & IDUnits.Trim

            ElseIf LossType = 7 And UnitsExist(IDUnits) = True Then

                ClipString = ClipString & vbTab & ToSTR(ID)
                ClipString = ClipString & vbTab & IDUnits.Trim

            Else

                ClipString = ClipString & vbTab
                ClipString = ClipString & vbTab & ""

            End If

        Case 122
            ' When XTSEnabled is False, nothing is appended for this column.
            If XTSEnabled = True Then
                If mvarTransientData(0).YDataVaries(1) Then
                    ClipString = ClipString & vbTab & "Yes"
                Else
                    ClipString = ClipString & vbTab & "No"
                End If
            End If

        Case 123

            If XTSEnabled = True Then
                If mvarTransientData(1).YDataVaries(1) Then
                    ClipString = ClipString & vbTab & "Yes"
                Else
                    ClipString = ClipString & vbTab & "No"
                End If
            End If

        Case 124
            ' Unlike 122 and 123, cases 124 and 125 write their field without checking XTSEnabled.
            If mvarTransientData(2).YDataVaries(1) Then
                ClipString = ClipString & vbTab & "Yes"
            Else
                ClipString = ClipString & vbTab & "No"
            End If

        Case 125
            If mvarTransientData(1).YDataVaries(1) Then
                ClipString = ClipString & vbTab & "Yes"
            Else
                ClipString = ClipString & vbTab & "No"
            End If

        Case 126
            If XTSEnabled = True Then
                ' PctDependentValues of 0 is written as Yes, both here and in case 133.
                If PctDependentValues = 0 Then
                    ClipString = ClipString & vbTab & "Yes"
                Else
                    ClipString = ClipString & vbTab & "No"
                End If
            End If


        Case 133
            If PctDependentValues = 0 Then
                ClipString = ClipString & vbTab & "Yes"
            Else
                ClipString = ClipString & vbTab & "No"
            End If


            '* Special Condition
        Case 127
            ' Cases 127 to 131 add a field only when ShowTransientFeatures returns True.
            If ShowTransientFeatures() = True Then
                ' Only conditions 0 and 1 produce text. Other values add no field.
                Select Case TransientSpecialCondition
                    Case 0
                        ClipString = ClipString & vbTab & "None"
                    Case 1
                        ClipString = ClipString & vbTab & "Ignore Transient"
                End Select

            End If

            '* Repeatable
        Case 128
            If ShowTransientFeatures() = True Then
                If mvarRepeatTransient(0) <> 0 Then
                    ClipString = ClipString & vbTab & "Yes"
                Else
                    ClipString = ClipString & vbTab & "No"
                End If
            End If

            '* Event Time
        Case 129
            If ShowTransientFeatures() = True Then
                If AbsoluteTime = 0 Then
                    ClipString = ClipString & vbTab & "Start Time"
                Else
                    ClipString = ClipString & vbTab & "Event"
                End If
            End If

            '* First Event
        Case 130
            If ShowTransientFeatures() = True Then
                ' A non-negative event parameter means the event exists, and any negative value
                ' means it does not.
                If mvarEventParameter(0) >= 0 Then
                    ClipString = ClipString & vbTab & "Exists"
                Else
                    ClipString = ClipString & vbTab & "Does Not Exist"
                End If
            End If

            '* Second Event
        Case 131
            If ShowTransientFeatures() = True Then
                If mvarEventParameter(1) >= 0 Then
                    ClipString = ClipString & vbTab & "Exists"
                Else
                    ClipString = ClipString & vbTab & "Does Not Exist"
                End If
            End If

            '* Optimize
        Case 108

            ' Flag values 5, 3 and 2 have names. Any other value is written as None.
            If mvarOptimizeFlag = 5 Then
                ClipString = ClipString & vbTab & "Sized"
            ElseIf mvarOptimizeFlag = 3 Then
                ClipString = ClipString & vbTab & "Cost in Sizing"
            ElseIf mvarOptimizeFlag = 2 Then
                ClipString = ClipString & vbTab & "Cost Report Only"
            Else
                ClipString = ClipString & vbTab & "None"
            End If

            '* CV List
        Case 109
            ' The Cv list name applies only when the optimize flag is 5 (Sized).
            If mvarOptimizeFlag = 5 Then
                ClipString = ClipString & vbTab & CVListName
            Else
                ClipString = ClipString & vbTab & "N/A"
            End If

        Case 110
            '* ADD CONSTRAINTS
            If mvarNumConstraints = 0 Then

                ClipString = ClipString & vbTab & "None"

            Else

                ' Constraint names from index 1 are joined with ", " into one field. For example,
                ' two constraints A and B give "A, B".
                LocalString = ""

                For Count = 1 To mvarNumConstraints
                    If Count > 1 Then LocalString = LocalString & ", "
                    LocalString = LocalString & mvarConstraintName(Count)
                Next Count

                ClipString = ClipString & vbTab & LocalString

            End If

        Case Else


        End Select

	End Sub

End Class
