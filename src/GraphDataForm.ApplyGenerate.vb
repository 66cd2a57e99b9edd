' Builds and rebuilds graphs from this data form's settings and keeps the graph's look in step
' with them. SetMultiPumpItem and ConvertPipeList fill the DataGraphSet lists, and two loaders put
' units into transient combo boxes. Most control events only call ValidateMe. Generate first
' copies each existing graph's axis units, parameters and user-edited titles into CGraphSetFormat
' objects, keyed by format index. It then rebuilds the graph through ShowGraph and puts those
' settings back onto each new graph whose units and parameter did not change. Option Compare Text
' makes the = string comparisons below ignore case, including the title Tag-versus-Text checks.
Option Compare Text

Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports DevExpress.XtraCharts
Imports ListBox = System.Windows.Forms.ListBox


Partial Class GraphDataForm
    Inherits System.Windows.Forms.Form

    'Graph Data Form R14 
#Region "Graph Data Form R14 "

    'Multi Pump
    '----------
#Region "Multi Pumps"
    ''' <summary>
    ''' Adds one pump entry to DataGraphSet.MultiPumps without checking for duplicates, so calling
    ''' it twice with the same tag adds two entries. The entry is always shown with its catalog
    ''' curve, and its POR/AOR flags come from the form-wide PORAOR setting.
    ''' </summary>
    Sub SetMultiPumpItem(tag As Integer)
        Dim item As New GraphMultiPump

        item.Tag = tag
        ' A tag of 0 has no junction to look up, so it gets the placeholder tag 99999999 and pump
        ' data index 0. Any other tag is turned into an index through GetPumpDataIndexFromJctTag.
        If tag = 0 Then
            item.Tag = 99999999
            item.index = 0
        Else
            item.index = GetPumpDataIndexFromJctTag(tag)
        End If
        item.show = True
        item.showCatalog = True
        ' PORAOR works like two bits: 1 is POR, 2 is AOR, 3 is both. Any value outside 0 to 3
        ' matches no Case, so neither flag is assigned here.
        Select Case DataGraphSet.PORAOR
            Case 0 'POR AOR BOTH unchecked
                item.showAOR = False
                item.showPOR = False
            Case 1 'POR checked
                item.showAOR = False
                item.showPOR = True
            Case 2 'AOR checked
                item.showAOR = True
                item.showPOR = False
            Case 3 'AOR POR BOTH checked
                item.showAOR = True
                item.showPOR = True
        End Select
        DataGraphSet.MultiPumps.Add(item)

    End Sub
#End Region 'END MULTI PUMP

#Region "Old Text Based Transients Save"
    'The following code was converted when the transient plottable save was modified 2/1/2008
    Public Sub ConvertPipeList()

        ' Rewrites each pipe entry in List1 from the old delimited text into a prefix, a six-digit
        ' pipe index and an optional station suffix. Entries that fail to convert are dropped from
        ' the rebuilt list.
        Dim Array1, Array2 As String()
        Dim OldString As String
        Dim NewString As String
        Dim NewList As New List(Of String)

        If DataGraphSet.List1.Count > 0 Then
            ' Only the first entry is tested for character code 19. The whole list is treated as
            ' old format or left alone as a unit, so a list already in the new format passes
            ' through unchanged.
            If DataGraphSet.List1.Item(0).Contains(Convert.ToChar(19)) Then
                For Each OldString In DataGraphSet.List1
                    Try
                        Dim PipeLH As String = ""
                        Dim PipeParameterIndex As String = ""
                        'data stored 1-Pipeindex DC2-Symbol Field DC3-Profile  DC4-Distance Pointer
                        'We just store Int PipeIndex to List2
                        'Just look for DC4 to Indicate New Methode don't mess with old stuff
                        'Ignore Any Missed DC4 Items
                        'Since the bounds stop at Stations we only need match to 1 item
                        '123<DC2>Inlet<DC4>
                        'Convert one at a time so if one fails we can still keep the rest
                        'And because of ability to handle groups and Users may manually import text lists
                        Array1 = OldString.Split(Convert.ToChar(19))
                        ' Array1(0) is the pipe index text and Array1(1) holds the location field,
                        ' which is split again on character code 20.
                        Dim PipeIndex As Integer = Array1(0)
                        Array2 = Array1(1).Split(Convert.ToChar(20))
                        ' The location name is upper-cased before matching, so "Inlet", "INLET"
                        ' and "inlet" all become the "pi" prefix.
                        Select Case Array2(0).ToString.ToUpper
                            Case "INLET"
                                PipeLH = "pi" 'PipeInLet
                            Case "OUTLET"
                                PipeLH = "pe" 'Pipe Exit
                            Case Else
                                'We have a Downstream Pipe so find which one
                                'PO
                                PipeLH = "po"
                                ' Any other location is a downstream station, and the value after
                                ' the code 20 delimiter becomes the "s" suffix. If that value is
                                ' missing, Array2(1) throws and the Catch drops the entry.
                                PipeParameterIndex = "s" & Array2(1) 'I am telling you this group belongs to this so just do it
                        End Select
                        ' Example: "123" with location Inlet gives "pi000123", and "123" with a
                        ' station value of 4 gives "po000123s4". PadLeft only pads, so an index
                        ' longer than six digits is kept whole. A non-numeric index makes CInt
                        ' throw and the entry is skipped.
                        NewList.Add(PipeLH & CInt(Array1(0)).ToString.PadLeft(6, "0"c) & PipeParameterIndex)
                    Catch ex As Exception
                    End Try

                Next
                ' List1 is refilled only after every entry has been tried, so a failure part-way
                ' through does not leave a half-converted list.
                DataGraphSet.List1.Clear()
                For Each NewString In NewList
                    DataGraphSet.List1.Add(NewString)
                Next
            End If
        End If
    End Sub

#End Region

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As EventArgs)

        ' Opens the help topic for this form's DataGraphForm helper ID.
        Get_Help(DialogHelperID.DataGraphForm)

    End Sub


#Region "Transient Variable Combo Box"

    ''' <summary>
    ''' Fills Combo with the units for the pipe transient output parameter at Index, then selects
    ''' Units when that unit string is known. Parameters with UnitType -1 are text outputs and leave
    ''' the combo as it was.
    ''' </summary>
    Sub LoadPipeTransientGraphComboBox(ByRef Combo As AFTComboBox, ByVal Index As Integer, Optional ByVal Units As String = "")
        'This subroutine loads the cmbBox with the list of varibale
        Dim UpdateFlag As Boolean
        Try
            If COMPDATA.PipeTransOutputParams(Index).UnitType <> -1 Then 'IF NOT A TEXT OUTPUT
                CodeBase.UNITS.LoadUnitsInCombo(Combo, COMPDATA.PipeTransOutputParams(Index).UnitType)
                If CommonStrings.UnitsExist(Units) Then
                    UpdateFlag = Change_ComboBox_ListIndex(Combo, Units, False, False, False)
                End If
            End If
        Catch Ex As Exception
            ' In EXE_Mode, errors such as a bad Index are written to the log instead of being
            ' shown in a message box.
            If EXE_Mode Then
                WriteLog(Ex)
            Else
                MsgBoxtoErrorMsg(Ex.ToString, Nothing, Nothing)
            End If
        End Try
    End Sub 'END LoadComboBox

    Friend Sub LoadJctTransientComboBox(ByRef Combo As AFTComboBox, ByVal Index As Integer, Optional ByVal Units As String = "")
        Dim Params As COutputParam
        Dim UpdateFlag As Boolean
        ' Unlike the pipe loader, this one hides errors only in EXE_Mode. Otherwise an exception
        ' from a bad Index or the unit loader reaches the caller.
        If EXE_Mode Then On Error Resume Next
        Params = COMPDATA.JctTransGraphOutputParams(Index)
        ' A UnitType of -1 marks a text output, which has no units to list, so the combo is left
        ' untouched.
        If Params.UnitType = -1 Then 'IF A TEXT OUTPUT THEN EXIT
            Exit Sub
        End If
        CodeBase.UNITS.LoadUnitsInCombo(Combo, Params.UnitType)
        If CommonStrings.UnitsExist(Units) Then
            UpdateFlag = Change_ComboBox_ListIndex(Combo, Units, False, False, False)
        End If
        Params = Nothing
    End Sub 'END LoadJunctionTransientComboBox

