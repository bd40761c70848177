' Forms share one X display and My.Settings, so the tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Test helpers: an HTTP server on 127.0.0.1 that serves the bodies put into Files (anything else
''' answers 404), and a Form1 opened with test settings.
''' </summary>
Public Module Harness
    Public ReadOnly Files As New Dictionary(Of String, Byte())
    Public ReadOnly Requests As New List(Of String)
    Public OnRequest As Action(Of String)
    Public Host As String
    Public SaveDir As String

    Private Sub StartServer()
        Dim probe As New TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        Host = "127.0.0.1:" & DirectCast(probe.LocalEndpoint, IPEndPoint).Port.ToString()
        probe.Stop()
        Dim listener As New HttpListener()
        listener.Prefixes.Add("http://" & Host & "/")
        listener.Start()
        Dim serve As New Thread(
            Sub()
                While True
                    Dim c = listener.GetContext()
                    Dim p = c.Request.Url.AbsolutePath
                    Dim body As Byte() = Nothing
                    SyncLock Requests
                        Requests.Add(p)
                        Files.TryGetValue(p, body)
                    End SyncLock
                    If OnRequest IsNot Nothing Then OnRequest(p)
                    If body Is Nothing Then
                        c.Response.StatusCode = 404
                    Else
                        c.Response.ContentLength64 = body.Length
                        c.Response.OutputStream.Write(body, 0, body.Length)
                    End If
                    c.Response.Close()
                End While
            End Sub)
        serve.IsBackground = True
        serve.Start()
    End Sub

    ''' <summary>A link as the program's input writes it, without the leading 'h'.</summary>
    Public Function Link(ByVal path As String) As String
        Return "ttp://" & Host & path
    End Function

    Public Sub Serve(ByVal size As Integer, ByVal ParamArray paths() As String)
        SyncLock Requests
            For Each p In paths
                Files(p) = New Byte(size - 1) {}
            Next
        End SyncLock
    End Sub

    Public Sub ServePage(ByVal path As String, ByVal html As String)
        SyncLock Requests
            Files(path) = Text.Encoding.UTF8.GetBytes(html)
        End SyncLock
    End Sub

    Public Function Requested() As List(Of String)
        SyncLock Requests
            Return New List(Of String)(Requests)
        End SyncLock
    End Function

    Public Function Saved() As String()
        Return Directory.GetFiles(SaveDir).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f).ToArray()
    End Function

    ''' <summary>
    ''' Shows a Form1 as at a first start: settings at their defaults but those a test run needs
    ''' (no start-up explanation, no folder opening, a new save folder, a 1 s web timeout) and what
    ''' setup sets, in a new working folder, where ttpDL_history.txt is kept under Mono. Given the
    ''' workDir of an earlier form, it starts again there with the settings as they stand.
    ''' </summary>
    Public Function OpenForm(Optional ByVal setup As Action(Of Global.ttpDL.My.MySettings) = Nothing, Optional ByVal workDir As String = Nothing) As Form1
        If Host Is Nothing Then StartServer()
        If workDir Is Nothing Then
            workDir = Path.Combine(Path.GetTempPath(), "ttpDL-" & Guid.NewGuid().ToString("N"))
            Directory.CreateDirectory(workDir)
            ' As at a first start: the user.config that Save writes (under Mono in a folder of
            ' LocalApplicationData's) is removed, so every setting is at its default.
            Dim data = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)
            For Each company In If(Directory.Exists(data), Directory.GetDirectories(data), {})
                For Each app In Directory.GetDirectories(company, "ttpDL.Tests*")
                    File.Delete(Path.Combine(app, "user.config"))
                Next
            Next
            Dim s = Global.ttpDL.My.Settings
            s.Reload()
            s.mes = False
            s.hozonopen = False
            s.ivl = 1
            s.hozon = Path.Combine(workDir, "save")
            Directory.CreateDirectory(s.hozon)
            If setup IsNot Nothing Then setup(s)
        End If
        Environment.CurrentDirectory = workDir
        SaveDir = Path.Combine(workDir, "save")
        SyncLock Requests
            Files.Clear()
            Requests.Clear()
        End SyncLock
        OnRequest = Nothing
        Dim f As New Form1()
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    Public Sub Download(ByVal f As Form1)
        f.Button1.PerformClick()
        Application.DoEvents()
    End Sub

    ''' <summary>A text-mode download of the given lines, joined with CRLF.</summary>
    Public Sub DownloadText(ByVal f As Form1, ByVal ParamArray lines() As String)
        f.RadioButton3.Checked = True
        f.TextBox1.Text = String.Join(vbCrLf, lines)
        Download(f)
    End Sub

    Public Function Opt(ByVal f As Form1, ByVal text As String) As ToolStripMenuItem
        Return f.ContextMenuStrip1.Items.OfType(Of ToolStripMenuItem)().First(Function(i) i.Text.StartsWith(text))
    End Function

    ''' <summary>The spinner hosted under an option: 小さなファイルは削除 (KB) or webが一定秒数 (s).</summary>
    Public Function Spinner(ByVal f As Form1, ByVal text As String) As NumericUpDown
        Return DirectCast(DirectCast(Opt(f, text).DropDownItems(0), ToolStripControlHost).Control, NumericUpDown)
    End Function

    Public Function ExtensionBox(ByVal f As Form1) As ToolStripTextBox
        Return DirectCast(Opt(f, "ダウンロードする拡張子").DropDownItems(0), ToolStripTextBox)
    End Function

    ''' <summary>Raises a protected On... event method, as the toolkit does for real input.</summary>
    Public Sub Raise(ByVal target As Object, ByVal method As String, ByVal e As EventArgs)
        Dim m = target.GetType().GetMethod(method, BindingFlags.Instance Or BindingFlags.NonPublic, Nothing, {e.GetType()}, Nothing)
        m.Invoke(target, {e})
    End Sub

    Public Sub ClickForm(ByVal f As Form1)
        Raise(f, "OnMouseClick", New MouseEventArgs(MouseButtons.Left, 1, 20, 20, 0))
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' A left click on an option of the open menu, as the menu gets it from the mouse: PerformClick
    ''' alone skips the mouse-up on which Mono hides the menu.
    ''' </summary>
    Public Sub ClickOption(ByVal f As Form1, ByVal text As String)
        Dim b = Opt(f, text).Bounds
        For Each m In {"OnMouseMove", "OnMouseDown", "OnMouseUp"}
            Raise(f.ContextMenuStrip1, m, New MouseEventArgs(MouseButtons.Left, 1, b.X + b.Width \ 2, b.Y + b.Height \ 2, 0))
        Next
        Application.DoEvents()
    End Sub
End Module
