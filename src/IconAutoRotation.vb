''' <summary>
''' The icon index and rotation (a RotateFlipType value) a junction takes when its pipes meet at
''' the angles of its key in AFTJunctionImages.IconAutoRotations.
''' </summary>
Public Class IconAutoRotation

    Public Sub New(ByVal Index As Integer, ByVal Rotation As Integer)
        Me.Index = Index
        Me.Rotation = Rotation
    End Sub

    Public Property Index As Integer
    Public Property Rotation As Integer

End Class
