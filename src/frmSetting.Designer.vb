<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSetting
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSetting))
        Me.TxtPath = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.CmdRef = New System.Windows.Forms.Button()
        Me.CmdClose = New System.Windows.Forms.Button()
        Me.CmdUpDate = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ChkMailPC = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ChkMailMobile = New System.Windows.Forms.CheckBox()
        Me.ChkCompanyName = New System.Windows.Forms.CheckBox()
        Me.ChkSectionName1 = New System.Windows.Forms.CheckBox()
        Me.ChkSectionName2 = New System.Windows.Forms.CheckBox()
        Me.ChkNamePost = New System.Windows.Forms.CheckBox()
        Me.ChkFamilyName = New System.Windows.Forms.CheckBox()
        Me.ChkName = New System.Windows.Forms.CheckBox()
        Me.TxtGreetingComment = New System.Windows.Forms.TextBox()
        Me.ChkAlwaysConnect = New System.Windows.Forms.CheckBox()
        Me.objGroupBox = New System.Windows.Forms.GroupBox()
        Me.OptC = New System.Windows.Forms.RadioButton()
        Me.OptB = New System.Windows.Forms.RadioButton()
        Me.OptA = New System.Windows.Forms.RadioButton()
        Me.CmdOpenMDB = New System.Windows.Forms.Button()
        Me.objToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.CmdOpenExplorer = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ChkMark = New System.Windows.Forms.CheckBox()
        Me.TxtGreetingCommentComp = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtSeparator = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.objGroupBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'TxtPath
        '
        Me.TxtPath.BackColor = System.Drawing.Color.Navy
        Me.TxtPath.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtPath.ForeColor = System.Drawing.Color.White
        Me.TxtPath.Location = New System.Drawing.Point(27, 27)
        Me.TxtPath.Multiline = True
        Me.TxtPath.Name = "TxtPath"
        Me.TxtPath.ReadOnly = True
        Me.TxtPath.Size = New System.Drawing.Size(350, 64)
        Me.TxtPath.TabIndex = 0
        Me.objToolTip.SetToolTip(Me.TxtPath, "BRANERIX.MDBのフォルダを指定してください")
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(230, 12)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "■データフォルダ(BRANERIX.MDB)"
        '
        'CmdRef
        '
        Me.CmdRef.Location = New System.Drawing.Point(385, 27)
        Me.CmdRef.Name = "CmdRef"
        Me.CmdRef.Size = New System.Drawing.Size(45, 22)
        Me.CmdRef.TabIndex = 2
        Me.CmdRef.TabStop = False
        Me.CmdRef.Text = "参照"
        Me.CmdRef.UseVisualStyleBackColor = True
        '
        'CmdClose
        '
        Me.CmdClose.BackColor = System.Drawing.Color.Silver
        Me.CmdClose.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.CmdClose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CmdClose.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.CmdClose.Location = New System.Drawing.Point(366, 1)
        Me.CmdClose.Name = "CmdClose"
        Me.CmdClose.Size = New System.Drawing.Size(64, 22)
        Me.CmdClose.TabIndex = 3
        Me.CmdClose.TabStop = False
        Me.CmdClose.Text = "閉じる"
        Me.CmdClose.UseVisualStyleBackColor = False
        '
        'CmdUpDate
        '
        Me.CmdUpDate.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CmdUpDate.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.CmdUpDate.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CmdUpDate.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.CmdUpDate.Location = New System.Drawing.Point(295, 1)
        Me.CmdUpDate.Name = "CmdUpDate"
        Me.CmdUpDate.Size = New System.Drawing.Size(64, 22)
        Me.CmdUpDate.TabIndex = 4
        Me.CmdUpDate.TabStop = False
        Me.CmdUpDate.Text = "更新"
        Me.CmdUpDate.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(9, 127)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(129, 12)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "■ClipBordへの複写項目"
        '
        'ChkMailPC
        '
        Me.ChkMailPC.AutoSize = True
        Me.ChkMailPC.Checked = True
        Me.ChkMailPC.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkMailPC.Location = New System.Drawing.Point(27, 212)
        Me.ChkMailPC.Name = "ChkMailPC"
        Me.ChkMailPC.Size = New System.Drawing.Size(103, 16)
        Me.ChkMailPC.TabIndex = 6
        Me.ChkMailPC.TabStop = False
        Me.ChkMailPC.Text = "メールアドレスPC"
        Me.ChkMailPC.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(24, 176)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(239, 12)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "※　下記の順番に、クリップボードに複写されます。"
        '
        'ChkMailMobile
        '
        Me.ChkMailMobile.AutoSize = True
        Me.ChkMailMobile.Checked = True
        Me.ChkMailMobile.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkMailMobile.Location = New System.Drawing.Point(173, 212)
        Me.ChkMailMobile.Name = "ChkMailMobile"
        Me.ChkMailMobile.Size = New System.Drawing.Size(112, 16)
        Me.ChkMailMobile.TabIndex = 8
        Me.ChkMailMobile.TabStop = False
        Me.ChkMailMobile.Text = "メールアドレス携帯"
        Me.ChkMailMobile.UseVisualStyleBackColor = True
        '
        'ChkCompanyName
        '
        Me.ChkCompanyName.AutoSize = True
        Me.ChkCompanyName.Checked = True
        Me.ChkCompanyName.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkCompanyName.Location = New System.Drawing.Point(27, 234)
        Me.ChkCompanyName.Name = "ChkCompanyName"
        Me.ChkCompanyName.Size = New System.Drawing.Size(60, 16)
        Me.ChkCompanyName.TabIndex = 9
        Me.ChkCompanyName.TabStop = False
        Me.ChkCompanyName.Text = "会社名"
        Me.ChkCompanyName.UseVisualStyleBackColor = True
        '
        'ChkSectionName1
        '
        Me.ChkSectionName1.AutoSize = True
        Me.ChkSectionName1.Checked = True
        Me.ChkSectionName1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkSectionName1.Location = New System.Drawing.Point(125, 234)
        Me.ChkSectionName1.Name = "ChkSectionName1"
        Me.ChkSectionName1.Size = New System.Drawing.Size(66, 16)
        Me.ChkSectionName1.TabIndex = 10
        Me.ChkSectionName1.TabStop = False
        Me.ChkSectionName1.Text = "部署名1"
        Me.ChkSectionName1.UseVisualStyleBackColor = True
        '
        'ChkSectionName2
        '
        Me.ChkSectionName2.AutoSize = True
        Me.ChkSectionName2.Checked = True
        Me.ChkSectionName2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkSectionName2.Location = New System.Drawing.Point(219, 234)
        Me.ChkSectionName2.Name = "ChkSectionName2"
        Me.ChkSectionName2.Size = New System.Drawing.Size(66, 16)
        Me.ChkSectionName2.TabIndex = 11
        Me.ChkSectionName2.TabStop = False
        Me.ChkSectionName2.Text = "部署名2"
        Me.ChkSectionName2.UseVisualStyleBackColor = True
        '
        'ChkNamePost
        '
        Me.ChkNamePost.AutoSize = True
        Me.ChkNamePost.Checked = True
        Me.ChkNamePost.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkNamePost.Location = New System.Drawing.Point(27, 256)
        Me.ChkNamePost.Name = "ChkNamePost"
        Me.ChkNamePost.Size = New System.Drawing.Size(60, 16)
        Me.ChkNamePost.TabIndex = 12
        Me.ChkNamePost.TabStop = False
        Me.ChkNamePost.Text = "役職名"
        Me.ChkNamePost.UseVisualStyleBackColor = True
        '
        'ChkFamilyName
        '
        Me.ChkFamilyName.AutoSize = True
        Me.ChkFamilyName.Checked = True
        Me.ChkFamilyName.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkFamilyName.Location = New System.Drawing.Point(125, 256)
        Me.ChkFamilyName.Name = "ChkFamilyName"
        Me.ChkFamilyName.Size = New System.Drawing.Size(36, 16)
        Me.ChkFamilyName.TabIndex = 13
        Me.ChkFamilyName.TabStop = False
        Me.ChkFamilyName.Text = "氏"
        Me.ChkFamilyName.UseVisualStyleBackColor = True
        '
        'ChkName
        '
        Me.ChkName.AutoSize = True
        Me.ChkName.Checked = True
        Me.ChkName.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkName.Location = New System.Drawing.Point(219, 256)
        Me.ChkName.Name = "ChkName"
        Me.ChkName.Size = New System.Drawing.Size(36, 16)
        Me.ChkName.TabIndex = 14
        Me.ChkName.TabStop = False
        Me.ChkName.Text = "名"
        Me.ChkName.UseVisualStyleBackColor = True
        '
        'TxtGreetingComment
        '
        Me.TxtGreetingComment.Location = New System.Drawing.Point(12, 293)
        Me.TxtGreetingComment.Name = "TxtGreetingComment"
        Me.TxtGreetingComment.Size = New System.Drawing.Size(366, 19)
        Me.TxtGreetingComment.TabIndex = 15
        '
        'ChkAlwaysConnect
        '
        Me.ChkAlwaysConnect.AutoSize = True
        Me.ChkAlwaysConnect.Checked = True
        Me.ChkAlwaysConnect.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkAlwaysConnect.Location = New System.Drawing.Point(27, 97)
        Me.ChkAlwaysConnect.Name = "ChkAlwaysConnect"
        Me.ChkAlwaysConnect.Size = New System.Drawing.Size(167, 16)
        Me.ChkAlwaysConnect.TabIndex = 16
        Me.ChkAlwaysConnect.TabStop = False
        Me.ChkAlwaysConnect.Text = "Access MDBに常時接続する"
        Me.ChkAlwaysConnect.UseVisualStyleBackColor = True
        '
        'objGroupBox
        '
        Me.objGroupBox.Controls.Add(Me.OptC)
        Me.objGroupBox.Controls.Add(Me.OptB)
        Me.objGroupBox.Controls.Add(Me.OptA)
        Me.objGroupBox.Location = New System.Drawing.Point(12, 361)
        Me.objGroupBox.Name = "objGroupBox"
        Me.objGroupBox.Size = New System.Drawing.Size(388, 95)
        Me.objGroupBox.TabIndex = 17
        Me.objGroupBox.TabStop = False
        Me.objGroupBox.Text = "書式"
        '
        'OptC
        '
        Me.OptC.AutoSize = True
        Me.OptC.Location = New System.Drawing.Point(224, 18)
        Me.OptC.Name = "OptC"
        Me.OptC.Size = New System.Drawing.Size(119, 64)
        Me.OptC.TabIndex = 19
        Me.OptC.Text = "■書式C" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "会社" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "部門 役職  氏名様" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.OptC.UseVisualStyleBackColor = True
        '
        'OptB
        '
        Me.OptB.AutoSize = True
        Me.OptB.Checked = True
        Me.OptB.Location = New System.Drawing.Point(111, 18)
        Me.OptB.Name = "OptB"
        Me.OptB.Size = New System.Drawing.Size(91, 64)
        Me.OptB.TabIndex = 18
        Me.OptB.TabStop = True
        Me.OptB.Text = "■書式B" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "会社" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "部門" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "役職  氏名様" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.OptB.UseVisualStyleBackColor = True
        '
        'OptA
        '
        Me.OptA.AutoSize = True
        Me.OptA.Location = New System.Drawing.Point(13, 18)
        Me.OptA.Name = "OptA"
        Me.OptA.Size = New System.Drawing.Size(67, 64)
        Me.OptA.TabIndex = 0
        Me.OptA.Text = "■書式A" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "会社" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "部門" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "役職" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "氏名様" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.OptA.UseVisualStyleBackColor = True
        '
        'CmdOpenMDB
        '
        Me.CmdOpenMDB.Location = New System.Drawing.Point(275, 94)
        Me.CmdOpenMDB.Name = "CmdOpenMDB"
        Me.CmdOpenMDB.Size = New System.Drawing.Size(155, 19)
        Me.CmdOpenMDB.TabIndex = 18
        Me.CmdOpenMDB.Text = "MDBファイルを開く"
        Me.CmdOpenMDB.UseVisualStyleBackColor = True
        '
        'CmdOpenExplorer
        '
        Me.CmdOpenExplorer.Image = My.Resources.Resources.EXPLORE2
        Me.CmdOpenExplorer.Location = New System.Drawing.Point(385, 50)
        Me.CmdOpenExplorer.Name = "CmdOpenExplorer"
        Me.CmdOpenExplorer.Size = New System.Drawing.Size(45, 41)
        Me.CmdOpenExplorer.TabIndex = 19
        Me.CmdOpenExplorer.TabStop = False
        Me.objToolTip.SetToolTip(Me.CmdOpenExplorer, "エクスプローラーを起動")
        Me.CmdOpenExplorer.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(10, 278)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(140, 12)
        Me.Label4.TabIndex = 20
        Me.Label4.Text = "いつもお世話に...の定型文字"
        '
        'ChkMark
        '
        Me.ChkMark.AutoSize = True
        Me.ChkMark.Checked = True
        Me.ChkMark.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkMark.Location = New System.Drawing.Point(27, 191)
        Me.ChkMark.Name = "ChkMark"
        Me.ChkMark.Size = New System.Drawing.Size(252, 16)
        Me.ChkMark.TabIndex = 21
        Me.ChkMark.TabStop = False
        Me.ChkMark.Text = "先頭に、----+----*----+----*----+をつける"
        Me.ChkMark.UseVisualStyleBackColor = True
        '
        'TxtGreetingCommentComp
        '
        Me.TxtGreetingCommentComp.Location = New System.Drawing.Point(12, 336)
        Me.TxtGreetingCommentComp.Name = "TxtGreetingCommentComp"
        Me.TxtGreetingCommentComp.Size = New System.Drawing.Size(366, 19)
        Me.TxtGreetingCommentComp.TabIndex = 22
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(10, 321)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(175, 12)
        Me.Label5.TabIndex = 23
        Me.Label5.Text = "【社内】お疲れさまです...の定型文字"
        '
        'txtSeparator
        '
        Me.txtSeparator.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSeparator.Location = New System.Drawing.Point(27, 147)
        Me.txtSeparator.MaxLength = 1
        Me.txtSeparator.Name = "txtSeparator"
        Me.txtSeparator.Size = New System.Drawing.Size(22, 20)
        Me.txtSeparator.TabIndex = 24
        Me.txtSeparator.TabStop = False
        Me.txtSeparator.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(55, 150)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(300, 12)
        Me.Label6.TabIndex = 25
        Me.Label6.Text = "※　メールアドレスの区切り文字 ( Outlook= ;  or  Other =  , )"
        '
        'frmSetting
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(437, 465)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtSeparator)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.TxtGreetingCommentComp)
        Me.Controls.Add(Me.ChkMark)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.CmdOpenExplorer)
        Me.Controls.Add(Me.CmdOpenMDB)
        Me.Controls.Add(Me.objGroupBox)
        Me.Controls.Add(Me.ChkAlwaysConnect)
        Me.Controls.Add(Me.TxtGreetingComment)
        Me.Controls.Add(Me.ChkName)
        Me.Controls.Add(Me.ChkFamilyName)
        Me.Controls.Add(Me.ChkNamePost)
        Me.Controls.Add(Me.ChkSectionName2)
        Me.Controls.Add(Me.ChkSectionName1)
        Me.Controls.Add(Me.ChkCompanyName)
        Me.Controls.Add(Me.ChkMailMobile)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.ChkMailPC)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.CmdUpDate)
        Me.Controls.Add(Me.CmdClose)
        Me.Controls.Add(Me.CmdRef)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TxtPath)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSetting"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "設定"
        Me.objGroupBox.ResumeLayout(False)
        Me.objGroupBox.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TxtPath As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents CmdRef As Button
    Friend WithEvents CmdClose As Button
    Friend WithEvents CmdUpDate As Button
    Friend WithEvents Label2 As Label
    Friend WithEvents ChkMailPC As CheckBox
    Friend WithEvents Label3 As Label
    Friend WithEvents ChkMailMobile As CheckBox
    Friend WithEvents ChkCompanyName As CheckBox
    Friend WithEvents ChkSectionName1 As CheckBox
    Friend WithEvents ChkSectionName2 As CheckBox
    Friend WithEvents ChkNamePost As CheckBox
    Friend WithEvents ChkFamilyName As CheckBox
    Friend WithEvents ChkName As CheckBox
    Friend WithEvents TxtGreetingComment As TextBox
    Friend WithEvents ChkAlwaysConnect As CheckBox
    Friend WithEvents objGroupBox As GroupBox
    Friend WithEvents OptA As RadioButton
    Friend WithEvents OptB As RadioButton
    Friend WithEvents OptC As RadioButton
    Friend WithEvents CmdOpenMDB As Button
    Friend WithEvents objToolTip As ToolTip
    Friend WithEvents CmdOpenExplorer As Button
    Friend WithEvents Label4 As Label
    Friend WithEvents ChkMark As CheckBox
    Friend WithEvents TxtGreetingCommentComp As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents txtSeparator As TextBox
    Friend WithEvents Label6 As Label
End Class
