<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_License_Regist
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_License_Regist))
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btn_Regist = New System.Windows.Forms.Button()
        Me.btn_Cancel = New System.Windows.Forms.Button()
        Me.txt_UserName_JP = New System.Windows.Forms.TextBox()
        Me.txt_Key_1 = New System.Windows.Forms.TextBox()
        Me.txt_Key_2 = New System.Windows.Forms.TextBox()
        Me.txt_Key_3 = New System.Windows.Forms.TextBox()
        Me.pct_Check = New System.Windows.Forms.PictureBox()
        Me.lbl_Hyphen = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lbl_msg = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txt_MailAddress_1 = New System.Windows.Forms.TextBox()
        Me.txt_MailAddress_2_A = New System.Windows.Forms.TextBox()
        Me.txt_MailAddress_2_B = New System.Windows.Forms.TextBox()
        Me.btn_Help = New System.Windows.Forms.Button()
        Me.lbl_License_Status = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cmb_Birth_DD = New System.Windows.Forms.ComboBox()
        Me.cmb_Birth_MM = New System.Windows.Forms.ComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        CType(Me.pct_Check, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(59, 204)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(104, 18)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "ライセンスキー："
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(29, 24)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(128, 18)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "ユーザー名（漢字）："
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btn_Regist
        '
        Me.btn_Regist.BackColor = System.Drawing.Color.PaleGreen
        Me.btn_Regist.ForeColor = System.Drawing.Color.Black
        Me.btn_Regist.Location = New System.Drawing.Point(224, 297)
        Me.btn_Regist.Margin = New System.Windows.Forms.Padding(4)
        Me.btn_Regist.Name = "btn_Regist"
        Me.btn_Regist.Size = New System.Drawing.Size(100, 32)
        Me.btn_Regist.TabIndex = 9
        Me.btn_Regist.Text = "登録する"
        Me.btn_Regist.UseVisualStyleBackColor = False
        '
        'btn_Cancel
        '
        Me.btn_Cancel.BackColor = System.Drawing.Color.PaleGreen
        Me.btn_Cancel.ForeColor = System.Drawing.Color.Black
        Me.btn_Cancel.Location = New System.Drawing.Point(342, 297)
        Me.btn_Cancel.Margin = New System.Windows.Forms.Padding(4)
        Me.btn_Cancel.Name = "btn_Cancel"
        Me.btn_Cancel.Size = New System.Drawing.Size(100, 32)
        Me.btn_Cancel.TabIndex = 10
        Me.btn_Cancel.Text = "キャンセル"
        Me.btn_Cancel.UseVisualStyleBackColor = False
        '
        'txt_UserName_JP
        '
        Me.txt_UserName_JP.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txt_UserName_JP.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txt_UserName_JP.Location = New System.Drawing.Point(189, 20)
        Me.txt_UserName_JP.Margin = New System.Windows.Forms.Padding(4)
        Me.txt_UserName_JP.MaxLength = 50
        Me.txt_UserName_JP.Name = "txt_UserName_JP"
        Me.txt_UserName_JP.Size = New System.Drawing.Size(192, 25)
        Me.txt_UserName_JP.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txt_UserName_JP, "ライセンス購入者のお名前（姓・名）を入力して下さい。")
        '
        'txt_Key_1
        '
        Me.txt_Key_1.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txt_Key_1.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txt_Key_1.Location = New System.Drawing.Point(189, 200)
        Me.txt_Key_1.Margin = New System.Windows.Forms.Padding(4)
        Me.txt_Key_1.MaxLength = 4
        Me.txt_Key_1.Name = "txt_Key_1"
        Me.txt_Key_1.Size = New System.Drawing.Size(68, 25)
        Me.txt_Key_1.TabIndex = 6
        Me.txt_Key_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txt_Key_1, "英数字のキーを４桁ずつ入力します。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "小文字は自" &
        "動的に大文字に変換されます。")
        '
        'txt_Key_2
        '
        Me.txt_Key_2.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txt_Key_2.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txt_Key_2.Location = New System.Drawing.Point(282, 200)
        Me.txt_Key_2.Margin = New System.Windows.Forms.Padding(4)
        Me.txt_Key_2.MaxLength = 4
        Me.txt_Key_2.Name = "txt_Key_2"
        Me.txt_Key_2.Size = New System.Drawing.Size(68, 25)
        Me.txt_Key_2.TabIndex = 7
        Me.txt_Key_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txt_Key_2, "英数字のキーを４桁ずつ入力します。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "小文字は自" &
        "動的に大文字に変換されます。")
        '
        'txt_Key_3
        '
        Me.txt_Key_3.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txt_Key_3.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txt_Key_3.Location = New System.Drawing.Point(378, 200)
        Me.txt_Key_3.Margin = New System.Windows.Forms.Padding(4)
        Me.txt_Key_3.MaxLength = 4
        Me.txt_Key_3.Name = "txt_Key_3"
        Me.txt_Key_3.Size = New System.Drawing.Size(68, 25)
        Me.txt_Key_3.TabIndex = 8
        Me.txt_Key_3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txt_Key_3, "英数字のキーを４桁ずつ入力します。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "小文字は自" &
        "動的に大文字に変換されます。")
        '
        'pct_Check
        '
        Me.pct_Check.BackgroundImage = CType(resources.GetObject("pct_Check.BackgroundImage"), System.Drawing.Image)
        Me.pct_Check.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.pct_Check.ErrorImage = Nothing
        Me.pct_Check.InitialImage = Nothing
        Me.pct_Check.Location = New System.Drawing.Point(185, 297)
        Me.pct_Check.Margin = New System.Windows.Forms.Padding(4)
        Me.pct_Check.Name = "pct_Check"
        Me.pct_Check.Size = New System.Drawing.Size(32, 32)
        Me.pct_Check.TabIndex = 19
        Me.pct_Check.TabStop = False
        '
        'lbl_Hyphen
        '
        Me.lbl_Hyphen.AutoSize = True
        Me.lbl_Hyphen.Font = New System.Drawing.Font("メイリオ", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl_Hyphen.Location = New System.Drawing.Point(259, 205)
        Me.lbl_Hyphen.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl_Hyphen.Name = "lbl_Hyphen"
        Me.lbl_Hyphen.Size = New System.Drawing.Size(19, 17)
        Me.lbl_Hyphen.TabIndex = 20
        Me.lbl_Hyphen.Text = "－"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("メイリオ", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.Location = New System.Drawing.Point(352, 205)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(19, 17)
        Me.Label3.TabIndex = 21
        Me.Label3.Text = "－"
        '
        'lbl_msg
        '
        Me.lbl_msg.AutoSize = True
        Me.lbl_msg.Font = New System.Drawing.Font("メイリオ", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl_msg.Location = New System.Drawing.Point(69, 244)
        Me.lbl_msg.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl_msg.Name = "lbl_msg"
        Me.lbl_msg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_msg.Size = New System.Drawing.Size(371, 17)
        Me.lbl_msg.TabIndex = 23
        Me.lbl_msg.Text = "ライセンス購入時に指定した氏名・メールアドレス等を入力して下さい。"
        Me.lbl_msg.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txt_MailAddress_1
        '
        Me.txt_MailAddress_1.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txt_MailAddress_1.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txt_MailAddress_1.Location = New System.Drawing.Point(189, 65)
        Me.txt_MailAddress_1.Margin = New System.Windows.Forms.Padding(4)
        Me.txt_MailAddress_1.MaxLength = 50
        Me.txt_MailAddress_1.Name = "txt_MailAddress_1"
        Me.txt_MailAddress_1.Size = New System.Drawing.Size(360, 25)
        Me.txt_MailAddress_1.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txt_MailAddress_1, "ライセンス購入者のメールアドレスを入力して下さい。")
        '
        'txt_MailAddress_2_A
        '
        Me.txt_MailAddress_2_A.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txt_MailAddress_2_A.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txt_MailAddress_2_A.Location = New System.Drawing.Point(189, 98)
        Me.txt_MailAddress_2_A.Margin = New System.Windows.Forms.Padding(4)
        Me.txt_MailAddress_2_A.MaxLength = 30
        Me.txt_MailAddress_2_A.Name = "txt_MailAddress_2_A"
        Me.txt_MailAddress_2_A.ShortcutsEnabled = False
        Me.txt_MailAddress_2_A.Size = New System.Drawing.Size(162, 25)
        Me.txt_MailAddress_2_A.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.txt_MailAddress_2_A, "メールアドレスの前半（「＠」の前まで）を入力して下さい。")
        '
        'txt_MailAddress_2_B
        '
        Me.txt_MailAddress_2_B.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txt_MailAddress_2_B.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txt_MailAddress_2_B.Location = New System.Drawing.Point(378, 98)
        Me.txt_MailAddress_2_B.Margin = New System.Windows.Forms.Padding(4)
        Me.txt_MailAddress_2_B.MaxLength = 30
        Me.txt_MailAddress_2_B.Name = "txt_MailAddress_2_B"
        Me.txt_MailAddress_2_B.ShortcutsEnabled = False
        Me.txt_MailAddress_2_B.Size = New System.Drawing.Size(172, 25)
        Me.txt_MailAddress_2_B.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.txt_MailAddress_2_B, "メールアドレスの後半（「＠」の後）を入力して下さい。")
        '
        'btn_Help
        '
        Me.btn_Help.BackColor = System.Drawing.Color.PaleGreen
        Me.btn_Help.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btn_Help.Font = New System.Drawing.Font("メイリオ", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn_Help.Image = CType(resources.GetObject("btn_Help.Image"), System.Drawing.Image)
        Me.btn_Help.Location = New System.Drawing.Point(520, 299)
        Me.btn_Help.Name = "btn_Help"
        Me.btn_Help.Size = New System.Drawing.Size(40, 30)
        Me.btn_Help.TabIndex = 56
        Me.ToolTip1.SetToolTip(Me.btn_Help, "ライセンス登録についての説明を表示します。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "重要な画面なので、ぜひお読みくだ" &
        "さい。")
        Me.btn_Help.UseVisualStyleBackColor = False
        '
        'lbl_License_Status
        '
        Me.lbl_License_Status.AutoSize = True
        Me.lbl_License_Status.Location = New System.Drawing.Point(32, 307)
        Me.lbl_License_Status.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl_License_Status.Name = "lbl_License_Status"
        Me.lbl_License_Status.Size = New System.Drawing.Size(92, 15)
        Me.lbl_License_Status.TabIndex = 24
        Me.lbl_License_Status.Text = "License Status"
        Me.lbl_License_Status.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(19, 283)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(88, 15)
        Me.Label5.TabIndex = 25
        Me.Label5.Text = "【ライセンス状態】"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(59, 68)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(104, 18)
        Me.Label6.TabIndex = 26
        Me.Label6.Text = "メールアドレス："
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(119, 104)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(56, 18)
        Me.Label7.TabIndex = 28
        Me.Label7.Text = "（確認）"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(352, 104)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(20, 18)
        Me.Label8.TabIndex = 30
        Me.Label8.Text = "＠"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.DimGray
        Me.Label9.Location = New System.Drawing.Point(381, 24)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(84, 18)
        Me.Label9.TabIndex = 32
        Me.Label9.Text = "（山田 太郎）"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmb_Birth_DD
        '
        Me.cmb_Birth_DD.BackColor = System.Drawing.Color.White
        Me.cmb_Birth_DD.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_Birth_DD.FormattingEnabled = True
        Me.cmb_Birth_DD.Location = New System.Drawing.Point(282, 145)
        Me.cmb_Birth_DD.MaxDropDownItems = 12
        Me.cmb_Birth_DD.Name = "cmb_Birth_DD"
        Me.cmb_Birth_DD.Size = New System.Drawing.Size(60, 23)
        Me.cmb_Birth_DD.TabIndex = 5
        '
        'cmb_Birth_MM
        '
        Me.cmb_Birth_MM.BackColor = System.Drawing.Color.White
        Me.cmb_Birth_MM.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_Birth_MM.FormattingEnabled = True
        Me.cmb_Birth_MM.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12"})
        Me.cmb_Birth_MM.Location = New System.Drawing.Point(189, 145)
        Me.cmb_Birth_MM.MaxDropDownItems = 12
        Me.cmb_Birth_MM.Name = "cmb_Birth_MM"
        Me.cmb_Birth_MM.Size = New System.Drawing.Size(60, 23)
        Me.cmb_Birth_MM.TabIndex = 4
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.Location = New System.Drawing.Point(119, 149)
        Me.Label12.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(56, 18)
        Me.Label12.TabIndex = 53
        Me.Label12.Text = "誕生日："
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.Black
        Me.Label14.Location = New System.Drawing.Point(344, 149)
        Me.Label14.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(20, 18)
        Me.Label14.TabIndex = 55
        Me.Label14.Text = "日"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.Black
        Me.Label13.Location = New System.Drawing.Point(251, 149)
        Me.Label13.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(20, 18)
        Me.Label13.TabIndex = 54
        Me.Label13.Text = "月"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frm_License_Regist
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Snow
        Me.ClientSize = New System.Drawing.Size(572, 347)
        Me.Controls.Add(Me.btn_Help)
        Me.Controls.Add(Me.cmb_Birth_DD)
        Me.Controls.Add(Me.cmb_Birth_MM)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.lbl_License_Status)
        Me.Controls.Add(Me.txt_MailAddress_2_B)
        Me.Controls.Add(Me.txt_MailAddress_2_A)
        Me.Controls.Add(Me.txt_MailAddress_1)
        Me.Controls.Add(Me.txt_Key_3)
        Me.Controls.Add(Me.txt_Key_2)
        Me.Controls.Add(Me.txt_Key_1)
        Me.Controls.Add(Me.txt_UserName_JP)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.lbl_msg)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lbl_Hyphen)
        Me.Controls.Add(Me.pct_Check)
        Me.Controls.Add(Me.btn_Cancel)
        Me.Controls.Add(Me.btn_Regist)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ForeColor = System.Drawing.Color.Black
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(600, 400)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(588, 386)
        Me.Name = "frm_License_Regist"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "DigiCamPartner 2　ライセンス登録"
        CType(Me.pct_Check, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents btn_Regist As Button
    Friend WithEvents btn_Cancel As Button
    Friend WithEvents txt_UserName_JP As TextBox
    Friend WithEvents txt_Key_1 As TextBox
    Friend WithEvents txt_Key_2 As TextBox
    Friend WithEvents txt_Key_3 As TextBox
    Friend WithEvents pct_Check As PictureBox
    Friend WithEvents lbl_Hyphen As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents lbl_msg As Label
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents lbl_License_Status As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents txt_MailAddress_1 As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents txt_MailAddress_2_A As TextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents txt_MailAddress_2_B As TextBox
    Friend WithEvents Label9 As Label
    Friend WithEvents cmb_Birth_DD As System.Windows.Forms.ComboBox
    Friend WithEvents cmb_Birth_MM As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents btn_Help As System.Windows.Forms.Button
End Class
