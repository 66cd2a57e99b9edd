''' <summary>
''' One entry of the pipe profile parameter list (GRAPHICS.PipeProfileParameters): the text shown
''' in the graph lists and the pipe output parameters used at the pipe's inlet and outlet. A
''' structure, because LoadPipeProfileParameters fills the array's slots in place after a ReDim.
''' </summary>
Friend Structure PipeProfileParameterInfo
    Friend Description As String
    Friend InletPipeOutputType As PipeOutputType
    Friend OutletPipeOutputType As PipeOutputType
End Structure
