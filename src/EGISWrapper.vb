' Reads a shapefile through the EGIS ShapeFileLib and turns each record into a ShapeData holding
' its attribute fields and point parts. It then derives workspace scaling from the geometry. The
' constructor loads the file, and ProcessShapeFile must run next: it classifies the shape type,
' fills the shape list and records the X/Y bounds and the offset. GetWorkspaceScale and
' CalculateWorkspaceScaleFactor later use those bounds to pick a scale and a grid size, and
' ScalePipeLengths converts stored point lengths with a user grid-to-scale ratio. The remaining
' setters and getters keep the user's chosen attribute columns and units, and each setter
' recomputes a flag telling whether any choice has been stored.
Imports System.Text

Friend Class EGISWrapper

#Region "Private Variables"

    Private _filePath As String
    ''' <summary>
    ''' The file object exists from construction, but the enumerator below stays Nothing until
    ''' LoadFile succeeds, and ProcessShapeFile checks for that before reading anything.
    ''' </summary>
    Private _EGISFile As EGIS.ShapeFileLib.ShapeFile = New EGIS.ShapeFileLib.ShapeFile
    Private _EGISFileEnumerator As EGIS.ShapeFileLib.ShapeFileEnumerator
    ''' <summary>
    ''' Filled by ProcessShapeFile with one ShapeData per record in file order; GetWorkspaceScale
    ''' and ScalePipeLengths walk it, so their shape and part indices follow this order.
    ''' </summary>
    Private _shapeDataList As List(Of ShapeData) = New List(Of ShapeData)
    Private _scaledShapeDataList As List(Of ShapeData) = New List(Of ShapeData)
    Private _processZ As Boolean = False
    Private _noZValue As Double = Double.NaN
    Private _scalingFactor As Double = 1.0
    Private PrivUserGridPoints As Double = 1.0      'This is assigned a value when the value is selected from drop-down box on frmImportFromShapefiles
    Private PrivUserScalePoints As Double = 1.0     'This is assigned a value when the value is selected from drop-down box on frmImportFromShapefiles
    Private _scaledPipeLengths As List(Of Double) = Nothing
    Private PrivWorkspaceScalingFactor As Double = Double.NaN
    Private PrivXOffset As Double = Double.NaN
    Private PrivYOffset As Double = Double.NaN
    Private _selectedUnits As String = Nothing
    ''' <summary>
    ''' The X and Y bounds start as NaN so the first processed point can seed them, and they stay
    ''' NaN if the file yields no points.
    ''' </summary>
    Private _smallestX As Double = Double.NaN
    Private _smallestY As Double = Double.NaN
    Private _smallestL As Double = Double.NaN
    Private PrivBiggestX As Double = Double.NaN
    Private PrivBiggestY As Double = Double.NaN
    Private PrivBiggestL As Double = Double.NaN
    ''' <summary>
    ''' Starts as objtypeBoth; ProcessShapeFile switches it to pipe or junction, and the label-index
    ''' methods choose their slot from it.
    ''' </summary>
    Private PrivShapefileObjectType As COMPDATA.objtypesEnum = COMPDATA.objtypesEnum.objtypeBoth
    Private PrivJunctionObjectType As GlobalMod.JunctionTypeEnum = GlobalMod.JunctionTypeEnum.BASE
    ''' <summary>
    ''' Counts every point added by ProcessShapeFile across all records and parts.
    ''' </summary>
    Private PrivTotalNumberOfPoints As Double = 0
    Private SelectedLabelIndexPipes As Integer = -1
    ''' <summary>
    ''' The three slots hold the friction data index, the method and the units, in that order; an
    ''' empty slot means no friction choice has been stored.
    ''' </summary>
    Private FrictionArray(2) As Object
    ''' <summary>
    ''' Each column dictionary, once set, holds exactly one entry mapping a field index to its
    ''' units; Nothing means no column has been chosen.
    ''' </summary>
    Private LengthDictionary As Dictionary(Of Integer, String) = Nothing
    Private InnerDiameterDictionary As Dictionary(Of Integer, String) = Nothing
    Private SelectedLabelIndexJunctions As Integer = -1
    Private ElevationDictionary As Dictionary(Of Integer, String) = Nothing
    Private AssignedFlowRateDictionary As Dictionary(Of Integer, String) = Nothing
    Private LiquidElevationDictionary As Dictionary(Of Integer, String) = Nothing
    ''' <summary>
    ''' Recomputed by SetSavedDataFlag after every setter below.
    ''' </summary>
    Private SavedDataFlag As Boolean = False
    ''' <summary>
    ''' Starts True and is flipped by SetFirstLoadFlag.
    ''' </summary>
    Private FirstLoad As Boolean = True

#End Region

#Region "Public Properties"
    Public Property FilePath As String
        Get
            Return _filePath
        End Get
        Set(value As String)
            _filePath = value
        End Set
    End Property

    Friend ReadOnly Property GetTotalNumberOfPoints As Double
        Get
            Return PrivTotalNumberOfPoints
        End Get
    End Property


#End Region

    Private ReadOnly Property CurrentShapeIndexFromFile As Object
        Get
            Return _EGISFileEnumerator.CurrentShapeIndex
        End Get
    End Property

#Region "Public Constructors"
    Friend Sub New()

    End Sub
    ''' <summary>
    ''' Loads at once; a failed load is not reported here, but it leaves the enumerator Nothing so
    ''' ProcessShapeFile returns its failure message instead.
    ''' </summary>
    Friend Sub New(FilePath As String)
        Me.FilePath = FilePath
        LoadFile(Me.FilePath)
    End Sub
#End Region

#Region "Public Methods"
    ''' <summary>
    ''' Loads the file
    ''' </summary>
    ''' <param name="FilePath">the file to load</param>
    ''' <returns>true if success, else false</returns>
    ''' <remarks></remarks>
    Private Function LoadFile(FilePath As String) As Boolean
        ' Any exception raised while reading is swallowed and turned into False, leaving
        ' _EGISFileEnumerator unassigned.
        Try
            _EGISFile.LoadFromFile(FilePath)
            _EGISFileEnumerator = _EGISFile.GetShapeFileEnumerator()
        Catch ex As Exception
            Return False
        End Try

        Return True 'do not need to validate geometry
    End Function

    Friend Property ShapeFileObjectType As COMPDATA.objtypesEnum
        Get
            Return PrivShapefileObjectType
        End Get
        Set(value As COMPDATA.objtypesEnum)
            PrivShapefileObjectType = value
        End Set
    End Property

    Friend Property JunctionObjectType As GlobalMod.JunctionTypeEnum
        Get
            Return PrivJunctionObjectType
        End Get
        Set(value As GlobalMod.JunctionTypeEnum)
            PrivJunctionObjectType = value
        End Set
    End Property

    ''' <summary>
    ''' Assigned only at the end of ProcessShapeFile, to the top-left corner of the extent; NaN
    ''' before that.
    ''' </summary>
    Friend ReadOnly Property XOffset As Double
        Get
            Return PrivXOffset
        End Get
    End Property

    Friend ReadOnly Property YOffset As Double
        Get
            Return PrivYOffset
        End Get
    End Property
    ''' <summary>
    ''' Processes the shapefile
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Function ProcessShapeFile(ByRef FailMessage As String, ByRef CautionMessage As String) As Boolean
        ' Covers both a failed LoadFile and the parameterless constructor, where no file was ever
        ' loaded.
        If _EGISFileEnumerator Is Nothing Then
            FailMessage = "The shapefile could not be loaded from " & _filePath & ". "
            Return False
        End If
        ' Line types become pipes and point types become branch junctions; M and Z variants are
        ' accepted, but their extra measure is not read, so they only produce a caution. Every
        ' branch sets _processZ to False, and MultiPointM, like any type not listed, falls to the
        ' unsupported case.
        Select Case _EGISFile.ShapeType
            Case EGIS.ShapeFileLib.ShapeType.PolyLine
                _processZ = False
                Me.ShapeFileObjectType = COMPDATA.objtypesEnum.objtypePipe
            Case EGIS.ShapeFileLib.ShapeType.PolyLineM
                _processZ = False
                Me.ShapeFileObjectType = COMPDATA.objtypesEnum.objtypePipe
                CautionMessage = "This file uses a PolyLineM shape type. PolyLineM files will be processed as PolyLine. This will drop the ""M"" data for this file."
            Case EGIS.ShapeFileLib.ShapeType.PolyLineZ
                _processZ = False
                Me.ShapeFileObjectType = COMPDATA.objtypesEnum.objtypePipe
                CautionMessage = "This file uses a PolyLineZ shape type. PolyLineZ files will be processed as PolyLine. This will drop the ""Z"" data for this file."
            Case EGIS.ShapeFileLib.ShapeType.Point
                _processZ = False
                Me.PrivShapefileObjectType = COMPDATA.objtypesEnum.objtypeJct
                Me.PrivJunctionObjectType = GlobalMod.JunctionTypeEnum.BRANCH
            ' Plain MultiPoint is accepted without a caution.
            Case EGIS.ShapeFileLib.ShapeType.MultiPoint
                _processZ = False
                Me.PrivShapefileObjectType = COMPDATA.objtypesEnum.objtypeJct
                Me.PrivJunctionObjectType = GlobalMod.JunctionTypeEnum.BRANCH
            Case EGIS.ShapeFileLib.ShapeType.PointM
                _processZ = False
                Me.PrivShapefileObjectType = COMPDATA.objtypesEnum.objtypeJct
                Me.PrivJunctionObjectType = GlobalMod.JunctionTypeEnum.BRANCH
                CautionMessage = "This file uses a PointM shape type. PointM files will be processed as Point. This will drop the ""M"" data for this file."
            Case EGIS.ShapeFileLib.ShapeType.PointZ
                _processZ = False
                Me.PrivShapefileObjectType = COMPDATA.objtypesEnum.objtypeJct
                Me.PrivJunctionObjectType = GlobalMod.JunctionTypeEnum.BRANCH
                CautionMessage = "This file uses a PointZ shape type. PointZ files will be processed as Point. This will drop the ""Z"" data for this file."
            Case EGIS.ShapeFileLib.ShapeType.MultiPointZ
                _processZ = False
                Me.PrivShapefileObjectType = COMPDATA.objtypesEnum.objtypeJct
                Me.PrivJunctionObjectType = GlobalMod.JunctionTypeEnum.BRANCH
                CautionMessage = "This file uses a MultiPointZ shape type. MultiPointZ files will be processed as Point. This will drop the ""Z"" data for this file."
            Case Else
                _processZ = False
                FailMessage = "This file uses an unsupported shape type. Shape types that are supported are PolyLine, PolyLineM, Point, PointM, and MultiPoint. The shape type for this file is " + _EGISFile.ShapeType.ToString + ". "
                Return False
        End Select

        ' Building RenderSettings on the file's own path is what exposes the DbfReader used below
        ' to read the attribute table.
        _EGISFile.RenderSettings = New EGIS.ShapeFileLib.RenderSettings(_EGISFile.FilePath.ToString, "", New System.Drawing.Font("Tahoma", 12))
        'Load Labels that are EGIS Fields
        Dim FileReader As EGIS.ShapeFileLib.DbfReader = _EGISFile.RenderSettings.DbfReader
        Dim LengthOfShapeFileFields As Integer = (FileReader.GetFieldNames).Length
        Dim ListOfFieldValues As List(Of String)
        Dim FieldNameFromList As String
        Dim ListOfFieldNamesAsList As New List(Of String)
        Dim FieldValueFromList As String
        ' Field names are read once and shared by every ShapeData; values are read per record, so
        ' each values list lines up with this names list by position.
        For Each FieldNameFromList In FileReader.GetFieldNames
            ListOfFieldNamesAsList.Add(FieldNameFromList)
        Next

        ' Each MoveNext advances to the next record; the enumerator's Current is an array of
        ' parts, and each part is an array of points.
        While _EGISFileEnumerator.MoveNext()
            ListOfFieldValues = New List(Of String)
            ' GetFields takes the record index from the enumerator, which keeps the attribute
            ' values tied to the geometry read in the same pass.
            For Each FieldValueFromList In FileReader.GetFields(_EGISFileEnumerator.CurrentShapeIndex)
                ListOfFieldValues.Add(FieldValueFromList)
            Next
            ' Each ShapeData receives the shared names list, this record's values, the file's
            ' shape type and the record index.
            Dim shapeData As ShapeData = New ShapeData(ListOfFieldNamesAsList, ListOfFieldValues, GetShapeTypeFromFile, _EGISFileEnumerator.CurrentShapeIndex)

            For Each shape As EGIS.ShapeFileLib.PointD() In GetPointsFromShapeFile
                Dim part As Integer = 0
                For Each point As EGIS.ShapeFileLib.PointD In shape

                    ' The first point seeds both minimums, and the maximums below are seeded the
                    ' same way; plain comparisons take over after that. Example: points (5,9) then
                    ' (3,12) leave SmallestX 3, SmallestY 9, BiggestX 5 and BiggestY 12.
                    If Double.IsNaN(_smallestX) And Double.IsNaN(_smallestY) Then
                        _smallestX = point.X
                        _smallestY = point.Y
                    End If
                    If point.X < _smallestX Then
                        _smallestX = point.X
                    End If

                    If point.Y < _smallestY Then
                        _smallestY = point.Y
                    End If

                    If Double.IsNaN(PrivBiggestX) And Double.IsNaN(PrivBiggestY) Then
                        PrivBiggestX = point.X
                        PrivBiggestY = point.Y
                    End If
                    If point.X > PrivBiggestX Then
                        PrivBiggestX = point.X
                    End If

                    If point.Y > PrivBiggestY Then
                        PrivBiggestY = point.Y
                    End If

                    ' Points are stored with a NaN Z because Z is not processed for any accepted
                    ' type.
                    shapeData.AddPoint(part, point.X, point.Y, Double.NaN)
                    part += 1
                    PrivTotalNumberOfPoints += 1
                Next
                shapeData.AddPart()
            Next
            ' The list, the bounds and the point count are only added to here, so more records
            ' widen the same extents.
            _shapeDataList.Add(shapeData)
        End While
        ' The offset is the top-left corner of the extent, minimum X with maximum Y; with the
        ' example above it is (3, 12). Both stay NaN for a file without points.
        PrivXOffset = SmallestX
        PrivYOffset = BiggestY

        Return True 'do not need to validate geometry
    End Function


#End Region

#Region "Shape-dependent data"            'This may not be how this should be done
    Private ReadOnly Property GetShapeTypeFromFile As EGIS.ShapeFileLib.ShapeType
        Get
            Return _EGISFile.ShapeType
        End Get
    End Property

    ''' <summary>
    ''' Returns the parts of the record the enumerator currently sits on, so it only has meaning
    ''' inside the MoveNext loop.
    ''' </summary>
    Private ReadOnly Property GetPointsFromShapeFile As Collections.ObjectModel.ReadOnlyCollection(Of EGIS.ShapeFileLib.PointD())
        Get
            Return _EGISFileEnumerator.Current
        End Get
    End Property

    ''' <summary>
    ''' Z values of the current record; ProcessShapeFile does not read them because Z is dropped.
    ''' </summary>
    Private ReadOnly Property GetZPointsFromShapeFile As Collections.ObjectModel.ReadOnlyCollection(Of Double())
        Get
            Return _EGISFileEnumerator.GetCurrentZValues()
        End Get
    End Property
