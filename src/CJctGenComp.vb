Option Strict Off
Option Explicit On

''' <summary>
''' General component junction (JctType 20): a loss given as a constant K or as a loss-versus-flow
''' curve (CJctLossBase), with a loss multiplier table for sizing. It also takes the junction
''' types of other applications that this one doesn't know (BuildDataFromOtherJctType).
''' </summary>
Friend Class CJctGenComp
    Inherits CJctLossBase

    Private mvarGenCompType As Integer

    Public Sub New()
        SetDefaults()
    End Sub

    Protected Overrides ReadOnly Property TypeNumber() As Integer
        Get
            TypeNumber = JunctionTypeEnum.GENCOMP
        End Get
    End Property

    Public Overrides ReadOnly Property JctTypeVerNum() As Integer
        Get
            JctTypeVerNum = 1
        End Get
    End Property

    Public Overrides Function GetCustomHeader() As String
        GetCustomHeader = "GENERAL COMPONENT CUSTOM DATA"
    End Function

    Protected Overrides Sub SetDefaults()
        SetLossDefaults()
        mvarGenCompType = 0
    End Sub

    ' The order the model import reads a general component in (ImpulseImport), then the areas and
    ' the multiplier table.
    Protected Overrides Sub ExchangeData(ByVal IO As DataIO, ByVal CustomJctDataOnly As Boolean)
        Dim i As Integer
        IO.Int(mvarGenCompType)
        IO.Int(mvarLossType)
        IO.Int(mvarPressureType)
        IO.Word(mvarPressureUnits)
        IO.Int(mvarFlowType)
        IO.Word(mvarFlowUnits)
        IO.Sng(mvarMaxGraphX)
        IO.Int(mvarCurveFitType)
        IO.Int(mvarNumCurveFitConsts)
        For i = 0 To Math.Min(mvarNumCurveFitConsts, 5) - 1
            IO.Sng(mvarCurveFitConstant(i))
        Next i
        IO.Sng(mvarUserLossValue)
        IO.Int(mvarBaseAreaType)
        IO.Sng(mvarBaseAreaValue)
        IO.Word(mvarBaseAreaUnits)
        IO.Sng(mvarRestrictedArea)
        IO.Word(mvarRestrictedAreaUnits)
        IO.DataSet(mvarLossMultipliers)
        If IO.Mode = 1 Then mvarSolverLossValue = mvarUserLossValue
    End Sub

    Public Property GenCompType() As Integer
        Get
            GenCompType = mvarGenCompType
        End Get
        Set(ByVal Value As Integer)
            mvarGenCompType = Value
        End Set
    End Property

    ''' <summary>The component's loss factor (input or sized).</summary>
    Public ReadOnly Property Kv(ByVal diaChangeType As diaChangeEnum) As Single
        Get
            Kv = LossValue(diaChangeType)
        End Get
    End Property

    Default Public ReadOnly Property K(ByVal diaChangeType As diaChangeEnum) As Single
        Get
            K = LossValue(diaChangeType)
        End Get
    End Property

    ''' <summary>The loss factor the sizing varies (GSC loss variable).</summary>
    Public Function GetMultiple(ByVal diaChangeType As diaChangeEnum) As Single
        GetMultiple = LossValue(diaChangeType)
    End Function

    Public Sub AddLossMultiplier(ByVal Diameter As Single, ByVal Multiplier As Single, ByVal Factor2 As Single, ByVal Factor3 As Single, ByVal Factor4 As Single)
        AddLossMultiplier_Arrow(Diameter, Multiplier, Factor2, Factor3, Factor4)
    End Sub

    ''' <summary>
    ''' Scenario data of a junction type another application has and this one doesn't: the fields
    ''' are taken as a general component's and compared like them.
    ''' </summary>
    Public Function BuildDataFromOtherJctType(ByRef ActionType As Integer, ByRef IPos As Integer, ByRef ScenarioString As String, ByRef NumScenarioPipes As Integer, ByRef ParentPos As Integer, ByRef ParentString As String, ByRef NumParentPipes As Integer, ByRef SepType As Integer, ByRef JctTypeDataSource As datasourceEnum, ByRef ScenarioName As String, ByRef ScenarioAppNum As Integer, ByRef ScenarioDataVer As Integer, ByRef ParentAppNum As Integer, ByRef ParentDataVer As Integer, ByRef OtherJctType As Integer) As String
        BuildDataFromOtherJctType = BuildJctTypeScenarioData(ActionType, IPos, ScenarioString, NumScenarioPipes, ParentPos, ParentString, NumParentPipes, SepType, JctTypeDataSource, ScenarioName, ScenarioAppNum, ScenarioDataVer, ParentAppNum, ParentDataVer)
    End Function

End Class
