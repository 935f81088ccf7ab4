' Shows one product's GHS classification for a chosen classification country and lets the user
' change how precautionary statements are filtered, then save, save temporarily, or move to the
' judgment screen. All data lives in ScreenParameter.GmnInfo. reflectionGmn builds the
' language-dependent controls once, and reflectionGmnData and reflectionBnriCountryData filter
' GmnInfo by _bnriCountryCd into grids, symbols and the signal word. The filter combo rewrites
' that country's attention rows through SearchAttention before redrawing, and PutGmnData writes
' screen values back before any save. Each event handler opens its own DbAccess in
' ScreenParameter.DbAcc and closes it in Finally; Option Compare Text makes = and <> string tests
' compare as text.
Option Compare Text

Imports Controller
Imports Common
Imports Phrase

''' <summary>
''' GHS分類判定ツール
''' </summary>
''' <remarks></remarks>
Public Class PRD006
    Inherits Task

#Region "定数"

    '==========================
    'コントロール定数定義
    '==========================
    ''' <summary>
    ''' フォーム
    ''' </summary>
    ''' <remarks></remarks>
    Private Const FORM As String = "0"

    ''' <summary>
    ''' ヘルプメニュー
    ''' </summary>
    ''' <remarks></remarks>
    Private Const HELP As String = "0"

    ''' <summary>
    ''' リスト(ヘッダー)
    ''' </summary>
    ''' <remarks></remarks>
    Private Const LIST_HEADER As String = "0"

    ''' <summary>
    ''' リスト(データ)
    ''' </summary>
    ''' <remarks></remarks>
    Private Const LIST_DATA As String = "1"

    ''' <summary>
    ''' TAB
    ''' </summary>
    ''' <remarks></remarks>
    Private Const TAB_PAGE As String = "0"

    ''' <summary>
    ''' 登録ボタン(通常モード)
    ''' </summary>
    ''' <remarks></remarks>
    Private Const INS_MODE_BTN_ENTRY = "0"

    ''' <summary>
    ''' 登録ボタン(更新モード)
    ''' </summary>
    ''' <remarks></remarks>
    Private Const UPD_MODE_BTN_ENTRY = "1"

    ''' <summary>
    ''' キャンセルボタン（通常モード)
    ''' </summary>
    ''' <remarks></remarks>
    Private Const DEF_BTN_CANCEL As String = "0"

    ''' <summary>
    ''' キャンセルボタン（プレビューモード）
    ''' </summary>
    ''' <remarks></remarks>
    Private Const PRE_MODE_BTN_CANCEL As String = "1"

    ''' <summary>
    ''' キャンセルボタン（複数画面プレビューモード）
    ''' </summary>
    ''' <remarks></remarks>
    Private Const LBL_PRE_MODE_BTN_CANCEL As String = "2"

#End Region

    ''' <summary>
    ''' 分類国コード
    ''' </summary>
    ''' <remarks></remarks>
    Private _bnriCountryCd As String = String.Empty

    ''' <summary>
    ''' 画面項目に言語反映
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub reflectionGmnLanguage()

        ' Builds every language-dependent part of the screen: form text, menu, tab captions, combo
        ' items, column headers and the empty grids. It then loads the screen name table and calls
        ' doLoad. It must run before reflectionGmnData, because MakeDgvComponent creates the
        ' DataTable that GetSoseiItiranDataTable later casts and clears.
        Call LogOutPut.ProcStartWrtLog()

        ' IsLangSet makes this a one-time step per form instance, so later calls to reflectionGmn
        ' leave the existing captions, combo items and grid setup as they are.
        If Not IsLangSet Then

            'フォーム
            Call SetFormName()

            'メニューストリップ
            Call SetToolStripMenu()
            'タブ
            Call SetTab()
            ''コンボボックス
            Call MakeCmb()
            ''カラム名の言語化
            Call SetColumn()
            ''DataGirdView初期化
            Call MakeDgvComponent()
            ' The five phrase grids are set up alike: fixed columns bound to PhraseCd and
            ' PhraseName, plus an empty PhraseBindData list that the Create*BindSource results
            ' replace later.
            Call MakeDgvHazards()
            Call MakeDgvSecurityMeasures()
            Call MakeDgvFirstAidMeasures()
            Call MakeDgvStorage()
            Call MakeDgvDestruction()

            ' KoumokuTable receives GetGmnName's result for the current LangCode and GmnCode, so
            ' it depends on the constructor having set GmnCode.
            Dim MainteData As New Common.LanguageData(ScreenParameter.DbAcc)
            KoumokuTable = MainteData.GetGmnName(ScreenParameter.LangCode, GmnCode)
            Call doLoad()
            ' The flag is set only after every step above succeeded; if one throws, it stays False
            ' and the whole block runs again on the next reflectionGmn.
            IsLangSet = True
        End If
        Call LogOutPut.ProcEndWrtLog()
    End Sub
#Region "フォーカス制御"
    ''' <summary>
    ''' フォーカス制御
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetActiveControl()

        Call LogOutPut.ProcStartWrtLog()

        ' In both preview modes reflectionGmnMode disables cmbCautionFilter and hides btnEntry, so
        ' focus goes to btnGhsJudgeResult; every other mode starts on the classification country
        ' combo.
        Select Case ScreenParameter.GmnMode
            'プレビュー
            Case ScreenParameter.GMN_MODE.previewMode,
                    ScreenParameter.GMN_MODE.multiplePreviewMode

                Me.ActiveControl = Me.btnGhsJudgeResult

            Case Else
                Me.ActiveControl = Me.cmbBnriCountry
        End Select

        Call LogOutPut.ProcEndWrtLog()

    End Sub

#End Region
#Region "TabText設定処理"
    ''' <summary>
    ''' TabTextの設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetTab()
        'スタートログ出力
        Call LogOutPut.ProcStartWrtLog()
        ' Each tab page's caption is looked up by the page's control Name with kind TAB_PAGE. The
        ' Try only rethrows, so on failure ProcEndWrtLog is skipped and the error reaches the
        ' caller.
        Try
            Dim langData As New Common.LanguageData(ScreenParameter.DbAcc)
            Dim gmnCtrl As New GmnControlManager

            Dim gmnNameMstData As InfoInterface.GmnNameMst

            ' The five lookups share one pattern; a new tab page needs another GetKbnData and
            ' SetTabPageText pair, with that page as both key and target.
            gmnNameMstData = langData.GetKbnData(ScreenParameter.LangCode, GmnCode, hazards.Name, TAB_PAGE)
            gmnCtrl.SetTabPageText(gmnNameMstData, hazards)

            gmnNameMstData = langData.GetKbnData(ScreenParameter.LangCode, GmnCode, securityMeasures.Name, TAB_PAGE)
            gmnCtrl.SetTabPageText(gmnNameMstData, securityMeasures)

            gmnNameMstData = langData.GetKbnData(ScreenParameter.LangCode, GmnCode, firstAidMeasures.Name, TAB_PAGE)
            gmnCtrl.SetTabPageText(gmnNameMstData, firstAidMeasures)

            gmnNameMstData = langData.GetKbnData(ScreenParameter.LangCode, GmnCode, storage.Name, TAB_PAGE)
            gmnCtrl.SetTabPageText(gmnNameMstData, storage)

            gmnNameMstData = langData.GetKbnData(ScreenParameter.LangCode, GmnCode, destruction.Name, TAB_PAGE)
            gmnCtrl.SetTabPageText(gmnNameMstData, destruction)

        Catch ex As Exception
            'エラー時は呼び出し元に自身の呼び出しも含めて、制御を戻す
            Throw
        End Try
        'スタートログ出力
        Call LogOutPut.ProcEndWrtLog()

    End Sub
#End Region