#End Region


#Region "Component Checked List Box Procedures"


#End Region 'END Component Check List Box

    'Composite Pump Curve,Individual Pump Curve and Composite Efficiency Curve Verification
    '--------------------------
#Region "Pump Curve Verificaitons"

    Private Sub CHKLST_ComponentsSelectedSolutions_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chklst_SolutionsComponents.SelectedIndexChanged

        ' Changing the selected solution component only triggers revalidation of the form.
        ValidateMe()

    End Sub

    Private Sub CHKLST_PipesGradeline_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chklst_GradelinePipes.SelectedIndexChanged

        ValidateMe()

    End Sub

    Private Sub CHK_ShowIndividualPumpCurves_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk_PvSShowIndividualPumpCurves.CheckedChanged

        ' The composite pump curve option is offered only when individual curves are shown, more
        ' than two pumps are checked and CheckPumpCurvesIdentical agrees. With exactly two pumps
        ' it stays disabled. Because And does not short-circuit, CheckPumpCurvesIdentical runs
        ' even when the earlier tests are false.
        If chk_PvSShowIndividualPumpCurves.Checked And chklst_PvSMultiplePumps.CheckedItems.Count > 2 And CheckPumpCurvesIdentical() Then
            chk_PvSShowCompositePumpCurvesEnabled(True)
        Else
            chk_PvSShowCompositePumpCurvesEnabled(False)
            ' Clearing the box can raise its own CheckedChanged, which runs ValidateMe once more
            ' before the call below.
            chk_PvSShowCompositePumpCurves.CheckState = CheckState.Unchecked
        End If
        ValidateMe()

    End Sub

    Private Sub CHK_ValveStateChangesPumpSystem_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk_PvSValveStateChanges.CheckedChanged
        ValidateMe()
    End Sub

