' Keeps the application's settings under a per-user registry key and loads them into the main and
' settings forms. It also prepares the grids and print controls of the main form, turns the
' working bitmap and writes it back to its file, and removes the temporary folders left in
' Documents. prc_Initialize_Registry must run before the other registry methods, because it is the
' only one that creates the key and fills in defaults; prc_Get_Registry_Value then reads those
' values into form fields and controls. Each registry method reopens the shared regkey field and
' closes it before returning. Rotation state lives in int_Rotate_Angle: prc_Rotate_Do_Rotate adds
' each turn, prc_Rotate_Undo_Rotate turns the shown bitmap back by the net angle, and
' prc_Rotate_Overwrite_File applies that net angle to a fresh copy of the file before saving.
' Several methods set frm_Main.is_Ignore_Event around changes they make to controls from code and
' clear it afterwards.
Option Explicit On

Imports System.Drawing.Printing
Imports System.IO
Imports System.Windows.Media.Imaging
Imports IWshRuntimeLibrary
Imports Microsoft.Win32
Imports File = System.IO.File
Imports Point = System.Drawing.Point

''' <summary>
''' The class inherits frm_Main, yet its methods act on the forms through the My.Forms default
''' instances rather than on controls inherited by this instance.
''' </summary>
Public Class cls_Common
    Inherits frm_Main

    '==========================================================
    '   プロパティの宣言
    '==========================================================
    Public regkey As RegistryKey
    ''' <summary>
    ''' Path under HKEY_CURRENT_USER used by every registry method. OpenSubKey returns Nothing while
    ''' the key is missing, so prc_Initialize_Registry, which creates it, has to run before the
    ''' others.
    ''' </summary>
    Public mySubKey As String = "Software\Microsoft\JaltazoDcp2"

    Private myValue As String
    Public str_License_Status As String
    Public str_License_Key As String
    Public str_App_Version As String
    Public str_Reg_Version As String
    ''' <summary>
    ''' Written to the registry on every prc_Initialize_Registry call and used as the shortcut
    ''' target folder, so it must hold the install folder before either method runs.
    ''' </summary>
    Public str_Install_Path As String

    Public myOSVersion As OperatingSystem = Environment.OSVersion
    Public myOSName As String = My.Computer.Info.OSFullName

    '   メッセージ関係
    Public Msg_YesNo As Boolean

    '   画像の選択状態
    Public int_CheckedCnt As Integer

    '   画像処理関係
    ''' <summary>
    ''' Sum of all turns in degrees since it was last reset. It can grow past 360 and is only
    ''' reduced in the undo routine.
    ''' </summary>
    Public int_Rotate_Angle As Integer

    ''' <summary>
    ''' Set by prc_Create_Directory from the current menu. Any menu value other than Resize or
    ''' Rename leaves the previous path in place.
    ''' </summary>
    Public str_SubFolder As String
    Public str_Extension As String
    ''' <summary>
    ''' Path of the picture being overwritten, taken from hidden column 2 of the selected thumbnail
    ''' row.
    ''' </summary>
    Public str_Save_FileName As String
    Public pct_Width As Integer
    Public pct_Height As Integer

    '==========================================================
    '   コンストラクタ
    '==========================================================
    Public Sub New()
    End Sub

    '   アプリケーションの初期起動パラメータを設定する．
    '   レジストリの設定
    '   ＊　アプリケーションで初めて実行された日時
    '   ＊　ライセンスの状態
    '   ＊　ライセンス Key
    Public Sub prc_Initialize_Registry()
        ' Opened writable so the SetValue calls below succeed. When the key does not exist yet,
        ' CreateSubKey makes it and also returns a writable key.
        regkey = Registry.CurrentUser.OpenSubKey(mySubKey, True)
        If regkey Is Nothing Then regkey = Registry.CurrentUser.CreateSubKey(mySubKey)

        '   Selected_Folder を取得
        If regkey.GetValue("Selected_Folder") Is Nothing Then
            ' On first run the working folder defaults to the user's Documents folder.
            Dim str_Doc_Pass As String = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
            regkey.SetValue("Selected_Folder", str_Doc_Pass)
        End If

        '   Location
        If regkey.GetValue("Location_Main_X") Is Nothing Then regkey.SetValue("Location_Main_X", My.Forms.frm_Main.Location.X)
        ' Each default is written only while its value is absent, so saved user choices survive
        ' later starts. The location defaults come from wherever the main form currently is.
        If regkey.GetValue("Location_Main_Y") Is Nothing Then regkey.SetValue("Location_Main_Y", My.Forms.frm_Main.Location.Y)
        '   Size
        If regkey.GetValue("Size_Main_W") Is Nothing Then regkey.SetValue("Size_Main_W", 960)
        ' The size defaults are 960 by 700 pixels; later values come from prc_Set_FormLocation.
        If regkey.GetValue("Size_Main_H") Is Nothing Then regkey.SetValue("Size_Main_H", 700)
        '   Start Image
        If regkey.GetValue("Start_Image") Is Nothing Then regkey.SetValue("Start_Image", "Auto")
        '   Start Folder
        If regkey.GetValue("Start_Folder") Is Nothing Then regkey.SetValue("Start_Folder", "Manual")
        '   ResizeRatio
        If regkey.GetValue("Resize_Ratio") Is Nothing Then regkey.SetValue("Resize_Ratio", 0)
        '   ResizePixel
        If regkey.GetValue("Resize_Pixel") Is Nothing Then regkey.SetValue("Resize_Pixel", 0)
        '   ResizeFileSize
        If regkey.GetValue("Resize_FileSize") Is Nothing Then regkey.SetValue("Resize_FileSize", 0)
        '   DesktopShortCut
        If regkey.GetValue("Desktop_Shortcut") Is Nothing Then regkey.SetValue("Desktop_Shortcut", "Yes")
        ' Stored as text with a percent sign. prc_Get_Registry_Value reads only the first two
        ' characters, so "30 %" gives 30 and then a quality of 0.3.
        If regkey.GetValue("Image_Quality") Is Nothing Then regkey.SetValue("Image_Quality", "30 %")
        ' Holds one of Delete, Save or Confirm; prc_Get_Registry_Value and
        ' prc_Rotate_Overwrite_File branch on these exact strings.
        If regkey.GetValue("GPS_Management") Is Nothing Then regkey.SetValue("GPS_Management", "Delete")

        'アプリケーションのバージョンを書き換える
        If regkey.GetValue("App_Version") Is Nothing Then regkey.SetValue("App_Version", My.Application.Info.Version)

        '   DCP2のインストールパスを書き換える
        regkey.SetValue("Install_Path", str_Install_Path)

        ' アプリケーションで初めて実行された日時
        If regkey.GetValue("First_Run") Is Nothing Then regkey.SetValue("First_Run", Format(DateTime.Now, "yyyy/MM/dd HH:mm"))

        ' ＊　ライセンスの状態に関するデータ
        If regkey.GetValue("License_Status") Is Nothing Then regkey.SetValue("License_Status", "Trial")
        ' ＊　ライセンス Key に関するデータ
        If regkey.GetValue("License_Key") Is Nothing Then regkey.SetValue("License_Key", "Trial")
        ' ＊　ユーザー名に関するデータ
        If regkey.GetValue("User_Name") Is Nothing Then regkey.SetValue("User_Name", "Trial User")

        ' The key is closed here; every later method opens its own handle into the same regkey
        ' field.
        regkey.Close()
    End Sub

    '   アプリケーションの起動時に読み出されるレジストリから設定データを読み出す．
    Public Sub prc_Get_Registry_Value()
        ' Set for the whole load so that handlers which test this flag can ignore the Checked,
        ' Text and SelectedIndex changes made below. It is cleared only at the end of this method.
        My.Forms.frm_Main.is_Ignore_Event = True

        ' Relies on prc_Initialize_Registry having created the key and every value read below.
        regkey = Registry.CurrentUser.OpenSubKey(mySubKey, True)

        '   ライセンスの状態
        str_License_Status = CStr(regkey.GetValue("License_Status"))
        '   ライセンス Key
        str_License_Key = CStr(regkey.GetValue("License_Key"))

        '   メインフォームのプロパティ
        My.Forms.frm_Main.Left = CInt(regkey.GetValue("Location_Main_X"))
        ' The position and size values are stored as integers, so CInt only converts the boxed
        ' value back.
        My.Forms.frm_Main.Top = CInt(regkey.GetValue("Location_Main_Y"))
        My.Forms.frm_Main.Width = CInt(regkey.GetValue("Size_Main_W"))
        My.Forms.frm_Main.Height = CInt(regkey.GetValue("Size_Main_H"))

        '   Selected_Folder を取得
        My.Forms.frm_Main.str_Selected_Folder = CStr(regkey.GetValue("Selected_Folder"))

        '   起動時の画像を設定する．
        If regkey.GetValue("Start_Image") = "Auto" Then
            ' Start_Image holds either the literal Auto or, in manual mode, the full path of the
            ' chosen picture. Any other value is treated as a path.
            My.Forms.frm_Settings.str_Start_Image = "Auto"
            My.Forms.frm_Settings.rbt_StartImage_Auto.Checked = True
            My.Forms.frm_Main.pct_Enlarge.BackgroundImage = My.Resources.StartImage_01
            ' Both picture boxes end up sharing the same Image object rather than separate copies.
            My.Forms.frm_Settings.pct_StartImage.BackgroundImage = My.Forms.frm_Main.pct_Enlarge.BackgroundImage
        Else
            My.Forms.frm_Settings.str_Start_Image = "Manual"
            My.Forms.frm_Settings.rbt_StartImage_Manual.Checked = True
            My.Forms.frm_Settings.str_imageFileName = CStr(regkey.GetValue("Start_Image"))
            ' A start picture that has been moved or deleted falls back to the built-in resource
            ' image, so startup still shows a picture.
            If Not File.Exists(My.Forms.frm_Settings.str_imageFileName) Then
                My.Forms.frm_Main.pct_Enlarge.BackgroundImage = My.Resources.StartImage_01
                My.Forms.frm_Settings.pct_StartImage.BackgroundImage = My.Forms.frm_Main.pct_Enlarge.BackgroundImage
            Else
                '   画像データで背景を更新する．
                My.Forms.frm_Main.pct_Enlarge.BackgroundImage = frm_Main.fnc_Get_Image_from_File(My.Forms.frm_Settings.str_imageFileName)
                My.Forms.frm_Settings.pct_StartImage.BackgroundImage = My.Forms.frm_Main.pct_Enlarge.BackgroundImage
            End If
        End If

        '   起動時のフォルダーを設定する．
        If regkey.GetValue("Start_Folder") = "Auto" Then
            ' In Auto mode the saved folder also becomes str_Alternative_Folder. In Manual mode
            ' str_Alternative_Folder is left as it was.
            My.Forms.frm_Main.str_Selected_Folder = CStr(regkey.GetValue("Selected_Folder"))
            My.Forms.frm_Main.str_Alternative_Folder = regkey.GetValue("Selected_Folder")
            My.Forms.frm_Settings.rbt_StartFolder_Auto.Checked = True
            My.Forms.frm_Settings.str_Start_Folder = "Auto"
        Else
            My.Forms.frm_Settings.rbt_StartFolder_Manual.Checked = True
            My.Forms.frm_Settings.str_Start_Folder = "Manual"
        End If

        '   リサイズの設定
        My.Forms.cls_Resize.int_Registry_Resize_Ratio = CInt(regkey.GetValue("Resize_Ratio"))
        My.Forms.cls_Resize.int_Registry_Resize_Pixel = CInt(regkey.GetValue("Resize_Pixel"))
        My.Forms.cls_Resize.int_Registry_Resize_FileSize = CInt(regkey.GetValue("Resize_FileSize"))

        If My.Forms.cls_Resize.int_Registry_Resize_Ratio = 0 Then
            ' With no saved ratio, the main combo falls back to its entry at index 4.
            My.Forms.frm_Main.cmb_Resize_Ratio.SelectedIndex = 4
            My.Forms.frm_Settings.txt_Resize_Ratio.Text = ""
        Else
            ' Setting Text rather than SelectedIndex lets a saved ratio show even when it is not
            ' one of the combo's entries.
            My.Forms.frm_Main.cmb_Resize_Ratio.Text = My.Forms.cls_Resize.int_Registry_Resize_Ratio.ToString()
            My.Forms.frm_Settings.txt_Resize_Ratio.Text = My.Forms.cls_Resize.int_Registry_Resize_Ratio.ToString()
        End If

        If My.Forms.cls_Resize.int_Registry_Resize_Pixel = 0 Then
            My.Forms.frm_Main.cmb_Resize_Pixel.Text = ""
            My.Forms.frm_Settings.txt_Resize_Pixel.Text = ""
        Else
            My.Forms.frm_Main.cmb_Resize_Pixel.Text = My.Forms.cls_Resize.int_Registry_Resize_Pixel.ToString()
            My.Forms.frm_Settings.txt_Resize_Pixel.Text = My.Forms.cls_Resize.int_Registry_Resize_Pixel.ToString()
        End If

        If My.Forms.cls_Resize.int_Registry_Resize_FileSize = 0 Then
            My.Forms.frm_Main.txt_Resize_FileSize_KB.Text = ""
            My.Forms.frm_Settings.txt_Resize_FileSize.Text = ""
        Else
            My.Forms.frm_Main.txt_Resize_FileSize_KB.Text = My.Forms.cls_Resize.int_Registry_Resize_FileSize.ToString()
            My.Forms.frm_Settings.txt_Resize_FileSize.Text = My.Forms.cls_Resize.int_Registry_Resize_FileSize.ToString()
        End If

        '   デスクトップ上にショートカットは "Yes" ?
        If regkey.GetValue("Desktop_Shortcut") = "Yes" Then
            My.Forms.frm_Settings.rbt_Desktop_ShortCut_Yes.Checked = True
            My.Forms.frm_Settings.str_Desktop_Shortcut = "Yes"
        Else
            My.Forms.frm_Settings.rbt_Desktop_ShortCut_No.Checked = True
            My.Forms.frm_Settings.str_Desktop_Shortcut = "No"
        End If

        '   画質の設定
        Dim str_Image_Quality As String = CStr(regkey.GetValue("Image_Quality"))
        ' Worked example: "30 %" → Substring(0, 2) = "30" → 30 / 100 = 0.3, stored as a Single.
        My.Forms.frm_Main.Image_Quality = CSng(CInt(str_Image_Quality.Substring(0, 2)) / 100)
        My.Forms.frm_Settings.cmb_Image_Quality.Text = str_Image_Quality

        '   Exif 情報管理設定 に基づいた設定を行う．
        My.Forms.frm_Settings.str_GPS_Management = CStr(regkey.GetValue("GPS_Management"))
        ' A stored value matching none of the three cases leaves every radio button unchanged.
        Select Case My.Forms.frm_Settings.str_GPS_Management
            Case "Delete"
                My.Forms.frm_Settings.rbt_GPS_Delete.Checked = True
            Case "Save"
                My.Forms.frm_Settings.rbt_GPS_Save.Checked = True
            Case "Confirm"
                My.Forms.frm_Settings.rbt_Exif_Confirm.Checked = True
        End Select

        ' Closed before the flag is cleared, so the handle is not kept open while event handlers
        ' run again.
        regkey.Close()

        My.Forms.frm_Main.is_Ignore_Event = False
    End Sub

    '   デスクトップショートカットの作成
    Public Sub prc_Create_Shortcut()
        ' Only the exact string "No" skips the shortcut; any other value goes on to create it.
        If My.Forms.frm_Settings.str_Desktop_Shortcut = "No" Then Exit Sub

        '   デスクトップに保存するアイコン情報
        Dim str_Desktop_Pass As String = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)

        '   保存するショートカットの情報
        Dim str_Shortcut_Pass As String = str_Desktop_Pass & "\DCP2.lnk"

        '   既存のファイルがある場合は削除して作成
        If File.Exists(str_Shortcut_Pass) Then File.Delete(str_Shortcut_Pass)

        '   ショートカット生成オブジェクト
        Dim ws_Shell As WshShell = New WshShell

        '   生成するショートカット
        Dim wsh As IWshShortcut = CType(ws_Shell.CreateShortcut(str_Shortcut_Pass), IWshShortcut)

        '   ショートカットの定義
        With wsh
            ' The shortcut starts DCP2.exe from str_Install_Path, uses that folder as the working
            ' directory, and takes the first icon (index 0) from the same executable.
            .Description = "DCP2"
            .TargetPath = str_Install_Path & "\DCP2.exe"
            .IconLocation = str_Install_Path & "\DCP2.exe, 0"
            .WorkingDirectory = str_Install_Path

            '   デスクトップにアイコンの保存
            .Save()
        End With
    End Sub

    '   マイドキュメントの中をクリアしてアクセス権を解除
    Public Sub prc_Clear_MyDocuments()
        '   マイドキュメントフォルダーの取得
        Dim str_Doc_Pass As String = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
        ' These three paths sit in Documents. prc_Create_Directory builds the Resize and Rename
        ' folders under str_Alternative_Folder, which matches these paths only while that folder
        ' is Documents, as prc_Reset_Registry_Settings sets it.
        Dim str_FileInfo_Pass As String = str_Doc_Pass & "\FileInf2.bin"
        Dim str_Resize_Pass As String = str_Doc_Pass & "\DCP_Resize"
        Dim str_Rename_Pass As String = str_Doc_Pass & "\DCP_Rename"

        ' Any exception stops the remaining steps, including clearing the file-info grid, and is
        ' reported in a message box instead of being passed to the caller.
        Try
            '   "MyDocuments/FileInf2.bin" を削除する．
            If File.Exists(str_FileInfo_Pass) Then File.Delete(str_FileInfo_Pass)

            '   アクセス権解除対象の fileinfo
            Dim fi As FileInfo

            '   リサイズ画像が一時保存されている "MyDocuments/DCP_Resize"  フォルダーを削除する．
            If Directory.Exists(str_Resize_Pass) Then
                '   リサイズ画像を格納したフォルダー内のファイルの削除
                For Each str_File As String In Directory.GetFiles(str_Resize_Pass)
                    '   対象ファイルが存在する場合、属性情報を削除してから削除
                    fi = New FileInfo(str_File)
                    ' The read-only flag is removed first because File.Delete throws on a
                    ' read-only file.
                    fi.Attributes = fi.Attributes And Not FileAttributes.ReadOnly
                    File.Delete(str_File)
                Next
                ' Directory.Delete without the recursive flag only works on an empty folder. The
                ' loop above removes files only, so a subfolder inside would raise an exception.
                Directory.Delete(str_Resize_Pass)
            End If

            '   リネーム画像が一時保存されている "MyDocuments/DCP_Rename"  フォルダーを削除する．
            If Directory.Exists(str_Rename_Pass) Then
                '   リネーム画像を格納したフォルダー内のファイルの削除
                For Each str_File As String In Directory.GetFiles(str_Rename_Pass)
                    fi = New FileInfo(str_File)
                    fi.Attributes = fi.Attributes And Not FileAttributes.ReadOnly
                    File.Delete(str_File)
                Next
                ' Same non-recursive delete as for the resize folder; it succeeds only once the
                ' loop has emptied the folder.
                Directory.Delete(str_Rename_Pass)
            End If

            '   fileInfo のデータを削除する．
            My.Forms.cls_dTbl_FileInfo.prc_Clear_dgv_FileInfo()

        Catch ex As Exception
            MessageBox.Show("例外発生［cls_Common］prc_Clear_MyDocuments：" & vbCr & ex.Message)
        End Try
    End Sub

    '   メインウィンドウの左上座標を取得
    '   座標をレジストリに保存する．
    Public Sub prc_Set_FormLocation()
        ' Saves the outer bounds that prc_Get_Registry_Value later puts back through Left, Top,
        ' Width and Height.
        regkey = Registry.CurrentUser.OpenSubKey(mySubKey, True)
        regkey.SetValue("Location_Main_X", My.Forms.frm_Main.Location.X)
        regkey.SetValue("Location_Main_Y", My.Forms.frm_Main.Location.Y)
        regkey.SetValue("Size_Main_W", My.Forms.frm_Main.Size.Width)
        regkey.SetValue("Size_Main_H", My.Forms.frm_Main.Size.Height)
        regkey.Close()
    End Sub

    '   Selected_Folder を保存
    Public Sub prc_Set_Selected_Folder()
        ' Saves the current folder so that an Auto start folder reopens it on the next launch.
        regkey = Registry.CurrentUser.OpenSubKey(mySubKey, True)
        regkey.SetValue("Selected_Folder", My.Forms.frm_Main.str_Selected_Folder)
        regkey.Close()
    End Sub

    ''' <summary>
    ''' Forces the start folder back to Manual with Documents as the folder, overwriting the saved
    ''' values rather than filling gaps as prc_Initialize_Registry does.
    ''' frm_Settings.str_Start_Folder is not changed here; only the radio button is.
    ''' </summary>
    Public Sub prc_Reset_Registry_Settings()
        My.Forms.frm_Main.str_Alternative_Folder = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
        regkey = Registry.CurrentUser.OpenSubKey(mySubKey, True)
        regkey.SetValue("Start_Folder", "Manual")
        regkey.SetValue("Selected_Folder", My.Forms.frm_Main.str_Alternative_Folder)
        regkey.Close()
        My.Forms.frm_Settings.rbt_StartFolder_Manual.Checked = True
    End Sub

    Public Sub prc_Initialize_Main_Control()
        ' Raised so that handlers testing the flag skip the many Checked, SelectedIndex and Text
        ' changes below.
        My.Forms.frm_Main.is_Ignore_Event = True

        With My.Forms.frm_Main
            .btn_Select_Folder_Cancel.Visible = False
            .pct_Enlarge.Dock = DockStyle.Fill
            .btn_GoogleMap.Visible = False
            .lbl_Msg_Top.Text = "<< フォルダーを選択してください"
            .lbl_Msg_Bottom_1.Text = ""
            .lbl_Msg_Bottom_2.Text = ""
            .btn_Check_ALL.Visible = False
            .btn_UnCheck_All.Visible = False
            .ProgressBar1.Visible = False
            .btn_Rotate_Undo.Enabled = False
            .btn_Rotate_Fix.Enabled = False
            .pnl_Rotate.Visible = False
            .pnl_Main_Middle_Right.Visible = False

            ' Every tab page of tab_Main gets the same background, whatever the number of tabs.
            For i As Integer = 0 To .tab_Main.TabCount - 1
                .tab_Main.TabPages(i).BackColor = Color.LemonChiffon
            Next

            .dgv_Thumbnail.BackgroundColor = Color.White
            .dgv_View.BackgroundColor = My.Forms.frm_Main.color_Background
            .dgv_FileInfo.BackgroundColor = My.Forms.frm_Main.color_Background
            .pnl_Main_Top.BackColor = My.Forms.frm_Main.color_Background
            .pnl_Main_Middle_Fill.BackColor = Color.White
            .pnl_Main_Middle_Right.BackColor = My.Forms.frm_Main.color_Background
            .pnl_Rotate.BackColor = My.Forms.frm_Main.color_Background
            .dgv_View.Visible = True
            .pnl_View_Bottom.BackColor = My.Forms.frm_Main.color_Background
            .dgv_Thumbnail.ReadOnly = True

            .rbt_Resize_Ratio.Checked = True
            .rbt_Resize_Modifier_Prep.Checked = True
            .chk_Resize_ShowProcess.Checked = True
            .btn_Resize_Execute.Enabled = False

            .rbt_Rename_CreationTime.Checked = True
            .cmb_Rename_Pattern.SelectedIndex = 0
            .btn_Rename_Execute.Enabled = False

            .dgv_Print.Visible = False
            ' The print layout starts at 4 rows by 2 columns of pictures per page.
            .cmb_Print_Pict_Row.Text = "4"
            .cmb_Print_Pict_Column.Text = "2"
            .rbt_Print_Select_Thumbnail.Checked = True
            .btn_Print_File.Visible = False
            .btn_Print_Copy.Visible = False

            ' When cls_Print uses a print dialog, the printer and paper selectors on the form are
            ' hidden. Otherwise both lists are filled here from the installed printers and the
            ' current printer's paper sizes.
            If My.Forms.cls_Print.is_Use_PDialog Then
                .grp_Print_Printer.Visible = False
                .lbl_Print_PaperSize.Visible = False
                .cmb_Print_PaperSize.Visible = False
            Else
                .grp_Print_Printer.Visible = True
                prc_Prepare_Printer()
                prc_Prepare_PaperName()
            End If
        End With

        ' The GPS group on the settings form starts hidden.
        My.Forms.frm_Settings.grp_GPS_Info.Visible = False

        My.Forms.frm_Main.is_Ignore_Event = False
    End Sub

    ''' <summary>
    ''' Sets the look and behaviour of the file-info grid. RowTemplate only affects rows added
    ''' afterwards, so this has to run before the grid is filled.
    ''' </summary>
    Public Sub prc_Prepare_dgv_FileInfo()
        With My.Forms.frm_Main.dgv_FileInfo
            .ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.EnableResizing
            .ColumnHeadersVisible = True
            .RowHeadersVisible = False
            .MultiSelect = False
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
            .DefaultCellStyle.ForeColor = Color.Black
            .DefaultCellStyle.BackColor = Color.LemonChiffon
            .AlternatingRowsDefaultCellStyle.BackColor = Color.White
            .AllowUserToAddRows = False
            .AllowUserToResizeColumns = True
            .AllowUserToOrderColumns = False
            .RowTemplate.Height = 30
        End With
    End Sub

    ''' <summary>
    ''' Works on columns 0 to 5, which must already exist on the grid. The 128-pixel row template
    ''' applies only to rows added later, so it must run before thumbnails are loaded.
    ''' </summary>
    Public Sub prc_Prepare_dgv_Thumbnail()
        With My.Forms.frm_Main.dgv_Thumbnail
            .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
            .ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.EnableResizing
            .ColumnHeadersVisible = False
            .RowHeadersVisible = False
            .AllowUserToAddRows = False
            .AllowUserToResizeColumns = False
            .BackgroundColor = Color.White
            .MultiSelect = False
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
            .CellBorderStyle = DataGridViewCellBorderStyle.Single
            .GridColor = Color.Gray
            .AdvancedCellBorderStyle.Left = DataGridViewAdvancedCellBorderStyle.None
            .AdvancedCellBorderStyle.Right = DataGridViewAdvancedCellBorderStyle.None
            ' Columns 2 to 5 are hidden data columns holding path, size, width and height;
            ' column 0 is the check box and column 1 the image. Hiding them is enough: Mono
            ' refuses a width under the column's minimum.
            .Columns(0).Width = 24
            .Columns(1).Width = 114
            .Columns(2).Visible = False
            .Columns(3).Visible = False
            .Columns(4).Visible = False
            .Columns(5).Visible = False
            .RowTemplate.Height = 128
            .RowsDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            ' The tooltip is shown over the image column.
            .Columns(1).ToolTipText = "チェックされている画像が、リサイズ／リネームなどの対象となります。"
        End With
    End Sub

    ''' <summary>
    ''' Adds its two text columns on every call, so it must be called only once per grid; a second
    ''' call would leave four columns and shift nothing else.
    ''' </summary>
    Public Sub prc_Prepare_dgv_View()
        Dim col_Item As New DataGridViewTextBoxColumn
        Dim col_Value As New DataGridViewTextBoxColumn

        With My.Forms.frm_Main.dgv_View
            .Columns.Add(col_Item)
            .Columns.Add(col_Value)
            .Visible = True
            .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
            .ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.EnableResizing
            .ColumnHeadersVisible = False
            .RowHeadersVisible = False
            .AllowUserToAddRows = False
            .MultiSelect = False
            .AllowUserToResizeColumns = True
            .DefaultCellStyle.ForeColor = Color.Black
            .DefaultCellStyle.BackColor = Color.LemonChiffon
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
            .Columns(0).Width = 160
            .Columns(1).Width = 400
            .RowTemplate.Height = 28
            ' The frozen item column stays in view while the wide value column scrolls
            ' horizontally.
            .Columns(0).Frozen = True
            .Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        End With
    End Sub

    ''' <summary>
    ''' Switches the thumbnail grid by tab name. On tab_View the grid is read-only, the check-box
    ''' column and the check-all buttons are hidden, and the image column widens to 136. On any
    ''' other tab the check boxes come back and the image column returns to 114.
    ''' </summary>
    Public Sub prc_Set_Tab_Looking()
        Select Case My.Forms.frm_Main.tab_Main.SelectedTab.Name
            Case "tab_View"
                With My.Forms.frm_Main
                    .dgv_Thumbnail.ReadOnly = True
                    .dgv_Thumbnail.Columns(0).Visible = False
                    .dgv_Thumbnail.Columns(1).Width = 136
                    .btn_Check_ALL.Visible = False
                    .btn_UnCheck_All.Visible = False
                End With
            Case Else
                With My.Forms.frm_Main
                    .dgv_Thumbnail.ReadOnly = False
                    .dgv_Thumbnail.Columns(0).Visible = True
                    .dgv_Thumbnail.Columns(1).Width = 114
                    .btn_Check_ALL.Visible = True
                    .btn_UnCheck_All.Visible = True
                End With
        End Select

        ' An empty grid is skipped because Rows(0) would throw. Otherwise the first row is
        ' selected and scrolled to the top.
        If My.Forms.frm_Main.dgv_Thumbnail.RowCount > 0 Then
            My.Forms.frm_Main.dgv_Thumbnail.Rows(0).Selected = True
            My.Forms.frm_Main.dgv_Thumbnail.FirstDisplayedScrollingRowIndex = 0
        End If
    End Sub

    Public Sub prc_Prepare_dgv_Print()
        With My.Forms.frm_Main.dgv_Print
            .ColumnHeadersVisible = False
            .RowHeadersVisible = False
            .AllowUserToAddRows = False
            .AllowUserToResizeColumns = False
            ' Without this, binding a data source would add columns of its own next to the defined
            ' ones.
            .AutoGenerateColumns = False
            .BorderStyle = BorderStyle.None
            .MultiSelect = False
            .SelectionMode = DataGridViewSelectionMode.CellSelect
            .CellBorderStyle = DataGridViewCellBorderStyle.Single
            .GridColor = Color.Black
            .RowsDefaultCellStyle.Alignment = DataGridViewContentAlignment.TopCenter
        End With
    End Sub

    Public Sub prc_Prepare_Printer()
        My.Forms.frm_Main.is_Ignore_Event = True

        Dim str_Default_Printer As String

        Dim str_Printer As String
        ' InstalledPrinters lists printer names as strings, in the order Windows reports them.
        For Each str_Printer In PrinterSettings.InstalledPrinters
            My.Forms.frm_Main.cmb_Print_Printer.Items.Add(str_Printer)
        Next

        str_Default_Printer = My.Forms.cls_Print.printDoc.PrinterSettings.PrinterName
        ' FindString returns the first item that begins with the name, ignoring case, or -1 when
        ' none does; -1 leaves the combo with no selection.
        My.Forms.frm_Main.cmb_Print_Printer.SelectedIndex = My.Forms.frm_Main.cmb_Print_Printer.FindString(str_Default_Printer)

        My.Forms.frm_Main.is_Ignore_Event = False
    End Sub

    Public Sub prc_Prepare_PaperName()
        My.Forms.frm_Main.is_Ignore_Event = True

        ' With zero paper sizes, the array is declared with upper bound -1 and is empty, and every
        ' loop below is skipped.
        Dim int_Paper_Cnt As Integer = My.Forms.cls_Print.printDoc.PrinterSettings.PaperSizes.Count
        Dim str_PaperName(int_Paper_Cnt - 1) As String
        Dim ps As PaperSize
        Dim lng_Width, lng_Height As Long

        Dim i As Integer
        For i = 0 To int_Paper_Cnt - 1
            str_PaperName(i) = My.Forms.cls_Print.printDoc.PrinterSettings.PaperSizes(i).PaperName
        Next

        My.Forms.frm_Main.cmb_Print_PaperName.Items.Clear()

        Dim j As Integer
        For j = 0 To int_Paper_Cnt - 1
            My.Forms.frm_Main.cmb_Print_PaperName.Items.Add(str_PaperName(j))
        Next
        ' Picks the first paper name that begins with "A4", or nothing if none does.
        My.Forms.frm_Main.cmb_Print_PaperName.SelectedIndex = My.Forms.frm_Main.cmb_Print_PaperName.FindString("A4")

        Dim k As Integer
        ' The upper bound is evaluated once, so removing item 0 that many times empties the combo.
        For k = 0 To My.Forms.frm_Main.cmb_Print_PaperSize.Items.Count - 1
            My.Forms.frm_Main.cmb_Print_PaperSize.Items.RemoveAt(0)
        Next

        For n As Integer = 0 To int_Paper_Cnt - 1
            ps = My.Forms.cls_Print.printDoc.PrinterSettings.PaperSizes(n)
            ' PaperSize gives hundredths of an inch. Dividing by 2.54 × 1.55 = 3.937 converts to
            ' millimetres, and Format "0" rounds. For example, 827 / 3.937 ≈ 210.06 gives 210, and
            ' 1169 / 3.937 ≈ 296.9 gives 297, which is A4.
            lng_Width = CLng(Format(ps.Width / 2.54 / 1.55, "0"))
            lng_Height = CLng(Format(ps.Height / 2.54 / 1.55, "0"))
            ' Index n matches between the two combos because both are filled from PaperSizes in
            ' the same order.
            My.Forms.frm_Main.cmb_Print_PaperSize.Items.Add(My.Forms.frm_Main.cmb_Print_PaperName.Items(n) & " : " & lng_Width.ToString() & "mm x " & lng_Height.ToString() & "mm")
        Next

        My.Forms.frm_Main.is_Ignore_Event = False
    End Sub

    '   フォルダーがない場合は作成
    Public Sub prc_Create_Directory()
        ' str_Menu picks the subfolder name. Any other value keeps the previous str_SubFolder.
        Select Case My.Forms.frm_Main.str_Menu
            Case "Resize"
                str_SubFolder = My.Forms.frm_Main.str_Alternative_Folder & "\DCP_Resize"
            Case "Rename"
                str_SubFolder = My.Forms.frm_Main.str_Alternative_Folder & "\DCP_Rename"
        End Select

        ' CreateDirectory also creates any missing parent folders.
        If Not Directory.Exists(str_SubFolder) Then Directory.CreateDirectory(str_SubFolder)
    End Sub

    ''' <summary>
    ''' Each turn is added to int_Rotate_Angle, which is never reduced here. For example, choosing
    ''' index 0 twice and then index 1 gives 90 + 90 + 270 = 450, which is 90 modulo 360, one
    ''' quarter turn clockwise in total.
    ''' </summary>
    Public Sub prc_Rotate_Do_Rotate()
        ' Index 0 turns 90 degrees clockwise, 1 turns 270 (90 counterclockwise) and 2 turns
        ' 180.
        Select Case My.Forms.frm_Main.cmb_Rotate.SelectedIndex
            Case 0
                My.Forms.frm_Main.workBitmap.RotateFlip(RotateFlipType.Rotate90FlipNone)
                int_Rotate_Angle += 90
            Case 1
                My.Forms.frm_Main.workBitmap.RotateFlip(RotateFlipType.Rotate270FlipNone)
                int_Rotate_Angle += 270
            Case 2
                My.Forms.frm_Main.workBitmap.RotateFlip(RotateFlipType.Rotate180FlipNone)
                int_Rotate_Angle += 180
        End Select

        My.Forms.frm_Main.is_Ignore_Event = True
        ' Clearing the selection lets the same entry be picked again and still count as a change.
        ' The flag keeps that clearing from being handled as a new rotation request.
        My.Forms.frm_Main.cmb_Rotate.SelectedIndex = -1
        My.Forms.frm_Main.is_Ignore_Event = False

        ' The bitmap was turned in place and is the same object, so the background is cleared
        ' first; assigning the identical reference again would not be seen as a change.
        My.Forms.frm_Main.pct_Enlarge.BackgroundImage = Nothing
        My.Forms.frm_Main.pct_Enlarge.BackgroundImage = My.Forms.frm_Main.workBitmap
        ' Lets pending paint messages run so the turned picture appears before control returns.
        Application.DoEvents()
    End Sub

    Public Sub prc_Rotate_Undo_Rotate()
        ' The bitmap's net turn equals the angle modulo 360, so applying the opposite turn brings
        ' it back to its orientation at the last reset, not just one step back. For example, 450 →
        ' 90 → turn 270 → angle 0. In the 270 case the angle becomes 360, which later reductions
        ' treat as 0. An angle of 0 changes nothing.
        int_Rotate_Angle = int_Rotate_Angle Mod 360

        Select Case int_Rotate_Angle
            Case 90
                My.Forms.frm_Main.workBitmap.RotateFlip(RotateFlipType.Rotate270FlipNone)
                int_Rotate_Angle -= 90
            Case 270
                My.Forms.frm_Main.workBitmap.RotateFlip(RotateFlipType.Rotate90FlipNone)
                int_Rotate_Angle += 90
            Case 180
                My.Forms.frm_Main.workBitmap.RotateFlip(RotateFlipType.Rotate180FlipNone)
                int_Rotate_Angle -= 180
        End Select

        My.Forms.frm_Main.pct_Enlarge.BackgroundImage = Nothing
        My.Forms.frm_Main.pct_Enlarge.BackgroundImage = My.Forms.frm_Main.workBitmap
        ' Refresh repaints at once instead of waiting for the next paint message.
        My.Forms.frm_Main.pct_Enlarge.Refresh()
    End Sub

    Public Sub prc_Rotate_Overwrite_File()
        ' int_Selected_Row must point at the row of the picture being shown.
        str_Save_FileName = CStr(My.Forms.frm_Main.dgv_Thumbnail(2, My.Forms.frm_Main.int_Selected_Row).Value)
        My.Forms.frm_Main.workBitmap = Nothing
        ' The bytes are read into memory first so that the Bitmap holds no lock on the file;
        ' otherwise the File.Delete further down would fail on the same path. They are kept to
        ' put the file back if the save fails.
        Dim byt_Original As Byte() = File.ReadAllBytes(str_Save_FileName)
        My.Forms.frm_Main.workBitmap = New Bitmap(New MemoryStream(byt_Original))

        ' The freshly read file is turned by the net of all turns shown (int_Rotate_Angle).
        Select Case int_Rotate_Angle Mod 360
            ' After an undo, the angle can be 360, and Mod 360 makes it 0, so no case matches and
            ' the file is written back unturned.
            Case 90
                My.Forms.frm_Main.workBitmap.RotateFlip(RotateFlipType.Rotate90FlipNone)
            Case 270
                My.Forms.frm_Main.workBitmap.RotateFlip(RotateFlipType.Rotate270FlipNone)
            Case 180
                My.Forms.frm_Main.workBitmap.RotateFlip(RotateFlipType.Rotate180FlipNone)
        End Select

        Dim fi As FileInfo
        Dim lng_FileSize As Long
        Dim dt_Update As DateTime
        Dim fs As FileStream
        Dim int_Width, int_Height As Integer

        ' In the shown code, Save and Confirm only show message boxes, and Delete does nothing;
        ' none of them changes workBitmap.
        Select Case My.Forms.frm_Settings.str_GPS_Management
            Case "Save"
                prc_Exif_Save()
            Case "Confirm"
                prc_Exif_Confirm()
            Case "Delete"
        End Select

        ' From here until Save returns, the picture exists only in workBitmap and byt_Original;
        ' an exception in Save writes the original bytes back before it goes on.
        File.Delete(str_Save_FileName)

        ' The extension is lowercased so that ".JPG" matches. Any extension not listed is written
        ' as JPEG data under its original name.
        str_Extension = Path.GetExtension(str_Save_FileName).ToLower()
        Try
            Select Case str_Extension
                Case ".jpg"
                    My.Forms.frm_Main.workBitmap.Save(str_Save_FileName, System.Drawing.Imaging.ImageFormat.Jpeg)
                Case ".jpeg"
                    My.Forms.frm_Main.workBitmap.Save(str_Save_FileName, System.Drawing.Imaging.ImageFormat.Jpeg)
                Case ".png"
                    My.Forms.frm_Main.workBitmap.Save(str_Save_FileName, System.Drawing.Imaging.ImageFormat.Png)
                Case ".tif"
                    My.Forms.frm_Main.workBitmap.Save(str_Save_FileName, System.Drawing.Imaging.ImageFormat.Tiff)
                Case ".tiff"
                    My.Forms.frm_Main.workBitmap.Save(str_Save_FileName, System.Drawing.Imaging.ImageFormat.Tiff)
                Case ".bmp"
                    My.Forms.frm_Main.workBitmap.Save(str_Save_FileName, System.Drawing.Imaging.ImageFormat.Bmp)
                Case ".gif"
                    My.Forms.frm_Main.workBitmap.Save(str_Save_FileName, System.Drawing.Imaging.ImageFormat.Gif)
                Case Else
                    My.Forms.frm_Main.workBitmap.Save(str_Save_FileName, System.Drawing.Imaging.ImageFormat.Jpeg)
            End Select
        Catch
            ' The original bytes are put back at the same path before the exception goes on, so
            ' the table and grid updates below are skipped.
            File.WriteAllBytes(str_Save_FileName, byt_Original)
            Throw
        End Try

        fi = New FileInfo(str_Save_FileName)
        lng_FileSize = fi.Length
        ' The table and grid get the time of this save, not the file's own last-write time.
        dt_Update = DateTime.Now
        ' In dTbl_FileInfo, column 1 holds the size and column 2 the update time of the picture in
        ' the selected row. Columns 28 and 29 below hold its width and height.
        My.Forms.cls_dTbl_FileInfo.dTbl_FileInfo.Rows(My.Forms.frm_Main.int_Selected_Row)(1) = lng_FileSize
        My.Forms.cls_dTbl_FileInfo.dTbl_FileInfo.Rows(My.Forms.frm_Main.int_Selected_Row)(2) = dt_Update

        fs = New FileStream(str_Save_FileName.ToString(), FileMode.Open, FileAccess.ReadWrite)
        ' The file is decoded once; the stream is closed even when decoding throws.
        Try
            Using img As Image = Image.FromStream(fs)
                int_Width = img.Width
                int_Height = img.Height
            End Using
        Finally
            fs.Close()
        End Try
        My.Forms.cls_dTbl_FileInfo.dTbl_FileInfo.Rows(My.Forms.frm_Main.int_Selected_Row)(28) = int_Width
        My.Forms.cls_dTbl_FileInfo.dTbl_FileInfo.Rows(My.Forms.frm_Main.int_Selected_Row)(29) = int_Height

        With My.Forms.frm_Main
            ' These match hidden thumbnail columns 3 to 5, so the grid agrees with the rewritten
            ' file.
            .dgv_Thumbnail(3, My.Forms.frm_Main.int_Selected_Row).Value = lng_FileSize
            .dgv_Thumbnail(4, My.Forms.frm_Main.int_Selected_Row).Value = int_Width
            .dgv_Thumbnail(5, My.Forms.frm_Main.int_Selected_Row).Value = int_Height
            ' Rows 1 to 3 of the detail grid show time, size and dimensions. For example,
            ' 1,536,000 bytes shows as "1,536,000 B (1,500 KB)".
            .dgv_View(1, 1).Value = Format(dt_Update, "yyyy/MM/dd HH:mm:ss")
            .dgv_View(1, 2).Value = Format(lng_FileSize, "0,0") & " B (" & Format(lng_FileSize / 1024, "0,0") & " KB)"
            .dgv_View(1, 3).Value = Format(int_Width, "0,0") & " x " & Format(int_Height, "0,0")
        End With

        My.Forms.frm_Main.Refresh()
    End Sub

    ''' <summary>
    ''' A No answer runs prc_Exif_Save first. The second message box is shown after either answer.
    ''' </summary>
    Public Sub prc_Exif_Confirm()
        prc_Msg_YesNo("Exif 情報を削除しますか？")
        If Not Msg_YesNo Then
            prc_Exif_Save()
        End If
        MessageBox.Show("Exif 情報を削除する／残さない")
    End Sub

    Public Sub prc_Exif_Save()
        MessageBox.Show("Exif 情報を残す")
    End Sub

    Public Sub prc_Adjust_Controls_Location()
        With My.Forms.frm_Main
            ' Places the check buttons 28 pixels apart, the two labels 176 pixels in, and the
            ' progress bar between the buttons, all relative to StatusStrip1. It has to be called
            ' again whenever the status strip moves.
            .btn_Check_ALL.Location = New Point(.StatusStrip1.Left + 3, .StatusStrip1.Top + 3)
            .btn_UnCheck_All.Location = New Point(.StatusStrip1.Left + 3, .StatusStrip1.Top + 31)
            .lbl_Msg_Bottom_1.Location = New Point(.StatusStrip1.Left + 176, .StatusStrip1.Top + 7)
            .lbl_Msg_Bottom_2.Location = New Point(.StatusStrip1.Left + 176, .StatusStrip1.Top + 32)
            .ProgressBar1.Location = New Point(.StatusStrip1.Left + 3, .StatusStrip1.Top + 19)
        End With
    End Sub

    Public Sub prc_dgv_Thumbnail_Checked_Cnt()
        With My.Forms.frm_Main
            ' Recounts from zero on every call by scanning check-box column 0 of every row, so the
            ' count stays correct after rows are added or removed.
            int_CheckedCnt = 0
            For i As Integer = 0 To .dgv_Thumbnail.RowCount - 1
                If .dgv_Thumbnail(0, i).Value = True Then
                    int_CheckedCnt += 1
                End If
            Next
        End With
    End Sub

    Public Sub prc_Enable_Control()
        ' Whether the drive is writable decides all three controls together. When it is not, a
        ' message about an optical drive explains why changing the date is unavailable.
        If My.Forms.frm_Main.is_Drive_Writable Then
            My.Forms.frm_Main.cmb_Rotate.Enabled = True
            My.Forms.frm_Main.btn_Picture_Delete.Enabled = True
            My.Forms.frm_Main.btn_Rename_TimeStamp_Execute.Enabled = True
            My.Forms.frm_Main.lbl_Rename_TimeStamp_Msg.Text = ""
        Else
            My.Forms.frm_Main.cmb_Rotate.Enabled = False
            My.Forms.frm_Main.btn_Picture_Delete.Enabled = False
            My.Forms.frm_Main.btn_Rename_TimeStamp_Execute.Enabled = False
            My.Forms.frm_Main.lbl_Rename_TimeStamp_Msg.Text = "光学ドライブが選択されています。" & vbCr & "日時を変更することはできません。"
        End If
    End Sub

    Public Function fnc_Bitmap2BitmapImage(bitmap As Bitmap) As BitmapImage
        ' The GDI bitmap handle is turned into a WPF BitmapSource, encoded as BMP in memory, and
        ' loaded into a BitmapImage from a copy of those bytes. That copy is why ms can be closed
        ' before returning.
        Dim hBitmap As IntPtr = bitmap.GetHbitmap()
        Dim bmp_Image As New BitmapImage()
        Dim bmp_Source As BitmapSource = System.Windows.Interop.Imaging.CreateBitmapSourceFromHBitmap(hBitmap, IntPtr.Zero, System.Windows.Int32Rect.Empty, BitmapSizeOptions.FromEmptyOptions())
        Dim encoder As New BmpBitmapEncoder()
        Dim ms As New MemoryStream()

        encoder.Frames.Add(BitmapFrame.Create(bmp_Source))
        encoder.Save(ms)

        bmp_Image.BeginInit()
        bmp_Image.StreamSource = New MemoryStream(ms.ToArray())
        bmp_Image.EndInit()

        ms.Close()

        Return bmp_Image
    End Function

    Public Function fnc_BitmapImage2Bitmap(bitmapImage As BitmapImage) As Bitmap
        Using ms As New MemoryStream()
            Dim encoder As BitmapEncoder = New BmpBitmapEncoder()
            ' The BitmapImage is encoded as BMP into ms and decoded by GDI+.
            encoder.Frames.Add(BitmapFrame.Create(bitmapImage))
            encoder.Save(ms)
            Dim bmp As New Bitmap(ms)
            ' GDI+ needs a bitmap's stream open for the bitmap's whole life, so a copy that does
            ' not depend on ms is returned before Using disposes the stream.
            Return New Bitmap(bmp)
        End Using
    End Function

    Public Sub prc_Msg_Info(prm_Msg As String)
        ' The Info, Warning and Error helpers differ only in icon; all use the title "DCP2".
        MsgBox(prm_Msg, MsgBoxStyle.Information, "DCP2")
    End Sub

    Public Sub prc_Msg_Warning(prm_Msg As String)
        MsgBox(prm_Msg, MsgBoxStyle.Exclamation, "DCP2")
    End Sub

    Public Sub prc_Msg_Error(prm_Msg As String)
        MsgBox(prm_Msg, MsgBoxStyle.Critical, "DCP2")
    End Sub

    Public Sub prc_Msg_YesNo(prm_Msg As String)
        ' The answer is stored in Msg_YesNo rather than returned, so callers read the field right
        ' after this call, as prc_Exif_Confirm does. Yes is the default button.
        If MessageBox.Show(prm_Msg, "DCP2", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
            Msg_YesNo = True
        Else
            Msg_YesNo = False
        End If
    End Sub

End Class