#Region "Gui情報取得処理 "

    ''' <summary>
    ''' ラベル要素用の共通情報を取得する
    ''' </summary>
    ''' <param name="labelCommonList"></param>
    ''' <param name="bnriCountryCd"></param>
    ''' <returns>ラベル要素用共通情報</returns>
    ''' <remarks></remarks>
    Private Function GetLabelCommon(labelCommonList As List(Of InfoInterface.GmnSihnLabelInfo.SihnLabelCommon), _
                                     bnriCountryCd As String _
                                     ) As InfoInterface.GmnSihnLabelInfo.SihnLabelCommon

        ' Filters the common label records to the given country and returns the record that
        ' ListManager.GetFirstListData picks from them, so only one record per country drives the
        ' filter level, symbols and signal word.
        Return ListManager.GetFirstListData(labelCommonList.Where(Function(data) data.bnriCountryCd = bnriCountryCd))

    End Function

    ''' <summary>
    ''' ラベル要素用 有害性情報を取得する 
    ''' </summary>
    ''' <param name="labelHzardList"></param>
    ''' <param name="bnriCountryCd"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetLabelHzard(labelHzardList As List(Of InfoInterface.GmnSihnLabelInfo.SihnLabelHzard), _
                                     bnriCountryCd As String _
                                     ) As List(Of InfoInterface.GmnSihnLabelInfo.SihnLabelHzard)

        ' Returns a new list of hazard rows for one country; no match gives an empty list, and an
        ' empty country code matches only rows whose code is also empty.
        Return labelHzardList.Where(Function(hzard) hzard.bnriCountryCd = bnriCountryCd).ToList()

    End Function

    ''' <summary>
    ''' ラベル要素用 注意喚起語情報を取得する 
    ''' </summary>
    ''' <param name="labelAttentionList"></param>
    ''' <param name="bnriCountryCd"></param>
    ''' <param name="attentionKbn"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetLabelAttention(labelAttentionList As List(Of InfoInterface.GmnSihnLabelInfo.SihnLabelAttention), _
                                       bnriCountryCd As String, _
                                       attentionKbn As String _
                                       ) As List(Of InfoInterface.GmnSihnLabelInfo.SihnLabelAttention)

        ' Both the country and the kind must match. For example, country A with kind "2" keeps
        ' only country A's rows that CreateFirstAidMeasuresBindSource asks for.
        Return labelAttentionList.Where(Function(attention) _
                                        attention.bnriCountryCd = bnriCountryCd _
                                        And attention.attentionKbn = attentionKbn).ToList()

    End Function

    ''' <summary>
    ''' ラベル要素用 注意喚起語情報を取得する 
    ''' </summary>
    ''' <param name="labelAttentionList"></param>
    ''' <param name="bnriCountryCd"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetLabelAttention(labelAttentionList As List(Of InfoInterface.GmnSihnLabelInfo.SihnLabelAttention), _
                                       bnriCountryCd As String _
                                       ) As List(Of InfoInterface.GmnSihnLabelInfo.SihnLabelAttention)

        ' This overload ignores the kind and returns every attention row of the country;
        ' reflectionBnriCountryData uses it for the count shown in txtPrecautionaryCount.
        Return labelAttentionList.Where(Function(attention) attention.bnriCountryCd = bnriCountryCd).ToList()

    End Function

    ''' <summary>
    ''' GUI情報をアクティブコントロールに反映します
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub reflectionGmnData()

        ' Shows the product number and name from GmnInfo, selects _bnriCountryCd in the country
        ' combo, then leaves every country-dependent control to reflectionBnriCountryData.
        Call LogOutPut.ProcStartWrtLog()

        Dim GmnControl As New GmnControlManager

        ''製品基本情報
        ''製品番号
        Me.txtProductNum.Text = ScreenParameter.GmnInfo.gmnSihnInfo.prodNo
        ''製品名称
        Me.txtProductName.Text = ScreenParameter.GmnInfo.gmnSihnInfo.prodName
        ''分類国
        GmnControl.SetComboSelectedValue(cmbBnriCountry, Me._bnriCountryCd)

        ' The same redraw is shared with both combo handlers, which call it after changing the
        ' country key or the attention rows.
        reflectionBnriCountryData()

        Call LogOutPut.ProcEndWrtLog()
    End Sub


    ''' <summary>
    ''' 分類国毎のGui情報をアクティブコントロールに反映します
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub reflectionBnriCountryData()

        ' Reads the GHS and label lists from ScreenParameter.GmnInfo and filters them by
        ' _bnriCountryCd. The helpers it calls build LanguageData and PhraseManager objects over
        ' ScreenParameter.DbAcc, and the handlers that call it open DbAcc beforehand.
        Dim gmnControl As New GmnControlManager

        Dim labelCommon As InfoInterface.GmnSihnLabelInfo.SihnLabelCommon
        ' thzInfoList is a new list made with ToList, while the two label lists are the GmnInfo
        ' lists themselves, so the filters below see whatever SearchAttention last wrote.
        Dim thzInfoList As List(Of InfoInterface.GmnSihnGhsInfo.SihnThzInfo) = ScreenParameter.GmnInfo.gmnSihnGhsInfo.ghsThzInf.ToList()
        Dim labelHzardInfoList As List(Of InfoInterface.GmnSihnLabelInfo.SihnLabelHzard) = ScreenParameter.GmnInfo.gmnSihnLabelInfo.sihnLabelHzardInf
        Dim labelAttentionInfoList As List(Of InfoInterface.GmnSihnLabelInfo.SihnLabelAttention) = ScreenParameter.GmnInfo.gmnSihnLabelInfo.sihnLabelAttentionInf

        ''-----------------------------------------------------------------
        ''表示対象の「分類国、注意書き表示制御」と一致する項目を抽出する
        ''-----------------------------------------------------------------
        ''ラベル-ラベル要素情報-ラベル要素用共通情報
        labelCommon = GetLabelCommon(ScreenParameter.GmnInfo.gmnSihnLabelInfo.sihnLabelCommonInf, Me._bnriCountryCd)

        ''-----------------------------------------------------------------
        ''コントロールへの設定を行う
        ''-----------------------------------------------------------------
        ''表示制御プルダウン　初期値の設定(Nullの場合は列挙体の先頭を表示する)
        gmnControl.SetComboSelectedValue(cmbCautionFilter, labelCommon.attentionLevel)

        ''成分一覧　DataGrid反映   
        Dim dt = GetSoseiItiranDataTable()
        ' GetSoseiItiranDataTable refills the DataTable the grid already holds; assigning it back
        ' rebinds the grid to the refreshed rows.
        Me.dgvComponent.DataSource = dt


        ''GHS判定結果・有害性情報
        Me.dgvHazards.DataSource = CreateHzardBindSource(thzInfoList, _
                                                         labelHzardInfoList, _
                                                         Me._bnriCountryCd)


        ''注意書き（予防策）
        Me.dgvSecurityMeasures.DataSource = CreateSecurityMeasuresBindSource(labelAttentionInfoList, _
                                                                             Me._bnriCountryCd)

        ''注意書き（応急措置）
        Me.dgvFirstAidMeasures.DataSource = CreateFirstAidMeasuresBindSource(labelAttentionInfoList, _
                                                                             Me._bnriCountryCd)

        ''注意書き（保管）
        Me.dgvStorage.DataSource = CreateStorageBindSource(labelAttentionInfoList, _
                                                           Me._bnriCountryCd)

        ''注意書き（廃棄）
        Me.dgvDestruction.DataSource = CreateDestructionBindSource(labelAttentionInfoList, _
                                                                   Me._bnriCountryCd)

        ''付記提示数（注意書き件数）
        Me.txtPrecautionaryCount.Text = CStr(GetLabelAttention(labelAttentionInfoList, Me._bnriCountryCd).Count)

        ''シンボル
        SetSymbol(labelCommon)

        ''注意喚起語（警告語）
        ''ラベル-表示制御-表示優先度設定注意喚起語判定表示
        Me.tctAttention.Text = Me.GetAttentionWordName(labelCommon.attentionWordCd)

    End Sub

    ''' <summary>
    ''' 成分一覧情報を取得し戻り値です
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetSoseiItiranDataTable() As DataTable

        ' Rebuilds the component table in place. It takes the DataTable created by
        ' MakeDgvComponent from the grid, clears its rows and adds one row per soseiJoho entry. It
        ' therefore needs the grid's DataSource to be that DataTable, which reflectionGmnLanguage
        ' guarantees by running first.
        Dim dt As DataTable
        Dim dr As DataRow
        Dim sseiJoho As List(Of InfoInterface.GmnSihnSsiInfo.SsiInfo)
        ' kanzani_Hyouji turns "1" as soon as any row has a conversion rate above zero and is
        ' never reset inside the loop, so one positive row is enough to switch the visible column.
        Dim kanzani_Hyouji As String = "0"

        dt = CType(Me.dgvComponent.DataSource, DataTable)
        dt.Clear()
        sseiJoho = ScreenParameter.GmnInfo.gmnSihnSsiInfo.soseiJoho.ToList()

        For Each row In sseiJoho

            dr = dt.NewRow()
            ' These column names must match those added in MakeDgvComponent and the
            ' DataPropertyName values set there; GANYU_RITU and KANZAN_RITU are Double columns.
            dr("CAS_NO") = row.CasNo
            dr("BST_NAME") = row.BstName
            dr("SYUTEN_NAME") = row.SyutenName
            dr("GANYU_RITU") = row.GanyuRitu
            dr("KANZAN_RITU") = row.KanzanRitu

            ' CDec is applied to the source value KanzanRitu; zero or negative rates leave the
            ' flag as it was.
            If CDec(row.KanzanRitu) > 0 Then
                kanzani_Hyouji = "1"
            End If

            dt.Rows.Add(dr)

        Next

        ' Worked case: rates 0, 0 and 12.5 set the flag on the third row, so the column at index 3
        ' is hidden and the one at index 4 is shown. With all-zero rates it is the reverse. The
        ' choice goes by column position in dgvComponent, not by name.
        If kanzani_Hyouji = "1" Then
            Me.dgvComponent.Columns(3).Visible = False
            Me.dgvComponent.Columns(4).Visible = True
        Else
            Me.dgvComponent.Columns(3).Visible = True
            Me.dgvComponent.Columns(4).Visible = False
        End If

        Return dt

    End Function

    ''' <summary>
    ''' 有害性情報バインドデータの作成処理
    ''' </summary>
    ''' <param name="thzList"></param>
    ''' <param name="labelHzardList"></param>
    ''' <param name="bnriCountryCd"></param>
    ''' <returns>バインドするデータリストを返す</returns>
    ''' <remarks></remarks>
    Public Function CreateHzardBindSource(thzList As List(Of InfoInterface.GmnSihnGhsInfo.SihnThzInfo), _
                                          labelHzardList As List(Of InfoInterface.GmnSihnLabelInfo.SihnLabelHzard), _
                                          bnriCountryCd As String _
                                          ) As BindingSource

        ' Turns one country's hazard label rows into PhraseBindData rows of code and phrase name,
        ' sorted by code, and wraps them in a BindingSource for dgvHazards.
        Dim phraseMgr As New PhraseManager(ScreenParameter.DbAcc)
        Dim instance As New Common.LanguageData(ScreenParameter.DbAcc)
        Dim hazardList As List(Of PhraseBindData) = New List(Of PhraseBindData)

        Dim labelHzardFilter = GetLabelHzard(labelHzardList, bnriCountryCd)
        ' Phrase names come from code category "9" in the current LangCode; category "7" is loaded
        ' only to be passed to MergeHzard.
        Dim signalWordList As List(Of InfoInterface.CodeMst) = instance.GetKbnDataList(ScreenParameter.LangCode, "9")
        Dim hazardStatementsList As List(Of InfoInterface.CodeMst) = instance.GetKbnDataList(ScreenParameter.LangCode, "7")

        ''thzList と signalWordList を結合し、フレーズをマージする。
        phraseMgr.MergeHzard(thzList, signalWordList, hazardStatementsList, _
                                        bnriCountryCd)

        ''labelHzardList にフレーズを結合する
        Dim joinData = From hzard In labelHzardFilter
                       Group Join code In signalWordList
                       On hzard.hazardCd Equals code.Code Into joinList = Group
                       Where hzard.hazardCd <> String.Empty
                       Select hzard, joinList

        ''htmlへ表示する項目を抽出
        Dim sortData = From data In joinData _
                       Select data.hzard, data.joinList _
                       Order By hzard.hazardCd

        ' The Where clause dropped rows with an empty hazardCd. Each remaining row yields exactly
        ' one PhraseBindData even when no code matched, because Group Join keeps rows whose
        ' joinList is empty.
        For Each sortRow In sortData
            Dim data As New PhraseBindData
            data.PhraseCd = sortRow.hzard.hazardCd

            ' If several code entries share the hazard code, the last Name wins; with none,
            ' PhraseName is never assigned. Example: code A with matches n1 and n2 gives
            ' PhraseName n2.
            For Each joinRow In sortRow.joinList
                data.PhraseName = joinRow.Name
            Next
            hazardList.Add(data)
        Next

        ' The BindingSource wraps the finished list, so the grid shows exactly the rows built
        ' above.
        Dim bs = New BindingSource(hazardList, String.Empty)

        Return bs

    End Function

    ''' <summary>
    ''' 注意書き（予防策）バインドデータの作成処理
    ''' </summary>
    ''' <param name="labelAttentionList"></param>
    ''' <returns>バインドするデータリストを返す</returns>
    ''' <remarks></remarks>
    Public Function CreateSecurityMeasuresBindSource(labelAttentionList As List(Of InfoInterface.GmnSihnLabelInfo.SihnLabelAttention), _
                                                     bnriCountryCd As String) _
                                                     As BindingSource

        ' Each of the four precaution builders pairs an attention kind with a code category: here
        ' kind "1" with "10". First aid uses "2" with "11", storage "3" with "12" and disposal "4"
        ' with "13"; only this pair differs between them.
        Dim instance As New Common.LanguageData(ScreenParameter.DbAcc)

        Dim _labelAttentionList As List(Of InfoInterface.GmnSihnLabelInfo.SihnLabelAttention)
        Dim codeMstList As List(Of InfoInterface.CodeMst)

        ' Keeps only this country's rows of kind "1"; rows of other kinds end up in the other
        ' three grids.
        _labelAttentionList = GetLabelAttention(labelAttentionList, bnriCountryCd, "1")
        codeMstList = instance.GetKbnDataList(ScreenParameter.LangCode, "10")

        Return CreateAttentionBindSource(_labelAttentionList, codeMstList)

    End Function

    ''' <summary>
    ''' 注意書き（応急措置）バインドデータの作成処理
    ''' </summary>
    ''' <param name="labelAttentionList"></param>
    ''' <returns>バインドするデータリストを返す</returns>
    ''' <remarks></remarks>
    Public Function CreateFirstAidMeasuresBindSource(labelAttentionList As List(Of InfoInterface.GmnSihnLabelInfo.SihnLabelAttention), _
                                                     bnriCountryCd As String) _
                                                     As BindingSource

        ' Same flow as the prevention builder, with kind "2" and code category "11".
        Dim instance As New Common.LanguageData(ScreenParameter.DbAcc)

        Dim _labelAttentionList As List(Of InfoInterface.GmnSihnLabelInfo.SihnLabelAttention)
        Dim codeMstList As List(Of InfoInterface.CodeMst)

        _labelAttentionList = GetLabelAttention(labelAttentionList, bnriCountryCd, "2")
        codeMstList = instance.GetKbnDataList(ScreenParameter.LangCode, "11")

        Return Me.CreateAttentionBindSource(_labelAttentionList, codeMstList)

    End Function

    ''' <summary>
    ''' 注意書き（保管）バインドデータの作成処理
    ''' </summary>
    ''' <param name="labelAttentionList"></param>
    ''' <returns>バインドするデータリストを返す</returns>
    ''' <remarks></remarks>
    Public Function CreateStorageBindSource(labelAttentionList As List(Of InfoInterface.GmnSihnLabelInfo.SihnLabelAttention), _
                                            bnriCountryCd As String) _
                                            As BindingSource

        ' Kind "3" and category "12"; rows and phrase names come out of the shared
        ' CreateAttentionBindSource.
        Dim instance As New Common.LanguageData(ScreenParameter.DbAcc)
        Dim _labelAttentionList As List(Of InfoInterface.GmnSihnLabelInfo.SihnLabelAttention)
        Dim codeMstList As List(Of InfoInterface.CodeMst)

        _labelAttentionList = GetLabelAttention(labelAttentionList, bnriCountryCd, "3")
        codeMstList = instance.GetKbnDataList(ScreenParameter.LangCode, "12")

        Return Me.CreateAttentionBindSource(_labelAttentionList, codeMstList)

    End Function

    ''' <summary>
    ''' 注意書き（廃棄）バインドデータの作成処理
    ''' </summary>
    ''' <param name="labelAttentionList"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CreateDestructionBindSource(labelAttentionList As List(Of InfoInterface.GmnSihnLabelInfo.SihnLabelAttention), _
                                                bnriCountryCd As String) _
                                                As BindingSource

        ' Kind "4" and category "13"; changing either value moves rows to another grid or names
        ' them from another code list.
        Dim instance As New Common.LanguageData(ScreenParameter.DbAcc)
        Dim _labelAttentionList As List(Of InfoInterface.GmnSihnLabelInfo.SihnLabelAttention)
        Dim codeMstList As List(Of InfoInterface.CodeMst)

        _labelAttentionList = GetLabelAttention(labelAttentionList, bnriCountryCd, "4")
        codeMstList = instance.GetKbnDataList(ScreenParameter.LangCode, "13")

        Return Me.CreateAttentionBindSource(_labelAttentionList, codeMstList)

    End Function

    ''' <summary>
    ''' 注意書き用のバインドデータを作成します
    ''' </summary>
    ''' <param name="labelAttentionList"></param>
    ''' <param name="codeMstList"></param>
    ''' <returns>バインドするデータリストを返す</returns>
    ''' <remarks></remarks>
    Public Function CreateAttentionBindSource(labelAttentionList As List(Of InfoInterface.GmnSihnLabelInfo.SihnLabelAttention), _
                                              codeMstList As List(Of InfoInterface.CodeMst) _
                                              ) As BindingSource

        ' Same join as CreateHzardBindSource but on attentionCd. Rows with an empty code are
        ' dropped and the rest are sorted by code. Each row takes the Name of its last matching
        ' code entry, or none when the code is missing from codeMstList.
        Dim attentionList As List(Of PhraseBindData) = New List(Of PhraseBindData)

        ''labelAttentionList にフレーズを結合する
        Dim joinData = From Attention In labelAttentionList
                       Group Join code In codeMstList
                       On Attention.attentionCd Equals code.Code Into joinList = Group
                       Where Attention.attentionCd <> String.Empty
                       Select Attention, joinList

        ''htmlへ表示する項目を抽出
        Dim sortData = From data In joinData _
                       Select data.Attention, data.joinList _
                       Order By Attention.attentionCd

        ' Example: rows with codes B2, B1 and an empty code produce two entries ordered B1, B2.
        ' The empty-code row is not shown, though it still counts in txtPrecautionaryCount.
        For Each sortRow In sortData
            Dim data As New PhraseBindData
            data.PhraseCd = sortRow.Attention.attentionCd

            For Each joinRow In sortRow.joinList
                data.PhraseName = joinRow.Name
            Next
            attentionList.Add(data)
        Next

        ' String.Empty as DataMember binds the grid to the list itself rather than to a property
        ' of it.
        Dim bs = New BindingSource(attentionList, String.Empty)

        Return bs

    End Function

    ''' <summary>
    ''' 注意喚起語の名称を取得します
    ''' </summary>
    ''' <param name="attentionWordCd">注意喚起語コード</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetAttentionWordName(ByVal attentionWordCd As String) As String

        ' Looks up the signal word's name in code category "6". An unknown code, for which
        ' GetCodeData returns Nothing, gives an empty string, so tctAttention is cleared rather
        ' than left showing the previous country's word.
        Dim langData As New Common.LanguageData(ScreenParameter.DbAcc)
        Dim _attentionWordName As String = String.Empty

        Dim codeMst As InfoInterface.CodeMst

        ''注意喚起語（警告語）
        ''ラベル-表示制御-表示優先度設定注意喚起語判定表示
        codeMst = langData.GetCodeData(ScreenParameter.LangCode, "6", attentionWordCd)
        If Not IsNothing(codeMst) Then
            _attentionWordName = codeMst.Name
        End If

        Return _attentionWordName

    End Function

    ''' <summary>
    ''' 注意書きを検索します。
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SearchAttention()

        ' Replaces the current country's attention rows in GmnInfo with a new set for the chosen
        ' filter level. The order matters: the level is stored first, then the country's old rows
        ' are removed, then PhraseManager's list is appended. Rows of other countries are left as
        ' they were.
        Dim gmnControl As New GmnControlManager
        Dim langData As New Common.LanguageData(ScreenParameter.DbAcc)
        Dim phraseMgr As New PhraseManager(ScreenParameter.DbAcc)

        Dim bnriCountryList As New List(Of Phrase.BnriCountry)
        Dim sihnGhsList As List(Of InfoInterface.GmnSihnGhsInfo.SihnGhsInfo)
        Dim thzList As List(Of InfoInterface.GmnSihnGhsInfo.SihnThzInfo)
        Dim attentionList As List(Of InfoInterface.GmnSihnLabelInfo.SihnLabelAttention)

        Dim cbxValue As String
        cbxValue = CStr(cmbCautionFilter.SelectedValue)

        bnriCountryList = ProductModule.GetBnriCountryList(ScreenParameter.GmnInfo.gmnSihnLabelInfo.sihnLabelCommonInf, ScreenParameter.LangCode)
        ' The GHS list and THZ list copied here are the inputs from which GetLabelAttentionList
        ' derives the new rows, together with the country and the chosen level.
        sihnGhsList = ScreenParameter.GmnInfo.gmnSihnGhsInfo.ghsInf.ToList()
        thzList = ScreenParameter.GmnInfo.gmnSihnGhsInfo.ghsThzInf.ToList()

        ''◆注意書き表示制御プルダウンの設定値の更新処理
        '' ラベル-ラベル要素情報-ラベル要素用共通情報
        '' ※トランザクション開始後に実施
        Call ProductModule.SetAttentionLevel(ScreenParameter.GmnInfo.gmnSihnLabelInfo.sihnLabelCommonInf, _
                                 _bnriCountryCd, _
                                 cbxValue)

        ''「ラベル-ラベル要素情報-注意喚起語、注意書き情報」を初期化
        ScreenParameter.GmnInfo.gmnSihnLabelInfo.sihnLabelAttentionInf.RemoveAll( _
            Function(a) a.bnriCountryCd = _bnriCountryCd)

        ''注意喚起語、注意書き情報を取得
        attentionList = phraseMgr.GetLabelAttentionList(_bnriCountryCd, cbxValue, sihnGhsList, thzList)

        ''「ラベル-ラベル要素情報-注意喚起語、注意書き情報」項目セット
        ScreenParameter.GmnInfo.gmnSihnLabelInfo.sihnLabelAttentionInf.AddRange(attentionList)

    End Sub

