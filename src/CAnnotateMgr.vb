' Keeps the diagram's annotations in a one-based array of CAnnotation objects, whose count is also
' the highest used slot. It handles lookup, creation, deletion, moving, scaling, z-ordering,
' saving and loading of them. Each annotation may also hold an image index per form, 1 for the
' workspace and 2 for the visual form. Two counters track how many of those indexes are handed
' out, so deletion can keep them packed. Other code refers to annotations by slot number, and that
' number changes when a deletion moves the last annotation into the freed slot.
Option Strict Off
Option Explicit On

Imports System.Drawing.Drawing2D
Imports System
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms
Imports Northwoods.Go
Imports Northwoods.Go.Draw


Friend Class CAnnotateMgr
    '
    ' This class maintains the collection of diagram annotations.
    '
    ' *******************************************
    '
    '  Private Variables used by class
    '
    '********************************************
    Private mvarNumAnnotations As Integer ' local copy
    ''' <summary>
    ''' Slots 1 through mvarNumAnnotations hold the annotations, and the array stays Nothing until
    ''' the first CreateNew. CreateNew and deletion resize it with ReDim Preserve to the count, but
    ''' ClearAllAnnotations only empties the slots and leaves its size as it was.
    ''' </summary>
    Private mvarAnnotate() As CAnnotation 'private array to hold annoations
    ''' <summary>
    ''' Number of workspace image indexes handed out. SwitchAndDeleteAnnotation expects the indexes
    ''' in use to run from 1 to this count, and it moves the holder of the highest one into any gap
    ''' it frees.
    ''' </summary>
    Private mvarNumWkspAnnotObj As Integer
    ''' <summary>
    ''' The same counter for the visual form's image indexes, ImageIndex(2).
    ''' </summary>
    Private mvarNumVRAnnotObj As Integer

    ''' <summary>
    ''' Passes the scenario path to the annotation in each slot from 1 to the count; the effect on
    ''' each annotation is decided by CAnnotation.RemoveScenario.
    ''' </summary>
    Friend Sub RemoveAllReferenceToScenario(ByRef ScenarioPathName As String)


        ' In VB, On Error Resume Next stays in effect for the rest of the procedure, so one
        ' failing annotation does not stop the loop. Outside EXE_Mode the error goes to the caller
        ' instead.
        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim iAnnot As Integer

        For iAnnot = 1 To Me.mvarNumAnnotations
            Call Me.mvarAnnotate(iAnnot).RemoveScenario(ScenarioPathName)
        Next iAnnot

    End Sub
    ''' <summary>
    ''' For each annotation, copies its shown-or-hidden setting from one scenario path to another
    ''' through CAnnotation.DupShowInScenario.
    ''' </summary>
    Friend Sub SetShownAnnotSameAsScenario(ByRef FromScenarioPath As String, ByRef ToScenarioPath As String)

        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim iAnnot As Integer

        For iAnnot = 1 To Me.NumAnnotations
            Me.mvarAnnotate(iAnnot).DupShowInScenario(FromScenarioPath, ToScenarioPath)
        Next iAnnot

    End Sub

    ''' <summary>
    ''' Default indexer, so mgr(3) reads slot 3. An index outside 1 to the count makes Get return
    ''' Nothing and makes Set do nothing. Set only replaces an existing slot and never grows the
    ''' list; adding is the job of CreateNew.
    ''' </summary>
    Default Friend Property Annotation(ByVal Index As Integer) As CAnnotation
        Get

            If EXE_Mode Then
                On Error Resume Next
            End If

            If Index > 0 And Index <= Me.mvarNumAnnotations Then
                Annotation = Me.mvarAnnotate(Index)
            End If

        End Get
        Set(ByVal Value As CAnnotation)

            If EXE_Mode Then
                On Error Resume Next
            End If

            If Index > 0 And Index <= Me.mvarNumAnnotations Then
                Me.mvarAnnotate(Index) = Nothing
                Me.mvarAnnotate(Index) = Value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Finds the slot whose GoAnnotation is the given diagram object, compared by reference. It
    ''' runs the same search as FindAnnotationNumber(annot), with an early 0 when the array has
    ''' never been created.
    ''' </summary>
    Friend ReadOnly Property GetAnnotationIndex(ByVal annot As RENVEVIADiagramAnnotation) As Integer
        Get
            Dim idx As Integer

            If Me.mvarAnnotate Is Nothing Then
                Return 0
            End If
            ' This walks mvarNumAnnotations rather than the array bound, and starts at 1 because
            ' slot 0 is always empty. It returns 0 when there is no match.
            For idx = 1 To Me.mvarNumAnnotations
                If annot Is Me.mvarAnnotate(idx).GoAnnotation Then
                    Return idx
                End If
            Next

            Return 0

        End Get

    End Property

    Friend ReadOnly Property NumAnnotations() As Integer
        Get
            NumAnnotations = Me.mvarNumAnnotations
        End Get
    End Property
    ''' <summary>
    ''' Empties the collection. It first drops the images on both forms, so the two image counters
    ''' fall as each index is cleared, then releases each slot and zeroes all three counts. The
    ''' array keeps its size until CreateNew's ReDim Preserve next resizes it to the new count.
    ''' </summary>
    Friend Sub ClearAllAnnotations()


        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim i As Integer

        ' FormType 0 clears the images on both forms.
        Call Me.ClearImages(0)

        For i = 1 To Me.mvarNumAnnotations
            Me.mvarAnnotate(i) = Nothing
        Next i

        Me.mvarNumAnnotations = 0
        Me.mvarNumWkspAnnotObj = 0
        Me.mvarNumVRAnnotObj = 0


    End Sub
    ''' <summary>
    ''' FormType selects which images to clear: 0 clears both forms, 1 the workspace and 2 the
    ''' visual form. Each annotation whose index on a form is above 0 gets 0, and that form's
    ''' counter drops by one. For that reason, calling it with 1 right after calling it with 0
    ''' changes nothing.
    ''' </summary>
    Friend Sub ClearImages(ByRef FormType As Integer)
        ' this sub resets the image indicator in all the annotations
        ' Workspace annots image index are at 1
        ' VR annots image index are at 2


        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim i As Integer

        For i = 1 To Me.mvarNumAnnotations
            If FormType = 0 Or FormType = 1 Then
                If Me.mvarAnnotate(i).ImageIndex(1) > 0 Then
                    Me.mvarAnnotate(i).ImageIndex(1) = 0
                    Me.mvarNumWkspAnnotObj -= 1
                End If
            End If
            If FormType = 0 Or FormType = 2 Then
                If Me.mvarAnnotate(i).ImageIndex(2) > 0 Then
                    Me.mvarAnnotate(i).ImageIndex(2) = 0
                    Me.mvarNumVRAnnotObj -= 1
                End If
            End If

        Next i


    End Sub
    ''' <summary>
    ''' Decides whether an annotation should be shown on the given form. An AnnotationNumber below 1
    ''' means the annotation in the highest slot. Nothing is checked when all annotations are hidden
    ''' or the annotation already has an image on this form.
    ''' </summary>
    Friend Sub CreateVSDrawObj(ByRef ActiveFormIndex As Integer, ByRef AnnotationNumber As Integer)


        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim Annot As Integer
        Dim ShowAnnotation As Boolean

        If AnnotationNumber < 1 Then
            Annot = Me.mvarNumAnnotations
        Else
            Annot = AnnotationNumber
        End If

        If HideAllAnnotations Then Exit Sub
        If Me.mvarAnnotate(Annot).ImageIndex(ActiveFormIndex) = 0 Then

            ShowAnnotation = False
            With Me.mvarAnnotate(Annot)
                ' Only annotations owned by this form, or flagged ShowOnVR, are considered. The
                ' tests run in order. An annotation that is not in the current scenario, or shows
                ' neither text nor text box, is hidden. Anchor type 0 is shown with no further
                ' check. Types 1 and 2 are shown only while their anchor tag is in the current
                ' scenario's junction or pipe register.
                If .OwnerForm = ActiveFormIndex Or .ShowOnVR Then

                    If Not .IsAnnotationInScenario(ActiveFormIndex, COMPDATA.ScenarioMgr.CurrentPathName) Then
                        ShowAnnotation = False
                    ElseIf Not .ShowText And Not .ShowTextBox Then
                        ShowAnnotation = False
                    ElseIf .AnchorType = 0 Then
                        ShowAnnotation = True
                    ElseIf .AnchorType = 1 Then
                        If COMPDATA.JctTagRegister.IsTagInCurrentScenario(.AnchorObjTag) Then
                            ShowAnnotation = True
                        End If
                    ElseIf .AnchorType = 2 Then
                        If COMPDATA.PipeTagRegister.IsTagInCurrentScenario(.AnchorObjTag) Then
                            ShowAnnotation = True
                        End If
                    End If

                    If ShowAnnotation Then
                    End If
                End If
            End With
        End If

    End Sub
    ''' <summary>
    ''' Opens the annotation for editing by its slot number; an unknown diagram object yields slot
    ''' 0, which EditAnnotation receives as is.
    ''' </summary>
    Friend Sub DoAnnotationDoubleClick(ByRef OwnerForm As Integer, ByVal annot As RENVEVIADiagramAnnotation)

        If EXE_Mode Then
            On Error Resume Next
        End If
        ' A double-clicked annotation opens in the annotation form.
        EditAnnotation(OwnerForm, Me.GetAnnotationIndex(annot))

    End Sub
    ''' <summary>
    ''' Reorders the annotation objects in the default layers of the workspace and visual diagrams.
    ''' A nonzero ZOrder moves an object to the start of the layer's order, and ZOrder 0 moves it to
    ''' the end. A GoDiagram layer paints in order, so the end is drawn on top. Each object is
    ''' checked against each document, since an annotation need not be on both diagrams.
    ''' </summary>
    Public Sub SetZorders()

        If Me.mvarAnnotate IsNot Nothing Then

            ' For Each walks the whole array, including the empty slot 0 and any slots emptied by
            ' ClearAllAnnotations, hence the Nothing check.
            For Each foo As CAnnotation In Me.mvarAnnotate
                If foo IsNot Nothing Then

                    If foo.ZOrder <> 0 Then
                        If FORMWorkspace.DiagramWS.Document.Contains(foo.GoAnnotation) Then
                            FORMWorkspace.DiagramWS.Document.DefaultLayer.MoveBefore(Nothing, foo.GoAnnotation)
                        End If
                        If FORMVisual.DiagramVR.Document.Contains(foo.VRObject) Then
                            FORMVisual.DiagramVR.Document.DefaultLayer.MoveBefore(Nothing, foo.VRObject)
                        End If
                        If FORMVisual.DiagramVR.Document.Contains(foo.GoAnnotation) Then
                            FORMVisual.DiagramVR.Document.DefaultLayer.MoveBefore(Nothing, foo.GoAnnotation)
                        End If
                    Else
                        If FORMWorkspace.DiagramWS.Document.Contains(foo.GoAnnotation) Then
                            FORMWorkspace.DiagramWS.Document.DefaultLayer.MoveAfter(Nothing, foo.GoAnnotation)
                        End If
                        If FORMVisual.DiagramVR.Document.Contains(foo.VRObject) Then
                            FORMVisual.DiagramVR.Document.DefaultLayer.MoveAfter(Nothing, foo.VRObject)
                        End If
                        If FORMVisual.DiagramVR.Document.Contains(foo.GoAnnotation) Then
                            FORMVisual.DiagramVR.Document.DefaultLayer.MoveAfter(Nothing, foo.GoAnnotation)
                        End If
                    End If
                End If
            Next

        End If

        ' The pending paste object, if any, is moved to the end last, so it sits above every
        ' annotation just reordered.
        If WorkspacePrePasteObject Is Nothing Then
            Exit Sub
        End If
        If FORMWorkspace.DiagramWS.Document.Contains(WorkspacePrePasteObject) Then
            FORMWorkspace.DiagramWS.Document.DefaultLayer.MoveAfter(Nothing, WorkspacePrePasteObject)
        End If


    End Sub
    ''' <summary>
    ''' Grows the list by one. With 3 annotations, the count becomes 4 and ReDim Preserve resizes
    ''' the array to slots 0 to 4, keeping slots 1 to 3. The new CAnnotation wrapping goAnnot goes
    ''' in slot 4. The returned reference is the stored object, so setting its properties changes
    ''' the entry in the list.
    ''' </summary>
    Friend Function CreateNew(ByVal goAnnot As RENVEVIADiagramAnnotation) As CAnnotation
        ' This function creates a new annotation object and returns that object to the calling
        ' program so that it can set any properities of the object. Returns Nothing on error


        If EXE_Mode Then
            On Error Resume Next
        End If

        ' first increase the private variable that hold the number of anntotations
        Me.mvarNumAnnotations = Me.mvarNumAnnotations + 1

        ' now redimension the array of annoations to reflect the new one that is comming in
        ReDim Preserve Me.mvarAnnotate(Me.mvarNumAnnotations)

        ' finally create a new object in the array and initialize it
        Me.mvarAnnotate(Me.mvarNumAnnotations) = New CAnnotation(goAnnot)


        ' return the reference to the calling program
        CreateNew = Me.mvarAnnotate(Me.mvarNumAnnotations)


    End Function
    ''' <summary>
    ''' Renames a scenario inside each annotation's scenario data, slot by slot.
    ''' </summary>
    Friend Sub ChangeScenarioName(ByRef OldName As String, ByRef NewName As String)

        If EXE_Mode Then
            On Error Resume Next
        End If
        Dim i As Integer

        For i = 1 To Me.mvarNumAnnotations
            Me.mvarAnnotate(i).ChangeScenarioName(OldName, NewName)
        Next i


    End Sub
    ''' <summary>
    ''' Hit-tests a click against the annotations' leader lines, using their true end points and an
    ''' 8-pixel band converted with GetTwipsPerPixelX. Annotations owned by another form, hidden
    ''' ones and ones without a visible line are skipped. The first hit in slot order wins, and 0
    ''' means no hit.
    ''' </summary>
    Friend Function FindAnnotationClick(ByRef ActiveFormIndex As Integer, ByRef X As Single, ByRef Y As Single) As Integer
        ' This function loops through all the annotations and checks if X and Y
        ' fall on the line of any of them. It returns the index of the annotation if found.
        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim i, FoundAnnot As Integer
        Dim PixelClick As Single

        FoundAnnot = 0


        ' set the variable to account for a 8 pixel wide band centered around the line
        PixelClick = 8 * GetTwipsPerPixelX()

        For i = 1 To mvarNumAnnotations
            With Me.mvarAnnotate(i)
                ' The empty Then branch passes over annotations of other forms and hidden ones.
                If Not ActiveFormIndex = .OwnerForm Or .Hidden Then
                Else
                    If FoundAnnot = 0 And .ShowLine Then
                        If COMMON.IsMouseClickOnLine(X, Y, .TrueLineX1, .TrueLineY1, .TrueLineX2, .TrueLineY2, PixelClick) Then FoundAnnot = i
                    End If
                End If

            End With


            If FoundAnnot > 0 Then Exit For
        Next i

        ' return value of found annotation Index
        FindAnnotationClick = FoundAnnot


    End Function
    ''' <summary>
    ''' Maps an image index on one form back to a slot, and only the first match counts. A
    ''' VSDrawIndex of 0 matches the first annotation that has no image on that form.
    ''' </summary>
    Friend Function FindAnnotationNumber(ByRef ActiveFormIndex As Integer, ByRef VSDrawIndex As Integer) As Integer
        ' this function returns the index of Annotation based on the
        ' VSDraw Index number past in.  If the Index is not found then
        ' zero is returned


        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim i As Integer

        FindAnnotationNumber = 0

        For i = 1 To Me.mvarNumAnnotations
            If Me.mvarAnnotate(i).ImageIndex(ActiveFormIndex) = VSDrawIndex Then
                FindAnnotationNumber = i
                Exit For
            End If
        Next i


    End Function
    ''' <summary>
    ''' Returns the slot whose GoAnnotation is the same object as annot, or 0 when none matches or
    ''' the list is empty.
    ''' </summary>
    Friend Function FindAnnotationNumber(ByVal annot As RENVEVIADiagramAnnotation) As Integer
        ' this function returns the index of the Annotation that holds the
        ' diagram annotation passed in.  If it is not found then
        ' zero is returned


        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim i As Integer

        For i = 1 To Me.mvarNumAnnotations
            If Me.mvarAnnotate(i).GoAnnotation Is annot Then
                Return i
            End If
        Next i
        Return 0

    End Function
    ''' <summary>
    ''' Shifts an annotation by the given deltas. For example, DeltaX 5 and DeltaY -3 move both box
    ''' corners and both line end points 5 along X and -3 along Y.
    ''' </summary>
    Friend Sub MoveAnnotation(ByRef AnnotationNumber As Integer, ByRef DeltaX As Single, ByRef DeltaY As Single)
        ' This Sub finds the annotation specified by AnnotationNumer and updates
        ' its X1, Y1 data points by adding the appropriate delta values


        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim Loc As Integer

        ' Out-of-range numbers are ignored, including the 0 returned by a failed lookup.
        If AnnotationNumber < 1 Or AnnotationNumber > Me.mvarNumAnnotations Then
            Exit Sub
        End If

        ' An annotation anchored to a junction (type 1) or pipe (type 2) is left unmoved when that
        ' anchor object is itself selected.
        With Me.mvarAnnotate(AnnotationNumber)
            If .AnchorType = 1 Then
                If .AnchorObjTag > 0 Then
                    If JctObj(.AnchorObjTag).Selected Then Exit Sub
                End If
            ElseIf .AnchorType = 2 Then
                If .AnchorObjTag > 0 Then
                    If PipeObj(.AnchorObjTag).Selected Then Exit Sub
                End If

            End If
        End With

        With Me.mvarAnnotate(AnnotationNumber)
            ' When the line was the part clicked, only the leader line moves and the text box
            ' stays put; otherwise both move. CheckLocationProblems runs for the box (1) and the
            ' line (2) after each change, and its result is only stored in Loc.
            If Not .LineClicked Then
                .X1 = .X1 + DeltaX
                .Y1 = .Y1 + DeltaY
                .X2 = .X2 + DeltaX
                .Y2 = .Y2 + DeltaY
                Loc = .CheckLocationProblems(1)
            End If
            .LineX1 = .LineX1 + DeltaX
            .LineY1 = .LineY1 + DeltaY
            .LineX2 = .LineX2 + DeltaX
            .LineY2 = .LineY2 + DeltaY
            Loc = .CheckLocationProblems(2)

        End With

    End Sub
    ''' <summary>
    ''' Rebuilds the list from the loaded file, starting from an empty collection. GetInputLine
    ''' looks up a line by key: NumberOfAnnotations, then Annotation 1, Annotation 2 and so on, the
    ''' same keys SaveAllAnnotations writes. The local NumAnnotations holds the count read from the
    ''' file and hides the property of the same name.
    ''' </summary>
    Friend Sub ReadAllAnnotations(ByRef FileNum As Integer, ByRef ErrLocation As String, ByVal OrigFileAppNum As appNumbers, ByRef OrigFileVer As Single)

        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim Buf As String, TestBuf As String, Pos As Integer
        Dim tempNewAnnot As CAnnotation, i As Integer
        Dim NumAnnotations As Integer

        Pos = 0
        ErrLocation = ""

        Call Me.ClearAllAnnotations()

        TestBuf = "NumberOfAnnotations"
        Call GetInputLine(TestBuf, Pos, Buf, ErrLocation)
        ' The code treats Pos above 0 as the key being found. A missing count leaves
        ' NumAnnotations at 0, so no annotation is read.
        If Pos > 0 Then NumAnnotations = CInteger(Buf, False)

        For i = 1 To NumAnnotations
            TestBuf = "Annotation " & ToSTR(i)
            Call GetInputLine(TestBuf, Pos, Buf, ErrLocation)
            ' A missing Annotation n line is skipped, so the annotations after it take lower slots
            ' than their keys.
            If Pos > 0 Then
                tempNewAnnot = Me.CreateNew(New RENVEVIADiagramAnnotation)
                ' CreateNew has just put the new annotation in the top slot, so this is
                ' tempNewAnnot. ParseData fills it from Buf, given the file's application number
                ' and version.
                Call Me.mvarAnnotate(Me.mvarNumAnnotations).ParseData(Buf, OrigFileAppNum, OrigFileVer)
            End If
        Next i


    End Sub
    ''' <summary>
    ''' Writes the [ANNOTATIONS] section: a count line, then one line per slot in order, with
    ''' "Annotation n =" followed by that annotation's BuildData text. Nothing is written with no
    ''' annotations, which ReadAllAnnotations reads back as an empty list.
    ''' </summary>
    Friend Sub SaveAllAnnotations(ByRef FileNum As Integer)

        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim AnnotationNum As Integer, text As String

        If Me.mvarNumAnnotations = 0 Then Exit Sub
        PrintLine(FileNum, " ")
        PrintLine(FileNum, "[ANNOTATIONS]")
        PrintLine(FileNum, "NumberOfAnnotations =" & ToSTR(Me.mvarNumAnnotations))

        For AnnotationNum = 1 To Me.mvarNumAnnotations
            text = "Annotation " & ToSTR(AnnotationNum) & " =" & Me.mvarAnnotate(AnnotationNum).BuildData()
            PrintLine(FileNum, text)
        Next AnnotationNum


    End Sub
    ''' <summary>
    ''' ActionFlag picks the change for each axis enabled by ScaleHoriz or ScaleVert. 0 multiplies
    ''' the box coordinates by the scale factor, 1 mirrors them about the position passed in the
    ''' scale factor, and 2 adds HMovement or VMovement. Out-of-range slots are left alone, as are
    ''' annotations with no image on the form or with neither text nor text box shown.
    ''' </summary>
    Friend Sub ScaleFlipAnotation(ByRef ActiveFormIndex As Integer, ByRef AnnotationNumber As Integer, ByRef ActionFlag As Integer, ByRef ScaleHoriz As Boolean, ByRef ScaleVert As Boolean, ByRef HScaleFactor As Single, ByRef VScaleFactor As Single, Optional ByRef HMovement As Single = 0, Optional ByRef VMovement As Single = 0)
        ' This Sub scales, flips or moves the text box of a single annotation

        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim Temp As Single

        If AnnotationNumber < 1 Or AnnotationNumber > Me.mvarNumAnnotations Then
            Exit Sub
        End If


        If Me.mvarAnnotate(AnnotationNumber).ImageIndex(ActiveFormIndex) = 0 Then
            Exit Sub
        End If

        ' create a shorter reference object
        With Me.mvarAnnotate(AnnotationNumber)
            If .ShowTextBox Or .ShowText Then
                If ScaleHoriz Then
                    If ActionFlag = 0 Then
                        .X1 = .X1 * HScaleFactor
                        .X2 = .X2 * HScaleFactor
                    ElseIf ActionFlag = 1 Then
                        ' Mirroring also swaps the ends, so X1 stays the smaller value. With X1
                        ' 10, X2 30 and axis 50, X2 becomes 10 + 2*(50-10) = 90 and X1 becomes 30
                        ' + 2*(50-30) = 70.
                        Temp = .X2
                        .X2 = .X1 + 2 * (HScaleFactor - .X1)
                        .X1 = Temp + 2 * (HScaleFactor - Temp)
                    ElseIf ActionFlag = 2 Then
                        .X1 = .X1 + HMovement
                        .X2 = .X2 + HMovement
                    End If
                End If
                If ScaleVert Then
                    If ActionFlag = 0 Then
                        .Y1 = .Y1 * VScaleFactor
                        .Y2 = .Y2 * VScaleFactor
                    ElseIf ActionFlag = 1 Then
                        Temp = .Y2
                        .Y2 = .Y1 + 2 * (VScaleFactor - .Y1)
                        .Y1 = Temp + 2 * (VScaleFactor - Temp)
                    ElseIf ActionFlag = 2 Then
                        .Y1 = .Y1 + VMovement
                        .Y2 = .Y2 + VMovement
                    End If
                End If
            End If

            If .ShowLine Then



            End If
        End With


    End Sub
    ''' <summary>
    ''' Marks the annotation in the given slot as selected; out-of-range slots are ignored.
    ''' </summary>
    Friend Sub SelectAnnotation(ByRef ActiveFormIndex As Integer, ByRef AnnotationNumber As Integer)
        ' This Sub marks the Annotation as selected


        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim Frm As Form


        If AnnotationNumber < 1 Or AnnotationNumber > Me.mvarNumAnnotations Then
            Exit Sub
        End If

        Select Case ActiveFormIndex
            Case 1
                Frm = FORMWorkspace
            Case 2
                Frm = FORMVisual

        End Select


        Dim DragBoxWidth As Double

        With Me.mvarAnnotate(AnnotationNumber)

            If .ShowTextBox Or .ShowText Then

                If .ShowTextBox Then
                    DragBoxWidth = .BorderThickness * GetTwipsPerPixelX() / 2
                Else
                    DragBoxWidth = 0
                End If

            End If

            If .ShowLine Then
            End If
            .Selected = True
        End With

        Frm = Nothing

    End Sub
    Friend Sub HideHandles(ByRef ActiveFormIndex As Integer)


        If EXE_Mode Then
            On Error Resume Next
        End If


        Dim Frm As Form
        Select Case ActiveFormIndex
            Case 1
                Frm = FORMWorkspace
            Case 2
                Frm = FORMVisual

        End Select


        Frm = Nothing

    End Sub

    ''' <summary>
    ''' Resizes the annotation box by dragging a handle, and only when ResetXYValues is set. Handle
    ''' 0 moves (X1,Y1), 1 moves (X2,Y1), 2 moves (X2,Y2) and 3 moves (X1,Y2), each by DeltaX and
    ''' DeltaY.
    ''' </summary>
    Friend Sub Stretch(ByRef ActiveFormIndex As Integer, ByRef AnnotationNumber As Integer, ByRef HandleIndex As Integer, ByRef DeltaX As Single, ByRef DeltaY As Single, ByRef ResetXYValues As Boolean)


        If EXE_Mode Then
            On Error Resume Next
        End If


        Dim CurrSelect As CAnnotation
        Dim PB As System.Windows.Forms.PictureBox

        Dim ScaleFactor As Single
        Dim Temp As Single
        Dim PrevForeColor As System.Drawing.Color
        If AnnotationNumber < 1 Or AnnotationNumber > Me.mvarNumAnnotations Then
            Exit Sub
        End If

        CurrSelect = Me.mvarAnnotate(AnnotationNumber)
        If ActiveFormIndex = 1 Then
            ScaleFactor = FORMWorkspace.Zoom
        ElseIf ActiveFormIndex = 2 Then
            ScaleFactor = FORMVisual.Zoom

        End If

        PrevForeColor = PB.ForeColor

        PB.ForeColor = PB.BackColor
        If PB.ForeColor = System.Drawing.Color.Black Then PB.ForeColor = System.Drawing.Color.White

        Select Case HandleIndex
            Case 0
                Select Case CurrSelect.Shape
                    Case Else

                        If ResetXYValues Then
                            CurrSelect.X1 += DeltaX
                            CurrSelect.Y1 += DeltaY
                        End If
                End Select


            Case 1
                Select Case CurrSelect.Shape
                    Case Else

                        If ResetXYValues Then
                            CurrSelect.X2 += DeltaX
                            CurrSelect.Y1 += DeltaY
                        End If
                End Select
            Case 2
                Select Case CurrSelect.Shape
                    Case Else
                        If ResetXYValues Then
                            CurrSelect.X2 += DeltaX
                            CurrSelect.Y2 += DeltaY
                        End If
                End Select
            Case 3
                Select Case CurrSelect.Shape
                    Case Else
                        If ResetXYValues Then
                            CurrSelect.X1 += DeltaX
                            CurrSelect.Y2 += DeltaY
                        End If
                End Select
            Case 4
                If CurrSelect.ShowStartArrow Then

                End If
            Case 5
        End Select

        ' Puts the corners back in order so that X1 <= X2 and Y1 <= Y2. For example, dragging
        ' handle 0 with X1 10, X2 30 and DeltaX 25 gives X1 35, which the swap turns into X1 30
        ' and X2 35.
        If ResetXYValues Then
            If CurrSelect.X1 > CurrSelect.X2 Then
                Temp = CurrSelect.X1
                CurrSelect.X1 = CurrSelect.X2
                CurrSelect.X2 = Temp
            End If
            If CurrSelect.Y1 > CurrSelect.Y2 Then
                Temp = CurrSelect.Y1
                CurrSelect.Y1 = CurrSelect.Y2
                CurrSelect.Y2 = Temp
            End If
        End If

        PB.ForeColor = PrevForeColor
        CurrSelect = Nothing
        PB.Image = Nothing


    End Sub

    ''' <summary>
    ''' Deletes the annotation in a slot. First its diagram objects and its image indexes on both
    ''' forms are released; then, unless ImageOnly is set, the slot itself is removed from the list.
    ''' </summary>
    Friend Sub SwitchAndDeleteAnnotation(ByRef AnnotationNumber As Integer, Optional ByRef ImageOnly As Boolean = False, Optional ByVal RemoveGoAnnotation As Boolean = True)
        ' this routine removes the diagram object and resets the annot image index,
        ' then deletes the annotation from the list unless ImageOnly is set
        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim TempIndex As Integer

        If AnnotationNumber < 1 Or AnnotationNumber > Me.mvarNumAnnotations Then
            Exit Sub
        End If


        With Me.mvarAnnotate(AnnotationNumber)

            ' The diagram object and its line are removed only when the object is in a document
            ' and RemoveGoAnnotation is True; the line is removed first, then the annotation.
            If ((CType(.GoAnnotation, GoObject).Document Is Nothing)) Then

            Else
                If (RemoveGoAnnotation) Then
                    CType(.GoAnnotation, GoObject).Document.Remove(.GoAnnotation.Line)
                    CType(.GoAnnotation, GoObject).Document.Remove(.GoAnnotation)
                End If

            End If
            ' Frees the workspace index while keeping the indexes in use packed from 1 to the
            ' counter, by giving the freed index to the holder of the highest one. With 3
            ' workspace images, deleting the holder of 1 gives the holder of 3 index 1, and the
            ' counter drops to 2. A selected annotation is first deselected and removed from
            ' SelectedObjs by its slot.
            If .ImageIndex(1) > 0 Then
                If .Selected Then
                    .Selected = False
                    SelectedObjs.RemoveSelectedAnnotation(AnnotationNumber)
                End If
                If Me.mvarNumWkspAnnotObj > 1 Then
                    If TempIndex = 0 Then
                        For TempIndex = 1 To Me.mvarNumAnnotations
                            If Me.mvarAnnotate(TempIndex).ImageIndex(1) = Me.mvarNumWkspAnnotObj Then
                                Exit For
                            End If
                        Next TempIndex
                    End If
                    ' When the search finds nothing, the For loop leaves TempIndex at count + 1,
                    ' which this test rejects. When the annotation being deleted holds the highest
                    ' index itself, nothing is reassigned.
                    If TempIndex > 0 And TempIndex <= mvarNumAnnotations And TempIndex <> AnnotationNumber Then
                        Me.mvarAnnotate(TempIndex).ImageIndex(1) = .ImageIndex(1)
                    End If
                End If
                Me.mvarNumWkspAnnotObj = Me.mvarNumWkspAnnotObj - 1
                .ImageIndex(1) = 0
            End If

            ' The same repacking for the visual form's image indexes.
            If .ImageIndex(2) > 0 Then
                ' Reset because the workspace search above may have left TempIndex nonzero.
                TempIndex = 0
                If Me.mvarNumVRAnnotObj > 1 Then
                    If TempIndex = 0 Then
                        For TempIndex = 1 To Me.mvarNumAnnotations
                            If Me.mvarAnnotate(TempIndex).ImageIndex(2) = Me.mvarNumVRAnnotObj Then
                                Exit For
                            End If
                        Next TempIndex
                    End If
                    If TempIndex > 0 And TempIndex <= mvarNumAnnotations And TempIndex <> AnnotationNumber Then
                        Me.mvarAnnotate(TempIndex).ImageIndex(2) = .ImageIndex(2)
                    End If


                End If
                Me.mvarNumVRAnnotObj = Me.mvarNumVRAnnotObj - 1
                .ImageIndex(2) = 0
            End If

        End With

        ' The freed slot is filled by the annotation from the last slot, and the array shrinks by
        ' one. With 5 annotations, deleting slot 2 moves annotation 5 into slot 2 and leaves 4, so
        ' any slot number held elsewhere for the old slot 5 no longer applies. Deleting the last
        ' slot copies it onto itself before clearing it.
        If Not ImageOnly Then
            Me.mvarAnnotate(AnnotationNumber) = Me.mvarAnnotate(Me.mvarNumAnnotations)
            Me.mvarAnnotate(Me.mvarNumAnnotations) = Nothing
            Me.mvarNumAnnotations = Me.mvarNumAnnotations - 1
            ReDim Preserve Me.mvarAnnotate(Me.mvarNumAnnotations)
        End If


    End Sub

#Region " Class Constructors and Destructors "
    ''' <summary>
    ''' Sets both image counters to 0; the annotation count and the array start at their defaults of
    ''' 0 and Nothing.
    ''' </summary>
    Private Sub Class_Initialize_Renamed()

        ' class initialize procedure - fires when object of this clas is firat created
        Me.mvarNumWkspAnnotObj = 0
        Me.mvarNumVRAnnotObj = 0
    End Sub
    Friend Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub

    Private Sub Class_Terminate_Renamed()
        Call Me.ClearAllAnnotations()
    End Sub
    ''' <summary>
    ''' On finalization the collection is emptied through ClearAllAnnotations, which also clears the
    ''' images on both forms.
    ''' </summary>
    Protected Overrides Sub Finalize()
        Class_Terminate_Renamed()
        MyBase.Finalize()
    End Sub
#End Region

End Class
