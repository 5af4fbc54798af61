Imports System.Globalization
Imports System.Net.Mail
Imports System.Text.RegularExpressions

''' <summary>
''' Form that gathers a name, an address typed twice (once whole, once as local part and domain) and
''' a message, checks them, and sends the message by SMTP to a fixed recipient with a copy to the
''' user.
''' </summary>
Public Class frm_SendMail

  ''' <summary>
  ''' Shared flag between fnc_IsValidEmail and fnc_DomainMapper: the mapper sets it when domain
  ''' conversion fails, and the caller reads it right after Regex.Replace.
  ''' </summary>
  Private is_Invalid_Address As Boolean = False

  Private Sub btn_Send_Click(sender As Object, e As EventArgs) Handles btn_Send.Click

    ' Every one of the five boxes must be non-empty; if any is blank, control goes to the error
    ' branch at the end.
    If IsDBNull(txt_UserName.Text) = False And txt_UserName.Text <> "" And
      IsDBNull(txt_address_1.Text) = False And txt_address_1.Text <> "" And
      IsDBNull(txt_Address_2_A.Text) = False And txt_Address_2_A.Text <> "" And
      IsDBNull(txt_Address_2_B.Text) = False And txt_Address_2_B.Text <> "" And
      IsDBNull(txt_Memo.Text) = False And txt_Memo.Text <> "" Then

      '### メールアドレスの一致チェック

      If txt_address_1.Text <> txt_Address_2_A.Text & "@" & txt_Address_2_B.Text Then

        cls_Common.prc_Msg_Error("メールアドレスが不一致です。" & Chr(13) &
                                 "同じ内容を入力してください。")

        ' Focus returns to the first address box so the user can retype it.
        txt_address_1.Select()

      Else

        '### メールアドレスの妥当性チェック

        If fnc_IsValidEmail(txt_address_1.Text) = False Then

          cls_Common.prc_Msg_Error("有効なメールアドレスではありません。" & Chr(13) &
                                   "入力された内容を見直してください。")

          txt_address_1.Select()

        Else

          ' Refresh repaints now, so this label shows before the synchronous send holds the UI
          ' thread for up to the 15-second timeout.
          lbl_Msg.Text = "メールを送信中です。10秒ほどお待ちください。"
          lbl_Msg.Visible = True
          Refresh()

          '### メールを送る。

          If IsDBNull(txt_Memo.Text) = True Then txt_Memo.Text = ""

          ' prc_Send_Mail reports success or failure in its own message box, so the form closes
          ' either way.
          prc_Send_Mail()
          Close()

        End If

      End If

    Else

      cls_Common.prc_Msg_Error("未入力の項目があります。" & Chr(13) &
                                "すべての項目に入力してください。")

      txt_address_1.Select()

    End If

  End Sub

  Private Sub btn_Cancel_Click(sender As Object, e As EventArgs) Handles btn_Cancel.Click
    Close()
  End Sub

  Private Sub btn_Help_Click(sender As Object, e As EventArgs) Handles btn_Help.Click
    '###################################################################
    '###  ［btn_Help_Click］ヘルプ／マニュアル
    '###################################################################

    '### ヘルプを表示する。

    frm_Main.myURI = "http://bravelor.example/software/manual\DCP2/00_manual_DCP2.html#frm_SendMail"
    ' The help address is stored on frm_Main and opened in the frm_WebBrowser form instance.
    frm_WebBrowser.WebBrowser1.Navigate(New System.Uri(frm_Main.myURI))
    frm_WebBrowser.Text = "DCP2  ヘルプ／マニュアル"
    frm_WebBrowser.Show()

  End Sub

  ''' <summary>
  ''' Builds the message with the user's address as both sender and CC, sets the SMTP client, then
  ''' sends synchronously. Any failure is turned into a message box, so nothing is thrown to the
  ''' caller.
  ''' </summary>
  Public Sub prc_Send_Mail()

    Dim myMail As New MailMessage()

    Dim mySmtpClient As New SmtpClient()

    ' 送信元のアドレスと表示名。
    Dim my_From As New MailAddress(txt_address_1.Text, txt_UserName.Text)

    '### From・To
    myMail.From = my_From
    ' The recipient is fixed and does not depend on input.
    myMail.To.Add("from_user@bravelor.example")

    '### CC
    ' CCを追加する。
    myMail.CC.Add(txt_address_1.Text)

    ' 件名と本文を設定する。
    '### 優先度
    myMail.Priority = MailPriority.High
    '### Subject
    myMail.Subject = "【 DCP2 連絡】 " & Format(Now, "yyyy-MM-dd") & " ： " & txt_UserName.Text & " 様"
    '### Body
    myMail.Body = "【 DCP 連絡】" & Chr(13) &
                  "----------------------------------------" & Chr(13) &
                  "お名前　：" & txt_UserName.Text & " 様" & Chr(13) &
                  "連絡事項：" & txt_Memo.Text


    ' HTMLメールかどうかを設定する。
    ' true の時、HTMLメール、false の時、テキストメール
    myMail.IsBodyHtml = False

    ' mySmtpClientオブジェクトに、送信に使うSMTPサーバーの情報を設定する。
    mySmtpClient.Host = "smtp.googlemail.com"
    ' Port 587 with EnableSsl makes the client upgrade the connection with STARTTLS before
    ' authenticating.
    mySmtpClient.Port = 587
    mySmtpClient.EnableSsl = True
    mySmtpClient.DeliveryMethod = SmtpDeliveryMethod.Network
    ' With default credentials off, the NetworkCredential set below is what the server sees.
    mySmtpClient.UseDefaultCredentials = False

    '###
    '### GoogleのSMTPでは、正確にはSMTP-AUTHにおける送信者認証が必要。
    '###
    mySmtpClient.Credentials = New Net.NetworkCredential("<SMTP_USER>", "<SMTP_PASSWORD>")

    ' タイムアウト時間を設定する。
    ' 十分な時間をとらないとエラーになる。
    mySmtpClient.Timeout = 15000

    ' メール送信
    Try
      ' Send blocks until it finishes, or throws once Timeout elapses.
      mySmtpClient.Send(myMail)

      MessageBox.Show("青空工房にメールを送信しました。" & Chr(13) &
                                 "ユーザー様にも CC でメールが届きます。" & Chr(13) & Chr(13) &
                                 "ご連絡いただき、ありがとうございました。")

    Catch ex As Exception
      ' Every exception type shows the same text, with a fallback address for contacting by hand.
      MessageBox.Show("メール送信ができませんでした。" & Chr(13) &
                                 "お手数ですが、次のアドレス宛にご連絡ください。" & Chr(13) &
                                 "from_user@bravelor.example")
    Finally
      ' Disposing in Finally releases the message and client on both the success and the failure
      ' path.
      myMail.Dispose()
      mySmtpClient.Dispose()
    End Try

  End Sub

  ''' <summary>
  ''' Two stages: first the domain is mapped to its ASCII (punycode) form, then the result is
  ''' matched against the address pattern. It returns False for an empty input, a domain that cannot
  ''' be mapped, a regex timeout or a failed match.
  ''' </summary>
  Function fnc_IsValidEmail(ByVal strIn As String) As Boolean

    ' The flag outlives each call, so it must be cleared before the mapper may set it.
    is_Invalid_Address = False

    ' Return true if strIn is in valid e-mail format.
    If String.IsNullOrEmpty(strIn) Then Return False
    'まず"@"が一つだけあって"."を含む、という想定で
    'ドメイン名をpunnycodeにする（これが妥当かどうかは疑問だが）
    Try
      ' The match starts at the first "@" that has text after it, so for "a@b@c" the domain passed
      ' to the mapper is "b@c".
      strIn = Regex.Replace(strIn, "(@)(.+)$", AddressOf fnc_DomainMapper _
                            , RegexOptions.None, TimeSpan.FromMilliseconds(200)
      )
      If is_Invalid_Address = True Then
        Return False
      End If
    Catch ex As RegexMatchTimeoutException
      Return False
    End Try
    ' Return true if strIn is in valid e-mail format.
    Try
      Return Regex.IsMatch(strIn, "^(?("")(""[^""]+?""@)|(([0-9a-z]((\.(?!\.))|[-!#\$%&'\*\+/=\" +
         "?\^`\{\}\|~\w])*)(?<=[0-9a-z])@))" +
         "(?(\[)(\[(\d{1,3}\.){3}\d{1,3}\])|(([0-9a-z][-\w]*[0-9a-z]*\.)+[a-z0-9]{2,17}))$", RegexOptions.IgnoreCase, TimeSpan.FromMilliseconds(250))
    Catch ex As RegexMatchTimeoutException
      Return False
    End Try
  End Function
  ''' <summary>
  ''' MatchEvaluator: group 1 is "@" and group 2 the domain. When GetAscii throws ArgumentException,
  ''' the flag is raised and the domain is kept unchanged.
  ''' </summary>
  Private Function fnc_DomainMapper(match As Match) As String
    ' IdnMapping class with default property values.
    Dim idn As New IdnMapping()
    Dim domainName As String = match.Groups(2).Value
    Try
      domainName = idn.GetAscii(domainName)
    Catch ae As ArgumentException
      is_Invalid_Address = True
    End Try
    Return match.Groups(1).Value & domainName
  End Function

  Private Sub frm_SendMail_Load(sender As Object, e As EventArgs) Handles Me.Load

    '### メール送信中でない状態

    lbl_Msg.Visible = False

    '### キーイベントのキャッチ
    '###   ［ESC］の押下を検知する

    KeyPreview = True
    ' KeyPreview lets the form see keys before the focused control. Enter then moves to the next
    ' control, and Shift+Enter to the previous one.
    AddHandler KeyDown, AddressOf frm_SendMail_KeyDown

  End Sub

  Private Sub frm_SendMail_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

    ' The main form's opacity is restored on every close, whether by sending, cancelling or the
    ' window frame.
    frm_Main.Opacity = 1

  End Sub

  Private Sub frm_SendMail_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

    If e.KeyCode = Keys.Enter Then
      Me.ProcessTabKey(Not e.Shift)
      e.Handled = True
    End If

  End Sub

  Private Sub txt_address_1_KeyPress(sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_address_1.KeyPress

    ' Typed spaces are swallowed; pasted text does not raise KeyPress.
    If e.KeyChar = " " Then
      e.Handled = True
    End If

  End Sub

  Private Sub txt_Address_2_A_KeyPress(sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Address_2_A.KeyPress

    If e.KeyChar = " " Then
      e.Handled = True
    End If

  End Sub

  ''' <summary>
  ''' Handles the same event as the handler above, so both run on each keypress with the same
  ''' effect.
  ''' </summary>
  Private Sub txt_Address_2_KeyPress(sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Address_2_A.KeyPress

    If e.KeyChar = " " Then
      e.Handled = True
    End If

  End Sub

  Private Sub txt_Address_2_B_KeyPress(sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Address_2_B.KeyPress

    If e.KeyChar = " " Then
      e.Handled = True
    End If

  End Sub

  Private Sub txt_Memo_KeyPress(sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Memo.KeyPress

    ' A carriage return in the memo puts focus back on the memo box.
    If e.KeyChar = Chr(13) Then txt_Memo.Focus()

  End Sub

  ''' <summary>
  ''' Hover colours come from frm_Main, so all three buttons share one scheme.
  ''' </summary>
  Private Sub btn_Send_MouseEnter(sender As Object, e As EventArgs) Handles btn_Send.MouseEnter

    '### カーソルがボタンに乗った時の背景色
    btn_Send.BackColor = frm_Main.color_MouseEnter

  End Sub

  Private Sub btn_Send_MouseLeave(sender As Object, e As EventArgs) Handles btn_Send.MouseLeave

    '### カーソルがボタンからはなれた時の背景色
    btn_Send.BackColor = frm_Main.color_MouseLeave

  End Sub

  Private Sub btn_Cancel_MouseEnter(sender As Object, e As EventArgs) Handles btn_Cancel.MouseEnter

    '### カーソルがボタンに乗った時の背景色
    btn_Cancel.BackColor = frm_Main.color_MouseEnter

  End Sub

  Private Sub btn_Cancel_MouseLeave(sender As Object, e As EventArgs) Handles btn_Cancel.MouseLeave

    '### カーソルがボタンからはなれた時の背景色
    btn_Cancel.BackColor = frm_Main.color_MouseLeave

  End Sub

  Private Sub btn_Help_MouseEnter(sender As Object, e As EventArgs) Handles btn_Help.MouseEnter

    '### カーソルがボタンに乗った時の背景色
    btn_Help.BackColor = frm_Main.color_MouseEnter

  End Sub

  Private Sub btn_Help_MouseLeave(sender As Object, e As EventArgs) Handles btn_Help.MouseLeave

    '### カーソルがボタンからはなれた時の背景色
    btn_Help.BackColor = frm_Main.color_MouseLeave

  End Sub

End Class