#End Region

#Region "Gui制御処理"
    ''' <summary>
    ''' 各GUIのコントロールに対する制御を行います
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub reflectionGmnMode()

        ' Applies the mode rules. Insert, update and copy enable the filter combo and show
        ' btnEntry; both preview modes disable and hide them; any other mode keeps the designer
        ' state. Captions come from GetKbnData with the button's Name and a kind constant, and a
        ' missing entry keeps the current text.
        Call LogOutPut.ProcStartWrtLog()

        Dim MainteData As New Common.LanguageData(ScreenParameter.DbAcc)
        Dim KmkName As InfoInterface.GmnNameMst

        Select Case ScreenParameter.GmnMode

            Case ScreenParameter.GMN_MODE.insertMode, _
                ScreenParameter.GMN_MODE.updateMode, _
                ScreenParameter.GMN_MODE.copyMode

                Me.cmbCautionFilter.Enabled = True
                Me.btnEntry.Visible = True

            ''プレビューモード
            Case ScreenParameter.GMN_MODE.previewMode, _
                ScreenParameter.GMN_MODE.multiplePreviewMode

                Me.cmbCautionFilter.Enabled = False
                Me.btnEntry.Visible = False

            Case Else

        End Select

        ''登録ボタン
        ''キャンセルボタン
        Select Case ScreenParameter.GmnMode
            ' Insert and copy share the INS_MODE_BTN_ENTRY caption and update uses
            ' UPD_MODE_BTN_ENTRY, so the same button reads differently for a new and an existing
            ' product. All three edit modes share DEF_BTN_CANCEL.
            Case ScreenParameter.GMN_MODE.insertMode, _
                 ScreenParameter.GMN_MODE.updateMode, _
                 ScreenParameter.GMN_MODE.copyMode

                ''登録ボタン
                If ScreenParameter.GmnMode = ScreenParameter.GMN_MODE.insertMode _
                    Or ScreenParameter.GmnMode = ScreenParameter.GMN_MODE.copyMode Then
                    ''新規登録、コピー新規モードの時
                    KmkName = MainteData.GetKbnData(ScreenParameter.LangCode, GmnCode, btnEntry.Name, INS_MODE_BTN_ENTRY)
                    If Not IsNothing(KmkName) Then
                        Me.btnEntry.Text = KmkName.KmkName
                    End If
                Else
                    ''上記以外の場合
                    KmkName = MainteData.GetKbnData(ScreenParameter.LangCode, GmnCode, btnEntry.Name, UPD_MODE_BTN_ENTRY)
                    If Not IsNothing(KmkName) Then
                        Me.btnEntry.Text = KmkName.KmkName
                    End If
                End If

                ''キャンセルボタン
                KmkName = MainteData.GetKbnData(ScreenParameter.LangCode, GmnCode, btnCancel.Name, DEF_BTN_CANCEL)
                If Not IsNothing(KmkName) Then
                    Me.btnCancel.Text = KmkName.KmkName
                End If

            ' Single and multiple preview each have their own cancel caption; btnEntry keeps its
            ' text, since it is hidden in these modes.
            Case ScreenParameter.GMN_MODE.previewMode
                ''キャンセルボタン
                KmkName = MainteData.GetKbnData(ScreenParameter.LangCode, GmnCode, btnCancel.Name, PRE_MODE_BTN_CANCEL)
                If Not IsNothing(KmkName) Then
                    Me.btnCancel.Text = KmkName.KmkName
                End If
            Case ScreenParameter.GMN_MODE.multiplePreviewMode
                ''キャンセルボタン
                KmkName = MainteData.GetKbnData(ScreenParameter.LangCode, GmnCode, btnCancel.Name, LBL_PRE_MODE_BTN_CANCEL)
                If Not IsNothing(KmkName) Then
                    Me.btnCancel.Text = KmkName.KmkName
                End If

        End Select

        ''-----------------------------------------------
        '' 画面制御
        ''-----------------------------------------------
        '' タブ選択内容
        Me.tbcHazards.SelectedIndex = 0

        '' フォーカス
        Me.ActiveControl = Me.cmbBnriCountry

        Call LogOutPut.ProcEndWrtLog()

    End Sub

