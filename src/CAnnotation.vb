' Keeps the model for one diagram annotation: most visual settings (text, box border and fill,
' line, arrows, position) are read and written straight through to the RENVEVIADiagramAnnotation
' held in GoAnnotation, while anchoring, owner form, scenario membership and image settings live
' in fields here. The constructor links the two objects both ways and then applies defaults, so
' every proxy property depends on GoAnnotation being set first. When AnchorType is 1 or 2 and the
' tag resolves, stored positions are offsets from a junction or pipe, and the True* properties,
' ArrowX/ArrowY and CheckLocationProblems add that offset to get absolute coordinates. BuildData
' writes every setting as one comma-separated string and ParseData reads it back field by field in
' the same order; CopyMeFrom relies on that round trip. FillEditGrid lists groups of settings as
' checkable grid rows, and CopyDataFromGrid copies the checked groups from another annotation.
Option Strict Off
Option Explicit On


Imports C1.Win.C1FlexGrid.Classic

''' <summary>
''' Integer flags in this class follow the -1 for yes and 0 for no convention, and the plain If
''' tests on them treat any nonzero value as true.
''' </summary>
Friend Class CAnnotation

	'DESTINATION DIAGRAM OBJECT
    Friend GoAnnotation As RENVEVIADiagramAnnotation

    Private _VRObject As RENVEVIADiagramAnnotation
	''' <summary>
	''' Plain storage: the setter keeps the reference and the getter returns it, with no link to
	''' GoAnnotation.
	''' </summary>
	Friend Property VRObject() As RENVEVIADiagramAnnotation
		Get
			
			VRObject = _VRObject
			
		End Get
		Set 
			
			_VRObject = Value
			
		End Set
	End Property
	
	'LOCATION INFO
	Private mvarOwnerform As Integer = 1
	''' <summary>
	''' Only 1 and 2 are kept; any other value, such as 0 or 5, is stored as 1.
	''' IsAnnotationInScenario compares it with the form index it is asked about, and BuildData
	''' writes it as the first field after the format tag.
	''' </summary>
	Friend Property OwnerForm() As Integer
		Get
			
			OwnerForm = mvarOwnerform
			
		End Get
		Set 
			
			mvarOwnerform = Value
			If mvarOwnerform < 1 Or mvarOwnerform > 2 Then mvarOwnerform = 1
			
		End Set
	End Property
    ''' <summary>
    ''' FillEditGrid labels 0 as workspace, 1 as junction and 2 as pipe. It must be set before
    ''' AnchorObjTag, because that setter picks its lookup from this value.
    ''' </summary>
    Friend AnchorType As Integer
    Private _ZOrder As Integer = 0
    ''' <summary>
    ''' This and the image and alignment settings below are stored only in this class; BuildData
    ''' writes them and ParseData restores them, and nothing here passes them on to GoAnnotation.
    ''' </summary>
    Friend Property ZOrder() As Integer
        Get
            Return (_ZOrder)
        End Get
        Set(ByVal Value As Integer)
            _ZOrder = Value
        End Set
    End Property
    Private _ImageStretch As Boolean = True
    Friend Property ImageStretch() As Boolean
        Get
            Return (_ImageStretch)
        End Get
        Set(ByVal Value As Boolean)
            _ImageStretch = Value
        End Set
    End Property
    Private _ImageKeepAspect As Boolean = False
    Friend Property ImageKeepAspect() As Boolean
        Get
            Return (_ImageKeepAspect)
        End Get
        Set(ByVal Value As Boolean)
            _ImageKeepAspect = Value
        End Set
    End Property
    Private _ContentAlignment As ContentAlignment = System.Drawing.ContentAlignment.TopLeft
    Friend Property ContentAlignment() As ContentAlignment
        Get
            Return (_ContentAlignment)
        End Get
        Set(ByVal Value As ContentAlignment)
            _ContentAlignment = Value
        End Set
    End Property
    Private mAnchorObjTag As Integer
    ''' <summary>
    ''' The tag is kept even when the lookup fails, so the True* properties and
    ''' CheckLocationProblems then fall back to treating coordinates as absolute.
    ''' </summary>
    Friend Property AnchorObjTag() As Integer
        Get
            AnchorObjTag = mAnchorObjTag
        End Get
        Set(ByVal Value As Integer)
            Dim lThisIndex As Integer
            mAnchorObjTag = Value
            ' Zero or negative tags mean no anchor, so nothing is registered on a junction or
            ' pipe.
            If Value <= 0 Then GoTo NoAnchorObject
            ' The tag-to-index lookups return 0 or less when no object matches, and then the
            ' registration is skipped. With AnchorType 0, or any value other than 1 or 2, neither
            ' branch runs.
            Select Case AnchorType
                Case 2 'Pipe
                    lThisIndex = WORKMOD.PipeIndexFromTag(Value)
                    If lThisIndex <= 0 Then GoTo NoAnchorObject
                    ' Points the pipe's diagram object at this annotation's diagram object; the
                    ' link from this side is the stored tag.
                    PipeObj(lThisIndex).GoPipe.AFTAnchoredAnnotation = GoAnnotation
                Case 1 'Junction
                    lThisIndex = WORKMOD.JctIndexFromTag(Value)
                    If lThisIndex <= 0 Then GoTo NoAnchorObject
                    JctObj(lThisIndex).GoJunction.AFTAnchoredAnnotation = GoAnnotation
            End Select
NoAnchorObject:
        End Set
    End Property

    ''' <summary>
    ''' Stored on GoAnnotation, not in a field of this class.
    ''' </summary>
    Friend Property ImagePath() As String
        Get
            ImagePath = GoAnnotation.ImagePath
        End Get
        Set(ByVal value As String)
            GoAnnotation.ImagePath = value
        End Set
    End Property
    Friend ShowOnVR As Integer
    Friend ShowInAllScenarios As Integer
    Friend NumScenariosShown As Integer
    Private mvarScenarioName() As String

    Private mText As String = ""
    Private mFillColorTransparency As Byte

    ''' <summary>
    ''' Reads as the inverse of the box's Movable flag only, while the setter also switches box
    ''' resizing and the line's own movement and resizing.
    ''' </summary>
    Friend Property Locked() As Boolean

        Get

            Locked = Not (GoAnnotation.Movable)

        End Get

        Set(ByVal Value As Boolean)

            GoAnnotation.Movable = Not Value
            GoAnnotation.Line.Movable = Not Value

            GoAnnotation.Resizable = Not Value
            GoAnnotation.Line.Resizable = Not Value

            ' When the annotation is currently selected, its handles are added again so they match
            ' the new state; any exception here is discarded, and the flag changes above still
            ' stand.
            Try
                If FORMWorkspace.DiagramWS.Selection.Contains(GoAnnotation) Then GoAnnotation.AddSelectionHandles(FORMWorkspace.DiagramWS.Selection, GoAnnotation)
            Catch ex As Exception
            End Try

		End Set

    End Property

	''' <summary>
	''' Uses the -1/0 convention. CInt(True) is -1 and Not -1 is 0, so a visible annotation reads 0;
	''' CInt(False) is 0 and Not 0 is -1, so a hidden one reads -1.
	''' </summary>
	Friend Property Hidden() As Integer

        Get

            Hidden = Not CInt(GoAnnotation.Visible)

        End Get

        Set(ByVal Value As Integer)

            ' Only -1 hides; any other value, including 1, shows the box. When it is shown, the
            ' line follows mShowLine, so both Hidden and ShowLine must allow it before the line
            ' appears.
            If Value = -1 Then

                GoAnnotation.Visible = False
                GoAnnotation.Line.Visible = False

            Else

                GoAnnotation.Visible = True
                If mShowLine = -1 Then

                    GoAnnotation.Line.Visible = True

                Else

                    GoAnnotation.Line.Visible = False

                End If

            End If

		End Set
    End Property

