''' <summary>
''' Rebuilds this form's grid as a grid of zoomed picture cells that copies the picture layout of
''' frm_Main.dgv_Print, then sends the form's client area to preview, printer or file. On load, the
''' designer's columns are cleared and image columns and rows are added from the counts chosen in
''' frm_Main's two combo boxes. Cell values are then copied from the main grid and the headers are
''' hidden. The panel and grid are docked to fill the form, and only after that are the cells sized
''' to divide the panel evenly. The three buttons share PrintForm1 and set its PrintAction just
''' before each print.
''' </summary>
Public Class frm_Print_Test
    ''' <summary>
    ''' Eight image columns are built in advance, one for each column count the combo box can pick
    ''' (1 to 8), and they are reused by index in prc_Add_Row_Col.
    ''' </summary>
    Private imgColumn_0 As New DataGridViewImageColumn
    Private imgColumn_1 As New DataGridViewImageColumn
    Private imgColumn_2 As New DataGridViewImageColumn
    Private imgColumn_3 As New DataGridViewImageColumn
    Private imgColumn_4 As New DataGridViewImageColumn
    Private imgColumn_5 As New DataGridViewImageColumn
    Private imgColumn_6 As New DataGridViewImageColumn
    Private imgColumn_7 As New DataGridViewImageColumn

    ''' <summary>
    ''' The order of calls matters. The columns and rows must exist before prc_Store_Row_Col writes
    ''' into them. The headers are hidden and the controls docked before sizing, so the size
    ''' division uses the full docked panel.
    ''' </summary>
    Private Sub frm_Print_Test_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call prc_Delete_Col()
        Call prc_Add_Row_Col()
        Call prc_Store_Row_Col()

        Call prc_Print_Hidden_Header()

        'Printのサイズに合わせて拡大
        pnl_Print.Dock = DockStyle.Fill
        ' Moves the grid into the panel, so that filling the panel also fills the grid.
        dgv_Print.Parent = pnl_Print
        dgv_Print.Dock = DockStyle.Fill

        'セルサイズ変更
        Call prc_Print_Change_CellSize()
    End Sub

    Private Sub prc_Delete_Col()
        ' The loop's end value is read once, so it runs the original column count times, always
        ' removing whatever column is currently first.
        For i As Integer = 0 To (dgv_Print.ColumnCount - 1)
            dgv_Print.Columns.RemoveAt(0)
        Next
    End Sub

    Private Sub prc_Add_Row_Col()

        ' The Zoom layout is set on all eight columns before any of them is inserted, so every
        ' chosen column scales its picture to the cell.
        Call prc_Print_Set_ImageLayout_Zoom()

        ' The combo text must convert to an Integer, or CType throws. A value outside 1 to 8
        ' matches no Case and adds no columns, and a DataGridView with no columns throws when a
        ' row is added.
        Select Case CType(frm_Main.cmb_Print_Pict_Column.Text, Integer)
            Case 1
                '横列に反映
                dgv_Print.Columns.Insert(0, imgColumn_0)

                dgv_Print.Columns.Item(0).HeaderText = "列１"

            Case 2
                '横列に反映
                dgv_Print.Columns.Insert(0, imgColumn_0)
                ' Each insert at index 0 pushes the earlier columns right. In Case 3 the final
                ' order is imgColumn_2, imgColumn_1, imgColumn_0, so "列１" lands on the column
                ' inserted last.
                dgv_Print.Columns.Insert(0, imgColumn_1)

                dgv_Print.Columns.Item(0).HeaderText = "列１"
                dgv_Print.Columns.Item(1).HeaderText = "列２"

            Case 3
                '横列に反映
                dgv_Print.Columns.Insert(0, imgColumn_0)
                dgv_Print.Columns.Insert(0, imgColumn_1)
                dgv_Print.Columns.Insert(0, imgColumn_2)

                dgv_Print.Columns.Item(0).HeaderText = "列１"
                dgv_Print.Columns.Item(1).HeaderText = "列２"
                dgv_Print.Columns.Item(2).HeaderText = "列３"

            Case 4
                '横列に反映
                dgv_Print.Columns.Insert(0, imgColumn_0)
                dgv_Print.Columns.Insert(0, imgColumn_1)
                dgv_Print.Columns.Insert(0, imgColumn_2)
                dgv_Print.Columns.Insert(0, imgColumn_3)

                dgv_Print.Columns.Item(0).HeaderText = "列１"
                dgv_Print.Columns.Item(1).HeaderText = "列２"
                dgv_Print.Columns.Item(2).HeaderText = "列３"
                dgv_Print.Columns.Item(3).HeaderText = "列４"

            Case 5
                '横列に反映
                dgv_Print.Columns.Insert(0, imgColumn_0)
                dgv_Print.Columns.Insert(0, imgColumn_1)
                dgv_Print.Columns.Insert(0, imgColumn_2)
                dgv_Print.Columns.Insert(0, imgColumn_3)
                dgv_Print.Columns.Insert(0, imgColumn_4)

                dgv_Print.Columns.Item(0).HeaderText = "列１"
                dgv_Print.Columns.Item(1).HeaderText = "列２"
                dgv_Print.Columns.Item(2).HeaderText = "列３"
                dgv_Print.Columns.Item(3).HeaderText = "列４"
                dgv_Print.Columns.Item(4).HeaderText = "列５"

            Case 6
                '横列に反映
                dgv_Print.Columns.Insert(0, imgColumn_0)
                dgv_Print.Columns.Insert(0, imgColumn_1)
                dgv_Print.Columns.Insert(0, imgColumn_2)
                dgv_Print.Columns.Insert(0, imgColumn_3)
                dgv_Print.Columns.Insert(0, imgColumn_4)
                dgv_Print.Columns.Insert(0, imgColumn_5)

                dgv_Print.Columns.Item(0).HeaderText = "列１"
                dgv_Print.Columns.Item(1).HeaderText = "列２"
                dgv_Print.Columns.Item(2).HeaderText = "列３"
                dgv_Print.Columns.Item(3).HeaderText = "列４"
                dgv_Print.Columns.Item(4).HeaderText = "列５"
                dgv_Print.Columns.Item(5).HeaderText = "列６"

            Case 7
                '横列に反映
                dgv_Print.Columns.Insert(0, imgColumn_0)
                dgv_Print.Columns.Insert(0, imgColumn_1)
                dgv_Print.Columns.Insert(0, imgColumn_2)
                dgv_Print.Columns.Insert(0, imgColumn_3)
                dgv_Print.Columns.Insert(0, imgColumn_4)
                dgv_Print.Columns.Insert(0, imgColumn_5)
                dgv_Print.Columns.Insert(0, imgColumn_6)

                dgv_Print.Columns.Item(0).HeaderText = "列１"
                dgv_Print.Columns.Item(1).HeaderText = "列２"
                dgv_Print.Columns.Item(2).HeaderText = "列３"
                dgv_Print.Columns.Item(3).HeaderText = "列４"
                dgv_Print.Columns.Item(4).HeaderText = "列５"
                dgv_Print.Columns.Item(5).HeaderText = "列６"
                dgv_Print.Columns.Item(6).HeaderText = "列７"

            Case 8
                '横列に反映
                dgv_Print.Columns.Insert(0, imgColumn_0)
                dgv_Print.Columns.Insert(0, imgColumn_1)
                dgv_Print.Columns.Insert(0, imgColumn_2)
                dgv_Print.Columns.Insert(0, imgColumn_3)
                dgv_Print.Columns.Insert(0, imgColumn_4)
                dgv_Print.Columns.Insert(0, imgColumn_5)
                dgv_Print.Columns.Insert(0, imgColumn_6)
                dgv_Print.Columns.Insert(0, imgColumn_7)

                dgv_Print.Columns.Item(0).HeaderText = "列１"
                dgv_Print.Columns.Item(1).HeaderText = "列２"
                dgv_Print.Columns.Item(2).HeaderText = "列３"
                dgv_Print.Columns.Item(3).HeaderText = "列４"
                dgv_Print.Columns.Item(4).HeaderText = "列５"
                dgv_Print.Columns.Item(5).HeaderText = "列６"
                dgv_Print.Columns.Item(6).HeaderText = "列７"
                dgv_Print.Columns.Item(7).HeaderText = "列８"

        End Select

        '行数追加
        For i As Integer = 0 To (CType(frm_Main.cmb_Print_Pict_Row.Text, Integer) - 1)
            ' One empty row is added per iteration. A row count of 3 runs i = 0 to 2 and adds
            ' three rows.
            dgv_Print.Rows.Add()
        Next

    End Sub

    Private Sub prc_Store_Row_Col()

        ' The copy loops use the main grid's row and column counts. The main grid must have no
        ' more rows or columns than this grid, or Item(column, row) is out of range.
        For i As Integer = 0 To (frm_Main.dgv_Print.RowCount - 1)
            For ii As Integer = 0 To frm_Main.dgv_Print.ColumnCount - 1
                dgv_Print.Item(ii, i).Value = frm_Main.dgv_Print.Item(ii, i).Value
            Next
        Next

    End Sub

    Private Sub prc_Print_Set_ImageLayout_Zoom()
        '写真データ大きさを設定
        imgColumn_0.ImageLayout = DataGridViewImageCellLayout.Zoom
        imgColumn_1.ImageLayout = DataGridViewImageCellLayout.Zoom
        imgColumn_2.ImageLayout = DataGridViewImageCellLayout.Zoom
        imgColumn_3.ImageLayout = DataGridViewImageCellLayout.Zoom
        imgColumn_4.ImageLayout = DataGridViewImageCellLayout.Zoom
        imgColumn_5.ImageLayout = DataGridViewImageCellLayout.Zoom
        imgColumn_6.ImageLayout = DataGridViewImageCellLayout.Zoom
        imgColumn_7.ImageLayout = DataGridViewImageCellLayout.Zoom

    End Sub

    ''' <summary>
    ''' Each row height is the panel height divided by the row count, truncated, minus 1. For
    ''' example, a 600-pixel panel with 4 rows gives 149 per row, or 596 in total, which stays
    ''' inside the panel. Widths are worked out the same way from the column count. With zero rows
    ''' or columns the loop body never runs, so no division by zero takes place.
    ''' </summary>
    Private Sub prc_Print_Change_CellSize()

        'セル紗イズを変更
        For i As Integer = 0 To (dgv_Print.RowCount - 1)
            dgv_Print.Rows(i).Height = Math.Truncate(pnl_Print.Height / dgv_Print.RowCount) - 1
        Next

        For i As Integer = 0 To (dgv_Print.ColumnCount - 1)
            dgv_Print.Columns(i).Width = Math.Truncate(pnl_Print.Width / dgv_Print.ColumnCount) - 1
        Next

    End Sub

    Private Sub prc_Print_Hidden_Header()

        'ヘッダを隠す
        dgv_Print.ColumnHeadersVisible = False
        dgv_Print.RowHeadersVisible = False


    End Sub

    Private Sub btn_Preview_Click(sender As Object, e As EventArgs) Handles btn_Preview.Click

        '印刷プレビュー
        PrintForm1.PrintAction = Drawing.Printing.PrintAction.PrintToPreview
        PrintForm1.Print(Me, PowerPacks.Printing.PrintForm.PrintOption.ClientAreaOnly)
    End Sub

    Private Sub btn_Print_Click(sender As Object, e As EventArgs) Handles btn_Print.Click

        '印刷
        PrintForm1.PrintAction = Drawing.Printing.PrintAction.PrintToPrinter
        PrintForm1.Print(Me, PowerPacks.Printing.PrintForm.PrintOption.ClientAreaOnly)

    End Sub

    Private Sub btn_File_Click(sender As Object, e As EventArgs) Handles btn_File.Click

        'ファイル
        PrintForm1.PrintAction = Drawing.Printing.PrintAction.PrintToFile
        PrintForm1.Print(Me, PowerPacks.Printing.PrintForm.PrintOption.ClientAreaOnly)

    End Sub
End Class
