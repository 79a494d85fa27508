'通信エラーイベント引数
Public Class ComEventArgs
    Inherits EventArgs

    Public ErrMsg As String         'エラーメッセージ
    Public ErrCode As Integer       'エラーコード（1:例外 2:オープン失敗 3～8:設定エラー 9:未オープン）
End Class
