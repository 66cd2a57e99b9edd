Option Compare Text

Partial Module IOFILES

    ''' <summary>
    ''' The primary window numbered WindowIndex as PrimaryWindowEnum counts them (1 workspace,
    ''' 2 model data, 3 output, 4 graph results, 5 visual report), whose layout the [Layout]
    ''' section of the INI file keeps; Nothing for any other number.
    ''' </summary>
    Friend Sub GetPrimaryForm(ByVal WindowIndex As Integer, ByRef PrimaryForm As System.Windows.Forms.Form)
        Select Case WindowIndex
            Case PrimaryWindowEnum.WORKSPACE_WINDOW
                PrimaryForm = FORMWorkspace
            Case PrimaryWindowEnum.MODEL_DATA_WINDOW
                PrimaryForm = FORMInput
            Case PrimaryWindowEnum.OUTPUT_WINDOW
                PrimaryForm = FORMOutput
            Case PrimaryWindowEnum.GRAPH_RESULTS_WINDOW
                PrimaryForm = FormGraphTabber
            Case PrimaryWindowEnum.VISUAL_REPORT_WINDOW
                PrimaryForm = FORMVisual
            Case Else
                PrimaryForm = Nothing
        End Select
    End Sub

End Module
