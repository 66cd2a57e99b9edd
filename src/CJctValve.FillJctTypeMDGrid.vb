' Handles part of the valve junction's data. It turns a pipe diameter into multipliers read from a
' shared loss-multiplier table, and it works out the valve's base area from entered units or from
' a pipe on the parent junction. It also keeps a list of constraint names and a list of
' property-definition strings, and it can snapshot and restore the model-data parameter list. For
' one parameter number at a time, it appends tab-separated display text to a clipboard string.
' SetLossMultDiamUnitFactor must run before the diameter lookups, because they scale by the factor
' it stores. MakeTempJctTypeMDSettings must fill the snapshot before ResetJctTypeMDToTempSettings
' can replay it.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid.Classic

Partial Friend Class CJctValve

    ' These are the basic junction flow properties that will be required for all junction types.


    'New Valve MD Parameters



#Region "Valve Specific Properties"

#Region "Light Property Accessors"

    ''' <summary>
    ''' Converts the diameter in feet into the table's X units, then interpolates column 1 of
    ''' mvarLossMultipliers. The special-flag threshold is tested before the negative check, so a
    ''' result under that threshold returns the flag value rather than zero. Other negative results
    ''' are clamped to 0. For example, if the unit factor were 12, a 0.5 ft diameter would be looked
    ''' up at 6.
    ''' </summary>
    Public Function GetLossMultiplierFromDiameter(ByRef LocalDiamFt As Single) As Single

        ' In EXE_Mode, runtime errors skip to the next statement instead of propagating to the
        ' caller.
        If EXE_Mode Then On Error Resume Next

        ' lossMultDiamUnitFactor stays whatever SetLossMultDiamUnitFactor last stored, so that
        ' call has to come first whenever the table's X units change.
        Dim LossDia As Single = lossMultDiamUnitFactor * LocalDiamFt

        Dim Multiplier As Single = Me.mvarLossMultipliers.GetInterpolatedValue(LossDia, 1, True, False, 0)

        If Multiplier < GetSpecialOutputFlags(0, True) Then
            GetLossMultiplierFromDiameter = GetSpecialOutputFlags(3, False)
        ElseIf Multiplier < 0.0# Then
            GetLossMultiplierFromDiameter = 0.0#
        Else
            GetLossMultiplierFromDiameter = Multiplier
        End If

    End Function

    ''' <summary>
    ''' Same lookup and clamping as GetLossMultiplierFromDiameter, but reads column 3 of the
    ''' multiplier table.
    ''' </summary>
    Public Function GetCdAMultiplierFromDiameter(LocalDiamFt As Single) As Single

        If EXE_Mode Then On Error Resume Next

        Dim LossDia As Single = lossMultDiamUnitFactor * LocalDiamFt

        Dim Multiplier As Single = Me.mvarLossMultipliers.GetInterpolatedValue(LossDia, 3, True, False, 0)

        If Multiplier < GetSpecialOutputFlags(0, True) Then
            GetCdAMultiplierFromDiameter = GetSpecialOutputFlags(3, False)
        ElseIf Multiplier < 0.0# Then
            GetCdAMultiplierFromDiameter = 0.0#
        Else
            GetCdAMultiplierFromDiameter = Multiplier
        End If

    End Function

    ''' <summary>
    ''' Same lookup and clamping as the other diameter multipliers, reading column 5 of the table.
    ''' </summary>
    Public Function GetFLMultiplierFromDiameter(LocalDiamFt As Single) As Single

        If EXE_Mode Then On Error Resume Next

        Dim LossDia As Single = lossMultDiamUnitFactor * LocalDiamFt

        Dim Multiplier As Single = Me.mvarLossMultipliers.GetInterpolatedValue(LossDia, 5, True, False, 0)

        If Multiplier < GetSpecialOutputFlags(0, True) Then
            GetFLMultiplierFromDiameter = GetSpecialOutputFlags(3, False)
        ElseIf Multiplier < 0.0# Then
            GetFLMultiplierFromDiameter = 0.0#
        Else
            GetFLMultiplierFromDiameter = Multiplier
        End If

    End Function

    ''' <summary>
    ''' Same lookup and clamping as the other diameter multipliers, reading column 7 of the table.
    ''' </summary>
    Public Function GetIDMultiplierFromDiameter(LocalDiamFt As Single) As Single

        If EXE_Mode Then On Error Resume Next

        Dim LossDia As Single = lossMultDiamUnitFactor * LocalDiamFt

        Dim Multiplier As Single = Me.mvarLossMultipliers.GetInterpolatedValue(LossDia, 7, True, False, 0)

        If Multiplier < GetSpecialOutputFlags(0, True) Then
            GetIDMultiplierFromDiameter = GetSpecialOutputFlags(3, False)
        ElseIf Multiplier < 0.0# Then
            GetIDMultiplierFromDiameter = 0.0#
        Else
            GetIDMultiplierFromDiameter = Multiplier
        End If

    End Function

#End Region

    ''' <summary>
    ''' Sets the feet-to-table-units factor used by every diameter multiplier lookup. When the table
    ''' has no X units, the factor 1 makes lookups use the diameter in feet unchanged.
    ''' </summary>
    Public Sub SetLossMultDiamUnitFactor()

        With Me.mvarLossMultipliers

            If UnitsExist(.XUnits) Then
                Me.lossMultDiamUnitFactor = Convert_From_Feet(.XUnits)
            Else
                Me.lossMultDiamUnitFactor = 1.0#
            End If

        End With

    End Sub

    ''' <summary>
    ''' Derives BaseAreaSqFt from mvarBaseAreaType. Types 2 and 3 use the entered value and units.
    ''' Types 0 and 4 use the parent junction's first pipe, and types 1 and 5 use its second pipe.
    ''' It does nothing while loading or when there is no parent junction.
    ''' </summary>
    Private Sub CalcBaseArea()

        If LoadFlag Then Exit Sub

        ' Starts at -1, so missing units or an unresolved pipe leave BaseAreaSqFt at -1 rather
        ' than keeping a stale area.
        Dim NewBase As Single = -1.0#
        Dim OldBase As Single = BaseAreaSqFt
        ' The sign of ParentJctIndex is dropped; only its magnitude selects the parent in JctObj.
        Dim ParentIndex As Integer = Math.Abs(ParentJctIndex)

        If ParentIndex = 0 Then Exit Sub

        Select Case mvarBaseAreaType

            Case 2

                If UnitsExist(mvarBaseAreaUnits) Then NewBase = mvarBaseAreaValue * Convert_To_Feet_Squared(mvarBaseAreaUnits)

            Case 3

                ' The value is a diameter, and 0.785398175 is π/4, so area = π/4·d². For example,
                ' if the units convert 6 to 0.5 ft, the area is 0.785398·0.25 ≈ 0.196 sq ft.
                If UnitsExist(mvarBaseAreaUnits) Then NewBase = 0.785398175# * (mvarBaseAreaValue * Convert_To_Feet(mvarBaseAreaUnits)) ^ 2

            Case 0, 4

                ' Pipe numbers may be signed, so the absolute value is taken before mapping the
                ' tag to an index. PipeIndexFromTag returning 0 means no pipe, and NewBase then
                ' stays -1.
                Dim PipeTag As Integer = Math.Abs(JctObj(ParentIndex).PipeNumber(1))

                Dim PipeIndex As Integer = PipeIndexFromTag(PipeTag)

                If Not PipeIndex = 0 Then
                    If Me.mvarBaseAreaType = 0 Then
                        NewBase = PipeObj(PipeIndex).Area(diaChangeEnum.diaSolver)
                    ElseIf Me.mvarBaseAreaType = 4 Then
                        NewBase = PipeObj(PipeIndex).Area(diaChangeEnum.diaSolverReduced)
                    End If
                End If

                '  Me.Area custom may have previously been set..but has now been
                '  switched to base area type upstream or downstream pipe.  Reset values.
                mvarBaseAreaValue = 0.0#

                ' Clearing the custom value and units means a later switch back to a custom type
                ' starts empty instead of reusing old numbers.
                mvarBaseAreaUnits = "None"

            Case 1, 5

                Dim PipeTag As Integer

                ' A parent with only one pipe falls back to that pipe, so the downstream types
                ' still resolve to an area.
                If JctObj(ParentIndex).NumberOfPipes > 1 Then
                    PipeTag = Math.Abs(JctObj(ParentIndex).PipeNumber(2))
                Else
                    PipeTag = Math.Abs(JctObj(ParentIndex).PipeNumber(1))
                End If

                Dim PipeIndex As Integer = PipeIndexFromTag(PipeTag)

                If Not PipeIndex = 0 Then
                    If Me.mvarBaseAreaType = 1 Then
                        NewBase = PipeObj(PipeIndex).Area(diaChangeEnum.diaSolver)
                    ElseIf Me.mvarBaseAreaType = 5 Then
                        NewBase = PipeObj(PipeIndex).Area(diaChangeEnum.diaSolverReduced)
                    End If
                End If

                '  Me.Area custom may have previously been set..but has now been
                '  switched to base area type upstream or downstream pipe.  Reset values.
                mvarBaseAreaValue = 0.0#

                mvarBaseAreaUnits = "None"

        End Select

        ' Writes only when the area actually changed.
        If Not NewBase = OldBase Then BaseAreaSqFt = NewBase

    End Sub

    ''' <summary>
    ''' Appends one constraint name to the 1-based mvarConstraintName array. Index 0 is never
    ''' filled. Null or empty names are ignored. Names are trimmed, so an all-space name is stored
    ''' as an empty string, and duplicate names are appended again.
    ''' </summary>
    Public Sub AddConstraint(ByRef Name As String)

        If EXE_Mode Then On Error Resume Next

        If String.IsNullOrEmpty(Name) Then Exit Sub

        Me.mvarNumConstraints = Me.mvarNumConstraints + 1

        ' ReDim Preserve grows the array by exactly one slot, keeping the names already stored.
        ReDim Preserve mvarConstraintName(mvarNumConstraints)

        mvarConstraintName(mvarNumConstraints) = Name.Trim()

    End Sub

    ''' <summary>
    ''' Resets the constraint list. The array is left with two slots, so the next AddConstraint can
    ''' ReDim Preserve it and write index 1.
    ''' </summary>
    Public Sub ClearConstraints()

        Me.mvarNumConstraints = 0

        ReDim mvarConstraintName(1)

    End Sub

    ''' <summary>
    ''' Works as a cursor over the 1-based property-definition list. Passing -2 empties the list.
    ''' Any other negative value counts the entries whose status equals ReturnStatus (2 matches
    ''' every status) and returns that count in PrevLineNumber. A value of 0 or more returns the
    ''' next match after that index and moves PrevLineNumber to it. PrevLineNumber set to 0 with an
    ''' empty string marks the end of the list.
    ''' </summary>
    Public Sub GetPropertyDefinedString(ByRef PrevLineNumber As Integer, ByRef ReturnStatus As Integer,
                                    ByRef DefinitionOnly As Boolean, ByRef DefinedString As String)

        If EXE_Mode Then On Error Resume Next

        If PrevLineNumber = -2 Then
            Me.mvarNumPropDefs = 0
            ' Capacity is reset to 10 while the count goes to 0, so old entries above the count
            ' are discarded with the resize.
            ReDim Me.mvarPropDefString(10)
            ReDim Me.mvarPropDefStatus(10)
            Exit Sub
        End If

        Dim StartIndex As Integer
        Dim i As Integer
        Dim j As Integer

        If PrevLineNumber < 0 Then
            StartIndex = 1
        Else
            StartIndex = PrevLineNumber + 1
        End If

        ' This catches an empty list and a cursor already at the last entry, and it also makes a
        ' count on an empty list return 0.
        If StartIndex > mvarNumPropDefs Then
            PrevLineNumber = 0
            DefinedString = ""
            Exit Sub
        End If

        j = 0

        For i = StartIndex To mvarNumPropDefs

            ' Example: statuses 1,0,1 with ReturnStatus 1 and PrevLineNumber 0 return entry 1. The
            ' next call skips entry 2 and returns entry 3. The call after that starts at 4, beyond
            ' the count, and returns 0.
            If mvarPropDefStatus(i) = ReturnStatus Or ReturnStatus = 2 Then

                If PrevLineNumber < 0 Then

                    j = j + 1

                Else

                    ' With DefinitionOnly the bare string is returned. Otherwise a status of 0 is
                    ' reported as Undefined and any other status as Defined.
                    If DefinitionOnly Then
                        DefinedString = mvarPropDefString(i)
                    ElseIf mvarPropDefStatus(i) = 0 Then
                        DefinedString = mvarPropDefString(i) & " = Undefined"
                    Else
                        DefinedString = mvarPropDefString(i) & " = Defined"
                    End If

                    PrevLineNumber = i

                    Exit For

                End If

            ElseIf i = mvarNumPropDefs And PrevLineNumber >= 0 Then

                ' Reaching the last entry without a match ends the cursor, so callers stop at the
                ' same 0 signal used when the start lies past the end.
                PrevLineNumber = 0
                DefinedString = ""

            End If

        Next

        ' In counting mode the loop never exits early, so j holds every match from index 1 onward.
        If PrevLineNumber < 0 Then
            PrevLineNumber = j
            DefinedString = ""
        End If

    End Sub

    ''' <summary>
    ''' With ClearTempOnly, only the snapshot is discarded. Otherwise the current parameters are
    ''' cleared and each snapshot element is reapplied through SetJctTypeMDParam. mvarMDStore must
    ''' already hold a snapshot from MakeTempJctTypeMDSettings, since a Nothing store fails at
    ''' .NumElements.
    ''' </summary>
    Public Sub ResetJctTypeMDToTempSettings(Optional ByRef ClearTempOnly As Boolean = False)

        If EXE_Mode Then On Error Resume Next

        If ClearTempOnly Then

            mvarMDStore = Nothing

        Else

            ' Clearing first means parameters added after the snapshot was taken do not survive
            ' the restore.
            ClearAllJctTypeMDParams()

            With mvarMDStore

                Dim i As Integer

                For i = 1 To .NumElements
                    SetJctTypeMDParam(.Element(i), True)
                Next

            End With

        End If

    End Sub

    ''' <summary>
    ''' Captures the current parameters 1 to mvarNumMDParameters in a new CDynArray, replacing any
    ''' earlier snapshot, so that ResetJctTypeMDToTempSettings can later restore them.
    ''' </summary>
    Public Sub MakeTempJctTypeMDSettings()

        If EXE_Mode Then On Error Resume Next

        mvarMDStore = Nothing

        mvarMDStore = New CDynArray

        Dim i As Integer

        For i = 1 To mvarNumMDParameters
            mvarMDStore.AddElement(mvarMDParameters(i), -1)
        Next

    End Sub

    ''' <summary>
    ''' Overwrites this valve's parameter list with a copy of the shared valve type's parameters.
    ''' The ReDim discards the previous array, and entries are copied into indexes 1 to NumMDParams.
    ''' </summary>
    Public Sub TransferMDSettings()

        If EXE_Mode Then On Error Resume Next

        Dim i As Integer

        With AllJctTypeObj.JValve

            Me.mvarNumMDParameters = .NumMDParams

            ReDim Me.mvarMDParameters(Me.mvarNumMDParameters)

            For i = 1 To Me.mvarNumMDParameters
                Me.mvarMDParameters(i) = .MDParam(i)
            Next

        End With

    End Sub

    ''' <summary>
    ''' Appends the text for one parameter number to ClipString. Every value is preceded by a tab,
    ''' so each value fills one column. Parameters shown as a value plus units add two tabs when
    ''' there is nothing to show, which keeps later columns aligned. Unknown parameter numbers
    ''' append nothing.
    ''' </summary>
    Public Sub FillJctTypeMDGrid(ByRef ParentObj As CJctCommon, ByRef LocalGrid As C1FlexGridClassic, ByRef ParamNum As Integer, ByRef ClipString As String)

        If EXE_Mode Then On Error Resume Next

        Dim i As Integer

        Dim KLoss As Single
        Dim DLoss As Single
        Dim FLoss As Single

        Select Case ParamNum

            Case 106
                'VentsToAtmosphere

                If Me.ExitType = -1 Then
                    ' An ExitType of -1 is reported as venting to atmosphere.
                    ClipString &= vbTab & "Yes"
                Else
                    ClipString &= vbTab & "No"
                End If

            Case 107
                'BackPressure

                If UnitsExist(Me.BackPressureUnits) Then
                    ClipString &= vbTab & ToSTR(Me.BackPressure)
                    ClipString &= vbTab & Me.BackPressureUnits.Trim
                Else
                    ' Two empty columns stand in for the missing value and units.
                    ClipString &= vbTab & vbTab
                End If

            Case 108
                'BackTemperature

                If UnitsExist(Me.BackTemperatureUnits) Then
                    ClipString &= vbTab & ToSTR(Me.BackTemperature)
                    ClipString &= vbTab & Me.BackTemperatureUnits.Trim
                Else
                    ClipString &= vbTab & vbTab
                End If

            Case 109
                'Restricted Area
                If UnitsExist(Me.RestrictedAreaUnits) Then
                    ClipString &= vbTab & ToSTR(Me.RestrictedArea)
                    ClipString &= vbTab & Me.RestrictedAreaUnits.Trim
                Else
                    ClipString &= vbTab & vbTab
                End If

            Case 102
                'LossType
                If Me.LossType = 0 Then

                    ' The Cv label appears only when a positive user value exists; otherwise the
                    ' column is left blank.
                    If mvarUserLossValue > 0 Then
                        ClipString &= vbTab & "Cv"
                    Else
                        ClipString &= vbTab
                    End If

                ElseIf Me.LossType = 7 Then

                    If Me.mvarUserLossValue > 0 Then
                        ClipString &= vbTab & "Kv"
                    Else
                        ClipString &= vbTab
                    End If

                ElseIf Me.LossType = 1 Then

                    ' Constant-K loss type 1 is labelled variable when the source is the 3-K
                    ' method.
                    If Me.ValveSource = GlobalMod.valveSourceEnum.valveSourceDarby3K Then
                        ClipString &= vbTab & "K Variable"
                    Else
                        ClipString &= vbTab & "K Constant"
                    End If

                ElseIf Me.LossType = 10 Then

                    If Me.ValveSource = GlobalMod.valveSourceEnum.valveSourceEquivLength Then
                        ClipString &= vbTab & "Equivalent Length"
                    End If

                ElseIf Me.LossType = 3 Then
                    'Resistance Coefficient Curve
                    ClipString &= vbTab & "Resistance Curve"

                End If

            Case 134
                'Darby3KLossType
                If Me.ValveSource = GlobalMod.valveSourceEnum.valveSourceDarby3K Then
                    ClipString &= vbTab & Darby3KLossTypeText_Valves(Me.Darby3KLossType, False)
                Else
                    ClipString &= vbTab & GetSpecialOutputTextNA()
                End If

            Case 137
                'EquivLengthLossType
                If Me.ValveSource = GlobalMod.valveSourceEnum.valveSourceEquivLength Then
                    ClipString &= vbTab & EquivLengthLossTypeText_Valves(Me.EquivLengthLossType)
                Else
                    ClipString &= vbTab & GetSpecialOutputTextNA()
                End If


            Case 103
                'Loss 1
                If Me.ValveSource = GlobalMod.valveSourceEnum.valveSourceDarby3K Then

                    If Me.Darby3KLossType = 11 Then

                        ' For 3-K type 11, the user's own value is shown, and 0 counts as a valid
                        ' entry. Other 3-K types show the first value returned by
                        ' Darby3KLossTypeValues_Valves.
                        If mvarUserLossValue >= 0.0# Then
                            ClipString &= vbTab & ToSTR(mvarUserLossValue)
                        Else
                            ClipString &= vbTab
                        End If

                    Else

                        Call Darby3KLossTypeValues_Valves(Me.Darby3KLossType, KLoss, DLoss, FLoss)
                        ClipString &= vbTab & ToSTR(KLoss)

                    End If

                ElseIf Me.ValveSource = GlobalMod.valveSourceEnum.valveSourceEquivLength Then
                    ' Equivalent Length has no loss types

                    If Me.mvarUserLossValue >= 0.0# Then
                        ClipString &= vbTab & ToSTR(mvarUserLossValue)
                    Else
                        ClipString &= vbTab
                    End If

                ElseIf Me.LossType = 0 Or Me.LossType = 7 Then

                    ' The valve-source branches above are checked first, so this loss-type branch
                    ' applies only to the remaining sources.
                    If mvarUserLossValue > 0.0# Then
                        ClipString &= vbTab & ToSTR(mvarUserLossValue)
                    Else
                        ClipString &= vbTab
                    End If

                ElseIf Me.LossType = 1 Then

                    ' With a reduced-port loss, a non-positive user value is blanked. Without one,
                    ' the value is printed whatever its sign.
                    If UseRedPortLoss Then

                        If mvarUserLossValue > 0 Then
                            ClipString &= vbTab & ToSTR(mvarUserLossValue)
                        Else
                            ClipString &= vbTab
                        End If

                    Else

                        ClipString &= vbTab & ToSTR(mvarUserLossValue)

                    End If

                ElseIf Me.LossType = 3 Then

                    ' A resistance curve has no single loss value, so the word Variable is written
                    ' in its place.
                    ClipString &= vbTab & "Variable"

                Else

                    ClipString &= vbTab

                End If


            Case 135
                'Loss 2
                If Me.ValveSource = GlobalMod.valveSourceEnum.valveSourceDarby3K Then

                    If Me.Darby3KLossType = 11 Then

                        If mvarUserLossValue2 >= 0.0# Then
                            ClipString &= vbTab & ToSTR(mvarUserLossValue2)
                        Else
                            ClipString &= vbTab
                        End If

                    Else

                        ' Same 3-K lookup as loss 1, but the second returned value is written.
                        Call Darby3KLossTypeValues_Valves(Me.Darby3KLossType, KLoss, DLoss, FLoss)
                        ClipString &= vbTab & ToSTR(DLoss)

                    End If

                ElseIf Me.ValveSource = GlobalMod.valveSourceEnum.valveSourceEquivLength Then

                    If Me.mvarUserLossValue2 >= 0.0# Then
                        ClipString &= vbTab & ToSTR(mvarUserLossValue2)
                    Else
                        ClipString &= vbTab
                    End If

                Else
                    ClipString &= vbTab & GetSpecialOutputTextNA()
                End If


            Case 136
                'Loss 3
                If Me.ValveSource = GlobalMod.valveSourceEnum.valveSourceDarby3K Then

                    If Me.Darby3KLossType = 11 Then

                        If mvarUserLossValue3 >= 0.0# Then
                            ClipString &= vbTab & ToSTR(mvarUserLossValue3)
                        Else
                            ClipString &= vbTab
                        End If

                    Else

                        ' Same 3-K lookup again, writing the third returned value.
                        Call Darby3KLossTypeValues_Valves(Me.Darby3KLossType, KLoss, DLoss, FLoss)
                        ClipString &= vbTab & ToSTR(FLoss)

                    End If

                ElseIf Me.ValveSource = GlobalMod.valveSourceEnum.valveSourceEquivLength Then

                    ' For equivalent length, this third column holds the length unit, chosen from
                    ' the system's English or metric alternate-loss method.
                    If COMPDATA.SystemData.AltLossFactorMethod = GlobalMod.alternateLossMethodEnum.alternateLossMethodEquivLength_English Then
                        ClipString &= vbTab & "feet"
                    ElseIf COMPDATA.SystemData.AltLossFactorMethod = GlobalMod.alternateLossMethodEnum.alternateLossMethodEquivLength_Metric Then
                        ClipString &= vbTab & "meters"
                    End If

                Else
                    ClipString &= vbTab & GetSpecialOutputTextNA()
                End If

            Case 124
                'CvKvFromTable
                Select Case Me.LossType
                    Case 0, 7

                        ' For Cv and Kv loss types, 0 means the user entered the coefficient, and
                        ' any other value means it came from a table.
                        If Me.CvKvFromTable = 0 Then
                            ClipString &= vbTab & "User Specified"
                        Else
                            If LossType = 0 Then
                                ClipString &= vbTab & "Cv From Table"
                            ElseIf LossType = 7 Then
                                ClipString &= vbTab & "Kv From Table"
                            End If
                        End If

                    Case Else

                        If Me.ValveSource = GlobalMod.valveSourceEnum.valveSourceDarby3K Then
                            ClipString &= vbTab & "3-K (Darby)"
                        Else
                            ClipString &= vbTab & "N/A"
                        End If

                End Select

            Case 130
                'XT
                If (Me.LossType = 0 Or Me.LossType = 7) And Me.XT(diaChangeEnum.diaInput) > 0 Then
                    ClipString &= vbTab & ToSTR(Me.XT(diaChangeEnum.diaInput))
                Else
                    ClipString &= vbTab
                End If

            Case 127
                'Fd
                If (Me.LossType = 0 Or Me.LossType = 7) And Me.FD > 0 Then
                    ClipString &= vbTab & ToSTR(Me.FD)
                Else
                    ClipString &= vbTab
                End If

            Case 128
                'FL
                If (Me.LossType = 0 Or Me.LossType = 7) And Me.FL > 0 Then
                    ClipString &= vbTab & ToSTR(Me.FL)
                Else
                    ClipString &= vbTab
                End If

            Case 129
                'PortDia
                If (Me.LossType = 0 Or Me.LossType = 7) And UnitsExist(Me.IDUnits) Then
                    ClipString &= vbTab & ToSTR(Me.ID)
                    ClipString &= vbTab & Me.IDUnits.Trim
                Else
                    ' Two blanks keep the value and units columns aligned.
                    ClipString &= vbTab
                    ClipString &= vbTab
                End If

            Case 126
                'PctOpen
                If Me.PctOpen > 0 Then
                    ClipString &= vbTab & ToSTR(Me.PctOpen)
                Else
                    ClipString &= vbTab
                End If

            Case 125
                'OpenPctDepValues
                If Me.mvarOpenPctInfo.NumDataPoints > 0 Then
                    ClipString &= vbTab & "Yes"
                Else
                    ClipString &= vbTab & "No"
                End If

            Case 104
                'FlowType, Velocity
                Select Case Me.LossType
                    ' Coefficient and constant-K types have no flow or loss curve, so four blank
                    ' columns take the place of the flow and loss labels and their units.
                    Case 0, 1, 7
                        ClipString &= vbTab & vbTab & vbTab & vbTab
                    Case Else

                        If Me.FlowType = 0 Then
                            ClipString &= vbTab & "Vol. Flow Rate"
                            ClipString &= vbTab & Me.FlowUnits.Trim
                        ElseIf Me.FlowType = 1 Then
                            ClipString &= vbTab & "Mass Flow Rate"
                            ClipString &= vbTab & Me.FlowUnits.Trim
                        ElseIf Me.FlowType = 2 Then
                            ClipString &= vbTab & "Velocity"
                            ClipString &= vbTab & Me.FlowUnits.Trim
                        ElseIf Me.FlowType = 3 Then
                            ClipString &= vbTab & "Reynolds No." & vbTab & "None"
                        End If

                        ' Type 2 adds a unitless K column pair, and type 3 adds a head or pressure
                        ' loss pair chosen by PressureType.
                        If Me.LossType = 2 Then
                            ClipString &= vbTab & "K" & vbTab & "None"
                        ElseIf Me.LossType = 3 Then
                            If Me.PressureType = 0 Then
                                ClipString &= vbTab & "Head Loss"
                                ClipString &= vbTab & Me.PressureUnits.Trim
                            Else
                                ClipString &= vbTab & "Pressure Loss"
                                ClipString &= vbTab & Me.PressureUnits.Trim
                            End If
                        End If

                End Select


            Case 105
                'CurveFitType
                Select Case Me.LossType
                    ' Five blanks match the five curve-fit columns written for curve types.
                    Case 0, 1, 7
                        ClipString &= vbTab & vbTab & vbTab & vbTab & vbTab
                    Case Else

                        ' Always writes exactly five constants. Constants past NumCurveFitConsts
                        ' are padded with 0, so with 2 constants the output is c0, c1, c2, 0, 0.
                        If Me.CurveFitType = 1 Or Me.CurveFitType = -2 Then

                            For i = 0 To 4

                                If i <= Me.NumCurveFitConsts Then
                                    ClipString &= vbTab & ToSTR(Me.mvarCurveFitConstant(i))
                                Else
                                    ClipString &= vbTab & ToSTR(0)
                                End If

                            Next

                        ElseIf Me.CurveFitType = 2 Then

                            For i = 0 To 4

                                ' Tabular XY data fills all five constant columns with the same
                                ' marker.
                                ClipString &= vbTab & "XY-Data"

                            Next

                        End If

                End Select

            Case 133
                'DensityCorrectionForRemainingTable

                Select Case Me.RefDensityType
                    Case GlobalMod.refdensityEnum.NoCorrection
                        ' The non-user choices add an empty second column, matching the value and
                        ' units pair written for a user density.
                        ClipString &= vbTab & "No Correction" & vbTab
                    Case GlobalMod.refdensityEnum.WaterAtSTP
                        ClipString &= vbTab & "Water @STP" & vbTab
                    Case GlobalMod.refdensityEnum.UserSpecified
                        ClipString &= vbTab & Me.RefDensityUserValue.ToString & vbTab & Me.RefDensityUserUnits
                End Select


            Case 132
                'UseRedPortLoss
                If Me.UseRedPortLoss Then
                    ' Port type name, size and units are packed into one column.
                    ClipString &= vbTab & Me.RedPortTypeNames(Me.RedPortType) & ", Port Size = " & Me.PortDia & " " & Me.RedPortUnits
                Else
                    ClipString &= vbTab & "N/A"
                End If

            Case 110
                'BaseAreaType
                Select Case Me.mvarBaseAreaType
                    Case 2
                        ClipString &= vbTab & ToSTR(Me.mvarBaseAreaValue) & vbTab & Me.mvarBaseAreaUnits.Trim
                    Case 3
                        ClipString &= vbTab & ToSTR(mvarBaseAreaValue) & vbTab & Me.mvarBaseAreaUnits.Trim
                    Case 0
                        ' Pipe-based area types fill the units column with a blank, matching the
                        ' value and units pair written for types 2 and 3.
                        ClipString &= vbTab & "Upstream Pipe" & vbTab
                    Case 1
                        ClipString &= vbTab & "Downstream Pipe" & vbTab
                    Case 4
                        ClipString &= vbTab & "Upstream Pipe Reduced" & vbTab
                    Case 5
                        ClipString &= vbTab & "Downstream Pipe Reduced" & vbTab
                End Select

            Case 111
                'ValveSource
                Select Case Me.ValveSource
                    Case GlobalMod.valveSourceEnum.valveSourceHandbook
                        ClipString &= vbTab & "Generic"
                    Case GlobalMod.valveSourceEnum.valveSourceUser
                        ClipString &= vbTab & "User Specified"
                    Case GlobalMod.valveSourceEnum.valveSourceDarby3K
                        ClipString &= vbTab & "3-K (Darby)"
                    Case GlobalMod.valveSourceEnum.valveSourceEquivLength
                        ClipString &= vbTab & "Equivalent Length"
                End Select

            Case 116
                ' Transient flow coefficient

                If COMPDATA.ShowTransientFeatures Then
                    ' Index 0 of the transient data holds the flow coefficient; case 117 reads
                    ' index 1 for Kv.
                    With Me.mvarTransientData(0)
                        If .YDataVaries(1) Then
                            ClipString &= vbTab & "Yes"
                        Else
                            ClipString &= vbTab & "No"
                        End If
                    End With
                End If

            Case 117
                ' Transient flow coefficient Kv

                If COMPDATA.ShowTransientFeatures Then
                    With Me.mvarTransientData(1)
                        If .YDataVaries(1) Then
                            ClipString &= vbTab & "Yes"
                        Else
                            ClipString &= vbTab & "No"
                        End If
                    End With
                End If

            Case 118
                'transient coefficient percent open dependence yes/no
                If COMPDATA.ShowTransientFeatures Then
                    ' A PctDependentValues of 0 is reported as Yes.
                    If Me.PctDependentValues = 0 Then
                        ClipString &= vbTab & "Yes"
                    Else
                        ClipString &= vbTab & "No"
                    End If
                End If

            Case 119
                'TransientSpecialCondition
                If COMPDATA.ShowTransientFeatures Then

                    Select Case Me.TransientSpecialCondition

                        Case 0
                            ClipString &= vbTab & "None"
                        Case 1
                            ClipString &= vbTab & "Ignore Transient"

                    End Select

                End If

            Case 120
                'RepeatTransient
                If COMPDATA.ShowTransientFeatures Then
                    If Me.mvarRepeatTransient(0) Then
                        ClipString &= vbTab & "Yes"
                    Else
                        ClipString &= vbTab & "No"
                    End If
                End If

            Case 121
                'AbsoluteTime
                If COMPDATA.ShowTransientFeatures Then
                    If Me.AbsoluteTime = 0 Then
                        ClipString &= vbTab & "Start Time"
                    Else
                        ClipString &= vbTab & "Event"
                    End If
                End If

            Case 122
                'StartEvent
                If COMPDATA.ShowTransientFeatures Then
                    If Me.mvarEventParameter(0) >= 0 Then
                        ClipString &= vbTab & "Exists"
                    Else
                        ClipString &= vbTab & "Does Not Exist"
                    End If
                End If

            Case 123
                'EndEvent
                If COMPDATA.ShowTransientFeatures Then
                    If Me.mvarEventParameter(1) >= 0 Then
                        ClipString &= vbTab & "Exists"
                    Else
                        ClipString &= vbTab & "Does Not Exist"
                    End If
                End If

            Case 112
                'OptimizeFlag
                If mvarOptimizeFlag = 5 Then
                    ClipString &= vbTab & "Sized"
                ElseIf mvarOptimizeFlag = 3 Then
                    ClipString &= vbTab & "Cost in Sizing"
                ElseIf mvarOptimizeFlag = 2 Then
                    ClipString &= vbTab & "Cost Report Only"
                Else
                    ClipString &= vbTab & "None"
                End If

            Case 113
                'NumConstraints
                If mvarNumConstraints = 0 Then
                    ClipString &= vbTab & "None"
                Else
                    ' All constraint names are joined with commas into a single column rather than
                    ' one column each.
                    Dim ConstraintList As String = ""
                    For i = 1 To mvarNumConstraints
                        If i > 1 Then
                            ConstraintList &= ", "
                        End If
                        ConstraintList &= mvarConstraintName(i)
                    Next
                    ClipString &= vbTab & ConstraintList
                End If

            Case 115
                ' The cost database description is written as it is, without trimming.
                ClipString &= vbTab & JctCostDBDesc

        End Select

    End Sub

#End Region

End Class
