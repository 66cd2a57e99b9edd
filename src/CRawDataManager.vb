Option Strict Off
Option Explicit On

''' <summary>
''' Holds the raw data sets that junctions share by name (their RawDataFileName, the set's
''' RefKey), and which objects of which scenario use each set. Data sets are one-based.
''' </summary>
Friend Class CRawDataManager

    Private mvarDataSet() As CRawDataSet
    Private mvarNumRawDataSets As Integer
    Private mvarNextRawDataRef As Integer

    Friend Sub New()
        MyBase.New()
        ClearAllObjects()
    End Sub

    Friend ReadOnly Property NumRawDataSets() As Integer
        Get
            Return mvarNumRawDataSets
        End Get
    End Property

    Default Friend ReadOnly Property Item(ByVal Index As Integer) As CRawDataSet
        Get
            Return mvarDataSet(Index)
        End Get
    End Property

    Friend ReadOnly Property DataSet(ByVal Index As Integer) As CRawDataSet
        Get
            Return mvarDataSet(Index)
        End Get
    End Property

    Friend ReadOnly Property Entry(ByVal Index As Integer) As CRawDataSet
        Get
            Return mvarDataSet(Index)
        End Get
    End Property

    Friend Sub ClearAllObjects()
        mvarNumRawDataSets = 0
        ReDim mvarDataSet(0)
        mvarNextRawDataRef = 1
    End Sub

    ''' <summary>
    ''' The index of the set named Key (case-insensitive), 0 when there is none.
    ''' </summary>
    Friend Function GetDataSetIndex(ByVal Key As String) As Integer
        Dim Index As Integer

        If EmptyString(Key) OrElse String.Compare(Key.Trim, "None", True) = 0 Then Return 0
        For Index = 1 To mvarNumRawDataSets
            If String.Compare(mvarDataSet(Index).RefKey, Key.Trim, True) = 0 Then Return Index
        Next
        Return 0
    End Function

    ''' <summary>
    ''' A name not yet used by any set ("RawData1", "RawData2", ...).
    ''' </summary>
    Friend Function GetNextRawDataRef() As String
        Dim NewKey As String

        Do
            NewKey = "RawData" & ToSTR(mvarNextRawDataRef)
            mvarNextRawDataRef += 1
        Loop While GetDataSetIndex(NewKey) > 0
        Return NewKey
    End Function

    ''' <summary>
    ''' Adds an empty set named Key (or returns the index of the existing one).
    ''' </summary>
    Friend Function CreateRawDataSet(ByVal Key As String) As Integer
        Dim Index As Integer = GetDataSetIndex(Key)

        If Index > 0 Then Return Index
        mvarNumRawDataSets += 1
        ReDim Preserve mvarDataSet(mvarNumRawDataSets)
        mvarDataSet(mvarNumRawDataSets) = New CRawDataSet
        mvarDataSet(mvarNumRawDataSets).RefKey = Key
        Return mvarNumRawDataSets
    End Function

#Region "References"
    ''' <summary>
    ''' Records that object ObjTag of scenario ScenarioNum uses the set named Key. Returns the
    ''' number of objects now using the set, 0 when there is no such set.
    ''' </summary>
    Friend Function AddRawDataReference(ByVal Key As String, ByVal ObjTag As Integer, ByVal ScenarioNum As Integer, Optional ByVal ObjType As Integer = 1) As Integer
        Dim Index As Integer = GetDataSetIndex(Key)

        If Index = 0 Then Return 0
        Return mvarDataSet(Index).AddRefObj(ObjTag, ScenarioNum, ObjType)
    End Function

    Friend Sub RemoveRawDataReference(ByVal Key As String, ByVal ObjTag As Integer, ByVal ScenarioNum As Integer, Optional ByVal ObjType As Integer = 1)
        Dim Index As Integer = GetDataSetIndex(Key)
        Dim RefIndex As Integer

        If Index = 0 Then Exit Sub
        RefIndex = mvarDataSet(Index).FindRefObj(ObjTag, ScenarioNum, ObjType)
        If RefIndex > 0 Then mvarDataSet(Index).RemoveRefObj(RefIndex)
    End Sub

    ''' <summary>
    ''' Object ObjTag of the current scenario now uses NewKey instead of OldKey.
    ''' </summary>
    Friend Sub ChangeRawDataRefsOnDataSetChange(ByVal ObjTag As Integer, ByVal ObjType As Integer, ByVal OldKey As String, ByVal NewKey As String)
        If String.Compare(OldKey, NewKey, True) = 0 Then Exit Sub
        RemoveRawDataReference(OldKey, ObjTag, COMPDATA.ScenarioMgr.CurrentNumber, ObjType)
        AddRawDataReference(NewKey, ObjTag, COMPDATA.ScenarioMgr.CurrentNumber, ObjType)
    End Sub

    ''' <summary>
    ''' Every junction of the current scenario that uses OldKey (itself or one of its pump
    ''' configurations) is pointed at NewKey, the form's junction included.
    ''' </summary>
    Friend Sub UpdateDataForAllReferences(ByRef FormJct As Object, ByVal ObjType As Integer, ByVal OldKey As String, ByVal NewKey As String, ByVal ConfigIndex As Integer)
        Dim JctIndex As Integer
        Dim k As Integer

        If String.Compare(OldKey, NewKey, True) = 0 Then Exit Sub
        For JctIndex = 1 To MaxJctIndex
            With JctObj(JctIndex)
                If String.Compare(.RawDataFileName, OldKey, True) = 0 Then
                    .RawDataFileName = NewKey
                    ChangeRawDataRefsOnDataSetChange(.Number, ObjType, OldKey, NewKey)
                End If
                If .JctType = COMPDATA.ComponentTypeEnum.node_Pump Then
                    For k = 1 To .JPump.NumConfigs
                        If String.Compare(.JPump.PumpConfig(k).RawDataFileName, OldKey, True) = 0 Then
                            .JPump.PumpConfig(k).RawDataFileName = NewKey
                            ChangeRawDataRefsOnDataSetChange(.Number, ObjType, OldKey, NewKey)
                        End If
                    Next
                End If
            End With
        Next
        If FormJct IsNot Nothing Then
            If String.Compare(CStr(FormJct.RawDataFileName), OldKey, True) = 0 Then FormJct.RawDataFileName = NewKey
        End If
    End Sub

    Friend Function IsObjectReferenced(ByVal Key As String, ByVal ObjTag As Integer) As Boolean
        Dim Index As Integer = GetDataSetIndex(Key)
        Dim RefIndex As Integer

        If Index = 0 Then Return False
        With mvarDataSet(Index)
            For RefIndex = 1 To .NumRefObjects
                If .RefObjectTag(RefIndex) = ObjTag Then Return True
            Next
        End With
        Return False
    End Function

    ''' <summary>
    ''' Drops every reference of scenario ScenarioNum (they are set again from its junctions).
    ''' </summary>
    Friend Sub ClearAllReferences(ByVal ScenarioNum As Integer)
        Dim Index As Integer
        Dim RefIndex As Integer

        For Index = 1 To mvarNumRawDataSets
            With mvarDataSet(Index)
                For RefIndex = .NumRefObjects To 1 Step -1
                    If .RefObjectScenarioNum(RefIndex) = ScenarioNum Then .RemoveRefObj(RefIndex)
                Next
            End With
        Next
    End Sub

    Friend Sub RemoveAllReferencesOfTag(ByVal ObjTag As Integer, ByVal ObjType As Integer, ByVal ScenarioNum As Integer)
        Dim Index As Integer
        Dim RefIndex As Integer

        For Index = 1 To mvarNumRawDataSets
            RefIndex = mvarDataSet(Index).FindRefObj(ObjTag, ScenarioNum, ObjType)
            If RefIndex > 0 Then mvarDataSet(Index).RemoveRefObj(RefIndex)
        Next
    End Sub

    ''' <summary>
    ''' A scenario was deleted: its references go, and those of later scenarios move down one
    ''' number.
    ''' </summary>
    Friend Sub DeleteAndShiftScenarioReferences(ByVal DeletedScenarioNum As Integer)
        Dim Index As Integer
        Dim RefIndex As Integer
        Dim Tags As New List(Of Integer)
        Dim Scenarios As New List(Of Integer)
        Dim Types As New List(Of Integer)

        For Index = 1 To mvarNumRawDataSets
            With mvarDataSet(Index)
                Tags.Clear()
                Scenarios.Clear()
                Types.Clear()
                For RefIndex = 1 To .NumRefObjects
                    If .RefObjectScenarioNum(RefIndex) <> DeletedScenarioNum Then
                        Tags.Add(.RefObjectTag(RefIndex))
                        If .RefObjectScenarioNum(RefIndex) > DeletedScenarioNum Then
                            Scenarios.Add(.RefObjectScenarioNum(RefIndex) - 1)
                        Else
                            Scenarios.Add(.RefObjectScenarioNum(RefIndex))
                        End If
                        Types.Add(.RefObjectType(RefIndex))
                    End If
                Next
                For RefIndex = .NumRefObjects To 1 Step -1
                    .RemoveRefObj(RefIndex)
                Next
                For RefIndex = 0 To Tags.Count - 1
                    .AddRefObj(Tags(RefIndex), Scenarios(RefIndex), Types(RefIndex))
                Next
            End With
        Next
    End Sub

    Friend Function ObjectErrorString(ByRef LocalDataSet As CRawDataSet) As String
        If LocalDataSet Is Nothing Then
            Return "The raw data set could not be found. The model cannot continue and will close."
        End If
        Return "The raw data set " & LocalDataSet.RefKey & " could not be updated. The model cannot continue and will close."
    End Function
#End Region

#Region "File"
    ''' <summary>
    ''' One line per set: "Raw Data Set #i= " and the set's data with its name (BuildDataSetData).
    ''' </summary>
    Friend Sub WriteAllRawDataSets(ByVal FileNum As Integer)
        Dim Index As Integer

        PrintLine(FileNum, " ")
        PrintLine(FileNum, "[RAW DATA SETS]")
        PrintLine(FileNum, "Number of Raw Data Sets=" & ToSTR(mvarNumRawDataSets))
        For Index = 1 To mvarNumRawDataSets
            PrintLine(FileNum, "Raw Data Set #" & ToSTR(Index) & "= " & mvarDataSet(Index).BuildDataSetData(True))
        Next
    End Sub

    ''' <summary>
    ''' One line per set: its name, the number of references, then tag, scenario and type of
    ''' each. OnlyCurrentScenario (a save that starts at a scenario) keeps the current scenario's
    ''' references only.
    ''' </summary>
    Friend Sub WriteAllRawDataReferences(ByVal FileNum As Integer, ByVal OnlyCurrentScenario As Boolean)
        Dim Index As Integer
        Dim RefIndex As Integer
        Dim Line As System.Text.StringBuilder
        Dim Count As Integer

        PrintLine(FileNum, " ")
        PrintLine(FileNum, "[RAW DATA REFERENCES]")
        PrintLine(FileNum, "Number of Raw Data Sets=" & ToSTR(mvarNumRawDataSets))
        For Index = 1 To mvarNumRawDataSets
            With mvarDataSet(Index)
                Line = New System.Text.StringBuilder
                Count = 0
                For RefIndex = 1 To .NumRefObjects
                    If Not OnlyCurrentScenario OrElse .RefObjectScenarioNum(RefIndex) = COMPDATA.ScenarioMgr.CurrentNumber Then
                        Count += 1
                        Line.Append("," & ToSTR(.RefObjectTag(RefIndex)) & "," & ToSTR(.RefObjectScenarioNum(RefIndex)) & "," & ToSTR(.RefObjectType(RefIndex)))
                    End If
                Next
                PrintLine(FileNum, "Raw Data References #" & ToSTR(Index) & "= " & RemoveFluidComma(.RefKey) & "," & ToSTR(Count) & Line.ToString)
            End With
        Next
    End Sub
#End Region

End Class
