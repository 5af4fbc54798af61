Imports System.IO.Packaging
Imports System.Reflection

''' <summary>Print page: the sheet, its cell menu, printing, the XPS file, copy and the print test form.</summary>
Public Class PrintTests
    ''' <summary>Seven checked pictures p1 to p7 of widths 41 to 47, on a 2 x 2 sheet.</summary>
    Private Shared Function OpenSheet() As String
        Dim folder As String = Pictures.NewFolder()
        For i As Integer = 1 To 7
            ' Widths 41 to 47 make each file different. Test rows 0 to 6 are p1 to p7.
            Pictures.WriteJpeg(Path.Combine(folder, "p" & i & ".jpg"), 40 + i, 30)
        Next
        Ui.Start()
        Ui.OpenFolder(folder)
        Dim main = Ui.Main
        Ui.SelectTab(main.tab_Print)
        ' Rows and columns are set on the form's thread, and the sheet follows the new 2 x 2
        ' layout.
        Ui.Run(Sub()
                   main.cmb_Print_Pict_Row.Text = "2"
                   main.cmb_Print_Pict_Column.Text = "2"
               End Sub)
        Return folder
    End Function

    ''' <summary>The thumbnail rows shown on the sheet, row by row (-1 for an empty cell).</summary>
    Private Shared Function Sheet() As Integer()
        ' Each print cell's value is looked up by IndexOf among the thumbnail column-1 values, so
        ' it matches only an equal object. When nothing matches, the result is -1.
        Return Ui.Run(Function()
                          Dim main = Ui.Main
                          Dim thumbs = main.dgv_Thumbnail.Rows.Cast(Of DataGridViewRow)().Select(Function(r) r.Cells(1).Value).ToList()
                          ' The cells are read row-major: for 2 columns, i = 3 gives column 3 Mod
                          ' 2 = 1 and row 3 \ 2 = 1.
                          Return Enumerable.Range(0, main.dgv_Print.RowCount * main.dgv_Print.ColumnCount).
                              Select(Function(i) thumbs.IndexOf(main.dgv_Print(i Mod main.dgv_Print.ColumnCount, i \ main.dgv_Print.ColumnCount).Value)).ToArray()
                      End Function)
    End Function

    ''' <summary>The pictures the last XPS file holds, as "row_column" of the sheet.</summary>
    Private Shared Function XpsCells(folder As String) As List(Of String)
        Using package = System.IO.Packaging.Package.Open(Path.Combine(folder, "Thumbnail.xps"), FileMode.Open, FileAccess.Read)
            ' Only PNG parts count. Whatever comes before the first "_" of a part's name is
            ' dropped, so "x_1_0" becomes "1_0". The results are sorted for stable comparison.
            Return package.GetParts().Select(Function(p) p.Uri.ToString()).Where(Function(u) u.EndsWith(".png")).
                Select(Function(u) String.Join("_", Path.GetFileNameWithoutExtension(u).Split("_"c).Skip(1))).OrderBy(Function(c) c).ToList()
        End Using
    End Function

    ''' <summary>A click on a cell of the sheet, as the grid takes the mouse: button down, then click.</summary>
    Private Shared Sub ClickCell(button As MouseButtons, col As Integer, row As Integer)
        Ui.Run(Sub()
                   Dim grid = Ui.Main.dgv_Print
                   ' If the cell is not displayed the rectangle is empty, and the click lands at
                   ' 0, 0.
                   Dim cell As Rectangle = grid.GetCellDisplayRectangle(col, row, False)
                   Dim args As New MouseEventArgs(button, 1, cell.X + cell.Width \ 2, cell.Y + cell.Height \ 2, 0)
                   For Each name In {"OnMouseDown", "OnMouseClick"}
                       ' Both protected handlers are called by reflection, in the order the grid
                       ' receives a real click, at the centre of the cell.
                       GetType(DataGridView).GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(grid, {args})
                   Next
               End Sub)
    End Sub

    <Fact>
    Public Sub TheSheet_ShowsTheFirstPage_AndPrintingRunsThroughBothPages()
        Dim folder As String = OpenSheet()
        Dim main = Ui.Main
        Assert.Equal({0, 1, 2, 3}, Sheet())
        Assert.Equal("7 個の画像にチェックが付いています。", main.lbl_Msg_Bottom_1.Text)
        ' Seven checked pictures on a sheet of 2 x 2 = 4 cells need 2 sheets.
        Assert.StartsWith("印刷には 2 枚の用紙が必要です。", main.lbl_Msg_Bottom_2.Text)

        Ui.Click(main.btn_Print_Printer)
        ' Printing shows no message box.
        Assert.Empty(Ui.Messages)
        ' The second page holds the last three pictures and one blank cell.
        Assert.Equal({4, 5, 6, -1}, Sheet())
        Assert.Equal({"0_0", "0_1", "1_0", "1_1"}, XpsCells(folder))
        Assert.Equal("［印刷］ボタンでは、表示されている画像全体が対象となります。", main.lbl_Msg_Bottom_1.Text)
    End Sub

    <Fact>
    Public Sub APictureThatDoesNotFit_StartsTheNextPage_AndTheSheetsNeededFollowTheLayout()
        OpenSheet()
        Dim main = Ui.Main
        Ui.Run(Sub()
                   main.dgv_Thumbnail(0, 1).Value = False
                   main.cmb_Print_Pict_Column.Text = "3"
               End Sub)
        ' With p2 unchecked and 3 columns, the six remaining pictures fill 2 x 3 = 6 cells, which
        ' is one sheet.
        Assert.Equal({0, 2, 3, 4, 5, 6}, Sheet())
        Assert.StartsWith("印刷には 1 枚の用紙が必要です。", main.lbl_Msg_Bottom_2.Text)
        Assert.Equal({"列１", "列２", "列３"}, Ui.Run(Function() main.dgv_Print.Columns.Cast(Of DataGridViewColumn)().Select(Function(c) c.HeaderText).ToArray()))

        Ui.Run(Sub() main.cmb_Print_Pict_Column.Text = "1")
        ' With one column only two cells remain, and prc_Store_dgv_Print, called directly, moves
        ' the sheet on to the next two checked pictures.
        Assert.Equal({0, 2}, Sheet())
        Ui.Run(Sub() Ui.Forms.cls_Print.prc_Store_dgv_Print())
        Assert.Equal({3, 4}, Sheet())
    End Sub

    <Fact>
    Public Sub TheCellMenu_TurnsRemovesCopiesAndPrintsOnePicture()
        Dim folder As String = OpenSheet()
        Dim main = Ui.Main
        ' The right click on column 1, row 0 picks p2, which is 42 x 30, for the menu.
        ClickCell(MouseButtons.Right, 1, 0)
        Ui.Run(Sub() main.cms_Print_Rotate_R90.PerformClick())
        ' The sheet holds the thumbnails, 30 % of the 42 x 30 pictures.
        Assert.Equal(New Size(9, 13), Ui.Run(Function() CType(main.dgv_Print(1, 0).Value, Bitmap).Size))
        Ui.Run(Sub() main.cms_Print_Rotate_180.PerformClick())
        Ui.Run(Sub() main.cms_Print_Rotate_L90.PerformClick())
        ' The turns add up to 90 + 180 - 90 = 180 degrees, so the sides are back to 13 x 9.
        Assert.Equal(New Size(13, 9), Ui.Run(Function() CType(main.dgv_Print(1, 0).Value, Bitmap).Size))

        ' Mono's clipboard keeps only text, so the picture itself is not read back.
        Ui.Run(Sub() main.cms_Print_Copy.PerformClick())
        Assert.StartsWith("クリップボードにコピーしました。", Ui.Messages.Last())

        Ui.Run(Sub() main.cms_Print_Printer.PerformClick())
        ' Printing from the cell menu puts only that one picture in the XPS file.
        Assert.Equal({"0_0"}, XpsCells(folder))

        ClickCell(MouseButtons.Right, 0, 1)
        Ui.Run(Sub() main.cms_Print_Remove.PerformClick())
        ' Removing the picture leaves its cell empty, and the other cells keep their pictures.
        Assert.Equal({0, 1, -1, 3}, Sheet())
    End Sub

    <Fact>
    Public Sub ByHand_ACellTakesTheSelectedPicture_AndTheSheetGoesToFileAndClipboard()
        Dim folder As String = OpenSheet()
        Dim main = Ui.Main
        Ui.Run(Sub() main.rbt_Print_Select_Manual.Checked = True)
        Assert.True(main.btn_Print_File.Visible)
        ' Manual selection starts with an empty sheet and shows the file button.
        Assert.Equal({-1, -1, -1, -1}, Sheet())
        Ui.SelectRow(5)
        ClickCell(MouseButtons.Left, 1, 1)
        ' The left click puts the selected row 5 (p6) into cell 1, 1, which is the fourth cell.
        Assert.Equal({-1, -1, -1, 5}, Sheet())
        ' A right click opens the cell's menu and leaves its picture in place.
        Ui.SelectRow(2)
        ClickCell(MouseButtons.Right, 1, 1)
        Ui.Run(Sub() main.cms_Print_Rotate_R90.PerformClick())
        Assert.Equal({-1, -1, -1, 5}, Sheet())
        ' p6 is 46 x 30, and 46 x 0.3 = 13.8, rounded to 14, so after a right turn it is 9 x 14.
        Assert.Equal(New Size(9, 14), Ui.Run(Function() CType(main.dgv_Print(1, 1).Value, Bitmap).Size))

        Ui.Click(main.btn_Print_File)
        Assert.Equal("出力したファイルを開きますか？", Ui.Messages.Last())
        Assert.Equal(Color.Black, main.lbl_Msg_Bottom_2.ForeColor)
        Assert.Equal({"0_0", "0_1", "1_0", "1_1"}, XpsCells(folder))
        Ui.Click(main.btn_Print_Copy)
        Assert.Equal("クリップボードにコピーしました。", Ui.Messages.Last())
    End Sub

    <Fact>
    Public Sub ThePrintTestForm_CopiesTheSheet_AndWritesItsPicture()
        OpenSheet()
        Dim main = Ui.Main
        Dim cells As Object() = Nothing
        Dim picture As String = Path.Combine(Ui.Home, "print-test.png")
        ' The handler reads the test form's grid, sends its print to a PNG file by clicking
        ' btn_File, and closes the form.
        Ui.WhenShown(Of frm_Print_Test)(Sub(f)
                                            cells = {f.dgv_Print(0, 0).Value, f.dgv_Print(1, 1).Value}
                                            f.PrintForm1.PrintFileName = picture
                                            f.btn_File.PerformClick()
                                            f.Close()
                                        End Sub)
        Ui.Click(main.btn_Print_Test)
        ' Assert.Same shows that the test form holds the very Bitmap objects of the thumbnail
        ' grid, not copies of them.
        Assert.Same(Ui.Cell(main.dgv_Thumbnail, 1, 0), cells(0))
        Assert.Same(Ui.Cell(main.dgv_Thumbnail, 1, 3), cells(1))
        Using saved As New Bitmap(picture)
            Assert.Equal(New Size(620, 714), saved.Size)
            ' The sheet's pictures are on it: the orange of their top left.
            Dim colours = From x In Enumerable.Range(0, 620) From y In Enumerable.Range(0, 714) Select saved.GetPixel(x, y)
            Assert.Contains(colours, Function(c) c.R > 200 AndAlso c.G > 120 AndAlso c.B < 80)
        End Using
    End Sub
End Class
