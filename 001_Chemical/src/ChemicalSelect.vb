' Runs the SQL queries for BST_KHN_MST and the tables joined to it, and returns counts, single
' records, lists or a DataTable. Each method builds its statement in a StringBuilder and binds
' values through setParameter into a DbAccParameter list. It reads rows through
' DbAcc.ExecuteSelectRead and disposes the reader enumerator in a Finally block. GetBstDataCount
' and GetBstDataTable share the same joins and filters, and they turn SearchKeyBstInfo into a LIKE
' pattern through GetBstInfoWhere and GetSearchConditionKey. Some lookups read the work tables
' when TargetTableMode is TargetTable.Tbl, and every name join takes its language from
' ScreenParameter.LangCode.
Imports System.Text
Imports Common
Imports InfoInterface

Partial Public Class ChemicalSelect
    Inherits DataController

#Region "返却用クラス定義"
    Private Structure BstInfoWhere
        Public BstName As String
    End Structure

    ''' <summary>
    ''' Match mode for the name filter. GetSearchConditionKey reads it to decide where wildcards go
    ''' around the key.
    ''' </summary>
    Public Enum SEARCH_CONDITION
        ''' <summary>
        ''' Prefix match: the key gets a trailing %, so "abc" becomes "abc%".
        ''' </summary>
        zenpou = 0
        ''' <summary>
        ''' Whole-value match: the key goes to LIKE with no wildcard added, so only names equal to
        ''' the key pattern match.
        ''' </summary>
        kanzen = 1
        ''' <summary>
        ''' Partial match: the key is wrapped in %, so "abc" becomes "%abc%" and matches the text
        ''' anywhere in the name.
        ''' </summary>
        bubun = 2
    End Enum

    ''' <summary>
    ''' Search input shared by GetBstDataCount and GetBstDataTable. Each member that is set adds one
    ''' condition, and the conditions are joined with AND in the WHERE clause.
    ''' </summary>
    Public Structure SearchKeyBstInfo
        ''' <summary>
        ''' CAS_NO values matched with IN. It must not be Nothing, because both search methods read
        ''' its Count. An empty array adds no CAS condition.
        ''' </summary>
        Public CasNoList() As String
        ''' <summary>
        ''' SYUTEN_CD filter. Only Nothing skips it, so an empty string still adds the equality
        ''' condition and matches only rows whose code is empty.
        ''' </summary>
        Public syutenCd As String
        ''' <summary>
        ''' Name key for the LIKE filter. Nothing or an empty string skips the filter, because VB
        ''' compares Nothing as equal to "".
        ''' </summary>
        Public BstName As String
        ''' <summary>
        ''' Chooses how BstName is wrapped in wildcards. It has no effect when BstName is empty,
        ''' because no name condition is added then.
        ''' </summary>
        Public SearchConditionType As SEARCH_CONDITION
    End Structure


#End Region

#Region "国連番号一時テーブルのデータ存在確認"
    ''' <summary>国連番号一時テーブルにデータが存在するかを確認するメソッド</summary>
    ''' <returns>存在する場合True</returns>
    ''' <remarks></remarks>
    Public Function ExistsTempBst() As Boolean
        Dim sql As New StringBuilder
        Dim reader As IEnumerator(Of IDataReader) = Nothing

        Try
            sql.AppendLine("SELECT ")
            sql.AppendLine("  COUNT(BST_NO) ")
            sql.AppendLine("FROM ")
            sql.AppendLine("  BST_KHN_TBL ")

            ' COUNT returns one row even for an empty table. The result is therefore True only
            ' when BST_KHN_TBL holds at least one row. The count comes back as an object and is
            ' parsed as an integer.
            reader = DbAcc.ExecuteSelectRead(sql.ToString).GetEnumerator
            If reader.MoveNext Then
                If Integer.Parse(reader.Current().Item(0)) > 0 Then
                    Return True
                End If
            End If

            Return False

        Catch ex As Exception
            Throw

        Finally
            ' The Finally disposes the reader enumerator whether the method returns or rethrows.
            ' The Nothing check covers a failure before the query ran. The same pattern repeats in
            ' the other reader-based methods.
            If Not IsNothing(reader) Then
                reader.Dispose()
            End If
        End Try
    End Function

#End Region

#Region "国連番号一時テーブルの取得"
    ''' <summary>国連番号一時テーブルの取得</summary>
    ''' <returns>取得結果</returns>
    ''' <remarks>一時テーブルを取得する</remarks>
    Public Function GetTempBstNo() As String
        Dim sql As New StringBuilder
        Dim reader As IEnumerator(Of IDataReader) = Nothing
        Dim result As String = String.Empty

        Try
            sql.AppendLine("SELECT ")
            ' TOP 1 without ORDER BY picks one row in no defined order, so the value is some
            ' BST_NO from the work table. An empty table leaves the result as String.Empty.
            sql.AppendLine("  TOP 1 BST_NO ")
            sql.AppendLine("FROM ")
            sql.AppendLine("  BST_KHN_TBL ")

            reader = DbAcc.ExecuteSelectRead(sql.ToString).GetEnumerator
            If reader.MoveNext Then
                result = GetText(reader.Current, "BST_NO")
            End If

            Return result

        Catch ex As Exception
            Throw

        Finally
            If Not IsNothing(reader) Then
                reader.Dispose()
            End If
        End Try
    End Function
#End Region

#Region "一時テーブルデータの作成者グループコードを取得"
    ''' <summary>一時テーブルデータの作成者グループコードを取得するメソッド</summary>
    ''' <returns>作成者グループコードリスト</returns>
    ''' <remarks></remarks>
    Public Function GetTempSyutenGroup() As List(Of String)
        Dim sql As New StringBuilder
        Dim reader As IEnumerator(Of IDataReader) = Nothing
        Dim result As New List(Of String)
        Dim syutenCd As String = String.Empty

        Try
            sql.Append("SELECT ")
            sql.Append("  SYUTEN_CD ")
            sql.Append("FROM ")
            sql.Append("  BST_GHS_TBL ")
            ' GROUP BY makes each SYUTEN_CD appear once, so the list holds the distinct codes
            ' found in the work table BST_GHS_TBL.
            sql.Append("GROUP BY SYUTEN_CD ")

            reader = DbAcc.ExecuteSelectRead(sql.ToString).GetEnumerator
            Do While reader.MoveNext
                ' Rows for which GetText yields an empty string are left out. An empty table gives
                ' an empty list, never Nothing.
                If GetText(reader.Current, "SYUTEN_CD") <> String.Empty Then
                    result.Add(GetText(reader.Current, "SYUTEN_CD"))
                End If
            Loop

            Return result

        Catch ex As Exception
            Throw

        Finally
            If Not IsNothing(reader) Then
                reader.Dispose()
            End If
        End Try
    End Function

#End Region

#Region "自動採番された国連番号の取得"
    ''' <summary>
    ''' Returns the number after the current maximum from GetMaxBstNo, padded to eleven digits. For
    ''' example, "00000000123" parses to 123, becomes 124 and is returned as "00000000124".
    ''' </summary>
    Public Function GetAutoIndexBstNo() As String
        Dim maxBstNo As String
        Dim resultInt As Double = 0
        maxBstNo = GetMaxBstNo()
        ' When no matching row exists, maxBstNo is empty and TryParse fails, leaving 0. The first
        ' number handed out is then "00000000001".
        Double.TryParse(maxBstNo, resultInt)
        resultInt += 1
        ' The format pads to the same eleven-digit shape that GetMaxBstNo filters on. A value
        ' above 99999999999 would print with twelve digits and no longer pass that filter.
        Return resultInt.ToString("00000000000")
    End Function
