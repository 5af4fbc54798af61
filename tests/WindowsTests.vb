Imports Microsoft.Win32

''' <summary>Settings, export, information, licence registration, trial and help.</summary>
Public Class WindowsTests
    ''' <summary>
    ''' Registry key read by RegistryValue and written by the trial test.
    ''' </summary>
    Private Const SubKey As String = "Software\Microsoft\JaltazoDcp2"

    ''' <summary>
    ''' Opens the key read-only on each call and closes it through Using before the value is
    ''' returned; a name that is not set gives Nothing.
    ''' </summary>
    Private Shared Function RegistryValue(name As String) As Object
        Using key = Registry.CurrentUser.OpenSubKey(SubKey)
            Return key.GetValue(name)
        End Using
    End Function

    <Fact>
    Public Sub Settings_AreSaved_ShownInTheMainWindow_AndReadBackAtTheNextStart()
        Ui.Start()
        ' FileToOpen names the file expected as Start_Image once Manual is picked, and it is
        ' written first so that the file exists.
        Ui.FileToOpen = Path.Combine(Ui.Home, "start.jpg")
        Pictures.WriteJpeg(Ui.FileToOpen, 64, 48)
        Dim afterAuto As String = Nothing
        ' The handler drives frm_Settings step by step; the registry and main window are checked
        ' after it ends, and a restart then checks that the values are read back.
        Ui.WhenShown(Of frm_Settings)(Sub(f)
                                          ' Manual, back to Auto, then Manual again, each taken.
                                          f.rbt_StartImage_Manual.Checked = True
                                          f.rbt_StartImage_Auto.Checked = True
                                          ' afterAuto records str_Start_Image right after the
                                          ' switch to Auto, and it must read "Auto".
                                          afterAuto = f.str_Start_Image
                                          ' A refused save leaves the window working: the start image is still picked.
                                          f.txt_Resize_Ratio.Text = "150"
                                          ' 150 is above the 99 % limit, so this save is refused
                                          ' with the only message of the test.
                                          f.btn_Save.PerformClick()
                                          f.rbt_StartImage_Manual.Checked = True
                                          f.txt_Resize_Ratio.Text = "40"
                                          f.txt_Resize_Pixel.Text = "1200"
                                          f.rbt_Desktop_ShortCut_No.Checked = True
                                          f.cmb_Image_Quality.Text = "50 %"
                                          ' The second save carries ratio 40, pixel 1200, no
                                          ' shortcut and 50 % quality.
                                          f.btn_Save.PerformClick()
                                      End Sub)
        Ui.Click(Ui.Main.btn_Settings)
        ' Single shows that the accepted save raised no message; the text asks for a ratio of 99%
        ' or less.
        Assert.Equal("縮小率を 99% 以下にしてください。", Ui.Messages.Single())
        Assert.Equal("Auto", afterAuto)
        Assert.Equal(Ui.FileToOpen, RegistryValue("Start_Image"))
        ' The expected Integer 40 only equals a number, so Resize_Ratio must be stored as a number
        ' and not as text.
        Assert.Equal(40, RegistryValue("Resize_Ratio"))
        Assert.Equal("No", RegistryValue("Desktop_Shortcut"))
        ' The main window's ratio box shows the saved 40 at once.
        Assert.Equal("40", Ui.Main.cmb_Resize_Ratio.Text)

        ' The shortcut is deleted before the restart, and with Desktop_Shortcut "No" it must not
        ' be made again.
        File.Delete(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory), "DCP2.lnk"))
        Ui.Start(freshRegistry:=False)
        Assert.Equal({"40", "1200"}, {Ui.Forms.frm_Settings.txt_Resize_Ratio.Text, Ui.Main.cmb_Resize_Pixel.Text})
        Assert.Equal(0.5F, Ui.Main.Image_Quality)
        Assert.False(File.Exists(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory), "DCP2.lnk")))
    End Sub

    ''' <summary>
    ''' Each row sets one value just past its limit: ratio 100 over 99, pixel 9601 over 9600, file
    ''' size 99 under 100 KB.
    ''' </summary>
    <Theory>
    <InlineData("Ratio", "100", "縮小率を 99% 以下にしてください。")>
    <InlineData("Pixel", "9601", "ピクセル数を 9600 以下にしてください。")>
    <InlineData("FileSize", "99", "ファイルサイズを 100KB 以上にしてください。")>
    Public Sub ASettingOutsideItsLimit_IsRefused(field As String, value As String, message As String)
        Ui.Start()
        Ui.WhenShown(Of frm_Settings)(Sub(f)
                                          Select Case field
                                              Case "Ratio" : f.txt_Resize_Ratio.Text = value
                                              Case "Pixel" : f.txt_Resize_Pixel.Text = value
                                              Case "FileSize" : f.txt_Resize_FileSize.Text = value
                                          End Select
                                          f.btn_Save.PerformClick()
                                          f.Close()
                                      End Sub)
        Ui.Click(Ui.Main.btn_Settings)
        Assert.Equal(message, Ui.Messages.Single())
        ' The refused value is never written, so Resize_ plus the field name keeps 0.
        Assert.Equal(0, RegistryValue("Resize_" & field))
        ' is_Ignore_Event must be False again after a refused save and the window's closing.
        Assert.False(Ui.Main.is_Ignore_Event)
    End Sub

    <Fact>
    Public Sub Export_WritesTheFileListAsCsvXmlAndHtml()
        Dim folder As String = Pictures.NewFolder()
        ' The two names carry the characters each format has to handle: a comma and an ampersand,
        ' then angle brackets.
        Pictures.WriteJpeg(Path.Combine(folder, "x,y&z.jpg"), 40, 30)
        Pictures.WriteJpeg(Path.Combine(folder, "p<1>.jpg"), 40, 30, Pictures.CameraTags())
        Ui.Start()
        Ui.OpenFolder(folder)
        Ui.WhenShown(Of frm_Export)(Sub(f)
                                        For Each rbt In {f.rbt_CSV, f.rbt_XML, f.rbt_HTML}
                                            rbt.Checked = True
                                            f.btn_Export.PerformClick()
                                        Next
                                        f.Close()
                                    End Sub)
        Ui.Click(Ui.Main.btn_Export)
        ' One message per export gives three; the files go into DCP_Export under the folder, named
        ' after today's date.
        Assert.Equal(3, Ui.Messages.Count)
        Dim baseName As String = Path.Combine(folder, "DCP_Export", Format(Now, "yyyy-MM-dd"))

        Dim csv = File.ReadAllLines(baseName & ".csv")
        Assert.StartsWith("f_00_path,f_01_FileName,f_02_FileSize,", csv(0))
        ' A header plus one row per picture, with p<1>.jpg sorted before x,y&z.jpg.
        Assert.Equal(3, csv.Length)
        Assert.StartsWith(folder & ",p<1>.jpg,", csv(1))
        Assert.Contains(",DCP Camera,Model 7,200,1/125,F2.8,50.0mm,75mm,", csv(1))
        ' The comma is dropped from the name in the CSV, giving xy&z.jpg, so the row still splits
        ' into exactly 31 fields.
        Assert.StartsWith(folder & ",xy&z.jpg,", csv(2))
        Assert.Equal(31, csv(2).Split(","c).Length)

        Dim xml = XDocument.Load(baseName & ".xml")
        ' XML keeps the names as written, while the raw file shows & as &amp;.
        Assert.Equal({"p<1>.jpg", "x,y&z.jpg"}, xml.Root.Elements("File").Select(Function(e) e.Element("f_01_FileName").Value))
        Assert.Contains("x,y&amp;z.jpg", File.ReadAllText(baseName & ".xml"))

        Dim html = File.ReadAllText(baseName & ".html")
        ' HTML escapes <, > and &, and the space in the make becomes &nbsp;.
        Assert.Contains("<td>p&lt;1&gt;.jpg</td>", html)
        Assert.Contains("<td>x,y&amp;z.jpg</td>", html)
        Assert.Contains("<td>DCP&nbsp;Camera</td>", html)
    End Sub

    <Fact>
    Public Sub Information_ListsThisMachinesOsCpuMemoryAndDrives()
        Ui.Start()
        Dim rows As New List(Of String)
        Ui.WhenShown(Of frm_Infomation)(Sub(f)
                                            For Each grid In {f.dgv_OS, f.dgv_Hardware}
                                                For Each row As DataGridViewRow In grid.Rows
                                                    rows.Add(row.Cells(0).Value & "=" & row.Cells(1).Value)
                                                Next
                                            Next
                                            f.Close()
                                        End Sub)
        Ui.Click(Ui.Main.btn_Infomation)
        ' The expected OS name is PRETTY_NAME from /etc/os-release with its quotes trimmed, so the
        ' test needs a Linux host with that file and /proc/cpuinfo.
        Dim osName = File.ReadAllLines("/etc/os-release").First(Function(l) l.StartsWith("PRETTY_NAME=")).Split("="c)(1).Trim(""""c)
        Assert.Contains("ＯＳ=" & osName, rows)
        Dim cpu = File.ReadAllLines("/proc/cpuinfo").First(Function(l) l.StartsWith("model name")).Split(":"c)(1).Trim()
        Assert.Contains(rows, Function(r) r.StartsWith("ＣＰＵ=" & cpu))
        ' Rows are matched by label: memory must end in " GB ）", and the drive row must name "/"
        ' as a fixed disk (固定ディスク) with a capacity entry.
        Assert.Contains(rows, Function(r) r.StartsWith("メモリー=") AndAlso r.EndsWith(" GB ）"))
        Assert.Contains(rows, Function(r) r.StartsWith("ドライブ=(/)   固定ディスク") AndAlso r.Contains("容量="))
    End Sub

    <Fact>
    Public Sub LicenceRegistration_ChecksEachInput_AndRefusesAWrongKey()
        Ui.Start()
        Dim status As String = Nothing
        Ui.WhenShown(Of frm_License_Regist)(Sub(f)
                                                ' regist fills the name and both mail fields,
                                                ' splitting the second address at "@" into its two
                                                ' boxes, then clicks Regist.
                                                Dim regist = Sub(name As String, mail1 As String, mail2 As String)
                                                                 f.txt_UserName_JP.Text = name
                                                                 f.txt_MailAddress_1.Text = mail1
                                                                 f.txt_MailAddress_2_A.Text = mail2.Split("@"c)(0)
                                                                 f.txt_MailAddress_2_B.Text = mail2.Split("@"c)(1)
                                                                 f.btn_Regist.PerformClick()
                                                             End Sub
                                                ' Six attempts, each with one wrong input: a
                                                ' one-character name, a Latin letter in the name, no
                                                ' "@" in the first address, two different addresses,
                                                ' a doubled dot, then valid input with no birth
                                                ' month or day.
                                                regist("山", "taro@example.com", "taro@example.com")
                                                regist("山田X", "taro@example.com", "taro@example.com")
                                                regist("山田", "taro.example.com", "taro@example.com")
                                                regist("山田", "taro@example.com", "taro@example.org")
                                                regist("山田", "ta..ro@example.com", "ta..ro@example.com")
                                                regist("山田", "taro@example.com", "taro@example.com")
                                                f.cmb_Birth_MM.SelectedIndex = 4
                                                f.cmb_Birth_DD.SelectedIndex = 9
                                                f.txt_Key_1.Text = "ABCD"
                                                f.txt_Key_2.Text = "EFGH"
                                                f.txt_Key_3.Text = "JKLM"
                                                status = f.lbl_msg.Text & "|" & f.btn_Regist.Enabled
                                                f.Close()
                                            End Sub)
        Ui.Click(Ui.Main.btn_License_Regist)
        ' Messages are compared by their text up to the first carriage return, ChrW(13), so
        ' multi-line ones need only their opening line; the order follows the six attempts.
        Assert.Equal({"ユーザー名が未入力、または１文字です。", "ユーザー名に漢字・ひらがな・カタカナ以外が含まれています。",
                      "メールアドレス（１行目）が正しくありません。", "メールアドレスが未入力か、あるいは",
                      "メールアドレスが正しい形式ではありません。", "誕生の月・日が未入力です。"},
                     Ui.Messages.Select(Function(m) m.Split(ChrW(13))(0)))
        ' After the three key parts are typed, lbl_msg shows the wrong-key text and Regist stays
        ' disabled.
        Assert.Equal("入力されたキーが正しくありません。ご確認下さい。|False", status)
        Assert.Equal("Trial", RegistryValue("License_Key"))
    End Sub

    <Theory>
    <InlineData(29, False)>
    <InlineData(31, True)>
    Public Sub TheTrial_EndsAfter30Days_AndThenNoFolderCanBeChosen(daysAgo As Integer, over As Boolean)
        Dim folder As String = Pictures.SampleFolder()
        Ui.Start()
        ' A new version restarts the trial once, and the version it writes is the one read next time.
        Using key = Registry.CurrentUser.OpenSubKey(SubKey, True)
            ' With an older App_Version and First_Run 40 days back, the trial must not be over,
            ' and the current str_App_Version must be stored.
            key.SetValue("App_Version", "0.9.0.0")
            key.SetValue("First_Run", Format(Date.Now.AddDays(-40), "yyyy/MM/dd HH:mm"))
        End Using
        Ui.Start(freshRegistry:=False)
        Assert.False(Ui.Main.is_Trial_Over)
        Assert.Equal(Ui.Forms.cls_Common.str_App_Version, RegistryValue("App_Version"))
        Using key = Registry.CurrentUser.OpenSubKey(SubKey, True)
            ' First_Run is now set daysAgo back, and Start_Folder is set to Auto with the sample
            ' folder, so the list shows whether the folder could be opened.
            key.SetValue("First_Run", Format(Date.Now.AddDays(-daysAgo), "yyyy/MM/dd HH:mm"))
            key.SetValue("Start_Folder", "Auto")
            key.SetValue("Selected_Folder", folder)
        End Using
        Ui.Start(freshRegistry:=False)
        Assert.Equal(over, Ui.Main.is_Trial_Over)
        Assert.Equal(Not over, Ui.Main.btn_Select_Folder.Enabled)
        ' Past the trial, the folder button is off, nothing opens and two messages appear in this
        ' order; inside it, the four pictures load with no message.
        Assert.Equal(If(over, 0, 4), Ui.Paths().Count)
        If over Then
            Assert.StartsWith("30日間の試用期限を超過しました。", Ui.Messages(0))
            Assert.StartsWith("試用期限を超過しているので、", Ui.Messages(1))
        Else
            Assert.Empty(Ui.Messages)
        End If
    End Sub

    <Fact>
    Public Sub Help_OpensTheManualInTheBrowserWindow()
        Ui.Start()
        Ui.Click(Ui.Main.btn_Help)
        Dim browser = Ui.Forms.frm_WebBrowser
        Assert.True(browser.Visible)
        Assert.Equal("DCP2  ヘルプ／マニュアル", browser.Text)
        ' Help shows frm_Welcome's manual with this title, and myURI must end in the "#frm_Main"
        ' anchor.
        Assert.EndsWith("#frm_Main", Ui.Main.myURI)
    End Sub
End Class
