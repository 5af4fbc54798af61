Imports Microsoft.Win32

''' <summary>Live update and the contact mail, against the stand-ins of stubs/.</summary>
Public Class OnlineTests
    ''' <summary>The program folder with DCP2.exe, as live update replaces it.</summary>
    Private Shared Function InstallFolder() As String
        Dim folder As String = Pictures.NewFolder()
        File.WriteAllText(Path.Combine(folder, "DCP2.exe"), "old program")
        Ui.Run(Sub() Ui.Forms.cls_Common.str_Install_Path = folder)
        Return folder
    End Function

    Private Shared Function OpenLiveUpdate(Optional click As Boolean = False) As String
        Dim shown As String = Nothing
        Ui.WhenShown(Of frm_LiveUpdate)(Sub(f)
                                            shown = f.lbl_msg.Text & "|" & f.btn_Execute_Update.Enabled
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
            site.Kill()
        End Try
        Assert.Equal("old program", File.ReadAllText(Path.Combine(folder, "DCP2_Old.exe")))
        Assert.False(File.Exists(Path.Combine(folder, "DCP2_New.exe")))
        Assert.StartsWith("ライブアップデートが完了しました。", Ui.Messages.Last())
        Using key = Registry.CurrentUser.OpenSubKey("Software\Microsoft\JaltazoDcp2")
            Assert.Equal("9.9.9.9", key.GetValue("App_Version"))
        End Using
    End Sub

    <Fact>
    Public Sub TheSameVersion_IsUpToDate()
        Ui.Start()
        InstallFolder()
        Dim site = Ui.StartStandIn("UpdateSite", Ui.ProxyPort.ToString(), Ui.Forms.cls_Common.str_App_Version, "none")
        Try
            Assert.Equal("最新版（Ver. " & Ui.Forms.cls_Common.str_App_Version & "）をお使いです。" & vbCr & "アップデートする必要はありません。|False", OpenLiveUpdate())
        Finally
            site.Kill()
        End Try
    End Sub

    <Fact>
    Public Sub WithoutTheServer_ItAsksToRetry_AndAFailedDownloadOpensTheMailForm()
        Ui.Start()
        Dim folder As String = InstallFolder()
        OpenLiveUpdate()
        Assert.StartsWith("インターネットに接続されていないか", Ui.Messages(0))
        Assert.StartsWith("サーバーからバージョン情報を取得できませんでした。", Ui.Messages(1))

        Dim mailForm As Boolean = False
        Ui.WhenShown(Of frm_SendMail)(Sub(f)
                                          mailForm = True
                                          f.Close()
                                      End Sub)
        Dim site = Ui.StartStandIn("UpdateSite", Ui.ProxyPort.ToString(), "9.9.9.9", "missing.exe")
        Try
            OpenLiveUpdate(click:=True)
        Finally
            site.Kill()
        End Try
        Assert.StartsWith("最新版をダウンロードできませんでした。", Ui.Messages.Last())
        Assert.True(mailForm)
        Assert.True(File.Exists(Path.Combine(folder, "DCP2.exe")))
    End Sub

    <Fact>
    Public Sub TheMailForm_ChecksItsFields_AndDimsTheMainWindowWhileOpen()
        Ui.Start()
        Dim opacity As Double
        Ui.WhenShown(Of frm_SendMail)(Sub(f)
                                          opacity = Ui.Main.Opacity
                                          f.txt_UserName.Text = "山田"
                                          f.txt_address_1.Text = "taro@example.com"
                                          f.txt_Address_2_A.Text = "taro"
                                          f.txt_Address_2_B.Text = "example.com"
                                          f.btn_Send.PerformClick()
                                          f.txt_Memo.Text = "質問です"
                                          f.txt_Address_2_B.Text = "example.org"
                                          f.btn_Send.PerformClick()
                                          f.txt_address_1.Text = "taro@@example.org"
                                          f.txt_Address_2_A.Text = "taro@"
                                          f.btn_Send.PerformClick()
                                          f.btn_Cancel.PerformClick()
                                      End Sub)
        Ui.Click(Ui.Main.btn_SendMail)
        Assert.True(opacity < 1)
        Assert.Equal(1.0, Ui.Main.Opacity)
        Assert.Equal({"未入力の項目があります。", "メールアドレスが不一致です。", "有効なメールアドレスではありません。"},
                     Ui.Messages.Select(Function(m) m.Split(ChrW(13))(0)))
    End Sub
End Class