#End Region

#Region "競合チェック用データを取得する為の最大採番値を取得"

    Public Function GetMaxBstNo() As String
        Dim sql As New StringBuilder
        Dim reader As IEnumerator(Of IDataReader) = Nothing
        Dim result As String = String.Empty

        Try
            sql.Append("SELECT ")
            sql.Append("  TOP 1 MAX_BST_NO ")
            sql.Append("FROM ")
            sql.Append("  MANAGEMENT_NUMBER_MST ")
            sql.Append("WHERE ")
            ' The pattern of eleven [0-9] classes accepts only values made of exactly eleven
            ' digits. Blank, shorter or non-numeric values are never returned, so
            ' GetAutoIndexBstNo always gets either a parseable string or String.Empty.
            sql.Append("  MAX_BST_NO LIKE '[0-9][0-9][0-9][0-9][0-9][0-9][0-9][0-9][0-9][0-9][0-9]' ")

            reader = DbAcc.ExecuteSelectRead(sql.ToString).GetEnumerator
            If reader.MoveNext Then
                ' Read by ordinal 0, the only selected column. With no matching row the method
                ' returns String.Empty.
                result = GetText(reader.Current, 0)
            End If

            Return result

        Catch ex As Exception
            Throw

        Finally
            If Not IsNothing(reader) Then
                reader.Dispose()
            End If
        End Try

    End Function
#End Region

#Region "危険有害物質基本情報の件数を取得"

    ''' <summary>
    ''' 危険有害物質基本情報の件数を取得するメソッド
    ''' </summary>
    ''' <param name="key">検索キー情報</param>
    ''' <returns>件数情報</returns>
    ''' <remarks></remarks>
    Public Function GetBstDataCount(key As SearchKeyBstInfo) As Integer
        Dim sql As New StringBuilder
        Dim whereList As New List(Of String)
        Dim cond As New BstInfoWhere
        Dim casWhere As New List(Of String)
        Dim dr As IEnumerator(Of IDataReader) = Nothing
        Dim result As Integer = 0

        Try

            ' The ghs CTE reduces BST_GHS_MST to one row per BST_NO and SYUTEN_CD pair. The joins
            ' therefore yield one row per substance and code pair, and a substance with no ghs row
            ' still yields one row through the LEFT JOINs. The count equals the number of rows
            ' GetBstDataTable returns for the same key.
            sql.Append("WITH ghs(BST_NO, SYUTEN_CD) AS ( ")
            sql.Append("  SELECT BST_NO, SYUTEN_CD ")
            sql.Append("  FROM BST_GHS_MST ")
            sql.Append("  GROUP BY BST_NO, SYUTEN_CD ")
            sql.Append(") ")
            sql.Append("SELECT ")
            sql.Append("  COUNT(bst.BST_NO) BST_COUNT ")
            sql.Append("FROM ")
            sql.Append("  BST_KHN_MST bst ")
            sql.Append("  LEFT JOIN BST_NAME_MST as lng ")
            ' @LANG_CD is bound once from ScreenParameter.LangCode and reused in both ON clauses,
            ' so the name and the code name come in the same language.
            sql.Append("    ON lng.LANG_CD = @LANG_CD ")
            sql.Append("	AND bst.BST_NO = lng.BST_NO ")
            sql.Append("  LEFT JOIN ghs ")
            sql.Append("    ON bst.BST_NO = ghs.BST_NO ")
            sql.Append("  LEFT JOIN SYUTEN_MST as syuten ")
            sql.Append("    ON ghs.SYUTEN_CD = syuten.SYUTEN_CD ")
            sql.Append("  LEFT JOIN SYUTEN_NAME_MST as syuten_name ")
            sql.Append("    ON ghs.SYUTEN_CD = syuten_name.SYUTEN_CD ")
            sql.Append("	AND syuten_name.LANG_CD =  @LANG_CD ")

            'CAS№
            If key.CasNoList.Count > 0 Then
                '複数CAS№に対応させる修正
                whereList.Add(" bst.CAS_NO IN (@CasNoWhere) ")
            End If

            '国連番号をキー指定
            If key.BstName <> "" Then
                ' This condition tests lng.BST_NAME in WHERE, so substances with no name row in
                ' the current language drop out even though the join is LEFT.
                whereList.Add(" lng.BST_NAME LIKE @BST_NAME ")
            End If
            '取扱者をキー指定
            If key.syutenCd IsNot Nothing Then
                ' This test on syuten.SYUTEN_CD in WHERE drops rows whose joined code is null.
                ' Substances with no ghs row therefore vanish whenever this filter is set.
                whereList.Add(" syuten.SYUTEN_CD = @SYUTEN_CD ")
            End If

            If whereList.Count > 0 Then
                sql.Append("WHERE ")
                ' Each clause carries its own leading and trailing spaces, so joining on the bare
                ' word AND still forms valid SQL, e.g. " bst.CAS_NO IN (...) AND lng.BST_NAME LIKE
                ' @BST_NAME ".
                sql.Append(String.Join("AND", whereList.ToArray()))
            End If

            If key.CasNoList.Count > 0 Then
                'CAS№に対応
                For i As Integer = 0 To key.CasNoList.Count - 1
                    ' Placeholders get two-digit numbers: three CAS values give
                    ' @CAS_NO00,@CAS_NO01,@CAS_NO02. These names are bound below in the same index
                    ' order. From index 100 onward the number has three digits.
                    casWhere.Add(String.Format("@CAS_NO{0:D2}", i))
                Next
                ' The replace runs after the WHERE text is appended, because @CasNoWhere exists in
                ' the builder only from that point. Without it the SQL would keep a parameter name
                ' that is never bound.
                sql.Replace("@CasNoWhere", String.Join(",", casWhere.ToArray()))
            End If

            'キーの型に変換を実施
            cond = GetBstInfoWhere(key)

            ' cond.BstName is the escaped LIKE pattern, or "%" when BstName is empty. It is bound
            ' only when the name filter was added above, so the parameter list matches the
            ' placeholders in the SQL.
            Dim param As List(Of DbAccParameter) = New List(Of DbAccParameter)
            setParameter(param, "@LANG_CD", ScreenParameter.LangCode)
            For i As Integer = 0 To key.CasNoList.Count - 1
                setParameter(param, String.Format("@CAS_NO{0:D2}", i), key.CasNoList(i))
            Next
            ' The parameter type depends on the pattern length: up to 4000 characters uses
            ' setParameter's default type, and longer patterns are bound as ColumnType_VarChar.
            ' The length is measured after wildcards are added, so a 3999-character key in partial
            ' mode becomes a 4001-character pattern and takes the second branch.
            If key.BstName <> "" AndAlso cond.BstName.Length <= 4000 Then
                setParameter(param, "@BST_NAME", cond.BstName)
            ElseIf key.BstName <> "" AndAlso cond.BstName.Length > 4000 Then
                setParameter(param, "@BST_NAME", cond.BstName, DbAccParameter.DbColumnType.ColumnType_VarChar)
            End If
            If key.syutenCd IsNot Nothing Then
                setParameter(param, "@SYUTEN_CD", key.syutenCd)
            End If
            dr = DbAcc.ExecuteSelectRead(sql.ToString, param).GetEnumerator()

            If dr.MoveNext Then
                ' COUNT yields one row, so this check only guards the read. The value is parsed
                ' from the text GetText returns.
                result = Integer.Parse(GetText(dr.Current(), 0))
            End If

            Return result

        Catch ex As Exception
            Throw
        Finally
            If Not IsNothing(dr) Then
                dr.Dispose()
            End If
        End Try
    End Function
