Partial Class SprayForm
    Inherits System.Windows.Forms.Form

End Class
