<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_Main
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
        Me.btn_Check_ALL = New System.Windows.Forms.Button()
        Me.btn_UnCheck_All = New System.Windows.Forms.Button()
        Me.lbl_Msg_Bottom_1 = New System.Windows.Forms.Label()
        Me.lbl_Msg_Bottom_2 = New System.Windows.Forms.Label()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.pnl_Main_Middle_Fill = New System.Windows.Forms.Panel()
        Me.pct_Enlarge = New System.Windows.Forms.PictureBox()
        Me.dgv_Print = New System.Windows.Forms.DataGridView()
        Me.pnl_Main_Middle_Right = New System.Windows.Forms.Panel()
        Me.dgv_View = New System.Windows.Forms.DataGridView()
        Me.pnl_View_Bottom = New System.Windows.Forms.Panel()
        Me.btn_GoogleMap = New System.Windows.Forms.Button()
        Me.dgv_FileInfo = New System.Windows.Forms.DataGridView()
        Me.dgv_Thumbnail = New System.Windows.Forms.DataGridView()
        Me.tab_Main = New System.Windows.Forms.TabControl()
        Me.tab_View = New System.Windows.Forms.TabPage()
        Me.pnl_Rotate = New System.Windows.Forms.Panel()
        Me.lbl_Rotate = New System.Windows.Forms.Label()
        Me.cmb_Rotate = New System.Windows.Forms.ComboBox()
        Me.btn_Rotate_Undo = New System.Windows.Forms.Button()
        Me.btn_Rotate_Fix = New System.Windows.Forms.Button()
        Me.btn_Picture_Delete = New System.Windows.Forms.Button()
        Me.tab_Resize = New System.Windows.Forms.TabPage()
        Me.rbt_Resize_Ratio = New System.Windows.Forms.RadioButton()
        Me.cmb_Resize_Ratio = New System.Windows.Forms.ComboBox()
        Me.rbt_Resize_Pixel = New System.Windows.Forms.RadioButton()
        Me.cmb_Resize_Pixel = New System.Windows.Forms.ComboBox()
        Me.rbt_Resize_FileSize = New System.Windows.Forms.RadioButton()
        Me.txt_Resize_FileSize_KB = New System.Windows.Forms.TextBox()
        Me.lbl_Resize_TakeTime = New System.Windows.Forms.Label()
        Me.grp_Resize_Modifier = New System.Windows.Forms.GroupBox()
        Me.rbt_Resize_Modifier_Prep = New System.Windows.Forms.RadioButton()
        Me.rbt_Resize_Modifier_Post = New System.Windows.Forms.RadioButton()
        Me.rbt_Resize_Modifier_None = New System.Windows.Forms.RadioButton()
        Me.lbl_Resize_Modifier_Sample = New System.Windows.Forms.Label()
        Me.chk_Resize_ShowProcess = New System.Windows.Forms.CheckBox()
        Me.btn_Resize_Execute = New System.Windows.Forms.Button()
        Me.tab_Rename = New System.Windows.Forms.TabPage()
        Me.cmb_Rename_Pattern = New System.Windows.Forms.ComboBox()
        Me.lbl_Rename_Sample = New System.Windows.Forms.Label()
        Me.btn_Rename_Execute = New System.Windows.Forms.Button()
        Me.lbl_Rename_Input_1 = New System.Windows.Forms.Label()
        Me.txt_Rename_Input_1 = New System.Windows.Forms.TextBox()
        Me.lbl_Rename_Input_2 = New System.Windows.Forms.Label()
        Me.txt_Rename_Input_2 = New System.Windows.Forms.TextBox()
        Me.grp_Rename_TimeStamp = New System.Windows.Forms.GroupBox()
        Me.rbt_Rename_CreationTime = New System.Windows.Forms.RadioButton()
        Me.rbt_Rename_LastWriteTime = New System.Windows.Forms.RadioButton()
        Me.cmb_Rename_TimeStamp_Year = New System.Windows.Forms.ComboBox()
        Me.cmb_Rename_TimeStamp_Month = New System.Windows.Forms.ComboBox()
        Me.cmb_Rename_TimeStamp_Day = New System.Windows.Forms.ComboBox()
        Me.cmb_Rename_TimeStamp_Hour = New System.Windows.Forms.ComboBox()
        Me.cmb_Rename_TimeStamp_Minutes = New System.Windows.Forms.ComboBox()
        Me.btn_Rename_TimeStamp_Execute = New System.Windows.Forms.Button()
        Me.lbl_Rename_TimeStamp_Msg = New System.Windows.Forms.Label()
        Me.tab_Print = New System.Windows.Forms.TabPage()
        Me.lbl_Print_Pict_Row = New System.Windows.Forms.Label()
        Me.cmb_Print_Pict_Row = New System.Windows.Forms.ComboBox()
        Me.lbl_Print_Pict_Column = New System.Windows.Forms.Label()
        Me.cmb_Print_Pict_Column = New System.Windows.Forms.ComboBox()
        Me.rbt_Print_Select_Thumbnail = New System.Windows.Forms.RadioButton()
        Me.rbt_Print_Select_Manual = New System.Windows.Forms.RadioButton()
        Me.btn_Print_Printer = New System.Windows.Forms.Button()
        Me.btn_Print_File = New System.Windows.Forms.Button()
        Me.btn_Print_Copy = New System.Windows.Forms.Button()
        Me.btn_Print_Test = New System.Windows.Forms.Button()
        Me.grp_Print_Printer = New System.Windows.Forms.GroupBox()
        Me.cmb_Print_Printer = New System.Windows.Forms.ComboBox()
        Me.cmb_Print_PaperName = New System.Windows.Forms.ComboBox()
        Me.lbl_Print_PaperSize = New System.Windows.Forms.Label()
        Me.cmb_Print_PaperSize = New System.Windows.Forms.ComboBox()
        Me.pnl_Main_Top = New System.Windows.Forms.Panel()
        Me.btn_Select_Folder = New System.Windows.Forms.Button()
        Me.btn_Select_Folder_Cancel = New System.Windows.Forms.Button()
        Me.lbl_Msg_Top = New System.Windows.Forms.Label()
        Me.btn_Settings = New System.Windows.Forms.Button()
        Me.btn_Export = New System.Windows.Forms.Button()
        Me.btn_Infomation = New System.Windows.Forms.Button()
        Me.btn_License_Regist = New System.Windows.Forms.Button()
        Me.btn_LiveUpdate = New System.Windows.Forms.Button()
        Me.btn_SendMail = New System.Windows.Forms.Button()
        Me.btn_Help = New System.Windows.Forms.Button()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.col_Thumbnail_Check = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.col_Thumbnail_Image = New System.Windows.Forms.DataGridViewImageColumn()
        Me.col_Thumbnail_Path = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.col_Thumbnail_Size = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.col_Thumbnail_Width = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.col_Thumbnail_Height = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.col_Thumbnail_Date = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cms_Print = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cms_Print_Printer = New System.Windows.Forms.ToolStripMenuItem()
        Me.cms_Print_Copy = New System.Windows.Forms.ToolStripMenuItem()
        Me.cms_Print_Rotate_R90 = New System.Windows.Forms.ToolStripMenuItem()
        Me.cms_Print_Rotate_L90 = New System.Windows.Forms.ToolStripMenuItem()
        Me.cms_Print_Rotate_180 = New System.Windows.Forms.ToolStripMenuItem()
        Me.cms_Print_Remove = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.pnl_Main_Middle_Fill.SuspendLayout()
        CType(Me.pct_Enlarge, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgv_Print, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnl_Main_Middle_Right.SuspendLayout()
        CType(Me.dgv_View, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnl_View_Bottom.SuspendLayout()
        CType(Me.dgv_FileInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgv_Thumbnail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tab_Main.SuspendLayout()
        Me.tab_View.SuspendLayout()
        Me.pnl_Rotate.SuspendLayout()
        Me.tab_Resize.SuspendLayout()
        Me.grp_Resize_Modifier.SuspendLayout()
        Me.tab_Rename.SuspendLayout()
        Me.grp_Rename_TimeStamp.SuspendLayout()
        Me.tab_Print.SuspendLayout()
        Me.grp_Print_Printer.SuspendLayout()
        Me.pnl_Main_Top.SuspendLayout()
        Me.cms_Print.SuspendLayout()
        Me.SuspendLayout()
        '
        'btn_Check_ALL
        '
        Me.btn_Check_ALL.BackColor = System.Drawing.Color.PaleGreen
        Me.btn_Check_ALL.Location = New System.Drawing.Point(3, 604)
        Me.btn_Check_ALL.Size = New System.Drawing.Size(165, 26)
        Me.btn_Check_ALL.Text = "すべてチェック"
        Me.btn_Check_ALL.UseVisualStyleBackColor = False
        Me.btn_Check_ALL.Name = "btn_Check_ALL"
        Me.btn_Check_ALL.TabIndex = 0
        '
        'btn_UnCheck_All
        '
        Me.btn_UnCheck_All.BackColor = System.Drawing.Color.PaleGreen
        Me.btn_UnCheck_All.Location = New System.Drawing.Point(3, 632)
        Me.btn_UnCheck_All.Size = New System.Drawing.Size(165, 26)
        Me.btn_UnCheck_All.Text = "すべて外す"
        Me.btn_UnCheck_All.UseVisualStyleBackColor = False
        Me.btn_UnCheck_All.Name = "btn_UnCheck_All"
        Me.btn_UnCheck_All.TabIndex = 1
        '
        'lbl_Msg_Bottom_1
        '
        Me.lbl_Msg_Bottom_1.Location = New System.Drawing.Point(176, 608)
        Me.lbl_Msg_Bottom_1.AutoSize = True
        Me.lbl_Msg_Bottom_1.Text = "lbl_Msg_Bottom_1"
        Me.lbl_Msg_Bottom_1.Name = "lbl_Msg_Bottom_1"
        Me.lbl_Msg_Bottom_1.TabIndex = 2
        '
        'lbl_Msg_Bottom_2
        '
        Me.lbl_Msg_Bottom_2.Location = New System.Drawing.Point(176, 633)
        Me.lbl_Msg_Bottom_2.AutoSize = True
        Me.lbl_Msg_Bottom_2.Text = "lbl_Msg_Bottom_2"
        Me.lbl_Msg_Bottom_2.Name = "lbl_Msg_Bottom_2"
        Me.lbl_Msg_Bottom_2.TabIndex = 3
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(3, 620)
        Me.ProgressBar1.Size = New System.Drawing.Size(165, 20)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.TabIndex = 4
        '
        'pnl_Main_Middle_Fill
        '
        Me.pnl_Main_Middle_Fill.Controls.Add(Me.pct_Enlarge)
        Me.pnl_Main_Middle_Fill.Controls.Add(Me.dgv_Print)
        Me.pnl_Main_Middle_Fill.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl_Main_Middle_Fill.Size = New System.Drawing.Size(424, 407)
        Me.pnl_Main_Middle_Fill.Location = New System.Drawing.Point(140, 194)
        Me.pnl_Main_Middle_Fill.Name = "pnl_Main_Middle_Fill"
        Me.pnl_Main_Middle_Fill.TabIndex = 5
        '
        'pct_Enlarge
        '
        Me.pct_Enlarge.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.pct_Enlarge.Location = New System.Drawing.Point(0, 0)
        Me.pct_Enlarge.Size = New System.Drawing.Size(424, 407)
        Me.pct_Enlarge.TabStop = False
        Me.pct_Enlarge.Name = "pct_Enlarge"
        Me.pct_Enlarge.TabIndex = 0
        '
        'dgv_Print
        '
        Me.dgv_Print.ContextMenuStrip = Me.cms_Print
        Me.dgv_Print.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgv_Print.Location = New System.Drawing.Point(0, 0)
        Me.dgv_Print.Size = New System.Drawing.Size(424, 407)
        Me.dgv_Print.Name = "dgv_Print"
        Me.dgv_Print.TabIndex = 1
        '
        'pnl_Main_Middle_Right
        '
        Me.pnl_Main_Middle_Right.Controls.Add(Me.dgv_View)
        Me.pnl_Main_Middle_Right.Controls.Add(Me.pnl_View_Bottom)
        Me.pnl_Main_Middle_Right.Controls.Add(Me.dgv_FileInfo)
        Me.pnl_Main_Middle_Right.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnl_Main_Middle_Right.Size = New System.Drawing.Size(380, 407)
        Me.pnl_Main_Middle_Right.Location = New System.Drawing.Point(564, 194)
        Me.pnl_Main_Middle_Right.Name = "pnl_Main_Middle_Right"
        Me.pnl_Main_Middle_Right.TabIndex = 6
        '
        'dgv_View
        '
        Me.dgv_View.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgv_View.Location = New System.Drawing.Point(0, 0)
        Me.dgv_View.ReadOnly = True
        Me.dgv_View.Size = New System.Drawing.Size(380, 217)
        Me.dgv_View.Name = "dgv_View"
        Me.dgv_View.TabIndex = 0
        '
        'pnl_View_Bottom
        '
        Me.pnl_View_Bottom.Controls.Add(Me.btn_GoogleMap)
        Me.pnl_View_Bottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnl_View_Bottom.Size = New System.Drawing.Size(380, 40)
        Me.pnl_View_Bottom.Name = "pnl_View_Bottom"
        Me.pnl_View_Bottom.TabIndex = 1
        '
        'btn_GoogleMap
        '
        Me.btn_GoogleMap.BackColor = System.Drawing.Color.PaleGreen
        Me.btn_GoogleMap.Location = New System.Drawing.Point(10, 4)
        Me.btn_GoogleMap.Size = New System.Drawing.Size(150, 32)
        Me.btn_GoogleMap.Text = "Google Map"
        Me.btn_GoogleMap.UseVisualStyleBackColor = False
        Me.btn_GoogleMap.Name = "btn_GoogleMap"
        Me.btn_GoogleMap.TabIndex = 0
        '
        'dgv_FileInfo
        '
        Me.dgv_FileInfo.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.dgv_FileInfo.Location = New System.Drawing.Point(0, 257)
        Me.dgv_FileInfo.ReadOnly = True
        Me.dgv_FileInfo.Size = New System.Drawing.Size(380, 150)
        Me.dgv_FileInfo.Name = "dgv_FileInfo"
        Me.dgv_FileInfo.TabIndex = 2
        '
        'dgv_Thumbnail
        '
        Me.dgv_Thumbnail.AllowUserToAddRows = False
        Me.dgv_Thumbnail.AllowUserToDeleteRows = False
        Me.dgv_Thumbnail.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgv_Thumbnail.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.col_Thumbnail_Check, Me.col_Thumbnail_Image, Me.col_Thumbnail_Path, Me.col_Thumbnail_Size, Me.col_Thumbnail_Width, Me.col_Thumbnail_Height, Me.col_Thumbnail_Date})
        Me.dgv_Thumbnail.Dock = System.Windows.Forms.DockStyle.Left
        Me.dgv_Thumbnail.Location = New System.Drawing.Point(0, 194)
        Me.dgv_Thumbnail.Size = New System.Drawing.Size(140, 407)
        Me.dgv_Thumbnail.Name = "dgv_Thumbnail"
        Me.dgv_Thumbnail.TabIndex = 7
        '
        'tab_Main
        '
        Me.tab_Main.Controls.Add(Me.tab_View)
        Me.tab_Main.Controls.Add(Me.tab_Resize)
        Me.tab_Main.Controls.Add(Me.tab_Rename)
        Me.tab_Main.Controls.Add(Me.tab_Print)
        Me.tab_Main.Dock = System.Windows.Forms.DockStyle.Top
        Me.tab_Main.Location = New System.Drawing.Point(0, 44)
        Me.tab_Main.SelectedIndex = 0
        Me.tab_Main.Size = New System.Drawing.Size(944, 150)
        Me.tab_Main.Name = "tab_Main"
        Me.tab_Main.TabIndex = 8
        '
        'tab_View
        '
        Me.tab_View.Controls.Add(Me.pnl_Rotate)
        Me.tab_View.Location = New System.Drawing.Point(4, 27)
        Me.tab_View.Padding = New System.Windows.Forms.Padding(3)
        Me.tab_View.Size = New System.Drawing.Size(936, 119)
        Me.tab_View.Text = "表示"
        Me.tab_View.UseVisualStyleBackColor = True
        Me.tab_View.Name = "tab_View"
        '
        'pnl_Rotate
        '
        Me.pnl_Rotate.Controls.Add(Me.lbl_Rotate)
        Me.pnl_Rotate.Controls.Add(Me.cmb_Rotate)
        Me.pnl_Rotate.Controls.Add(Me.btn_Rotate_Undo)
        Me.pnl_Rotate.Controls.Add(Me.btn_Rotate_Fix)
        Me.pnl_Rotate.Controls.Add(Me.btn_Picture_Delete)
        Me.pnl_Rotate.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl_Rotate.Size = New System.Drawing.Size(930, 44)
        Me.pnl_Rotate.Name = "pnl_Rotate"
        Me.pnl_Rotate.TabIndex = 0
        '
        'lbl_Rotate
        '
        Me.lbl_Rotate.Location = New System.Drawing.Point(8, 13)
        Me.lbl_Rotate.AutoSize = True
        Me.lbl_Rotate.Text = "回転"
        Me.lbl_Rotate.Name = "lbl_Rotate"
        Me.lbl_Rotate.TabIndex = 0
        '
        'cmb_Rotate
        '
        Me.cmb_Rotate.FormattingEnabled = True
        Me.cmb_Rotate.Location = New System.Drawing.Point(50, 9)
        Me.cmb_Rotate.Size = New System.Drawing.Size(140, 26)
        Me.cmb_Rotate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_Rotate.Items.AddRange(New Object() {"右に 90°", "左に 90°", "180°"})
        Me.cmb_Rotate.Name = "cmb_Rotate"
        Me.cmb_Rotate.TabIndex = 1
        '
        'btn_Rotate_Undo
        '
        Me.btn_Rotate_Undo.BackColor = System.Drawing.Color.PaleGreen
        Me.btn_Rotate_Undo.Location = New System.Drawing.Point(200, 6)
        Me.btn_Rotate_Undo.Size = New System.Drawing.Size(90, 32)
        Me.btn_Rotate_Undo.Text = "元に戻す"
        Me.btn_Rotate_Undo.UseVisualStyleBackColor = False
        Me.btn_Rotate_Undo.Name = "btn_Rotate_Undo"
        Me.btn_Rotate_Undo.TabIndex = 2
        '
        'btn_Rotate_Fix
        '
        Me.btn_Rotate_Fix.BackColor = System.Drawing.Color.PaleGreen
        Me.btn_Rotate_Fix.Location = New System.Drawing.Point(296, 6)
        Me.btn_Rotate_Fix.Size = New System.Drawing.Size(110, 32)
        Me.btn_Rotate_Fix.Text = "ファイルに保存"
        Me.btn_Rotate_Fix.UseVisualStyleBackColor = False
        Me.btn_Rotate_Fix.Name = "btn_Rotate_Fix"
        Me.btn_Rotate_Fix.TabIndex = 3
        '
        'btn_Picture_Delete
        '
        Me.btn_Picture_Delete.BackColor = System.Drawing.Color.PaleGreen
        Me.btn_Picture_Delete.Location = New System.Drawing.Point(430, 6)
        Me.btn_Picture_Delete.Size = New System.Drawing.Size(110, 32)
        Me.btn_Picture_Delete.Text = "画像を削除"
        Me.btn_Picture_Delete.UseVisualStyleBackColor = False
        Me.btn_Picture_Delete.Name = "btn_Picture_Delete"
        Me.btn_Picture_Delete.TabIndex = 4
        '
        'tab_Resize
        '
        Me.tab_Resize.Controls.Add(Me.rbt_Resize_Ratio)
        Me.tab_Resize.Controls.Add(Me.cmb_Resize_Ratio)
        Me.tab_Resize.Controls.Add(Me.rbt_Resize_Pixel)
        Me.tab_Resize.Controls.Add(Me.cmb_Resize_Pixel)
        Me.tab_Resize.Controls.Add(Me.rbt_Resize_FileSize)
        Me.tab_Resize.Controls.Add(Me.txt_Resize_FileSize_KB)
        Me.tab_Resize.Controls.Add(Me.lbl_Resize_TakeTime)
        Me.tab_Resize.Controls.Add(Me.grp_Resize_Modifier)
        Me.tab_Resize.Controls.Add(Me.chk_Resize_ShowProcess)
        Me.tab_Resize.Controls.Add(Me.btn_Resize_Execute)
        Me.tab_Resize.Location = New System.Drawing.Point(4, 27)
        Me.tab_Resize.Padding = New System.Windows.Forms.Padding(3)
        Me.tab_Resize.Size = New System.Drawing.Size(936, 119)
        Me.tab_Resize.Text = "リサイズ"
        Me.tab_Resize.UseVisualStyleBackColor = True
        Me.tab_Resize.Name = "tab_Resize"
        '
        'rbt_Resize_Ratio
        '
        Me.rbt_Resize_Ratio.AutoSize = True
        Me.rbt_Resize_Ratio.Location = New System.Drawing.Point(10, 10)
        Me.rbt_Resize_Ratio.Text = "縮小率（％）"
        Me.rbt_Resize_Ratio.UseVisualStyleBackColor = True
        Me.rbt_Resize_Ratio.Name = "rbt_Resize_Ratio"
        Me.rbt_Resize_Ratio.TabIndex = 0
        '
        'cmb_Resize_Ratio
        '
        Me.cmb_Resize_Ratio.FormattingEnabled = True
        Me.cmb_Resize_Ratio.Location = New System.Drawing.Point(170, 8)
        Me.cmb_Resize_Ratio.Size = New System.Drawing.Size(80, 26)
        Me.cmb_Resize_Ratio.Items.AddRange(New Object() {"10", "20", "30", "40", "50", "60", "70", "80", "90"})
        Me.cmb_Resize_Ratio.Name = "cmb_Resize_Ratio"
        Me.cmb_Resize_Ratio.TabIndex = 1
        '
        'rbt_Resize_Pixel
        '
        Me.rbt_Resize_Pixel.AutoSize = True
        Me.rbt_Resize_Pixel.Location = New System.Drawing.Point(10, 42)
        Me.rbt_Resize_Pixel.Text = "長辺のピクセル数"
        Me.rbt_Resize_Pixel.UseVisualStyleBackColor = True
        Me.rbt_Resize_Pixel.Name = "rbt_Resize_Pixel"
        Me.rbt_Resize_Pixel.TabIndex = 2
        '
        'cmb_Resize_Pixel
        '
        Me.cmb_Resize_Pixel.FormattingEnabled = True
        Me.cmb_Resize_Pixel.Location = New System.Drawing.Point(170, 40)
        Me.cmb_Resize_Pixel.Size = New System.Drawing.Size(80, 26)
        Me.cmb_Resize_Pixel.Items.AddRange(New Object() {"640", "800", "1024", "1280", "1600", "1920", "2048"})
        Me.cmb_Resize_Pixel.Name = "cmb_Resize_Pixel"
        Me.cmb_Resize_Pixel.TabIndex = 3
        '
        'rbt_Resize_FileSize
        '
        Me.rbt_Resize_FileSize.AutoSize = True
        Me.rbt_Resize_FileSize.Location = New System.Drawing.Point(10, 74)
        Me.rbt_Resize_FileSize.Text = "ファイルサイズ（KB）"
        Me.rbt_Resize_FileSize.UseVisualStyleBackColor = True
        Me.rbt_Resize_FileSize.Name = "rbt_Resize_FileSize"
        Me.rbt_Resize_FileSize.TabIndex = 4
        '
        'txt_Resize_FileSize_KB
        '
        Me.txt_Resize_FileSize_KB.Location = New System.Drawing.Point(170, 72)
        Me.txt_Resize_FileSize_KB.Size = New System.Drawing.Size(80, 25)
        Me.txt_Resize_FileSize_KB.Name = "txt_Resize_FileSize_KB"
        Me.txt_Resize_FileSize_KB.TabIndex = 5
        '
        'lbl_Resize_TakeTime
        '
        Me.lbl_Resize_TakeTime.Location = New System.Drawing.Point(256, 76)
        Me.lbl_Resize_TakeTime.AutoSize = True
        Me.lbl_Resize_TakeTime.Text = "※ 時間がかかります"
        Me.lbl_Resize_TakeTime.Name = "lbl_Resize_TakeTime"
        Me.lbl_Resize_TakeTime.TabIndex = 6
        '
        'grp_Resize_Modifier
        '
        Me.grp_Resize_Modifier.Controls.Add(Me.rbt_Resize_Modifier_Prep)
        Me.grp_Resize_Modifier.Controls.Add(Me.rbt_Resize_Modifier_Post)
        Me.grp_Resize_Modifier.Controls.Add(Me.rbt_Resize_Modifier_None)
        Me.grp_Resize_Modifier.Controls.Add(Me.lbl_Resize_Modifier_Sample)
        Me.grp_Resize_Modifier.Location = New System.Drawing.Point(400, 2)
        Me.grp_Resize_Modifier.Size = New System.Drawing.Size(330, 110)
        Me.grp_Resize_Modifier.TabStop = False
        Me.grp_Resize_Modifier.Text = "保存するファイル名"
        Me.grp_Resize_Modifier.Name = "grp_Resize_Modifier"
        Me.grp_Resize_Modifier.TabIndex = 7
        '
        'rbt_Resize_Modifier_Prep
        '
        Me.rbt_Resize_Modifier_Prep.AutoSize = True
        Me.rbt_Resize_Modifier_Prep.Location = New System.Drawing.Point(10, 22)
        Me.rbt_Resize_Modifier_Prep.Text = "前に付ける"
        Me.rbt_Resize_Modifier_Prep.UseVisualStyleBackColor = True
        Me.rbt_Resize_Modifier_Prep.Name = "rbt_Resize_Modifier_Prep"
        Me.rbt_Resize_Modifier_Prep.TabIndex = 0
        '
        'rbt_Resize_Modifier_Post
        '
        Me.rbt_Resize_Modifier_Post.AutoSize = True
        Me.rbt_Resize_Modifier_Post.Location = New System.Drawing.Point(110, 22)
        Me.rbt_Resize_Modifier_Post.Text = "後に付ける"
        Me.rbt_Resize_Modifier_Post.UseVisualStyleBackColor = True
        Me.rbt_Resize_Modifier_Post.Name = "rbt_Resize_Modifier_Post"
        Me.rbt_Resize_Modifier_Post.TabIndex = 1
        '
        'rbt_Resize_Modifier_None
        '
        Me.rbt_Resize_Modifier_None.AutoSize = True
        Me.rbt_Resize_Modifier_None.Location = New System.Drawing.Point(210, 22)
        Me.rbt_Resize_Modifier_None.Text = "付けない"
        Me.rbt_Resize_Modifier_None.UseVisualStyleBackColor = True
        Me.rbt_Resize_Modifier_None.Name = "rbt_Resize_Modifier_None"
        Me.rbt_Resize_Modifier_None.TabIndex = 2
        '
        'lbl_Resize_Modifier_Sample
        '
        Me.lbl_Resize_Modifier_Sample.Location = New System.Drawing.Point(10, 56)
        Me.lbl_Resize_Modifier_Sample.Size = New System.Drawing.Size(310, 40)
        Me.lbl_Resize_Modifier_Sample.Text = ""
        Me.lbl_Resize_Modifier_Sample.ForeColor = System.Drawing.Color.Blue
        Me.lbl_Resize_Modifier_Sample.Name = "lbl_Resize_Modifier_Sample"
        Me.lbl_Resize_Modifier_Sample.TabIndex = 3
        '
        'chk_Resize_ShowProcess
        '
        Me.chk_Resize_ShowProcess.AutoSize = True
        Me.chk_Resize_ShowProcess.Location = New System.Drawing.Point(740, 10)
        Me.chk_Resize_ShowProcess.Text = "処理中の画像を表示"
        Me.chk_Resize_ShowProcess.UseVisualStyleBackColor = True
        Me.chk_Resize_ShowProcess.Name = "chk_Resize_ShowProcess"
        Me.chk_Resize_ShowProcess.TabIndex = 8
        '
        'btn_Resize_Execute
        '
        Me.btn_Resize_Execute.BackColor = System.Drawing.Color.PaleGreen
        Me.btn_Resize_Execute.Location = New System.Drawing.Point(760, 60)
        Me.btn_Resize_Execute.Size = New System.Drawing.Size(120, 36)
        Me.btn_Resize_Execute.Text = "実 行"
        Me.btn_Resize_Execute.UseVisualStyleBackColor = False
        Me.btn_Resize_Execute.Name = "btn_Resize_Execute"
        Me.btn_Resize_Execute.TabIndex = 9
        '
        'tab_Rename
        '
        Me.tab_Rename.Controls.Add(Me.cmb_Rename_Pattern)
        Me.tab_Rename.Controls.Add(Me.lbl_Rename_Sample)
        Me.tab_Rename.Controls.Add(Me.btn_Rename_Execute)
        Me.tab_Rename.Controls.Add(Me.lbl_Rename_Input_1)
        Me.tab_Rename.Controls.Add(Me.txt_Rename_Input_1)
        Me.tab_Rename.Controls.Add(Me.lbl_Rename_Input_2)
        Me.tab_Rename.Controls.Add(Me.txt_Rename_Input_2)
        Me.tab_Rename.Controls.Add(Me.grp_Rename_TimeStamp)
        Me.tab_Rename.Location = New System.Drawing.Point(4, 27)
        Me.tab_Rename.Padding = New System.Windows.Forms.Padding(3)
        Me.tab_Rename.Size = New System.Drawing.Size(936, 119)
        Me.tab_Rename.Text = "リネーム"
        Me.tab_Rename.UseVisualStyleBackColor = True
        Me.tab_Rename.Name = "tab_Rename"
        '
        'cmb_Rename_Pattern
        '
        Me.cmb_Rename_Pattern.FormattingEnabled = True
        Me.cmb_Rename_Pattern.Location = New System.Drawing.Point(10, 8)
        Me.cmb_Rename_Pattern.Size = New System.Drawing.Size(300, 26)
        Me.cmb_Rename_Pattern.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_Rename_Pattern.Items.AddRange(New Object() {"連番のみ（0001, 0002 ･･･）", "日付＋連番（年月日_001 ･･･）", "任意の文字＋連番（文字_0001 ･･･）", "文字の置き換え"})
        Me.cmb_Rename_Pattern.Name = "cmb_Rename_Pattern"
        Me.cmb_Rename_Pattern.TabIndex = 0
        '
        'lbl_Rename_Sample
        '
        Me.lbl_Rename_Sample.Location = New System.Drawing.Point(10, 42)
        Me.lbl_Rename_Sample.Size = New System.Drawing.Size(300, 22)
        Me.lbl_Rename_Sample.Text = ""
        Me.lbl_Rename_Sample.Name = "lbl_Rename_Sample"
        Me.lbl_Rename_Sample.TabIndex = 1
        '
        'btn_Rename_Execute
        '
        Me.btn_Rename_Execute.BackColor = System.Drawing.Color.PaleGreen
        Me.btn_Rename_Execute.Location = New System.Drawing.Point(10, 74)
        Me.btn_Rename_Execute.Size = New System.Drawing.Size(140, 34)
        Me.btn_Rename_Execute.Text = "リネーム実行"
        Me.btn_Rename_Execute.UseVisualStyleBackColor = False
        Me.btn_Rename_Execute.Name = "btn_Rename_Execute"
        Me.btn_Rename_Execute.TabIndex = 2
        '
        'lbl_Rename_Input_1
        '
        Me.lbl_Rename_Input_1.Location = New System.Drawing.Point(320, 6)
        Me.lbl_Rename_Input_1.AutoSize = True
        Me.lbl_Rename_Input_1.Text = "lbl_Rename_Input_1"
        Me.lbl_Rename_Input_1.Name = "lbl_Rename_Input_1"
        Me.lbl_Rename_Input_1.TabIndex = 3
        '
        'txt_Rename_Input_1
        '
        Me.txt_Rename_Input_1.Location = New System.Drawing.Point(320, 28)
        Me.txt_Rename_Input_1.Size = New System.Drawing.Size(200, 25)
        Me.txt_Rename_Input_1.Name = "txt_Rename_Input_1"
        Me.txt_Rename_Input_1.TabIndex = 4
        '
        'lbl_Rename_Input_2
        '
        Me.lbl_Rename_Input_2.Location = New System.Drawing.Point(320, 58)
        Me.lbl_Rename_Input_2.AutoSize = True
        Me.lbl_Rename_Input_2.Text = "lbl_Rename_Input_2"
        Me.lbl_Rename_Input_2.Name = "lbl_Rename_Input_2"
        Me.lbl_Rename_Input_2.TabIndex = 5
        '
        'txt_Rename_Input_2
        '
        Me.txt_Rename_Input_2.Location = New System.Drawing.Point(320, 80)
        Me.txt_Rename_Input_2.Size = New System.Drawing.Size(200, 25)
        Me.txt_Rename_Input_2.Name = "txt_Rename_Input_2"
        Me.txt_Rename_Input_2.TabIndex = 6
        '
        'grp_Rename_TimeStamp
        '
        Me.grp_Rename_TimeStamp.Controls.Add(Me.rbt_Rename_CreationTime)
        Me.grp_Rename_TimeStamp.Controls.Add(Me.rbt_Rename_LastWriteTime)
        Me.grp_Rename_TimeStamp.Controls.Add(Me.cmb_Rename_TimeStamp_Year)
        Me.grp_Rename_TimeStamp.Controls.Add(Me.cmb_Rename_TimeStamp_Month)
        Me.grp_Rename_TimeStamp.Controls.Add(Me.cmb_Rename_TimeStamp_Day)
        Me.grp_Rename_TimeStamp.Controls.Add(Me.cmb_Rename_TimeStamp_Hour)
        Me.grp_Rename_TimeStamp.Controls.Add(Me.cmb_Rename_TimeStamp_Minutes)
        Me.grp_Rename_TimeStamp.Controls.Add(Me.btn_Rename_TimeStamp_Execute)
        Me.grp_Rename_TimeStamp.Controls.Add(Me.lbl_Rename_TimeStamp_Msg)
        Me.grp_Rename_TimeStamp.Location = New System.Drawing.Point(530, 0)
        Me.grp_Rename_TimeStamp.Size = New System.Drawing.Size(400, 115)
        Me.grp_Rename_TimeStamp.TabStop = False
        Me.grp_Rename_TimeStamp.Text = "日時の変更"
        Me.grp_Rename_TimeStamp.Name = "grp_Rename_TimeStamp"
        Me.grp_Rename_TimeStamp.TabIndex = 7
        '
        'rbt_Rename_CreationTime
        '
        Me.rbt_Rename_CreationTime.AutoSize = True
        Me.rbt_Rename_CreationTime.Location = New System.Drawing.Point(10, 20)
        Me.rbt_Rename_CreationTime.Text = "作成日時"
        Me.rbt_Rename_CreationTime.UseVisualStyleBackColor = True
        Me.rbt_Rename_CreationTime.Name = "rbt_Rename_CreationTime"
        Me.rbt_Rename_CreationTime.TabIndex = 0
        '
        'rbt_Rename_LastWriteTime
        '
        Me.rbt_Rename_LastWriteTime.AutoSize = True
        Me.rbt_Rename_LastWriteTime.Location = New System.Drawing.Point(110, 20)
        Me.rbt_Rename_LastWriteTime.Text = "更新日時"
        Me.rbt_Rename_LastWriteTime.UseVisualStyleBackColor = True
        Me.rbt_Rename_LastWriteTime.Name = "rbt_Rename_LastWriteTime"
        Me.rbt_Rename_LastWriteTime.TabIndex = 1
        '
        'cmb_Rename_TimeStamp_Year
        '
        Me.cmb_Rename_TimeStamp_Year.FormattingEnabled = True
        Me.cmb_Rename_TimeStamp_Year.Location = New System.Drawing.Point(10, 48)
        Me.cmb_Rename_TimeStamp_Year.Size = New System.Drawing.Size(70, 26)
        Me.cmb_Rename_TimeStamp_Year.Name = "cmb_Rename_TimeStamp_Year"
        Me.cmb_Rename_TimeStamp_Year.TabIndex = 2
        '
        'cmb_Rename_TimeStamp_Month
        '
        Me.cmb_Rename_TimeStamp_Month.FormattingEnabled = True
        Me.cmb_Rename_TimeStamp_Month.Location = New System.Drawing.Point(84, 48)
        Me.cmb_Rename_TimeStamp_Month.Size = New System.Drawing.Size(50, 26)
        Me.cmb_Rename_TimeStamp_Month.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12"})
        Me.cmb_Rename_TimeStamp_Month.Name = "cmb_Rename_TimeStamp_Month"
        Me.cmb_Rename_TimeStamp_Month.TabIndex = 3
        '
        'cmb_Rename_TimeStamp_Day
        '
        Me.cmb_Rename_TimeStamp_Day.FormattingEnabled = True
        Me.cmb_Rename_TimeStamp_Day.Location = New System.Drawing.Point(138, 48)
        Me.cmb_Rename_TimeStamp_Day.Size = New System.Drawing.Size(50, 26)
        Me.cmb_Rename_TimeStamp_Day.Name = "cmb_Rename_TimeStamp_Day"
        Me.cmb_Rename_TimeStamp_Day.TabIndex = 4
        '
        'cmb_Rename_TimeStamp_Hour
        '
        Me.cmb_Rename_TimeStamp_Hour.FormattingEnabled = True
        Me.cmb_Rename_TimeStamp_Hour.Location = New System.Drawing.Point(192, 48)
        Me.cmb_Rename_TimeStamp_Hour.Size = New System.Drawing.Size(50, 26)
        Me.cmb_Rename_TimeStamp_Hour.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23"})
        Me.cmb_Rename_TimeStamp_Hour.Name = "cmb_Rename_TimeStamp_Hour"
        Me.cmb_Rename_TimeStamp_Hour.TabIndex = 5
        '
        'cmb_Rename_TimeStamp_Minutes
        '
        Me.cmb_Rename_TimeStamp_Minutes.FormattingEnabled = True
        Me.cmb_Rename_TimeStamp_Minutes.Location = New System.Drawing.Point(246, 48)
        Me.cmb_Rename_TimeStamp_Minutes.Size = New System.Drawing.Size(50, 26)
        Me.cmb_Rename_TimeStamp_Minutes.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23", "24", "25", "26", "27", "28", "29", "30", "31", "32", "33", "34", "35", "36", "37", "38", "39", "40", "41", "42", "43", "44", "45", "46", "47", "48", "49", "50", "51", "52", "53", "54", "55", "56", "57", "58", "59"})
        Me.cmb_Rename_TimeStamp_Minutes.Name = "cmb_Rename_TimeStamp_Minutes"
        Me.cmb_Rename_TimeStamp_Minutes.TabIndex = 6
        '
        'btn_Rename_TimeStamp_Execute
        '
        Me.btn_Rename_TimeStamp_Execute.BackColor = System.Drawing.Color.PaleGreen
        Me.btn_Rename_TimeStamp_Execute.Location = New System.Drawing.Point(304, 44)
        Me.btn_Rename_TimeStamp_Execute.Size = New System.Drawing.Size(88, 32)
        Me.btn_Rename_TimeStamp_Execute.Text = "変 更"
        Me.btn_Rename_TimeStamp_Execute.UseVisualStyleBackColor = False
        Me.btn_Rename_TimeStamp_Execute.Name = "btn_Rename_TimeStamp_Execute"
        Me.btn_Rename_TimeStamp_Execute.TabIndex = 7
        '
        'lbl_Rename_TimeStamp_Msg
        '
        Me.lbl_Rename_TimeStamp_Msg.Location = New System.Drawing.Point(10, 78)
        Me.lbl_Rename_TimeStamp_Msg.Size = New System.Drawing.Size(380, 34)
        Me.lbl_Rename_TimeStamp_Msg.Text = ""
        Me.lbl_Rename_TimeStamp_Msg.ForeColor = System.Drawing.Color.Red
        Me.lbl_Rename_TimeStamp_Msg.Name = "lbl_Rename_TimeStamp_Msg"
        Me.lbl_Rename_TimeStamp_Msg.TabIndex = 8
        '
        'tab_Print
        '
        Me.tab_Print.Controls.Add(Me.lbl_Print_Pict_Row)
        Me.tab_Print.Controls.Add(Me.cmb_Print_Pict_Row)
        Me.tab_Print.Controls.Add(Me.lbl_Print_Pict_Column)
        Me.tab_Print.Controls.Add(Me.cmb_Print_Pict_Column)
        Me.tab_Print.Controls.Add(Me.rbt_Print_Select_Thumbnail)
        Me.tab_Print.Controls.Add(Me.rbt_Print_Select_Manual)
        Me.tab_Print.Controls.Add(Me.btn_Print_Printer)
        Me.tab_Print.Controls.Add(Me.btn_Print_File)
        Me.tab_Print.Controls.Add(Me.btn_Print_Copy)
        Me.tab_Print.Controls.Add(Me.btn_Print_Test)
        Me.tab_Print.Controls.Add(Me.grp_Print_Printer)
        Me.tab_Print.Controls.Add(Me.lbl_Print_PaperSize)
        Me.tab_Print.Controls.Add(Me.cmb_Print_PaperSize)
        Me.tab_Print.Location = New System.Drawing.Point(4, 27)
        Me.tab_Print.Padding = New System.Windows.Forms.Padding(3)
        Me.tab_Print.Size = New System.Drawing.Size(936, 119)
        Me.tab_Print.Text = "印刷"
        Me.tab_Print.UseVisualStyleBackColor = True
        Me.tab_Print.Name = "tab_Print"
        '
        'lbl_Print_Pict_Row
        '
        Me.lbl_Print_Pict_Row.Location = New System.Drawing.Point(10, 12)
        Me.lbl_Print_Pict_Row.AutoSize = True
        Me.lbl_Print_Pict_Row.Text = "行"
        Me.lbl_Print_Pict_Row.Name = "lbl_Print_Pict_Row"
        Me.lbl_Print_Pict_Row.TabIndex = 0
        '
        'cmb_Print_Pict_Row
        '
        Me.cmb_Print_Pict_Row.FormattingEnabled = True
        Me.cmb_Print_Pict_Row.Location = New System.Drawing.Point(36, 8)
        Me.cmb_Print_Pict_Row.Size = New System.Drawing.Size(50, 26)
        Me.cmb_Print_Pict_Row.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_Print_Pict_Row.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8"})
        Me.cmb_Print_Pict_Row.Name = "cmb_Print_Pict_Row"
        Me.cmb_Print_Pict_Row.TabIndex = 1
        '
        'lbl_Print_Pict_Column
        '
        Me.lbl_Print_Pict_Column.Location = New System.Drawing.Point(100, 12)
        Me.lbl_Print_Pict_Column.AutoSize = True
        Me.lbl_Print_Pict_Column.Text = "列"
        Me.lbl_Print_Pict_Column.Name = "lbl_Print_Pict_Column"
        Me.lbl_Print_Pict_Column.TabIndex = 2
        '
        'cmb_Print_Pict_Column
        '
        Me.cmb_Print_Pict_Column.FormattingEnabled = True
        Me.cmb_Print_Pict_Column.Location = New System.Drawing.Point(126, 8)
        Me.cmb_Print_Pict_Column.Size = New System.Drawing.Size(50, 26)
        Me.cmb_Print_Pict_Column.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_Print_Pict_Column.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8"})
        Me.cmb_Print_Pict_Column.Name = "cmb_Print_Pict_Column"
        Me.cmb_Print_Pict_Column.TabIndex = 3
        '
        'rbt_Print_Select_Thumbnail
        '
        Me.rbt_Print_Select_Thumbnail.AutoSize = True
        Me.rbt_Print_Select_Thumbnail.Location = New System.Drawing.Point(10, 44)
        Me.rbt_Print_Select_Thumbnail.Text = "チェックしたサムネイルを貼る"
        Me.rbt_Print_Select_Thumbnail.UseVisualStyleBackColor = True
        Me.rbt_Print_Select_Thumbnail.Name = "rbt_Print_Select_Thumbnail"
        Me.rbt_Print_Select_Thumbnail.TabIndex = 4
        '
        'rbt_Print_Select_Manual
        '
        Me.rbt_Print_Select_Manual.AutoSize = True
        Me.rbt_Print_Select_Manual.Location = New System.Drawing.Point(10, 74)
        Me.rbt_Print_Select_Manual.Text = "画像を選んで貼る（セルをクリック）"
        Me.rbt_Print_Select_Manual.UseVisualStyleBackColor = True
        Me.rbt_Print_Select_Manual.Name = "rbt_Print_Select_Manual"
        Me.rbt_Print_Select_Manual.TabIndex = 5
        '
        'btn_Print_Printer
        '
        Me.btn_Print_Printer.BackColor = System.Drawing.Color.PaleGreen
        Me.btn_Print_Printer.Location = New System.Drawing.Point(270, 6)
        Me.btn_Print_Printer.Size = New System.Drawing.Size(100, 32)
        Me.btn_Print_Printer.Text = "印 刷"
        Me.btn_Print_Printer.UseVisualStyleBackColor = False
        Me.btn_Print_Printer.Name = "btn_Print_Printer"
        Me.btn_Print_Printer.TabIndex = 6
        '
        'btn_Print_File
        '
        Me.btn_Print_File.BackColor = System.Drawing.Color.PaleGreen
        Me.btn_Print_File.Location = New System.Drawing.Point(270, 42)
        Me.btn_Print_File.Size = New System.Drawing.Size(100, 32)
        Me.btn_Print_File.Text = "ファイル"
        Me.btn_Print_File.UseVisualStyleBackColor = False
        Me.btn_Print_File.Name = "btn_Print_File"
        Me.btn_Print_File.TabIndex = 7
        '
        'btn_Print_Copy
        '
        Me.btn_Print_Copy.BackColor = System.Drawing.Color.PaleGreen
        Me.btn_Print_Copy.Location = New System.Drawing.Point(270, 78)
        Me.btn_Print_Copy.Size = New System.Drawing.Size(100, 32)
        Me.btn_Print_Copy.Text = "コピー"
        Me.btn_Print_Copy.UseVisualStyleBackColor = False
        Me.btn_Print_Copy.Name = "btn_Print_Copy"
        Me.btn_Print_Copy.TabIndex = 8
        '
        'btn_Print_Test
        '
        Me.btn_Print_Test.BackColor = System.Drawing.Color.PaleGreen
        Me.btn_Print_Test.Location = New System.Drawing.Point(380, 6)
        Me.btn_Print_Test.Size = New System.Drawing.Size(100, 32)
        Me.btn_Print_Test.Text = "印刷テスト"
        Me.btn_Print_Test.UseVisualStyleBackColor = False
        Me.btn_Print_Test.Name = "btn_Print_Test"
        Me.btn_Print_Test.TabIndex = 9
        '
        'grp_Print_Printer
        '
        Me.grp_Print_Printer.Controls.Add(Me.cmb_Print_Printer)
        Me.grp_Print_Printer.Controls.Add(Me.cmb_Print_PaperName)
        Me.grp_Print_Printer.Location = New System.Drawing.Point(490, 0)
        Me.grp_Print_Printer.Size = New System.Drawing.Size(290, 90)
        Me.grp_Print_Printer.TabStop = False
        Me.grp_Print_Printer.Text = "プリンター"
        Me.grp_Print_Printer.Name = "grp_Print_Printer"
        Me.grp_Print_Printer.TabIndex = 10
        '
        'cmb_Print_Printer
        '
        Me.cmb_Print_Printer.FormattingEnabled = True
        Me.cmb_Print_Printer.Location = New System.Drawing.Point(10, 22)
        Me.cmb_Print_Printer.Size = New System.Drawing.Size(270, 26)
        Me.cmb_Print_Printer.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_Print_Printer.Name = "cmb_Print_Printer"
        Me.cmb_Print_Printer.TabIndex = 0
        '
        'cmb_Print_PaperName
        '
        Me.cmb_Print_PaperName.FormattingEnabled = True
        Me.cmb_Print_PaperName.Location = New System.Drawing.Point(10, 54)
        Me.cmb_Print_PaperName.Size = New System.Drawing.Size(270, 26)
        Me.cmb_Print_PaperName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_Print_PaperName.Name = "cmb_Print_PaperName"
        Me.cmb_Print_PaperName.TabIndex = 1
        '
        'lbl_Print_PaperSize
        '
        Me.lbl_Print_PaperSize.Location = New System.Drawing.Point(790, 8)
        Me.lbl_Print_PaperSize.AutoSize = True
        Me.lbl_Print_PaperSize.Text = "用紙サイズ"
        Me.lbl_Print_PaperSize.Name = "lbl_Print_PaperSize"
        Me.lbl_Print_PaperSize.TabIndex = 11
        '
        'cmb_Print_PaperSize
        '
        Me.cmb_Print_PaperSize.FormattingEnabled = True
        Me.cmb_Print_PaperSize.Location = New System.Drawing.Point(790, 30)
        Me.cmb_Print_PaperSize.Size = New System.Drawing.Size(140, 26)
        Me.cmb_Print_PaperSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_Print_PaperSize.Name = "cmb_Print_PaperSize"
        Me.cmb_Print_PaperSize.TabIndex = 12
        '
        'pnl_Main_Top
        '
        Me.pnl_Main_Top.Controls.Add(Me.btn_Select_Folder)
        Me.pnl_Main_Top.Controls.Add(Me.btn_Select_Folder_Cancel)
        Me.pnl_Main_Top.Controls.Add(Me.lbl_Msg_Top)
        Me.pnl_Main_Top.Controls.Add(Me.btn_Settings)
        Me.pnl_Main_Top.Controls.Add(Me.btn_Export)
        Me.pnl_Main_Top.Controls.Add(Me.btn_Infomation)
        Me.pnl_Main_Top.Controls.Add(Me.btn_License_Regist)
        Me.pnl_Main_Top.Controls.Add(Me.btn_LiveUpdate)
        Me.pnl_Main_Top.Controls.Add(Me.btn_SendMail)
        Me.pnl_Main_Top.Controls.Add(Me.btn_Help)
        Me.pnl_Main_Top.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl_Main_Top.Size = New System.Drawing.Size(944, 44)
        Me.pnl_Main_Top.Name = "pnl_Main_Top"
        Me.pnl_Main_Top.TabIndex = 9
        '
        'btn_Select_Folder
        '
        Me.btn_Select_Folder.BackColor = System.Drawing.Color.PaleGreen
        Me.btn_Select_Folder.Location = New System.Drawing.Point(10, 6)
        Me.btn_Select_Folder.Size = New System.Drawing.Size(130, 32)
        Me.btn_Select_Folder.Text = "フォルダー選択"
        Me.btn_Select_Folder.UseVisualStyleBackColor = False
        Me.btn_Select_Folder.Name = "btn_Select_Folder"
        Me.btn_Select_Folder.TabIndex = 0
        '
        'btn_Select_Folder_Cancel
        '
        Me.btn_Select_Folder_Cancel.BackColor = System.Drawing.Color.PaleGreen
        Me.btn_Select_Folder_Cancel.Location = New System.Drawing.Point(146, 6)
        Me.btn_Select_Folder_Cancel.Size = New System.Drawing.Size(80, 32)
        Me.btn_Select_Folder_Cancel.Text = "中 止"
        Me.btn_Select_Folder_Cancel.UseVisualStyleBackColor = False
        Me.btn_Select_Folder_Cancel.Name = "btn_Select_Folder_Cancel"
        Me.btn_Select_Folder_Cancel.TabIndex = 1
        '
        'lbl_Msg_Top
        '
        Me.lbl_Msg_Top.Location = New System.Drawing.Point(234, 13)
        Me.lbl_Msg_Top.Size = New System.Drawing.Size(206, 20)
        Me.lbl_Msg_Top.Text = "lbl_Msg_Top"
        Me.lbl_Msg_Top.AutoEllipsis = True
        Me.lbl_Msg_Top.Name = "lbl_Msg_Top"
        Me.lbl_Msg_Top.TabIndex = 2
        '
        'btn_Settings
        '
        Me.btn_Settings.BackColor = System.Drawing.Color.PaleGreen
        Me.btn_Settings.Location = New System.Drawing.Point(446, 6)
        Me.btn_Settings.Size = New System.Drawing.Size(56, 32)
        Me.btn_Settings.Text = "設定"
        Me.btn_Settings.UseVisualStyleBackColor = False
        Me.btn_Settings.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_Settings.Name = "btn_Settings"
        Me.btn_Settings.TabIndex = 3
        '
        'btn_Export
        '
        Me.btn_Export.BackColor = System.Drawing.Color.PaleGreen
        Me.btn_Export.Location = New System.Drawing.Point(504, 6)
        Me.btn_Export.Size = New System.Drawing.Size(84, 32)
        Me.btn_Export.Text = "エクスポート"
        Me.btn_Export.UseVisualStyleBackColor = False
        Me.btn_Export.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_Export.Name = "btn_Export"
        Me.btn_Export.TabIndex = 4
        '
        'btn_Infomation
        '
        Me.btn_Infomation.BackColor = System.Drawing.Color.PaleGreen
        Me.btn_Infomation.Location = New System.Drawing.Point(590, 6)
        Me.btn_Infomation.Size = New System.Drawing.Size(56, 32)
        Me.btn_Infomation.Text = "情報"
        Me.btn_Infomation.UseVisualStyleBackColor = False
        Me.btn_Infomation.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_Infomation.Name = "btn_Infomation"
        Me.btn_Infomation.TabIndex = 5
        '
        'btn_License_Regist
        '
        Me.btn_License_Regist.BackColor = System.Drawing.Color.PaleGreen
        Me.btn_License_Regist.Location = New System.Drawing.Point(648, 6)
        Me.btn_License_Regist.Size = New System.Drawing.Size(84, 32)
        Me.btn_License_Regist.Text = "ライセンス"
        Me.btn_License_Regist.UseVisualStyleBackColor = False
        Me.btn_License_Regist.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_License_Regist.Name = "btn_License_Regist"
        Me.btn_License_Regist.TabIndex = 6
        '
        'btn_LiveUpdate
        '
        Me.btn_LiveUpdate.BackColor = System.Drawing.Color.PaleGreen
        Me.btn_LiveUpdate.Location = New System.Drawing.Point(734, 6)
        Me.btn_LiveUpdate.Size = New System.Drawing.Size(84, 32)
        Me.btn_LiveUpdate.Text = "アップデート"
        Me.btn_LiveUpdate.UseVisualStyleBackColor = False
        Me.btn_LiveUpdate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_LiveUpdate.Name = "btn_LiveUpdate"
        Me.btn_LiveUpdate.TabIndex = 7
        '
        'btn_SendMail
        '
        Me.btn_SendMail.BackColor = System.Drawing.Color.PaleGreen
        Me.btn_SendMail.Location = New System.Drawing.Point(820, 6)
        Me.btn_SendMail.Size = New System.Drawing.Size(56, 32)
        Me.btn_SendMail.Text = "連絡"
        Me.btn_SendMail.UseVisualStyleBackColor = False
        Me.btn_SendMail.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_SendMail.Name = "btn_SendMail"
        Me.btn_SendMail.TabIndex = 8
        '
        'btn_Help
        '
        Me.btn_Help.BackColor = System.Drawing.Color.PaleGreen
        Me.btn_Help.Location = New System.Drawing.Point(878, 6)
        Me.btn_Help.Size = New System.Drawing.Size(56, 32)
        Me.btn_Help.Text = "ヘルプ"
        Me.btn_Help.UseVisualStyleBackColor = False
        Me.btn_Help.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_Help.Name = "btn_Help"
        Me.btn_Help.TabIndex = 9
        '
        'StatusStrip1
        '
        Me.StatusStrip1.AutoSize = False
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 601)
        Me.StatusStrip1.Size = New System.Drawing.Size(944, 60)
        Me.StatusStrip1.Name = "StatusStrip1"
        '
        'col_Thumbnail_Check
        '
        Me.col_Thumbnail_Check.HeaderText = "選択"
        Me.col_Thumbnail_Check.Name = "col_Thumbnail_Check"
        '
        'col_Thumbnail_Image
        '
        Me.col_Thumbnail_Image.HeaderText = "画像"
        Me.col_Thumbnail_Image.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.col_Thumbnail_Image.Name = "col_Thumbnail_Image"
        '
        'col_Thumbnail_Path
        '
        Me.col_Thumbnail_Path.HeaderText = "ファイル"
        Me.col_Thumbnail_Path.Name = "col_Thumbnail_Path"
        '
        'col_Thumbnail_Size
        '
        Me.col_Thumbnail_Size.HeaderText = "サイズ"
        Me.col_Thumbnail_Size.Name = "col_Thumbnail_Size"
        '
        'col_Thumbnail_Width
        '
        Me.col_Thumbnail_Width.HeaderText = "幅"
        Me.col_Thumbnail_Width.Name = "col_Thumbnail_Width"
        '
        'col_Thumbnail_Height
        '
        Me.col_Thumbnail_Height.HeaderText = "高さ"
        Me.col_Thumbnail_Height.Name = "col_Thumbnail_Height"
        '
        'col_Thumbnail_Date
        '
        Me.col_Thumbnail_Date.HeaderText = "日時"
        Me.col_Thumbnail_Date.ValueType = GetType(Date)
        Me.col_Thumbnail_Date.Visible = False
        Me.col_Thumbnail_Date.Name = "col_Thumbnail_Date"
        '
        'cms_Print
        '
        Me.cms_Print.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cms_Print_Printer, Me.cms_Print_Copy, Me.cms_Print_Rotate_R90, Me.cms_Print_Rotate_L90, Me.cms_Print_Rotate_180, Me.cms_Print_Remove})
        Me.cms_Print.Size = New System.Drawing.Size(180, 136)
        Me.cms_Print.Name = "cms_Print"
        '
        'cms_Print_Printer
        '
        Me.cms_Print_Printer.Size = New System.Drawing.Size(179, 22)
        Me.cms_Print_Printer.Text = "この画像を印刷"
        Me.cms_Print_Printer.Name = "cms_Print_Printer"
        '
        'cms_Print_Copy
        '
        Me.cms_Print_Copy.Size = New System.Drawing.Size(179, 22)
        Me.cms_Print_Copy.Text = "コピー"
        Me.cms_Print_Copy.Name = "cms_Print_Copy"
        '
        'cms_Print_Rotate_R90
        '
        Me.cms_Print_Rotate_R90.Size = New System.Drawing.Size(179, 22)
        Me.cms_Print_Rotate_R90.Text = "右に 90° 回転"
        Me.cms_Print_Rotate_R90.Name = "cms_Print_Rotate_R90"
        '
        'cms_Print_Rotate_L90
        '
        Me.cms_Print_Rotate_L90.Size = New System.Drawing.Size(179, 22)
        Me.cms_Print_Rotate_L90.Text = "左に 90° 回転"
        Me.cms_Print_Rotate_L90.Name = "cms_Print_Rotate_L90"
        '
        'cms_Print_Rotate_180
        '
        Me.cms_Print_Rotate_180.Size = New System.Drawing.Size(179, 22)
        Me.cms_Print_Rotate_180.Text = "180° 回転"
        Me.cms_Print_Rotate_180.Name = "cms_Print_Rotate_180"
        '
        'cms_Print_Remove
        '
        Me.cms_Print_Remove.Size = New System.Drawing.Size(179, 22)
        Me.cms_Print_Remove.Text = "除去"
        Me.cms_Print_Remove.Name = "cms_Print_Remove"
        '
        'frm_Main
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(944, 661)
        Me.Controls.Add(Me.btn_Check_ALL)
        Me.Controls.Add(Me.btn_UnCheck_All)
        Me.Controls.Add(Me.lbl_Msg_Bottom_1)
        Me.Controls.Add(Me.lbl_Msg_Bottom_2)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.pnl_Main_Middle_Fill)
        Me.Controls.Add(Me.pnl_Main_Middle_Right)
        Me.Controls.Add(Me.dgv_Thumbnail)
        Me.Controls.Add(Me.tab_Main)
        Me.Controls.Add(Me.pnl_Main_Top)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.MinimumSize = New System.Drawing.Size(960, 600)
        Me.Name = "frm_Main"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "DCP2  デジカメ・パートナー 2"
        Me.cms_Print.ResumeLayout(False)
        Me.pnl_Main_Top.ResumeLayout(False)
        Me.pnl_Main_Top.PerformLayout()
        Me.grp_Print_Printer.ResumeLayout(False)
        Me.tab_Print.ResumeLayout(False)
        Me.tab_Print.PerformLayout()
        Me.grp_Rename_TimeStamp.ResumeLayout(False)
        Me.grp_Rename_TimeStamp.PerformLayout()
        Me.tab_Rename.ResumeLayout(False)
        Me.tab_Rename.PerformLayout()
        Me.grp_Resize_Modifier.ResumeLayout(False)
        Me.grp_Resize_Modifier.PerformLayout()
        Me.tab_Resize.ResumeLayout(False)
        Me.tab_Resize.PerformLayout()
        Me.pnl_Rotate.ResumeLayout(False)
        Me.pnl_Rotate.PerformLayout()
        Me.tab_View.ResumeLayout(False)
        Me.tab_Main.ResumeLayout(False)
        CType(Me.dgv_Thumbnail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgv_FileInfo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnl_View_Bottom.ResumeLayout(False)
        CType(Me.dgv_View, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnl_Main_Middle_Right.ResumeLayout(False)
        CType(Me.dgv_Print, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pct_Enlarge, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnl_Main_Middle_Fill.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents btn_Check_ALL As System.Windows.Forms.Button
    Friend WithEvents btn_UnCheck_All As System.Windows.Forms.Button
    Friend WithEvents lbl_Msg_Bottom_1 As System.Windows.Forms.Label
    Friend WithEvents lbl_Msg_Bottom_2 As System.Windows.Forms.Label
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents pnl_Main_Middle_Fill As System.Windows.Forms.Panel
    Friend WithEvents pct_Enlarge As System.Windows.Forms.PictureBox
    Friend WithEvents dgv_Print As System.Windows.Forms.DataGridView
    Friend WithEvents pnl_Main_Middle_Right As System.Windows.Forms.Panel
    Friend WithEvents dgv_View As System.Windows.Forms.DataGridView
    Friend WithEvents pnl_View_Bottom As System.Windows.Forms.Panel
    Friend WithEvents btn_GoogleMap As System.Windows.Forms.Button
    Friend WithEvents dgv_FileInfo As System.Windows.Forms.DataGridView
    Friend WithEvents dgv_Thumbnail As System.Windows.Forms.DataGridView
    Friend WithEvents tab_Main As System.Windows.Forms.TabControl
    Friend WithEvents tab_View As System.Windows.Forms.TabPage
    Friend WithEvents pnl_Rotate As System.Windows.Forms.Panel
    Friend WithEvents lbl_Rotate As System.Windows.Forms.Label
    Friend WithEvents cmb_Rotate As System.Windows.Forms.ComboBox
    Friend WithEvents btn_Rotate_Undo As System.Windows.Forms.Button
    Friend WithEvents btn_Rotate_Fix As System.Windows.Forms.Button
    Friend WithEvents btn_Picture_Delete As System.Windows.Forms.Button
    Friend WithEvents tab_Resize As System.Windows.Forms.TabPage
    Friend WithEvents rbt_Resize_Ratio As System.Windows.Forms.RadioButton
    Friend WithEvents cmb_Resize_Ratio As System.Windows.Forms.ComboBox
    Friend WithEvents rbt_Resize_Pixel As System.Windows.Forms.RadioButton
    Friend WithEvents cmb_Resize_Pixel As System.Windows.Forms.ComboBox
    Friend WithEvents rbt_Resize_FileSize As System.Windows.Forms.RadioButton
    Friend WithEvents txt_Resize_FileSize_KB As System.Windows.Forms.TextBox
    Friend WithEvents lbl_Resize_TakeTime As System.Windows.Forms.Label
    Friend WithEvents grp_Resize_Modifier As System.Windows.Forms.GroupBox
    Friend WithEvents rbt_Resize_Modifier_Prep As System.Windows.Forms.RadioButton
    Friend WithEvents rbt_Resize_Modifier_Post As System.Windows.Forms.RadioButton
    Friend WithEvents rbt_Resize_Modifier_None As System.Windows.Forms.RadioButton
    Friend WithEvents lbl_Resize_Modifier_Sample As System.Windows.Forms.Label
    Friend WithEvents chk_Resize_ShowProcess As System.Windows.Forms.CheckBox
    Friend WithEvents btn_Resize_Execute As System.Windows.Forms.Button
    Friend WithEvents tab_Rename As System.Windows.Forms.TabPage
    Friend WithEvents cmb_Rename_Pattern As System.Windows.Forms.ComboBox
    Friend WithEvents lbl_Rename_Sample As System.Windows.Forms.Label
    Friend WithEvents btn_Rename_Execute As System.Windows.Forms.Button
    Friend WithEvents lbl_Rename_Input_1 As System.Windows.Forms.Label
    Friend WithEvents txt_Rename_Input_1 As System.Windows.Forms.TextBox
    Friend WithEvents lbl_Rename_Input_2 As System.Windows.Forms.Label
    Friend WithEvents txt_Rename_Input_2 As System.Windows.Forms.TextBox
    Friend WithEvents grp_Rename_TimeStamp As System.Windows.Forms.GroupBox
    Friend WithEvents rbt_Rename_CreationTime As System.Windows.Forms.RadioButton
    Friend WithEvents rbt_Rename_LastWriteTime As System.Windows.Forms.RadioButton
    Friend WithEvents cmb_Rename_TimeStamp_Year As System.Windows.Forms.ComboBox
    Friend WithEvents cmb_Rename_TimeStamp_Month As System.Windows.Forms.ComboBox
    Friend WithEvents cmb_Rename_TimeStamp_Day As System.Windows.Forms.ComboBox
    Friend WithEvents cmb_Rename_TimeStamp_Hour As System.Windows.Forms.ComboBox
    Friend WithEvents cmb_Rename_TimeStamp_Minutes As System.Windows.Forms.ComboBox
    Friend WithEvents btn_Rename_TimeStamp_Execute As System.Windows.Forms.Button
    Friend WithEvents lbl_Rename_TimeStamp_Msg As System.Windows.Forms.Label
    Friend WithEvents tab_Print As System.Windows.Forms.TabPage
    Friend WithEvents lbl_Print_Pict_Row As System.Windows.Forms.Label
    Friend WithEvents cmb_Print_Pict_Row As System.Windows.Forms.ComboBox
    Friend WithEvents lbl_Print_Pict_Column As System.Windows.Forms.Label
    Friend WithEvents cmb_Print_Pict_Column As System.Windows.Forms.ComboBox
    Friend WithEvents rbt_Print_Select_Thumbnail As System.Windows.Forms.RadioButton
    Friend WithEvents rbt_Print_Select_Manual As System.Windows.Forms.RadioButton
    Friend WithEvents btn_Print_Printer As System.Windows.Forms.Button
    Friend WithEvents btn_Print_File As System.Windows.Forms.Button
    Friend WithEvents btn_Print_Copy As System.Windows.Forms.Button
    Friend WithEvents btn_Print_Test As System.Windows.Forms.Button
    Friend WithEvents grp_Print_Printer As System.Windows.Forms.GroupBox
    Friend WithEvents cmb_Print_Printer As System.Windows.Forms.ComboBox
    Friend WithEvents cmb_Print_PaperName As System.Windows.Forms.ComboBox
    Friend WithEvents lbl_Print_PaperSize As System.Windows.Forms.Label
    Friend WithEvents cmb_Print_PaperSize As System.Windows.Forms.ComboBox
    Friend WithEvents pnl_Main_Top As System.Windows.Forms.Panel
    Friend WithEvents btn_Select_Folder As System.Windows.Forms.Button
    Friend WithEvents btn_Select_Folder_Cancel As System.Windows.Forms.Button
    Friend WithEvents lbl_Msg_Top As System.Windows.Forms.Label
    Friend WithEvents btn_Settings As System.Windows.Forms.Button
    Friend WithEvents btn_Export As System.Windows.Forms.Button
    Friend WithEvents btn_Infomation As System.Windows.Forms.Button
    Friend WithEvents btn_License_Regist As System.Windows.Forms.Button
    Friend WithEvents btn_LiveUpdate As System.Windows.Forms.Button
    Friend WithEvents btn_SendMail As System.Windows.Forms.Button
    Friend WithEvents btn_Help As System.Windows.Forms.Button
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents col_Thumbnail_Check As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents col_Thumbnail_Image As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents col_Thumbnail_Path As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents col_Thumbnail_Size As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents col_Thumbnail_Width As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents col_Thumbnail_Height As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents col_Thumbnail_Date As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cms_Print As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cms_Print_Printer As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cms_Print_Copy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cms_Print_Rotate_R90 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cms_Print_Rotate_L90 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cms_Print_Rotate_180 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cms_Print_Remove As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
End Class
