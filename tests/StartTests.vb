Imports Microsoft.Win32

''' <summary>Build and start: the first start, the window position, reading a folder.</summary>
Public Class StartTests
    ''' <summary>
    ''' Registry key read by the first test through this constant; WindowsTests keeps the same path
    ''' in its own constant.
    ''' </summary>
    Private Const SubKey As String = "Software\Microsoft\JaltazoDcp2"

    <Fact>
    Public Sub FirstStart_WritesDefaults_StartsTrial_AndRestoresWindow()
        Ui.Start()
        Using key = Registry.CurrentUser.OpenSubKey(SubKey)
            Assert.Equal("Manual", key.GetValue("Start_Folder"))
            Assert.Equal("Trial", key.GetValue("License_Key"))
            Assert.Equal("30 %", key.GetValue("Image_Quality"))
            ' First_Run is parsed back from text and compared with the clock within two minutes,
            ' which allows for the time between the write and this check.
            Assert.True(Math.Abs((Date.Parse(CStr(key.GetValue("First_Run"))) - Date.Now).TotalMinutes) < 2)
        End Using
        Assert.True(Ui.Main.btn_Select_Folder.Enabled)
        Assert.Equal("試用中", Ui.Forms.frm_License_Regist.lbl_License_Status.Text)
        ' The stored text "30 %" becomes the fraction 0.3F in Image_Quality; WindowsTests checks
        ' "50 %" as 0.5F the same way.
        Assert.Equal(0.3F, Ui.Main.Image_Quality)
        Dim shortcut = File.ReadAllText(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory), "DCP2.lnk"))
        ' The shortcut file is read as plain text and must contain "TargetPath=" followed by
        ' DCP2.exe in the test host's startup folder.
        Assert.Contains("TargetPath=" & System.Windows.Forms.Application.StartupPath & "\DCP2.exe", shortcut)

        ' These values are set before the restart with freshRegistry False, and the checks after
        ' it expect exactly the same point and size again.
        Ui.Run(Sub()
                   Ui.Main.Location = New Point(120, 80)
                   Ui.Main.Size = New Size(1000, 720)
               End Sub)
        Ui.Start(freshRegistry:=False)
        Assert.Equal(New Point(120, 80), Ui.Run(Function() Ui.Main.Location))
        Assert.Equal(New Size(1000, 720), Ui.Run(Function() Ui.Main.Size))
    End Sub

    <Fact>
    Public Sub ReadingAFolder_TakesPicturesWithTheirExif_AndSkipsOtherFiles()
        Ui.Start()
        Dim folder As String = Pictures.SampleFolder()
        ' Odd files: a 2.5 s exposure with GPS minutes of one decimal, GPS without its latitude
        ' (reading it throws), and a .jpg that is no picture.
        Pictures.WriteJpeg(Path.Combine(folder, "e.jpg"), 64, 48, Pictures.CameraTags().Select(Function(t) If(t.Id = &H829A, Pictures.Rational(&H829A, 25, 10), t)).ToList(),
                           {Pictures.Ascii(1, "N"), Pictures.Rational(2, 35, 1, 185, 10, 0, 1), Pictures.Ascii(3, "E"), Pictures.Rational(4, 139, 1, 10, 3, 0, 1)}.ToList())
        ' f.jpg's camera tags must still come through even though its GPS read fails, as checked
        ' below with Exif_Make.
        Pictures.WriteJpeg(Path.Combine(folder, "f.jpg"), 64, 48, Pictures.CameraTags(), {Pictures.Ascii(1, "N")}.ToList())
        ' g.jpg has a .jpg name but text content; it must be left out of the table without
        ' stopping the read of the others.
        File.WriteAllText(Path.Combine(folder, "g.jpg"), "no picture")
        Dim table As DataTable = Ui.Run(Function()
                                            Ui.Forms.cls_dTbl_FileInfo.prc_Create_dTbl_FileInfo(folder & "\FileInf2.bin", folder)
                                            Return Ui.Forms.cls_dTbl_FileInfo.dTbl_FileInfo
                                        End Function)

        ' Sorting the names first makes the row order irrelevant; the six expected names leave out
        ' g.jpg.
        Dim names = table.Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("FileName_wo_Path"))).OrderBy(Function(n) n).ToList()
        Assert.Equal({"a.jpg", "b.jpg", "c.jpg", "d.png", "e.jpg", "f.jpg"}, names)
        Assert.True(File.Exists(Path.Combine(folder, "FileInf2.bin")))
        Assert.Equal("2.5秒", table.Select("FileName_wo_Path = 'e.jpg'")(0)("Exif_ShutterSpeed"))
        ' e.jpg stores 185/10 = 18.5 latitude minutes, and the expected "30" is the half minute in
        ' seconds: 0.5 × 60 = 30.
        Assert.Equal("30", Ui.Run(Function() Ui.Forms.cls_dTbl_FileInfo.cnv_GPS_LatitudeSeconds))
        Assert.Equal("DCP Camera", table.Select("FileName_wo_Path = 'f.jpg'")(0)("Exif_Make"))

        Dim a = table.Select("FileName_wo_Path = 'a.jpg'")(0)
        Assert.Equal("DCP Camera", a("Exif_Make"))
        Assert.Equal("Model 7", a("Exif_Model"))
        Assert.Equal("200", a("Exif_ISO"))
        Assert.Equal("1/125", a("Exif_ShutterSpeed"))
        Assert.Equal("F2.8", a("Exif_FNumber"))
        Assert.Equal("50.0mm", a("Exif_FocalLength"))
        Assert.Equal("75mm", a("Exif_FocalLengthIn35mmFilm"))
        Assert.Equal("-0.7EV", a("Exif_ExposureBias"))
        Assert.Equal("3", a("Exif_FlashMode"))
        Assert.Equal("1", a("Exif_ExplosureMode"))
        Assert.Equal("02.30", a("Exif_Version"))
        ' Exif_OriginalDate holds a Date value, so it is compared with a Date and not with text.
        Assert.Equal(New Date(2015, 8, 23, 14, 5, 9), a("Exif_OriginalDate"))
        ' a.jpg carries no GPS tags, so its latitude reference is the empty string.
        Assert.Equal("", a("GPS_LatitudeRef"))

        Dim b = table.Select("FileName_wo_Path = 'b.jpg'")(0)
        Assert.Equal({"N", "35", "40", "30", "E", "139", "45", "15"},
                     {b("GPS_LatitudeRef"), b("GPS_LatitudeDegree"), b("GPS_LatitudeMinutes"), b("GPS_LatitudeSeconds"),
                      b("GPS_LongitudeRef"), b("GPS_LongitudeDegree"), b("GPS_LongitudeMinutes"), b("GPS_LongitudeSeconds")})

        ' Orientation 6 is a quarter turn: the shown size is 48 x 64.
        Dim c = table.Select("FileName_wo_Path = 'c.jpg'")(0)
        ' Orientation stays the text "6" while the sizes are integers; object arrays are compared
        ' element by element, so the types must match as well.
        Assert.Equal(New Object() {"6", 48, 64}, {c("Exif_ImageOrientation"), c("Image_Width"), c("Image_Height")})

        ' A picture without Exif keeps the defaults.
        Dim d = table.Select("FileName_wo_Path = 'd.png'")(0)
        ' d.png gets orientation "9" and an empty make, and keeps its unturned 40 x 30 size.
        Assert.Equal(New Object() {"9", "", 40, 30}, {d("Exif_ImageOrientation"), d("Exif_Make"), d("Image_Width"), d("Image_Height")})
    End Sub
End Class
