' Builds the label/value rows for pipe and junction output popups from the grids on FORMOutput,
' and turns the current workspace selection a quarter turn. Each popup builder walks the grid
' columns and maps each one through a display-order table to a parameter definition. It formats
' "Header = value units" strings and then splits each string at its first "=" into an array.
' RotateObjects stores an undo string first and turns snap-to-grid off while it moves coordinates.
' It then restores the setting and calls the refresh, connection and model-status routines. The
' remaining routines compute offset line endpoints between two junctions, copy grid settings to
' the visual diagram, test pipes for orthogonality and join pipes.
Option Compare Text
Option Explicit On
Imports System.Math
Imports C1.Win.C1FlexGrid
Imports Northwoods.Go
Imports ArrowGlobals
Imports EGIS.ShapeFileLib
Imports DevExpress.XtraEditors
Partial Module WORKMOD

    ''' <summary>
    ''' Returns one string array per output row for a pipe. OutputType 0 reads the output grid, 1
    ''' reads the sizing grid, and 2 reads both. Slot 0 of OutputText holds a heading or status
    ''' message but is never returned, because the final loop starts at 1. So "No Output", "Pipe
    ''' Output Hidden" and "Current Scenario Not Displayed" all reach the caller as an empty list.
    ''' </summary>
    Friend Function FillPipeOutputPopup(ByRef Pipe As CPipe, Optional ByRef OutputType As Integer = 0) As System.Collections.Generic.List(Of String())
        '
        '-----------------------
        '100317 assume ok here
        '-----------------------
        '
        Dim OutputText(500) As String
        Dim NumFields As Integer
        Dim RowIndex As Integer
        Dim ColIndex As Integer
        Dim ColIndex2 As Integer
        Dim ColIndexDisplay As Integer
        Dim DisplayIndex As Integer
        Dim ParamIndex As Integer
        Dim HeaderText As String
        Dim DisplayUnits As String
        Dim Value As Object
        Dim Value2 As Object
        ' In EXE_Mode a failing statement is skipped and execution continues with the next one, so
        ' a bad grid read does not abort the popup; outside EXE_Mode errors reach the caller.
        If EXE_Mode Then On Error Resume Next
        NumFields = 0

        ' Or evaluates both sides; either no results at all or no pipe parameters chosen for
        ' display ends in an empty list.
        If Not OutputData.IsThereOutput Or OutputData.NumPipeParamsUsed = 0 Then
            OutputText(0) = "No Output"
            GoTo SkipOutput
        End If
        If Not Pipe.ShowInOutput Then
            OutputText(0) = "Pipe Output Hidden"
            GoTo SkipOutput
        End If
        '-----------------------------------
        If IsCurrentScenarioOutputDisplayed() = False Then
            OutputText(0) = "Current Scenario Not Displayed"
            GoTo SkipOutput
        End If
        '-----------------------------------
        If OutputType = 0 Or OutputType = 2 Then
            OutputText(0) = "(Output Data)"
            ' The pipe's stored row in GRD_PipeOutput; every column below is read from this single
            ' row.
            RowIndex = Pipe.OutputGridRow
            ' Column 0 is not read; data columns start at 1.
            For ColIndex = 1 To FORMOutput.GRD_PipeOutput.Cols - 1
                ParamIndex = -1
                ' The grid column is mapped to its slot in DisplayOrderPipe, which gives both the
                ' parameter ID and the units chosen for display; a negative ParamID makes the
                ' column produce no row.
                ColIndexDisplay = OUTPUT.GetDisplayIndexFromColumn(OutputData.NumPipeParamsUsed, OutputData.DisplayOrderPipe, ColIndex)
                ParamIndex = OutputData.DisplayOrderPipe(ColIndexDisplay).ParamID
                DisplayUnits = OutputData.DisplayOrderPipe(ColIndexDisplay).OutputDisplayUnits
                If ParamIndex >= 0 Then
                    HeaderText = CStr(Non_vbCrLf_String(PipeOutputParams(ParamIndex).HeaderNoUnits))
                    'Use C1FlexGrid values
                    'grid has extra info in cell - don't 
                    Value = FORMOutput.GRD_PipeOutput.TextMatrix(RowIndex, ColIndex)
                    ' Numeric cell text is reformatted to OutputData.Digits; other text is kept as
                    ' shown, e.g. header "Status" with cell "Closed" gives "Status = Closed".
                    If IsNumeric(Value) Then
                        HeaderText = HeaderText & " = " & FormattedNumber(Value, Value, Value, OutputData.Digits)
                    Else
                        HeaderText = HeaderText & " = " & Value.ToString
                    End If
                    ' Units are appended only for parameters flagged as using units, so a unitless
                    ' value ends right after the number.
                    If PipeOutputParams(ParamIndex).UsesUnits Then
                        HeaderText = HeaderText & " " & DisplayUnits
                    End If
                    NumFields = NumFields + 1
                    OutputText(NumFields) = HeaderText
                End If
            Next ColIndex
        End If
        ' Sizing rows are added only when some automated sizing is in use and OptimizeLevel is 4
        ' or more; otherwise type 1 returns an empty list.
        If IsAutomatedSizingUsedAny() Then
            If OutputType = 1 Or OutputType = 2 Then
                If OptimizationData.OptimizeLevel >= 4 Then
                    ' With type 2 the "(Sizing Data)" heading becomes a returned row; it has no
                    ' "=", so the split below yields a one-element array. With type 1 it goes to
                    ' slot 0 and is not returned.
                    If OutputType = 2 Then
                        NumFields = NumFields + 1
                        OutputText(NumFields) = "(Sizing Data)"
                    Else
                        OutputText(0) = "(Sizing Data)"
                    End If
                    ' A pipe that is neither discrete nor dependent gets the single row "Pipe Not
                    ' Sized" and no sizing values.
                    If Pipe.IsPipeDiscreteOrDependent = False Then
                        NumFields = NumFields + 1
                        OutputText(NumFields) = "Pipe Not Sized"
                    Else
                        Dim GRD As RENVEVIAGrid = FORMOutput.GRD_PipeOptOutput

                        Dim Found As Boolean = False
                        ' Linear search for the row whose RowData equals the pipe index; after
                        ' Exit For, RowIndex still holds that row and is reused by the column loop
                        ' below. Without a match the loop leaves RowIndex past the last row, hence
                        ' the Found flag.
                        For RowIndex = 1 To GRD.Rows - 1
                            If GRD.RowData(RowIndex) = Pipe.PipeIndex Then
                                Found = True
                                Exit For
                            End If
                        Next RowIndex
                        ' Clears only the local reference; the column loop reads
                        ' FORMOutput.GRD_PipeOptOutput directly.
                        GRD = Nothing

                        If Not Found Then
                            NumFields = NumFields + 1
                            OutputText(NumFields) = "Pipe Not Found"
                        Else
                            ' Same column-to-parameter mapping as the output section, but through
                            ' DisplayOrderPipeOpt and PipeOptOutputParams.
                            For ColIndex = 1 To FORMOutput.GRD_PipeOptOutput.Cols - 1
                                ParamIndex = -1
                                ColIndexDisplay = OUTPUT.GetDisplayIndexFromColumn(OutputData.NumPipeOptParamsUsed, OutputData.DisplayOrderPipeOpt, ColIndex)
                                ParamIndex = OutputData.DisplayOrderPipeOpt(ColIndexDisplay).ParamID
                                DisplayUnits = OutputData.DisplayOrderPipeOpt(ColIndexDisplay).OutputDisplayUnits
                                If ParamIndex >= 0 Then
                                    HeaderText = CStr(Non_vbCrLf_String(PipeOptOutputParams(ParamIndex).HeaderNoUnits))
                                    'Use C1FlexGrid values
                                    Value2 = FORMOutput.GRD_PipeOptOutput.TextMatrix(RowIndex, ColIndex)
                                    If IsNumeric(Value2) Then
                                        HeaderText = HeaderText & " = " & FormattedNumber(Value2, Value2, Value2, OutputData.Digits)
                                    Else
                                        HeaderText = HeaderText & " = " & Value2.ToString
                                    End If
                                    If PipeOptOutputParams(ParamIndex).UsesUnits Then
                                        HeaderText = HeaderText & " " & DisplayUnits
                                    End If
                                    NumFields = NumFields + 1
                                    OutputText(NumFields) = HeaderText
                                End If
                            Next ColIndex
                        End If
                    End If
                End If
            End If
        End If
