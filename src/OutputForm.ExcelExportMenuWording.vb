' Builds the caption for the right-click menu entry that adds output grid content to the Excel
' export manager, and handles two grid events on the output form. GetWordingForExcelExportMenu
' first has the export manager describe the last grid click: object type, object index, unit label
' and column. It then maps the object type to a localized table name and table caption. For single
' value and row exports it also builds an object identifier such as "P12" or "J3", and finally
' joins these pieces into one phrase per export type. The mouse-up handler records the clicked
' cell of a junction output grid and hides the shared tooltip on a right click in the first
' column, while the collapse handler resets a stored offset, moves the summary grid to column 0
' and repaints.
#Region "Imports"
Imports System.Math
Imports System.Data.SqlClient
Imports DevExpress.XtraEditors
Imports DevExpress.XtraBars
Imports DevExpress.Utils
Imports DevExpress.XtraCharts
Imports C1.Win.C1FlexGrid
#End Region

Partial Friend Class OutputForm
    Inherits System.Windows.Forms.Form


#Region "Excel Manager"
    ''' <summary>
    ''' Returns the menu caption for the given export type, framed by StartString and EndString.
    ''' Single value and row captions name one object, a column caption names the whole table
    ''' through TableName, and a table caption uses TableExcel. Any ExportType other than the four
    ''' handled leaves the result as Nothing.
    ''' </summary>
    Private Function GetWordingForExcelExportMenu(ByVal ExportType As CExcelExportManager.ExportTypeEnum) As String
        'NOTE: Try to keep the right click menus consistent with Excel Export right click menu names
        '   (AFTMod.ExcelExportMgr.SetTitlesForExport())
        'Get info that applies to all exports
        Dim ExportString As String
        Dim StartString As String = "Add"
        Dim EndString = "to Excel Export Manager..."
        Dim ObjIndex As Integer
        Dim ObjectType As COMPDATA.objtypesEnum
        Dim TableName As String
        Dim TableExcel As String
        Dim Row As Integer
        Dim Col As String
        Dim UnitLabel As String
        ' This call is the only place ObjectType, ObjIndex, Row, UnitLabel and Col get their
        ' values, so it must run before both Select blocks below. Row and Col are not read again
        ' in this function.
        GlobalMod.ExcelExportMgr.GetInfoFromGridClick(QuickGrid, ExportType, ObjectType, ObjIndex, Row, UnitLabel, Col)

        'Fill TableName parameter for:
        '    Sizing table view output forms
        '    I-module output forms (the transients)
        Select Case ObjectType
            ' All pipe-like output types share the localized "Pipe" name for column captions. The
            ' table caption is overridden only for slurry output and transient max/min. Object
            ' types not listed in this Select leave TableName and TableExcel unassigned, and VB's
            ' & operator then concatenates them as empty text.
            Case COMPDATA.objtypesEnum.objtypePipe, COMPDATA.objtypesEnum.objtypePipeInternal, COMPDATA.objtypesEnum.objtypeSlurryOutput, COMPDATA.objtypesEnum.objtypePipeHTOutput, _
                COMPDATA.objtypesEnum.objtypePipeTransient, COMPDATA.objtypesEnum.objtypeSlurryTransient, COMPDATA.objtypesEnum.objtypePipeTransientMaxMin
                TableName = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Pipe")
                TableExcel = TableName
                If ObjectType = COMPDATA.objtypesEnum.objtypeSlurryOutput Then
                    TableExcel = LanguageObj.GetLangString(LangGroupEnum.langgroupSTARTUP_CONTROL, "Slurry")
                End If
                If ObjectType = COMPDATA.objtypesEnum.objtypePipeTransientMaxMin Then
                    TableExcel = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Transient Max/Min")
                End If
                'non-pipes
            Case COMPDATA.objtypesEnum.objtypeJct
                ' The grid's Tag decides the name. Only the exact text "Junction Output" gives the
                ' generic junction name. Any other tag has "Output" stripped before the lookup in
                ' the junction-type group, so "Valve Output" is looked up as "Valve".
                If QuickGrid.Tag = "Junction Output" Then
                    TableName = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Junction")
                    TableExcel = TableName
                Else
                    TableName = LanguageObj.GetLangString(LangGroupEnum.langgroupJCT_TYPE, QuickGrid.Tag.Replace("Output", "").Trim)
                    TableExcel = TableName
                End If
            Case COMPDATA.objtypesEnum.objtypePumpSummary
                If GetAppNumber() = 6 Then 'COM1(uses compressor instead of pump)
                    TableName = LanguageObj.GetLangString(LangGroupEnum.langgroupJCT_TYPE, "Compressor/Fan")
                    TableExcel = LanguageObj.GetLangString(LangGroupEnum.langgroupPUMP_INFO, "Compressor/Fan Summary")
                Else
                    TableName = LanguageObj.GetLangString(LangGroupEnum.langgroupJCT_TYPE, "Pump")
                    TableExcel = LanguageObj.GetLangString(LangGroupEnum.langgroupPUMP_INFO, "Pump Summary")
                End If


            Case COMPDATA.objtypesEnum.objtypeValveSummary
                TableName = LanguageObj.GetLangString(LangGroupEnum.langgroupJCT_TYPE, "Valve")
                TableExcel = LanguageObj.GetLangString(LangGroupEnum.langgroupVALVE_INFO, "Valve Summary")

            Case COMPDATA.objtypesEnum.objtypeHexSummary
                TableName = LanguageObj.GetLangString(LangGroupEnum.langgroupJCT_TYPE, "Heat Exchanger")
                TableExcel = LanguageObj.GetLangString(LangGroupEnum.langgroupHEX_INFO, "Heat Exchanger Summary")

            Case COMPDATA.objtypesEnum.objtypeTankSummary
                If GetAppNumber() = 6 Then
                    TableName = LanguageObj.GetLangString(LangGroupEnum.langgroupJCT_TYPE, "Tank")
                    TableExcel = LanguageObj.GetLangString(LangGroupEnum.langgroupTANK_INFO, "Tank Summary")
                Else
                    TableName = LanguageObj.GetLangString(LangGroupEnum.langgroupJCT_TYPE, "Reservoir")
                    TableExcel = LanguageObj.GetLangString(LangGroupEnum.langgroupTANK_INFO, "Reservoir Summary")
                End If
            Case COMPDATA.objtypesEnum.objtypeGSCGoal
                TableName = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "GSC Goals")
                TableExcel = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "GSC Goals")
            Case COMPDATA.objtypesEnum.objtypeGSCVariable
                TableName = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "GSC Variables")
                TableExcel = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "GSC Variables")
            Case COMPDATA.objtypesEnum.objtypeJctTransient
                If QuickGrid.Tag = "Junction Transient" Then
                    TableName = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Junction")
                    TableExcel = TableName
                Else
                    ' Same rule as the steady-state junction grid, but the word "Transient" is
                    ' stripped, so a tag of "Pump Transient" is looked up as "Pump".
                    TableName = LanguageObj.GetLangString(LangGroupEnum.langgroupJCT_TYPE, QuickGrid.Tag.Replace("Transient", "").Trim)
                    TableExcel = TableName
                End If
            Case COMPDATA.objtypesEnum.objtypePumpTransient
                If GetAppNumber() = 6 Then
                    TableName = LanguageObj.GetLangString(LangGroupEnum.langgroupJCT_TYPE, "Compressor/Fan")
                    TableExcel = LanguageObj.GetLangString(LangGroupEnum.langgroupPUMP_INFO, "Compressor/Fan Transient")
                Else
                    TableName = LanguageObj.GetLangString(LangGroupEnum.langgroupJCT_TYPE, "Pump")
                    TableExcel = LanguageObj.GetLangString(LangGroupEnum.langgroupPUMP_INFO, "Pump Transient")
                End If


            Case COMPDATA.objtypesEnum.objtypeValveTransient
                TableName = LanguageObj.GetLangString(LangGroupEnum.langgroupJCT_TYPE, "Valve")
                TableExcel = LanguageObj.GetLangString(LangGroupEnum.langgroupVALVE_INFO, "Valve Transient")

            Case COMPDATA.objtypesEnum.objtypeHexTransient
                TableName = LanguageObj.GetLangString(LangGroupEnum.langgroupJCT_TYPE, "Heat Exchanger")
                TableExcel = LanguageObj.GetLangString(LangGroupEnum.langgroupHEX_INFO, "Heat Exchanger Transient")

            Case COMPDATA.objtypesEnum.objtypeTankTransient
                If GetAppNumber() = 6 Then
                    TableName = LanguageObj.GetLangString(LangGroupEnum.langgroupJCT_TYPE, "Tank")
                    TableExcel = LanguageObj.GetLangString(LangGroupEnum.langgroupTANK_INFO, "Tank Transient")
                Else
                    TableName = LanguageObj.GetLangString(LangGroupEnum.langgroupJCT_TYPE, "Reservoir")
                    TableExcel = LanguageObj.GetLangString(LangGroupEnum.langgroupTANK_INFO, "Reservoir Transient")
                End If
                'Cost Report
            Case COMPDATA.objtypesEnum.objtypeCostReport
                ' The cost report has no per-object name, so a column caption here reads "Add X
                ' for all  Objects to Excel Export Manager..." with the table name left empty.
                TableName = ""
                TableExcel = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Cost Report")
                'sizing table
            Case COMPDATA.objtypesEnum.objtypeSizingSizingTable
                TableName = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Pipe")
                TableExcel = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Sizing")
            Case COMPDATA.objtypesEnum.objtypeSizingPipeDesignReq
                TableName = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Pipe")
                TableExcel = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Pipe Design Requirements")
            Case COMPDATA.objtypesEnum.objtypeSizingJctDesignReq
                TableName = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Junction")
                TableExcel = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Junction Design Requirements")
            Case COMPDATA.objtypesEnum.objtypeSizingPumpDesignReq
                TableName = LanguageObj.GetLangString(LangGroupEnum.langgroupJCT_TYPE, "Pump")
                TableExcel = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Pump Design Requirements")
            Case COMPDATA.objtypesEnum.objtypeSizingControlValveDesignReq
                TableName = LanguageObj.GetLangString(LangGroupEnum.langgroupJCT_TYPE, "Control Valve")
                TableExcel = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Control Valve Design Requirements")
        End Select

        'If ExportType is single value or row
        If ExportType = CExcelExportManager.ExportTypeEnum.grdExportTypeSingleValue Or ExportType = CExcelExportManager.ExportTypeEnum.grdExportTypeRow Then
            ' Only single value and row captions mention a specific object, so ExportString is
            ' built only for these two types. For column and table exports it stays unassigned and
            ' is never read.
            Select Case ObjectType
                Case COMPDATA.objtypesEnum.objtypePipe, COMPDATA.objtypesEnum.objtypePipeInternal, COMPDATA.objtypesEnum.objtypeSlurryOutput, COMPDATA.objtypesEnum.objtypePipeHTOutput, _
                     COMPDATA.objtypesEnum.objtypePipeTransient, COMPDATA.objtypesEnum.objtypeSlurryTransient, COMPDATA.objtypesEnum.objtypePipeTransientMaxMin, COMPDATA.objtypesEnum.objtypeSizingPipeDesignReq, _
                    COMPDATA.objtypesEnum.objtypeSizingSizingTable
                    ' Pipe-like types index PipeObj directly with ObjIndex and prefix the pipe's
                    ' Number with "P", so pipe number 12 gives "P12".
                    ExportString = "P" & GlobalMod.PipeObj(ObjIndex).Number
                Case COMPDATA.objtypesEnum.objtypeGSCGoal
                    'If it is a Pipe, Get tag from dictionary and look up by tag, then get number
                    ' A goal's ObjectType is -1 for a group sum, -2 for a group max/min, 0 for a
                    ' pipe and the junction type otherwise.
                    Select Case GSCManager.GoalObj(ObjIndex).ObjectType
                        Case GSC_CLASSES.public_GSCGoalTypes.objtypeGroupofJcts
                            ' Group goals have no single object to number, so the goal's
                            ' Object1Tag text is shown after a fixed label, giving "Group Sum : "
                            ' followed by that tag.
                            ExportString = "Group Sum : " + GSCManager.GoalObj(ObjIndex).Object1Tag
                        Case GSC_CLASSES.public_GSCGoalTypes.objtypeGroupofPipesMAX_MIN
                            ExportString = "Group Max/Min : " + GSCManager.GoalObj(ObjIndex).Object1Tag
                        Case 0
                            ' For a pipe goal, Object1Tag holds a pipe tag as text. CInt converts
                            ' it and PipeIndexFromTag turns the tag into an index into PipeObj. A
                            ' tag that is not numeric makes CInt throw.
                            Dim ObjectTag As Integer = CInt(GSCManager.GoalObj(ObjIndex).Object1Tag)
                            ExportString = "P" & GlobalMod.PipeObj(PipeIndexFromTag(ObjectTag)).Number
                            'Find the differential
                            If GSCManager.GoalObj(ObjIndex).Differential And GSCManager.GoalObj(ObjIndex).Object2Tag <> "None" Then
                                Dim DiffTag = CInt(GSCManager.GoalObj(ObjIndex).Object2Tag)
                                ExportString = ExportString + " : " + "P" & GlobalMod.PipeObj(PipeIndexFromTag(DiffTag)).Number
                            End If
                        ' Every goal type not matched above, including values not defined in the
                        ' goal-type enum, is read as a junction tag and resolved through
                        ' JctIndexFromTag into JctObj.
                        Case Else 'IF Not Defined or not pipe, assume it is a Jct
                            Dim ObjectTag As Integer = CInt(GSCManager.GoalObj(ObjIndex).Object1Tag)
                            ExportString = "J" & GlobalMod.JctObj(JctIndexFromTag(ObjectTag)).Number
                            'Find the differential
                            If GSCManager.GoalObj(ObjIndex).Differential And GSCManager.GoalObj(ObjIndex).Object2Tag <> "None" Then
                                Dim DiffTag = CInt(GSCManager.GoalObj(ObjIndex).Object2Tag)
                                ' Same differential rule as for pipes, so junctions 3 and 7 give
                                ' "J3 : J7".
                                ExportString = ExportString + " : " + "J" & GlobalMod.JctObj(JctIndexFromTag(DiffTag)).Number
                            End If
                    End Select
                Case COMPDATA.objtypesEnum.objtypeGSCVariable  'if not defined assume it is a Jct
                    ' ObjIndex numbers the variable; its object is found by tag (ObjectType 0 is a pipe).
                    If GSCManager.VariableObj(ObjIndex).ObjectType = 0 Then
                        ' Unlike goals, a variable's ObjectTag is passed to the tag lookup without
                        ' CInt. ObjectType 0 resolves through the pipe tables and every other
                        ' value through the junction tables.
                        ExportString = "P" & GlobalMod.PipeObj(PipeIndexFromTag(GSCManager.VariableObj(ObjIndex).ObjectTag)).Number
                    Else
                        ExportString = "J" & GlobalMod.JctObj(JctIndexFromTag(GSCManager.VariableObj(ObjIndex).ObjectTag)).Number
                    End If


                ' All remaining object types, such as junction output, summaries, transients and
                ' junction sizing tables, index JctObj directly with ObjIndex rather than through
                ' a tag lookup.
                Case Else
                    'Set Export text
                    ExportString = "J" & GlobalMod.JctObj(ObjIndex).Number
            End Select
        End If
        Select Case ExportType
            Case CExcelExportManager.ExportTypeEnum.grdExportTypeSingleValue
                ' For example, ExportString "P12" and UnitLabel "Velocity" give "Add P12 Velocity
                ' to Excel Export Manager...".
                GetWordingForExcelExportMenu = StartString & " " & ExportString & " " & UnitLabel & " " & EndString
            Case CExcelExportManager.ExportTypeEnum.grdExportTypeRow
                ' The unit label comes before the object here, so UnitLabel "Velocity" and
                ' ExportString "J3" give "Add Velocity J3 Parameters to Excel Export Manager...".
                GetWordingForExcelExportMenu = StartString & " " & UnitLabel & " " & ExportString & " Parameters " & EndString
            Case CExcelExportManager.ExportTypeEnum.grdExportTypeColumn
                'Modify text to include dynamic table name
                GetWordingForExcelExportMenu = StartString & " " & UnitLabel & " for all " & TableName & " Objects " & EndString
            Case CExcelExportManager.ExportTypeEnum.grdExportTypeTable
                ' Uses TableExcel rather than TableName, so a pump summary grid gives "Add Pump
                ' Summary Table to Excel Export Manager...".
                GetWordingForExcelExportMenu = StartString & " " & TableExcel & " Table " & EndString
        End Select
    End Function
