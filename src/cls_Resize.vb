''' <summary>
''' Resizes the pictures whose rows are ticked in the frm_Main thumbnail grid and writes the results
''' into a DCP_Resize subfolder of frm_Main.str_Alternative_Folder, using one of three modes: a
''' percentage, a pixel length for the longer side, or a file-size target in KB.
''' prc_Resize_RadioButton records the chosen mode in str_Resize_type, and it must run before
''' prc_Resize_Execute, because Execute only dispatches on that field. Execute validates the input
''' and calls one mode routine, and every mode routine saves each picture through
''' prc_Resize_File_Save. prc_Resize_File_Save picks a WPF encoder from the file extension and names
''' the output from the modifier radio buttons. The routines share the current row, the decoded
''' image and the counters through class fields, and they stop as soon as frm_Main.is_Error_Exist
''' becomes True.
''' </summary>
Public Class cls_Resize
    Inherits frm_Main

    ''' <summary>
    ''' Upper limit, in percent, that prc_Resize_Execute accepts for the ratio mode.
    ''' </summary>
    Public int_maxRatio As Integer = 99
    ''' <summary>
    ''' Upper limit, in pixels, accepted for the pixel mode.
    ''' </summary>
    Public int_maxPixel As Integer = 9600
    ''' <summary>
    ''' Lower limit, in KB, accepted for the file-size mode.
    ''' </summary>
    Public int_minFileSize As Integer = 100
    ''' <summary>
    ''' Grid row currently being processed; prc_Resize_File_Save reads this field rather than taking
    ''' a parameter, so the caller must set it to the row just decoded.
    ''' </summary>
    Dim int_Resize_Row As Integer
    ''' <summary>
    ''' Holds "Ratio", "Pixel" or "FileSize"; while it is unset, prc_Resize_Execute matches no case
    ''' and does nothing.
    ''' </summary>
    Dim str_Resize_type As String
    Dim sgl_Resize_Ratio As Single
    Dim int_Resize_Pixel As Integer
    ''' <summary>
    ''' Pictures written by resizing; the file-size mode counts files that were only copied
    ''' separately, in int_noResize_Cnt.
    ''' </summary>
    Dim int_Resize_Cnt As Integer
    Dim int_noResize_Cnt As Integer
    ''' <summary>
    ''' Replaced per file by prc_Create_New_Encoder; because Frames.Add appends, reusing one encoder
    ''' would carry frames over from earlier files.
    ''' </summary>
    Dim myEncoder As System.Windows.Media.Imaging.BitmapEncoder
    ''' <summary>
    ''' Declared as Object, so its BitmapImage members are called late-bound.
    ''' </summary>
    Dim myBitmapImage As Object = New System.Windows.Media.Imaging.BitmapImage
    ''' <summary>
    ''' Working state of prc_Resize_Filesize_Trial_Loop: the current scale factor, the decoded
    ''' width, and the byte size of the last saved attempt.
    ''' </summary>
    Dim tryRatio As Single
    Dim tryWidth As Integer
    Dim trySize As Integer
    Public int_Registry_Resize_Ratio As Integer
    Public int_Registry_Resize_Pixel As Integer
    Public int_Registry_Resize_FileSize As Integer

    ''' <summary>
    ''' Sets str_Resize_type from whichever mode radio is checked and enables only that mode's
    ''' input; if none is checked, the previous mode stays in the field. The time label turns red
    ''' only for the file-size mode, which is the slow one.
    ''' </summary>
    Sub prc_Resize_RadioButton()
        With frm_Main
            If .rbt_Resize_Ratio.Checked = True Then
                str_Resize_type = "Ratio"
                .cmb_Resize_Ratio.Enabled = True
                .cmb_Resize_Ratio.Focus()
                .cmb_Resize_Pixel.Enabled = False
                .txt_Resize_FileSize_KB.Enabled = False
                .lbl_Resize_TakeTime.ForeColor = Color.DimGray
            End If

            If .rbt_Resize_Pixel.Checked = True Then
                str_Resize_type = "Pixel"
                .cmb_Resize_Ratio.Enabled = False
                .cmb_Resize_Pixel.Enabled = True
                .cmb_Resize_Pixel.Focus()
                .txt_Resize_FileSize_KB.Enabled = False
                .lbl_Resize_TakeTime.ForeColor = Color.DimGray
            End If

            If .rbt_Resize_FileSize.Checked = True Then
                str_Resize_type = "FileSize"
                .cmb_Resize_Ratio.Enabled = False
                .cmb_Resize_Pixel.Enabled = False
                .txt_Resize_FileSize_KB.Enabled = True
                .txt_Resize_FileSize_KB.Focus()
                .lbl_Resize_TakeTime.ForeColor = Color.Red
            End If
        End With
    End Sub

    ''' <summary>
    ''' Previews the output name in the way prc_Resize_File_Save builds it, so the two must change
    ''' together. For example, ratio 50 with the suffix option checked gives the placeholder name
    ''' followed by "_50%".
    ''' </summary>
    Sub prc_Show_Sample_Modifier()
        Dim myResize_txt As String
        With frm_Main
            If .rbt_Resize_Ratio.Checked = True Then
                myResize_txt = .cmb_Resize_Ratio.Text & "%"
            Else
                If .rbt_Resize_Pixel.Checked = True Then
                    myResize_txt = .cmb_Resize_Pixel.Text & "px"
                Else
                    myResize_txt = .txt_Resize_FileSize_KB.Text & "KB"
                End If
            End If

            If .rbt_Resize_Modifier_Prep.Checked = True Then
                .lbl_Resize_Modifier_Sample.Text = myResize_txt & "_元のファイル名"
            Else
                If .rbt_Resize_Modifier_Post.Checked = True Then
                    .lbl_Resize_Modifier_Sample.Text = "元のファイル名_" & myResize_txt
                Else
                    .lbl_Resize_Modifier_Sample.Text = "元のファイル名"
                End If
            End If
        End With
    End Sub
    Sub prc_Resize_Execute()
        Select Case str_Resize_type
            Case Is = "Ratio"
                ' The ratio must be a number and at most int_maxRatio. The pixel and file-size
                ' checks below follow the same pattern with their own limits.
                If Not IsNumeric(frm_Main.cmb_Resize_Ratio.Text) OrElse CInt(frm_Main.cmb_Resize_Ratio.Text) > int_maxRatio Then
                    frm_Main.is_Error_Exist = True
                    cls_Common.prc_Msg_Error("縮小率が正しくありません。" & vbCr &
                                             int_maxRatio.ToString & "％ 以下を指定してください。")
                Else
                    prc_Resize_Ratio()
                End If
            Case Is = "Pixel"
                ' Same pattern as the ratio check; a non-numeric entry or a value above 9600 is
                ' rejected, and focus returns to the box.
                If Not IsNumeric(frm_Main.cmb_Resize_Pixel.Text) OrElse CInt(frm_Main.cmb_Resize_Pixel.Text) > int_maxPixel Then
                    frm_Main.is_Error_Exist = True
                    cls_Common.prc_Msg_Error("ピクセル数が正しくありません。" & vbCr &
                                             int_maxPixel.ToString & " 以下を指定してください。")
                    frm_Main.cmb_Resize_Pixel.Focus()
                Else
                    prc_Resize_Pixel()
                End If
            Case Is = "FileSize"
                ' This limit is a minimum, so 99 fails and 100 passes.
                If (Not IsNumeric(frm_Main.txt_Resize_FileSize_KB.Text) OrElse CInt(frm_Main.txt_Resize_FileSize_KB.Text) < int_minFileSize) Then
                    frm_Main.is_Error_Exist = True
                    cls_Common.prc_Msg_Error("ファイルサイズが正しくありません。" & vbCr &
                                             int_minFileSize.ToString & "KB 以上を指定してください。")
                    frm_Main.txt_Resize_FileSize_KB.Focus()
                Else
                    ' Runs the file-size resize only if the user answers yes; answering no is
                    ' flagged like an error, so the progress labels below are cleared.
                    cls_Common.prc_Msg_YesNo("ファイルサイズを指定したリサイズには、時間がかかります。" & vbCr &
                                         "リサイズしますか？")
                    If cls_Common.Msg_YesNo = True Then
                        prc_Resize_FileSize()
                    Else
                        frm_Main.is_Error_Exist = True
                    End If
                End If
        End Select
        ' Clears the bottom progress text whenever validation failed, the user declined, or a save
        ' failed during the run.
        If frm_Main.is_Error_Exist = True Then
            frm_Main.lbl_Msg_Bottom_1.Text = ""
            frm_Main.lbl_Msg_Bottom_2.Text = ""
        End If
    End Sub
    ''' <summary>
    ''' Decodes each ticked picture at the requested percentage of its longer side and saves it;
    ''' unticked rows are skipped without counting.
    ''' </summary>
    Private Sub prc_Resize_Ratio()
        int_Resize_Cnt = 0
        cls_Common.prc_Create_Directory()
        With frm_Main
            ' For example, 50 gives 0.5.
            sgl_Resize_Ratio = CInt(.cmb_Resize_Ratio.Text) / 100
            For int_Resize_Row = 0 To .dgv_Thumbnail.RowCount - 1
                frm_Main.lbl_Msg_Bottom_1.Text = (int_Resize_Cnt + 1.ToString & " / " &
                                frm_Main.int_Files_in_Folder.ToString & " 個のファイルを処理中です。")
                frm_Main.lbl_Msg_Bottom_2.Text = "しばらくお待ちください・・・"
                ' Column 0 holds the tick state; column 2 is the source path, 3 the size in bytes,
                ' 4 the width and 5 the height, as the code below uses them.
                If .dgv_Thumbnail.Item(0, int_Resize_Row).Value = False Then Continue For

                myBitmapImage = New System.Windows.Media.Imaging.BitmapImage
                With myBitmapImage
                    .BeginInit()
                    .UriSource = New Uri(
                        frm_Main.dgv_Thumbnail.Item(2, int_Resize_Row).Value.ToString
                        )
                    ' Only the longer side's decode size is set, and BitmapImage then keeps the
                    ' aspect ratio. A 4000×3000 picture at 0.5 decodes to a width of 2000, while a
                    ' 3000×4000 picture gets a height of 2000.
                    If frm_Main.dgv_Thumbnail.Item(4, int_Resize_Row).Value >
                            frm_Main.dgv_Thumbnail.Item(5, int_Resize_Row).Value Then
                        .DecodePixelWidth =
                            CInt(CInt(frm_Main.dgv_Thumbnail.Item(4, int_Resize_Row).Value) * sgl_Resize_Ratio)
                    Else
                        .DecodePixelHeight =
                            CInt(CInt(frm_Main.dgv_Thumbnail.Item(5, int_Resize_Row).Value) * sgl_Resize_Ratio)
                    End If
                    .endInit()
                End With

                ' The save reads int_Resize_Row, which the loop has just set; a failed save sets
                ' is_Error_Exist, and the next line ends the loop.
                prc_Resize_File_Save()
                If .is_Error_Exist Then Exit For
                ' Optionally shows the current thumbnail and file name; DoEvents lets the form
                ' repaint during the otherwise blocking loop.
                If .chk_Resize_ShowProcess.Checked = True Then
                    .pct_Enlarge.BackgroundImage = frm_Main.dgv_Thumbnail.Item(1, int_Resize_Row).Value
                    .lbl_Msg_Top.Text = System.IO.Path.GetFileName(
                            frm_Main.dgv_Thumbnail.Item(2, int_Resize_Row).Value.ToString
                            )
                    Application.DoEvents()
                End If
                int_Resize_Cnt += 1
            Next
        End With
        With frm_Main
            ' A zero count means no row was ticked; otherwise the first row is selected and
            ' previewed.
            If int_Resize_Cnt = 0 Then
                .lbl_Msg_Bottom_1.ForeColor = Color.Red
                .lbl_Msg_Bottom_1.Text = "リサイズ対象が選択されていません。"
                .lbl_Msg_Bottom_2.Text = "リサイズしたいサムネイルにチェックを入れてください。"
            Else
                .dgv_Thumbnail.Rows(0).Selected = True
                .pct_Enlarge.BackgroundImage = .dgv_Thumbnail.Item(1, 0).Value
                .lbl_Msg_Bottom_1.ForeColor = Color.Blue
                .lbl_Msg_Bottom_1.Text = (int_Resize_Cnt.ToString & " 個の画像をリサイズしました。")
                .lbl_Msg_Bottom_2.Text = ""
            End If
        End With
    End Sub
    ''' <summary>
    ''' Same flow as prc_Resize_Ratio, except the longer side is decoded to a fixed pixel count
    ''' taken from cmb_Resize_Pixel.
    ''' </summary>
    Private Sub prc_Resize_Pixel()
        int_Resize_Cnt = 0
        cls_Common.prc_Create_Directory()
        With frm_Main
            For int_Resize_Row = 0 To .dgv_Thumbnail.RowCount - 1
                frm_Main.lbl_Msg_Bottom_1.Text = (int_Resize_Cnt + 1.ToString & " / " &
                                frm_Main.int_Files_in_Folder.ToString & " 個のファイルを処理中です。")
                frm_Main.lbl_Msg_Bottom_2.Text = "しばらくお待ちください・・・"
                If .dgv_Thumbnail.Item(0, int_Resize_Row).Value = False Then Continue For

                myBitmapImage = New System.Windows.Media.Imaging.BitmapImage
                With myBitmapImage
                    .BeginInit()
                    .UriSource = New Uri(
                        frm_Main.dgv_Thumbnail.Item(2, int_Resize_Row).Value.ToString
                        )
                    ' With 800 entered, a 4000×3000 picture decodes to a width of 800, and a
                    ' 3000×4000 picture to a height of 800.
                    If frm_Main.dgv_Thumbnail.Item(4, int_Resize_Row).Value >
                            frm_Main.dgv_Thumbnail.Item(5, int_Resize_Row).Value Then
                        .DecodePixelWidth = CInt(frm_Main.cmb_Resize_Pixel.Text)
                    Else
                        .DecodePixelHeight = CInt(frm_Main.cmb_Resize_Pixel.Text)
                    End If
                    .endInit()
                End With

                prc_Resize_File_Save()
                If .is_Error_Exist Then Exit For
                If .chk_Resize_ShowProcess.Checked = True Then
                    .pct_Enlarge.BackgroundImage = frm_Main.dgv_Thumbnail.Item(1, int_Resize_Row).Value
                    .lbl_Msg_Top.Text = frm_Main.dgv_Thumbnail.Item(2, int_Resize_Row).Value
                    Application.DoEvents()
                End If
                int_Resize_Cnt += 1
            Next
        End With
        With frm_Main
            If int_Resize_Cnt = 0 Then
                .lbl_Msg_Bottom_1.ForeColor = Color.Red
                .lbl_Msg_Bottom_1.Text = "リサイズ対象が選択されていません。"
                .lbl_Msg_Bottom_2.Text = "リサイズしたいサムネイルにチェックを入れてください。"
            Else
                .dgv_Thumbnail.Rows(0).Selected = True
                .pct_Enlarge.BackgroundImage = .dgv_Thumbnail.Item(1, 0).Value
                .lbl_Msg_Bottom_1.ForeColor = Color.Blue
                .lbl_Msg_Bottom_1.Text = (int_Resize_Cnt.ToString & " 個の画像をリサイズしました。")
                .lbl_Msg_Bottom_2.Text = ""
            End If
        End With
    End Sub

    ''' <summary>
    ''' For each ticked row, a file already at or under the target is copied unchanged, and a larger
    ''' file is shrunk step by step by prc_Resize_Filesize_Trial_Loop. The two outcomes are counted
    ''' separately for the summary.
    ''' </summary>
    Private Sub prc_Resize_FileSize()
        int_Resize_Cnt = 0
        int_noResize_Cnt = 0
        cls_Common.prc_Create_Directory()
        With frm_Main
            For int_Resize_Row = 0 To .dgv_Thumbnail.RowCount - 1
                frm_Main.lbl_Msg_Bottom_1.ForeColor = Color.Red
                frm_Main.lbl_Msg_Bottom_2.ForeColor = Color.Red
                frm_Main.lbl_Msg_Bottom_2.BackColor = Color.Yellow
                frm_Main.lbl_Msg_Bottom_1.Text = (int_Resize_Cnt + 1.ToString & " / " &
                                frm_Main.int_Files_in_Folder.ToString & " 個のファイルを処理中です。")
                frm_Main.lbl_Msg_Bottom_2.Text = "しばらくお待ちください・・・"
                If .dgv_Thumbnail.Item(0, int_Resize_Row).Value = False Then Continue For
                ' The target is KB×1024 bytes. With 200 entered, a 150000-byte file passes,
                ' because it is not above 204800, and is copied as "200KB_noResize_" plus its
                ' original name. Passing True to File.Copy overwrites an existing copy.
                If CInt(frm_Main.dgv_Thumbnail.Item(3, int_Resize_Row).Value) <=
                        CInt(frm_Main.txt_Resize_FileSize_KB.Text) * 1024 Then
                    IO.File.Copy(
                            frm_Main.dgv_Thumbnail.Item(2, int_Resize_Row).Value,
                            .str_Alternative_Folder & "\DCP_Resize\" & frm_Main.txt_Resize_FileSize_KB.Text & "KB_" & "noResize_" &
                            IO.Path.GetFileNameWithoutExtension(
                                        frm_Main.dgv_Thumbnail.Item(2, int_Resize_Row).Value.ToString
                                        ) &
                            IO.Path.GetExtension(
                                        frm_Main.dgv_Thumbnail.Item(2, int_Resize_Row).Value.ToString
                                        ),
                            True
                        )
                    int_noResize_Cnt += 1
                    Continue For
                End If
                ' Passes int_Resize_Row, so the row used here matches the field that
                ' prc_Resize_File_Save reads.
                prc_Resize_Filesize_Trial_Loop(int_Resize_Row)
                If .is_Error_Exist Then Exit For
            Next
        End With
        ' Restores the background that the loop turned yellow for the in-progress message.
        frm_Main.lbl_Msg_Bottom_2.BackColor = Color.WhiteSmoke
        With frm_Main
            If int_Resize_Cnt + int_noResize_Cnt = 0 Then
                .lbl_Msg_Bottom_1.ForeColor = Color.Red
                .lbl_Msg_Bottom_1.Text = "リサイズ対象が選択されていません。"
                .lbl_Msg_Bottom_2.Text = "リサイズしたいサムネイルにチェックを入れてください。"
            Else
                .dgv_Thumbnail.Rows(0).Selected = True
                .pct_Enlarge.BackgroundImage = .dgv_Thumbnail.Item(1, 0).Value
                frm_Main.lbl_Msg_Bottom_1.ForeColor = Color.Blue
                frm_Main.lbl_Msg_Bottom_2.ForeColor = Color.Blue
                .lbl_Msg_Bottom_1.Text = (int_Resize_Cnt.ToString & " 個の画像をリサイズしました。")
                .lbl_Msg_Bottom_2.Visible = True
                .lbl_Msg_Bottom_2.Text = int_noResize_Cnt.ToString & " 個の画像はリサイズ不要（指定サイズ以下）でした。"
            End If
        End With
    End Sub
    ''' <summary>
    ''' Repeatedly re-decodes the original file at a shrinking scale, saves it, and measures the
    ''' saved file until it is no larger than the target; the last save is kept.
    ''' </summary>
    Private Sub prc_Resize_Filesize_Trial_Loop(myRow As Integer)
        tryRatio = CInt(frm_Main.txt_Resize_FileSize_KB.Text) * 1024 / CInt(frm_Main.dgv_Thumbnail.Item(3, myRow).Value)
        trySize = CInt(frm_Main.dgv_Thumbnail.Item(3, myRow).Value)
        Dim i As Integer = 0
        Dim myExt As String = IO.Path.GetExtension(
                        frm_Main.dgv_Thumbnail.Item(2, myRow).Value
                        ).ToLower
        ' BMP steps by 1% per pass and other formats by 5%. A JPEG tries 0.95, then 0.9025, then
        ' about 0.857, and so on; a BMP tries 0.99, then 0.9801, and so on.
        If myExt = ".bmp" Then
            tryRatio = 0.99
        Else
            tryRatio = 0.95
        End If
        ' trySize starts at the original byte size, which the caller has already found above the
        ' target, so the body runs at least once.
        While trySize > CInt(frm_Main.txt_Resize_FileSize_KB.Text) * 1024
            ' Toggling visibility on even and odd passes makes the waiting message blink.
            If i Mod 2 = 0 Then
                frm_Main.lbl_Msg_Bottom_2.Visible = True
            Else
                frm_Main.lbl_Msg_Bottom_2.Visible = False
            End If
            Application.DoEvents()
            ' Each pass decodes from the original file, not from the previous attempt, so the
            ' scale factor always applies to the original dimensions.
            myBitmapImage = New System.Windows.Media.Imaging.BitmapImage
            With myBitmapImage
                .BeginInit()
                .UriSource = New Uri(
                            frm_Main.dgv_Thumbnail.Item(2, myRow).Value.ToString
                            )

                If CInt(frm_Main.dgv_Thumbnail.Item(4, myRow).Value) >
                        CInt(frm_Main.dgv_Thumbnail.Item(5, myRow).Value) Then
                    .DecodePixelWidth =
                            CInt(CInt(frm_Main.dgv_Thumbnail.Item(4, myRow).Value) * tryRatio)
                Else
                    .DecodePixelHeight =
                            CInt(CInt(frm_Main.dgv_Thumbnail.Item(5, myRow).Value) * tryRatio)
                End If
                .endInit()
            End With

            prc_Resize_File_Save()
            ' A failed save ends the attempts without counting the picture, and the caller's loop
            ' then exits as well.
            If frm_Main.is_Error_Exist Then Exit Sub
            ' Reads the size of the file just written, whose path prc_Resize_File_Save left in
            ' cls_Common.str_Save_FileName.
            trySize = CInt(New System.IO.FileInfo(cls_Common.str_Save_FileName).Length())
            If myExt = ".bmp" Then
                tryRatio *= 0.99
            Else
                tryRatio *= 0.95
            End If
            i += 1
        End While
        int_Resize_Cnt += 1
        If frm_Main.chk_Resize_ShowProcess.Checked = True Then
            frm_Main.pct_Enlarge.BackgroundImage = frm_Main.dgv_Thumbnail.Item(1, myRow).Value
            frm_Main.lbl_Msg_Top.Text = System.IO.Path.GetFileName(
                            frm_Main.dgv_Thumbnail.Item(2, myRow).Value.ToString
                            )
            Application.DoEvents()
        End If
    End Sub
    ''' <summary>
    ''' Encodes myBitmapImage in the source's format and writes it to DCP_Resize under a name that
    ''' depends on the mode and on the prefix or suffix option. It is only called after a decode, so
    ''' the image and int_Resize_Row refer to the same row.
    ''' </summary>
    Private Sub prc_Resize_File_Save()
        ' The lowercased extension selects the encoder, so ".JPG" and ".jpg" are handled alike.
        cls_Common.str_Extension = System.IO.Path.GetExtension(
                            frm_Main.dgv_Thumbnail.Item(2, int_Resize_Row).Value
                                                ).ToLower
        prc_Create_New_Encoder()
        If frm_Main.is_Error_Exist = False Then
            ' Wraps the decoded image as the encoder's only frame for this file.
            myEncoder.Frames.Add(System.Windows.Media.Imaging.BitmapFrame.Create(myBitmapImage))

            Dim myResize_txt As String = ""
            Select Case str_Resize_type
                Case Is = "Ratio"
                    myResize_txt = frm_Main.cmb_Resize_Ratio.Text & "%"
                Case Is = "Pixel"
                    myResize_txt = frm_Main.cmb_Resize_Pixel.Text & "px"
                Case Is = "FileSize"
                    myResize_txt = frm_Main.txt_Resize_FileSize_KB.Text & "KB"
            End Select

            ' For a ratio of 50 and "IMG.jpg": the prefix option gives "50%_IMG.jpg", the suffix
            ' option gives "IMG_50%.jpg", and neither gives "IMG.jpg". The suffix is inserted
            ' before the extension.
            If frm_Main.rbt_Resize_Modifier_Prep.Checked = True Then
                cls_Common.str_Save_FileName =
                        frm_Main.str_Alternative_Folder & "\DCP_Resize\" & myResize_txt & "_" & System.IO.Path.GetFileName(
                                        frm_Main.dgv_Thumbnail.Item(2, int_Resize_Row).Value.ToString
                                        )
            Else
                If frm_Main.rbt_Resize_Modifier_Post.Checked = True Then
                    cls_Common.str_Save_FileName =
                        frm_Main.str_Alternative_Folder & "\DCP_Resize\" & System.IO.Path.GetFileNameWithoutExtension(
                                        frm_Main.dgv_Thumbnail.Item(2, int_Resize_Row).Value.ToString
                                        ) & "_" & myResize_txt & System.IO.Path.GetExtension(
                                        frm_Main.dgv_Thumbnail.Item(2, int_Resize_Row).Value.ToString
                                        )
                Else
                    cls_Common.str_Save_FileName =
                        frm_Main.str_Alternative_Folder & "\DCP_Resize\" & System.IO.Path.GetFileName(
                                        frm_Main.dgv_Thumbnail.Item(2, int_Resize_Row).Value.ToString
                                        )
                End If
            End If
            Try
                ' FileMode.Create replaces any file with the same name. That is why each file-size
                ' attempt overwrites the previous one, and why a repeated run with the same
                ' settings overwrites earlier output.
                Using myStream As New System.IO.FileStream(
                            cls_Common.str_Save_FileName, System.IO.FileMode.Create,
                             System.IO.FileAccess.Write, System.IO.FileShare.ReadWrite
                            )
                    myEncoder.Save(myStream)
                    myStream.Close()
                End Using

            Catch ex As Exception
                ' The failure is shown and ends the run, so the picture is not counted as resized.
                frm_Main.is_Error_Exist = True
                cls_Common.prc_Msg_Error(ex.Message)
            End Try
        End If

    End Sub
    ''' <summary>
    ''' Maps the extension to a WPF encoder; ".jpg" and ".jpeg" both use JPEG, and ".tif" and
    ''' ".tiff" both use TIFF.
    ''' </summary>
    Sub prc_Create_New_Encoder()
        Select Case cls_Common.str_Extension
            Case Is = ".bmp"
                myEncoder = New System.Windows.Media.Imaging.BmpBitmapEncoder
            Case Is = ".gif"
                myEncoder = New System.Windows.Media.Imaging.GifBitmapEncoder
            Case Is = ".jpg"
                myEncoder = New System.Windows.Media.Imaging.JpegBitmapEncoder
            Case Is = ".jpeg"
                myEncoder = New System.Windows.Media.Imaging.JpegBitmapEncoder
            Case Is = ".png"
                myEncoder = New System.Windows.Media.Imaging.PngBitmapEncoder
            Case Is = ".tif"
                myEncoder = New System.Windows.Media.Imaging.TiffBitmapEncoder
            Case Is = ".tiff"
                myEncoder = New System.Windows.Media.Imaging.TiffBitmapEncoder
            ' Any other extension is encoded as JPEG, while the output file keeps its original
            ' extension.
            Case Else
                myEncoder = New System.Windows.Media.Imaging.JpegBitmapEncoder
        End Select
    End Sub
End Class
