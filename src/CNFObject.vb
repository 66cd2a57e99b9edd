' Reads a text file split into sections that open with "#$" header lines, and turns its CONTROL
' counts and ELEMENTS rows into a list of pipe objects with drawable coordinates. The constructor
' cuts the file into sections with ProcessSection and builds one pipe per element row. It then
' links pipes whose start node equals another pipe's end node, and walks each chain from its head
' in Setpoints to turn per-element deltas into running positions. MakeCartesianPoints reads MaxX
' and MaxY, so one of the bounds methods must run before it. BoundsCalculate2DPoints works on the
' projected points, so it must follow MakeCartesianPoints.
Imports System.IO
''' <summary>
''' Holds one vertex. X, Y and Z are the raw coordinates, which Setpoints rewrites. MovedX, MovedY
''' and MovedZ are filled by BoundsCalculate3DPoints. pointCartesian is set by MakeCartesianPoints
''' and then shifted and scaled in place by BoundsCalculate2DPoints.
''' </summary>
Class CNFPoint
    Friend Property PointName As String
    Friend Property X As Single
    Friend Property Y As Single
    Friend Property Z As Single
    Friend Property MovedX As Single
    Friend Property MovedY As Single
    Friend Property MovedZ As Single
    Friend Property pointCartesian As PointF
    Public Sub New(ByVal sPointName As String, ByVal xVal As Single, ByVal yVal As Single, ByVal zVal As Single)
        PointName = sPointName
        X = xVal
        Y = yVal
        Z = zVal
    End Sub
End Class
Class CNFProperty
    Friend Name As String
    Friend Value As String
    Public Sub New(ByVal sName As String, ByVal sValue As String)
        Name = sName
        Value = sValue
    End Sub
End Class
''' <summary>
''' The collection itself is the list of pipe objects the constructor builds; the counts and bounds
''' below are stored alongside it.
''' </summary>
Class CNFObjects
    Inherits List(Of CNFObject)
    ''' <summary>
    ''' Headers are matched with StartsWith, so any line that begins with this text opens the
    ''' section, whatever follows it.
    ''' </summary>
    Const HeaderControl = "#$ CONTROL"
    Const HeaderELEMENTS = "#$ ELEMENTS"
    Const HeaderAUX_DATA = "#$ AUX_DATA"
    Const HeaderBEND = "#$ BEND"
    Const HeaderRIGID = "#$ RIGID"
    Const HeaderEXPJT = "#$ EXPJT"
    Const HeaderRESTRANT = "#$ RESTRANT"
    Const HeaderDISPLMNT = "#$ DISPLMNT"
    Const HeaderFORCMNT = "#$ FORCMNT"
    Const HeaderUNIFORM = "#$ UNIFORM"
    Const HeaderWIND = "#$ WIND"
    Const HeaderOFFSETS = "#$ OFFSETS"
    Const HeaderALLOWBLS = "#$ ALLOWBLS"
    Const HeaderSIFTEES = "#$ SIF&TEES"
    Const HeaderREDUCERS = "#$ REDUCERS"
    Const HeaderFLANGES = "#$ FLANGES"
    Const HeaderEQUIPMNT = "#$ EQUIPMNT"
    Const HeaderMISCEL_1 = "#$ MISCEL_1"
    Const HeaderUNITS = "#$ UNITS"
    'A list of string for each line in the __TIFF.cnf file
    Friend Property NumElementPipes As Integer
    Friend Property NumNozzles As Integer
    Friend Property NumHangers As Integer
    Friend Property NumNodes As Integer
    Friend Property NumReducers As Integer
    Friend Property NumFlanges As Integer
    Friend Property NumBends As Integer
    Friend Property NumRigids As Integer
    Friend Property NumExpJoints As Integer
    Friend Property NumRestraints As Integer
    Friend Property NumDisplacements As Integer
    Friend Property NumForces As Integer
    Friend Property NumUniformLoads As Integer
    Friend Property NumWindLoads As Integer
    Friend Property NumOffsets As Integer
    Friend Property NumAllowableStresses As Integer
    Friend Property NumIntersections As Integer
    Friend Property IZUP As Integer

    ''' <summary>
    ''' Holds every line of the file for ProcessSection, which scans it from the top on each call to
    ''' find a section.
    ''' </summary>
    Private lines As List(Of String) = New List(Of String)
    Public Sub New(ByVal CNFPath As String)
        lines.AddRange(File.ReadAllLines(CNFPath))
        ' read the file
        Dim resultCollection = ProcessSection(HeaderControl, 1, lines)
        ' With one element, every line of the CONTROL section is joined into a single token list,
        ' so the eighteen counts are read by position across lines. The string tokens are
        ' converted to Integer implicitly, and a missing section leaves an empty list, so index 0
        ' throws.
        NumElementPipes = resultCollection(0)(0)
        NumNozzles = resultCollection(0)(1)
        NumHangers = resultCollection(0)(2)
        NumNodes = resultCollection(0)(3)
        NumReducers = resultCollection(0)(4)
        NumFlanges = resultCollection(0)(5)
        NumBends = resultCollection(0)(6)
        NumRigids = resultCollection(0)(7)
        NumExpJoints = resultCollection(0)(8)
        NumRestraints = resultCollection(0)(9)
        NumDisplacements = resultCollection(0)(10)
        NumForces = resultCollection(0)(11)
        NumUniformLoads = resultCollection(0)(12)
        NumWindLoads = resultCollection(0)(13)
        NumOffsets = resultCollection(0)(14)
        NumAllowableStresses = resultCollection(0)(15)
        NumIntersections = resultCollection(0)(16)
        IZUP = resultCollection(0)(17)

        ' Each element row spans BlockLines.Count \ NumElementPipes lines. Tokens 0 and 1 are the
        ' from and to nodes, and tokens 2 to 4 are the coordinate delta.
        Dim ElementCollection = ProcessSection(HeaderELEMENTS, NumElementPipes, lines)
        'We now have two lists, Each of strings, with rows for each header and the columns in each row
        Dim HashFrom As New Dictionary(Of String, CNFObject)
        For Each singleElement In ElementCollection
            Dim newCNFObject As New CNFObject(CNFObjectTypeEnum.Pipe)
            newCNFObject.CNFObjectIDFrom = singleElement(0)
            newCNFObject.CNFObjectIDTo = singleElement(1)
            ' Token 3 goes into X and token 2 into Y. Both points start with the same delta, which
            ' Setpoints turns into a start and an end position.
            newCNFObject.CNFPoints.Add(New CNFPoint("END-POINT", singleElement(3), singleElement(2), singleElement(4)))
            newCNFObject.CNFPoints.Add(New CNFPoint("END-POINT", singleElement(3), singleElement(2), singleElement(4)))
            Me.Add(newCNFObject)
            ' Only the first element that starts at a given node is kept for linking.
            If Not HashFrom.ContainsKey(newCNFObject.CNFObjectIDFrom) Then
                HashFrom.Add(newCNFObject.CNFObjectIDFrom, newCNFObject)
            End If
        Next
        ' Links each kept element to the one that starts at its end node. Elements whose end node
        ' starts nothing become chain tails, and elements left out of HashFrom get no links at
        ' all.
        For Each obj In HashFrom.Values
            If HashFrom.ContainsKey(obj.CNFObjectIDTo) Then
                Dim nextObj = HashFrom(obj.CNFObjectIDTo)
                ' The second point holds this element's own delta, so its end becomes its start
                ' plus its own delta once Setpoints runs.
                obj.NextCNFObject = nextObj
                nextObj.PrevCNFObject = obj
            End If
        Next
        ' Every element without a predecessor is treated as a chain head. This includes elements
        ' dropped from HashFrom, which are then positioned on their own.
        For Each obj In Me
            If obj.PrevCNFObject Is Nothing Then
                Setpoints(obj)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Walks a chain from its head, carrying each element's end position into the start of the
    ''' next. Point 0 becomes the running position, and point 1 becomes that position plus its
    ''' stored delta. Example: a head holding (5,0,0) in both points keeps point 0 at (5,0,0) and
    ''' moves point 1 to (10,0,0). A next element with delta (0,3,0) then gets point 0 at (10,0,0)
    ''' and point 1 at (10,3,0).
    ''' </summary>
    Sub Setpoints(ByVal obj As CNFObject)
        ' The head starts from its own point 0, copied into a separate object.
        Dim prevPoint = New CNFPoint("", obj.CNFPoints(0).X, obj.CNFPoints(0).Y, obj.CNFPoints(0).Z)
        Dim flipped As Boolean = False
        While obj IsNot Nothing
            obj.CNFPoints(0).X = prevPoint.X
            obj.CNFPoints(0).Y = prevPoint.Y
            obj.CNFPoints(0).Z = prevPoint.Z
            ' An element with a single point only takes the running position and passes it on
            ' unchanged.
            If obj.CNFPoints.Count > 1 Then
                obj.CNFPoints(1).X = obj.CNFPoints(1).X + prevPoint.X
                obj.CNFPoints(1).Y = obj.CNFPoints(1).Y + prevPoint.Y
                obj.CNFPoints(1).Z = obj.CNFPoints(1).Z + prevPoint.Z
                ' The updated end becomes the start position for the next element in the chain.
                prevPoint = New CNFPoint("", obj.CNFPoints(1).X, obj.CNFPoints(1).Y, obj.CNFPoints(1).Z)
            End If
            obj = obj.NextCNFObject
        End While
    End Sub

    Function ProcessSection(ByVal strHeader As String, ByVal NumElements As Integer, ByVal Lines As List(Of String)) As List(Of List(Of String))
        Dim resultCollection As New List(Of List(Of String))
        Dim bStartSection As Boolean
        Dim BlockLines As New List(Of String)
        For i As Integer = 0 To Lines.Count - 1
            ' This check comes before the header test, so the header line itself, which also
            ' starts with "#", does not end the section.
            If bStartSection Then
                If Lines(i).StartsWith("#") Then
                    Exit For
                Else
                    BlockLines.Add(Lines(i))
                End If
            End If
            If Lines(i).StartsWith(strHeader) Then
                bStartSection = True
            End If
        Next
        Dim nLinesPerElement As Integer = BlockLines.Count \ NumElements
        Dim list0 As List(Of String)
        For j As Integer = 0 To NumElements - 1
            list0 = New List(Of String)
            For ibl As Integer = j * nLinesPerElement To (j * nLinesPerElement) + (BlockLines.Count \ NumElements) - 1
                Dim str = BlockLines(ibl)
                ' Each pass shrinks a run of n spaces to n/2 rounded up, so ten passes collapse
                ' runs of up to 1024 spaces to one; tabs are left as they are. A blank line still
                ' adds one empty token.
                str = str.Replace("  ", " ").Replace("  ", " ").Replace("  ", " ").Replace("  ", " ").Replace("  ", " ").Replace("  ", " ").Replace("  ", " ").Replace("  ", " ").Replace("  ", " ").Replace("  ", " ").Trim
                list0.AddRange(str.Split(" "c))
            Next
            resultCollection.Add(list0)
        Next
        Return resultCollection
    End Function

    Friend Property MaxX As Single
    Friend Property MaxY As Single
    Friend Property MaxZ As Single
    Friend Property MinX As Single
    Friend Property MinY As Single
    Friend Property MinZ As Single

    ''' <summary>
    ''' Works on pointCartesian, so MakeCartesianPoints must run first. It moves the projected
    ''' drawing so its smallest X and Y sit at 64, then scales everything so the shortest pipe
    ''' segment is 20 units long.
    ''' </summary>
    Friend Sub BoundsCalculate2DPoints()
        MaxX = Single.MinValue
        MaxY = Single.MinValue
        MinX = Single.MaxValue
        MinY = Single.MaxValue
        For Each obj In Me
            For Each pt In obj.CNFPoints
                If pt.pointCartesian.X > MaxX Then
                    MaxX = pt.pointCartesian.X
                End If
                If pt.pointCartesian.Y > MaxY Then
                    MaxY = pt.pointCartesian.Y
                End If

                If pt.pointCartesian.X < MinX Then
                    MinX = pt.pointCartesian.X
                End If
                If pt.pointCartesian.Y < MinY Then
                    MinY = pt.pointCartesian.Y
                End If
            Next
        Next

        ' MaxX, MinX, MaxY and MinY keep the projected bounds from before the shift and scale;
        ' they are not updated afterwards.
        Dim XAdd As Single = 64 - MinX
        Dim YAdd As Single = 64 - MinY

        For Each obj In Me
            For Each pt In obj.CNFPoints
                pt.pointCartesian = New PointF(pt.pointCartesian.X + XAdd, pt.pointCartesian.Y + YAdd)
            Next
        Next

        Dim segmentLength As Single
        Dim smallestLength As Single = Single.MaxValue
        Dim scale As Single
        For Each obj In Me
            If obj.CNFObjectType = CNFObjectTypeEnum.Pipe _
                And obj.CNFPoints.Count > 1 Then
                segmentLength = Distance(obj.CNFPoints(0).pointCartesian, obj.CNFPoints(1).pointCartesian)
                If segmentLength < smallestLength Then
                    smallestLength = segmentLength
                End If
            End If
        Next
        ' The shortest length is floored at 1% of the drawing width. Example: a shortest segment
        ' of 5 and a width of 1000 give a floor of 10, so scale is 2, and the 64 margin doubles
        ' too because scaling follows the shift. With no pipe of two or more points,
        ' smallestLength stays at Single.MaxValue and the floor replaces it.
        If smallestLength < (MaxX - MinX) * 0.01 Then
            smallestLength = (MaxX - MinX) * 0.01
        End If
        scale = 20 / smallestLength

        For Each obj In Me
            For Each pt In obj.CNFPoints
                pt.pointCartesian = New PointF(pt.pointCartesian.X * scale, pt.pointCartesian.Y * scale)
            Next
        Next


    End Sub
    ''' <summary>
    ''' Finds the raw X, Y and Z bounds over every point. It stores a shifted copy of each point
    ''' whose minimum on each axis sits at 64, leaving X, Y and Z unchanged. The Max values it sets
    ''' are the ones MakeCartesianPoint reads.
    ''' </summary>
    Friend Sub BoundsCalculate3DPoints()
        MaxX = Single.MinValue
        MaxY = Single.MinValue
        MaxZ = Single.MinValue
        MinX = Single.MaxValue
        MinY = Single.MaxValue
        MinZ = Single.MaxValue

        Dim smallestLength As Single = Single.MaxValue
        ' Set MaxX, MaxY, Minx, MinY
        For Each obj In Me
            For Each pt In obj.CNFPoints
                If pt.X > MaxX Then
                    MaxX = pt.X
                End If
                If pt.Y > MaxY Then
                    MaxY = pt.Y
                End If
                If pt.Z > MaxZ Then
                    MaxZ = pt.Z
                End If
                If pt.X < MinX Then
                    MinX = pt.X
                End If
                If pt.Y < MinY Then
                    MinY = pt.Y
                End If
                If pt.Z < MinZ Then
                    MinZ = pt.Z
                End If

            Next
        Next


        Dim XAdd As Single = 64 - MinX
        Dim YAdd As Single = 64 - MinY
        Dim ZAdd As Single = 64 - MinZ


        ' Set Moved_X, Moved_Y to upper left
        For Each obj In Me
            For Each pt In obj.CNFPoints
                pt.MovedX = pt.X + XAdd
                pt.MovedY = pt.Y + YAdd
                pt.MovedZ = pt.Z + ZAdd
            Next
        Next

    End Sub
    ''' <summary>
    ''' Plain Euclidean distance in the 2D plane.
    ''' </summary>
    Friend Shared Function Distance(ByVal p1 As PointF, ByVal p2 As PointF) As Single
        Distance = CSng(Math.Sqrt((p2.X - p1.X) * (p2.X - p1.X) + (p2.Y - p1.Y) * (p2.Y - p1.Y)))

    End Function
    ''' <summary>
    ''' The point halfway between the two, coordinate by coordinate.
    ''' </summary>
    Friend Shared Function MidPoint(ByVal p1 As PointF, ByVal p2 As PointF) As PointF
        Return New PointF((p1.X + p2.X) / 2, (p1.Y + p2.Y) / 2)

    End Function
    Friend Sub MakeExtraPipes()


    End Sub

    ''' <summary>
    ''' Breaks an object with two to four points into two-point pipe copies. Two points give one
    ''' pipe, three give 0-1 and 1-2, and four give 0-1, 1-2 and 1-3, so the fourth point branches
    ''' from point 1. Any other count returns an empty list. The new pipes carry no node IDs or
    ''' links, and the collection itself is not changed.
    ''' </summary>
    Friend Function Split(ByVal CNFObj As CNFObject) As List(Of CNFObject)
        Dim newCNFObjects As New List(Of CNFObject)
        If CNFObj.CNFPoints.Count = 3 Then
            Dim CNFObj1 = New CNFObject(CNFObjectTypeEnum.Pipe)
            Dim point1 = New CNFPoint("END-POINT", CNFObj.CNFPoints(0).X, CNFObj.CNFPoints(0).Y, CNFObj.CNFPoints(0).Z)
            CNFObj1.CNFPoints.Add(point1)
            Dim point2 = New CNFPoint("END-POINT", CNFObj.CNFPoints(1).X, CNFObj.CNFPoints(1).Y, CNFObj.CNFPoints(1).Z)
            CNFObj1.CNFPoints.Add(point2)
            newCNFObjects.Add(CNFObj1)
            Dim CNFObj2 = New CNFObject(CNFObjectTypeEnum.Pipe)
            Dim point3 = New CNFPoint("END-POINT", CNFObj.CNFPoints(1).X, CNFObj.CNFPoints(1).Y, CNFObj.CNFPoints(1).Z)
            CNFObj2.CNFPoints.Add(point3)
            Dim point4 = New CNFPoint("END-POINT", CNFObj.CNFPoints(2).X, CNFObj.CNFPoints(2).Y, CNFObj.CNFPoints(2).Z)
            CNFObj2.CNFPoints.Add(point4)
            newCNFObjects.Add(CNFObj2)
        ElseIf CNFObj.CNFPoints.Count = 2 Then
            Dim CNFObj1 = New CNFObject(CNFObjectTypeEnum.Pipe)
            Dim point1 = New CNFPoint("END-POINT", CNFObj.CNFPoints(0).X, CNFObj.CNFPoints(0).Y, CNFObj.CNFPoints(0).Z)
            CNFObj1.CNFPoints.Add(point1)
            Dim point2 = New CNFPoint("END-POINT", CNFObj.CNFPoints(1).X, CNFObj.CNFPoints(1).Y, CNFObj.CNFPoints(1).Z)
            CNFObj1.CNFPoints.Add(point2)
            newCNFObjects.Add(CNFObj1)
        ElseIf CNFObj.CNFPoints.Count = 4 Then
            Dim CNFObj1 = New CNFObject(CNFObjectTypeEnum.Pipe)
            Dim point1 = New CNFPoint("END-POINT", CNFObj.CNFPoints(0).X, CNFObj.CNFPoints(0).Y, CNFObj.CNFPoints(0).Z)
            CNFObj1.CNFPoints.Add(point1)
            Dim point2 = New CNFPoint("END-POINT", CNFObj.CNFPoints(1).X, CNFObj.CNFPoints(1).Y, CNFObj.CNFPoints(1).Z)
            CNFObj1.CNFPoints.Add(point2)
            newCNFObjects.Add(CNFObj1)
            Dim CNFObj2 = New CNFObject(CNFObjectTypeEnum.Pipe)
            Dim point3 = New CNFPoint("END-POINT", CNFObj.CNFPoints(1).X, CNFObj.CNFPoints(1).Y, CNFObj.CNFPoints(1).Z)
            CNFObj2.CNFPoints.Add(point3)
            Dim point4 = New CNFPoint("END-POINT", CNFObj.CNFPoints(2).X, CNFObj.CNFPoints(2).Y, CNFObj.CNFPoints(2).Z)
            CNFObj2.CNFPoints.Add(point4)
            newCNFObjects.Add(CNFObj2)
            Dim CNFObj3 = New CNFObject(CNFObjectTypeEnum.Pipe)
            Dim point5 = New CNFPoint("END-POINT", CNFObj.CNFPoints(1).X, CNFObj.CNFPoints(1).Y, CNFObj.CNFPoints(1).Z)
            CNFObj3.CNFPoints.Add(point5)
            Dim point6 = New CNFPoint("END-POINT", CNFObj.CNFPoints(3).X, CNFObj.CNFPoints(3).Y, CNFObj.CNFPoints(3).Z)
            CNFObj3.CNFPoints.Add(point6)
            newCNFObjects.Add(CNFObj3)
        End If
        Return newCNFObjects
    End Function

    ''' <summary>
    ''' Projects every point to 2D in place, so MaxX and MaxY must already be set.
    ''' </summary>
    Friend Sub MakeCartesianPoints()
        For Each obj In Me
            For Each pt In obj.CNFPoints
                pt.pointCartesian = MakeCartesianPoint(pt)
            Next
        Next
    End Sub

    ''' <summary>
    ''' An oblique projection in which X grows with X minus Y, and Y shrinks as X plus Y and Z grow,
    ''' offset by the current MaxX, MaxY and 128. Example: MaxX = MaxY = 10 and a point (4, 2, 1)
    ''' give X = 10 + 1 + 128 = 139 and Y = 10 - 3 - 1 + 128 = 134.
    ''' </summary>
    Friend Function MakeCartesianPoint(ByVal Point As CNFPoint) As PointF
        Return New PointF(0, 0) With {.X = MaxX - (Point.Y - Point.X) / 2 + 128,
                                      .Y = MaxY - ((Point.Y + Point.X) / 2) - Point.Z + 128}
    End Function


End Class
