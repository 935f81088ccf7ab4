''' <summary>
''' 製品TSV 基本情報
''' Basic data of one product in the product TSV file.
''' </summary>
Public Class TsvShnKhnInfo

#Region "プロパティ"
    ''' <summary>製品番号</summary>
    Public Property prodNo As String
    ''' <summary>ユーザ番号</summary>
    Public Property userNo As String
    ''' <summary>製品名称</summary>
    Public Property prodName As String
    ''' <summary>分類国</summary>
    Public Property bnriCountry As String
    ''' <summary>国連番号</summary>
    Public Property kokurenNo As String
    ''' <summary>国連番号連番</summary>
    Public Property kokurenNoRenbn As String
    ''' <summary>国連分類</summary>
    Public Property kokurenBunrui As String
    ''' <summary>副次危険性</summary>
    Public Property fukujiKiken As String
    ''' <summary>容器等級</summary>
    Public Property youkiToukyu As String
    ''' <summary>指針番号</summary>
    Public Property ergNo As String
    ''' <summary>品名</summary>
    Public Property hinmei As String
    ''' <summary>物理状態</summary>
    Public Property burijyotai As String
    ''' <summary>引火点</summary>
    Public Property inkaten As String
    ''' <summary>初留点</summary>
    Public Property shoryuten As String
    ''' <summary>動粘性率</summary>
    Public Property donenseiritu As String
    ''' <summary>注意書きレベル</summary>
    Public Property attentionLevel As String
    ''' <summary>備考</summary>
    Public Property bikou As String
#End Region

End Class
