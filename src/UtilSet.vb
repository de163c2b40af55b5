' Wraps plain HTTP, HTTP with Basic authentication, and FTP upload, delete and rename behind
' shared functions that report both success and failure as returned text rather than exceptions.
' The HTTP readers join the response body into one string. The FTP functions build an
' FtpWebRequest with the given credentials, send it, and return either a short status message or
' the target URL (or its file name) followed by the exception message. getfileName is the shared
' helper that cuts the last path segment out of a URL for those messages. makeBroadcastBuffer
' builds a fixed-size byte packet from a dotted IPv4 string.
Imports System.IO
Imports System.Net
Imports System.Text

Public Class UtilSet
    ''' <summary>
    ''' Returns the whole response body unchanged, with no timeout set and no error handling, so a
    ''' failed request throws to the caller.
    ''' </summary>
    Public Shared Function getStringByUrl2(ByVal url As String) As String
        Dim request As HttpWebRequest
        Dim response As HttpWebResponse
        Dim str As String = ""

        ' Create the web request  
        request = WebRequest.Create(url)

        ' Get response   
        response = CType(request.GetResponse(), HttpWebResponse)
        request.Method = "GET"

        ' Get the response stream  
        Dim s As Stream = response.GetResponseStream()
        Dim reader As StreamReader = New StreamReader(s)

        ' Read the whole contents and return as a string  
        While reader.Peek() >= 0
            str = reader.ReadToEnd()
        End While
        reader.Close()
        Return str
    End Function
    ''' <summary>
    ''' Sends an HTTP Basic Authorization header built from id and pwd and gives up after two
    ''' seconds. Its reading and error rules are the same as in getStringByUrl.
    ''' </summary>
    Public Shared Function getStringByUrlAndAuth(ByVal url As String, ByVal id As String, ByVal pwd As String) As String
        Dim auth As String
        Dim s As System.IO.Stream
        Dim str As String = ""
        Dim req As System.Net.WebRequest = System.Net.WebRequest.Create(url)
        auth = id + ":" + pwd
        ' For id "u" and pwd "p" the header value becomes "Basic " plus the Base64 of the UTF-8
        ' bytes of "u:p".
        auth = Convert.ToBase64String(Encoding.UTF8.GetBytes(auth))
        req.Headers("Authorization") = "Basic " + auth
        req.Timeout = 2000
        Try
            s = req.GetResponse().GetResponseStream()
            Dim sr As New System.IO.StreamReader(s)
            Dim line As String = ""
            While Not line Is Nothing
                line = sr.ReadLine()
                If Not line Is Nothing Then
                    ' Each line is prefixed with one space and its line break is dropped, so a
                    ' body of "a", newline, "b" is returned as " a b".
                    str = str + " " + line
                End If
            End While
            sr.Close()

        Catch ex As Exception
            Console.WriteLine(" error  " + url + " " + ex.ToString())
            str = "ERROR  " + url + " " + ex.ToString()
        End Try
        Return str

    End Function
    ''' <summary>
    ''' Same line joining and "ERROR  " result as getStringByUrlAndAuth, but without credentials and
    ''' with a five-second timeout.
    ''' </summary>
    Public Shared Function getStringByUrl(ByVal url As String) As String
        Dim str As String = ""
        Dim req As System.Net.WebRequest = System.Net.WebRequest.Create(url)
        req.Timeout = 5000
        Try
            Dim res As System.Net.WebResponse = req.GetResponse()
            Dim s As System.IO.Stream = res.GetResponseStream()
            Dim sr As New System.IO.StreamReader(s)
            Dim line As String = ""
            While Not line Is Nothing
                line = sr.ReadLine()
                If Not line Is Nothing Then
                    str = str + " " + line
                End If
            End While
            sr.Close()

        Catch ex As Exception
            Console.WriteLine(" error  " + url + " " + ex.ToString())
            str = "ERROR  " + url + " " + ex.ToString()
        End Try
        Return str

    End Function
    Public Shared Function getfileName(ByVal ftpUrl As String) As String
        Dim name As String
        name = ftpUrl
        Dim i As Integer = name.LastIndexOf("/")
        i = i + 1
        name = name.Substring(i, name.Length - i)

        Return name

    End Function
    ''' <summary>
    ''' Opens the local file first so that a missing or locked file is reported before any FTP
    ''' connection is made. The returned text ends in "upload Success." only when the server accepts
    ''' the upload.
    ''' </summary>
    Public Shared Function ftpUploadFile(ByVal ftpuser As String, ByVal ftppd As String, ByVal ftpUrl As String, ByVal localFile As String) As String
        Dim fi As FileStream
        Dim i As Integer
        Dim str As String
        Try
            fi = File.Open(localFile, FileMode.Open, FileAccess.Read)
        Catch ex As Exception
            str = ftpUrl + " " + ex.Message
            Return str + "--- Error on open file ---"
        End Try

        Dim request As FtpWebRequest = FtpWebRequest.Create(ftpUrl)
        Console.WriteLine("begin " + ftpUrl + " " + DateTime.Now.ToString("HH:mm:ss.ff"))
        request.Credentials = New NetworkCredential(ftpuser, ftppd)
        request.KeepAlive = False
        request.UseBinary = True
        request.Method = WebRequestMethods.Ftp.UploadFile
        Dim f As Stream
        Try
            ' Getting the request stream is the point where the connection and login happen, so a
            ' failure here closes the local file and returns the file name followed by the error.
            f = request.GetRequestStream()
        Catch ex As Exception
            fi.Close()
            str = getfileName(ftpUrl) + " " + ex.Message
            Return str
        End Try
        ' The buffer holds the whole file, so one Read normally fills it and the next Read returns
        ' 0. An empty file gives a zero-length array, the loop exits at once, and an empty file is
        ' uploaded.
        Dim buffer(0 To fi.Length - 1) As Byte

        Do
            i = fi.Read(buffer, 0, buffer.Length)
            If i = 0 Then Exit Do
            f.Write(buffer, 0, i)
        Loop

        fi.Close()

        f.Close()
        Dim response As FtpWebResponse
        Try
            ' The server's final reply to the transfer arrives only after the request stream is
            ' closed, so GetResponse must come after f.Close.
            response = CType(request.GetResponse(), FtpWebResponse)
        Catch ex As Exception
            str = getfileName(ftpUrl) + " Fail : " + ex.Message
            Return str
        End Try
        str = response.StatusDescription
        response.Close()

        str = getfileName(ftpUrl) + " upload Success. "

        Console.WriteLine("end " + getfileName(ftpUrl) + " " + DateTime.Now.ToString("HH:mm:ss.ff"))
        Return str

    End Function
    ''' <summary>
    ''' Deletes the remote file at ftpUrl. A failure returns the URL followed by the error message;
    ''' success returns a fixed message.
    ''' </summary>
    Public Shared Function ftpDeleteFile(ByVal ftpuser As String, ByVal ftppd As String, ByVal ftpUrl As String) As String

        Dim request As FtpWebRequest = FtpWebRequest.Create(ftpUrl)
        Console.WriteLine("begin " + ftpUrl + " " + DateTime.Now.ToString("HH:mm:ss.ff"))
        request.Credentials = New NetworkCredential(ftpuser, ftppd)
        request.UseBinary = True
        request.Method = WebRequestMethods.Ftp.DeleteFile
        Dim response As FtpWebResponse
        Dim str As String
        Try
            response = CType(request.GetResponse(), FtpWebResponse)
        Catch ex As Exception
            str = ftpUrl + " " + ex.Message
            Return str
        End Try


        str = response.StatusDescription
        response.Close()

        str = " delet Success. "

        Console.WriteLine("end " + ftpUrl + " " + DateTime.Now.ToString("HH:mm:ss.ff"))
        Return str
    End Function
    Public Shared Function ftpRenameFile(ByVal ftpuser As String, ByVal ftppd As String, ByVal ftpUrl As String, ByVal newName As String) As String
        Dim request As FtpWebRequest = FtpWebRequest.Create(ftpUrl)
        Console.WriteLine("begin " + ftpUrl + " " + DateTime.Now.ToString("HH:mm:ss.ff"))
        Dim response As FtpWebResponse
        Dim i As Integer
        Dim name As String
        name = newName
        ' As in getfileName, only the text after the last slash of newName is kept, so a name
        ' without a slash is used whole.
        i = name.LastIndexOf("/")
        i = i + 1
        name = name.Substring(i, name.Length - i)
        request.Credentials = New NetworkCredential(ftpuser, ftppd)
        request.UseBinary = True
        request.Method = WebRequestMethods.Ftp.Rename
        ' The new name is the last path segment of newName, so the file stays in its folder.
        request.RenameTo = name
        Dim str As String
        Try
            response = CType(request.GetResponse(), FtpWebResponse)
        Catch ex As Exception
            str = ftpUrl + " " + ex.Message
            Return str
        End Try


        str = response.StatusDescription
        response.Close()

        str = getfileName(ftpUrl) + " delet Success. "

        Console.WriteLine("end " + ftpUrl + " " + DateTime.Now.ToString("HH:mm:ss.ff"))
        Return str

    End Function
    ''' <summary>
    ''' Returns a 75-byte array; only indexes 0 to 19 are set here and the rest stay zero.
    ''' </summary>
    Public Shared Function makeBroadcastBuffer(ByVal szip As String) As Byte()
        Dim buffer(74) As Byte
        Dim sa As String() = szip.Split("."c)
        buffer.SetValue(Convert.ToByte("x"c), 0)
        buffer.SetValue(Convert.ToByte("c"c), 1)
        ' szip must have at least four dot-separated parts, each a decimal number from 0 to 255.
        ' Otherwise Split indexing or Convert.ToByte throws, because this function does not catch
        ' errors.
        buffer.SetValue(Convert.ToByte(sa(0)), 2)
        buffer.SetValue(Convert.ToByte(sa(1)), 3)
        buffer.SetValue(Convert.ToByte(sa(2)), 4)
        buffer.SetValue(Convert.ToByte(sa(3)), 5)
        ' Bytes 6 to 8 repeat the first three octets, and byte 9 is fixed at 255 regardless of the
        ' fourth octet.
        buffer.SetValue(Convert.ToByte(sa(0)), 6)
        buffer.SetValue(Convert.ToByte(sa(1)), 7)
        buffer.SetValue(Convert.ToByte(sa(2)), 8)
        buffer.SetValue(Convert.ToByte(255), 9)
        buffer.SetValue(Convert.ToByte(104), 10)
        buffer.SetValue(Convert.ToByte(105), 11)
        buffer.SetValue(Convert.ToByte(" "c), 12)
        buffer.SetValue(Convert.ToByte("f"c), 13)
        buffer.SetValue(Convert.ToByte("r"c), 14)
        buffer.SetValue(Convert.ToByte("o"c), 15)
        buffer.SetValue(Convert.ToByte("m"c), 16)
        buffer.SetValue(Convert.ToByte(" "c), 17)
        buffer.SetValue(Convert.ToByte("P"c), 18)
        buffer.SetValue(Convert.ToByte("c"c), 19)

        Return buffer

    End Function
End Class
