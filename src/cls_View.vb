' Shows the selected file's details in a two-column grid on the main form and opens a map of the
' photo's GPS position in a browser form. Both methods take their input from the file-info grid at
' the row index int_Selected_Row, so the caller must set that to a valid row first. Each method
' reads the columns by fixed index. Columns 19 to 26 hold the latitude and longitude reference
' letters, degrees, minutes and seconds, and both methods read them. Both methods work on the
' frm_Main default form instance rather than on members inherited by this class.
Imports System.Runtime.InteropServices
Imports System.DBNull
Imports System.Data.OleDb
Imports System.Drawing.Imaging
Imports System.Security.Cryptography

Public Class cls_View
    Inherits frm_Main

    ''' <summary>
    ''' Rebuilds dgv_View from scratch, one row per property, so row index N always carries the Nth
    ''' label below. If any cell conversion throws, the rows added so far stay in the grid.
    ''' </summary>
    Public Sub prc_Store_dgv_View()
        With frm_Main.dgv_View
            ' RowCount is read once when the loop starts, so removing index 0 that many times
            ' empties the grid.
            For int_i As Integer = 0 To .RowCount - 1
                .Rows.RemoveAt(0)
            Next
        End With

        Try
            With frm_Main
                .dgv_View.Rows.Add()
                .dgv_View(0, 0).Value = "ファイル名"
                .dgv_View(1, 0).Value = .dgv_FileInfo(27, .int_Selected_Row).Value

                .dgv_View.Rows.Add()
                .dgv_View(0, 1).Value = "ファイル日時"
                .dgv_View(1, 1).Value = .dgv_FileInfo(2, .int_Selected_Row).Value

                .dgv_View.Rows.Add()
                .dgv_View(0, 2).Value = "ファイルサイズ"
                ' Size is shown in bytes and KB with digit grouping. For example, 1500000 becomes
                ' "1,500,000 B (1,465 KB)", because 1500000/1024 = 1464.84 is rounded by the
                ' format.
                .dgv_View(1, 2).Value = Format(CInt(.dgv_FileInfo(1, .int_Selected_Row).Value), "0,0") & " B " & _
                            "(" & Format((CInt(.dgv_FileInfo(1, .int_Selected_Row).Value) / 1024), "0,0") & " KB)"

                .dgv_View.Rows.Add()
                .dgv_View(0, 3).Value = "ピクセル（W x H）"
                .dgv_View(1, 3).Value = Format(CInt(.dgv_FileInfo(28, .int_Selected_Row).Value), "0,0") & " x " & _
                                        Format(CInt(.dgv_FileInfo(29, .int_Selected_Row).Value), "0,0")

                .dgv_View.Rows.Add()
                .dgv_View(0, 4).Value = "メーカー"
                ' An empty source cell gives an empty display cell. Any other value is copied as
                ' it is. The same pattern repeats for the next several properties.
                If .dgv_FileInfo(10, .int_Selected_Row).Value = "" Then
                    .dgv_View(1, 4).Value = ""
                Else
                    .dgv_View(1, 4).Value = .dgv_FileInfo(10, .int_Selected_Row).Value
                End If

                .dgv_View.Rows.Add()
                .dgv_View(0, 5).Value = "モデル"
                If .dgv_FileInfo(11, .int_Selected_Row).Value = "" Then
                    .dgv_View(1, 5).Value = ""
                Else
                    .dgv_View(1, 5).Value = .dgv_FileInfo(11, .int_Selected_Row).Value
                End If

                .dgv_View.Rows.Add()
                .dgv_View(0, 6).Value = "ISO感度"
                If .dgv_FileInfo(12, .int_Selected_Row).Value = "" Then
                    .dgv_View(1, 6).Value = ""
                Else
                    .dgv_View(1, 6).Value = .dgv_FileInfo(12, .int_Selected_Row).Value
                End If

                .dgv_View.Rows.Add()
                .dgv_View(0, 7).Value = "シャッター速度 - F値"
                ' Only column 13 is tested. Column 14 is appended after " - " whenever column 13
                ' is non-empty, even if column 14 is itself empty.
                If .dgv_FileInfo(13, .int_Selected_Row).Value = "" Then
                    .dgv_View(1, 7).Value = ""
                Else
                    .dgv_View(1, 7).Value = .dgv_FileInfo(13, .int_Selected_Row).Value & " - " & _
                                            .dgv_FileInfo(14, .int_Selected_Row).Value
                End If

                .dgv_View.Rows.Add()
                .dgv_View(0, 8).Value = "焦点距離（35mm 換算）"
                If .dgv_FileInfo(15, .int_Selected_Row).Value = "" Then
                    .dgv_View(1, 8).Value = ""
                Else
                    ' When column 31 has a value, it is appended in full-width parentheses, so
                    ' values A and B display as "A（B）". Otherwise only column 15 is shown.
                    If .dgv_FileInfo(31, .int_Selected_Row).Value = "" Then
                        .dgv_View(1, 8).Value = .dgv_FileInfo(15, .int_Selected_Row).Value
                    Else
                        .dgv_View(1, 8).Value = .dgv_FileInfo(15, .int_Selected_Row).Value & _
                                            "（" & .dgv_FileInfo(31, .int_Selected_Row).Value & "）"
                    End If
                End If

                .dgv_View.Rows.Add()
                .dgv_View(0, 9).Value = "露出モード"
                If .dgv_FileInfo(16, .int_Selected_Row).Value = "" Then
                    .dgv_View(1, 9).Value = ""
                Else
                    ' Only the codes "0", "1" and "2" are mapped, to automatic, manual and
                    ' bracket. Any other code leaves the cell without a value.
                    Select Case .dgv_FileInfo(16, .int_Selected_Row).Value
                        Case "0"
                            .dgv_View(1, 9).Value = "自動"
                        Case "1"
                            .dgv_View(1, 9).Value = "マニュアル"
                        Case "2"
                            .dgv_View(1, 9).Value = "ブラケット"
                    End Select
                End If

                .dgv_View.Rows.Add()
                .dgv_View(0, 10).Value = "露出補正"
                If .dgv_FileInfo(17, .int_Selected_Row).Value = "" Then
                    .dgv_View(1, 10).Value = ""
                Else
                    .dgv_View(1, 10).Value = .dgv_FileInfo(17, .int_Selected_Row).Value
                End If

                .dgv_View.Rows.Add()
                .dgv_View(0, 11).Value = "フラッシュ"
                If .dgv_FileInfo(18, .int_Selected_Row).Value = "" Then
                    .dgv_View(1, 11).Value = ""
                Else
                    ' Only the codes "1", "2" and "3" are mapped, to forced, flash off and
                    ' automatic. Any other code, including "0", leaves the cell empty.
                    Select Case .dgv_FileInfo(18, .int_Selected_Row).Value
                        Case "1"
                            .dgv_View(1, 11).Value = "強制発光"
                        Case "2"
                            .dgv_View(1, 11).Value = "発光禁止"
                        Case "3"
                            .dgv_View(1, 11).Value = "自動"
                    End Select
                End If

                .dgv_View.Rows.Add()
                .dgv_View(0, 12).Value = "GPS 緯度"
                Dim str_ns As String
                If .dgv_FileInfo(19, .int_Selected_Row).Value = "" Then
                    .dgv_View(1, 12).Value = ""
                Else
                    ' Any reference other than "N" is labelled as south latitude. The degrees,
                    ' minutes and seconds from columns 20 to 22 are joined as text without
                    ' conversion.
                    If .dgv_FileInfo(19, .int_Selected_Row).Value = "N" Then
                        str_ns = "北緯 "
                    Else
                        str_ns = "南緯 "
                    End If
                    .dgv_View(1, 12).Value = str_ns & _
                                             .dgv_FileInfo(20, .int_Selected_Row).Value & "度 " & _
                                             .dgv_FileInfo(21, .int_Selected_Row).Value & "分 " & _
                                             .dgv_FileInfo(22, .int_Selected_Row).Value & "秒"
                End If

                .dgv_View.Rows.Add()
                .dgv_View(0, 13).Value = "GPS 経度"
                Dim str_em As String
                If .dgv_FileInfo(23, .int_Selected_Row).Value = "" Then
                    .dgv_View(1, 13).Value = ""
                Else
                    ' Any reference other than "E" is labelled as west longitude, mirroring the
                    ' latitude row above.
                    If .dgv_FileInfo(23, .int_Selected_Row).Value = "E" Then
                        str_em = "東経 "
                    Else
                        str_em = "西経 "
                    End If
                    .dgv_View(1, 13).Value = str_em & _
                                             .dgv_FileInfo(24, .int_Selected_Row).Value & "度 " & _
                                             .dgv_FileInfo(25, .int_Selected_Row).Value & "分 " & _
                                             .dgv_FileInfo(26, .int_Selected_Row).Value & "秒"
                End If

                .dgv_View.Rows.Add()
                .dgv_View(0, 14).Value = "方向"
                ' This is the only property checked for DBNull. A non-empty value is then
                ' converted to Integer. Codes 1, 8, 3 and 6 map to 0°, left 90°, 180° and right
                ' 90°, shown with the code in brackets. Every other code gives an empty cell.
                If IsDBNull(.dgv_FileInfo(6, .int_Selected_Row).Value) Then
                    .dgv_View(1, 14).Value = ""
                Else
                    If .dgv_FileInfo(6, .int_Selected_Row).Value <> "" Then
                        Dim int_Orientation As Integer = .dgv_FileInfo(6, .int_Selected_Row).Value
                        Select Case int_Orientation
                            Case 1
                                .dgv_View(1, 14).Value = "[" & int_Orientation.ToString & "]  0°"
                            Case 8
                                .dgv_View(1, 14).Value = "[" & int_Orientation.ToString & "] 左 90°"
                            Case 3
                                .dgv_View(1, 14).Value = "[" & int_Orientation.ToString & "] 180°"
                            Case 6
                                .dgv_View(1, 14).Value = "[" & int_Orientation.ToString & "] 右 90°"
                            Case Else
                                .dgv_View(1, 14).Value = ""
                        End Select
                    End If
                End If

                .dgv_View.Rows.Add()
                .dgv_View(0, 15).Value = "原画像日時"
                Dim date_get As Date
                ' If the text parses as a date, the cell holds a Date value. Otherwise the raw
                ' cell value is shown unchanged.
                If Date.TryParse(.dgv_FileInfo(5, .int_Selected_Row).Value, date_get) Then
                    .dgv_View(1, 15).Value = date_get
                Else
                    .dgv_View(1, 15).Value = .dgv_FileInfo(5, .int_Selected_Row).Value
                End If
            End With
        Catch ex As Exception
            ' Any failure while filling the grid is reported in a message box rather than passed
            ' to the caller.
            MessageBox.Show("■例外発生［cls_View］prc_Store_dgv_View：" & vbCr & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Converts the selected photo's GPS degrees, minutes and seconds into signed decimal degrees
    ''' and opens a map at that point. If either reference letter is missing, it only disables the
    ''' map button.
    ''' </summary>
    Public Sub prc_Show_GoogleMap()
        Dim lat_base As Single = 0
        Dim lng_base As Single = 0
        If frm_Main.dgv_FileInfo(19, frm_Main.int_Selected_Row).Value = "" OrElse _
           frm_Main.dgv_FileInfo(23, frm_Main.int_Selected_Row).Value = "" Then
            frm_Main.btn_GoogleMap.Enabled = False
        Else
            With frm_Main.dgv_FileInfo
                ' Decimal degrees are degrees + minutes/60 + seconds/3600. For example, 35°30'36"
                ' gives 35 + 0.5 + 0.01 = 35.51. The result is held as Single.
                lat_base = CInt(.Item(20, frm_Main.int_Selected_Row).Value) + _
                           CSng(.Item(21, frm_Main.int_Selected_Row).Value) / 60 + _
                           CSng(.Item(22, frm_Main.int_Selected_Row).Value) / 3600
                lng_base = CInt(.Item(24, frm_Main.int_Selected_Row).Value) + _
                           CSng(.Item(25, frm_Main.int_Selected_Row).Value) / 60 + _
                           CSng(.Item(26, frm_Main.int_Selected_Row).Value) / 3600
                Dim str_q_lat As String = "N"
                Dim str_q_lng As String = "E"
                ' Only "S" and "W" flip the sign. Any other reference letter keeps the value
                ' positive with N or E.
                If .Item(19, frm_Main.int_Selected_Row).Value = "S" Then str_q_lat = "S" : lat_base = -lat_base
                If .Item(23, frm_Main.int_Selected_Row).Value = "W" Then str_q_lng = "W" : lng_base = -lng_base
                ' The q parameter pairs the hemisphere letter with the absolute value, for example
                ' N35.51. The ll parameter uses the signed values, so a southern point gives a
                ' negative latitude.
                Dim str_url As String = "http://maps.google.com/maps?f=q&hl=ja&q=" & str_q_lat & Math.Abs(lat_base).ToString & _
                                        "+" & str_q_lng & Math.Abs(lng_base).ToString & "&ie=UTF8&om=1&" & _
                                        "ll=" & lat_base.ToString & "," & lng_base.ToString & "&spn=0.101457,0.136127&z=18&iwloc=addr"
                frm_WebBrowser.Text = "Google Map by DCP2"

                ' The browser form is shown before navigation, so the page loads into a visible
                ' window.
                frm_WebBrowser.Show()
                frm_WebBrowser.WebBrowser1.Navigate(New Uri(str_url))
            End With
        End If

    End Sub

End Class
