Option Compare Text
Option Explicit On

Imports System.IO
Imports System.Windows.Forms
Imports C1.Win.C1FlexGrid

Partial Friend Class GISMainForm

    Public Sub New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Runs after InitializeComponent because the controls must exist first.
        CommonControls.InitListControls(Me)

    End Sub

#Region "Variables"

    ''' <summary>
    ''' Each value is a grid column index. The order must match the column layout and the
    ''' tab-separated order used in AddItem.
    ''' </summary>
    Friend Enum GISFileGridColumnEnum
        GISFileGridColumnEnumCheck = 0
        GISFileGridColumnEnumFile = 1
        GISFileGridColumnEnumObjectType = 2
        GISFileGridColumnEnumScaling = 3
        GISFileGridColumnEnumMapping = 4
    End Enum

    ''' <summary>
    ''' Close and Import also close this parent layout, so it must be assigned before the form is
    ''' shown.
    ''' </summary>
    Friend ParentTransferPipeLayout As TransferPipeLayout

    'Dictionary to hold all EGIS Wrappers as they are created when importing the files
    Private EGISWrapperDictionary As New Dictionary(Of Integer, EGISWrapper)

    'FileCounter used to count number of files imported by user into this form
    Private FileCounter As Integer = 0

    'SelectedUnits gets value from the grid cell
    ' it is passed eventually into the EGISWrapper unit to provide the proper units for the shapefile
    Friend SelectedUnits As String = ""
    ''' <summary>
    ''' Default grid/scale ratio of 1/1. The strings are converted with CDbl when pipe lengths are
    ''' scaled.
    ''' </summary>
    Friend UserGridPoints As String = CStr(1)
    Friend UserScalePoints As String = CStr(1)

    'Return flag to determine if pipes have already been loaded or not
    Private PrivPipesAlreadyLoaded As Boolean = False

    'After pipes are loaded, this string is used to load the TYPE combobox in the grid
    Private PrivJunctionsForComboBox As String = Nothing

    ''' <summary>
    ''' Key of the pipe file accepted in the current selection, or -1 when none was.
    ''' </summary>
    Private PrivKeyOfPipesFile As Integer = 0

    ''' <summary>
    ''' HostedControl entries for the Mapping column buttons. These are repositioned on every grid
    ''' paint and cleared when the grid is rebuilt.
    ''' </summary>
    Private CellButtonArrayList As New ArrayList()

    Private ApplyDataMapToOthers As Boolean = False

    Private LabelColumnText As String = Nothing
    Private ElevationColumnText As String = Nothing
    Private ElevationUnits As String = Nothing

#End Region

#Region "Events and Functions"

    Private Sub GISFilesForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        CommonControls.SetFonts(Me)
        CommonControls.SetFormStyles(Me, 0)
        With GISFileGrid
            .ColumnCollection(GISFileGridColumnEnum.GISFileGridColumnEnumCheck).Caption = ""
            .ColumnCollection(GISFileGridColumnEnum.GISFileGridColumnEnumFile).Caption = "File"
            .ColumnCollection(GISFileGridColumnEnum.GISFileGridColumnEnumObjectType).Caption = "Type"
            .ColumnCollection(GISFileGridColumnEnum.GISFileGridColumnEnumScaling).Caption = "Scaling"
            .ColumnCollection(GISFileGridColumnEnum.GISFileGridColumnEnumMapping).Caption = "Mapping"
        End With
    End Sub

    Private Sub AddFileButton_Click(sender As Object, e As EventArgs) Handles AddFileButton.Click

        'Setup the open file dialog to only open shape (.shp) files and to allow multiple file selection
        Dim GISFileSelectForm As New OpenFileDialog
        GISFileSelectForm.Filter = "*.shp|*.shp"
        GISFileSelectForm.Title = "Please Select Shape File(s)"
        GISFileSelectForm.Multiselect = True

        'Local variables used
        Dim ShapeFileSelected As String
        Dim FileAlreadySelected As Boolean
        Dim EGISWrapperVar As EGISWrapper
        Dim FailureMessageString As String
        Dim CautionsMessage As String
        Dim DialogResult As DialogResult
        Dim Done As Boolean = False
        Dim ErrorList As New List(Of String)
        Dim CautionList As New List(Of String)

        'Reset the key of the pipe file (-1 means no pipe file has been loaded in this selection)
        PrivKeyOfPipesFile = -1

        ' Each branch of the loop body sets Done, so the file dialog is shown once per click.
        Do
            'Display the open file dialog and return the dialog result
            DialogResult = GISFileSelectForm.ShowDialog(Me)

            'If user pressed the open button in the file dialog then 
            If DialogResult = DialogResult.OK Then

                'For each shapefile selected
                For Each ShapeFileSelected In GISFileSelectForm.FileNames

                    'Loop thru already loaded EGISWrappers allowing me to compare paths to the new files being loaded
                    '   If EGIS wrapper is already created then display error and continue
                    For Each CurrentWrapperEntry As KeyValuePair(Of Integer, EGISWrapper) In EGISWrapperDictionary
                        'Get the key and wrapper
                        Dim Key As Integer = CurrentWrapperEntry.Key
                        Dim EGISWrapper As EGISWrapper = CurrentWrapperEntry.Value

                        'Compare shapefile path to the one already stored in the egiswrapper
                        If EGISWrapper.FilePath = ShapeFileSelected Then
                            'Error - File already selected
                            ErrorList.Add("File already selected: " & EGISWrapper.FilePath)
                            ' Option Compare Text makes this path comparison case-insensitive, so
                            ' the same file picked with different casing still counts as already
                            ' selected. Files accepted earlier in the same selection are already
                            ' in the dictionary and are checked as well.
                            FileAlreadySelected = True
                            Exit For
                        Else
                            FileAlreadySelected = False
                        End If
                    Next CurrentWrapperEntry

                    If FileAlreadySelected Then
                        GoTo NextFile
                    End If

                    'New File
                    FailureMessageString = ""
                    CautionsMessage = ""

                    EGISWrapperVar = New EGISWrapper(ShapeFileSelected)
                    ' The order of this chain matters. A file that fails to process is rejected
                    ' first, then a second pipe file. GetWorkspaceScale runs only for the first
                    ' pipe file, because AndAlso stops before it in every other case.
                    If Not EGISWrapperVar.ProcessShapeFile(FailureMessageString, CautionsMessage) Then
                        'Error Description
                        ErrorList.Add("File Error: " & ShapeFileSelected & " " & FailureMessageString)

                    ElseIf EGISWrapperVar.ShapeFileObjectType = COMPDATA.objtypesEnum.objtypePipe AndAlso PrivPipesAlreadyLoaded Then
                        'Display an error that only one pipe file can be loaded
                        ErrorList.Add("File Error: " & ShapeFileSelected & " Only one pipe file can be loaded at a time.")

                    ElseIf EGISWrapperVar.ShapeFileObjectType = COMPDATA.objtypesEnum.objtypePipe AndAlso PrivPipesAlreadyLoaded = False AndAlso Not EGISWrapperVar.GetWorkspaceScale() Then

                        'Display error that we could not scale file
                        Dim ScalingFailedMessage As String
                        ScalingFailedMessage = ""
                        ScalingFailedMessage = "File Error: " & ShapeFileSelected
                        ScalingFailedMessage = ScalingFailedMessage & " Scaling has failed. Please make sure there are 32 points between the ends of all pipes, and that pipe lengths and coordinates remain less than " & CStr(Single.MaxValue)
                        ErrorList.Add(ScalingFailedMessage)
                    Else

                        'Add the error message if caution occurred
                        If CautionsMessage <> "" Then
                            'Cautions List
                            CautionList.Add("File Caution: " & ShapeFileSelected & " " & CautionsMessage)
                        End If

                        'Set the done flag to true so it's returned from GIS Import Form
                        Done = True

                        ' The counter is incremented before the Add, so keys start at 1 and line
                        ' up with grid rows once the header row is counted.
                        FileCounter += 1
                        EGISWrapperVar.SelectedUnits = COMPDATA.ParameterData.PreferredUnits(0).ToString()

                        'Set the true flag for pipes already loaded here if the object happens to be a pipe
                        If EGISWrapperVar.ShapeFileObjectType = COMPDATA.objtypesEnum.objtypePipe Then
                            PrivPipesAlreadyLoaded = True

                            'Set pipe file key
                            PrivKeyOfPipesFile = FileCounter
                        End If

                        EGISWrapperDictionary.Add(FileCounter, EGISWrapperVar)
                    End If


NextFile:
                Next
                Done = True
            Else
                'Get out since user selected out of file dilaog
                Done = True
            End If

        Loop Until Done

        ' The grid is rebuilt only when files were picked. On Cancel the grid is left as is, but
        ' the preview below is still cleared and redrawn.
        If DialogResult = DialogResult.OK Then
            'Empty the junction shape extended info
            ClearCellButtons()

            'Empty the grid
            GISFileGrid.Rows = 1
            ' The dictionary is rebuilt so that its keys run 1..N in the same order as grid rows
            ' 1..N, with row 0 as the header. BeforeEdit, ComboCloseUp, CellButtonClick,
            ' MouseClick and RemoveFile all look up wrappers by grid row, so this key-equals-row
            ' rule must hold after every rebuild.
            Dim TempEGISWrapperDictionary As New Dictionary(Of Integer, EGISWrapper)(EGISWrapperDictionary)

            'Reset the file counter
            FileCounter = 0

            'Empty the dictionary of egis wrappers
            EGISWrapperDictionary.Clear()

            ' The pipe file goes first only when it came in with this selection. A pipe file
            ' loaded by an earlier click leaves PrivKeyOfPipesFile at -1, so it is re-added in
            ' dictionary order by LoadJunctionFilesIntoGrid.
            If PrivPipesAlreadyLoaded Then
                If PrivKeyOfPipesFile <> -1 Then
                    FileCounter += 1
                    EGISWrapperDictionary.Add(FileCounter, TempEGISWrapperDictionary(PrivKeyOfPipesFile))
                    LoadFileInfoToGrid(FileCounter)
                End If
            End If

            LoadJunctionFilesIntoGrid(TempEGISWrapperDictionary, PrivKeyOfPipesFile)

            'Empty the temp dictionary of egis wrappers
            TempEGISWrapperDictionary.Clear()
            TempEGISWrapperDictionary = Nothing

        End If

        ' The junction list leaves out Pipes, so a junction row can never be switched to a pipe
        ' type.
        PrivJunctionsForComboBox = LoadJunctionTypesIntoComboBox()

        'Display error or caution forms
        If ErrorList.Count <> 0 Then
            'Display Error Form
            Dim ShowErrors As New InfoForm
            With ShowErrors
                .HideHelp()
                .Text = "Errors Loading File(s)"
                .LBL_Header.Text = "File Errors:"
                .ShowDataWithList(0, 0, ErrorList, True, True)
            End With
            ShowErrors.StartPosition = FormStartPosition.CenterParent
            ShowErrors.ShowDialog(Me)
        End If

        If CautionList.Count <> 0 Then
            Dim ShowCautions As New InfoForm
            With ShowCautions
                .HideHelp()
                .Text = "Cautions for File(s)"
                .LBL_Header.Text = "File Cautions:"
                .ShowDataWithList(0, 0, CautionList, True, True)
            End With
            ShowCautions.StartPosition = FormStartPosition.CenterParent
            ShowCautions.ShowDialog(Me)

        End If
        ' The old preview objects are cleared before placing new ones so repeated adds do not
        ' stack copies in the drawing.
        GISImport.TempObjectsClear()

        ' Nothing is previewed when no files are loaded.
        If EGISWrapperDictionary.Count > 0 Then
            GISImport.GISPlacePreviewComponents(EGISWrapperDictionary)
        End If

        EnableDisableRemoveFileandImportButtons()

    End Sub

    'Sub to load junctions into the dictionary of egiswrappers

    Private Sub LoadJunctionFilesIntoGrid(ByRef TempEGISWrapperDictionary As Object, Optional ByVal PrivKeyOfPipesFile As Object = -1)

        'Create variables
        Dim KeyVar As Integer
        Dim EGISWrapperVar As EGISWrapper

        'Load the junctions into the dictionary
        For Each CurrentWrapperEntry As KeyValuePair(Of Integer, EGISWrapper) In TempEGISWrapperDictionary
            KeyVar = CurrentWrapperEntry.Key
            EGISWrapperVar = CurrentWrapperEntry.Value

            'Load into the dictionary
            If KeyVar <> PrivKeyOfPipesFile Then
                FileCounter += 1
                EGISWrapperDictionary.Add(FileCounter, EGISWrapperVar)
                LoadFileInfoToGrid(FileCounter)
            End If
        Next
    End Sub

    'This function loads the junctionclasses to the combo box to be used in the grid without the pipes type
    Private Function LoadJunctionTypesIntoComboBox() As String

        ' Pipe-separated list for the grid's ComboList. These labels must match the cases in
        ' ComboCloseUp and the names written back in RemoveFile_Click.
        Dim TypeOfObject As String = "Branches" & "|" & "Compressors/Fans" & "|" & "Tanks" & "|" & "Valves"
        Return TypeOfObject

    End Function

    Private Sub LoadComboBoxWithJunctionType(ByVal Type As String, ByRef ComboBoxString As String)
        ' Comparing a string with Nothing by = is also true for an empty string, so both start a
        ' new list without a leading separator.
        If ComboBoxString = Nothing Then
            ComboBoxString = Type.ToString()

        Else
            ComboBoxString = ComboBoxString & "|" & Type.ToString()

        End If

    End Sub

    'Procedure to load wrapper info into the grid
    Private Sub LoadFileInfoToGrid(ByVal FileCounter As Integer)
        'Get the shape file to display in the Grid
        Dim ShapeFile As String = EGISWrapperDictionary(FileCounter).FilePath
        Dim MaxLength As Integer = 90


        Dim NewShapeFilePath As String = CommonFiles.TrimFileName(ShapeFile, MaxLength)
        EGISWrapperDictionary(FileCounter).FilePath = ShapeFile
        ShapeFile = NewShapeFilePath

        Dim RemoteFileName As String
        RemoteFileName = EGISWrapperDictionary(FileCounter).FilePath
        ' If the path has no backslash, LastIndexOf gives -1 and the whole string is kept.
        RemoteFileName = RemoteFileName.Substring(RemoteFileName.LastIndexOf("\") + 1)

        'Add the info read from the shape file to the grid on the form
        With GISFileGrid
            Select Case EGISWrapperDictionary(FileCounter).ShapeFileObjectType
                   'Add pipe to object type grid
                Case COMPDATA.objtypesEnum.objtypePipe
                    ' Columns in order are check, file name, type and scaling text. For example,
                    ' "1/1" is followed by the units. The Mapping column holds a hosted button
                    ' instead of text.
                    .AddItem(True & vbTab & RemoteFileName & vbTab & "Pipes" & vbTab & UserGridPoints & "/" & UserScalePoints & " " & EGISWrapperDictionary(FileCounter).SelectedUnits)

                Case COMPDATA.objtypesEnum.objtypeJct
                    .AddItem(True & vbTab & RemoteFileName & vbTab & "Branches" & vbTab & UserGridPoints & "/" & UserScalePoints & " " & EGISWrapperDictionary(FileCounter).SelectedUnits)
            End Select

            'Add button for component selection
            AddButtonToRow(FileCounter, 4)

            'Format to shape
            EGISWrapperDictionary(FileCounter).ScalePipeLengths(CDbl(Me.UserGridPoints), CDbl(Me.UserScalePoints))

            'Turn on cell labels if not done already
            .ShowCellLabels = True

        End With

    End Sub

    'This function creates the Button Control instance and sets its properties

    Private Sub AddButtonToRow(ByVal CellRow As Integer, ByVal CellCol As Integer)
        'Create the path column button
        Dim PathButton As New System.Windows.Forms.Button

        'Add properties
        PathButton.BackColor = System.Drawing.SystemColors.Control
        ' The tag carries the row key as text, and Button_Click converts it back to find the
        ' wrapper.
        PathButton.Tag = CellRow.ToString()
        PathButton.Text = "Select..."
        PathButton.Width = 50
        ' The row takes the button's height: Mono draws no text on a button shorter than its
        ' text with the button's margins, and the hosted button is sized to its cell.
        GISFileGrid.RowHeight(CellRow) = PathButton.Height

        'Add the event handler for the button click
        AddHandler PathButton.Click, AddressOf Button_Click

        'Add Button to an arraylist with info about grid
        CellButtonArrayList.Add(New HostedControl(Me.GISFileGrid, PathButton, CellRow, CellCol))

    End Sub

    'Removes the hosted Mapping buttons from the grid and empties the list
    Private Sub ClearCellButtons()
        For Each OldHostedControl As HostedControl In CellButtonArrayList
            RemoveHandler OldHostedControl._ctl.Click, AddressOf Button_Click
            GISFileGrid.Controls.Remove(OldHostedControl._ctl)
            OldHostedControl._ctl.Dispose()
        Next
        CellButtonArrayList.Clear()
    End Sub

    'Function to get default label name from file

    Private Function GetDefaultLabelSelection(ByVal Row As Integer) As String

        Dim ShapeDataArray As List(Of ShapeData) = EGISWrapperDictionary(Row).GetShapes
        ' Expects at least one shape with at least one field. Index 0 is both returned and stored
        ' as the wrapper's selected label.
        Dim LabelArrayList As List(Of String) = ShapeDataArray(0).GetFieldNames

        Dim SelectedLabel As String = ""
        SelectedLabel = LabelArrayList(0).ToString.Trim

        EGISWrapperDictionary(Row).SetSelectedLabelIndex(0)

        'Return the name
        Return SelectedLabel

    End Function

    Private Function GetLabelSelection(ByVal EGISWrapper As EGISWrapper) As String

        Dim ShapeDataArray As List(Of ShapeData) = EGISWrapper.GetShapes
        Dim LabelArrayList As List(Of String) = ShapeDataArray(0).GetFieldNames

        Dim SelectedIndex As Integer = EGISWrapper.GetSelectedLabelIndex
        Dim SelectedLabel As String = ""
        SelectedLabel = LabelArrayList(SelectedIndex).ToString.Trim
        'Return the label
        Return SelectedLabel

    End Function

    Private Function LabelsForComboBox(ByVal Row As Integer) As String

        ' For the header row, or any row below 1, the function returns Nothing.
        If Row > 0 Then
            'Get the info from the dictionary for the named field in the dbase file
            Dim ReturnThis As String = ""

            Dim ShapeDataArray As List(Of ShapeData) = EGISWrapperDictionary(Row).GetShapes
            Dim LabelArrayList As List(Of String) = ShapeDataArray(0).GetFieldNames

            'Create the type of object for use in the comboBox
            Dim TypeOfObject As String = ""
            ReturnThis = ""
            For Each AField As String In LabelArrayList
                If ReturnThis = "" Then
                    ReturnThis = AField.Trim
                Else
                    ReturnThis = ReturnThis & "|" & AField.Trim

                End If
            Next
            Return ReturnThis

        End If
    End Function
    Private Sub CancelButton_Click(sender As Object, e As EventArgs) Handles CancelBtn.Click

        GISImport.TempObjectsClear()
        ResetandCloseForm()
        ParentTransferPipeLayout.Close()
    End Sub

    Private Sub EnableDisableRemoveFileandImportButtons()
        ' Row 0 is the header, so more than one row means at least one file is loaded.
        If GISFileGrid.Rows > 1 Then
            ImportButton.Enabled = True
            RemoveFile.Enabled = True
        Else
            ImportButton.Enabled = False
            RemoveFile.Enabled = False
        End If

    End Sub

    Private Sub ResetandCloseForm()
        PrivPipesAlreadyLoaded = False
        'Empty the dictionary of egis wrappers
        EGISWrapperDictionary.Clear()

        'Reset the file counter
        FileCounter = 0
        'Empty the grid
        GISFileGrid.Rows = 1
        EnableDisableRemoveFileandImportButtons()

    End Sub

    Private Sub GISFileGrid_BeforeEdit(sender As Object, e As RowColEventArgs) Handles GISFileGrid.BeforeEdit

        ' Edits on the header row are ignored.
        If e.Row > 0 Then
            With GISFileGrid
                'Check which row and column we're on
                Select Case True
                    Case e.Col = GISFileGridColumnEnum.GISFileGridColumnEnumCheck

                    Case e.Col = GISFileGridColumnEnum.GISFileGridColumnEnumFile
                        'File column cannot BE EDITED
                        e.Cancel = True

                    Case e.Col = GISFileGridColumnEnum.GISFileGridColumnEnumObjectType
                        'Can't edit pipe selection since pipes are already placed in the drawing
                        If .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, e.Row, e.Col) <> "Pipes" Then
                            'Set the combo box into the object structure
                            CType(.ColumnCollection(e.Col), RowCol).ComboList = PrivJunctionsForComboBox
                        Else
                            e.Cancel = True
                            Exit Sub
                        End If

                    Case e.Col = GISFileGridColumnEnum.GISFileGridColumnEnumScaling

                    Case e.Col = GISFileGridColumnEnum.GISFileGridColumnEnumMapping

                End Select
            End With
        End If

    End Sub

    Private Sub GISFileGrid_ComboCloseUp(ByVal Sender As Object, ByVal e As RowColEventArgs) Handles GISFileGrid.ComboCloseUp
        'Make the grid data editable
        With GISFileGrid

            'In the case two loads one pipe and wants to change it back to a branch
            ' (the first pipe cannot be changed because of the propert code assignment)

            If e.Row > 0 Then
                Select Case e.Col
                    Case GISFileGridColumnEnum.GISFileGridColumnEnumObjectType
                        'Get selected item from combobox
                        Dim testing As String = GISFileGrid.ComboItem(GISFileGrid.ComboIndex)
                        'Testing if the same selection is choosen repeatedly
                        'If so no need to update the connected segment, so exit the sub
                        If Not (testing = .TextMatrix(e.Row, e.Col)) = True Then
                            Select Case GISFileGrid.ComboItem(GISFileGrid.ComboIndex)
                                'Currently have Branches Pumps Reservoirs and Tanks after the pipes are placed.
                                Case "Branches"
                                    'Assigned enumerador type based on the selection
                                    EGISWrapperDictionary(e.Row).JunctionObjectType = GlobalMod.JunctionTypeEnum.BRANCH
                                ' Both names map to PUMP, and likewise for the tank names below.
                                ' The combo list offers only Compressors/Fans and Tanks.
                                Case "Pumps", "Compressors/Fans"
                                    EGISWrapperDictionary(e.Row).JunctionObjectType = GlobalMod.JunctionTypeEnum.PUMP
                                Case "Reservoirs", "Tanks"
                                    EGISWrapperDictionary(e.Row).JunctionObjectType = GlobalMod.JunctionTypeEnum.TANK
                                Case "Valves"
                                    EGISWrapperDictionary(e.Row).JunctionObjectType = GlobalMod.JunctionTypeEnum.VALVE
                            End Select
                            'Clear temp objects so they don't all stack on top of each other every time a pick is made
                            GISImport.TempObjectsClear()
                            'Place the preview components again
                            GISImport.GISPlacePreviewComponents(EGISWrapperDictionary)

                        End If


                End Select
            End If
        End With
    End Sub

    Private Sub GISFileGrid_CellButtonClick(sender As Object, e As RowColEventArgs) Handles GISFileGrid.CellButtonClick

        If e.Row > 0 Then


            Dim GISScalingFormVar As GISScalingForm
            Dim CellGridEnumValue As GISFileGridColumnEnum = CType(e.Col, GISFileGridColumnEnum)

            Select Case CellGridEnumValue

                Case GISFileGridColumnEnum.GISFileGridColumnEnumMapping

                Case GISFileGridColumnEnum.GISFileGridColumnEnumScaling
                    'Open the scaling form
                    GISScalingFormVar = New GISScalingForm
                    GISScalingFormVar.GisFileScalingUserControl1.PrepareDisplayData(EGISWrapperDictionary(e.Row), Me)

                    'Open the GIS Scaling dialog
                    GISScalingFormVar.ShowDialog()
                    GISScalingFormVar.Dispose()

                    'Format to shape
                    EGISWrapperDictionary(e.Row).ScalePipeLengths(CDbl(Me.UserGridPoints), CDbl(Me.UserScalePoints))

                    'Refresh Grid to display latest selection inside the selection button on the appropriate grid location

                    Me.GISFileGrid.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, e.Row, e.Col) = EGISWrapperDictionary(e.Row).UserGridPoints & "/" & EGISWrapperDictionary(e.Row).UserScalePoints & " " & EGISWrapperDictionary(e.Row).SelectedUnits

            End Select

        End If

    End Sub

    Private Sub RemoveFile_Click(sender As Object, e As EventArgs) Handles RemoveFile.Click

        Dim TempEGISWrapperDictionary As New Dictionary(Of Integer, EGISWrapper)(EGISWrapperDictionary)
        Dim CheckedRows As New List(Of Integer)
        Dim Key As Integer
        'Store the checked rows to a dictionary
        With Me.GISFileGrid
            For i = 1 To (.Rows - 1)
                If .GetCellCheck(i, 0) = CheckEnum.Checked Then
                    CheckedRows.Add(i)
                End If
            Next
        End With

        ' If no row is checked, nothing changes. The dictionary and grid are cleared only after
        ' this test.
        If Not CheckedRows.Count > 0 Then
            Exit Sub
        End If

        EGISWrapperDictionary.Clear()

        'remove the row from the grid and remove the entry from the dictionary.
        FileCounter = 0
        ClearCellButtons()
        GISFileGrid.Rows = 1

        ' The survivors are renumbered from 1 and re-added to the grid in their old order, so the
        ' key-equals-row rule holds afterwards.
        For Each CurrentWrapperEntry As KeyValuePair(Of Integer, EGISWrapper) In TempEGISWrapperDictionary
            'Get the key and wrapper
            Key = CurrentWrapperEntry.Key
            Dim EGISWrapper As EGISWrapper = CurrentWrapperEntry.Value

            If Not CheckedRows.Contains(Key) Then
                'Add entry to grid

                FileCounter += 1
                EGISWrapperDictionary.Add(FileCounter, EGISWrapper)
                If EGISWrapper.ShapeFileObjectType = COMPDATA.objtypesEnum.objtypePipe Then
                    PrivPipesAlreadyLoaded = True
                End If

                Dim RemoteFileName As String
                RemoteFileName = EGISWrapperDictionary(FileCounter).FilePath
                RemoteFileName = RemoteFileName.Substring(RemoteFileName.LastIndexOf("\") + 1)

                Dim ObjectType As String = Nothing
                Select Case EGISWrapperDictionary(FileCounter).ShapeFileObjectType

                    'Add pipe to object type grid
                    Case COMPDATA.objtypesEnum.objtypePipe
                        ObjectType = "Pipes"

                    Case COMPDATA.objtypesEnum.objtypeJct
                        Select Case EGISWrapperDictionary(FileCounter).JunctionObjectType
                            Case GlobalMod.JunctionTypeEnum.BRANCH
                                ObjectType = "Branches"
                            Case GlobalMod.JunctionTypeEnum.PUMP
                                ObjectType = "Compressors/Fans"
                            Case GlobalMod.JunctionTypeEnum.TANK
                                ObjectType = "Tanks"
                            Case GlobalMod.JunctionTypeEnum.VALVE
                                ObjectType = "Valves"

                        End Select
                End Select

                'Add the info read from the shape file to the grid on the form
                With GISFileGrid
                    ' A value of 1 in the check column shows the row as checked. Grid values use
                    ' the per-wrapper scaling, not the form defaults.
                    .AddItem(1 & vbTab & RemoteFileName & vbTab & ObjectType & vbTab & EGISWrapperDictionary(FileCounter).UserGridPoints & "/" & EGISWrapperDictionary(FileCounter).UserScalePoints & " " & EGISWrapperDictionary(FileCounter).SelectedUnits)
                    AddButtonToRow(FileCounter, 4)
                End With

            Else
                If EGISWrapper.ShapeFileObjectType = COMPDATA.objtypesEnum.objtypePipe Then
                    PrivPipesAlreadyLoaded = False
                End If
            End If

        Next

        TempEGISWrapperDictionary.Clear()
        TempEGISWrapperDictionary = Nothing
        GISImport.TempObjectsClear()
        If EGISWrapperDictionary.Count > 0 Then
            GISImport.GISPlacePreviewComponents(EGISWrapperDictionary)
        End If
        EnableDisableRemoveFileandImportButtons()

    End Sub

    Private Sub ImportButton_Click(sender As Object, e As EventArgs) Handles ImportButton.Click
        'User clicked Import Button so import the items to the drawing

        GISImport.TempObjectsClear()
        ' Real components are placed from the same dictionary the preview used. Then the form
        ' state is reset and both forms close.
        GISImport.GISPlaceComponents(EGISWrapperDictionary)
        ResetandCloseForm()
        Me.ParentTransferPipeLayout.Close()

    End Sub

    Private Sub GISFileGrid_OwnerDrawCell(sender As Object, e As OwnerDrawCellEventArgs) Handles GISFileGrid.OwnerDrawCell

        Dim Name As String = "RowStyle"
        If Not GISFileGrid.Styles.Contains(Name) Then
            Dim RowStyle As CellStyle = GISFileGrid.Styles.Add(Name)
            RowStyle.Font = New System.Drawing.Font("屧峕", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        End If

        ' Apply to columns B-J
        Dim cr As CellRange = GISFileGrid.GetCellRange(1, 1, 8, GISFileGrid.Cols - 1)
        cr.Style = GISFileGrid.Styles(Name)
        e.Handled = False
    End Sub

    Private Sub GISFileGrid_Paint(sender As Object, e As PaintEventArgs) Handles GISFileGrid.Paint
        ' Buttons are not children of grid cells, so they are moved on each paint to follow
        ' scrolling and resizing.
        For Each HostedControl As HostedControl In CellButtonArrayList
            HostedControl.UpdatePosition()
        Next
    End Sub

#Region "Button Click and Data Mapping to Others"

    Private Sub Button_Click(sender As Object, e As EventArgs)

        'Parse the row  cell it from the event.
        Dim TempButton As System.Windows.Forms.Button = DirectCast(sender, System.Windows.Forms.Button)
        Dim DataMappingForm As New DataMappingForm

        'Determine the type of object so we know which data mapping form to load
        Select Case EGISWrapperDictionary(CInt(TempButton.Tag)).ShapeFileObjectType

            Case COMPDATA.objtypesEnum.objtypePipe

                DataMappingForm.LoadData(Me, EGISWrapperDictionary(TempButton.Tag), ApplyDataMapToOthers, LabelColumnText, Nothing, Nothing)
                DataMappingForm.ShowDialog(Me)

            Case COMPDATA.objtypesEnum.objtypeJct
                Select Case EGISWrapperDictionary(TempButton.Tag).JunctionObjectType

                    Case GlobalMod.JunctionTypeEnum.BRANCH

                        DataMappingForm.LoadData(Me, EGISWrapperDictionary(TempButton.Tag), ApplyDataMapToOthers, LabelColumnText, ElevationColumnText, ElevationUnits)
                        DataMappingForm.ShowDialog(Me)

                    Case GlobalMod.JunctionTypeEnum.PUMP
                        DataMappingForm.LoadData(Me, EGISWrapperDictionary(TempButton.Tag), ApplyDataMapToOthers, LabelColumnText, ElevationColumnText, ElevationUnits)
                        DataMappingForm.ShowDialog(Me)

                    Case GlobalMod.JunctionTypeEnum.TANK
                        DataMappingForm.LoadData(Me, EGISWrapperDictionary(TempButton.Tag), ApplyDataMapToOthers, LabelColumnText, ElevationColumnText, ElevationUnits)
                        DataMappingForm.ShowDialog(Me)

                    Case GlobalMod.JunctionTypeEnum.VALVE
                        DataMappingForm.LoadData(Me, EGISWrapperDictionary(TempButton.Tag), ApplyDataMapToOthers, LabelColumnText, ElevationColumnText, ElevationUnits)
                        DataMappingForm.ShowDialog(Me)

                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Stores the column choice that later DataMappingForm openings receive when the flag is set.
    ''' Any other WhatToMap value stores nothing but still turns the flag on.
    ''' </summary>
    Friend Sub ApplyDataMappingToOthers(WhatToMap As String, ColumnTextToMap As String, ByRef UnitsToMap As String)

        Select Case WhatToMap

            Case "Label"
                LabelColumnText = ColumnTextToMap

            Case "Elevation"
                ElevationColumnText = ColumnTextToMap
                ElevationUnits = UnitsToMap

        End Select

        ApplyDataMapToOthers = True

    End Sub

    ''' <summary>
    ''' Only the flag is cleared; the stored column texts stay for the next time it is turned on.
    ''' </summary>
    Friend Sub StopApplyingDataMappingToOthers()
        ApplyDataMapToOthers = False
    End Sub

