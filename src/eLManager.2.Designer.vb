Partial Class eLManager
    Inherits System.Windows.Forms.Form

    Private WithEvents btnReturnLicense As System.Windows.Forms.Button

    Friend WithEvents tabRemote As System.Windows.Forms.TabControl
    Friend WithEvents TabRemoteAct As System.Windows.Forms.TabPage
    Private WithEvents txtLicenseCode As System.Windows.Forms.TextBox
    Private WithEvents lblActivation As System.Windows.Forms.Label
    Private WithEvents btnActivate As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnGenerateActivation As System.Windows.Forms.Button
    Friend WithEvents btnImportCert As System.Windows.Forms.Button
    Friend WithEvents tabRemoteDeAct As System.Windows.Forms.TabPage
    Friend WithEvents txtRemoteActivationCertificate As System.Windows.Forms.TextBox
    Friend WithEvents txtRemoteDeActivationCertificate As System.Windows.Forms.TextBox
    Friend WithEvents btnDeactivateCert As System.Windows.Forms.Button
    Friend WithEvents txtLog As System.Windows.Forms.TextBox
    Friend WithEvents lnkActivate As System.Windows.Forms.LinkLabel
    Friend WithEvents btnCopyActCert As System.Windows.Forms.Button
    Friend WithEvents btnLog As System.Windows.Forms.Button
    Friend WithEvents txtExpiry As System.Windows.Forms.TextBox
    Private WithEvents lblExpires As System.Windows.Forms.Label
    Private WithEvents lblLicenseStatus As System.Windows.Forms.Label
    Private WithEvents lblComputerID As System.Windows.Forms.Label
    Friend WithEvents txtStatus As System.Windows.Forms.TextBox
    Friend WithEvents txtComputerID As System.Windows.Forms.TextBox
    Friend WithEvents pnl3 As System.Windows.Forms.Panel
    Friend WithEvents pnlRemoteAct As System.Windows.Forms.Panel
    Friend WithEvents btnInfoGet As System.Windows.Forms.Button
    Friend WithEvents txtInfoClientsAllowed As System.Windows.Forms.TextBox
    Private WithEvents lblInfoInUse As System.Windows.Forms.Label
    Friend WithEvents txtInfoType As System.Windows.Forms.TextBox
    Private WithEvents lblInfoType As System.Windows.Forms.Label
    Friend WithEvents grdInfo As System.Windows.Forms.DataGridView
    Friend WithEvents grdFeatures As System.Windows.Forms.DataGridView

    Friend WithEvents lnkUser As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkComputer As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkLicense As System.Windows.Forms.LinkLabel
    Friend WithEvents txtInfolEnabled As System.Windows.Forms.TextBox
    Private WithEvents lblInfoEnabled As System.Windows.Forms.Label
    Friend WithEvents txtInfoExpires As System.Windows.Forms.TextBox
    Private WithEvents lblInfoExpires As System.Windows.Forms.Label
    Friend WithEvents lnkWebAPI As System.Windows.Forms.LinkLabel
    Friend WithEvents chkCheckAll As System.Windows.Forms.CheckBox
    Friend WithEvents pnl1 As System.Windows.Forms.Panel
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents pnl2 As System.Windows.Forms.Panel
    Friend WithEvents btnUsage As System.Windows.Forms.Button

    Private WithEvents btnRemote As System.Windows.Forms.Button
    Friend WithEvents Pnl4 As System.Windows.Forms.Panel
    Friend WithEvents pnlInfo As System.Windows.Forms.Panel
    Friend WithEvents pnlInfoMid As System.Windows.Forms.Panel
    Friend WithEvents pnlInfoBottom As System.Windows.Forms.Panel
    Friend WithEvents pnlInfoTop As System.Windows.Forms.Panel
    Private WithEvents txtInfoActivation As System.Windows.Forms.TextBox
    Private WithEvents lblInfoLicenseCode As System.Windows.Forms.Label
    Friend WithEvents grpRemoteA4 As System.Windows.Forms.GroupBox
    Private WithEvents lblPasteCert As System.Windows.Forms.Label
    Friend WithEvents txtCert As System.Windows.Forms.TextBox
    Friend WithEvents grpRemoteA3 As System.Windows.Forms.GroupBox
    Private WithEvents lblPasteActivation As System.Windows.Forms.Label
    Friend WithEvents btnCopyLink As System.Windows.Forms.Button
    Friend WithEvents grpRemoteA2 As System.Windows.Forms.GroupBox
    Friend WithEvents grpRemoteA1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnCloseRemote As System.Windows.Forms.Button
    Friend WithEvents btnCloseInfo As System.Windows.Forms.Button
    Friend WithEvents pnl5 As System.Windows.Forms.Panel
    Friend WithEvents grpRemoteD3 As System.Windows.Forms.GroupBox
    Private WithEvents lblPasteRemote As System.Windows.Forms.Label
    Friend WithEvents lnkDeactivate As System.Windows.Forms.LinkLabel
    Friend WithEvents btnCopyDeactivationLink As System.Windows.Forms.Button
    Friend WithEvents grpRemoteD2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnCopyDeActivationCert As System.Windows.Forms.Button
    Friend WithEvents grpRemoteD1 As System.Windows.Forms.GroupBox

End Class
