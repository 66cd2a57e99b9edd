' Shows the coordinates of one chosen point from the shapes an EGISWrapper supplies, and beside
' them the same point divided by a user factor of grid points over scale. PrepareDisplayData must
' run first: it stores the wrapper and the main form, fills the shape list and opens the
' AllowComboBoxChanges gate. Choosing a shape refills the part list, choosing a part refills the
' point list, and choosing a point copies the three selections into fields and redraws the raw
' values. Leaving either text box recomputes the scaled values; Commit writes both texts and the
' chosen units back, while Cancel only clears and closes the parent form.
Imports System.ComponentModel

''' <summary>
''' UserScale cooresponds to a grid line
''' Basically want to change everything to a coorsponding grid number
''' Blow up the x and y values by
''' 
''' </summary>
''' <remarks></remarks>
Partial Friend Class GISFileScalingUserControl
#Region " Local Variables"
    ''' <summary>
    ''' Set in PrepareDisplayData; receives the chosen units on a units change and on Commit.
    ''' </summary>
    Private _EGISWrapper As EGISWrapper
    ''' <summary>
    ''' Current selection of shape index, part number and point position, all starting at 0, so the
    ''' first display reads point 0 of part 0 of the shape at position 0.
    ''' </summary>
    Private _ShapeIndex As Integer = 0
    Private _ShapePart As Integer = 0
    Private _PointNumber As Integer = 0
    Private _ShapeData As List(Of ShapeData)
    Private _ScaledShapeData As New List(Of ShapeData)
    ''' <summary>
    ''' Parts of the current shape keyed by part number, refreshed on each DisplayCurrentDataPoint.
    ''' </summary>
    Private _PartData As Dictionary(Of Integer, List(Of PointData))
    ''' <summary>
    ''' Raw coordinates of the current point; NaN until DisplayCurrentDataPoint reads one.
    ''' </summary>
    Private _CurrentX As Double = Double.NaN
    Private _CurrentY As Double = Double.NaN
    Private _ScaledShapeList As New List(Of ShapeData)
    ''' <summary>
    ''' Gate for every SelectedIndexChanged handler here; while False, rebinding a combo box does
    ''' not cascade into the part, point or units handlers.
    ''' </summary>
    Private AllowComboBoxChanges As Boolean = False
#End Region

#Region " Constructor"
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub
#End Region

#Region "Destructor"
#End Region

