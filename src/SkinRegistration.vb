''' <summary>
''' Constructing an instance registers the assembly containing AFT with DevExpress's default skin
''' manager, so that assembly's skins become available.
''' </summary>
Friend Class SkinRegistration
    Inherits System.ComponentModel.Component

    Friend Sub New()
        DevExpress.Skins.SkinManager.Default.RegisterAssembly(GetType(DevExpress.UserSkins.AFT).Assembly)
    End Sub
End Class
