' Settings dialog that lets the user choose a start image, start folder, resize limits,
' desktop-shortcut preference and image quality, checks them, and writes them under the current
' user's registry subkey named by cls_Common.mySubKey. The public string fields carry choices from
' the radio-button handler to the save handler. On save, non-empty resize values are also copied
' into frm_Main's resize controls. frm_Main.is_Ignore_Event is raised around the writes so
' handlers that test it skip their work. Cancel only closes the form.
Imports System.IO
Imports Microsoft.Win32

Public Class frm_Settings
    ''' <summary>
    ''' Holds "Auto" or "Manual"; the radio handler sets it and save sets it again from the buttons.
    ''' </summary>
    Public str_Start_Image As String
    Public str_Start_Folder As String
    ''' <summary>
    ''' Full path picked in the file dialog; save refuses a Manual start image unless this file
    ''' exists.
    ''' </summary>
    Public str_imageFileName As String
    Public str_Desktop_Shortcut As String
    Public str_GPS_Management As String

    Private Sub frm_Settings_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        prc_Adjuct_Position()
    End Sub

    Private Sub prc_Adjuct_Position()
        ' Manual start position makes the form use the DesktopLocation assigned below.
        Me.StartPosition = FormStartPosition.Manual
        ' Puts the dialog 40 pixels inside frm_Main's right edge and 200 pixels below its top;
        ' e.g. frm_Main Left 100, Width 1000 and this form Width 400 give X = 100 + 1000 - 400 -
        ' 40 = 660.
        Dim dtp As Drawing.Point = New Drawing.Point(frm_Main.Left + frm_Main.Width - Me.Width - 40, frm_Main.Top + 200)
        Me.DesktopLocation = dtp
    End Sub

    ''' <summary>
    ''' Both radio buttons raise this event on a switch; only the button that became checked is
    ''' handled, so the file dialog opens once per switch. The branch follows
    ''' rbt_StartImage_Auto.Checked.
    ''' </summary>
    Private Sub rbt_StartImage_Manual_CheckedChanged(sender As Object, e As EventArgs) Handles rbt_StartImage_Manual.CheckedChanged, rbt_StartImage_Auto.CheckedChanged
        ' Nothing happens while frm_Main.is_Ignore_Event is True.
        If frm_Main.is_Ignore_Event = True OrElse Not CType(sender, RadioButton).Checked Then Exit Sub
        If rbt_StartImage_Auto.Checked Then
            pct_StartImage.BackgroundImage = My.Resources.StartImage_01
            str_Start_Image = "Auto"


        Else
            ' Set before the dialog opens, so cancelling it still leaves "Manual" with the earlier
            ' or empty path, which save then rejects unless the file exists.
            str_Start_Image = "Manual"   'レジストリに記録する設定のひとつ
            With OpenFileDialog1
                .Title = "スタート画像の選択"
                .FileName = "画像ファイル"
                'はじめのファイル名を指定する
                'はじめに「ファイル名」で表示される文字列を指定する
                .CheckFileExists = True
                ' With RestoreDirectory False the process's current directory stays at the folder
                ' the user browsed to.
                .RestoreDirectory = False
                'フィルタ設定
                .Filter = "画像ファイル|*.jpg;*.jpeg;*.png;*.gif;*.bmp;*.tif;*.tiff"
                'ダイアログを表示する
            End With

            ' Only OK replaces the path and preview; a cancelled dialog keeps the previous
            ' str_imageFileName.
            If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
                str_imageFileName = OpenFileDialog1.FileName      'フルパス（ファイル名も含んでいる）
                '画像表示
                pct_StartImage.BackgroundImage = Nothing
                ' The preview is cleared first, then reloaded through
                ' frm_Main.fnc_Get_Image_from_File.
                pct_StartImage.BackgroundImage = frm_Main.fnc_Get_Image_from_File(str_imageFileName)
            End If
        End If
    End Sub

    'OK ボタンが押されたときには、すべての入力をチェックする。そしてレジストリに書き込む
    Private Sub btn_Save_Click(sender As Object, e As EventArgs) Handles btn_Save.Click
        ' Checks run in order and stop at the first failure, before any registry write, so a
        ' rejected save changes neither the registry nor frm_Main and keeps the dialog open.
        If str_Start_Image = "Manual" AndAlso File.Exists(str_imageFileName) = False Then
            cls_Common.prc_Msg_Error("スタート画像を選択・指定してください。")
            Exit Sub
        End If
        ' An empty box skips its check and is stored as 0 below; ratio and pixels have upper
        ' limits, file size a lower limit, all taken from cls_Resize and shown in the message.
        If txt_Resize_Ratio.Text <> "" AndAlso CType(txt_Resize_Ratio.Text, Integer) > cls_Resize.int_maxRatio Then
            cls_Common.prc_Msg_Error("縮小率を " & cls_Resize.int_maxRatio.ToString & "% 以下にしてください。")
            Exit Sub
        End If

        If txt_Resize_Pixel.Text <> "" AndAlso CType(txt_Resize_Pixel.Text, Integer) > cls_Resize.int_maxPixel Then
            cls_Common.prc_Msg_Error("ピクセル数を " & cls_Resize.int_maxPixel.ToString & " 以下にしてください。")
            Exit Sub
        End If

        If txt_Resize_FileSize.Text <> "" AndAlso CType(txt_Resize_FileSize.Text, Integer) < cls_Resize.int_minFileSize Then
            cls_Common.prc_Msg_Error("ファイルサイズを " & cls_Resize.int_minFileSize.ToString & "KB 以上にしてください。")
            Exit Sub
        End If          ' 小さなサイズで保存しようとすると、元ファイルが壊れてしまうことがある。

        ' The flag is set once the checks have passed and cleared again at the end of the save.
        frm_Main.is_Ignore_Event = True

        'レジストリに書き込む
        cls_Common.regkey = Registry.CurrentUser.OpenSubKey(cls_Common.mySubKey, True)

        'スタート画像の取得
        If rbt_StartImage_Manual.Checked Then
            ' The registry gets the file path for Manual and the literal "Auto" otherwise, while
            ' str_Start_Image keeps only "Auto" or "Manual".
            cls_Common.regkey.SetValue("Start_Image", str_imageFileName)
            str_Start_Image = "Manual"
        Else
            cls_Common.regkey.SetValue("Start_Image", "Auto")
            str_Start_Image = "Auto"
        End If

        'スタートフォルダーの取得
        If rbt_StartFolder_Manual.Checked Then
            cls_Common.regkey.SetValue("Start_Folder", "Manual")
            str_Start_Folder = "Manual"
        Else
            cls_Common.regkey.SetValue("Start_Folder", "Auto")
            str_Start_Folder = "Auto"
        End If          'レジストリの値は常に "Auto" / "Manual" とする。起動時に判断すればよいから。

        'リサイズの情報取得 ==> リサイズパネルのコンボボックスに保存する。
        If txt_Resize_Ratio.Text = "" Then
            ' Empty stores 0 and leaves frm_Main's combo as it was; a number is stored as an
            ' integer and its text mirrored to frm_Main.
            cls_Common.regkey.SetValue("Resize_Ratio", 0)
        Else
            cls_Common.regkey.SetValue("Resize_Ratio", CType(txt_Resize_Ratio.Text, Integer))
            frm_Main.cmb_Resize_Ratio.Text = txt_Resize_Ratio.Text
        End If

        If txt_Resize_Pixel.Text = "" Then
            cls_Common.regkey.SetValue("Resize_Pixel", 0)
        Else
            cls_Common.regkey.SetValue("Resize_Pixel", CType(txt_Resize_Pixel.Text, Integer))
            frm_Main.cmb_Resize_Pixel.Text = txt_Resize_Pixel.Text
        End If

        If txt_Resize_FileSize.Text = "" Then
            cls_Common.regkey.SetValue("Resize_FileSize", 0)
        Else
            cls_Common.regkey.SetValue("Resize_FileSize", CType(txt_Resize_FileSize.Text, Integer))
            frm_Main.txt_Resize_FileSize_KB.Text = txt_Resize_FileSize.Text
        End If

        'デスクトップ ショートカットの設定を記録する
        If rbt_Desktop_ShortCut_Yes.Checked Then
            cls_Common.regkey.SetValue("Desktop_Shortcut", "Yes")
        Else
            cls_Common.regkey.SetValue("Desktop_Shortcut", "No")
        End If

        '画質の設定
        cls_Common.regkey.SetValue("Image_Quality", cmb_Image_Quality.Text)
        cls_Common.regkey.Close()

        'フラグクリアー
        frm_Main.is_Ignore_Event = False

        ' Reached only after every value has been written and the flag cleared.
        Me.Close()

    End Sub

    'Cancel ボタンが押されたときにはレジストリに書き込まない
    Private Sub btn_Cancel_Click(sender As Object, e As EventArgs) Handles btn_Cancel.Click
        Me.Close()
    End Sub

    Private Sub btn_Help_Click(sender As Object, e As EventArgs) Handles btn_Help.Click
        ' Sets the shared frm_Main.myURI to this dialog's section of the manual and shows it in
        ' frm_WebBrowser.
        frm_Main.myURI = "http://help.example/software/manual\DCP2/00_manual_DCP2.html#frm_Settings"
        frm_WebBrowser.WebBrowser1.Navigate(New Uri(frm_Main.myURI))
        frm_WebBrowser.Text = "DCP2  ヘルプ／マニュアル"
        frm_WebBrowser.Show()

    End Sub

    '   テキストボックスへの入力は半角数字のみ受け付ける。
    Private Sub TextBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_Resize_Ratio.KeyPress, txt_Resize_Pixel.KeyPress, txt_Resize_FileSize.KeyPress

        '押されたキーが 0～9以外
        If e.KeyChar < "0"c OrElse e.KeyChar > "9"c Then

            ' Backspace passes so a box can be emptied, which save stores as 0.
            If e.KeyChar <> ControlChars.Back Then
                '0～9と、バックスペース以外の時は、イベントをキャンセルする
                e.Handled = True
            End If
        End If

    End Sub

    '   コンボボックスへの入力は禁止。
    Private Sub cmb_Image_Quality_KeyDown(sender As Object, e As KeyEventArgs) Handles cmb_Image_Quality.KeyDown
        ' Every key is swallowed, so typing cannot change the quality text; it comes from picking
        ' a list entry.
        e.SuppressKeyPress = True
    End Sub

