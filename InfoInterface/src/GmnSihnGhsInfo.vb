''' <summary>
''' 製品GHS分類情報
''' GHS classification of a product: categories, bases and target organs per country.
''' </summary>
Public Class GmnSihnGhsInfo

#Region "内部クラス"
    ''' <summary>
    ''' 製品GHS分類（SIHN_GHS_MST の1行）
    ''' Category of one GHS class for one classification country.
    ''' </summary>
    Public Class SihnGhsInfo
        ''' <summary>分類国コード</summary>
        Public Property bnriCountryCd As String
        ''' <summary>GHS分類コード</summary>
        Public Property classCd As String
        ''' <summary>区分コード</summary>
        Public Property kbnCd As String

        ''' <summary>
        ''' 分類国コード（bnriCountryCd の別名）
        ''' Another name of bnriCountryCd.
        ''' </summary>
        Public Property bnriCountry As String
            Get
                Return Me.bnriCountryCd
            End Get
            Set(ByVal value As String)
                Me.bnriCountryCd = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' 製品標的臓器（SIHN_THZ_MST の1行）
    ''' Target organ row of a product.
    ''' </summary>
    Public Class SihnThzInfo
        ''' <summary>分類国コード</summary>
        Public Property bnriCountryCd As String
        ''' <summary>単回/反復区分</summary>
        Public Property thKbn As String
        ''' <summary>連番</summary>
        Public Property renban As String
        ''' <summary>区分コード</summary>
        Public Property kbnCd As String
        ''' <summary>臓器コード</summary>
        Public Property zoukiCd As String
        ''' <summary>経路コード</summary>
        Public Property keiroCd As String

        ''' <summary>
        ''' 分類国コード（bnriCountryCd の別名）
        ''' Another name of bnriCountryCd.
        ''' </summary>
        Public Property bnriCountry As String
            Get
                Return Me.bnriCountryCd
            End Get
            Set(ByVal value As String)
                Me.bnriCountryCd = value
            End Set
        End Property

        ''' <summary>
        ''' GHS分類コード（単回/反復区分から: "1"→"214" 単回暴露、"2"→"215" 反復暴露）
        ''' The GHS class of the row, from thKbn; SIHN_THZ_MST holds no class code.
        ''' </summary>
        Public ReadOnly Property classCd As String
            Get
                Select Case Me.thKbn
                    Case "1"
                        Return "214"
                    Case "2"
                        Return "215"
                    Case Else
                        Return String.Empty
                End Select
            End Get
        End Property
    End Class

    ''' <summary>
    ''' 製品GHS分類根拠（SIHN_KNKYO_MST の1行）
    ''' Basis text of one GHS class for one classification country.
    ''' </summary>
    Public Class SihnKnkyoInfo
        ''' <summary>分類国コード</summary>
        Public Property bnriCountryCd As String
        ''' <summary>GHS分類コード</summary>
        Public Property classCd As String
        ''' <summary>根拠内容</summary>
        Public Property konkyoNaiyo As String
    End Class
#End Region

#Region "プロパティ"
    ''' <summary>GHS分類</summary>
    Public Property ghsInf As SihnGhsInfo()
    ''' <summary>GHS分類根拠</summary>
    Public Property knkyoInf As SihnKnkyoInfo()
    ''' <summary>標的臓器</summary>
    Public Property ghsThzInf As SihnThzInfo()
#End Region

End Class
