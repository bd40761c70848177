''' <summary>The rules that the downloads rest on, each group through Button1 of a shown Form1.</summary>
Public Class RuleTests

    <Fact>
    Public Sub RangesPadFromTheUpperBoundAndSwapReversedBounds()
        Dim f = OpenForm()
        ' An unpadded lower bound gives both forms while shorter than the upper bound.
        DownloadText(f, Link("/g/q[8-10].jpg"))
        Assert.Equal({"/g/q8.jpg", "/g/q08.jpg", "/g/q9.jpg", "/g/q09.jpg", "/g/q10.jpg"}, Requested())
        Requests.Clear()
        DownloadText(f, Link("/g/r[03-01].jpg"))
        Assert.Equal({"/g/r01.jpg", "/g/r02.jpg", "/g/r03.jpg"}, Requested())
        ' Fewer than three characters between the brackets: no range, the line is one link.
        DownloadText(f, Link("/g/s[12].jpg"))
        Assert.Equal("1", f.Label7.Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub PageLinksResolveAgainstTheBaseOfTheHead()
        Dim f = OpenForm()
        ServePage("/b/page.html", "<html><head><BASE href=""http://" & Host & "/b/x/y/""></head><body>" &
                  "<img src=""../../z.jpg""><img src=""../w.jpg""><img src=""v.jpg""></body></html>")
        f.RadioButton2.Checked = True
        f.TextBox2.Text = Link("/b/page.html")
        Download(f)
        Dim root = "http://" & Host
        Assert.Equal({root & "/b/z.jpg", root & "/b/x/w.jpg", root & "/b/x/y/v.jpg"}, f.TextBox4.Lines)
        ' A page URL of a bare host: its root is the base.
        ServePage("/", "<html><body><img src=""h.jpg""></body></html>")
        f.TextBox2.Text = "ttp://" & Host
        Download(f)
        Assert.Equal({root & "/h.jpg"}, f.TextBox4.Lines)
        f.Close()
    End Sub

    <Fact>
    Public Sub NeighboursStepTheLastDigitsWithCarryOrTheLastLetterWithWrapAround()
        Dim f = OpenForm(Sub(s) s.zengo = True)
        Serve(2000, "/n/p200.jpg")
        DownloadText(f, Link("/n/p199.jpg"), Link("/n/p9.jpg"), Link("/n/p100.jpg"), Link("/n/b.jpg"), Link("/m/a.jpg"))
        Dim got = Requested()
        For Each p In {"/n/p198.jpg", "/n/p200.jpg", "/n/p8.jpg", "/n/p10.jpg", "/n/p099.jpg", "/n/p101.jpg",
                       "/n/a.jpg", "/n/c.jpg", "/m/z.jpg", "/m/b.jpg"}
            Assert.Contains(p, got)
        Next
        ' The saved name is stepped like the URL, behind the number prefix of its source line.
        Assert.Equal({"0_p200.jpg"}, Saved())
        f.Close()
    End Sub

    <Fact>
    Public Sub ASingleUrlLineIsAPageUnlessItEndsInAnExtension()
        Dim f = OpenForm()
        Serve(2000, "/u/x.jpg", "/u/y.jpg")
        ServePage("/u/page.html", "<html><body>page</body></html>")
        Clipboard.SetText(Link("/u/x.jpg"))
        Download(f)
        Assert.Equal({"/u/x.jpg"}, Requested())
        Assert.Equal("Clipboard text", f.TabPage1.Text)
        ' In URL mode too, a URL ending in an extension is downloaded as a file, not read as a page.
        f.RadioButton2.Checked = True
        f.TextBox2.Text = Link("/u/y.jpg")
        Download(f)
        Assert.Equal({"/u/x.jpg", "/u/y.jpg"}, Requested())
        DownloadText(f, Link("/u/page.html"))
        Assert.Equal("URLsource", f.TabPage1.Text)
        Assert.Equal(Link("/u/page.html"), f.TextBox2.Text)
        f.Close()
    End Sub
End Class
