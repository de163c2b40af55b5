''' <summary>
''' Shows a running count of seconds while a search runs and lets the user cancel it. Showing the
''' dialog resets the counter and starts the SearchTime timer, and each tick adds one and updates
''' the label. Confirming stop disables the timer, asks cvForm.BackgroundWorker1 to cancel, clears
''' cvForm.lbIps and closes the dialog.
''' </summary>
Public Class SearchDlg

    Private m_timeCount As Integer

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        Dim isOk As Integer
        isOk = MessageBox.Show("Do you want to stop searching ?", "System Message", MessageBoxButtons.YesNo)
        If isOk = DialogResult.Yes Then
            Me.SearchTime.Enabled = False
            ' CancelAsync only requests cancellation and the worker has to notice it, so the list
            ' is cleared straight away rather than waiting for the worker to end.
            cvForm.BackgroundWorker1.CancelAsync()
            cvForm.lbIps.Items.Clear()
            Me.Close()
        End If
        
    End Sub

    Private Sub SearchDlg_Shown(sender As System.Object, e As System.EventArgs) Handles Me.Shown
        ' The reset is done here rather than at load, so each showing counts from zero.
        m_timeCount = 0
        Me.SearchTime.Enabled = True
    End Sub

    Private Sub SearchTime_Tick(sender As System.Object, e As System.EventArgs) Handles SearchTime.Tick

        m_timeCount = m_timeCount + 1

        Me.lTime.Text = "Search Time : " & m_timeCount & " sec."


    End Sub

    Private Sub SearchDlg_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        Dim iconPath As String = Application.StartupPath + "\default.ico"
        If (IO.File.Exists(iconPath) = True) Then
            Me.Icon = New Icon(iconPath)
        End If
    End Sub
End Class
