' Defines serializable diagram object categories and label alignment positions. It also declares
' the interface each diagram object implements to expose its label, its pipe or junction model,
' grid snapping and label alignment.
Imports Northwoods.Go
Imports Northwoods.Go.Draw

<Serializable()> Friend Enum AFTDiagramObjectType
    Pipe = 0
    Junction = 1
    Annotation = 2
End Enum

''' <summary>
''' Positions run clockwise from TopCenter (0) to TopLeft (7); explicit values keep serialized
''' alignments stable.
''' </summary>
<Serializable()> Friend Enum AFTDiagramAlign
    TopCenter = 0
    TopRight = 1
    Right = 2
    BottomRight = 3
    BottomCenter = 4
    BottomLeft = 5
    Left = 6
    TopLeft = 7
End Enum

#Region " AFTDiagramObject "

Friend Interface AFTDiagramObject
    Property AFTLabel() As AFTDiagramLabel
    Property AFTLabelAlign() As AFTDiagramAlign
    ReadOnly Property AFTType() As AFTDiagramObjectType
    Property AFTJunctionType() As GlobalMod.JunctionTypeEnum
    Property AFTJunction() As CJctCommon
    Property AFTPipe() As CPipe
    ''' <summary>
    ''' OriginalActionType defaults to actionSetUndefined when the caller passes none.
    ''' </summary>
    Sub AFTSnapToGrid(ByVal view As AFTDiagram, Optional ByVal OriginalActionType As UndoRedoMgr.ActionSetTypeEnum = UndoRedoMgr.ActionSetTypeEnum.actionSetUndefined)
    Sub AFTAlignLabel(ByVal alignment As AFTDiagramAlign)
End Interface

#End Region
