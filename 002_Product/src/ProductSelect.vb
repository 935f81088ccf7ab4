' Builds and runs read-only SQL queries for product data, each passed with named parameters to
' ScreenParameter.DbAcc. There are four groups: temporary-product lookups, product search (a count
' plus a list), detail loaders for one product, and flattened TSV rows. The public search methods
' turn the search key into LIKE patterns and hand them to private overloads that build the SQL.
' The detail loaders read the MST tables, or the matching TBL tables when the inherited
' TargetTableMode is Tbl; the TSV queries always read MST. Option Compare Text makes the string =
' and <> tests in this file compare text without regard to case.
Option Compare Text

Imports System.Data
Imports System.Data.Common
Imports System.Data.OleDb
Imports System.Text
Imports Common
Imports InfoInterface

''' <summary>
''' Uses setParameter, GetText and TargetTableMode from Common.DataController. Session values such
''' as ScreenParameter.LangCode choose the language of every joined name.
''' </summary>
Public Class ProductSelect
    Inherits Common.DataController

#Region "仮製品"
    ''' <summary>
    ''' 仮製品が存在するかをチェック
    ''' </summary>
    Public Function ExistsTempSihn() As Boolean

        ' Counts rows of SIHN_KHN_TBL that have a non-null PROD_NO; any count above zero means a
        ' temporary product exists. The table is named directly, so TargetTableMode has no effect
        ' on this check.
        Dim sql As New StringBuilder
        Dim reader As System.Collections.Generic.IEnumerator(Of System.Data.IDataReader) = Nothing

        Try
            sql.AppendLine("SELECT ")
            sql.AppendLine("  COUNT(PROD_NO) ")
            sql.AppendLine("FROM ")
            sql.AppendLine("  SIHN_KHN_TBL ")

            ' Each MoveNext on the returned enumerator advances to the next result row, and
            ' Current is the reader positioned on that row.
            reader = ScreenParameter.DbAcc.ExecuteSelectRead(sql.ToString).GetEnumerator

            ' COUNT without GROUP BY returns one row even for an empty table, so this branch is
            ' the normal path. If no row came back, the function would end without a Return and VB
            ' would yield the default False.
            If (reader.MoveNext) Then
                ' The count is read by ordinal and parsed from its text, so "3" becomes 3 and the
                ' result is True, while "0" gives False.
                If Integer.Parse(reader.Current.Item(0).ToString()) > 0 Then
                    Return True
                End If
                Return False
            End If


        Catch ex As System.Exception
            '例外が発生した時の処理
            Throw
        Finally
            ' The reader stays Nothing if the query call itself throws, which is why Dispose is
            ' guarded. The Catch above rethrows unchanged, and this cleanup runs on both the
            ' success and the failure path.
            If Not IsNothing(reader) Then
                '後処理
                reader.Dispose()
            End If
        End Try

    End Function

    ''' <summary>
    ''' 仮製品の製品番号を取得
    ''' </summary>
    Public Function GetTempSihn() As String

        ' Returns the PROD_NO of one SIHN_KHN_TBL row, or String.Empty when the table has no rows.
        ' TOP 1 has no ORDER BY, so which row's number comes back is left to the database.
        Dim sql As New StringBuilder
        Dim reader As System.Collections.Generic.IEnumerator(Of System.Data.IDataReader) = Nothing
        Dim prodNo As String = String.Empty

        Try
            sql.AppendLine("SELECT ")
            sql.AppendLine("  TOP 1 PROD_NO ")
            sql.AppendLine("FROM ")
            sql.AppendLine("  SIHN_KHN_TBL ")

            reader = ScreenParameter.DbAcc.ExecuteSelectRead(sql.ToString).GetEnumerator

            If (reader.MoveNext) Then
                prodNo = GetText(reader.Current, "PROD_NO")
            End If
            Return prodNo
        Catch ex As System.Exception
            '例外が発生した時の処理
            Throw
        Finally
            If Not IsNothing(reader) Then
                '後処理
                reader.Dispose()
            End If
        End Try


    End Function


    ''' <summary>
    ''' 仮製品情報の全情報テーブル検索処理
    ''' </summary>
    ''' <param name="prodNo">キー情報</param>
    ''' <returns>仮製品情報</returns>
    ''' <remarks>仮製品情報を取得します</remarks>
    Public Function GetSihnTbl(ByVal prodNo As String) As GmnSihnInfo
        ' Loads one temporary product's base row from SIHN_KHN_TBL joined to SIHN_NAME_TBL. Unlike
        ' GetSihnInfo, the TBL tables are always used and the name join has no language condition.
        Dim sql As New StringBuilder
        Dim param As List(Of DbAccParameter)
        Dim reader As System.Collections.Generic.IEnumerator(Of System.Data.IDataReader) = Nothing
        Dim results As New GmnSihnInfo

        Try
            sql.AppendLine("SELECT ")
            sql.AppendLine("  sihn.PROD_NO ")
            sql.AppendLine("  , sihn.USER_NO ")
            sql.AppendLine("  , name.PROD_NAME ")
            sql.AppendLine("  , sihn.KOKUREN_NO ")
            sql.AppendLine("  , sihn.KOKUREN_NO_RENBN")
            sql.AppendLine("  , sihn.BURIJYOTAI_CD ")
            sql.AppendLine("  , name.BIKOU ")
            sql.AppendLine("  , sihn.INKATEN ")
            sql.AppendLine("  , sihn.SHORYUTEN ")
            sql.AppendLine("  , sihn.DONENSEIRITU ")
            sql.AppendLine("FROM ")
            sql.AppendLine("  SIHN_KHN_TBL sihn ")
            ' The LEFT JOIN keeps the product even when it has no name row, and the name columns
            ' then come back NULL. If several name rows match, only the first row read below is
            ' mapped.
            sql.AppendLine("  LEFT JOIN SIHN_NAME_TBL as name ")
            sql.AppendLine("    ON sihn.PROD_NO = name.PROD_NO ")
            sql.AppendLine("WHERE ")
            sql.AppendLine("  sihn.PROD_NO = @PROD_NO ")

            param = New List(Of DbAccParameter)()
            ' The product number is bound as a parameter rather than written into the SQL text.
            setParameter(param, "@PROD_NO", prodNo)

            reader = ScreenParameter.DbAcc.ExecuteSelectRead(sql.ToString, param).GetEnumerator

            ' When no product matches, results is returned as a freshly constructed GmnSihnInfo
            ' with its fields unset, not Nothing.
            If (reader.MoveNext) Then
                results.prodNo = GetText(reader.Current, "PROD_NO")
                results.usetNo = GetText(reader.Current, "USER_NO")
                results.prodName = GetText(reader.Current, "PROD_NAME")
                results.kokurenNo = GetText(reader.Current, "KOKUREN_NO")
                results.kokurenNoId = GetText(reader.Current, "KOKUREN_NO_RENBN")
                results.buturiJyotai = GetText(reader.Current, "BURIJYOTAI_CD")
                results.bikou = GetText(reader.Current, "BIKOU")
                results.inkaTen = GetText(reader.Current, "INKATEN")
                results.syoryuTen = GetText(reader.Current, "SHORYUTEN")
                results.donenSeiritu = GetText(reader.Current, "DONENSEIRITU")
            End If
            Return results
        Catch ex As System.Exception
            '例外が発生した時の処理
            Throw
        Finally
            If Not IsNothing(reader) Then
                '後処理
                reader.Dispose()
            End If
        End Try
    End Function

    ''' <summary>
    ''' CASNo検索時に使用するクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Structure SearchKeySihnInfo
        ''' <summary>
        ''' 製品番号
        ''' </summary>
        Public ProdNo As String
        ''' <summary>
        ''' ユーザー定義番号
        ''' </summary>
        Public UserNo As String
        ''' <summary>
        ''' 製品名
        ''' </summary>
        ''' <remarks></remarks>
        Public ProdName As String
        ''' <summary>
        ''' CAS番号のリスト
        ''' </summary>
        Public CasNoList() As String
        ''' <summary>
        ''' 検索条件タイプ
        ''' </summary>
        Public SearchConditionType As SEARCH_CONDITION
        ''' <summary>
        ''' 組成情報での検索時に使用する
        ''' </summary>
        Public Contain As String
        ''' <summary>
        ''' 以上/以下
        ''' </summary>
        ''' <remarks></remarks>
        Public ContainType As CONTAIN_TYPE
    End Structure

    ''' <summary>
    ''' 以上/以下種類
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum CONTAIN_TYPE
        ''' <summary>
        ''' 以上
        ''' </summary>
        ''' <remarks></remarks>
        izyou
        ''' <summary>
        ''' 以下
        ''' </summary>
        ''' <remarks></remarks>
        ika
    End Enum

    ''' <summary>
    ''' 各種項目検索時の条件リスト取得用
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum SEARCH_CONDITION
        ''' <summary>
        ''' 前方一致
        ''' </summary>
        ''' <remarks></remarks>
        zenpou
        ''' <summary>
        ''' 完全一致
        ''' </summary>
        ''' <remarks></remarks>
        kanzen
        ''' <summary>
        ''' 部分一致
        ''' </summary>
        ''' <remarks></remarks>
        bubun
    End Enum

    ''' <summary>
    ''' LIKE文の部分のみを格納する構造体
    ''' </summary>
    ''' <remarks></remarks>
    Private Structure SearchLikeKeySihnInfo
        ''' <summary>
        ''' 製品番号
        ''' </summary>
        Public ProdNo As String
        ''' <summary>
        ''' ユーザー定義番号
        ''' </summary>
        Public UserNo As String
        ''' <summary>
        ''' 製品名
        ''' </summary>
        ''' <remarks></remarks>
        Public ProdName As String
    End Structure

    ''' <summary>
    ''' 仮製品一覧用の件数を取得します
    ''' </summary>
    ''' <param name="key">キー情報</param>
    ''' <returns>仮製品名一覧の件数</returns>
    ''' <remarks>仮製品の件数を取得します</remarks>
    Public Function GetSihnIchiranCount(ByVal key As SearchKeySihnInfo) As Integer

        ' Turns the search key into LIKE patterns and delegates to the private overload.
        ' GetSihnDataTable repeats the same steps, so the count and the list agree only while both
        ' keep identical rules.
        Dim likeKey As New SearchLikeKeySihnInfo
        Dim check As New DataCheck

        '製品番号のLIKE句検索時に使用するキーの設定
        If key.ProdNo = String.Empty Then
            ' An empty product number becomes %, which matches every PROD_NO. Under VB string
            ' semantics a Nothing field also compares equal to String.Empty here, so it gets %
            ' too.
            likeKey.ProdNo = "%"
        Else
            ' A non-empty number is passed through unchanged, with no added wildcards, so it
            ' matches exactly unless it contains LIKE wildcard characters itself; "123" matches
            ' only 123.
            likeKey.ProdNo = String.Format("{0}", key.ProdNo)
        End If

        'ユーザー定義番号のLIKE句検索時に使用するキーの設定
        If key.UserNo = String.Empty Then
            likeKey.UserNo = "%"
        Else
            ' User numbers follow the same rule. The SQL wraps USER_NO in ISNULL, so the % default
            ' also matches products that have no user number.
            likeKey.UserNo = String.Format("{0}", key.UserNo)
        End If

        '製品名のLIKE句検索時に使用するキーの設定
        If key.ProdName = String.Empty Then
            likeKey.ProdName = "%"
        Else
            'LIKE句に渡す引数をエスケープ
            Dim tmpLike As String = check.safeSqlLikeClauseLiteral(key.ProdName)
            ' The text returned by safeSqlLikeClauseLiteral gets its wildcards from the search
            ' mode. For a partial match on "acid", GetSearchConditionKey yields %acid%.
            likeKey.ProdName = GetSearchConditionKey(tmpLike, key.SearchConditionType)
        End If

        ' Passing likeKey as the second argument selects the private overload with the same name.
        Return GetSihnIchiranCount(key, likeKey)

    End Function

    ''' <summary>
    ''' 仮製品一覧用の件数を取得します
    ''' </summary>
    ''' <param name="key">キー情報</param>
    ''' <param name="likeKey">LIKE句使用分</param>
    ''' <returns>仮製品一覧の件数</returns>
    ''' <remarks>製品の件数を取得します</remarks>
    Private Function GetSihnIchiranCount(ByVal key As SearchKeySihnInfo, ByVal likeKey As SearchLikeKeySihnInfo) As Integer
        ' Builds a single COUNT query. A CTE selects the products matching the three LIKE
        ' patterns, and the component joins and filters are appended only when CAS numbers or a
        ' content value are given.
        Dim sql As New StringBuilder(10000)
        Dim param As List(Of DbAccParameter)
        Dim reader As System.Collections.Generic.IEnumerator(Of System.Data.IDataReader) = Nothing
        Dim results As Integer = 0
        Dim textList As New List(Of String)

        Try

            'sql組み立て
            sql.Append("WITH sihn(PROD_NO) AS ( ")
            sql.Append("  SELECT ")
            sql.Append("    khn.PROD_NO ")
            sql.Append("  FROM ")
            sql.Append("    SIHN_KHN_MST as khn ")
            sql.Append("    LEFT JOIN SIHN_NAME_MST as name ")
            sql.Append("      ON khn.PROD_NO = name.PROD_NO ")
            ' The language condition sits in the ON clause, so products with no name in the
            ' current language still pass. ISNULL then turns the missing name into an empty
            ' string, which the % default matches.
            sql.Append("      AND name.LANG_CD = @LANG_CD ")
            sql.Append("  WHERE ")
            sql.Append("    khn.PROD_NO LIKE @PROD_NO ")
            sql.Append("    AND ISNULL(khn.USER_NO, '') LIKE @USER_NO ")
            sql.Append("    AND ISNULL(name.PROD_NAME, '') LIKE @PROD_NAME ")
            sql.Append(") ")
            sql.Append("SELECT ")
            ' DISTINCT is needed because the component joins below yield one row per matching
            ' component; a product with two matching CAS numbers would otherwise be counted twice.
            sql.Append("  COUNT(DISTINCT sihn.PROD_NO) AS PROD_COUNT ")
            sql.Append("FROM ")
            sql.Append("  sihn ")

            ' Precondition: CasNoList is an array, possibly empty, since Count is read on it
            ' without a check. Both joins and the WHERE keyword are added when either filter is
            ' present.
            If key.CasNoList.Count > 0 Or Not key.Contain = String.Empty Then
                sql.Append("  INNER JOIN SIHN_SSI_MST as ssi ")
                sql.Append("    ON sihn.PROD_NO = ssi.PROD_NO ")
                sql.Append("  INNER JOIN BST_KHN_MST as bst ")
                sql.Append("    ON ssi.BST_NO = bst.BST_NO ")
                sql.Append("WHERE ")
            End If
            ' Three cases follow: both filters joined with AND, the CAS filter alone, or the
            ' content filter alone. With neither, no WHERE is emitted and only the CTE's LIKE
            ' filters apply.
            If key.CasNoList.Count > 0 And Not key.Contain = String.Empty Then
                sql.Append("  bst.CAS_NO IN(@CasNoWhere) ")
                ' @ContainType is a text marker, not a bound parameter. It is replaced below with
                ' a comparison operator, because an operator cannot be passed as a parameter
                ' value.
                sql.Append("  AND ssi.GANYU_RITU @ContainType @GANYU_RITU ")
            ElseIf key.CasNoList.Count > 0 Then
                sql.Append("  bst.CAS_NO IN(@CasNoWhere) ")
            ElseIf Not key.Contain = String.Empty Then
                sql.Append("  ssi.GANYU_RITU @ContainType @GANYU_RITU ")
            End If

            'CAS番号の繰り返し分を組み立て
            If key.CasNoList.Count > 0 Then
                ' Creates one placeholder per CAS number, zero-padded to two digits. Three entries
                ' give @CAS_NO00,@CAS_NO01,@CAS_NO02, which replace @CasNoWhere inside IN(...).
                For i As Integer = 0 To key.CasNoList.Count - 1
                    textList.Add(String.Format("@CAS_NO{0:D2}", i))
                Next
                sql.Replace("@CasNoWhere", String.Join(",", textList.ToArray))
            End If

            '含有率の比較演算子設定
            If key.Contain <> String.Empty Then
                ' izyou selects >= and any other value selects <=. For example, Contain "10" with
                ' izyou turns the marker line into GANYU_RITU >= @GANYU_RITU, bound to 10.
                If key.ContainType = CONTAIN_TYPE.izyou Then
                    sql.Replace("@ContainType", ">=")
                Else
                    sql.Replace("@ContainType", "<=")
                End If
            End If

            'パラメータ組立
            param = New List(Of DbAccParameter)()
            ' The LIKE parameters come from likeKey, while the CAS and content parameters come
            ' from key. Every name here must match a marker left in the SQL text.
            setParameter(param, "@LANG_CD", ScreenParameter.LangCode)
            setParameter(param, "@PROD_NO", likeKey.ProdNo)
            setParameter(param, "@USER_NO", likeKey.UserNo)
            'パラメータをLIKEで組み立て(製品名のみ)
            If likeKey.ProdName.Length <= 4000 Then
                setParameter(param, "@PROD_NAME", likeKey.ProdName)
            Else
                setParameter(param, "@PROD_NAME", likeKey.ProdName, DbAccParameter.DbColumnType.Mojiretu2)
            End If

            'パラメータ組立(CASNo)
            For i As Integer = 0 To key.CasNoList.Count - 1
                ' Names are built with the same format string as the placeholders above, so index
                ' 1 binds to @CAS_NO01, matching the IN list entry for the same position.
                setParameter(param, String.Format("@CAS_NO{0:D2}", i), key.CasNoList(i))
            Next
            '含有率のパラメータ
            If key.Contain <> String.Empty Then
                ' Decimal.Parse uses the current culture and throws on non-numeric text. That
                ' exception reaches the caller through the rethrow.
                setParameter(param, "@GANYU_RITU", Decimal.Parse(key.Contain), DbAccParameter.DbColumnType.DecimalType)
            End If

            reader = ScreenParameter.DbAcc.ExecuteSelectRead(sql.ToString, param).GetEnumerator
            'データが存在した場合
            If reader.MoveNext Then
                ' The single COUNT row is read by ordinal; results stays 0 only when no row is
                ' returned.
                results = Integer.Parse(GetText(reader.Current, 0))
            End If

            Return results
        Catch ex As System.Exception
            '例外が発生した時の処理
            Throw
        Finally
            If Not IsNothing(reader) Then
                '後処理
                reader.Dispose()
            End If
        End Try
    End Function

    ''' <summary>
    ''' 仮製品一覧を取得します
    ''' </summary>
    ''' <param name="key">キー情報</param>
    ''' <returns>仮製品一覧</returns>
    ''' <remarks>仮製品名の一覧を取得します</remarks>
    Public Function GetSihnDataTable(ByVal key As SearchKeySihnInfo) As DataTable

        ' Applies the same key normalisation as GetSihnIchiranCount, then returns the matching
        ' products as a DataTable of PROD_NO, USER_NO and PROD_NAME.
        Dim likeKey As New SearchLikeKeySihnInfo
        Dim check As New DataCheck

        '製品番号のLIKE句検索時に使用するキーの設定
        If key.ProdNo = String.Empty Then
            likeKey.ProdNo = "%"
        Else
            likeKey.ProdNo = String.Format("{0}", key.ProdNo)
        End If

        'ユーザー定義番号のLIKE句検索時に使用するキーの設定
        If key.UserNo = String.Empty Then
            likeKey.UserNo = "%"
        Else
            likeKey.UserNo = String.Format("{0}", key.UserNo)
        End If

        '製品名のLIKE句検索時に使用するキーの設定
        If key.ProdName = String.Empty Then
            likeKey.ProdName = "%"
        Else
            'LIKE句に渡す引数をエスケープ
            Dim tmpLike As String = check.safeSqlLikeClauseLiteral(key.ProdName)
            ' In kanzen mode the text is passed with no wildcards added, so the LIKE acts as an
            ' equality test on the product name.
            likeKey.ProdName = GetSearchConditionKey(tmpLike, key.SearchConditionType)
        End If

        '検索を行い結果をDataTableで返します。
        Return GetSihnIchiranDataTable(key, likeKey)

    End Function

    ''' <summary>
    ''' 製品一覧を返します。
    ''' </summary>
    ''' <param name="key">キー情報</param>
    ''' <param name="likeKey">LIKE句使用分</param>
    ''' <returns>製品名一覧</returns>
    ''' <remarks>製品名の一覧を取得します。</remarks>
    Private Function GetSihnIchiranDataTable(ByVal key As SearchKeySihnInfo, ByVal likeKey As SearchLikeKeySihnInfo) As DataTable

        '検索結果の格納先
        Dim sql As New StringBuilder(10000)
        Dim param As List(Of DbAccParameter)
        Dim textList As New List(Of String)

        'sql組み立て
        sql.Append("WITH sihn(PROD_NO, USER_NO, PROD_NAME) AS ( ")
        sql.Append("  SELECT ")
        sql.Append("    khn.PROD_NO ")
        sql.Append("    , khn.USER_NO ")
        sql.Append("    , name.PROD_NAME ")
        sql.Append("  FROM ")
        sql.Append("    SIHN_KHN_MST as khn ")
        sql.Append("    LEFT JOIN SIHN_NAME_MST as name ")
        sql.Append("      ON khn.PROD_NO = name.PROD_NO ")
        sql.Append("      AND name.LANG_CD = @LANG_CD ")
        sql.Append("  WHERE ")
        sql.Append("    khn.PROD_NO LIKE @PROD_NO ")
        sql.Append("    AND ISNULL(khn.USER_NO, '') LIKE @USER_NO ")
        sql.Append("    AND ISNULL(name.PROD_NAME, '') LIKE @PROD_NAME ")
        sql.Append(") ")
        sql.Append("SELECT ")
        sql.Append("  sihn.PROD_NO ")
        sql.Append("  , sihn.USER_NO ")
        sql.Append("  , sihn.PROD_NAME ")
        sql.Append("FROM ")
        sql.Append("  sihn ")
        ' The joins and the WHERE clause mirror the count query, so the list and its count agree
        ' for the same key.
        If key.CasNoList.Count > 0 Or Not key.Contain = String.Empty Then
            sql.Append("  INNER JOIN SIHN_SSI_MST as ssi ")
            sql.Append("    ON sihn.PROD_NO = ssi.PROD_NO ")
            sql.Append("  INNER JOIN BST_KHN_MST as bst ")
            sql.Append("    ON ssi.BST_NO = bst.BST_NO ")
            sql.Append("WHERE ")
        End If
        If key.CasNoList.Count > 0 And Not key.Contain = String.Empty Then
            sql.Append("  bst.CAS_NO IN (@CasNoWhere) ")
            sql.Append("  AND ssi.GANYU_RITU @ContainType @GANYU_RITU ")
        ElseIf key.CasNoList.Count > 0 Then
            sql.Append("  bst.CAS_NO IN (@CasNoWhere) ")
        ElseIf Not key.Contain = String.Empty Then
            sql.Append("  ssi.GANYU_RITU @ContainType @GANYU_RITU ")
        End If

        ' GROUP BY on all three selected columns collapses the duplicate rows the component joins
        ' produce, one per matching component. Without those joins each product appears once, so
        ' no grouping is added.
        If key.CasNoList.Count > 0 Or Not key.Contain = String.Empty Then
            sql.Append("GROUP BY ")
            sql.Append("  sihn.PROD_NO ")
            sql.Append(" ,sihn.USER_NO ")
            sql.Append(" ,sihn.PROD_NAME ")
        End If
        ' Rows always come back ordered by product number.
        sql.Append("ORDER BY ")
        sql.Append("  sihn.PROD_NO ")

        'CAS番号の繰り返し分を組み立て
        If key.CasNoList.Count > 0 Then
            For i As Integer = 0 To key.CasNoList.Count - 1
                textList.Add(String.Format("@CAS_NO{0:D2}", i))
            Next
            ' Placeholders and parameters follow the same @CAS_NOnn scheme as in the count query;
            ' for two CAS numbers the text becomes IN (@CAS_NO00,@CAS_NO01).
            sql.Replace("@CasNoWhere", String.Join(",", textList.ToArray))
        End If

        '含有率の比較演算子設定
        If key.Contain <> String.Empty Then
            If key.ContainType = CONTAIN_TYPE.izyou Then
                sql.Replace("@ContainType", ">=")
            Else
                sql.Replace("@ContainType", "<=")
            End If
        End If


        'パラメータ組立
        param = New List(Of DbAccParameter)()
        setParameter(param, "@LANG_CD", ScreenParameter.LangCode)
        setParameter(param, "@PROD_NO", likeKey.ProdNo)
        setParameter(param, "@USER_NO", likeKey.UserNo)
        'パラメータをLIKEで組み立て(製品名のみ)
        If likeKey.ProdName.Length <= 4000 Then
            setParameter(param, "@PROD_NAME", likeKey.ProdName)
        Else
            setParameter(param, "@PROD_NAME", likeKey.ProdName, DbAccParameter.DbColumnType.Mojiretu2)
        End If

        'パラメータ組立(CASNo)
        For i As Integer = 0 To key.CasNoList.Count - 1
            setParameter(param, String.Format("@CAS_NO{0:D2}", i), key.CasNoList(i))
        Next

        '含有率のパラメータ
        If key.Contain <> String.Empty Then
            setParameter(param, "@GANYU_RITU", Decimal.Parse(key.Contain), DbAccParameter.DbColumnType.DecimalType)
        End If

        ' ExecuteSelectDt returns the whole result at once, so no reader needs disposing. This
        ' method has no Try block, so a Decimal.Parse failure or a query error reaches the caller
        ' directly.
        Return ScreenParameter.DbAcc.ExecuteSelectDt(sql.ToString, param)
    End Function


#End Region


    ''' <summary>
    ''' 自動採番用のProdNo№を取得
    ''' </summary>
    ''' <returns>製品番号</returns>
    Public Function GetAutoIndexProdNo() As String
        ' Derives the next product number from the stored maximum. For example, "00000000123"
        ' parses to 123, becomes 124, and is formatted as "00000000124", eleven digits with zero
        ' padding.
        Dim maxProdNo As String = GetMaxProdNo()

        Dim autoIndex As Double
        ' TryParse leaves autoIndex at 0 when the maximum is empty or cannot be parsed, so the
        ' first number issued is "00000000001".
        Double.TryParse(maxProdNo, autoIndex)

        autoIndex += 1
        ' The eleven-zero format matches the eleven-digit pattern that GetMaxProdNo filters on. A
        ' value of 100000000000 or more would print with more than eleven digits.
        Return autoIndex.ToString("00000000000")
    End Function

    ''' <summary>
    ''' 製品番号最大値を取得する
    ''' </summary>
    ''' <returns>製品番号</returns>
    Public Function GetMaxProdNo() As String

        ' Reads MAX_PROD_NO from MANAGEMENT_NUMBER_MST, keeping only values made of exactly eleven
        ' digits, and returns String.Empty when none match.
        Dim sql As New StringBuilder
        Dim reader As System.Collections.Generic.IEnumerator(Of System.Data.IDataReader) = Nothing
        Dim prodNo As String = String.Empty

        Try
            sql.Append("SELECT ")
            sql.Append("  TOP 1 MAX_PROD_NO ")
            sql.Append("FROM ")
            sql.Append("  MANAGEMENT_NUMBER_MST ")
            sql.Append("WHERE ")
            ' Each [0-9] matches one digit, and a LIKE pattern without % must match the whole
            ' value, so "0000000012A" or a ten-digit value is excluded.
            sql.Append("  MAX_PROD_NO LIKE '[0-9][0-9][0-9][0-9][0-9][0-9][0-9][0-9][0-9][0-9][0-9]' ")
            reader = ScreenParameter.DbAcc.ExecuteSelectRead(sql.ToString).GetEnumerator

            If (reader.MoveNext) Then
                ' The value is read by ordinal from the first returned row; TOP 1 limits the
                ' result to one row.
                prodNo = GetText(reader.Current, 0)
            End If

            Return prodNo
        Catch ex As System.Exception
            '例外が発生した時の処理
            Throw
        Finally
            If Not IsNothing(reader) Then
                '後処理
                reader.Dispose()
            End If
        End Try

    End Function

    ''' <summary>
    ''' 政策情報が存在するかをチェック
    ''' </summary>
    Public Function ExistsSihnInfo(ByVal prodCode As String) As Boolean

        ' Returns True when GetSihnInfoCount finds at least one row for the code, so it follows
        ' the same MST or TBL choice.
        Dim result As Boolean = False

        Dim cnt As Integer = GetSihnInfoCount(prodCode)

        If cnt > 0 Then
            result = True
        End If

        Return result
    End Function

    Public Function GetSihnInfoCount(ByVal prodCode As String) As Integer
        ' Counts base rows with the given product number in SIHN_KHN_MST, or in SIHN_KHN_TBL when
        ' TargetTableMode is Tbl.
        Dim sql As New StringBuilder
        Dim param As List(Of DbAccParameter)
        Dim reader As System.Collections.Generic.IEnumerator(Of System.Data.IDataReader) = Nothing

        Try
            sql.AppendLine("SELECT ")
            sql.AppendLine("  COUNT(PROD_NO) ")
            sql.AppendLine("FROM ")
            sql.AppendLine("  SIHN_KHN_MST ")
            sql.AppendLine("WHERE ")
            sql.AppendLine("  PROD_NO = @PROD_NO ")

            ' Only the table name in the SQL text is swapped; the rest of the query is identical
            ' in both modes.
            If MyBase.TargetTableMode = TargetTable.Tbl Then
                sql.Replace("SIHN_KHN_MST", "SIHN_KHN_TBL")
            End If

            param = New List(Of DbAccParameter)()
            setParameter(param, "@PROD_NO", prodCode)

            reader = ScreenParameter.DbAcc.ExecuteSelectRead(sql.ToString, param).GetEnumerator
            ' COUNT without GROUP BY always yields exactly one row, so Current is read without
            ' checking MoveNext's result.
            reader.MoveNext()
            Dim iRecordCnt As Integer = Integer.Parse(reader.Current.Item(0).ToString())

            Return iRecordCnt

        Catch ex As System.Exception
            '例外が発生した時の処理
            Throw
        Finally
            If Not IsNothing(reader) Then
                '後処理
                reader.Dispose()
            End If
        End Try
    End Function

    Public Function GetSihnInfo(ByVal prodNo As String) As GmnSihnInfo
        ' Loads one product's base row with its name and remark in the session language. In Tbl
        ' mode both the base table and the name table switch to their TBL forms.
        Dim sql As New StringBuilder
        Dim param As List(Of DbAccParameter)
        Dim reader As System.Collections.Generic.IEnumerator(Of System.Data.IDataReader) = Nothing
        Dim results As New GmnSihnInfo

        Try
            sql.AppendLine("SELECT ")
            sql.AppendLine("  sihn.PROD_NO ")
            sql.AppendLine("  , sihn.USER_NO ")
            sql.AppendLine("  , name.PROD_NAME ")
            sql.AppendLine("  , sihn.KOKUREN_NO ")
            sql.AppendLine("  , sihn.KOKUREN_NO_RENBN")
            sql.AppendLine("  , sihn.BURIJYOTAI_CD ")
            sql.AppendLine("  , name.BIKOU ")
            sql.AppendLine("  , sihn.INKATEN ")
            sql.AppendLine("  , sihn.SHORYUTEN ")
            sql.AppendLine("  , sihn.DONENSEIRITU ")
            sql.AppendLine("FROM ")
            sql.AppendLine("  SIHN_KHN_MST sihn ")
            sql.AppendLine("  LEFT JOIN SIHN_NAME_MST as name ")
            sql.AppendLine("    ON sihn.PROD_NO = name.PROD_NO ")
            ' The language filter in the ON clause keeps a product that has no name in this
            ' language; PROD_NAME and BIKOU are then NULL.
            sql.AppendLine("    AND name.LANG_CD = @LANG_CD ")
            sql.AppendLine("WHERE ")
            sql.AppendLine("  sihn.PROD_NO = @PROD_NO ")

            If MyBase.TargetTableMode = TargetTable.Tbl Then
                sql.Replace("SIHN_KHN_MST", "SIHN_KHN_TBL")
                sql.Replace("SIHN_NAME_MST", "SIHN_NAME_TBL")
            End If

            param = New List(Of DbAccParameter)()
            setParameter(param, "@LANG_CD", ScreenParameter.LangCode)
            setParameter(param, "@PROD_NO", prodNo)

            reader = ScreenParameter.DbAcc.ExecuteSelectRead(sql.ToString, param).GetEnumerator

            ' A missing product returns an empty GmnSihnInfo rather than Nothing, so
            ' ExistsSihnInfo or a field check is what tells the two cases apart.
            If (reader.MoveNext) Then
                results.prodNo = GetText(reader.Current, "PROD_NO")
                results.usetNo = GetText(reader.Current, "USER_NO")
                results.prodName = GetText(reader.Current, "PROD_NAME")
                results.kokurenNo = GetText(reader.Current, "KOKUREN_NO")
                results.kokurenNoId = GetText(reader.Current, "KOKUREN_NO_RENBN")
                results.buturiJyotai = GetText(reader.Current, "BURIJYOTAI_CD")
                results.bikou = GetText(reader.Current, "BIKOU")
                results.inkaTen = GetText(reader.Current, "INKATEN")
                results.syoryuTen = GetText(reader.Current, "SHORYUTEN")
                results.donenSeiritu = GetText(reader.Current, "DONENSEIRITU")
            End If
            Return results
        Catch ex As System.Exception
            '例外が発生した時の処理
            Throw
        Finally
            If Not IsNothing(reader) Then
                '後処理
                reader.Dispose()
            End If
        End Try
    End Function

    Public Function CreateSihnSsiInfo() As GmnSihnSsiInfo

        ' Produces a component container for a new product. Its soseiJoho is an empty array rather
        ' than Nothing, so it can be iterated without a null check.
        Dim results As New GmnSihnSsiInfo
        Dim list As New List(Of GmnSihnSsiInfo.SsiInfo)(New GmnSihnSsiInfo.SsiInfo() {})
        results.soseiJoho = list.ToArray

        Return results
    End Function

    ''' <summary>
    ''' 成分情報の全情報テーブル検索処理
    ''' </summary>
    ''' <param name="prodNo">キー情報</param>
    ''' <returns>成分情報</returns>
    ''' <remarks>成分情報を取得します</remarks>
    Public Function GetSihnSsiInfo(ByVal prodNo As String) As GmnSihnSsiInfo

        ' Wraps the rows from GetSsiInfoList as the soseiJoho array, keeping their order.
        Dim result As New GmnSihnSsiInfo

        Dim list As List(Of GmnSihnSsiInfo.SsiInfo) = GetSsiInfoList(prodNo)
        result.soseiJoho = list.ToArray

        Return result

    End Function

    ''' <summary>
    ''' 政策情報の全情報テーブル検索処理
    ''' </summary>
    ''' <param name="prodNo">キー情報</param>
    ''' <returns>成分情報</returns>
    ''' <remarks>成分情報を取得します</remarks>
    Public Function GetSsiInfoList(ByVal prodNo As String) As List(Of GmnSihnSsiInfo.SsiInfo)
        ' Returns one SsiInfo per component row of the product, adding the CAS number, the
        ' substance name and the SYUTEN name in the session language.
        Dim sql As New StringBuilder
        Dim param As List(Of DbAccParameter)
        Dim reader As System.Collections.Generic.IEnumerator(Of System.Data.IDataReader) = Nothing
        Dim results As New List(Of GmnSihnSsiInfo.SsiInfo)

        Try
            ' The CTE narrows the component table to the product first. Only its table name is
            ' swapped in Tbl mode; the substance and SYUTEN tables always stay MST.
            sql.Append("WITH ssi(PROD_NO, BST_NO, GANYU_RITU, KANZAN_RITU, SYUTEN_CD) AS ( ")
            sql.Append("  SELECT ")
            sql.Append("    PROD_NO ")
            sql.Append("    , BST_NO ")
            sql.Append("    , GANYU_RITU ")
            sql.Append("    , KANZAN_RITU ")
            sql.Append("    , SYUTEN_CD ")
            sql.Append("  FROM ")
            sql.Append("    SIHN_SSI_MST ")
            sql.Append("  WHERE ")
            sql.Append("    PROD_NO = @PROD_NO ")
            sql.Append(") ")
            sql.Append("SELECT ")
            sql.Append("  ssi.PROD_NO ")
            sql.Append("  , ssi.BST_NO ")
            sql.Append("  , bstKhn.CAS_NO ")
            sql.Append("  , bstName.BST_NAME ")
            sql.Append("  , ssi.GANYU_RITU ")
            sql.Append("  , ssi.KANZAN_RITU ")
            sql.Append("  , ssi.SYUTEN_CD ")
            sql.Append("  , syutenName.SYUTEN_NAME ")
            sql.Append("FROM ")
            sql.Append("  ssi ")
            ' All joins are LEFT, so a component whose BST_NO or SYUTEN_CD has no matching master
            ' row still appears, with NULL name fields.
            sql.Append("  LEFT JOIN BST_KHN_MST AS bstKhn ")
            sql.Append("    ON ssi.BST_NO = bstKhn.BST_NO ")
            sql.Append("  LEFT JOIN BST_NAME_MST AS bstName ")
            sql.Append("    ON bstKhn.BST_NO = bstName.BST_NO ")
            sql.Append("    AND bstName.LANG_CD = @LANG_CD ")
            sql.Append("  LEFT JOIN SYUTEN_MST AS syuten ")
            sql.Append("    ON ssi.SYUTEN_CD = syuten.SYUTEN_CD ")
            sql.Append("  LEFT JOIN SYUTEN_NAME_MST AS syutenName ")
            sql.Append("    ON syuten.SYUTEN_CD = syutenName.SYUTEN_CD ")
            sql.Append("    AND syutenName.LANG_CD = @LANG_CD ")
            ' Components are listed by GANYU_RITU, highest first, with BST_NO breaking ties. The
            ' sort uses the column's database type, before GetText turns the value into text.
            sql.Append("ORDER BY ")
            sql.Append("  ssi.GANYU_RITU DESC ")
            sql.Append("  , ssi.BST_NO ASC ")

            If MyBase.TargetTableMode = TargetTable.Tbl Then
                sql.Replace("SIHN_SSI_MST", "SIHN_SSI_TBL")
            End If

            param = New List(Of DbAccParameter)()
            setParameter(param, "@LANG_CD", ScreenParameter.LangCode)
            setParameter(param, "@PROD_NO", prodNo)

            reader = ScreenParameter.DbAcc.ExecuteSelectRead(sql.ToString, param).GetEnumerator

            ' An empty list is returned when the product has no components.
            Do While (reader.MoveNext)
                Dim ssi As GmnSihnSsiInfo.SsiInfo = New GmnSihnSsiInfo.SsiInfo
                ssi.BstNo = GetText(reader.Current, "BST_NO")
                ssi.CasNo = GetText(reader.Current, "CAS_NO")
                ssi.BstName = GetText(reader.Current, "BST_NAME")
                ssi.GanyuRitu = GetText(reader.Current, "GANYU_RITU")
                ssi.KanzanRitu = GetText(reader.Current, "KANZAN_RITU")
                ssi.Syuten = GetText(reader.Current, "SYUTEN_CD")
                ssi.SyutenName = GetText(reader.Current, "SYUTEN_NAME")
                results.Add(ssi)
            Loop

            Return results

        Catch ex As System.Exception
            '例外が発生した時の処理
            Throw
        Finally
            If Not IsNothing(reader) Then
                '後処理
                reader.Dispose()
            End If
        End Try
    End Function