#End Region

#Region "危険有害物質基本情報の一覧を取得"
    ''' <summary>
    ''' 危険有害物質基本一覧情報を取得するメソッド
    ''' </summary>
    ''' <param name="key">検索キー情報</param>
    ''' <returns>検索結果のDataTable</returns>
    ''' <remarks></remarks>
    Public Function GetBstDataTable(key As SearchKeyBstInfo) As DataTable
        Dim sql As New StringBuilder
        Dim whereList As New List(Of String)
        Dim cond As BstInfoWhere
        Dim casWhere As New List(Of String)

        ' The FROM, joins and WHERE must stay identical to GetBstDataCount, or the count shown for
        ' a search will differ from the rows listed.
        sql.Append("WITH ghs(BST_NO, SYUTEN_CD) AS ( ")
        sql.Append("  SELECT BST_NO, SYUTEN_CD ")
        sql.Append("  FROM BST_GHS_MST ")
        sql.Append("  GROUP BY BST_NO, SYUTEN_CD ")
        sql.Append(") ")
        sql.Append("SELECT ")
        ' A substance linked to several SYUTEN_CD values appears once per code, carrying that
        ' code's SYUTEN_NAME and SYSTEM_FLAG. With no ghs row, those columns are null.
        sql.Append("  bst.BST_NO ")
        sql.Append("  , bst.CAS_NO ")
        sql.Append("  , syuten_name.SYUTEN_NAME ")
        sql.Append("  , lng.BST_NAME ")
        sql.Append("  , syuten.SYUTEN_CD ")
        sql.Append("  , syuten.SYSTEM_FLAG ")
        sql.Append("FROM ")
        sql.Append("  BST_KHN_MST bst ")
        sql.Append("  LEFT JOIN BST_NAME_MST as lng ")
        sql.Append("    ON lng.LANG_CD = @LANG_CD ")
        sql.Append("	AND bst.BST_NO = lng.BST_NO ")
        sql.Append("  LEFT JOIN ghs ")
        sql.Append("    ON bst.BST_NO = ghs.BST_NO ")
        sql.Append("  LEFT JOIN SYUTEN_MST as syuten ")
        sql.Append("    ON ghs.SYUTEN_CD = syuten.SYUTEN_CD ")
        sql.Append("  LEFT JOIN SYUTEN_NAME_MST as syuten_name ")
        sql.Append("    ON ghs.SYUTEN_CD = syuten_name.SYUTEN_CD ")
        sql.Append("	AND syuten_name.LANG_CD =  @LANG_CD ")

        'CAS№
        If key.CasNoList.Count > 0 Then
            '複数CAS№に対応させる修正
            whereList.Add(" bst.CAS_NO IN (@CasNoWhere) ")
        End If

        '国連番号をキー指定
        If key.BstName <> "" Then
            whereList.Add(" lng.BST_NAME LIKE @BST_NAME ")
        End If
        '取扱者をキー指定
        If key.syutenCd IsNot Nothing Then
            whereList.Add(" syuten.SYUTEN_CD = @SYUTEN_CD ")
        End If

        If whereList.Count > 0 Then
            sql.Append("WHERE ")
            sql.Append(String.Join("AND", whereList.ToArray()))
        End If

        '複数CAS№に対応
        If key.CasNoList.Count > 0 Then
            For i As Integer = 0 To key.CasNoList.Count - 1
                ' Same two-digit naming as in the count query. The generated names must match the
                ' ones bound further down, in the same order.
                casWhere.Add(String.Format("@CAS_NO{0:D2}", i))
            Next
            sql.Replace("@CasNoWhere", String.Join(",", casWhere.ToArray()))
        End If


        '国連番号-表示順（※syuten.HYOUJI）の順でソートを行う
        sql.Append("ORDER BY ")
        ' Sorting by BST_NO and then syuten.HYOUJI keeps each substance's rows together, ordered
        ' by HYOUJI within the substance.
        sql.Append("  bst.BST_NO ")
        sql.Append(" ,syuten.HYOUJI ")

        'キーの型に変換を実施
        cond = GetBstInfoWhere(key)

        Dim param As New List(Of DbAccParameter)
        setParameter(param, "@LANG_CD", ScreenParameter.LangCode)
        For i As Integer = 0 To key.CasNoList.Count - 1
            setParameter(param, String.Format("@CAS_NO{0:D2}", i), key.CasNoList(i))
        Next
        ' Same 4000-character split as in GetBstDataCount, measured on the pattern after wildcards
        ' are added.
        If key.BstName <> "" AndAlso cond.BstName.Length <= 4000 Then
            setParameter(param, "@BST_NAME", cond.BstName)
        ElseIf key.BstName <> "" AndAlso cond.BstName.Length > 4000 Then
            setParameter(param, "@BST_NAME", cond.BstName, DbAccParameter.DbColumnType.ColumnType_VarChar)
        End If
        If key.syutenCd IsNot Nothing Then
            setParameter(param, "@SYUTEN_CD", key.syutenCd)
        End If

        ' Unlike the count method, this method has no Try block. Any database error passes
        ' straight to the caller.
        Return DbAcc.ExecuteSelectDt(sql.ToString, param)

    End Function
#End Region

#Region "国連番号の存在確認"
    ''' <summary>
    ''' 指定された国連番号の危険有害物質基本情報が存在するか確認するメソッド
    ''' </summary>
    ''' <param name="bstNo">国連番号</param>
    ''' <returns>存在する場合True</returns>
    ''' <remarks></remarks>
    Public Function ExistsBstInfo(bstNo As String) As Boolean
        Dim result As Boolean = False
        ' True when GetBstInfoCount finds at least one row, so this check follows TargetTableMode
        ' the same way that method does.
        If GetBstInfoCount(bstNo) > 0 Then
            result = True
        End If
        Return result
    End Function
#End Region

#Region "国連番号指定で危険有害物質基本情報の件数を取得"
    ''' <summary>
    ''' 国連番号指定で危険有害物質基本情報の件数を取得するメソッド
    ''' </summary>
    ''' <param name="bstNo">国連番号</param>
    ''' <returns>件数</returns>
    ''' <remarks></remarks>
    Public Function GetBstInfoCount(bstNo As String) As Integer
        Dim sql As New StringBuilder
        Dim param As List(Of DbAccParameter)
        Dim reader As IEnumerator(Of IDataReader) = Nothing

        Try
            sql.Append("SELECT ")
            sql.Append("  COUNT(BST_NO) BST_COUNT ")
            sql.Append("FROM ")
            sql.Append("  BST_KHN_MST ")
            sql.Append("WHERE ")
            sql.Append("  BST_NO = @BST_NO ")

            ' In TargetTable.Tbl mode the same query runs against BST_KHN_TBL. The replace acts on
            ' the whole builder text, so every occurrence of the name is switched.
            If TargetTableMode = TargetTable.Tbl Then
                sql.Replace("BST_KHN_MST", "BST_KHN_TBL")
            End If
            param = New List(Of DbAccParameter)
            setParameter(param, "@BST_NO", bstNo)

            reader = DbAcc.ExecuteSelectRead(sql.ToString, param).GetEnumerator
            ' COUNT always returns exactly one row, so MoveNext is not checked before Current is
            ' read.
            reader.MoveNext()

            Return Integer.Parse(reader.Current().Item(0))

        Catch ex As Exception
            Throw
        Finally
            If Not IsNothing(reader) Then
                reader.Dispose()
            End If
        End Try
    End Function
