' Translates between stored or spreadsheet text and the program's numeric codes for network
' objects. It maps junction type codes to display names and back, and pulls an object's tag and
' name out of its stored data string. It chooses preferred flow and pressure units from the type
' selectors, and decodes spreadsheet labels into change codes and pipe parameter identifiers.
' Option Compare Text makes every = and Select Case string comparison here case-insensitive, so
' labels and names match regardless of letter case.
Option Compare Text
Option Strict Off
Option Explicit On
Imports System.Runtime.InteropServices
Imports Northwoods.Go
Partial Module COMPDATA
#Region "Data Read Routines"

#Region "Object Read Functions"
    ''' <summary>
    ''' Finds a type name by trying codes 1 to 29 in turn through JunctionTypeText, which has 29
    ''' cases. A code outside that range is never found. An unmatched name returns 0.
    ''' </summary>
    Friend Function GetJctTypeFromName(ByRef JctTypeName As String) As Integer
        ' Errors are suppressed only in EXE_Mode; otherwise they reach the caller.
        If EXE_Mode Then On Error Resume Next

        Dim I As Integer
        For I = 1 To 29
            If JctTypeName = JunctionTypeText(I) Then
                GetJctTypeFromName = I
                Exit Function
            End If
        Next I
        GetJctTypeFromName = 0
    End Function

    ''' <summary>
    ''' Reads the tag field out of an object's data string through GetStringData. Which field is
    ''' read depends on whether the string starts with "DELETED" and whether the object is a branch.
    ''' </summary>
    Friend Function GetObjTag(ByRef ObjType As Integer, ByRef DataString As String) As Integer
        If EXE_Mode Then On Error Resume Next
        Dim Bookmark As Integer
        Dim Temp As String
        Dim TempStart As Integer = 0
        Dim KeepWord As Boolean = True

        ' Get the Network Object ID and Name
        Dim index As Integer = 1
        If DataString.StartsWith("DELETED") Then
            index = 9 ' If the data has already been deleted, then the tag is on the first line
        Else
            index = 1 ' Otherwise it is on the second line
        End If

        GetStringData(DataString, index, TempStart, Temp, Bookmark)
        ' Branch data has an extra leading field, so a second read is needed. Temp then holds the
        ' next field rather than the first.
        If ObjType = BranchObj Then GetStringData(DataString, index, TempStart, Temp, Bookmark)

        ' CInteger converts whatever text the last read left in Temp.
        GetObjTag = CInteger(Temp)
    End Function

    ''' <summary>
    ''' Reaches the name by calling GetStringData repeatedly until it has passed the fields before
    ''' the name. A non-branch object takes two reads, a deleted branch three, and a live branch
    ''' five; the name is the last field read.
    ''' </summary>
    Friend Function GetObjName(ByRef ObjType As Integer, ByRef DataString As String) As String
        If EXE_Mode Then On Error Resume Next
        Dim Bookmark As Integer
        Dim TempString As String = ""
        Dim TempStart As Integer = 0
        Dim KeepWord As Boolean = True
        ' Needed because a deleted branch skips the two reads that a live branch makes before the
        ' name.
        Dim Deleted As Boolean

        ' Get the Network Object ID and Name
        Dim index As Integer = 1
        If DataString.StartsWith("DELETED") Then
            index = 9 ' If the data has already been deleted, then the tag is on the first line
            Deleted = True
        Else
            index = 1 ' Otherwise it is on the second line
            Deleted = False
        End If
        GetStringData(DataString, index, TempStart, TempString, Bookmark)
        If ObjType = BranchObj Then GetStringData(DataString, index, TempStart, TempString, Bookmark) ' Go to second line if Branch

        ' And here is not short-circuiting, but both operands are plain Boolean tests, so that has
        ' no effect.
        If ObjType = BranchObj And Not Deleted Then
            GetStringData(DataString, index, TempStart, TempString, Bookmark)
            GetStringData(DataString, index, TempStart, TempString, Bookmark)

        End If
        GetStringData(DataString, index, TempStart, TempString, Bookmark) ' This is the object name
        ' Trim removes padding around the stored name.
        Return TempString.Trim
    End Function
#End Region
    ''' <summary>
    ''' Maps the flow type selector to an entry of ParameterData.PreferredUnits: 0 gives entry 4, 1
    ''' gives entry 5 and 2 gives entry 3. Type 3 gives the literal "None". Any other value matches
    ''' no case, so the result is left as Nothing.
    ''' </summary>
    Friend Function GetPreferredFlowUnits(ByRef LocalFlowType As Integer) As String
        Select Case LocalFlowType
            Case 0 ' Mass rate
                GetPreferredFlowUnits = ParameterData.PreferredUnits(4).Trim
            Case 1 ' Volume rate
                GetPreferredFlowUnits = ParameterData.PreferredUnits(5).Trim
            Case 2
                GetPreferredFlowUnits = ParameterData.PreferredUnits(3).Trim
            Case 3
                GetPreferredFlowUnits = "None"
        End Select
    End Function

    ''' <summary>
    ''' Absolute pressure (type 0) uses units entry 0. Differential pressure (type 1) uses entry 11
    ''' when Differential is set and entry 6 when it is not. Other types match no case and return
    ''' Nothing.
    ''' </summary>
    Friend Function GetPreferredPressureUnits(ByRef LocalPressureType As Integer, Optional ByRef Differential As Boolean = False) As String
        Select Case LocalPressureType
            Case 0 ' Absolute
                GetPreferredPressureUnits = ParameterData.PreferredUnits(0).Trim
            Case 1 ' Differential
                If Differential Then
                    GetPreferredPressureUnits = ParameterData.PreferredUnits(11).Trim
                Else
                    GetPreferredPressureUnits = ParameterData.PreferredUnits(6).Trim
                End If

        End Select
    End Function
#End Region

#Region "ASCII Export Procedures"
    ''' <summary>
    ''' Gives the display text for a junction type constant, and GetJctTypeFromName uses it for the
    ''' reverse lookup. An unknown code returns Nothing, which cannot equal a non-empty name there.
    ''' </summary>
    Friend Function JunctionTypeText(ByVal JctType As Integer) As String
        If EXE_Mode Then On Error Resume Next

        Select Case JctType
            Case AreaChangeJct : JunctionTypeText = "Area Change"
            Case BranchJct : JunctionTypeText = "Branch"
            Case CheckValveJct : JunctionTypeText = "Check Valve"
            Case ControlValveJct : JunctionTypeText = "Control Valve"
            Case DeadEndJct : JunctionTypeText = "Dead End"
            Case BendJct : JunctionTypeText = "Bend"
            Case AssignedFlowJct : JunctionTypeText = "Assigned Flow"
            Case GasAccumulatorJct : JunctionTypeText = "Gas Accumulator"
            Case GeneralComponentJct : JunctionTypeText = "General Component"
            Case LiquidAccumulatorJct : JunctionTypeText = "Liquid Accumulator"
            Case HeatExchangerJct : JunctionTypeText = "Heat Exchanger"
            Case JetPumpJct : JunctionTypeText = "Jet Pump"
            Case ReliefValveJct : JunctionTypeText = "Relief Valve"
            Case OrificeJct : JunctionTypeText = "Orifice"
            Case AssignedPressureJct : JunctionTypeText = "Assigned Pressure"
            ' The display text for PumpJct is "Compressor/Fan", so that is the name
            ' GetJctTypeFromName must be given for this code.
            Case PumpJct : JunctionTypeText = "Compressor/Fan"
            Case TankJct : JunctionTypeText = "Tank"
            Case ScreenJct : JunctionTypeText = "Screen"
            Case SprayDischargeJct : JunctionTypeText = "Spray Discharge"
            Case SurgeTankJct : JunctionTypeText = "Surge Tank"
            Case TeeWyeJct : JunctionTypeText = "Tee or Wye"
            Case ThreeWayValveJct : JunctionTypeText = "Three Way Valve"
            Case VacuumBreakerJct : JunctionTypeText = "Vacuum Breaker Valve"
            Case ValveJct : JunctionTypeText = "Valve"
            Case VenturiJct : JunctionTypeText = "Venturi"
            Case VolumeBalanceJct : JunctionTypeText = "Volume Balance"
            Case SeparatorJct : JunctionTypeText = "Separator"
            Case WeirJct : JunctionTypeText = "Weir"
            Case TurbineJct : JunctionTypeText = "Turbine"
        End Select
    End Function
#End Region

#Region "EXCEL FUNCTIONS"
    ''' <summary>
    ''' Decodes the change-type label for a parameter class: 1 for the real-valued set, 2 for the
    ''' integer set and 3 for the string set. The same label "Set equal to value" yields a different
    ''' code in each class. For example, class 2 with "Set equal to value" returns chngSetIntegerTo.
    ''' </summary>
    Private Function GetExcelChangeCodeFromText(ByVal ParamChangeType As Integer, ByVal LocalString As String, ByRef ErrorFlag As ChangeObjErrorEnum) As ChangeCodeEnum
        Select Case ParamChangeType
            ' Only this class accepts a percent change.
            Case 1
                Select Case LocalString
                    Case "Set equal to value"
                        Return ChangeCodeEnum.chngSetEqualTo
                    Case "Change by value (+/-)"
                        Return ChangeCodeEnum.chngAddValue
                    Case "Change by percent (+/-)"
                        Return ChangeCodeEnum.chngAddValuePct
                    Case Else
                        ' On failure the function returns 0 and sets ErrorFlag. On success
                        ' ErrorFlag is never written, so the caller must clear it beforehand to
                        ' tell the two apart.
                        ErrorFlag = ChangeObjErrorEnum.chngerrChangeTypeInvalid
                        Return 0
                End Select
            ' Class 2 has no percent option, so "Change by percent (+/-)" falls to Case Else here.
            Case 2
                Select Case LocalString
                    Case "Set equal to value"
                        Return ChangeCodeEnum.chngSetIntegerTo
                    Case "Change by value (+/-)"
                        Return ChangeCodeEnum.chngAddIntegerValue
                    Case Else
                        ErrorFlag = ChangeObjErrorEnum.chngerrChangeTypeInvalid
                        Return 0
                End Select
            ' Class 3 adds list operations in place of numeric changes.
            Case 3
                Select Case LocalString
                    Case "Set equal to value"
                        Return ChangeCodeEnum.chngSetStringTo
                    Case "Add string to list"
                        Return ChangeCodeEnum.chngAddString
                    Case "Delete string from list"
                        Return ChangeCodeEnum.chngDeleteString
                    Case Else
                        ErrorFlag = ChangeObjErrorEnum.chngerrChangeTypeInvalid
                        Return 0
                End Select
            ' Any class other than 1 to 3 is rejected without looking at the label.
            Case Else
                ErrorFlag = ChangeObjErrorEnum.chngerrChangeTypeInvalid
                Return 0
        End Select

    End Function

    ''' <summary>
    ''' Maps a spreadsheet label to a pipe parameter identifier by exact text, apart from letter
    ''' case. Unknown labels set chngerrInvalidParamID and return 0, and ErrorFlag is left unchanged
    ''' when a label matches.
    ''' </summary>
    Private Function GetExcelParamForPipe(ByVal LocalString As String, ByRef ErrorFlag As ChangeObjErrorEnum) As ChangeParamsEnum
        Select Case LocalString
            Case "Design Factor - Additional Losses"
                Return ChangeParamsEnum.prmPipeDesignFctAddLoss
            Case "Design Factor - Friction"
                Return ChangeParamsEnum.prmPipeDesignFct
            Case "Design Factor - Heat Transfer"
                Return ChangeParamsEnum.prmPipeDesignFctHT
            Case "Duct Height (for rectangular ducts)"
                Return ChangeParamsEnum.prmPipeDuctHeight
            Case "Duct Width (for rectangular ducts)"
                Return ChangeParamsEnum.prmPipeDuctWidth
            ' "Fixed K Loss" and "Specified Loss (fixed K value)" both resolve to
            ' prmPipeSpecifiedLoss, so either label changes the same value.
            Case "Fixed K Loss"
                Return ChangeParamsEnum.prmPipeSpecifiedLoss
            Case "Flow Area (for non-circular pipes)"
                Return ChangeParamsEnum.prmPipeFlowArea
            Case "Initial Guess Flowrate"
                Return ChangeParamsEnum.prmPipeInitialGuessFlowrate
            Case "Inner Diameter (for unspecified, cylindrical pipes)"
                Return ChangeParamsEnum.prmPipeID
            Case "Length"
                Return ChangeParamsEnum.prmPipeLength
            Case "Nominal Size Increment"
                Return ChangeParamsEnum.prmPipeNominalSizeInc
            ' Both wordings of the label are accepted and give the same identifier, as they also
            ' do for the nominal type set below.
            Case "Nominal Size Set (must match text in Spec Window)", "Nominal Size Set (must match text in Pipe Property Window)"
                Return ChangeParamsEnum.prmPipeNominalSizeSet
            Case "Nominal Type Set (must match text in Spec Window)", "Nominal Type Set (must match text in Pipe Property Window)"
                Return ChangeParamsEnum.prmPipeNominalTypeSet
            Case "Pipe Name"
                Return ChangeParamsEnum.prmPipeName
            Case "Roughness Value (for unspecified friction models)"
                Return ChangeParamsEnum.prmPipeRoughnessValue
            Case "Scaling Factor"
                Return ChangeParamsEnum.prmPipeScaleFactor
            Case "Sizing/Cost Setting"
                Return ChangeParamsEnum.prmPipeOptLevel
            Case "Special Condition"
                Return ChangeParamsEnum.prmPipeSpecialCond
            Case "Specified Loss (fixed K value)"
                Return ChangeParamsEnum.prmPipeSpecifiedLoss
            Case "Wetted Perimeter (non-circular pipes)"
                Return ChangeParamsEnum.prmPipeWetPerim
            ' The label states that this value also covers trace flux; the code maps it to
            ' prmPipeHeatFlux alone.
            Case "Heat Flux (also includes trace flux)"
                Return ChangeParamsEnum.prmPipeHeatFlux
            Case "Heat Rate"
                Return ChangeParamsEnum.prmPipeHeatRate
            Case "Ambient Temperature"
                Return ChangeParamsEnum.prmPipeAmbTemp
            Case "Ambient Fluid Velocity"
                Return ChangeParamsEnum.prmPipeAmbVelocity
            Case "Soil Temperature"
                Return ChangeParamsEnum.prmPipeSoilTemp
            Case "Buried Pipe Depth"
                Return ChangeParamsEnum.prmPipeBuriedDepth
            Case Else
                ErrorFlag = ChangeObjErrorEnum.chngerrInvalidParamID
                Return 0
        End Select
    End Function
#End Region
End Module
