Option Strict Off
Option Explicit On

Imports System.Drawing

Partial Friend Class CScenario

    ' Scenario state that Class_Initialize_Renamed sets and the scenario manager reads and writes.
    Friend DisconnectedFlag As Boolean 'the scenario no longer takes changes from its parent
    Friend ReadOnlyScenarioFlag As Integer '0 - editable, > 0 read only
    Friend ScenarioTypeFlag As Integer '1 - scenario whose transient output frequency is fixed at 1
    Friend OutputDisplayOrder As Integer 'position in the output scenario list, 0 - not set
    Friend OutputDisplayColor As Color
    Friend Notes As String
    Friend DoneFlag As Boolean 'used while the scenario tree is rebuilt
    Friend TreeNodeIndex As Integer
    Friend PrunedScenarioIndex As Integer
    Friend IncludeInBatchFile As Boolean
    Friend ScenarioDataSavedFlag As Boolean

    ' Copies of the junction and pipe data lists kept by GetDataToWriteToFile while the lists hold
    ' the full data for writing; ResetData puts them back.
    Friend mvarScenarioJctDataSaveList As New List(Of String)
    Friend mvarScenarioPipeDataSaveList As New List(Of String)

    Private mvarKBaseOutputFileName As String
    Private mvarKBaseOutputFileNameFullPath As String

    ''' <summary>
    ''' Name of the cost database (KBase) file of the scenario, kept in the model's folder; "None"
    ''' when there is none.
    ''' </summary>
    Friend Property KBaseOutputFileName() As String
        Get
            Return mvarKBaseOutputFileName
        End Get
        Set(value As String)
            If value <> mvarKBaseOutputFileName Then
                mvarKBaseOutputFileName = value
                If String.IsNullOrEmpty(mvarKBaseOutputFileName) Then
                    mvarKBaseOutputFileNameFullPath = ""
                Else
                    mvarKBaseOutputFileNameFullPath = BuildFilePath(mvarKBaseOutputFileName, 7, 0)
                End If
            End If
        End Set
    End Property

    Friend ReadOnly Property KBaseOutputFileNameFullPath() As String
        Get
            Return mvarKBaseOutputFileNameFullPath
        End Get
    End Property

    Friend Property ScenarioOutputFileName() As String
        Get
            Return mvarScenarioOutputFileName
        End Get
        Set(value As String)
            mvarScenarioOutputFileName = value
        End Set
    End Property

#Region "List counts"
    Friend ReadOnly Property NumScenarioJcts() As Integer
        Get
            If mvarScenarioJctDataList Is Nothing Then Return 0
            Return mvarScenarioJctDataList.Count
        End Get
    End Property

    Friend ReadOnly Property NumScenarioPipes() As Integer
        Get
            If mvarScenarioPipeDataList Is Nothing Then Return 0
            Return mvarScenarioPipeDataList.Count
        End Get
    End Property

    Friend ReadOnly Property NumScenarioJctsTotal() As Integer
        Get
            If mvarScenarioJctTagsTotal Is Nothing Then Return 0
            Return mvarScenarioJctTagsTotal.Count
        End Get
    End Property

    Friend ReadOnly Property NumScenarioPipesTotal() As Integer
        Get
            If mvarScenarioPipeTagsTotal Is Nothing Then Return 0
            Return mvarScenarioPipeTagsTotal.Count
        End Get
    End Property

    Friend ReadOnly Property NumScenarioGroupDataLines() As Integer
        Get
            If mvarScenarioGroupDataLine Is Nothing Then Return 0
            Return mvarScenarioGroupDataLine.Count
        End Get
    End Property

    Private Function DictionaryCount(ByVal Data As Dictionary(Of String, String)) As Integer
        If Data Is Nothing Then Return 0
        Return Data.Count
    End Function

    Friend ReadOnly Property NumSysPropLines() As Integer
        Get
            Return DictionaryCount(mvarSysPropData)
        End Get
    End Property

    Friend ReadOnly Property NumSettingsLines() As Integer
        Get
            Return DictionaryCount(mvarSettingsData)
        End Get
    End Property

    Friend ReadOnly Property NumOutputLines() As Integer
        Get
            Return DictionaryCount(mvarOutputData)
        End Get
    End Property

    Friend ReadOnly Property NumTransientControlLines() As Integer
        Get
            Return DictionaryCount(mvarTransientControlData)
        End Get
    End Property

    Friend ReadOnly Property NumOptCtrlLines() As Integer
        Get
            Return DictionaryCount(mvarOptCtrlData)
        End Get
    End Property

    Friend ReadOnly Property NumDBConnectionLines() As Integer
        Get
            Return DictionaryCount(mvarDBConnection)
        End Get
    End Property

    Friend ReadOnly Property NumVRLines() As Integer
        Get
            Return DictionaryCount(mvarVRData)
        End Get
    End Property

    Friend ReadOnly Property NumGSCCtrlLines() As Integer
        Get
            Return DictionaryCount(mvarGSCCtrlData)
        End Get
    End Property

    Friend ReadOnly Property NumCostSettingsLines() As Integer
        Get
            Return DictionaryCount(mvarCostSettingsData)
        End Get
    End Property

    Friend ReadOnly Property NumExcelExportApplyLines() As Integer
        Get
            Return DictionaryCount(mvarExcelExportApplyData)
        End Get
    End Property
#End Region

