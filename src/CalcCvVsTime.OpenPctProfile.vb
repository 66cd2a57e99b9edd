' Declares the controls of a Windows Forms window that shows Cv against open percent and against
' time in two grids, with buttons to create, edit and graph them, plus the chosen open-percent
' profile.
Imports System
Imports DevExpress
Imports DevExpress.XtraEditors
Imports System.Math

Partial Class CalcCvVsTime
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents lets methods in other parts of this partial class handle these controls' events
    ''' through Handles clauses.
    ''' </summary>
    Public WithEvents BTN_CreateCvVsTime As System.Windows.Forms.Button
    Public WithEvents GRD_CvVsOpenPercent As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
    Public WithEvents BTN_ShowGraph_CvVsOpenPercent As System.Windows.Forms.Button
    Public WithEvents BTN_ShowGraph_CvVsTime As System.Windows.Forms.Button
    Public WithEvents GRD_CvVsTime As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
    Public WithEvents BTN_EqualPercentageInfo As System.Windows.Forms.Button
    Public WithEvents BTN_RangeabilityInfo As System.Windows.Forms.Button
    Public WithEvents BTN_EditCVTimeGrid As AFTButtonSplit
    Public WithEvents BTN_EditPctOpenGrid As AFTButtonSplit

	'Percent_Open profile options
	
	Friend Property OpenPctProfile() As GlobalMod.OpenPctProfileEnum
End Class
