Imports System.IO

''' <summary>
''' メインウィンドウ。各処理は cls_Common / cls_View / cls_Resize / cls_Rename / cls_Print /
''' cls_License / cls_dTbl_FileInfo の既定インスタンスを呼び出す。
''' </summary>
Public Class frm_Main

    '==========================================================
    '   プロパティの宣言
    '==========================================================
    Public is_Ignore_Event As Boolean
    ''' <summary>
    ''' Cleared just before each resize or rename run, so every run starts with no error recorded.
    ''' </summary>
    Public is_Error_Exist As Boolean
    Public is_Trial_Over As Boolean
    ''' <summary>
    ''' Starts True, so closing before any folder is opened skips the Personal-folder cleanup.
    ''' prc_Open_Folder sets it again for each folder from its drive type.
    ''' </summary>
    Public is_Drive_Writable As Boolean = True

    ''' <summary>
    ''' Index of the current thumbnail row, also used as a row index into dgv_FileInfo and
    ''' dTbl_FileInfo. This holds because thumbnails are added in dgv_FileInfo order and a delete
    ''' removes the same index from the grid and the table.
    ''' </summary>
    Public int_Selected_Row As Integer
    Public int_Files_in_Folder As Integer
    Public int_Pict_in_Folder As Integer
    Public int_Exception_Cnt As Integer

    Public str_Selected_Folder As String
    ''' <summary>
    ''' Folder that holds FileInf2.bin: the selected folder itself, or the Personal folder when the
    ''' selected folder is on a CD-ROM drive.
    ''' </summary>
    Public str_Alternative_Folder As String
    Public str_FileName_with_Path As String
    Public str_FileName_wo_Path As String
    Public str_Menu As String
    Public myURI As String
    Public myVerBuild As String

    ''' <summary>
    ''' サムネイル（拡大・印刷にも使う）の縮小率
    ''' </summary>
    Public Image_Quality As Single
    ''' <summary>
    ''' Full-size copy of the current picture, shown as pct_Enlarge's background. It is replaced on
    ''' each selection and after a rotation is fixed.
    ''' </summary>
    Public workBitmap As Bitmap

    Public color_Background As Color = Color.Honeydew
    Public color_MouseEnter As Color = Color.Yellow
    Public color_MouseLeave As Color = Color.PaleGreen

    '==========================================================
    '   起動・終了
    '==========================================================
    Private Sub frm_Main_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        cls_Common.str_Install_Path = Application.StartupPath
        myVerBuild = "Ver. " & My.Application.Info.Version.ToString()

        cls_Common.prc_Initialize_Registry()
        ' The grids are prepared before any folder is opened, since prc_Open_Folder addresses
        ' dgv_FileInfo and dgv_Thumbnail by column number.
        cls_Common.prc_Prepare_dgv_FileInfo()
        cls_Common.prc_Prepare_dgv_Thumbnail()
        cls_Common.prc_Prepare_dgv_View()
        cls_Common.prc_Prepare_dgv_Print()
        cls_Common.prc_Initialize_Main_Control()
        cls_Common.prc_Get_Registry_Value()
        ' The license check runs before the folder is opened below, and that opening's condition
        ' reads is_Trial_Over.
        cls_License.prc_License_Check()
        cls_Common.prc_Create_Shortcut()
        cls_Rename.prc_Set_TimeStamp_CombBox()
        cls_Common.prc_Adjust_Controls_Location()

        '   前回のフォルダーを開く（試用期限を超過している場合は開かない）
        If frm_Settings.str_Start_Folder = "Auto" AndAlso Not is_Trial_Over Then
            ' A remembered folder that no longer exists is not opened; the registry settings are
            ' reset instead.
            If Directory.Exists(str_Selected_Folder) Then
                prc_Open_Folder()
            Else
                cls_Common.prc_Reset_Registry_Settings()
            End If
        End If
    End Sub

    Private Sub frm_Main_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' is_Drive_Writable reflects only the last folder opened, so the cleanup below runs only
        ' when that folder was on a CD-ROM drive.
        cls_Common.prc_Set_FormLocation()
        '   光学ドライブの作業はマイドキュメントで行ったので、後片付けをする
        If Not is_Drive_Writable Then cls_Common.prc_Clear_MyDocuments()
    End Sub

    Private Sub frm_Main_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize
        ' Resize is raised while the designer code runs, before any window exists.
        If Not IsHandleCreated Then Exit Sub
        cls_Common.prc_Adjust_Controls_Location()
    End Sub

    ''' <summary>
    ''' Mono can stack the status strip's window over the controls placed on it, so each paint
    ''' of the strip raises them again, last first, which keeps their own order.
    ''' </summary>
    Private Sub StatusStrip1_Paint(sender As Object, e As PaintEventArgs) Handles StatusStrip1.Paint
        For Each myControl As Control In {ProgressBar1, lbl_Msg_Bottom_2, lbl_Msg_Bottom_1, btn_UnCheck_All, btn_Check_ALL}
            myControl.BringToFront()
        Next
    End Sub

    ''' <summary>
    ''' ファイルを読み込んでメモリー上の画像にする（ファイルはロックしない）
    ''' </summary>
    Public Function fnc_Get_Image_from_File(prm_FileName As String) As Image
        ' A copy is returned: libgdiplus cannot turn a decoded JPEG once it has been drawn.
        Using myImage As Image = Image.FromStream(New MemoryStream(File.ReadAllBytes(prm_FileName)))
            ' The new Bitmap no longer needs the MemoryStream, so the Using can release both. The
            ' caller owns the returned image and must dispose it, as prc_Open_Folder does.
            Return New Bitmap(myImage)
        End Using
    End Function

    ''' <summary>
    ''' サムネイル（画質設定の縮小率で縮小した画像）を作成
    ''' </summary>
    Private Function fnc_Create_Thumbnail(prm_Image As Image) As Bitmap
        ' With Image_Quality 0.1, a 4000×3000 image gives 400×300. A 5-pixel side gives CInt(0.5)
        ' = 0, and Math.Max raises it to 1, because a Bitmap cannot have a zero size.
        Return New Bitmap(prm_Image, Math.Max(1, CInt(prm_Image.Width * Image_Quality)), Math.Max(1, CInt(prm_Image.Height * Image_Quality)))
    End Function

    '==========================================================
    '   フォルダー選択
    '==========================================================
    Private Sub btn_Select_Folder_Click(sender As Object, e As EventArgs) Handles btn_Select_Folder.Click
        FolderBrowserDialog1.Description = "画像のあるフォルダーを選択してください。"
        ' The dialog opens at the current folder. On any result but OK nothing changes.
        FolderBrowserDialog1.SelectedPath = str_Selected_Folder
        If FolderBrowserDialog1.ShowDialog(Me) <> DialogResult.OK Then Exit Sub

        ' Stored before the calls below, because prc_Open_Folder reads this field rather than
        ' taking an argument.
        str_Selected_Folder = FolderBrowserDialog1.SelectedPath
        cls_Common.prc_Set_Selected_Folder()
        prc_Open_Folder()
    End Sub

    Private Sub btn_Select_Folder_Cancel_Click(sender As Object, e As EventArgs) Handles btn_Select_Folder_Cancel.Click
        ' Only sets the flag. The thumbnail loop in prc_Open_Folder polls it for each file, and
        ' this click is handled mid-loop because that loop calls Application.DoEvents.
        cls_dTbl_FileInfo.Do_Cancel = True
    End Sub

    ''' <summary>
    ''' 選択されたフォルダーのファイル情報とサムネイルを表示する
    ''' </summary>
    Public Sub prc_Open_Folder()
        '   光学ドライブは書き込めないので、作業はマイドキュメントで行う
        Dim myDrive As DriveInfo = DriveInfo.GetDrives().Where(Function(d) str_Selected_Folder.StartsWith(d.Name)).OrderByDescending(Function(d) d.Name.Length).FirstOrDefault()
        is_Drive_Writable = myDrive Is Nothing OrElse myDrive.DriveType <> DriveType.CDRom
        cls_Common.prc_Enable_Control()
        If is_Drive_Writable Then
            str_Alternative_Folder = str_Selected_Folder
        Else
            str_Alternative_Folder = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
        End If

        lbl_Msg_Top.Text = str_Selected_Folder
        lbl_Msg_Bottom_1.ForeColor = Color.Black
        lbl_Msg_Bottom_1.Text = "ファイル情報を読み込んでいます。しばらくお待ちください・・・"
        lbl_Msg_Bottom_2.Text = ""
        ' Repaints at once, so the waiting message shows before the file information is read.
        Refresh()

        Dim str_FileInf2 As String = str_Alternative_Folder & "\FileInf2.bin"
        ' An existing FileInf2.bin is updated against the folder; without one, a new table is
        ' built and then sorted.
        If File.Exists(str_FileInf2) Then
            cls_dTbl_FileInfo.prc_Update_dTbl_FileInfo(str_FileInf2, str_Selected_Folder)
        Else
            cls_dTbl_FileInfo.prc_Create_dTbl_FileInfo(str_FileInf2, str_Selected_Folder)
            cls_dTbl_FileInfo.prc_05_dgv_FileInfo_Sort()
        End If

        '   サムネイルの作成
        is_Ignore_Event = True
        dgv_Thumbnail.Rows.Clear()
        ' Cleared here, or a cancel from the previous load would stop this loop at its first file.
        cls_dTbl_FileInfo.Do_Cancel = False
        btn_Select_Folder_Cancel.Visible = True
        ' With no rows, the loop does not run and the bar stays at 0 of 1.
        ProgressBar1.Maximum = Math.Max(1, dgv_FileInfo.RowCount)
        ProgressBar1.Value = 0
        ProgressBar1.Visible = True
        For i As Integer = 0 To dgv_FileInfo.RowCount - 1
            If cls_dTbl_FileInfo.Do_Cancel Then Exit For
            ' Each file is read in full. Thumbnail column 2 gets the path from dgv_FileInfo column
            ' 0, which picture display, rotation and deletion read back. Column 1 gets the reduced
            ' image, and column 0, the check box, gets dgv_FileInfo column 33.
            Dim myImage As Image = fnc_Get_Image_from_File(CStr(dgv_FileInfo(0, i).Value))
            dgv_Thumbnail.Rows.Add(dgv_FileInfo(33, i).Value, fnc_Create_Thumbnail(myImage), dgv_FileInfo(0, i).Value,
                                   dgv_FileInfo(1, i).Value, dgv_FileInfo(28, i).Value, dgv_FileInfo(29, i).Value, dgv_FileInfo(2, i).Value)
            ' The full image is needed only to make the thumbnail, which is a separate Bitmap, so
            ' it is disposed at once.
            myImage.Dispose()
            ProgressBar1.Value = i + 1
            lbl_Msg_Bottom_2.Text = (i + 1).ToString & " / " & dgv_FileInfo.RowCount.ToString
            ' Lets the window repaint and the Cancel button be clicked during a long load.
            Application.DoEvents()
        Next
        ProgressBar1.Visible = False
        btn_Select_Folder_Cancel.Visible = False
        is_Ignore_Event = False

        ' Counted from the thumbnail grid, so a cancelled load counts only the files actually
        ' shown.
        int_Files_in_Folder = dgv_Thumbnail.RowCount
        btn_Resize_Execute.Enabled = int_Files_in_Folder > 0
        btn_Rename_Execute.Enabled = int_Files_in_Folder > 0
        cls_Common.prc_Set_Tab_Looking()
        ' An empty folder exits here, before CurrentCell is set to row 0, which would not exist.
        If int_Files_in_Folder = 0 Then
            lbl_Msg_Bottom_1.Text = "このフォルダーには画像がありません。"
            lbl_Msg_Bottom_2.Text = ""
            pnl_Rotate.Visible = False
            pnl_Main_Middle_Right.Visible = False
            Exit Sub
        End If

        lbl_Msg_Bottom_1.Text = int_Files_in_Folder.ToString & " 個の画像を表示しています。"
        lbl_Msg_Bottom_2.Text = "サムネイルを選択すると、画像と情報が表示されます。"
        pnl_Rotate.Visible = True
        pnl_Main_Middle_Right.Visible = True
        ' Selects the first thumbnail, and the call after it shows that picture.
        dgv_Thumbnail.CurrentCell = dgv_Thumbnail(1, 0)
        prc_Show_Picture()
    End Sub

    '==========================================================
    '   画像の表示
    '==========================================================
    Private Sub dgv_Thumbnail_SelectionChanged(sender As Object, e As EventArgs) Handles dgv_Thumbnail.SelectionChanged
        ' CurrentRow is Nothing once the grid is cleared or emptied, and prc_Show_Picture needs a
        ' row.
        If is_Ignore_Event OrElse Not IsHandleCreated OrElse dgv_Thumbnail.CurrentRow Is Nothing Then Exit Sub
        prc_Show_Picture()
    End Sub

    Private Sub prc_Show_Picture()
        int_Selected_Row = dgv_Thumbnail.CurrentRow.Index
        workBitmap = fnc_Get_Image_from_File(CStr(dgv_Thumbnail(2, int_Selected_Row).Value))
        pct_Enlarge.BackgroundImage = workBitmap
        ' A newly shown picture starts unrotated, so the angle is reset and Undo and Fix stay
        ' disabled until cmb_Rotate is used.
        cls_Common.int_Rotate_Angle = 0
        btn_Rotate_Undo.Enabled = False
        btn_Rotate_Fix.Enabled = False

        cls_View.prc_Store_dgv_View()
        ' Reads dgv_FileInfo at the thumbnail's index. The map button shows only when column 19 of
        ' that row is not empty, and CStr of Nothing gives an empty string, which hides it.
        btn_GoogleMap.Visible = CStr(dgv_FileInfo(19, int_Selected_Row).Value) <> ""
    End Sub

    Private Sub btn_GoogleMap_Click(sender As Object, e As EventArgs) Handles btn_GoogleMap.Click
        cls_View.prc_Show_GoogleMap()
    End Sub

    '==========================================================
    '   チェック
    '==========================================================
    Private Sub dgv_Thumbnail_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles dgv_Thumbnail.CurrentCellDirtyStateChanged
        ' A check box edit is normally committed only when the cell is left. Committing at once
        ' makes CellValueChanged fire on the click itself.
        If dgv_Thumbnail.IsCurrentCellDirty Then dgv_Thumbnail.CommitEdit(DataGridViewDataErrorContexts.Commit)
    End Sub

    Private Sub dgv_Thumbnail_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles dgv_Thumbnail.CellValueChanged
        ' Only column 0, the check box, changes the count.
        If is_Ignore_Event OrElse e.ColumnIndex <> 0 Then Exit Sub
        prc_Disp_Checked_Cnt()
    End Sub

    Private Sub btn_Check_ALL_Click(sender As Object, e As EventArgs) Handles btn_Check_ALL.Click, btn_UnCheck_All.Click
        is_Ignore_Event = True
        For i As Integer = 0 To dgv_Thumbnail.RowCount - 1
            ' Both buttons share this handler, and the sender decides the value: True for Check
            ' All, False for Uncheck All. The flag stops CellValueChanged from recounting once per
            ' row; the count is shown once afterwards.
            dgv_Thumbnail(0, i).Value = (sender Is btn_Check_ALL)
        Next
        is_Ignore_Event = False
        prc_Disp_Checked_Cnt()
    End Sub

    Private Sub prc_Disp_Checked_Cnt()
        ' cls_Common leaves the count in int_CheckedCnt, which the next lines read.
        cls_Common.prc_dgv_Thumbnail_Checked_Cnt()
        lbl_Msg_Bottom_1.ForeColor = Color.Blue
        lbl_Msg_Bottom_1.Text = cls_Common.int_CheckedCnt.ToString & " 個の画像にチェックが付いています。"
        lbl_Msg_Bottom_2.Text = ""
    End Sub

    '==========================================================
    '   タブの切り替え
    '==========================================================
    Private Sub tab_Main_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tab_Main.SelectedIndexChanged
        If Not IsHandleCreated Then Exit Sub
        cls_Common.prc_Set_Tab_Looking()
        ' The Print tab shows dgv_Print in place of pct_Enlarge and rebuilds the sheet each time
        ' it is selected.
        Dim is_Print As Boolean = (tab_Main.SelectedTab Is tab_Print)
        dgv_Print.Visible = is_Print
        pct_Enlarge.Visible = Not is_Print
        If is_Print Then prc_Print_Prepare_Sheet()
    End Sub

    '==========================================================
    '   回転・削除
    '==========================================================
    Private Sub cmb_Rotate_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmb_Rotate.SelectedIndexChanged
        ' SelectedIndex is -1 when the selection is cleared, and that case must not rotate.
        If is_Ignore_Event OrElse cmb_Rotate.SelectedIndex < 0 Then Exit Sub
        cls_Common.prc_Rotate_Do_Rotate()
        btn_Rotate_Undo.Enabled = True
        btn_Rotate_Fix.Enabled = True
    End Sub

    Private Sub btn_Rotate_Undo_Click(sender As Object, e As EventArgs) Handles btn_Rotate_Undo.Click
        cls_Common.prc_Rotate_Undo_Rotate()
        btn_Rotate_Undo.Enabled = False
        btn_Rotate_Fix.Enabled = False
    End Sub

    Private Sub btn_Rotate_Fix_Click(sender As Object, e As EventArgs) Handles btn_Rotate_Fix.Click
        ' The overwritten file is read back, so the large view and the thumbnail show what was
        ' saved. The table is then serialized to FileInf2.bin again.
        cls_Common.prc_Rotate_Overwrite_File()
        cls_Common.int_Rotate_Angle = 0
        workBitmap = fnc_Get_Image_from_File(CStr(dgv_Thumbnail(2, int_Selected_Row).Value))
        pct_Enlarge.BackgroundImage = workBitmap
        dgv_Thumbnail(1, int_Selected_Row).Value = fnc_Create_Thumbnail(workBitmap)
        cls_dTbl_FileInfo.prc_FileInfo_bin_Serialize(str_Alternative_Folder & "\FileInf2.bin")
        btn_Rotate_Undo.Enabled = False
        btn_Rotate_Fix.Enabled = False
    End Sub

    Private Sub btn_Picture_Delete_Click(sender As Object, e As EventArgs) Handles btn_Picture_Delete.Click
        Dim str_FileName As String = CStr(dgv_Thumbnail(2, int_Selected_Row).Value)
        ' prc_Msg_YesNo leaves the answer in cls_Common.Msg_YesNo, read on the next line.
        cls_Common.prc_Msg_YesNo(Path.GetFileName(str_FileName) & vbCr & vbCr & "この画像ファイルを削除しますか？")
        If Not cls_Common.Msg_YesNo Then Exit Sub

        ' The large view shows the file being deleted, so it is cleared first.
        pct_Enlarge.BackgroundImage = Nothing
        File.Delete(str_FileName)
        is_Ignore_Event = True
        ' The same index is removed from the grid and from dTbl_FileInfo to keep them aligned. The
        ' flag stops SelectionChanged from showing a picture mid-removal.
        dgv_Thumbnail.Rows.RemoveAt(int_Selected_Row)
        cls_dTbl_FileInfo.dTbl_FileInfo.Rows.RemoveAt(int_Selected_Row)
        is_Ignore_Event = False
        cls_dTbl_FileInfo.prc_FileInfo_bin_Serialize(str_Alternative_Folder & "\FileInf2.bin")

        int_Files_in_Folder = dgv_Thumbnail.RowCount
        lbl_Msg_Bottom_1.Text = Path.GetFileName(str_FileName) & " を削除しました。"
        lbl_Msg_Bottom_2.Text = ""
        If int_Files_in_Folder = 0 Then
            pnl_Rotate.Visible = False
            pnl_Main_Middle_Right.Visible = False
        Else
            ' Keeps the same index, which now holds the next file. Deleting the last of 5 rows
            ' (index 4) leaves 4 rows, and Min(4, 3) moves to the new last row.
            dgv_Thumbnail.CurrentCell = dgv_Thumbnail(1, Math.Min(int_Selected_Row, int_Files_in_Folder - 1))
            prc_Show_Picture()
        End If
    End Sub

    '==========================================================
    '   リサイズ
    '==========================================================
    Private Sub rbt_Resize_CheckedChanged(sender As Object, e As EventArgs) Handles rbt_Resize_Ratio.CheckedChanged, rbt_Resize_Pixel.CheckedChanged, rbt_Resize_FileSize.CheckedChanged
        ' CheckedChanged fires both for the button that loses its check and for the one that gains
        ' it, so one switch runs these calls twice.
        cls_Resize.prc_Resize_RadioButton()
        cls_Resize.prc_Show_Sample_Modifier()
    End Sub

    Private Sub Resize_Input_Changed(sender As Object, e As EventArgs) Handles cmb_Resize_Ratio.TextChanged, cmb_Resize_Pixel.TextChanged, txt_Resize_FileSize_KB.TextChanged,
            rbt_Resize_Modifier_Prep.CheckedChanged, rbt_Resize_Modifier_Post.CheckedChanged, rbt_Resize_Modifier_None.CheckedChanged
        ' Any change to the amount or to the modifier choice refreshes the sample.
        cls_Resize.prc_Show_Sample_Modifier()
    End Sub

    Private Sub btn_Resize_Execute_Click(sender As Object, e As EventArgs) Handles btn_Resize_Execute.Click
        ' The run takes no arguments and works from these public fields, which are set just before
        ' it.
        str_Menu = "Resize"
        is_Error_Exist = False
        cls_Resize.prc_Resize_Execute()
    End Sub

    '==========================================================
    '   リネーム・日時の変更
    '==========================================================
    Private Sub cmb_Rename_Pattern_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmb_Rename_Pattern.SelectedIndexChanged
        cls_Rename.prc_Rename_Pattern()
    End Sub

    Private Sub txt_Rename_Input_TextChanged(sender As Object, e As EventArgs) Handles txt_Rename_Input_1.TextChanged, txt_Rename_Input_2.TextChanged
        cls_Rename.prc_Rename_InputString()
    End Sub

    Private Sub btn_Rename_Execute_Click(sender As Object, e As EventArgs) Handles btn_Rename_Execute.Click
        str_Menu = "Rename"
        is_Error_Exist = False
        cls_Common.prc_Create_Directory()
        ' Index 1 picks the control-break rename. Any other index, including -1 with nothing
        ' selected, runs the normal rename.
        If cmb_Rename_Pattern.SelectedIndex = 1 Then
            cls_Rename.prc_Rename_ControlBreak_FileDate()
        Else
            cls_Rename.prc_Rename_Normal()
        End If
    End Sub

    Private Sub cmb_Rename_TimeStamp_YearMonth_Changed(sender As Object, e As EventArgs) Handles cmb_Rename_TimeStamp_Year.SelectedIndexChanged, cmb_Rename_TimeStamp_Month.SelectedIndexChanged
        cls_Rename.prc_Rename_TimeStamp_LastDay()
    End Sub

    Private Sub btn_Rename_TimeStamp_Execute_Click(sender As Object, e As EventArgs) Handles btn_Rename_TimeStamp_Execute.Click
        ' prc_Check_TimeStamp leaves its result in is_TimeStamp_OK, read on the next line.
        cls_Rename.prc_Check_TimeStamp()
        If cls_Rename.is_TimeStamp_OK Then
            cls_Rename.prc_Rename_TimeStamp()
        Else
            cls_Common.prc_Msg_Error("日時の項目に未入力があります。" & vbCr & "年・月・日・時・分をすべて選択してください。")
        End If
    End Sub

    '==========================================================
    '   印刷
    '==========================================================
    ''' <summary>
    ''' 印刷用の行・列を作り直し、サムネイルを貼る（手動の場合はカメラのダミー画像）
    ''' </summary>
    Private Sub prc_Print_Prepare_Sheet()
        ' Skipped while events are ignored, as during a folder load or a bulk check.
        If is_Ignore_Event Then Exit Sub
        cls_Print.Prc_Print_Create_Column_Row()
        cls_Print.prc_Print_Change_CellSize()
        btn_Print_File.Visible = Not rbt_Print_Select_Thumbnail.Checked
        btn_Print_Copy.Visible = Not rbt_Print_Select_Thumbnail.Checked
        ' Thumbnail mode fills the sheet again from the first thumbnail. Manual mode places dummy
        ' images instead and shows the File and Copy buttons.
        If rbt_Print_Select_Thumbnail.Checked Then
            cls_Print.thumbnailRow = 0
            cls_Print.prc_Store_dgv_Print()
        Else
            cls_Print.prc_Print_Set_Dummy_Camera()
        End If
    End Sub

    Private Sub Print_Layout_Changed(sender As Object, e As EventArgs) Handles cmb_Print_Pict_Row.SelectedIndexChanged, cmb_Print_Pict_Column.SelectedIndexChanged, rbt_Print_Select_Thumbnail.CheckedChanged
        ' Layout changes rebuild the sheet only while the Print tab is open; selecting the tab
        ' later rebuilds it anyway.
        If tab_Main.SelectedTab Is tab_Print Then prc_Print_Prepare_Sheet()
    End Sub

    Private Sub dgv_Print_SizeChanged(sender As Object, e As EventArgs) Handles dgv_Print.SizeChanged
        If Not IsHandleCreated Then Exit Sub
        cls_Print.prc_Print_Change_CellSize()
    End Sub

    Private Sub dgv_Print_CellMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles dgv_Print.CellMouseClick
        ' In manual mode, a left click on a cell copies the current thumbnail image into it. A
        ' header has index -1 and is ignored, as are thumbnail mode and an empty grid.
        If e.Button <> MouseButtons.Left OrElse rbt_Print_Select_Thumbnail.Checked OrElse e.RowIndex < 0 OrElse e.ColumnIndex < 0 OrElse dgv_Thumbnail.RowCount = 0 Then Exit Sub
        dgv_Print(e.ColumnIndex, e.RowIndex).Value = dgv_Thumbnail(1, int_Selected_Row).Value
        dgv_Print.ClearSelection()
    End Sub

    Private Sub dgv_Print_CellMouseDown(sender As Object, e As DataGridViewCellMouseEventArgs) Handles dgv_Print.CellMouseDown
        If e.Button <> MouseButtons.Right OrElse e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Exit Sub
        ' A right click only records the cell. The context-menu item clicked afterwards acts on
        ' int_PrintRow and int_PrintCol.
        cls_Print.int_PrintRow = e.RowIndex
        cls_Print.int_PrintCol = e.ColumnIndex
    End Sub

    Private Sub cms_Print_ItemClicked(sender As Object, e As EventArgs) Handles cms_Print_Printer.Click, cms_Print_Copy.Click, cms_Print_Rotate_R90.Click, cms_Print_Rotate_L90.Click, cms_Print_Rotate_180.Click, cms_Print_Remove.Click
        ' The menu item's name minus its prefix is the command; cms_Print_Rotate_R90 gives
        ' Rotate_R90.
        cls_Print.str_ContextMenu = CType(sender, ToolStripMenuItem).Name.Replace("cms_Print_", "")
        cls_Print.prc_Print_ContextMenu()
    End Sub

    Private Sub btn_Print_Printer_Click(sender As Object, e As EventArgs) Handles btn_Print_Printer.Click
        ' An empty str_ContextMenu tells the print code that the call came from a button, not from
        ' the context menu.
        cls_Print.str_ContextMenu = ""
        cls_Print.prc_Print_Printer()
    End Sub

    Private Sub btn_Print_File_Click(sender As Object, e As EventArgs) Handles btn_Print_File.Click
        cls_Print.str_ContextMenu = ""
        cls_Print.prc_Print_File()
    End Sub

    Private Sub btn_Print_Copy_Click(sender As Object, e As EventArgs) Handles btn_Print_Copy.Click
        cls_Print.prc_Print_Copy()
    End Sub

    '==========================================================
    '   他のウィンドウを開く
    '==========================================================
    Private Sub btn_Print_Test_Click(sender As Object, e As EventArgs) Handles btn_Print_Test.Click
        ' The default instance is disposed after the modal dialog, so the next click gets a fresh
        ' form.
        frm_Print_Test.ShowDialog(Me)
        frm_Print_Test.Dispose()
    End Sub

    Private Sub btn_Settings_Click(sender As Object, e As EventArgs) Handles btn_Settings.Click
        ' Unlike the other dialogs, frm_Settings is not disposed, so its default instance and its
        ' fields stay for later reads.
        frm_Settings.ShowDialog(Me)
        ' frm_Settings clears the flag only after a save that passed its checks.
        is_Ignore_Event = False
    End Sub

    Private Sub btn_Export_Click(sender As Object, e As EventArgs) Handles btn_Export.Click
        frm_Export.ShowDialog(Me)
        frm_Export.Dispose()
    End Sub

    Private Sub btn_Infomation_Click(sender As Object, e As EventArgs) Handles btn_Infomation.Click
        frm_Infomation.ShowDialog(Me)
        frm_Infomation.Dispose()
    End Sub

    Private Sub btn_License_Regist_Click(sender As Object, e As EventArgs) Handles btn_License_Regist.Click
        frm_License_Regist.ShowDialog(Me)
        frm_License_Regist.Dispose()
    End Sub

    Private Sub btn_LiveUpdate_Click(sender As Object, e As EventArgs) Handles btn_LiveUpdate.Click
        ' The version is passed in before the dialog opens.
        frm_LiveUpdate.str_PC_Version = cls_Common.str_App_Version
        frm_LiveUpdate.ShowDialog(Me)
        frm_LiveUpdate.Dispose()
    End Sub

    Private Sub btn_SendMail_Click(sender As Object, e As EventArgs) Handles btn_SendMail.Click
        Me.Opacity = 0.6
        frm_SendMail.ShowDialog(Me)
        frm_SendMail.Dispose()
    End Sub

    Private Sub btn_Help_Click(sender As Object, e As EventArgs) Handles btn_Help.Click
        myURI = "http://help.example/software/manual\DCP2/00_manual_DCP2.html#frm_Main"
        ' Show rather than ShowDialog leaves the browser open beside the main form. The page is
        ' requested before the window appears.
        frm_WebBrowser.WebBrowser1.Navigate(New Uri(myURI))
        frm_WebBrowser.Text = "DCP2  ヘルプ／マニュアル"
        frm_WebBrowser.Show()
    End Sub

End Class
