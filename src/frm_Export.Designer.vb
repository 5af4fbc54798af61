<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_Export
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Export))
        Me.btn_Export = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.rbt_HTML = New System.Windows.Forms.RadioButton()
        Me.rbt_XML = New System.Windows.Forms.RadioButton()
        Me.rbt_CSV = New System.Windows.Forms.RadioButton()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btn_Help = New System.Windows.Forms.Button()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.Process1 = New System.Diagnostics.Process()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgv_Export = New System.Windows.Forms.DataGridView()
        Me.f_00_path = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.f_01_FileName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.f_02_FileSize = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.f_03_FileDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.f_04_ImageWidth = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.f_05_ImageHeight = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.f_06_Exif_XDimension = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.f_07_Exif_YDimension = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.f_08_Exif_OriginalDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.f_09_Exif_ImageOrientation = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.f_10_Exif_Version = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.f_11_Exif_ImageWidth = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.f_12_Exif_ImageHeight = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.f_13_Exif_Make = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.f_14_Exif_Model = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.f_15_Exif_ISO = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.f_16_Exif_ShutterSpeed = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.f_17_Exif_FNumber = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.f_18_Exif_FocalLength = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.f_19_Exif_35mm_FocalLength = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.f_20_Exif_ExposureMode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.f_21_Exif_ExposureBias = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.f_22_Exif_FlashMode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.f_23_Exif_GPS_LatitudeRef = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.f_24_Exif_GPS_LatitudeDegree = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.f_25_Exif_GPS_LatitudeMinutes = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.f_26_Exif_GPS_LatitudeSeconds = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.f_27_Exif_GPS_LongitudeRef = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.f_28_Exif_GPS_LongitudeDegree = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.f_29_Exif_GPS_LongitudeMinutes = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.f_30_Exif_GPS_LongitudeSeconds = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btn_Close = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        CType(Me.dgv_Export, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btn_Export
        '
        Me.btn_Export.BackColor = System.Drawing.Color.PaleGreen
        Me.btn_Export.Location = New System.Drawing.Point(102, 192)
        Me.btn_Export.Name = "btn_Export"
        Me.btn_Export.Size = New System.Drawing.Size(60, 28)
        Me.btn_Export.TabIndex = 1
        Me.btn_Export.Text = "実行"
        Me.btn_Export.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.rbt_HTML)
        Me.GroupBox1.Controls.Add(Me.rbt_XML)
        Me.GroupBox1.Controls.Add(Me.rbt_CSV)
        Me.GroupBox1.Location = New System.Drawing.Point(24, 24)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(212, 148)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "ファイル形式"
        '
        'rbt_HTML
        '
        Me.rbt_HTML.AutoSize = True
        Me.rbt_HTML.Location = New System.Drawing.Point(70, 105)
        Me.rbt_HTML.Name = "rbt_HTML"
        Me.rbt_HTML.Size = New System.Drawing.Size(60, 22)
        Me.rbt_HTML.TabIndex = 2
        Me.rbt_HTML.TabStop = True
        Me.rbt_HTML.Text = "HTML"
        Me.ToolTip1.SetToolTip(Me.rbt_HTML, "HTML形式（HyperText Markup Language）でエクスポートします。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Web ブラウザーで開くことが" &
        "できます。")
        Me.rbt_HTML.UseVisualStyleBackColor = True
        '
        'rbt_XML
        '
        Me.rbt_XML.AutoSize = True
        Me.rbt_XML.Location = New System.Drawing.Point(70, 70)
        Me.rbt_XML.Name = "rbt_XML"
        Me.rbt_XML.Size = New System.Drawing.Size(51, 22)
        Me.rbt_XML.TabIndex = 1
        Me.rbt_XML.TabStop = True
        Me.rbt_XML.Text = "XML"
        Me.ToolTip1.SetToolTip(Me.rbt_XML, "XML形式（eXtensible Markup Language）でエクスポートします。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Excel などで開くこ" &
        "とができます。")
        Me.rbt_XML.UseVisualStyleBackColor = True
        '
        'rbt_CSV
        '
        Me.rbt_CSV.AutoSize = True
        Me.rbt_CSV.Location = New System.Drawing.Point(70, 35)
        Me.rbt_CSV.Name = "rbt_CSV"
        Me.rbt_CSV.Size = New System.Drawing.Size(50, 22)
        Me.rbt_CSV.TabIndex = 0
        Me.rbt_CSV.TabStop = True
        Me.rbt_CSV.Text = "CSV"
        Me.ToolTip1.SetToolTip(Me.rbt_CSV, "CSV形式（カンマ区切り）でエクスポートします。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Excel などで開くことができます。")
        Me.rbt_CSV.UseVisualStyleBackColor = True
        '
        'btn_Help
        '
        Me.btn_Help.BackColor = System.Drawing.Color.PaleGreen
        Me.btn_Help.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btn_Help.Font = New System.Drawing.Font("メイリオ", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn_Help.Image = CType(resources.GetObject("btn_Help.Image"), System.Drawing.Image)
        Me.btn_Help.Location = New System.Drawing.Point(24, 192)
        Me.btn_Help.Name = "btn_Help"
        Me.btn_Help.Size = New System.Drawing.Size(40, 30)
        Me.btn_Help.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.btn_Help, "ファイル情報の一覧をエクスポートできます。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "エクスポートについての説明表示します。")
        Me.btn_Help.UseVisualStyleBackColor = False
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
        'Column1
        '
        Me.Column1.HeaderText = "Column1"
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        Me.Column1.Visible = False
        '
        'Column2
        '
        Me.Column2.HeaderText = "Column2"
        Me.Column2.Name = "Column2"
        Me.Column2.ReadOnly = True
        Me.Column2.Visible = False
        '
        'Column3
        '
        Me.Column3.HeaderText = "Column3"
        Me.Column3.Name = "Column3"
        Me.Column3.ReadOnly = True
        Me.Column3.Visible = False
        '
        'Column4
        '
        Me.Column4.HeaderText = "Column4"
        Me.Column4.Name = "Column4"
        Me.Column4.ReadOnly = True
        Me.Column4.Visible = False
        '
        'Column5
        '
        Me.Column5.HeaderText = "Column5"
        Me.Column5.Name = "Column5"
        Me.Column5.ReadOnly = True
        Me.Column5.Visible = False
        '
        'Column6
        '
        Me.Column6.HeaderText = "Column6"
        Me.Column6.Name = "Column6"
        Me.Column6.ReadOnly = True
        Me.Column6.Visible = False
        '
        'Column7
        '
        Me.Column7.HeaderText = "Column7"
        Me.Column7.Name = "Column7"
        Me.Column7.ReadOnly = True
        Me.Column7.Visible = False
        '
        'dgv_Export
        '
        Me.dgv_Export.AllowUserToAddRows = False
        Me.dgv_Export.AllowUserToDeleteRows = False
        Me.dgv_Export.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgv_Export.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.f_00_path, Me.f_01_FileName, Me.f_02_FileSize, Me.f_03_FileDate, Me.f_04_ImageWidth, Me.f_05_ImageHeight, Me.f_06_Exif_XDimension, Me.f_07_Exif_YDimension, Me.f_08_Exif_OriginalDate, Me.f_09_Exif_ImageOrientation, Me.f_10_Exif_Version, Me.f_11_Exif_ImageWidth, Me.f_12_Exif_ImageHeight, Me.f_13_Exif_Make, Me.f_14_Exif_Model, Me.f_15_Exif_ISO, Me.f_16_Exif_ShutterSpeed, Me.f_17_Exif_FNumber, Me.f_18_Exif_FocalLength, Me.f_19_Exif_35mm_FocalLength, Me.f_20_Exif_ExposureMode, Me.f_21_Exif_ExposureBias, Me.f_22_Exif_FlashMode, Me.f_23_Exif_GPS_LatitudeRef, Me.f_24_Exif_GPS_LatitudeDegree, Me.f_25_Exif_GPS_LatitudeMinutes, Me.f_26_Exif_GPS_LatitudeSeconds, Me.f_27_Exif_GPS_LongitudeRef, Me.f_28_Exif_GPS_LongitudeDegree, Me.f_29_Exif_GPS_LongitudeMinutes, Me.f_30_Exif_GPS_LongitudeSeconds})
        Me.dgv_Export.Location = New System.Drawing.Point(210, 6)
        Me.dgv_Export.Name = "dgv_Export"
        Me.dgv_Export.ReadOnly = True
        Me.dgv_Export.RowTemplate.Height = 24
        Me.dgv_Export.Size = New System.Drawing.Size(801, 221)
        Me.dgv_Export.TabIndex = 4
        '
        'f_00_path
        '
        Me.f_00_path.HeaderText = "Path"
        Me.f_00_path.Name = "f_00_path"
        Me.f_00_path.ReadOnly = True
        '
        'f_01_FileName
        '
        Me.f_01_FileName.HeaderText = "File Name"
        Me.f_01_FileName.Name = "f_01_FileName"
        Me.f_01_FileName.ReadOnly = True
        '
        'f_02_FileSize
        '
        Me.f_02_FileSize.HeaderText = "File Size"
        Me.f_02_FileSize.Name = "f_02_FileSize"
        Me.f_02_FileSize.ReadOnly = True
        '
        'f_03_FileDate
        '
        Me.f_03_FileDate.HeaderText = "File Date"
        Me.f_03_FileDate.Name = "f_03_FileDate"
        Me.f_03_FileDate.ReadOnly = True
        '
        'f_04_ImageWidth
        '
        Me.f_04_ImageWidth.HeaderText = "Image Width"
        Me.f_04_ImageWidth.Name = "f_04_ImageWidth"
        Me.f_04_ImageWidth.ReadOnly = True
        '
        'f_05_ImageHeight
        '
        Me.f_05_ImageHeight.HeaderText = "Image Height"
        Me.f_05_ImageHeight.Name = "f_05_ImageHeight"
        Me.f_05_ImageHeight.ReadOnly = True
        '
        'f_06_Exif_XDimension
        '
        Me.f_06_Exif_XDimension.HeaderText = "Exif XDimension"
        Me.f_06_Exif_XDimension.Name = "f_06_Exif_XDimension"
        Me.f_06_Exif_XDimension.ReadOnly = True
        '
        'f_07_Exif_YDimension
        '
        Me.f_07_Exif_YDimension.HeaderText = "Exif YDimension"
        Me.f_07_Exif_YDimension.Name = "f_07_Exif_YDimension"
        Me.f_07_Exif_YDimension.ReadOnly = True
        '
        'f_08_Exif_OriginalDate
        '
        Me.f_08_Exif_OriginalDate.HeaderText = "Exif OriginalDate"
        Me.f_08_Exif_OriginalDate.Name = "f_08_Exif_OriginalDate"
        Me.f_08_Exif_OriginalDate.ReadOnly = True
        '
        'f_09_Exif_ImageOrientation
        '
        Me.f_09_Exif_ImageOrientation.HeaderText = "Exif ImageOrientation"
        Me.f_09_Exif_ImageOrientation.Name = "f_09_Exif_ImageOrientation"
        Me.f_09_Exif_ImageOrientation.ReadOnly = True
        '
        'f_10_Exif_Version
        '
        Me.f_10_Exif_Version.HeaderText = "Exif Version"
        Me.f_10_Exif_Version.Name = "f_10_Exif_Version"
        Me.f_10_Exif_Version.ReadOnly = True
        '
        'f_11_Exif_ImageWidth
        '
        Me.f_11_Exif_ImageWidth.HeaderText = "Exif ImageWidth"
        Me.f_11_Exif_ImageWidth.Name = "f_11_Exif_ImageWidth"
        Me.f_11_Exif_ImageWidth.ReadOnly = True
        '
        'f_12_Exif_ImageHeight
        '
        Me.f_12_Exif_ImageHeight.HeaderText = "Exif ImageHeight"
        Me.f_12_Exif_ImageHeight.Name = "f_12_Exif_ImageHeight"
        Me.f_12_Exif_ImageHeight.ReadOnly = True
        '
        'f_13_Exif_Make
        '
        Me.f_13_Exif_Make.HeaderText = "Exif Make"
        Me.f_13_Exif_Make.Name = "f_13_Exif_Make"
        Me.f_13_Exif_Make.ReadOnly = True
        '
        'f_14_Exif_Model
        '
        Me.f_14_Exif_Model.HeaderText = "Exif Model"
        Me.f_14_Exif_Model.Name = "f_14_Exif_Model"
        Me.f_14_Exif_Model.ReadOnly = True
        '
        'f_15_Exif_ISO
        '
        Me.f_15_Exif_ISO.HeaderText = "Exif ISO"
        Me.f_15_Exif_ISO.Name = "f_15_Exif_ISO"
        Me.f_15_Exif_ISO.ReadOnly = True
        '
        'f_16_Exif_ShutterSpeed
        '
        Me.f_16_Exif_ShutterSpeed.HeaderText = "Exif ShutterSpeed"
        Me.f_16_Exif_ShutterSpeed.Name = "f_16_Exif_ShutterSpeed"
        Me.f_16_Exif_ShutterSpeed.ReadOnly = True
        '
        'f_17_Exif_FNumber
        '
        Me.f_17_Exif_FNumber.HeaderText = "Exif FNumber"
        Me.f_17_Exif_FNumber.Name = "f_17_Exif_FNumber"
        Me.f_17_Exif_FNumber.ReadOnly = True
        '
        'f_18_Exif_FocalLength
        '
        Me.f_18_Exif_FocalLength.HeaderText = "Exif FocalLength"
        Me.f_18_Exif_FocalLength.Name = "f_18_Exif_FocalLength"
        Me.f_18_Exif_FocalLength.ReadOnly = True
        '
        'f_19_Exif_35mm_FocalLength
        '
        Me.f_19_Exif_35mm_FocalLength.HeaderText = "Exif 35mm FocalLength"
        Me.f_19_Exif_35mm_FocalLength.Name = "f_19_Exif_35mm_FocalLength"
        Me.f_19_Exif_35mm_FocalLength.ReadOnly = True
        '
        'f_20_Exif_ExposureMode
        '
        Me.f_20_Exif_ExposureMode.HeaderText = "Exif ExposureMode"
        Me.f_20_Exif_ExposureMode.Name = "f_20_Exif_ExposureMode"
        Me.f_20_Exif_ExposureMode.ReadOnly = True
        '
        'f_21_Exif_ExposureBias
        '
        Me.f_21_Exif_ExposureBias.HeaderText = "Exif ExposureBias"
        Me.f_21_Exif_ExposureBias.Name = "f_21_Exif_ExposureBias"
        Me.f_21_Exif_ExposureBias.ReadOnly = True
        '
        'f_22_Exif_FlashMode
        '
        Me.f_22_Exif_FlashMode.HeaderText = "Exif FlashMode"
        Me.f_22_Exif_FlashMode.Name = "f_22_Exif_FlashMode"
        Me.f_22_Exif_FlashMode.ReadOnly = True
        '
        'f_23_Exif_GPS_LatitudeRef
        '
        Me.f_23_Exif_GPS_LatitudeRef.HeaderText = "Exif GPS LatitudeRef"
        Me.f_23_Exif_GPS_LatitudeRef.Name = "f_23_Exif_GPS_LatitudeRef"
        Me.f_23_Exif_GPS_LatitudeRef.ReadOnly = True
        '
        'f_24_Exif_GPS_LatitudeDegree
        '
        Me.f_24_Exif_GPS_LatitudeDegree.HeaderText = "Exif GPS LatitudeDegree"
        Me.f_24_Exif_GPS_LatitudeDegree.Name = "f_24_Exif_GPS_LatitudeDegree"
        Me.f_24_Exif_GPS_LatitudeDegree.ReadOnly = True
        '
        'f_25_Exif_GPS_LatitudeMinutes
        '
        Me.f_25_Exif_GPS_LatitudeMinutes.HeaderText = "Exif GPS LatitudeMinutes"
        Me.f_25_Exif_GPS_LatitudeMinutes.Name = "f_25_Exif_GPS_LatitudeMinutes"
        Me.f_25_Exif_GPS_LatitudeMinutes.ReadOnly = True
        '
        'f_26_Exif_GPS_LatitudeSeconds
        '
        Me.f_26_Exif_GPS_LatitudeSeconds.HeaderText = "Exif GPS LatitudeSeconds"
        Me.f_26_Exif_GPS_LatitudeSeconds.Name = "f_26_Exif_GPS_LatitudeSeconds"
        Me.f_26_Exif_GPS_LatitudeSeconds.ReadOnly = True
        '
        'f_27_Exif_GPS_LongitudeRef
        '
        Me.f_27_Exif_GPS_LongitudeRef.HeaderText = "Exif GPS LongitudeRef"
        Me.f_27_Exif_GPS_LongitudeRef.Name = "f_27_Exif_GPS_LongitudeRef"
        Me.f_27_Exif_GPS_LongitudeRef.ReadOnly = True
        '
        'f_28_Exif_GPS_LongitudeDegree
        '
        Me.f_28_Exif_GPS_LongitudeDegree.HeaderText = "Exif GPS LongitudeDegree"
        Me.f_28_Exif_GPS_LongitudeDegree.Name = "f_28_Exif_GPS_LongitudeDegree"
        Me.f_28_Exif_GPS_LongitudeDegree.ReadOnly = True
        '
        'f_29_Exif_GPS_LongitudeMinutes
        '
        Me.f_29_Exif_GPS_LongitudeMinutes.HeaderText = "Exif GPS LongitudeMinutes"
        Me.f_29_Exif_GPS_LongitudeMinutes.Name = "f_29_Exif_GPS_LongitudeMinutes"
        Me.f_29_Exif_GPS_LongitudeMinutes.ReadOnly = True
        '
        'f_30_Exif_GPS_LongitudeSeconds
        '
        Me.f_30_Exif_GPS_LongitudeSeconds.HeaderText = "Exif GPS LongitudeSeconds"
        Me.f_30_Exif_GPS_LongitudeSeconds.Name = "f_30_Exif_GPS_LongitudeSeconds"
        Me.f_30_Exif_GPS_LongitudeSeconds.ReadOnly = True
        '
        'btn_Close
        '
        Me.btn_Close.BackColor = System.Drawing.Color.PaleGreen
        Me.btn_Close.Location = New System.Drawing.Point(176, 192)
        Me.btn_Close.Name = "btn_Close"
        Me.btn_Close.Size = New System.Drawing.Size(60, 28)
        Me.btn_Close.TabIndex = 2
        Me.btn_Close.Text = "終了"
        Me.btn_Close.UseVisualStyleBackColor = False
        '
        'frm_Export
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(248, 239)
        Me.Controls.Add(Me.btn_Help)
        Me.Controls.Add(Me.btn_Close)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btn_Export)
        Me.Controls.Add(Me.dgv_Export)
        Me.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_Export"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "エクスポート"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.dgv_Export, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btn_Export As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rbt_HTML As System.Windows.Forms.RadioButton
    Friend WithEvents rbt_XML As System.Windows.Forms.RadioButton
    Friend WithEvents rbt_CSV As System.Windows.Forms.RadioButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents Process1 As System.Diagnostics.Process
    Friend WithEvents dgv_wsh As System.Windows.Forms.DataGridView
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgv_Export As System.Windows.Forms.DataGridView
    Friend WithEvents btn_Close As System.Windows.Forms.Button
    Friend WithEvents f_00_path As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents f_01_FileName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents f_02_FileSize As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents f_03_FileDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents f_04_ImageWidth As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents f_05_ImageHeight As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents f_06_Exif_XDimension As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents f_07_Exif_YDimension As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents f_08_Exif_OriginalDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents f_09_Exif_ImageOrientation As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents f_10_Exif_Version As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents f_11_Exif_ImageWidth As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents f_12_Exif_ImageHeight As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents f_13_Exif_Make As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents f_14_Exif_Model As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents f_15_Exif_ISO As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents f_16_Exif_ShutterSpeed As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents f_17_Exif_FNumber As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents f_18_Exif_FocalLength As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents f_19_Exif_35mm_FocalLength As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents f_20_Exif_ExposureMode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents f_21_Exif_ExposureBias As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents f_22_Exif_FlashMode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents f_23_Exif_GPS_LatitudeRef As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents f_24_Exif_GPS_LatitudeDegree As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents f_25_Exif_GPS_LatitudeMinutes As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents f_26_Exif_GPS_LatitudeSeconds As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents f_27_Exif_GPS_LongitudeRef As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents f_28_Exif_GPS_LongitudeDegree As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents f_29_Exif_GPS_LongitudeMinutes As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents f_30_Exif_GPS_LongitudeSeconds As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btn_Help As System.Windows.Forms.Button
End Class
