Option Strict Off
Option Explicit On

''' <summary>
''' One junction of a custom component database (CUSTOM.ReadCustCompTypeFromFile): its name,
''' junction type and source database, and the database line. SetUpCustomData builds the junction
''' type object (InternalJctObj) from that line, the custom fields of the type as BuildJctTypeData
''' writes them after the name, followed by any raw data sets (curves) the component carries;
''' UnloadCustomData drops them again. CJctCommon.SetInternalToCustomJct takes the type object over.
''' </summary>
Friend Class CCustomJct

    Public CustomName As String = ""
    Public JctType As Integer
    Public DBSourceNum As Integer
    ' The database line (name, then the custom fields); kept for the local database (DBNum 0).
    Public DataLine As String = ""
    ' Set when another database has a component of the same type and name (RemoveCustJctDups).
    Public Duplicate As Boolean

    Private mvarInternalJctObj As Object
    Private mvarRawDataSets As New List(Of CRawDataSet)

    ''' <summary>The junction type object built by SetUpCustomData (Nothing when unloaded).</summary>
    Public ReadOnly Property InternalJctObj() As Object
        Get
            InternalJctObj = mvarInternalJctObj
        End Get
    End Property

    ''' <summary>
    ''' Builds InternalJctObj from DataLine (or from DataString when one is given). ErrFlag is 0
    ''' when the fields were read, nonzero when the line was missing or short.
    ''' </summary>
    Public Sub SetUpCustomData(ByRef ErrFlag As Integer, Optional ByVal DataString As String = "")
        Dim Line As String
        Dim IPos As Integer
        Dim ReadErr As Integer
        Dim DataSet As CRawDataSet

        ErrFlag = 0
        If EXE_Mode Then On Error Resume Next

        InitializeJctType()
        mvarRawDataSets.Clear()
        If mvarInternalJctObj Is Nothing Then
            ErrFlag = 1
            Exit Sub
        End If

        If Not String.IsNullOrEmpty(DataString) Then
            Line = DataString
        Else
            Line = DataLine
        End If
        If String.IsNullOrEmpty(Line) Then
            ErrFlag = 1
            Exit Sub
        End If

        ' The fields start after the name and its comma.
        IPos = InStr(Line, ",") + 1
        If IPos <= 1 Then
            ErrFlag = 1
            Exit Sub
        End If
        mvarInternalJctObj.ParseJctTypeData(Line, IPos, sepTypeEnum.SepTypeComma, True, mvarInternalJctObj.JctTypeVerNum, ReadErr)
        If ReadErr > 0 Then ErrFlag = ReadErr

        ' What is left are the component's raw data sets.
        Do While IPos > 0 And IPos <= Len(Line)
            DataSet = New CRawDataSet
            DataSet.ParseDataSetData(Line, IPos, True)
            mvarRawDataSets.Add(DataSet)
            If mvarRawDataSets.Count > 100 Then Exit Do
        Loop
    End Sub

    ''' <summary>A new type object of JctType with the type's defaults.</summary>
    Public Sub InitializeJctType()
        Dim LocalJct As New CJctCommon
        If EXE_Mode Then On Error Resume Next
        LocalJct.SetObjWithAllJctTypes()
        LocalJct.SetInteralToJctType(JctType, True)
        mvarInternalJctObj = LocalJct.SpecificJunctionType
    End Sub

    ''' <summary>Starts the component's raw data with one empty set (Item(1)).</summary>
    Public Sub InitializeRawDataSet()
        mvarRawDataSets.Clear()
        mvarRawDataSets.Add(New CRawDataSet)
    End Sub

    Public ReadOnly Property RawData(ByVal Index As Integer) As CRawDataSet
        Get
            RawData = Item(Index)
        End Get
    End Property

    Public Sub UnloadCustomData()
        mvarInternalJctObj = Nothing
        mvarRawDataSets.Clear()
    End Sub

    ''' <summary>The custom fields of the loaded type object.</summary>
    Public Function BuildJctTypeOnlyData() As String
        BuildJctTypeOnlyData = ""
        If mvarInternalJctObj Is Nothing Then Exit Function
        BuildJctTypeOnlyData = mvarInternalJctObj.BuildJctTypeData(True)
    End Function

    Public ReadOnly Property NumRawDataSets() As Integer
        Get
            NumRawDataSets = mvarRawDataSets.Count
        End Get
    End Property

    ''' <summary>Raw data set Index (1-based); Nothing when there is none.</summary>
    Default Public ReadOnly Property Item(ByVal Index As Integer) As CRawDataSet
        Get
            Item = Nothing
            If Index >= 1 And Index <= mvarRawDataSets.Count Then Item = mvarRawDataSets(Index - 1)
        End Get
    End Property

    Public ReadOnly Property RawDataSets(ByVal Index As Integer) As CRawDataSet
        Get
            RawDataSets = Item(Index)
        End Get
    End Property

    Public Function GetRawDataSet(Optional ByVal Index As Integer = 1) As CRawDataSet
        GetRawDataSet = Item(Index)
    End Function

    ''' <summary>Raw data set Index exists and holds points.</summary>
    Public Function IsThereRawData(Optional ByVal Index As Integer = 1) As Boolean
        IsThereRawData = False
        If Index < 1 Or Index > mvarRawDataSets.Count Then Exit Function
        IsThereRawData = mvarRawDataSets(Index - 1).NumDataPoints > 0
    End Function

End Class
