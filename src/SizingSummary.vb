' Declares a Windows Forms dialog with a tab control of four panels, each holding a tree view and
' a heading label, along with expand, collapse, file, copy, close and help buttons and several
' count labels. Besides the designer controls, it keeps paired integer arrays for pipe and
' junction lookups, four image lists, a list of tree nodes and a loaded flag as state for the
' form's lifetime.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class SizingSummary
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    ''' <summary>
    ''' InitializeComponent must run after the base constructor. Until it runs, every control field
    ''' below is Nothing, though the image list and node list initializers have already run by then.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Components are released only on an explicit Dispose, not from the finalizer, where other
        ' managed objects may already be gone.
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        ' The base call runs on both paths so the form's own window handle and child controls are
        ' released.
        MyBase.Dispose(Disposing)
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' WithEvents lets handlers attach through Handles clauses. The fields are Public, so other
    ''' code can read and change these controls directly.
    ''' </summary>
    Public WithEvents BTN_ExpandNode As System.Windows.Forms.Button
    Public WithEvents BTN_CollapseTree As System.Windows.Forms.Button
    Public WithEvents BTN_ExpandTree As System.Windows.Forms.Button
    Public WithEvents BTN_File As System.Windows.Forms.Button
    Public WithEvents BTN_Copy As System.Windows.Forms.Button
    Public WithEvents BTN_Close As System.Windows.Forms.Button
    Public WithEvents BTN_Help As System.Windows.Forms.Button
    Public WithEvents TVW_Constraints As System.Windows.Forms.TreeView
    Public WithEvents LBL_Constraints As System.Windows.Forms.Label
    Public WithEvents _FRM_TabFolder_0 As System.Windows.Forms.Panel
    Public WithEvents SSTab_ConstraintSets As CodeBase.RENVEVIATabPage
    Public WithEvents TVW_RangeSets As System.Windows.Forms.TreeView
    Public WithEvents LBL_RangeSets As System.Windows.Forms.Label
    Public WithEvents _FRM_TabFolder_1 As System.Windows.Forms.Panel
    Public WithEvents SSTab_RangeSets As CodeBase.RENVEVIATabPage
    Public WithEvents TVW_Links As System.Windows.Forms.TreeView
    Public WithEvents LBL_LinkHeader As System.Windows.Forms.Label
    Public WithEvents LBL_NumberOfDesignVariables As System.Windows.Forms.Label
    Public WithEvents LBL_NumberOfLinkedPipesHdr As System.Windows.Forms.Label
    Public WithEvents LBL_NumberOfLinkedPipes As System.Windows.Forms.Label
    Public WithEvents LBL_NumberUnoptimizedPipesHdr As System.Windows.Forms.Label
    Public WithEvents LBL_NumberUnoptimizedPipes As System.Windows.Forms.Label
    Public WithEvents LBL_DVHeader As System.Windows.Forms.Label
    Public WithEvents _FRM_TabFolder_2 As System.Windows.Forms.Panel
    Public WithEvents SSTab_Linking As CodeBase.RENVEVIATabPage
    Public WithEvents TVW_CostDBs As System.Windows.Forms.TreeView
    Public WithEvents LBL_CostDB As System.Windows.Forms.Label
    Public WithEvents _FRM_TabFolder_3 As System.Windows.Forms.Panel
    Public WithEvents SSTab_CostDatabases As CodeBase.RENVEVIATabPage
    Public WithEvents SSTab As CodeBase.RENVEVIATabControl
#End Region

    '**************************************
    'Pipe variables for pipe caching
    Private PipeTags() As Integer
    ''' <summary>
    ''' Both arrays are declared without a size, so they stay Nothing until they are given one and
    ''' must be sized before use.
    ''' </summary>
    Private PipeIndexes() As Integer

    'Joint variables for joint caching - will be same length as PipeTags and PipeIndeces
    Private JctTags() As Integer
    Private JctIndexes() As Integer

    Private CostDBIcons As New System.Windows.Forms.ImageList
    Private RangeSetIcons As New System.Windows.Forms.ImageList
    Private LinkingIcons As New System.Windows.Forms.ImageList
    Private ConstraintSetIcons As New System.Windows.Forms.ImageList

    Private LstCommonSizeGroupNodes As New List(Of TreeNode)

    ''' <summary>
    ''' Defaults to False when the form is created.
    ''' </summary>
    Private pipesLoaded As Boolean

End Class
