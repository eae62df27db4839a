Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading
Imports Microsoft.Win32

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives the main window as a user does: Show (Load runs), set the fields, click the buttons and menus;
''' the dialogs are answered by Dialogs. The run has its own HOME, so the registry starts empty.
''' </summary>
Public Class frmMainTests
    Implements IDisposable

    ''' <summary>
    ''' Only the tail of the first-run message; the date before it changes daily, so tests match
    ''' with EndsWith or prepend the formatted date.
    ''' </summary>
    Private Const FirstRunNotice As String = "までは機能無制限でご使用いただけます"
    ''' <summary>
    ''' The whole first message when the stored trial start lies two months back.
    ''' </summary>
    Private Const ExpiredNotice As String = "試用期限が過ぎました" & vbCrLf & "読み込み件数が10000件に制限されます"
    ' One folder for the run: Mono's file dialog opens the last folder it used again.
    Private Shared ReadOnly dir As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
    ''' <summary>
    ''' Start makes a new form; the class's Dispose disposes it, and tests that Start twice dispose
    ''' it in between.
    ''' </summary>
    Private frm As frmMain

    ''' <summary>
    ''' Show raises Load, whose message boxes are modal, so every caller opens a Dialogs before
    ''' Start to answer them.
    ''' </summary>
    Private Sub Start()
        frm = New frmMain
        frm.Show()
    End Sub

    Private Function Ctl(Of T As Control)(ByVal name As String) As T
        ' Searches nested containers; a misspelled name finds nothing and (0) throws, failing the
        ' test at once.
        Return CType(frm.Controls.Find(name, True)(0), T)
    End Function

    Private Function Items(ByVal list As String) As String()
        Return Ctl(Of ListBox)(list).Items.Cast(Of String)().ToArray()
    End Function

    ''' <summary>Clicks a menu item: menu 0 ファイル, 1 リスト編集, 2 ヘルプ.</summary>
    Private Sub Menu(ByVal menu As Integer, ByVal item As Integer)
        ' PerformClick runs the handler in place; any dialog it opens is answered by the Dialogs
        ' timer inside that dialog's modal loop.
        frm.Menu.MenuItems(menu).MenuItems(item).PerformClick()
    End Sub

    ''' <summary>Writes a CRLF list in the encoding the program reads and returns its path.</summary>
    Private Function ListFile(ByVal ParamArray lines() As String) As String
        ' A random name in the shared folder gives each list a fresh file that a file dialog
        ' answer can name by full path.
        Dim file As String = Path.Combine(dir, Path.GetRandomFileName() & ".txt")
        ' Join puts CRLF between lines only, so no empty line follows the last one.
        System.IO.File.WriteAllText(file, String.Join(vbCrLf, lines), Encoding.Default)
        Return file
    End Function

    Private Sub SetTrialStart(ByVal day As Object)
        ' False makes a missing key no error; Nothing leaves no start day, which Load treats as a
        ' first run.
        Registry.CurrentUser.DeleteSubKeyTree("Software\sd\ac", False)
        If day IsNot Nothing Then Registry.CurrentUser.CreateSubKey("Software\sd\ac").SetValue("id", CStr(day))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If frm IsNot Nothing Then frm.Dispose()
    End Sub

    <Fact>
    Public Sub FirstStartStoresTodayAndShowsUntilWhenUseIsUnrestricted()
        SetTrialStart(Nothing)
        Using d As New Dialogs("OK")
            Start()
            ' Exactly one message is expected: started on day D, it is D plus one month in the
            ' long date format followed by FirstRunNotice.
            Assert.Equal({Format(DateAdd(DateInterval.Month, 1, Today), "Long Date") & FirstRunNotice}, d.Messages)
        End Using
        ' Load stores the start day in the same CStr form that SetTrialStart writes.
        Assert.Equal(CStr(Today), Registry.CurrentUser.OpenSubKey("Software\sd\ac").GetValue("id"))
        Assert.EndsWith("【フリーエディション】", frm.Text)
    End Sub

    <Fact>
    Public Sub TrialIsOverAfterOneMonthAndACheckStopsAt10000Lines()
        SetTrialStart(DateAdd(DateInterval.Month, -2, Today))
        ' Answers in order: the expired notice, the file dialog that BtnStart opens, and the
        ' completion message.
        Using d As New Dialogs("OK", ListFile(Enumerable.Repeat("same@example.com", 10005).ToArray()), "OK")
            Start()
            Ctl(Of Button)("BtnStart").PerformClick()
            Assert.Equal({ExpiredNotice, "完了しました"}, d.Messages)
        End Using
        ' All 10005 lines are read but only 10000 are checked; the first is kept, leaving 9999
        ' duplicates.
        Assert.Equal("10005", Ctl(Of TextBox)("txtReadCnt").Text)
        Assert.Equal("10000", Ctl(Of TextBox)("txtEndCnt").Text)
        Assert.Equal("9999", Ctl(Of TextBox)("txtDupCnt").Text)
    End Sub

    <Fact>
    Public Sub UpdateCheckAtStartTellsOfANewerVersionOnTheVersionPage()
        ' Port 0 lets the system choose a free port, read back from LocalEndpoint for the proxy.
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        ' Serve blocks in AcceptTcpClient on this thread; listener.Stop makes that throw, and
        ' Serve returns.
        Dim server As New Thread(Sub() VersionServer.Serve(listener, dir))
        server.Start()
        Dim page As String = Path.Combine(Directory.CreateDirectory(Path.Combine(dir, "version")).FullName, "ProductVersion.htm")
        ' Requests go through the local server as proxy, which maps the path
        ' version/ProductVersion.htm to the page written under dir.
        WebRequest.DefaultWebProxy = New WebProxy("127.0.0.1", CType(listener.LocalEndpoint, IPEndPoint).Port)
        Try
            ' 99.1.2 is newer than the running version, so the update message, with both versions,
            ' comes before the first-run notice.
            File.WriteAllText(page, "<title>最新版</title><AC 99.1.2>", Encoding.GetEncoding("Shift_JIS"))
            Using d As New Dialogs("OK", "OK")
                Start()
                Assert.Contains("99.1.2", d.Messages(0))
                Assert.Contains(Application.ProductVersion, d.Messages(0))
                Assert.EndsWith(FirstRunNotice, d.Messages(1))
            End Using
            frm.Dispose()

            ' An equal version is not newer, so ProductVersionCheck shows nothing and the notice
            ' is the only message.
            File.WriteAllText(page, "<AC " & Application.ProductVersion & ">", Encoding.GetEncoding("Shift_JIS"))
            Using d As New Dialogs("OK")
                Start()
                Assert.EndsWith(FirstRunNotice, d.Messages.Single())
            End Using
            frm.Dispose()

            ' With no server the update check fails, and Load still shows just the notice.
            listener.Stop()
            Using d As New Dialogs("OK")
                Start()
                Assert.EndsWith(FirstRunNotice, d.Messages.Single())
            End Using
        Finally
            ' Runs even when an assertion throws, so the server thread ends and later tests use no
            ' proxy.
            listener.Stop()
            WebRequest.DefaultWebProxy = Nothing
        End Try
    End Sub

    <Fact>
    Public Sub CheckOfMailAddressesSortsCleanedLinesIntoValidAndInvalid()
        ' Nine lines: full-width text is narrowed, the comma and spaces drop out, &#46; becomes a
        ' dot, the second taro is a duplicate and the empty line is counted as read and done but
        ' lands in neither list.
        Dim list As String = ListFile("taro@example.com", "ＨＡＮＡＫＯ＠ｅｘａｍｐｌｅ．ｊｐ", "jiro, @example .com", "bad-address", "",
                                      "saburo@spam.example.com", "taro@example.com", "shiro@example&#46;com", "go#ro_DEL_@example.com")
        Using d As New Dialogs("OK", list, "OK")
            Start()
            ' Entries are comma-separated and empty ones are skipped, so "go#ro_DEL_" becomes
            ' "goro"; the deny word spam sends saburo to lstBAD.
            Ctl(Of TextBox)("txtDelStr").Text = ",_DEL_,#,"
            Ctl(Of TextBox)("txtDenyStr").Text = ",spam,," & vbCrLf
            Ctl(Of Button)("BtnStart").PerformClick()
            Assert.Equal("完了しました", d.Messages.Last())
        End Using
        Assert.Equal({"taro@example.com", "HANAKO@example.jp", "jiro@example.com", "shiro@example.com", "goro@example.com"}, Items("lstOK"))
        Assert.Equal({"bad-address", "saburo@spam.example.com"}, Items("lstBAD"))
        Assert.Equal({"5", "2", "1", "9", "9"}, {"txtOKcnt", "txtBADcnt", "txtDupCnt", "txtEndCnt", "txtReadCnt"}.Select(Function(n) Ctl(Of TextBox)(n).Text))
        Assert.Equal(dir, Ctl(Of Label)("lblInputFile").Text)
    End Sub

    <Fact>
    Public Sub CheckOfUrlsPassesHttpHttpsAndFtpLinks()
        Dim list As String = ListFile("http://example.com/a", "https://example.com/b?c=d", "ftp://files.example.com/x", "gopher://example.com/", "example.com")
        ' "" cancels the first file dialog, so the first click reads nothing and txtReadCnt stays
        ' empty.
        Using d As New Dialogs("OK", "", list, "OK")
            Start()
            ' Index 1 makes the check test URLs instead of mail addresses.
            Ctl(Of ComboBox)("cmbTarget").SelectedIndex = 1
            Ctl(Of Button)("BtnStart").PerformClick()
            Assert.Equal("", Ctl(Of TextBox)("txtReadCnt").Text)
            Ctl(Of Button)("BtnStart").PerformClick()
            Assert.Equal("完了しました", d.Messages.Last())
        End Using
        Assert.Equal({"http://example.com/a", "https://example.com/b?c=d", "ftp://files.example.com/x"}, Items("lstOK"))
        Assert.Equal({"gopher://example.com/", "example.com"}, Items("lstBAD"))
        Assert.Equal("0", Ctl(Of TextBox)("txtDupCnt").Text)
    End Sub

    <Fact>
    Public Sub CancelAsksFirstNoGoesOnAndYesStops()
        ' Being an Action, it runs only while no dialog is open, that is, while the check loop is
        ' running.
        Dim cancel As Action = Sub() Ctl(Of Button)("BtnCancel").PerformClick()
        ' "No" to the first prompt lets the check go on; the second cancel and "Yes" stop it; "OK"
        ' answers the stop message.
        Using d As New Dialogs("OK", ListFile(Enumerable.Repeat("same@example.com", 3000).ToArray()), cancel, "No", cancel, "Yes", "OK")
            Start()
            Ctl(Of Button)("BtnStart").PerformClick()
            ' Skip(1) drops the trial notice.
            Assert.Equal({"中止しますか？", "中止しますか？", "中止しました"}, d.Messages.Skip(1))
        End Using
        ' The range shows the check began but did not finish; the exact count depends on when the
        ' timer fires.
        Assert.InRange(CInt(Ctl(Of TextBox)("txtEndCnt").Text), 2, 2999)
        Assert.True(Ctl(Of Button)("BtnStart").Enabled)
    End Sub

    <Fact>
    Public Sub LoadedValidListIsAddedAndCountsAsDuplicates()
        ' The first menu click is cancelled and leaves lstOK empty; the second loads a and b;
        ' BtnStart then checks b, already in lstOK.
        Using d As New Dialogs("OK", "", ListFile("a@example.com", "b@example.com"), ListFile("b@example.com"), "OK")
            Start()
            Menu(0, 1)
            Assert.Empty(Items("lstOK"))
            Menu(0, 1)
            Assert.Equal({"a@example.com", "b@example.com"}, Items("lstOK"))
            Assert.Equal(dir, Ctl(Of Label)("lblOkFile").Text)
            Ctl(Of Button)("BtnStart").PerformClick()
        End Using
        Assert.Equal({"a@example.com", "b@example.com"}, Items("lstOK"))
        ' b counts as a duplicate and is not added twice.
        Assert.Equal("1", Ctl(Of TextBox)("txtDupCnt").Text)
    End Sub

    <Fact>
    Public Sub SavedValidListIsOneItemALineAndLoadsBackUnchanged()
        ' The same path answers the save dialog and the later open dialog.
        Dim saved As String = Path.Combine(dir, "ok.txt")
        Using d As New Dialogs("OK", ListFile("a@example.com", "b@example.com"), saved, saved)
            Start()
            Menu(0, 1)
            Menu(0, 3)
            ' Items are joined by CRLF, with none after the last, in Encoding.Default.
            Assert.Equal("a@example.com" & vbCrLf & "b@example.com", File.ReadAllText(saved, Encoding.Default))
            Ctl(Of ListBox)("lstOK").Items.Clear()
            Menu(0, 1)
        End Using
        Assert.Equal({"a@example.com", "b@example.com"}, Items("lstOK"))
    End Sub

    <Fact>
    Public Sub SavedInvalidListIsOneItemALine()
        Dim saved As String = Path.Combine(dir, "bad.txt")
        ' "OK" answers the completion message between the check and the save of lstBAD.
        Using d As New Dialogs("OK", ListFile("bad1", "bad2"), "OK", saved)
            Start()
            Ctl(Of Button)("BtnStart").PerformClick()
            Menu(0, 4)
        End Using
        Assert.Equal("bad1" & vbCrLf & "bad2", File.ReadAllText(saved, Encoding.Default))
        Assert.Equal(dir, Ctl(Of Label)("lblBadFile").Text)
    End Sub

    <Fact>
    Public Sub ClearingAListAsksFirst()
        ' After the trial notice: "No" keeps lstOK, then "Yes" clears it, then "Yes" clears
        ' lstBAD.
        Using d As New Dialogs("OK", "No", "Yes", "Yes")
            Start()
            Ctl(Of ListBox)("lstOK").Items.Add("a@example.com")
            Ctl(Of ListBox)("lstBAD").Items.Add("bad")
            Menu(1, 0)
            Assert.Single(Items("lstOK"))
            Menu(1, 0)
            Assert.Empty(Items("lstOK"))
            Menu(1, 1)
            Assert.Empty(Items("lstBAD"))
        End Using
    End Sub

    <Fact>
    Public Sub SortCheckboxesShowTheirListSorted()
        Using d As New Dialogs("OK")
            Start()
            Ctl(Of ListBox)("lstOK").Items.AddRange({"c", "a", "b"})
            Ctl(Of ListBox)("lstBAD").Items.AddRange({"z", "x", "y"})
            Ctl(Of CheckBox)("chkLstOK").Checked = True
            Ctl(Of CheckBox)("chkLstBAD").Checked = True
        End Using
        Assert.Equal({"a", "b", "c"}, Items("lstOK"))
        Assert.Equal({"x", "y", "z"}, Items("lstBAD"))
    End Sub

    <Fact>
    Public Sub ManualPageLiesWhereTheHelpMenuLooks()
        ' The test passes only when the build copies ACR_Help\AC_help.html beside the program's
        ' assembly.
        Assert.True(File.Exists(Path.Combine(Path.GetDirectoryName(GetType(frmMain).Assembly.Location), "ACR_Help", "AC_help.html")))
    End Sub

    <Fact>
    Public Sub VersionInfoShowsNameAndVersion()
        Using d As New Dialogs("OK")
            Start()
            Menu(2, 1)
        End Using
        ' The form is still open after the click, and Dialogs ignores it because its type isn't
        ' nested.
        Dim info As Form = Application.OpenForms.OfType(Of frmVersionInfo)().Single()
        Dim text As String = info.Controls(0).Text
        ' Disposed here because the class's Dispose handles only frm.
        info.Dispose()
        Assert.Contains("アドレスチェッカー．ロボ", text)
        Assert.Contains(Application.ProductVersion, text)
    End Sub

    <Fact>
    Public Sub ExitEndsTheProgram()
        frm = New frmMain
        ' "OK" answers the trial notice; once no dialog is open, the Action clicks the exit item,
        ' which ends Application.Run.
        Using d As New Dialogs("OK", New Action(Sub() Menu(0, 6)))
            Application.Run(frm)
            Application.DoEvents() ' takes the quit message that Run leaves behind, so later dialogs open
        End Using
        Assert.True(frm.IsDisposed)
    End Sub

End Class
