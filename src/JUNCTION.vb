' Supplies loss data for elbows, valves and tees in two forms: coefficient triples K1, Ki and Kd
' keyed by an integer type code, and equivalent lengths read from diameter-indexed tables in
' English or metric units. Each family has a text function that turns a code into a display label,
' a loader that fills a combo box with those labels using the code as the item value, and a values
' routine that returns numbers for the same code, so the three must keep the same code order. The
' equivalent-length routines snap the pipe diameter to the nearest tabulated size and read the
' table entry for that size. They then scale the entry by the diameter ratio to the 4.87 power and
' by PipeLossHW over 120 to the 1.85 power. Option Compare Text makes string comparisons in the
' module case-insensitive.
Option Compare Text

Partial Friend Module JUNCTION
    ''' <summary>
    ''' Tabulated pipe diameters in inches, ascending, shared by every equivalent-length table as
    ''' its column index; slot 0 holds -999 and is never selected because the nearest-size search
    ''' only yields indexes 1 to 15.
    ''' </summary>
    Private EquivLengthDiameters() As Single = {-999, _
                                               0.622, 0.824, 1.049, 1.38, 1.61, 2.067, 2.469, 3.068, 3.548, 4.026, 5.047, 6.065, 7.981, 10.02, 11.938}
    ''' <summary>
    ''' English equivalent lengths for valves, one row per code of EquivLengthLossTypeText_Valves (0
    ''' butterfly, 1 gate, 2 swing check) and one column per index of EquivLengthDiameters; column 0
    ''' mirrors the -999 slot, and -1 cells are passed through unscaled by
    ''' EquivLengthLossTypeValues_Valves. For example, a gate valve at index 10 (4.026 in.) reads 2.
    ''' </summary>
    Private EquivLengthEnglishValues_Valves(,) As Single = {{-999, -1, -1, -1, -1, -1, 6, 7, 10, -1, 12, 9, 10, 12, 19, 21}, _
                                                           {-999, -1, -1, -1, -1, -1, 1, 1, 1, 1, 2, 2, 3, 4, 5, 6}, _
                                                           {-999, -1, -1, 5, 7, 9, 11, 14, 16, 19, 22, 27, 32, 45, 55, 65}}
    ''' <summary>
    ''' Metric counterpart with the same layout; each entry is the English entry times about 0.3048
    ''' rounded to one decimal, e.g. 19 becomes 5.8, and the -1 cells sit in the same positions.
    ''' </summary>
    Private EquivLengthMetricValues_Valves(,) As Single = {{-999, -1, -1, -1, -1, -1, 1.8, 2.1, 3, -1, 3.7, 2.7, 3, 3.7, 5.8, 6.4}, _
                                                           {-999, -1, -1, -1, -1, -1, 0.3, 0.3, 0.3, 0.3, 0.6, 0.6, 0.9, 1.2, 1.5, 1.8}, _
                                                           {-999, -1, -1, 1.5, 2.1, 2.7, 3.4, 4.3, 4.9, 5.8, 6.7, 8.2, 9.8, 13.7, 16.8, 20}}
    ''' <summary>
    ''' English elbow lengths; rows follow EquivLengthLossTypeText_Elbows (0 for 45 deg., 1 for 90
    ''' deg. standard, 2 for 90 deg. long-turn), columns follow EquivLengthDiameters, and only row 0
    ''' at index 1 holds -1.
    ''' </summary>
    Private EquivLengthEnglishValues_Elbows(,) As Single = {{-999, -1, 1, 1, 1, 2, 2, 3, 3, 3, 4, 5, 7, 9, 11, 13}, _
                                                            {-999, 1, 2, 2, 3, 4, 5, 6, 7, 8, 10, 12, 14, 18, 22, 27}, _
                                                            {-999, 0.5, 1, 2, 2, 2, 3, 4, 5, 5, 6, 8, 9, 13, 16, 18}}
    ''' <summary>
    ''' Metric elbow lengths in the same cells as the English table, converted the same way as the
    ''' valve tables.
    ''' </summary>
    Private EquivLengthMetricValues_Elbows(,) As Single = {{-999, -1, 0.3, 0.3, 0.3, 0.6, 0.6, 0.9, 0.9, 0.9, 1.2, 1.5, 2.1, 2.7, 3.4, 4}, _
                                                           {-999, 0.3, 0.6, 0.6, 0.9, 1.2, 1.5, 1.8, 2.1, 2.4, 3, 3.7, 4.3, 5.5, 6.7, 8.2}, _
                                                           {-999, 0.2, 0.3, 0.6, 0.6, 0.6, 0.9, 1.2, 1.5, 1.5, 1.8, 2.4, 2.7, 4, 4.9, 5.5}}
    ''' <summary>
    ''' Tee lengths have a single row, so the only usable type code is 0, matching the single label
    ''' in EquivLengthLossTypeText_Tees.
    ''' </summary>
    Private EquivLengthEnglishValues_Tees(,) As Single = {{-999, 3, 4, 5, 6, 8, 10, 12, 15, 17, 20, 25, 30, 35, 50, 60}}
    ''' <summary>
    ''' Metric tee row; the English 60 at index 15 becomes 18.3 here.
    ''' </summary>
    Private EquivLengthMetricValues_Tees(,) As Single = {{-999, 0.9, 1.2, 1.5, 1.8, 2.4, 3, 3.7, 4.6, 5.2, 6.1, 7.6, 9.1, 10.7, 15.2, 18.3}}

    ''' <summary>
    ''' Maps an elbow code 0 to 16 to its label; ForFittingsLosses True returns the shorter form
    ''' without the leading bend angle, while the default False keeps it, so codes 0 to 8 read as 90
    ''' deg., 9 to 12 as 45 deg. and 13 to 15 as 180 deg.
    ''' </summary>
    Friend Function Darby3KLossTypeText_Elbows(ByRef Darby3KLossType As Integer, _
                                                Optional ByRef ForFittingsLosses As Boolean = False) As String
        ' Any code outside 0 to 16 falls through both Select blocks and returns this empty string.
        Darby3KLossTypeText_Elbows = ""
        If ForFittingsLosses = True Then
            Select Case Darby3KLossType
                Case 0
                    Darby3KLossTypeText_Elbows = "Threaded, standard (r/D=1)"
                Case 1
                    Darby3KLossTypeText_Elbows = "Threaded, long radius (r/D=1.5)"
                Case 2
                    Darby3KLossTypeText_Elbows = "Flanged, welded, bends (r/D=1)"
                Case 3
                    Darby3KLossTypeText_Elbows = "Flanged, welded, bends (r/D=2)"
                Case 4
                    Darby3KLossTypeText_Elbows = "Flanged, welded, bends (r/D=4)"
                Case 5
                    Darby3KLossTypeText_Elbows = "Flanged, welded, bends (r/D=6)"
                Case 6
                    Darby3KLossTypeText_Elbows = "Mitered, 1 weld (90 deg)"
                Case 7
                    Darby3KLossTypeText_Elbows = "Mitered, 2 welds (45 deg)"
                Case 8
                    Darby3KLossTypeText_Elbows = "Mitered, 3 welds (30 deg)"
                Case 9
                    Darby3KLossTypeText_Elbows = "Threaded standard (r/D=1)"
                Case 10
                    Darby3KLossTypeText_Elbows = "Long radius (r/D=1.5)"
                Case 11
                    Darby3KLossTypeText_Elbows = "Mitered, 1 weld (45 deg.)"
                Case 12
                    Darby3KLossTypeText_Elbows = "Mitered, 2 welds (22.5 deg.)"
                Case 13
                    Darby3KLossTypeText_Elbows = "Threaded, close return bend (r/D=1)"
                Case 14
                    Darby3KLossTypeText_Elbows = "Flanged (r/D=1)"
                Case 15
                    Darby3KLossTypeText_Elbows = "All (r/D=1.5)"
                Case 16
                    Darby3KLossTypeText_Elbows = "-- User Defined --"
            End Select
        Else
            Select Case Darby3KLossType
                Case 0
                    Darby3KLossTypeText_Elbows = "90 deg., Threaded, standard (r/D=1)"
                Case 1
                    Darby3KLossTypeText_Elbows = "90 deg., Threaded, long radius (r/D=1.5)"
                Case 2
                    Darby3KLossTypeText_Elbows = "90 deg., Flanged, welded, bends (r/D=1)"
                Case 3
                    Darby3KLossTypeText_Elbows = "90 deg., Flanged, welded, bends (r/D=2)"
                Case 4
                    Darby3KLossTypeText_Elbows = "90 deg., Flanged, welded, bends (r/D=4)"
                Case 5
                    Darby3KLossTypeText_Elbows = "90 deg., Flanged, welded, bends (r/D=6)"
                Case 6
                    Darby3KLossTypeText_Elbows = "90 deg., Mitered, 1 weld (90 deg)"
                Case 7
                    Darby3KLossTypeText_Elbows = "90 deg., Mitered, 2 welds (45 deg)"
                Case 8
                    Darby3KLossTypeText_Elbows = "90 deg., Mitered, 3 welds (30 deg)"
                Case 9
                    Darby3KLossTypeText_Elbows = "45 deg., Threaded standard (r/D=1)"
                Case 10
                    Darby3KLossTypeText_Elbows = "45 deg., Long radius (r/D=1.5)"
                Case 11
                    Darby3KLossTypeText_Elbows = "45 deg., Mitered, 1 weld (45 deg.)"
                Case 12
                    Darby3KLossTypeText_Elbows = "45 deg., Mitered, 2 welds (22.5 deg.)"
                Case 13
                    Darby3KLossTypeText_Elbows = "180 deg., Threaded, close return bend (r/D=1)"
                Case 14
                    Darby3KLossTypeText_Elbows = "180 deg., Flanged (r/D=1)"
                Case 15
                    Darby3KLossTypeText_Elbows = "180 deg., All (r/D=1.5)"
                Case 16
                    Darby3KLossTypeText_Elbows = "-- User Defined --"
            End Select
        End If
    End Function
    ''' <summary>
    ''' Fills the combo with all 17 elbow labels between BindStart and BindEnd, storing each code as
    ''' the item value so a selection maps back to the keys of Darby3KLossTypeValues_Elbows; the
    ''' labels use the long form because ForFittingsLosses is left at False.
    ''' </summary>
    Friend Function LoadDarby3KLossTypeText_Elbows(ByRef Darby3KCombo As AFTComboBox) As Boolean
        With Darby3KCombo
            .BindStart()
            ' The upper bound 16 must track the last case in Darby3KLossTypeText_Elbows; a larger
            ' bound would add blank labels.
            For Darby3KLossType As Integer = 0 To 16
                .AFTListAdd(Darby3KLossTypeText_Elbows(Darby3KLossType), Darby3KLossType)
            Next
            .BindEnd()

        End With
    End Function
    ''' <summary>
    ''' Writes the three coefficients for an elbow code into the ByRef outputs, using the same code
    ''' numbering as the label function; for example code 1 yields K1 800, Ki 0.071, Kd 4.2.
    ''' </summary>
    Friend Sub Darby3KLossTypeValues_Elbows(ByRef Darby3KLossType As Integer, ByRef K1 As Single, ByRef Ki As Single, ByRef Kd As Single)
        Select Case Darby3KLossType
            Case 0
                K1 = 800.0#
                Ki = 0.14
                Kd = 4.0#
            Case 1
                K1 = 800.0#
                Ki = 0.071
                Kd = 4.2
            Case 2
                K1 = 800.0#
                Ki = 0.091
                Kd = 4.0#
            Case 3
                K1 = 800.0#
                Ki = 0.056
                Kd = 3.9
            Case 4
                K1 = 800.0#
                Ki = 0.066
                Kd = 3.9
            Case 5
                K1 = 800.0#
                Ki = 0.075
                Kd = 4.2
            Case 6
                K1 = 1000.0#
                Ki = 0.27
                Kd = 4.0#
            Case 7
                K1 = 800.0#
                Ki = 0.068
                Kd = 4.1
            Case 8
                K1 = 800.0#
                Ki = 0.035
                Kd = 4.2
            Case 9
                K1 = 500.0#
                Ki = 0.071
                Kd = 4.2
            Case 10
                K1 = 500.0#
                Ki = 0.052
                Kd = 4.0#
            Case 11
                K1 = 500.0#
                Ki = 0.086
                Kd = 4.0#
            Case 12
                K1 = 500.0#
                Ki = 0.052
                Kd = 4.0#
            Case 13
                K1 = 1000.0#
                Ki = 0.23
                Kd = 4.0#
            Case 14
                K1 = 1000.0#
                Ki = 0.12
                Kd = 4.0#
            Case 15
                K1 = 1000.0#
                Ki = 0.1
                Kd = 4.0#
            ' Code 16, the user-defined entry, gets zeros exactly like an unknown code, so every
            ' output is overwritten with zero rather than left as the caller passed it.
            Case 16
                K1 = 0.0#
                Ki = 0.0#
                Kd = 0.0#
            Case Else
                K1 = 0.0#
                Ki = 0.0#
                Kd = 0.0#
        End Select
    End Sub
    ''' <summary>
    ''' Valve counterpart of the elbow label function for codes 0 to 11, built into a local string
    ''' and returned; ForFittingsLosses True drops the valve kind prefix such as Globe Valve, which
    ''' leaves codes 2, 6 and 7 with identical text.
    ''' </summary>
    Friend Function Darby3KLossTypeText_Valves(ByRef Darby3KLossType As Integer, _
                                               Optional ByRef ForFittingsLosses As Boolean = False) As String
        Dim Darby3KLossTypeString As String = ""
        If ForFittingsLosses = True Then
            Select Case Darby3KLossType
                Case 0
                    Darby3KLossTypeString = "45 deg, full line size, Beta = 1"
                Case 1
                    Darby3KLossTypeString = "90 deg, full line size, Beta = 1"
                Case 2
                    Darby3KLossTypeString = "Standard, Beta = 1"
                Case 3
                    Darby3KLossTypeString = "Branch Flow"
                Case 4
                    Darby3KLossTypeString = "Straight through"
                Case 5
                    Darby3KLossTypeString = "Three-way (flow through)"
                Case 6
                    Darby3KLossTypeString = "Standard, Beta = 1"
                Case 7
                    Darby3KLossTypeString = "Standard, Beta = 1"
                Case 8
                    Darby3KLossTypeString = "Dam-type"
                Case 9
                    Darby3KLossTypeString = "Vmin = 35*[rho*(lbm/ft3)]^(-1/2)"
                Case 10
                    Darby3KLossTypeString = "Vmin = 40*[rho*(lbm/ft3)]^1/2"
                Case 11
                    Darby3KLossTypeString = "-- User Defined --"
            End Select
        Else
            Select Case Darby3KLossType
                Case 0
                    Darby3KLossTypeString = "Angle Valve, 45 deg, full line size, Beta = 1"
                Case 1
                    Darby3KLossTypeString = "Angle Valve, 90 deg, full line size, Beta = 1"
                Case 2
                    Darby3KLossTypeString = "Globe Valve, Standard, Beta = 1"
                Case 3
                    Darby3KLossTypeString = "Plug Valve, Branch Flow"
                Case 4
                    Darby3KLossTypeString = "Plug Valve, Straight through"
                Case 5
                    Darby3KLossTypeString = "Plug Valve, Three-way (flow through)"
                Case 6
                    Darby3KLossTypeString = "Gate Valve, Standard, Beta = 1"
                Case 7
                    Darby3KLossTypeString = "Ball Valve, Standard, Beta = 1"
                Case 8
                    Darby3KLossTypeString = "Diaphragm, Dam-type"
                Case 9
                    Darby3KLossTypeString = "Swing Check, Vmin = 35*[rho*(lbm/ft3)]^(-1/2)"
                Case 10
                    Darby3KLossTypeString = "Lift Check, Vmin = 40*[rho*(lbm/ft3)]^1/2"
                Case 11
                    Darby3KLossTypeString = "-- User Defined --"
            End Select
        End If
        Return Darby3KLossTypeString
    End Function
    ''' <summary>
    ''' Loads the 12 valve labels, codes 0 to 11, in long form; the loop bound must match the last
    ''' case of Darby3KLossTypeText_Valves.
    ''' </summary>
    Friend Function LoadDarby3KLossTypeText_Valves(ByRef Darby3KCombo As AFTComboBox) As Boolean
        With Darby3KCombo
            .BindStart()
            For Darby3KLossType As Integer = 0 To 11
                .AFTListAdd(Darby3KLossTypeText_Valves(Darby3KLossType), Darby3KLossType)
            Next
            .BindEnd()

        End With
    End Function
    ''' <summary>
    ''' Returns K1, Ki and Kd for a valve code keyed like Darby3KLossTypeText_Valves, e.g. code 2
    ''' gives 1500, 1.7 and 3.6; code 11 and any unknown code set all three to zero.
    ''' </summary>
    Friend Sub Darby3KLossTypeValues_Valves(ByRef Darby3KLossType As Integer, ByRef K1 As Single, ByRef Ki As Single, ByRef Kd As Single)
        Select Case Darby3KLossType
            Case 0
                K1 = 950.0#
                Ki = 0.25
                Kd = 4.0#
            Case 1
                K1 = 1000.0#
                Ki = 0.69
                Kd = 4.0#
            Case 2
                K1 = 1500.0#
                Ki = 1.7
                Kd = 3.6
            Case 3
                K1 = 500.0#
                Ki = 0.41
                Kd = 4.0#
            Case 4
                K1 = 300.0#
                Ki = 0.084
                Kd = 3.9
            Case 5
                K1 = 300.0#
                Ki = 0.14
                Kd = 4.0#
            Case 6
                K1 = 300.0#
                Ki = 0.037
                Kd = 3.9
            Case 7
                K1 = 300.0#
                Ki = 0.017
                Kd = 4.0#
            Case 8
                K1 = 1000.0#
                Ki = 0.69
                Kd = 4.9
            Case 9
                K1 = 1500.0#
                Ki = 0.46
                Kd = 4.0#
            Case 10
                K1 = 2000.0#
                Ki = 2.85
                Kd = 3.8
            Case 11
                K1 = 0.0#
                Ki = 0.0#
                Kd = 0.0#
            Case Else
                K1 = 0.0#
                Ki = 0.0#
                Kd = 0.0#
        End Select
    End Sub
    ''' <summary>
    ''' Labels for the valve equivalent-length types; codes 0 to 2 are the rows of the valve tables,
    ''' while 3, the user-defined entry, has no row, so only 0 to 2 index those tables.
    ''' </summary>
    Friend Function EquivLengthLossTypeText_Valves(ByRef EquivLengthLossType As Integer) As String
        EquivLengthLossTypeText_Valves = ""
        Select Case EquivLengthLossType
            Case 0
                EquivLengthLossTypeText_Valves = "Valve, Butterfly"
            Case 1
                EquivLengthLossTypeText_Valves = "Valve, Gate"
            Case 2
                EquivLengthLossTypeText_Valves = "Valve, Swing Check"
            Case 3
                EquivLengthLossTypeText_Valves = "-- User Defined --"
        End Select
    End Function
    ''' <summary>
    ''' Looks up the tabulated valve length at the nearest table diameter, in English or metric per
    ''' EquivLengthType, returns it in EquivLengthTable, and returns in EquivLengthModified that
    ''' entry scaled to the actual diameter and PipeLossHW. PipeDiamInches is ByRef and may be
    ''' overwritten with the snapped table diameter. A negative EquivLengthLossType leaves every
    ''' output untouched.
    ''' </summary>
    Friend Sub EquivLengthLossTypeValues_Valves(ByRef EquivLengthType As GlobalMod.alternateLossMethodEnum, ByRef EquivLengthLossType As GlobalMod.equivLengthLossTypeValveEnum, _
                                                 ByRef PipeDiamInches As Single, ByRef EquivLengthTable As Single, ByRef EquivLengthModified As Single, _
                                                 Optional ByRef PipeLossHW As Single = 120.0#)
        ' NearlyExactDiam records whether the diameter was snapped to a table size, which later
        ' skips the diameter-ratio scaling.
        Dim NearPipeDiamIndex As Integer, NearlyExactDiam As Boolean, DiamIndex As Integer

        NearlyExactDiam = False
        ' MaxDiamIndex bounds the search to the 15 tabulated sizes, but the clamp checks below use
        ' the literal 15 separately, so both must change if a size is added.
        Dim MaxDiamIndex As Integer = 15
        If EquivLengthLossType >= 0 Then

            ' Sizes below the smallest or above the largest table diameter clamp to index 1 or 15
            ' without snapping, so the ratio scaling still applies, e.g. 0.5 in. uses the 0.622
            ' entry times (0.5/0.622)^4.87.
            If PipeDiamInches < EquivLengthDiameters(1) Then
                NearPipeDiamIndex = 1
            ElseIf PipeDiamInches > EquivLengthDiameters(15) Then
                NearPipeDiamIndex = 15
            Else
                ' Finds the bracketing pair and picks the closer end, with a tie going to the
                ' lower index. For 2.0 in., index 6 (2.067) is 0.067 away versus 0.39 from index 5
                ' (1.61), so index 6 is chosen.
                For DiamIndex = 2 To MaxDiamIndex
                    If PipeDiamInches <= EquivLengthDiameters(DiamIndex) And PipeDiamInches >= EquivLengthDiameters(DiamIndex - 1) Then
                        If Math.Abs(EquivLengthDiameters(DiamIndex) - PipeDiamInches) < Math.Abs(PipeDiamInches - EquivLengthDiameters(DiamIndex - 1)) Then
                            ' Snapping is tried only when the upper neighbour is nearer; if
                            ' CommonNumbers.NearRealNumbers accepts the pair with tolerance
                            ' argument 0.99999, the caller's diameter is replaced by the table
                            ' value.
                            If CommonNumbers.NearRealNumbers(PipeDiamInches, EquivLengthDiameters(DiamIndex), 0.99999) Then
                                PipeDiamInches = EquivLengthDiameters(DiamIndex)
                                NearlyExactDiam = True
                            End If
                            NearPipeDiamIndex = DiamIndex
                            Exit For
                        Else
                            NearPipeDiamIndex = DiamIndex - 1
                            Exit For
                        End If
                    End If
                Next DiamIndex
            End If

            ' Picks the unit table; any other EquivLengthType leaves EquivLengthTable as the
            ' caller passed it, and that value then drives the scaling below.
            Select Case EquivLengthType
                Case GlobalMod.alternateLossMethodEnum.alternateLossMethodEquivLength_English
                    EquivLengthTable = EquivLengthEnglishValues_Valves(EquivLengthLossType, NearPipeDiamIndex)
                Case GlobalMod.alternateLossMethodEnum.alternateLossMethodEquivLength_Metric
                    EquivLengthTable = EquivLengthMetricValues_Valves(EquivLengthLossType, NearPipeDiamIndex)
            End Select
            ' A negative table entry, such as the -1 cells, is copied through unchanged so the
            ' caller receives it instead of a scaled length.
            If EquivLengthTable < 0 Then
                EquivLengthModified = EquivLengthTable
            Else
                ' With a snapped diameter only the PipeLossHW factor applies: at the default 120
                ' the entry is returned as is, and at 100 it becomes the entry times
                ' (100/120)^1.85, about 0.714, so 6 becomes about 4.28.
                If NearlyExactDiam Then
                    If PipeLossHW = 120.0# Then
                        EquivLengthModified = EquivLengthTable
                    Else
                        EquivLengthModified = EquivLengthTable * ((PipeLossHW / 120.0#) ^ 1.85)
                    End If
                Else
                    ' Unsnapped diameters scale by the diameter ratio to the 4.87 power: 2.0 in.
                    ' against 2.067 gives about 0.852, so a butterfly entry of 6 becomes about
                    ' 5.11; a PipeLossHW other than 120 multiplies in the same 1.85-power factor.
                    If PipeLossHW = 120.0# Then
                        EquivLengthModified = EquivLengthTable * (PipeDiamInches / EquivLengthDiameters(NearPipeDiamIndex)) ^ 4.87
                    Else
                        EquivLengthModified = EquivLengthTable * ((PipeDiamInches / EquivLengthDiameters(NearPipeDiamIndex)) ^ 4.87) * _
                                                                 ((PipeLossHW / 120.0#) ^ 1.85)
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Loads the four valve equivalent-length labels, codes 0 to 3, with each code as the item
    ''' value.
    ''' </summary>
    Friend Function LoadEquivLengthLossTypeText_Valves(ByRef EquivLengthCombo As AFTComboBox) As Boolean
        With EquivLengthCombo
            .BindStart()
            ' Bound 3 includes the user-defined label, which has no table row.
            For EquivLengthLossType As Integer = 0 To 3
                .AFTListAdd(EquivLengthLossTypeText_Valves(EquivLengthLossType), EquivLengthLossType)
            Next
            .BindEnd()

        End With
    End Function
    ''' <summary>
    ''' Tees have one label, code 0; any other code returns an empty string.
    ''' </summary>
    Friend Function EquivLengthLossTypeText_Tees(ByRef EquivLengthLossType As Integer) As String
        EquivLengthLossTypeText_Tees = ""
        Select Case EquivLengthLossType
            Case 0
                EquivLengthLossTypeText_Tees = "Tee or Cross, (flow turned 90 deg.)"
        End Select
    End Function
    ''' <summary>
    ''' Same nearest-size search, snapping and scaling as EquivLengthLossTypeValues_Valves, but
    ''' reading the single-row tee tables, so EquivLengthLossType must be 0; a 0.5 in. English tee
    ''' yields 3 times (0.5/0.622)^4.87, about 1.04.
    ''' </summary>
    Friend Sub EquivLengthLossTypeValues_Tees(ByRef EquivLengthType As GlobalMod.alternateLossMethodEnum, ByRef EquivLengthLossType As GlobalMod.equivLengthLossTypeElbowEnum, _
                                           ByRef PipeDiamInches As Single, ByRef EquivLengthTable As Single, ByRef EquivLengthModified As Single, _
                                           Optional ByRef PipeLossHW As Single = 120.0#)

        Dim NearPipeDiamIndex As Integer, NearlyExactDiam As Boolean, DiamIndex As Integer

        NearlyExactDiam = False
        Dim MaxDiamIndex As Integer = 15
        If EquivLengthLossType >= 0 Then

            ' Clamping to index 1 or 15 works as in the valve routine, including the unsnapped
            ' ratio scaling for out-of-range sizes.
            If PipeDiamInches < EquivLengthDiameters(1) Then
                NearPipeDiamIndex = 1
            ElseIf PipeDiamInches > EquivLengthDiameters(15) Then
                NearPipeDiamIndex = 15
            Else
                For DiamIndex = 2 To MaxDiamIndex
                    If PipeDiamInches <= EquivLengthDiameters(DiamIndex) And PipeDiamInches >= EquivLengthDiameters(DiamIndex - 1) Then
                        If Math.Abs(EquivLengthDiameters(DiamIndex) - PipeDiamInches) < Math.Abs(PipeDiamInches - EquivLengthDiameters(DiamIndex - 1)) Then
                            If CommonNumbers.NearRealNumbers(PipeDiamInches, EquivLengthDiameters(DiamIndex), 0.99999) Then
                                PipeDiamInches = EquivLengthDiameters(DiamIndex)
                                NearlyExactDiam = True
                            End If
                            NearPipeDiamIndex = DiamIndex
                            Exit For
                        Else
                            NearPipeDiamIndex = DiamIndex - 1
                            Exit For
                        End If
                    End If
                Next DiamIndex
            End If

            Select Case EquivLengthType
                Case GlobalMod.alternateLossMethodEnum.alternateLossMethodEquivLength_English
                    EquivLengthTable = EquivLengthEnglishValues_Tees(EquivLengthLossType, NearPipeDiamIndex)
                Case GlobalMod.alternateLossMethodEnum.alternateLossMethodEquivLength_Metric
                    EquivLengthTable = EquivLengthMetricValues_Tees(EquivLengthLossType, NearPipeDiamIndex)
            End Select
            ' No tee table entry is negative, so this pass-through is reached only when an
            ' unmatched EquivLengthType leaves a negative incoming EquivLengthTable.
            If EquivLengthTable < 0 Then
                EquivLengthModified = EquivLengthTable
            Else
                If NearlyExactDiam Then
                    If PipeLossHW = 120.0# Then
                        EquivLengthModified = EquivLengthTable
                    Else
                        EquivLengthModified = EquivLengthTable * ((PipeLossHW / 120.0#) ^ 1.85)
                    End If
                Else
                    If PipeLossHW = 120.0# Then
                        EquivLengthModified = EquivLengthTable * (PipeDiamInches / EquivLengthDiameters(NearPipeDiamIndex)) ^ 4.87
                    Else
                        EquivLengthModified = EquivLengthTable * ((PipeDiamInches / EquivLengthDiameters(NearPipeDiamIndex)) ^ 4.87) * _
                                                                 ((PipeLossHW / 120.0#) ^ 1.85)
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Elbow equivalent-length labels; codes 0 to 2 match the table rows, and 3, the user-defined
    ''' entry, has no row.
    ''' </summary>
    Friend Function EquivLengthLossTypeText_Elbows(ByRef EquivLengthLossType As Integer) As String
        EquivLengthLossTypeText_Elbows = ""
        Select Case EquivLengthLossType
            Case 0
                EquivLengthLossTypeText_Elbows = "Elbow, 45 deg."
            Case 1
                EquivLengthLossTypeText_Elbows = "Elbow, 90 deg. standard"
            Case 2
                EquivLengthLossTypeText_Elbows = "Elbow, 90 deg. long-turn"
            Case 3
                EquivLengthLossTypeText_Elbows = "-- User Defined --"
        End Select
    End Function
    ''' <summary>
    ''' Elbow version of the same lookup against the three-row elbow tables; only the 45 deg. row at
    ''' the smallest size holds -1, so that is the one table case returned negative and unscaled,
    ''' e.g. 0.5 in. with code 0.
    ''' </summary>
    Friend Sub EquivLengthLossTypeValues_Elbows(ByRef EquivLengthType As GlobalMod.alternateLossMethodEnum, ByRef EquivLengthLossType As GlobalMod.equivLengthLossTypeElbowEnum, _
                                           ByRef PipeDiamInches As Single, ByRef EquivLengthTable As Single, ByRef EquivLengthModified As Single, _
                                           Optional ByRef PipeLossHW As Single = 120.0#)

        Dim NearPipeDiamIndex As Integer, NearlyExactDiam As Boolean, DiamIndex As Integer

        NearlyExactDiam = False
        Dim MaxDiamIndex As Integer = 15
        If EquivLengthLossType >= 0 Then

            If PipeDiamInches < EquivLengthDiameters(1) Then
                NearPipeDiamIndex = 1
            ElseIf PipeDiamInches > EquivLengthDiameters(15) Then
                NearPipeDiamIndex = 15
            Else
                ' For a 10 in. 90 deg. standard elbow, index 14 (10.02) is nearer than index 13
                ' (7.981), so the English entry is 22; if NearRealNumbers does not accept 10
                ' against 10.02, the result is 22 times (10/10.02)^4.87, about 21.79.
                For DiamIndex = 2 To MaxDiamIndex
                    If PipeDiamInches <= EquivLengthDiameters(DiamIndex) And PipeDiamInches >= EquivLengthDiameters(DiamIndex - 1) Then
                        If Math.Abs(EquivLengthDiameters(DiamIndex) - PipeDiamInches) < Math.Abs(PipeDiamInches - EquivLengthDiameters(DiamIndex - 1)) Then
                            If CommonNumbers.NearRealNumbers(PipeDiamInches, EquivLengthDiameters(DiamIndex), 0.99999) Then
                                PipeDiamInches = EquivLengthDiameters(DiamIndex)
                                NearlyExactDiam = True
                            End If
                            NearPipeDiamIndex = DiamIndex
                            Exit For
                        Else
                            NearPipeDiamIndex = DiamIndex - 1
                            Exit For
                        End If
                    End If
                Next DiamIndex
            End If

            Select Case EquivLengthType
                Case GlobalMod.alternateLossMethodEnum.alternateLossMethodEquivLength_English
                    EquivLengthTable = EquivLengthEnglishValues_Elbows(EquivLengthLossType, NearPipeDiamIndex)
                Case GlobalMod.alternateLossMethodEnum.alternateLossMethodEquivLength_Metric
                    EquivLengthTable = EquivLengthMetricValues_Elbows(EquivLengthLossType, NearPipeDiamIndex)
            End Select
            If EquivLengthTable < 0 Then
                EquivLengthModified = EquivLengthTable
            Else
                If NearlyExactDiam Then
                    If PipeLossHW = 120.0# Then
                        EquivLengthModified = EquivLengthTable
                    Else
                        EquivLengthModified = EquivLengthTable * ((PipeLossHW / 120.0#) ^ 1.85)
                    End If
                Else
                    If PipeLossHW = 120.0# Then
                        EquivLengthModified = EquivLengthTable * (PipeDiamInches / EquivLengthDiameters(NearPipeDiamIndex)) ^ 4.87
                    Else
                        EquivLengthModified = EquivLengthTable * ((PipeDiamInches / EquivLengthDiameters(NearPipeDiamIndex)) ^ 4.87) * _
                                                                 ((PipeLossHW / 120.0#) ^ 1.85)
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Loads the four elbow equivalent-length labels, codes 0 to 3, mirroring the valve loader.
    ''' </summary>
    Friend Function LoadEquivLengthLossTypeText_Elbows(ByRef EquivLengthCombo As AFTComboBox) As Boolean
        With EquivLengthCombo
            .BindStart()
            For EquivLengthLossType As Integer = 0 To 3
                .AFTListAdd(EquivLengthLossTypeText_Elbows(EquivLengthLossType), EquivLengthLossType)
            Next
            .BindEnd()

        End With
    End Function
End Module