#Region " Methods "
    Friend Sub ClearComponents()
        ' Closed before the combo boxes are rebound so their change events do nothing while their
        ' lists are empty.
        AllowComboBoxChanges = False
        ' Each combo box gets a BindStart/BindEnd pair with no items added between them.
        Me.RENVEVIAComboBoxCurrentShape.BindStart()
        Me.RENVEVIAComboBoxCurrentShape.BindEnd()
        Me.RENVEVIAComboBoxCurrentPart.BindStart()
        Me.RENVEVIAComboBoxCurrentPart.BindEnd()
        Me.RENVEVIAComboBoxCurrentPoint.BindStart()
        Me.RENVEVIAComboBoxCurrentPoint.BindEnd()
        Me.RENVEVIAComboBoxSelectedUnits.BindStart()
        Me.RENVEVIAComboBoxSelectedUnits.BindEnd()

        Me.LabelCurrentShape.Text = ""
        Me.LabelCurrentPart.Text = ""
        Me.LabelCurrentPoint.Text = ""
        Me.LabelX.Text = ""
        Me.LabelY.Text = ""
        Me.LabelCurrentShapeScaled.Text = ""
        Me.LabelCurrentPartScaled.Text = ""
        Me.LabelCurrentPointScaled.Text = ""
        Me.LabelXScaled.Text = ""
        Me.LabelYScaled.Text = ""
        Me.TXTBoxUserGridPoints.Text = ""
        Me.TXTBoxUserScale.Text = ""

        ' Any exception from loading the length units is swallowed.
        Try
            UNITS.Load_Length_Units(RENVEVIAComboBoxSelectedUnits)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub GISScaleDefinitions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub

    ''' <summary>
    ''' Set up data so it can be displayed
    ''' </summary>
    ''' <param name="EGISWrapper"></param>
    ''' <remarks></remarks>
    Friend Sub PrepareDisplayData(ByVal EGISWrapper As EGISWrapper, ByRef PassedGISMainForm1 As GISMainForm)
        ClearComponents()
        AllowComboBoxChanges = False
        _EGISWrapper = EGISWrapper
        GISMainForm1AccessObject = PassedGISMainForm1

        ' The shape handler and DisplayCurrentDataPoint index this list by the selected shape
        ' value, so each shape's index is used as its position in the list.
        _ShapeData = EGISWrapper.GetShapes()
        Dim NewPartList As New List(Of List(Of PointData))
        Dim PointDataList As New List(Of PointData)
        Dim ShapeLabelDictionary As New Dictionary(Of Integer, String)
        ' Both boxes start from the main form's stored values; if either is empty or non-numeric,
        ' the DisplayScaledPointData call at the end throws.
        Me.TXTBoxUserGridPoints.Text = GISMainForm.UserGridPoints
        Me.TXTBoxUserScale.Text = GISMainForm.UserScalePoints
        Me.RENVEVIAComboBoxCurrentShape.BindStart()
        For Each Mshape As ShapeData In _ShapeData
            Dim DisplayLabel As String = Nothing
            ' A label index of -1 means no field is chosen, so the shape index itself becomes the
            ' display text, e.g. shape 3 shows "3".
            If _EGISWrapper.GetSelectedLabelIndex <> -1 Then
                DisplayLabel = Mshape.GetFieldData(_EGISWrapper.GetSelectedLabelIndex)
            Else
                DisplayLabel = Mshape.GetShapeIndex()
            End If
            ' Dictionary.Add throws if two shapes report the same index.
            ShapeLabelDictionary.Add(Mshape.GetShapeIndex, DisplayLabel)
            Me.RENVEVIAComboBoxCurrentShape.AFTListAdd(DisplayLabel, Mshape.GetShapeIndex)
        Next
        ' The gate opens before BindEnd and the selection below, so selecting value 0 cascades:
        ' the shape handler lists its parts and selects part 0, whose handler lists its points and
        ' selects point 0, whose handler sets the three selection fields.
        AllowComboBoxChanges = True
        Me.RENVEVIAComboBoxCurrentShape.BindEnd()
        Me.RENVEVIAComboBoxCurrentShape.SelectedValue = 0
        ' Draws the raw values for the three selection fields, then the scaled values from the two
        ' text boxes.
        DisplayCurrentDataPoint()
        DisplayScaledPointData()
    End Sub

    Private Sub RENVEVIAComboBoxCurrentShape_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RENVEVIAComboBoxCurrentShape.SelectedIndexChanged
        Dim PartNumber As Integer
        Dim PointList As List(Of PointData)
        If AllowComboBoxChanges Then
            Me.RENVEVIAComboBoxCurrentPart.BindStart()
            ' Each part key becomes both the text and the value of one entry in the part list.
            For Each KVP As KeyValuePair(Of Integer, List(Of PointData)) In _ShapeData(RENVEVIAComboBoxCurrentShape.SelectedValue).GetParts
                PartNumber = KVP.Key
                PointList = KVP.Value
                Me.RENVEVIAComboBoxCurrentPart.AFTListAdd(PartNumber, PartNumber)
            Next
            Me.RENVEVIAComboBoxCurrentPart.BindEnd()
            Me.RENVEVIAComboBoxCurrentPart.SelectedValue = 0
        End If
    End Sub

    Private Sub RENVEVIAComboBoxCurrentPart_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RENVEVIAComboBoxCurrentPart.SelectedIndexChanged
        If AllowComboBoxChanges Then
            Me.RENVEVIAComboBoxCurrentPoint.BindStart()
            ' The point list is found by shape combo position and selected part number; entries
            ' are keyed by each point's own number.
            Dim PointList As List(Of PointData) = _ShapeData(RENVEVIAComboBoxCurrentShape.SelectedIndex).GetParts(RENVEVIAComboBoxCurrentPart.SelectedValue)
            For Each PointData As PointData In PointList
                Me.RENVEVIAComboBoxCurrentPoint.AFTListAdd(PointData.GetpointNumber, PointData.GetpointNumber)
            Next
            Me.RENVEVIAComboBoxCurrentPoint.BindEnd()
            Me.RENVEVIAComboBoxCurrentPoint.SelectedValue = 0
        End If
    End Sub

    Private Sub RENVEVIAComboBoxCurrentPoint_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RENVEVIAComboBoxCurrentPoint.SelectedIndexChanged
        If AllowComboBoxChanges Then
            _ShapeIndex = Me.RENVEVIAComboBoxCurrentShape.SelectedValue
            _ShapePart = Me.RENVEVIAComboBoxCurrentPart.SelectedValue
            ' The point number is later used as a position in the part's point list, e.g. point 4
            ' reads the fifth entry.
            _PointNumber = Me.RENVEVIAComboBoxCurrentPoint.SelectedValue
            ' Only the raw labels are redrawn here; the scaled labels keep their earlier values
            ' until a text box is left.
            DisplayCurrentDataPoint()
        End If
    End Sub

    Private Sub DisplayCurrentDataPoint()
        ' A shape position, part number or point position outside the data makes these lookups
        ' throw.
        _PartData = _ShapeData(_ShapeIndex).GetParts
        _CurrentX = _PartData(_ShapePart)(_PointNumber).GetX
        _CurrentY = _PartData(_ShapePart)(_PointNumber).GetY
        Me.LabelCurrentShape.Text = _ShapeIndex.ToString
        Me.LabelCurrentPart.Text = _ShapePart.ToString
        Me.LabelCurrentPoint.Text = _PointNumber.ToString
        Me.LabelX.Text = _CurrentX.ToString
        Me.LabelY.Text = _CurrentY.ToString
        LabelCurrentShape.Refresh()
    End Sub

    Private Sub DisplayScaledPointData()
        ' The scaled labels repeat the selection fields as they stand when the scaled values are
        ' computed.
        Me.LabelCurrentShapeScaled.Text = _ShapeIndex.ToString
        Me.LabelCurrentPartScaled.Text = _ShapePart.ToString
        Me.LabelCurrentPointScaled.Text = _PointNumber.ToString
        ' Scaled value is raw / (grid points / scale). For example X = 500, grid points 10 and
        ' scale 2 gives 500 / 5 = 100. Empty or non-numeric text makes the conversion throw. A
        ' zero in either box clears the scaled values and shows a message.
        If CType(TXTBoxUserGridPoints.Text, Double) = 0 OrElse CType(TXTBoxUserScale.Text, Double) = 0 Then
            Me.LabelXScaled.Text = ""
            Me.LabelYScaled.Text = ""
            ShowMessage("Grid points and scale must not be zero.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If
        Me.LabelXScaled.Text = CStr(_CurrentX / (CType(TXTBoxUserGridPoints.Text, Double) / CType(TXTBoxUserScale.Text, Double)))
        Me.LabelYScaled.Text = CStr(_CurrentY / (CType(TXTBoxUserGridPoints.Text, Double) / CType(TXTBoxUserScale.Text, Double)))
    End Sub

    Private Sub TXTBoxUserGridPoints_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TXTBoxUserGridPoints.Leave
        Try
            ' Recomputes only after this box holds a number and the other box is not empty; a
            ' non-numeric value in the other box throws inside DisplayScaledPointData and lands in
            ' the same catch, showing the same message.
            If TXTBoxUserGridPoints.Text <> "" Then
                Dim CheckInteger As Double = CType(Me.TXTBoxUserGridPoints.Text, Double) 'if not integer will go to catch
                If TXTBoxUserScale.Text <> "" Then
                    DisplayScaledPointData()
                End If
            End If
        Catch ex As Exception
            ShowMessage("You must enter a valid number.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub

    Private Sub TXTBoxUserScale_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TXTBoxUserScale.Leave
        Try
            ' Same checks as the grid points handler with the two boxes swapped.
            If TXTBoxUserScale.Text <> "" Then
                Dim CheckInteger As Double = CType(Me.TXTBoxUserScale.Text, Double) 'if not integer will go to catch
                If TXTBoxUserGridPoints.Text <> "" Then
                    DisplayScaledPointData()
                End If
            End If
        Catch ex As Exception
            ShowMessage("You must enter a valid number.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub

#End Region

#Region " Properties "

#End Region

#Region "OnClick Events"
    ''' <summary>
    ''' Main form instance stored by PrepareDisplayData; Commit writes through it, so Commit relies
    ''' on PrepareDisplayData having run.
    ''' </summary>
    Private GISMainForm1AccessObject As GISMainForm

    Private Sub RENVEVIAComboBoxSelectedUnits_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RENVEVIAComboBoxSelectedUnits.SelectedIndexChanged
        If AllowComboBoxChanges Then
            ' Gated, so reloading the units list in ClearComponents, possibly before any wrapper
            ' is set, writes nothing to the wrapper.
            _EGISWrapper.SelectedUnits = RENVEVIAComboBoxSelectedUnits.SelectedItem.ToString
        End If
    End Sub

    Private Sub Commit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Commit.Click
        ' Both texts are stored as typed; nothing here parses them or checks them for zero.
        GISMainForm1AccessObject.UserGridPoints = Me.TXTBoxUserGridPoints.Text
        GISMainForm1AccessObject.UserScalePoints = Me.TXTBoxUserScale.Text
        ' Written again here, so the wrapper ends with whichever unit is shown at commit time.
        _EGISWrapper.SelectedUnits = RENVEVIAComboBoxSelectedUnits.SelectedItem.ToString
        ' Clearing runs before closing, leaving the control empty for its next PrepareDisplayData.
        ClearComponents()
        Me.ParentForm.Close()
    End Sub

    Private Sub CancelButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelButton.Click
        ' The main form's grid points and scale stay as they were; only a unit already written by
        ' the units handler remains changed.
        ClearComponents()
        Me.ParentForm.Close()
    End Sub
#End Region

End Class