#End Region 'Composite Pump Curve,Individual Pump Curve and Composite Efficiency Curve Verificaiton

#Region "Multiple Pump List Box Procedures"

    Private Sub ComboBox4_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb_PvSGenerationMethod.SelectedIndexChanged

        ' Despite its generic name, this handler belongs to the pump-versus-system generation
        ' method combo.
        ValidateMe()

    End Sub

#End Region 'Multiple Pump List Box

#Region "Pump System Properties Procedures"

    Private Sub CHK_ShowCompositePumpCurves_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk_PvSShowCompositePumpCurves.CheckedChanged

        ValidateMe()

    End Sub

    Private Sub CHK_CompositeEfficiencyCurve_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk_PvSShowCompositeEfficiencyCurve.CheckedChanged

        ValidateMe()

    End Sub

#End Region 'Pump System Properties

#Region "Main Buttons"

    Private Sub btnApply_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Apply.Click
        ' Apply always keeps the user's formatting where it can. The success value that Generate
        ' returns is not used here.
        Generate(True)
    End Sub

    ''' <summary>
    ''' Generates The Graph for DataGraphSet
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Generate(Optional ByVal KeepFormatting As Boolean = True)
        ' Generate has no As clause, so it returns an Object holding True or False. ChildList
        ' index 0 is always the parent graph, and index i above 0 pairs with FormatChildList(i -
        ' 1) in every loop below.
        Dim ChildList As List(Of GraphForm)
        Dim FormatHash As New Hashtable
        Dim format As CGraphSetFormat
        Dim formatChild As CGraphSetFormat
        Dim OptList As List(Of GraphForm)

        ' Clears the load-error text so that only errors from this run are reported.
        GraphParamsLoadError = ""

        FORMGraph.docGraphTiler.GraphsAndChildren.Clear()
        FORMMDI.DeactivateHelperForms(False)

        Try
            ' Starts graph processing. The matching GraphProcessEnd is in Finally, so it runs on
            ' every Return and on exceptions.
            FORMMDI.GraphList.GraphProcessStart(False)

            'Save Properites Before so we can keep changed properties after recalc
            format = New CGraphSetFormat
            Dim GraphName As String = ""
            ' Saved formatting is only possible when a graph already exists. Otherwise
            ' KeepFormatting is forced to False further down.
            If FORMGraph.GraphExists Then
                format.SetProperties(FORMGraph)
                ' Keeps the current name so that it can be put back after the graph is rebuilt.
                GraphName = FORMGraph.GraphGraphset.Name

                'Create the list of Formats
                'Childist in order to remember the format index
                'And can only be passed to a function if they are of type Object
                ChildList = FORMGraph.GetGraphs
                For i As Integer = 0 To ChildList.Count - 1
                    'Title is only tagged for plotable numeric parameters
                    If ChildList(i).GraphAxisX.Title.Tag Is Nothing And ChildList(i).GraphAxisY.Title.Tag Is Nothing Then
                        'Do nothing
                    Else
                        If i = 0 Then
                            format.PrevGraphType = ChildList(i).GraphGraphset.GraphType
                            format.PrevXUnits = ChildList(i).GraphTitleGetUnits(ChildList(i).GraphAxisX.Title.Tag)
                            format.PrevYUnits = ChildList(i).GraphTitleGetUnits(ChildList(i).GraphAxisY.Title.Tag)
                            format.PrevY2Units = ChildList(i).GraphTitleGetUnits(ChildList(i).GraphAxisY2.Title.Tag)
                            format.PrevXParm = ChildList(i).GraphTitleGetParm(ChildList(i).GraphAxisX.Title.Tag)
                            format.PrevYParm = ChildList(i).GraphTitleGetParm(ChildList(i).GraphAxisY.Title.Tag)
                            format.PrevY2Parm = ChildList(i).GraphTitleGetParm(ChildList(i).GraphAxisY2.Title.Tag)
                            ' A title's Tag holds the generated text. When the shown Text differs,
                            ' the user has edited it, so the edited text is kept for reuse after
                            ' the rebuild.
                            If Not ChildList(i).GraphHeader.Tag.ToString = ChildList(i).GraphHeader.Text Then
                                format.KeepHeader = ChildList(i).GraphHeaderNoTime
                            Else
                                'do nothing
                            End If
                            If Not ChildList(i).GraphAxisX.Title.Tag.ToString = ChildList(i).GraphAxisX.Title.Text Then
                                'Changed
                                format.KeepX = ChildList(i).GraphAxisX.Title.Text
                            Else
                                'do nothing
                            End If
                            If Not ChildList(i).GraphAxisY.Title.Tag.ToString = ChildList(i).GraphAxisY.Title.Text Then
                                'Changed
                                format.KeepY = ChildList(i).GraphAxisY.Title.Text
                            Else
                                'do nothing
                            End If
                            If ChildList(i).GraphAxisY2.Title.Tag Is Nothing Then
                                'do nothing not created
                            ElseIf Not ChildList(i).GraphAxisY2.Title.Tag.ToString = FORMGraph.GraphAxisY2.Title.Text Then
                                'Changed
                                format.KeepY2 = ChildList(i).GraphAxisY2.Title.Text
                            Else
                                'do nothing
                            End If
                        Else
                            ' Child graphs beyond the slots that already exist in FormatChildList
                            ' are not recorded.
                            If i - 1 < format.FormatChildList.Count Then
                                format.FormatChildList(i - 1).PrevGraphType = ChildList(i).GraphGraphset.GraphType
                                format.FormatChildList(i - 1).PrevXUnits = ChildList(i).GraphTitleGetUnits(ChildList(i).GraphAxisX.Title.Tag)
                                format.FormatChildList(i - 1).PrevYUnits = ChildList(i).GraphTitleGetUnits(ChildList(i).GraphAxisY.Title.Tag)
                                format.FormatChildList(i - 1).PrevY2Units = ChildList(i).GraphTitleGetUnits(ChildList(i).GraphAxisY2.Title.Tag)
                                format.FormatChildList(i - 1).PrevXParm = ChildList(i).GraphTitleGetParm(ChildList(i).GraphAxisX.Title.Tag)
                                format.FormatChildList(i - 1).PrevYParm = ChildList(i).GraphTitleGetParm(ChildList(i).GraphAxisY.Title.Tag)
                                format.FormatChildList(i - 1).PrevY2Parm = ChildList(i).GraphTitleGetParm(ChildList(i).GraphAxisY2.Title.Tag)

                                If Not ChildList(i).GraphHeader.Tag.ToString = ChildList(i).GraphHeader.Text Then
                                    format.FormatChildList(i - 1).KeepHeader = ChildList(i).GraphHeaderNoTime
                                Else
                                    'do nothing
                                End If
                                If Not ChildList(i).GraphAxisX.Title.Tag.ToString = ChildList(i).GraphAxisX.Title.Text Then
                                    'Changed
                                    format.FormatChildList(i - 1).KeepX = ChildList(i).GraphAxisX.Title.Text
                                Else
                                    'do nothing
                                End If
                                If Not ChildList(i).GraphAxisY.Title.Tag.ToString = ChildList(i).GraphAxisY.Title.Text Then
                                    'Changed
                                    format.FormatChildList(i - 1).KeepY = ChildList(i).GraphAxisY.Title.Text
                                Else
                                    'do nothing
                                End If
                                If ChildList(i).GraphAxisY2.Title.Tag Is Nothing Then
                                    'do nothing not created
                                ElseIf Not ChildList(i).GraphAxisY2.Title.Tag.ToString = ChildList(i).GraphAxisY2.Title.Text Then
                                    'Changed
                                    format.FormatChildList(i - 1).KeepY2 = ChildList(i).GraphAxisY2.Title.Text
                                End If
                            End If
                        End If
                    End If
                Next i
                'Make the new hash of shared Formats
                If FORMGraph.GraphFormatIndexes.Count = 0 Then FORMGraph.GraphFormatIndexes.Add(-1)
                ' Example: indexes {-1, 5, 7} map -1 to the parent format, 5 to child slot 0 and 7
                ' to child slot 1. A duplicate index makes Hashtable.Add throw, so the first
                ' format for that key is kept and the rest are skipped.
                For i As Integer = 0 To FORMGraph.GraphFormatIndexes.Count - 1
                    Try
                        If i = 0 Then
                            FormatHash.Add(FORMGraph.GraphFormatIndexes(i), format)
                        Else
                            If format.FormatChildList.Count > i - 1 Then
                                FormatHash.Add(FORMGraph.GraphFormatIndexes(i), format.FormatChildList(i - 1))
                            End If
                        End If
                    Catch ex As Exception
                        'do nothing
                    End Try
                Next
                'clear the list since we hash it
                DirectCast(FormatHash(FORMGraph.GraphFormatIndexes(0)), CGraphSetFormat).FormatChildList.Clear()

            Else
                KeepFormatting = False
            End If


            FORMGraph.Generated = True
            ' ShowGraph rebuilds the graph and its children. DoEvents lets pending window messages
            ' run before the new graphs are read back.
            If ShowGraph("") Then
                System.Windows.Forms.Application.DoEvents()

                If KeepFormatting Then
                    Dim NewFormat As CGraphSetFormat
                    Dim ReplotFlag As Boolean
                    ' Reads the new graph's format, then gives the parent and each child its
                    ' format index so that the hashed entries can be matched to them.
                    FORMGraph.GraphGraphset.Format.SetProperties(FORMGraph)
                    'parent and each child have format index
                    For i As Integer = 0 To FORMGraph.GraphFormatIndexes.Count - 1
                        If i = 0 Then
                            FORMGraph.GraphGraphset.Format.GraphFormatIndex = FORMGraph.GraphFormatIndexes(i)
                        Else
                            FORMGraph.GraphGraphset.Format.FormatChildList(i - 1).GraphFormatIndex = FORMGraph.GraphFormatIndexes(i)
                        End If
                    Next
                    ChildList = FORMGraph.GetGraphs
                    ReplotFlag = False
                    ' If the graph type has changed, nothing is restored. The first graph is reset
                    ' and gets a blank format instead.
                    If format.PrevGraphType <> ChildList(0).GraphGraphset.GraphType Then
                        ReplotFlag = True
                    End If
                    If ReplotFlag Then
                        Try
                            'Dont Keep prop in replot
                            '??? Have to reset everything since every graph gets re-created even children
                            ChildList(0).GraphReset(GraphForm.GraphAreaEnum.Graph)
                            ChildList(0).GraphGraphset.Format = New CGraphSetFormat
                        Catch ex As Exception
                            'do nothing
                        End Try
                    Else
                        For i As Integer = 0 To ChildList.Count - 1
                            'Title is only tagged for plotable numeric parameters
                            If ChildList(i).GraphAxisX.Title.Tag Is Nothing And ChildList(i).GraphAxisY.Title.Tag Is Nothing Then
                                'Do nothing
                            Else
                                If i = 0 Then
                                    ' The parent looks up its format by its own index, while each
                                    ' child looks up by the index stored in the parent's
                                    ' FormatChildList. A graph with no hashed entry gets a new,
                                    ' default format.
                                    If FormatHash.Contains(ChildList(i).GraphGraphset.Format.GraphFormatIndex) Then
                                        NewFormat = CType(FormatHash(ChildList(i).GraphGraphset.Format.GraphFormatIndex), CGraphSetFormat)
                                    Else
                                        NewFormat = New CGraphSetFormat
                                    End If
                                Else
                                    If FormatHash.Contains(ChildList(0).GraphGraphset.Format.FormatChildList(i - 1).GraphFormatIndex) Then
                                        NewFormat = CType(FormatHash(ChildList(0).GraphGraphset.Format.FormatChildList(i - 1).GraphFormatIndex), CGraphSetFormat)
                                    Else
                                        NewFormat = New CGraphSetFormat
                                    End If
                                End If
                                'Only Keep MinMax from previous if no Y and X units did not change
                                NewFormat.NewXUnits = ChildList(i).GraphTitleGetUnits(ChildList(i).GraphAxisX.Title.Tag)
                                NewFormat.NewYUnits = ChildList(i).GraphTitleGetUnits(ChildList(i).GraphAxisY.Title.Tag)
                                NewFormat.NewY2Units = ChildList(i).GraphTitleGetUnits(ChildList(i).GraphAxisY2.Title.Tag)
                                NewFormat.NewXParm = ChildList(i).GraphTitleGetParm(ChildList(i).GraphAxisX.Title.Tag)
                                NewFormat.NewYParm = ChildList(i).GraphTitleGetParm(ChildList(i).GraphAxisY.Title.Tag)
                                NewFormat.NewY2Parm = ChildList(i).GraphTitleGetParm(ChildList(i).GraphAxisY2.Title.Tag)

                                ' `A = B = False` is read as (A = B) = False, which is A <> B.
                                ' Example: X units that were "ft" and are now "m" make this True,
                                ' so the kept X title and header are dropped and X goes back to
                                ' autoscale. "FT" against "ft" counts as unchanged under Option
                                ' Compare Text.
                                If NewFormat.NewXUnits = NewFormat.PrevXUnits = False Or NewFormat.NewXParm = NewFormat.PrevXParm = False Then
                                    NewFormat.KeepX = ""
                                    NewFormat.KeepHeader = ""
                                    NewFormat.AutoScaleX = True
                                End If
                                If NewFormat.NewYUnits = NewFormat.PrevYUnits = False Or NewFormat.NewYParm = NewFormat.PrevYParm = False Then
                                    NewFormat.KeepY = ""
                                    NewFormat.KeepHeader = ""
                                    NewFormat.AutoScaleY = True
                                End If
                                ' A change in Y2 clears only the Y2 title and scale and leaves the
                                ' header alone.
                                If NewFormat.NewY2Units = NewFormat.PrevY2Units = False Or NewFormat.NewY2Parm = NewFormat.PrevY2Parm = False Then
                                    NewFormat.KeepY2 = ""
                                    NewFormat.AutoScaleY2 = True
                                End If

                                'Apply SavedProperty
                                NewFormat.ApplyProperties(ChildList(i), False)


                                ' Setting ChangedFormat makes tab_Paint use the edited highlight
                                ' color for this graph set.
                                ChildList(i).GraphGraphset.OriginalFormat = ""
                                ChildList(i).GraphGraphset.ChangedFormat = True

                                ' Only the header text before the first line break is replaced,
                                ' which keeps the second line. Example: "Pressure" & vbCrLf & "t=5
                                ' s" with a kept header of "Head" becomes "Head" & vbCrLf & "t=5
                                ' s", because the Substring starts at the break itself.
                                If Not NewFormat.KeepHeader = "" Then
                                    If ChildList(i).GraphHeader.Text.Contains(vbCrLf) Then
                                        ChildList(i).GraphHeader.Text = NewFormat.KeepHeader & ChildList(i).GraphHeader.Text.Substring(ChildList(i).GraphHeader.Text.IndexOf(vbCrLf))
                                    Else
                                        ChildList(i).GraphHeader.Text = NewFormat.KeepHeader
                                    End If
                                Else
                                    'do nothing
                                End If
                                If Not NewFormat.KeepX = "" Then

                                    ChildList(i).GraphAxisX.Title.Text = NewFormat.KeepX
                                Else
                                    'do nothing
                                End If
                                If Not NewFormat.KeepY = "" Then

                                    ChildList(i).GraphAxisY.Title.Text = NewFormat.KeepY
                                Else
                                    'do nothing
                                End If
                                If Not NewFormat.KeepY2 = "" Then

                                    ChildList(i).GraphAxisY2.Title.Text = NewFormat.KeepY2
                                Else
                                    'do nothing
                                End If
                                ' The first restored graph's format becomes formatChild, and later
                                ' graphs' formats are added to its child list. If the parent was
                                ' skipped, formatChild stays Nothing and no child formats are
                                ' added.
                                If i = 0 Then
                                    formatChild = NewFormat
                                ElseIf formatChild IsNot Nothing Then
                                    formatChild.FormatChildList.Add(NewFormat)
                                End If
                            End If
                        Next i
                    End If
                End If
                Me.Cursor = Cursors.Default
                ' A modal form closes itself and reports OK after a successful generate.
                If Modal Then
                    Me.Close()
                    DialogResult = Windows.Forms.DialogResult.OK
                End If

                ' Puts back the name captured before the rebuild. If no graph existed, this is "",
                ' which tab_Paint shows with the new-graph color.
                FORMGraph.GraphGraphset.Name = GraphName
                FORMGraph.GraphPropertiesChanged(FORMGraph.GraphGraphset)
                OptList = FORMGraph.GetGraphs
                ' Stacked-graph formatting is done through the last graph that GetGraphs returns.
                OptList(OptList.Count - 1).FormatStackedGraphs()

                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            ' Any error is shown to the user and Generate returns False. Finally still ends
            ' processing.
            COMMON.ShowMessage(ex, Me, "")
            Return False
        Finally
            FORMMDI.GraphList.GraphProcessEnd(False, True)
            ' When Y is not autoscaled, the junction series are reset and the stacked graphs are
            ' zoomed again after every run, including failed ones.
            If FORMGraph.GraphGraphset.Format.AutoScaleY = True Then
            Else
                FORMGraph.ResetJunctionSeries()
                FORMGraph.ZoomStackedGraphs()
            End If
        End Try

    End Function


