' Constants that the code of GRAPHICS uses and no file declares. A value the code shows (a comment, the junction
' type table of GlobalMod.JunctionTypeEnum, the unit family table of UNITS.SetUpUnitArray.vb, a table size) is given with its
' reason; the others are numbered in order of first use within their family (the routine they are passed to,
' or their common prefix).
Partial Module GRAPHICS
    ' Bit positions (GetBit counts from 1) of ShowOnVR as VisualOptionsForm.GetShowValue sets them: 1 number, 2 name,
    ' 4 parameter values; bit 1 of VRColorMapOptions colours the pipes (CHK_MapOptions_ColorPipes).
    Private Const kBitValue00 As Integer = 1
    Private Const kBitValue01 As Integer = 2
    Private Const kBitValue02 As Integer = 4
End Module
