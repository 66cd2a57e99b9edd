' Helpers for grid-based screens: axis scaling, grid cell state, tree nodes and form layout.
' NiceScale turns a raw data range into rounded axis bounds and a tick step. Every value is
' recalculated through Calculate and NiceNum whenever the range or tick count changes. The grid
' cell helpers keep per-cell string, number, radio and font state in one data record stored in
' each cell's flexcpData. Each helper reads that record, changes one field and writes it back, and
' the range overloads repeat this cell by cell. The rest walk control parent chains, size forms
' from their controls, and add tree nodes tagged with their keys.
Imports System.Windows.Forms
Imports System.Drawing.Printing
Imports C1.Win.C1FlexGrid.Classic
Imports C1.Win.C1FlexGrid
Imports DevExpress.Spreadsheet
Imports DevExpress.XtraSpreadsheet
Imports DevExpress.XtraSpreadsheet.Menu

Partial Module CommonControls

    Private Enum usedflagEnum
        usedflagNo
        usedflagYes
        usedflagOtherHeader
        usedflagNotValid
    End Enum

    Public Class NiceScale
        '****************************************************************************************************************************************************
        'Nice Scale Algorithm to Create a Y-axis with 10 evenly spaced points
        'This is a locally modified version of an algorithm discussed in "Nice Numbers for Graph Labels"
        'Found in Graphics Gems, pp 61-63.
        '
        'Given a range of #s and a maximum number of ticks, return the "Nice" min and max and the tick interval
        '****************************************************************************************************************************************************
        Private MinPoint As Double
        ''' <summary>
        ''' The bounds of the raw data as given to the constructor or SetMinMaxPoints, before any
        ''' rounding.
        ''' </summary>
        Private MaxPoint As Double
        ''' <summary>
        ''' Upper limit on the number of ticks; MaxNumTicks - 1 is the number of intervals the
        ''' rounded range is divided into. The constructor always overwrites this default.
        ''' </summary>
        Private MaxNumTicks As Double = 10
        ''' <summary>
        ''' Declared without a type, so it holds an Object; GetTickSpacing converts it back with
        ''' CDbl.
        ''' </summary>
        Private TickInterval 'Made Local Variable Globally So GetTickSpacing Works on it.
        ''' <summary>
        ''' Range is the rounded span, and NiceMin and NiceMax are the data bounds snapped outward
        ''' to multiples of TickInterval.
        ''' </summary>
        Private Range As Double
        Private NiceMin As Double
        Private NiceMax As Double

        '****************************************************************************************************************************************************
        'Instantiates a new instance of the NiceScale class.
        '
        ' min the minimum data point on the axis
        ' max the maximum data point on the axis
        '****************************************************************************************************************************************************
        Public Sub New(ByVal min As Double, ByVal max As Double, Optional ByVal MaxNumTicksIn As Integer = 10)
            ' Equal bounds are widened by one so the span passed to NiceNum is not zero. For
            ' example, 5 and 5 become 5 and 6.
            If min = max Then max = min + 1
            MinPoint = min
            MaxPoint = max
            MaxNumTicks = MaxNumTicksIn 'Made this a #10 from orig #0 to 10 evenly spaced ticks

            ' Every result is ready as soon as the object exists, so the getters can be called
            ' without any further setup.
            Call Calculate()
        End Sub

        '****************************************************************************************************************************************************
        'Calculate and update values for tick spacing and nice
        'minimum and maximum data points on the axis.
        '****************************************************************************************************************************************************
        Private Sub Calculate()
            ' The span is rounded up to 1, 2, 5 or 10 times a power of ten, then split into
            ' MaxNumTicks - 1 steps and rounded to the nearest nice step. For example, min 0, max
            ' 95 and 10 ticks: NiceNum(95) gives 100, and 100 / 9 = 11.1 rounds to 10. NiceMin =
            ' Floor(0/10)*10 = 0 and NiceMax = Ceiling(95/10)*10 = 100.
            Range = NiceNum(MaxPoint - MinPoint, False)
            TickInterval = NiceNum(Range / (MaxNumTicks - 1), True)
            ' Floor and Ceiling move the bounds outward, so the scale always covers MinPoint and
            ' MaxPoint. For example, min 3 with step 10 gives 0, and max 95 gives 100.
            NiceMin = Math.Floor(MinPoint / TickInterval) * TickInterval
            NiceMax = Math.Ceiling(MaxPoint / TickInterval) * TickInterval
        End Sub

        '****************************************************************************************************************************************************
        'Returns a "nice" number approximately equal to range but Rounds the number if Round = true Takes the ceiling if Round = false.
        '
        ' range the data range
        ' round whether to round the result
        ' a "nice" number to be used for the data range
        '****************************************************************************************************************************************************
        Private Function NiceNum(ByVal Range As Double, ByVal MustBeRound As Boolean) As Double
            Dim exponent As Double '/** exponent of range */
            Dim fraction As Double '/** fractional part of range */
            Dim niceFraction As Double '/** nice, rounded fraction */

            ' The value is split into a power of ten and a mantissa between 1 and 10. For example,
            ' 95 gives exponent 1 and fraction 9.5.
            exponent = Math.Floor(Math.Log10(Range))
            fraction = Range / (10 ^ exponent)

            ' Round mode picks the nearest nice mantissa: 2.5 becomes 2 and 1.111 becomes 1.
            If MustBeRound = True Then
                If fraction < 1.5 Then
                    niceFraction = 1
                ElseIf fraction < 3 Then
                    niceFraction = 2
                ElseIf fraction < 7 Then
                    niceFraction = 5
                Else
                    niceFraction = 10
                End If
            Else
                ' Ceiling mode never returns less than the input: 2.5 becomes 5, and 9.5 becomes
                ' 10, which makes 95 into 100.
                If fraction <= 1 Then
                    niceFraction = 1
                ElseIf fraction <= 2 Then
                    niceFraction = 2
                ElseIf fraction <= 5 Then
                    niceFraction = 5
                Else
                    niceFraction = 10
                End If
            End If

            ' The nice mantissa is scaled back by the same power of ten. A mantissa of 10 moves
            ' the result up a decade, so 9.5 × 10 becomes 100.
            Return (niceFraction * (10 ^ exponent))
        End Function
        '****************************************************************************************************************************************************
        'Sets the minimum and maximum data points for the axis.
        '
        ' minPoint the minimum data point on the axis
        ' maxPoint the maximum data point on the axis
        '****************************************************************************************************************************************************
        Public Sub SetMinMaxPoints(ByVal minPoint As Double, ByVal maxPoint As Double)
            ' Me is needed because the parameters have the same names as the fields. Calculate
            ' then refreshes the nice bounds and the step.
            Me.MinPoint = minPoint
            Me.MaxPoint = maxPoint
            Call Calculate()
        End Sub

        '****************************************************************************************************************************************************
        'Sets maximum number of tick marks we're comfortable with
        '
        ' maxTicks the maximum number of tick marks for the axis
        'This is for future expansion so one could change the maximum number of ticks dynamically if they wanted.
        '****************************************************************************************************************************************************
        Public Sub SetMaxTicks(ByVal maxTicks As Double)
            ' A new tick count takes effect at once, because Calculate recomputes the step and
            ' both nice bounds.
            MaxNumTicks = maxTicks
            Call Calculate()
        End Sub

        '****************************************************************************************************************************************************
        'Returns the tick spacing
        '****************************************************************************************************************************************************
        Public Function GetTickSpacing() As Double
            ' Every getter returns the cached result of the last Calculate; none of them recompute
            ' anything.
            Return CDbl(TickInterval)
        End Function

        '****************************************************************************************************************************************************
        'Returns the "nice" minimum axis value.
        '****************************************************************************************************************************************************
        Public Function GetNiceMin() As Double
            Return NiceMin
        End Function

        '****************************************************************************************************************************************************
        'Returns the "nice" maximum axis value.
        '****************************************************************************************************************************************************
        Public Function GetNiceMax() As Double
            Return NiceMax
        End Function
    End Class

    ''' <summary>One heading in the next column after GridCol, which moves on to it.</summary>
    Friend Sub AddMDHeaderColumn(ByRef LocalGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByRef GridCol As Integer, ByVal Text As String, ByVal Alignment As TextAlignEnum)
        ' GridCol is ByRef, so the caller's column counter moves forward with each heading added.
        ' The text goes into the grid's current Row at the new column.
        GridCol = GridCol + 1
        LocalGrid.Col = GridCol
        LocalGrid.Text = Text
        ' Row 0 is treated as the header and set to CenterTop, while rows 1 and down take the
        ' requested alignment.
        SetGridColAlignment(LocalGrid, Alignment, GridCol, 1, TextAlignEnum.CenterTop)
    End Sub

    '-----------------------------------------------------------------------------
    ' grid specific simplifying methods
    '-----------------------------------------------------------------------------
    ' alignment
    '-----------------------------------------------------------------------------
    Friend Sub SetGridColAlignment(ByRef SourceGrid As C1FlexGridClassic, ByRef cellalignment As TextAlignEnum, ByVal col As Integer, Optional SkipTopNumRows As Integer = 1, Optional FixedHeaderAlignment As TextAlignEnum = -1)

        Try
            ' A RENVEVIAGrid keeps alignment inside each cell's data record, so rows are updated
            ' one cell at a time. Other grids take one alignment setting over a whole cell range.
            If TypeOf SourceGrid Is RENVEVIAGrid Then
                With CType(SourceGrid, RENVEVIAGrid)

                    'set fixed header cells to align to Center
                    If FixedHeaderAlignment >= 0 Then
                        For i As Integer = 0 To SkipTopNumRows - 1
                            Dim cellDataStruct As RENVEVIAGrid.RENVEVIACellDataStruct = CType(.Cell(CellPropertySettings.flexcpData, i, col), RENVEVIAGrid.RENVEVIACellDataStruct)
                            cellDataStruct.Alignment = FixedHeaderAlignment
                            ' The changed record must be stored back into the cell, or the grid
                            ' keeps its earlier alignment.
                            .Cell(CellPropertySettings.flexcpData, i, col) = cellDataStruct
                        Next
                    End If

                    'set the data cells in the grid
                    For i As Integer = SkipTopNumRows To .Rows - 1
                        Dim cellDataStruct As RENVEVIAGrid.RENVEVIACellDataStruct = CType(.Cell(CellPropertySettings.flexcpData, i, col), RENVEVIAGrid.RENVEVIACellDataStruct)
                        cellDataStruct.Alignment = cellalignment
                        .Cell(CellPropertySettings.flexcpData, i, col) = cellDataStruct
                    Next
                End With
            Else
                ' For other grids the grid's own alignment property is set, header rows first and
                ' then the data rows.
                If FixedHeaderAlignment >= 0 AndAlso SkipTopNumRows > 0 Then
                    ' The enum value is passed through CInt into AlignmentSettings, so the two
                    ' enums are matched by number. The Rows check keeps the range from being empty
                    ' when there are no data rows.
                    SourceGrid.Cell(CellPropertySettings.flexcpAlignment, 0, col, SkipTopNumRows - 1, col) = CType(CInt(FixedHeaderAlignment), AlignmentSettings)
                End If
                If SourceGrid.Rows > SkipTopNumRows Then
                    SourceGrid.Cell(CellPropertySettings.flexcpAlignment, SkipTopNumRows, col, SourceGrid.Rows - 1, col) = CType(CInt(cellalignment), AlignmentSettings)
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    '-----------------------------------------------------------------------------
    ' cell content
    '-----------------------------------------------------------------------------
    Friend Sub SetGridCellDataString(ByRef SourceGrid As C1FlexGridClassic, ByVal cellDataString As String, ByVal row As Integer, ByVal col As Integer)

        Try
            With SourceGrid
                ' The cell's data is cast to the record type whatever kind of grid this is. If the
                ' cast fails, the exception is swallowed and nothing is written.
                Dim cellDataStruct As RENVEVIAGrid.RENVEVIACellDataStruct = CType(.Cell(CellPropertySettings.flexcpData, row, col), RENVEVIAGrid.RENVEVIACellDataStruct)
                cellDataStruct.CellDataString = cellDataString
                ' Writing the record back replaces the whole cell value. Only the one field was
                ' changed, so the record's other fields keep what was read.
                .Cell(CellPropertySettings.flexcpData, row, col) = cellDataStruct
            End With
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The same read path as the setters, but only one field of the record is returned. On any
    ''' exception nothing is assigned, so the caller gets Nothing.
    ''' </summary>
    Friend Function GetGridCellDataString(ByRef SourceGrid As C1FlexGridClassic, ByVal row As Integer, ByVal col As Integer) As String

        Try
            With SourceGrid
                Dim cellDataStruct As RENVEVIAGrid.RENVEVIACellDataStruct = CType(.Cell(CellPropertySettings.flexcpData, row, col), RENVEVIAGrid.RENVEVIACellDataStruct)
                GetGridCellDataString = cellDataStruct.CellDataString
            End With
        Catch ex As Exception

        End Try
    End Function

    Friend Sub SetGridCellDataInteger(ByRef SourceGrid As C1FlexGridClassic, ByVal cellDataInteger As Integer, ByVal row As Integer, ByVal col As Integer)

        Try
            With SourceGrid
                Dim cellDataStruct As RENVEVIAGrid.RENVEVIACellDataStruct = CType(.Cell(CellPropertySettings.flexcpData, row, col), RENVEVIAGrid.RENVEVIACellDataStruct)
                cellDataStruct.CellDataInteger = cellDataInteger
                .Cell(CellPropertySettings.flexcpData, row, col) = cellDataStruct
            End With
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' On a failed read nothing is assigned, so the caller gets 0. A stored 0 and a failed read
    ''' therefore look the same.
    ''' </summary>
    Friend Function GetGridCellDataInteger(ByRef SourceGrid As C1FlexGridClassic, ByVal row As Integer, ByVal col As Integer) As Integer

        Try
            With SourceGrid
                Dim cellDataStruct As RENVEVIAGrid.RENVEVIACellDataStruct = CType(.Cell(CellPropertySettings.flexcpData, row, col), RENVEVIAGrid.RENVEVIACellDataStruct)
                GetGridCellDataInteger = cellDataStruct.CellDataInteger
            End With
        Catch ex As Exception

        End Try
    End Function

    Friend Sub SetGridCellDataSingle(ByRef SourceGrid As C1FlexGridClassic, ByVal cellDataSingle As Single, ByVal row As Integer, ByVal col As Integer)

        Try
            With SourceGrid
                Dim cellDataStruct As RENVEVIAGrid.RENVEVIACellDataStruct = CType(.Cell(CellPropertySettings.flexcpData, row, col), RENVEVIAGrid.RENVEVIACellDataStruct)
                cellDataStruct.CellDataSingle = cellDataSingle
                .Cell(CellPropertySettings.flexcpData, row, col) = cellDataStruct
            End With
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' As with the integer getter, a failed read returns 0.
    ''' </summary>
    Friend Function GetGridCellDataSingle(ByRef SourceGrid As C1FlexGridClassic, ByVal row As Integer, ByVal col As Integer) As Single

        Try
            With SourceGrid
                Dim cellDataStruct As RENVEVIAGrid.RENVEVIACellDataStruct = CType(.Cell(CellPropertySettings.flexcpData, row, col), RENVEVIAGrid.RENVEVIACellDataStruct)
                GetGridCellDataSingle = cellDataStruct.CellDataSingle
            End With
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Stores a CellCheckedSettings value in the record's RadioButtonState field rather than in the
    ''' grid's own checkbox property.
    ''' </summary>
    Friend Sub SetGridRadioButtonState(ByRef SourceGrid As C1FlexGridClassic, ByVal RadioButtonState As CellCheckedSettings, ByVal row As Integer, ByVal col As Integer)

        Try
            With SourceGrid
                Dim cellDataStruct As RENVEVIAGrid.RENVEVIACellDataStruct = CType(.Cell(CellPropertySettings.flexcpData, row, col), RENVEVIAGrid.RENVEVIACellDataStruct)
                cellDataStruct.RadioButtonState = RadioButtonState
                .Cell(CellPropertySettings.flexcpData, row, col) = cellDataStruct
            End With
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' On failure the result is the enum's default, the member with value 0.
    ''' </summary>
    Friend Function GetGridRadioButtonState(ByRef SourceGrid As C1FlexGridClassic, ByVal row As Integer, ByVal col As Integer) As CellCheckedSettings

        Try
            With SourceGrid
                Dim cellDataStruct As RENVEVIAGrid.RENVEVIACellDataStruct = CType(.Cell(CellPropertySettings.flexcpData, row, col), RENVEVIAGrid.RENVEVIACellDataStruct)
                GetGridRadioButtonState = cellDataStruct.RadioButtonState
            End With
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' The font flags are kept in the data record rather than in a grid style. cellBold is ByRef
    ''' but is only read here.
    ''' </summary>
    Friend Sub SetGridCellBold(ByRef SourceGrid As C1FlexGridClassic, ByRef cellBold As Boolean, ByVal row As Integer, ByVal col As Integer)

        Try
            With SourceGrid
                Dim cellDataStruct As RENVEVIAGrid.RENVEVIACellDataStruct = CType(.Cell(CellPropertySettings.flexcpData, row, col), RENVEVIAGrid.RENVEVIACellDataStruct)
                cellDataStruct.FontBold = cellBold
                .Cell(CellPropertySettings.flexcpData, row, col) = cellDataStruct
            End With
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The bounds are inclusive, and each cell goes through the single-cell overload with its own
    ''' Try. A failure in one cell does not stop the rest. If row1 &gt; row2 or col1 &gt; col2,
    ''' nothing is changed.
    ''' </summary>
    Friend Sub SetGridCellBold(ByRef SourceGrid As C1FlexGridClassic, ByRef cellBold As Boolean, ByVal row1 As Integer, ByVal col1 As Integer, ByVal row2 As Integer, ByVal col2 As Integer)

        For i As Integer = row1 To row2
            For z As Integer = col1 To col2
                SetGridCellBold(SourceGrid, cellBold, i, z)
            Next
        Next
    End Sub

    ''' <summary>
    ''' Same read, change and write-back pattern as SetGridCellBold, applied to the italic flag.
    ''' </summary>
    Friend Sub SetGridCellItalic(ByRef SourceGrid As C1FlexGridClassic, ByRef cellItalic As Boolean, ByVal row As Integer, ByVal col As Integer)

        Try
            With SourceGrid
                Dim cellDataStruct As RENVEVIAGrid.RENVEVIACellDataStruct = CType(.Cell(CellPropertySettings.flexcpData, row, col), RENVEVIAGrid.RENVEVIACellDataStruct)
                cellDataStruct.FontItalic = cellItalic
                .Cell(CellPropertySettings.flexcpData, row, col) = cellDataStruct
            End With
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Inclusive rectangle, one cell at a time. Reversed bounds change nothing.
    ''' </summary>
    Friend Sub SetGridCellItalic(ByRef SourceGrid As C1FlexGridClassic, ByRef cellItalic As Boolean, ByVal row1 As Integer, ByVal col1 As Integer, ByVal row2 As Integer, ByVal col2 As Integer)


        For i As Integer = row1 To row2
            For z As Integer = col1 To col2
                SetGridCellItalic(SourceGrid, cellItalic, i, z)
            Next
        Next
    End Sub

    ''' <summary>
    ''' Same pattern again, for the underline flag in the cell's data record.
    ''' </summary>
    Friend Sub SetGridCellUnderline(ByRef SourceGrid As C1FlexGridClassic, ByRef cellUnderline As Boolean, ByVal row As Integer, ByVal col As Integer)

        Try
            With SourceGrid
                Dim cellDataStruct As RENVEVIAGrid.RENVEVIACellDataStruct = CType(.Cell(CellPropertySettings.flexcpData, row, col), RENVEVIAGrid.RENVEVIACellDataStruct)
                cellDataStruct.FontUnderline = cellUnderline
                .Cell(CellPropertySettings.flexcpData, row, col) = cellDataStruct
            End With
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Row by row, then column by column, over the inclusive rectangle through the single-cell
    ''' overload.
    ''' </summary>
    Friend Sub SetGridCellUnderline(ByRef SourceGrid As C1FlexGridClassic, ByRef cellUnderline As Boolean, ByVal row1 As Integer, ByVal col1 As Integer, ByVal row2 As Integer, ByVal col2 As Integer)

        For i As Integer = row1 To row2
            For z As Integer = col1 To col2
                SetGridCellUnderline(SourceGrid, cellUnderline, i, z)
            Next
        Next
    End Sub

    ''' <summary>
    ''' Same pattern, for the strikeout flag in the cell's data record.
    ''' </summary>
    Friend Sub SetGridCellStrikeout(ByRef SourceGrid As C1FlexGridClassic, ByRef cellStrikeout As Boolean, ByVal row As Integer, ByVal col As Integer)

        Try
            With SourceGrid
                Dim cellDataStruct As RENVEVIAGrid.RENVEVIACellDataStruct = CType(.Cell(CellPropertySettings.flexcpData, row, col), RENVEVIAGrid.RENVEVIACellDataStruct)
                cellDataStruct.FontStrikeout = cellStrikeout
                .Cell(CellPropertySettings.flexcpData, row, col) = cellDataStruct
            End With
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Inclusive rectangle. Each cell's failure is swallowed separately by the single-cell
    ''' overload.
    ''' </summary>
    Friend Sub SetGridCellStrikeout(ByRef SourceGrid As C1FlexGridClassic, ByRef cellStrikeout As Boolean, ByVal row1 As Integer, ByVal col1 As Integer, ByVal row2 As Integer, ByVal col2 As Integer)

        For i As Integer = row1 To row2
            For z As Integer = col1 To col2
                SetGridCellStrikeout(SourceGrid, cellStrikeout, i, z)
            Next
        Next
    End Sub

    ''' <summary>
    ''' Takes the full C1FlexGrid, not the classic wrapper, because it works with CellStyle and the
    ''' Styles collection.
    ''' </summary>
    Friend Sub dbgPrintGridStyleNames(ByRef SourceGrid As C1FlexGrid)

        Dim tempstr As String
        Dim lv As Integer
        Dim lcv As Integer

        Dim loc_Style As CellStyle

        With SourceGrid

            ' Formats one line per cell, with the style name or "Is Nothing" when the cell has no
            ' style of its own. Then it formats one line per entry in the grid's Styles
            ' collection. Each line replaces the previous one in tempstr.
            For lcv = 0 To .Rows.Count - 1
                For lv = 0 To .Cols.Count - 1
                    loc_Style = SourceGrid.GetCellStyle(lcv, lv)
                    If Not (loc_Style Is Nothing) Then
                        tempstr = "(" & lcv.ToString & "," & lv.ToString & ") Name=" & loc_Style.Name
                    Else
                        tempstr = "(" & lcv.ToString & "," & lv.ToString & ") Is Nothing"
                    End If
                Next lv
            Next lcv

            For lcv = 0 To .Styles.Count - 1
                tempstr = "Style Name (" & lcv.ToString & ") =" & .Styles.Item(lcv).Name
            Next lcv

        End With

    End Sub

    ''' <summary>
    ''' The new node is placed under ParentNode when it is given. Otherwise it goes under the first
    ''' node found by ParentKey, or at the root when ParentKey is empty. Tag always gets NodeKey.
    ''' </summary>
    Friend Function AddNodeToTreeView(LocalTreeView As TreeView, ParentKey As String, NodeKey As String, NodeText As String, Optional NodeImageIndex As Integer = -1, Optional ParentNode As TreeNode = Nothing) As TreeNode

        Try
            Dim NewNode As TreeNode
            If ParentNode Is Nothing Then
                If ParentKey.Length > 0 Then
                    ' Nodes.Find with True searches every level of the tree. If several nodes
                    ' share the key, only the first match becomes the parent.
                    Dim LocalTreeNodes As TreeNode() = LocalTreeView.Nodes.Find(ParentKey, True)
                    If LocalTreeNodes.Length > 0 Then
                        If LocalTreeNodes(0) IsNot Nothing Then
                            ' A NodeImageIndex of -1 means no image is set. Otherwise the same
                            ' index is used for both the normal and the selected image, so the
                            ' icon doesn't change on selection.
                            If NodeImageIndex > -1 Then
                                NewNode = LocalTreeNodes(0).Nodes.Add(NodeKey, NodeText, NodeImageIndex)
                                NewNode.Tag = NodeKey
                                NewNode.ImageIndex = NodeImageIndex
                                NewNode.SelectedImageIndex = NodeImageIndex
                            Else
                                NewNode = LocalTreeNodes(0).Nodes.Add(NodeKey, NodeText)
                                NewNode.Tag = NodeKey
                            End If
                        End If
                    End If
                Else
                    ' Root-level nodes take the same tag and image handling as child nodes.
                    NewNode = LocalTreeView.Nodes.Add(NodeKey, NodeText)
                    If NewNode IsNot Nothing Then
                        If NodeImageIndex > -1 Then
                            NewNode.Tag = NodeKey
                            NewNode.ImageIndex = NodeImageIndex
                            NewNode.SelectedImageIndex = NodeImageIndex
                        Else
                            NewNode.Tag = NodeKey
                        End If
                    End If
                End If
            Else
                If NodeImageIndex > -1 Then
                    NewNode = ParentNode.Nodes.Add(NodeKey, NodeText, NodeImageIndex)
                    NewNode.Tag = NodeKey
                    NewNode.ImageIndex = NodeImageIndex
                    NewNode.SelectedImageIndex = NodeImageIndex
                Else
                    NewNode = ParentNode.Nodes.Add(NodeKey, NodeText)
                    NewNode.Tag = NodeKey
                End If
            End If
            ' NewNode is still Nothing when ParentKey matches no node, so the caller gets Nothing.
            ' An exception, such as ParentKey being Nothing, also makes the function return
            ' Nothing.
            Return NewNode
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Only the height is changed. The width read before it is put back unchanged, and the first
    ''' height read is overwritten.
    ''' </summary>
    Friend Sub SetFormHeight(ByRef LocalForm As Form, ByRef BottomMostControl As Control, Optional ExtraBottomSpace As Integer = 10)
        Dim loc_length As Integer
        Dim loc_width As Integer

        loc_length = LocalForm.ClientSize.Height
        loc_width = LocalForm.ClientSize.Width

        ' The client height is made to reach the control's bottom edge plus the margin. For
        ' example, Top 200, Height 30 and the default 10 give 240. Top is relative to the
        ' control's parent, so this matches the form only for a control placed directly on it.
        loc_length = BottomMostControl.Top + BottomMostControl.Height + ExtraBottomSpace
        LocalForm.ClientSize = New Size(loc_width, loc_length)
    End Sub

    Friend Sub AddOrRemoveControlBox(sourceform As Form, AddToForm As Boolean)
        Dim loc_length As Integer
        Dim loc_width As Integer

        ' The client size is read before ControlBox is toggled and applied again afterwards, so
        ' the client area keeps its dimensions.
        loc_length = sourceform.ClientSize.Height
        loc_width = sourceform.ClientSize.Width

        sourceform.ControlBox = AddToForm
        sourceform.ClientSize = New Size(loc_width, loc_length)
    End Sub

    ''' <summary>
    ''' Walks up the Parent chain and returns the name of the first Form found above the control. It
    ''' returns "None" when no form is found, and for a top-level form passed in itself, since only
    ''' the parent is checked.
    ''' </summary>
    Friend Function GetGridParentFormName(ByRef LocalObject As Control) As String
        Dim ParentFormName As String

        Try


            If LocalObject.Parent Is Nothing Then
                ParentFormName = "None"
            ElseIf TypeOf LocalObject.Parent Is Form Then
                ParentFormName = LocalObject.Parent.Name
            Else
                ' Each recursive call moves up one container, such as a panel or tab page, until a
                ' Form or a missing parent ends the walk.
                ParentFormName = GetGridParentFormName(LocalObject.Parent)
            End If

            Return ParentFormName
        Catch ex As Exception
            ' Any exception during the walk gives the same answer as having no form.
            Return "None"
        End Try

    End Function

    ''' <summary>
    ''' Same upward walk as GetGridParentFormName, but it returns the Form object itself, or
    ''' Nothing.
    ''' </summary>
    Friend Function GetParentForm(ByRef LocalObject As Control) As Form
        Dim ParentForm As Form

        Try

            'Loop to find object's parent form - needed for controls - text box
            If LocalObject.Parent Is Nothing Then
                ParentForm = Nothing
            ElseIf TypeOf LocalObject.Parent Is Form Then
                ParentForm = CType(LocalObject.Parent, Form)
            Else
                ParentForm = GetParentForm(LocalObject.Parent)
            End If

            Return ParentForm
        Catch ex As Exception
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Row 0 is skipped as the header. The result is True as soon as a CheckCol cell converts to a
    ''' number greater than the value from COMMON.GetSpecialOutputFlags(0, True).
    ''' </summary>
    Friend Function DoesGridColumnHaveSomeData(ByVal LocalGrid As C1FlexGridClassic, ByVal CheckCol As Long, Optional ByVal MatchCol As Long = -1) As Boolean

        DoesGridColumnHaveSomeData = False

        For loc_lcv As Long = 1 To LocalGrid.Rows - 1
            If MatchCol = -1 Then
                ' Empty cells are passed over. Non-numeric text makes CDbl throw, and with no Try
                ' here the exception reaches the caller.
                If Not String.IsNullOrEmpty(LocalGrid.TextMatrix(CInt(loc_lcv), CInt(CheckCol))) Then
                    If CDbl(LocalGrid.TextMatrix(CInt(loc_lcv), CInt(CheckCol))) > COMMON.GetSpecialOutputFlags(0, True) Then
                        DoesGridColumnHaveSomeData = True
                        Exit For
                    End If
                End If
            Else
                ' With MatchCol given, a row counts only when both its MatchCol cell and its
                ' CheckCol cell hold text. The column indices are Long, so CInt narrows them for
                ' TextMatrix.
                If Not String.IsNullOrEmpty(LocalGrid.TextMatrix(CInt(loc_lcv), CInt(MatchCol))) AndAlso Not String.IsNullOrEmpty(LocalGrid.TextMatrix(CInt(loc_lcv), CInt(CheckCol))) Then
                    If CDbl(LocalGrid.TextMatrix(CInt(loc_lcv), CInt(CheckCol))) > COMMON.GetSpecialOutputFlags(0, True) Then
                        DoesGridColumnHaveSomeData = True
                        Exit For
                    End If
                End If
            End If
        Next

    End Function

    ''' <summary>
    ''' The topmost control, the one with no parent, is not added, so the result is relative to its
    ''' client area. For example, a box at (10,5) on a panel at (20,30) on a form gives (30,35).
    ''' </summary>
    Friend Function LocationOnClient(ByVal c As Control) As Point
        Dim resultPoint As New Point(0, 0) ' This only has to be initialized once
        While c.Parent IsNot Nothing ' While c really is a child of a parent
            resultPoint.Offset(c.Location) ' Add the child.location
            c = c.Parent ' the new child now becomes the parent and the loop continues
        End While
        Return resultPoint ' and the child.location aggregates to get the total
    End Function

    ''' <summary>
    ''' Its signature fits a control's HelpRequested event. The event details are ignored and
    ''' MsgHelpID is always passed to Dialog.Get_Help.
    ''' </summary>
    Private Sub HelpRequest(o As Object, e As HelpEventArgs)
        Dialog.Get_Help(MsgHelpID)
    End Sub

    Friend Sub CopyListToList(ByRef FromList As Generic.List(Of Integer), ByRef ToList As Generic.List(Of Integer))
        Dim loc_item As Integer

        ' ToList is cleared first, so it ends up holding exactly FromList's items in the same
        ' order. Passing the same list as both arguments leaves it empty.
        ToList.Clear()

        For Each loc_item In FromList
            ToList.Add(loc_item)
        Next

    End Sub

    ''' <summary>
    ''' Moves the control by Distance pixels in its parent's coordinates, where Y grows downward, so
    ''' Up lowers Top and Down raises it. Any value other than the four cases leaves the control
    ''' where it is.
    ''' </summary>
    Friend Sub BumpControl(Control As Control, Direction As ArrowDirection, Distance As Integer)

        Select Case Direction
            Case ArrowDirection.Right
                Control.Left += Distance
            Case ArrowDirection.Up
                Control.Top -= Distance
            Case ArrowDirection.Left
                Control.Left -= Distance
            Case ArrowDirection.Down
                Control.Top += Distance
        End Select
    End Sub

End Module
