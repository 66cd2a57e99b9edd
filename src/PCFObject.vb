''' <summary>
''' Holds one imported piping object: its type, an ordered list of 3D points, raw name/value
''' properties, and physical values with their units. Text lines are parsed into points by PointAdd
''' and into properties by PropertiesAdd. CalculatePropertyLength, FindPropertyDiameter and
''' FindPropertyElevation then derive length, diameter and elevation from the points, so they must
''' run after the points are added. ToString renders a readable summary, and ToString(Boolean)
''' stores a display flag that later plain ToString calls keep using.
''' </summary>
Friend Class PCFObject

    Friend Property PCFObjectType As PCFObjectTypeEnum

    Friend Property PCFUsageType As TransferPipeLayout.FormUsageEnum

    Friend Property PCFPoints As New List(Of PCFPoint)
    Friend Property PCFProperties As New List(Of PCFProperty)

    Friend Property PCFOriginalType As String = ""
    Friend Property PCFMisc As String = ""
    Friend Property PCFAFT As String = ""

    Friend Property PCFFromNode As Integer = 0
    Friend Property PCFToNode As Integer = 0

    Friend Property PCFObjectLink As PCFObject
    ''' <summary>
    ''' -1 is the not-set marker that ToString tests for; any other value is shown as the user
    ''' override type.
    ''' </summary>
    Friend Property PCFObjectTypeOverride As GlobalMod.JunctionTypeEnum = -1

    Friend Property PCFUniqueIndex As Integer
    Friend Property PCFTypeIndex As Integer
    Friend Property PCFDescription As String

    Friend Property PropDiameter As Single = 0.0
    Friend Property PropWallThickness As Single = 0.0
    Friend Property PropInsulationThickness As Single = 0.0
    Friend Property PropLength As Single = 0.0
    Friend Property PropMaterial As String = ""
    Friend Property PropTemperature As Single = 0.0
    Friend Property PropPressure As Single = 0.0
    Friend Property PropElevationIn As Single = 0.0
    Friend Property PropElevationOut As Single = 0.0

    Friend Property PropDiameterUnits As String = ""
    Friend Property PropWallThicknessUnits As String = ""
    Friend Property PropInsulationThicknessUnits As String = ""
    Friend Property PropLengthUnits As String = ""
    Friend Property PropTemperatureUnits As String = ""
    Friend Property PropPressureUnits As String = ""
    Friend Property PropElevationUnits As String = ""

    Friend Property EPAJct As EPANetFile.EPA_CommonJct
    Friend Property EPAPipe As EPANetFile.EPA_Pipe

    ''' <summary>
    ''' Set only by ToString(Boolean) and kept afterwards, so a later plain ToString call renders in
    ''' the same mode as the last flagged call.
    ''' </summary>
    Private ShowAdvancedProperties As Boolean = False

    Public Sub New(ePCFObjectType As PCFObjectTypeEnum)

        PCFObjectType = ePCFObjectType

    End Sub

    Public Sub PointAdd(sPoint As String)

        ' example "  CENTRE-POINT  60.000  10.000   0.000    8.000 "
        Dim Parts() = sPoint.Split({" "}, StringSplitOptions.RemoveEmptyEntries)
        Dim p1X = CSng(Val(Parts(1).Trim))
        Dim p1Y = CSng(Val(Parts(2).Trim))
        Dim p1Z = CSng(Val(Parts(3).Trim))
        ' Once a point exists, a centre point is inserted at index 1, so it sits after the first
        ' point and PCFPointEnd still returns the last one. Example: [END-POINT A, END-POINT B]
        ' plus a centre point gives [A, CENTRE-POINT, B].
        If Parts(0).Trim = "CENTRE-POINT" And PCFPoints.Count > 0 Then
            ' On this branch only a line of exactly five tokens carries the fifth value; any other
            ' length passes 0, unlike the >= 5 test on the plain-add branch.
            If Parts.Length = 5 Then
                PCFPoints.Insert(1, New PCFPoint(Parts(0).Trim, p1X, p1Y, p1Z, CSng(Val(Parts(4).Trim)), ""))
            Else
                PCFPoints.Insert(1, New PCFPoint(Parts(0).Trim, p1X, p1Y, p1Z, 0, ""))
            End If
        Else
            If Parts.Length >= 5 Then
                PCFPoints.Add(New PCFPoint(Parts(0).Trim, p1X, p1Y, p1Z, CSng(Val(Parts(4).Trim)), ""))
            Else
                PCFPoints.Add(New PCFPoint(Parts(0).Trim, p1X, p1Y, p1Z, 0, ""))
            End If
        End If

    End Sub

    Public Sub PropertiesAdd(PCFProp As PCFProperty)

        PCFProperties.Add(PCFProp)

    End Sub

    Public Sub PropertiesAdd(name As String, value As String)

        PCFProperties.Add(New PCFProperty(name, value))

    End Sub

    Public Sub PropertiesAdd(name As String)

        ' The first token is the name and the rest of the line is the value, so a value with
        ' spaces is kept whole. A blank line still adds an empty property.
        Dim nameparts = name.Trim.Split({" "}, 2, StringSplitOptions.RemoveEmptyEntries)
        If nameparts.Length > 1 Then
            PCFProperties.Add(New PCFProperty(nameparts(0), nameparts(1).Trim))
        ElseIf nameparts.Length > 0 Then
            PCFProperties.Add(New PCFProperty(nameparts(0), ""))
        Else
            PCFProperties.Add(New PCFProperty("", ""))
        End If

    End Sub

    ''' <summary>
    ''' Returns the first point whose trimmed name is CENTRE-POINT, else the first point, else a new
    ''' placeholder point named EMPTY, so it never returns Nothing.
    ''' </summary>
    Public Function PCFPointCenter() As PCFPoint

        For Each PCFPoint In PCFPoints

            If PCFPoint.PointName.Trim = "CENTRE-POINT" Then
                Return PCFPoint
            End If

        Next PCFPoint

        If PCFPoints.Count > 0 Then
            Return PCFPoints(0)
        Else
            Return New PCFPoint("EMPTY", 64, 64, 64, 0, "")
        End If

    End Function

    ''' <summary>
    ''' With no points the function ends without a Return, so VB gives Nothing;
    ''' FindPropertyElevation checks the count before calling it.
    ''' </summary>
    Public Function PCFPointStart() As PCFPoint

        If PCFPoints.Count > 0 Then
            Return PCFPoints(0)
        End If

    End Function

    Public Function PCFPointEnd() As PCFPoint

        If PCFPoints.Count > 0 Then
            Return PCFPoints(PCFPoints.Count - 1)
        End If

    End Function

    ''' <summary>
    ''' Builds a compact trace from the first letter of each point's name and its coordinates, e.g.
    ''' END-POINT at (1,2,3) gives "E(1,2,3) ". An empty point name makes Substring throw.
    ''' </summary>
    Public Function PCFGetPoints() As String

        Dim s = ""
        For Each PT In PCFPoints
            s &= PT.PointName.Substring(0, 1) & "(" & CStr(PT.X) & "," & CStr(PT.Y) & "," & CStr(PT.Z) & ") "
        Next PT

        Return s

    End Function

    Public Function PCFGet2dPointsPoints() As PointF()

        ' With no points the upper bound is -1, which yields an empty array rather than an error.
        Dim p(PCFPoints.Count - 1) As PointF
        For pindex = 0 To PCFPoints.Count - 1
            p(pindex) = PCFPoints(pindex).pointCartesian
        Next pindex

        Return p

    End Function

    Overrides Function ToString() As String

        Dim s = ""

        s += "Imported Object Type: " + PCFOriginalType.ToString + vbCrLf
        s += "AFT Object Type: " + PCFObjectType.ToString.ToUpper + vbCrLf
        If PCFObjectTypeOverride = -1 Then
            s += "User AFT Override Object Type: NOT SET" + vbCrLf
        Else
            s += "User AFT Override Object Type: " + PCFObjectTypeOverride.ToString + vbCrLf
        End If

        ' CNF usage adds a per-type index line that is labelled with the imported type name.
        If PCFUsageType = TransferPipeLayout.FormUsageEnum.FormUsageENumCNF Then
            s += "Object Unique Index: " + PCFUniqueIndex.ToString + vbCrLf
            s += PCFOriginalType + " Index: " + PCFTypeIndex.ToString + vbCrLf + vbCrLf
        Else
            s += "Object Unique Index: " + PCFUniqueIndex.ToString + vbCrLf + vbCrLf
        End If

        If PCFObjectType = PCFObjectTypeEnum.Pipe Then
            s += "Length: " + FormatNumber(PropLength, 2) + " " + PropLengthUnits + vbCrLf
            s += "Diameter: " + FormatNumber(PropDiameter, 2) + " " + PropDiameterUnits + vbCrLf + vbCrLf
        Else
            ' An Out elevation of 0 on an object with fewer than two points is shown as a single
            ' elevation, because FindPropertyElevation leaves Out unset for single-point objects.
            If PropElevationIn = PropElevationOut Or (PropElevationOut = 0 And PCFPoints.Count < 2) Then
                s += "Elevation: " + FormatNumber(PropElevationIn, 2) + " " + PropElevationUnits + vbCrLf + vbCrLf
            Else
                s += "Elevation In: " + FormatNumber(PropElevationIn, 2) + " " + PropElevationUnits + vbCrLf
                s += "Elevation Out: " + FormatNumber(PropElevationOut, 2) + " " + PropElevationUnits + vbCrLf + vbCrLf
            End If
        End If
        s += "Points: " + vbCrLf
        ' Any exception while formatting points is swallowed, so the text keeps whatever point
        ' lines were appended before it.
        Try
            For Each PCFPT In PCFPoints
                s += "  " + PCFPT.PointName.ToString() + "     3D: (" + FormatNumber(PCFPT.X, 2) + ", " + FormatNumber(PCFPT.Y, 2) + ", " + FormatNumber(PCFPT.Z, 2) + ")       2D:(" + FormatNumber(PCFPT.pointCartesian.X, 2) + ", " + FormatNumber(PCFPT.pointCartesian.Y, 2) + ")" + vbCrLf
            Next PCFPT
        Catch ex As Exception

        End Try
        s += vbCrLf
        If ShowAdvancedProperties Then
            s += "MISC: " + vbCrLf + PCFMisc.ToString + vbCrLf
            s += "PROPERTIES: " + vbCrLf
            For Each PCFPROP In PCFProperties
                s += "  " + PCFPROP.Name.ToString + ": " + PCFPROP.Value.ToString + vbCrLf
            Next PCFPROP
        Else
            ' Without the advanced flag, CNF objects show only the part of PCFMisc before the
            ' first "Temperature #1"; if that marker is absent, no MISC section is written.
            If PCFUsageType = TransferPipeLayout.FormUsageEnum.FormUsageENumCNF Then
                Try
                    If PCFMisc.Contains("Temperature #1") Then
                        Dim mi = PCFMisc.Substring(0, PCFMisc.IndexOf("Temperature #1"))
                        s += "MISC: " + vbCrLf + mi
                    End If
                Catch ex As Exception

                End Try

            End If
        End If

        Return s

    End Function

    Friend Overloads Function ToString(ShowAdvanced As Boolean) As String

        ShowAdvancedProperties = ShowAdvanced

        Return Me.ToString

    End Function

    Friend Function Split() As List(Of PCFObject)

        Dim NewList As New List(Of PCFObject)

        Return NewList

    End Function

    Friend Sub CalculatePropertyLength(units As String)

        ' Sums CommonNumbers.Sqrt of the summed squared X, Y and Z differences over each
        ' consecutive point pair. Example: a step from (0,0,0) to (3,4,12) passes 9+16+144=169.
        ' Fewer than two points leave the total at 0.
        Dim totalLength As Single = 0
        Try
            If Me.PCFPoints.Count > 1 Then
                For index As Integer = 0 To PCFPoints.Count - 2
                    totalLength += CommonNumbers.Sqrt((PCFPoints(index + 1).X - PCFPoints(index).X) *
                                                (PCFPoints(index + 1).X - PCFPoints(index).X) +
                                                (PCFPoints(index + 1).Y - PCFPoints(index).Y) *
                                                (PCFPoints(index + 1).Y - PCFPoints(index).Y) +
                                                (PCFPoints(index + 1).Z - PCFPoints(index).Z) *
                                                (PCFPoints(index + 1).Z - PCFPoints(index).Z))
                Next index
            End If
            Me.PropLength = totalLength
        Catch
            ' Any failure resets the length to 0; the units below are still set in every case.
            Me.PropLength = 0
        End Try
        Me.PropLengthUnits = units

    End Sub

    Friend Sub SetPropertyMaterial(material As String)

        Me.PropMaterial = material

    End Sub

    Friend Sub FindPropertyDiameter(units As String)

        ' Needs at least two points and reads only the first point's NominalDiameter; otherwise
        ' diameter and units keep their earlier values.
        If PCFPoints.Count > 1 Then
            PropDiameter = PCFPoints(0).NominalDiameter
            PropDiameterUnits = units
        End If

    End Sub

    Friend Sub FindPropertyElevation(units As String)

        ' Exactly one point sets only the In elevation and leaves Out at its previous value (0 by
        ' default). Two or more points take In from the first point and Out from the last. No
        ' points changes nothing.
        If PCFPoints.Count > 0 And PCFPoints.Count < 2 Then
            PropElevationIn = PCFPointStart.Elevation
            PropElevationUnits = units
        ElseIf PCFPoints.Count > 1 Then
            PropElevationIn = PCFPointStart.Elevation
            PropElevationOut = PCFPointEnd.Elevation
            PropElevationUnits = units
        End If

    End Sub

    Friend Function FindItemCode() As String

        ' Matches the name exactly and case-sensitively, returning the value of the first
        ' ITEM-CODE property or an empty string.
        For Each prop In PCFProperties
            If prop.Name = "ITEM-CODE" Then
                Return prop.Value
            End If
        Next prop

        Return ""

    End Function

    Friend Function GetMaterialName() As String

        ' Drops the first 15 characters of the description and trims the rest, so the description
        ' must be set and at least 15 characters long.
        Return Me.PCFDescription.Substring(15).Trim

    End Function

End Class