#End Region

#Region "CAS№と画面の国連番号で件数を取得"
    ''' <summary>
    ''' 指定されたCAS№と画面で選択中の国連番号に一致する件数を取得するメソッド
    ''' </summary>
    ''' <param name="CasNo">CAS№</param>
    ''' <returns>件数</returns>
    ''' <remarks></remarks>
    Public Function GetCasNoExistCount(CasNo As String) As Integer
        Dim sql As New StringBuilder
        Dim param As List(Of DbAccParameter)
        Dim reader As IEnumerator(Of IDataReader) = Nothing

        Try
            sql.Append("SELECT ")
            sql.Append("  COUNT(CAS_NO) CAS_NO_COUNT ")
            sql.Append("FROM ")
            sql.Append("  BST_KHN_MST ")
            sql.Append("WHERE ")
            sql.Append("  CAS_NO = @CAS_NO ")
            sql.Append("AND ")
            sql.Append("  BST_NO = @BST_NO ")

            param = New List(Of DbAccParameter)
            setParameter(param, "@CAS_NO", CasNo)
            ' BST_NO comes from the substance held in ScreenParameter.GmnInfo.gmnBstInfo. A result
            ' above 0 therefore means CasNo already belongs to that substance. This query always
            ' reads BST_KHN_MST, whatever TargetTableMode is.
            setParameter(param, "@BST_NO", ScreenParameter.GmnInfo.gmnBstInfo.bstNo)

            reader = DbAcc.ExecuteSelectRead(sql.ToString, param).GetEnumerator
            reader.MoveNext()

            Return Integer.Parse(reader.Current().Item(0))

        Catch ex As Exception
            Throw
        Finally
            If Not IsNothing(reader) Then
                reader.Dispose()
            End If
        End Try
    End Function
#End Region

#Region "CAS№の件数を取得"
    ''' <summary>
    ''' 指定されたCAS№の件数を取得するメソッド
    ''' </summary>
    ''' <param name="CasNo">CAS№</param>
    ''' <returns>件数</returns>
    ''' <remarks></remarks>
    Public Function GetCasNoCount(CasNo As String) As Integer
        Dim sql As New StringBuilder
        Dim param As List(Of DbAccParameter)
        Dim reader As IEnumerator(Of IDataReader) = Nothing

        Try
            sql.Append("SELECT ")
            sql.Append("  COUNT(CAS_NO) CAS_NO_COUNT ")
            sql.Append("FROM ")
            sql.Append("  BST_KHN_MST ")
            sql.Append("WHERE ")
            ' Counts every BST_KHN_MST row with this CAS_NO across all BST_NO values. A result
            ' above 0 means some substance already uses it.
            sql.Append("  CAS_NO = @CAS_NO ")

            param = New List(Of DbAccParameter)
            setParameter(param, "@CAS_NO", CasNo)

            reader = DbAcc.ExecuteSelectRead(sql.ToString, param).GetEnumerator
            reader.MoveNext()

            Return Integer.Parse(reader.Current().Item(0))

        Catch ex As Exception
            Throw
        Finally
            If Not IsNothing(reader) Then
                reader.Dispose()
            End If
        End Try
    End Function
#End Region

#Region "国連番号指定で危険有害物質基本情報を取得"
    ''' <summary>
    ''' 国連番号指定で危険有害物質基本情報を取得するメソッド
    ''' </summary>
    ''' <param name="bstNo">国連番号</param>
    ''' <returns>危険有害物質基本情報(存在しない場合Nothing)</returns>
    ''' <remarks></remarks>
    Public Function GetBstInfo(bstNo As String) As BstInfo
        Dim sql As New StringBuilder
        Dim param As List(Of DbAccParameter)
        Dim reader As IEnumerator(Of IDataReader) = Nothing
        Dim result As BstInfo = Nothing

        Try
            sql.AppendLine("SELECT ")
            sql.AppendLine("  bst.BST_NO ")
            sql.AppendLine("  , bst.CAS_NO ")
            sql.AppendLine("  , bst.TOUKA_KEISU ")
            sql.AppendLine("  , bst.SANSO_TORYO_KEISU ")
            sql.AppendLine("  , bst.PH ")
            sql.AppendLine("  , bst.KNEN_INKA_GAS_HIGH ")
            sql.AppendLine("  , bst.KNEN_INKA_GAS_LOW ")
            sql.AppendLine("  , bst.SAN ")
            sql.AppendLine("  , bst.ENKI ")
            sql.AppendLine("  , bst.MUKI ")
            sql.AppendLine("  , bst.ARUDEHIDO ")
            sql.AppendLine("  , bst.FUENOL ")
            sql.AppendLine("  , bst.KAIMEN_SONOTA ")
            sql.AppendLine("  , lng.BST_NAME ")
            sql.AppendLine("  , lng.BIKOU ")
            sql.AppendLine("FROM ")
            sql.AppendLine("  BST_KHN_MST bst ")
            sql.AppendLine("  LEFT JOIN BST_NAME_MST as lng ")
            sql.AppendLine("    ON lng.LANG_CD = @LANG_CD ")
            sql.AppendLine("    AND bst.BST_NO = lng.BST_NO ")
            sql.AppendLine("WHERE ")
            sql.AppendLine("  bst.BST_NO = @BST_NO ")

            ' Tbl mode switches both the base table and the name table, so the whole record comes
            ' from the work tables.
            If TargetTableMode = TargetTable.Tbl Then
                sql.Replace("BST_KHN_MST", "BST_KHN_TBL")
                sql.Replace("BST_NAME_MST", "BST_NAME_TBL")
            End If
            param = New List(Of DbAccParameter)
            setParameter(param, "@LANG_CD", ScreenParameter.LangCode)
            setParameter(param, "@BST_NO", bstNo)

            reader = DbAcc.ExecuteSelectRead(sql.ToString, param).GetEnumerator
            ' Only the first row is mapped. With no row the method returns Nothing, and callers
            ' must check for that.
            If reader.MoveNext Then
                result = New BstInfo
                result.bstNo = GetText(reader.Current, "BST_NO")
                result.casNo = GetText(reader.Current, "CAS_NO")
                result.toukaKeisu = GetText(reader.Current, "TOUKA_KEISU")
                result.sansoToryoKeisu = GetText(reader.Current, "SANSO_TORYO_KEISU")
                result.pH = GetText(reader.Current, "PH")
                result.knenInkaGasHigh = GetText(reader.Current, "KNEN_INKA_GAS_HIGH")
                result.knenInkaGasLow = GetText(reader.Current, "KNEN_INKA_GAS_LOW")
                result.san = GetText(reader.Current, "SAN")
                result.enki = GetText(reader.Current, "ENKI")
                result.muki = GetText(reader.Current, "MUKI")
                result.arudehido = GetText(reader.Current, "ARUDEHIDO")
                result.fuenol = GetText(reader.Current, "FUENOL")
                result.kaimenSonota = GetText(reader.Current, "KAIMEN_SONOTA")
                ' BST_NAME and BIKOU come from the LEFT JOIN. With no name row in the current
                ' language, they hold whatever GetText gives for null.
                result.bstName = GetText(reader.Current, "BST_NAME")
                result.bikou = GetText(reader.Current, "BIKOU")
            End If

            Return result

        Catch ex As Exception
            Throw
        Finally
            If Not IsNothing(reader) Then
                reader.Dispose()
            End If
        End Try
    End Function
