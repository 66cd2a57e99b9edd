' Part of the CJctCommon class that routes per-type junction work to one internal type object
' chosen by a numeric code, and keeps the list of pipe tags connected to the junction.
' SetInteralToJctType selects mvarInternalType and can reset the pipe arrays to the size that type
' reports. AddPipe and ReversePipeTag then maintain mvarPipeNumber, where a tag's sign marks
' direction, alongside mvarPipeIndex. SetMDDefaults and SetMDParam call the per-type objects
' directly by code rather than through mvarInternalType. Message logging appends both to this
' junction's arrays and to event arrays shared by all junctions, and the constructor allocates
' arrays before applying the defaults.
Option Strict Off
Option Explicit On

Imports CommonCostFunctions
Partial Class CJctCommon
	
    ''' <summary>
    ''' Returns -1 when LocalJctType matches a known code and 0 otherwise, so the result can be used
    ''' as a VB truth value. When InitJctType is also true, the type object is initialized and the
    ''' pipe lists are rebuilt empty. For example, code 17 selects mvarPump, resets the pipe arrays
    ''' and then replaces DesignFactor with the pump design factor.
    ''' </summary>
    Public Function SetInteralToJctType(ByRef LocalJctType As Integer, ByRef InitJctType As Boolean) As Integer

        '---------------------------------------------------------------------------------
        'called for all types of junctions
        '---------------------------------------------------------------------------------

        If EXE_Mode Then On Error GoTo ErrSection
        Dim JctTypeFound As Integer
        JctTypeFound = -1

        ' Cleared first so that an unknown code leaves no stale type object from an earlier call.
        mvarInternalType = Nothing
        Select Case LocalJctType

            Case 5
                mvarInternalType = mvarAreaChange

            Case 1
                mvarInternalType = mvarBranch

            Case 10
                mvarInternalType = mvarCheckValve

            Case 9
                mvarInternalType = mvarControlValve

            Case 11
                mvarInternalType = mvarDeadEnd

            Case 6
                mvarInternalType = mvarElbow

            Case 3
                mvarInternalType = mvarFlowKnown

            Case 20
                mvarInternalType = mvarGenComp

            Case 15
                mvarInternalType = mvarHeatExch

            Case 12
                mvarInternalType = mvarOrifice

            Case 4
                mvarInternalType = mvarPressureKnown

            Case 17
                mvarInternalType = mvarPump

            Case 21
                mvarInternalType = mvarReliefValve

            Case 14
                mvarInternalType = mvarScreen

            Case 26
                mvarInternalType = mvarSeparator

            Case 16
                mvarInternalType = mvarSpray

            Case 2
                mvarInternalType = mvarTank

            Case 7
                mvarInternalType = mvarTeeWye

            Case 27
                mvarInternalType = mvarThreeWayValve

            Case 8
                mvarInternalType = mvarValve

            Case 13
                mvarInternalType = mvarVenturi

            ' An unrecognized code returns 0 and leaves mvarInternalType as Nothing, so later
            ' calls through it would fail.
            Case Else
                JctTypeFound = 0
        End Select

        Dim InitText As String
        Dim InitOption As Integer

        ' The Boolean converts to -1 when combined with the Integer, so the And is nonzero only
        ' when InitJctType is true and the code was found (-1 And -1 = -1, -1 And 0 = 0).
        If InitJctType And JctTypeFound Then

            JctType = LocalJctType
            ' mvarMaxNumPipes is passed here and then used to size both pipe arrays, so the two
            ' arrays must be rebuilt after this call and not before it.
            mvarInternalType.InitializeJctType(InitText, mvarMaxNumPipes, InitOption)

            'passes the version number at this time
            JctDataVersion = mvarInternalType.JctTypeVerNum

            ' ReDim without Preserve discards any pipes already connected. Slots 1 through
            ' mvarMaxNumPipes hold tags, and the count restarts at zero.
            ReDim mvarPipeNumber(0 To mvarMaxNumPipes)
            ReDim mvarPipeIndex(0 To mvarMaxNumPipes)
            mvarNumberOfPipes = 0

            If LocalJctType = 17 Then
                DesignFactor = ParameterData.DesignFactorPump
            End If

        End If

        SetInteralToJctType = JctTypeFound

