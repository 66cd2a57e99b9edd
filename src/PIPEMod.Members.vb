Option Strict Off
Option Explicit On

' Routines of PIPEMod that the pipe class, the pipe and heat exchanger forms and the importers use.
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

    ''' <summary>
    ''' Name of a pipe support (restraint) type of pipeRestraintEnum, as the wavespeed data show it.
    ''' With Translate the name goes through the language table; without it the English name is
    ''' returned, which the callers compare in lower case.
    ''' </summary>
    Friend Function GetRestraintText(ByVal RestraintType As Integer, ByVal Translate As Boolean) As String
        Select Case RestraintType
            Case pipeRestraintEnum.pipeRestraintUserSpecified
                GetRestraintText = "(User Specified)"
            Case pipeRestraintEnum.pipeRestraintThinAnchorUp
                GetRestraintText = "Thin-Walled, Anchored Upstream"
            Case pipeRestraintEnum.pipeRestraintThinAnchorThrough
                GetRestraintText = "Thin-Walled, Anchored Throughout"
            Case pipeRestraintEnum.pipeRestraintThinExpansions
                GetRestraintText = "Thin-Walled, Expansion Joints"
            Case pipeRestraintEnum.pipeRestraintThickAnchorUp
                GetRestraintText = "Thick-Walled, Anchored Upstream"
            Case pipeRestraintEnum.pipeRestraintThickAnchorThrough
                GetRestraintText = "Thick-Walled, Anchored Throughout"
            Case pipeRestraintEnum.pipeRestraintThickExpansions
                GetRestraintText = "Thick-Walled, Expansion Joints"
            Case pipeRestraintEnum.pipeRestraintTunnelUnlined
                GetRestraintText = "Circular Tunnel (Unlined)"
            Case pipeRestraintEnum.pipeRestraintTunnelLined
                GetRestraintText = "Circular Tunnel (Lined)"
            Case pipeRestraintEnum.pipeRestraintBuriedPipe
                GetRestraintText = "Buried Pipe"
            Case Else
                GetRestraintText = ""
        End Select
        If Translate Then GetRestraintText = LanguageObj.GetLangString(LangGroupEnum.langgroupPIPE_SPECS, GetRestraintText)
    End Function

    ''' <summary>Name of a heat transfer resistance geometry (pipe ResistanceGeometry) of ResistanceTypeEnum.</summary>
    Friend Function GetResistanceText(ByVal ResistanceType As Integer) As String
        Select Case ResistanceType
            Case ResistanceTypeEnum.NotApplicable
                GetResistanceText = "Not Applicable"
            Case ResistanceTypeEnum.External
                GetResistanceText = "External"
            Case Else
                GetResistanceText = ""
        End Select
    End Function

    ''' <summary>
    ''' Renames a pipe material of an old model or database file to the name the pipe material
    ''' database gives it now (the old names lacked the standard the sizes follow). Size and type
    ''' names are kept; a name not in the list is kept as it is.
    ''' </summary>
    Friend Sub ConvertOldAFTMaterial(ByRef Material As String, ByRef Size As String, ByRef MaterialType As String)
        ' Stands in for the old-to-new material table, which the code does not hold: the old names
        ' of the database materials named in CDatabaseObject.
        Select Case Material
            Case "Steel", "Stainless Steel", "Ductile Iron"
                Material = Material & " - ANSI"
            Case "Copper Pipe", "Copper Tubing", "PVC"
                Material = Material & " - ASTM"
        End Select
    End Sub

    ''' <summary>
    ''' Turns an add-loss string of the "05 " layout (without its version mark) into the current
    ''' one: entries separated by one space, each ID:Quantity, special ones ID:Quantity:Angle:AreaRatio.
    ''' The fields an old special entry carried after the area ratio are dropped; entries without
    ''' a quantity are left out.
    ''' </summary>
    Friend Function ConvertF5AddLossString(ByVal LossString As String) As String
        Dim Entry As String
        Dim Fields() As String
        Dim Result As String = ""
        If EmptyString(LossString) Then Return ""
        For Each Entry In LossString.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
            Fields = Entry.Split(":"c)
            If Fields.Length < 2 Then Continue For
            If Fields.Length > 4 Then ReDim Preserve Fields(3)
            If Not String.IsNullOrEmpty(Result) Then Result = Result & " "
            Result = Result & String.Join(":", Fields)
        Next Entry
        Return Result
    End Function

    ''' <summary>
    ''' Turns an add-loss string of the layout before "05 " (no version mark) into the "05 " one.
    ''' Entries that name their loss by a number are kept; entries that name it by text are left
    ''' out, as no table maps those names to loss IDs (the callers then keep the pipe's total K
    ''' as one user loss).
    ''' </summary>
    Friend Function ConvertF4AddLossString(ByVal LossString As String) As String
        Dim Entry As String
        Dim Result As String = ""
        If EmptyString(LossString) Then Return ""
        For Each Entry In LossString.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
            If Not IsNumeric(Entry.Split(":"c)(0)) Then Continue For
            If Not String.IsNullOrEmpty(Result) Then Result = Result & " "
            Result = Result & Entry
        Next Entry
        Return Result
    End Function

    ''' <summary>
    ''' A pipe type name cut to its wall standard when it starts with one ("STD (40)" gives "STD"),
    ''' so one standard groups across sizes whose types name it differently. XXS is tested before
    ''' XS; any other name comes back trimmed.
    ''' </summary>
    Friend Function MSTTrimSTD(ByVal TypeName As String) As String
        If TypeName Is Nothing Then Return ""
        TypeName = TypeName.Trim
        If TypeName.StartsWith("STD") Then Return "STD"
        If TypeName.StartsWith("XXS") Then Return "XXS"
        If TypeName.StartsWith("XS") Then Return "XS"
        Return TypeName
    End Function

    ''' <summary>True when two pipe type names are the same after MSTTrimSTD.</summary>
    Friend Function MSTMatch(ByVal TypeName1 As String, ByVal TypeName2 As String) As Boolean
        Return MSTTrimSTD(TypeName1) = MSTTrimSTD(TypeName2)
    End Function

    ''' <summary>
    ''' Every type name found in the sizes of a material, each once, in TypeList(1 To NumTypes);
    ''' with TrimSTD the names are cut by MSTTrimSTD first.
    ''' </summary>
    Friend Sub GetAllMaterialTypes(ByVal Material As CPipeMaterial, ByRef TypeList() As String, ByRef NumTypes As Integer, ByVal TrimSTD As Boolean)
        Dim s, t As Integer
        Dim TypeName As String
        NumTypes = 0
        ReDim TypeList(0)
        If Material Is Nothing Then Exit Sub
        For s = 1 To Material.NumSizes
            For t = 1 To Material.PipeSize(s).NumTypes
                TypeName = Material.PipeSize(s).PipeType(t).Name
                If TrimSTD Then TypeName = MSTTrimSTD(TypeName)
                If Array.IndexOf(TypeList, TypeName, 1) < 1 Then
                    NumTypes = NumTypes + 1
                    ReDim Preserve TypeList(NumTypes)
                    TypeList(NumTypes) = TypeName
                End If
            Next t
        Next s
    End Sub

    ''' <summary>Sets PipesSupportPartiallyFull: True when any pipe supports partially full flow.</summary>
    Friend Sub CheckPipesSupportPartiallyFull()
        Dim J As Integer
        PipesSupportPartiallyFull = False
        For J = 1 To MaxPipeIndex
            If PipeObj(J) IsNot Nothing AndAlso PipeObj(J).SupportsPartiallyFull Then
                PipesSupportPartiallyFull = True
                Exit For
            End If
        Next J
    End Sub

End Module
