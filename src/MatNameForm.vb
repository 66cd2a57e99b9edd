Option Strict Off
Option Explicit On

''' <summary>
''' Names a new pipe material, size or type of the material database, edits a type's dimensions,
''' or defines a friction or insulation data set, as SetupMSTEdit sets it up. On OK the caller
''' reads the fields, or takes a database line from BuildMSTDataString for PutMatInDB.
''' </summary>
Partial Friend Class MatNameForm
    Inherits System.Windows.Forms.Form

    ''' <summary>Geometry of the material (geometryEnumType).</summary>
    Friend Geometry As Integer

    ''' <summary>What the form is set up for; the values of MaterialEditForm's edit modes.</summary>
    Private EditMode As Integer

    Private Const EditType As Integer = 2
    Private Const EditFriction As Integer = 4
    Private Const EditInsulation As Integer = 5
    Private Const EditNewMaterial As Integer = 7
    Private Const EditNewSize As Integer = 8
    Private Const EditNewType As Integer = 9

    Public Sub New()
        MyBase.New()
        InitializeComponent()

        CMB_Geometry.AFTListAdd("Cylindrical Pipe", geometryEnumType.CYLINDRICAL_PIPE)
        CMB_Geometry.AFTListAdd("Coiled Pipe", geometryEnumType.COILED_PIPE)
        CMB_Geometry.AFTListAdd("Rectangular Conduit", geometryEnumType.RIGHT_ANGLE_CONDUIT)
        CMB_Geometry.AFTListAdd("Non-Cylindrical Conduit", geometryEnumType.NON_CYLINDRICAL_CONDUIT)
        CMB_Geometry.AFTListAdd("Variable Void Diameter", geometryEnumType.VARIABLE_VOID_DIAMETER)
        CMB_Geometry.SelectedIndex = 0

        CMB_RoughnessType.AFTListAdd("Absolute Roughness", RoughnessTypes.roughTypeAbsoluteHW)
        CMB_RoughnessType.AFTListAdd("Relative Roughness", RoughnessTypes.roughTypeIncrementalHW)
        CMB_RoughnessType.AFTListAdd("Hazen-Williams C", RoughnessTypes.roughTypeC_HazenW)
        CMB_RoughnessType.AFTListAdd("Explicit Friction Factor", RoughnessTypes.roughtype_FF)
        CMB_RoughnessType.AFTListAdd("Resistance", RoughnessTypes.roughtype_R)
        CMB_RoughnessType.SelectedIndex = 0

        For Each Combo As AFTComboBox In New AFTComboBox() {CMB_InnerDiameterUnits, CMB_WallThicknessUnits, CMB_NonCylinder1Units, CMB_NonCylinder2Units, CMB_RoughnessUnits, CMB_InsulationThicknessUnits}
            FillUnits(Combo, UnitTypeEnum.unitLengthType)
        Next
        CMB_RoughnessUnits.AFTListAdd("None", -1)

        CMB_InsulationDatabase.AFTListAdd("None", 0)
        For i As Integer = 1 To NumCustomInsulations
            CMB_InsulationDatabase.AFTListAdd(CustomInsulationObj(i).Name, i)
        Next
        CMB_InsulationDatabase.SelectedIndex = 0
    End Sub

    ''' <summary>Lists the units of a unit family in use and selects the preferred one.</summary>
    Private Shared Sub FillUnits(ByVal Combo As AFTComboBox, ByVal Family As Integer)
        With UnitFamily(Family)
            For i As Integer = 1 To .NumUnits
                If .UnitType(i).Status <> 0 Then Combo.AFTListAdd(.UnitType(i).Name, i)
            Next
        End With
        Combo.SelectedIndex = Combo.FindStringExact(ParameterData.PreferredUnits(Family))
        If Combo.SelectedIndex < 0 AndAlso Combo.Items.Count > 0 Then Combo.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Shows the parts of the form that Mode needs (7, 8, 9 new material, size, type; 2 a type's
    ''' dimensions; 4 a friction data set; 5 an insulation data set) and locks the names the user
    ''' does not give.
    ''' </summary>
    Friend Sub SetupMSTEdit(ByVal Mode As Integer)
        EditMode = Mode

        TXT_Material.ReadOnly = (Mode <> EditNewMaterial)
        TXT_Size.ReadOnly = Not (Mode = EditNewMaterial Or Mode = EditNewSize)
        TXT_Type.ReadOnly = Not (Mode = EditNewMaterial Or Mode = EditNewSize Or Mode = EditNewType Or Mode = EditType)
        CMB_Geometry.Enabled = (Mode = EditNewMaterial)

        FRM_Dimensions.Visible = (Mode = EditNewMaterial Or Mode = EditNewSize Or Mode = EditNewType Or Mode = EditType)
        FRM_Friction.Visible = (Mode = EditFriction Or Mode = EditNewMaterial)
        FRM_Insulation.Visible = (Mode = EditInsulation)

        Select Case Mode
            Case EditNewMaterial : Me.Text = "New Pipe Material"
            Case EditNewSize : Me.Text = "New Pipe Size"
            Case EditNewType : Me.Text = "New Pipe Type"
            Case EditType : Me.Text = "Edit Pipe Type"
            Case EditFriction : Me.Text = "Friction Data Set"
            Case EditInsulation : Me.Text = "Insulation Data Set"
        End Select
        ShowNonCylinder()
    End Sub

    ''' <summary>The two extra dimensions apply to non-cylindrical geometry only.</summary>
    Private Sub ShowNonCylinder()
        Dim NonCyl As Boolean = (Geometry <> geometryEnumType.CYLINDRICAL_PIPE)
        LBL_NonCylinder1.Visible = NonCyl : TXT_NonCylinder1.Visible = NonCyl : CMB_NonCylinder1Units.Visible = NonCyl
        LBL_NonCylinder2.Visible = NonCyl : TXT_NonCylinder2.Visible = NonCyl : CMB_NonCylinder2Units.Visible = NonCyl
    End Sub

    Private Sub CMB_Geometry_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMB_Geometry.SelectedIndexChanged
        If CMB_Geometry.SelectedIndex < 0 Then Exit Sub
        Geometry = CInt(CMB_Geometry.AFTListSelectedValue)
        ShowNonCylinder()
    End Sub

    Private Sub MatNameForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetFonts(Me)
        ShowNonCylinder()
    End Sub

    ''' <summary>
    ''' A material database line: geometry, material, size, type, inner diameter and units, wall
    ''' thickness and units, for non-cylindrical geometry the shape and two dimensions with units,
    ''' then the friction set (description, model, value, units) and the insulation set
    ''' (description, thickness, units). Level 0 leaves size and type blank (a material entry), 1 the
    ''' type (a size entry), 2 gives all three; -1 takes the names as filled in. Dimensions, friction
    ''' and insulation are written only when asked for; otherwise their fields stay empty.
    ''' </summary>
    Friend Function BuildMSTDataString(ByVal Level As Integer, ByVal WithDimensions As Boolean, ByVal WithFriction As Boolean, ByVal WithInsulation As Boolean) As String
        Dim Fields As New List(Of String)
        Dim SizeName As String = Clean_String(TXT_Size.Text.Trim)
        Dim TypeName As String = Clean_String(TXT_Type.Text.Trim)

        If Level = 0 Then
            SizeName = "" : TypeName = ""
        ElseIf Level = 1 Then
            TypeName = ""
        End If

        Fields.Add(ToSTR(Geometry))
        Fields.Add(Clean_String(TXT_Material.Text.Trim))
        Fields.Add(SizeName)
        Fields.Add(TypeName)
        If WithDimensions Then
            Fields.Add(NumberText(TXT_InnerDiameter.Text)) : Fields.Add(CMB_InnerDiameterUnits.Text)
            Fields.Add(NumberText(TXT_WallThickness.Text)) : Fields.Add(CMB_WallThicknessUnits.Text)
        Else
            Fields.Add("0") : Fields.Add("None") : Fields.Add("0") : Fields.Add("None")
        End If
        If Geometry <> geometryEnumType.CYLINDRICAL_PIPE Then
            Fields.Add(ToSTR(Geometry))
            If WithDimensions Then
                Fields.Add(NumberText(TXT_NonCylinder1.Text)) : Fields.Add(CMB_NonCylinder1Units.Text)
                Fields.Add(NumberText(TXT_NonCylinder2.Text)) : Fields.Add(CMB_NonCylinder2Units.Text)
            Else
                Fields.Add("0") : Fields.Add("None") : Fields.Add("0") : Fields.Add("None")
            End If
        End If
        If WithFriction Then
            Fields.Add(Clean_String(TXT_FrictionDescription.Text.Trim))
            Fields.Add(ToSTR(CInt(CMB_RoughnessType.AFTListSelectedValue)))
            Fields.Add(NumberText(TXT_Roughness.Text))
            Fields.Add(CMB_RoughnessUnits.Text)
        Else
            Fields.Add("") : Fields.Add("") : Fields.Add("") : Fields.Add("")
        End If
        If WithInsulation Then
            Fields.Add(Clean_String(TXT_InsulationDescription.Text.Trim))
            Fields.Add(NumberText(TXT_InsulationThickness.Text))
            Fields.Add(CMB_InsulationThicknessUnits.Text)
        Else
            Fields.Add("") : Fields.Add("") : Fields.Add("")
        End If

        Return String.Join(",", Fields)
    End Function

    Private Shared Function NumberText(ByVal Text As String) As String
        If IsNumeric(Text) Then Return ToSTR(CommonNumbers.CSingle(Text))
        Return "0"
    End Function

    Private Function CheckEntries() As String
        Select Case EditMode
            Case EditNewMaterial
                If TXT_Material.Text.Trim.Length = 0 Then Return "Enter a material name."
            Case EditNewSize
                If TXT_Size.Text.Trim.Length = 0 Then Return "Enter a size name."
            Case EditNewType, EditType
                If TXT_Type.Text.Trim.Length = 0 Then Return "Enter a type name."
            Case EditFriction
                If TXT_FrictionDescription.Text.Trim.Length = 0 Then Return "Enter a description for the friction data set."
                If Not IsNumeric(TXT_Roughness.Text) Then Return "Enter a friction value."
            Case EditInsulation
                If TXT_InsulationDescription.Text.Trim.Length = 0 Then Return "Enter a description for the insulation data set."
                If Not IsNumeric(TXT_InsulationThickness.Text) Then Return "Enter an insulation thickness."
        End Select
        ' A type needs its inner diameter.
        If FRM_Dimensions.Visible AndAlso TXT_Type.Text.Trim.Length > 0 AndAlso Not IsNumeric(TXT_InnerDiameter.Text) Then Return "Enter the inner diameter."
        Return ""
    End Function

    Private Sub BTN_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_OK.Click
        Dim Msg As String = CheckEntries()
        If Msg.Length > 0 Then
            ShowMessage(Msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me)
            Exit Sub
        End If
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

End Class
