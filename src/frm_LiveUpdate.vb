Imports System.IO
Imports System.Net
Imports Microsoft.Win32
Imports System.Text

''' <summary>
''' Checks a web server for a newer release of the program, and on request downloads and runs the
''' new executable, then records the new version in the registry. On load, prc_Check_Connection
''' gates everything: only after a HEAD request succeeds does prc_Compare_Version download a version
''' text file, parse it and set is_New_Version_Exist, which decides which button is enabled and
''' highlighted. The update button then drives prc_Download, which fetches DCP2_New.exe and renames
''' the current DCP2.exe to DCP2_Old.exe. It also drives prc_Restart_DCP, which removes the
''' downloaded file and stores str_Server_Version in the registry. The form fields carry these flags
''' and version strings from one step to the next.
''' </summary>
Public Class frm_LiveUpdate

    ' ==============================================================================================================
    '   グローバル変数
    ' ==============================================================================================================


    Dim client As New WebClient
    ''' <summary>
    ''' Opened writable only inside prc_Restart_DCP and closed there right after the version value
    ''' is written.
    ''' </summary>
    Dim regkey As RegistryKey

    ''' <summary>
    ''' Set by prc_Check_Connection; while it is False the load handler leaves the labels and
    ''' buttons in their designer state.
    ''' </summary>
    Dim is_Connected_Yes As Boolean
    Dim is_New_Version_Exist As Boolean
    ''' <summary>
    ''' Set only when the version file cannot be downloaded and never reset, so it stops the load
    ''' handler from updating the labels and buttons.
    ''' </summary>
    Dim is_Error_Exist As Boolean = False
    ''' <summary>
    ''' Not assigned in this class: it must already hold a parseable version string when the form
    ''' loads, because prc_Compare_Version passes it to New Version.
    ''' </summary>
    Public str_PC_Version As String
    ''' <summary>
    ''' Filled from the downloaded text file in prc_Compare_Version and written to the registry by
    ''' prc_Restart_DCP.
    ''' </summary>
    Dim str_Server_Version As String
    ''' <summary>
    ''' Reused for each read of the version file and closed before that file is deleted.
    ''' </summary>
    Dim StreamReader_Text As StreamReader

    ' ==============================================================================================================
    '   フォームロード
    ' ==============================================================================================================
    Private Sub frm_LiveUpdate_Load(sender As Object, e As EventArgs) Handles Me.Load

        '==============================================================
        '   インターネット接続されているか確認
        '==============================================================
        prc_Check_Connection()
        ' When the user declined to retry, no version check is made at all.
        If is_Connected_Yes Then
            Call prc_Compare_Version()

            '==============================================================
            '   サーバーからバージョン情報を取得できない場合
            '==============================================================
            If is_Error_Exist = True Then Exit Sub

            '==============================================================
            '   アップデートするかを確認する
            '==============================================================
            If is_New_Version_Exist Then
                ' Chr(13) is a carriage return that splits each message over two label lines.
                lbl_msg.Text = "アップデートできます。" & Chr(13) &
                              "［実行］ボタンをクリックしてください。"
                lbl_Version.Text = "現在 ver. " & str_PC_Version & Chr(13) &
                                   "最新 ver. " & str_Server_Version
                ' The suggested action is marked by giving its button the YellowGreen color and
                ' the focus, while the other button is greyed.
                btn_Quit.BackColor = Color.Gainsboro
                btn_Execute_Update.Enabled = True
                btn_Execute_Update.BackColor = Color.YellowGreen
                btn_Execute_Update.Focus()
            Else
                lbl_msg.Text = "最新版（Ver. " & str_PC_Version & "）をお使いです。" & Chr(13) &
                                "アップデートする必要はありません。"
                lbl_Version.Text = ""
                ' With nothing newer on the server, the update button is disabled so prc_Download
                ' cannot be reached from this form.
                btn_Execute_Update.Enabled = False
                btn_Execute_Update.BackColor = Color.Gainsboro
                btn_Quit.BackColor = Color.YellowGreen
                btn_Quit.Focus()
            End If
        End If

    End Sub

    ' ==============================================================================================================
    '   現在のバージョンをサーバーから取得した情報と比較する
    '       1) サーバー上のバージョン情報が新しい 　　→ is_New_Version_Exist = True
    ' ==============================================================================================================
    Public Sub prc_Compare_Version()
        '===========================================================================
        '  サーバーからバージョン情報を読み込む
        '===========================================================================
        Try
            ' Any exception from the download lands in the Catch, which flags the error and
            ' returns before the file is read.
            client.DownloadFile("http://vendor.example/software/download/DCP2/Version.txt", cls_Common.str_Install_Path & "\Version.txt")

        Catch ex As Exception
            MessageBox.Show("サーバーからバージョン情報を取得できませんでした。" & Chr(13) & "サンプル工房にご連絡ください。", "DCP 2")
            is_Error_Exist = True
            Exit Sub
        End Try

        '-----------------------------------------------------------------------------------------
        '   Version.txt を読み込む
        '-----------------------------------------------------------------------------------------
        StreamReader_Text = New StreamReader(cls_Common.str_Install_Path & "\Version.txt", Encoding.Default)
        ' Trim removes a trailing line break or spaces so New Version can parse the text; a file
        ' holding 2.1.3 followed by a newline yields 2.1.3.
        str_Server_Version = StreamReader_Text.ReadToEnd().Trim()
        StreamReader_Text.Close()
        ' The temporary copy is deleted once read, so each check downloads it afresh.
        File.Delete(cls_Common.str_Install_Path & "\Version.txt")

        '-----------------------------------------------------------------------------------------
        '   現在のバージョンとサーバーからのバージョン情報を比較する
        '-----------------------------------------------------------------------------------------
        ' The versions are compared number by number, not as text.
        If New Version(str_Server_Version) > New Version(str_PC_Version) Then
            ' Example: server 1.10.0 against installed 1.9.2 has a larger minor part (10 > 9), so
            ' this is True; equal or older server versions give False.
            is_New_Version_Exist = True
        Else
            is_New_Version_Exist = False
        End If


    End Sub

    ' ==============================================================================================================
    '   実行ボタンが押された
    ' ==============================================================================================================
    Private Sub btn_Execute_Update_Click(sender As Object, e As EventArgs) Handles btn_Execute_Update.Click
        ' Disabled first so a second click cannot start another download while this one blocks the
        ' form.
        btn_Execute_Update.Enabled = False
        Call prc_Download()

        'ダウンロードできなかった場合は実行しない
        If Not File.Exists(cls_Common.str_Install_Path & "\DCP2_New.exe") Then Exit Sub

        ' The downloaded executable is started, and this handler blocks until that process exits
        ' before finishing the update.
        Process1.StartInfo.FileName = cls_Common.str_Install_Path & "\DCP2_New.exe"
        Process1.Start()
        Process1.WaitForExit()
        Call prc_Restart_DCP()

    End Sub

    ' ==============================================================================================================
    '   更新をサーバーからダウンロードする
    ' ==============================================================================================================
    Public Sub prc_Download()

        ' A leftover file from an earlier run is removed first, so the existence check in the
        ' click handler cannot mistake it for this download.
        If File.Exists(cls_Common.str_Install_Path & "\DCP2_New.exe") Then File.Delete(cls_Common.str_Install_Path & "\DCP2_New.exe")
        Try
            client.DownloadFile("http://vendor.example/software/download/DCP2/DCP2_New.exe", cls_Common.str_Install_Path & "\DCP2_New.exe")

        Catch ex As Exception
            ' On failure DCP2.exe is left unrenamed, and the mail form is shown modally before
            ' returning.
            MessageBox.Show("最新版をダウンロードできませんでした。" & Chr(13) & "サンプル工房にご連絡ください。")
            frm_SendMail.ShowDialog()
            Exit Sub
        End Try

        ' Only one backup is kept: the previous DCP2_Old.exe is deleted before the current
        ' DCP2.exe takes its name.
        If File.Exists(cls_Common.str_Install_Path & "\DCP2_Old.exe") Then File.Delete(cls_Common.str_Install_Path & "\DCP2_Old.exe")
        My.Computer.FileSystem.RenameFile(cls_Common.str_Install_Path & "\DCP2.exe", "DCP2_Old.exe")

    End Sub

    ' ==============================================================================================================
    '   DCP2 を再起動する
    ' ==============================================================================================================
    Public Sub prc_Restart_DCP()

        ' The new executable has already run and exited, so it is deleted before the version is
        ' recorded.
        File.Delete(cls_Common.str_Install_Path & "\DCP2_New.exe")

        'レジストリ書き込みを指示する
        regkey = Registry.CurrentUser.OpenSubKey(cls_Common.mySubKey, True)

        'レジストリ書き込み（バージョン）
        regkey.SetValue("App_Version", str_Server_Version)
        regkey.Close()

        ' The answer is read back from cls_Common.Msg_YesNo; answering No leaves the program
        ' running as it is.
        Call cls_Common.prc_Msg_YesNo("ライブアップデートが完了しました。" & Chr(13) & "DCP2 を再起動しますか？")
        If cls_Common.Msg_YesNo = True Then
            ' Application.Restart shuts the application down and starts a new instance from its
            ' executable path.
            Application.Exit()
            Application.Restart()
        End If

    End Sub

    ' ==============================================================================================================
    '   閉じるボタンが押された
    ' ==============================================================================================================
    Private Sub btn_Quit_Click(sender As Object, e As EventArgs) Handles btn_Quit.Click
        ' Closing only hides nothing and downloads nothing; any version file was already deleted
        ' during the check.
        Me.Close()

    End Sub

    ' ==============================================================================================================
    '   ヘルプボタンが押された
    ' ==============================================================================================================
    Private Sub btn_Help_Click(sender As Object, e As EventArgs) Handles btn_Help.Click
        'frm_WebBrowser へのリンク先を指定
        frm_Main.myURI = "http://vendor.example/software/manual\DCP2/00_manual_DCP2.html#frm_LiveUpdate"
        'ブラウザに表示
        frm_WebBrowser.WebBrowser1.Navigate(New Uri(frm_Main.myURI))
        ' The help page is shown in the shared browser form, which is opened modelessly so this
        ' form stays usable.
        frm_WebBrowser.Text = "DCP2  ヘルプ／マニュアル"
        frm_WebBrowser.Show()
    End Sub

    ' ==============================================================================================================
    '   インターネットに接続できているかを確認
    ' ==============================================================================================================
    Public Sub prc_Check_Connection()
        ' The first check runs without any prompt; only a failure enters the retry loop.
        If fnc_IsInternetConnected() = True Then
            is_Connected_Yes = True
        Else
            ' The prompt repeats until a check succeeds or the user answers No, and each Yes costs
            ' a one-second pause plus one more HEAD request.
            Do Until is_Connected_Yes
                Call cls_Common.prc_Msg_YesNo("インターネットに接続されていないか、あるいは" & Chr(13) &
                                "サーバーとの接続に時間がかかっている可能性があります。" & Chr(13) &
                                "再試行しますか？")

                If cls_Common.Msg_YesNo = True Then
                    System.Threading.Thread.Sleep(1000)
                    If fnc_IsInternetConnected() = True Then
                        is_Connected_Yes = True
                    End If
                Else
                    ' Answering No leaves the flag False, which makes the load handler skip the
                    ' version check.
                    is_Connected_Yes = False
                    Exit Do
                End If

            Loop

        End If

    End Sub

    ' ==============================================================================================================
    '   インターネットに接続されているか調べる
    ' ==============================================================================================================
    Public Shared Function fnc_IsInternetConnected() As Boolean
        Dim uriTarget As String = "http://vendor.example"  ' 存在しているか調べるウェブページの URI
        Dim objHttpReq As System.Net.HttpWebRequest = Nothing  ' HEAD リクエスト発行用オブジェクト
        Dim objHttpRes As System.Net.HttpWebResponse = Nothing  ' HEAD レスポンス受取用オブジェクト

        Try
            ' HEAD リクエストの発行
            objHttpReq = System.Net.WebRequest.Create(uriTarget)
            ' HEAD asks only for headers, so the check does not download a page body.
            objHttpReq.Method = "HEAD"
            ' GetResponse throws on network failures and on error status codes, so reaching the
            ' next line means the server answered successfully.
            objHttpRes = objHttpReq.GetResponse()
            Return (True)

            ' 例外が発生した場合、存在しないと判断
        Catch ex As Exception
            Return (False)

            ' finally は try か catch の後、
            ' 不測の例外の発生に関係なく必ず通るので、
            ' ここで後始末
        Finally
            ' Finally also runs after Return (True), so a successful response is closed before the
            ' function returns.
            If Not (objHttpRes Is Nothing) Then objHttpRes.Close()
        End Try

    End Function

    ' ==============================================================================================================
    '   ボタンの色を制御
    ' ==============================================================================================================
    Private Sub btn_Execute_Update_MouseEnter(sender As Object, e As EventArgs) Handles btn_Execute_Update.MouseEnter
        ' All six hover handlers take their colors from frm_Main, so hovering over a button and
        ' leaving it replaces the YellowGreen or Gainsboro set at load.
        btn_Execute_Update.BackColor = frm_Main.color_MouseEnter
    End Sub

    Private Sub btn_Execute_Update_MouseLeave(sender As Object, e As EventArgs) Handles btn_Execute_Update.MouseLeave
        btn_Execute_Update.BackColor = frm_Main.color_MouseLeave
    End Sub

    Private Sub btn_Quit_MouseEnter(sender As Object, e As EventArgs) Handles btn_Quit.MouseEnter
        btn_Quit.BackColor = frm_Main.color_MouseEnter
    End Sub

    Private Sub btn_Quit_MouseLeave(sender As Object, e As EventArgs) Handles btn_Quit.MouseLeave
        btn_Quit.BackColor = frm_Main.color_MouseLeave
    End Sub

    Private Sub btn_Help_MouseEnter(sender As Object, e As EventArgs) Handles btn_Help.MouseEnter
        btn_Help.BackColor = frm_Main.color_MouseEnter
    End Sub

    Private Sub btn_Help_MouseLeave(sender As Object, e As EventArgs) Handles btn_Help.MouseLeave
        btn_Help.BackColor = frm_Main.color_MouseLeave
    End Sub
End Class
