Imports System.Drawing.Imaging

''' <summary>Resize page: ratio, pixels, file size, the name modifiers and the limit errors.</summary>
Public Class ResizeTests
    ''' <summary>Two 400 x 300 JPEGs and a 200 x 400 PNG, opened in the main window.</summary>
    Private Shared Function OpenPictures() As String
        Dim folder As String = Pictures.NewFolder()
        Pictures.WriteJpeg(Path.Combine(folder, "p1.jpg"), 400, 300)
        Pictures.WriteJpeg(Path.Combine(folder, "p2.jpg"), 400, 300)
        Using bmp As New Bitmap(200, 400)
            bmp.Save(Path.Combine(folder, "p3.png"), ImageFormat.Png)
        End Using
        Ui.Start()
        Ui.OpenFolder(folder)
        Ui.SelectTab(Ui.Main.tab_Resize)
        Return folder
    End Function

    ''' <summary>
    ''' The format is checked through RawFormat's Guid, which comes from the bytes as decoded, not
    ''' from the file extension.
    ''' </summary>
    Private Shared Sub AssertPicture(fileName As String, size As Size, format As ImageFormat)
        Using picture As New Bitmap(fileName)
            Assert.Equal(size, picture.Size)
            Assert.Equal(format.Guid, picture.RawFormat.Guid)
        End Using
    End Sub

    <Fact>
    Public Sub ByRatio_WritesHalfSizeCopies_NamedWithTheRatioFirst_InTheirOwnFormat()
        Dim folder As String = OpenPictures()
        Dim main = Ui.Main
        Assert.Equal("50", main.cmb_Resize_Ratio.Text)
        Assert.Equal("50%_元のファイル名", main.lbl_Resize_Modifier_Sample.Text)

        Ui.Click(main.btn_Resize_Execute)
        ' At 50 %, 400 x 300 becomes 200 x 150 and 200 x 400 becomes 100 x 200. Each copy stays
        ' JPEG or PNG like its source.
        AssertPicture(Path.Combine(folder, "DCP_Resize", "50%_p1.jpg"), New Size(200, 150), ImageFormat.Jpeg)
        AssertPicture(Path.Combine(folder, "DCP_Resize", "50%_p3.png"), New Size(100, 200), ImageFormat.Png)
        Assert.Equal("3 個の画像をリサイズしました。", main.lbl_Msg_Bottom_1.Text)
    End Sub

    <Fact>
    Public Sub ByPixels_SetsTheLongSide_WithTheValueAfterTheName_OrTheNameKept()
        Dim folder As String = OpenPictures()
        Dim main = Ui.Main
        Ui.Run(Sub()
                   main.rbt_Resize_Pixel.Checked = True
                   main.cmb_Resize_Pixel.Text = "80"
                   main.rbt_Resize_Modifier_Post.Checked = True
               End Sub)
        Assert.Equal("元のファイル名_80px", main.lbl_Resize_Modifier_Sample.Text)
        Ui.Click(main.btn_Resize_Execute)
        ' The long side becomes 80. For 400 x 300 the factor is 80 / 400 = 0.2, which gives 80 x
        ' 60. For the upright 200 x 400 the height is the long side, which gives 40 x 80.
        AssertPicture(Path.Combine(folder, "DCP_Resize", "p1_80px.jpg"), New Size(80, 60), ImageFormat.Jpeg)
        AssertPicture(Path.Combine(folder, "DCP_Resize", "p3_80px.png"), New Size(40, 80), ImageFormat.Png)

        Ui.Run(Sub() main.rbt_Resize_Modifier_None.Checked = True)
        Assert.Equal("元のファイル名", main.lbl_Resize_Modifier_Sample.Text)
        Ui.Click(main.btn_Resize_Execute)
        ' Without a modifier the copy takes the source name. The earlier copies are still in the
        ' folder.
        AssertPicture(Path.Combine(folder, "DCP_Resize", "p2.jpg"), New Size(80, 60), ImageFormat.Jpeg)
    End Sub

    <Fact>
    Public Sub ByFileSize_ShrinksUntilTheFileFits_AndCopiesSmallerFilesUnchanged()
        Dim folder As String = Pictures.NewFolder()
        Pictures.WriteJpeg(Path.Combine(folder, "big.jpg"), 700, 500, noise:=True)
        Pictures.WriteJpeg(Path.Combine(folder, "small.jpg"), 64, 48)
        ' This checks that the noisy picture really is above the limit, so it has to be shrunk.
        Assert.True(New FileInfo(Path.Combine(folder, "big.jpg")).Length > 150 * 1024)
        Ui.Start()
        Ui.OpenFolder(folder)
        Ui.SelectTab(Ui.Main.tab_Resize)
        Dim main = Ui.Main
        Ui.Run(Sub()
                   main.rbt_Resize_FileSize.Checked = True
                   main.txt_Resize_FileSize_KB.Text = "100"
               End Sub)
        ' With only the small picture checked, its unchanged copy is reported.
        Ui.Run(Sub() main.dgv_Thumbnail(0, 0).Value = False)
        ' One Yes answer is queued for each run, before the click that needs it.
        Ui.Answers.Enqueue(DialogResult.Yes)
        Ui.Click(main.btn_Resize_Execute)
        Assert.Equal("0 個の画像をリサイズしました。", main.lbl_Msg_Bottom_1.Text)
        Assert.Equal("1 個の画像はリサイズ不要（指定サイズ以下）でした。", main.lbl_Msg_Bottom_2.Text)

        Ui.Run(Sub() main.dgv_Thumbnail(0, 0).Value = True)
        Ui.Answers.Enqueue(DialogResult.Yes)
        Ui.Click(main.btn_Resize_Execute)

        Assert.Contains("時間がかかります", Ui.Messages.Last())
        Dim resized As New FileInfo(Path.Combine(folder, "DCP_Resize", "100KB_big.jpg"))
        ' The size must land within 50 to 100 KB, so shrinking has to stop near the limit and not
        ' fall far below it.
        Assert.InRange(resized.Length, 50 * 1024, 100 * 1024)
        ' The file that is already small is copied byte for byte, and "noResize" goes into its
        ' name.
        Assert.Equal(File.ReadAllBytes(Path.Combine(folder, "small.jpg")), File.ReadAllBytes(Path.Combine(folder, "DCP_Resize", "100KB_noResize_small.jpg")))
        Assert.Equal("1 個の画像をリサイズしました。", main.lbl_Msg_Bottom_1.Text)
        Assert.Equal("1 個の画像はリサイズ不要（指定サイズ以下）でした。", main.lbl_Msg_Bottom_2.Text)
    End Sub

    <Theory>
    <InlineData("Ratio", "100", "縮小率が正しくありません。")>
    <InlineData("Pixel", "9601", "ピクセル数が正しくありません。")>
    <InlineData("FileSize", "99", "ファイルサイズが正しくありません。")>
    <InlineData("FileSize", "abc", "ファイルサイズが正しくありません。")>
    Public Sub AValueOutsideItsLimit_IsRefused_AndNothingIsWritten(mode As String, value As String, message As String)
        ' Each data row gives a value the check must refuse. Both 99 and "abc" count as invalid
        ' for the file size.
        Dim folder As String = OpenPictures()
        Dim main = Ui.Main
        Ui.Run(Sub()
                   Select Case mode
                       Case "Ratio" : main.cmb_Resize_Ratio.Text = value
                       Case "Pixel" : main.rbt_Resize_Pixel.Checked = True : main.cmb_Resize_Pixel.Text = value
                       Case "FileSize" : main.rbt_Resize_FileSize.Checked = True : main.txt_Resize_FileSize_KB.Text = value
                   End Select
               End Sub)
        Ui.Click(main.btn_Resize_Execute)
        Assert.StartsWith(message, Ui.Messages.Single())
        ' A refused value stops the run before any DCP_Resize folder is created.
        Assert.False(Directory.Exists(Path.Combine(folder, "DCP_Resize")))
        Assert.Equal("", main.lbl_Msg_Bottom_1.Text)
    End Sub

    <Fact>
    Public Sub ACopyThatCannotBeWritten_IsReported_AndNotCountedAsResized()
        Dim folder As String = OpenPictures()
        ' A directory with the first copy's name keeps that file from being written.
        Directory.CreateDirectory(Path.Combine(folder, "DCP_Resize", "50%_p1.jpg"))
        Ui.Click(Ui.Main.btn_Resize_Execute)
        ' Exactly one message box reports the failure. The empty label shows that the run is not
        ' reported as done.
        Assert.Single(Ui.Messages)
        Assert.Equal("", Ui.Main.lbl_Msg_Bottom_1.Text)
    End Sub

    <Fact>
    Public Sub WithNothingChecked_ItSaysSo()
        Dim folder As String = OpenPictures()
        Dim main = Ui.Main
        Ui.Click(main.btn_UnCheck_All)
        Ui.Click(main.btn_Resize_Execute)
        Assert.Equal("リサイズ対象が選択されていません。", main.lbl_Msg_Bottom_1.Text)
        ' GetFiles would throw without the folder, so it exists but holds no copies.
        Assert.Empty(Directory.GetFiles(Path.Combine(folder, "DCP_Resize")))
    End Sub
End Class
