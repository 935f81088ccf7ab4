''' <summary>
''' SQLパラメータ情報 (One SQL parameter: name, value and column type)
''' </summary>
''' <remarks>DataController.setParameter builds these; DbAccess turns them into DbParameters.</remarks>
Public Class DbAccParameter

#Region "列挙体"
    ''' <summary>
    ''' カラム型 (Column types that the callers name)
    ''' </summary>
    Public Enum DbColumnType
        ''' <summary>型指定なし (the provider infers the type from the value)</summary>
        None
        ''' <summary>文字列 (NVARCHAR)</summary>
        NVarChar
        ''' <summary>文字列 (VARCHAR)</summary>
        ColTypeVarChar
        ''' <summary>文字列 (VARCHAR)</summary>
        ColumnType_VarChar
        ''' <summary>文字列 (NVARCHAR)</summary>
        Text
        ''' <summary>文字列 (NVARCHAR, LIKE検索キー)</summary>
        Mojiretu2
        ''' <summary>整数 (INT)</summary>
        Int
        ''' <summary>整数 (INT)</summary>
        ColumnType_Int
        ''' <summary>整数 (BIGINT)</summary>
        Bigint
        ''' <summary>数値 (DECIMAL)</summary>
        Numerical
        ''' <summary>数値 (DECIMAL)</summary>
        DecimalType
        ''' <summary>日時 (DATETIME)</summary>
        DateTimeType
    End Enum
#End Region

#Region "プロパティ"
    ''' <summary>パラメータ名 (e.g. "@BST_NO")</summary>
    Public Property Name As String

    ''' <summary>値 (Nothing is sent as DBNull)</summary>
    Public Property Value As Object

    ''' <summary>カラム型</summary>
    Public Property ColumnType As DbColumnType = DbColumnType.None
#End Region

#Region "コンストラクタ"
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="name">パラメータ名</param>
    ''' <param name="value">値</param>
    ''' <param name="columnType">カラム型</param>
    Public Sub New(ByVal name As String, ByVal value As Object, Optional ByVal columnType As DbColumnType = DbColumnType.None)
        Me.Name = name
        Me.Value = value
        Me.ColumnType = columnType
    End Sub
#End Region

#Region "メソッド"
    ''' <summary>
    ''' カラム型に対応するDbTypeを返す (Nothing when the provider should infer it)
    ''' </summary>
    Public Function GetDbType() As Nullable(Of DbType)
        Select Case ColumnType
            Case DbColumnType.NVarChar, DbColumnType.Text, DbColumnType.Mojiretu2
                Return DbType.String
            Case DbColumnType.ColTypeVarChar, DbColumnType.ColumnType_VarChar
                Return DbType.AnsiString
            Case DbColumnType.Int, DbColumnType.ColumnType_Int
                Return DbType.Int32
            Case DbColumnType.Bigint
                Return DbType.Int64
            Case DbColumnType.Numerical, DbColumnType.DecimalType
                Return DbType.Decimal
            Case DbColumnType.DateTimeType
                Return DbType.DateTime
            Case Else
                Return Nothing
        End Select
    End Function
#End Region

End Class
