Option Strict Off
Option Explicit On

''' <summary>
''' Maps the fields of one shapefile of the GIS import to the data of the pipes or junctions made
''' from it: label, and for pipes length and inner diameter, for junctions elevation (and liquid
''' elevation for tanks), each with its units. The choices are stored in the shapefile's
''' EGISWrapper; with "use for the other shapefiles" the label and elevation fields are passed to
''' the GIS window for the next shapefiles.
''' </summary>
Partial Friend Class DataMappingForm
    Inherits System.Windows.Forms.Form

    Private GISParent As GISMainForm
    Private Wrapper As EGISWrapper
    Private IsPipe As Boolean

    Private Const NoField As String = "(none)"

    ''' <summary>
    ''' Fills the field lists from the shapefile and selects the fields chosen before: those stored
    ''' in the wrapper, or, when ApplyToOthers is set, the label and elevation fields passed in.
    ''' </summary>
    Friend Sub LoadData(ByVal ParentForm As GISMainForm, ByVal LocalWrapper As EGISWrapper, ByVal ApplyToOthers As Boolean,
                        ByVal LabelColumnText As String, ByVal ElevationColumnText As String, ByVal ElevationUnits As String)
        Dim FieldNames As New List(Of String)

        GISParent = ParentForm
        Wrapper = LocalWrapper
        IsPipe = (Wrapper.ShapeFileObjectType = COMPDATA.objtypesEnum.objtypePipe)

        If Wrapper.GetShapes IsNot Nothing AndAlso Wrapper.GetShapes.Count > 0 Then FieldNames = Wrapper.GetShapes(0).GetFieldNames

        For Each Combo As ComboBox In New ComboBox() {CMB_Label, CMB_Length, CMB_InnerDiameter, CMB_Elevation, CMB_LiquidElevation}
            Combo.Items.Clear()
            Combo.Items.Add(NoField)
            For Each Name As String In FieldNames
                Combo.Items.Add(Name.Trim)
            Next
            Combo.SelectedIndex = 0
        Next
        FillUnits(CMB_LengthUnits, UnitTypeEnum.unitLengthType)
        FillUnits(CMB_ElevationUnits, UnitTypeEnum.unitLengthType)
        FillUnits(CMB_LiquidElevationUnits, UnitTypeEnum.unitLengthType)
        FillUnits(CMB_InnerDiameterUnits, UnitTypeEnum.unitDiameterType)

        SelectField(CMB_Label, Wrapper.GetSelectedLabelIndex)
        SelectField(CMB_Length, Wrapper.GetLengthDataIndex)
        SelectUnits(CMB_LengthUnits, Wrapper.GetLengthUnits)
        SelectField(CMB_InnerDiameter, Wrapper.GetInnerDiameterIndex)
        SelectUnits(CMB_InnerDiameterUnits, Wrapper.GetInnerDiameterUnits)
        SelectField(CMB_Elevation, Wrapper.GetElevationDataIndex)
        SelectUnits(CMB_ElevationUnits, Wrapper.GetElevationUnits)
        SelectField(CMB_LiquidElevation, Wrapper.GetLiquidElevationIndex)
        SelectUnits(CMB_LiquidElevationUnits, Wrapper.GetLiquidElevationUnits)

        If ApplyToOthers Then
            CHK_ApplyToOthers.Checked = True
            If Not EmptyString(LabelColumnText) AndAlso CMB_Label.Items.Contains(LabelColumnText.Trim) Then CMB_Label.SelectedItem = LabelColumnText.Trim
            If Not EmptyString(ElevationColumnText) AndAlso CMB_Elevation.Items.Contains(ElevationColumnText.Trim) Then CMB_Elevation.SelectedItem = ElevationColumnText.Trim
            If Not EmptyString(ElevationUnits) Then SelectUnits(CMB_ElevationUnits, ElevationUnits)
        End If

        ' Pipes take length and diameter; junctions elevation, and tanks also liquid elevation.
        LBL_Length.Visible = IsPipe : CMB_Length.Visible = IsPipe : CMB_LengthUnits.Visible = IsPipe
        LBL_InnerDiameter.Visible = IsPipe : CMB_InnerDiameter.Visible = IsPipe : CMB_InnerDiameterUnits.Visible = IsPipe
        LBL_Elevation.Visible = Not IsPipe : CMB_Elevation.Visible = Not IsPipe : CMB_ElevationUnits.Visible = Not IsPipe
        Dim IsTank As Boolean = Not IsPipe AndAlso Wrapper.JunctionObjectType = GlobalMod.JunctionTypeEnum.TANK
        LBL_LiquidElevation.Visible = IsTank : CMB_LiquidElevation.Visible = IsTank : CMB_LiquidElevationUnits.Visible = IsTank
    End Sub

    ''' <summary>Lists the units of a unit family that are in use.</summary>
    Private Sub FillUnits(ByVal Combo As ComboBox, ByVal Family As Integer)
        Combo.Items.Clear()
        With UnitFamily(Family)
            For i As Integer = 1 To .NumUnits
                If .UnitType(i).Status <> 0 Then Combo.Items.Add(.UnitType(i).Name)
            Next
        End With
        Dim Preferred As String = ParameterData.PreferredUnits(Family)
        If Combo.Items.Contains(Preferred) Then Combo.SelectedItem = Preferred Else If Combo.Items.Count > 0 Then Combo.SelectedIndex = 0
    End Sub

    Private Shared Sub SelectField(ByVal Combo As ComboBox, ByVal FieldIndex As Integer)
        ' Item 0 is "(none)", so field n is item n + 1.
        If FieldIndex >= 0 AndAlso FieldIndex + 1 < Combo.Items.Count Then Combo.SelectedIndex = FieldIndex + 1
    End Sub

    Private Shared Sub SelectUnits(ByVal Combo As ComboBox, ByVal Units As String)
        If Not EmptyString(Units) AndAlso Units <> "-1" AndAlso Combo.Items.Contains(Units) Then Combo.SelectedItem = Units
    End Sub

    Private Shared Function FieldIndex(ByVal Combo As ComboBox) As Integer
        Return Combo.SelectedIndex - 1
    End Function

    Private Sub DataMappingForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetFonts(Me)
    End Sub

    Private Sub BTN_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_OK.Click
        Wrapper.SetSelectedLabelIndex(FieldIndex(CMB_Label))
        If IsPipe Then
            Wrapper.SetLengthDictionary(FieldIndex(CMB_Length), CStr(CMB_LengthUnits.SelectedItem))
            Wrapper.SetInnerDiameter(FieldIndex(CMB_InnerDiameter), CStr(CMB_InnerDiameterUnits.SelectedItem))
        Else
            Wrapper.SetElevationDictionary(FieldIndex(CMB_Elevation), CStr(CMB_ElevationUnits.SelectedItem))
            If CMB_LiquidElevation.Visible Then Wrapper.SetLiquidElevationDictionary(FieldIndex(CMB_LiquidElevation), CStr(CMB_LiquidElevationUnits.SelectedItem))
        End If

        If CHK_ApplyToOthers.Checked Then
            GISParent.ApplyDataMappingToOthers("Label", CStr(CMB_Label.SelectedItem), "")
            If Not IsPipe Then GISParent.ApplyDataMappingToOthers("Elevation", CStr(CMB_Elevation.SelectedItem), CStr(CMB_ElevationUnits.SelectedItem))
        Else
            GISParent.StopApplyingDataMappingToOthers()
        End If

        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

End Class
