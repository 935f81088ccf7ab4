''' <summary>
''' データアクセス基底クラス (Base of the *Select, *Insert and *Delete classes)
''' </summary>
''' <remarks>
''' Holds the target table mode and the helpers that build parameters and read values.
''' </remarks>
Public Class DataController

#Region "列挙体"
    ''' <summary>
    ''' 対象テーブル (Which set of tables a statement reads or writes)
    ''' </summary>
    ''' <remarks>
    ''' Several names stand for the same value: the committed tables (*_MST) are Committed,
    ''' product and Resalt; the draft tables (*_TBL) are Temporary, Tbl and SnapShot.
    ''' SdsResalt is a mode of its own that reads the committed tables as well.
    ''' </remarks>
    Public Enum TargetTable
        ''' <summary>確定テーブル (*_MST)</summary>
        Committed = 0
        ''' <summary>一時テーブル (*_TBL)</summary>
        Temporary = 1
        ''' <summary>一時テーブル (*_TBL)</summary>
        Tbl = 1
        ''' <summary>一時テーブル (*_TBL, 商品のスナップショット)</summary>
        SnapShot = 1
        ''' <summary>確定テーブル (*_MST, 商品)</summary>
        product = 0
        ''' <summary>確定テーブル (*_MST, 実績)</summary>
        Resalt = 0
        ''' <summary>SDS実績 (reads the committed tables)</summary>
        SdsResalt = 2
    End Enum
#End Region

#Region "定数"
    ''' <summary>文字列カラム</summary>
    Public ReadOnly NVarCharColumn As DbAccParameter.DbColumnType = DbAccParameter.DbColumnType.NVarChar
    ''' <summary>日時カラム</summary>
    Public ReadOnly DateTimeColumn As DbAccParameter.DbColumnType = DbAccParameter.DbColumnType.DateTimeType
    ''' <summary>数値カラム</summary>
    Public ReadOnly DecimalColumn As DbAccParameter.DbColumnType = DbAccParameter.DbColumnType.DecimalType
    ''' <summary>整数カラム</summary>
    Public ReadOnly IntColumn As DbAccParameter.DbColumnType = DbAccParameter.DbColumnType.Int
#End Region

#Region "プロパティ"
    ''' <summary>対象テーブル (default: the committed tables)</summary>
    Public Property TargetTableMode As TargetTable = TargetTable.Committed
#End Region

#Region "パラメータ"
    ''' <summary>
    ''' パラメータをリストに追加する
    ''' </summary>
    ''' <param name="param">パラメータリスト</param>
    ''' <param name="name">パラメータ名 (e.g. "@BST_NO")</param>
    ''' <param name="value">値 (Nothing is sent as NULL)</param>
    ''' <param name="columnType">カラム型 (omitted: the provider infers it from the value)</param>
    Public Sub setParameter(ByVal param As List(Of DbAccParameter), ByVal name As String, ByVal value As Object, _
                            Optional ByVal columnType As DbAccParameter.DbColumnType = DbAccParameter.DbColumnType.None)
        param.Add(New DbAccParameter(name, value, columnType))
    End Sub
#End Region

#Region "値の読取り"
    ''' <summary>
    ''' リーダーの列値を文字列で取得する (NULL gives String.Empty)
    ''' </summary>
    ''' <param name="reader">データリーダー</param>
    ''' <param name="columnName">列名</param>
    Public Function GetText(ByVal reader As IDataReader, ByVal columnName As String) As String
        Return ToText(reader.Item(columnName))
    End Function

    ''' <summary>
    ''' リーダーの列値を文字列で取得する (NULL gives String.Empty)
    ''' </summary>
    ''' <param name="reader">データリーダー</param>
    ''' <param name="index">列番号</param>
    Public Function GetText(ByVal reader As IDataReader, ByVal index As Integer) As String
        Return ToText(reader.Item(index))
    End Function

    ''' <summary>
    ''' 列値を文字列にする
    ''' </summary>
    Private Function ToText(ByVal value As Object) As String
        If IsNothing(value) OrElse IsDBNull(value) Then
            Return String.Empty
        End If
        Return value.ToString()
    End Function
#End Region

#Region "値の変換"
    ''' <summary>
    ''' 文字列を登録値にする (Nothing or empty gives Nothing, stored as NULL)
    ''' </summary>
    ''' <param name="value">文字列</param>
    Public Function ParsText(ByVal value As String) As Object
        If String.IsNullOrEmpty(value) Then
            Return Nothing
        End If
        Return value
    End Function

    ''' <summary>
    ''' 文字列を数値にする (Nothing or empty gives Nothing, stored as NULL)
    ''' </summary>
    ''' <param name="value">文字列</param>
    Public Function ParseDecimal(ByVal value As String) As Object
        If String.IsNullOrEmpty(value) Then
            Return Nothing
        End If
        Return Decimal.Parse(value)
    End Function

    ''' <summary>
    ''' 文字列を整数にする (Nothing or empty gives Nothing, stored as NULL)
    ''' </summary>
    ''' <param name="value">文字列</param>
    Public Function ParseInteger(ByVal value As String) As Object
        If String.IsNullOrEmpty(value) Then
            Return Nothing
        End If
        Return Integer.Parse(value)
    End Function
#End Region

End Class
