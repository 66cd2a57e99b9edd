' Helpers that look up and change the current model's junctions, pipes, annotations and project
' fluid list, all through shared module state: the JctObj and PipeObj arrays (used from index 1),
' SelectedObjs, SystemData and the undo manager. The tag lookup asks JctTagRegister first and
' checks its answer against JctObj; if that fails it scans the array and rebuilds the register's
' map. Other routines size a junction's property window by type, apply a lock flag to the
' selection and record it for undo, fill a fluid combo box, and find the selected junction or pipe
' with the lowest number. When EXE_Mode is set, the first three routines skip runtime errors
' instead of raising them.
Option Compare Text

Imports System.Math
Imports System.Security
Imports EGIS.ShapeFileLib
Imports EGIS.Projections
Imports C1.Win.C1FlexGrid
Imports System.Runtime.InteropServices
Imports DevExpress.Utils
Imports Northwoods.Go

Partial Module WORKMOD

#Region "modules for manipulating/querying current model"
    ''' <summary>
    ''' Returns the JctObj index whose Number equals JctTag, or 0 when the tag is 0 or no junction
    ''' has it. A tag of 0 returns 0 without asking the register.
    ''' </summary>
    Friend Function JctIndexFromTag(ByVal JctTag As Integer) As Integer
        ' With errors skipped, a failing step leaves TestIndex at whatever it last held.
        If EXE_Mode Then On Error Resume Next
        Dim JctIndex As Integer, TestIndex As Integer
        Dim BuggerFlag As Boolean = False

        If BuggerFlag Then
            ' try the original approach
            JctIndex = 1
            If JctTag = 0 Then
                JctIndexFromTag = 0
                Exit Function
            End If
            Do While JctIndex <= MaxJctIndex
                If JctTag = JctObj(JctIndex).Number Then
                    JctIndexFromTag = JctIndex
                    Exit Function
                End If
                JctIndex = JctIndex + 1
            Loop
            If JctIndex > MaxJctIndex Then JctIndexFromTag = 0
        Else
            If JctTag = 0 Then
                TestIndex = 0
            Else
                ' The register's answer is kept only if it lies within 1..MaxJctIndex and that
                ' junction's Number really is JctTag. Otherwise it drops to 0, which sends control
                ' to the scan below.
                TestIndex = JctTagRegister.GetObjIndexFromTag(JctTag)
                If TestIndex > 0 Then
                    If TestIndex > MaxJctIndex Then
                        TestIndex = 0
                    Else
                        If JctObj(TestIndex).Number <> JctTag Then
                            TestIndex = 0
                        End If
                    End If
                End If
                ' back up plan in case legacy search functions has a bug
                If TestIndex = 0 And MaxJctIndex > 0 Then
                    ' The linear scan stops at the first match, so if two junctions had the same
                    ' Number, the lower index would win.
                    For JctIndex = 1 To MaxJctIndex
                        If JctTag = JctObj(JctIndex).Number Then
                            TestIndex = JctIndex
                            Exit For
                        End If
                    Next
                    If TestIndex > 0 Then
                        ' The scan found the tag but the register did not, so the map is rebuilt
                        ' and queried again. The scan's index is then replaced by the register's
                        ' new answer.
                        JctTagRegister.ResetTagIndexMap()
                        TestIndex = JctTagRegister.GetObjIndexFromTag(JctTag)
                        If TestIndex > 0 Then
                            ' If the rebuilt map still points at a junction with a different
                            ' Number, WriteLog is called and 0 is returned, even though the scan
                            ' found a match.
                            If JctObj(TestIndex).Number <> JctTag Then
                                Call WriteLog()
                                TestIndex = 0
                            End If
                        End If
                    End If
                End If
            End If
            ' Every path through the register branch ends here, so the function returns 0 or a
            ' checked index.
            JctIndexFromTag = TestIndex
        End If
    End Function
#End Region

