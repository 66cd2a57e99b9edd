' Stores the species a separator junction removes, each as a name and a flowrate, along with one
' units string, and exchanges them with a DataIO stream. The arrays always reach at least the
' count, slot 0 is unused, and entries 1 to the count are live. NumSpecies must be set before
' names or rates, because the indexed accessors ignore writes outside 1 to the count.
Option Strict Off
Option Explicit On

''' <summary>
''' Separator junction (JctType 26): removes named species from the flow. For each species
''' (1-based) SpeciesFlowrate is the mass flow taken out in FlowrateUnits; a negative rate takes
''' out all of that species that arrives (SOLVMOD2 merge and checks).
''' </summary>
Friend Class CJctSeparator
    Inherits CJctTypeBase

    Private mvarNumSpecies As Integer
    Private mvarSpeciesName() As String
    Private mvarSpeciesFlowrate() As Single
    Private mvarFlowrateUnits As String = "None"

    Public Sub New()
        SetDefaults()
    End Sub

    Protected Overrides ReadOnly Property TypeNumber() As Integer
        Get
            TypeNumber = JunctionTypeEnum.SEPARATOR_JCT
        End Get
    End Property

    Public Overrides ReadOnly Property JctTypeVerNum() As Integer
        Get
            JctTypeVerNum = 1
        End Get
    End Property

    Public Overrides Function GetCustomHeader() As String
        GetCustomHeader = "SEPARATOR CUSTOM DATA"
    End Function

    Protected Overrides Function MaxPipes() As Integer
        MaxPipes = 25
    End Function

    Protected Overrides Sub SetDefaults()
        mvarNumSpecies = 0
        ' Arrays of size 0 hold only the unused slot 0, which matches a count of 0.
        ReDim mvarSpeciesName(0)
        ReDim mvarSpeciesFlowrate(0)
        mvarFlowrateUnits = "None"
    End Sub

    Protected Overrides Sub ExchangeData(ByVal IO As DataIO, ByVal CustomJctDataOnly As Boolean)
        Dim i As Integer
        ' The count is exchanged before the entries because the loop below needs it to know how
        ' many name and rate pairs follow.
        IO.Word(mvarFlowrateUnits)
        IO.Int(mvarNumSpecies)
        If mvarNumSpecies < 0 Then mvarNumSpecies = 0
        ' The arrays grow when the count exceeds their bound but never shrink here, so slots past
        ' a smaller count keep their old values.
        If mvarSpeciesName Is Nothing OrElse UBound(mvarSpeciesName) < mvarNumSpecies Then
            ReDim Preserve mvarSpeciesName(mvarNumSpecies)
            ReDim Preserve mvarSpeciesFlowrate(mvarNumSpecies)
        End If
        For i = 1 To mvarNumSpecies
            IO.Name(mvarSpeciesName(i))
            IO.Sng(mvarSpeciesFlowrate(i))
        Next i
    End Sub

    Public Property NumSpecies() As Integer
        Get
            NumSpecies = mvarNumSpecies
        End Get
        Set(ByVal Value As Integer)
            If Value < 0 Then Value = 0
            mvarNumSpecies = Value
            ' The upper bound becomes exactly Value and existing entries up to it are kept. For
            ' example, lowering the count from 3 to 1 keeps only entry 1.
            ReDim Preserve mvarSpeciesName(Value)
            ReDim Preserve mvarSpeciesFlowrate(Value)
        End Set
    End Property

    Public Property SpeciesName(ByVal Index As Integer) As String
        Get
            SpeciesName = ""
            If Index >= 1 And Index <= mvarNumSpecies Then SpeciesName = mvarSpeciesName(Index)
        End Get
        Set(ByVal Value As String)
            If Index >= 1 And Index <= mvarNumSpecies Then mvarSpeciesName(Index) = Value
        End Set
    End Property

    Public Property SpeciesFlowrate(ByVal Index As Integer) As Single
        Get
            SpeciesFlowrate = 0
            If Index >= 1 And Index <= mvarNumSpecies Then SpeciesFlowrate = mvarSpeciesFlowrate(Index)
        End Get
        Set(ByVal Value As Single)
            If Index >= 1 And Index <= mvarNumSpecies Then mvarSpeciesFlowrate(Index) = Value
        End Set
    End Property

    Public Property FlowrateUnits() As String
        Get
            FlowrateUnits = mvarFlowrateUnits
        End Get
        Set(ByVal Value As String)
            mvarFlowrateUnits = Value
        End Set
    End Property

End Class
