<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPasswod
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPasswod))
        Me.lstPass = New System.Windows.Forms.ListBox
        Me.txtKeyName = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtKeyNo = New System.Windows.Forms.TextBox
        Me.cmdClose = New System.Windows.Forms.Button
        Me.cmdUpdate = New System.Windows.Forms.Button
        Me.objToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkMonthAdd = New System.Windows.Forms.CheckBox
        Me.chkMonthPrev = New System.Windows.Forms.CheckBox
        Me.lblURL = New System.Windows.Forms.Label
        Me.lblPW = New System.Windows.Forms.Label
        Me.lblUser = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.chkTopMost = New System.Windows.Forms.CheckBox
        Me.txtURL = New System.Windows.Forms.TextBox
        Me.txtPassword = New System.Windows.Forms.TextBox
        Me.lblMessage = New System.Windows.Forms.Label
        Me.cmdPWView = New System.Windows.Forms.Button
        Me.panMode = New System.Windows.Forms.Panel
        Me.chkUpdate = New System.Windows.Forms.CheckBox
        Me.chkNew = New System.Windows.Forms.CheckBox
        Me.txtUserName = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtRemarks = New System.Windows.Forms.TextBox
        Me.cmdOpenMDB = New System.Windows.Forms.Button
        Me.panMode.SuspendLayout()
        Me.SuspendLayout()
        '
        'lstPass
        '
        Me.lstPass.FormattingEnabled = True
        Me.lstPass.Location = New System.Drawing.Point(7, 193)
        Me.lstPass.Name = "lstPass"
        Me.lstPass.Size = New System.Drawing.Size(554, 147)
        Me.lstPass.TabIndex = 0
        Me.lstPass.TabStop = False
        '
        'txtKeyName
        '
        Me.txtKeyName.Location = New System.Drawing.Point(58, 42)
        Me.txtKeyName.Name = "txtKeyName"
        Me.txtKeyName.Size = New System.Drawing.Size(234, 20)
        Me.txtKeyName.TabIndex = 10
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(4, 45)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(49, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "登録名"
        '
        'txtKeyNo
        '
        Me.txtKeyNo.BackColor = System.Drawing.Color.Navy
        Me.txtKeyNo.ForeColor = System.Drawing.Color.White
        Me.txtKeyNo.Location = New System.Drawing.Point(193, 6)
        Me.txtKeyNo.Name = "txtKeyNo"
        Me.txtKeyNo.ReadOnly = True
        Me.txtKeyNo.Size = New System.Drawing.Size(77, 20)
        Me.txtKeyNo.TabIndex = 3
        Me.txtKeyNo.TabStop = False
        Me.txtKeyNo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmdClose
        '
        Me.cmdClose.BackColor = System.Drawing.Color.Silver
        Me.cmdClose.Location = New System.Drawing.Point(497, 6)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(65, 34)
        Me.cmdClose.TabIndex = 4
        Me.cmdClose.TabStop = False
        Me.cmdClose.Text = "閉じる"
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'cmdUpdate
        '
        Me.cmdUpdate.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmdUpdate.ForeColor = System.Drawing.Color.Blue
        Me.cmdUpdate.Location = New System.Drawing.Point(439, 6)
        Me.cmdUpdate.Name = "cmdUpdate"
        Me.cmdUpdate.Size = New System.Drawing.Size(52, 34)
        Me.cmdUpdate.TabIndex = 6
        Me.cmdUpdate.TabStop = False
        Me.cmdUpdate.Text = "登録"
        Me.cmdUpdate.UseVisualStyleBackColor = False
        '
        'chkMonthAdd
        '
        Me.chkMonthAdd.AutoSize = True
        Me.chkMonthAdd.Location = New System.Drawing.Point(465, 118)
        Me.chkMonthAdd.Name = "chkMonthAdd"
        Me.chkMonthAdd.Size = New System.Drawing.Size(54, 17)
        Me.chkMonthAdd.TabIndex = 28
        Me.chkMonthAdd.TabStop = False
        Me.chkMonthAdd.Text = "年月"
        Me.objToolTip.SetToolTip(Me.chkMonthAdd, "パスワードに年月を追加します")
        Me.chkMonthAdd.UseVisualStyleBackColor = True
        '
        'chkMonthPrev
        '
        Me.chkMonthPrev.AutoSize = True
        Me.chkMonthPrev.Location = New System.Drawing.Point(525, 118)
        Me.chkMonthPrev.Name = "chkMonthPrev"
        Me.chkMonthPrev.Size = New System.Drawing.Size(40, 17)
        Me.chkMonthPrev.TabIndex = 29
        Me.chkMonthPrev.TabStop = False
        Me.chkMonthPrev.Text = "前"
        Me.objToolTip.SetToolTip(Me.chkMonthPrev, "年月は前月になります")
        Me.chkMonthPrev.UseVisualStyleBackColor = True
        '
        'lblURL
        '
        Me.lblURL.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblURL.Location = New System.Drawing.Point(3, 70)
        Me.lblURL.Name = "lblURL"
        Me.lblURL.Size = New System.Drawing.Size(53, 37)
        Me.lblURL.TabIndex = 7
        Me.lblURL.Text = "URL" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "アプリ"
        Me.lblURL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.objToolTip.SetToolTip(Me.lblURL, "クリックで、クリップボードに")
        '
        'lblPW
        '
        Me.lblPW.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPW.Location = New System.Drawing.Point(216, 113)
        Me.lblPW.Name = "lblPW"
        Me.lblPW.Size = New System.Drawing.Size(34, 23)
        Me.lblPW.TabIndex = 10
        Me.lblPW.Text = "PW"
        Me.lblPW.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.objToolTip.SetToolTip(Me.lblPW, "クリックで、クリップボードに")
        '
        'lblUser
        '
        Me.lblUser.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblUser.Location = New System.Drawing.Point(3, 113)
        Me.lblUser.Name = "lblUser"
        Me.lblUser.Size = New System.Drawing.Size(53, 23)
        Me.lblUser.TabIndex = 27
        Me.lblUser.Text = "USER"
        Me.lblUser.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.objToolTip.SetToolTip(Me.lblUser, "クリックで、クリップボードに")
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(3, 147)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(53, 40)
        Me.Label3.TabIndex = 32
        Me.Label3.Text = "備考" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(80)"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.objToolTip.SetToolTip(Me.Label3, "コメントを記入")
        '
        'chkTopMost
        '
        Me.chkTopMost.AutoSize = True
        Me.chkTopMost.Location = New System.Drawing.Point(323, 11)
        Me.chkTopMost.Name = "chkTopMost"
        Me.chkTopMost.Size = New System.Drawing.Size(68, 17)
        Me.chkTopMost.TabIndex = 33
        Me.chkTopMost.TabStop = False
        Me.chkTopMost.Text = "最上位"
        Me.objToolTip.SetToolTip(Me.chkTopMost, "画面を最上位に表示します")
        Me.chkTopMost.UseVisualStyleBackColor = True
        '
        'txtURL
        '
        Me.txtURL.Location = New System.Drawing.Point(58, 68)
        Me.txtURL.Multiline = True
        Me.txtURL.Name = "txtURL"
        Me.txtURL.Size = New System.Drawing.Size(503, 40)
        Me.txtURL.TabIndex = 11
        '
        'txtPassword
        '
        Me.txtPassword.Location = New System.Drawing.Point(256, 115)
        Me.txtPassword.MaxLength = 50
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.Size = New System.Drawing.Size(177, 20)
        Me.txtPassword.TabIndex = 13
        '
        'lblMessage
        '
        Me.lblMessage.BackColor = System.Drawing.Color.Yellow
        Me.lblMessage.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMessage.Location = New System.Drawing.Point(201, 221)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(167, 23)
        Me.lblMessage.TabIndex = 23
        Me.lblMessage.Text = "処理中です...."
        Me.lblMessage.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblMessage.Visible = False
        '
        'cmdPWView
        '
        Me.cmdPWView.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPWView.Location = New System.Drawing.Point(437, 113)
        Me.cmdPWView.Name = "cmdPWView"
        Me.cmdPWView.Size = New System.Drawing.Size(24, 23)
        Me.cmdPWView.TabIndex = 24
        Me.cmdPWView.TabStop = False
        Me.cmdPWView.Text = "*"
        Me.cmdPWView.UseVisualStyleBackColor = False
        '
        'panMode
        '
        Me.panMode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panMode.Controls.Add(Me.chkUpdate)
        Me.panMode.Controls.Add(Me.txtKeyNo)
        Me.panMode.Controls.Add(Me.chkNew)
        Me.panMode.Location = New System.Drawing.Point(7, 4)
        Me.panMode.Name = "panMode"
        Me.panMode.Size = New System.Drawing.Size(285, 32)
        Me.panMode.TabIndex = 25
        '
        'chkUpdate
        '
        Me.chkUpdate.AutoSize = True
        Me.chkUpdate.Location = New System.Drawing.Point(133, 7)
        Me.chkUpdate.Name = "chkUpdate"
        Me.chkUpdate.Size = New System.Drawing.Size(54, 17)
        Me.chkUpdate.TabIndex = 27
        Me.chkUpdate.TabStop = False
        Me.chkUpdate.Text = "更新"
        Me.chkUpdate.UseVisualStyleBackColor = True
        '
        'chkNew
        '
        Me.chkNew.AutoSize = True
        Me.chkNew.Location = New System.Drawing.Point(54, 7)
        Me.chkNew.Name = "chkNew"
        Me.chkNew.Size = New System.Drawing.Size(54, 17)
        Me.chkNew.TabIndex = 26
        Me.chkNew.TabStop = False
        Me.chkNew.Text = "新規"
        Me.chkNew.UseVisualStyleBackColor = True
        '
        'txtUserName
        '
        Me.txtUserName.Location = New System.Drawing.Point(62, 115)
        Me.txtUserName.MaxLength = 50
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.Size = New System.Drawing.Size(148, 20)
        Me.txtUserName.TabIndex = 12
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.Green
        Me.Label2.Location = New System.Drawing.Point(307, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(252, 26)
        Me.Label2.TabIndex = 30
        Me.Label2.Text = "※ URL/アプリで、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　http...のときはブラウザを開きます"
        '
        'txtRemarks
        '
        Me.txtRemarks.Location = New System.Drawing.Point(58, 147)
        Me.txtRemarks.MaxLength = 80
        Me.txtRemarks.Multiline = True
        Me.txtRemarks.Name = "txtRemarks"
        Me.txtRemarks.Size = New System.Drawing.Size(503, 40)
        Me.txtRemarks.TabIndex = 14
        '
        'cmdOpenMDB
        '
        Me.cmdOpenMDB.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOpenMDB.ForeColor = System.Drawing.Color.Blue
        Me.cmdOpenMDB.Image = My.Resources.Resources.MSACCESS_0
        Me.cmdOpenMDB.Location = New System.Drawing.Point(510, 306)
        Me.cmdOpenMDB.Name = "cmdOpenMDB"
        Me.cmdOpenMDB.Size = New System.Drawing.Size(52, 34)
        Me.cmdOpenMDB.TabIndex = 34
        Me.cmdOpenMDB.TabStop = False
        Me.cmdOpenMDB.UseVisualStyleBackColor = False
        '
        'frmPasswod
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(568, 354)
        Me.Controls.Add(Me.cmdOpenMDB)
        Me.Controls.Add(Me.chkTopMost)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtRemarks)
        Me.Controls.Add(Me.chkMonthPrev)
        Me.Controls.Add(Me.chkMonthAdd)
        Me.Controls.Add(Me.lblUser)
        Me.Controls.Add(Me.txtUserName)
        Me.Controls.Add(Me.panMode)
        Me.Controls.Add(Me.cmdPWView)
        Me.Controls.Add(Me.lblMessage)
        Me.Controls.Add(Me.lblPW)
        Me.Controls.Add(Me.txtPassword)
        Me.Controls.Add(Me.txtURL)
        Me.Controls.Add(Me.lblURL)
        Me.Controls.Add(Me.cmdUpdate)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtKeyName)
        Me.Controls.Add(Me.lstPass)
        Me.Controls.Add(Me.Label2)
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPasswod"
        Me.Text = "パスワード管理"
        Me.panMode.ResumeLayout(False)
        Me.panMode.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lstPass As System.Windows.Forms.ListBox
    Friend WithEvents txtKeyName As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtKeyNo As System.Windows.Forms.TextBox
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents cmdUpdate As System.Windows.Forms.Button
    Friend WithEvents objToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents lblURL As System.Windows.Forms.Label
    Friend WithEvents txtURL As System.Windows.Forms.TextBox
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents lblPW As System.Windows.Forms.Label
    Friend WithEvents lblMessage As System.Windows.Forms.Label
    Friend WithEvents cmdPWView As System.Windows.Forms.Button
    Friend WithEvents panMode As System.Windows.Forms.Panel
    Friend WithEvents chkNew As System.Windows.Forms.CheckBox
    Friend WithEvents chkUpdate As System.Windows.Forms.CheckBox
    Friend WithEvents txtUserName As System.Windows.Forms.TextBox
    Friend WithEvents lblUser As System.Windows.Forms.Label
    Friend WithEvents chkMonthAdd As System.Windows.Forms.CheckBox
    Friend WithEvents chkMonthPrev As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtRemarks As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents chkTopMost As System.Windows.Forms.CheckBox
    Friend WithEvents cmdOpenMDB As System.Windows.Forms.Button
End Class
