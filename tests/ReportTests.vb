Imports Magnify_1._5.My

''' <summary>
''' Reports, Help and Purge on calls stored in calls.sdf (jobs 6, 7, 8 and 9).
''' </summary>
Public Class ReportTests

    ''' <summary>
    ''' xUnit builds a new instance of this class for each test, so every test starts the program
    ''' afresh in its own new data folder.
    ''' </summary>
    Private ReadOnly folder As String = StartProgram()
    ''' <summary>
    ''' Field initializers run in order, so the main form is read only after the start above has
    ''' shown it.
    ''' </summary>
    Private ReadOnly main As MainForm = Run(Function() MyProject.Forms.MainForm)

    ''' <summary>
    ''' Every call gets the same phone number and name, so that lookup links and formatted numbers
    ''' can be matched. Without arguments, a call has a blank account code and line "001".
    ''' </summary>
    Private Shared Function CallAt(ByVal time As Date, ByVal direction As String, ByVal ext As String, ByVal seconds As Integer, Optional ByVal acctCode As String = "", Optional ByVal line As String = "001") As Calls1
        Return New Calls1 With {.TimeStamp = time, .Direction = direction, .ExtNum = ext, .LineNum = line, .Duration = seconds,
                                .PhoneNum = "3015551234", .Name = "SMITH JOHN", .AcctCode = acctCode}
    End Function

    ''' <summary>
    ''' Inserts all the given rows with one SubmitChanges, through a context that is opened and
    ''' disposed for this call alone.
    ''' </summary>
    Private Sub Store(ByVal ParamArray calls() As Calls1)
        Using db As New Calls("Data Source = " & dbPath)
            db.Calls1.InsertAllOnSubmit(calls)
            db.SubmitChanges()
        End Using
    End Sub

    ''' <summary>
    ''' Counts through a new context, so the count includes any deletes the program made through its
    ''' own connection.
    ''' </summary>
    Private Function StoredCount() As Integer
        Using db As New Calls("Data Source = " & dbPath)
            Return db.Calls1.Count
        End Using
    End Function

    ''' <summary>Opens the Report Parameters dialog, sets it up and presses OK; returns report.htm.</summary>
    Private Function RunReport(ByVal setUp As Action(Of ReportParametersForm)) As String
        ' The handler must be registered before the click. Click waits until the button's handler
        ' returns, and that handler stays inside the modal dialog until the timer presses OK.
        WhenShown("Report Parameters", Sub(f)
                                           setUp(CType(f, ReportParametersForm))
                                           Press(f, "OK")
                                       End Sub)
        Click(main, "ReportButton")
        ' Carriage returns are stripped, so the assertions below can join report lines with vbLf
        ' alone.
        Return File.ReadAllText(folder & "report.htm").Replace(vbCr, "")
    End Function

    <Fact>
    Public Sub ExtensionReportGroupsTodaysCallsWithSubtotals()
        ' Yesterday's call falls outside the default range, and the call with a blank extension is
        ' left out. That leaves three calls. Extension 201 has 120 + 60 = 180 s (00:03:00, average
        ' 90 s = 00:01:30), and 202 has 45 s, so the grand total is 225 s = 00:03:45.
        Store(CallAt(Today.AddHours(9), "In", "201", 120), CallAt(Today.AddHours(10), "Out", "202", 45),
              CallAt(Today.AddHours(11), "Xfr", "201", 60), CallAt(Today.AddDays(-1), "In", "201", 30),
              CallAt(Today.AddHours(8), "In", "", 50))
        ' With a lookup prefix set, each phone number is written as a link to the prefix followed
        ' by the raw digits.
        Run(Sub() MyProject.Forms.SetupForm.InternetLookupTextBox.Text = "http://lookup.example/?n=")
        Dim fromTime As Date, toTime As Date
        Dim report As String = RunReport(Sub(dialog)
                                             ' The dialog's default pickers are captured, to check
                                             ' that the default range covers the whole day.
                                             fromTime = dialog.fromTimeDateTimePicker.Value
                                             toTime = dialog.toTimeDateTimePicker.Value
                                         End Sub)

        Assert.Equal("00:00", fromTime.ToString("HH:mm"))
        Assert.Equal("23:59", toTime.ToString("HH:mm"))
        Assert.Contains("<TITLE>Extension Detail Report</TITLE>", report)
        Assert.Contains("Total calls for Extension 201: 2</TD>" & vbLf & "<TD>Total time: 00:03:00</TD>" & vbLf & "<TD>Average time: 00:01:30", report)
        Assert.Contains("Total Calls for Extension 202: 1", report)
        Assert.Contains("<H2>Call Grand Total: 3</H2>", report)
        Assert.Contains("<H2>Grand Total time: 00:03:45</H2>", report)
        Assert.Contains("href=""http://lookup.example/?n=3015551234"">(301) 555-1234 </a>", report)
        ' the grouping column is not repeated
        Assert.Equal(1, report.Split({"<TD>201 </TD>"}, StringSplitOptions.None).Length - 2)
        ' Reading the caption and the Save button's visibility tells apart the report view and the
        ' help view of the same browser form.
        Assert.Equal(New String() {"Call Report", "True"}, Run(Function() {MyProject.Forms.BrowserForm.Text, MyProject.Forms.BrowserForm.SaveButton.Visible.ToString}))
    End Sub

    <Fact>
    Public Sub HelpShowsTheHelpPageWithoutSave()
        Click(main, "HelpUserButton")
        Dim browser As BrowserForm = Run(Function() MyProject.Forms.BrowserForm)
        Assert.Equal("Help", Run(Function() browser.Text))
        Assert.False(Run(Function() browser.SaveButton.Visible))
        ' Mono's WebBrowser has no engine here, so the page it is sent to is checked on disk
        Assert.Contains("<H2>Purge</H2>", File.ReadAllText(App_Path() & "index.htm"))
    End Sub
    <Fact>
    Public Sub DirectionBoxesAndRangesFilterTheCalls()
        Store(CallAt(Today.AddHours(9), "In", "201", 60), CallAt(Today.AddHours(10), "Out", "", 60),
              CallAt(Today.AddHours(11), "Out", "305", 60), CallAt(Today.AddHours(12), "Xfr", "201", 60, line:="002"))
        Dim report As String = RunReport(Sub(dialog)
                                             dialog.inboundCheckBox.Checked = False
                                             dialog.lineNumRadioButton.Checked = True
                                         End Sub)
        Assert.Contains("<TITLE>Line Detail Report</TITLE>", report)
        ' the line report shows the extension column
        Assert.Contains("<TD>201 </TD>", report)
        Assert.DoesNotContain("<TD>In </TD>", report)
        ' the call with a blank extension is left out of a blank range
        Assert.Contains("Total calls for Line 001: 1", report)
        Assert.Contains("<H2>Call Grand Total: 2</H2>", report)

        ' Inbound is turned back on because the first run switched it off on the dialog. The range
        ' 200 to 300 then keeps the two 201 calls and drops 305.
        report = RunReport(Sub(dialog)
                               dialog.inboundCheckBox.Checked = True
                               dialog.fromExtTextBox.Text = "200"
                               dialog.toExtTextBox.Text = "300"
                           End Sub)
        Assert.Contains("<H2>Call Grand Total: 2</H2>", report)
        Assert.DoesNotContain("<TD>305 </TD>", report)
    End Sub

    <Fact>
    Public Sub AccountCodeReportLeavesOutCallsWithoutCode()
        ' Only the first call has an account code, so the account code report counts it alone.
        Store(CallAt(Today.AddHours(9), "Out", "201", 60, "4410"), CallAt(Today.AddHours(10), "Out", "202", 60))
        Dim report As String = RunReport(Sub(dialog) dialog.accountCodeRadioButton.Checked = True)
        Assert.Contains("Total Calls for Account Code  4410: 1", report)
        Assert.Contains("<H2>Call Grand Total: 1</H2>", report)
    End Sub

    <Fact>
    Public Sub DurationReportSortsByDurationAndTotalsPastADay()
        ' 90000 s is 25 hours. It must show as 25:00:00 rather than wrapping past a day, and the
        ' total 300 + 90000 + 60 = 90360 s is 25:06:00.
        Store(CallAt(Today.AddHours(9), "Out", "201", 300), CallAt(Today.AddHours(10), "In", "202", 90000), CallAt(Today.AddHours(11), "Out", "203", 60))
        Dim report As String = RunReport(Sub(dialog) dialog.durationRadioButton.Checked = True)
        ' IndexOf returns -1 for a missing cell. Checking that the first position is above zero,
        ' and that each position exceeds the one before, proves that all three cells are present
        ' in ascending duration.
        Dim order As Integer() = {"<TD>00:01:00 </TD>", "<TD>00:05:00 </TD>", "<TD>25:00:00 </TD>"}.Select(Function(cell) report.IndexOf(cell)).ToArray
        Assert.True(order(0) > 0 AndAlso order(0) < order(1) AndAlso order(1) < order(2))
        Assert.Contains("<H2>Grand Total time: 25:06:00</H2>", report)
    End Sub

    <Fact>
    Public Sub CancelWritesNothingAndAnEmptyRangeGivesZeroTotals()
        Store(CallAt(Today.AddHours(9), "Out", "201", 300))
        ' The folder is new, so report.htm cannot exist unless Cancel wrote it.
        WhenShown("Report Parameters", Sub(f) Press(f, "Cancel"))
        Click(main, "ReportButton")
        Assert.False(File.Exists(folder & "report.htm"))

        Dim report As String = RunReport(Sub(dialog)
                                             ' No stored call lies 10 to 9 days back. With zero
                                             ' calls, the totals and the average must still print
                                             ' as 00:00:00.
                                             dialog.fromDateDateTimePicker.Value = Today.AddDays(-10)
                                             dialog.toDateDateTimePicker.Value = Today.AddDays(-9)
                                         End Sub)
        Assert.Contains("<H2>Call Grand Total: 0</H2>", report)
        Assert.Contains("<H2>Grand Total time: 00:00:00</H2>", report)
        Assert.Contains("<H2>Average time of all calls: 00:00:00</H2>", report)
    End Sub

    <Fact>
    Public Sub PurgeFromSetupDeletesTheCallsBeforeTheDateAfterYes()
        ' The calls sit two days back, one minute before today and at today's midnight. Purging
        ' before Today removes the first two and keeps the one exactly at the date, which leaves
        ' 1.
        Store(CallAt(Today.AddDays(-2), "In", "201", 60), CallAt(Today.AddMinutes(-1), "In", "201", 60), CallAt(Today, "In", "201", 60))
        ' Yes first: Mono disables Setup behind Purge... only the first time Setup is shown; No then
        ' has a date that would purge the last call
        For Each reply As String In {"Yes", "No"}
            ' The confirmation answer is registered before Setup opens, since every dialog in the
            ' chain is modal under the click.
            Answer("Confirm Data Purge", reply)
            ' Only a Yes purge shows the confirmation that records were purged.
            If reply = "Yes" Then Answer("Call Records Purged", "OK")
            WhenShown("Purge Call Data", Sub(f)
                                             CType(f, PurgeForm).PurgeDateTimePicker.Value = If(reply = "Yes", Today, Today.AddDays(1))
                                             Press(f, "Purge")
                                             ' After a No, the purge form stays open, so it is
                                             ' cancelled to let Setup close.
                                             If f.Visible Then Press(f, "Cancel")
                                         End Sub)
            WhenShown("Setup", Sub(f)
                                   Press(f, "Purge...")
                                   ' answers only if Purge... left Setup enabled again
                                   Press(f, "Cancel")
                               End Sub)
            Click(main, "SetupButton")
            ' On the No pass, the date of tomorrow would have deleted the last call, so a count of
            ' 1 shows that nothing was purged.
            Assert.Equal(1, StoredCount())
        Next
        Assert.Contains("Call Records Purged", Seen)
    End Sub
End Class
