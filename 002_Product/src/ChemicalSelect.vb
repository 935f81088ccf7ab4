' Queries the substance and source master tables: a count of sources, the highest all-digit
' substance number, and substance rows filtered by CAS numbers, name and source code. Search
' criteria arrive in SearchKeyBstInfo. GetBstKhnInfoWhere turns the name into a LIKE pattern
' through GetSearchConditionKey. The key-based count and list methods then build SQL with the same
' joins and filters, so the count is taken over the same joined rows the list returns. Queries run
' through ScreenParameter.DbAcc, with ScreenParameter.LangCode bound as @LANG_CD wherever names
' are joined. Option Compare Text makes string comparisons in this file case-insensitive.
Option Compare Text

Imports System.Text

Public Class ChemicalSelect
    Inherits Common.DataController
    ''' <summary>
    ''' 検索文字列の条件
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum SEARCH_CONDITION
        ''' <summary>前方一致</summary>
        zenpou = 0
        ''' <summary>完全一致</summary>
        kanzen
        ''' <summary>部分一致</summary>
        bubun
    End Enum

    ''' <summary>
    ''' 物質名検索キーを格納する構造体
    ''' </summary>
    ''' <remarks></remarks>
    Public Structure SearchKeyBstInfo
        ''' <summary>CAS番号リスト</summary>
        Public CasNoList() As String
        ''' <summary>検索条件</summary>
        Public SearchConditionType As SEARCH_CONDITION
        ''' <summary>物質名</summary>
        Public BstName As String
        '←2012/01/01
        ''' <summary>SDS出典コード</summary>
        Public SyutenCd As String
        '→2012/01/01
    End Structure

    ''' <summary>
    ''' 物質マスタの検索条件に使用する文字列を格納する構造体
    ''' </summary>
    ''' <remarks></remarks>
    Private Structure BstKhnInfoWhere
        ''' <summary>物質名</summary>
        Public BstName As String
    End Structure

    ''' <summary>
    ''' SDS出典カウント
    ''' </summary>
    ''' <returns>数値</returns>
    ''' <remarks></remarks>
    Public Function GetSyutenCount() As Integer
        Dim sql As New StringBuilder
        Dim dr As IEnumerator(Of IDataReader) = Nothing
        Dim syutencount As Integer
        Try
            'SQL文の作成
            sql.AppendLine("SELECT COUNT(*) ")
            sql.AppendLine("FROM SYUTEN_MST ")
            sql.AppendLine("WHERE ")
            ' Rows whose SYSTEM_FLAG is NULL fail the <> test in SQL, so they are not counted
            ' either.
            sql.AppendLine("  SYSTEM_FLAG <> 1 ")

            'SQL文の実行
            dr = ScreenParameter.DbAcc.ExecuteSelectRead(sql.ToString()).GetEnumerator

            ' COUNT(*) yields a single row. If none is read, the result stays at its default of 0.
            If dr.MoveNext() Then
                syutencount = Integer.Parse(GetText(dr.Current, 0))
            End If
            Return syutencount

        Catch ex As Exception
            ' The exception is rethrown unchanged. Only the Finally block's disposal of the reader
            ' matters here.
            Throw
        Finally
            If IsNothing(dr) = False Then
                dr.Dispose()
            End If
        End Try

    End Function

    ''' <summary>
    ''' 最大BST番号取得
    ''' </summary>
    ''' <returns>最大BST番号</returns>
    ''' <remarks></remarks>
    Public Function GetMaxBstNo() As String
        Dim sql As New StringBuilder
        Dim dr As IEnumerator(Of IDataReader) = Nothing

        ' This stays empty when no row matches, and the caller then receives the empty string.
        Dim bstNo As String = String.Empty

        Try
            sql.Append("SELECT ")
            sql.Append("  TOP 1 MAX_BST_NO ")
            sql.Append("FROM ")
            sql.Append("  MANAGEMENT_NUMBER_MST ")
            sql.Append("WHERE ")
            ' In SQL Server LIKE, each [0-9] matches one digit, so only values made of exactly
            ' eleven digits qualify.
            sql.Append("  MAX_BST_NO LIKE '[0-9][0-9][0-9][0-9][0-9][0-9][0-9][0-9][0-9][0-9][0-9]' ")

            dr = ScreenParameter.DbAcc.ExecuteSelectRead(sql.ToString()).GetEnumerator()

            If dr.MoveNext() Then
                bstNo = GetText(dr.Current, 0)
            End If
            Return bstNo

        Catch ex As Exception
            Throw
        Finally
            If IsNothing(dr) = False Then
                dr.Dispose()
            End If
        End Try

    End Function

    ''' <summary>
    ''' BST検索キーを取得する。
    ''' </summary>
    ''' <param name="kye"></param>
    ''' <param name="searchConditionType"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function GetSearchConditionKey(ByVal kye As String,
                                                  ByVal searchConditionType As SEARCH_CONDITION) As String
        Dim key As String = ""
        ' For kye "abc", bubun gives "%abc%" (contains), zenpou gives "abc%" (starts with), and
        ' kanzen leaves "abc" for an exact LIKE match. Case Else leaves the key empty, so a value
        ' outside the enum yields an empty pattern.
        Select Case searchConditionType
            Case SEARCH_CONDITION.bubun
                key = String.Format("%{0}%", kye)
            Case SEARCH_CONDITION.zenpou
                key = String.Format("{0}%", kye)
            Case SEARCH_CONDITION.kanzen
                key = kye
            Case Else
        End Select
        Return key
    End Function

    ''' <summary>
    ''' 物質マスタ検索、SELECT文に渡す条件構造体の作成。
    ''' </summary>
    ''' <param name="key"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function GetBstKhnInfoWhere(ByVal key As SearchKeyBstInfo) As BstKhnInfoWhere
        Dim dto As New BstKhnInfoWhere
        Dim check As New Common.DataCheck
        '物質名
        If key.BstName = String.Empty Then
            dto.BstName = "%"
        Else
            ' Wildcards are added only after this call, so safeSqlLikeClauseLiteral never sees
            ' them.
            Dim kye As String = check.safeSqlLikeClauseLiteral(key.BstName)
            dto.BstName = GetSearchConditionKey(kye, key.SearchConditionType)
        End If
        Return dto
    End Function

    ''' <summary>
    ''' BST一覧の件数を取得
    ''' </summary>
    ''' <param name="key"></param>
    ''' <returns>BST一覧の件数</returns>
    ''' <remarks></remarks>
    Public Function GetBstIchiranCount(ByVal key As SearchKeyBstInfo) As Integer
        Dim sql As New StringBuilder
        Dim param As List(Of Common.DbAccParameter)
        Dim dr As IEnumerator(Of IDataReader) = Nothing
        Dim kihon As BstKhnInfoWhere
        Dim listWhere As New List(Of String)
        Dim listCasNo As New List(Of String)

        Try
            ' The pattern is built up front. The conditions below test key.BstName, not the
            ' pattern.
            kihon = GetBstKhnInfoWhere(key)

            ' キー項目
            If key.CasNoList.Count > 0 Then
                ' @CasNoWhere is only a token. It is replaced with numbered placeholders once the
                ' whole statement is built.
                listWhere.Add(" bst.CAS_NO IN (@CasNoWhere) ")
            End If
            ' 物質名
            If key.BstName <> String.Empty Then
                ' A name filter on the left-joined bstName drops substances that have no name in
                ' the current language, because NULL never matches LIKE.
                listWhere.Add("  bstName.BST_NAME LIKE @BST_NAME ")
            End If
            '←2012/01/01
            ' 出典コード
            If key.SyutenCd <> String.Empty Then
                ' A source filter likewise keeps only substances that have a BST_GHS_MST row for
                ' that source.
                listWhere.Add(" bstGhs.SYUTEN_CD = @SYUTEN_CD ")
            End If
            '→2012/01/01

            'WITH句
            sql.Append("WITH bstGhs AS ( ")
            sql.Append("  SELECT BST_NO, SYUTEN_CD ")
            sql.Append("  FROM BST_GHS_MST ")
            ' Grouping removes duplicate BST_NO/SYUTEN_CD pairs. Each substance then yields one
            ' row per distinct source, or one row with NULL source columns if it has no source.
            sql.Append("  GROUP BY BST_NO, SYUTEN_CD ")
            sql.Append(") ")

            'SQL文を作成
            sql.Append("SELECT ")
            ' This counts joined rows, not distinct substances: a substance with two sources
            ' counts twice, just as it appears twice in the list query.
            sql.Append("  COUNT(bst.BST_NO) BST_COUNT ")

            sql.Append("FROM ")
            sql.Append("  BST_KHN_MST AS bst ")
            sql.Append("  LEFT JOIN BST_NAME_MST AS bstName ")
            sql.Append("    ON bstName.LANG_CD = @LANG_CD ")
            sql.Append("    AND bst.BST_NO = bstName.BST_NO ")
            sql.Append("  LEFT JOIN bstGhs ")
            sql.Append("    ON bst.BST_NO = bstGhs.BST_NO ")
            sql.Append("  LEFT JOIN SYUTEN_MST syuten ")
            sql.Append("    ON bstGhs.SYUTEN_CD = syuten.SYUTEN_CD ")
            sql.Append("  LEFT JOIN SYUTEN_NAME_MST AS syutenName ")
            sql.Append("    ON syutenName.LANG_CD = @LANG_CD ")
            sql.Append("    AND syuten.SYUTEN_CD = syutenName.SYUTEN_CD ")

            ' WHERE句
            If listWhere.Count > 0 Then
                sql.Append("WHERE ")
                ' Each condition carries its own leading and trailing spaces, so joining them on
                ' "AND" still keeps the words apart.
                sql.Append(String.Join("AND", listWhere.ToArray))
            End If

            '作成したWhere文字列を置換
            If key.CasNoList.Count > 0 Then
                ' For example, three CAS numbers give "@CAS_NO00,@CAS_NO01,@CAS_NO02" in the IN
                ' list. The loop below binds the values under the same names in the same order.
                For i As Integer = 0 To key.CasNoList.Count - 1
                    listCasNo.Add(String.Format("@CAS_NO{0:D2}", i))
                Next
                sql.Replace("@CasNoWhere", String.Join(",", listCasNo.ToArray))
            End If

            param = New List(Of Common.DbAccParameter)
            setParameter(param, "@LANG_CD", ScreenParameter.LangCode)
            For i As Integer = 0 To key.CasNoList.Count - 1
                setParameter(param, String.Format("@CAS_NO{0:D2}", i), key.CasNoList(i))
            Next

            ' Length is measured on the pattern, wildcards included. A 3,999-character name
            ' searched as bubun becomes 4,001 characters and is bound as Text.
            If key.BstName <> String.Empty AndAlso kihon.BstName.Length <= 4000 Then
                setParameter(param, "@BST_NAME", kihon.BstName)
            ElseIf key.BstName <> String.Empty AndAlso kihon.BstName.Length > 4000 Then
                '4000を超える場合、TEXTで検索を行う。
                setParameter(param, "@BST_NAME", kihon.BstName, Common.DbAccParameter.DbColumnType.Text)
            End If
            '←2012/01/01
            If key.SyutenCd <> String.Empty Then
                setParameter(param, "@SYUTEN_CD", key.SyutenCd)
            End If
            '→2012/01/01

            'SQL文を実行し、リストに代入
            dr = ScreenParameter.DbAcc.ExecuteSelectRead(sql.ToString(), param).GetEnumerator

            ' An aggregate without GROUP BY always returns exactly one row, so the first row is
            ' read without checking the result of MoveNext.
            dr.MoveNext()
            Dim kensu As Integer = Integer.Parse(CStr(CType(dr.Current, IDataRecord).Item("BST_COUNT")))

            Return kensu

        Finally
            If IsNothing(dr) = False Then
                dr.Dispose()
            End If
        End Try

    End Function

    ''' <summary>
    ''' BST一覧リストの取得
    ''' </summary>
    ''' <param name="key"></param>
    ''' <returns>BST一覧リスト</returns>
    ''' <remarks></remarks>
    Public Function GetBstIchiranDataTable(ByVal key As SearchKeyBstInfo) As DataTable
        Dim sql As New StringBuilder
        Dim param As List(Of Common.DbAccParameter)
        ' This method builds the same statement as GetBstIchiranCount but selects the columns and
        ' returns a DataTable, so it has no reader to dispose.
        Dim kihon As BstKhnInfoWhere = GetBstKhnInfoWhere(key)
        Dim listWhere As New List(Of String)
        Dim listCasNo As New List(Of String)

        ' キー項目
        If key.CasNoList.Count > 0 Then
            listWhere.Add(" bst.CAS_NO IN (@CasNoWhere) ")
        End If
        ' 物質名
        If key.BstName <> String.Empty Then
            listWhere.Add("  bstName.BST_NAME LIKE @BST_NAME ")
        End If
        '←2012/01/01
        ' 出典コード
        If key.SyutenCd <> String.Empty Then
            listWhere.Add(" bstGhs.SYUTEN_CD = @SYUTEN_CD ")
        End If
        '→2012/01/01

        'WITH句
        sql.Append("WITH bstGhs AS ( ")
        sql.Append("  SELECT BST_NO, SYUTEN_CD ")
        sql.Append("  FROM BST_GHS_MST ")
        sql.Append("  GROUP BY BST_NO, SYUTEN_CD ")
        sql.Append(") ")

        'SQL文を作成
        sql.Append("SELECT ")
        sql.Append("  bst.BST_NO ")
        sql.Append("  , bst.CAS_NO ")
        sql.Append("  , syuten.HYOUJI ")
        sql.Append("  , bstName.BST_NAME ")
        sql.Append("  , syuten.SYUTEN_CD ")
        sql.Append("  , syutenName.SYUTEN_NAME ")

        sql.Append("FROM ")
        sql.Append("  BST_KHN_MST AS bst ")
        sql.Append("  LEFT JOIN BST_NAME_MST AS bstName ")
        sql.Append("    ON bstName.LANG_CD = @LANG_CD ")
        sql.Append("    AND bst.BST_NO = bstName.BST_NO ")
        sql.Append("  LEFT JOIN bstGhs ")
        sql.Append("    ON bst.BST_NO = bstGhs.BST_NO ")
        sql.Append("  LEFT JOIN SYUTEN_MST syuten ")
        sql.Append("    ON bstGhs.SYUTEN_CD = syuten.SYUTEN_CD ")
        sql.Append("  LEFT JOIN SYUTEN_NAME_MST AS syutenName ")
        sql.Append("    ON syutenName.LANG_CD = @LANG_CD ")
        sql.Append("    AND syuten.SYUTEN_CD = syutenName.SYUTEN_CD ")

        ' WHERE句
        If listWhere.Count > 0 Then
            sql.Append("WHERE ")
            sql.Append(String.Join("AND", listWhere.ToArray))
        End If

        ' Rows of one substance stay together and are ordered by the source's HYOUJI value.
        sql.Append("ORDER BY ")
        sql.Append("  bst.BST_NO ")
        sql.Append("  , syuten.HYOUJI ")

        '作成したWhere文字列を置換
        If key.CasNoList.Count > 0 Then
            For i As Integer = 0 To key.CasNoList.Count - 1
                listCasNo.Add(String.Format("@CAS_NO{0:D2}", i))
            Next
            sql.Replace("@CasNoWhere", String.Join(",", listCasNo.ToArray))
        End If

        param = New List(Of Common.DbAccParameter)
        setParameter(param, "@LANG_CD", ScreenParameter.LangCode)
        For i As Integer = 0 To key.CasNoList.Count - 1
            setParameter(param, String.Format("@CAS_NO{0:D2}", i), key.CasNoList(i))
        Next

        ' The same 4000-character threshold as the count method applies, so both bind the name
        ' pattern the same way.
        If key.BstName <> String.Empty AndAlso kihon.BstName.Length <= 4000 Then
            setParameter(param, "@BST_NAME", kihon.BstName)
        ElseIf key.BstName <> String.Empty AndAlso kihon.BstName.Length > 4000 Then
            '4000を超える場合、TEXTで検索を行う。
            setParameter(param, "@BST_NAME", kihon.BstName, Common.DbAccParameter.DbColumnType.Text)
        End If
        '←2012/01/01
        If key.SyutenCd <> String.Empty Then
            setParameter(param, "@SYUTEN_CD", key.SyutenCd)
        End If
        '→2012/01/01

        'SQL文を実行し、リストに代入
        Return ScreenParameter.DbAcc.ExecuteSelectDt(sql.ToString, param)

    End Function

    ''' <summary>
    ''' BST一覧リストの取得
    ''' </summary>
    ''' <param name="bstNo">BST番号</param>
    ''' <returns>BST一覧リスト</returns>
    ''' <remarks></remarks>
    Public Function GetBstIchiranDataTable(ByVal bstNo As String) As DataTable
        Dim sql As New StringBuilder
        Dim param As List(Of Common.DbAccParameter)

        'WITH句
        sql.Append("WITH bstGhs(BST_NO, SYUTEN_CD) AS ( ")
        ' MIN(SYUTEN_CD) keeps one source per substance. A substance with sources "A" and "B"
        ' appears with "A" only, unlike the key-based overload, which lists each source.
        sql.Append("  SELECT BST_NO, MIN(SYUTEN_CD) AS SYUTEN_CD ")
        sql.Append("  FROM BST_GHS_MST ")
        ' Filtering inside the CTE limits the grouping to the one requested substance. The same
        ' @BST_NO parameter serves both places.
        sql.Append("  WHERE BST_NO = @BST_NO ")
        sql.Append("  GROUP BY BST_NO ")
        sql.Append(") ")

        'SQL文を作成
        sql.Append("SELECT ")
        sql.Append("  bst.BST_NO ")
        sql.Append("  , bst.CAS_NO ")
        sql.Append("  , syuten.HYOUJI ")
        sql.Append("  , bstName.BST_NAME ")
        sql.Append("  , syuten.SYUTEN_CD ")
        sql.Append("  , syutenName.SYUTEN_NAME ")

        sql.Append("FROM ")
        sql.Append("  BST_KHN_MST AS bst ")
        sql.Append("  LEFT JOIN BST_NAME_MST AS bstName ")
        sql.Append("    ON bstName.LANG_CD = @LANG_CD ")
        sql.Append("    AND bst.BST_NO = bstName.BST_NO ")
        sql.Append("  LEFT JOIN bstGhs ")
        sql.Append("    ON bst.BST_NO = bstGhs.BST_NO ")
        sql.Append("  LEFT JOIN SYUTEN_MST syuten ")
        sql.Append("    ON bstGhs.SYUTEN_CD = syuten.SYUTEN_CD ")
        sql.Append("  LEFT JOIN SYUTEN_NAME_MST AS syutenName ")
        sql.Append("    ON syutenName.LANG_CD = @LANG_CD ")
        sql.Append("    AND syuten.SYUTEN_CD = syutenName.SYUTEN_CD ")

        sql.Append("WHERE ")
        ' With the LEFT JOINs, a substance that exists in BST_KHN_MST is returned even when it has
        ' no name or source rows; those columns come back NULL.
        sql.Append("  bst.BST_NO = @BST_NO ")

        param = New List(Of Common.DbAccParameter)
        setParameter(param, "@LANG_CD", ScreenParameter.LangCode)
        setParameter(param, "@BST_NO", bstNo)

        'SQL文を実行し、リストに代入
        Return ScreenParameter.DbAcc.ExecuteSelectDt(sql.ToString, param)

    End Function

    ''' <summary>
    ''' BST一覧の件数を取得
    ''' </summary>
    ''' <param name="bstNo">BST番号</param>
    ''' <returns>BST一覧の件数</returns>
    ''' <remarks></remarks>
    Public Function GetBstInfoCount(ByVal bstNo As String) As Integer
        Dim sql As New StringBuilder
        Dim param As List(Of Common.DbAccParameter)
        Dim dr As IEnumerator(Of IDataReader) = Nothing
        Try

            'SQL文を作成
            sql.Append("SELECT ")
            ' The result is 0 when the number is not in BST_KHN_MST, so callers can use it as an
            ' existence check.
            sql.Append("  COUNT(bst.BST_NO) AS BST_NO_CNT ")

            sql.Append("FROM ")
            sql.Append("  BST_KHN_MST AS bst ")
            sql.Append("WHERE ")
            sql.Append("  bst.BST_NO = @BST_NO ")

            param = New List(Of Common.DbAccParameter)
            setParameter(param, "@BST_NO", bstNo)

            'SQL文を実行し、リストに代入
            dr = ScreenParameter.DbAcc.ExecuteSelectRead(sql.ToString(), param).GetEnumerator

            ' COUNT yields one row. It is read by column index 0 and parsed from its string form.
            dr.MoveNext()
            Dim kensu As Integer = Integer.Parse(CStr(CType(dr.Current, IDataRecord).Item(0)))
            Return kensu

        Finally
            If IsNothing(dr) = False Then
                dr.Dispose()
            End If
        End Try

    End Function

End Class
