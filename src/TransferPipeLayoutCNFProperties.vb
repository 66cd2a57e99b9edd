' Lets a user browse the records of a CaesarNeutralFile held in the CNF property, which every
' handler reads. On load, LoadProperties labels one button per record category with its count and
' enables it only when that count is above zero, then shows the file's summary text. A category
' button passes that category's collection to LoadList, which fills the list with numbered labels
' and selects the first one. Selecting a list entry maps the label's first word back to a
' collection and uses the list position as the index, then shows that record's ToString in the
' output box.
Partial Friend Class TransferPipeLayoutCNFProperties

    ''' <summary>
    ''' The loaded file whose records this form displays; it is read as soon as the form loads, so
    ''' it has to be assigned before the form is shown.
    ''' </summary>
    Friend Property CNF As CaesarNeutralFile

    Friend Sub LoadProperties()

        ' Clear all text
        LBL_Output.Text = ""
        TXT_Output.Text = ""

        Try
            ' Update Control entry
            BTN_Control.Enabled = True

            ' A category button is enabled only when it has at least one record, so NumBends = 0
            ' gives a disabled "Bends (0)" button and LoadList is never handed an empty category
            ' from here.
            BTN_Element.Enabled = (CNF.NumElements > 0)
            BTN_Element.Text = "Elements (" & CNF.NumElements & ")"

            BTN_Bend.Enabled = (CNF.NumBends > 0)
            BTN_Bend.Text = "Bends (" & CNF.NumBends & ")"

            BTN_Rigid.Enabled = (CNF.NumRigids > 0)
            BTN_Rigid.Text = "Rigids (" & CNF.NumRigids & ")"

            BTN_ExpansionJoint.Enabled = (CNF.NumExpansionJoints > 0)
            BTN_ExpansionJoint.Text = "Expansion Joints (" & CNF.NumExpansionJoints & ")"

            BTN_Restraint.Enabled = (CNF.NumRestraints > 0)
            BTN_Restraint.Text = "Restraints (" & CNF.NumRestraints & ")"

            BTN_Displacement.Enabled = (CNF.NumDisplacements > 0)
            BTN_Displacement.Text = "Displacements (" & CNF.NumDisplacements & ")"

            BTN_ForceMoment.Enabled = (CNF.NumForceMoments > 0)
            BTN_ForceMoment.Text = "Force Moments (" & CNF.NumForceMoments & ")"

            BTN_UniformLoad.Enabled = (CNF.NumUniformLoads > 0)
            BTN_UniformLoad.Text = "Uniform Loads (" & CNF.NumUniformLoads & ")"

            BTN_WindLoad.Enabled = (CNF.NumWindLoads > 0)
            BTN_WindLoad.Text = "Wind Loads (" & CNF.NumWindLoads & ")"

            BTN_ElementOffset.Enabled = (CNF.NumElementOffsets > 0)
            BTN_ElementOffset.Text = "Element Offsets (" & CNF.NumElementOffsets & ")"

            BTN_AllowableStress.Enabled = (CNF.NumAllowableStresses > 0)
            BTN_AllowableStress.Text = "Alowable Stresses (" & CNF.NumAllowableStresses & ")"

            BTN_Intersection.Enabled = (CNF.NumIntersections > 0)
            BTN_Intersection.Text = "Intersections (" & CNF.NumIntersections & ")"

            BTN_Reducer.Enabled = (CNF.NumReducers > 0)
            BTN_Reducer.Text = "Reducers (" & CNF.NumReducers & ")"

            BTN_Flange.Enabled = (CNF.NumFlanges > 0)
            BTN_Flange.Text = "Flanges (" & CNF.NumFlanges & ")"

            BTN_EquipmentLimit.Enabled = (CNF.NumEquipmentLimits > 0)
            BTN_EquipmentLimit.Text = "Equipment Limits (" & CNF.NumEquipmentLimits & ")"

            BTN_UnitData.Enabled = True

        Catch ex As Exception
            ' Any failure while reading the counts lands here and disables every navigation
            ' button, including Control and Unit Data; buttons updated before the failure keep
            ' their new text.
            ShowMessage(ex, Me, ex.Message)
            Me.Text = "CAESAR II Neutral File Import Tester"

            BTN_Control.Enabled = False
            BTN_Element.Enabled = False
            BTN_Bend.Enabled = False
            BTN_Rigid.Enabled = False
            BTN_ExpansionJoint.Enabled = False
            BTN_Restraint.Enabled = False
            BTN_Displacement.Enabled = False
            BTN_ForceMoment.Enabled = False
            BTN_UniformLoad.Enabled = False
            BTN_WindLoad.Enabled = False
            BTN_ElementOffset.Enabled = False
            BTN_AllowableStress.Enabled = False
            BTN_Intersection.Enabled = False
            BTN_Reducer.Enabled = False
            BTN_Flange.Enabled = False
            BTN_EquipmentLimit.Enabled = False
            BTN_UnitData.Enabled = False

        End Try

        ' Control 
        BTN_Control.Focus()
        ' This runs after the Try whether or not it failed, so the output box starts with the file
        ' summary; the handler ignores its arguments, so passing Nothing is enough.
        BTN_Control_Click(Nothing, Nothing)

    End Sub

    Private Sub BTN_Control_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Control.Click
        ' Clear all text
        LST_Objects.Items.Clear()
        ' Clearing the list first means no stale record selection remains alongside the summary
        ' text.
        TXT_Output.Text = CNF.ToString

    End Sub

    ''' <summary>
    ''' Accepts any enumerable collection as Object and iterates it late-bound; labels count from 1
    ''' for display, while LST_Objects_SelectedIndexChanged uses the 0-based list position, so label
    ''' n always refers to collection item n-1.
    ''' </summary>
    Public Sub LoadList(ByVal obj As Object)

        ' Clear all text
        TXT_Output.Clear()

        ' Index 
        Dim Index As Integer
        Dim objtype As String = TypeName(obj)
        Dim item As Object
        Index = 1
        ' Showing the CNF Objects
        LST_Objects.Items.Clear()
        For Each item In obj
            ' The label is the item's type name with "()" and "CNF" removed, plus its number; an
            ' item of type CNFBend in third place becomes "Bend 3", and the first word of that
            ' label is what the selection handler matches on.
            LST_Objects.Items.Add(TypeName(item).Replace("()", "").Replace("CNF", "") & " " & Index)
            Index = Index + 1
        Next
        If LST_Objects.Items.Count > 0 Then
            ' Setting the selection raises SelectedIndexChanged, which displays the first record
            ' right away; an empty collection leaves both the list and output box empty.
            LST_Objects.SelectedIndex = 0
        End If

    End Sub

    ''' <summary>
    ''' Each category handler below passes one collection to LoadList; the list then holds the
    ''' records in the same order as that collection.
    ''' </summary>
    Private Sub BTN_Element_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Element.Click
        Me.LoadList(CNF.Elements)
    End Sub

    Private Sub BTN_Bend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Bend.Click
        Me.LoadList(CNF.Bends)
    End Sub

    Private Sub BTN_Rigid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Rigid.Click
        Me.LoadList(CNF.Rigids)
    End Sub

    Private Sub BTN_ExpansionJoint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_ExpansionJoint.Click
        Me.LoadList(CNF.ExpansionJoints)
    End Sub

    Private Sub BTN_Restraint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Restraint.Click
        Me.LoadList(CNF.Restraints)
    End Sub

    Private Sub BTN_Displacement_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Displacement.Click
        Me.LoadList(CNF.Displacements)
    End Sub

    Private Sub BTN_ForceMoment_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_ForceMoment.Click
        Me.LoadList(CNF.ForceMoments)
    End Sub

    Private Sub BTN_UniformLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_UniformLoad.Click
        Me.LoadList(CNF.UniformLoads)
    End Sub

    Private Sub BTN_WindLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_WindLoad.Click
        Me.LoadList(CNF.WindLoads)
    End Sub

    Private Sub BTN_ElementOffset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_ElementOffset.Click
        Me.LoadList(CNF.ElementOffsets)
    End Sub

    Private Sub BTN_AllowableStress_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_AllowableStress.Click
        Me.LoadList(CNF.AllowableStresses)
    End Sub

    Private Sub BTN_Intersection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Intersection.Click
        Me.LoadList(CNF.Intersections)
    End Sub

    Private Sub BTN_Reducer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Reducer.Click
        Me.LoadList(CNF.Reducers)
    End Sub

    Private Sub BTN_Flange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Flange.Click
        Me.LoadList(CNF.Flanges)
    End Sub

    Private Sub BTN_EquipmentLimit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_EquipmentLimit.Click
        Me.LoadList(CNF.EquipmentLimits)
    End Sub

    Private Sub BTN_UnitData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_UnitData.Click
        ' UnitData
        LST_Objects.Items.Clear()
        ' Unit data is a single object rather than a collection, so the list is cleared and its
        ' whole text goes straight to the output box.
        TXT_Output.Text = CNF.UnitData.ToString
    End Sub

    Private Sub LST_Objects_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LST_Objects.SelectedIndexChanged
        TXT_Output.Clear()
        ' SelectedIndex is -1 when nothing is selected, for example right after the list is
        ' cleared by a button handler.
        If Me.LST_Objects.SelectedIndex > -1 Then
            Dim cont() As String
            ' Splitting "ExpansionJoint 4" on the space gives "ExpansionJoint" as the first word;
            ' this only matches a Case below while the record type names, after LoadList strips
            ' "CNF", match these strings exactly.
            cont = Me.LST_Objects.SelectedItem.ToString.Split(CChar(" "))

            ' Details of specific Item
            Select Case cont(0).Trim
                Case "Element"
                    ' The 0-based list position indexes the collection directly, so selecting
                    ' "Element 1" shows Elements(0); this holds because LoadList adds items in
                    ' collection order.
                    TXT_Output.Text = CNF.Elements(Me.LST_Objects.SelectedIndex).ToString
                Case "Bend"
                    TXT_Output.Text = CNF.Bends(Me.LST_Objects.SelectedIndex).ToString
                Case "Rigid"
                    TXT_Output.Text = CNF.Rigids(Me.LST_Objects.SelectedIndex).ToString
                Case "ExpansionJoint"
                    TXT_Output.Text = CNF.ExpansionJoints(Me.LST_Objects.SelectedIndex).ToString
                Case "Restraint"
                    TXT_Output.Text = CNF.Restraints(Me.LST_Objects.SelectedIndex).ToString
                Case "Displacement"
                    TXT_Output.Text = CNF.Displacements(Me.LST_Objects.SelectedIndex).ToString
                Case "ForceMoment"
                    TXT_Output.Text = CNF.ForceMoments(Me.LST_Objects.SelectedIndex).ToString
                Case "UniformLoad"
                    TXT_Output.Text = CNF.UniformLoads(Me.LST_Objects.SelectedIndex).ToString
                Case "WindLoad"
                    TXT_Output.Text = CNF.WindLoads(Me.LST_Objects.SelectedIndex).ToString
                Case "ElementOffset"
                    TXT_Output.Text = CNF.ElementOffsets(Me.LST_Objects.SelectedIndex).ToString
                Case "AllowableStress"
                    TXT_Output.Text = CNF.AllowableStresses(Me.LST_Objects.SelectedIndex).ToString
                Case "Intersection"
                    TXT_Output.Text = CNF.Intersections(Me.LST_Objects.SelectedIndex).ToString
                Case "Reducer"
                    TXT_Output.Text = CNF.Reducers(Me.LST_Objects.SelectedIndex).ToString
                Case "Flange"
                    TXT_Output.Text = CNF.Flanges(Me.LST_Objects.SelectedIndex).ToString
                Case "EquipmentLimit"
                    TXT_Output.Text = CNF.EquipmentLimits(Me.LST_Objects.SelectedIndex).ToString
                Case Else
                    ' A label whose first word matches no category breaks into an attached
                    ' debugger and leaves the output box cleared.
                    Diagnostics.Debugger.Break()
            End Select
        End If

    End Sub

    Private Sub TransferPipeLayoutCNFProperties_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Fonts are applied before any data is loaded and the buttons get their captions.
        SetFonts(Me)
        LoadProperties()
    End Sub

    ''' <summary>
    ''' Opens a separate window whose PropertyGrid shows the properties of a new, unattached Button
    ''' rather than any CNF record; docking it to Fill makes the grid take up the whole window.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim frm As New Form
        Dim pg As New PropertyGrid
        pg.SelectedObject = New Button
        pg.Refresh()
        pg.RefreshTabs(System.ComponentModel.PropertyTabScope.Component)
        frm.Controls.Add(pg)
        pg.Dock = DockStyle.Fill
        frm.Show()

    End Sub

    ''' <summary>
    ''' Closing the form does not change the CNF object it was showing.
    ''' </summary>
    Private Sub btn_close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_close.Click
        Me.Close()
    End Sub

End Class
