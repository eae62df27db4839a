Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Form は dispose をオーバーライドしてコンポーネントのリストをクリーンアップします。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem9 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem10 As System.Windows.Forms.MenuItem
    Friend WithEvents lstOK As System.Windows.Forms.ListBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtDelStr As System.Windows.Forms.TextBox
    Friend WithEvents lstBAD As System.Windows.Forms.ListBox
    Friend WithEvents txtDenyStr As System.Windows.Forms.TextBox
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents BtnStart As System.Windows.Forms.Button
    Friend WithEvents BtnCancel As System.Windows.Forms.Button
    Friend WithEvents txtOKcnt As System.Windows.Forms.TextBox
    Friend WithEvents txtBADcnt As System.Windows.Forms.TextBox
    Friend WithEvents ProgBar As System.Windows.Forms.ProgressBar
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents txtEndCnt As System.Windows.Forms.TextBox
    Friend WithEvents txtReadCnt As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtDupCnt As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents MenuItem11 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem12 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem13 As System.Windows.Forms.MenuItem
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cmbTarget As System.Windows.Forms.ComboBox
    Friend WithEvents chkLstOK As System.Windows.Forms.CheckBox
    Friend WithEvents chkLstBAD As System.Windows.Forms.CheckBox
    Friend WithEvents MenuItem14 As System.Windows.Forms.MenuItem
    Friend WithEvents lblInputFile As System.Windows.Forms.Label
    Friend WithEvents lblOkFile As System.Windows.Forms.Label
    Friend WithEvents lblBadFile As System.Windows.Forms.Label
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As New System.Resources.ResourceManager(GetType(frmMain))
        Me.txtDelStr = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.lstOK = New System.Windows.Forms.ListBox
        Me.lstBAD = New System.Windows.Forms.ListBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.MenuItem9 = New System.Windows.Forms.MenuItem
        Me.MenuItem7 = New System.Windows.Forms.MenuItem
        Me.MenuItem10 = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.MenuItem8 = New System.Windows.Forms.MenuItem
        Me.MenuItem6 = New System.Windows.Forms.MenuItem
        Me.MenuItem11 = New System.Windows.Forms.MenuItem
        Me.MenuItem12 = New System.Windows.Forms.MenuItem
        Me.MenuItem13 = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.MenuItem14 = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.txtDenyStr = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.BtnStart = New System.Windows.Forms.Button
        Me.BtnCancel = New System.Windows.Forms.Button
        Me.ProgBar = New System.Windows.Forms.ProgressBar
        Me.txtOKcnt = New System.Windows.Forms.TextBox
        Me.txtBADcnt = New System.Windows.Forms.TextBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.txtDupCnt = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtEndCnt = New System.Windows.Forms.TextBox
        Me.txtReadCnt = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.cmbTarget = New System.Windows.Forms.ComboBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.chkLstOK = New System.Windows.Forms.CheckBox
        Me.chkLstBAD = New System.Windows.Forms.CheckBox
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblInputFile = New System.Windows.Forms.Label
        Me.lblOkFile = New System.Windows.Forms.Label
        Me.lblBadFile = New System.Windows.Forms.Label
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtDelStr
        '
        Me.txtDelStr.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtDelStr.Location = New System.Drawing.Point(22, 73)
        Me.txtDelStr.Multiline = True
        Me.txtDelStr.Name = "txtDelStr"
        Me.txtDelStr.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtDelStr.Size = New System.Drawing.Size(235, 54)
        Me.txtDelStr.TabIndex = 1
        Me.txtDelStr.Text = ""
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(24, 46)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(217, 29)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "以下の文字をメールアドレスから消去する（複数指定する場合はカンマで区切る）"
        '
        'lstOK
        '
        Me.lstOK.ItemHeight = 12
        Me.lstOK.Location = New System.Drawing.Point(273, 25)
        Me.lstOK.Name = "lstOK"
        Me.lstOK.Size = New System.Drawing.Size(242, 304)
        Me.lstOK.TabIndex = 5
        '
        'lstBAD
        '
        Me.lstBAD.ItemHeight = 12
        Me.lstBAD.Location = New System.Drawing.Point(529, 26)
        Me.lstBAD.Name = "lstBAD"
        Me.lstBAD.Size = New System.Drawing.Size(242, 304)
        Me.lstBAD.TabIndex = 6
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(273, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(123, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "有効なアドレスリスト"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(531, 10)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(123, 13)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "無効なアドレスリスト"
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1, Me.MenuItem11, Me.MenuItem2})
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 0
        Me.MenuItem1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem9, Me.MenuItem7, Me.MenuItem10, Me.MenuItem5, Me.MenuItem4, Me.MenuItem8, Me.MenuItem6})
        Me.MenuItem1.Text = "ファイル(&F)"
        '
        'MenuItem9
        '
        Me.MenuItem9.Index = 0
        Me.MenuItem9.Text = "-"
        '
        'MenuItem7
        '
        Me.MenuItem7.Index = 1
        Me.MenuItem7.Text = "有効なアドレスリストの読み込み(&R)"
        '
        'MenuItem10
        '
        Me.MenuItem10.Index = 2
        Me.MenuItem10.Text = "-"
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 3
        Me.MenuItem5.Text = "有効なアドレスリストの保存(&S)"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 4
        Me.MenuItem4.Text = "無効なアドレスリストの保存(&B)"
        '
        'MenuItem8
        '
        Me.MenuItem8.Index = 5
        Me.MenuItem8.Text = "-"
        '
        'MenuItem6
        '
        Me.MenuItem6.Index = 6
        Me.MenuItem6.Text = "終了(&X)"
        '
        'MenuItem11
        '
        Me.MenuItem11.Index = 1
        Me.MenuItem11.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem12, Me.MenuItem13})
        Me.MenuItem11.Text = "リスト編集(&E)"
        '
        'MenuItem12
        '
        Me.MenuItem12.Index = 0
        Me.MenuItem12.Text = "有効なアドレスリストを初期化(&O)"
        '
        'MenuItem13
        '
        Me.MenuItem13.Index = 1
        Me.MenuItem13.Text = "無効なアドレスリストを初期化(&B)"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 2
        Me.MenuItem2.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem14, Me.MenuItem3})
        Me.MenuItem2.Text = "ヘルプ(&H)"
        '
        'MenuItem14
        '
        Me.MenuItem14.Index = 0
        Me.MenuItem14.Text = "マニュアル(&M)"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 1
        Me.MenuItem3.Text = "バージョン情報(&A)"
        '
        'txtDenyStr
        '
        Me.txtDenyStr.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtDenyStr.Location = New System.Drawing.Point(22, 169)
        Me.txtDenyStr.Multiline = True
        Me.txtDenyStr.Name = "txtDenyStr"
        Me.txtDenyStr.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtDenyStr.Size = New System.Drawing.Size(235, 54)
        Me.txtDenyStr.TabIndex = 2
        Me.txtDenyStr.Text = ""
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(22, 142)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(242, 29)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "以下の文字が含まれていれば無効アドレスとする（複数指定する場合はカンマで区切る）"
        '
        'BtnStart
        '
        Me.BtnStart.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnStart.Image = CType(resources.GetObject("BtnStart.Image"), System.Drawing.Image)
        Me.BtnStart.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BtnStart.Location = New System.Drawing.Point(22, 240)
        Me.BtnStart.Name = "BtnStart"
        Me.BtnStart.Size = New System.Drawing.Size(48, 42)
        Me.BtnStart.TabIndex = 3
        Me.BtnStart.Text = "開始"
        Me.BtnStart.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'BtnCancel
        '
        Me.BtnCancel.Enabled = False
        Me.BtnCancel.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnCancel.Image = CType(resources.GetObject("BtnCancel.Image"), System.Drawing.Image)
        Me.BtnCancel.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BtnCancel.Location = New System.Drawing.Point(78, 240)
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.Size = New System.Drawing.Size(48, 42)
        Me.BtnCancel.TabIndex = 4
        Me.BtnCancel.Text = "中止"
        Me.BtnCancel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'ProgBar
        '
        Me.ProgBar.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ProgBar.Location = New System.Drawing.Point(0, 356)
        Me.ProgBar.Name = "ProgBar"
        Me.ProgBar.Size = New System.Drawing.Size(790, 14)
        Me.ProgBar.TabIndex = 10
        '
        'txtOKcnt
        '
        Me.txtOKcnt.Location = New System.Drawing.Point(23, 310)
        Me.txtOKcnt.Name = "txtOKcnt"
        Me.txtOKcnt.ReadOnly = True
        Me.txtOKcnt.Size = New System.Drawing.Size(96, 19)
        Me.txtOKcnt.TabIndex = 15
        Me.txtOKcnt.Text = ""
        Me.txtOKcnt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtBADcnt
        '
        Me.txtBADcnt.Location = New System.Drawing.Point(155, 310)
        Me.txtBADcnt.Name = "txtBADcnt"
        Me.txtBADcnt.ReadOnly = True
        Me.txtBADcnt.Size = New System.Drawing.Size(96, 19)
        Me.txtBADcnt.TabIndex = 16
        Me.txtBADcnt.Text = ""
        Me.txtBADcnt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.txtDupCnt)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.txtEndCnt)
        Me.Panel1.Controls.Add(Me.txtReadCnt)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Location = New System.Drawing.Point(138, 238)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(118, 46)
        Me.Panel1.TabIndex = 21
        '
        'txtDupCnt
        '
        Me.txtDupCnt.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDupCnt.Location = New System.Drawing.Point(65, 27)
        Me.txtDupCnt.Name = "txtDupCnt"
        Me.txtDupCnt.ReadOnly = True
        Me.txtDupCnt.Size = New System.Drawing.Size(46, 12)
        Me.txtDupCnt.TabIndex = 25
        Me.txtDupCnt.Text = ""
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(6, 27)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(66, 14)
        Me.Label8.TabIndex = 24
        Me.Label8.Text = "重複件数"
        '
        'txtEndCnt
        '
        Me.txtEndCnt.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtEndCnt.Location = New System.Drawing.Point(2, 8)
        Me.txtEndCnt.Name = "txtEndCnt"
        Me.txtEndCnt.ReadOnly = True
        Me.txtEndCnt.Size = New System.Drawing.Size(49, 12)
        Me.txtEndCnt.TabIndex = 23
        Me.txtEndCnt.Text = ""
        Me.txtEndCnt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtReadCnt
        '
        Me.txtReadCnt.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtReadCnt.Location = New System.Drawing.Point(66, 8)
        Me.txtReadCnt.Name = "txtReadCnt"
        Me.txtReadCnt.ReadOnly = True
        Me.txtReadCnt.Size = New System.Drawing.Size(49, 12)
        Me.txtReadCnt.TabIndex = 22
        Me.txtReadCnt.Text = ""
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(50, 5)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(15, 19)
        Me.Label5.TabIndex = 21
        Me.Label5.Text = "／"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(23, 294)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(103, 17)
        Me.Label6.TabIndex = 22
        Me.Label6.Text = "有効アドレス件数"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(155, 294)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(103, 17)
        Me.Label7.TabIndex = 23
        Me.Label7.Text = "無効アドレス件数"
        '
        'cmbTarget
        '
        Me.cmbTarget.Items.AddRange(New Object() {"メールアドレス", "URLリンク"})
        Me.cmbTarget.Location = New System.Drawing.Point(90, 12)
        Me.cmbTarget.Name = "cmbTarget"
        Me.cmbTarget.Size = New System.Drawing.Size(167, 20)
        Me.cmbTarget.TabIndex = 0
        Me.cmbTarget.Text = "ComboBox1"
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(24, 16)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(64, 14)
        Me.Label9.TabIndex = 25
        Me.Label9.Text = "チェック対象"
        '
        'chkLstOK
        '
        Me.chkLstOK.Location = New System.Drawing.Point(407, 9)
        Me.chkLstOK.Name = "chkLstOK"
        Me.chkLstOK.Size = New System.Drawing.Size(114, 16)
        Me.chkLstOK.TabIndex = 26
        Me.chkLstOK.Text = "結果を並び替える"
        '
        'chkLstBAD
        '
        Me.chkLstBAD.Location = New System.Drawing.Point(663, 9)
        Me.chkLstBAD.Name = "chkLstBAD"
        Me.chkLstBAD.Size = New System.Drawing.Size(114, 16)
        Me.chkLstBAD.TabIndex = 27
        Me.chkLstBAD.Text = "結果を並び替える"
        '
        'lblInputFile
        '
        Me.lblInputFile.Location = New System.Drawing.Point(23, 336)
        Me.lblInputFile.Name = "lblInputFile"
        Me.lblInputFile.Size = New System.Drawing.Size(242, 13)
        Me.lblInputFile.TabIndex = 28
        Me.lblInputFile.Text = "Label10"
        '
        'lblOkFile
        '
        Me.lblOkFile.Location = New System.Drawing.Point(273, 336)
        Me.lblOkFile.Name = "lblOkFile"
        Me.lblOkFile.Size = New System.Drawing.Size(242, 13)
        Me.lblOkFile.TabIndex = 29
        Me.lblOkFile.Text = "Label11"
        '
        'lblBadFile
        '
        Me.lblBadFile.Location = New System.Drawing.Point(529, 336)
        Me.lblBadFile.Name = "lblBadFile"
        Me.lblBadFile.Size = New System.Drawing.Size(242, 13)
        Me.lblBadFile.TabIndex = 30
        Me.lblBadFile.Text = "Label12"
        '
        'frmMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(790, 370)
        Me.Controls.Add(Me.lblBadFile)
        Me.Controls.Add(Me.lblOkFile)
        Me.Controls.Add(Me.lblInputFile)
        Me.Controls.Add(Me.chkLstBAD)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.cmbTarget)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.ProgBar)
        Me.Controls.Add(Me.BtnCancel)
        Me.Controls.Add(Me.BtnStart)
        Me.Controls.Add(Me.txtDenyStr)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lstBAD)
        Me.Controls.Add(Me.lstOK)
        Me.Controls.Add(Me.txtDelStr)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtBADcnt)
        Me.Controls.Add(Me.txtOKcnt)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.chkLstOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Menu = Me.MainMenu1
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "アドレスチェッカー．ロボ"
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