' Status branches jump here with NumFields still 0, so they produce an empty list.
SkipOutput:
        Dim VectorText As New List(Of String())
        Dim arr() As String
        Dim SplitChar(0) As Char
        SplitChar(0) = "="c
        Dim LeftText As String
        Dim RightText As String

        ' Split with a count of 2 cuts only at the first "=", so a value that itself contains "="
        ' stays whole. The parts are not trimmed: "Velocity = 3.2 ft/sec" gives "Velocity " and "
        ' 3.2 ft/sec".
        For RowIndex = 1 To NumFields
            arr = OutputText(RowIndex).Split(SplitChar, 2)
            VectorText.Add(arr)
        Next RowIndex
        Return VectorText
    End Function

    Friend Sub FillJctOutputPopup_DEAD(ByRef JctIndex As Integer)
        '-----------------------
        '100317 
        '-----------------------
        Dim OutputText(500) As String
        Dim NumFields As Integer
        Dim ErrorStr As String
        Dim RowIndex As Integer
        Dim SizeX As Single
        If EXE_Mode Then On Error Resume Next
        NumFields = 0
        If Not OutputData.IsThereOutput Then
            OutputText(0) = "No Output"
        ElseIf Not JctObj(JctIndex).ShowInOutput Then
            OutputText(0) = "Junction Output Hidden"
        Else
            'Output Display  
            OutputText(0) = "(Output Data)"
            RowIndex = JctObj(JctIndex).OutputGridRow
        End If

        With FormPopUpDisplay
            SizeX = 0.0!
        End With
    End Sub

    ''' <summary>
    ''' Junction counterpart of FillPipeOutputPopup: it reads only the first grid of
    ''' GRDLST_JunctionOutput and has no sizing section. Each status message goes to slot 0, so
    ''' every status case returns an empty list.
    ''' </summary>
    Friend Function FillJctOutputPopup(ByRef Jct As CJctCommon) As System.Collections.Generic.List(Of String())
        '
        '-----------------------
        '100317 assume ok
        '-----------------------
        '
        Dim OutputText(500) As String
        Dim NumFields As Integer
        Dim RowIndex As Integer
        Dim ColIndex As Integer
        Dim ColIndexDisplay As Integer
        Dim ParamIndex As Integer
        Dim HeaderText As String
        Dim DisplayUnits As String
        Dim Value As Object
        If EXE_Mode Then On Error Resume Next
        NumFields = 0
        ' Nested checks in the same order as the pipe version: no results, then a hidden junction,
        ' then a scenario that is not displayed.
        If Not OutputData.IsThereOutput Or OutputData.NumJctParamsUsed = 0 Then
            OutputText(0) = "No Output"
        Else
            If Not Jct.ShowInOutput Then
                OutputText(0) = "Junction Output Hidden"
            Else
                If Not IsCurrentScenarioOutputDisplayed() Then
                    OutputText(0) = "Output Not Displayed"
                Else
                    'Output Display  
                    OutputText(0) = "(Output Data)"
                    RowIndex = Jct.OutputGridRow
                    ' Only grid 0 of the junction output grid list is read, using the junction's
                    ' stored row.
                    For ColIndex = 1 To FORMOutput.GRDLST_JunctionOutput(0).Cols - 1
                        ParamIndex = -1
                        ' A negative ParamID from the display-order slot makes the column add no
                        ' row, as in the pipe popup.
                        ColIndexDisplay = OUTPUT.GetDisplayIndexFromColumn(OutputData.NumJctParamsUsed, OutputData.DisplayOrderJct, ColIndex)
                        ParamIndex = OutputData.DisplayOrderJct(ColIndexDisplay).ParamID
                        DisplayUnits = OutputData.DisplayOrderJct(ColIndexDisplay).OutputDisplayUnits
                        If ParamIndex >= 0 Then
                            HeaderText = CStr(Non_vbCrLf_String(JctOutputParams(ParamIndex).HeaderNoUnits))
                            'Use C1FlexGrid values
                            Value = FORMOutput.GRDLST_JunctionOutput(0).TextMatrix(RowIndex, ColIndex)
                            If IsNumeric(Value) Then
                                HeaderText = HeaderText & " = " & FormattedNumber(Value, Value, Value, OutputData.Digits)
                            Else
                                HeaderText = HeaderText & " = " & Value.ToString
                            End If
                            If JctOutputParams(ParamIndex).UsesUnits Then
                                HeaderText = HeaderText & " " & DisplayUnits
                            End If
                            NumFields = NumFields + 1
                            OutputText(NumFields) = HeaderText
                        End If
                    Next ColIndex
                End If
            End If
        End If
        Dim VectorText As New List(Of String())
        Dim arr() As String
        Dim LeftText As String
        Dim RightText As String
        ' Every row built above has the form "Header = value", so IndexOf("=") finds the separator
        ' written by this function unless the header text itself holds an "=".
        For RowIndex = 1 To NumFields
            ReDim arr(1)
            ' Unlike the pipe popup, both parts are trimmed. The value starts two characters after
            ' "=", skipping the separator space: "Pressure = 14.7 psia" gives "Pressure" and "14.7
            ' psia".
            arr(0) = OutputText(RowIndex).Substring(0, OutputText(RowIndex).IndexOf("=")).Trim
            arr(1) = OutputText(RowIndex).Substring(OutputText(RowIndex).IndexOf("=") + 2).Trim
            VectorText.Add(arr)
        Next RowIndex
        Return VectorText
    End Function
    ''' <summary>
    ''' Turns the selection a quarter turn about the centre of the bounding box of the selected pipe
    ''' vertices and annotation corners; Direction must be 1 or -1. Pipe vertices are rotated point
    ''' by point. Annotations keep their shape and are only moved so that their midpoint lands on
    ''' its rotated position. Junctions are turned afterwards by the arrange menu handlers.
    ''' </summary>
    Friend Sub RotateObjects(ByRef Direction As Integer)
        '-----------------------
        '100317 assume ok
        '-----------------------
        '
        'Stupid math Algorithm:
        '----------------------
        'Translate coordinates to origin (or close as possible),
        'rotate by algebra (180-deg reverse, 90-deg swap plus neg)
        'then translate back

        Dim PipeIndex As Integer
        Dim JctIndex As Integer
        Dim AnnotationIndex As Integer
        Dim LastSnapToGridSetting As Boolean
        Dim idx As Integer
        Dim NewUndoString As String
        Dim NewUndoFlag As Integer
        Dim avgPX As Single
        Dim avgPY As Single
        Dim XOffset As Single
        Dim YOffset As Single
        Dim X As Single
        Dim Y As Single
        Dim OldCursor As System.Windows.Forms.Cursor
        Dim ReturnCode As Integer

        If EXE_Mode Then On Error Resume Next
        Const RADIANS_TO_DEGREES As Single = 180.0! / PI

        ' Any other Direction value returns before anything is changed.
        If (Direction <> 1) And (Direction <> -1) Then Exit Sub
        ' A selection with no pipes and at most one junction or annotation is left untouched.
        If (SelectedObjs.NumSelectedPipes = 0) And ((SelectedObjs.NumSelectedJcts + SelectedObjs.NumSelectedAnnotations) <= 1) Then Exit Sub

        'turn off snap to grid for this operation to preserve proper group layout
        LastSnapToGridSetting = WorkspacePref.SnapToGrid
        WorkspacePref.SnapToGrid = False

        ' From here on, every exit must restore both LastSnapToGridSetting and OldCursor, as the
        ' early exit after BuildClipString does.
        OldCursor = System.Windows.Forms.Cursor.Current
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' The undo text is built before any coordinate changes, so the stored undo holds the
        ' layout as it was before rotation. A non-zero ReturnCode aborts with nothing moved.
        BuildClipString(NewUndoString, ReturnCode)
        If ReturnCode Then
            NewUndoString = ""
            WorkspacePref.SnapToGrid = LastSnapToGridSetting
            System.Windows.Forms.Cursor.Current = OldCursor
            Exit Sub
        End If
        FORMWorkspace.UndoString = NewUndoString
        FORMWorkspace.UndoFlag = editEnum.EditGO
        'MyStat.DiagramPipeNetwork stays false - format did not change
        Dim i As Integer

        Dim MaxX As Single
        Dim MaxY As Single

        Dim MinX As Single
        Dim MinY As Single
        Dim CenterX As Single
        Dim CenterY As Single
        Dim dx As Single
        Dim dy As Single
        Dim Xr As Single
        Dim Yr As Single
        Dim BoundMinX As Single
        Dim BoundMaxX As Single
        Dim BoundMinY As Single
        Dim BoundMaxY As Single

        With SelectedObjs

            ' The bounds start at the opposite extremes so the first coordinate seen sets them;
            ' junction positions do not enter the bounding box.
            BoundMinX = Single.MaxValue
            BoundMinY = Single.MaxValue
            BoundMaxX = Single.MinValue
            BoundMaxY = Single.MinValue
            For PipeIndex = 1 To .NumSelectedPipes
                i = .GetSelectedPipe(PipeIndex)
                With PipeObj(i)
                    For idx = 1 To .NumVerticies
                        BoundMinX = Min(BoundMinX, .Xwksp(idx))
                        BoundMaxX = Max(BoundMaxX, .Xwksp(idx))
                        BoundMinY = Min(BoundMinY, .Ywksp(idx))
                        BoundMaxY = Max(BoundMaxY, .Ywksp(idx))
                    Next idx
                End With
            Next PipeIndex
            For AnnotationIndex = 1 To .NumSelectedAnnotations
                i = .GetSelectedAnnotation(AnnotationIndex)
                With AnnotationMgr(i)
                    BoundMinX = Min(BoundMinX, Min(.X1, .X2))
                    BoundMaxX = Max(BoundMaxX, Max(.X1, .X2))
                    BoundMinY = Min(BoundMinY, Min(.Y1, .Y2))
                    BoundMaxY = Max(BoundMaxY, Max(.Y1, .Y2))
                End With
            Next AnnotationIndex

            ' Midpoint of the box, e.g. X from 20 to 80 gives CenterX 50.
            CenterX = (BoundMaxX + BoundMinX) / 2.0!
            CenterY = (BoundMaxY + BoundMinY) / 2.0!

            ' -1 marks "no extent recorded"; MAXIMUM keeps the larger value, and the test after
            ' the loops only acts on values above 0.
            MinX = -1.0!
            MinY = -1.0!
            MaxX = -1.0!
            MaxY = -1.0!

            For PipeIndex = 1 To .NumSelectedPipes
                i = .GetSelectedPipe(PipeIndex)
                With PipeObj(i)
                    For idx = 1 To .NumVerticies
                        ' (dx, dy) becomes (-Direction*dy, Direction*dx) relative to the centre.
                        ' With centre (100,50), vertex (110,50) and Direction 1: dx=10, dy=0,
                        ' giving (100,60); with Direction -1 it gives (100,40).
                        dx = .Xwksp(idx) - CenterX
                        dy = .Ywksp(idx) - CenterY
                        X = (-Direction * dy)
                        Y = Direction * dx
                        .Xwksp(idx) = CenterX + X
                        .Ywksp(idx) = CenterY + Y
                        ' After rotation, each coordinate is compared with 0 and with the offsets
                        ' to record the largest extent on each side; these extents drive the
                        ' common shift applied below.
                        If .Xwksp(idx) < 0.0! Then _
                            MinX = MAXIMUM(MinX, Abs(.Xwksp(idx)))
                        If .Xwksp(idx) > XOffset Then _
                            MaxX = MAXIMUM(MaxX, Abs(.Xwksp(idx) - XOffset))
                        If .Ywksp(idx) < 0.0! Then _
                            MinY = MAXIMUM(MinY, Abs(.Ywksp(idx)))
                        If .Ywksp(idx) > YOffset Then _
                            MaxY = MAXIMUM(MaxY, Abs(.Ywksp(idx) - YOffset))
                    Next idx
                End With
            Next PipeIndex

            For JctIndex = 1 To .NumSelectedJcts
                i = .GetSelectedJct(JctIndex)
                With JctObj(i)
                    X = (-Direction * dy)
                    Y = Direction * dx
                End With
            Next JctIndex

            For AnnotationIndex = 1 To .NumSelectedAnnotations
                i = .GetSelectedAnnotation(AnnotationIndex)
                With AnnotationMgr(i)
                    ' The annotation midpoint is rotated and X, Y become the displacement added
                    ' equally to the box corners and line ends. With box (0,0)-(20,10), centre
                    ' (50,50) and Direction 1: the midpoint is (10,5), dx=-40, dy=-45, so the new
                    ' midpoint is (95,10) and the displacement is (85,5).
                    avgPX = Avg_S(.X1, .X2)
                    dx = avgPX - CenterX
                    avgPY = Avg_S(.Y1, .Y2)
                    dy = avgPY - CenterY
                    X = (-Direction * dy)
                    Y = Direction * dx
                    X = CenterX + X - avgPX
                    Y = CenterY + Y - avgPY
                    .X1 = .X1 + X
                    .X2 = .X2 + X
                    .Y1 = .Y1 + Y
                    .Y2 = .Y2 + Y
                    .LineX1 = .LineX1 + X
                    .LineX2 = .LineX2 + X
                    .LineY1 = .LineY1 + Y
                    .LineY2 = .LineY2 + Y

                    If .X1 < 0.0! Then _
                        MinX = MAXIMUM(MinX, Abs(.X1))
                    If .X2 > XOffset Then _
                        MaxX = MAXIMUM(MaxX, Abs(.X2 - XOffset))
                    If .Y1 < 0.0! Then _
                        MinY = MAXIMUM(MinY, Abs(.Y1))
                    If .Y2 > YOffset Then _
                        MaxY = MAXIMUM(MaxY, Abs(.Y2 - YOffset))

                    If .LineX1 < 0.0! Then _
                        MinX = MAXIMUM(MinX, Abs(.LineX1))
                    If .LineX2 > XOffset Then _
                        MaxX = MAXIMUM(MaxX, Abs(.LineX2 - XOffset))
                    If .LineY1 < 0.0! Then _
                        MinY = MAXIMUM(MinY, Abs(.LineY1))
                    If .LineY2 > YOffset Then _
                        MaxY = MAXIMUM(MaxY, Abs(.LineY2 - YOffset))
                End With
            Next AnnotationIndex

            ' The same shift is added to every pipe vertex and annotation point, so their layout
            ' relative to each other is kept.
            If (MinX > 0.0) Or (MaxX > 0.0) Or (MinY > 0.0) Or (MaxY > 0.0) Then
                For PipeIndex = 1 To .NumSelectedPipes
                    i = .GetSelectedPipe(PipeIndex)
                    With PipeObj(i)
                        For idx = 1 To .NumVerticies
                            .Xwksp(idx) = .Xwksp(idx) + MinX - MaxX
                            .Ywksp(idx) = .Ywksp(idx) + MinY - MaxY
                        Next idx
                    End With
                Next PipeIndex

                For AnnotationIndex = 1 To .NumSelectedJcts
                    i = .GetSelectedJct(AnnotationIndex)
                Next AnnotationIndex

                For AnnotationIndex = 1 To .NumSelectedAnnotations
                    i = .GetSelectedAnnotation(AnnotationIndex)
                    With AnnotationMgr(i)
                        .X1 = .X1 + MinX - MaxX
                        .X2 = .X2 + MinX - MaxX
                        .Y1 = .Y1 + MinY - MaxY
                        .Y2 = .Y2 + MinY - MaxY
                        .LineX1 = .LineX1 + MinX - MaxX
                        .LineX2 = .LineX2 + MinX - MaxX
                        .LineY1 = .LineY1 + MinY - MaxY
                        .LineY2 = .LineY2 + MinY - MaxY
                    End With
                Next AnnotationIndex
            End If
        End With
        'restore original snap to grid state if it was changed in this sub
        WorkspacePref.SnapToGrid = LastSnapToGridSetting
        Dim NeedReroute As Boolean
        Dim Silent As Boolean
        ' Snap is restored first; if it was on, all pipes and junctions are snapped silently
        ' without rerouting.
        If WorkspacePref.SnapToGrid Then
            NeedReroute = False
            Silent = True
            SnapAllPipeAndJunctions(NeedReroute, Silent)
        End If

        ' Junctions are rotated by the same handlers as the Rotate Right/Left menu items, called
        ' with False, after the pipe and annotation coordinates are final.
        If SelectedObjs.NumSelectedJcts > 0 Then
            If Direction = 1 Then
                Call FORMMDI.MNU_ArrangeRotateRight(False)
            Else
                Call FORMMDI.MNU_ArrangeRotateLeft(False)
            End If
        End If

        ' Refreshes junction and pipe effects and reconnects when object status is shown. It then
        ' updates the model status and edit menus and restores the cursor saved at entry.
        Call JctChangeEffect(0, True)
        Call PipeChangeEffect(0, True)
        If FORMMenus.tb_View_ShowObjectStatus.Pressed Then
            Call AutoConnectAll(True)
        End If
        Call SolveMod.SetModelStatus(False, False, True)
        UpdateEditMenus()
        System.Windows.Forms.Cursor.Current = OldCursor
    End Sub

    ''' <summary>
    ''' Computes the endpoints of two lines, A and B, running between the centres of two junctions,
    ''' each shifted 2 units off the centre line. A vertical pair is shifted in X and a horizontal
    ''' pair in Y. A diagonal pair is shifted by (±2, ±2), which is perpendicular to the centre line
    ''' only at 45 degrees. Each pair of centres falls into exactly one branch, so all eight outputs
    ''' are always set.
    ''' </summary>
    Friend Sub GetHexThermalLinkGraphicLineEndPoints(ByRef FirstJctIndex As Integer, ByRef SecondJctIndex As Integer, ByRef X1A As Single, ByRef X2A As Single, ByRef Y1A As Single, ByRef Y2A As Single, ByRef X1B As Single, ByRef X2B As Single, ByRef Y1B As Single, ByRef Y2B As Single)
        Dim FirstX As Single
        Dim FirstY As Single
        Dim SecondX As Single
        Dim SecondY As Single
        Dim DefaultOffSetX As Single
        Dim DefaultOffSetY As Single

        FirstX = JctObj(FirstJctIndex).CenterX
        FirstY = JctObj(FirstJctIndex).CenterY
        SecondX = JctObj(SecondJctIndex).CenterX
        SecondY = JctObj(SecondJctIndex).CenterY

        DefaultOffSetX = 2.0!
        DefaultOffSetY = 2.0!

        ' Equal X also covers two coincident centres, giving two vertical segments of zero length
        ' 4 units apart.
        If FirstX = SecondX Then
            X1A = FirstX - DefaultOffSetX
            X1B = FirstX + DefaultOffSetX
            X2A = SecondX - DefaultOffSetX
            X2B = SecondX + DefaultOffSetX
            Y1A = FirstY
            Y1B = FirstY
            Y2A = SecondY
            Y2B = SecondY
        ElseIf FirstY = SecondY Then
            Y1A = FirstY - DefaultOffSetY
            Y1B = FirstY + DefaultOffSetY
            Y2A = SecondY - DefaultOffSetY
            Y2B = SecondY + DefaultOffSetY
            X1A = FirstX
            X1B = FirstX
            X2A = SecondX
            X2B = SecondX
        ElseIf (FirstX < SecondX) And (FirstY < SecondY) Then
            X1A = FirstX - DefaultOffSetX
            X1B = FirstX + DefaultOffSetX
            X2A = SecondX - DefaultOffSetX
            X2B = SecondX + DefaultOffSetX
            Y1A = FirstY + DefaultOffSetY
            Y1B = FirstY - DefaultOffSetY
            Y2A = SecondY + DefaultOffSetY
            Y2B = SecondY - DefaultOffSetY
        ElseIf (FirstX < SecondX) And (FirstY > SecondY) Then
            X1A = FirstX - DefaultOffSetX
            X1B = FirstX + DefaultOffSetX
            X2A = SecondX - DefaultOffSetX
            X2B = SecondX + DefaultOffSetX
            Y1A = FirstY - DefaultOffSetY
            Y1B = FirstY + DefaultOffSetY
            Y2A = SecondY - DefaultOffSetY
            Y2B = SecondY + DefaultOffSetY
        ElseIf (FirstX > SecondX) And (FirstY < SecondY) Then
            X1A = FirstX - DefaultOffSetX
            X1B = FirstX + DefaultOffSetX
            X2A = SecondX - DefaultOffSetX
            X2B = SecondX + DefaultOffSetX
            Y1A = FirstY - DefaultOffSetY
            Y1B = FirstY + DefaultOffSetY
            Y2A = SecondY - DefaultOffSetY
            Y2B = SecondY + DefaultOffSetY
        ElseIf (FirstX > SecondX) And (FirstY > SecondY) Then
            X1A = FirstX - DefaultOffSetX
            X1B = FirstX + DefaultOffSetX
            X2A = SecondX - DefaultOffSetX
            X2B = SecondX + DefaultOffSetX
            Y1A = FirstY + DefaultOffSetY
            Y1B = FirstY - DefaultOffSetY
            Y2A = SecondY + DefaultOffSetY
            Y2B = SecondY - DefaultOffSetY
        End If

    End Sub

    ''' <summary>
    ''' Stores the show-grid preference and applies it to the workspace diagram. Hiding is done by
    ''' setting GridStyle to None while Grid.Visible stays True. The resulting grid settings are
    ''' then copied to the visual diagram so both views draw the same grid.
    ''' </summary>
    Friend Sub SetShowGrid(ByVal State As Boolean, Optional ByRef UpdateWorkspaceFlag As Boolean = True)
        Dim i As Integer

        WorkspacePref.ShowGrid = State

        FORMWorkspace.DiagramWS.Grid.Visible = True

        FORMWorkspace.DiagramWS.AFTGridLineColor = WorkspacePref.GridColor


        If State = True Then
            ' A stored style of -1 is treated as unset and replaced by 0, shown as line style; any
            ' other value is cast directly to GoViewGridStyle.
            If WorkspacePref.GridLineStyle = -1 Then
                WorkspacePref.GridLineStyle = 0
                FORMWorkspace.DiagramWS.GridStyle = Northwoods.Go.GoViewGridStyle.Line
            Else
                FORMWorkspace.DiagramWS.GridStyle = CType(WorkspacePref.GridLineStyle, Northwoods.Go.GoViewGridStyle)
            End If
        Else    'state = false
            FORMWorkspace.DiagramWS.GridStyle = Northwoods.Go.GoViewGridStyle.None
        End If

        FORMMenus.tb_Arrange_ShowGrid.Checked = State

        ' Defaults are repaired only while the grid is shown: a negative style becomes 0 and a
        ' size index of 0 or less becomes 2.
        If WorkspacePref.ShowGrid = True Then
            If WorkspacePref.GridLineStyle < 0 Then WorkspacePref.GridLineStyle = 0
            If WorkspacePref.GridSizeIndex <= 0 Then WorkspacePref.GridSizeIndex = 2
        End If

        FORMVisual.DiagramVR.AFTGridLineColor = FORMWorkspace.DiagramWS.AFTGridLineColor ' Don't want to lose settings
        FORMVisual.DiagramVR.GridStyle = FORMWorkspace.DiagramWS.GridStyle
        FORMVisual.DiagramVR.GridCellSize = FORMWorkspace.DiagramWS.GridCellSize
        FORMVisual.DiagramVR.GridCellSizeHeight = FORMWorkspace.DiagramWS.GridCellSizeHeight
        FORMVisual.DiagramVR.GridCellSizeWidth = FORMWorkspace.DiagramWS.GridCellSizeWidth
        FORMVisual.DiagramVR.GridLineColor = FORMWorkspace.DiagramWS.GridLineColor
        FORMVisual.DiagramVR.GridLineDashPattern = FORMWorkspace.DiagramWS.GridLineDashPattern
        FORMVisual.DiagramVR.GridLineDashStyle = FORMWorkspace.DiagramWS.GridLineDashStyle
        FORMVisual.DiagramVR.GridLineWidth = FORMWorkspace.DiagramWS.GridLineWidth
        FORMVisual.DiagramVR.GridMajorLineColor = FORMWorkspace.DiagramWS.GridMajorLineColor
        FORMVisual.DiagramVR.GridMajorLineDashPattern = FORMWorkspace.DiagramWS.GridMajorLineDashPattern
        FORMVisual.DiagramVR.GridMajorLineDashStyle = FORMWorkspace.DiagramWS.GridMajorLineDashStyle
        FORMVisual.DiagramVR.GridMajorLineFrequency = FORMWorkspace.DiagramWS.GridMajorLineFrequency
        FORMVisual.DiagramVR.GridMajorLineWidth = FORMWorkspace.DiagramWS.GridMajorLineWidth

    End Sub

    ''' <summary>
    ''' True as soon as one pipe in the chosen set is not orthogonal; False when the set is empty or
    ''' all are orthogonal. FillPipeArray decides the set, either workspace-selected pipes or all
    ''' pipes, and its indexes are read from slot 1 to NumPipes.
    ''' </summary>
    Friend Function NonOrthogonalPipesExist(Optional ByRef ChangedSelectedOnly As Boolean = False) As Boolean
        '
        Dim SizePipeArray(1) As Integer
        Dim NumPipes As Integer
        Dim idx As Integer
        Dim PipeIndex As Integer

        If EXE_Mode Then On Error Resume Next
        NonOrthogonalPipesExist = False

        If ChangedSelectedOnly Then
            FillPipeArray(ObjSelectEnum.ObjSelectWorkspaceSelected, SizePipeArray, NumPipes, False, -1)
        Else
            FillPipeArray(ObjSelectEnum.ObjSelectAll, SizePipeArray, NumPipes, False, -1)
        End If

        For idx = 1 To NumPipes
            PipeIndex = SizePipeArray(idx)
            If Not PipeObj(PipeIndex).IsPipeOrthogonal Then
                NonOrthogonalPipesExist = True
                Exit Function
            End If
        Next idx

    End Function

    ''' <summary>
    ''' JoinPipes performs the join and writes a description of the joined groups into the
    ''' StringBuilder; the follow-up steps run only when it returns True. Connection indexes for
    ''' pipes and junctions are rebuilt before the model change effect, because joining changes
    ''' which objects touch. The selection is then cleared and the group list is shown.
    ''' </summary>
    Friend Sub JoinSelectedPipesAndJcts()
        '
        Dim JoinedPipeGroupList As System.Text.StringBuilder
        Dim NumIndicies As Integer
        Dim PipeIndex As Integer
        Dim i As Integer
        Dim Index As Integer
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        JoinedPipeGroupList = New System.Text.StringBuilder()
        If JoinPipes(JoinedPipeGroupList) Then
            'clean up connections between pipes and junctions
            Call SetSolverObjConnectionIndexes(objtypesEnum.objtypeBoth, 0)
            Call ModelChangeEffect(True, False, False)
            If FORMMenus.tb_View_ShowObjectStatus.Pressed Then
                Call AutoConnectAll(True)
            End If
            Call NoItemsSelected(False)
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            ShowMessage("Pipes joined successfully. " & JoinedPipeGroupList.ToString(), System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation, Nothing, -1, System.Windows.Forms.MessageBoxDefaultButton.Button1, Nothing)

        End If


    End Sub
    Friend Function LumpPipesCount() As Integer
    End Function
End Module
