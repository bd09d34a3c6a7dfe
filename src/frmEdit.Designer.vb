<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEdit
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
        Me.TxtSei = New System.Windows.Forms.TextBox()
        Me.TxtMei = New System.Windows.Forms.TextBox()
        Me.TxtKanaSei = New System.Windows.Forms.TextBox()
        Me.TxtCompName = New System.Windows.Forms.TextBox()
        Me.TxtCompNameRyaku = New System.Windows.Forms.TextBox()
        Me.TxtKanaCompName = New System.Windows.Forms.TextBox()
        Me.TxtSection1 = New System.Windows.Forms.TextBox()
        Me.TxtSection2 = New System.Windows.Forms.TextBox()
        Me.TxtPost = New System.Windows.Forms.TextBox()
        Me.TxtTel = New System.Windows.Forms.TextBox()
        Me.TxtMobileTel = New System.Windows.Forms.TextBox()
        Me.TxtFax = New System.Windows.Forms.TextBox()
        Me.TxtMailPC = New System.Windows.Forms.TextBox()
        Me.TxtMailMobile = New System.Windows.Forms.TextBox()
        Me.TxtCompURL = New System.Windows.Forms.TextBox()
        Me.TxtZipCode = New System.Windows.Forms.TextBox()
        Me.TxtAddress1 = New System.Windows.Forms.TextBox()
        Me.TxtAddress2 = New System.Windows.Forms.TextBox()
        Me.TxtBuilding = New System.Windows.Forms.TextBox()
        Me.TxtCompMailAddr = New System.Windows.Forms.TextBox()
        Me.CmbGroupA = New System.Windows.Forms.ComboBox()
        Me.CmbGroupB = New System.Windows.Forms.ComboBox()
        Me.CmbGroupC = New System.Windows.Forms.ComboBox()
        Me.ChkHide = New System.Windows.Forms.CheckBox()
        Me.ChkInHouse = New System.Windows.Forms.CheckBox()
        Me.CmdUpdate = New System.Windows.Forms.Button()
        Me.CmdClose = New System.Windows.Forms.Button()
        Me.lstCompany = New System.Windows.Forms.ListBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.objToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.SuspendLayout()
        '
        'TxtSei
        '
        Me.TxtSei.Location = New System.Drawing.Point(130, 9)
        Me.TxtSei.Name = "TxtSei"
        Me.TxtSei.Size = New System.Drawing.Size(110, 19)
        Me.TxtSei.TabIndex = 0
        '
        'TxtMei
        '
        Me.TxtMei.Location = New System.Drawing.Point(290, 9)
        Me.TxtMei.Name = "TxtMei"
        Me.TxtMei.Size = New System.Drawing.Size(110, 19)
        Me.TxtMei.TabIndex = 1
        '
        'TxtKanaSei
        '
        Me.TxtKanaSei.Location = New System.Drawing.Point(130, 33)
        Me.TxtKanaSei.Name = "TxtKanaSei"
        Me.TxtKanaSei.Size = New System.Drawing.Size(270, 19)
        Me.TxtKanaSei.TabIndex = 2
        '
        'TxtCompName
        '
        Me.TxtCompName.Location = New System.Drawing.Point(130, 57)
        Me.TxtCompName.Name = "TxtCompName"
        Me.TxtCompName.Size = New System.Drawing.Size(270, 19)
        Me.TxtCompName.TabIndex = 3
        '
        'TxtCompNameRyaku
        '
        Me.TxtCompNameRyaku.Location = New System.Drawing.Point(130, 81)
        Me.TxtCompNameRyaku.Name = "TxtCompNameRyaku"
        Me.TxtCompNameRyaku.Size = New System.Drawing.Size(270, 19)
        Me.TxtCompNameRyaku.TabIndex = 4
        '
        'TxtKanaCompName
        '
        Me.TxtKanaCompName.Location = New System.Drawing.Point(130, 105)
        Me.TxtKanaCompName.Name = "TxtKanaCompName"
        Me.TxtKanaCompName.Size = New System.Drawing.Size(270, 19)
        Me.TxtKanaCompName.TabIndex = 5
        '
        'TxtSection1
        '
        Me.TxtSection1.Location = New System.Drawing.Point(130, 129)
        Me.TxtSection1.Name = "TxtSection1"
        Me.TxtSection1.Size = New System.Drawing.Size(270, 19)
        Me.TxtSection1.TabIndex = 6
        '
        'TxtSection2
        '
        Me.TxtSection2.Location = New System.Drawing.Point(130, 153)
        Me.TxtSection2.Name = "TxtSection2"
        Me.TxtSection2.Size = New System.Drawing.Size(270, 19)
        Me.TxtSection2.TabIndex = 7
        '
        'TxtPost
        '
        Me.TxtPost.Location = New System.Drawing.Point(130, 177)
        Me.TxtPost.Name = "TxtPost"
        Me.TxtPost.Size = New System.Drawing.Size(270, 19)
        Me.TxtPost.TabIndex = 8
        '
        'TxtTel
        '
        Me.TxtTel.Location = New System.Drawing.Point(130, 201)
        Me.TxtTel.Name = "TxtTel"
        Me.TxtTel.Size = New System.Drawing.Size(270, 19)
        Me.TxtTel.TabIndex = 9
        '
        'TxtMobileTel
        '
        Me.TxtMobileTel.Location = New System.Drawing.Point(130, 225)
        Me.TxtMobileTel.Name = "TxtMobileTel"
        Me.TxtMobileTel.Size = New System.Drawing.Size(270, 19)
        Me.TxtMobileTel.TabIndex = 10
        '
        'TxtFax
        '
        Me.TxtFax.Location = New System.Drawing.Point(130, 249)
        Me.TxtFax.Name = "TxtFax"
        Me.TxtFax.Size = New System.Drawing.Size(270, 19)
        Me.TxtFax.TabIndex = 11
        '
        'TxtMailPC
        '
        Me.TxtMailPC.Location = New System.Drawing.Point(130, 273)
        Me.TxtMailPC.Name = "TxtMailPC"
        Me.TxtMailPC.Size = New System.Drawing.Size(270, 19)
        Me.TxtMailPC.TabIndex = 12
        '
        'TxtMailMobile
        '
        Me.TxtMailMobile.Location = New System.Drawing.Point(130, 297)
        Me.TxtMailMobile.Name = "TxtMailMobile"
        Me.TxtMailMobile.Size = New System.Drawing.Size(270, 19)
        Me.TxtMailMobile.TabIndex = 13
        '
        'TxtCompURL
        '
        Me.TxtCompURL.Location = New System.Drawing.Point(130, 321)
        Me.TxtCompURL.Name = "TxtCompURL"
        Me.TxtCompURL.Size = New System.Drawing.Size(270, 19)
        Me.TxtCompURL.TabIndex = 14
        '
        'TxtZipCode
        '
        Me.TxtZipCode.Location = New System.Drawing.Point(130, 345)
        Me.TxtZipCode.Name = "TxtZipCode"
        Me.TxtZipCode.Size = New System.Drawing.Size(100, 19)
        Me.TxtZipCode.TabIndex = 15
        '
        'TxtAddress1
        '
        Me.TxtAddress1.Location = New System.Drawing.Point(130, 369)
        Me.TxtAddress1.Name = "TxtAddress1"
        Me.TxtAddress1.Size = New System.Drawing.Size(270, 19)
        Me.TxtAddress1.TabIndex = 16
        '
        'TxtAddress2
        '
        Me.TxtAddress2.Location = New System.Drawing.Point(130, 393)
        Me.TxtAddress2.Name = "TxtAddress2"
        Me.TxtAddress2.Size = New System.Drawing.Size(270, 19)
        Me.TxtAddress2.TabIndex = 17
        '
        'TxtBuilding
        '
        Me.TxtBuilding.Location = New System.Drawing.Point(130, 417)
        Me.TxtBuilding.Name = "TxtBuilding"
        Me.TxtBuilding.Size = New System.Drawing.Size(270, 19)
        Me.TxtBuilding.TabIndex = 18
        '
        'TxtCompMailAddr
        '
        Me.TxtCompMailAddr.Location = New System.Drawing.Point(415, 252)
        Me.TxtCompMailAddr.Name = "TxtCompMailAddr"
        Me.TxtCompMailAddr.Size = New System.Drawing.Size(220, 19)
        Me.TxtCompMailAddr.TabIndex = 19
        '
        'CmbGroupA
        '
        Me.CmbGroupA.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDown
        Me.CmbGroupA.FormattingEnabled = True
        Me.CmbGroupA.Location = New System.Drawing.Point(490, 283)
        Me.CmbGroupA.Name = "CmbGroupA"
        Me.CmbGroupA.Size = New System.Drawing.Size(145, 20)
        Me.CmbGroupA.TabIndex = 20
        '
        'CmbGroupB
        '
        Me.CmbGroupB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDown
        Me.CmbGroupB.FormattingEnabled = True
        Me.CmbGroupB.Location = New System.Drawing.Point(490, 307)
        Me.CmbGroupB.Name = "CmbGroupB"
        Me.CmbGroupB.Size = New System.Drawing.Size(145, 20)
        Me.CmbGroupB.TabIndex = 21
        '
        'CmbGroupC
        '
        Me.CmbGroupC.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDown
        Me.CmbGroupC.FormattingEnabled = True
        Me.CmbGroupC.Location = New System.Drawing.Point(490, 331)
        Me.CmbGroupC.Name = "CmbGroupC"
        Me.CmbGroupC.Size = New System.Drawing.Size(145, 20)
        Me.CmbGroupC.TabIndex = 22
        '
        'ChkHide
        '
        Me.ChkHide.AutoSize = True
        Me.ChkHide.Location = New System.Drawing.Point(415, 362)
        Me.ChkHide.Name = "ChkHide"
        Me.ChkHide.Size = New System.Drawing.Size(56, 16)
        Me.ChkHide.TabIndex = 23
        Me.ChkHide.Text = "非表示"
        Me.objToolTip.SetToolTip(Me.ChkHide, "チェックすると一覧に表示しません")
        Me.ChkHide.UseVisualStyleBackColor = True
        '
        'ChkInHouse
        '
        Me.ChkInHouse.AutoSize = True
        Me.ChkInHouse.Location = New System.Drawing.Point(510, 362)
        Me.ChkInHouse.Name = "ChkInHouse"
        Me.ChkInHouse.Size = New System.Drawing.Size(44, 16)
        Me.ChkInHouse.TabIndex = 24
        Me.ChkInHouse.Text = "社内"
        Me.objToolTip.SetToolTip(Me.ChkInHouse, "社内の人として登録します")
        Me.ChkInHouse.UseVisualStyleBackColor = True
        '
        'CmdUpdate
        '
        Me.CmdUpdate.Location = New System.Drawing.Point(415, 400)
        Me.CmdUpdate.Name = "CmdUpdate"
        Me.CmdUpdate.Size = New System.Drawing.Size(105, 40)
        Me.CmdUpdate.TabIndex = 25
        Me.CmdUpdate.Text = "登録"
        Me.CmdUpdate.UseVisualStyleBackColor = True
        '
        'CmdClose
        '
        Me.CmdClose.Location = New System.Drawing.Point(530, 400)
        Me.CmdClose.Name = "CmdClose"
        Me.CmdClose.Size = New System.Drawing.Size(105, 40)
        Me.CmdClose.TabIndex = 26
        Me.CmdClose.Text = "閉じる"
        Me.CmdClose.UseVisualStyleBackColor = True
        '
        'lstCompany
        '
        Me.lstCompany.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lstCompany.FormattingEnabled = True
        Me.lstCompany.HorizontalScrollbar = True
        Me.lstCompany.Location = New System.Drawing.Point(415, 28)
        Me.lstCompany.Name = "lstCompany"
        Me.lstCompany.Size = New System.Drawing.Size(220, 196)
        Me.lstCompany.TabIndex = 27
        Me.lstCompany.TabStop = False
        Me.objToolTip.SetToolTip(Me.lstCompany, "選択すると会社名/会社名略に設定します")
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(12, 12)
        Me.Label1.TabIndex = 28
        Me.Label1.Text = "氏"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(260, 12)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(12, 12)
        Me.Label2.TabIndex = 29
        Me.Label2.Text = "名"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 36)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(60, 12)
        Me.Label3.TabIndex = 30
        Me.Label3.Text = "かな検索氏"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 60)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(36, 12)
        Me.Label4.TabIndex = 31
        Me.Label4.Text = "会社名"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 84)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(48, 12)
        Me.Label5.TabIndex = 32
        Me.Label5.Text = "会社名略"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(12, 108)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(84, 12)
        Me.Label6.TabIndex = 33
        Me.Label6.Text = "かな検索会社名"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(12, 132)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(48, 12)
        Me.Label7.TabIndex = 34
        Me.Label7.Text = "部署名1"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(12, 156)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(48, 12)
        Me.Label8.TabIndex = 35
        Me.Label8.Text = "部署名2"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(12, 180)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(36, 12)
        Me.Label9.TabIndex = 36
        Me.Label9.Text = "役職名"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(12, 204)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(48, 12)
        Me.Label10.TabIndex = 37
        Me.Label10.Text = "電話番号"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(12, 228)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(72, 12)
        Me.Label11.TabIndex = 38
        Me.Label11.Text = "携帯電話番号"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(12, 252)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(60, 12)
        Me.Label12.TabIndex = 39
        Me.Label12.Text = "FAX番号"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(12, 276)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(108, 12)
        Me.Label13.TabIndex = 40
        Me.Label13.Text = "メールアドレスPC"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(12, 300)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(108, 12)
        Me.Label14.TabIndex = 41
        Me.Label14.Text = "メールアドレス携帯"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(12, 324)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(60, 12)
        Me.Label15.TabIndex = 42
        Me.Label15.Text = "会社URL"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(12, 348)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(48, 12)
        Me.Label16.TabIndex = 43
        Me.Label16.Text = "郵便番号"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(12, 372)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(36, 12)
        Me.Label17.TabIndex = 44
        Me.Label17.Text = "住所1"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(12, 396)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(36, 12)
        Me.Label18.TabIndex = 45
        Me.Label18.Text = "住所2"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(12, 420)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(36, 12)
        Me.Label19.TabIndex = 46
        Me.Label19.Text = "ビル名"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(415, 12)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(48, 12)
        Me.Label20.TabIndex = 47
        Me.Label20.Text = "会社一覧"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(415, 236)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(108, 12)
        Me.Label21.TabIndex = 48
        Me.Label21.Text = "会社メールアドレス"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(415, 286)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(60, 12)
        Me.Label22.TabIndex = 49
        Me.Label22.Text = "グループA"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(415, 310)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(60, 12)
        Me.Label23.TabIndex = 50
        Me.Label23.Text = "グループB"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(415, 334)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(60, 12)
        Me.Label24.TabIndex = 51
        Me.Label24.Text = "グループC"
        '
        'frmEdit
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.CancelButton = Me.CmdClose
        Me.ClientSize = New System.Drawing.Size(647, 452)
        Me.Controls.Add(Me.Label24)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lstCompany)
        Me.Controls.Add(Me.CmdClose)
        Me.Controls.Add(Me.CmdUpdate)
        Me.Controls.Add(Me.ChkInHouse)
        Me.Controls.Add(Me.ChkHide)
        Me.Controls.Add(Me.CmbGroupC)
        Me.Controls.Add(Me.CmbGroupB)
        Me.Controls.Add(Me.CmbGroupA)
        Me.Controls.Add(Me.TxtCompMailAddr)
        Me.Controls.Add(Me.TxtBuilding)
        Me.Controls.Add(Me.TxtAddress2)
        Me.Controls.Add(Me.TxtAddress1)
        Me.Controls.Add(Me.TxtZipCode)
        Me.Controls.Add(Me.TxtCompURL)
        Me.Controls.Add(Me.TxtMailMobile)
        Me.Controls.Add(Me.TxtMailPC)
        Me.Controls.Add(Me.TxtFax)
        Me.Controls.Add(Me.TxtMobileTel)
        Me.Controls.Add(Me.TxtTel)
        Me.Controls.Add(Me.TxtPost)
        Me.Controls.Add(Me.TxtSection2)
        Me.Controls.Add(Me.TxtSection1)
        Me.Controls.Add(Me.TxtKanaCompName)
        Me.Controls.Add(Me.TxtCompNameRyaku)
        Me.Controls.Add(Me.TxtCompName)
        Me.Controls.Add(Me.TxtKanaSei)
        Me.Controls.Add(Me.TxtMei)
        Me.Controls.Add(Me.TxtSei)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEdit"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "住所録登録"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TxtSei As TextBox
    Friend WithEvents TxtMei As TextBox
    Friend WithEvents TxtKanaSei As TextBox
    Friend WithEvents TxtCompName As TextBox
    Friend WithEvents TxtCompNameRyaku As TextBox
    Friend WithEvents TxtKanaCompName As TextBox
    Friend WithEvents TxtSection1 As TextBox
    Friend WithEvents TxtSection2 As TextBox
    Friend WithEvents TxtPost As TextBox
    Friend WithEvents TxtTel As TextBox
    Friend WithEvents TxtMobileTel As TextBox
    Friend WithEvents TxtFax As TextBox
    Friend WithEvents TxtMailPC As TextBox
    Friend WithEvents TxtMailMobile As TextBox
    Friend WithEvents TxtCompURL As TextBox
    Friend WithEvents TxtZipCode As TextBox
    Friend WithEvents TxtAddress1 As TextBox
    Friend WithEvents TxtAddress2 As TextBox
    Friend WithEvents TxtBuilding As TextBox
    Friend WithEvents TxtCompMailAddr As TextBox
    Friend WithEvents CmbGroupA As ComboBox
    Friend WithEvents CmbGroupB As ComboBox
    Friend WithEvents CmbGroupC As ComboBox
    Friend WithEvents ChkHide As CheckBox
    Friend WithEvents ChkInHouse As CheckBox
    Friend WithEvents CmdUpdate As Button
    Friend WithEvents CmdClose As Button
    Friend WithEvents lstCompany As ListBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents Label17 As Label
    Friend WithEvents Label18 As Label
    Friend WithEvents Label19 As Label
    Friend WithEvents Label20 As Label
    Friend WithEvents Label21 As Label
    Friend WithEvents Label22 As Label
    Friend WithEvents Label23 As Label
    Friend WithEvents Label24 As Label
    Friend WithEvents objToolTip As ToolTip
End Class
