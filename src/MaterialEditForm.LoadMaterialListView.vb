' Fills the material editor's detail panes for the node just selected in the tree. It clears and
' rebuilds the friction and insulation list views, disables their buttons, and reads the selected
' type, size and material indexes. It then fills the summary list for the deepest level selected:
' type first, then size, then material, and otherwise a fixed "All" summary. The New, Edit and
' Delete buttons are enabled according to that level and the source database. Unless nothing is
' selected, it lists the object's friction and insulation data sets with origin-based icons. It
' also refreshes physical properties through the shared iPreviousMaterial whenever the material
' changes.
#If Not AXCOMTESTMODE Then
Imports DevExpress.XtraBars
Imports C1.Win.C1FlexGrid
#End If

Imports System.Math
Imports System.ComponentModel
Imports System.Management
Imports System.Xml.Schema


Partial Friend Class MaterialEditForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' localeventargs is read only for the selected node's child count, which decides whether
    ''' Expand Node is enabled near the end.
    ''' </summary>
    Private Sub LoadMaterialInListView(ByVal localeventargs As System.Windows.Forms.TreeViewEventArgs)

        Dim i As Integer
        Dim pm As Integer
        Dim ps As Integer
        Dim pt As Integer
        Dim ImageIndex As Integer
        Dim LVI As ListViewItem
        Dim MatObject As Object
        Dim RC As Integer
        Dim TempStr As String

        'Make list invisible to prevent flicker and clear columns
        With LVW_FrictionDataSets
            .Visible = False
            .Items.Clear()
            .SmallImageList = MaterialIcons
            .Columns.Clear()
            ' Each friction item later gets its text plus three subitems, matching these four
            ' columns.
            .Columns.Add("Description", 200)
            .Columns.Add("Model", 100)
            .Columns.Add("Value", 100)
            .Columns.Add("Default", 50)
            .Visible = True
        End With

        'Make list invisible to prevent flicker and clear columns
        With LVW_InsulationDataSets
            .Visible = False
            .Items.Clear()
            .SmallImageList = MaterialIcons
            .Columns.Clear()
            ' Same four-column layout as the friction list, with Type and Thickness replacing
            ' Model and Value.
            .Columns.Add("Description", 200)
            .Columns.Add("Type", 100)
            .Columns.Add("Thickness", 100)
            .Columns.Add("Default", 50)
            .Visible = True
        End With

        ' An index of zero means that level is not selected, so the If chain below tests type,
        ' then size, then material to pick the deepest selected level.
        pt = GetTypeIndex()
        ps = GetSizeIndex()
        pm = GetMaterialIndex()

        'Disable all Text boxes and Buttons
        BTN_NewFrictionDataSet.Enabled = False
        BTN_DeleteFrictionDataSet.Enabled = False
        BTN_EditFrictionDataSet.Enabled = False
        BTN_SetAsDefaultFrictionDataSet.Enabled = False
        BTN_SetAsDefaultFrictionAll.Enabled = False

        BTN_NewInsulationDataSet.Enabled = False
        BTN_DeleteInsulationDataSet.Enabled = False
        BTN_EditInsulationDataSet.Enabled = False
        BTN_SetAsDefaultInsulationDataSet.Enabled = False
        BTN_SetAsDefaultInsulationAll.Enabled = False

        BTN_SpecifyPhysicalProperties.Enabled = False
        GRD_PhysicalProperties.Visible = False
        FRM_Graph.Visible = False

        'Add Material to ListView
        With LST_Summary

            ' Every path closes this with BindEnd, both the early exit for "All Materials" and the
            ' shared call after the If chain.
            .BindStart()

            If (pt > 0) Then

                ' MatObject is declared As Object, so its members are resolved late at run time
                ' and the same code can read a type, a size or a material object.
                MatObject = COMPDATA.PipeMaterialList(pm).PipeSize(ps).PipeType(pt)

                'Add Diameter, Geometry and Wall Thickness to the list box
                'Diameter
                .AFTListAdd("Diameter= " & ToSTR(MatObject.ID) & " " & MatObject.IDUnits, -1)

                'Geometry is only shown for other than Default cylinder
                If (MatObject.MaterialGeometry > PipeGeomEnum.pipeGeomCylindrical) Then
                    .AFTListAdd("Geometry= " + PIPEMod.GeometryText(MatObject.MaterialGeometry), -1)

                    ' Annulus, rectangular and non-cylinder geometries add two dimension lines and
                    ' helical adds one; any other non-cylindrical geometry shows only the Geometry
                    ' line.
                    Select Case MatObject.MaterialGeometry
                        Case PipeGeomEnum.pipeGeomAnnulus
                            .AFTListAdd("Outer ID= " & ToSTR(MatObject.NonCylinder1) & " " & MatObject.NonCylinder1Units, -1)
                            .AFTListAdd("Inner ID= " & ToSTR(MatObject.NonCylinder2) & " " & MatObject.NonCylinder2Units, -1)

                        Case PipeGeomEnum.pipeGeomRectangular
                            .AFTListAdd("Duct Width= " & ToSTR(MatObject.NonCylinder1) & " " & MatObject.NonCylinder1Units, -1)
                            .AFTListAdd("Duct Height= " & ToSTR(MatObject.NonCylinder2) & " " & MatObject.NonCylinder2Units, -1)

                        Case PipeGeomEnum.pipeGeomNonCylinder
                            .AFTListAdd("Flow Area= " & ToSTR(MatObject.NonCylinder1) & " " & MatObject.NonCylinder1Units, -1)
                            .AFTListAdd("Wetter Perimeter= " & ToSTR(MatObject.NonCylinder2) & " " & MatObject.NonCylinder2Units, -1)

                        Case PipeGeomEnum.pipeGeomHelical
                            .AFTListAdd("Coil Diameter= " & ToSTR(MatObject.NonCylinder1) & " " & MatObject.NonCylinder1Units, -1)
                    End Select

                End If

                'Wall Thickness
                If UnitsExist(MatObject.WallThicknessUnits) Then
                    .AFTListAdd("Wall Thickness= " & ToSTR(MatObject.WallThickness) & " " & MatObject.WallThicknessUnits, -1)
                End If

                'Material Database and Name
                .AFTListAdd("Material= " & MatObject.MaterialName, -1)
                ' The extra spaces after "Size=" and "Type=" line the values up with "Material= ".
                .AFTListAdd("Size=     " & MatObject.SizeName, -1)
                .AFTListAdd("Type=     " & MatObject.Name, -1)

                'Check if Database is Writeable
                BTN_New.Enabled = False
                ' A source database of type 2 allows Edit and Delete; otherwise a read-only
                ' database disables all three buttons, and any other database disables Edit and
                ' Delete only.
                If COMPDATA.DatabaseObj(COMPDATA.PipeMaterialList(pm).PipeSize(ps).PipeType(pt).MSTSourceDBIndex).DBSourceType = 2 Then
                    BTN_Edit.Enabled = True
                    BTN_Delete.Enabled = True
                Else
                    If COMPDATA.DatabaseObj(COMPDATA.PipeMaterialList(pm).PipeSize(ps).PipeType(pt).MSTSourceDBIndex).DBReadOnly Then
                        BTN_Edit.Enabled = False
                        BTN_Delete.Enabled = False
                        BTN_New.Enabled = False
                    Else
                        BTN_Edit.Enabled = False
                        BTN_Delete.Enabled = False
                    End If
                End If

                BTN_New.Text = "&New Type..."
                BTN_Edit.Text = "&Edit Type..."
                BTN_Delete.Text = "&Delete Type..."

            ElseIf (ps > 0) Then

                ' Size level: the summary shows "All Types" because the whole size, not one type,
                ' is selected.
                MatObject = COMPDATA.PipeMaterialList(pm).PipeSize(ps)

                'Geometry
                'Geometry is only shown for other than Default cylinder
                If (MatObject.MaterialGeometry > PipeGeomEnum.pipeGeomCylindrical) Then
                    TempStr = "Geometry= " + PIPEMod.GeometryText(MatObject.MaterialGeometry)
                    .AFTListAdd(TempStr, -1)
                End If

                'Material Database and Name
                TempStr = "Material= " & MatObject.MaterialName
                .AFTListAdd(TempStr, -1)
                .AFTListAdd("Size=     " & MatObject.Name, -1)
                .AFTListAdd("All Types", -1)

                'Check if Database is Writeable
                BTN_New.Enabled = True
                If COMPDATA.DatabaseObj(COMPDATA.PipeMaterialList(pm).PipeSize(ps).MSTSourceDBIndex).DBSourceType = 2 Then
                    BTN_Edit.Enabled = True
                    BTN_Delete.Enabled = True
                Else
                    If COMPDATA.DatabaseObj(COMPDATA.PipeMaterialList(pm).PipeSize(ps).MSTSourceDBIndex).DBReadOnly Then
                        BTN_Edit.Enabled = False
                        BTN_Delete.Enabled = False
                        BTN_New.Enabled = False
                    Else
                        BTN_Edit.Enabled = False
                        BTN_Delete.Enabled = False
                    End If
                End If

                BTN_New.Text = "&New Type..."
                BTN_Edit.Text = "R&ename Size..."
                BTN_Delete.Text = "&Delete Size..."

            ElseIf (pm > 0) Then

                ' The material object exposes Geometry and Name, where sizes and types use
                ' MaterialGeometry and MaterialName.
                MatObject = COMPDATA.PipeMaterialList(pm)
                'Geometry
                'Geometry is only shown for other than Default cylinder
                If (MatObject.Geometry > PipeGeomEnum.pipeGeomCylindrical) Then
                    TempStr = "Geometry= " & PIPEMod.GeometryText(MatObject.Geometry)
                    .AFTListAdd(TempStr, -1)
                End If
                TempStr = "Material= " & MatObject.Name
                .AFTListAdd(TempStr, -1)

                ' these two extra are here to provide a 3-item listbox to the user so that the
                ' listbox resizes the same, which prevents the listbox from flashing. This is because
                ' of the page scroll bar actions without this resizing.
                .AFTListAdd("All Sizes", -1)
                .AFTListAdd("All Types", -1)

                'Check if Database is Writeable
                BTN_New.Enabled = True
                ' At material level New ends enabled in every case except a read-only database.
                If COMPDATA.DatabaseObj(COMPDATA.PipeMaterialList(pm).MSTSourceDBIndex).DBSourceType = 2 Then
                    BTN_Edit.Enabled = True
                    BTN_Delete.Enabled = True
                    BTN_New.Enabled = True
                Else
                    If COMPDATA.DatabaseObj(COMPDATA.PipeMaterialList(pm).MSTSourceDBIndex).DBReadOnly Then
                        BTN_Edit.Enabled = False
                        BTN_Delete.Enabled = False
                        BTN_New.Enabled = False
                    Else
                        BTN_Edit.Enabled = False
                        BTN_Delete.Enabled = False
                        BTN_New.Enabled = True
                    End If
                End If

                BTN_New.Text = "&New Size..."
                BTN_Edit.Text = "R&ename Material..."
                BTN_Delete.Text = "&Delete Material..."

            Else

                ' With no material selected there is no object to list, so fixed rows are shown
                ' and the method returns before any data sets or properties are loaded. The
                ' data-set, graph and property controls keep the disabled or hidden state set at
                ' the top.
                TempStr = "All Materials"
                .AFTListAdd(TempStr, -1)
                .AFTListAdd("All Sizes", -1)
                .AFTListAdd("All Types", -1)

                BTN_New.Enabled = True
                BTN_Edit.Enabled = False
                BTN_Delete.Enabled = False

                BTN_New.Text = "&New Material..."
                BTN_Edit.Text = "R&ename Material..."
                BTN_Delete.Text = "&Delete Material..."

                .BindEnd()
                Exit Sub

            End If

            ' The data-set count lines below are added after BindEnd.
            .BindEnd()

            ' Must do this if a Pipe is selected, since Graph Button exists
            If (pm > 0) And pm <> iPreviousMaterial Then
                iPreviousMaterial = pm
                ShowPhysicalProperties()
            End If

            .AFTListAdd("Number of Friction Data Sets= " & CommonStrings.ToSTR(MatObject.NumFrictionDataSets), -1)

            With MatObject
                ' Data sets are numbered from 1, so a count of zero adds no rows.
                For i = 1 To .NumFrictionDataSets
                    LVI = New ListViewItem
                    LVI.Text = CStr(.FrictionDescription(i))
                    ' The Tag prefix "a" marks friction items and "i" marks insulation items,
                    ' followed by the 1-based data set index, for example "a2" for the second
                    ' friction set.
                    LVI.Tag = "a" + CommonStrings.ToSTR(i)
                    LVI.SubItems.Add(PIPEMod.GetRoughText(.FrictionModel(i)))

                    If UnitsExist(.FrictionValueUnits(i)) Then
                        LVI.SubItems.Add(ToSTR(.FrictionValue(i)) & " " & .FrictionValueUnits(i))
                    Else
                        LVI.SubItems.Add(ToSTR(.FrictionValue(i)))
                    End If

                    ' The default is matched by description text, so every data set whose
                    ' description equals the default shows "Yes".
                    If .FrictionDataSetDefault = .FrictionDescription(i) Then
                        LVI.SubItems.Add("Yes")
                    Else
                        LVI.SubItems.Add("")
                    End If

                    ' Icons come in groups of three per structure origin. For example, origin 1
                    ' gives RC = 3, so an internal or pipe-material source shows icon 4, a local
                    ' user source icon 6, and any other source icon 5. Origin 0 gives icons 1 to
                    ' 3.
                    RC = 3 * .FrictionDataStructureOrigin(i)

                    Select Case COMPDATA.GetMatDBSourceType(.FrictionSourceDBIndex(i))
                        Case CDatabaseObject.dbsourcetypeEnum.dbsourcetypeInternal, CDatabaseObject.dbsourcetypeEnum.dbsourcetypeAFTPipeMat
                            ImageIndex = RC + 1

                        Case CDatabaseObject.dbsourcetypeEnum.dbsourcetypeLocalUser
                            ImageIndex = RC + 3

                        Case Else
                            ImageIndex = RC + 2

                    End Select

                    LVI.ImageIndex = ImageIndex
                    LVW_FrictionDataSets.Items.Add(LVI)
                Next i

            End With

            ' HeaderSize sizes each column to its header text, replacing the widths given when the
            ' columns were added.
            LVW_FrictionDataSets.AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)

            .AFTListAdd("Number of Insulation Data Sets= " & CommonStrings.ToSTR(MatObject.NumInsulationDataSets), -1)

            With MatObject
                For i = 1 To .NumInsulationDataSets
                    LVI = New ListViewItem
                    LVI.Text = CStr(.InsulationDescription(i))
                    LVI.Tag = "i" + CommonStrings.ToSTR(i)

                    ' The Type column is filled from the insulation data set's database value.
                    LVI.SubItems.Add(.InsulationDatabase(i))
                    If UnitsExist(.InsulationThicknessUnits(i)) Then
                        LVI.SubItems.Add(ToSTR(.InsulationThickness(i)) & " " & .InsulationThicknessUnits(i))
                    Else
                        LVI.SubItems.Add(ToSTR(.InsulationThickness(i)))
                    End If

                    If .InsulationDataSetDefault = .InsulationDescription(i) Then
                        LVI.SubItems.Add("Yes")
                    Else
                        LVI.SubItems.Add("")
                    End If

                    ' Same three-icons-per-origin scheme as the friction list: RC + 1 for internal
                    ' or pipe-material sources, RC + 3 for local user, and RC + 2 otherwise.
                    RC = 3 * .InsulationDataStructureOrigin(i)

                    Select Case COMPDATA.GetMatDBSourceType(.InsulationSourceDBIndex(i))
                        Case CDatabaseObject.dbsourcetypeEnum.dbsourcetypeInternal, CDatabaseObject.dbsourcetypeEnum.dbsourcetypeAFTPipeMat
                            ImageIndex = RC + 1

                        Case CDatabaseObject.dbsourcetypeEnum.dbsourcetypeLocalUser
                            ImageIndex = RC + 3

                        Case Else
                            ImageIndex = RC + 2

                    End Select

                    LVI.ImageIndex = ImageIndex
                    LVW_InsulationDataSets.Items.Add(LVI)
                Next i

            End With

            ' Expand Node is useful only when the selected node has children; Expand Tree and
            ' Collapse Tree stay enabled either way.
            If localeventargs.Node.Nodes.Count = 0 Then
                ' No children node
                BTN_ExpandTree.Enabled = True
                BTN_ExpandNode.Enabled = False
                BTN_CollapseTree.Enabled = True
            Else
                ' Has children node
                BTN_ExpandTree.Enabled = True
                BTN_ExpandNode.Enabled = True
                BTN_CollapseTree.Enabled = True
            End If

            'Disable these Buttons
            BTN_EditFrictionDataSet.Enabled = False
            BTN_SetAsDefaultFrictionDataSet.Enabled = False
            BTN_SetAsDefaultFrictionAll.Enabled = False
            BTN_EditInsulationDataSet.Enabled = False
            BTN_SetAsDefaultInsulationDataSet.Enabled = False
            BTN_SetAsDefaultInsulationAll.Enabled = False

            'If a Pipe is selected, enable the Graph
            If pt + ps + pm > 0 Then
                BTN_NewFrictionDataSet.Enabled = True
                BTN_NewInsulationDataSet.Enabled = True

                BTN_Graph.Enabled = True
                GRD_PhysicalProperties.Visible = True
                FRM_Graph.Visible = True

                ' Physical properties can be specified only for materials whose source database is
                ' the local user database.
                If COMPDATA.GetMatDBSourceType(COMPDATA.PipeMaterialList(pm).MSTSourceDBIndex) = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeLocalUser Then BTN_SpecifyPhysicalProperties.Enabled = True

            End If

            ' Clears the local references once the lists are built.
            LVI = Nothing
            MatObject = Nothing

        End With

    End Sub

End Class
