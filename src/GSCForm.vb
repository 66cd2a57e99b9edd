' Declares the form's working state and its constructor. The constructor builds the
' designer-generated controls and then hands the form to CommonControls.InitListControls. The
' fields are Boolean, Integer and String values and arrays, an Optimization.OptimizationInfo
' value, and two Boolean arrays. None of them is set here: strings and objects start as Nothing,
' integers as zero, and flags as False until other members of the partial class assign them.
Partial Class GSCForm

#Region "Form Variables and Constants"
    Private LoadFlag As Boolean
    Private FilledRow As Integer
    Private FilledCol As Integer
    Private FilledGoalRow As Integer
    Private FilledGoalCol As Integer

    Private NumJctIndices As Integer
    Private NumPipeIndices As Integer
    Private NumValidGroupMaxMinGoals As Integer
    Private NumValidGroupSumGoals As Integer
    Private JctIndicesSorted() As Integer
    Private PipeIndicesSorted() As Integer
    Private GroupsSortedValidMaxMinGoals() As String
    Private GroupSortedMaxMinGoalTypes() As Integer
    Private GroupsSortedValidSumGoals() As String
    Private NumJctTypesSortedValidVariables As Integer
    Private JctTypesSortedValidVariables() As String
    Private NumJctTypesSortedValidGoals As Integer
    Private JctTypesSortedValidGoals() As String
    Private JunctionConstant As String
    Private PipeConstant As String
    Private GroupConstant As String
    Private GroupMaxMinConstant As String
    Private GroupSumConstant As String
    Private NullConstant As String
    Private PointConstant As String
    Private DifferentialConstant As String
    Private InletConstant As String
    Private OutletConstant As String
    Private EqualConstant As String
    Private GreaterConstant As String
    Private LesserConstant As String
    Private NAConstant As String
    Private GSCOptimizationBack As Optimization.OptimizationInfo
    Private VarBack() As Boolean
    Private GoalBack() As Boolean
#End Region

    ''' <summary>
    ''' DebuggerNonUserCode marks the constructor as not user code, so a debugger with Just My Code
    ''' enabled steps over it by default.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
        ' This call runs after InitializeComponent, so any control it reaches through Me already
        ' exists.
        CommonControls.InitListControls(Me)
    End Sub

End Class
