''' <summary>
''' 製品基本情報（SIHN_KHN_MST / SIHN_NAME_MST の1製品分）
''' Basic data of one product.
''' </summary>
''' <remarks>数値項目も画面との受け渡しのため文字列で保持します。</remarks>
Public Class GmnSihnInfo

#Region "プロパティ"
    ''' <summary>製品番号</summary>
    Public Property prodNo As String
    ''' <summary>ユーザ番号（USER_NO）</summary>
    Public Property usetNo As String
    ''' <summary>製品名称</summary>
    Public Property prodName As String
    ''' <summary>国連番号</summary>
    Public Property kokurenNo As String
    ''' <summary>国連番号連番（KOKUREN_NO_RENBN）</summary>
    Public Property kokurenNoId As String
    ''' <summary>物理状態コード（BURIJYOTAI_CD）</summary>
    Public Property buturiJyotai As String
    ''' <summary>引火点</summary>
    Public Property inkaTen As String
    ''' <summary>初留点</summary>
    Public Property syoryuTen As String
    ''' <summary>動粘性率</summary>
    Public Property donenSeiritu As String
    ''' <summary>備考</summary>
    Public Property bikou As String
#End Region

End Class
