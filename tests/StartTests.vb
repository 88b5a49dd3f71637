Imports Magnify_1._5.My

''' <summary>
''' The start, Setup and its licence check, the tray and closing (jobs 1, 4, 5 and 10).
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub StartShowsMainWindowAndCreatesDatabase()
        ' Seen is cleared first, so only the dialogs from this start are recorded.
        Seen.Clear()
        Dim folder As String = StartProgram()
        Dim main As MainForm = Run(Function() MyProject.Forms.MainForm)

        Assert.True(Run(Function() main.Visible))
        ' The database file appears in the new, empty data folder, so the start itself created it.
        Assert.True(File.Exists(folder & "calls.sdf"))
        Assert.Contains("Trial Version", Seen)
        Assert.Equal("Trial Version", Run(Function() MyProject.Forms.SetupForm.LicenseTypeLabel.Text))
    End Sub

    <Fact>
    Public Sub SetupSaveWritesPreferencesThatTheNextStartLoads()
        Dim folder As String = StartProgram()
        WhenShown("Setup", Sub(f)
                               Dim setup As SetupForm = CType(f, SetupForm)
                               setup.PortTextBox.Text = "4001"
                               setup.LocalAreaCodeTextBox.Text = "301"
                               setup.InternetLookupTextBox.Text = "http://lookup.example/?n="
                               Press(setup, "Save")
                           End Sub)
        Click(Run(Function() MyProject.Forms.MainForm), "SetupButton")
        Assert.True(File.Exists(folder & "Preferences.dat"))

        ' The program is restarted on the same folder, so the values can only come from
        ' Preferences.dat.
        StartProgram(folder)
        Assert.Equal("4001", Run(Function() MyProject.Forms.SetupForm.PortTextBox.Text))
        Assert.Equal("http://lookup.example/?n=", Run(Function() MyProject.Forms.SetupForm.InternetLookupTextBox.Text))
        ' The area code is a program variable, so it is read on the UI thread.
        Assert.Equal("301", Run(Function() localAreaCode))
    End Sub

    <Fact>
    Public Sub SetupCancelLeavesTheSavedValues()
        StartProgram()
        WhenShown("Setup", Sub(f)
                               CType(f, SetupForm).LocalAreaCodeTextBox.Text = "999"
                               Press(f, "Cancel")
                           End Sub)
        Click(Run(Function() MyProject.Forms.MainForm), "SetupButton")
        ' In a fresh folder nothing was saved, so the box shows an empty string once Cancel has
        ' dropped "999".
        Assert.Equal("", Run(Function() MyProject.Forms.SetupForm.LocalAreaCodeTextBox.Text))
    End Sub

    <Fact>
    Public Sub LicenceCodeThatDoesNotFitStaysTrial()
        StartProgram()
        ' Cleared after the start, so that Seen shows only what Save brings up.
        Seen.Clear()
        WhenShown("Setup", Sub(f)
                               CType(f, SetupForm).LicenseCodeTextBox.Text = "12345"
                               Press(f, "Save")
                           End Sub)
        Click(Run(Function() MyProject.Forms.MainForm), "SetupButton")
        Assert.Equal("Trial Version", Run(Function() MyProject.Forms.SetupForm.LicenseTypeLabel.Text))
        ' A code that does not fit brings the trial notice up again right after Setup, in that
        ' order.
        Assert.Equal(New String() {"Setup", "Trial Version"}, Seen)
    End Sub

    <Fact>
    Public Sub MinimizingTakesTheWindowOffTheTaskbarAndRunsNoPartOfTheStartAgain()
        Seen.Clear()
        StartProgram()
        Dim main As MainForm = Run(Function() MyProject.Forms.MainForm)
        Dim title As String = Run(Function() main.Text)
        ' as a user does, once the window manager has settled the new window: Mono, minimizing it
        ' before then, can take the window manager's late answers for the window it makes anew
        ' and bring that back to the taskbar
        System.Threading.Thread.Sleep(1000)
        Run(Sub() main.WindowState = FormWindowState.Minimized)
        ' The window is restored only once the program has taken it off the taskbar, which WaitFor
        ' polls for.
        WaitFor(Function() Not main.ShowInTaskbar)
        Run(Sub() main.OpenMainWindowToolStripMenuItem.PerformClick())
        Assert.Equal(title, Run(Function() main.Text))
        ' Only the trial notice of the start is listed, so restoring from the tray menu showed no
        ' start dialog again.
        Assert.Equal(New String() {"Trial Version"}, Seen)
    End Sub

    <Fact>
    Public Sub ClosingAsksNoKeepsRunningAndYesRemovesTheTrayIcon()
        StartProgram()
        Dim main As MainForm = Run(Function() MyProject.Forms.MainForm)
        Seen.Clear()
        ' With No, exiting from the tray menu asks once and then keeps the window open and
        ' visible.
        Answer("Exit Magnify Call Reporting?", "No")
        Run(Sub() main.ExitToolStripMenuItem.PerformClick())
        Assert.Equal(New String() {"Exit Magnify Call Reporting?"}, Seen)
        Assert.False(Run(Function() main.IsDisposed))
        Assert.True(Run(Function() main.Visible))

        Dim trayIconDisposed As Boolean = False
        ' A handler on the tray icon's Disposed event is added on the UI thread, to observe that
        ' closing removes the icon.
        Run(Sub() AddHandler main.NotifyIcon1.Disposed, Sub() trayIconDisposed = True)
        Answer("Exit Magnify Call Reporting?", "Yes")
        ' Closing the form directly goes through the same question. With Yes, both the form and
        ' the tray icon are disposed.
        Run(Sub() main.Close())
        Assert.True(Run(Function() main.IsDisposed))
        Assert.True(trayIconDisposed)
    End Sub
End Class
