<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_Print_Test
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Print_Test))
        Me.PrintForm1 = New Microsoft.VisualBasic.PowerPacks.Printing.PrintForm(Me.components)
        Me.dgv_Print = New System.Windows.Forms.DataGridView()
        Me.pnl_Bottom = New System.Windows.Forms.Panel()
        Me.btn_File = New System.Windows.Forms.Button()
        Me.btn_Print = New System.Windows.Forms.Button()
        Me.btn_Preview = New System.Windows.Forms.Button()
        Me.pnl_Print = New System.Windows.Forms.Panel()
        CType(Me.dgv_Print, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnl_Bottom.SuspendLayout()
        Me.pnl_Print.SuspendLayout()
        Me.SuspendLayout()
        '
        'PrintForm1
        '
        Me.PrintForm1.DocumentName = "document"
        Me.PrintForm1.Form = Me
        Me.PrintForm1.PrintAction = System.Drawing.Printing.PrintAction.PrintToPreview
        Me.PrintForm1.PrinterSettings = CType(resources.GetObject("PrintForm1.PrinterSettings"), System.Drawing.Printing.PrinterSettings)
        Me.PrintForm1.PrintFileName = Nothing
        '
        'dgv_Print
        '
        Me.dgv_Print.AllowUserToAddRows = False
        Me.dgv_Print.AllowUserToDeleteRows = False
        Me.dgv_Print.BackgroundColor = System.Drawing.Color.LemonChiffon
        Me.dgv_Print.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgv_Print.Location = New System.Drawing.Point(44, 3)
        Me.dgv_Print.MultiSelect = False
        Me.dgv_Print.Name = "dgv_Print"
        Me.dgv_Print.ReadOnly = True
        Me.dgv_Print.RowTemplate.Height = 24
        Me.dgv_Print.Size = New System.Drawing.Size(98, 161)
        Me.dgv_Print.TabIndex = 9
        '
        'pnl_Bottom
        '
        Me.pnl_Bottom.Controls.Add(Me.btn_File)
        Me.pnl_Bottom.Controls.Add(Me.btn_Print)
        Me.pnl_Bottom.Controls.Add(Me.btn_Preview)
        Me.pnl_Bottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnl_Bottom.Location = New System.Drawing.Point(0, 667)
        Me.pnl_Bottom.Name = "pnl_Bottom"
        Me.pnl_Bottom.Size = New System.Drawing.Size(620, 47)
        Me.pnl_Bottom.TabIndex = 10
        '
        'btn_File
        '
        Me.btn_File.BackColor = System.Drawing.Color.Chartreuse
        Me.btn_File.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn_File.ForeColor = System.Drawing.Color.Black
        Me.btn_File.Location = New System.Drawing.Point(269, 9)
        Me.btn_File.Name = "btn_File"
        Me.btn_File.Size = New System.Drawing.Size(80, 28)
        Me.btn_File.TabIndex = 6
        Me.btn_File.Text = "File"
        Me.btn_File.UseVisualStyleBackColor = False
        '
        'btn_Print
        '
        Me.btn_Print.BackColor = System.Drawing.Color.Chartreuse
        Me.btn_Print.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn_Print.ForeColor = System.Drawing.Color.Black
        Me.btn_Print.Location = New System.Drawing.Point(166, 9)
        Me.btn_Print.Name = "btn_Print"
        Me.btn_Print.Size = New System.Drawing.Size(80, 28)
        Me.btn_Print.TabIndex = 5
        Me.btn_Print.Text = "Print"
        Me.btn_Print.UseVisualStyleBackColor = False
        '
        'btn_Preview
        '
        Me.btn_Preview.BackColor = System.Drawing.Color.Chartreuse
        Me.btn_Preview.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn_Preview.ForeColor = System.Drawing.Color.Black
        Me.btn_Preview.Location = New System.Drawing.Point(63, 9)
        Me.btn_Preview.Name = "btn_Preview"
        Me.btn_Preview.Size = New System.Drawing.Size(80, 28)
        Me.btn_Preview.TabIndex = 4
        Me.btn_Preview.Text = "Preview"
        Me.btn_Preview.UseVisualStyleBackColor = False
        '
        'pnl_Print
        '
        Me.pnl_Print.Controls.Add(Me.dgv_Print)
        Me.pnl_Print.Location = New System.Drawing.Point(23, 12)
        Me.pnl_Print.Name = "pnl_Print"
        Me.pnl_Print.Size = New System.Drawing.Size(187, 180)
        Me.pnl_Print.TabIndex = 11
        '
        'frm_Print_Test
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(620, 714)
        Me.Controls.Add(Me.pnl_Print)
        Me.Controls.Add(Me.pnl_Bottom)
        Me.Name = "frm_Print_Test"
        Me.Text = "frm_Print_Test"
        CType(Me.dgv_Print, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnl_Bottom.ResumeLayout(False)
        Me.pnl_Print.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents PrintForm1 As Microsoft.VisualBasic.PowerPacks.Printing.PrintForm
    Friend WithEvents dgv_Print As DataGridView
    Friend WithEvents pnl_Bottom As Panel
    Friend WithEvents btn_Preview As Button
    Friend WithEvents btn_File As Button
    Friend WithEvents btn_Print As Button
    Friend WithEvents pnl_Print As Panel
End Class
