<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.RootFolder = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.FileList = New System.Windows.Forms.ListBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.削除DToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ファイルFToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.終了XToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.編集ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.表示中の写真を削除DToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.表示VToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.全画面表示FToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.地図表示MToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.地図表示設定PToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.cycle = New System.Windows.Forms.NumericUpDown()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.PicSize = New System.Windows.Forms.ToolStripStatusLabel()
        Me.longilati = New System.Windows.Forms.ToolStripStatusLabel()
        Me.削除時に確認ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.cycle, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'RootFolder
        '
        Me.RootFolder.Location = New System.Drawing.Point(9, 33)
        Me.RootFolder.Name = "RootFolder"
        Me.RootFolder.Size = New System.Drawing.Size(318, 19)
        Me.RootFolder.TabIndex = 0
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(333, 31)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = "参照..."
        Me.Button1.UseVisualStyleBackColor = True
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(414, 34)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(147, 16)
        Me.CheckBox1.TabIndex = 3
        Me.CheckBox1.Text = "日付サブフォルダ名を追加"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'FileList
        '
        Me.FileList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.FileList.FormattingEnabled = True
        Me.FileList.ItemHeight = 12
        Me.FileList.Location = New System.Drawing.Point(9, 78)
        Me.FileList.Name = "FileList"
        Me.FileList.Size = New System.Drawing.Size(114, 424)
        Me.FileList.Sorted = True
        Me.FileList.TabIndex = 5
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 63)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 12)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "ファイル:"
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.BackColor = System.Drawing.Color.Black
        Me.PictureBox1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.PictureBox1.Enabled = False
        Me.PictureBox1.Location = New System.Drawing.Point(132, 60)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(640, 480)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 8
        Me.PictureBox1.TabStop = False
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.削除DToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(180, 26)
        '
        '削除DToolStripMenuItem
        '
        Me.削除DToolStripMenuItem.Name = "削除DToolStripMenuItem"
        Me.削除DToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.削除DToolStripMenuItem.Text = "この写真を削除(&D)"
        '
        'ファイルFToolStripMenuItem
        '
        Me.ファイルFToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.終了XToolStripMenuItem})
        Me.ファイルFToolStripMenuItem.Name = "ファイルFToolStripMenuItem"
        Me.ファイルFToolStripMenuItem.Size = New System.Drawing.Size(85, 22)
        Me.ファイルFToolStripMenuItem.Text = "ファイル(&F)"
        '
        '終了XToolStripMenuItem
        '
        Me.終了XToolStripMenuItem.Name = "終了XToolStripMenuItem"
        Me.終了XToolStripMenuItem.Size = New System.Drawing.Size(118, 22)
        Me.終了XToolStripMenuItem.Text = "終了(&X)"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ファイルFToolStripMenuItem, Me.編集ToolStripMenuItem, Me.表示VToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(784, 26)
        Me.MenuStrip1.TabIndex = 1
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        '編集ToolStripMenuItem
        '
        Me.編集ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.表示中の写真を削除DToolStripMenuItem, Me.削除時に確認ToolStripMenuItem})
        Me.編集ToolStripMenuItem.Name = "編集ToolStripMenuItem"
        Me.編集ToolStripMenuItem.Size = New System.Drawing.Size(61, 22)
        Me.編集ToolStripMenuItem.Text = "編集(&E)"
        Me.編集ToolStripMenuItem.Visible = False
        '
        '表示中の写真を削除DToolStripMenuItem
        '
        Me.表示中の写真を削除DToolStripMenuItem.Enabled = False
        Me.表示中の写真を削除DToolStripMenuItem.Name = "表示中の写真を削除DToolStripMenuItem"
        Me.表示中の写真を削除DToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.Delete
        Me.表示中の写真を削除DToolStripMenuItem.Size = New System.Drawing.Size(230, 22)
        Me.表示中の写真を削除DToolStripMenuItem.Text = "表示中の写真を削除(&D)"
        '
        '表示VToolStripMenuItem
        '
        Me.表示VToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.全画面表示FToolStripMenuItem, Me.地図表示MToolStripMenuItem, Me.地図表示設定PToolStripMenuItem})
        Me.表示VToolStripMenuItem.Name = "表示VToolStripMenuItem"
        Me.表示VToolStripMenuItem.Size = New System.Drawing.Size(62, 22)
        Me.表示VToolStripMenuItem.Text = "表示(&V)"
        '
        '全画面表示FToolStripMenuItem
        '
        Me.全画面表示FToolStripMenuItem.Name = "全画面表示FToolStripMenuItem"
        Me.全画面表示FToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F), System.Windows.Forms.Keys)
        Me.全画面表示FToolStripMenuItem.Size = New System.Drawing.Size(199, 22)
        Me.全画面表示FToolStripMenuItem.Text = "全画面表示(&F)"
        '
        '地図表示MToolStripMenuItem
        '
        Me.地図表示MToolStripMenuItem.Name = "地図表示MToolStripMenuItem"
        Me.地図表示MToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.M), System.Windows.Forms.Keys)
        Me.地図表示MToolStripMenuItem.Size = New System.Drawing.Size(199, 22)
        Me.地図表示MToolStripMenuItem.Text = "地図表示(&M)"
        '
        '地図表示設定PToolStripMenuItem
        '
        Me.地図表示設定PToolStripMenuItem.Name = "地図表示設定PToolStripMenuItem"
        Me.地図表示設定PToolStripMenuItem.Size = New System.Drawing.Size(199, 22)
        Me.地図表示設定PToolStripMenuItem.Text = "地図表示設定...(&P)"
        '
        'Button2
        '
        Me.Button2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button2.Location = New System.Drawing.Point(18, 508)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(99, 23)
        Me.Button2.TabIndex = 9
        Me.Button2.Text = "今すぐ更新(&R)"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'cycle
        '
        Me.cycle.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cycle.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.cycle.Location = New System.Drawing.Point(576, 34)
        Me.cycle.Name = "cycle"
        Me.cycle.Size = New System.Drawing.Size(50, 19)
        Me.cycle.TabIndex = 10
        Me.cycle.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.cycle.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(630, 36)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(142, 12)
        Me.Label3.TabIndex = 11
        Me.Label3.Text = "秒間隔で最新の画像を表示"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PicSize, Me.longilati})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 540)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(784, 23)
        Me.StatusStrip1.TabIndex = 12
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'PicSize
        '
        Me.PicSize.Name = "PicSize"
        Me.PicSize.Size = New System.Drawing.Size(106, 18)
        Me.PicSize.Text = "画像サイズ: 0 x 0"
        '
        'longilati
        '
        Me.longilati.Name = "longilati"
        Me.longilati.Size = New System.Drawing.Size(0, 18)
        '
        '削除時に確認ToolStripMenuItem
        '
        Me.削除時に確認ToolStripMenuItem.Name = "削除時に確認ToolStripMenuItem"
        Me.削除時に確認ToolStripMenuItem.Size = New System.Drawing.Size(230, 22)
        Me.削除時に確認ToolStripMenuItem.Text = "削除時に確認"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 563)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cycle)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.FileList)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.RootFolder)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MinimumSize = New System.Drawing.Size(800, 600)
        Me.Name = "Form1"
        Me.Text = "静止画眼"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.cycle, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents RootFolder As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents FileList As System.Windows.Forms.ListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents ファイルFToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents cycle As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents 終了XToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents PicSize As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents 表示VToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 全画面表示FToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents longilati As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents 地図表示MToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 地図表示設定PToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents 編集ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 削除DToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 表示中の写真を削除DToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 削除時に確認ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
