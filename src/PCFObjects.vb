''' <summary>
''' Reads a piping component text file into a list of PCFObject items, one per unindented header
''' line, then reshapes and lays out those items for a flat drawing. The file constructor opens a
''' new object at each header and feeds indented lines to the current one as points, a description
''' or properties. It also records unit headers, and last fills diameter, elevation and material
''' through FinalizePFCProperties. The other methods work on the list in place: MakeExtraPipes and
''' the MakeCombinedPipes methods split fittings into pipe segments, join touching pipes, or add
''' Branch objects at bare pipe ends; the length passes fill PropLength; RemoveShortPipes drops
''' pipes under the thresholds; MakeCartesianPoints and BoundsCalculate2D project and fit the
''' points. State passes through the list and the Calc properties, so order matters: projection
''' comes before BoundsCalculate2D and Make2DPipeLengths, and a length pass before RemoveShortPipes.
''' </summary>
Class PCFObjects
    Inherits List(Of PCFObject)

    ''' <summary>
    ''' Chooses the projection in MakeCartesianPoint: FormUsageENumCNF treats X and Z as the ground
    ''' plane with Y as height, and every other value treats X and Y as the ground plane with Z as
    ''' height.
    ''' </summary>
    Friend Property FileType As TransferPipeLayout.FormUsageEnum
    ''' <summary>
    ''' When True, MakeCenterPointList leaves out objects whose header is BEND, so their centre
    ''' points are not junctions where MakeCombinedPipes stops joining segments.
    ''' </summary>
    Friend Property ImportBendsAsPipes As Boolean = False

    ''' <summary>
    ''' BoundsCalculate3DPoints sets all six bounds from raw coordinates. BoundsCalculate2D sets
    ''' MinX, MinY, MaxX and MaxY from pointCartesian, then overwrites MaxX and MaxY with the scaled
    ''' maxima while MinX and MinY keep the minima found before the shift.
    ''' </summary>
    Friend Property MaxX As Single
    Friend Property MaxY As Single
    Friend Property MaxZ As Single
    Friend Property MinX As Single
    Friend Property MinY As Single
    Friend Property MinZ As Single
    ''' <summary>
    ''' Scale setting that BoundsCalculate2D both reads and writes: 0 means no scaling, -1 asks for
    ''' an automatic scale, and any other value is a percentage. After the call it holds the scale
    ''' actually used times 100, so an automatic request is replaced by its result.
    ''' </summary>
    Friend Property CalcScaleNumber As Single
    ''' <summary>
    ''' This and the next property are thresholds for RemoveShortPipes: a pipe whose PropLength or
    ''' PropDiameter is below the matching value is removed. At the default of 0 only negative
    ''' values fall below them.
    ''' </summary>
    Friend Property CalcSmallestPipeLengthOverride As Single
    Friend Property CalcSmallestPipeDiameterOverride As Single
    ''' <summary>
    ''' Outputs of BoundsCalculate2D: the largest scaled X and Y, and the shortest pipe length
    ''' (after the 1% floor, or -1 when no pipe was measured) and the longest.
    ''' </summary>
    Friend Property CalcMaxX As Single
    Friend Property CalcMaxY As Single
    Friend Property CalcPipeLengthMin As Single
    Friend Property CalcPipeLengthMax As Single
    ''' <summary>
    ''' Number of pipes removed by the last RemoveShortPipes call.
    ''' </summary>
    Friend Property CalcIgnoredPipeCount As Integer
    ''' <summary>
    ''' When True, Make3DPipeLengths gives pipes with an empty PCFOriginalType a length of 0 instead
    ''' of measuring them.
    ''' </summary>
    Friend Property IgnoreFittingLengths As Boolean
    ''' <summary>
    ''' Unit names taken from the UNITS-BORE, UNITS-CO-ORDS and UNITS-WEIGHT headers after
    ''' TranslateUnits, which gives an empty string for codes it does not map. FinalizePFCProperties
    ''' hands BoreUnits and CoordUnits to each object.
    ''' </summary>
    Friend Property BoreUnits As String
    Friend Property CoordUnits As String
    Friend Property WeightUnits As String

    ''' <summary>
    ''' Both constructors overwrite this default with GetAppNumber's result. When it is 9, BEND and
    ''' ELBOW headers produce Branch objects instead of Bend and Elbow objects.
    ''' </summary>
    Dim CurrentAppNumber As Integer = 1
    ''' <summary>
    ''' Creates an empty list; nothing is parsed, so the unit properties stay unset until assigned.
    ''' </summary>
    Public Sub New(Importtype As TransferPipeLayout.FormUsageEnum)
        FileType = Importtype
        CurrentAppNumber = GetAppNumber("")
    End Sub
    ''' <summary>
    ''' Parses the file at the given path. An empty path returns an empty list without reading
    ''' anything; a read failure such as a missing file throws out of the constructor.
    ''' </summary>
    Public Sub New(Importtype As TransferPipeLayout.FormUsageEnum, file As String)
        CurrentAppNumber = GetAppNumber("")
        FileType = Importtype
        If file = "" Then Exit Sub
        Me.Clear()
        Dim CnfFileAsString As String = My.Computer.FileSystem.ReadAllText(file)
        ' Splitting on line feed alone is enough because the TrimEnd below strips a trailing
        ' carriage return, so CRLF and LF files parse alike.
        Dim CnfLines() As String = CnfFileAsString.Split(vbLf)
        ' Each top-level line adds the object under construction and starts a new one; the first
        ' such line adds this None placeholder. The empty piece after a trailing line feed adds
        ' the last object; without that line feed it is added after the loop.
        Dim pFCObject As New PCFObject(PCFObjectTypeEnum.None)
        ' Node counter that rises only at PIPE headers: the first pipe gets FromNode 1 and ToNode
        ' 2, the second 2 and 3, whatever fittings sit between them.
        Dim linecount As Integer = 1
        For Each line As String In CnfLines
            line = line.TrimEnd()
            line = line.Replace(Convert.ToChar(10), "")
            ' Four leading spaces mark a line that belongs to the current object. Point lines go
            ' through PointAdd, and on a pipe each new point is labeled FromNode-count, so the two
            ' points of pipe 1 read 1-1 and 1-2. DESCRIPTION keeps the untrimmed line, and
            ' anything else becomes a property.
            If line.StartsWith("    ") Then
                If line.Trim.StartsWith("END-POINT") Or line.Trim.StartsWith("CENTRE-POINT") Or line.Trim.StartsWith("BRANCH1-POINT") Then
                    pFCObject.PointAdd(line)
                    If pFCObject.PCFObjectType = PCFObjectTypeEnum.Pipe Then pFCObject.PCFPoints(pFCObject.PCFPoints.Count - 1).DisplayInfo = pFCObject.PCFFromNode & "-" & pFCObject.PCFPoints.Count
                ElseIf line.Trim.StartsWith("DESCRIPTION") Then
                    pFCObject.PCFDescription = line
                Else
                    pFCObject.PropertiesAdd(line.Trim)
                End If
            ElseIf line = "PIPE" Then
                Me.Add(pFCObject)
                pFCObject = New PCFObject(PCFObjectTypeEnum.Pipe)
                pFCObject.PCFOriginalType = line.Trim
                pFCObject.PCFFromNode = linecount
                pFCObject.PCFToNode = linecount + 1
                linecount += 1
            ElseIf line = "BEND" Then
                Me.Add(pFCObject)
                If CurrentAppNumber = 9 Then
                    pFCObject = New PCFObject(PCFObjectTypeEnum.Branch)
                Else
                    pFCObject = New PCFObject(PCFObjectTypeEnum.Bend)
                End If
                pFCObject.PCFOriginalType = line.Trim
            ElseIf line.StartsWith("VALVE") Then
                Me.Add(pFCObject)
                pFCObject = New PCFObject(PCFObjectTypeEnum.Valve)
                pFCObject.PCFOriginalType = line.Trim
            ElseIf line.StartsWith("TEE") Or line.StartsWith("OLET") Then
                Me.Add(pFCObject)
                pFCObject = New PCFObject(PCFObjectTypeEnum.Tee)
                pFCObject.PCFOriginalType = line.Trim
            ElseIf line.StartsWith("ELBOW") Then
                Me.Add(pFCObject)
                If CurrentAppNumber = 9 Then
                    pFCObject = New PCFObject(PCFObjectTypeEnum.Branch)
                Else
                    pFCObject = New PCFObject(PCFObjectTypeEnum.Elbow)
                End If

                pFCObject.PCFOriginalType = line.Trim
            ElseIf line.StartsWith("REDUCER") Then
                Me.Add(pFCObject)
                pFCObject = New PCFObject(PCFObjectTypeEnum.Reducer)
                pFCObject.PCFOriginalType = line.Trim
            ElseIf line.StartsWith("MISC") Or line.StartsWith("INST") Or line.StartsWith("CROSS") Then
                Me.Add(pFCObject)
                pFCObject = New PCFObject(PCFObjectTypeEnum.Branch)
                pFCObject.PCFOriginalType = line.Trim
            ElseIf line.StartsWith("ITEM-CODE") Then
                Me.Add(pFCObject)
                pFCObject = New PCFObject(PCFObjectTypeEnum.ItemCode)
                pFCObject.PCFOriginalType = line.Trim
            ElseIf line.StartsWith("UNITS-BORE") Then
                BoreUnits = TranslateUnits(line.Split(New String() {" "}, StringSplitOptions.RemoveEmptyEntries)(1).ToString)
            ElseIf line.StartsWith("UNITS-CO-ORDS") Then
                CoordUnits = TranslateUnits(line.Split(New String() {" "}, StringSplitOptions.RemoveEmptyEntries)(1).ToString)
            ElseIf line.StartsWith("UNITS-WEIGHT") Then
                WeightUnits = TranslateUnits(line.Split(New String() {" "}, StringSplitOptions.RemoveEmptyEntries)(1).ToString)
            Else
                Me.Add(pFCObject)
                pFCObject = New PCFObject(PCFObjectTypeEnum.None)
                pFCObject.PCFOriginalType = line.Trim
            End If
        Next
        If CnfLines(CnfLines.Length - 1).TrimEnd() <> "" Then Me.Add(pFCObject)
        ' Runs after every line is read, so unit headers anywhere in the file apply to every
        ' object.
        FinalizePFCProperties()
    End Sub
    ''' <summary>
    ''' Maps unit spellings to display names by exact match. Unknown spellings, and several known
    ''' compound units such as "ft.lb." or "N./m.", return an empty string; "lb." and "lbm" both
    ''' give "lbm", and "MM" and "mm." both give "mm".
    ''' </summary>
    Public Shared Function TranslateUnits(stringIn As Object) As String
        Select Case stringIn
            Case "in."
                Return "inches"
            Case "ft."
                Return "feet"
            Case "lb.", "lbm"
                Return "lbm"
            Case "F"
                Return "deg. F"
            Case "g's"
                Return ""
            Case "in.lb."
                Return ""
            Case "ft.lb."
                Return ""
            Case "lb./sq.in."
                Return ""
            Case "lb./sq.ft."
                Return ""
            Case "lb./cu.in."
                Return "lbm/in3"
            Case "lb./in."
                Return "lbm/in"
            Case "in.lb./deg"
                Return ""
            Case "cm."
                Return "cm"
            Case "m."
                Return "meters"
            Case "C"
                Return "deg. C"
            Case "N."
                Return "N"
            Case "Kg."
                Return "kg"
            Case "N.m."
                Return "N-m"
            Case "KPa"
                Return "kPa"
            Case "kg./cu.cm."
                Return "kg/cm3"
            Case "N.m./deg"
                Return ""
            Case "N./cm."
                Return ""
            Case "mm."
                Return "mm"
            Case "N./sq.mm."
                Return ""
            Case "MPa"
                Return "MPa"
            Case "N./m."
                Return ""
            Case "MM"
                Return "mm"
            Case "INCH"
                Return "inches"
            Case "KGS"
                Return "kg"
            Case "METRE"
                Return "meters"
            Case Else
                Return ""
        End Select
    End Function
    ''' <summary>
    ''' Numbers the objects by their current position from 0 and stamps the usage type.
    ''' MakeExtraPipes and the MakeCombinedPipes methods reorder or replace items, so indexes set
    ''' before them no longer match positions.
    ''' </summary>
    Friend Sub IndexObjects(usagetype As TransferPipeLayout.FormUsageEnum)
        For Vn = 0 To Me.Count - 1
            Me.Item(Vn).PCFUniqueIndex = Vn
            Me.Item(Vn).PCFUsageType = usagetype
        Next

    End Sub

    ''' <summary>
    ''' Finds the extent of raw X, Y and Z over every point of every object. With no points the
    ''' maxima stay at Single.MinValue and the minima at Single.MaxValue.
    ''' </summary>
    Friend Sub BoundsCalculate3DPoints()
        MaxX = Single.MinValue
        MaxY = Single.MinValue
        MaxZ = Single.MinValue
        MinX = Single.MaxValue
        MinY = Single.MaxValue
        MinZ = Single.MaxValue
        For Each pcfobject As PCFObject In Me
            For Each point As PCFPoint In pcfobject.PCFPoints
                If point.X > MaxX Then MaxX = point.X
                If point.Y > MaxY Then MaxY = point.Y
                If point.Z > MaxZ Then MaxZ = point.Z
                If point.X < MinX Then MinX = point.X
                If point.Y < MinY Then MinY = point.Y
                If point.Z < MinZ Then MinZ = point.Z
            Next
        Next
        'Move Point to Viewing Sandbox
        Dim StretchX = 64 - MinX
        Dim StretchY = 64 - MinY

        Dim stretchz = 64 - MinZ

    End Sub

    ''' <summary>
    ''' Fits the projected points onto the drawing area in three passes: find the bounds of
    ''' pointCartesian, shift so the smallest X and Y become 64, then multiply by the scale and add
    ''' a 64 margin. Because the margin is added after scaling, the lowest point ends at 64 × scale
    ''' + 64, e.g. 96 at scale 0.5.
    ''' </summary>
    Friend Sub BoundsCalculate2D()
        MaxX = Single.MinValue
        MaxY = Single.MinValue
        MinX = Single.MaxValue
        MinY = Single.MaxValue
        Dim StretchX As Single
        Dim StretchY As Single
        Dim scalenumber As Single
        Dim PointBeforeMaxX As Single = Single.MinValue
        Dim PointBeforeMaxY As Single = Single.MinValue
        Dim MinPipeLength As Single = Single.MaxValue
        Dim MaxPipeLength As Single = Single.MinValue

        For Each work As PCFObject In Me
            For Each point As PCFPoint In work.PCFPoints
                If point.pointCartesian.X > MaxX Then MaxX = point.pointCartesian.X
                If point.pointCartesian.Y > MaxY Then MaxY = point.pointCartesian.Y
                If point.pointCartesian.X < MinX Then MinX = point.pointCartesian.X
                If point.pointCartesian.Y < MinY Then MinY = point.pointCartesian.Y
            Next
        Next

        'Move Point to Viewing Sandbox
        StretchX = 64 - MinX
        StretchY = 64 - MinY

        'scale to fit on form
        For Each work As PCFObject In Me
            For Each point As PCFPoint In work.PCFPoints
                ' Shift pass; CInt rounds each coordinate to the nearest integer, with halves
                ' going to the even neighbour.
                point.pointCartesian = New System.Drawing.Point(CInt(point.pointCartesian.X + StretchX), CInt(point.pointCartesian.Y + StretchY))
                If point.pointCartesian.X > PointBeforeMaxX Then PointBeforeMaxX = point.pointCartesian.X
                If point.pointCartesian.Y > PointBeforeMaxY Then PointBeforeMaxY = point.pointCartesian.Y
            Next
        Next

        ' The pipe length range comes from PropLength as set by Make2DPipeLengths or
        ' Make3DPipeLengths; pipes with fewer than two points are left out.
        For Each work As PCFObject In Me
            If work.PCFObjectType = PCFObjectTypeEnum.Pipe Then
                If work.PCFPoints.Count > 1 Then
                    Dim myLength = work.PropLength
                    If myLength < MinPipeLength Then MinPipeLength = myLength
                    If myLength > MaxPipeLength Then MaxPipeLength = myLength
                End If
            End If
        Next

        ' Floors the shortest length at 1% of the X span found before the shift, so one tiny pipe
        ' cannot inflate the automatic scale; a span of 500 gives a floor of 5. With no pipes the
        ' value stays Single.MaxValue, since that is never below the floor.
        If MinPipeLength < (MaxX - MinX) * 0.01 Then MinPipeLength = (MaxX - MinX) * 0.01

        ' Automatic scale is 20 divided by the shortest length, times 4 for lists under 20
        ' objects: shortest 5 with 10 objects gives 20 / 5 × 4 = 16, stored back as
        ' CalcScaleNumber 1600. A percentage setting of 50 gives 0.5.
        If CalcScaleNumber = 0.0F Then
            scalenumber = 1
        ElseIf CalcScaleNumber = -1.0F Then
            scalenumber = 20 / MinPipeLength 'spread 10 units apart
            If Count < 20 Then scalenumber *= 4
        Else
            scalenumber = CalcScaleNumber / 100
        End If
        ' Only the maxima are reset and taken again from the scaled points; MinX and MinY keep the
        ' pre-shift minima.
        MaxX = Single.MinValue
        MaxY = Single.MinValue
        For Each work As PCFObject In Me
            For Each point As PCFPoint In work.PCFPoints

                point.pointCartesian = New System.Drawing.Point(CInt(point.pointCartesian.X * scalenumber + 64), CInt(point.pointCartesian.Y * scalenumber + 64))
                If point.pointCartesian.X > MaxX Then MaxX = point.pointCartesian.X
                If point.pointCartesian.Y > MaxY Then MaxY = point.pointCartesian.Y

            Next
        Next

        CalcScaleNumber = scalenumber * 100
        CalcMaxX = MaxX
        CalcMaxY = MaxY
        ' -1 reports that no pipe with two or more points was measured.
        If MinPipeLength = Single.MaxValue Then
            CalcPipeLengthMin = -1
        Else
            CalcPipeLengthMin = MinPipeLength
        End If
        CalcPipeLengthMax = MaxPipeLength
    End Sub

    ''' <summary>
    ''' Removes pipes with at least two points whose PropLength is below
    ''' CalcSmallestPipeLengthOverride or whose PropDiameter is below
    ''' CalcSmallestPipeDiameterOverride, and records how many in CalcIgnoredPipeCount. Matches are
    ''' collected first and removed after the loop, since removing from a List inside a For Each
    ''' over it throws InvalidOperationException. The Contains check stops a pipe that fails both
    ''' tests from being counted twice.
    ''' </summary>
    Friend Sub RemoveShortPipes()
        Dim shortestobjectlength As Single = Single.MaxValue
        Dim longestobjectlength As Single = Single.MinValue
        Dim shortestobjectdiameter As Single = Single.MaxValue
        Dim longestobjectdiameter As Single = Single.MinValue

        Dim ignoredpcflist As New List(Of PCFObject)
        For Each work As PCFObject In Me
            If work.PCFObjectType = PCFObjectTypeEnum.Pipe Then
                If work.PCFPoints.Count > 1 Then
                    Dim mylength = work.PropLength
                    If mylength < CalcSmallestPipeLengthOverride Then
                        ignoredpcflist.Add(work)
                    Else
                        If mylength < shortestobjectlength Then shortestobjectlength = mylength
                    End If
                    If mylength > longestobjectlength Then longestobjectlength = mylength

                    Dim mydiameter = work.PropDiameter
                    If mydiameter < CalcSmallestPipeDiameterOverride Then
                        If Not ignoredpcflist.Contains(work) Then ignoredpcflist.Add(work)
                    Else
                        If mydiameter < shortestobjectdiameter Then shortestobjectdiameter = mydiameter
                    End If
                    If mydiameter > longestobjectdiameter Then longestobjectdiameter = mydiameter

                End If
            End If
        Next

        CalcIgnoredPipeCount = ignoredpcflist.Count
        For Each work As PCFObject In ignoredpcflist
            Me.Remove(work)
        Next
    End Sub

    ''' <summary>
    ''' Straight-line distance between two 2D points, e.g. (0,0) to (3,4) gives 5; any exception
    ''' yields 0.
    ''' </summary>
    Friend Shared Function Distance(p1 As PointF, p2 As PointF) As Single
        Try
            Dim result As Double
            result = (p2.X - p1.X) * (p2.X - p1.X) + (p2.Y - p1.Y) * (p2.Y - p1.Y)

            Return CSng(Math.Sqrt(result))
        Catch ex As Exception
            Return 0
        End Try
    End Function
    ''' <summary>
    ''' Same in three dimensions, e.g. (0,0,0) to (1,2,2) gives 3; Make3DPipeLengths uses it on each
    ''' pipe's start and end points.
    ''' </summary>
    Friend Shared Function Distance3D(p1 As PCFPoint, p2 As PCFPoint) As Single
        Try
            Dim result As Double
            result = (p2.X - p1.X) * (p2.X - p1.X) + (p2.Y - p1.Y) * (p2.Y - p1.Y) + (p2.Z - p1.Z) * (p2.Z - p1.Z)
            Return CSng(Math.Sqrt(result))
        Catch ex As Exception
            Return 0
        End Try
    End Function
    ''' <summary>
    ''' Halves each coordinate sum with floating division; converting to the integer Point rounds
    ''' halves to even, so X sums of 3 and 5 both give 2.
    ''' </summary>
    Friend Shared Function MidPoint(p1 As Point, p2 As Point) As Point
        Dim result = New Point((p1.X + p2.X) / 2, (p1.Y + p2.Y) / 2)
        Return result
    End Function
    ''' <summary>
    ''' For each object except ItemCode ones, sets length units and fills diameter and elevation
    ''' using the file units. It then finds the object's item code and copies the material of the
    ''' matching ITEM-CODE object, or an empty string when none matches. Every object is checked
    ''' against the whole list, so the cost grows with the square of the count. An exception skips
    ''' the remaining steps for that object only.
    ''' </summary>
    Friend Sub FinalizePFCProperties()

        Dim itemcode As String = ""
        Dim material As String = ""

        For Each work As PCFObject In Me
            If work.PCFObjectType = PCFObjectTypeEnum.ItemCode Then
                Continue For
            End If
            Try
                work.PropLengthUnits = CoordUnits
                work.FindPropertyDiameter(BoreUnits)
                work.FindPropertyElevation(CoordUnits)

                itemcode = work.FindItemCode
                ' Reset for each object so a failed lookup does not carry over the previous
                ' object's material.
                material = ""
                For Each itemcoderecord As PCFObject In Me
                    If itemcoderecord.PCFObjectType = PCFObjectTypeEnum.ItemCode Then
                        ' The rest of an ITEM-CODE header after its keyword is the code. The scan
                        ' does not stop, so the last matching record wins. A header with one token
                        ' throws, which skips the remaining steps for this object.
                        If itemcoderecord.PCFOriginalType.Split(New String() {" "}, 2, StringSplitOptions.RemoveEmptyEntries)(1).Trim = itemcode Then
                            material = itemcoderecord.GetMaterialName
                        End If
                    End If
                Next
                work.SetPropertyMaterial(material)


            Catch ex As Exception

            End Try


        Next
    End Sub

    ''' <summary>
    ''' Collects fitting centre points in a SortedDictionary keyed by PCFPoint, so lookups and
    ''' duplicate checks use PCFPoint's own ordering. Pipes and None objects are left out, as are
    ''' BENDs when ImportBendsAsPipes is set and objects whose centre is missing or named EMPTY.
    ''' When two fittings share a centre, the first in list order keeps the key.
    ''' </summary>
    Private Function MakeCenterPointList() As SortedDictionary(Of PCFPoint, PCFObject)
        Dim centerpointsList As New SortedDictionary(Of PCFPoint, PCFObject)

        For Each work As PCFObject In Me
            If work.PCFObjectType <> PCFObjectTypeEnum.None And work.PCFObjectType <> PCFObjectTypeEnum.Pipe Then

                If work.PCFOriginalType.ToUpper = "BEND" And ImportBendsAsPipes Then Continue For
                Dim workpoint As PCFPoint = work.PCFPointCenter
                If workpoint Is Nothing Then Continue For
                If workpoint.PointName = "EMPTY" Then Continue For
                If centerpointsList.ContainsKey(workpoint) Then Continue For
                centerpointsList.Add(workpoint, work)
            End If
        Next
        Return centerpointsList
    End Function

    ''' <summary>
    ''' Rebuilds the list as pipe segments: every non-pipe object is passed to Split, and each
    ''' resulting pipe gets that object's diameter and units. The source objects stay in the list.
    ''' Existing pipes are pulled out, so the result is the fittings in their old order, then the
    ''' original pipes in their old order, then the generated pipes.
    ''' </summary>
    Friend Sub MakeExtraPipes()

        Dim extrapiplist As New List(Of PCFObject)
        For Each workpcfobject As PCFObject In Me
            '** Create extra Pipes if multiple Points in other object
            If (workpcfobject.PCFObjectType <> PCFObjectTypeEnum.Pipe) And (workpcfobject.PCFObjectType <> PCFObjectTypeEnum.None) Then
                '** Make New PCFObjects
                For Each workobject2 As PCFObject In Me.Split(workpcfobject)
                    'give it a good diameter
                    Try
                        ' A failed diameter copy is ignored, so a generated pipe can keep whatever
                        ' diameter PCFObject starts with.
                        workobject2.PropDiameter = workpcfobject.PropDiameter
                        workobject2.PropDiameterUnits = workpcfobject.PropDiameterUnits
                    Catch ex As Exception

                    End Try
                    extrapiplist.Add(workobject2)
                Next
            ElseIf (workpcfobject.PCFObjectType = PCFObjectTypeEnum.None) Then
                ' None objects are split the same way, so a None block that carries point lines
                ' also yields pipes.
                For Each workobject2 As PCFObject In Me.Split(workpcfobject)
                    'give it a good diameter
                    Try
                        workobject2.PropDiameter = workpcfobject.PropDiameter
                        workobject2.PropDiameterUnits = workpcfobject.PropDiameterUnits
                    Catch ex As Exception

                    End Try
                    extrapiplist.Add(workobject2)
                Next
            End If

        Next

        ' Walks backwards so each removal does not shift items still to be visited; inserting each
        ' pipe at index 0 keeps the pipes in their original order.
        For vn = Me.Count - 1 To 0 Step -1

            If Me(vn).PCFObjectType = PCFObjectTypeEnum.Pipe Then
                Dim thispipe = Me(vn)
                extrapiplist.Insert(0, thispipe)
                Remove(Me(vn))
            End If

        Next

        AddRange(extrapiplist.ToArray)


    End Sub

    '** Loop through the elements.
    '*Call make distance
    Friend Sub Make3DPipeLengths()
        ' Sets each pipe's PropLength from the 3D distance between its start and end points and
        ' stamps CoordUnits in either case.
        Dim pipelength As Single
        For Each work As PCFObject In Me
            If work.PCFObjectType = PCFObjectTypeEnum.Pipe Then

                ' Pipes read from a PIPE header always have PCFOriginalType "PIPE", so only pipes
                ' whose type text is empty are zeroed here.
                If work.PCFOriginalType = "" And IgnoreFittingLengths Then
                    work.PropLength = 0 'set length to 0 if we are told to ignore the fitting lengths
                Else
                    pipelength = Me.Distance3D(work.PCFPointStart, work.PCFPointEnd)
                    work.PropLength = pipelength
                    work.PropLengthUnits = CoordUnits
                End If
                work.PropLengthUnits = CoordUnits
            End If

        Next
    End Sub
    '** Loop through the elements.
    '*Call make distance
    Friend Sub Make2DPipeLengths()
        ' Measures each pipe in the projected plane, so MakeCartesianPoints must have run first.
        ' Pipes with fewer than two points get 0, and an exception gives 0 with empty units
        ' instead of stopping the loop.
        Dim pipelength As Single
        For Each work As PCFObject In Me
            Try


                If work.PCFObjectType = PCFObjectTypeEnum.Pipe Then
                    If work.PCFPoints.Count > 1 Then
                        pipelength = Me.Distance(work.PCFPointStart.pointCartesian, work.PCFPointEnd.pointCartesian)
                    Else
                        pipelength = 0
                    End If
                    work.PropLength = pipelength
                    work.PropLengthUnits = CoordUnits
                End If
            Catch ex As Exception
                work.PropLength = 0
                work.PropLengthUnits = ""
            End Try
        Next

    End Sub

    ''' <summary>
    ''' Joins touching pipe segments into longer polylines. All pipes are taken out of the list
    ''' first; the other objects keep their order and the joined pipes are appended at the end. Each
    ''' chain grows one segment per pass, first at its end and then at its start. A side stops when
    ''' its point is a fitting centre from MakeCenterPointList or no remaining segment touches it.
    ''' The numbers of the joined segments end up in PCFAFT as a bracketed string.
    ''' </summary>
    Friend Sub MakeCombinedPipes()
        'assembled pipes come out clockwise
        'branches should be put into the list before teh pipes
        Try

            Dim tempPCFList As New List(Of PCFObject)
            Dim AFT As Integer = 1

            ' Pipes with type text go to the front in original order, while those with an empty
            ' type are appended, which leaves them in reverse order. Chains are seeded from the
            ' front, so header pipes start chains first.
            For vn = Me.Count - 1 To 0 Step -1 'robotic count used because we may want to update the list durring iterations

                If Me(vn).PCFObjectType = PCFObjectTypeEnum.Pipe Then
                    Dim thispipe = Me(vn)
                    Me.RemoveAt(vn)
                    If thispipe.PCFOriginalType = "" Then
                        tempPCFList.Add(thispipe)
                    Else
                        tempPCFList.Insert(0, thispipe)
                    End If
                End If
            Next

            ' With no pipes the method returns before any lookup; an exception outside the inner
            ' loop is swallowed and ends the method.
            If tempPCFList.Count = 0 Then Exit Sub

            Dim resultString As String = ""
            ' Numbers the segments 1, 2, 3 in list order; resultString only feeds the debug output
            ' below.
            For Each workpcfobect In tempPCFList
                workpcfobect.PCFAFT = AFT
                resultString &= AFT & " " & workpcfobect.PCFGetPoints.ToString & vbCrLf
                AFT += 1
            Next

            Dim centerpointslist = MakeCenterPointList()


            resultString &= "------------------" & vbCrLf

            'We will do a picture of the places
            For Each ctkey In centerpointslist.Keys
                ' Lists each junction by the first letter of its point name and its coordinates,
                ' for the debug dump.
                resultString &= "" & ctkey.PointName.Substring(0, 1) & "(" & ctkey.X & "," & ctkey.Y & "," & ctkey.Z & ") " & vbCrLf
            Next

            Dim EndLooking As Boolean

            Dim PointStartLooking As Boolean
            'Get 1st from the list
            Dim WorkPcfObject As PCFObject = Nothing
            Dim killme As Boolean = False
            Dim AFTNumber As Integer = 1
            ' newaft builds the chain's label: it starts as "(n)" for the seed, gains "m)" for
            ' each segment added at the end and "(k" for each added at the start, so seed 1 with 2
            ' appended and 3 prepended reads "(3(1)2)".
            Dim newaft = ""
            If tempPCFList.Count > 0 Then
                WorkPcfObject = tempPCFList(0)
                newaft = "(" & WorkPcfObject.PCFAFT & ")"
                tempPCFList.RemoveAt(0)
                DebugWriteline("")
                DebugWriteline("")
                DebugWriteline("----------------------------------")
                DebugWriteline(resultString)
                DebugWriteline("----------------------------------")
                DebugWriteline("Pipe " & AFTNumber)
            End If

            ' One outer pass per chain; the inner loop runs until both sides are done, EndLooking
            ' marking the end side finished and PointStartLooking the start side.
            While Not killme
                PointStartLooking = False
                EndLooking = False
                While Not (PointStartLooking And EndLooking)
                    Try

                        'jj2 can a pipe stop looking for more stuff, yes when at a node (junction)
                        'jj2 at junction ignore compare until a comparison passes unless it makes a full circle
                        If centerpointslist.ContainsKey(WorkPcfObject.PCFPointEnd) Or EndLooking Then
                            DebugWriteline("  Pipe " & WorkPcfObject.PCFAFT & " End Point Falls on a Junction")
                            EndLooking = True
                            If centerpointslist.ContainsKey(WorkPcfObject.PCFPointStart) Or PointStartLooking Then
                                PointStartLooking = True
                                DebugWriteline("  Pipe " & WorkPcfObject.PCFAFT & " Start Point Falls on a Junction")
                                Exit While
                            End If
                            ' Searches the remaining segments from the back, using CompareToClose
                            ' to decide whether two points coincide. The matching segment's far
                            ' point is inserted at the front of the chain, and its length is
                            ' added; the other segment's point object itself is inserted, not a
                            ' copy.
                            For vn As Int32 = tempPCFList.Count - 1 To 0 Step -1
                                If WorkPcfObject.PCFPointStart.CompareToClose(tempPCFList(vn).PCFPointStart) = 0 Or WorkPcfObject.PCFPointStart.CompareToClose(tempPCFList(vn).PCFPointEnd) = 0 Then
                                    If WorkPcfObject.PCFPointStart.CompareToClose(tempPCFList(vn).PCFPointStart) = 0 Then
                                        DebugWriteline("  Pipe " & WorkPcfObject.PCFAFT & " Found Pipe " & tempPCFList(vn).PCFAFT & " with StartPoint connects at StartPoint")
                                        ' Labels are merged before the insert, so the old start
                                        ' point keeps both segments' labels once it becomes an
                                        ' inner point of the chain.
                                        WorkPcfObject.PCFPointStart.DisplayInfo = SetDisplayInfo(WorkPcfObject.PCFPointStart.DisplayInfo, tempPCFList(vn).PCFPointEnd.DisplayInfo)
                                        WorkPcfObject.PCFPoints.Insert(0, tempPCFList(vn).PCFPointEnd)
                                        newaft = "(" & tempPCFList(vn).PCFAFT & newaft
                                        WorkPcfObject.PropLength = WorkPcfObject.PropLength + tempPCFList(vn).PropLength
                                    Else
                                        WorkPcfObject.PCFPointStart.DisplayInfo = SetDisplayInfo(WorkPcfObject.PCFPointStart.DisplayInfo, tempPCFList(vn).PCFPointStart.DisplayInfo)
                                        WorkPcfObject.PCFPoints.Insert(0, tempPCFList(vn).PCFPointStart)
                                        newaft = "(" & tempPCFList(vn).PCFAFT & newaft
                                        DebugWriteline("  Pipe " & WorkPcfObject.PCFAFT & " Found Pipe " & tempPCFList(vn).PCFAFT & " with EndPoint connects at StartPoint")
                                        WorkPcfObject.PropLength = WorkPcfObject.PropLength + tempPCFList(vn).PropLength
                                    End If
                                    DebugWriteline("  Removing Pipe " & tempPCFList(vn).PCFAFT)
                                    tempPCFList.RemoveAt(vn)
                                    PointStartLooking = False
                                    Exit For
                                End If
                                ' Because the loop runs backwards, this test fires on the first
                                ' candidate checked. It only holds when no match follows, since a
                                ' match clears the flag and exits.
                                If vn = tempPCFList.Count - 1 Then
                                    PointStartLooking = True
                                    DebugWriteline("  Pipe " & WorkPcfObject.PCFAFT & " Start Point has no intersections ")
                                End If
                            Next
                        Else
                            ' Same search at the end side: the matching segment's far point is
                            ' appended, its length is added, and the end labels are merged through
                            ' SetDisplayInfo.
                            For vn As Int32 = tempPCFList.Count - 1 To 0 Step -1

                                If WorkPcfObject.PCFPointEnd.CompareToClose(tempPCFList(vn).PCFPointStart) = 0 Or WorkPcfObject.PCFPointEnd.CompareToClose(tempPCFList(vn).PCFPointEnd) = 0 Then
                                    If WorkPcfObject.PCFPointEnd.CompareToClose(tempPCFList(vn).PCFPointStart) = 0 Then
                                        DebugWriteline("  Pipe " & AFTNumber & " Found Pipe " & tempPCFList(vn).PCFAFT & " with StartPoint connects at EndPoint")
                                        newaft &= tempPCFList(vn).PCFAFT & ")"
                                        WorkPcfObject.PCFPointEnd.DisplayInfo = SetDisplayInfo(tempPCFList(vn).PCFPointStart.DisplayInfo, WorkPcfObject.PCFPointEnd.DisplayInfo)
                                        WorkPcfObject.PCFPoints.Add(tempPCFList(vn).PCFPointEnd)
                                        WorkPcfObject.PropLength = WorkPcfObject.PropLength + tempPCFList(vn).PropLength
                                    Else
                                        DebugWriteline("  Pipe " & AFTNumber & " Found Pipe " & tempPCFList(vn).PCFAFT & " with EndPoint connects at EndPoint")
                                        newaft &= tempPCFList(vn).PCFAFT & ")"
                                        WorkPcfObject.PCFPointEnd.DisplayInfo = SetDisplayInfo(WorkPcfObject.PCFPointEnd.DisplayInfo, tempPCFList(vn).PCFPointStart.DisplayInfo)
                                        WorkPcfObject.PCFPoints.Add(tempPCFList(vn).PCFPointStart)
                                        WorkPcfObject.PropLength = WorkPcfObject.PropLength + tempPCFList(vn).PropLength
                                    End If
                                    DebugWriteline("  Removing Pipe " & tempPCFList(vn).PCFAFT)
                                    tempPCFList.RemoveAt(vn)
                                    EndLooking = False
                                    Exit For
                                End If
                                'if at end of list with no find
                                If vn = tempPCFList.Count - 1 Then
                                    EndLooking = True
                                    DebugWriteline("  Pipe " & WorkPcfObject.PCFAFT & " End Point has no intersections ")
                                End If
                            Next
                        End If
                        ' Once no segments remain both flags are set. Without this, a search over
                        ' the empty list never runs its loop, so it never sets its flag and the
                        ' inner loop would not end.
                        If tempPCFList.Count = 0 Then
                            PointStartLooking = True
                            EndLooking = True
                        End If
                    Catch ex As Exception
                        ' Errors are shown through ShowMessage and the inner loop carries on with
                        ' the current flags.
                        ShowMessage(ex, Nothing, "")
                    End Try
                End While
                ' A finished chain takes its bracketed label as PCFAFT and is appended to the
                ' list; the next chain starts from the first remaining segment.
                If tempPCFList.Count = 0 Then
                    killme = True
                    WorkPcfObject.PCFAFT = newaft
                    Me.Add(WorkPcfObject)
                Else
                    WorkPcfObject.PCFAFT = newaft
                    Me.Add(WorkPcfObject)
                    WorkPcfObject = tempPCFList(0)
                    newaft = "(" & WorkPcfObject.PCFAFT & ")"
                    tempPCFList.RemoveAt(0)
                    AFTNumber += 1
                    DebugWriteline("Pipe " & WorkPcfObject.PCFAFT)
                End If


            End While
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Merges two point labels. If they are equal after trimming the first is returned unchanged;
    ''' otherwise both are joined with CRLF, e.g. "1-2" and "2-1" give "1-2", a line break, then
    ''' "2-1".
    ''' </summary>
    Public Function SetDisplayInfo(DI1 As String, DI2 As String) As String
        If DI1.Trim = DI2.Trim Then Return DI1
        Return DI1 & vbCrLf & DI2

    End Function
    ''' <summary>
    ''' Joins touching pipes like MakeCombinedPipes, but points must match exactly by CompareTo,
    ''' lengths and labels are not merged, and pipes keep their original order. The flag roles are
    ''' swapped here: PointStartLooking marks the end side finished and EndLooking the start side.
    ''' With no pipes the outer loop never runs.
    ''' </summary>
    Friend Sub MakeCombinedPipesOld()

        'assembled pipecoordinates come out clockwise
        'branches should be put into the list before teh pipecoordinates

        Dim tempPCFList As New List(Of PCFObject)
        ' Taking pipes from the back and inserting each at index 0 keeps their original order.
        For vn = Me.Count - 1 To 0 Step -1

            If Me(vn).PCFObjectType = PCFObjectTypeEnum.Pipe Then
                Dim thispipe = Me(vn)
                Me.RemoveAt(vn)
                tempPCFList.Insert(0, thispipe)
            End If

        Next

        Dim centerpointslist = MakeCenterPointList()
        Dim AllDone As Boolean = tempPCFList.Count = 0
        Dim EndLooking As Boolean = False

        Dim PointStartLooking As Boolean = False
        'Get 1st from the list
        Dim WorkPcfObject As PCFObject = Nothing
        If tempPCFList.Count > 0 Then
            WorkPcfObject = tempPCFList(0)
            tempPCFList.RemoveAt(0)
        End If

        While Not AllDone
            EndLooking = False
            PointStartLooking = False
            While Not (EndLooking And PointStartLooking)

                'jj2 can a pipe stop looking for more stuff, yes when at a node (junction)
                'jj2 at junction ignore compare until a comparison passes unless it makes a full circle
                If centerpointslist.ContainsKey(WorkPcfObject.PCFPointEnd) Or PointStartLooking Then
                    PointStartLooking = True
                    If centerpointslist.ContainsKey(WorkPcfObject.PCFPointStart) Or EndLooking Then
                        EndLooking = True
                        Exit While
                    End If
                    ' Each non-matching candidate sets the finished flag and a match clears it, so
                    ' it ends True only when nothing matched.
                    For vn As Int32 = tempPCFList.Count - 1 To 0 Step -1

                        If tempPCFList(vn).PCFPointEnd.CompareTo(WorkPcfObject.PCFPointStart) = 0 Then
                            WorkPcfObject.PCFPoints.Insert(0, tempPCFList(vn).PCFPointStart)
                            tempPCFList.RemoveAt(vn)
                            EndLooking = False
                            Exit For
                        End If
                        If tempPCFList(vn).PCFPointStart.CompareTo(WorkPcfObject.PCFPointStart) = 0 Then
                            WorkPcfObject.PCFPoints.Insert(0, tempPCFList(vn).PCFPointEnd)
                            tempPCFList.RemoveAt(vn)
                            EndLooking = False
                            Exit For
                        End If
                        EndLooking = True
                    Next
                Else
                    For vn As Int32 = tempPCFList.Count - 1 To 0 Step -1

                        ' At the end side, a segment that starts where the chain ends contributes
                        ' its end point, and one that ends there contributes its start point.
                        If tempPCFList(vn).PCFPointStart.CompareTo(WorkPcfObject.PCFPointEnd) = 0 Then
                            WorkPcfObject.PCFPoints.Add(tempPCFList(vn).PCFPointEnd)
                            tempPCFList.RemoveAt(vn)
                            PointStartLooking = False
                            Exit For
                        End If
                        If tempPCFList(vn).PCFPointEnd.CompareTo(WorkPcfObject.PCFPointEnd) = 0 Then
                            WorkPcfObject.PCFPoints.Add(tempPCFList(vn).PCFPointStart)
                            tempPCFList.RemoveAt(vn)
                            PointStartLooking = False
                            Exit For
                        End If
                        PointStartLooking = True
                    Next
                End If
                ' Same guard as in MakeCombinedPipes: an empty list ends the inner loop.
                If tempPCFList.Count = 0 Then
                    EndLooking = True
                    PointStartLooking = True
                End If
            End While
            If tempPCFList.Count = 0 Then
                AllDone = True
                Me.Add(WorkPcfObject)
            Else
                Me.Add(WorkPcfObject)
                WorkPcfObject = tempPCFList(0)
                tempPCFList.RemoveAt(0)
            End If

        End While
    End Sub

    ''' <summary>
    ''' Puts a Branch object holding a single CENTRE-POINT at every pipe end that is not already a
    ''' fitting centre, then re-appends the pipes in original order after all other objects. Each
    ''' new point enters the lookup as it is made, so coinciding pipe ends share one Branch. Two
    ''' pipes meeting at a bare point give three Branches: one at the shared point and one at each
    ''' free end.
    ''' </summary>
    Friend Sub MakeCombinedPipesWithBranches()
        'assembled pipecoordinates come out clockwise
        'branches should be put into the list before teh pipecoordinates

        Dim tempPCFList As New List(Of PCFObject)
        For vn = Me.Count - 1 To 0 Step -1

            If Me(vn).PCFObjectType = PCFObjectTypeEnum.Pipe Then
                Dim thispipe = Me(vn)
                Me.RemoveAt(vn)
                tempPCFList.Insert(0, thispipe)
            End If

        Next

        Dim centerpointslist = MakeCenterPointList()

        'After Finalization make the Missing Branches + Tees
        For Each work In tempPCFList
            If Not centerpointslist.ContainsKey(work.PCFPointStart) Then
                Dim newobject = New PCFObject(PCFObjectTypeEnum.Branch)
                ' Copies coordinates, diameter, label and projected point, so the Branch sits at
                ' the same projected position as the pipe end.
                Dim newpoint = New PCFPoint("CENTRE-POINT", work.PCFPointStart.X, work.PCFPointStart.Y, work.PCFPointStart.Z, work.PCFPointStart.NominalDiameter, work.PCFPointStart.DisplayInfo)
                newpoint.pointCartesian = work.PCFPointStart.pointCartesian
                newobject.PCFPoints.Add(newpoint)
                Me.Add(newobject)
                centerpointslist.Add(newpoint, newobject)
            End If
            If Not centerpointslist.ContainsKey(work.PCFPointEnd) Then
                Dim newobject = New PCFObject(PCFObjectTypeEnum.Branch)
                Dim newpoint = New PCFPoint("CENTRE-POINT", work.PCFPointEnd.X, work.PCFPointEnd.Y, work.PCFPointEnd.Z, work.PCFPointEnd.NominalDiameter, work.PCFPointEnd.DisplayInfo)
                newpoint.pointCartesian = work.PCFPointEnd.pointCartesian
                newobject.PCFPoints.Add(newpoint)
                Me.Add(newobject)
                centerpointslist.Add(newpoint, newobject)
            End If

        Next

        For Each work In tempPCFList
            Me.Add(work)
        Next

    End Sub

    '** Loop the object' points and turn them into PCF Points added to a PCFObject List.
    Friend Function Split(PCFObj As PCFObject) As List(Of PCFObject)
        ' Two points give one pipe between copies of them, or nothing when they compare equal; one
        ' or no point gives nothing. With more points, each point other than the centre gives a
        ' pipe to the centre, and all copies are named END-POINT. A tee listed as END, END,
        ' CENTRE, BRANCH1 gives pipes from each END to the centre and from the centre to BRANCH1.
        Dim myretour As New List(Of PCFObject)
        If PCFObj.PCFPoints.Count = 2 Then
            If PCFObj.PCFPoints(0).CompareTo(PCFObj.PCFPoints(1)) <> 0 Then
                Dim pipeObject = New PCFObject(PCFObjectTypeEnum.Pipe)
                Dim pStart = PCFObj.PCFPoints(0).Copy("END-POINT")
                pipeObject.PCFPoints.Add(pStart)
                Dim pEnd = PCFObj.PCFPoints(1).Copy("END-POINT")
                pipeObject.PCFPoints.Add(pEnd)
                myretour.Add(pipeObject)
            End If
        ElseIf PCFObj.PCFPoints.Count > 2 Then
            Dim pCenter As PCFPoint = PCFObj.PCFPointCenter
            Dim goingin As Boolean = False
            For Each work In PCFObj.PCFPoints
                ' goingin turns on at the point named CENTRE-POINT and stays on for every later
                ' point, which flips those pipes to run outward from the centre.
                If work.PointName = "CENTRE-POINT" Then
                    goingin = True
                End If
                If work.CompareTo(pCenter) <> 0 Then
                    Dim newObject = New PCFObject(PCFObjectTypeEnum.Pipe)
                    Dim pointend = work.Copy("END-POINT")
                    Dim pointcenter = pCenter.Copy("END-POINT")
                    If goingin Then
                        newObject.PCFPoints.Add(pointcenter)
                        newObject.PCFPoints.Add(pointend)
                    Else
                        newObject.PCFPoints.Add(pointend)
                        newObject.PCFPoints.Add(pointcenter)
                    End If
                    myretour.Add(newObject)

                End If
            Next
        End If
        Return myretour
    End Function

    ''' <summary>
    ''' Projects every point through MakeCartesianPoint into pointCartesian, replacing earlier
    ''' values; BoundsCalculate2D and Make2DPipeLengths read the result.
    ''' </summary>
    Friend Sub MakeCartesianPoints()
        For Each work As PCFObject In Me
            For Each point As PCFPoint In work.PCFPoints
                point.pointCartesian = MakeCartesianPoint(point)
            Next
        Next
    End Sub
    ''' <summary>
    ''' Adds Origin to the projected X and Y of every point.
    ''' </summary>
    Friend Sub ChangeOriginAndStretch(Origin As PointF, StretchX As Single, StretchY As Single)

        For Each work As PCFObject In Me
            For Each point As PCFPoint In work.PCFPoints
                'Move Point to Sandbox
                point.pointCartesian = New PointF(point.pointCartesian.X + Origin.X, point.pointCartesian.Y + Origin.Y)

            Next
        Next
    End Sub

    ''' <summary>
    ''' Isometric projection of raw coordinates. For CNF files, X and Z form the ground plane and Y
    ''' is height: (5, 0, 0) maps to (10/√5, 5/√5) ≈ (4.47, 2.24), rounded to (4, 2). Other files
    ''' use X and Y as the ground plane and Z as height, with the plane term of screen Y negated:
    ''' (3, 1, 2) gives about (1.79, −3.79), rounded to (2, −4).
    ''' </summary>
    Friend Function MakeCartesianPoint(Point As PCFPoint) As Point
        'http://everything2.com/title/Isometric+view+from+orthogonal+views
        'Won't work for Up, Elevation Scale = 1 / 2
        'Uses Raw Values
        'Uses X,Y,Z depending on the orientation of the pipeline

        Dim myReturn As New Point(0, 0)

        ' If CInt overflows, the point is returned as filled so far, with 0 for any coordinate not
        ' yet set.
        Try
            If FileType = TransferPipeLayout.FormUsageEnum.FormUsageENumCNF Then
                myReturn.X = CInt((Point.X - Point.Z) * 2 / Sqrt(5))
                myReturn.Y = CInt((Point.X + Point.Z) * 1 / Sqrt(5) - Point.Y)
            Else
                myReturn.X = CInt(-(Point.Y - Point.X) * 2 / Sqrt(5))
                myReturn.Y = CInt(-(Point.Y + Point.X) * 1 / Sqrt(5) - Point.Z)
            End If


        Catch ex As Exception
            Return myReturn
        End Try

        Return myReturn

    End Function


End Class
