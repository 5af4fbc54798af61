' Builds and keeps a DataTable with one row for each picture file in a single folder. Each row
' holds the file's path, size, timestamp, pixel size and a set of Exif and GPS values.
' prc_Create_dTbl_FileInfo scans the folder from scratch and writes the table as an XML cache
' file. prc_Update_dTbl_FileInfo reads that cache back, drops rows whose files are gone or lie in
' another folder, and appends files not yet listed. It then sorts and renumbers the rows, and
' rewrites the cache only when rows changed. For each file, values go through the public fields in
' a fixed order (reset, file data, Exif while the bitmap is open) before
' prc_Add_Rows_dTbl_FileInfo copies them into a row, and the current file names, counters and grid
' are shared with frm_Main.
Imports System.IO
Imports System.Text
Imports System.Drawing.Imaging
Imports Util_Exif

''' <summary>
''' The public fields below only ever describe the file scanned most recently. They are reset for
''' each picture, filled from the file and its Exif data, and then copied into one new row.
''' </summary>
Public Class cls_dTbl_FileInfo : Inherits frm_Main
    ''' <summary>
    ''' dTbl_FileInfoを構成する列数
    ''' </summary>
    ''' <remarks>
    ''' prc_Create_Columns_dTbl_FileInfoで列を追加する時は定数も更新すること
    ''' </remarks>
    Private Const cns_FileInfo_Columns_Cnt As Integer = 34

#Region "フィールドの宣言"
    ''' <summary>
    ''' DataTable(全ファイルの情報を持つ)
    ''' </summary>
    ''' <remarks>
    ''' ファイル名や縦横長さ・各種Exif情報（日時、機種、カメラ調整値など）、
    ''' GPSデータ
    ''' </remarks>
    Public dTbl_FileInfo As DataTable
    ''' <summary>
    ''' DataRow(1行分のデータを持つ)
    ''' </summary>
    ''' <remarks></remarks>
    Public dRow As DataRow
    ''' <summary>
    ''' ファイルのプロパティ取得用
    ''' </summary>
    ''' <remarks></remarks>
    Private fInfo As FileInfo
    ''' <summary>
    ''' 該当するデータの行
    ''' </summary>
    ''' <remarks></remarks>
    Private aryRows As DataRow()
    ''' <summary>
    ''' データを選択する条件
    ''' </summary>
    ''' <remarks></remarks>
    Private str_Select_Cond As String
    ''' <summary>
    ''' Diff.bin作成時に追加されたFileInfo.binの行数
    ''' </summary>
    ''' <remarks></remarks>
    Private int_Add_Row_Cnt As Integer
    ''' <summary>
    ''' Diff.bin作成時に削除されたFileInfo.binの行数
    ''' </summary>
    ''' <remarks></remarks>
    Private int_Remove_Row_Cnt As Integer
    ''' <summary>
    ''' キャンセル処理「True」ならDoCancel
    ''' </summary>
    Public Do_Cancel As Boolean
    ''' <summary>
    ''' Exif取得用
    ''' </summary>
    Private exif As ExifReader

    ''' <summary>
    ''' Upper-cased extension of the file being scanned. It decides whether a row is made at all
    ''' (seven picture extensions) and whether Exif is read (JPG, JPEG, TIF and TIFF only).
    ''' </summary>
    Private F_Extension As String
    ''' <summary>
    ''' PropertyItemを持つインスタンス
    ''' </summary>
    Private myBitmap As Bitmap


#Region "Public Fields"
    ''' <summary>
    ''' ファイル容量(byte)(ファイル情報)
    ''' </summary>
    Public int_FileSize As Integer
    ''' <summary>
    ''' ファイル容量(kbyte)(ファイル情報)
    ''' </summary>
    Public str_FileSize As String
    ''' <summary>
    ''' ファィルタイスタンプ(ファィル情報)
    ''' </summary>
    Public date_FileDate As Date
    ''' <summary>
    ''' ファィルタイスタンプ文字列(ファィル情報)
    ''' </summary>
    Public str_FileDate As String
#Region "画像の縦横幅_int_Image_Width, int_Image_Height(ファイル情報)"
    ''' <summary>
    ''' 画像の横幅(ファイル情報)
    ''' </summary>
    Public int_Image_Width As Integer
    ''' <summary>
    ''' 画像の縦幅(ファイル情報)
    ''' </summary>
    Public int_Image_Height As Integer
#End Region

#Region "Exif情報352個中の19個(Exif)"
#Region "1_ローカルタイム_日付_時刻_date_Exif_OriginalDate, str_Exif_OriginalDate(Exif)"
    ''' <summary>
    ''' ローカル日付_時刻_最初の撮影日時(Exif)
    ''' </summary>
    Public date_Exif_OriginalDate As Date
    ''' <summary>
    ''' ローカル日付_時刻_最初の撮影日時文字列(Exif)
    ''' </summary>
    Public str_Exif_OriginalDate As String
#End Region

#Region "2_横幅_int_Exif_XDimension, int_Exif_YDimension(Exif)"
    ''' <summary>
    ''' 横幅(Exif)
    ''' </summary>
    Public int_Exif_XDimension As Integer
    ''' <summary>
    ''' 縦幅(Exif)
    ''' </summary>
    Public int_Exif_YDimension As Integer
#End Region

