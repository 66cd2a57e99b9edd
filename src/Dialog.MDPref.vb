Option Strict Off
Option Explicit On

Imports System.Drawing

Partial Module Dialog

    ''' <summary>
    ''' Writes the body of the model data preferences section; the caller writes the section
    ''' header (GetDBSectionHeader(9)). Keys and value layouts are the ones MDPrefRead reads: a
    ''' parameter list is its count followed by each parameter, colors are OLE values.
    ''' </summary>
    Friend Sub SaveMDPref(ByVal FileNum As Integer)
        Dim JctType As Integer
        Dim I As Integer
        Dim TypeObj As Object
        Dim ParamLine As String

        If EXE_Mode Then On Error Resume Next

        PrintLine(FileNum, "Pipe Parameters= " & GeneralPipeDataObj.BuildMDParams())

        ' Only the junction types valid for this application, as MDPrefRead reads them.
        For JctType = 1 To 29
            If IsJctTypeValidForApp(JctType) Then
                TypeObj = GetMDPrefJctTypeObj(JctType)
                If Not TypeObj Is Nothing Then
                    ParamLine = ToSTR(TypeObj.NumMDParams)
                    For I = 1 To TypeObj.NumMDParams
                        ParamLine = ParamLine & "," & CDecimalWrite(ToSTR(TypeObj.MDParam(I)))
                    Next I
                    PrintLine(FileNum, "Junction Parameters(" & ToSTR(JctType) & ")= " & ParamLine)
                End If
            End If
        Next JctType

        PrintLine(FileNum, "MDDisplayType= " & ToSTR(MDPref.MDDisplayType))

        ParamLine = ToSTR(MDPref.NumScenarioColors)
        For I = 1 To MDPref.NumScenarioColors
            ParamLine = ParamLine & "," & ToSTR(ColorTranslator.ToOle(MDPref.ScenarioColors(I)))
        Next I
        PrintLine(FileNum, "MDScenario Colors= " & ParamLine)

        PrintLine(FileNum, "GridHeaderColor= " & ToSTR(ColorTranslator.ToOle(MDPref.HeaderColor)))
        PrintLine(FileNum, "GridFixedColumnColor= " & ToSTR(ColorTranslator.ToOle(MDPref.FixedColColor)))
        PrintLine(FileNum, "ShowGridsBW= " & CBooleanWrite(MDPref.ShowGridsBW))
        PrintLine(FileNum, "MDChangeType= " & ToSTR(MDPref.DataChangeType))
        PrintLine(FileNum, "MDChangeColor= " & ToSTR(ColorTranslator.ToOle(MDPref.DataChangeColor)))
        PrintLine(FileNum, "PipeElevStyle= " & ToSTR(MDPref.PipeElevStyle))
        PrintLine(FileNum, "ShowJctCurveData= " & ToSTR(MDPref.ShowJctRawData))
        PrintLine(FileNum, "ShowDesignAlerts= " & ToSTR(MDPref.ShowDesignAlerts))
        PrintLine(FileNum, "IncludeBillOfMaterials= " & ToSTR(MDPref.IncludeBillOfMaterials))

    End Sub

    ''' <summary>
    ''' The type object of AllJctTypeObj that holds the model data parameters of one junction type
    ''' (the type numbers of CJctCommon.SetMDParam); Nothing for an unknown type.
    ''' </summary>
    Private Function GetMDPrefJctTypeObj(ByVal JctType As Integer) As Object
        With AllJctTypeObj
            Select Case JctType
                Case 5 : Return .JAreaChange
                Case 1 : Return .JBranch
                Case 10 : Return .JCheckValve
                Case 9 : Return .JControlValve
                Case 11 : Return .JDeadEnd
                Case 6 : Return .JElbow
                Case 3 : Return .JFlowKnown
                Case 20 : Return .JGenComp
                Case 15 : Return .JHeatExch
                Case 12 : Return .JOrifice
                Case 4 : Return .JPresKnown
                Case 17 : Return .JPump
                Case 21 : Return .JReliefValve
                Case 14 : Return .JScreen
                Case 26 : Return .JSeparator
                Case 16 : Return .JSpray
                Case 2 : Return .JTank
                Case 7 : Return .JTeeWye
                Case 27 : Return .JThreeWayValve
                Case 8 : Return .JValve
                Case 13 : Return .JVenturi
            End Select
        End With
        Return Nothing
    End Function

End Module
