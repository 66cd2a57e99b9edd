Option Strict Off
Option Explicit On

'Look-ups of a pipe's material, size and type in the pipe material table (COMPDATA.PipeMaterialList).
Partial Module PIPEMod

    'True when the material, size and type combination is in the pipe material table.
    Friend Function IsPipeMSTInDatabase(ByVal MaterialName As String, ByVal SizeName As String, ByVal TypeName As String) As Boolean
        Dim MaterialIndex, SizeIndex, TypeIndex As Integer
        GetPipeMST(MaterialName, SizeName, TypeName, MaterialIndex, SizeIndex, TypeIndex)
        Return MaterialIndex > 0 And SizeIndex > 0 And TypeIndex > 0
    End Function

    'The table's inner diameter and its units for the material, size and type of pipe PipeIndex;
    '0 and "" when the combination is not in the table.
    Friend Sub GetTrueSize(ByVal PipeIndex As Integer, ByRef Diameter As Single, ByRef DiameterUnits As String)
        Dim MaterialIndex, SizeIndex, TypeIndex As Integer
        Diameter = 0
        DiameterUnits = ""
        With GlobalMod.PipeObj(PipeIndex)
            GetPipeMST(.Material, .Size, .MaterialType, MaterialIndex, SizeIndex, TypeIndex)
        End With
        If MaterialIndex > 0 And SizeIndex > 0 And TypeIndex > 0 Then
            With COMPDATA.PipeMaterialList(MaterialIndex).PipeSize(SizeIndex).PipeType(TypeIndex)
                Diameter = .ID
                DiameterUnits = .IDUnits
            End With
        End If
    End Sub

    'The table's two non-cylindrical dimensions and inner diameter, each with its units, for the
    'material, size and type of pipe PipeIndex; 0 and "" when the combination is not in the table.
    Friend Sub GetTrueDimNonCyl(ByVal PipeIndex As Integer, ByRef Dimension1 As Single, ByRef Dimension1Units As String, ByRef Dimension2 As Single, ByRef Dimension2Units As String, ByRef Diameter As Single, ByRef DiameterUnits As String)
        Dim MaterialIndex, SizeIndex, TypeIndex As Integer
        Dimension1 = 0
        Dimension1Units = ""
        Dimension2 = 0
        Dimension2Units = ""
        Diameter = 0
        DiameterUnits = ""
        With GlobalMod.PipeObj(PipeIndex)
            GetPipeMST(.Material, .Size, .MaterialType, MaterialIndex, SizeIndex, TypeIndex)
        End With
        If MaterialIndex > 0 And SizeIndex > 0 And TypeIndex > 0 Then
            With COMPDATA.PipeMaterialList(MaterialIndex).PipeSize(SizeIndex).PipeType(TypeIndex)
                Dimension1 = .NonCylinder1
                Dimension1Units = .NonCylinder1Units
                Dimension2 = .NonCylinder2
                Dimension2Units = .NonCylinder2Units
                Diameter = .ID
                DiameterUnits = .IDUnits
            End With
        End If
    End Sub

End Module
