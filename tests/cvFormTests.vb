''' <summary>
''' Drives cvForm as a user would. The constructor installs a WindowsFormsSynchronizationContext so
''' the worker's progress and completion callbacks run on the test thread. Clicks go through
''' PerformClick, and because SearchDlg.ShowDialog blocks until RunWorkerCompleted closes it, the
''' assertions after a click see the finished search. Message boxes are answered by Answering's
''' timer, which ticks inside the modal loops, and its Tag counts the answers given. One test starts
''' the built program under mono and checks only that it keeps running.
''' </summary>
Public Class cvFormTests

    ' The callbacks of cvForm's worker come back to this thread, to the same SearchDlg.
    Public Sub New()
        Threading.SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext())
    End Sub

    ' Answers each message box with the next of answers while the search runs; counts them.
    Private Shared Function Answering(ParamArray answers As DialogResult()) As Timer
        ' Tag starts at 0 and serves both as the index into answers and as the count of boxes
        ' answered.
        Dim timer As New Timer With {.Interval = 100, .Tag = 0}
        AddHandler timer.Tick, Sub()
                                   For Each box As Form In Application.OpenForms
                                       ' Only forms from other assemblies, such as message boxes,
                                       ' are answered, so cvForm's own SearchDlg is left open;
                                       ' setting DialogResult closes the modal box.
                                       If box.GetType().Assembly IsNot GetType(cvForm).Assembly AndAlso box.Visible Then
                                           box.DialogResult = answers(timer.Tag)
                                           timer.Tag += 1
                                           Exit For
                                       End If
                                   Next
                               End Sub
        timer.Start()
        Return timer
    End Function

    <Fact>
    Public Sub The_program_starts_with_its_main_window()
        Dim exe As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "WiFiModuleUtility.exe")
        Using program As Process = Process.Start("mono", """" & exe & """")
            ' WaitForExit returning False means the program was still running after four seconds
            ' rather than failing at start; Kill then ends it.
            Assert.False(program.WaitForExit(4000))
            program.Kill()
        End Using
    End Sub

    <Fact>
    Public Sub Search_lists_each_module_that_answers_once()
        Using form As New cvForm()
            form.Show()
            form.txtIp.Text = "127.0.0.1"
            form.btnSearch.PerformClick()
            ' The list is sorted because answers arrive in no fixed order, and ProgressChanged's
            ' Contains check keeps each address to one entry.
            Assert.Equal(New Object() {"127.0.0.2", "127.0.0.3"}, form.lbIps.Items.Cast(Of Object).OrderBy(Function(ip) ip).ToArray())
            Assert.False(Global.WiFi_Module_Utility.My.MyProject.Forms.SearchDlg.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub A_bad_PC_address_gives_a_message()
        Using form As New cvForm(), answer As Timer = Answering(DialogResult.OK)
            form.Show()
            ' "PC" is no IPv4 address, so the worker fails and RunWorkerCompleted shows the error,
            ' which is the one box answered, and nothing is listed.
            form.txtIp.Text = "PC"
            form.btnSearch.PerformClick()
            Assert.Equal(1, answer.Tag)
            Assert.Empty(form.lbIps.Items)
        End Using
    End Sub

    <Fact>
    Public Sub Stop_ends_the_search_on_Yes_only()
        ' SearchDlg's Stop acts on the default cvForm, as in the program.
        Dim form As cvForm = Global.WiFi_Module_Utility.My.MyProject.Forms.cvForm
        Dim dlg As SearchDlg = Global.WiFi_Module_Utility.My.MyProject.Forms.SearchDlg
        Dim goesOn, cancelled As Boolean
        AddHandler form.BackgroundWorker1.RunWorkerCompleted, Sub(sender, e) cancelled = e.Cancelled
        ' The stopper clicks Stop 300 ms in, well inside the worker's 255 steps of at least 10 ms
        ' each. The first question is answered No, and the search goes on with both modules
        ' listed; the stopper then restarts, and the second click is answered Yes.
        Using answer As Timer = Answering(DialogResult.No, DialogResult.Yes), stopper As New Timer With {.Interval = 300}
            AddHandler stopper.Tick, Sub()
                                         stopper.Stop()
                                         dlg.Button1.PerformClick()
                                         If answer.Tag = 1 Then
                                             goesOn = dlg.Visible AndAlso form.BackgroundWorker1.IsBusy AndAlso form.lbIps.Items.Count = 2
                                             stopper.Start()
                                         End If
                                     End Sub
            form.Show()
            form.txtIp.Text = "127.0.0.1"
            stopper.Start()
            form.btnSearch.PerformClick()
            Assert.True(goesOn)
            Assert.Equal(2, answer.Tag)
            Assert.Empty(form.lbIps.Items)
            Assert.False(dlg.Visible)
            ' The cancelled worker ends on this thread.
            While form.BackgroundWorker1.IsBusy
                Application.DoEvents()
            End While
            Assert.True(cancelled)
        End Using
    End Sub

End Class
