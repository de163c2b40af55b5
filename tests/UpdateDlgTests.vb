Public Class UpdateDlgTests

    ''' <summary>
    ''' MODULES names the folder with one subfolder per device address, holding what that device has
    ''' received; if it is unset, Path.Combine in AssertHolds throws.
    ''' </summary>
    Private Shared ReadOnly Modules As String = Environment.GetEnvironmentVariable("MODULES")

    ' A folder ending in the separator, as cvForm hands it on, holding the given files.
    Private Shared Function Root(ParamArray files As String()) As String
        ' GetRandomFileName gives each call its own folder, so tests never see each other's files,
        ' and the trailing separator lets a file name be appended with &.
        Dim folder As String = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName()) & IO.Path.DirectorySeparatorChar
        IO.Directory.CreateDirectory(folder)
        For Each name As String In files
            IO.File.WriteAllText(folder & name, "content of " & name)
        Next
        Return folder
    End Function

    Private Shared Sub AssertHolds(ip As String, root As String, ParamArray files As String())
        For Each name As String In files
            ' Bytes rather than text are compared, so any change of encoding or line endings on
            ' the way fails the test.
            Assert.Equal(IO.File.ReadAllBytes(root & name), IO.File.ReadAllBytes(IO.Path.Combine(Modules, ip, name)))
        Next
    End Sub

    <Fact>
    Public Sub updateDevice_sends_every_file_and_lists_the_newest_message_first()
        Dim folder As String = Root("one.txt", "two")
        Using dlg As New UpdateDlg()
            Assert.True(dlg.updateDevice(folder, "127.0.0.2", {"one.txt", "two"}))
            ' The end message sits at index 0 above the last file's success line, so the newest
            ' entry goes to the top; the bar's value 2 counts the two files sent.
            Assert.Equal("end uploadFile", dlg.lbMSg.Items(0))
            Assert.Equal("two upload Success. ", dlg.lbMSg.Items(1))
            Assert.Equal(2, dlg.ProgressBar1.Value)
        End Using
        AssertHolds("127.0.0.2", folder, "one.txt", "two")
    End Sub

    <Fact>
    Public Sub updateDevice_stops_at_the_first_failure()
        Dim folder As String = Root("after.txt")
        Using dlg As New UpdateDlg()
            ' lost.txt is not in the folder, so the first send fails, and after.txt staying absent
            ' shows the dialog stops rather than skipping to the next file.
            Assert.False(dlg.updateDevice(folder, "127.0.0.2", {"lost.txt", "after.txt"}))
        End Using
        Assert.False(IO.File.Exists(IO.Path.Combine(Modules, "127.0.0.2", "after.txt")))
        ' The device's password comes from the settings.
        Global.WiFi_Module_Utility.My.MySettings.Default("AdminPassword") = "wrong"
        Try
            Using dlg As New UpdateDlg()
                Assert.False(dlg.updateDevice(folder, "127.0.0.2", {"after.txt"}))
            End Using
        Finally
            Global.WiFi_Module_Utility.My.MySettings.Default.Reload()
        End Try
        Assert.False(IO.File.Exists(IO.Path.Combine(Modules, "127.0.0.2", "after.txt")))
    End Sub

    <Fact>
    Public Sub updateDevices_updates_each_device_in_turn()
        Dim folder As String = Root("both.txt")
        Using dlg As New UpdateDlg()
            ' Each entry is the address, a comma and updateDevice's Boolean, in the order of the
            ' given list.
            Assert.Equal({"127.0.0.2,True", "127.0.0.3,True"}, dlg.updateDevices(folder, New List(Of String) From {"127.0.0.2", "127.0.0.3"}, {"both.txt"}))
        End Using
        AssertHolds("127.0.0.2", folder, "both.txt")
        AssertHolds("127.0.0.3", folder, "both.txt")
    End Sub

End Class