#End Region

#Region "コントロール項目名称変更処理"

    '===================================================
    '=== コントロール項目の名称を変更
    '===================================================

    ''' <summary>
    ''' Form画面を設定します
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetFormName()

        'スタートログ出力
        Call LogOutPut.ProcStartWrtLog()

        ' The form's own Name with kind FORM picks its caption for this screen and language.
        Try
            Dim langData As New Common.LanguageData(ScreenParameter.DbAcc)
            Dim gmnControl As New GmnControlManager

            Dim gmnNameMstData = langData.GetKbnData(ScreenParameter.LangCode, GmnCode, Name, FORM)

            gmnControl.SetFormText(gmnNameMstData, Me)
        Catch ex As Exception
            'エラー時は呼び出し元に自身の呼び出しも含めて、制御を戻す
            Throw
        End Try
        'スタートログ出力
        Call LogOutPut.ProcEndWrtLog()

    End Sub

    ''' <summary>
    ''' メニュー項目の設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetToolStripMenu()

        'スタートログ出力
        Call LogOutPut.ProcStartWrtLog()

        ' Only the help item is captioned here; tsmiHelp's Name with kind HELP selects its text.
        Try
            Dim langData As New Common.LanguageData(ScreenParameter.DbAcc)
            Dim gmnControl As New GmnControlManager

            Dim gmnNameMstData As InfoInterface.GmnNameMst
            'ヘルプ
            gmnNameMstData = langData.GetKbnData(ScreenParameter.LangCode, GmnCode, tsmiHelp.Name, HELP)
            gmnControl.SetToolStripMenuItemText(gmnNameMstData, tsmiHelp)

        Catch ex As Exception
            'エラー時は呼び出し元に自身の呼び出しも含めて、制御を戻す
            Throw
        End Try
        'スタートログ出力
        Call LogOutPut.ProcEndWrtLog()

    End Sub

    ''' <summary>
    ''' コンボボックスの設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub MakeCmb()

        Call LogOutPut.ProcStartWrtLog()
        ' Fills both combos from code categories: "17" supplies the classification countries and
        ' "15" the attention-level choices. Because this runs before reflectionGmnData, the items
        ' already exist when SetComboSelectedValue selects the country and the stored level.
        Try
            Dim langData = New Common.LanguageData(ScreenParameter.DbAcc)
            Dim gmnControl As New GmnControlManager

            ''分類国
            gmnControl.SetCmbAll(langData.GetKbnData(ScreenParameter.LangCode, "17"), Me.cmbBnriCountry)

            ''注意表示制御
            gmnControl.SetCmbAll(langData.GetKbnData(ScreenParameter.LangCode, "15"), Me.cmbCautionFilter)

        Catch ex As Exception
            'エラー時は呼び出し元に自身の呼び出しも含めて、制御を戻す
            Throw
        End Try

        Call LogOutPut.ProcEndWrtLog()

    End Sub


    ''' <summary>
    ''' シンボル画像を設定します
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetSymbol(labelCommon As InfoInterface.GmnSihnLabelInfo.SihnLabelCommon)

        ' Maps symbolCd1 to symbolCd9 onto pbSymbol1 to pbSymbol9, one to one. Example: codes only
        ' in slots 1 and 2 leave boxes 3 to 9 empty, since each call first clears its box.
        Call LogOutPut.ProcStartWrtLog()
        Try

            SetSymbol(Me.pbSymbol1, labelCommon.symbolCd1)
            SetSymbol(Me.pbSymbol2, labelCommon.symbolCd2)
            SetSymbol(Me.pbSymbol3, labelCommon.symbolCd3)
            SetSymbol(Me.pbSymbol4, labelCommon.symbolCd4)
            SetSymbol(Me.pbSymbol5, labelCommon.symbolCd5)
            SetSymbol(Me.pbSymbol6, labelCommon.symbolCd6)
            SetSymbol(Me.pbSymbol7, labelCommon.symbolCd7)
            SetSymbol(Me.pbSymbol8, labelCommon.symbolCd8)
            SetSymbol(Me.pbSymbol9, labelCommon.symbolCd9)

        Catch ex As Exception
            'エラー時は呼び出し元に自身の呼び出しも含めて、制御を戻す
            Throw
        End Try

        Call LogOutPut.ProcEndWrtLog()

    End Sub

    ''' <summary>
    '''  シンボルの画像を設定します
    ''' </summary>
    ''' <param name="pbox">シンボル項目</param>
    ''' <param name="symbolCd">シンボルコード</param>
    ''' <remarks></remarks>
    Private Sub SetSymbol(pbox As PictureBox, symbolCd As String)

        ' The old image is disposed before being replaced, which frees its resources on every
        ' redraw; without the clear, a blank code would keep the previous country's symbol on
        ' screen.
        Dim gmnControl As New GmnControlManager

        If Not (pbox.Image Is Nothing) Then
            pbox.Image.Dispose()
            pbox.Image = Nothing
        End If

        If Not symbolCd = String.Empty Then
            ' シンボルコードがブランクでなければイメージを設定
            gmnControl.SetSymbolImage(symbolCd, pbox)
        End If

    End Sub

    ''' <summary>
    ''' 各項目のカラム名を言語化する
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetColumn()

        ' Every grid column header is named from this screen's table using the column's Name and
        ' kind LIST_HEADER. A column added to a grid needs another lookup pair here, or it keeps
        ' its designer header.
        Call LogOutPut.ProcStartWrtLog()

        Try
            Dim instanceLanguage = New Common.LanguageData(ScreenParameter.DbAcc)
            Dim GmnControl = New GmnControlManager
            Dim KmkName As InfoInterface.GmnNameMst
            ''成分一覧
            ''CAS No
            KmkName = instanceLanguage.GetKbnData(ScreenParameter.LangCode, GmnCode, Me.casNum.Name, LIST_HEADER)
            GmnControl.SetColumnHeaderText(KmkName, Me.casNum)
            ''基材
            KmkName = instanceLanguage.GetKbnData(ScreenParameter.LangCode, GmnCode, Me.chemicalNm.Name, LIST_HEADER)
            GmnControl.SetColumnHeaderText(KmkName, Me.chemicalNm)
            ''修正
            KmkName = instanceLanguage.GetKbnData(ScreenParameter.LangCode, GmnCode, Me.syuten.Name, LIST_HEADER)
            GmnControl.SetColumnHeaderText(KmkName, Me.syuten)
            ''含有率（重量％）
            KmkName = instanceLanguage.GetKbnData(ScreenParameter.LangCode, GmnCode, Me.contain.Name, LIST_HEADER)
            GmnControl.SetColumnHeaderText(KmkName, Me.contain)
            ''換算率（%）
            KmkName = instanceLanguage.GetKbnData(ScreenParameter.LangCode, GmnCode, Me.kanzanritu.Name, LIST_HEADER)
            GmnControl.SetColumnHeaderText(KmkName, Me.kanzanritu)

            '' 有害性情報名称
            KmkName = instanceLanguage.GetKbnData(ScreenParameter.LangCode, GmnCode, Me.hazardsCode.Name, LIST_HEADER)
            GmnControl.SetColumnHeaderText(KmkName, Me.hazardsCode)

            ''　有害性情報
            KmkName = instanceLanguage.GetKbnData(ScreenParameter.LangCode, GmnCode, Me.hazardsPhrase.Name, LIST_HEADER)
            GmnControl.SetColumnHeaderText(KmkName, Me.hazardsPhrase)

            '' 予防策名称
            KmkName = instanceLanguage.GetKbnData(ScreenParameter.LangCode, GmnCode, Me.securityMeasuresCode.Name, LIST_HEADER)
            GmnControl.SetColumnHeaderText(KmkName, Me.securityMeasuresCode)

            ''　予防策
            KmkName = instanceLanguage.GetKbnData(ScreenParameter.LangCode, GmnCode, Me.securityMeasuresPhrase.Name, LIST_HEADER)
            GmnControl.SetColumnHeaderText(KmkName, Me.securityMeasuresPhrase)

            '' 応急措置名称
            KmkName = instanceLanguage.GetKbnData(ScreenParameter.LangCode, GmnCode, Me.firstAidMeasuresCode.Name, LIST_HEADER)
            GmnControl.SetColumnHeaderText(KmkName, Me.firstAidMeasuresCode)

            '　応急措置
            KmkName = instanceLanguage.GetKbnData(ScreenParameter.LangCode, GmnCode, Me.firstAidMeasuresPhrase.Name, LIST_HEADER)
            GmnControl.SetColumnHeaderText(KmkName, Me.firstAidMeasuresPhrase)

            '' 保管名称
            KmkName = instanceLanguage.GetKbnData(ScreenParameter.LangCode, GmnCode, Me.storageCode.Name, LIST_HEADER)
            GmnControl.SetColumnHeaderText(KmkName, Me.storageCode)

            ''　保管
            KmkName = instanceLanguage.GetKbnData(ScreenParameter.LangCode, GmnCode, Me.storagePhrase.Name, LIST_HEADER)
            GmnControl.SetColumnHeaderText(KmkName, Me.storagePhrase)

            '' 廃棄名称
            KmkName = instanceLanguage.GetKbnData(ScreenParameter.LangCode, GmnCode, Me.destructionCode.Name, LIST_HEADER)
            GmnControl.SetColumnHeaderText(KmkName, Me.destructionCode)

            ''　廃棄
            KmkName = instanceLanguage.GetKbnData(ScreenParameter.LangCode, GmnCode, Me.destructionPhrase.Name, LIST_HEADER)
            GmnControl.SetColumnHeaderText(KmkName, Me.destructionPhrase)

        Catch ex As Exception
            Throw
        End Try

        Call LogOutPut.ProcEndWrtLog()

    End Sub
