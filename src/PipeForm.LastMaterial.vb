Option Strict Off
Option Explicit On

' Members of PipeForm that its pieces use.
Partial Friend Class PipeForm

    ''' <summary>
    ''' The names of the custom insulations (COMPDATA.CustomInsulationObj), "|" separated, as a
    ''' grid combo list in the manner of CPipeType.InsulationComboString.
    ''' </summary>
    Private Function GetInsulationComboString() As String
        Dim Names As New System.Text.StringBuilder
        Dim i As Integer
        For i = 1 To NumCustomInsulations
            If Names.Length > 0 Then Names.Append("|")
            Names.Append(CustomInsulationObj(i).Name)
        Next i
        GetInsulationComboString = Names.ToString
    End Function

    ''' <summary>
    ''' Picks the material, size and type of the last pipe entered (ParameterData.LastMaterial,
    ''' LastSize, LastType, kept when UseLastPipeAsDefault is set), as the junction forms do. A
    ''' material or size no longer in the lists stops the selection there.
    ''' </summary>
    Private Sub SetLastMaterialData()
        Dim ReturnBoolean As Boolean
        If ParameterData.UseLastPipeAsDefault AndAlso Not EmptyString(ParameterData.LastMaterial) Then
            ReturnBoolean = Change_ComboBox_ListIndex(CMB_Material, ParameterData.LastMaterial, False, False, False)
            If ReturnBoolean Then
                ReturnBoolean = Change_ComboBox_ListIndex(CMB_Size, ParameterData.LastSize, False, False, False)
                If ReturnBoolean Then
                    CMB_Type.SelectedIndex = -1
                    ReturnBoolean = Change_ComboBox_ListIndex(CMB_Type, ParameterData.LastType, False, False, False)
                End If
            End If
        End If
    End Sub

End Class
