' Declares how a diagram label is placed: a read-only connection point, an offset, and a segment
' index with a percentage along it.
Imports System.ComponentModel
Imports Northwoods.Go
Imports Northwoods.Go.Draw

#Region " IAFTLabel "
Friend Interface IAFTLabel
    ReadOnly Property LinkLabelConnectionPoint() As PointF
    Property Offset() As SizeF
    Property Segment() As Integer
    Property SegmentPercentage() As Single
End Interface

#End Region
