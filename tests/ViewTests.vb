Imports Microsoft.Win32

''' <summary>Main window: choose a folder, view, rotate, delete, check all, map, start folder.</summary>
Public Class ViewTests
    <Fact>
    Public Sub ChoosingAFolder_ShowsItsPicturesInNameOrder_WithTheirDetails()
        Ui.Start()
        Dim folder As String = Pictures.SampleFolder()
        Ui.OpenFolder(folder)

        ' Paths come back in name order, and d.png is listed alongside the JPEGs.
        Assert.Equal({"a.jpg", "b.jpg", "c.jpg", "d.png"}, Ui.Paths())
        Dim main = Ui.Main
        ' Index 2 of dgv_FileInfo holds c.jpg, so the grid follows the same name order.
        Assert.Equal("c.jpg", Path.GetFileName(CStr(Ui.Cell(main.dgv_FileInfo, 0, 2))))
        ' The bottom label gives the number of pictures shown, here 4.
        Assert.Equal("4 個の画像を表示しています。", main.lbl_Msg_Bottom_1.Text)
        ' The chosen folder is stored as Selected_Folder straight after it is opened.
        Using key = Registry.CurrentUser.OpenSubKey("Software\Microsoft\JaltazoDcp2")
            Assert.Equal(folder, key.GetValue("Selected_Folder"))
        End Using

        ' In the same run a new folder, then a cached one, are read whole.
        Dim second As String = Pictures.NewFolder()
        ' Six 20 x 20 JPEGs make a folder that has no FileInf2.bin yet.
        For i As Integer = 1 To 6
            Pictures.WriteJpeg(Path.Combine(second, "n" & i & ".jpg"), 20, 20)
        Next
        Ui.OpenFolder(second)
        Assert.Equal(6, Ui.Paths().Count)
        ' Splitting at the "<FileName_wo_Path>" tag gives one more piece than there are tags: 6
        ' entries give 7 pieces, and minus one leaves 6, one cache entry per picture.
        Assert.Equal(6, Split(File.ReadAllText(Path.Combine(second, "FileInf2.bin")), "<FileName_wo_Path>").Length - 1)
        ' Reopening the sample folder in the same run must give its own four pictures, not the six
        ' just read.
        Ui.OpenFolder(folder)
        Assert.Equal({"a.jpg", "b.jpg", "c.jpg", "d.png"}, Ui.Paths())
        ' An unreadable cache is read again from the folder.
        File.WriteAllText(Path.Combine(second, "FileInf2.bin"), "<broken")
        Ui.OpenFolder(second)
        Assert.Equal(6, Ui.Paths().Count)
        ' The spoiled cache is written again, once more with six entries.
        Assert.Equal(6, Split(File.ReadAllText(Path.Combine(second, "FileInf2.bin")), "<FileName_wo_Path>").Length - 1)
        Ui.OpenFolder(folder)

        ' Selecting index 2 fills dgv_View with c.jpg's details.
        Ui.SelectRow(2)
        Assert.Equal("c.jpg", Ui.Cell(main.dgv_View, 1, 0))
        ' c.jpg was written 64 x 48 with orientation 6, so its shown size is swapped to 48 x 64.
        Assert.Equal("48 x 64", Ui.Cell(main.dgv_View, 1, 3))
        Assert.Equal("DCP Camera", Ui.Cell(main.dgv_View, 1, 4))
        ' Shutter speed and aperture share one cell joined by " - ", and the focal length cell
        ' adds the 35 mm value in full-width brackets.
        Assert.Equal("1/125 - F2.8", Ui.Cell(main.dgv_View, 1, 7))
        Assert.Equal("50.0mm（75mm）", Ui.Cell(main.dgv_View, 1, 8))
        ' Codes are shown as words: マニュアル (manual), 自動 (automatic), and orientation 6 as its
        ' number followed by 右 90°, a right turn of 90 degrees.
        Assert.Equal("マニュアル", Ui.Cell(main.dgv_View, 1, 9))
        Assert.Equal("自動", Ui.Cell(main.dgv_View, 1, 11))
        Assert.Equal("[6] 右 90°", Ui.Cell(main.dgv_View, 1, 14))
        ' c.jpg has no GPS, so the map button stays hidden.
        Assert.False(main.btn_GoogleMap.Visible)
    End Sub

    ''' <summary>
    ''' Each row changes only the prefixes: 北緯/南緯 for north/south latitude and 東経/西経 for east/west
    ''' longitude. The numbers stay 35 40 30 and 139 45 15.
    ''' </summary>
    <Theory>
    <InlineData("N", "E", "北緯 35度 40分 30秒", "東経 139度 45分 15秒")>
    <InlineData("S", "W", "南緯 35度 40分 30秒", "西経 139度 45分 15秒")>
    Public Sub APictureWithGps_ShowsItsPlace_AndTheMapOpens(latRef As String, lonRef As String, latText As String, lonText As String)
        Ui.Start()
        Dim folder As String = Pictures.NewFolder()
        Pictures.WriteJpeg(Path.Combine(folder, "gps.jpg"), 64, 48, Pictures.CameraTags(), Pictures.GpsTags(latRef, lonRef))
        Ui.OpenFolder(folder)

        Dim main = Ui.Main
        Assert.Equal(latText, Ui.Cell(main.dgv_View, 1, 12))
        Assert.Equal(lonText, Ui.Cell(main.dgv_View, 1, 13))
        ' A picture with GPS makes the map button visible, and clicking it must show the browser
        ' window with this title.
        Assert.True(main.btn_GoogleMap.Visible)
        Ui.Click(main.btn_GoogleMap)
        Dim browser = Ui.Forms.frm_WebBrowser
        Assert.True(browser.Visible)
        Assert.Equal("Google Map by DCP2", browser.Text)
    End Sub

    <Fact>
    Public Sub TurningAPicture_UndoesItsNetTurn_AndAFixedTurnSurvivesAReopen()
        Ui.Start()
        Dim folder As String = Pictures.SampleFolder()
        Ui.OpenFolder(folder)
        Dim main = Ui.Main
        ' Right, right, left: a net quarter turn right, undone by one quarter turn left.
        For Each index In {0, 0, 1}
            ' Index 0 of cmb_Rotate turns right, 1 turns left and 2 turns 180, as the comments
            ' here state; each selection turns workBitmap at once.
            Ui.Run(Sub() main.cmb_Rotate.SelectedIndex = index)
        Next
        ' One net quarter turn swaps 64 x 48 to 48 x 64.
        Assert.Equal(New Size(48, 64), Ui.Run(Function() main.workBitmap.Size))
        ' One click of Undo removes the whole net turn, giving 64 x 48 again.
        Ui.Click(main.btn_Rotate_Undo)
        Assert.Equal(New Size(64, 48), Ui.Run(Function() main.workBitmap.Size))
        ' The orange block of the picture is back at the top left.
        Assert.True(Ui.Run(Function() main.workBitmap.GetPixel(2, 2).R) > 200)

        ' Left then 180: the file is saved as shown, a quarter turn right (the orange block top right).
        For Each index In {1, 2}
            Ui.Run(Sub() main.cmb_Rotate.SelectedIndex = index)
        Next
        ' Left plus 180 equals one right quarter turn, so the orange block that was top left lands
        ' top right, at pixel (45, 2) of the 48 px wide file written over a.jpg.
        Ui.Click(main.btn_Rotate_Fix)
        Using saved As New Bitmap(Path.Combine(folder, "a.jpg"))
            Assert.Equal(New Size(48, 64), saved.Size)
            Assert.True(saved.GetPixel(45, 2).R > 200)
        End Using
        ' The thumbnail grid's width and height cells for a.jpg and the size text in dgv_View both
        ' take the new 48 x 64.
        Assert.Equal({48, 64}, {CInt(Ui.Cell(main.dgv_Thumbnail, 4, 0)), CInt(Ui.Cell(main.dgv_Thumbnail, 5, 0))})
        Assert.Equal("48 x 64", Ui.Cell(main.dgv_View, 1, 3))

        ' After a reopen, a.jpg must still show 48 x 64, so the saved size reaches the cache and
        ' not only the grids.
        Ui.OpenFolder(folder)
        Ui.SelectRow(0)
        Assert.Equal("48 x 64", Ui.Cell(main.dgv_View, 1, 3))
    End Sub

    <Fact>
    Public Sub DeletingAPicture_RemovesItFromDiskListAndCache_AndANewFileIsFoundOnReopen()
        Ui.Start()
        Dim folder As String = Pictures.SampleFolder()
        Ui.OpenFolder(folder)
        Dim main = Ui.Main
        Ui.SelectRow(1)
        ' No answer is queued for this first click, and b.jpg must stay on disk.
        Ui.Click(main.btn_Picture_Delete)
        Assert.True(File.Exists(Path.Combine(folder, "b.jpg")))

        ' With Yes queued, the confirmation question is checked, and b.jpg must be gone from disk,
        ' from Paths, from dgv_FileInfo and from FileInf2.bin.
        Ui.Answers.Enqueue(DialogResult.Yes)
        Ui.Click(main.btn_Picture_Delete)
        Assert.Contains("この画像ファイルを削除しますか？", Ui.Messages.Last())
        Assert.False(File.Exists(Path.Combine(folder, "b.jpg")))
        Assert.Equal({"a.jpg", "c.jpg", "d.png"}, Ui.Paths())
        Assert.Equal(3, Ui.Run(Function() main.dgv_FileInfo.RowCount))
        Assert.DoesNotContain("b.jpg", File.ReadAllText(Path.Combine(folder, "FileInf2.bin")))

        ' b2.jpg appears after the cache was written; the reopen must still list it and add it to
        ' the cache, so an existing cache does not alone decide the list.
        Pictures.WriteJpeg(Path.Combine(folder, "b2.jpg"), 32, 32)
        Ui.OpenFolder(folder)
        Assert.Equal({"a.jpg", "b2.jpg", "c.jpg", "d.png"}, Ui.Paths())
        Assert.Contains("b2.jpg", File.ReadAllText(Path.Combine(folder, "FileInf2.bin")))
    End Sub

    <Fact>
    Public Sub CheckAllAndUncheckAll_SetEveryThumbnail_AndCountThem()
        Ui.Start()
        Ui.OpenFolder(Pictures.SampleFolder())
        Dim main = Ui.Main
        ' The check buttons are visible on the resize tab, so that tab is selected first.
        Ui.Run(Sub() main.tab_Main.SelectedTab = main.tab_Resize)
        Assert.True(main.btn_Check_ALL.Visible)

        ' Each button changes every one of the four check cells, and the bottom label counts the
        ' checked pictures: 0, then 4.
        Ui.Click(main.btn_UnCheck_All)
        Assert.All(Enumerable.Range(0, 4), Sub(i) Assert.False(CBool(Ui.Cell(main.dgv_Thumbnail, 0, i))))
        Assert.Equal("0 個の画像にチェックが付いています。", main.lbl_Msg_Bottom_1.Text)
        Ui.Click(main.btn_Check_ALL)
        Assert.All(Enumerable.Range(0, 4), Sub(i) Assert.True(CBool(Ui.Cell(main.dgv_Thumbnail, 0, i))))
        Assert.Equal("4 個の画像にチェックが付いています。", main.lbl_Msg_Bottom_1.Text)
    End Sub

    <Fact>
    Public Sub StartFolderAuto_OpensTheSavedFolder_OrGoesBackToManualWhenItIsGone()
        Dim folder As String = Pictures.SampleFolder()
        Ui.Start()
        Using key = Registry.CurrentUser.OpenSubKey("Software\Microsoft\JaltazoDcp2", True)
            ' With Start_Folder "Auto" and an existing Selected_Folder, the start opens that
            ' folder.
            key.SetValue("Start_Folder", "Auto")
            key.SetValue("Selected_Folder", folder)
        End Using
        Ui.Start(freshRegistry:=False)
        Assert.Equal({"a.jpg", "b.jpg", "c.jpg", "d.png"}, Ui.Paths())

        Using key = Registry.CurrentUser.OpenSubKey("Software\Microsoft\JaltazoDcp2", True)
            ' For a folder that does not exist, the list stays empty and the start resets
            ' Start_Folder to "Manual" and Selected_Folder to the Personal folder.
            key.SetValue("Selected_Folder", folder & "-gone")
        End Using
        Ui.Start(freshRegistry:=False)
        Assert.Empty(Ui.Paths())
        Using key = Registry.CurrentUser.OpenSubKey("Software\Microsoft\JaltazoDcp2")
            Assert.Equal("Manual", key.GetValue("Start_Folder"))
            Assert.Equal(Environment.GetFolderPath(Environment.SpecialFolder.Personal), key.GetValue("Selected_Folder"))
        End Using
    End Sub
End Class