#Region "MouseEnter / MouseLeave"
    ''' <summary>
    ''' All three buttons take their hover and normal colors from frm_Main, keeping them consistent
    ''' with the main form.
    ''' </summary>
    Private Sub btn_Save_MouseEnter(sender As Object, e As EventArgs) Handles btn_Save.MouseEnter
        btn_Save.BackColor = frm_Main.color_MouseEnter
    End Sub
    Private Sub btn_Save_MouseLeave(sender As Object, e As EventArgs) Handles btn_Save.MouseLeave
        btn_Save.BackColor = frm_Main.color_MouseLeave
    End Sub
    Private Sub btn_Cancel_MouseEnter(sender As Object, e As EventArgs) Handles btn_Cancel.MouseEnter
        btn_Cancel.BackColor = frm_Main.color_MouseEnter
    End Sub
    Private Sub btn_Cancel_MouseLeave(sender As Object, e As EventArgs) Handles btn_Cancel.MouseLeave
        btn_Cancel.BackColor = frm_Main.color_MouseLeave
    End Sub
    Private Sub btn_Help_MouseEnter(sender As Object, e As EventArgs) Handles btn_Help.MouseEnter
        btn_Help.BackColor = frm_Main.color_MouseEnter
    End Sub
    Private Sub btn_Help_MouseLeave(sender As Object, e As EventArgs) Handles btn_Help.MouseLeave
        btn_Help.BackColor = frm_Main.color_MouseLeave
    End Sub

#End Region


End Class
