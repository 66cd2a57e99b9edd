''' <summary>
''' Holds the data for a spreadsheet export: optional header rows, one category name per column, and
''' item rows whose values are indexed by category position. Nothing headers become an empty array.
''' </summary>
Friend Class ExcelExportData
    Friend ReadOnly Headers As String()()
    Friend ReadOnly Categories As String()
    Friend ReadOnly Items As List(Of Object())

    Friend Sub New(ByVal headers As String()(), ByVal categories As String())
        If headers IsNot Nothing Then
            Me.Headers = headers
        Else
            ReDim Me.Headers(-1)
        End If

        Me.Categories = categories

        Me.Items = New List(Of Object())
    End Sub

    Friend Sub AddItem(ByVal ParamArray itemData As Object())
        Me.Items.Add(itemData)
    End Sub
End Class