#Region "Annotation-like proxies"

    ''' <summary>
    ''' X1 to Y2 present the box as two corners, but GoAnnotation stores left, top, width and
    ''' height. X2 and Y2 are therefore measured from the current left and top: with Left 10,
    ''' setting X2 to 50 gives a width of 40, and changing X1 afterwards moves X2 with it. Set X1
    ''' and Y1 first.
    ''' </summary>
    Friend Property X1() As Single
        Get
            Return GoAnnotation.Left
        End Get
        Set(ByVal value As Single)
            GoAnnotation.Left = value
        End Set
    End Property

    Friend Property X2() As Single
        Get
            Return GoAnnotation.Left + GoAnnotation.Width
        End Get
        Set(ByVal value As Single)
            GoAnnotation.Width = value - GoAnnotation.Left
        End Set
    End Property

    Friend Property Y1() As Single
        Get
            Return GoAnnotation.Top
        End Get
        Set(ByVal value As Single)
            GoAnnotation.Top = value
        End Set
    End Property

    Friend Property Y2() As Single
        Get
            Return GoAnnotation.Top + GoAnnotation.Height
        End Get
        Set(ByVal value As Single)
            GoAnnotation.Height = value - GoAnnotation.Top
        End Set
    End Property

    ''' <summary>
    ''' LineX1/LineY1 are point 0 and LineX2/LineY2 are point 1 of GoAnnotation.Line. Each setter
    ''' replaces one coordinate and copies the other from the current point.
    ''' </summary>
    Friend Property LineX1() As Single
        Get
            Return GoAnnotation.Line.GetPoint(0).X
        End Get
        Set(ByVal value As Single)
            GoAnnotation.Line.SetPoint(0, _
                New PointF(value, GoAnnotation.Line.GetPoint(0).Y))
        End Set
    End Property

    Friend Property LineY1() As Single
        Get
            Return GoAnnotation.Line.GetPoint(0).Y
        End Get
        Set(ByVal value As Single)
            GoAnnotation.Line.SetPoint(0, _
                New PointF(GoAnnotation.Line.GetPoint(0).X, value))
        End Set
    End Property

    Friend Property LineX2() As Single
        Get
            Return GoAnnotation.Line.GetPoint(1).X
        End Get
        Set(ByVal value As Single)
            GoAnnotation.Line.SetPoint(1, _
                New PointF(value, GoAnnotation.Line.GetPoint(1).Y))
        End Set
    End Property

    Friend Property LineY2() As Single
        Get
            Return GoAnnotation.Line.GetPoint(1).Y
        End Get
        Set(ByVal value As Single)
            GoAnnotation.Line.SetPoint(1, _
                New PointF(GoAnnotation.Line.GetPoint(1).X, value))
        End Set
    End Property

    Friend Property ShowText() As Boolean
        Get
            Return GoAnnotation.ShowText
        End Get
        Set(ByVal value As Boolean)
            GoAnnotation.ShowText = value
        End Set
    End Property

    Friend Property Text() As String
        Get
            Return GoAnnotation.Text
        End Get
        Set(ByVal value As String)
            GoAnnotation.Text = value
        End Set
    End Property

    Friend Property TextColor() As Color
        Get
            Return GoAnnotation.TextColor
        End Get
        Set(ByVal value As Color)
            GoAnnotation.TextColor = value
        End Set
    End Property

    Friend Property Font() As Font
        Get
            Return GoAnnotation.TextFont
        End Get
        Set(ByVal value As Font)
            GoAnnotation.TextFont = value
        End Set
    End Property

    ''' <summary>
    ''' Converts the border flag to the -1/0 convention. Only -1 turns the border on, so a value of
    ''' 1 hides it.
    ''' </summary>
    Friend Property ShowTextBox() As Integer
        Get
            If GoAnnotation.BorderShow Then
                Return -1
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Integer)
            GoAnnotation.BorderShow = (value = -1)
        End Set
    End Property

    Friend Property BorderStyle() As Drawing2D.DashStyle
        Get
            Return GoAnnotation.borderStyle
        End Get
        Set(ByVal value As Drawing2D.DashStyle)
            GoAnnotation.borderStyle = value
        End Set
    End Property

    Friend Property Shape() As Integer
        Get
            Return GoAnnotation.BorderShape
        End Get
        Set(ByVal value As Integer)
            GoAnnotation.BorderShape = value
        End Set
    End Property

    Friend Property BorderThickness() As Integer
        Get
            Return CInt(GoAnnotation.BorderWidth)
        End Get
        Set(ByVal value As Integer)
            GoAnnotation.BorderWidth = value
        End Set
    End Property

    Friend Property CornerRadius() As Integer
        Get
            Return GoAnnotation.BorderCornerRadius
        End Get
        Set(ByVal value As Integer)
            GoAnnotation.BorderCornerRadius = value
        End Set
    End Property

    Friend Property BorderColor() As Color
        Get
            Return GoAnnotation.borderColor
        End Get
        Set(ByVal value As Color)
            GoAnnotation.borderColor = value
        End Set
    End Property

    ''' <summary>
    ''' Alpha of the last colour given to FillColor; BuildData saves it separately because the OLE
    ''' colour it writes carries no alpha.
    ''' </summary>
    Friend ReadOnly Property FillColorTransparency() As Byte
        Get
            Return mFillColorTransparency
        End Get
    End Property

    Friend Property FillColor() As Color
        Get
            Return GoAnnotation.BackgroundColor
        End Get
        Set(ByVal value As Color)
            GoAnnotation.BackgroundColor = value
            ' The alpha byte is captured here because ColorTranslator.ToOle in BuildData drops it.
            mFillColorTransparency = value.A
        End Set
    End Property

    Private mShowLine As Integer
    ''' <summary>
    ''' -1 means show. The line becomes visible only when the annotation is not hidden as well,
    ''' which mirrors the check in the Hidden setter.
    ''' </summary>
    Friend Property ShowLine() As Integer
        Get
            Return mShowLine
        End Get
        Set(ByVal value As Integer)
            mShowLine = value
            GoAnnotation.Line.Visible = (mShowLine = -1 And Me.Hidden <> -1)
        End Set
    End Property

    Friend Selected As Boolean
    Friend LineClicked As Boolean

    Friend Property LineStyle() As Integer
        Get
            Return GoAnnotation.LineStyle
        End Get
        Set(ByVal value As Integer)
            GoAnnotation.LineStyle = value
        End Set
    End Property

    Friend Property LineThickness() As Integer
        Get
            Return GoAnnotation.LineThickness
        End Get
        Set(ByVal value As Integer)
            GoAnnotation.LineThickness = value
        End Set
    End Property

    Friend Property LineColor() As Color
        Get
            Return GoAnnotation.LineColor
        End Get
        Set(ByVal value As Color)
            GoAnnotation.LineColor = value
        End Set
    End Property

    Friend Property ShowStartArrow() As Integer
        Get
            Return GoAnnotation.ShowStartArrow
        End Get
        Set(ByVal value As Integer)
            GoAnnotation.ShowStartArrow = value
        End Set
    End Property

    Friend Property ShowEndArrow() As Integer
        Get
            Return GoAnnotation.ShowEndArrow
        End Get
        Set(ByVal value As Integer)
            GoAnnotation.ShowEndArrow = value
        End Set
    End Property

    Friend Property ArrowSize() As Integer
        Get
            Return GoAnnotation.ArrowSize
        End Get
        Set(ByVal value As Integer)
            GoAnnotation.ArrowSize = value
        End Set
    End Property

    Friend Property ArrowStyle() As Integer
        Get
            Return GoAnnotation.ArrowStyle
        End Get
        Set(ByVal value As Integer)
            GoAnnotation.ArrowStyle = value
        End Set
    End Property

    ''' <summary>
    ''' ArrowX and ArrowY add this to the line's direction angle, and subtract it, in radians, to
    ''' place the two barbs.
    ''' </summary>
    Friend Property ArrowAngle() As Single
        Get
            Return GoAnnotation.ArrowAngle
        End Get
        Set(ByVal value As Single)
            GoAnnotation.ArrowAngle = value
        End Set
    End Property

