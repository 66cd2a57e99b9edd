Imports System.Globalization
Imports System.Resources

''' <summary>
''' The junction icons. Each icon is a resource named by style letter, junction type and two-digit
''' icon index, then 0: "z" for the transparent style (bitmaps whose pink 255,174,201 is see-through),
''' "x" for the older solid style (icons), e.g. z3070 and x3070 for type 3, icon 7. A junction's
''' image is that icon turned by its RotateFlipType, with the light (fill) pixels painted in the
''' junction's colour.
''' </summary>
Public Class AFTJunctionImages

    ''' <summary>
    ''' The see-through key colour of the transparent-style bitmaps.
    ''' </summary>
    Private Shared ReadOnly TransparentKey As Color = Color.FromArgb(255, 174, 201)

    ''' <summary>
    ''' The plain turns a junction icon cycles through, clockwise: none, 90, 180, 270 degrees.
    ''' </summary>
    Private Shared ReadOnly PlainRotations As Integer() = {RotateFlipType.RotateNoneFlipNone, RotateFlipType.Rotate90FlipNone, RotateFlipType.Rotate180FlipNone, RotateFlipType.Rotate270FlipNone}

    Private mImages As New Dictionary(Of String, Bitmap)(StringComparer.OrdinalIgnoreCase)

    ''' <summary>
    ''' Icon and rotation to use for a junction whose connected pipes meet at the angles of the key
    ''' (as AFTPipeAnglesString writes them, e.g. "Tee:0:90:180"). Filled with IconAutoRotations.Add
    ''' lines as the icon rotation set-up form writes them; a key that is not here leaves the
    ''' junction's icon as it is.
    ''' </summary>
    Friend ReadOnly IconAutoRotations As New Dictionary(Of String, IconAutoRotation)

#Region "Images"
    ''' <summary>
    ''' The unturned icon of the given style letter and code (type, two-digit index, rotation), or
    ''' Nothing when there is no such resource.
    ''' </summary>
    Private Function GetBaseImage(ByVal Style As String, ByVal Code As String) As Bitmap
        If String.IsNullOrEmpty(Code) OrElse Code.Length < 2 Then Return Nothing
        Dim key As String = Style & Code.Substring(0, Code.Length - 1) & "0"
        Dim bmp As Bitmap = Nothing
        If mImages.TryGetValue(key, bmp) Then Return bmp
        bmp = ToBitmap(My.Resources.ResourceManager.GetObject(key, My.Resources.Culture))
        If bmp IsNot Nothing AndAlso Style = "z" Then bmp.MakeTransparent(TransparentKey)
        mImages(key) = bmp
        Return bmp
    End Function

    Private Shared Function ToBitmap(ByVal obj As Object) As Bitmap
        If TypeOf obj Is Icon Then Return DirectCast(obj, Icon).ToBitmap()
        If TypeOf obj Is Image Then Return New Bitmap(DirectCast(obj, Image))
        Return Nothing
    End Function

    ''' <summary>
    ''' The rotation digit at the end of a code (0 to 7).
    ''' </summary>
    Private Shared Function RotationOfCode(ByVal Code As String) As RotateFlipType
        Dim r As Integer
        If Integer.TryParse(Code.Substring(Code.Length - 1), r) AndAlso r >= 0 AndAlso r <= 7 Then Return CType(r, RotateFlipType)
        Return RotateFlipType.RotateNoneFlipNone
    End Function

    ''' <summary>
    ''' Turns a copy of the icon and, unless the real image is asked for, paints its fill in
    ''' fillcolor.
    ''' </summary>
    Private Shared Function MakeImage(ByVal Base As Bitmap, ByVal Code As String, ByVal fillcolor As Color, ByVal GetRealImage As Boolean) As Bitmap
        If Base Is Nothing Then Return Nothing
        Dim img As Bitmap
        If GetRealImage OrElse fillcolor.IsEmpty Then
            img = New Bitmap(Base)
        Else
            img = DirectCast(ReplaceColor(Base, fillcolor), Bitmap)
        End If
        img.RotateFlip(RotationOfCode(Code))
        Return img
    End Function

    ''' <summary>
    ''' The transparent-style image for a code (type, two-digit icon index, rotation); an icon that
    ''' has no transparent-style picture uses its solid-style one.
    ''' </summary>
    Friend Function GetImage(ByVal Code As String, ByVal fillcolor As Color, Optional ByVal GetRealImage As Boolean = False) As Bitmap
        Dim base As Bitmap = GetBaseImage("z", Code)
        If base Is Nothing Then base = GetBaseImage("x", Code)
        Return MakeImage(base, Code, fillcolor, GetRealImage)
    End Function

    ''' <summary>
    ''' The solid-style image for a code.
    ''' </summary>
    Friend Function GetOldImage(ByVal Code As String, ByVal fillcolor As Color, Optional ByVal GetRealImage As Boolean = False) As Bitmap
        Return MakeImage(GetBaseImage("x", Code), Code, fillcolor, GetRealImage)
    End Function

    ''' <summary>
    ''' Every icon of both styles by resource name (x… and z…), unturned and unpainted.
    ''' </summary>
    Friend Function GetAllImages() As SortedList
        Dim all As New SortedList(StringComparer.OrdinalIgnoreCase)
        Dim rs As ResourceSet = My.Resources.ResourceManager.GetResourceSet(CultureInfo.InvariantCulture, True, True)
        If rs Is Nothing Then Return all
        For Each entry As DictionaryEntry In rs
            Dim key As String = CStr(entry.Key)
            If key.Length > 1 AndAlso (key.StartsWith("x", StringComparison.OrdinalIgnoreCase) OrElse key.StartsWith("z", StringComparison.OrdinalIgnoreCase)) AndAlso IsNumeric(key.Substring(1)) Then
                Dim bmp As Bitmap = GetBaseImage(key.Substring(0, 1).ToLowerInvariant(), key.Substring(1))
                If bmp IsNot Nothing Then all(key) = bmp
            End If
        Next
        Return all
    End Function

    ''' <summary>
    ''' A copy of the image with every opaque light pixel (the fill) painted in the given colour;
    ''' dark pixels (the outline) and see-through pixels stay.
    ''' </summary>
    Friend Shared Function ReplaceColor(ByVal img As Image, ByVal NewColor As Color) As Image
        If img Is Nothing Then Return Nothing
        Dim bmp As New Bitmap(img)
        For y As Integer = 0 To bmp.Height - 1
            For x As Integer = 0 To bmp.Width - 1
                Dim c As Color = bmp.GetPixel(x, y)
                If c.A > 0 AndAlso c.GetBrightness() > 0.5! Then
                    bmp.SetPixel(x, y, Color.FromArgb(c.A, NewColor.R, NewColor.G, NewColor.B))
                End If
            Next
        Next
        Return bmp
    End Function
