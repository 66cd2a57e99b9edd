' Holds one simple transient event's condition: a parameter, a comparison operator, a value with
' units, and up to two object/location pairs, where -1 marks an unused object or location. An
' instance can be built from explicit values, copied from another instance, or read from an
' Event_UC form. On the form, hidden controls fall back to the same defaults as the optional
' parameters.
Option Strict On
Option Explicit On
Imports GlobalMod
Imports DevExpress.XtraEditors
Class TransientEventData
	Friend Property EventParameter As eventEnum
	Friend Property EventOperator As operatorEnum
	Friend Property EventValue As Single?
	Friend Property EventValueUnits As String
	Friend Property EventFirstObject As Integer?
	Friend Property EventFirstLocation As Integer?
	Friend Property EventSecondObject As Integer?
	Friend Property EventSecondLocation As Integer?
	''' <summary>
	''' No constructor here sets these, so copies and parsed events keep 0.
	''' </summary>
	Friend Property EventFirstObjectIndex As Integer = 0
	Friend Property EventSecondObjectIndex As Integer = 0

	''' <summary>
	''' No constructor here sets these, so a new instance leaves both at Nothing.
	''' </summary>
	Friend Property EventValueSolver As Single?
	Friend Property EventValueUnitsSolver As String

	Friend Sub New(ByVal EventParameter As eventEnum,
				   ByVal EventOperator As operatorEnum,
				   Optional ByVal EventValue As Single = 0.0!,
				   Optional ByVal EventValueUnits As String = "",
				   Optional ByVal EventFirstObject As Integer = -1,
				   Optional ByVal EventFirstLocation As Integer = -1,
				   Optional ByVal EventSecondObject As Integer = -1,
				   Optional ByVal EventSecondLocation As Integer = -1)
		Me.EventParameter = EventParameter
		Me.EventOperator = EventOperator
		Me.EventValue = EventValue
		Me.EventValueUnits = EventValueUnits
		Me.EventFirstObject = EventFirstObject
		Me.EventFirstLocation = EventFirstLocation
		Me.EventSecondObject = EventSecondObject
		Me.EventSecondLocation = EventSecondLocation
	End Sub

	''' <summary>
	''' Copies the eight condition fields only; the index and solver properties keep their defaults
	''' rather than the source's values.
	''' </summary>
	Friend Sub New(ByVal Data As TransientEventData)
		Me.EventParameter = Data.EventParameter
		Me.EventOperator = Data.EventOperator
		Me.EventValue = Data.EventValue
		Me.EventValueUnits = Data.EventValueUnits
		Me.EventFirstObject = Data.EventFirstObject
		Me.EventFirstLocation = Data.EventFirstLocation
		Me.EventSecondObject = Data.EventSecondObject
		Me.EventSecondLocation = Data.EventSecondLocation
	End Sub

	Friend Sub New(ByVal UC As Event_UC)
		Dim TestDouble As Single

		Me.EventParameter = CType(UC.CMB_EventParameter.AFTListSelectedValue(), eventEnum)
		Me.EventOperator = CType(UC.CMB_EventOperator.AFTListSelectedValue(), operatorEnum)

		' A hidden or unparsable value box yields 0, so EventValue always has a value after this
		' constructor; for example, the text "abc" gives 0.
		If UC.TXT_EventValue.Visible Then
			If Single.TryParse(UC.TXT_EventValue.Text, TestDouble) Then
				Me.EventValue = TestDouble
			Else
				Me.EventValue = 0
			End If
		Else
			Me.EventValue = 0
		End If

		If UC.CMB_EventValueUnits.Visible Then
			Me.EventValueUnits = UC.CMB_EventValueUnits.AFTListSelectedNameText()
		Else
			Me.EventValueUnits = ""
		End If

		' The location is read only when the object combo is visible, so a hidden object also
		' discards any location selection and both become -1.
		If UC.CMB_EventFirstObject.Visible Then
			Me.EventFirstObject = CType(UC.CMB_EventFirstObject.AFTListSelectedValue(), Integer?)
			Me.EventFirstLocation = CType(UC.CMB_EventFirstLocation.AFTListSelectedValue(), Integer?)
		Else
			Me.EventFirstObject = -1
			Me.EventFirstLocation = -1
		End If

		If UC.CMB_EventSecondObject.Visible Then
			Me.EventSecondObject = CType(UC.CMB_EventSecondObject.AFTListSelectedValue(), Integer?)
			Me.EventSecondLocation = CType(UC.CMB_EventSecondLocation.AFTListSelectedValue(), Integer?)
		Else
			Me.EventSecondObject = -1
			Me.EventSecondLocation = -1
		End If
	End Sub

End Class