ExitSection:
        Exit Function
' If an error is raised before the return value is assigned, the function returns its default of
' 0, which reads the same as an unknown type.
ErrSection:
        Resume ExitSection
    End Function
	
	''' <summary>
	''' Walks codes 1 to 29 in numeric order and passes the same default level-of-detail list to
	''' each per-type object once. Codes with no case, such as 18, 19, 22 to 25, 28 and 29, are
	''' skipped.
	''' </summary>
	Public Sub SetMDDefaults()
		
		'sets default values for the junction
		
		Dim DefaultLevelOfDetail(6) As Integer 'original default order
		Dim i, NumDefaultLOD As Integer, DefaultLOD As Integer
		
		If EXE_Mode Then On Error GoTo ErrHandler
		
		' Only entries 1 through 5 of the array are filled, and NumDefaultLOD tells the receivers
		' how many to read. Entries 0 and 6 stay 0.
		NumDefaultLOD = 5
		DefaultLevelOfDetail(1) = 2
		DefaultLevelOfDetail(2) = 9
		DefaultLevelOfDetail(3) = 5
		DefaultLevelOfDetail(4) = 6
		DefaultLevelOfDetail(5) = 3
		DefaultLOD = 0
		
		For i = 1 To 29
			
			Select Case i
				
				Case 5
					mvarAreaChange.SetMDDefaults(DefaultLevelOfDetail, NumDefaultLOD, DefaultLOD)
					
				Case 1
					mvarBranch.SetMDDefaults(DefaultLevelOfDetail, NumDefaultLOD, DefaultLOD)
					
				Case 10
					mvarCheckValve.SetMDDefaults(DefaultLevelOfDetail, NumDefaultLOD, DefaultLOD)
					
				Case 9
					mvarControlValve.SetMDDefaults(DefaultLevelOfDetail, NumDefaultLOD, DefaultLOD)
					
				Case 11
					mvarDeadEnd.SetMDDefaults(DefaultLevelOfDetail, NumDefaultLOD, DefaultLOD)
					
                Case 6
                    mvarElbow.SetMDDefaults(DefaultLevelOfDetail, NumDefaultLOD, DefaultLOD)

                Case 3
                    mvarFlowKnown.SetMDDefaults(DefaultLevelOfDetail, NumDefaultLOD, DefaultLOD)

                Case 20
                    mvarGenComp.SetMDDefaults(DefaultLevelOfDetail, NumDefaultLOD, DefaultLOD)

                Case 15
                    mvarHeatExch.SetMDDefaults(DefaultLevelOfDetail, NumDefaultLOD, DefaultLOD)

                Case 12
                    mvarOrifice.SetMDDefaults(DefaultLevelOfDetail, NumDefaultLOD, DefaultLOD)

                Case 4
                    mvarPressureKnown.SetMDDefaults(DefaultLevelOfDetail, NumDefaultLOD, DefaultLOD)

                Case 17
                    mvarPump.SetMDDefaults(DefaultLevelOfDetail, NumDefaultLOD, DefaultLOD)

                Case 21
                    mvarReliefValve.SetMDDefaults(DefaultLevelOfDetail, NumDefaultLOD, DefaultLOD)

                Case 14
                    mvarScreen.SetMDDefaults(DefaultLevelOfDetail, NumDefaultLOD, DefaultLOD)

                Case 26
                    mvarSeparator.SetMDDefaults(DefaultLevelOfDetail, NumDefaultLOD, DefaultLOD)

                Case 16
                    mvarSpray.SetMDDefaults(DefaultLevelOfDetail, NumDefaultLOD, DefaultLOD)

                Case 2
                    mvarTank.SetMDDefaults(DefaultLevelOfDetail, NumDefaultLOD, DefaultLOD)

                Case 7
                    mvarTeeWye.SetMDDefaults(DefaultLevelOfDetail, NumDefaultLOD, DefaultLOD)

                Case 27
                    mvarThreeWayValve.SetMDDefaults(DefaultLevelOfDetail, NumDefaultLOD, DefaultLOD)

                Case 8
                    mvarValve.SetMDDefaults(DefaultLevelOfDetail, NumDefaultLOD, DefaultLOD)

                Case 13
                    mvarVenturi.SetMDDefaults(DefaultLevelOfDetail, NumDefaultLOD, DefaultLOD)

            End Select

        Next

ExitHere:
		Exit Sub
        
ErrHandler:
		Resume ExitHere
	End Sub
	
	''' <summary>
	''' Forwards one parameter selection to the object for LocalJctType, which need not be the
	''' junction's current JctType. A code with no case does nothing.
	''' </summary>
	Public Sub SetMDParam(ByRef LocalJctType As Integer, ByRef Param As Integer, ByRef Selected As Boolean, Optional ByRef OrigFileAppNum As appNumbers = appNumbers.appNumberCurrent, Optional ByRef OrigFileVer As Single = 0)
		
		If EXE_Mode Then On Error GoTo ErrHandler
		
		Select Case LocalJctType
			
			Case 5
				mvarAreaChange.SetJctTypeMDParam(Param, Selected)
				
			Case 1
				mvarBranch.SetJctTypeMDParam(Param, Selected)
				
			Case 10
                mvarCheckValve.SetJctTypeMDParam(Param, Selected)

            Case 9
                mvarControlValve.SetJctTypeMDParam(Param, Selected)

            Case 11
                mvarDeadEnd.SetJctTypeMDParam(Param, Selected)

            Case 6
                mvarElbow.SetJctTypeMDParam(Param, Selected)

            Case 3
                mvarFlowKnown.SetJctTypeMDParam(Param, Selected)

            Case 20
                mvarGenComp.SetJctTypeMDParam(Param, Selected)

            Case 15
                mvarHeatExch.SetJctTypeMDParam(Param, Selected)

            Case 12
                mvarOrifice.SetJctTypeMDParam(Param, Selected)

            Case 4
                mvarPressureKnown.SetJctTypeMDParam(Param, Selected)

            Case 17
                mvarPump.SetJctTypeMDParam(Param, Selected)

            Case 21
                mvarReliefValve.SetJctTypeMDParam(Param, Selected)

            Case 14
                mvarScreen.SetJctTypeMDParam(Param, Selected)

            Case 16
                mvarSpray.SetJctTypeMDParam(Param, Selected)

            Case 26
                mvarSeparator.SetJctTypeMDParam(Param, Selected)

            Case 2
                mvarTank.SetJctTypeMDParam(Param, Selected)

            Case 7
                mvarTeeWye.SetJctTypeMDParam(Param, Selected)

            Case 27
                mvarThreeWayValve.SetJctTypeMDParam(Param, Selected)

            Case 8
                mvarValve.SetJctTypeMDParam(Param, Selected)

            Case 13
                mvarVenturi.SetJctTypeMDParam(Param, Selected)
		End Select
		
ExitHere:
		Exit Sub
        
ErrHandler:
		Resume ExitHere
	End Sub
	
	Public Sub UpdateRawDataRefs()
		
		'if data file name or another variable will not be changed at the
		'time an input file is changed because the raw name is tied to a file
		'that is not open then use this routine to update variables to the new values
		
		'used when project file loaded (also after another file is loaded for another project)
		
		If EXE_Mode Then On Error GoTo ErrHandler
		
		' Depends on mvarInternalType having been set by SetInteralToJctType. If it is Nothing,
		' the call raises an error, which is absorbed in EXE_Mode.
		mvarInternalType.UpdateRawDataRefs(RawDataFileName, Number)
		
ExitHere:
		Exit Sub
		
ErrHandler: 
		Resume ExitHere
	End Sub
	
	''' <summary>
	''' Returns True only when the tag is connected. The stored tag's sign is flipped, and a
	''' two-pipe junction is then reordered so the positive tag stays in slot 1. For example, tags
	''' (3, 7) with 3 reversed become (-3, 7) and are swapped to (7, -3). The defined state is then
	''' rechecked.
	''' </summary>
	Public Function ReversePipeTag(ByRef PipeTag As Integer) As Boolean
		
		'reverses the direction of flow of a link
		
		If EXE_Mode Then On Error GoTo ErrHandler
		
		Dim RtnVal As Boolean
		Dim i As Integer
		Dim WhichDefined As Boolean
		
		RtnVal = False
		
		i = PipeConnectedAt(PipeTag)
		' PipeConnectedAt returns 0 for a pipe that is not on this junction. That case returns
		' False and changes nothing.
		If i = 0 Then
			GoTo ExitHere
		Else
			mvarPipeNumber(i) = -mvarPipeNumber(i)
		End If
		
		RtnVal = True
		
		If mvarNumberOfPipes = 2 Then
			If mvarPipeNumber(1) < 0 And mvarPipeNumber(2) > 0 Then
				SwapIntegers(mvarPipeNumber(1), mvarPipeNumber(2))
				SwapIntegers(mvarPipeIndex(1), mvarPipeIndex(2))
			End If
		End If
		
		WhichDefined = False
		' The parentheses pass a copy of WhichDefined, so the call is made only for what it does
		' inside IsJctDefined.
		Call IsJctDefined((WhichDefined), True)
		
ExitHere: 
		ReversePipeTag = RtnVal
		Exit Function
		
ErrHandler: 
		RtnVal = False
		Resume ExitHere
	End Function
	
	''' <summary>
	''' Returns 0 on success, 1 when the pipe is already connected or the junction is full, 2 when a
	''' two-pipe junction would get two tags of the same sign, an error code from the pipe update,
	''' or FnctRtnError on an error. Non-forced adds keep tags sorted by absolute value, except for
	''' codes 7 and 27, which use fixed slots.
	''' </summary>
	Public Function AddPipe(ByRef PipeTag As Integer, ByRef UpdatePipeTags As Integer, Optional ByRef ForcePipeAdd As Boolean = False) As Integer
		Dim FnctVal As Integer
		
		Dim i, WhichMax, PipeIndex, UpdateErr, n, NewI As Integer
		Dim PipeAdded As Boolean
		Dim PipeIndexLocal As Integer
		
		Dim ValuesExist As Boolean
		
		
		'try adding a positive or a negative link
		
        'purpose: adds a pipe to this junction.
		'   ForcePipeAdd=True used only in loading a data file to read in link tags without applying
		'   restrictions
		
        'assumes: that a check has been made that the link_ to be added is not already connected to the junction
		'   it considers links connected to a source
		'the return value is 0 if successful, or 1 if the junction already has the maximum number of links
		
		If EXE_Mode Then On Error GoTo ErrHandler
		
		FnctVal = FnctRtnError
		PipeAdded = False
		UpdateErr = 0

		

        ' The forced path only appends the tag to mvarPipeNumber. It does not check the maximum,
        ' sort, fill mvarPipeIndex, shift type values or update the pipe. It returns 0, the
        ' function's default, and a tag of 0 clears the list before reading.
        If ForcePipeAdd Then
            If PipeTag = 0 Then
                'for reading in a data file
                mvarNumberOfPipes = 0
                ReDim mvarPipeNumber(0 To 0)
            Else
                mvarNumberOfPipes = mvarNumberOfPipes + 1
                ReDim Preserve mvarPipeNumber(0 To mvarNumberOfPipes)
                mvarPipeNumber(mvarNumberOfPipes) = PipeTag
            End If

            Exit Function
        End If
		
		' Codes 7 and 27 keep pipes in fixed slots that can hold 0 where a pipe was removed, so
		' all three slots are scanned. Other types keep the list packed, so only the filled count
		' is scanned.
		If JctType = 7 Or JctType = 27 Then
			WhichMax = 3
		Else
			WhichMax = mvarNumberOfPipes
		End If
		
		For i = 1 To WhichMax 'determine if the link is already connected to the junction
			' Absolute values are compared, so the same pipe in the opposite direction still
			' counts as already connected.
			If Math.Abs(mvarPipeNumber(i)) = Math.Abs(PipeTag) Then
				FnctVal = 1
                ' UpdatePipeTags is an Integer used as a truth value; any nonzero value asks for
                ' the pipe's junction tag to be refreshed. The pipe update's result then replaces
                ' the return value of 1.
                If UpdatePipeTags Then
                    PipeIndexLocal = PipeIndexFromTag(PipeTag)
                    If PipeIndexLocal > 0 Then
                        UpdateErr = PipeObj(PipeIndexLocal).UpdateJctTag(Math.Sign(PipeTag), mvarNumber, JctIndex, False)
                        FnctVal = UpdateErr
                    End If
                End If
                GoTo ExitHere
			End If
		Next 
		
		If mvarNumberOfPipes = mvarMaxNumPipes Then
			'too many links are connected
			FnctVal = 1
			GoTo ExitHere
		Else 'add the link to the list of links
			' A two-pipe junction needs one tag of each sign. With +4 already present, adding +9
			' returns 2, while adding -9 is accepted.
			If mvarMaxNumPipes = 2 And mvarNumberOfPipes = 1 Then
				If Math.Sign(mvarPipeNumber(1)) = Math.Sign(PipeTag) Then
					FnctVal = 2
					GoTo ExitHere
				End If
			End If
			
			' The first zero slot is reused, so a pipe keeps the position it was given.
			If JctType = 7 Or JctType = 27 Then 'put the link in an empty slot created when the link was removed
				For i = 1 To mvarMaxNumPipes
					If mvarPipeNumber(i) = 0 Then
						mvarPipeNumber(i) = PipeTag
                        mvarPipeIndex(i) = PipeIndexFromTag(PipeTag)
                        mvarNumberOfPipes = mvarNumberOfPipes + 1
						PipeAdded = True
						Exit For
					End If
				Next 
			Else
				' Shifts larger tags up one slot from the end until a smaller one is found, as in
				' an insertion sort. For example, with (2, -5, 9) and a new tag 6, 9 moves to slot
				' 4 and -5 stops the loop, so 6 goes into slot 3, giving (2, -5, 6, 9). If every
				' tag is larger, NewI stays 1. The earlier full check guarantees slot n + 1
				' exists.
				NewI = 1
				For n = mvarNumberOfPipes To 1 Step -1 'insert the pipe tag
					If Math.Abs(mvarPipeNumber(n)) > Math.Abs(PipeTag) Then
						mvarPipeNumber(n + 1) = mvarPipeNumber(n)
                        mvarPipeIndex(n + 1) = mvarPipeIndex(n)

                        ' Per-pipe values held by the type object move with their tags so they
                        ' stay at the same positions.
                        If mvarInternalType.JctHasPipeValues Then
                            mvarInternalType.ShiftPipeValues(n, (n + 1))
                        End If

                    ElseIf Math.Abs(mvarPipeNumber(n)) < Math.Abs(PipeTag) Then
                        NewI = n + 1
                        Exit For
                    End If
                Next 

                mvarPipeNumber(NewI) = PipeTag
                mvarPipeIndex(NewI) = PipeIndexFromTag(PipeTag)

                If mvarInternalType.JctHasPipeValues Then
                    ' Slot 0 is passed as the source for the position NewI that the loop has just
                    ' opened.
                    mvarInternalType.ShiftPipeValues(0, NewI)
                End If

                mvarNumberOfPipes = mvarNumberOfPipes + 1
				' The same ordering rule as in ReversePipeTag is applied here: the positive tag
				' goes first. If both tags have the same sign, the event is only written to the
				' log.
				If mvarMaxNumPipes = 2 And mvarNumberOfPipes = 2 Then
					If mvarPipeNumber(1) < 0 And mvarPipeNumber(2) > 0 Then
						SwapIntegers(mvarPipeNumber(1), mvarPipeNumber(2))
                        SwapIntegers(mvarPipeIndex(1), mvarPipeIndex(2))
                    ElseIf Math.Sign(mvarPipeNumber(1)) = Math.Sign(mvarPipeNumber(2)) Then
                        WriteLog()
					End If
				End If
				
				PipeAdded = True
				
			End If
		End If
		
		' A newly added pipe is told about this junction, and any error code it returns becomes
		' the function's result.
		If PipeAdded And UpdatePipeTags Then
            PipeIndexLocal = PipeIndexFromTag(PipeTag)
            If PipeIndexLocal > 0 Then
                UpdateErr = PipeObj(PipeIndexLocal).UpdateJctTag(Math.Sign(PipeTag), mvarNumber, JctIndex, False)
            End If
		End If

		FnctVal = UpdateErr
		
ExitHere:
		AddPipe = FnctVal
		Exit Function
		
ErrHandler:
		FnctVal = FnctRtnError
		Resume ExitHere
	End Function
	
	''' <summary>
	''' Appends the text as a string at the next index, growing the array by one. Slot 0 is never
	''' filled.
	''' </summary>
	Public Function AddStringToErrorArray(ByRef NewErrorString As Object) As String
		
		mvarNumErrorArray = mvarNumErrorArray + 1
		ReDim Preserve mvarErrorArray(0 To mvarNumErrorArray)
		mvarErrorArray(mvarNumErrorArray) = CStr(NewErrorString)
		
	End Function
	
	''' <summary>
	''' Stores up to OutputData.MaxMesagesPerJct messages per junction, or any number when that
	''' limit is -1, and copies each one into the shared event arrays with the junction number and
	''' time. When the count equals the limit, one localized notice is added instead, bringing the
	''' count to limit + 1. After that, both branches are false and further messages are dropped.
	''' For example, with a limit of 3, messages 1 to 3 are stored, the 4th call stores the notice
	''' and the 5th is ignored.
	''' </summary>
	Public Sub AddTransientMessage(ByRef NewMessage As String, ByRef CurrentTime As Single)

        ' Empty or null messages neither count toward the limit nor reach the shared arrays.
        If String.IsNullOrEmpty(NewMessage) Then Exit Sub

        If NumTransientMessages < OutputData.MaxMesagesPerJct Or OutputData.MaxMesagesPerJct = -1 Then

            NumTransientMessages = NumTransientMessages + 1
            ReDim Preserve mvarTransientMessages(0 To NumTransientMessages)

            'added time
            ReDim Preserve mvarTransientMessageTime(0 To NumTransientMessages)

            mvarTransientMessages(NumTransientMessages) = NewMessage
            mvarTransientMessageTime(NumTransientMessages) = CurrentTime

            'for debug control info
            NumEventMessagesAllJcts = NumEventMessagesAllJcts + 1

            ' These three shared arrays grow together under one counter shared by all junctions,
            ' so a given index refers to the same event in each.
            ReDim Preserve EventMessagesByTime(0 To NumEventMessagesAllJcts)
            ReDim Preserve EventJctNumberByTime(0 To NumEventMessagesAllJcts)
            ReDim Preserve EventMessagesActualTime(0 To NumEventMessagesAllJcts)


            EventMessagesByTime(NumEventMessagesAllJcts) = NewMessage
            EventJctNumberByTime(NumEventMessagesAllJcts) = Me.Number
            EventMessagesActualTime(NumEventMessagesAllJcts) = CurrentTime

        ElseIf NumTransientMessages = OutputData.MaxMesagesPerJct Then

            NumTransientMessages = NumTransientMessages + 1
            ReDim Preserve mvarTransientMessages(0 To NumTransientMessages)

            'added time
            ReDim Preserve mvarTransientMessageTime(0 To NumTransientMessages)



            ' The placeholders in the lookup text are filled from the junction type text, the
            ' number and name, and the time formatted to 4 decimals.
            mvarTransientMessages(NumTransientMessages) = LanguageObj.GetLangString(LangGroupEnum.langgroupEVENT_MESSAGES, "xxxx Junction yyyy  - messages have exceeded maximum - additional messages will not be shown at/after Time: zzzz seconds", _
                                                                    JunctionTypeText(Me.JctType), NumberAndName(False, 1, True), FormatNumber(ToSTR(CurrentTime), 4), "")
            mvarTransientMessageTime(NumTransientMessages) = CurrentTime

            NumEventMessagesAllJcts = NumEventMessagesAllJcts + 1

            ReDim Preserve EventMessagesByTime(0 To NumEventMessagesAllJcts)
            ReDim Preserve EventJctNumberByTime(0 To NumEventMessagesAllJcts)
            ReDim Preserve EventMessagesActualTime(0 To NumEventMessagesAllJcts)


            EventMessagesByTime(NumEventMessagesAllJcts) = LanguageObj.GetLangString(LangGroupEnum.langgroupEVENT_MESSAGES, "xxxx Junction yyyy  - messages have exceeded maximum - additional messages will not be shown at/after Time: zzzz seconds", _
                                    JunctionTypeText(Me.JctType), NumberAndName(False, 1, True), FormatNumber(ToSTR(CurrentTime), 4), "")
            EventJctNumberByTime(NumEventMessagesAllJcts) = Me.Number
            EventMessagesActualTime(NumEventMessagesAllJcts) = CurrentTime

        End If

	End Sub
	
	''' <summary>
	''' The getter returns mvarSeparator, or Nothing when it is not set. The setter ignores the
	''' value it is given.
	''' </summary>
	Property JSeparator() As CJctSeparator
		Get
			If Not mvarSeparator Is Nothing Then
				JSeparator = mvarSeparator
			End If
		End Get
		Set(ByVal Value As CJctSeparator)
		End Set
	End Property

    ''' <summary>
    ''' Sets the starting values for a new junction. An error in EXE_Mode jumps to the end and skips
    ''' the remaining defaults, so any later values stay unset.
    ''' </summary>
    Private Sub Class_Initialize_Renamed()


        If EXE_Mode Then On Error GoTo ErrHandler

        JctType = 0

        JctDataAppNum = GetAppNumber("") 'the application version used to save the junction data

        JctDataVersion = -1 'data version of the junction
        mvarJctIndex = 0
        ThisIsATempObj = False
        mvarNumberOfPipes = 0 'number of pipes connected to this junction
        mvarImageSize = -1
        'when loading or reading in data not yet placed in GO
        IconIndex = -1
        Defined = False 'this will be considered defined when it is constructed
        SecondElevationUsed = 0

        ' The parameter elevation and its units are used only when those units exist and an
        ' elevation was specified. Otherwise the elevation is 0 with units "None".
        If UnitsExist(ParameterData.DefaultElevationUnits) And ParameterData.ElevationSpecified = 1 Then
            Elevation = ParameterData.DefaultElevation
            ElevationOut = ParameterData.DefaultElevation
            ElevationUnits = ParameterData.DefaultElevationUnits
        Else
            Elevation = 0
            ElevationOut = 0
            ElevationUnits = "None"
        End If
        ElevationOut = 0
        'initial xyz coordinates of the icon
        ActualXYZUnits = "None"
        Locked = False
        DesignFactor = ParameterData.DesignFactorJct
        InitialPressureType = ParameterData.PressureType
        InitialPressureUnits = "None"
        InitialTemperatureUnits = "None"
        NumInitialConcentrations = 0
        CurveRefDensitySolver = -1
        CustomName = "None" 'name of the custom presentation - used only if a custom appearance is selected
        IconRotation = -1

        RawDataFileName = "None"
        SystemCurveIsFixedFlow = False
        SystemCurvePipeIndexWithFlow = 0


        VRLabelX = -999999
        VRLabelY = -999999

        ModelStatus = 0
        mvarSpecialCondition = -1
        JctClosedBy = ""

        WorkspaceID = 1
        ShowNameNum = WorkspacePref.ShowNameNum
        ShowOnWorkspace = 5 'combination of workspace & virtual reality - don't show on either to start with
        ShowInModelData = -1 'true by default - show in model data
        ShowInOutput = -1 'true by default - show in output data
        SetShowOnVRDefault()

        mvarNotes = ""

        JctEqnNumber = 0

        'default label location
        WSLabelDefaultLocation = True

        'add the keyword for all so that when the jct is added to a workspace,
        'default costs will automatically be created
        AddCostDB("%ALL%", False)

        '................................................................................
        '
        ' number of entries in the mvarCostMultType array
        '................................................................................

        mvarNumCostMults = 3

        mvarCostMultUnits = ParameterData.PreferredUnits(22) 'dimensionless units

        'set the size of the arrays so they have the array values through the last non zero length subscript

        ReDim mvarCostMultType(0 To mvarNumCostMults)
        ' Both arrays run from 0 to mvarNumCostMults, and slots 1 to 3 pair a cost type with its
        ' multiplier.
        ReDim mvarCostMultValue(0 To mvarNumCostMults)


        mvarCostMultType(1) = optobjCostTypeEnum.optobjCostTypeMaterial 'A material cost multiplier 	 (1.0)
        mvarCostMultType(2) = optobjCostTypeEnum.optobjCostTypeInstallation 'An installation cost multiplier 	(1.0)
        mvarCostMultType(3) = optobjCostTypeEnum.optobjCostTypeMaintenance 'A maintenance cost multiplier

        ' The same neutral multiplier is stored in whichever unit is preferred: 100 when the unit
        ' is "Percent", otherwise 1.
        If mvarCostMultUnits = "Percent" Then

            mvarCostMultValue(1) = 100
            mvarCostMultValue(2) = 100
            mvarCostMultValue(3) = 100
        Else

            mvarCostMultValue(1) = 1
            mvarCostMultValue(2) = 1
            mvarCostMultValue(3) = 1
        End If

        mvarNumMaxCostGps = 0


        '................................................................................
        '
        ' service time
        '................................................................................

        NumService = 2 '2 = one value in single array, 3 = two values in two arrays

        ServiceUnits = ParameterData.PreferredUnits(35)

        ServiceStart = -9999
        ServiceEnd = -9999

        mvarNumCostTypeAmounts = 0

        mvarMaxNumConstParams = 0

        mvarNumCostItems = 0

        NumDesignAlerts = 0

        CostNeeded = False

        CostDataAvailable = False
        'reinitialize the type defined in cmain
        KbaseComponentType = -1

        IsKBaseJct = False

        FluidIndex = 1
        FluidGroup = 0
        FluidPipeIndex = 0

ExitHere:
        Exit Sub

ErrHandler:

        GoTo ExitHere

    End Sub

    ''' <summary>
    ''' Arrays are allocated before the defaults are applied. A VB bound such as New Double(4) gives
    ''' five elements, indices 0 to 4, and String(101) gives 102.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        mGoJunction = New AFTDiagramJunction()
        WSLabelColor = Color.Empty
        WSLabelFontItalic = -1
        WSLabelFontBold = -1
        WSLabelFontSize = -1
        WSLabelFontname = ""
        X1_Pressure = New Double(4) {}
        X2_Pressure = New Double(4) {}
        X3_Pressure = New Double(4) {}
        X1_Flow = New Double(4) {}
        X2_Flow = New Double(4) {}
        X3_Flow = New Double(4) {}
        mvarRepeatTransient = New Integer(1) {}
        mvarEventParameter = New Integer(1) {}
        mvarEventOperator = New Integer(1) {}
        mvarEventValueSolver = New Single(1) {}
        mvarEventFirstLocation = New Integer(1) {}
        mvarEventFirstObject = New Integer(1) {}
        mvarEventSecondLocation = New Integer(1) {}
        mvarEventSecondObject = New Integer(1) {}
        mvarEventFirstObjectIndex = New Integer(1) {}
        mvarEventSecondObjectIndex = New Integer(1) {}
        mvarDataOrigin = New String(101) {}
        mvarDataOriginDisplay = New String(101) {}

        ' Outside EXE_Mode, the initializer has no On Error handler. Any exception is logged here
        ' and not rethrown, so the object can be left partly initialized.
        Try
            Me.Class_Initialize_Renamed()
        Catch ex As Exception
            CommonFiles.WriteLog(ex)
        End Try

    End Sub

End Class
