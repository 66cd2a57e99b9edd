Option Strict Off
Option Explicit On

Partial Friend Class CAddLossCategory

    ''' <summary>The J-th loss type of the category (1 to NumTypes), "" out of range.</summary>
    Public ReadOnly Property TypeName(ByVal J As Integer) As String
        Get
            If mvarTypes.Count = 0 Then SetTypeInfo()
            If J >= 1 And J <= mvarTypes.Count Then Return mvarTypes(J - 1)
            Return ""
        End Get
    End Property

    ''' <summary>
    ''' Marks as favorites the losses of this category whose IDs the comma-separated list (as
    ''' BuildFavoriteString writes it) holds; the others are unmarked.
    ''' </summary>
    Public Sub ParseFavoriteString(ByVal FavoriteString As String)
        If EXE_Mode Then On Error Resume Next
        Dim IDs As New List(Of Integer)
        Dim Part As String
        Dim LossIndex As Integer
        If Not String.IsNullOrEmpty(FavoriteString) Then
            For Each Part In FavoriteString.Split(","c)
                If IsNumeric(Part.Trim) Then IDs.Add(CInt(Part.Trim))
            Next
        End If
        For Each LossIndex In mvarItems
            With Mgr.AddLossItem(LossIndex)
                .IsFavorite = IDs.Contains(.ID)
            End With
        Next
    End Sub

    ''' <summary>
    ''' Lists the sub types of the losses of loss type TypeNum (its place in the type combo, 1 to
    ''' NumTypes), each once, with "None" first when AddNone is set.
    ''' </summary>
    Public Sub FillLossSubTypeCombo(ByRef SubTypeCombo As AFTComboBox, ByVal TypeNum As Integer, ByVal AddNone As Boolean)
        If EXE_Mode Then On Error Resume Next
        Dim SubTypes As New List(Of String)
        Dim LossIndex, i As Integer
        Dim LossTypeName As String = TypeName(TypeNum)
        For Each LossIndex In mvarItems
            With Mgr.AddLossItem(LossIndex)
                If .AddLossType = LossTypeName And Not String.IsNullOrEmpty(.AddLossSubType) Then
                    If Not SubTypes.Contains(.AddLossSubType) Then SubTypes.Add(.AddLossSubType)
                End If
            End With
        Next
        With SubTypeCombo
            .BindStart()
            If AddNone Then .AFTListAdd("None", 0)
            For i = 0 To SubTypes.Count - 1
                .AFTListAdd(SubTypes(i), i + 1)
            Next i
            .BindEnd()
        End With
    End Sub

    ''' <summary>
    ''' Lists the geometries the losses of the category use, each once, keyed by geometry number;
    ''' "None" first when AddNone is set.
    ''' </summary>
    Public Sub FillGeometryComboForCategory(ByRef GeometryCombo As AFTComboBox, ByVal AddNone As Boolean)
        If EXE_Mode Then On Error Resume Next
        Dim Geometries As New List(Of Integer)
        Dim LossIndex As Integer
        Dim Geometry As Integer
        For Each LossIndex In mvarItems
            Geometry = CInt(Mgr.AddLossItem(LossIndex).AddLossGeometry)
            If Not Geometries.Contains(Geometry) Then Geometries.Add(Geometry)
        Next
        With GeometryCombo
            .BindStart()
            If AddNone And Not Geometries.Contains(CInt(CAddLoss.addlossGeometryEnum.addlossGeometryNone)) Then
                .AFTListAdd("None", CInt(CAddLoss.addlossGeometryEnum.addlossGeometryNone))
            End If
            For Each Geometry In Geometries
                .AFTListAdd(Mgr.GetGeometryTextFromNumber(CType(Geometry, CAddLoss.addlossGeometryEnum)), Geometry)
            Next
            .BindEnd()
        End With
    End Sub

End Class