#End Region

#Region "DataGirdView初期化"

    ''' <summary>
    ''' 成分一覧
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub MakeDgvComponent()

        ' Creates the DataTable that then serves as dgvComponent's row store. Its column names are
        ' the contract shared with the DataPropertyName values below and with
        ' GetSoseiItiranDataTable.
        Dim Dt As DataTable = New System.Data.DataTable

        ''明細欄のデータ管理用DataTableに行の追加、削除の禁止
        ''列の入れ替えの禁止
        ''ヘッダーによる自動ならび替えを禁止
        ''列の自動生成を禁止（無限ループになってしまう）
        ''行数

        Me.dgvComponent.AllowUserToAddRows = False
        Me.dgvComponent.AllowUserToDeleteRows = False
        Me.dgvComponent.AllowUserToOrderColumns = False
        Me.dgvComponent.AutoGenerateColumns = False

        ' Each designer column shows the table column named here, so renaming a table column means
        ' changing both this list and the Columns.Add calls.
        casNum.DataPropertyName = "CAS_NO"
        chemicalNm.DataPropertyName = "BST_NAME"
        syuten.DataPropertyName = "SYUTEN_NAME"
        contain.DataPropertyName = "GANYU_RITU"
        kanzanritu.DataPropertyName = "KANZAN_RITU"

        Dt.Columns.Add("CAS_NO", System.Type.GetType("System.String"))
        Dt.Columns.Add("BST_NAME", System.Type.GetType("System.String"))
        Dt.Columns.Add("SYUTEN_NAME", System.Type.GetType("System.String"))
        ' The two rate columns hold Double values, while GetSoseiItiranDataTable tests KanzanRitu
        ' with CDec on the source value rather than on this column.
        Dt.Columns.Add("GANYU_RITU", System.Type.GetType("System.Double"))
        Dt.Columns.Add("KANZAN_RITU", System.Type.GetType("System.Double"))

        Me.dgvComponent.DataSource = Dt

    End Sub


    ''' <summary>
    ''' GHS判定結果・有害性情報
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub MakeDgvHazards()

        ' Users cannot add, delete or reorder anything in this grid, and with AutoGenerateColumns
        ' off only the two designer columns appear, bound to PhraseCd and PhraseName.
        Me.dgvHazards.AllowUserToAddRows = False
        Me.dgvHazards.AllowUserToDeleteRows = False
        Me.dgvHazards.AllowUserToOrderColumns = False
        Me.dgvHazards.AutoGenerateColumns = False

        Me.hazardsCode.DataPropertyName = "PhraseCd"
        Me.hazardsPhrase.DataPropertyName = "PhraseName"

        ' The grid starts with an empty list so it has a typed source before
        ' reflectionBnriCountryData replaces it with the country's hazard rows.
        Me.dgvHazards.DataSource = New BindingSource(New List(Of PhraseBindData), String.Empty)

    End Sub

    ''' <summary>
    ''' 予防策
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub MakeDgvSecurityMeasures()

        Me.dgvSecurityMeasures.AllowUserToAddRows = False
        Me.dgvSecurityMeasures.AllowUserToDeleteRows = False
        Me.dgvSecurityMeasures.AllowUserToOrderColumns = False
        Me.dgvSecurityMeasures.AutoGenerateColumns = False

        Me.securityMeasuresCode.DataPropertyName = "PhraseCd"
        Me.securityMeasuresPhrase.DataPropertyName = "PhraseName"

        ' Each phrase grid gets this same setup; only the grid and its two columns differ.
        Me.dgvSecurityMeasures.DataSource = New BindingSource(New List(Of PhraseBindData), String.Empty)

    End Sub

    ''' <summary>
    ''' 応急措置
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub MakeDgvFirstAidMeasures()
        Me.dgvFirstAidMeasures.AllowUserToAddRows = False
        Me.dgvFirstAidMeasures.AllowUserToDeleteRows = False
        Me.dgvFirstAidMeasures.AllowUserToOrderColumns = False
        Me.dgvFirstAidMeasures.AutoGenerateColumns = False

        Me.firstAidMeasuresCode.DataPropertyName = "PhraseCd"
        Me.firstAidMeasuresPhrase.DataPropertyName = "PhraseName"

        Me.dgvFirstAidMeasures.DataSource = New BindingSource(New List(Of PhraseBindData), String.Empty)

    End Sub

    ''' <summary>
    ''' 保管
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub MakeDgvStorage()
        Me.dgvStorage.AllowUserToAddRows = False
        Me.dgvStorage.AllowUserToDeleteRows = False
        Me.dgvStorage.AllowUserToOrderColumns = False
        Me.dgvStorage.AutoGenerateColumns = False

        Me.storageCode.DataPropertyName = "PhraseCd"
        Me.storagePhrase.DataPropertyName = "PhraseName"

        Me.dgvStorage.DataSource = New BindingSource(New List(Of PhraseBindData), String.Empty)

    End Sub

    ''' <summary>
    ''' 廃棄
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub MakeDgvDestruction()
        Me.dgvDestruction.AllowUserToAddRows = False
        Me.dgvDestruction.AllowUserToDeleteRows = False
        Me.dgvDestruction.AllowUserToOrderColumns = False
        Me.dgvDestruction.AutoGenerateColumns = False

        Me.destructionCode.DataPropertyName = "PhraseCd"
        Me.destructionPhrase.DataPropertyName = "PhraseName"

        Me.dgvDestruction.DataSource = New BindingSource(New List(Of PhraseBindData), String.Empty)

    End Sub
