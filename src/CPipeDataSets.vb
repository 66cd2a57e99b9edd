Option Strict Off
Option Explicit On

''' <summary>
''' The friction and insulation data sets that a pipe material, a size of it or a type of that size
''' carries in the material database (CPipeMaterial, CPipeSize, CPipeType). A friction set is a
''' description, a friction model (0 absolute roughness, 10 and others as PIPEMod.GetRoughText
''' names them) with its value and units; an insulation set is a description with a thickness and
''' units. Each set remembers the database it came from (SourceDBIndex) and the level of the line
''' that gave it (DataStructureOrigin: 0 material, 1 size, 2 type). The default set is named by its
''' description.
''' </summary>
Friend Class CPipeDataSets

    Friend Class FrictionSet
        Friend Description As String = ""
        Friend Model As Integer
        Friend Value As Single
        Friend Units As String = "None"
        Friend SourceDBIndex As Integer
        Friend Origin As Integer
    End Class

    Friend Class InsulationSet
        Friend Description As String = ""
        Friend Thickness As Single
        Friend Units As String = "None"
        Friend SourceDBIndex As Integer
        Friend Origin As Integer
    End Class

    Friend Friction As New List(Of FrictionSet)
    Friend Insulation As New List(Of InsulationSet)
    Friend FrictionDefault As String = ""
    Friend InsulationDefault As String = ""
    Friend Origin As Integer

    ' Material database line: geometry, material, size, type, ID, ID units, wall, wall units, then
    ' for non-cylindrical geometry the shape and two dimensions with units; after these the friction
    ' set (description, model, value, units) and the insulation set (description, thickness, units).
    Friend Shared Function FirstDataField(ByVal DataLine As String) As Integer
        Dim Pos As Integer = 1
        Dim Geometry As Integer
        Dim ErrFlag As Integer
        Dim Skip As String = ""
        Dim i As Integer
        GetIntegerData(DataLine, Pos, sepTypeEnum.SepTypeComma, Geometry, ErrFlag)
        For i = 1 To 7
            GetStringData(DataLine, Pos, sepTypeEnum.SepTypeComma, Skip, ErrFlag, True)
        Next i
        If Geometry <> 0 Then
            For i = 1 To 5
                GetStringData(DataLine, Pos, sepTypeEnum.SepTypeComma, Skip, ErrFlag, True)
            Next i
        End If
        FirstDataField = Pos
    End Function

    Friend Sub AddFrictionFromLine(ByVal DataLine As String, ByVal SourceNumber As Integer)
        Dim Pos As Integer = FirstDataField(DataLine)
        Dim ErrFlag As Integer
        Dim NewSet As New FrictionSet
        If EXE_Mode Then On Error Resume Next
        GetStringData(DataLine, Pos, sepTypeEnum.SepTypeComma, NewSet.Description, ErrFlag, True)
        If ErrFlag <> 0 OrElse String.IsNullOrEmpty(NewSet.Description) Then Exit Sub
        GetIntegerData(DataLine, Pos, sepTypeEnum.SepTypeComma, NewSet.Model, ErrFlag)
        GetSingleData(DataLine, Pos, sepTypeEnum.SepTypeComma, NewSet.Value, ErrFlag)
        GetStringData(DataLine, Pos, sepTypeEnum.SepTypeComma, NewSet.Units, ErrFlag, True)
        NewSet.SourceDBIndex = SourceNumber
        NewSet.Origin = Origin
        If FrictionIndex(NewSet.Description) > 0 Then Exit Sub
        Friction.Add(NewSet)
        If String.IsNullOrEmpty(FrictionDefault) Then FrictionDefault = NewSet.Description
    End Sub

    Friend Sub AddInsulationFromLine(ByVal DataLine As String, ByVal SourceNumber As Integer)
        Dim Pos As Integer = FirstDataField(DataLine)
        Dim ErrFlag As Integer
        Dim Skip As String = ""
        Dim i As Integer
        Dim NewSet As New InsulationSet
        If EXE_Mode Then On Error Resume Next
        For i = 1 To 4
            GetStringData(DataLine, Pos, sepTypeEnum.SepTypeComma, Skip, ErrFlag, True)
        Next i
        GetStringData(DataLine, Pos, sepTypeEnum.SepTypeComma, NewSet.Description, ErrFlag, True)
        If ErrFlag <> 0 OrElse String.IsNullOrEmpty(NewSet.Description) Then Exit Sub
        GetSingleData(DataLine, Pos, sepTypeEnum.SepTypeComma, NewSet.Thickness, ErrFlag)
        GetStringData(DataLine, Pos, sepTypeEnum.SepTypeComma, NewSet.Units, ErrFlag, True)
        NewSet.SourceDBIndex = SourceNumber
        NewSet.Origin = Origin
        If InsulationIndex(NewSet.Description) > 0 Then Exit Sub
        Insulation.Add(NewSet)
        If String.IsNullOrEmpty(InsulationDefault) Then InsulationDefault = NewSet.Description
    End Sub

    Friend Function FrictionIndex(ByVal Description As String) As Integer
        Dim i As Integer
        FrictionIndex = 0
        For i = 0 To Friction.Count - 1
            If String.Equals(Friction(i).Description, Description, StringComparison.OrdinalIgnoreCase) Then Return i + 1
        Next i
    End Function

    Friend Function InsulationIndex(ByVal Description As String) As Integer
        Dim i As Integer
        InsulationIndex = 0
        For i = 0 To Insulation.Count - 1
            If String.Equals(Insulation(i).Description, Description, StringComparison.OrdinalIgnoreCase) Then Return i + 1
        Next i
    End Function

    Friend Function GetFriction(ByVal Index As Integer) As FrictionSet
        If Index < 1 Or Index > Friction.Count Then Index = FrictionIndex(FrictionDefault)
        If Index < 1 Then Return New FrictionSet
        Return Friction(Index - 1)
    End Function

    Friend Function GetInsulation(ByVal Index As Integer) As InsulationSet
        If Index < 1 Or Index > Insulation.Count Then Index = InsulationIndex(InsulationDefault)
        If Index < 1 Then Return New InsulationSet
        Return Insulation(Index - 1)
    End Function

    ''' <summary>Removes the friction set named Description; True when one was removed.</summary>
    Friend Function RemoveFriction(ByVal Description As String) As Boolean
        Dim Index As Integer = FrictionIndex(Description)
        RemoveFriction = False
        If Index < 1 Then Exit Function
        Friction.RemoveAt(Index - 1)
        If String.Equals(FrictionDefault, Description, StringComparison.OrdinalIgnoreCase) Then
            FrictionDefault = If(Friction.Count > 0, Friction(0).Description, "")
        End If
        RemoveFriction = True
    End Function

    Friend Function RemoveInsulation(ByVal Description As String, Optional ByVal SourceDBIndex As Integer = -1) As Boolean
        Dim Index As Integer = InsulationIndex(Description)
        RemoveInsulation = False
        If Index < 1 Then Exit Function
        If SourceDBIndex >= 0 And Insulation(Index - 1).SourceDBIndex <> SourceDBIndex Then Exit Function
        Insulation.RemoveAt(Index - 1)
        If String.Equals(InsulationDefault, Description, StringComparison.OrdinalIgnoreCase) Then
            InsulationDefault = If(Insulation.Count > 0, Insulation(0).Description, "")
        End If
        RemoveInsulation = True
    End Function

    ''' <summary>
    ''' The friction fields (description, model, value, units) and insulation fields (description,
    ''' thickness, units) of a material database line, as AddFrictionFromLine and
    ''' AddInsulationFromLine read them: from the sets of level Level that came from database
    ''' SourceNumber, the default set before others. "" when there is none; empty fields for the
    ''' kind that has none.
    ''' </summary>
    Friend Function BuildSetFields(ByVal SourceNumber As Integer, ByVal Level As Integer) As String
        Dim F As FrictionSet = Nothing
        Dim I As InsulationSet = Nothing
        Dim FItem As FrictionSet
        Dim IItem As InsulationSet
        BuildSetFields = ""
        For Each FItem In Friction
            If FItem.SourceDBIndex = SourceNumber And FItem.Origin = Level Then
                If F Is Nothing OrElse String.Equals(FItem.Description, FrictionDefault, StringComparison.OrdinalIgnoreCase) Then F = FItem
            End If
        Next
        For Each IItem In Insulation
            If IItem.SourceDBIndex = SourceNumber And IItem.Origin = Level Then
                If I Is Nothing OrElse String.Equals(IItem.Description, InsulationDefault, StringComparison.OrdinalIgnoreCase) Then I = IItem
            End If
        Next
        If F Is Nothing And I Is Nothing Then Exit Function
        If F Is Nothing Then
            BuildSetFields = ",,,"
        Else
            BuildSetFields = F.Description & "," & ToSTR(F.Model) & "," & CDecimalWrite(ToSTR(F.Value)) & "," & F.Units
        End If
        If I Is Nothing Then
            BuildSetFields &= ",,,"
        Else
            BuildSetFields &= "," & I.Description & "," & CDecimalWrite(ToSTR(I.Thickness)) & "," & I.Units
        End If
    End Function

End Class
