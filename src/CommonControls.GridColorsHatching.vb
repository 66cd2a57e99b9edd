' Walks WinForms control trees and sets per-cell formatting on grids. SetFonts, SetFormStyles and
' InitListControls each recurse through Controls collections: they rescale fonts for screen DPI,
' apply fixed grid settings and form chrome, and run BindStart then BindEnd on list controls. The
' grid helpers come in pairs, where a range overload loops over an inclusive rectangle of cells
' and calls a single-cell overload. On RENVEVIAGrid each single-cell method reads the cell's
' RENVEVIACellDataStruct from flexcpData, or starts a new one if the cell holds none, then changes
' fields and stores the record back. Other C1FlexGridClassic grids use the built-in back color,
' fore color or alignment cell properties, and hatching and inversion leave them untouched.
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic

Partial Friend Module CommonControls

#Region "Set Fonts"

    ''' <summary>
    ''' Recurses into a control's children before changing the control itself. Only the listed types
    ''' are rescaled to a 96-DPI basis: with CurrentDPI 120, a 9-point font becomes 9 * 96 / 120 =
    ''' 7.2 points, and at 96 DPI it stays the same.
    ''' </summary>
    Friend Sub SetFonts(ctrls As Control.ControlCollection)

        Dim ctrl As Control

        For Each ctrl In ctrls

            If ctrl.Controls.Count > 0 Then SetFonts(ctrl.Controls)

            Select Case True

                Case TypeOf ctrl Is Label, TypeOf ctrl Is Button, TypeOf ctrl Is TextBox, TypeOf ctrl Is AFTListBox, TypeOf ctrl Is AFTCheckedListBox, TypeOf ctrl Is AFTComboBox, TypeOf ctrl Is ListBox, TypeOf ctrl Is CheckedListBox, TypeOf ctrl Is ComboBox, TypeOf ctrl Is RadioButton, TypeOf ctrl Is CheckBox, TypeOf ctrl Is AFTTableLayout, TypeOf ctrl Is GroupBox, TypeOf ctrl Is GraphDatMultiGraph, TypeOf ctrl Is ToolStrip, TypeOf ctrl Is DevExpress.XtraTreeList.TreeList, TypeOf ctrl Is TableLayoutPanel, TypeOf ctrl Is RENVEVIAGrid, TypeOf ctrl Is C1FlexGridClassic
                    ' This line and the floor below both build a new font from family and size
                    ' only, so a style such as bold becomes regular.
                    ctrl.Font = New Font(ctrl.Font.FontFamily, ctrl.Font.SizeInPoints * 96.0F / CurrentDPI)
            End Select

            ' The 6.5-point floor applies to every control, listed or not. At CurrentDPI 144 a
            ' 9-point label scales to 9 * 96 / 144 = 6 points and is then raised to 6.5.
            If ctrl.Font.SizeInPoints < 6.5 Then ctrl.Font = New Font(ctrl.Font.FontFamily.Name, 6.5F)

        Next

    End Sub

#End Region            '---Set Fonts

#Region "Set Form Styles"

    ''' <summary>
    ''' Applies fixed grid settings or form chrome to SourceControl, then recurses into every child
    ''' whatever the control's type. TabLevel is passed down unchanged and nothing here reads it. An
    ''' XtraTabControl gets no settings of its own, but its children are still visited.
    ''' </summary>
    Friend Sub SetFormStyles(ByVal SourceControl As Object, ByVal TabLevel As Integer)

        Dim tCtrl As Control

        ' An exception while styling a control is caught in that control's own call. Its children
        ' are then skipped, but the parent's loop goes on with the next sibling.
        Try
            If TypeOf SourceControl Is DevExpress.XtraTab.XtraTabControl Then
            Else
                If TypeOf SourceControl Is C1FlexGridClassic Then
                    ' Grids get no sorting, editing or column dragging, and Tab moves between
                    ' cells. Visual style and font come from the shared FORMMenus and FORMMDI
                    ' forms, so those must exist before this runs.
                    DirectCast(SourceControl, C1FlexGridClassic).VisualStyle = FORMMenus.GridStyle
                    DirectCast(SourceControl, C1FlexGridClassic).AllowSorting = AllowSortingEnum.None
                    DirectCast(SourceControl, C1FlexGridClassic).EditOptions = EditFlags.None
                    DirectCast(SourceControl, C1FlexGridClassic).TabBehavior = C1.Win.C1FlexGrid.Classic.TabBehaviorSettings.flexTabCells
                    DirectCast(SourceControl, C1FlexGridClassic).AllowDragging = AllowDraggingEnum.None
                    DirectCast(SourceControl, C1FlexGridClassic).Font = FORMMDI.Font
                ElseIf TypeOf SourceControl Is RENVEVIAGrid Then
                    DirectCast(SourceControl, RENVEVIAGrid).VisualStyle = FORMMenus.GridStyle
                    DirectCast(SourceControl, RENVEVIAGrid).AllowSorting = AllowSortingEnum.None
                    DirectCast(SourceControl, RENVEVIAGrid).EditOptions = EditFlags.None
                    DirectCast(SourceControl, RENVEVIAGrid).TabBehavior = C1.Win.C1FlexGrid.Classic.TabBehaviorSettings.flexTabCells
                    DirectCast(SourceControl, RENVEVIAGrid).AllowDragging = AllowDraggingEnum.None
                    DirectCast(SourceControl, C1FlexGridClassic).Font = FORMMDI.Font
                ElseIf TypeOf SourceControl Is Form Then
                    ' Forms pass False. What that means for the control box is decided inside
                    ' AddOrRemoveControlBox.
                    AddOrRemoveControlBox(DirectCast(SourceControl, Form), False)
                End If
            End If

            ' SourceControl is typed Object, so Controls is looked up late-bound. A value without
            ' that member throws, and the Catch discards the exception.
            For Each tCtrl In SourceControl.Controls
                SetFormStyles(tCtrl, TabLevel)
            Next

        Catch e As Exception
        End Try

    End Sub
