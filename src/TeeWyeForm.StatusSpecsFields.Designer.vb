Imports System.Windows.Forms
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTab

Partial Class TeeWyeForm
    Inherits System.Windows.Forms.Form

    Public WithEvents _FRM_TabFolder_4 As System.Windows.Forms.Panel
    Public WithEvents TAB_Status As RENVEVIATabPage
    Public WithEvents TAB_Specs As RENVEVIATabControl
    Public WithEvents LBL_CustomList As Label
    Public WithEvents LBL_SameAs As Label
    Public WithEvents LBL_ReadOnly As Label
    Public WithEvents LBL_Name As Label
    Public WithEvents LBL_JctNumber As Label

End Class
