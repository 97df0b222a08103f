Imports System.IO
Imports System.Net
Imports System.Net.Http
Imports System.Net.Sockets
Imports System.Text.RegularExpressions

''' <summary>
''' The site started as the README does, from a copy of src/ with its own data, on a free port.
''' </summary>
Public Class Site
    Implements IDisposable

    ''' <summary>
    ''' The server's process tree, which Dispose kills.
    ''' </summary>
    Private ReadOnly Server As Process
    ''' <summary>
    ''' The temporary copy of src is created when the field initialises, before the constructor body
    ''' runs, so Dispose can always delete it.
    ''' </summary>
    Private ReadOnly Folder As String = Directory.CreateTempSubdirectory().FullName
    Public ReadOnly Address As String

    Public Sub New()
        Me.New(False)
    End Sub

    Protected Sub New(passiveNode As Boolean)
        Dim Root = AppContext.BaseDirectory
        ' Walks up from the test binaries' folder until it reaches the folder that holds the start
        ' script.
        Do Until File.Exists(Path.Combine(Root, "start"))
            Root = Path.GetDirectoryName(Root)
        Loop
        Dim Source = Path.Combine(Root, "src")
        For Each SourceFile In Directory.GetFiles(Source, "*", SearchOption.AllDirectories)
            Dim Relative = Path.GetRelativePath(Source, SourceFile)
            ' Build output under obj and database files are not copied, so each site begins with
            ' its own data.
            If Relative.StartsWith("obj") OrElse Relative.EndsWith(".db") Then Continue For
            ' File.Copy does not create folders, so each file's parent folder is made first.
            Directory.CreateDirectory(Path.GetDirectoryName(Path.Combine(Folder, Relative)))
            File.Copy(SourceFile, Path.Combine(Folder, Relative))
        Next
        If passiveNode Then
            Dim Config = Path.Combine(Folder, "web.config")
            ' Only this exact attribute text is switched; any other spelling leaves the file
            ' unchanged.
            File.WriteAllText(Config, File.ReadAllText(Config).Replace("key=""PassiveNode"" value=""False""", "key=""PassiveNode"" value=""True"""))
        End If

        ' Binding to port 0 lets the OS pick a free port, which is released straight away for the
        ' server to take.
        Dim Listener As New TcpListener(IPAddress.Loopback, 0)
        Listener.Start()
        Dim Port = CType(Listener.LocalEndpoint, IPEndPoint).Port
        Listener.Stop()
        Address = "http://127.0.0.1:" & Port
        ' Standard output and error are redirected and read asynchronously below, so a full pipe
        ' cannot block the server.
        Dim Start As New ProcessStartInfo("bash", {Path.Combine(Root, "start")}) With {.RedirectStandardOutput = True, .RedirectStandardError = True}
        Start.Environment("PORT") = Port.ToString()
        Start.Environment("SITE") = Folder
        Server = Process.Start(Start)
        Server.BeginOutputReadLine()
        Server.BeginErrorReadLine()

        Using Client As New HttpClient()
            ' Polls up to 120 times, 500 ms apart, for about a minute. An unreachable server shows
            ' up as an AggregateException from Result and is ignored, and a non-success status is
            ' simply retried.
            For Attempt = 1 To 120
                Try
                    If Client.GetAsync(Address & "/signin.aspx").Result.IsSuccessStatusCode Then Return
                Catch ex As AggregateException
                End Try
                Threading.Thread.Sleep(500)
            Next
        End Using
        ' The caller never receives this object, so the process and folder are cleaned up here
        ' before throwing.
        Dispose()
        Throw New TimeoutException("The site did not start at " & Address)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The process is killed and waited for before the folder is deleted, so its files are no
        ' longer in use.
        Server.Kill(True)
        Server.WaitForExit()
        Directory.Delete(Folder, True)
    End Sub
End Class

Public Class PassiveNodeSite
    Inherits Site

    Public Sub New()
        MyBase.New(True)
    End Sub
End Class

''' <summary>A browser's side of the site: cookies, redirects followed, postbacks with the page's hidden fields.</summary>
Public Class Browser
    ''' <summary>
    ''' The cookie container carries the sign-in session between requests, and redirects are
    ''' followed by the default handler.
    ''' </summary>
    Private ReadOnly Client As New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer()})
    Private ReadOnly Site As Site
    Public Property Url As Uri
    Public Property Html As String

    Public Sub New(site As Site)
        Me.Site = site
    End Sub

    Private Function Load(response As HttpResponseMessage) As String
        ' After redirects, the request message is the last one sent, so Url is the page finally
        ' shown. PostBack and Rows read these properties.
        Url = response.RequestMessage.RequestUri
        Html = response.Content.ReadAsStringAsync().Result
        Return Html
    End Function

    Public Function Open(path As String) As String
        Return Load(Client.GetAsync(Site.Address & path).Result)
    End Function

    Public Function Submit(path As String, fields As Dictionary(Of String, String)) As String
        Return Load(Client.PostAsync(Site.Address & path, New FormUrlEncodedContent(fields)).Result)
    End Function

    ''' <summary>What __doPostBack(target, argument) sends from the page shown, with other fields set.</summary>
    Public Function PostBack(target As String, Optional argument As String = "", Optional fields As Dictionary(Of String, String) = Nothing) As String
        Dim Form As New Dictionary(Of String, String)
        ' The pattern only matches hidden inputs whose attributes appear in the order type, name,
        ' id, value. Values are HTML-decoded because the markup escapes them.
        For Each Field As Match In Regex.Matches(Html, "<input type=""hidden"" name=""([^""]+)"" id=""[^""]*"" value=""([^""]*)""")
            Form(Field.Groups(1).Value) = WebUtility.HtmlDecode(Field.Groups(2).Value)
        Next
        Form("__EVENTTARGET") = target
        Form("__EVENTARGUMENT") = argument
        ' Caller fields go in last, so they override hidden fields and even the event target.
        For Each Field In If(fields, New Dictionary(Of String, String))
            Form(Field.Key) = Field.Value
        Next
        ' Posts back to the page currently shown, query included.
        Return Submit(Url.PathAndQuery, Form)
    End Function

    Public Function SignIn(login As String, Optional screenResolution As String = "1920x1080") As String
        Return Submit("/signin.aspx", New Dictionary(Of String, String) From {{"Login", login}, {"ScreenResolution", screenResolution}})
    End Function

    ''' <summary>Opens the notifications page of an account through the user accounts page.</summary>
    Public Function OpenNotifications(name As String) As String
        Open("/admin/users/default.aspx")
        ' Takes the first cell of each row whose third cell starts with a link. The list position
        ' is the grid row index, so the third account gives "EmailNotifications$2". A name that is
        ' not listed gives "$-1".
        Dim Rows = Regex.Matches(Html, "<td>([^<]+)</td><td>[^<]*</td><td><a").Select(Function(row) row.Groups(1).Value).ToList()
        Return PostBack("AccountsGrid", "EmailNotifications$" & Rows.IndexOf(name))
    End Function

    ''' <summary>The grid's rows shown: Category, Description and the Enabled image's name.</summary>
    Public Function Rows() As List(Of String())
        ' The third value is the image file name without its extension, so src "/images/on.png"
        ' gives "on".
        Return Regex.Matches(Html, "<td align=""left"">([^<]+)</td><td>([^<]+)</td><td align=""center""><img [^>]*src=""/images/(\w+)\.png""").
            Select(Function(row) {row.Groups(1).Value, row.Groups(2).Value, row.Groups(3).Value}).ToList()
    End Function
End Class
