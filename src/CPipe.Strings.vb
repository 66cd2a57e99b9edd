' Maps a pipe's numeric string IDs to fixed English display texts, returning an empty string for
' any ID it has no text for.
Option Strict Off
Option Explicit On

'The display texts that GetMDParameterValue shows for a pipe, by the string IDs of CPipe.Constants.vb
'and the ones below (the same texts the junction classes show in their own GetMDParameterValue).
Partial Friend Class CPipe
    ''' <summary>
    ''' IDs 10 through 20 are consecutive; a new text needs an unused ID here plus a matching Case
    ''' in GetString.
    ''' </summary>
    Private Const Unspecified As Integer = 10
    Private Const UserSpecified As Integer = 11
    Private Const Calculated As Integer = 12
    Private Const Adiabatic As Integer = 13
    Private Const Isothermal As Integer = 14
    Private Const HeatFlux As Integer = 15
    Private Const HeatRate As Integer = 16
    Private Const BuriedPipe As Integer = 17
    Private Const Closed As Integer = 18
    Private Const All As Integer = 19
    Private Const Selected_Renamed As Integer = 20

    ''' <summary>
    ''' Select Case tests its arms top to bottom and takes the first match, so if two IDs shared a
    ''' value the earlier text would be returned.
    ''' </summary>
    Private Function GetString(ByVal StringID As Integer) As String
        Select Case StringID
            Case Undefined : Return "Undefined"
            Case NotApplicable : Return "N/A"
            Case Variable_Renamed : Return "Variable"
            Case ConvectiveHeatTransfer : Return "Convective Heat Transfer"
            Case ConvectiveHTWithKnownHF : Return "Convective Heat Transfer and Heat Flux"
            Case ConvectiveHTandTracing : Return "Convective Heat Transfer and Heat Trace"
            Case AliasWithColon : Return "Alias: "
            Case None_Renamed : Return "None"
            Case Pipe_Open_End : Return "Pipe Open End"
            Case PipeComma : Return "Pipe,"
            Case Unspecified : Return "Unspecified"
            Case UserSpecified : Return "User Specified"
            Case Calculated : Return "Calculated"
            Case Adiabatic : Return "Adiabatic"
            Case Isothermal : Return "Isothermal"
            Case HeatFlux : Return "Heat Flux"
            Case HeatRate : Return "Heat Rate"
            Case BuriedPipe : Return "Buried Pipe"
            Case Closed : Return "Closed"
            Case All : Return "All"
            Case Selected_Renamed : Return "Selected"
        End Select
        ' Reached for any ID without a Case, such as 21, so callers get an empty string instead of
        ' an error.
        Return ""
    End Function
End Class