#End Region

#Region "Gui情報設定処理"
    ''' <summary>
    ''' GUIの情報をセットします。（すべては画面情報のGMNINFOにセット）
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub PutGmnData()

        ' Copies screen state back into GmnInfo before any save or switch to the judgment screen:
        ' the product number from txtProductNum, and the current country's filter level through
        ' SetAttentionLevel. SearchAttention already put the attention rows into GmnInfo when the
        ' filter changed.
        Call LogOutPut.ProcStartWrtLog()

        Try

            ''製品情報更新
            ''・製品番号
            ScreenParameter.GmnInfo.gmnSihnInfo.prodNo = Me.txtProductNum.Text

            ''注意書きの表示切り替え
            Dim cbxValue As String
            ' The level is the combo's SelectedValue as a string and is stored only for
            ' _bnriCountryCd; other countries keep their own level.
            cbxValue = CStr(cmbCautionFilter.SelectedValue)

            ''「ラベル-ラベル要素情報-ラベル要素用共通情報」の項目反映
            ProductModule.SetAttentionLevel(ScreenParameter.GmnInfo.gmnSihnLabelInfo.sihnLabelCommonInf, _bnriCountryCd, cbxValue)

        Catch ex As Exception
            Throw
        End Try

        Call LogOutPut.ProcEndWrtLog()

    End Sub

#End Region


    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()

        '処理開始ログ出力
        Call LogOutPut.ProcStartWrtLog()

        '"この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        '初期化処理の前にGMNコードに処理したい画面のコードを設定する --
        Me.GmnCode = "PRD006"

        '処理終了ログ出力
        Call LogOutPut.ProcEndWrtLog()
    End Sub

