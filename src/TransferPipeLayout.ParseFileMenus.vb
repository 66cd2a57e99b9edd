' Loads the file selected in lstFiles into the object grid and builds the grid's menus for
' checking rows and retyping objects. ParseFile reads the file into PCFObjs according to FormUsage
' and runs the geometry and scale steps. It then fills one grid row per object, keeping the object
' itself in RowData, and restores checks and type overrides saved from the previous parse of the
' same file. SetupContextMenus reads only visible rows, so it runs after the grid is filled and
' filtered. MenuClick checks rows and MenuClickChange writes PCFObjectTypeOverride on row objects,
' and both end with CheckSelections.
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic

Partial Friend Class TransferPipeLayout
    Inherits Form

    ''' <summary>
    ''' Rebuilds the grid from the selected file and then imports and draws it. Choices the user
    ''' made are kept only when the same file is parsed again, and they are matched back by row
    ''' number.
    ''' </summary>
    Public Sub ParseFile()

        TempObjectsClear()

        ' With no file selected, the import and selection buttons are disabled and the grid is cut
        ' to its header row before leaving.
        If lstFiles.SelectedItem Is Nothing Then
            btn_Import.Enabled = False
            Me.AftButtonSplit1.Enabled = False
            btnSelectInvert.Enabled = False
            btnSelectNone.Enabled = False
            grdPCFObjects.Rows = 1
            TempObjectsClear()
            Exit Sub
        End If

        ' The list items are expected to be FileInfo objects. The full path is what is compared
        ' against LastFile.
        Dim LastT As String = DirectCast(lstFiles.SelectedItem, System.IO.FileInfo).FullName

        SavedChanges.Clear()
        SavedSelected.Clear()

        Dim crow As Int32
        Dim lastpcfobj As PCFObject

        Dim CurrentPCFObject As PCFObject

        Dim rw As Integer

        ' Overrides and checks are captured only when the same path is parsed again. For a
        ' different file both collections stay empty, so nothing carries over.
        If LastFile = LastT Then
            For i As Integer = 1 To grdPCFObjects.Rows - 1
                lastpcfobj = DirectCast(grdPCFObjects.RowData(i), PCFObject)
                ' Only rows whose override differs from -1 are stored, because -1 is the value
                ' this code uses to mean no override.
                If lastpcfobj.PCFObjectTypeOverride <> -1 Then SavedChanges.Add(i, lastpcfobj.PCFObjectTypeOverride)
                If grdPCFObjects.GetCellCheck(i, 0) = CheckEnum.Checked Then SavedSelected.Add(i)
            Next
        End If

        LastFile = LastT

        ' These are enabled before parsing, so they stay enabled even if the parse fails in the
        ' Catch below.
        btn_Import.Enabled = True
        Me.AftButtonSplit1.Enabled = True
        btnSelectInvert.Enabled = True
        btnSelectNone.Enabled = True

        Try

            'Setup the cursor
            Me.Cursor = Cursors.WaitCursor

            ' Each usage builds a fresh PCFObjects. CNF and EPA files are read by ReadCNFFile and
            ' ReadEPAFile after construction, while PCF passes the path to the constructor
            ' instead.
            Select Case FormUsage

                Case FormUsageEnum.FormUsageENumCNF
                    PCFObjs = New PCFObjects(FormUsageEnum.FormUsageENumCNF)
                    ReadCNFFile(LastT)

                Case FormUsageEnum.FormUsageENumPCF
                    PCFObjs = New PCFObjects(FormUsageEnum.FormUsageENumPCF, LastT)

                Case FormUsageEnum.FormUsageENumEPA
                    PCFObjs = New PCFObjects(FormUsageEnum.FormUsageENumEPA)
                    ReadEPAFile(LastT)
                Case FormUsageEnum.FormUsageENumGIS
                    PCFObjs = New PCFObjects(FormUsageEnum.FormUsageENumEPA)

            End Select

            ' These flags are set before the length steps below, since those steps run on the same
            ' PCFObjs.
            PCFObjs.ImportBendsAsPipes = Me.chk_ImportBendsAsPipes.Checked
            PCFObjs.IgnoreFittingLengths = Me.chkIgnoreFittingLengths.Checked
            ' CNF and PCF data gets extra pipes, 3D lengths and Cartesian points. EPA and GIS data
            ' gets 2D lengths only.
            If FormUsage = FormUsageEnum.FormUsageENumCNF Or FormUsage = FormUsageEnum.FormUsageENumPCF Then
                PCFObjs.MakeExtraPipes()
                PCFObjs.Make3DPipeLengths()
                PCFObjs.MakeCartesianPoints()
            Else
                PCFObjs.Make2DPipeLengths()
            End If

            'Get the scale value if needed and set up the pipe and nodes
            If chkAutoScale.Checked Then
                ' -1 is passed when auto scale is on.
                PCFObjs.CalcScaleNumber = -1
            Else
                ' Val returns 0 for text that does not start with a number, so blank or bad input
                ' falls back to 100. For example, "abc" gives 0 and the scale becomes 100, while
                ' "12.5mm" gives 12.5.
                If Val(txtScale.Text) <= 0 Then
                    PCFObjs.CalcScaleNumber = 100
                Else
                    PCFObjs.CalcScaleNumber = Val(txtScale.Text)
                End If
            End If
            PCFObjs.CalcSmallestPipeLengthOverride = Val(txtSmallestPipeLength.Text)
            PCFObjs.CalcSmallestPipeDiameterOverride = Val(txtSmallestPipeDiameter.Text)
            ' Bounds are calculated after the scale and smallest-size overrides are set, because
            ' they are read back from PCFObjs.
            PCFObjs.BoundsCalculate2D()
            If FormUsage <> TransferPipeLayout.FormUsageEnum.FormUsageENumEPA Then
                PCFObjs.RemoveShortPipes()
            End If

            'Update the indicators on the form with the results of making the picture  
            txtMinPipe.Text = FormatNumber(PCFObjs.CalcPipeLengthMin, 2)
            ' The indicators are filled from values read back from PCFObjs after the bounds step.
            ' txtScale therefore shows the scale PCFObjs holds, not necessarily what was typed.
            txtMaxPipe.Text = FormatNumber(PCFObjs.CalcPipeLengthMax, 2)
            txtIgnoredPipeCount.Text = PCFObjs.CalcIgnoredPipeCount
            txtScale.Text = FormatNumber(PCFObjs.CalcScaleNumber, 2)
            lblMinMaxPipeUnits.Text = PCFObjs.CoordUnits
            lblSmallestPipeLengthUnits.Text = PCFObjs.CoordUnits
            lblSmallestPipeDiameterUnits.Text = PCFObjs.CoordUnits


            ' Combining is skipped for EPA data even when the box is checked.
            If chkCombinePipes.Checked Then If FormUsage <> TransferPipeLayout.FormUsageEnum.FormUsageENumEPA Then PCFObjs.MakeCombinedPipes()
            If FormUsage <> TransferPipeLayout.FormUsageEnum.FormUsageENumEPA Then PCFObjs.RemoveShortPipes()

            PCFObjs.IndexObjects(FormUsage)

            TempGrp.Label.Location = New System.Drawing.PointF(64, 64)

            ' Row 0 is the header, so object n goes on row n. rw starts at 1 to match.
            grdPCFObjects.Rows = PCFObjs.Count + 1
            rw = 1

            For Each CurrentPCFObject In PCFObjs

                ' Every row starts unchecked. The saved checks are reapplied after the loop.
                grdPCFObjects.Cell(CellPropertySettings.flexcpChecked, rw, 0) = CellCheckedSettings.flexUnchecked

                grdPCFObjects.Cell(CellPropertySettings.flexcpText, rw, 1) = rw

                ' Objects with no original type are labelled "Generated" plus their translated
                ' type, for example "Generated Pipe". MenuClickChange relies on that exact text.
                If CurrentPCFObject.PCFOriginalType = "" Then
                    grdPCFObjects.Cell(CellPropertySettings.flexcpText, rw, 2) = "Generated " & TranslatePCFObjectType(CurrentPCFObject.PCFObjectType)
                Else
                    grdPCFObjects.Cell(CellPropertySettings.flexcpText, rw, 2) = CurrentPCFObject.PCFOriginalType
                End If

                ' When bends are imported as pipes, bend rows show the None label in column 3,
                ' although the object type is unchanged.
                If chk_ImportBendsAsPipes.Checked And CurrentPCFObject.PCFObjectType = PCFObjectTypeEnum.Bend Then
                    grdPCFObjects.Cell(CellPropertySettings.flexcpText, rw, 3) = TranslatePCFObjectType(PCFObjectTypeEnum.None)
                Else
                    grdPCFObjects.Cell(CellPropertySettings.flexcpText, rw, 3) = TranslatePCFObjectType(CurrentPCFObject.PCFObjectType)
                End If
                ' Pipe rows show "from-to" node numbers in column 5, and every other row shows
                ' only the from node.
                If CurrentPCFObject.PCFObjectType = PCFObjectTypeEnum.Pipe Then
                    grdPCFObjects.Cell(CellPropertySettings.flexcpText, rw, 5) = CurrentPCFObject.PCFFromNode & "-" & CurrentPCFObject.PCFToNode
                Else
                    grdPCFObjects.Cell(CellPropertySettings.flexcpText, rw, 5) = CurrentPCFObject.PCFFromNode
                End If
                grdPCFObjects.Cell(CellPropertySettings.flexcpText, rw, 4) = CurrentPCFObject.PCFGetPoints()
                ' The object is stored on the row so the menu handlers can reach it by row number.
                grdPCFObjects.RowData(rw) = CurrentPCFObject

                rw += 1
            Next

            ' Saved checks are reapplied by row number. An index beyond the rebuilt grid is
            ' skipped.
            For Each crow In SavedSelected
                If crow <= grdPCFObjects.Rows - 1 Then grdPCFObjects.SetCellCheck(crow, 0, CheckEnum.Checked)
            Next

            For Each crow In SavedChanges.Keys
                ' A shorter rebuilt list drops overrides past its last row.
                If crow > grdPCFObjects.Rows - 1 Then Continue For
                ' The saved override is written back onto the new object at the same row. Column 3
                ' is then relabelled from it.
                lastpcfobj = grdPCFObjects.RowData(crow)
                lastpcfobj.PCFObjectTypeOverride = SavedChanges(crow)
                Dim NewType As String = ""
                Select Case lastpcfobj.PCFObjectTypeOverride
                    Case JunctionTypeEnum.ELBOW
                        NewType = "Elbow"
                    Case JunctionTypeEnum.BRANCH
                        NewType = "Branch"
                    Case JunctionTypeEnum.CHECK_VALVE
                        NewType = "Check Valve"
                    Case JunctionTypeEnum.CONTROL_VALVE
                        NewType = "Control Valve"
                    Case JunctionTypeEnum.DEAD_END
                        NewType = "Dead End"
                    Case JunctionTypeEnum.GENCOMP
                        NewType = "General Component"
                    Case JunctionTypeEnum.HEAT_EXCH
                        NewType = "Heat Exchanger"
                    Case JunctionTypeEnum.ORIFICE
                        NewType = "Orifice"
                    Case JunctionTypeEnum.PUMP
                        NewType = "Pump"
                    Case JunctionTypeEnum.RELIEF_VALVE
                        NewType = "Relief Valve"
                    Case JunctionTypeEnum.AREA_CHANGE
                        NewType = "Area Change"
                    Case JunctionTypeEnum.SPRAY
                        NewType = "Spray"
                    Case JunctionTypeEnum.TANK
                        NewType = "Tank"
                    Case JunctionTypeEnum.TEE_AND_WYE
                        NewType = "Tee"
                    Case JunctionTypeEnum.VALVE
                        NewType = "Valve"
                    Case JunctionTypeEnum.VENTURI
                        NewType = "Venturi"
                    ' This matches the 999 value that MenuClickChange stores for None.
                    Case "999"
                        NewType = "None"
                    ' Any override value not listed above is shown as Branch.
                    Case Else
                        NewType = "Branch"
                End Select
                grdPCFObjects.Cell(CellPropertySettings.flexcpText, crow, 3) = NewType
            Next

            ' Filtering runs before SetupContextMenus because that method skips hidden rows.
            grdPCFObjectsFilterObjectsWithPoints(True)
            SetupContextMenus()

            ' The grid cursor moves to the first visible row. If every row is hidden, it stays
            ' where it was.
            For i As Integer = 1 To grdPCFObjects.Rows - 1
                If grdPCFObjects.RowIsVisible(i) Then
                    grdPCFObjects.Row = i
                    Exit For
                End If
            Next

        Catch ex As Exception

            ' On any error the message is shown and the method returns, so Import, zoom and
            ' ShowObjects are skipped. The Finally block still restores the cursor.
            COMMON.ShowMessage(ex, Me, "ThisError")

            Exit Sub
        Finally
            Me.Cursor = Cursors.Default
        End Try

        Import(False)

        ' The zoom is fit to the diagram and then divided by 1.1, which leaves a margin. For
        ' example, a fitted DocScale of 2.0 becomes about 1.818.
        If chkAutoZoom.Checked = True Then
            FORMMenus.DoZoom("Fit", FORMWorkspace.DiagramWS)
            FORMWorkspace.DiagramWS.DocScale = FORMWorkspace.DiagramWS.DocScale / 1.1
            FORMWorkspace.DiagramWS.ScrollRectangleToVisible(New System.Drawing.RectangleF(Origin.X, Origin.Y, 100, 100))
            btn_CaesarProperties.Enabled = True
        End If

        ShowObjects()

    End Sub
    ''' <summary>
    ''' Rebuilds cmSelect, which lists the distinct original types of visible rows for checking, and
    ''' the type-change entries of cmGrd. It must be rerun whenever the grid rows or their
    ''' visibility change.
    ''' </summary>
    Public Sub SetupContextMenus()
        Me.cmSelect.Items.Clear()

        Dim d As New SortedDictionary(Of String, String)
        Dim p As PCFObject
        Dim s As String = ""

        ' "ALL" and a separator always come first. MenuClick treats "ALL" as matching every row.
        Me.cmSelect.Items.Add("ALL", Nothing, AddressOf Me.MenuClick)
        Me.cmSelect.Items.Add("-")
        Dim rw As Int32
        For rw = 1 To grdPCFObjects.Rows - 1
            If grdPCFObjects.RowHidden(rw) Then Continue For
            p = grdPCFObjects.RowData(rw)
            s = p.PCFOriginalType
            ' Rows of type None and rows with a blank original type add no entry. Trimmed
            ' duplicates are skipped, so each type appears once in sorted order.
            If p.PCFObjectType <> PCFObjectTypeEnum.None Then
                If s.Trim = "" Then
                Else
                    If d.ContainsKey(s.Trim) = True Then Continue For
                    d.Add(s.Trim, s.Trim)
                End If
            End If
        Next
        For Each t As String In d.Keys
            Me.cmSelect.Items.Add(t, Nothing, AddressOf Me.MenuClick)
        Next
        ' The same menu becomes the split button's drop-down list.
        Me.AftButtonSplit1.SplitMenuStrip = Me.cmSelect
        Dim x As Integer
        ' Items are removed from the end back to index 4, which keeps the first four cmGrd items.
        ' Going backwards keeps the remaining indices valid while removing.
        For x = Me.cmGrd.Items.Count - 1 To 4 Step -1
            Me.cmGrd.Items.RemoveAt(x)
        Next

        d.Clear()
        s = ""

        For rw = 1 To grdPCFObjects.Rows - 1
            If grdPCFObjects.RowHidden(rw) Then Continue For
            p = grdPCFObjects.RowData(rw)
            s = p.PCFOriginalType
            If p.PCFObjectType <> PCFObjectTypeEnum.None Then
                If s.Trim = "" Then
                Else
                    If d.ContainsKey(s.Trim) = True Then Continue For
                    ' The key is the trimmed original type, and it later becomes the Tag that
                    ' MenuClickChange matches against. The value is the visible caption.
                    d.Add(s.Trim, "Convert " & s.Trim & "s to ")
                End If
            End If
        Next

        ' The keys "x" and "xx" are sorted with the type keys, so the separator and the
        ' selected-objects entry fall wherever those keys sort among the type names.
        d.Add("x", "-")
        d.Add("xx", "Convert Selected Objects to")

        For Each t As String In d.Keys
            If d.Item(t) = "-" Then
                Me.cmGrd.Items.Add(d.Item(t))
            Else
                Dim cmiChange As System.Windows.Forms.ToolStripMenuItem = CType(Me.cmGrd.Items.Add(d.Item(t)), ToolStripMenuItem)
                cmiChange.DropDownItems.Add("None", Nothing, AddressOf MenuClickChange)
                ' Pipe-like source types get only None and Pipe as targets. Other types get the
                ' junction list, and the "xx" entry additionally gets Pipe.
                If t = "Element" Or t = "PIPE" Or t = "Generated Pipe" Then
                    cmiChange.DropDownItems.Add("Pipe", Nothing, AddressOf MenuClickChange)
                Else
                    If t = "xx" Then cmiChange.DropDownItems.Add("Pipe", Nothing, AddressOf MenuClickChange)
                    cmiChange.DropDownItems.Add("Area Change", Nothing, AddressOf MenuClickChange)
                    ' Bend and Heat Exchanger are left out when CurrentAppNumber is 9.
                    If CurrentAppNumber <> 9 Then cmiChange.DropDownItems.Add("Bend", Nothing, AddressOf MenuClickChange)
                    cmiChange.DropDownItems.Add("Branch", Nothing, AddressOf MenuClickChange)
                    cmiChange.DropDownItems.Add("Check Valve", Nothing, AddressOf MenuClickChange)
                    cmiChange.DropDownItems.Add("Control Valve", Nothing, AddressOf MenuClickChange)
                    cmiChange.DropDownItems.Add("Dead End", Nothing, AddressOf MenuClickChange)
                    cmiChange.DropDownItems.Add("General Component", Nothing, AddressOf MenuClickChange)
                    If CurrentAppNumber <> 9 Then cmiChange.DropDownItems.Add("Heat Exchanger", Nothing, AddressOf MenuClickChange)
                    cmiChange.DropDownItems.Add("Orifice", Nothing, AddressOf MenuClickChange)
                    cmiChange.DropDownItems.Add("Pump", Nothing, AddressOf MenuClickChange)
                    cmiChange.DropDownItems.Add("Spray", Nothing, AddressOf MenuClickChange)
                    cmiChange.DropDownItems.Add("Tank", Nothing, AddressOf MenuClickChange)
                    cmiChange.DropDownItems.Add("Tee", Nothing, AddressOf MenuClickChange)
                    cmiChange.DropDownItems.Add("Valve", Nothing, AddressOf MenuClickChange)
                    cmiChange.DropDownItems.Add("Venturi", Nothing, AddressOf MenuClickChange)
                End If
                Dim tsmi As ToolStripMenuItem
                ' Every sub-item is tagged with its parent's key. This tells MenuClickChange which
                ' rows the choice applies to.
                For Each tsmi In cmiChange.DropDownItems
                    tsmi.Tag = t
                Next
            End If
        Next

    End Sub
    ''' <summary>
    ''' Maps the clicked caption to a junction type and applies it to the rows whose column 2 text
    ''' matches the parent menu's key. With the "xx" key it applies to checked rows of the listed
    ''' object types.
    ''' </summary>
    Public Sub MenuClickChange(ByVal o As Object, ByVal e As System.EventArgs)
        Dim NewType As JunctionTypeEnum
        Dim crow As Int32
        Dim p As PCFObject
        Dim ot As String
        Dim nod As String

        Dim StressPcfObjectType As String = DirectCast(o, ToolStripMenuItem).Text

        nod = DirectCast(o, ToolStripMenuItem).Tag.ToString

        Select Case StressPcfObjectType
            Case "None"
                ' 999 marks None, and ParseFile shows it as "None" when restoring overrides.
                NewType = 999
            Case "Area Change"
                NewType = JunctionTypeEnum.AREA_CHANGE
            Case "Bend"
                NewType = JunctionTypeEnum.ELBOW
            Case "Branch"
                NewType = JunctionTypeEnum.BRANCH
            Case "Check Valve"
                NewType = JunctionTypeEnum.CHECK_VALVE
            Case "Control Valve"
                NewType = JunctionTypeEnum.CONTROL_VALVE
            Case "Dead End"
                NewType = JunctionTypeEnum.DEAD_END
            Case "General Component"
                NewType = JunctionTypeEnum.GENCOMP
            Case "Heat Exchanger"
                NewType = JunctionTypeEnum.HEAT_EXCH
            Case "Orifice"
                NewType = JunctionTypeEnum.ORIFICE
            Case "Pump"
                NewType = JunctionTypeEnum.PUMP
            Case "Spray"
                NewType = JunctionTypeEnum.SPRAY
            Case "Tank"
                NewType = JunctionTypeEnum.TANK
            Case "Tee"
                NewType = JunctionTypeEnum.TEE_AND_WYE
            Case "Valve"
                NewType = JunctionTypeEnum.VALVE
            Case "Venturi"
                NewType = JunctionTypeEnum.VENTURI
            Case "Pipe"
                ' This value marks the Pipe choice and is tested below. Captions not listed here
                ' leave NewType at zero.
                NewType = &H378
        End Select

        Dim ChosenType As JunctionTypeEnum = NewType

        For crow = 1 To grdPCFObjects.Rows - 1
            ' NewType is reset on each row because the per-row branches below can change it to -1.
            ' Without the reset, that -1 would carry into later rows.
            NewType = ChosenType
            p = grdPCFObjects.RowData(crow)

            ot = CStr(grdPCFObjects.Cell(CellPropertySettings.flexcpText, crow, 2))

            ' Generated pipes are matched under the "PIPE" key, so a PIPE menu also affects them.
            If ot = "Generated Pipe" Then ot = "PIPE"

            ' With the selected-objects menu, a checked row of one of these types gets the key
            ' "xx" so it matches below. Checked rows of other types are left alone.
            If nod = "xx" And grdPCFObjects.GetCellCheck(crow, 0) = CheckEnum.Checked Then
                If p.PCFObjectType = PCFObjectTypeEnum.Bend Or p.PCFObjectType = PCFObjectTypeEnum.Branch Or p.PCFObjectType = PCFObjectTypeEnum.Elbow Or p.PCFObjectType = PCFObjectTypeEnum.Filter Or p.PCFObjectType = PCFObjectTypeEnum.Reducer _
                                                          Or p.PCFObjectType = PCFObjectTypeEnum.Tee Or p.PCFObjectType = PCFObjectTypeEnum.Valve Or p.PCFObjectType = PCFObjectTypeEnum.Pipe Then
                    ot = "xx"
                End If
            End If

            ' The Pipe choice clears the override on every Pipe row in the grid, whatever the menu
            ' key or check state.
            If NewType = &H378 Then
                If p.PCFObjectType = PCFObjectTypeEnum.Pipe Then
                    p.PCFObjectTypeOverride = -1
                    grdPCFObjects.Cell(CellPropertySettings.flexcpText, crow, 3) = StressPcfObjectType
                End If
            Else
                ' Only rows whose type is handled in this Select change. Rows of any other type
                ' keep their override even when their key matches.
                If ot.Trim = nod.Trim Then
                    Select Case p.PCFObjectType

                        Case PCFObjectTypeEnum.Bend
                            ' &HFFFFFFFF is the Integer -1. Choosing the type an object already
                            ' has therefore clears its override: a Bend set to Bend stores -1.
                            If NewType = JunctionTypeEnum.ELBOW Then NewType = &HFFFFFFFF
                            p.PCFObjectTypeOverride = NewType
                            grdPCFObjects.Cell(CellPropertySettings.flexcpText, crow, 3) = StressPcfObjectType

                        Case PCFObjectTypeEnum.Branch
                            If NewType = JunctionTypeEnum.BRANCH Then NewType = &HFFFFFFFF
                            p.PCFObjectTypeOverride = NewType
                            grdPCFObjects.Cell(CellPropertySettings.flexcpText, crow, 3) = StressPcfObjectType

                        Case PCFObjectTypeEnum.Reducer
                            If NewType = JunctionTypeEnum.AREA_CHANGE Then NewType = &HFFFFFFFF
                            p.PCFObjectTypeOverride = NewType
                            grdPCFObjects.Cell(CellPropertySettings.flexcpText, crow, 3) = StressPcfObjectType

                        Case PCFObjectTypeEnum.Tee
                            If NewType = JunctionTypeEnum.TEE_AND_WYE Then NewType = &HFFFFFFFF
                            p.PCFObjectTypeOverride = NewType
                            grdPCFObjects.Cell(CellPropertySettings.flexcpText, crow, 3) = StressPcfObjectType

                        Case PCFObjectTypeEnum.Valve
                            If NewType = JunctionTypeEnum.VALVE Then NewType = &HFFFFFFFF
                            p.PCFObjectTypeOverride = NewType
                            grdPCFObjects.Cell(CellPropertySettings.flexcpText, crow, 3) = StressPcfObjectType

                        Case PCFObjectTypeEnum.Pipe
                            ' For a Pipe row, None stores 999. Any other choice stores -1 and
                            ' shows "Pipe", so a pipe cannot take a junction type here.
                            If NewType = 999 Then
                                NewType = 999
                                grdPCFObjects.Cell(CellPropertySettings.flexcpText, crow, 3) = "None"
                            Else
                                NewType = &HFFFFFFFF
                                grdPCFObjects.Cell(CellPropertySettings.flexcpText, crow, 3) = "Pipe"
                            End If
                            p.PCFObjectTypeOverride = NewType

                    End Select
                End If
            End If
        Next

        CheckSelections()

    End Sub
    ''' <summary>
    ''' Checks every row whose column 2 text equals the clicked caption, ignoring case and
    ''' surrounding spaces. It never unchecks a row, so repeated clicks add to the selection.
    ''' </summary>
    Public Sub MenuClick(ByVal o As Object, ByVal e As System.EventArgs)

        Dim crow As Int32
        Dim nod As String = DirectCast(o, ToolStripMenuItem).Text
        Dim ot As String = ""

        For crow = 1 To grdPCFObjects.Rows - 1
            ot = CStr(grdPCFObjects.Cell(CellPropertySettings.flexcpText, crow, 2))
            ' "ALL" checks every row, hidden ones included. "PIPE" also checks rows whose column 2
            ' is blank.
            If nod.Trim.ToUpper = ot.Trim.ToUpper Or nod = "ALL" Or (nod.Trim.ToUpper = "PIPE" And ot.Trim = "") Then grdPCFObjects.Cell(CellPropertySettings.flexcpChecked, crow, 0) = CellCheckedSettings.flexChecked
        Next

        Me.CheckSelections()
    End Sub
    ''' <summary>
    ''' Maps an object type to its grid label. Elbow and Bend share "Bend", Coupling shows "None",
    ''' and Reducer shows "Area Change".
    ''' </summary>
    Friend Function TranslatePCFObjectType(ByVal OType As PCFObjectTypeEnum) As String

        Select Case OType
            Case PCFObjectTypeEnum.Bend
                Return "Bend"

            Case PCFObjectTypeEnum.Branch
                Return "Branch"

            Case PCFObjectTypeEnum.Coupling
                Return "None"

            Case PCFObjectTypeEnum.Elbow
                Return "Bend"

            Case PCFObjectTypeEnum.Filter
                Return "Filter"

            Case PCFObjectTypeEnum.Instrument
                Return "Instrument"

            Case PCFObjectTypeEnum.ItemCode
                Return "ItemCode"

            Case PCFObjectTypeEnum.None
                Return "None"

            Case PCFObjectTypeEnum.Outlet
                Return "Outlet"

            Case PCFObjectTypeEnum.Pipe
                Return "Pipe"

            Case PCFObjectTypeEnum.Reducer
                Return "Area Change"

            Case PCFObjectTypeEnum.Tee
                Return "Tee"

            Case PCFObjectTypeEnum.Valve
                Return "Valve"

            Case PCFObjectTypeEnum.AssignedPressure
                Return "Assigned Pressure"

            Case PCFObjectTypeEnum.CheckValve
                Return "Check Valve"

            Case PCFObjectTypeEnum.ControlValve
                Return "Control Valve"

            Case PCFObjectTypeEnum.DeadEnd
                Return "Dead End"

            Case PCFObjectTypeEnum.HeatExch
                Return "Heat Exch"

            Case PCFObjectTypeEnum.Pump
                Return "Pump"

            Case PCFObjectTypeEnum.ReliefValve
                Return "Relief Valve"

            Case PCFObjectTypeEnum.Tank
                Return "Tank"

            ' Unlisted types fall back to the enum member name.
            Case Else
                Return OType.ToString

        End Select

    End Function


End Class
