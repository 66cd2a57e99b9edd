Option Strict Off
Option Explicit On

' Routines of PIPEMod that the pipe class, the pipe and heat exchanger forms and the importers use
' and no file of the first commit declares.
Partial Module PIPEMod

    ''' <summary>
    ''' Name of a friction model (pipe RoughnessType), as the material form's combo names them;
    ''' the grid and pop-up show it for the models that have no value of their own to show.
    ''' </summary>
    Friend Function GetRoughText(ByVal RoughType As Integer) As String
        Select Case RoughType
            Case Global.CodeBase.RoughnessTypes.roughTypeAbsoluteHW
                GetRoughText = "Absolute Roughness"
            Case Global.CodeBase.RoughnessTypes.roughTypeIncrementalHW
                GetRoughText = "Relative Roughness"
            Case Global.CodeBase.RoughnessTypes.roughTypeC_HazenW
                GetRoughText = "Hazen-Williams C"
            Case Global.CodeBase.RoughnessTypes.roughtype_FF
                GetRoughText = "Explicit Friction Factor"
            Case Global.CodeBase.RoughnessTypes.roughtype_FL
                GetRoughText = "Frictionless"
            Case Global.CodeBase.RoughnessTypes.roughtype_R
                GetRoughText = "Resistance"
            Case Global.CodeBase.RoughnessTypes.roughTypeCustomVsCompDataHW
                GetRoughText = "Custom vs Component Data"
            Case Global.CodeBase.RoughnessTypes.roughTypeMultiValueWH
                GetRoughText = "Multi-Value"
            Case Global.CodeBase.RoughnessTypes.roughTypeMultiSlopeWH
                GetRoughText = "Multi-Slope"
            Case Else
                GetRoughText = ""
        End Select
    End Function

    ''' <summary>
    ''' Fills a friction model combo with the models a user picks (name and RoughnessType value).
    ''' </summary>
    Friend Sub Load_Roughness_Text(ByVal LocalCombo As AFTComboBox)
        Dim RoughType As Global.CodeBase.RoughnessTypes
        With LocalCombo
            .BindStart()
            For Each RoughType In New Global.CodeBase.RoughnessTypes() {Global.CodeBase.RoughnessTypes.roughTypeAbsoluteHW, Global.CodeBase.RoughnessTypes.roughTypeIncrementalHW, Global.CodeBase.RoughnessTypes.roughTypeC_HazenW, Global.CodeBase.RoughnessTypes.roughtype_FF, Global.CodeBase.RoughnessTypes.roughtype_FL, Global.CodeBase.RoughnessTypes.roughtype_R}
                .AFTListAdd(GetRoughText(RoughType), CInt(RoughType))
            Next RoughType
            .BindEnd()
        End With
    End Sub

    ''' <summary>
    ''' True when the pipe at PipeIndex has additional losses (fittings) listed.
    ''' </summary>
    Friend Function AddnlLossExist(ByVal PipeIndex As Integer) As Boolean
        If EXE_Mode Then On Error Resume Next
        AddnlLossExist = False
        AddnlLossExist = PipeObj(PipeIndex).AddLossObj.NumAddLosses > 0
    End Function

    ''' <summary>
    ''' Sets the workspace's largest and smallest pipe diameter (WorkspacePref.MaxDiameter and
    ''' MinDiameter, in feet) from the defined pipes; with none they keep their starting values
    ''' (-999999 and 999999).
    ''' </summary>
    Friend Sub FindMaxMinDia()
        Dim i As Integer
        Dim Dia As Single

        If EXE_Mode Then On Error Resume Next

        WorkspacePref.MaxDiameter = -999999
        WorkspacePref.MinDiameter = 999999
        For i = 1 To MaxPipeIndex
            If IsPipeDefined(i) Then
                Dia = CSng(PipeObj(i).IDFeet(diaChangeEnum.diaInput))
                If Dia > WorkspacePref.MaxDiameter Then WorkspacePref.MaxDiameter = Dia
                If Dia < WorkspacePref.MinDiameter Then WorkspacePref.MinDiameter = Dia
            End If
        Next i
    End Sub

    ''' <summary>
    ''' Name of a pipe cross-section (CPipe.Geometry, eGeometryType), for the grid, the pop-up and
    ''' the geometry combos; the names follow the material form's geometry combo.
    ''' </summary>
    Friend Function GeometryText(ByVal Geometry As Integer) As String
        Select Case Geometry
            Case eGeometryType.PipeGeom_Cylinder
                GeometryText = "Cylindrical Pipe"
            Case eGeometryType.PipeGeom_Annulus
                GeometryText = "Annulus"
            Case eGeometryType.PipeGeom_FlowArea
                GeometryText = "Non-Cylindrical Conduit"
            Case eGeometryType.PipeGeom_Coil
                GeometryText = "Coiled Pipe"
            Case eGeometryType.PipeGeom_Duct
                GeometryText = "Rectangular Conduit"
            Case Else
                GeometryText = ""
        End Select
    End Function

End Module
