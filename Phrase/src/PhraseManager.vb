Imports Common
Imports InfoInterface

''' <summary>
''' 文言管理クラス (The GHS label elements of a classified product, per classification country)
''' </summary>
''' <remarks>
''' From the product's GHS categories (GmnSihnGhsInfo.ghsInf) and target organ entries (ghsThzInf)
''' it builds the pictograms and the signal word, the hazard statements and the precautionary
''' statements that the phrase masters (PHRASE_*_MST) assign to each class and category, with the
''' GHS precedence rules of PHRASE_PRIORITY_MST. The texts are CODE_MST rows.
''' </remarks>
Public Class PhraseManager

#Region "定数"
    ''' <summary>注意喚起語: 危険</summary>
    Private Const ATTENTION_WORD_DANGER As String = "1"
    ''' <summary>注意喚起語: 警告</summary>
    Private Const ATTENTION_WORD_WARNING As String = "2"

    ''' <summary>優先順位の文言区分: 絵表示</summary>
    Private Const PHRASE_KBN_SYMBOL As String = "S"
    ''' <summary>優先順位の文言区分: 危険有害性情報</summary>
    Private Const PHRASE_KBN_HAZARD As String = "H"
    ''' <summary>優先順位の文言区分: 注意書き</summary>
    Private Const PHRASE_KBN_ATTENTION As String = "P"

    ''' <summary>特定標的臓器毒性（単回ばく露）の分類コード</summary>
    Private Const GHS_BNRI_TANKAI_BAKURO As String = "214"
    ''' <summary>特定標的臓器毒性（反復ばく露）の分類コード</summary>
    Private Const GHS_BNRI_HANPUKU_BAKURO As String = "215"
    ''' <summary>標的臓器のばく露区分: 単回</summary>
    Private Const TH_KBN_TANKAI As String = "1"
    ''' <summary>標的臓器のばく露区分: 反復</summary>
    Private Const TH_KBN_HANPUKU As String = "2"

    ''' <summary>日本語の言語コード</summary>
    Private Const LANG_CD_JP As String = "1"
#End Region

#Region "メンバ"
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

#Region "ラベル要素"
    ''' <summary>
    ''' ラベル要素用共通情報（絵表示、注意喚起語）を取得する
    ''' </summary>
    ''' <param name="bnriCountryList">分類国リスト</param>
    ''' <param name="ghsList">GHS分類情報</param>
    ''' <param name="thzList">標的臓器情報</param>
    ''' <returns>分類国ごとに1件。区分の無い国は絵表示、注意喚起語とも空</returns>
    ''' <remarks>
    ''' Pictograms are ordered by code (GHS01 to GHS09), at most nine. "Danger" wins over
    ''' "Warning". The country's attention level is kept on the row.
    ''' </remarks>
    Public Function GetLabelCommonList(ByVal bnriCountryList As List(Of BnriCountry), _
                                       ByVal ghsList As List(Of GmnSihnGhsInfo.SihnGhsInfo), _
                                       ByVal thzList As List(Of GmnSihnGhsInfo.SihnThzInfo) _
                                       ) As List(Of GmnSihnLabelInfo.SihnLabelCommon)

        LogOutPut.ProcStartWrtLog()

        Dim result As New List(Of GmnSihnLabelInfo.SihnLabelCommon)

        Try
            Dim db As New PhraseSelect(_dbAcc)
            Dim commonMstList As List(Of PhraseCommonData) = db.GetPhraseCommonList()
            Dim priorityList As List(Of PhrasePriorityData) = db.GetPhrasePriorityList(PHRASE_KBN_SYMBOL)

            For Each country As BnriCountry In bnriCountryList

                Dim label As New GmnSihnLabelInfo.SihnLabelCommon
                label.bnriCountryCd = country.BnriCountryCd
                label.attentionLevel = country.AttentionLevel
                label.attentionWordCd = String.Empty

                '絵表示（元の分類コードと組で集める）
                Dim symbolList As New List(Of SymbolData)
                For Each kbn As PhraseKbnData In GetGhsKbnList(country.BnriCountryCd, ghsList, thzList)
                    For Each row As PhraseCommonData In commonMstList.Where(Function(r) r.IsMatch(kbn))
                        AddSymbol(symbolList, row.SymbolCd1, kbn.ClassCd)
                        AddSymbol(symbolList, row.SymbolCd2, kbn.ClassCd)
                        label.attentionWordCd = GetStrongAttentionWord(label.attentionWordCd, row.AttentionWordCd)
                    Next
                Next

                '上位の絵表示があるものを除き、コード順に並べる
                Dim symbolCdList As List(Of String) = (From symbol In symbolList
                                                       Where Not IsCovered(symbol, symbolList, priorityList)
                                                       Select symbol.SymbolCd Distinct
                                                       Order By SymbolCd).ToList()

                Dim labelSymbolCd(8) As String
                For i As Integer = 0 To labelSymbolCd.Length - 1
                    If i < symbolCdList.Count Then
                        labelSymbolCd(i) = symbolCdList(i)
                    Else
                        labelSymbolCd(i) = String.Empty
                    End If
                Next
                label.symbolCd1 = labelSymbolCd(0)
                label.symbolCd2 = labelSymbolCd(1)
                label.symbolCd3 = labelSymbolCd(2)
                label.symbolCd4 = labelSymbolCd(3)
                label.symbolCd5 = labelSymbolCd(4)
                label.symbolCd6 = labelSymbolCd(5)
                label.symbolCd7 = labelSymbolCd(6)
                label.symbolCd8 = labelSymbolCd(7)
                label.symbolCd9 = labelSymbolCd(8)

                result.Add(label)
            Next

        Catch ex As Exception
            Throw
        End Try

        LogOutPut.ProcEndWrtLog()

        Return result

    End Function

    ''' <summary>
    ''' ラベル要素用危険有害性情報を取得する
    ''' </summary>
    ''' <param name="bnriCountryList">分類国リスト</param>
    ''' <param name="ghsList">GHS分類情報</param>
    ''' <param name="thzList">標的臓器情報</param>
    ''' <returns>分類国ごとの危険有害性情報コード (一国に同じコードは1件)</returns>
    ''' <remarks>PriorityHzard orders the list and drops the statements that others cover.</remarks>
    Public Function GetLabelHzardList(ByVal bnriCountryList As List(Of BnriCountry), _
                                      ByVal ghsList As List(Of GmnSihnGhsInfo.SihnGhsInfo), _
                                      ByVal thzList As List(Of GmnSihnGhsInfo.SihnThzInfo) _
                                      ) As List(Of GmnSihnLabelInfo.SihnLabelHzard)

        LogOutPut.ProcStartWrtLog()

        Dim result As New List(Of GmnSihnLabelInfo.SihnLabelHzard)

        Try
            Dim db As New PhraseSelect(_dbAcc)
            Dim hzardMstList As List(Of PhraseHzardData) = db.GetPhraseHzardList()

            For Each country As BnriCountry In bnriCountryList
                For Each kbn As PhraseKbnData In GetGhsKbnList(country.BnriCountryCd, ghsList, thzList)
                    For Each row As PhraseHzardData In hzardMstList.Where(Function(r) r.IsMatch(kbn))

                        If Not result.Exists(Function(h) h.bnriCountryCd = country.BnriCountryCd _
                                                 AndAlso h.hazardCd = row.HazardCd) Then
                            Dim hzard As New GmnSihnLabelInfo.SihnLabelHzard
                            hzard.bnriCountryCd = country.BnriCountryCd
                            hzard.hazardCd = row.HazardCd
                            result.Add(hzard)
                        End If
                    Next
                Next
            Next

        Catch ex As Exception
            Throw
        End Try

        LogOutPut.ProcEndWrtLog()

        Return result

    End Function

    ''' <summary>
    ''' 危険有害性情報に優先順位を適用する
    ''' </summary>
    ''' <param name="bnriCountryList">分類国リスト (並び順)</param>
    ''' <param name="hazardList">危険有害性情報 (この中身を直接変更する)</param>
    ''' <remarks>
    ''' Drops a statement when a statement that covers it (PHRASE_PRIORITY_MST, e.g. H314 covers
    ''' H318) is there for the same country, then orders the list by country (in list order) and
    ''' hazard code.
    ''' </remarks>
    Public Sub PriorityHzard(ByVal bnriCountryList As List(Of BnriCountry), _
                             ByVal hazardList As List(Of GmnSihnLabelInfo.SihnLabelHzard))

        LogOutPut.ProcStartWrtLog()

        Try
            Dim db As New PhraseSelect(_dbAcc)
            Dim priorityList As List(Of PhrasePriorityData) = db.GetPhrasePriorityList(PHRASE_KBN_HAZARD)

            '上位の文言がある文言を除く
            Dim removeList As List(Of GmnSihnLabelInfo.SihnLabelHzard) = _
                hazardList.Where(Function(h) priorityList.Exists(Function(p) p.PhraseCd = h.hazardCd _
                    AndAlso hazardList.Exists(Function(c) c.bnriCountryCd = h.bnriCountryCd AndAlso c.hazardCd = p.CoverCd))).ToList()
            For Each hzard As GmnSihnLabelInfo.SihnLabelHzard In removeList
                hazardList.Remove(hzard)
            Next

            '分類国、コードの順に並べる
            Dim countryCdList As List(Of String) = bnriCountryList.Select(Function(c) c.BnriCountryCd).ToList()
            hazardList.Sort(Function(a, b)
                                Dim order As Integer = countryCdList.IndexOf(a.bnriCountryCd).CompareTo(countryCdList.IndexOf(b.bnriCountryCd))
                                If order = 0 Then
                                    order = String.CompareOrdinal(a.hazardCd, b.hazardCd)
                                End If
                                Return order
                            End Function)

        Catch ex As Exception
            Throw
        End Try

        LogOutPut.ProcEndWrtLog()

    End Sub

    ''' <summary>
    ''' ラベル要素用注意書き情報を取得する（全分類国、各国の注意レベル）
    ''' </summary>
    ''' <param name="bnriCountryList">分類国リスト</param>
    ''' <param name="ghsList">GHS分類情報</param>
    ''' <param name="thzList">標的臓器情報</param>
    ''' <returns>分類国ごとの注意書き</returns>
    Public Function GetLabelAttentionList(ByVal bnriCountryList As List(Of BnriCountry), _
                                          ByVal ghsList As List(Of GmnSihnGhsInfo.SihnGhsInfo), _
                                          ByVal thzList As List(Of GmnSihnGhsInfo.SihnThzInfo) _
                                          ) As List(Of GmnSihnLabelInfo.SihnLabelAttention)

        LogOutPut.ProcStartWrtLog()

        Dim result As New List(Of GmnSihnLabelInfo.SihnLabelAttention)

        Try
            For Each country As BnriCountry In bnriCountryList
                result.AddRange(GetLabelAttentionList(country.BnriCountryCd, country.AttentionLevel, ghsList, thzList))
            Next

        Catch ex As Exception
            Throw
        End Try

        LogOutPut.ProcEndWrtLog()

        Return result

    End Function

    ''' <summary>
    ''' ラベル要素用注意書き情報を取得する（一つの分類国、指定の注意レベル）
    ''' </summary>
    ''' <param name="bnriCountryCd">分類国コード</param>
    ''' <param name="attentionLevel">注意レベル ("1" to "4"; 数値でなければ全て)</param>
    ''' <param name="ghsList">GHS分類情報</param>
    ''' <param name="thzList">標的臓器情報</param>
    ''' <returns>注意書き (注意書き区分、コードの順。同じコードは1件)</returns>
    ''' <remarks>
    ''' Takes the statements whose level is not above the given one, and drops those that a
    ''' statement on the label covers (PHRASE_PRIORITY_MST, e.g. P260 covers P261).
    ''' </remarks>
    Public Function GetLabelAttentionList(ByVal bnriCountryCd As String, _
                                          ByVal attentionLevel As String, _
                                          ByVal ghsList As List(Of GmnSihnGhsInfo.SihnGhsInfo), _
                                          ByVal thzList As List(Of GmnSihnGhsInfo.SihnThzInfo) _
                                          ) As List(Of GmnSihnLabelInfo.SihnLabelAttention)

        LogOutPut.ProcStartWrtLog()

        Dim result As New List(Of GmnSihnLabelInfo.SihnLabelAttention)

        Try
            Dim level As Integer
            If Not Integer.TryParse(attentionLevel, level) Then
                level = Integer.MaxValue
            End If

            Dim db As New PhraseSelect(_dbAcc)
            Dim attentionMstList As List(Of PhraseAttentionData) = db.GetPhraseAttentionList(level)
            Dim priorityList As List(Of PhrasePriorityData) = db.GetPhrasePriorityList(PHRASE_KBN_ATTENTION)

            Dim attentionList As New List(Of GmnSihnLabelInfo.SihnLabelAttention)
            For Each kbn As PhraseKbnData In GetGhsKbnList(bnriCountryCd, ghsList, thzList)
                For Each row As PhraseAttentionData In attentionMstList.Where(Function(r) r.IsMatch(kbn))

                    If Not attentionList.Exists(Function(a) a.attentionCd = row.AttentionCd) Then
                        Dim attention As New GmnSihnLabelInfo.SihnLabelAttention
                        attention.bnriCountryCd = bnriCountryCd
                        attention.attentionKbn = row.AttentionKbn
                        attention.attentionCd = row.AttentionCd
                        attentionList.Add(attention)
                    End If
                Next
            Next

            '上位の注意書きがあるものを除き、区分、コードの順に並べる
            result = (From attention In attentionList
                      Where Not priorityList.Exists(Function(p) p.PhraseCd = attention.attentionCd _
                          AndAlso attentionList.Exists(Function(c) c.attentionCd = p.CoverCd))
                      Order By attention.attentionKbn, attention.attentionCd).ToList()

        Catch ex As Exception
            Throw
        End Try

        LogOutPut.ProcEndWrtLog()

        Return result

    End Function

    ''' <summary>
    ''' 危険有害性情報の文言に標的臓器名を結合する
    ''' </summary>
    ''' <param name="thzList">標的臓器情報 (全分類国)</param>
    ''' <param name="hazardPhraseList">危険有害性情報の文言 (CODE_MST SYURUI "9"; この中の名称を直接変更する)</param>
    ''' <param name="zoukiList">臓器名 (CODE_MST SYURUI "7")</param>
    ''' <param name="bnriCountryCd">分類国コード</param>
    ''' <remarks>
    ''' A statement that PHRASE_HZARD_MST gives to a STOT category for every organ (H370 to H373)
    ''' gets the names of the country's organs of that exposure and category, e.g.
    ''' "臓器の障害（肝臓、腎臓）" or "Causes damage to organs (liver, kidney)".
    ''' </remarks>
    Public Sub MergeHzard(ByVal thzList As List(Of GmnSihnGhsInfo.SihnThzInfo), _
                          ByVal hazardPhraseList As List(Of CodeMst), _
                          ByVal zoukiList As List(Of CodeMst), _
                          ByVal bnriCountryCd As String)

        LogOutPut.ProcStartWrtLog()

        Try
            Dim db As New PhraseSelect(_dbAcc)
            Dim hzardMstList As List(Of PhraseHzardData) = db.GetPhraseHzardList()

            For Each phrase As CodeMst In hazardPhraseList

                '臓器を問わない特定標的臓器毒性の区分の文言か
                Dim kbnList As List(Of PhraseHzardData) = hzardMstList.Where(Function(r) r.HazardCd = phrase.Code _
                    AndAlso r.ZoukiCd = String.Empty _
                    AndAlso (r.ClassCd = GHS_BNRI_TANKAI_BAKURO OrElse r.ClassCd = GHS_BNRI_HANPUKU_BAKURO)).ToList()
                If kbnList.Count = 0 Then
                    Continue For
                End If

                '該当する臓器名 (重複なし、登録順)
                Dim zoukiNameList As New List(Of String)
                For Each thz As GmnSihnGhsInfo.SihnThzInfo In thzList.Where(Function(t) t.bnriCountryCd = bnriCountryCd)
                    Dim classCd As String = GetThzClassCd(thz.thKbn)
                    If kbnList.Exists(Function(r) r.ClassCd = classCd AndAlso r.KbnCd = thz.kbnCd) Then
                        Dim zouki As CodeMst = ListManager.GetFirstListData(zoukiList.Where(Function(z) z.Code = thz.zoukiCd))
                        If Not IsNothing(zouki) AndAlso Not zoukiNameList.Contains(zouki.Name) Then
                            zoukiNameList.Add(zouki.Name)
                        End If
                    End If
                Next

                If zoukiNameList.Count > 0 Then
                    If phrase.LangCd = LANG_CD_JP Then
                        phrase.Name = phrase.Name & "（" & String.Join("、", zoukiNameList) & "）"
                    Else
                        phrase.Name = phrase.Name & " (" & String.Join(", ", zoukiNameList) & ")"
                    End If
                End If
            Next

        Catch ex As Exception
            Throw
        End Try

        LogOutPut.ProcEndWrtLog()

    End Sub
#End Region

#Region "内部処理"
    ''' <summary>
    ''' 分類国のGHS分類・区分を取得する
    ''' </summary>
    ''' <param name="bnriCountryCd">分類国コード</param>
    ''' <param name="ghsList">GHS分類情報</param>
    ''' <param name="thzList">標的臓器情報</param>
    ''' <returns>分類・区分 (標的臓器の行は臓器ごとに、ばく露区分の分類コードで)</returns>
    Private Function GetGhsKbnList(ByVal bnriCountryCd As String, _
                                   ByVal ghsList As List(Of GmnSihnGhsInfo.SihnGhsInfo), _
                                   ByVal thzList As List(Of GmnSihnGhsInfo.SihnThzInfo) _
                                   ) As List(Of PhraseKbnData)

        Dim result As New List(Of PhraseKbnData)

        For Each ghs As GmnSihnGhsInfo.SihnGhsInfo In ghsList.Where(Function(g) g.bnriCountryCd = bnriCountryCd)
            Dim kbn As New PhraseKbnData
            kbn.ClassCd = ghs.classCd
            kbn.KbnCd = ghs.kbnCd
            kbn.ZoukiCd = String.Empty
            result.Add(kbn)
        Next

        '特定標的臓器毒性は臓器ごとの区分
        For Each thz As GmnSihnGhsInfo.SihnThzInfo In thzList.Where(Function(t) t.bnriCountryCd = bnriCountryCd)
            Dim kbn As New PhraseKbnData
            kbn.ClassCd = GetThzClassCd(thz.thKbn)
            kbn.KbnCd = thz.kbnCd
            kbn.ZoukiCd = thz.zoukiCd
            result.Add(kbn)
        Next

        Return result

    End Function

    ''' <summary>
    ''' ばく露区分からGHS分類コードを取得する
    ''' </summary>
    ''' <param name="thKbn">ばく露区分 ("1" 単回, "2" 反復)</param>
    ''' <returns>分類コード (該当なしは空)</returns>
    Private Function GetThzClassCd(ByVal thKbn As String) As String

        Select Case thKbn
            Case TH_KBN_TANKAI
                Return GHS_BNRI_TANKAI_BAKURO
            Case TH_KBN_HANPUKU
                Return GHS_BNRI_HANPUKU_BAKURO
            Case Else
                Return String.Empty
        End Select

    End Function

    ''' <summary>
    ''' 絵表示を元の分類コードと組で追加する
    ''' </summary>
    ''' <param name="symbolList">絵表示リスト</param>
    ''' <param name="symbolCd">絵表示コード (空は追加しない)</param>
    ''' <param name="classCd">分類コード</param>
    Private Sub AddSymbol(ByVal symbolList As List(Of SymbolData), ByVal symbolCd As String, ByVal classCd As String)

        If symbolCd = String.Empty Then
            Return
        End If

        Dim symbol As New SymbolData
        symbol.SymbolCd = symbolCd
        symbol.ClassCd = classCd
        symbolList.Add(symbol)

    End Sub

    ''' <summary>
    ''' 上位の絵表示があるために表示しない絵表示か
    ''' </summary>
    ''' <param name="symbol">絵表示</param>
    ''' <param name="symbolList">ラベルの全ての絵表示</param>
    ''' <param name="priorityList">絵表示の優先順位</param>
    ''' <remarks>
    ''' E.g. the skull and crossbones covers the exclamation mark of any class; the corrosion
    ''' symbol covers the exclamation mark of skin and eye irritation; the health hazard of
    ''' respiratory sensitization covers that of skin sensitization and irritation.
    ''' </remarks>
    Private Function IsCovered(ByVal symbol As SymbolData, _
                               ByVal symbolList As List(Of SymbolData), _
                               ByVal priorityList As List(Of PhrasePriorityData)) As Boolean

        Return priorityList.Exists(Function(p) p.PhraseCd = symbol.SymbolCd _
            AndAlso (p.ClassCd = String.Empty OrElse p.ClassCd = symbol.ClassCd) _
            AndAlso symbolList.Exists(Function(c) c.SymbolCd = p.CoverCd _
                AndAlso (p.CoverClassCd = String.Empty OrElse p.CoverClassCd = c.ClassCd)))

    End Function

    ''' <summary>
    ''' 強い方の注意喚起語を取得する (「危険」は「警告」に優る)
    ''' </summary>
    ''' <param name="nowCd">今の注意喚起語コード</param>
    ''' <param name="addCd">加える注意喚起語コード</param>
    ''' <returns>注意喚起語コード (どちらも無ければ空)</returns>
    Private Function GetStrongAttentionWord(ByVal nowCd As String, ByVal addCd As String) As String

        If nowCd = ATTENTION_WORD_DANGER OrElse addCd = ATTENTION_WORD_DANGER Then
            Return ATTENTION_WORD_DANGER
        End If
        If nowCd = ATTENTION_WORD_WARNING OrElse addCd = ATTENTION_WORD_WARNING Then
            Return ATTENTION_WORD_WARNING
        End If

        Return String.Empty

    End Function
#End Region

#Region "内部クラス"
    ''' <summary>
    ''' 絵表示と、それを与えた分類
    ''' </summary>
    Private Class SymbolData
        ''' <summary>絵表示コード ("GHS01" to "GHS09")</summary>
        Public SymbolCd As String
        ''' <summary>分類コード</summary>
        Public ClassCd As String
    End Class
#End Region

End Class
