' Copies the file list from the main form's grid into this form's hidden grid in a fixed 31-column
' order, then writes that grid to a file in CSV, XML or HTML under a DCP_Export subfolder of the
' main form's alternative folder, and offers to open the file. The load handler fills the grid
' once, and every export reads only that grid. btn_Export_Click sets ExportFileName and
' SelectedFormat before calling an export routine and then prc_DispMsg, and both routines depend
' on those two fields. For XML, prc_XML_Set_Col_Value and fnc_CreateNode share the current row
' through the idxRow field and the Col_ fields, and the first must run before the second for each
' row.
Imports System.Xml                      ' System.Xml ライブラリの呼び出し

Public Class frm_Export

    ''' <summary>
    ''' Full output path, set by btn_Export_Click before each export and read by the export routine
    ''' and by prc_DispMsg. It only changes with the day and the extension, so a second export in
    ''' the same format on the same day opens the same path and overwrites it.
    ''' </summary>
    Dim ExportFileName As String
    ''' <summary>
    ''' Format label ("CSV", "XML" or "HTML"), used only in the status text and the confirmation
    ''' message.
    ''' </summary>
    Dim SelectedFormat As String
    ''' <summary>
    ''' Writer shared by the CSV and HTML exports, each of which opens it at its start and closes it
    ''' at its end.
    ''' </summary>
    Dim TextFile As System.IO.StreamWriter
    Dim TextLine As String
    ''' <summary>
    ''' Scratch value for one CSV cell after DBNull handling and comma removal.
    ''' </summary>
    Dim cellData As String

    ''' <summary>
    ''' Created fresh by each XML export and closed in its Finally block. fnc_CreateNode writes
    ''' through this field directly.
    ''' </summary>
    Dim xmlWtr As System.Xml.XmlTextWriter          ' XmlTextWriter型の変数

    ''' <summary>
    ''' Row index of the XML export loop, kept as a field so prc_XML_Set_Col_Value can read the
    ''' current row without a parameter.
    ''' </summary>
    Dim idxRow As Integer

    ''' <summary>
    ''' Col_0 to Col_30 hold the 31 cell values of the current XML row, one per dgv_Export column
    ''' index. prc_XML_Set_Col_Value refills them for each row before they are passed to
    ''' fnc_CreateNode.
    ''' </summary>
    Dim Col_0 As String
    Dim Col_1 As String
    Dim Col_2 As String
    Dim Col_3 As String
    Dim Col_4 As String
    Dim Col_5 As String
    Dim Col_6 As String
    Dim Col_7 As String
    Dim Col_8 As String
    Dim Col_9 As String
    Dim Col_10 As String
    Dim Col_11 As String
    Dim Col_12 As String
    Dim Col_13 As String
    Dim Col_14 As String
    Dim Col_15 As String
    Dim Col_16 As String
    Dim Col_17 As String
    Dim Col_18 As String
    Dim Col_19 As String
    Dim Col_20 As String
    Dim Col_21 As String
    Dim Col_22 As String
    Dim Col_23 As String
    Dim Col_24 As String
    Dim Col_25 As String
    Dim Col_26 As String
    Dim Col_27 As String
    Dim Col_28 As String
    Dim Col_29 As String
    Dim Col_30 As String

    ''' <summary>
    ''' Prepares the form: the grid stays hidden because it only buffers data, CSV is preselected,
    ''' old rows are cleared, the grid is refilled from the main form, and the form is placed next
    ''' to the main form.
    ''' </summary>
    Private Sub frm_Export_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        dgv_Export.Visible = False
        rbt_CSV.Checked = True

        ' The For bound is evaluated once at the start, so removing row 0 RowCount times empties
        ' the grid. This keeps a second load from appending to rows left over from an earlier one.
        For idxDgvRow As Integer = 0 To dgv_Export.RowCount - 1
            dgv_Export.Rows.RemoveAt(0)
        Next

        ' Must run before any export, since every format reads only dgv_Export.
        prc_Store_dgv_Export()

        prc_Adjuct_Position()
    End Sub

    '-------------------------------------------------------------------------------------
    '   ファイル一覧用のグリッドのデータをワークシートに格納
    '-------------------------------------------------------------------------------------
    Private Sub prc_Store_dgv_Export()
        ' Target row index. Every source row is copied, so it stays equal to idxDgvRow. It works
        ' because the grid was emptied first and each Rows.Add appends the row at this index.
        Dim idxStore As Integer
        idxStore = 0
        ' The source and target column orders differ. For example, the file name comes from source
        ' column 27 into target 1, pixel sizes come from 28 and 29 into 4 and 5, and source 31 is
        ' placed at target 19, so the Exif fields after it shift by one (source 16 goes to target
        ' 20).
        For idxDgvRow As Integer = 0 To frm_Main.dgv_FileInfo.RowCount - 1

            dgv_Export.Rows.Add()
            ' Source column 0 holds a full path and only its directory part is kept. For example,
            ' "C:\Photos\a.jpg" is stored as "C:\Photos", while the file name comes separately
            ' from source column 27.
            dgv_Export.Item(0, idxStore).Value = System.IO.Path.GetDirectoryName(CType(frm_Main.dgv_FileInfo.Item(0, idxDgvRow).Value, String))  'パス
            dgv_Export.Item(1, idxStore).Value = frm_Main.dgv_FileInfo.Item(27, idxDgvRow).Value    'ファイル名
            dgv_Export.Item(2, idxStore).Value = frm_Main.dgv_FileInfo.Item(1, idxDgvRow).Value 'ファイルサイズ
            dgv_Export.Item(3, idxStore).Value = frm_Main.dgv_FileInfo.Item(2, idxDgvRow).Value 'ファイル更新日付
            dgv_Export.Item(4, idxStore).Value = frm_Main.dgv_FileInfo.Item(28, idxDgvRow).Value    'ピクセル数X
            dgv_Export.Item(5, idxStore).Value = frm_Main.dgv_FileInfo.Item(29, idxDgvRow).Value    'ピクセル数Y
            dgv_Export.Item(6, idxStore).Value = frm_Main.dgv_FileInfo.Item(3, idxDgvRow).Value     'Exif: ピクセル数X
            dgv_Export.Item(7, idxStore).Value = frm_Main.dgv_FileInfo.Item(4, idxDgvRow).Value     'Exif: ピクセル数Y
            dgv_Export.Item(8, idxStore).Value = frm_Main.dgv_FileInfo.Item(5, idxDgvRow).Value     'Exif: 撮影日付
            dgv_Export.Item(9, idxStore).Value = frm_Main.dgv_FileInfo.Item(6, idxDgvRow).Value     'Exif: 画像の向き
            dgv_Export.Item(10, idxStore).Value = frm_Main.dgv_FileInfo.Item(7, idxDgvRow).Value    'Exif Version
            dgv_Export.Item(11, idxStore).Value = frm_Main.dgv_FileInfo.Item(8, idxDgvRow).Value    'Exif ImageWidth
            dgv_Export.Item(12, idxStore).Value = frm_Main.dgv_FileInfo.Item(9, idxDgvRow).Value    'Exif ImageHeight
            dgv_Export.Item(13, idxStore).Value = frm_Main.dgv_FileInfo.Item(10, idxDgvRow).Value   'Exif メーカー
            dgv_Export.Item(14, idxStore).Value = frm_Main.dgv_FileInfo.Item(11, idxDgvRow).Value   'Exif 型番
            dgv_Export.Item(15, idxStore).Value = frm_Main.dgv_FileInfo.Item(12, idxDgvRow).Value   'Exif ISO
            dgv_Export.Item(16, idxStore).Value = frm_Main.dgv_FileInfo.Item(13, idxDgvRow).Value   'Exif シャッタースピード
            dgv_Export.Item(17, idxStore).Value = frm_Main.dgv_FileInfo.Item(14, idxDgvRow).Value   'Exif Ｆナンバー
            dgv_Export.Item(18, idxStore).Value = frm_Main.dgv_FileInfo.Item(15, idxDgvRow).Value   'Exif 焦点距離
            dgv_Export.Item(19, idxStore).Value = frm_Main.dgv_FileInfo.Item(31, idxDgvRow).Value   'Exif 35mm判換算焦点距離
            dgv_Export.Item(20, idxStore).Value = frm_Main.dgv_FileInfo.Item(16, idxDgvRow).Value   'Exif 露出モード選択
            dgv_Export.Item(21, idxStore).Value = frm_Main.dgv_FileInfo.Item(17, idxDgvRow).Value   'Exif 露出補正
            dgv_Export.Item(22, idxStore).Value = frm_Main.dgv_FileInfo.Item(18, idxDgvRow).Value   'Exif フラッシュ
            dgv_Export.Item(23, idxStore).Value = frm_Main.dgv_FileInfo.Item(19, idxDgvRow).Value   'Exif GPS LatitudeRef
            dgv_Export.Item(24, idxStore).Value = frm_Main.dgv_FileInfo.Item(20, idxDgvRow).Value   'Exif GPS LatitudeDegree
            dgv_Export.Item(25, idxStore).Value = frm_Main.dgv_FileInfo.Item(21, idxDgvRow).Value   'Exif GPS LatitudeMinutes
            dgv_Export.Item(26, idxStore).Value = frm_Main.dgv_FileInfo.Item(22, idxDgvRow).Value   'Exif GPS LatitudeSeconds
            dgv_Export.Item(27, idxStore).Value = frm_Main.dgv_FileInfo.Item(23, idxDgvRow).Value   'Exif GPS LongitudeRef
            dgv_Export.Item(28, idxStore).Value = frm_Main.dgv_FileInfo.Item(24, idxDgvRow).Value   'Exif GPS LongitudeDegree
            dgv_Export.Item(29, idxStore).Value = frm_Main.dgv_FileInfo.Item(25, idxDgvRow).Value   'Exif GPS LongitudeMinutes
            dgv_Export.Item(30, idxStore).Value = frm_Main.dgv_FileInfo.Item(26, idxDgvRow).Value   'Exif GPS LongitudeSeconds
            idxStore = idxStore + 1

        Next

        Return

    End Sub '---------------------------------------------------------------------------------

    '---------------------------------------------------------------------------------
    'フォームの位置を調整
    '---------------------------------------------------------------------------------
    Private Sub prc_Adjuct_Position()
        ' Manual start position is required, or the form ignores DesktopLocation when it is shown.
        Me.StartPosition = FormStartPosition.Manual
        ' Puts this form's bottom-right corner 40 px left of and 120 px above the main form's
        ' bottom-right corner. Example: main Left 100, Width 1000 and this Width 400 give x = 100
        ' + 1000 - 400 - 40 = 660.
        Me.DesktopLocation = New Point(frm_Main.Left + frm_Main.Width - Me.Width - 40, frm_Main.Top + frm_Main.Height - Me.Height - 120)
    End Sub

    Private Sub btn_Export_Click(sender As Object, e As EventArgs) Handles btn_Export.Click

        ' Blocks the export and shows a message when none of the three format buttons is checked.
        If rbt_CSV.Checked = True OrElse rbt_XML.Checked = True OrElse rbt_HTML.Checked = True Then
        Else
            cls_Common.prc_Msg_Info("エクスポートする形式を選択してください。")
            Return
        End If

        ' Marks the button gray after a click. btn_Export_MouseLeave later replaces this color.
        btn_Export.BackColor = Color.Gainsboro

        Dim Folder As String
        ' Export folder under the main form's alternative folder. CreateDirectory also creates any
        ' missing parent folders.
        Folder = frm_Main.str_Alternative_Folder & "\DCP_Export"
        If System.IO.Directory.Exists(Folder) = False Then
            System.IO.Directory.CreateDirectory(Folder)
        End If


        ' Each format has its own If, and each sets the file name before the export routine that
        ' opens it. The name is the current date in year-month-day form plus the format's
        ' extension.
        If rbt_CSV.Checked = True Then
            SelectedFormat = "CSV"
            ExportFileName = Folder & "\" & Format(Now, "yyyy-MM-dd") & ".csv"
            prc_Export_CSV()
            prc_DispMsg()
        End If

        If rbt_XML.Checked = True Then
            SelectedFormat = "XML"
            ExportFileName = Folder & "\" & Format(Now, "yyyy-MM-dd") & ".xml"
            prc_Export_XML()
            prc_DispMsg()
        End If

        If rbt_HTML.Checked = True Then
            SelectedFormat = "HTML"
            ExportFileName = Folder & "\" & Format(Now, "yyyy-MM-dd") & ".html"
            prc_Export_HTML()
            prc_DispMsg()

        End If

    End Sub

    '---------------------------------------------------------------------------------
    '処理対象 終了
    '---------------------------------------------------------------------------------
    Private Sub btn_Close_Click(sender As Object, e As EventArgs) Handles btn_Close.Click
        ' Closes only this form. The main form and its grid are not touched.
        Me.Close()
    End Sub

    '---------------------------------------------------------------------------------
    '説明表示
    '---------------------------------------------------------------------------------
    Private Sub btn_Help_Click(sender As Object, e As EventArgs) Handles btn_Help.Click
        ' Stores the help address in the main form's shared field and shows it in the shared
        ' browser form, opened at this form's section.
        frm_Main.myURI = "http://www.dcp-manual.example/software/manual\DCP2/00_manual_DCP2.html#frm_Export"
        frm_WebBrowser.WebBrowser1.Navigate(New Uri(frm_Main.myURI))
        frm_WebBrowser.Text = "DCP2  ヘルプ／マニュアル"
        frm_WebBrowser.Show()
    End Sub

    '-------------------------------------------------------------------------------------
    '   エクスポート（CSV形式）
    '-------------------------------------------------------------------------------------
    Private Sub prc_Export_CSV()

        ' ファイルを開く(上書き)
        TextFile = New System.IO.StreamWriter(ExportFileName, False, System.Text.Encoding.Default)

        ' The writer was opened with overwrite (False) and the system default encoding. The header
        ' line is built from the column Names, not their header texts, with a comma after every
        ' column except the last.
        TextLine = ""
        For iColID As Integer = 0 To dgv_Export.ColumnCount - 1
            Select Case iColID

                ' Case compares iColID with ColumnCount - 1, so only the last column is written
                ' without a trailing comma.
                Case dgv_Export.ColumnCount - 1
                    TextLine += dgv_Export.Columns.Item(iColID).Name

                Case Else
                    TextLine += dgv_Export.Columns.Item(iColID).Name & ","

            End Select
        Next
        TextFile.WriteLine(TextLine)

        ' One output line per grid row, with the same column order as the header.
        For iRowID As Integer = 0 To dgv_Export.RowCount - 1
            TextLine = ""
            For iColID As Integer = 0 To dgv_Export.ColumnCount - 1

                ' DBNull cells become an empty field, so the comma count stays the same.
                If IsDBNull(dgv_Export.Item(iColID, iRowID).Value) Then
                    cellData = ""
                Else
                    ' The cell value is converted to String implicitly by the assignment. A number
                    ' 1234 becomes "1234".
                    cellData = dgv_Export.Item(iColID, iRowID).Value
                    ' Commas are removed instead of quoting the field, so each line keeps exactly
                    ' ColumnCount fields. For example, "1,234" is written as "1234".
                    cellData = Replace(cellData, ",", "")                 'セル内部のカンマを削除
                End If

                Select Case iColID

                    Case dgv_Export.ColumnCount - 1
                        TextLine += cellData

                    Case Else
                        TextLine += cellData & ","

                End Select

            Next
            ' The finished line is written with a line break. The writer is closed after the last
            ' row.
            TextFile.WriteLine(TextLine)
        Next

        ' ファイルを閉じる
        TextFile.Close()
    End Sub '------------------------------------------------------------------------------

    '-------------------------------------------------------------------------------------
    '   エクスポート（XML形式）
    '-------------------------------------------------------------------------------------
    Private Sub prc_Export_XML()

        ' インスタンスの生成
        xmlWtr = New System.Xml.XmlTextWriter(ExportFileName, System.Text.Encoding.UTF8)

        ' Writes the XML declaration with standalone="yes". The encoding named in it is UTF-8,
        ' taken from the writer's constructor.
        xmlWtr.WriteStartDocument(True)                 ' 文書の開始と文書宣言とスタンドアロンの宣言

        ' The layout settings are set before the first element, so every element after this is
        ' indented with four spaces per level.
        xmlWtr.Formatting = Formatting.Indented         ' インデントを使用してエレメントを出力（オプション）
        xmlWtr.Indentation = 4                          ' インデントでスペース4個を使用（オプション）

        ' Root element, closed by the WriteEndElement after the row loop. Each grid row becomes
        ' one File element inside it.
        xmlWtr.WriteStartElement("DigiCamPartner_2_by_Bravelor")

        Try
            ' Uses the idxRow field as the loop variable, which is how prc_XML_Set_Col_Value knows
            ' which row to read.
            For idxRow = 0 To dgv_Export.RowCount - 1

                ' Must run before fnc_CreateNode for every row. Otherwise the Col_ fields would
                ' still hold the previous row's values.
                prc_XML_Set_Col_Value()

                ' スタートタグの出力
                xmlWtr.WriteStartElement("File")

                ' Writes the 31 child elements of this File element, one per grid column.
                Call fnc_CreateNode(Col_0, Col_1, Col_2, Col_3, Col_4,
                                Col_5, Col_6, Col_7, Col_8, Col_9,
                                Col_10, Col_11, Col_12, Col_13, Col_14,
                                Col_15, Col_16, Col_17, Col_18, Col_19,
                                Col_20, Col_21, Col_22, Col_23, Col_24,
                                Col_25, Col_26, Col_27, Col_28, Col_29,
                                Col_30, xmlWtr)

                ' エンドタグの出力
                xmlWtr.WriteEndElement()

            Next

            ' Closes the root element. WriteEndDocument then closes anything still open, and Flush
            ' pushes buffered output before the Finally block closes the writer.
            xmlWtr.WriteEndElement()
            xmlWtr.WriteEndDocument()

            ' ファイルにフラッシュしてから閉じる
            xmlWtr.Flush()
        Finally
            ' Close also closes the file, after a failed row too. Until then, another program
            ' cannot open it.
            xmlWtr.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Reads row idxRow of dgv_Export into Col_0 to Col_30. A DBNull or empty cell becomes "", and
    ''' any other value is converted to its string form by the assignment. Example: a DBNull in
    ''' column 9 gives Col_9 = "".
    ''' </summary>
    Private Sub prc_XML_Set_Col_Value()

        '--------------------------------------------        0
        If IsDBNull(dgv_Export.Item(0, idxRow).Value) OrElse dgv_Export.Item(0, idxRow).Value = "" Then
            Col_0 = ""
        Else
            Col_0 = dgv_Export.Item(0, idxRow).Value
        End If
        '--------------------------------------------        1
        If IsDBNull(dgv_Export.Item(1, idxRow).Value) OrElse dgv_Export.Item(1, idxRow).Value.ToString = "" Then
            Col_1 = ""
        Else
            Col_1 = dgv_Export.Item(1, idxRow).Value
        End If
        '--------------------------------------------        2
        If IsDBNull(dgv_Export.Item(2, idxRow).Value) OrElse dgv_Export.Item(2, idxRow).Value.ToString = "" Then
            Col_2 = ""
        Else
            Col_2 = dgv_Export.Item(2, idxRow).Value
        End If
        '--------------------------------------------        3
        If IsDBNull(dgv_Export.Item(3, idxRow).Value) OrElse dgv_Export.Item(3, idxRow).Value.ToString = "" Then
            Col_3 = ""
        Else
            Col_3 = dgv_Export.Item(3, idxRow).Value
        End If
        '--------------------------------------------        4
        If IsDBNull(dgv_Export.Item(4, idxRow).Value) OrElse dgv_Export.Item(4, idxRow).Value.ToString = "" Then
            Col_4 = ""
        Else
            Col_4 = dgv_Export.Item(4, idxRow).Value
        End If
        '--------------------------------------------        5
        If IsDBNull(dgv_Export.Item(5, idxRow).Value) OrElse dgv_Export.Item(5, idxRow).Value.ToString = "" Then
            Col_5 = ""
        Else
            Col_5 = dgv_Export.Item(5, idxRow).Value
        End If
        '--------------------------------------------        6
        If IsDBNull(dgv_Export.Item(6, idxRow).Value) OrElse dgv_Export.Item(6, idxRow).Value.ToString = "" Then
            Col_6 = ""
        Else
            Col_6 = dgv_Export.Item(6, idxRow).Value
        End If
        '--------------------------------------------        7
        If IsDBNull(dgv_Export.Item(7, idxRow).Value) OrElse dgv_Export.Item(7, idxRow).Value.ToString = "" Then
            Col_7 = ""
        Else
            Col_7 = dgv_Export.Item(7, idxRow).Value
        End If
        '--------------------------------------------        8
        If IsDBNull(dgv_Export.Item(8, idxRow).Value) OrElse dgv_Export.Item(8, idxRow).Value.ToString = "" Then
            Col_8 = ""
        Else
            Col_8 = dgv_Export.Item(8, idxRow).Value
        End If
        '--------------------------------------------        9
        If IsDBNull(dgv_Export.Item(9, idxRow).Value) OrElse dgv_Export.Item(9, idxRow).Value.ToString = "" Then
            Col_9 = ""
        Else
            Col_9 = dgv_Export.Item(9, idxRow).Value
        End If
        '--------------------------------------------        10
        If IsDBNull(dgv_Export.Item(10, idxRow).Value) OrElse dgv_Export.Item(10, idxRow).Value.ToString = "" Then
            Col_10 = ""
        Else
            Col_10 = dgv_Export.Item(10, idxRow).Value
        End If
        '--------------------------------------------        11
        If IsDBNull(dgv_Export.Item(11, idxRow).Value) OrElse dgv_Export.Item(11, idxRow).Value.ToString = "" Then
            Col_11 = ""
        Else
            Col_11 = dgv_Export.Item(11, idxRow).Value
        End If
        '--------------------------------------------        12
        If IsDBNull(dgv_Export.Item(12, idxRow).Value) OrElse dgv_Export.Item(12, idxRow).Value.ToString = "" Then
            Col_12 = ""
        Else
            Col_12 = dgv_Export.Item(12, idxRow).Value
        End If
        '--------------------------------------------        13
        If IsDBNull(dgv_Export.Item(13, idxRow).Value) OrElse dgv_Export.Item(13, idxRow).Value.ToString = "" Then
            Col_13 = ""
        Else
            Col_13 = dgv_Export.Item(13, idxRow).Value
        End If
        '--------------------------------------------        14
        If IsDBNull(dgv_Export.Item(14, idxRow).Value) OrElse dgv_Export.Item(14, idxRow).Value.ToString = "" Then
            Col_14 = ""
        Else
            Col_14 = dgv_Export.Item(14, idxRow).Value
        End If
        '--------------------------------------------        15
        If IsDBNull(dgv_Export.Item(15, idxRow).Value) OrElse dgv_Export.Item(15, idxRow).Value.ToString = "" Then
            Col_15 = ""
        Else
            Col_15 = dgv_Export.Item(15, idxRow).Value
        End If
        '--------------------------------------------        16
        If IsDBNull(dgv_Export.Item(16, idxRow).Value) OrElse dgv_Export.Item(16, idxRow).Value.ToString = "" Then
            Col_16 = ""
        Else
            Col_16 = dgv_Export.Item(16, idxRow).Value
        End If
        '--------------------------------------------        17
        If IsDBNull(dgv_Export.Item(17, idxRow).Value) OrElse dgv_Export.Item(17, idxRow).Value.ToString = "" Then
            Col_17 = ""
        Else
            Col_17 = dgv_Export.Item(17, idxRow).Value
        End If
        '--------------------------------------------        18
        If IsDBNull(dgv_Export.Item(18, idxRow).Value) OrElse dgv_Export.Item(18, idxRow).Value.ToString = "" Then
            Col_18 = ""
        Else
            Col_18 = dgv_Export.Item(18, idxRow).Value
        End If
        '--------------------------------------------        19
        If IsDBNull(dgv_Export.Item(19, idxRow).Value) OrElse dgv_Export.Item(19, idxRow).Value.ToString = "" Then
            Col_19 = ""
        Else
            Col_19 = dgv_Export.Item(19, idxRow).Value
        End If
        '--------------------------------------------        20
        If IsDBNull(dgv_Export.Item(20, idxRow).Value) OrElse dgv_Export.Item(20, idxRow).Value.ToString = "" Then
            Col_20 = ""
        Else
            Col_20 = dgv_Export.Item(20, idxRow).Value
        End If
        '--------------------------------------------        21
        If IsDBNull(dgv_Export.Item(21, idxRow).Value) OrElse dgv_Export.Item(21, idxRow).Value.ToString = "" Then
            Col_21 = ""
        Else
            Col_21 = dgv_Export.Item(21, idxRow).Value
        End If
        '--------------------------------------------        22
        If IsDBNull(dgv_Export.Item(22, idxRow).Value) OrElse dgv_Export.Item(22, idxRow).Value.ToString = "" Then
            Col_22 = ""
        Else
            Col_22 = dgv_Export.Item(22, idxRow).Value
        End If
        '--------------------------------------------        23
        If IsDBNull(dgv_Export.Item(23, idxRow).Value) OrElse dgv_Export.Item(23, idxRow).Value.ToString = "" Then
            Col_23 = ""
        Else
            Col_23 = dgv_Export.Item(23, idxRow).Value
        End If
        '--------------------------------------------        24
        If IsDBNull(dgv_Export.Item(24, idxRow).Value) OrElse dgv_Export.Item(24, idxRow).Value.ToString = "" Then
            Col_24 = ""
        Else
            Col_24 = dgv_Export.Item(24, idxRow).Value
        End If
        '--------------------------------------------        25
        If IsDBNull(dgv_Export.Item(25, idxRow).Value) OrElse dgv_Export.Item(25, idxRow).Value.ToString = "" Then
            Col_25 = ""
        Else
            Col_25 = dgv_Export.Item(25, idxRow).Value
        End If
        '--------------------------------------------        26
        If IsDBNull(dgv_Export.Item(26, idxRow).Value) OrElse dgv_Export.Item(26, idxRow).Value.ToString = "" Then
            Col_26 = ""
        Else
            Col_26 = dgv_Export.Item(26, idxRow).Value
        End If
        '--------------------------------------------        27
        If IsDBNull(dgv_Export.Item(27, idxRow).Value) OrElse dgv_Export.Item(27, idxRow).Value.ToString = "" Then
            Col_27 = ""
        Else
            Col_27 = dgv_Export.Item(27, idxRow).Value
        End If
        '--------------------------------------------        28
        If IsDBNull(dgv_Export.Item(28, idxRow).Value) OrElse dgv_Export.Item(28, idxRow).Value.ToString = "" Then
            Col_28 = ""
        Else
            Col_28 = dgv_Export.Item(28, idxRow).Value
        End If
        '--------------------------------------------        29
        If IsDBNull(dgv_Export.Item(29, idxRow).Value) OrElse dgv_Export.Item(29, idxRow).Value.ToString = "" Then
            Col_29 = ""
        Else
            Col_29 = dgv_Export.Item(29, idxRow).Value
        End If
        '--------------------------------------------        30
        If IsDBNull(dgv_Export.Item(30, idxRow).Value) OrElse dgv_Export.Item(30, idxRow).Value.ToString = "" Then
            Col_30 = ""
        Else
            Col_30 = dgv_Export.Item(30, idxRow).Value
        End If
        '--------------------------------------------

    End Sub

    '-------------------------------------------------------------------------------------
    '   1 ノードの出力
    '-------------------------------------------------------------------------------------
    Private Sub fnc_CreateNode(ByVal col_0 As String, ByVal col_1 As String, ByVal col_2 As String, ByVal col_3 As String, ByVal col_4 As String,
                               ByVal col_5 As String, ByVal col_6 As String, ByVal col_7 As String, ByVal col_8 As String, ByVal col_9 As String,
                               ByVal col_10 As String, ByVal col_11 As String, ByVal col_12 As String, ByVal col_13 As String, ByVal col_14 As String,
                               ByVal col_15 As String, ByVal col_16 As String, ByVal col_17 As String, ByVal col_18 As String, ByVal col_19 As String,
                               ByVal col_20 As String, ByVal col_21 As String, ByVal col_22 As String, ByVal col_23 As String, ByVal col_24 As String,
                               ByVal col_25 As String, ByVal col_26 As String, ByVal col_27 As String, ByVal col_28 As String, ByVal col_29 As String,
                               ByVal col_30 As String, ByVal writer As XmlTextWriter)

        ' Each element is named after the grid column's Name and holds that column's value as
        ' text, in column order 0 to 30. WriteString escapes characters such as < and &, so a
        ' value "a<b" is written as "a&lt;b".
        xmlWtr.WriteStartElement(dgv_Export.Columns(0).Name)
        xmlWtr.WriteString(col_0)
        xmlWtr.WriteEndElement()

        xmlWtr.WriteStartElement(dgv_Export.Columns(1).Name)
        xmlWtr.WriteString(col_1)
        xmlWtr.WriteEndElement()

        xmlWtr.WriteStartElement(dgv_Export.Columns(2).Name)
        xmlWtr.WriteString(col_2)
        xmlWtr.WriteEndElement()

        xmlWtr.WriteStartElement(dgv_Export.Columns(3).Name)
        xmlWtr.WriteString(col_3)
        xmlWtr.WriteEndElement()

        xmlWtr.WriteStartElement(dgv_Export.Columns(4).Name)
        xmlWtr.WriteString(col_4)
        xmlWtr.WriteEndElement()

        xmlWtr.WriteStartElement(dgv_Export.Columns(5).Name)
        xmlWtr.WriteString(col_5)
        xmlWtr.WriteEndElement()

        xmlWtr.WriteStartElement(dgv_Export.Columns(6).Name)
        xmlWtr.WriteString(col_6)
        xmlWtr.WriteEndElement()

        xmlWtr.WriteStartElement(dgv_Export.Columns(7).Name)
        xmlWtr.WriteString(col_7)
        xmlWtr.WriteEndElement()

        xmlWtr.WriteStartElement(dgv_Export.Columns(8).Name)
        xmlWtr.WriteString(col_8)
        xmlWtr.WriteEndElement()

        xmlWtr.WriteStartElement(dgv_Export.Columns(9).Name)
        xmlWtr.WriteString(col_9)
        xmlWtr.WriteEndElement()

        xmlWtr.WriteStartElement(dgv_Export.Columns(10).Name)
        xmlWtr.WriteString(col_10)
        xmlWtr.WriteEndElement()

        xmlWtr.WriteStartElement(dgv_Export.Columns(11).Name)
        xmlWtr.WriteString(col_11)
        xmlWtr.WriteEndElement()

        xmlWtr.WriteStartElement(dgv_Export.Columns(12).Name)
        xmlWtr.WriteString(col_12)
        xmlWtr.WriteEndElement()

        xmlWtr.WriteStartElement(dgv_Export.Columns(13).Name)
        xmlWtr.WriteString(col_13)
        xmlWtr.WriteEndElement()

        xmlWtr.WriteStartElement(dgv_Export.Columns(14).Name)
        xmlWtr.WriteString(col_14)
        xmlWtr.WriteEndElement()

        xmlWtr.WriteStartElement(dgv_Export.Columns(15).Name)
        xmlWtr.WriteString(col_15)
        xmlWtr.WriteEndElement()

        xmlWtr.WriteStartElement(dgv_Export.Columns(16).Name)
        xmlWtr.WriteString(col_16)
        xmlWtr.WriteEndElement()

        xmlWtr.WriteStartElement(dgv_Export.Columns(17).Name)
        xmlWtr.WriteString(col_17)
        xmlWtr.WriteEndElement()

        xmlWtr.WriteStartElement(dgv_Export.Columns(18).Name)
        xmlWtr.WriteString(col_18)
        xmlWtr.WriteEndElement()

        xmlWtr.WriteStartElement(dgv_Export.Columns(19).Name)
        xmlWtr.WriteString(col_19)
        xmlWtr.WriteEndElement()

        xmlWtr.WriteStartElement(dgv_Export.Columns(20).Name)
        xmlWtr.WriteString(col_20)
        xmlWtr.WriteEndElement()

        xmlWtr.WriteStartElement(dgv_Export.Columns(21).Name)
        xmlWtr.WriteString(col_21)
        xmlWtr.WriteEndElement()

        xmlWtr.WriteStartElement(dgv_Export.Columns(22).Name)
        xmlWtr.WriteString(col_22)
        xmlWtr.WriteEndElement()

        xmlWtr.WriteStartElement(dgv_Export.Columns(23).Name)
        xmlWtr.WriteString(col_23)
        xmlWtr.WriteEndElement()

        xmlWtr.WriteStartElement(dgv_Export.Columns(24).Name)
        xmlWtr.WriteString(col_24)
        xmlWtr.WriteEndElement()

        xmlWtr.WriteStartElement(dgv_Export.Columns(25).Name)
        xmlWtr.WriteString(col_25)
        xmlWtr.WriteEndElement()

        xmlWtr.WriteStartElement(dgv_Export.Columns(26).Name)
        xmlWtr.WriteString(col_26)
        xmlWtr.WriteEndElement()

        xmlWtr.WriteStartElement(dgv_Export.Columns(27).Name)
        xmlWtr.WriteString(col_27)
        xmlWtr.WriteEndElement()

        xmlWtr.WriteStartElement(dgv_Export.Columns(28).Name)
        xmlWtr.WriteString(col_28)
        xmlWtr.WriteEndElement()

        xmlWtr.WriteStartElement(dgv_Export.Columns(29).Name)
        xmlWtr.WriteString(col_29)
        xmlWtr.WriteEndElement()

        xmlWtr.WriteStartElement(dgv_Export.Columns(30).Name)
        xmlWtr.WriteString(col_30)
        xmlWtr.WriteEndElement()

    End Sub

    '------------------------------------------------------------------------------------
    '   エクスポート（HTML形式）
    '-------------------------------------------------------------------------------------
    Private Sub prc_Export_HTML()

        ' ファイルを開く(上書き)
        TextFile = New System.IO.StreamWriter(ExportFileName, False, System.Text.Encoding.GetEncoding("UTF-8"))

        ' HTML header. The meta tags are split across lines, which HTML allows inside a tag. The
        ' charset declared matches the UTF-8 writer, which also puts a byte order mark at the
        ' start of the file.
        TextFile.WriteLine("<html>")
        TextFile.WriteLine("<head>")
        TextFile.WriteLine("<meta http-equiv=""Content-Language"" ")
        TextFile.WriteLine("content=""ja"">")
        TextFile.WriteLine("<meta http-equiv=""Content-Type"" ")
        TextFile.WriteLine("content=""text/html;charset=UTF-8"">")
        TextFile.WriteLine("<meta name=""author"" content=""青葉工房 (bravelor)"">")
        TextFile.WriteLine("<title>DCP2 (DigiCamPartner 2) by 青葉工房（Bravelor）</title>")
        TextFile.WriteLine("</head>")
        TextFile.WriteLine("<body>")
        ' Bordered table with no cell spacing and automatic column widths.
        TextFile.WriteLine("<table border=""1"" cellspacing=""0"" ")
        TextFile.WriteLine("style=""table-layout:auto;"">")


        '--------------------- 列見出し  Start  ---------------------------

        TextFile.Write("<tr>")
        ' Header cells use the column Names, the same as the CSV header and the XML element names.
        Dim ColInfo As String
        For iColID As Integer = 0 To dgv_Export.ColumnCount - 1

            ColInfo = ""
            ColInfo = dgv_Export.Columns(iColID).Name

            ' An empty name becomes one space, which turns into &nbsp;, so the cell still draws
            ' its border.
            If ColInfo = "" Then                ' 見出し名がない場合
                ColInfo = " "
            End If
            ' & must be replaced first. Otherwise the & in "&lt;" would be escaped again as
            ' "&amp;lt;". Example: "a<b c" becomes "a&lt;b&nbsp;c".
            ColInfo = ColInfo.Replace("&", "&amp;")
            ColInfo = ColInfo.Replace("<", "&lt;")
            ColInfo = ColInfo.Replace(">", "&gt;")
            ' Turning spaces into &nbsp; keeps runs of spaces and stops the browser wrapping
            ' inside a value.
            ColInfo = ColInfo.Replace(" ", "&nbsp;")

            ' The header row uses ordinary td cells, not th.
            TextFile.Write("<td>")             ' 各列の出力
            TextFile.Write(ColInfo)
            TextFile.Write("</td>")
        Next
        TextFile.Write("</tr>")
        ' Each table row ends with a CRLF, so the file has one table row per line.
        TextFile.Write(vbCrLf)

        ' ---------------------  列見出し  End  ---------------------------

        For row As Integer = 0 To dgv_Export.RowCount - 1
            ' One tr per grid row, in the same column order as the header.
            TextFile.Write("<tr>")
            For col As Integer = 0 To dgv_Export.ColumnCount - 1
                ' Reset for each cell, so a Nothing value leaves it empty.
                Dim str As String = ""

                ' Only Nothing is tested here. DBNull.Value.ToString() returns "", so DBNull cells
                ' also end up as &nbsp;.
                If Not dgv_Export.Item(col, row).Value Is Nothing Then
                    str = dgv_Export.Item(col, row).Value.ToString()
                End If

                ' As in the header, an empty cell becomes a space that is later turned into
                ' &nbsp;, so the cell is still drawn.
                If str = "" Then
                    str = " "
                End If
                ' Same escaping order as the header: & first so the entities added after it are
                ' not escaped again, then spaces to &nbsp;.
                str = str.Replace("&", "&amp;")
                str = str.Replace("<", "&lt;")
                str = str.Replace(">", "&gt;")
                str = str.Replace(" ", "&nbsp;")

                TextFile.Write("<td>")              ' 各列の出力
                TextFile.Write(str)
                TextFile.Write("</td>")
            Next
            TextFile.Write("</tr>")
            TextFile.Write(vbCrLf)
        Next

        ' Closes the table and the document, after the header row and all data rows.
        TextFile.WriteLine("</table>")
        TextFile.WriteLine("</body>")
        TextFile.WriteLine("</html>")

        ' Close flushes the remaining buffered text to the file and releases it.
        TextFile.Close()

    End Sub

    '-------------------------------------------------------------------------------------
    '   エクスポート処理完了メッセージ
    '-------------------------------------------------------------------------------------
    Private Sub prc_DispMsg()

        ' Shows the result in the main form's status label as well as in the dialog.
        frm_Main.lbl_Msg_Bottom_1.Text = SelectedFormat & " 形式のファイルにエクスポートしました。"
        ' Asks whether to open the file. The answer is read back from cls_Common.Msg_YesNo after
        ' this call returns.
        cls_Common.prc_Msg_YesNo(ExportFileName & Chr(13) _
                                & Chr(13) & SelectedFormat & " 形式でエクスポートしました。" _
                                & Chr(13) _
                                & Chr(13) & "ファイルを開きますか？")

        If cls_Common.Msg_YesNo = True Then
            ' Only when the answer is yes, the exported path is given to Process1 as the file to
            ' start.
            Process1.StartInfo.FileName = ExportFileName
            Process1.Start()
        End If

    End Sub

    '------------------------------------------------------------------------------------
    'ボタンの背景色
    '------------------------------------------------------------------------------------
    Private Sub btn_Help_MouseEnter(sender As Object, e As EventArgs) Handles btn_Help.MouseEnter
        ' The hover colors come from the main form, so all forms share them.
        btn_Help.BackColor = frm_Main.color_MouseEnter
    End Sub

    Private Sub btn_Help_MouseLeave(sender As Object, e As EventArgs) Handles btn_Help.MouseLeave
        btn_Help.BackColor = frm_Main.color_MouseLeave
    End Sub

    ''' <summary>
    ''' Also replaces the gray set by btn_Export_Click when the pointer next enters the button.
    ''' </summary>
    Private Sub btn_Export_MouseEnter(sender As Object, e As EventArgs) Handles btn_Export.MouseEnter
        btn_Export.BackColor = frm_Main.color_MouseEnter
    End Sub

    ''' <summary>
    ''' Leaving the button sets the normal color again, which also clears the gray set by a click.
    ''' </summary>
    Private Sub btn_Export_MouseLeave(sender As Object, e As EventArgs) Handles btn_Export.MouseLeave
        btn_Export.BackColor = frm_Main.color_MouseLeave
    End Sub

    ''' <summary>
    ''' Same hover coloring as the other buttons.
    ''' </summary>
    Private Sub btn_Close_MouseEnter(sender As Object, e As EventArgs) Handles btn_Close.MouseEnter
        btn_Close.BackColor = frm_Main.color_MouseEnter
    End Sub

    Private Sub btn_Close_MouseLeave(sender As Object, e As EventArgs) Handles btn_Close.MouseLeave
        btn_Close.BackColor = frm_Main.color_MouseLeave
    End Sub
End Class
