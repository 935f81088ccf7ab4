Imports System.Text
Imports Common

''' <summary>
''' 文言マスタ検索 (Reads the label phrase masters of db/30_phrase_schema.sql)
''' </summary>
''' <remarks>
''' The masters are small, so each read returns the whole table; PhraseManager picks the rows of
''' the classes and categories it needs.
''' </remarks>
Friend Class PhraseSelect
    Inherits Common.DataController

#Region "メンバ"
    ''' <summary>
    ''' Connection used by all four reads. This class never opens, closes or disposes it, so the
    ''' caller must keep it open while reads are made and must close it afterwards.
    ''' </summary>
    Private _dbAcc As DbAccess
#End Region

#Region "コンストラクタ"
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="dbAcc">接続済みのDBアクセス</param>
    Public Sub New(ByVal dbAcc As DbAccess)
        ' No null check is made here. A Nothing argument only fails, with a
        ' NullReferenceException, at the first read.
        _dbAcc = dbAcc
    End Sub
#End Region

#Region "検索"
    ''' <summary>
    ''' 絵表示・注意喚起語マスタを取得する (PHRASE_COMMON_MST)
    ''' </summary>
    ''' <returns>分類・区分ごとの絵表示と注意喚起語</returns>
    Friend Function GetPhraseCommonList() As List(Of PhraseCommonData)

        ' The query text is fixed for each call. Only GetPhraseAttentionList and
        ' GetPhrasePriorityList take an input, and they pass it as a bound parameter rather than
        ' putting it into the text.
        Dim sql As New StringBuilder
        ' Starts as Nothing so that the Finally block can tell whether ExecuteSelectRead got far
        ' enough to return an enumerator worth disposing.
        Dim reader As IEnumerator(Of IDataReader) = Nothing
        ' Created before the query runs, so an empty table gives an empty list, never Nothing.
        Dim result As New List(Of PhraseCommonData)

        Try
            sql.AppendLine("SELECT ")
            sql.AppendLine("  CLASS_CD ")
            sql.AppendLine("  , KBN_CD ")
            sql.AppendLine("  , ZOUKI_CD ")
            sql.AppendLine("  , SYMBOL_CD1 ")
            sql.AppendLine("  , SYMBOL_CD2 ")
            sql.AppendLine("  , ATTENTION_WORD_CD ")
            sql.AppendLine("FROM ")
            sql.AppendLine("  PHRASE_COMMON_MST ")
            sql.AppendLine("ORDER BY ")
            ' Rows come sorted by class, category and organ, so the rows for one class and
            ' category sit next to each other in the list.
            sql.AppendLine("  CLASS_CD, KBN_CD, ZOUKI_CD ")

            ' Called with no parameter list because the query has no placeholders. Each MoveNext
            ' below advances to the next result row, and Current is read as that row.
            reader = _dbAcc.ExecuteSelectRead(sql.ToString).GetEnumerator
            Do While reader.MoveNext
                Dim data As New PhraseCommonData
                ' Each column is read by the name used in the SELECT list above, so renaming a
                ' column means changing both places.
                data.ClassCd = GetText(reader.Current, "CLASS_CD")
                data.KbnCd = GetText(reader.Current, "KBN_CD")
                data.ZoukiCd = GetText(reader.Current, "ZOUKI_CD")
                data.SymbolCd1 = GetText(reader.Current, "SYMBOL_CD1")
                data.SymbolCd2 = GetText(reader.Current, "SYMBOL_CD2")
                data.AttentionWordCd = GetText(reader.Current, "ATTENTION_WORD_CD")
                result.Add(data)
            Loop

            ' Returning from inside the Try still runs the Finally block, so the enumerator is
            ' disposed before the caller gets the list.
            Return result

        Catch ex As Exception
            ' A bare Throw rethrows the same exception with its stack trace, so callers see the
            ' original database error. The Finally block still disposes the enumerator.
            Throw
        Finally
            ' Skips the dispose when ExecuteSelectRead threw before an enumerator was assigned.
            If Not IsNothing(reader) Then
                reader.Dispose()
            End If
        End Try

    End Function

    ''' <summary>
    ''' 危険有害性情報マスタを取得する (PHRASE_HZARD_MST)
    ''' </summary>
    ''' <returns>分類・区分ごとの危険有害性情報コード</returns>
    Friend Function GetPhraseHzardList() As List(Of PhraseHzardData)

        Dim sql As New StringBuilder
        Dim reader As IEnumerator(Of IDataReader) = Nothing
        Dim result As New List(Of PhraseHzardData)

        Try
            sql.AppendLine("SELECT ")
            sql.AppendLine("  CLASS_CD ")
            sql.AppendLine("  , KBN_CD ")
            sql.AppendLine("  , ZOUKI_CD ")
            sql.AppendLine("  , HAZARD_CD ")
            sql.AppendLine("FROM ")
            sql.AppendLine("  PHRASE_HZARD_MST ")
            sql.AppendLine("ORDER BY ")
            ' HAZARD_CD is the last sort key, so the codes for one class, category and organ come
            ' out in code order.
            sql.AppendLine("  CLASS_CD, KBN_CD, ZOUKI_CD, HAZARD_CD ")

            reader = _dbAcc.ExecuteSelectRead(sql.ToString).GetEnumerator
            Do While reader.MoveNext
                Dim data As New PhraseHzardData
                data.ClassCd = GetText(reader.Current, "CLASS_CD")
                data.KbnCd = GetText(reader.Current, "KBN_CD")
                data.ZoukiCd = GetText(reader.Current, "ZOUKI_CD")
                data.HazardCd = GetText(reader.Current, "HAZARD_CD")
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

    ''' <summary>
    ''' 注意書きマスタを取得する (PHRASE_ATTENTION_MST)
    ''' </summary>
    ''' <param name="attentionLevel">注意レベル (この値以下の行だけを返す)</param>
    ''' <returns>分類・区分ごとの注意書きコード</returns>
    Friend Function GetPhraseAttentionList(ByVal attentionLevel As Integer) As List(Of PhraseAttentionData)

        Dim sql As New StringBuilder
        Dim param As List(Of DbAccParameter)
        Dim reader As IEnumerator(Of IDataReader) = Nothing
        Dim result As New List(Of PhraseAttentionData)

        Try
            sql.AppendLine("SELECT ")
            sql.AppendLine("  CLASS_CD ")
            sql.AppendLine("  , KBN_CD ")
            sql.AppendLine("  , ZOUKI_CD ")
            sql.AppendLine("  , ATTENTION_KBN ")
            sql.AppendLine("  , ATTENTION_CD ")
            sql.AppendLine("FROM ")
            sql.AppendLine("  PHRASE_ATTENTION_MST ")
            sql.AppendLine("WHERE ")
            ' A row is kept when its level is at or below the argument. For example,
            ' attentionLevel 2 keeps rows at level 1 or 2 and drops level 3. Under SQL comparison
            ' rules a row whose ATTENTION_LEVEL is NULL never satisfies <=, so it is never
            ' returned.
            sql.AppendLine("  ATTENTION_LEVEL <= @ATTENTION_LEVEL ")
            sql.AppendLine("ORDER BY ")
            ' The sort ends with ATTENTION_KBN and ATTENTION_CD, so within a class and category
            ' the statements are grouped by kind ("1" through "4") and then by code.
            sql.AppendLine("  CLASS_CD, KBN_CD, ZOUKI_CD, ATTENTION_KBN, ATTENTION_CD ")

            param = New List(Of DbAccParameter)
            ' The level is bound as an integer parameter, so the comparison is numeric rather than
            ' textual.
            setParameter(param, "@ATTENTION_LEVEL", attentionLevel, IntColumn)

            reader = _dbAcc.ExecuteSelectRead(sql.ToString, param).GetEnumerator
            Do While reader.MoveNext
                Dim data As New PhraseAttentionData
                data.ClassCd = GetText(reader.Current, "CLASS_CD")
                data.KbnCd = GetText(reader.Current, "KBN_CD")
                data.ZoukiCd = GetText(reader.Current, "ZOUKI_CD")
                data.AttentionKbn = GetText(reader.Current, "ATTENTION_KBN")
                data.AttentionCd = GetText(reader.Current, "ATTENTION_CD")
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

    ''' <summary>
    ''' 優先順位マスタを取得する (PHRASE_PRIORITY_MST)
    ''' </summary>
    ''' <param name="phraseKbn">文言区分 ("S" 絵表示, "H" 危険有害性情報, "P" 注意書き)</param>
    ''' <returns>上位の文言があれば表示しない文言</returns>
    Friend Function GetPhrasePriorityList(ByVal phraseKbn As String) As List(Of PhrasePriorityData)

        Dim sql As New StringBuilder
        Dim param As List(Of DbAccParameter)
        Dim reader As IEnumerator(Of IDataReader) = Nothing
        Dim result As New List(Of PhrasePriorityData)

        Try
            sql.AppendLine("SELECT ")
            sql.AppendLine("  PHRASE_CD ")
            sql.AppendLine("  , CLASS_CD ")
            sql.AppendLine("  , COVER_CD ")
            sql.AppendLine("  , COVER_CLASS_CD ")
            sql.AppendLine("FROM ")
            sql.AppendLine("  PHRASE_PRIORITY_MST ")
            sql.AppendLine("WHERE ")
            ' This query has no ORDER BY, so rows come back in whatever order the database gives.
            ' Callers must not depend on their position in the list.
            sql.AppendLine("  PHRASE_KBN = @PHRASE_KBN ")

            param = New List(Of DbAccParameter)
            ' The phrase kind is bound as an NVarChar parameter and compared for exact equality. A
            ' kind with no rows gives an empty list.
            setParameter(param, "@PHRASE_KBN", phraseKbn, NVarCharColumn)

            reader = _dbAcc.ExecuteSelectRead(sql.ToString, param).GetEnumerator
            Do While reader.MoveNext
                Dim data As New PhrasePriorityData
                data.PhraseCd = GetText(reader.Current, "PHRASE_CD")
                data.ClassCd = GetText(reader.Current, "CLASS_CD")
                data.CoverCd = GetText(reader.Current, "COVER_CD")
                data.CoverClassCd = GetText(reader.Current, "COVER_CLASS_CD")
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

End Class

''' <summary>
''' 分類・区分 (a GHS class and category, with the target organ for STOT entries)
''' </summary>
''' <remarks>
''' A master row with an empty ZoukiCd holds for every organ of its class and category.
''' </remarks>
Friend Class PhraseKbnData

    ''' <summary>GHS分類コード (CODE_MST SYURUI "3")</summary>
    Public ClassCd As String
    ''' <summary>GHS区分コード (CODE_MST SYURUI "4")</summary>
    Public KbnCd As String
    ''' <summary>標的臓器コード (CODE_MST SYURUI "7", 空は全臓器)</summary>
    Public ZoukiCd As String

    ''' <summary>
    ''' 製品の分類・区分にこの行が当たるか
    ''' </summary>
    ''' <param name="kbn">製品の分類・区分</param>
    Public Function IsMatch(ByVal kbn As PhraseKbnData) As Boolean
        ' A row matches when its class and category equal the product's, and its organ code is
        ' either empty or equal to the product's. For example, a row ("A","1","") matches products
        ' ("A","1","05") and ("A","1",""), while a row ("A","1","05") matches only the first. VB
        ' string = treats Nothing as "", so a row whose ZoukiCd is Nothing also counts as matching
        ' every organ. A kbn of Nothing throws a NullReferenceException.
        Return Me.ClassCd = kbn.ClassCd _
            AndAlso Me.KbnCd = kbn.KbnCd _
            AndAlso (Me.ZoukiCd = String.Empty OrElse Me.ZoukiCd = kbn.ZoukiCd)
    End Function

