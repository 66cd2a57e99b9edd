' Builds, for one scenario, the full per-tag junction and pipe data lists and the system
' properties, layering the scenario's own edits over what its parent scenario resolved. Both
' update methods first recurse up the parent chain, so ancestors are resolved root first. They
' then fill this scenario's lists from its own edits, the parent's results and the base objects. A
' Done flag on each method makes the work run once, and nothing here clears the flags. The
' read-only properties hand out the scenario's stored settings objects.
Option Strict Off
Option Explicit On

Partial Friend Class CScenario

#Region "LINE LISTS"


#End Region


#Region "Flags"
    ''' <summary>
    ''' Set once the junction and pipe totals have been rebuilt; while it is True,
    ''' UpdatePipeJctTotalLists returns at once without doing any work.
    ''' </summary>
    Friend ScenarioPipeJctTotalDone As Boolean
    ''' <summary>
    ''' Same run-once guard for UpdateSceanrioUDTs.
    ''' </summary>
    Friend ScenarioUDTslDone As Boolean
#End Region

#Region "GET DATA"

    Friend Sub UpdatePipeJctTotalLists()

        If ScenarioPipeJctTotalDone Then Return

        'First call upstream scenario
        Dim ParentScenarioIndex As Integer
        With ScenarioMgr
            Dim ScenarioIndex As Integer = .GetScenarioIndex(Parent)
            ParentScenarioIndex = ScenarioIndex
            ' Recursion stops at index 0, which the code treats as the base case, so every
            ' ancestor above it is updated before this scenario reads from it. The parent's own
            ' Done flag makes repeat visits return early.
            If ScenarioIndex > 0 Then .Scenario(ScenarioIndex).UpdatePipeJctTotalLists()
        End With

        'Now our stuff
        If ParentScenarioIndex = 0 Then
            Dim ParentScenIndex As Integer
            'All Jcts
            mvarScenarioJctDataTotal.Clear()
            ' Kind code 1 is used for junctions and 2 for pipes in FindObjIndexInScenarioList,
            ' here and in the branch below.
            For i As Integer = 0 To mvarScenarioJctTagsTotal.Count - 1
                ParentScenIndex = Me.FindObjIndexInScenarioList(1, mvarScenarioJctTagsTotal(i), 0)
                mvarScenarioJctDataTotal.Add(mvarScenarioJctDataList(ParentScenIndex))
            Next
            'All Pipes
            mvarScenarioPipeDataTotal.Clear()
            For i As Integer = 0 To mvarScenarioPipeTagsTotal.Count - 1
                ParentScenIndex = Me.FindObjIndexInScenarioList(2, mvarScenarioPipeTagsTotal(i), 0)
                mvarScenarioPipeDataTotal.Add(mvarScenarioPipeDataList(ParentScenIndex))
            Next

            ScenarioPipeJctTotalDone = True

        Else
            Dim StrNewPropsJct As String
            Dim StrBaseProps As String
            Dim StrBuiltNewProps As String

            Dim StrNewPropsPipe As String
            'Easier to comprehend names...
            Dim BaseScenIndex As Integer
            Dim ParentScenIndex As Integer

            'All Jcts
            mvarScenarioJctDataTotal.Clear()
            For i As Integer = 0 To mvarScenarioJctTagsTotal.Count - 1

                ' Each tag is looked up twice: in the parent scenario with last argument 1, and in
                ' this scenario's own edits with last argument 0. A result of -1 means not found,
                ' and the four found or not-found combinations choose the data source below.
                BaseScenIndex = ScenarioMgr.Scenario(ParentScenarioIndex).FindObjIndexInScenarioList(1, mvarScenarioJctTagsTotal(i), 1)
                ParentScenIndex = Me.FindObjIndexInScenarioList(1, mvarScenarioJctTagsTotal(i), 0)

                ' Not found in the parent: use this scenario's edit if there is one, otherwise
                ' rebuild the data string from the base junction object.
                If BaseScenIndex = -1 Then
                    If ParentScenIndex >= 0 Then
                        mvarScenarioJctDataTotal.Add(mvarScenarioJctDataList(ParentScenIndex))
                    Else
                        ParentScenIndex = JctIndexFromTag(mvarScenarioJctTagsTotal(i))

                        StrBaseProps = JctObj(ParentScenIndex).BuildData(False, False)
                        mvarScenarioJctDataTotal.Add(StrBaseProps)
                    End If
                Else
                    ' Found only in the parent: inherit the parent's entry unchanged.
                    If ParentScenIndex = -1 Then    'If Jct not edited in parent
                        StrNewPropsJct = ScenarioMgr.Scenario(ParentScenarioIndex).ScenarioJctListData(BaseScenIndex, True)
                        mvarScenarioJctDataTotal.Add(StrNewPropsJct)
                    Else
                        ' Found in both, for example at parent index 3 and own index 5. Parent
                        ' entry 3 and own entry 5 go to BuildJctScenarioData, and the single
                        ' combined string is stored.
                        StrNewPropsJct = ScenarioMgr.Scenario(ParentScenarioIndex).ScenarioJctListData(BaseScenIndex, True)
                        StrBaseProps = mvarScenarioJctDataList(ParentScenIndex)

                        StrBuiltNewProps = ScenarioMgr.BuildJctScenarioData(1, StrNewPropsJct, StrBaseProps, "")
                        mvarScenarioJctDataTotal.Add(StrBuiltNewProps)
                    End If
                End If
            Next

            'All Pipes
            mvarScenarioPipeDataTotal.Clear()
            ' Pipes go through the same four cases as junctions, with PipeObj supplying the base
            ' data and BuildPipeScenarioData doing the combine step.
            For i As Integer = 0 To mvarScenarioPipeTagsTotal.Count - 1

                BaseScenIndex = ScenarioMgr.Scenario(ParentScenarioIndex).FindObjIndexInScenarioList(2, mvarScenarioPipeTagsTotal(i), 1)
                ParentScenIndex = Me.FindObjIndexInScenarioList(2, mvarScenarioPipeTagsTotal(i), 0)

                If BaseScenIndex = -1 Then
                    If ParentScenIndex >= 0 Then
                        mvarScenarioPipeDataTotal.Add(mvarScenarioPipeDataList(ParentScenIndex))
                    Else
                        ParentScenIndex = PipeIndexFromTag(mvarScenarioPipeTagsTotal(i))
                        StrBaseProps = PipeObj(ParentScenIndex).BuildData(False)
                        mvarScenarioPipeDataTotal.Add(StrBaseProps)
                    End If
                Else
                    If ParentScenIndex = -1 Then    'If pipe not edited in parent
                        StrNewPropsPipe = ScenarioMgr.Scenario(ParentScenarioIndex).ScenarioPipeListData(BaseScenIndex, True)
                        mvarScenarioPipeDataTotal.Add(StrNewPropsPipe)
                    Else
                        StrNewPropsPipe = ScenarioMgr.Scenario(ParentScenarioIndex).ScenarioPipeListData(BaseScenIndex, True)
                        StrBaseProps = mvarScenarioPipeDataList(ParentScenIndex)

                        StrBuiltNewProps = ScenarioMgr.BuildPipeScenarioData(1, StrNewPropsPipe, StrBaseProps, "", False, appNumbers.appNumberCurrent, 0)
                        mvarScenarioPipeDataTotal.Add(StrBuiltNewProps)

                    End If
                End If
            Next

            ScenarioPipeJctTotalDone = True
        End If

    End Sub
    Friend Sub UpdateSceanrioUDTs()
        Dim StrExtra As String
        If ScenarioUDTslDone Then Return
        Dim ParentScenarioIndex As Integer

        'Scenario System Props
        'First call upstream scenario
        With ScenarioMgr
            Dim ScenarioIndex As Integer = .GetScenarioIndex(Parent)
            ParentScenarioIndex = ScenarioIndex
            If ScenarioIndex > 0 Then .Scenario(ScenarioIndex).UpdateSceanrioUDTs()
        End With

        ' The base case starts from default system properties. Any other scenario starts from a
        ' copy of its parent's properties, which the recursion above has already finalised, so
        ' settings cascade down the chain.
        If ParentScenarioIndex = 0 Then 'AT BASECASE
            LoadSysDataDefaults(ScenarioSysProps)
            ' BuildSysProps_Arrow runs on the prepared properties in both branches, with StrExtra
            ' passed through.
            Me.BuildSysProps_Arrow(0, Me.ScenarioSysProps, StrExtra)
            ScenarioUDTslDone = True
        Else
            ScenarioSysProps.CopyMeFrom(CType(ScenarioMgr.Scenario(ParentScenarioIndex).GetScenarioSysProps, SystemProperties))
            Me.BuildSysProps_Arrow(0, Me.ScenarioSysProps, StrExtra)
            ScenarioUDTslDone = True

        End If


    End Sub


    ''' <summary>
    ''' These getters return the stored objects directly; UpdateSceanrioUDTs reads a parent's system
    ''' properties through GetScenarioSysProps.
    ''' </summary>
    Friend ReadOnly Property GetScenarioSolutionControl() As SolutionInfo
        Get
            Return mvarScenarioSolutionCtrl
        End Get
    End Property
    Friend ReadOnly Property GetScenarioSysProps() As SystemProperties
        Get
            Return ScenarioSysProps
        End Get
    End Property
    Friend ReadOnly Property GetScenarioSectioningProps() As SectioningProperties
        Get
        End Get
    End Property
    Friend ReadOnly Property GetScenarioTransientControl() As TransientControlStyle
        Get
            Return ScenarioTransientControlData
        End Get
    End Property

#End Region


End Class
