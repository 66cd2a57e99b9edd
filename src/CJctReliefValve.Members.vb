Option Strict Off
Option Explicit On

Partial Friend Class CJctReliefValve

    Public Function GetCustomHeader() As String
        GetCustomHeader = "[Relief Valve List]"
    End Function

#Region "Model data parameters"
    ''' <summary>1-based position of Param among the selected parameters, 0 when it isn't selected.</summary>
    Public Function MDParamIndex(ByRef Param As Integer) As Integer
        Dim LoopCnt As Integer
        MDParamIndex = 0
        For LoopCnt = 1 To mvarNumMDParameters
            If mvarMDParameters(LoopCnt) = Param Then Return LoopCnt
        Next LoopCnt
    End Function

    Public Sub SetJctTypeMDParam(ByRef Param As Integer, ByRef Selected As Boolean)
        Dim LoopCnt As Integer
        If EXE_Mode Then On Error Resume Next
        Dim Position As Integer = MDParamIndex(Param)
        If Selected And Position = 0 Then
            mvarNumMDParameters = mvarNumMDParameters + 1
            ReDim Preserve mvarMDParameters(mvarNumMDParameters)
            mvarMDParameters(mvarNumMDParameters) = Param
        ElseIf Not Selected And Position > 0 Then
            For LoopCnt = Position + 1 To mvarNumMDParameters
                mvarMDParameters(LoopCnt - 1) = mvarMDParameters(LoopCnt)
            Next LoopCnt
            mvarNumMDParameters = mvarNumMDParameters - 1
            ReDim Preserve mvarMDParameters(mvarNumMDParameters)
        End If
    End Sub

    Friend Function JctTypeMDParamIsSelected(ByVal iMDParam As Integer) As Boolean
        Return MDParamIndex(iMDParam) > 0
    End Function

    Friend Sub SelectJctTypeMDParamsInListBox(ByVal LocalList As AFTCheckedListBox)
        Dim i As Integer
        With LocalList
            For i = 0 To .AFTList.Count - 1
                .SetItemChecked(i, JctTypeMDParamIsSelected(LocalList.AFTList(i).Value))
            Next i
        End With
    End Sub
#End Region

    ''' <summary>
    ''' Adds display names for the model data parameters FillJctTypeMDGrid fills for a relief valve;
    ''' transient and sizing entries appear only when those features are on.
    ''' </summary>
    Friend Sub GetJctTypeMDParamDictionary(ByRef LocalDictionary As System.Collections.Generic.Dictionary(Of Integer, String))
        If EXE_Mode Then On Error Resume Next
        With LocalDictionary
            .Add(106, "Valve Type")
            .Add(107, "Cracking Pressure")
            .Add(108, "Back Pressure")
            .Add(127, "Overpressure")
            .Add(128, "Blowdown Pressure")
            .Add(130, "Remote Sensing")
            .Add(102, "Loss Model")
            .Add(103, "Loss Factor")
            .Add(132, "Orifice")
            .Add(109, "Restricted Area")
            .Add(115, "Darcy Friction Factor")
            .Add(116, "K Loss")
            .Add(117, "Valve Inside Diameter")
            .Add(104, "Loss Data Type")
            .Add(105, "Loss Data")
            .Add(122, "Reference Density")
            .Add(110, "Base Area")
            If ShowTransientFeatures() Then
                .Add(123, "Opening Type")
                .Add(124, "Closing Type")
                .Add(125, "Balanced Type")
                .Add(126, "Time Data Type")
                .Add(131, "Apply User-Defined Rates")
                .Add(133, "Cv/Kv/K vs Travel")
                .Add(120, "First Transient Data Exists")
                .Add(121, "Second Transient Data Exists")
                .Add(118, "Absolute Transient Data")
                .Add(119, "Transient Special Condition")
            End If
            If IsAutomatedSizingUsedAny() Then
                .Add(111, "Sizing Level")
                .Add(113, "Design Requirement List")
            End If
        End With
    End Sub

    ' Slots of mvarTransientData: the opening rate table is read and written first (slot 0), the
    ' closing rate table second (slot 1), as BuildJctTypeData writes mvarTransientData(0) and (1).
    Private Const MaxUserOpeningRateFcn As Integer = 0
    Private Const MaxUserClosingRateFcn As Integer = 1

End Class
