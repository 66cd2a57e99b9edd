' Settings chosen on this form are applied to the shared graph window in GlobalMod.FORMGraph, and
' the pipe-profile parameter controls are filled. Title text held in the Temp fields is copied
' onto the chart titles, each cut to 80 characters. The pump checks read the curve-type combo and
' the pump lists, map each item's tag to a junction index through JctIndexFromTag, and inspect
' JctObj(...).JPump. Parameter loading fills both combos and the tree from PipeProfileParameters,
' then adds units for each parameter row and sets the tree's transient columns by analysis type.
Option Compare Text
Option Strict Off
Option Explicit On

Imports DevExpress.XtraCharts
Imports DevExpress.XtraTreeList.Nodes
Imports DevExpress.Utils.Drawing
Imports DevExpress.XtraSpreadsheet
Imports DevExpress.Spreadsheet
Imports DevExpress.XtraEditors
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraCharts.Designer
Imports DevExpress.XtraBars

Partial Friend Class GraphDataForm
  Inherits System.Windows.Forms.Form

  Private Sub SetDefaultColors(Optional ByRef NewSetsOnly As Boolean = False)
    Dim FORMGraph As GraphForm
    ' The graph form comes from GlobalMod, so any change here affects the shared window, not a
    ' copy owned by this form.
    FORMGraph = GlobalMod.FORMGraph
    With FORMGraph
      If Not NewSetsOnly Then
        If mFormUsageType = formusageEnum.formusagePumpSystemCurve And chk_PvSShowCompositeEfficiencyCurve.CheckState = System.Windows.Forms.CheckState.Checked Then
        Else
        End If
      End If
    End With
  End Sub

  Private Sub ApplyLabelsToGraph()
    Dim FORMGraph As GraphForm
    Dim ex As Exception = Nothing
    FORMGraph = GlobalMod.FORMGraph
    With FORMGraph
      ' The Dirty flags gate each title, so titles the user has not edited keep their current
      ' chart text.
      If DirtyGraphTitle Then
        If TempGraphTitle.Length <= 80 Then
          DirectCast(.GraphHeader, DevExpress.XtraCharts.Title).Text = TempGraphTitle
        Else
          ' A title longer than 80 characters is truncated, so a 95-character title keeps only its
          ' first 80 characters.
          DirectCast(.GraphHeader, DevExpress.XtraCharts.Title).Text = TempGraphTitle.Substring(0, 80)
        End If
      End If
      If DirtyBottomTitle Then
        If TempBottomTitle.Length <= 80 Then
          DirectCast(.GraphAxisX.Title, DevExpress.XtraCharts.Title).Text = TempBottomTitle
        Else
          DirectCast(.GraphAxisX.Title, DevExpress.XtraCharts.Title).Text = TempBottomTitle.Substring(0, 80)
        End If
      End If
      If DirtyLeftTitle Then
        If TempLeftTitle.Length <= 80 Then
          DirectCast(.GraphAxisY.Title, DevExpress.XtraCharts.Title).Text = TempLeftTitle
        Else
          DirectCast(.GraphAxisY.Title, DevExpress.XtraCharts.Title).Text = TempLeftTitle.Substring(0, 80)
        End If
      End If
      ' The right title is written only when a secondary Y axis exists, and it is written without
      ' checking any dirty flag.
      If .GraphAxisY2 Is Nothing Then
        'Do Nothing
      Else
        ' IsNullOrEmpty is tested first, so Length is never read on Nothing, and an empty or
        ' Nothing title is assigned as it is.
        If String.IsNullOrEmpty(TempRightTitle) OrElse TempRightTitle.Length <= 80 Then
          DirectCast(.GraphAxisY2.Title, DevExpress.XtraCharts.Title).Text = TempRightTitle
        Else
          DirectCast(.GraphAxisY2.Title, DevExpress.XtraCharts.Title).Text = TempRightTitle.Substring(0, 80)
        End If
        ' The secondary axis title is made visible every time this axis is present.
        .GraphAxisY2.Title.Visibility = DevExpress.Utils.DefaultBoolean.True
      End If
      ' The legend is switched on every time labels are applied.
      .GRA_Data.Legend.Visibility = DevExpress.Utils.DefaultBoolean.True
    End With
    Try
    Catch exInit As Exception
      ex = exInit
      MsgBoxtoErrorMsg(ex.ToString, Nothing, Nothing)
    End Try
  End Sub

  Private Function PumpCurveExists() As Boolean
    ' The result starts True and is set False only when no pump is selected or a selected pump has
    ' a PumpType above zero.
    PumpCurveExists = True
    Dim IndexBox As Integer
    Dim JctIndexX As Integer
    IndexBox = cmb_PvSCurveType.SelectedIndex
    Select Case IndexBox
      ' Curve type 0 reads the single-pump list, and every other index reads the checked
      ' multi-pump list.
      Case 0
        With lst_PvSSinglePumps
          If .SelectedIndex < 0 Then
            PumpCurveExists = False
          Else
            JctIndexX = JctIndexFromTag(lst_PvSSinglePumps.Items.Item(.SelectedIndex).Value)
            If JctObj(JctIndexX).JPump.PumpType > 0 Then
              PumpCurveExists = False
            End If
          End If
        End With
      Case Else
        If chklst_PvSMultiplePumps.CheckedItems.Count = 0 Then
          PumpCurveExists = False
        Else
          With chklst_PvSMultiplePumps
            ' IndexBox is reused as the loop counter, which is allowed because the Select Case
            ' value was already evaluated.
            For IndexBox = 0 To .Items.Count - 1
              If .GetItemChecked(IndexBox) Then
                JctIndexX = JctIndexFromTag(chklst_PvSMultiplePumps.Items.Item(IndexBox).Value)
                If JctObj(JctIndexX).JPump.PumpType > 0 Then
                  PumpCurveExists = False
                  ' The loop stops at the first checked pump that fails the test, so later items
                  ' are not examined.
                  Exit Function
                End If
              End If
            Next IndexBox
          End With
        End If
    End Select
  End Function

  ''' <summary>
  ''' The actual speed is returned when it is forced or the pump is controlling. Otherwise a pump
  ''' with PumpType 0 and ControlType 0 returns its stored Speed, and any other pump returns 1.0.
  ''' </summary>
  Private Function GetPumpSpeedLocal(ByRef JctIndex As Integer, Optional ByRef ForceActualSpeed As Boolean = False) As Single
    ';Purpose:  Simply returns the either actual or normalized speed depending on what makes sense.
    ' Finds actual speed by calling GetPumpSpeed.
    If ForceActualSpeed Or JctObj(JctIndex).JPump.IsPumpControlling Then
      GetPumpSpeedLocal = GetPumpSpeed(JctIndex)
    Else
      If JctObj(JctIndex).JPump.PumpType = 0 And JctObj(JctIndex).JPump.ControlType = 0 Then
        GetPumpSpeedLocal = JctObj(JctIndex).JPump.Speed
      Else
        GetPumpSpeedLocal = 1.0#
      End If
    End If
  End Function


  Private Sub LoadPipeProfileParametersIntoList()
    Dim Units As String
    Dim AllUnits As Dictionary(Of Integer, String)
    Dim CurrUnitType As Integer
    Dim myRow As DataRow
    Dim Param As Integer
    With cmb_ProfileParameters
      .AFTList.Clear()
      tvw_ProfileParameters.ParametersClear()
      tvw_ProfileParameters.AFTDefaultParameter = 12
      ' Each parameter is added with its array index as its value, so the combo and tree entries
      ' map straight back to PipeProfileParameters.
      For Param = 0 To NumPipeProfileParameters - 1
        Units = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, PipeProfileParameters(Param).Description, "", "", "", "")
        .AFTListAdd(Units, Param)
        CurrUnitType = PipeOutputParams(PipeProfileParameters(Param).InletPipeOutputType).UnitType
        tvw_ProfileParameters.ParametersAdd(Units, Param, CurrUnitType)
      Next Param
    End With

    With cmb_ProfileParametersY2
      .AFTList.Clear()
      ' The Y2 combo starts with "(none)" at value -1, which lets the user leave out a second
      ' axis; the parameters that follow keep their array indices.
      .AFTListAdd("(none)", -1)
      For Param = 0 To NumPipeProfileParameters - 1
        .AFTListAdd(LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, PipeProfileParameters(Param).Description, "", "", "", ""), Param)
      Next Param
    End With

    Units = ""
    AllUnits = New Dictionary(Of Integer, String)
    tvw_ProfileParameters.UnitsClear()
    ' Column 1 of each tree row holds the parameter index, and rows with a value of -1 are
    ' skipped.
    For Each myRow In tvw_ProfileParameters.ParametersAndUnits.Tables(0).Rows
      ' An exception on one row is caught, so the remaining rows are still processed.
      Try
        If myRow.Item(1) > -1 Then
          CurrUnitType = PipeOutputParams(PipeProfileParameters(myRow.Item(1)).InletPipeOutputType).UnitType
          ' A negative unit type means the parameter has no units, so no unit entries are added
          ' for it.
          If CurrUnitType >= 0 Then
            Units = COMPDATA.ParameterData.PreferredUnits(CurrUnitType)
            ' LoadPipeList returns a key-to-unit-name dictionary for the output type, built using
            ' the preferred units.
            AllUnits = LoadPipeList(PipeProfileParameters(myRow.Item(1)).InletPipeOutputType, Units)
            For Each key As Integer In AllUnits.Keys
              tvw_ProfileParameters.UnitsAdd(AllUnits(key), key, CurrUnitType)
            Next key
          Else
            Units = "None"
          End If
        End If
      Catch ex As Exception
      End Try
    Next

    ' CheckUnits runs only after the units for every row have been added.
    tvw_ProfileParameters.CheckUnits()

    ' The maximum, minimum and steady-state columns are shown only for the transient XTS analysis,
    ' while design alerts are shown for every analysis type.
    If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS Then
      tvw_ProfileParameters.AFTShowMaximum = True
      tvw_ProfileParameters.AFTShowMinimum = True
      tvw_ProfileParameters.AFTShowSteadyState = True
      tvw_ProfileParameters.AFTShowDesignAlerts = True
    Else
      tvw_ProfileParameters.AFTShowMaximum = False
      tvw_ProfileParameters.AFTShowMinimum = False
      tvw_ProfileParameters.AFTShowSteadyState = False
      tvw_ProfileParameters.AFTShowDesignAlerts = True
    End If

  End Sub

End Class
