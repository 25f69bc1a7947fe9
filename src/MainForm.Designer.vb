<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainForm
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

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Me.volBar = New System.Windows.Forms.TrackBar()
        Me.seekBar = New System.Windows.Forms.TrackBar()
        Me.fileTxt = New System.Windows.Forms.TextBox()
        Me.userList = New System.Windows.Forms.ComboBox()
        Me.labTimer = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.volMin = New System.Windows.Forms.PictureBox()
        Me.fileBtn = New System.Windows.Forms.Button()
        Me.syncBtn = New System.Windows.Forms.Button()
        Me.stopBtn = New System.Windows.Forms.Button()
        Me.pauseBtn = New System.Windows.Forms.Button()
        Me.startBtn = New System.Windows.Forms.Button()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        CType(Me.volBar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.seekBar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.volMin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'volBar
        '
        Me.volBar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.volBar.AutoSize = False
        Me.volBar.Location = New System.Drawing.Point(412, 576)
        Me.volBar.Maximum = 100
        Me.volBar.Name = "volBar"
        Me.volBar.Size = New System.Drawing.Size(180, 20)
        Me.volBar.TabIndex = 4
        Me.volBar.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'seekBar
        '
        Me.seekBar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.seekBar.AutoSize = False
        Me.seekBar.Location = New System.Drawing.Point(12, 520)
        Me.seekBar.Maximum = 1000
        Me.seekBar.Name = "seekBar"
        Me.seekBar.Size = New System.Drawing.Size(497, 20)
        Me.seekBar.TabIndex = 5
        Me.seekBar.TabStop = False
        Me.seekBar.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'fileTxt
        '
        Me.fileTxt.AllowDrop = True
        Me.fileTxt.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.fileTxt.Location = New System.Drawing.Point(59, 546)
        Me.fileTxt.Name = "fileTxt"
        Me.fileTxt.Size = New System.Drawing.Size(291, 19)
        Me.fileTxt.TabIndex = 6
        '
        'userList
        '
        Me.userList.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.userList.FormattingEnabled = True
        Me.userList.Location = New System.Drawing.Point(424, 546)
        Me.userList.Name = "userList"
        Me.userList.Size = New System.Drawing.Size(179, 20)
        Me.userList.TabIndex = 7
        Me.userList.Text = "Skype on my friends"
        '
        'labTimer
        '
        Me.labTimer.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labTimer.AutoSize = True
        Me.labTimer.BackColor = System.Drawing.Color.Black
        Me.labTimer.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.labTimer.ForeColor = System.Drawing.Color.Lime
        Me.labTimer.Location = New System.Drawing.Point(515, 521)
        Me.labTimer.Name = "labTimer"
        Me.labTimer.Size = New System.Drawing.Size(137, 13)
        Me.labTimer.TabIndex = 13
        Me.labTimer.Text = "00:00:00 / 00:00:00"
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.PictureBox1.Image = My.Resources.Resources.音量大
        Me.PictureBox1.Location = New System.Drawing.Point(590, 576)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(1)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(25, 16)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox1.TabIndex = 11
        Me.PictureBox1.TabStop = False
        '
        'volMin
        '
        Me.volMin.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.volMin.BackColor = System.Drawing.Color.Transparent
        Me.volMin.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.volMin.Image = My.Resources.Resources.音量小
        Me.volMin.Location = New System.Drawing.Point(389, 576)
        Me.volMin.Margin = New System.Windows.Forms.Padding(1)
        Me.volMin.Name = "volMin"
        Me.volMin.Size = New System.Drawing.Size(25, 16)
        Me.volMin.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.volMin.TabIndex = 10
        Me.volMin.TabStop = False
        '
        'fileBtn
        '
        Me.fileBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.fileBtn.FlatAppearance.BorderSize = 0
        Me.fileBtn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fileBtn.Image = My.Resources.Resources.開いたフォルダ
        Me.fileBtn.Location = New System.Drawing.Point(13, 546)
        Me.fileBtn.Name = "fileBtn"
        Me.fileBtn.Size = New System.Drawing.Size(45, 20)
        Me.fileBtn.TabIndex = 9
        Me.fileBtn.UseVisualStyleBackColor = True
        '
        'syncBtn
        '
        Me.syncBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.syncBtn.Image = My.Resources.Resources.同期_03
        Me.syncBtn.Location = New System.Drawing.Point(226, 573)
        Me.syncBtn.Name = "syncBtn"
        Me.syncBtn.Size = New System.Drawing.Size(45, 20)
        Me.syncBtn.TabIndex = 3
        Me.syncBtn.UseVisualStyleBackColor = True
        '
        'stopBtn
        '
        Me.stopBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.stopBtn.Image = My.Resources.Resources.停止_03
        Me.stopBtn.Location = New System.Drawing.Point(118, 573)
        Me.stopBtn.Name = "stopBtn"
        Me.stopBtn.Size = New System.Drawing.Size(45, 20)
        Me.stopBtn.TabIndex = 2
        Me.stopBtn.UseVisualStyleBackColor = True
        '
        'pauseBtn
        '
        Me.pauseBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pauseBtn.Image = My.Resources.Resources.一時停止_03
        Me.pauseBtn.Location = New System.Drawing.Point(67, 573)
        Me.pauseBtn.Name = "pauseBtn"
        Me.pauseBtn.Size = New System.Drawing.Size(45, 20)
        Me.pauseBtn.TabIndex = 1
        Me.pauseBtn.UseVisualStyleBackColor = True
        '
        'startBtn
        '
        Me.startBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.startBtn.Image = My.Resources.Resources.再生_03_03
        Me.startBtn.Location = New System.Drawing.Point(16, 573)
        Me.startBtn.Name = "startBtn"
        Me.startBtn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.startBtn.Size = New System.Drawing.Size(45, 20)
        Me.startBtn.TabIndex = 0
        Me.startBtn.UseVisualStyleBackColor = True
        '
        'PictureBox2
        '
        Me.PictureBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PictureBox2.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.PictureBox2.Image = My.Resources.Resources.スカイプマーク偽
        Me.PictureBox2.Location = New System.Drawing.Point(388, 544)
        Me.PictureBox2.Margin = New System.Windows.Forms.Padding(1)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(32, 29)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox2.TabIndex = 12
        Me.PictureBox2.TabStop = False
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(662, 603)
        Me.Controls.Add(Me.labTimer)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.volMin)
        Me.Controls.Add(Me.fileBtn)
        Me.Controls.Add(Me.userList)
        Me.Controls.Add(Me.fileTxt)
        Me.Controls.Add(Me.seekBar)
        Me.Controls.Add(Me.volBar)
        Me.Controls.Add(Me.syncBtn)
        Me.Controls.Add(Me.stopBtn)
        Me.Controls.Add(Me.pauseBtn)
        Me.Controls.Add(Me.startBtn)
        Me.Controls.Add(Me.PictureBox2)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(670, 27)
        Me.Name = "MainForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Quake"
        CType(Me.volBar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.seekBar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.volMin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents startBtn As System.Windows.Forms.Button
    Friend WithEvents pauseBtn As System.Windows.Forms.Button
    Friend WithEvents stopBtn As System.Windows.Forms.Button
    Friend WithEvents syncBtn As System.Windows.Forms.Button
    Friend WithEvents volBar As System.Windows.Forms.TrackBar
    Friend WithEvents seekBar As System.Windows.Forms.TrackBar
    Friend WithEvents fileTxt As System.Windows.Forms.TextBox
    Friend WithEvents userList As System.Windows.Forms.ComboBox
    Friend WithEvents fileBtn As System.Windows.Forms.Button
    Friend WithEvents volMin As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents labTimer As System.Windows.Forms.Label

End Class
