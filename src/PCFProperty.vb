''' <summary>
''' Holds a named 3D point with diameter and display text, plus a plain name/value pair. Points are
''' ordered by X, then Y, then Z. CompareToClose orders the same way but first rounds each
''' coordinate to a whole number, so nearby points compare as equal.
''' </summary>
Friend Class PCFPoint
	Implements IComparable
	Friend Property PointName() As String
	Friend Property X() As Single
	Friend Property Y() As Single
	Friend Property Z() As Single
	Friend Property NominalDiameter() As Single
	Friend Property Elevation() As Single
	Friend Property DisplayInfo() As String
	Friend Property pointCartesian() As System.Drawing.PointF

	Public Sub New(ByVal sPointName As String, ByVal xVal As Single, ByVal yVal As Single, ByVal zVal As Single, ByVal nomDiam As Single, ByVal Info As String)
		Me.PointName = sPointName
		Me.X = xVal
		Me.Y = yVal
		Me.Z = zVal
		' Elevation starts as Z, but later changes to Z do not update it.
		Me.Elevation = zVal
		Me.NominalDiameter = nomDiam
		Me.DisplayInfo = Info
	End Sub

	''' <summary>
	''' The copy gets Elevation reset to Z, and pointCartesian is not carried over.
	''' </summary>
	Friend Function Copy() As PCFPoint
		Copy = New PCFPoint(PointName, X, Y, Z, NominalDiameter, DisplayInfo)
	End Function
	Friend Function Copy(ByVal NewName As String) As PCFPoint
		Copy = New PCFPoint(NewName, X, Y, Z, NominalDiameter, DisplayInfo)
	End Function
	Friend Function CompareTo(ByVal obj As Object) As Integer Implements IComparable.CompareTo
		If obj Is Nothing Then
			Return 1
		Else
			Dim other As PCFPoint
			If TypeOf obj Is PCFPoint Then
				other = DirectCast(obj, PCFPoint)
				' Returns 1 when the other point's coordinate is larger, so a sort places larger X
				' first.
				If other.X <> Me.X Then
					If other.X > Me.X Then
						CompareTo = 1
					Else
						CompareTo = -1
					End If
				ElseIf other.Y <> Me.Y Then
					If other.Y > Me.Y Then
						CompareTo = 1
					Else
						CompareTo = -1
					End If
				ElseIf other.Z <> Me.Z Then
					If other.Z > Me.Z Then
						CompareTo = 1
					Else
						CompareTo = -1
					End If
				Else
					CompareTo = 0
				End If
			Else
				Return 1
			End If
		End If
	End Function
	Friend Function CompareToClose(ByVal obj As Object) As Integer
		Try
			If obj Is Nothing Then
				Return 1
			Else
				Dim other As PCFPoint
				If TypeOf obj Is PCFPoint Then
					other = DirectCast(obj, PCFPoint)
					' Values above the Int64 range would overflow CLng, so such points are ordered
					' here without rounding.
					If other.X > Global.System.Int64.MaxValue Then Return 1
					If other.Y > Global.System.Int64.MaxValue Then Return 1
					If other.Z > Global.System.Int64.MaxValue Then Return 1
					If Me.X > Global.System.Int64.MaxValue Then Return -1
					If Me.Y > Global.System.Int64.MaxValue Then Return -1
					If Me.Z > Global.System.Int64.MaxValue Then Return -1
					' CLng rounds half to even. For example, X values 2.4 and 1.6 both become 2,
					' so the comparison moves on to Y.
					If CLng(other.X) <> CLng(Me.X) Then
						If other.X > Me.X Then
							CompareToClose = 1
						Else
							CompareToClose = -1
						End If
					ElseIf CLng(other.Y) <> CLng(Me.Y) Then
						If other.Y > Me.Y Then
							CompareToClose = 1
						Else
							CompareToClose = -1
						End If
					ElseIf CLng(other.Z) <> CLng(Me.Z) Then
						If other.Z > Me.Z Then
							CompareToClose = 1
						Else
							CompareToClose = -1
						End If
					Else
						CompareToClose = 0
					End If
				Else
					Return 1
				End If
			End If
		Catch
			' Any failure returns 1, such as CLng overflowing on a coordinate below the Int64
			' range.
			Return 1
		End Try
	End Function
End Class
Friend Class PCFProperty
	Friend Name As String, Value As String
	Public Sub New(ByVal sName As String, ByVal sValue As String)
		Name = sName
		Value = sValue
	End Sub
End Class
