Option Strict Off
Option Explicit On

Partial Friend Class MDI_Form

    ''' <summary>
    ''' Checklist item 1 (all objects defined). CheckList_Status leaves that item alone; it is
    ''' written here, from the model's definition check.
    ''' </summary>
    Friend Property ModelDefinedCheck() As Boolean
        Get
            Return mvarCheckList(1)
        End Get
        Set(ByVal Value As Boolean)
            mvarCheckList(1) = Value
        End Set
    End Property

    ''' <summary>Whether the last definition check found every object defined.</summary>
    Friend ReadOnly Property ModelDefinedFlag() As Boolean
        Get
            Return mvarCheckList(1)
        End Get
    End Property

    ''' <summary>Whether the solution control window's data were complete when last transferred.</summary>
    Friend SolutionFormDataComplete As Boolean

End Class