#End Region

    ''' <summary>
    ''' On mouse-up, copies the grid's current mouse row and column into MouseDownRow and
    ''' MouseDownCol and stores the click's Y position in FORMOutput.JctTopShow. Other code can then
    ''' read which cell was last clicked.
    ''' </summary>
    Private Sub JunctionOutputGrid_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs)


        Dim MyGrid As JunctionOutputGrid = New JunctionOutputGrid
        MyGrid = DirectCast(sender, JunctionOutputGrid)

        MyGrid.MouseDownRow = MyGrid.MouseRow
        MyGrid.MouseDownCol = MyGrid.MouseCol
        FORMOutput.JctTopShow = e.Y

        'NEED to set The Tooltips to hide.
        If MyGrid.MouseDownCol = 0 And MyGrid.MouseDownRow > 0 Then
            If e.Button = Windows.Forms.MouseButtons.Right Then
                globalToolTip.Hide()  ' Tooltip that indictes state of the Jct or Object
            End If
        End If
    End Sub

    ''' <summary>
    ''' Before summary rows collapse, resets the stored SummaryTopShow offset to 0 and moves the
    ''' grid's current column to the first column.
    ''' </summary>
    Private Sub SummaryGrid_BeforeCollapse(sender As Object, e As RowColEventArgs)
        FORMOutput.SummaryTopShow = 0

        Dim MyGrid As SummaryGrid = DirectCast(sender, SummaryGrid)
        'hide the tooltips in the menu when you hide the ROWS
        MyGrid.Col = 0
        Refresh() 'this is needed to update menu changes, or it will not get on screen
    End Sub

End Class
