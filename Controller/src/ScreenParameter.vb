''' <summary>
''' 画面パラメータ
''' </summary>
Public Class ScreenParameter

    ''' <summary>
    ''' 画面モード。値は各プログラムの ScreenParameter.GMN_MODE と同じ
    ''' (insertMode, updateMode, copyMode, previewMode, multiplePreviewMode)。
    ''' </summary>
    Public Enum GMN_MODE As Integer
        TOUROKU = 0         '登録
        KOUSIN = 1          '更新
        FUKUSEI = 2         '複写
        KAKUNIN = 3         '確認
        DAIRI_KAKUNIN = 4   '複数確認
    End Enum

End Class
