''' <summary>
''' Lets the user permanently delete call records dated before a chosen day. On load the picker
''' defaults to six months ago; the purge button asks for confirmation, hides the form, deletes
''' matching records through the Calls data context and reports how many went, while cancel just
''' hides the form.
''' </summary>
Public Class PurgeForm

    Private Sub PurgeButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PurgeButton.Click
        If MessageBox.Show("Are you sure you want to purge all data before " & Me.PurgeDateTimePicker.Value.ToShortDateString & "?" & vbCrLf & "This process is irreversible.", "Confirm Data Purge", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
            Dbg("User has confirmed desire to purge all records before " & Me.PurgeDateTimePicker.Value.ToShortDateString)
            Me.Hide()
            'Get cutoff date
            Try
                ' The time is set to the last second of the picked day, then moved back a day, so
                ' picking the 15th gives a cutoff of 23:59:59 on the 14th and keeps records from
                ' the picked day.
                Dim purgeDate As Date = CDate(Me.PurgeDateTimePicker.Value.ToShortDateString & " 23:59:59").AddDays(-1)
                Dim db As Calls = New Calls(dbPath)
                Dim query = From callRecords In db.Calls1 _
                            Where callRecords.TimeStamp <= purgeDate _
                            Select callRecords
                ' The count is taken before any deletion, for the log and final message.
                Dim recordCount As Integer = query.Count
                Dbg("Attempting to purge " & recordCount.ToString & " records....")
                For Each callRecord In query
                    db.Calls1.DeleteOnSubmit(callRecord)
                Next
                ' Deletions queued above reach the database only here; a failure lands in the
                ' Catch.
                db.SubmitChanges()
                Dbg("Successfully purged records")
                MessageBox.Show("Successfully purged a total of " & recordCount & " records.", "Call Records Purged", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception
                Dbg("Failed to purge call records: " & ex.Message)
                MessageBox.Show("Failed to purge call records: " & vbCrLf & ex.Message, "Call Records Purged", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End Try

        End If
    End Sub

    Private Sub CancelPurgeButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelPurgeButton.Click
        Me.Hide()
    End Sub

    Private Sub PurgeForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.PurgeDateTimePicker.Value = Now().AddMonths(-6)
    End Sub
End Class
