' Builds the cost summary lines for the Genetic Algorithm results form. When a cost or sizing
' level is active, it can show a fixed energy cost line. It then gathers the distinct cost
' database descriptions used by the unique pipe set and by every junction, and lists each one with
' its file name, any user multipliers other than one, and its discrete next-higher-cost scale
' table settings. Collection fills three parallel arrays that share one index, and the display
' loop reads them back by that index. Option Compare Text makes every description comparison here
' case-insensitive.
Option Compare Text
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic
Imports System.Math
Imports System
Imports VB = Microsoft.VisualBasic
Imports Microsoft.Win32
Partial Module SolveMod

    '
    '======================================================================================================
    '
    Friend Sub DispGenCostInfo(ByRef List1 As System.Windows.Forms.ListBox)
        '
        '  Displays cost info for all legs and jcts in a list box
        '      on the results summary form for the Genetic Algorithm solver
        '
        Dim s As String
        ' Typed as the multiplier enum so it can drive the multiplier loop, then converted with
        ' CommonNumbers.CInteger for the header lookup.
        Dim iEnum As globalmultEnum
        Dim i As Integer
        Dim istart As Integer
        Dim iend As Integer
        Dim numUniqueCostItems As Integer
        ' These three arrays run in parallel: entry k of each describes the same database. They
        ' are filled from index 1, and index 0 is never used.
        Dim UniqueCostDBDesc() As String
        Dim UniqueCostFileName() As String
        Dim UniqueCostDBIndex() As Integer
        Dim foundflag As Boolean

        ' Items cannot be added to a list box while its DataSource is set, so the binding is
        ' cleared before any Add call.
        If TypeOf List1 Is AFTListBox Then
            List1.DataSource = Nothing
        End If

        ' With no cost or sizing level active, the list box gets no lines at all.
        If CostOrSizingLevel() <> optlevelEnum.optlevelNone Then

            ' The fixed energy cost line depends only on the energy cost source, so it appears
            ' even when ShowFullCostInfo is false.
            If CostSettings.EnergyCostSource = CostSettings.EnergyCostSourceEnum.fixedcostvalue Then
                List1.Items.Add("")
                List1.Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupOPTIMIZATION, "Fixed Energy Cost") + " = " _
                       & CommonStrings.ToSTR(CostSettings.EnergyCostValue) & " " & CostSettings.EnergyCostUnits _
                       & " " _
                       & LanguageObj.GetLangString(LangGroupEnum.langgroupOPTIMIZATION, "per") & " " _
                       & CostSettings.EnergyCostPerUnits)
            End If

            If ShowFullCostInfo() = True Then
                ' The arrays stay unallocated until the first unique entry. That is harmless,
                ' because the search loop "For iend = 1 To 0" never runs and so never reads them.
                numUniqueCostItems = 0

                ' Save the cost info for all legs, jcts, and equipment in UniquePipeSet (except hydraulic equipment)
                For istart = 1 To COMPDATA.UniquePipeSet.NumUniquePipes
                    With COMPDATA.UniquePipeSet(istart)
                        For i = 1 To .NumCostItems
                            s = .CostItem(i).CostDBDesc
                            foundflag = False
                            ' This is a linear search for an earlier entry with the same
                            ' description. Because comparison is case-insensitive, "Steel" and
                            ' "STEEL" count as one entry, and the first occurrence supplies the
                            ' stored file name and database index.
                            For iend = 1 To numUniqueCostItems
                                If UniqueCostDBDesc(iend) = s Then
                                    foundflag = True
                                    Exit For
                                End If
                            Next iend
                            If foundflag = False Then
                                numUniqueCostItems = numUniqueCostItems + 1
                                ' All three arrays grow by one together. Growing only one of them
                                ' would break the shared index that the display loop relies on.
                                ReDim Preserve UniqueCostDBDesc(numUniqueCostItems)
                                ReDim Preserve UniqueCostFileName(numUniqueCostItems)
                                ReDim Preserve UniqueCostDBIndex(numUniqueCostItems)
                                UniqueCostDBDesc(numUniqueCostItems) = s
                                UniqueCostFileName(numUniqueCostItems) = .CostItem(i).CostFileName
                                UniqueCostDBIndex(numUniqueCostItems) = .CostItem(i).CostDBIndex
                            End If
                        Next i
                    End With
                Next istart

                ' Save the cost info for all jcts
                For istart = 1 To MaxJctIndex
                    With JctObj(istart)
                        For i = 1 To .NumCostItems
                            'did this so make line shorter --> length of line was limited to 256 characters
                            s = .CostItem(i).CostDBDesc

                            ' Don't put fixed energy cost on "Databases used:" line
                            If s = "Fixed Energy Cost" Then foundflag = True Else foundflag = False

                            ' The preset flag makes a "Fixed Energy Cost" item count as already
                            ' found, so it is never added, even though the search still runs. Only
                            ' junction cost items get this filter.
                            For iend = 1 To numUniqueCostItems
                                If UniqueCostDBDesc(iend) = s Then
                                    foundflag = True
                                    Exit For
                                End If
                            Next iend
                            If foundflag = False Then
                                numUniqueCostItems = numUniqueCostItems + 1
                                ReDim Preserve UniqueCostDBDesc(numUniqueCostItems)
                                ReDim Preserve UniqueCostFileName(numUniqueCostItems)
                                ReDim Preserve UniqueCostDBIndex(numUniqueCostItems)
                                UniqueCostDBDesc(numUniqueCostItems) = s
                                UniqueCostFileName(numUniqueCostItems) = .CostItem(i).CostFileName
                                UniqueCostDBIndex(numUniqueCostItems) = .CostItem(i).CostDBIndex
                            End If
                        Next i
                    End With
                Next istart

                ' Display the databases used and their multipliers in the list box
                With List1
                    .Items.Add("")
                    .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupOPTIMIZATION, "The following cost databases were used") & ":")
                    For i = 1 To numUniqueCostItems
                        ' A positive index means a database object backs the entry, and its
                        ' details are shown. Otherwise only the description is printed (the Else
                        ' branch).
                        If UniqueCostDBIndex(i) > 0 Then
                            ' "".PadLeft(10) yields ten spaces, which indent database lines under
                            ' the heading. Detail lines use fifteen spaces.
                            .Items.Add("".PadLeft(10) + UniqueCostDBDesc(i) & "    (" & UniqueCostFileName(i) & ")")
                            ' Custom pump databases skip both the multiplier lines and the scale
                            ' table notes.
                            If COMPDATA.DatabaseObj(UniqueCostDBIndex(i)).DBCategory <> GlobalMod.DBCategoryEnum.dbcategorycustompump Then
                                For iEnum = 1 To COMPDATA.DatabaseObj(UniqueCostDBIndex(i)).NumUserCostMultipliers
                                    ' A multiplier of 1 leaves costs unchanged, so it is omitted.
                                    ' For example, a multiplier of 1.2 prints "header = 1.2",
                                    ' while one of exactly 1 prints nothing.
                                    If COMPDATA.DatabaseObj(UniqueCostDBIndex(i)).UserCostMultiplier(iEnum) <> 1 Then
                                        .Items.Add("".PadLeft(15) + COMPDATA.PipeCostDatabase.GetGlobalMultiplierHeader(CommonNumbers.CInteger(iEnum), True) + " = " _
                                            + CommonStrings.ToSTR(COMPDATA.DatabaseObj(UniqueCostDBIndex(i)).UserCostMultiplier(iEnum)))
                                    End If
                                Next iEnum

                                ' The next-higher-cost setting for pump power scale tables gets
                                ' its own note line. The control valve Cv check below works the
                                ' same way.
                                If COMPDATA.DatabaseObj(UniqueCostDBIndex(i)).GetScaleTableFlag(scaletableEnum.scaletablePower) = GlobalMod.discrcostEnum.discrcostNextHigherCost Then
                                    .Items.Add("".PadLeft(15) + "Some or All Pump power scale tables set to use the next higher cost (discrete costs).")
                                End If
                                If COMPDATA.DatabaseObj(UniqueCostDBIndex(i)).GetScaleTableFlag(scaletableEnum.scaletableCv) = GlobalMod.discrcostEnum.discrcostNextHigherCost Then
                                    .Items.Add("".PadLeft(15) + "Some or All Control valve CV scale tables set to use the next higher cost (discrete costs).")
                                End If
                            End If
                        Else
                            .Items.Add("".PadLeft(10) + UniqueCostDBDesc(i))
                        End If
                    Next i
                End With
            End If
        End If
    End Sub

    ''' <summary>
    ''' Walks every solver leg and every equation number in two identical passes. It writes no
    ''' output and changes no module state.
    ''' </summary>
    Private Sub DbgDisplayCurrentResults()
        Dim i As Integer
        Dim icount As Integer
        Dim jctindex As Integer

        ' Debugging routine

        For i = 1 To NumSolverLegObjs
            With SolverLegObj(i)
            End With
        Next i

        For icount = 1 To NEQNS
            ' JctNumOfEqn maps equation numbers 1 through NEQNS to junction indexes. Each pass
            ' keeps only the last index it reads.
            jctindex = JctNumOfEqn(icount)
        Next icount

        For i = 1 To NumSolverLegObjs
            With SolverLegObj(i)
            End With
        Next i

        For icount = 1 To NEQNS
            jctindex = JctNumOfEqn(icount)
        Next icount

    End Sub

End Module
