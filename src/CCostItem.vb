''' <summary>
''' Holds one cost entry, either a knowledge-base (Kbase) cost or a network/pipe cost. IsKBaseCost
''' decides which fields are written to the record and which calculation path applies.
''' </summary>
Friend Class CCostItem
    'data common to both Kbase and Pipeline/Network cost items
    Friend Index As Integer
    Friend GroupIndex As Integer
    Friend DataVersion As Integer
    Friend FormatType As Integer
    Friend RefersToType As Integer
    Friend RefersToName As String
    Friend JctType As Integer 'CStDiffuserJctData.value
    Friend CostFileName As String
    Friend CostDBDesc As String
    Friend CostDBIndex As Integer 'Kbase and EXTERNAL only
    Friend Name As String
    Friend CostID As Integer
    Friend CostType As optobjCostTypeEnum
    Friend CostPer As costperEnum
    Friend UsedByJct As Boolean
    Friend UsedByPipe As Boolean
    Friend IndependentUnits As String
    Friend DependentUnits As String
    Friend Dependent2Units As String
    Friend CostValue As Single
    Friend MaterialName As String
    Friend MaterialSize As String
    Friend MaterialType As String
    Friend TableUsage As Integer
    Friend StartTime As Single
    Friend StopTime As Single

    'data unique to Kbase cost items
    Friend IsKBaseCost As Boolean
    Friend ObjTag As Integer 'same as CStDiffuserJctData.value
    Friend NumQualifiers As Integer
    Friend Enum kbaseQaulifierEnum
        kbaseQualifierLength = 0
        kbaseQualifierRangeSet = 1
    End Enum
    ''' <summary>
    ''' These three arrays run in parallel and use slots 1 to NumQualifiers. Slot 0 is never read.
    ''' </summary>
    Private mvarQualifierID() As kbaseQaulifierEnum
    Private mvarQualifierValue() As Single
    Private mvarQualifierString() As String
    Private mvarKBaseCost As CRawDataSet
    Private mvarVersion As Integer

    'save during calcs for use elsewhere
    Friend SizeScaleTable As String
    Friend TimeScaleTable As String
    ''' <summary>
    ''' Set by CalcCostItemValue from the size table's ActualXValueUsed on each size-scaled lookup.
    ''' </summary>
    Friend ScaleXValueUsed As Double
    Friend KBaseObjIndex As Integer

    ''' <summary>
    ''' Each qualifier ID appears at most once. Adding an ID that already exists overwrites its
    ''' value and string in place and returns the existing slot.
    ''' </summary>
    Friend Function AddQualifier(ByVal QualID As kbaseQaulifierEnum, ByRef QualVal As Single, ByRef QualString As String) As Integer
        'return's qualifier number, either newly added or already existing
        Dim I As Integer

        Dim QualNum As Integer = 0
        For I = 1 To NumQualifiers
            If mvarQualifierID(I) = QualID Then
                QualNum = I
                Exit For
            End If
        Next
        ' QualNum stays 0 only when no slot matched, because the search starts at slot 1.
        If QualNum = 0 Then 'need to add new qualifier
            NumQualifiers = NumQualifiers + 1
            ' ReDim Preserve also creates the arrays the first time, since the constructor leaves
            ' them unallocated.
            ReDim Preserve mvarQualifierID(NumQualifiers)
            ReDim Preserve mvarQualifierValue(NumQualifiers)
            ReDim Preserve mvarQualifierString(NumQualifiers)
            QualNum = NumQualifiers
        End If
        mvarQualifierID(QualNum) = QualID
        mvarQualifierValue(QualNum) = QualVal
        mvarQualifierString(QualNum) = QualString
        AddQualifier = QualNum
    End Function

    ''' <summary>
    ''' Builds one comma-separated record, and any reader must parse the fields in this same order.
    ''' A net/pipe record starts with a comma, so its first field is empty. Type 8 writes version
    ''' and format first and start/stop times last. Type 2 omits the material fields. Every other
    ''' type writes material name, size and type.
    ''' </summary>
    Friend Function BuildCostItemData() As String
        ' When EXE_Mode is set, a failing step is skipped and the fields already gathered are
        ' still returned.
        If EXE_Mode Then On Error Resume Next

        Dim I As Integer
        Dim DataStr As String = ""

        If Not IsKBaseCost Then
            'Net/Pipe cost
            If RefersToType = 8 Then
                DataStr = DataStr & "," & CDecimalWrite(ToSTR(DataVersion))
                DataStr = DataStr & "," & CDecimalWrite(ToSTR(FormatType))
            Else
                If RefersToType <> 2 Then
                    DataStr = DataStr & "," & MaterialName
                    DataStr = DataStr & "," & MaterialSize
                    DataStr = DataStr & "," & MaterialType
                End If
            End If
            ' Free-text names go through RemoveFluidComma because a comma left inside them would
            ' add a field to the record.
            DataStr = DataStr & "," & RemoveFluidComma(Name, "", True)
            DataStr = DataStr & "," & CDecimalWrite(ToSTR(CostID))
            DataStr = DataStr & "," & IndependentUnits
            DataStr = DataStr & "," & DependentUnits
            DataStr = DataStr & "," & Dependent2Units
            DataStr = DataStr & "," & CDecimalWrite(ToSTR(TableUsage))
            DataStr = DataStr & "," & CDecimalWrite(ToSTR(CostValue))
            DataStr = DataStr & "," & RemoveFluidComma(SizeScaleTable, "", True)
            DataStr = DataStr & "," & RemoveFluidComma(TimeScaleTable, "", True)
            If RefersToType = 8 Then
                DataStr = DataStr & "," & CDecimalWrite(ToSTR(StartTime))
                DataStr = DataStr & "," & CDecimalWrite(ToSTR(StopTime))
            End If
        Else
            'Kbase cost
            DataStr = "0" 'Kbase format index
            DataStr = DataStr & "," & CDecimalWrite(ToSTR(RefersToType))
            DataStr = DataStr & "," & CDecimalWrite(ToSTR(mvarVersion))
            If RefersToType = 1 Then DataStr = DataStr & "," & CDecimalWrite(ToSTR(JctType))
            DataStr = DataStr & "," & CDecimalWrite(ToSTR(ObjTag))
            DataStr = DataStr & "," & CDecimalWrite(ToSTR(CostID))
            DataStr = DataStr & "," & RefersToName.Trim()
            ' The qualifier count comes before the ID, value and string triples, so a reader knows
            ' how many triples follow.
            DataStr = DataStr & "," & CDecimalWrite(ToSTR(NumQualifiers))
            For I = 1 To NumQualifiers
                DataStr = DataStr & "," & CDecimalWrite(ToSTR(CInt(mvarQualifierID(I))))
                DataStr = DataStr & "," & CDecimalWrite(ToSTR(mvarQualifierValue(I)))
                DataStr = DataStr & "," & mvarQualifierString(I).Trim()
            Next
            ' A CostValue of -9999 or lower marks a table-based cost. In that case the stored data
            ' set is written in place of a single value.
            If CostValue > -9999 Then
                DataStr = DataStr & "," & CDecimalWrite(ToSTR(CostValue))
            Else
                DataStr = DataStr & "," & mvarKBaseCost.BuildDataSetData(True)
            End If
        End If

        BuildCostItemData = DataStr

    End Function

    ''' <summary>
    ''' Returns base rate × size factor × time/discount factor × global file multiplier ×
    ''' per-database multiplier, clamped to be no less than 0. ServiceStartTime and ServiceEndTime
    ''' of -9999 mean unset.
    ''' </summary>
    Friend Function CalcCostItemValue(ByRef IndependentValue As Single, ByRef SizeScaleValue As Single,
      ByRef ServiceStartTime As Single, ByRef ServiceEndTime As Single, ByRef ServiceTimeUnits As String,
      Optional ByRef ForceToNextHighest As Boolean = False, Optional ByRef TimeStep As Integer = -1) As Double

        'returns the cost for the input quantity, time scaling type, size scaling type and discount rate parameters
        Dim I As Integer
        Dim J As Integer
        Dim SizeScaleFactor As Single
        Dim AnnualQty As Single
        Dim MultType As globalmultEnum
        Dim GlobalMultIndex As Integer
        Dim DBMult As Single
        Dim UserCostMult As Single
        Dim SizeRangeMultType As globalmultEnum
        Dim SizeScaleUnitSize As Single 'the size query quantity
        Dim CostDataSize As Single 'the CostItemData size quantity
        Dim OtherSizeScaleFactor As Single 'used to get 2 points in case of >= or <= type scaling
        Dim IsReversedScaling As Boolean = False
        Dim FirstDataPT As Single
        Dim SecondDataPT As Single
        Dim LastDataPT As Single
        Dim SizePT1 As Single
        Dim SizePT2 As Single
        Dim IntegratedValue As Single
        Dim NumYears As Single
        Dim PeriodicBenefit As Single
        Dim SystemLife As Single
        Dim TimePeriodHrs As Single
        Dim WholePeriods As Integer
        Dim PartialPeriodRatio As Single

        ' When EXE_Mode is set, a failing step is skipped and the calculation carries on with
        ' whatever values were already set.
        If EXE_Mode Then On Error Resume Next

        'apply the Cap-Ex/Op-Ex or DatabaseCostType/CostType periodic scaling factor

        'do the cost Cap-Ex/Op-ex or DatabaseCostType/CostType pe to get the scaling factor
        'for this query point
        'This is not the size scaling!!
        Select Case CostPer
            ' Rate types divide by the size of one DependentUnits in the base unit. For example,
            ' IndependentValue 120, CostValue 5 and a conversion of 60 give 10.
            Case costperEnum.costperItem
                'do nothing
                CalcCostItemValue = CostValue
            Case costperEnum.costperTime
                CalcCostItemValue = IndependentValue * CostValue / Convert_To_hrs(DependentUnits)
            Case costperEnum.costperLength, costperEnum.costperDiameter
                CalcCostItemValue = IndependentValue * CostValue / Convert_To_Feet(DependentUnits)
            Case costperEnum.costperWeight
                CalcCostItemValue = IndependentValue * CostValue / Convert_To_lbm(DependentUnits)
            Case costperEnum.costperPower
                ' With a size table named, power enters through the size scaling factor below
                ' instead, so the base is the flat CostValue.
                If SizeScaleTable = "None" Then
                    CalcCostItemValue = IndependentValue * CostValue / Convert_To_Btu_p_s(DependentUnits)
                Else
                    CalcCostItemValue = CostValue
                End If
            Case costperEnum.costperEnergy
                ' Energy costs are further scaled by the share of time the item is active, taken
                ' from the cost group cycle.
                CalcCostItemValue = IndependentValue * CostValue / Convert_To_kW_hr(DependentUnits) * GetTimeRatio(TimeStep)
            Case costperEnum.costperTimeperItem
                CalcCostItemValue = IndependentValue * CostValue / Convert_To_hrs(DependentUnits)
            Case costperEnum.costperTimeperLength
                ' Two-unit rates divide by both conversions: time from DependentUnits and length
                ' from Dependent2Units.
                CalcCostItemValue = IndependentValue * CostValue / Convert_To_hrs(DependentUnits) / Convert_To_Feet(Dependent2Units)
            Case costperEnum.costperTimeperMass
                CalcCostItemValue = IndependentValue * CostValue / Convert_To_hrs(DependentUnits) / Convert_To_lbm(Dependent2Units)
        End Select

        'get the size scaling factor
        If SizeScaleTable = "None" Then
            SizeScaleFactor = 1.0#
        Else
            'get the size query value
            I = CostScaleDatabase.GetScaleTableIndex(CostFileName, SizeScaleTable)
            If I = 0 Then
                SizeScaleFactor = 1.0# 'table has been deleted
            Else
                'need the size multiplier
                Select Case CostScaleDatabase.GetScaleTableType(I)
                    Case scaletableEnum.scaletableSize
                        ' Dividing the query value by one XUnit in base units puts it on the
                        ' table's own axis. If one XUnit is 0.5 base units, a query of 3 becomes
                        ' 6.
                        SizeScaleUnitSize = Convert_To_Feet(CostScaleDatabase.ScaleTableData(I).XUnits)
                    Case scaletableEnum.scaletableTime
                        SizeScaleUnitSize = Convert_To_hrs(CostScaleDatabase.ScaleTableData(I).XUnits)
                    Case scaletableEnum.scaletablePower
                        SizeScaleUnitSize = Convert_To_Btu_p_s(CostScaleDatabase.ScaleTableData(I).XUnits)
                    Case scaletableEnum.scaletableCv
                        ' Cv tables are unitless, so the query value is used as given.
                        SizeScaleUnitSize = 1.0#
                End Select

                'get the primary interpolated value (the 1 value or XValues(1) case)
                'and set the size multiplier so that primary value = 1.0
                CostDataSize = SizeScaleValue / SizeScaleUnitSize
                'just in case the input value is out of range on the low side, we need to set the sec value
                If ForceToNextHighest Then
                    ' Reversed scaling is used only for power and Cv tables flagged 1, and only
                    ' when ForceToNextHighest is set. Size and time tables are never reversed.
                    Select Case CostScaleDatabase.GetScaleTableType(I)
                        Case scaletableEnum.scaletablePower
                            If CostScaleDatabase(I, scaletableEnum.scaletablePower) = 1 Then IsReversedScaling = True
                        Case scaletableEnum.scaletableCv
                            If CostScaleDatabase(I, scaletableEnum.scaletableCv) = 1 Then IsReversedScaling = True
                    End Select
                End If
                SizeScaleFactor = CostScaleDatabase.ScaleTableData(I).GetInterpolatedValue(CostDataSize, 1, True, IsReversedScaling, 0)
                ScaleXValueUsed = CostScaleDatabase.ScaleTableData(I).ActualXValueUsed
                ' Results below the special-output threshold fall back to 1, so the cost is left
                ' unscaled rather than zeroed.
                If SizeScaleFactor < GetSpecialOutputFlags(0, True) Then SizeScaleFactor = 1.0#
            End If
        End If

        'apply the itmPdic multipier 
        'To handle a periodic benefit (Op&M, etc) we need to find the equivalant cash outlay at present
        'Hence, the PeriodicBenefit PW calcs
        'The SystemLife always begins at time=0 and never changes
        'ServiceStarteTime and ServiceEndTime can range from 0 up to the SystemLife in hrs
        'Unless there is a time scale curve defining a functional relationship, the only interest rate
        '   that is treated in hrs is the RatePerPeriod. All other interest rates must be treated as
        '   an imaginary periodic rate and the equivalent rate-per-hr must be computed as an effective
        '   rate of return.
        'Note that the RatePerPeriod defines the units that will be used in the PW calc loop
        '   and will never have a fractional value. Therefore, if RatePerPeriod = "Months", but the
        '   ServiceStartTime fell in the middle of May, then the partial period is treated as
        '   a May 16 to June 1 being counted as a whole period, but 1/2 change for the entire
        '   first period - stsInterest is probably the only scale table type that will need to compute
        '   partial periods associated with the start time.

        'determine the value of the annual costs if applicable
        Select Case CostPer
            ' Periodic costs turn AnnualQty into a time-profiled, discounted share of the system
            ' life. Every other cost type is discounted once, to its start time.
            Case costperEnum.costperTime, costperEnum.costperEnergy, costperEnum.costperTimeperItem,
              costperEnum.costperTimeperLength, costperEnum.costperTimeperMass
                'get the time profile multiplier (on an annual basis)
                'the CostValue is assumed to be in units tt per year
                'unless we find a good reason not to do so, for the USNET rate-based
                'scenarios, we assume that cost factors are always for annual service
                'or remain possibly functionally dependent on time, so we will leave
                'the time units alone
                If EmptyString(TimeScaleTable) Then
                    I = 0
                Else
                    I = CostScaleDatabase.GetScaleTableIndex(CostFileName, TimeScaleTable)
                End If
                ' A named table that is not a time table is treated as absent.
                If I > 0 Then
                    'check type
                    If CostScaleDatabase.GetScaleTableType(I) <> scaletableEnum.scaletableTime Then
                        'initialization error
                        I = 0
                    End If
                End If

                'find factor adjustments that are needed
                'Note that periodic costs are assumed to be given as the independent variable of a time scale
                'and represent the cost at the BEGINNING of each time period.
                'Therefore, if service starts before the first time period, the amount of the first period
                'that is needed must be used to determine the first CostValue but it must also be discounted
                'by the number of whole periods prior to the beginning of the service period.  Furthermore,
                'if the service period does not end on a whole time period of service then the cost for the
                'last partial period is equal to the cost for a complete the last period.
                'the end result of the cost calculations is to produce an effective cash flow at present 
                '(time = PresentTime) to make it equivalent to a uniform cash flow over the entire system life.
                SystemLife = Optimization.CostSettings.SystemLife * UNITS.Convert_To_hrs(Optimization.CostSettings.SystemLifeUnits)
                ' PeriodicBenefit is the net rate per period. For example, 7% interest and 3%
                ' inflation give 1.04.
                PeriodicBenefit = 1 + (Optimization.CostSettings.InterestRate - Optimization.CostSettings.InflationRate) / 100
                ' When interest equals inflation there is no discounting, and one period spans the
                ' whole system life.
                If PeriodicBenefit = 1.0# Then
                    TimePeriodHrs = SystemLife
                Else
                    TimePeriodHrs = UNITS.Convert_To_hrs(Optimization.CostSettings.RatePerPeriod)
                End If
                ' An unset start means service begins at time 0 on a period boundary.
                If ServiceStartTime = -9999 Then
                    FirstDataPT = 0.0#
                    AnnualQty = 0.0#
                    WholePeriods = 0
                    PartialPeriodRatio = 0.0#
                Else
                    FirstDataPT = ServiceStartTime * UNITS.Convert_To_hrs(ServiceTimeUnits)
                    AnnualQty = 0.0#
                    ' These are the periods elapsed before service starts. With an 8760 hr period
                    ' and a start at 10950 hr, NumYears is 1.25, WholePeriods is 1, and
                    ' PartialPeriodRatio becomes 0.75, the rest of the second period.
                    NumYears = FirstDataPT / TimePeriodHrs
                    WholePeriods = Int(NumYears)

                    PartialPeriodRatio = NumYears - WholePeriods
                    If PartialPeriodRatio < 0.0# Then
                        PartialPeriodRatio = 0.0#
                    Else
                        ' A remainder that NearRealNumbers treats as zero counts as starting on a
                        ' period boundary.
                        If NearRealNumbers(PartialPeriodRatio, 0, 0.99999) Then
                            PartialPeriodRatio = 0.0#
                        Else
                            PartialPeriodRatio = 1.0# - PartialPeriodRatio
                        End If
                    End If
                End If
                ' An unset end means the full system life. Later ends are capped at SystemLife.
                If ServiceEndTime = -9999 Then
                    LastDataPT = SystemLife
                Else
                    NumYears = ServiceEndTime * UNITS.Convert_To_hrs(ServiceTimeUnits)
                    If NumYears < SystemLife Then
                        LastDataPT = NumYears
                    Else
                        LastDataPT = SystemLife
                    End If
                End If
                ' With no time table and no discounting, the partial-start branch gives the share
                ' of life in service. For example, a 10 yr life with start at 2.5 yr gives ratio
                ' 0.75, and an end at 8 yr then gives 0.75 − 0.2 = 0.55.
                If (I = 0) And (PeriodicBenefit = 1.0#) Then
                    'for all cases where the time multiplier = 1 and the periodic discount rate = 1
                    If PartialPeriodRatio > 0.0# Then
                        AnnualQty = PartialPeriodRatio - (SystemLife - LastDataPT) / SystemLife
                    Else
                        AnnualQty = 1.0#
                    End If
                Else
                    'time multiplier <> 1 and or PeriodicBenefit <> 1
                    'intgrate time function in selected time segments
                    'get the scaling units
                    If I = 0 Then
                        ' Without a time table, integration runs in units of one rate period.
                        ' Otherwise it runs in the table's X units converted to hrs.
                        SizeScaleUnitSize = TimePeriodHrs
                    Else
                        SizeScaleUnitSize = UNITS.Convert_To_hrs(CostScaleDatabase.ScaleTableData(I).XUnits)
                    End If
                    ' Steps one period at a time from service start to end. The first step may be
                    ' the remainder of a partial period, and the last is clipped at LastDataPT.
                    ' WholePeriods starts from the periods before service, so later amounts are
                    ' discounted from time 0.
                    Do
                        WholePeriods = WholePeriods + 1
                        If PartialPeriodRatio = 0.0# Then
                            SecondDataPT = FirstDataPT + TimePeriodHrs
                        Else
                            SecondDataPT = FirstDataPT + TimePeriodHrs * PartialPeriodRatio
                        End If
                        OtherSizeScaleFactor = 1.0#
                        If SecondDataPT > LastDataPT Then
                            'then this is the last partial period which is treated as a whole period for costing
                            OtherSizeScaleFactor = (LastDataPT - FirstDataPT) / TimePeriodHrs
                            ' Undoes the increment, so the discount exponent for the last step is
                            ' WholePeriods plus its fraction.
                            WholePeriods = WholePeriods - 1
                            SecondDataPT = LastDataPT
                        End If
                        If I = 0 Then
                            'do nothing
                            IntegratedValue = 1.0#
                        Else
                            ' Step endpoints are expressed in the time table's X units for
                            ' integration.
                            SizePT1 = FirstDataPT / SizeScaleUnitSize
                            SizePT2 = SecondDataPT / SizeScaleUnitSize
                            IntegratedValue = CostScaleDatabase.ScaleTableData(I).GetIntegratedValue(SizePT1, SizePT2, 1)
                            If IntegratedValue < GetSpecialOutputFlags(0, True) Then
                                'a not applicable or specified condition was found
                                IntegratedValue = 1.0#
                            ElseIf OtherSizeScaleFactor < 1.0# Then
                                'the first partial period case
                                IntegratedValue = IntegratedValue / OtherSizeScaleFactor
                            ElseIf PartialPeriodRatio > 0.0# Then
                                'the first whole period (with multiple partial parts) 
                                IntegratedValue = IntegratedValue / PartialPeriodRatio
                            End If
                        End If
                        If PartialPeriodRatio > 0.0# Then
                            'this is a partial period case
                            AnnualQty = AnnualQty + PartialPeriodRatio * IntegratedValue / PeriodicBenefit ^ (WholePeriods + (1 - PartialPeriodRatio))
                        ElseIf OtherSizeScaleFactor = 1.0# Then
                            'a partial costs must be for one whole period
                            AnnualQty = AnnualQty + IntegratedValue * ((1 + PeriodicBenefit) / (2.0# * (PeriodicBenefit ^ WholePeriods)))
                        Else
                            AnnualQty = AnnualQty + OtherSizeScaleFactor * IntegratedValue / PeriodicBenefit ^ (WholePeriods + OtherSizeScaleFactor)
                        End If
                        FirstDataPT = SecondDataPT
                        ' Only the first step can be a partial leading period. Every step after it
                        ' is whole.
                        PartialPeriodRatio = 0.0#
                    Loop Until FirstDataPT >= LastDataPT
                    ' Normalizes the summed factors by unit size over system life. For example, a
                    ' sum of 8.1 with 8760 hr units over 87600 hr gives 0.81.
                    AnnualQty = AnnualQty * SizeScaleUnitSize / SystemLife
                End If
            Case Else
                ' With no start time a one-time cost is taken at full value.
                If (ServiceStartTime = -9999) Then
                    AnnualQty = 1.0#
                Else
                    'If the PeriodicBenefit is not 1.0 then multiply the CostValue
                    'by the present worth of a single $1 yearly benefit that occurs at
                    't = (ServiceStartTime - PresentTime)

                    'periodic costs are assumed to be incured at the END of a time interval
                    'unless the interval is a singele day, in which case the interval is
                    'assumed to be incured at the BEGINNING of the time interval
                    SystemLife = Optimization.CostSettings.SystemLife * UNITS.Convert_To_hrs(Optimization.CostSettings.SystemLifeUnits)
                    PeriodicBenefit = 1 + (Optimization.CostSettings.InterestRate - Optimization.CostSettings.InflationRate) / 100
                    FirstDataPT = ServiceStartTime * UNITS.Convert_To_hrs(ServiceTimeUnits)
                    ' A cost that starts after the system life ends contributes nothing.
                    If FirstDataPT > SystemLife Then
                        AnnualQty = 0.0#
                    ElseIf PeriodicBenefit = 1.0# Then
                        AnnualQty = 1.0#
                    Else
                        TimePeriodHrs = UNITS.Convert_To_hrs(Optimization.CostSettings.RatePerPeriod)
                        NumYears = FirstDataPT / TimePeriodHrs
                        ' Discounts once to the start time, and fractional periods are allowed
                        ' here. For example, P = 1.05 and a start 2 periods in give 1/1.1025 ≈
                        ' 0.907.
                        AnnualQty = 1.0# / PeriodicBenefit ^ NumYears
                    End If
                End If
        End Select

        'get the user defined scaling factor (used to scale all costs of the same
        'type and size for a given Cost Database File)
        GlobalMultIndex = CostScaleDatabase.GetGlobalMultiplierIndex(CostFileName)
        ' A cost file with no global multiplier entry leaves costs unscaled.
        If GlobalMultIndex = 0 Then
            DBMult = 1.0#
        Else
            ' The multiplier enum lists Material, Installation and Maintenance consecutively after
            ' each material member, hence the +1 and +2 below. Types other than 2, 1 and 5 leave
            ' the enum's zero value. This mapping is repeated below and in CalcKBaseCost, and
            ' every copy must stay in step.
            Select Case RefersToType
                Case 2
                    SizeRangeMultType = globalmultEnum.globalmultPipeMaterial
                Case 1
                    SizeRangeMultType = globalmultEnum.globalmultJctMaterial
                Case 5
                    SizeRangeMultType = globalmultEnum.globalmultAddLossMaterial
            End Select

            'get the multiplier for this kind of cost
            Select Case CostType
                Case optobjCostTypeEnum.optobjCostTypeMaterial
                    MultType = SizeRangeMultType
                Case optobjCostTypeEnum.optobjCostTypeInstallation
                    MultType = SizeRangeMultType + 1
                Case optobjCostTypeEnum.optobjCostTypeMaintenance
                    MultType = SizeRangeMultType + 2
            End Select

            DBMult = CostScaleDatabase.GetGlobalMultiplierValue(MultType, GlobalMultIndex)
        End If

        'get the user defined scaling factor (used to scale all costs for
        'a specific Cost Database Objects
        If (CostDBIndex > 0) And (CostDBIndex <= NumDatabases) Then
            'then a KBase cost database
            Select Case RefersToType
                Case 2
                    SizeRangeMultType = globalmultEnum.globalmultPipeMaterial
                Case 1
                    SizeRangeMultType = globalmultEnum.globalmultJctMaterial
                Case 5
                    SizeRangeMultType = globalmultEnum.globalmultAddLossMaterial
            End Select

            'get the multiplier for this kind of cost
            Select Case CostType
                Case optobjCostTypeEnum.optobjCostTypeMaterial
                    MultType = SizeRangeMultType
                Case optobjCostTypeEnum.optobjCostTypeInstallation
                    MultType = SizeRangeMultType + 1
                Case optobjCostTypeEnum.optobjCostTypeMaintenance
                    MultType = SizeRangeMultType + 2
            End Select

            ' Applies only when CostDBIndex lies in 1 to NumDatabases. Any other index uses 1.
            UserCostMult = DatabaseObj(CostDBIndex).UserCostMultiplier(MultType)
        Else
            UserCostMult = 1.0#
        End If

        'compute the final cost for this query point
        CalcCostItemValue = CalcCostItemValue *
          SizeScaleFactor * AnnualQty * DBMult * UserCostMult
        ' Negative, zero and NaN results all become 0, because NaN > 0 is false.
        If CalcCostItemValue > 0.0# Then
            CalcCostItemValue = CalcCostItemValue
        Else
            CalcCostItemValue = 0.0#
        End If

    End Function

    ''' <summary>
    ''' Kbase cost uses the flat field CostValue when TableUsage is 0, and otherwise the stored data
    ''' set interpolated at SizeValue. Only the global and per-database multipliers are applied,
    ''' with no time or discount scaling. The local CostValue hides the field, which is why
    ''' Me.CostValue is used. Object types other than pipe and junction return 0.
    ''' </summary>
    Friend Function CalcKBaseCost(ByRef ObjIndex As Integer, ByRef ObjType As objtypesEnum,
      ByRef SizeValue As Single) As Single

        Dim I As Integer
        Dim DBMult As Single
        Dim MultType As globalmultEnum
        Dim SizeRangeMultType As globalmultEnum
        Dim GlobalMultIndex As Integer
        Dim SizeScaleFactor As Single
        Dim CostValue As Double

        If EXE_Mode Then On Error Resume Next

        Select Case ObjType
            Case objtypesEnum.objtypePipe
                If TableUsage = 0 Then
                    CostValue = Me.CostValue
                Else
                    CostValue = mvarKBaseCost.GetInterpolatedValue(SizeValue, 1, True, False, 0)
                End If
            Case objtypesEnum.objtypeJct
                If TableUsage = 0 Then
                    CostValue = Me.CostValue
                Else
                    CostValue = mvarKBaseCost.GetInterpolatedValue(SizeValue, 1, True, False, 0)
                End If
        End Select

        'get the user defined scaling factor
        GlobalMultIndex = CostScaleDatabase.GetGlobalMultiplierIndex(CostFileName)
        If GlobalMultIndex = 0 Then
            DBMult = 1.0#
        Else
            Select Case RefersToType
                Case 2
                    SizeRangeMultType = globalmultEnum.globalmultPipeMaterial
                Case 1
                    SizeRangeMultType = globalmultEnum.globalmultJctMaterial
                Case 5
                    SizeRangeMultType = globalmultEnum.globalmultAddLossMaterial
            End Select

            'get the multiplier for this kind of cost
            Select Case CostType
                Case optobjCostTypeEnum.optobjCostTypeMaterial
                    MultType = SizeRangeMultType
                Case optobjCostTypeEnum.optobjCostTypeInstallation
                    MultType = SizeRangeMultType + 1
                Case optobjCostTypeEnum.optobjCostTypeMaintenance
                    MultType = SizeRangeMultType + 2
            End Select

            DBMult = CostScaleDatabase.GetGlobalMultiplierValue(MultType, GlobalMultIndex)
        End If

        'get the user defined scaling factor (used to scale all costs for
        'a specific Cost Database Objects
        If (CostDBIndex > 0) And (CostDBIndex <= NumDatabases) Then
            Select Case RefersToType
                Case 2
                    SizeRangeMultType = globalmultEnum.globalmultPipeMaterial
                Case 1
                    SizeRangeMultType = globalmultEnum.globalmultJctMaterial
                Case 5
                    SizeRangeMultType = globalmultEnum.globalmultAddLossMaterial
            End Select

            'get the multiplier for this kind of cost
            Select Case CostType
                Case optobjCostTypeEnum.optobjCostTypeMaterial
                    MultType = SizeRangeMultType
                Case optobjCostTypeEnum.optobjCostTypeInstallation
                    MultType = SizeRangeMultType + 1
                Case optobjCostTypeEnum.optobjCostTypeMaintenance
                    MultType = SizeRangeMultType + 2
            End Select

            ' SizeScaleFactor holds the per-database user multiplier here, not a size factor.
            SizeScaleFactor = DatabaseObj(CostDBIndex).UserCostMultiplier(MultType)
        Else
            SizeScaleFactor = 1.0#
        End If

        CostValue = CostValue * DBMult * SizeScaleFactor

        ' Non-positive results become 0. The Double result is narrowed to Single on return.
        If CostValue > 0.0# Then
            CalcKBaseCost = CostValue
        Else
            CalcKBaseCost = 0.0#
        End If

    End Function

    ''' <summary>
    ''' Lists, comma-separated in ErrString, each stored qualifier that no longer matches the pipe.
    ''' An empty string means all match.
    ''' </summary>
    Friend Sub CheckQualifiers(ByRef ObjIndex As Integer, ByRef ErrString As String)

        'determines if the current Qualifier values differ from those stored with the Kbase Cost
        Dim ArrayIndex As Integer
        Dim Diameter As Single
        Dim SizeIndex As Integer
        Dim I As Integer
        Dim J As Integer
        Dim SizePt As Integer
        Dim SizeExists As Boolean
        Dim SecondDataPT As Single
        Dim ReturnQty As Single

        If EXE_Mode Then On Error Resume Next

        ' Cleared first, so the caller sees only the mismatches from this pass.
        ErrString = ""
        For I = 1 To NumQualifiers
            Select Case mvarQualifierID(I)
                Case kbaseQaulifierEnum.kbaseQualifierLength
                    ' The current total length is converted from feet into the units stored in the
                    ' qualifier string before comparing.
                    Diameter = PipeObj(ObjIndex).LengthTotalFeet * Convert_From_Feet(mvarQualifierString(I))
                    ' Accepts a change within ±0.1%. A stored 1000 accepts 999 to 1001.
                    If (Diameter < 0.999 * mvarQualifierValue(I)) Or (Diameter > 1.001 * mvarQualifierValue(I)) Then
                        'a different total pipe length was used when the Kbase Cost was added
                        If Not String.IsNullOrEmpty(ErrString) Then ErrString = ErrString & ", "
                        ErrString = ErrString & "Pipe length has changed from Kbase Cost Data - " &
                            GetObjectiveCostTypeName(CostType, False)
                    End If
                Case kbaseQaulifierEnum.kbaseQualifierRangeSet
                    'get the current range set index
                    ArrayIndex = GetPipeSizeRangeNumber(PipeObj(ObjIndex).PipeSizeRangeName)
                    ' A size range name that is not found gives index 0, so nothing is checked and
                    ' nothing is reported.
                    If ArrayIndex > 0 Then
                        For J = 1 To PipeSizeRange(ArrayIndex).NumDiscreteSizes
                            Diameter = PipeSizeRange(ArrayIndex).DiscreteSizeList(J).TrueDiameter
                            SizeIndex = 0
                            For SizePt = 1 To mvarKBaseCost.NumDataPoints
                                ' Every discrete diameter of the current range must equal a stored
                                ' X value exactly. Single equality is used, with no tolerance.
                                If Diameter = mvarKBaseCost.XValue(SizePt) Then
                                    SizeIndex = SizePt
                                    Exit For
                                End If
                            Next
                            If SizeIndex = 0 Then
                                'a different Pipe Sizing group was used when the Kbase Cost was added
                                If Not String.IsNullOrEmpty(ErrString) Then ErrString = ErrString & ", "
                                ErrString = ErrString & "Common size group used changed from Kbase Cost Data - " &
                                    GetObjectiveCostTypeName(CostType, False)
                                ' Only the first missing size is reported for this qualifier.
                                Exit For
                            End If
                        Next J
                    End If
            End Select
        Next I

    End Sub

    ''' <summary>
    ''' Drops all qualifiers and leaves the arrays with slots 0 and 1.
    ''' </summary>
    Friend Sub ClearAllQualifiers()
        NumQualifiers = 0
        ReDim mvarQualifierID(1)
        ReDim mvarQualifierValue(1)
        ReDim mvarQualifierString(1)
    End Sub

    ''' <summary>
    ''' PartLocation 1 returns the material index, 2 the size index within that material, and any
    ''' other value the type index within that size. For type 2 the three names come from fields 1
    ''' to 3 of RefersToName. Other types use MaterialName, MaterialSize and MaterialType.
    ''' </summary>
    Friend Function GetMSTPartIndex(ByRef PartLocation As Integer, Optional ByRef LocalSizeIndex As Integer = 0) As Integer
        'returns the part index used to get the CostData correlation

        Dim MaterialIndex As Integer
        Dim MatString As String
        Dim SizeString As String
        Dim TypeString As String
        Dim SizeIndex As Integer
        Dim TypeIndex As Integer

        If EXE_Mode Then On Error Resume Next

        If RefersToType = 2 Then
            MatString = GetFieldFromReference(1, RefersToName, sepTypeEnum.SepTypeComma)
        Else
            MatString = MaterialName
        End If
        MaterialIndex = GetMatNameIndex(MatString)
        If PartLocation = 1 Then
            'get the material index
            GetMSTPartIndex = MaterialIndex
        Else
            'get the size index
            With PipeMaterialList(MaterialIndex)
                If RefersToType = 2 Then
                    SizeString = GetFieldFromReference(2, RefersToName, sepTypeEnum.SepTypeComma)
                Else
                    SizeString = MaterialSize
                End If
                SizeIndex = .GetSizeIndex(SizeString)
                If PartLocation = 2 Then
                    GetMSTPartIndex = SizeIndex
                Else
                    'get the Type index
                    If SizeIndex = 0 Then SizeIndex = LocalSizeIndex
                    If SizeIndex > 0 Then
                        With .PipeSize(SizeIndex)
                            If RefersToType = 2 Then
                                TypeString = GetFieldFromReference(3, RefersToName, sepTypeEnum.SepTypeComma)
                            Else
                                TypeString = MaterialType
                            End If
                            TypeIndex = .GetTypeIndex(TypeString)
                            GetMSTPartIndex = TypeIndex
                        End With
                    End If
                End If
            End With
        End If


    End Function

    ''' <summary>
    ''' Returns the share of time an energy cost is active, defaulting to 1. It is computed only for
    ''' type 8 items in a cost group with a non-zero GroupEndHrs. Start and stop times are read in
    ''' Dependent2Units.
    ''' </summary>
    Private Function GetTimeRatio(ByRef TimeStep As Integer) As Single
        If EXE_Mode Then On Error Resume Next

        Dim StepHrs As Single
        Dim GroupHrs As Single
        Dim StartHrs As Single
        Dim StopHrs As Single
        Dim SysHrs As Single
        Dim ClocktimeHr As Single
        Dim NextClockHr As Single
        Dim IntStartTime As Single
        Dim DurationHrs As Single

        GetTimeRatio = 1.0#

        If (GroupIndex > 0) And (RefersToType = 8) Then
            'the cost item may have multiple cycles
            'for the XTS, assume that all cost items are subdivided into 1.0 hour time blocks
            'for the SS, just assume that we can find a formula or table that does modulo values
            'between 0.0 and the CostGroups ending hour value
            'we know that costs for individual pipes have a startTime and StopTime value based only
            'on the length of the pipe. We must assume that the Kbase Cost interval has a matching length
            With EnergyCostDatabase.CostGroup(GroupIndex)
                If .GroupEndHrs = 0.0# Then
                    'this group is for one whole cycle
                    GetTimeRatio = 1.0
                Else
                    StartHrs = StartTime * UNITS.Convert_To_hrs(Dependent2Units)
                    StopHrs = StopTime * UNITS.Convert_To_hrs(Dependent2Units)
                    DurationHrs = StopHrs - StartHrs
                    GroupHrs = .GroupEndHrs - .GroupStartHrs
                    SysHrs = Optimization.CostSettings.SystemLife * UNITS.Convert_To_hrs(Optimization.CostSettings.SystemLifeUnits)
                    ' A negative TimeStep measures over the system life. A TimeStep of 0 or more
                    ' is used only with XTSEnabled, and otherwise the ratio stays 1.
                    If (GroupHrs > 0.0#) And (TimeStep < 0) Then
                        ' An item starting after the system life contributes nothing.
                        If StartHrs > SysHrs Then
                            GetTimeRatio = 0.0#
                        ElseIf (SysHrs / GroupHrs) > 10.0 Then
                            'there are/is more than 10 whole cycles in the System Life
                            GetTimeRatio = DurationHrs / GroupHrs
                        Else
                            ' With 10 or fewer cycles in the life, each cycle is counted, clipped
                            ' at SysHrs. For example, SysHrs 48, a 24 hr group, start 20 and
                            ' duration 6 give 6 + 4 = 10, then 10/48. With more than 10 cycles,
                            ' the average DurationHrs / GroupHrs is used, so 6 of 24 gives 0.25.
                            GetTimeRatio = 0.0#
                            ClocktimeHr = StartHrs
                            Do While ClocktimeHr < SysHrs
                                'the cost item may start before or after the last cycle that starts before system Life starts
                                If ClocktimeHr + DurationHrs > SysHrs Then
                                    'the cost item ends after the system lifetime, so only the
                                    'portion of time that is < sysHrs needs to be counted
                                    GetTimeRatio = GetTimeRatio + (SysHrs - ClocktimeHr)
                                Else
                                    GetTimeRatio = GetTimeRatio + DurationHrs
                                End If
                                ClocktimeHr = ClocktimeHr + GroupHrs
                            Loop
                            'normalize GetTimeRatio
                            GetTimeRatio = GetTimeRatio / SysHrs
                        End If
                    ElseIf (GroupHrs > 0.0#) And XTSEnabled Then
                        'this is the single time step case
                        'all costs occur over multiple cycles starting at 
                        'StepTime and ending when the cost item ends
                        StepHrs = COMPDATA.TransientControl.TimeStepSeconds / 3600.0#
                        ' The step window runs from StepHrs × TimeStep to StepHrs × (TimeStep +
                        ' 1), offset by the transient start. The transient times are given in
                        ' seconds and divided by 3600 to get hrs.
                        NextClockHr = StepHrs * (TimeStep + 1) + COMPDATA.TransientControl.StartTimeSeconds / 3600.0#

                        ' An item starting after the transient stop contributes nothing.
                        If StartHrs > COMPDATA.TransientControl.StopTimeSeconds / 3600.0# Then
                            GetTimeRatio = 0.0#
                        ElseIf (StepHrs / GroupHrs) > 10.0 Then
                            'there are/is more than 10 whole cycles in the current time step
                            GetTimeRatio = DurationHrs / GroupHrs
                        Else
                            GetTimeRatio = 0.0#
                            ClocktimeHr = StepHrs * TimeStep + COMPDATA.TransientControl.StartTimeSeconds / 3600.0#
                            IntStartTime = Int(ClocktimeHr / GroupHrs) * GroupHrs + StartHrs
                            If IntStartTime > ClocktimeHr Then
                                'just catching a later cycle?
                                ClocktimeHr = IntStartTime
                            End If
                            Do While ClocktimeHr < NextClockHr
                                'the cost item may start before or after the last cycle that starts before system Life starts
                                If (ClocktimeHr < IntStartTime) Or (ClocktimeHr >= IntStartTime + DurationHrs) Then
                                    'this cost cycle must have begun at the most recent time interval
                                    'this applies to all cost cycles that finished before the start of this time step, but that
                                    'were present through a part of the most recent time interval
                                    ClocktimeHr = IntStartTime
                                ElseIf (IntStartTime <= ClocktimeHr) And IntStartTime + DurationHrs >= NextClockHr Then
                                    'all cost cycles > 0 that end near the end of time interval > 0
                                    GetTimeRatio = NextClockHr
                                    'need to force this computer into the next time interval
                                    ClocktimeHr = IntStartTime
                                ElseIf (IntStartTime + DurationHrs) < NextClockHr Then
                                    'the cost item ends in one of the middle cycles, so only the
                                    'portion of time that is < sysHrs needs to be counted
                                    GetTimeRatio = GetTimeRatio + DurationHrs - (ClocktimeHr - IntStartTime)
                                    'need to force this computer into the next time interval
                                    ClocktimeHr = IntStartTime
                                ElseIf IntStartTime + DurationHrs >= NextClockHr Then
                                    'the cost item must end in the current time interval
                                    GetTimeRatio = GetTimeRatio + NextClockHr - IntStartTime
                                End If
                                ClocktimeHr = ClocktimeHr + GroupHrs
                                IntStartTime = ClocktimeHr
                            Loop
                            'normalize GetTimeRatio
                            GetTimeRatio = GetTimeRatio / NextClockHr
                        End If
                    End If
                End If
            End With
        End If


    End Function

    Friend Property KBaseCost() As CRawDataSet
        Get
            KBaseCost = mvarKBaseCost
        End Get
        Set(ByVal value As CRawDataSet)
            mvarKBaseCost = value
        End Set
    End Property

    ''' <summary>
    ''' "None" is the marker compared against SizeScaleTable for no size table. mvarVersion 1 is the
    ''' version written into Kbase records. The empty data set gives the table branches of
    ''' BuildCostItemData and CalcKBaseCost an object to use. The qualifier arrays are left
    ''' unallocated until AddQualifier or ClearAllQualifiers creates them.
    ''' </summary>
    Private Sub Class_Initialize_Renamed()
        CostFileName = "None"
        CostDBDesc = "None"
        SizeScaleTable = "None"
        TimeScaleTable = "None"
        MaterialName = "None"
        MaterialSize = "None"
        MaterialType = "None"
        DependentUnits = "None"
        Dependent2Units = "None"
        IsKBaseCost = False
        NumQualifiers = 0
        mvarKBaseCost = New CRawDataSet
        mvarVersion = 1
    End Sub

    Friend Sub New()
        Class_Initialize_Renamed()
    End Sub

End Class
