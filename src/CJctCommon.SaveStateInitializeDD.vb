Option Strict Off
Option Explicit On

Imports DevExpress.XtraBars
Imports VB = Microsoft.VisualBasic

Partial Friend Class CJctCommon

    ''This is a list of all of the items in the menu form
    ''VERY IMPORTANT:  MAKE SURE EACH ITEM IS UNIQUE AND THE CODE GIVES A GOOD ERROR MESSAGE
    ''FOR THE USER TO SEE IF THERE ARE ANY DUPLICATES
    Private Enum jctcomlistItems
        ''' <summary>
        ''' Form items number from 1 in declaration order, so Name is 2 and Notes is 8. Inserting a
        ''' member shifts every later value.
        ''' </summary>
        jctcomlistType = 1
        jctcomlistName
        jctcomlistCustomName
        jctcomlistShow
        jctcomlistElevation
        jctcomlistInitialPressure
        jctcomlistInitialTemp
        ''' <summary>
        ''' Defined is pinned to 9 below, so a ninth form item added after Notes would share its
        ''' value.
        ''' </summary>
        jctcomlistNotes

        'Pseudo items - these don't appear in the form
        jctcomlistDefined = 9
        jctcomlistPipes

        jctcomlistShowOnWksp
        jctcomlistShowInOutput
        jctcomlistShowOnVR
        jctcomlistDesignFactor
        jctcomlistIcon
        jctcomlistElevationOut
        jctcomlistUseInElev
        jctcomlistIconSize

        'Costing DBs Used
        jctcomlistCostDBsUsed
        jctcomlistEnergyCostDBsUsed
        jctcomlistCostMultMaterial
        jctcomlistCostMultInstallation
        jctcomlistCostMultMaintenance
        jctcomlistCostMultOperation
        jctcomlistMaxGroupMaterial
        jctcomlistMaxGroupInstallation
        jctcomlistMaxGroupMaintenance

        jctcomlistServiceStart
        jctcomlistServiceEnd

        'Design Alert stuff
        jctcomlistDesignAlert

        ''' <summary>
        ''' ClosedBy is fixed at 99 and SpecialCondition at 101, so the auto-numbered block above
        ''' must stay below 99. DesignAlert is currently 30.
        ''' </summary>
        jctcomlistClosedBy = 99

        'Special constraint information
        jctcomlistSpecialCondition = 101

    End Enum

    Friend Function GetSaveStateAndCheckForClearOutput_JunctionPropertyChanges(ByVal OutputDependentBuildStringUponEntry As String, ByVal FullBuildStringUponFormEntry As String) As GlobalMod.ModelSaveFlagEnum

        ' BuildData(, True) rebuilds only the output-dependent data. A mismatch means existing
        ' results no longer match the junction.
        If OutputDependentBuildStringUponEntry <> BuildData(, True) Then
            GlobalMod.SuppressClearOutput = False  ' only allow clear output if undo is allowed
            If UserCancelCheck() = True Then
                GlobalMod.SuppressClearOutput = True ' user said no to clear output.  Do not allow
                ' The cancel result is -999 cast to the enum rather than a named member, so
                ' callers must test for that value.
                GetSaveStateAndCheckForClearOutput_JunctionPropertyChanges = CType(-999, GlobalMod.ModelSaveFlagEnum)
                Exit Function

            Else
                GetSaveStateAndCheckForClearOutput_JunctionPropertyChanges = GlobalMod.ModelSaveFlagEnum.modelNotSavedDoNotEraseOutput
            End If

        Else

            ' This is reached only when output-dependent data is unchanged, so a difference marks
            ' the model unsaved but keeps results.
            If FullBuildStringUponFormEntry <> BuildData() Then ' property changes have been made to something other than summary information
                GetSaveStateAndCheckForClearOutput_JunctionPropertyChanges = GlobalMod.ModelSaveFlagEnum.modelNotSavedDoNotEraseOutput
            Else
                ' This returns the current global flag, so a model that was already unsaved stays
                ' unsaved.
                GetSaveStateAndCheckForClearOutput_JunctionPropertyChanges = GlobalMod.ModelSavedFlag ' no change
            End If

        End If

    End Function

    Friend Sub InitializeDDCJct(ByVal iBaseJct As Integer,
                                Optional ByVal TagIncrement As Integer = 1000000,
                                Optional ByVal XOffset As Integer = 1000,
                                Optional ByVal YOffset As Integer = 1000)

    End Sub


End Class
