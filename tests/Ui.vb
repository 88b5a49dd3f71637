Imports System.Threading
Imports Magnify_1._5.My

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the program's forms on one UI thread, as the program does, and answers its dialogs as a
''' user would: a Windows Forms timer on that thread acts on each form whose caption is awaited.
''' </summary>
Friend Module Ui

    Private uiControl As Control
    Private uiThread As Thread
    Private started As MainForm
    Private ReadOnly awaited As New Dictionary(Of String, Action(Of Form))
    Private ReadOnly handled As New HashSet(Of Form)
    ''' <summary>Captions of the dialogs that were shown and acted on, in order.</summary>
    Friend ReadOnly Seen As New List(Of String)

    Private Sub EnsureStarted()
        If uiControl IsNot Nothing Then Return
        Dim ready As New ManualResetEvent(False)
        uiThread = New Thread(
            Sub()
                uiControl = New Control
                uiControl.CreateControl()
                Dim timer As New System.Windows.Forms.Timer With {.Interval = 50}
                AddHandler timer.Tick, AddressOf ActOnShownForms
                timer.Start()
                ready.Set()
                System.Windows.Forms.Application.Run()
            End Sub)
        uiThread.IsBackground = True
        uiThread.SetApartmentState(ApartmentState.STA)
        uiThread.Start()
        ready.WaitOne()
        AddHandler AppDomain.CurrentDomain.DomainUnload, AddressOf StopProgram
    End Sub

    ''' <summary>
    ''' When the tests are done, closes the last started main window, answering Yes, disposes its
    ''' forms and ends the UI thread, so that unloading the tests' AppDomain aborts nothing of the
    ''' program.
    ''' </summary>
    Private Sub StopProgram(ByVal sender As Object, ByVal e As EventArgs)
        Try
            If Run(Function() started IsNot Nothing AndAlso Not started.IsDisposed) Then
                Answer("Exit Magnify Call Reporting?", "Yes")
                Run(Sub() started.Close())
            End If
            uiControl.BeginInvoke(New Action(Sub()
                                                 ThrowAwayForms()
                                                 System.Windows.Forms.Application.ExitThread()
                                             End Sub))
            If uiThread.Join(60000) Then Return
        Catch ex As TimeoutException
        End Try
        ' a failed test left the program stuck on the UI thread, where no unload can end it
        Environment.Exit(1)
    End Sub

    ''' <summary>
    ''' Disposes the last start's forms and closes its connection, so that no form is left to Mono's
    ''' finalizer, which lays out its controls with fonts that may already be finalized.
    ''' </summary>
    Private Sub ThrowAwayForms()
        If started IsNot Nothing AndAlso Not started.IsDisposed Then started.netConnect.Close()
        With MyProject.Forms
            .MainForm = Nothing
            .SetupForm = Nothing
            .PurgeForm = Nothing
            .ReportParametersForm = Nothing
            .BrowserForm = Nothing
        End With
    End Sub

    Private Sub ActOnShownForms(ByVal sender As Object, ByVal e As EventArgs)
        ' Mono lists a form in OpenForms only the first time it is shown, so the dialogs are added
        Dim dialogs() As Form = {MyProject.Forms.SetupForm, MyProject.Forms.PurgeForm, MyProject.Forms.ReportParametersForm}
        For Each f As Form In System.Windows.Forms.Application.OpenForms.Cast(Of Form).Concat(dialogs).Distinct.ToList
            Dim act As Action(Of Form) = Nothing
            If Not f.Visible OrElse Not f.IsHandleCreated OrElse handled.Contains(f) Then Continue For
            If f.Text = "Trial Version" Then
                act = Sub(box) Press(box, "OK")
            ElseIf awaited.TryGetValue(f.Text, act) Then
                awaited.Remove(f.Text)
            Else
                Continue For
            End If
            Seen.Add(f.Text)
            handled.Add(f)
            ' posted, so that this tick ends and the next one can answer a dialog the action opens
            uiControl.BeginInvoke(act, f)
        Next
    End Sub

    ''' <summary>When a form with this caption is shown (again), acts on it once.</summary>
    Friend Sub WhenShown(ByVal caption As String, ByVal act As Action(Of Form))
        Run(Sub()
                awaited(caption) = act
                handled.RemoveWhere(Function(f) f.Text = caption)
            End Sub)
    End Sub

    ''' <summary>When a message box with this caption is shown, presses the button.</summary>
    Friend Sub Answer(ByVal caption As String, ByVal button As String)
        WhenShown(caption, Sub(box) Press(box, button))
    End Sub

    Friend Sub Press(ByVal f As Control, ByVal button As String)
        For Each c As Control In f.Controls
            If TypeOf c Is Button AndAlso c.Text.Replace("&", "") = button Then
                CType(c, Button).PerformClick()
                Return
            End If
        Next
        Throw New InvalidOperationException("No button " & button & " on " & f.Text)
    End Sub

    ''' <summary>Clicks the form's button of that name, as a user would.</summary>
    Friend Sub Click(ByVal f As Form, ByVal buttonName As String)
        Run(Sub() CType(f.Controls(buttonName), Button).PerformClick())
    End Sub

    ''' <summary>Runs the action on the UI thread and waits for it, dialogs it opens included.</summary>
    Friend Sub Run(ByVal act As Action)
        EnsureStarted()
        Dim result As IAsyncResult = uiControl.BeginInvoke(act)
        If Not result.AsyncWaitHandle.WaitOne(60000) Then Throw New TimeoutException("The UI did not finish")
        uiControl.EndInvoke(result)
    End Sub

    ''' <summary>Waits, with the UI running, until the condition holds on the UI thread.</summary>
    Friend Sub WaitFor(ByVal condition As Func(Of Boolean))
        Dim deadline As Date = Now.AddSeconds(20)
        Do Until Run(condition)
            If Now > deadline Then Throw New TimeoutException("The condition never held")
            Thread.Sleep(50)
        Loop
    End Sub

    Friend Function Run(Of T)(ByVal f As Func(Of T)) As T
        Dim value As T
        Run(Sub() value = f())
        Return value
    End Function

    ''' <summary>
    ''' Starts the program's main window as a fresh start does, with its data in dataFolder
    ''' (made new when Nothing), and returns that folder.
    ''' </summary>
    Friend Function StartProgram(Optional ByVal dataFolder As String = Nothing) As String
        If dataFolder Is Nothing Then dataFolder = Path.Combine(Path.GetTempPath(), "magnify-" & Guid.NewGuid.ToString("N")) & Path.DirectorySeparatorChar
        Run(Sub()
                ThrowAwayForms()
                appDataPath = dataFolder
                updateDatabaseUponSmdrArrival = True
                started = MyProject.Forms.MainForm
                started.Show()
            End Sub)
        Return dataFolder
    End Function
End Module
