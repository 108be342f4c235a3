' Stand-in for the account server (sign-in and licence, app.accounts.example) and the download
' site (filter-vendor.example): HTTPS on 127.0.0.1:443 for both host names.
' Usage: Server <certificate.pfx> <download folder>
'   /WebHookSubscribe.aspx?email=E&p=P  stores a new account; answers in the ADStatus header
'   /ad_clients/<name>.cnf              the account file; as the licence stand-in it always refuses:
'                                       every account is a trial that expired the day before
'   /download/<file>                    a file of the download folder
Imports System.Net
Imports System.Net.Security
Imports System.Net.Sockets
Imports System.Security.Cryptography.X509Certificates

Module Server
    Private ReadOnly accounts As New Dictionary(Of String, String)
    Private downloads As String

    Sub Main(args As String())
        Dim certificate As New X509Certificate2(args(0), "")
        downloads = args(1)
        Dim listener As New TcpListener(IPAddress.Loopback, 443)
        listener.Start()
        Do
            Using client = listener.AcceptTcpClient()
                Try
                    Serve(client.GetStream(), certificate)
                Catch ex As Exception
                    Console.Error.WriteLine(ex.Message)
                End Try
            End Using
        Loop
    End Sub

    Private Sub Serve(stream As IO.Stream, certificate As X509Certificate2)
        Using tls As New SslStream(stream)
            tls.AuthenticateAsServer(certificate)
            Dim reader As New IO.StreamReader(tls)
            Dim target = New Uri(New Uri("https://localhost"), reader.ReadLine().Split(" "c)(1))
            Do While reader.ReadLine() <> ""
            Loop
            Dim path = Uri.UnescapeDataString(target.AbsolutePath)
            Dim status = "404 Not Found", header = "", body = ""
            If path = "/WebHookSubscribe.aspx" Then
                Dim query = ParseQuery(target.Query)
                status = "200 OK"
                If Not query.ContainsKey("email") OrElse Not query.ContainsKey("p") Then
                    header = "ADStatus: missing_values"
                ElseIf accounts.ContainsKey(query("email")) Then
                    header = "ADStatus: account_exists"
                Else
                    accounts.Add(query("email"), query("p"))
                    header = "ADStatus: OK"
                End If
            ElseIf path.StartsWith("/ad_clients/") AndAlso path.EndsWith(".cnf") Then
                Dim name = path.Substring(12, path.Length - 16)
                If accounts.ContainsKey(name) Then
                    status = "200 OK"
                    body = String.Join(vbCrLf, "trial", "", "", accounts(name), "active", "",
                                       Date.Today.AddDays(-1).ToString("dd/MM/yyyy", Globalization.CultureInfo.InvariantCulture))
                End If
            ElseIf path.StartsWith("/download/") Then
                Dim file = IO.Path.Combine(downloads, IO.Path.GetFileName(path))
                If IO.File.Exists(file) Then
                    status = "200 OK"
                    body = IO.File.ReadAllText(file)
                End If
            End If
            Dim content = Text.Encoding.UTF8.GetBytes(body)
            Dim head = Text.Encoding.ASCII.GetBytes("HTTP/1.1 " & status & vbCrLf & "Content-Length: " & content.Length & vbCrLf &
                                                    "Connection: close" & vbCrLf & If(header = "", "", header & vbCrLf) & vbCrLf)
            tls.Write(head, 0, head.Length)
            tls.Write(content, 0, content.Length)
        End Using
    End Sub

    ' The query's non-empty values by name.
    Private Function ParseQuery(query As String) As Dictionary(Of String, String)
        Dim values As New Dictionary(Of String, String)
        For Each pair In query.TrimStart("?"c).Split("&"c)
            Dim parts = pair.Split({"="c}, 2)
            If parts.Length = 2 AndAlso parts(1) <> "" Then values(parts(0)) = Uri.UnescapeDataString(parts(1))
        Next
        Return values
    End Function
End Module