#Region "政策GHS分類"

    ''' <summary>
    ''' 政策GHS分類を作成する
    ''' </summary>
    Public Function CreateSihnGhsInfo(ByVal bnriCountryList As List(Of CodeMst)) As GmnSihnGhsInfo

        ' Builds a default GHS set for a new product: one SihnGhsInfo and one SihnKnkyoInfo for
        ' every pair of a distinct CLASS_CD in GHS_KBN_MST and a country code in bnriCountryList.
        Dim sql As New StringBuilder
        Dim reader As System.Collections.Generic.IEnumerator(Of System.Data.IDataReader) = Nothing

        Dim results As New GmnSihnGhsInfo()  '返却用

        Dim shnGhsList As New List(Of GmnSihnGhsInfo.SihnGhsInfo)
        Dim shnGhsAry As GmnSihnGhsInfo.SihnGhsInfo
        Dim shnKnkyoList As New List(Of GmnSihnGhsInfo.SihnKnkyoInfo)
        Dim shnKnkyoAry As GmnSihnGhsInfo.SihnKnkyoInfo
        Dim shnThzList As New List(Of GmnSihnGhsInfo.SihnThzInfo)


        Try

            sql.Append("SELECT ")
            sql.Append("  CLASS_CD ")
            sql.Append("FROM ")
            sql.Append("  GHS_KBN_MST ")
            ' GROUP BY yields each class code once, even when GHS_KBN_MST holds several rows per
            ' class.
            sql.Append("GROUP BY ")
            sql.Append("  CLASS_CD ")

            reader = ScreenParameter.DbAcc.ExecuteSelectRead(sql.ToString).GetEnumerator

            Do While (reader.MoveNext)

                '以下書込処理
                For Each bnri As CodeMst In bnriCountryList

                    shnGhsAry = New GmnSihnGhsInfo.SihnGhsInfo()
                    shnGhsAry.bnriCountryCd = bnri.Code
                    shnGhsAry.classCd = GetText(reader.Current, "CLASS_CD")
                    ' Every generated GHS entry gets kbnCd "99" as its starting value. The
                    ' matching Knkyo entry carries only the country and class, with no
                    ' konkyoNaiyo.
                    shnGhsAry.kbnCd = "99"
                    shnGhsList.Add(shnGhsAry)

                    shnKnkyoAry = New GmnSihnGhsInfo.SihnKnkyoInfo
                    shnKnkyoAry.bnriCountryCd = bnri.Code
                    shnKnkyoAry.classCd = GetText(reader.Current, "CLASS_CD")
                    shnKnkyoList.Add(shnKnkyoAry)

                Next

            Loop

            results.ghsInf = shnGhsList.ToArray
            results.knkyoInf = shnKnkyoList.ToArray
            ' The SDS list is never filled here, so ghsThzInf is an empty array rather than
            ' Nothing.
            results.ghsThzInf = shnThzList.ToArray

            Return results

        Catch ex As System.Exception
            '例外が発生した時の処理
            Throw
        Finally
            If Not IsNothing(reader) Then
                '後処理
                reader.Dispose()
            End If

        End Try


    End Function

    ''' <summary>
    ''' 政策GHS分類情報を取得します
    ''' </summary>
    ''' <remarks>政策GHS分類を取得します</remarks>
    Public Function GetSihnGhsInfo(ByVal prodNo As String) As GmnSihnGhsInfo

        ' Runs three separate queries for the same product and stores each list as an array. Each
        ' query picks MST or TBL on its own through TargetTableMode.
        Dim results As New GmnSihnGhsInfo

        results.ghsInf = GetSihnGhsKbn(prodNo).ToArray
        results.knkyoInf = GetSihnKnkyo(prodNo).ToArray
        results.ghsThzInf = GetSihnThz(prodNo).ToArray

        Return results

    End Function

    ''' <summary>
    ''' 政策GHS区分情報の全情報テーブル検索処理
    ''' </summary>
    ''' <param name="prodNo">キー情報</param>
    ''' <returns>人体健康項目情報</returns>
    ''' <remarks>人体健康項目情報を取得します</remarks>
    Public Function GetSihnGhsKbn(ByVal prodNo As String) As List(Of GmnSihnGhsInfo.SihnGhsInfo)
        ' Reads the product's GHS rows (country, class and KBN code) from SIHN_GHS_MST or
        ' SIHN_GHS_TBL, in whatever order the database returns them.
        Dim sql As New StringBuilder
        Dim param As List(Of DbAccParameter)
        Dim reader As System.Collections.Generic.IEnumerator(Of System.Data.IDataReader) = Nothing
        Dim results As New List(Of GmnSihnGhsInfo.SihnGhsInfo)

        Try

            sql.Append("SELECT ")
            sql.Append("  PROD_NO ")
            sql.Append("  , BNRI_COUNTRY_CD ")
            sql.Append("  , CLASS_CD ")
            sql.Append("  , KBN_CD ")
            sql.Append("FROM ")
            sql.Append("  SIHN_GHS_MST ")
            sql.Append("WHERE ")
            sql.Append("  PROD_NO = @PROD_NO ")

            If MyBase.TargetTableMode = TargetTable.Tbl Then
                sql.Replace("SIHN_GHS_MST", "SIHN_GHS_TBL")
            End If

            param = New List(Of DbAccParameter)()
            setParameter(param, "@PROD_NO", prodNo)

            reader = ScreenParameter.DbAcc.ExecuteSelectRead(sql.ToString, param).GetEnumerator

            Do While (reader.MoveNext)
                Dim Ghs As New GmnSihnGhsInfo.SihnGhsInfo
                Ghs.bnriCountryCd = GetText(reader.Current, "BNRI_COUNTRY_CD")
                Ghs.classCd = GetText(reader.Current, "CLASS_CD")
                Ghs.kbnCd = GetText(reader.Current, "KBN_CD")
                results.Add(Ghs)
            Loop

            Return results

        Catch ex As System.Exception
            '例外が発生した時の処理
            Throw
        Finally
            If Not IsNothing(reader) Then
                '後処理
                reader.Dispose()
            End If
        End Try
    End Function

    ''' <summary>
    ''' GHSラベル要素情報の全情報テーブル検索処理
    ''' </summary>
    ''' <param name="prodNo">キー情報</param>
    ''' <returns>人体健康項目情報</returns>
    ''' <remarks>人体健康項目情報を取得します</remarks>
    Public Function GetSihnKnkyo(ByVal prodNo As String) As List(Of GmnSihnGhsInfo.SihnKnkyoInfo)
        ' Unlike the GHS and SDS queries, this one also filters on the session language, so
        ' KONKYO_NAIYO rows in other languages are not returned.
        Dim sql As New StringBuilder
        Dim param As List(Of DbAccParameter)
        Dim reader As System.Collections.Generic.IEnumerator(Of System.Data.IDataReader) = Nothing
        Dim results As New List(Of GmnSihnGhsInfo.SihnKnkyoInfo)

        Try

            sql.Append("SELECT ")
            sql.Append("  LANG_CD ")
            sql.Append("  , PROD_NO ")
            sql.Append("  , BNRI_COUNTRY_CD ")
            sql.Append("  , CLASS_CD ")
            sql.Append("  , KONKYO_NAIYO ")
            sql.Append("FROM ")
            sql.Append("  SIHN_KNKYO_MST ")
            sql.Append("WHERE ")
            sql.Append("  LANG_CD = @LANG_CD ")
            sql.Append("  and PROD_NO = @PROD_NO ")

            If MyBase.TargetTableMode = TargetTable.Tbl Then
                sql.Replace("SIHN_KNKYO_MST", "SIHN_KNKYO_TBL")
            End If

            param = New List(Of DbAccParameter)()
            setParameter(param, "@LANG_CD", ScreenParameter.LangCode)
            setParameter(param, "@PROD_NO", prodNo)

            reader = ScreenParameter.DbAcc.ExecuteSelectRead(sql.ToString, param).GetEnumerator

            Do While (reader.MoveNext)
                Dim knkyo As New GmnSihnGhsInfo.SihnKnkyoInfo
                knkyo.bnriCountryCd = GetText(reader.Current, "BNRI_COUNTRY_CD")
                knkyo.classCd = GetText(reader.Current, "CLASS_CD")
                knkyo.konkyoNaiyo = GetText(reader.Current, "KONKYO_NAIYO")
                results.Add(knkyo)
            Loop

            Return results

        Catch ex As System.Exception
            '例外が発生した時の処理
            Throw
        Finally
            If Not IsNothing(reader) Then
                '後処理
                reader.Dispose()
            End If
        End Try
    End Function

    ''' <summary>
    ''' SDS整合情報の全情報テーブル検索処理
    ''' </summary>
    ''' <param name="prodNo">キー情報</param>
    ''' <returns>人体健康項目情報</returns>
    ''' <remarks>人体健康項目情報を取得します</remarks>
    Public Function GetSihnThz(ByVal prodNo As String) As List(Of GmnSihnGhsInfo.SihnThzInfo)
        ' Rows are ordered by RENBAN so the list keeps its sequence. TH_KBN is read but not
        ' filtered on, so rows of every TH_KBN come back together.
        Dim sql As New StringBuilder
        Dim param As List(Of DbAccParameter)
        Dim reader As System.Collections.Generic.IEnumerator(Of System.Data.IDataReader) = Nothing
        Dim results As New List(Of GmnSihnGhsInfo.SihnThzInfo)

        Try

            sql.Append("SELECT ")
            sql.Append("  PROD_NO ")
            sql.Append("  , BNRI_COUNTRY_CD ")
            sql.Append("  , TH_KBN ")
            sql.Append("  , RENBAN ")
            sql.Append("  , KBN_CD ")
            sql.Append("  , ZOUKI_CD ")
            sql.Append("  , KEIRO_CD ")
            sql.Append("FROM ")
            sql.Append("  SIHN_THZ_MST ")
            sql.Append("WHERE ")
            sql.Append("  PROD_NO = @PROD_NO ")
            sql.Append("ORDER BY ")
            sql.Append("  RENBAN ")

            If MyBase.TargetTableMode = TargetTable.Tbl Then
                sql.Replace("SIHN_THZ_MST", "SIHN_THZ_TBL")
            End If

            param = New List(Of DbAccParameter)()
            setParameter(param, "@PROD_NO", prodNo)

            reader = ScreenParameter.DbAcc.ExecuteSelectRead(sql.ToString, param).GetEnumerator

            Do While (reader.MoveNext)
                Dim thz As New GmnSihnGhsInfo.SihnThzInfo
                thz.bnriCountryCd = GetText(reader.Current, "BNRI_COUNTRY_CD")
                thz.thKbn = GetText(reader.Current, "TH_KBN")
                thz.renban = GetText(reader.Current, "RENBAN")
                thz.kbnCd = GetText(reader.Current, "KBN_CD")
                thz.zoukiCd = GetText(reader.Current, "ZOUKI_CD")
                thz.keiroCd = GetText(reader.Current, "KEIRO_CD")
                results.Add(thz)
            Loop

            Return results

        Catch ex As System.Exception
            '例外が発生した時の処理
            Throw
        Finally
            If Not IsNothing(reader) Then
                '後処理
                reader.Dispose()
            End If
        End Try
    End Function
#End Region

#Region "政策ラベル要素"

    ''' <summary>
    ''' ラベル要素情報の全情報テーブル検索処理
    ''' </summary>
    ''' <param name="prodNo">キー情報</param>
    ''' <returns>人体健康項目情報</returns>
    ''' <remarks>人体健康項目情報を取得します</remarks>
    Public Function GetSihnLabelInfo(ByVal prodNo As String) As GmnSihnLabelInfo

        ' Assembles the three label lists with separate queries. Unlike GetSihnGhsInfo, they are
        ' stored as List objects rather than arrays.
        Dim results As New GmnSihnLabelInfo

        results.sihnLabelCommonInf = GetSihnLabelCommonList(prodNo)
        results.sihnLabelHzardInf = GetSihnLabelHzardList(prodNo)
        results.sihnLabelAttentionInf = GetSihnLabelAttentionList(prodNo)

        Return results

    End Function

    ''' <summary>
    ''' ラベル要素情報を初期化
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CreateSihnLabelInfo() As GmnSihnLabelInfo

        ' Gives a new product empty, non-null lists, so later code can Add to them directly.
        Dim results As New GmnSihnLabelInfo

        results.sihnLabelCommonInf = New List(Of GmnSihnLabelInfo.SihnLabelCommon)
        results.sihnLabelHzardInf = New List(Of GmnSihnLabelInfo.SihnLabelHzard)
        results.sihnLabelAttentionInf = New List(Of GmnSihnLabelInfo.SihnLabelAttention)

        Return results

    End Function

    ''' <summary>
    ''' ラベル情報の全情報テーブル検索処理
    ''' </summary>
    ''' <param name="prodNo">キー情報</param>
    ''' <returns>政策ラベル要素の共通項目情報</returns>
    ''' <remarks>政策ラベル要素の共通項目情報を取得します</remarks>
    Public Function GetSihnLabelCommonList(ByVal prodNo As String) As List(Of GmnSihnLabelInfo.SihnLabelCommon)
        ' Reads the common label rows of the product: one row per country with the signal word
        ' code, nine symbol codes and ATTENTION_LEVEL. Only the table name depends on
        ' TargetTableMode.
        Dim sql As New StringBuilder
        Dim param As List(Of DbAccParameter)
        Dim reader As System.Collections.Generic.IEnumerator(Of System.Data.IDataReader) = Nothing
        Dim results As New List(Of GmnSihnLabelInfo.SihnLabelCommon)

        Try

            sql.Append("SELECT ")
            sql.Append("  PROD_NO ")
            sql.Append("  , BNRI_COUNTRY_CD ")
            sql.Append("  , ATTENTION_WORD_CD ")
            sql.Append("  , SYMBOL_CD1 ")
            sql.Append("  , SYMBOL_CD2 ")
            sql.Append("  , SYMBOL_CD3 ")
            sql.Append("  , SYMBOL_CD4 ")
            sql.Append("  , SYMBOL_CD5 ")
            sql.Append("  , SYMBOL_CD6 ")
            sql.Append("  , SYMBOL_CD7 ")
            sql.Append("  , SYMBOL_CD8 ")
            sql.Append("  , SYMBOL_CD9 ")
            sql.Append("  , ATTENTION_LEVEL ")
            sql.Append("FROM ")
            sql.Append("  SIHN_LABEL_COMMON_MST ")
            sql.Append("WHERE ")
            sql.Append("  PROD_NO = @PROD_NO ")

            If MyBase.TargetTableMode = TargetTable.Tbl Then
                sql.Replace("SIHN_LABEL_COMMON_MST", "SIHN_LABEL_COMMON_TBL")
            End If

            param = New List(Of DbAccParameter)()
            setParameter(param, "@PROD_NO", prodNo)

            reader = ScreenParameter.DbAcc.ExecuteSelectRead(sql.ToString, param).GetEnumerator

            Do While (reader.MoveNext)
                Dim label As New GmnSihnLabelInfo.SihnLabelCommon
                label.bnriCountryCd = GetText(reader.Current, "BNRI_COUNTRY_CD")
                label.attentionWordCd = GetText(reader.Current, "ATTENTION_WORD_CD")
                label.symbolCd1 = GetText(reader.Current, "SYMBOL_CD1")
                label.symbolCd2 = GetText(reader.Current, "SYMBOL_CD2")
                label.symbolCd3 = GetText(reader.Current, "SYMBOL_CD3")
                label.symbolCd4 = GetText(reader.Current, "SYMBOL_CD4")
                label.symbolCd5 = GetText(reader.Current, "SYMBOL_CD5")
                label.symbolCd6 = GetText(reader.Current, "SYMBOL_CD6")
                label.symbolCd7 = GetText(reader.Current, "SYMBOL_CD7")
                label.symbolCd8 = GetText(reader.Current, "SYMBOL_CD8")
                label.symbolCd9 = GetText(reader.Current, "SYMBOL_CD9")
                label.attentionLevel = GetText(reader.Current, "ATTENTION_LEVEL")
                results.Add(label)
            Loop

            Return results

        Catch ex As System.Exception
            '例外が発生した時の処理
            Throw
        Finally
            If Not IsNothing(reader) Then
                '後処理
                reader.Dispose()
            End If
        End Try
    End Function

    ''' <summary>
    ''' ラベル要素情報の有害性分類情報の全情報テーブル検索処理
    ''' </summary>
    ''' <param name="prodNo">キー情報</param>
    ''' <returns>政策ラベル有害性分類情報</returns>
    ''' <remarks>政策ラベル有害性分類情報を取得します</remarks>
    Public Function GetSihnLabelHzardList(ByVal prodNo As String) As List(Of GmnSihnLabelInfo.SihnLabelHzard)
        ' Returns every hazard code row of the product across all countries, unsorted; each item
        ' keeps its bnriCountryCd.
        Dim sql As New StringBuilder
        Dim param As List(Of DbAccParameter)
        Dim reader As System.Collections.Generic.IEnumerator(Of System.Data.IDataReader) = Nothing
        Dim results As New List(Of GmnSihnLabelInfo.SihnLabelHzard)

        Try

            sql.Append("SELECT ")
            sql.Append("  PROD_NO ")
            sql.Append("  , BNRI_COUNTRY_CD ")
            sql.Append("  , HAZARD_CD ")
            sql.Append("FROM ")
            sql.Append("  SIHN_LABEL_HZARD_MST ")
            sql.Append("WHERE ")
            sql.Append("  PROD_NO = @PROD_NO ")

            If MyBase.TargetTableMode = TargetTable.Tbl Then
                sql.Replace("SIHN_LABEL_HZARD_MST", "SIHN_LABEL_HZARD_TBL")
            End If

            param = New List(Of DbAccParameter)()
            setParameter(param, "@PROD_NO", prodNo)

            reader = ScreenParameter.DbAcc.ExecuteSelectRead(sql.ToString, param).GetEnumerator

            Do While (reader.MoveNext)
                Dim label As New GmnSihnLabelInfo.SihnLabelHzard
                label.bnriCountryCd = GetText(reader.Current, "BNRI_COUNTRY_CD")
                label.hazardCd = GetText(reader.Current, "HAZARD_CD")
                results.Add(label)
            Loop

            Return results

        Catch ex As System.Exception
            '例外が発生した時の処理
            Throw
        Finally
            If Not IsNothing(reader) Then
                '後処理
                reader.Dispose()
            End If
        End Try
    End Function

    ''' <summary>
    ''' ラベル要素情報の注意喚起情報の全情報テーブル検索処理
    ''' </summary>
    ''' <param name="prodNo">キー情報</param>
    ''' <returns>政策ラベル注意喚起情報</returns>
    ''' <remarks>政策ラベル注意喚起を取得します</remarks>
    Public Function GetSihnLabelAttentionList(ByVal prodNo As String) As List(Of GmnSihnLabelInfo.SihnLabelAttention)
        ' Each row carries the country, ATTENTION_KBN and ATTENTION_CD, and the list comes back in
        ' database order.
        Dim sql As New StringBuilder
        Dim param As List(Of DbAccParameter)
        Dim reader As System.Collections.Generic.IEnumerator(Of System.Data.IDataReader) = Nothing
        Dim results As New List(Of GmnSihnLabelInfo.SihnLabelAttention)

        Try

            sql.Append("SELECT ")
            sql.Append("  PROD_NO ")
            sql.Append("  , BNRI_COUNTRY_CD ")
            sql.Append("  , ATTENTION_KBN ")
            sql.Append("  , ATTENTION_CD ")
            sql.Append("FROM ")
            sql.Append("  SIHN_LABEL_ATTENTION_MST ")
            sql.Append("WHERE ")
            sql.Append("  PROD_NO = @PROD_NO ")

            If MyBase.TargetTableMode = TargetTable.Tbl Then
                sql.Replace("SIHN_LABEL_ATTENTION_MST", "SIHN_LABEL_ATTENTION_TBL")
            End If

            param = New List(Of DbAccParameter)()
            setParameter(param, "@PROD_NO", prodNo)

            reader = ScreenParameter.DbAcc.ExecuteSelectRead(sql.ToString, param).GetEnumerator

            Do While (reader.MoveNext)
                Dim label As New GmnSihnLabelInfo.SihnLabelAttention
                label.bnriCountryCd = GetText(reader.Current, "BNRI_COUNTRY_CD")
                label.attentionKbn = GetText(reader.Current, "ATTENTION_KBN")
                label.attentionCd = GetText(reader.Current, "ATTENTION_CD")
                results.Add(label)
            Loop

            Return results

        Catch ex As System.Exception
            '例外が発生した時の処理
            Throw
        Finally
            If Not IsNothing(reader) Then
                '後処理
                reader.Dispose()
            End If
        End Try
    End Function

#End Region

#Region "TSV出力用SELECT"

    ''' <summary>
    ''' [SIHN_KHN_TBL]一般製品管理テーブル取得
    ''' </summary>
    ''' <param name="prodNo">製品番号</param>
    ''' <param name="countryCd">国コード</param>
    ''' <returns>一般製品管理テーブル内容</returns>
    Public Function GetShnKhnToTSV(ByVal prodNo As String, ByVal countryCd As String) As TsvShnKhnInfo
        ' Flattens one product's base data into a TsvShnKhnInfo for TSV output, resolving names
        ' through master joins, and returns Nothing when the product does not exist. Every TSV
        ' query here reads the MST tables, whatever TargetTableMode is.
        Dim sql As StringBuilder = Nothing
        Dim param As List(Of DbAccParameter) = Nothing
        Dim dataReader As IEnumerator(Of IDataReader) = Nothing
        Dim retinfo As TsvShnKhnInfo = Nothing

        Try
            sql = New StringBuilder()
            sql.Append("SELECT ")
            sql.Append("    SEKHN.PROD_NO ")
            sql.Append("  , SEKHN.USER_NO ")
            sql.Append("  , SENAM.PROD_NAME ")
            sql.Append("  , SLABL.BNRI_COUNTRY_CD ")
            sql.Append("  , SEKHN.KOKUREN_NO ")
            sql.Append("  , SEKHN.KOKUREN_NO_RENBN ")
            sql.Append("  , KOKRN.KOKUREN_BUNRUI ")
            sql.Append("  , KOKRN.FUKUJI_KIKEN ")
            sql.Append("  , KOKRN.YOUKI_TOUKYU ")
            sql.Append("  , KOKRN.ERG_NO ")
            sql.Append("  , KOKHN.HINMEI ")
            ' CMST.NAME is the CODE_MST name for BURIJYOTAI_CD under SYURUI "1" in the session
            ' language. It is stored as burijyotai below.
            sql.Append("  , CMST.NAME ")
            sql.Append("  , SEKHN.INKATEN ")
            sql.Append("  , SEKHN.SHORYUTEN ")
            sql.Append("  , SEKHN.DONENSEIRITU ")
            sql.Append("  , SLABL.ATTENTION_LEVEL ")
            sql.Append("  , SENAM.BIKOU ")
            sql.Append("FROM ")
            sql.Append("  SIHN_KHN_MST AS SEKHN ")
            sql.Append("LEFT JOIN SIHN_NAME_MST AS SENAM ")
            sql.Append(" ON SEKHN.PROD_NO = SENAM.PROD_NO ")
            sql.Append("   AND SENAM.LANG_CD = @LANG_CD ")
            sql.Append("LEFT JOIN CODE_MST AS CMST ")
            sql.Append(" ON SEKHN.BURIJYOTAI_CD = CMST.CODE ")
            sql.Append("   AND CMST.LANG_CD = @LANG_CD ")
            sql.Append("   AND CMST.SYURUI = @SYURUI ")
            ' The label join is limited to countryCd, so BNRI_COUNTRY_CD and ATTENTION_LEVEL are
            ' NULL when the product has no label row for that country.
            sql.Append("LEFT JOIN SIHN_LABEL_COMMON_MST AS SLABL ")
            sql.Append(" ON SEKHN.PROD_NO = SLABL.PROD_NO ")
            sql.Append("   AND SLABL.BNRI_COUNTRY_CD = @BNRI_COUNTRY_CD ")
            ' KOKURENNO_TENKAI_MST and KOKURENNO_HINMEI_MST are matched on both KOKUREN_NO and
            ' KOKUREN_NO_RENBN; the HINMEI join also requires the session language.
            sql.Append("LEFT JOIN KOKURENNO_TENKAI_MST AS KOKRN ")
            sql.Append(" ON SEKHN.KOKUREN_NO = KOKRN.KOKUREN_NO ")
            sql.Append("   AND SEKHN.KOKUREN_NO_RENBN = KOKRN.KOKUREN_NO_RENBN ")
            sql.Append("LEFT JOIN KOKURENNO_HINMEI_MST AS KOKHN ")
            sql.Append(" ON KOKHN.LANG_CD = @LANG_CD ")
            sql.Append("   AND SEKHN.KOKUREN_NO = KOKHN.KOKUREN_NO ")
            sql.Append("   AND SEKHN.KOKUREN_NO_RENBN = KOKHN.KOKUREN_NO_RENBN ")
            sql.Append("WHERE ")
            sql.Append("SEKHN.PROD_NO = @PROD_NO")

            'パラメータの設定
            param = New List(Of DbAccParameter)()
            Call setParameter(param, "@PROD_NO", prodNo)
            Call setParameter(param, "@LANG_CD", ScreenParameter.LangCode)
            ' @SYURUI picks which code family in CODE_MST supplies the BURIJYOTAI name;
            ' @BNRI_COUNTRY_CD limits the label join.
            Call setParameter(param, "@SYURUI", "1")
            Call setParameter(param, "@BNRI_COUNTRY_CD", countryCd)
            dataReader = ScreenParameter.DbAcc.ExecuteSelectRead(sql.ToString(), param).GetEnumerator()

            ' Only the first row is mapped, and retinfo stays Nothing if no row matches.
            If dataReader.MoveNext() Then
                retinfo = New TsvShnKhnInfo()
                retinfo.prodNo = GetText(dataReader.Current, "PROD_NO")
                retinfo.userNo = GetText(dataReader.Current, "USER_NO")
                retinfo.prodName = GetText(dataReader.Current, "PROD_NAME")
                retinfo.bnriCountry = GetText(dataReader.Current, "BNRI_COUNTRY_CD")
                retinfo.kokurenNo = GetText(dataReader.Current, "KOKUREN_NO")
                retinfo.kokurenNoRenbn = GetText(dataReader.Current, "KOKUREN_NO_RENBN")
                retinfo.kokurenBunrui = GetText(dataReader.Current, "KOKUREN_BUNRUI")
                retinfo.fukujiKiken = GetText(dataReader.Current, "FUKUJI_KIKEN")
                retinfo.youkiToukyu = GetText(dataReader.Current, "YOUKI_TOUKYU")
                retinfo.ergNo = GetText(dataReader.Current, "ERG_NO")
                retinfo.hinmei = GetText(dataReader.Current, "HINMEI")
                retinfo.burijyotai = GetText(dataReader.Current, "NAME")
                retinfo.inkaten = GetText(dataReader.Current, "INKATEN")
                retinfo.shoryuten = GetText(dataReader.Current, "SHORYUTEN")
                retinfo.donenseiritu = GetText(dataReader.Current, "DONENSEIRITU")
                retinfo.attentionLevel = GetText(dataReader.Current, "ATTENTION_LEVEL")
                retinfo.bikou = GetText(dataReader.Current, "BIKOU")
            End If

            Return retinfo
        Finally
            ' There is no Catch here, so exceptions pass straight to the caller after the reader
            ' is disposed; the other TSV methods follow the same pattern.
            If dataReader IsNot Nothing Then
                dataReader.Dispose()
            End If
        End Try

    End Function

    ''' <summary>
    ''' [SIHN_SSI_TBL]政策成分テーブル取得
    ''' </summary>
    ''' <param name="prodNo">製品番号</param>
    ''' <returns>政策成分テーブル内容</returns>
    Public Function GetShnSsiToTSV(ByVal prodNo As String) As List(Of TsvShnSsiInfo)
        ' Returns the product's components for TSV output, each with a generated sequence number,
        ' BST_NO, CAS number, substance name, content rate and SYUTEN name.
        Dim sql As StringBuilder = Nothing
        Dim param As List(Of DbAccParameter) = Nothing
        Dim dataReader As IEnumerator(Of IDataReader) = Nothing
        Dim retinfo As List(Of TsvShnSsiInfo) = New List(Of TsvShnSsiInfo)()
        Dim item As TsvShnSsiInfo = Nothing

        Try
            sql = New StringBuilder()
            sql.Append("SELECT ")
            ' RENBAN counts from 1 in CAS_NO order, and a NULL CAS_NO sorts first in SQL Server.
            ' The outer query orders by RENBAN, so rows are read in numbering order.
            sql.Append("  ROW_NUMBER() OVER (ORDER BY BSKHN.CAS_NO) AS RENBAN ")
            sql.Append("  , SESSI.BST_NO ")
            sql.Append("  , BSKHN.CAS_NO ")
            sql.Append("  , BSNAM.BST_NAME ")
            sql.Append("  , SESSI.GANYU_RITU ")
            sql.Append("  , SYTNAM.SYUTEN_NAME ")
            sql.Append("FROM ")
            sql.Append("  SIHN_SSI_MST AS SESSI ")
            sql.Append("LEFT JOIN BST_KHN_MST AS BSKHN ")
            sql.Append(" ON SESSI.BST_NO = BSKHN.BST_NO ")
            ' The language condition sits in each name join's ON clause, so components without a
            ' name in this language still appear, with NULL names.
            sql.Append("LEFT JOIN BST_NAME_MST AS BSNAM ")
            sql.Append(" ON BSKHN.BST_NO = BSNAM.BST_NO ")
            sql.Append(" AND BSNAM.LANG_CD = @LANG_CD ")
            sql.Append("LEFT JOIN SYUTEN_NAME_MST AS SYTNAM ")
            sql.Append(" ON SESSI.SYUTEN_CD = SYTNAM.SYUTEN_CD ")
            sql.Append(" AND SYTNAM.LANG_CD = @LANG_CD ")
            sql.Append("WHERE ")
            sql.Append(" SESSI.PROD_NO = @PROD_NO ")
            sql.Append("ORDER BY ")
            sql.Append("  RENBAN ")

            'パラメータの設定
            param = New List(Of DbAccParameter)()
            Call setParameter(param, "@PROD_NO", prodNo)
            Call setParameter(param, "@LANG_CD", ScreenParameter.LangCode)
            dataReader = ScreenParameter.DbAcc.ExecuteSelectRead(sql.ToString(), param).GetEnumerator()

            ' An empty list, not Nothing, is returned when the product has no components. ssiRen
            ' holds the generated RENBAN as text.
            While dataReader.MoveNext()
                item = New TsvShnSsiInfo()
                item.ssiRen = GetText(dataReader.Current, "RENBAN")
                item.bstNo = GetText(dataReader.Current, "BST_NO")
                item.casNo = GetText(dataReader.Current, "CAS_NO")
                item.bstName = GetText(dataReader.Current, "BST_NAME")
                item.ganyuRitu = GetText(dataReader.Current, "GANYU_RITU")
                item.syutenName = GetText(dataReader.Current, "SYUTEN_NAME")
                retinfo.Add(item)
            End While

            Return retinfo
        Finally
            If dataReader IsNot Nothing Then
                dataReader.Dispose()
            End If
        End Try

    End Function

    ''' <summary>
    ''' [SIHN_GHS_MST]政策GHS分類マスタ取得
    ''' </summary>
    ''' <param name="prodNo">製品番号</param>
    ''' <param name="countryCd">国コード</param>
    ''' <returns>政策GHS分類マスタ内容</returns>
    Public Function GetShnBnriToTSV(ByVal prodNo As String, ByVal countryCd As String) As List(Of TsvShnBnriInfo)
        ' Lists the product's GHS classes for one country, with their class and KBN names and the
        ' matching basis text. Rows are numbered by CLASS_CD, then KBN_CD.
        Dim sql As StringBuilder = Nothing
        Dim param As List(Of DbAccParameter) = Nothing
        Dim dataReader As IEnumerator(Of IDataReader) = Nothing
        Dim retinfo As List(Of TsvShnBnriInfo) = New List(Of TsvShnBnriInfo)()
        Dim item As TsvShnBnriInfo = Nothing

        Try
            sql = New StringBuilder()
            sql.Append("SELECT ")
            sql.Append("  ROW_NUMBER() OVER (ORDER BY SEGHS.CLASS_CD, SEGHS.KBN_CD) AS RENBAN ")
            sql.Append("  , GCLASS.NAME AS GHSBUNRI ")
            sql.Append("  , GKBN.NAME AS BUNRUIKEKKA ")
            sql.Append("  , SEKNK.KONKYO_NAIYO ")
            sql.Append("FROM ")
            sql.Append("  SIHN_GHS_MST AS SEGHS ")
            ' CODE_MST is joined twice under different SYURUI values, bound below as "3" for the
            ' GCLASS alias and "4" for the GKBN alias.
            sql.Append("LEFT JOIN CODE_MST AS GCLASS ")
            sql.Append(" ON SEGHS.CLASS_CD = GCLASS.CODE ")
            sql.Append("  AND GCLASS.LANG_CD = @LANG_CD ")
            sql.Append("  AND GCLASS.SYURUI = @CLASS_CD ")
            sql.Append("LEFT JOIN CODE_MST AS GKBN ")
            sql.Append(" ON SEGHS.KBN_CD = GKBN.CODE ")
            sql.Append("  AND GKBN.LANG_CD = @LANG_CD ")
            sql.Append("  AND GKBN.SYURUI = @KBN_CD ")
            ' The basis-text join repeats the product, language and country, so each class picks
            ' up only this product's text for that country. Several matching SIHN_KNKYO_MST rows
            ' would repeat the class row.
            sql.Append("LEFT JOIN SIHN_KNKYO_MST AS SEKNK ")
            sql.Append(" ON SEGHS.CLASS_CD = SEKNK.CLASS_CD ")
            sql.Append("  AND SEKNK.PROD_NO = @PROD_NO ")
            sql.Append("  AND SEKNK.LANG_CD = @LANG_CD ")
            sql.Append("  AND SEKNK.BNRI_COUNTRY_CD = @COUNTRY_CD ")
            sql.Append("WHERE ")
            sql.Append(" SEGHS.PROD_NO = @PROD_NO ")
            sql.Append(" AND SEGHS.BNRI_COUNTRY_CD = @COUNTRY_CD ")

            'パラメータの設定
            param = New List(Of DbAccParameter)()
            Call setParameter(param, "@LANG_CD", ScreenParameter.LangCode)
            Call setParameter(param, "@CLASS_CD", "3")
            Call setParameter(param, "@KBN_CD", "4")
            Call setParameter(param, "@COUNTRY_CD", countryCd)
            ' @PROD_NO and @COUNTRY_CD each appear twice in the SQL, in the join and in the WHERE
            ' clause, but are bound once by name.
            Call setParameter(param, "@PROD_NO", prodNo)
            dataReader = ScreenParameter.DbAcc.ExecuteSelectRead(sql.ToString(), param).GetEnumerator()

            While dataReader.MoveNext()
                item = New TsvShnBnriInfo()
                item.renban = GetText(dataReader.Current, "RENBAN")
                item.ghsBunri = GetText(dataReader.Current, "GHSBUNRI")
                item.bunruiKekka = GetText(dataReader.Current, "BUNRUIKEKKA")
                item.konkyoNaiyo = GetText(dataReader.Current, "KONKYO_NAIYO")
                retinfo.Add(item)
            End While

            Return retinfo
        Finally
            If dataReader IsNot Nothing Then
                dataReader.Dispose()
            End If
        End Try

    End Function

    ''' <summary>
    ''' [SIHN_THZ_TBL]政策SDS整合テーブル取得
    ''' </summary>
    ''' <param name="prodNo">製品番号</param>
    ''' <param name="countryCd">国コード</param>
    ''' <param name="thKbn">分類区分</param>
    ''' <returns>政策SDS整合テーブル内容</returns>
    Public Function GetShnThzToTSV(ByVal prodNo As String, ByVal countryCd As String, ByVal thKbn As Integer) As List(Of TsvShnThzInfo)
        ' Returns the SDS rows for one product, country and TH_KBN in RENBAN order. Each row
        ' carries the KBN, ZOUKI and KEIRO code names looked up in CODE_MST.
        Dim sql As StringBuilder = Nothing
        Dim param As List(Of DbAccParameter) = Nothing
        Dim dataReader As IEnumerator(Of IDataReader) = Nothing
        Dim retinfo As List(Of TsvShnThzInfo) = New List(Of TsvShnThzInfo)()
        Dim item As TsvShnThzInfo = Nothing

        Try
            sql = New StringBuilder()
            sql.Append("SELECT ")
            sql.Append("  SETHZ.RENBAN ")
            sql.Append("  , KBN.NAME AS KBN_NAM ")
            sql.Append("  , ZOUKI.NAME AS ZOUKI_NAM ")
            sql.Append("  , KEIRO.NAME AS KEIRO_NAM ")
            sql.Append("FROM ")
            sql.Append("  SIHN_THZ_MST AS SETHZ ")
            sql.Append("LEFT JOIN CODE_MST AS KBN ")
            sql.Append(" ON SETHZ.KBN_CD = KBN.CODE ")
            sql.Append("  AND KBN.LANG_CD = @LANG_CD ")
            sql.Append("  AND KBN.SYURUI = @KBN_CD ")
            ' Each code is resolved through its own CODE_MST alias, told apart by the SYURUI
            ' values "4", "7" and "8" bound below. A code with no matching row gives a NULL name.
            sql.Append("LEFT JOIN CODE_MST AS ZOUKI ")
            sql.Append(" ON SETHZ.ZOUKI_CD = ZOUKI.CODE ")
            sql.Append("  AND ZOUKI.LANG_CD = @LANG_CD ")
            sql.Append("  AND ZOUKI.SYURUI = @ZOUKI_CD ")
            sql.Append("LEFT JOIN CODE_MST AS KEIRO ")
            sql.Append(" ON SETHZ.KEIRO_CD = KEIRO.CODE ")
            sql.Append("  AND KEIRO.LANG_CD = @LANG_CD ")
            sql.Append("  AND KEIRO.SYURUI = @KEIRO_CD ")
            sql.Append("WHERE ")
            sql.Append("  SETHZ.PROD_NO = @PROD_NO ")
            sql.Append("  AND SETHZ.BNRI_COUNTRY_CD = @COUNTRY_CD ")
            sql.Append("  AND SETHZ.TH_KBN = @TH_KBN ")
            sql.Append("ORDER BY ")
            sql.Append(" SETHZ.RENBAN ")

            'パラメータの設定
            param = New List(Of DbAccParameter)()
            Call setParameter(param, "@LANG_CD", ScreenParameter.LangCode)
            Call setParameter(param, "@KBN_CD", "4")
            Call setParameter(param, "@ZOUKI_CD", "7")
            Call setParameter(param, "@KEIRO_CD", "8")
            Call setParameter(param, "@COUNTRY_CD", countryCd)
            Call setParameter(param, "@PROD_NO", prodNo)
            ' thKbn is bound with the Int column type, while the other parameters use
            ' setParameter's default.
            Call setParameter(param, "@TH_KBN", thKbn, DbAccParameter.DbColumnType.Int)
            dataReader = ScreenParameter.DbAcc.ExecuteSelectRead(sql.ToString(), param).GetEnumerator()

            While dataReader.MoveNext()
                item = New TsvShnThzInfo()
                item.renban = GetText(dataReader.Current, "RENBAN")
                item.kbnNam = GetText(dataReader.Current, "KBN_NAM")
                item.zoukiNam = GetText(dataReader.Current, "ZOUKI_NAM")
                item.keiroNam = GetText(dataReader.Current, "KEIRO_NAM")
                retinfo.Add(item)
            End While

            Return retinfo
        Finally
            If dataReader IsNot Nothing Then
                dataReader.Dispose()
            End If
        End Try

    End Function

    ''' <summary>
    ''' [SIHN_KHN_TBL]一般製品管理テーブルでの製品有無のチェック
    ''' </summary>
    ''' <param name="prodNo">製品番号</param>
    ''' <returns>一般製品管理テーブル内容</returns>
    Public Function ChkShnPresence(ByVal prodNo As String) As String
        ' Returns the product number itself when the product exists in SIHN_KHN_MST, otherwise
        ' String.Empty. The TBL table is not consulted, whatever TargetTableMode is.
        Dim sql As StringBuilder = Nothing
        Dim param As List(Of DbAccParameter) = Nothing
        Dim dataReader As IEnumerator(Of IDataReader) = Nothing

        Try
            sql = New StringBuilder()
            sql.Append("SELECT ")
            sql.Append("    SEKHN.PROD_NO ")
            sql.Append("FROM ")
            sql.Append("  SIHN_KHN_MST AS SEKHN ")
            sql.Append("WHERE ")
            sql.Append("SEKHN.PROD_NO = @PROD_NO")

            'パラメータの設定
            param = New List(Of DbAccParameter)()
            Call setParameter(param, "@PROD_NO", prodNo)
            dataReader = ScreenParameter.DbAcc.ExecuteSelectRead(sql.ToString(), param).GetEnumerator()

            ' The first matching row decides; only the presence of a row matters.
            If dataReader.MoveNext() Then
                Return GetText(dataReader.Current, "PROD_NO")
            End If
            Return String.Empty
        Finally
            If dataReader IsNot Nothing Then
                dataReader.Dispose()
            End If
        End Try

    End Function

#End Region

#Region "共通"
    ''' <summary>
    ''' 検索方法のインデックスからキー情報を作成して返却
    ''' </summary>
    ''' <param name="kye">キー情報</param>
    ''' <param name="searchConditionType">検索タイプ</param>
    ''' <returns>LIKE文用の文字列</returns>
    Private Shared Function GetSearchConditionKey(ByVal kye As String, ByVal searchConditionType As SEARCH_CONDITION) As String
        ' Maps the search mode to a LIKE pattern: for "abc", bubun gives %abc%, zenpou gives abc%,
        ' and kanzen leaves abc unchanged.
        Dim result As String = ""
        Select Case searchConditionType
            Case SEARCH_CONDITION.bubun
                result = String.Format("%{0}%", kye)
            Case SEARCH_CONDITION.zenpou
                result = String.Format("{0}%", kye)
            Case SEARCH_CONDITION.kanzen
                result = kye
        End Select

        ' A mode outside the three cases leaves result as "", and ISNULL(PROD_NAME, '') LIKE ''
        ' then matches only products whose name is empty or missing.
        Return result
    End Function
#End Region

End Class