#End Region

#Region "Rotations"
    ''' <summary>
    ''' The rotations (RotateFlipType values) an icon may take: the four plain turns.
    ''' </summary>
    Friend Function GetRotations(ByVal Key As String) As List(Of Integer)
        Return New List(Of Integer)(PlainRotations)
    End Function

    ''' <summary>
    ''' The rotation a quarter turn clockwise from the current one. A flipped icon stays flipped.
    ''' </summary>
    Friend Function GetNextRotation(ByVal JctType As Integer, ByVal IconIndex As Integer, ByVal Rotation As RotateFlipType) As RotateFlipType
        Return Turn(Rotation, 1)
    End Function

    ''' <summary>
    ''' The rotation a quarter turn anticlockwise from the current one. A flipped icon stays
    ''' flipped.
    ''' </summary>
    Friend Function GetPrevRotation(ByVal JctType As Integer, ByVal IconIndex As Integer, ByVal Rotation As RotateFlipType) As RotateFlipType
        Return Turn(Rotation, 3)
    End Function

    ''' <summary>
    ''' RotateFlipType 0-3 are the plain turns and 4-7 the same turns flipped; a quarter turn moves
    ''' one step within the group.
    ''' </summary>
    Private Shared Function Turn(ByVal Rotation As RotateFlipType, ByVal QuarterTurns As Integer) As RotateFlipType
        Dim r As Integer = CInt(Rotation)
        If r < 0 OrElse r > 7 Then r = 0
        Dim group As Integer = (r \ 4) * 4
        Return CType(group + ((r - group + QuarterTurns) Mod 4), RotateFlipType)
    End Function
#End Region

    ''' <summary>
    ''' Text drawn over an icon, with its position and font. No icon carries text, so this returns
    ''' "" and leaves Position and TextFont as they are.
    ''' </summary>
    Friend Function GetText(ByVal Key As String, ByRef Position As PointF, ByRef TextFont As Font) As String
        Return ""
    End Function

    ''' <summary>
    ''' Black or white, whichever reads better on the given background.
    ''' </summary>
    Friend Function IdealTextColor(ByVal BackColor As Color) As Color
        Dim luminance As Double = BackColor.R * 0.299 + BackColor.G * 0.587 + BackColor.B * 0.114
        If 255 - luminance < 105 Then Return Color.Black
        Return Color.White
    End Function

End Class
