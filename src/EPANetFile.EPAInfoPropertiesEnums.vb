' Holds a parsed network's elements in arrays of element objects, plus time and option settings
' and a scaling factor. Read-only properties hand out the stored arrays and objects themselves,
' and four scans over the coordinate array give the drawing's bounding box. The enums name
' junction kinds, valve kinds and pipe states as fixed integer codes.
Partial Class EPANetFile


    Partial Class EPA_Info

        ''' <summary>
        ''' Each array is declared with one slot at index 0, so it has length 1 until it is resized.
        ''' </summary>
        Friend allJcts(0) As EPA_CommonJct
        Private jcts(0) As EPA_Jct
        Private pipes(0) As EPA_Pipe
        Private coord(0) As EPA_Coordinate
        Private pumps(0) As EPA_Pump
        Private reservoirs(0) As EPA_Reservoir
        Private tanks(0) As EPA_Tank
        Private valves(0) As EPA_Valve
        Private emitters(0) As EPA_Emitter
        Private curves(0) As EPA_Curve
        Private vertices(0) As EPA_Vertex

        Private labels(0) As EPA_Label

        Friend timeInfo As New EPA_TimeInfo
        Friend options As New EPA_Options

        ''' <summary>
        ''' Defaults to 1, so values multiplied by it stay unchanged unless a caller sets it.
        ''' </summary>
        Public ScalingFactor As Single = 1


        Friend ReadOnly Property GetValves As EPA_Valve()
            Get
                ' Arrays are reference types, so callers receive the stored array itself, and
                ' writing into its elements changes this object's data; the other getters behave
                ' the same way.
                GetValves = valves
            End Get
        End Property

        Friend ReadOnly Property GetEmitters As EPA_Emitter()
            Get
                GetEmitters = emitters
            End Get
        End Property

        Friend ReadOnly Property GetCurves As EPA_Curve()
            Get
                GetCurves = curves
            End Get
        End Property


        Public ReadOnly Property GetVertices As EPA_Vertex()
            Get
                GetVertices = vertices
            End Get
        End Property

        Friend ReadOnly Property GetLabels As EPA_Label()
            Get
                GetLabels = labels
            End Get
        End Property

        Friend ReadOnly Property GetTimes As EPA_TimeInfo
            Get
                GetTimes = timeInfo
            End Get
        End Property

        Friend ReadOnly Property GetOptions As EPA_Options
            Get
                GetOptions = options
            End Get
        End Property

        Friend ReadOnly Property GetMinY As Double
            Get
                ' The scan is seeded from index 1, so coord needs at least two slots with a
                ' non-Nothing entry at index 1, or this line throws. Entries that are Nothing are
                ' skipped, index 0 included. For Y values 5, 2 and 9 at indexes 1 to 3, this
                ' returns 2 and GetMaxY returns 9.
                Dim minY As Double = coord(1).Y
                For Each c As EPA_Coordinate In coord
                    If c IsNot Nothing AndAlso c.Y < minY Then
                        minY = c.Y
                    End If
                Next
                GetMinY = minY
            End Get
        End Property

        Friend ReadOnly Property GetMaxY As Double
            Get
                Dim maxY As Double = coord(1).Y
                For Each c As EPA_Coordinate In coord
                    If c IsNot Nothing AndAlso c.Y > maxY Then
                        maxY = c.Y
                    End If
                Next
                GetMaxY = maxY
            End Get
        End Property

        Friend ReadOnly Property GetMinX As Double
            Get
                Dim minX As Double = coord(1).X
                For Each c As EPA_Coordinate In coord
                    If c IsNot Nothing AndAlso c.X < minX Then
                        minX = c.X
                    End If
                Next
                GetMinX = minX
            End Get
        End Property

        Friend ReadOnly Property GetMaxX As Double
            Get
                Dim maxX As Double = coord(1).X
                For Each c As EPA_Coordinate In coord
                    If c IsNot Nothing AndAlso c.X > maxX Then
                        maxX = c.X
                    End If
                Next
                GetMaxX = maxX
            End Get
        End Property

    End Class

    ''' <summary>
    ''' The explicit values keep each name tied to a fixed integer from 0 upward.
    ''' </summary>
    Friend Enum EPA_JunctionTypes
        Jct = 0
        Pump = 1
        Reservoir = 2
        Tank = 3
        Valve = 4
        Emitter = 5
    End Enum

    Friend Enum EPA_ValveTypes
        PRV = 0 ' Pressure Regulating Valve
        PSV = 1 ' Pressure Sustaining Valve
        PBV = 2 ' Pressure Breaking Valve
        FCV = 3 ' Flow Control Valve
        TCV = 4 ' Throttle Control Valve
        GPV = 5 ' General Purpose Valve
        CV = 6  ' Check Valve
    End Enum

    ''' <summary>
    ''' Same as OPEN and CLOSED, CV is an explicit code, 2.
    ''' </summary>
    Friend Enum EPA_PipeStatus
        OPEN = 0
        CLOSED = 1
        CV = 2 ' Check Valve
    End Enum

End Class
