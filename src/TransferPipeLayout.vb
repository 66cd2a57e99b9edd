Imports Northwoods
Imports System.Math
Imports C1.Win.C1FlexGrid


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class TransferPipeLayout
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The container is released only on an explicit Dispose call. When called from the
            ' finalizer, disposing is False, and other managed objects must not be touched then.
            ' The field stays Nothing when the designer added no components, so the check avoids a
            ' null call.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' This runs in Finally so the base form still releases its handle and child controls
            ' even if disposing the component container throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ToolStripMenuItem1 As ToolStripSeparator
    Friend WithEvents chkAdvanced As CheckBox
    Friend WithEvents lblSmallestPipeLengthUnits As Label
    Friend WithEvents lblMinMaxPipeUnits As Label
    Friend WithEvents chkShowText As CheckBox
    Friend WithEvents lblSmallestPipeDiameterUnits As Label
    Friend WithEvents txtSmallestPipeDiameter As TextBox
    Friend WithEvents lblSmallestPipeDiameter As Label
    Friend WithEvents Panel4 As Panel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents chkIgnoreFittingLengths As CheckBox


#Region "Private Members"

    Private PCFObjs As PCFObjects

    Private SimpleSize As Size

    '===============================================================================
    'Variables used to hold temporary data, which is needed during the creation of
    'the go objects. The TempObjects variable holds the new go objects. The TempGrp
    'holds the go objects from the same imported file. SavedChanges holds the
    'user's junction type choices by object number.
    Private TempObjects As New SortedDictionary(Of Integer, Northwoods.Go.GoObject)
    Private TempGrp As TempGroup
    Private SavedChanges As New SortedDictionary(Of Integer, JunctionTypeEnum)
    '===============================================================================
    Private SavedSelected As New List(Of Integer)

    Private lastloc As PointF
    Private lastzoom As Single

    Private ObjectsExist As Boolean

    Private CurrentAppNumber As Integer
    Private TempSelectedJunctions As New List(Of CJctCommon)
    Private TempSelectedPipes As New List(Of CPipe)
    Private LastFile As String
    Private frmProps As System.Windows.Forms.Form

    ''' <summary>
    ''' This dictionary is keyed by String while NodePoints is keyed by Integer, so lookups into
    ''' each must use that map's own key type.
    ''' </summary>
    Private nodes As Dictionary(Of String, Cnode)
    Private NodePoints As New Dictionary(Of Integer, PCFPoint)
    Private pipemod As Integer
    Private pipeindex As Integer
    Private Origin As PointF
    Private FlowOrientation As JunctionOrientationTypeEnum

    Private brName As SolidBrush
    Private brData As SolidBrush
    Private brIcon As SolidBrush
    Private brNum As SolidBrush
    Private brSelect As SolidBrush
    Private brHiLite As SolidBrush
    Private brHiLiteText As SolidBrush

#End Region


End Class
