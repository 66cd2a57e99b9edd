Option Strict Off
Option Explicit On

Imports System.Text

''' <summary>
''' The viscosity model of the system or of one pipe: ViscosityModel (0 Newtonian; paper stock
''' Duffy or Brecht and Heller with PulpType; power law K and n; Bingham plastic Rc and Sy; a user
''' table), its two constants (ViscosityData(1), ViscosityData(2)) in ViscosityConstantUnits, and
''' rheological data (NSLData) when NSLDataUsed. Written with the pipe and the system data
''' (BuildData, ParseData) and compared between scenarios (BuildConfigScenarioData).
''' </summary>
Friend Class CViscosityModel

    Private mvarViscosityModel As Integer
    Private mvarPulpType As Integer
    ' Model constants 0 to 4 (the models name them: consistency, dryness, safety factor, K and n,
    ' Rc and Sy) and their units.
    Private Const NUM_CONSTANTS As Integer = 5
    Private mvarConstant(NUM_CONSTANTS - 1) As Single
    Private mvarConstantUnits(NUM_CONSTANTS - 1) As String
    Private mvarNSLDataUsed As Boolean
    Private mvarNSLData As CRawDataSet

    ' Number of fields BuildData writes before the rheological data set.
    Private Const NUM_FIELDS As Integer = 3 + 2 * NUM_CONSTANTS

    Public Sub New()
        Dim i As Integer
        For i = 0 To NUM_CONSTANTS - 1
            mvarConstantUnits(i) = "None"
        Next i
        mvarNSLData = New CRawDataSet
    End Sub

    Public Property ViscosityModel() As Integer
        Get
            ViscosityModel = mvarViscosityModel
        End Get
        Set(ByVal Value As Integer)
            mvarViscosityModel = Value
        End Set
    End Property

    Public Property PulpType() As Integer
        Get
            PulpType = mvarPulpType
        End Get
        Set(ByVal Value As Integer)
            mvarPulpType = Value
        End Set
    End Property

    ''' <summary>Constant Index of the model (K and n, Rc and Sy, consistency and correction ...).</summary>
    Default Public Property ViscosityData(ByVal Index As Integer) As Single
        Get
            ViscosityData = 0
            If Index >= 0 And Index < NUM_CONSTANTS Then ViscosityData = mvarConstant(Index)
        End Get
        Set(ByVal Value As Single)
            If Index >= 0 And Index < NUM_CONSTANTS Then mvarConstant(Index) = Value
        End Set
    End Property

    Public Property Data(ByVal Index As Integer) As Single
        Get
            Data = ViscosityData(Index)
        End Get
        Set(ByVal Value As Single)
            ViscosityData(Index) = Value
        End Set
    End Property

    Public Property ViscosityConstantUnits(ByVal Index As Integer) As String
        Get
            ViscosityConstantUnits = "None"
            If Index >= 0 And Index < NUM_CONSTANTS Then ViscosityConstantUnits = mvarConstantUnits(Index)
        End Get
        Set(ByVal Value As String)
            If Index >= 0 And Index < NUM_CONSTANTS Then mvarConstantUnits(Index) = Value
        End Set
    End Property

    Public Property NSLDataUsed() As Boolean
        Get
            NSLDataUsed = mvarNSLDataUsed
        End Get
        Set(ByVal Value As Boolean)
            mvarNSLDataUsed = Value
        End Set
    End Property

    Public Property NSLData() As CRawDataSet
        Get
            NSLData = mvarNSLData
        End Get
        Set(ByVal Value As CRawDataSet)
            mvarNSLData = Value
        End Set
    End Property

    ''' <summary>Bingham plastic coefficient of rigidity Rc in lbm/ft-s.</summary>
    Public ReadOnly Property RcBinghamSolver() As Single
        Get
            RcBinghamSolver = 0
            If UnitsExist(mvarConstantUnits(1)) Then RcBinghamSolver = mvarConstant(1) * Convert_To_lbm_p_sec_ft(mvarConstantUnits(1))
        End Get
    End Property

    ''' <summary>Bingham plastic yield stress Sy in lbf/ft2.</summary>
    Public ReadOnly Property SyBinghamSolver() As Single
        Get
            SyBinghamSolver = 0
            If UnitsExist(mvarConstantUnits(2)) Then SyBinghamSolver = mvarConstant(2) * Convert_To_psid(mvarConstantUnits(2)) * 144.0!
        End Get
    End Property

    ''' <summary>Name of paper stock type Index for the Duffy model.</summary>
    Public ReadOnly Property StockTextDuffy(ByVal Index As Integer) As String
        Get
            StockTextDuffy = "Stock " & ToSTR(Index)
        End Get
    End Property

    ''' <summary>Name of paper stock type Index for the Brecht and Heller model.</summary>
    Public ReadOnly Property StockTextBH(ByVal Index As Integer) As String
        Get
            StockTextBH = "Stock " & ToSTR(Index)
        End Get
    End Property

    Public Sub CopyMeFrom(ByRef Other As CViscosityModel)
        Dim IPos As Integer = 2
        ParseData("," & Other.BuildData(), IPos)
    End Sub

    ''' <summary>Model, pulp type, the constants and their units, the data flag, then the data set.</summary>
    Public Function BuildData() As String
        Dim SB As New StringBuilder
        Dim i As Integer
        SB.Append(CDecimalWrite(ToSTR(mvarViscosityModel)))
        SB.Append("," & CDecimalWrite(ToSTR(mvarPulpType)))
        For i = 0 To NUM_CONSTANTS - 1
            SB.Append("," & CDecimalWrite(ToSTR(mvarConstant(i))))
            SB.Append("," & mvarConstantUnits(i).Trim)
        Next i
        SB.Append("," & CDecimalWrite(ToSTR(CInt(mvarNSLDataUsed))))
        SB.Append("," & mvarNSLData.BuildDataSetData(True))
        BuildData = SB.ToString
    End Function

    Public Sub ParseData(ByRef DataString As String, ByRef IPos As Integer)
        Dim ErrFlag As Integer
        Dim Flag As Integer
        Dim i As Integer
        If EXE_Mode Then On Error Resume Next
        GetIntegerData(DataString, IPos, sepTypeEnum.SepTypeComma, mvarViscosityModel, ErrFlag)
        GetIntegerData(DataString, IPos, sepTypeEnum.SepTypeComma, mvarPulpType, ErrFlag)
        For i = 0 To NUM_CONSTANTS - 1
            GetSingleData(DataString, IPos, sepTypeEnum.SepTypeComma, mvarConstant(i), ErrFlag)
            GetStringData(DataString, IPos, sepTypeEnum.SepTypeComma, mvarConstantUnits(i), ErrFlag, True)
        Next i
        GetIntegerData(DataString, IPos, sepTypeEnum.SepTypeComma, Flag, ErrFlag)
        mvarNSLDataUsed = (Flag <> 0)
        mvarNSLData = New CRawDataSet
        mvarNSLData.ParseDataSetData(DataString, IPos, True)
    End Sub

    ''' <summary>
    ''' Compares the scenario's viscosity fields with the parent's one by one (CompareDataString)
    ''' and returns the merged fields; the data set follows, compared as a whole (one empty field
    ''' where it is the parent's).
    ''' </summary>
    Public Function BuildConfigScenarioData(ByRef ActionType As Integer, ByRef ScenarioPtr As Integer, ByRef ScenarioString As String, ByRef ParentPtr As Integer, ByRef ParentString As String, ByRef SepType As Integer, ByRef DataSource As datasourceEnum, Optional ByRef ScenarioName As String = "") As String
        Dim FieldIndex As Integer
        Dim ScenarioValue As String = "", ParentValue As String = ""
        Dim ErrFlag As Integer, ParentErrFlag As Integer
        Dim DataUsed As datasourceEnum
        BuildConfigScenarioData = ""
        If EXE_Mode Then On Error Resume Next
        For FieldIndex = 1 To NUM_FIELDS
            GetStringData(ScenarioString, ScenarioPtr, SepType, ScenarioValue, ErrFlag, True)
            GetStringData(ParentString, ParentPtr, SepType, ParentValue, ParentErrFlag, True)
            CompareDataString(ActionType, BuildConfigScenarioData, ScenarioValue, ParentValue, DataUsed, DataSource, ErrFlag, ParentErrFlag, 0)
        Next FieldIndex
        BuildConfigScenarioData &= COMPDATA.ScenarioMgr.BuildRawDataScenarioData(ActionType, ScenarioPtr, ScenarioString, ParentPtr, ParentString, SepType, DataUsed, DataSource, ScenarioName)
    End Function

End Class
