' Lays thumbnail pictures out on a sheet of 1 to 8 rows and columns, then prints it, writes it to
' an XPS file or copies it to the clipboard. The on-screen DataGridView dgv_Print holds one page.
' prc_Store_dgv_Print fills it from the checked rows of dgv_Thumbnail, starting at thumbnailRow,
' and prc_Print_ContextMenu lets the user edit single cells. Printing runs fixed steps in order:
' the dialog for paper size, a new WPF Grid, its size, its row and column definitions, one Image
' per cell, an XPS file, then sending that file to the chosen queue. In thumbnail mode the steps
' repeat until cntPrinted reaches cntToPrint; thumbnailRow, the counters and the shared blank
' bitmap carry state between pages, and str_ContextMenu set to "Printer" narrows the steps to one
' clicked cell.
Option Strict Off
Option Explicit On

Imports DigiCamPartner2.cls_Common
Imports DigiCamPartner2.frm_Main
Imports System.Data.OleDb
Imports System.IO
Imports System.Security
Imports System.ComponentModel
Imports System.Printing
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Media.Imaging
Imports System.Windows.Xps
Imports System.Windows.Xps.Packaging
Imports System.IO.Packaging

Public Class cls_Print : Inherits frm_Main

    ''' <summary>
    ''' When False, prc_Show_PrintDialog shows no dialog and leaves is_Cancel_Print and the paper
    ''' size as they were; the single-cell print forces it True for its own run and then puts the
    ''' old value back.
    ''' </summary>
    Public is_Use_PDialog As Boolean = True

    ''' <summary>
    ''' Kept for the life of the object, so the ticket and queue from one dialog stay in use for
    ''' later file output and prints.
    ''' </summary>
    Dim printDlg As New PrintDialog
    ''' <summary>
    ''' Set True only by a cancelled dialog; both print entry points test it right after the dialog
    ''' step.
    ''' </summary>
    Dim is_Cancel_Print As Boolean = False
    ''' <summary>
    ''' Index in dgv_Thumbnail where the next page starts filling; reset to 0 before a print run and
    ''' left at the first checked thumbnail that did not fit on the page.
    ''' </summary>
    Public thumbnailRow As Integer
    ''' <summary>
    ''' Pictures per sheet; prc_Disp_Paper_Count sets it to rows times columns for the sheet count.
    ''' </summary>
    Dim pictPerPage As Integer
    ''' <summary>
    ''' Target of the thumbnail page loop: the number of checked thumbnails at the start of a run.
    ''' </summary>
    Dim cntToPrint As Integer
    ''' <summary>
    ''' Grows by one for every cell put into the print grid, blank ones included, and the page loop
    ''' stops once it reaches cntToPrint.
    ''' </summary>
    Dim cntPrinted As Integer
    ' The resource property makes a new picture on each read, so the empty cells share this one,
    ' which the paper count tells apart.
    Dim bmp_Dummy_White As Bitmap = My.Resources.Dummy_White
    ''' <summary>
    ''' WPF grid that is written to the XPS file; rebuilt from nothing for each page.
    ''' </summary>
    Dim PrintGrid As Grid
    ''' <summary>
    ''' Cell size in WPF units, set by prc_Prepare_PrintGrid and read by
    ''' prc_Create_Children_PrintGrid.
    ''' </summary>
    Dim colWidth As Double = 0
    Dim rowHeight As Double = 0
    Dim xpsDoc As XpsDocument
    ''' <summary>
    ''' Path shared by the XPS write step and the print and open steps that read the file back.
    ''' </summary>
    Dim xpsFileName As String
    Public myPrinterName As String
    ''' <summary>
    ''' Paper size used until a dialog reports the real one from the ticket's PageMediaSize.
    ''' </summary>
    Dim printableWidth As Double = 793
    Dim printableHeight As Double = 1122
    ''' <summary>
    ''' Orientation name from the dialog's ticket; "Landscape" makes the XPS step switch the ticket
    ''' to portrait.
    ''' </summary>
    Dim pageOrientation As String
    Public myPaperAspectRatio As Single
    Public printDoc As New System.Drawing.Printing.PrintDocument
    ''' <summary>
    ''' Command chosen in the cell menu; "Printer" also makes the grid steps work on the one clicked
    ''' cell only.
    ''' </summary>
    Public str_ContextMenu As String
    ''' <summary>
    ''' Row and column of the clicked dgv_Print cell that the menu commands act on.
    ''' </summary>
    Public int_PrintRow As Integer
    Public int_PrintCol As Integer

    ''' <summary>
    ''' Eight column objects made once and reused, so their image layout survives being removed from
    ''' and put back into dgv_Print.
    ''' </summary>
    Dim imgColumn_0 As New DataGridViewImageColumn
    Dim imgColumn_1 As New DataGridViewImageColumn
    Dim imgColumn_2 As New DataGridViewImageColumn
    Dim imgColumn_3 As New DataGridViewImageColumn
    Dim imgColumn_4 As New DataGridViewImageColumn
    Dim imgColumn_5 As New DataGridViewImageColumn
    Dim imgColumn_6 As New DataGridViewImageColumn
    Dim imgColumn_7 As New DataGridViewImageColumn

    ''' <summary>
    ''' Rebuilds dgv_Print to the column and row counts chosen in the two combo boxes; does nothing
    ''' while is_Ignore_Event is set.
    ''' </summary>
    Public Sub Prc_Print_Create_Column_Row()
        '---------------------------------------------------------------------
        'DataGridのColumnをクリアし、ユーザーの選択に応じて作成する
        '---------------------------------------------------------------------
        If frm_Main.is_Ignore_Event Then Exit Sub

        With frm_Main
            ' The loop bound is read once, so removing index 0 that many times empties the column
            ' list.
            For i As Integer = 0 To .dgv_Print.ColumnCount - 1
                .dgv_Print.Columns.RemoveAt(0)
            Next
        End With

        ' Layout is set before the columns go in, so every inserted column already zooms its
        ' picture.
        prc_Print_Set_ImageLayout_Zoom()

        With frm_Main
            ' Each column is inserted at index 0, so the last one inserted ends up first: for 3
            ' the order is imgColumn_2, imgColumn_1, imgColumn_0, and the headers are set by
            ' position, not by object. A value outside 1 to 8 matches no Case and inserts nothing.
            Select Case CInt(.cmb_Print_Pict_Column.Text)
                Case 1
                    .dgv_Print.Columns.Insert(0, imgColumn_0)
                    .dgv_Print.Columns(0).HeaderText = "列１"
                Case 2
                    .dgv_Print.Columns.Insert(0, imgColumn_0)
                    .dgv_Print.Columns.Insert(0, imgColumn_1)
                    .dgv_Print.Columns(0).HeaderText = "列１"
                    .dgv_Print.Columns(1).HeaderText = "列２"
                Case 3
                    .dgv_Print.Columns.Insert(0, imgColumn_0)
                    .dgv_Print.Columns.Insert(0, imgColumn_1)
                    .dgv_Print.Columns.Insert(0, imgColumn_2)
                    .dgv_Print.Columns(0).HeaderText = "列１"
                    .dgv_Print.Columns(1).HeaderText = "列２"
                    .dgv_Print.Columns(2).HeaderText = "列３"
                Case 4
                    .dgv_Print.Columns.Insert(0, imgColumn_0)
                    .dgv_Print.Columns.Insert(0, imgColumn_1)
                    .dgv_Print.Columns.Insert(0, imgColumn_2)
                    .dgv_Print.Columns.Insert(0, imgColumn_3)
                    .dgv_Print.Columns(0).HeaderText = "列１"
                    .dgv_Print.Columns(1).HeaderText = "列２"
                    .dgv_Print.Columns(2).HeaderText = "列３"
                    .dgv_Print.Columns(3).HeaderText = "列４"
                Case 5
                    .dgv_Print.Columns.Insert(0, imgColumn_0)
                    .dgv_Print.Columns.Insert(0, imgColumn_1)
                    .dgv_Print.Columns.Insert(0, imgColumn_2)
                    .dgv_Print.Columns.Insert(0, imgColumn_3)
                    .dgv_Print.Columns.Insert(0, imgColumn_4)
                    .dgv_Print.Columns(0).HeaderText = "列１"
                    .dgv_Print.Columns(1).HeaderText = "列２"
                    .dgv_Print.Columns(2).HeaderText = "列３"
                    .dgv_Print.Columns(3).HeaderText = "列４"
                    .dgv_Print.Columns(4).HeaderText = "列５"
                Case 6
                    .dgv_Print.Columns.Insert(0, imgColumn_0)
                    .dgv_Print.Columns.Insert(0, imgColumn_1)
                    .dgv_Print.Columns.Insert(0, imgColumn_2)
                    .dgv_Print.Columns.Insert(0, imgColumn_3)
                    .dgv_Print.Columns.Insert(0, imgColumn_4)
                    .dgv_Print.Columns.Insert(0, imgColumn_5)
                    .dgv_Print.Columns(0).HeaderText = "列１"
                    .dgv_Print.Columns(1).HeaderText = "列２"
                    .dgv_Print.Columns(2).HeaderText = "列３"
                    .dgv_Print.Columns(3).HeaderText = "列４"
                    .dgv_Print.Columns(4).HeaderText = "列５"
                    .dgv_Print.Columns(5).HeaderText = "列６"
                Case 7
                    .dgv_Print.Columns.Insert(0, imgColumn_0)
                    .dgv_Print.Columns.Insert(0, imgColumn_1)
                    .dgv_Print.Columns.Insert(0, imgColumn_2)
                    .dgv_Print.Columns.Insert(0, imgColumn_3)
                    .dgv_Print.Columns.Insert(0, imgColumn_4)
                    .dgv_Print.Columns.Insert(0, imgColumn_5)
                    .dgv_Print.Columns.Insert(0, imgColumn_6)
                    .dgv_Print.Columns(0).HeaderText = "列１"
                    .dgv_Print.Columns(1).HeaderText = "列２"
                    .dgv_Print.Columns(2).HeaderText = "列３"
                    .dgv_Print.Columns(3).HeaderText = "列４"
                    .dgv_Print.Columns(4).HeaderText = "列５"
                    .dgv_Print.Columns(5).HeaderText = "列６"
                    .dgv_Print.Columns(6).HeaderText = "列７"
                Case 8
                    .dgv_Print.Columns.Insert(0, imgColumn_0)
                    .dgv_Print.Columns.Insert(0, imgColumn_1)
                    .dgv_Print.Columns.Insert(0, imgColumn_2)
                    .dgv_Print.Columns.Insert(0, imgColumn_3)
                    .dgv_Print.Columns.Insert(0, imgColumn_4)
                    .dgv_Print.Columns.Insert(0, imgColumn_5)
                    .dgv_Print.Columns.Insert(0, imgColumn_6)
                    .dgv_Print.Columns.Insert(0, imgColumn_7)
                    .dgv_Print.Columns(0).HeaderText = "列１"
                    .dgv_Print.Columns(1).HeaderText = "列２"
                    .dgv_Print.Columns(2).HeaderText = "列３"
                    .dgv_Print.Columns(3).HeaderText = "列４"
                    .dgv_Print.Columns(4).HeaderText = "列５"
                    .dgv_Print.Columns(5).HeaderText = "列６"
                    .dgv_Print.Columns(6).HeaderText = "列７"
                    .dgv_Print.Columns(7).HeaderText = "列８"
            End Select
        End With

        ' One row per count in the row combo box; the rows take the columns just inserted.
        For i As Integer = 0 To CInt(frm_Main.cmb_Print_Pict_Row.Text) - 1
            frm_Main.dgv_Print.Rows.Add()
        Next

        frm_Main.dgv_Print.ClearSelection()

    End Sub

    ''' <summary>
    ''' Splits the control's size evenly: with Height 600 and 4 rows each row becomes Truncate(150)
    ''' - 1 = 149, and 4 x 149 = 596 stays inside 600. With no rows or columns the loops do not run,
    ''' so nothing is divided by zero.
    ''' </summary>
    Public Sub prc_Print_Change_CellSize()
        '---------------------------------------------------------------------
        'ユーザーの選択に応じてDataGridの行数列数からセルのサイズを決める
        '---------------------------------------------------------------------
        If frm_Main.is_Ignore_Event Then Exit Sub

        With frm_Main
            For i As Integer = 0 To .dgv_Print.RowCount - 1
                .dgv_Print.Rows(i).Height = System.Math.Truncate(.dgv_Print.Height / .dgv_Print.RowCount) - 1
            Next

            For i As Integer = 0 To .dgv_Print.ColumnCount - 1
                .dgv_Print.Columns(i).Width = System.Math.Truncate(.dgv_Print.Width / .dgv_Print.ColumnCount) - 1
            Next
        End With

    End Sub

    ''' <summary>
    ''' Each read of the resource gives a new picture, so no cell holds bmp_Dummy_White and
    ''' prc_Disp_Paper_Count counts all these cells as pictures.
    ''' </summary>
    Public Sub prc_Print_Set_Dummy_Camera()
        '--------------------------------------------------------------------------
        ' "カメラ"のダミーイメージをdgv_Printに貼る
        '--------------------------------------------------------------------------
        For i As Integer = 0 To frm_Main.dgv_Print.RowCount - 1
            For j As Integer = 0 To frm_Main.dgv_Print.ColumnCount - 1
                frm_Main.dgv_Print(j, i).Value = My.Resources.Dummy_Camera
            Next
        Next
    End Sub

    ''' <summary>
    ''' Every cell gets the same object, which lets the paper count and the Remove command treat a
    ''' cell as empty by reference.
    ''' </summary>
    Public Sub prc_Print_Set_Dummy_White()
        '--------------------------------------------------------------------------
        ' 白のダミーイメージをdgv_Printに貼る
        '--------------------------------------------------------------------------
        For i As Integer = 0 To frm_Main.dgv_Print.RowCount - 1
            For j As Integer = 0 To frm_Main.dgv_Print.ColumnCount - 1
                frm_Main.dgv_Print(j, i).Value = bmp_Dummy_White
            Next
        Next
    End Sub

    ''' <summary>
    ''' Fills one page of dgv_Print, left to right and top to bottom, with the checked thumbnails
    ''' from thumbnailRow on, and leaves thumbnailRow where the next page must start. Cells left
    ''' unfilled keep the shared white picture.
    ''' </summary>
    Public Sub prc_Store_dgv_Print()
        '--------------------------------------------------------------------------
        ' 表示サムネイル画像を、印刷用DatagridView(dgv_Print)に貼り付ける
        '--------------------------------------------------------------------------
        prc_Print_Set_Dummy_White()

        ' Both are last indexes, one less than the chosen counts.
        Dim cntPrintRow As Integer = CInt(frm_Main.cmb_Print_Pict_Row.Text) - 1
        Dim cntPrintColumn As Integer = CInt(frm_Main.cmb_Print_Pict_Column.Text) - 1
        Dim printRow As Integer
        Dim printCol As Integer

        pictPerPage = (cntPrintRow + 1) * (cntPrintColumn + 1) - 1

        printRow = 0
        printCol = 0

        ' Column 0 of dgv_Thumbnail holds the check flag and column 1 the picture.
        For thumbRow As Integer = thumbnailRow To frm_Main.dgv_Thumbnail.RowCount - 1
            If thumbRow > frm_Main.dgv_Thumbnail.RowCount - 1 Then
                Exit For
            End If

            If frm_Main.dgv_Thumbnail(0, thumbRow).Value = True Then    'チェックされているならdgv_Printに貼り付ける

                ' The wrap is tested only when another checked thumbnail turns up, so a page that
                ' is exactly full ends at the next checked one or when the thumbnails run out.
                If printCol > cntPrintColumn Then
                    printCol = 0
                    printRow = printRow + 1
                    ' Leaving here skips the increment below, so thumbnailRow still points at this
                    ' thumbnail and the next page begins with it. With 2x2 and thumbnails 0 to 5
                    ' all checked, 0 to 3 are placed, at 4 the row moves to 2, the loop ends and
                    ' thumbnailRow is 4.
                    If printRow > cntPrintRow Then
                        Exit For
                    End If
                End If
                frm_Main.dgv_Print(printCol, printRow).Value = frm_Main.dgv_Thumbnail(1, thumbRow).Value
                printCol = printCol + 1

            End If

            ' Counts placed and unchecked thumbnails alike, so an unchecked one is passed over
            ' once and never looked at again in this run.
            thumbnailRow += 1
        Next

        frm_Main.dgv_Print.ClearSelection()

        ' Refreshes the messages and resets pictPerPage to the full rows times columns.
        prc_Disp_Paper_Count()
    End Sub

    ''' <summary>
    ''' Shows how many pictures will print and how many sheets that needs: checked thumbnails in
    ''' thumbnail mode, non-blank cells of dgv_Print otherwise.
    ''' </summary>
    Public Sub prc_Disp_Paper_Count()
        pictPerPage = CInt(frm_Main.cmb_Print_Pict_Row.Text) * CInt(frm_Main.cmb_Print_Pict_Column.Text)

        If frm_Main.rbt_Print_Select_Thumbnail.Checked Then
            cntToPrint = 0
            For i As Integer = 0 To frm_Main.dgv_Thumbnail.RowCount - 1
                If frm_Main.dgv_Thumbnail(0, i).Value = True Then
                    cntToPrint += 1
                End If
            Next

            ' With nothing checked the tooltip keeps its earlier text.
            If cntToPrint = 0 Then
                frm_Main.lbl_Msg_Bottom_1.Text = "チェックされているサムネイル画像がゼロになっています。"
                frm_Main.lbl_Msg_Bottom_1.ForeColor = Color.Red
                frm_Main.lbl_Msg_Bottom_2.Text = ""
            Else
                frm_Main.lbl_Msg_Bottom_1.Text = cntToPrint.ToString & " 個の画像にチェックが付いています。"
                frm_Main.lbl_Msg_Bottom_1.ForeColor = Color.Blue
                ' Sheets are rounded up: 7 checked on a 2x2 sheet gives Ceiling(7 / 4) = 2.
                frm_Main.lbl_Msg_Bottom_2.Text = "印刷には " & Format(Math.Ceiling(cntToPrint / pictPerPage), "0") & " 枚の用紙が必要です。用紙は「縦置き」にセットしてください。"
                frm_Main.ToolTip1.SetToolTip(frm_Main.btn_Print_Printer, frm_Main.lbl_Msg_Bottom_1.Text & vbCr & frm_Main.lbl_Msg_Bottom_2.Text)
            End If
        Else
            Dim cntPict As Integer = 0
            For i As Integer = 0 To frm_Main.dgv_Print.RowCount - 1
                For j As Integer = 0 To frm_Main.dgv_Print.ColumnCount - 1
                    ' Reference test against the shared white bitmap; any other picture, the
                    ' camera placeholder included, counts.
                    If frm_Main.dgv_Print(j, i).Value IsNot bmp_Dummy_White Then
                        cntPict += 1
                    End If
                Next
            Next
            If cntPict = 0 Then
                frm_Main.lbl_Msg_Bottom_1.Text = "貼り付けられた画像がありません。"
                frm_Main.lbl_Msg_Bottom_2.Text = ""
            Else
                frm_Main.lbl_Msg_Bottom_1.Text = cntPict.ToString & " 個の画像が貼り付けられています。"
                ' While the grid matches the combo boxes the count cannot pass rows times columns,
                ' so this then shows 1 sheet.
                frm_Main.lbl_Msg_Bottom_2.Text = "印刷には " & Format(Math.Ceiling(cntPict / pictPerPage), "0") & " 枚の用紙が必要です。用紙は「縦置き」にセットしてください。"
                frm_Main.ToolTip1.SetToolTip(frm_Main.btn_Print_Printer, frm_Main.lbl_Msg_Bottom_1.Text & vbCr & frm_Main.lbl_Msg_Bottom_2.Text)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Runs the command in str_ContextMenu on the cell at int_PrintRow, int_PrintCol; "Printer"
    ''' sends only that cell's picture through the print steps, on a full sheet.
    ''' </summary>
    Public Sub prc_Print_ContextMenu()
        '-------------------------------------------------------------------------------------------
        'dgv_Printのコンテキストメニューで選択されたイベントを実施する
        '-------------------------------------------------------------------------------------------
        With frm_Main
            ' Sets the idle messages first; the commands below may overwrite them.
            .lbl_Msg_Bottom_1.Text = "［印刷］［ファイル］ボタンでは、表示されている画像全体が対象となります。"
            .lbl_Msg_Bottom_2.Text = "画像の「右」クリックで、画像を［印刷］［コピー］［回転］することができます。"
            .lbl_Msg_Bottom_2.BackColor = frm_Main.color_Background
        End With

        Try
            ' Layout is suspended while cells change and resumed on each way out, the cancel exit
            ' and the error handler included.
            frm_Main.SuspendLayout()

            Select Case str_ContextMenu
                Case "Printer"
                    frm_Main.lbl_Msg_Bottom_1.Text = "印刷の準備をしています。"
                    With frm_Main.lbl_Msg_Bottom_2
                        .Text = "しばらくお待ちください・・・"
                        .BackColor = Color.Yellow
                        .ForeColor = Color.Red
                    End With
                    frm_Main.Refresh()


                    ' The dialog is forced on for this print because it supplies the paper size
                    ' and queue; the caller's setting is restored right after.
                    Dim use_PDialog As Boolean = is_Use_PDialog
                    is_Use_PDialog = True
                    prc_Show_PrintDialog()
                    is_Use_PDialog = use_PDialog
                    ' prc_Show_PrintDialog has already told the user of a cancel.
                    If is_Cancel_Print Then
                        prc_Post_Process()
                        frm_Main.ResumeLayout()
                        Exit Sub
                    End If
                    ' Each step depends on the one before: new grid, its size, its definitions,
                    ' the image, the XPS file, then printing that file.
                    prc_Clear_PrintGrid()
                    prc_Prepare_PrintGrid()
                    prc_Create_Children_PrintGrid()
                    prc_Store_Image_PrintGrid()
                    prc_Create_XPS_Document()
                    prc_Print_XPS_Document()
                    prc_Post_Process()

                Case "Copy"
                    Dim workBitmap As Bitmap
                    workBitmap = frm_Main.dgv_Print(int_PrintCol, int_PrintRow).Value
                    ' Passing True keeps the picture on the clipboard after the program exits.
                    System.Windows.Forms.Clipboard.SetDataObject(workBitmap, True)
                    cls_Common.prc_Msg_Info("クリップボードにコピーしました。" & vbCr & "他のソフトに貼り付けることができます。")
                Case "Rotate_R90"
                    frm_Main.workBitmap = frm_Main.dgv_Print(int_PrintCol, int_PrintRow).Value
                    ' RotateFlip turns the bitmap in place; assigning it back makes the cell show
                    ' the new orientation.
                    frm_Main.workBitmap.RotateFlip(System.Drawing.RotateFlipType.Rotate90FlipNone)
                    frm_Main.dgv_Print(int_PrintCol, int_PrintRow).Value = frm_Main.workBitmap
                Case "Rotate_L90"
                    frm_Main.workBitmap = frm_Main.dgv_Print(int_PrintCol, int_PrintRow).Value
                    frm_Main.workBitmap.RotateFlip(System.Drawing.RotateFlipType.Rotate270FlipNone)
                    frm_Main.dgv_Print(int_PrintCol, int_PrintRow).Value = frm_Main.workBitmap
                Case "Rotate_180"
                    frm_Main.workBitmap = frm_Main.dgv_Print(int_PrintCol, int_PrintRow).Value
                    frm_Main.workBitmap.RotateFlip(System.Drawing.RotateFlipType.Rotate180FlipNone)
                    frm_Main.dgv_Print(int_PrintCol, int_PrintRow).Value = frm_Main.workBitmap
                Case "Remove"
                    ' The shared white bitmap marks the cell as empty for the paper count.
                    frm_Main.dgv_Print(int_PrintCol, int_PrintRow).Value = bmp_Dummy_White
            End Select
            frm_Main.ResumeLayout()
            frm_Main.Refresh()

        Catch ex As Exception
            frm_Main.ResumeLayout()
            ' The message names the clicked cell so the failing command can be traced to it.
            System.Windows.Forms.MessageBox.Show(ex.Message & vbCr & "クリックされた行=" & int_PrintRow & ", 列=" & int_PrintCol)
        End Try

    End Sub

    ''' <summary>
    ''' Prints the whole sheet: in thumbnail mode page after page until every checked thumbnail is
    ''' out, otherwise the current dgv_Print once.
    ''' </summary>
    Public Sub prc_Print_Printer()
        '---------------------------------------------------------------------
        'プリンターに印刷するイベント
        '---------------------------------------------------------------------
        frm_Main.lbl_Msg_Bottom_1.Text = "印刷の準備をしています。しばらくお待ちください・・・"
        With frm_Main.lbl_Msg_Bottom_2
            .Text = "用紙は「縦」置きにしてください。"
            .BackColor = Color.Yellow
            .ForeColor = Color.Red
            frm_Main.Refresh()
        End With
        ' Resets thumbnailRow and the counters that drive the page loop below.
        prc_Initialize_cnt()
        ' Cleared here because prc_Show_PrintDialog leaves it untouched when no dialog is used.
        is_Cancel_Print = False
        prc_Show_PrintDialog()
        If is_Cancel_Print Then
            prc_Post_Process()
            Exit Sub
        End If

        If frm_Main.rbt_Print_Select_Thumbnail.Checked = True Then
            'サムネイル選択をした場合は、印刷用DatagridView(dgv_Print)に貼り付けたあと、
            'すべての画像を印刷するまで、貼り付け＋印刷を繰り返す
            Do While cntPrinted < cntToPrint
                ' cntPrinted grows by the full cell count of each page: 5 checked on 2x2 gives 4
                ' after page one, so a second page holds the fifth and three blanks, cntPrinted
                ' becomes 8 and the loop ends. With nothing checked no page prints.
                prc_Store_dgv_Print()
                prc_Clear_PrintGrid()
                prc_Prepare_PrintGrid()
                prc_Create_Children_PrintGrid()
                prc_Store_Image_PrintGrid()
                prc_Create_XPS_Document()
                prc_Print_XPS_Document()
            Loop
        Else
            ' The grid steps read str_ContextMenu, so its value decides whether the whole sheet or
            ' only the clicked cell is printed.
            prc_Clear_PrintGrid()
            prc_Prepare_PrintGrid()
            prc_Create_Children_PrintGrid()
            prc_Store_Image_PrintGrid()
            prc_Create_XPS_Document()
            prc_Print_XPS_Document()
        End If
        prc_Post_Process()

    End Sub

    ''' <summary>
    ''' Starts a print run at the first thumbnail; in thumbnail mode the target is the number of
    ''' checked thumbnails, otherwise rows times columns.
    ''' </summary>
    Private Sub prc_Initialize_cnt()

        thumbnailRow = 0
        cntPrinted = 0
        cntToPrint = 0
        If frm_Main.rbt_Print_Select_Thumbnail.Checked Then
            For i As Integer = 0 To frm_Main.dgv_Thumbnail.RowCount - 1
                If frm_Main.dgv_Thumbnail(0, i).Value = True Then
                    cntToPrint += 1
                End If
            Next
        Else
            cntToPrint = CInt(frm_Main.cmb_Print_Pict_Row.Text) * CInt(frm_Main.cmb_Print_Pict_Column.Text)

        End If

    End Sub

    ''' <summary>
    ''' On OK copies paper size and orientation from the dialog's ticket into the fields the grid
    ''' steps use; on Cancel tells the user, sets is_Cancel_Print and restores the messages.
    ''' </summary>
    Private Sub prc_Show_PrintDialog()
        '---------------------------------------------------------------------
        'PrintDialogを表示、印刷対象の用紙サイズを取得
        '---------------------------------------------------------------------

        If is_Use_PDialog = True Then
            is_Cancel_Print = False
            If printDlg.ShowDialog() = False Then
                cls_Common.prc_Msg_Info("印刷が［キャンセル］されました。")
                is_Cancel_Print = True
                prc_Post_Process()
            Else
                ' PageMediaSize is in the same 1/96-inch units that size the WPF grid, so the
                ' values are used as they are.
                printableWidth = printDlg.PrintTicket.PageMediaSize.Width.Value
                printableHeight = printDlg.PrintTicket.PageMediaSize.Height.Value
                pageOrientation = printDlg.PrintTicket.PageOrientation.ToString.Replace("PageOrientation", "")
            End If
        Else
            '----------------------------------------------------------------
            '  スクリプト印刷するために追記
            '----------------------------------------------------------------
        End If

    End Sub

    ''' <summary>
    ''' Each page gets a newly made Grid, so no definition or image from the page before reaches the
    ''' next XPS write.
    ''' </summary>
    Private Sub prc_Clear_PrintGrid()
        '---------------------------------------------------------------------
        'PrintGridをクリア
        '---------------------------------------------------------------------

        PrintGrid = New Grid
        For i As Integer = 0 To PrintGrid.RowDefinitions.Count - 1
            PrintGrid.RowDefinitions.RemoveAt(0)
        Next
        For i As Integer = 0 To PrintGrid.ColumnDefinitions.Count - 1
            PrintGrid.ColumnDefinitions.RemoveAt(0)
        Next
        PrintGrid.Children.Clear()

    End Sub
    Private Sub prc_Prepare_PrintGrid()
        '---------------------------------------------------------------------
        'PrintGridのサイズを決定
        '---------------------------------------------------------------------

        With PrintGrid
            ' The grid is the paper less 30 units each way, moved 20 down: with the 793 x 1122
            ' starting values it is 763 x 1092.
            .Width = CInt(printableWidth - 30)
            .Height = CInt(printableHeight - 30)
            .Margin = New Thickness(0, 20, 0, 0)
        End With

        ' A single picture gets one near-full cell.
        If str_ContextMenu = "Printer" Then
            colWidth = PrintGrid.Width - 10
            rowHeight = PrintGrid.Height - 10
        Else
            ' Cells share the grid evenly less 10: 763 / 3 - 10 = 244.33 for 3 columns and 1092 /
            ' 4 - 10 = 263 for 4 rows, so the cells together stay inside the grid.
            colWidth = PrintGrid.Width / CInt(frm_Main.cmb_Print_Pict_Column.Text) - 10
            rowHeight = PrintGrid.Height / CInt(frm_Main.cmb_Print_Pict_Row.Text) - 10
        End If

    End Sub

    ''' <summary>
    ''' Adds as many fixed-size column and row definitions as the combo boxes ask for, 1 to 8 each,
    ''' matching dgv_Print as built by Prc_Print_Create_Column_Row. In single-cell mode the same
    ''' counts are added with the near-full size, and only cell (0, 0) gets a picture.
    ''' </summary>
    Private Sub prc_Create_Children_PrintGrid()
        '---------------------------------------------------------------------
        'PrintGridのRows、ColumnsをUserが選択した値にする
        '---------------------------------------------------------------------

        Dim Column1 As New ColumnDefinition
        Dim Column2 As New ColumnDefinition
        Dim Column3 As New ColumnDefinition
        Dim Column4 As New ColumnDefinition
        Dim Column5 As New ColumnDefinition
        Dim Column6 As New ColumnDefinition
        Dim Column7 As New ColumnDefinition
        Dim Column8 As New ColumnDefinition

        Dim Row1 As New RowDefinition
        Dim Row2 As New RowDefinition
        Dim Row3 As New RowDefinition
        Dim Row4 As New RowDefinition
        Dim Row5 As New RowDefinition
        Dim Row6 As New RowDefinition
        Dim Row7 As New RowDefinition
        Dim Row8 As New RowDefinition

        Column1.Width = New GridLength(colWidth)
        Column2.Width = New GridLength(colWidth)
        Column3.Width = New GridLength(colWidth)
        Column4.Width = New GridLength(colWidth)
        Column5.Width = New GridLength(colWidth)
        Column6.Width = New GridLength(colWidth)
        Column7.Width = New GridLength(colWidth)
        Column8.Width = New GridLength(colWidth)

        Row1.Height = New GridLength(rowHeight)
        Row2.Height = New GridLength(rowHeight)
        Row3.Height = New GridLength(rowHeight)
        Row4.Height = New GridLength(rowHeight)
        Row5.Height = New GridLength(rowHeight)
        Row6.Height = New GridLength(rowHeight)
        Row7.Height = New GridLength(rowHeight)
        Row8.Height = New GridLength(rowHeight)

        Select Case CInt(frm_Main.cmb_Print_Pict_Column.Text)
            Case 1
                PrintGrid.ColumnDefinitions.Add(Column1)
            Case 2
                PrintGrid.ColumnDefinitions.Add(Column1)
                PrintGrid.ColumnDefinitions.Add(Column2)
            Case 3
                PrintGrid.ColumnDefinitions.Add(Column1)
                PrintGrid.ColumnDefinitions.Add(Column2)
                PrintGrid.ColumnDefinitions.Add(Column3)
            Case 4
                PrintGrid.ColumnDefinitions.Add(Column1)
                PrintGrid.ColumnDefinitions.Add(Column2)
                PrintGrid.ColumnDefinitions.Add(Column3)
                PrintGrid.ColumnDefinitions.Add(Column4)
            Case 5
                PrintGrid.ColumnDefinitions.Add(Column1)
                PrintGrid.ColumnDefinitions.Add(Column2)
                PrintGrid.ColumnDefinitions.Add(Column3)
                PrintGrid.ColumnDefinitions.Add(Column4)
                PrintGrid.ColumnDefinitions.Add(Column5)
            Case 6
                PrintGrid.ColumnDefinitions.Add(Column1)
                PrintGrid.ColumnDefinitions.Add(Column2)
                PrintGrid.ColumnDefinitions.Add(Column3)
                PrintGrid.ColumnDefinitions.Add(Column4)
                PrintGrid.ColumnDefinitions.Add(Column5)
                PrintGrid.ColumnDefinitions.Add(Column6)
            Case 7
                PrintGrid.ColumnDefinitions.Add(Column1)
                PrintGrid.ColumnDefinitions.Add(Column2)
                PrintGrid.ColumnDefinitions.Add(Column3)
                PrintGrid.ColumnDefinitions.Add(Column4)
                PrintGrid.ColumnDefinitions.Add(Column5)
                PrintGrid.ColumnDefinitions.Add(Column6)
                PrintGrid.ColumnDefinitions.Add(Column7)
            Case 8
                PrintGrid.ColumnDefinitions.Add(Column1)
                PrintGrid.ColumnDefinitions.Add(Column2)
                PrintGrid.ColumnDefinitions.Add(Column3)
                PrintGrid.ColumnDefinitions.Add(Column4)
                PrintGrid.ColumnDefinitions.Add(Column5)
                PrintGrid.ColumnDefinitions.Add(Column6)
                PrintGrid.ColumnDefinitions.Add(Column7)
                PrintGrid.ColumnDefinitions.Add(Column8)
        End Select

        Select Case CInt(frm_Main.cmb_Print_Pict_Row.Text)
            Case 1
                PrintGrid.RowDefinitions.Add(Row1)
            Case 2
                PrintGrid.RowDefinitions.Add(Row1)
                PrintGrid.RowDefinitions.Add(Row2)
            Case 3
                PrintGrid.RowDefinitions.Add(Row1)
                PrintGrid.RowDefinitions.Add(Row2)
                PrintGrid.RowDefinitions.Add(Row3)
            Case 4
                PrintGrid.RowDefinitions.Add(Row1)
                PrintGrid.RowDefinitions.Add(Row2)
                PrintGrid.RowDefinitions.Add(Row3)
                PrintGrid.RowDefinitions.Add(Row4)
            Case 5
                PrintGrid.RowDefinitions.Add(Row1)
                PrintGrid.RowDefinitions.Add(Row2)
                PrintGrid.RowDefinitions.Add(Row3)
                PrintGrid.RowDefinitions.Add(Row4)
                PrintGrid.RowDefinitions.Add(Row5)
            Case 6
                PrintGrid.RowDefinitions.Add(Row1)
                PrintGrid.RowDefinitions.Add(Row2)
                PrintGrid.RowDefinitions.Add(Row3)
                PrintGrid.RowDefinitions.Add(Row4)
                PrintGrid.RowDefinitions.Add(Row5)
                PrintGrid.RowDefinitions.Add(Row6)
            Case 7
                PrintGrid.RowDefinitions.Add(Row1)
                PrintGrid.RowDefinitions.Add(Row2)
                PrintGrid.RowDefinitions.Add(Row3)
                PrintGrid.RowDefinitions.Add(Row4)
                PrintGrid.RowDefinitions.Add(Row5)
                PrintGrid.RowDefinitions.Add(Row6)
                PrintGrid.RowDefinitions.Add(Row7)
            Case 8
                PrintGrid.RowDefinitions.Add(Row1)
                PrintGrid.RowDefinitions.Add(Row2)
                PrintGrid.RowDefinitions.Add(Row3)
                PrintGrid.RowDefinitions.Add(Row4)
                PrintGrid.RowDefinitions.Add(Row5)
                PrintGrid.RowDefinitions.Add(Row6)
                PrintGrid.RowDefinitions.Add(Row7)
                PrintGrid.RowDefinitions.Add(Row8)
        End Select

    End Sub

    ''' <summary>
    ''' Puts one centred WPF Image per dgv_Print cell at the matching grid row and column, or in
    ''' single-cell mode only the clicked cell's picture at row 0, column 0.
    ''' </summary>
    Private Sub prc_Store_Image_PrintGrid()
        '---------------------------------------------------------------------
        'PrintGridにdgv_Printに表示されているイメージを張り付ける
        '---------------------------------------------------------------------
        Dim rowMax As Integer
        Dim colMax As Integer
        ' Zero bounds make the loops below run once.
        If str_ContextMenu = "Printer" Then
            rowMax = 0
            colMax = 0
        Else
            rowMax = frm_Main.dgv_Print.RowCount - 1
            colMax = frm_Main.dgv_Print.ColumnCount - 1
        End If
        For row As Integer = 0 To rowMax
            For col As Integer = 0 To colMax

                Dim workImage As New Image
                With workImage
                    .HorizontalAlignment = Windows.HorizontalAlignment.Center
                    .VerticalAlignment = Windows.VerticalAlignment.Center
                    .Margin = New Thickness(2, 2, 2, 2)
                End With

                Dim workBitmap As Bitmap
                If str_ContextMenu = "Printer" Then
                    workBitmap = frm_Main.dgv_Print(int_PrintCol, int_PrintRow).Value
                Else
                    workBitmap = frm_Main.dgv_Print(col, row).Value
                End If

                ' The WinForms Bitmap is turned into a WPF BitmapImage by cls_Common, since a WPF
                ' Image shows only a WPF image source.
                Dim workBitmapImage As BitmapImage = cls_Common.fnc_Bitmap2BitmapImage(workBitmap)

                workImage.Source = workBitmapImage
                Grid.SetRow(workImage, row)
                Grid.SetColumn(workImage, col)

                PrintGrid.Children.Add(workImage)
                ' Counted for every cell, blank white ones too; this is what ends the page loop in
                ' prc_Print_Printer.
                cntPrinted += 1

            Next col
        Next row

    End Sub

    ''' <summary>
    ''' Writes PrintGrid to the XPS file with the dialog's ticket; the file is created again on each
    ''' call, so it holds only the latest page.
    ''' </summary>
    Private Sub prc_Create_XPS_Document()
        '---------------------------------------------------------------------
        'PrintGridからXPSドキュメントを作成
        '---------------------------------------------------------------------
        frm_Main.lbl_Msg_Bottom_2.BackColor = Color.Red
        frm_Main.lbl_Msg_Bottom_2.ForeColor = Color.White
        frm_Main.Refresh()

        xpsFileName = frm_Main.str_Alternative_Folder & "\Thumbnail.xps"

        ' FileMode.Create replaces any file left from the page before.
        Dim p As Package = Package.Open(xpsFileName, FileMode.Create)
        xpsDoc = New XpsDocument(p)
        ' A landscape choice is switched to portrait on the dialog's own ticket, so this write and
        ' later ones and prints use portrait, matching the message asking for upright paper.
        If pageOrientation = "Landscape" Then
            printDlg.PrintTicket.PageOrientation = System.Printing.PageOrientation.Portrait
        End If
        Dim xw As XpsDocumentWriter = XpsDocument.CreateXpsDocumentWriter(xpsDoc)
        xw.Write(PrintGrid, printDlg.PrintTicket)
        ' Both are closed before printing, because prc_Print_XPS_Document opens the same file
        ' again for reading.
        xpsDoc.Close()
        p.Close()

    End Sub

    ''' <summary>
    ''' Sends the saved XPS file to the queue picked in the dialog; prc_Create_XPS_Document must
    ''' have written xpsFileName first.
    ''' </summary>
    Private Sub prc_Print_XPS_Document()
        '---------------------------------------------------------------------
        'XPSドキュメントを印刷
        '---------------------------------------------------------------------

        Dim prntSvr As New LocalPrintServer
        Dim prntQue As PrintQueue
        myPrinterName = printDlg.PrintQueue.FullName
        ' The queue is looked up again on the local print server by its full name.
        prntQue = prntSvr.GetPrintQueue(myPrinterName)
        ' Commit writes any pending queue settings to the server before the job goes out.
        prntQue.Commit()

        Dim xpsDoc2 As New XpsDocument(xpsFileName, FileAccess.Read)
        Dim xw2 As XpsDocumentWriter = PrintQueue.CreateXpsDocumentWriter(prntQue)
        xw2.Write(xpsDoc2.GetFixedDocumentSequence(), printDlg.PrintTicket)
        ' Closing the read copy frees the file, so the next page can create it again.
        xpsDoc2.Close()

    End Sub

    ''' <summary>
    ''' Puts the bottom messages back to their idle text and colours; called after a print, on a
    ''' cancel, and by the dialog step.
    ''' </summary>
    Private Sub prc_Post_Process()
        '-------------------------------------------------------------------------------------------------------
        'メッセージ表示を元に戻す
        '-------------------------------------------------------------------------------------------------------

        With frm_Main
            .lbl_Msg_Bottom_1.Text = "［印刷］ボタンでは、表示されている画像全体が対象となります。"
            .lbl_Msg_Bottom_2.Text = "上の画像を選択し「右」クリックすると、その画像を［印刷］［コピー］［回転］［除去］することができます。"
            .lbl_Msg_Bottom_2.BackColor = frm_Main.color_Background
            .lbl_Msg_Bottom_2.ForeColor = Color.Black
            .lbl_Msg_Bottom_2.Visible = True
        End With

    End Sub

    ''' <summary>
    ''' Builds the XPS file from the current dgv_Print without printing. No dialog is shown, so the
    ''' paper size and ticket are those from the last dialog or the starting values.
    ''' </summary>
    Public Sub prc_Print_File()
        '---------------------------------------------------------------------
        'ファイル作成(印刷はしない)
        '---------------------------------------------------------------------
        frm_Main.lbl_Msg_Bottom_1.Text = "ファイルを作成しています。しばらくお待ちください・・・"
        frm_Main.lbl_Msg_Bottom_2.Text = "用紙は「縦」置きにしてください。"
        frm_Main.lbl_Msg_Bottom_2.BackColor = Color.Yellow
        frm_Main.lbl_Msg_Bottom_2.ForeColor = Color.Red
        frm_Main.Refresh()

        prc_Clear_PrintGrid()
        prc_Prepare_PrintGrid()
        prc_Create_Children_PrintGrid()
        prc_Store_Image_PrintGrid()
        prc_Create_XPS_Document()

        With frm_Main
            .lbl_Msg_Bottom_1.Text = "［印刷］［ファイル］ボタンでは、表示されている画像全体が対象となります。"
            .lbl_Msg_Bottom_2.Text = "上の画像を選択し「右」クリックすると、その画像を［印刷］［コピー］［回転］［除去］することができます。"
            .lbl_Msg_Bottom_2.BackColor = frm_Main.color_Background
            .lbl_Msg_Bottom_2.ForeColor = Color.Black
            .lbl_Msg_Bottom_2.Visible = True
        End With

        ' If the user agrees, the file opens in frm_WebBrowser through a file URI built from its
        ' path.
        cls_Common.prc_Msg_YesNo("出力したファイルを開きますか？")
        If cls_Common.Msg_YesNo Then
            frm_WebBrowser.WebBrowser1.Navigate(New System.Uri(xpsFileName))
            frm_WebBrowser.Text = "DCP2  ヘルプ／マニュアル"
            frm_WebBrowser.Show()
        End If

    End Sub

    ''' <summary>
    ''' Copies the whole sheet to the clipboard as one picture the size of dgv_Print.
    ''' </summary>
    Public Sub prc_Print_Copy()
        '---------------------------------------------------------------------
        'コピーする
        '---------------------------------------------------------------------

        Dim data As New DataObject
        Dim workBitmap As Bitmap
        Dim workBitmapImage As BitmapImage = Nothing
        ' One picture of the sheet: each cell's image is drawn into its place, as the cell zooms it.
        Dim sheet As New Bitmap(frm_Main.dgv_Print.Width, frm_Main.dgv_Print.Height)
        Dim g As Graphics = Graphics.FromImage(sheet)
        Dim rect As Rectangle
        Dim scale As Double

        With frm_Main
            g.Clear(Color.White)
            For row As Integer = 0 To .dgv_Print.RowCount - 1
                For col As Integer = 0 To .dgv_Print.ColumnCount - 1
                    workBitmap = .dgv_Print(col, row).Value
                    ' A cell out of view gives an empty rectangle, so its scale is 0 and nothing
                    ' is drawn for it.
                    rect = .dgv_Print.GetCellDisplayRectangle(col, row, False)
                    ' Fits the picture in its cell and keeps its shape: 400 x 200 in a 200 x 150
                    ' cell gives Min(0.5, 0.75) = 0.5, drawn 200 x 100 with 25 spare above and
                    ' below.
                    scale = Math.Min(rect.Width / workBitmap.Width, rect.Height / workBitmap.Height)
                    g.DrawImage(workBitmap, CSng(rect.X + (rect.Width - workBitmap.Width * scale) / 2), CSng(rect.Y + (rect.Height - workBitmap.Height * scale) / 2),
                                CSng(workBitmap.Width * scale), CSng(workBitmap.Height * scale))
                Next
            Next
        End With
        ' The Graphics is released before the sheet is converted, so all drawing is done by then.
        g.Dispose()
        workBitmapImage = cls_Common.fnc_Bitmap2BitmapImage(sheet)
        ' The WPF DataObject takes a WPF image, which is why the sheet is converted.
        data.SetImage(workBitmapImage)

        System.Windows.Forms.Clipboard.SetDataObject(data, True)
        cls_Common.prc_Msg_Info("クリップボードにコピーしました。")

    End Sub

    ''' <summary>
    ''' Sets all eight column objects, in the grid or not, so columns put back later keep the same
    ''' layout; Normal draws pictures without resizing.
    ''' </summary>
    Public Sub prc_Print_Set_ImageLayout_Normal()

        imgColumn_0.ImageLayout = DataGridViewImageCellLayout.Normal
        imgColumn_1.ImageLayout = DataGridViewImageCellLayout.Normal
        imgColumn_2.ImageLayout = DataGridViewImageCellLayout.Normal
        imgColumn_3.ImageLayout = DataGridViewImageCellLayout.Normal
        imgColumn_4.ImageLayout = DataGridViewImageCellLayout.Normal
        imgColumn_5.ImageLayout = DataGridViewImageCellLayout.Normal
        imgColumn_6.ImageLayout = DataGridViewImageCellLayout.Normal
        imgColumn_7.ImageLayout = DataGridViewImageCellLayout.Normal

    End Sub
    ''' <summary>
    ''' Zoom scales each picture to fit its cell while keeping its shape;
    ''' Prc_Print_Create_Column_Row calls this before inserting columns.
    ''' </summary>
    Public Sub prc_Print_Set_ImageLayout_Zoom()

        imgColumn_0.ImageLayout = DataGridViewImageCellLayout.Zoom
        imgColumn_1.ImageLayout = DataGridViewImageCellLayout.Zoom
        imgColumn_2.ImageLayout = DataGridViewImageCellLayout.Zoom
        imgColumn_3.ImageLayout = DataGridViewImageCellLayout.Zoom
        imgColumn_4.ImageLayout = DataGridViewImageCellLayout.Zoom
        imgColumn_5.ImageLayout = DataGridViewImageCellLayout.Zoom
        imgColumn_6.ImageLayout = DataGridViewImageCellLayout.Zoom
        imgColumn_7.ImageLayout = DataGridViewImageCellLayout.Zoom

    End Sub

End Class