#Region "イベント"

    ''' <summary>
    ''' GHS判定ボタンクリック処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnGhsJudgeResult_Click(sender As Object, e As EventArgs) Handles btnGhsJudgeResult.Click

        ' While HoaldEvent is True the click is ignored. Each handler in this form calls
        ' SetEventStart before its work and SetEventEnd on its exit paths.
        If Me.HoaldEvent = True Then
            Exit Sub
        End If
        Me.SetEventStart()

        Call LogOutPut.ProcStartWrtLog()

        Try
            '開始処理
            ScreenParameter.DbAcc = New DbAccess
            ' The handler creates its own DbAccess in the shared ScreenParameter.DbAcc and opens
            ' it; the Finally block closes it and sets it to Nothing, so no open connection
            ' outlives the handler.
            ScreenParameter.DbAcc.SqlConnect()

            '画面のレイアウトをチェック
            If IsTrans(sender, e) = True Then
                '画面のデータを取得
                PutGmnData()
                'GHS分類判定ロジックのために画面情報を再表示
                PRD005.reflectionGmn()
                ' The order matters: PutGmnData stores this screen's state in GmnInfo,
                ' PRD005.reflectionGmn then redraws from it, and only after that is this form
                ' hidden and PRD005 shown.
                Me.Hide()
                PRD005.Show()

            End If

        Catch ex As Exception
            ' SetEventEnd is called before the rethrow because the SetEventEnd after End Try is
            ' skipped on an error; the success path reaches that one after Finally.
            Me.SetEventEnd()
            'エラー時は呼び出し元に自身の呼び出しも含めて、制御を戻す
            Throw
        Finally
            ' IsNullSqlCon False means a connection is held, so it is closed and DbAcc cleared.
            ' This runs on success and on failure alike.
            If ScreenParameter.DbAcc.IsNullSqlCon = False Then
                ScreenParameter.DbAcc.SqlClose()
                ScreenParameter.DbAcc = Nothing
            End If

        End Try

        Me.SetEventEnd()

    End Sub

    ''' <summary>
    ''' 登録ボタンクリック処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnEntry_Click(sender As Object, e As EventArgs) Handles btnEntry.Click

        If Me.HoaldEvent = True Then
            Exit Sub
        End If
        Me.SetEventStart()


        Call LogOutPut.ProcStartWrtLog()

        Try

            ' Saves the product after a Yes/No confirmation, using message "0020" in update mode
            ' and "0019" otherwise. Answering No ends the handler with nothing saved and the
            ' screen still open.
            Dim select_instance As New ProductSelect
            Dim dia As System.Windows.Forms.DialogResult
            ScreenParameter.DbAcc = New DbAccess
            Dim msg_instance As New MessageManager(ScreenParameter.DbAcc)
            ScreenParameter.DbAcc.SqlConnect()

            '確認メッセージ
            If ScreenParameter.GmnMode = ScreenParameter.GMN_MODE.updateMode Then
                dia = Controller.MessageDialogControl.ShowYesNoInformation(msg_instance.GetMessage("I", "0020", ScreenParameter.LangCode))
            Else
                dia = Controller.MessageDialogControl.ShowYesNoInformation(msg_instance.GetMessage("I", "0019", ScreenParameter.LangCode))
            End If

            'メッセージ
            If dia = Windows.Forms.DialogResult.Yes Then
                ' Within one ReadCommitted transaction the screen is written to GmnInfo, the
                ' product number is replaced if needed, update mode deletes the stored product,
                ' and everything is inserted again. The commit comes last, and an exception
                ' anywhere goes to the Catch, which rolls back.
                If IsTrans(sender, e) = True Then
                    'トラン開始
                    ScreenParameter.DbAcc.StartTransaction(IsolationLevel.ReadCommitted)

                    '****************************************
                    ' 画面状態を取得
                    '****************************************
                    PutGmnData()
                    ' Insert and copy do not reuse an existing number. If ExistsSihnInfo finds
                    ' prodNo, GetAutoIndexProdNo supplies a new one, GmnInfo takes it, and warning
                    ' "0183" shows it. Example: entering a number already stored saves under the
                    ' generated one and tells the user which.
                    If (ScreenParameter.GmnMode = ScreenParameter.GMN_MODE.insertMode Or _
                        ScreenParameter.GmnMode = ScreenParameter.GMN_MODE.copyMode) _
                        AndAlso select_instance.ExistsSihnInfo(ScreenParameter.GmnInfo.gmnSihnInfo.prodNo) Then
                        'MSG W0183 メッセージを表示(製造番号自動採番した事を知らせる）
                        ScreenParameter.GmnInfo.gmnSihnInfo.prodNo = select_instance.GetAutoIndexProdNo()
                        Dim msglist As New List(Of String)
                        msglist.Add(ScreenParameter.GmnInfo.gmnSihnInfo.prodNo)
                        Controller.MessageDialogControl.ShowWarning(msg_instance.GetMessage("W", "0183", msglist, ScreenParameter.LangCode))
                    End If

                    ' Update replaces the stored product by deleting it under prodNo and inserting
                    ' GmnInfo afresh; both steps share the transaction, so a failed insert also
                    ' undoes the delete.
                    If ScreenParameter.GmnMode = ScreenParameter.GMN_MODE.updateMode Then
                        '製造番号で削除(sihnInfo物理削除以外全て)
                        ProductModule.DeleteProduct(ScreenParameter.GmnInfo.gmnSihnInfo.prodNo, ScreenParameter.LangCode)
                    End If

                    ProductModule.InsertProduct(ScreenParameter.GmnInfo, ScreenParameter.LangCode)
                    ' ***************************************
                    ' 登録処理終了後、コミット
                    '****************************************
                    ScreenParameter.DbAcc.Commit()

                    '****************************************
                    ' 一覧画面に戻る
                    '****************************************
                    Me.Hide()
                    ' After the commit this form is hidden, PRD001 is refreshed and shown, and
                    ' CloseGmn is called last.
                    PRD001.reflectionControl()
                    PRD001.Show()
                    PRD001.CloseGmn()
                End If

            End If

        Catch ex As Exception
            Me.SetEventEnd()
            ' Rollback undoes the delete and insert when either fails inside the transaction; the
            ' exception then propagates to the caller.
            ScreenParameter.DbAcc.Rollback()
            'エラー時は呼び出し元に自身の呼び出しも含めて、制御を戻す
            Throw

        Finally
            If ScreenParameter.DbAcc.IsNullSqlCon = False Then
                ScreenParameter.DbAcc.SqlClose()
                ScreenParameter.DbAcc = Nothing
            End If

        End Try

        Me.SetEventEnd()


    End Sub

    ''' <summary>
    ''' キャンセルボタンクリック
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click


        ' Returns to PRD001. In edit modes message "0002" asks Yes/No/Cancel: Yes saves GmnInfo
        ' temporarily in its own transaction, No returns without saving, and Cancel stays on the
        ' screen.
        If Me.HoaldEvent = True Then
            Exit Sub
        End If
        Me.SetEventStart()
        Call LogOutPut.ProcStartWrtLog()

        Try


            ScreenParameter.DbAcc = New DbAccess
            ScreenParameter.DbAcc.SqlConnect()

            Dim msg_instance As New MessageManager(ScreenParameter.DbAcc)

            Select Case ScreenParameter.GmnMode
                Case ScreenParameter.GMN_MODE.insertMode, ScreenParameter.GMN_MODE.updateMode, _
                    ScreenParameter.GMN_MODE.copyMode
                    ''通常メッセージ
                    Dim dia As System.Windows.Forms.DialogResult
                    dia = Controller.MessageDialogControl.ShowYesNoCancelInformation(msg_instance.GetMessage("I", "0002", ScreenParameter.LangCode))
                    'キャンセル
                    If dia = Windows.Forms.DialogResult.Cancel Then
                        ' Exit Try skips the return to PRD001 but still runs Finally, then the
                        ' closing log and SetEventEnd, so the form stays open.
                        Exit Try
                    End If
                    'はいの場合
                    If dia = Windows.Forms.DialogResult.Yes Then
                        'トラン開始
                        ScreenParameter.DbAcc.StartTransaction(IsolationLevel.ReadCommitted)
                        ''Gui情報の設定
                        PutGmnData()
                        ''一時保存をする
                        ProductModule.InsertTemporary(ScreenParameter.GmnInfo, ScreenParameter.LangCode)
                        'トランの場合終了時にコミット処理
                        ScreenParameter.DbAcc.Commit()
                    End If

                ' Multiple preview ends the application instead. Exit Sub inside the Try still
                ' runs Finally, which closes DbAcc, and SetEventEnd comes first because the lines
                ' after End Try are skipped.
                Case ScreenParameter.GMN_MODE.multiplePreviewMode

                    Call ApplicationExit()
                    SetEventEnd()
                    Exit Sub

            End Select

            ' Reached after Yes or No and in single preview, which has no Case of its own and so
            ' returns without a prompt.
            Me.Hide()
            PRD001.reflectionControl()
            PRD001.Show()
            PRD001.CloseGmn()

        Catch ex As Exception
            Me.SetEventEnd()
            'エラー時はロールバック処理
            ScreenParameter.DbAcc.Rollback()
            'エラー時は呼び出し元に自身の呼び出しも含めて、制御を戻す
            Throw

        Finally
            If ScreenParameter.DbAcc.IsNullSqlCon = False Then
                ScreenParameter.DbAcc.SqlClose()
                ScreenParameter.DbAcc = Nothing
            End If

        End Try


        Call LogOutPut.ProcEndWrtLog()

        Me.SetEventEnd()

    End Sub

    ''' <summary>
    ''' ヘルプボタン押下
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub tsmiHelp_Click(sender As Object, e As EventArgs) Handles tsmiHelp.Click

        ' LangCode "1" opens the path in IoPathManager.GidPathJp and every other code opens
        ' GidPathEng. Process.Start hands the path to the shell, and a failure is rethrown after
        ' SetEventEnd.
        If Me.HoaldEvent = True Then
            Exit Sub
        End If
        Me.SetEventStart()


        Call LogOutPut.ProcStartWrtLog()

        Try

            Dim GidPath As String

            If "1" = ScreenParameter.LangCode Then
                GidPath = IoPathManager.GidPathJp
            Else
                GidPath = IoPathManager.GidPathEng
            End If

            'HELP表示 
            Process.Start(GidPath)
            'ファイル読み込み失敗した場合
        Catch ex As Exception
            Me.SetEventEnd()
            Throw
        End Try

        Call LogOutPut.ProcEndWrtLog()

        Me.SetEventEnd()

    End Sub

    ''' <summary>
    ''' 注意書き表示制御プルダウン選択後処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmbCautionFilter_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbCautionFilter.SelectedIndexChanged

        If Me.HoaldEvent = True Then
            Exit Sub
        End If
        Me.SetEventStart()


        Call LogOutPut.ProcStartWrtLog()


        Try
            ' The combo is disabled while the rows are rebuilt, so a second change cannot start
            ' mid-update. It is enabled again after the update, and also when the update fails.
            Dim sendControl As ComboBox  'イベントの発生したコントロール
            ScreenParameter.DbAcc = New DbAccess
            '操作しているコンボボックスの取得
            sendControl = CType(sender, System.Windows.Forms.ComboBox)
            '操作している項目の不活化
            sendControl.Enabled = False

            ' SearchAttention must run before reflectionBnriCountryData. It rewrites this
            ' country's attention rows in GmnInfo, which the redraw then filters into the four
            ' precaution grids and the count.
            ScreenParameter.DbAcc.SqlConnect()

            '------------------------------------------------------------
            ' 注意書きを検索
            '------------------------------------------------------------
            Call SearchAttention()

            'コントロールへの設定
            'DB検索が不要な、プルダウン以外の項目を戻します
            Call reflectionBnriCountryData()

            '操作している項目の活化
            sendControl.Enabled = True

            ' フォーカス
            Me.ActiveControl = Me.tbcHazards

        Catch ex As Exception
            ' The sender is cast again because sendControl is declared inside the Try block and is
            ' not in scope in the Catch.
            CType(sender, System.Windows.Forms.ComboBox).Enabled = True
            Me.SetEventEnd()
            'エラー時は呼び出し元に自身の呼び出しも含めて、制御を戻す
            Throw

        Finally
            If ScreenParameter.DbAcc.IsNullSqlCon = False Then
                ScreenParameter.DbAcc.SqlClose()
                ScreenParameter.DbAcc = Nothing
            End If

        End Try

        Call LogOutPut.ProcEndWrtLog()

        Me.SetEventEnd()

    End Sub

    ''' <summary>
    ''' 分類国プルダウン選択後処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmbBnriCountry_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbBnriCountry.SelectedIndexChanged


        If Me.HoaldEvent = True Then
            Exit Sub
        End If
        Me.SetEventStart()


        Call LogOutPut.ProcStartWrtLog()


        Try
            Dim sendControl As ComboBox  'イベントの発生したコントロール

            ScreenParameter.DbAcc = New DbAccess
            '操作しているコンボボックスの取得
            sendControl = CType(sender, System.Windows.Forms.ComboBox)
            '操作している項目の不活化
            sendControl.Enabled = False

            ' Changing the country only switches the key and redraws. Unlike the filter combo it
            ' does not call SearchAttention, so the grids show the rows already held in GmnInfo
            ' for the new country, and cmbCautionFilter is set from that country's stored level.
            ScreenParameter.DbAcc.SqlConnect()

            '　キーの設定
            Me._bnriCountryCd = CStr(Me.cmbBnriCountry.SelectedValue)

            'コントロールへの設定
            'DB検索が不要な、プルダウン以外の項目を戻します
            Call reflectionBnriCountryData()

            '操作している項目の活化
            sendControl.Enabled = True

            ' フォーカス
            Me.ActiveControl = Me.tbcHazards

        Catch ex As Exception
            ' Re-enables the combo on failure so another country can still be chosen.
            CType(sender, System.Windows.Forms.ComboBox).Enabled = True
            Me.SetEventEnd()
            'エラー時は呼び出し元に自身の呼び出しも含めて、制御を戻す
            Throw

        Finally
            If ScreenParameter.DbAcc.IsNullSqlCon = False Then
                ScreenParameter.DbAcc.SqlClose()
                ScreenParameter.DbAcc = Nothing
            End If

        End Try

        Call LogOutPut.ProcEndWrtLog()

        Me.SetEventEnd()

    End Sub

    ''' <summary>
    ''' 画面を閉じる前に発生
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub PRD006_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing

        ' Returns early while a handler is running or the application is already exiting. Closing
        ' is cancelled only when HoaldEvent is True, AutoFormClose is False and IsApplicationExit
        ' is False. For example, a close during a running handler with AutoFormClose True is
        ' allowed without the prompt.
        If Me.HoaldEvent = True Or Me.IsApplicationExit = True Then

            If Me.HoaldEvent = True And Me.AutoFormClose = False And Me.IsApplicationExit = False Then
                e.Cancel = True
                Exit Sub
            End If

            Exit Sub
        End If

        Me.SetEventStart()

        Call LogOutPut.ProcStartWrtLog()

        Try
            ScreenParameter.DbAcc = New DbAccess
            ScreenParameter.DbAcc.SqlConnect()

            ' Copy and both preview modes exit without asking. Other modes ask message "0002": Yes
            ' saves temporarily and then exits, No exits without saving, and Cancel sets e.Cancel
            ' to keep the form open.
            If _
                ScreenParameter.GmnMode = ScreenParameter.GMN_MODE.copyMode _
                 Or ScreenParameter.GmnMode = ScreenParameter.GMN_MODE.previewMode _
                 Or ScreenParameter.GmnMode = ScreenParameter.GMN_MODE.multiplePreviewMode Then
                'コピー登録、プレビューの時は、確認メッセージを表示しない
                'アプリケーション終了時の無条件処理
                Call ApplicationExit()

            Else

                Dim msg_instance As New MessageManager(ScreenParameter.DbAcc)
                '通常メッセージ
                Dim dia As System.Windows.Forms.DialogResult
                dia = Controller.MessageDialogControl.ShowYesNoCancelInformation(msg_instance.GetMessage("I", "0002", ScreenParameter.LangCode))
                'キャンセル
                If dia = Windows.Forms.DialogResult.Cancel Then
                    e.Cancel = True
                    ' Exit Try skips ApplicationExit, so the close is cancelled and the
                    ' application keeps running; Finally still closes DbAcc.
                    Exit Try
                End If
                'はいの場合
                If dia = Windows.Forms.DialogResult.Yes Then
                    'トラン開始
                    ScreenParameter.DbAcc.StartTransaction(IsolationLevel.ReadCommitted)
                    ''Gui情報の設定
                    PutGmnData()
                    ''一時保存をする
                    ProductModule.InsertTemporary(ScreenParameter.GmnInfo, ScreenParameter.LangCode)
                    'トランの場合終了時にコミット処理
                    ScreenParameter.DbAcc.Commit()
                End If

                'アプリケーション終了時の無条件処理
                Call ApplicationExit()
            End If

        Catch ex As Exception
            ' Rolls back the temporary save when it fails; the exception then propagates out of
            ' FormClosing.
            ScreenParameter.DbAcc.Rollback()
            'エラー時は呼び出し元に自身の呼び出しも含めて、制御を戻す
            Throw
        Finally
            If ScreenParameter.DbAcc.IsNullSqlCon = False Then
                ScreenParameter.DbAcc.SqlClose()
                ScreenParameter.DbAcc = Nothing
            End If
        End Try
        Call LogOutPut.ProcEndWrtLog()
        Me.SetEventEnd()

    End Sub

    Private Sub gbxLabelElement_Enter(sender As Object, e As EventArgs) Handles gbxLabelElement.Enter

    End Sub

