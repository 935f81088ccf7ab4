Imports System.Text
Imports Common

''' <summary>
''' GHS分類用 成分データ取得 (Reads a component's stored classification and data)
''' </summary>
''' <remarks>
''' Reads the committed substance tables (BST_GHS_MST, BST_THZ_MST, BST_DKSI_MST, BST_KHN_MST)
''' through the connection that GhsManager was given.
''' </remarks>
Friend Class GhsSelect
    Inherits DataController

#Region "変数"
    ''' <summary>DB接続</summary>
    Private dbAcc As DbAccess
#End Region

#Region "コンストラクタ"
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="acc">DB接続</param>
    Public Sub New(ByVal acc As DbAccess)
        ' Every query method below runs through this connection, and no method in this class opens
        ' or closes it.
        dbAcc = acc
    End Sub
#End Region

#Region "取得"
    ''' <summary>
    ''' 物質GHS分類 (BST_GHS_MST) を取得する
    ''' </summary>
    ''' <param name="bstNo">物質番号</param>
    ''' <param name="syutenCd">出典コード</param>
    ''' <returns>分類コード → 区分コード</returns>
    Public Function GetBstGhs(ByVal bstNo As String, ByVal syutenCd As String) As Dictionary(Of String, String)
        Dim sql As New StringBuilder
        Dim param As New List(Of DbAccParameter)
        ' The result is keyed by CLASS_CD. If no row matches, an empty dictionary is returned.
        Dim result As New Dictionary(Of String, String)

        sql.Append("SELECT ")
        sql.Append("  CLASS_CD ")
        sql.Append("  , KBN_CD ")
        sql.Append("FROM ")
        sql.Append("  BST_GHS_MST ")
        sql.Append("WHERE ")
        sql.Append("  BST_NO = @BST_NO ")
        sql.Append("  AND SYUTEN_CD = @SYUTEN_CD ")

        ' Both values are bound as parameters instead of being joined into the SQL text. The same
        ' two filters are used by GetBstThz and GetBstDksi.
        setParameter(param, "@BST_NO", bstNo, NVarCharColumn)
        setParameter(param, "@SYUTEN_CD", syutenCd, NVarCharColumn)

        For Each reader As IDataReader In dbAcc.ExecuteSelectRead(sql.ToString, param)
            ' Assigning through the indexer, rather than calling Add, means a duplicate CLASS_CD
            ' does not throw. The row read last overwrites the earlier one.
            result(GetText(reader, "CLASS_CD")) = GetText(reader, "KBN_CD")
        Next

        Return result
    End Function

    ''' <summary>
    ''' 物質標的臓器 (BST_THZ_MST) を取得する
    ''' </summary>
    ''' <param name="bstNo">物質番号</param>
    ''' <param name="syutenCd">出典コード</param>
    ''' <returns>行ごとの {TH_KBN, KBN_CD, ZOUKI_CD, KEIRO_CD}</returns>
    Public Function GetBstThz(ByVal bstNo As String, ByVal syutenCd As String) As List(Of String())
        Dim sql As New StringBuilder
        Dim param As New List(Of DbAccParameter)
        Dim result As New List(Of String())

        sql.Append("SELECT ")
        sql.Append("  TH_KBN ")
        sql.Append("  , KBN_CD ")
        sql.Append("  , ZOUKI_CD ")
        sql.Append("  , KEIRO_CD ")
        sql.Append("FROM ")
        sql.Append("  BST_THZ_MST ")
        sql.Append("WHERE ")
        sql.Append("  BST_NO = @BST_NO ")
        sql.Append("  AND SYUTEN_CD = @SYUTEN_CD ")
        ' Sorting by TH_KBN and then RENBAN keeps all rows of one TH_KBN together, in sequence
        ' order. RENBAN is not selected, so this list order is its only trace in the result.
        sql.Append("ORDER BY ")
        sql.Append("  TH_KBN ")
        sql.Append("  , RENBAN ")

        setParameter(param, "@BST_NO", bstNo, NVarCharColumn)
        setParameter(param, "@SYUTEN_CD", syutenCd, NVarCharColumn)

        For Each reader As IDataReader In dbAcc.ExecuteSelectRead(sql.ToString, param)
            ' Callers read each array by position: 0 is TH_KBN, 1 is KBN_CD, 2 is ZOUKI_CD and 3
            ' is KEIRO_CD. Reordering these values or the SELECT list changes what every caller
            ' reads.
            result.Add(New String() {GetText(reader, "TH_KBN"), GetText(reader, "KBN_CD"), _
                                     GetText(reader, "ZOUKI_CD"), GetText(reader, "KEIRO_CD")})
        Next

        Return result
    End Function

    ''' <summary>
    ''' 物質毒性データ (BST_DKSI_MST) を取得する
    ''' </summary>
    ''' <param name="bstNo">物質番号</param>
    ''' <param name="syutenCd">出典コード</param>
    ''' <returns>列名 → 値 (no row gives an empty dictionary)</returns>
    Public Function GetBstDksi(ByVal bstNo As String, ByVal syutenCd As String) As Dictionary(Of String, String)
        Dim sql As New StringBuilder
        Dim param As New List(Of DbAccParameter)

        ' ReadOneRow turns these selected column names into upper-cased dictionary keys. Renaming
        ' or aliasing a column here changes the key that callers look up.
        sql.Append("SELECT ")
        sql.Append("  KYUSEI_DOKUSE_KEIKO ")
        sql.Append("  , KYUSEI_DOKUSE_KEIHI ")
        sql.Append("  , KYUSEI_DOKUSE_GAS ")
        sql.Append("  , KYUSEI_DOKUSE_JYOUKI1 ")
        sql.Append("  , KYUSEI_DOKUSE_JYOUKI2 ")
        sql.Append("  , KYUSEI_FUNJIN_MISUTO ")
        sql.Append("  , LC50_GYORUI ")
        sql.Append("  , LC50_KOKAKURUI ")
        sql.Append("  , LC50_SOURUI ")
        sql.Append("  , DOKUSEI_JYORITSU_KYUUSEI ")
        sql.Append("  , NOEC_GYORUI ")
        sql.Append("  , NOEC_KOKAKURUI ")
        sql.Append("  , NOEC_SORUI ")
        sql.Append("  , KYUSOKU_BUNKAI_UM ")
        sql.Append("  , DOKUSEI_JYORITSU_CHOUKI ")
        sql.Append("FROM ")
        sql.Append("  BST_DKSI_MST ")
        sql.Append("WHERE ")
        sql.Append("  BST_NO = @BST_NO ")
        sql.Append("  AND SYUTEN_CD = @SYUTEN_CD ")

        setParameter(param, "@BST_NO", bstNo, NVarCharColumn)
        setParameter(param, "@SYUTEN_CD", syutenCd, NVarCharColumn)

        ' If several rows match, only the first is kept. If none match, the dictionary is empty.
        Return ReadOneRow(sql.ToString, param)
    End Function

    ''' <summary>
    ''' 物質基本データ (BST_KHN_MST) を取得する
    ''' </summary>
    ''' <param name="bstNo">物質番号</param>
    ''' <returns>列名 → 値 (no row gives an empty dictionary)</returns>
    Public Function GetBstKhn(ByVal bstNo As String) As Dictionary(Of String, String)
        Dim sql As New StringBuilder
        Dim param As New List(Of DbAccParameter)

        sql.Append("SELECT ")
        sql.Append("  TOUKA_KEISU ")
        sql.Append("  , SANSO_TORYO_KEISU ")
        sql.Append("  , PH ")
        sql.Append("  , KNEN_INKA_GAS_HIGH ")
        sql.Append("  , KNEN_INKA_GAS_LOW ")
        sql.Append("  , SAN ")
        sql.Append("  , ENKI ")
        sql.Append("  , MUKI ")
        sql.Append("  , ARUDEHIDO ")
        sql.Append("  , FUENOL ")
        sql.Append("  , KAIMEN_SONOTA ")
        sql.Append("FROM ")
        sql.Append("  BST_KHN_MST ")
        sql.Append("WHERE ")
        ' Unlike the other queries, this one filters on the substance number only, with no source
        ' code.
        sql.Append("  BST_NO = @BST_NO ")

        setParameter(param, "@BST_NO", bstNo, NVarCharColumn)

        Return ReadOneRow(sql.ToString, param)
    End Function

    ''' <summary>
    ''' 1行目の全列を取得する
    ''' </summary>
    Private Function ReadOneRow(ByVal sql As String, ByVal param As List(Of DbAccParameter)) As Dictionary(Of String, String)
        ' The result stays empty when the query yields no rows.
        Dim result As New Dictionary(Of String, String)

        For Each reader As IDataReader In dbAcc.ExecuteSelectRead(sql, param)
            ' After the first row has filled the dictionary, Count is above zero, so later rows
            ' are still iterated but ignored. For example, with two matching rows, the 15 toxicity
            ' columns of the first row are kept and the second row changes nothing.
            If result.Count = 0 Then
                For i As Integer = 0 To reader.FieldCount - 1
                    ' Keys are upper-cased whatever casing the reader reports, so callers can rely
                    ' on names such as "PH". Two columns that differ only in case would share one
                    ' key, and the later one would win.
                    result(reader.GetName(i).ToUpper) = GetText(reader, i)
                Next
            End If
        Next

        Return result
    End Function
#End Region

End Class
