' The scenario manager's read-outs: the scenarios it holds and which one is current.
Partial Friend Class CScenarioManager

    ''' <summary>
    ''' The scenario at Index (1 to NumScenarios).
    ''' </summary>
    Friend ReadOnly Property Scenario(ByVal Index As Integer) As CScenario
        Get
            Return mvarScenario(Index)
        End Get
    End Property

    ''' <summary>
    ''' The index of the current scenario.
    ''' </summary>
    Friend ReadOnly Property CurrentNumber() As Integer
        Get
            Return mvarCurrentNumber
        End Get
    End Property

    ''' <summary>
    ''' The full path name of the current scenario.
    ''' </summary>
    Friend Property CurrentPathName() As String
        Get
            Return mvarCurrentPathName
        End Get
        Set(ByVal Value As String)
            ' The scenario a load leaves is the one Last Scenario goes back to.
            If Value <> mvarCurrentPathName Then mvarLastScenario = mvarCurrentPathName
            mvarCurrentPathName = Value
        End Set
    End Property

    ''' <summary>
    ''' The current scenario.
    ''' </summary>
    Friend ReadOnly Property ActiveScenario() As CScenario
        Get
            Return mvarScenario(mvarCurrentNumber)
        End Get
    End Property

    Friend ReadOnly Property NumScenarios() As Integer
        Get
            Return mvarNumScenarios
        End Get
    End Property

    Friend ReadOnly Property NumMSOutputScenarios() As Integer
        Get
            Return mvarNumMSOutputScenarios
        End Get
    End Property

    ''' <summary>
    ''' How deep the current scenario is below the base scenario (0 for the base).
    ''' </summary>
    Friend ReadOnly Property Generation() As Integer
        Get
            Return mvarGeneration
        End Get
    End Property

End Class
