' Stand-in for Northwoods GoDiagram (Northwoods.Go.Layout in Northwoods.Go.dll): the settings of a
' tree layout (GoLayoutTree and its enumerations) that the sizing tree view configures.
Option Strict On

Namespace Northwoods.Go.Layout

    Public Enum GoLayoutTreeAlignment
        CenterSubtrees = 0
        CenterChildren = 1
        Start = 2
        [End] = 3
    End Enum

    Public Enum GoLayoutTreeArrangement
        Vertical = 0
        Horizontal = 1
        FixedRoots = 2
    End Enum

    Public Enum GoLayoutTreeCompaction
        None = 0
        Block = 1
    End Enum

    Public Enum GoLayoutTreeStyle
        Layered = 0
        LastParents = 1
        Alternating = 2
        RootOnly = 3
    End Enum

    ''' <summary>Tree layout settings: the root nodes and how their subtrees are placed.</summary>
    Public Class GoLayoutTree
        Public ReadOnly Property Roots As New GoCollection()
        Public Property Alignment As GoLayoutTreeAlignment = GoLayoutTreeAlignment.CenterChildren
        Public Property Arrangement As GoLayoutTreeArrangement = GoLayoutTreeArrangement.Vertical
        Public Property Compaction As GoLayoutTreeCompaction = GoLayoutTreeCompaction.Block
        Public Property Style As GoLayoutTreeStyle = GoLayoutTreeStyle.Layered
        ''' <summary>Direction of growth in degrees (0: to the right).</summary>
        Public Property Angle As Single
        Public Property NodeSpacing As Single = 20
        Public Property RowSpacing As Single = 50
    End Class

End Namespace
