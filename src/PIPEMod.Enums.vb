' Enums of PIPEMod that the code uses.
Partial Module PIPEMod
    ' Pipe cross-section (CPipe.Geometry): CPipe.CalcPipeArea.vb's area calculation and UNITS.CheckModelUnits.vb's checks take 0 as
    ' the cylinder, 1 as the annulus (outer and inner diameter), 2 as flow area and wetted perimeter, 3 as
    ' the coil and 4 as the duct (width and height, CPipe.ChangePipeParams.vb).
    Public Enum eGeometryType
        PipeGeom_Cylinder = 0
        PipeGeom_Annulus = 1
        PipeGeom_FlowArea = 2
        PipeGeom_Coil = 3
        PipeGeom_Duct = 4
    End Enum

    ' Pipe roughness type (CPipe.RoughnessType): 0 is absolute roughness (UNITS.CheckModelUnits.vb "Epsilon"; CPipe.ChangePipeParams.vb
    ' demands its units), 3 the Hazen-Williams factor (JUNCTION.Elbow.Prop.vb; GlobalMod.frictionModels.frictionHW).
    Public Enum roughnessTypes
        ROUGHNESS_D_W = 0
        ROUGHNESS_H_W = 3
    End Enum
End Module