#Region "7_画像の向き_str_Exif_ImageOrientation(Exif)"
    ''' <summary>
    ''' 画像の向き_str(Exif)
    ''' </summary>
    Public str_Exif_ImageOrientation As String
#End Region

#Region "353個中の8個(Exif)"
    ''' <summary>
    ''' 01_Exifバージョン
    ''' </summary>
    Public str_Exif_Version As String
    ''' <summary>
    ''' 02_横幅画素数(int(本プログラム附属のダイアログで文字列化)(Exif)
    ''' </summary>
    Public int_Exif_ImageWidth As Integer
    ''' <summary>
    ''' 03_縦幅画素数(int(本プログラム附属のダイアログで文字列化)(Exif)
    ''' </summary>
    Public int_Exif_ImageHeight As Integer
    ''' <summary>
    ''' 04_撮影機器の作成者_カメラメーカー_str(Exif)
    ''' </summary>
    Public str_Exif_Make As String
    ''' <summary>
    ''' 05_撮影機器の型番_str(Exif)
    ''' </summary>
    Public str_Exif_Model As String
    ''' <summary>
    ''' 06_感度(ISO)_str(本プログラム附属のダイアログで文字列化)(Exif)
    ''' </summary>
    Public str_Exif_ISO As String
    ''' <summary>
    ''' 07_シャッター・スピード_str(本プログラム附属のダイアログで文字列化)(Exif)
    ''' </summary>
    Public str_Exif_ShutterSpeed As String
    ''' <summary>
    ''' 08_絞り値(F値)_str(本プログラム附属のダイアログで文字列化)(Exif)
    ''' </summary>
    Public str_Exif_FNumber As String
#End Region

#Region "353個中の20個(Exif)"

    ''' <summary>
    ''' 09_焦点距離_str(本プログラム附属のダイアログで文字列化)(Exif)
    ''' </summary>
    Public str_Exif_FocalLength As String
    ''' <summary>
    ''' 10_露出制御プログラム_str(Exif)
    ''' </summary>
    Public str_Exif_ExplosureMode As String
    ''' <summary>
    ''' 11_露出補正_str(本プログラム附属のダイアログで文字列化)(Exif)
    ''' </summary>
    Public str_Exif_ExposureBias As String
    ''' <summary>
    ''' 12_フラッシュ_str(本プログラム附属のダイアログで文字列化)(Exif)
    ''' </summary>
    Public str_Exif_FlashMode As String
#End Region

#Region "統合GPS情報_int(本プログラム附属のダイアログで文字列化)(Exif)"
    ''' <summary>
    ''' 北緯_南緯(double)(本プログラム附属のダイアログで文字列化)(GPS-Exif)
    ''' </summary>
    Public gps_Latitude_D As Double

    ''' <summary>
    ''' 北緯_南緯_分(double)(本プログラム附属のダイアログで文字列化)(GPS-Exif)
    ''' </summary>
    Public gps_Latitude_M As Double

    ''' <summary>
    ''' 北緯_南緯_秒(double)(本プログラム附属のダイアログで文字列化)(GPS-Exif)
    ''' </summary>
    Public gps_Latitude_S As Double

    ''' <summary>
    ''' 西経_東経(double)(本プログラム附属のダイアログで文字列化)(GPS-Exif)
    ''' </summary>
    Public gps_Longitude_D As Double

    ''' <summary>
    ''' 西経_東経_分(double)(本プログラム附属のダイアログで文字列化)(GPS-Exif)
    ''' </summary>
    Public gps_Longitude_M As Double

    ''' <summary>
    ''' 西経_東経_秒(double)(本プログラム附属のダイアログで文字列化)(GPS-Exif)
    ''' </summary>
    Public gps_Longitude_S As Double

#Region "GPS 緯度_経度(Exif)"
#Region "str(Exif)"
    ''' <summary>
    ''' 北緯_南緯_str(GPS-Exif)
    ''' </summary>
    Public str_GPS_LatitudeRef As String
    ''' <summary>
    ''' 北緯_南緯(度)(Exif)
    ''' </summary>
    Public str_GPS_LatitudeDegree As String
    ''' <summary>
    ''' 北緯_南緯(分)(Exif)
    ''' </summary>
    Public str_GPS_LatitudeMinutes As String
    ''' <summary>
    ''' 北緯_南緯(秒)(Exif)
    ''' </summary>
    Public str_GPS_LatitudeSeconds As String

    ''' <summary>
    ''' 西経_東経_str(GPS-Exif)
    ''' </summary>
    Public str_GPS_LongitudeRef As String
    ''' <summary>
    ''' 西経_東経(度)(GPS-Exif)
    ''' </summary>
    Public str_GPS_LongitudeDegree As String
    ''' <summary>
    ''' 西経_東経(分)(GPS-Exif)
    ''' </summary>
    Public str_GPS_LongitudeMinutes As String
    ''' <summary>
    ''' 西経_東経(秒)(GPS-Exif)
    ''' </summary>
    Public str_GPS_LongitudeSeconds As String
#End Region

#Region "cnv_str(GPS-Exif)"

    ''' <summary>
    ''' 北緯_南緯_分(GPS-Exif)
    ''' </summary>
    Public cnv_GPS_LatitudeMinutes As String

    ''' <summary>
    ''' 北緯_南緯_秒(GPS-Exif)
    ''' </summary>
    Public cnv_GPS_LatitudeSeconds As String

    ''' <summary>
    ''' 西経_東経_分(GPS-Exif)
    ''' </summary>
    Public cnv_GPS_LongitudeMinutes As String

    ''' <summary>
    ''' 西経_東経_秒(GPS-Exif)
    ''' </summary>
    Public cnv_GPS_LongitudeSeconds As String

#End Region

#End Region
#Region "Column 30"

    ''' <summary>
    ''' 通し番号
    ''' </summary>
    Public int_Seq_No As Integer

#End Region

#End Region

#End Region

#Region "353個中の21個(Exif)"
    ''' <summary>
    ''' 13_換算焦点距離_str(本プログラム附属のダイアログで文字列化)(Exif)
    ''' </summary>
    Public str_Exif_FocalLengthIn35mmFilm As String


#End Region

#End Region

#End Region

#Region "メソッドの宣言"
    ''' <summary>
    ''' Starts with an empty table that has no columns. Columns come later from
    ''' prc_Create_Columns_dTbl_FileInfo, or from the schema stored in the cache file when
    ''' prc_FileInfo_bin_Deserialize reads it.
    ''' </summary>
    Public Sub New()
        dTbl_FileInfo = New DataTable
    End Sub
    ''' <summary>
    ''' Full rebuild: makes the columns, scans the folder, writes the table to the cache file and
    ''' marks that file hidden and system. No earlier cache is compared, and the grid is not bound
    ''' or sorted on this path.
    ''' </summary>
    Public Sub prc_Create_dTbl_FileInfo(ByVal prm_FileInf2 As String,
                                        ByVal prm_Selected_Folder As String)

        ' The table the grid has sorted keeps indexes on its columns, so a new table is filled.
        dTbl_FileInfo = New DataTable
        prc_Create_Columns_dTbl_FileInfo()
        ' Rows are appended in the order Directory.GetFiles returns the files; Seq_No follows that
        ' order, not the file name order.
        prc_Store_dTbl_FileInfo(prm_Selected_Folder)
        prc_FileInfo_bin_Serialize(prm_FileInf2)
        prc_File_Attribute_Add(prm_FileInf2)

    End Sub
    ''' <summary>
    ''' Empties the table of rows and columns, then adds 34 columns in a fixed order. Other code
    ''' reaches some columns by position, so the order must be kept: index 0 is FileName, read by
    ''' prc_03 and the grid sort, and index 30 is Seq_No, renumbered by prc_05.
    ''' </summary>
    Public Sub prc_Create_Columns_dTbl_FileInfo()

        With dTbl_FileInfo
            '全行を削除
            If .Rows.Count > 0 Then
                ' The loop bound is evaluated once, and removing index 0 shifts the rest down, so
                ' exactly the rows present at the start are removed.
                For ii = 0 To .Rows.Count - 1
                    .Rows.RemoveAt(0)
                Next
            End If
            '全列を削除
            If .Columns.Count > 0 Then
                ' Same pattern as the rows: the column count is fixed at loop start and the first
                ' column is removed each pass.
                For ii = 0 To .Columns.Count - 1
                    .Columns.RemoveAt(0)
                Next
            End If

            '列の名称と属性を上書き
            .Columns.Add("FileName", GetType(String))
            .Columns.Add("FileSize", GetType(Long))
            .Columns.Add("FileDate", GetType(DateTime))
            'Exif項目353個中1、2、7項目
            .Columns.Add("Exif_XDimension", GetType(Integer))
            .Columns.Add("Exif_YDimension", GetType(Integer))
            'Exif項目353個中8項目
            .Columns.Add("Exif_OriginalDate", GetType(DateTime))
            .Columns.Add("Exif_ImageOrientation", GetType(String))
            'Exif項目353個中4項目
            .Columns.Add("Exif_Version", GetType(String))
            .Columns.Add("Exif_ImageWidth", GetType(Integer))
            .Columns.Add("Exif_ImageHeight", GetType(Integer))
            .Columns.Add("Exif_Make", GetType(String))
            .Columns.Add("Exif_Model", GetType(String))
            'Exif項目353個中16項目
            .Columns.Add("Exif_ISO", GetType(String))
            .Columns.Add("Exif_ShutterSpeed", GetType(String))
            .Columns.Add("Exif_FNumber", GetType(String))
            .Columns.Add("Exif_FocalLength", GetType(String))
            .Columns.Add("Exif_ExplosureMode", GetType(String))
            .Columns.Add("Exif_ExposureBias", GetType(String))
            .Columns.Add("Exif_FlashMode", GetType(String))
            'GPS項目全てを合算して文字列化したもの
            .Columns.Add("GPS_LatitudeRef", GetType(String))
            .Columns.Add("GPS_LatitudeDegree", GetType(String))
            .Columns.Add("GPS_LatitudeMinutes", GetType(String))
            .Columns.Add("GPS_LatitudeSeconds", GetType(String))
            .Columns.Add("GPS_LongitudeRef", GetType(String))
            .Columns.Add("GPS_LongitudeDegree", GetType(String))
            .Columns.Add("GPS_LongitudeMinutes", GetType(String))
            .Columns.Add("GPS_LongitudeSeconds", GetType(String))

            ' Name without its folder. prc_03 checks the folder from the full path, and prc_04
            ' looks rows up through the replaced form of this name.
            .Columns.Add("FileName_wo_Path", GetType(String))
            .Columns.Add("Image_Width", GetType(Integer))
            .Columns.Add("Image_Height", GetType(Integer))
            .Columns.Add("Seq_No", GetType(Integer))
            'Exif項目353個中追加21項目
            .Columns.Add("Exif_FocalLengthIn35mmFilm", GetType(String)) '1行
            ' Copy of the name with each apostrophe turned into an asterisk, so prc_04 can place
            ' it inside a quoted DataTable.Select filter.
            .Columns.Add("FileName_wo_Path_Replaced", GetType(String))

            ' Tick state for the grid; every new row starts ticked.
            .Columns.Add("CheckBox", GetType(Boolean))
        End With
    End Sub
    ''' <summary>
    ''' フォルダー内の全ファイルのファイル情報を取得し、項目の値を取得してDataTableに初期値を設定する
    ''' </summary>
    ''' <param name="prm_Selected_Folder"></param>
    ''' <remarks>
    ''' フォルダーの中の画像ファイルをGetFilesで取得し、ファイル・プロパティを設定する
    ''' </remarks>
    Private Sub prc_Store_dTbl_FileInfo(ByVal prm_Selected_Folder As String)
        Try
            ' The folder's picture count restarts at zero and grows by one for each picture file
            ' before its data is read. int_Seq_No is that count minus one, so the first picture
            ' gets 0.
            frm_Main.int_Pict_in_Folder = 0
            ' Directory.GetFiles with only a path lists the top folder, so pictures in subfolders
            ' are never scanned.
            For Each strImageFullName In Directory.GetFiles(prm_Selected_Folder)
                frm_Main.str_FileName_with_Path = strImageFullName
                ' フルパスからファイル名のみを取得
                frm_Main.str_FileName_wo_Path = Path.GetFileName(strImageFullName)
                F_Extension = Path.GetExtension(strImageFullName).ToUpper
                ' The If branch is empty on purpose: any extension outside the seven listed is
                ' skipped. The test uses the upper-cased extension, so .jpg and .JPG both qualify.
                If F_Extension <> ".JPG" _
                And F_Extension <> ".JPEG" _
                And F_Extension <> ".BMP" _
                And F_Extension <> ".PNG" _
                And F_Extension <> ".GIF" _
                And F_Extension <> ".TIF" _
                And F_Extension <> ".TIFF" Then
                Else
                    frm_Main.int_Pict_in_Folder += 1
                    int_Seq_No = frm_Main.int_Pict_in_Folder - 1

                    ' The reset comes first so that no value from the previous picture carries
                    ' into this row.
                    prc_Initialize_Variables_FileInfo()

                    prc_Get_IO_FileInfo()
                    ' BMP, PNG and GIF rows get only the file data and pixel size. Exif is read
                    ' only for the four JPEG and TIFF extensions.
                    If F_Extension = ".JPG" _
                            Or F_Extension = ".JPEG" _
                            Or F_Extension = ".TIF" _
                            Or F_Extension = ".TIFF" Then
                        ' A file whose Exif reading throws keeps what was read so far and the
                        ' defaults; one that is no picture at all is skipped. Either way the scan
                        ' goes on with the next file.
                        myBitmap = Nothing
                        Try
                            myBitmap = New Bitmap(strImageFullName)
                            exif = New ExifReader(myBitmap)
                            ' Exif values, version and GPS are read only when the original capture
                            ' date tag exists. A picture without it keeps every Exif and GPS field
                            ' at its reset value. The version and GPS readers use myBitmap
                            ' directly, so they must run before the Finally disposes it.
                            If IsNothing(exif.Item(PropertyTagId.ExifDTOrig)) Then
                                'Do nothing
                            Else
                                prc_Get_Exif_Info()
                                prc_Get_Exif_Version_Info()
                                prc_Get_Exif_GPS()
                            End If
                        Catch ex As Exception
                            Debug.WriteLine("▶［cls_dTbl_FileInfo］prc_Store_dTbl_FileInfo：" & ex.Message)
                            If myBitmap Is Nothing Then Continue For
                        Finally
                            If myBitmap IsNot Nothing Then myBitmap.Dispose()
                        End Try
                    End If
                    ' This path neither sorts nor renumbers; rows stay in the order they were
                    ' scanned.
                    prc_Add_Rows_dTbl_FileInfo()
                End If
            Next
        Catch ex As Exception
            ' An error outside the per-file Try, such as a folder that cannot be listed, ends the
            ' whole scan. Rows added before the error stay in the table.
            Debug.WriteLine("▶［cls_dTbl_FileInfo］prc_Store_dTbl_FileInfo：" & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Both Date fields get a fixed placeholder date instead of an empty value, and orientation
    ''' gets the text "9". A row carrying these values came from a file whose Exif was not read, or
    ''' that lacked the capture date tag.
    ''' </summary>
    Private Sub prc_Initialize_Variables_FileInfo()
        Try
            int_FileSize = 0
            str_FileSize = ""

            date_FileDate = Date.Parse("1900/01/01 00:00:00")
            str_FileDate = ""

            int_Exif_XDimension = 0
            int_Exif_YDimension = 0

            date_Exif_OriginalDate = Date.Parse("1900/01/01 00:00:00")
            str_Exif_OriginalDate = ""

            str_Exif_ImageOrientation = "9"
            str_Exif_Version = ""
            int_Exif_ImageWidth = 0
            int_Exif_ImageHeight = 0
            str_Exif_Make = ""
            str_Exif_Model = ""
            str_Exif_ISO = ""
            str_Exif_ShutterSpeed = ""
            str_Exif_FNumber = ""
            str_Exif_FocalLength = ""
            str_Exif_ExplosureMode = ""
            str_Exif_ExposureBias = ""
            str_Exif_FlashMode = ""
            str_GPS_LatitudeRef = ""
            str_GPS_LatitudeDegree = ""
            str_GPS_LatitudeMinutes = ""
            str_GPS_LatitudeSeconds = ""
            str_GPS_LongitudeRef = ""
            str_GPS_LongitudeDegree = ""
            str_GPS_LongitudeMinutes = ""
            str_GPS_LongitudeSeconds = ""

            int_Image_Width = 0
            int_Image_Height = 0
            str_Exif_FocalLengthIn35mmFilm = ""
        Catch ex As Exception
            MessageBox.Show("［cls_dTbl_FileInfo］prc_Initialize_Variables_FileInfo：" & vbCr & ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Copies the shared fields and frm_Main's current file names into a new row. The Try guards
    ''' only the filling of values; the Add after it still runs, so a row is added even when one
    ''' value fails to store.
    ''' </summary>
    Private Sub prc_Add_Rows_dTbl_FileInfo()
        Try
#Region "1行追加_NewRow"
            dRow = dTbl_FileInfo.NewRow
            dRow("FileName") = frm_Main.str_FileName_with_Path
            dRow("FileSize") = int_FileSize
            dRow("FileDate") = date_FileDate
            'Exif項目353個中1、2、7項目
            dRow("Exif_XDimension") = int_Exif_XDimension
            dRow("Exif_YDimension") = int_Exif_YDimension
            dRow("Exif_OriginalDate") = date_Exif_OriginalDate
            dRow("Exif_ImageOrientation") = str_Exif_ImageOrientation
            'Exif項目353個中追加8項目
            dRow("Exif_Version") = str_Exif_Version
            dRow("Exif_ImageWidth") = int_Exif_ImageWidth
            dRow("Exif_ImageHeight") = int_Exif_ImageHeight
            dRow("Exif_Make") = str_Exif_Make
            dRow("Exif_Model") = str_Exif_Model
            'Exif項目353個中追加16項目
            dRow("Exif_ISO") = str_Exif_ISO
            dRow("Exif_ShutterSpeed") = str_Exif_ShutterSpeed
            dRow("Exif_FNumber") = str_Exif_FNumber
            dRow("Exif_FocalLength") = str_Exif_FocalLength
            dRow("Exif_ExplosureMode") = str_Exif_ExplosureMode
            dRow("Exif_ExposureBias") = str_Exif_ExposureBias
            dRow("Exif_FlashMode") = str_Exif_FlashMode
            'GPS項目全てを合算して文字列化したもの
            dRow("GPS_LatitudeRef") = str_GPS_LatitudeRef
            dRow("GPS_LatitudeDegree") = str_GPS_LatitudeDegree
            dRow("GPS_LatitudeMinutes") = str_GPS_LatitudeMinutes
            dRow("GPS_LatitudeSeconds") = str_GPS_LatitudeSeconds
            dRow("GPS_LongitudeRef") = str_GPS_LongitudeRef
            dRow("GPS_LongitudeDegree") = str_GPS_LongitudeDegree
            dRow("GPS_LongitudeMinutes") = str_GPS_LongitudeMinutes
            dRow("GPS_LongitudeSeconds") = str_GPS_LongitudeSeconds

            dRow("FileName_wo_Path") = frm_Main.str_FileName_wo_Path
            dRow("Image_Width") = int_Image_Width
            dRow("Image_Height") = int_Image_Height

            dRow("Seq_No") = int_Seq_No

            'Exif項目353個中追加21項目
            dRow("Exif_FocalLengthIn35mmFilm") = str_Exif_FocalLengthIn35mmFilm

            ' For example, it's.jpg is stored here as it*s.jpg, which is the same form prc_04
            ' builds for its lookup.
            dRow("FileName_wo_Path_Replaced") = frm_Main.str_FileName_wo_Path.Replace("'", "*")

            dRow("CheckBox") = True
#End Region
            ' Exif orientation values 6 and 8 mean the picture is shown turned by 90 degrees, so
            ' the stored pixel size is swapped. For example, a 4000 x 3000 file with orientation 6
            ' gets Image_Width 3000 and Image_Height 4000. Exif_ImageWidth and Exif_ImageHeight
            ' are left as read.
            If str_Exif_ImageOrientation = "6" _
            Or str_Exif_ImageOrientation = "8" Then
                ' 縦横の入れ替え
                dRow("Image_Width") = int_Image_Height
                dRow("Image_Height") = int_Image_Width
            End If
        Catch ex As Exception
            ' The counter lives in frm_Main and is not reset here. Only the failures that make it
            ' 1 and 2 show a message during a run; later ones are silent.
            frm_Main.int_Exception_Cnt += 1
            If frm_Main.int_Exception_Cnt < 3 Then
                MessageBox.Show("■ 例外発生［cls_dgv_FileInfo］prc_Add_Rows_dTbl_FileInfo：" & vbCr _
                            & vbCr & ex.Message _
                            & vbCr & vbCr & "北窓舎にご連絡ください。")
            End If
        End Try

        dTbl_FileInfo.Rows.Add(dRow)
    End Sub
#Region "dTbl_FileInfoの更新処理"
    ''' <summary>
    ''' dgv_FileInfoを全行Clear
    ''' </summary>
    ''' <remarks>
    ''' 全行を削除するがヘッダーは残る
    ''' </remarks>
    Public Sub prc_Clear_dgv_FileInfo()
        'ファイル情報を全行削除するがヘッダーは残る
        For ii = 0 To frm_Main.dgv_FileInfo.RowCount - 1
            ' RowCount is read once, and each pass removes the top row, so every grid row goes
            ' while the column headers stay.
            frm_Main.dgv_FileInfo.Rows.RemoveAt(0)
        Next
    End Sub
    ''' <summary>
    ''' dTbl_FileInfoの更新処理・メインシーケンス
    ''' </summary>
    ''' <param name="prm_FileInf2"></param>
    ''' <param name="prm_Selected_Folder"></param>
    ''' <remarks></remarks>
    Public Sub prc_Update_dTbl_FileInfo(ByVal prm_FileInf2 As String,
                                        ByVal prm_Selected_Folder As String)
        ' The steps must run in this order: attributes off, cache read, stale rows dropped, new
        ' files added. prc_03 has to come before prc_04, because prc_04 matches by name only,
        ' which is reliable once rows from other folders are gone.
        prc_File_Attribute_Remove(prm_FileInf2)
        prc_FileInfo_bin_Deserialize(prm_FileInf2)
        prc_03_Renew_FileInfo_Delete(prm_Selected_Folder)
        prc_04_Renew_FileInfo_Add(prm_Selected_Folder)

        ' The grid is bound before sorting; prc_05 then replaces the table object and binds the
        ' new one.
        frm_Main.dgv_FileInfo.DataSource = dTbl_FileInfo
        prc_05_dgv_FileInfo_Sort()

        ' Only a changed row set causes a rewrite. New sort order or renumbered Seq_No values on
        ' their own are not written back.
        If int_Add_Row_Cnt > 0 _
        Or int_Remove_Row_Cnt > 0 Then
            prc_FileInfo_bin_Serialize(prm_FileInf2)
        End If

        ' Attributes are set again in every case, because they were cleared at the start even when
        ' nothing is written.
        prc_File_Attribute_Add(prm_FileInf2)

    End Sub
    ''' <summary>
    ''' 選択されたフォルダーに無いファイルの行を削除する
    ''' </summary>
    ''' <param name="prm_Selected_Folder">選択されたフォルダ</param>
    ''' <remarks></remarks>
    Private Sub prc_03_Renew_FileInfo_Delete(ByVal prm_Selected_Folder As String)
        Dim str_File_Folder As String
        Dim str_FullPath As String

        int_Remove_Row_Cnt = 0
        ' A VB For bound is fixed when the loop starts, so removals are tracked in int_Last_Index,
        ' and this check ends the loop once the index passes the shrunk table. Example with three
        ' rows where row 1 is removed: the index steps back to 0 and the last index becomes 1. The
        ' next pass tests the former row 2 at index 1, and at index 2 the check exits.
        Dim int_Last_Index As Integer = dTbl_FileInfo.Rows.Count - 1
        For int_Row_Index = 0 To int_Last_Index
            If int_Row_Index > int_Last_Index Then
                Exit Sub
            End If
            ' Column 0 holds the full path.
            str_FullPath = dTbl_FileInfo.Rows(int_Row_Index).Item(0).ToString()
            str_File_Folder = Path.GetDirectoryName(dTbl_FileInfo.Rows(int_Row_Index).Item(0).ToString())
            ' A row is removed when its file no longer exists or lies in another folder.
            ' Path.GetDirectoryName returns the folder without a trailing separator, so
            ' prm_Selected_Folder must be written the same way to match.
            If File.Exists(str_FullPath) = False _
            Or str_File_Folder <> prm_Selected_Folder Then
                '選択されたフォルダーに存在しない場合、行を削除
                dTbl_FileInfo.Rows.RemoveAt(int_Row_Index)
                dTbl_FileInfo.AcceptChanges()
                ' Stepping back one index makes the next pass test the row that moved into the
                ' removed row's place.
                int_Row_Index -= 1
                int_Last_Index -= 1
                int_Remove_Row_Cnt += 1
            End If
        Next int_Row_Index
    End Sub
    ''' <summary>
    ''' フォルダーの中に新しいファイルが追加されていたら、行を追加する
    ''' </summary>
    ''' <param name="prm_Selected_Folder"></param>
    ''' <remarks></remarks>
    Private Sub prc_04_Renew_FileInfo_Add(ByVal prm_Selected_Folder As String)
        Try
            int_Add_Row_Cnt = 0

            For Each strImageFullName In Directory.GetFiles(prm_Selected_Folder)
                frm_Main.str_FileName_with_Path = strImageFullName
                frm_Main.str_FileName_wo_Path = Path.GetFileName(strImageFullName)
                Dim str_FileName_wo_Path_Replaced = frm_Main.str_FileName_wo_Path.Replace("'", "*")
                ' A file already listed keeps its stored row untouched. Only names with no match
                ' are read, so changes made to a listed file after the cache was written are not
                ' picked up. For it's.jpg the filter becomes FileName_wo_Path_Replaced =
                ' 'it*s.jpg'.
                str_Select_Cond = "FileName_wo_Path_Replaced = '" & str_FileName_wo_Path_Replaced & "'"
                aryRows = dTbl_FileInfo.Select(str_Select_Cond)
                If aryRows.Length = 0 _
                Or aryRows Is Nothing _
                Then
                    'ファイル名(拡張子付き)が無ければ、全ファイル名一覧に行を追加する
                    F_Extension = Path.GetExtension(strImageFullName).ToUpper
                    ' As in the full scan, any extension outside the seven listed is skipped.
                    If F_Extension <> ".JPG" _
                    And F_Extension <> ".JPEG" _
                    And F_Extension <> ".BMP" _
                    And F_Extension <> ".PNG" _
                    And F_Extension <> ".GIF" _
                    And F_Extension <> ".TIF" _
                    And F_Extension <> ".TIFF" Then
                    Else

                        ' Same per-file sequence as prc_Store_dTbl_FileInfo. int_Seq_No is not set
                        ' here, so a new row carries whatever value the field last held until
                        ' prc_05 renumbers all rows.
                        prc_Initialize_Variables_FileInfo()

                        prc_Get_IO_FileInfo()
                        If F_Extension = ".JPG" _
                        Or F_Extension = ".JPEG" _
                        Or F_Extension = ".TIF" _
                        Or F_Extension = ".TIFF" Then
                            myBitmap = Nothing
                            Try
                                myBitmap = New Bitmap(strImageFullName)
                                exif = New ExifReader(myBitmap)
                                If IsNothing(exif.Item(PropertyTagId.ExifDTOrig)) Then
                                    'Do nothing
                                Else
                                    prc_Get_Exif_Info()
                                    prc_Get_Exif_Version_Info()
                                    prc_Get_Exif_GPS()
                                End If
                            Catch ex As Exception
                                Debug.WriteLine("▶［cls_dTbl_FileInfo］prc_04_Renew_FileInfo_Add：" & ex.Message)
                                If myBitmap Is Nothing Then Continue For
                            Finally
                                If myBitmap IsNot Nothing Then myBitmap.Dispose()
                            End Try
                        End If
                        prc_Add_Rows_dTbl_FileInfo()
                        ' Counted only when the row is actually added. A file left by Continue For
                        ' does not count, so on its own it triggers no rewrite.
                        int_Add_Row_Cnt += 1
                    End If
                End If
            Next
            Debug.WriteLine("● ［cls_dTble_FileInfo］prc_04_Renew_FileInfo_Add：追加行数=" & int_Add_Row_Cnt)
        Catch ex As Exception
            MessageBox.Show("▶［cls_dTbl_FileInfo］prc_04_Renew_FileInfo_Add：" & vbCr _
                & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' ファイル名順に並べ替え、通し番号を振り直す
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub prc_05_dgv_FileInfo_Sort()
        ' The table itself is put in file name order too, because other code addresses its rows
        ' by the grid's row index.
        dTbl_FileInfo.DefaultView.Sort = "FileName ASC"
        ' ToTable returns a new DataTable in view order. dTbl_FileInfo now refers to a different
        ' object, which is why the grid is bound again.
        dTbl_FileInfo = dTbl_FileInfo.DefaultView.ToTable()
        frm_Main.dgv_FileInfo.DataSource = dTbl_FileInfo
        ' The grid is also sorted by column 0, FileName, which matches the table's new order.
        frm_Main.dgv_FileInfo.Sort(frm_Main.dgv_FileInfo.Columns(0), System.ComponentModel.ListSortDirection.Ascending)
        For ii = 0 To dTbl_FileInfo.Rows.Count - 1
            ' Column 30 is Seq_No. After sorting it becomes 0, 1, 2 and so on in full path order;
            ' for example, files a.jpg, b.jpg and c.jpg in one folder get 0, 1 and 2.
            dTbl_FileInfo.Rows(ii).Item(30) = ii
        Next
    End Sub
    ''' <summary>
    ''' ファイルに隠し・システム属性を付ける
    ''' </summary>
    ''' <param name="prm_FileName">FileInf2.bin</param>
    ''' <remarks></remarks>
    Public Sub prc_File_Attribute_Add(ByVal prm_FileName As String)
        Try
            fInfo = New FileInfo(prm_FileName)
            ' Or keeps every other attribute the file has; adding a flag that is already set
            ' changes nothing.
            fInfo.Attributes = fInfo.Attributes Or FileAttributes.Hidden
            fInfo.Attributes = fInfo.Attributes Or FileAttributes.System
        Catch ex As Exception
            MessageBox.Show("▶▶ 例外発生［cls_dTbl_FileInfo］prc_File_Attribute_Add" & vbCr _
                            & "FileInf2.bin=" & prm_FileName & vbCr _
                            & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' ファイルの隠し・システム属性を外す
    ''' </summary>
    ''' <param name="prm_FileName">FileInf2.bin</param>
    ''' <remarks></remarks>
    Public Sub prc_File_Attribute_Remove(ByVal prm_FileName As String)
        ' Nothing happens when the file does not exist yet, as on the first scan of a folder.
        If File.Exists(prm_FileName) Then
            Try
                fInfo = New FileInfo(prm_FileName)
                fInfo.Attributes = fInfo.Attributes And Not FileAttributes.Hidden
                fInfo.Attributes = fInfo.Attributes And Not FileAttributes.System
            Catch ex As Exception
                MessageBox.Show("▶▶ 例外発生［cls_dTbl_FileInfo］prc_File_Attribute_Remove" & vbCr _
                                & ex.Message)
                ' A failure here ends the whole process, so the read or write steps that follow
                ' never run while the attributes are still set.
                Environment.Exit(0)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' 指定されたデータファイルへ書き出し
    ''' </summary>
    ''' <param name="prm_FileName">FileInf2.bin</param>
    ''' <remarks></remarks>
    Public Sub prc_FileInfo_bin_Serialize(ByVal prm_FileName As String)
        Try
            ' A FileStream opened with FileMode.Create is refused for a file marked hidden, so the
            ' attributes are cleared before opening.
            prc_File_Attribute_Remove(prm_FileName)
            Dim objFileStream As New FileStream(prm_FileName, FileMode.Create)
            ' DataTable.WriteXml throws when the table has no name, so an unnamed table is named
            ' FileInfo first.
            If dTbl_FileInfo.TableName = "" Then
                dTbl_FileInfo.TableName = "FileInfo"
            End If
            ' The schema is written with the data so that ReadXml can rebuild column names and
            ' types into a new, empty DataTable. The file content is therefore XML text.
            dTbl_FileInfo.WriteXml(objFileStream, XmlWriteMode.WriteSchema)
            objFileStream.Close()
            prc_File_Attribute_Add(prm_FileName)
        Catch ex As Exception
            MessageBox.Show("▶▶ 例外発生［cls_dTbl_FileInfo］prc_FileInfo_bin_Serialize：(FileInf2.bin)=" & vbCr _
                            & prm_FileName & vbCr _
                            & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' 指定されたデータファイルから読み出し
    ''' </summary>
    ''' <param name="prm_FileName">FileInf2.bin</param>
    ''' <remarks></remarks>
    Public Sub prc_FileInfo_bin_Deserialize(ByVal prm_FileName As String)
        Try
            ' A missing file, such as on the first update, or one that cannot be parsed, goes to
            ' the Catch below.
            Using objFileStream As New FileStream(prm_FileName, FileMode.Open)
                Dim dTbl_Read As New DataTable
                dTbl_Read.ReadXml(objFileStream)
                ' The loaded table replaces the current one only after ReadXml has succeeded.
                dTbl_FileInfo = dTbl_Read
            End Using
        Catch ex As Exception
            MessageBox.Show("▶▶ 例外発生［cls_dTbl_FileInfo］prc_FileInfo_bin_Deserialize：(FileInf2.bin)=" & vbCr _
                            & prm_FileName & vbCr _
                            & ex.Message)
            ' An unreadable cache is replaced by an empty table, which the update fills again.
            dTbl_FileInfo = New DataTable
            prc_Create_Columns_dTbl_FileInfo()
        End Try
    End Sub
#Region "IO.FileInfo"
    ''' <summary>
    ''' ファイル情報の内、ファイルサイズ・更新日時・画像の縦横幅を取得
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub prc_Get_IO_FileInfo()
        ' All values come from the path in frm_Main.str_FileName_with_Path. CInt of the length
        ' throws for a file of 2 GiB or more; the Catch then skips the later steps, leaving size,
        ' date and pixel size at their reset values. The timestamp is turned into text and parsed
        ' back, which drops fractions of a second, and the #,### format gives an empty string for
        ' a length of zero.
        Try
            '-------------------------------------------------------------------------------
            ' File情報の内、ファイルサイズをInteger型で取得(int_FileSize)
            int_FileSize = CInt(New FileInfo(frm_Main.str_FileName_with_Path).Length)
            'ファイルサイズをstring型で取得(str_FileSize)
            str_FileSize = Format(int_FileSize, "#,###")
            'ファイルの最終更新タイムスタンプを日付型で取得(date_FileDate)
            date_FileDate = Date.Parse(File.GetLastWriteTime(frm_Main.str_FileName_with_Path).ToString)
            'ファイルの最終更新タイムスタンプを文字列型で取得(str_FileDate)
            str_FileDate = Format(File.GetLastWriteTime(frm_Main.str_FileName_with_Path), "yyyy/MM/dd HH:mm:ss")

            '--------------------
            ' 画像の縦横幅を取得(int_Image_Width, int_Image_Height)
            Using fs As New FileStream(
                                    frm_Main.str_FileName_with_Path,
                                    FileMode.Open,
                                    FileAccess.Read),
                  img As System.Drawing.Image = System.Drawing.Image.FromStream(fs)
                ' Pixel size as stored in the file, before any orientation swap in
                ' prc_Add_Rows_dTbl_FileInfo. It is the only size source for BMP, PNG and GIF
                ' files.
                int_Image_Width = img.Width
                int_Image_Height = img.Height
            End Using
        Catch ex As Exception
            Debug.WriteLine("▶［cls_dTbl_FileInfo］prc_Get_IO_FileInfo：" & ex.Message)
        End Try

    End Sub
#End Region

#Region "Exif情報"
    ''' <summary>
    ''' 日付・時間その他
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub prc_Get_Exif_Info()
        ' Reads tags from the ExifReader the caller has just made; each value falls back to empty
        ' or zero when its tag is absent. Rational tags arrive as numerator/denominator text,
        ' which is split at the slash and divided.
        Dim str_Working As String
        Dim str_数値分子 As String
        Dim str_数値分母 As String
        Dim int_分数位置 As Integer
        Dim str_OriginalDate As String
        Dim Slash10 As String
        If IsNothing(exif.Item(PropertyTagId.ExifDTOrig)) Then
            date_Exif_OriginalDate = ""
        Else
            str_OriginalDate = exif.Item(PropertyTagId.ExifDTOrig).ToString
            ' The Exif date text has the form YYYY:MM:DD HH:MM:SS, 19 characters; any other length
            ' leaves the reset date. The first ten characters become YYYY/MM/DD, and characters 11
            ' to 18 give the time.
            If str_OriginalDate.Length = 19 Then
                If str_OriginalDate.Substring(0, 4) = "0000" _
                Or str_OriginalDate.Substring(0, 4) = "" Then
                    ' A zero year becomes the earliest value a Date can hold.
                    date_Exif_OriginalDate = #1/1/0001#
                Else
                    Try
                        Slash10 = str_OriginalDate.Substring(0, 10)
                        Slash10 = Replace(Slash10, ":", "/")
                        ' DateTime型変換チェック
                        Dim timeout As DateTime
                        ' TryParse screens the text first, so an impossible date such as month 13
                        ' does not reach Date.Parse.
                        If Not DateTime.TryParse(Slash10 & " " & str_OriginalDate.Substring(11, 8), timeout) Then
                            date_Exif_OriginalDate = ""
                        Else
                            date_Exif_OriginalDate = Date.Parse(Slash10 & " " & str_OriginalDate.Substring(11, 8))
                        End If
                    Catch ex As Exception
                        Debug.WriteLine(ex.Message _
                             & vbCr & "ファイル=" & str_FileName_with_Path _
                             & vbCr & "日時=" & str_OriginalDate)
                    End Try
                End If
            End If
        End If

        '-------------------------------------------------------------------
        ' 縦横サイズ(int_Exif_XDimension, int_Exif_YDimension)
        If IsNothing(exif.Item(PropertyTagId.ExifPixXDim)) Then
            int_Exif_XDimension = 0
            int_Exif_YDimension = 0
        Else
            ' The Y tag is read only when the X tag exists. If it is missing, CInt(Nothing) gives
            ' 0 for the height.
            int_Exif_XDimension = CInt(exif.Item(PropertyTagId.ExifPixXDim))
            int_Exif_YDimension = CInt(exif.Item(PropertyTagId.ExifPixYDim))
        End If

        '------------------------------------------
        ' 画像の向き(Orientation)
        If IsNothing(exif.Item(PropertyTagId.Orientation)) Then
            ' An absent orientation tag gives an empty string, unlike the reset value "9"; neither
            ' one triggers the width and height swap.
            str_Exif_ImageOrientation = ""
        Else
            str_Exif_ImageOrientation = exif.Item(PropertyTagId.Orientation).ToString
        End If

        '------------------------------------------
        ' 横幅・縦幅画素数(ImageWidth, ImageHeight)
        If IsNothing(exif.Item(PropertyTagId.ImageWidth)) Then
            int_Exif_ImageWidth = 0
            int_Exif_ImageHeight = 0
        Else
            int_Exif_ImageWidth = CInt(exif.Item(PropertyTagId.ImageWidth))
            int_Exif_ImageHeight = CInt(exif.Item(PropertyTagId.ImageHeight))
        End If

#Region "Make, Model"
        '-------------------------------------------------
        'カメラメーカー(Make)
        If IsNothing(exif.Item(PropertyTagId.EquipMake)) Then
            str_Exif_Make = ""
        Else
            str_Exif_Make = exif.Item(PropertyTagId.EquipMake).ToString
        End If
        '機器の型番(Model)
        If IsNothing(exif.Item(PropertyTagId.EquipModel)) Then
            str_Exif_Model = ""
        Else
            str_Exif_Model = exif.Item(PropertyTagId.EquipModel).ToString
        End If
#End Region
        '-------------------------------------------------
        ' 感度(ISO)
        If IsNothing(exif.Item(PropertyTagId.ExifISOSpeed)) Then
            str_Exif_ISO = ""
        Else
            str_Exif_ISO = exif.Item(PropertyTagId.ExifISOSpeed).ToString
        End If

        '-------------------------------------------------
        ' シャッタースピード
        If IsNothing(exif.Item(PropertyTagId.ExifExposureTime)) Then
            str_Exif_ShutterSpeed = ""
        Else
            str_Working = exif.Item(PropertyTagId.ExifExposureTime).ToString
            int_分数位置 = str_Working.IndexOf("/")
            str_数値分子 = str_Working.Substring(0, int_分数位置)
            str_数値分母 = str_Working.Substring(int_分数位置 + 1, str_Working.Length - int_分数位置 - 1)
            ' The result is 1/(denominator/numerator) rounded to a whole number. For example,
            ' "10/1250" gives "1/125". Longer than half a second it is shown in seconds: "25/10"
            ' gives "2.5秒".
            If CInt(str_数値分子) * 2 > CInt(str_数値分母) Then
                str_Exif_ShutterSpeed = Format(CInt(str_数値分子) / CInt(str_数値分母), "0.#") & "秒"
            Else
                str_Exif_ShutterSpeed = "1/" & Format(CInt(str_数値分母) / CInt(str_数値分子), "0")
            End If
        End If

        '------------------------------------------------
        ' 絞り（F値）
        If IsNothing(exif.Item(PropertyTagId.ExifFNumber)) Then
            str_Exif_FNumber = ""
        Else
            str_Working = exif.Item(PropertyTagId.ExifFNumber).ToString
            int_分数位置 = str_Working.IndexOf("/")
            ' Without a slash the text is used as it is. Example: "28/10" gives "F2.8".
            If int_分数位置 > 0 Then
                str_数値分子 = str_Working.Substring(0, int_分数位置)
                str_数値分母 = str_Working.Substring(int_分数位置 + 1, str_Working.Length - int_分数位置 - 1)
                str_Exif_FNumber = "F" & Format(CInt(str_数値分子) / CInt(str_数値分母), "0.0")
            Else
                str_Exif_FNumber = "F" & str_Working
            End If
        End If

        '-----------------------------------------------------
        ' 露出制御プログラム
        If IsNothing(exif.Item(PropertyTagId.ExifExposure)) Then
            str_Exif_ExplosureMode = ""
        Else
            str_Exif_ExplosureMode = exif.Item(PropertyTagId.ExifExposure).ToString
        End If

        '----------------------------------------------------
        ' 露出補正
        If IsNothing(exif.Item(PropertyTagId.ExifExposureBias)) Then
            str_Exif_ExposureBias = ""
        Else
            str_Working = exif.Item(PropertyTagId.ExifExposureBias).ToString
            int_分数位置 = str_Working.IndexOf("/")
            If int_分数位置 > 0 Then
                str_数値分子 = str_Working.Substring(0, int_分数位置)
                str_数値分母 = str_Working.Substring(int_分数位置 + 1, str_Working.Length - int_分数位置 - 1)
                ' Example: "-7/10" gives "-0.7EV", and "0/10" gives "0.0EV".
                str_Exif_ExposureBias = Format(CInt(str_数値分子) / CInt(str_数値分母), "0.0") & "EV"
            Else
                str_Exif_ExposureBias = str_Working & "EV"
            End If
        End If

        '-----------------------------------------------------
        ' フラッシュ
        If IsNothing(exif.Item(PropertyTagId.ExifFlash)) Then
            str_Exif_FlashMode = ""
        Else
            Dim tmpVal1 As Integer
            Dim tmpVal2 As Integer
            tmpVal1 = CInt(exif.Item(PropertyTagId.ExifFlash).ToString)

            ' Shifting left by 11 and then right by 14 drops the three lowest bits; for values
            ' below 2^20 this equals whole division by 8. For example, 25 (binary 11001) gives 3.
            tmpVal2 = tmpVal1 << 11
            tmpVal2 = tmpVal2 >> 14

            str_Exif_FlashMode = tmpVal2.ToString

        End If
        '-----------------------------------------------------------
        ' 焦点距離
        If IsNothing(exif.Item(PropertyTagId.ExifFocalLength)) Then
            str_Exif_FocalLength = ""
        Else
            str_Working = exif.Item(PropertyTagId.ExifFocalLength).ToString
            int_分数位置 = str_Working.IndexOf("/")
            ' Example: "180/10" gives "18.0mm". Without a slash the field keeps its reset empty
            ' string.
            If int_分数位置 > 0 Then
                str_数値分子 = str_Working.Substring(0, int_分数位置)
                str_数値分母 = str_Working.Substring(int_分数位置 + 1, str_Working.Length - int_分数位置 - 1)
                str_Exif_FocalLength = Format(CInt(str_数値分子) / CInt(str_数値分母), "#,##0.0") & "mm"
            End If
        End If

        '-------------------------------------------------------
        ' 35mmフレームサイズ焦点距離
        If IsNothing(exif.Item(PropertyTagId.ExifFocalLengthIn35mmFilm)) Then
            str_Exif_FocalLengthIn35mmFilm = ""
        Else
            ' The tag is a whole number of millimetres; for example, 27 gives "27mm".
            str_Exif_FocalLengthIn35mmFilm = Format(CInt(exif.Item(PropertyTagId.ExifFocalLengthIn35mmFilm)), "#,##0") & "mm"
        End If
    End Sub
    ' memo PropertyItem[]配列から「36864」を探し、ExifVerを取得

#Region "ExifVer"
    ''' <summary>
    ''' ExifVer
    ''' </summary>
    Public Sub prc_Get_Exif_Version_Info()
        ' Walks the open bitmap's property items until tag 36864, the Exif version, is found. Its
        ' bytes are read as text digits and divided by 100: bytes reading "0230" give 230, shown
        ' as "02.30". Exit For stops at the first such tag, and a bitmap without it keeps the
        ' reset empty string.
        For Each pi In myBitmap.PropertyItems
            Select Case pi.Id.ToString
                Case "36864"
                    If pi.Type = 2 Then
                        Dim strExifVer As String
                        strExifVer = Encoding.ASCII.GetString(pi.Value)

                        strExifVer = strExifVer.Trim(Chr(0))
                    End If
                    Select Case pi.Id.ToString
                        Case "36864"
                            Dim pi2 As PropertyItem = myBitmap.GetPropertyItem(36864)
                            Dim strExifVerDigits As String = New UTF8Encoding().GetString(pi2.Value)
                            str_Exif_Version = Format(CInt(strExifVerDigits) / 100, "00.00")
                            Exit For
                    End Select
            End Select
        Next
    End Sub
#End Region

#Region "GPS_Latitude, GPS_Longitude(Exif)"
    ''' <summary>
    ''' Reads GPS tags 1 to 4 (latitude reference, latitude, longitude reference, longitude) from
    ''' the open bitmap. Each tag is found by its position in PropertyIdList, and that position is
    ''' used in PropertyItems, so both lists are taken to be in the same order. Without tag 1 the
    ''' method returns and all GPS fields stay empty.
    ''' </summary>
    Public Sub prc_Get_Exif_GPS()
        ' ExifTagの配列を取得する
        Dim arrPropertyItem As PropertyItem() = myBitmap.PropertyItems
        ' PropertyIDの一覧を取得する
        Dim arrPropertyID As Integer() = myBitmap.PropertyIdList
        ' PropertyID一覧の中、目的のPropertyIDのインデックスを取得
        ' ▲ 北緯・南緯の配列を取得
        Dim indexLatitudeRef As Integer = Array.IndexOf(arrPropertyID, 1)
        If indexLatitudeRef < 0 OrElse IsNothing(indexLatitudeRef) Then
            Exit Sub
        End If
        indexLatitudeRef = Array.IndexOf(arrPropertyID, 1)
        ' インデックスを指定して、ExifTagを取得
        Dim PropertyItem As PropertyItem = myBitmap.PropertyItems(indexLatitudeRef)
        str_GPS_LatitudeRef = ASCtoStr(PropertyItem.Value)

        ' Value = 度(分子,分母), 分(分子,分母), 秒(分子,分母)
        PropertyItem = myBitmap.PropertyItems(Array.IndexOf(arrPropertyID, 2))
        ' Each rational takes 8 bytes, a 32-bit numerator followed by its denominator, read in the
        ' machine's byte order: degrees at bytes 0-7, minutes at 8-15, seconds at 16-23. For
        ' example, 35/1, 1852/100 and 0/1 give "35", "18.52" and "0".
        str_GPS_LatitudeDegree = (BitConverter.ToInt32(PropertyItem.Value, 0) /
                                     BitConverter.ToInt32(PropertyItem.Value, 4)).ToString
        str_GPS_LatitudeMinutes = (BitConverter.ToInt32(PropertyItem.Value, 8) /
                                     BitConverter.ToInt32(PropertyItem.Value, 12)).ToString
        str_GPS_LatitudeSeconds = (BitConverter.ToInt32(PropertyItem.Value, 16) /
                                     BitConverter.ToInt32(PropertyItem.Value, 20)).ToString

        ' ▲ 西経・東経の配列を取得
        indexLatitudeRef = Array.IndexOf(arrPropertyID, 3)
        ' インデックスを指定して、ExifTagを取得
        PropertyItem = myBitmap.PropertyItems(indexLatitudeRef)
        str_GPS_LongitudeRef = ASCtoStr(PropertyItem.Value)

        PropertyItem = myBitmap.PropertyItems(Array.IndexOf(arrPropertyID, 4))
        str_GPS_LongitudeDegree = (BitConverter.ToInt32(PropertyItem.Value, 0) /
                                     BitConverter.ToInt32(PropertyItem.Value, 4)).ToString
        str_GPS_LongitudeMinutes = (BitConverter.ToInt32(PropertyItem.Value, 8) /
                                     BitConverter.ToInt32(PropertyItem.Value, 12)).ToString
        str_GPS_LongitudeSeconds = (BitConverter.ToInt32(PropertyItem.Value, 16) /
                                     BitConverter.ToInt32(PropertyItem.Value, 20)).ToString
        '------------------------------------------------------
        ' 緯度・経度を、分と秒に変換
        prc_Conv_Minutes_Seconds()
    End Sub
#End Region

#Region "ASCtoStr(Byte())"
    ''' <summary>
    ''' Builds text one character per byte and skips every zero byte wherever it appears, so a
    ''' reference tag holding the letter N followed by a zero byte gives "N".
    ''' </summary>
    Public Function ASCtoStr(ByVal prm_Bytes As Byte()) As String
        Dim Str As String = ""
        For Each bt As Byte In prm_Bytes
            If bt <> 0 Then
                Str &= Chr(bt)
            End If
        Next
        Return Str
    End Function
#End Region

    ''' <summary>
    ''' Splits each minutes string at its first dot into whole minutes and seconds for the cnv_
    ''' fields; latitude and longitude are handled the same way.
    ''' </summary>
    Public Sub prc_Conv_Minutes_Seconds()
        ' 35度18.5219分
        ' ↑左の分を整数部、右の秒を小数部とする
        Dim strWork1 As String = ""
        Dim int_小数点 As Integer = 0
        strWork1 = str_GPS_LatitudeMinutes
        If strWork1.Contains(".") Then
            int_小数点 = strWork1.IndexOf(".")
            cnv_GPS_LatitudeMinutes = CSng(strWork1.Substring(0, int_小数点)).ToString
            ' The fraction of a minute, multiplied by 60, gives the seconds. For example, "18.52"
            ' gives minutes "18" and seconds "31.2", "18.5" seconds "30". When the string has no
            ' ".", both cnv fields are left unchanged.
            cnv_GPS_LatitudeSeconds = (Val("0" & strWork1.Substring(int_小数点)) * 60).ToString
        End If

        strWork1 = str_GPS_LongitudeMinutes
        If strWork1.Contains(".") Then
            int_小数点 = strWork1.IndexOf(".")
            cnv_GPS_LongitudeMinutes = CSng(strWork1.Substring(0, int_小数点)).ToString
            ' Same as the latitude step: "42.25" gives minutes "42" and seconds "15".
            cnv_GPS_LongitudeSeconds = (Val("0" & strWork1.Substring(int_小数点)) * 60).ToString
        End If
    End Sub
#End Region
#End Region
#End Region

End Class
