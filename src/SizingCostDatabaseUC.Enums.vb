' Holds the private enumerations and one public delegate that this user control shares across its
' parts. The enumerations cover option buttons, object and database kinds, cost table modes,
' units, change kinds, and the column and row indices of the assign and modify grids. Several
' enums give more than one name to the same value. Where names share a value, turning a value back
' into a name through Enum methods may return either name.
Partial Friend Class SizingCostDatabaseUC
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Values 0 to 3 follow the order of dbObjectTypeEnum (pipe, pump, control valve, junction), so
    ''' the two enums give equal integers for matching kinds. optbuttonNothing at -1 has no
    ''' counterpart there.
    ''' </summary>
    Private Enum optbuttonIconsEnum
        optbuttonNothing = -1
        optbuttonPipeParameters = 0
        optbuttonPumpParameters = 1
        optbuttonControlValveParameters = 2
        optbuttonGeneralJctParameters = 3
    End Enum

    Private Enum dbObjectTypeEnum
        dbPipes = 0
        dbPumps = 1
        dbCVs = 2
        dbJcts = 3
    End Enum

    'Assign cost database types
    Private Enum dbTypeEnum
        CDB = 0
        EDB = 1
    End Enum

    Private Enum dbCostTableMode
        dbCostTablesContinuous = 0
        dbCostTablesDiscrete = 1
        dbCostTablesMixed = 2
    End Enum

    Private Enum dbMultiplierUnitType
        dbMultUnitPercent = 0
        dbMultUnitDecimal = 1
    End Enum

    ''' <summary>
    ''' Members run from the largest unit (years, 0) to the smallest (seconds, 6).
    ''' </summary>
    Private Enum dbServiceDurationUnitType
        dbServiceUnitYears = 0
        dbServiceUnitMonths = 1
        dbServiceUnitWeeks = 2
        dbServiceUnitDays = 3
        dbServiceUnitHours = 4
        dbServiceUnitMinutes = 5
        dbServiceUnitSeconds = 6
    End Enum

    Private Enum gridTypeEnum
        Assign = 0
        Modify = 1
    End Enum

    'Assign Grid Columns
    Private Enum dbGRDAssignGeneralColEnum
        colWkspNumber = 0
        colName = 1
        colAllCDBs = 2
        colSelectedCDBs = 3
    End Enum

    Private Enum dbGRDAssignValveColEnum
        colWkspNumber = 0
        colName = 1
        colAllCDBs = 2
        colSelectedCDBs = 3
    End Enum

    Private Enum dbGRDAssignPumpColEnum
        colWkspNumber = 0
        colName = 1
        colAllCDBs = 2
        colSelectedCDBs = 3
    End Enum

    Private Enum dbGRDAssignJctColEnum
        colWkspNumber = 0
        colJctType = 1
        colAllCDBs = 2
        colSelectedCDBs = 3
    End Enum

    Private Enum dbGRDAssignPipeColEnum
        colGroupName = 0
        colName = 1
        colAllCDBs = 2
        colSelectedCDBs = 3
    End Enum

    'Modify Grid Columns
    Private Enum dbGRDModifyValveColEnum
        colWkspNumber = 0
        colName = 1
        colMultMaterial = 2
        colMultInstallation = 3
        colMultMaintenance = 4
        colDurFull = 5
        colDurPartial = 6
        colDurStart = 7
        colDurEnd = 8
    End Enum

    ''' <summary>
    ''' The extra operation multiplier at 5 shifts the duration block one column right. For example,
    ''' colDurEnd is 9 here but 8 for valves, so the two layouts cannot share duration indices.
    ''' </summary>
    Private Enum dbGRDModifyPumpColEnum
        colWkspNumber = 0
        colName = 1
        colMultMaterial = 2
        colMultInstallation = 3
        colMultMaintenance = 4
        colMultOperation = 5
        colDurFull = 6
        colDurPartial = 7
        colDurStart = 8
        colDurEnd = 9
    End Enum

    Private Enum dbGRDModifyJctColEnum
        colWkspNumber = 0
        colJctType = 1
        colMultMaterial = 2
        colMultInstallation = 3
        colMultMaintenance = 4
        colDurFull = 5
        colDurPartial = 6
        colDurStart = 7
        colDurEnd = 8
    End Enum

    ''' <summary>
    ''' This layout has eleven columns (0–10). An apply-all column comes before each block: 1 for
    ''' multipliers and 6 for duration.
    ''' </summary>
    Private Enum dbGRDModifyPipeColEnum
        colGroupName = 0
        colApplyAllMultipliers = 1
        colMultMaterial = 2
        colMultInstallation = 3
        colMultMaintenance = 4
        colMultLosses = 5
        colApplyAllDuration = 6
        colDurFull = 7
        colDurPartial = 8
        colDurStart = 9
        colDurEnd = 10
        ' The same columns under the names SetModifyGridGroupRowFields uses.
        colExcludeCol = colApplyAllMultipliers
        UpstreamCol = colMultMaterial
        DownStreamCol = colMultInstallation
        GeoMeanCol = colMultMaintenance
        NomMinCol = colMultLosses
        DurStartCol = colApplyAllDuration
        FullDurCol = colDurFull
        SpecDurCol = colDurPartial
        StartCol = colDurStart
        EndCol = colDurEnd
    End Enum

    ''' <summary>
    ''' Any function that takes a child row index and returns Object matches this delegate, so
    ''' callers must cast the result.
    ''' </summary>
    Public Delegate Function Edit(childRow As Integer) As Object

    ''' <summary>
    ''' Positions 0–8 match the valve layout, with column 4 carrying either losses or operation.
    ''' colMultipliersStartCol through colDurationEndCol (9–12) lie past colDurEnd at 8.
    ''' </summary>
    Private Enum dbGRDModifyGeneralColEnum
        colWkspNumber = 0
        colMultMaterial = 1
        colMultInstallation = 2
        colMultMaintenance = 3
        colMultLosses_Operation = 4
        colDurFull = 5
        colDurPartial = 6
        colDurStart = 7
        colDurEnd = 8
        colMultipliersStartCol = 9
        colMultipliersEndCol = 10
        colDurationStartCol = 11
        colDurationEndCol = 12
        ' Columns of the pipe tab (dbGRDModifyPipeColEnum) as the cell-click code names them: group, apply-all
        ' multipliers, first and last multiplier, apply-all duration.
        colCostGroup = 0
        colMults = 1
        colLabFactors = 2
        colRestFactors = 5
        colServiceType = 6
    End Enum
    ''' <summary>
    ''' The values 0 and 1 are plain ordinals, not powers of two, so each names a single change and
    ''' cannot be combined bitwise.
    ''' </summary>
    Private Enum unitChangeType 'Flags to indicate when a modify multiplier units have been updated
        unitChangeMultipliers = 0  'Multiplier units have been modified
        unitChangeDuration = 1     'Service start/end units have been modified
    End Enum

    ''' <summary>
    ''' Groups run in blocks: cost database assignment at 0–3, EDB assignment at 4–7, multipliers at
    ''' 8–11, service at 12–16 and discrete at 17–18. The assign blocks share the order all,
    ''' selected, check, uncheck. So each EDB value is the matching one plus 4:
    ''' dbAssignCBDCheckSingle 2 gives dbAssignEDBCheckSingle 6.
    ''' </summary>
    Private Enum dbChangeType 'Used to indicate the inputs
        dbAssignCBDAll = 0
        dbAssignCBDSelected = 1
        dbAssignCBDCheckSingle = 2
        dbAssignCDBUncheckSingle = 3
        dbAssignEDBAll = 4
        dbAssignEDBSelected = 5
        dbAssignEDBCheckSingle = 6
        dbAssignEDBUncheckSingle = 7
        dbModifyMultMaterial = 8
        dbModifyMultInstallation = 9
        dbModifyMultMaintenance = 10
        dbModifyLosses_or_Operation = 11
        dbModifyServiceStart = 12
        dbModifyServiceEnd = 13
        dbModifyServiceBoth = 14
        dbModifyServiceFull = 15
        dbModifyServicePartial = 16
        dbModifyDiscreteNo = 17
        dbModifyDiscreteYes = 18
    End Enum

    Private Enum dbGRDModifyModifierType 'Modifier type - multipliers, duration, continuous/discrete
        modMultipliers = 0
        modDuration = 1
        modDiscrete = 2
        modContinuous = 3
    End Enum

    ''' <summary>
    ''' The two header rows come first (0 and 1), and the units row follows at 2.
    ''' </summary>
    Private Enum dbGRDModifyRowEnum
        rowHeader1 = 0
        rowHeader2 = 1
        rowUnits = 2
    End Enum

    ''' <summary>
    ''' Negative values mark pipe rows that are not cost groups. Zero and one mark a group and its
    ''' child row.
    ''' </summary>
    Private Enum dbGRDModifyPipeRowTypeEnum
        rowNoPipesInGroup = -2
        rowNoCostGroup = -1
        rowCostGroup = 0
        rowCostGroupChild = 1
    End Enum

    Private Enum dbGRDAssignRowEnum
        rowHeaderTitles = 0
        rowHeaderDatabaseSelections = 1
    End Enum

    ''' <summary>
    ''' Only the not-in-group row is negative. The others rise from size group (0) through range set
    ''' (1) to a single pipe (2).
    ''' </summary>
    Private Enum dbGRDAssignPipeRowTypeEnum
        rowNotInGroup = -1
        rowCommonSizeGroups = 0
        rowRangeSet = 1
        rowPipe = 2
    End Enum

End Class
