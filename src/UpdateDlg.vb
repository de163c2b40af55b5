''' <summary>
''' Sends a set of files over FTP to one device, or to several devices one after another, and
''' reports progress in a message list and a progress bar. updateDevice and updateDevices store the
''' root folder, target address and file names in fields, then call doUpdate, which logs the target
''' and calls uploadFile. uploadFile reads those fields, so they must be set before it runs. Uploads
''' use the AdminUser setting and the AdminPassword setting.
''' </summary>
Public Class UpdateDlg

#Region "system_down"
    Private m_root As String
    Private m_ip As String
    Private m_files() As String
    Private m_ftp As Boolean = False
    ''' <summary>
    ''' The password is read once when the dialog is created, so a later change in settings does not
    ''' reach this instance.
    ''' </summary>
    Private m_adminpwd As String = My.Settings.AdminPassword

    Public Function updateDevice(szroot As String, szip As String, files() As String) As Boolean
        m_root = szroot
        m_ip = szip
        m_ftp = False
        m_files = files
        lbMSg.Items.Clear()
        ProgressBar1.Value = 0
        ' The dialog is shown without blocking, so the list and the bar stay visible while the
        ' upload loop runs.
        Me.Show()
        Return doUpdate()
    End Function

    Private Sub btnClose_Click(sender As System.Object, e As System.EventArgs) Handles btnClose.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Public Function uploadFile() As Boolean
        lbMSg.Items.Insert(0, "uploadFile ....")
        ' The bar counts files: with three names it moves to 1, 2 and 3 as each upload ends.
        ProgressBar1.Maximum = m_files.Length
        Dim ret As Boolean = True   'success == True
        Dim i As Integer

        For i = 0 To m_files.Length - 1
            Dim msg As String

            If -1 = m_files(i).IndexOf(".") Then
                ' m_root is joined to the name with no separator, so it must end with one: C:\fw\
                ' plus app gives C:\fw\app.
                msg = UtilSet.ftpUploadFile(My.Settings.AdminUser, m_adminpwd, _
                                    "ftp://" & m_ip & "/%2F/" _
                                    & m_files(i), m_root & m_files(i))
                Console.WriteLine("ftp://" & m_ip & "/%2F/" _
                                    & m_files(i) & " ftpUploadFile: " & msg)
            Else
                msg = UtilSet.ftpUploadFile(My.Settings.AdminUser, m_adminpwd, _
                                    "ftp://" & m_ip & "/%2F/" _
                                    & m_files(i), m_root & m_files(i))
                Console.WriteLine("ftp://" & m_ip & "/%2F/" _
                                    & m_files(i) & " ftpUploadFile: " & msg)
            End If

            lbMSg.Items.Insert(0, msg)

            ProgressBar1.Value = i + 1
            ' DoEvents lets the form repaint during this blocking loop, but it also lets other
            ' events, such as clicks, run mid-upload.
            System.Windows.Forms.Application.DoEvents()

            ' A message without the text Success counts as failure, and the remaining files are
            ' not sent.
            If 0 = InStr(msg, "Success") Then       'error
                ret = False
                Exit For
            End If
        Next
        lbMSg.Items.Insert(0, "end uploadFile")

        Return ret
    End Function

    Private Sub UpdateDlg_Shown(sender As System.Object, e As System.EventArgs) Handles Me.Shown

    End Sub

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs)

    End Sub

    Private Sub btnStop_Click(sender As System.Object, e As System.EventArgs) Handles btnStop.Click

    End Sub

    ''' <summary>
    ''' Updates the device at m_ip by sending its files with uploadFile.
    ''' </summary>
    Private Function doUpdate() As Boolean
        lbMSg.Items.Insert(0, "Update " & m_ip & " ....")
        Return uploadFile()
    End Function


#End Region

#Region "system_up"


    Public Function updateDevices(szroot As String, ips As List(Of String), files() As String) As String()
        m_root = szroot
        m_ftp = False
        m_files = files
        Dim count As Integer = ips.Count
        ProgressBar1.Value = 0
        Me.Show()
        ' The array is sized to the address count, and an empty list gives an empty array.
        Dim ret(count - 1) As String
        Dim i As Integer = 0
        For Each ip As String In ips
            m_ip = ip
            ProgressBar1.Value = 0
            ret(i) = ip & "," & doUpdate()    'update
            i = i + 1
        Next
        lbMSg.Items.Insert(0, "end  Update....")

        Return ret
    End Function

#End Region

#Region "sleep"
    Declare Sub Sleep Lib "kernel32.dll" (ByVal Milliseconds As Int32)
#End Region

    Private Sub UpdateDlg_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Dim iconPath As String = Application.StartupPath + "\default.ico"
        If (IO.File.Exists(iconPath) = True) Then
            Me.Icon = New Icon(iconPath)
        End If
    End Sub
End Class
