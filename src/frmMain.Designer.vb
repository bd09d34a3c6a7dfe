<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.CmdClose = New System.Windows.Forms.Button()
        Me.LstKana = New System.Windows.Forms.ListBox()
        Me.objMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.objMenuCopyEmail = New System.Windows.Forms.ToolStripMenuItem()
        Me.objMenuCopyCompName = New System.Windows.Forms.ToolStripMenuItem()
        Me.objMenuCopyEmailAddr = New System.Windows.Forms.ToolStripMenuItem()
        Me.objMenuCopyAddress = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.objMenuEDIT = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.objMenuCheckAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.objMenuUnCheckALL = New System.Windows.Forms.ToolStripMenuItem()
        Me.objMenuPutListExcel = New System.Windows.Forms.ToolStripMenuItem()
        Me.CmdSetting = New System.Windows.Forms.Button()
        Me.objToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.CmdEdit = New System.Windows.Forms.Button()
        Me.CmdAdd = New System.Windows.Forms.Button()
        Me.CmbGroup = New System.Windows.Forms.ComboBox()
        Me.CmdStartUp = New System.Windows.Forms.Button()
        Me.CmdLow = New System.Windows.Forms.Button()
        Me.CmdHelp = New System.Windows.Forms.Button()
        Me.txtTelNo = New System.Windows.Forms.TextBox()
        Me.txtTelNoMobile = New System.Windows.Forms.TextBox()
        Me.txtMemo = New System.Windows.Forms.TextBox()
        Me.CmdTest = New System.Windows.Forms.Button()
        Me.picAldafen = New System.Windows.Forms.PictureBox()
        Me.lstName = New System.Windows.Forms.ListBox()
        Me.objNotifyIcon = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.lblMessage = New System.Windows.Forms.Label()
        Me.FileSystemWatcher1 = New System.IO.FileSystemWatcher()
        Me.cmdPassword = New System.Windows.Forms.Button()
        Me.objMenu.SuspendLayout()
        CType(Me.picAldafen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FileSystemWatcher1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CmdClose
        '
        Me.CmdClose.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.CmdClose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CmdClose.ForeColor = System.Drawing.SystemColors.ButtonHighlight
        Me.CmdClose.Location = New System.Drawing.Point(330, 2)
        Me.CmdClose.Name = "CmdClose"
        Me.CmdClose.Size = New System.Drawing.Size(41, 20)
        Me.CmdClose.TabIndex = 1
        Me.CmdClose.TabStop = False
        Me.CmdClose.Text = "終了"
        Me.objToolTip.SetToolTip(Me.CmdClose, "終了")
        Me.CmdClose.UseVisualStyleBackColor = True
        '
        'LstKana
        '
        Me.LstKana.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.LstKana.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LstKana.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LstKana.ForeColor = System.Drawing.SystemColors.MenuText
        Me.LstKana.FormattingEnabled = True
        Me.LstKana.ItemHeight = 15
        Me.LstKana.Location = New System.Drawing.Point(4, 25)
        Me.LstKana.Name = "LstKana"
        Me.LstKana.Size = New System.Drawing.Size(23, 182)
        Me.LstKana.TabIndex = 2
        '
        'objMenu
        '
        Me.objMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.objMenuCopyEmail, Me.objMenuCopyCompName, Me.objMenuCopyEmailAddr, Me.objMenuCopyAddress, Me.ToolStripSeparator1, Me.objMenuEDIT, Me.ToolStripSeparator2, Me.objMenuCheckAll, Me.objMenuUnCheckALL, Me.objMenuPutListExcel})
        Me.objMenu.Name = "ContextMenuStrip2"
        Me.objMenu.Size = New System.Drawing.Size(181, 192)
        '
        'objMenuCopyEmail
        '
        Me.objMenuCopyEmail.Name = "objMenuCopyEmail"
        Me.objMenuCopyEmail.Size = New System.Drawing.Size(180, 22)
        Me.objMenuCopyEmail.Text = "会社名とメールアドレス"
        '
        'objMenuCopyCompName
        '
        Me.objMenuCopyCompName.Name = "objMenuCopyCompName"
        Me.objMenuCopyCompName.Size = New System.Drawing.Size(180, 22)
        Me.objMenuCopyCompName.Text = "会社名"
        '
        'objMenuCopyEmailAddr
        '
        Me.objMenuCopyEmailAddr.Name = "objMenuCopyEmailAddr"
        Me.objMenuCopyEmailAddr.Size = New System.Drawing.Size(180, 22)
        Me.objMenuCopyEmailAddr.Text = "メールアドレス"
        '
        'objMenuCopyAddress
        '
        Me.objMenuCopyAddress.Name = "objMenuCopyAddress"
        Me.objMenuCopyAddress.Size = New System.Drawing.Size(180, 22)
        Me.objMenuCopyAddress.Text = "電話・会社名・メール"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(177, 6)
        '
        'objMenuEDIT
        '
        Me.objMenuEDIT.Name = "objMenuEDIT"
        Me.objMenuEDIT.Size = New System.Drawing.Size(180, 22)
        Me.objMenuEDIT.Text = "編集"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(177, 6)
        '
        'objMenuCheckAll
        '
        Me.objMenuCheckAll.Name = "objMenuCheckAll"
        Me.objMenuCheckAll.Size = New System.Drawing.Size(180, 22)
        Me.objMenuCheckAll.Text = "全て選択"
        '
        'objMenuUnCheckALL
        '
        Me.objMenuUnCheckALL.Name = "objMenuUnCheckALL"
        Me.objMenuUnCheckALL.Size = New System.Drawing.Size(180, 22)
        Me.objMenuUnCheckALL.Text = "選択解除"
        '
        'objMenuPutListExcel
        '
        Me.objMenuPutListExcel.Name = "objMenuPutListExcel"
        Me.objMenuPutListExcel.Size = New System.Drawing.Size(180, 22)
        Me.objMenuPutListExcel.Text = "Excel選択出力"
        '
        'CmdSetting
        '
        Me.CmdSetting.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.CmdSetting.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CmdSetting.ForeColor = System.Drawing.SystemColors.ButtonHighlight
        Me.CmdSetting.Location = New System.Drawing.Point(261, 2)
        Me.CmdSetting.Name = "CmdSetting"
        Me.CmdSetting.Size = New System.Drawing.Size(20, 20)
        Me.CmdSetting.TabIndex = 7
        Me.CmdSetting.TabStop = False
        Me.CmdSetting.Text = "!"
        Me.objToolTip.SetToolTip(Me.CmdSetting, "設定を起動する")
        Me.CmdSetting.UseVisualStyleBackColor = False
        '
        'CmdEdit
        '
        Me.CmdEdit.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CmdEdit.ForeColor = System.Drawing.SystemColors.ButtonHighlight
        Me.CmdEdit.Location = New System.Drawing.Point(155, 2)
        Me.CmdEdit.Name = "CmdEdit"
        Me.CmdEdit.Size = New System.Drawing.Size(37, 20)
        Me.CmdEdit.TabIndex = 8
        Me.CmdEdit.Text = "編集"
        Me.objToolTip.SetToolTip(Me.CmdEdit, "アドレスを編集")
        Me.CmdEdit.UseVisualStyleBackColor = True
        '
        'CmdAdd
        '
        Me.CmdAdd.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CmdAdd.ForeColor = System.Drawing.SystemColors.ButtonHighlight
        Me.CmdAdd.Location = New System.Drawing.Point(112, 2)
        Me.CmdAdd.Name = "CmdAdd"
        Me.CmdAdd.Size = New System.Drawing.Size(37, 20)
        Me.CmdAdd.TabIndex = 9
        Me.CmdAdd.Text = "追加"
        Me.objToolTip.SetToolTip(Me.CmdAdd, "アドレスを追加")
        Me.CmdAdd.UseVisualStyleBackColor = True
        '
        'CmbGroup
        '
        Me.CmbGroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbGroup.FormattingEnabled = True
        Me.CmbGroup.Location = New System.Drawing.Point(36, 2)
        Me.CmbGroup.Name = "CmbGroup"
        Me.CmbGroup.Size = New System.Drawing.Size(68, 20)
        Me.CmbGroup.TabIndex = 13
        Me.objToolTip.SetToolTip(Me.CmbGroup, "表示順またはグループ名の絞り込み")
        '
        'CmdStartUp
        '
        Me.CmdStartUp.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CmdStartUp.ForeColor = System.Drawing.Color.Transparent
        Me.CmdStartUp.Location = New System.Drawing.Point(4, 216)
        Me.CmdStartUp.Name = "CmdStartUp"
        Me.CmdStartUp.Size = New System.Drawing.Size(27, 23)
        Me.CmdStartUp.TabIndex = 18
        Me.CmdStartUp.TabStop = False
        Me.CmdStartUp.Text = "Se"
        Me.objToolTip.SetToolTip(Me.CmdStartUp, "OS起動時・自動起動")
        Me.CmdStartUp.UseVisualStyleBackColor = True
        '
        'CmdLow
        '
        Me.CmdLow.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CmdLow.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CmdLow.ForeColor = System.Drawing.SystemColors.ButtonHighlight
        Me.CmdLow.Location = New System.Drawing.Point(198, 2)
        Me.CmdLow.Name = "CmdLow"
        Me.CmdLow.Size = New System.Drawing.Size(24, 20)
        Me.CmdLow.TabIndex = 19
        Me.CmdLow.Text = "▼"
        Me.CmdLow.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.objToolTip.SetToolTip(Me.CmdLow, "一番下へ(背面に)")
        Me.CmdLow.UseVisualStyleBackColor = True
        '
        'CmdHelp
        '
        Me.CmdHelp.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.CmdHelp.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CmdHelp.ForeColor = System.Drawing.SystemColors.ButtonHighlight
        Me.CmdHelp.Location = New System.Drawing.Point(306, 2)
        Me.CmdHelp.Name = "CmdHelp"
        Me.CmdHelp.Size = New System.Drawing.Size(20, 20)
        Me.CmdHelp.TabIndex = 23
        Me.CmdHelp.TabStop = False
        Me.CmdHelp.Text = "?"
        Me.objToolTip.SetToolTip(Me.CmdHelp, "ヘルプを起動")
        Me.CmdHelp.UseVisualStyleBackColor = False
        '
        'txtTelNo
        '
        Me.txtTelNo.BackColor = System.Drawing.SystemColors.Desktop
        Me.txtTelNo.ForeColor = System.Drawing.SystemColors.ButtonHighlight
        Me.txtTelNo.Location = New System.Drawing.Point(36, 200)
        Me.txtTelNo.Name = "txtTelNo"
        Me.txtTelNo.ReadOnly = True
        Me.txtTelNo.Size = New System.Drawing.Size(156, 19)
        Me.txtTelNo.TabIndex = 24
        Me.txtTelNo.TabStop = False
        Me.txtTelNo.Text = "会社電話番号"
        Me.objToolTip.SetToolTip(Me.txtTelNo, "会社電話番号")
        '
        'txtTelNoMobile
        '
        Me.txtTelNoMobile.BackColor = System.Drawing.SystemColors.Desktop
        Me.txtTelNoMobile.ForeColor = System.Drawing.SystemColors.ButtonHighlight
        Me.txtTelNoMobile.Location = New System.Drawing.Point(198, 200)
        Me.txtTelNoMobile.Name = "txtTelNoMobile"
        Me.txtTelNoMobile.ReadOnly = True
        Me.txtTelNoMobile.Size = New System.Drawing.Size(173, 19)
        Me.txtTelNoMobile.TabIndex = 25
        Me.txtTelNoMobile.TabStop = False
        Me.txtTelNoMobile.Text = "携帯電話番号"
        Me.objToolTip.SetToolTip(Me.txtTelNoMobile, "携帯電話番号")
        '
        'txtMemo
        '
        Me.txtMemo.BackColor = System.Drawing.SystemColors.Desktop
        Me.txtMemo.ForeColor = System.Drawing.SystemColors.ButtonHighlight
        Me.txtMemo.Location = New System.Drawing.Point(35, 220)
        Me.txtMemo.Name = "txtMemo"
        Me.txtMemo.ReadOnly = True
        Me.txtMemo.Size = New System.Drawing.Size(336, 19)
        Me.txtMemo.TabIndex = 26
        Me.txtMemo.TabStop = False
        Me.txtMemo.Text = "役職・部門"
        Me.objToolTip.SetToolTip(Me.txtMemo, "役職・部門")
        '
        'CmdTest
        '
        Me.CmdTest.Location = New System.Drawing.Point(341, 67)
        Me.CmdTest.Name = "CmdTest"
        Me.CmdTest.Size = New System.Drawing.Size(23, 23)
        Me.CmdTest.TabIndex = 14
        Me.CmdTest.Text = "Button1"
        Me.CmdTest.UseVisualStyleBackColor = True
        Me.CmdTest.Visible = False
        '
        'picAldafen
        '
        Me.picAldafen.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picAldafen.Image = CType(resources.GetObject("picAldafen.Image"), System.Drawing.Image)
        Me.picAldafen.Location = New System.Drawing.Point(4, 1)
        Me.picAldafen.Name = "picAldafen"
        Me.picAldafen.Size = New System.Drawing.Size(24, 23)
        Me.picAldafen.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picAldafen.TabIndex = 15
        Me.picAldafen.TabStop = False
        '
        'lstName
        '
        Me.lstName.ContextMenuStrip = Me.objMenu
        Me.lstName.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lstName.FormattingEnabled = True
        Me.lstName.Location = New System.Drawing.Point(36, 25)
        Me.lstName.Name = "lstName"
        Me.lstName.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstName.Size = New System.Drawing.Size(335, 173)
        Me.lstName.TabIndex = 20
        '
        'objNotifyIcon
        '
        Me.objNotifyIcon.Icon = CType(resources.GetObject("objNotifyIcon.Icon"), System.Drawing.Icon)
        Me.objNotifyIcon.Text = "Aldafen"
        Me.objNotifyIcon.Visible = True
        '
        'lblMessage
        '
        Me.lblMessage.BackColor = System.Drawing.Color.Yellow
        Me.lblMessage.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMessage.Location = New System.Drawing.Point(101, 92)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(167, 23)
        Me.lblMessage.TabIndex = 22
        Me.lblMessage.Text = "処理中です...."
        Me.lblMessage.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblMessage.Visible = False
        '
        'FileSystemWatcher1
        '
        Me.FileSystemWatcher1.EnableRaisingEvents = True
        Me.FileSystemWatcher1.SynchronizingObject = Me
        '
        'cmdPassword
        '
        Me.cmdPassword.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdPassword.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdPassword.ForeColor = System.Drawing.SystemColors.ButtonHighlight
        Me.cmdPassword.Location = New System.Drawing.Point(235, 2)
        Me.cmdPassword.Name = "cmdPassword"
        Me.cmdPassword.Size = New System.Drawing.Size(20, 20)
        Me.cmdPassword.TabIndex = 27
        Me.cmdPassword.TabStop = False
        Me.cmdPassword.Text = "P"
        Me.objToolTip.SetToolTip(Me.cmdPassword, "Password")
        Me.cmdPassword.UseVisualStyleBackColor = False
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Desktop
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.ClientSize = New System.Drawing.Size(376, 240)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmdPassword)
        Me.Controls.Add(Me.txtMemo)
        Me.Controls.Add(Me.txtTelNoMobile)
        Me.Controls.Add(Me.txtTelNo)
        Me.Controls.Add(Me.CmdHelp)
        Me.Controls.Add(Me.lblMessage)
        Me.Controls.Add(Me.CmdLow)
        Me.Controls.Add(Me.lstName)
        Me.Controls.Add(Me.CmdStartUp)
        Me.Controls.Add(Me.picAldafen)
        Me.Controls.Add(Me.CmbGroup)
        Me.Controls.Add(Me.CmdSetting)
        Me.Controls.Add(Me.CmdTest)
        Me.Controls.Add(Me.LstKana)
        Me.Controls.Add(Me.CmdEdit)
        Me.Controls.Add(Me.CmdAdd)
        Me.Controls.Add(Me.CmdClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmMain"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.objMenu.ResumeLayout(False)
        CType(Me.picAldafen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FileSystemWatcher1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents CmdClose As System.Windows.Forms.Button
    Friend WithEvents LstKana As System.Windows.Forms.ListBox
    Friend WithEvents CmdSetting As System.Windows.Forms.Button
    Friend WithEvents objToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents CmdEdit As System.Windows.Forms.Button
    Friend WithEvents CmdAdd As System.Windows.Forms.Button
    Friend WithEvents CmbGroup As System.Windows.Forms.ComboBox
    Friend WithEvents CmdTest As System.Windows.Forms.Button
    Friend WithEvents objMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents objMenuEDIT As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents objMenuCopyEmail As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents picAldafen As System.Windows.Forms.PictureBox
    Friend WithEvents CmdStartUp As System.Windows.Forms.Button
    Friend WithEvents objMenuCopyEmailAddr As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CmdLow As System.Windows.Forms.Button
    Friend WithEvents objMenuCheckAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents objMenuUnCheckALL As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lstName As System.Windows.Forms.ListBox
    Friend WithEvents objMenuCopyAddress As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents objNotifyIcon As System.Windows.Forms.NotifyIcon
    Friend WithEvents objMenuPutListExcel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblMessage As Label
    Friend WithEvents FileSystemWatcher1 As IO.FileSystemWatcher
    Friend WithEvents objMenuCopyCompName As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents CmdHelp As Button
    Friend WithEvents txtTelNoMobile As TextBox
    Friend WithEvents txtTelNo As TextBox
    Friend WithEvents txtMemo As TextBox
    Friend WithEvents cmdPassword As Button
End Class
