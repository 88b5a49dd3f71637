Imports System.IO
Imports System.Data.Linq
Imports System.Data
Imports System.Windows.Forms
Imports System.Math
Imports System.Text.RegularExpressions
Imports System.Threading

Public Class MainForm

    Friend WithEvents netConnect As New WinsockModule.Winsock

    Public preferences As New Hashtable
    Private minutesElapsed As Integer = 0
    Private callsDb As Calls
    ' the start of a record whose line break has not arrived yet
    Private smdrRemainder As String = ""
   

    ''' <summary>
    ''' Members after the first count up from 1, giving 2 to 5.
    ''' </summary>
    Enum reportTypes As Integer
        ExtensionReport = 1
        LineReport
        PhoneNumReport
        AccountCodeReport
        DurationReport
    End Enum
    Private reportType As Integer
   

    Enum FormType As Integer
        Report = 1
        Help
    End Enum

    ''' <summary>
    ''' Update tasks which might take a while need to be called via invoke, so it can be checked if it's in a thread
    ''' </summary>
    Public Delegate Sub InitializeSubCallback()

    ''' <summary>
    ''' Update tasks which might take a while need to be called via invoke, so it can be checked if it's in a thread
    ''' </summary>
    Public Delegate Sub SetTextCallback(ByVal data As String)

    ''' <summary>
    ''' Handle data received via the asynchronously running network connection
    ''' </summary>
    Private Sub netConnect_DataArrival(sender As WinsockModule.Winsock, BytesTotal As Integer) Handles netConnect.DataArrival

        Dim newData As String = ""
        sender.GetData(newData)

        ' reset timeout counter
        minutesElapsed = 0

        ' Each record ends with a line break. A read may hold several records or part of one, so
        ' the text after the last line break is kept for the next read, and each record is
        ' handled on its own, without its line break, so the Setup regex sees it as one line.
        Dim records() As String = (smdrRemainder & newData).Split(New String() {vbCrLf}, StringSplitOptions.None)
        smdrRemainder = records(records.Length - 1)
        For Each newData In records.Take(records.Length - 1)
            Dbg("SMDR data received: " & newData)

            ' The appropriate way to update the GUI is to invoke it within a form.  Invoking is a type of message passing that ensures that the GUI only has a single thread accessing it at a time.
            Dim d As New SetTextCallback(AddressOf ProcessSmdrData)
            ' Invoke runs ProcessSmdrData on the UI thread and waits until it finishes.
            Me.Invoke(d, New Object() {newData})
        Next

    End Sub

    Private Sub ProcessSmdrData(ByVal data As String)

        ' update status bar 
        Me.ToolStripStatusLabel.Text = "SMDR data received: " & data

        ' Add data to database and datagridview, if desired

        If MiscModule.updateDatabaseUponSmdrArrival Then

            Try
                ' The pattern comes from Setup and must define the named groups read below. A
                ' group name it lacks gives an empty Value rather than an error.
                Dim m As Text.RegularExpressions.Match = Regex.Match(data, SetupForm.SmdrRegexTextBox.Text)

                Dim direction As String = m.Groups("Direction").Value
                Dim directionText As String = ""
                ' Any other direction code leaves the text empty.
                Select Case direction
                    Case "O"
                        directionText = "Out"
                    Case "I"
                        directionText = "In"
                    Case "T"
                        directionText = "Xfr"
                End Select

                ' The record carries no year, so the current year is added before parsing. The
                ' result is turned back into a string for the grid and parsed again for the
                ' database row. If the regex did not match, only the bare year is left and CDate
                ' throws.
                Dim timeStampString As String = CStr(CDate(m.Groups("Date").Value.Trim & "/" & Now.Year & " " & m.Groups("Time").Value))

                Dim duration As String = m.Groups("Duration").Value
                Dim durationInSeconds As Integer = ConvertDurationStringToSeconds(duration)
                Dim extNumString As String = m.Groups("Ext").Value.Trim
                ' An extension of "0" is stored and shown as blank.
                If extNumString = "0" Then extNumString = ""
                ' A number without a name may have no space after it: the space added here then
                ' makes the whole field the number and leaves the name blank.
                Dim NumberNameString As String = m.Groups("NameNumber").Value & " "
                Dim breakPosition As Integer = NumberNameString.IndexOf(" ")
                Dim phoneNumString As String = NumberNameString.Substring(0, breakPosition)
                Dim nameString As String = NumberNameString.Substring(breakPosition + 1).Trim
                Dim acctCodeString = m.Groups("AcctCode").Value.Trim
                Dim lineString = m.Groups("Line").Value.Trim

                ' calls NumberName merge, which could be the info when an external call comes in without Caller ID
                If phoneNumString.Contains("P") Then
                    ' The text from the first "P" onward becomes the name. For example, "123P45"
                    ' gives phone "123" and name "P45".
                    nameString = phoneNumString.Substring(phoneNumString.IndexOf("P"))
                    phoneNumString = phoneNumString.Substring(0, phoneNumString.IndexOf("P"))
                End If

                ' Anything but a call to one of the local area code numbers should be in format:  1 NXX YYY ZZZZ
                Select Case phoneNumString.Length
                    Case 7
                        ' don't really know if this is right, but I think it's better than just blank
                        phoneNumString = localAreaCode & phoneNumString
                    Case 11
                        ' strip leading 1
                        phoneNumString = phoneNumString.Substring(1)
                End Select

                Dim phoneNumDispayString As String = phoneNumString

                ' Only the stored value is cut to 20 characters. The display string keeps the full
                ' number.
                If phoneNumString.Length > 20 Then
                    ' longer numbers gave an error on insert
                    phoneNumString = phoneNumString.Substring(0, 20)

                End If

                ' "5551234" shows as "555-1234" and "5551234567" as "(555) 555-1234". A
                ' non-numeric value throws here and is shown unformatted.
                Try
                    Select Case phoneNumString.Length
                        Case 7
                            Dim phoneNumber As Integer = CType(phoneNumString, Integer)
                            phoneNumDispayString = phoneNumber.ToString(format:="###-####")
                        Case 10
                            Dim phoneNumber As Long = CType(phoneNumString, Long)
                            phoneNumDispayString = phoneNumber.ToString(format:="(###) ###-####")
                    End Select
                Catch ex As Exception
                End Try


                ' make sure there are never more than 10 rows in the Last10DataGrid control
                If Me.Last10CallsDataGridView.Rows.Count = 10 Then Me.Last10CallsDataGridView.Rows.RemoveAt(0)
                ' make new row now
                Me.Last10CallsDataGridView.Rows.Add(New String() {directionText, timeStampString, duration, lineString, extNumString, phoneNumDispayString, nameString, acctCodeString})

                ' create a new row in the database
                Dim newCallRow As New Calls1

                ' add new row to database
                newCallRow.AcctCode = acctCodeString
                newCallRow.Direction = directionText
                newCallRow.Duration = durationInSeconds
                newCallRow.ExtNum = extNumString
                newCallRow.LineNum = lineString
                newCallRow.Name = nameString
                newCallRow.PhoneNum = phoneNumString
                newCallRow.TimeStamp = CType(timeStampString, DateTime)
                Dbg(newCallRow.PhoneNum & "    " & newCallRow.PhoneNum.Length)
                callsDb.Calls1.InsertOnSubmit(newCallRow)

                ' A failed SubmitChanges leaves the insert pending in the context, so the handler
                ' below throws the context away and opens a new one; reusing it would retry the
                ' failed row with every later call.
                callsDb.SubmitChanges()

            Catch ex As Exception
                Dbg("Failed processing SMDR record: " & ex.Message)
                Try
                    callsDb.Connection.Close()
                    callsDb.Dispose()
                    callsDb = New Calls("Data Source = " & dbPath)
                Catch exx As Exception
                    Dbg("Tried reopening database, but failed: " & exx.Message)
                End Try
            End Try

        End If
    End Sub

    ''' <summary>
    ''' Convert string of form 00:09:20 into ... :)
    ''' </summary>
    ''' <param name="dur"></param>
    Private Function ConvertDurationStringToSeconds(ByVal dur As String) As Integer
        Dim hh As Integer = 0
        Dim mm As Integer = 0
        Dim ss As Integer = 0

        Try
            Dim m As Match = Regex.Match(dur, "(?<HH>\d+):(?<MM>\d+):(?<SS>\d+)")
            hh = CType(m.Groups("HH").Value, Integer)
            mm = CType(m.Groups("MM").Value, Integer)
            ss = CType(m.Groups("SS").Value, Integer)
        Catch ex As Exception

        End Try

        ' "00:09:20" gives 0*3600 + 9*60 + 20 = 560. A string that does not match makes the first
        ' conversion throw, so the result is 0.
        Return (hh * 3600) + (mm * 60) + ss
    End Function

    Private Sub ConnectToPBX()

        ' connect to the SMDR port on the pbx
        If netConnect.GetState <> WinsockModule.WinsockStates.Closed Then
            netConnect.Close()
            Dbg("Closing current network connection")
        End If
        ' a record cut off by the old connection would spoil the first one on the new
        smdrRemainder = ""
        ' This sleep blocks the UI thread for one second on every reconnect, including those
        ' started by the timer.
        Thread.Sleep(1000)
        ' With no IP address or port set, no connection is attempted.
        If SetupForm.IpAddressTextBox.Text.Length > 0 AndAlso SetupForm.PortTextBox.Text.Length > 0 Then
            netConnect.RemoteIP = SetupForm.IpAddressTextBox.Text
            netConnect.RemotePort = CType(SetupForm.PortTextBox.Text, Integer)
            ' The local port is set to the same number as the remote port.
            netConnect.LocalPort = netConnect.RemotePort
            Try
                Dbg("Attempting to open network connection")
                netConnect.Connect()
                Dbg("Connected to " & SetupForm.IpAddressTextBox.Text)
            Catch ex As Exception
                Dbg("Failed to open network connection: " & ex.Message)
            End Try

        End If
    End Sub


    Public Sub ShowBrowser(ByVal formTypeDesired As Integer)
        ' The form is closed before it is set up again. An unknown form type shows it with only
        ' the earlier settings.
        BrowserForm.Close()

        Select Case formTypeDesired
            Case FormType.Report
                BrowserForm.Text = "Call Report"
                BrowserForm.SaveButton.Visible = True
                BrowserForm.WebBrowser1.Navigate(appDataPath & "report.htm")
            Case FormType.Help
                BrowserForm.Text = "Help"
                BrowserForm.SaveButton.Visible = False
                BrowserForm.WebBrowser1.Navigate(App_Path() & "index.htm")
        End Select

        BrowserForm.Show()
    End Sub

    Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Dim dResult As DialogResult = MessageBox.Show("Are you sure you want to quit?  Call data cannot be collected if you exit now.", _
                                                      "Exit Magnify Call Reporting?", _
                                                      MessageBoxButtons.YesNo, _
                                                      MessageBoxIcon.Warning)

        If dResult = DialogResult.Yes Then
            Dbg("User closing program or Windows shutting down....")

            ' disconnect from SMDR
            If netConnect.GetState <> WinsockModule.WinsockStates.Closed Then
                netConnect.Close()
                Dbg("Closed network connection")
            End If
            ' for Mono, whose NotifyIcon is not added to components: left to its finalizer, it
            ' waits on the tray at exit and the process spins
            NotifyIcon1.Dispose()

        Else
            ' Every close path, including Windows shutdown, asks first. Answering No keeps the
            ' program running.
            e.Cancel = True
        End If

    End Sub


    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Text = Me.Text & " " & Application.ProductVersion


        If Not Directory.Exists(appDataPath) Then
            ' First create a folder in the ApplicationData area of the user's profile
            Try
                Directory.CreateDirectory(appDataPath)
                Dbg("Created application data folder")
            Catch ex As Exception
                Dbg("Failed to create application data folder: " & ex.Message)
            End Try
        End If

        ' Move debug log to debug2.log if it exists
        If IO.File.Exists(appDataPath & "debug.log") Then
            Try
                ' File.Move fails if the target exists, so the old debug2.log is deleted first.
                ' Only one previous log is kept.
                File.Delete(appDataPath & "debug2.log")
            Catch ex As Exception

            End Try

            Try
                File.Move(appDataPath & "debug.log", appDataPath & "debug2.log")
            Catch ex As Exception
                ' no need for alerting user, or writing to the log right now?
            End Try

        End If

        ' get options
        ' open preferences.dat

        Try
            DeserializeHashTable(appDataPath & "Preferences.dat", preferences)
            PopulateControlValuesFromHash(SetupForm, preferences)
        Catch ex As Exception
            Dbg(ex.Message)
        End Try

        ' note preference
        If SetupForm.StartMinimizedCheckBox.Checked = True Then
            Dbg("Minimizing main form per end user preference")
            ' for Mono, where Resize then makes the window anew before it is first shown and never
            ' returns: there it starts shown
            If Type.GetType("Mono.Runtime") Is Nothing Then Me.WindowState = FormWindowState.Minimized
        End If

        ' Preferences must be loaded into SetupForm before this call, because InitializeProg reads
        ' its fields.
        InitializeProg()

        ' initialize report date/time DateTimePickers

        ReportParametersForm.fromTimeDateTimePicker.Value = CDate(Now.ToShortDateString & " 00:00:00")
        ReportParametersForm.toTimeDateTimePicker.Value = CDate(Now.ToShortDateString & " 23:59:59")

    End Sub


    Public Sub InitializeProg()

        localAreaCode = SetupForm.LocalAreaCodeTextBox.Text.Trim
        ' The area code must be exactly three digits; anything else is treated as none.
        If localAreaCode.Length <> 3 OrElse Not Integer.TryParse(localAreaCode, Nothing) Then localAreaCode = ""


        ' This lets the form paint before the blocking connect and database work.
        Application.DoEvents()


        ' Connect to PBX if IP address provided

        ConnectToPBX()

        If netConnect.GetState <> WinsockModule.WinsockStates.Closed Then
            ToolStripStatusLabel.Text = "Connected to " & SetupForm.IpAddressTextBox.Text
        Else
            Dbg("Failed to connect to " & SetupForm.IpAddressTextBox.Text)
        End If


        ' open database from setup form specification, try creating a new datababase if error, or not exists

        ' default for now (2/16/2013)
        dbPath = SetupForm.DatabaseLocationTextBox.Text.Trim
        callsDb = Nothing

        If dbPath = "" Then
            ' if dbPath = "" then open in appData, that's essentially defaulting to C: root, but career end user won't have access to that
            dbPath = appDataPath & "calls.sdf"
            callsDb = New Calls("Data Source = " & dbPath)
            If Not File.Exists(dbPath) Then
                Try
                    callsDb.CreateDatabase()
                Catch ex As Exception
                    MessageBox.Show("Failed to create database: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Dbg("failed to create database: " & ex.Message)
                End Try
            End If
        Else
            ' else open in specified location, if not exists create
            ' first make sure path ends with \calls.sdf, then check if it file exists
            If Not dbPath.EndsWith(".sdf") Then
                If Not dbPath.EndsWith("\") Then
                    dbPath &= "\"
                End If
                dbPath &= "calls.sdf"
            End If

            Dim constring As String = "Data Source = " & dbPath
            If Not File.Exists(dbPath) Then
                Try
                    callsDb = New Calls(constring)
                    callsDb.CreateDatabase()
                Catch ex As Exception
                    MessageBox.Show("Failed to create database: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Dbg("failed to create database: " & ex.Message)
                    ' total failure, default to calls.sdf in the application data folder
                    dbPath = appDataPath & "calls.sdf"
                    callsDb = New Calls("Data Source = " & dbPath)
                    If Not File.Exists(dbPath) Then
                        Try
                            callsDb.CreateDatabase()
                        Catch exx As Exception
                            MessageBox.Show("Failed to create database: " & exx.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            Dbg("failed to create database: " & exx.Message)
                        End Try
                    End If
                End Try
            Else
                callsDb = New Calls("Data Source = " & dbPath)
            End If
        End If


        ' This takes the system folder path up to and including its first backslash, so
        ' "C:\Windows\system32" gives "C:\".
        Dim driveLetter As String = Environment.GetFolderPath(Environment.SpecialFolder.System).Substring(0, Environment.GetFolderPath(Environment.SpecialFolder.System).IndexOf("\") + 1)

        Dbg("User's main drive letter is", driveLetter)

        Dbg("Checking serial number")

        ' got hard drive serial #
        driveSerialNum = DriveSerial(driveLetter)
        Dbg("Hard drive serial number is", driveSerialNum.ToString)
        ' The serial can be negative, so its absolute value is shown.
        SetupForm.SerialNumberLabel.Text = CStr(Abs(driveSerialNum))

        Dbg("Determine whether trial version and update SetupForm")
        Dim trialVersion As Boolean = False
        Try

            ' The key is accepted if it equals the value derived from the drive serial or is one
            ' above or below it. Text that is not a number throws, and the catch treats the copy
            ' as a trial.
            If CDbl(SetupForm.LicenseCodeTextBox.Text) = Abs(Int(314159265 * Math.Cos(CType(driveSerialNum, Double)))) OrElse _
                CDbl(SetupForm.LicenseCodeTextBox.Text) - 1 = Abs(Int(314159265 * Math.Cos(CType(driveSerialNum, Double)))) OrElse _
                CDbl(SetupForm.LicenseCodeTextBox.Text) + 1 = Abs(Int(314159265 * Math.Cos(CType(driveSerialNum, Double)))) Then
                ' license key entered matches formed key, it's ok
                SetupForm.LicenseTypeLabel.Text = "Standard Version"
            Else
                trialVersion = True
                SetupForm.LicenseTypeLabel.Text = "Trial Version"
            End If

        Catch ex As Exception
            trialVersion = True
            SetupForm.LicenseTypeLabel.Text = "Trial Version"
        End Try

        If trialVersion Then
            SetupForm.LicenseTypeLabel.Text = "Trial Version"
            MessageBox.Show("You are running a trial version." & vbCrLf & _
                            "Call database size will be limited to 500 KB." & vbCrLf & _
                            "Enter Setup if you wish to enter a license key.", "Trial Version", MessageBoxButtons.OK, MessageBoxIcon.Information)


            If IO.File.Exists(dbPath) Then
                Dim dbFileInfo As New IO.FileInfo(dbPath)
                ' 512000 bytes is 500 KB (500 x 1024). The size is checked once per InitializeProg
                ' call, so a database that passes the limit while running keeps accepting records
                ' until the next start.
                If dbFileInfo.Length > 512000 Then
                    updateDatabaseUponSmdrArrival = False
                End If
            End If
        End If

    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Me.Close()

    End Sub

    Private Sub OpenMainWindowToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenMainWindowToolStripMenuItem.Click
        If Me.WindowState = FormWindowState.Minimized Then Me.WindowState = FormWindowState.Normal
        Me.Activate()
    End Sub

    Private Sub NotifyIcon1_MouseDoubleClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles NotifyIcon1.MouseDoubleClick
        If Me.WindowState = FormWindowState.Minimized Then Me.WindowState = FormWindowState.Normal
        Me.Activate()
    End Sub

    Private Sub MainForm_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        If Me.WindowState = FormWindowState.Minimized Then
            ' While minimized, the window is reached only through the tray icon's double-click or
            ' menu.
            Me.ShowInTaskbar = False
        Else
            Me.ShowInTaskbar = True
        End If
    End Sub

    Private Sub ReportButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReportButton.Click
        If ReportParametersForm.ShowDialog <> Windows.Forms.DialogResult.OK Then Exit Sub
        ShowBrowser(FormType.Report)
    End Sub

    Private Sub SetupButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetupButton.Click
        ' deserialize and populate options

        Try
            ' Controls are reloaded from the saved file each time Setup opens.
            DeserializeHashTable(appDataPath & "Preferences.dat", preferences)
            PopulateControlValuesFromHash(SetupForm, preferences)
        Catch ex As Exception
            Dbg(ex.Message)
        End Try

        SetupForm.ShowDialog()
    End Sub

    Private Sub HelpButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpUserButton.Click
        ShowBrowser(FormType.Help)
    End Sub


    Private Sub SmdrActivityTimer_Tick(sender As System.Object, e As System.EventArgs) Handles SmdrActivityTimer.Tick
        minutesElapsed += 1

        ' The timer ticks every 60000 ms, so a reconnect happens on the 31st minute without data.
        If minutesElapsed > 30 Then
            ' if no data received in past 30 minutes, trigger reconnecting to the PBX
            ConnectToPBX()
            minutesElapsed = 0
        End If
    End Sub
End Class