#End Region             '---Set Form Styles

    ''' <summary>
    ''' Initializes list controls after the form is opened
    ''' </summary>
    ''' <param name="c"></param>
    ''' <remarks></remarks>
    Public Sub InitListControls(ByVal c As Control)

        Dim ctl As Control

        ' Visits the children of c, not c itself. An AFTListControl is bound and its own children
        ' are not searched; any other control with children is searched recursively.
        For Each ctl In c.Controls
            If TypeOf ctl Is AFTListControl Then
                ' BindStart is followed at once by BindEnd, so each list control found gets one
                ' start and end pair, in this order.
                DirectCast(ctl, AFTListControl).BindStart()
                DirectCast(ctl, AFTListControl).BindEnd()
            Else
                If ctl.Controls.Count > 0 Then InitListControls(ctl)
            End If
        Next

    End Sub

#Region "Color Grid Text gGridColors"

    ''' <summary>
    ''' Bounds are inclusive and are walked row by row. Rows 1 to 2 with columns 3 to 4 color cells
    ''' (1,3), (1,4), (2,3) and (2,4). If row1 &gt; row2 or col1 &gt; col2, nothing changes. Each
    ''' cell goes through the single-cell overload, which catches its own errors, so one failing
    ''' cell does not stop the others.
    ''' </summary>
    Friend Sub SetGridTextColor(ByRef SourceGrid As C1FlexGridClassic, ByRef cellcolor As Color, ByVal row1 As Integer, ByVal col1 As Integer,
                                ByVal row2 As Integer, ByVal col2 As Integer)
        '---text color
        Dim r, c As Integer

        For r = row1 To row2
            For c = col1 To col2
                SetGridTextColor(SourceGrid, cellcolor, r, c)
            Next
        Next

    End Sub

    ''' <summary>
    ''' On RENVEVIAGrid the color goes into the cell's record, and TextColorSet is raised;
    ''' ClearGridTextColor lowers it again. Plain grids store the color directly as the cell's fore
    ''' color. The ByRef grid and color parameters are never assigned here, so the caller's
    ''' variables keep their values.
    ''' </summary>
    Friend Sub SetGridTextColor(ByRef SourceGrid As C1FlexGridClassic, ByRef cellcolor As Color, ByVal row As Integer, ByVal col As Integer)
        '---text color
        Try

            If TypeOf SourceGrid Is RENVEVIAGrid Then

                With SourceGrid
                    Dim og As Object = .Cell(CellPropertySettings.flexcpData, row, col)
                    ' A cell with no data starts from a new record. Data of another type makes
                    ' CType throw; the Catch discards it and the cell stays as it was. Storing the
                    ' record back at the end is what puts the change into the cell.
                    Dim cellData As RENVEVIAGrid.RENVEVIACellDataStruct = If(og Is Nothing, New RENVEVIAGrid.RENVEVIACellDataStruct(), CType(og, RENVEVIAGrid.RENVEVIACellDataStruct))
                    cellData.TextColor = cellcolor
                    cellData.TextColorSet = True
                    .Cell(CellPropertySettings.flexcpData, row, col) = cellData
                End With

            Else

                SourceGrid.Cell(CellPropertySettings.flexcpForeColor, row, col) = cellcolor

            End If

        Catch
        End Try

    End Sub

    ''' <summary>
    ''' Reads back what SetGridTextColor stored. An unset plain cell gives Color.Empty, and a
    ''' RENVEVIAGrid cell without data gives the TextColor of a new record. If the cast or Cell
    ''' throws, the function ends without a Return and yields the default Color.
    ''' </summary>
    Friend Function GetGridTextColor(ByRef SourceGrid As C1FlexGridClassic, ByVal row As Integer, ByVal col As Integer) As Color
        '---text color
        Try
            If TypeOf SourceGrid Is RENVEVIAGrid Then
                With SourceGrid
                    Dim og As Object = .Cell(CellPropertySettings.flexcpData, row, col)
                    Dim cellData As RENVEVIAGrid.RENVEVIACellDataStruct = If(og Is Nothing, New RENVEVIAGrid.RENVEVIACellDataStruct(), CType(og, RENVEVIAGrid.RENVEVIACellDataStruct))
                    Return cellData.TextColor
                End With
            Else
                Dim og As Object = SourceGrid.Cell(CellPropertySettings.flexcpForeColor, row, col)
                Return If(og Is Nothing, New Color(), CType(og, Color))
            End If

        Catch
        End Try

    End Function

    ''' <summary>
    ''' Inclusive rectangle, one single-cell clear per cell. Reversed bounds change nothing.
    ''' </summary>
    Friend Sub ClearGridTextColor(ByRef SourceGrid As C1FlexGridClassic, ByVal row1 As Integer, ByVal col1 As Integer, ByVal row2 As Integer, ByVal col2 As Integer)
        '---text color
        Dim r, c As Integer

        For r = row1 To row2
            For c = col1 To col2
                ClearGridTextColor(SourceGrid, r, c)
            Next
        Next

    End Sub

    ''' <summary>
    ''' Resets the text color to black on both kinds of grid. On RENVEVIAGrid it also lowers
    ''' TextColorSet and leaves the record's other fields, such as hatching and back color, as they
    ''' were.
    ''' </summary>
    Friend Sub ClearGridTextColor(ByRef SourceGrid As C1FlexGridClassic, ByVal row As Integer, ByVal col As Integer)
        '---text color
        Try

            If TypeOf SourceGrid Is RENVEVIAGrid Then
                With SourceGrid
                    Dim og As Object = .Cell(CellPropertySettings.flexcpData, row, col)
                    Dim cellData As RENVEVIAGrid.RENVEVIACellDataStruct = If(og Is Nothing, New RENVEVIAGrid.RENVEVIACellDataStruct(), CType(og, RENVEVIAGrid.RENVEVIACellDataStruct))
                    cellData.TextColor = Color.Black
                    cellData.TextColorSet = False
                    .Cell(CellPropertySettings.flexcpData, row, col) = cellData
                End With
            Else
                SourceGrid.Cell(CellPropertySettings.flexcpForeColor, row, col) = Color.Black
            End If

        Catch
        End Try

    End Sub

    ''' <summary>
    ''' Inclusive rectangle, one single-cell call per cell. On grids that are not RENVEVIAGrid the
    ''' whole loop changes nothing.
    ''' </summary>
    Friend Sub SetGridHatchStyle(ByRef SourceGrid As C1FlexGridClassic, ByRef localstyle As Drawing2D.HatchStyle,
                                 ByVal row1 As Integer, ByVal col1 As Integer, ByVal row2 As Integer, ByVal col2 As Integer)
        '---Hatch style
        Dim r, c As Integer

        For r = row1 To row2
            For c = col1 To col2
                SetGridHatchStyle(SourceGrid, localstyle, r, c)
            Next
        Next

    End Sub

    ''' <summary>
    ''' Only RENVEVIAGrid cells carry hatching, so on any other grid this does nothing. Setting a
    ''' style raises UseHatchStyle, and so does SetGridHatchForeColor, so either call on its own
    ''' turns hatching on for the cell.
    ''' </summary>
    Friend Sub SetGridHatchStyle(ByRef SourceGrid As C1FlexGridClassic, ByRef localstyle As Drawing2D.HatchStyle, ByVal row As Integer, ByVal col As Integer)
        '---Hatch style
        Try
            If TypeOf SourceGrid Is RENVEVIAGrid Then
                With SourceGrid
                    Dim og As Object = .Cell(CellPropertySettings.flexcpData, row, col)
                    Dim cellData As RENVEVIAGrid.RENVEVIACellDataStruct = If(og Is Nothing, New RENVEVIAGrid.RENVEVIACellDataStruct(), CType(og, RENVEVIAGrid.RENVEVIACellDataStruct))
                    cellData.HatchStyle = localstyle
                    cellData.UseHatchStyle = True
                    .Cell(CellPropertySettings.flexcpData, row, col) = cellData
                End With
            End If

        Catch
        End Try

    End Sub

    ''' <summary>
    ''' For other grids, or when reading fails, the function ends without a Return. It then gives
    ''' the zero value of the HatchStyle enum, not the ForwardDiagonal that ClearGridHatching
    ''' stores.
    ''' </summary>
    Friend Function GetGridHatchStyle(ByRef SourceGrid As C1FlexGridClassic, ByVal row As Integer, ByVal col As Integer) As Drawing2D.HatchStyle
        '---Hatch style
        Try
            If TypeOf SourceGrid Is RENVEVIAGrid Then
                With SourceGrid
                    Dim og As Object = .Cell(CellPropertySettings.flexcpData, row, col)
                    Dim cellData As RENVEVIAGrid.RENVEVIACellDataStruct = If(og Is Nothing, New RENVEVIAGrid.RENVEVIACellDataStruct(), CType(og, RENVEVIAGrid.RENVEVIACellDataStruct))
                    Return cellData.HatchStyle
                End With
            End If

        Catch
        End Try

    End Function

    ''' <summary>
    ''' Inclusive rectangle, one single-cell call per cell.
    ''' </summary>
    Friend Sub SetGridHatchForeColor(ByRef SourceGrid As C1FlexGridClassic, ByRef cellcolor As Color, ByVal row1 As Integer,
                                     ByVal col1 As Integer, ByVal row2 As Integer, ByVal col2 As Integer)
        '---Hatch foreground color
        Dim r, c As Integer

        For r = row1 To row2
            For c = col1 To col2
                SetGridHatchForeColor(SourceGrid, cellcolor, r, c)
            Next
        Next

    End Sub

    ''' <summary>
    ''' Changes only the hatch fore color, but also raises UseHatchStyle. A cell with no record
    ''' therefore gets hatching in a new record's HatchStyle.
    ''' </summary>
    Friend Sub SetGridHatchForeColor(ByRef SourceGrid As C1FlexGridClassic, ByRef cellcolor As Color, ByVal row As Integer, ByVal col As Integer)
        '---Hatch foreground color
        Try

            If TypeOf SourceGrid Is RENVEVIAGrid Then
                With SourceGrid
                    Dim og As Object = .Cell(CellPropertySettings.flexcpData, row, col)
                    Dim cellData As RENVEVIAGrid.RENVEVIACellDataStruct = If(og Is Nothing, New RENVEVIAGrid.RENVEVIACellDataStruct(), CType(og, RENVEVIAGrid.RENVEVIACellDataStruct))
                    cellData.HatchForeColor = cellcolor
                    cellData.UseHatchStyle = True
                    .Cell(CellPropertySettings.flexcpData, row, col) = cellData
                End With
            End If

        Catch
        End Try

    End Sub

    ''' <summary>
    ''' Returns the record's HatchForeColor on RENVEVIAGrid. Other grids, or a failed read, end
    ''' without a Return and give the default Color.
    ''' </summary>
    Friend Function GetGridHatchForeColor(ByRef SourceGrid As C1FlexGridClassic, ByVal row As Integer, ByVal col As Integer) As Color
        '---Hatch foreground color
        Try
            If TypeOf SourceGrid Is RENVEVIAGrid Then
                With SourceGrid
                    Dim og As Object = .Cell(CellPropertySettings.flexcpData, row, col)
                    Dim cellData As RENVEVIAGrid.RENVEVIACellDataStruct = If(og Is Nothing, New RENVEVIAGrid.RENVEVIACellDataStruct(), CType(og, RENVEVIAGrid.RENVEVIACellDataStruct))
                    Return cellData.HatchForeColor
                End With
            End If

        Catch
        End Try

    End Function

    ''' <summary>
    ''' Inclusive rectangle, one single-cell clear per cell.
    ''' </summary>
    Friend Sub ClearGridHatching(ByRef SourceGrid As C1FlexGridClassic, ByVal row1 As Integer, ByVal col1 As Integer, ByVal row2 As Integer, ByVal col2 As Integer)
        '---Hatching
        Dim r, c As Integer

        For r = row1 To row2
            For c = col1 To col2
                ClearGridHatching(SourceGrid, r, c)
            Next
        Next

    End Sub

    ''' <summary>
    ''' Resets the record to ForwardDiagonal with a black fore color and lowers UseHatchStyle. After
    ''' a clear, a SetGridHatchForeColor call with no style call turns hatching back on using
    ''' ForwardDiagonal.
    ''' </summary>
    Friend Sub ClearGridHatching(ByRef SourceGrid As C1FlexGridClassic, ByVal row As Integer, ByVal col As Integer)
        '---Hatching
        Try

            If TypeOf SourceGrid Is RENVEVIAGrid Then
                With SourceGrid
                    Dim og As Object = .Cell(CellPropertySettings.flexcpData, row, col)
                    Dim cellData As RENVEVIAGrid.RENVEVIACellDataStruct = If(og Is Nothing, New RENVEVIAGrid.RENVEVIACellDataStruct(), CType(og, RENVEVIAGrid.RENVEVIACellDataStruct))

                    cellData.HatchStyle = Drawing2D.HatchStyle.ForwardDiagonal
                    cellData.HatchForeColor = Color.Black
                    cellData.UseHatchStyle = False

                    .Cell(CellPropertySettings.flexcpData, row, col) = cellData
                End With
            End If

        Catch
        End Try

    End Sub

    ''' <summary>
    ''' Inclusive rectangle, one single-cell call per cell.
    ''' </summary>
    Friend Sub SetGridCellColor(ByRef SourceGrid As C1FlexGridClassic, ByRef cellcolor As Color, ByVal row1 As Integer, ByVal col1 As Integer,
                                ByVal row2 As Integer, ByVal col2 As Integer)
        '---Cell color
        Dim r, c As Integer

        For r = row1 To row2
            For c = col1 To col2
                SetGridCellColor(SourceGrid, cellcolor, r, c)
            Next
        Next

    End Sub

    ''' <summary>
    ''' On RENVEVIAGrid only the record's BackColor changes; FixedBackColor and InvertColor are
    ''' separate fields. Plain grids use flexcpBackColor, the same property that
    ''' SetGridFixedBackColor writes for them.
    ''' </summary>
    Friend Sub SetGridCellColor(ByRef SourceGrid As C1FlexGridClassic, ByRef cellcolor As Color, ByVal row As Integer, ByVal col As Integer)
        '---Cell color value
        Try

            If TypeOf SourceGrid Is RENVEVIAGrid Then
                With SourceGrid
                    Dim og As Object = .Cell(CellPropertySettings.flexcpData, row, col)
                    Dim cellData As RENVEVIAGrid.RENVEVIACellDataStruct = If(og Is Nothing, New RENVEVIAGrid.RENVEVIACellDataStruct(), CType(og, RENVEVIAGrid.RENVEVIACellDataStruct))
                    cellData.BackColor = cellcolor
                    .Cell(CellPropertySettings.flexcpData, row, col) = cellData
                End With
            Else
                SourceGrid.Cell(CellPropertySettings.flexcpBackColor, row, col) = cellcolor
            End If
        Catch
        End Try

    End Sub

    ''' <summary>
    ''' Reads the record's BackColor on RENVEVIAGrid, or flexcpBackColor otherwise, where an unset
    ''' cell gives Color.Empty. A failed read gives the default Color.
    ''' </summary>
    Friend Function GetGridCellColor(ByRef SourceGrid As C1FlexGridClassic, ByVal row As Integer, ByVal col As Integer) As Color
        '---Cell color value
        Try
            If TypeOf SourceGrid Is RENVEVIAGrid Then
                With SourceGrid
                    Dim og As Object = .Cell(CellPropertySettings.flexcpData, row, col)
                    Dim cellData As RENVEVIAGrid.RENVEVIACellDataStruct = If(og Is Nothing, New RENVEVIAGrid.RENVEVIACellDataStruct(), CType(og, RENVEVIAGrid.RENVEVIACellDataStruct))
                    Return cellData.BackColor
                End With
            Else
                Dim og As Object = SourceGrid.Cell(CellPropertySettings.flexcpBackColor, row, col)
                Return If(og Is Nothing, New Color(), CType(og, Color))
            End If
        Catch
        End Try

    End Function

    ''' <summary>
    ''' Inclusive rectangle, one single-cell call per cell.
    ''' </summary>
    Friend Sub SetGridFixedBackColor(ByRef SourceGrid As C1FlexGridClassic, ByRef cellcolor As Color, ByVal row1 As Integer, ByVal col1 As Integer, ByVal row2 As Integer, ByVal col2 As Integer)
        '---Cell color
        Dim r, c As Integer

        For r = row1 To row2
            For c = col1 To col2
                SetGridFixedBackColor(SourceGrid, cellcolor, r, c)
            Next
        Next

    End Sub

    ''' <summary>
    ''' On RENVEVIAGrid, FixedBackColor is kept apart from BackColor. On a plain grid this method
    ''' and SetGridCellColor both write flexcpBackColor, so whichever runs last sets the color.
    ''' </summary>
    Friend Sub SetGridFixedBackColor(ByRef SourceGrid As C1FlexGridClassic, ByRef cellcolor As Color, ByVal row As Integer, ByVal col As Integer)
        '---Cell color value
        Try
            If TypeOf SourceGrid Is RENVEVIAGrid Then
                With SourceGrid
                    Dim og As Object = .Cell(CellPropertySettings.flexcpData, row, col)
                    Dim cellData As RENVEVIAGrid.RENVEVIACellDataStruct = If(og Is Nothing, New RENVEVIAGrid.RENVEVIACellDataStruct(), CType(og, RENVEVIAGrid.RENVEVIACellDataStruct))
                    cellData.FixedBackColor = cellcolor
                    .Cell(CellPropertySettings.flexcpData, row, col) = cellData
                End With
            Else
                SourceGrid.Cell(CellPropertySettings.flexcpBackColor, row, col) = cellcolor
            End If
        Catch
        End Try

    End Sub

    ''' <summary>
    ''' On plain grids this reads the same flexcpBackColor as GetGridCellColor, so both return the
    ''' same value.
    ''' </summary>
    Friend Function GetGridFixedBackColor(ByRef SourceGrid As C1FlexGridClassic, ByVal row As Integer, ByVal col As Integer) As Color
        '---Cell color value
        Try
            If TypeOf SourceGrid Is RENVEVIAGrid Then
                With SourceGrid
                    Dim og As Object = .Cell(CellPropertySettings.flexcpData, row, col)
                    Dim cellData As RENVEVIAGrid.RENVEVIACellDataStruct = If(og Is Nothing, New RENVEVIAGrid.RENVEVIACellDataStruct(), CType(og, RENVEVIAGrid.RENVEVIACellDataStruct))
                    Return cellData.FixedBackColor
                End With
            Else
                Dim og As Object = SourceGrid.Cell(CellPropertySettings.flexcpBackColor, row, col)
                Return If(og Is Nothing, New Color(), CType(og, Color))
            End If
        Catch
        End Try

    End Function

    ''' <summary>
    ''' Sets only the record's InvertColor flag; plain grids are unchanged. The range overload below
    ''' calls this method for each cell.
    ''' </summary>
    Friend Sub SetGridCellColorInvert(ByRef SourceGrid As C1FlexGridClassic, ByRef LocalInvert As Boolean,
                                      ByVal row As Integer, ByVal col As Integer)
        '---Cell color invert
        Try

            If TypeOf SourceGrid Is RENVEVIAGrid Then
                With SourceGrid
                    Dim og As Object = .Cell(CellPropertySettings.flexcpData, row, col)
                    Dim cellData As RENVEVIAGrid.RENVEVIACellDataStruct = If(og Is Nothing, New RENVEVIAGrid.RENVEVIACellDataStruct(), CType(og, RENVEVIAGrid.RENVEVIACellDataStruct))
                    cellData.InvertColor = LocalInvert
                    .Cell(CellPropertySettings.flexcpData, row, col) = cellData
                End With
            End If
        Catch

        End Try

    End Sub

    ''' <summary>
    ''' Inclusive rectangle, one single-cell call per cell. Reversed bounds change nothing.
    ''' </summary>
    Friend Sub SetGridCellColorInvert(ByRef SourceGrid As C1FlexGridClassic, ByRef LocalInvert As Boolean, ByVal row1 As Integer,
                                      ByVal col1 As Integer, ByVal row2 As Integer, ByVal col2 As Integer)
        '---Cell color invert
        Dim r, c As Integer

        For r = row1 To row2
            For c = col1 To col2
                SetGridCellColorInvert(SourceGrid, LocalInvert, r, c)
            Next
        Next

    End Sub

    ''' <summary>
    ''' Does the same read, change and store on the record as the color setters, without a With
    ''' block. Any exception is caught and the cell keeps its old alignment.
    ''' </summary>
    Friend Sub SetGridCellAlignment(ByRef SourceGrid As C1FlexGridClassic,
                                    ByRef cellalignment As TextAlignEnum, ByVal row As Integer, ByVal col As Integer)
        '---Cell alignment
        Try
            If TypeOf SourceGrid Is RENVEVIAGrid Then
                ' An AFTGrid cell holding other data makes the cast throw and is left unchanged.
                Dim og As Object = SourceGrid.Cell(CellPropertySettings.flexcpData, row, col)
                Dim cellData As RENVEVIAGrid.RENVEVIACellDataStruct = If(og Is Nothing, New RENVEVIAGrid.RENVEVIACellDataStruct(), CType(og, RENVEVIAGrid.RENVEVIACellDataStruct))
                cellData.Alignment = cellalignment
                SourceGrid.Cell(CellPropertySettings.flexcpData, row, col) = cellData
            Else
                ' Plain grids take the cell's own alignment; the two enums share their values.
                SourceGrid.Cell(CellPropertySettings.flexcpAlignment, row, col) = cellalignment
            End If
        Catch e As Exception
        End Try

    End Sub

#End Region        '---Color grid Text

End Module
