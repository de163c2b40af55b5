Public Class UtilSetTests

    ' The stand-in's folder of module 127.0.0.2 (the test command passes MODULES to both).
    Private Shared ReadOnly Module2 As String = IO.Path.Combine(Environment.GetEnvironmentVariable("MODULES"), "127.0.0.2")

    Private Shared Function Page(name As String) As String
        ' Two lines make the joining visible: getStringByUrl gives " a b", each line with a
        ' leading space, while getStringByUrl2 gives the raw text.
        IO.File.WriteAllText(IO.Path.Combine(Module2, name), "a" & vbLf & "b" & vbLf)
        Return "http://127.0.0.2/" & name
    End Function

    <Fact>
    Public Sub getStringByUrl_joins_lines_and_answers_errors_as_text()
        Dim url As String = Page("url.txt")
        ' After an FTP call, each read must hand its connection back, or the third one times out.
        UtilSet.ftpDeleteFile("admin", "admin", "ftp://127.0.0.2/%2F/none")
        For i As Integer = 1 To 3
            Assert.Equal(" a b", UtilSet.getStringByUrl(url))
        Next
        Assert.StartsWith("ERROR  http://127.0.0.9/url.txt", UtilSet.getStringByUrl("http://127.0.0.9/url.txt"))
    End Sub

    <Fact>
    Public Sub getStringByUrl2_reads_the_page_and_throws_on_a_missing_one()
        Assert.Equal("a" & vbLf & "b" & vbLf, UtilSet.getStringByUrl2(Page("url2.txt")))
        ' A missing page raises WebException here, where getStringByUrl would return error text.
        Assert.Throws(Of Net.WebException)(Function() UtilSet.getStringByUrl2("http://127.0.0.2/missing.txt"))
    End Sub

    <Fact>
    Public Sub getStringByUrlAndAuth_sends_basic_auth_with_the_first_request()
        Dim url As String = Page("auth.txt")
        Assert.Equal(" a b", UtilSet.getStringByUrlAndAuth(url, "admin", "admin"))
        ' A wrong password comes back as error text, not as an exception.
        Assert.StartsWith("ERROR  " & url, UtilSet.getStringByUrlAndAuth(url, "admin", "wrong"))
    End Sub

    <Fact>
    Public Sub ftpUploadFile_sends_the_bytes_and_answers_failures_as_text()
        Dim local As String = IO.Path.GetTempFileName()
        ' The bytes include 0, 255, LF and CR, so a text-mode transfer or newline conversion would
        ' change the file.
        Dim bytes As Byte() = {0, 1, 2, 255, 10, 13}
        IO.File.WriteAllBytes(local, bytes)
        Assert.Equal("up.bin upload Success. ", UtilSet.ftpUploadFile("admin", "admin", "ftp://127.0.0.2/%2F/up.bin", local))
        Assert.Equal(bytes, IO.File.ReadAllBytes(IO.Path.Combine(Module2, "up.bin")))
        ' A missing local file gives text ending in the open-file message; a wrong password gives
        ' the FTP reply code 530, not logged in.
        Assert.EndsWith("--- Error on open file ---", UtilSet.ftpUploadFile("admin", "admin", "ftp://127.0.0.2/%2F/x", local & ".missing"))
        Assert.Contains("(530)", UtilSet.ftpUploadFile("admin", "wrong", "ftp://127.0.0.2/%2F/up.bin", local))
    End Sub

    <Fact>
    Public Sub ftpRenameFile_and_ftpDeleteFile_act_on_the_device()
        Dim path As String = IO.Path.Combine(Module2, "gone.txt")
        IO.File.WriteAllText(IO.Path.Combine(Module2, "old.txt"), "x")
        ' Rename answers with the old file name followed by " delet Success. ", and delete answers
        ' the same suffix with an empty name before it.
        Assert.Equal("old.txt delet Success. ", UtilSet.ftpRenameFile("admin", "admin", "ftp://127.0.0.2/%2F/old.txt", "gone.txt"))
        Assert.False(IO.File.Exists(IO.Path.Combine(Module2, "old.txt")))
        Assert.Equal(" delet Success. ", UtilSet.ftpDeleteFile("admin", "admin", "ftp://127.0.0.2/%2F/gone.txt"))
        Assert.False(IO.File.Exists(path))
        ' Once the file is gone, both delete and rename answer with text starting with the URL and
        ' a space.
        Assert.StartsWith("ftp://127.0.0.2/%2F/gone.txt ", UtilSet.ftpDeleteFile("admin", "admin", "ftp://127.0.0.2/%2F/gone.txt"))
        Assert.StartsWith("ftp://127.0.0.2/%2F/gone.txt ", UtilSet.ftpRenameFile("admin", "admin", "ftp://127.0.0.2/%2F/gone.txt", "old.txt"))
    End Sub

    <Fact>
    Public Sub makeBroadcastBuffer_lays_out_the_search_packet()
        Dim buffer As Byte() = UtilSet.makeBroadcastBuffer("127.0.0.1")
        Assert.Equal(75, buffer.Length)
        ' Bytes 0–1 are "xc", 2–5 the PC address, and 6–9 the same address with last octet 255,
        ' which cvForm reads as the broadcast target; 10–19 hold the ASCII greeting, and 20–74 are
        ' zero.
        Assert.Equal(New Byte() {AscW("x"c), AscW("c"c), 127, 0, 0, 1, 127, 0, 0, 255}, buffer.Take(10).ToArray())
        Assert.Equal("hi from Pc", Text.Encoding.ASCII.GetString(buffer, 10, 10))
        Assert.All(buffer.Skip(20), Sub(b) Assert.Equal(0, b))
        ' A three-part address cannot fill four bytes, so the call throws.
        Assert.ThrowsAny(Of Exception)(Function() UtilSet.makeBroadcastBuffer("127.0.1"))
    End Sub

    <Fact>
    Public Sub getfileName_takes_what_follows_the_last_slash()
        Assert.Equal("name.bin", UtilSet.getfileName("name.bin"))
        ' With no slash the whole text comes back; a trailing slash leaves an empty name.
        Assert.Equal("", UtilSet.getfileName("ftp://127.0.0.2/%2F/"))
    End Sub

End Class
