Option Compare Text

Partial Module COMPDATA


#Region "Preference type variables"

#End Region

#Region "Load default/environmental settings"
    ''' <summary>
    ''' Load default values of control variables
    ''' </summary>
    Friend Sub LoadINIControlDefaults()

        WorkspacePref.ForceUpdateConnections = 0

        If DemoType = DemoTypeEnum.NotDemo And Not ViewerVersion Then
            LogUsersToFile = True
        Else
            LogUsersToFile = False
        End If

        HideAllAnnotations = False

        EnableJalbeliaFeatures = False
        UseOldJalbeliaProps = False
        EnableMisaVoFeatures = False
        ShowMisaVoMenu = False

        UseOldVRDMethods = False
        ShowSolutionsGraph = False
        HideForceSummaryInOutput = False
        WriteOutputForceSetNum = -1
        WriteForceCalcDetails = 0
        DontLPFForcingFunction = False
        ShowPumpSystemCurveExplanation = False

        'init to constraints off
        EnableDalnoliaConstraints = False

        UserMinFlowSplit = -1.0F
        UseStaticPressureAtDeadTee = 0

        MinSettingForNormalization = 0.00000001

        OptDebugControl.CostDebugStartIter = -1
        OptDebugControl.CostDebugEndIter = -1

        CTMINPad = -0.001F

    End Sub

    ''' <summary>
    ''' Load default settings for the graph preferences (palette, background color, etc.)
    ''' </summary>
    Friend Sub LoadGraphPreferenceDefaults()

        'init variables
        GraphPreference.Initialize()

        '#)Set user palette to be the blue/lighter palette.  These settings effect the appearance of graphs within COMPASS. 
        '   See PaletteOption enum in common data file.
        GraphPreference.Palette = PaletteOption.UserDefinedPalette

        GraphPreference.BackgroundColor = System.Drawing.Color.White

        For i As Integer = 0 To 10
            GraphPreference.GraphLineThickness(i) = 1
        Next

        'custom palette init
        GraphPreference.GraphLineColor(0) = System.Drawing.Color.Blue
        GraphPreference.GraphLineColor(1) = System.Drawing.Color.Red
        GraphPreference.GraphLineColor(2) = System.Drawing.Color.LightGreen
        GraphPreference.GraphLineColor(3) = System.Drawing.Color.Pink
        GraphPreference.GraphLineColor(4) = System.Drawing.Color.Brown
        GraphPreference.GraphLineColor(5) = System.Drawing.Color.LightBlue
        GraphPreference.GraphLineColor(6) = System.Drawing.Color.Yellow
        GraphPreference.GraphLineColor(7) = System.Drawing.Color.Green
        GraphPreference.GraphLineColor(8) = System.Drawing.Color.Magenta
        GraphPreference.GraphLineColor(9) = System.Drawing.Color.Black
        GraphPreference.GraphLineColor(10) = System.Drawing.Color.Aquamarine

    End Sub
#End Region

End Module
