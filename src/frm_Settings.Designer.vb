<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_Settings
    Inherits System.Windows.Forms.Form

    'Form1 overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Settings))
        Me.grp_Settings_StartImage = New System.Windows.Forms.GroupBox()
        Me.rbt_StartImage_Manual = New System.Windows.Forms.RadioButton()
        Me.rbt_StartImage_Auto = New System.Windows.Forms.RadioButton()
        Me.pct_StartImage = New System.Windows.Forms.PictureBox()
        Me.lbl_Option_StartImage = New System.Windows.Forms.Label()
        Me.grp_Settings_StartFolder = New System.Windows.Forms.GroupBox()
        Me.rbt_StartFolder_Manual = New System.Windows.Forms.RadioButton()
        Me.rbt_StartFolder_Auto = New System.Windows.Forms.RadioButton()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.btn_Cancel = New System.Windows.Forms.Button()
        Me.btn_Save = New System.Windows.Forms.Button()
        Me.grp_Settings_Resize = New System.Windows.Forms.GroupBox()
        Me.txt_Resize_FileSize = New System.Windows.Forms.TextBox()
        Me.txt_Resize_Pixel = New System.Windows.Forms.TextBox()
        Me.txt_Resize_Ratio = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btn_Help = New System.Windows.Forms.Button()
        Me.rbt_Exif_Confirm = New System.Windows.Forms.RadioButton()
        Me.rbt_GPS_Delete = New System.Windows.Forms.RadioButton()
        Me.rbt_GPS_Save = New System.Windows.Forms.RadioButton()
        Me.rbt_Desktop_ShortCut_Yes = New System.Windows.Forms.RadioButton()
        Me.rbt_Desktop_ShortCut_No = New System.Windows.Forms.RadioButton()
        Me.grp_GPS_Info = New System.Windows.Forms.GroupBox()
        Me.grp_ShortCut = New System.Windows.Forms.GroupBox()
        Me.grp_Image_Quality = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmb_Image_Quality = New System.Windows.Forms.ComboBox()
        Me.grp_Settings_StartImage.SuspendLayout()
        CType(Me.pct_StartImage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grp_Settings_StartFolder.SuspendLayout()
        Me.grp_Settings_Resize.SuspendLayout()
        Me.grp_GPS_Info.SuspendLayout()
        Me.grp_ShortCut.SuspendLayout()
        Me.grp_Image_Quality.SuspendLayout()
        Me.SuspendLayout()
        '
        'grp_Settings_StartImage
        '
        Me.grp_Settings_StartImage.Controls.Add(Me.rbt_StartImage_Manual)
        Me.grp_Settings_StartImage.Controls.Add(Me.rbt_StartImage_Auto)
        Me.grp_Settings_StartImage.Controls.Add(Me.pct_StartImage)
        Me.grp_Settings_StartImage.Controls.Add(Me.lbl_Option_StartImage)
        Me.grp_Settings_StartImage.Location = New System.Drawing.Point(10, 10)
        Me.grp_Settings_StartImage.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.grp_Settings_StartImage.Name = "grp_Settings_StartImage"
        Me.grp_Settings_StartImage.Padding = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.grp_Settings_StartImage.Size = New System.Drawing.Size(410, 140)
        Me.grp_Settings_StartImage.TabIndex = 0
        Me.grp_Settings_StartImage.TabStop = False
        Me.grp_Settings_StartImage.Text = "スタート画像"
        '
        'rbt_StartImage_Manual
        '
        Me.rbt_StartImage_Manual.AutoSize = True
        Me.rbt_StartImage_Manual.Location = New System.Drawing.Point(40, 90)
        Me.rbt_StartImage_Manual.Name = "rbt_StartImage_Manual"
        Me.rbt_StartImage_Manual.Size = New System.Drawing.Size(86, 22)
        Me.rbt_StartImage_Manual.TabIndex = 5
        Me.rbt_StartImage_Manual.TabStop = True
        Me.rbt_StartImage_Manual.Text = "自分で選択"
        Me.rbt_StartImage_Manual.UseVisualStyleBackColor = True
        '
        'rbt_StartImage_Auto
        '
        Me.rbt_StartImage_Auto.AutoSize = True
        Me.rbt_StartImage_Auto.Location = New System.Drawing.Point(40, 60)
        Me.rbt_StartImage_Auto.Name = "rbt_StartImage_Auto"
        Me.rbt_StartImage_Auto.Size = New System.Drawing.Size(150, 22)
        Me.rbt_StartImage_Auto.TabIndex = 4
        Me.rbt_StartImage_Auto.TabStop = True
        Me.rbt_StartImage_Auto.Text = "自動（System Auto）"
        Me.rbt_StartImage_Auto.UseVisualStyleBackColor = True
        '
        'pct_StartImage
        '
        Me.pct_StartImage.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.pct_StartImage.Location = New System.Drawing.Point(200, 20)
        Me.pct_StartImage.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.pct_StartImage.Name = "pct_StartImage"
        Me.pct_StartImage.Size = New System.Drawing.Size(200, 112)
        Me.pct_StartImage.TabIndex = 3
        Me.pct_StartImage.TabStop = False
        '
        'lbl_Option_StartImage
        '
        Me.lbl_Option_StartImage.AutoSize = True
        Me.lbl_Option_StartImage.ForeColor = System.Drawing.Color.Black
        Me.lbl_Option_StartImage.Location = New System.Drawing.Point(20, 30)
        Me.lbl_Option_StartImage.Name = "lbl_Option_StartImage"
        Me.lbl_Option_StartImage.Size = New System.Drawing.Size(128, 18)
        Me.lbl_Option_StartImage.TabIndex = 1
        Me.lbl_Option_StartImage.Text = "起動時に表示する画像"
        '
        'grp_Settings_StartFolder
        '
        Me.grp_Settings_StartFolder.Controls.Add(Me.rbt_StartFolder_Manual)
        Me.grp_Settings_StartFolder.Controls.Add(Me.rbt_StartFolder_Auto)
        Me.grp_Settings_StartFolder.Location = New System.Drawing.Point(10, 160)
        Me.grp_Settings_StartFolder.Name = "grp_Settings_StartFolder"
        Me.grp_Settings_StartFolder.Size = New System.Drawing.Size(410, 85)
        Me.grp_Settings_StartFolder.TabIndex = 1
        Me.grp_Settings_StartFolder.TabStop = False
        Me.grp_Settings_StartFolder.Text = "スタートフォルダー"
        '
        'rbt_StartFolder_Manual
        '
        Me.rbt_StartFolder_Manual.AutoSize = True
        Me.rbt_StartFolder_Manual.Location = New System.Drawing.Point(40, 25)
        Me.rbt_StartFolder_Manual.Name = "rbt_StartFolder_Manual"
        Me.rbt_StartFolder_Manual.Size = New System.Drawing.Size(194, 22)
        Me.rbt_StartFolder_Manual.TabIndex = 0
        Me.rbt_StartFolder_Manual.TabStop = True
        Me.rbt_StartFolder_Manual.Text = "起動後にフォルダーを選択する"
        Me.ToolTip1.SetToolTip(Me.rbt_StartFolder_Manual, "起動時にフォルダーを選択するようにします。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "（自動的にフォルダーが開" &
        "くことはありません）")
        Me.rbt_StartFolder_Manual.UseVisualStyleBackColor = True
        '
        'rbt_StartFolder_Auto
        '
        Me.rbt_StartFolder_Auto.AutoSize = True
        Me.rbt_StartFolder_Auto.Location = New System.Drawing.Point(40, 55)
        Me.rbt_StartFolder_Auto.Name = "rbt_StartFolder_Auto"
        Me.rbt_StartFolder_Auto.Size = New System.Drawing.Size(242, 22)
        Me.rbt_StartFolder_Auto.TabIndex = 1
        Me.rbt_StartFolder_Auto.TabStop = True
        Me.rbt_StartFolder_Auto.Text = "前回使用したフォルダーを自動的に開く"
        Me.ToolTip1.SetToolTip(Me.rbt_StartFolder_Auto, "起動時に、前回使用したフォルダーを自動的に開きます。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        Me.rbt_StartFolder_Auto.UseVisualStyleBackColor = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'btn_Cancel
        '
        Me.btn_Cancel.BackColor = System.Drawing.Color.PaleGreen
        Me.btn_Cancel.Image = CType(resources.GetObject("btn_Cancel.Image"), System.Drawing.Image)
        Me.btn_Cancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn_Cancel.Location = New System.Drawing.Point(287, 609)
        Me.btn_Cancel.Name = "btn_Cancel"
        Me.btn_Cancel.Size = New System.Drawing.Size(130, 32)
        Me.btn_Cancel.TabIndex = 6
        Me.btn_Cancel.Text = "　 キャンセル"
        Me.ToolTip1.SetToolTip(Me.btn_Cancel, "上記の値をキャンセル（破棄）します。")
        Me.btn_Cancel.UseVisualStyleBackColor = False
        '
        'btn_Save
        '
        Me.btn_Save.BackColor = System.Drawing.Color.PaleGreen
        Me.btn_Save.Image = CType(resources.GetObject("btn_Save.Image"), System.Drawing.Image)
        Me.btn_Save.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn_Save.Location = New System.Drawing.Point(135, 609)
        Me.btn_Save.Name = "btn_Save"
        Me.btn_Save.Size = New System.Drawing.Size(130, 32)
        Me.btn_Save.TabIndex = 5
        Me.btn_Save.Text = "　保存"
        Me.ToolTip1.SetToolTip(Me.btn_Save, "指定した内容を保存します。")
        Me.btn_Save.UseVisualStyleBackColor = False
        '
        'grp_Settings_Resize
        '
        Me.grp_Settings_Resize.Controls.Add(Me.txt_Resize_FileSize)
        Me.grp_Settings_Resize.Controls.Add(Me.txt_Resize_Pixel)
        Me.grp_Settings_Resize.Controls.Add(Me.txt_Resize_Ratio)
        Me.grp_Settings_Resize.Controls.Add(Me.Label3)
        Me.grp_Settings_Resize.Controls.Add(Me.Label2)
        Me.grp_Settings_Resize.Controls.Add(Me.Label1)
        Me.grp_Settings_Resize.Location = New System.Drawing.Point(10, 255)
        Me.grp_Settings_Resize.Name = "grp_Settings_Resize"
        Me.grp_Settings_Resize.Size = New System.Drawing.Size(410, 120)
        Me.grp_Settings_Resize.TabIndex = 2
        Me.grp_Settings_Resize.TabStop = False
        Me.grp_Settings_Resize.Text = "リサイズ（標準にする値）"
        '
        'txt_Resize_FileSize
        '
        Me.txt_Resize_FileSize.Font = New System.Drawing.Font("メイリオ", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txt_Resize_FileSize.Location = New System.Drawing.Point(200, 86)
        Me.txt_Resize_FileSize.Name = "txt_Resize_FileSize"
        Me.txt_Resize_FileSize.Size = New System.Drawing.Size(80, 23)
        Me.txt_Resize_FileSize.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.txt_Resize_FileSize, "入力した値を標準のファイルサイズにします。")
        '
        'txt_Resize_Pixel
        '
        Me.txt_Resize_Pixel.Font = New System.Drawing.Font("メイリオ", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txt_Resize_Pixel.Location = New System.Drawing.Point(200, 56)
        Me.txt_Resize_Pixel.Name = "txt_Resize_Pixel"
        Me.txt_Resize_Pixel.Size = New System.Drawing.Size(80, 23)
        Me.txt_Resize_Pixel.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txt_Resize_Pixel, "入力した値を標準のピクセル数にします。")
        '
        'txt_Resize_Ratio
        '
        Me.txt_Resize_Ratio.Font = New System.Drawing.Font("メイリオ", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txt_Resize_Ratio.Location = New System.Drawing.Point(200, 26)
        Me.txt_Resize_Ratio.Name = "txt_Resize_Ratio"
        Me.txt_Resize_Ratio.Size = New System.Drawing.Size(80, 23)
        Me.txt_Resize_Ratio.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txt_Resize_Ratio, "入力した値を標準の縮小率にします。")
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(40, 88)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(132, 18)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "ファイルサイズ（KB）"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(40, 58)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(116, 18)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "ピクセル数（長辺）"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(40, 28)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 18)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "縮小率（%）"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btn_Help
        '
        Me.btn_Help.BackColor = System.Drawing.Color.PaleGreen
        Me.btn_Help.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btn_Help.Font = New System.Drawing.Font("メイリオ", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn_Help.Image = My.Resources.Resources.Help_6mm
        Me.btn_Help.Location = New System.Drawing.Point(10, 610)
        Me.btn_Help.Name = "btn_Help"
        Me.btn_Help.Size = New System.Drawing.Size(40, 30)
        Me.btn_Help.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.btn_Help, "設定（カスタマイズ）すれば、本ソフトはさらに使いやすくなります。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "このボタンをク" &
        "リックして、解説をお読みください。")
        Me.btn_Help.UseVisualStyleBackColor = False
        '
        'rbt_Exif_Confirm
        '
        Me.rbt_Exif_Confirm.AutoSize = True
        Me.rbt_Exif_Confirm.Location = New System.Drawing.Point(235, 23)
        Me.rbt_Exif_Confirm.Name = "rbt_Exif_Confirm"
        Me.rbt_Exif_Confirm.Size = New System.Drawing.Size(98, 22)
        Me.rbt_Exif_Confirm.TabIndex = 2
        Me.rbt_Exif_Confirm.TabStop = True
        Me.rbt_Exif_Confirm.Text = "都度確認する"
        Me.ToolTip1.SetToolTip(Me.rbt_Exif_Confirm, "画像に含まれる GPS 情報を" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "「削除するか／残す" &
        "か」都度確認します。")
        Me.rbt_Exif_Confirm.UseVisualStyleBackColor = True
        '
        'rbt_GPS_Delete
        '
        Me.rbt_GPS_Delete.AutoSize = True
        Me.rbt_GPS_Delete.Location = New System.Drawing.Point(40, 23)
        Me.rbt_GPS_Delete.Name = "rbt_GPS_Delete"
        Me.rbt_GPS_Delete.Size = New System.Drawing.Size(74, 22)
        Me.rbt_GPS_Delete.TabIndex = 0
        Me.rbt_GPS_Delete.TabStop = True
        Me.rbt_GPS_Delete.Text = "削除する"
        Me.ToolTip1.SetToolTip(Me.rbt_GPS_Delete, "個人情報保護のため" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "画像に含まれる GSP 情報を削除します。")
        Me.rbt_GPS_Delete.UseVisualStyleBackColor = True
        '
        'rbt_GPS_Save
        '
        Me.rbt_GPS_Save.AutoSize = True
        Me.rbt_GPS_Save.Location = New System.Drawing.Point(150, 23)
        Me.rbt_GPS_Save.Name = "rbt_GPS_Save"
        Me.rbt_GPS_Save.Size = New System.Drawing.Size(50, 22)
        Me.rbt_GPS_Save.TabIndex = 1
        Me.rbt_GPS_Save.TabStop = True
        Me.rbt_GPS_Save.Text = "残す"
        Me.ToolTip1.SetToolTip(Me.rbt_GPS_Save, "画像に含まれる GPS 情報を残します（削除しません）。")
        Me.rbt_GPS_Save.UseVisualStyleBackColor = True
        '
        'rbt_Desktop_ShortCut_Yes
        '
        Me.rbt_Desktop_ShortCut_Yes.AutoSize = True
        Me.rbt_Desktop_ShortCut_Yes.Location = New System.Drawing.Point(40, 23)
        Me.rbt_Desktop_ShortCut_Yes.Name = "rbt_Desktop_ShortCut_Yes"
        Me.rbt_Desktop_ShortCut_Yes.Size = New System.Drawing.Size(50, 22)
        Me.rbt_Desktop_ShortCut_Yes.TabIndex = 0
        Me.rbt_Desktop_ShortCut_Yes.TabStop = True
        Me.rbt_Desktop_ShortCut_Yes.Text = "作る"
        Me.ToolTip1.SetToolTip(Me.rbt_Desktop_ShortCut_Yes, "デスクトップに DCP2 のショートカット・アイコンを作ります。")
        Me.rbt_Desktop_ShortCut_Yes.UseVisualStyleBackColor = True
        '
        'rbt_Desktop_ShortCut_No
        '
        Me.rbt_Desktop_ShortCut_No.AutoSize = True
        Me.rbt_Desktop_ShortCut_No.Location = New System.Drawing.Point(150, 23)
        Me.rbt_Desktop_ShortCut_No.Name = "rbt_Desktop_ShortCut_No"
        Me.rbt_Desktop_ShortCut_No.Size = New System.Drawing.Size(74, 22)
        Me.rbt_Desktop_ShortCut_No.TabIndex = 1
        Me.rbt_Desktop_ShortCut_No.TabStop = True
        Me.rbt_Desktop_ShortCut_No.Text = "作らない"
        Me.ToolTip1.SetToolTip(Me.rbt_Desktop_ShortCut_No, "デスクトップに DCP2 のショートカット・アイコンを作りません。")
        Me.rbt_Desktop_ShortCut_No.UseVisualStyleBackColor = True
        '
        'grp_GPS_Info
        '
        Me.grp_GPS_Info.Controls.Add(Me.rbt_Exif_Confirm)
        Me.grp_GPS_Info.Controls.Add(Me.rbt_GPS_Delete)
        Me.grp_GPS_Info.Controls.Add(Me.rbt_GPS_Save)
        Me.grp_GPS_Info.Location = New System.Drawing.Point(10, 540)
        Me.grp_GPS_Info.Name = "grp_GPS_Info"
        Me.grp_GPS_Info.Size = New System.Drawing.Size(410, 55)
        Me.grp_GPS_Info.TabIndex = 3
        Me.grp_GPS_Info.TabStop = False
        Me.grp_GPS_Info.Text = "GPS 位置情報（個人情報）"
        '
        'grp_ShortCut
        '
        Me.grp_ShortCut.Controls.Add(Me.rbt_Desktop_ShortCut_Yes)
        Me.grp_ShortCut.Controls.Add(Me.rbt_Desktop_ShortCut_No)
        Me.grp_ShortCut.Location = New System.Drawing.Point(10, 385)
        Me.grp_ShortCut.Name = "grp_ShortCut"
        Me.grp_ShortCut.Size = New System.Drawing.Size(410, 55)
        Me.grp_ShortCut.TabIndex = 7
        Me.grp_ShortCut.TabStop = False
        Me.grp_ShortCut.Text = "デスクトップ・ショートカット"
        '
        'grp_Image_Quality
        '
        Me.grp_Image_Quality.Controls.Add(Me.Label4)
        Me.grp_Image_Quality.Controls.Add(Me.cmb_Image_Quality)
        Me.grp_Image_Quality.Location = New System.Drawing.Point(10, 450)
        Me.grp_Image_Quality.Name = "grp_Image_Quality"
        Me.grp_Image_Quality.Size = New System.Drawing.Size(410, 80)
        Me.grp_Image_Quality.TabIndex = 8
        Me.grp_Image_Quality.TabStop = False
        Me.grp_Image_Quality.Text = "画質（サムネイル・拡大画像・印刷画像）"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("メイリオ", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.DimGray
        Me.Label4.Location = New System.Drawing.Point(152, 25)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(250, 51)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "数字を大きくすると、より高画質になりますが、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "より大くのメモリーが" &
    "必要になります。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "（設定は次回起動時に有効になります）"
        '
        'cmb_Image_Quality
        '
        Me.cmb_Image_Quality.FormattingEnabled = True
        Me.cmb_Image_Quality.Items.AddRange(New Object() {"10 %", "20 %", "30 %", "40 %", "50 %"})
        Me.cmb_Image_Quality.Location = New System.Drawing.Point(40, 29)
        Me.cmb_Image_Quality.Name = "cmb_Image_Quality"
        Me.cmb_Image_Quality.Size = New System.Drawing.Size(80, 26)
        Me.cmb_Image_Quality.TabIndex = 0
        '
        'frm_Settings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(434, 651)
        Me.Controls.Add(Me.grp_Image_Quality)
        Me.Controls.Add(Me.grp_ShortCut)
        Me.Controls.Add(Me.grp_GPS_Info)
        Me.Controls.Add(Me.btn_Help)
        Me.Controls.Add(Me.grp_Settings_Resize)
        Me.Controls.Add(Me.btn_Cancel)
        Me.Controls.Add(Me.btn_Save)
        Me.Controls.Add(Me.grp_Settings_StartFolder)
        Me.Controls.Add(Me.grp_Settings_StartImage)
        Me.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(450, 690)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(450, 690)
        Me.Name = "frm_Settings"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "設定（カスタマイズ）"
        Me.grp_Settings_StartImage.ResumeLayout(False)
        Me.grp_Settings_StartImage.PerformLayout()
        CType(Me.pct_StartImage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grp_Settings_StartFolder.ResumeLayout(False)
        Me.grp_Settings_StartFolder.PerformLayout()
        Me.grp_Settings_Resize.ResumeLayout(False)
        Me.grp_Settings_Resize.PerformLayout()
        Me.grp_GPS_Info.ResumeLayout(False)
        Me.grp_GPS_Info.PerformLayout()
        Me.grp_ShortCut.ResumeLayout(False)
        Me.grp_ShortCut.PerformLayout()
        Me.grp_Image_Quality.ResumeLayout(False)
        Me.grp_Image_Quality.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grp_Settings_StartImage As System.Windows.Forms.GroupBox
    Friend WithEvents pct_StartImage As System.Windows.Forms.PictureBox
    Friend WithEvents lbl_Option_StartImage As System.Windows.Forms.Label
    Friend WithEvents grp_Settings_StartFolder As System.Windows.Forms.GroupBox
    Friend WithEvents rbt_StartFolder_Manual As System.Windows.Forms.RadioButton
    Friend WithEvents rbt_StartFolder_Auto As System.Windows.Forms.RadioButton
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents btn_Save As System.Windows.Forms.Button
    Friend WithEvents grp_Settings_Resize As GroupBox
    Friend WithEvents txt_Resize_FileSize As TextBox
    Friend WithEvents txt_Resize_Pixel As TextBox
    Friend WithEvents txt_Resize_Ratio As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents btn_Help As Button
    Friend WithEvents grp_GPS_Info As GroupBox
    Friend WithEvents rbt_Exif_Confirm As RadioButton
    Friend WithEvents rbt_GPS_Delete As RadioButton
    Friend WithEvents rbt_GPS_Save As RadioButton
    Friend WithEvents grp_ShortCut As GroupBox
    Friend WithEvents rbt_Desktop_ShortCut_Yes As RadioButton
    Friend WithEvents rbt_Desktop_ShortCut_No As RadioButton
    Friend WithEvents rbt_StartImage_Manual As RadioButton
    Friend WithEvents rbt_StartImage_Auto As RadioButton
    Friend WithEvents grp_Image_Quality As GroupBox
    Friend WithEvents Label4 As Label
    Friend WithEvents cmb_Image_Quality As ComboBox
End Class
