' Reads the field names of the wrapper's first shape into the name and label combo boxes, then
' sets the prompts, count text and submit button according to how many names were found.
' PrepareDisplayData must run before Load, because Load calls LoadGUIObjects, which uses the
' stored wrapper and object type. Submit starts disabled and is enabled once the boxes are filled,
' or on a read error.
Partial Friend Class GISLabelsUserControl
    Dim _SenderString           As String = Nothing
    Dim _EGISWrapper            As EGISWrapper = Nothing

    ''' <summary>
    ''' Clears both boxes so a reused control drops earlier names; the object type is later spliced
    ''' into the label prompts.
    ''' </summary>
    Friend Sub PrepareDisplayData(ObjectType As String, EGISWrapper As EGISWrapper)
        NameComboBox.Items.Clear()
        LabelComboBox.Items.Clear()
        _EGISWrapper = EGISWrapper
        _SenderString = ObjectType
    End Sub

    Friend Sub LoadGUIObjects()
        Try
            Dim CountOfNameFields As Integer = 0
            ' Names come only from the first shape, so an empty shape list or missing wrapper
            ' throws and lands in the Catch.
            Dim NameList As List(Of String) = _EGISWrapper.GetShapes.Item(0).GetFieldNames
            CountOfNameFields = NameList.Count
            For Each value As String In NameList
                NameComboBox.Items.Add(value)
                LabelComboBox.Items.Add(value)
            Next
            ' Enables submit only if both boxes received every name; with 0 names, 0 items equal
            ' 0, so it is enabled too.
            EnableSubmitButton(CountOfNameFields)
            If CountOfNameFields > 0 Then
                NameComboBox.SelectedIndex = 0
                LabelComboBox.SelectedIndex = 0
            End If
            Select Case CountOfNameFields
                Case 0
                    CountLabel.Text = "There were no data name fields found."
                    NameComboBox.Visible = False
                    LabelComboBox.Visible = False
                    NameLabel.Visible = False
                    LabelLabel.Visible = False
                    SubmitButton.Enabled = True
                Case 1
                    CountLabel.Text = "There was only 1 data name field found."
                    NameLabel.Text = "Selected " + _SenderString + " name field:"
                    LabelLabel.Text = "Selected " + _SenderString + " label field:"
                    ' With one field there is nothing to choose, so both boxes stay locked on it.
                    NameComboBox.Enabled = False
                    LabelComboBox.Enabled = False
                Case Else
                    CountLabel.Text = "There were " + CStr(CountOfNameFields) + " possible data name fields found."
                    NameLabel.Text = "Please select the " + _SenderString + " name field:"
                    LabelLabel.Text = "Please select the " + _SenderString + " label field:"
            End Select
        Catch ex As Exception
            CountLabel.Text = "The data name fields could not be read: " + ex.Message
            ' Keeps submit usable after a failure so the form can still be closed.
            SubmitButton.Enabled = True
        End Try
    End Sub

    Private Sub EnableSubmitButton(CountofNames As Integer)
        If (NameComboBox.Items.Count = CountofNames And LabelComboBox.Items.Count = CountofNames) Then
            SubmitButton.Enabled = True
        End If
    End Sub

    Private Sub GISLabelsUserControl_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CountLabel.Text = ""
        SubmitButton.Enabled = False
        LoadGUIObjects()
    End Sub

    Private Sub SubmitButton_Click(sender As Object, e As EventArgs) Handles SubmitButton.Click
        GISSelectLabelsForm.Close()
    End Sub

End Class
