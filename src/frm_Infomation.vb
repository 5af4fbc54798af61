' Builds a read-only information window with two two-column grids, one for operating-system facts
' and one for hardware facts, and fills them on load from WMI queries, environment and screen
' APIs, the default printer and the logical drives. Load sets the order: style the grids, fill the
' OS rows, write the hardware label rows, then fill the hardware values, so each value step writes
' into rows that already exist. Class-level fields carry data between methods: the shared searcher
' and collection, the screen sizes, and the drive strings that helpers fill and callers then write
' into cells. Resizing re-lays out the grids and the bottom panel, and the other handlers manage
' the buttons, hover colours and which grid shows a highlighted row.
Imports System.IO
Imports System.Drawing.Printing
Imports System.Management
Imports System.Windows.Forms.DataGridViewContentAlignment
Imports System.Runtime.InteropServices

''' <summary>
''' Form whose grids are labelled in column 0 and valued in column 1, with fixed row indices that
''' the fill methods depend on.
''' </summary>
Public Class frm_Infomation

    ''' <summary>
    ''' Shared searcher that prc_Store_dgv_Hardware and prc_Get_VideoController replace with a new
    ''' instance before each query, so the instance created here is never queried.
    ''' </summary>
    Dim oSearcher As New ManagementObjectSearcher()  ' For Management
    ''' <summary>
    ''' Holds the result of the latest hardware query; each section overwrites it, and the end of
    ''' prc_Store_dgv_Hardware disposes the one it holds and clears it.
    ''' </summary>
    Dim oManagementCollection As ManagementObjectCollection
    Dim oManagement As ManagementObject

    '-----------------------------------------------------------------------------------------------+
    ' フォームの初期化
    '-----------------------------------------------------------------------------------------------+
    Private Sub frm_Infomation_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' 表示メッセージを読み込み
        Call prc_Get_App_Info()

        ' Ｄ＆ＤグリッドビューＤｅｆｉｎｉｔｉｏｎ ＜ ＯＳ ＞
        Call prc_Set_dgv()

        ' Ｄ＆ＤグリッドビューへＯＳ情報を転送
        Call prc_Store_dgv_OS()

        ' Ｄ＆ＤグリッドビューへＨａｒｄｗａｒｅ情報を転送
        Call prc_Prepare_dgv_Hardware()
        ' Prepare must run before Store: Store writes column 1 of rows 0–8 by index, and the drive
        ' step adds rows after row 8.
        Call prc_Store_dgv_Hardware()

        '　デフォルトの選択色をクリア
        dgv_OS.ClearSelection()
        ' Called after filling so that neither grid starts with a highlighted first row.
        dgv_Hardware.ClearSelection()

        ' コントロール位置と幅を調整
        Call prc_Adjust_Controls()

    End Sub


    '-----------------------------------------------------------------------------------------------+
    ' Ｄ＆ＤグリッドビューＤｅｆｉｎｉｔｉｏｎ ＜ ＯＳ ＞
    '-----------------------------------------------------------------------------------------------+
    Private Sub prc_Set_dgv()

        '===============================================================================================================================================================
        ' ＯＳ情報
        '===============================================================================================================================================================
        With dgv_OS
            ' Header visual styles are turned off so the custom header BackColor below is actually
            ' drawn.
            .EnableHeadersVisualStyles = False
            .ColumnHeadersDefaultCellStyle.BackColor = frm_Main.color_MouseLeave
            ' Auto-sizing is off so the widths set here and in prc_Adjust_Controls are kept.
            .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None

            ' The grid background shows only below or beside the last cells, so white keeps empty
            ' space the same colour as the cells.
            .BackgroundColor = Color.White              ' セル領域より表示範囲が大きい時の領域色設定

            .MultiSelect = False                        ' 複数行選択不可（セルも）
            ' With single full-row selection, a click highlights one whole label/value pair, and
            ' the CellClick handlers below clear the other grid.
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect

            .CellBorderStyle = DataGridViewCellBorderStyle.None     ' セルボーダー無し
            .GridColor = Color.Gray                                 ' セルボーダー色
            ' With the vertical borders removed and CellBorderStyle None, no lines separate the
            ' label column from the value column.
            .AdvancedCellBorderStyle.Left = DataGridViewAdvancedCellBorderStyle.None    ' セルの貫線を表示しない
            .AdvancedCellBorderStyle.Right = DataGridViewAdvancedCellBorderStyle.None

            .ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.EnableResizing   ' 列ヘッダーリサイズＯＫ
            .ColumnHeadersVisible = True        ' 列ヘッダー見せる
            .ColumnHeadersHeight = 30           ' 列ヘッダーの高さ

            .RowHeadersVisible = False          ' 行ヘッダー見えない
            .AllowUserToAddRows = False         ' 行追加不可
            .AllowUserToResizeColumns = True    ' 列サイズ変更可。但し最後の列は下記で不可設定の模様
            .AllowUserToResizeRows = False      ' 行サイズ変更不可
            .AllowUserToOrderColumns = False    ' 列見出し移動不可

            .ScrollBars = ScrollBars.Vertical   ' バー表示設定

            ' セルの初期設定(最後にすること)
            .RowTemplate.Height = 26                        ' 行の高さ
            ' Row height and alignment come from the template and default style, so they must be
            ' set before any rows are added in prc_Store_dgv_OS.
            .RowsDefaultCellStyle.Alignment = MiddleLeft    ' セル表示位置

            ' // 固定する列を指定します.
            .Columns(0).Frozen = True
            ' Column 0 is frozen, so the labels stay in view if the value column is scrolled
            ' sideways.
            .Columns(0).HeaderText = ""
            .Columns(1).HeaderText = "ＯＳ情報"

            ' The 160 here matches the width that prc_Adjust_Controls subtracts for column 1, so
            ' both must change together.
            .Columns(0).Width = 160     ' 初期幅設定
            .Columns(1).Width = 300     ' 初期幅設定

            ' Sorting is off because the fill code addresses each value by a fixed row index, and
            ' a re-sorted grid would no longer match the labels.
            .Columns(0).SortMode = DataGridViewColumnSortMode.NotSortable       ' ソート抑止
            .Columns(1).SortMode = DataGridViewColumnSortMode.NotSortable       ' ソート抑止
        End With


        '===============================================================================================================================================================
        ' Ｈａｒｄｗａｒｅ情報
        '===============================================================================================================================================================
        With dgv_Hardware
            .EnableHeadersVisualStyles = False
            .ColumnHeadersDefaultCellStyle.BackColor = frm_Main.color_MouseLeave
            .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None

            .ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.EnableResizing   ' 列ヘッダーリサイズＯＫ
            .ColumnHeadersVisible = True        ' 列ヘッダー見せる
            .ColumnHeadersHeight = 30           ' 列ヘッダーの高さ

            .RowHeadersVisible = False          ' 行ヘッダー見えない
            .AllowUserToAddRows = False         ' 行追加不可
            ' Column widths are fixed here; prc_Adjust_Controls sets column 1 to 1000 pixels, so
            ' long hardware text is reached by horizontal scrolling.
            .AllowUserToResizeColumns = False   ' 列サイズ変更不可   ※Hardware情報欄は説明文のためサイズ変更させない
            .AllowUserToResizeRows = False      ' 行サイズ変更不可
            .AllowUserToOrderColumns = False    ' 列見出し移動不可

            .BackgroundColor = Color.White              ' セル領域より表示範囲が大きい時の領域色設定

            .MultiSelect = False                        ' 複数行選択不可（セルも）
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect

            .CellBorderStyle = DataGridViewCellBorderStyle.None     ' セルボーダー無し
            .GridColor = Color.Gray                                 ' セルボーダー色
            .AdvancedCellBorderStyle.Left = DataGridViewAdvancedCellBorderStyle.None    ' セルの貫線を表示しない
            .AdvancedCellBorderStyle.Right = DataGridViewAdvancedCellBorderStyle.None

            ' Horizontal scrolling is needed because the 1000-pixel value column set in
            ' prc_Adjust_Controls can be wider than the grid.
            .ScrollBars = ScrollBars.Both   ' バー表示設定   但し横は消しておく ※ただ列の幅を拡大すると一応念のため表示

            ' セルの初期設定(最後にすること)
            .RowTemplate.Height = 26                        ' 行の高さ
            ' As in the OS grid, the template has to be set before prc_Prepare_dgv_Hardware adds
            ' rows.
            .RowsDefaultCellStyle.Alignment = MiddleLeft    ' セル表示位置

            ' // 固定する列を指定します.
            .Columns(0).Frozen = True
            .Columns(0).HeaderText = ""
            .Columns(1).HeaderText = "ハードウェア情報"

            .Columns(0).Width = 160     ' 初期幅設定
            .Columns(1).Width = 300     ' 初期幅設定

            .Columns(0).SortMode = DataGridViewColumnSortMode.NotSortable       ' ソート抑止
            .Columns(1).SortMode = DataGridViewColumnSortMode.NotSortable       ' ソート抑止
        End With

    End Sub

    '-----------------------------------------------------------------------------------------------+
    ' 表示メッセージを読み込み
    '-----------------------------------------------------------------------------------------------+
    Private Sub prc_Get_App_Info()

        ' DCP2 Versopm & Build
        lbl_App_Version.Text = frm_Main.myVerBuild

        ' １） ＯＳ bit数の判定
        Dim bitNum As Integer = IntPtr.Size
        ' IntPtr.Size is the pointer size of the running process, 4 in a 32-bit process and 8 in a
        ' 64-bit one, so this label shows how the application runs, while OS row 3 shows the
        ' bitness of Windows itself.
        If bitNum = 4 Then
            lbl_App_IntPtr.Text = "32-bit"
        Else
            lbl_App_IntPtr.Text = "64-bit"
        End If

    End Sub

    '-----------------------------------------------------------------------------------------------+
    ' ＯＳ情報を転送
    '-----------------------------------------------------------------------------------------------+
    Private Sub prc_Store_dgv_OS()

        ' Management Class インスタンス生成
        Dim oManagementClass As New ManagementClass("Win32_OperatingSystem")
        ' コレクション化 ※クラスによりコレクション数が異なることに注意
        Dim oMemoryReports As ManagementObjectCollection
        ' Win32_OperatingSystem normally returns a single instance; if more came back, the last
        ' one would win, because every pass writes the same cells.
        oMemoryReports = oManagementClass.GetInstances

        ' 初期化
        For i As Integer = 0 To dgv_OS.RowCount - 1
            ' Always removing index 0 empties the grid, because the rows shift up after each
            ' removal and the loop bound is read once at the start; the form can then be filled
            ' again without duplicate rows.
            dgv_OS.Rows.RemoveAt(0)
        Next

        ' セルの用意
        dgv_OS.Rows.Add()
        ' Labels go in column 0 of rows 0–6, and the code below writes column 1 by these same
        ' indices, so reordering a label means changing its value index too.
        dgv_OS.Item(0, 0).Value = "ＯＳ"
        dgv_OS.Rows.Add()
        dgv_OS.Item(0, 1).Value = "バージョン（ビルド）"
        dgv_OS.Rows.Add()
        dgv_OS.Item(0, 2).Value = "サービスパック"
        dgv_OS.Rows.Add()
        dgv_OS.Item(0, 3).Value = "動作"
        dgv_OS.Rows.Add()
        dgv_OS.Item(0, 4).Value = "ディレクトリー"
        dgv_OS.Rows.Add()
        dgv_OS.Item(0, 5).Value = "プロダクトＩＤ"
        dgv_OS.Rows.Add()
        dgv_OS.Item(0, 6).Value = "インストール日"

        ' コレクション内
        Dim oManagementObject As ManagementObject

        ' ｂｉｔ数
        If System.Environment.Is64BitOperatingSystem Then
            ' Row 3 comes from the Environment, not from WMI, and is written before the loop.
            dgv_OS.Item(1, 3).Value = "64-bit"
        Else
            dgv_OS.Item(1, 3).Value = "32-bit"
        End If

        For Each oManagementObject In oMemoryReports

            ' ディスプレイ名称
            dgv_OS.Item(1, 0).Value = oManagementObject.Item("Caption")

            ' バージョン
            Dim ver As String = oManagementObject.Item("Version").ToString
            ' The version is split at its last dot, for example "10.0.19045": dotPos = 4 and
            ' posLength = 10 − 4 − 1 = 5, giving "10.0  (Build 19045)".
            Dim dotPos As Integer = ver.LastIndexOf(".")
            Dim posLength As Integer = ver.Length - dotPos - 1
            dgv_OS.Item(1, 1).Value = ver.Substring(0, dotPos)
            dgv_OS.Item(1, 1).Value += "  (Build " + ver.Substring(dotPos + 1, posLength) + ")"

            ' サービスパック ※nullの場合は"-"とする
            If oManagementObject.Item("CSDVersion") = "" _
                OrElse IsDBNull(oManagementObject.Item("CSDVersion")) _
            Then
                ' An empty service-pack value shows as "-" rather than a blank cell.
                dgv_OS.Item(1, 2).Value = "-"
            Else
                dgv_OS.Item(1, 2).Value = oManagementObject.Item("CSDVersion")
            End If

            ' システムＤＩＲ
            dgv_OS.Item(1, 4).Value = oManagementObject.Item("WindowsDirectory")

            ' プロダクトＩＤ
            dgv_OS.Item(1, 5).Value = oManagementObject.Item("SerialNumber")

            ' インストール日
            dgv_OS.Item(1, 6).Value = oManagementObject.Item("InstallDate").ToString.Substring(0, 4) _
                                    + "/" + oManagementObject.Item("InstallDate").ToString.Substring(4, 2) _
                                    + "/" + oManagementObject.Item("InstallDate").ToString.Substring(6, 2)

            ' The install date above takes characters 1–4, 5–6 and 7–8 of the WMI datetime string
            ' (year, month, day) and joins them with slashes. Each object is disposed once its
            ' values have been copied into the grid.
            oManagementObject.Dispose()
        Next

        ' 開放処理
        oMemoryReports.Dispose()
        ' The collection is disposed first, then the class that produced it.
        oManagementClass.Dispose()

    End Sub

    '-----------------------------------------------------------------------------------------------+
    ' Ｈａｒｄｗａｒｅ情報データを用意
    '-----------------------------------------------------------------------------------------------+
    Private Sub prc_Prepare_dgv_Hardware()

        ' 初期化
        For i As Integer = 0 To dgv_Hardware.RowCount - 1
            ' Same clearing pattern as the OS grid: removing row 0 once per starting row leaves it
            ' empty.
            dgv_Hardware.Rows.RemoveAt(0)
        Next

        ' セルの用意
        dgv_Hardware.Rows.Add()
        ' Nine labels, rows 0–8. Row 8 is the first drive row, and prc_Get_Drive_Info adds a row
        ' for each further drive.
        dgv_Hardware.Item(0, 0).Value = "メーカー"
        dgv_Hardware.Rows.Add()
        dgv_Hardware.Item(0, 1).Value = "モデル（S/N）"
        dgv_Hardware.Rows.Add()
        dgv_Hardware.Item(0, 2).Value = "コンピューター名"
        dgv_Hardware.Rows.Add()
        dgv_Hardware.Item(0, 3).Value = "ＣＰＵ"
        dgv_Hardware.Rows.Add()
        dgv_Hardware.Item(0, 4).Value = "グラフィック"
        dgv_Hardware.Rows.Add()
        dgv_Hardware.Item(0, 5).Value = "メモリー"
        dgv_Hardware.Rows.Add()
        dgv_Hardware.Item(0, 6).Value = "画面解像度"
        dgv_Hardware.Rows.Add()
        dgv_Hardware.Item(0, 7).Value = "標準プリンター"
        dgv_Hardware.Rows.Add()
        dgv_Hardware.Item(0, 8).Value = "ドライブ"

    End Sub
    '-----------------------------------------------------------------------------------------------+
    ' Ｈａｒｄｗａｒｅ情報を転送
    '-----------------------------------------------------------------------------------------------+
    Private Sub prc_Store_dgv_Hardware()


        '=========================================================================================================================================
        '-----------------------------------------------------------------------------------------------+
        ' メーカー & モデル
        '-----------------------------------------------------------------------------------------------+
        '=========================================================================================================================================
        oSearcher = New ManagementObjectSearcher      ' For Management, needs: Searcher of System.Management
        ' Each section sets a WQL query string on a fresh searcher, and Get runs it and returns
        ' the matching instances.
        oSearcher.Query.QueryString = "SELECT * FROM Win32_ComputerSystem"   ' SQLで対象クエリ指定
        oManagementCollection = oSearcher.Get()    ' クエリ対象を取得する

        For Each oManagement As ManagementObject In oManagementCollection
            dgv_Hardware.Item(1, 0).Value = oManagement("Manufacturer")
            ' Row 1 gets only the model here; the BIOS section next appends the serial number, so
            ' this section must run first.
            dgv_Hardware.Item(1, 1).Value = oManagement("Model")
        Next
        '=========================================================================================================================================
        '-----------------------------------------------------------------------------------------------+
        ' モデル・シリアルナンバー
        '-----------------------------------------------------------------------------------------------+
        '=========================================================================================================================================
        oSearcher = New ManagementObjectSearcher      ' For Management, needs: Searcher of System.Management
        oSearcher.Query.QueryString = "SELECT * FROM Win32_BIOS"   ' SQLで対象クエリ指定
        oManagementCollection = oSearcher.Get()    ' クエリ対象を取得する

        ' Each BIOS instance appends "（S/N: …）" to the model text, for example "Model（S/N: 123）".
        ' If no instance is returned, the model is shown alone.
        For Each oManagement As ManagementObject In oManagementCollection
            ' シリアルナンバーを追加
            dgv_Hardware.Item(1, 1).Value += "（S/N: " & oManagement("SerialNumber") & "）"
        Next
        '=========================================================================================================================================
        '-----------------------------------------------------------------------------------------------+
        ' コンピューター名
        '-----------------------------------------------------------------------------------------------+
        '=========================================================================================================================================
        dgv_Hardware.Item(1, 2).Value = Net.Dns.GetHostName
        '=========================================================================================================================================
        '-----------------------------------------------------------------------------------------------+
        ' ＣＰＵ
        '-----------------------------------------------------------------------------------------------+
        '=========================================================================================================================================
        oSearcher = New ManagementObjectSearcher      ' For Management, needs: Searcher of System.Management
        ' Processor name, architecture tag and core count are all built in row 3.
        oSearcher.Query.QueryString = "SELECT * FROM Win32_Processor"   ' SQLで対象クエリ指定
        oManagementCollection = oSearcher.Get()    ' クエリ対象を取得する

        Dim oManagementMemory As ManagementObject
        ' For each processor instance the cell restarts from that instance's Name, so the row
        ' shows the text built for one processor.
        For Each oManagementMemory In oManagementCollection
            ' ＣＰＵ名称
            dgv_Hardware.Item(1, 3).Value = oManagementMemory("Name")

            ' The numeric Architecture code becomes a bracketed tag, and codes not listed add
            ' nothing. For example, code 9 with NumberOfCores 8 gives "<Name> [x64], 8 Core(s)".
            Select Case CInt(oManagementMemory("Architecture"))
                Case 0
                    dgv_Hardware.Item(1, 3).Value = dgv_Hardware.Item(1, 3).Value & " [x86]"
                Case 1
                    dgv_Hardware.Item(1, 3).Value = dgv_Hardware.Item(1, 3).Value & " [MIPS]"
                Case 2
                    dgv_Hardware.Item(1, 3).Value = dgv_Hardware.Item(1, 3).Value & " [Alpha]"
                Case 3
                    dgv_Hardware.Item(1, 3).Value = dgv_Hardware.Item(1, 3).Value & " [PowerPC]"
                Case 6
                    dgv_Hardware.Item(1, 3).Value = dgv_Hardware.Item(1, 3).Value & " [IA64]"
                Case 9
                    dgv_Hardware.Item(1, 3).Value = dgv_Hardware.Item(1, 3).Value & " [x64]"
            End Select

            ' コア数
            dgv_Hardware.Item(1, 3).Value = dgv_Hardware.Item(1, 3).Value & ", " & oManagementMemory("NumberOfCores") & " Core(s)"
        Next

        '=========================================================================================================================================
        '-----------------------------------------------------------------------------------------------+
        ' グラフィック
        '-----------------------------------------------------------------------------------------------+
        '=========================================================================================================================================
        Call prc_Get_VideoController()

        '=========================================================================================================================================
        '-----------------------------------------------------------------------------------------------+
        ' メモリー
        '-----------------------------------------------------------------------------------------------+
        '=========================================================================================================================================
        oSearcher = New ManagementObjectSearcher      ' For Management, needs: Searcher of System.Management
        ' Memory comes from TotalVisibleMemorySize on Win32_OperatingSystem, which WMI reports in
        ' kilobytes.
        oSearcher.Query.QueryString = "SELECT * FROM Win32_OperatingSystem"   ' SQLで対象クエリ指定
        oManagementCollection = oSearcher.Get()    ' クエリ対象を取得する

        For Each oManagement As ManagementObject In oManagementCollection
            ' For example, 16,777,216 KB / 1024 = 16,384 MB, and / 1024 again = 16 GB, which
            ' displays as "16,384 MB（16 GB ）". Format rounds to whole numbers.
            dgv_Hardware.Item(1, 5).Value = Microsoft.VisualBasic.Strings.Format(CInt(oManagement("TotalVisibleMemorySize")) / 1024, "#,##0") + " MB" _
                                            + "（" + Microsoft.VisualBasic.Strings.Format((CInt(oManagement("TotalVisibleMemorySize")) / 1024) / 1024, "#,##0") + " GB ）"
        Next

        '=========================================================================================================================================
        '-----------------------------------------------------------------------------------------------+
        ' 画面解像度
        '-----------------------------------------------------------------------------------------------+
        '=========================================================================================================================================
        Call prc_Get_Screen_Resolution()

        ' ディスプレイ数を判定し、複数の場合は並べて表示
        With dgv_Hardware
            ' These fields are filled by prc_Get_Screen_Resolution, which must run first. Two
            ' screens of 1920×1080 and 1280×1024 show "[1] 1920 x 1080  [2] 1280 x 1024". At most
            ' three screens are listed.
            .Item(1, 6).Value = "[1] " & primaryWidth & " x " & primaryHeight
            If monitorCnt > 1 Then
                .Item(1, 6).Value += "  [2] " & secondaryWidth & " x " & secondaryHeight
                If monitorCnt > 2 Then
                    .Item(1, 6).Value += "  [3] " & thirdWidth & " x " & thirdHeight
                End If
            End If
        End With

        '=========================================================================================================================================
        '-----------------------------------------------------------------------------------------------+
        ' 標準プリンター
        '-----------------------------------------------------------------------------------------------+
        '=========================================================================================================================================
        ' デフォルトのプリンタ名を取得
        Dim myPrintDocument As New PrintDocument

        ' 0026期 ※印刷要求があったため追加
        dgv_Hardware.Item(1, 7).Value = myPrintDocument.PrinterSettings.PrinterName

        '=========================================================================================================================================
        '-----------------------------------------------------------------------------------------------+
        ' ドライブ
        '-----------------------------------------------------------------------------------------------+
        '=========================================================================================================================================
        Call prc_Get_Drive_Info()

        ' 開放処理
        oManagementCollection.Dispose()
        ' Releases the shared query fields once every section has finished with them.
        oSearcher = Nothing
        oManagementCollection = Nothing
        oManagement = Nothing

    End Sub

    ''' <summary>
    ''' Screen count and sizes, written by prc_Get_Screen_Resolution and read when
    ''' prc_Store_dgv_Hardware builds row 6. The second and third sizes are zeroed on each call.
    ''' </summary>
    Dim monitorCnt As Integer
    Dim primaryWidth As Integer
    Dim primaryHeight As Integer
    Dim secondaryWidth As Integer
    Dim secondaryHeight As Integer
    Dim thirdWidth As Integer
    Dim thirdHeight As Integer
    '-----------------------------------------------------------------------------------------------+
    ' ビデオコントローラーの情報取得
    '-----------------------------------------------------------------------------------------------+
    Private Sub prc_Get_VideoController()

        '=========================================================================================================================================
        '-----------------------------------------------------------------------------------------------+
        ' グラフィックボードは複数枚（複数コントローラー）の場合の処理要 ✕コア数
        '-----------------------------------------------------------------------------------------------+
        '=========================================================================================================================================
        Dim aryVideoController() As String    ' ＊Win32_VideoControllerで言うところのＧＰＵ、複数枚数への対応 ※要 ✕コア数
        ' i serves both as the array index and, plus one, as the displayed controller number.
        Dim i As Integer = 0            ' データの数+1

        oSearcher = New ManagementObjectSearcher      ' For Management, needs: Searcher of System.Management
        oSearcher.Query.QueryString = "SELECT * FROM Win32_VideoController"   ' SQLで対象クエリ指定
        oManagementCollection = oSearcher.Get()    ' クエリ対象を取得する

        ' The array is sized to the number of controllers. With zero controllers, ReDim to −1
        ' gives an empty array, the loop never runs and row 4 stays empty.
        ReDim aryVideoController(oManagementCollection.Count - 1)    ' 要素数をデータの数にリサイズする。  0 to size-1

        For Each oManagement As ManagementObject In oManagementCollection
            ' Each entry reads like "[1] <Description>  ", and two adapters give "[1] A  [2] B  ".
            aryVideoController(i) = "[" & (i + 1) & "] " & oManagement("Description") & "  "
            ' Text is appended to row 4's existing value, which is empty only because
            ' prc_Prepare_dgv_Hardware has just recreated the rows; calling this method again
            ' without re-preparing would repeat the list.
            dgv_Hardware.Item(1, 4).Value += aryVideoController(i)
            i += 1
        Next
    End Sub
    '-----------------------------------------------------------------------------------------------+
    ' 画面解像度の取得
    '-----------------------------------------------------------------------------------------------+
    Private Sub prc_Get_Screen_Resolution()

        ' The primary screen is put first, so screens(1) and (2) are the others.
        Dim screens As Screen() = Screen.AllScreens.OrderByDescending(Function(s) s.Primary).ToArray()

        ' メインモニター
        primaryWidth = Screen.PrimaryScreen.Bounds.Width
        ' The primary screen's size comes straight from PrimaryScreen, independent of the ordered
        ' array.
        primaryHeight = Screen.PrimaryScreen.Bounds.Height

        ' 初期化
        secondaryWidth = 0
        ' The other sizes are reset so a screen count lower than on a previous call leaves no
        ' stale values.
        secondaryHeight = 0
        thirdWidth = 0
        thirdHeight = 0

        ' ディスプレイ数を判定し、複数の場合は並べて表示
        monitorCnt = screens.Length
        ' The count includes the primary screen, so the second and third entries exist only when
        ' the count is above 1 or 2.
        If monitorCnt > 1 Then
            ' 2nd モニター
            secondaryWidth = screens(1).Bounds.Width
            ' Because of the ordering above, index 1 is never the primary screen; the other
            ' screens keep the order that AllScreens returns.
            secondaryHeight = screens(1).Bounds.Height
            If monitorCnt > 2 Then
                ' 3nd モニター
                thirdWidth = screens(2).Bounds.Width
                thirdHeight = screens(2).Bounds.Height
            End If
        End If

    End Sub
    '-----------------------------------------------------------------------------------------------+
    ' ドライブ
    '-----------------------------------------------------------------------------------------------+
    Private Sub prc_Get_Drive_Info()

        ' システムに定義されているすべての論理ドライブ名を取得する
        Dim drives As String() = System.IO.Directory.GetLogicalDrives()

        ' 要素数をデータの数にリサイズする。  0 to size-1
        Dim arCnt As Integer = drives.Length ' 要素数を取得
        ' One slot per logical drive root string such as "C:\"; the class-level array is read by
        ' prc_Get_DriveType through an index.
        ReDim aryDriveLetter(arCnt - 1)

        ' ドライブレターのみを配列に格納 後に処理が必要
        Dim i As Integer = 0
        Dim drive As String
        For Each drive In drives
            ' The roots are copied unchanged, and the letter and device ID are taken from them
            ' later.
            aryDriveLetter(i) = drive
            i += 1
        Next

        ' 配列ドライブレター数分ループする
        For i = 0 To aryDriveLetter.Length - 1

            ' ドライブタイプ
            Call prc_Get_DriveType(i)

            ' ディスク情報（１）
            '   サイズ
            '   空き容量
            '   フォーマット
            '   ボリューム名

            ' ディスク情報（２）
            '   メディア状態

            ' ディスク名
            Dim str_DriveLetter As String = aryDriveLetter(i)
            ' "C:\" becomes "C:", the form Win32_LogicalDisk uses as its DeviceID key.
            Dim str_DeviceID As String = str_DriveLetter.Replace("\", "")
            ' The object path names one disk, for example Win32_LogicalDisk.DeviceID="C:".
            Dim loDisk As New Management.ManagementObject("Win32_LogicalDisk.DeviceID=""" + str_DeviceID + """")

            ' Get loads the disk's properties from WMI before any of them are read.
            loDisk.Get()

            'サイズ
            If IsDBNull(loDisk.Properties("Size").Value) Then
                driveSize = ""
            Else
                ' Bytes are divided by 1024 twice for MB; a GB figure is appended only above 1024
                ' MB. For example, 500,107,862,016 bytes is 476,937.6 MB, which shows as
                ' "476,938MB（466GB）".
                driveSize = Microsoft.VisualBasic.Strings.Format(CLng(loDisk.Properties("Size").Value) / 1024 / 1024, "0,0") + "MB"
                If (CLng(loDisk.Properties("Size").Value) / 1024 / 1024) > 1024 Then
                    driveSize += "（" + Microsoft.VisualBasic.Strings.Format(CLng(loDisk.Properties("Size").Value) / 1024 / 1024 / 1024, "0,0") + "GB）"
                End If
            End If

            '空き容量
            If IsDBNull(loDisk.Properties("FreeSpace").Value) Then
                driveFreeSpace = ""
            Else
                ' Free space uses the same MB/GB rules as Size, with an empty string when the
                ' value is null.
                driveFreeSpace = Microsoft.VisualBasic.Strings.Format(CLng(loDisk.Properties("FreeSpace").Value) / 1024 / 1024, "0,0") + "MB"
                If (CLng(loDisk.Properties("FreeSpace").Value) / 1024 / 1024) > 1024 Then
                    driveFreeSpace += "（" + Microsoft.VisualBasic.Strings.Format(CLng(loDisk.Properties("FreeSpace").Value) / 1024 / 1024 / 1024, "0,0") + "GB）"
                End If
            End If

            ' ドライブが複数の場合は行追加
            If i > 0 Then
                ' The first drive uses the prepared row 8, and each later drive appends a row, so
                ' drive i always lands in row 8 + i.
                dgv_Hardware.Rows.Add()
            End If

            'フォーマット、ボリューム名
            If driveSize = "00MB" Then
                'CDROMドライブ、リムーバブルドライブなどの場合
                dgv_Hardware.Item(1, 8 + i).Value = "(" + str_DeviceID + ")" + "   " + driveType + "  (no media)"
            Else
                ' driveSize is "00MB" when Size exists but rounds to zero megabytes, because the
                ' "0,0" pattern pads to two digits; that drive gets the "(no media)" text.
                ' Otherwise the row reads like "(C:)   固定ディスク   [Volume]   容量=…   空き容量=…". A null
                ' Size leaves driveSize "" and also lands here.
                dgv_Hardware.Item(1, 8 + i).Value = "(" + str_DeviceID + ")" + "   " + driveType + "   [" & loDisk.Properties("VolumeName").Value & "]" _
                                                    & "   容量=" & driveSize & "   空き容量=" & driveFreeSpace
            End If
            ' Each disk object is disposed at the end of its pass.
            loDisk.Dispose()

        Next

    End Sub
    ''' <summary>
    ''' Drive data shared between prc_Get_Drive_Info and prc_Get_DriveType. Size and free space are
    ''' "" when WMI returns no value, and driveType keeps its text until the next call replaces it.
    ''' </summary>
    Dim aryDriveLetter() As String  ' ドライブレター格納
    Dim driveType As String         ' ドライブタイプ
    Dim driveSize As String         ' サイズ
    Dim driveFreeSpace As String    ' 空き容量
    ''' <summary>
    ''' Maps the drive at idx in aryDriveLetter to a display type by building DriveInfo from the
    ''' root's first character, the drive letter, and storing the text in driveType.
    ''' </summary>
    Private Sub prc_Get_DriveType(idx As Integer)
        Dim di As New System.IO.DriveInfo(aryDriveLetter(idx).Substring(0, 1))

        Select Case di.DriveType
            Case IO.DriveType.CDRom
                driveType = "光学ドライブ"
            Case IO.DriveType.Fixed
                driveType = "固定ディスク"
            Case IO.DriveType.Network
                driveType = "ネットワークドライブ"
            Case IO.DriveType.NoRootDirectory
                driveType = "ルートディレクトリがない"
            Case IO.DriveType.Ram
                driveType = "RAMディスク"
            Case IO.DriveType.Removable
                driveType = "リムーバブルドライブ"
            Case IO.DriveType.Unknown
                driveType = "不明"
        End Select
    End Sub

    '-----------------------------------------------------------------------------------------------+
    ' フォーム・サイズ変更
    '-----------------------------------------------------------------------------------------------+
    Private Sub frm_Infomation_SizeChanged(sender As Object, e As EventArgs) Handles MyBase.SizeChanged
        ' コントロール位置と幅を調整
        Call prc_Adjust_Controls()
    End Sub
    '-----------------------------------------------------------------------------------------------+
    ' コントロール位置と幅を調整
    '-----------------------------------------------------------------------------------------------+
    Private Sub prc_Adjust_Controls()

        ' データグリッドビュー
        dgv_OS.Columns(1).Width = dgv_OS.Width - 160
        ' The OS value column fills the grid width left after the 160-pixel label column, while
        ' the hardware value column stays fixed at 1000 pixels and relies on horizontal scrolling.
        dgv_Hardware.Columns(1).Width = 1000

        ' stuSs部分 Pannel
        pnl_Bottom_in_StatusStrip.Location = New System.Drawing.Point(2, (Me.Height - 160))
        ' The bottom panel sits 2 pixels from the left and 160 above the form's bottom edge, and
        ' is 50 narrower than the form. The Close button is then placed 80 pixels in from the
        ' panel's right edge, 2 from its top.
        pnl_Bottom_in_StatusStrip.Width = Me.Width - 50

        ' Closeボタン
        btn_Close.Location = New System.Drawing.Point(pnl_Bottom_in_StatusStrip.Width - 80, 2)

    End Sub


    '-----------------------------------------------------------------------------------------------+
    ' ボタン操作
    '-----------------------------------------------------------------------------------------------+
    '  ヘルプ
    Private Sub btn_Help_Click(sender As Object, e As EventArgs) Handles btn_Help.Click
        ' ホームページからユーザーズマニュアルを参照
        frm_Main.myURI = "http://www.manual-site.example/software/manual\DCP2/00_manual_DCP2.html#frm_Information"
        ' The help address is stored on frm_Main and loaded into the shared browser form, which is
        ' then shown without blocking this window.
        frm_WebBrowser.WebBrowser1.Navigate(New System.Uri(frm_Main.myURI))
        ' フォーム・タイトル表示
        frm_WebBrowser.Text = "DCP2  ヘルプ／マニュアル"
        ' モードレス形式でフォーム表示
        frm_WebBrowser.Show()
    End Sub
    '  クローズ
    Private Sub btn_Close_Click(sender As Object, e As EventArgs) Handles btn_Close.Click
        ' Closing this form does not close the help browser form.
        Me.Close()
    End Sub
    '-----------------------------------------------------------------------------------------------+
    ' ＯＳ項目クリック
    '-----------------------------------------------------------------------------------------------+
    Private Sub dgv_OS_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgv_OS.CellClick
        '　デフォルトの選択色をクリア
        dgv_Hardware.ClearSelection()
    End Sub
    '-----------------------------------------------------------------------------------------------+
    ' Ｈａｒｄｗａｒｅ項目クリック
    '-----------------------------------------------------------------------------------------------+
    Private Sub dgv_Hardware_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgv_Hardware.CellClick
        '　デフォルトの選択色をクリア
        dgv_OS.ClearSelection()
    End Sub
    '-----------------------------------------------------------------------------------------------+
    ' ボタン┗移動 ＞Intervene Button
    '-----------------------------------------------------------------------------------------------+
    Private Sub btn_Close_MouseEnter(sender As Object, e As EventArgs) Handles btn_Close.MouseEnter
        ' Hover colours come from frm_Main; the leave colour is the same one used for the grid
        ' headers.
        btn_Close.BackColor = frm_Main.color_MouseEnter
    End Sub
    ''' <summary>
    ''' Restoring the leave colour makes the button match the grid headers again.
    ''' </summary>
    Private Sub btn_Close_MouseLeave(sender As Object, e As EventArgs) Handles btn_Close.MouseLeave
        btn_Close.BackColor = frm_Main.color_MouseLeave
    End Sub
    Private Sub btn_Help_MouseEnter(sender As Object, e As EventArgs) Handles btn_Help.MouseEnter
        ' The Help button uses the same hover colours as the Close button.
        btn_Help.BackColor = frm_Main.color_MouseEnter
    End Sub
    Private Sub btn_Help_MouseLeave(sender As Object, e As EventArgs) Handles btn_Help.MouseLeave
        btn_Help.BackColor = frm_Main.color_MouseLeave
    End Sub


End Class
