' Builds the tee/wye junction dialog's arrangement diagram as a bitmap from the junction type,
' Rotation and Flip, and places the dialog's combos and labels to match that layout. It also loads
' junction data from a listed custom junction type, or from another junction through a same-as
' dialog. Other handlers validate the inputs before closing, handle the keyboard shortcuts, and
' prepare the form before loading. LoadFlag is the shared guard: it is raised while
' Load_TeeWyeData refills the controls, and handlers that check it return early. FormJctObj holds
' the form's junction data, and the JctObj(0) slot serves as the exchange object for copying.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic

Partial Friend Class TeeWyeForm
    Inherits System.Windows.Forms.Form

    Implements iCommonJunctionForm

    ''' <summary>
    ''' Read only in SetupFormBeforeLoad, where ForeColor is applied while this is still False;
    ''' nothing here sets it.
    ''' </summary>
    Friend AFTListBoxesInitialized As Boolean

    ''' <summary>
    ''' Composes the diagram in layers: the base image is drawn in a rotated frame, then the frame
    ''' is restored and the A, B, C and angle images are drawn at pixel positions chosen per
    ''' Rotation, flip axis and Tee. Labels therefore stay upright whatever the rotation, and every
    ''' position below is in unrotated bitmap pixels.
    ''' </summary>
    Private Function GetArrangementDiagram(Tee As Integer) As Bitmap
        Dim Background As Bitmap
        Dim shape As System.Drawing.Graphics
        Dim RotationCenterX As Single
        Dim RotationCenterY As Single
        Dim Tee_ACLoc As Point
        Dim Tee_BLoc As Point
        Dim Tee_CLoc As Point
        Dim Tee_AngleLoc As Point
        Dim Tee_AngleUGDLoc As Point
        Dim Tee_CurveTextLoc As Point
        Dim Tee_AngleRotate As Integer
        Dim RotateTextFlag As Boolean

        ' Drawing goes onto a clone, so the background resource object itself is not painted on.
        Background = My.Resources.Tee_Background.Clone

        shape = System.Drawing.Graphics.FromImage(Background)

        'rotate arrangement
        RotationCenterX = 64
        RotationCenterY = 64
        ' Rotation 1, 2 and 3 turn the frame 90, 180 and 270 degrees clockwise about (64,64). Any
        ' other value, including -1 and 0, leaves it unrotated.
        shape.TranslateTransform(RotationCenterX, RotationCenterY)
        Select Case Rotation
            Case 1 'rotate 90 degrees clockwise
                shape.RotateTransform(90)
            Case 2 'rotate 180 degrees
                shape.RotateTransform(180)
            Case 3 'rotate 270 degrees clockwise
                shape.RotateTransform(270)
        End Select
        shape.TranslateTransform(-RotationCenterX, -RotationCenterY)

        'Jct Base
        Select Case Tee
            ' Tee picks the base image: 0 sharp, 1 round, 2 area-change (with a mirrored variant
            ' when Flip is set) and 3 wye resources. Any other value draws no base.
            Case 0
                shape.DrawImage(My.Resources.Tee_Sharp_Base, New Point(0, 0))
            Case 1
                shape.DrawImage(My.Resources.Tee_Round_Base, New Point(0, 0))
            Case 2
                If Flip Then
                    shape.DrawImage(My.Resources.Tee_AreaChange_Flip_Base, New Point(0, 0))
                Else
                    shape.DrawImage(My.Resources.Tee_AreaChange_Base, New Point(0, 0))
                End If
            Case 3
                shape.DrawImage(My.Resources.Tee_Wye_Base, New Point(0, 0))
        End Select

        'rotate arrangement back
        shape.TranslateTransform(RotationCenterX, RotationCenterY)
        ' Applies the opposite rotation about the same centre, so the later label draws are
        ' unaffected by the arrangement's rotation.
        Select Case Rotation
            Case 1 'rotate 90 degrees clockwise
                shape.RotateTransform(-90)
            Case 2 'rotate 180 degrees
                shape.RotateTransform(-180)
            Case 3 'rotate 270 degrees clockwise
                shape.RotateTransform(-270)
        End Select
        shape.TranslateTransform(-RotationCenterX, -RotationCenterY)

        'determine the loc of A,B and C

        RotateTextFlag = False
        Tee_AngleRotate = 0
        ' -1 and 0 share the unrotated layout. For Rotation 0 and 2 the flip counts only when the
        ' button reads "Flip X". For 1 and 3 it counts only when it reads "Flip Y".
        Select Case (Rotation)
            Case -1, 0
                Tee_CLoc = New Point(58, 91)
                If Flip And (BTN_Flip.Text = "Flip X") Then
                    Tee_ACLoc = New Point(100, If(Tee = 3, 15, 30))
                    ' Nested If picks per Tee. For example, with Tee=2 the B label lands at
                    ' (16,36), with Tee=3 at (19,10), and otherwise at (16,26).
                    Tee_BLoc = New Point(If(Tee = 3, 19, 16), If(Tee = 2, 36, If(Tee = 3, 10, 26)))
                    ' Tee_CurveTextLoc is set only for Tee 1, which matches the single place it is
                    ' drawn.
                    If Tee = 1 Then Tee_CurveTextLoc = New Point(4, 60)
                    If Tee = 3 Then
                        Tee_AngleLoc = New Point(58, 20)
                        RotateTextFlag = True
                        Tee_AngleRotate = 135
                        Tee_AngleUGDLoc = New Point(50, 2)
                    Else
                        Tee_AngleLoc = New Point(86, 63)
                        RotateTextFlag = True
                        Tee_AngleRotate = -90
                        Tee_AngleUGDLoc = New Point(85, 58)
                    End If
                Else
                    Tee_ACLoc = New Point(If(Tee = 3, 19, 16), If(Tee = 3, 15, 30))
                    Tee_BLoc = New Point(100, If(Tee = 2, 36, If(Tee = 3, 12, 26)))
                    If Tee = 1 Then Tee_CurveTextLoc = New Point(85, 63)
                    If Tee = 3 Then
                        Tee_AngleLoc = New Point(58, 20)
                        RotateTextFlag = True
                        Tee_AngleRotate = 135
                        Tee_AngleUGDLoc = New Point(50, 2)
                    Else
                        Tee_AngleLoc = New Point(25, 61)
                        Tee_AngleUGDLoc = New Point(11, 58)
                    End If
                End If
            Case 1
                Tee_CLoc = New Point(30, 57)
                If Flip And (BTN_Flip.Text = "Flip Y") Then
                    Tee_ACLoc = New Point(If(Tee = 3, 96, 87), If(Tee = 3, 93, 100))
                    Tee_BLoc = New Point(If(Tee = 2, 77, If(Tee = 3, 95, 87)), If(Tee = 3, 20, 11))
                    If Tee = 1 Then Tee_CurveTextLoc = New Point(30, 10)
                    If Tee = 3 Then
                        Tee_AngleLoc = New Point(95, 59)
                        RotateTextFlag = True
                        Tee_AngleRotate = 225
                        Tee_AngleUGDLoc = New Point(95, 50)
                    Else
                        Tee_AngleLoc = New Point(55, 88)
                        Tee_AngleUGDLoc = New Point(40, 86)
                    End If
                Else
                    Tee_ACLoc = New Point(If(Tee = 3, 96, 87), If(Tee = 3, 21, 11))
                    Tee_BLoc = New Point(If(Tee = 2, 77, If(Tee = 3, 95, 87)), If(Tee = 3, 87, 100))
                    If Tee = 1 Then Tee_CurveTextLoc = New Point(30, 85)
                    If Tee = 3 Then
                        Tee_AngleLoc = New Point(95, 59)
                        RotateTextFlag = True
                        Tee_AngleRotate = 225
                        Tee_AngleUGDLoc = New Point(95, 50)
                    Else
                        Tee_AngleLoc = New Point(55, 27)
                        RotateTextFlag = True
                        Tee_AngleRotate = 90
                        Tee_AngleUGDLoc = New Point(40, 11)
                    End If
                End If
            Case 2
                Tee_CLoc = New Point(60, 30)
                If Flip And (BTN_Flip.Text = "Flip X") Then
                    Tee_ACLoc = New Point(If(Tee = 3, 24, 16), If(Tee = 3, 95, 87))
                    Tee_BLoc = New Point(If(Tee = 3, 96, 100), If(Tee = 2, 72, If(Tee = 3, 90, 82)))
                    If Tee = 1 Then Tee_CurveTextLoc = New Point(86, 36)
                    Tee_AngleLoc = New Point(27, 56)
                    If Tee = 3 Then
                        Tee_AngleLoc = New Point(57, 95)
                        RotateTextFlag = True
                        Tee_AngleRotate = -45
                        Tee_AngleUGDLoc = New Point(49, 96)
                    Else
                        Tee_AngleLoc = New Point(27, 56)
                        RotateTextFlag = True
                        Tee_AngleRotate = 90
                        Tee_AngleUGDLoc = New Point(13, 40)
                    End If
                Else
                    Tee_ACLoc = New Point(If(Tee = 3, 95, 100), If(Tee = 3, 95, 87))
                    Tee_BLoc = New Point(If(Tee = 3, 25, 16), If(Tee = 2, 72, If(Tee = 3, 90, 82)))
                    If Tee = 1 Then Tee_CurveTextLoc = New Point(4, 36)
                    If Tee = 3 Then
                        Tee_AngleLoc = New Point(57, 95)
                        RotateTextFlag = True
                        Tee_AngleRotate = -45
                        Tee_AngleUGDLoc = New Point(49, 96)
                    Else
                        Tee_AngleLoc = New Point(90, 56)
                        RotateTextFlag = True
                        Tee_AngleRotate = 180
                        Tee_AngleUGDLoc = New Point(86, 42)
                    End If
                End If
            Case 3
                Tee_CLoc = New Point(95, 58)
                If Flip And (BTN_Flip.Text = "Flip Y") Then
                    Tee_ACLoc = New Point(If(Tee = 3, 25, 31), If(Tee = 3, 23, 14))
                    Tee_BLoc = New Point(If(Tee = 2, 41, If(Tee = 3, 25, 31)), If(Tee = 3, 88, 95))
                    If Tee = 1 Then Tee_CurveTextLoc = New Point(65, 88)
                    If Tee = 3 Then
                        Tee_AngleLoc = New Point(19, 58)
                        RotateTextFlag = True
                        Tee_AngleRotate = 45
                        Tee_AngleUGDLoc = New Point(2, 48)
                    Else
                        Tee_AngleLoc = New Point(60, 27)
                        RotateTextFlag = True
                        Tee_AngleRotate = 180
                        Tee_AngleUGDLoc = New Point(58, 13)
                    End If
                Else
                    Tee_ACLoc = New Point(If(Tee = 3, 25, 31), If(Tee = 3, 90, 100))
                    Tee_BLoc = New Point(If(Tee = 2, 41, If(Tee = 3, 25, 31)), If(Tee = 3, 18, 11))
                    If Tee = 1 Then Tee_CurveTextLoc = New Point(65, 10)
                    If Tee = 3 Then
                        Tee_AngleLoc = New Point(19, 58)
                        RotateTextFlag = True
                        Tee_AngleRotate = 45
                        Tee_AngleUGDLoc = New Point(2, 48)
                    Else
                        Tee_AngleLoc = New Point(59, 89)
                        RotateTextFlag = True
                        Tee_AngleRotate = -90
                        Tee_AngleUGDLoc = New Point(57, 86)
                    End If
                End If
        End Select

        ' Each letter and the alpha image use the highlight resource while its matching *_selected
        ' flag is set.
        shape.DrawImage(If(A_selected, My.Resources.Tee_A_Highlight, My.Resources.Tee_A), Tee_ACLoc)
        shape.DrawImage(If(B_selected, My.Resources.Tee_B_Highlight, My.Resources.Tee_B), Tee_BLoc)
        shape.DrawImage(If(C_selected, My.Resources.Tee_C_Highlight, My.Resources.Tee_C), Tee_CLoc)
        If Tee = 1 Then
            shape.DrawImage(My.Resources.Tee_Curve_Text, Tee_CurveTextLoc)
        End If
        shape.DrawImage(If(Alpha_selected, My.Resources.Tee_Alpha_Highlight, My.Resources.Tee_Alpha), Tee_AngleLoc)

        ' Rotates the angle image about the point 15 px right and down of its drawing origin. For
        ' example, UGD loc (50,2) with 135 degrees pivots at (65,17). This transform is applied
        ' last, so it affects only the final draw.
        If RotateTextFlag Then
            shape.TranslateTransform(15 + Tee_AngleUGDLoc.X, 15 + Tee_AngleUGDLoc.Y)
            shape.RotateTransform(Tee_AngleRotate)
            shape.TranslateTransform(-15 - Tee_AngleUGDLoc.X, -15 - Tee_AngleUGDLoc.Y)
        End If
        shape.DrawImage(My.Resources.Tee_Angle, Tee_AngleUGDLoc)
        ' The Graphics is released before the bitmap is returned; the caller owns the returned
        ' bitmap.
        shape.Dispose()
        GetArrangementDiagram = Background
    End Function

    Private Sub CHK_SyncArrangement_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_SyncArrangement.CheckStateChanged
        ' Only checking the box syncs. The rotation is copied from the junction's icon rotation,
        ' then the graphics are redrawn through ChangeGraphics(False). Unchecking changes nothing.
        If CHK_SyncArrangement.CheckState = System.Windows.Forms.CheckState.Checked Then
            Rotation = FormJctObj.IconRotation
            ChangeGraphics(False)
        End If
    End Sub

    Private Sub CMB_CustomList_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_CustomList.SelectedIndexChanged
        Dim CustomIndex As Integer
        ' In EXE_Mode, runtime errors in this handler are skipped rather than raised.
        If EXE_Mode Then
            On Error Resume Next
        End If
        ' Returns early when "(None)" is chosen or nothing is selected.
        If CMB_CustomList.Text = "(None)" Or CMB_CustomList.SelectedIndex < 0 Then Exit Sub
        'load the "state" data for listed custom junction type
        If LoadFlag Then Exit Sub
        ' Raising LoadFlag here also makes re-entrant calls of this handler return at the check
        ' above.
        LoadFlag = True

        'find custom type name
        CustomIndex = GetCustomCompIndex(CMB_CustomList.Text)
        ' Index 0 and below count as not found. LoadFlag must be lowered on this path, or later
        ' handlers that check it would stay blocked.
        If CustomIndex <= 0 Then
            ShowMessage("Could not find specified custom junction type in user database.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            LoadFlag = False
            Exit Sub
        End If

        LoadDataFromCustomObj(CustomIndex)

    End Sub

    ''' <summary>
    ''' Copies a custom junction type into the form. The custom object's data is set up, copied into
    ''' FormJctObj, and snapshotted, then the custom data is unloaded and the controls are reloaded
    ''' while LoadFlag is up.
    ''' </summary>
    Private Sub LoadDataFromCustomObj(ByRef CustomIndex As Integer)
        Dim CustomObj As CCustomJct
        'sets up all the junction data from custom junction object

        If EXE_Mode Then
            On Error Resume Next
        End If

        ' Set again because this routine may be reached without the caller having raised the flag.
        LoadFlag = True

        CustomObj = CustomJctObj(CustomIndex)

        CustomObj.SetUpCustomData(0, "")
        FormJctObj.SetInternalToCustomJct(CustomJctObj(CustomIndex))
        ' OriginalCustomData is taken right after the custom values are applied, before any edits,
        ' as the built type data of the junction.
        OriginalCustomData = FormJctObj.JTeeWye.BuildJctTypeData(True)
        FormJctObj.CustomName = CustomJctObj(CustomIndex).CustomName

        TransferOptimizationData()
        ' Unloaded only after the transfer above has read from it.
        Call CustomJctObj(CustomIndex).UnloadCustomData()
        Load_TeeWyeData()
        LoadFlag = False
        ' HighlightOn uses -1 for on, so this re-runs the highlight toggling only when
        ' highlighting is active.
        If HighlightOn = -1 Then Call ToggleHighlightTwice()

    End Sub

    ''' <summary>
    ''' Swallows every keypress, so the Same As list changes only by picking an entry.
    ''' </summary>
    Private Sub CMB_SameAs_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CMB_SameAs.KeyPress
        e.Handled = True
    End Sub


    Private Sub CMB_SameAs_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_SameAs.SelectedIndexChanged
        If EXE_Mode Then
            On Error Resume Next
        End If

        If LoadFlag Then Exit Sub


        Dim SelectText As String = CMB_SameAs.Text

        ' An empty text ends the handler, which also covers the combo being cleared at the end of
        ' this routine.
        If String.IsNullOrEmpty(SelectText) Then Exit Sub

        Dim LocalJctIndex As Integer
        Dim LocalJctTag As Integer

        ' The parent entry is recognised only when its text matches and it sits at index 0. It is
        ' copied with tag 0 and the parent flag set.
        If (SelectText = "Parent Junction Data") And (CMB_SameAs.SelectedIndex = 0) Then
            LocalJctIndex = CMB_SameAs.AFTListSelectedValue
            Call CopyOtherJct(LocalJctIndex, 0, True)
        Else
            LocalJctIndex = CMB_SameAs.AFTListSelectedValue
            LocalJctTag = JctObj(LocalJctIndex).Number
            ' Choosing the junction being edited does nothing, and the selection is left in place.
            If LocalJctIndex = CurrentJctIndex Then Exit Sub

            'have the user get the info from the junction selected
            Call CopyOtherJct(LocalJctIndex, LocalJctTag, False)
        End If

        ' Clears the selection so the same entry can be picked again to repeat a copy.
        CMB_SameAs.SelectedIndex = -1
        If HighlightOn = -1 Then Call ToggleHighlightTwice()
    End Sub

    ''' <summary>
    ''' Stages the form's current data in JctObj(0) and opens PipeSameAsForm on it. Unless the user
    ''' cancels, it copies JctObj(0) back into FormJctObj and reloads the controls.
    ''' </summary>
    Private Sub CopyOtherJct(ByRef OtherJctIndex As Integer, ByRef OtherJctTag As Integer, ByRef CopyParentData As Boolean)
        Dim SameAsForm As PipeSameAsForm

        If EXE_Mode Then
            On Error Resume Next
        End If
        ' Index 0 names no source junction, so nothing is copied.
        If OtherJctIndex = 0 Then Exit Sub

        'make sure we are not copying pipe data from parent junction if current Jct is parent Jct
        If CopyParentData And CurrentJctIndex = 0 Then Exit Sub

        'need to load a jct obj with this jcts data........
        If CurrentJctIndex > 0 Or JctObj(0) Is Nothing Then
            ' When editing an existing junction, or when the slot is empty, a fresh object of
            ' junction type 7 is placed in slot 0. With CurrentJctIndex 0 and an existing object,
            ' that object is reused.
            JctObj(0) = Nothing
            JctObj(0) = New CJctCommon
            Call JctObj(0).InitializeJctType(7)
        End If
        ' The form's controls are transferred first, so the copy into slot 0 holds any unsaved
        ' edits.
        Call Transfer_TeeWye_Data(False)
        Call JctObj(0).CopyMeFrom(FormJctObj, 5)

        'now can post form to work with
        SameAsForm = New PipeSameAsForm
        With SameAsForm
            .OtherObjTag = OtherJctTag
            .OtherObjIndex = OtherJctIndex
            If CopyParentData Then
                .OtherJctType = FormJctObj.JctType
                .ShowJctSameAsParent(Me)
            Else
                .ShowJctSameAs(Me)
            End If

            ' On cancel, slot 0 is released only for an existing junction, and FormJctObj is left
            ' untouched.
            If .Cancelled Then
                If CurrentJctIndex > 0 Then JctObj(0) = Nothing
                SameAsForm = Nothing
                Exit Sub
            End If
        End With

        SameAsForm = Nothing
        ' The result is copied back with the same argument 5 used when staging, then the controls
        ' are reloaded under LoadFlag so change handlers skip.
        FormJctObj.CopyMeFrom(JctObj(0), 5)
        LoadFlag = True
        Load_TeeWyeData()
        LoadFlag = False
        ' Slot 0 is kept when CurrentJctIndex is 0 and released otherwise, as on the cancel path.
        If CurrentJctIndex > 0 Then JctObj(0) = Nothing
        If HighlightOn = -1 Then Call ToggleHighlightTwice()
    End Sub


    ''' <summary>
    ''' Maps a location index 0–3 to a combo X pixel. A "Flip X" flip swaps indices 1 and 3 (30 and
    ''' 258), while 0 and 2 stay at 140. Any other index returns the Integer default 0.
    ''' </summary>
    Private Function ComboX(ByRef LocX As Integer) As Integer

        If (Flip And (BTN_Flip.Text = "Flip X")) Then

            Select Case LocX
                Case 0
                    ComboX = 140
                Case 1
                    ComboX = 30
                Case 2
                    ComboX = 140
                Case 3
                    ComboX = 258
            End Select
        Else
            Select Case LocX
                Case 0
                    ComboX = 140
                Case 1
                    ComboX = 258
                Case 2
                    ComboX = 140
                Case 3
                    ComboX = 30
            End Select
        End If

    End Function

    ''' <summary>
    ''' Maps a location index to a combo Y pixel. Under a "Flip Y" flip, 0 and 2 swap (233 and 69)
    ''' and 1 and 3 both sit at 152. Unflipped, 1 and 3 depend on Rotation: 125 for -1 or 0, 183 for
    ''' 2, and 152 otherwise. Other indices give 0.
    ''' </summary>
    Private Function ComboY(ByRef LocY As Integer) As Integer
        If (Flip And (BTN_Flip.Text = "Flip Y")) Then
            Select Case LocY
                Case 0
                    ComboY = 233
                Case 1
                    ComboY = 152
                Case 2
                    ComboY = 69
                Case 3
                    ComboY = 152
            End Select

        Else
            Select Case LocY
                Case 0
                    ComboY = 69
                Case 1
                    ' For example, Rotation 2 with index 3 unflipped yields 183, while Rotation 1
                    ' or 3 falls to 152.
                    If Rotation = 0 Or Rotation = -1 Then
                        ComboY = 125
                    ElseIf Rotation = 2 Then
                        ComboY = 183
                    Else
                        ComboY = 152
                    End If
                Case 2
                    ComboY = 233
                Case 3
                    If Rotation = 0 Or Rotation = -1 Then
                        ComboY = 125
                    ElseIf Rotation = 2 Then
                        ComboY = 183
                    Else
                        ComboY = 152
                    End If
            End Select
        End If

    End Function

    ''' <summary>
    ''' Label X counterpart of ComboX with the same index swap under "Flip X". Labels sit about 13
    ''' to 16 px left of their combo, for example 244 against 258 and 14 against 30.
    ''' </summary>
    Private Function LabelX(ByRef LocX As Integer) As Integer

        If (Flip And (BTN_Flip.Text = "Flip X")) Then
            Select Case LocX
                Case 0
                    LabelX = 127
                Case 1
                    LabelX = 14
                Case 2
                    LabelX = 127
                Case 3
                    LabelX = 244
            End Select
        Else

            Select Case LocX
                Case 0
                    LabelX = 126
                Case 1
                    LabelX = 244
                Case 2
                    LabelX = 127
                Case 3
                    LabelX = 14
            End Select
        End If

    End Function

    ''' <summary>
    ''' Label Y counterpart of ComboY, following the same branches with each value 3 px lower. For
    ''' example, 125 becomes 128 and 183 becomes 186. Indices outside 0–3 give 0.
    ''' </summary>
    Private Function LabelY(ByRef LocY As Integer) As Integer
        If (Flip And (BTN_Flip.Text = "Flip Y")) Then
            Select Case LocY
                Case 0
                    LabelY = 236
                Case 1
                    LabelY = 155
                Case 2
                    LabelY = 72
                Case 3
                    LabelY = 155
            End Select
        Else
            Select Case LocY
                Case 0
                    LabelY = 72
                Case 1
                    If Rotation = 0 Or Rotation = -1 Then
                        LabelY = 128
                    ElseIf Rotation = 2 Then
                        LabelY = 186
                    Else
                        LabelY = 155
                    End If
                Case 2
                    LabelY = 236
                Case 3
                    If Rotation = 0 Or Rotation = -1 Then
                        LabelY = 128
                    ElseIf Rotation = 2 Then
                        LabelY = 186
                    Else
                        LabelY = 155
                    End If
            End Select
        End If


    End Function

    ''' <summary>
    ''' Returns -1 when every check passes and 0 when the form must stay open. CloseFormFlag starts
    ''' True, and each check may set RetryFlag.
    ''' </summary>
    Private Function DataOnCloseOK() As Integer
        Dim RetryFlag As Boolean
        If EXE_Mode Then
            On Error Resume Next
        End If
        DataOnCloseOK = -1

        CloseFormFlag = True

        RetryFlag = False

        'check jct number
        If CurrentJctIndex > 0 Then
            ' For an existing junction, a blank number is restored from the stored junction
            ' instead of failing. A non-blank number goes to ChkJctNum. New junctions (index 0)
            ' skip this check.
            If String.IsNullOrEmpty(TXT_JctNumber.Text) Then
                TXT_JctNumber.Text = ToSTR(JctObj(CurrentJctIndex).Number)
            Else
                Call ChkJctNum(Me, RetryFlag)
            End If
        End If

        Call CheckSpecWinPressure(TXT_InitialPressure, CMB_InitialPressureUnits, "Initial Pressure", RetryFlag, OPT_InitialPressure_Pressure.Checked)
        Call CheckSpecWinTemperature(TXT_InitialTemperature, CMB_InitialTemperatureUnits, RetryFlag)
        ' The pipe angle is checked against number bounds 15 and 165. The design factor has an
        ' exclusive lower bound of 0 and the program default as its upper bound.
        Call CheckParameterMagnitude(TXT_Angle, "Pipe Angle", 15, magnitudeValueTypeEnum.NumberValue, 165, magnitudeValueTypeEnum.NumberValue, RetryFlag, False)
        Call CheckParameterMagnitude(TXT_DesignFactorJct, "Design Factor", 0, magnitudeValueTypeEnum.NumberValueExclusive, 0, magnitudeValueTypeEnum.ProgramDefaultValue, RetryFlag, False)

        ' A cleared CloseFormFlag is treated the same as a failed check.
        If CloseFormFlag = False Then RetryFlag = True
        If RetryFlag = True Then
            DataOnCloseOK = 0
            Exit Function
        End If


    End Function

    ''' <summary>
    ''' A double-click is routed as an F2 key, so it toggles highlighting.
    ''' </summary>
    Private Sub TeeWyeForm_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.DoubleClick
        TeeWyeForm_KeyDown(Me, New KeyEventArgs(Keys.F2))
    End Sub

    Private Sub CHK_DefaultIconSize_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_DefaultIconSize.CheckStateChanged
        ' The icon size label and combo follow the default-size box: disabling one disables the
        ' other.
        LBL_IconSize.Enabled = Not CBoolean(ToSTR(CHK_DefaultIconSize.CheckState))
        CMB_IconSize.Enabled = LBL_IconSize.Enabled
        If CHK_DefaultIconSize.CheckState = System.Windows.Forms.CheckState.Unchecked Then
            ' Restores the workspace's icon size when the default is unchecked. Any exception from
            ' setting the index is swallowed, leaving the prior selection.
            Try
                CMB_IconSize.SelectedIndex = GetWSJctIconSizeIndex(WorkspacePref.JunctionIconSize)
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' In EXE_Mode off, TIM_Spin runs only while Ctrl+Shift+Alt+LWin is the key event, and any
    ''' other key stops it. F2, Ctrl+K, F5 and F1 are then handled in that priority.
    ''' </summary>
    Private Sub TeeWyeForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim KeyCode As Integer = eventArgs.KeyCode
        Dim Shift As Integer = eventArgs.KeyData \ &H10000
        Dim NewBackColor As Color
        Dim NewElevColor As Color

        If EXE_Mode = False Then
            If (eventArgs.Control And eventArgs.Shift And eventArgs.Alt And eventArgs.KeyCode = Keys.LWin) Then
                TIM_Spin.Enabled = True
                TIM_Spin.Start()
            Else
                TIM_Spin.Enabled = False
                TIM_Spin.Stop()
            End If
        End If


        'key down event

        If KeyCode = System.Windows.Forms.Keys.F2 Then

            ' On an Integer, Not flips between 0 and -1, so the state toggles between off and on.
            HighlightOn = Not HighlightOn
            ' The main window's highlight option is invoked only when the form's state now differs
            ' from ParameterData.Highlight.
            If HighlightOn <> (ParameterData.Highlight) Then
                Call FORMMDI.MNU_OptionsHighlight(True)
            End If
            If HighlightOn = -1 Then
                NewElevColor = GetHighlightColor()
                NewBackColor = NewElevColor
            Else
                NewElevColor = SystemColors.Window
                NewBackColor = SystemColors.Control
            End If
            TXT_Elevation.BackColor = NewElevColor
            TXT_Angle.BackColor = NewElevColor

        ElseIf (eventArgs.Modifiers = Keys.Control) And (eventArgs.KeyCode = Keys.K) Then 'ignore this combination
        ElseIf (KeyCode = System.Windows.Forms.Keys.F5) And (MaxJctIndex > 1) And (FormUsage <> specwinUsageEnum.specwinUsageNormalNoJump) Then 'jump to next jct
            ' Modifiers pick the FindNextJct arguments. Ctrl negates the current index, Shift
            ' passes True, and both together do both. F5 acts only with more than one junction and
            ' a usage that allows jumping.
            Select Case eventArgs.Modifiers
                Case Keys.Control
                    JumpToJctIndex = FindNextJct(-CurrentJctIndex, False)
                Case Keys.Shift
                    JumpToJctIndex = FindNextJct(CurrentJctIndex, True)
                Case Keys.Shift Or Keys.Control
                    JumpToJctIndex = FindNextJct(-CurrentJctIndex, True)
                Case Else
                    JumpToJctIndex = FindNextJct(CurrentJctIndex, False)
            End Select
            ' The jump goes through the button's click handler with the JumpToJctIndex just set.
            BTN_Jump_Click(BTN_Jump, New EventArgs())

            KeyCode = 0

        ElseIf KeyCode = System.Windows.Forms.Keys.F1 Then  'help requests this junction type

            BTN_Help_Click(BTN_Help, New EventArgs())
            KeyCode = 0

        End If

    End Sub

    ''' <summary>
    ''' Resets Cancelled and the jump targets before any setup, so stale values from a prior showing
    ''' do not leak. ArrangeForm runs before New_JctLoad.
    ''' </summary>
    Private Sub SetupFormBeforeLoad()
        Cancelled = False
        JumpToJctIndex = 0
        JumpToPipeIndex = 0

        ' ForeColor is applied only while AFTListBoxesInitialized is False.
        If Not AFTListBoxesInitialized Then
            Me.ForeColor = System.Drawing.SystemColors.WindowText

        End If
        FRM_TransCalcMethod.Visible = False

        ' SetFormObj runs first, ahead of the tab icons, layout and load steps.
        SetFormObj()
        SetTabIconImages()
        TAB_Specs.ImageList = TabIcons

        ArrangeForm()
        New_JctLoad()

    End Sub

End Class
