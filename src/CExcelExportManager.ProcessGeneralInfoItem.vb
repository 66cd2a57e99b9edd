' Writes one general-information export item into an Excel worksheet. It turns the item's start
' cell into a row and column, then uses the item's parameter ID to build one localized "label:
' value" or "label= value" string. That string comes from project, scenario or first-project-fluid
' data and is written to that cell. For the project general-output parameter it instead copies the
' items of an output form's list box and writes them downward from the start cell, one per row.
' CheckForCellData is called before every write, and ProcessComments adds a cell note when the
' export item asks for Excel comments.
Option Strict Off
Option Explicit On

Imports CodeBase.CommonStrings
Imports CodeBase.PRODUCT
Imports Microsoft.Office.Interop

Partial Friend Class CExcelExportManager
	
#Region " Declarations "
#End Region

    ''' <summary>
    ''' The target cell comes only from ExportItem.StartCell. ExportItemRow does not position
    ''' anything here and is only passed on to CheckForCellData and ProcessComments.
    ''' </summary>
    Private Sub ProcessExcelExportItemOther(ByRef ExcelWorksheet As Excel.Worksheet, ByRef ExportItem As CExcelExportItem, ByVal ExportItemRow As Integer)

        Dim ConstantText As String
        Dim ConstantCellValue As String = ""
        Dim NumberOfRows As Integer = 0
        Dim NumberOfColumns As Integer = 0
        Dim FirstConstantText As String = ""
        Dim FluidNumber As Integer = 0
        Dim FirstColumn As Integer = 0
        Dim FirstRow As Integer = 0
        Dim CellRef As String = ""
        Dim VariableBehavior As String = ""
        Dim sep As String = ""
        ' temList stays Nothing unless the project general-output case runs, and the If after the
        ' Select uses that to choose between writing one cell and writing a column of lines.
        Dim temList As List(Of String)

        ' FirstRow and FirstColumn start at 0 and are handed over here to receive the start cell's
        ' row and column; every later write is offset from them.
        CommonStrings.ConvertExcelCellReferenceToRC(ExportItem.StartCell, FirstRow, FirstColumn, CellRef)

        ' A "Default " prefix is set only when liquid-only or specified-only properties are
        ' calculated and ConstantDensity is not True_Renamed. For example, liquid-only with
        ' variable density gives "Default Density= ...", while all-variable, all-constant or any
        ' other setting gives no prefix.
        Select Case COMPDATA.SystemData.VariableProperties
            Case GlobalConstants.CalculateAllVariableProperties
                VariableBehavior = ""
            Case GlobalConstants.CalculateOnlyLiquidProperties
                If COMPDATA.SystemData.ConstantDensity = GlobalConstants.True_Renamed Then
                    VariableBehavior = ""
                Else
                    VariableBehavior = "Default "
                End If
            Case GlobalConstants.CalculateOnlySpecifiedProperties
                If COMPDATA.SystemData.ConstantDensity = GlobalConstants.True_Renamed Then
                    VariableBehavior = ""
                Else
                    VariableBehavior = "Default "
                End If
            Case GlobalConstants.AllChemPakPropertiesConstant
                VariableBehavior = ""
        End Select


        ' The Case values come from three different constant groups (general info, system data,
        ' project text), and Select Case takes the first match. Their numeric values must stay
        ' distinct for each parameter to reach its branch. When no branch assigns ConstantText, it
        ' is still Nothing when written.
        Select Case ExportItem.ParameterID

            Case GlobalConstants.eGeneralInfoTypes.OutputFileTitle
                ConstantText = LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Title") & ": " & COMPDATA.OutputData.Title.Trim
            Case GlobalConstants.eGeneralInfoTypes.RunDateAndTime
                ' The run start time from SolveMod is concatenated as-is, so its format is
                ' whatever that value's string conversion gives.
                ConstantText = LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Analysis run on") & ": " & SolveMod.StartDateAndTime
            Case GlobalConstants.eGeneralInfoTypes.InputFileName
                ConstantText = LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Input File") & ": " & GlobalMod.ProjectPathName
            Case GlobalConstants.eGeneralInfoTypes.OutputFileName
                    ' The output file and both scenario entries read the scenario selected by
                    ' ScenarioMgr.CurrentNumber.
                    ConstantText = LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Output File") & ": " & COMPDATA.ScenarioMgr.Scenario(COMPDATA.ScenarioMgr.CurrentNumber).TransientOutputFileNameFullPath
            Case GlobalConstants.eGeneralInfoTypes.ScenarioNameOnly
                ConstantText = LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Scenario") & ": " & COMPDATA.ScenarioMgr.Scenario(COMPDATA.ScenarioMgr.CurrentNumber).Name
            Case GlobalConstants.eGeneralInfoTypes.ScenarioNameAndFullPath
                ConstantText = LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Scenario") & ": " & COMPDATA.ScenarioMgr.Scenario(COMPDATA.ScenarioMgr.CurrentNumber).FullPath
            ' This branch names the property database for the fluid type, not the fluid itself.
            ' Only ProjectFluid(1) is looked at, and a fluid type not listed here leaves
            ' ConstantText unassigned.
            Case GlobalConstants.eSystemDataTypes.FluidName
                Select Case COMPDATA.SystemData.ProjectFluid(1).FluidType
                    Case GlobalConstants.FluidTypeEnum.ftUser
                        ConstantText = LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Fluid Database") & ": " & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "User Specified")
                    Case GlobalConstants.FluidTypeEnum.ftSIFluid
                        ConstantText = LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Fluid Database") & ": RENVEVIA Standard"
                        Case GlobalConstants.FluidTypeEnum.ftSIFluidMix
                        ConstantText = LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Fluid Database") & ": Chempak"
                    Case GlobalConstants.FluidTypeEnum.ftSIFluidMixture
                        ConstantText = LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Fluid Database") & ": Chempak Mixture"
                Case GlobalConstants.FluidTypeEnum.ftSteam
                        ConstantText = LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Fluid Database") & ": ASME Steam/Water Tables"
                    Case GlobalConstants.FluidTypeEnum.ftBayer
                        ConstantText = LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Fluid Database") & ": Bayer Liquor"
                Case GlobalConstants.FluidTypeEnum.ftREFPROP
                    ConstantText = LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Fluid Database") & ": REFPROP"
                Case GlobalConstants.FluidTypeEnum.ftREFPROPmixture
                    ConstantText = LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Fluid Database") & ": REFPROP Mixture"
                End Select
            Case GlobalConstants.eSystemDataTypes.FluidAlias
                With COMPDATA.SystemData.ProjectFluid(1)


                    ' User fluids always show the alias after "= ". All other listed types use ":
                    ' " and follow the alias rule below.
                    Select Case COMPDATA.SystemData.ProjectFluid(1).FluidType
                        Case CodeBase.GlobalConstants.FluidTypeEnum.ftUser
                            ConstantText = LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Fluid") & "= " & .FluidNameAlias.Trim

                        Case CodeBase.GlobalConstants.FluidTypeEnum.ftSIFluid, CodeBase.GlobalConstants.FluidTypeEnum.ftSIFluidMix, CodeBase.GlobalConstants.FluidTypeEnum.ftSIFluidMixture, CodeBase.GlobalConstants.FluidTypeEnum.ftSteam, CodeBase.GlobalConstants.FluidTypeEnum.ftBayer, CodeBase.GlobalConstants.FluidTypeEnum.ftREFPROP, CodeBase.GlobalConstants.FluidTypeEnum.ftREFPROPmixture
                            ' The real name is appended in parentheses only when the alias is
                            ' non-empty and differs from it, so alias "Coolant" with name "Water"
                            ' gives "Fluid: Coolant (Water)". An empty or matching alias shows
                            ' just the name. sep is never changed from "", so it adds nothing.
                            If .FluidNameAlias <> .FluidName And Not EmptyString(.FluidNameAlias) Then
                                ConstantText = LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Fluid") & sep & ": " & .FluidNameAlias & " (" & .FluidName & ")"
                            Else
                                ConstantText = LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Fluid") & sep & ": " & .FluidName
                            End If

                    End Select
                End With
            ' Only mix, mixture, steam and REFPROP fluid types report a pressure. User, standard
            ' SI and Bayer fluids fall to Case Else and get a bare "N/A" with no prefix or label.
            Case GlobalConstants.eSystemDataTypes.FluidPressure
                Select Case COMPDATA.SystemData.ProjectFluid(1).FluidType
                    Case CodeBase.GlobalConstants.FluidTypeEnum.ftSIFluidMix, CodeBase.GlobalConstants.FluidTypeEnum.ftSIFluidMixture, CodeBase.GlobalConstants.FluidTypeEnum.ftSteam, CodeBase.GlobalConstants.FluidTypeEnum.ftREFPROP, CodeBase.GlobalConstants.FluidTypeEnum.ftREFPROPmixture
                        ' Without pressure units the label is kept and the value is replaced by
                        ' the GENERAL group's "Unspecified" text.
                        If UnitsExist((COMPDATA.SystemData.PressureUnits)) Then
                            ConstantText = VariableBehavior & LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Pressure") & "= " & ToSTR(COMPDATA.SystemData.Pressure) & " " & COMPDATA.SystemData.PressureUnits
                        Else
                            ConstantText = VariableBehavior & LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Pressure") & "= " & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Unspecified")
                        End If
                    Case Else
                        ConstantText = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "N/A")
                End Select

            Case GlobalConstants.eSystemDataTypes.FluidTemperature

                Select Case COMPDATA.SystemData.ProjectFluid(1).FluidType
                    Case CodeBase.GlobalConstants.FluidTypeEnum.ftUser
                        ConstantText = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "N/A")
                    Case CodeBase.GlobalConstants.FluidTypeEnum.ftSIFluid
                        If UnitsExist((COMPDATA.SystemData.TemperatureUnits)) Then
                            ' For a standard SI fluid the independent variable decides the label.
                            ' 0 gives "Temperature", the two solids types give "Solids", and both
                            ' still print the Temperature value. Any other type value leaves
                            ' ConstantText unassigned.
                            Select Case COMPDATA.SystemData.ProjectFluid(1).IndependentVariableType
                                Case 0
                                    ConstantText = VariableBehavior & LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Temperature") & "= " & ToSTR(COMPDATA.SystemData.Temperature) & " " & COMPDATA.SystemData.TemperatureUnits
                                Case CodeBase.GlobalConstants.IndependentVariableTypeEnum.TSolid, CodeBase.GlobalConstants.IndependentVariableTypeEnum.TothSolid
                                    ConstantText = VariableBehavior & LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Solids") & "= " & ToSTR(COMPDATA.SystemData.Temperature) & " " & COMPDATA.SystemData.TemperatureUnits
                            End Select


                        Else
                            ' A standard SI fluid without temperature units gets a bare "N/A",
                            ' while the other fluid types below keep the prefix and label and show
                            ' "N/A" as the value.
                            ConstantText = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "N/A")
                        End If

                    Case CodeBase.GlobalConstants.FluidTypeEnum.ftSIFluidMix, CodeBase.GlobalConstants.FluidTypeEnum.ftSIFluidMixture, CodeBase.GlobalConstants.FluidTypeEnum.ftSteam, CodeBase.GlobalConstants.FluidTypeEnum.ftBayer, CodeBase.GlobalConstants.FluidTypeEnum.ftREFPROP, CodeBase.GlobalConstants.FluidTypeEnum.ftREFPROPmixture
                        If UnitsExist((COMPDATA.SystemData.TemperatureUnits)) Then
                            ConstantText = VariableBehavior & LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Temperature") & "= " & ToSTR(COMPDATA.SystemData.Temperature) & " " & COMPDATA.SystemData.TemperatureUnits
                        Else
                            ConstantText = VariableBehavior & LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Temperature") & "= " & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "N/A")
                        End If
                End Select
            ' Density, viscosity and vapor pressure are written for every fluid type. Their
            ' missing-units text is looked up in the SYSTEM_PROPERTIES group, unlike pressure,
            ' which uses GENERAL.
            Case GlobalConstants.eSystemDataTypes.FluidDensity
                If UnitsExist((COMPDATA.SystemData.DensityUnits)) Then
                    ConstantText = VariableBehavior & LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Density") & "= " & ToSTR(COMPDATA.SystemData.Density) & " " & COMPDATA.SystemData.DensityUnits
                Else
                    ConstantText = VariableBehavior & LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Density") & "= " & LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Unspecified")
                End If

            Case GlobalConstants.eSystemDataTypes.Viscosity
                If UnitsExist((COMPDATA.SystemData.ViscosityUnits)) Then
                    ConstantText = VariableBehavior & LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Viscosity") & "= " & ToSTR(COMPDATA.SystemData.Viscosity) & " " & COMPDATA.SystemData.ViscosityUnits
                Else
                    ConstantText = VariableBehavior & LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Viscosity") & "= " & LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Unspecified")
                End If

            Case GlobalConstants.eSystemDataTypes.VaporPressure
                If UnitsExist((COMPDATA.SystemData.VaporPressureUnits)) Then
                    ConstantText = VariableBehavior & LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Vapor Pressure") & "= " & ToSTR(COMPDATA.SystemData.VaporPressure) & " " & COMPDATA.SystemData.VaporPressureUnits
                Else
                    ConstantText = VariableBehavior & LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Vapor Pressure") & "= " & LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Unspecified")
                End If
            ' Each list-box item is converted to String as it is read, which Option Strict Off
            ' allows implicitly. The order of the items becomes the order of the rows.
            Case GlobalConstants.eProjectTextTypes.OutputProjectGeneralInfo
                temList = New List(Of String)
                Dim colItem As String
                For Each colItem In GlobalMod.FORMOutput.LST_GeneralOutput.Items
                    temList.Add(colItem)
                Next

        End Select

        ' Single-value path: one checked write of ConstantText into the start cell.
        If temList Is Nothing Then

            ' ExcelWorkbook is a class member, not a parameter, so it must already refer to the
            ' open workbook when this method runs.
            CheckForCellData(ExcelWorkbook.Name, ExcelWorksheet, WhatDataIsOverwritten.Data, ExportItemRow, FirstRow, FirstColumn)
            ExcelWorksheet.Cells(FirstRow, FirstColumn).Value2 = ConstantText
            ' The note category "General Information" marks single-value items; the list path
            ' below uses "General Output Information" instead.
            If ExportItem.ExcelComments Then ProcessComments(ExcelWorksheet, ExportItemRow, FirstRow, FirstColumn, "General Information", "None")


        Else
            ' count is the row offset, so line n goes to FirstRow + n. A start cell of B5 with
            ' three lines fills B5, B6 and B7, and each of those cells is checked before it is
            ' written.
            Dim count As Integer = 0
            For Each aString As String In temList
                'We have a list of general output lines and we need to loop through them and output them below each other
                CheckForCellData(ExcelWorkbook.Name, ExcelWorksheet, WhatDataIsOverwritten.Data, ExportItemRow, FirstRow + count, FirstColumn)
                ExcelWorksheet.Cells(FirstRow + count, FirstColumn).Value2 = aString
                ' Blank or whitespace-only lines are still written so the row spacing is kept, but
                ' they get no comment.
                If ExportItem.ExcelComments And aString.Trim <> "" Then
                    ProcessComments(ExcelWorksheet, ExportItemRow, FirstRow + count, FirstColumn, "General Output Information", "None")
                End If
                count += 1
            Next
        End If

        End Sub
    End Class