#End Region

#Region "メソッド"

    ''' <summary>
    ''' GUIにデータの設定を行う
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub reflectionGmn()

        ' Shows this screen in a fixed order: pick the country, build the language-dependent
        ' controls once, fill data, apply mode rules, then set focus. reflectionGmnMode focuses
        ' cmbBnriCountry, and the later SetActiveControl overrides that in the preview modes.
        Call LogOutPut.ProcStartWrtLog()


        '****************************************
        'データを表示 
        '****************************************

        '分類国 
        If Me._bnriCountryCd = String.Empty Then
            ' _bnriCountryCd keeps its value between calls, so only a display with an empty key
            ' falls back to ProductModule.GetFirstBnriCountryCd for the current language.
            Me._bnriCountryCd = ProductModule.GetFirstBnriCountryCd(ScreenParameter.LangCode)
        End If

        '言語の反映
        reflectionGmnLanguage()

        '画面の項目にデータをセット
        reflectionGmnData()

        '画面の制御をここで行う
        reflectionGmnMode()

        Call SetActiveControl()

        Call LogOutPut.ProcEndWrtLog()
    End Sub

    ''' <summary>
    ''' コントロール制御を行う
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub reflectionControl()

        ' Re-applies only the mode-dependent focus from SetActiveControl; grids, captions and
        ' GmnInfo are left as they are.
        Call LogOutPut.ProcStartWrtLog()

        Try
            SetActiveControl()
        Catch ex As Exception
            'エラー時は呼び出し元に自身の呼び出しも含めて、制御を戻す
            Throw

        End Try

        Call LogOutPut.ProcEndWrtLog()

    End Sub

#End Region

End Class
