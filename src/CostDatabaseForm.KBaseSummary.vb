' Loads a cost database kept in the older format, fills the tree view icon list, and maps F1 to
' help. LoadKBaseFile hides the specification tabs, reads pipe material and junction costs into
' the form's temporary arrays, converts the file to scale tables, and then reloads the scale
' tables. The icon list is filled only once, and the order of its images fixes the index that each
' tree node uses.
Imports System.IO
Imports DevExpress.XtraCharts
Imports DevExpress.XtraEditors
Imports DevExpress.XtraSpreadsheet.Commands


Partial Class CostDatabaseForm
    Inherits System.Windows.Forms.Form

    Public WithEvents LBL_Abbreviations_Idelchik As System.Windows.Forms.Label
    Public WithEvents LBL_Comment As System.Windows.Forms.Label

    'Helper Fields


    ''' ----------------------------------------------------------------------------
    ''' <summary>
    ''' Adds pipe material and cost database images to the list of tree view icons
    ''' when the list is still empty.
    ''' </summary>
    ''' <remarks></remarks>
    ''' ----------------------------------------------------------------------------
    Private Sub SetSummaryIconImages()
        ' The empty check means repeated calls never add the images twice.
        With CostDBIcons
            If .Images.Count = 0 Then
                'Add material icons
                .Images.Add(My.Resources.MTL_MasterMaterial)
                ' Images are indexed from zero in the order they are added, so inserting or
                ' reordering an image here shifts the icon of every node after it.
                .Images.Add(My.Resources.MTL_AFTMaterial)
                .Images.Add(My.Resources.MTL_ExternalMaterial)
                .Images.Add(My.Resources.MTL_LocalMaterial)
                .Images.Add(My.Resources.MTL_AFTSize)
                .Images.Add(My.Resources.MTL_ExternalSize)
                .Images.Add(My.Resources.MTL_LocalSize)
                .Images.Add(My.Resources.MTL_AFTType)
                .Images.Add(My.Resources.MTL_ExternalType)
                .Images.Add(My.Resources.MTL_LocalType)
                'Add cost database icons.       
                .Images.Add(My.Resources.COSTDB_CostItem)              '11
                ' The trailing numbers count positions from one, so the image marked 12 sits at
                ' zero-based index 11.
                .Images.Add(My.Resources.COSTDB_PipeCost)              '12
                .Images.Add(My.Resources.COSTDB_JctCost)               '13
                .Images.Add(My.Resources.COSTDB_AddLossCost)           '14
                .Images.Add(My.Resources.COSTDB_FlangeCost)            '15
                .Images.Add(My.Resources.COSTDB_Junction)              '16
                .Images.Add(My.Resources.COSTDB_AddLoss)               '17
                .Images.Add(My.Resources.COSTDB_Flange)                '18
                .Images.Add(My.Resources.COSTDB_JunctionType)          '19
                .Images.Add(My.Resources.COSTDB_AddLossType)           '20
                .Images.Add(My.Resources.COSTDB_FlangeType)            '21
                .Images.Add(My.Resources.COSTDB_Pump)                  '22
            End If
        End With

    End Sub


    Private Sub FillKBaseSummary()

    End Sub

    ''' <summary>
    ''' FileNum and DBType are handed unchanged to the two read calls, and FileNum also goes to the
    ''' conversion, so all three work on the same open file.
    ''' </summary>
    Private Sub LoadKBaseFile(ByRef FileNum As Integer, ByRef DBType As Integer)

        ' When EXE_Mode is set, a failing read or conversion is skipped and the remaining steps
        ' still run.
        If EXE_Mode Then On Error Resume Next

        Dim i As Integer

        ' Only pages 1 through 6 are hidden; page 0 and any later pages keep their visibility.
        For i = 1 To 6
            TAB_Specs.TabPages(i).PageVisible = False
        Next i

        ' Get our updated material data from the .csv file
        CostDB.ReadAllPipeMaterialCosts(TempMaterials, NumTempMaterials, CostDBFilename, FileNum, False, DBType)
        'Get our updated junction data from the .csv file
        CostDB.ReadAllJctCosts(TempCustomJct, NumTempCustomJcts, CostDBFilename, FileNum, False, DBType)

        'The old cost database is read in, and re-formatted as a scale tables database
        CostDB.ConvertKBaseToScaleTables(CostDBFilename, FileNum)
        ' The reload runs after the conversion so the scale tables are loaded from the converted
        ' data.
        Call LoadScaleTables()

    End Sub


    Private Sub CostDatabaseForm_KeyDown(eventSender As System.Object, eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim KeyCode As Integer = eventArgs.KeyCode
        ' Dividing by &H10000 moves the modifier bits down, so Shift is 1, Control is 2, Alt is 4,
        ' and Ctrl+Shift gives 3.
        Dim Shift As Integer = eventArgs.KeyData \ &H10000

        If eventArgs.Modifiers = System.Windows.Forms.Keys.Control And eventArgs.KeyCode = System.Windows.Forms.Keys.K Then

        ElseIf KeyCode = System.Windows.Forms.Keys.F1 Then
            ' Calls the Help button's click handler directly, so F1 behaves exactly like a click
            ' on that button.
            Call BTN_Help_Click(BTN_Help, New System.EventArgs())
        End If
    End Sub
End Class
