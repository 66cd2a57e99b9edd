''' <summary>
''' Holds one parsed element: its type, an ordered list of named points, a list of name/value
''' properties, links to neighbouring objects and numeric pipe attributes. PointAdd and the
''' one-argument PropertiesAdd take raw text lines, shrink runs of spaces, split on single spaces
''' and store the resulting tokens. cnfCenter and cnfGetPoints read back the points that PointAdd
''' stored. Because a CENTRE-POINT is placed second, the first point stays first, and cnfCenter can
''' fall back to it when no centre exists.
''' </summary>
Friend Class CNFObject

#Region "Properties"
    Friend Property CNFObjectType As CNFObjectTypeEnum

    Friend Property CNFObjectIDFrom As String = ""
    Friend Property CNFObjectIDTo As String = ""
    ''' <summary>
    ''' Both lists start empty rather than Nothing, so the add methods and the loops that read them
    ''' work on a freshly built object.
    ''' </summary>
    Friend Property CNFPoints As List(Of CNFPoint) = New List(Of CNFPoint)
    Friend Property CNFProperties As List(Of CNFProperty) = New List(Of CNFProperty)
    Friend Property CNFOriginalType As String
    Friend Property CNFMisc As String

    Friend Property NextCNFObject As CNFObject
    Friend Property PrevCNFObject As CNFObject

    Friend Property NodeNumberFROM As String
    Friend Property NodeNumberTO As String

    Friend Property X As Single
    Friend Property Y As Single
    Friend Property Z As Single
    Friend Property Diameter As Single
    Friend Property WallThickness As Single
    Friend Property InsulationThickness As Single
    Friend Property CorrosionAllowance As Single
    Friend Property ThermalExpansionCoefficient01 As Single
    Friend Property ThermalExpansionCoefficient02 As Single
    Friend Property ThermalExpansionCoefficient03 As Single
    Friend Property ThermalExpansionCoefficient04 As Single
    Friend Property ThermalExpansionCoefficient05 As Single
    Friend Property ThermalExpansionCoefficient06 As Single
    Friend Property ThermalExpansionCoefficient07 As Single
    Friend Property ThermalExpansionCoefficient08 As Single
    Friend Property ThermalExpansionCoefficient09 As Single
    Friend Property Pressure01 As Single
    Friend Property Pressure02 As Single
    Friend Property Pressure03 As Single
    Friend Property Pressure04 As Single
    Friend Property Pressure05 As Single
    Friend Property Pressure06 As Single
    Friend Property Pressure07 As Single
    Friend Property Pressure08 As Single
    Friend Property Pressure09 As Single
    Friend Property ElasticModulus As Single
    Friend Property Poisson As Single
    Friend Property PipeDensity As Single
    Friend Property InsulationDensity As Single
    Friend Property FluidDensity As Single
    Friend Property MinusMillTolerance As Single
    Friend Property PlusMillTolerance As Single
    Friend Property SeamWeld As Single
    Friend Property Hydro As Single
    Friend Property ElasticModulus01 As Single
    Friend Property ElasticModulus02 As Single
    Friend Property ElasticModulus03 As Single
    Friend Property ElasticModulus04 As Single
    Friend Property ElasticModulus05 As Single
    Friend Property ElasticModulus06 As Single
    Friend Property ElasticModulus07 As Single
    Friend Property ElasticModulus08 As Single
    Friend Property ElasticModulus09 As Single

#End Region

    ''' <summary>
    ''' Only the type is set here; every other property keeps its initializer or the default value
    ''' of its type until a caller fills it.
    ''' </summary>
    Public Sub New(ecnfObjectType As CNFObjectTypeEnum)
        CNFObjectType = ecnfObjectType
    End Sub

    Public Sub PointAdd(sPoint As String)

        ' For example, "END-POINT  1.0   2.0 3.0" becomes the tokens END-POINT, 1.0, 2.0 and 3.0.
        ' The first token is the point name and the next three are X, Y and Z. A line with fewer
        ' than four tokens throws on indexing, and CSng parses the numbers with the current
        ' culture.
        sPoint = sPoint.Replace("    ", " ").Replace("   ", " ").Replace("  ", " ").Trim()
        Dim sPts() = sPoint.Split(CChar(" "))

        ' A CENTRE-POINT is inserted at index 1, directly after the first point. When the list is
        ' still empty it is simply appended, so a centre read first becomes point 0.
        If sPts(0).Trim = "CENTRE-POINT" And CNFPoints.Count > 0 Then
            CNFPoints.Insert(1, New CNFPoint(sPts(0).Trim, CSng(sPts(1).Trim), CSng(sPts(2).Trim), CSng(sPts(3).Trim)))
        Else
            CNFPoints.Add(New CNFPoint(sPts(0).Trim, CSng(sPts(1).Trim), CSng(sPts(2).Trim), CSng(sPts(3).Trim)))
        End If

    End Sub

    Public Sub PropertiesAdd(cnfProp As CNFProperty)
        CNFProperties.Add(cnfProp)
    End Sub
    Public Sub PropertiesAdd(name As String, value As String)
        CNFProperties.Add(New CNFProperty(name, value))
    End Sub

    Public Sub PropertiesAdd(name As String)

        ' Only the first two tokens are kept, so "MATERIAL CS EXTRA" yields the property MATERIAL
        ' with value CS. A single token gets an empty value.
        name = name.Replace("    ", " ").Replace("   ", " ").Replace("  ", " ").Replace("  ", " ").Replace("  ", " ").Trim()
        Dim sPts() = name.Split(CChar(" "))

        If sPts.Length > 1 Then
            CNFProperties.Add(New CNFProperty(sPts(0), sPts(1)))
        ElseIf sPts.Length > 0 Then
            CNFProperties.Add(New CNFProperty(sPts(0), ""))
        Else
            CNFProperties.Add(New CNFProperty("", ""))
        End If

    End Sub

    ''' <summary>
    ''' The first point whose trimmed name is CENTRE-POINT wins. Otherwise the first stored point is
    ''' returned, and an empty list yields a new placeholder point named EMPTY.
    ''' </summary>
    Public Function cnfCenter() As CNFPoint

        For Each pt In CNFPoints
            If pt.PointName.Trim = "CENTRE-POINT" Then
                Return pt
            End If
        Next

        If CNFPoints.Count > 0 Then
            Return CNFPoints(0)
        Else
            Return New CNFPoint("EMPTY", 64, 64, 64)
        End If

    End Function


    ''' <summary>
    ''' Each point contributes the first letter of its name, its X, Y, Z and its moved coordinates.
    ''' For example, END-POINT at (1,2,3) moved to (4,5,6) gives "E(1,2,3) (4,5,6) ".
    ''' </summary>
    Public Function cnfGetPoints()
        Dim s As String = ""
        For Each pt In CNFPoints
            s = s & pt.PointName.Substring(0, 1) & "(" & pt.X & "," & pt.Y & "," & pt.Z & ") " & "(" & pt.MovedX & "," & pt.MovedY & "," & pt.MovedZ & ") "
        Next
        Return s
    End Function

    Friend Function Split() As List(Of CNFObject)

        Dim MyList = New List(Of CNFObject)

        Return MyList

    End Function

End Class
