<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormEQJEstr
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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム エディタで必要です。
    'Windows フォーム エディタを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormEQJEstr))
        Me.Label1 = New System.Windows.Forms.Label
        Me.ButtonRefEQFld = New System.Windows.Forms.Button
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.LabelProgress = New System.Windows.Forms.Label
        Me.TextBoxEQIFld = New System.Windows.Forms.TextBox
        Me.ButtonStartMerge = New System.Windows.Forms.Button
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.ファイルToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ファイル_EQJEc用文字列定義ファイルの更新ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ファイル_カスタム内容の保存ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.ファイル_終了ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.編集ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.編集_元に戻すToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.編集_やり直しToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.編集ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.編集_切り取りToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.編集_コピーToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.編集_貼り付けToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.編集_削除ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.編集ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.編集_標準文字列に戻すToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ヘルプToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ヘルプ_バージョン情報ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Dgv = New System.Windows.Forms.DataGridView
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.切り取りToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.コピーToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.貼り付けToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.削除ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.標準文字列に戻すToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuStrip1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.Dgv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 35)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(110, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "EQインストールフォルダ"
        '
        'ButtonRefEQFld
        '
        Me.ButtonRefEQFld.Location = New System.Drawing.Point(357, 32)
        Me.ButtonRefEQFld.Name = "ButtonRefEQFld"
        Me.ButtonRefEQFld.Size = New System.Drawing.Size(38, 19)
        Me.ButtonRefEQFld.TabIndex = 2
        Me.ButtonRefEQFld.Text = "参照"
        Me.ButtonRefEQFld.UseVisualStyleBackColor = True
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar1.ForeColor = System.Drawing.SystemColors.Desktop
        Me.ProgressBar1.Location = New System.Drawing.Point(12, 24)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(580, 13)
        Me.ProgressBar1.TabIndex = 8
        '
        'LabelProgress
        '
        Me.LabelProgress.AutoSize = True
        Me.LabelProgress.Location = New System.Drawing.Point(12, 9)
        Me.LabelProgress.Name = "LabelProgress"
        Me.LabelProgress.Size = New System.Drawing.Size(0, 12)
        Me.LabelProgress.TabIndex = 9
        '
        'TextBoxEQIFld
        '
        Me.TextBoxEQIFld.Location = New System.Drawing.Point(128, 32)
        Me.TextBoxEQIFld.Name = "TextBoxEQIFld"
        Me.TextBoxEQIFld.Size = New System.Drawing.Size(223, 19)
        Me.TextBoxEQIFld.TabIndex = 1
        '
        'ButtonStartMerge
        '
        Me.ButtonStartMerge.Enabled = False
        Me.ButtonStartMerge.Location = New System.Drawing.Point(401, 32)
        Me.ButtonStartMerge.Name = "ButtonStartMerge"
        Me.ButtonStartMerge.Size = New System.Drawing.Size(194, 19)
        Me.ButtonStartMerge.TabIndex = 6
        Me.ButtonStartMerge.Text = "EQJEc用文字列定義ファイルの更新"
        Me.ButtonStartMerge.UseVisualStyleBackColor = True
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ファイルToolStripMenuItem, Me.編集ToolStripMenuItem, Me.ヘルプToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(604, 24)
        Me.MenuStrip1.TabIndex = 10
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'ファイルToolStripMenuItem
        '
        Me.ファイルToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ファイル_EQJEc用文字列定義ファイルの更新ToolStripMenuItem, Me.ファイル_カスタム内容の保存ToolStripMenuItem, Me.ToolStripSeparator2, Me.ファイル_終了ToolStripMenuItem})
        Me.ファイルToolStripMenuItem.Name = "ファイルToolStripMenuItem"
        Me.ファイルToolStripMenuItem.ShortcutKeyDisplayString = "(F)"
        Me.ファイルToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.F), System.Windows.Forms.Keys)
        Me.ファイルToolStripMenuItem.Size = New System.Drawing.Size(51, 20)
        Me.ファイルToolStripMenuItem.Text = "ファイル"
        '
        'ファイル_EQJEc用文字列定義ファイルの更新ToolStripMenuItem
        '
        Me.ファイル_EQJEc用文字列定義ファイルの更新ToolStripMenuItem.Enabled = False
        Me.ファイル_EQJEc用文字列定義ファイルの更新ToolStripMenuItem.Name = "ファイル_EQJEc用文字列定義ファイルの更新ToolStripMenuItem"
        Me.ファイル_EQJEc用文字列定義ファイルの更新ToolStripMenuItem.Size = New System.Drawing.Size(245, 22)
        Me.ファイル_EQJEc用文字列定義ファイルの更新ToolStripMenuItem.Text = "EQJEc用文字列定義ファイルの更新"
        '
        'ファイル_カスタム内容の保存ToolStripMenuItem
        '
        Me.ファイル_カスタム内容の保存ToolStripMenuItem.Enabled = False
        Me.ファイル_カスタム内容の保存ToolStripMenuItem.Name = "ファイル_カスタム内容の保存ToolStripMenuItem"
        Me.ファイル_カスタム内容の保存ToolStripMenuItem.Size = New System.Drawing.Size(245, 22)
        Me.ファイル_カスタム内容の保存ToolStripMenuItem.Text = "カスタム内容の保存"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(242, 6)
        '
        'ファイル_終了ToolStripMenuItem
        '
        Me.ファイル_終了ToolStripMenuItem.Name = "ファイル_終了ToolStripMenuItem"
        Me.ファイル_終了ToolStripMenuItem.Size = New System.Drawing.Size(245, 22)
        Me.ファイル_終了ToolStripMenuItem.Text = "終了"
        '
        '編集ToolStripMenuItem
        '
        Me.編集ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.編集_元に戻すToolStripMenuItem, Me.編集_やり直しToolStripMenuItem, Me.編集ToolStripSeparator1, Me.編集_切り取りToolStripMenuItem, Me.編集_コピーToolStripMenuItem, Me.編集_貼り付けToolStripMenuItem, Me.編集_削除ToolStripMenuItem, Me.編集ToolStripSeparator2, Me.編集_標準文字列に戻すToolStripMenuItem})
        Me.編集ToolStripMenuItem.Name = "編集ToolStripMenuItem"
        Me.編集ToolStripMenuItem.Size = New System.Drawing.Size(41, 20)
        Me.編集ToolStripMenuItem.Text = "編集"
        '
        '編集_元に戻すToolStripMenuItem
        '
        Me.編集_元に戻すToolStripMenuItem.Name = "編集_元に戻すToolStripMenuItem"
        Me.編集_元に戻すToolStripMenuItem.ShortcutKeyDisplayString = "CTRL + Z"
        Me.編集_元に戻すToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.編集_元に戻すToolStripMenuItem.Text = "元に戻す"
        '
        '編集_やり直しToolStripMenuItem
        '
        Me.編集_やり直しToolStripMenuItem.Name = "編集_やり直しToolStripMenuItem"
        Me.編集_やり直しToolStripMenuItem.ShortcutKeyDisplayString = "CTRL + U"
        Me.編集_やり直しToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.編集_やり直しToolStripMenuItem.Text = "やり直し"
        '
        '編集ToolStripSeparator1
        '
        Me.編集ToolStripSeparator1.Name = "編集ToolStripSeparator1"
        Me.編集ToolStripSeparator1.Size = New System.Drawing.Size(165, 6)
        '
        '編集_切り取りToolStripMenuItem
        '
        Me.編集_切り取りToolStripMenuItem.Name = "編集_切り取りToolStripMenuItem"
        Me.編集_切り取りToolStripMenuItem.ShortcutKeyDisplayString = "CTRL + X"
        Me.編集_切り取りToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.編集_切り取りToolStripMenuItem.Text = "切り取り"
        '
        '編集_コピーToolStripMenuItem
        '
        Me.編集_コピーToolStripMenuItem.Name = "編集_コピーToolStripMenuItem"
        Me.編集_コピーToolStripMenuItem.ShortcutKeyDisplayString = "CTRL + C"
        Me.編集_コピーToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.編集_コピーToolStripMenuItem.Text = "コピー"
        '
        '編集_貼り付けToolStripMenuItem
        '
        Me.編集_貼り付けToolStripMenuItem.Name = "編集_貼り付けToolStripMenuItem"
        Me.編集_貼り付けToolStripMenuItem.ShortcutKeyDisplayString = "CTRL + V"
        Me.編集_貼り付けToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.編集_貼り付けToolStripMenuItem.Text = "貼り付け"
        '
        '編集_削除ToolStripMenuItem
        '
        Me.編集_削除ToolStripMenuItem.Name = "編集_削除ToolStripMenuItem"
        Me.編集_削除ToolStripMenuItem.ShortcutKeyDisplayString = "DELETE"
        Me.編集_削除ToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.編集_削除ToolStripMenuItem.Text = "削除"
        '
        '編集ToolStripSeparator2
        '
        Me.編集ToolStripSeparator2.Name = "編集ToolStripSeparator2"
        Me.編集ToolStripSeparator2.Size = New System.Drawing.Size(165, 6)
        '
        '編集_標準文字列に戻すToolStripMenuItem
        '
        Me.編集_標準文字列に戻すToolStripMenuItem.Name = "編集_標準文字列に戻すToolStripMenuItem"
        Me.編集_標準文字列に戻すToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.編集_標準文字列に戻すToolStripMenuItem.Text = "標準文字列に戻す"
        '
        'ヘルプToolStripMenuItem
        '
        Me.ヘルプToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ヘルプ_バージョン情報ToolStripMenuItem})
        Me.ヘルプToolStripMenuItem.Name = "ヘルプToolStripMenuItem"
        Me.ヘルプToolStripMenuItem.Size = New System.Drawing.Size(46, 20)
        Me.ヘルプToolStripMenuItem.Text = "ヘルプ"
        '
        'ヘルプ_バージョン情報ToolStripMenuItem
        '
        Me.ヘルプ_バージョン情報ToolStripMenuItem.Name = "ヘルプ_バージョン情報ToolStripMenuItem"
        Me.ヘルプ_バージョン情報ToolStripMenuItem.Size = New System.Drawing.Size(139, 22)
        Me.ヘルプ_バージョン情報ToolStripMenuItem.Text = "バージョン情報"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.ProgressBar1)
        Me.Panel1.Controls.Add(Me.LabelProgress)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 381)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(604, 40)
        Me.Panel1.TabIndex = 11
        '
        'Dgv
        '
        Me.Dgv.AllowUserToAddRows = False
        Me.Dgv.AllowUserToDeleteRows = False
        Me.Dgv.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Dgv.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Dgv.DefaultCellStyle = DataGridViewCellStyle1
        Me.Dgv.Location = New System.Drawing.Point(0, 57)
        Me.Dgv.Name = "Dgv"
        Me.Dgv.RowTemplate.Height = 21
        Me.Dgv.Size = New System.Drawing.Size(604, 330)
        Me.Dgv.TabIndex = 12
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.切り取りToolStripMenuItem, Me.コピーToolStripMenuItem, Me.貼り付けToolStripMenuItem, Me.削除ToolStripMenuItem, Me.ToolStripSeparator1, Me.標準文字列に戻すToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(162, 120)
        '
        '切り取りToolStripMenuItem
        '
        Me.切り取りToolStripMenuItem.Name = "切り取りToolStripMenuItem"
        Me.切り取りToolStripMenuItem.Size = New System.Drawing.Size(161, 22)
        Me.切り取りToolStripMenuItem.Text = "切り取り"
        '
        'コピーToolStripMenuItem
        '
        Me.コピーToolStripMenuItem.Name = "コピーToolStripMenuItem"
        Me.コピーToolStripMenuItem.Size = New System.Drawing.Size(161, 22)
        Me.コピーToolStripMenuItem.Text = "コピー"
        '
        '貼り付けToolStripMenuItem
        '
        Me.貼り付けToolStripMenuItem.Name = "貼り付けToolStripMenuItem"
        Me.貼り付けToolStripMenuItem.Size = New System.Drawing.Size(161, 22)
        Me.貼り付けToolStripMenuItem.Text = "貼り付け"
        '
        '削除ToolStripMenuItem
        '
        Me.削除ToolStripMenuItem.Name = "削除ToolStripMenuItem"
        Me.削除ToolStripMenuItem.Size = New System.Drawing.Size(161, 22)
        Me.削除ToolStripMenuItem.Text = "削除"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(158, 6)
        '
        '標準文字列に戻すToolStripMenuItem
        '
        Me.標準文字列に戻すToolStripMenuItem.Name = "標準文字列に戻すToolStripMenuItem"
        Me.標準文字列に戻すToolStripMenuItem.Size = New System.Drawing.Size(161, 22)
        Me.標準文字列に戻すToolStripMenuItem.Text = "標準文字列に戻す"
        '
        'FormEQJEstr
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(604, 421)
        Me.Controls.Add(Me.Dgv)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.ButtonStartMerge)
        Me.Controls.Add(Me.ButtonRefEQFld)
        Me.Controls.Add(Me.TextBoxEQIFld)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MinimumSize = New System.Drawing.Size(612, 448)
        Me.Name = "FormEQJEstr"
        Me.Text = "EQJEstr"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.Dgv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ButtonRefEQFld As System.Windows.Forms.Button
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents LabelProgress As System.Windows.Forms.Label
    Friend WithEvents TextBoxEQIFld As System.Windows.Forms.TextBox
    Friend WithEvents ButtonStartMerge As System.Windows.Forms.Button
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents ファイルToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ヘルプToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ヘルプ_バージョン情報ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ファイル_終了ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Dgv As System.Windows.Forms.DataGridView
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents 切り取りToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents コピーToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 貼り付けToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents 標準文字列に戻すToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 削除ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 編集ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 編集_元に戻すToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 編集_やり直しToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 編集ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents 編集_切り取りToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 編集_コピーToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 編集_貼り付けToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 編集_削除ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 編集ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents 編集_標準文字列に戻すToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ファイル_カスタム内容の保存ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ファイル_EQJEc用文字列定義ファイルの更新ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator

End Class
