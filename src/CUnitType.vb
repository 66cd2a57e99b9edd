''' <summary>
''' One unit within a family, with its conversion to SI.
''' </summary>
Friend Class CUnitType
	
	' NAME:
	Friend Name As String
	' Common english abbreviation for this unit - for example: ft, MG/D or deg F
	
	' DESCRIPTION:
	Friend Description As String ' Description
	' m/sec, (ft/sec), ft-lb
	
	' UNIT SYSTEM:
	Friend UnitSystem As Integer ' (0-english, 1-SI, 2-Standard like dia, press, ...)
	
	' STATUS:
	Friend Status As Integer ' Unit Does not exist(0)
	' Unit Exists (1)
	
	' SOURCE:
	Friend Source As Integer ' Original Unit Type (0) or Derived Unit (1)
	
	' COMMON LEVEL:
	Friend CommonLevel As UNITS.unitcommonlevelEnum ' common (display in normal iteration) or extended
	'(display in full list of press to unit)
	
	' CONVERTION DATA
	' English / SI Conversion Data
	' to go from English to SI  SI = ConvertMultiply * English + ConvertAdd
	' or to go from SI to English  English = (SI - ConvertAdd) / ConvertMultiply
	Friend ConvertMultiply As Single
	''' <summary>
	''' For example, a multiply of 0.3048 with an add of 0 turns 10 ft into 3.048 m. Going back,
	''' 3.048 / 0.3048 gives 10.
	''' </summary>
	Friend ConvertAdd As Single
	
	' COMMENT ABOUT ABSOLUTE NATURE OF UNIT TYPE - GENERALLY USED FOR TEMPS
	Friend UsesOffset As Boolean 'If units like deg C or deg F (description for deg F - (x+459.67) or deg C (x+273.13))
	' this boolean is true
	Friend IsAbsloute As Boolean ' In these cases if the isAbsolute property is true then
	
	Friend AlternateUnit As String 'INFO! - The name of the base unit if the Abs unit does not apply
	
	' a nonabsolute unit can be used.
	
	' Status before removing custom units - only custom units can be saved
	Private mvarSavedStatus As Integer

    ''' <summary>
    ''' A new unit exists (Status 1) and is an original unit (Source 0). Its conversion is identity
    ''' (multiply 1, add 0), so values pass through unchanged until it is set.
    ''' </summary>
    Private Sub Class_Initialize_Renamed()

		Description = ""
		Status = 1
		Source = 0
		ConvertMultiply = 1
        ConvertAdd = 0
		UsesOffset = False
		IsAbsloute = False
		AlternateUnit = "None"
	End Sub
	Friend Sub New()
		MyBase.New()
		Class_Initialize_Renamed()
	End Sub


End Class