#End Region

#End Region

    Private Sub tab_Forces_MouseMove(sender As Object, e As MouseEventArgs) Handles tab_PvS.MouseMove

    End Sub

    Private Sub tab_Paint(sender As Object, e As PaintEventArgs) Handles tab_PvS.Paint, tab_SystemCurve.Paint, tab_TransientPipe.Paint,
                                                                         tab_TransientJct.Paint, tab_Profile.Paint, tab_Gradeline.Paint,
                                                                         tab_Solutions.Paint, tab_XTS.Paint, tab_SlurrySystem.Paint, tab_Forces.Paint, tab_PFA.Paint

        ' In the designer there is no live graph set to read colors from.
        If Me.DesignMode Then Exit Sub
        Dim tab As Control = CType(sender, Control)

        ' A modal form paints the tab in the plain control color and turns every panel that color
        ' too, skipping panels that already have it.
        If Me.Modal Then
            'Don't try to multisegment this tab/panel
            e.Graphics.FillRectangle(SystemBrushes.Control, e.Graphics.ClipBounds)

            For Each c As Control In tab.Controls
                If TypeOf c Is Panel Then
                    If c.BackColor.Equals(SystemColors.Control) Then Continue For
                    c.BackColor = SystemColors.Control
                End If
            Next
            Exit Sub
        End If
        Dim highlightColor As Color

        ' The highlight color marks the graph's state: an empty name means a new graph,
        ' ChangedFormat means edited formatting, and anything else uses the normal color.
        If FORMGraph.GraphGraphset.Name = "" Then
            highlightColor = GraphHighlightcolorEditNew
        ElseIf FORMGraph.GraphGraphset.ChangedFormat = True Then
            highlightColor = GraphHighlightcolorEdit
        Else
            highlightColor = GraphHighlightcolor
        End If
        For Each c As Control In tab.Controls
            If TypeOf c Is Panel Then
                If c.BackColor.Equals(highlightColor) Then Continue For
                c.BackColor = highlightColor
            End If
        Next
    End Sub


    Private Sub tab_SizeChanged(sender As Object, e As EventArgs) Handles pnl_PVS.SizeChanged, pnl_SystemCurve.SizeChanged, pnl_Profile.SizeChanged,
                                                                    pnl_Gradeline.SizeChanged, pnl_Solutions.SizeChanged, pnl_XTS.SizeChanged, pnl_Slurry.SizeChanged,
                                                                    pnl_TransientPipe.SizeChanged, pnl_TransientJunction.SizeChanged, pnl_ForcesAll.SizeChanged

        If Me.DesignMode Then Exit Sub
        'The above code causes the events to fire during form loading

        If Me.Visible AndAlso CType(sender, Control).Visible Then
            ResizeMe()
        End If
    End Sub

    Private Sub GraphDataForm_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        'Tabs resize when resized, but form size does not always change
        ResizeMe()
    End Sub

    Private Sub txt_PvSFlowEnd_TextChanged(sender As Object, e As EventArgs) Handles txt_PvSFlowEnd.TextChanged
        ValidateMe()
        ' Shows the end flow in the multi-pump tree, using the start-flow units label as its unit.
        ' For example, "500" and "gpm" become "500 gpm".
        tvw_PVSMultiPump.SetCompositeText(Me.txt_PvSFlowEnd.Text & " " & Me.lbl_PvSFlowStartUnits.Text)
    End Sub

    Private Sub txt_PvSFlowStart_TextChanged(sender As Object, e As EventArgs) Handles txt_PvSFlowStart.TextChanged
        ValidateMe()

    End Sub

    ''' <summary>
    ''' This handler is wired to TextChanged, so it revalidates on every typed character as well as
    ''' on list picks.
    ''' </summary>
    Private Sub cmb_PvSDataPoints_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmb_PvSDataPoints.TextChanged
        ValidateMe()
    End Sub

    Private Sub chk_ProfileSteadyState_CheckedChanged(sender As Object, e As EventArgs) Handles chk_ProfileSteadyState.CheckedChanged
        ValidateMe()
    End Sub

    Private Sub chk_ProfileDesignAlerts_CheckedChanged(sender As Object, e As EventArgs) Handles chk_ProfileDesignAlerts.CheckedChanged
        ValidateMe()
    End Sub

    Private Sub chk_ProfileShowJct_CheckedChanged(sender As Object, e As EventArgs)
        ValidateMe()
    End Sub

    Private Sub cmb_GradelineMaxMin_SelectedIndexChanged(sender As Object, e As EventArgs)
        ValidateMe()
    End Sub

    Private Sub chk_GradelineDesignAlerts_CheckedChanged(sender As Object, e As EventArgs) Handles chk_GradelineDesignAlerts.CheckedChanged
        ValidateMe()
    End Sub

    Private Sub chk_GradelineShowJct_CheckedChanged(sender As Object, e As EventArgs)
        ValidateMe()
    End Sub

    Private Sub LST_JunctionsSystemCurve_SelectedIndexChanged(sender As Object, e As EventArgs)
        ' A system-curve junction selection marks the form dirty but does not revalidate it.
        DirtySet = True
    End Sub

    Private Sub cmb_SystemSearchMethod_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmb_SystemSearchMethod.SelectedIndexChanged
        ValidateMe()
    End Sub

    Private Sub txt_SystemFlowStart_TextChanged(sender As Object, e As EventArgs) Handles txt_SystemFlowStart.TextChanged
        ValidateMe()
    End Sub

    Private Sub txt_SystemFlowEnd_TextChanged(sender As Object, e As EventArgs) Handles txt_SystemFlowEnd.TextChanged
        ValidateMe()
    End Sub

    Private Sub cmb_SystemJunctions_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmb_SystemJunctions.SelectedIndexChanged
        ValidateMe()
    End Sub

    Private Sub chk_SystemValveStateChanges_CheckedChanged(sender As Object, e As EventArgs) Handles chk_SystemValveStateChanges.CheckedChanged
        ValidateMe()
    End Sub

    Private Sub cmb_SystemDataPoints_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmb_SystemDataPoints.SelectedIndexChanged
        ValidateMe()
    End Sub

    Private Sub cmb_SolutionsParameter_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmb_SolutionsParameter.SelectedIndexChanged
        ' The list boxes are reloaded for the new parameter before ValidateMe runs, so validation
        ' checks the updated lists.
        Load_ListBoxes()
        ValidateMe()
    End Sub

End Class