#End Region 'Button Click and Data Mapping to Others

    Private Sub GISFileGrid_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GISFileGrid.MouseClick

        'Add tooltips to the filename with path if user clicks in the file column the title bar and name column
        If GISFileGrid.MouseCol = 1 Then

            If GISFileGrid.MouseRow > 0 Then
                ToolTip1.SetToolTip(GISFileGrid, EGISWrapperDictionary(GISFileGrid.MouseRow).FilePath)
            End If

        End If

    End Sub

    Private Sub btn_Help_Click(sender As Object, e As EventArgs) Handles btn_Help.Click
        ' Calls Get_Help and passes the value 10608 to launch the online help topic when the user clicks the Help button
        Dialog.Get_Help(10608)

    End Sub

    Private Sub btn_TroubleShooting_Click(sender As Object, e As EventArgs) Handles btn_TroubleShooting.Click
        Dim targetURL As String = "https://www.flowsoftware.example/learning-center/GIS"

        Process.Start(targetURL)
    End Sub

    'Function that updates a shapefile when its removed from the drawing
    Private Sub GISFileGrid_AfterEdit(sender As Object, e As RowColEventArgs) Handles GISFileGrid.AfterEdit
        Select Case e.Col
            Case GISFileGridColumnEnum.GISFileGridColumnEnumCheck
                Dim CurrentRowsFilePath As String = GISFileGrid.TextMatrix(e.Row, GISFileGridColumnEnum.GISFileGridColumnEnumFile)
                Dim KeyVar As Integer
                Dim EGISWrapperVar As EGISWrapper
                For Each CurrentWrapperEntry As KeyValuePair(Of Integer, EGISWrapper) In EGISWrapperDictionary
                    'Get the key and wrapper
                    KeyVar = CurrentWrapperEntry.Key
                    EGISWrapperVar = CurrentWrapperEntry.Value
                    ' The File column shows only the file name, so the wrapper is found by file
                    ' name, and the first match is toggled. The preview is then cleared and
                    ' redrawn so the change shows at once.
                    If Path.GetFileName(EGISWrapperVar.FilePath) = CurrentRowsFilePath Then
                        GISImport.AddOrRemoveFileFromDrawing(KeyVar)
                        GISImport.TempObjectsClear()
                        GISImport.GISPlacePreviewComponents(EGISWrapperDictionary)
                        Exit For
                    End If
                Next

        End Select


    End Sub