#Region "List items"
    ''' <summary>
    ''' Data line of a junction of the scenario (0-based): from the full list built by
    ''' SetFullDataStrings when FromTotal is set, else from the scenario's own changes.
    ''' </summary>
    Friend ReadOnly Property ScenarioJctListData(ByVal Index As Integer, ByVal FromTotal As Boolean) As String
        Get
            If EXE_Mode Then On Error Resume Next
            If FromTotal Then
                If Index >= 0 And Index < mvarScenarioJctDataTotal.Count Then Return mvarScenarioJctDataTotal(Index)
            Else
                If Index >= 0 And Index < NumScenarioJcts Then Return mvarScenarioJctDataList(Index)
            End If
            Return ""
        End Get
    End Property

    Friend ReadOnly Property ScenarioPipeListData(ByVal Index As Integer, ByVal FromTotal As Boolean) As String
        Get
            If EXE_Mode Then On Error Resume Next
            If FromTotal Then
                If Index >= 0 And Index < mvarScenarioPipeDataTotal.Count Then Return mvarScenarioPipeDataTotal(Index)
            Else
                If Index >= 0 And Index < NumScenarioPipes Then Return mvarScenarioPipeDataList(Index)
            End If
            Return ""
        End Get
    End Property

    Friend ReadOnly Property ScenarioGroupDataLineTitle(Index As Integer) As String
        Get
            If EXE_Mode Then On Error Resume Next
            If Index >= 0 And Index < NumScenarioGroupDataLines Then
                Return mvarScenarioGroupDataLineTitle(Index)
            Else
                Return ""
            End If
        End Get
    End Property
#End Region

#Region "Archives"
    Friend ReadOnly Property NumArchiveSets() As Integer
        Get
            Return mvarNumArchiveSets
        End Get
    End Property

    Friend ReadOnly Property NumArchiveJcts() As Integer
        Get
            Return mvarNumArchiveJcts
        End Get
    End Property

    Friend ReadOnly Property NumArchivePipes() As Integer
        Get
            Return mvarNumArchivePipes
        End Get
    End Property

    Friend ReadOnly Property JctArchiveData(JctPointer As Integer, ArchiveNum As Integer) As String
        Get
            If JctPointer > 0 And JctPointer <= mvarNumArchiveJcts And ArchiveNum > 0 And ArchiveNum <= mvarNumArchiveSets Then Return mvarJctArchiveData(JctPointer, ArchiveNum)
        End Get
    End Property

    Friend ReadOnly Property PipeArchiveData(PipePointer As Integer, ArchiveNum As Integer) As String
        Get
            If PipePointer > 0 And PipePointer <= mvarNumArchivePipes And ArchiveNum > 0 And ArchiveNum <= mvarNumArchiveSets Then Return mvarPipeArchiveData(PipePointer, ArchiveNum)
        End Get
    End Property

    Friend ReadOnly Property GeneralDataArchive(ArchiveNum As Integer) As String
        Get
            If ArchiveNum > 0 And ArchiveNum <= mvarNumArchiveSets Then Return mvarGeneralDataArchive(ArchiveNum)
        End Get
    End Property

    Friend ReadOnly Property SpecialValveChange(ArchiveNum As Integer) As String
        Get
            If ArchiveNum > 0 And ArchiveNum <= mvarNumArchiveSets Then Return mvarSpecialValveChange(ArchiveNum)
        End Get
    End Property
#End Region

#Region "Tag lists"
    ''' <summary>Empties the junction tag and data lists of the scenario's own changes.</summary>
    Friend Sub ClearScenarioJctTagLists()
        If mvarScenarioJctTagsList Is Nothing Then mvarScenarioJctTagsList = New List(Of Integer)
        If mvarScenarioJctDataList Is Nothing Then mvarScenarioJctDataList = New List(Of String)
        mvarScenarioJctTagsList.Clear()
        mvarScenarioJctDataList.Clear()
    End Sub

    Friend Sub ClearScenarioPipeTagLists()
        If mvarScenarioPipeTagsList Is Nothing Then mvarScenarioPipeTagsList = New List(Of Integer)
        If mvarScenarioPipeDataList Is Nothing Then mvarScenarioPipeDataList = New List(Of String)
        mvarScenarioPipeTagsList.Clear()
        mvarScenarioPipeDataList.Clear()
    End Sub

    ''' <summary>Empties the list of every junction (tag, name, type) the scenario holds.</summary>
    Friend Sub ClearScenarioJctTagTotals()
        If mvarScenarioJctTagsTotal Is Nothing Then mvarScenarioJctTagsTotal = New List(Of Integer)
        If mvarScenarioJctNameTotal Is Nothing Then mvarScenarioJctNameTotal = New List(Of String)
        If mvarScenarioJctTypeTotal Is Nothing Then mvarScenarioJctTypeTotal = New List(Of Integer)
        mvarScenarioJctTagsTotal.Clear()
        mvarScenarioJctNameTotal.Clear()
        mvarScenarioJctTypeTotal.Clear()
    End Sub

    Friend Sub ClearScenarioPipeTagTotals()
        If mvarScenarioPipeTagsTotal Is Nothing Then mvarScenarioPipeTagsTotal = New List(Of Integer)
        If mvarScenarioPipeNameTotal Is Nothing Then mvarScenarioPipeNameTotal = New List(Of String)
        mvarScenarioPipeTagsTotal.Clear()
        mvarScenarioPipeNameTotal.Clear()
    End Sub
#End Region

End Class
