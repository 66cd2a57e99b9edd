' Holds graphics helpers for the pipe and junction workspace and for result graphs. The label and
' vertex cleanup routines walk the PipeObj and JctObj arrays from index 1 to their maximum index.
' CompareAllVRParamsToOutput trims the VisualOutput parameter lists, in place, to the parameters
' and units that the output display order holds. LoadPipeProfileParameters fills the 25-slot
' PipeProfileParameters table. CopyGraphDataToStr turns one chart, or every graph of the graph
' form, into separator-delimited text by calling BuildGraphDataStr once per chart, and each call
' adds to one shared list of lines. CopyGraphData places a chart's own data string on the
' clipboard.
Option Compare Text
Option Strict Off
Option Explicit On

Imports DevExpress.XtraCharts

Partial Module GRAPHICS

    Friend CurrentDPI As Integer

    ''' <summary>
    ''' Per-category visual report selections. CompareVRParamGroupToOutput rewrites row 1 of their
    ''' parameter and unit arrays, and the row-1 counts, in place.
    ''' </summary>
    Friend VisualOutput As VisualPrefInfo

    Friend NumSetTitles() As String
    Friend NumSetTitlesVisible() As Boolean
    ''' <summary>
    ''' Number of slots in PipeProfileParameters, set to 25 by LoadPipeProfileParameters. The array
    ''' runs from 0 to this count minus 1.
    ''' </summary>
    Friend NumPipeProfileParameters As Integer
    Friend PipeProfileParameters() As PipeProfileParameterInfo
    Private defaultfont As New System.Drawing.Font("Arial", 8.5F)

    Friend GraphPreference As GraphStyleType = New GraphStyleType

    ''' <summary>
    ''' Sends each pipe and junction label whose absolute X or Y is below zero back to its default
    ''' workspace place. It sets WSLabelDefaultLocation and then has the object redraw the label
    ''' through UpdateLabel(True) or UpdateJctLabel(True). Only negative coordinates count, so
    ''' labels with large positive coordinates keep their place.
    ''' </summary>
    Friend Sub CheckOutOfBoundsWSLabels()
        Dim IsOutOfBounds As Boolean

        Dim CurrentPipeIndex As Integer
        Dim CurrentJunctionIndex As Integer

        For CurrentPipeIndex = 1 To MaxPipeIndex
            With PipeObj(CurrentPipeIndex)
                IsOutOfBounds = False
                ' Either axis below zero is enough to reset the label.
                If .AbsoluteLabelX < 0 Or .AbsoluteLabelY < 0 Then
                    IsOutOfBounds = True
                End If
                If IsOutOfBounds Then
                    .WSLabelDefaultLocation = True
                    .UpdateLabel(True)
                End If
            End With
        Next CurrentPipeIndex
        For CurrentJunctionIndex = 1 To MaxJctIndex
            With JctObj(CurrentJunctionIndex)
                IsOutOfBounds = False
                If .AbsoluteLabelX < 0 Or .AbsoluteLabelY < 0 Then
                    IsOutOfBounds = True
                End If
                If IsOutOfBounds Then
                    .WSLabelDefaultLocation = True
                    .UpdateJctLabel(True)
                End If
            End With
        Next CurrentJunctionIndex
    End Sub

    ''' <summary>
    ''' Drops workspace points that sit on the point before them, so no pipe line keeps a segment
    ''' of zero length. RemoveVertex keeps the two end points.
    ''' </summary>
    Friend Sub RemoveZeroPipeLineLength()
        Dim CurrentPipeIndex As Integer
        Dim VertexIndex As Integer

        For CurrentPipeIndex = 1 To MaxPipeIndex
            With PipeObj(CurrentPipeIndex)
                ' Walks backwards so a removal never shifts a point still to be checked. At the
                ' last point the inner point before it is the one removed.
                For VertexIndex = .NumVerticies To 2 Step -1
                    If .Xwksp(VertexIndex) = .Xwksp(VertexIndex - 1) And .Ywksp(VertexIndex) = .Ywksp(VertexIndex - 1) Then
                        ' Example: points A,B,C,C give four points. At index 4 the point equals
                        ' index 3 and is the last one, so index 3 is removed and the list becomes
                        ' A,B,C. NumVerticies is read again on each pass, so index 3 is now the
                        ' end and C is compared with B. A pipe with only two equal points meets
                        ' neither branch and keeps both points.
                        If VertexIndex < .NumVerticies Then
                            .RemoveVertex(VertexIndex)
                        ElseIf VertexIndex > 2 Then
                            .RemoveVertex(VertexIndex - 1)
                        End If
                    End If
                Next VertexIndex
            End With
        Next CurrentPipeIndex
    End Sub

    ''' <summary>
    ''' Trims each visual report parameter group so it names only parameters found in the matching
    ''' output display order. The counts and lists go by reference, so VisualOutput shrinks in
    ''' place. The slurry group runs only when SSLEnabled is set, and the sizing group only when
    ''' ANSEnabled is set. The pipe, junction, pump, valve, HEX and reservoir groups run on each
    ''' call that passes the filter check.
    ''' </summary>
    Friend Sub CompareAllVRParamsToOutput()

        ' In EXE_Mode an error in one group does not stop the rest, because execution moves on to
        ' the next statement.
        If EXE_Mode Then On Error Resume Next

        If VisualOutput.VRParamFilter(1) = 1 Then Exit Sub 'no need to limit output because filter off

        CompareVRParamGroupToOutput(OutputData.NumPipeParamsUsed, VisualOutput.NumPipeParams, VisualOutput.PipeParameters, VisualOutput.PipeUnits, COMPDATA.PipeOutputParams, OutputData.DisplayOrderPipe)
        If SSLEnabled Then
            CompareVRParamGroupToOutput(OutputData.NumSlurryParamsUsed, VisualOutput.NumPipeSlurryParams, VisualOutput.PipeSlurryParameters, VisualOutput.PipeSlurryUnits, COMPDATA.SlurryOutputParams, OutputData.DisplayOrderSlurry)
        End If

        If ANSEnabled Then CompareVRParamGroupToOutput(OutputData.NumPipeOptParamsUsed, VisualOutput.NumPipeSizingParams, VisualOutput.PipeSizingParameters, VisualOutput.PipeSizingUnits, COMPDATA.PipeOptOutputParams, OutputData.DisplayOrderPipeOpt)

        'compare all  junction parameters to see if the output only contains valid parameters
        CompareVRParamGroupToOutput(OutputData.NumJctParamsUsed, VisualOutput.NumJctParams, VisualOutput.JctParameters, VisualOutput.JctUnits, COMPDATA.JctOutputParams, OutputData.DisplayOrderJct)
        'compare all  pump summary parameters to see if the output only contains valid parameters
        CompareVRParamGroupToOutput(OutputData.NumPumpSumParamsUsed, VisualOutput.NumPumpParams, VisualOutput.PumpParameters, VisualOutput.PumpUnits, COMPDATA.PumpSumOutputParams, OutputData.DisplayOrderPumpSum)
        'compare all  valve parameters to see if the output only contains valid parameters
        CompareVRParamGroupToOutput(OutputData.NumValveSumParamsUsed, VisualOutput.NumValveParams, VisualOutput.ValveParameters, VisualOutput.ValveUnits, COMPDATA.ValveSumOutputParams, OutputData.DisplayOrderValveSum)
        'compare all hex parameters to see if the output only contains valid parameters
        CompareVRParamGroupToOutput(OutputData.NumHexSumParamsUsed, VisualOutput.NumHEXParams, VisualOutput.HEXParameters, VisualOutput.HEXUnits, COMPDATA.HexSumOutputParams, OutputData.DisplayOrderHexSum)
        'compare all Reservoir parameters to see if the output only contains valid parameters
        CompareVRParamGroupToOutput(OutputData.NumTankSumParamsUsed, VisualOutput.NumReservoirParams, VisualOutput.ReservoirParameters, VisualOutput.ReservoirUnits, COMPDATA.TankSumOutputParams, OutputData.DisplayOrderTankSum)
    End Sub

    ''' <summary>
    ''' Checks the NumArray(1) entries in row 1 of ParameterArray against DisplayOrderArray(1 to
    ''' NumParamsUsed). An entry stays as it is when a display slot has its ParamID and either the
    ''' parameter uses no units (according to OutputParamArray at that ID) or the slot's units
    ''' match. An ID that is shown only under other units keeps its place but takes the units of the
    ''' first matching slot. An absent ID is marked -1 and is then squeezed out.
    ''' </summary>
    Private Sub CompareVRParamGroupToOutput(ByVal NumParamsUsed As Integer, ByRef NumArray() As Integer, ByRef ParameterArray(,) As Integer, ByRef UnitArray(,) As String, ByRef OutputParamArray() As COutputParam, ByRef DisplayOrderArray() As OutputDisplayStruct)

        Dim NumNotOnOutput As Integer
        Dim IsOnList As Boolean
        Dim ParamDef As Integer
        Dim UnitDef As Integer
        Dim PreviousIndex As Integer
        Dim ParamNum As Integer
        Dim ParamInOutput As Boolean

        IsOnList = False
        For ParamNum = 1 To NumArray(1)
            ParamDef = ParameterArray(1, ParamNum)
            PreviousIndex = 0
            ParamInOutput = False
            For UnitDef = 1 To NumParamsUsed
                If DisplayOrderArray(UnitDef).ParamID = ParamDef Then
                    ' Only the first slot with this ID is remembered. Its units are the fallback
                    ' when no slot carries the selected units.
                    If PreviousIndex = 0 Then PreviousIndex = UnitDef
                    If Not OutputParamArray(ParamDef).UsesUnits Then
                        ParamInOutput = True
                        Exit For
                    End If
                    If DisplayOrderArray(UnitDef).OutputDisplayUnits = UnitArray(1, ParamNum) Then
                        ParamInOutput = True
                        Exit For
                    End If
                End If
            Next UnitDef
            ' No slot had this ID at all, so the entry is marked for removal. If some slot had the
            ' ID but the units differed, the second branch swaps in that slot's units.
            If Not ParamInOutput And PreviousIndex = 0 Then
                IsOnList = True
                ParameterArray(1, ParamNum) = -1 'will neutralize
            ElseIf Not ParamInOutput Then
                UnitArray(1, ParamNum) = DisplayOrderArray(PreviousIndex).OutputDisplayUnits
            End If
        Next ParamNum
        ' IsOnList is set only when some entry got -1, so without removals the arrays need no
        ' compaction.
        If Not IsOnList Then Exit Sub
        NumNotOnOutput = 0
        ' Shifts each kept entry down by the number of removed entries seen so far, which keeps
        ' the order. Example: IDs 5,7,9 with 7 absent become 5,-1,9. At slot 3 one removal has
        ' been seen, so 9 moves to slot 2 and the count drops from 3 to 2. Slots past the new
        ' count keep their old values.
        For ParamNum = 1 To NumArray(1)
            If ParameterArray(1, ParamNum) < 0 Then
                NumNotOnOutput = NumNotOnOutput + 1
            ElseIf NumNotOnOutput > 0 Then  'ParamNum will be shifted down parameters
                ParameterArray(1, ParamNum - NumNotOnOutput) = ParameterArray(1, ParamNum)
                UnitArray(1, ParamNum - NumNotOnOutput) = UnitArray(1, ParamNum)
            End If
        Next ParamNum
        NumArray(1) = NumArray(1) - NumNotOnOutput
    End Sub


    ''' <summary>
    ''' Builds the 25 entries of PipeProfileParameters. Each entry pairs a description, looked up by
    ''' ADO name through VisualPrefList, with an inlet and an outlet PipeOutputType. The blocks are
    ''' not in index order, but together they write each index from 0 to 24 exactly once.
    ''' </summary>
    Public Sub LoadPipeProfileParameters()

        If EXE_Mode Then On Error Resume Next
        ' The count sets the array bound. A new entry needs a higher count as well as its own idx
        ' block, because writing at an idx past count minus 1 fails.
        NumPipeProfileParameters = 25 ' 24 normal pipe parameters then + 1     CR 9057   3/29/2014 Fixed index by making list 0 based    'CR 14372

        ' ReDim Preserve keeps existing entries on a repeat call. The three fields set here are
        ' then written again in every slot.
        ReDim Preserve PipeProfileParameters(0 To NumPipeProfileParameters - 1)

        Dim idx As Int32
        idx = 0
        With PipeProfileParameters(idx)   'CR 9057   3/29/2014 Fixed index by making list 0 based
            .Description = VisualPrefList.GetDescriptionFromADOName("ZActuator")  'CR 9057   3/29/2014 Fixed index by making list 0 based
            .InletPipeOutputType = PipeOutputType.CompressibleFactorPipeIn
            .OutletPipeOutputType = PipeOutputType.CompressibleFactorPipeOut
        End With

        idx = 1   'CR 9057   3/29/2014 Fixed index by making list 0 based
        With PipeProfileParameters(idx)
            .Description = VisualPrefList.GetDescriptionFromADOName("Conductivity")
            .InletPipeOutputType = PipeOutputType.ConductivityPipeIn   'CR 9057   3/29/2014 Fixed index by making list 0 based
            .OutletPipeOutputType = PipeOutputType.ConductivityPipeOut
        End With

        ' The order of the blocks does not matter, since each block names its own idx.
        idx = 24
        With PipeProfileParameters(idx)  'CR 9057   3/29/2014 Fixed index by making list 0 based
            .Description = VisualPrefList.GetDescriptionFromADOName("HeatTransferCoefficientOuterPipe")
            .InletPipeOutputType = PipeOutputType.ConvectionCoefficientExternalPipeIn
            .OutletPipeOutputType = PipeOutputType.ConvectionCoefficientExternalPipeIn
        End With

        idx = 2
        With PipeProfileParameters(idx)  'CR 9057   3/29/2014 Fixed index by making list 0 based
            .Description = VisualPrefList.GetDescriptionFromADOName("ConvectionCoefficientPipe")  'CR 9057   3/29/2014 Fixed index by making list 0 based
            .InletPipeOutputType = PipeOutputType.ConvectionCoefficientPipeIn
            .OutletPipeOutputType = PipeOutputType.ConvectionCoefficientPipeIn
        End With

        idx = 3  'CR 9057   3/29/2014 Fixed index by making list 0 based
        With PipeProfileParameters(idx)
            .Description = VisualPrefList.GetDescriptionFromADOName("HeatTransferCoefficientInnerPipe")
            .InletPipeOutputType = PipeOutputType.ConvectionCoefficientOverallPipeIn
            .OutletPipeOutputType = PipeOutputType.ConvectionCoefficientOverallPipeIn
        End With

        idx = 4
        With PipeProfileParameters(idx)
            .Description = VisualPrefList.GetDescriptionFromADOName("Density_Total")
            .InletPipeOutputType = PipeOutputType.DensityStagnationPipeIn
            .OutletPipeOutputType = PipeOutputType.DensityStagnationPipeOut
        End With

        idx = 5
        With PipeProfileParameters(idx)
            .Description = VisualPrefList.GetDescriptionFromADOName("Density_Static")
            .InletPipeOutputType = PipeOutputType.DensityStaticPipeIn
            .OutletPipeOutputType = PipeOutputType.DensityStaticPipeOut
        End With

        idx = 6
        With PipeProfileParameters(idx)
            .Description = VisualPrefList.GetDescriptionFromADOName("Enthalpy_Total")
            .InletPipeOutputType = PipeOutputType.EnthalpyStagnationPipeIn
            .OutletPipeOutputType = PipeOutputType.EnthalpyStagnationPipeOut
        End With

        idx = 7
        With PipeProfileParameters(idx)
            .Description = VisualPrefList.GetDescriptionFromADOName("Enthalpy_Static")
            .InletPipeOutputType = PipeOutputType.EnthalpyStaticPipeIn
            .OutletPipeOutputType = PipeOutputType.EnthalpyStaticPipeOut
        End With

        idx = 8
        With PipeProfileParameters(idx)
            .Description = VisualPrefList.GetDescriptionFromADOName("FrictionFactor")
            .InletPipeOutputType = PipeOutputType.FrictionPipeIn
            .OutletPipeOutputType = PipeOutputType.FrictionPipeIn
        End With

        idx = 9
        With PipeProfileParameters(idx)
            .Description = VisualPrefList.GetDescriptionFromADOName("MachNumber")
            .InletPipeOutputType = PipeOutputType.MachNumberPipeIn
            .OutletPipeOutputType = PipeOutputType.MachNumberPipeOut
        End With

        idx = 11
        With PipeProfileParameters(idx)
            .Description = VisualPrefList.GetDescriptionFromADOName("Pressure_Total")
            .InletPipeOutputType = PipeOutputType.PressureStagnationPipeIn
            .OutletPipeOutputType = PipeOutputType.PressureStagnationPipeOut
        End With

        idx = 12
        With PipeProfileParameters(idx)
            .Description = VisualPrefList.GetDescriptionFromADOName("Pressure_Static")
            .InletPipeOutputType = PipeOutputType.PressureStaticPipeIn
            .OutletPipeOutputType = PipeOutputType.PressureStaticPipeOut
        End With

        idx = 13
        With PipeProfileParameters(idx)
            .Description = VisualPrefList.GetDescriptionFromADOName("ReynoldsNumber")
            .InletPipeOutputType = PipeOutputType.ReynoldsNumberPipeIn
            .OutletPipeOutputType = PipeOutputType.ReynoldsNumberPipeOut
        End With

        idx = 19
        With PipeProfileParameters(idx)
            .Description = VisualPrefList.GetDescriptionFromADOName("Velocity_Sound")
            .InletPipeOutputType = PipeOutputType.SoundVelocityPipeIn
            .OutletPipeOutputType = PipeOutputType.SoundVelocityPipeOut
        End With

        idx = 14
        With PipeProfileParameters(idx)
            .Description = VisualPrefList.GetDescriptionFromADOName("SpecificHeat_ConstPress")
            .InletPipeOutputType = PipeOutputType.SpecificHeatConstPressurePipeIn
            .OutletPipeOutputType = PipeOutputType.SpecificHeatConstPressurePipeOut
        End With

        idx = 15
        With PipeProfileParameters(idx)
            .Description = VisualPrefList.GetDescriptionFromADOName("Temp_Total")
            .InletPipeOutputType = PipeOutputType.TempStagnationPipeIn
            .OutletPipeOutputType = PipeOutputType.TempStagnationPipeOut
        End With

        idx = 16
        With PipeProfileParameters(idx)
            .Description = VisualPrefList.GetDescriptionFromADOName("Temp_Static")
            .InletPipeOutputType = PipeOutputType.TempStaticPipeIn
            .OutletPipeOutputType = PipeOutputType.TempStaticPipeOut
        End With

        idx = 18
        With PipeProfileParameters(idx)
            .Description = VisualPrefList.GetDescriptionFromADOName("Velocity")
            .InletPipeOutputType = PipeOutputType.VelocityIn
            .OutletPipeOutputType = PipeOutputType.VelocityOut
        End With

        idx = 20
        With PipeProfileParameters(idx)
            .Description = VisualPrefList.GetDescriptionFromADOName("Viscosity")
            .InletPipeOutputType = PipeOutputType.ViscosityPipeIn
            .OutletPipeOutputType = PipeOutputType.ViscosityPipeOut
        End With

        idx = 21
        With PipeProfileParameters(idx)
            .Description = VisualPrefList.GetDescriptionFromADOName("VolumetricFlowRate")
            .InletPipeOutputType = PipeOutputType.VolumetricFlowPipeIn
            .OutletPipeOutputType = PipeOutputType.VolumetricFlowPipeOut
        End With

        idx = 17
        With PipeProfileParameters(idx)
            .Description = VisualPrefList.GetDescriptionFromADOName("TemperatureSurfaceIn")
            .InletPipeOutputType = PipeOutputType.WallTemperaturePipeIn
            .OutletPipeOutputType = PipeOutputType.WallTemperaturePipeOut
        End With
        idx = 23
        With PipeProfileParameters(idx)
            .Description = VisualPrefList.GetDescriptionFromADOName("TemperatureOuterSurface")
            .InletPipeOutputType = PipeOutputType.TemperatureOuterSurfaceIn
            .OutletPipeOutputType = PipeOutputType.TemperatureOuterSurfaceOut
        End With
        idx = 10
        With PipeProfileParameters(idx)
            .Description = VisualPrefList.GetDescriptionFromADOName("MassFlowRate")
            .InletPipeOutputType = PipeOutputType.MassFlowRate
            .OutletPipeOutputType = PipeOutputType.MassFlowRate
        End With
        idx = 22
        With PipeProfileParameters(idx)
            .Description = VisualPrefList.GetDescriptionFromADOName("ResidenceTime")
            .InletPipeOutputType = PipeOutputType.ResidenceTimeIn
            .OutletPipeOutputType = PipeOutputType.ResidenceTimeIn
        End With


    End Sub


    ''' <summary> Copy Graph data to the windows clipboard </summary>
    ''' <param name="LocalGraph">Name to represent the instance of the graph active on the visual window.</param>
    ''' <param name="ParentForm">Name of the Form that parents the graph.</param>
    ''' <remarks>This procedure will copy the data from the desired graph onto the windows clipboard for pasting in other formats.</remarks>
    Public Sub CopyGraphData(ByVal LocalGraph As RENVEVIAGraph, Optional ByVal ParentForm As System.Windows.Forms.Form = Nothing)
        ' SetText replaces the clipboard contents with the string that the graph's GetDataString
        ' builds for the given parent form.
        System.Windows.Forms.Clipboard.SetText(LocalGraph.GetDataString(ParentForm))
    End Sub

    ''' <summary>Copy graph data into String format.</summary>
    ''' <param name="graphData">Chart control that contains the graph data. When omitted, all graphs of the active graph form are copied.</param>
    ''' <param name="Series">Object that contains the plot data.</param>
    ''' <param name="Separator">String value representing the data separator.</param>
    ''' <returns>String containing the data points.</returns>
    ''' <remarks>Calls the BuildGraphDataStr(Series) when necessary to extract all data points for plotting.</remarks>
    ''' <example>
    ''' <code>graphstring = CopyGraphDataToStr() ' For copying all series on the graph.
    ''' graphstring = CopyGraphDataToStr(graph, series) ' For copying the data of a specified series from the given graph. graph = GraphForm.GRA_Data and series = GraphForm.GRA_Data.Series(index)
    ''' </code>
    ''' </example>
    Friend Function CopyGraphDataToStr(Optional ByVal graphData As DevExpress.XtraCharts.ChartControl = Nothing, Optional ByVal Series As Series = Nothing,
                                       Optional ByVal Separator As String = vbTab) As Object

        Dim CurrentLine As System.Text.StringBuilder
        Dim DataString As New System.Text.StringBuilder

        Dim DataLines As New List(Of System.Text.StringBuilder)
        Dim FirstGraphDone As Boolean = False

        Dim GraphCollection As New List(Of GraphForm)
        Dim StackedGraphs As Boolean = False
        Dim MoreThanOnePlotSelected As Boolean
        Dim MoreThanOneStackedGraph As Boolean
        Dim TransientWithHeScaleGraph As Boolean

        'Attempt to resolve 'System exceeded available memory issue'
        Try

            Cursor.Current = Cursors.WaitCursor ' Sets the cursor to the Windows "Waiting" 

            ' With no chart given, every graph of the active graph form is copied. The three flags
            ' set here only shape the hints shown after an out-of-memory failure.
            If graphData Is Nothing Then
                GraphCollection = FORMGraph.GetGraphs
                If FORMGraph.GraphGraphset.GraphType = GraphDataForm.formusageEnum.formusageTransientWHJctData Or FORMGraph.GraphGraphset.GraphType = GraphDataForm.formusageEnum.formusageTransientWHPipeData Then
                    TransientWithHeScaleGraph = True
                End If
                If GraphCollection(0).GRA_Data.Series.Count > 1 Then
                    MoreThanOnePlotSelected = True
                End If
                If GraphCollection.Count > 1 Then
                    StackedGraphs = True
                End If

                MoreThanOneStackedGraph = (GraphCollection.Count > 1)
                ' Graphs are walked from last to first. The first one processed passes
                ' FirstGraphDone False and adds new lines. Each later graph passes True and
                ' appends its columns to those same lines, so the graphs sit side by side.
                ' StackedGraphs is passed as the header switch, so more than one graph means
                ' header rows.
                For GraphNumber As Integer = GraphCollection.Count - 1 To 0 Step -1
                    With GraphCollection(GraphNumber)
                        BuildGraphDataStr(.GRA_Data, Series, DataLines, FirstGraphDone, Separator, StackedGraphs)
                    End With

                    FirstGraphDone = True
                Next

            Else
                ' For a single chart StackedGraphs stays False, so headers appear only if
                ' BuildGraphDataStr turns them on itself.
                BuildGraphDataStr(graphData, Series, DataLines, FirstGraphDone, Separator, StackedGraphs)
            End If
            ' Joins the lines with CRLF, including one after the last line.
            For Each CurrentLine In DataLines
                DataString.Append(CurrentLine.ToString & vbCrLf)
            Next
            DataLines.Clear()

            Return DataString.ToString

        Catch ex As Exception

            ' Detects an out-of-memory failure from the message text, then asks whether to show
            ' hints. The hints offered depend on which flags were set before the failure. Any
            ' failure makes the function return a single space.
            If ex.Message.ToUpper.Contains("MEMORY") Then
                Dim msg As String
                msg = "System has exceeded available memory. Cannot complete the copy operation."
                msg = msg + vbCrLf + vbCrLf + "Do you want to see suggestions to resolve this issue?"
                If ShowMessage(msg, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Nothing, -1, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                    msg = "Suggestions to resolve the 'exceeded available memory' issue:"
                    msg = msg + vbCrLf + vbCrLf + " - Set your 'User Options > Other > Data Points per Graph' to a smaller number."
                    If MoreThanOnePlotSelected Then
                        msg = msg + vbCrLf + vbCrLf + " - Remove some of the selected plots for this graph."
                    End If
                    If MoreThanOneStackedGraph Then
                        msg = msg + vbCrLf + vbCrLf + " - Remove some of the graphs from the list of stacked graphs."
                    End If
                    If TransientWithHeScaleGraph Then
                        msg = msg + vbCrLf + vbCrLf + " - Narrow the time range for this transient graph."
                    End If
                    ShowMessage(msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, -1, MessageBoxDefaultButton.Button1)
                End If
            Else
                ShowMessage(ex, MessageBoxButtons.OK, 48)
            End If
            Return " "
        Finally
            ' Runs after success and after failure, so the wait cursor is restored either way.
            Cursor.Current = Cursors.Default ' Sets the cursor back to the default
        End Try

    End Function

    ''' <summary>
    ''' Writes one chart's visible series as rows of text into datalines, which is how its output
    ''' reaches the caller. The function sets no return value. With headers on, entry 0 holds axis
    ''' titles and entry 1 holds legend names, followed by one line per point index. With
    ''' AfterFirstGraph True it appends to the lines an earlier call made instead of adding new
    ''' ones. Example with a tab separator and series A and B at X 1 with Y 10 and 20: "X,Y,Y", then
    ''' ",A,B", then "1,10,20".
    ''' </summary>
    Private Function BuildGraphDataStr(ByRef LocalGraph As DevExpress.XtraCharts.ChartControl, ByVal Series As Series, ByRef datalines As List(Of System.Text.StringBuilder),
                                      ByVal AfterFirstGraph As Boolean, ByVal Separator As String, ByVal IncludeHeaders As Boolean)
        Dim XValuesSame As Boolean
        Dim GraphType() As Integer
        Dim LineOfData As System.Text.StringBuilder
        Dim LegendList As New List(Of String)
        ' Axis titles are read from the original chart, which these casts expect to use a
        ' SwiftPlotDiagram.
        Dim XLabelStr As String = CType(CType(LocalGraph.Diagram, DevExpress.XtraCharts.SwiftPlotDiagram).AxisX, DevExpress.XtraCharts.Axis2D).Title.Text
        Dim YLabelStr As String = CType(CType(LocalGraph.Diagram, DevExpress.XtraCharts.SwiftPlotDiagram).AxisY, DevExpress.XtraCharts.Axis2D).Title.Text

        Dim SecYLabelStr As New List(Of String)


        Dim GraphIndex As Integer
        Dim DataIndex As Integer
        Dim ArrayIndex As Integer
        Dim SubsetIndex As Integer
        Dim LineCounter As Integer, NumRows As Integer
        Dim NumPointsArr As Integer
        Dim NumPointsInSeries As Integer
        Dim XArray(,) As Double, YArray(,) As Double
        Dim LegEndAlreadyOnList() As Boolean
        Dim JunctionSeries As Boolean

        Dim LineText As System.Text.StringBuilder
        Dim XArray2() As Double, YArray2() As Double
        Dim SecondYAxis As Boolean = False
        Dim ReducedGraph As ChartControl


        If EXE_Mode Then On Error Resume Next

        LineOfData = New System.Text.StringBuilder
        LineText = New System.Text.StringBuilder
        ' Works on a clone so that removing hidden series leaves the displayed chart untouched.
        ' The clone is disposed at the end.
        ReducedGraph = DirectCast(LocalGraph.Clone, DevExpress.XtraCharts.ChartControl)

        ' remove hidden series and collect the names of the secondary axis series.
        Dim SecondaryseriesNames As New List(Of String)
        ' Walks backwards so RemoveAt does not shift series still to be visited. Series on the
        ' axis named YAxis2 are collected by legend text so their header can use the secondary
        ' axis title. The Junctions series is not checked for an axis.
        For GraphIndex = ReducedGraph.Series.Count - 1 To 0 Step -1
            If Not ReducedGraph.Series(GraphIndex).Visible Then
                ReducedGraph.Series.RemoveAt(GraphIndex)
                GoTo nextLoop
            End If

            If ReducedGraph.Series(GraphIndex).Name <> "Junctions" Then
                If CType(CType(ReducedGraph.Series(GraphIndex).View, DevExpress.XtraCharts.SwiftPlotSeriesViewBase).AxisY, ChartElementNamed).Name = "YAxis2" Then
                    SecondaryseriesNames.Add(ReducedGraph.Series(GraphIndex).LegendText)
                    GoTo nextLoop
                End If
            End If
nextLoop:
        Next

        ' Any secondary Y axis turns headers on, even for a single chart. Only the first secondary
        ' title is used in the header.
        If Not (CType(LocalGraph.Diagram, DevExpress.XtraCharts.SwiftPlotDiagram).SecondaryAxesY.Count = 0) Then
            SecondYAxis = True
            IncludeHeaders = True
            For ArrayIndex = 0 To CType(LocalGraph.Diagram, DevExpress.XtraCharts.SwiftPlotDiagram).SecondaryAxesY.Count - 1
                SecYLabelStr.Add(CType(CType(LocalGraph.Diagram, DevExpress.XtraCharts.SwiftPlotDiagram).SecondaryAxesY.Item(ArrayIndex), DevExpress.XtraCharts.Axis2D).Title.Text)
            Next
        End If

        'Find out X values present on graph
        With ReducedGraph
            ' GraphType keeps each series' point count so that a shorter series prints blanks past
            ' its end. NumPointsArr is the longest non-Junctions series, and it sets the number of
            ' data lines.
            NumRows = .Series.Count
            ReDim GraphType(NumRows)
            NumPointsArr = 0
            For DataIndex = 0 To NumRows - 1
                If .Series(DataIndex).Name = "Junctions" Then
                    JunctionSeries = True
                ElseIf .Series(DataIndex).Points.Count > NumPointsArr Then
                    NumPointsArr = .Series(DataIndex).Points.Count
                End If
                GraphType(DataIndex) = .Series(DataIndex).Points.Count
            Next
            ' A Junctions series takes one row away. The series are read in order, so the rows are
            ' the first NumRows series.
            If JunctionSeries Then NumRows = NumRows - 1
            If Series Is Nothing Then
                ' The arrays are 1-based in both dimensions, with row as series and column as
                ' point index. Empty points are stored as NaN and later printed as blank cells.
                ReDim XArray(NumRows + 1, NumPointsArr), XArray2(NumPointsArr), YArray(NumRows + 1, NumPointsArr), YArray2(NumPointsArr), LegEndAlreadyOnList(NumPointsArr)

                For DataIndex = 1 To NumRows
                    LegendList.Add(.Series(DataIndex - 1).LegendText)
                    NumPointsInSeries = .Series(DataIndex - 1).Points.Count
                    For LineCounter = 1 To NumPointsInSeries
                        XArray(DataIndex, LineCounter) = CType(.Series(DataIndex - 1).Points(LineCounter - 1), SeriesPoint).NumericalArgument
                        YArray(DataIndex, LineCounter) = CType(.Series(DataIndex - 1).Points(LineCounter - 1), SeriesPoint).Values(0) 'needs x, y[]
                        If (CType((.Series(DataIndex - 1).Points(LineCounter - 1)), SeriesPoint).IsEmpty) Then
                            YArray(DataIndex, LineCounter) = Double.NaN
                        Else
                            YArray(DataIndex, LineCounter) = CType((.Series(DataIndex - 1).Points(LineCounter - 1)), SeriesPoint).Values(0) 'needs x, y[]
                        End If
                    Next LineCounter
                Next DataIndex
            Else
                ' A given series is read alone into row 1, and the chart's own series are not
                ' used.
                NumRows = 1

                ReDim XArray(NumRows, NumPointsArr), XArray2(NumPointsArr), YArray(NumRows, NumPointsArr), YArray2(NumPointsArr), LegEndAlreadyOnList(NumPointsArr)

                NumPointsInSeries = Series.Points.Count
                For LineCounter = 1 To NumPointsInSeries
                    XArray(1, LineCounter) = Series.Points(LineCounter - 1).NumericalArgument

                    If (CType(Series.Points(LineCounter - 1), SeriesPoint).IsEmpty) Then
                        YArray(1, LineCounter) = Double.NaN
                    Else
                        YArray(1, LineCounter) = Series.Points(LineCounter - 1).Values(0) 'needs x, y[](0)
                    End If
                Next LineCounter
            End If
        End With

        'Loop through data to find whether series share the same X values or not
        XValuesSame = AllArrayValuesSame(XArray, NumRows, NumPointsArr)

        ' ReDim resets the flags to False, one per row. The flag for row N means its X values
        ' differ from those of row N-1, so that series gets its own X column in the headers and
        ' the data.
        ReDim LegEndAlreadyOnList(NumRows)
        If Not XValuesSame Then
            ReDim YArray2(0 To NumPointsArr), XArray2(0 To NumPointsArr)
            With ReducedGraph
                ' Compares each row's X values with the row before it. YArray2 only holds the
                ' earlier row here. Example: A at X 1,2 and B at X 1.5,2.5 differ, so B's flag is
                ' set and B prints with its own X column.
                For LineCounter = 2 To NumRows
                    For SubsetIndex = 1 To NumPointsArr
                        YArray2(SubsetIndex) = XArray(LineCounter - 1, SubsetIndex)
                        XArray2(SubsetIndex) = XArray(LineCounter, SubsetIndex)
                    Next SubsetIndex
                    If Not CommonNumbers.CompareArrays(YArray2, XArray2) Then
                        LegEndAlreadyOnList(LineCounter) = True
                    End If

                Next LineCounter

            End With
        End If

        ' Outside BatchMode, more than one series turns headers on. A lone series with no
        ' secondary axis and no stacking therefore prints data lines only.
        If Not BatchMode Then
            If LegendList.Count > 1 Then IncludeHeaders = True
        End If
        'Add x label strings for headers
        LineOfData.Append(XLabelStr + Separator)

        ' Builds both header lines together. Line one starts with the X title, and each later
        ' series adds a separator, plus an empty cell and another X title when it has its own X.
        ' Line two starts empty under X and gets matching blank cells, so each legend sits above
        ' its Y column. Example with differing X: "X,Y,,X,Y" over ",A,,,B".
        For LineCounter = 0 To LegendList.Count - 1
            If LineCounter <> 0 Then
                LineOfData.Append(Separator)
                If LegEndAlreadyOnList(LineCounter + 1) = True Then
                    LineOfData.Append(Separator & XLabelStr & Separator)
                    LineText.Append(Separator & Separator)
                End If
            End If

            If (SecondYAxis) AndAlso (SecondaryseriesNames.Contains(LegendList(LineCounter))) Then
                LineOfData.Append(SecYLabelStr(0))
            Else
                LineOfData.Append(YLabelStr)
            End If
            ' Commas inside a legend are dropped when a comma is the separator, so they do not
            ' split the cell.
            If LegendList(LineCounter).Contains(",") AndAlso Separator = "," Then
                LegendList(LineCounter) = LegendList(LineCounter).Replace(",", "")
            End If
            LineText.Append(Separator & LegendList(LineCounter))
        Next LineCounter


        ' A later chart appends its headers to entries 0 and 1 behind three separators, which
        ' leaves two empty columns between charts.
        If IncludeHeaders Then
            If AfterFirstGraph Then
                datalines.Item(0).Append(Separator & Separator & Separator & LineOfData.ToString)
                If LegendList.Count > 1 Then
                    datalines.Item(1).Append(Separator & Separator & Separator & LineText.ToString)
                End If
            Else
                datalines.Add(LineOfData)
                If LegendList.Count > 1 Then
                    datalines.Add(LineText)
                End If
            End If
        End If

        ' Data lines start after the header lines: index 2 when there is a legend line, 1 with
        ' titles only, and 0 with no headers.
        LineCounter = 0
        If IncludeHeaders Then
            If LegendList.Count > 1 Then
                LineCounter = 2
            Else
                LineCounter = 1
            End If
        End If
        Dim SeriesYArgument As String
        ' For each point index, cells are written series by series. A point index past a series'
        ' own count, or a NaN value, becomes an empty string.
        For SubsetIndex = 1 To NumPointsArr
            LineText = New System.Text.StringBuilder
            For ArrayIndex = 1 To NumRows
                If SubsetIndex > GraphType(ArrayIndex - 1) Then
                    SeriesYArgument = ""
                Else
                    SeriesYArgument = ToSTR(YArray(ArrayIndex, SubsetIndex))
                End If
                If ToUpperAFT(SeriesYArgument) = "NAN" Then
                    SeriesYArgument = ""
                End If
                ' Stacked mode appends to lines made by the first chart processed, so they must
                ' already exist at this LineCounter. The first series gets three separators before
                ' its X and Y. A later series adds only Y when it shares X with the previous
                ' series, or an empty cell plus X and Y when it does not.
                If AfterFirstGraph Then 'stacked graphs
                    If Not LegEndAlreadyOnList(ArrayIndex) Then
                        If ArrayIndex > 1 Then
                            datalines.Item(LineCounter).Append(Separator & SeriesYArgument)
                        ElseIf SeriesYArgument = "" Then
                            datalines.Item(LineCounter).Append(Separator & Separator & Separator & "" & Separator & "")
                        Else
                            datalines.Item(LineCounter).Append(Separator & Separator & Separator & ToSTR(XArray(ArrayIndex, SubsetIndex)) & Separator & SeriesYArgument)
                        End If
                    Else
                        If ArrayIndex > 1 Then
                            If SeriesYArgument = "" Then
                                datalines.Item(LineCounter).Append(Separator & Separator & "" & Separator & "")
                            Else
                                datalines.Item(LineCounter).Append(Separator & Separator & ToSTR(XArray(ArrayIndex, SubsetIndex)) & Separator & SeriesYArgument)
                            End If
                        ElseIf SeriesYArgument = "" Then
                            datalines.Item(LineCounter).Append(Separator & Separator & Separator & "" & Separator & "")
                        Else
                            datalines.Item(LineCounter).Append(Separator & Separator & Separator & ToSTR(XArray(ArrayIndex, SubsetIndex)) & Separator & SeriesYArgument)
                        End If
                    End If
                Else 'no stacked-graphs
                    ' Without stacking, the first series starts a new line with X and Y, and later
                    ' series append to that line at LineCounter. A blank first cell still writes
                    ' an empty X and Y so the columns keep their places.
                    If Not LegEndAlreadyOnList(ArrayIndex) Then
                        If ArrayIndex > 1 Then
                            datalines.Item(LineCounter).Append(Separator & SeriesYArgument)
                        Else
                            If SeriesYArgument = "" Then
                                datalines.Add(LineText.Append("" & Separator & ""))
                            Else
                                datalines.Add(LineText.Append(ToSTR(XArray(ArrayIndex, SubsetIndex)) & Separator & SeriesYArgument))
                            End If
                        End If
                    Else
                        If ArrayIndex > 1 Then
                            If SeriesYArgument = "" Then
                                datalines.Item(LineCounter).Append(Separator & Separator & "" & Separator & "")
                            Else
                                datalines.Item(LineCounter).Append(Separator & Separator & ToSTR(XArray(ArrayIndex, SubsetIndex)) & Separator & SeriesYArgument)
                            End If
                        Else
                            If SeriesYArgument = "" Then
                                datalines.Add(LineText.Append("" & Separator & ""))
                            Else
                                datalines.Add(LineText.Append(ToSTR(XArray(ArrayIndex, SubsetIndex)) & Separator & SeriesYArgument))
                            End If
                        End If
                    End If
                End If
            Next ArrayIndex
            ' There is one output line per point index, so LineCounter follows the line that the
            ' first series just added or that the first chart made.
            LineCounter = LineCounter + 1
        Next SubsetIndex
        ReducedGraph.Dispose()


    End Function

End Module
