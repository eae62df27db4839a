' Main window that reads a text list of e-mail addresses or URLs, normalizes each line, strips the
' user's removal strings, checks the format with a regex and sorts each entry into a valid list
' without duplicates or an invalid list, with counters and a progress bar. Both lists can be
' loaded, cleared, sorted and saved as CRLF-joined text. The saveDir field is handed to every file
' dialog helper, so load and save share the last location. entCancel is set by the cancel button
' and polled by the check loop. On load the form records a first-use value in the current user's
' registry, sets a row limit once a month has passed, and fetches a remote version page.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.Win32
Imports System
Imports System.Diagnostics
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Web
Imports System.Net
Imports System.IO
Imports System.Reflection
Imports System.Threading

Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Windows フォーム デザイナで生成されたコード "

    Public Sub New()
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

        '初期化後の処理をこの後に追加します。

    End Sub

#End Region

    Dim cCommon As New clsCommon
    ''' <summary>
    ''' Written only by the cancel button and read once per pass of the check loop, which also uses
    ''' it afterwards to pick the closing message.
    ''' </summary>
    Dim entCancel As Boolean
    ''' <summary>
    ''' Passed to each read and save helper and then shown in the matching label and tooltip.
    ''' </summary>
    Dim saveDir As String = ""

    <STAThread()> _
    Shared Sub Main()
        Application.Run(New frmMain)
    End Sub

    Private Function AddressReplace(ByVal value As String) As String
        '文字変換
        Dim strTarget As String = StrConv(value, VbStrConv.Narrow)
        '文字消去
        strTarget = Regex.Replace(strTarget, "[,\s]", "")
        'デコード
        strTarget = HttpUtility.HtmlDecode(strTarget)

        Return strTarget

    End Function

    ''' <summary>
    ''' Appends every line of the chosen file to the valid list as it is, blank lines included, with
    ''' no format or duplicate check.
    ''' </summary>
    Private Sub MenuItem7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem7.Click
        Dim i As Long
        Dim tmpArray
        Dim buf As String

        Me.Cursor = Cursors.WaitCursor

        buf = cCommon.textFileRead("有効なアドレスリストの読み込み", "*.txt", saveDir)

        'ユーザがキャンセルした
        If Trim(buf) = vbNullString Then
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        'ツールチップに表示
        ToolTip.SetToolTip(lblOkFile, saveDir)
        lblOkFile.Text = saveDir

        lstOK.BeginUpdate()
        'リストセット
        cCommon.DoEvents()
        ' Only CRLF splits lines, so a file with bare LF line ends is added as a single item.
        tmpArray = Split(buf, vbCrLf)
        For i = 0 To UBound(tmpArray)
            lstOK.Items.Add(tmpArray(i))
        Next
        lstOK.EndUpdate()

        Me.Cursor = Cursors.Default

    End Sub

    Private Sub BtnStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnStart.Click
        Dim buf As String
        Dim repFlag As Boolean
        Dim i As Long, cnt As Long
        Dim DelArray As New Object, DenyArray As New Object

        Dim strTarget As String

        Dim lineArray
        Dim IsMail As Boolean


        '消去する文字列を配列化
        buf = txtDelStr.Text
        ' Only one trailing separator is stripped. For example, "a,b," becomes {"a","b"}, and "a,b"
        ' followed by a line break becomes {"a","b"}. Empty items left by other commas remove and
        ' block nothing.
        If buf.EndsWith(vbCrLf) Then
            buf = Strings.Left(buf, Len(buf) - Len(vbCrLf))
        ElseIf buf.EndsWith(",") Then
            buf = Strings.Left(buf, Len(buf) - 1)
        End If
        If buf = vbNullString Then
            ' A one-slot array holding Nothing, which the DelArray(0) IsNot Nothing test below
            ' uses to skip removal entirely.
            ReDim DelArray(0)
        Else
            DelArray = Split(buf, ",")
        End If

        buf = txtDenyStr.Text
        If buf.EndsWith(vbCrLf) Then
            buf = Strings.Left(buf, Len(buf) - Len(vbCrLf))
        ElseIf buf.EndsWith(",") Then
            buf = Strings.Left(buf, Len(buf) - 1)
        End If
        If buf = vbNullString Then
            ReDim DenyArray(0)
        Else
            DenyArray = Split(buf, ",")
        End If

        ' A blank read ends the handler before any counter, button or cursor changes.
        buf = cCommon.textFileRead("チェックするアドレスリストの読み込み", "*.txt", saveDir)

        'ユーザがキャンセルした
        If Trim(buf) = vbNullString Then
            Exit Sub
        End If

        'ツールチップに表示
        ToolTip.SetToolTip(lblInputFile, saveDir)
        lblInputFile.Text = saveDir

        'データを改行で分割
        lineArray = Split(buf, vbCrLf)
        ProgBar.Minimum = 0
        ' A file ending in CRLF yields an empty last element. For example, "a", CRLF, "b", CRLF
        ' gives three elements and a read count of 3; the empty one is skipped later as blank.
        ProgBar.Maximum = UBound(lineArray)
        txtReadCnt.Text = UBound(lineArray) + 1
        entCancel = False

        Dim dupCount As Long = 0

        txtOKcnt.Text = 0
        txtBADcnt.Text = 0
        txtDupCnt.Text = 0
        BtnStart.Enabled = False
        BtnCancel.Enabled = True
        Me.Cursor = Cursors.WaitCursor

        ' With the limit set, indexes 0 to 9999 run, so at most 10000 lines are checked and the
        ' rest are ignored.
        Dim maxCount As Long = UBound(lineArray)
        If mChecker.AppLimit Then
            If maxCount > 9999 Then
                maxCount = 9999
            End If
        End If

        For cnt = 0 To maxCount
            '文字列を代入, 前後の空白を削除
            ProgBar.Value = cnt
            ' Removal strings are applied after this normalization, so they must match the
            ' narrowed, space-free form.
            strTarget = AddressReplace(lineArray(cnt))

            '空行は除く
            If Trim(strTarget) <> "" Then

                '後で置換に使う文字列を空白に置換する
                If DelArray(0) IsNot Nothing Then
                    For i = 0 To UBound(DelArray)
                        strTarget = Replace(strTarget, DelArray(i), "")
                    Next
                End If

                '拒否条件のチェック. 初期値 true/true
                IsMail = True

                If cmbTarget.SelectedIndex = 0 Then
                    'メールアドレスの場合
                    repFlag = Regex.IsMatch(strTarget, "(?i)^[a-z0-9\-_./=~|^]+@[a-z0-9\-_]+(\.[a-z0-9\-_]+)*\.([a-z]){2,}$")
                Else
                    'URLの場合
                    repFlag = Regex.IsMatch(strTarget, "\b(https?|ftp)://[0-9a-zA-Z,;~&=@_'%?+\-/$.!*()]+\b")
                End If

                '書式をチェック
                If repFlag Then

                    '無効リストのチェック
                    If DenyArray(0) IsNot Nothing Then
                        For i = 0 To UBound(DenyArray)
                            ' InStr here is a case-sensitive substring test; the first match sends
                            ' the entry to the invalid list once and stops the scan.
                            If DenyArray(i) <> "" AndAlso InStr(strTarget, DenyArray(i)) > 0 Then
                                lstBAD.Items.Add(strTarget)
                                txtBADcnt.Text = lstBAD.Items.Count
                                IsMail = False
                                Exit For
                            End If
                        Next
                    End If

                    '上でダメでなければOKリストに登録
                    If IsMail = True Then
                        '重複がないかを検索し、なければ加える
                        If cCommon.SeekListbox(lstOK, strTarget) = -1 Then
                            lstOK.Items.Add(strTarget)
                            txtOKcnt.Text = lstOK.Items.Count
                        Else
                            '重複している場合重複件数をカウント
                            dupCount += 1
                            txtDupCnt.Text = dupCount
                        End If
                    End If
                Else   '書式ダメ
                    ' Invalid entries are added without a duplicate check.
                    lstBAD.Items.Add(strTarget)
                    txtBADcnt.Text = lstBAD.Items.Count

                End If

            Else
            End If
            '中止ボタン
            If entCancel Then
                ' Any answer other than No leaves entCancel True and leaves the loop; No clears
                ' the flag and the run carries on.
                If MsgBox("中止しますか？", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "アドレスチェッカー．ロボ") <> MsgBoxResult.No Then
                    Exit For
                Else
                    entCancel = False
                End If
            Else
            End If
            txtEndCnt.Text = cnt + 1
            ' Gives the form a chance to process pending events, including the cancel button
            ' click, between items.
            cCommon.DoEvents()

        Next

        Me.Cursor = Cursors.Default

        ' entCancel is still True only when the user confirmed stopping.
        If entCancel Then
            BtnStart.Enabled = True
            BtnCancel.Enabled = False
            MsgBox("中止しました", MsgBoxStyle.OKOnly + MsgBoxStyle.Information, "アドレスチェッカー．ロボ")
        Else
            BtnStart.Enabled = True
            BtnCancel.Enabled = False
            MsgBox("完了しました", MsgBoxStyle.OKOnly + MsgBoxStyle.Information, "アドレスチェッカー．ロボ")
        End If

    End Sub

    Private Sub BtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
        entCancel = True
    End Sub

    Private Sub MenuItem6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem6.Click
        Application.Exit()
    End Sub
    Private Sub MenuItem12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem12.Click
        ' Only a No answer keeps the list.
        If MsgBox("有効なアドレスリストの内容を全消去します", MsgBoxStyle.YesNo Or MsgBoxStyle.Information, "アドレスチェッカー．ロボ") = MsgBoxResult.No Then Exit Sub
        lstOK.Items.Clear()
    End Sub

    Private Sub MenuItem13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem13.Click
        If MsgBox("無効なアドレスリストの内容を全消去します", MsgBoxStyle.YesNo Or MsgBoxStyle.Information, "アドレスチェッカー．ロボ") = MsgBoxResult.No Then Exit Sub
        lstBAD.Items.Clear()
    End Sub

    ''' <summary>
    ''' Items are joined with CRLF and the final separator is dropped, so reading the file back adds
    ''' no trailing empty item.
    ''' </summary>
    Private Sub MenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem5.Click
        Dim i As Long
        Dim sb As New StringBuilder
        Dim buf As String

        Me.Cursor = Cursors.WaitCursor
        For i = 0 To lstOK.Items.Count - 1
            sb.Append(lstOK.Items(i) & vbCrLf)
        Next

        buf = sb.ToString

        If buf.EndsWith(vbCrLf) Then buf = Strings.Left(buf, Len(buf) - Len(vbCrLf))

        cCommon.txtFileSave(buf, "有効なアドレスリストを保存するファイル名を入力", "*.txt", saveDir)

        Me.Cursor = Cursors.Default

        'ツールチップに表示
        ToolTip.SetToolTip(lblOkFile, saveDir)
        lblOkFile.Text = saveDir

    End Sub

    ''' <summary>
    ''' Same joining as the valid-list save, applied to the invalid list and its own label.
    ''' </summary>
    Private Sub MenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem4.Click
        Dim i As Long
        Dim sb As New StringBuilder
        Dim buf As String

        Me.Cursor = Cursors.WaitCursor
        For i = 0 To lstBAD.Items.Count - 1
            sb.Append(lstBAD.Items(i) & vbCrLf)
        Next

        buf = sb.ToString

        If buf.EndsWith(vbCrLf) Then buf = Strings.Left(buf, Len(buf) - Len(vbCrLf))

        cCommon.txtFileSave(buf, "無効なアドレスリストを保存するファイル名を入力", "*.txt", saveDir)

        Me.Cursor = Cursors.Default

        'ツールチップに表示
        ToolTip.SetToolTip(lblBadFile, saveDir)
        lblBadFile.Text = saveDir
    End Sub

    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'レジストリに必要なキーを作成(存在しなければ)
        Dim regApp As RegistryKey = Registry.CurrentUser.CreateSubKey("Software\sd\ac")
        cmbTarget.SelectedIndex = 0
        lblInputFile.Text = ""
        lblOkFile.Text = ""
        lblBadFile.Text = ""

        'バージョンチェック
        CheckerVerCheck(Application.ProductVersion)

        ' Cleared first so that only the expiry branch below turns the limit on.
        mChecker.AppLimit = False
        'レジストリに今日の日付を書き込む
        Dim day As String = regApp.GetValue("id")
        If day Is Nothing Then
            ' The date is stored as text in the current culture's format and parsed back by CDate
            ' below.
            day = Today
            regApp.SetValue("id", day)
        End If
        ' DateAdd clamps to the month's last day, so a first use on the 31st before a 30-day month
        ' ends the period on the 30th.
        Dim keyday As Date = DateAdd(DateInterval.Month, 1, CDate(day))

        ' The comparison is strict, so the last day itself is still unlimited.
        If Today > keyday Then
            MsgBox("試用期限が過ぎました" & vbCrLf & "読み込み件数が10000件に制限されます", MsgBoxStyle.OKOnly + MsgBoxStyle.Information, "アドレスチェッカー．ロボ")
            mChecker.AppLimit = True
        Else
            MsgBox(Format(keyday, "Long Date") & "までは機能無制限でご使用いただけます", MsgBoxStyle.OKOnly + MsgBoxStyle.Information, "アドレスチェッカー．ロボ")
        End If
        Me.Text = Me.Text & "　　【フリーエディション】"
    End Sub

    ''' <summary>
    ''' Setting Sorted sorts the current items; clearing it keeps their order, and later additions
    ''' go to the end.
    ''' </summary>
    Private Sub chkLstOK_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkLstOK.CheckedChanged

        If chkLstOK.Checked = True Then
            lstOK.Sorted = True
        Else
            lstOK.Sorted = False
        End If
    End Sub

    Private Sub chkLstBAD_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkLstBAD.CheckedChanged
        If chkLstBAD.Checked = True Then
            lstBAD.Sorted = True
        Else
            lstBAD.Sorted = False
        End If
    End Sub

    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        Dim frm As New frmVersionInfo
        'フォームを表示
        frm.Show()
    End Sub

    Private Sub MenuItem14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem14.Click

        ' The help page is looked up in a folder beside the running assembly and opened with the
        ' system's handler for HTML files.
        Dim helpFile As String = System.IO.Path.GetDirectoryName(Assembly.GetExecutingAssembly.Location) & "\ACR_Help\AC_help.html"
        Process.Start(helpFile)
    End Sub

    ''' <summary>
    ''' Downloads the version page with a two-second timeout, decodes it as Shift_JIS and passes it
    ''' with a tag pattern and the running version to VersionCheck.ProductVersionCheck. The empty
    ''' Catch means a network or read failure skips the check and startup goes on.
    ''' </summary>
    Public Sub CheckerVerCheck(ByVal Ver As String)
        Dim html As String
        Dim sjisEnc As Encoding = Encoding.GetEncoding("Shift_JIS")

        Dim HttpWResp As WebResponse = Nothing

        Try
            Dim HttpWReq As HttpWebRequest = CType(WebRequest.Create("http://updates.example/version/ProductVersion.htm"), System.Net.HttpWebRequest)
            HttpWReq.Timeout = 2000

            HttpWResp = HttpWReq.GetResponse()
            Dim resStream As Stream = HttpWResp.GetResponseStream()

            'このとき、まだデータは取得されません
            'レスポンスストリームから読み取らないといけません
            Dim reader As StreamReader = New StreamReader(resStream, sjisEnc)

            'ついにデータを取得
            html = reader.ReadToEnd()

            'ストリームをcloseする
            reader.Close()
            resStream.Close()

            reader = Nothing
            resStream = Nothing


            VersionCheck.ProductVersionCheck("(?i)<AC\s?(.*?)>", "アドレスチェッカー.ロボ", Ver, html)
        Catch
        Finally
            ' Closing the response also closes its stream when reading it fails.
            If HttpWResp IsNot Nothing Then HttpWResp.Close()
        End Try

    End Sub

End Class
