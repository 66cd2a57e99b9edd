' Holds one network's parsed elements in the nested EPA_Info class as per-type arrays, and reports
' the bounding extents of its node coordinates. The four extent properties each scan the coord
' array on their own, seeding from element 1 and skipping Nothing entries, so they can be read in
' any order once coordinates are loaded. Three enums give fixed integer codes for node kinds,
' valve kinds and pipe status.
Partial Class TransferEPA
    Inherits System.Windows.Forms.Form

    Partial Friend Class EPA_Info
        ''' <summary>
        ''' Each array starts with a single slot at index 0. The extent properties seed from
        ''' coord(1), so coord needs at least two slots with element 1 set, or reading them throws.
        ''' </summary>
        Private jcts(0) As EPANetFile.EPA_Jct
        Private pipes(0) As EPANetFile.EPA_Pipe
        Private coord(0) As EPANetFile.EPA_Coordinate
        Private pumps(0) As EPANetFile.EPA_Pump
        Private reservoirs(0) As EPANetFile.EPA_Reservoir
        Private tanks(0) As EPANetFile.EPA_Tank
        Private valves(0) As EPANetFile.EPA_Valve
        Private emitters(0) As EPANetFile.EPA_Emitter
        Private curves(0) As EPANetFile.EPA_Curve
        Private vertices(0) As EPANetFile.EPA_Vertex
        Private labels(0) As EPANetFile.EPA_Label
        Friend allJcts(0) As EPANetFile.EPA_CommonJct
        Friend timeInfo As New EPANetFile.EPA_TimeInfo
        Friend options As New EPANetFile.EPA_Options
        Public ScalingFactor As Single = 1
        Friend Property cancel As Boolean = False
        ''' <summary>
        ''' With no As clause, each extent property returns Object, boxing the Double it computes.
        ''' </summary>
        Friend ReadOnly Property GetMinY()
            Get
                ' Seeding from a real entry means the result is always an actual coordinate value.
                ' Example: Y values 4, 1 and 7 at indices 1 to 3 give 1.
                Dim minY As Double = coord(1).Y
                For Each c As EPANetFile.EPA_Coordinate In coord
                    If Not c Is Nothing Then
                        If c.Y < minY Then
                            minY = c.Y
                        End If
                    End If
                Next
                GetMinY = minY
            End Get
        End Property
        Friend ReadOnly Property GetMaxY()
            Get
                Dim maxY As Double = coord(1).Y
                For Each c As EPANetFile.EPA_Coordinate In coord
                    If Not c Is Nothing Then
                        If c.Y > maxY Then
                            maxY = c.Y
                        End If
                    End If
                Next
                GetMaxY = maxY
            End Get
        End Property
        Friend ReadOnly Property GetMinX()
            Get
                Dim minX As Double = coord(1).X
                For Each c As EPANetFile.EPA_Coordinate In coord
                    If Not c Is Nothing Then
                        If c.X < minX Then
                            minX = c.X
                        End If
                    End If
                Next
                GetMinX = minX
            End Get
        End Property
        Friend ReadOnly Property GetMaxX()
            Get
                ' Same scan as GetMinX but keeping the larger value, so X values 5, 2 and 9 give
                ' 9.
                Dim maxX As Double = coord(1).X
                For Each c As EPANetFile.EPA_Coordinate In coord
                    If Not c Is Nothing Then
                        If c.X > maxX Then
                            maxX = c.X
                        End If
                    End If
                Next
                GetMaxX = maxX
            End Get
        End Property
    End Class

    Friend Enum EPA_JunctionTypes
        Jct = 0
        Pump = 1
        Reservoir = 2
        Tank = 3
        Valve = 4
        Emitter = 5
    End Enum

    Friend Enum EPA_ValveTypes
        PRV = 0
        PSV = 1
        PBV = 2
        FCV = 3
        TCV = 4
        GPV = 5
        CV = 6
    End Enum

    ''' <summary>
    ''' CV is 2 here but 6 in EPA_ValveTypes, so values from the two enums are not interchangeable.
    ''' </summary>
    Friend Enum EPA_PipeStatus
        OPEN = 0
        CLOSED = 1
        CV = 2
    End Enum


End Class