#End Region

#Region "Class built to hold the button"


    ''' <summary>
    ''' Hosts a Windows Forms control over one grid cell. The Row and Column objects are kept
    ''' instead of their indices, so the control follows its cell when rows move. The grid's Paint
    ''' handler calls UpdatePosition.
    ''' </summary>
    Friend Class HostedControl
        Friend _flex As C1.Win.C1FlexGrid.C1FlexGrid
        ' control hosted on the grid
        Friend _ctl As Control
        ' row and column to which the control belongs
        Friend _row As C1.Win.C1FlexGrid.Row
        Friend _col As C1.Win.C1FlexGrid.Column
        Friend Sub New(ByVal flex As C1.Win.C1FlexGrid.C1FlexGrid, ByVal hosted As System.Windows.Forms.Control, ByVal row As Integer, ByVal col As Integer)
            _flex = flex
            _ctl = hosted
            ' The row must already exist in the grid, so this is constructed only after AddItem
            ' has added the row.
            _row = flex.Rows(row)
            _col = flex.Cols(col)
            _flex.Controls.Add(_ctl)
        End Sub

        Friend Function UpdatePosition() As Boolean
            Dim r = _row.Index
            Dim c = _col.Index
            ' When either index is negative the bounds are left unchanged and False is returned.
            If r >= 0 AndAlso c >= 0 Then
                Dim rc As Rectangle = _flex.GetCellRect(r, c, False)
                ' The control is hidden when its cell has no size or is scrolled out of the grid's
                ' client area, so it never draws over the headers or outside the grid.
                If rc.Width <= 0 OrElse rc.Height <= 0 OrElse Not rc.IntersectsWith(_flex.ClientRectangle) Then
                    _ctl.Visible = False
                Else
                    _ctl.Bounds = rc
                    _ctl.Visible = True
                End If
                Return True
            End If
            Return False
        End Function
    End Class

#End Region 'Class built to hold the button

End Class
