''' <summary>
''' Declares a pair of hooks, BindStart and BindEnd, that list controls expose for data binding.
''' </summary>
Public Interface AFTListControl
    Sub BindStart()
    Sub BindEnd()
End Interface
