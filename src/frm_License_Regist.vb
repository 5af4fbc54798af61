Imports Microsoft.Win32
Imports System.Management
Public Class frm_License_Regist

    ''' <summary>
    ''' Set by the Registration button flow and by the third key box. It becomes True only after
    ''' prc_License_Check finds that the typed key equals converted_LicenseKey.
    ''' </summary>
    Dim is_License_OK As Boolean

    ''' <summary>
    ''' Result flag written by prc_Input_Check, which resets it to True and clears it at the first
    ''' rule that fails.
    ''' </summary>
    Dim is_Input_OK As Boolean

    ''' <summary>
    ''' Next free slot in arySourceString while prc_Create_LicenseKey fills it; it is reset to 0 at
    ''' the start of each build.
    ''' </summary>
    Private stringCnt As Integer
    ''' <summary>
    ''' Holds the WMI object for the C: logical disk, which prc_Get_ProductID_ComputerName reads for
    ''' its volume serial number.
    ''' </summary>
    Private C_Drive As ManagementObject
    ''' <summary>
    ''' These public fields are filled during registration and all four go into the mail body.
    ''' prc_Get_ProductID_ComputerName sets the computer name, volume serial and date, and
    ''' prc_License_Check sets the typed key.
    ''' </summary>
    Public user_ComputerName As String = ""
    Public user_HDD_VSNo As String = ""
    Public user_LicenseKey As String = ""
    Public user_Regist_Date As String = ""

    ''' <summary>
    ''' The expected key in the form XXXX-XXXX-XXXX, rebuilt by prc_Create_LicenseKey from the
    ''' email, name, birth month and birth day on the form.
    ''' </summary>
    Public converted_LicenseKey As String = ""

    ''' <summary>
    ''' Each array has twelve slots (0 to 11). Four email characters, four name characters and three
    ''' month letters fill source slots 0 to 10, and converted slot 11 comes straight from the day
    ''' table.
    ''' </summary>
    Dim arySourceString(11) As String
    Dim aryConvertedString(11) As String

    ''' <summary>
    ''' Indexed by cmb_Birth_MM.SelectedIndex, so the combo must list months in the same order
    ''' starting at index 0. Three letters of the chosen entry go into the key.
    ''' </summary>
    Dim ConvTable_MM() As String = {"JAN", "FEB", "MAR", "APR", "MAY", "JUN", "JUL", "AUG", "SEP", "OCT", "NOV", "DES"}
    '===============================================================================
    '
    '          ＦＯＲＭ LOD ＬＯＡＤ !
    '
    '  FORM LOAD 関連
    '
    '===============================================================================
    Public Sub frm_License_Regist_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Until a key is registered, the form shows the trial status and hides the check-mark
        ' picture; prc_License_Check shows that picture on a match.
        lbl_License_Status.Text = "（" & vbTab & "試用中） "           '  初期表示は「試用版　←　現在の状況」
        pct_Check.Visible = False

    End Sub
    '
    '===============================================================================
    '
    '＊＊＊ 「登録する」 ボタン クリック
    '
    '===============================================================================
    Private Sub btn_Regist_Click(sender As Object, e As EventArgs) Handles btn_Regist.Click

        ' Order matters here: inputs are validated first, then the expected key is rebuilt and
        ' compared. Only on a match are the machine details gathered, the mail sent and the
        ' registry written.
        is_Input_OK = True  '　フォーム入力データチェック
        prc_Input_Check()

        If is_Input_OK = False Then
            GoTo EndSub
        End If

        is_License_OK = False   '  ライセンスキー（生成・比較）チェック
        prc_Create_LicenseKey()
        ' Compares the three key boxes with the converted_LicenseKey built on the line above.
        ' Because the boxes are upper-cased as the user types, a key entered in lower case still
        ' matches.
        prc_License_Check()
        If is_License_OK Then
            prc_Get_ProductID_ComputerName()
            ' A failed send is caught inside prc_Send_RegistMail, so the registry values below are
            ' written whether or not the mail went out.
            prc_Send_RegistMail()

            ' レジストリ設定          2022.08.31

            cls_Common.regkey = Registry.CurrentUser.CreateSubKey(cls_Common.mySubKey)

            ' CreateSubKey opens the per-user key under cls_Common.mySubKey, or creates it if
            ' absent. The name, the key and a License_Status of "Hold" are stored, and Close then
            ' releases the handle.
            With cls_Common.regkey
                .SetValue("User_Name", txt_UserName_JP.Text)
                .SetValue("License_Key", user_LicenseKey)
                .SetValue("License_Status", "Hold")
                .Close()
            End With

            MessageBox.Show("ライセンス情報が次のとおり登録されました。" & vbCr & vbCr &
                            "ユーザー名：       " & txt_UserName_JP.Text & "  様" & vbCr & vbCr &
                            "ライセンスキー： " & user_LicenseKey, "DCP2" & vbCr & vbCr &
                            "どうもありがとうございました。（prilavo）")
            lbl_License_Status.Text = "プロフェッショナル版"
            Me.Close()

        End If
