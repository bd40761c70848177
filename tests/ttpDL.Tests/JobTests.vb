''' <summary>One test a job, each through a shown Form1 and its own handlers.</summary>
Public Class JobTests
    ''' <summary>
    ''' Each test gets its own instance of the class, so the tag is built at that test's start and
    ''' matches the date entry expected in TextBox7 and Label2.
    ''' </summary>
    Private ReadOnly today As String = "<" & Format(Now, "yyyyMMdd") & ">"

    ''' <summary>
    ''' Counts non-overlapping occurrences by how much the text shrinks when they are removed:
    ''' "a&lt;d&gt;b&lt;d&gt;" with "&lt;d&gt;" shrinks by 6, and 6 \ 3 = 2.
    ''' </summary>
    Private Shared Function Count(ByVal text As String, ByVal part As String) As Integer
        Return (text.Length - text.Replace(part, "").Length) \ part.Length
    End Function

    <Fact>
    Public Sub StartRestoresOptionsDatesHistoryAndShowsClipboard()
        ' Set before OpenForm because the test expects the form to take the clipboard text into
        ' TextBox1 as it starts.
        Clipboard.SetText("clip " & Link("/a.jpg"))
        Dim f = OpenForm(Sub(s)
                             s.atama = False
                             s.zengo = True
                             s.tb = 30
                         End Sub)
        Assert.False(Opt(f, "落としたファイルの頭").Checked)
        Assert.True(Opt(f, "前後のファイル").Checked)
        Assert.Equal(30D, Spinner(f, "小さなファイル").Value)
        ' OpenForm stores ivl = 1 for every test, so the spinner is expected to show 1 rather than
        ' the default.
        Assert.Equal(1D, Spinner(f, "webが一定秒数").Value)
        Assert.Equal(1, Count(f.TextBox7.Text, today))
        Assert.Equal("date " & today, f.Label2.Text)
        Assert.Equal("clip " & Link("/a.jpg"), f.TextBox1.Text)
        Assert.Equal("Clipboard text", f.TabPage1.Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub ClipboardModeCompletesAndSavesMatchingLinks()
        Dim f = OpenForm()
        ' d.txt is served too, so its absence from Requested shows that the extension filter
        ' stopped it before any request was made.
        Serve(2000, "/c/a.jpg", "/c/b.png", "/c/c.gif", "/c/d.txt")
        ' LF breaks, as the clipboard gives them under Mono, and a last line that is not a link
        Clipboard.SetText(String.Join(vbLf, "see " & Link("/c/a.jpg"), "tp://" & Host & "/c/b.png", "//" & Host & "/c/c.gif", Link("/c/d.txt"), "nice, right?"))
        Download(f)
        ' Saved sorts by name; the 0_, 1_, 2_ prefixes follow the order of the matching lines, so
        ' a.jpg, b.png and c.gif keep the clipboard order.
        Assert.Equal({"0_a.jpg", "1_b.png", "2_c.gif"}, Saved())
        Assert.DoesNotContain("/c/d.txt", Requested())
        Assert.Contains("→http://" & Host & "/c/b.png", f.TextBox8.Text)
        ' Label7 is expected to count the links taken and Label8 the files saved; here both are 3,
        ' while in text mode below they split 3 and 1.
        Assert.Equal("3", f.Label7.Text)
        Assert.Equal("3", f.Label8.Text)
        Assert.Contains("<3files>", f.TextBox7.Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub TextModeLogsHttpErrorsAndDoesNotCountThem()
        Dim f = OpenForm()
        Serve(2000, "/t/a.jpg")
        ' Nothing listens on port 1: an error without an HTTP code is logged by its number.
        DownloadText(f, Link("/t/a.jpg"), Link("/t/missing.jpg"), "ttp://127.0.0.1:1/t/b.jpg")
        Assert.Equal({"0_a.jpg"}, Saved())
        Assert.Contains("<http404 err>", f.TextBox6.Text)
        Assert.Contains(" <ErNm", f.TextBox6.Text)
        Assert.Equal("3", f.Label7.Text)
        Assert.Equal("1", f.Label8.Text)
        Assert.Contains("<1file>", f.TextBox7.Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub UrlModeGetsTheTagLinksAndTheTextLinksOfAPage()
        Dim f = OpenForm()
        ' Among the tags, other.html is not expected in TextBox4, and the plain-text link t.jpg is
        ' expected among the saved files but not in that list.
        ServePage("/s/dir/page.html", "<html><head><title>t</title></head><body>" &
                  "<img src=""a.jpg""><a href=""./b.png"">b</a><a href=""../up.gif"">c</a>" &
                  "<a href=/root.jpg>d</a><a href=""other.html"">e</a><a href=""..\..\..\w.jpg"">f</a>" & vbCrLf &
                  "text " & Link("/x/t.jpg") & vbCrLf & "</body></html>")
        Serve(2000, "/s/dir/a.jpg", "/s/dir/b.png", "/s/up.gif", "/root.jpg", "/w.jpg", "/x/t.jpg")
        f.RadioButton2.Checked = True
        f.TextBox2.Text = Link("/s/dir/page.html")
        Download(f)
        Dim root = "http://" & Host
        ' The backslash link is listed joined to the page folder as written, while the file that
        ' answers it is served at /w.jpg.
        Assert.Equal({root & "/s/dir/a.jpg", root & "/s/dir/b.png", root & "/s/up.gif", root & "/root.jpg", root & "/s/dir/..\..\..\w.jpg"}, f.TextBox4.Lines)
        ' The '..\' link is saved in the save folder under its last name part.
        Assert.Equal({"0_a.jpg", "1_b.png", "2_up.gif", "3_root.jpg", "4_w.jpg", "5_t.jpg"}, Saved())
        Assert.Equal("URLsource", f.TabPage1.Text)
        ' A page that answers 404 is logged, and the run ends with the controls given back.
        f.TextBox2.Text = Link("/s/missing.html")
        Download(f)
        Assert.Contains(root & "/s/missing.html <", f.TextBox6.Text)
        Assert.True(f.Button1.Visible And f.RadioButton1.Enabled)
        ' With the web timeout's spinner at 0 the page is still read.
        ClickForm(f)
        ' The first ClickForm opens the menu and the second closes it; closing the menu is what
        ' stores the spinner value as ivl.
        Spinner(f, "webが一定秒数").Value = 0
        ClickForm(f)
        ServePage("/s/one.html", "<img src=""one.jpg"">")
        Serve(2000, "/s/one.jpg")
        f.TextBox2.Text = Link("/s/one.html")
        Download(f)
        ' The six files of the first run are still in the folder, so the new file is expected to
        ' carry the prefix 6_.
        Assert.Contains("6_one.jpg", Saved())
        f.Close()
    End Sub

    <Fact>
    Public Sub NumberedRangeDownloadsEachNumber()
        ' With atama off no number prefix is added, so the saved names equal the served names.
        Dim f = OpenForm(Sub(s) s.atama = False)
        Serve(2000, "/r/p01.jpg", "/r/p02.jpg", "/r/p03.jpg")
        DownloadText(f, Link("/r/p[01-03].jpg"))
        Assert.Equal({"p01.jpg", "p02.jpg", "p03.jpg"}, Saved())
        Assert.Equal("3", f.Label8.Text)
        ' A range after a blank line and a space
        Serve(2000, "/r/q1.jpg", "/r/q2.jpg")
        ' An empty first line and a leading space must still leave the range found and expanded.
        DownloadText(f, "", " " & Link("/r/q[1-2].jpg"))
        Assert.Equal({"p01.jpg", "p02.jpg", "p03.jpg", "q1.jpg", "q2.jpg"}, Saved())
        ' A range of pages whose text parts, together, outnumber what one page may hold
        Dim big = "<html><body><img src=""z.jpg"">" & String.Concat(Enumerable.Repeat("x<br>", 50001)) & "</body></html>"
        ServePage("/r/big1.html", big)
        ServePage("/r/big2.html", big)
        Serve(2000, "/r/z.jpg")
        f.RadioButton2.Checked = True
        f.TextBox2.Text = Link("/r/big[1-2].html")
        Download(f)
        Assert.Contains("/r/big2.html", Requested())
        Assert.Contains("z.jpg", Saved())
        f.Close()
    End Sub

    ''' <summary>
    ''' Also: the spinners hold the restored numbers, so closing the menu stores them. Under Mono a
    ''' click on an option hid the menu unstored, and one on an option with a spinner ticked nothing.
    ''' </summary>
    <Fact>
    Public Sub OptionsMenuTogglesAndStoresEveryOption()
        ' tb = 40 is stored before the form opens, so the spinner must show 40 for the menu's
        ' closing to store 40 again.
        Dim f = OpenForm(Sub(s) s.tb = 40)
        ClickForm(f)
        Assert.True(f.ContextMenuStrip1.Visible)
        Assert.False(f.Button1.Enabled)
        Assert.False(f.TabControl1.Visible)
        Assert.True(f.RadioButton5_dbg.Enabled)
        ' Each click must leave the menu open and flip its option: atama from on to off,
        ' small-file deletion and the notice from off to on, and the web timeout from on to off.
        For Each name In {"落としたファイルの頭", "小さなファイル", "ダウンロード終了を通知", "webが一定秒数"}
            ClickOption(f, name)
            Assert.True(f.ContextMenuStrip1.Visible)
        Next
        Assert.False(Opt(f, "落としたファイルの頭").Checked)
        Assert.True(Opt(f, "小さなファイル").Checked)
        Assert.True(Spinner(f, "小さなファイル").Enabled)
        Assert.False(Opt(f, "webが一定秒数").Checked)
        ' Ticked again, for the URL-mode download below.
        ClickOption(f, "webが一定秒数")
        ExtensionBox(f).Text = "png"
        ClickForm(f)
        Assert.False(f.ContextMenuStrip1.Visible)
        Assert.True(f.Button1.Enabled)
        Assert.True(f.TabControl1.Visible)
        Dim saved = Global.ttpDL.My.Settings
        Assert.False(saved.atama)
        Assert.True(saved.del)
        Assert.True(saved.tuuti)
        Assert.Equal("png", saved.kkc)
        ' Neither spinner was touched, so the stored numbers are expected to be the ones the form
        ' started with.
        Assert.Equal(40, saved.tb)
        Assert.Equal(1, saved.ivl)
        ' The stored web timeout is used by the next URL-mode download.
        ServePage("/m/page.html", "<html></html>")
        f.RadioButton2.Checked = True
        f.TextBox2.Text = Link("/m/page.html")
        Download(f)
        Assert.Contains("/m/page.html", Requested())
        f.Close()
    End Sub

    <Fact>
    Public Sub PrefixOffSmallFileDeletionAndNeighboursChangeTheResult()
        Dim f = OpenForm(Sub(s)
                             s.atama = False
                             s.del = True
                             ' tb is in KB, so both the 999-byte and the 0-byte files are under
                             ' the 1 KB limit and expected to be deleted.
                             s.tb = 1
                             s.zengo = True
                         End Sub)
        Serve(2000, "/o/big.jpg", "/o/p01.jpg", "/o/p02.jpg", "/o/p03.jpg")
        Serve(999, "/o/small.jpg")
        Serve(0, "/o/zero.jpg")
        DownloadText(f, Link("/o/big.jpg"), Link("/o/small.jpg"), Link("/o/zero.jpg"), Link("/o/p02.jpg"))
        ' zengo adds p01 and p03 around p02, so four files remain: big plus three numbered ones,
        ' which is also the count expected in Label8.
        Assert.Equal({"big.jpg", "p01.jpg", "p02.jpg", "p03.jpg"}, Saved())
        Assert.Contains(" <0kb del>", f.TextBox6.Text)
        Assert.Equal("4", f.Label8.Text)
        f.Close()
    End Sub

    ''' <summary>Under Mono, Save wrote settings at their defaults as empty values.</summary>
    <Fact>
    Public Sub OptionsAndExtensionsSurviveARestart()
        Dim f = OpenForm()
        ' OpenForm made the new work folder the current directory, so this is where the form and
        ' its history live.
        Dim work = Environment.CurrentDirectory
        f.Close()
        ' Reload reads back what Save wrote at close, so the checks below hold only if settings
        ' left at their defaults were written with their values.
        Global.ttpDL.My.Settings.Reload()
        f = OpenForm(workDir:=work)
        Assert.True(Opt(f, "落としたファイルの頭").Checked)
        Assert.True(Opt(f, "webが一定秒数").Checked)
        Assert.False(Opt(f, "小さなファイル").Checked)
        Assert.Equal(50D, Spinner(f, "小さなファイル").Value)
        Assert.StartsWith("jpg" & vbCrLf & "jpeg", ExtensionBox(f).Text)
        Serve(2000, "/re/a.jpg", "/re/b.png")
        DownloadText(f, Link("/re/a.jpg"), Link("/re/b.png"))
        Assert.Equal({"0_a.jpg", "1_b.png"}, Saved())
        f.Close()
    End Sub

    <Fact>
    Public Sub ExtensionsTypedWithSpacesOrLineBreaksBecomeEntries()
        Dim f = OpenForm()
        Serve(2000, "/e/v.mp4")
        ClickForm(f)
        ' The drop-down is opened first, as a user would before typing into the extension box.
        Opt(f, "ダウンロードする拡張子").ShowDropDown()
        ExtensionBox(f).Text = "jpg png" & vbLf & "mp4"
        ClickForm(f)
        ' A space and an LF are both expected to become separators, and the stored list is
        ' expected to be joined with CRLF.
        Assert.Equal("jpg" & vbCrLf & "png" & vbCrLf & "mp4", Global.ttpDL.My.Settings.kkc)
        DownloadText(f, Link("/e/v.mp4"))
        Assert.Equal({"0_v.mp4"}, Saved())
        f.Close()
    End Sub

    <Fact>
    Public Sub StopEndsTheRunBeforeTheRemainingLinks()
        Dim f = OpenForm()
        Serve(2000, "/k/1.jpg", "/k/2.jpg", "/k/3.jpg", "/k/4.jpg")
        ' OnRequest runs on the server's thread, so the Stop click is queued onto the form's
        ' thread with BeginInvoke and lands while the run is under way.
        OnRequest = Sub(p) f.BeginInvoke(New MethodInvoker(AddressOf f.Button9.PerformClick))
        DownloadText(f, Link("/k/1.jpg"), Link("/k/2.jpg"), Link("/k/3.jpg"), Link("/k/4.jpg"))
        ' Stop must take effect before the fourth link, which is therefore never requested.
        Assert.DoesNotContain("/k/4.jpg", Requested())
        Assert.True(f.Button1.Visible)
        Assert.False(f.Button9.Visible)
        f.Close()
    End Sub

    <Fact>
    Public Sub RefreshReturnsToClipboardMode()
        Dim f = OpenForm()
        ' Text mode is chosen and text typed so that the refresh has both a mode and a text to
        ' replace.
        f.RadioButton3.Checked = True
        f.TextBox1.Text = "typed"
        Clipboard.SetText("new clipboard")
        f.Button8.PerformClick()
        Assert.True(f.RadioButton1.Checked)
        Assert.Equal("new clipboard", f.TextBox1.Text)
        Assert.True(f.TextBox1.ReadOnly)
        f.Close()
    End Sub

    <Fact>
    Public Sub DebugShowsTheLogPanelAndNormalHidesIt()
        Dim f = OpenForm()
        f.RadioButton5_dbg.Checked = True
        Assert.True(f.Panel2.Visible)
        ' The debug mode is expected to widen the form to 1200 to show the log panel, and normal
        ' mode to return it to 456.
        Assert.Equal(1200, f.Width)
        f.RadioButton4.Checked = True
        Assert.False(f.Panel2.Visible)
        Assert.Equal(456, f.Width)
        f.Close()
    End Sub

    <Fact>
    Public Sub HistoryIsWrittenAfterARunAndAtCloseAndReadBack()
        Dim f = OpenForm()
        Dim work = Environment.CurrentDirectory
        Serve(2000, "/h/a.jpg")
        DownloadText(f, Link("/h/a.jpg"))
        Assert.Contains("<1file>", File.ReadAllText("ttpDL_history.txt"))
        ' This line is added after the run's own write, so only the write at close can put it into
        ' the file.
        f.TextBox7.AppendText("memo" & vbCrLf)
        f.Close()
        Assert.Contains("memo", File.ReadAllText(Path.Combine(work, "ttpDL_history.txt")))
        f = OpenForm(workDir:=work)
        Assert.Contains("<1file>" & vbCrLf & "memo", f.TextBox7.Text)
        ' Reopening in the same folder is expected to bring back the history without adding a
        ' second entry for the same date.
        Assert.Equal(1, Count(f.TextBox7.Text, today))
        f.Close()
    End Sub

    <Fact>
    Public Sub DroppedTextGoesToTheTextAndUrlBoxes()
        Dim f = OpenForm()
        ' Builds a drop whose data object holds the given value, offering every effect and none
        ' chosen yet.
        Dim drop = Function(text As Object) New DragEventArgs(New DataObject(text), 0, 0, 0, DragDropEffects.All, DragDropEffects.None)
        f.TextBox1.Text = "a"
        Raise(f.TextBox1, "OnDragDrop", drop("b"))
        Assert.Equal("ab", f.TextBox1.Text)
        Raise(f.TextBox2, "OnDragDrop", drop("u"))
        Assert.Equal("u", f.TextBox2.Text)
        ' A drop on the form itself replaces TextBox1's "ab" instead of appending to it, as the
        ' drop on TextBox1 did.
        Raise(f, "OnDragDrop", drop("c"))
        Assert.Equal("c", f.TextBox1.Text)
        Dim enter = drop("t")
        Raise(f, "OnDragEnter", enter)
        Assert.Equal(DragDropEffects.Copy, enter.Effect)
        ' A bitmap carries no text, so entering with it is expected to leave the effect at None.
        enter = drop(New Bitmap(1, 1))
        Raise(f.TextBox1, "OnDragEnter", enter)
        Assert.Equal(DragDropEffects.None, enter.Effect)
        f.Close()
    End Sub
End Class
