Option Compare Text
Option Strict Off
Option Explicit On

Imports C1.C1Excel
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports DevExpress.Data.Browsing
Imports DevExpress.XtraSpreadsheet.Commands
Imports DevExpress.XtraBars
Imports DevExpress.XtraQueryBuilder
Imports DevExpress.Utils.Extensions
Imports DevExpress.XtraSpreadsheet.Import.Xls

Partial Module INPUTMOD
  'Fill the MDG
  'Modified 4.0.064 to permit new goal seek and control options
  'Modified 4.0.076 to correct crash when multiple parameters are linked
  'Modified 4.0.089 to correct problem with reporting linked pipes
  Friend Sub FillMDGSC()

    ' Builds the goal seek and control listing: a summary of every variable and goal, then a
    ' report of applied items only, grouped by pipe and junction link chains and by goal kind.
    Dim j As Integer
    Dim k As Integer
    Dim Ktr As Integer
    Dim Ktr2 As Integer
    Dim Ktr3 As Integer
    Dim GoalIndexes(1) As Integer
    Dim VarIndexes(1) As Integer
    Dim GoalObjIndex(1) As Integer
    Dim VarObjIndex(1) As Integer
    Dim GoalGSCGroupSumIndex(1) As Integer
    Dim GoalGSCGroupSumName(1) As String
    Dim GoalGSCGroupMaxMinIndex(1) As Integer
    Dim GoalGSCGroupMaxMinName(1) As String
    Dim Number As Integer
    Dim NumJctGoals As Integer
    Dim NumPipeGoals As Integer
    Dim NumGSCGroupSumGoals As Integer
    Dim NumGSCGroupMaxMinGoals As Integer
    Dim SaveVarType() As Integer
    Dim SaveVarIndex() As Integer
    Dim SavePipeRow() As Integer
    Dim SaveJctRow() As Integer
    Dim FlagApplyPipeLinks As Boolean
    Dim FlagApplyJctLinks As Boolean
    Dim FlagApplyPipeVars As Boolean
    Dim FlagApplyJctVars As Boolean
    Dim TVar As CgscVariable
    Dim TGoal As CgscGoal
    Dim JctIndex As Integer
    Dim PipeIndex As Integer
    Dim TempString As String
    Dim TempPos As Integer
    Dim GSCInitialized As Boolean

    ' In EXE_Mode any failing statement below is skipped and the fill carries on, so the list can
    ' come out partial instead of raising an error.
    If (EXE_Mode) Then On Error Resume Next

    'Setup the GSC manager(includes initializing variables and goals)
    GSCInitialized = GSCManager.SetupSolver(TempString)

    'Add the Goal Seek and Control tab if not already added
    Dim FoundGoalSeekTab As Boolean
    ' The solver is set up above, before the early exit further down, so setup runs even when the
    ' tab ends up hidden.
    With FORMInput.TAB_MDGeneral
      If .TabPages.Contains(.TabPageFromKey("TAB_GoalSeekControl")) Then
        FoundGoalSeekTab = True
      Else
        FoundGoalSeekTab = False
      End If
    End With
    ' The list box is moved into a new page only when that page is missing. A repeat call with the
    ' page present just refills the list where it already sits.
    If GSCEnabled And Not FoundGoalSeekTab Then
      With FORMInput.TAB_MDGeneral
        Dim TempTab As New RENVEVIATabPage
        With TempTab
          .Name = "TAB_GoalSeekControl"
          .Text = "Goal Seek and Control"
          .Tag = ToSTR(0)
          .Padding = New Padding(8)
          .Controls.Add(FORMInput.LST_GeneralGSC)
          .BackColor = System.Drawing.SystemColors.Control
        End With
        FORMInput.LST_GeneralGSC.Dock = DockStyle.Fill
        FORMInput.LST_GeneralGSC.Visible = True
        .TabPages.Add(TempTab)
      End With
    ElseIf Not GSCEnabled And FoundGoalSeekTab Then
      With FORMInput
        RemoveTabFromTabStrip(.TAB_MDGeneral, "TAB_GoalSeekControl")
      End With
      FORMInput.LST_GeneralGSC.Visible = False
    End If
    ' Nothing below runs when GSC is off, so the list is neither cleared nor refilled.
    If Not GSCEnabled Then Exit Sub

    'Add items to the GeneralGSC listbox
    With FORMInput.LST_GeneralGSC

      'Clear out the listbox
      .Items.Clear()

      'Total number of variables
      .Items.Add("Total Number of Variables = " & ToSTR(GSCManager.NumVariables))
      ' The per-item sections below count from 1 to NumVariables and NumGoals, so "Variable #" and
      ' "Goal #" are positions in GSCManager's lists.
      .Items.Add("Total Number of Applied, Unlinked Variables In This Scenario = " _
                 & ToSTR(GSCManager.NumAppliedUniqueVariables(True)))

      'Total number of goals
      .Items.Add("Total Number of Goals = " & ToSTR(GSCManager.NumGoals))
      .Items.Add("Total Number of Applied Goals In This Scenario = " _
                 & ToSTR(GSCManager.NumAppliedGoals(True)))

      'Blank
      .Items.Add("")

      'Output the variable header
      If GSCManager.NumVariables > 0 Then
        .Items.Add("=============== VARIABLES ===============")
      End If

      'Loop on GSC variables
      For Ktr = 1 To GSCManager.NumVariables

        'Add a blank line
        .Items.Add("")

        'Variable Number
        .Items.Add("Variable #" & ToSTR(Ktr))

        '-- Do we apply this variable?
        TempString = "Applied: "
        If GSCManager.VariableObj(Ktr).Apply Then
          TempString &= "Yes"
        Else
          TempString &= "No"
        End If
        .Items.Add(TempString)

        '-- What is the object type and which one is it?
        PipeIndex = 0
        ' Both indexes are reset for each variable, so the roughness check below cannot see a pipe
        ' index left over from an earlier variable. A junction variable leaves PipeIndex at 0.
        JctIndex = 0
        ' A positive ObjectType marks a junction variable and 0 marks a pipe variable. The link
        ' passes further down use the same rule.
        If GSCManager.VariableObj(Ktr).ObjectType > 0 Then
          JctIndex = JctIndexFromTag(GSCManager.VariableObj(Ktr).ObjectTag)
          If JctIndex > 0 Then TempString = COMPDATA.JunctionTypeText(JctObj(JctIndex).JctType) Else TempString = ""
          TempString &= " Junction: "
          ' An index of 0 means the tag has no object in this scenario, so the raw tag is shown
          ' instead.
          If JctIndex > 0 Then
            TempString &= JctObj(JctIndex).NumberAndName(True, 1, True)
          Else
            TempString &= GSCManager.VariableObj(Ktr).ObjectTag & " (not in this scenario)"
          End If
        Else
          PipeIndex = PipeIndexFromTag(GSCManager.VariableObj(Ktr).ObjectTag)
          TempString = "Pipe: "
          If PipeIndex > 0 Then
            TempString &= PipeObj(PipeIndex).NumberAndName(True, 1, True)
          Else
            TempString &= GSCManager.VariableObj(Ktr).ObjectTag & " (not in this scenario)"
          End If
        End If
        .Items.Add(TempString)

        '-- What parameter and units?
        TempString = "Parameter: "
        TempString &= GetGSCVarText(GSCManager.VariableObj(Ktr).ObjectType, _
                                    GSCManager.VariableObj(Ktr).ParameterType)
        .Items.Add(TempString)

        '-- If a pipe roughness, what is the friction model?
        If PipeIndex > 0 Then
          ' ParameterType 1 on a pipe is the roughness parameter, the only one that gets a
          ' friction model line.
          If GSCManager.VariableObj(Ktr).ParameterType = 1 Then
            TempString = "Pipe Friction Model: "
            TempString &= GetRoughText(PipeObj(PipeIndex).RoughnessType)
            .Items.Add(TempString)
          End If
        End If

        '-- Is this variable linked?
        TempString = "Linked: "
        ' A LinkTag of 0 means unlinked. No "Linked:" line is written then, and the prefix built
        ' above is discarded.
        If GSCManager.VariableObj(Ktr).ObjectType > 0 Then
          If GSCManager.VariableObj(Ktr).LinkTag > 0 Then
            JctIndex = JctIndexFromTag(GSCManager.VariableObj(Ktr).LinkTag)
            If JctIndex > 0 Then
              TempString &= "to "
              TempString &= COMPDATA.JunctionTypeText(JctObj(JctIndex).JctType)
              TempString &= " Junction " & JctObj(JctIndex).NumberAndName(True, 1, True)
            Else
              TempString &= "to Junction " & ToSTR(GSCManager.VariableObj(Ktr).LinkTag) _
                            & ", not in this scenario"
            End If
            .Items.Add(TempString)
          End If
        Else
          If GSCManager.VariableObj(Ktr).LinkTag > 0 Then
            PipeIndex = PipeIndexFromTag(GSCManager.VariableObj(Ktr).LinkTag)
            If PipeIndex > 0 Then
              TempString &= "to Pipe "
              TempString &= PipeObj(PipeIndex).NumberAndName(True, 1, True)
            Else
              TempString &= "to Pipe " & ToSTR(GSCManager.VariableObj(Ktr).LinkTag) _
                            & ", not in this scenario"
            End If
            .Items.Add(TempString)
          End If
        End If

      Next Ktr

      'Output the goal header
      If GSCManager.NumGoals > 0 Then
        .Items.Add("")
        .Items.Add("================ GOALS ===============")
      End If

      'Loop on GSC goals
      For Ktr = 1 To GSCManager.NumGoals

        'Add a blank line
        .Items.Add("")

        'Goal Number
        .Items.Add("Goal #" & ToSTR(Ktr))

        '-- Do we apply this goal?
        TempString = "Applied: "
        If GSCManager.GoalObj(Ktr).Apply Then
          TempString &= "Yes"
        Else
          TempString &= "No"
        End If
        .Items.Add(TempString)

        '-- Is this a differential or goal seek?
        TempString = "Goal Type: "
        If GSCManager.GoalObj(Ktr).Differential Then
          TempString &= "Differential"
        Else
          TempString &= "Point"
        End If
        .Items.Add(TempString)

        '-- What is the object type and which one is it?
        '   First Object
        TempString = "Object Type and ID: "
        ' Goal ObjectType codes: -1 is a group sum, -2 a group max/min, 0 a pipe, and any other
        ' value is a junction type code.
        Select Case GSCManager.GoalObj(Ktr).ObjectType

          Case -1  'Group Sum

            TempString &= "Group Sum, " & GSCManager.GoalObj(Ktr).Object1Tag

          Case -2  'Group Min/Max

            TempString &= "Group Max/Min, " & GSCManager.GoalObj(Ktr).Object1Tag

          Case 0 'Pipe

            PipeIndex = PipeIndexFromTag(CInteger(GSCManager.GoalObj(Ktr).Object1Tag, False))
            TempString &= "Pipe, "
            If PipeIndex > 0 Then
              TempString &= PipeObj(PipeIndex).NumberAndName(True, 1, True)
            Else
              TempString &= GSCManager.GoalObj(Ktr).Object1Tag & " (not in this scenario)"
            End If
            Select Case GSCManager.GoalObj(Ktr).Object1Location

              Case 1 'Inlet
                TempString &= ", Inlet"

              Case 2  'Outlet
                TempString &= ", Outlet"

            End Select

          Case Else 'Junction

            JctIndex = JctIndexFromTag(CInteger(GSCManager.GoalObj(Ktr).Object1Tag, False))
            ' For junction goals ObjectType is itself the junction type code, so it goes straight
            ' to JunctionTypeText.
            TempString &= COMPDATA.JunctionTypeText(GSCManager.GoalObj(Ktr).ObjectType)
            If JctIndex > 0 Then
              TempString &= ", " & JctObj(JctIndex).NumberAndName(True, 1, True)
            Else
              TempString &= GSCManager.GoalObj(Ktr).Object1Tag & " (not in this scenario)"
            End If
            Select Case GSCManager.GoalObj(Ktr).Object1Location

              Case 1  'Inlet
                TempString &= ", Inlet"

              Case 2 'Outlet
                TempString &= ", Outlet"

            End Select

        End Select
        .Items.Add(TempString)

        '   Second Object
        If GSCManager.GoalObj(Ktr).Differential Then
          TempString = "Second Object ID: "
          Select Case GSCManager.GoalObj(Ktr).ObjectType
            Case 0 'Pipe

              PipeIndex = PipeIndexFromTag(CInteger(GSCManager.GoalObj(Ktr).Object2Tag, False))
              TempString &= "Pipe, "
              If PipeIndex > 0 Then
                TempString &= PipeObj(PipeIndex).NumberAndName(True, 1, True)
              Else
                TempString &= GSCManager.GoalObj(Ktr).Object2Tag & " (not in this scenario)"
              End If
              Select Case GSCManager.GoalObj(Ktr).Object2Location

                Case 1  'Inlet
                  TempString &= ", Inlet"

                Case 2  'Outlet
                  TempString &= ", Outlet"

              End Select

            Case Else 'Junction

              JctIndex = JctIndexFromTag(CInteger(GSCManager.GoalObj(Ktr).Object2Tag, False))
              TempString &= COMPDATA.JunctionTypeText(GSCManager.GoalObj(Ktr).ObjectType)
              If JctIndex > 0 Then
                TempString &= JctObj(JctIndex).NumberAndName(True, 1, True)
              Else
                TempString &= GSCManager.GoalObj(Ktr).Object2Tag & " (not in this scenario)"
              End If
              Select Case GSCManager.GoalObj(Ktr).Object2Location

                Case 1  'Inlet
                  TempString &= ", Inlet"

                Case 2 'Outlet
                  TempString &= ", Outlet"

              End Select

          End Select
          .Items.Add(TempString)

        End If

        '-- What parameter and units?
        TempString = "Parameter: "
        ' Group max/min goals carry ObjectType -2, which is not a junction type, so the parameter
        ' text is looked up by GroupMaxMinJctType instead.
        If GSCManager.GoalObj(Ktr).ObjectType = -2 Then
          TempString &= GetGSCGoalText(GSCManager.GoalObj(Ktr).GroupMaxMinJctType, _
                                       GSCManager.GoalObj(Ktr).ParameterType)
        Else
          TempString &= GetGSCGoalText(GSCManager.GoalObj(Ktr).ObjectType, _
                                       GSCManager.GoalObj(Ktr).ParameterType)
        End If

        ' Operator codes are 1 for >=, 2 for =, and 3 for <=. Any other value adds no operator, so
        ' the value follows the parameter text directly.
        Select Case GSCManager.GoalObj(Ktr).GoalOperator
          Case 2
            TempString &= " = "
          Case 1
            TempString &= " >= "
          Case 3
            TempString &= " <= "
        End Select
        TempString &= ToSTR(GSCManager.GoalObj(Ktr).GoalValue)
        ' The unit suffix is added only when UnitsExist accepts the stored units.
        If UnitsExist(GSCManager.GoalObj(Ktr).GoalValueUnits) Then _
          TempString &= " " & GSCManager.GoalObj(Ktr).GoalValueUnits
        .Items.Add(TempString)

      Next Ktr

    End With

    'For the listmod goal seek and control report, get a sorted list of 
    'variables and goals.
    NumPipeGoals = GSCManager.NumAppliedGoals(False)
    ' Every bucket is sized to the same count, which must be at least the number of goals with
    ' Apply set, or the fill loop below writes past the end. Example: 5 applied goals, 3 on pipes
    ' and 2 on junctions, size all four pairs to 5. They are trimmed to 3 and 2 afterwards.
    NumJctGoals = NumPipeGoals
    NumGSCGroupSumGoals = NumPipeGoals
    NumGSCGroupMaxMinGoals = NumPipeGoals
    ReDim VarObjIndex(NumPipeGoals)
    ReDim GoalObjIndex(NumPipeGoals)
    ReDim VarIndexes(NumJctGoals)
    ReDim GoalIndexes(NumJctGoals)
    ReDim GoalGSCGroupSumIndex(NumGSCGroupSumGoals)
    ReDim GoalGSCGroupSumName(NumGSCGroupSumGoals)
    ReDim GoalGSCGroupMaxMinIndex(NumGSCGroupMaxMinGoals)
    ReDim GoalGSCGroupMaxMinName(NumGSCGroupMaxMinGoals)
    ' The counters are reused as fill positions from here on. Arrays are filled from slot 1, so
    ' slot 0 stays unused.
    NumPipeGoals = 0
    NumJctGoals = 0
    NumGSCGroupMaxMinGoals = 0
    NumGSCGroupSumGoals = 0

    'Sort the applied goals by object type
    For Ktr = 1 To GSCManager.NumGoals

      'A pointer for later convenience
      TGoal = GSCManager.GoalObj(Ktr)
      ' Only applied goals are bucketed, each into exactly one list by ObjectType. A type below -2
      ' lands in none of them.
      If TGoal.Apply Then
        Select Case TGoal.ObjectType
          Case 0 'Pipe

            'Get info on pipe goals
            NumPipeGoals = NumPipeGoals + 1

            'The GSC index
            GoalObjIndex(NumPipeGoals) = Ktr

            'The pipe index
            VarObjIndex(NumPipeGoals) = CInteger(TGoal.Object1Tag, False)

          ' The sort key stored here is the numeric Object1Tag, not a local object index. The
          ' listing below looks the object up again by tag.
          Case Is > 0

            'Get info on junction goals
            NumJctGoals = NumJctGoals + 1

            'The GSC index
            GoalIndexes(NumJctGoals) = Ktr

            'The junction index
            VarIndexes(NumJctGoals) = CInteger(TGoal.Object1Tag, False)

          Case -1 'Group Sum

            'Get info on group sum goals
            NumGSCGroupSumGoals = NumGSCGroupSumGoals + 1

            'The GSC index
            GoalGSCGroupSumIndex(NumGSCGroupSumGoals) = Ktr

            'The name (grabbed from the first object tag)
            GoalGSCGroupSumName(NumGSCGroupSumGoals) = TGoal.Object1Tag

          Case -2 'Group Max/Min

            'Get info on group max/min goals
            NumGSCGroupMaxMinGoals = NumGSCGroupMaxMinGoals + 1

            'The GSC index
            GoalGSCGroupMaxMinIndex(NumGSCGroupMaxMinGoals) = Ktr

            'The name (grabbed from the first object tag)
            GoalGSCGroupMaxMinName(NumGSCGroupMaxMinGoals) = TGoal.Object1Tag

        End Select
      End If
    Next Ktr

    'Free unused space
    If NumPipeGoals = 0 Then
      ' Empty buckets are erased. Each listing loop further down runs only when its count is above
      ' zero, so erased arrays are never read.
      Erase GoalObjIndex
      Erase VarObjIndex
    Else
      ReDim Preserve GoalObjIndex(NumPipeGoals)
      ReDim Preserve VarObjIndex(NumPipeGoals)
      ' Tags are the sort key and goal numbers travel with them, so pipe goals are listed in tag
      ' order rather than goal order.
      Sort_Integer_Array_With_IntegerData(VarObjIndex, GoalObjIndex, NumPipeGoals, False)
    End If

    'Free unused space
    If NumJctGoals = 0 Then
      Erase GoalIndexes
      Erase VarIndexes
    Else
      ReDim Preserve GoalIndexes(NumJctGoals)
      ReDim Preserve VarIndexes(NumJctGoals)
      Sort_Integer_Array_With_IntegerData(VarIndexes, GoalIndexes, NumJctGoals, False)
    End If

    'Free unused space
    If NumGSCGroupSumGoals = 0 Then
      Erase GoalGSCGroupSumIndex
      Erase GoalGSCGroupSumName
    Else
      ReDim Preserve GoalGSCGroupSumIndex(NumGSCGroupSumGoals)
      ReDim Preserve GoalGSCGroupSumName(NumGSCGroupSumGoals)
      ' Group goals have no object tag, so they are ordered by group name, carrying their goal
      ' numbers along.
      Sort_String_Array_With_IntegerData(GoalGSCGroupSumName, GoalGSCGroupSumIndex, NumGSCGroupSumGoals)
    End If

    'Free unused space
    If NumGSCGroupMaxMinGoals = 0 Then
      Erase GoalGSCGroupMaxMinIndex
      Erase GoalGSCGroupMaxMinName
    Else
      ReDim Preserve GoalGSCGroupMaxMinIndex(NumGSCGroupMaxMinGoals)
      ReDim Preserve GoalGSCGroupMaxMinName(NumGSCGroupMaxMinGoals)
      Sort_String_Array_With_IntegerData(GoalGSCGroupMaxMinName, GoalGSCGroupMaxMinIndex, NumGSCGroupMaxMinGoals)
    End If

    '------------------------------------------------------------------
    'Now scan through the GSC variables and get the info we need
    'to list out variables and links. Default is that a pipe (junction) applies
    'to all pipes (junctions) since no links were specified for them.
    'If a variable and links exist, we neet to see if each variable is part
    'of a chain of links
    'We will set to 0 (variable applies), 100,000, or (link to this variable)

    ReDim SaveVarIndex(MaxPipeIndex) 'Stores Pipe Tags
    ' Each row pairs an object number with a state: 100000 means no applied variable, 0 means an
    ' applied unlinked variable (a root), a positive value is the root tag it links to directly,
    ' and a negative value is minus the root tag it reaches through other links.
    ReDim SaveVarType(MaxPipeIndex)  'Stores Pipe Action
    ReDim SavePipeRow(MaxJctIndex)  'Stores Jct Tags
    ReDim SaveJctRow(MaxJctIndex)  'Stores Jct Action
    FlagApplyPipeLinks = False
    FlagApplyJctLinks = False
    FlagApplyPipeVars = False
    FlagApplyJctVars = False

    'If any variable links exist, we have to find each continuous string of links
    'We do this by dealing with each pipe that is linked to another pipe

    'Copy over the saving pipe or junction number for handy access
    For Ktr = 1 To MaxPipeIndex
      ' Rows start aligned with local indexes. The number is stored so that each row stays
      ' identifiable after the sort further down reorders the rows.
      SaveVarIndex(Ktr) = PipeObj(Ktr).Number
      ' 100000 is the "no variable" default, and the tests below treat anything above 99999 as
      ' unset. Object numbers must stay below 100000 or a real tag would be read as unset.
      SaveVarType(Ktr) = 100000
    Next Ktr

    'Now for the junctions
    For Ktr = 1 To MaxJctIndex
      SavePipeRow(Ktr) = JctObj(Ktr).Number
      SaveJctRow(Ktr) = 100000
    Next Ktr

    'Loop on GSC variables.
    'If the variable is applied, but not linked, then mark the variable with 0
    With GSCManager
      ' Roots are marked in a full pass before any link is read, so the direct-link pass can tell
      ' whether a link target is a root.
      For Ktr = 1 To .NumVariables

        'A point to an object for convenience
        TVar = .VariableObj(Ktr)

        ' Only applied variables with no link become roots. Their object's state is set to 0.
        If (TVar.Apply) And (TVar.LinkTag = 0) Then

          Select Case TVar.ObjectType
            Case 0 'Pipe

              'Get the local pipe index
              PipeIndex = PipeIndexFromTag(TVar.ObjectTag)

              'If pipe variable is applied but not linked
              SaveVarType(PipeIndex) = 0

              'Flag that we found a pipe variable applied
              FlagApplyPipeVars = True

            Case Is > 0 'Junction

              'Get the local junction index
              JctIndex = JctIndexFromTag(TVar.ObjectTag)

              'If junction variable is applied but not linked
              SaveJctRow(JctIndex) = 0

              'Flag that we found a junction variable applied
              FlagApplyJctVars = True

          End Select
        End If
      Next Ktr

      'Now for each linked variable, store the tag of the variable
      'it is linked to.
      For Ktr = 1 To .NumVariables

        'A point to an object for convenience
        TVar = .VariableObj(Ktr)

        ' A link is recorded here only when its target is already a root. Links to non-roots wait
        ' for the repeated pass.
        If (TVar.Apply) And (TVar.LinkTag > 0) Then

          Select Case TVar.ObjectType

            ' Only rows still unset are changed. An object that already holds a root, or an
            ' earlier link, keeps it, so the first qualifying variable wins.
            Case 0 'Pipe

              'Flag that we found a pipe link
              FlagApplyPipeLinks = True

              'Get the local pipe index for the variable
              PipeIndex = PipeIndexFromTag(TVar.ObjectTag)

              'If this variable is not yet marked with a link, mark it
              'with a link to the pipe on which the variable appears
              If SaveVarType(PipeIndex) > 99999 Then

                'Put in the code of the pipe to which is is linked
                Number = PipeIndexFromTag(TVar.LinkTag)

                'Only link it here if the linked pipe is itself unlinked.
                'Indirectly linked pipes are resolved in the repeated
                'pass below.
                If SaveVarType(Number) = 0 Then

                  'There is a variable on row "PipeIndex" that is linked
                  'to the pipe with this tag
                  SaveVarType(PipeIndex) = TVar.LinkTag
                End If
              End If

            ' Junction links follow the same rules as pipe links, using the junction state column.
            Case Is > 0 'Junction
              'Flag that we found a junction link must be applied
              FlagApplyJctLinks = True

              'Get the local junction index for the variable
              JctIndex = JctIndexFromTag(TVar.ObjectTag)

              'If this variable is not yet marked with a link, mark it
              'with a link to the junction on which the variable appears
              If SaveJctRow(JctIndex) > 99999 Then

                'Put in the code of the junction to which is is linked
                Number = JctIndexFromTag(TVar.LinkTag)

                'Only link it here if the linked junction is itself unlinked.
                'Indirectly linked junctions are resolved in the repeated
                'pass below.
                If SaveJctRow(Number) = 0 Then

                  'There is a variable on row "JctIndex" that is linked
                  'to the junction with this tag
                  SaveJctRow(JctIndex) = TVar.LinkTag
                End If
              End If

          End Select
        End If
      Next Ktr
    End With

    'This will connect up all pipe links that are pointing to other links
    'we continue to make pass after pass until no links get replaced anymore
    'At the end of each pass there will be nothing but "-Pipe" specifiers
    '(zero links if no links exist) or only pipes with actual variables
    '(actual variable pipes for pipes with links on them; will not be negative)
    If FlagApplyJctLinks Or FlagApplyPipeLinks Then
      With GSCManager
        Dim ChangedFlag As Boolean
        ' Each pass extends chains by one step. Example: pipe 7 is a root (0), pipe 3 links to 7
        ' and holds 7, pipe 5 links to 3 and is still 100000. Here 5 sees 7 on pipe 3 and becomes
        ' -7, and a pipe linked to 5 would then copy -7. Only unset rows ever change, so the loop
        ' ends. Chains that never reach a root, including cycles, stay at 100000 and are left out
        ' of the report.
        Do
          ChangedFlag = False

          'For each variable in the loop
          For Ktr = 1 To .NumVariables

            'A point to an object for convenience
            TVar = .VariableObj(Ktr)

            'If variable is applied and linked
            If (TVar.Apply) And (TVar.LinkTag > 0) Then

              Select Case TVar.ObjectType
                ' A positive target state means the target links directly to a root. Its negation
                ' marks an indirect link to that same root, and a negative target state is copied
                ' as-is.
                Case 0 'Pipe

                  'Get the local pipe index for the variable
                  PipeIndex = PipeIndexFromTag(TVar.ObjectTag)

                  'If the pipe variable is not yet marked with a special
                  'number we need to append links to the end of each chain.
                  If SaveVarType(PipeIndex) > 99999 Then

                    'Get the local pipe index for the link
                    TempPos = PipeIndexFromTag(TVar.LinkTag)

                    'Loop through the endless loop until it's broken
                    If SaveVarType(TempPos) > 0 And SaveVarType(TempPos) <= 99999 Then

                      'The label is the point to which we're linked
                      SaveVarType(PipeIndex) = -SaveVarType(TempPos)

                      'Flag that we need to make another loop
                      ChangedFlag = True

                    ElseIf SaveVarType(TempPos) < 0 Then

                      'Flag that we need to make another loop
                      SaveVarType(PipeIndex) = SaveVarType(TempPos) 'mark it as being linked if not applied
                      ChangedFlag = True
                    End If

                  End If

                ' Junction chains resolve in the same way as pipe chains.
                Case Is > 0 'Junction

                  'Get the local junction index for the variable
                  JctIndex = JctIndexFromTag(TVar.ObjectTag)

                  'If the junction variable is not yet marked with a special
                  '"100000 or Linkto(Name)"
                  'we need to append links to the end of each chain.
                  If SaveJctRow(JctIndex) > 99999 Then

                    'Get the local junction index for the link
                    TempPos = JctIndexFromTag(TVar.LinkTag)

                    'Loop through the endless loop until it's broken
                    If SaveJctRow(TempPos) > 0 And SaveJctRow(TempPos) <= 99999 Then

                      'The label is the point to which we're linked
                      SaveJctRow(JctIndex) = -SaveJctRow(TempPos)

                      'Flag that we need to make another loop
                      ChangedFlag = True
                    ElseIf SaveJctRow(TempPos) < 0 Then
                      SaveJctRow(JctIndex) = SaveJctRow(TempPos)
                      ChangedFlag = True
                    End If

                  End If
              End Select
            End If
          Next Ktr

        Loop While ChangedFlag = True
      End With
    End If

    'Now sort the data on the Save() columns by the
    'increasing numeric value of the links. That is
    'so that all the unlinked and pipes with variables on them
    'come to the top of the column in random order. This way we will find
    'them and list them first.
    Sort_Integer_Array_With_IntegerData(SaveVarIndex, SaveVarType, MaxPipeIndex, True)
    ' Each sort reorders its two columns together, so every number stays paired with its state.
    ' The listing below relies on that pairing, not on row positions matching local indexes.
    Sort_Integer_Array_With_IntegerData(SavePipeRow, SaveJctRow, MaxJctIndex, True)

    ' Only applied variables appear below: roots first, each followed by the objects that reach it
    ' through links.
    With FORMInput.LST_GeneralGSC
      .Items.Add("")
      .Items.Add("")
      .Items.Add("============== SPECIAL GSC REPORT ===============")
      .Items.Add("")

      'First Pass list the unlinked pipes with a variable on them. After each
      'unlinked pipe print all the linked pipes connected to it
      If FlagApplyPipeVars Then

        'Spacer
        .Items.Add("")

        'Report header
        If FlagApplyPipeLinks Then
          .Items.Add("===== UNLINKED APPLIED PIPE VARIABLES AND LINKS TO EACH PIPE ======")
        Else
          .Items.Add("===== APPLIED PIPE VARIABLES LISTED IN ORDER ======")
        End If

        'Spacer
        .Items.Add("")

        'Loop on each pipe in the SaveVarIndex
        For Ktr = 1 To MaxPipeIndex

          'If none other linked to the pipe, then it's unlinked
          If SaveVarType(Ktr) = 0 Then

            'Get the pipe index
            PipeIndex = PipeIndexFromTag(SaveVarIndex(Ktr))

            '-- Print the pipe number
            TempString = "Pipe: "
            ' Rows hold object numbers, so the local index is looked up again from the number.
            TempString &= PipeObj(PipeIndex).NumberAndName(True, 1, True)
            .Items.Add(TempString)

            'Count the number of pipes found so far linked to this pipe
            Ktr2 = 0

            'Are there other pipes linked to this pipe?
            If FlagApplyPipeLinks Then

              'Spacer
              TempString = vbTab & "Other Pipes Linked Directly or Indirectly to Pipe "
              TempString &= PipeObj(PipeIndex).NumberAndName(True, 1, True)
              TempString &= ": "
              .Items.Add(TempString)

              'Loop on each row in the column and list all pipes
              'that are linked directly or indirectly to this pipe
              For Ktr3 = 1 To MaxPipeIndex

                ' A state equal to this root's number marks a direct link, and the negated number
                ' marks an indirect one. Other roots and unset rows match neither case.
                Select Case SaveVarType(Ktr3)

                  Case SaveVarIndex(Ktr)
                    'We found a pipe that is linked to the unlinked pipe
                    '-> Print it below the main pipe
                    TempPos = PipeIndexFromTag(SaveVarIndex(Ktr3))
                    TempString = vbTab
                    TempString &= PipeObj(TempPos).NumberAndName(True, 1, True)
                    TempString &= " (Direct)"
                    .Items.Add(TempString)
                    Ktr2 = Ktr2 + 1

                  ' The same lookup is repeated on the next statement, and the second result is
                  ' the one used.
                  Case -SaveVarIndex(Ktr)
                    '-> New link was found. Mark it with - link to which
                    'it is connected in the previous pass
                    TempPos = PipeIndexFromTag(SaveVarIndex(Ktr3))

                    'We got there if the pipe is indirectly linked to this pipe
                    '->Print the pipe and the link name to it
                    TempPos = PipeIndexFromTag(SaveVarIndex(Ktr3))
                    TempString = vbTab
                    TempString &= PipeObj(TempPos).NumberAndName(True, 1, True)
                    TempString &= " (Indirect)"
                    .Items.Add(TempString)
                    Ktr2 = Ktr2 + 1

                End Select
              Next Ktr3

              'Report number found
              If Ktr2 = 0 Then
                ' Ktr2 counts only the linked objects found for this root, and "None" is shown
                ' when there are none.
                TempString = vbTab & "None"
              Else
                TempString = vbTab & "Total linked pipes = " & Ktr2
              End If
              .Items.Add(TempString)

              'Spacer
              .Items.Add("")
            End If
          End If
        Next Ktr
      End If

      'Now apply the same thing to junctoins
      If FlagApplyJctVars Then

        'Spacer
        .Items.Add("")

        'Report header
        If FlagApplyJctLinks Then
          .Items.Add("===== UNLINKED APPLIED JUNCTION VARIABLES AND LINKS TO EACH JUNCTION ======")
        Else
          .Items.Add("===== APPLIED JUNCTION VARIABLES LISTED IN ORDER ======")
        End If

        'Spacer
        .Items.Add("")

        'Loop on each junction in the SavePipeRow
        For Ktr = 1 To MaxJctIndex

          'If none other linked to the junction, then it's unlinked
          If SaveJctRow(Ktr) = 0 Then

            'Get the junction index
            JctIndex = JctIndexFromTag(SavePipeRow(Ktr))

            '-- Print the junction number
            TempString = "Junction: "
            ' The junction listing mirrors the pipe listing, using the junction number and state
            ' columns.
            TempString &= JctObj(JctIndex).NumberAndName(True, 1, True)
            .Items.Add(TempString)

            'Count the number of junctions found so far linked to this junction
            Ktr2 = 0

            'Are there other junctions linked to this junction?
            If FlagApplyJctLinks Then

              'Spacer
              TempString = vbTab & "Other Junctions Linked Directly or Indirectly to Junction "
              TempString &= JctObj(JctIndex).NumberAndName(True, 1, True)
              TempString &= ": "
              .Items.Add(TempString)

              'Loop on each row in the column and list all junctions
              'that are linked directly or indirectly to this junction
              For Ktr3 = 1 To MaxJctIndex

                ' A junction state equal to this root's number is a direct link, and the negated
                ' number is an indirect one.
                Select Case SaveJctRow(Ktr3)
                Case SavePipeRow(Ktr)
                    'We found a junction that is linked to the unlinked junction
                    '-> Print it below the main junction
                    TempPos = JctIndexFromTag(SavePipeRow(Ktr3))
                    TempString = vbTab
                    TempString &= JctObj(TempPos).NumberAndName(True, 1, True)
                    TempString &= " (Direct)"
                    .Items.Add(TempString)
                    Ktr2 = Ktr2 + 1
                  Case -SavePipeRow(Ktr)
                    '-> If a new link was found we marke it with a - link to which
                    'it is connected in the previous pass
                    TempPos = JctIndexFromTag(SavePipeRow(Ktr3))

                    'We got there if the junction is indirectly linked to this junction
                    '->Print the junction and the link name to it
                    TempPos = JctIndexFromTag(SavePipeRow(Ktr3))
                    TempString = vbTab
                    TempString &= JctObj(TempPos).NumberAndName(True, 1, True)
                    TempString &= " (Indirect)"
                    .Items.Add(TempString)
                    Ktr2 = Ktr2 + 1
                End Select
              Next Ktr3

              'Report number found
              If Ktr2 = 0 Then
                TempString = vbTab & "None"
              Else
                TempString = vbTab & "Total linked junctions = " & Ktr2
              End If
              .Items.Add(TempString)

              'Spacer
              .Items.Add("")
            End If
          End If
        Next Ktr
      End If

      'Spacer
      .Items.Add("")


      '******************************** NOW LIST GOALS

      'Goals
      If NumPipeGoals > 0 Then
        'Spacer
        .Items.Add("")
        ' Goals are listed in tag order. Each block prints k, the goal's position in GSCManager,
        ' so "Goal #" here matches the numbering in the first section.
        .Items.Add("===== APPLIED PIPE GOALS LISTED IN ORDER ======")
        .Items.Add("")

        'Loop on the number of pipe goals
        For j = 1 To NumPipeGoals

          'GSC goal index
          k = GoalObjIndex(j)

          'Get the pipe index pointer
          PipeIndex = PipeIndexFromTag(GSCManager.GoalObj(k).Object1Tag)

          'Get the pipe number
          TempString = "Pipe: "
          ' When the tag is not found, only the prefix and location are printed.
          If PipeIndex > 0 Then
            TempString &= PipeObj(PipeIndex).NumberAndName(True, 1, True)
          End If

          'Location
          Select Case GSCManager.GoalObj(k).Object1Location
            Case 1 'Inlet
              TempString &= ", Inlet"
            Case 2 'Outlet
              TempString &= ", Outlet"
            Case Else
          End Select
          .Items.Add(TempString)

          '2nd object/location if differential
          If GSCManager.GoalObj(k).Differential Then
            PipeIndex = PipeIndexFromTag(GSCManager.GoalObj(k).Object2Tag)

            'Get the pipe number
            TempString = "Second Pipe: "
            If PipeIndex > 0 Then
              TempString &= PipeObj(PipeIndex).NumberAndName(True, 1, True)
            End If

            'Location
            Select Case GSCManager.GoalObj(k).Object2Location
              Case 1 'Inlet
                TempString &= ", Inlet"
              Case 2 'Outlet
                TempString &= ", Outlet"
              Case Else
            End Select

            'Add to list
            .Items.Add(TempString)
          End If

          'Goal Number
          .Items.Add("Goal #" & k)

          'Differential or goal seek?
          TempString = "Goal Type: "
          If GSCManager.GoalObj(k).Differential Then
            TempString &= "Differential"
          Else
            TempString &= "Point"
          End If
          .Items.Add(TempString)

          'Parameter and Units
          TempString = "Parameter: "
          If GSCManager.GoalObj(k).ObjectType = -2 Then
            TempString &= GetGSCGoalText(GSCManager.GoalObj(k).GroupMaxMinJctType, GSCManager.GoalObj(k).ParameterType)
          Else
            TempString &= GetGSCGoalText(GSCManager.GoalObj(k).ObjectType, GSCManager.GoalObj(k).ParameterType)
          End If
          Select Case GSCManager.GoalObj(k).GoalOperator
            Case 2
              TempString &= " = "
            Case 1
              TempString &= " >= "
            Case 3
              TempString &= " <= "
          End Select
          TempString &= GSCManager.GoalObj(k).GoalValue
          If UnitsExist(GSCManager.GoalObj(k).GoalValueUnits) Then _
            TempString &= " " & GSCManager.GoalObj(k).GoalValueUnits
          .Items.Add(TempString)

          'Add a blank line
          .Items.Add("")

        Next j

      End If

      'Now Junction goals
      If NumJctGoals > 0 Then
        'Spacer
        .Items.Add("")
        ' Junction goals follow the pipe goal layout, and an unfound junction prints only the
        ' prefix and location.
        .Items.Add("===== APPLIED JUNCTION GOALS LISTED IN ORDER ======")
        .Items.Add("")

        'Loop on the number of Junction goals
        For j = 1 To NumJctGoals

          'GSC goal index
          k = GoalIndexes(j)

          'Get the junction index pointer
          JctIndex = JctIndexFromTag(GSCManager.GoalObj(k).Object1Tag)

          'Get the junction number
          TempString = "Jct: "
          If JctIndex > 0 Then
            TempString &= JctObj(JctIndex).NumberAndName(True, 1, True)
          End If

          'Location
          Select Case GSCManager.GoalObj(k).Object1Location
            Case 1 'Inlet
              TempString &= ", Inlet"
            Case 2 'Outlet
              TempString &= ", Outlet"
            Case Else
          End Select
          .Items.Add(TempString)

          '2nd object/location if differential
          If GSCManager.GoalObj(k).Differential Then
            JctIndex = JctIndexFromTag(GSCManager.GoalObj(k).Object2Tag)

            'Get the junction number
            TempString = "Second Jct: "
            If JctIndex > 0 Then
              TempString &= JctObj(JctIndex).NumberAndName(True, 1, True)
            End If

            'Location
            Select Case GSCManager.GoalObj(k).Object2Location
              Case 1 'Inlet
                TempString &= ", Inlet"
              Case 2 'Outlet
                TempString &= ", Outlet"
              Case Else
            End Select

            'Add to list
            .Items.Add(TempString)
          End If

          'Goal Number
          .Items.Add("Goal #" & k)

          'Differential or goal seek?
          TempString = "Goal Type: "
          If GSCManager.GoalObj(k).Differential Then
            TempString &= "Differential"
          Else
            TempString &= "Point"
          End If
          .Items.Add(TempString)

          'Parameter and Units
          TempString = "Parameter: "
          If GSCManager.GoalObj(k).ObjectType = -2 Then
            TempString &= GetGSCGoalText(GSCManager.GoalObj(k).GroupMaxMinJctType, GSCManager.GoalObj(k).ParameterType)
          Else
            TempString &= GetGSCGoalText(GSCManager.GoalObj(k).ObjectType, GSCManager.GoalObj(k).ParameterType)
          End If
          Select Case GSCManager.GoalObj(k).GoalOperator
            Case 2
              TempString &= " = "
            Case 1
              TempString &= " >= "
            Case 3
              TempString &= " <= "
          End Select
          TempString &= GSCManager.GoalObj(k).GoalValue
          If UnitsExist(GSCManager.GoalObj(k).GoalValueUnits) Then _
            TempString &= " " & GSCManager.GoalObj(k).GoalValueUnits
          .Items.Add(TempString)

          'Add a blank line
          .Items.Add("")


        Next j

      End If

      'Any Groups?
      If NumGSCGroupSumGoals > 0 Then

        'Spacer
        .Items.Add("")
        ' Group sum goals are listed in group name order.
        .Items.Add("===== APPLIED GROUP SUM GOALS LISTED IN ORDER ======")
        .Items.Add("")

        'Loop on the number of group sum goals
        For j = 1 To NumGSCGroupSumGoals

          'GSC goal index
          k = GoalGSCGroupSumIndex(j)

          'Group Name
          TempString = "Group: "
          TempString &= GoalGSCGroupSumName(j)
          .Items.Add(TempString)

          'Goal Number
          .Items.Add("Goal #" & k)

          'Parameter and Units
          TempString = "Parameter: "
          ' For group sums the ObjectType of -1 is what selects the parameter text.
          TempString &= GetGSCGoalText(GSCManager.GoalObj(k).ObjectType, _
          GSCManager.GoalObj(k).ParameterType)
          Select Case GSCManager.GoalObj(k).GoalOperator
            Case 2
              TempString &= " = "
            Case 1
              TempString &= " >= "
            Case 3
              TempString &= " <= "
          End Select
          TempString &= GSCManager.GoalObj(k).GoalValue
          If UnitsExist(GSCManager.GoalObj(k).GoalValueUnits) Then _
            TempString &= " " & GSCManager.GoalObj(k).GoalValueUnits
          .Items.Add(TempString)

          'Add a blank line
          .Items.Add("")


        Next j
      End If

      'Any max/min Groups?
      If NumGSCGroupMaxMinGoals > 0 Then

        'Spacer
        .Items.Add("")
        .Items.Add("===== APPLIED GROUP MAX/MIN GOALS LISTED IN ORDER ======")
        .Items.Add("")

        'Loop on the number of group max/min goals
        For j = 1 To NumGSCGroupMaxMinGoals

          'GSC goal index
          k = GoalGSCGroupMaxMinIndex(j)

          'Group Name
          TempString = "Group: "
          TempString &= GoalGSCGroupMaxMinName(j)
          .Items.Add(TempString)

          'Goal Number
          .Items.Add("Goal #" & k)

          'Parameter and Units
          TempString = "Parameter: "
          ' Max/min groups use GroupMaxMinJctType for the lookup, as in the first section.
          TempString &= GetGSCGoalText(GSCManager.GoalObj(k).GroupMaxMinJctType, _
          GSCManager.GoalObj(k).ParameterType)

          Select Case GSCManager.GoalObj(k).GoalOperator
            Case 2
              TempString &= " = "
            Case 1
              TempString &= " >= "
            Case 3
              TempString &= " <= "
          End Select
          TempString &= GSCManager.GoalObj(k).GoalValue
          If UnitsExist(GSCManager.GoalObj(k).GoalValueUnits) Then _
            TempString &= " " & GSCManager.GoalObj(k).GoalValueUnits
          .Items.Add(TempString)

          'Add a blank line
          .Items.Add("")

        Next j
      End If

    End With

  End Sub

End Module
