''' <summary>
''' The program's settings. MainForm reads the controls' values directly, so they take effect
''' when InitializeProg runs after Save.
''' </summary>
Public Class SetupForm

    Private valuesWhenOpened As New Hashtable

    Private Sub SetupForm_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Me.Visible Then PopulateHashFromControlValues(Me, valuesWhenOpened)
    End Sub

    Private Sub SaveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        PopulateHashFromControlValues(Me, MainForm.preferences)
        Try
            SerializeHashTable(appDataPath & "Preferences.dat", MainForm.preferences)
        Catch ex As Exception
            Dbg("Failed to save preferences: " & ex.Message)
        End Try
        Me.Close()
        MainForm.InitializeProg()
    End Sub

    Private Sub CancelSetupButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelSetupButton.Click
        ' the controls go back to the values they had, since MainForm reads them
        PopulateControlValuesFromHash(Me, valuesWhenOpened)
        Me.Close()
    End Sub

    Private Sub PurgeButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PurgeButton.Click
        PurgeForm.ShowDialog()
        ' for Mono, which enables the forms behind a dialog again only when it closes, not when Purge's Yes hides it
        Me.Enabled = True
    End Sub
End Class
