' Constants that the code of CExcelExportManager uses.
Partial Class CExcelExportManager
    Private Const optExcelExportTypeSingle As Integer = 0
    Private Const optExcelExportTypeSelect As Integer = 1
    Private Const optExcelExportTypeFlowArrays As Integer = 2
    Private Const optExcelExportTypeDataArrays As Integer = 3
    Private Const GSCPipe As Integer = 0
    Private Const GSCGroup As Integer = 1
    Private Const GSCGlobal As Integer = 2
    ' NumberAndName called for the Excel export.
    Private Const FROMEXCEL As Boolean = True
    Private Const JctTypeValve As Integer = 0
    Private Const UnitFamilyDPSize As Integer = 0
    Private Const UnitFamilyTSize As Integer = 1
    Private Const UnitFamilyNONE As Integer = 2
    Private Const optobjDensity As Integer = 0
    Private Const optobjSpecificGravity As Integer = 1
    Private Const optobjKoppejansEq As Integer = 2
    Private Const optobjViscosity As Integer = 3
    Private Const optobjVelocityDeposition As Integer = 4
    Private Const optobjVelocityFluid As Integer = 5
    Private Const optobjVelocityHindered As Integer = 6
    Private Const optobjVelocityMat As Integer = 7
    Private Const optobjVelocitySlip As Integer = 8
    Private Const optobjVelocityTerminal As Integer = 9
    Private Const optobjSizeMass As Integer = 10
    Private Const optobjSizeVolume As Integer = 11
    ' Source key "All" of the Excel export grid: ExcelExportManagerForm.ParameterUnitsAndSources.vb's GetKeyFromSource and
    ' GetObjectFromKey map ALL_STRING to and from -1000.
    Friend Const ALL_COMPONENTS As Integer = -1000
End Class
