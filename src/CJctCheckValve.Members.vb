Option Strict Off
Option Explicit On

Partial Friend Class CJctCheckValve

    ''' <summary>Loss data of the valve against disk angle.</summary>
    Public Property ValveLossVsTheta() As CRawDataSet
        Get
            ValveLossVsTheta = mvarValveLossVsTheta
        End Get
        Set(ByVal Value As CRawDataSet)
            mvarValveLossVsTheta = Value
        End Set
    End Property

    ''' <summary>Loss data of the valve against disk translation.</summary>
    Public Property ValveLossVsTranslation() As CRawDataSet
        Get
            ValveLossVsTranslation = mvarValveLossVsTranslation
        End Get
        Set(ByVal Value As CRawDataSet)
            mvarValveLossVsTranslation = Value
        End Set
    End Property

    Public Function GetCustomHeader() As String
        GetCustomHeader = "[Check Valve List]"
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
    ''' Adds display names for the model data parameters FillJctTypeMDGrid fills for a check valve;
    ''' transient and sizing entries appear only when those features are on.
    ''' </summary>
    Friend Sub GetJctTypeMDParamDictionary(ByRef LocalDictionary As System.Collections.Generic.Dictionary(Of Integer, String))
        If EXE_Mode Then On Error Resume Next
        With LocalDictionary
            .Add(106, "Restricted Area")
            .Add(102, "Loss Model")
            .Add(103, "Loss Factor")
            .Add(104, "Flow Type")
            .Add(105, "Curve Fit Data")
            .Add(115, "Valve Diameter")
            .Add(121, "Density Correction Type")
            .Add(107, "Back Pressure Type")
            .Add(112, "Delta Pressure")
            .Add(120, "Closing Velocity")
            .Add(122, "Force Open Allowed")
            .Add(123, "Inertia Model")
            .Add(135, "Close On Deceleration Data")
            .Add(139, "Swing Check Valve Data")
            .Add(151, "Loss vs Theta Curve")
            .Add(141, "Translation Travel")
            .Add(152, "Loss vs Translation Curve")
            If ShowTransientFeatures() Then
                .Add(118, "Pre-Deceleration Transient Data Exists")
                .Add(119, "Force Open Transient Data Exists")
                .Add(116, "Absolute Transient Data")
                .Add(117, "Transient Special Condition")
            End If
            If IsAutomatedSizingUsedAny() Then
                .Add(108, "Sizing Level")
                .Add(110, "Design Requirement List")
            End If
        End With
    End Sub

End Class
