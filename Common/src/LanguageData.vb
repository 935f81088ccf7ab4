Imports System.Text
Imports InfoInterface

''' <summary>
''' 言語データクラス (Names of screen items, code lists, offices and GHS classes per language)
''' </summary>
''' <remarks>
''' Reads GMN_NAME_MST (screen item names), CODE_MST (code lists), SYUTEN_MST/SYUTEN_NAME_MST
''' (offices), GHS_KBN_MST (GHS categories of each class) and FRM_NAME_MST (file labels).
''' </remarks>
Public Class LanguageData
    Inherits DataController

#Region "定数"
    ''' <summary>CODE_MST.SYURUI: GHS分類 (class names)</summary>
    Private Const SYURUI_GHS_CLASS As String = "3"
    ''' <summary>CODE_MST.SYURUI: GHS区分 (category names)</summary>
    Private Const SYURUI_GHS_KBN As String = "4"
#End Region

#Region "メンバ"
    ''' <summary>
    ''' Connection supplied by the caller, already opened with SqlConnect; every query of this class
    ''' runs on it, inside its open transaction if there is one, and this class never closes it.
    ''' </summary>
    Private _dbAcc As DbAccess
#End Region

#Region "コンストラクタ"
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="dbAcc">接続済みのDBアクセス</param>
    Public Sub New(ByVal dbAcc As DbAccess)
        _dbAcc = dbAcc
    End Sub
#End Region

#Region "画面項目名称 (GMN_NAME_MST)"
    ''' <summary>
    ''' 画面の項目名称を一括取得する
    ''' </summary>
    ''' <param name="langCd">言語コード</param>
    ''' <param name="gmnCd">画面コード</param>
    ''' <returns>GMN_NAME_MST の行 (LANG_CD, GMN_CD, CTL_ID, KBN_CD, KMK_NAME, CLASS_CD, SORT_NO)</returns>
    Public Function GetKoumokuData(ByVal langCd As String, ByVal gmnCd As String) As DataTable
        LogOutPut.ProcStartWrtLog()
        Dim sql As New StringBuilder
        sql.AppendLine("SELECT LANG_CD, GMN_CD, CTL_ID, KBN_CD, KMK_NAME, CLASS_CD, SORT_NO ")
        sql.AppendLine("FROM GMN_NAME_MST ")
        sql.AppendLine("WHERE LANG_CD = @LANG_CD ")
        sql.AppendLine("  AND GMN_CD = @GMN_CD ")
        ' SORT_NO decides screen order; CTL_ID and KBN_CD break ties so rows with the same sort
        ' number come back in a fixed order.
        sql.AppendLine("ORDER BY SORT_NO, CTL_ID, KBN_CD ")

        Dim param As New List(Of DbAccParameter)
        ' Every key is sent as an NVarChar parameter, so the codes are compared as text.
        setParameter(param, "@LANG_CD", langCd, NVarCharColumn)
        setParameter(param, "@GMN_CD", gmnCd, NVarCharColumn)

        ' ExecuteSelectDt loads every matching row at once and closes its reader before returning.
        Dim result As DataTable = _dbAcc.ExecuteSelectDt(sql.ToString, param)
        LogOutPut.ProcEndWrtLog()
        Return result
    End Function

    ''' <summary>
    ''' 画面の項目名称を一括取得する (GetKoumokuData と同じ)
    ''' </summary>
    ''' <param name="langCd">言語コード</param>
    ''' <param name="gmnCd">画面コード</param>
    Public Function GetGmnName(ByVal langCd As String, ByVal gmnCd As String) As DataTable
        Return GetKoumokuData(langCd, gmnCd)
    End Function

    ''' <summary>
    ''' 画面項目の名称を1件取得する
    ''' </summary>
    ''' <param name="langCd">言語コード</param>
    ''' <param name="gmnCd">画面コード ("SYSTEM" for captions)</param>
    ''' <param name="ctlId">コントロール名 (or key string)</param>
    ''' <param name="kbnCd">区分コード ("0" plain text)</param>
    ''' <returns>名称 (無ければ Nothing)</returns>
    Public Function GetKbnData(ByVal langCd As String, ByVal gmnCd As String, ByVal ctlId As String, ByVal kbnCd As String) As GmnNameMst
        LogOutPut.ProcStartWrtLog()
        Dim sql As New StringBuilder
        sql.AppendLine("SELECT CTL_ID, KBN_CD, KMK_NAME, CLASS_CD, LANG_CD ")
        sql.AppendLine("FROM GMN_NAME_MST ")
        sql.AppendLine("WHERE LANG_CD = @LANG_CD ")
        sql.AppendLine("  AND GMN_CD = @GMN_CD ")
        sql.AppendLine("  AND CTL_ID = @CTL_ID ")
        ' The four conditions together pick one item; the query has no ORDER BY, so if several
        ' rows matched, which one comes first is up to the database.
        sql.AppendLine("  AND KBN_CD = @KBN_CD ")

        Dim param As New List(Of DbAccParameter)
        setParameter(param, "@LANG_CD", langCd, NVarCharColumn)
        setParameter(param, "@GMN_CD", gmnCd, NVarCharColumn)
        setParameter(param, "@CTL_ID", ctlId, NVarCharColumn)
        setParameter(param, "@KBN_CD", kbnCd, NVarCharColumn)

        ' The row is mapped through ReadGmnNameList into the same object shape that
        ' GetGhsClassList returns.
        Dim result As GmnNameMst = ListManager.GetFirstListData(ReadGmnNameList(sql.ToString, param))
        LogOutPut.ProcEndWrtLog()
        Return result
    End Function

    ''' <summary>
    ''' 画面のGHS分類項目 (CLASS_CD を持つ項目) を取得する
    ''' </summary>
    ''' <param name="langCd">言語コード</param>
    ''' <param name="gmnCd">画面コード</param>
    ''' <returns>項目名称のリスト (KmkId/CtlId = コントロール名, ClassCd = GHS分類コード)</returns>
    Public Function GetGhsClassList(ByVal langCd As String, ByVal gmnCd As String) As List(Of GmnNameMst)
        LogOutPut.ProcStartWrtLog()
        Dim sql As New StringBuilder
        sql.AppendLine("SELECT CTL_ID, KBN_CD, KMK_NAME, CLASS_CD, LANG_CD ")
        sql.AppendLine("FROM GMN_NAME_MST ")
        sql.AppendLine("WHERE LANG_CD = @LANG_CD ")
        sql.AppendLine("  AND GMN_CD = @GMN_CD ")
        ' Both NULL and empty CLASS_CD are excluded, so only items tied to a GHS class come back;
        ' GetGhsKbnList relies on this to map a combo name to its class.
        sql.AppendLine("  AND CLASS_CD IS NOT NULL ")
        sql.AppendLine("  AND CLASS_CD <> '' ")
        sql.AppendLine("ORDER BY SORT_NO, CTL_ID, KBN_CD ")

        Dim param As New List(Of DbAccParameter)
        setParameter(param, "@LANG_CD", langCd, NVarCharColumn)
        setParameter(param, "@GMN_CD", gmnCd, NVarCharColumn)

        Dim result As List(Of GmnNameMst) = ReadGmnNameList(sql.ToString, param)
        LogOutPut.ProcEndWrtLog()
        Return result
    End Function

    ''' <summary>
    ''' GMN_NAME_MST の行を読む
    ''' </summary>
    Private Function ReadGmnNameList(ByVal sql As String, ByVal param As List(Of DbAccParameter)) As List(Of GmnNameMst)
        Dim result As New List(Of GmnNameMst)
        Dim reader As IEnumerator(Of IDataReader) = Nothing
        Try
            ' The enumerator is disposed in Finally, which closes the reader and command even when
            ' a column read throws.
            reader = _dbAcc.ExecuteSelectRead(sql, param).GetEnumerator
            Do While reader.MoveNext
                Dim data As New GmnNameMst
                ' NULL columns arrive as empty strings through GetText, never as Nothing.
                data.CtlId = GetText(reader.Current, "CTL_ID")
                ' The control name is copied into KmkId and KoumokuId as well, and KMK_NAME into
                ' Name below, so code reading either naming sees the same values.
                data.KmkId = data.CtlId
                data.KoumokuId = data.CtlId
                data.KmkName = GetText(reader.Current, "KMK_NAME")
                data.ClassCd = GetText(reader.Current, "CLASS_CD")
                ' KBN_CD goes into Code, the field the code lists from CODE_MST also fill.
                data.Code = GetText(reader.Current, "KBN_CD")
                data.Name = data.KmkName
                data.LangCd = GetText(reader.Current, "LANG_CD")
                result.Add(data)
            Loop
        Finally
            If Not IsNothing(reader) Then
                reader.Dispose()
            End If
        End Try
        Return result
    End Function
#End Region

#Region "コード (CODE_MST)"
    ''' <summary>
    ''' コード一覧を取得する (コンボ用)
    ''' </summary>
    ''' <param name="langCd">言語コード</param>
    ''' <param name="syurui">コード種類 (CODE_MST.SYURUI)</param>
    ''' <returns>コード一覧 (Code, Name, KmkName = CODE_MST.NAME)</returns>
    Public Function GetKbnData(ByVal langCd As String, ByVal syurui As String) As List(Of GmnNameMst)
        LogOutPut.ProcStartWrtLog()
        Dim result As New List(Of GmnNameMst)
        ' Neither code nor name is given, so ReadCodeList adds no extra filter and returns every
        ' code of this kind in CODE order.
        For Each code As CodeMst In ReadCodeList(langCd, syurui, Nothing, Nothing)
            Dim data As New GmnNameMst
            data.Syurui = code.Syurui
            data.Code = code.Code
            data.Name = code.Name
            data.KmkName = code.Name
            ' The code fills each id field and the name fills Name and KmkName, so a code list can
            ' be handled like a list of screen items.
            data.KmkId = code.Code
            data.CtlId = code.Code
            data.KoumokuId = code.Code
            data.LangCd = code.LangCd
            result.Add(data)
        Next
        LogOutPut.ProcEndWrtLog()
        Return result
    End Function

    ''' <summary>
    ''' コード一覧を取得する
    ''' </summary>
    ''' <param name="langCd">言語コード</param>
    ''' <param name="syurui">コード種類 (CODE_MST.SYURUI)</param>
    ''' <returns>コード一覧</returns>
    Public Function GetKbnDataList(ByVal langCd As String, ByVal syurui As String) As List(Of CodeMst)
        LogOutPut.ProcStartWrtLog()
        ' Same rows as the other overload, left as CodeMst objects.
        Dim result As List(Of CodeMst) = ReadCodeList(langCd, syurui, Nothing, Nothing)
        LogOutPut.ProcEndWrtLog()
        Return result
    End Function

    ''' <summary>
    ''' コードから1件取得する
    ''' </summary>
    ''' <param name="langCd">言語コード</param>
    ''' <param name="syurui">コード種類</param>
    ''' <param name="code">コード</param>
    ''' <returns>コード (無ければ Nothing)</returns>
    Public Function GetCodeData(ByVal langCd As String, ByVal syurui As String, ByVal code As String) As CodeMst
        LogOutPut.ProcStartWrtLog()
        ' With code set and name Nothing, the query gains AND CODE = @CODE, so only rows with that
        ' exact code in that language remain.
        Dim result As CodeMst = ListManager.GetFirstListData(ReadCodeList(langCd, syurui, code, Nothing))
        LogOutPut.ProcEndWrtLog()
        Return result
    End Function

    ''' <summary>
    ''' 名称から1件取得する
    ''' </summary>
    ''' <param name="langCd">言語コード</param>
    ''' <param name="syurui">コード種類</param>
    ''' <param name="name">名称</param>
    ''' <returns>コード (無ければ Nothing)</returns>
    Public Function GetKbnValue(ByVal langCd As String, ByVal syurui As String, ByVal name As String) As CodeMst
        LogOutPut.ProcStartWrtLog()
        ' Reverse lookup: name set and code Nothing adds only AND NAME = @NAME, an exact text
        ' match in the given language; if two codes share a name, the lower CODE comes first
        ' because of ORDER BY CODE.
        Dim result As CodeMst = ListManager.GetFirstListData(ReadCodeList(langCd, syurui, Nothing, name))
        LogOutPut.ProcEndWrtLog()
        Return result
    End Function

    ''' <summary>
    ''' GHS分類の名称表を取得する (CODE_MST SYURUI "3")
    ''' </summary>
    ''' <param name="langCd">言語コード</param>
    ''' <returns>列 CODE (分類コード), NAME (分類名)</returns>
    Public Function GetGhsKbnName(ByVal langCd As String) As DataTable
        LogOutPut.ProcStartWrtLog()
        Dim sql As New StringBuilder
        sql.AppendLine("SELECT CODE, NAME ")
        sql.AppendLine("FROM CODE_MST ")
        sql.AppendLine("WHERE LANG_CD = @LANG_CD ")
        sql.AppendLine("  AND SYURUI = @SYURUI ")
        sql.AppendLine("ORDER BY CODE ")

        Dim param As New List(Of DbAccParameter)
        setParameter(param, "@LANG_CD", langCd, NVarCharColumn)
        ' The kind is fixed to SYURUI_GHS_CLASS, so callers choose only the language.
        setParameter(param, "@SYURUI", SYURUI_GHS_CLASS, NVarCharColumn)

        Dim result As DataTable = _dbAcc.ExecuteSelectDt(sql.ToString, param)
        LogOutPut.ProcEndWrtLog()
        Return result
    End Function

    ''' <summary>
    ''' CODE_MST を読む (code / name: Nothing なら条件にしない)
    ''' </summary>
    Private Function ReadCodeList(ByVal langCd As String, ByVal syurui As String, ByVal code As String, ByVal name As String) As List(Of CodeMst)
        Dim sql As New StringBuilder
        Dim param As New List(Of DbAccParameter)
        sql.AppendLine("SELECT SYURUI, CODE, LANG_CD, NAME ")
        sql.AppendLine("FROM CODE_MST ")
        sql.AppendLine("WHERE LANG_CD = @LANG_CD ")
        sql.AppendLine("  AND SYURUI = @SYURUI ")
        setParameter(param, "@LANG_CD", langCd, NVarCharColumn)
        setParameter(param, "@SYURUI", syurui, NVarCharColumn)
        ' The test is for Nothing, not empty: an empty code still adds AND CODE = @CODE and looks
        ' for CODE = ''.
        If Not IsNothing(code) Then
            sql.AppendLine("  AND CODE = @CODE ")
            setParameter(param, "@CODE", code, NVarCharColumn)
        End If
        ' Same rule for name; both can be set at once, giving two extra conditions.
        If Not IsNothing(name) Then
            sql.AppendLine("  AND NAME = @NAME ")
            setParameter(param, "@NAME", name, NVarCharColumn)
        End If
        ' ORDER BY is appended after the optional conditions so it stays the last clause whichever
        ' of them were added.
        sql.AppendLine("ORDER BY CODE ")

        Dim result As New List(Of CodeMst)
        Dim reader As IEnumerator(Of IDataReader) = Nothing
        Try
            reader = _dbAcc.ExecuteSelectRead(sql.ToString, param).GetEnumerator
            Do While reader.MoveNext
                Dim data As New CodeMst
                data.Syurui = GetText(reader.Current, "SYURUI")
                data.Code = GetText(reader.Current, "CODE")
                data.LangCd = GetText(reader.Current, "LANG_CD")
                data.Name = GetText(reader.Current, "NAME")
                ' KmkName repeats Name for callers that read the screen-item field.
                data.KmkName = data.Name
                result.Add(data)
            Loop
        Finally
            If Not IsNothing(reader) Then
                reader.Dispose()
            End If
        End Try
        Return result
    End Function
#End Region

#Region "GHS区分 (GHS_KBN_MST)"
    ''' <summary>
    ''' GHS分類の区分一覧を取得する
    ''' </summary>
    ''' <param name="langCd">言語コード</param>
    ''' <param name="classCd">GHS分類コード</param>
    ''' <returns>区分一覧 (HYOUJI 順, Name = CODE_MST SYURUI "4" の名称)</returns>
    Public Function GetGhsKbnList(ByVal langCd As String, ByVal classCd As String) As List(Of GhsKbnMst)
        LogOutPut.ProcStartWrtLog()
        Dim sql As New StringBuilder
        sql.AppendLine("SELECT GHS.CLASS_CD, GHS.KBN_CD, GHS.HYOUJI, KBN.NAME ")
        sql.AppendLine("FROM GHS_KBN_MST GHS ")
        ' LEFT JOIN keeps every category of the class even when CODE_MST has no name for it in
        ' this language; NAME is then NULL and Name becomes empty.
        sql.AppendLine("  LEFT JOIN CODE_MST KBN ")
        sql.AppendLine("    ON KBN.CODE = GHS.KBN_CD ")
        ' The kind and language sit in the ON clause, not WHERE, so they only narrow the join and
        ' never drop GHS_KBN_MST rows.
        sql.AppendLine("   AND KBN.SYURUI = @SYURUI ")
        sql.AppendLine("   AND KBN.LANG_CD = @LANG_CD ")
        sql.AppendLine("WHERE GHS.CLASS_CD = @CLASS_CD ")
        ' HYOUJI gives display order; KBN_CD orders categories that share a display number.
        sql.AppendLine("ORDER BY GHS.HYOUJI, GHS.KBN_CD ")

        Dim param As New List(Of DbAccParameter)
        setParameter(param, "@SYURUI", SYURUI_GHS_KBN, NVarCharColumn)
        setParameter(param, "@LANG_CD", langCd, NVarCharColumn)
        setParameter(param, "@CLASS_CD", classCd, NVarCharColumn)

        Dim result As New List(Of GhsKbnMst)
        Dim reader As IEnumerator(Of IDataReader) = Nothing
        Try
            reader = _dbAcc.ExecuteSelectRead(sql.ToString, param).GetEnumerator
            Do While reader.MoveNext
                Dim data As New GhsKbnMst
                data.ClassCd = GetText(reader.Current, "CLASS_CD")
                data.KbnCd = GetText(reader.Current, "KBN_CD")
                ' The language comes from the argument, because KBN.LANG_CD is NULL for categories
                ' with no name.
                data.LangCd = langCd
                data.Name = GetText(reader.Current, "NAME")
                ' ParseInteger turns a NULL HYOUJI (empty text) into Nothing; text that is not an
                ' integer makes Integer.Parse throw.
                data.Hyouji = ParseInteger(GetText(reader.Current, "HYOUJI"))
                result.Add(data)
            Loop
        Finally
            If Not IsNothing(reader) Then
                reader.Dispose()
            End If
        End Try
        LogOutPut.ProcEndWrtLog()
        Return result
    End Function

    ''' <summary>
    ''' 画面のGHS分類コンボの区分一覧を取得する
    ''' </summary>
    ''' <param name="langCd">言語コード</param>
    ''' <param name="gmnCd">画面コード</param>
    ''' <param name="ctlId">コンボ名 (GMN_NAME_MST.CLASS_CD gives the class)</param>
    ''' <returns>区分一覧 (項目にGHS分類が無ければ空)</returns>
    Public Function GetGhsKbnList(ByVal langCd As String, ByVal gmnCd As String, ByVal ctlId As String) As List(Of GhsKbnMst)
        LogOutPut.ProcStartWrtLog()
        Dim classCd As String = String.Empty
        ' Searches only the items GetGhsClassList returns, that is those with a non-empty
        ' CLASS_CD; each call runs that query again.
        Dim item As GmnNameMst = ListManager.GetFirstListData(From gmn In GetGhsClassList(langCd, gmnCd) Where gmn.CtlId = ctlId)
        If Not IsNothing(item) Then
            classCd = item.ClassCd
        End If
        ' With no matching item classCd stays empty, so the query still runs and looks for
        ' CLASS_CD = '' rather than skipping the lookup.
        Dim result As List(Of GhsKbnMst) = GetGhsKbnList(langCd, classCd)
        LogOutPut.ProcEndWrtLog()
        Return result
    End Function
