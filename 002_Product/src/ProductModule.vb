' Loads, creates, fills and saves the product screen's data (ProductGmnInfo) in either the product
' tables or the temporary tables, and provides lookups, totals and a file-path check around it.
' Reads go through ProductSelect, with KokurenSelect for the UN number section; writes go through
' ProductInsert. Both are switched to product or temporary tables through TargetTableMode before
' they are used. Deletes go through ProductDelete, starting with the base record. Option Compare
' Text makes every = and <> on strings here compare as text, including the code matches inside
' queries and lambdas, and it treats a Nothing string as equal to String.Empty.
Option Compare Text

Imports Common
Imports Controller
Imports InfoInterface
Imports Phrase

Module ProductModule

    ''' <summary>
    ''' Sub code passed with "SYSTEM" and "Caption" when SetMessageDialogTitle looks up the dialog
    ''' title.
    ''' </summary>
    Private Const CAPTION_SUB_CD As String = "0"

    ''' <summary>
    ''' デフォルトの注意レベルを取得
    ''' </summary>
    ''' <returns></returns>
    Function GetDefaultAttentionLevel() As String
        ' A new OptionManager is built on the shared ScreenParameter.DbAcc on every call, so each
        ' call reads the option data again.
        Return New OptionManager(ScreenParameter.DbAcc).GetOptionData().AttentionLevel
    End Function

    ''' <summary>
    ''' Returns the kbnCd of the GHS entry for the given country and class. An empty classCd returns
    ''' String.Empty without searching, and a missing entry also gives String.Empty, so callers
    ''' cannot tell "no class" from "not registered".
    ''' </summary>
    Function GetKbnCd(ByVal ghsList() As GmnSihnGhsInfo.SihnGhsInfo, ByVal bnriCountryCd As String, ByVal classCd As String) As String

        Dim ghs As GmnSihnGhsInfo.SihnGhsInfo = Nothing
        Dim result As String = String.Empty

        If classCd = String.Empty Then
            Return String.Empty
        Else
            ghs = GetGhsInfo(ghsList, bnriCountryCd, classCd)

            If Not IsNothing(ghs) Then
                result = ghs.kbnCd
            End If

            Return result
        End If
    End Function

    ''' <summary>
    ''' Both the country and the class must match. The first match is returned, and GetKbnCd treats
    ''' a Nothing result as no entry.
    ''' </summary>
    Function GetGhsInfo(ByVal ghsList() As GmnSihnGhsInfo.SihnGhsInfo, ByVal bnriCountryCd As String, ByVal classCd As String) As GmnSihnGhsInfo.SihnGhsInfo

        Return ListManager.GetFirstListData(Of GmnSihnGhsInfo.SihnGhsInfo)(
            From ghs As GmnSihnGhsInfo.SihnGhsInfo In ghsList
                Where ghs.bnriCountryCd = bnriCountryCd And ghs.classCd = classCd)
    End Function

    ''' <summary>
    ''' Finds the first GmnNameMst whose KmkId matches and returns its ClassCd. If there is none, it
    ''' returns String.Empty.
    ''' </summary>
    Function GetGhsClassCd(ByVal gmnNameList As List(Of GmnNameMst), ByVal kmkId As String) As String
        Dim result As String = String.Empty
        Dim gmn As GmnNameMst

        gmn = ListManager.GetFirstListData(Of GmnNameMst)(
            From item In gmnNameList
                Where item.KmkId = kmkId)
        If Not IsNothing(gmn) Then
            result = gmn.ClassCd
        End If

        Return result
    End Function

    ''' <summary>
    ''' Same lookup as GetGhsInfo, but over the knkyo entries, which are kept in a List rather than
    ''' an array.
    ''' </summary>
    Function GetKnkyoInfo(ByVal knkyoList As List(Of GmnSihnGhsInfo.SihnKnkyoInfo), ByVal bnriCountryCd As String, ByVal classCd As String) As GmnSihnGhsInfo.SihnKnkyoInfo
        Return ListManager.GetFirstListData(Of GmnSihnGhsInfo.SihnKnkyoInfo)(From knkyo As GmnSihnGhsInfo.SihnKnkyoInfo In knkyoList Where knkyo.bnriCountryCd = bnriCountryCd And knkyo.classCd = classCd)
    End Function


    ''' <summary>
    ''' Checks existence only in the product tables. IsExistsTemporary does the same for the
    ''' temporary tables.
    ''' </summary>
    Function IsExistsProduct(ByVal prodNo As String) As Boolean

        Dim db As ProductSelect = New ProductSelect
        db.TargetTableMode = DataController.TargetTable.product

        If db.ExistsSihnInfo(prodNo) Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Builds blank screen data for a new product. The empty SSI, GHS and label sections come from
    ''' ProductSelect, and the GHS section is built per country in GetBnriCountryList(lang). No UN
    ''' number info is attached. The product code is auto-numbered at once, so the screen shows the
    ''' code the record will be saved under.
    ''' </summary>
    Function CreateProductGmnInfo(ByVal lang As String) As ProductGmnInfo
        Dim selectDb As ProductSelect = New ProductSelect
        Dim gmnInfo As ProductGmnInfo
        Dim bnriCountryList As List(Of CodeMst)

        bnriCountryList = GetBnriCountryList(lang)

        selectDb.TargetTableMode = DataController.TargetTable.product
        gmnInfo = New ProductGmnInfo
        gmnInfo.gmnSihnInfo = New GmnSihnInfo
        gmnInfo.gmnLangCd = lang
        gmnInfo.gmnSihnSsiInfo = selectDb.CreateSihnSsiInfo
        gmnInfo.gmnSihnGhsInfo = selectDb.CreateSihnGhsInfo(bnriCountryList)
        gmnInfo.gmnSihnLabelInfo = selectDb.CreateSihnLabelInfo
        gmnInfo.gmnSihnUnNoInfo = Nothing

        '商品コードは自動採番
        gmnInfo.gmnSihnInfo.prodNo = selectDb.GetAutoIndexProdNo()
        Return gmnInfo
    End Function

    ''' <summary>
    ''' Loads a saved product from the product tables into screen data, section by section, all
    ''' keyed on prodNo.
    ''' </summary>
    Function GetProductGmnInfo(ByVal prodNo As String, ByVal lang As String, ByVal mode As ScreenParameter.GMN_MODE) As ProductGmnInfo
        Dim selectDb As ProductSelect = New ProductSelect
        Dim kokurenDb As KokurenSelect = New KokurenSelect
        Dim gmnInfo As ProductGmnInfo

        selectDb.TargetTableMode = DataController.TargetTable.product
        gmnInfo = New ProductGmnInfo
        gmnInfo.gmnLangCd = lang
        gmnInfo.gmnSihnInfo = selectDb.GetSihnInfo(prodNo)
        gmnInfo.gmnSihnSsiInfo = selectDb.GetSihnSsiInfo(prodNo)
        gmnInfo.gmnSihnGhsInfo = selectDb.GetSihnGhsInfo(prodNo)
        gmnInfo.gmnSihnLabelInfo = selectDb.GetSihnLabelInfo(prodNo)

        ' The UN number info is fetched only when both kokurenNo and kokurenNoId are set; a
        ' Nothing value counts as empty here. Otherwise the section is left as Nothing, the same
        ' as for a new product.
        If gmnInfo.gmnSihnInfo.kokurenNo <> String.Empty And _
           gmnInfo.gmnSihnInfo.kokurenNoId <> String.Empty Then

            gmnInfo.gmnSihnUnNoInfo = kokurenDb.GetSihnUnNoInfo(gmnInfo.gmnSihnInfo.kokurenNo, _
                                                                gmnInfo.gmnSihnInfo.kokurenNoId)
        Else
            gmnInfo.gmnSihnUnNoInfo = Nothing
        End If


        '複写モードの場合、商品コードは自動採番する
        If mode = ScreenParameter.GMN_MODE.copyMode Then
            ' In copy mode, all loaded sections are kept but the code is replaced with a new
            ' auto-number, so the copy gets its own product code.
            gmnInfo.gmnSihnInfo.prodNo = selectDb.GetAutoIndexProdNo()
        End If

        Return gmnInfo
    End Function


    ''' <summary>
    ''' 新規登録時、GHSデータのデフォルト値を設定。
    ''' </summary>
    ''' <param name="info">商品画面データ</param>
    Sub AddDefGhsData(ByVal info As ProductGmnInfo, ByVal lang As String)
        ' For each country, in GetBnriCountryList order, and each GHS class group, adds a default
        ' GHS entry (kbnCd "99") and an empty knkyo entry wherever that country/class pair is
        ' missing. Existing entries are left as they are. Example: with 2 countries, 3 groups and
        ' nothing saved, this appends 6 GHS and 6 knkyo entries.
        Dim kbnManager As GhsKbnManager = New GhsKbnManager(ScreenParameter.DbAcc)
        Dim ghsItems As List(Of String) = kbnManager.GetGhsClassGroupList
        Dim dataList As List(Of CodeMst) = GetBnriCountryList(lang)
        Dim newData As GmnSihnGhsInfo.SihnGhsInfo
        Dim newKnkyoData As GmnSihnGhsInfo.SihnKnkyoInfo
        Dim newGhsList As List(Of GmnSihnGhsInfo.SihnGhsInfo) = New List(Of GmnSihnGhsInfo.SihnGhsInfo)
        Dim newKnkyoList As List(Of GmnSihnGhsInfo.SihnKnkyoInfo) = New List(Of GmnSihnGhsInfo.SihnKnkyoInfo)

        '取扱い国ごとにGHS項目ループ
        For Each country As CodeMst In dataList
            For Each ghsItem As String In ghsItems

                '指定された取扱い国に登録されていないGHSの場合
                If info.gmnSihnGhsInfo.ghsInf.Where(Function(ghs) ghs.bnriCountryCd = country.Code _
                                                     AndAlso ghs.classCd = ghsItem).Count = 0 Then
                    ' Matches are tested only against the arrays as passed in. New entries are
                    ' collected in separate lists and are not seen by later tests.
                    newData = New GmnSihnGhsInfo.SihnGhsInfo
                    newData.bnriCountryCd = country.Code
                    newData.classCd = ghsItem
                    newData.kbnCd = "99"
                    newGhsList.Add(newData)

                End If

                '指定された取扱い国に登録されていない共有化の場合
                If info.gmnSihnGhsInfo.knkyoInf.Where(Function(knkyo) knkyo.bnriCountryCd = country.Code _
                                                     AndAlso knkyo.classCd = ghsItem).Count = 0 Then
                    newKnkyoData = New GmnSihnGhsInfo.SihnKnkyoInfo
                    newKnkyoData.bnriCountryCd = country.Code
                    newKnkyoData.classCd = ghsItem
                    newKnkyoData.konkyoNaiyo = String.Empty
                    newKnkyoList.Add(newKnkyoData)

                End If
            Next
        Next

        ' The arrays are rebuilt with the new entries appended after the existing ones, so
        ' existing entries keep their positions.
        Dim ghsInf As List(Of GmnSihnGhsInfo.SihnGhsInfo) = info.gmnSihnGhsInfo.ghsInf.ToList
        ghsInf.AddRange(newGhsList)
        info.gmnSihnGhsInfo.ghsInf = ghsInf.ToArray

        Dim knkyoInf As List(Of GmnSihnGhsInfo.SihnKnkyoInfo) = info.gmnSihnGhsInfo.knkyoInf.ToList
        knkyoInf.AddRange(newKnkyoList)
        info.gmnSihnGhsInfo.knkyoInf = knkyoInf.ToArray
    End Sub

    ''' <summary>
    ''' 新規登録時、LABELデータのデフォルト値を設定。
    ''' </summary>
    ''' <param name="info">商品画面データ</param>
    Sub AddDefLabelData(ByVal info As ProductGmnInfo, ByVal lang As String)
        ' Rebuilds the label common list so that it follows the country list order. Countries with
        ' no entry get a new one at attention level "4". Entries for codes not in the country list
        ' are dropped, and several entries for one country are all kept.
        Dim newList As List(Of GmnSihnLabelInfo.SihnLabelCommon) = New List(Of GmnSihnLabelInfo.SihnLabelCommon)
        Dim newData As GmnSihnLabelInfo.SihnLabelCommon

        ' The country list is read in ScreenParameter.LangCode.
        For Each country As CodeMst In GetBnriCountryList(ScreenParameter.LangCode)

            Dim value = (From label As GmnSihnLabelInfo.SihnLabelCommon In info.gmnSihnLabelInfo.sihnLabelCommonInf
                            Where label.bnriCountryCd = country.Code)

            If value.Count = 0 Then
                newData = New GmnSihnLabelInfo.SihnLabelCommon
                newData.bnriCountryCd = country.Code
                'デフォルトの注意レベルは4
                newData.attentionLevel = "4"
                newList.Add(newData)
            Else
                newList.AddRange(value)
            End If

        Next

        ' Replaces the list instead of adding to it, so the order of the result is the country
        ' order.
        info.gmnSihnLabelInfo.sihnLabelCommonInf = newList
    End Sub

    ''' <summary>
    ''' 商品情報を追加します。
    ''' </summary>
    ''' <param name="info">商品画面データ</param>
    ''' <param name="lang">言語コード</param>
    Sub InsertProduct(ByVal info As ProductGmnInfo, ByVal lang As String)
        ' Writes the base record first, then its name, SSI, GHS, knkyo, thz and the three label
        ' parts, all keyed on info.gmnSihnInfo.
        Dim db As ProductInsert = New ProductInsert
        db.TargetTableMode = DataController.TargetTable.product
        ' A single timestamp is captured before any insert runs.
        db.NowSystemDate = Date.Now

        'トランザクション
        db.UpdateTransaction(info.gmnSihnInfo.prodNo)

        '商品マスタ
        db.InsertSihnKhn(info.gmnSihnInfo)
        db.InsertSihnName(info.gmnSihnInfo, lang)

        '重量と割合情報
        db.InsertSihnSsiInfo(info.gmnSihnInfo, _
                             info.gmnSihnSsiInfo)

        '危険有害性情報
        db.InsertSihnGhs(info.gmnSihnInfo, _
                         info.gmnSihnGhsInfo, _
                         lang)

        db.InsertSihnKnkyo(info.gmnSihnInfo, _
                         info.gmnSihnGhsInfo, _
                         lang)

        db.InsertSihnThz(info.gmnSihnInfo, _
                         info.gmnSihnGhsInfo)

        'ラベル情報
        db.InsertSihnLabelCommon(info.gmnSihnInfo, _
                                 info.gmnSihnLabelInfo)

        db.InsertSihnLabelHzard(info.gmnSihnInfo, _
                                 info.gmnSihnLabelInfo)

        db.InsertSihnLabelAttention(info.gmnSihnInfo, _
                                     info.gmnSihnLabelInfo)
    End Sub

    ''' <summary>
    ''' 商品情報を削除します。
    ''' </summary>
    ''' <param name="prodNo">商品コード</param>
    Sub DeleteProduct(ByVal prodNo As String, ByVal lang As String)
        ' Deletes the base record first, then each dependent table by prodNo. This overload passes
        ' lang to the name and knkyo deletes.
        Dim db As ProductDelete = New ProductDelete
        db.DeleteSihnKhn(prodNo)

        '商品名テーブルの削除
        db.DeleteSihnName(prodNo, lang)

        '重量と割合テーブルの削除
        db.DeleteSihnSsi(prodNo)

        'GHSテーブルの削除
        db.DeleteSihnGhs(prodNo)

        '共有化テーブルの削除
        db.DeleteSihnKnkyo(prodNo, lang)

        '貯蔵注意の削除
        db.DeleteSihnThz(prodNo)

        '共通ラベル情報の削除
        db.DeleteSihnLabelCommon(prodNo)

        '有害性情報ラベルの削除
        db.DeleteSihnLabelHzard(prodNo)

        '注意書きラベルの削除
        db.DeleteSihnLabelAttention(prodNo)
    End Sub

    ''' <summary>
    ''' 商品情報を削除します。
    ''' </summary>
    ''' <param name="prodNo">商品コード</param>
    Sub DeleteProduct(ByVal prodNo As String)
        ' Same order as the overload above, but the name and knkyo deletes are called without a
        ' language.
        Dim db As ProductDelete = New ProductDelete
        db.DeleteSihnKhn(prodNo)

        '商品名テーブルの削除
        db.DeleteSihnName(prodNo)

        '重量と割合テーブルの削除
        db.DeleteSihnSsi(prodNo)

        'GHSテーブルの削除
        db.DeleteSihnGhs(prodNo)

        '共有化テーブルの削除
        db.DeleteSihnKnkyo(prodNo)

        '貯蔵注意の削除
        db.DeleteSihnThz(prodNo)

        '共通ラベル情報の削除
        db.DeleteSihnLabelCommon(prodNo)

        '有害性情報ラベルの削除
        db.DeleteSihnLabelHzard(prodNo)

        '注意書きラベルの削除
        db.DeleteSihnLabelAttention(prodNo)

    End Sub

    ''' <summary>
    ''' Sums KanzanRitu over the entries. Nothing and empty values are skipped, and each remaining
    ''' value is converted to Decimal. Example: "10.5", "", "20" gives 30.5. Text that is not
    ''' numeric throws an InvalidCastException.
    ''' </summary>
    Function GetTotalKanzanRitu(ByVal ssiList As List(Of GmnSihnSsiInfo.SsiInfo)) As Double

        Return Convert.ToDouble((From ssi As GmnSihnSsiInfo.SsiInfo In ssiList _
                                 Where Not IsDBNull(ssi.KanzanRitu) And ssi.KanzanRitu <> String.Empty _
                                 ).Sum(Function(ssi) CType(ssi.KanzanRitu, Decimal)))
    End Function

    ''' <summary>
    ''' Same rule as GetTotalKanzanRitu, applied to GanyuRitu.
    ''' </summary>
    Function GetTotalGanyuRitu(ByVal ssiList As List(Of GmnSihnSsiInfo.SsiInfo)) As Double

        Return Convert.ToDouble((From ssi As GmnSihnSsiInfo.SsiInfo In ssiList _
                                 Where Not IsDBNull(ssi.GanyuRitu) And ssi.GanyuRitu <> String.Empty _
                                 ).Sum(Function(ssi) CType(ssi.GanyuRitu, Decimal)))
    End Function

    ''' <summary>
    ''' 含有率の合計を取得する
    ''' </summary>
    ''' <param name="dtSsi"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function GetTotalGanyuRitu(ByVal dtSsi As DataTable, ByVal fieldName As String) As Decimal
        ' Sums the field over rows where it is not DBNull. A table with no such rows gives 0.
        Return (From row As DataRow In dtSsi Where Not row(fieldName) Is DBNull.Value _
                ).Sum(Function(ssi) CType(ssi(fieldName), Decimal))
    End Function

    Function GetNullGanyuDataCount(ByVal dtSsi As DataTable, ByVal fieldName As String) As Integer
        ' Counts rows whose field is DBNull or 0. OrElse keeps CType from running on DBNull.
        ' Example: values DBNull, 0, 12.5 give 2.
        Return CInt((From row As DataRow In dtSsi
                Where row(fieldName) Is DBNull.Value OrElse CType(row(fieldName), Decimal) = 0).LongCount)
    End Function

    '○仮登録関連

    ''' <summary>
    ''' 仮登録データの存在チェックを行います。
    ''' </summary>
    ''' <returns>True:存在する、False:存在しない</returns>
    Function IsExistsTemporary() As Boolean

        ' Checks only the temporary tables.
        Dim db As ProductSelect = New ProductSelect
        db.TargetTableMode = DataController.TargetTable.temporary

        If db.ExistsTempSihn() Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' 仮登録中のデータの有無をチェックする場合などに使用します。
    ''' </summary>
    ''' <returns>商品コード</returns>
    Function GetTemporaryProdCode() As String

        ' The code is read from the temporary tables through GetTempSihn.
        Dim db As ProductSelect = New ProductSelect
        Dim prodNo As String

        db.TargetTableMode = DataController.TargetTable.temporary
        prodNo = db.GetTempSihn

        Return prodNo

    End Function

    ''' <summary>
    ''' 仮登録の商品画面データを取得します
    ''' </summary>
    ''' <param name="prodNo">商品コード</param>
    ''' <returns>商品画面データ</returns>
    Function GetTemporarySihnInfo(ByVal prodNo As String, ByVal lang As String) As ProductGmnInfo
        ' Same as GetProductGmnInfo, but it reads the temporary tables, and the base section comes
        ' from GetSihnTbl. It has no copy-mode renumbering, so the saved code is kept.
        Dim selectDb As ProductSelect = New ProductSelect
        Dim kokurenDb As KokurenSelect = New KokurenSelect
        Dim gmnInfo As ProductGmnInfo

        selectDb.TargetTableMode = DataController.TargetTable.temporary

        gmnInfo = New ProductGmnInfo
        gmnInfo.gmnLangCd = lang
        gmnInfo.gmnSihnInfo = selectDb.GetSihnTbl(prodNo)
        gmnInfo.gmnSihnSsiInfo = selectDb.GetSihnSsiInfo(prodNo)
        gmnInfo.gmnSihnGhsInfo = selectDb.GetSihnGhsInfo(prodNo)
        gmnInfo.gmnSihnLabelInfo = selectDb.GetSihnLabelInfo(prodNo)

        If gmnInfo.gmnSihnInfo.kokurenNo <> String.Empty And _
           gmnInfo.gmnSihnInfo.kokurenNoId <> String.Empty Then

            gmnInfo.gmnSihnUnNoInfo = kokurenDb.GetSihnUnNoInfo(gmnInfo.gmnSihnInfo.kokurenNo, _
                                                                gmnInfo.gmnSihnInfo.kokurenNoId)
        Else
            gmnInfo.gmnSihnUnNoInfo = Nothing
        End If

        Return gmnInfo
    End Function

    ''' <summary>
    ''' 仮登録の商品情報を追加します。
    ''' </summary>
    ''' <param name="info">商品画面データ</param>
    ''' <param name="lang">言語コード</param>
    Sub InsertTemporary(ByVal info As ProductGmnInfo, ByVal lang As String)
        ' Same insert order as InsertProduct but into the temporary tables, and without the
        ' UpdateTransaction call made there.
        Dim db As ProductInsert = New ProductInsert
        db.TargetTableMode = DataController.TargetTable.temporary
        db.NowSystemDate = Date.Now

        '商品マスタ
        db.InsertSihnKhn(info.gmnSihnInfo)
        db.InsertSihnName(info.gmnSihnInfo, lang)

        '重量と割合情報
        db.InsertSihnSsiInfo(info.gmnSihnInfo, _
                             info.gmnSihnSsiInfo)

        '危険有害性情報
        db.InsertSihnGhs(info.gmnSihnInfo, _
                         info.gmnSihnGhsInfo, _
                         lang)

        db.InsertSihnKnkyo(info.gmnSihnInfo, _
                         info.gmnSihnGhsInfo, _
                         lang)

        db.InsertSihnThz(info.gmnSihnInfo, _
                         info.gmnSihnGhsInfo)

        'ラベル情報
        db.InsertSihnLabelCommon(info.gmnSihnInfo, _
                                 info.gmnSihnLabelInfo)

        db.InsertSihnLabelHzard(info.gmnSihnInfo, _
                                info.gmnSihnLabelInfo)

        db.InsertSihnLabelAttention(info.gmnSihnInfo, _
                                    info.gmnSihnLabelInfo)
    End Sub

    ''' <summary>
    ''' 仮登録中の商品情報を削除します。
    ''' </summary>
    Sub DeleteTemporary()
        ' Uses the Tbl variants, which take no product code, in the same table order as
        ' DeleteProduct.
        Dim db As ProductDelete = New ProductDelete
        db.DeleteSihnKhnTbl()

        '商品名テーブルの削除
        db.DeleteSihnNameTbl()

        '重量と割合テーブルの削除
        db.DeleteSihnSsiTbl()

        'GHSテーブルの削除
        db.DeleteSihnGhsTbl()

        '共有化テーブルの削除
        db.DeleteSihnKnkyoTbl()

        '貯蔵注意の削除
        db.DeleteSihnThzTbl()

        '共通ラベル情報の削除
        db.DeleteSihnLabelCommonTbl()

        '有害性情報ラベルの削除
        db.DeleteSihnLabelHzardTbl()

        '注意書きラベルの削除
        db.DeleteSihnLabelAttentionTbl()
    End Sub

    ''' <summary>
    ''' 最初の取扱国コード取得
    ''' </summary>
    ''' <param name="lang">表示用言語</param>
    ''' <returns>取扱国コード</returns>
    Function GetFirstBnriCountryCd(ByVal lang As String) As String
        ' Returns the first country of the language's list, or String.Empty when the list is
        ' empty.
        Return GetFirstBnriCountryCd(GetBnriCountryList(lang))
    End Function


    ''' <summary>
    ''' 最初の取扱国コード取得
    ''' </summary>
    ''' <param name="bnriCountryList">取扱国リスト</param>
    ''' <returns>取扱国コード</returns>
    Function GetFirstBnriCountryCd(ByVal bnriCountryList As List(Of CodeMst)) As String
        ' The first element is taken in the list's own order. A Nothing result gives String.Empty.
        Dim result As String = String.Empty
        Dim info As CodeMst

        info = ListManager.GetFirstListData(Of CodeMst)(bnriCountryList)

        If Not IsNothing(info) Then
            result = info.Code
        End If

        Return result
    End Function

    ''' <summary>
    ''' 取扱国リスト取得
    ''' </summary>
    ''' <param name="lang">表示用言語</param>
    ''' <returns>取扱国リスト</returns>
    Function GetBnriCountryList(ByVal lang As String) As List(Of CodeMst)
        Dim db As LanguageData = New LanguageData(ScreenParameter.DbAcc)

        ' The country list is the code master kind "17", read for the given language.
        Return db.GetKbnDataList(lang, "17")
    End Function


    ''' <summary>
    ''' 取扱国情報（国＋表示名リスト）を取得します。
    ''' </summary>
    ''' <param name="commonList">共通画面情報</param>
    ''' <param name="lang">言語コード</param>
    ''' <returns>取扱国リスト</returns>
    Function GetBnriCountryList(ByVal commonList As List(Of GmnSihnLabelInfo.SihnLabelCommon), ByVal lang As String) As List(Of BnriCountry)
        ' Builds one BnriCountry per country, in list order. Each carries the attention level
        ' saved in commonList, or the option default when none is saved. Example: countries A and
        ' B, with only A saved at "2", give A "2" and B the default.
        Dim db As LanguageData = New LanguageData(ScreenParameter.DbAcc)
        Dim result As List(Of BnriCountry) = New List(Of BnriCountry)
        Dim bnriCountry As BnriCountry
        Dim attentionLevel As String
        Dim resultLevel As String
        ' The default is read once before the loop rather than once per country.
        Dim defaultLevel As String = ProductModule.GetDefaultAttentionLevel()

        For Each item As CodeMst In GetBnriCountryList(lang)
            bnriCountry = New BnriCountry
            resultLevel = String.Empty

            'コード
            bnriCountry.BnriCountryCd = item.Code

            '注意レベル
            attentionLevel = GetAttentionLevel(commonList, item.Code)

            ' An empty saved level falls back to the default just as a missing entry does, because
            ' GetAttentionLevel returns String.Empty for both.
            If attentionLevel = String.Empty Then
                resultLevel = defaultLevel
            Else
                resultLevel = attentionLevel
            End If

            bnriCountry.AttentionLevel = resultLevel

            result.Add(bnriCountry)
        Next

        Return result
    End Function


    ''' <summary>
    ''' 注意レベル取得
    ''' </summary>
    ''' <param name="commonList">共通情報リスト</param>
    ''' <param name="bnriCountryCd">取扱国コード</param>
    ''' <returns>注意レベル</returns>
    Function GetAttentionLevel(ByVal commonList As List(Of GmnSihnLabelInfo.SihnLabelCommon), _
                               ByVal bnriCountryCd As String) As String

        Dim result As String = String.Empty
        Dim info As GmnSihnLabelInfo.SihnLabelCommon

        ' Only the first entry for the country is read.
        info = ListManager.GetFirstListData(Of GmnSihnLabelInfo.SihnLabelCommon)(
            From common As GmnSihnLabelInfo.SihnLabelCommon In commonList
                Where common.bnriCountryCd = bnriCountryCd)

        If Not IsNothing(info) Then
            result = info.attentionLevel
        End If

        Return result
    End Function

    ''' <summary>
    ''' 注意レベル設定
    ''' </summary>
    ''' <param name="bnriCountryCd">取扱国コード</param>
    ''' <param name="labelCommonInf">共通情報リスト</param>
    ''' <param name="attentionLevel">注意レベル</param>
    Sub SetAttentionLevel(ByVal labelCommonInf As List(Of GmnSihnLabelInfo.SihnLabelCommon), ByVal bnriCountryCd As String, ByVal attentionLevel As String)


        Dim labelComm As GmnSihnLabelInfo.SihnLabelCommon

        ' The entry for the country must already exist. If it does not, labelComm is Nothing and
        ' the assignment below throws a NullReferenceException. Only the first matching entry is
        ' changed, in place.
        labelComm = ListManager.GetFirstListData(Of GmnSihnLabelInfo.SihnLabelCommon)(
            From common As GmnSihnLabelInfo.SihnLabelCommon In labelCommonInf
                Where common.bnriCountryCd = bnriCountryCd)

        labelComm.attentionLevel = attentionLevel

    End Sub

    ''' <summary>
    ''' メッセージダイアログのタイトルを設定します。
    ''' </summary>
    Sub SetMessageDialogTitle()
        ' The title text is looked up in the screen language, ScreenParameter.LangCode.
        Dim db As LanguageData = New LanguageData(ScreenParameter.DbAcc)
        '画面の言語を取得
        Dim caption As CodeMst = db.GetKbnData(ScreenParameter.LangCode, "SYSTEM", "Caption", CAPTION_SUB_CD)

        ' The caption is assigned through the type name, not through an instance.
        Controller.MessageDialogControl.Caption = caption.KmkName
    End Sub

    ''' <summary>
    ''' 入力されているパスの存在チェックをします。
    ''' </summary>
    ''' <param name="vstrFilePath">パス</param>
    ''' <param name="vstrErrMsgCd">メッセージコード</param>
    ''' <returns>True-存在する, False-存在しない</returns>
    Function CheckFilePath(ByVal vstrFilePath As String, _
                                      ByRef vstrErrMsgCd As String) As Boolean

        ' Runs the checks in a fixed order and stops at the first failure, returning False with
        ' the message code in vstrErrMsgCd. A Nothing path throws at Equals, and the Catch
        ' rethrows it unchanged. The invalid-character tests come before GetFileName and
        ' GetDirectoryName.
        Try

            'パスが入力されていない場合
            If vstrFilePath.Equals(String.Empty) Then
                vstrErrMsgCd = "0049"
                Return False
            End If

            '使用できない文字チェック
            If vstrFilePath.IndexOfAny(System.IO.Path.GetInvalidPathChars) >= 0 Then
                '"ファイル名に使用できない文字があります。"
                vstrErrMsgCd = "0233"
                Return False
            End If

            ' Only the last part of the path is checked against the file-name characters, because
            ' directory separators are allowed in the full path.
            Dim filename As String = System.IO.Path.GetFileName(vstrFilePath)
            If filename.IndexOfAny(System.IO.Path.GetInvalidFileNameChars) >= 0 Then
                '"ファイル名に使用できない文字があります。"
                vstrErrMsgCd = "0233"
                Return False
            End If

            '文字数チェック
            If vstrFilePath.Length > 259 Then
                '"ファイルが指定するフォルダが見つかりません。"
                vstrErrMsgCd = "0056"
                Return False
            End If

            ' GetDirectoryName gives Nothing for a root such as "C:\" and "" for a bare name such
            ' as "out.csv". Both reach the existence check below as empty and return "0050".
            ' Example: "C:\data\out.csv" passes with dir "C:\data" only if that folder exists.
            Dim dir As String = System.IO.Path.GetDirectoryName(vstrFilePath)
            If dir IsNot Nothing AndAlso _
               dir.Length > 247 Then
                'ファイルが指定するフォルダが見つかりません。
                vstrErrMsgCd = "0056"
                Return False
            End If

            If filename.Length > 255 Then
                vstrErrMsgCd = "0056"
                Return False
            End If

            'フォルダの存在チェック
            If dir = String.Empty OrElse _
                Not System.IO.Directory.Exists(dir) Then
                'パスが無効
                vstrErrMsgCd = "0050"
                Return False
            End If
        Catch ex As Exception

            '予想外の例外を検知
            Throw

        End Try

        ' Reached only when every check passes, in which case vstrErrMsgCd is left unchanged.
        Return True
    End Function

End Module
