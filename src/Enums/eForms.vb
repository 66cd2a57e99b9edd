''' <summary>
''' Its one member, frmNodeDataGrid, takes the default value 0.
''' </summary>
Public Enum eForms
    frmNodeDataGrid
End Enum
