Imports GeneralLibV8
''' <summary>
''' Hosts the shapefile import and scaling control as a fixed dialog.
''' </summary>
Partial Friend Class GISScalingForm


    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Call CommonControls.InitListControls(Me)
    End Sub

    Private Sub GISForm_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Call CommonControls.SetFonts(Me) 'Updating dialog fonts
        Call CommonControls.SetFormStyles(Me, 0)
    End Sub

    ''' <summary>
    ''' Friend so other code in this assembly can close the dialog.
    ''' </summary>
    Friend Sub GISScalingFormClose()
        Me.Close()
    End Sub


End Class
