' Declares the shape shared by toolbar items: caption, enabled, visible and delimiter flags, and
' attached user data.
Imports DevExpress.XtraBars

Public Interface AFTBarItem
    Property UserData() As Object
    Property Text() As String
    Property Enabled() As Boolean
    Property Visible() As Boolean
    Property Delimiter() As Boolean
End Interface