#End Region

#Region "LIKE検索用のキー文字列に変換"
    ''' <summary>
    ''' LIKE検索用の文字列に変換するメソッド
    ''' </summary>
    ''' <param name="key">キー文字列</param>
    ''' <param name="searchConditionType">検索条件</param>
    ''' <returns>変換結果</returns>
    ''' <remarks></remarks>
    Private Shared Function GetSearchConditionKey(key As String, searchConditionType As SEARCH_CONDITION) As String
        Dim result As String = ""

        ' A value outside the three enum members matches no Case and yields an empty string.
        Select Case searchConditionType
            Case SEARCH_CONDITION.bubun
                result = String.Format("%{0}%", key)
            Case SEARCH_CONDITION.zenpou
                result = String.Format("{0}%", key)
            Case SEARCH_CONDITION.kanzen
                result = key
        End Select

        Return result
    End Function
#End Region

#Region "危険有害物質基本情報の検索条件を取得"
    ''' <summary>
    ''' 危険有害物質基本情報の検索条件を取得するメソッド
    ''' </summary>
    ''' <param name="key">検索キー</param>
    ''' <returns>危険有害物質基本情報の検索条件情報</returns>
    ''' <remarks></remarks>
    Private Shared Function GetBstInfoWhere(key As SearchKeyBstInfo) As BstInfoWhere
        Dim result As New BstInfoWhere
        Dim dataCheck As New DataCheck
        ' An empty key becomes "%". The search methods never bind it, because they skip the name
        ' filter when BstName is empty.
        If key.BstName = String.Empty Then
            result.BstName = "%"
        Else
            ' The key passes through DataCheck.safeSqlLikeClauseLiteral before the wildcards are
            ' added. The % signs from GetSearchConditionKey are therefore never passed to that
            ' call.
            Dim bstName As String = dataCheck.safeSqlLikeClauseLiteral(key.BstName)
            result.BstName = GetSearchConditionKey(bstName, key.SearchConditionType)
        End If

        Return result
    End Function
#End Region

#Region "TSV書き込み用基情報(詳細画面)TSV登録用DBデータ取得"
    ''' <summary>指定されたBST_NO,SYUTEN_CDによる基情報(詳細画面)TSV登録用DBデータ取得</summary>
    ''' <returns>戻り値</returns>
    ''' <remarks>詳細データを取得する</remarks>
    Public Function GetBstInfoForTSV(bstNo As String, syutenCd As String) As TsvChemiKhnInfo
        Dim sql As New StringBuilder
        Dim param As List(Of DbAccParameter)

        Dim reader As IEnumerator(Of IDataReader) = Nothing
        Dim result As TsvChemiKhnInfo = Nothing

        ' Joins the base record with its name, SYUTEN_NAME, the matching BST_DKSI_MST row and
        ' CODE_MST display names. Code columns therefore arrive as names in the current language
        ' rather than as codes.
        sql.AppendLine("SELECT ")
        sql.AppendLine("  BSTKHN.BST_NO ")
        sql.AppendLine("  , BSTKHN.CAS_NO ")
        sql.AppendLine("  , BSTNAM.BST_NAME ")
        sql.AppendLine("  , BSTKHN.TOUKA_KEISU ")
        sql.AppendLine("  , BSTKHN.SANSO_TORYO_KEISU ")
        sql.AppendLine("  , BSTKHN.PH ")
        sql.AppendLine("  , BSTKHN.KNEN_INKA_GAS_HIGH ")
        sql.AppendLine("  , BSTKHN.KNEN_INKA_GAS_LOW ")
        sql.AppendLine("  , SAN.NAME AS SAN ")
        sql.AppendLine("  , ENKI.NAME AS ENKI ")
        sql.AppendLine("  , MUKI.NAME AS MUKI ")
        sql.AppendLine("  , ARUD.NAME AS ARUDEHIDO ")
        sql.AppendLine("  , FENL.NAME AS FUENOL ")
        sql.AppendLine("  , KIMN.NAME AS KAIMEN_SONOTA ")
        sql.AppendLine("  , BSTNAM.BIKOU ")
        sql.AppendLine("  , SYUTNNAM.SYUTEN_NAME ")
        sql.AppendLine("  , BSTDKSI.KYUSEI_DOKUSE_KEIKO ")
        sql.AppendLine("  , BSTDKSI.KYUSEI_DOKUSE_KEIHI ")
        sql.AppendLine("  , BSTDKSI.KYUSEI_DOKUSE_GAS ")
        sql.AppendLine("  , BSTDKSI.KYUSEI_DOKUSE_JYOUKI1 ")
        sql.AppendLine("  , BSTDKSI.KYUSEI_DOKUSE_JYOUKI2 ")
        sql.AppendLine("  , BSTDKSI.KYUSEI_FUNJIN_MISUTO ")
        sql.AppendLine("  , BSTDKSI.LC50_GYORUI ")
        sql.AppendLine("  , BSTDKSI.LC50_KOKAKURUI ")
        sql.AppendLine("  , BSTDKSI.LC50_SOURUI ")
        sql.AppendLine("  , BSTDKSI.DOKUSEI_JYORITSU_KYUUSEI ")
        sql.AppendLine("  , BSTDKSI.NOEC_GYORUI ")
        sql.AppendLine("  , BSTDKSI.NOEC_KOKAKURUI ")
        sql.AppendLine("  , BSTDKSI.NOEC_SORUI ")
        sql.AppendLine("  , KYSK.NAME AS KYUSOKU_BUNKAI_UM ")
        sql.AppendLine("  , BSTDKSI.DOKUSEI_JYORITSU_CHOUKI ")
        sql.AppendLine("FROM ")
        sql.AppendLine("  BST_KHN_MST AS BSTKHN ")
        sql.AppendLine("  LEFT JOIN BST_NAME_MST AS BSTNAM ")
        sql.AppendLine("  ON BSTKHN.BST_NO = BSTNAM.BST_NO ")
        sql.AppendLine("   AND  BSTNAM.LANG_CD = @LANG_CD ")
        sql.AppendLine("  LEFT JOIN BST_GHS_MST AS BSTGHS ")
        sql.AppendLine("  ON BSTKHN.BST_NO = BSTGHS.BST_NO ")
        sql.AppendLine("  LEFT JOIN SYUTEN_NAME_MST AS SYUTNNAM ")
        sql.AppendLine("  ON BSTGHS.SYUTEN_CD = SYUTNNAM.SYUTEN_CD ")
        sql.AppendLine("   AND SYUTNNAM.LANG_CD = @LANG_CD ")
        sql.AppendLine("  LEFT JOIN BST_DKSI_MST AS BSTDKSI ")
        sql.AppendLine("  ON BSTKHN.BST_NO = BSTDKSI.BST_NO ")
        ' BST_DKSI_MST is matched on both BST_NO and the SYUTEN_CD of the ghs row, so its values
        ' belong to the requested code.
        sql.AppendLine("   AND BSTGHS.SYUTEN_CD = BSTDKSI.SYUTEN_CD ")
        sql.AppendLine("  LEFT JOIN CODE_MST AS SAN ")
        ' STR(...,1) turns the numeric SAN into one-character text so it can be compared with the
        ' CODE text. ENKI is handled the same way, while the other code columns are compared
        ' directly.
        sql.AppendLine("  ON STR(BSTKHN.SAN,1) = SAN.CODE ")
        sql.AppendLine("   AND SAN.LANG_CD = @LANG_CD ")
        sql.AppendLine("   AND SAN.SYURUI = @SYURUI_SAN ")
        sql.AppendLine("  LEFT JOIN CODE_MST AS ENKI ")
        sql.AppendLine("  ON STR(BSTKHN.ENKI,1) = ENKI.CODE ")
        sql.AppendLine("   AND ENKI.LANG_CD = @LANG_CD ")
        sql.AppendLine("   AND ENKI.SYURUI = @SYURUI_ENKI ")
        sql.AppendLine("  LEFT JOIN CODE_MST AS MUKI ")
        sql.AppendLine("  ON BSTKHN.MUKI = MUKI.CODE ")
        sql.AppendLine("   AND MUKI.LANG_CD = @LANG_CD ")
        sql.AppendLine("   AND MUKI.SYURUI = @SYURUI_MUKI ")
        sql.AppendLine("  LEFT JOIN CODE_MST AS ARUD ")
        sql.AppendLine("  ON BSTKHN.ARUDEHIDO = ARUD.CODE ")
        sql.AppendLine("   AND ARUD.LANG_CD = @LANG_CD ")
        sql.AppendLine("   AND ARUD.SYURUI = @SYURUI_ARUD ")
        sql.AppendLine("  LEFT JOIN CODE_MST AS FENL ")
        sql.AppendLine("  ON BSTKHN.FUENOL = FENL.CODE ")
        sql.AppendLine("   AND FENL.LANG_CD = @LANG_CD ")
        sql.AppendLine("   AND FENL.SYURUI = @SYURUI_FENL ")
        sql.AppendLine("  LEFT JOIN CODE_MST AS KIMN ")
        sql.AppendLine("  ON BSTKHN.KAIMEN_SONOTA = KIMN.CODE ")
        sql.AppendLine("   AND KIMN.LANG_CD = @LANG_CD ")
        sql.AppendLine("   AND KIMN.SYURUI = @SYURUI_KIMN ")
        sql.AppendLine("  LEFT JOIN CODE_MST AS KYSK ")
        sql.AppendLine("  ON BSTDKSI.KYUSOKU_BUNKAI_UM = KYSK.CODE ")
        sql.AppendLine("   AND KYSK.LANG_CD = @LANG_CD ")
        sql.AppendLine("   AND KYSK.SYURUI = @SYURUI_KYSK ")
        sql.AppendLine("WHERE ")
        sql.AppendLine("  BSTKHN.BST_NO = @BST_NO ")
        ' BSTGHS.SYUTEN_CD is tested in WHERE. A substance with no BST_GHS_MST row for syutenCd
        ' therefore returns no row, and the method returns Nothing.
        sql.AppendLine("  AND BSTGHS.SYUTEN_CD = @SYUTEN_CD ")

        param = New List(Of DbAccParameter)
        setParameter(param, "@BST_NO", bstNo)
        setParameter(param, "@SYUTEN_CD", syutenCd)
        setParameter(param, "@LANG_CD", ScreenParameter.LangCode)
        ' Each CODE_MST alias is narrowed by its own SYURUI parameter. SAN and ENKI share one
        ' value, MUKI, ARUD, FENL and KIMN share another, and KYSK uses a third.
        setParameter(param, "@SYURUI_SAN", "24")
        setParameter(param, "@SYURUI_ENKI", "24")
        setParameter(param, "@SYURUI_MUKI", "21")
        setParameter(param, "@SYURUI_ARUD", "21")
        setParameter(param, "@SYURUI_FENL", "21")
        setParameter(param, "@SYURUI_KIMN", "21")
        setParameter(param, "@SYURUI_KYSK", "22")

        ' The query runs before the Try, so a failure here reaches the caller directly. The
        ' Finally covers only the reading of rows.
        reader = DbAcc.ExecuteSelectRead(sql.ToString, param).GetEnumerator
        Try
            ' BST_GHS_MST can hold several rows per BST_NO and SYUTEN_CD, which repeats the joined
            ' row. Only the first row is mapped.
            If reader.MoveNext Then
                result = New TsvChemiKhnInfo
                result.bstNo = GetText(reader.Current, "BST_NO")
                result.casNo = GetText(reader.Current, "CAS_NO")
                result.bstName = GetText(reader.Current, "BST_NAME")
                result.toukaKeisu = GetText(reader.Current, "TOUKA_KEISU")
                result.sansoToryoKeisu = GetText(reader.Current, "SANSO_TORYO_KEISU")
                result.ph = GetText(reader.Current, "PH")
                result.knenInkaGasHigh = GetText(reader.Current, "KNEN_INKA_GAS_HIGH")
                result.knenInkaGasLow = GetText(reader.Current, "KNEN_INKA_GAS_LOW")
                result.san = GetText(reader.Current, "SAN")
                result.enki = GetText(reader.Current, "ENKI")
                result.muki = GetText(reader.Current, "MUKI")
                result.arudehido = GetText(reader.Current, "ARUDEHIDO")
                result.fuenol = GetText(reader.Current, "FUENOL")
                result.kaimenSonota = GetText(reader.Current, "KAIMEN_SONOTA")
                result.bikou = GetText(reader.Current, "BIKOU")
                result.syutenName = GetText(reader.Current, "SYUTEN_NAME")
                result.kyuseiDokuseKeiko = GetText(reader.Current, "KYUSEI_DOKUSE_KEIKO")
                result.kyuseiDokuseKeihi = GetText(reader.Current, "KYUSEI_DOKUSE_KEIHI")
                result.kyuseiDokuseGas = GetText(reader.Current, "KYUSEI_DOKUSE_GAS")
                result.kyuseiDokuseJyouki1 = GetText(reader.Current, "KYUSEI_DOKUSE_JYOUKI1")
                result.kyuseiDokuseJyouki2 = GetText(reader.Current, "KYUSEI_DOKUSE_JYOUKI2")
                result.kyuseiFunjinMisuto = GetText(reader.Current, "KYUSEI_FUNJIN_MISUTO")
                result.lc50Gyorui = GetText(reader.Current, "LC50_GYORUI")
                result.lc50Kokakurui = GetText(reader.Current, "LC50_KOKAKURUI")
                result.lc50Sourui = GetText(reader.Current, "LC50_SOURUI")
                result.noecGyorui = GetText(reader.Current, "NOEC_GYORUI")
                result.noecKokakurui = GetText(reader.Current, "NOEC_KOKAKURUI")
                result.noecSorui = GetText(reader.Current, "NOEC_SORUI")
                ' kyusokuBunkaiUm receives the CODE_MST name from the KYSK join, not the raw code
                ' stored in BST_DKSI_MST.
                result.kyusokuBunkaiUm = GetText(reader.Current, "KYUSOKU_BUNKAI_UM")
                result.dokuseiJyoritsuChoukikan = GetText(reader.Current, "DOKUSEI_JYORITSU_CHOUKI")
                result.dokuseiJyoritsuKyuusei = GetText(reader.Current, "DOKUSEI_JYORITSU_KYUUSEI")
            End If

        Catch ex As Exception
            Throw
        Finally
            If Not IsNothing(reader) Then
                reader.Dispose()
            End If
        End Try

        Return result
    End Function
