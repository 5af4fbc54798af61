' Reads the running assembly's product version and stores it with the install path in the current
' user's registry subkey. It then enforces a 30-day trial when License_Key is "Trial". First_Run
' is reset whenever the stored version is older, and an expired trial disables folder selection on
' the main form.
Imports System.Net.Mail
Imports Microsoft.Win32
Imports System.Diagnostics
Imports System.Reflection

Public Class cls_License
    Inherits frm_Main

    '
    ' ライセンスチェック
    '
    Public Sub prc_License_Check()
        Dim ver_info As FileVersionInfo

        ver_info = FileVersionInfo.GetVersionInfo(Assembly.GetExecutingAssembly.Location)
        cls_Common.str_App_Version = ver_info.ProductVersion

        ' レジストリの読み込み
        cls_Common.regkey = Registry.CurrentUser.OpenSubKey(cls_Common.mySubKey, True)

        cls_Common.str_Reg_Version = DirectCast(cls_Common.regkey.GetValue("App_Version"), String)

        ' Versions compare as strings, character by character. A missing App_Version reads as
        ' Nothing, which VB compares as empty, so it counts as older.
        If cls_Common.str_Reg_Version < cls_Common.str_App_Version Then
            ' バージョンアップの場合は、初回起動日をセット
            cls_Common.regkey.SetValue("First_Run", Format(Date.Now, "yyyy/MM/dd HH:mm"))
        End If

        cls_Common.regkey.SetValue("Install_Path", cls_Common.str_Install_Path)
        ' Written under the name it is read by, so the next launch does not reset the trial again.
        cls_Common.regkey.SetValue("App_Version", cls_Common.str_App_Version)
        ' Any License_Key other than "Trial", including none, skips the expiry check.
        Dim key As String = cls_Common.regkey.GetValue("License_Key")
        ' Converted from the stored text by the current culture; a missing value gives the default
        ' Date, so the trial reads as expired.
        Dim dt_First_Run As Date = cls_Common.regkey.GetValue("First_Run")
        cls_Common.regkey.Close()

        ' 試用版使用期限は30日とする
        If key = "Trial" Then
            frm_License_Regist.lbl_License_Status.Text = "試用中"
            ' Example: a First_Run 31 days back puts dt one day in the past, so the limit is
            ' exceeded.
            Dim dt As Date = dt_First_Run.AddDays(30)
            If Date.Now > dt Then
                frm_Main.is_Trial_Over = True
                cls_Common.prc_Msg_YesNo("30日間の試用期限を超過しました。" & vbCr &
                                         "今後も本ソフトをご利用いただく場合はライセンスをご購入ください。" & vbCr & vbCr &
                                         "ライセンス購入ガイドを表示しますか？")
                If cls_Common.Msg_YesNo = True Then
                    Process.Start("https://shop.vendor.example/software/purchase/DCP2/01_DCP2_buy_guide.html")
                End If
                cls_Common.prc_Msg_Info("試用期限を超過しているので、" & vbCr &
                                        "［フォルダー選択］ができなくなります。")
                frm_Main.btn_Select_Folder.Enabled = False
            End If
        End If

    End Sub
End Class
