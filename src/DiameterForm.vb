' Runs a dialog where the user picks a pipe material, size and type from user data and gets an
' inner or hydraulic diameter with its units. The selections cascade: a material rebuilds the
' geometry list and, in diameter mode, the size list. A size loads the type list. A type copies
' the stored dimensions and units into the text boxes and locks them. The geometry value (0
' pipeline, 1 circular annulus, 2 partial pipe, 3 coiled tubing, 4 rectangular duct) decides which
' dimension boxes are enabled, their labels and unit lists, and whether the diameter is derived
' from two dimensions. Material, size and type items carry values that index PipeMaterialList,
' PipeSize and PipeType.
Option Strict Off
Option Explicit On
Partial Friend Class DiameterForm
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' The two modes this dialog can run in. Only the diameter mode changes behaviour in the
    ''' handlers below.
    ''' </summary>
    Private Enum formusageEnum
        formusageDiameter
        formusageMaterial
    End Enum
    ''' <summary>
    ''' Current mode, read by the material and geometry handlers. Until ShowDiameter sets it, it
    ''' holds the enum's first member, formusageDiameter.
    ''' </summary>
    Private mvarFormUsageType As formusageEnum
    ''' <summary>
    ''' Rescales the diameter text when its unit changes, using the unit stored in Tag as the unit
    ''' the text was in.
    ''' </summary>
    Private Sub CMB_InnerDiameterUnits_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_InnerDiameterUnits.SelectedIndexChanged
        ' The On Error Resume Next is only active when EXE_Mode is set, so a failed step is
        ' skipped in that mode and raises normally otherwise.
        If EXE_Mode Then On Error Resume Next
        Dim strUnit As String
        Dim sngValue As Single
        Dim strTag As String
        Dim sngNewValue As Single
        With CMB_InnerDiameterUnits
            ' An unrecognised unit is ignored, and Tag keeps the previous valid unit for the next
            ' conversion.
            If Not UnitsExist((CMB_InnerDiameterUnits.Text)) Then Exit Sub

            If String.IsNullOrEmpty(TXT_InnerDiameter.Text) = False Then
                ' The value is only rescaled when a material is chosen or the geometry is annulus,
                ' partial pipe or duct. Otherwise only Tag is updated below.
                If IsMSTSelected() Or getGeometryIndex() = 1 Or getGeometryIndex() = 2 Or getGeometryIndex() = 4 Then
                    strUnit = CMB_InnerDiameterUnits.Text
                    strTag = .Tag
                    sngValue = CSingle(TXT_InnerDiameter.Text, False, False)
                    ' Both the old unit (Tag) and the new unit are needed for the factor. Example:
                    ' if Convert_To_Feet returns 1/12 for inches and Convert_From_Feet returns 1
                    ' for feet, then 6 becomes 0.5.
                    If Not String.IsNullOrEmpty(strTag) And Not String.IsNullOrEmpty(strUnit) Then
                        'Convert to ft
                        sngNewValue = sngValue * Convert_To_Feet(strTag) * Convert_From_Feet(strUnit)
                        'Convert from ft to new strUnit
                        TXT_InnerDiameter.Text = ToSTR(sngNewValue)
                    Else
                        ' With no known source or target unit there is no valid factor, so the
                        ' value is cleared instead of left in the wrong unit.
                        TXT_InnerDiameter.Text = ""
                    End If
                End If
            End If

            ' Remembers the unit now shown, so the next change converts from it. Without this,
            ' every change would convert from a stale unit.
            .Tag = CMB_InnerDiameterUnits.Text
        End With
    End Sub
    ''' <summary>
    ''' True only when the material box holds a real material, that is, neither blank nor the "(User
    ''' Specified)" entry.
    ''' </summary>
    Private Function IsMSTSelected() As Boolean
        If (String.IsNullOrEmpty(CMB_Material.Text) Or CMB_Material.Text = "(User Specified)") Then
            IsMSTSelected = False
        Else
            IsMSTSelected = True
        End If
    End Function
    ''' <summary>
    ''' Keys.F1 has the code 112, so F1 opens the same help as the Help button. Ctrl+K falls into
    ''' the empty branch and does nothing here.
    ''' </summary>
    Private Sub DiameterForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Dim KeyAscii As Integer
        KeyAscii = CInt(eventArgs.KeyCode)
        Dim shift As Integer = eventArgs.KeyData \ &H10000
        If eventArgs.Modifiers = System.Windows.Forms.Keys.Control And eventArgs.KeyCode = System.Windows.Forms.Keys.K Then

        Else
            If KeyAscii = 112 Then
                BTN_Help_Click(BTN_Help, New System.EventArgs())
            End If
        End If
    End Sub
    ''' <summary>
    ''' The DialogResult lets the code that opened the dialog tell Cancel from OK after Close.
    ''' </summary>
    Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click
        Call Get_Help(2511)
    End Sub
    Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_OK.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    Private Sub DiameterForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        SetFonts(Me)
    End Sub

    ''' <summary>
    ''' Reacts to a new material: shows its geometry and, in diameter mode, reloads sizes and types
    ''' so the diameter boxes reflect the first available entry.
    ''' </summary>
    Private Sub CMB_Material_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_Material.SelectedIndexChanged
        If EXE_Mode Then On Error Resume Next
        Dim intGeoIndex As Integer
        Dim sb As New System.Text.StringBuilder()

        If Me.CMB_Material.SelectedItem Is Nothing Then Exit Sub
        ' The "(User Specified)" entry has no database record, so nothing is looked up for it.
        If CMB_Material.Text = "(User Specified)" Then Exit Sub

        ' The item value is this material's index into PipeMaterialList. A value of 0 or less has
        ' no record, and the geometry list is then left unchanged.
        intGeoIndex = Me.CMB_Material.SelectedItem.value
        If (intGeoIndex > 0) Then
            Call CMB_Geometry.BindStart()
            ' The geometry list is rebuilt with just the material's own geometry. Selecting it
            ' drives the geometry handler, which sets labels, units and enabled boxes.
            Call CMB_Geometry.AFTListAdd(GeometryText(PipeMaterialList(intGeoIndex).Geometry), PipeMaterialList(intGeoIndex).Geometry)
            Call CMB_Geometry.BindEnd()
            Me.CMB_Geometry.SelectedItem = Me.CMB_Geometry.AFTList(0)
        End If
        If mvarFormUsageType = formusageEnum.formusageDiameter Then
            LBL_Size.Enabled = True
            CMB_Size.Enabled = True
            LBL_Type.Enabled = False
            CMB_Type.Enabled = False
            ' The old diameter and its unit list are emptied. A unit is only reloaded once a type
            ' is applied, so no stale value survives the material change.
            TXT_InnerDiameter.Text = ""
            CMB_InnerDiameterUnits.BindStart()
            CMB_InnerDiameterUnits.BindEnd()
                
            ' Selecting the first size below triggers the size handler, which fills the type list.
            Load_User_PipeSizes()
            Dim errors As Integer = 0
            If CMB_Size.AFTList.Count > 0 Then
                CMB_Size.SelectedItem = CMB_Size.AFTList(0)
            Else
                errors = -1
            End If
            ' The type handler is called directly so the diameter is filled even when the type
            ' selection did not change.
            If CMB_Type.AFTList.Count > 0 Then
                CMB_Type_SelectedIndexChanged(CMB_Type, New System.EventArgs())
            Else
                errors = -1
            End If
            ' An error value of -1 means either list came up empty. The cursor is reset before the
            ' message so it is not left busy.
            If errors = -1 Then
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                sb.AppendLine("Could not find pipe material in user database:")
                ShowMessage(sb.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the size list for the selected material. Sizes are 1-based, and each item's value
    ''' is its PipeSize index, which the type lookups rely on.
    ''' </summary>
    Private Sub Load_User_PipeSizes()
        If EXE_Mode Then On Error Resume Next
        Dim intGeoIndex As Integer = Me.CMB_Material.SelectedItem.value
        Dim intSize As Integer
        Call Me.CMB_Size.BindStart()
        ' With no valid material index, the list is left empty after BindEnd.
        If (intGeoIndex > 0) Then
            With PipeMaterialList(intGeoIndex)
                For intSize = 1 To .NumSizes
                    Call CMB_Size.AFTListAdd(.PipeSize(intSize).Name, intSize)
                Next intSize
            End With
        End If
        Call Me.CMB_Size.BindEnd()
    End Sub

    ''' <summary>
    ''' In diameter mode, resets the two dimension boxes and configures the form for the chosen
    ''' geometry. The first Select sets what is enabled (none for pipeline, the first box for coiled
    ''' tubing, both otherwise). The second sets labels and unit lists.
    ''' </summary>
    Private Sub CMB_Geometry_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_Geometry.SelectedIndexChanged
        If EXE_Mode Then On Error Resume Next
        If mvarFormUsageType = formusageEnum.formusageDiameter Then
            TXT_NonCylinder1.Text = ""
            TXT_NonCylinder2.Text = ""
            ' Both boxes were cleared above, so values from a previous geometry cannot feed the
            ' hydraulic diameter.
            Select Case getGeometryIndex()
                Case 0
                    EnableTextBox(TXT_NonCylinder1, False, True, False)
                    EnableTextBox(TXT_NonCylinder2, False, True, False)
                    LBL_NonCylinder1.Enabled = False
                    LBL_NonCylinder2.Enabled = False
                    CMB_NonCylinder1Units.Enabled = False
                    CMB_NonCylinder2Units.Enabled = False
                Case 3
                    EnableTextBox(TXT_NonCylinder1, True, True, False)
                    EnableTextBox(TXT_NonCylinder2, False, True, False)
                    LBL_NonCylinder1.Enabled = True
                    LBL_NonCylinder2.Enabled = False
                    CMB_NonCylinder1Units.Enabled = True
                    CMB_NonCylinder2Units.Enabled = False
                Case Else
                    EnableTextBox(TXT_NonCylinder1, True, True, False)
                    EnableTextBox(TXT_NonCylinder2, True, True, False)
                    LBL_NonCylinder1.Enabled = True
                    LBL_NonCylinder2.Enabled = True
                    CMB_NonCylinder1Units.Enabled = True
                    CMB_NonCylinder2Units.Enabled = True
            End Select
            ' For pipeline and coiled tubing the diameter box stays editable. For annulus, partial
            ' pipe and duct it is switched off because UpdateHydraulicDiameter fills it.
            Select Case getGeometryIndex()
                Case 0
                    LBL_InnerDiameter.Text = "Inner &Diameter:"
                    Load_Diameter_Units(CMB_InnerDiameterUnits)
                    EnableTextBox(TXT_InnerDiameter, True, False, False)
                Case 1 'Circular Annulus
                    LBL_NonCylinder1.Text = "&Outer Pipe ID:"
                    LBL_NonCylinder2.Text = "Inn&er Pipe OD:"
                    LBL_InnerDiameter.Text = "Hydraulic &Diameter:"
                    Load_Diameter_Units(CMB_NonCylinder1Units)
                    Load_Diameter_Units(CMB_NonCylinder2Units)
                    EnableTextBox(TXT_InnerDiameter, False, False, False)
                Case 2 'Partial Pipe
                    LBL_NonCylinder1.Text = "Flo&w Area:"
                    LBL_NonCylinder2.Text = "W&etted Perimeter:"
                    LBL_InnerDiameter.Text = "Hydraulic &Diameter:"
                    ' A partial pipe's first dimension is a flow area, so it gets area units
                    ' rather than length units.
                    Load_Area_Units(CMB_NonCylinder1Units)
                    Load_Diameter_Units(CMB_NonCylinder2Units)
                    EnableTextBox(TXT_InnerDiameter, False, False, False)
                Case 3 'Coiled Tubing
                    LBL_NonCylinder1.Text = "Coil Diameter:"
                    LBL_InnerDiameter.Text = "Hydraulic &Diameter:"
                    Load_Diameter_Units(CMB_NonCylinder1Units)
                    Load_Diameter_Units(CMB_NonCylinder2Units)
                    EnableTextBox(TXT_InnerDiameter, True, False, False)
                Case 4 'Rectangular Duct
                    LBL_NonCylinder1.Text = "Duct Width:"
                    LBL_NonCylinder2.Text = "Duct Height:"
                    LBL_InnerDiameter.Text = "Hydraulic &Diameter:"
                    Load_Diameter_Units(CMB_NonCylinder1Units)
                    Load_Diameter_Units(CMB_NonCylinder2Units)
                    EnableTextBox(TXT_InnerDiameter, False, False, False)
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Returns the selected geometry item's value, not its list position. With nothing selected it
    ''' returns 0, so an empty selection is handled as a plain pipeline.
    ''' </summary>
    Private Function getGeometryIndex() As Integer
        With CMB_Geometry
            If (.SelectedIndex >= 0) Then
                getGeometryIndex = CMB_Geometry.SelectedItem.value
            Else
                getGeometryIndex = 0
            End If
        End With
    End Function
    ''' <summary>
    ''' Re-enables the type controls and reloads the types for the new size, then picks a type. The
    ''' assignments to SelectedItem drive the type handler that fills the diameter.
    ''' </summary>
    Private Sub CMB_Size_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_Size.SelectedIndexChanged
        If EXE_Mode Then On Error Resume Next

        Dim strTypeText As String
        CMB_Type.Enabled = True
        LBL_Type.Enabled = True

        strTypeText = CMB_Type.Text
        Call Load_User_PipeTypes()
        Dim intType As Integer
        With CMB_Type
            ' For "Steel - ANSI" the "STD" entry is preferred when nothing is selected. A negative
            ' index from the search means it is absent, and the first type is used instead.
            If .SelectedItem Is Nothing And CMB_Material.Text = "Steel - ANSI" Then
                intType = Find_ComboBox_ListIndex(CMB_Type, "STD", True, False)
                If (intType >= 0) Then
                    .SelectedItem = .AFTList(intType)
                End If
            End If
            If .SelectedItem Is Nothing And .AFTList.Count > 0 Then
                .SelectedItem = .AFTList(0)
            End If
        End With
    End Sub
    ''' <summary>
    ''' Copies the stored dimensions of the selected material, size and type into the text boxes
    ''' with their units. For geometries 1, 2 and 4 it then derives the hydraulic diameter.
    ''' </summary>
    Private Sub CMB_Type_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_Type.SelectedIndexChanged
        If EXE_Mode Then On Error Resume Next
        If CMB_Material.SelectedItem Is Nothing Then Exit Sub
        If CMB_Size.SelectedItem Is Nothing Then Exit Sub
        If CMB_Type.SelectedItem Is Nothing Then Exit Sub

        Dim intMaterial As Integer = CMB_Material.SelectedItem.value
        Dim intSize As Integer
        Dim blnInListExisting As Boolean
        If CMB_Size.SelectedItem Is Nothing Then
            intSize = -1
        Else
            intSize = CMB_Size.SelectedItem.value
        End If
        Dim intType As Integer
        If CMB_Type.SelectedItem Is Nothing Then
            intType = -1
        Else
            intType = CMB_Type.SelectedItem.value
        End If
        Dim PipeType As CPipeType

        ' A type value of 0 or less has no PipeType record, and the boxes are left as they are.
        If (intType > 0) Then
            With PipeMaterialList(intMaterial).PipeSize(intSize)
                PipeType = .PipeType(intType)
                TXT_InnerDiameter.Text = ToSTR(PipeType.ID)
                Load_Diameter_Units(CMB_InnerDiameterUnits)
                ' Selects the stored unit. If the unit list lacks it, the unit is appended with
                ' value -1 and selected, so a unit missing from the standard list still shows.
                blnInListExisting = Change_ComboBox_ListIndex(CMB_InnerDiameterUnits, PipeType.IDUnits, False, False, False)
                If (blnInListExisting = False) Then
                    Call Me.CMB_InnerDiameterUnits.AFTListAdd(PipeType.IDUnits, -1)
                    blnInListExisting = Change_ComboBox_ListIndex(CMB_InnerDiameterUnits, PipeType.IDUnits, False, False, False)
                End If
                ' Changing the unit selection fires the unit handler, which can rescale the text
                ' from the old Tag unit, so the stored ID is written again afterwards.
                TXT_InnerDiameter.Text = ToSTR(PipeType.ID)
                Select Case getGeometryIndex()
                    Case 0
                        'Do nothing
                    Case 1, 4 '1=Circular Annulus, 4 = Rectangular duct
                        ' Annulus and duct share this branch because both store two lengths.
                        TXT_NonCylinder1.Text = ToSTR(PipeType.NonCylinder1)
                        Load_Diameter_Units(CMB_NonCylinder1Units)
                        blnInListExisting = Change_ComboBox_ListIndex(CMB_NonCylinder1Units, PipeType.NonCylinder1Units, False, False, False)
                        If (blnInListExisting = False) Then
                            Call Me.CMB_NonCylinder1Units.AFTListAdd(PipeType.NonCylinder1Units, -1)
                            blnInListExisting = Change_ComboBox_ListIndex(CMB_NonCylinder1Units, PipeType.NonCylinder1Units, False, False, False)
                            TXT_NonCylinder1.Text = ToSTR(PipeType.NonCylinder1)
                        End If
                        TXT_NonCylinder2.Text = ToSTR(PipeType.NonCylinder2)
                        Load_Diameter_Units(CMB_NonCylinder2Units)
                        blnInListExisting = Change_ComboBox_ListIndex(CMB_NonCylinder2Units, PipeType.NonCylinder2Units, False, False, False)
                        If (blnInListExisting = False) Then
                            Call Me.CMB_NonCylinder2Units.AFTListAdd(PipeType.NonCylinder2Units, -1)
                            blnInListExisting = Change_ComboBox_ListIndex(CMB_NonCylinder2Units, PipeType.NonCylinder2Units, False, False, False)
                            TXT_NonCylinder2.Text = ToSTR(PipeType.NonCylinder2)
                        End If
                        ' Once both dimensions and units are set, the hydraulic diameter is
                        ' derived from them. It must come after the unit selection because the
                        ' conversion reads the unit boxes.
                        Call UpdateHydraulicDiameter()
                    ' This matches the annulus branch except that the first dimension is an area,
                    ' so it uses area units.
                    Case 2 'Partial Pipe
                        TXT_NonCylinder1.Text = ToSTR(PipeType.NonCylinder1)
                        Load_Area_Units(CMB_NonCylinder1Units)
                        blnInListExisting = Change_ComboBox_ListIndex(CMB_NonCylinder1Units, PipeType.NonCylinder1Units, False, False, False)
                        If (blnInListExisting = False) Then
                            Call Me.CMB_NonCylinder1Units.AFTListAdd(PipeType.NonCylinder1Units, -1)
                            blnInListExisting = Change_ComboBox_ListIndex(CMB_NonCylinder1Units, PipeType.NonCylinder1Units, False, False, False)
                            TXT_NonCylinder1.Text = ToSTR(PipeType.NonCylinder1)
                        End If
                        TXT_NonCylinder2.Text = ToSTR(PipeType.NonCylinder2)
                        Load_Diameter_Units(CMB_NonCylinder2Units)
                        blnInListExisting = Change_ComboBox_ListIndex(CMB_NonCylinder2Units, PipeType.NonCylinder2Units, False, False, False)
                        If (blnInListExisting = False) Then
                            Call Me.CMB_NonCylinder2Units.AFTListAdd(PipeType.NonCylinder2Units, -1)
                            blnInListExisting = Change_ComboBox_ListIndex(CMB_NonCylinder2Units, PipeType.NonCylinder2Units, False, False, False)
                            TXT_NonCylinder2.Text = ToSTR(PipeType.NonCylinder2)
                        End If
                        Call UpdateHydraulicDiameter()
                    ' Coiled tubing only has a coil diameter, and its hydraulic diameter is the
                    ' stored ID set above.
                    Case 3 'Coil Tubing
                        TXT_NonCylinder1.Text = ToSTR(PipeType.NonCylinder1)
                        Load_Diameter_Units(CMB_NonCylinder1Units)
                        blnInListExisting = Change_ComboBox_ListIndex(CMB_NonCylinder1Units, PipeType.NonCylinder1Units, False, False, False)
                        If (blnInListExisting = False) Then
                            Call Me.CMB_NonCylinder1Units.AFTListAdd(PipeType.NonCylinder1Units, -1)
                            blnInListExisting = Change_ComboBox_ListIndex(CMB_NonCylinder1Units, PipeType.NonCylinder1Units, False, False, False)
                            TXT_NonCylinder1.Text = ToSTR(PipeType.NonCylinder1)
                        End If
                End Select
            End With
            ' Values taken from the database are locked so they stay consistent with the chosen
            ' type.
            EnableTextBox(TXT_InnerDiameter, False, False, False)
            EnableTextBox(TXT_NonCylinder1, False, False, False)
            EnableTextBox(TXT_NonCylinder2, False, False, False)

        End If
    End Sub
    ''' <summary>
    ''' Derives the hydraulic diameter, in the unit shown in the diameter unit box, from the two
    ''' dimension boxes. Both values are converted to feet first. Pipeline and coiled tubing are
    ''' left alone.
    ''' </summary>
    Private Sub UpdateHydraulicDiameter()

        If EXE_Mode Then On Error Resume Next
        Dim sngArea As Single
        Dim sngPerimeter As Single
        Dim blnError As Boolean
        Dim intInnerPipeID As Single
        Dim intOuterPipeID As Single
        Dim strMsg As String
        Dim intDiameter As Single
        Dim sngDuctHeight As Single
        Dim sngDuctWidth As Single

        Select Case getGeometryIndex()
            Case 0, 3 'Pipeline, coiled tubing
                Exit Sub
        End Select
        ' The diameter is cleared first, so any early exit (a blank box, a failed check, a bad
        ' annulus) leaves it empty rather than stale.
        TXT_InnerDiameter.Text = ""
        If Not String.IsNullOrEmpty(TXT_NonCylinder1.Text) And Not String.IsNullOrEmpty(TXT_NonCylinder2.Text) Then
            Select Case getGeometryIndex()
                Case 1 'Circular annulus
                    ' CheckParameterMagnitude sets blnError when a value fails its check, and that
                    ' stops the calculation.
                    CheckParameterMagnitude(TXT_NonCylinder1, "Outer Pipe ID", 0.0F, magnitudeValueTypeEnum.GreaterThanOrEqualTo, 0.0F, magnitudeValueTypeEnum.ExclusiveValue, blnError, False)
                    If blnError Then Exit Sub
                    CheckParameterMagnitude(TXT_NonCylinder2, "Inner Pipe OD", 0.0F, magnitudeValueTypeEnum.GreaterThanOrEqualTo, 0.0F, magnitudeValueTypeEnum.ExclusiveValue, blnError, False)
                    If blnError Then Exit Sub
                    intOuterPipeID = Convert_To_Feet(CMB_NonCylinder1Units.Text) * CSingle(TXT_NonCylinder1.Text, False, False)
                    intInnerPipeID = Convert_To_Feet(CMB_NonCylinder2Units.Text) * CSingle(TXT_NonCylinder2.Text, False, False)
                    ' The annulus needs a gap. For example, an outer ID of 4 in with an inner OD
                    ' of 2 in gives 2 in, while equal values would give zero.
                    If intInnerPipeID >= intOuterPipeID Then
                        strMsg = "Outer Pipe inner diameter must be greater than the Inner Pipe outer diameter."
                        ShowMessage(strMsg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                        Exit Sub
                    End If
                    'Calculate hydraulic diameter
                    intDiameter = Convert_From_Feet(CMB_InnerDiameterUnits.Text) * (intOuterPipeID - intInnerPipeID)
                ' This uses 4 × area / perimeter. Example: an area of 0.5 ft² and a perimeter of 2
                ' ft give 1 ft before conversion to the display unit.
                Case 2 'Partial pipe
                    CheckParameterMagnitude(TXT_NonCylinder1, "Flow Area", 0.0F, magnitudeValueTypeEnum.GreaterThanOrEqualTo, 0.0F, magnitudeValueTypeEnum.ExclusiveValue, blnError, False)
                    If blnError Then Exit Sub
                    CheckParameterMagnitude(TXT_NonCylinder2, "Wetted Perimeter", 0.0F, magnitudeValueTypeEnum.GreaterThanOrEqualTo, 0.0F, magnitudeValueTypeEnum.ExclusiveValue, blnError, False)
                    If blnError Then Exit Sub

                    sngArea = Convert_To_Feet_Squared(CMB_NonCylinder1Units.Text) * CSingle(TXT_NonCylinder1.Text, False, False)
                    sngPerimeter = Convert_To_Feet(CMB_NonCylinder2Units.Text) * CSingle(TXT_NonCylinder2.Text, False, False)
                    'Calculate hydraulic diameter
                    intDiameter = Convert_From_Feet(CMB_InnerDiameterUnits.Text) * (4 * sngArea / sngPerimeter)
                Case 4 'Duct
                    CheckParameterMagnitude(TXT_NonCylinder1, "Duct Width", 0.0F, magnitudeValueTypeEnum.GreaterThanOrEqualTo, 0.0F, magnitudeValueTypeEnum.ExclusiveValue, blnError, False)
                    If blnError Then Exit Sub
                    CheckParameterMagnitude(TXT_NonCylinder2, "Duct Height", 0.0F, magnitudeValueTypeEnum.GreaterThanOrEqualTo, 0.0F, magnitudeValueTypeEnum.ExclusiveValue, blnError, False)
                    If blnError Then Exit Sub
                    sngDuctWidth = Convert_To_Feet(CMB_NonCylinder1Units.Text) * CSingle(TXT_NonCylinder1.Text, False, False)
                    sngDuctHeight = Convert_To_Feet(CMB_NonCylinder2Units.Text) * CSingle(TXT_NonCylinder2.Text, False, False)
                    'Calculate hydraulic diameter
                    If (sngDuctWidth + sngDuctHeight) > 0 Then
                        intDiameter = Convert_From_Feet(CMB_InnerDiameterUnits.Text) * 2 * sngDuctWidth * sngDuctHeight / (sngDuctWidth + sngDuctHeight)
                    End If
            End Select
            ' Values below 0.001 are shown in scientific form (0.0005 gives "5.000E-04"). Others
            ' are shown with up to five decimals (1.3333334 gives "1.33333").
            If (intDiameter < 0.001) Then
                TXT_InnerDiameter.Text = Format(intDiameter, "0.000E+00")
            Else
                TXT_InnerDiameter.Text = Format(intDiameter, "0.#####")
            End If
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds the type list for the selected material and size. Types are 1-based, and each
    ''' item's value is its PipeType index. With no size selected, the list is left unchanged.
    ''' </summary>
    Private Sub Load_User_PipeTypes()
        Dim intMaterial As Integer = CMB_Material.SelectedItem.value
        Dim intSize As Integer
        Dim intType As Integer
        Dim strMsg As String
        
        If (CMB_Size.SelectedItem Is Nothing) Then
            intSize = -1
        Else
            intSize = CMB_Size.SelectedItem.value
            Call CMB_Type.BindStart()
            ' Both indexes must be positive to address a record. Otherwise the list ends up empty
            ' and the message below is shown.
            If (intMaterial > 0 And intSize > 0) Then
                With PipeMaterialList(intMaterial).PipeSize(intSize)
                    For intType = 1 To .NumTypes
                        Call CMB_Type.AFTListAdd(.PipeType(intType).Name, intType)
                    Next intType
                End With
            End If
            Call CMB_Type.BindEnd()
            If CMB_Type.AFTList.Count = 0 Then
                strMsg = "Could not find specified custom pipe material size and type in user data file."
                ShowMessage(strMsg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            End If
        End If
    End Sub
   
    ''' <summary>
    ''' Fills the material box. The material handler relies on each item's value being an index into
    ''' PipeMaterialList.
    ''' </summary>
    Friend Sub LoadUserMats()
        Call LoadPipeMaterialsIntoList(CMB_Material, True, False, False)
    End Sub
    ''' <summary>
    ''' Puts the form into diameter mode and hides the flange controls.
    ''' </summary>
    Friend Sub ShowDiameter()
        mvarFormUsageType = formusageEnum.formusageDiameter
        LBL_Flange.Visible = False
        TXT_FlangeName.Visible = False
        Me.Height = 239
        Me.Text = "Nominal Diameter"
    End Sub
End Class