#End Region

#Region "出典 (SYUTEN_MST)"
    ''' <summary>
    ''' 全出典を取得する
    ''' </summary>
    ''' <param name="langCd">言語コード</param>
    Public Function GetSyutenListAll(ByVal langCd As String) As List(Of SyutenData)
        LogOutPut.ProcStartWrtLog()
        ' An empty where text adds only a blank line, so every source is returned; a new list is
        ' passed because ReadSyutenList adds @LANG_CD to it.
        Dim result As List(Of SyutenData) = ReadSyutenList(langCd, String.Empty, New List(Of DbAccParameter))
        LogOutPut.ProcEndWrtLog()
        Return result
    End Function

    ''' <summary>
    ''' ユーザー出典 (SYSTEM_FLAG &lt;&gt; 1) を取得する
    ''' </summary>
    ''' <param name="langCd">言語コード</param>
    Public Function GetSyutenListUser(ByVal langCd As String) As List(Of SyutenData)
        LogOutPut.ProcStartWrtLog()
        ' Fixed text and no parameters besides the language; a row whose SYSTEM_FLAG is NULL fails
        ' <> 1 under SQL's three-valued logic and is left out too.
        Dim result As List(Of SyutenData) = ReadSyutenList(langCd, "WHERE SYUTEN.SYSTEM_FLAG <> 1 ", New List(Of DbAccParameter))
        LogOutPut.ProcEndWrtLog()
        Return result
    End Function

    ''' <summary>
    ''' ユーザー出典と、物質がGHS分類を持つシステム出典を取得する (with their SystemFlag)
    ''' </summary>
    ''' <param name="langCd">言語コード</param>
    ''' <param name="bstNo">物質番号</param>
    Public Function GetSyutenSystemList(ByVal langCd As String, ByVal bstNo As String) As List(Of SyutenData)
        LogOutPut.ProcStartWrtLog()
        Dim param As New List(Of DbAccParameter)
        ' Only the subquery in the where text uses @BST_NO; ReadSyutenList appends @LANG_CD to the
        ' same list.
        setParameter(param, "@BST_NO", bstNo, NVarCharColumn)
        Dim result As List(Of SyutenData) = ReadSyutenList(langCd, _
            "WHERE SYUTEN.SYSTEM_FLAG <> 1 OR SYUTEN.SYUTEN_CD IN (SELECT GHS.SYUTEN_CD FROM BST_GHS_MST GHS WHERE GHS.BST_NO = @BST_NO) ", param)
        LogOutPut.ProcEndWrtLog()
        Return result
    End Function

    ''' <summary>
    ''' 名称から出典を取得する
    ''' </summary>
    ''' <param name="langCd">言語コード</param>
    ''' <param name="syutenName">出典名</param>
    ''' <returns>出典 (無ければ Nothing)</returns>
    Public Function GetSyutenInfo(ByVal langCd As String, ByVal syutenName As String) As SyutenData
        LogOutPut.ProcStartWrtLog()
        Dim param As New List(Of DbAccParameter)
        setParameter(param, "@SYUTEN_NAME", syutenName, NVarCharColumn)
        ' Filtering on NAM, the joined table, drops sources with no name in this language, so the
        ' LEFT JOIN acts as an inner join here.
        Dim result As SyutenData = ListManager.GetFirstListData(ReadSyutenList(langCd, "WHERE NAM.SYUTEN_NAME = @SYUTEN_NAME ", param))
        LogOutPut.ProcEndWrtLog()
        Return result
    End Function

    ''' <summary>
    ''' 物質のその出典のGHS分類の件数を取得する
    ''' </summary>
    ''' <param name="bstNo">物質番号</param>
    ''' <param name="syutenCd">出典コード</param>
    Public Function GetSyutenCount(ByVal bstNo As String, ByVal syutenCd As String) As Integer
        LogOutPut.ProcStartWrtLog()
        Dim sql As New StringBuilder
        ' COUNT(*) with no GROUP BY returns one row even when nothing matches, giving 0 for an
        ' unknown pair of substance and source.
        sql.AppendLine("SELECT COUNT(*) ")
        sql.AppendLine("FROM BST_GHS_MST ")
        sql.AppendLine("WHERE BST_NO = @BST_NO ")
        sql.AppendLine("  AND SYUTEN_CD = @SYUTEN_CD ")

        Dim param As New List(Of DbAccParameter)
        setParameter(param, "@BST_NO", bstNo, NVarCharColumn)
        setParameter(param, "@SYUTEN_CD", syutenCd, NVarCharColumn)

        Dim result As Integer = 0
        Dim reader As IEnumerator(Of IDataReader) = Nothing
        Try
            reader = _dbAcc.ExecuteSelectRead(sql.ToString, param).GetEnumerator
            If reader.MoveNext Then
                ' The count column has no name, so it is read by index 0 and parsed from its text
                ' form.
                result = Integer.Parse(GetText(reader.Current, 0))
            End If
        Finally
            If Not IsNothing(reader) Then
                reader.Dispose()
            End If
        End Try
        LogOutPut.ProcEndWrtLog()
        Return result
    End Function

    ''' <summary>
    ''' SYUTEN_MST と SYUTEN_NAME_MST を読む
    ''' </summary>
    Private Function ReadSyutenList(ByVal langCd As String, ByVal where As String, ByVal param As List(Of DbAccParameter)) As List(Of SyutenData)
        Dim sql As New StringBuilder
        sql.AppendLine("SELECT SYUTEN.SYUTEN_CD, NAM.SYUTEN_NAME, SYUTEN.SYSTEM_FLAG ")
        sql.AppendLine("FROM SYUTEN_MST SYUTEN ")
        sql.AppendLine("  LEFT JOIN SYUTEN_NAME_MST NAM ")
        sql.AppendLine("    ON NAM.SYUTEN_CD = SYUTEN.SYUTEN_CD ")
        sql.AppendLine("   AND NAM.LANG_CD = @LANG_CD ")
        ' The where text is placed raw between the join and ORDER BY, so it must be empty or a
        ' whole WHERE clause; the callers pass fixed text and carry values in param.
        sql.AppendLine(where)
        ' HYOUJI gives display order; SYUTEN_CD breaks ties.
        sql.AppendLine("ORDER BY SYUTEN.HYOUJI, SYUTEN.SYUTEN_CD ")
        ' Adds @LANG_CD to the caller's list, changing it; the public methods each pass a fresh
        ' list.
        setParameter(param, "@LANG_CD", langCd, NVarCharColumn)

        Dim result As New List(Of SyutenData)
        Dim reader As IEnumerator(Of IDataReader) = Nothing
        Try
            reader = _dbAcc.ExecuteSelectRead(sql.ToString, param).GetEnumerator
            Do While reader.MoveNext
                Dim data As New SyutenData
                data.SyutenCd = GetText(reader.Current, "SYUTEN_CD")
                ' Empty when the source has no name row in this language, because of the LEFT
                ' JOIN.
                data.SyutenName = GetText(reader.Current, "SYUTEN_NAME")
                ' A NULL flag gives Nothing through ParseInteger.
                data.SystemFlag = ParseInteger(GetText(reader.Current, "SYSTEM_FLAG"))
                result.Add(data)
            Loop
        Finally
            If Not IsNothing(reader) Then
                reader.Dispose()
            End If
        End Try
        Return result
    End Function
#End Region

#Region "ファイル項目名称 (FRM_NAME_MST)"
    ''' <summary>
    ''' ファイルの項目名称を取得する
    ''' </summary>
    ''' <param name="langCd">言語コード</param>
    ''' <param name="frmId">フォームID</param>
    ''' <param name="kbnId">区分ID</param>
    ''' <param name="grpId">グループID</param>
    ''' <returns>項目名称 (KMK_ID 順)</returns>
    Public Function GetFrmNameList(ByVal langCd As String, ByVal frmId As String, ByVal kbnId As String, ByVal grpId As String) As List(Of FrmNameInfo)
        LogOutPut.ProcStartWrtLog()
        Dim sql As New StringBuilder
        sql.AppendLine("SELECT KMK_ID, KMK_NAME ")
        sql.AppendLine("FROM FRM_NAME_MST ")
        sql.AppendLine("WHERE LANG_CD = @LANG_CD ")
        sql.AppendLine("  AND FRM_ID = @FRM_ID ")
        sql.AppendLine("  AND KBN_ID = @KBN_ID ")
        sql.AppendLine("  AND GRP_ID = @GRP_ID ")
        ' Rows come back in KMK_ID order for the given language, form, kind and group; no match
        ' gives an empty list, not Nothing.
        sql.AppendLine("ORDER BY KMK_ID ")

        Dim param As New List(Of DbAccParameter)
        setParameter(param, "@LANG_CD", langCd, NVarCharColumn)
        setParameter(param, "@FRM_ID", frmId, NVarCharColumn)
        setParameter(param, "@KBN_ID", kbnId, NVarCharColumn)
        setParameter(param, "@GRP_ID", grpId, NVarCharColumn)

        Dim result As New List(Of FrmNameInfo)
        Dim reader As IEnumerator(Of IDataReader) = Nothing
        Try
            ' Same read pattern as the other methods: the enumerator is disposed in Finally so the
            ' reader closes even when a read fails.
            reader = _dbAcc.ExecuteSelectRead(sql.ToString, param).GetEnumerator
            Do While reader.MoveNext
                Dim data As New FrmNameInfo
                data.kmkId = GetText(reader.Current, "KMK_ID")
                data.kmkName = GetText(reader.Current, "KMK_NAME")
                result.Add(data)
            Loop
        Finally
            If Not IsNothing(reader) Then
                reader.Dispose()
            End If
        End Try
        LogOutPut.ProcEndWrtLog()
        Return result
    End Function
#End Region

End Class
