Imports Northwoods.Go
Imports System.Text

Module GISImport

#Region "Client GIS Import Variables"
    Private XOffset As Double
    Private YOffset As Double
    Private WorkspaceScalingFactor As Double
    Private JunctionWasMoved As Boolean = False
    ''' <summary>
    ''' holds all the notifications as to which junctions were moved due to close proximities
    ''' </summary>
    ''' <remarks></remarks>
    Private JunctionMovedNotificationString() As String = Nothing
    ''' <summary>
    ''' Used to dimension the data conversion error array
    ''' </summary>
    ''' <remarks></remarks>
    Private DataConversionErrorString() As String = Nothing
#End Region

#Region "Preview to Workspace GIS Import Variables"
    Private TempGrp As New TempGroup 'temp group with all temp components inside
    Private PipeMod As Integer = 0
    Private TempObjects As New List(Of GoObject)
    Private SkipDrawingList As New List(Of Integer)
#End Region
    ''' <summary>
    ''' Used to add or remove the file from the placement in the Workspace
    ''' </summary>
    ''' <param name="FileIndex"></param>
    ''' <remarks></remarks>
    Friend Sub AddOrRemoveFileFromDrawing(ByVal FileIndex As Integer)
        ' ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' checks if the file is in the skip drawing list and accordingly removes or adds it
        ' ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        If SkipDrawingList.Contains(FileIndex) Then SkipDrawingList.Remove(FileIndex) Else SkipDrawingList.Add(FileIndex)
    End Sub
    ''' <summary>
    ''' Removes every preview object and then the group itself, and starts a fresh group and colour
    ''' counter. Without this, the next preview would stack on top of the old one.
    ''' </summary>
    Public Sub TempObjectsClear()
        'clear objects
        For Each Obj As GoObject In TempObjects
            ' Objects are removed one by one because TempObjects holds every preview item across
            ' all files, not only what is in the group.
            FORMWorkspace.DiagramWS.Document.Remove(Obj)
        Next
        FORMWorkspace.DiagramWS.Document.Remove(TempGrp)
        'reset lists
        TempGrp = New TempGroup
        TempObjects.Clear()
        PipeMod = 0
    End Sub
    ''' <summary>
    ''' Used to add the preview components to the workspace
    ''' </summary>
    ''' <param name="EGISWrapperDictionary"></param>
    ''' <remarks></remarks>
    Friend Sub GISPlacePreviewComponents(ByVal EGISWrapperDictionary As Dictionary(Of Integer, EGISWrapper))
        ' Files whose index is in SkipDrawingList are left out of the preview.
        ' AddOrRemoveFileFromDrawing toggles membership, so calling it twice restores a file.
        For Each kvp In EGISWrapperDictionary
            Dim FileIndex As Integer = kvp.Key
            Dim EGISWrapper As EGISWrapper = kvp.Value
            'Temp: do not use is file is in skiplist
            If SkipDrawingList.Contains(FileIndex) = True Then Continue For

            'Pass the EGISWrapper Object through one of the PlaceShapeFile functions
            If EGISWrapper.ShapeFileObjectType = COMPDATA.objtypesEnum.objtypePipe Then
                'Places shapes as Pipes
                GISAddPreviewPipes(EGISWrapper)
            Else
                'Places shapes as Junctions
                GISAddPreviewJunctions(EGISWrapper)
            End If
        Next
        ' Making the group not movable keeps the preview at its fixed location.
        TempGrp.Movable = False
        TempGrp.Location = New PointF(50, 50)
        TempGrp.Label.Visible = False
        TempGrp.Text = ""
        'add objects to group
        For Each Pipe As TempPipe In TempGrp.PipeObjects
            TempGrp.Add(Pipe)
        Next
        For Each Jct As TempJct In TempGrp.JctObjects
            TempGrp.Add(Jct)
        Next
        FORMWorkspace.DiagramWS.Document.Add(TempGrp)
        FORMMenus.DoZoom("Fit", FORMWorkspace.DiagramWS)
    End Sub
    ''' <summary>
    ''' Method to add preview juntions to the placed from the EGISWrapperPipes object
    ''' </summary>
    ''' <param name="EGISWrapperJunctions"></param>
    ''' <remarks></remarks>
    Friend Sub GISAddPreviewJunctions(ByRef EGISWrapperJunctions As EGISWrapper)
        Dim ScalingFactor_ As Double = EGISWrapperJunctions.ScalingFactor
        Dim JctType As GlobalMod.JunctionTypeEnum = EGISWrapperJunctions.JunctionObjectType
        Dim jcount As Integer = 0
        'For each "Part" (a Part is the group of points that make up a feaure)
        For Each ShapeData As ShapeData In EGISWrapperJunctions.GetShapes()
            For Each kvp In ShapeData.GetParts()
                Dim PartIndex As Integer = kvp.Key 'The Part Index of the feature
                Dim ListOfPoints As List(Of PointData) = kvp.Value 'The List of points for the feature. In the case of junctions there should only be one point per feature

                For Each pointdata As PointData In ListOfPoints
                    ' GIS Y grows upward and workspace Y grows downward, so Y is subtracted from
                    ' the offset while X has the offset subtracted. For example, with a scaling
                    ' factor of 0.5 and offsets of 800 and 900 (stored as 400 and 450), the point
                    ' (1000, 600) lands at (500 - 400, 450 - 300) = (100, 150).
                    Dim JunctionPoint As New PointF((pointdata.GetX * WorkspaceScalingFactor) - XOffset, YOffset - (pointdata.GetY * WorkspaceScalingFactor)) 'multiplying by the Scaling Factor to translate coordinates from GIS feild to Workspace feild, units = GIS units

                    Dim JctTemp As New TempJct(TransferPipeLayout.FormUsageEnum.FormUsageENumGIS) 'temp junctions
                    JctTemp.OriginalJunctionType = JctType
                    JctTemp.Size = New SizeF(32, 32)
                    JctTemp.Center = JunctionPoint
                    If JctType = 999 Then JctTemp.Image = Nothing _
                    Else JctTemp.Image = JUNCTION.GetJunctionIcon(JctType, COMPDATA.ToolboxData(JctType).UserDefaultIcon, COMPDATA.ToolboxData(JctType).UserDefaultRotation, Color.LightGreen, False)

                    'add to the temp group
                    TempGrp.JctObjects.Add(JctTemp)
                    'add to the total list
                    TempObjects.Add(JctTemp)
                    jcount += 1
                Next
            Next
        Next
    End Sub
    ''' <summary>
    ''' Used to place the preview pipes on the Workspace
    ''' </summary>
    ''' <param name="EGISWrapperPipes"></param>
    ''' <remarks></remarks>
    Friend Sub GISAddPreviewPipes(ByRef EGISWrapperPipes As EGISWrapper)
        Dim ScalingFactor_ As Double = EGISWrapperPipes.ScalingFactor
        Dim PipeCounter As Integer = 0
        'set the progress bar max value to the total number of points to be placed
        Dim NumOfPointsToDraw As Double = EGISWrapperPipes.GetTotalNumberOfPoints
        Dim TotalNumberOfPointsPlaced As Integer = 0
        'Set the WorkscaleScalingFactor
        WorkspaceScalingFactor = EGISWrapperPipes.WorkspaceScalingFactor
        'Set Workspace shape offset
        XOffset = EGISWrapperPipes.XOffset * WorkspaceScalingFactor
        YOffset = EGISWrapperPipes.YOffset * WorkspaceScalingFactor
        'For each "Part" that was in the shapefile (a Part is the group of points that make up a feaure)
        For Each ShapeData As ShapeData In EGISWrapperPipes.GetShapes()
            For Each kvp In ShapeData.GetParts()
                Dim PartIndex As Integer = kvp.Key 'The Part Index of the feature
                Dim ListOfPoints As List(Of PointData) = kvp.Value 'The List of points for the feature. In the case of junctions there should only be one point per feature
                Dim ListOfPointF As New List(Of PointF)
                Dim TempPipe As New TempPipe(TransferPipeLayout.FormUsageEnum.FormUsageENumGIS) ' temppipe
                For Each pointdata As PointData In ListOfPoints
                    Dim PipePoint As New PointF((pointdata.GetX * WorkspaceScalingFactor) - XOffset, YOffset - (pointdata.GetY * WorkspaceScalingFactor)) 'multiplying by the Scaling Factor to translate coordinates from GIS feild to Workspace feild, units = GIS units
                    ListOfPointF.Add(PipePoint)
                Next
                TempPipe.SetPoints(ListOfPointF.ToArray)
                ' PipeMod lives at module level and is reset only by TempObjectsClear. Colours
                ' therefore keep alternating blue, orange, blue across parts and across files,
                ' rather than restarting per file.
                Select Case PipeMod Mod 2
                    Case 0 : TempPipe.DefaultColor = Color.Blue
                    Case 1 : TempPipe.DefaultColor = Color.DarkOrange
                End Select

                PipeMod += 1
                'add to the temp group
                TempGrp.PipeObjects.Add(TempPipe)
                'add to the total list
                TempObjects.Add(TempPipe)
                'add to count
                PipeCounter += 1
            Next
        Next
    End Sub