End Class

''' <summary>
''' 絵表示・注意喚起語マスタの行
''' </summary>
Friend Class PhraseCommonData
    Inherits PhraseKbnData

    ''' <summary>絵表示コード ("GHS01" to "GHS09", 空はなし)</summary>
    Public SymbolCd1 As String
    ''' <summary>絵表示コード (2つ目)</summary>
    Public SymbolCd2 As String
    ''' <summary>注意喚起語コード (CODE_MST SYURUI "6": "1" 危険, "2" 警告)</summary>
    Public AttentionWordCd As String

End Class

''' <summary>
''' 危険有害性情報マスタの行
''' </summary>
Friend Class PhraseHzardData
    Inherits PhraseKbnData

    ''' <summary>危険有害性情報コード (CODE_MST SYURUI "9")</summary>
    Public HazardCd As String

End Class

''' <summary>
''' 注意書きマスタの行
''' </summary>
Friend Class PhraseAttentionData
    Inherits PhraseKbnData

    ''' <summary>注意書き区分 ("1" 予防策, "2" 応急措置, "3" 保管, "4" 廃棄)</summary>
    Public AttentionKbn As String
    ''' <summary>注意書きコード (CODE_MST SYURUI "10" to "13")</summary>
    Public AttentionCd As String

End Class

''' <summary>
''' 優先順位マスタの行 (PhraseCd is left off when CoverCd is on the label)
''' </summary>
Friend Class PhrasePriorityData

    ''' <summary>表示しない文言コード</summary>
    Public PhraseCd As String
    ''' <summary>その文言の分類コード (空は全分類)</summary>
    Public ClassCd As String
    ''' <summary>上位の文言コード</summary>
    Public CoverCd As String
    ''' <summary>上位の文言の分類コード (空は全分類)</summary>
    Public CoverClassCd As String

End Class
