' Builds an HTML call-detail report from the filters on this form and hands it to MainForm for
' display. On OK, the handler reads the date and time range, call directions, line and extension
' bounds and report kind. It then queries the call records through a LINQ data context and writes
' report.htm under appDataPath row by row. The chosen kind is kept in the reportType field so that
' CreateTableHeaders, called before the rows and again after each group summary, emits columns in
' the same order the row writer uses. Durations are summed per group and overall and rendered
' through ConvertSecondsToHHMMSS, and the file is closed before it is shown.
Imports System.IO
Imports System.Net
Imports System.Data.Linq
Imports System.Data.Linq.SqlClient

Public Class ReportParametersForm

    ''' <summary>
    ''' Holds the report kind as a reportTypes value. It is a field rather than a local because
    ''' CreateTableHeaders reads it to pick its columns, and it keeps its value between clicks, so
    ''' with no report radio button checked the previous choice is reused.
    ''' </summary>
    Private reportType As Integer

    ''' <summary>
    ''' Passed to MainForm.ShowBrowser; this class only ever passes Report.
    ''' </summary>
    Public Enum FormType
        Report = 1
        Help = 2
    End Enum
    ''' <summary>
    ''' Each kind picks the sort key and the first table column; only the extension, line and
    ''' account code kinds write per-group subtotals.
    ''' </summary>
    Public Enum reportTypes
        ExtensionReport = 1
        LineReport = 2 
        PhoneNumReport = 3
        AccountCodeReport = 4
        DurationReport = 5
    End Enum

    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click

        Dim fromDate As DateTime
        Dim toDate As DateTime
        Dim fromLine As String
        Dim toLine As String
        Dim lookupStr As String
        Dim fromExt As String
        Dim toExt As String
        Dim reportStartDate As String
        Dim reportEndDate As String
        ' One slot per direction. An unchecked box leaves its slot as an empty string, so the
        ' Contains test in the queries matches the checked directions plus any record whose
        ' Direction is itself empty.
        Dim directions(2) As String
        directions(0) = ""
        directions(1) = ""
        directions(2) = ""
       
        'Get the values the user entered
        If inboundCheckBox.Checked Then directions(0) = "In"
        If outboundCheckBox.Checked Then directions(1) = "Out"
        If transferredCheckBox.Checked Then directions(2) = "Xfr"
        ' The date comes from one picker and the time from another; they are joined as text and
        ' implicitly converted back to DateTime using the current culture. ToShortTimeString drops
        ' seconds, so with a To time of 17:30 a call stamped 17:30:45 falls outside the range.
        fromDate = fromDateDateTimePicker.Value.ToShortDateString & " " & fromTimeDateTimePicker.Value.ToShortTimeString
        toDate = toDateDateTimePicker.Value.ToShortDateString & " " & toTimeDateTimePicker.Value.ToShortTimeString
        fromLine = fromLineTextBox.Text.Trim
        toLine = toLineTextBox.Text.Trim
        fromExt = fromExtTextBox.Text.Trim
        toExt = toExtTextBox.Text.Trim

        'Get the lookup URL
        lookupStr = SetupForm.InternetLookupTextBox.Text.Trim

        'If the user left anything blank, let's assume he wants it all.
        If fromLine = "" Then fromLine = "0"
        ' Blank bounds fall back to 0 to 999 for lines and 0 to 9999 for extensions; filled bounds
        ' are used as typed after trimming, with no numeric check.
        If toLine = "" Then toLine = "999"
        If fromExt = "" Then fromExt = "0"
        If toExt = "" Then toExt = "9999"

        'Which report to run?
        Select Case True
            ' Select Case True runs the first case whose radio button is checked, so if several
            ' were somehow checked the earliest listed wins.
            Case extNumRadioButton.Checked
                reportType = reportTypes.ExtensionReport
            Case lineNumRadioButton.Checked
                reportType = reportTypes.LineReport
            Case phoneNumRadioButton.Checked
                reportType = reportTypes.PhoneNumReport
            Case accountCodeRadioButton.Checked
                reportType = reportTypes.AccountCodeReport
            Case durationRadioButton.Checked
                reportType = reportTypes.DurationReport
        End Select


        'Prepare to create a report HTML file
        If File.Exists(appDataPath & "report.htm") Then
            ' A failed delete is only logged and the run continues; the StreamWriter constructor
            ' below opens the same path for writing and replaces any existing contents.
            Try
                File.Delete(appDataPath & "report.htm")
            Catch ex As Exception
                Dbg("Unable to delete 'report.htm' in preparation for re-creation: " & ex.Message)
            End Try
        End If

        ' Every later write goes through this one writer, and its buffered text is only guaranteed
        ' to be on disk after Close at the end.
        Dim reportFile As New StreamWriter(appDataPath & "report.htm")

        ' Write HTML for this report
        reportFile.WriteLine("<HTML>" & vbCrLf & "<HEAD>" & vbCrLf & "<CENTER>")

        'Set up the Title
        Select Case reportType
            Case reportTypes.ExtensionReport
                reportFile.WriteLine("<TITLE>Extension Detail Report</TITLE>")
            Case reportTypes.LineReport
                reportFile.WriteLine("<TITLE>Line Detail Report</TITLE>")
            Case reportTypes.AccountCodeReport
                reportFile.WriteLine("<TITLE>Account Code Detail Report</TITLE>")
            Case reportTypes.PhoneNumReport
                reportFile.WriteLine("<TITLE>Phone Number Detail Report</TITLE>")
            Case reportTypes.DurationReport
                reportFile.WriteLine("<TITLE>Call Duration Detail Report</TITLE>")
        End Select

        reportFile.WriteLine("</HEAD>" & vbCrLf)
        reportFile.WriteLine("<BODY TEXT=""#000000"" BGCOLOR=""#FFFFFF"">")


        reportFile.WriteLine("<STYLE TYPE=""text/css"">")
        reportFile.WriteLine("<!--")
        reportFile.WriteLine("TD{font-family: Arial; font-size: 10pt;}")
        reportFile.WriteLine("--->")
        reportFile.WriteLine("</STYLE>")

        'Set up the table column headers
        CreateTableHeaders(reportFile)

        'Grab the records and rock on
        Dim dbConnection As New Calls("Data Source = " & dbPath)

        ' Each branch below builds a deferred query that runs only when the For Each enumerates
        ' it. All five share the same date, direction, line and extension filters and differ in
        ' their Order By key. Sorting on the group key first is what lets the loop detect a new
        ' group just by comparing with the previous record's key.
        Dim selectedCalls As IQueryable(Of Calls1)
        ' Get the calls we need, sorted according to the report we are running
        Select Case reportType

            Case reportTypes.ExtensionReport
                selectedCalls = From calls In dbConnection.Calls1 _
                    Where calls.TimeStamp >= fromDate _
                    AndAlso calls.TimeStamp <= toDate _
                    AndAlso directions.Contains(calls.Direction) _
                    AndAlso calls.LineNum >= fromLine _
                    AndAlso calls.LineNum <= toLine _
                    AndAlso calls.ExtNum >= fromExt _
                    AndAlso calls.ExtNum <= toExt _
                    Order By calls.ExtNum, calls.TimeStamp _
                    Select calls

            Case reportTypes.LineReport
                selectedCalls = From calls In dbConnection.Calls1 _
                    Where calls.TimeStamp >= fromDate _
                    AndAlso calls.TimeStamp <= toDate _
                    AndAlso directions.Contains(calls.Direction) _
                    AndAlso calls.LineNum >= fromLine _
                    AndAlso calls.LineNum <= toLine _
                    AndAlso calls.ExtNum >= fromExt _
                    AndAlso calls.ExtNum <= toExt _
                    Order By calls.LineNum, calls.TimeStamp _
                    Select calls

            ' Only calls carrying an account code appear in this report, so each of its groups has
            ' a non-empty key.
            Case reportTypes.AccountCodeReport
                selectedCalls = From calls In dbConnection.Calls1 _
                    Where calls.TimeStamp >= fromDate _
                    AndAlso calls.TimeStamp <= toDate _
                    AndAlso directions.Contains(calls.Direction) _
                    AndAlso calls.LineNum >= fromLine _
                    AndAlso calls.LineNum <= toLine _
                    AndAlso calls.ExtNum >= fromExt _
                    AndAlso calls.ExtNum <= toExt _
                    AndAlso calls.AcctCode.Length > 0 _
                    Order By calls.AcctCode, calls.TimeStamp _
                    Select calls

            Case reportTypes.PhoneNumReport
                selectedCalls = From calls In dbConnection.Calls1 _
                    Where calls.TimeStamp >= fromDate _
                    AndAlso calls.TimeStamp <= toDate _
                    AndAlso directions.Contains(calls.Direction) _
                    AndAlso calls.LineNum >= fromLine _
                    AndAlso calls.LineNum <= toLine _
                    AndAlso calls.ExtNum >= fromExt _
                    AndAlso calls.ExtNum <= toExt _
                    Order By calls.PhoneNum, calls.TimeStamp _
                    Select calls

            Case reportTypes.DurationReport
                selectedCalls = From calls In dbConnection.Calls1 _
                    Where calls.TimeStamp >= fromDate _
                    AndAlso calls.TimeStamp <= toDate _
                    AndAlso directions.Contains(calls.Direction) _
                    AndAlso calls.LineNum >= fromLine _
                    AndAlso calls.LineNum <= toLine _
                    AndAlso calls.ExtNum >= fromExt _
                    AndAlso calls.ExtNum <= toExt _
                    Order By calls.Duration, calls.TimeStamp _
                    Select calls
        End Select

        ' pastID is the previous record's group key and stays empty until the first grouped
        ' record. The subtotal pair is added into the totals and reset at each group break, and
        ' averageDuration is reused for both the last-group and the grand average.
        Dim pastID As String = ""
        Dim subtotalCalls As Integer = 0
        Dim totalCalls As Integer = 0
        Dim subtotalDuration As Integer = 0
        Dim totalDuration As Integer = 0
        Dim averageDuration As Integer = 0

        For Each call1 In selectedCalls

            'Does this record start a new subportion of the report?
            Select Case reportType

                ' A break fires when the key changes from a non-empty previous value. It closes
                ' the current table, writes a summary table for the finished group, folds its
                ' counts into the totals and starts a fresh header table. subtotalCalls is at
                ' least 1 here because the previous record was already counted, so the average
                ' never divides by zero. CInt rounds the Double quotient to even: 125 seconds over
                ' 2 calls gives 62.5, then 62, shown as 00:01:02.
                Case reportTypes.ExtensionReport
                    If pastID <> call1.ExtNum AndAlso pastID <> "" Then

                        reportFile.WriteLine("</TABLE>")
                        reportFile.WriteLine("<CENTER><TABLE WIDTH=""50%"" CELLPADDING=""2"" CELLSPACING=""2"" BGCOLOR=""#FFFFFF"" BORDER=""1"" style=""border-collapse: collapse"" bordercolor=""#111111"">")
                        reportFile.WriteLine("  <TR>")
                        reportFile.WriteLine("<TD>Total calls for Extension " & WebUtility.HtmlEncode(pastID) & ": " & subtotalCalls & "</TD>")
                        reportFile.WriteLine("<TD>Total time: " & ConvertSecondsToHHMMSS(subtotalDuration) & "</TD>")
                        reportFile.WriteLine("<TD>Average time: " & ConvertSecondsToHHMMSS(CInt(subtotalDuration / subtotalCalls)) & "</TD>")
                        reportFile.WriteLine("</TABLE></CENTER>")
                        reportFile.WriteLine("<P>")

                        totalCalls += subtotalCalls
                        totalDuration += subtotalDuration
                        subtotalCalls = 0
                        subtotalDuration = 0

                        CreateTableHeaders(reportFile)

                    End If
                    pastID = call1.ExtNum

                ' Same break logic as the extension case, keyed on LineNum, with a pale yellow
                ' summary background instead of white.
                Case reportTypes.LineReport
                    If pastID <> call1.LineNum AndAlso pastID <> "" Then

                        reportFile.WriteLine("</TABLE>")
                        reportFile.WriteLine("<CENTER><TABLE WIDTH=""50%"" CELLPADDING=""2"" CELLSPACING=""2"" BGCOLOR=""#FFFFCC"" BORDER=""1"" style=""border-collapse: collapse"" bordercolor=""#111111"">")
                        reportFile.WriteLine("  <TR>")
                        reportFile.WriteLine("<TD>Total calls for Line " & WebUtility.HtmlEncode(pastID) & ": " & subtotalCalls & "</TD>")
                        reportFile.WriteLine("<TD>Total time: " & ConvertSecondsToHHMMSS(subtotalDuration) & "</TD>")
                        reportFile.WriteLine("<TD>Average time: " & ConvertSecondsToHHMMSS(CInt(subtotalDuration / subtotalCalls)) & "</TD>")
                        reportFile.WriteLine("</TABLE></CENTER>")
                        reportFile.WriteLine("<P>")

                        totalCalls += subtotalCalls
                        totalDuration += subtotalDuration
                        subtotalCalls = 0
                        subtotalDuration = 0

                        CreateTableHeaders(reportFile)
                    End If
                    pastID = call1.LineNum

                ' Same break logic again, keyed on AcctCode; since the query drops empty codes,
                ' pastID is non-empty after the first record.
                Case reportTypes.AccountCodeReport
                    If pastID <> call1.AcctCode AndAlso pastID <> "" Then
                        reportFile.WriteLine("</TABLE>")
                        reportFile.WriteLine("<CENTER><TABLE WIDTH=""50%"" CELLPADDING=""2"" CELLSPACING=""2"" BGCOLOR=""#FFFFCC"" BORDER=""1"" style=""border-collapse: collapse"" bordercolor=""#111111"">")
                        reportFile.WriteLine("  <TR>")
                        reportFile.WriteLine("<TD>Total calls for Account Code " & WebUtility.HtmlEncode(pastID) & ": " & subtotalCalls & "</TD>")
                        reportFile.WriteLine("<TD>Total time: " & ConvertSecondsToHHMMSS(subtotalDuration) & "</TD>")
                        reportFile.WriteLine("<TD>Average time: " & ConvertSecondsToHHMMSS(CInt(subtotalDuration / subtotalCalls)) & "</TD>")
                        reportFile.WriteLine("</TABLE></CENTER>")
                        reportFile.WriteLine("<P>")

                        totalCalls += subtotalCalls
                        totalDuration += subtotalDuration
                        subtotalCalls = 0
                        subtotalDuration = 0

                        CreateTableHeaders(reportFile)
                    End If
                    pastID = call1.AcctCode

            End Select

            ' Counted for every record of every kind. In phone number and duration reports no
            ' break ever fires, so these subtotals end up covering the whole result.
            subtotalCalls += 1
            subtotalDuration += call1.Duration

            'Add dashes to the phone number string

            '----------------------------------
            Dim formattedPhoneNum As String

            ' The raw stored number stays in place when its length is neither 7 nor 10 or when its
            ' digits do not parse.
            formattedPhoneNum = call1.PhoneNum

            'Remove and re-add the dashes in the displayed phone number
            Select Case call1.PhoneNum.Length
                ' CInt throws on non-digit text and the empty Catch keeps the raw value; for
                ' 1234567 the mask gives 123-4567.
                Case 7 'Dash located between first three and second four numbers (i.e. 123-4567)
                    Try
                        Dim temp As Integer = CInt(call1.PhoneNum)
                        formattedPhoneNum = temp.ToString("###-####")
                    Catch ex As Exception
                    End Try

                ' Long is used because ten digits can exceed the Integer range; 1234567890 becomes
                ' (123) 456-7890.
                Case 10 'Dash located between first three numbers, second three, and last four (i.e. 123-456-7890)
                    Try
                        Dim temp As Long = CLng(call1.PhoneNum)
                        formattedPhoneNum = temp.ToString("(###) ###-####")
                    Catch ex As Exception

                    End Try

                    'There are no other case as anything else would be than just the number and
                    'there are different types of abbrivations that can be used (i.e. 1-301-123-4567)
            End Select
            '----------------------------------

            'Now let's write the line for this call
            With call1
                ' Writes the report's key column first, then the shared columns, each skipped when
                ' it is the key. This order must match CreateTableHeaders exactly, or cells land
                ' under the wrong headers.
                Select Case reportType

                    Case reportTypes.ExtensionReport
                        reportFile.WriteLine("<TD>" & WebUtility.HtmlEncode(.ExtNum) & " </TD>")
                    Case reportTypes.LineReport
                        reportFile.WriteLine("<TD>" & WebUtility.HtmlEncode(.LineNum) & " </TD>")
                    Case reportTypes.AccountCodeReport
                        reportFile.WriteLine("<TD>" & WebUtility.HtmlEncode(.AcctCode) & " </TD>")
                    Case reportTypes.PhoneNumReport
                        ' The link target appends the unformatted stored number to the lookup text
                        ' from SetupForm, while the visible text is the formatted number. Both are
                        ' HTML-encoded so quotes or angle brackets in the data stay inside the
                        ' attribute and cell.
                        reportFile.WriteLine("<TD><a target=""_blank"" href=""" & WebUtility.HtmlEncode(lookupStr & .PhoneNum) & """>" & WebUtility.HtmlEncode(formattedPhoneNum) & " </a></TD>")
                    Case reportTypes.DurationReport
                        reportFile.WriteLine("<TD>" & ConvertSecondsToHHMMSS(.Duration) & " </TD>")
                End Select

                If reportType <> reportTypes.ExtensionReport Then _
                    reportFile.WriteLine("<TD>" & WebUtility.HtmlEncode(.ExtNum) & " </TD>")
                reportFile.WriteLine("<TD>" & WebUtility.HtmlEncode(.Direction) & " </TD>")
                ' TimeStamp goes in through string concatenation, so it appears in the current
                ' culture's default date and time format.
                reportFile.WriteLine("<TD>" & .TimeStamp & " </TD>")
                If reportType <> reportTypes.DurationReport Then
                    reportFile.WriteLine("<TD>" & ConvertSecondsToHHMMSS(.Duration) & " </TD>")
                End If
                If reportType <> reportTypes.LineReport Then _
                    reportFile.WriteLine("<TD>" & WebUtility.HtmlEncode(.LineNum) & " </TD>")
                ' Same link as in the phone number key column, placed here for every other report
                ' kind.
                If reportType <> reportTypes.PhoneNumReport Then _
                    reportFile.WriteLine("<TD><a target=""_blank"" href=""" & WebUtility.HtmlEncode(lookupStr & .PhoneNum) & """>" & WebUtility.HtmlEncode(formattedPhoneNum) & " </a></TD>")
                ' Name fills the column headed Extra Info.
                reportFile.WriteLine("<TD>" & WebUtility.HtmlEncode(.Name) & " </TD>")
                If reportType <> reportTypes.AccountCodeReport Then _
                    reportFile.WriteLine("    <TD>" & WebUtility.HtmlEncode(.AcctCode) & " </TD>")
                reportFile.WriteLine("</TR>")
            End With
        Next

        'Wrap up the report
        reportFile.WriteLine("</TABLE>")
        ' The last group never meets a break inside the loop, so its summary is written here from
        ' whatever the subtotals hold after the loop ends.
        reportFile.WriteLine("<CENTER><TABLE WIDTH=""50%"" CELLPADDING=""2"" CELLSPACING=""2"" BGCOLOR=""#FFFFCC"" BORDER=""1"" style=""border-collapse: collapse"" bordercolor=""#111111"">")
        reportFile.WriteLine("<TR>")
        'last line
        Select Case reportType

            ' Phone number and duration reports have no groups, so they get no count cell here.
            Case reportTypes.ExtensionReport
                reportFile.WriteLine("<TD>Total Calls for Extension " & WebUtility.HtmlEncode(pastID) & ": " & subtotalCalls & "</TD>")
            Case reportTypes.LineReport
                reportFile.WriteLine("<TD>Total Calls for Line " & WebUtility.HtmlEncode(pastID) & ": " & subtotalCalls & "</TD>")
            Case reportTypes.AccountCodeReport
                reportFile.WriteLine("<TD>Total Calls for Account Code  " & WebUtility.HtmlEncode(pastID) & ": " & subtotalCalls & "</TD>")
        End Select


        ' Guards the empty result, where the loop never ran and subtotalCalls is still 0.
        If subtotalCalls = 0 Then
            averageDuration = 0
        Else
            averageDuration = CInt(subtotalDuration / subtotalCalls)
        End If

        ' The duration report skips these time cells, so its summary row carries no cells.
        If reportType <> reportTypes.DurationReport Then
            reportFile.WriteLine("<TD>Total time: " & ConvertSecondsToHHMMSS(subtotalDuration) & "</TD>")
            reportFile.WriteLine("<TD>Average time: " & ConvertSecondsToHHMMSS(averageDuration) & "</TD>")
        End If
        ' Adding the last group here completes the totals. Earlier groups were added at their
        ' breaks, so each call is counted exactly once.
        totalCalls += subtotalCalls
        totalDuration += subtotalDuration

        reportFile.WriteLine("</TABLE></CENTER>")
        reportFile.WriteLine("<P>")
        ' For an empty result this prints 0 and the time lines show 00:00:00.
        reportFile.WriteLine("<H2>Call Grand Total: " & totalCalls & "</H2>")
        If totalCalls = 0 Then
            averageDuration = 0
        Else
            ' Three calls totalling 200 seconds give 66.67, which CInt rounds to 67, shown as
            ' 00:01:07.
            averageDuration = CInt(totalDuration / totalCalls)
        End If
        reportFile.WriteLine("<H2>Grand Total time: " & ConvertSecondsToHHMMSS(totalDuration) & "</H2>")
        reportFile.WriteLine("<H2>Average time of all calls: " & ConvertSecondsToHHMMSS(averageDuration) & "</H2>")
        reportFile.WriteLine("<P>")


        reportFile.WriteLine("</BODY>")
        reportFile.WriteLine("</HTML>")
        Dbg("Closing the HTML file and database")
        ' Close flushes the buffered HTML to disk, so it has to come before the browser is asked
        ' to show the report.
        reportFile.Close()

        MainForm.ShowBrowser(FormType.Report)

    End Sub

    ''' <summary>
    ''' Opens a new full-width table and writes its header row. OKButton_Click calls it once before
    ''' the loop and again after each group summary, and it reads the reportType field rather than
    ''' taking the kind as a parameter. The result is eight columns for every kind, because each
    ''' shared column is skipped when it is the key.
    ''' </summary>
    Private Sub CreateTableHeaders(ByRef reportFile As StreamWriter)
        reportFile.WriteLine("<TABLE WIDTH=""100%"" CELLPADDING=""2"" CELLSPACING=""0"" BGCOLOR=""#FFFFFF"" BORDER=""1"" style=""border-collapse: collapse"" bordercolor=""#111111"">")

        ' The headers
        reportFile.WriteLine("  <TR>")
        Select Case reportType

            Case reportTypes.ExtensionReport
                reportFile.WriteLine("<TD BGCOLOR=""93B4ED"">Ext.</TD>")
            Case reportTypes.LineReport
                reportFile.WriteLine("<TD BGCOLOR=""93B4ED"">Line</TD>")
            Case reportTypes.AccountCodeReport
                reportFile.WriteLine("<TD BGCOLOR=""93B4ED"">Acct. Code</TD>")
            Case reportTypes.PhoneNumReport
                reportFile.WriteLine("<TD BGCOLOR=""93B4ED"">Phone Number</TD>")
            Case reportTypes.DurationReport
                reportFile.WriteLine("<TD BGCOLOR=""93B4ED"">Duration</TD>")
        End Select

        ' These conditions mirror the row writer's: each kind matches exactly one of the five skip
        ' tests, which keeps headers and cells aligned.
        If reportType <> reportTypes.ExtensionReport Then _
            reportFile.WriteLine("<TD BGCOLOR=""93B4ED"">Ext.</TD>")
        reportFile.WriteLine("<TD BGCOLOR=""93B4ED"">Dir.</TD>")
        reportFile.WriteLine("<TD BGCOLOR=""93B4ED"">Date & Time</TD>")
        If reportType <> reportTypes.DurationReport Then _
            reportFile.WriteLine("<TD BGCOLOR=""93B4ED"">Duration</TD>")
        If reportType <> reportTypes.LineReport Then _
            reportFile.WriteLine("<TD BGCOLOR=""93B4ED"">Line</TD>")
        If reportType <> reportTypes.PhoneNumReport Then _
            reportFile.WriteLine("<TD BGCOLOR=""93B4ED"">Phone Number</TD>")
        ' This header labels the Name value that the row writer puts in this position.
        reportFile.WriteLine("<TD BGCOLOR=""93B4ED"">Extra Info</TD>")
        If reportType <> reportTypes.AccountCodeReport Then _
            reportFile.WriteLine("<TD BGCOLOR=""93B4ED"">Acct. Code</TD>")
        reportFile.WriteLine("</TR>")
    End Sub

    ''' <summary>
    ''' Used for every duration cell, group summary and grand total. Int truncates TotalHours, so
    ''' the fractional hour is not counted again on top of the minutes and seconds shown.
    ''' </summary>
    Private Function ConvertSecondsToHHMMSS(ByVal seconds As Integer) As String
        Dim span As TimeSpan = TimeSpan.FromSeconds(seconds)
        ' This shows hours, minutes and seconds with at least two digits each, for example 3725
        ' seconds gives 01:02:05 and 90000 seconds gives 25:00:00.
        Return Format(Int(span.TotalHours), "00") & ":" & Format(span.Minutes, "00") & ":" & Format(span.Seconds, "00")
    End Function
End Class