#End Region

	''' <summary>
	''' Codes for the rows FillEditGrid adds and CopyDataFromGrid matches against RowData. The
	''' values run from 0 to 14 in declaration order, and some codes cover several settings, such as
	''' BoxStyle for shape, dash style, thickness and corner radius.
	''' </summary>
	Private Enum annotlistItems
		annotlistTextShow = 0
		annotlistText
		annotlistTextFont
		annotlistTextColor
		annotlistBoxShow
		annotlistBoxStyle
		annotlistBoxBorderColor
		annotlistBoxFillColor
		annotlistLineShow
		annotlistLineStyle
		annotlistLineThickness
		annotlistLineColor
		annotlistLineArrows
		annotlistAnchor
		annotlistShowScenarios
	End Enum
	
	''' <summary>
	''' Copies from SourceAnnotation into this annotation only the setting groups whose grid row has
	''' column 1 checked; unchecked groups keep their current values. The result is set to False at
	''' the start and is not changed afterwards.
	''' </summary>
	Friend Function CopyDataFromGrid(ByRef SourceAnnotation As CAnnotation, ByRef DataGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic) As Boolean
		
		Dim iRow As Integer
		Dim iCol As Integer
		
		' With EXE_Mode on, a failing statement is skipped and the next one runs; otherwise the
		' error propagates to the caller.
		If EXE_Mode Then
			On Error Resume Next
		End If
		
		CopyDataFromGrid = False
		
		With SourceAnnotation
			
			' Each checked row is dispatched on its RowData code, not on its row number, so the
			' grid's layout does not decide which setting is copied.
			For iRow = 0 To DataGrid.Rows - 1
				If DataGrid.Cell(CellPropertySettings.flexcpChecked, iRow, 1) = CellCheckedSettings.flexChecked Then
					
                    Select Case DataGrid.RowData(iRow)
                        Case annotlistItems.annotlistTextShow
                            ShowText = .ShowText
                        Case annotlistItems.annotlistText
                            Text = .Text
                        Case annotlistItems.annotlistTextFont
                            Font = .Font
                        Case annotlistItems.annotlistTextColor
                            TextColor = .TextColor
                        Case annotlistItems.annotlistBoxShow
                            ShowTextBox = .ShowTextBox
                        Case annotlistItems.annotlistBoxStyle
                            ' The box style group copies four settings together.
                            Shape = .Shape
                            BorderStyle = .BorderStyle
                            BorderThickness = .BorderThickness
                            CornerRadius = .CornerRadius
                        Case annotlistItems.annotlistBoxBorderColor
                            BorderColor = .BorderColor
                        Case annotlistItems.annotlistBoxFillColor
                            FillColor = .FillColor
                        Case annotlistItems.annotlistLineShow
                            ShowLine = .ShowLine
                        Case annotlistItems.annotlistLineStyle
                            LineStyle = .LineStyle
                        Case annotlistItems.annotlistLineThickness
                            LineThickness = .LineThickness
                        Case annotlistItems.annotlistLineColor
                            LineColor = .LineColor
                        Case annotlistItems.annotlistLineArrows
                            ShowStartArrow = .ShowStartArrow
                            ShowEndArrow = .ShowEndArrow
                            ArrowSize = .ArrowSize
                            ArrowStyle = .ArrowStyle
                            ArrowAngle = .ArrowAngle
                        Case annotlistItems.annotlistAnchor
                            ' AnchorType is copied before AnchorObjTag so that the tag setter
                            ' searches the right list and registers the anchor.
                            AnchorType = .AnchorType
                            AnchorObjTag = .AnchorObjTag
                        Case annotlistItems.annotlistShowScenarios
                            ' The scenario list is replaced, not merged: it is emptied, the
                            ' all-scenarios flag is taken over, and each listed name is appended
                            ' in order. A source shown in all scenarios may have an empty list,
                            ' and this annotation then shows everywhere through the flag alone.
                            ClearAllScenarios()
                            ShowInAllScenarios = .ShowInAllScenarios
                            For iCol = 1 To .NumScenariosShown
                                Me.AddScenario(.ScenarioPathName(iCol))
                            Next iCol
                    End Select
				End If
			Next iRow
			
		End With
		
	End Function
	
	''' <summary>
	''' Removes FullPathName from the scenarios this annotation shows in. Both names pass through
	''' ToUpperAFT before they are compared.
	''' </summary>
	Friend Sub RemoveScenario(ByRef FullPathName As String)
		
		Dim foundIndex, i As Integer
		
		If EXE_Mode Then
			On Error Resume Next
		End If
		
		' An all-scenarios annotation is first turned into an explicit list of every scenario the
		' manager holds, so that one scenario can then be taken out of it.
		If ShowInAllScenarios Then
			ClearAllScenarios()
			
			For i = 1 To COMPDATA.ScenarioMgr.NumScenarios
				AddScenario(COMPDATA.ScenarioMgr.Scenario(i).FullPath)
			Next i
		End If
		
		foundIndex = 0
		' A single pass finds the match and slides every later entry down one slot over it.
		' Example: with A, B, C and B removed, i=2 sets foundIndex, i=3 copies C into slot 2, and
		' the count below drops to 2.
		For i = 1 To NumScenariosShown
			If ToUpperAFT(mvarScenarioName(i)) = ToUpperAFT(FullPathName) Then
				foundIndex = i
			ElseIf foundIndex > 0 Then 
				mvarScenarioName(i - 1) = mvarScenarioName(i)
			End If
		Next i
		
		If foundIndex > 0 Then
			
			NumScenariosShown = NumScenariosShown - 1
			' With a count of 0 the array is left as it is, and loops bounded by NumScenariosShown
			' then read none of it. The all-scenarios flag is cleared only when a name was
			' actually removed.
			If NumScenariosShown > 0 Then ReDim Preserve mvarScenarioName(NumScenariosShown)
			ShowInAllScenarios = 0
			
		End If
		
	End Sub
	
	''' <summary>
	''' False when hidden, or when the scenario check for form 1 and the current scenario fails.
	''' </summary>
	Friend ReadOnly Property IsShownOnWorkspace() As Boolean
		Get
			
			' Hidden is -1 when hidden, and If treats any nonzero Integer as True.
			If Hidden Then
				IsShownOnWorkspace = False
			ElseIf Not Me.IsAnnotationInScenario(1, COMPDATA.ScenarioMgr.CurrentPathName) Then 
				IsShownOnWorkspace = False
			Else
				IsShownOnWorkspace = True
			End If
			
		End Get
	End Property
	
	''' <summary>
	''' Works like IsShownOnWorkspace but asks the scenario check about form 2.
	''' </summary>
	Friend ReadOnly Property IsShownOnVR() As Boolean
		Get
			
			If Hidden Then
				IsShownOnVR = False
			ElseIf Not Me.IsAnnotationInScenario(2, COMPDATA.ScenarioMgr.CurrentPathName) Then 
				IsShownOnVR = False
			Else
				IsShownOnVR = True
			End If
			
		End Get
	End Property
	
	''' <summary>
	''' Default property, so an instance can be indexed as annot(formIndex, scenarioName). It
	''' returns False unless a branch below sets True, and a hidden annotation always reports True,
	''' which is why IsShownOnWorkspace and IsShownOnVR test Hidden first.
	''' </summary>
	Default Friend ReadOnly Property IsAnnotationInScenario(ByVal ActiveFormIndex As Integer, ByVal ScenarioName As String) As Boolean

        Get
			
			Dim iCol As Integer
			
			If EXE_Mode Then
				On Error Resume Next
			End If
			
			If Hidden Then
				
				IsAnnotationInScenario = True
				
			ElseIf ShowInAllScenarios Then 
				
				' True on the owning form, and also on form 2 when the owner is form 1 and
				' ShowOnVR is nonzero. Example: OwnerForm 2 asked about form 1 gives False.
				If ActiveFormIndex = OwnerForm Then
					
					IsAnnotationInScenario = True
					
				ElseIf OwnerForm = 1 And ShowOnVR Then 
					
					IsAnnotationInScenario = True
					
				End If
				
			Else
				
				' Listed names are compared exactly, with case, and the first match settles the
				' answer.
				For iCol = 1 To NumScenariosShown
					
					If mvarScenarioName(iCol) = ScenarioName Then
						
						If ActiveFormIndex = OwnerForm Then
							
							IsAnnotationInScenario = True
							
						ElseIf OwnerForm = 1 And ShowOnVR Then 
							
							IsAnnotationInScenario = True
							
						End If
						
						Exit For
						
					End If
					
				Next iCol
				
			End If
			
		End Get
	End Property
	
	''' <summary>
	''' Slots 1 and 2 are used; ImageIndex never reads or writes slot 0.
	''' </summary>
	Private mvarImageIndex(2) As Integer
	Friend NumPopUpLines As Integer
	''' <summary>
	''' Indexes outside 1 to 2 are ignored on set and read back as 0.
	''' </summary>
	Friend Property ImageIndex(ByVal Index As Integer) As Integer
        Get

            If EXE_Mode Then
                On Error Resume Next
            End If

            If Index < 1 Or Index > 2 Then Exit Property

            ImageIndex = mvarImageIndex(Index)

        End Get

        Set(ByVal Value As Integer)

            If EXE_Mode Then
                On Error Resume Next
            End If

            If Index < 1 Or Index > 2 Then Exit Property

            mvarImageIndex(Index) = Value

        End Set
    End Property
	
	''' <summary>
	''' 1-based. An index of 0 or less, or past NumScenariosShown, returns Nothing.
	''' </summary>
	Friend ReadOnly Property ScenarioPathName(ByVal Index As Integer) As String
		Get
			
			If Index <= 0 Or Index > NumScenariosShown Then Exit Property
			
			ScenarioPathName = mvarScenarioName(Index)
			
		End Get
	End Property
	
	''' <summary>
	''' Absolute left edge. X1 is taken as an offset from a junction's CenterX or a pipe's Xwksp(1)
	''' when the anchor tag resolves, and as absolute otherwise; CInt then rounds the sum to a whole
	''' number.
	''' </summary>
	Friend ReadOnly Property TrueX1() As Single
		Get
			
			Dim JctIndex As Integer
			Dim PipeIndex As Integer
			
			If EXE_Mode Then
				On Error Resume Next
			End If
			
			If AnchorType = 1 Then
				
				JctIndex = JctIndexFromTag(AnchorObjTag)
				
				If JctIndex > 0 Then
					TrueX1 = CInt(X1 + JctObj(JctIndex).CenterX)
				Else
					TrueX1 = CInt(X1)
				End If
				
			ElseIf AnchorType = 2 Then 
				
				PipeIndex = PipeIndexFromTag(AnchorObjTag)
				
				If PipeIndex > 0 Then
                    TrueX1 = CInt(X1 + PipeObj(PipeIndex).Xwksp(1))
				Else
					TrueX1 = CInt(X1)
				End If
				
			Else
				
				TrueX1 = CInt(X1)
				
			End If
			
			' Negative results are pulled back into view. Example: X1 = -5, X2 = 20 and anchor
			' CenterX = 3 give -2, and since X1 < X2 the result becomes 0.
			If TrueX1 < 0 Then
				
				If X1 < X2 Then
					TrueX1 = 0
				Else
					TrueX1 = CInt(X1 - X2)
				End If
				
			End If
			
		End Get
	End Property
	
	''' <summary>
	''' Same anchor offset as TrueX1, applied to the line's first point, with no rounding.
	''' </summary>
	Friend ReadOnly Property TrueLineX1() As Single
		Get
			
			Dim JctIndex As Integer
			Dim PipeIndex As Integer
			
			If EXE_Mode Then
				On Error Resume Next
			End If
			
			If AnchorType = 1 Then
				
				JctIndex = JctIndexFromTag(AnchorObjTag)
				
				If JctIndex > 0 Then
					TrueLineX1 = LineX1 + JctObj(JctIndex).CenterX
				Else
					TrueLineX1 = LineX1
				End If
				
			ElseIf AnchorType = 2 Then 
				
				PipeIndex = PipeIndexFromTag(AnchorObjTag)
				
				If PipeIndex > 0 Then
                    TrueLineX1 = LineX1 + PipeObj(PipeIndex).Xwksp(1)
				Else
					TrueLineX1 = LineX1
				End If
				
			Else
				
				TrueLineX1 = LineX1
				
			End If
			
			If TrueLineX1 < 0 Then
				
				If LineX1 < LineX2 Then
					TrueLineX1 = 0
				Else
					TrueLineX1 = LineX1 - LineX2
				End If
				
			End If
			
		End Get
    End Property
	
	''' <summary>
	''' Absolute bottom edge, built like TrueX1 from Y2 plus the anchor's CenterY or Ywksp(1). When
	''' the sum is negative and Y1 &lt; Y2, the result is the height Y2 - Y1, so Y1 = 10 and Y2 = 40
	''' give 30.
	''' </summary>
	Friend ReadOnly Property TrueY2() As Single
		Get
			
			Dim JctIndex As Integer
			Dim PipeIndex As Integer
			
			If EXE_Mode Then
				On Error Resume Next
			End If
			
			If AnchorType = 1 Then
				JctIndex = JctIndexFromTag(AnchorObjTag)
				If JctIndex > 0 Then
					TrueY2 = CInt(Y2 + JctObj(JctIndex).CenterY)
				Else
					TrueY2 = CInt(Y2)
				End If
			ElseIf AnchorType = 2 Then 
				PipeIndex = PipeIndexFromTag(AnchorObjTag)
				
				If PipeIndex > 0 Then
                    TrueY2 = CInt(Y2 + PipeObj(PipeIndex).Ywksp(1))
				Else
					TrueY2 = CInt(Y2)
				End If
				
			Else
				
				TrueY2 = CInt(Y2)
				
			End If
			
			If TrueY2 < 0 Then
				
				If Y1 < Y2 Then
					TrueY2 = CInt(Y2 - Y1)
				Else
					TrueY2 = 0
				End If
				
			End If
			
		End Get
    End Property
	
	''' <summary>
	''' Same anchor offset as TrueY2 for the line's second point, without rounding; a negative sum
	''' becomes LineY2 - LineY1 or 0.
	''' </summary>
	Friend ReadOnly Property TrueLineY2() As Single
		Get
			
			Dim JctIndex As Integer
			Dim PipeIndex As Integer
			
			If EXE_Mode Then
				On Error Resume Next
			End If
			
			If AnchorType = 1 Then
				
				JctIndex = JctIndexFromTag(AnchorObjTag)
				
				If JctIndex > 0 Then
					TrueLineY2 = LineY2 + JctObj(JctIndex).CenterY
				Else
					TrueLineY2 = LineY2
				End If
				
			ElseIf AnchorType = 2 Then 
				
				PipeIndex = PipeIndexFromTag(AnchorObjTag)
				
				If PipeIndex > 0 Then
                    TrueLineY2 = LineY2 + PipeObj(PipeIndex).Ywksp(1)
				Else
					TrueLineY2 = LineY2
				End If
				
			Else
				
				TrueLineY2 = LineY2
				
			End If
			
			If TrueLineY2 < 0 Then
				
				If LineY1 < LineY2 Then
					TrueLineY2 = LineY2 - LineY1
				Else
					TrueLineY2 = 0
				End If
				
			End If
			
		End Get
    End Property
	
	''' <summary>
	''' Absolute right edge. When the sum is negative and X1 &lt; X2 it falls back to the width X2 -
	''' X1, and otherwise to 0.
	''' </summary>
	Friend ReadOnly Property TrueX2() As Single
		Get
			
			Dim JctIndex As Integer
			Dim PipeIndex As Integer
			
			If EXE_Mode Then
				On Error Resume Next
			End If
			
			If AnchorType = 1 Then
				JctIndex = JctIndexFromTag(AnchorObjTag)
				If JctIndex > 0 Then
					TrueX2 = CInt(X2 + JctObj(JctIndex).CenterX)
				Else
					TrueX2 = CInt(X2)
				End If
			ElseIf AnchorType = 2 Then 
				PipeIndex = PipeIndexFromTag(AnchorObjTag)
				
				If PipeIndex > 0 Then
                    TrueX2 = CInt(X2 + PipeObj(PipeIndex).Xwksp(1))
				Else
					TrueX2 = CInt(X2)
				End If
				
			Else
				
				TrueX2 = CInt(X2)
				
			End If
			
			If TrueX2 < 0 Then
				
				If X1 < X2 Then
                    TrueX2 = CInt(X2 - X1)
				Else
					TrueX2 = 0
				End If
				
			End If
			
		End Get
	End Property
	
	''' <summary>
	''' Line counterpart of TrueX2, without rounding.
	''' </summary>
	Friend ReadOnly Property TrueLineX2() As Single
		Get
			
			Dim JctIndex As Integer
			Dim PipeIndex As Integer
			
			If EXE_Mode Then
				On Error Resume Next
			End If
			
			If AnchorType = 1 Then
				
				JctIndex = JctIndexFromTag(AnchorObjTag)
				
				If JctIndex > 0 Then
					TrueLineX2 = LineX2 + JctObj(JctIndex).CenterX
				Else
					TrueLineX2 = LineX2
				End If
				
			ElseIf AnchorType = 2 Then 
				
				PipeIndex = PipeIndexFromTag(AnchorObjTag)
				
				If PipeIndex > 0 Then
                    TrueLineX2 = LineX2 + PipeObj(PipeIndex).Xwksp(1)
				Else
					TrueLineX2 = LineX2
				End If
				
			Else
				
				TrueLineX2 = LineX2
				
			End If
			
			If TrueLineX2 < 0 Then
				
				If LineX1 < LineX2 Then
					TrueLineX2 = LineX2 - LineX1
				Else
					TrueLineX2 = 0
				End If
				
			End If
			
		End Get
    End Property
	
	''' <summary>
	''' Absolute top edge. A negative sum becomes 0 when Y1 &lt; Y2, and Y1 - Y2 otherwise.
	''' </summary>
	Friend ReadOnly Property TrueY1() As Single
		Get
			
			Dim JctIndex As Integer
			Dim PipeIndex As Integer
			
			If EXE_Mode Then
				On Error Resume Next
			End If
			
			If AnchorType = 1 Then
				JctIndex = JctIndexFromTag(AnchorObjTag)
				If JctIndex > 0 Then
					TrueY1 = CInt(Y1 + JctObj(JctIndex).CenterY)
				Else
					TrueY1 = CInt(Y1)
				End If
			ElseIf AnchorType = 2 Then 
				PipeIndex = PipeIndexFromTag(AnchorObjTag)
				
				If PipeIndex > 0 Then
                    TrueY1 = CInt(Y1 + PipeObj(PipeIndex).Ywksp(1))
				Else
					TrueY1 = CInt(Y1)
				End If
				
			Else
				
				TrueY1 = CInt(Y1)
				
			End If
			
			If TrueY1 < 0 Then
				
				If Y1 < Y2 Then
					TrueY1 = 0
				Else
                    TrueY1 = CInt(Y1 - Y2)
				End If
				
			End If
			
		End Get
	End Property
	
	''' <summary>
	''' Line counterpart of TrueY1, without rounding.
	''' </summary>
	Friend ReadOnly Property TrueLineY1() As Single
		Get
			
			Dim JctIndex As Integer
			Dim PipeIndex As Integer
			
			If EXE_Mode Then
				On Error Resume Next
			End If
			
			If AnchorType = 1 Then
				JctIndex = JctIndexFromTag(AnchorObjTag)
				If JctIndex > 0 Then
					TrueLineY1 = LineY1 + JctObj(JctIndex).CenterY
				Else
					TrueLineY1 = LineY1
				End If
			ElseIf AnchorType = 2 Then 
				PipeIndex = PipeIndexFromTag(AnchorObjTag)
				
				If PipeIndex > 0 Then
                    TrueLineY1 = LineY1 + PipeObj(PipeIndex).Ywksp(1)
				Else
					TrueLineY1 = LineY1
				End If
				
			Else
				
				TrueLineY1 = LineY1
				
			End If
			
			If TrueLineY1 < 0 Then
				
				If LineY1 < LineY2 Then
					TrueLineY1 = 0
				Else
					TrueLineY1 = LineY1 - LineY2
				End If
				
			End If
			
		End Get
	End Property
	
    ''' <summary>
    ''' Rebuilds GEGrid as a checklist of this annotation's settings, grouped under Text, Text Box,
    ''' Line and Other headers, with each row tagged by an annotlistItems code. Only the show flags,
    ''' text, font, anchor and scenario rows describe current values; the rest carry fixed Apply
    ''' Selected labels.
    ''' </summary>
    Friend Function FillEditGrid(ByRef GEGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic) As Boolean
        Dim bChecked As Boolean
		Dim strFontDescription As String

		If EXE_Mode Then
			On Error Resume Next
		End If

        Dim ThisSizeStr As String = "Unspecified"
		
		With GEGrid
			
			' Clearing all rows first keeps repeated calls from stacking rows.
			.Rows = 0
            bChecked = CommonControls.AddCheckBoxGridHeaderSection(GEGrid, "Text", 0, 0, False)
            If ShowText Then
                bChecked = AddCheckBoxGridRow(GEGrid, "Show Text", "Yes", 0, annotlistItems.annotlistTextShow, "", False, "")
            Else
                bChecked = AddCheckBoxGridRow(GEGrid, "Show Text", "No", 0, annotlistItems.annotlistTextShow, "", False, "")
            End If

            ' A text of 30 characters or more is cut to its first 30 with '...' added, and a
            ' 29-character text appears whole.
            If Me.Text.Length < 30 Then
                bChecked = AddCheckBoxGridRow(GEGrid, "Text", Me.Text, 0, annotlistItems.annotlistText, "", False, "")
            Else
                bChecked = AddCheckBoxGridRow(GEGrid, "Text", Me.Text.Substring(0, 30) & "...", 0, annotlistItems.annotlistText, "", False, "")
            End If

            ' The description is the font name and size, followed by Bold and Italic when those
            ' are set.
            strFontDescription = Me.Font.Name & ", " & ToSTR(Me.Font.Size) & " pt."
            If Font.Bold Then strFontDescription = strFontDescription & ", Bold"
            If Font.Italic Then strFontDescription = strFontDescription & ", Italic"
            bChecked = AddCheckBoxGridRow(GEGrid, "Font", strFontDescription, 0, annotlistItems.annotlistTextFont, "", False, "")

            bChecked = AddCheckBoxGridRow(GEGrid, "Text Color", "Apply Selected Text Color", 0, annotlistItems.annotlistTextColor, "", False, "")

            bChecked = AddCheckBoxGridHeaderSection(GEGrid, "Text Box", 0, 0, False)

            If Me.ShowTextBox = -1 Then
                bChecked = AddCheckBoxGridRow(GEGrid, "Show Text Box", "Yes", 0, annotlistItems.annotlistBoxShow, "", False, "")
            Else
                bChecked = AddCheckBoxGridRow(GEGrid, "Show Text Box", "No", 0, annotlistItems.annotlistBoxShow, "", False, "")
            End If

            bChecked = AddCheckBoxGridRow(GEGrid, "Text Box Style", "Apply Selected Style", 0, annotlistItems.annotlistBoxStyle, "", False, "")


            bChecked = AddCheckBoxGridRow(GEGrid, "Text Box Border Color", "Apply Selected Border Color ", 0, annotlistItems.annotlistBoxBorderColor, "", False, "")

            bChecked = AddCheckBoxGridRow(GEGrid, "Text Box Fill Color", "Apply Selected Fill Color", 0, annotlistItems.annotlistBoxFillColor, "", False, "")

            bChecked = AddCheckBoxGridHeaderSection(GEGrid, "Line", 0, 0, False)

            If Me.ShowLine = -1 Then
                bChecked = AddCheckBoxGridRow(GEGrid, "Show Line", "Yes", 0, annotlistItems.annotlistLineShow, "", False, "")
            Else
                bChecked = AddCheckBoxGridRow(GEGrid, "Show Line", "No", 0, annotlistItems.annotlistLineShow, "", False, "")
            End If

            bChecked = AddCheckBoxGridRow(GEGrid, "Line Style", "Apply Selected Style", 0, annotlistItems.annotlistLineStyle, "", False, "")

            bChecked = AddCheckBoxGridRow(GEGrid, "Line Thickness", "Apply Selected Thickness", 0, annotlistItems.annotlistLineThickness, "", False, "")

            bChecked = AddCheckBoxGridRow(GEGrid, "Line Color", "Apply Selected Color", 0, annotlistItems.annotlistLineColor, "", False, "")

            bChecked = AddCheckBoxGridRow(GEGrid, "Line Arrows", "Apply Selected Arrows", 0, annotlistItems.annotlistLineArrows, "", False, "")

            bChecked = AddCheckBoxGridHeaderSection(GEGrid, "Other", 0, 0, False)

            ' The Anchor row shows the tag after P or J. An AnchorType other than 0, 1 or 2 adds
            ' no Anchor row.
            Select Case Me.AnchorType
                Case 0
                    bChecked = AddCheckBoxGridRow(GEGrid, "Anchor", "Workspace/Visual Report", 0, annotlistItems.annotlistAnchor, "", False, "")
                Case 2
                    bChecked = AddCheckBoxGridRow(GEGrid, "Anchor", "Pipe P" & ToSTR(Me.AnchorObjTag), 0, annotlistItems.annotlistAnchor, "", False, "")
                Case 1
                    bChecked = AddCheckBoxGridRow(GEGrid, "Anchor", "Junction J" & ToSTR(Me.AnchorObjTag), 0, annotlistItems.annotlistAnchor, "", False, "")
            End Select

            'If we show in all scenarios
            If ShowInAllScenarios Then
                bChecked = AddCheckBoxGridRow(GEGrid, "Show Scenarios", "Show In All Scenarios", 0, annotlistItems.annotlistShowScenarios, "", False, "")
                'If we show in only one scenario, and it's most likely the current scenario
            ElseIf NumScenariosShown = 1 And (Me.IsAnnotationInScenario(1, COMPDATA.ScenarioMgr.CurrentPathName) Or Me.IsAnnotationInScenario(2, COMPDATA.ScenarioMgr.CurrentPathName)) Then
                bChecked = AddCheckBoxGridRow(GEGrid, "Show Scenarios", "Show In Current Scenario", 0, annotlistItems.annotlistShowScenarios, "", False, "")
                'If we show in for fewer than all scenarios but more than one
            ElseIf NumScenariosShown > 0 Then
                bChecked = AddCheckBoxGridRow(GEGrid, "Show Scenarios", "Show In Some Scenarios", 0, annotlistItems.annotlistShowScenarios, "", False, "")
                'if we show in no scenarios
            Else
                bChecked = AddCheckBoxGridRow(GEGrid, "Show Scenarios", "Do Not Show In Any Scenario", 0, annotlistItems.annotlistShowScenarios, "", False, "")
            End If

        End With

    End Function
	
	''' <summary>
	''' If FromScenarioPath is in this annotation's list, ToScenarioPath is appended so it shows
	''' there too. Annotations shown in all scenarios need no change. The match is exact, and
	''' AddScenario does not look for an existing entry, so a second call adds the target again.
	''' </summary>
	Friend Sub DupShowInScenario(ByRef FromScenarioPath As String, ByRef ToScenarioPath As String)
		
		Dim iScen As Integer
		
		If EXE_Mode Then
			On Error Resume Next
		End If
		
		If ShowInAllScenarios Then Exit Sub
		
		For iScen = 1 To NumScenariosShown
			
			If mvarScenarioName(iScen) = FromScenarioPath Then
				
				Me.AddScenario(ToScenarioPath)
				Exit Sub
				
			End If
			
		Next iScen
		
	End Sub
	
	''' <summary>
	''' Shifts the box (ObjLineOrBoth 1), the line (2) or both (0) so their absolute coordinates are
	''' not negative. Absolute positions use the same anchor offsets as the True* properties, but
	''' the shift goes onto the stored relative values. Returns -1 only when a vertical shift was
	''' made; a horizontal shift alone leaves 0.
	''' </summary>
	Friend Function CheckLocationProblems(ByRef ObjLineOrBoth As Integer) As Integer
		
		Dim Shift As Single
		Dim TempLocation1 As Single
		Dim TempLocation2 As Single
		Dim TempLocation3 As Single
		Dim TempLocation4 As Single
		Dim AnchorIndex As Integer
		
		If EXE_Mode Then
			On Error Resume Next
		End If
		
		CheckLocationProblems = 0
		
		' The anchor index is looked up once and used for both box and line; a value of 0 or less
		' means the coordinates are treated as absolute.
		If AnchorType = 1 Then
			AnchorIndex = JctIndexFromTag(AnchorObjTag)
		ElseIf AnchorType = 2 Then 
			AnchorIndex = PipeIndexFromTag(AnchorObjTag)
		Else
			AnchorIndex = 0
		End If
		
		If ObjLineOrBoth = 0 Or ObjLineOrBoth = 1 Then
			
			If AnchorType = 1 Then
				
				If AnchorIndex > 0 Then
					
					With JctObj(AnchorIndex)
						TempLocation1 = X1 + .CenterX
						TempLocation2 = X2 + .CenterX
						TempLocation3 = Y1 + .CenterY
						TempLocation4 = Y2 + .CenterY
					End With
					
				Else
					TempLocation1 = X1
					TempLocation2 = X2
					TempLocation3 = Y1
					TempLocation4 = Y2
				End If
				
			ElseIf AnchorType = 2 Then 
				
				If AnchorIndex > 0 Then
					
					With PipeObj(AnchorIndex)
						TempLocation1 = X1 + .Xwksp(1)
						TempLocation2 = X2 + .Xwksp(1)
						TempLocation3 = Y1 + .Ywksp(1)
						TempLocation4 = Y2 + .Ywksp(1)
					End With
					
				Else
					TempLocation1 = X1
					TempLocation2 = X2
					TempLocation3 = Y1
					TempLocation4 = Y2
				End If
				
			Else
				
				TempLocation1 = X1
				TempLocation2 = X2
				TempLocation3 = Y1
				TempLocation4 = Y2
				
			End If
			
			' The shift is minus the smaller of the two edges, so the lower edge lands on 0.
			' Example: absolute edges -20 and 30 give Shift 20, moving both right by 20.
			If TempLocation1 < 0 Or TempLocation2 < 0 Then
				
				If TempLocation1 < TempLocation2 Then
					Shift = -TempLocation1
				Else
					Shift = -TempLocation2
				End If
				
				X1 = X1 + Shift
				X2 = X2 + Shift
				
			End If
			
			' Vertical positions are handled the same way, and only this case sets the -1 result.
			If TempLocation3 < 0 Or TempLocation4 < 0 Then
				
				If TempLocation3 < TempLocation4 Then
					Shift = -TempLocation3
				Else
					Shift = -TempLocation4
				End If
				
				Y1 = Y1 + Shift
				Y2 = Y2 + Shift
				
				CheckLocationProblems = -1
				
			End If
			
		End If
		
		' Line points are checked by the same rules, separately from the box.
		If ObjLineOrBoth = 0 Or ObjLineOrBoth = 2 Then
			
			If AnchorType = 1 Then
				
				If AnchorIndex > 0 Then
					
					With JctObj(AnchorIndex)
						TempLocation1 = LineX1 + .CenterX
						TempLocation2 = LineX2 + .CenterX
						TempLocation3 = LineY1 + .CenterY
						TempLocation4 = LineY2 + .CenterY
					End With
					
				Else
					TempLocation1 = LineX1
					TempLocation2 = LineX2
					TempLocation3 = LineY1
					TempLocation4 = LineY2
				End If
				
			ElseIf AnchorType = 2 Then 
				
				If AnchorIndex > 0 Then
					
					With PipeObj(AnchorIndex)
						TempLocation1 = LineX1 + .Xwksp(1)
						TempLocation2 = LineX2 + .Xwksp(1)
						TempLocation3 = LineY1 + .Ywksp(1)
						TempLocation4 = LineY2 + .Ywksp(1)
					End With
					
				Else
					TempLocation1 = LineX1
					TempLocation2 = LineX2
					TempLocation3 = LineY1
					TempLocation4 = LineY2
				End If
				
			Else
				
				TempLocation1 = LineX1
				TempLocation2 = LineX2
				TempLocation3 = LineY1
				TempLocation4 = LineY2
				
			End If
			
			If TempLocation1 < 0 Or TempLocation2 < 0 Then
				
				If TempLocation1 < TempLocation2 Then
					Shift = -TempLocation1
				Else
					Shift = -TempLocation2
				End If
				
				LineX1 = LineX1 + Shift
				LineX2 = LineX2 + Shift
				
			End If
			
			If TempLocation3 < 0 Or TempLocation4 < 0 Then
				
				If TempLocation3 < TempLocation4 Then
					Shift = -TempLocation3
				Else
					Shift = -TempLocation4
				End If
				
				LineY1 = LineY1 + Shift
				LineY2 = LineY2 + Shift
				
				CheckLocationProblems = -1
				
			End If
			
		End If
		
	End Function
	
	''' <summary>
	''' Appends one name to the 1-based list. ReDim Preserve keeps earlier names and also works
	''' after ClearAllScenarios has set the array to Nothing. The name is not checked against
	''' entries already in the list.
	''' </summary>
	Friend Sub AddScenario(ByRef FullPathName As String)
		
		If EXE_Mode Then
			On Error Resume Next
		End If
		
		NumScenariosShown = NumScenariosShown + 1
		ReDim Preserve mvarScenarioName(NumScenariosShown)
		mvarScenarioName(NumScenariosShown) = FullPathName
		
	End Sub
	
	''' <summary>
	''' X coordinate of one arrowhead barb tip. EndPoint 1 is the line's first point and any other
	''' value the second; ArrowSide 1 uses the direction plus ArrowAngle and any other value the
	''' direction minus it. DeltaX and DeltaY move only the chosen endpoint before the angle is
	''' worked out.
	''' </summary>
	Friend Function ArrowX(ByRef EndPoint As Integer, ByRef ArrowSide As Integer, Optional ByRef DeltaX As Single = 0, Optional ByRef DeltaY As Single = 0) As Single
		
		
		Dim ZZx1 As Single
		Dim ZZy1 As Single
		Dim ZZx2 As Single
		Dim ZZy2 As Single
		Dim ZZArrowAngle As Double
		
		If EndPoint = 1 Then
			ZZx1 = TrueLineX1 + DeltaX
			ZZy1 = TrueLineY1 + DeltaY
			ZZx2 = TrueLineX2
			ZZy2 = TrueLineY2
		Else
			ZZx1 = TrueLineX1
			ZZy1 = TrueLineY1
			ZZx2 = TrueLineX2 + DeltaX
			ZZy2 = TrueLineY2 + DeltaY
		End If
		
		' A vertical line has no finite slope, so its angle is set directly: a quarter turn when y
		' increases from point 1 to point 2, and three quarters otherwise.
		Select Case (ZZx2 = ZZx1)
			Case True
				If ZZy1 < ZZy2 Then
					ZZArrowAngle = 1.57079635
				Else
					ZZArrowAngle = 4.71238905
				End If
			Case False
				' Atan covers only -pi/2 to pi/2, so half a turn is added when the line runs
				' toward smaller x, giving the direction from point 1 to point 2.
				ZZArrowAngle = Math.Atan((ZZy2 - ZZy1) / (ZZx2 - ZZx1))
				If ZZx1 > ZZx2 Then ZZArrowAngle = ZZArrowAngle + 3.1415927
		End Select
		
		' Barbs run from the chosen end back along the line, so the start adds and the end
		' subtracts; barb length is ArrowSize times 100. Example: line (0,0) to (100,0), ArrowSize
		' 3 and ArrowAngle 0.349 give angle 0 and an end barb at x = 100 - 300·cos(0.349), about
		' 18.1, for either side.
		If EndPoint = 1 Then
			If ArrowSide = 1 Then
                ArrowX = CSng(ZZx1 + ArrowSize * Math.Cos(ZZArrowAngle + ArrowAngle) * 100.0#)
			Else
                ArrowX = CSng(ZZx1 + ArrowSize * Math.Cos(ZZArrowAngle - ArrowAngle) * 100.0#)
			End If
		ElseIf ArrowSide = 1 Then 
            ArrowX = CSng(ZZx2 - ArrowSize * Math.Cos(ZZArrowAngle + ArrowAngle) * 100.0#)
		Else
			
			ArrowX = CSng(ZZx2 - ArrowSize * Math.Cos(ZZArrowAngle - ArrowAngle) * 100.0#)
		End If
		
	End Function
	
	''' <summary>
	''' Same as ArrowX, but with Sin for the Y coordinate. For the same example the end barb is at y
	''' = -300·sin(0.349), about -102.6, on side 1 and about +102.6 on side 2.
	''' </summary>
	Friend Function ArrowY(ByRef EndPoint As Integer, ByRef ArrowSide As Integer, Optional ByRef DeltaX As Single = 0, Optional ByRef DeltaY As Single = 0) As Single
		
		
		Dim ZZx1 As Single
		Dim ZZy1 As Single
		Dim ZZx2 As Single
		Dim ZZy2 As Single
		Dim ZZArrowAngle As Double
		
		If EndPoint = 1 Then
			ZZx1 = TrueLineX1 + DeltaX
			ZZy1 = TrueLineY1 + DeltaY
			ZZx2 = TrueLineX2
			ZZy2 = TrueLineY2
		Else
			ZZx1 = TrueLineX1
			ZZy1 = TrueLineY1
			ZZx2 = TrueLineX2 + DeltaX
			ZZy2 = TrueLineY2 + DeltaY
		End If
		
		Select Case (ZZx2 = ZZx1)
			Case True
				If ZZy1 < ZZy2 Then
					ZZArrowAngle = 1.57079635
				Else
					ZZArrowAngle = 4.71238905
				End If
			Case False
				ZZArrowAngle = Math.Atan((ZZy2 - ZZy1) / (ZZx2 - ZZx1))
				If ZZx1 > ZZx2 Then ZZArrowAngle = ZZArrowAngle + 3.1415927
		End Select
		
		If EndPoint = 1 Then
			If ArrowSide = 1 Then
                ArrowY = CSng(ZZy1 + ArrowSize * Math.Sin(ZZArrowAngle + ArrowAngle) * 100.0#)
			Else
                ArrowY = CSng(ZZy1 + ArrowSize * Math.Sin(ZZArrowAngle - ArrowAngle) * 100.0#)
			End If
		ElseIf ArrowSide = 1 Then 
            ArrowY = CSng(ZZy2 - ArrowSize * Math.Sin(ZZArrowAngle + ArrowAngle) * 100.0#)
		Else
			
			ArrowY = CSng(ZZy2 - ArrowSize * Math.Sin(ZZArrowAngle - ArrowAngle) * 100.0#)
		End If
		
	End Function
	
	''' <summary>
	''' Writes every setting as one comma-separated line that starts with the format tag '1.0'.
	''' ParseData reads the fields back in exactly this order, so any field added, removed or moved
	''' here must be matched there. Numbers and flags pass through ToSTR and CDecimalWrite.
	''' </summary>
	Friend Function BuildData() As String
		
		Dim iCol As Integer
		
		Dim MyBuildStr As New System.Text.StringBuilder
		
		If EXE_Mode Then
			On Error Resume Next
		End If
		
		MyBuildStr.Append("1.0")
        MyBuildStr.Append("," & CDecimalWrite(ToSTR(OwnerForm)))
        MyBuildStr.Append("," & CDecimalWrite(ToSTR(AnchorType)))
        MyBuildStr.Append("," & CDecimalWrite(ToSTR(AnchorObjTag)))
        MyBuildStr.Append("," & CDecimalWrite(ToSTR(ShowOnVR)))
        MyBuildStr.Append("," & CDecimalWrite(ToSTR(ShowInAllScenarios)))
        MyBuildStr.Append("," & CDecimalWrite(ToSTR(NumScenariosShown)))
		' Exactly NumScenariosShown names follow the count, so the count tells ParseData how many
		' name fields to take.
		For iCol = 1 To NumScenariosShown
			MyBuildStr.Append("," & RemoveFluidComma(mvarScenarioName(iCol), "", False))
		Next iCol
        MyBuildStr.Append("," & CDecimalWrite(ToSTR(Locked)))
        MyBuildStr.Append("," & CDecimalWrite(ToSTR(Hidden)))
        MyBuildStr.Append("," & CDecimalWrite(ToSTR(X1)))
        MyBuildStr.Append("," & CDecimalWrite(ToSTR(X2)))
        MyBuildStr.Append("," & CDecimalWrite(ToSTR(Y1)))
        MyBuildStr.Append("," & CDecimalWrite(ToSTR(Y2)))
        ' ParseData still reads this as one integer field, so it must stay in place to keep later
        ' fields aligned.
        MyBuildStr.Append("," & CDecimalWrite(ToSTR(2))) 'we used to have an x3 and y3 which we now ignore
        ' Line points are written second point first, and ParseData reads them in the same order.
        MyBuildStr.Append("," & CDecimalWrite(ToSTR(LineX2)))
        MyBuildStr.Append("," & CDecimalWrite(ToSTR(LineX1)))
        MyBuildStr.Append("," & CDecimalWrite(ToSTR(LineY2)))
        MyBuildStr.Append("," & CDecimalWrite(ToSTR(LineY1)))
        MyBuildStr.Append("," & CDecimalWrite(ToSTR(ShowText)))
        ' Colours are written as OLE colour integers, which carry no alpha; the fill's alpha is
        ' written on its own as the last field.
        MyBuildStr.Append("," & CDecimalWrite(ToSTR(ColorTranslator.ToOle(TextColor))))
		' The font name is written as it stands, without CDecimalWrite.
		MyBuildStr.Append("," & Font.Name.Trim())
        MyBuildStr.Append("," & CDecimalWrite(ToSTR(Font.Size)))
        MyBuildStr.Append("," & CDecimalWrite(ToSTR(CInt(Font.Style))))
        MyBuildStr.Append("," & CDecimalWrite(ToSTR(Font.Italic)))
		' The text passes through RemoveFluidComma with character 21 and RemoveNotesCRLF with
		' character 22. ParseData undoes this with AddFluidComma and with AddNotesCRLF on
		' character 22 for current files.
		MyBuildStr.Append("," & RemoveNotesCRLF(RemoveFluidComma(Me.Text, Convert.ToChar(21), True), Convert.ToChar(22), True))
        MyBuildStr.Append("," & CDecimalWrite(ToSTR(ShowTextBox)))
        MyBuildStr.Append("," & CDecimalWrite(ToSTR(Shape)))
        MyBuildStr.Append("," & CDecimalWrite(ToSTR(CInt(BorderStyle))))
        MyBuildStr.Append("," & CDecimalWrite(ToSTR(BorderThickness)))
        MyBuildStr.Append("," & CDecimalWrite(ToSTR(CornerRadius)))
        MyBuildStr.Append("," & CDecimalWrite(ToSTR(ColorTranslator.ToOle(BorderColor))))
        MyBuildStr.Append("," & CDecimalWrite(ToSTR(ColorTranslator.ToOle(FillColor))))
        MyBuildStr.Append("," & CDecimalWrite(ToSTR(ShowLine)))
        MyBuildStr.Append("," & CDecimalWrite(ToSTR(LineStyle)))
        MyBuildStr.Append("," & CDecimalWrite(ToSTR(LineThickness)))
        MyBuildStr.Append("," & CDecimalWrite(ToSTR(ColorTranslator.ToOle(LineColor))))
        MyBuildStr.Append("," & CDecimalWrite(ToSTR(ShowStartArrow)))
        MyBuildStr.Append("," & CDecimalWrite(ToSTR(ShowEndArrow)))
        MyBuildStr.Append("," & CDecimalWrite(ToSTR(ArrowSize)))
        MyBuildStr.Append("," & CDecimalWrite(ToSTR(ArrowStyle)))
        MyBuildStr.Append("," & CDecimalWrite(ToSTR(ArrowAngle)))
        ' ImagePath is appended exactly as it is.
        MyBuildStr.Append("," & ImagePath)
        MyBuildStr.Append("," & CDecimalWrite(ToSTR(ZOrder)))
        MyBuildStr.Append("," & CDecimalWrite(ToSTR(CInt(ImageStretch))))
        MyBuildStr.Append("," & CDecimalWrite(ToSTR(CInt(ImageKeepAspect))))
        MyBuildStr.Append("," & CDecimalWrite(ToSTR(CInt(ContentAlignment))))
		MyBuildStr.Append("," & ToSTR(CInt(mFillColorTransparency)))

        'this needs to change when changes happen to the datastring
		
		Return MyBuildStr.ToString
		
    End Function

    ''' <summary>
    ''' Renames only the first exact match. An annotation shown in all scenarios has no list to
    ''' update, so it returns at once.
    ''' </summary>
    Friend Sub ChangeScenarioName(ByRef OldName As String, ByRef NewName As String)

		Dim iCol As Integer
		
		If EXE_Mode Then
			On Error Resume Next
		End If
		
		If ShowInAllScenarios Then Exit Sub
		
		For iCol = 1 To NumScenariosShown
			
			If mvarScenarioName(iCol) = OldName Then
				
				mvarScenarioName(iCol) = NewName
				Exit Sub
				
			End If
			
		Next iCol
		
	End Sub
	
	''' <summary>
	''' ShowInAllScenarios is left as it is; only the list and its count are cleared.
	''' </summary>
	Friend Sub ClearAllScenarios()
		
		NumScenariosShown = 0
		mvarScenarioName = Nothing
		
	End Sub
	
    ''' <summary>
    ''' Copies every saved setting by serialising the other annotation and parsing the result into
    ''' this one, which also brings over its anchoring, scenario list and position. This
    ''' annotation's own Hidden value is put back afterwards, since ParseData would otherwise take
    ''' the source's.
    ''' </summary>
    Friend Sub CopyMeFrom(ByRef OtherAnnotation As CAnnotation)

        Dim LocHidden As Integer

        If EXE_Mode Then
            On Error Resume Next
        End If

        LocHidden = Hidden
        ParseData(OtherAnnotation.BuildData())
        Hidden = LocHidden

    End Sub

	''' <summary>
	''' Reads a string written by BuildData, passing Position and Separator through each Get helper
	''' in turn, and assigns every value through the property setters so GoAnnotation is updated as
	''' well. OrigFileAppNum and OrigFileVer describe where the string came from; the defaults mean
	''' the current format.
	''' </summary>
	Friend Sub ParseData(ByRef DataString As String, Optional ByRef OrigFileAppNum As appNumbers = appNumbers.appNumberCurrent, Optional ByRef OrigFileVer As Single = 0)
		
		Dim iCol As Integer
		Dim VersionData As Single
		Dim SingleData As Single
		Dim IntegerData As Integer
		Dim ObsoleteData As Integer
		Dim TextColorData As Integer
		Dim ColorData As Integer
		Dim MultiByteFile As Boolean
		Dim StringData As String
		
		MultiByteFile = False
		' Files from the listed applications up to the given versions are flagged here: their
		' coordinates are converted from twips to pixels and their line breaks are restored with
		' character 20 in place of 22.
		If (OrigFileAppNum = appNumbers.appNumberFathom And OrigFileVer <= 7) Or (OrigFileAppNum = appNumbers.appNumberArrow And OrigFileVer <= 4) Or (OrigFileAppNum = appNumbers.appNumberImpulse And OrigFileVer <= 4) Or (OrigFileAppNum = appNumbers.appNumberMercury And OrigFileVer <= 4) Or (OrigFileAppNum = appNumbers.appNumberTitan And OrigFileVer <= 4) Then MultiByteFile = True

		If EXE_Mode Then
			On Error Resume Next
		End If

		Dim Position As Integer = 1
		Dim Separator As Integer = 0

        GetSingleData(DataString, Position, Separator, VersionData, IntegerData) 'version

        ' AnchorType is read before AnchorObjTag so the tag setter registers the anchor on the
        ' right kind of object.
        GetIntegerData(DataString, Position, Separator, OwnerForm, IntegerData)
        GetIntegerData(DataString, Position, Separator, AnchorType, IntegerData)
        GetIntegerData(DataString, Position, Separator, AnchorObjTag, IntegerData)
        GetIntegerData(DataString, Position, Separator, ShowOnVR, IntegerData)
        GetIntegerData(DataString, Position, Separator, ShowInAllScenarios, IntegerData)
        GetIntegerData(DataString, Position, Separator, NumScenariosShown, IntegerData)
		' The array is rebuilt 1-based from the stored count. With a count of 0 the previous array
		' remains, and loops bounded by NumScenariosShown read none of it.
		If NumScenariosShown > 0 Then
			
			ReDim mvarScenarioName(NumScenariosShown)
            For iCol = 1 To NumScenariosShown
                GetStringData(DataString, Position, Separator, StringData, IntegerData, True)
                mvarScenarioName(iCol) = AddFluidComma(StringData, False)
            Next iCol

        End If
        GetIntegerData(DataString, Position, Separator, Locked, IntegerData)
        ' Hidden is set before ShowLine: the Hidden setter uses the old ShowLine, and the ShowLine
        ' setter further down then works out the line's visibility from both.
        GetIntegerData(DataString, Position, Separator, Hidden, IntegerData)
        If MultiByteFile Then
            GetSingleData(DataString, Position, Separator, SingleData, IntegerData)
            ' Old files hold twips, converted with separate x and y functions.
            X1 = ConvertTwipsToPixelsX(SingleData)
            GetSingleData(DataString, Position, Separator, SingleData, IntegerData)
            X2 = ConvertTwipsToPixelsX(SingleData)
            GetSingleData(DataString, Position, Separator, SingleData, IntegerData)
            Y1 = ConvertTwipsToPixelsY(SingleData)
            GetSingleData(DataString, Position, Separator, SingleData, IntegerData)
            Y2 = ConvertTwipsToPixelsY(SingleData)

            'x3,y3 read as extra, obsolete variables
            GetIntegerData(DataString, Position, Separator, ObsoleteData, IntegerData)
            GetSingleData(DataString, Position, Separator, SingleData, IntegerData)
            LineX2 = ConvertTwipsToPixelsX(SingleData)
            GetSingleData(DataString, Position, Separator, SingleData, IntegerData)
            LineX1 = ConvertTwipsToPixelsX(SingleData)
            GetSingleData(DataString, Position, Separator, SingleData, IntegerData)
            LineY2 = ConvertTwipsToPixelsY(SingleData)
            GetSingleData(DataString, Position, Separator, SingleData, IntegerData)
            LineY1 = ConvertTwipsToPixelsY(SingleData)
        Else
            GetSingleData(DataString, Position, Separator, X1, IntegerData)
            GetSingleData(DataString, Position, Separator, X2, IntegerData)
            GetSingleData(DataString, Position, Separator, Y1, IntegerData)
            GetSingleData(DataString, Position, Separator, Y2, IntegerData)

            'x3,y3 read as extra, obsolete variables
            GetIntegerData(DataString, Position, Separator, ObsoleteData, IntegerData)
            GetSingleData(DataString, Position, Separator, LineX2, IntegerData)
            GetSingleData(DataString, Position, Separator, LineX1, IntegerData)
            GetSingleData(DataString, Position, Separator, LineY2, IntegerData)
            GetSingleData(DataString, Position, Separator, LineY1, IntegerData)
        End If
        GetIntegerData(DataString, Position, Separator, ShowText, IntegerData)
        GetIntegerData(DataString, Position, Separator, TextColorData, IntegerData)
        TextColor = ColorTranslator.FromOle(TextColorData)

		Dim Data1 As String = ""
        Dim Data2 As Single = 0.0!
        Dim Data3 As FontStyle = FontStyle.Regular
        Dim Data4 As Boolean = False
        GetStringData(DataString, Position, Separator, Data1, IntegerData, True)
        GetSingleData(DataString, Position, Separator, Data2, IntegerData)
        GetIntegerData(DataString, Position, Separator, Data3, IntegerData)
        GetBooleanData(DataString, Position, Separator, Data4, IntegerData)
		
		' A stored style of -1 means the style of the workspace preference font is used.
		If Data3 = -1 Then Data3 = COMPDATA.WorkspacePref.WkspFont.Style
		' An empty font name falls back to the main form's font family and size in regular style,
		' overriding any style just read.
		If Data1 = "" Then
			
			Data1 = FORMMDI.Font.FontFamily.Name
			Data2 = FORMMDI.Font.SizeInPoints
			Data3 = FontStyle.Regular
			
		End If
		
        Font = New System.Drawing.Font(Data1, Data2, Data3)

        GetStringData(DataString, Position, Separator, StringData, IntegerData, False) 'text
        If MultiByteFile Then
            ' Old files mark line breaks with character 20 and current ones with character 22,
            ' which matches what BuildData writes.
            Text = AddNotesCRLF(AddFluidComma(StringData, True), Convert.ToChar(20), False)
        Else
            Text = AddNotesCRLF(AddFluidComma(StringData, True), Convert.ToChar(22), True)
        End If

        GetIntegerData(DataString, Position, Separator, ShowTextBox, IntegerData)
        GetIntegerData(DataString, Position, Separator, Shape, IntegerData)
        GetIntegerData(DataString, Position, Separator, BorderStyle, IntegerData)
        GetIntegerData(DataString, Position, Separator, BorderThickness, IntegerData)
        GetIntegerData(DataString, Position, Separator, CornerRadius, IntegerData)
        GetIntegerData(DataString, Position, Separator, ColorData, IntegerData)
        BorderColor = ColorTranslator.FromOle(ColorData)
        GetIntegerData(DataString, Position, Separator, ColorData, IntegerData)
        ' A colour from OLE is fully opaque; the stored alpha is applied again further down.
        FillColor = ColorTranslator.FromOle(ColorData)
        GetIntegerData(DataString, Position, Separator, ShowLine, IntegerData)
        GetIntegerData(DataString, Position, Separator, LineStyle, IntegerData)
        GetIntegerData(DataString, Position, Separator, LineThickness, IntegerData)
        GetIntegerData(DataString, Position, Separator, ColorData, IntegerData)
        LineColor = ColorTranslator.FromOle(ColorData)
        GetIntegerData(DataString, Position, Separator, ShowStartArrow, IntegerData)
        GetIntegerData(DataString, Position, Separator, ShowEndArrow, IntegerData)
        GetIntegerData(DataString, Position, Separator, ArrowSize, IntegerData)
        GetIntegerData(DataString, Position, Separator, ArrowStyle, IntegerData)
        GetSingleData(DataString, Position, Separator, ArrowAngle, IntegerData)
        GetStringData(DataString, Position, Separator, ImagePath, IntegerData, False)
        GetIntegerData(DataString, Position, Separator, ZOrder, IntegerData)
        GetBooleanData(DataString, Position, Separator, ImageStretch, IntegerData)
        GetBooleanData(DataString, Position, Separator, ImageKeepAspect, IntegerData)
        GetIntegerData(DataString, Position, Separator, ContentAlignment, IntegerData)
        ' 0 is not a ContentAlignment member, so it is replaced with TopLeft.
        If ContentAlignment = 0 Then
            ContentAlignment = System.Drawing.ContentAlignment.TopLeft
        End If
        GetIntegerData(DataString, Position, Separator, mFillColorTransparency, IntegerData)
        ' When the helper reports IntegerData = 1 for this last field, the fill is taken as fully
        ' opaque.
        If IntegerData = 1 Then
            mFillColorTransparency = 255
        End If
        ' Only a partial alpha needs applying. Color.FromArgb keeps the fill's RGB, and the
        ' FillColor setter records the alpha again; for example, alpha 128 over white gives a
        ' half-transparent white fill.
        If mFillColorTransparency = 255 Then
        Else
            FillColor = System.Drawing.Color.FromArgb(mFillColorTransparency, FillColor)
        End If

        GoAnnotation.Line.SetInitialLineAlign()

    End Sub
    ''' <summary>
    ''' Applies defaults through the property setters, so GoAnnotation must already be set. Hidden
    ''' is set before ShowLine because the ShowLine setter reads Hidden. A new annotation starts on
    ''' form 1, unanchored, in all scenarios, with ShowOnVR on, no line and an end arrow only.
    ''' </summary>
    Private Sub Class_Initialize_Renamed()
		OwnerForm = 1
		AnchorType = 0
		AnchorObjTag = 0
		ShowOnVR = -1
		ShowInAllScenarios = -1
		NumScenariosShown = 0
		Locked = False
		Hidden = 0
		ShowLine = 0
		LineStyle = 0
		LineThickness = 1
		LineColor = Color.Black
		ShowStartArrow = 0
		ShowEndArrow = -1
		ArrowSize = 3
		ArrowStyle = -1
		' In radians, like every value passed to ArrowAngle and used by ArrowX and ArrowY.
		ArrowAngle = 0.34906587!
		Selected = False
		ImageIndex(1) = 0
		ImageIndex(2) = 0
		
	End Sub
    ''' <summary>
    ''' Links this object and the diagram object both ways before the defaults run, since every
    ''' default that touches GoAnnotation needs it in place.
    ''' </summary>
    Friend Sub New(ByVal annot As RENVEVIADiagramAnnotation)

        GoAnnotation = annot

        annot.RENVEVIAAnnotation = Me

        Class_Initialize_Renamed()

    End Sub
End Class
