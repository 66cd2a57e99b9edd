Option Strict Off
Option Explicit On

'Routines about pipes that the forms and classes call as PIPEMod.X or unqualified.
Module PIPEMod

    'Indexes (1-based) of a material, its size and its type in COMPDATA.PipeMaterialList; 0 for
    'each one that is not found (and for the size and type below a material that is not found).
    Friend Sub GetPipeMST(ByVal MaterialName As String, ByVal SizeName As String, ByVal TypeName As String, ByRef MaterialIndex As Integer, ByRef SizeIndex As Integer, ByRef TypeIndex As Integer)
        MaterialIndex = 0
        SizeIndex = 0
        TypeIndex = 0
        If CommonStrings.EmptyString(MaterialName) Then Exit Sub
        MaterialIndex = CUSTOM.GetMatNameIndex(MaterialName)
        If MaterialIndex = 0 Then Exit Sub
        SizeIndex = COMPDATA.PipeMaterialList(MaterialIndex).GetSizeIndex(SizeName)
        If SizeIndex = 0 Then Exit Sub
        TypeIndex = COMPDATA.PipeMaterialList(MaterialIndex).PipeSize(SizeIndex).GetTypeIndex(TypeName)
    End Sub

    ' The key of a pipe's material, size and type (the pipes sharing it share one unique pipe).
    Friend Function BuildMSTString(ByVal MaterialName As String, ByVal SizeName As String, ByVal TypeName As String) As String
        Return MaterialName & vbTab & SizeName & vbTab & TypeName
    End Function

    Friend Function IsPipeDefined(ByVal PipeIndex As Integer) As Boolean
        If PipeIndex < 1 Or PipeIndex > GlobalMod.MaxPipeIndex Then Return False
        Return GlobalMod.PipeObj(PipeIndex).IsPipeDefined
    End Function

    'The pipe numbers in ascending order.
    Private Function SortedPipeTags() As Integer()
        Dim TagArray(GlobalMod.MaxPipeIndex) As Integer
        For i As Integer = 1 To GlobalMod.MaxPipeIndex
            TagArray(i) = GlobalMod.PipeObj(i).Number
        Next i
        Sort_Integer_Array(TagArray, GlobalMod.MaxPipeIndex)
        Return TagArray
    End Function

    'Every pipe as "P number name". ItemDataTag gives each item the pipe number as its value,
    'otherwise its index into PipeObj. PreSelect picks the first item.
    Friend Sub LoadPipesIntoCombo(ByRef CMB_Pipes As AFTComboBox, Optional ByVal ItemDataTag As Boolean = False, Optional ByVal PreSelect As Boolean = False)
        Dim TagArray() As Integer = SortedPipeTags()
        Dim IP As Integer
        With CMB_Pipes
            .BindStart()
            For i As Integer = 1 To GlobalMod.MaxPipeIndex
                IP = WORKMOD.PipeIndexFromTag(TagArray(i))
                If IP > 0 Then
                    If ItemDataTag Then
                        .AFTListAdd(GlobalMod.PipeObj(IP).NumberAndName(False, 1, False), TagArray(i))
                    Else
                        .AFTListAdd(GlobalMod.PipeObj(IP).NumberAndName(False, 1, False), IP)
                    End If
                End If
            Next i
            .BindEnd()
            If PreSelect And .AFTList.Count > 0 Then
                .SelectedItem = .AFTList.Item(0)
            Else
                .SelectedIndex = -1
            End If
        End With
    End Sub

    'Every pipe as "number<tab>name" (DefinedOnly: only the pipes whose data are complete, the ones
    'the transient output holds). ItemDataTag gives each item the pipe number as its value, otherwise
    'its index into PipeObj. PreSelect selects the pipes selected on the workspace.
    Friend Sub LoadPipesIntoList(ByRef LST_Pipes As AFTListBox, ByVal PreSelect As Boolean, ByVal ItemDataTag As Boolean, ByVal DefinedOnly As Boolean)
        Dim TagArray() As Integer = SortedPipeTags()
        Dim IP As Integer
        With LST_Pipes
            .BindStart()
            For i As Integer = 1 To GlobalMod.MaxPipeIndex
                IP = WORKMOD.PipeIndexFromTag(TagArray(i))
                If IP > 0 AndAlso (Not DefinedOnly OrElse IsPipeDefined(IP)) Then
                    If ItemDataTag Then
                        .AFTListAdd(ToSTR(TagArray(i)) & vbTab & GlobalMod.PipeObj(IP).Name, TagArray(i))
                    Else
                        .AFTListAdd(ToSTR(TagArray(i)) & vbTab & GlobalMod.PipeObj(IP).Name, IP)
                    End If
                End If
            Next i
            .BindEnd()
            .SelectedIndex = -1
            If PreSelect Then
                For i As Integer = 0 To .AFTList.Count - 1
                    IP = .AFTList.Item(i).Value
                    If ItemDataTag Then IP = WORKMOD.PipeIndexFromTag(IP)
                    If IP > 0 AndAlso GlobalMod.PipeObj(IP).Selected Then .SetSelected(i, True)
                Next i
            End If
        End With
    End Sub

    Friend Sub LoadPipesIntoList(ByRef LST_Pipes As AFTCheckedListBox, ByVal PreSelect As Boolean, ByVal ItemDataTag As Boolean, ByVal DefinedOnly As Boolean)
        Dim TagArray() As Integer = SortedPipeTags()
        Dim IP As Integer
        With LST_Pipes
            .Visible = False
            .BindStart()
            For i As Integer = 1 To GlobalMod.MaxPipeIndex
                IP = WORKMOD.PipeIndexFromTag(TagArray(i))
                If IP > 0 AndAlso (Not DefinedOnly OrElse IsPipeDefined(IP)) Then
                    If ItemDataTag Then
                        .AFTListAdd(ToSTR(TagArray(i)) & vbTab & GlobalMod.PipeObj(IP).Name, TagArray(i))
                    Else
                        .AFTListAdd(ToSTR(TagArray(i)) & vbTab & GlobalMod.PipeObj(IP).Name, IP)
                    End If
                End If
            Next i
            .BindEnd()
            If PreSelect Then
                For i As Integer = 0 To .AFTList.Count - 1
                    IP = .AFTList.Item(i).Value
                    If ItemDataTag Then IP = WORKMOD.PipeIndexFromTag(IP)
                    If IP > 0 AndAlso GlobalMod.PipeObj(IP).Selected Then .SetItemChecked(i, True)
                Next i
            End If
            .Visible = True
        End With
        LST_Pipes.SelectedIndex = -1
    End Sub


    ' A pipe loss list item reads "description<tab>K<tab>quantity"; the quantity is its last field.
    Friend Function GetQuantity(ByRef List1 As AFTListBox, ByVal Index As Integer) As Single
        If Index < 0 Then Return 0
        Dim Fields() As String = List1.AFTList(Index).Name.Trim.Split(vbTab)
        If Fields.Length < 3 Then Return 0
        Return CommonNumbers.CSingle(Fields(Fields.Length - 1).Trim, False, False)
    End Function

    ' The angle of an area change in a loss description ("..., Angle=30 deg., ..."); "Abrupt" is 180
    ' degrees, as the area change list passes it; 0 when the description has neither.
    Friend Function GetAngleInStr(ByVal LossName As String) As Single
        Dim Pos As Integer = LossName.IndexOf("Angle=")
        If Pos >= 0 Then
            Dim Rest As String = LossName.Substring(Pos + 6)
            Dim EndPos As Integer = Rest.IndexOf(" deg")
            If EndPos >= 0 Then Rest = Rest.Substring(0, EndPos)
            Return CommonNumbers.CSingle(Rest.Trim, False, False)
        End If
        If LossName.Contains("Abrupt") Then Return 180
        Return 0
    End Function

    ' The area ratio in a loss description ("..., AR=0.50<tab>..."); 0 when it has none.
    Friend Function GetARInStr(ByVal LossName As String) As Single
        Dim Pos As Integer = LossName.IndexOf("AR=")
        If Pos < 0 Then Return 0
        Dim Rest As String = LossName.Substring(Pos + 3)
        Dim EndPos As Integer = Rest.IndexOfAny(New Char() {ControlChars.Tab, ","c})
        If EndPos >= 0 Then Rest = Rest.Substring(0, EndPos)
        Return CommonNumbers.CSingle(Rest.Trim, False, False)
    End Function

    ' Where a transient event reads its parameter: 0 time, -1 a pipe location, -2 two pipe locations,
    ' 1 a junction value, 2 a difference across a junction, 3 a junction state (no value), 4 a set of
    ' conditions (no value of its own). The ones up to 2 take a value with units.
    Friend Function EventParameterType(ByVal EventParameter As Integer) As Integer
        Select Case EventParameter
            Case eventEnum.eventTime, eventEnum.eventTimeDiff
                Return 0
            Case eventEnum.eventStaticPressure, eventEnum.eventStagPressure, eventEnum.eventMassFlow, eventEnum.eventVolFlow,
                 eventEnum.eventVelocity, eventEnum.eventHGL, eventEnum.eventEGL
                Return -1
            Case eventEnum.eventPipeDiffPress, eventEnum.eventPipeDiffStagPress, eventEnum.eventPipeDiffHGL, eventEnum.eventPipeDiffEGL
                Return -2
            Case eventEnum.eventJctDiffPress, eventEnum.eventJctDiffStagPress, eventEnum.eventJctDiffHGL, eventEnum.eventJctDiffEGL
                Return 2
            Case eventEnum.eventCheckValve, eventEnum.eventReliefValve, eventEnum.eventControlValve
                Return 3
            Case eventEnum.eventMultiCondition
                Return 4
            Case Else
                Return 1
        End Select
    End Function

End Module
