''' <summary>
''' The list-copy component OutputForm declares (AftListCopy1, RenveviaListCopy1). The form never
''' creates it and calls no member of it, so it holds nothing of its own.
''' </summary>
Public Class AFTListCopy
    Inherits System.ComponentModel.Component

End Class
