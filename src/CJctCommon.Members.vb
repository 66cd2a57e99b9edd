Option Strict Off
Option Explicit On

Partial Class CJctCommon

    ' Model data parameters of each junction type saved by MakeTempMDSettings, keyed by type number.
    Private mvarMDStore As Dictionary(Of Integer, Integer())

    ''' <summary>
    ''' Makes this junction one of the given type: drops the type object it held, creates a new one
    ''' for LocalJctType and lets SetInteralToJctType initialize it (name, pipe lists, version).
    ''' </summary>
    Public Sub InitializeJctType(ByVal LocalJctType As Integer)
        If EXE_Mode Then On Error Resume Next
        ReleaseInternalType()
        Select Case LocalJctType
            Case 5
                mvarAreaChange = New CJctAreaChange
            Case 1
                mvarBranch = New CJctBranch
            Case 10
                mvarCheckValve = New CJctCheckValve
            Case 9
                mvarControlValve = New CJctControlValve
            Case 11
                mvarDeadEnd = New CJctDeadEnd
            Case 6
                mvarElbow = New CJctElbow
            Case 3
                mvarFlowKnown = New CJctFlowKnown
            Case 20
                mvarGenComp = New CJctGenComp
            Case 15
                mvarHeatExch = New CJctHeatExch
            Case 12
                mvarOrifice = New CJctOrifice
            Case 4
                mvarPressureKnown = New CJctPressureKnown
            Case 17
                mvarPump = New CJctPump
            Case 21
                mvarReliefValve = New CJctReliefValve
            Case 14
                mvarScreen = New CJctScreen
            Case 26
                mvarSeparator = New CJctSeparator
            Case 16
                mvarSpray = New CJctSpray
            Case 2
                mvarTank = New CJctTank
            Case 7
                mvarTeeWye = New CJctTeeWye
            Case 27
                mvarThreeWayValve = New CJctThreeWayValve
            Case 8
                mvarValve = New CJctValve
            Case 13
                mvarVenturi = New CJctVenturi
        End Select
        SetInteralToJctType(LocalJctType, True)
    End Sub

    ''' <summary>The type object for a junction type number, Nothing for an unknown type.</summary>
    Private Function JctTypeObjFor(ByVal LocalJctType As Integer) As Object
        Select Case LocalJctType
            Case 5 : Return mvarAreaChange
            Case 1 : Return mvarBranch
            Case 10 : Return mvarCheckValve
            Case 9 : Return mvarControlValve
            Case 11 : Return mvarDeadEnd
            Case 6 : Return mvarElbow
            Case 3 : Return mvarFlowKnown
            Case 20 : Return mvarGenComp
            Case 15 : Return mvarHeatExch
            Case 12 : Return mvarOrifice
            Case 4 : Return mvarPressureKnown
            Case 17 : Return mvarPump
            Case 21 : Return mvarReliefValve
            Case 14 : Return mvarScreen
            Case 26 : Return mvarSeparator
            Case 16 : Return mvarSpray
            Case 2 : Return mvarTank
            Case 7 : Return mvarTeeWye
            Case 27 : Return mvarThreeWayValve
            Case 8 : Return mvarValve
            Case 13 : Return mvarVenturi
        End Select
        Return Nothing
    End Function

    ''' <summary>Empties the list of (energy) cost databases the junction uses.</summary>
    Public Sub ClearAllCostDBs(Optional ByRef IsEnergyCost As Boolean = False)
        If IsEnergyCost Then
            mvarNumEnergyCostDBsUsed = 0
            mvarEnergyCostDBDesc = Nothing
        Else
            mvarNumCostDBsUsed = 0
            mvarCostDBDesc = Nothing
        End If
    End Sub

    Public Sub SetCostMult(ByRef CostMultType As optobjCostTypeEnum, ByRef CostMultValue As Single)
        Dim J As Integer
        ' Updates the first entry of that type; an unknown type is ignored.
        For J = 1 To mvarNumCostMults
            If mvarCostMultType(J) = CostMultType Then
                mvarCostMultValue(J) = CostMultValue
                Exit For
            End If
        Next J
    End Sub

    ''' <summary>Records the scenario the value in the given data slot comes from.</summary>
    Public Sub SetDataOrigin(ByRef SlotNumber As Integer, ByRef ScenarioName As String)
        If mvarDataOrigin Is Nothing Then Exit Sub
        If SlotNumber >= 0 And SlotNumber <= UBound(mvarDataOrigin) Then
            mvarDataOrigin(SlotNumber) = ScenarioName
        End If
    End Sub

    Public Sub RemoveAllCostItems()
        mvarNumCostItems = 0
        ReDim mvarCostItem(0)
    End Sub

    Public Sub SetupInitialSolverData(ByRef SolverType As analysisTypeEnum, Optional ByRef ClearMessagesFlag As Boolean = True)
        If EXE_Mode Then On Error Resume Next
        If ClearMessagesFlag Then ClearTransientMessages()
        If Not mvarInternalType Is Nothing Then mvarInternalType.SetupInitialSolverData(SolverType)
    End Sub

    Public Function GetMDParameterValue(ByVal ModelDataID As Integer, ByVal LocalJctType As Integer) As Object
        If EXE_Mode Then On Error Resume Next
        Dim TypeObj As Object = JctTypeObjFor(LocalJctType)
        If TypeObj Is Nothing Then Return Nothing
        Return TypeObj.GetMDParameterValue(Me, ModelDataID)
    End Function

    ''' <summary>Unselects every model data parameter of the junction type.</summary>
    Public Sub ClearAllMDParams(ByRef LocalJctType As Integer)
        If EXE_Mode Then On Error Resume Next
        Dim TypeObj As Object = JctTypeObjFor(LocalJctType)
        If TypeObj Is Nothing Then Exit Sub
        Do While TypeObj.NumMDParams > 0
            SetMDParam(LocalJctType, TypeObj.MDParam(TypeObj.NumMDParams), False)
        Loop
    End Sub

    ''' <summary>
    ''' Saves the selected model data parameters of the junction type (0: of every type) so that
    ''' ResetMDToTempSettings can bring them back, e.g. when a preferences dialog is cancelled.
    ''' </summary>
    Public Sub MakeTempMDSettings(ByRef LocalJctType As Integer)
        If EXE_Mode Then On Error Resume Next
        Dim i, t As Integer
        Dim TypeObj As Object
        Dim Params() As Integer
        mvarMDStore = New Dictionary(Of Integer, Integer())
        For t = 1 To 29
            If LocalJctType = 0 Or LocalJctType = t Then
                TypeObj = JctTypeObjFor(t)
                If Not TypeObj Is Nothing Then
                    ReDim Params(TypeObj.NumMDParams)
                    For i = 1 To TypeObj.NumMDParams
                        Params(i) = TypeObj.MDParam(i)
                    Next i
                    mvarMDStore(t) = Params
                End If
            End If
        Next t
    End Sub

    ''' <summary>
    ''' Restores the model data parameters saved by MakeTempMDSettings for the junction type (0:
    ''' every saved type). ClearTempOnly drops the saved settings and leaves the current ones.
    ''' </summary>
    Public Sub ResetMDToTempSettings(ByRef LocalJctType As Integer, Optional ByRef ClearTempOnly As Boolean = False)
        If EXE_Mode Then On Error Resume Next
        Dim i As Integer
        If ClearTempOnly Then
            mvarMDStore = Nothing
        ElseIf Not mvarMDStore Is Nothing Then
            For Each t As Integer In mvarMDStore.Keys
                If LocalJctType = 0 Or LocalJctType = t Then
                    ClearAllMDParams(t)
                    Dim Params() As Integer = mvarMDStore(t)
                    For i = 1 To UBound(Params)
                        SetMDParam(t, Params(i), True)
                    Next i
                End If
            Next t
        End If
    End Sub

End Class
