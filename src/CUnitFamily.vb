''' <summary>
''' Units are held 1-based in mvarUnitType, sorted by ToUpperAFT of the name. Element 0 is never
''' used, so the upper bound equals mvarNumUnits.
''' </summary>
Friend Class CUnitFamily

    Friend FamilyName As String 'INFO!
    Friend FamilyStatus As Integer ' 0 = Default Family, 1 = Has custom list
	Private mvarNumUnits As Integer 'INFO! - Number of Units
    Friend BaseUnit As String
    ''' <summary>
    ''' A value of 0 means no default is set for that system. Any insert or removal must shift these
    ''' indexes with the units.
    ''' </summary>
    Private mvarDefaultUnitIndex(2) As Integer ' INFO! - One for each system (English=0, SI=1, Mixed=2)
	Private mvarNewUnitTypeIndex As Integer 'INFO!
	Private mvarUnitType() As CUnitType
	
	
	''' <summary>
	''' A name that matches exactly is ignored, and then mvarNewUnitTypeIndex keeps its previous
	''' value. Otherwise the new unit is inserted in sorted order by moving later units down one
	''' place. For example, adding B to A, C, D moves C and D to 3 and 4 and puts B at 2.
	''' </summary>
	Friend Sub AddUnitType(ByRef UnitName As String, ByRef UnitSystem As Integer, Optional ByRef UnitStatus As Integer = UNITS.unitstatusEnum.unitstatusActive, Optional ByRef UnitDescription As String = "", Optional ByRef UnitSource As Integer = UNITS.unitsourceEnum.unitsourceApplication, Optional ByVal CommonUnitLevel As UNITS.unitcommonlevelEnum = UNITS.unitcommonlevelEnum.unitcommonlevelComplete)
		' When a family is created the caller tells us how many units to make
		' This is the first chance we have to find out the unit name and passed value
		
		Dim i As Integer
        ' On Error Resume Next applies only in EXE_Mode. Otherwise errors reach the caller.
        If EXE_Mode Then
            On Error Resume Next
        End If
		
		' Verify that this unitname does not already exist
		For i = 1 To mvarNumUnits
			If mvarUnitType(i).Name = UnitName Then Exit Sub
		Next 
		
		mvarNumUnits = mvarNumUnits + 1
		ReDim Preserve mvarUnitType(mvarNumUnits)
		
		mvarNewUnitTypeIndex = 1
		For i = mvarNumUnits - 1 To 1 Step -1
			' A name equal to an existing one after upper-casing goes after it.
			If ToUpperAFT(mvarUnitType(i).Name) <= ToUpperAFT(UnitName) Then
				mvarNewUnitTypeIndex = i + 1
				Exit For
			Else
				mvarUnitType(i + 1) = mvarUnitType(i)
				mvarUnitType(i) = Nothing
			End If
		Next 
		
		mvarUnitType(mvarNewUnitTypeIndex) = New CUnitType
		mvarUnitType(mvarNewUnitTypeIndex).Name = UnitName
		mvarUnitType(mvarNewUnitTypeIndex).UnitSystem = UnitSystem
        mvarUnitType(mvarNewUnitTypeIndex).Status = UnitStatus
		mvarUnitType(mvarNewUnitTypeIndex).Description = UnitDescription
		mvarUnitType(mvarNewUnitTypeIndex).Source = UnitSource
		mvarUnitType(mvarNewUnitTypeIndex).CommonLevel = CommonUnitLevel
		
		' Adjust default unit index if above this unit
		For i = 0 To 2
			' For example, a default at 2 with an insert at 2 becomes 3, because the old unit
			' moved to 3.
			If mvarDefaultUnitIndex(i) >= mvarNewUnitTypeIndex Then mvarDefaultUnitIndex(i) = mvarDefaultUnitIndex(i) + 1
		Next 
	End Sub
	
	''' <summary>
	''' Rebuilds this family through AddUnitType, so units are re-sorted. Defaults are matched again
	''' by name only after every unit exists.
	''' </summary>
	Friend Sub CopyMeFrom(ByRef OtherUnitFamily As CUnitFamily)
		Dim i As Integer
        If EXE_Mode Then
            On Error Resume Next
        End If
		
		' First delete all the current Custom units
		For i = 1 To mvarNumUnits
            mvarUnitType(i) = Nothing
		Next 
		mvarNumUnits = 0
		
		With OtherUnitFamily
			FamilyName = .FamilyName
            FamilyStatus = .FamilyStatus
			
			' Next copy in all of the Units from the other unit family
			For i = 1 To .NumUnits
				AddUnitType(.UnitType(i).Name, .UnitType(i).UnitSystem, .UnitType(i).Status, .UnitType(i).Description, .UnitType(i).Source, .UnitType(i).CommonLevel)
				' These lines depend on mvarNewUnitTypeIndex pointing at the unit just added.
				mvarUnitType(mvarNewUnitTypeIndex).ConvertAdd = .UnitType(i).ConvertAdd
				mvarUnitType(mvarNewUnitTypeIndex).ConvertMultiply = .UnitType(i).ConvertMultiply
				mvarUnitType(mvarNewUnitTypeIndex).UsesOffset = .UnitType(i).UsesOffset
				mvarUnitType(mvarNewUnitTypeIndex).IsAbsloute = .UnitType(i).IsAbsloute
				mvarUnitType(mvarNewUnitTypeIndex).AlternateUnit = .UnitType(i).AlternateUnit
			Next 
			
			BaseUnit = .BaseUnit
			For i = 0 To 2
				' GetCustomIndex gives 0 for a name not found. DefaultUnits then falls back to the
				' first unit.
				mvarDefaultUnitIndex(i) = GetCustomIndex(.DefaultUnits(i))
			Next 
		End With
	End Sub
	
	
	''' <summary>
	''' UnitSystem indexes 0 to 2. The fallbacks are the set default, then the first unit, then
	''' "None" for an empty family.
	''' </summary>
	Default Friend ReadOnly Property DefaultUnits(ByVal UnitSystem As UNITS.unitsystemEnum) As String
		Get
			
            If EXE_Mode Then
                On Error Resume Next
            End If
			
			If mvarDefaultUnitIndex(UnitSystem) > 0 Then
				DefaultUnits = mvarUnitType(mvarDefaultUnitIndex(UnitSystem)).Name
			ElseIf mvarNumUnits > 0 Then 
				DefaultUnits = mvarUnitType(1).Name
			Else
				DefaultUnits = "None"
			End If
			
		End Get
		
	End Property
	
	Friend ReadOnly Property NewUnitTypeIndex() As Integer
		Get
			NewUnitTypeIndex = mvarNewUnitTypeIndex
		End Get
		
	End Property
	
	Friend Property UnitType(ByVal Index As Integer) As CUnitType
		Get
			
            If EXE_Mode Then
                On Error Resume Next
            End If
			
			' Out-of-range indexes return Nothing, and Set ignores them.
			If Index > 0 And Index <= mvarNumUnits Then
				UnitType = mvarUnitType(Index)
			End If
			
		End Get
		
		Set(ByVal Value As CUnitType)
			
            If EXE_Mode Then
                On Error Resume Next
            End If
			
			If Index > 0 And Index <= mvarNumUnits Then
                mvarUnitType(Index) = Nothing
                mvarUnitType(Index) = Value
			End If
			
		End Set
		
	End Property
	
	Friend ReadOnly Property NumUnits() As Integer
		Get
			NumUnits = mvarNumUnits
		End Get
		
	End Property
	
	''' <summary>
	''' Units after the removed one move up one place. A default above the removed index moves down
	''' one. A default at the removed index now names the unit that moved into its slot.
	''' </summary>
	Friend Sub DeleteUnitType(ByRef UnitName As String)
		Dim i As Integer
		Dim Index As Integer
		
        If EXE_Mode Then
            On Error Resume Next
        End If
		
		'NOTE!!! - In the case of PSA, we should NEVER delete custom units until a
		'          project is OPENED!
		
		Index = GetCustomIndex(UnitName)
		If Index = 0 Then Exit Sub
		
        For i = Index + 1 To mvarNumUnits
            mvarUnitType(i - 1) = mvarUnitType(i)
        Next i

        mvarUnitType(mvarNumUnits) = Nothing
		mvarNumUnits = mvarNumUnits - 1
		ReDim Preserve mvarUnitType(mvarNumUnits)
		
		' Next adjust the Default Unit Index value for this unit family
		For i = 0 To 2
			If mvarDefaultUnitIndex(i) > Index Then
				mvarDefaultUnitIndex(i) = mvarDefaultUnitIndex(i) - 1
			End If
			If mvarDefaultUnitIndex(i) > mvarNumUnits Then mvarDefaultUnitIndex(i) = 0
		Next 
	End Sub
	
	''' <summary>
	''' The name comparison is exact and case-sensitive.
	''' </summary>
	Friend Function GetCustomIndex(ByRef UnitName As String) As Integer
		' If this Unit is in the custom family return the index value,
		' if not return 0
		
		Dim i As Integer
		
        If EXE_Mode Then
            On Error Resume Next
        End If
		
		For i = 1 To mvarNumUnits
			If mvarUnitType(i).Name = UnitName Then
				GetCustomIndex = i
				Exit Function
			End If
		Next 
		
		GetCustomIndex = 0
	End Function
	
	''' <summary>
	''' Acts only when FamilyStatus is 1. Removes every unit with Source 1 and compacts the rest in
	''' place. Defaults are then found again by name, and 1 is used when a name is gone.
	''' </summary>
	Friend Sub RemoveCustomUnits()
		Dim Index, i, NewIndex As Integer
		Dim CurrentDefault(2) As String
		Dim FamilyIndex As Integer
		
        If EXE_Mode Then
            On Error Resume Next
        End If
		
		If Me.FamilyStatus <> 1 Then
			Exit Sub
		End If
		
		' Names are captured before compaction, because compaction changes the indexes.
		If mvarDefaultUnitIndex(0) > 0 Then CurrentDefault(0) = mvarUnitType(mvarDefaultUnitIndex(0)).Name
		If mvarDefaultUnitIndex(1) > 0 Then CurrentDefault(1) = mvarUnitType(mvarDefaultUnitIndex(1)).Name
		If mvarDefaultUnitIndex(2) > 0 Then CurrentDefault(2) = mvarUnitType(mvarDefaultUnitIndex(2)).Name
		
		Index = 0
		' Index counts the units removed so far. Each kept unit moves up by that count. For
		' example, sources 0,1,0,1,0 leave the three kept units at 1, 2 and 3.
		For i = 1 To mvarNumUnits
			If mvarUnitType(i).Source = 1 Then
				Index = Index + 1
			Else
				If Index > 0 Then
					mvarUnitType(i - Index) = mvarUnitType(i)
				End If
			End If
		Next 
		If Index > 0 Then
			For i = mvarNumUnits - Index + 1 To mvarNumUnits
				mvarUnitType(i) = Nothing
			Next 
			mvarNumUnits = mvarNumUnits - Index
			ReDim Preserve mvarUnitType(mvarNumUnits)
		End If
		
		If Index > 0 Then
			FamilyIndex = GetUnitFamilyFromName(FamilyName)
			If FamilyIndex >= 0 Then
				For i = 0 To 2
					NewIndex = GetUnitIndex(FamilyIndex, CurrentDefault(i))
					If NewIndex <= 0 Then
						NewIndex = 1
					End If
					If mvarDefaultUnitIndex(i) > 0 Then mvarDefaultUnitIndex(i) = NewIndex
				Next 
			End If
		End If
		
		If Index > 0 Then
            FamilyIndex = GetUnitFamilyFromName(FamilyName)
            If FamilyIndex >= 0 Then
                NewIndex = GetUnitIndex(FamilyIndex, ParameterData.PreferredUnits(FamilyIndex))
                If NewIndex <= 0 Then
                    ' The preferred unit was removed, so it is replaced by this family's default
                    ' for the current unit system.
                    ParameterData.PreferredUnits(FamilyIndex) = DefaultUnits(ParameterData.UnitSystem)
                End If
            End If
        End If
	End Sub
	
	''' <summary>
	''' A negative UnitSystem sets both its absolute value and English (0). For example, -1 sets SI
	''' and English. An unknown name changes nothing.
	''' </summary>
	Friend Sub SetDefaultUnitType(ByRef DefaultUnit As String, ByRef UnitSystem As Integer)
		' In AED for Basic we need to save the preferred unit and then preset the dialogs default so that when they re-enter a param the default unit will be correct!
		
		Dim i As Integer
		
        If EXE_Mode Then
            On Error Resume Next
        End If
		
		For i = 1 To mvarNumUnits
			If mvarUnitType(i).Name = DefaultUnit Then
                mvarDefaultUnitIndex(Math.Abs(UnitSystem)) = i
				If UnitSystem < 0 Then mvarDefaultUnitIndex(0) = i
				Exit For
			End If
		Next 
		
	End Sub
	
	
	Private Sub Class_Initialize_Renamed()
		Dim i As Integer
		FamilyStatus = 0
		mvarNumUnits = 0
		mvarNewUnitTypeIndex = 0
		For i = 0 To 2
			mvarDefaultUnitIndex(i) = 0
		Next 
	End Sub
	Friend Sub New()
		MyBase.New()
		Class_Initialize_Renamed()
	End Sub


    Private Sub Class_Terminate_Renamed()
        Dim i As Integer
        If EXE_Mode Then
            On Error Resume Next
        End If

        For i = 1 To mvarNumUnits
            mvarUnitType(i) = Nothing
        Next i

    End Sub
	
	Friend Sub MakePreferredUnitAvailable(ByRef PreferredUnit As String)
		
		' This sub sets the status of PrefferedUnit to 1 if the unit exist but has a status of unit exists (-1)
		
		' This is useful when the Preferred Unit is one of the Original unit types - but a unit that was set to -1
		' Status when the file was created should always be made available to the user in future scenarios.
		
		Dim i As Integer
		
		For i = 1 To NumUnits
			' Goes through the UnitType property, so the index is bounds-checked. Only the first
			' match is changed.
			If UnitType(i).Name = PreferredUnit Then
				UnitType(i).Status = 1
				Exit For
			End If
		Next 
		
	End Sub
End Class
