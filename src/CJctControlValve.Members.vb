Option Strict Off
Option Explicit On

' Members of CJctControlValve that its callers use.
Partial Class CJctControlValve

    ''' <summary>
    ''' Valve types as ValveType holds them; the model data grid shows 0 PRV, 1 PSV, 2 FCV and
    ''' 3 PDCV (FillJctTypeMDGrid).
    ''' </summary>
    Public Enum ControlValveTypes
        Cont_PRV = 0
        Cont_PSV = 1
        Cont_PSOV = 2
        Cont_DPV = 3
    End Enum

    ''' <summary>
    ''' The controlled volume flow in solver units (ft3/s), the value the solver compares the
    ''' leg's volume flow with; the same value as FlowControlVolFlow(diaSolver).
    ''' </summary>
    Public ReadOnly Property ControlFlow() As Single
        Get
            ControlFlow = mvarFlowControlVolFlowSolver
        End Get
    End Property

End Class
