Public Class cvForm

    ' The UDP port the modules listen on for the search broadcast.
    Private Const SEARCH_PORT As Integer = 1500

    ''' <summary>
    ''' Starts the search with the typed PC address; SearchDlg shows it until the worker ends.
    ''' </summary>
    Private Sub btnSearch_Click(sender As System.Object, e As System.EventArgs) Handles btnSearch.Click
        lbIps.Items.Clear()
        BackgroundWorker1.RunWorkerAsync(txtIp.Text)
        SearchDlg.ShowDialog()
    End Sub

    ''' <summary>
    ''' Broadcasts makeBroadcastBuffer's packet, then in 255 short steps reports the step and the
    ''' address of each module that answers. It touches no form.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(sender As System.Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        Dim buffer As Byte() = UtilSet.makeBroadcastBuffer(e.Argument)
        Dim broadcast As New Net.IPAddress(New Byte() {buffer(6), buffer(7), buffer(8), buffer(9)})
        Dim from As Net.IPEndPoint = Nothing
        Using udp As New Net.Sockets.UdpClient()
            udp.EnableBroadcast = True
            udp.Send(buffer, buffer.Length, New Net.IPEndPoint(broadcast, SEARCH_PORT))
            For i As Integer = 1 To 255
                If BackgroundWorker1.CancellationPending Then
                    e.Cancel = True
                    Exit For
                End If
                Threading.Thread.Sleep(10)
                BackgroundWorker1.ReportProgress(i)
                While udp.Available > 0
                    udp.Receive(from)
                    BackgroundWorker1.ReportProgress(i, from.Address.ToString())
                End While
            Next
        End Using
    End Sub

    Private Sub BackgroundWorker1_ProgressChanged(sender As System.Object, e As System.ComponentModel.ProgressChangedEventArgs) Handles BackgroundWorker1.ProgressChanged
        SearchDlg.pbScan.Value = e.ProgressPercentage
        If e.UserState IsNot Nothing AndAlso Not lbIps.Items.Contains(e.UserState) Then
            lbIps.Items.Add(e.UserState)
        End If
    End Sub

    Private Sub BackgroundWorker1_RunWorkerCompleted(sender As System.Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        SearchDlg.Close()
        If e.Error IsNot Nothing Then
            MessageBox.Show(e.Error.Message, "System Message")
        End If
    End Sub

    ''' <summary>
    ''' Sends the chosen files to the selected devices through UpdateDlg and shows the outcome.
    ''' </summary>
    Private Sub btnUpdate_Click(sender As System.Object, e As System.EventArgs) Handles btnUpdate.Click
        If lbIps.SelectedItems.Count = 0 Then
            MessageBox.Show("Please select a device.", "System Message")
            Return
        End If
        Dim dlg As New OpenFileDialog()
        dlg.Multiselect = True
        If dlg.ShowDialog() <> DialogResult.OK Then
            Return
        End If
        Dim root As String = IO.Path.GetDirectoryName(dlg.FileName) & IO.Path.DirectorySeparatorChar
        Dim files As String() = dlg.SafeFileNames
        If lbIps.SelectedItems.Count = 1 Then
            MessageBox.Show(lbIps.SelectedItem & "," & UpdateDlg.updateDevice(root, lbIps.SelectedItem, files), "System Message")
        Else
            Dim ips As List(Of String) = lbIps.SelectedItems.Cast(Of String).ToList()
            MessageBox.Show(String.Join(vbCrLf, UpdateDlg.updateDevices(root, ips, files)), "System Message")
        End If
    End Sub
End Class
