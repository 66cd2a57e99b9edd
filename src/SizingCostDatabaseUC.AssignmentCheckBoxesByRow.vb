' Handles mouse input on the database assignment grid, shows, clears or hides the per-row
' checkboxes in its cost and energy database columns, and checks whether every assignment row uses
' all databases and every modify row uses full duration. Cost database columns start at column 4,
' one per CostDBs entry, and the energy columns follow directly after them. On the pipes tab, the
' row helpers skip any row whose RowData is 0. Option Compare Text makes the string comparisons
' here case-insensitive, including the row-name match in the reveal routine.
Option Compare Text

Imports System.ComponentModel
Imports System.Windows.Forms
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic

Partial Friend Class SizingCostDatabaseUC
    Inherits System.Windows.Forms.UserControl

#Region " Windows Form Designer generated code "

#End Region 'Windows Form Designer generated code

#Region "Declarations"

#End Region 'Declarations

#Region "Event Subroutines"


    Private Sub GRD_DBAssignments_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles GRD_DBAssignments.MouseDown
        ' Set on every mouse down, even when the panel is not locked, so other handlers can tell a
        ' right click from a left one.
        MouseRightClick = (e.Button = System.Windows.Forms.MouseButtons.[Right])
        ' When this lock flag is set, the lock marker is placed 7 pixels right of and 7 pixels
        ' above the click point.
        If Optimization.OptimizationData.PanelLockStatus(4) Then
            MouseX_Assign = e.X + 7
            MouseY_Assign = e.Y - 7
            ShowLockNearMouse(gridTypeEnum.Assign)
        End If
    End Sub

    Private Sub GRD_DBAssignments_MouseEnter(sender As Object, e As EventArgs) Handles GRD_DBAssignments.MouseEnter
        ' Taking focus on entry lets the grid receive input without a click first.
        If Not GRD_DBAssignments.Focused Then GRD_DBAssignments.Focus()
    End Sub

    Private Sub GRD_DBAssignments_MouseEnterCell(sender As Object, e As RowColEventArgs) Handles GRD_DBAssignments.MouseEnterCell
        ' The cell under the pointer is kept in shared fields so other handlers can read it later.
        mouseCol = e.Col
        mouseRow = e.Row
    End Sub

#End Region 'Event Subroutines