#End Region

#Region "Scaled shape-dependent Methods"
    Friend ReadOnly Property GetShapes As List(Of ShapeData)
        Get
            Return _shapeDataList
        End Get
    End Property

    Friend ReadOnly Property ScalingFactor As Double
        Get
            Return _scalingFactor
        End Get
    End Property

    Friend ReadOnly Property UserGridPoints As Double
        Get
            Return PrivUserGridPoints
        End Get
    End Property

    Friend ReadOnly Property UserScalePoints As Double
        Get
            Return PrivUserScalePoints
        End Get
    End Property

    Friend ReadOnly Property SmallestX As Double
        Get
            Return _smallestX
        End Get
    End Property

    Friend ReadOnly Property SmallestY As Double
        Get
            Return _smallestY
        End Get
    End Property

    Friend ReadOnly Property SmallestL As Double
        Get
            Return _smallestL
        End Get
    End Property

    Friend ReadOnly Property BiggestX As Double
        Get
            Return PrivBiggestX
        End Get
    End Property

    Friend ReadOnly Property BiggestY As Double
        Get
            Return PrivBiggestY
        End Get
    End Property

    Friend ReadOnly Property BiggestL As Double
        Get
            Return PrivBiggestL
        End Get
    End Property

    Friend ReadOnly Property WorkspaceScalingFactor As Double
        Get
            Return PrivWorkspaceScalingFactor
        End Get
    End Property

    ''' <summary>
    ''' Estimates the smallest feature size from the span between the first and last point of every
    ''' part, then hands that size to CalculateWorkspaceScaleFactor. Because that function only
    ''' returns True, this one returns True whenever it completes.
    ''' </summary>
    Friend Function GetWorkspaceScale() As Boolean
        Dim SmallestDeltaX As Double = Double.MaxValue
        Dim SmallestDeltaY As Double = Double.MaxValue
        Dim ProgBarForm As ProgressBarForm = New ProgressBarForm()
        ProgBarForm.StartPosition = FormStartPosition.CenterParent
        Dim ShapeIndex As Integer = 0
        ' One FlattenedGISData per part keeps the shape index, the part index, the first and last
        ' point indices and their coordinates. Middle points are ignored, so they do not affect
        ' the scale.
        Dim FlatGISDataList As List(Of FlattenedGISData) = New List(Of FlattenedGISData)
        For Each shape As ShapeData In _shapeDataList
            For Each part As KeyValuePair(Of Integer, List(Of PointData)) In shape.GetParts
                Dim PartIndex As Integer = part.Key
                Dim pointList As List(Of PointData) = part.Value
                FlatGISDataList.Add(New FlattenedGISData(ShapeIndex, PartIndex, 0, pointList(0).GetX, pointList(0).GetY, pointList.Count - 1, pointList(pointList.Count - 1).GetX, pointList(pointList.Count - 1).GetY))
            Next
            ShapeIndex += 1
        Next

        ' The progress form is shown only for 1000 or more parts; smaller files skip both the
        ' display and the updates below, though the form is still created and closed.
        If FlatGISDataList.Count >= 1000 Then
            ProgBarForm.SetUpProgressBarForm("Loading GIS Files...", "Loading and Verifying GIS Files...", 100, False)
            ProgBarForm.Show()
            Application.DoEvents()
        End If
        Dim CallingMethodName As StringBuilder
        ' When EXE_Mode is False, a CSV text with one header row gathers short parts for a debug
        ' file.
        If EXE_Mode = False Then
            CallingMethodName = New StringBuilder
            CallingMethodName.AppendLine("X1,Y1,X2,Y2, Delta X, Delta Y, Shape Index 1, Part Index 1, Point Index 1, Shape Index 2, Part Index 2, Point Index 2")
        End If
        For FlatGISDataIndex As Integer = 0 To FlatGISDataList.Count - 1
            Dim CurrentGISData As FlattenedGISData = FlatGISDataList(FlatGISDataIndex)
            Dim StartX As Double
            Dim StartY As Double
            Dim EndX As Double
            Dim EndY As Double
            Dim PartNumber, ShapeNumber As Integer
            ShapeNumber = CurrentGISData.ShapeNumber
            PartNumber = CurrentGISData.PartNumber
            StartX = CurrentGISData.StartX
            StartY = CurrentGISData.StartY
            EndX = CurrentGISData.EndX
            EndY = CurrentGISData.EndY
            Dim DeltaX As Double = Math.Abs(StartX - EndX)
            Dim DeltaY As Double = Math.Abs(StartY - EndY)

            ' Parts whose first and last points coincide, such as closed rings, are left out of
            ' both the debug text and the minimum.
            If Not (StartX = EndX And StartY = EndY) Then

                If EXE_Mode = False Then
                    Dim DblConverter As New System.ComponentModel.DoubleConverter
                    Dim sX1 As String = DblConverter.ConvertToString(StartX)
                    Dim sY1 As String = DblConverter.ConvertToString(StartY)
                    Dim sX2 As String = DblConverter.ConvertToString(EndX)
                    Dim sY2 As String = DblConverter.ConvertToString(EndY)
                    Dim sDX As String = DblConverter.ConvertToString(DeltaX)
                    Dim sDY As String = DblConverter.ConvertToString(DeltaY)

                    ' Only parts shorter than 32 in both axes are written. Shape and part appear
                    ' twice because both endpoints belong to the same part, followed by point
                    ' index 0 and the last point index.
                    If DeltaX < 32 And DeltaY < 32 Then
                        CallingMethodName.AppendLine(sX1 & "," & sY1 & "," & sX2 & "," & sY2 & "," & sDX & "," & sDY & "," & FlatGISDataList(FlatGISDataIndex).ShapeNumber & "," & FlatGISDataList(FlatGISDataIndex).PartNumber _
                                            & "," & FlatGISDataList(FlatGISDataIndex).PointNumberStart & "," & FlatGISDataList(FlatGISDataIndex).ShapeNumber _
                                            & "," & FlatGISDataList(FlatGISDataIndex).PartNumber & "," & FlatGISDataList(FlatGISDataIndex).PointNumberEnd)
                    End If
                End If

                ' A pair replaces the stored minimum only when both deltas are smaller. Example:
                ' with (3,4) stored, (2,5) is rejected. A zero delta is then replaced by the other
                ' one, so (0,6) is stored as (6,6). If no part qualifies, both values stay
                ' Double.MaxValue.
                If DeltaX < SmallestDeltaX And DeltaY < SmallestDeltaY Then
                    SmallestDeltaX = DeltaX
                    SmallestDeltaY = DeltaY

                    If SmallestDeltaX = 0 Then
                        SmallestDeltaX = SmallestDeltaY
                    ElseIf SmallestDeltaY = 0 Then
                        SmallestDeltaY = SmallestDeltaX
                    End If
                End If
            End If
            If FlatGISDataList.Count >= 1000 Then
                ' Example: index 500 of 2000 parts gives 25 percent.
                ProgBarForm.UpdateProgressBar(CInt(FlatGISDataIndex / FlatGISDataList.Count * 100))
            End If
        Next

        If EXE_Mode = False Then
            Dim CallingMethodNameString As String = CallingMethodName.ToString
            WriteDebugLineToFile(CallingMethodNameString, 0, "Conflicting Points for Contoso.txt", 1, 0, True)
        End If
        FlatGISDataList = Nothing
        ProgBarForm.Close()
        ProgBarForm = Nothing

        If CalculateWorkspaceScaleFactor(SmallestDeltaX, SmallestDeltaY) = True Then
            Return True
        Else
            Return False
        End If

    End Function

#Region "Workspace Scale"
    ''' <summary>
    ''' Sets PrivWorkspaceScalingFactor so that the smallest part span fills a grid square while
    ''' scaled coordinates stay under 2,000,000,000. When snapping is on, it may also lower
    ''' WorkspacePref.GridSizeIndex. Coordinates already beyond that limit are scaled down first,
    ''' and the grid is then adjusted to fit. The result is True whenever the function completes.
    ''' </summary>
    Friend Function CalculateWorkspaceScaleFactor(SmallestDeltaX As Double, SmallestDeltaY As Double, Optional ByRef ErrorMessage As String = "") As Boolean
        Dim Found As Boolean = False
        Dim GridViewSquare As Integer
        ' Grid size indexes 1, 2 and 3 map to squares of 8, 32 and 64 units; any other index
        ' leaves GridViewSquare at 0.
        Select Case WorkspacePref.GridSizeIndex
            Case 1
                GridViewSquare = 8
            Case 2
                GridViewSquare = 32
            Case 3
                GridViewSquare = 64
        End Select
        Dim AbsBiggestX As Double = Math.Abs(BiggestX)
        Dim AbsSmallestX As Double = Math.Abs(SmallestX)
        Dim AbsBiggestY As Double = Math.Abs(BiggestY)
        Dim AbsSmallestY As Double = Math.Abs(SmallestY)
        Dim SingleDeltaX As Single = CSng(BiggestX - SmallestX)
        Dim SingleDeltaY As Single = CSng(BiggestY - SmallestY)
        ' DeltaYGreaterThan2Million is True and never changed, so each comparison with it below
        ' passes exactly when the test on its left is true.
        Dim DeltaXGreaterThan2Million As Boolean = True
        Dim DeltaYGreaterThan2Million As Boolean = True
        ' The limit tests run from widest to narrowest: all four extremes beyond the limit, then
        ' both X extremes, then both Y extremes, then any single one. Only this first case scales
        ' by the span instead of a magnitude. Example: X from 2.5e9 to 3e9 and Y from 2.2e9 to
        ' 2.4e9 give spans 5e8 and 2e8, so the factor is 2e9 / 5e8 = 4. These branches leave Found
        ' False, so the loop after them adjusts the grid.
        If (AbsBiggestX > 2000000000.0F And AbsSmallestX > 2000000000.0F _
            And AbsBiggestY > 2000000000.0F And AbsSmallestY > 2000000000.0F) = DeltaYGreaterThan2Million Then
            If SingleDeltaX > SingleDeltaY Then
                PrivWorkspaceScalingFactor = 2000000000.0F / SingleDeltaX
            Else
                PrivWorkspaceScalingFactor = 2000000000.0F / SingleDeltaY
            End If
        ElseIf (AbsBiggestX > 2000000000.0F And AbsSmallestX > 2000000000.0F) = DeltaYGreaterThan2Million Then
            If AbsBiggestX > AbsSmallestX Then
                PrivWorkspaceScalingFactor = 2000000000.0F / AbsBiggestX
            Else
                PrivWorkspaceScalingFactor = 2000000000.0F / AbsSmallestX
            End If
        ElseIf (AbsBiggestY > 2000000000.0F And AbsSmallestY > 2000000000.0F) = DeltaYGreaterThan2Million Then
            If AbsBiggestY > AbsSmallestY Then
                PrivWorkspaceScalingFactor = 2000000000.0F / AbsBiggestY
            Else
                PrivWorkspaceScalingFactor = 2000000000.0F / AbsSmallestY
            End If
        ElseIf AbsBiggestX > 2000000000.0F = DeltaYGreaterThan2Million Then
            PrivWorkspaceScalingFactor = 2000000000.0F / AbsBiggestX
        ElseIf AbsSmallestX > 2000000000.0F = DeltaYGreaterThan2Million Then
            PrivWorkspaceScalingFactor = 2000000000.0F / AbsSmallestX
        ElseIf AbsBiggestY > 2000000000.0F = DeltaYGreaterThan2Million Then
            PrivWorkspaceScalingFactor = 2000000000.0F / AbsBiggestY
        ElseIf AbsSmallestY > 2000000000.0F = DeltaYGreaterThan2Million Then
            PrivWorkspaceScalingFactor = 2000000000.0F / AbsSmallestY
        Else
            ' Tries the configured square first and drops to smaller squares until the scaled
            ' largest X and Y, plus a 500 unit margin, fit under the limit.
            While Found = False
                ' When both minimum deltas are below a square, the smaller one is scaled up to one
                ' square. Example: deltas 2 and 5 on a 32 square give 32 / 2 = 16. With BiggestX
                ' 1,000,000 the test 16,000,500 < 2e9 passes; if it failed, the square would drop
                ' to 8, giving 4, and be tried again.
                If (SmallestDeltaX < GridViewSquare And SmallestDeltaY < GridViewSquare) = True Then
                    If SmallestDeltaX = 0 And SmallestDeltaY > 0 Then
                        SmallestDeltaX = SmallestDeltaY
                    ElseIf SmallestDeltaX > 0 And SmallestDeltaY = 0 Then
                        SmallestDeltaY = SmallestDeltaX
                    End If
                    ' On equal deltas the Else branch is taken, which gives the same factor from
                    ' the Y delta.
                    If SmallestDeltaX < SmallestDeltaY Then
                        PrivWorkspaceScalingFactor = GridViewSquare / SmallestDeltaX 'Set Scale Factor to make the Smallest Delta = Largest Grid Square Size
                        If (PrivWorkspaceScalingFactor * BiggestX) + 500 < 2000000000.0 And (PrivWorkspaceScalingFactor * BiggestY) + 500 < 2000000000.0 Then
                            Found = True
                        End If
                    Else
                        PrivWorkspaceScalingFactor = GridViewSquare / SmallestDeltaY
                        If (PrivWorkspaceScalingFactor * BiggestX) + 500 < 2000000000.0 And (PrivWorkspaceScalingFactor * BiggestY) + 500 < 2000000000.0 Then
                            Found = True
                        End If
                    End If
                Else
                    ' At least one span reaches the square, so the larger span is shrunk to one
                    ' square. For example, spans 100 and 40 on a 32 grid give 0.32, and two spans
                    ' of 100 give 0.32 too.
                    If SmallestDeltaX >= SmallestDeltaY Then
                        PrivWorkspaceScalingFactor = GridViewSquare / SmallestDeltaX 'Set Scale Factor to make the Smallest Delta = Largest Grid Square Size
                        Found = True
                    ElseIf SmallestDeltaY > SmallestDeltaX Then
                        PrivWorkspaceScalingFactor = GridViewSquare / SmallestDeltaY
                        Found = True
                    End If
                End If
                ' Each failed attempt steps the square from 64 to 32 to 8, storing the smaller
                ' size in GridSizeIndex only while snapping is on. At 8, the factor falls back to
                ' the limit divided by the largest of the four coordinate magnitudes, and snapping
                ' is switched off. If two magnitudes tie for largest, none of those branches
                ' assigns, and the factor from the last attempt remains.
                If Found = False Then
                    Select Case GridViewSquare
                        Case 64
                            GridViewSquare = 32
                            If WorkspacePref.SnapToGrid Then
                                WorkspacePref.GridSizeIndex = 2
                            End If
                        Case 32
                            GridViewSquare = 8
                            If WorkspacePref.SnapToGrid Then
                                WorkspacePref.GridSizeIndex = 1
                            End If
                        Case 8
                            If AbsBiggestX > AbsSmallestX And AbsBiggestX > AbsBiggestY And AbsBiggestX > AbsSmallestY Then
                                PrivWorkspaceScalingFactor = 2000000000.0F / AbsBiggestX
                            ElseIf AbsBiggestY > AbsBiggestX And AbsBiggestY > AbsSmallestX And AbsBiggestY > AbsSmallestY Then
                                PrivWorkspaceScalingFactor = 2000000000.0F / AbsBiggestY
                            ElseIf AbsSmallestX > AbsBiggestX And AbsSmallestX > AbsBiggestY And AbsSmallestX > AbsSmallestY Then
                                PrivWorkspaceScalingFactor = 2000000000.0F / AbsSmallestX
                            ElseIf AbsSmallestY > AbsBiggestX And AbsSmallestY > AbsSmallestX And AbsSmallestY > AbsBiggestY Then
                                PrivWorkspaceScalingFactor = 2000000000.0F / AbsSmallestY
                            End If
                            WorkspacePref.SnapToGrid = 0
                            Found = True
                    End Select
                End If
            End While
        End If

        ' Reached with Found still False only after one of the beyond-the-limit branches. While
        ' both scaled minimum deltas sit below the current square, the square shrinks as above,
        ' and at 8 snapping is turned off. Example: deltas 10 and 12 at factor 0.5 become 5 and 6,
        ' below 32 and then below 8, so snapping ends off.
        While Found = False
            If (SmallestDeltaX * PrivWorkspaceScalingFactor < GridViewSquare And SmallestDeltaY * PrivWorkspaceScalingFactor < GridViewSquare) = True Then
                Select Case GridViewSquare
                    Case 64
                        GridViewSquare = 32
                        If WorkspacePref.SnapToGrid Then
                            WorkspacePref.GridSizeIndex = 2
                        End If
                    Case 32
                        GridViewSquare = 8
                        If WorkspacePref.SnapToGrid Then
                            WorkspacePref.GridSizeIndex = 1
                        End If
                    Case 8
                        WorkspacePref.SnapToGrid = 0
                        Found = True
                End Select
            Else
                Found = True
            End If
        End While

        Dim EmptyWorkspaceInfo As COMPDATA.WorkspaceInfo
        ' Pushes the possibly changed WorkspacePref to the diagram workspace view.
        UpdateViewSettings(WorkspacePref, FORMWorkspace.DiagramWS, EmptyWorkspaceInfo, True)
        Return True
    End Function

#End Region
    ''' <summary>
    ''' Stores the user's grid and scale values and fills _scaledPipeLengths with one total per
    ''' part, in shape then part order. Each total sums every point's nonzero L divided by the
    ''' grid-to-scale ratio. Example: grid 1 and scale 10 give a factor of 0.1, so L values 50 and
    ''' 20 add up to 700.
    ''' </summary>
    Friend Sub ScalePipeLengths(UserGridPoints As Double, UserScalePoints As Double)
        _scaledPipeLengths = New List(Of Double)
        PrivUserGridPoints = UserGridPoints
        PrivUserScalePoints = UserScalePoints
        _scalingFactor = PrivUserGridPoints / PrivUserScalePoints
        Dim PipeLength As Double = 0
        Dim ScaledLength As Double
        For Each shape As ShapeData In _shapeDataList
            For Each part As KeyValuePair(Of Integer, List(Of PointData)) In shape.GetParts
                Dim partIndex As Integer = part.Key
                Dim pointList As List(Of PointData) = part.Value
                For Each point As PointData In pointList
                    If point.GetL <> 0 Then
                        PipeLength += point.GetL / _scalingFactor
                    End If
                Next
                _scaledPipeLengths.Add(PipeLength)
                ' Reset so that each part's total starts from zero.
                PipeLength = 0
            Next
        Next
    End Sub

    Friend ReadOnly Property GetScaledPipeLengths As List(Of Double)
        Get
            Return _scaledPipeLengths
        End Get
    End Property

    Friend Property SelectedUnits As String
        Get
            Return _selectedUnits
        End Get
        Set(value As String)
            _selectedUnits = value
        End Set
    End Property

    Friend Function GetScaledShapes() As List(Of ShapeData)
        Return _scaledShapeDataList
    End Function

    ''' <summary>
    ''' Overwrites all three slots together, so a -1 index or "-1" units are stored as given.
    ''' </summary>
    Friend Sub SetFrictionChoices(DataIndex As Integer, MethodSelection As FrictionModels, Units As String)
        FrictionArray(0) = DataIndex
        FrictionArray(1) = MethodSelection
        FrictionArray(2) = Units

        SetSavedDataFlag()
    End Sub

    ''' <summary>
    ''' Returns -1 while no friction choice has been stored.
    ''' </summary>
    Friend Function GetFrictionDataIndex() As Integer
        If Not FrictionArray(0) Is Nothing Then
            Return FrictionArray(0)
        End If
        Return -1
    End Function

    Friend Function GetFrictionMethodSelection() As Integer
        If Not FrictionArray(1) Is Nothing Then
            Return FrictionArray(1)
        End If
        Return -1
    End Function

    ''' <summary>
    ''' The -1 fallback is converted to the String "-1", which is the value SetSavedDataFlag
    ''' compares against.
    ''' </summary>
    Friend Function GetFrictionUnits() As String
        If Not FrictionArray(2) Is Nothing Then
            Return FrictionArray(2)
        End If
        Return -1
    End Function

    ''' <summary>
    ''' Replaces the stored choice with a new single-entry dictionary only when both a field index
    ''' and units are given. A -1 index or "-1" units leave any earlier choice in place rather than
    ''' clearing it.
    ''' </summary>
    Friend Sub SetInnerDiameter(DataIndex As Integer, Units As String)
        If DataIndex <> -1 And Units <> "-1" Then
            Dim InnerDiameterDictionary As Dictionary(Of Integer, String) = New Dictionary(Of Integer, String)
            InnerDiameterDictionary.Add(DataIndex, Units)
            Me.InnerDiameterDictionary = InnerDiameterDictionary
        End If

        SetSavedDataFlag()
    End Sub

    ''' <summary>
    ''' Reads the one stored key through a String and back to Integer; -1 means no column has been
    ''' chosen.
    ''' </summary>
    Friend Function GetInnerDiameterIndex() As Integer
        Dim ReturnString As String = -1
        If Me.InnerDiameterDictionary Is Nothing Then
            Return -1
        Else
            For Each kvp As KeyValuePair(Of Integer, String) In Me.InnerDiameterDictionary
                ReturnString = kvp.Key
            Next
            Return CInt(ReturnString)
        End If
    End Function

    ''' <summary>
    ''' Falls back to the first preferred unit when no inner diameter column has been chosen.
    ''' </summary>
    Friend Function GetInnerDiameterUnits() As String
        Dim ReturnString As String = -1
        If Me.InnerDiameterDictionary Is Nothing Then
            Return ParameterData.PreferredUnits(0)     'If the user doesn't select a unit from the GIS File, use the preferred unit from units prefernce screen
        Else
            For Each kvp As KeyValuePair(Of Integer, String) In Me.InnerDiameterDictionary
                ReturnString = kvp.Value
            Next
            Return CStr(ReturnString)
        End If
    End Function

    ''' <summary>
    ''' Stores into the pipe or junction slot by current object type. While the type is still
    ''' objtypeBoth the value is dropped, but the saved-data flag is still recomputed.
    ''' </summary>
    Friend Sub SetLabelIndex(DataIndex As Integer)
        Select Case PrivShapefileObjectType
            Case COMPDATA.objtypesEnum.objtypePipe
                SelectedLabelIndexPipes = CInt(DataIndex)
            Case COMPDATA.objtypesEnum.objtypeJct
                SelectedLabelIndexJunctions = CInt(DataIndex)
        End Select
        SetSavedDataFlag()
    End Sub

    ''' <summary>
    ''' Follows the same rule as SetInnerDiameter: both values must be given, otherwise the earlier
    ''' length choice is kept.
    ''' </summary>
    Friend Sub SetLengthChoices(DataIndex As Integer, Units As String)
        If DataIndex <> -1 And Units <> "-1" Then
            Dim LengthDictionary As Dictionary(Of Integer, String) = New Dictionary(Of Integer, String)
            LengthDictionary.Add(DataIndex, Units)
            Me.LengthDictionary = LengthDictionary
        End If

        SetSavedDataFlag()
    End Sub

    ''' <summary>
    ''' For any other object type, including the initial objtypeBoth, no case returns, and the
    ''' function yields Integer's default of 0 rather than -1.
    ''' </summary>
    Friend Function GetSelectedLabelIndex() As Integer
        Select Case PrivShapefileObjectType
            Case COMPDATA.objtypesEnum.objtypePipe
                Return SelectedLabelIndexPipes
            Case COMPDATA.objtypesEnum.objtypeJct
                Return SelectedLabelIndexJunctions
        End Select
    End Function

    ''' <summary>
    ''' Does the same as SetLabelIndex.
    ''' </summary>
    Friend Sub SetSelectedLabelIndex(DataIndex As Integer)
        Select Case PrivShapefileObjectType
            Case COMPDATA.objtypesEnum.objtypePipe
                SelectedLabelIndexPipes = CInt(DataIndex)
            Case COMPDATA.objtypesEnum.objtypeJct
                SelectedLabelIndexJunctions = CInt(DataIndex)
        End Select
        SetSavedDataFlag()

    End Sub

    ''' <summary>
    ''' Behaves like SetLengthChoices, replacing LengthDictionary with one entry only when both
    ''' values are given.
    ''' </summary>
    Friend Sub SetLengthDictionary(DataIndex As Integer, Units As String)
        If DataIndex <> -1 And Units <> "-1" Then
            Dim LengthDictionary As Dictionary(Of Integer, String) = New Dictionary(Of Integer, String)
            LengthDictionary.Add(DataIndex, Units)
            Me.LengthDictionary = LengthDictionary
        End If

        SetSavedDataFlag()
    End Sub

    ''' <summary>
    ''' Returns -1 when no length column has been chosen; otherwise it returns the one stored key.
    ''' </summary>
    Friend Function GetLengthDataIndex() As Integer
        Dim ReturnString As String = -1
        If Me.LengthDictionary Is Nothing Then
            Return -1
        Else
            For Each kvp As KeyValuePair(Of Integer, String) In Me.LengthDictionary
                ReturnString = kvp.Key
            Next
            Return CInt(ReturnString)
        End If
    End Function

    ''' <summary>
    ''' Falls back to the first preferred unit while LengthDictionary is Nothing.
    ''' </summary>
    Friend Function GetLengthUnits() As String
        Dim ReturnString As String = -1
        If Me.LengthDictionary Is Nothing Then
            Return ParameterData.PreferredUnits(0)     'If the user doesn't select a unit from the GIS File, use the preferred unit from units prefernce screen
        Else

            For Each kvp As KeyValuePair(Of Integer, String) In Me.LengthDictionary
                ReturnString = kvp.Value
            Next
            Return CStr(ReturnString)
        End If
    End Function

    ''' <summary>
    ''' Returns -1 when no elevation column has been chosen; otherwise it returns the one stored
    ''' key.
    ''' </summary>
    Friend Function GetElevationDataIndex() As Integer
        Dim ReturnString As String = -1
        If Me.ElevationDictionary Is Nothing Then
            Return -1
        Else
            For Each kvp As KeyValuePair(Of Integer, String) In Me.ElevationDictionary
                ReturnString = kvp.Key
            Next
            Return CInt(ReturnString)
        End If
    End Function

    ''' <summary>
    ''' Falls back to the first preferred unit while no elevation column has been chosen.
    ''' </summary>
    Friend Function GetElevationUnits() As String
        Dim ReturnString As String = -1
        If Me.ElevationDictionary Is Nothing Then
            Return ParameterData.PreferredUnits(0)     'If the user doesn't select a unit from the GIS File, use the preferred unit from units prefernce screen
        Else
            For Each kvp As KeyValuePair(Of Integer, String) In Me.ElevationDictionary
                ReturnString = kvp.Value
            Next
            Return ReturnString
        End If
    End Function

    ''' <summary>
    ''' Replaces the elevation choice only when both an index and units are given; otherwise any
    ''' earlier choice stays.
    ''' </summary>
    Friend Sub SetElevationDictionary(DataIndex As Integer, Units As String)
        If DataIndex <> -1 And Units <> "-1" Then
            Dim ElevationDictionary As Dictionary(Of Integer, String) = New Dictionary(Of Integer, String)
            ElevationDictionary.Add(DataIndex, Units)
            Me.ElevationDictionary = ElevationDictionary
        End If

        SetSavedDataFlag()
    End Sub


    ''' <summary>
    ''' Replaces the flow rate choice only when both an index and units are given; otherwise any
    ''' earlier choice stays.
    ''' </summary>
    Friend Sub SetAssignedFlowRateDictionary(DataIndex As Integer, Units As String)
        If DataIndex <> -1 And Units <> "-1" Then
            Dim AssignedFlowRateDictionary As Dictionary(Of Integer, String) = New Dictionary(Of Integer, String)
            AssignedFlowRateDictionary.Add(DataIndex, Units)
            Me.AssignedFlowRateDictionary = AssignedFlowRateDictionary
        End If

        SetSavedDataFlag()
    End Sub

    ''' <summary>
    ''' Returns -1 when no flow rate column has been chosen; otherwise it returns the one stored
    ''' key.
    ''' </summary>
    Friend Function GetAssignedFlowRateIndex() As Integer
        Dim ReturnString As String = -1
        If Me.AssignedFlowRateDictionary Is Nothing Then
            Return -1
        Else
            For Each kvp As KeyValuePair(Of Integer, String) In Me.AssignedFlowRateDictionary
                ReturnString = kvp.Key
            Next
            Return CInt(ReturnString)
        End If
    End Function

    ''' <summary>
    ''' The fallback uses the fifth preferred unit, index 4, unlike the length-type getters, which
    ''' use index 0.
    ''' </summary>
    Friend Function GetAssignedFlowRateUnits() As String
        Dim ReturnString As String = -1
        If Me.AssignedFlowRateDictionary Is Nothing Then
            Return ParameterData.PreferredUnits(4)     'If the user doesn't select a unit from the GIS File, use the preferred unit from units prefernce screen
        Else
            For Each kvp As KeyValuePair(Of Integer, String) In Me.AssignedFlowRateDictionary
                ReturnString = kvp.Value
            Next
            Return ReturnString
        End If
    End Function

    Friend Function HasSavedData() As Boolean
        Return SavedDataFlag
    End Function

    ''' <summary>
    ''' The flag is False only while every choice is at its unset value: both label slots -1, the
    ''' friction getters -1 or "-1", and every column dictionary Nothing. Any single stored choice
    ''' makes it True. Since no method here sets a dictionary back to Nothing, the flag stays True
    ''' once a column has been chosen.
    ''' </summary>
    Private Sub SetSavedDataFlag()
        If (SelectedLabelIndexPipes = -1 _
            And GetFrictionDataIndex() = -1 _
            And GetFrictionMethodSelection() = -1 _
            And GetFrictionUnits() = "-1" _
            And LengthDictionary Is Nothing _
            And InnerDiameterDictionary Is Nothing _
            And SelectedLabelIndexJunctions = -1 _
            And ElevationDictionary Is Nothing _
            And AssignedFlowRateDictionary Is Nothing _
            And LiquidElevationDictionary Is Nothing) Then
            SavedDataFlag = False
        Else
            SavedDataFlag = True
        End If
    End Sub

    ''' <summary>
    ''' Replaces the liquid elevation choice only when both an index and units are given; otherwise
    ''' any earlier choice stays.
    ''' </summary>
    Friend Sub SetLiquidElevationDictionary(DataIndex As Integer, Units As String)
        If DataIndex <> -1 And Units <> "-1" Then
            Dim LiquidElevationDictionary As Dictionary(Of Integer, String) = New Dictionary(Of Integer, String)
            LiquidElevationDictionary.Add(DataIndex, Units)
            Me.LiquidElevationDictionary = LiquidElevationDictionary
        End If

        SetSavedDataFlag()
    End Sub

    ''' <summary>
    ''' Returns -1 when no liquid elevation column has been chosen; otherwise it returns the one
    ''' stored key.
    ''' </summary>
    Friend Function GetLiquidElevationIndex() As Integer
        Dim ReturnString As String = -1
        If Me.LiquidElevationDictionary Is Nothing Then
            Return -1
        Else
            For Each kvp As KeyValuePair(Of Integer, String) In Me.LiquidElevationDictionary
                ReturnString = kvp.Key
            Next
            Return CInt(ReturnString)
        End If
    End Function

    ''' <summary>
    ''' Falls back to the first preferred unit while no liquid elevation column has been chosen.
    ''' </summary>
    Friend Function GetLiquidElevationUnits() As String
        Dim ReturnString As String = -1
        If Me.LiquidElevationDictionary Is Nothing Then
            Return ParameterData.PreferredUnits(0)     'If the user doesn't select a unit from the GIS File, use the preferred unit from units prefernce screen
        Else
            For Each kvp As KeyValuePair(Of Integer, String) In Me.LiquidElevationDictionary
                ReturnString = kvp.Value
            Next
            Return CStr(ReturnString)
        End If
    End Function

    ''' <summary>
    ''' Toggles the flag on each call, so two calls restore the earlier value.
    ''' </summary>
    Friend Sub SetFirstLoadFlag()
        If Me.FirstLoad = True Then
            Me.FirstLoad = False
        Else
            Me.FirstLoad = True
        End If
    End Sub

    Friend ReadOnly Property IsFirstLoad As Boolean
        Get
            Return FirstLoad
        End Get
    End Property

#End Region

End Class
