Imports GeneralLibV8
Partial Friend Class GISSelectLabelsForm
 

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
    End Sub
   
    ''' <summary>
    ''' Fonts and styles are applied on Load, after the designer has built the labels control.
    ''' </summary>
    Private Sub GISSelectLabelsForm_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Call CommonControls.SetFonts(Me) 'Updating dialog fonts
        Call CommonControls.SetFormStyles(Me, 0)
    End Sub

End Class
