Imports System.Drawing.Imaging

''' <summary>Rename page: the four copy patterns and the time stamps.</summary>
Public Class RenameTests
    ''' <summary>
    ''' a.jpg and c.png written on 2015-08-23, b.jpg on 2015-08-24, opened in the main window.
    ''' </summary>
    Private Shared Function OpenPictures() As String
        Dim folder As String = Pictures.NewFolder()
        Pictures.WriteJpeg(Path.Combine(folder, "a.jpg"), 40, 30)
        Pictures.WriteJpeg(Path.Combine(folder, "b.jpg"), 50, 30)
        Using bmp As New Bitmap(30, 30)
            bmp.Save(Path.Combine(folder, "c.png"), ImageFormat.Png)
        End Using
        ' a.jpg and c.png share a day, and b.jpg falls on the next day. Their times of day also
        ' put c.png after a.jpg.
        File.SetLastWriteTime(Path.Combine(folder, "a.jpg"), New Date(2015, 8, 23, 10, 0, 0))
        File.SetLastWriteTime(Path.Combine(folder, "b.jpg"), New Date(2015, 8, 24, 9, 0, 0))
        File.SetLastWriteTime(Path.Combine(folder, "c.png"), New Date(2015, 8, 23, 18, 0, 0))
        Ui.Start()
        Ui.OpenFolder(folder)
        Ui.SelectTab(Ui.Main.tab_Rename)
        Return folder
    End Function

    ''' <summary>
    ''' The optional inputs default to empty, so a shorter call also clears text left in the boxes
    ''' by an earlier call.
    ''' </summary>
    Private Shared Sub Rename(pattern As Integer, Optional input1 As String = "", Optional input2 As String = "")
        Dim main = Ui.Main
        Ui.Run(Sub()
                   main.cmb_Rename_Pattern.SelectedIndex = pattern
                   main.txt_Rename_Input_1.Text = input1
                   main.txt_Rename_Input_2.Text = input2
               End Sub)
        Ui.Click(main.btn_Rename_Execute)
    End Sub

    ''' <summary>The copies in DCP_Rename, each with the source file whose bytes it holds.</summary>
    Private Shared Function Copies(folder As String) As Dictionary(Of String, String)
        ' Sources are keyed by their whole contents. ToDictionary would throw if two sources had
        ' equal bytes, and here all three differ in size or format.
        Dim sources = Directory.GetFiles(folder).ToDictionary(Function(f) Convert.ToBase64String(File.ReadAllBytes(f)), Function(f) Path.GetFileName(f))
        ' A copy whose bytes match no source makes the lookup throw, so every copy must be an
        ' unchanged byte copy.
        Return Directory.GetFiles(Path.Combine(folder, "DCP_Rename")).ToDictionary(Function(f) Path.GetFileName(f), Function(f) sources(Convert.ToBase64String(File.ReadAllBytes(f))))
    End Function

    <Fact>
    Public Sub NumberOnly_CopiesTheCheckedPicturesAsNumbers()
        Dim folder As String = OpenPictures()
        ' This unchecks row 1, b.jpg.
        Ui.Run(Sub() Ui.Main.dgv_Thumbnail(0, 1).Value = False)
        Rename(0)
        ' Numbers follow the row position: c.png gets 0003 and b.jpg's 0002 goes unused.
        Assert.Equal(New Dictionary(Of String, String) From {{"0001.jpg", "a.jpg"}, {"0003.png", "c.png"}}, Copies(folder))
        Assert.Equal("2 個のファイルをリネームしました。", Ui.Main.lbl_Msg_Bottom_1.Text)
    End Sub

    <Fact>
    Public Sub DateAndNumber_NumbersEachDayFromOne_WithEachFilesOwnExtension()
        Dim folder As String = OpenPictures()
        Rename(1)
        ' The counter starts again for each day. c.png is third by name but second on its day, and
        ' it keeps its .png extension.
        Assert.Equal(New Dictionary(Of String, String) From {{"2015-08-23_001.jpg", "a.jpg"}, {"2015-08-23_002.png", "c.png"}, {"2015-08-24_001.jpg", "b.jpg"}}, Copies(folder))
        ' The thumbnails are back in name order, row for row with the file list.
        Assert.Equal({"a.jpg", "b.jpg", "c.png"}, Ui.Paths())
    End Sub

    <Fact>
    Public Sub TextAndNumber_AsksFirstWhenTheTextIsEmpty()
        Dim folder As String = OpenPictures()
        Rename(2)
        Assert.Contains("任意の文字が入力されていません。", Ui.Messages.Single())
        ' GetFiles would throw if the folder were missing, so the refused run still leaves an
        ' empty DCP_Rename.
        Assert.Empty(Directory.GetFiles(Path.Combine(folder, "DCP_Rename")))

        Rename(2, "trip")
        Assert.Equal("trip_0123", Ui.Main.lbl_Rename_Sample.Text)
        ' All three checked files get numbers in row order, with the text in front.
        Assert.Equal({"trip_0001.jpg", "trip_0002.jpg", "trip_0003.png"}, Copies(folder).Keys.OrderBy(Function(n) n))
    End Sub

    <Fact>
    Public Sub ReplacingText_RenamesOnlyTheNamesHoldingIt_AndAnEmptySearchIsAnError()
        Dim folder As String = OpenPictures()
        Rename(3)
        Assert.StartsWith("置き換え対象の文字が未入力です。", Ui.Messages.Single())
        ' The refusal also sets the window's is_Error_Exist flag.
        Assert.True(Ui.Main.is_Error_Exist)

        Rename(3, "b", "photo")
        Assert.Equal("b ▶▶ photo", Ui.Main.lbl_Rename_Sample.Text)
        ' Only b.jpg has "b" in its name, so it is the only file copied.
        Assert.Equal(New Dictionary(Of String, String) From {{"photo.jpg", "b.jpg"}}, Copies(folder))
    End Sub

    <Fact>
    Public Sub TimeStamps_AreSetOnTheCheckedFiles_AndTheDaysFollowTheMonth()
        Dim folder As String = OpenPictures()
        Dim main = Ui.Main
        ' The count is read on the form's thread each time days is called.
        Dim days = Function() Ui.Run(Function() main.cmb_Rename_TimeStamp_Day.Items.Count)
        Ui.Run(Sub()
                   ' SelectedItem is set to an Integer, so the year items must be Integers for the
                   ' selection to take. Month index 1 is February.
                   main.cmb_Rename_TimeStamp_Year.SelectedItem = 2020
                   main.cmb_Rename_TimeStamp_Month.SelectedIndex = 1
               End Sub)
        Assert.Equal(29, days())
        Ui.Run(Sub() main.cmb_Rename_TimeStamp_Year.SelectedItem = 2021)
        ' 2020 gives February 29 days and 2021 gives 28. Month index 3 (April) gives 30.
        Assert.Equal(28, days())
        Ui.Run(Sub() main.cmb_Rename_TimeStamp_Month.SelectedIndex = 3)
        Assert.Equal(30, days())

        Ui.Run(Sub()
                   main.cmb_Rename_TimeStamp_Month.SelectedIndex = 1
                   ' Day index 27 is the 28th, the last day of February 2021. Hour index 13 and
                   ' minute index 45 give 13:45.
                   main.cmb_Rename_TimeStamp_Day.SelectedIndex = 27
                   main.cmb_Rename_TimeStamp_Hour.SelectedIndex = 13
                   main.cmb_Rename_TimeStamp_Minutes.SelectedIndex = 45
                   main.rbt_Rename_LastWriteTime.Checked = True
                   ' c.png is unchecked, so its time stays as it was.
                   main.dgv_Thumbnail(0, 2).Value = False
               End Sub)
        Ui.Click(main.btn_Rename_TimeStamp_Execute)
        Assert.Equal(New Date(2021, 2, 28, 13, 45, 0), File.GetLastWriteTime(Path.Combine(folder, "a.jpg")))
        Assert.Equal(New Date(2021, 2, 28, 13, 45, 0), File.GetLastWriteTime(Path.Combine(folder, "b.jpg")))
        Assert.Equal(New Date(2015, 8, 23, 18, 0, 0), File.GetLastWriteTime(Path.Combine(folder, "c.png")))
        Assert.StartsWith("2 個のファイルの更新日時を ", Ui.Messages.Single())

        ' A day the month lacks is refused like an empty field.
        For Each setField As Action In {Sub() main.cmb_Rename_TimeStamp_Day.Text = "29", Sub() main.cmb_Rename_TimeStamp_Minutes.Text = ""}
            Ui.Run(setField)
            Ui.Click(main.btn_Rename_TimeStamp_Execute)
            Assert.StartsWith("日時の項目に未入力があります。", Ui.Messages.Last())
        Next
        ' a.jpg keeps the time from the successful run, so neither refused run changed anything.
        Assert.Equal(New Date(2021, 2, 28, 13, 45, 0), File.GetLastWriteTime(Path.Combine(folder, "a.jpg")))
    End Sub
End Class