#End Region

#Region "TSV書き込み用危険有害物質分類情報DBデータ取得"
    ''' <summary>
    ''' 指定されたBST_NO,SYUTEN_CDによる危険有害物質分類情報DBデータ取得
    ''' </summary>
    ''' <param name="bstNo">国連番号(必須)</param>
    ''' <param name="syutenCd">取扱者コード(必須)</param>
    ''' <returns>危険有害物質分類情報</returns>
    ''' <remarks></remarks>
    Public Function GetChemiBnriForTSV(bstNo As String, syutenCd As String) As List(Of TsvChemiBnriInfo)

        Dim sql As New StringBuilder
        Dim param As List(Of DbAccParameter)
        Dim reader As IEnumerator(Of IDataReader) = Nothing
        Dim result As New List(Of TsvChemiBnriInfo)
        Dim data As TsvChemiBnriInfo = Nothing

        Try
            sql.Append("SELECT ")
            ' RENBAN is a 1-based sequence ordered by CLASS_CD and then KBN_CD, counted only over
            ' rows that pass the WHERE. For example, three class rows give 1, 2 and 3.
            sql.Append("  ROW_NUMBER() OVER (ORDER BY BSTGHS.CLASS_CD, BSTGHS.KBN_CD) AS RENBAN ")
            sql.Append("  , GHSCLASS.NAME AS CLASS_NAM ")
            sql.Append("  , GHSKBN.NAME AS KBN_NAM ")
            sql.Append("  , BSTKNK.KONKYO_NAIYO ")
            sql.Append("FROM ")
            sql.Append("  BST_GHS_MST AS BSTGHS ")
            sql.Append("  LEFT JOIN CODE_MST AS GHSCLASS ")
            sql.Append("  ON BSTGHS.CLASS_CD = GHSCLASS.CODE ")
            sql.Append("   AND GHSCLASS.LANG_CD = @LANG_CD ")
            ' @CLASS_CD and @KBN_CD hold SYURUI values for the two CODE_MST lookups, not class or
            ' kbn codes.
            sql.Append("   AND GHSCLASS.SYURUI = @CLASS_CD ")
            sql.Append("  LEFT JOIN CODE_MST AS GHSKBN ")
            sql.Append("  ON BSTGHS.KBN_CD = GHSKBN.CODE ")
            sql.Append("   AND GHSKBN.LANG_CD = @LANG_CD ")
            sql.Append("   AND GHSKBN.SYURUI = @KBN_CD ")
            ' The basis text is joined per class in the current language. A class without a
            ' BST_KNKYO_MST row gets a null KONKYO_NAIYO.
            sql.Append("  LEFT JOIN BST_KNKYO_MST AS BSTKNK ")
            sql.Append("  ON BSTGHS.BST_NO = BSTKNK.BST_NO ")
            sql.Append("   AND BSTGHS.SYUTEN_CD = BSTKNK.SYUTEN_CD ")
            sql.Append("   AND BSTGHS.CLASS_CD = BSTKNK.CLASS_CD ")
            sql.Append("   AND BSTKNK.LANG_CD = @LANG_CD ")
            sql.Append("WHERE ")
            sql.Append("  BSTGHS.BST_NO = @BST_NO ")
            sql.Append("  AND BSTGHS.SYUTEN_CD = @SYUTEN_CD ")

            param = New List(Of DbAccParameter)
            setParameter(param, "@LANG_CD", ScreenParameter.LangCode)
            setParameter(param, "@CLASS_CD", "3")
            setParameter(param, "@KBN_CD", "4")
            setParameter(param, "@SYUTEN_CD", syutenCd)
            setParameter(param, "@BST_NO", bstNo)

            reader = DbAcc.ExecuteSelectRead(sql.ToString, param).GetEnumerator
            Do While reader.MoveNext

                data = New TsvChemiBnriInfo()
                data.renban = GetText(reader.Current, "RENBAN")
                data.ghsBunri = GetText(reader.Current, "CLASS_NAM")
                data.bunruiKekka = GetText(reader.Current, "KBN_NAM")
                data.konkyoNaiyo = GetText(reader.Current, "KONKYO_NAIYO")
                ' One object is appended per row, in read order. No rows gives an empty list.
                result.Add(data)

            Loop

            Return result

        Catch ex As Exception
            Throw
        Finally
            If Not IsNothing(reader) Then
                reader.Dispose()
            End If
        End Try
    End Function
#End Region

#Region "TSV書き込み用輸送上の注意DBデータ取得"
    ''' <summary>
    ''' 指定されたキーに対する輸送上の注意DBデータを取得する
    ''' </summary>
    ''' <param name="bstNo">国連番号(必須)</param>
    ''' <param name="syutenCd">取扱者コード(必須)</param>
    ''' <param name="thKbn">輸送区分コード(必須)</param>
    ''' <returns>指定されたキーに対する輸送上の注意DBデータ</returns>
    ''' <remarks></remarks>
    Public Function GetChemiThzForTSV(bstNo As String, syutenCd As String, thKbn As Integer) As List(Of TsvChemiThzInfo)

        Dim sql As New StringBuilder
        Dim param As List(Of DbAccParameter)
        Dim reader As IEnumerator(Of IDataReader) = Nothing
        Dim result As New List(Of TsvChemiThzInfo)
        Dim data As TsvChemiThzInfo = Nothing

        Try
            sql.Append("SELECT ")
            sql.Append("  BSTHZ.RENBAN ")
            sql.Append("  , KBN.NAME AS KBN_NAM ")
            sql.Append("  , ZOUKI.NAME AS ZOUKI_NAM ")
            sql.Append("  , KEIRO.NAME AS KEIRO_NAM ")
            sql.Append("FROM ")
            sql.Append("  BST_THZ_MST AS BSTHZ ")
            sql.Append("LEFT JOIN CODE_MST AS KBN ")
            sql.Append(" ON BSTHZ.KBN_CD = KBN.CODE ")
            sql.Append("  AND KBN.LANG_CD = @LANG_CD ")
            sql.Append("  AND KBN.SYURUI = @KBN_CD ")
            sql.Append("LEFT JOIN CODE_MST AS ZOUKI ")
            sql.Append(" ON BSTHZ.ZOUKI_CD = ZOUKI.CODE ")
            sql.Append("  AND ZOUKI.LANG_CD = @LANG_CD ")
            sql.Append("  AND ZOUKI.SYURUI = @ZOUKI_CD ")
            sql.Append("LEFT JOIN CODE_MST AS KEIRO ")
            sql.Append(" ON BSTHZ.KEIRO_CD = KEIRO.CODE ")
            sql.Append("  AND KEIRO.LANG_CD = @LANG_CD ")
            sql.Append("  AND KEIRO.SYURUI = @KEIRO_CD ")
            sql.Append("WHERE ")
            sql.Append("  BSTHZ.BST_NO = @BST_NO ")
            sql.Append("  AND BSTHZ.SYUTEN_CD = @SYUTEN_CD ")
            ' Rows are narrowed to the given TH_KBN. thKbn is bound with ColumnType_Int, while the
            ' other keys use the default type.
            sql.Append("  AND BSTHZ.TH_KBN = @TH_KBN ")
            sql.Append("ORDER BY ")
            ' RENBAN ordering keeps the entries in their stored sequence.
            sql.Append(" BSTHZ.RENBAN ")

            param = New List(Of DbAccParameter)
            setParameter(param, "@LANG_CD", ScreenParameter.LangCode)
            ' The KBN lookup uses the same SYURUI value as the KBN lookup in GetChemiBnriForTSV.
            setParameter(param, "@KBN_CD", "4")
            setParameter(param, "@ZOUKI_CD", "7")
            setParameter(param, "@KEIRO_CD", "8")
            setParameter(param, "@BST_NO", bstNo)
            setParameter(param, "@SYUTEN_CD", syutenCd)
            setParameter(param, "@TH_KBN", thKbn, DbAccParameter.DbColumnType.ColumnType_Int)

            reader = DbAcc.ExecuteSelectRead(sql.ToString, param).GetEnumerator
            Do While reader.MoveNext

                data = New TsvChemiThzInfo()
                data.renban = GetText(reader.Current, "RENBAN")
                data.kbnNam = GetText(reader.Current, "KBN_NAM")
                data.zoukiNam = GetText(reader.Current, "ZOUKI_NAM")
                data.keiroNam = GetText(reader.Current, "KEIRO_NAM")
                result.Add(data)

            Loop

            Return result

        Catch ex As Exception
            Throw
        Finally
            If Not IsNothing(reader) Then
                reader.Dispose()
            End If
        End Try
    End Function
#End Region

#Region "国連番号が存在するか確認を行う"
    ''' <summary>
    ''' 国連番号が存在するか確認を行う
    ''' </summary>
    ''' <param name="bstNo">検索する国連番号</param>
    ''' <returns>BstInfoの一覧</returns>
    ''' <remarks></remarks>
    Public Function GetBstCntChk(bstNo As String) As List(Of BstInfo)

        ' Reads the same columns as GetBstInfo but maps every matched row into a list. An empty
        ' list means the BST_NO is not in BST_KHN_MST. It always uses the master tables, whatever
        ' TargetTableMode is.
        Dim sql As New StringBuilder
        Dim param As List(Of DbAccParameter)
        Dim reader As IEnumerator(Of IDataReader) = Nothing
        Dim result As New List(Of BstInfo)

        Try
            sql.AppendLine("SELECT ")
            sql.AppendLine("  bst.BST_NO ")
            sql.AppendLine("  , bst.CAS_NO ")
            sql.AppendLine("  , bst.TOUKA_KEISU ")
            sql.AppendLine("  , bst.SANSO_TORYO_KEISU ")
            sql.AppendLine("  , bst.PH ")
            sql.AppendLine("  , bst.KNEN_INKA_GAS_HIGH ")
            sql.AppendLine("  , bst.KNEN_INKA_GAS_LOW ")
            sql.AppendLine("  , bst.SAN ")
            sql.AppendLine("  , bst.ENKI ")
            sql.AppendLine("  , bst.MUKI ")
            sql.AppendLine("  , bst.ARUDEHIDO ")
            sql.AppendLine("  , bst.FUENOL ")
            sql.AppendLine("  , bst.KAIMEN_SONOTA ")
            sql.AppendLine("  , lng.BST_NAME ")
            sql.AppendLine("  , lng.BIKOU ")
            sql.AppendLine("FROM ")
            sql.AppendLine("  BST_KHN_MST bst ")
            sql.AppendLine("  LEFT JOIN BST_NAME_MST as lng ")
            sql.AppendLine("    ON lng.LANG_CD = @LANG_CD ")
            sql.AppendLine("    AND bst.BST_NO = lng.BST_NO ")
            sql.AppendLine("WHERE ")
            sql.AppendLine("  bst.BST_NO = @BST_NO ")

            param = New List(Of DbAccParameter)
            setParameter(param, "@LANG_CD", ScreenParameter.LangCode)
            setParameter(param, "@BST_NO", bstNo)

            reader = DbAcc.ExecuteSelectRead(sql.ToString, param).GetEnumerator
            Do While reader.MoveNext

                Dim dataInfo As New BstInfo
                dataInfo.bstNo = GetText(reader.Current, "BST_NO")
                dataInfo.casNo = GetText(reader.Current, "CAS_NO")
                dataInfo.toukaKeisu = GetText(reader.Current, "TOUKA_KEISU")
                dataInfo.sansoToryoKeisu = GetText(reader.Current, "SANSO_TORYO_KEISU")
                dataInfo.pH = GetText(reader.Current, "PH")
                dataInfo.knenInkaGasHigh = GetText(reader.Current, "KNEN_INKA_GAS_HIGH")
                dataInfo.knenInkaGasLow = GetText(reader.Current, "KNEN_INKA_GAS_LOW")
                dataInfo.san = GetText(reader.Current, "SAN")
                dataInfo.enki = GetText(reader.Current, "ENKI")
                dataInfo.muki = GetText(reader.Current, "MUKI")
                dataInfo.arudehido = GetText(reader.Current, "ARUDEHIDO")
                dataInfo.fuenol = GetText(reader.Current, "FUENOL")
                dataInfo.kaimenSonota = GetText(reader.Current, "KAIMEN_SONOTA")
                dataInfo.bstName = GetText(reader.Current, "BST_NAME")
                dataInfo.bikou = GetText(reader.Current, "BIKOU")
                result.Add(dataInfo)

            Loop

            Return result

        Finally
            ' There is no Catch here. Exceptions pass through unchanged, and Finally still
            ' disposes the reader.
            If Not IsNothing(reader) Then
                reader.Dispose()
            End If
        End Try

    End Function
#End Region

#Region "インポート対象の危険有害物質基本情報システムデータ件数を取得するメソッド"
    ''' <summary>
    ''' インポート時確認のための件数を取得するメソッド
    ''' </summary>
    ''' <returns>件数</returns>
    ''' <remarks></remarks>
    Public Function GetBstSystemDataCount(bstNo As String) As Integer
        Dim sql As New StringBuilder
        Dim param As List(Of DbAccParameter)
        Dim reader As IEnumerator(Of IDataReader) = Nothing
        Dim result As Integer

        Try

            sql.AppendLine("WITH ghs(BST_NO, SYUTEN_CD) AS ( ")
            sql.AppendLine("  SELECT BST_NO, SYUTEN_CD ")
            sql.AppendLine("  FROM BST_GHS_MST ")
            sql.AppendLine("  GROUP BY BST_NO, SYUTEN_CD ")
            sql.AppendLine(") ")
            sql.AppendLine("SELECT ")
            sql.AppendLine("  COUNT(bst.BST_NO) AS BST_NO_COUNT ")
            sql.AppendLine("FROM ")
            sql.AppendLine("  BST_KHN_MST bst ")
            sql.AppendLine("  LEFT JOIN ghs ")
            sql.AppendLine("    ON bst.BST_NO = ghs.BST_NO ")
            sql.AppendLine("  LEFT JOIN SYUTEN_MST as syuten ")
            sql.AppendLine("    ON ghs.SYUTEN_CD = syuten.SYUTEN_CD ")
            sql.AppendLine("WHERE ")
            sql.AppendLine("  bst.BST_NO = @BST_NO ")
            ' The condition on syuten in WHERE excludes rows with no matching SYUTEN_MST entry.
            ' The count is therefore the number of distinct SYUTEN_CD values for this BST_NO whose
            ' SYSTEM_FLAG is 1. For example, codes A with flag 1 and B with flag 0 give 1.
            sql.AppendLine("  AND syuten.SYSTEM_FLAG = 1 ")

            param = New List(Of DbAccParameter)
            setParameter(param, "@BST_NO", bstNo)

            reader = DbAcc.ExecuteSelectRead(sql.ToString, param).GetEnumerator
            reader.MoveNext()
            ' COUNT returns one row, so the unchecked MoveNext still positions on the value.
            result = Integer.Parse(reader.Current().Item(0))

            Return result

        Finally
            If Not IsNothing(reader) Then
                reader.Dispose()
            End If
        End Try

    End Function
#End Region

End Class
