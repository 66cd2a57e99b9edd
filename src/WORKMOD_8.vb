' Turns junction and pipe popup text into rows of property/value string arrays for display, and
' keeps junction state in step with user edits. The two popup parsers split each line at its first
' "=" or ":" and can mark Unspecified values in red HTML. The property-definition builders collect
' rows for as long as the object's GetPropertyDefinedString leaves the id positive. Other routines
' hand out new junction and pipe tags, redraw junction icons from per-type defaults, and recompute
' model status and closed-by flags for one junction or for the whole selection.
Option Compare Text

Partial Module WORKMOD

    Friend Function FillPopupJctData(ByRef Jct As CJctCommon, ByVal TypeFlag As PopUpConstants, ByVal useTags As Boolean) As List(Of String())
        If EXE_Mode Then On Error Resume Next
        ' Temp is an Object, so the Temp(i) calls below are late-bound, and Option Compare Text
        ' does not affect IndexOf.
        Dim Temp As Object = Jct.FillPopUp(TypeFlag)
        Dim NumberOfLines As Integer = Jct.NumPopUpLines
        Dim SplitString() As String
        Dim PropValPairs As New List(Of String())

        ' Lines start at index 2, so Temp(0) and Temp(1) never become rows.
        For i As Integer = 2 To NumberOfLines
            ' Each branch splits at whichever of "=" or ":" comes first. The value starts two
            ' characters past the separator. For example, "Flow: 5 = x" gives {"Flow", "5 = x"}.
            If Temp(i).indexof(":") = -1 And Temp(i).indexof("=") > -1 Then
                'solo hay un "=" indicando el cementerio del pipe contrario al local
                ReDim SplitString(1)
                SplitString(0) = Temp(i).Substring(0, Temp(i).indexof("="))
                SplitString(1) = Temp(i).Substring(Temp(i).indexof("=") + 2)
            ElseIf Temp(i).indexof("=") = -1 And Temp(i).indexof(":") > -1 Then
                'solo hay un ":" antes de las unidades
                ReDim SplitString(1)
                SplitString(0) = Temp(i).Substring(0, Temp(i).indexof(":"))
                SplitString(1) = Temp(i).Substring(Temp(i).indexof(":") + 2)
            ElseIf Temp(i).indexof("=") > -1 And Temp(i).indexof(":") > -1 Then
                'hay "=" y ":"
                If Temp(i).indexof("=") > Temp(i).indexof(":") Then
                    'hay un ":" antes del "="
                    ReDim SplitString(1)
                    SplitString(0) = Temp(i).Substring(0, Temp(i).indexof(":"))
                    SplitString(1) = Temp(i).Substring(Temp(i).indexof(":") + 2)
                Else
                    'hay un "=" antes del ":"
                    ReDim SplitString(1)
                    SplitString(0) = Temp(i).Substring(0, Temp(i).indexof("="))
                    SplitString(1) = Temp(i).Substring(Temp(i).indexof("=") + 2)
                End If
            Else
                'agregada para casos donde no hay ":" o "="
                ReDim SplitString(0)
                SplitString(0) = Temp(i)
            End If
            If useTags Then
                If SplitString.Length > 1 Then
                    ' The comparison trims the value and upper-cases it. A value like "
                    ' unspecified" still matches and is replaced with the red HTML div.
                    If ToUpperAFT(SplitString(1).Trim) = "UNSPECIFIED" Then
                        SplitString(1) = "<div style=""color:red"">Unspecified</div>"
                    End If
                End If
            End If
            PropValPairs.Add(SplitString)
        Next
        Return PropValPairs
    End Function

    ''' <summary>
    ''' Each row pairs the text of an undefined property with the word Unspecified, in red HTML when
    ''' useTags is set.
    ''' </summary>
    Friend Function FillJctPropertyDefPopup(ByRef Jct As CJctCommon, ByVal useTags As Boolean) As List(Of String())
        Dim strProp As String
        Dim J As New List(Of String())
        Dim pID As Integer
        Dim LastPID As Integer
        If EXE_Mode Then On Error Resume Next
        pID = 0
        LastPID = 0
        ' The loop continues only while the call leaves pID positive. If pID is still 0 after the
        ' first call, the list comes back empty.
        Do
            Jct.GetPropertyDefinedString(pID, 0, True, strProp)
            If pID > 0 Then
                LastPID = LastPID + 1
                If useTags Then
                    J.Add(New String() {strProp, "<div style=""color:red"">Unspecified</div>"})
                Else
                    J.Add(New String() {strProp, "Unspecified"})
                End If
            End If
        Loop Until pID <= 0
        Return J
    End Function

    ''' <summary>
    ''' Builds single-column rows naming the pipe's undefined properties, with a bold header row in
    ''' front.
    ''' </summary>
    Friend Function FillPipePropertyDefPopup(ByRef Pipe As CPipe) As List(Of String())
        Dim strProp As String
        Dim P As New List(Of String())
        Dim pID As Integer
        Dim LastPID As Integer
        If EXE_Mode Then On Error Resume Next
        Dim J% = Pipe.IsPipeDefined(False)
        pID = 0
        LastPID = 0
        Do
            ' This uses the same pID-driven enumeration as the junction version. A positive pID
            ' means strProp holds one more undefined property name.
            Pipe.GetPropertyDefinedString(pID, 0, True, strProp)
            If pID > 0 Then
                LastPID = LastPID + 1
                P.Add(New String() {strProp})
            End If
        Loop Until pID <= 0
        ' Both Inserts go at position 0, so the final order is a blank row, then the "Undefined
        ' Items" header, then the names. If nothing was found, the list holds only the "All Items
        ' Defined" header.
        If LastPID > 0 Then
            P.Insert(0, New String() {"<b>Undefined Items</b>"})
            P.Insert(0, New String() {""})
        Else
            P.Insert(0, New String() {"<b>All Items Defined</b>"})
        End If
        Return P
    End Function

    ''' <summary>
    ''' This mirrors FillPopupJctData, but Temp is typed String(). Values start one character after
    ''' the separator instead of two, so "Flow: 5" gives the value " 5" with its space kept.
    ''' </summary>
    Friend Function FillPopupPipeData(ByRef Pipe As CPipe, ByVal TypeFlag As PopUpConstants, ByVal usetags As Boolean) As List(Of String())
        If EXE_Mode Then On Error Resume Next
        Dim Temp As String() = Pipe.FillPopUp(TypeFlag)
        Dim NumberOfLines As Integer = Pipe.NumPopUpLines
        Dim SplitString() As String
        Dim PropValPairs As New List(Of String())
        For i As Integer = 2 To NumberOfLines
            'Creating own version of .Split
            If Temp(i).IndexOf(":") = -1 And Temp(i).IndexOf("=") > -1 Then
                'solo hay un "=" indicando el cementerio del pipe contrario al local
                ReDim SplitString(1)
                SplitString(0) = Temp(i).Substring(0, Temp(i).IndexOf("="))
                SplitString(1) = Temp(i).Substring(Temp(i).IndexOf("=") + 1)
            ElseIf Temp(i).IndexOf("=") = -1 And Temp(i).IndexOf(":") > -1 Then
                'solo hay un ":" antes de las unidades
                ReDim SplitString(1)
                SplitString(0) = Temp(i).Substring(0, Temp(i).IndexOf(":"))
                SplitString(1) = Temp(i).Substring(Temp(i).IndexOf(":") + 1)
            ElseIf Temp(i).IndexOf("=") > -1 And Temp(i).IndexOf(":") > -1 Then
                'hay "=" y ":"
                If Temp(i).IndexOf("=") > Temp(i).IndexOf(":") Then
                    'hay un ":" antes del "="
                    ReDim SplitString(1)
                    SplitString(0) = Temp(i).Substring(0, Temp(i).IndexOf(":"))
                    SplitString(1) = Temp(i).Substring(Temp(i).IndexOf(":") + 1)
                Else
                    'hay un "=" antes del ":"
                    ReDim SplitString(1)
                    SplitString(0) = Temp(i).Substring(0, Temp(i).IndexOf("="))
                    SplitString(1) = Temp(i).Substring(Temp(i).IndexOf("=") + 1)
                End If
            Else
                'agregada para casos donde no hay ":" o "="
                ReDim SplitString(0)
                SplitString(0) = Temp(i)
            End If
            If usetags Then
                If SplitString.Length > 1 Then
                    If ToUpperAFT(SplitString(1).Trim) = "UNSPECIFIED" Then
                        SplitString(1) = "<div style=""color:red"">Unspecified</div>"
                    End If
                End If
            End If
            PropValPairs.Add(SplitString)
        Next
        Return PropValPairs
    End Function


    ''' <summary>
    ''' DupIncrement is passed ByRef to JctTagRegister.FindNextTag, so the register can change the
    ''' caller's variable. It is -1 when omitted.
    ''' </summary>
    Friend Function FindAvailJctNum(Optional ByRef DupIncrement As Integer = -1 _
                                    ) As Integer
        Dim NewTag As Integer = 0
        NewTag = JctTagRegister.FindNextTag(DupIncrement)
        Return NewTag
    End Function

    ''' <summary>
    ''' This is the pipe counterpart of FindAvailJctNum and uses PipeTagRegister.
    ''' </summary>
    Friend Function FindAvailPipeNum(Optional ByRef DupIncrement As Integer = -1) As Integer
        Dim NewTag As Integer = 0

        NewTag = PipeTagRegister.FindNextTag(DupIncrement)
        Return NewTag
    End Function
    Friend Sub FindObject()
        ' A new FindFrm is made on each call and disposed once ShowFind returns.
        Dim FindForm As New FindFrm
        FindForm.ShowFind(FindForm)
        FindForm.Dispose()
    End Sub

    Friend Sub UpdateJctImages()
        Dim JCT As CJctCommon
        Dim Jct_i As Integer
        Dim L_AMEN As Integer
        Dim JColor As System.Drawing.Color
        Dim JRot As System.Drawing.RotateFlipType
        Try
            If JctObj Is Nothing Then Exit Sub
            ' JctObj is walked from index 1, so slot 0 is never drawn.
            For Jct_i = 1 To JctObj.Length - 1
                Try
                    JCT = JctObj(Jct_i)
                    If Not JCT Is Nothing Then
                        JColor = JCT.WSLabelColor
                        ' An empty label colour, a negative rotation or a negative icon index each
                        ' falls back to the user default for that junction type in ToolboxData.
                        If JColor.IsEmpty Then JColor = ToolboxData(JCT.JctType).UserDefaultColor
                        JRot = JCT.IconRotation
                        If JRot < 0 Then JRot = ToolboxData(JCT.JctType).UserDefaultRotation
                        L_AMEN = JCT.IconIndex
                        If L_AMEN < 0 Then L_AMEN = ToolboxData(JCT.JctType).UserDefaultIcon
                        JCT.GoJunction.Image.Image = JUNCTION.GetJunctionIcon(JCT.JctType, L_AMEN, JRot, JColor, False)
                    End If
                Catch ex As Exception

                End Try
            Next
        Catch ex As Exception

        End Try
        ' This runs even when the outer Try caught an exception.
        ArrangeWorkspaceToolbox()
    End Sub
    Friend Sub HidePipeHandles(Optional ByRef MoveHandles As Boolean = True)
        If EXE_Mode Then On Error Resume Next
        Dim WS As WorkspaceForm = FORMWorkspace
        WS = Nothing
    End Sub
    ''' <summary>
    ''' When JctIndex is 0 or negative, the loop runs 1..NumSelectedJcts and maps each position
    ''' through GetSelectedJct. For example, with three junctions selected it updates the three
    ''' junction indexes returned for positions 1, 2 and 3.
    ''' </summary>
    Friend Sub JctChangeEffect(ByRef JctIndex As Integer, Optional ByVal DoModelStatus As Boolean = True)
        'if JctIndex<=0 then apply to all selected objects
        RefreshQuickFind = True
        If EXE_Mode Then On Error Resume Next
        Dim Jct_first As Integer
        Dim Jct_last As Integer
        Dim Jct_i As Integer
        Dim Jset As Integer
        Dim Jout As Integer
        Dim Jdef As Integer
        Dim JCT As CJctCommon
        If JctIndex > 0 Then
            Jct_first = JctIndex
            Jct_last = JctIndex
        Else 'apply to all selected
            Jct_first = 1
            Jct_last = SelectedObjs.NumSelectedJcts
        End If
        For Jct_i = Jct_first To Jct_last
            If JctIndex > 0 Then 'for single
                Jset = JctIndex
            Else 'for all selected
                Jset = SelectedObjs.GetSelectedJct(Jct_i)
            End If
            JCT = JctObj(Jset)
            ' The connected pipes are refreshed and the definition check runs before the status
            ' rules below.
            Jout = JCT.SetConnectedPipes(True)
            Jdef = JCT.IsJctDefined(False, True)
            ' JctClosedBy is cleared for every junction, then set back to "J" plus its own index
            ' wherever a rule below closes it.
            JCT.JctClosedBy = ""
            ' An anode ground is always set to status 0 and marked as closed by itself, whatever
            ' its SpecialCondition.
            If JCT.JctType = JunctionTypeEnum.anodeGround Then
                JCT.ModelStatus = 0
                JCT.JctClosedBy = "J" & ToSTR(Jset)
                Jout = -1
            ElseIf JCT.SpecialCondition = 0 Then
                'do what user had done
                If JCT.JctType = JunctionTypeEnum.jctControlValve Then
                    ' For control and check valves, ValveState 1 marks the junction as closed by
                    ' itself and leaves ModelStatus as it was. Any other state sets status 0.
                    If JCT.JControlValve.ValveState <> 1 Then
                        JCT.ModelStatus = 0
                    Else
                        JCT.JctClosedBy = "J" & ToSTR(Jset)
                        Jout = -1
                    End If
                ElseIf JCT.JctType = JunctionTypeEnum.jctCheckValve Then
                    If JCT.JCheckValve.ValveState <> 1 Then
                        JCT.ModelStatus = 0
                    Else
                        JCT.JctClosedBy = "J" & ToSTR(Jset)
                        Jout = -1
                    End If
                ElseIf JCT.JctType = JunctionTypeEnum.jctReliefValve Then
                    ' A relief valve gets status 0 only for a nonzero ValveState. At state 0 its
                    ' ModelStatus is left unchanged.
                    If JCT.JReliefValve.ValveState <> 0 Then
                        JCT.ModelStatus = 0
                        Jout = -1
                    Else
                        Jout = -1
                    End If
                Else
                    JCT.ModelStatus = 0
                End If
            ElseIf JCT.SpecialCondition = 1 Then
                JCT.ModelStatus = 1
                JCT.JctClosedBy = "J" & ToSTR(Jset)
                Jout = -1
            ElseIf JCT.SpecialCondition = 2 Then
                JCT.ModelStatus = 2
                JCT.JctClosedBy = ""
                Jout = -1
            End If
            JCT = Nothing
        Next
        ' Callers that update several junctions can pass False and call SetModelStatus once
        ' themselves afterwards.
        If DoModelStatus Then
            SetModelStatus(False, False, True)
        End If

    End Sub


End Module
