''' <summary>
''' ヘルプ > バージョン情報: the program's name and version.
''' </summary>
Public Class frmVersionInfo
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        ' Filling the client area and centring keep the two lines, the name and then
        ' Application.ProductVersion, in the middle of the fixed 240×80 window set below.
        Dim lblInfo As New Label
        lblInfo.Dock = DockStyle.Fill
        lblInfo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        lblInfo.Text = "アドレスチェッカー．ロボ" & vbCrLf & "バージョン " & Application.ProductVersion
        Me.Controls.Add(lblInfo)

        Me.ClientSize = New System.Drawing.Size(240, 80)
        ' A fixed dialog border without maximize or minimize boxes keeps that size.
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Text = "バージョン情報"
    End Sub

End Class
