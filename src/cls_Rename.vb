''' <summary>
''' Builds new names for the checked rows of the thumbnail grid and copies each source file under
''' that name into cls_Common.str_SubFolder; it also rewrites file creation or last-write times.
''' Every control is read and written through frm_Main rather than through the class's inherited
''' members. prc_Rename_Pattern and prc_Rename_InputString keep the input boxes and the sample label
''' in step with the chosen pattern. prc_Rename_Normal and prc_Rename_ControlBreak_FileDate do the
''' copying, and the timestamp methods share the year, month, day, hour and minute combos.
''' prc_Check_TimeStamp must run and leave is_TimeStamp_OK True before prc_Rename_TimeStamp is
''' called, because that method's date conversion depends on it.
''' </summary>
Public Class cls_Rename
    Inherits frm_Main

    ''' <summary>
    ''' Number of files copied by the last rename run. Both rename methods reset it to 0 first and
    ''' use it to choose the status text.
    ''' </summary>
    Public int_Rename_Cnt As Integer
    ''' <summary>
    ''' Holds the name part plus extension of the file being copied. The subfolder path is prefixed
    ''' only at the copy.
    ''' </summary>
    Dim newFileName As String = ""
    ''' <summary>
    ''' Result of prc_Check_TimeStamp, for the caller to test before prc_Rename_TimeStamp.
    ''' </summary>
    Public is_TimeStamp_OK As Boolean
    '----------------------------------------------------------------------------------------------------
    ' リネームオプションの説明
    '----------------------------------------------------------------------------------------------------
    Public Sub prc_Rename_Pattern()
        ' Both boxes are emptied on every pattern change, so text typed for one pattern does not
        ' carry into another. An index outside 0 to 3 gets only this clearing.
        frm_Main.txt_Rename_Input_1.Text = ""
        frm_Main.txt_Rename_Input_2.Text = ""

        With frm_Main

            ' Indexes 0 and 1 need no input, so they hide both boxes and move focus to the execute
            ' button. Index 2 shows one box and index 3 shows both.
            Select Case .cmb_Rename_Pattern.SelectedIndex
                Case 0
                    ' 001,  002,  003･･･（連番のみ）
                    .lbl_Rename_Sample.Text = "0001,  0002,  0003 ･･･"
                    .lbl_Rename_Sample.ForeColor = System.Drawing.Color.Blue
                    .lbl_Rename_Input_1.Visible = False
                    .txt_Rename_Input_1.Visible = False
                    .lbl_Rename_Input_2.Visible = False
                    .txt_Rename_Input_2.Visible = False
                    .btn_Rename_Execute.Focus()

                Case 1
                    ' 年月日_001,  年月日_002,  年月日_003･･･（日付＋連番）
                    .lbl_Rename_Sample.Text = "年月日_001,  年月日_002,  年月日_003 ･･･"
                    .lbl_Rename_Sample.ForeColor = System.Drawing.Color.Blue
                    .lbl_Rename_Input_1.Visible = False
                    .txt_Rename_Input_1.Visible = False
                    .lbl_Rename_Input_2.Visible = False
                    .txt_Rename_Input_2.Visible = False
                    .btn_Rename_Execute.Focus()

                Case 2
                    ' _001,  _002,  _003･･･（任意の文字＋連番）
                    .lbl_Rename_Sample.Text = "_001"
                    .lbl_Rename_Sample.ForeColor = System.Drawing.Color.Red
                    .lbl_Rename_Input_1.Text = "任意の文字"
                    .lbl_Rename_Input_1.Visible = True
                    .txt_Rename_Input_1.Visible = True
                    .ToolTip1.SetToolTip(.txt_Rename_Input_1, "任意の文字を入力します。" & vbCr & "下にはファイル名の見本が表示されます。")
                    .lbl_Rename_Input_2.Visible = False
                    .txt_Rename_Input_2.Visible = False
                    .txt_Rename_Input_1.Focus()

                Case 3
                    ' 任意の文字列を指定した文字列に置き換える
                    .lbl_Rename_Sample.Text = ""
                    .lbl_Rename_Sample.ForeColor = System.Drawing.Color.Red
                    .lbl_Rename_Input_1.Text = "置き換え前の文字（この文字を）"
                    .lbl_Rename_Input_1.Visible = True
                    .txt_Rename_Input_1.Visible = True
                    .ToolTip1.SetToolTip(.txt_Rename_Input_1, "置き換え対象の文字を入力します。" & vbCr & "英字の大文字・小文字は区別されます。")
                    .lbl_Rename_Input_2.Text = "置き換え後の文字（この文字にする）"
                    .lbl_Rename_Input_2.Visible = True
                    .txt_Rename_Input_2.Visible = True
                    .ToolTip1.SetToolTip(.txt_Rename_Input_2, "置き換え後の文字を入力します。")
                    .txt_Rename_Input_1.Focus()
            End Select
        End With
    End Sub

    '----------------------------------------------------------------------------------------------------
    '  入力する名称を設定
    '----------------------------------------------------------------------------------------------------
    Public Sub prc_Rename_InputString()

        With frm_Main
            Select Case .cmb_Rename_Pattern.SelectedIndex

                ' The preview uses the fixed number 123 padded to four digits, so typing "abc"
                ' shows "abc_0123".
                Case 2
                    '任意の文字＋連番の場合
                    .lbl_Rename_Sample.Text = .txt_Rename_Input_1.Text & "_" & Format(123, "0000")

                Case 3
                    '指定された文字列を任意の文字列に置き換え
                    If .txt_Rename_Input_2.Text = "" Then
                        .lbl_Rename_Sample.Text = .txt_Rename_Input_1.Text & " ▶▶ この文字を削除"
                    Else
                        .lbl_Rename_Sample.Text = .txt_Rename_Input_1.Text & " ▶▶ " & .txt_Rename_Input_2.Text
                    End If

            End Select
        End With

    End Sub

    '----------------------------------------------------------------------------------------------------
    '  通常のリネーム処理
    '----------------------------------------------------------------------------------------------------
    Public Sub prc_Rename_Normal()

        int_Rename_Cnt = 0

        ' 任意文字が未入力の時のYes/No
        Dim Confirm_1 As Boolean = True

        ' Msg_YesNo starts True, so the run continues when no question is asked. Only the answer
        ' to prc_Msg_YesNo can turn it False, and that is tested after the prompt and again at
        ' Rename_Exit.
        cls_Common.Msg_YesNo = True

        With frm_Main
            For i = 0 To .dgv_Thumbnail.RowCount - 1
                ' Column 0 is the check box. Unchecked rows are skipped but still advance i, so
                ' numbers follow grid position, not the count of checked files.
                If .dgv_Thumbnail(0, i).Value = False Then Continue For
                ' 拡張子を退避
                cls_Common.str_Extension = IO.Path.GetExtension(.dgv_FileInfo(0, i).Value)
                newFileName = ""

                'リネームパターン別の処理
                'ファイル名を作成し、リネームされたファイルがサブフォルダへとコピーされる
                Select Case .cmb_Rename_Pattern.SelectedIndex

                    ' For example, checked rows at index 0 and 4 become "0001" and "0005" plus the
                    ' extension. File.Copy with overwrite True replaces a same-named file in the
                    ' subfolder, and the source stays in place.
                    Case 0
                        '001,  002,  003････の場合

                        newFileName = Format(i + 1, "0000") & cls_Common.str_Extension
                        ' The source, the check box and the number all come from grid row i.
                        System.IO.File.Copy(.dgv_Thumbnail(2, i).Value,
                            cls_Common.str_SubFolder & "\" & newFileName, True)
                        int_Rename_Cnt += 1

                    Case 1
                        '日付＋連番の場合
                        '（Format時とプレビュー名称はWindows7では異なる仕様）

                    Case 2
                        '任意の文字＋連番の場合

                        If Confirm_1 Then
                            ' Confirm_1 becomes False after the first question, so an empty prefix
                            ' is asked about once per run, not once per file.
                            If frm_Main.txt_Rename_Input_1.Text.Length = 0 Then
                                cls_Common.prc_Msg_YesNo("任意の文字が入力されていません。" & vbCr & "「_001」のように先頭にアンダースコアが付いた連続番号のファイル名になります。" _
                                               & vbCr & vbCr & "実行しますか？")
                                Confirm_1 = False
                            End If
                        End If
                        ' The question comes on the first checked row, so a No answer stops the
                        ' run before any file is copied.
                        If cls_Common.Msg_YesNo = False Then GoTo Rename_Exit

                        ' With an empty prefix the name starts with the underscore, e.g.
                        ' "_0003.png" for the third grid row.
                        newFileName = .txt_Rename_Input_1.Text & "_" & Format(i + 1, "0000") & cls_Common.str_Extension
                        System.IO.File.Copy(.dgv_Thumbnail(2, i).Value,
                            cls_Common.str_SubFolder & "\" & newFileName, True)
                        int_Rename_Cnt += 1

                    Case 3
                        '指定された文字を任意の文字に置き換え

                        '入力チェック
                        If .txt_Rename_Input_1.Text.Length = 0 Then
                            ' This check runs on the first checked row before any copy, so an
                            ' empty target aborts the whole run. It flags is_Error_Exist on the
                            ' form and leaves the status labels unchanged.
                            cls_Common.prc_Msg_Error("置き換え対象の文字が未入力です。" _
                                & vbCr & "「置き換え前の文字（この文字を）」に入力してください。")
                            .is_Error_Exist = True
                            .txt_Rename_Input_1.Focus()
                            Exit Sub
                        End If

                        '置き換え文字が含まれていれば置き換え
                        newFileName = IO.Path.GetFileNameWithoutExtension(.dgv_Thumbnail(2, i).Value.ToString)
                        ' Contains and Replace compare ordinally, so case matters, and every
                        ' occurrence is replaced: "IMG_IMG1" with "IMG" to "P" gives "P_P1". The
                        ' base name comes from the path in column 2, but the extension comes from
                        ' dgv_FileInfo.
                        If newFileName.Contains(.txt_Rename_Input_1.Text) Then
                            newFileName = newFileName.Replace(.txt_Rename_Input_1.Text, .txt_Rename_Input_2.Text) & cls_Common.str_Extension
                            System.IO.File.Copy(.dgv_Thumbnail(2, i).Value.ToString,
                                cls_Common.str_SubFolder & "\" & newFileName, True)

                            ' Rows whose name lacks the target are neither copied nor counted.
                            int_Rename_Cnt += 1

                        End If

                End Select

            Next i

Rename_Exit:

            ' A No answer ends the method without any status message.
            If cls_Common.Msg_YesNo = False Then Exit Sub

            ' A zero count covers no checked rows and, for pattern 3, no name containing the
            ' target.
            If int_Rename_Cnt = 0 Then
                .lbl_Msg_Bottom_1.Text = "リネームするファイルが見つかりませんでした。"
            Else
                .lbl_Msg_Bottom_1.Text = int_Rename_Cnt.ToString & " 個のファイルをリネームしました。"
            End If
            .lbl_Msg_Bottom_2.Text = ""
        End With

    End Sub

    '----------------------------------------------------------------------------------------------------
    '  ファイル更新日で重複する場合でもリネーム
    '----------------------------------------------------------------------------------------------------
    Public Sub prc_Rename_ControlBreak_FileDate()

        ' "0" sorts below any ten-character text starting with a digit, so the first checked row
        ' resets the sequence to 1.
        Dim preReadDate As String = "0"
        Dim readDate As String
        Dim i, j As Integer

        ' Sorting by column 6 ascending puts rows of the same day next to each other, which the
        ' control break below relies on. The grid stays in this order until the re-sort by column
        ' 2 after the loop.
        frm_Main.dgv_Thumbnail.Sort(frm_Main.dgv_Thumbnail.Columns(6), System.ComponentModel.ListSortDirection.Ascending)

        '連番用の変数を初期化
        j = 0
        int_Rename_Cnt = 0

        With frm_Main
            For i = 0 To .dgv_Thumbnail.RowCount - 1
                If .dgv_Thumbnail(0, i).Value = False Then Continue For

                ' Only the first ten characters of the value's text are compared, so files with
                ' different times on the same day share one sequence.
                readDate = .dgv_Thumbnail(6, i).Value.ToString.Substring(0, 10)
                Debug.WriteLine("readDate=" & readDate)
                '日付が変わったら連番をリセット
                If readDate > preReadDate Then j = 0
                j += 1
                preReadDate = readDate

                ' The counter counts only checked rows. After the sort, row i is read for both the
                ' source file and its extension.
                cls_Common.str_Extension = IO.Path.GetExtension(.dgv_Thumbnail(2, i).Value)
                ' The "000" format pads to three digits; a 1000th file on one day would get four.
                newFileName = Format(.dgv_Thumbnail(6, i).Value, "yyyy-MM-dd") _
                            & "_" & Format(j, "000") & cls_Common.str_Extension
                ' Overwrite True means a rerun replaces earlier copies that have the same names.
                System.IO.File.Copy(.dgv_Thumbnail(2, i).Value,
                            cls_Common.str_SubFolder & "\" & newFileName, True)

                int_Rename_Cnt += 1
            Next i

            ' The thumbnails go back to file name order, the order of dgv_FileInfo.
            .dgv_Thumbnail.Sort(.dgv_Thumbnail.Columns(2), System.ComponentModel.ListSortDirection.Ascending)

            '処理結果を表示
            If int_Rename_Cnt = 0 Then
                .lbl_Msg_Bottom_1.Text = "リネームしたファイルはありません。（チェックが入っていなかった可能性があります）"
            Else
                .lbl_Msg_Bottom_1.Text = int_Rename_Cnt.ToString & " 個のファイルをリネームしました。"
            End If
            .lbl_Msg_Bottom_2.Text = ""
        End With

    End Sub

    '----------------------------------------------------------------------------------------------------
    '  指定年月日のタイムスタンプをファイルに適用（コンボボックスのセット）
    '----------------------------------------------------------------------------------------------------
    Public Sub prc_Set_TimeStamp_CombBox()

        Dim dt As Date
        Dim i As Integer

        ' prc_Rename_TimeStamp_LastDay returns at once while this flag is set, so it cannot
        ' rebuild the day list while these combos are being filled.
        frm_Main.is_Ignore_Event = True

        With frm_Main
            ' 年コンボボックス
            For i = 0 To .cmb_Rename_TimeStamp_Year.Items.Count - 1
                ' Calling RemoveAt(0) Count times empties the list; Count is read once when the
                ' loop starts.
                .cmb_Rename_TimeStamp_Year.Items.RemoveAt(0)
            Next

            ' Adds 21 entries, from the current year down to 20 years earlier. The "yyyy" text
            ' converts implicitly to Integer.
            For i = 0 To 20
                Dim intYear As Integer = Format(Date.Now, "yyyy")
                .cmb_Rename_TimeStamp_Year.Items.Add(intYear - i)
            Next

            ' 日コンボの項目数
            For i = 0 To .cmb_Rename_TimeStamp_Day.Items.Count - 1
                .cmb_Rename_TimeStamp_Day.Items.RemoveAt(0)
            Next

            dt = Date.Now
            ' 月末の日を取得して日コンボボックスに追加
            Dim lastDay As Integer = Format(DateSerial(dt.Year, dt.Month + 1, 1).AddDays(-1), "dd")
            For i = 1 To lastDay

                .cmb_Rename_TimeStamp_Day.Items.Add(i)
            Next

            ' 年コンボボックスのセット
            .cmb_Rename_TimeStamp_Year.Text = Format(dt, "yyyy").ToString

            ' デフォルトは1月
            .cmb_Rename_TimeStamp_Month.SelectedIndex = 0
            ' デフォルトは1日
            .cmb_Rename_TimeStamp_Day.SelectedIndex = 0
            ' デフォルトは0時
            .cmb_Rename_TimeStamp_Hour.SelectedIndex = 0
            ' デフォルトは0分
            .cmb_Rename_TimeStamp_Minutes.SelectedIndex = 0
        End With

        ' Re-enables prc_Rename_TimeStamp_LastDay for later combo changes.
        frm_Main.is_Ignore_Event = False

    End Sub

    Public Sub prc_Rename_TimeStamp_LastDay()

        ' Skipped while prc_Set_TimeStamp_CombBox is filling the combos.
        If frm_Main.is_Ignore_Event Then Exit Sub

        With frm_Main
            ' 日コンボの項目数
            For i = 0 To .cmb_Rename_TimeStamp_Day.Items.Count - 1
                .cmb_Rename_TimeStamp_Day.Items.RemoveAt(0)
            Next
        End With

        With frm_Main
            ' 選択された年月をコンボボックスから取得
            ' 月末の日を取得して日コンボボックスに追加
            Dim dt As Date = .cmb_Rename_TimeStamp_Year.Text & "/" & .cmb_Rename_TimeStamp_Month.Text & "/01"
            ' dt is built from the year and month texts plus day 01, converted with the current
            ' culture. The last day is then found as in prc_Set_TimeStamp_CombBox, e.g. 30 for
            ' April, so a 31st is not offered for a 30-day month.
            Dim lastDay As Integer = Format(DateSerial(dt.Year, dt.Month + 1, 1).AddDays(-1), "dd")
            For i = 1 To lastDay

                .cmb_Rename_TimeStamp_Day.Items.Add(i)
            Next
            ' 今日の日付を選択
            .cmb_Rename_TimeStamp_Day.Text = Format(Date.Now, "dd")
        End With

    End Sub

    '----------------------------------------------------------------------------------------------------
    '  指定年月日のタイムスタンプをファイルに適用（変更処理）
    '----------------------------------------------------------------------------------------------------
    Public Sub prc_Rename_TimeStamp()

        Dim dt As Date

        ' Converted from the combo texts with the current culture. prc_Check_TimeStamp has
        ' confirmed that they make a date.
        dt = frm_Main.cmb_Rename_TimeStamp_Year.Text & "/" & frm_Main.cmb_Rename_TimeStamp_Month.Text _
                 & "/" & frm_Main.cmb_Rename_TimeStamp_Day.Text _
                 & " " & frm_Main.cmb_Rename_TimeStamp_Hour.Text & ":" & frm_Main.cmb_Rename_TimeStamp_Minutes.Text

        Dim int_TimeStamp_Cnt As Integer = 0

        'チェックがついているファイルを対象に作成日時または更新日時を変更
        For j = 0 To frm_Main.dgv_Thumbnail.RowCount - 1
            ' Only checked rows are changed and counted. The path is in column 2, and one radio
            ' button decides for every file whether creation or last-write time is set.
            If frm_Main.dgv_Thumbnail(0, j).Value = True Then
                If frm_Main.rbt_Rename_CreationTime.Checked Then
                    'ファイルの作成日時を選択されたものに置換
                    System.IO.File.SetCreationTime(frm_Main.dgv_Thumbnail(2, j).Value, dt)
                Else
                    'ファイルの更新日時を選択されたものに置換
                    System.IO.File.SetLastWriteTime(frm_Main.dgv_Thumbnail(2, j).Value, dt)
                End If
                int_TimeStamp_Cnt += 1
            End If
        Next

        ' The messages are built from the combo texts, not from dt, so they show the values as the
        ' user picked them.
        If int_TimeStamp_Cnt = 0 Then
            cls_Common.prc_Msg_Info("日時を変更したファイルはありません。（チェックが入っていなかった可能性があります）")
        Else
            Dim tmpDate As String = frm_Main.cmb_Rename_TimeStamp_Year.Text & "/" & frm_Main.cmb_Rename_TimeStamp_Month.Text _
                 & "/" & frm_Main.cmb_Rename_TimeStamp_Day.Text
            Dim tmpTime As String = frm_Main.cmb_Rename_TimeStamp_Hour.Text & ":" & frm_Main.cmb_Rename_TimeStamp_Minutes.Text
            Dim modiSubject As String
            If frm_Main.rbt_Rename_CreationTime.Checked Then
                modiSubject = "作成日時"
            Else
                modiSubject = "更新日時"
            End If
            ' The same result goes both to a message box and to the bottom label.
            cls_Common.prc_Msg_Info(int_TimeStamp_Cnt & " 個のファイルの" & modiSubject & "を " & vbCr _
                     & tmpDate & " " & tmpTime & " に変更しました。")
            frm_Main.lbl_Msg_Bottom_1.Text = int_TimeStamp_Cnt & " 個のファイルの" & modiSubject & "を " _
                     & tmpDate & " " & tmpTime & " に変更しました。"
            frm_Main.lbl_Msg_Bottom_2.Text = ""
        End If

    End Sub

    ''' <summary>
    ''' 日時指定の各項目の入力チェック
    ''' </summary>
    Public Sub prc_Check_TimeStamp()

        ' Starts True and is cleared if any of the five fields is empty or together they are no
        ' date, such as a day the month lacks.
        is_TimeStamp_OK = True

        With frm_Main
            ' IsDate tests the same "year/month/day hour:minute" text that prc_Rename_TimeStamp
            ' converts, so passing here matches what that conversion accepts. For example, month 4
            ' with day 31 fails.
            If .cmb_Rename_TimeStamp_Year.Text.Length = 0 _
                OrElse .cmb_Rename_TimeStamp_Month.Text.Length = 0 _
                OrElse .cmb_Rename_TimeStamp_Day.Text.Length = 0 _
                OrElse .cmb_Rename_TimeStamp_Hour.Text.Length = 0 _
                OrElse .cmb_Rename_TimeStamp_Minutes.Text.Length = 0 _
                OrElse Not IsDate(.cmb_Rename_TimeStamp_Year.Text & "/" & .cmb_Rename_TimeStamp_Month.Text & "/" & .cmb_Rename_TimeStamp_Day.Text _
                                  & " " & .cmb_Rename_TimeStamp_Hour.Text & ":" & .cmb_Rename_TimeStamp_Minutes.Text) _
                Then
                is_TimeStamp_OK = False
            End If
        End With

    End Sub

End Class
