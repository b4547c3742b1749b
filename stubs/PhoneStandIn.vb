' A stand-in for the phone's personal directory pages, not the phone itself. It listens on
' 127.0.0.1 at the port given on its command line, holds the 100 directory entries in memory, empty
' at start, serves them as the page GET /pdir.htm and stores what POST /pdir.spa sends.
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Threading

Public Class PhoneStandIn
    Implements IDisposable

    Private Shared ReadOnly FieldNames As String() = Enumerable.Range(1, 100).Select(Function(n) "pdir_entry_" & n).ToArray()
    Private ReadOnly Values As String() = Enumerable.Repeat("", 100).ToArray()
    Private ReadOnly Listener As New HttpListener

    Public Shared Sub Main(args As String())
        Dim phone As New PhoneStandIn(CInt(args(0)))
        Console.WriteLine("Phone stand-in listening on 127.0.0.1:" & args(0))
        Thread.Sleep(Timeout.Infinite)
    End Sub

    Public Sub New(port As Integer)
        Listener.Prefixes.Add("http://127.0.0.1:" & port & "/")
        Listener.Start()
        Dim worker As New Thread(AddressOf Serve) With {.IsBackground = True}
        worker.Start()
    End Sub

    Private Sub Serve()
        While Listener.IsListening
            Dim context As HttpListenerContext
            Try
                context = Listener.GetContext()
            Catch ex As Exception When Not Listener.IsListening
                Return
            End Try
            Dim answer = "Not found"
            context.Response.StatusCode = 404
            Select Case context.Request.HttpMethod & " " & context.Request.Url.AbsolutePath
                Case "GET /pdir.htm"
                    answer = Page()
                    context.Response.StatusCode = 200
                Case "POST /pdir.spa"
                    ' The body is read as a form whatever its content-type header says.
                    Store(New StreamReader(context.Request.InputStream).ReadToEnd())
                    answer = "Personal directory stored"
                    context.Response.StatusCode = 200
            End Select
            Dim bytes = Encoding.UTF8.GetBytes(answer)
            context.Response.OutputStream.Write(bytes, 0, bytes.Length)
            context.Response.Close()
        End While
    End Sub

    ' Two entries a line, each an input with two quoted attributes before its name and value, and
    ' a last line without entries.
    Private Function Page() As String
        Dim html As New StringBuilder("<html><body><form method=post action=pdir.spa>" & vbLf)
        For i = 0 To 99 Step 2
            html.Append(Input(i)).Append(Input(i + 1)).Append(vbLf)
        Next
        Return html.Append("</form></body></html>" & vbLf).ToString()
    End Function

    Private Function Input(i As Integer) As String
        Return "<input type=""text"" size=""60"" name=""" & FieldNames(i) & """ value=""" & Values(i) & """>"
    End Function

    ' field=value pairs joined by "&"; each value URL-decoded, an empty one empties its entry.
    Private Sub Store(body As String)
        For Each pair In body.Split("&"c)
            Dim parts = pair.Split({"="c}, 2)
            Dim i = Array.IndexOf(FieldNames, parts(0))
            If i >= 0 AndAlso parts.Length = 2 Then Values(i) = WebUtility.UrlDecode(parts(1))
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Listener.Close()
    End Sub

End Class