' Label targeted by the GoTo when input validation fails, which skips the whole registration.
EndSub:
    End Sub
    '
    '===============================================================================
    '
    '   フォームの入力項目をシンプルにチェック 
    '
    '   0. 氏名、メール等の未入力は無いか
    '   1. メールアドレスの「＠」の前後
    '   2. ２箇所のメールアドレスが同一か
    '
    '===============================================================================
    Private Sub prc_Input_Check()

        ' Rules are checked in a fixed chain and only the first failure is reported: the name,
        ' then the email's presence, match and format, then the birth month and day.
        Dim tmpUserName_JP As String
        Dim userName_Length As Integer

        is_Input_OK = True

        ' Half-width and full-width spaces are removed only for the length and character tests.
        ' The key itself is later built from the name exactly as typed, spaces included.
        tmpUserName_JP = Replace(txt_UserName_JP.Text, " ", "")
        tmpUserName_JP = Replace(tmpUserName_JP, "　", "")
        userName_Length = Len(tmpUserName_JP)
        If userName_Length <= 1 Then
            cls_Common.prc_Msg_Error("ユーザー名が未入力、または１文字です。" & vbCr & vbCr & "姓名・２文字以上を入力して下さい。")
            is_Input_OK = False
        Else
            Dim k As Integer
            For k = 0 To userName_Length - 1
                ' Each remaining character must pass cls_Functions.fnc_IsKanji. The first
                ' character that fails shows the error and ends the check with Exit Sub.
                If cls_Functions.fnc_IsKanji(CChar(tmpUserName_JP.Substring(k, 1))) = False Then        '  全ての文字が漢字か？
                    cls_Common.prc_Msg_Error("ユーザー名に漢字・ひらがな・カタカナ以外が含まれています。" & vbCr & vbCr &
                                             "ユーザー名には漢字・ひらがな・カタカナを使って下さい。")
                    is_Input_OK = False
                    Exit Sub
                End If
            Next
            If txt_MailAddress_1.Text.Contains("@") = False Then
                cls_Common.prc_Msg_Error("メールアドレス（１行目）が正しくありません。" & vbCr & "見直して下さい。")
                is_Input_OK = False
            Else
                ' Spaces are stripped from the first address and written back to the box, so the
                ' later steps and the mail use the trimmed text.
                txt_MailAddress_1.Text = Replace(txt_MailAddress_1.Text, " ", "")
                ' The first address must be at least five characters long and equal the second
                ' entry joined as part A, "@", part B. For example, "ab@cd" passes against "ab"
                ' and "cd".
                If Len(txt_MailAddress_1.Text) < 5 OrElse
                   txt_MailAddress_1.Text <> txt_MailAddress_2_A.Text & "@" & txt_MailAddress_2_B.Text Then
                    cls_Common.prc_Msg_Error("メールアドレスが未入力か、あるいは" & vbCr &
                                             "入力された２つのメールアドレスが同じではありません。")
                    is_Input_OK = False
                Else
                    If cls_Functions.fnc_IsValidEmail(txt_MailAddress_1.Text) = False Then
                        cls_Common.prc_Msg_Error("メールアドレスが正しい形式ではありません。")
                        is_Input_OK = False
                    Else
                        ' A SelectedIndex of -1 means nothing is chosen. Both choices are required
                        ' because the month index later indexes ConvTable_MM and the day index
                        ' indexes the day table.
                        If cmb_Birth_MM.SelectedIndex = -1 OrElse cmb_Birth_DD.SelectedIndex = -1 Then
                            cls_Common.prc_Msg_Error("誕生の月・日が未入力です。" & vbCr &
                                                     "ユーザー登録に必要なので必ず入力して下さい。")
                            is_Input_OK = False
                        Else

                        End If
                    End If
                End If
            End If
        End If
    End Sub
    '
    '===============================================================================
    '
    '   シリアルキーのチェック
    '
    '===============================================================================
    Private Sub prc_License_Check()

        ' Builds the typed key by joining the three boxes with hyphens, matching the
        ' XXXX-XXXX-XXXX layout of converted_LicenseKey.
        is_License_OK = True

        user_LicenseKey = txt_Key_1.Text & "-" & txt_Key_2.Text & "-" & txt_Key_3.Text

        If user_LicenseKey = converted_LicenseKey Then

            is_License_OK = True    'ライセンスキーが正しく入力されたので本登録が可能になります！

            ' A match shows the check mark and enables the Registration button. A mismatch
            ' disables the button and resets the status label to trial.
            pct_Check.Visible = True
            btn_Regist.Enabled = True
            lbl_msg.Text = "ライセンスキーが正しく入力されました！"
            lbl_msg.ForeColor = Color.Blue

        Else

            is_License_OK = False

            pct_Check.Visible = False
            lbl_msg.Text = "入力されたキーが正しくありません。ご確認下さい。"
            lbl_msg.ForeColor = Color.Red
            lbl_License_Status.Text = "試用版"
            btn_Regist.Enabled = False

        End If
    End Sub
    '
    '===============================================================================
    '
    '   変換キーを作成する
    '
    '===============================================================================
    Private Sub prc_Create_LicenseKey()

        ' Builds the expected key in three stages: collect twelve source characters, map each one
        ' to an alphanumeric, then join them and split the result into three groups of four.
        Dim halfKey As String
        Dim quarterKey As String
        ' The build is skipped when frm_Main.is_Error_Exist is set, a flag that
        ' prc_Send_RegistMail sets after a failed send.
        prc_Input_Check()
        If frm_Main.is_Error_Exist Then
            Exit Sub
        End If
        stringCnt = 0
        '  変換する文字列を作る

        ' １） メールアドレスのＡ～Ｚ、０～９を順番に取り出す
        For i As Integer = 1 To Len(txt_MailAddress_1.Text) - 1
            If stringCnt = 4 Then
                Exit For
            End If
            Dim hankan As String = txt_MailAddress_1.Text.Substring(i, 1).ToUpper
            If (hankan >= "A" AndAlso hankan <= "Z") OrElse (hankan >= "0" AndAlso hankan <= "9") Then
                arySourceString(stringCnt) = hankan
                stringCnt += 1
            End If
        Next
        ' ２） 漢字の氏名を取り出す
        halfKey = cls_Functions.fnc_Convert_Hex(txt_UserName_JP.Text)
        ' Takes the first four characters of cls_Functions.fnc_Convert_Hex applied to the name box
        ' text, spaces included, so that result needs at least four characters.
        For j As Integer = 0 To 3
            arySourceString(stringCnt) = halfKey.Substring(j, 1)
            stringCnt += 1
        Next

        ' ３） 誕生の月を取り出す
        quarterKey = ConvTable_MM(cmb_Birth_MM.SelectedIndex)
        ' Adds three letters of the chosen month entry; for example, SelectedIndex 0 gives "J",
        ' "A", "N".
        For k As Integer = 0 To 2
            arySourceString(stringCnt) = quarterKey.Substring(k, 1)
            stringCnt += 1
        Next
        '
        '  配列入れ替え / 文字変換
        '
        '  １．５） 一応、下記のようにＡ～Ｚ、０～９の英数字に置き換えます。

        For k As Integer = 0 To 10
            ' Slots 0 to 10 each pass through cls_Functions.fnc_Convert_AlphaNumeric; slot 11 is
            ' not converted here.
            aryConvertedString(k) = cls_Functions.fnc_Convert_AlphaNumeric(arySourceString(k))
        Next
        ' Column 1 of cls_Functions.ConvTable_String, at the day combo's SelectedIndex, fills the
        ' last slot directly.
        aryConvertedString(11) = cls_Functions.ConvTable_String(cmb_Birth_DD.SelectedIndex, 1)  ' もともと英数字
        '
        '  変換済みの文字列を作る
        '
        converted_LicenseKey = ""
        For m As Integer = 0 To 11
            converted_LicenseKey += aryConvertedString(m)
        Next
        ' Cuts the joined text into three groups of four separated by hyphens. This needs at least
        ' twelve characters, and only the first twelve are used.
        converted_LicenseKey = converted_LicenseKey.Substring(0, 4) & "-" & converted_LicenseKey.Substring(4, 4) & "-" & converted_LicenseKey.Substring(8, 4)
    End Sub
    '
    '===============================================================================
    '
    '   キャンセル　ボタン クリック
    '
    '===============================================================================
    Private Sub btn_Cancel_Click(sender As Object, e As EventArgs) Handles btn_Cancel.Click
        Me.Close()
    End Sub
    '
    '===============================================================================
    '
    '   ヘルプボタン
    '
    '===============================================================================
    Private Sub btn_Help_Click(sender As Object, e As EventArgs) Handles btn_Help.Click

        ' Points the shared browser form at the manual page anchored to this form, sets its title
        ' and shows it.
        frm_Main.myURI = "http://manual.example/software/manual\DCP2/00_manual_DCP2.html#frm_License_Regist"

        frm_WebBrowser.WebBrowser1.Navigate(New Uri(frm_Main.myURI))
        frm_WebBrowser.Text = "DCP2  ヘルプ／マニュアル"
        frm_WebBrowser.Show()

    End Sub
    '
    '===============================================================================
    '
    '   Ｃドライブの VolumeSerialNumber (VSNo) を取得
    '
    '===============================================================================
    Private Sub prc_Get_ProductID_ComputerName()

        ' Gathers the machine details for the mail: the host name, the C: volume serial and a
        ' timestamp.
        Dim my_VSNo_Int As Integer

        user_ComputerName = System.Net.Dns.GetHostName               '  コンピュータ名の取得

        ' The WMI path selects the C: logical disk, and Get loads its properties before the
        ' indexer reads them.
        C_Drive = New ManagementObject("Win32_LogicalDisk.DeviceID=""C:""")
        C_Drive.Get()
        ' The serial arrives as a hex string. Parsing it as base 16 and printing it back in upper
        ' case drops leading zeros; for example, "0012ABCD" becomes 1223629 and then "12ABCD".
        my_VSNo_Int = Convert.ToInt32(CStr(C_Drive("VolumeSerialNumber")), 16)
        user_HDD_VSNo = Convert.ToString(my_VSNo_Int, 16).ToUpper

        ' Minute-precision stamp; the same string appears in both the mail subject and the body.
        user_Regist_Date = Format(Date.Now, "yyyy/MM/dd HH:mm")

    End Sub
    '
    '===============================================================================
    '
    '  ライセンス登録メールを送信する
    '
    '===============================================================================
    Private Sub prc_Send_RegistMail()

        ' Builds a plain-text registration mail holding the user's entries, the machine details
        ' and the OS and application versions, then sends it over SMTP.
        Dim message As New System.Net.Mail.MailMessage()
        Dim sc As New System.Net.Mail.SmtpClient()

        With message
            ' 送信元
            .From = New System.Net.Mail.MailAddress("register@license-desk.example", "DCP2 ライセンス登録者")
            ' 送信先
            .To.Add("from_user@license-desk.example")
            ' 優先順位
            .Priority = System.Net.Mail.MailPriority.High
        End With

        ' タイトル
        message.Subject = "【★ DCP2 ライセンス登録 ★】 " & user_Regist_Date & " ： " & txt_UserName_JP.Text & " 様"
        '
        '   登録情報  本文（半角）
        '
        message.Body = "【★ DCP2 ライセンス登録 ★】" & vbCr &
                       "----------------------------------------" & vbCr &
                       "ユーザー名：　　　　" & Chr(09) & txt_UserName_JP.Text & vbCr &
                       "メールアドレス：　　" & Chr(09) & txt_MailAddress_1.Text & vbCr &
                       "誕生月・日：　　　　" & Chr(09) & cmb_Birth_MM.Text & "月 " & cmb_Birth_DD.Text & "日" & vbCr &
                       "コンピュータ名：　　" & Chr(09) & user_ComputerName & vbCr &
                       "Cドライブ Vol-Ser： " & Chr(09) & user_HDD_VSNo & vbCr &
                       "ライセンスキー：　　" & Chr(09) & user_LicenseKey & vbCr &
                       "ライセンス登録日時：" & Chr(09) & user_Regist_Date & vbCr &
                       "----------------------------------------" & vbCr &
                       "Windows：     " & Chr(09) & cls_Common.myOSVersion.VersionString & vbCr &
                       "(OS Name)：" & Chr(09) & cls_Common.myOSName & vbCr &
                       "DCP2：        " & Chr(09) & cls_Common.str_App_Version & vbCr &
                       "----------------------------------------" & vbCr &
                       "■ 上の情報をＤＢに登録して下さい。"

        ' HTML形式で送信するならTrue、プレインテキストならFalse
        message.IsBodyHtml = False

        ' Uses port 587 with EnableSsl, and the 15-second timeout set below limits how long Send
        ' can block the form.
        sc.Host = "smtp.googlemail.com"
        sc.Port = 587
        sc.EnableSsl = True
        sc.DeliveryMethod = System.Net.Mail.SmtpDeliveryMethod.Network
        '認証方法（通常はFalse）
        sc.UseDefaultCredentials = False
        'ユーザー名とパスワード
        sc.Credentials = New System.Net.NetworkCredential("YOUR_SMTP_USER", "YOUR_SMTP_PASSWORD")
        '送信のタイムアウト（ミリ秒単位）
        sc.Timeout = 15000

        ' A failed send does not propagate. It sets frm_Main.is_Error_Exist and shows an error,
        ' and the caller carries on with the registry write.
        Try
            '送信
            sc.Send(message)
            cls_Common.prc_Msg_Info("北窓舎に登録情報を送信しました。" & vbCr & "ありがとうございました。")
        Catch ex As Exception
            frm_Main.is_Error_Exist = True
            cls_Common.prc_Msg_Error("メール送信ができませんでした。" & vbCr & "お手数ですが、次のアドレス宛にご連絡下さい。" & vbCr &
                                     "from_user@license-desk.example")
        Finally
            'メッセージを破棄する
            message.Dispose()
            ' The Finally block disposes both the message and the client, on success and failure
            ' alike.
            sc.Dispose()
        End Try
    End Sub
    '
    '===============================================================================
    '
    '   個別にデータ入力イベントとメッセージ表示用プロシジャ
    '
    '   氏名
    '   メール
    '   誕生月・日
    '
    '===============================================================================
    Private Sub txt_UserName_JP_Enter(sender As Object, e As EventArgs) Handles txt_UserName_JP.Enter      '氏名
        ' Each Enter handler puts a blue hint for its field into lbl_msg; typing in the name box
        ' clears the hint.
        lbl_msg.Text = "ライセンス購入時に指定された氏名を入力して下さい。"
        lbl_msg.ForeColor = Color.Blue
    End Sub
    Private Sub txt_UserName_JP_TextChanged(sender As Object, e As EventArgs) Handles txt_UserName_JP.TextChanged
        lbl_msg.Text = ""
    End Sub

    Private Sub txt_MailAddress_1_Enter(sender As Object, e As EventArgs) Handles txt_MailAddress_1.Enter   'メールアドレス（１行目）
        lbl_msg.Text = "ライセンス購入時に指定されたメールアドレスを入力して下さい。"
        lbl_msg.ForeColor = Color.Blue
    End Sub

    Private Sub txt_MailAddress_2_A_Enter(sender As Object, e As EventArgs) Handles txt_MailAddress_2_A.Enter   'メールアドレス（２行目にて入力、前半）
        lbl_msg.Text = "メールアドレスの前半（ @ の前）を入力して下さい。"
        lbl_msg.ForeColor = Color.Blue
    End Sub

    Private Sub txt_MailAddress_2_B_Enter(sender As Object, e As EventArgs) Handles txt_MailAddress_2_B.Enter   'メールアドレス（２行目にて入力、後半）
        lbl_msg.Text = "メールアドレスの後半（ @ の後）を入力して下さい。"
        lbl_msg.ForeColor = Color.Blue
    End Sub

    Private Sub cmb_Birth_MM_Enter(sender As Object, e As EventArgs) Handles cmb_Birth_MM.Enter       '誕生日「月」
        lbl_msg.Text = "ライセンス購入時に指定された誕生日の「月」を選択して下さい。"
        lbl_msg.ForeColor = Color.Blue

        cmb_Birth_MM.MaxDropDownItems = 12
    End Sub
    Private Sub cmb_Birth_MM_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmb_Birth_MM.SelectedIndexChanged
        ' Changing the month refills the day list: 29 days for 2, 30 for 4, 6, 9 and 11, and 31
        ' otherwise, compared against SelectedItem rather than the index. Clearing the items drops
        ' any chosen day, so the day must be picked again. is_Ignore_Event stays True during the
        ' refill so that cmb_Birth_DD_Enter skips its hint.
        frm_Main.is_Ignore_Event = True

        cmb_Birth_DD.Items.Clear()
        Select Case cmb_Birth_MM.SelectedItem
            Case 2
                For i As Integer = 1 To 29
                    cmb_Birth_DD.Items.Add(i.ToString)
                Next
                cmb_Birth_DD.MaxDropDownItems = 12
            Case 4, 6, 9, 11
                For i As Integer = 1 To 30
                    cmb_Birth_DD.Items.Add(i.ToString)
                Next
                cmb_Birth_DD.MaxDropDownItems = 12
            Case Else
                For i As Integer = 1 To 31
                    cmb_Birth_DD.Items.Add(i.ToString)
                Next
                cmb_Birth_DD.MaxDropDownItems = 12
        End Select

        frm_Main.is_Ignore_Event = False
    End Sub

    Private Sub cmb_Birth_DD_Enter(sender As Object, e As EventArgs) Handles cmb_Birth_DD.Enter     '誕生日「日」
        If frm_Main.is_Ignore_Event Then
            Exit Sub
        End If

        lbl_msg.Text = "ライセンス購入時に指定された誕生日の「日」を選択して下さい。"
        lbl_msg.ForeColor = Color.Blue
    End Sub
    '
    '===============================================================================
    '
    '   ライセンスキー入力テキストボックス
    '
    '===============================================================================
    Private Sub txt_Key_1_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_Key_1.KeyDown, txt_Key_2.KeyDown, txt_Key_3.KeyDown

        ' Space key presses in the three key boxes are marked as handled.
        If e.KeyCode = Keys.Space Then
            e.Handled = True
        End If

    End Sub      'キー

    Private Sub tbx_Key_1_Enter(sender As Object, e As EventArgs) Handles txt_Key_1.Enter, txt_Key_2.Enter, txt_Key_3.Enter      'キー
        lbl_msg.Text = "北窓舎より伝えられたライセンスキーを入力（英字は小文字でもＯＫ）"
        lbl_msg.ForeColor = Color.Blue
    End Sub
    Private Sub txt_Key_1_TextChanged(sender As Object, e As EventArgs) Handles txt_Key_1.TextChanged
        ' Each key box is forced to upper case. Assigning Text moves the caret, so Select puts it
        ' back at the end, and at four characters the focus jumps to the next box.
        txt_Key_1.Text = txt_Key_1.Text.ToUpper
        txt_Key_1.Select(txt_Key_1.Text.Length, 0)
        If txt_Key_1.Text.Length = 4 Then
            txt_Key_2.Focus()
        End If
    End Sub

    Private Sub txt_Key_2_TextChanged(sender As Object, e As EventArgs) Handles txt_Key_2.TextChanged
        txt_Key_2.Text = txt_Key_2.Text.ToUpper
        txt_Key_2.Select(txt_Key_2.Text.Length, 0)
        If Len(txt_Key_2.Text) = 4 Then
            txt_Key_3.Focus()
        End If
    End Sub

    Private Sub txt_Key_3_TextChanged(sender As Object, e As EventArgs) Handles txt_Key_3.TextChanged
        txt_Key_3.Text = txt_Key_3.Text.ToUpper
        txt_Key_3.Select(txt_Key_3.Text.Length, 0)

        ' Filling the last box runs the whole sequence: input check, expected-key build and
        ' comparison. A match enables the Registration button.
        If Len(txt_Key_3.Text) = 4 Then
            prc_Input_Check()
            If is_Input_OK Then
                prc_Create_LicenseKey()
                prc_License_Check()

            End If
        End If

    End Sub
    '
    '===============================================================================
    '
    '   マウスエンター／リーブ イベント
    '
    '===============================================================================
    Private Sub btn_Regist_MouseEnter(sender As Object, e As EventArgs) Handles btn_Regist.MouseEnter
        ' Hover colours come from frm_Main, so all three buttons share the same pair.
        btn_Regist.BackColor = frm_Main.color_MouseEnter
    End Sub

    Private Sub btn_Regist_MouseLeave(sender As Object, e As EventArgs) Handles btn_Regist.MouseLeave
        btn_Regist.BackColor = frm_Main.color_MouseLeave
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
End Class
