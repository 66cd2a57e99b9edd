' Declares the enums that index the sizing configuration panel's buttons, object types, help links
' and workspace change kinds, plus helpers the rest of the form calls. The values of
' sizingpanelButtonsEnum serve as indexes into both the undefinedItems collection and the panel's
' Buttons collection. GetUndefinedTextAsOneString reads undefinedItems in a fixed order and joins
' the entries into one report, optionally headed with project and scenario names. SetModelSaveFlag
' clears output windows and marks the model unsaved, and EnableOrDisableAllButtons toggles the
' panel buttons.
Option Strict Off
Option Explicit On


Partial Friend Class SizingConfigPanelForm
    Inherits System.Windows.Forms.Form

#Region "Declarations"

#End Region

    ''' <summary>
    ''' Members take values 0 to 21 in declaration order, so inserting one shifts every later value.
    ''' </summary>
    Private Enum DescriptiveTextLinksEnum
        SizingLevelLink
        ObjectiveFundamentalsLink
        CostOverviewLink
        InitialAndRecurringCostsLink
        SizingObjectivePanelLink
        AutomaticallySelectedPipeSizeLink
        CostReportLink
        CommonSizeGroupLink
        SizeCostAssignmentsPanelLink
        CandidateSetFundamentalsLink
        CandidateSetPanelLink
        DesignRequirementFundamentalsLink
        BoundariesvsDesignRequirementsLink
        DesignRequirementPanelLink
        CostDatabasesLink
        EngineeringDatabaseLink
        AssignCostDatabasesPanelLink
        DiscretevsContinuousFundamentalsLink
        SearchMethodsLink
        SizingMethodPanelLink
        ScenarioManagerLink
        DependentDesignCasesPanelLink
    End Enum

    'Which "problem aspect" requires re-running sizing.  Leave the last three entries.
    Friend Enum WorkspaceSizingChangeEnum
        workspacePipeChanged
        workspaceJctChanged
        workspaceJctAndPipeChanged
        workspaceCSGsChanged
        workspaceDesReqChanged
        workspaceSizeAssignmentsChanged
        workspaceCostDBsChanged
        workspaceSizingGotFocus
        workspaceSizingPrefsChanged
        workpaceRenumber
    End Enum

    ''' <summary>
    ''' Values run 0 to 8 in declaration order and are used directly as collection indexes, so
    ''' reordering members changes which button and which undefinedItems entry each refers to.
    ''' </summary>
    Friend Enum sizingpanelButtonsEnum
        sizingpanelObjective
        sizingpanelSizeCostAssignments
        sizingpanelCandidateSets
        sizingpanelDesignRequirements
        sizingpanelCostDB
        sizingpanelSizingMethod
        sizingpanelDependentDesignCases
        sizingpanelSeparator
        sizingpanelSummary
        ''' <summary>
        ''' sizingpanelMax equals sizingpanelSummary (8), so loops bounded by it include Summary; a
        ''' button added after Summary needs this alias moved.
        ''' </summary>
        sizingpanelMax = sizingpanelSummary
    End Enum

    Friend Enum sizingpanelObjectTypes
        sizingpanelPipes
        sizingpanelPumps
        sizingpanelCVs
        sizingpanelJcts
    End Enum

#Region "Helper Functions"

    ''' <summary>
    ''' Every section heading is written even when its list is empty, followed by a blank line. For
    ''' example, an objective with no undefined items still gives "Sizing Objective:" and an empty
    ''' line. The Separator and Summary entries are never read, and with ForFile False the report
    ''' starts directly at the objective heading.
    ''' </summary>
    Private Function GetUndefinedTextAsOneString(ForFile As Boolean) As String

        Dim sb As New System.Text.StringBuilder

        If ForFile Then
            sb.AppendLine("Undefined Sizing Items for: " & GlobalMod.ProjectPathName)
            sb.AppendLine("Scenario: " & COMPDATA.ScenarioMgr.CurrentPathName)
            sb.AppendLine("")
        End If
        sb.AppendLine("Sizing Objective:")
        For i As Integer = 0 To undefinedItems(SizingConfigPanelForm.sizingpanelButtonsEnum.sizingpanelObjective).Count - 1
            sb.AppendLine(undefinedItems(SizingConfigPanelForm.sizingpanelButtonsEnum.sizingpanelObjective)(i))
        Next
        sb.AppendLine("")
        ' With an engineering objective category the heading reads "Sizing Assignments:", and with
        ' any other category it reads "Cost Assignments:".
        sb.AppendLine((If(OptimizationData.ObjectiveCategory = optobjCategoryEnum.optobjCatEngineering, "Sizing", "Cost")) & " Assignments:")
        For i As Integer = 0 To undefinedItems(SizingConfigPanelForm.sizingpanelButtonsEnum.sizingpanelSizeCostAssignments).Count - 1
            sb.AppendLine(undefinedItems(SizingConfigPanelForm.sizingpanelButtonsEnum.sizingpanelSizeCostAssignments)(i))
        Next
        sb.AppendLine("")
        sb.AppendLine("Candidate Sets:")
        For i As Integer = 0 To undefinedItems(SizingConfigPanelForm.sizingpanelButtonsEnum.sizingpanelCandidateSets).Count - 1
            sb.AppendLine(undefinedItems(SizingConfigPanelForm.sizingpanelButtonsEnum.sizingpanelCandidateSets)(i))
        Next
        sb.AppendLine("")
        sb.AppendLine("Design Requirements:")
        For i As Integer = 0 To undefinedItems(SizingConfigPanelForm.sizingpanelButtonsEnum.sizingpanelDesignRequirements).Count - 1
            sb.AppendLine(undefinedItems(SizingConfigPanelForm.sizingpanelButtonsEnum.sizingpanelDesignRequirements)(i))
        Next
        sb.AppendLine("")
        sb.AppendLine("Cost Databases:")
        For i As Integer = 0 To undefinedItems(SizingConfigPanelForm.sizingpanelButtonsEnum.sizingpanelCostDB).Count - 1
            sb.AppendLine(undefinedItems(SizingConfigPanelForm.sizingpanelButtonsEnum.sizingpanelCostDB)(i))
        Next
        sb.AppendLine("")
        sb.AppendLine("Sizing Method:")
        For i As Integer = 0 To undefinedItems(SizingConfigPanelForm.sizingpanelButtonsEnum.sizingpanelSizingMethod).Count - 1
            sb.AppendLine(undefinedItems(SizingConfigPanelForm.sizingpanelButtonsEnum.sizingpanelSizingMethod)(i))
        Next
        sb.AppendLine("")
        ' The Dependent Design Cases section appears only when the DependentDesignCase flag is
        ' set, and no blank line follows it, so the text ends right after its last item.
        If OptimizationData.DependentDesignCase Then
            sb.AppendLine("Dependent Design Cases:")
            For i As Integer = 0 To undefinedItems(SizingConfigPanelForm.sizingpanelButtonsEnum.sizingpanelDependentDesignCases).Count - 1
                sb.AppendLine(undefinedItems(SizingConfigPanelForm.sizingpanelButtonsEnum.sizingpanelDependentDesignCases)(i))
            Next
        End If

        GetUndefinedTextAsOneString = sb.ToString

    End Function
    Friend Sub SetModelSaveFlag()

        'A right-click Add to desreq requires a project save
        'A change to the DCL requires a project save
        GRAPHICS.ClearOutputWindows(False, True, False, False, False)
        ' The output windows are cleared before this flag is set.
        ModelSavedFlag = ModelSaveFlagEnum.modelNotSavedDoNotEraseOutput

    End Sub
    Friend Sub EnableOrDisableAllButtons(ByVal State As Boolean)

        Dim myind As Integer

        ' The loop starts at sizingpanelSizeCostAssignments (1), so the Objective button (0) is
        ' never changed. It runs through sizingpanelMax (8) and skips the Separator (7). Passing
        ' False therefore disables buttons 1 to 6 and 8.
        For myind = sizingpanelButtonsEnum.sizingpanelSizeCostAssignments To sizingpanelButtonsEnum.sizingpanelMax
            If myind = sizingpanelButtonsEnum.sizingpanelSeparator Then Continue For
            'Else
            PNL_SizingButtonPanel.Buttons(myind).Properties.Enabled = State
        Next myind

    End Sub

#End Region

End Class
