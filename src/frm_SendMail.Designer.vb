<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_SendMail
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
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_SendMail))
    Me.Label1 = New System.Windows.Forms.Label()
    Me.txt_address_1 = New System.Windows.Forms.TextBox()
    Me.txt_Address_2_B = New System.Windows.Forms.TextBox()
    Me.Label3 = New System.Windows.Forms.Label()
    Me.txt_Address_2_A = New System.Windows.Forms.TextBox()
    Me.Label4 = New System.Windows.Forms.Label()
    Me.btn_Send = New System.Windows.Forms.Button()
    Me.btn_Cancel = New System.Windows.Forms.Button()
    Me.Label5 = New System.Windows.Forms.Label()
    Me.txt_UserName = New System.Windows.Forms.TextBox()
    Me.Label6 = New System.Windows.Forms.Label()
    Me.Label7 = New System.Windows.Forms.Label()
    Me.Label8 = New System.Windows.Forms.Label()
    Me.Label9 = New System.Windows.Forms.Label()
    Me.txt_Memo = New System.Windows.Forms.TextBox()
    Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
    Me.btn_Help = New System.Windows.Forms.Button()
    Me.lbl_Msg = New System.Windows.Forms.Label()
    Me.SuspendLayout()
    '
    'Label1
    '
    Me.Label1.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    Me.Label1.Location = New System.Drawing.Point(29, 19)
    Me.Label1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(525, 92)
    Me.Label1.TabIndex = 0
    Me.Label1.Text = "お問い合わせ・ご要望は DCP2 の作者（青空工房）にメールでご連絡ください。お名前・メールアドレス・内容を入力し、［送信］ボタンをクリックしてください。"
    '
    'txt_address_1
    '
    Me.txt_address_1.ImeMode = System.Windows.Forms.ImeMode.Disable
    Me.txt_address_1.Location = New System.Drawing.Point(46, 175)
    Me.txt_address_1.Margin = New System.Windows.Forms.Padding(2)
    Me.txt_address_1.Name = "txt_address_1"
    Me.txt_address_1.Size = New System.Drawing.Size(396, 33)
    Me.txt_address_1.TabIndex = 1
    Me.ToolTip1.SetToolTip(Me.txt_address_1, "メールアドレス（＠の前まで）を入力してください。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "携帯などではなく、パソコン用のメールアドレスでお願いいたします。")
    '
    'txt_Address_2_B
    '
    Me.txt_Address_2_B.ImeMode = System.Windows.Forms.ImeMode.Disable
    Me.txt_Address_2_B.Location = New System.Drawing.Point(258, 235)
    Me.txt_Address_2_B.Margin = New System.Windows.Forms.Padding(2)
    Me.txt_Address_2_B.Name = "txt_Address_2_B"
    Me.txt_Address_2_B.Size = New System.Drawing.Size(184, 33)
    Me.txt_Address_2_B.TabIndex = 4
    Me.ToolTip1.SetToolTip(Me.txt_Address_2_B, "確認のため、再度、メールアドレス（＠の後の部分）を入力してください。")
    '
    'Label3
    '
    Me.Label3.AutoSize = True
    Me.Label3.Location = New System.Drawing.Point(228, 239)
    Me.Label3.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
    Me.Label3.Name = "Label3"
    Me.Label3.Size = New System.Drawing.Size(29, 25)
    Me.Label3.TabIndex = 5
    Me.Label3.Text = "@"
    '
    'txt_Address_2_A
    '
    Me.txt_Address_2_A.ImeMode = System.Windows.Forms.ImeMode.Disable
    Me.txt_Address_2_A.Location = New System.Drawing.Point(46, 235)
    Me.txt_Address_2_A.Margin = New System.Windows.Forms.Padding(2)
    Me.txt_Address_2_A.Name = "txt_Address_2_A"
    Me.txt_Address_2_A.Size = New System.Drawing.Size(180, 33)
    Me.txt_Address_2_A.TabIndex = 3
    Me.txt_Address_2_A.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    Me.ToolTip1.SetToolTip(Me.txt_Address_2_A, "確認のため、再度、メールアドレス（＠の前の部分）を入力してください。")
    '
    'Label4
    '
    Me.Label4.AutoSize = True
    Me.Label4.Font = New System.Drawing.Font("メイリオ", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    Me.Label4.Location = New System.Drawing.Point(46, 212)
    Me.Label4.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
    Me.Label4.Name = "Label4"
    Me.Label4.Size = New System.Drawing.Size(108, 21)
    Me.Label4.TabIndex = 6
    Me.Label4.Text = "確認（再入力）"
    '
    'btn_Send
    '
    Me.btn_Send.BackColor = System.Drawing.Color.PaleGreen
    Me.btn_Send.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    Me.btn_Send.Location = New System.Drawing.Point(295, 602)
    Me.btn_Send.Margin = New System.Windows.Forms.Padding(2)
    Me.btn_Send.Name = "btn_Send"
    Me.btn_Send.Size = New System.Drawing.Size(110, 30)
    Me.btn_Send.TabIndex = 6
    Me.btn_Send.Text = "送信"
    Me.ToolTip1.SetToolTip(Me.btn_Send, "メールを送信します。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "数日以内に青空工房からご返事を差し上げます。")
    Me.btn_Send.UseVisualStyleBackColor = False
    '
    'btn_Cancel
    '
    Me.btn_Cancel.BackColor = System.Drawing.Color.PaleGreen
    Me.btn_Cancel.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    Me.btn_Cancel.Location = New System.Drawing.Point(435, 602)
    Me.btn_Cancel.Margin = New System.Windows.Forms.Padding(2)
    Me.btn_Cancel.Name = "btn_Cancel"
    Me.btn_Cancel.Size = New System.Drawing.Size(110, 30)
    Me.btn_Cancel.TabIndex = 7
    Me.btn_Cancel.Text = "キャンセル"
    Me.btn_Cancel.UseVisualStyleBackColor = False
    '
    'Label5
    '
    Me.Label5.AutoSize = True
    Me.Label5.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    Me.Label5.Location = New System.Drawing.Point(45, 110)
    Me.Label5.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
    Me.Label5.Name = "Label5"
    Me.Label5.Size = New System.Drawing.Size(55, 23)
    Me.Label5.TabIndex = 1
    Me.Label5.Text = "お名前"
    '
    'txt_UserName
    '
    Me.txt_UserName.ImeMode = System.Windows.Forms.ImeMode.[On]
    Me.txt_UserName.Location = New System.Drawing.Point(102, 105)
    Me.txt_UserName.Margin = New System.Windows.Forms.Padding(2)
    Me.txt_UserName.Name = "txt_UserName"
    Me.txt_UserName.Size = New System.Drawing.Size(233, 33)
    Me.txt_UserName.TabIndex = 0
    Me.ToolTip1.SetToolTip(Me.txt_UserName, "お名前を入力してください。")
    '
    'Label6
    '
    Me.Label6.AutoSize = True
    Me.Label6.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    Me.Label6.Location = New System.Drawing.Point(46, 151)
    Me.Label6.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
    Me.Label6.Name = "Label6"
    Me.Label6.Size = New System.Drawing.Size(115, 23)
    Me.Label6.TabIndex = 3
    Me.Label6.Text = "メールアドレス"
    '
    'Label7
    '
    Me.Label7.AutoSize = True
    Me.Label7.Location = New System.Drawing.Point(338, 109)
    Me.Label7.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
    Me.Label7.Name = "Label7"
    Me.Label7.Size = New System.Drawing.Size(29, 25)
    Me.Label7.TabIndex = 11
    Me.Label7.Text = "様"
    '
    'Label8
    '
    Me.Label8.Font = New System.Drawing.Font("メイリオ", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    Me.Label8.ForeColor = System.Drawing.Color.Blue
    Me.Label8.Location = New System.Drawing.Point(29, 654)
    Me.Label8.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
    Me.Label8.Name = "Label8"
    Me.Label8.Size = New System.Drawing.Size(516, 84)
    Me.Label8.TabIndex = 14
    Me.Label8.Text = "【個人情報保護】" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　　お送り頂いた情報は、DCP2 の品質向上を目的として使用いたします。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　　それ以外の目的では使用い" & _
    "たしません。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　　また、情報を第三者に渡すこともありません。　（青空工房）"
    '
    'Label9
    '
    Me.Label9.AutoSize = True
    Me.Label9.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    Me.Label9.Location = New System.Drawing.Point(46, 285)
    Me.Label9.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
    Me.Label9.Name = "Label9"
    Me.Label9.Size = New System.Drawing.Size(40, 23)
    Me.Label9.TabIndex = 9
    Me.Label9.Text = "内容"
    '
    'txt_Memo
    '
    Me.txt_Memo.AcceptsReturn = True
    Me.txt_Memo.ImeMode = System.Windows.Forms.ImeMode.[On]
    Me.txt_Memo.Location = New System.Drawing.Point(46, 308)
    Me.txt_Memo.Margin = New System.Windows.Forms.Padding(2)
    Me.txt_Memo.MaxLength = 1000
    Me.txt_Memo.Multiline = True
    Me.txt_Memo.Name = "txt_Memo"
    Me.txt_Memo.Size = New System.Drawing.Size(500, 270)
    Me.txt_Memo.TabIndex = 5
    Me.ToolTip1.SetToolTip(Me.txt_Memo, "青空工房への連絡事項などを入力してください。")
    '
    'btn_Help
    '
    Me.btn_Help.BackColor = System.Drawing.Color.PaleGreen
    Me.btn_Help.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
    Me.btn_Help.Font = New System.Drawing.Font("メイリオ", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    Me.btn_Help.Image = My.Resources.Resources.Help_6mm
    Me.btn_Help.Location = New System.Drawing.Point(46, 602)
    Me.btn_Help.Margin = New System.Windows.Forms.Padding(2)
    Me.btn_Help.Name = "btn_Help"
    Me.btn_Help.Size = New System.Drawing.Size(40, 30)
    Me.btn_Help.TabIndex = 15
    Me.ToolTip1.SetToolTip(Me.btn_Help, "本ソフトについての質問・要望をメールでお知らせください。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "詳細はヘルプをご参照ください。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
    Me.btn_Help.UseVisualStyleBackColor = False
    '
    'lbl_Msg
    '
    Me.lbl_Msg.AutoSize = True
    Me.lbl_Msg.BackColor = System.Drawing.Color.LightGoldenrodYellow
    Me.lbl_Msg.Font = New System.Drawing.Font("メイリオ", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    Me.lbl_Msg.ForeColor = System.Drawing.Color.Red
    Me.lbl_Msg.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.lbl_Msg.Location = New System.Drawing.Point(55, 567)
    Me.lbl_Msg.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
    Me.lbl_Msg.Name = "lbl_Msg"
    Me.lbl_Msg.Size = New System.Drawing.Size(391, 25)
    Me.lbl_Msg.TabIndex = 13
    Me.lbl_Msg.Text = "メールを送信中です。10秒ほどお待ちください。"
    Me.lbl_Msg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'frm_SendMail
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
    Me.BackColor = System.Drawing.Color.WhiteSmoke
    Me.ClientSize = New System.Drawing.Size(582, 752)
    Me.Controls.Add(Me.btn_Help)
    Me.Controls.Add(Me.lbl_Msg)
    Me.Controls.Add(Me.txt_Address_2_A)
    Me.Controls.Add(Me.txt_UserName)
    Me.Controls.Add(Me.txt_Address_2_B)
    Me.Controls.Add(Me.txt_address_1)
    Me.Controls.Add(Me.txt_Memo)
    Me.Controls.Add(Me.Label9)
    Me.Controls.Add(Me.Label8)
    Me.Controls.Add(Me.Label7)
    Me.Controls.Add(Me.Label6)
    Me.Controls.Add(Me.Label5)
    Me.Controls.Add(Me.btn_Cancel)
    Me.Controls.Add(Me.btn_Send)
    Me.Controls.Add(Me.Label4)
    Me.Controls.Add(Me.Label1)
    Me.Controls.Add(Me.Label3)
    Me.Font = New System.Drawing.Font("メイリオ", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "frm_SendMail"
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.Text = "青空工房への連絡"
    Me.TopMost = True
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Friend WithEvents Label1 As Windows.Forms.Label
  Friend WithEvents txt_address_1 As Windows.Forms.TextBox
  Friend WithEvents txt_Address_2_B As Windows.Forms.TextBox
  Friend WithEvents Label3 As Windows.Forms.Label
  Friend WithEvents txt_Address_2_A As Windows.Forms.TextBox
  Friend WithEvents Label4 As Windows.Forms.Label
  Friend WithEvents btn_Send As Windows.Forms.Button
  Friend WithEvents btn_Cancel As Windows.Forms.Button
  Friend WithEvents Label5 As Windows.Forms.Label
  Friend WithEvents txt_UserName As Windows.Forms.TextBox
  Friend WithEvents Label6 As Windows.Forms.Label
  Friend WithEvents Label7 As Windows.Forms.Label
  Friend WithEvents Label8 As Windows.Forms.Label
  Friend WithEvents Label9 As Windows.Forms.Label
  Friend WithEvents txt_Memo As Windows.Forms.TextBox
  Friend WithEvents ToolTip1 As Windows.Forms.ToolTip
  Friend WithEvents lbl_Msg As Windows.Forms.Label
  Friend WithEvents btn_Help As Windows.Forms.Button
End Class
