' Writes a substance's data into the database: one row of base values, a name per language, and
' lists of storage-class, basis-text, transport-regulation and hazard rows. It also raises a
' stored highest substance number. Each insert method builds parameterized SQL in a StringBuilder.
' When TargetTableMode is Temporary it swaps the _MST table name for its _TBL twin, binds the
' values through setParameter and runs the statement with ScreenParameter.DbAcc.Execute. Overloads
' that take syutenCd filter their list to that code and hand the result to the list overload.
' Callers must set NowSystemDate first, because every statement stamps its dates from it.
Imports Common
Imports InfoInterface

''' <summary>
''' TargetTableMode and the NVarCharColumn, DecimalColumn, IntColumn and DateTimeColumn members are
''' read through Me but not declared in this class, so they come from DataController.
''' </summary>
Public Class ChemicalInsert
    Inherits DataController

#Region "プロパティ"

    ''' <summary>更新日付(システム日付)</summary>
    Public Property NowSystemDate As Date

#End Region 'プロパティ

#Region "更新処理"

    ''' <summary>
    ''' 採番項目の更新
    ''' </summary>
    ''' <param name="bstNo"></param>
    ''' <remarks></remarks>
    Public Sub UpdateTransaction(ByVal bstNo As String)

        ' Moves MAX_BST_NO forward to bstNo, but only forward: the WHERE clause leaves the value
        ' alone when it is already equal to or above bstNo. Calling this with an older number is
        ' therefore harmless. This statement has no Temporary-mode table swap, so it always
        ' targets MANAGEMENT_NUMBER_MST.
        Dim sql As New System.Text.StringBuilder

        sql.Append("UPDATE MANAGEMENT_NUMBER_MST ")
        sql.Append("SET ")
        sql.Append("  MAX_BST_NO = @MAX_BST_NO ")
        sql.Append("  , UPD_DATE = @UPD_DATE ")
        sql.Append("WHERE ")
        ' The eleven [0-9] bracket classes in this LIKE pattern match only values that are exactly
        ' eleven characters long and made up entirely of digits. Any other stored value is never
        ' touched by this update.
        sql.Append("  MAX_BST_NO LIKE '[0-9][0-9][0-9][0-9][0-9][0-9][0-9][0-9][0-9][0-9][0-9]' ")
        ' This is a text comparison, because the parameter is bound as NVarChar. For two
        ' eleven-digit strings, text order equals numeric order. For example, stored 00000000123
        ' with bstNo 00000000124 passes and is replaced, while bstNo 00000000122 fails and the row
        ' keeps 00000000123. The statement has no key condition, so it applies to every row
        ' meeting both tests.
        sql.Append("  AND MAX_BST_NO < @MAX_BST_NO ")

        Dim paramList As New List(Of DbAccParameter)
        ' The same parameter serves as both the new value in SET and the bound in WHERE, so the
        ' stored number and the comparison can never disagree.
        setParameter(paramList, "@MAX_BST_NO", bstNo, Me.NVarCharColumn)
        setParameter(paramList, "@UPD_DATE", Me.NowSystemDate, Me.DateTimeColumn)
        ScreenParameter.DbAcc.Execute(sql.ToString, paramList)

    End Sub

    ''' <summary>
    ''' 物質香料登録
    ''' </summary>
    ''' <param name="info"></param>
    ''' <remarks></remarks>
    Public Sub InsertBstKhn(ByVal info As BstInfo)

        ' Writes exactly one base row per call for info.bstNo. Nothing here checks whether that
        ' number already exists.
        Dim sql As New System.Text.StringBuilder

        sql.Append("INSERT ")
        sql.Append("INTO BST_KHN_MST( ")
        sql.Append("  BST_NO ")
        sql.Append("  , CAS_NO ")
        sql.Append("  , TOUKA_KEISU ")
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
        sql.Append("  , INS_DATE ")
        sql.Append("  , UPD_DATE ")
        sql.Append(") ")
        sql.Append("VALUES ( ")
        sql.Append("  @BST_NO ")
        sql.Append("  , @CAS_NO ")
        sql.Append("  , @TOUKA_KEISU ")
        sql.Append("  , @SANSO_TORYO_KEISU ")
        sql.Append("  , @PH ")
        sql.Append("  , @KNEN_INKA_GAS_HIGH ")
        sql.Append("  , @KNEN_INKA_GAS_LOW ")
        sql.Append("  , @SAN ")
        sql.Append("  , @ENKI ")
        sql.Append("  , @MUKI ")
        sql.Append("  , @ARUDEHIDO ")
        sql.Append("  , @FUENOL ")
        sql.Append("  , @KAIMEN_SONOTA ")
        sql.Append("  , @INS_DATE ")
        sql.Append("  , @UPD_DATE ")
        sql.Append(") ")

        ' The swap has to run after the SQL text is complete and before Execute.
        ' StringBuilder.Replace changes every occurrence of the substring, and in this statement
        ' the name appears only after INTO.
        If Me.TargetTableMode = TargetTable.Temporary Then
            sql.Replace("BST_KHN_MST", "BST_KHN_TBL")
        End If

        Dim paramList As New List(Of DbAccParameter)
        ' Each value is paired with the column type it is bound as. The decimal fields go through
        ' ParseDecimal with DecimalColumn, SAN and ENKI through ParseInteger with IntColumn, and
        ' the remaining text through ParsText with NVarCharColumn. bstNo is passed as it stands.
        setParameter(paramList, "@BST_NO", info.bstNo, Me.NVarCharColumn)
        setParameter(paramList, "@CAS_NO", ParsText(info.casNo), Me.NVarCharColumn)
        setParameter(paramList, "@TOUKA_KEISU", ParseDecimal(info.toukaKeisu), Me.DecimalColumn)
        setParameter(paramList, "@SANSO_TORYO_KEISU", ParseDecimal(info.sansoToryoKeisu), Me.DecimalColumn)
        setParameter(paramList, "@PH", ParseDecimal(info.pH), Me.DecimalColumn)
        setParameter(paramList, "@KNEN_INKA_GAS_HIGH", ParseDecimal(info.knenInkaGasHigh), Me.DecimalColumn)
        setParameter(paramList, "@KNEN_INKA_GAS_LOW", ParseDecimal(info.knenInkaGasLow), Me.DecimalColumn)
        ' SAN and ENKI are the only integer columns in this row. If the column type changes,
        ' change both the Parse helper and the column-type argument here.
        setParameter(paramList, "@SAN", ParseInteger(info.san), Me.IntColumn)
        setParameter(paramList, "@ENKI", ParseInteger(info.enki), Me.IntColumn)
        setParameter(paramList, "@MUKI", ParsText(info.muki), Me.NVarCharColumn)
        setParameter(paramList, "@ARUDEHIDO", ParsText(info.arudehido), Me.NVarCharColumn)
        setParameter(paramList, "@FUENOL", ParsText(info.fuenol), Me.NVarCharColumn)
        setParameter(paramList, "@KAIMEN_SONOTA", ParsText(info.kaimenSonota), Me.NVarCharColumn)
        ' INS_DATE and UPD_DATE both come from NowSystemDate, so a freshly inserted row shows
        ' identical insert and update times.
        setParameter(paramList, "@INS_DATE", Me.NowSystemDate, Me.DateTimeColumn)
        setParameter(paramList, "@UPD_DATE", Me.NowSystemDate, Me.DateTimeColumn)

        ScreenParameter.DbAcc.Execute(sql.ToString, paramList)

    End Sub

    ''' <summary>
    ''' 物質名登録
    ''' </summary>
    ''' <param name="info"></param>
    ''' <remarks></remarks>
    Public Sub InsertBstName(ByVal info As BstInfo, ByVal lang As String)

        ' Writes one name row for the language code in lang. To store names for several languages,
        ' call this once per language with the same info. Nothing here compares lang with any
        ' value in info.
        Dim sql As New System.Text.StringBuilder

        sql.Append("INSERT ")
        sql.Append("INTO BST_NAME_MST( ")
        sql.Append("  LANG_CD ")
        sql.Append("  , BST_NO ")
        sql.Append("  , BST_NAME ")
        sql.Append("  , BIKOU ")
        sql.Append("  , INS_DATE ")
        sql.Append("  , UPD_DATE ")
        sql.Append(") ")
        sql.Append("VALUES ( ")
        sql.Append("  @LANG_CD ")
        sql.Append("  , @BST_NO ")
        sql.Append("  , @BST_NAME ")
        sql.Append("  , @BIKOU ")
        sql.Append("  , @INS_DATE ")
        sql.Append("  , @UPD_DATE ")
        sql.Append(") ")

        ' The same Temporary-mode swap as the other inserts. Here it redirects to BST_NAME_TBL.
        If Me.TargetTableMode = TargetTable.Temporary Then
            sql.Replace("BST_NAME_MST", "BST_NAME_TBL")
        End If

        Dim paramList As New List(Of DbAccParameter)
        ' lang is bound directly and is not a property of info, so the caller decides which
        ' language the name and remark text belong to.
        setParameter(paramList, "@LANG_CD", lang, Me.NVarCharColumn)
        setParameter(paramList, "@BST_NO", info.bstNo, Me.NVarCharColumn)
        setParameter(paramList, "@BST_NAME", ParsText(info.bstName), Me.NVarCharColumn)
        setParameter(paramList, "@BIKOU", ParsText(info.bikou), Me.NVarCharColumn)
        setParameter(paramList, "@INS_DATE", Me.NowSystemDate, Me.DateTimeColumn)
        setParameter(paramList, "@UPD_DATE", Me.NowSystemDate, Me.DateTimeColumn)

        ScreenParameter.DbAcc.Execute(sql.ToString, paramList)

    End Sub

    ''' <summary>
    ''' 物質(保管分類項番)
    ''' </summary>
    ''' <param name="bstGhsList"></param>
    ''' <param name="syutenCd"></param>
    ''' <remarks></remarks>
    Public Sub InsertBstGhs(ByVal bstGhsList As List(Of BstGhsInfo), ByVal syutenCd As String)

        ' Where keeps only the items whose syutenCd equals the given code. For example, items
        ' coded A, B, A filtered by A leave two items, and the delegate writes two rows. If
        ' nothing matches, the filtered list is empty and no statement runs. A Nothing list makes
        ' Where throw ArgumentNullException.
        Dim list As List(Of BstGhsInfo) = bstGhsList.Where(Function(ghs) ghs.syutenCd = syutenCd).ToList()
        InsertBstGhs(list)

    End Sub

    ''' <summary>
    ''' 物質(保管分類項番)
    ''' </summary>
    ''' <param name="bstGhsList"></param>
    ''' <remarks></remarks>
    Public Sub InsertBstGhs(ByVal bstGhsList As List(Of BstGhsInfo))

        ' The SQL text is built once and reused for every element. Only the bound parameters
        ' change from one iteration to the next.
        Dim sql As New System.Text.StringBuilder

        sql.Append("INSERT ")
        sql.Append("INTO BST_GHS_MST( ")
        sql.Append("  BST_NO ")
        sql.Append("  , SYUTEN_CD ")
        sql.Append("  , CLASS_CD ")
        sql.Append("  , KBN_CD ")
        sql.Append("  , INS_DATE ")
        sql.Append("  , UPD_DATE ")
        sql.Append(") ")
        sql.Append("VALUES ( ")
        sql.Append("  @BST_NO ")
        sql.Append("  , @SYUTEN_CD ")
        sql.Append("  , @CLASS_CD ")
        sql.Append("  , @KBN_CD ")
        sql.Append("  , @INS_DATE ")
        sql.Append("  , @UPD_DATE ")
        sql.Append(") ")

        ' The table swap happens once, before the loop, so every row in one call goes to the same
        ' table.
        If Me.TargetTableMode = TargetTable.Temporary Then
            sql.Replace("BST_GHS_MST", "BST_GHS_TBL")
        End If

        ' Each element gets its own Execute, so n elements mean n INSERT statements. This method
        ' starts no transaction itself, so whether earlier rows survive a later failure depends on
        ' the state held by ScreenParameter.DbAcc.
        For Each info As BstGhsInfo In bstGhsList

            ' A new parameter list is made on each pass so that no bindings from the previous
            ' element carry over into this statement.
            Dim paramList As New List(Of DbAccParameter)
            setParameter(paramList, "@BST_NO", info.bstNo, Me.NVarCharColumn)
            setParameter(paramList, "@SYUTEN_CD", ParsText(info.syutenCd), Me.NVarCharColumn)
            setParameter(paramList, "@CLASS_CD", ParsText(info.classCd), Me.NVarCharColumn)
            setParameter(paramList, "@KBN_CD", ParsText(info.kbnCd), Me.NVarCharColumn)
            setParameter(paramList, "@INS_DATE", Me.NowSystemDate, Me.DateTimeColumn)
            setParameter(paramList, "@UPD_DATE", Me.NowSystemDate, Me.DateTimeColumn)

            ScreenParameter.DbAcc.Execute(sql.ToString, paramList)

        Next

    End Sub

    ''' <summary>
    ''' 物質(分類群または推奨含有量)
    ''' </summary>
    ''' <param name="bstKnkyoList"></param>
    ''' <param name="syutenCd"></param>
    ''' <param name="lang"></param>
    ''' <remarks></remarks>
    Public Sub InsertBstKnkyo(ByVal bstKnkyoList As List(Of BstKnkyoInfo), ByVal syutenCd As String, ByVal lang As String)

        ' Applies the same syutenCd filter as the other filtering overloads, then passes lang
        ' through unchanged, so every kept item is written under that one language.
        Dim list As List(Of BstKnkyoInfo) = bstKnkyoList.Where(Function(knkyo) knkyo.syutenCd = syutenCd).ToList()
        InsertBstKnkyo(list, lang)

    End Sub

    ''' <summary>
    ''' 物質(分類群または推奨含有量)
    ''' </summary>
    ''' <param name="knkyoList"></param>
    ''' <param name="lang"></param>
    ''' <remarks></remarks>
    Public Sub InsertBstKnkyo(ByVal knkyoList As List(Of BstKnkyoInfo), ByVal lang As String)

        ' Adds LANG_CD to the storage-class layout and writes KONKYO_NAIYO text for each item. One
        ' row is written per list element.
        Dim sql As New System.Text.StringBuilder

        sql.Append("INSERT ")
        sql.Append("INTO BST_KNKYO_MST( ")
        sql.Append("  LANG_CD ")
        sql.Append("  , BST_NO ")
        sql.Append("  , SYUTEN_CD ")
        sql.Append("  , CLASS_CD ")
        sql.Append("  , KONKYO_NAIYO ")
        sql.Append("  , INS_DATE ")
        sql.Append("  , UPD_DATE ")
        sql.Append(") ")
        sql.Append("VALUES ( ")
        sql.Append("  @LANG_CD ")
        sql.Append("  , @BST_NO ")
        sql.Append("  , @SYUTEN_CD ")
        sql.Append("  , @CLASS_CD ")
        sql.Append("  , @KONKYO_NAIYO ")
        sql.Append("  , @INS_DATE ")
        sql.Append("  , @UPD_DATE ")
        sql.Append(") ")

        If Me.TargetTableMode = TargetTable.Temporary Then
            sql.Replace("BST_KNKYO_MST", "BST_KNKYO_TBL")
        End If

        ' An empty list writes nothing. For a non-empty list, each row takes LANG_CD from the lang
        ' argument, not from the element.
        For Each info As BstKnkyoInfo In knkyoList
            Dim paramList As New List(Of DbAccParameter)
            ' lang is the same for every pass. Only the element-specific values differ between the
            ' statements executed in this loop.
            setParameter(paramList, "@LANG_CD", lang, Me.NVarCharColumn)
            setParameter(paramList, "@BST_NO", info.bstNo, Me.NVarCharColumn)
            setParameter(paramList, "@SYUTEN_CD", ParsText(info.syutenCd), Me.NVarCharColumn)
            setParameter(paramList, "@CLASS_CD", ParsText(info.classCd), Me.NVarCharColumn)
            setParameter(paramList, "@KONKYO_NAIYO", ParsText(info.konkyoNaiyo), Me.NVarCharColumn)
            setParameter(paramList, "@INS_DATE", Me.NowSystemDate, Me.DateTimeColumn)
            setParameter(paramList, "@UPD_DATE", Me.NowSystemDate, Me.DateTimeColumn)

            ScreenParameter.DbAcc.Execute(sql.ToString, paramList)

        Next

    End Sub

    ''' <summary>
    ''' 物質（輸送に関する規制）
    ''' </summary>
    ''' <param name="bstThzList"></param>
    ''' <param name="syutenCd"></param>
    ''' <remarks></remarks>
    Public Sub InsertBstThz(ByVal bstThzList As List(Of BstThzInfo), ByVal syutenCd As String)

        ' Keeps only the entries for the given syutenCd and writes them through the list overload.
        ' No matching entries means no rows.
        Dim list As List(Of BstThzInfo) = bstThzList.Where(Function(thz) thz.syutenCd = syutenCd).ToList()
        InsertBstThz(list)

    End Sub

    ''' <summary>
    ''' 物質（輸送に関する規制）
    ''' </summary>
    ''' <param name="thzList"></param>
    ''' <remarks></remarks>
    Public Sub InsertBstThz(ByVal thzList As List(Of BstThzInfo))

        ' Each row combines the substance number and syutenCd with TH_KBN, RENBAN and three code
        ' columns, plus the shared date stamps.
        Dim sql As New System.Text.StringBuilder

        sql.Append("INSERT ")
        sql.Append("INTO BST_THZ_MST( ")
        sql.Append("  BST_NO ")
        sql.Append("  , SYUTEN_CD ")
        sql.Append("  , TH_KBN ")
        sql.Append("  , RENBAN ")
        sql.Append("  , KBN_CD ")
        sql.Append("  , ZOUKI_CD ")
        sql.Append("  , KEIRO_CD ")
        sql.Append("  , INS_DATE ")
        sql.Append("  , UPD_DATE ")
        sql.Append(") ")
        sql.Append("VALUES ( ")
        sql.Append("  @BST_NO ")
        sql.Append("  , @SYUTEN_CD ")
        sql.Append("  , @TH_KBN ")
        sql.Append("  , @RENBAN ")
        sql.Append("  , @KBN_CD ")
        sql.Append("  , @ZOUKI_CD ")
        sql.Append("  , @KEIRO_CD ")
        sql.Append("  , @INS_DATE ")
        sql.Append("  , @UPD_DATE ")
        sql.Append(") ")

        If Me.TargetTableMode = TargetTable.Temporary Then
            sql.Replace("BST_THZ_MST", "BST_THZ_TBL")
        End If

        ' One INSERT runs per element, in list order, with the same SQL text each time.
        For Each info As BstThzInfo In thzList

            Dim paramList As New List(Of DbAccParameter)
            setParameter(paramList, "@BST_NO", info.bstNo, Me.NVarCharColumn)
            ' Here syutenCd is bound as it stands. In the other list inserts it goes through
            ' ParsText first.
            setParameter(paramList, "@SYUTEN_CD", info.syutenCd, Me.NVarCharColumn)
            ' TH_KBN and RENBAN are converted with ParseInteger and bound as int. RENBAN comes
            ' from each element, because nothing in this method numbers the rows.
            setParameter(paramList, "@TH_KBN", ParseInteger(info.thKbn), Me.IntColumn)
            setParameter(paramList, "@RENBAN", ParseInteger(info.renban), Me.IntColumn)
            setParameter(paramList, "@KBN_CD", ParsText(info.kbnCd), Me.NVarCharColumn)
            setParameter(paramList, "@ZOUKI_CD", ParsText(info.zoukiCd), Me.NVarCharColumn)
            setParameter(paramList, "@KEIRO_CD", ParsText(info.keiroCd), Me.NVarCharColumn)
            setParameter(paramList, "@INS_DATE", Me.NowSystemDate, Me.DateTimeColumn)
            setParameter(paramList, "@UPD_DATE", Me.NowSystemDate, Me.DateTimeColumn)

            ScreenParameter.DbAcc.Execute(sql.ToString, paramList)

        Next

    End Sub

    ''' <summary>
    ''' 物質（危険・有害性）
    ''' </summary>
    ''' <param name="bstDksiList"></param>
    ''' <param name="syutenCd"></param>
    ''' <remarks></remarks>
    Public Sub InsertBstDksi(ByVal bstDksiList As List(Of BstDksiInfo), ByVal syutenCd As String)

        ' Filters the hazard entries down to the given syutenCd and writes them through the list
        ' overload. The filtering is the same as in the GHS, basis-text and transport variants.
        Dim list As List(Of BstDksiInfo) = bstDksiList.Where(Function(dksi) dksi.syutenCd = syutenCd).ToList()
        InsertBstDksi(list)

    End Sub

    ''' <summary>
    ''' 物質（危険・有害性）
    ''' </summary>
    ''' <param name="dksiList"></param>
    ''' <remarks></remarks>
    Public Sub InsertBstDksi(ByVal dksiList As List(Of BstDksiInfo))

        ' Writes one hazard row per element, with fifteen measured values per row. The same column
        ' list and bindings are repeated in the single-item overload below, so a column change
        ' must be made in both places.
        Dim sql As New System.Text.StringBuilder

        sql.Append("INSERT ")
        sql.Append("INTO BST_DKSI_MST( ")
        sql.Append("  BST_NO ")
        sql.Append("  , SYUTEN_CD ")
        sql.Append("  , KYUSEI_DOKUSE_KEIKO ")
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
        sql.Append("  , INS_DATE ")
        sql.Append("  , UPD_DATE ")
        sql.Append(") ")
        sql.Append("VALUES ( ")
        sql.Append("  @BST_NO ")
        sql.Append("  , @SYUTEN_CD ")
        sql.Append("  , @KYUSEI_DOKUSE_KEIKO ")
        sql.Append("  , @KYUSEI_DOKUSE_KEIHI ")
        sql.Append("  , @KYUSEI_DOKUSE_GAS ")
        sql.Append("  , @KYUSEI_DOKUSE_JYOUKI1 ")
        sql.Append("  , @KYUSEI_DOKUSE_JYOUKI2 ")
        sql.Append("  , @KYUSEI_FUNJIN_MISUTO ")
        sql.Append("  , @LC50_GYORUI ")
        sql.Append("  , @LC50_KOKAKURUI ")
        sql.Append("  , @LC50_SOURUI ")
        sql.Append("  , @DOKUSEI_JYORITSU_KYUUSEI ")
        sql.Append("  , @NOEC_GYORUI ")
        sql.Append("  , @NOEC_KOKAKURUI ")
        sql.Append("  , @NOEC_SORUI ")
        sql.Append("  , @KYUSOKU_BUNKAI_UM ")
        sql.Append("  , @DOKUSEI_JYORITSU_CHOUKI ")
        sql.Append("  , @INS_DATE ")
        sql.Append("  , @UPD_DATE ")
        sql.Append(") ")

        If Me.TargetTableMode = TargetTable.Temporary Then
            sql.Replace("BST_DKSI_MST", "BST_DKSI_TBL")
        End If

        ' An empty list produces no statements. Otherwise, each element is bound and executed
        ' separately, using the single SQL text built above.
        For Each info As BstDksiInfo In dksiList

            Dim paramList As New List(Of DbAccParameter)

            setParameter(paramList, "@BST_NO", info.bstNo, Me.NVarCharColumn)
            setParameter(paramList, "@SYUTEN_CD", ParsText(info.syutenCd), Me.NVarCharColumn)
            setParameter(paramList, "@KYUSEI_DOKUSE_KEIKO", ParseDecimal(info.kyuseiDokuseKeiko), Me.DecimalColumn)
            setParameter(paramList, "@KYUSEI_DOKUSE_KEIHI", ParseDecimal(info.kyuseiDokuseKeihi), Me.DecimalColumn)
            setParameter(paramList, "@KYUSEI_DOKUSE_GAS", ParseDecimal(info.kyuseiDokuseGas), Me.DecimalColumn)
            setParameter(paramList, "@KYUSEI_DOKUSE_JYOUKI1", ParseDecimal(info.kyuseiDokuseJyouki1), Me.DecimalColumn)
            setParameter(paramList, "@KYUSEI_DOKUSE_JYOUKI2", ParseDecimal(info.kyuseiDokuseJyouki2), Me.DecimalColumn)
            setParameter(paramList, "@KYUSEI_FUNJIN_MISUTO", ParseDecimal(info.kyuseiFunjinMisuto), Me.DecimalColumn)
            setParameter(paramList, "@LC50_GYORUI", ParseDecimal(info.lc50Gyorui), Me.DecimalColumn)
            setParameter(paramList, "@LC50_KOKAKURUI", ParseDecimal(info.lc50Kokakurui), Me.DecimalColumn)
            setParameter(paramList, "@LC50_SOURUI", ParseDecimal(info.lc50Sourui), Me.DecimalColumn)
            setParameter(paramList, "@DOKUSEI_JYORITSU_KYUUSEI", ParseDecimal(info.dokuseiJyoritsuKyuusei), Me.DecimalColumn)
            setParameter(paramList, "@NOEC_GYORUI", ParseDecimal(info.noecGyorui), Me.DecimalColumn)
            setParameter(paramList, "@NOEC_KOKAKURUI", ParseDecimal(info.noecKokakurui), Me.DecimalColumn)
            setParameter(paramList, "@NOEC_SORUI", ParseDecimal(info.noecSorui), Me.DecimalColumn)
            ' KYUSOKU_BUNKAI_UM is the only integer among the hazard values. It is read from
            ' kyusokuBunkai, and every other measurement is bound as decimal.
            setParameter(paramList, "@KYUSOKU_BUNKAI_UM", ParseInteger(info.kyusokuBunkai), Me.IntColumn)
            ' The DOKUSEI_JYORITSU_CHOUKI column is filled from the dokuseiJyoritsuChoukikan
            ' property. The parameter name and the property name differ here, so take care when
            ' renaming.
            setParameter(paramList, "@DOKUSEI_JYORITSU_CHOUKI", ParseDecimal(info.dokuseiJyoritsuChoukikan), Me.DecimalColumn)
            setParameter(paramList, "@INS_DATE", Me.NowSystemDate, Me.DateTimeColumn)
            setParameter(paramList, "@UPD_DATE", Me.NowSystemDate, Me.DateTimeColumn)

            ScreenParameter.DbAcc.Execute(sql.ToString, paramList)

        Next

    End Sub

    ''' <summary>
    ''' 物質（危険・有害性）
    ''' </summary>
    ''' <param name="dksiInfo"></param>
    ''' <remarks></remarks>
    Public Sub InsertBstDksi(ByVal dksiInfo As BstDksiInfo)

        ' Writes a single hazard row with exactly the same columns, conversions and table swap as
        ' the list overload, and executes once. This is for callers that hold one item instead of
        ' a list.
        Dim sql As New System.Text.StringBuilder

        sql.Append("INSERT ")
        sql.Append("INTO BST_DKSI_MST( ")
        sql.Append("  BST_NO ")
        sql.Append("  , SYUTEN_CD ")
        sql.Append("  , KYUSEI_DOKUSE_KEIKO ")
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
        sql.Append("  , INS_DATE ")
        sql.Append("  , UPD_DATE ")
        sql.Append(") ")
        sql.Append("VALUES ( ")
        sql.Append("  @BST_NO ")
        sql.Append("  , @SYUTEN_CD ")
        sql.Append("  , @KYUSEI_DOKUSE_KEIKO ")
        sql.Append("  , @KYUSEI_DOKUSE_KEIHI ")
        sql.Append("  , @KYUSEI_DOKUSE_GAS ")
        sql.Append("  , @KYUSEI_DOKUSE_JYOUKI1 ")
        sql.Append("  , @KYUSEI_DOKUSE_JYOUKI2 ")
        sql.Append("  , @KYUSEI_FUNJIN_MISUTO ")
        sql.Append("  , @LC50_GYORUI ")
        sql.Append("  , @LC50_KOKAKURUI ")
        sql.Append("  , @LC50_SOURUI ")
        sql.Append("  , @DOKUSEI_JYORITSU_KYUUSEI ")
        sql.Append("  , @NOEC_GYORUI ")
        sql.Append("  , @NOEC_KOKAKURUI ")
        sql.Append("  , @NOEC_SORUI ")
        sql.Append("  , @KYUSOKU_BUNKAI_UM ")
        sql.Append("  , @DOKUSEI_JYORITSU_CHOUKI ")
        sql.Append("  , @INS_DATE ")
        sql.Append("  , @UPD_DATE ")
        sql.Append(") ")

        If Me.TargetTableMode = TargetTable.Temporary Then
            ' Without this swap, a Temporary-mode call would write straight into BST_DKSI_MST
            ' instead of BST_DKSI_TBL.
            sql.Replace("BST_DKSI_MST", "BST_DKSI_TBL")
        End If

        Dim paramList As New List(Of DbAccParameter)

        ' The bindings match the list overload one for one, including the ParsText on syutenCd and
        ' ParseInteger on kyusokuBunkai, so both overloads store identical values for the same
        ' input.
        setParameter(paramList, "@BST_NO", dksiInfo.bstNo, Me.NVarCharColumn)
        setParameter(paramList, "@SYUTEN_CD", ParsText(dksiInfo.syutenCd), Me.NVarCharColumn)
        setParameter(paramList, "@KYUSEI_DOKUSE_KEIKO", ParseDecimal(dksiInfo.kyuseiDokuseKeiko), Me.DecimalColumn)
        setParameter(paramList, "@KYUSEI_DOKUSE_KEIHI", ParseDecimal(dksiInfo.kyuseiDokuseKeihi), Me.DecimalColumn)
        setParameter(paramList, "@KYUSEI_DOKUSE_GAS", ParseDecimal(dksiInfo.kyuseiDokuseGas), Me.DecimalColumn)
        setParameter(paramList, "@KYUSEI_DOKUSE_JYOUKI1", ParseDecimal(dksiInfo.kyuseiDokuseJyouki1), Me.DecimalColumn)
        setParameter(paramList, "@KYUSEI_DOKUSE_JYOUKI2", ParseDecimal(dksiInfo.kyuseiDokuseJyouki2), Me.DecimalColumn)
        setParameter(paramList, "@KYUSEI_FUNJIN_MISUTO", ParseDecimal(dksiInfo.kyuseiFunjinMisuto), Me.DecimalColumn)
        setParameter(paramList, "@LC50_GYORUI", ParseDecimal(dksiInfo.lc50Gyorui), Me.DecimalColumn)
        setParameter(paramList, "@LC50_KOKAKURUI", ParseDecimal(dksiInfo.lc50Kokakurui), Me.DecimalColumn)
        setParameter(paramList, "@LC50_SOURUI", ParseDecimal(dksiInfo.lc50Sourui), Me.DecimalColumn)
        setParameter(paramList, "@DOKUSEI_JYORITSU_KYUUSEI", ParseDecimal(dksiInfo.dokuseiJyoritsuKyuusei), Me.DecimalColumn)
        setParameter(paramList, "@NOEC_GYORUI", ParseDecimal(dksiInfo.noecGyorui), Me.DecimalColumn)
        setParameter(paramList, "@NOEC_KOKAKURUI", ParseDecimal(dksiInfo.noecKokakurui), Me.DecimalColumn)
        setParameter(paramList, "@NOEC_SORUI", ParseDecimal(dksiInfo.noecSorui), Me.DecimalColumn)
        setParameter(paramList, "@KYUSOKU_BUNKAI_UM", ParseInteger(dksiInfo.kyusokuBunkai), Me.IntColumn)
        setParameter(paramList, "@DOKUSEI_JYORITSU_CHOUKI", ParseDecimal(dksiInfo.dokuseiJyoritsuChoukikan), Me.DecimalColumn)
        ' Both stamps come from NowSystemDate, so a row from this overload matches rows written in
        ' the same batch by the other methods.
        setParameter(paramList, "@INS_DATE", Me.NowSystemDate, Me.DateTimeColumn)
        setParameter(paramList, "@UPD_DATE", Me.NowSystemDate, Me.DateTimeColumn)

        ScreenParameter.DbAcc.Execute(sql.ToString, paramList)

    End Sub

#End Region '更新処理

End Class
