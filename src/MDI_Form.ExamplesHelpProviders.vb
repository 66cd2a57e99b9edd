' Adds two public HelpProvider fields to the MDI form, declared WithEvents so Handles clauses in
' the class can bind to their events.
Imports System.Security.AccessControl
Imports System.Security.Principal
Imports System.Threading
Imports DevExpress.Utils.Gesture
Imports DevExpress.XtraBars.Docking
Imports C1.Win.C1FlexGrid.Classic
Imports DevExpress.Utils.Svg
Imports DevExpress.LookAndFeel
Imports DevExpress.XtraPrinting

Partial Class MDI_Form
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Both fields stay Nothing until a HelpProvider is assigned.
    ''' </summary>
    Public WithEvents Examples_Help_US As System.Windows.Forms.HelpProvider
    Public WithEvents Examples_Help_SI As System.Windows.Forms.HelpProvider
End Class