#Region "Functions and Subs"

    Private Sub SetAssignmentRadioButtonUncheckedByCell(ByVal col As Integer,
                                                        ByVal row As Integer)
        ' On the pipes tab only rows with nonzero RowData are changed; on any other tab every row
        ' is.
        If (selectedTab = dbObjectTypeEnum.dbPipes AndAlso Not (GRD_DBAssignments.RowData(row) = 0)) OrElse Not (selectedTab = dbObjectTypeEnum.dbPipes) Then
            With GRD_DBAssignments
                Call SetGridRadioButtonState(GRD_DBAssignments, CellCheckedSettings.flexUnchecked, row, col)
            End With
        End If
    End Sub

    ''' <summary>
    ''' Setting a cell to flexUnchecked turns it into an empty, visible checkbox, unlike
    ''' flexNoCheckbox in the hide routine. For the cost type, columns 4 to 4 + CostDBs.Count - 1
    ''' are set, so with 3 cost databases that is columns 4, 5 and 6.
    ''' </summary>
    Private Sub RevealAssignmentCheckBoxesByRow(ByVal row As Integer,
                                                ByVal dbType As dbTypeEnum)
        If dbType = dbTypeEnum.CDB Then
            If (selectedTab = dbObjectTypeEnum.dbPipes AndAlso Not (GRD_DBAssignments.RowData(row) = 0)) OrElse Not (selectedTab = dbObjectTypeEnum.dbPipes) Then
                For idx As Integer = 0 To CostDBs.Count - 1
                    GRD_DBAssignments.Cell(CellPropertySettings.flexcpChecked, row, 4 + idx) = CellCheckedSettings.flexUnchecked
                Next
            End If
            ' If the row is a common size group row, shown by its column 0 text matching group row
            ' - 2, the rows below it through row 7 are cleared as well. For example, row 3 is
            ' checked against dbCommonSizeRowNames(1), and rows 4 to 7 are then cleared.
            If (selectedTab = dbObjectTypeEnum.dbPipes AndAlso Not (GRD_DBAssignments.RowData(row) = 0)) AndAlso
               GRD_DBAssignments.Cell(CellPropertySettings.flexcpText, row, 0) = dbCommonSizeRowNames(row - 2) Then
                For subRow As Integer = row + 1 To 7
                    For idx As Integer = 0 To CostDBs.Count - 1
                        GRD_DBAssignments.Cell(CellPropertySettings.flexcpChecked, subRow, 4 + idx) = CellCheckedSettings.flexUnchecked
                    Next
                Next
            End If
        Else
            'Energy
            If (selectedTab = dbObjectTypeEnum.dbPipes AndAlso Not (GRD_DBAssignments.RowData(row) = 0)) OrElse Not (selectedTab = dbObjectTypeEnum.dbPipes) Then
                ' Energy columns come after all cost columns, so 3 cost and 2 energy databases
                ' give columns 7 and 8.
                For idx As Integer = 0 To EnergyDBs.Count - 1
                    GRD_DBAssignments.Cell(CellPropertySettings.flexcpChecked, row, 4 + CostDBs.Count + idx) = CellCheckedSettings.flexUnchecked
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' This mirrors the reveal routine but removes the boxes entirely, and it does not carry the
    ''' change down to rows below a group row.
    ''' </summary>
    Private Sub HideAssignmentCheckBoxesByRow(ByVal row As Integer,
                                              ByVal dbType As dbTypeEnum)
        If dbType = dbTypeEnum.CDB Then
            If (selectedTab = dbObjectTypeEnum.dbPipes AndAlso Not (GRD_DBAssignments.RowData(row) = 0)) OrElse Not (selectedTab = dbObjectTypeEnum.dbPipes) Then
                For idx As Integer = 0 To CostDBs.Count - 1
                    GRD_DBAssignments.Cell(CellPropertySettings.flexcpChecked, row, 4 + idx) = CellCheckedSettings.flexNoCheckbox
                Next
            End If
        Else
            If (selectedTab = dbObjectTypeEnum.dbPipes AndAlso Not (GRD_DBAssignments.RowData(row) = 0)) OrElse Not (selectedTab = dbObjectTypeEnum.dbPipes) Then
                For idx As Integer = 0 To EnergyDBs.Count - 1
                    GRD_DBAssignments.Cell(CellPropertySettings.flexcpChecked, row, 4 + CostDBs.Count + idx) = CellCheckedSettings.flexNoCheckbox
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns False at the first row whose all-databases radio is not checked. It returns True
    ''' when every row passes, and also when the start row is at or past the last row.
    ''' </summary>
    Private Function AllAssignmentObjectsUsingAllDBs(ByVal dbType As dbTypeEnum) As Boolean
        If dbType = dbTypeEnum.CDB Then
            With GRD_DBAssignments
                For assignRow As Integer = specificCostAssignRowStart To .Rows - 1
                    If selectedTab = dbObjectTypeEnum.dbPipes Then
                        ' On the pipes tab, group rows and not-in-group rows are not checked, so
                        ' only ordinary pipe rows can make the result False.
                        If Not (.RowData(assignRow) = dbGRDAssignPipeRowTypeEnum.rowCommonSizeGroups) AndAlso
                           Not (.RowData(assignRow) = dbGRDAssignPipeRowTypeEnum.rowNotInGroup) AndAlso
                           Not (GetGridRadioButtonState(GRD_DBAssignments, assignRow, dbGRDAssignGeneralColEnum.colAllCDBs) = CellCheckedSettings.flexChecked) Then
                            Return False
                        End If
                    Else
                        If Not (GetGridRadioButtonState(GRD_DBAssignments, assignRow, dbGRDAssignGeneralColEnum.colAllCDBs) = CellCheckedSettings.flexChecked) Then
                            Return False
                        End If
                    End If
                Next
            End With
        Else
            'Energy
            With GRD_DBAssignments
                For assignRow As Integer = specificEnergyAssignRowStart To .Rows - 1
                    ' For energy, the radio checked is the one in the first specific energy
                    ' column.
                    If Not (GetGridRadioButtonState(GRD_DBAssignments, assignRow, specificEnergyAssignColStart) = CellCheckedSettings.flexChecked) Then
                        Return False
                    End If
                Next
            End With
        End If

        Return True
    End Function

    Private Function AllModifyObjectsNotUsingDiscreteDBs_DEAD(ByVal objectType As dbObjectTypeEnum) As Boolean

        Return 0

    End Function

    Private Function AllModifyObjectsUsingFullDuration() As Boolean
        With GRD_DBModify
            ' Rows 0 to 2 are not checked. A single partial-duration radio among the rest is
            ' enough to return False.
            For modRow As Integer = 3 To .Rows - 1
                'if any modify row is using interpolation (partial duration), then return false
                If GetGridRadioButtonState(GRD_DBModify, modRow, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colDurPartial)) = CellCheckedSettings.flexChecked Then
                    Return False
                End If
            Next
        End With
        'No partial duration objects in the modify grid, so all are using full duration
        Return True
    End Function

    Private Sub RevealModifyCheckBoxesByRow_DEAD(ByVal row As Integer,
                                                 ByVal objectType As dbObjectTypeEnum)


    End Sub

    Private Sub HideModifyCheckBoxesByRow_DEAD(ByVal row As Integer,
                                               ByVal objectType As dbObjectTypeEnum)

    End Sub

#End Region 'Functions and Subs

    ''' <summary>
    ''' Column 0 text of the Index-th common size group row of the pipes tab (row Index + 2), as
    ''' the assignment grid lists the named size ranges; "" past the last one.
    ''' </summary>
    Private Function dbCommonSizeRowNames(ByVal Index As Integer) As String
        ' Count only advances for named ranges, so unnamed ranges take no index. With names "A",
        ' "" and "B", index 1 returns "  B", and the two leading spaces match the grid text. If
        ' PipeSizeRange is Nothing, the empty default is returned.
        Dim Count As Integer = 0
        dbCommonSizeRowNames = ""
        If PipeSizeRange Is Nothing Then Exit Function
        For Each xx As PipeSizeRangeData In PipeSizeRange
            If xx.Name = "" Then Continue For
            If Count = Index Then Return "  " & xx.Name
            Count += 1
        Next xx
    End Function

End Class
