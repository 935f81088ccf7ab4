' Inserts a product's records into a set of SIHN_* tables and moves the stored maximum product
' number forward in MANAGEMENT_NUMBER_MST. Each table has a worker method that takes a product
' number and a typed list and runs one parameterized INSERT per list element. Thin overloads take
' the screen info objects, pull out the product number and the matching list, and forward both to
' that worker. The TSV-typed overloads fill the same tables from their own info types. Every
' insert stamps INS_DATE and UPD_DATE from NowSystemDate, so the caller sets it first;
' TargetTableMode decides whether most statements hit the _MST or the _TBL table.
Imports Common
Imports InfoInterface
Imports System.Text

''' <summary>
''' Members used here but not declared here (setParameter, ParsText, ParseDecimal, ParseInteger, the
''' column-type values, TargetTableMode and ScreenParameter) come from the base class or the
''' imported namespaces. The class's only own state is the timestamp below.
''' </summary>
Public Class ProductInsert
    Inherits DataController

    '----------------------------------------------------------------------
    '	変数定義
    '----------------------------------------------------------------------
    '現在のシステム日時
    Private _nowSystemDate As Date                              '現在のシステム日時
    '----------------------------------------------------------------------
    '	プロパティ
    '----------------------------------------------------------------------
    ''' <summary>
    ''' 現在のシステム日時
    ''' </summary>
    Public Property NowSystemDate() As Date
        Get
            ' Every method writes this value to UPD_DATE, and every insert also writes it to
            ' INS_DATE. Nothing in this class sets it, so a caller that never assigns it gets the
            ' Date default of 1 January 0001, midnight, in those columns.
            Return _nowSystemDate
        End Get
        Set(value As Date)
            ' No method here reads the clock, so setting this once before a save run gives every
            ' row from that run the same INS_DATE and UPD_DATE.
            _nowSystemDate = value
        End Set
    End Property


    ''' <summary>
    ''' Advances MAX_PROD_NO to prodNo only when that moves it forward, and only in rows whose
    ''' current value is already eleven digits. The statement has no other key filter, so it applies
    ''' to every row that passes both conditions.
    ''' </summary>
    Public Sub UpdateTransaction(prodNo As String)

        Dim sql As New StringBuilder

        '新規登録用管理マスタ
        sql.Append("UPDATE MANAGEMENT_NUMBER_MST ")
        ' MAX_PROD_NO and UPD_DATE are written together, so UPD_DATE changes only on rows whose
        ' number actually advanced.
        sql.Append("SET ")
        sql.Append("  MAX_PROD_NO = @MAX_PROD_NO ")
        sql.Append("  , UPD_DATE = @UPD_DATE ")
        sql.Append("WHERE ")
        ' The pattern has no wildcard, so the whole stored value must be exactly eleven characters
        ' and each one a digit. A row holding a shorter, longer or non-numeric value is left
        ' unchanged.
        sql.Append("  MAX_PROD_NO LIKE '[0-9][0-9][0-9][0-9][0-9][0-9][0-9][0-9][0-9][0-9][0-9]' ")
        ' Both sides are strings, because the parameter is bound as NVarChar below. For two
        ' eleven-digit strings, text order equals numeric order. Example: stored 00000000123 and
        ' prodNo 00000000124 gives an update, while prodNo 00000000100 leaves the row alone, so
        ' the value never moves backwards.
        sql.Append("  AND MAX_PROD_NO < @MAX_PROD_NO ")

        Dim param As New List(Of DbAccParameter)
        setParameter(param, "@MAX_PROD_NO", prodNo, NVarCharColumn)
        setParameter(param, "@UPD_DATE", NowSystemDate, DateTimeColumn)

        ' Unlike the inserts, this statement ignores TargetTableMode. The result of Execute is
        ' discarded, so a call that matches no row signals nothing to the caller.
        ScreenParameter.DbAcc.Execute(sql.ToString, param)

    End Sub

#Region "検収"
    ''' <summary>
    ''' 検収情報登録
    ''' </summary>
    ''' <param name="info">検収情報インタフェース</param>
    ''' <remarks></remarks>
    Public Sub InsertSihnKhn(info As GmnSihnInfo)

        ' Writes one SIHN_KHN row for the product from the screen info, including
        ' KOKUREN_NO_RENBN. Text fields pass through ParsText and numeric fields through
        ' ParseDecimal or ParseInteger before binding.
        Dim sql As New StringBuilder

        sql.Append("INSERT ")
        sql.Append("INTO SIHN_KHN_MST( ")
        sql.Append("  PROD_NO ")
        sql.Append("  , USER_NO ")
        sql.Append("  , KOKUREN_NO ")
        sql.Append("  , KOKUREN_NO_RENBN ")
        sql.Append("  , BURIJYOTAI_CD ")
        sql.Append("  , INKATEN ")
        sql.Append("  , SHORYUTEN ")
        sql.Append("  , DONENSEIRITU ")
        sql.Append("  , INS_DATE ")
        sql.Append("  , UPD_DATE ")
        sql.Append(") ")
        sql.Append("VALUES ( ")
        sql.Append("  @PROD_NO ")
        sql.Append("  , @USER_NO ")
        sql.Append("  , @KOKUREN_NO ")
        sql.Append("  , @KOKUREN_NO_RENBN ")
        sql.Append("  , @BURIJYOTAI_CD ")
        sql.Append("  , @INKATEN ")
        sql.Append("  , @SHORYUTEN ")
        sql.Append("  , @DONENSEIRITU ")
        sql.Append("  , @INS_DATE ")
        sql.Append("  , @UPD_DATE ")
        sql.Append(") ")

        ' The statement is plain text, so snapshot mode is chosen by swapping the table name
        ' inside it. StringBuilder.Replace changes every occurrence, and the name appears only
        ' once here.
        If TargetTableMode = TargetTable.SnapShot Then
            sql.Replace("SIHN_KHN_MST", "SIHN_KHN_TBL")
        End If

        Dim param As New List(Of DbAccParameter)
        ' prodNo is bound as received, without ParsText, unlike the other text fields of this row.
        setParameter(param, "@PROD_NO", info.prodNo, NVarCharColumn)
        setParameter(param, "@USER_NO", ParsText(info.usetNo), NVarCharColumn)
        setParameter(param, "@KOKUREN_NO", ParsText(info.kokurenNo), NVarCharColumn)
        ' KOKUREN_NO_RENBN is filled from info.kokurenNoId, converted to an integer column.
        setParameter(param, "@KOKUREN_NO_RENBN", ParseInteger(info.kokurenNoId), IntColumn)
        setParameter(param, "@BURIJYOTAI_CD", ParsText(info.buturiJyotai), NVarCharColumn)
        setParameter(param, "@INKATEN", ParseDecimal(info.inkaTen), DecimalColumn)
        setParameter(param, "@SHORYUTEN", ParseDecimal(info.syoryuTen), DecimalColumn)
        setParameter(param, "@DONENSEIRITU", ParseDecimal(info.donenSeiritu), DecimalColumn)
        ' Both date columns take the same shared timestamp, so a freshly inserted row has INS_DATE
        ' equal to UPD_DATE.
        setParameter(param, "@INS_DATE", NowSystemDate, DateTimeColumn)
        setParameter(param, "@UPD_DATE", NowSystemDate, DateTimeColumn)

        ScreenParameter.DbAcc.Execute(sql.ToString, param)

    End Sub

    ''' <summary>
    ''' 試作品名称情報登録
    ''' </summary>
    ''' <param name="info">検収情報インタフェース</param>
    ''' <param name="lang">言語コード</param>
    ''' <remarks></remarks>
    Public Sub InsertSihnName(info As GmnSihnInfo, lang As String)

        ' Writes one name row for the product in the given language. Calling it once per language
        ' code yields one row per language for the same PROD_NO.
        Dim sql As New StringBuilder

        sql.Append("INSERT ")
        sql.Append("INTO SIHN_NAME_MST( ")
        sql.Append("  LANG_CD ")
        sql.Append("  , PROD_NO ")
        sql.Append("  , PROD_NAME ")
        sql.Append("  , BIKOU ")
        sql.Append("  , INS_DATE ")
        sql.Append("  , UPD_DATE ")
        sql.Append(") ")
        sql.Append("VALUES ( ")
        sql.Append("  @LANG_CD ")
        sql.Append("  , @PROD_NO ")
        sql.Append("  , @PROD_NAME ")
        sql.Append("  , @BIKOU ")
        sql.Append("  , @INS_DATE ")
        sql.Append("  , @UPD_DATE ")
        sql.Append(") ")

        ' This follows the same snapshot swap as the other screen-side inserts, from SIHN_NAME_MST
        ' to SIHN_NAME_TBL.
        If TargetTableMode = TargetTable.SnapShot Then
            sql.Replace("SIHN_NAME_MST", "SIHN_NAME_TBL")
        End If

        Dim param As New List(Of DbAccParameter)
        ' The language code comes from the argument, not from info, and is bound as received.
        setParameter(param, "@LANG_CD", lang, NVarCharColumn)
        setParameter(param, "@PROD_NO", info.prodNo, NVarCharColumn)
        setParameter(param, "@PROD_NAME", ParsText(info.prodName), NVarCharColumn)
        setParameter(param, "@BIKOU", ParsText(info.bikou), NVarCharColumn)
        setParameter(param, "@INS_DATE", NowSystemDate, DateTimeColumn)
        setParameter(param, "@UPD_DATE", NowSystemDate, DateTimeColumn)

        ScreenParameter.DbAcc.Execute(sql.ToString, param)

    End Sub
#End Region

#Region "検収"

    ''' <summary>
    ''' This TSV overload fills SIHN_KHN without the KOKUREN_NO_RENBN column, so this statement
    ''' supplies no value for it. It has no snapshot check, so it always writes to SIHN_KHN_MST
    ''' whatever TargetTableMode is.
    ''' </summary>
    Public Sub InsertSihnKhn(info As TsvShnKhnInfo)

        Dim sql As New StringBuilder

        sql.Append("INSERT ")
        sql.Append("INTO SIHN_KHN_MST( ")
        sql.Append("  PROD_NO ")
        sql.Append("  , USER_NO ")
        sql.Append("  , KOKUREN_NO ")
        sql.Append("  , BURIJYOTAI_CD ")
        sql.Append("  , INKATEN ")
        sql.Append("  , SHORYUTEN ")
        sql.Append("  , DONENSEIRITU ")
        sql.Append("  , INS_DATE ")
        sql.Append("  , UPD_DATE ")
        sql.Append(") ")
        sql.Append("VALUES ( ")
        sql.Append("  @PROD_NO ")
        sql.Append("  , @USER_NO ")
        sql.Append("  , @KOKUREN_NO ")
        sql.Append("  , @BURIJYOTAI_CD ")
        sql.Append("  , @INKATEN ")
        sql.Append("  , @SHORYUTEN ")
        sql.Append("  , @DONENSEIRITU ")
        sql.Append("  , @INS_DATE ")
        sql.Append("  , @UPD_DATE ")
        sql.Append(") ")

        Dim param As New List(Of DbAccParameter)
        ' Field names differ from the screen overload (userNo, burijyotai, inkaten and so on), but
        ' each maps to the same column with the same conversion.
        setParameter(param, "@PROD_NO", info.prodNo, NVarCharColumn)
        setParameter(param, "@USER_NO", ParsText(info.userNo), NVarCharColumn)
        setParameter(param, "@KOKUREN_NO", ParsText(info.kokurenNo), NVarCharColumn)
        setParameter(param, "@BURIJYOTAI_CD", ParsText(info.burijyotai), NVarCharColumn)
        setParameter(param, "@INKATEN", ParseDecimal(info.inkaten), DecimalColumn)
        setParameter(param, "@SHORYUTEN", ParseDecimal(info.shoryuten), DecimalColumn)
        setParameter(param, "@DONENSEIRITU", ParseDecimal(info.donenseiritu), DecimalColumn)
        setParameter(param, "@INS_DATE", NowSystemDate, DateTimeColumn)
        setParameter(param, "@UPD_DATE", NowSystemDate, DateTimeColumn)

        ScreenParameter.DbAcc.Execute(sql.ToString, param)


    End Sub

    ''' <summary>
    ''' This TSV name insert has no snapshot check, so it always targets SIHN_NAME_MST. Its columns
    ''' and conversions otherwise match the screen overload.
    ''' </summary>
    Public Sub InsertSihnName(info As TsvShnKhnInfo, lang As String)

        Dim sql As New StringBuilder

        sql.Append("INSERT ")
        sql.Append("INTO SIHN_NAME_MST( ")
        sql.Append("  LANG_CD ")
        sql.Append("  , PROD_NO ")
        sql.Append("  , PROD_NAME ")
        sql.Append("  , BIKOU ")
        sql.Append("  , INS_DATE ")
        sql.Append("  , UPD_DATE ")
        sql.Append(") ")
        sql.Append("VALUES ( ")
        sql.Append("  @LANG_CD ")
        sql.Append("  , @PROD_NO ")
        sql.Append("  , @PROD_NAME ")
        sql.Append("  , @BIKOU ")
        sql.Append("  , @INS_DATE ")
        sql.Append("  , @UPD_DATE ")
        sql.Append(") ")

        Dim param As New List(Of DbAccParameter)
        setParameter(param, "@LANG_CD", lang, NVarCharColumn)
        setParameter(param, "@PROD_NO", info.prodNo, NVarCharColumn)
        setParameter(param, "@PROD_NAME", ParsText(info.prodName), NVarCharColumn)
        setParameter(param, "@BIKOU", ParsText(info.bikou), NVarCharColumn)
        setParameter(param, "@INS_DATE", NowSystemDate, DateTimeColumn)
        setParameter(param, "@UPD_DATE", NowSystemDate, DateTimeColumn)

        ScreenParameter.DbAcc.Execute(sql.ToString, param)

    End Sub

#End Region

#Region "成分"

    ''' <summary>
    ''' ToList builds a new list from soseiJoho, so the worker iterates a separate list object. The
    ''' product number comes from the header info, not from the rows.
    ''' </summary>
    Public Sub InsertSihnSsiInfo(sihnInfo As GmnSihnInfo, sihnSsiInfo As GmnSihnSsiInfo)

        Dim list As List(Of GmnSihnSsiInfo.SsiInfo) = sihnSsiInfo.soseiJoho.ToList

        InsertSihnSsi(sihnInfo.prodNo, list)

    End Sub

    ''' <summary>
    ''' The SQL text is built once and reused for every element. Only the parameter values change
    ''' per row.
    ''' </summary>
    Public Sub InsertSihnSsi(prodNo As String, list As List(Of GmnSihnSsiInfo.SsiInfo))

        Dim sql As New StringBuilder

        sql.Append("INSERT ")
        sql.Append("INTO SIHN_SSI_MST( ")
        sql.Append("  PROD_NO ")
        sql.Append("  , BST_NO ")
        sql.Append("  , SYUTEN_CD ")
        sql.Append("  , GANYU_RITU ")
        sql.Append("  , KANZAN_RITU ")
        sql.Append("  , INS_DATE ")
        sql.Append("  , UPD_DATE ")
        sql.Append(") ")
        sql.Append("VALUES ( ")
        sql.Append("  @PROD_NO ")
        sql.Append("  , @BST_NO ")
        sql.Append("  , @SYUTEN_CD ")
        sql.Append("  , @GANYU_RITU ")
        sql.Append("  , @KANZAN_RITU ")
        sql.Append("  , @INS_DATE ")
        sql.Append("  , @UPD_DATE ")
        sql.Append(") ")

        ' The swap happens before the loop, so every row in one call goes to the same table.
        If TargetTableMode = TargetTable.SnapShot Then
            sql.Replace("SIHN_SSI_MST", "SIHN_SSI_TBL")
        End If

        Dim param As List(Of DbAccParameter)
        ' An empty list executes no statement. Each element becomes its own INSERT, so a failure
        ' part way through comes after earlier rows were already sent.
        For Each data As GmnSihnSsiInfo.SsiInfo In list

            ' A new parameter list for each row keeps one row's values from being carried into the
            ' next Execute.
            param = New List(Of DbAccParameter)
            setParameter(param, "@PROD_NO", prodNo, NVarCharColumn)
            ' BstNo and Syuten are bound as received, while the two rates pass through
            ' ParseDecimal.
            setParameter(param, "@BST_NO", data.BstNo, NVarCharColumn)
            setParameter(param, "@SYUTEN_CD", data.Syuten, NVarCharColumn)
            setParameter(param, "@GANYU_RITU", ParseDecimal(data.GanyuRitu), DecimalColumn)
            setParameter(param, "@KANZAN_RITU", ParseDecimal(data.KanzanRitu), DecimalColumn)
            setParameter(param, "@INS_DATE", NowSystemDate, DateTimeColumn)
            setParameter(param, "@UPD_DATE", NowSystemDate, DateTimeColumn)

            ScreenParameter.DbAcc.Execute(sql.ToString, param)

        Next

    End Sub

    ''' <summary>
    ''' The TSV composition insert has no snapshot check and always writes to SIHN_SSI_MST.
    ''' </summary>
    Public Sub InsertSihnSsi(prodNo As String, list As List(Of TsvShnSsiInfo))

        Dim sql As New StringBuilder

        sql.Append("INSERT ")
        sql.Append("INTO SIHN_SSI_MST( ")
        sql.Append("  PROD_NO ")
        sql.Append("  , BST_NO ")
        sql.Append("  , SYUTEN_CD ")
        sql.Append("  , GANYU_RITU ")
        sql.Append("  , KANZAN_RITU ")
        sql.Append("  , INS_DATE ")
        sql.Append("  , UPD_DATE ")
        sql.Append(") ")
        sql.Append("VALUES ( ")
        sql.Append("  @PROD_NO ")
        sql.Append("  , @BST_NO ")
        sql.Append("  , @SYUTEN_CD ")
        sql.Append("  , @GANYU_RITU ")
        sql.Append("  , @KANZAN_RITU ")
        sql.Append("  , @INS_DATE ")
        sql.Append("  , @UPD_DATE ")
        sql.Append(") ")

        Dim param As List(Of DbAccParameter)
        For Each data As TsvShnSsiInfo In list

            param = New List(Of DbAccParameter)
            setParameter(param, "@PROD_NO", prodNo, NVarCharColumn)
            setParameter(param, "@BST_NO", data.bstNo, NVarCharColumn)
            ' SYUTEN_CD is filled from syutenName here, where the screen overload uses Syuten.
            setParameter(param, "@SYUTEN_CD", data.syutenName, NVarCharColumn)
            setParameter(param, "@GANYU_RITU", ParseDecimal(data.ganyuRitu), DecimalColumn)
            '管理可能物質変換画面からは↑の項目しか来ないため未記入の場合は何を入れても
            '問題ない
            setParameter(param, "@KANZAN_RITU", ParseDecimal("0"), DecimalColumn)
            setParameter(param, "@INS_DATE", NowSystemDate, DateTimeColumn)
            setParameter(param, "@UPD_DATE", NowSystemDate, DateTimeColumn)

            ScreenParameter.DbAcc.Execute(sql.ToString, param)

        Next

    End Sub
#End Region

#Region "GHS"
    ''' <summary>
    ''' Unpacks the product number and the ghsInf rows (copied by ToList) and forwards the language
    ''' code to the worker unchanged.
    ''' </summary>
    Public Sub InsertSihnGhs(sihnInfo As GmnSihnInfo, sihnGhsInfo As GmnSihnGhsInfo, lang As String)

        Dim list As List(Of GmnSihnGhsInfo.SihnGhsInfo) = sihnGhsInfo.ghsInf.ToList

        InsertSihnGhs(sihnInfo.prodNo, list, lang)

    End Sub

    ''' <summary>
    ''' Unpacks the product number and the knkyoInf rows (copied by ToList) and forwards the
    ''' language code to the worker.
    ''' </summary>
    Public Sub InsertSihnKnkyo(sihnInfo As GmnSihnInfo, sihnGhsInfo As GmnSihnGhsInfo, lang As String)

        Dim list As List(Of GmnSihnGhsInfo.SihnKnkyoInfo) = sihnGhsInfo.knkyoInf.ToList

        InsertSihnKnkyo(sihnInfo.prodNo, list, lang)

    End Sub

    ''' <summary>
    ''' Unpacks the product number and the ghsThzInf rows (copied by ToList). This path takes no
    ''' language code.
    ''' </summary>
    Public Sub InsertSihnThz(sihnInfo As GmnSihnInfo, sihnGhsInfo As GmnSihnGhsInfo)

        Dim list As List(Of GmnSihnGhsInfo.SihnThzInfo) = sihnGhsInfo.ghsThzInf.ToList

        InsertSihnThz(sihnInfo.prodNo, list)

    End Sub


    ''' <summary>
    ''' Inserts one SIHN_GHS row per element, keyed by product, BNRI_COUNTRY_CD and CLASS_CD, with
    ''' KBN_CD taken from the element. The bound columns include no language column.
    ''' </summary>
    Public Sub InsertSihnGhs(prodNo As String, list As List(Of GmnSihnGhsInfo.SihnGhsInfo), lang As String)

        Dim sql As New StringBuilder

        sql.Append("INSERT ")
        sql.Append("INTO SIHN_GHS_MST( ")
        sql.Append("  PROD_NO ")
        sql.Append("  , BNRI_COUNTRY_CD ")
        sql.Append("  , CLASS_CD ")
        sql.Append("  , KBN_CD ")
        sql.Append("  , INS_DATE ")
        sql.Append("  , UPD_DATE ")
        sql.Append(") ")
        sql.Append("VALUES ( ")
        sql.Append("  @PROD_NO ")
        sql.Append("  , @BNRI_COUNTRY_CD ")
        sql.Append("  , @CLASS_CD ")
        sql.Append("  , @KBN_CD ")
        sql.Append("  , @INS_DATE ")
        sql.Append("  , @UPD_DATE ")
        sql.Append(") ")

        ' The swap happens once, before the loop, so every row of the call lands in the same
        ' table.
        If TargetTableMode = TargetTable.SnapShot Then
            sql.Replace("SIHN_GHS_MST", "SIHN_GHS_TBL")
        End If

        Dim param As List(Of DbAccParameter)
        For Each data As GmnSihnGhsInfo.SihnGhsInfo In list

            param = New List(Of DbAccParameter)
            setParameter(param, "@PROD_NO", prodNo, NVarCharColumn)
            ' All three codes are bound as received from the element, with no ParsText conversion.
            setParameter(param, "@BNRI_COUNTRY_CD", data.bnriCountryCd, NVarCharColumn)
            setParameter(param, "@CLASS_CD", data.classCd, NVarCharColumn)
            setParameter(param, "@KBN_CD", data.kbnCd, NVarCharColumn)
            setParameter(param, "@INS_DATE", NowSystemDate, DateTimeColumn)
            setParameter(param, "@UPD_DATE", NowSystemDate, DateTimeColumn)

            ScreenParameter.DbAcc.Execute(sql.ToString, param)

        Next

    End Sub

    ''' <summary>
    ''' Inserts one SIHN_KNKYO row per element, each with the given language, product,
    ''' BNRI_COUNTRY_CD and CLASS_CD. KONKYO_NAIYO is passed through ParsText.
    ''' </summary>
    Public Sub InsertSihnKnkyo(prodNo As String, list As List(Of GmnSihnGhsInfo.SihnKnkyoInfo), lang As String)

        Dim sql As New StringBuilder

        sql.Append("INSERT ")
        sql.Append("INTO SIHN_KNKYO_MST( ")
        sql.Append("  LANG_CD ")
        sql.Append("  , PROD_NO ")
        sql.Append("  , BNRI_COUNTRY_CD ")
        sql.Append("  , CLASS_CD ")
        sql.Append("  , KONKYO_NAIYO ")
        sql.Append("  , INS_DATE ")
        sql.Append("  , UPD_DATE ")
        sql.Append(") ")
        sql.Append("VALUES ( ")
        sql.Append("  @LANG_CD ")
        sql.Append("  , @PROD_NO ")
        sql.Append("  , @BNRI_COUNTRY_CD ")
        sql.Append("  , @CLASS_CD ")
        sql.Append("  , @KONKYO_NAIYO ")
        sql.Append("  , @INS_DATE ")
        sql.Append("  , @UPD_DATE ")
        sql.Append(") ")

        If TargetTableMode = TargetTable.SnapShot Then
            sql.Replace("SIHN_KNKYO_MST", "SIHN_KNKYO_TBL")
        End If

        Dim param As List(Of DbAccParameter)
        For Each data As GmnSihnGhsInfo.SihnKnkyoInfo In list

            param = New List(Of DbAccParameter)
            ' Every row in one call gets the same LANG_CD, so several languages need one call
            ' each.
            setParameter(param, "@LANG_CD", lang, NVarCharColumn)
            setParameter(param, "@PROD_NO", prodNo, NVarCharColumn)
            setParameter(param, "@BNRI_COUNTRY_CD", data.bnriCountryCd, NVarCharColumn)
            setParameter(param, "@CLASS_CD", data.classCd, NVarCharColumn)
            setParameter(param, "@KONKYO_NAIYO", ParsText(data.konkyoNaiyo), NVarCharColumn)
            setParameter(param, "@INS_DATE", NowSystemDate, DateTimeColumn)
            setParameter(param, "@UPD_DATE", NowSystemDate, DateTimeColumn)

            ScreenParameter.DbAcc.Execute(sql.ToString, param)

        Next

    End Sub

    ''' <summary>
    ''' Inserts one SIHN_THZ row per element. TH_KBN and RENBAN go through ParseInteger into integer
    ''' columns, and the three codes go through ParsText.
    ''' </summary>
    Public Sub InsertSihnThz(prodNo As String, list As List(Of GmnSihnGhsInfo.SihnThzInfo))

        Dim sql As New StringBuilder

        sql.Append("INSERT ")
        sql.Append("INTO SIHN_THZ_MST( ")
        sql.Append("  PROD_NO ")
        sql.Append("  , BNRI_COUNTRY_CD ")
        sql.Append("  , TH_KBN ")
        sql.Append("  , RENBAN ")
        sql.Append("  , KBN_CD ")
        sql.Append("  , ZOUKI_CD ")
        sql.Append("  , KEIRO_CD ")
        sql.Append("  , INS_DATE ")
        sql.Append("  , UPD_DATE ")
        sql.Append(") ")
        sql.Append("VALUES ( ")
        sql.Append("  @PROD_NO ")
        sql.Append("  , @BNRI_COUNTRY_CD ")
        sql.Append("  , @TH_KBN ")
        sql.Append("  , @RENBAN ")
        sql.Append("  , @KBN_CD ")
        sql.Append("  , @ZOUKI_CD ")
        sql.Append("  , @KEIRO_CD ")
        sql.Append("  , @INS_DATE ")
        sql.Append("  , @UPD_DATE ")
        sql.Append(") ")

        If TargetTableMode = TargetTable.SnapShot Then
            sql.Replace("SIHN_THZ_MST", "SIHN_THZ_TBL")
        End If

        Dim param As List(Of DbAccParameter)
        For Each data As GmnSihnGhsInfo.SihnThzInfo In list

            param = New List(Of DbAccParameter)
            ' PROD_NO's column type is given here by the enum member itself rather than through
            ' NVarCharColumn.
            setParameter(param, "@PROD_NO", prodNo, DbAccParameter.DbColumnType.NVarChar)
            setParameter(param, "@BNRI_COUNTRY_CD", data.bnriCountryCd, NVarCharColumn)
            ' TH_KBN and RENBAN are both integer columns, converted from the element's fields.
            setParameter(param, "@TH_KBN", ParseInteger(data.thKbn), IntColumn)
            setParameter(param, "@RENBAN", ParseInteger(data.renban), IntColumn)
            setParameter(param, "@KBN_CD", ParsText(data.kbnCd), NVarCharColumn)
            setParameter(param, "@ZOUKI_CD", ParsText(data.zoukiCd), NVarCharColumn)
            setParameter(param, "@KEIRO_CD", ParsText(data.keiroCd), NVarCharColumn)
            setParameter(param, "@INS_DATE", NowSystemDate, DateTimeColumn)
            setParameter(param, "@UPD_DATE", NowSystemDate, DateTimeColumn)

            ScreenParameter.DbAcc.Execute(sql.ToString, param)

        Next

    End Sub

#End Region

#Region "ラベル"

    ''' <summary>
    ''' Passes sihnLabelCommonInf straight through without ToList, so the worker iterates the
    ''' caller's own list object.
    ''' </summary>
    Public Sub InsertSihnLabelCommon(sihnInfo As GmnSihnInfo, sihnLabelInfo As GmnSihnLabelInfo)

        InsertSihnLabelCommon(sihnInfo.prodNo, sihnLabelInfo.sihnLabelCommonInf)

    End Sub

    ''' <summary>
    ''' Inserts one SIHN_LABEL_COMMON row per element, with an attention word, nine symbol slots and
    ''' an integer ATTENTION_LEVEL.
    ''' </summary>
    Public Sub InsertSihnLabelCommon(prodNo As String, list As List(Of GmnSihnLabelInfo.SihnLabelCommon))

        Dim sql As New StringBuilder

        sql.Append("INSERT ")
        sql.Append("INTO SIHN_LABEL_COMMON_MST( ")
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
        sql.Append("  , INS_DATE ")
        sql.Append("  , UPD_DATE ")
        sql.Append(") ")
        sql.Append("VALUES ( ")
        sql.Append("  @PROD_NO ")
        sql.Append("  , @BNRI_COUNTRY_CD ")
        sql.Append("  , @ATTENTION_WORD_CD ")
        sql.Append("  , @SYMBOL_CD1 ")
        sql.Append("  , @SYMBOL_CD2 ")
        sql.Append("  , @SYMBOL_CD3 ")
        sql.Append("  , @SYMBOL_CD4 ")
        sql.Append("  , @SYMBOL_CD5 ")
        sql.Append("  , @SYMBOL_CD6 ")
        sql.Append("  , @SYMBOL_CD7 ")
        sql.Append("  , @SYMBOL_CD8 ")
        sql.Append("  , @SYMBOL_CD9 ")
        sql.Append("  , @ATTENTION_LEVEL ")
        sql.Append("  , @INS_DATE ")
        sql.Append("  , @UPD_DATE ")
        sql.Append(") ")

        If TargetTableMode = TargetTable.SnapShot Then
            sql.Replace("SIHN_LABEL_COMMON_MST", "SIHN_LABEL_COMMON_TBL")
        End If

        Dim param As List(Of DbAccParameter)
        ' An empty list runs no statement. Each element is sent as its own INSERT with fresh
        ' parameters.
        For Each data As GmnSihnLabelInfo.SihnLabelCommon In list

            param = New List(Of DbAccParameter)
            setParameter(param, "@PROD_NO", prodNo, NVarCharColumn)
            setParameter(param, "@BNRI_COUNTRY_CD", data.bnriCountryCd, NVarCharColumn)
            setParameter(param, "@ATTENTION_WORD_CD", ParsText(data.attentionWordCd), NVarCharColumn)
            ' SYMBOL_CD1 to SYMBOL_CD9 are nine fixed columns filled in order from symbolCd1 to
            ' symbolCd9, each through ParsText.
            setParameter(param, "@SYMBOL_CD1", ParsText(data.symbolCd1), NVarCharColumn)
            setParameter(param, "@SYMBOL_CD2", ParsText(data.symbolCd2), NVarCharColumn)
            setParameter(param, "@SYMBOL_CD3", ParsText(data.symbolCd3), NVarCharColumn)
            setParameter(param, "@SYMBOL_CD4", ParsText(data.symbolCd4), NVarCharColumn)
            setParameter(param, "@SYMBOL_CD5", ParsText(data.symbolCd5), NVarCharColumn)
            setParameter(param, "@SYMBOL_CD6", ParsText(data.symbolCd6), NVarCharColumn)
            setParameter(param, "@SYMBOL_CD7", ParsText(data.symbolCd7), NVarCharColumn)
            setParameter(param, "@SYMBOL_CD8", ParsText(data.symbolCd8), NVarCharColumn)
            setParameter(param, "@SYMBOL_CD9", ParsText(data.symbolCd9), NVarCharColumn)
            ' ATTENTION_LEVEL is the only integer column in this table and is converted with
            ' ParseInteger.
            setParameter(param, "@ATTENTION_LEVEL", ParseInteger(data.attentionLevel), IntColumn)
            setParameter(param, "@INS_DATE", NowSystemDate, DateTimeColumn)
            setParameter(param, "@UPD_DATE", NowSystemDate, DateTimeColumn)

            ScreenParameter.DbAcc.Execute(sql.ToString, param)

        Next

    End Sub

    ''' <summary>
    ''' Forwards the product number and sihnLabelHzardInf unchanged to the worker, with no copy.
    ''' </summary>
    Public Sub InsertSihnLabelHzard(sihnInfo As GmnSihnInfo, sihnLabelInfo As GmnSihnLabelInfo)

        InsertSihnLabelHzard(sihnInfo.prodNo, sihnLabelInfo.sihnLabelHzardInf)

    End Sub

    ''' <summary>
    ''' Inserts one SIHN_LABEL_HZARD row per element, one row per hazard code for each
    ''' BNRI_COUNTRY_CD.
    ''' </summary>
    Public Sub InsertSihnLabelHzard(prodNo As String, list As List(Of GmnSihnLabelInfo.SihnLabelHzard))

        Dim sql As New StringBuilder

        sql.Append("INSERT ")
        sql.Append("INTO SIHN_LABEL_HZARD_MST( ")
        sql.Append("  PROD_NO ")
        sql.Append("  , BNRI_COUNTRY_CD ")
        sql.Append("  , HAZARD_CD ")
        sql.Append("  , INS_DATE ")
        sql.Append("  , UPD_DATE ")
        sql.Append(") ")
        sql.Append("VALUES ( ")
        sql.Append("  @PROD_NO ")
        sql.Append("  , @BNRI_COUNTRY_CD ")
        sql.Append("  , @HAZARD_CD ")
        sql.Append("  , @INS_DATE ")
        sql.Append("  , @UPD_DATE ")
        sql.Append(") ")

        If TargetTableMode = TargetTable.SnapShot Then
            sql.Replace("SIHN_LABEL_HZARD_MST", "SIHN_LABEL_HZARD_TBL")
        End If

        Dim param As List(Of DbAccParameter)
        For Each data As GmnSihnLabelInfo.SihnLabelHzard In list

            param = New List(Of DbAccParameter)
            setParameter(param, "@PROD_NO", prodNo, NVarCharColumn)
            setParameter(param, "@BNRI_COUNTRY_CD", data.bnriCountryCd, NVarCharColumn)
            ' The hazard code is bound as received, with no ParsText conversion.
            setParameter(param, "@HAZARD_CD", data.hazardCd, NVarCharColumn)
            setParameter(param, "@INS_DATE", NowSystemDate, DateTimeColumn)
            setParameter(param, "@UPD_DATE", NowSystemDate, DateTimeColumn)

            ScreenParameter.DbAcc.Execute(sql.ToString, param)

        Next

    End Sub

    ''' <summary>
    ''' Forwards the product number and sihnLabelAttentionInf unchanged to the worker, with no copy.
    ''' </summary>
    Public Sub InsertSihnLabelAttention(sihnInfo As GmnSihnInfo, sihnLabelInfo As GmnSihnLabelInfo)

        InsertSihnLabelAttention(sihnInfo.prodNo, sihnLabelInfo.sihnLabelAttentionInf)

    End Sub

    ''' <summary>
    ''' Inserts one SIHN_LABEL_ATTENTION row per element, keyed by product, BNRI_COUNTRY_CD,
    ''' ATTENTION_KBN and ATTENTION_CD.
    ''' </summary>
    Public Sub InsertSihnLabelAttention(prodNo As String, list As List(Of GmnSihnLabelInfo.SihnLabelAttention))

        Dim sql As New StringBuilder

        sql.Append("INSERT ")
        sql.Append("INTO SIHN_LABEL_ATTENTION_MST( ")
        sql.Append("  PROD_NO ")
        sql.Append("  , BNRI_COUNTRY_CD ")
        sql.Append("  , ATTENTION_KBN ")
        sql.Append("  , ATTENTION_CD ")
        sql.Append("  , INS_DATE ")
        sql.Append("  , UPD_DATE ")
        sql.Append(") ")
        sql.Append("VALUES ( ")
        sql.Append("  @PROD_NO ")
        sql.Append("  , @BNRI_COUNTRY_CD ")
        sql.Append("  , @ATTENTION_KBN ")
        sql.Append("  , @ATTENTION_CD ")
        sql.Append("  , @INS_DATE ")
        sql.Append("  , @UPD_DATE ")
        sql.Append(") ")

        If TargetTableMode = TargetTable.SnapShot Then
            sql.Replace("SIHN_LABEL_ATTENTION_MST", "SIHN_LABEL_ATTENTION_TBL")
        End If

        Dim param As List(Of DbAccParameter)
        For Each data As GmnSihnLabelInfo.SihnLabelAttention In list

            param = New List(Of DbAccParameter)
            setParameter(param, "@PROD_NO", prodNo, NVarCharColumn)
            setParameter(param, "@BNRI_COUNTRY_CD", data.bnriCountryCd, NVarCharColumn)
            ' ATTENTION_KBN is bound as text, unlike TH_KBN in the SIHN_THZ insert, which is
            ' converted to an integer.
            setParameter(param, "@ATTENTION_KBN", data.attentionKbn, NVarCharColumn)
            setParameter(param, "@ATTENTION_CD", data.attentionCd, NVarCharColumn)
            setParameter(param, "@INS_DATE", NowSystemDate, DateTimeColumn)
            setParameter(param, "@UPD_DATE", NowSystemDate, DateTimeColumn)

            ScreenParameter.DbAcc.Execute(sql.ToString, param)

        Next

    End Sub

#End Region

End Class