#Region "Property Window Size Setting - Friend Routines"
    ''' <summary>
    ''' Sets the ByRef width and height from JctObj(JctIndex).JctType. Types not listed keep the
    ''' default of 9600 by 7200.
    ''' </summary>
    Private Sub JctWindowSize(ByVal JctIndex As Integer, ByRef JctWindowWidth As Single, ByRef JctWindowHeight As Single)
        If EXE_Mode Then On Error Resume Next
        JctWindowWidth = 32 * 300
        JctWindowHeight = 24 * 300
        ' Several types share a size. For example, types 5 and 18 both give 9900 by 7365, and type
        ' 1 is the only one whose height is a fixed literal rather than a multiple of 300.
        Select Case JctObj(JctIndex).JctType
            Case 5
                JctWindowWidth = 33 * 300
                JctWindowHeight = 24.55 * 300
            Case 1
                JctWindowWidth = 32.4 * 300
                JctWindowHeight = 8075
            Case 10
                JctWindowWidth = 40 * 300
                JctWindowHeight = 25.55 * 300
            Case 9
                JctWindowWidth = 36.85 * 300
                JctWindowHeight = 27.4 * 300
            Case 11
                JctWindowWidth = 31.9 * 300
                JctWindowHeight = 23.9 * 300
            Case 6
                JctWindowWidth = 36.7 * 300
                JctWindowHeight = 25.55 * 300
            Case 3
                JctWindowWidth = 32.5 * 300
                JctWindowHeight = 26.85 * 300
            Case 20
                JctWindowWidth = 40 * 300
                JctWindowHeight = 25.25 * 300
            Case 15
                JctWindowWidth = 40 * 300
                JctWindowHeight = 25.6 * 300
            Case 18
                JctWindowWidth = 33 * 300
                JctWindowHeight = 24.55 * 300
            Case 12
                JctWindowWidth = 40 * 300
                JctWindowHeight = 28.5 * 300
            Case 4
                JctWindowWidth = 32.5 * 300
                JctWindowHeight = 26.85 * 300
            Case 17
                JctWindowWidth = 40 * 300
                JctWindowHeight = 28.6 * 300
            Case 21
                JctWindowWidth = 40 * 300
                JctWindowHeight = 28.65 * 300
            Case 14
                JctWindowWidth = 40 * 300
                JctWindowHeight = 25.6 * 300
            Case 16
                JctWindowWidth = 40 * 300
                JctWindowHeight = 26.85 * 300
            Case 2
                JctWindowWidth = 35.6 * 300
                JctWindowHeight = 28.65 * 300
            Case 7
                JctWindowWidth = 31.9 * 300
                JctWindowHeight = 23.9 * 300
            Case 27
                JctWindowWidth = 40 * 300
                JctWindowHeight = 28.65 * 300
            Case 8
                JctWindowWidth = 40 * 300
                JctWindowHeight = 28.65 * 300
            Case 13
                JctWindowWidth = 40 * 300
                JctWindowHeight = 25.4 * 300
            Case 19
                JctWindowWidth = 31.9 * 300
                JctWindowHeight = 23.9 * 300
        End Select
    End Sub
