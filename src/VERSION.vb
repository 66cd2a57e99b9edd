Module VERSION

    Friend Sub SetDemoColors()

    End Sub


    ''' <summary>
    ''' Accepts junction types 1 through 17, 20, 21 and 26 and rejects every other value, including
    ''' 0, 18, 19 and 22 to 25; the ByRef argument is only read.
    ''' </summary>
    Friend Function IsJctTypeValidForApp(ByRef JctType As Integer) As Boolean

        Select Case JctType
            Case 1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17
                Return True
            Case 20, 21
                Return True
            Case 26
                Return True
        End Select

        Return False

    End Function

    Friend Sub SetupPSIM()

    End Sub


    Friend Sub SetupDemo()

        HideDemoMenus()

    End Sub


    ''' <summary>
    ''' Builds the text from local constants (APPNAME, RDate, OPTION1) plus globals set by
    ''' SetVersionInfo; type 9, absent from the list above, gives the release date without
    ''' parentheses.
    ''' </summary>
    Friend Function GetAppVersionString(ByRef VersionType As Integer) As String
        '------------------------------------------------------------------
        ' PURPOSE:  Return the primary Version String based on VersionType

        ' NOTES:    VersionType = 0 -  Full string
        '           VersionType = 1 -  MainForm Banner String (last section)
        '           VersionType = 2 -  Full Version description 
        '           VersionType = 3 -  60SecondEvalForm string
        '           VersionType = 4 -  Banner String w/out Main version description (Dev Level)
        '           VersionType = 5 -  MsgBox text
        '           VersionType = 6 -  Form text
        '           VersionType = 7 -  Part after the AppName
        '           VersionType = 8 -  Just Release Version text
        '===================================================================================

        Dim APPNAME As String
        Dim NUM As Integer
        Dim CLEVEL As String
        Dim OPTION1 As String
        Dim VERNAME As String
        Dim RDate As String
        Dim PipeMsg As String
        Dim Temp As String

        APPNAME = "Version 8 Viewer"
        CLEVEL = ""
        RDate = ""
        OPTION1 = ""
        VERNAME = ""

        '-----------------------------------------------------------
        ' HARD CODE RELEASE DATE HERE
        '------------------------------------------------------------
        RDate = "(2020.12.17)"

        OPTION1 = ""
        PipeMsg = ""

        ' The pipe-limit tag is added only when the limit is exactly 25; any other limit leaves
        ' PipeMsg empty and it is skipped below.
        If MaxAllowedPipes = 25 Then
            PipeMsg = "(25 pipes)"
        End If


        If VersionType = 0 Then

            If ViewerVersion Then
                ' AFTAppName ends in " Viewer" (7 characters) when ViewerVersion is set, so this
                ' strips that suffix before the version text, which already ends in "Viewer", is
                ' appended; an AFTAppName shorter than 7 characters would make Substring throw.
                Temp = AFTAppName.Substring(0, AFTAppName.Length - 7).Trim
                Temp += " " & APPNAME
            Else
                ' DemoType is set to 0 by SetVersionInfo, so the full AFTAppName is normally used
                ' here.
                If DemoType = 0 Then
                    Temp = AFTAppName & " " & APPNAME
                Else
                    Temp = AFTAppName.Substring(0, AFTAppName.Length - 5) & " " & APPNAME
                End If
            End If

            If Not String.IsNullOrEmpty(PipeMsg) Then
                Temp += " " & PipeMsg
            End If
            If Not String.IsNullOrEmpty(OPTION1) Then Temp += " " & OPTION1
            If Not String.IsNullOrEmpty(RDate) Then
                Temp += " " & RDate
            End If


        ElseIf VersionType = 1 Then

            ' Type 1 omits the product prefix and the date, giving just the local version text
            ' plus the optional pipe tag.
            Temp = APPNAME
            If Not String.IsNullOrEmpty(PipeMsg) Then
                Temp += " " & PipeMsg
            End If
            Temp = Temp.Trim

        ElseIf VersionType = 2 Then

            ' Type 2 returns the release date with its parentheses, while type 9 below strips
            ' them.
            Temp = RDate

        ElseIf VersionType = 3 Then

            Temp = APPNAME
            If Not String.IsNullOrEmpty(RDate) Then Temp += " " & RDate

        ElseIf VersionType = 4 Then

            ' Length is an Integer used as a condition, so any non-zero length counts as True;
            ' OPTION1 is always empty here, so the Else branch runs and the result is just the
            ' date.
            If OPTION1.Length Then
                Temp = RDate & " " & OPTION1
            Else
                Temp = RDate
            End If
            Temp = Temp.Trim

        ElseIf VersionType = 5 Then

            ' This uses the bare AppName of GlobalMod, without the Viewer or Student suffix (the local
            ' APPNAME above is the version text).
            Temp = "Contoso " & GlobalMod.AppName

        ElseIf VersionType = 6 Then

            Temp = "Contoso " & AppNameVer
            Temp = "Contoso " & AppNameVer

        ElseIf VersionType = 7 Then
            '           VersionType = 7 -  Part after the AppName
            NUM = APPNAME.IndexOf(" ")
            ' NUM is the position of the first space, so the text from just past that space onward
            ' is requested.
            Temp = CommonStrings.RightX(APPNAME, NUM + 1).Trim

        ElseIf VersionType = 8 Then
            'Just Release Version text
            Temp = My.Application.Info.Version.Major & "." & _
              My.Application.Info.Version.Minor & "." & _
              My.Application.Info.Version.Build

        ElseIf VersionType = 9 Then

            If OPTION1.Length Then
                Temp = RDate.Replace("(", "").Replace(")", "") & " " & OPTION1
            Else
                Temp = RDate.Replace("(", "").Replace(")", "")
            End If
            Temp = Temp.Trim

        Else
            ' Any unlisted VersionType, including negative values, gives an empty string rather
            ' than an error.
            Temp = ""
        End If

        '===================================================================================
        '*
        '*  DO NOT CHANGE ANY CODE BELOW THIS POINT
        '*
        '===================================================================================

        Return Temp


    End Function

    ''' <summary>
    ''' With no Return statement the function yields the Boolean default, False, and so does
    ''' DemoOption2Valid.
    ''' </summary>
    Friend Function DemoOption1Valid() As Boolean ' Demo text version

    End Function

    Friend Function DemoOption2Valid() As Boolean  ' Demo CD Version

    End Function


    ''' <summary>
    ''' The short form ends by pointing the user to Help/About, while the full form lists
    ''' third-party notices instead of that pointer.
    ''' </summary>
    Friend Function GetCopyrightInfo(Optional ByVal ShowFullInfo As Boolean = False) As String


        Dim Msg As String

        Msg = "Copyright © 1994-2020"
        Msg &= vbNewLine & "Contoso Corporation."
        ' The sizing-technology line appears only when GlobalMod reports that automated sizing is
        ' in use, and the same check gates the matching third-party notice in the full form.
        If GlobalMod.IsAutomatedSizingUsedAny() Then
            Msg &= vbNewLine & "Powered by IntelliFlow® technology."
        End If
        If ShowFullInfo Then
            Msg &= vbNewLine & " -- Portions Copyright © Microsoft Corporation."
            Msg &= vbNewLine & " -- Portions Copyright © Madison Technical Software."
            Msg &= vbNewLine & " -- Chempak is a trademark of Madison Technical Software."
            Msg &= vbNewLine & " -- NIST REFPROP Copyright © U.S. Secretary of Commerce."
            If GlobalMod.IsAutomatedSizingUsedAny() Then
                Msg &= vbNewLine & " -- Portions Copyright © Vanderplaats Research && Development, Inc."
            End If
        End If
        Msg &= vbNewLine & "All Rights Reserved."

        If Not ShowFullInfo Then
            Msg &= vbNewLine & "See Help/About for additional details."
        End If

        Return Msg

    End Function

    ''' <summary>
    ''' Returns one paragraph built by concatenation with no line breaks, leaving wrapping to
    ''' whatever control displays it.
    ''' </summary>
    Friend Function GetWarningText() As String


        Dim MSG As String


        'Unauthorized reproduction or distribution may result in severe civil and criminal penalties and willl
        'be prosecuted to the maximum extent possible under the law
        MSG = "Warning:  This product is licensed to you pursuant to the terms of the Contoso"
        MSG = MSG & " Corporation license agreement included with the original software,"
        MSG = MSG & " and is protected by copyright law and"
        MSG = MSG & " international treaties. Unauthorized reproduction or distribution"
        MSG = MSG & " may result in severe civil and criminal penalties, and will be"
        MSG = MSG & " prosecuted to the maximum extent possible under the law."


        Return MSG

    End Function

    ''' <summary>
    ''' Hard-codes the build flags, so this build always identifies itself as a viewer and never as
    ''' the student edition.
    ''' </summary>
    Friend Sub SetVersionInfo()

        Dim VIEWER As String
        VIEWER = ""

        ViewerVersion = True

        AcademicVersion = False
        ComplexityLevel = 0

        If ViewerVersion Then VIEWER = " Viewer"
        ' This runs after the viewer check, so if both flags were True the student suffix would
        ' replace the viewer suffix.
        If AcademicVersion Then VIEWER = " Student"


        AppName = "Arrow"
        AppNameVer = "Arrow 8"
        AppVersion = "06080115"

        ' These composed names are what GetAppVersionString trims, so the suffix text here and its
        ' length of 7 characters must stay in step with that code.
        AFTAppName = ("Contoso " & AppName & VIEWER)
        AFTAppNameVer = ("Contoso " & AppNameVer & VIEWER)

        '==================================================================================
        ' DEMO ONLY
        '==================================================================================

        DemoType = 0
        ChempakVersionRequired = "1.4"

        '-------------------------------------------------------------------------------

        AppRD = Format(Today, "yyyyMMdd")

    End Sub

    ''' <summary>
    ''' Ans is never assigned, so the Integer default 0 is returned.
    ''' </summary>
    Friend Function ConfirmDemoForm() As Integer

        Dim Ans As Integer


        Return Ans ' Return code from form

    End Function

    Public Sub ShowSupportForm()

        Dim myForm As New SupportForm
        myForm.ShowDialog()

    End Sub


    Friend Function CheckDemoOK() As Integer

        Return -1

    End Function


    Friend Sub DBReview()

        ' Set before the form is constructed so the wait cursor shows while the form loads.
        Cursor.Current = Cursors.WaitCursor
        Dim MYFORM As New ShowDBForm()
        MYFORM.ShowDialog()
    End Sub

    ''' <summary>
    ''' Rnd returns a value in [0, 1), so Int((Max) * r + 1) falls in 1..Max; for Max = 6 and r =
    ''' 0.99 it gives Int(6.94) = 6, and Max = 0 always gives 1.
    ''' </summary>
    Friend Function GetRand(ByVal Max As Integer) As Integer
        '-------------------------------------------------
        ' PURPOSE:  Return a random number between 1 and Max

        Dim HighV As Integer
        Dim LowV As Integer

        HighV = Max
        LowV = 1
        Return Int((HighV - LowV + 1) * Rnd() + LowV)

    End Function

    ''' <summary>
    ''' Called only from SetupDemo; hides two Help entries on the shared FORMMenus instance.
    ''' </summary>
    Private Sub HideDemoMenus()

        FORMMenus.tb_Help_HowtoOrder.Visible = False
        FORMMenus.tb_Help_ChangeDemoOption.Visible = False

    End Sub

    Public Sub ShowDBFromCnnct(ByVal FileDescr As String)

        Cursor.Current = Cursors.WaitCursor
        Dim MYFORM As New ShowDBForm()
        ' The labels and buttons are filled in before ShowDialog, so the form opens already bound
        ' to the named database with Show and Print enabled.
        MYFORM.LBL_DBFileName.Text = CUSTOM.GetDBFileName(FileDescr)
        MYFORM.LBL_DBName.Text = FileDescr
        MYFORM.BTN_Show.Enabled = True
        MYFORM.BTN_Print.Enabled = True

        MYFORM.ShowDialog()


    End Sub

    Public Sub ShowDemoForm()


    End Sub


    Public Sub ShowOrderForm()

        ' this Form was eliminated - instead showed an S=2 Security License

        If GlobalMod.EXE_Mode Then
            ' Only in EXE mode are errors from launching the page ignored; otherwise they
            ' propagate to the caller.
            On Error Resume Next
        End If

        Dim URL As String
        URL = "https://www.contoso.example/products/ordering" ' < DEFUNK AS OF Jan 2016.
        Dim Lauched As Boolean
        Lauched = COMMON.LaunchApp(URL, 1, False, "")

    End Sub

    Friend Sub CostDBCreate()

        Cursor.Current = Cursors.WaitCursor
        Dim MYFORM As New CostDatabaseForm()
        MYFORM.ShowDialog()
    End Sub

    Friend Sub DBManager()

        Cursor.Current = Cursors.WaitCursor
        Dim MYFORM As New DatabaseManagerForm()
        MYFORM.ShowDialog()
    End Sub

    ''' <summary>
    ''' Fills a help list of mouse and keyboard shortcuts, with empty strings separating the groups;
    ''' NumArray is reset and passed to Incr before each store, and it serves as the index of each
    ''' entry.
    ''' </summary>
    Friend Sub BuildKeyboardString(ByRef StringArray() As String, ByRef NumArray As Integer)


        NumArray = 0

        ' Allocates slots 0..100 as a working buffer, which is large enough for the entries below;
        ' slot 0 is never written.
        ReDim StringArray(100)

        Incr(NumArray)
        StringArray(NumArray) = "Selection  - Default Mode (No Tool)"

        Incr(NumArray)
        StringArray(NumArray) = vbTab & "CTRL key – If items are not selected - will add items to existing selection."

        Incr(NumArray)
        StringArray(NumArray) = vbTab & "CTRL key – If items are selected - will remove items from existing selection."

        Incr(NumArray)
        StringArray(NumArray) = vbTab & "SHIFT key – Always adds items to existing selection"

        Incr(NumArray)
        StringArray(NumArray) = vbTab & "Drag Left to Right - Selects all objects completely inside the box"
        Incr(NumArray)
        StringArray(NumArray) = vbTab & "Drag Right to Left - Selects all objects completely or partially inside the box"

        Incr(NumArray)
        StringArray(NumArray) = ""

        Incr(NumArray)
        StringArray(NumArray) = "Pipe Drawing Tool"
        Incr(NumArray)
        StringArray(NumArray) = vbTab & "Double-clicking tool - Tool remains active"
        Incr(NumArray)
        StringArray(NumArray) = vbTab & "SHIFT key (with orthogonal drawing off) - Draws horizontal or vertical pipes"
        Incr(NumArray)
        StringArray(NumArray) = vbTab & "SHIFT key (drawing new pipe with orthogonal drawing on) - Flips the pipe's vertex"

        Incr(NumArray)
        StringArray(NumArray) = ""

        Incr(NumArray)
        StringArray(NumArray) = "Dragging junctions from Toolbox"
        Incr(NumArray)
        StringArray(NumArray) = vbTab & "CTRL key - Morphs junction"
        Incr(NumArray)
        StringArray(NumArray) = vbTab & "SHIFT key - Splits pipe"

        Incr(NumArray)
        StringArray(NumArray) = ""

        Incr(NumArray)
        StringArray(NumArray) = "Panning on the Workspace"
        Incr(NumArray)
        StringArray(NumArray) = vbTab & "Toggle Pan Tool from the Workspace Toolbar (the hand icon)"

        Incr(NumArray)
        StringArray(NumArray) = ""

        Incr(NumArray)
        StringArray(NumArray) = "Moving junctions with connected pipes"
        Incr(NumArray)
        StringArray(NumArray) = vbTab & "CTRL key - Move junctions but pipes do not move"

        Incr(NumArray)
        StringArray(NumArray) = ""

        Incr(NumArray)
        StringArray(NumArray) = "Pipe and junction Properties window"
        Incr(NumArray)
        StringArray(NumArray) = vbTab & "F2 function key - Highlight feature toggle"
        Incr(NumArray)
        StringArray(NumArray) = vbTab & "F5 function key - Jump to next higher pipe or junction"
        Incr(NumArray)
        StringArray(NumArray) = vbTab & "CTRL-F5 function key - Jump to next lower pipe or junction"
        Incr(NumArray)
        StringArray(NumArray) = vbTab & "SHIFT-F5 function key - Jump to next higher junction of same type"
        Incr(NumArray)
        StringArray(NumArray) = vbTab & "SHIFT-CTRL-F5 function key - Jump to next lower junction of same type"

        ' Shrinks the buffer so its upper bound equals the index of the last entry, keeping the
        ' blank separator lines.
        If NumArray > 0 Then
            ReDim Preserve StringArray(NumArray)
        End If

    End Sub
End Module
