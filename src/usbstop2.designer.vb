<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class usbstop2
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(usbstop2))
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.USB制御解除UToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Usbstop開始SToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.USB機能無効設定時間TToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.パスワード設定PToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ReadmeRToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.バージョン情報VToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.USBSTOP終了XToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.スタートアップ登録ＡToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.登録TToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.削除DToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.password = New System.Windows.Forms.TextBox
        Me.input = New System.Windows.Forms.TextBox
        Me.NotifyIcon2 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.NotifyIcon1.Icon = CType(resources.GetObject("NotifyIcon1.Icon"), System.Drawing.Icon)
        Me.NotifyIcon1.Text = "USB無効中"
        Me.NotifyIcon1.Visible = True
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.USB制御解除UToolStripMenuItem, Me.Usbstop開始SToolStripMenuItem, Me.USB機能無効設定時間TToolStripMenuItem, Me.パスワード設定PToolStripMenuItem, Me.ReadmeRToolStripMenuItem, Me.バージョン情報VToolStripMenuItem, Me.USBSTOP終了XToolStripMenuItem, Me.スタートアップ登録ＡToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(235, 180)
        '
        'USB制御解除UToolStripMenuItem
        '
        Me.USB制御解除UToolStripMenuItem.Image = Global.usbstop2.My.Resources.Resources.usbstop2_png2
        Me.USB制御解除UToolStripMenuItem.Name = "USB制御解除UToolStripMenuItem"
        Me.USB制御解除UToolStripMenuItem.Size = New System.Drawing.Size(234, 22)
        Me.USB制御解除UToolStripMenuItem.Text = "usbstop2解除(&U)..."
        Me.USB制御解除UToolStripMenuItem.ToolTipText = "USB機能無効設定の解除をします。"
        '
        'Usbstop開始SToolStripMenuItem
        '
        Me.Usbstop開始SToolStripMenuItem.Image = Global.usbstop2.My.Resources.Resources.usbstop2_png
        Me.Usbstop開始SToolStripMenuItem.Name = "Usbstop開始SToolStripMenuItem"
        Me.Usbstop開始SToolStripMenuItem.Size = New System.Drawing.Size(234, 22)
        Me.Usbstop開始SToolStripMenuItem.Text = "usbstop2開始(&S)"
        Me.Usbstop開始SToolStripMenuItem.ToolTipText = "USB機能無効設定の開始をします。"
        '
        'USB機能無効設定時間TToolStripMenuItem
        '
        Me.USB機能無効設定時間TToolStripMenuItem.Name = "USB機能無効設定時間TToolStripMenuItem"
        Me.USB機能無効設定時間TToolStripMenuItem.Size = New System.Drawing.Size(234, 22)
        Me.USB機能無効設定時間TToolStripMenuItem.Text = "USB機能無効移行設定時間(&T)..."
        Me.USB機能無効設定時間TToolStripMenuItem.ToolTipText = "USB機能無効移行設定時間を設定します。"
        '
        'パスワード設定PToolStripMenuItem
        '
        Me.パスワード設定PToolStripMenuItem.Name = "パスワード設定PToolStripMenuItem"
        Me.パスワード設定PToolStripMenuItem.Size = New System.Drawing.Size(234, 22)
        Me.パスワード設定PToolStripMenuItem.Text = "パスワード設定(&P)..."
        Me.パスワード設定PToolStripMenuItem.ToolTipText = "USB機能無効設定の解除パスワードを設定します。"
        '
        'ReadmeRToolStripMenuItem
        '
        Me.ReadmeRToolStripMenuItem.Name = "ReadmeRToolStripMenuItem"
        Me.ReadmeRToolStripMenuItem.Size = New System.Drawing.Size(234, 22)
        Me.ReadmeRToolStripMenuItem.Text = "readme(&R)"
        Me.ReadmeRToolStripMenuItem.ToolTipText = "readmeを表示します。"
        '
        'バージョン情報VToolStripMenuItem
        '
        Me.バージョン情報VToolStripMenuItem.Name = "バージョン情報VToolStripMenuItem"
        Me.バージョン情報VToolStripMenuItem.Size = New System.Drawing.Size(234, 22)
        Me.バージョン情報VToolStripMenuItem.Text = "バージョン情報(&V)"
        Me.バージョン情報VToolStripMenuItem.ToolTipText = "usbstop2のバージョン情報を開きます。"
        '
        'USBSTOP終了XToolStripMenuItem
        '
        Me.USBSTOP終了XToolStripMenuItem.Name = "USBSTOP終了XToolStripMenuItem"
        Me.USBSTOP終了XToolStripMenuItem.Size = New System.Drawing.Size(234, 22)
        Me.USBSTOP終了XToolStripMenuItem.Text = "usbstop2終了(&X)..."
        Me.USBSTOP終了XToolStripMenuItem.ToolTipText = "USB機能無効設定の解除をしてusbstop2を終了します。"
        '
        'スタートアップ登録ＡToolStripMenuItem
        '
        Me.スタートアップ登録ＡToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.登録TToolStripMenuItem, Me.削除DToolStripMenuItem})
        Me.スタートアップ登録ＡToolStripMenuItem.Name = "スタートアップ登録ＡToolStripMenuItem"
        Me.スタートアップ登録ＡToolStripMenuItem.Size = New System.Drawing.Size(234, 22)
        Me.スタートアップ登録ＡToolStripMenuItem.Text = "スタートアップ(&A)"
        Me.スタートアップ登録ＡToolStripMenuItem.ToolTipText = "スタートアップ関連の処理を実行します。"
        '
        '登録TToolStripMenuItem
        '
        Me.登録TToolStripMenuItem.Name = "登録TToolStripMenuItem"
        Me.登録TToolStripMenuItem.Size = New System.Drawing.Size(110, 22)
        Me.登録TToolStripMenuItem.Text = "登録(&T)"
        Me.登録TToolStripMenuItem.ToolTipText = "スタートアップに「usbstop」を登録します。"
        '
        '削除DToolStripMenuItem
        '
        Me.削除DToolStripMenuItem.Name = "削除DToolStripMenuItem"
        Me.削除DToolStripMenuItem.Size = New System.Drawing.Size(110, 22)
        Me.削除DToolStripMenuItem.Text = "削除(&D)"
        Me.削除DToolStripMenuItem.ToolTipText = "スタートアップから「usbstop」を削除します。"
        '
        'Timer1
        '
        Me.Timer1.Interval = 600000
        '
        'password
        '
        Me.password.Location = New System.Drawing.Point(12, 37)
        Me.password.Name = "password"
        Me.password.Size = New System.Drawing.Size(10, 19)
        Me.password.TabIndex = 1
        Me.password.Visible = False
        '
        'input
        '
        Me.input.Location = New System.Drawing.Point(12, 12)
        Me.input.Name = "input"
        Me.input.Size = New System.Drawing.Size(10, 19)
        Me.input.TabIndex = 2
        Me.input.Visible = False
        '
        'NotifyIcon2
        '
        Me.NotifyIcon2.ContextMenuStrip = Me.ContextMenuStrip1
        Me.NotifyIcon2.Icon = CType(resources.GetObject("NotifyIcon2.Icon"), System.Drawing.Icon)
        Me.NotifyIcon2.Text = "USB有効中"
        Me.NotifyIcon2.Visible = True
        '
        'usbstop2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(10, 10)
        Me.ContextMenuStrip = Me.ContextMenuStrip1
        Me.ControlBox = False
        Me.Controls.Add(Me.password)
        Me.Controls.Add(Me.input)
        Me.Enabled = False
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "usbstop2"
        Me.Opacity = 0
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents USB制御解除UToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents USBSTOP終了XToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents バージョン情報VToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Usbstop開始SToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents USB機能無効設定時間TToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents パスワード設定PToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents password As System.Windows.Forms.TextBox
    Friend WithEvents input As System.Windows.Forms.TextBox
    Friend WithEvents ReadmeRToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NotifyIcon2 As System.Windows.Forms.NotifyIcon
    Friend WithEvents スタートアップ登録ＡToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 登録TToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 削除DToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
