''' <summary>
''' ヘルプ／マニュアル、地図、出力ファイルを表示するブラウザ
''' </summary>
Public Class frm_WebBrowser

End Class