#End Region


    ' routine to lock/unlock objects, also called from Undo manager
    Private Sub Lock_Object(ByRef LockFlag As Integer, Optional ByVal FromUndo As Boolean = False)
        ' Selected junctions and annotations always take LockFlag. A selected pipe takes it only
        ' when its Locked value is not above 0, so a pipe that is already locked stays locked even
        ' when LockFlag is 0.
        If EXE_Mode Then On Error Resume Next
        Dim NodeIndex As Integer
        Dim PipeIndex As Integer
        Dim AnnotationIndex As Integer
        Dim PipeTags As New List(Of Integer)
        Dim JctTags As New List(Of Integer)
        Dim AnnotationIndices As New List(Of Integer)
        Dim J As Integer
        For J = 1 To SelectedObjs.NumSelectedJcts
            NodeIndex = SelectedObjs.GetSelectedJct(J)
            JctObj(NodeIndex).Locked = LockFlag
            ' Junctions and pipes are recorded by Number and annotations by index. Every selected
            ' item is recorded, including pipes whose lock was left unchanged.
            JctTags.Add(JctObj(NodeIndex).Number)
        Next J
        For J = 1 To SelectedObjs.NumSelectedPipes
            PipeIndex = SelectedObjs.GetSelectedPipe(J)
            If PipeObj(PipeIndex).Locked > 0 Then
            Else
                PipeObj(PipeIndex).Locked = LockFlag
            End If
            PipeTags.Add(PipeObj(PipeIndex).Number)
        Next J
        For J = 1 To SelectedObjs.NumSelectedAnnotations
            AnnotationIndex = SelectedObjs.GetSelectedAnnotation(J)
            AnnotationMgr(AnnotationIndex).Locked = LockFlag
            AnnotationIndices.Add(AnnotationIndex)
        Next J
        ' A replay from the undo manager passes FromUndo True, so no new undo action is added for
        ' it.
        If FromUndo = False Then
            With UndoRedoManager
                .AddAction_LockObject(LockFlag, PipeTags, JctTags, AnnotationIndices, UndoRedoMgr.ActionSetTypeEnum.actionSetLockObject)
                .FinalizeUndoSet(False)
            End With
        End If
    End Sub
    ''' <summary>
    ''' Fills Combo between BindStart and BindEnd. Sources 1 and 4 add only a single fluid, and only
    ''' when exactly one fluid exists and its name is not empty; that item's data is -1. Sources 2
    ''' and 6 add every fluid with its 1-based index and append " (mixture)" when CPMixtureNumber is
    ''' nonzero. Any other source leaves the list empty.
    ''' </summary>
    Friend Sub Load_ProjectFluids(ByVal Combo As AFTComboBox)
        Dim I As Integer

        With Combo
            .BindStart()
            Select Case SystemData.DatabaseSource
                Case 1, 4
                    ' If DatabaseSource = Internal or Internet, can have only one fluid
                    If SystemData.NumberOfProjectFluids = 1 Then
                        If EmptyString(SystemData.ProjectFluid(1).FluidName) = False Then
                            .AFTListAdd((SystemData.ProjectFluid(1).FluidName), -1)
                        End If
                    End If
                Case 2, 6
                    ' if DatabaseSource = user, may have more than one fluid
                    For I = 1 To SystemData.NumberOfProjectFluids
                        If SystemData.ProjectFluid(I).CPMixtureNumber = 0 Then
                            .AFTListAdd((SystemData.ProjectFluid(I).FluidName), I)
                        Else
                            .AFTListAdd((SystemData.ProjectFluid(I).FluidName & " (mixture)"), I)
                        End If
                    Next I
            End Select
            .BindEnd()
        End With

        ' Selects the first item only when fluids exist and the list is not empty. For example,
        ' source 1 with two fluids adds nothing, so nothing is selected.
        If (SystemData.NumberOfProjectFluids > 0) And (Combo.AFTList.Count > 0) Then Combo.SelectedItem = 0
    End Sub

#Region "Find Item with Lowest Selected Vertex Number"
    ''' <summary>
    ''' Returns the index of the selected junction with the smallest Number, skipping index 0 and
    ''' junctions whose Selected flag is false; it returns 0 if none qualify. The comparison is
    ''' strict, so for Numbers 12, 5, 5 the first 5 wins. Numbers of 99999 or more never beat the
    ''' starting value.
    ''' </summary>
    Friend Function LowTagJctIndex()
        Dim J As Integer, NodeIndex As Integer, LowerTagJctIndex As Integer, LowTagInLists As Integer
        LowerTagJctIndex = 0
        LowTagInLists = 99999
        For J = 1 To SelectedObjs.NumSelectedJcts
            NodeIndex = SelectedObjs.GetSelectedJct(J)
            If (NodeIndex > 0) AndAlso (JctObj(NodeIndex).Selected = True) Then
                If JctObj(NodeIndex).Number < LowTagInLists Then
                    LowTagInLists = JctObj(NodeIndex).Number
                    LowerTagJctIndex = NodeIndex
                End If
            End If
        Next J
        Return LowerTagJctIndex
    End Function
    ''' <summary>
    ''' Works the same way for pipes: it skips index 0 and pipes that are not Selected, keeps the
    ''' earliest of equal Numbers, and returns 0 when nothing qualifies.
    ''' </summary>
    Friend Function LowTagPipeIndex() As Integer
        Dim J As Integer, PipeIndex As Integer, LowerTagPipeIndex As Integer, LowTagInLists As Integer
        LowerTagPipeIndex = 0
        LowTagInLists = 99999
        For J = 1 To SelectedObjs.NumSelectedPipes
            PipeIndex = SelectedObjs.GetSelectedPipe(J)
            If PipeIndex > 0 Then
                If PipeObj(PipeIndex).Selected Then
                    If PipeObj(PipeIndex).Number < LowTagInLists Then
                        LowTagInLists = PipeObj(PipeIndex).Number
                        LowerTagPipeIndex = PipeIndex
                    End If
                End If
            End If
        Next J
        Return LowerTagPipeIndex
    End Function
#End Region

End Module
