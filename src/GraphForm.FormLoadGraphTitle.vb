' Initializes the graph user control and supplies the helpers it uses for axis titles, the
' data-point tree, animation stepping and Min/Max line colours. Form_Load runs once and, outside
' the designer, wires the toolbar and chart, then derives WorkspacePref.ColorRGB from
' WorkspacePref.ColorArray before SetDemoColors runs. Axis titles keep their units in each axis
' Tag, so GraphTitleGetUnits, GraphTitleGetParm and GraphTitleStripUnits split a title into
' parameter and units, and SameYParameterCheck and SameYParameterSetScale compare the two Y axes
' that way. resetMinMaxColors must refill the shared nextRedColors and nextBlueColors queues
' before GetColorforSeries takes colours from them.
Option Strict Off
Option Explicit On 

Imports DevExpress.XtraBars
Imports DevExpress.XtraCharts

Partial Friend Class GraphForm
    Inherits System.Windows.Forms.UserControl

  ' Used to manage colorization of P_Min and P_Max Lines

  Friend Sub Form_Load(eventSender As System.Object, eventArgs As System.EventArgs) Handles MyBase.Load
    Dim i As Integer
    Dim J As Integer
    ' RGBValues and X are sized 3 and used from index 1, so element 0 of each stays unused.
    Dim RGBValues As Double(,)
    Dim X() As Double
    Dim Pow As Integer
    Dim strTEMP, strText As String
    Dim CurKey As Integer

    ' In the designer none of the runtime objects below exist, so nothing else is set up.
    If DesignMode Then Exit Sub

    sld_AnimateTime.ColorElapsedInner = SystemColors.ControlDark
    sld_AnimateTime.ColorElapsedOuter = SystemColors.ControlDark
    sld_AnimateSpeed.ColorElapsedInner = SystemColors.ControlDark
    sld_AnimateSpeed.ColorElapsedOuter = SystemColors.ControlDark

    AddHandler GraphGraphset.PropertiesChanged, AddressOf GraphPropertiesChanged
    clear(False)

    ' The toolbar is shown only when the control sits directly inside a GraphTilerGraphUC.
    If TypeOf Me.Parent Is GraphTilerGraphUC Then
      ShowToolbar(True)
    Else
      ShowToolbar(False)
    End If
    CommonControls.SetFonts(Me)

    ' All RENVEVIABarButtonItem entries share CommandClick, so a new button of that type is wired
    ' up automatically.
    For Each ctl As BarItem In BarManager1.Items
      If TypeOf ctl Is RENVEVIABarButtonItem Then AddHandler ctl.ItemClick, AddressOf CommandClick
    Next

    AnimationMode = AnimationModeEnum.AnimationModeNotUsed
    RunningSolverForSystemCurve = False
    Me.Tag = PrimaryWindowEnum.GRAPH_RESULTS_WINDOW

    With GRA_Data
      .SetBounds(16, 24, 0, 0, BoundsSpecified.X + BoundsSpecified.Y)
      .Series.Clear()
      .Text = AFTAppName & " Graph"
      .Dock = DockStyle.Fill
      .BringToFront()
    End With

    SetupSpeedSlider()
    sld_AnimateSpeed.Value = 10

    ' The next loops build a 3 by 3 matrix from digits of nine ColorArray entries around ColorKey,
    ' with X(1..3) set to 3, 2, 1.
    ReDim RGBValues(3, 3)
    ReDim X(3)
    Pow = 3
    CurKey = WorkspacePref.ColorKey

    For J = 1 To 3
      X(J) = Pow
      For i = 1 To 3
        ' Row J reads entries CurKey-J+1 to CurKey-J+3, so row 1 reads CurKey to CurKey+2 and row
        ' 3 reads CurKey-2 to CurKey; Str puts a leading space before a non-negative number.
        strTEMP = Str(WorkspacePref.ColorArray(CurKey - J + i))
        ' Too few characters to take 3 digits at this row's offset gives the fallback 1.23.
        If strTEMP.Length < Pow * 3 Then
          strTEMP = "1" & DecimalSymbol & "23"
        Else
          ' Takes the 3 characters starting Pow*3 from the end, so row 1 uses the first 3 of the
          ' last 9: " 456789012" gives "456", then "4" & DecimalSymbol & "56".
          strTEMP = strTEMP.Substring(strTEMP.Length - Pow * 3)
          strTEMP = strTEMP.Substring(0, 3)
          strTEMP = strTEMP.Substring(0, 1) & DecimalSymbol & strTEMP.Substring(1)
          ' A zero result is replaced by 1.23, so no matrix entry is ever zero.
          If strTEMP = "0" & DecimalSymbol & "00" Then strTEMP = "1" & DecimalSymbol & "23"
        End If
        If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
          strText = "R=" & ToSTR(J) & " C=" & ToSTR(i) & " S=" & strTEMP
          WriteDebugLineToFile("GraphForm: " & strText)
        End If
        ' Under Option Strict Off the string is converted to Double using the current culture,
        ' which is why DecimalSymbol is used to build it.
        RGBValues(J, i) = strTEMP
      Next i
      Pow -= 1
      ' Pow runs 3, 2, 1; the reset to 3 only happens after the last row.
      If Pow <= 0 Then Pow = 3
    Next J

    If GeneralDebugFlag = gendebugEnum.gendebugStatup then WriteDebugLineToFile("GraphForm: Getting RGB Settings")
    ' X holds 3, 2, 1 going in, and its contents after the call are copied to ColorRGB(1..3).
    Call GaussElimStandard(RGBValues, X, UBound(X))
    For i = 1 To UBound(X)
      WorkspacePref.ColorRGB(i) = X(i)
      If GeneralDebugFlag = gendebugEnum.gendebugMatLib then WriteDebugLineToFile( "WorkspacePref.ColorRGB(" & i.ToString & ") = " & WorkspacePref.ColorRGB(i).ToString )
    Next i

    If GeneralDebugFlag = gendebugEnum.gendebugStatup then WriteDebugLineToFile("GraphForm: Setting Colors")
    ' Runs only after ColorRGB has been filled by the loop above.
    SetDemoColors()
    If GeneralDebugFlag = gendebugEnum.gendebugStatup then WriteDebugLineToFile("GraphForm:Load Done")

    ' Setup error icons
    ilErrors.Images.Add(My.Resources.Small_Dot_Grey_fwdw_09)
    ' Added in this order, so the grey dot is image index 0 and the help icon index 1.
    ilErrors.Images.Add(My.Resources.aft16_Help)

    tb_gr_Save.Visible = False
    tb_gr_SaveAs.Visible = False
    tb_gr_SaveOverwrite.Visible = False
    tb_GR_SelectGraphData.Visible = False
    tb_gr_GraphGuide.Visible = False

    ' Only the first link of each item loses its group separator.
    tb_GR_Copy.Links(0).BeginGroup = False

    tb_gr_SaveOverwrite.Links(0).BeginGroup = False


  End Sub

  Private Sub SLD_AnimateTime_Scroll(eventSender As System.Object, eventArgs As System.EventArgs) Handles sld_AnimateTime.Scroll
    Dim animatetimestep As Integer
    Dim animatetime As Single

    With sld_AnimateTime
      ' For any other AnimationType the step stays 0, so the label shows StartTime.
      If AnimationType = paramValEnum.paramValAnimateOutfile Then
        animatetimestep = .Value * COMPDATA.TransientControl.Frequency
      ElseIf AnimationType = paramValEnum.paramValAnimateSolver Then
        animatetimestep = .Value
      End If
      ' Example: slider 5 with Frequency 10 gives step 50; TimeStep 0.001 and TimeFactor 1 with
      ' StartTime 0 give 0.05, shown as 5.00000E-02.
      animatetime = CSng((animatetimestep * COMPDATA.SectioningData.TimeStep) * TimeFactor) + COMPDATA.TransientControl.StartTime
    End With

    LBL_Time.Text = Format(animatetime, "0.00000E+00")
    LBL_TimeStep.Text = ToSTR(animatetimestep)

  End Sub

  Friend Sub BTN_PreviousStep_Click(sender As System.Object, e As System.EventArgs) Handles BTN_PreviousStep.Click
    Dim Master As GraphForm
    Dim Slave As GraphForm

    ' The error-skip mode applies only when EXE_Mode is set, so other runs still raise errors.
    If EXE_Mode = True Then On Error Resume Next

    If AnimationType = paramValEnum.paramValAnimateOutfile Then

      'For Animation Use of a link the the GraphForm
      Master = Me

      Master.StepAnimation(False)
      RaiseEvent AnimationStepped(Me, AnimationMode)

      ' This graph steps first and raises AnimationStepped, then each graph in GraphsToAnimate
      ' takes the same step back.
      For Each Slave In GraphsToAnimate
        Slave.StepAnimation(False)
      Next

    End If

  End Sub

  ''' <summary>
  ''' Mirrors BTN_PreviousStep_Click, stepping this graph and each of GraphsToAnimate forward.
  ''' </summary>
  Friend Sub BTN_NextStep_Click(sender As System.Object, e As System.EventArgs) Handles BTN_NextStep.Click
    Dim Master As GraphForm
    Dim Slave As GraphForm

    If EXE_Mode = True Then On Error Resume Next

    If AnimationType = paramValEnum.paramValAnimateOutfile Then

      'For Animation Use of a link the the GraphForm
      Master = Me

      Master.StepAnimation(True)
      RaiseEvent AnimationStepped(Me, AnimationMode)

      For Each Slave In GraphsToAnimate
        Slave.StepAnimation(True)
      Next

    End If

  End Sub

  Public Function SameYParameterCheck() As Boolean

    Dim ParameterY As String
    Dim ParameterY2 As String
    Dim UnitsY As String
    Dim UnitsY2 As String

    'Check if Axis 2 is not empty, and does not match y-Parameter
    If GraphAxisY2.Title.Tag Is Nothing Then
      ' An empty Y2 title tag means there is no second parameter, so the axes cannot match.
      Return False
    ElseIf GraphAxisY2.Title.Tag.ToString.Trim = "" Then
      Return False
    Else
      Try
        'Extract Y Parameter
        If GraphAxisY.Tag.ToString.Trim = "" Then
          ' The parameter is the title tag with the units text held in the axis Tag removed; any
          ' exception leaves the Boolean default of False as the result.
          ParameterY = GraphAxisY.Title.Tag.ToString
        Else
          ParameterY = GraphAxisY.Title.Tag.ToString.Replace(GraphAxisY.Tag.ToString, "").Trim
        End If
        'Extract Y2 Parameter
        If GraphAxisY2.Tag.ToString.Trim = "" Then
          ParameterY2 = GraphAxisY2.Title.Tag.ToString
        Else
          ParameterY2 = GraphAxisY2.Title.Tag.ToString.Replace(GraphAxisY2.Tag.ToString, "").Trim
        End If
        'Extract Units
        UnitsY = GraphAxisY.Tag.ToString.Replace("(", "").Replace(")", "")
        UnitsY2 = GraphAxisY2.Tag.ToString.Replace("(", "").Replace(")", "")

        'Check if the Parameters are the same
        If ParameterY = ParameterY2 Then Return True Else Return False
      Catch ex As Exception

      End Try
    End If

  End Function

  Public Sub SameYParameterSetScale()
    '*********************************************************************************************
    ' Objective: If y parameters of both axis are same, then try to match scale.
    '*********************************************************************************************
    Dim ParameterY As String
    Dim ParameterY2 As String
    Dim UnitsY As String
    Dim UnitsY2 As String
    Dim ConvAxis2Max As Double
    Dim ConvAxis2Min As Double
    Dim AxisMinYValDummy As Double
    Dim AxisMaxYValDummy As Double
    Dim MajorGrid As Double
    Dim SeriesIDX As Integer

    If (GraphAxisY2.Title.Tag Is Nothing) Then Exit Sub

    If GraphAxisY2.Title.Tag.ToString.Trim = "" Then Exit Sub

    Try
      ' Y2 auto range is switched off once a Y2 title tag exists, before the parameters are
      ' compared.
      GraphAxisY2.WholeRange.Auto = False
      'Extract Y Parameter
      If GraphAxisY.Tag.ToString.Trim <> "" Then
        ParameterY = GraphAxisY.Title.Tag.ToString.Replace(GraphAxisY.Tag.ToString, "").Trim
      Else
        ParameterY = GraphAxisY.Title.Tag.ToString
      End If
      'Extract Y2 Parameter
      If GraphAxisY2.Tag.ToString.Trim <> "" Then
        ParameterY2 = GraphAxisY2.Title.Tag.ToString.Replace(GraphAxisY2.Tag.ToString, "").Trim
      Else
        ParameterY2 = GraphAxisY2.Title.Tag.ToString
      End If
      'Extract Units
      UnitsY = GraphTitleGetUnits(GraphAxisY.Tag.ToString)
      UnitsY2 = GraphTitleGetUnits(GraphAxisY2.Tag.ToString)
      Try
        If UnitsY.Trim = "" Then : Else : UnitsY = UnitsY.Substring(1) : UnitsY = UnitsY.Substring(0, UnitsY.Length - 1) : End If
        If UnitsY2.Trim = "" Then : Else : UnitsY2 = UnitsY2.Substring(1) : UnitsY2 = UnitsY2.Substring(0, UnitsY2.Length - 1) : End If
      Catch ex As Exception : End Try
      'Check if the Parameters are the same
      If ParameterY = ParameterY2 Then
        ' With equal units the Y2 range is left as it is; with different units the Y range is
        ' converted so both axes show the same span.
        If UnitsY = UnitsY2 Then : Else
          'ConvAxis2Max/Min are y-values of axis 1 in axis 2 units i.e. y' values
          ConvAxis2Max = ConvertValue(TransObjTypeEnum.TransObjTypePipe, GraphAxisY.WholeRange.MaxValue, UnitsY2, UnitsY)
          ConvAxis2Min = ConvertValue(TransObjTypeEnum.TransObjTypePipe, GraphAxisY.WholeRange.MinValue, UnitsY2, UnitsY)
          'Set difference between Max and 3 to be equal for both Y and Y2
          GraphAxisY2.WholeRange.MaxValue = ConvAxis2Max
          GraphAxisY2.WholeRange.MinValue = ConvAxis2Min
          ' Only the spacing output of SetMinMaxVals is used, rounded by RoundNumber to set the Y2
          ' grid spacing.
          RENVEVIAGraph.SetMinMaxVals(ConvAxis2Min, ConvAxis2Max, AxisMinYValDummy, AxisMaxYValDummy) 'Cal gridlines that yield nice axis values
          MajorGrid = RoundNumber(AxisMaxYValDummy, 1, 2) 'get a nice number
          GraphAxisY2.NumericScaleOptions.GridSpacing = MajorGrid
          GraphAxisY2.MinorCount = 1 'this results in 2 gridlines per max.
        End If
        ' When the parameters match, every SwiftPlot series drawn on the secondary axis is hidden,
        ' whether or not the units were converted.
        For SeriesIDX = 0 To GRA_Data.Series.Count - 1
          ' The "Junctions" series is never hidden here.
          If GRA_Data.Series.Item(SeriesIDX).Name = "Junctions" Then Continue For
          If TypeOf GRA_Data.Series.Item(SeriesIDX).View Is SwiftPlotSeriesView Then
            If TypeOf CType(GRA_Data.Series.Item(SeriesIDX).View, SwiftPlotSeriesView).AxisY Is SwiftPlotDiagramSecondaryAxisY Then
              GRA_Data.Series.Item(SeriesIDX).Visible = False
            End If
          End If
        Next SeriesIDX
      End If
    Catch ex As Exception

    End Try
  End Sub

  ''' <summary>
  ''' Returns the units part of a title, starting at its first "(", or "" for Nothing, no "(" or an
  ''' error.
  ''' </summary>
  Public Function GraphTitleGetUnits(ByVal str As String) As String

    Dim parenCount As Integer = 0

    If str Is Nothing Then Return ""
    Try
      If str.Contains("(") Then
        str = str.Substring(str.IndexOf("(")).Trim
        ' Example: "Flow (ref) (lbm/s)" becomes "(ref) (lbm/s)", which splits into 3 parts on ")",
        ' so only "(lbm/s)" after the last "(" is kept.
        parenCount = str.Split(")").Length
        If parenCount > 2 Then
          ' A title ending in "))" such as "Area (ft(2))" is kept whole, so nested parentheses
          ' stay with the units.
          If str.Substring(str.Length - 2) = "))" Then : Else : str = str.Substring(str.LastIndexOf("("))
          End If
        End If
        Return str
      Else
        Return ""
      End If
    Catch ex As Exception
      Return ""
    End Try

  End Function

  ''' <summary>
  ''' Example: "Pressure (psia)" gives units "(psia)" and returns "Pressure"; every copy of the
  ''' units text is removed before trimming.
  ''' </summary>
  Public Function GraphTitleGetParm(ByVal str As String) As String
    Dim parenCount As Integer = 0

    Try
      If str = "" Then Return "" ' Return nothing if no title string supplied
      Dim strUnits As String
      strUnits = GraphTitleGetUnits(str)
      If strUnits = "" Then Return str ' return complete string if there no units 
      Return str.Replace(strUnits, "").Trim
    Catch ex As Exception
      Return ""
    End Try

  End Function

  ''' <summary>
  ''' The axis Tag holds the units text removed from the title; unlike GraphTitleGetParm the result
  ''' is not trimmed, and any exception yields "".
  ''' </summary>
  Public Function GraphTitleStripUnits(ByVal GraphArea As GraphAreaEnum) As String

    Try
      Select Case GraphArea
        Case GraphAreaEnum.XAxis
          If GraphAxisX.Tag.ToString.Trim = "" Then Return GraphAxisX.Title.Text Else Return GraphAxisX.Title.Text.Replace(GraphAxisX.Tag.ToString, "")
        Case GraphAreaEnum.YAxis
          ' Only the Y axis checks for a missing Tag before using it.
          If GraphAxisY.Tag Is Nothing Then Return ""
          If GraphAxisY.Tag.ToString.Trim = "" Then Return GraphAxisY.Title.Text Else Return GraphAxisY.Title.Text.Replace(GraphAxisY.Tag.ToString, "")
        Case GraphAreaEnum.YAxis2
          If GraphAxisY2.Tag.ToString.Trim = "" Then Return GraphAxisY2.Title.Text Else Return GraphAxisY2.Title.Text.Replace(GraphAxisY2.Tag.ToString, "")
        Case Else
          Return ""
      End Select
    Catch ex As Exception
      Return ""
    End Try
  End Function

  ' Redraws the DataPoint tree
  Public Sub ShowDataPointData(ByVal clear As Boolean)
    Dim yval1 As Double
    Dim xval As Double
    Dim lastVal As Long

    Dim XLen, YLen As Integer
    Dim mj1, mn1 As Long
    Dim mj2, mn2 As Long
    Dim mj3 As Long

    Dim nd2 As TreeNode
    Dim nd1 As TreeNode
    Dim ndIntr As TreeNode

    Dim ser As Series

    Dim selectNodeExpanded As Boolean
    Dim selectNode As Boolean

    Dim procn As Integer
    Dim SeriesIDX As Integer
    Dim PointIDX As Integer
    Dim psid As Integer = 0
    Dim pnid As Integer = 0

    ' Records the selection by position: a top-level node stores its index and expanded state, a
    ' point node stores its parent index and its own index.
    Dim prsnid As Integer = -1
    Dim pmnid As Integer = -1
    If lstData.SelectedNode Is Nothing Then
    ElseIf lstData.SelectedNode.Level = 0 Then

      prsnid = lstData.SelectedNode.Index
      selectNodeExpanded = lstData.SelectedNode.IsExpanded
    Else
      prsnid = lstData.SelectedNode.Parent.Index
      pmnid = lstData.SelectedNode.Index
    End If


    ' Without clear the tree is rebuilt only if it is already empty; otherwise nothing is selected
    ' and the method exits.
    If clear Then lstData.Nodes.Clear()

    Try
      If tb_gr_ShowData.Pressed Or tb_gr_ShowData.Checked Then
        lstData.SuspendLayout()
        If lstData.Nodes.Count = 0 Then
          Cursor = Cursors.WaitCursor

          ' First pass: over visible series, the last point's X sets the max mj1 and min mj3, and
          ' its Y sets the max mj2 and min mn2, all truncated to Long.
          mj1 = Long.MinValue
          mj2 = Long.MinValue
          mj3 = Long.MaxValue
          mn2 = Long.MaxValue
          For SeriesIDX = 0 To GRA_Data.Series.Count - 1
            Try
              ser = GRA_Data.Series(SeriesIDX)
              selectNode = ser.Visible
              If TypeOf GRA_Data.Series(SeriesIDX).View Is SwiftPlotSeriesView Then
                If TypeOf CType(GRA_Data.Series(SeriesIDX).View, SwiftPlotSeriesView).AxisY Is SwiftPlotDiagramSecondaryAxisY Then
                  If ser.Tag Is Nothing OrElse ser.Tag.ToString = "" Then
                    'Ignore these series
                  End If
                End If
              End If

              If selectNode AndAlso ser.Points.Count > 0 Then
                lastVal = ser.Points(ser.Points.Count - 1).NumericalArgument
                If lastVal > mj1 Then mj1 = lastVal
                If lastVal < mj3 Then mj3 = lastVal
                lastVal = ser.Points(ser.Points.Count - 1).Values(0)
                If lastVal > mj2 Then mj2 = lastVal
                If lastVal < mn2 Then mn2 = lastVal
              End If
            Catch ex As Exception
            End Try
          Next SeriesIDX

          ' Pad widths are the formatted length of the largest last X or Y plus one, so "100.0"
          ' gives 6.
          XLen = FormattedNumber(mj1, mj1, mj1, COMPDATA.OutputData.Digits).Length + 1 'Determine length used to Pad
          YLen = FormattedNumber(mj2, mj2, mj2, COMPDATA.OutputData.Digits).Length + 1 'Determine length used to Pad

          For SeriesIDX = 0 To GRA_Data.Series.Count - 1
            ser = GRA_Data.Series(SeriesIDX)
            selectNode = ser.Visible
            If TypeOf GRA_Data.Series(SeriesIDX).View Is SwiftPlotSeriesView Then
              If TypeOf CType(GRA_Data.Series(SeriesIDX).View, SwiftPlotSeriesView).AxisY Is SwiftPlotDiagramSecondaryAxisY Then
                If ser.Tag Is Nothing OrElse ser.Tag.ToString = "" Then
                  'Ignore these series
                End If
              End If
            End If

            ' Only visible series get nodes, so psid counts visible series and the saved index is
            ' matched by position among them.
            If selectNode Then
              nd1 = New TreeNode(ser.LegendText)
              nd1.Tag = ser
              For PointIDX = 0 To ser.Points.Count - 1
                nd2 = New TreeNode
                If ser.Points(PointIDX).IsEmpty Then
                  xval = ser.Points(PointIDX).NumericalArgument
                  ' Empty points show only the X value, padded so the colon lines up with the
                  ' other rows.
                  nd2.Text = FormattedNumber(xval, mj1, mj3, COMPDATA.OutputData.Digits).PadLeft(XLen) + " " + ": ".PadLeft(YLen)
                Else
                  xval = ser.Points(PointIDX).NumericalArgument
                  yval1 = ser.Points(PointIDX).Values(0)
                  nd2.Text = FormattedNumber(xval, mj1, mj3, COMPDATA.OutputData.Digits).PadLeft(XLen) + " : " + FormattedNumber(yval1, mj2, mn2, COMPDATA.OutputData.Digits).PadLeft(YLen)
                End If
                nd2.Tag = ser.Points(PointIDX)
                nd1.Nodes.Add(nd2)
                ' A saved top-level selection has pmnid -1, which never matches a point, so its
                ' series node is chosen below instead.
                If prsnid = psid And pmnid = pnid Then
                  ndIntr = nd2
                End If
                pnid += 1
              Next PointIDX
              If ndIntr Is Nothing And prsnid = psid Then
                ndIntr = nd1
              End If

              procn += 1
              pnid = 0
              lstData.Nodes.Add(nd1)
              psid = psid + 1
            End If
          Next SeriesIDX

        End If
      End If

      ' The Finally block still restores the cursor and resumes layout on this exit and on any
      ' error.
      If ndIntr Is Nothing Then Exit Sub
      lstData.SelectedNode = ndIntr
      If selectNodeExpanded Then
        lstData.SelectedNode.Expand()
      End If

      Exit Sub
    Catch
    Finally
      Cursor = Cursors.Default : lstData.ResumeLayout()
    End Try
  End Sub


  ' Used to manage colors for Min and Max Lines
  Public Sub resetMinMaxColors()
    ' Refills both queues so the next three Max lines get the three reds and the next three Min
    ' lines the three blues, in order.
    SystemPlotToggle = 0
    With nextRedColors
      .Clear()
      .Add(Color.Red)
      .Add(Color.Firebrick)
      .Add(Color.OrangeRed)
    End With
    With nextBlueColors
      .Clear()
      .Add(Color.Blue)
      .Add(Color.LightBlue)
      .Add(Color.DodgerBlue)
    End With

  End Sub

  ' Used to manage Min and Max Line color.
  Public Function GetColorforSeries(LineTitle As String, DefaultColor As System.Drawing.Color) As System.Drawing.Color

    Dim newcolor As Color = DefaultColor

    ' Pump system curves, GraphType -1 and graphs with more than one scenario keep the default
    ' colour.
    If GraphGraphset.GraphType = GraphDataForm.formusageEnum.formusagePumpSystemCurve Or GraphGraphset.GraphType = -1 Or ScenarioIDXsExisting.Count > 1 Then
    Else
      ' Each Max title takes the next red from the queue; once it is empty Red is added and used,
      ' so every later Max line is Red.
      If LineTitle.ToUpper.Contains("MAX") Then
        If nextRedColors.Count = 0 Then
          nextRedColors.Add(Color.Red)
        End If
        newcolor = nextRedColors(0)
        nextRedColors.RemoveAt(0)
      End If
      ' A title containing both MAX and MIN takes one colour from each queue and ends up with the
      ' blue one.
      If LineTitle.ToUpper.Contains("MIN") Then
        If nextBlueColors.Count = 0 Then
          nextBlueColors.Add(Color.Blue)
        End If
        newcolor = nextBlueColors(0)
        nextBlueColors.RemoveAt(0)
      End If

    End If

    Return newcolor
  End Function

End Class
