' ParForm.PARPref.UsePorHs, read once by InputPreferenceForm to show its all-ancestors option. No file
' of the program sets it or says what it holds beyond its name (use pressures or heads), so it keeps
' its default, False, and the option stays hidden as its BasicMode test hides it.
Friend Module ParForm
    Friend Structure PARPrefType
        Friend UsePorHs As Boolean
    End Structure
    Friend PARPref As PARPrefType
End Module
