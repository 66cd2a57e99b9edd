' Members as the code uses them. DemoType 0 is no demo (VERSION.vb, DemoEnum.nodemo); the demo whose fluid
' SetupDemoFluidProps fixes is "Demo Option #2", the DemoType = 2 of Dialog's CheckForDemo2File.
Public Enum Demos
    ThreeD_Model = 2
End Enum
