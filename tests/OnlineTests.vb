Imports Microsoft.Win32

''' <summary>Live update and the contact mail, against the stand-ins of stubs/.</summary>
Public Class OnlineTests
    ''' <summary>The program folder with DCP2.exe, as live update replaces it.</summary>
    Private Shared Function InstallFolder() As String
        Dim folder As String = Pictures.NewFolder()
        File.WriteAllText(Path.Combine(folder, "DCP2.exe"), "old program")
        ' The install path is set through Ui.Run, on the form's thread; the asserts after the
        ' update look for DCP2_Old.exe and DCP2_New.exe in this same folder.
        Ui.Run(Sub() Ui.Forms.cls_Common.str_Install_Path = folder)
        Return folder
    End Function

    ''' <summary>
    ''' The handler is registered before the click so that it is in place when the form opens. It
    ''' returns the message label and the update button's Enabled state joined by "|", for example
    ''' "...|False". If the form never showed, it returns Nothing. Callers read the result right
    ''' after Ui.Click, so they rely on the handler having run by then.
    ''' </summary>
    Private Shared Function OpenLiveUpdate(Optional click As Boolean = False) As String
        Dim shown As String = Nothing
        Ui.WhenShown(Of frm_LiveUpdate)(Sub(f)
                                            shown = f.lbl_msg.Text & "|" & f.btn_Execute_Update.Enabled
                                            ' The update is started while the form is still open,
                                            ' and the form is closed only afterwards.
                                            If click Then f.btn_Execute_Update.PerformClick()
                                            f.Close()
                                        End Sub)
        Ui.Click(Ui.Main.btn_LiveUpdate)
        Return shown
    End Function

    <Fact>
    Public Sub ANewerVersion_IsOffered_AndTheRunReplacesTheProgram()
        Ui.Start()
        Dim folder As String = InstallFolder()
        ' The "new version" is a program that runs and ends: the update site itself, without arguments.
        Dim site = Ui.StartStandIn("UpdateSite", Ui.ProxyPort.ToString(), "9.9.9.9", Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "UpdateSite.exe"))
        Try
            Assert.StartsWith("アップデートできます。", OpenLiveUpdate(click:=True))
        Finally
            ' Kill sits in Finally so that the site process ends even when an assertion fails.
            ' WaitForExit then makes sure it has gone before the test goes on.
            site.Kill()
            site.WaitForExit()
        End Try
        ' The replaced program is kept as DCP2_Old.exe with its old contents, and no DCP2_New.exe
        ' is left behind.
        Assert.Equal("old program", File.ReadAllText(Path.Combine(folder, "DCP2_Old.exe")))
        Assert.False(File.Exists(Path.Combine(folder, "DCP2_New.exe")))
        Assert.StartsWith("ライブアップデートが完了しました。", Ui.Messages.Last())
        ' OpenSubKey returns Nothing when the key is absent, and then GetValue fails the test with
        ' an exception instead of an assertion.
        Using key = Registry.CurrentUser.OpenSubKey("Software\Microsoft\JaltazoDcp2")
            Assert.Equal("9.9.9.9", key.GetValue("App_Version"))
        End Using
    End Sub

    <Fact>
    Public Sub TheSameVersion_IsUpToDate()
        Ui.Start()
        InstallFolder()
        ' The version file ends with a line break.
        Dim site = Ui.StartStandIn("UpdateSite", Ui.ProxyPort.ToString(), Ui.Forms.cls_Common.str_App_Version & vbCrLf, "none")
        Try
            ' This matches only if the trailing line break of the reported version is ignored.
            ' "|False" means the update button stays disabled.
            Assert.Equal("最新版（Ver. " & Ui.Forms.cls_Common.str_App_Version & "）をお使いです。" & vbCr & "アップデートする必要はありません。|False", OpenLiveUpdate())
        Finally
            site.Kill()
            site.WaitForExit()
        End Try
    End Sub

    <Fact>
    Public Sub WithoutTheServer_ItAsksToRetry_AndAFailedDownloadOpensTheMailForm()
        Ui.Start()
        Dim folder As String = InstallFolder()
        ' Declining the retry ends the check; no version is asked for.
        OpenLiveUpdate()
        ' Single also checks that the failed check showed exactly one message box.
        Assert.StartsWith("インターネットに接続されていないか", Ui.Messages.Single())

        Dim mailForm As Boolean = False
        ' The handler goes in before the update runs, because the failed download is what opens
        ' the mail form.
        Ui.WhenShown(Of frm_SendMail)(Sub(f)
                                          mailForm = True
                                          f.Close()
                                      End Sub)
        ' missing.exe is not there to hand out, so the download fails.
        Dim site = Ui.StartStandIn("UpdateSite", Ui.ProxyPort.ToString(), "9.9.9.9", "missing.exe")
        Try
            OpenLiveUpdate(click:=True)
        Finally
            site.Kill()
            site.WaitForExit()
        End Try
        Assert.StartsWith("最新版をダウンロードできませんでした。", Ui.Messages.Last())
        Assert.True(mailForm)
        ' After the failed download the installed program is still in place.
        Assert.True(File.Exists(Path.Combine(folder, "DCP2.exe")))
    End Sub

    <Fact>
    Public Sub TheMailForm_ChecksItsFields_AndDimsTheMainWindowWhileOpen()
        Ui.Start()
        Dim opacity As Double
        Ui.WhenShown(Of frm_SendMail)(Sub(f)
                                          ' Opacity is read while the mail form is open, so that
                                          ' it can be compared with the value after it closes.
                                          opacity = Ui.Main.Opacity
                                          f.txt_UserName.Text = "山田"
                                          f.txt_address_1.Text = "taro@example.com"
                                          f.txt_Address_2_A.Text = "taro"
                                          f.txt_Address_2_B.Text = "example.com"
                                          ' The first send has an empty memo.
                                          f.btn_Send.PerformClick()
                                          f.txt_Memo.Text = "質問です"
                                          f.txt_Address_2_B.Text = "example.org"
                                          ' The memo is now filled, but the second address differs
                                          ' from the first (example.org against example.com).
                                          f.btn_Send.PerformClick()
                                          ' Both addresses now agree, since "taro@" and
                                          ' "example.org" make the same text as the first box, but
                                          ' the doubled "@" makes them invalid.
                                          f.txt_address_1.Text = "taro@@example.org"
                                          f.txt_Address_2_A.Text = "taro@"
                                          f.btn_Send.PerformClick()
                                          f.btn_Cancel.PerformClick()
                                      End Sub)
        Ui.Click(Ui.Main.btn_SendMail)
        Assert.True(opacity < 1)
        Assert.Equal(1.0, Ui.Main.Opacity)
        ' Only the first line of each message, up to the CR, is compared. Exactly these three
        ' messages, in this order, means that no send succeeded.
        Assert.Equal({"未入力の項目があります。", "メールアドレスが不一致です。", "有効なメールアドレスではありません。"},
                     Ui.Messages.Select(Function(m) m.Split(ChrW(13))(0)))
    End Sub

    ''' <summary>Runs a command of this machine and waits for it.</summary>
    Private Shared Sub Shell(command As String, arguments As String)
        ' All of stderr is read before WaitForExit, so the child cannot block on a full pipe. The
        ' output is thrown away.
        Using p = Process.Start(New ProcessStartInfo(command, arguments) With {.UseShellExecute = False, .RedirectStandardError = True})
            p.StandardError.ReadToEnd()
            p.WaitForExit()
        End Using
    End Sub

    ''' <summary>Decodes quoted-printable UTF-8 text.</summary>
    Private Shared Function QuotedPrintable(encoded As String) As String
        Dim bytes As New List(Of Byte)
        ' Soft line breaks are removed first. The callers have already stripped CR, so only "="
        ' plus LF is left to remove.
        encoded = encoded.Replace("=" & vbLf, "")
        Dim i As Integer = 0
        While i < encoded.Length
            ' A "=" needs two more characters after it to count as an escape, so a "=" near the
            ' very end stays as text. Convert.ToByte throws on characters that are not hex.
            If encoded(i) = "="c AndAlso i + 2 < encoded.Length Then
                bytes.Add(Convert.ToByte(encoded.Substring(i + 1, 2), 16))
                i += 3
            Else
                ' Other characters are added as their UTF-8 bytes, and all bytes are decoded
                ' together at the end. A multi-byte character spread over several "=XX" escapes
                ' therefore comes out whole.
                bytes.AddRange(Text.Encoding.UTF8.GetBytes(encoded(i)))
                i += 1
            End If
        End While
        Return Text.Encoding.UTF8.GetString(bytes.ToArray())
    End Function

    ''' <summary>Decodes the "=?utf-8?B?...?=" and "=?utf-8?Q?...?=" words of a mail header.</summary>
    Private Shared Function DecodeHeader(header As String) As String
        ' The \s* after "?=" swallows the space between neighbouring encoded words, so a folded
        ' subject joins up without gaps. In Q words "_" stands for a space, so it is replaced
        ' before decoding. Words in charsets other than utf-8 are left as they are.
        Return Text.RegularExpressions.Regex.Replace(header, "=\?utf-8\?([BQ])\?([^?]*)\?=\s*",
            Function(m) If(m.Groups(1).Value.ToUpper() = "B", Text.Encoding.UTF8.GetString(Convert.FromBase64String(m.Groups(2).Value)), QuotedPrintable(m.Groups(2).Value.Replace("_", " "))),
            Text.RegularExpressions.RegexOptions.IgnoreCase)
    End Function

    <Fact>
    Public Sub AFilledMailForm_IsSentThroughTheMailServer()
        Ui.Start()
        ' A certificate for the server name, trusted in this run's home folder (the checked recipe).
        Dim pem As String = Path.Combine(Ui.Home, "smtp.pem"), key As String = Path.Combine(Ui.Home, "smtp.key"), pfx As String = Path.Combine(Ui.Home, "smtp.pfx")
        ' The certificate is self-signed for the server name, with both CN and subjectAltName,
        ' lasts two days, and has an unencrypted key (-nodes).
        Shell("openssl", $"req -x509 -newkey rsa:2048 -nodes -days 2 -subj /CN=smtp.googlemail.com -addext subjectAltName=DNS:smtp.googlemail.com -keyout ""{key}"" -out ""{pem}""")
        ' The key and certificate are bundled into the .pfx that the mail server process receives,
        ' with an empty password.
        Shell("openssl", $"pkcs12 -export -keypbe PBE-SHA1-3DES -certpbe PBE-SHA1-3DES -macalg sha1 -passout pass: -inkey ""{key}"" -in ""{pem}"" -out ""{pfx}""")
        ' Mono's TLS reads the trusted certificates of the home the process started with.
        Dim trust As New ProcessStartInfo("cert-sync", $"--quiet --user ""{pem}""") With {.UseShellExecute = False}
        ' HOME is set to the parent of this process's ApplicationData folder. cert-sync then
        ' writes into the store that this test process reads.
        trust.EnvironmentVariables("HOME") = Path.GetDirectoryName(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData))
        Process.Start(trust).WaitForExit()
        Dim inbox As String = Path.Combine(Ui.Home, "inbox")
        ' The server is given the folder it writes received mail into and the .pfx for its TLS.
        Dim server = Ui.StartStandIn("MailServer", inbox, pfx)
        Try
            Ui.WhenShown(Of frm_SendMail)(Sub(f)
                                              f.txt_UserName.Text = "山田"
                                              f.txt_address_1.Text = "taro@example.com"
                                              f.txt_Address_2_A.Text = "taro"
                                              f.txt_Address_2_B.Text = "example.com"
                                              f.txt_Memo.Text = "印刷について質問です"
                                              f.btn_Send.PerformClick()
                                          End Sub)
            Ui.Click(Ui.Main.btn_SendMail)
        Finally
            server.Kill()
        End Try
        Assert.StartsWith("青空工房にメールを送信しました。", Ui.Messages.Single())
        ' CR is removed so that the header regex and the blank-line search below only have to deal
        ' with LF.
        Dim mail As String = File.ReadAllText(Directory.GetFiles(inbox).Single()).Replace(vbCr, "")
        ' The envelope holds two recipients, the fixed address and the user's own address. The
        ' user's address is also in the Cc header.
        Assert.Contains("RCPT TO:<from_user@bravelor.example>", mail)
        Assert.Contains("RCPT TO:<taro@example.com>", mail)
        Assert.Contains("Cc: taro@example.com", mail)
        ' With Multiline, ^ anchors at the Subject line, and the repeated group also takes the
        ' folded continuation lines that begin with whitespace.
        Dim subject As String = DecodeHeader(Text.RegularExpressions.Regex.Match(mail, "^Subject: (.*(\r?\n\s.*)*)", Text.RegularExpressions.RegexOptions.Multiline).Groups(1).Value)
        ' The date is today's, and the LFs left by folding are removed before comparing.
        Assert.Equal("【 DCP2 連絡】 " & Format(Now, "yyyy-MM-dd") & " ： 山田 様", subject.Replace(vbLf, ""))
        ' The body starts after the first blank line following Subject:, and +2 skips its two LFs.
        Dim body As String = mail.Substring(mail.IndexOf(vbLf & vbLf, mail.IndexOf("Subject:")) + 2).Trim()
        ' The body is decoded according to whichever transfer encoding appears anywhere in the
        ' mail.
        If mail.Contains("Content-Transfer-Encoding: base64") Then body = Text.Encoding.UTF8.GetString(Convert.FromBase64String(body))
        If mail.Contains("Content-Transfer-Encoding: quoted-printable") Then body = QuotedPrintable(body)
        Assert.Contains("連絡事項：印刷について質問です", body)
    End Sub
End Class
