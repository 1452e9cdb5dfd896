<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GarnoNia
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GarnoNia))
        Me.lblTime = New System.Windows.Forms.Label
        Me.RadWake = New System.Windows.Forms.RadioButton
        Me.RadTimer = New System.Windows.Forms.RadioButton
        Me.MTxtWake = New System.Windows.Forms.MaskedTextBox
        Me.MTxtTimer = New System.Windows.Forms.MaskedTextBox
        Me.SelectMusic = New System.Windows.Forms.Button
        Me.btnTimeSet = New System.Windows.Forms.Button
        Me.TM_Clock = New System.Windows.Forms.Timer(Me.components)
        Me.OFD = New System.Windows.Forms.OpenFileDialog
        Me.TM_TIMER = New System.Windows.Forms.Timer(Me.components)
        Me.picBio = New System.Windows.Forms.PictureBox
        Me.MTxtBirthDay = New System.Windows.Forms.MaskedTextBox
        Me.TT = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblBirthday = New System.Windows.Forms.Label
        Me.NFI = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.CMS4NFI = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.元に戻すToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.終了ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.chkED = New System.Windows.Forms.CheckBox
        Me.StateStrip = New System.Windows.Forms.StatusStrip
        Me.TSS = New System.Windows.Forms.ToolStripStatusLabel
        CType(Me.picBio, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.CMS4NFI.SuspendLayout()
        Me.StateStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblTime
        '
        Me.lblTime.AutoSize = True
        Me.lblTime.Font = New System.Drawing.Font("MS UI Gothic", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTime.Location = New System.Drawing.Point(27, 9)
        Me.lblTime.Name = "lblTime"
        Me.lblTime.Size = New System.Drawing.Size(273, 27)
        Me.lblTime.TabIndex = 0
        Me.lblTime.Text = "1976/08/25 07:25:31"
        Me.lblTime.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadWake
        '
        Me.RadWake.AutoSize = True
        Me.RadWake.Enabled = False
        Me.RadWake.Location = New System.Drawing.Point(15, 84)
        Me.RadWake.Name = "RadWake"
        Me.RadWake.Size = New System.Drawing.Size(89, 16)
        Me.RadWake.TabIndex = 3
        Me.RadWake.TabStop = True
        Me.RadWake.Text = "目覚まし時計"
        Me.RadWake.UseVisualStyleBackColor = True
        '
        'RadTimer
        '
        Me.RadTimer.AutoSize = True
        Me.RadTimer.Enabled = False
        Me.RadTimer.Location = New System.Drawing.Point(202, 84)
        Me.RadTimer.Name = "RadTimer"
        Me.RadTimer.Size = New System.Drawing.Size(107, 16)
        Me.RadTimer.TabIndex = 6
        Me.RadTimer.TabStop = True
        Me.RadTimer.Text = "？？分間タイマー"
        Me.RadTimer.UseVisualStyleBackColor = True
        '
        'MTxtWake
        '
        Me.MTxtWake.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.MTxtWake.Location = New System.Drawing.Point(15, 106)
        Me.MTxtWake.Mask = "0000/00/00 00:00:00"
        Me.MTxtWake.Name = "MTxtWake"
        Me.MTxtWake.ReadOnly = True
        Me.MTxtWake.Size = New System.Drawing.Size(148, 23)
        Me.MTxtWake.TabIndex = 4
        Me.MTxtWake.Text = "19760825000000"
        Me.MTxtWake.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.MTxtWake.ValidatingType = GetType(Date)
        '
        'MTxtTimer
        '
        Me.MTxtTimer.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.MTxtTimer.Location = New System.Drawing.Point(202, 106)
        Me.MTxtTimer.Mask = "90:00:00"
        Me.MTxtTimer.Name = "MTxtTimer"
        Me.MTxtTimer.ReadOnly = True
        Me.MTxtTimer.Size = New System.Drawing.Size(61, 23)
        Me.MTxtTimer.TabIndex = 7
        Me.MTxtTimer.Text = "000300"
        '
        'SelectMusic
        '
        Me.SelectMusic.Location = New System.Drawing.Point(175, 40)
        Me.SelectMusic.Name = "SelectMusic"
        Me.SelectMusic.Size = New System.Drawing.Size(110, 38)
        Me.SelectMusic.TabIndex = 2
        Me.SelectMusic.Text = "音楽選択"
        Me.SelectMusic.UseVisualStyleBackColor = True
        '
        'btnTimeSet
        '
        Me.btnTimeSet.Location = New System.Drawing.Point(269, 106)
        Me.btnTimeSet.Name = "btnTimeSet"
        Me.btnTimeSet.Size = New System.Drawing.Size(43, 23)
        Me.btnTimeSet.TabIndex = 8
        Me.btnTimeSet.Text = "Set"
        Me.btnTimeSet.UseVisualStyleBackColor = True
        Me.btnTimeSet.Visible = False
        '
        'TM_Clock
        '
        Me.TM_Clock.Enabled = True
        Me.TM_Clock.Interval = 500
        '
        'OFD
        '
        Me.OFD.FileName = "OpenFileDialog1"
        Me.OFD.Filter = "MIDIﾌｧｲﾙ|*.mid|mp3ﾌｧｲﾙ|*.mp3"
        '
        'TM_TIMER
        '
        Me.TM_TIMER.Interval = 500
        '
        'picBio
        '
        Me.picBio.Location = New System.Drawing.Point(0, 144)
        Me.picBio.Name = "picBio"
        Me.picBio.Size = New System.Drawing.Size(312, 120)
        Me.picBio.TabIndex = 6
        Me.picBio.TabStop = False
        '
        'MTxtBirthDay
        '
        Me.MTxtBirthDay.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.MTxtBirthDay.Location = New System.Drawing.Point(72, 46)
        Me.MTxtBirthDay.Mask = "0000/00/00"
        Me.MTxtBirthDay.Name = "MTxtBirthDay"
        Me.MTxtBirthDay.ReadOnly = True
        Me.MTxtBirthDay.Size = New System.Drawing.Size(91, 23)
        Me.MTxtBirthDay.TabIndex = 1
        Me.MTxtBirthDay.Text = "19760825"
        Me.TT.SetToolTip(Me.MTxtBirthDay, "ダブルクリックで誕生日を入力")
        Me.MTxtBirthDay.ValidatingType = GetType(Date)
        '
        'lblBirthday
        '
        Me.lblBirthday.AutoSize = True
        Me.lblBirthday.Location = New System.Drawing.Point(13, 53)
        Me.lblBirthday.Name = "lblBirthday"
        Me.lblBirthday.Size = New System.Drawing.Size(41, 12)
        Me.lblBirthday.TabIndex = 8
        Me.lblBirthday.Text = "誕生日"
        '
        'NFI
        '
        Me.NFI.ContextMenuStrip = Me.CMS4NFI
        Me.NFI.Icon = CType(resources.GetObject("NFI.Icon"), System.Drawing.Icon)
        Me.NFI.Text = "ふさふさ時計"
        Me.NFI.Visible = True
        '
        'CMS4NFI
        '
        Me.CMS4NFI.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.元に戻すToolStripMenuItem, Me.終了ToolStripMenuItem})
        Me.CMS4NFI.Name = "CMS4NFI"
        Me.CMS4NFI.Size = New System.Drawing.Size(114, 48)
        Me.CMS4NFI.Text = "ふさふさ時計"
        '
        '元に戻すToolStripMenuItem
        '
        Me.元に戻すToolStripMenuItem.Name = "元に戻すToolStripMenuItem"
        Me.元に戻すToolStripMenuItem.Size = New System.Drawing.Size(113, 22)
        Me.元に戻すToolStripMenuItem.Text = "元に戻す"
        '
        '終了ToolStripMenuItem
        '
        Me.終了ToolStripMenuItem.Name = "終了ToolStripMenuItem"
        Me.終了ToolStripMenuItem.Size = New System.Drawing.Size(113, 22)
        Me.終了ToolStripMenuItem.Text = "終了"
        '
        'chkED
        '
        Me.chkED.AutoSize = True
        Me.chkED.Enabled = False
        Me.chkED.Location = New System.Drawing.Point(111, 84)
        Me.chkED.Name = "chkED"
        Me.chkED.Size = New System.Drawing.Size(48, 16)
        Me.chkED.TabIndex = 5
        Me.chkED.Text = "毎日"
        Me.chkED.UseVisualStyleBackColor = True
        '
        'StateStrip
        '
        Me.StateStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSS})
        Me.StateStrip.Location = New System.Drawing.Point(0, 276)
        Me.StateStrip.Name = "StateStrip"
        Me.StateStrip.Size = New System.Drawing.Size(312, 23)
        Me.StateStrip.TabIndex = 9
        '
        'TSS
        '
        Me.TSS.Name = "TSS"
        Me.TSS.Size = New System.Drawing.Size(92, 18)
        Me.TSS.Text = "運勢はいかに？"
        '
        'GarnoNia
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(312, 299)
        Me.Controls.Add(Me.StateStrip)
        Me.Controls.Add(Me.chkED)
        Me.Controls.Add(Me.lblBirthday)
        Me.Controls.Add(Me.MTxtBirthDay)
        Me.Controls.Add(Me.picBio)
        Me.Controls.Add(Me.SelectMusic)
        Me.Controls.Add(Me.btnTimeSet)
        Me.Controls.Add(Me.MTxtWake)
        Me.Controls.Add(Me.MTxtTimer)
        Me.Controls.Add(Me.RadWake)
        Me.Controls.Add(Me.RadTimer)
        Me.Controls.Add(Me.lblTime)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.Name = "GarnoNia"
        Me.Text = "ふさふさ時計"
        CType(Me.picBio, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CMS4NFI.ResumeLayout(False)
        Me.StateStrip.ResumeLayout(False)
        Me.StateStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblTime As System.Windows.Forms.Label
    Friend WithEvents RadWake As System.Windows.Forms.RadioButton
    Friend WithEvents RadTimer As System.Windows.Forms.RadioButton
    Friend WithEvents MTxtWake As System.Windows.Forms.MaskedTextBox
    Friend WithEvents MTxtTimer As System.Windows.Forms.MaskedTextBox
    Friend WithEvents SelectMusic As System.Windows.Forms.Button
    Friend WithEvents btnTimeSet As System.Windows.Forms.Button
    Friend WithEvents TM_Clock As System.Windows.Forms.Timer
    Friend WithEvents OFD As System.Windows.Forms.OpenFileDialog
    Friend WithEvents TM_TIMER As System.Windows.Forms.Timer
    Friend WithEvents picBio As System.Windows.Forms.PictureBox
    Friend WithEvents MTxtBirthDay As System.Windows.Forms.MaskedTextBox
    Friend WithEvents TT As System.Windows.Forms.ToolTip
    Friend WithEvents lblBirthday As System.Windows.Forms.Label
    Friend WithEvents NFI As System.Windows.Forms.NotifyIcon
    Friend WithEvents CMS4NFI As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents 元に戻すToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 終了ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents chkED As System.Windows.Forms.CheckBox
    Friend WithEvents StateStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents TSS As System.Windows.Forms.ToolStripStatusLabel

End Class
