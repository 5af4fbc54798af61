<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_LiveUpdate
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_LiveUpdate))
        Me.btn_Execute_Update = New System.Windows.Forms.Button()
        Me.lbl_msg = New System.Windows.Forms.Label()
        Me.btn_Quit = New System.Windows.Forms.Button()
        Me.Process1 = New System.Diagnostics.Process()
        Me.lbl_Version = New System.Windows.Forms.Label()
        Me.btn_Help = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.SuspendLayout()
        '
        'btn_Execute_Update
        '
        Me.btn_Execute_Update.BackColor = System.Drawing.Color.PaleGreen
        Me.btn_Execute_Update.Enabled = False
        Me.btn_Execute_Update.Font = New System.Drawing.Font("メイリオ", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn_Execute_Update.Location = New System.Drawing.Point(123, 121)
        Me.btn_Execute_Update.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btn_Execute_Update.Name = "btn_Execute_Update"
        Me.btn_Execute_Update.Size = New System.Drawing.Size(64, 22)
        Me.btn_Execute_Update.TabIndex = 10
        Me.btn_Execute_Update.Text = "実 行"
        Me.btn_Execute_Update.UseVisualStyleBackColor = False
        '
        'lbl_msg
        '
        Me.lbl_msg.BackColor = System.Drawing.Color.Transparent
        Me.lbl_msg.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl_msg.ForeColor = System.Drawing.Color.Black
        Me.lbl_msg.Location = New System.Drawing.Point(20, 14)
        Me.lbl_msg.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl_msg.Name = "lbl_msg"
        Me.lbl_msg.Size = New System.Drawing.Size(250, 46)
        Me.lbl_msg.TabIndex = 9
        Me.lbl_msg.Text = "lbl_msg"
        Me.lbl_msg.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btn_Quit
        '
        Me.btn_Quit.BackColor = System.Drawing.Color.PaleGreen
        Me.btn_Quit.Font = New System.Drawing.Font("メイリオ", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn_Quit.Location = New System.Drawing.Point(206, 121)
        Me.btn_Quit.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btn_Quit.Name = "btn_Quit"
        Me.btn_Quit.Size = New System.Drawing.Size(64, 22)
        Me.btn_Quit.TabIndex = 11
        Me.btn_Quit.Text = "終了"
        Me.btn_Quit.UseVisualStyleBackColor = False
        '
        'Process1
        '
        Me.Process1.StartInfo.Domain = ""
        Me.Process1.StartInfo.LoadUserProfile = False
        Me.Process1.StartInfo.Password = Nothing
        Me.Process1.StartInfo.StandardErrorEncoding = Nothing
        Me.Process1.StartInfo.StandardOutputEncoding = Nothing
        Me.Process1.StartInfo.UserName = ""
        Me.Process1.SynchronizingObject = Me
        '
        'lbl_Version
        '
        Me.lbl_Version.BackColor = System.Drawing.Color.Transparent
        Me.lbl_Version.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl_Version.ForeColor = System.Drawing.Color.Black
        Me.lbl_Version.Location = New System.Drawing.Point(21, 60)
        Me.lbl_Version.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl_Version.Name = "lbl_Version"
        Me.lbl_Version.Size = New System.Drawing.Size(250, 50)
        Me.lbl_Version.TabIndex = 12
        Me.lbl_Version.Text = "lbl_Version"
        Me.lbl_Version.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btn_Help
        '
        Me.btn_Help.BackColor = System.Drawing.Color.PaleGreen
        Me.btn_Help.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btn_Help.Font = New System.Drawing.Font("メイリオ", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn_Help.Image = My.Resources.Resources.Help_6mm
        Me.btn_Help.Location = New System.Drawing.Point(22, 120)
        Me.btn_Help.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.btn_Help.Name = "btn_Help"
        Me.btn_Help.Size = New System.Drawing.Size(32, 24)
        Me.btn_Help.TabIndex = 13
        Me.ToolTip1.SetToolTip(Me.btn_Help, "DCP2 は簡単にアップデートできます。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "説明するまでもないのですが、ヘルプをご用意い" &
        "たしました。")
        Me.btn_Help.UseVisualStyleBackColor = False
        '
        'frm_LiveUpdate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Honeydew
        Me.ClientSize = New System.Drawing.Size(284, 152)
        Me.Controls.Add(Me.btn_Help)
        Me.Controls.Add(Me.lbl_Version)
        Me.Controls.Add(Me.btn_Execute_Update)
        Me.Controls.Add(Me.lbl_msg)
        Me.Controls.Add(Me.btn_Quit)
        Me.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_LiveUpdate"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "DCP2 ライブアップデート"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents btn_Execute_Update As Button
    Friend WithEvents lbl_msg As Label
    Friend WithEvents btn_Quit As Button
    Friend WithEvents lbl_Version As Label
    Public WithEvents Process1 As System.Diagnostics.Process
    Friend WithEvents btn_Help As Button
    Friend WithEvents ToolTip1 As ToolTip
End Class
