' Imports pipe material rows from a delimited text file into the material database, shaped by the
' geometry, separator, units, friction model and roughness chosen on the form. The Import handler
' checks the roughness and opens the file. It then splits each line into up to six fields and
' rejects rows whose dimension fields are zero, negative or missing for the selected geometry,
' asking whether to keep reading. For each accepted row it derives a hydraulic dimension, using
' CalcHydraulicDiameterFeet for non-circular sections, and passes a comma-joined row to
' PutMatInDB. The first accepted row also writes a friction data set record that later rows point
' back to.
#Region "Option Statements"

Option Strict Off
Option Explicit On 

#End Region

#Region "Imports Statements"

Imports AFT

#End Region

Partial Friend Class ImportMaterialForm
	Inherits System.Windows.Forms.Form


#Region "Member Variables"

	''' <summary>
	''' Set to False when the form loads. The Close handler declares a local variable with the same
	''' name, so no code in this form sets this field to True.
	''' </summary>
	Friend Cancelled As Boolean

#End Region

#Region "Control Events"

	''' <summary>
	''' Validates the roughness text with CheckParameterMagnitude (lower bound 0, non-negative, no
	''' upper limit) and closes only if that call does not flag an error. Zero passes this check,
	''' although the Import handler rejects it.
	''' </summary>
	Private Sub BTN_Close_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Close.Click

		' This local variable hides the Cancelled field for the rest of the handler, so the flag
		' from CheckParameterMagnitude stays local.
		Dim Cancelled As Boolean = False

		'check the inputs before closing the form
		Call CheckParameterMagnitude(TXT_Roughness, "Roughness", 0.0, magnitudeValueTypeEnum.NONNEGATIVE, 0.0, magnitudeValueTypeEnum.NOLIMIT, Cancelled, False)

		' A True flag leaves the form open so the user can correct the roughness.
		If (Cancelled) Then

			'there is an error, keep the form open

		Else

			Me.Close()

		End If

	End Sub

	''' <summary>
	''' Runs the whole import in one pass over the file. Leaving the read loop, including by a No
	''' answer to a rejection prompt, still reaches FileClose, the completion message and Close, so
	''' any rows already passed to PutMatInDB are kept.
	''' </summary>
	Private Sub BTN_Import_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Import.Click

        ' Indexes 1 to 6 hold the fields of the current line in file order; index 0 is never used.
        Dim ErrorList(6) As String
        Dim sb As New System.Text.StringBuilder
        ' Marks a column that the line did not supply. The checks below treat it as a missing
        ' value rather than as a number.
        Dim DefaultValue As String = "999999"

        Dim MsgBoxResult As Windows.Forms.DialogResult
        Dim ReturnValue As Windows.Forms.DialogResult
        Dim ReturnMessage As String
        Dim Msg As String
        Dim FileReader As Integer
        Dim FileName As String
        Dim HasData As Boolean
        Dim HasValidDataRow As Boolean
        Dim j As Integer
        Dim StringToConvert As String
        Dim JunctionFieldLabel As String
        Dim ProposedDataRow As String

        Dim WallThicknessText As String
        Dim WallThickness As Single
        Dim CriticalDimensionText As String

        Dim HydraulicDimension As Single
        Dim HydraulicDimensionUnitsText As String

        Dim NonFluidDimension1 As Single
        Dim NonFluidDimension2 As Single
        Dim NonFluidDimension1Units As String
        Dim NonFluidDimension2Units As String

        Dim RoughnessText As String
        Dim RoughnessUnitsText As String
        Dim LineRead As String
        Dim SeparationCharacter As String

        Dim CurrentLineNumber As Integer

        ' Zero is rejected here as well as negatives, which is stricter than the check run by the
        ' Close button.
        If CSingle(TXT_Roughness.Text, False, False) <= 0 Then

            Msg = "A negative or zero roughness height is not accepted."
            Call COMMON.ShowMessage(Msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            With TXT_Roughness
                If (.Enabled And .Visible) Then .Focus()
            End With
            Exit Sub

        End If

        'call routine to display the open file dialog
        ReturnValue = COMMON.DisplayOpenFileDialog("Import File", "All (*.*)|*.*|Text (*.txt)|*.txt|Data (*.dat)|*.dat|CSV (*.csv)|*.csv", "*.*", "*.*", Me, Nothing)

        'see if file selection canceled
        If (ReturnValue = Windows.Forms.DialogResult.Cancel) Then Exit Sub

        'Check for error and try to show why error occurred.
        If (Err.Number <> 0) Then

            ' The error number is converted to text by CMDialogErrorCheck and placed, indented six
            ' spaces, under a heading line.
            sb.AppendLine("The following error occurred while opening file:")
            sb.AppendLine()
            sb.Append(Chr(32), 6)
            sb.AppendLine(CMDialogErrorCheck(Err.Number))
            ReturnMessage = sb.ToString()
            Call COMMON.ShowMessage(ReturnMessage, MessageBoxButtons.OK, MessageBoxIcon.Error, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub

        End If

        ' The file name is read from the shared open dialog on FORMMDI, not from the dialog call's
        ' return value.
        FileName = FORMMDI.CMDialogOpen.FileName

        ' The selected position, not the stored list value, is cast to sepTypeEnum, so the order
        ' in which Load adds the separator items decides which separator each entry gives.
        SeparationCharacter = GetSepTypeCharacter(CType(CMB_SeparationType.SelectedIndex, sepTypeEnum))

        ' In EXE_Mode, run-time errors for the rest of this handler are skipped and execution
        ' continues with the next statement, so one bad line does not stop the import.
        If (EXE_Mode) Then On Error Resume Next

        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        FileReader = FreeFile()
        FileOpen(FileReader, FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
        ' When the header box is checked, HasData starts False, so the first line is consumed as a
        ' title row.
        If (CHK_HeaderRow.Checked) Then
            HasData = False
        Else
            HasData = True
        End If
        'set initial pointer value
        CurrentLineNumber = 0
        'loop for each line in the file - sequential file - may only read from beginning
        Do While Not EOF(FileReader)

            'read data from file
            LineRead = LineInput(FileReader)
            ' Only the whole line is trimmed here; inner fields keep any spaces around their
            ' separators, and only the last field is trimmed again.
            LineRead = LineRead.Trim()

            If (Not HasData) Then

                'this is the first row of data, it should contain a title row of information
                'set the first data flag to true
                HasData = True
                ' The title line is never validated or stored, because every check and the store
                ' step require HasValidDataRow.
                HasValidDataRow = False

            Else

                'fill every element with the default value
                For j = 1 To 6
                    ' Resetting all six fields on every line keeps a short line from reusing
                    ' fields left over from the previous line.
                    ErrorList(j) = DefaultValue
                Next j

                ' Example with a comma separator: "Steel,1 in,Sch 40,1.049,0.133" fills fields 1
                ' to 5 and leaves field 6 at the default. On a line with more than six fields,
                ' field 6 takes the text up to the sixth separator and the rest is ignored.
                For j = 1 To 6
                    If (LineRead.IndexOf(SeparationCharacter) >= 0) Then
                        'the current record contains the separation character
                        ErrorList(j) = LineRead.Substring(0, LineRead.IndexOf(SeparationCharacter))
                        'now read the next element
                        LineRead = LineRead.Substring(LineRead.IndexOf(SeparationCharacter) + 1)
                    Else
                        ' A line with no separator left ends here; an empty line puts "" in field
                        ' 1, and fields 4 to 6 keep the default.
                        ErrorList(j) = LineRead.Trim()
                        'there are no more separation characters, this is the last element
                        Exit For
                    End If
                Next j
                'increment current line pointer count
                CurrentLineNumber += 1

                'valid data is in the array
                HasValidDataRow = True

            End If

            'If data in four is zero or negative then, output error message, pass flag
            If (HasValidDataRow And (CSingle(ErrorList(4), False, False) <= 0 Or ErrorList(4) = DefaultValue)) Then
                ' Field 4 is required for every geometry listed below, and a missing column counts
                ' as zero. VB's And and Or do not short-circuit, so the conversion runs even when
                ' the row is already invalid; only the result is gated.
                StringToConvert = ""
                ' A geometry not listed here leaves StringToConvert empty, so no prompt is shown
                ' and the row stays valid.
                Select Case CMB_Geometry.AFTListSelectedValue()
                    Case geometryEnumType.CYLINDRICAL_PIPE, geometryEnumType.COILED_PIPE : StringToConvert = "diameter"
                    Case geometryEnumType.RIGHT_ANGLE_CONDUIT : StringToConvert = "duct width"
                    Case geometryEnumType.NON_CYLINDRICAL_CONDUIT : StringToConvert = "flow area"
                    Case geometryEnumType.VARIABLE_VOID_DIAMETER : StringToConvert = "outer pipe ID"
                End Select

                If (Not String.IsNullOrEmpty(StringToConvert)) Then

                    ' Clearing the flag makes the later checks skip this row and keeps it out of
                    ' the database.
                    HasValidDataRow = False

                    sb.Append("A negative or zero ")
                    sb.Append(StringToConvert)
                    sb.Append(" was detected in your input file on line ")
                    sb.Append(ToSTR(CurrentLineNumber))
                    sb.Append(".")
                    sb.Append(" This entry will be discarded. Do you want ")
                    sb.Append(AFTAppName)
                    sb.Append(" to continue reading the file?")

                    ReturnMessage = sb.ToString()
                    MsgBoxResult = COMMON.ShowMessage(ReturnMessage, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)

                    'clear the string builder
                    sb.Clear()

                    ' Yes discards only this row and continues with the next line; No ends the
                    ' read loop.
                    If (MsgBoxResult = Windows.Forms.DialogResult.No) Then Exit Do
                End If
            End If

            'If data in five is zero or negative then, output error message, pass flag
            If (HasValidDataRow And (CSingle(ErrorList(5), False, False) <= 0 Or ErrorList(5) = DefaultValue)) Then
                StringToConvert = ""
                Select Case CMB_Geometry.AFTListSelectedValue()
                    ' For cylindrical pipe, field 5 is the optional wall thickness: a missing
                    ' value is accepted, and only a value that is present but zero or negative is
                    ' rejected.
                    Case geometryEnumType.CYLINDRICAL_PIPE : If (ErrorList(5) <> DefaultValue) Then StringToConvert = "wall thickness"
                    ' For all other listed geometries, field 5 is a required second dimension.
                    Case geometryEnumType.RIGHT_ANGLE_CONDUIT : StringToConvert = "duct height"
                    Case geometryEnumType.NON_CYLINDRICAL_CONDUIT : StringToConvert = "wetted perimeter"
                    Case geometryEnumType.VARIABLE_VOID_DIAMETER : StringToConvert = "inner pipe OD"
                    Case geometryEnumType.COILED_PIPE : StringToConvert = "coil diameter"
                End Select

                If (Not String.IsNullOrEmpty(StringToConvert)) Then

                    HasValidDataRow = False

                    sb.Append("A negative or zero ")
                    sb.Append(StringToConvert)
                    sb.Append(" was detected in your input file on line ")
                    sb.Append(ToSTR(CurrentLineNumber))
                    sb.Append(". This entry will be discarded. Do you want ")
                    sb.Append(AFTAppName)
                    sb.Append(" to continue reading the file?")

                    ReturnMessage = sb.ToString()

                    MsgBoxResult = COMMON.ShowMessage(ReturnMessage, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)

                    'clear the string builder
                    sb.Clear()

                    If (MsgBoxResult = Windows.Forms.DialogResult.No) Then Exit Do
                End If
            End If


            'If data in six is zero or negative then, output error message, pass flag
            If (HasValidDataRow And (CSingle(ErrorList(6), False, False) <= 0 And Not (ErrorList(6) = DefaultValue)) And (Not CMB_Geometry.AFTListSelectedValue() = geometryEnumType.CYLINDRICAL_PIPE)) Then

                ' Field 6 is checked only when present and only for geometries other than
                ' cylindrical pipe, whose wall thickness is read from field 5.
                StringToConvert = "wall thickness"
                HasValidDataRow = False

                sb.Append("A negative or zero ")
                sb.Append(StringToConvert)
                sb.Append(" was detected in your input file on line ")
                sb.Append(ToSTR(CurrentLineNumber))
                sb.Append(". This entry will be discarded. Do you want ")
                sb.Append(AFTAppName)
                sb.Append(" to continue reading the file?")

                ReturnMessage = sb.ToString()
                MsgBoxResult = COMMON.ShowMessage(ReturnMessage, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)

                'clear the string builder
                sb.Clear()

                If (MsgBoxResult = Windows.Forms.DialogResult.No) Then Exit Do
            End If

            ' Reaching this point means the row passed every check above that applied to its
            ' geometry.
            If (HasValidDataRow) Then
                CriticalDimensionText = ErrorList(1)
                RoughnessText = ErrorList(2)
                RoughnessUnitsText = ErrorList(3)
                ' -1 means no wall thickness. It is replaced only by a positive value, because
                ' zero or negative values present in the file were rejected above.
                WallThickness = -1
                ' Wall thickness values are taken in the units chosen on the form, not units from
                ' the file.
                WallThicknessText = CMB_WallThicknessUnits.Text
                Select Case CMB_Geometry.AFTListSelectedValue()
                    Case geometryEnumType.CYLINDRICAL_PIPE

                        ' For a round pipe, field 4 is used directly as the hydraulic dimension,
                        ' in the diameter units.
                        HydraulicDimension = CSingle(ErrorList(4), False, False)

                    Case geometryEnumType.COILED_PIPE

                        HydraulicDimension = CSingle(ErrorList(4), False, False)
                        ' Field 5 is stored as the first secondary dimension. NonFluidDimension2
                        ' and its units are not assigned in this case.
                        NonFluidDimension1 = CSingle(ErrorList(5), False, False)
                        NonFluidDimension1Units = CMB_DiameterUnits.Text

                    Case geometryEnumType.RIGHT_ANGLE_CONDUIT

                        NonFluidDimension1 = CSingle(ErrorList(4), False, False)
                        NonFluidDimension2 = CSingle(ErrorList(5), False, False)
                        NonFluidDimension1Units = CMB_DiameterUnits.Text
                        NonFluidDimension2Units = CMB_DiameterUnits.Text
                        ' CalcHydraulicDiameterFeet works in feet, and the result is scaled back
                        ' by UNITS.Convert_From_Feet of the diameter units. For example, width 0.5
                        ' ft and height 0.25 ft give 0.3333 ft before scaling.
                        HydraulicDimension = UNITS.Convert_From_Feet(CMB_DiameterUnits.Text) * Me.CalcHydraulicDiameterFeet(NonFluidDimension1, NonFluidDimension1Units, NonFluidDimension2, NonFluidDimension2Units)

                    Case geometryEnumType.NON_CYLINDRICAL_CONDUIT

                        'flow area and wetted perimeter
                        NonFluidDimension1 = CSingle(ErrorList(4), False, False)
                        NonFluidDimension2 = CSingle(ErrorList(5), False, False)
                        ' The flow area uses the area-units list, which is enabled only for this
                        ' geometry; the wetted perimeter uses the diameter units.
                        NonFluidDimension1Units = CMB_NonCylinder1Units.Text
                        NonFluidDimension2Units = CMB_DiameterUnits.Text
                        'in this case this is the hydraulic diameter of the duct
                        HydraulicDimension = UNITS.Convert_From_Feet(CMB_DiameterUnits.Text) * Me.CalcHydraulicDiameterFeet(NonFluidDimension1, NonFluidDimension1Units, NonFluidDimension2, NonFluidDimension2Units)

                    Case geometryEnumType.VARIABLE_VOID_DIAMETER

                        ' Field 4 is passed as the first dimension and field 5 as the second, and
                        ' CalcHydraulicDiameterFeet subtracts the second from the first.
                        NonFluidDimension1 = CSingle(ErrorList(4), False, False)
                        NonFluidDimension2 = CSingle(ErrorList(5), False, False)
                        NonFluidDimension1Units = CMB_DiameterUnits.Text
                        NonFluidDimension2Units = CMB_DiameterUnits.Text
                        'in this case this is the hydraulic diameter of the annulus
                        HydraulicDimension = UNITS.Convert_From_Feet(CMB_DiameterUnits.Text) * Me.CalcHydraulicDiameterFeet(NonFluidDimension1, NonFluidDimension1Units, NonFluidDimension2, NonFluidDimension2Units)
                        ' A result of zero or less, for example -1 when field 5 is at least field
                        ' 4, skips the row silently with no prompt.
                        If (HydraulicDimension <= 0) Then Continue Do
                End Select

                'wall thickness
                Select Case CMB_Geometry.AFTListSelectedValue()

                    Case geometryEnumType.CYLINDRICAL_PIPE

                        ' Cylindrical pipe reads its optional wall thickness from field 5.
                        If ErrorList(5) <> DefaultValue Then WallThickness = CSingle(ErrorList(5), False, False)

                    Case Else

                        ' Other geometries read it from field 6; a missing column leaves -1.
                        If ErrorList(6) <> DefaultValue Then WallThickness = CSingle(ErrorList(6), False, False)

                End Select

                ' The hydraulic dimension is always stored in the diameter units, even when it is
                ' derived from an area and a perimeter.
                HydraulicDimensionUnitsText = CMB_DiameterUnits.Text

                'clean and normalize the strings
                CriticalDimensionText = Clean_String(CriticalDimensionText)
                ' Fields 2 and 3 correspond to the nominal size and the type/class/schedule
                ' columns listed in the on-screen instructions.
                RoughnessText = Clean_String(RoughnessText)
                RoughnessUnitsText = Clean_String(RoughnessUnitsText)

                'the first stored data row also stores the friction data set
                If (String.IsNullOrEmpty(JunctionFieldLabel)) Then

                    ' The first stored data row is written twice: here as the friction data set record
                    ' (name followed by six empty columns), and again below as an ordinary
                    ' material row.
                    ProposedDataRow = CriticalDimensionText & New String(","c, 6)

                    'now build the friction data string
                    JunctionFieldLabel = ToSTR(MSTFrictionDataField(0))
                    ' Record fields: the description, the literal 1, the description again, the
                    ' friction model value, the form's roughness, and then its units.
                    JunctionFieldLabel = JunctionFieldLabel + "," + Me.TXT_Description.Text
                    JunctionFieldLabel = JunctionFieldLabel + ",1"
                    JunctionFieldLabel = JunctionFieldLabel + "," + Me.TXT_Description.Text
                    JunctionFieldLabel = JunctionFieldLabel + "," + ToSTR(CMB_FrictionModel.AFTListSelectedValue())
                    JunctionFieldLabel = JunctionFieldLabel + "," + CDecimalWrite(Me.TXT_Roughness.Text)
                    JunctionFieldLabel = JunctionFieldLabel + "," + CMB_RoughnessUnits.Text

                    ' The name plus six empty columns take the place of the six data columns of a
                    ' cylindrical material row, so the friction fields start where a cylindrical
                    ' row's friction reference does.
                    ProposedDataRow = ProposedDataRow + "," + JunctionFieldLabel

                    'prepend the geometry type
                    ProposedDataRow = ToSTR(CMB_Geometry.AFTListSelectedValue()) + "," + ProposedDataRow

                    'now add the friction data set to the database
                    Call PutMatInDB(ProposedDataRow, 2)
                    'prepare the friction data reference for the following rows
                    JunctionFieldLabel = ToSTR(MSTFrictionDataField(0))
                    ' From here on the label is the friction field, an empty column and 0. It is
                    ' no longer empty, so the friction record is written only once per import.
                    JunctionFieldLabel = JunctionFieldLabel + ","
                    JunctionFieldLabel = JunctionFieldLabel + ",0"

                End If

                ' Row layout: name, fields 2 and 3, hydraulic dimension and units, wall thickness
                ' and units, secondary dimensions for non-cylindrical geometries, then the
                ' friction reference. The geometry value is added in front at the end.
                ProposedDataRow = CriticalDimensionText

                ProposedDataRow = ProposedDataRow + "," + RoughnessText
                ProposedDataRow = ProposedDataRow + "," + RoughnessUnitsText
                ' The Single is converted to text and then passed through CDecimalWrite before it
                ' is written.
                ProposedDataRow = ProposedDataRow + "," + CDecimalWrite(ToSTR(HydraulicDimension))
                ProposedDataRow = ProposedDataRow + "," + HydraulicDimensionUnitsText
                If WallThickness > 0 Then
                    ProposedDataRow = ProposedDataRow + "," + CDecimalWrite(ToSTR(WallThickness))
                    ProposedDataRow = ProposedDataRow + "," + WallThicknessText
                Else
                    ' Two empty columns stand in for thickness and units, so later columns keep
                    ' the same positions.
                    ProposedDataRow = ProposedDataRow + ",,"
                End If

                Select Case CMB_Geometry.AFTListSelectedValue()

                    Case geometryEnumType.CYLINDRICAL_PIPE
                    'no more data
                    Case Else

                        '2 secondary dimensions
                        ProposedDataRow = ProposedDataRow + ","
                        ' An empty column precedes the two secondary dimensions and their units.
                        ProposedDataRow = ProposedDataRow + "," + CDecimalWrite(ToSTR(NonFluidDimension1))
                        ProposedDataRow = ProposedDataRow + "," + NonFluidDimension1Units
                        ProposedDataRow = ProposedDataRow + "," + CDecimalWrite(ToSTR(NonFluidDimension2))
                        ProposedDataRow = ProposedDataRow + "," + NonFluidDimension2Units

                End Select


                ' Every material row ends with the friction reference set up when the first row
                ' was stored.
                ProposedDataRow = ProposedDataRow + "," + JunctionFieldLabel

                'now add the new pipe material to the database
                ProposedDataRow = ToSTR(CMB_Geometry.AFTListSelectedValue()) + "," + ProposedDataRow
                ' Material rows are passed to PutMatInDB with the same second argument as the
                ' friction record.
                Call PutMatInDB(ProposedDataRow, 2)
            End If
        Loop
        'close the file
        FileClose(FileReader)
        ' The wait cursor set before reading is restored once the file is closed.
        Cursor.Current = System.Windows.Forms.Cursors.Default
        Msg = "Pipe material data file import complete."
        Call COMMON.ShowMessage(Msg, MessageBoxButtons.OK, MessageBoxIcon.Information, Me, -1, MessageBoxDefaultButton.Button1, Nothing)

        ' The form closes after a completed read and also after the user chose to stop.
        Me.Close()

	End Sub

	''' <summary>
	''' Returns a hydraulic diameter in feet for annulus, non-circular and rectangular sections. It
	''' returns -1 for other geometries, such as cylindrical and coiled pipe, and for an annulus
	''' whose second dimension is not smaller than its first.
	''' </summary>
	Private Function CalcHydraulicDiameterFeet(ByRef NonCylinder1 As Single, ByRef NonCylinder1Units As String, ByRef NonCylinder2 As Single, ByRef NonCylinder2Units As String) As Single

		'this routine calculates the hydraulic diameter based on the two dimensions of the cross section
		Dim InnerDiam, InnerWP, Flow_Area, WettedPerimeter As Single
		Dim OuterDiam As Single

		If (EXE_Mode) Then On Error Resume Next

		' -1 is the result unless one of the cases below assigns a value.
		CalcHydraulicDiameterFeet = -1

		'if the two dimensions are not empty then
		If ((Not String.IsNullOrEmpty(NonCylinder1)) And (Not String.IsNullOrEmpty(NonCylinder2))) Then

			' The Single arguments are converted to text by the test above, and that text is never
			' empty, so this selection runs on every call.
			Select Case CMB_Geometry.AFTListSelectedValue()

				Case geometryEnumType.VARIABLE_VOID_DIAMETER

                    'convert the Diameter values from their input units to feet
                    InnerDiam = UNITS.Convert_To_Feet(NonCylinder1Units) * NonCylinder1
                    ' InnerDiam holds the first dimension (field 4) and OuterDiam the second
                    ' (field 5), both in feet; an Exit Function leaves -1 when the second is not
                    ' smaller.
                    OuterDiam = UNITS.Convert_To_Feet(NonCylinder2Units) * NonCylinder2

                    'the second diameter must be smaller than the first
                    If OuterDiam >= InnerDiam Then Exit Function

                    'now calculate the hydraulic diameter of the annulus
                    CalcHydraulicDiameterFeet = InnerDiam - OuterDiam


                ' Example: a flow area of 0.5 ft² with a wetted perimeter of 3 ft gives 4 × 0.5 /
                ' 3 = 0.6667 ft. A zero perimeter cannot arrive from the import, because field 5
                ' is rejected when it is zero or less.
                Case geometryEnumType.NON_CYLINDRICAL_CONDUIT

                    'convert the flow area to ft^2
                    Flow_Area = UNITS.Convert_To_Feet_Squared(NonCylinder1Units) * NonCylinder1

                    'convert the wetted perimeter to feet
                    WettedPerimeter = UNITS.Convert_To_Feet(NonCylinder2Units) * NonCylinder2

                    'now use these values to calculate the hydraulic diameter for this section
                    CalcHydraulicDiameterFeet = (4 * Flow_Area / WettedPerimeter)

                ' Uses 2ab/(a+b), the rectangular form of 4A/P: a 0.5 ft by 0.25 ft duct gives 2 ×
                ' 0.5 × 0.25 / 0.75 = 0.3333 ft.
                Case geometryEnumType.RIGHT_ANGLE_CONDUIT

                    'convert the width and height from their input units to feet
                    InnerDiam = UNITS.Convert_To_Feet(NonCylinder1Units) * NonCylinder1
                    InnerWP = UNITS.Convert_To_Feet(NonCylinder2Units) * NonCylinder2
                    'hydraulic diameter of a rectangular duct
                    CalcHydraulicDiameterFeet = 2 * InnerDiam * InnerWP / (InnerDiam + InnerWP)

            End Select

        End If

    End Function

    ''' <summary>
    ''' Rewrites the column instructions and the units label for the chosen geometry. The column
    ''' order shown here matches the fields the Import handler reads.
    ''' </summary>
    Private Sub CMB_Geometry_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_Geometry.SelectedIndexChanged

        ' The area-units controls are disabled first and re-enabled only for the geometry whose
        ' field 4 is a flow area.
        LBL_NonCylinder1.Enabled = False
        CMB_NonCylinder1Units.Enabled = False

        Dim StringToDisplay As String = "Pipe material must be in the following order, with all elements in the same row:" & Chr(13) & Chr(10)

        Select Case CMB_Geometry.AFTListSelectedValue()

            Case geometryEnumType.CYLINDRICAL_PIPE
                ' Cylindrical pipe lists five columns, with wall thickness in the fifth; the other
                ' geometries list six, with wall thickness in the sixth.
                StringToDisplay = StringToDisplay & Chr(13) & Chr(10) & "1) Material Name"
                StringToDisplay = StringToDisplay & Chr(13) & Chr(10) & "2) Nominal Size"
                StringToDisplay = StringToDisplay & Chr(13) & Chr(10) & "3) Type, Class or Schedule"
                StringToDisplay = StringToDisplay & Chr(13) & Chr(10) & "4) Inner Diameter"
                StringToDisplay = StringToDisplay & Chr(13) & Chr(10) & "5) Wall Thickness (optional)"
                ' The ampersand in a WinForms label makes the following letter an access key.
                LBL_DiameterUnits.Text = "&Pipe Diameter Units:"

            Case geometryEnumType.RIGHT_ANGLE_CONDUIT
                StringToDisplay = StringToDisplay & Chr(13) & Chr(10) & "1) Material Name"
                StringToDisplay = StringToDisplay & Chr(13) & Chr(10) & "2) Nominal Size"
                StringToDisplay = StringToDisplay & Chr(13) & Chr(10) & "3) Type, Class or Schedule"
                StringToDisplay = StringToDisplay & Chr(13) & Chr(10) & "4) Duct Width"
                StringToDisplay = StringToDisplay & Chr(13) & Chr(10) & "5) Duct Height"
                StringToDisplay = StringToDisplay & Chr(13) & Chr(10) & "6) Wall Thickness (optional)"
                LBL_DiameterUnits.Text = "Duct Width Units:"

            Case geometryEnumType.NON_CYLINDRICAL_CONDUIT
                StringToDisplay = StringToDisplay & Chr(13) & Chr(10) & "1) Material Name"
                StringToDisplay = StringToDisplay & Chr(13) & Chr(10) & "2) Nominal Size"
                StringToDisplay = StringToDisplay & Chr(13) & Chr(10) & "3) Type, Class or Schedule"
                StringToDisplay = StringToDisplay & Chr(13) & Chr(10) & "4) Flow Area"
                StringToDisplay = StringToDisplay & Chr(13) & Chr(10) & "5) Wetted Perimeter"
                StringToDisplay = StringToDisplay & Chr(13) & Chr(10) & "6) Wall Thickness (optional)"
                LBL_DiameterUnits.Text = "Wetted Perimeter Units:"
                LBL_NonCylinder1.Enabled = True
                CMB_NonCylinder1Units.Enabled = True

            Case geometryEnumType.VARIABLE_VOID_DIAMETER
                StringToDisplay = StringToDisplay & Chr(13) & Chr(10) & "1) Material Name"
                StringToDisplay = StringToDisplay & Chr(13) & Chr(10) & "2) Nominal Size"
                StringToDisplay = StringToDisplay & Chr(13) & Chr(10) & "3) Type, Class or Schedule"
                StringToDisplay = StringToDisplay & Chr(13) & Chr(10) & "4) Outer Pipe ID"
                StringToDisplay = StringToDisplay & Chr(13) & Chr(10) & "5) Inner Pipe OD"
                StringToDisplay = StringToDisplay & Chr(13) & Chr(10) & "6) Wall Thickness (optional)"
                LBL_DiameterUnits.Text = "&Pipe Diameter Units:"

            Case geometryEnumType.COILED_PIPE
                StringToDisplay = StringToDisplay & Chr(13) & Chr(10) & "1) Material Name"
                StringToDisplay = StringToDisplay & Chr(13) & Chr(10) & "2) Nominal Size"
                StringToDisplay = StringToDisplay & Chr(13) & Chr(10) & "3) Type, Class or Schedule"
                StringToDisplay = StringToDisplay & Chr(13) & Chr(10) & "4) Inner Diameter"
                StringToDisplay = StringToDisplay & Chr(13) & Chr(10) & "5) Coil Diameter"
                StringToDisplay = StringToDisplay & Chr(13) & Chr(10) & "6) Wall Thickness (optional)"
                LBL_DiameterUnits.Text = "&Pipe Diameter Units:"

        End Select

        ' A geometry not listed leaves only the heading line in the instructions.
        LBL_Instructions.Text = StringToDisplay

    End Sub

#End Region

#Region "Form Events"

	''' <summary>
	''' The Close button gets focus each time the form is activated, not only on first display.
	''' </summary>
	Private Sub ImportMaterialForm_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated

		With BTN_Close
			If (.Enabled And .Visible) Then .Focus()
		End With

	End Sub

	Private Sub ImportMaterialForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

		Dim KeyAscii As Integer
		Dim Shift As Integer

		KeyAscii = eventArgs.KeyCode
		' Integer division by &H10000 moves the modifier bits of KeyData down, so Shift gives 1,
		' Ctrl 2 and Alt 4.
		Shift = eventArgs.KeyData \ &H10000

		If ((eventArgs.Modifiers = Windows.Forms.Keys.Control) And (eventArgs.KeyCode = Windows.Forms.Keys.K)) Then

		End If

	End Sub

	''' <summary>
	''' Prepares the form before display: fonts, position, the Cancelled result, every list, and the
	''' default description.
	''' </summary>
	Private Sub ImportMaterialForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

		' In EXE_Mode, a failing setup step is skipped so the form still opens.
		If (EXE_Mode) Then On Error Resume Next

		'Set the form's font to the application's specified font.
		SetFonts(Me)

		'set the initial result for the calling routine
		Cancelled = False

		'center the form on the screen
		Call CenterForm(Me)

		' The order of these items matters because the Import handler casts the selected position
		' to sepTypeEnum.
		With CMB_SeparationType
			.BindStart()
			.AFTListAdd("Comma", sepTypeEnum.COMMA)
			.AFTListAdd("Space", sepTypeEnum.SPACE)
			.AFTListAdd("Tab", sepTypeEnum.TAB)
			.BindEnd()
			' Selects the entry found by AFTListGetIndex for value 0, and falls back to the first
			' entry when the lookup returns a negative position.
			.SelectedIndex = CMB_SeparationType.AFTListGetIndex(0)
			If .SelectedIndex < 0 Then .SelectedIndex = 0
		End With

		' Diameter, wall thickness and roughness share the length-unit list; the area units for a
		' flow area come from a separate list.
		LoadPipeGeometries(CMB_Geometry)
		Load_Diameter_Units(CMB_DiameterUnits)
		Load_Diameter_Units(CMB_WallThicknessUnits)
		Load_Diameter_Units(CMB_RoughnessUnits)
		Load_Area_Units(CMB_NonCylinder1Units)
		Load_Roughness_Text(CMB_FrictionModel)

		'now set other text boxes
		TXT_Description.Text = "Standard"
		' The cursor is reset so the form opens with the normal pointer.
		Cursor.Current = System.Windows.Forms.Cursors.Default

	End Sub

	Private Sub ImportMaterialForm_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

	End Sub

#End Region

End Class
