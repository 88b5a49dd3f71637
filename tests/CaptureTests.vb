Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading
Imports System.Threading.Tasks
Imports Magnify_1._5.My

''' <summary>
''' SMDR capture from a PBX over loopback TCP, and the reconnect after 30 quiet minutes (jobs 2
''' and 3). The records follow the layout of stubs/Pbx/sample.smdr.
''' </summary>
Public Class CaptureTests
    Implements IDisposable

    ''' <summary>
    ''' This is a fixed-width layout: a one-character direction, an MM/DD date, an HH:MM time, an
    ''' HH:MM:SS duration, a three-character line, a four-character extension, a 32-character
    ''' name-and-number field, and the rest as account code. One space follows each field, so a
    ''' record must keep its trailing blanks to match.
    ''' </summary>
    Const SmdrRegex As String = "^(?<Direction>\S) (?<Date>\d\d/\d\d) (?<Time>\d\d:\d\d) (?<Duration>\d\d:\d\d:\d\d) (?<Line>.{3}) (?<Ext>.{4}) (?<NameNumber>.{32}) (?<AcctCode>.*)$"

    ''' <summary>
    ''' Port 0 lets the system choose a free port. StartConnected reads the chosen one back from
    ''' LocalEndpoint after Start and types it into Setup.
    ''' </summary>
    Private ReadOnly listener As New TcpListener(IPAddress.Loopback, 0)
    Private pbx As TcpClient
    Private main As MainForm

    ''' <summary>
    ''' Pads the extension to 4 and the name-number field to 32 characters so the record fits
    ''' SmdrRegex. For example, "201" becomes "201 ", and "3015551234 SMITH JOHN" (21 characters)
    ''' gets 11 blanks, followed by a space before the empty account code.
    ''' </summary>
    Private Shared Function Record(ByVal direction As String, ByVal ext As String, ByVal nameNumber As String, Optional ByVal acctCode As String = "", Optional ByVal duration As String = "00:01:00") As String
        Return $"{direction} 12/16 09:02 {duration} 001 {ext,-4} {nameNumber,-32} {acctCode}"
    End Function

    ''' <summary>Starts the program, points Setup at the PBX and takes the program's connection.</summary>
    Private Function StartConnected() As String
        ' The listener starts before anything else, so the connection that the saved settings lead
        ' to can be taken by the accept at the end of this function.
        listener.Start()
        Dim folder As String = StartProgram()
        main = Run(Function() MyProject.Forms.MainForm)
        ' The Setup handler is given before the click that opens Setup. It sets the PBX address,
        ' the listener's port, the regex and area code 301, which the phone numbers checked below
        ' depend on.
        WhenShown("Setup", Sub(f)
                               Dim setup As SetupForm = CType(f, SetupForm)
                               setup.IpAddressTextBox.Text = "127.0.0.1"
                               setup.PortTextBox.Text = CType(listener.LocalEndpoint, IPEndPoint).Port.ToString
                               setup.SmdrRegexTextBox.Text = SmdrRegex
                               setup.LocalAreaCodeTextBox.Text = "301"
                               Press(setup, "Save")
                           End Sub)
        Click(main, "SetupButton")
        ' Blocks until the program connects. pbx is the test's end of that line, which Write uses.
        pbx = listener.AcceptTcpClient()
        Return folder
    End Function

    ''' <summary>Sends each record on its own, as a PBX does one call at a time.</summary>
    Private Sub Send(ByVal ParamArray records() As String)
        For Each r As String In records
            Write(r & vbCrLf)
        Next
    End Sub

    ''' <summary>Writes the text as it is, which the program takes in one read.</summary>
    Private Sub Write(ByVal text As String)
        Dim bytes() As Byte = Encoding.ASCII.GetBytes(text)
        pbx.GetStream.Write(bytes, 0, bytes.Length)
        ' The 200 ms pause lets the program take in each write before the next one goes out.
        Thread.Sleep(200)
    End Sub

    Private Function StoredCalls() As List(Of Calls1)
        ' A new data context on each call reads the database afresh, and ordering by RecordNum
        ' gives the calls in the order they were stored.
        Using db As New Calls("Data Source = " & dbPath)
            Return db.Calls1.OrderBy(Function(c) c.RecordNum).ToList
        End Using
    End Function

    Private Function GridRow(ByVal index As Integer) As String()
        Return Run(Function() main.Last10CallsDataGridView.Rows(index).Cells.Cast(Of DataGridViewCell).Select(Function(c) CStr(c.Value)).ToArray)
    End Function

    <Fact>
    Public Sub RecordsFromThePbxReachTheGridAndTheDatabase()
        StartConnected()
        ' The expected values trace as follows. Duration 00:03:25 is stored as 205 seconds,
        ' 5554321 gains area code 301, and 12125559876 loses its leading 1. 3015557777P1 splits
        ' into the number 3015557777 and the name P1. Directions I, O, T and X become In, Out, Xfr
        ' and empty, and extension 0 is stored empty.
        Send(Record("I", "201", "3015551234 SMITH JOHN", duration:="00:03:25"),
             Record("O", "202", "5554321"),
             Record("O", "203", "12125559876 NEW YORK NY", "4410"),
             Record("T", "0", "3015557777P1"),
             Record("X", "204", "3015550000 ACME CORP"))
        WaitFor(Function() main.Last10CallsDataGridView.Rows.Count = 5)

        ' The date 12/16 carries no year, so the current year is expected. Row 0 is the first
        ' record sent.
        Assert.Equal(New String() {"In", "12/16/" & Now.Year & " 09:02:00", "00:03:25", "001", "201", "(301) 555-1234", "SMITH JOHN", ""}, GridRow(0))
        Assert.Equal("(301) 555-4321", GridRow(1)(5))
        ' Keeps columns 0 and 4 to 6, which are the direction, extension, number and name of the
        ' transfer record.
        Assert.Equal(New String() {"Xfr", "", "(301) 555-7777", "P1"}, GridRow(3).Where(Function(v, i) i = 0 OrElse i >= 4 AndAlso i <= 6).ToArray)
        Assert.StartsWith("SMDR data received: X 12/16", Run(Function() main.ToolStripStatusLabel.Text))

        Dim calls As List(Of Calls1) = StoredCalls()
        Assert.Equal(New String() {"In", "Out", "Out", "Xfr", ""}, calls.Select(Function(c) c.Direction).ToArray)
        Assert.Equal(New Date(Now.Year, 12, 16, 9, 2, 0), calls(0).TimeStamp)
        Assert.Equal(205, calls(0).Duration)
        Assert.Equal(New String() {"3015551234", "3015554321", "2125559876", "3015557777", "3015550000"}, calls.Select(Function(c) c.PhoneNum).ToArray)
        Assert.Equal(New String() {"SMITH JOHN", "", "NEW YORK NY", "P1", "ACME CORP"}, calls.Select(Function(c) c.Name).ToArray)
        Assert.Equal("4410", calls(2).AcctCode)
        Assert.Equal("", calls(3).ExtNum)

        ' a PBX that leaves out trailing blanks, with a regex to match: a number without a name has
        ' no space after it; two records and the start of a third come in one read, and the third
        ' ends in the next one
        Run(Sub() MyProject.Forms.SetupForm.SmdrRegexTextBox.Text = SmdrRegex.Replace("(?<NameNumber>.{32}) ", "(?<NameNumber>\S+(?: \S+)*) *"))
        ' The regex set just above reads the name-number field as words joined by single spaces,
        ' followed by any blanks. With it, 5554321 followed only by the line end matches with an
        ' empty name, and this record yields the name NEW YORK NY and the account code 4410.
        Dim split As String = "O 12/16 10:01 00:12:10 001 203  12125559876 NEW YORK NY          4410"
        ' Substring(0, 20) is "O 12/16 10:01 00:12:", cut inside the duration. The first read
        ' therefore ends in a partial line that must wait for the rest and its CR LF in the next
        ' write.
        Write("O 12/16 09:15 00:00:45 002 202  5554321" & vbCrLf & "I 12/16 09:20 00:01:00 001 201  3015550000 ACME CORP" & vbCrLf & split.Substring(0, 20))
        Write(split.Substring(20) & vbCrLf)
        ' That is 5 calls from the first batch plus these 3.
        WaitFor(Function() StoredCalls().Count = 8)
        calls = StoredCalls()
        Assert.Equal(New String() {"3015554321", "3015550000", "2125559876"}, calls.Skip(5).Select(Function(c) c.PhoneNum).ToArray)
        Assert.Equal(New String() {"", "ACME CORP", "NEW YORK NY"}, calls.Skip(5).Select(Function(c) c.Name).ToArray)
    End Sub

    <Fact>
    Public Sub ARecordThatFailsIsDroppedAndTheGridKeepsTenRows()
        Dim folder As String = StartConnected()
        ' This line does not match the regex. Only the 11 good records that follow are stored, so
        ' the count waited for is 11, not 12, and the failure goes to debug.log.
        Send("not an SMDR record")
        ' These are extensions 201 to 211 and numbers 3015550001 to 3015550011.
        Send(Enumerable.Range(1, 11).Select(Function(i) Record("O", CStr(200 + i), "30155500" & i.ToString("00"))).ToArray)
        WaitFor(Function() StoredCalls().Count = 11)

        ' Of 11 calls the grid keeps 10. The oldest, extension 201, is dropped, so row 0 holds
        ' 202.
        Assert.Equal(10, Run(Function() main.Last10CallsDataGridView.Rows.Count))
        Assert.Equal("202", GridRow(0)(4))
        Assert.Contains("Failed processing SMDR record", File.ReadAllText(folder & "debug.log"))
    End Sub

    ''' <summary>
    ''' Starts the program again on the same data; the PBX sends the records as soon as the
    ''' program connects, while the start still shows the trial notice.
    ''' </summary>
    Private Sub RestartWhilePbxSends(ByVal folder As String, ByVal ParamArray records() As String)
        ' The accept runs on another task so the test's end can take the connection and send while
        ' Restart is still running. Wait makes sure every record was written before the caller
        ' checks.
        Dim sending As Task = Task.Run(Sub()
                                           pbx = listener.AcceptTcpClient()
                                           Send(records)
                                       End Sub)
        Restart(folder)
        sending.Wait()
    End Sub

    ''' <summary>Drops the PBX's connection and starts the program again on the same data.</summary>
    Private Sub Restart(ByVal folder As String)
        ' The old connection is closed before the program starts again on the same folder, so the
        ' next accept takes the new program's connection.
        pbx.Close()
        StartProgram(folder)
        main = Run(Function() MyProject.Forms.MainForm)
    End Sub

    <Fact>
    Public Sub RecordsSentWhileTheProgramStartsAreStored()
        Dim folder As String = StartConnected()
        RestartWhilePbxSends(folder, Record("I", "201", "3015551234 SMITH JOHN"))
        WaitFor(Function() main.Last10CallsDataGridView.Rows.Count = 1)
        Assert.Equal("3015551234", StoredCalls().Single.PhoneNum)
    End Sub

    <Fact>
    Public Sub WithStartMinimizedSavedTheStartRunsOnceAndStoresCalls()
        Dim folder As String = StartConnected()
        WhenShown("Setup", Sub(f)
                               CType(f, SetupForm).StartMinimizedCheckBox.Checked = True
                               Press(f, "Save")
                           End Sub)
        Click(main, "SetupButton")
        Dim title As String = Run(Function() main.Text)
        ' Save connects anew
        pbx = listener.AcceptTcpClient()
        ' Cleared right before the restart, so the check below sees only what this start records:
        ' the single trial notice.
        Seen.Clear()
        RestartWhilePbxSends(folder, Record("I", "201", "3015551234 SMITH JOHN"))
        WaitFor(Function() main.Last10CallsDataGridView.Rows.Count = 1)
        Assert.Equal("3015551234", StoredCalls().Single.PhoneNum)
        Assert.Equal(New String() {"Trial Version"}, Seen)
        Assert.Equal(title, Run(Function() main.Text))
    End Sub

    <Fact>
    Public Sub TrialDatabaseOver500KBStopsStoringOnTheNextStart()
        Dim folder As String = StartConnected()
        ' 512001 bytes is one byte over 500 KB (500 × 1024 = 512000). The size check is made at
        ' start, so the program is restarted to apply it.
        Using db As New FileStream(folder & "calls.sdf", FileMode.Open)
            db.SetLength(512001)
        End Using
        Restart(folder)
        pbx = listener.AcceptTcpClient()

        Send(Record("I", "201", "3015551234 SMITH JOHN"))
        ' The record still reaches the status line, yet nothing is stored.
        WaitFor(Function() main.ToolStripStatusLabel.Text.StartsWith("SMDR data received: I"))
        Assert.Empty(StoredCalls())
    End Sub

    <Fact>
    Public Sub ThirtyMinutesWithoutDataReconnects()
        StartConnected()
        ' each tick stands for a minute
        Run(Sub() main.SmdrActivityTimer.Interval = 20)
        ' With 20 ms ticks, thirty of them pass in about 0.6 s. A Read that returns 0 means the
        ' program has closed its end of the line.
        Assert.Equal(0, pbx.GetStream.Read(New Byte(0) {}, 0, 1))
        Using again As TcpClient = listener.AcceptTcpClient()
            Assert.True(again.Connected)
        End Using
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Stopping the listener frees its port once each test ends.
        If pbx IsNot Nothing Then pbx.Close()
        listener.Stop()
    End Sub
End Class