#Region "Placement in the Workspace"
    ''' <summary>
    ''' Method to iterate through all the files which need to be placed in the Workspace
    ''' </summary>
    ''' <param name="EGISWrapperDictionary"></param>
    ''' <remarks></remarks>
    Friend Sub GISPlaceComponents(ByVal EGISWrapperDictionary As Dictionary(Of Integer, EGISWrapper))
        Dim TotalFilesToImport As Integer = EGISWrapperDictionary.Count
        Dim NumFilesPlaced As Integer = 0
        Dim FormProgressBar As New ProgressBarForm 'shows percentage info about the GIS import
        FormProgressBar.StartPosition = FormStartPosition.CenterScreen 'sets the form to show in the center of the screen
        Dim MaxNumberOfPointsInFile As Integer = 0
        'Clear notification string
        JunctionMovedNotificationString = Nothing
        DataConversionErrorString = Nothing
        FormProgressBar.SetUpProgressBarForm("Importing GIS Files", "Importing " & NumFilesPlaced & " out of " & TotalFilesToImport & " GIS files...", 100, True)
        FormProgressBar.Show()
        ' Lets the progress form paint before the long placement loop starts.
        Application.DoEvents()

        For Each kvp In EGISWrapperDictionary
            Dim FileIndex As Integer = kvp.Key
            Dim EGISWrapper As EGISWrapper = kvp.Value
            ' Cancellation is checked between files here and between shapes inside each placement
            ' routine. A partly placed file is then cleared by Import_Cancel.
            If FormProgressBar.Cancelled Then
                FormProgressBar.Close()
                Import_Cancel()
                Exit Sub
            Else
                MaxNumberOfPointsInFile = EGISWrapper.GetShapes.Count
                NumFilesPlaced += 1
                ' The progress bar restarts for each file. Its maximum is set by the placement
                ' routine to that file's point count.
                FormProgressBar.ResetProgressBar()
                FormProgressBar.UpdateInfoLabelText("Importing " & NumFilesPlaced & " out of " & TotalFilesToImport & " GIS files...")
                'Pass the EGISWrapper Object through one of the PlaceShapeFile functions
                If EGISWrapper.ShapeFileObjectType = COMPDATA.objtypesEnum.objtypePipe Then
                    'Places shapes as Pipes
                    GISPlacePipes(EGISWrapper, FormProgressBar)
                Else
                    'Places shapes as Junctions
                    GISPlaceJunctions(EGISWrapper, FormProgressBar)
                End If
            End If
        Next
        FormProgressBar.Close()
        'Show moved junctions and data conversion errors
        Dim FormHydraulicGradeLineViolations As InfoForm
        ' The array stays Nothing when nothing was reported. It is passed with its last index as
        ' the upper bound.
        If JunctionMovedNotificationString IsNot Nothing Then
            FormHydraulicGradeLineViolations = New InfoForm
            With FormHydraulicGradeLineViolations
                .HideHelp()
                .Text = "Junctions Moved Due to Proximity on the Workspace"
                .LBL_Header.Text = "File Name with Juntion Name Moved Due to Proximity to Other Junctions on the Workspace:"
                .ShowDataWithArray(0, 0, JunctionMovedNotificationString, JunctionMovedNotificationString.Length - 1, True, True)
            End With
            FormHydraulicGradeLineViolations.StartPosition = FormStartPosition.CenterScreen
            FormHydraulicGradeLineViolations.ShowDialog(FORMWorkspace)
            FormHydraulicGradeLineViolations.Dispose()
        End If
        Dim FormDataConversionErrors As InfoForm
        ' The conversion error list is reset to Nothing at the start of each import, so this shows
        ' only errors from the current run.
        If DataConversionErrorString IsNot Nothing Then
            FormDataConversionErrors = New InfoForm
            With FormDataConversionErrors
                .HideHelp()
                .Text = "Data Conversion Error(s)"
                .LBL_Header.Text = "Data Conversion Error(s):"
                .ShowDataWithArray(0, 0, DataConversionErrorString, DataConversionErrorString.Length - 1, True, True)
            End With
            FormDataConversionErrors.StartPosition = FormStartPosition.CenterScreen
            FormDataConversionErrors.ShowDialog(FORMWorkspace)
            FormDataConversionErrors.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' Used to place a GIS pipe
    ''' </summary>
    ''' <param name="EGISWrapperPipes"></param>
    ''' <remarks></remarks>
    Friend Sub GISPlacePipes(ByVal EGISWrapperPipes As EGISWrapper, ByRef FormProgressBar As ProgressBarForm)
        Dim ScalingFactor_ As Double = EGISWrapperPipes.ScalingFactor
        Dim PipeCounter As Integer = 0


        'set the progress bar max value to the total number of points to be placed
        Dim NumOfPointsToDraw As Double = EGISWrapperPipes.GetTotalNumberOfPoints
        Dim TotalNumberOfPointsPlaced As Integer = 0
        FormProgressBar.ChangeProgressBarMaxValue(NumOfPointsToDraw)
        'Set the WorkscaleScalingFactor
        WorkspaceScalingFactor = EGISWrapperPipes.WorkspaceScalingFactor
        'Set Workspace shape offset
        XOffset = EGISWrapperPipes.XOffset * WorkspaceScalingFactor - 500
        YOffset = EGISWrapperPipes.YOffset * WorkspaceScalingFactor + 500

        'For each "Part" that was in the shapefile (a Part is the group of points that make up a feaure)
        Dim NetworkNotes As New StringBuilder

        For Each ShapeData As ShapeData In EGISWrapperPipes.GetShapes()
            If FormProgressBar.Cancelled Then
                FormProgressBar.Close()
                Import_Cancel()
                Exit Sub
            Else
                For Each kvp In ShapeData.GetParts()
                    Dim PartIndex As Integer = kvp.Key 'The Part Index of the feature
                    Dim ListOfPoints As List(Of PointData) = kvp.Value 'The List of points for the feature. In the case of junctions there should only be one point per feature

                    Dim UnitPipeIndex As Integer = -1
                    Dim PipeNum As Integer = FindAvailPipeNum(UnitPipeIndex)
                    ' The pipe array grows by one slot per part. PipeIndex, the array slot and the
                    ' GoPipe back-reference must all agree on MaxPipeIndex.
                    MaxPipeIndex += 1
                    Dim TempPipeIndex As Integer = MaxPipeIndex
                    ReDim Preserve PipeObj(MaxPipeIndex)
                    PipeObj(TempPipeIndex) = New CPipe
                    PipeObj(TempPipeIndex).PipeIndex = GlobalMod.MaxPipeIndex
                    PipeObj(TempPipeIndex).ScenarioName = COMPDATA.ScenarioMgr.CurrentPathName
                    PipeObj(TempPipeIndex).Number = PipeNum
                    PipeObj(TempPipeIndex).GoPipe.AFTPipe = PipeObj(MaxPipeIndex)
                    FORMWorkspace.DiagramWS.AllowSelect = False
                    Dim PipeGo As AFTDiagramPipe = PipeObj(MaxPipeIndex).GoPipe
                    FORMWorkspace.DiagramWS.Document.Add(PipeGo)
                    ' This moves the pipe into the document's links layer after it has been added.
                    FORMWorkspace.DiagramWS.Document.LinksLayer.MoveBefore(Nothing, PipeGo)
                    NetworkNotes.AppendLine("Shape: " & ShapeData.GetShapeIndex & "  Part: " & PartIndex)
                    Dim ListOfPointF As New List(Of PointF)
                    For Each pointdata As PointData In ListOfPoints
                        ' A part with two points produces a header line such as "Shape: 3  Part:
                        ' 0", followed by one "Point n: (X: ..., Y: ...)" line per point.
                        NetworkNotes.AppendLine("Point " & pointdata.GetpointNumber & ":  (X: " & pointdata.GetX & ", Y: " & pointdata.GetY & ")")
                        Dim PipePoint As New PointF((pointdata.GetX * WorkspaceScalingFactor) - XOffset, YOffset - (pointdata.GetY * WorkspaceScalingFactor)) 'multiplying by the Scaling Factor to translate coordinates from GIS feild to Workspace feild, units = GIS units

                        PipeGo.RealLink.AddPoint(PipePoint)
                        TotalNumberOfPointsPlaced += 1
                        ' The progress value is the running count of points in this file, against
                        ' a maximum set to the file's total number of points.
                        FormProgressBar.UpdateProgressBar(TotalNumberOfPointsPlaced)
                    Next
                    PipeObj(TempPipeIndex).Notes = RemoveNotesCRLF(NetworkNotes.ToString, "", True)
                    ' The notes builder is shared across parts and cleared after each one, so
                    ' every pipe gets only its own shape, part and point list.
                    NetworkNotes.Clear()
                    SetSnapToState(PipeLinePlacementSnapModeEnum.Off)
                    FORMWorkspace.DiagramWS.Selection.Clear()
                    FORMWorkspace.DiagramWS.Selection.Add(PipeGo)

                    Dim PipeObjectStored_a As CPipe = PipeGo.AFTPipe
                    'IMPORT DATA VARIABLES ....
                    'These variables are in the same order as they are set on the Import Pipe Form generallly from left to right top to bottom.
                    'CONVERT AND SET ANY DATA CHANGES  ********************************************
                    'Pipe Name
                    Dim PipeName As Object = Nothing
                    ' An index of -1 means no field was mapped for this value, and the pipe keeps
                    ' its default.
                    If EGISWrapperPipes.GetSelectedLabelIndex <> -1 Then
                        ConvertDataFromShapefile("Label", PipeName, ShapeData.GetFieldData(EGISWrapperPipes.GetSelectedLabelIndex), "String", ShapeData.GetShapeIndex, EGISWrapperPipes.ShapeFileObjectType)
                        If PipeName IsNot Nothing Then
                            PipeObjectStored_a.Name = PipeName
                            PipeObjectStored_a.ShowNameNum = 3    'show name only (not number)for the label
                        End If
                    End If

                    'Pipe Inner Diameter
                    Dim PipeInnerDiameter As Object = Nothing
                    If EGISWrapperPipes.GetInnerDiameterIndex <> -1 Then
                        ConvertDataFromShapefile("Inner Diameter", PipeInnerDiameter, ShapeData.GetFieldData(EGISWrapperPipes.GetInnerDiameterIndex), "Single", ShapeData.GetShapeIndex, EGISWrapperPipes.ShapeFileObjectType)
                        If PipeInnerDiameter IsNot Nothing Then
                            ' Material, size and material type are set to "None" so that the
                            ' explicit inner diameter from the file stands on its own.
                            PipeObjectStored_a.Material = "None"
                            PipeObjectStored_a.Size = "None"
                            PipeObjectStored_a.MaterialType = "None"
                            PipeObjectStored_a.ID = PipeInnerDiameter
                            PipeObjectStored_a.IDUnits = EGISWrapperPipes.GetInnerDiameterUnits
                        End If
                    End If

                    'Pipe Friction Factors
                    Dim PipeFriction As Object = Nothing
                    If EGISWrapperPipes.GetFrictionDataIndex <> -1 Then
                        ConvertDataFromShapefile("Friction Data", PipeFriction, ShapeData.GetFieldData(EGISWrapperPipes.GetFrictionDataIndex), "Single", ShapeData.GetShapeIndex, EGISWrapperPipes.ShapeFileObjectType)
                        If PipeFriction IsNot Nothing Then
                            ' RoughnessUnits is reset to "None" in every case. Only Hazen-Williams
                            ' then takes units from the file. Selections 2 and 7 have no case, so
                            ' for them only RoughnessDB changes.
                            PipeObjectStored_a.RoughnessDB = "None"    'same as material when there is no FD file and they enter there own roughness
                            Select Case EGISWrapperPipes.GetFrictionMethodSelection
                                Case 0 'Hazen-Williams
                                    PipeObjectStored_a.RoughnessUnits = "None"
                                    PipeObjectStored_a.RoughnessType = 0
                                    PipeObjectStored_a.Roughness = PipeFriction
                                    PipeObjectStored_a.RoughnessUnits = EGISWrapperPipes.GetFrictionUnits
                                Case 1 'Darcy Weisback ' [fractional absolute]
                                    PipeObjectStored_a.RoughnessUnits = "None"
                                    PipeObjectStored_a.RoughnessType = 1
                                    PipeObjectStored_a.Roughness = PipeFriction
                                Case 3 'Williams Hazen 'alpha coefficient
                                    PipeObjectStored_a.RoughnessUnits = "None"
                                    PipeObjectStored_a.RoughnessType = 3
                                    PipeObjectStored_a.Roughness = PipeFriction
                                    PipeObjectStored_a.RoughnessUnits = "None"
                                Case 4 'Scimeni ' alpha coefficient 
                                    PipeObjectStored_a.RoughnessUnits = "None"
                                    PipeObjectStored_a.RoughnessType = 4
                                    PipeObjectStored_a.Roughness = PipeFriction
                                Case 5 'Lecnerq ' alpha coefficient 
                                    PipeObjectStored_a.RoughnessUnits = "None"
                                    PipeObjectStored_a.RoughnessType = 5
                                    PipeObjectStored_a.Roughness = PipeFriction
                                Case 6 'Manning 'n value
                                    PipeObjectStored_a.RoughnessUnits = "None"
                                    PipeObjectStored_a.RoughnessType = 6
                                    PipeObjectStored_a.Roughness = PipeFriction
                                Case 8 'Samara 'n value
                                    PipeObjectStored_a.RoughnessUnits = "None"
                                    PipeObjectStored_a.RoughnessType = 8
                                    PipeObjectStored_a.Roughness = PipeFriction
                                Case 9 'HDPE Plastic 'n value
                                    PipeObjectStored_a.RoughnessUnits = "None"
                                    PipeObjectStored_a.RoughnessType = 9
                                    PipeObjectStored_a.Roughness = PipeFriction
                            End Select
                        End If
                    End If
                    'Pipe length UNITS  ***
                    If EGISWrapperPipes.GetLengthUnits <> "-1" Then
                        ' "-1" is the string sentinel for "no units chosen". In that case the pipe
                        ' keeps its current length units.
                        PipeObjectStored_a.LengthUnits = EGISWrapperPipes.GetLengthUnits
                    End If

                    If EGISWrapperPipes.GetElevationUnits <> "-1" Then
                        'Pipe Elevation UNITS  ***
                        PipeObjectStored_a.ElevationUnits = EGISWrapperPipes.GetElevationUnits
                    End If

                    'Pipe Length
                    If EGISWrapperPipes.GetLengthDataIndex <> -1 Then
                        Dim PipeLength As Object = Nothing
                        ConvertDataFromShapefile("Length", PipeLength, ShapeData.GetFieldData(EGISWrapperPipes.GetLengthDataIndex), "Single", ShapeData.GetShapeIndex, EGISWrapperPipes.ShapeFileObjectType)
                        ' If a length field is chosen but the value fails to convert, no length
                        ' segment is added at all, and the auto length is not used in its place.
                        If PipeLength IsNot Nothing Then
                            PipeObjectStored_a.AddLengthSegment(PipeLength, 0)
                        End If
                    Else 'use the auto length to the first length segment
                        ' PipeCounter counts parts across the whole file, so GetScaledPipeLengths
                        ' must hold one entry per part, in the same shape and part order as this
                        ' loop.
                        PipeObjectStored_a.AddLengthSegment(EGISWrapperPipes.GetScaledPipeLengths(PipeCounter), 0)
                    End If
                    ' The existing comment requires the label update after the length segment is
                    ' added.
                    PipeObjectStored_a.UpdateLabel(True)  'required after length is set
                    PipeObjectStored_a = Nothing    'Clear temp variable after done using

                    'update the pipe label
                    UpdateObjectLabel(PipeGo)
                    FORMWorkspace.DiagramWS.Selection.Clear()
                    PipeCounter += 1
                Next
            End If
        Next
        ' The model and pipe change routines run once per file, after all its pipes are placed,
        ' not once per pipe.
        ModelChangeEffect(-1, True, False)
        PipeChangeEffect(0, True)
        FORMWorkspace.UpdateSelectionCount(True, True)
        FORMMenus.DoZoom("Fit", FORMWorkspace.DiagramWS)
    End Sub
    ''' <summary>
    ''' Used to place the Juntions
    ''' </summary>
    ''' <param name="EGISWrapperJunctions"></param>
    ''' <remarks></remarks>
    Friend Sub GISPlaceJunctions(ByVal EGISWrapperJunctions As EGISWrapper, ByRef FormProgressBar As ProgressBarForm)
        Dim ScalingFactor_ As Double = EGISWrapperJunctions.ScalingFactor
        Dim JctType As GlobalMod.JunctionTypeEnum = EGISWrapperJunctions.JunctionObjectType
        Dim NumOfPointsToDraw As Double = EGISWrapperJunctions.GetTotalNumberOfPoints
        Dim junctioncounter As Integer = 0
        'set the progress bar max value to the total number of points to be placed
        FormProgressBar.ChangeProgressBarMaxValue(NumOfPointsToDraw)
        'For each "Part" (a Part is the group of points that make up a feaure)
        For Each ShapeData As ShapeData In EGISWrapperJunctions.GetShapes()
            If FormProgressBar.Cancelled Then
                FormProgressBar.Close()
                Import_Cancel()
                Exit Sub
            Else
                ' Grid snapping is turned off before junctions are created, the same as for pipes.
                SetSnapToState(PipeLinePlacementSnapModeEnum.Off)
                For Each kvp In ShapeData.GetParts()
                    Dim PartIndex As Integer = kvp.Key 'The Part Index of the feature
                    Dim ListOfPoints As List(Of PointData) = kvp.Value 'The List of points for the feature. In the case of junctions there should only be one point per feature
                    For Each pointdata As PointData In ListOfPoints
                        ' Reset for every point so one junction's state does not carry into the
                        ' next.
                        JunctionWasMoved = False
                        Dim JunctionPoint As New PointF((pointdata.GetX * WorkspaceScalingFactor) - XOffset, YOffset - (pointdata.GetY * WorkspaceScalingFactor)) 'multiplying by the Scaling Factor to translate coordinates from GIS feild to Workspace feild, units = GIS units
                        ' The junction's creation and the edits to its data fall inside one
                        ' transaction, finished below as "Insert Junction". Each imported point
                        ' therefore becomes one undoable step.
                        FORMWorkspace.DiagramWS.StartTransaction()
                        Dim correctedJunctionWorkspacePoint As New PointF(JunctionPoint.X, JunctionPoint.Y)
                        FORMWorkspace.JunctionDragEnd(JctType, correctedJunctionWorkspacePoint.X, correctedJunctionWorkspacePoint.Y, WorkspaceForm.CtrlKeyDownEnum.None, True, EGISWrapperJunctions.FilePath, FORMWorkspace.Name)
                        ' This assumes JunctionDragEnd has just appended the new junction at
                        ' MaxJCTIndex. Any edits below go to whatever object sits at that index.
                        Dim JunctionObjectStored_a As CJctCommon = JctObj(MaxJCTIndex)
                        ' The name is applied only when a label field is mapped and its value
                        ' converts. Otherwise the junction keeps the name JunctionDragEnd gave it.
                        If EGISWrapperJunctions.GetSelectedLabelIndex <> -1 Then
                            'Junction Name
                            Dim JunctionName As Object = Nothing
                            ConvertDataFromShapefile("Label", JunctionName, ShapeData.GetFieldData(EGISWrapperJunctions.GetSelectedLabelIndex), "String", ShapeData.GetShapeIndex, EGISWrapperJunctions.ShapeFileObjectType, EGISWrapperJunctions.JunctionObjectType)
                            If JunctionName IsNot Nothing Then
                                JunctionObjectStored_a.Name = JunctionName
                                JunctionObjectStored_a.ShowNameNum = 3    'show name only (not number)for the label
                                JunctionObjectStored_a.UpdateJctLabel(True)
                            End If
                        End If
                        If EGISWrapperJunctions.GetElevationDataIndex <> -1 Then
                            'Junction Elevation
                            Dim JunctionElevation As Object = Nothing
                            ConvertDataFromShapefile("Elevation", JunctionElevation, ShapeData.GetFieldData(EGISWrapperJunctions.GetElevationDataIndex), "Single", ShapeData.GetShapeIndex, EGISWrapperJunctions.ShapeFileObjectType, EGISWrapperJunctions.JunctionObjectType)
                            If JunctionElevation IsNot Nothing Then
                                ' Elevation and its units are set together, and only when the
                                ' value converted.
                                JunctionObjectStored_a.Elevation = JunctionElevation
                                JunctionObjectStored_a.ElevationUnits = EGISWrapperJunctions.GetElevationUnits
                            End If
                        End If


                        Select Case JctType
                            Case GlobalMod.JunctionTypeEnum.BRANCH
                                'do nothing
                            Case GlobalMod.JunctionTypeEnum.PUMP
                                If EGISWrapperJunctions.GetAssignedFlowRateIndex() <> -1 Then
                                    Dim AdditionalHeadDataInFeet As Object = Nothing
                                    ConvertDataFromShapefile("Assigned Flow", AdditionalHeadDataInFeet, ShapeData.GetFieldData(EGISWrapperJunctions.GetAssignedFlowRateIndex), "Single", ShapeData.GetShapeIndex, EGISWrapperJunctions.ShapeFileObjectType, EGISWrapperJunctions.JunctionObjectType)
                                    If AdditionalHeadDataInFeet IsNot Nothing Then
                                        With JunctionObjectStored_a.JPump
                                            'TEMP SET PUMP TYPE AND CURVE INFO FIRST
                                            .PumpType = 1
                                            .ControlType = 0
                                            .ControlValue = 0.0
                                            .ControlUnits = "None"
                                            .Speed = -1
                                            .CurrentConfig = 0
                                            'THEN SET FLOW-HEAD
                                            .DesignFlowHeadUnits = EGISWrapperJunctions.GetAssignedFlowRateUnits()
                                            .DesignFlowHead = AdditionalHeadDataInFeet
                                        End With
                                    End If
                                End If
                            Case GlobalMod.JunctionTypeEnum.VALVE
                                'do nothing
                            Case GlobalMod.JunctionTypeEnum.TANK
                                'Junction Tank Elevation
                                Dim ZO As Object = Nothing
                                Dim TankElevationFt As Object = Nothing
                                If EGISWrapperJunctions.GetElevationDataIndex <> -1 Then
                                    ' The same elevation field is converted a second time here.
                                    ' For a tank, an unconvertible value therefore adds two
                                    ' entries to the conversion error list.
                                    ConvertDataFromShapefile("Elevation", TankElevationFt, ShapeData.GetFieldData(EGISWrapperJunctions.GetElevationDataIndex), "Single", ShapeData.GetShapeIndex, EGISWrapperJunctions.ShapeFileObjectType, EGISWrapperJunctions.JunctionObjectType)
                                    If TankElevationFt IsNot Nothing Then
                                        ' Convert_To_Feet gives the factor for the chosen
                                        ' elevation units. A value of 10 with a factor of 3.28084
                                        ' stores a bottom elevation of 32.8084 ft.
                                        JunctionObjectStored_a.JTank.BottomTankElevationFt = TankElevationFt * UNITS.Convert_To_Feet(EGISWrapperJunctions.GetElevationUnits)
                                    Else : TankElevationFt = 0
                                    End If
                                End If
                        End Select
                        JunctionObjectStored_a = Nothing
                        FORMWorkspace.DiagramWS.FinishTransaction("Insert Junction")
                        junctioncounter += 1
                        FormProgressBar.UpdateProgressBar(junctioncounter)
                    Next
                Next
            End If
        Next
        ' Same as for pipes: one round of change updates and a zoom-to-fit per junction file.
        ModelChangeEffect(-1, True, False)
        JctChangeEffect(0, True)
        SetModelStatus(False, False, True)
        FORMWorkspace.UpdateSelectionCount(True, True)
        FORMMenus.DoZoom("Fit", FORMWorkspace.DiagramWS)
    End Sub

    Private Sub ConvertDataFromShapefile(ByVal DataVariableName As String, ByRef DataVariable As Object, ByVal DataToConvert As Object, ByVal DataTypeOfVariable As String, ByVal ShapeIndex As Integer, ByVal ShapeType As COMPDATA.objtypesEnum, Optional ByVal JunctionType As GlobalMod.JunctionTypeEnum = Nothing)
        'Try to convert the data from a shapefile to the type of DataTypeOfVariable required
        Try
            Select Case DataTypeOfVariable
                Case "String" : DataVariable = CStr(DataToConvert)
                Case "Integer" : DataVariable = CInt(DataToConvert)
                ' Single and Double values go through CStr and CDecimalRead before the final cast.
                ' A failure at any step lands in the Catch.
                Case "Single" : DataVariable = CSng(CommonNumbers.CDecimalRead(CStr(DataToConvert)))
                Case "Double" : DataVariable = CDbl(CommonNumbers.CDecimalRead(CStr(DataToConvert)))
            End Select
        Catch ex As Exception 'else clear the location where the data that was imported was supposed to go to indicate the error
            If DataConversionErrorString Is Nothing Then
                ' The first error creates slots 0 and 1 and writes slot 1. Each later error grows
                ' the array by one slot and writes the last slot. Two errors give a length of 3,
                ' with messages at indexes 1 and 2.
                ReDim Preserve DataConversionErrorString(1)
            Else
                ReDim Preserve DataConversionErrorString(DataConversionErrorString.Length)
            End If
            Select Case ShapeType
                Case COMPDATA.objtypesEnum.objtypePipe
                    DataConversionErrorString(DataConversionErrorString.Length - 1) = DataVariableName & " error on pipe " & ShapeIndex & ". Could not convert """ & DataToConvert & """ to a " & DataTypeOfVariable & "."
                Case COMPDATA.objtypesEnum.objtypeJct
                    Select Case JunctionType
                        Case GlobalMod.JunctionTypeEnum.BRANCH
                            DataConversionErrorString(DataConversionErrorString.Length - 1) = DataVariableName & " error on branch " & ShapeIndex & ". Could not convert """ & DataToConvert & """ to a " & DataTypeOfVariable & "."
                        Case GlobalMod.JunctionTypeEnum.PUMP
                            DataConversionErrorString(DataConversionErrorString.Length - 1) = DataVariableName & " error on pump " & ShapeIndex & ". Could not convert """ & DataToConvert & """ to a " & DataTypeOfVariable & "."
                        Case GlobalMod.JunctionTypeEnum.TANK
                            DataConversionErrorString(DataConversionErrorString.Length - 1) = DataVariableName & " error on reservoir " & ShapeIndex & ". Could not convert """ & DataToConvert & """ to a " & DataTypeOfVariable & "."
                        Case GlobalMod.JunctionTypeEnum.VALVE
                            DataConversionErrorString(DataConversionErrorString.Length - 1) = DataVariableName & " error on valve " & ShapeIndex & ". Could not convert """ & DataToConvert & """ to a " & DataTypeOfVariable & "."
                    End Select
            End Select
            ' Callers test for Nothing to decide whether to assign. Clearing the value here means
            ' a bad field leaves the model's existing value untouched. An unrecognised
            ' DataTypeOfVariable also leaves the variable as the caller passed it.
            DataVariable = Nothing
        End Try
    End Sub

#End Region

#Region "Cancel Button Code"

    ''' <summary>
    ''' Clears the import by selecting all workspace contents and running the menu delete. A cancel
    ''' form shows while the delete runs.
    ''' </summary>
    Friend Sub Import_Cancel()

        ' cancel import of arrow file, delete all objects remaining on workspace ( imported file)
        ' Arguments: none
        ' return state: none

        ' these variables are needed to dimension the read loop, cancel form and loops for checking the selection of 
        ' objects in the bounding box

        ' local variables
        Dim FormCancel As New CancelForm

        FormCancel.Show()
        FormCancel.ShowGenericMessage(AFTAppName, "Clearing import components from file. Please wait...", False)

        FORMWorkspace.SelectAll()

        FORMMDI.MNU_EditDelete()

        ' Fit and then 100 percent, in this order, leaves the view reset after the delete.
        FORMMenus.DoZoom("Fit", FORMWorkspace.DiagramWS)
        FORMMenus.DoZoom("100", FORMWorkspace.DiagramWS)

        FormCancel.Close()

    End Sub

#End Region

End Module
