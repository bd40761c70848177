' Takes text from the clipboard, from the edit box or from a page's source, keeps the lines that
' end with one of the listed extensions, completes them to http URLs and saves each file into a
' chosen folder, logging the work to several text boxes and a history file. Button1_Click drives a
' run. R2 or R13 decides whether the source is a single page URL, and IsNum may expand a [a-b]
' number range. For each URL, webget loads and parses the page (txt, basechk, baseadd), and
' main_fin then sends every matching line through Isgazo, mmain and dwnld. The steps share state
' through form fields rather than parameters, and menu settings persist through My.Settings.
Imports System.Net
Imports System.IO
Imports System.Text

Public Class Form1
    ''' <summary>
    ''' Decodes the page bytes that webget fetches with wc. It comes from WebBrowser1's document
    ''' encoding, or Encoding.Default when reading that document throws.
    ''' </summary>
    Dim enc As Encoding = Encoding.Default
    ''' <summary>
    ''' mb1 and mb2 are one-shot requests read by Timer2_Tick. Form1_Load sets mb1 for the startup
    ''' explanation, and the end of Button1_Click sets mb2 for the finish notice.
    ''' </summary>
    Dim mb1, mb2, dlf As Boolean 'message1,2

    ''' <summary>
    ''' Set by IsNum to the character count of the upper bound. It becomes the width in the "{0:Dn}"
    ''' format, so a range ending at "120" pads numbers to three digits.
    ''' </summary>
    Dim ssblen As Integer 'ゼロ詰めする場合の桁

    ''' <summary>
    ''' ss is the range text with its whole [a-b] marker removed; every pass of Button1_Click's loop
    ''' inserts one number back at index aa.
    ''' </summary>
    Dim ss, s, result As String
    ''' <summary>
    ''' IsNum sets na and nb only when it recognizes a range; Button1_Click's loop then raises na
    ''' until it passes nb.
    ''' </summary>
    Dim na As Integer = 0   'varsで取り出される数字の始まり
    Dim nb As Integer = 0   'varsで取り出される数字の終わり
    ''' <summary>
    ''' aa and bb are the indexes of the first "[" and the first "]" in the text IsNum examined,
    ''' which Button1_Click uses to cut the marker out.
    ''' </summary>
    Dim aa, bb As Integer

    Dim breakAt As Integer  'R13: 最初のCRLFの位置

    ''' <summary>
    ''' ssa and ssb hold the lower and upper bound text after IsNum's swap. sss serves first as the
    ''' swap temporary and afterwards as the padding format string.
    ''' </summary>
    Dim ssa, ssb, sss As String
    ''' <summary>
    ''' The lower bound printed without padding. If its length differs from ssa, the range was
    ''' written zero-padded, as in "001".
    ''' </summary>
    Dim sa As String
    Dim yy1, zz1 As Integer
    Dim dtime As Date = Now()
    ''' <summary>
    ''' txtdate later wraps this in angle brackets and leaves it that way, so Label2 and the history
    ''' marker both show the bracketed form.
    ''' </summary>
    Dim sd As String = Format(dtime, "yyyyMMdd")
    Dim gn, gf, gns As Integer  'get number (per pass), links tried, files kept (not deleted by size)

    Dim ToolTip1 As System.Windows.Forms.ToolTip
    Dim histip As String = "ttpDL_history.txt(実行ファイルと同じディレクトリ)に保存されるデータ．変更,メモ,破棄可能"
    Private Const mnx As Integer = 170
    Private Const mny As Integer = 635
    ''' <summary>
    ''' Form width used when RadioButton5_dbg is off. A width of 1200 is used when it is on, which
    ''' makes Panel2 fit.
    ''' </summary>
    Private Const mw As Integer = 456
    Dim his As String = "ttpDL_history.txt"
    Dim mypath As String  'my path ttpDL_history.txtの格納先

    'form1_closedでsettinします

    Dim toolStripNumeric1 As ToolStripNumericUpDown
    Dim toolStripNumeric2 As ToolStripNumericUpDown

    ''' <summary>
    ''' The text box holds the download extensions, one per line and without periods. stkc splits it
    ''' into skc.
    ''' </summary>
    Dim item11 As New ToolStripTextBox  'add exts

    Dim item9 As New ToolStripMenuItem  'お知らせする時、音を鳴らす  not using
    Dim item91 As New ToolStripMenuItem '通知がある場合
    Dim item3 As New ToolStripMenuItem      'フォルダを開く，保存フォルダが開いていなければ開く
    Dim item4 As New ToolStripMenuItem      'あたまにnumをつける
    Dim item5 As New ToolStripMenuItem      'tb KB以下のものは削除する
    Dim item6 As New ToolStripMenuItem      'webが一定秒数無反応なら切断 ivl秒
    Dim item7 As New ToolStripMenuItem      'src前後のファイルもあれば落とす
    Dim item20 As New ToolStripMenuItem     '起動時に説明表示

    ''' <summary>
    ''' True while the context menu is meant to stay open. Form1_MouseClick toggles it, and
    ''' ContextMenuStrip1_VisibleChanged reads it to reopen a menu that was hidden.
    ''' </summary>
    Dim menuopend As Boolean = False

    ''' <summary>
    ''' urichk sets this to the scheme and host of st6, and baseadd puts it in front of links that
    ''' start with "/".
    ''' </summary>
    Dim URIROOT As String = ""

    ''' <summary>
    ''' st1 is the candidate text, st2 the current line, st3 its part from "//", st4 the completed
    ''' URL, st5 the target file path and ofdp the save folder.
    ''' </summary>
    Dim st1, st2, st3, st4, st5, nfdp, ofdp As String
    Dim chTrims() As Char = {" "c, "　"c, """"c, ControlChars.Tab} 'url補完ダウンロードの記号区分け用
    Dim chTrims2() As Char = {" "c, "　"c, """"c, ControlChars.Tab, vbCr, vbLf}
    Dim nums As String = "0123456789"
    Dim alfs As String = "ABCDEFGHIJKLMNOPQRSTUVWXYZabcdefghijklmnopqrstuvwxyz"
    ''' <summary>
    ''' The digit and letter sets that mmain passes to LastIndexOfAny to find the character that
    ''' changes between neighbouring files.
    ''' </summary>
    Dim num() As Char = nums.ToCharArray()
    Dim alf() As Char = alfs.ToCharArray()
    Dim alf2() As Char = {"a"c, "b"c, "c"c}
    Dim gazo As Boolean
    ''' <summary>
    ''' Sequence number prefixed to saved names when item4 is checked. Button1_Click does not reset
    ''' it, so numbering continues from one run to the next.
    ''' </summary>
    Dim fn As Integer = 0

    Dim dc As System.Net.WebClient = Nothing
    ''' <summary>
    ''' One WebClient serves both the page source in webget and every file in dwnld;
    ''' Form1_FormClosed disposes it.
    ''' </summary>
    Public wc As New System.Net.WebClient

    Dim myreg As String = "Software\test\sampleuser"   'レジストリのベースキー

    ''' <summary>
    ''' webget clears this flag before it navigates, and WebBrowser1's DocumentCompleted sets it to
    ''' end the wait.
    ''' </summary>
    Dim webcompflag As Boolean

    Dim st6, str, str2, str1 As String
    Dim ss1, ss2, ss3 As String
    ''' <summary>
    ''' jj holds this page's completed file links and kk the text between its tags, 100000 slots
    ''' each. tt holds every URL dwnld has started in this click, 300000 slots. skc holds the
    ''' extensions, ended by a "." sentinel, 100 slots.
    ''' </summary>
    Dim jj(99999), kk(99999), tt(299999), skc(99) As String
    Dim ttn As Integer = 0
    Dim j, k, t As Integer  'jj, kk, ttに入れた数(0から)
    Dim pv As Integer   '補完んだー用プログレスバー
    Dim tt0 As String = "", tt1 As String = "", tt2 As String = "", tt3 As String = ""
    ''' <summary>
    ''' main_fin splits the progress left above the current value into one equal step per line and
    ''' keeps the running value in pvs.
    ''' </summary>
    Dim pva, pvs As Double  'プログレスバー値の増加量　・値　仮
    Dim tb As Integer   'これより小さなファイルは削除(KB)
    ''' <summary>
    ''' Stays True until Timer1 fires during webget's wait; webget sets it back afterwards.
    ''' </summary>
    Dim tmin As Boolean = True
    ''' <summary>
    ''' Button9 clears this flag. The loops in Button1_Click, main_fin and webget test it between
    ''' steps, so a stop takes effect at the next test.
    ''' </summary>
    Dim cont As Boolean = True 'DL continue
    Dim ivlprmill As Integer = 0 ' ミリ秒に変換
    ''' <summary>
    ''' Explanation text that h20 and Timer2_Tick show with a Yes/No choice on whether to show it at
    ''' every start.
    ''' </summary>
    Dim smessage As String = "http:// などの直接のリンクを避けるために ttp:// やtp://などの" & vbCrLf & _
    "表記をよく見ますが多数あるといちいちhttpに補完するのが面倒．" & vbCrLf & _
    "これらを含むテキスト(またはそのテキストを含むURL)を" & vbCrLf & _
    "クリップボードにいれて本ソフトを起動(または起動後クリップボードにテキストコピーし｢更新｣ボタン)すると" & vbCrLf & _
    "URLと思われるものだけを抽出,補完,接続,ダウンロード,保存,まで" & vbCrLf & _
    "一気に行います．(1回に10000filesまで）" & vbCrLf & _
    "初期設定ではjpg,jpeg,gif,bmp,pngだけを落としますが右クリックメニューから変更可能．" & vbCrLf & _
    "URLを入力するとそこのテキストから補完ダウンロードし更に" & vbCrLf & _
    "URLソースからもjpg,jpeg,gif,bmp,pngを抜き出して落とします．" & vbCrLf & vbCrLf & _
    "起動時に毎回この説明を表示しますか？"
    Dim tmessage As String = "ttpDL.exe ver1.1 初回起動時表示"

    ''' <summary>
    ''' MyBase.OnLoad raises Load first, so Form1_Load has already applied the saved settings to
    ''' these fields before the menu is built and handlers are attached. For that reason, setting
    ''' item20.Checked at load does not open h20's dialog.
    ''' </summary>
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)     '起動時＆チェックマーク反映

        MyBase.OnLoad(e)

        ' Keeps the menu open while options are clicked; Form1_MouseClick closes it on the next
        ' click on the form.
        ContextMenuStrip1.AutoClose = False
        Dim item1 As New ToolStripMenuItem
        item1.Text = "ダウンロードする拡張子"
        item1.Checked = True
        ContextMenuStrip1.Items.Add(item1)

        item11.AutoSize = False
        item11.ToolTipText = "改行分割して拡張子を追加．ピリオド不要"
        item11.Multiline = True
        item11.Height = 150
        item1.DropDownItems.Add(item11)
        ' Both events call h11, so the extension list is normalized and skc rebuilt whether the
        ' user leaves the box or closes the submenu.
        AddHandler item11.LostFocus, AddressOf h11
        AddHandler item1.DropDownClosed, AddressOf h11

        Dim item2 As New ToolStripMenuItem   '文字サイズ変更
        item2.Text = "文字サイズ変更"
        item2.CheckOnClick = True
        ContextMenuStrip1.Items.Add(item2)
        AddHandler item2.Click, AddressOf h2

        item3.Text = "保存フォルダを開く"
        item3.CheckOnClick = True
        ContextMenuStrip1.Items.Add(item3)

        item91.Text = "ダウンロード終了を通知"
        item91.CheckOnClick = True
        ContextMenuStrip1.Items.Add(item91)

        item4.Text = "落としたファイルの頭に通し番号をつける"
        item4.CheckOnClick = True
        ContextMenuStrip1.Items.Add(item4)

        item5.Text = "小さなファイルは削除　右のkbより小"
        ContextMenuStrip1.Items.Add(item5)

        toolStripNumeric1 = New ToolStripNumericUpDown
        item5.DropDownItems.Add(toolStripNumeric1)
        toolStripNumeric1.AutoSize = False
        toolStripNumeric1.Height = 25
        toolStripNumeric1.Width = 40
        ' Restores the saved size limit in KB. Button1_Click reads this control again when item5
        ' is checked.
        DirectCast(toolStripNumeric1.Control, System.Windows.Forms.NumericUpDown).Value = My.Settings.tb
        AddHandler item5.Click, AddressOf h5

        item6.Text = "webが一定秒数無反応なら切断　右の秒数"
        ContextMenuStrip1.Items.Add(item6)

        toolStripNumeric2 = New ToolStripNumericUpDown
        item6.DropDownItems.Add(toolStripNumeric2)
        toolStripNumeric2.AutoSize = False
        toolStripNumeric2.Height = 25
        toolStripNumeric2.Width = 40
        ' Restores the saved timeout in seconds. ContextMenuStrip1_Closed writes this value back
        ' to My.Settings.ivl.
        DirectCast(toolStripNumeric2.Control, System.Windows.Forms.NumericUpDown).Value = My.Settings.ivl
        AddHandler item6.Click, AddressOf h6

        item7.Text = "前後のファイルもあれば落とす"
        item7.CheckOnClick = True
        ContextMenuStrip1.Items.Add(item7)

        '画面に表示するチェックマークを反映させる('起動中合流後の表示など'はとりあえずない)
        item20.Text = "起動時に説明表示"
        item20.CheckOnClick = True
        ContextMenuStrip1.Items.Add(item20)
        ' The handler is attached after Form1_Load has set item20 from My.Settings.mes, so only
        ' later changes ask the question.
        AddHandler item20.CheckedChanged, AddressOf h20

        item20.Checked = item20.Checked

        Dim SeparatorItem1 As New ToolStripSeparator
        ContextMenuStrip1.Items.Add(SeparatorItem1)

        Dim itemAbout As New ToolStripMenuItem
        itemAbout.Text = "about"
        Dim aboutitem1 As New ToolStripMenuItem
        Dim aboutitem2 As New ToolStripTextBox
        aboutitem2.AutoSize = False
        aboutitem2.Width = 210
        aboutitem2.ReadOnly = True
        aboutitem1.Text = "補完ダウンローダー ver1.1 20101025"
        aboutitem2.Text = "mail to : contact@mail.example"
        itemAbout.DropDownItems.Add(aboutitem1)
        itemAbout.DropDownItems.Add(aboutitem2)
        ContextMenuStrip1.Items.Add(itemAbout)

        ' Copies the limit into tb straight away; Button1_Click overwrites tb anyway at the start
        ' of a run.
        AddHandler toolStripNumeric1.Click, AddressOf N1

        Label2.Text = "date " & sd


    End Sub

    ''' <summary>
    ''' Copies the small-file limit from the menu's numeric control into tb, in KB.
    ''' </summary>
    Private Sub N1(ByVal sender As Object, ByVal e As System.EventArgs) ' using choose radio button only(mouse & kbd)
        tb = Convert.ToInt32(DirectCast(toolStripNumeric1.Control, System.Windows.Forms.NumericUpDown).Value)

    End Sub

    ''' <summary>
    ''' Saves the view checkbox and mode, records in zenkai the path of the history file, and
    ''' overwrites that file with TextBox7, so the next Form1_Load reads the same history back.
    ''' </summary>
    Private Sub Form1_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        My.Settings.webvsbl = CheckBox1_webvsbl.Checked
        My.Settings.dbg = RadioButton5_dbg.Checked 'normalにならないと次回起動時webブラウザが開かない
        My.Settings.zenkai = mypath & his


        My.Settings.Save()

        Dim sw As New System.IO.StreamWriter(mypath & his) 'set history data 7d 字数を数えられないぽい
        sw.WriteLine(TextBox7.Text)
        sw.Close()
        wc.Dispose()

    End Sub

    ''' <summary>
    ''' Closes this window when more than one process with this executable's process name is
    ''' running.
    ''' </summary>
    Private Sub wkinsi()
        If System.Diagnostics.Process.GetProcessesByName(System.Diagnostics.Process.GetCurrentProcess.ProcessName).Length > 1 Then
            Me.Close()
        End If

    End Sub


    ''' <summary>
    ''' Order matters: the history is loaded first, then the single-instance check, the menu state
    ''' from settings, the layout width, the font, skc, and the clipboard text.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Button1.Width = 437

        CheckBox3.Visible = False

        '/////////////////////フォーム初期化/////////////////////////////////////////////////////////////
        AcceptButton = Button1          'デフォルトボタンの設定
        ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Label7.Text = "0"
        Label8.Text = "0"

        With ToolTip1
            .InitialDelay = 0
            .ReshowDelay = 1000
            .AutoPopDelay = 15000
            .ShowAlways = False
            .SetToolTip(Button1, "現clipboardからURLと思われる文字列をすべて補完しダウンロードします.")
            .SetToolTip(TabPage2, histip)
        End With
        TabPage2.ToolTipText = histip
        'end initialization

        mypath = Application.ExecutablePath()
        ' Keeps the folder of the executable with its trailing backslash, so mypath & his is a
        ' full file path.
        Dim ipt As Integer = mypath.LastIndexOf("\")
        mypath = mypath.Substring(0, ipt + 1)
        Dim d As String = My.Settings.zenkai

        ' History comes from the path saved as zenkai, else from the file beside the executable,
        ' else starts empty. In every case, txtdate then adds today's marker if it is missing.
        If System.IO.File.Exists(d) Then
            Dim sr1 As New System.IO.StreamReader(d)  'set history data
            TextBox7.Text = sr1.ReadToEnd
            sr1.Close()
            txtdate()
        ElseIf System.IO.File.Exists(mypath & his) Then
            Dim sr2 As New System.IO.StreamReader(mypath & his) 'set history2 data
            TextBox7.Text = sr2.ReadToEnd
            sr2.Close()
            txtdate()
        Else
            TextBox7.Text = ""
            txtdate()

        End If

        Call wkinsi()
        item3.Checked = My.Settings.hozonopen   '保存フォルダを開く
        item4.Checked = My.Settings.atama     '番号
        item5.Checked = My.Settings.del
        item6.Checked = My.Settings.webcut
        item7.Checked = My.Settings.zengo
        item20.Checked = My.Settings.mes    'フォーム起動時にmessageするか
        item11.Text = My.Settings.kkc
        CheckBox1_webvsbl.Checked = My.Settings.webvsbl
        RadioButton5_dbg.Checked = My.Settings.dbg
        If RadioButton5_dbg.Checked = False Then
            RadioButton4.Checked = True
            Panel2.Visible = False
            Me.Width = mw
        End If

        item91.Checked = My.Settings.tuuti

        ' Wide layout with Panel2 when RadioButton5_dbg is on, narrow width mw otherwise, the same
        ' rule as in RadioButton5_CheckedChanged.
        If RadioButton5_dbg.Checked = True Then
            Panel2.Visible = True
            Me.Width = 1200
        Else
            Panel2.Visible = False
            Me.Width = mw
        End If

        ofdp = My.Settings.hozon
        Call fontsets()

        ' skc must exist before the first run, because Isgazo, ISHP, R2 and txt all scan it up to
        ' its "." sentinel.
        Call stkc(item11.Text)
        TextBox1.Text = Clipboard.GetText()
        nfdp = ""
        ' The save folder box shows the saved folder with a trailing backslash, or the desktop
        ' when that folder no longer exists.
        If System.IO.Directory.Exists(ofdp) Then
            TextBox3.Text = ofdp & "\"
            TextBox3.SelectionStart = TextBox3.Text.Length ''''''cursor to end
        Else
            TextBox3.Text = System.Environment.GetFolderPath(System.Environment.SpecialFolder.DesktopDirectory) & "\"
            TextBox3.SelectionStart = TextBox3.Text.Length ''''''cursor to end
        End If

        ' The startup explanation waits for Timer2 so that it appears after the form has finished
        ' loading.
        mb1 = True
        Timer2.Enabled = True


    End Sub

    'end of para urichk   
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Runs a whole download. It resets the counters and controls, picks the source text, and
        ' either fetches one page (or a numbered range of pages) or treats the text itself as the
        ' list of candidates. It then restores the controls and saves the history.
        Button1.Width = 270

        ' gn counts the files saved by the current main_fin call, gf every link tried including
        ' repeats, and gns the files kept in the whole click.
        gn = 0
        gf = 0      'getした数
        gns = 0     'sizeで落としたものの数

        Label7.Text = "0"
        Label8.Text = "0"
        cont = True
        TextBox7.Enabled = False

        TextBox8.Text = ""

        ' During a run Button1 is replaced by Button9, which stops the run by clearing cont.
        Button1.Visible = False
        Button9.Visible = True

        Button8.Enabled = False
        WebBrowser1.Visible = CheckBox1_webvsbl.Checked

        If Not System.IO.Directory.Exists(ofdp) Then
            ofdp = System.Environment.GetFolderPath(System.Environment.SpecialFolder.DesktopDirectory)
        End If

        ' NotOpenQ returns True, so item3 alone decides whether Process.Start opens the save
        ' folder in the shell.
        If item3.Checked And NotOpenQ() Then
            System.Diagnostics.Process.Start(ofdp)
        End If

        ' webget's wait: ivl seconds while item6 is checked, and at least 1, since Timer1's
        ' Interval must be above 0.
        If item6.Checked Then
            ivlprmill = Math.Max(My.Settings.ivl, 1) * 1000
        Else
            ivlprmill = 60000
        End If

        ' tb is in KB and dwnld compares it with the file size in bytes times 1000. A value of 0
        ' deletes only empty files.
        If item5.Checked Then
            tb = Convert.ToInt32(DirectCast(toolStripNumeric1.Control, System.Windows.Forms.NumericUpDown).Value)
        Else
            tb = 0
        End If

        '彙計用変数へ代入．0リセット'''''''''''''''''''''''''''''''''''''''''

        TextBox4.Text = ""
        TextBox5.Text = ""
        TextBox6.Text = ""

        ' t is reset only here, so the repeat list spans every URL of a numbered range within this
        ' click. webget resets j and k for each page.
        j = 0       '補完んだーのカウンタ
        k = 0
        t = 0       '既出調べ
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

        RadioButton1.Enabled = False
        RadioButton2.Enabled = False
        RadioButton3.Enabled = False
        Button2.Enabled = False
        ' The bar starts at 10 and webget moves it to 20, 40 and 60. main_fin spreads the rest
        ' over the lines it reads.
        ProgressBar1.Value = 10
        ProgressBar1.Visible = True

        If RadioButton1.Checked Then        '主情報源をテキスト欄にすむ文字列として設定
            TextBox1.Text = Clipboard.GetText()         'Clipboard
            TabPage1.Text = "Clipboard text"
        End If
        'Mono's clipboard and TextBox break lines with LF; the line rules below look for CRLF
        TextBox1.Text = TextBox1.Text.Replace(vbCrLf, vbLf).Replace(vbLf, vbCrLf)

        ' Or evaluates both calls, so R13 runs even when R2 is True. When R13 copies a single line
        ' into TextBox2, TextChanged runs urichk, which rebuilds st6 before the call below does
        ' the same.
        If R2() Or R13() Then           '主情報源はURL 連番判定　連番判定(st6を使用)後にts12上書き
            ''''''''''''''''''''''''''''''''
            Call urichk() 'get directry url
            '''''''''''''''''''''''''''''''''
            If IsNum(st6) = False Then
                Call webget()
                Call main_fin()

            Else
                TextBox7.AppendText(st6 & vbCrLf)
                ' Example: if st6 ends in "p[1-3].html", cutting the marker leaves "p.html", and
                ' inserting na at aa yields "p1.html", "p2.html" and "p3.html".
                ss = st6.Remove(aa, bb - aa + 1)

                ' The upper bound is inclusive, and a cleared cont stops the loop before the next
                ' number.
                While na <= nb And cont

                    ' Lengths match when the lower bound has no padding. For "[1-120]" each number
                    ' is fetched plain ("7"), and while it has fewer digits than ssblen it is
                    ' fetched padded as well ("007").
                    If ssa.Length = sa.Length Then
                        st6 = ss.Insert(aa, na.ToString())
                        Call webget()
                        Call main_fin()

                        If ssblen > na.ToString.Length Then
                            st6 = ss.Insert(aa, String.Format(sss, na))
                            Call webget()
                            Call main_fin()
                        End If

                    Else

                        ' A padded lower bound such as "[001-120]" makes ssa longer than sa, so
                        ' only the padded form "{0:D3}" is used, giving "001" through "120".
                        st6 = ss.Insert(aa, String.Format(sss, na))
                        Call webget()
                        'proglss更新 clip書き換え
                        Call main_fin()
                    End If

                    na = na + 1
                End While

            End If

        Else    'textbox1　or textbox2を主情報源にする

            ' With no page to fetch, the text of TextBox2 (URL mode) or TextBox1 becomes the
            ' candidate list, and main_fin reads it one line at a time.
            If RadioButton2.Checked Then
                st1 = TextBox2.Text
            Else
                st1 = TextBox1.Text
            End If
            ' IsNum finds aa and bb in the trimmed text.
            st1 = st1.Trim(chTrims2)

            ' Without a range, each line of st1 is a candidate link.
            If IsNum(st1) = False Then
                Call main_fin()
            Else

                TextBox7.AppendText(st1 & vbCrLf)
                ss = st1.Remove(aa, bb - aa + 1)

                ' main_fin tests cont in its own loop. After a stop, the remaining numbers each
                ' still reach main_fin, which then reads no lines but logs a count of zero files.
                While na <= nb

                    If ssa.Length = sa.Length Then
                        st1 = ss.Insert(aa, na.ToString())
                        'st6に現url
                        'proglss更新 clip書き換え
                        Call main_fin()
                        If ssblen > na.ToString.Length Then
                            st1 = ss.Insert(aa, String.Format(sss, na))
                            'proglss更新 clip書き換え
                            Call main_fin()
                        End If

                    Else

                        st1 = ss.Insert(aa, String.Format(sss, na))
                        Call main_fin()
                    End If

                    na = na + 1
                End While

            End If
        End If

        ' Controls disabled at the start of the run are enabled again.
        ProgressBar1.Visible = False

        RadioButton1.Enabled = True
        RadioButton2.Enabled = True
        RadioButton3.Enabled = True
        Button2.Enabled = True

        Button8.Enabled = True
        TextBox7.Enabled = True
        Button1.Text = "DownLoad終了"


        ' The history is written after every run as well as when the form closes.
        Dim sw As New System.IO.StreamWriter(mypath & his) 'set history data 7d
        sw.WriteLine(TextBox7.Text)
        sw.Close()

        ' The finish notice runs from Timer2 after this handler returns, and only if item91 is
        ' checked.
        mb2 = True
        Timer2.Enabled = True

        Button9.Visible = False
        Button1.Visible = True

    End Sub

    Private Sub dd1()
        Exit Sub
    End Sub

    Private Sub dd2()

    End Sub

    ''' <summary>
    ''' True only when URL mode is on, TextBox2 holds more than three characters, and its text does
    ''' not end with a listed extension. A URL naming a file directly is therefore not fetched as a
    ''' page.
    ''' </summary>
    Private Function R2() As Boolean    'url単独の時tb2検査後実行 create response　/その前にurl補完
        R2 = False
        Dim s As String
        Dim test As Boolean = False

        ' The scan stops at the "." sentinel that stkc puts after the last extension.
        For Each s In skc
            If s = "." Then
                Exit For
            End If
            test = test Or TextBox2.Text.EndsWith(s, StringComparison.CurrentCultureIgnoreCase)
        Next
        If test Then
            Exit Function
        End If
        If RadioButton2.Checked And TextBox2.Text.Length > 3 Then
            R2 = True
            Exit Function
        End If

        Return R2
    End Function

    ''' <summary>
    ''' True when the clipboard or typed text is a single line of at least four characters whose
    ''' first part does not end with a listed extension. The line is then copied into TextBox2 as
    ''' the page URL.
    ''' </summary>
    Private Function R13() As Boolean  'text from tb1(tb3も)   resonseをreaderへ　tb12上書き
        If RadioButton1.Checked = False And RadioButton3.Checked = False Then
            Return False
        End If
        st1 = TextBox1.Text
        st1 = st1.Trim(chTrims2)
        If st1 = "" Then
            R13 = False
            GoTo exitr13
        End If
        ' The appended CRLF guarantees one line break, so a single line has its first and last
        ' CRLF at the same index, and breakAt is its length.
        st1 = st1 & vbCrLf
        breakAt = st1.IndexOf(vbCrLf)

        ' Rejects a first line shorter than four characters and any text with a second line. For
        ' "a/b.jpg" + CRLF + "c/d.jpg" + CRLF, the first CRLF is at 7 and the last at 16, and 9 <
        ' 16.
        If 4 > st1.IndexOf(vbCrLf) Or st1.IndexOf(vbCrLf) + 2 < st1.LastIndexOf(vbCrLf) Then
            R13 = False
            GoTo exitr13
        End If

        ' ISHP decides whether the line is a page rather than a file, so a single image URL stays
        ' in TextBox1 as an ordinary candidate.
        R13 = ISHP(st1)
        If R13 = False Then
            GoTo exitr13
        End If
        st1 = st1.Substring(0, breakAt)
        ' Setting TextBox2 raises TextChanged, which runs urichk and resets Button1's caption.
        TextBox2.Text = st1
        R13 = True
exitr13:
    End Function

    ''' <summary>
    ''' Reads st1 line by line. Each non-empty line that Isgazo accepts goes to mmain for completion
    ''' and download, and the number of files saved from this text is then logged to TextBox6 and
    ''' the history.
    ''' </summary>
    Private Sub main_fin()
        Dim li As Integer

        ' Example: with the bar at 60 and three LFs in st1, li is 4 and pva is 10. The bar shows
        ' 70, 80 and 90, and the fourth step is skipped because 100 is not below 100.
        li = st1.ToList.Where(Function(c) c.Equals(ControlChars.Lf)).Count + 1
        Dim reader As New StringReader(st1)

        pv = ProgressBar1.Value
        pva = (100 - pv) / li
        pvs = pv

        Do While reader.Peek() > -1 And cont

            st2 = reader.ReadLine()
            pvs = pvs + pva
            If pvs < 100 Then
                ProgressBar1.Value = pvs
            End If
            If st2 <> "" Then

                ' Isgazo also trims st2 and cuts any query from it, so mmain works on the
                ' shortened line. DoEvents keeps the window and Button9 responsive between
                ' downloads.
                If Isgazo() Then
                    Application.DoEvents()
                    Call mmain()
                End If
            End If
            ' These fields are cleared so that nothing from this line carries over into the next
            ' one.
            st2 = ""
            st3 = ""
            st4 = ""
            st5 = ""
        Loop

        reader.Close()

        If Not System.IO.Directory.Exists(ofdp) Then
            ofdp = ""
        End If

        If gn > 1 Then

            TextBox6.AppendText("<■■" & gn.ToString & "files get■■>" & vbCrLf)
            TextBox7.AppendText("<" & gn.ToString & "files>" & vbCrLf)
        Else
            TextBox6.AppendText("<■■" & gn.ToString & "file get■■>" & vbCrLf)
            TextBox7.AppendText("<" & gn.ToString & "file>" & vbCrLf)

        End If

        ' gn is per call, so every page or number of a range gets its own count, while gf and gns
        ' keep adding up over the click.
        gn = 0

    End Sub

    ''' <summary>
    ''' Recognizes a "[a-b]" range marker in a one-line text and sets aa, bb, na, nb, ssa, ssb, sa,
    ''' ssblen and sss for Button1_Click's loop. It returns True only when both bounds read as
    ''' numbers.
    ''' </summary>
    Private Function IsNum(ByVal ss As String) As Boolean  '連番処理判定,処理  url補完(必要な時)tb2上書き
        IsNum = False
        Dim vala As Integer
        Dim valb As Integer
        Dim hyphen As Integer

        ss = ss.Trim(chTrims2)

        ' A first line break at index 1 to 3 takes the empty branch, so the result stays False.
        ' The second test passes with no line break, or with line breaks that all sit together.
        If 4 > ss.IndexOf(vbCrLf) And ss.IndexOf(vbCrLf) > 0 Then
        ElseIf ss.IndexOf(vbCrLf) + 2 >= ss.LastIndexOf(vbCrLf) Then
            aa = ss.IndexOf("[")
            bb = ss.IndexOf("]")
            ' Needs both brackets and at least three characters between them, so "[1-2]" is
            ' accepted while "[12]" is not.
            If aa < 0 Or bb < 0 Or aa + 4 > bb Then
                Exit Function
            End If

            ' The hyphen is searched for only between the brackets, so a hyphen elsewhere in the
            ' URL is ignored.
            hyphen = ss.IndexOf("-", aa + 1, bb - aa - 1)
            If hyphen >= aa + 1 Then

                ssa = ss.Substring(aa + 1, hyphen - aa - 1)
                ' Val reads the leading number. A result of 0 counts only when the text ends in
                ' "0", so "[0-5]" passes while "[x-5]" is rejected.
                vala = Val(ssa)

                If vala = 0 AndAlso ssa.EndsWith("0") = False Then
                    Exit Function
                End If

                ssb = ss.Substring(hyphen + 1, bb - hyphen - 1)
                valb = Val(ssb)
                If valb = 0 AndAlso ssb.EndsWith("0") = False Then
                    Exit Function
                End If

                ' Bounds given in either order end up with na as the smaller value, and their
                ' texts are swapped to match. Equal values take the swap branch.
                If vala < valb Then
                    na = vala
                    nb = valb
                Else
                    na = valb
                    nb = vala
                    sss = ssa
                    ssa = ssb
                    ssb = sss
                End If
                sa = na.ToString

                ssblen = ssb.Length
                ' Example: ssb "120" gives "{0:D3}", and String.Format then prints 7 as "007".
                sss = "{0:D" & ssblen.ToString & "}"

                IsNum = True
            End If
        End If

    End Function


    'urlだけのか？のチェック                   url一行が 0 " " vbcrlf vblf "\rの時はFalse
    Private Function ISHP(ByVal s As String) As Boolean  '         <--Function main()
        ' True when the first line, with any query cut off, ends with none of the listed
        ' extensions, which means the text is fetched as a page rather than saved as a file.
        Dim test As Boolean = False

        Dim kugiri As Integer = s.IndexOf(vbCr)
        Dim test2 As String
        If kugiri <> -1 Then
            test2 = s.Substring(0, kugiri)
        Else
            test2 = s
        End If
        Dim i As Integer = test2.IndexOf("?")
        If Not i = -1 Then
            test2 = test2.Substring(0, i)
        End If

        Dim s1 As String
        For Each s1 In skc
            If s1 = "." Then
                Exit For
            End If
            test = test Or test2.EndsWith(s1, StringComparison.CurrentCultureIgnoreCase)
        Next

        Return Not test

    End Function

    ''' <summary>
    ''' Loads st6 in WebBrowser1 and waits for it, then fetches the same URL with wc and decodes it
    ''' using the browser's encoding. txt parses the result, and st1 is left as this page's file
    ''' links followed by its text runs, one per line, ready for main_fin.
    ''' </summary>
    Private Sub webget()   'main()内部 response作成　get html source no tb12上書き   source sorce2など内部変数に格納

        'Getするときはschemeを含めフルなパス thからstr6で取得
        'get時に成功するのはschemeなしで成功様

        TextBox7.AppendText(st6)
        ' Navigate returns at once, and the loop below waits for the document.
        WebBrowser1.Navigate(st6)

        webcompflag = False
        tmin = True
        ' Timer1 limits the wait to ivlprmill, which Button1_Click sets from item6 (60 s without it).
        Timer1.Interval = ivlprmill
        Timer1.Start()

        ' Pumps messages until DocumentCompleted sets webcompflag, Timer1 clears tmin or Button9
        ' clears cont.
        While webcompflag = False And tmin = True And cont  'all done time out yes
            System.Windows.Forms.Application.DoEvents()
            System.Threading.Thread.Sleep(10)
        End While
        Timer1.Stop()
        tmin = True

        ProgressBar1.Value = 20
        System.Windows.Forms.Application.DoEvents()
        Try
            ' Any failure here, for example when no document has loaded, only sends enc back to
            ' Encoding.Default. The str1 built here is replaced further down by wc's bytes.
            Dim Bytes(WebBrowser1.DocumentStream.Length - 1) As Byte

            WebBrowser1.DocumentStream.Read(Bytes, 0, WebBrowser1.DocumentStream.Length)
            str1 = Encoding.GetEncoding(WebBrowser1.Document.Encoding).GetString(Bytes)

            enc = System.Text.Encoding.GetEncoding(WebBrowser1.Document.Encoding)

        Catch ex As Exception
            enc = Encoding.Default
        End Try


        ' A page that answers an error or cannot be reached is logged and read as empty.
        Dim data As Byte() = {}
        Try
            data = wc.DownloadData(st6)
        Catch ex As WebException
            TextBox6.AppendText(st6 & " <" & ex.Message & ">" & vbCrLf)
        End Try
        str1 = enc.GetString(data)


        ' Shows the source in TextBox1; its TextChanged resets Button1's caption.
        TextBox1.Text = str1
        TabPage1.Text = "URLsource"
        ProgressBar1.Value = 40
        ' j and k start again for each page, so jj and kk hold this page's entries only.
        j = 0
        k = 0
        Call txt()
        ProgressBar1.Value = 60

        ' Only the first j and k entries are joined, because the arrays still hold older entries
        ' beyond them.
        ss1 = String.Join(vbCrLf, jj, 0, j)
        TextBox4.Text = ss1
        ss2 = String.Join(vbCrLf, kk, 0, k)
        TextBox5.Text = ss2
        ' The text runs between tags are included, so file names written as plain page text also
        ' reach Isgazo.
        ss3 = ss1 & vbCrLf & ss2
        st1 = ss3

    End Sub
    ''' <summary>
    ''' Trims the current line st2, cuts it at the first "?", and returns True when it ends with any
    ''' extension listed before the "." sentinel. Example: with "jpg" listed, "x/a.JPG?s=1" becomes
    ''' "x/a.JPG" and matches, since case is ignored.
    ''' </summary>
    Private Function Isgazo() As Boolean   '*******getするとき"?"を除く*********
        st2 = st2.Trim(chTrims)
        Dim i As Integer

        i = st2.IndexOf("?")
        If i <> -1 Then
            st2 = st2.Substring(0, i)
        End If

        Dim test As Boolean = False
        Dim s1 As String
        For Each s1 In skc
            If s1 = "." Then
                Exit For
            End If
            test = test Or st2.EndsWith(s1, StringComparison.CurrentCultureIgnoreCase)
        Next

        Isgazo = test


    End Function

    ''' <summary>
    ''' Completes st2 into the URL st4 and builds the save path st5 in ofdp. It then calls dwnld,
    ''' and when item7 is checked it also tries the files numbered or lettered just before and
    ''' after.
    ''' </summary>
    Private Sub mmain()
        Dim ix As Integer
        Dim i, t1 As Integer

        ix = st2.IndexOf("//")
        If Not ix = -1 Then
            st3 = st2.Substring(ix)
            st4 = st3.Insert(0, "http:")

        ElseIf st2.StartsWith("/") Then

            st4 = st2.Insert(0, "http:/")

        Else
            st4 = st2.Insert(0, "http://")

        End If
        'firefoxはhttp://をしても許します
        'もしIEでURLにhttpを付け忘れた場合,404が返ってきます.例はテキストファイルでよろしく
        'url補完完成

        ' The name starts after the last '/' or '\', so a '..\' in the link cannot leave ofdp.
        ix = st4.LastIndexOfAny({"/"c, "\"c})
        ix = ix + 1
        ' With item4 checked the name gets a running number, as in "12_a.jpg".
        If item4.Checked Then
            st5 = fn.ToString & "_" & st4.Substring(ix)
        Else
            st5 = st4.Substring(ix)
        End If

        st5 = st5.Replace("?", "_")

        Dim tha As String
        'file 名作成　firename.〔拡張子〕
        Dim ds As Char

        Dim st5l As Integer = st5.Length
        ''''字数計算拡張子を含む字数が255文字以内(自主的）''''''
        Dim nhosei As Integer = 0
        ''''''長い名前付きUrlを補完（このソフトの範囲内）

        Dim nhoseib As Integer

        ' The name is capped at 254 characters with its extension kept. A 300-character name
        ' ending in ".jpg" becomes its first 250 characters followed by ".jpg".
        nhosei = st5.LastIndexOf(".")
        tha = ""

        If nhosei = -1 Then
            nhosei = 0
            If st5l > 254 Then
                st5 = st5.Substring(0, 254)
            End If
        Else
            tha = st5.Substring(nhosei)

            If st5l > 254 Then  '''''''''''''''このソフトが生成するurlもしい拡張子を含むファイル名長さは254字以内
                st5 = st5.Substring(0, 254 - tha.Length)
                st5 = st5 & tha
            End If
        End If
        st5l = st5.Length

        st5 = ofdp & "\" & st5

        '        st5=aaa.abb とaaa_00124_fish.de.jpgの両方から長いほうに拡張子をつける

        'long filename 2ch
        '最長ファイル名は255文字

        Dim nhoseic As Integer

        ' The full path gets the same 254-character cap, again keeping the extension found in the
        ' name. With no extension it is simply cut.
        nhoseic = st5.Length
        If nhoseic > 254 Then
            st5 = st5.Substring(0, 254 - tha.Length)
            st5 = st5 & tha
        End If

        ' fn goes up for every candidate line, including links dwnld later skips as repeats.
        fn = fn + 1


        If st4 <> "" Then
            'st2 urlソースから補完後のhttpのみ文字列を得た．st3・・・・
            TextBox8.AppendText(vbCrLf & vbCrLf)

            Call dwnld()

            ' Finds the last digit (or, if there is none, the last letter) between the last "/"
            ' and the last "." of st4. It builds the neighbours one below and one above, applies
            ' the same change to the path, and downloads both.
            If item7.Checked Then           'check geteo src
                Dim st4t As String = st4
                Dim st5t As String = st5

                nhosei = st4.LastIndexOf(".")
                nhoseib = st4.LastIndexOf("/")
                If nhoseib > -1 And nhosei - nhoseib > 1 Then
                    ' Searches backward from just before the dot, over the file-name part only. t1
                    ' below is the digit's distance from the dot, so the same character can be
                    ' found in st5 from st5's own last dot.
                    nhoseic = st4.LastIndexOfAny(num, nhosei - 1, nhosei - nhoseib - 1)

                    Dim tm As Integer
                    Dim t6 As String
                    i = 0
                    tm = 0

                    t1 = nhosei - nhoseic
                    If nhoseic > -1 Then
                        ' Trailing zeros are counted so that a borrow can run through them.
                        ' Example: "p100" decrements to "p099", because the '1' becomes '0' and
                        ' the two zeros become "99".
                        While st4.Chars(nhoseic - i) = "0"
                            i = i + 1
                        End While

                        tm = Asc(st4.Chars(nhoseic - i))
                        t6 = New String("9", i)
                        ' Codes 49 to 57 are '1' to '9' and are decreased by one. Any other
                        ' character, such as the 'p' in "p00", is kept, which gives "p99".
                        If (48 < tm) And (tm < 58) Then
                            t6 = Chr(tm - 1) & t6
                        Else
                            t6 = Chr(tm) & t6
                        End If
                        st4 = st4.Remove(nhoseic - i, i + 1)
                        st4 = st4.Insert(nhoseic - i, t6)

                        ' stの文字列を-1
                        nhoseib = st5.LastIndexOf(".")
                        st5 = st5.Remove(nhoseib - t1 - i, i + 1)
                        st5 = st5.Insert(nhoseib - t1 - i, t6)

                        'st5で補完に使用できる後に，+2
                        ' strで同等に
                        i = 0
                        ' Trailing nines carry in the same way. "p199" increments to "p200", and
                        ' "p9" becomes "p10" because the 'p' is kept and a '1' is inserted before
                        ' the zero.
                        While st4t.Chars(nhoseic - i) = "9"
                            i = i + 1
                        End While

                        tm = Asc(st4t.Chars(nhoseic - i))
                        t6 = New String("0", i)
                        If (47 < tm) And (tm < 57) Then
                            t6 = Chr(tm + 1) & t6
                        Else
                            t6 = Chr(tm) & "1" & t6
                        End If
                        st4t = st4t.Remove(nhoseic - i, i + 1)
                        st4t = st4t.Insert(nhoseic - i, t6)

                        nhoseib = st5t.LastIndexOf(".")
                        st5t = st5t.Remove(nhoseib - t1 - i, i + 1)
                        st5t = st5t.Insert(nhoseib - t1 - i, t6)
                    Else
                        ' Letters step back and forward with wrap-around, from a to z and z to a,
                        ' and likewise for capitals. "pb.jpg" yields "pa.jpg" and "pc.jpg".
                        nhoseic = st4.LastIndexOfAny(alf, nhosei - 1, nhosei - nhoseib - 1)
                        t1 = nhosei - nhoseic
                        If nhoseic > -1 Then
                            ds = st4.Chars(nhoseic)
                            If "a" = ds Then
                                tha = "z"
                            ElseIf "A" = ds Then
                                tha = "Z"
                            Else
                                i = Asc(ds)
                                i = i - 1
                                tha = Chr(i)

                            End If

                            st4 = st4.Remove(nhoseic, 1)
                            st4 = st4.Insert(nhoseic, tha)
                            nhoseib = st5.LastIndexOf(".")
                            st5 = st5.Remove(nhoseib - t1, 1)
                            st5 = st5.Insert(nhoseib - t1, tha)

                            If "z" = ds Then
                                tha = "a"
                            ElseIf "Z" = ds Then
                                tha = "A"
                            Else
                                i = Asc(ds)
                                i = i + 1
                                tha = Chr(i)
                            End If
                            st4t = st4t.Remove(nhoseic, 1)
                            st4t = st4t.Insert(nhoseic, tha)
                            nhoseib = st5t.LastIndexOf(".")
                            st5t = st5t.Remove(nhoseib - t1, 1)
                            st5t = st5t.Insert(nhoseib - t1, tha)

                        End If
                    End If
                End If

                ' st2 is cleared so the log lines show only the neighbour URLs. When no digit or
                ' letter was found, st4 is unchanged, and dwnld reports both calls as repeats.
                st2 = ""
                Call dwnld()
                st4 = st4t
                st5 = st5t
                st2 = ""
                Call dwnld()

                TextBox6.AppendText(vbCrLf)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Downloads URL st4 to path st5 unless st4 was already tried in this click. Files that are
    ''' empty or smaller than tb KB are deleted, and only kept, successful files count toward gn and
    ''' gns.
    ''' </summary>
    Private Sub dwnld()  'dl    st4 url  st5 name

        Dim failed As Boolean = False

        Dim u As Integer

        ' Linear search of every URL tried since Button1_Click reset t. A repeat still counts in
        ' gf but is not fetched again.
        If t > 0 Then

            For u = 0 To t - 1
                If st4 = tt(u) Then
                    TextBox8.AppendText(st2 & vbCrLf & "→" & st4 & "<既出>")

                    gf = gf + 1
                    Label7.Text = gf.ToString
                    Exit Sub
                End If
            Next
        End If


        TextBox8.AppendText(st2 & vbCrLf & "→" & st4)


        gf = gf + 1
        Label7.Text = gf.ToString

        TextBox6.AppendText(st4 & vbCrLf & st5)

        ' The URL is recorded before the attempt, so a URL that fails is not tried again within
        ' the same click.
        tt(t) = st4
        t = t + 1

        Try
            wc.DownloadFile(st4, st5)
        Catch ex As System.Exception
            Dim etr As String = ex.ToString
            ' Takes the text between the first "(" and the first ")" of the exception text. When
            ' that reads as a positive number it is logged as an HTTP code, as in " <http404
            ' err>", and otherwise the log shows Err.Number.
            Dim openAt As Integer = etr.IndexOf("(")
            Dim closeAt As Integer = etr.IndexOf(")")
            etr = etr.Substring(openAt + 1, closeAt - openAt - 1)
            failed = True
            If etr <> "" Then
                If Val(etr) > 0 Then
                    TextBox6.AppendText(" <http" & etr & " err>" & vbCrLf)
                Else
                    TextBox6.AppendText(" <ErNm" & Err.Number.ToString & " err>" & vbCrLf)
                End If
            End If

        End Try

        If File.Exists(st5) Then

            Dim info As New System.IO.FileInfo(st5)
            Dim sz As Long = info.Length

            ' With tb at 10, a 9400-byte file is deleted and logged as "<9kb del>". With tb at 0,
            ' only empty files are deleted.
            If ((sz = 0) Or (sz < (tb * 1000))) Then    'but do not count
                File.Delete(st5)
                sz = sz / 1000
                TextBox6.AppendText(" <" & sz.ToString & "kb del>" & vbCrLf)
            Else
                ' A file that is left in place after a failed attempt is neither counted nor
                ' logged.
                If Not failed Then
                    TextBox6.AppendText(" <■" & sz.ToString & "kb get■>" & vbCrLf)
                    gn = gn + 1

                    gns = gns + 1
                    Label8.Text = gns.ToString
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Lets the user pick the save folder, shows it with a trailing backslash, and stores it in
    ''' My.Settings.hozon so Form1_Load restores it.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        Dim fbd As New FolderBrowserDialog

        fbd.Description = "フォルダを指定してください。"

        'デフォルトのパスを指定
        fbd.RootFolder = System.Environment.SpecialFolder.Desktop

        If ofdp = "" Then
            fbd.SelectedPath = 0

        Else
            fbd.SelectedPath = ofdp
        End If


        'ダイアログを表示する
        fbd.ShowNewFolderButton = True

        If fbd.ShowDialog(Me) = DialogResult.OK Then
            '選択されたフォルダを取得する
            ofdp = fbd.SelectedPath
            TextBox3.Text = ofdp & "\"
            TextBox3.SelectionStart = TextBox3.Text.Length ''''''cursor to end
            My.Settings.hozon = ofdp

        End If

    End Sub

    Private Sub TextBox2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox2.TextChanged
        urichk()

        Button1.Text = "DownLoad開始"

    End Sub

    ''' <summary>
    ''' Builds the page URL st6 from TextBox2 in the same way mmain completes links, except that it
    ''' keeps "https:" when the two characters before "//" are "s:". URIROOT is then cut at the
    ''' first "/" after the host.
    ''' </summary>
    Private Sub urichk()

        Dim n1, n2 As Integer
        Dim ssl As String
        Dim ss6 As String
        n1 = TextBox2.Text.IndexOf("//")
        n2 = 0
        URIROOT = "http://"
        ss6 = "http:"
        ssl = "a"

        If n1 <> -1 Then

            st5 = TextBox2.Text.Substring(n1)

            If n1 > 1 Then
                ssl = TextBox2.Text.Substring(n1 - 2, 2)

                If ssl = "s:" Then
                    ss6 = "https:"
                End If
                'sでurirrotは"http://"から
            End If

            st6 = st5.Insert(0, ss6)
        ElseIf TextBox2.Text.StartsWith("/") Then

            st6 = TextBox2.Text.Insert(0, "http:/")
        Else
            st6 = TextBox2.Text.Insert(0, "http://")

        End If

        'URIROOT
        '  |       n2
        If ssl = "s:" Then
            n2 = st6.IndexOf("/", 8)
        Else
            n2 = st6.IndexOf("/", 7)
        End If


        If n2 <> -1 Then
            URIROOT = st6.Substring(0, n2)
        Else
            URIROOT = st6
        End If

    End Sub

    Private Sub WebBrowser1_DocumentCompleted_1(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles WebBrowser1.DocumentCompleted
        ' This releases webget's wait loop.
        webcompflag = True
    End Sub

    ''' <summary>
    ''' Walks str1 one tag at a time. Text before each "&lt;" goes to kk. Inside each tag an href=,
    ''' or else a src=, is read; its value is kept when it ends with a listed extension and is
    ''' completed by baseadd into jj.
    ''' </summary>
    Private Sub txt()  'for(basechk), baseadd()

        Dim test As Boolean = False

        Dim ch As Integer
        Dim chs2() As Char = {">"c, " "c}       '''''''''''''str1のフレーム含む全代入先''''''''

        Dim e, e1, e2, z, i, d As Integer
        Dim b1, b2 As String
        e1 = 0
        e2 = 0
        e = 0
        z = 0
        d = 0
        i = 0

        b1 = ""
        b2 = ""

        ' basechk must run first to set tt1, tt2 and tt3, which baseadd uses for relative links.
        Call basechk(str1)

        While d < str1.Length          '     Dim str1 As String  'インデックス文字

            b1 = ""

            e = str1.IndexOf("<"c, d)

            If e <> -1 Then     '<発見したとき

                b2 = str1.Substring(d, e - d)
                d = e
                If b2 <> "" Then
                    ' jj and kk hold 100000 entries each, for one page.
                    kk(k) = b2
                    k = k + 1
                End If

                z = str1.IndexOf(">"c, e)

                If z <> -1 Then  '後ろのタグが発見された時()

                    d = z + 1
                    ' href= is looked for within the tag and wins over src=, so a tag with both
                    ' keeps only its href.
                    e1 = str1.IndexOf("href=", e, z - e, StringComparison.OrdinalIgnoreCase)
                    If e1 <> -1 Then   '< tag内部にhref=発見に成功した時

                        b2 = str1.Substring(5 + e1)
                        b2 = b2.TrimStart()

                        ' A quoted value runs to the next quote, and an unquoted one to the first
                        ' ">" or space. Example: for src="p/a.jpg", b1 becomes "p/a.jpg".
                        If b2.StartsWith(ControlChars.Quote) Then '"一個目の引用符発見していれば
                            i = b2.IndexOf("""", 1)
                            If i <> -1 Then         '二個目の引用符発見していたら
                                b1 = b2.Substring(1, i - 1)
                            End If
                        Else
                            ch = b2.IndexOfAny(chs2)
                            ' A position of 0 means an empty unquoted value, which is skipped.
                            If ch > 0 Then
                                b1 = b2.Substring(0, ch)
                            End If
                        End If
                    Else  'end find href  '<tagの中にhref=が発見できなかった時

                        e2 = str1.IndexOf("src=", e, z - e, StringComparison.OrdinalIgnoreCase)

                        If e2 <> -1 Then      '<tag内にsrc発見      ok

                            b2 = str1.Substring(4 + e2)
                            b2 = b2.TrimStart()

                            If b2.StartsWith(ControlChars.Quote) Then         ' Quoteが左にあるとき

                                i = b2.IndexOf("""", 1)

                                If i <> -1 Then        'Quoteが右にある時

                                    b1 = b2.Substring(1, i - 1)
                                End If

                            Else        'Quoteが左にない時

                                ch = b2.IndexOfAny(chs2)
                                If ch > 0 Then
                                    b1 = b2.Substring(0, ch)
                                End If
                            End If

                        End If
                    End If

                    ''''''''''''''''''''''''''''     '

                    If b1 <> "" Then

                        Dim kuiti As Integer = b1.IndexOf("?")
                        If kuiti <> -1 Then
                            b1 = b1.Substring(0, kuiti)
                        End If

                        '拡張子チェック

                        Dim s1 As String
                        For Each s1 In skc
                            If s1 = "." Then
                                Exit For
                            End If
                            test = test Or b1.EndsWith(s1, StringComparison.CurrentCultureIgnoreCase)
                        Next

                        If test Then
                            b1 = baseadd(b1)
                            jj(j) = b1
                            j = j + 1
                            ' test is reset here because the extension loop only ORs into it, and
                            ' otherwise one match would carry over to later tags.
                            test = False
                        End If

                        b1 = ""
                    End If

                Else        'when <not tag>

                    ' A "<" with no closing ">" sends the rest of the source to kk and ends the
                    ' scan.
                    kk(k) = str1.Substring(e)
                    k = k + 1
                    Exit While     '最後のからのタグが無い時 \ '

                End If

            Else        'Not Find "<"

                ' After the last tag, the remaining text goes to kk.
                kk(k) = str1.Substring(d)
                k = k + 1
                Exit While    'もうタグなし
            End If
        End While

    End Sub

    ''' <summary>
    ''' Makes a link absolute. Text starting with "http" is kept, "/" goes after URIROOT, "../../"
    ''' after tt3, "../" after tt2, and "./" or anything else after tt1. "../../" is tested before
    ''' "../" so that it loses both levels.
    ''' </summary>
    Public Function baseadd(ByVal str As String) As String

        If str.StartsWith("http", StringComparison.CurrentCultureIgnoreCase) Then
            Return str
        End If
        If str.StartsWith("./", StringComparison.CurrentCultureIgnoreCase) Then

            str = str.Substring(2)
            str = tt1 & str
        ElseIf str.StartsWith("/", StringComparison.CurrentCultureIgnoreCase) Then
            str = URIROOT & str

        ElseIf str.StartsWith("../../", StringComparison.CurrentCultureIgnoreCase) Then
            str = str.Substring(6)
            str = tt3 & str

        ElseIf str.StartsWith("../", StringComparison.CurrentCultureIgnoreCase) Then
            str = str.Substring(3)
            str = tt2 & str

        Else        'トップやadress省略など
            str = tt1 & str
        End If

        Return str
    End Function


    ''' <summary>
    ''' Sets tt1 to the directory of a &lt;base href&gt; value in the head when one starting with
    ''' "http" is found, and otherwise to the directory of st6. tt2 is one level up and tt3 two
    ''' levels up.
    ''' </summary>
    Private Sub basechk(ByVal str1 As String)

        ''''''tagを使用してbaseのhrefを上書き(WinIEみ)''''
        Dim j1, j2, j3, j4 As Integer
        j3 = 0
        tt1 = ""        '現在のディレクトリ
        tt0 = ""        'それより下のディレクトリ

        j1 = str1.IndexOf("<head>", StringComparison.OrdinalIgnoreCase)
        If j1 <> -1 Then
            j2 = str1.IndexOf("</head>", StringComparison.OrdinalIgnoreCase)
            If j2 <> -1 Then
                tt1 = str1.Substring(j1 + 6, j2 - j1 - 6)

                'ただ"<bese"と大きく出る．先にキャピタライズしたほうが良い

                'ここでtt1は<head> </head>にはさまれた全ての物になる
                j1 = tt1.IndexOf("<BASE href=", StringComparison.OrdinalIgnoreCase)
                If j1 <> -1 Then

                    '"が出ることを二重引用符を使用して出す．"Hello "としてもその後で引き算できない
                    j2 = tt1.IndexOf("""", j1 + 12, StringComparison.OrdinalIgnoreCase)

                    If j2 <> -1 Then

                        tt1 = tt1.Substring(j1 + 12, j2 - j1 - 12)

                        j1 = tt1.IndexOf("http", StringComparison.OrdinalIgnoreCase)
                        If j1 <> -1 Then

                            tt1 = tt1.Substring(j1)
                            'baseをtt1へ
                            j3 = 1

                        End If

                    End If
                End If
            End If
        End If


        If j3 = 0 Then
            tt1 = st6

        End If
        '''写像の時並行にチェックでbasedがないとき

        '写像への相対URL                起動時にbase化

        j4 = tt1.IndexOf("?")
        If j4 <> -1 Then
            tt1 = tt1.Substring(0, j4)
        End If
        ' A bare host has no '/' after its '//', and its root is the base.
        If tt1.IndexOf("/", tt1.IndexOf("//") + 2) = -1 Then
            tt1 = tt1 & "/"
        End If


        j1 = tt1.LastIndexOf("/")
        If j1 < tt1.Length - 1 Then
            tt0 = tt1 & "/"             'ディレクトリへのリンクの場合，file名は文によって想定が異なるが
        End If                         ' img/dir/など．/のあるないに無関係に代入  baseから以降を置換する法がいまのとこ日本語フォントを見に行く時の表示を見るかぎり安全

        tt1 = tt1.Substring(0, j1 + 1)    '現在のディレクトリを求める

        j1 = tt1.LastIndexOf("/", tt1.Length - 2)
        tt2 = tt1.Substring(0, j1 + 1)    'tt2=>new tt1 '   baseに近い"../"用

        j1 = tt2.LastIndexOf("/", tt2.Length - 2)
        tt3 = tt2.Substring(0, j1 + 1)    'tt3='tt4'     '"../../"用

    End Sub


    '起動ごと基本フォーマット全テキスト（k)
    '                     部分部分を追加textbox5(tb5,初期化
    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged

        Button1.Text = "DownLoad開始"
    End Sub

    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged
        If RadioButton1.Checked Then
            TextBox1.Text = Clipboard.GetText()         'Clipboard
            TabPage1.Text = "Clipboard text"
            TextBox1.ReadOnly = True
        End If


    End Sub

    Private Sub RadioButton2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.CheckedChanged
        If RadioButton2.Checked = True Then
            TextBox2.Visible = True
            RadioButton2.Text = "URL="
            Call urichk()
        Else
            TextBox2.Visible = False
            RadioButton2.Text = "URLを入力しソースからも補完ダウンロード"
        End If

    End Sub

    Private Sub RadioButton3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton3.CheckedChanged
        If RadioButton3.Checked = True Then     'ソースデフォルトチェック
            TextBox1.ReadOnly = False
            TextBox1.Enabled = True
            TabControl1.SelectedTab = TabPage1
        Else
            TextBox1.Enabled = False
        End If
    End Sub


    ''' <summary>
    ''' Each click on the form toggles the settings menu. While it is open, the main controls are
    ''' disabled and only Panel3's view-mode buttons can be used; the next click closes it and
    ''' re-enables them.
    ''' </summary>
    Private Sub Form1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseClick

        If menuopend = True Then
            menuopend = False
            ' Closing raises ContextMenuStrip1_Closed, which stores the menu's state in
            ' My.Settings.
            ContextMenuStrip1.Close()
            Label7.Enabled = True
            Label8.Enabled = True
            Label9.Enabled = True
            Label10.Enabled = True
            Button1.Enabled = True
            Button2.Enabled = True
            Button8.Enabled = True
            Panel3.Enabled = False
            Panel2.Enabled = True
            RadioButton4.Enabled = False
            RadioButton5_dbg.Enabled = False
            RadioButton1.Enabled = True
            RadioButton2.Enabled = True
            RadioButton3.Enabled = True
            TextBox3.Enabled = True
            TextBox2.Enabled = True
            TextBox7.Enabled = True
            If RadioButton3.Checked Then
                TextBox1.Enabled = True
                TextBox1.ReadOnly = False
            End If
            TabControl1.Visible = True
        Else
            ContextMenuStrip1.Show(Me, Me.PointToClient(System.Windows.Forms.Cursor.Position))

            menuopend = True
            Label7.Enabled = False
            Label8.Enabled = False
            Label9.Enabled = False
            Label10.Enabled = False

            TabControl1.Visible = False
            Button1.Enabled = False
            Button2.Enabled = False
            Button8.Enabled = False
            TextBox1.Enabled = False

            Panel3.Enabled = True
            Panel2.Enabled = False
            RadioButton4.Enabled = True
            RadioButton5_dbg.Enabled = True
            RadioButton1.Enabled = False
            RadioButton2.Enabled = False
            RadioButton3.Enabled = False
            TextBox3.Enabled = False
            TextBox2.Enabled = False
            TextBox7.Enabled = False

            If RadioButton5_dbg.Checked Then      ' Form1_Size()でも対応可能

                Me.Width = 1200
                Panel2.Visible = True
            End If

        End If

    End Sub

    ''' <summary>
    ''' Splits the extension text at each CR, skipping the next character as the LF of CRLF, and
    ''' ends the list with a "." sentinel. "jpg" CRLF "png" gives "jpg", "png", ".".
    ''' </summary>
    Private Sub stkc(ByVal stm As String)
        Dim i, s As Integer
        Dim c, f As Integer
        s = stm.Length


        i = 0
        c = 0
        f = 0

        While i < s

            c = stm.IndexOf(vbCr, i)
            If c <> -1 Then
                ' Empty lines add no entry. For empty text the loop does not run, skc(0) is ".",
                ' and no extension matches anywhere.
                If i < c Then
                    skc(f) = stm.Substring(i, c - i)
                    f = f + 1
                End If
                i = c + 2
            Else
                skc(f) = stm.Substring(i, s - i)
                f = f + 1
                i = s
            End If
        End While
        ' Entries left after the sentinel from an earlier, longer list are never reached, since
        ' every scan stops at "." first.
        skc(f) = "."

    End Sub

    Private Sub RadioButton5_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton5_dbg.CheckedChanged
        '''''''''''''RadioButton4_checkedChangeOn   RadioButton5_dbg
        If RadioButton5_dbg.Checked Then

            Panel2.Visible = True

            Me.Width = 1200
        Else
            Panel2.Visible = False
            Me.Width = mw
        End If

    End Sub

    Private Sub TextBox5_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox5.TextChanged

    End Sub

    Private Sub NumericUpDown2_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Reloads TextBox1 from the clipboard and returns to clipboard mode.
    ''' </summary>
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        RadioButton1.Checked = True
        TextBox1.Text = Clipboard.GetText()         'Clipboard
        TabPage1.Text = "Clipboard text"
        TextBox1.ReadOnly = True
        TabControl1.SelectedTab = TabPage1
    End Sub

    ''' <summary>
    ''' Clicking the source text switches to typed-text mode and makes it editable.
    ''' </summary>
    Private Sub TextBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.Click
        RadioButton3.Checked = True
        TextBox1.ReadOnly = False
        TextBox1.Enabled = True
    End Sub

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        ' This handler can only run while a loop pumps messages with DoEvents, so the run stops at
        ' the next check of cont.
        cont = False
    End Sub


    ''' <summary>
    ''' Applies the one saved font to every text box.
    ''' </summary>
    Private Sub fontsets()
        TextBox1.Font = My.Settings.tfont
        TextBox2.Font = My.Settings.tfont
        TextBox4.Font = My.Settings.tfont
        TextBox5.Font = My.Settings.tfont
        TextBox6.Font = My.Settings.tfont
        TextBox7.Font = My.Settings.tfont
        TextBox8.Font = My.Settings.tfont

    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Ends webget's wait when the page has not completed within ivlprmill.
        tmin = False
        Timer1.Stop()

    End Sub

    ''' <summary>
    ''' Button1_Click calls this together with item3 to decide whether the save folder is opened.
    ''' </summary>
    Public Function NotOpenQ() As Boolean

        Return True

    End Function

    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Item0ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub h2(ByVal sender As System.Object, ByVal e As System.EventArgs)

        FontDialog1.Font = My.Settings.tfont
        'フォントのサイズを指定
        If FontDialog1.ShowDialog() = DialogResult.OK Then
            'OKボタンがクリックされた時、テキストボックスのフォント変更
            My.Settings.tfont = FontDialog1.Font
            Call fontsets()
        End If


    End Sub


    Private Sub CheckBox1_webvsbl_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1_webvsbl.CheckedChanged

        If CheckBox1_webvsbl.Checked Then
            WebBrowser1.Visible = True
        Else
            WebBrowser1.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' item5 and item6 toggle here, not by CheckOnClick: Mono's OnClick skips that toggle for an item
    ''' with drop-down items.
    ''' </summary>
    Private Sub h5(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Unchecking also zeroes tb, although Button1_Click sets tb again from item5 at the start
        ' of each run.
        item5.Checked = Not item5.Checked
        If item5.Checked Then
            toolStripNumeric1.Enabled = True
        Else
            toolStripNumeric1.Enabled = False
            tb = 0
        End If

    End Sub

    Private Sub h6(ByVal sender As System.Object, ByVal e As System.EventArgs)
        item6.Checked = Not item6.Checked
        If item6.Checked = True Then
            toolStripNumeric2.Enabled = True
        Else
            toolStripNumeric2.Enabled = False
            ' ContextMenuStrip1_Closed later writes the numeric control's value into
            ' My.Settings.ivl, so this zero lasts only until the menu closes.
            My.Settings.ivl = 0
        End If
    End Sub

    ''' <summary>
    ''' Mono hides the menu on a click on an option although AutoClose is off, and raises no Closed:
    ''' while the menu is meant to be open, it is shown again where it was.
    ''' </summary>
    Private Sub ContextMenuStrip1_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ContextMenuStrip1.VisibleChanged
        If menuopend And Not ContextMenuStrip1.Visible Then ContextMenuStrip1.Show(ContextMenuStrip1.Location)
    End Sub

    ''' <summary>
    ''' Stores every menu option in My.Settings each time the menu closes; Form1_FormClosed saves
    ''' them to disk.
    ''' </summary>
    Private Sub ContextMenuStrip1_Closed(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripDropDownClosedEventArgs) Handles ContextMenuStrip1.Closed

        My.Settings.ivl = Convert.ToInt32(DirectCast(toolStripNumeric2.Control, System.Windows.Forms.NumericUpDown).Value)
        My.Settings.kkc = item11.Text

        My.Settings.hozonopen = item3.Checked   '保存フォルダを開く
        My.Settings.tb = Convert.ToInt32(DirectCast(toolStripNumeric1.Control, System.Windows.Forms.NumericUpDown).Value)
        My.Settings.atama = item4.Checked     '番号
        My.Settings.del = item5.Checked
        My.Settings.webcut = item6.Checked
        My.Settings.zengo = item7.Checked
        My.Settings.tuuti = item91.Checked
        My.Settings.mes = item20.Checked
    End Sub

    ''' <summary>
    ''' Runs on leaving the box or on closing its submenu, where Mono raises no LostFocus: spaces
    ''' become line breaks and blank lines collapse before skc is rebuilt.
    ''' </summary>
    Private Sub h11(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim s1, s2 As String
        s1 = item11.Text

        s1 = s1.Trim(chTrims2)

        'a line break typed in the box under Mono is LF; entries are split at CRLF
        s1 = Replace(Replace(s1, vbCrLf, vbLf), vbLf, vbCrLf)
        s1 = Replace(s1, " ", vbCrLf)

        ' Repeats until nothing changes, so three CRLFs in a row collapse to one.
        Do
            s2 = s1
            s1 = s1.Replace(vbCrLf & vbCrLf, vbCrLf)
            If s2 = s1 Then Exit Do
        Loop

        ' A single leading line break left after the collapse is dropped one character at a time.
        If s1.StartsWith(vbLf) Then
            s1 = s1.Substring(1)
        End If

        If s1.StartsWith(vbCr) Then
            s1 = s1.Substring(1)
        End If


        item11.Text = s1
        Call stkc(item11.Text)

    End Sub


    Private Sub TabControl1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.Click
        TextBox7.SelectionStart = TextBox7.Text.Length
        TextBox7.ScrollToCaret()
    End Sub

    ''' <summary>
    ''' Adds today's bracketed date as a new history line unless some line already starts with it,
    ''' so history gets one marker per day. sd keeps its brackets afterwards.
    ''' </summary>
    Private Sub txtdate()  'todays date 
        Dim i As Integer = TextBox7.Lines.Length
        sd = "<" & sd & ">"
        While i > 0
            i = i - 1
            Dim s As String = TextBox7.Lines(i)
            s = Trim(s)
            If s.StartsWith(sd) Then
                Exit Sub
            End If
        End While
        TextBox7.AppendText(sd & vbCrLf)
    End Sub

    ''' <summary>
    ''' Appends to TextBox1 each digit and each letter A to Z and a to z with its Asc code.
    ''' Form1_Load hides this checkbox.
    ''' </summary>
    Private Sub CheckBox3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox3.CheckedChanged
        ' debug  ランク表示   ''
        Dim i As Integer
        i = 0
        TextBox1.AppendText(vbCrLf)
        While i < 10
            Dim j = Asc(i.ToString)
            TextBox1.AppendText(i.ToString & "=" & j.ToString & " ")

            If i = 4 Then
                TextBox1.AppendText(vbCrLf)
            End If
            i = i + 1
        End While
        TextBox1.AppendText(vbCrLf & vbCrLf)

        i = 65

        Do
            TextBox1.AppendText(Chr(i) & "=" & i.ToString & " ")
            ' Integer and real division agree only for multiples of five, so a row break follows
            ' every fifth letter.
            If ((i - 65 + 1) \ 5) = ((i - 65 + 1) / 5) Then
                TextBox1.AppendText(vbCrLf)
            End If
            i = i + 1
        Loop Until i > 90
        TextBox1.AppendText(vbCrLf)

        i = 97
        Do
            TextBox1.AppendText(Chr(i) & "=" & i.ToString & " ")
            If ((i - 97 + 1) \ 5) = ((i - 97 + 1) / 5) Then
                TextBox1.AppendText(vbCrLf)
            End If
            i = i + 1
        Loop Until i > 122
    End Sub

    ''' <summary>
    ''' Checking the option asks at once. Answering No unchecks it, which raises this handler again
    ''' and stores False.
    ''' </summary>
    Private Sub h20(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If item20.Checked Then
            My.Settings.mes = True
            Dim result As DialogResult = _
                MessageBox.Show(smessage, tmessage, MessageBoxButtons.YesNo, MessageBoxIcon.Information)
            If result = DialogResult.Yes Then
                My.Settings.mes = True
            Else
                My.Settings.mes = False
                item20.Checked = False
            End If

        Else
            My.Settings.mes = False
        End If

    End Sub

    Private Sub TextBox1_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles TextBox1.DragDrop
        Dim ss As String = e.Data.GetData(DataFormats.Text)
        TextBox1.AppendText(ss)

    End Sub

    Private Sub TextBox1_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles TextBox1.DragEnter

        If e.Data.GetDataPresent(DataFormats.Text) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If

    End Sub


    ''' <summary>
    ''' Dropping text replaces the URL, which raises TextChanged and so runs urichk.
    ''' </summary>
    Private Sub TextBox2_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles TextBox2.DragDrop
        Dim ss As String = e.Data.GetData(DataFormats.Text)
        TextBox2.Text = ss

    End Sub
    Private Sub TextBox2_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles TextBox2.DragEnter

        If e.Data.GetDataPresent(DataFormats.Text) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If

    End Sub

    Private Sub Form1_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles MyBase.DragEnter
        If e.Data.GetDataPresent(DataFormats.Text) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    ''' <summary>
    ''' A drop on the form replaces the candidate text, while a drop on TextBox1 itself appends to
    ''' it.
    ''' </summary>
    Private Sub Form1_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles MyBase.DragDrop
        Dim ss As String = e.Data.GetData(DataFormats.Text)
        TextBox1.Text = ss
    End Sub

    ''' <summary>
    ''' A one-shot timer. It disables itself, shows the startup explanation when mb1 is set and
    ''' My.Settings.mes is on, and shows the finish notice when mb2 is set and item91 is checked.
    ''' </summary>
    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick

        Timer2.Enabled = False

        If mb1 Then

            mb1 = False

            If My.Settings.mes Then
                Dim result As DialogResult = _
                    MessageBox.Show(smessage, tmessage, MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                If result = DialogResult.Yes Then
                    My.Settings.mes = True
                    ' Checking an item that is already checked raises no CheckedChanged, so h20
                    ' does not ask a second time.
                    Me.item20.Checked = True
                Else
                    My.Settings.mes = False
                    Me.item20.Checked = False
                End If
            End If
        End If

        If mb2 Then

            mb2 = False
            If item91.Checked Then
                MessageBox.Show("DownLoad終了")
            End If
        End If
    End Sub
End Class
