' Constants that the code of GRAPHICS uses.
Partial Module GRAPHICS
    ' Bit positions (GetBit counts from 1) of ShowOnVR as VisualOptionsForm.GetShowValue sets them: 1 number, 2 name,
    ' 4 parameter values; bit 1 of VRColorMapOptions colours the pipes (CHK_MapOptions_ColorPipes).
    Private Const kBitValue00 As Integer = 1
    Private Const kBitValue01 As Integer = 2
    Private Const kBitValue02 As Integer = 4
End Module
