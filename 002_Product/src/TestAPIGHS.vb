' Runs one product through load, GHS classification and save without a screen, by calling the
' screen handlers' logic in a fixed order. TestRun sets the language code, then calls
' PRD001_btnUpdate_Click, PRD005_btnBunruiZikkou_Click and PRD006_btnEntry_Click, which pass data
' only through the shared ScreenParameter module. The first step fills GmnInfo and sets GmnMode to
' updateMode. The second and third steps read and change that same GmnInfo, so they only work
' after it. Each step opens its own DbAccess, stores it in ScreenParameter.DbAcc and clears it in
' its Finally block.
Imports InfoInterface
Imports Phrase
Imports Common

Public Class TestAPIGHS
    ''' <summary>
    ''' テスト実行
    ''' </summary>
    ''' <param name="prodNo"></param>
    ''' <returns></returns>
    ''' <remarks>
    ''' </remarks>
    Private Function TestRun(ByVal prodNo As String) As Boolean
        'langCodeはとりあえず、日本語。
        ScreenParameter.LangCode = "1"

        ' TestRun returns False only when ExistsProdNo is False. Any exception from the three
        ' steps reaches the caller unchanged.
        Try
            If Not (ExistsProdNo()) Then
                Return False
            End If

            '150003.800から抜粋、編集 ********************************
            '照会更新処理
            PRD001_btnUpdate_Click(prodNo)

            '分類継続処理
            Call PRD005_btnBunruiZikkou_Click()

            '登録処理
            PRD006_btnEntry_Click()
            '*********************************************************

            Return True
        Catch ex As Exception
            ' A bare Throw rethrows the exception with its original stack trace.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' 製品番号の存在確認
    ''' </summary>
    ''' <returns>True:存在する、False:存在しない</returns>
    ''' <remarks></remarks>
    Private Function ExistsProdNo() As Boolean
        Return True
    End Function

#Region "150003.800"
    ''------------------------------------------------------------------------------------
    ''GMN/GMNSIHN.vb
    ''都度　　Y
    ''PRD_001照会からの更新処理
    ''引数     :prodNo : 製品番号
    ''戻り値   :
    ''------------------------------------------------------------------------------------

    Private Sub PRD001_btnUpdate_Click(ByVal prodNo As String)
        Dim gmnSihnInfo As GmnSihnInfo

        Try

            ' A fresh connection is stored in the shared module so that ProductModule calls and
            ' later helpers in this class can use ScreenParameter.DbAcc.
            ScreenParameter.DbAcc = New Common.DbAccess()
            ScreenParameter.DbAcc.SqlConnect()
            ' The read and the default-data additions share one ReadCommitted transaction, which
            ' is ended by Commit or by Rollback in the Catch.
            ScreenParameter.DbAcc.StartTransaction(IsolationLevel.ReadCommitted)

            gmnSihnInfo = New GmnSihnInfo
            gmnSihnInfo.prodNo = prodNo
            gmnSihnInfo.prodName = ""

            ' The mode is set before GetProductGmnInfo because it is passed in. It also makes
            ' PRD006_btnEntry_Click delete the existing product before inserting it again.
            ScreenParameter.GmnMode = GMN_MODE.updateMode
            ' This replaces the whole shared GmnInfo, and every later step works on this object.
            ScreenParameter.GmnInfo = ProductModule.GetProductGmnInfo(gmnSihnInfo.prodNo, ScreenParameter.LangCode, ScreenParameter.GmnMode)
            '初期設定

            'GHS関連の初期設定
            ProductModule.AddDefGhsData(ScreenParameter.GmnInfo, ScreenParameter.LangCode)
            'ラベル関連の初期設定
            ProductModule.AddDefLabelData(ScreenParameter.GmnInfo, ScreenParameter.LangCode)

            ScreenParameter.DbAcc.Commit()
        Catch ex As Exception
            ' The transaction is rolled back and the error is rethrown, so a failed load leaves no
            ' partial changes from this step.
            ScreenParameter.DbAcc.Rollback()
            Throw
        Finally

            'DBに接続している場合
            If Not ScreenParameter.DbAcc.IsNullSqlCon Then
                ' The connection is closed only when one is open. DbAcc is then set to Nothing so
                ' the next step must create its own instance. If no connection was opened, DbAcc
                ' keeps its instance.
                ScreenParameter.DbAcc.SqlClose()
                ScreenParameter.DbAcc = Nothing
            End If

        End Try

    End Sub

#End Region

    ''' <summary>
    ''' 分類継続処理を実行する
    ''' </summary>
    ''' <remarks>
    ''' 分類情報を一括判定する際に連続実行する処理
    ''' ラベル情報の分類情報から全ての国の分類情報を連続で取り込むために利用する処理
    ''' </remarks>
    Private Sub PRD005_btnBunruiZikkou_Click()
        Dim ghsMng As GHS.GhsManager = New GHS.GhsManager
        ' This collects the codes of the classification countries that GhsAssistance processes in
        ' one run.
        Dim targetBnriCountryCdList As List(Of String) = New List(Of String)

        Try
            ' No transaction is started here, because GhsAssistance manages its own, as the Catch
            ' comment says.
            ScreenParameter.DbAcc = New Common.DbAccess()
            ScreenParameter.DbAcc.SqlConnect()
            '国リストの作成
            For Each prmInfo As CodeMst In ProductModule.GetBnriCountryList(ScreenParameter.LangCode)
                ' The overload that takes only the language code returns CodeMst items, and only
                ' their Code values are passed on.
                targetBnriCountryCdList.Add(prmInfo.Code)
            Next

            '複数国からの取込み処理
            ghsMng.GhsAssistance(targetBnriCountryCdList, _
                                Common.IoPathManager.BlockConfigXmlPath, _
                                Common.IoPathManager.ZoukiSummaryXmlPath, _
                                ScreenParameter.DbAcc, _
                                ScreenParameter.GmnInfo)
            'ラベル・注意喚起の再取得
            PRD005_GetPhraseData()

        Catch ex As Exception
            '一括分類処理は内部でトランザクションを管理しているため
            'ここでは処理を行わない
            Throw

        Finally

            'DBに接続している場合
            If Not ScreenParameter.DbAcc.IsNullSqlCon Then
                ScreenParameter.DbAcc.SqlClose()
                ScreenParameter.DbAcc = Nothing
            End If


        End Try

    End Sub

    ''' <summary>
    ''' フレーズマスタより制御文字、区分リストを取得する処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub PRD005_GetPhraseData()

        ' The PhraseManager reuses the connection that PRD005_btnBunruiZikkou_Click opened and
        ' that is still open.
        Dim phraseMng As Phrase.PhraseManager = New Phrase.PhraseManager(ScreenParameter.DbAcc)

        ' ToList gives new list objects holding the classification results GhsAssistance just
        ' wrote, so later reassignment of GmnInfo members does not affect these inputs.
        Dim ghsInfList As List(Of GmnSihnGhsInfo.SihnGhsInfo) = ScreenParameter.GmnInfo.gmnSihnGhsInfo.ghsInf.ToList
        Dim ghsThzInfList As List(Of GmnSihnGhsInfo.SihnThzInfo) = ScreenParameter.GmnInfo.gmnSihnGhsInfo.ghsThzInf.ToList
        Dim lbLabelComInfList As List(Of GmnSihnLabelInfo.SihnLabelCommon)
        Dim lbLabelHzdInfList As List(Of GmnSihnLabelInfo.SihnLabelHzard)
        Dim lbLabelAtnInfList As List(Of GmnSihnLabelInfo.SihnLabelAttention)
        Dim bnriCountryList As List(Of BnriCountry) = ProductModule.GetBnriCountryList(ScreenParameter.GmnInfo.gmnSihnLabelInfo.sihnLabelCommonInf, _
                                                                         ScreenParameter.LangCode)

        'ラベル基本情報(LB_通知対象)
        lbLabelComInfList = phraseMng.GetLabelCommonList(bnriCountryList, _
                                                         ghsInfList, _
                                                         ghsThzInfList)

        ' The three label lists are rebuilt from the same country, GHS and hazard inputs, and each
        ' one replaces the matching member of GmnInfo.
        ScreenParameter.GmnInfo.gmnSihnLabelInfo.sihnLabelCommonInf = lbLabelComInfList

        'ラベル危険有害性（リスト）(LB_危険有害性)
        lbLabelHzdInfList = phraseMng.GetLabelHzardList(bnriCountryList, _
                                                        ghsInfList, _
                                                        ghsThzInfList)

        '区分と言語によるソート
        Call phraseMng.PriorityHzard(bnriCountryList, lbLabelHzdInfList)
        ' The hazard list is stored only after PriorityHzard has reordered it by category and
        ' language.
        ScreenParameter.GmnInfo.gmnSihnLabelInfo.sihnLabelHzardInf = lbLabelHzdInfList

        '注意書き情報(LB_注意書き)
        lbLabelAtnInfList = phraseMng.GetLabelAttentionList(bnriCountryList, ghsInfList, ghsThzInfList)
        ' The attention list is stored in the order GetLabelAttentionList returns it, with no
        ' extra sort.
        ScreenParameter.GmnInfo.gmnSihnLabelInfo.sihnLabelAttentionInf = lbLabelAtnInfList

    End Sub


#Region "150001.000 PutGmn"
    ''------------------------------------------------------------------------------------
    ''GMN/GMNSIHN.vb
    ''都度　　Y
    ''PRD_006内の登録処理
    ''  
    ''引数     :
    ''戻り値   :
    ''------------------------------------------------------------------------------------
    Private Sub PRD006_btnEntry_Click()

        Try
            ScreenParameter.DbAcc = New Common.DbAccess()
            ScreenParameter.DbAcc.SqlConnect()
            ' Delete and insert run in one transaction. If either fails, the Rollback in the Catch
            ' undoes both.
            ScreenParameter.DbAcc.StartTransaction(IsolationLevel.ReadCommitted)


            'GmnInfoにユーザー入力データをセットする
            Call PutGmnData()

            ' In update mode the existing product rows are deleted first, so the insert replaces
            ' them. In the other modes only the insert runs.
            If ScreenParameter.GmnMode = GMN_MODE.updateMode Then
                'TbProductを削除
                ProductModule.DeleteProduct(ScreenParameter.GmnInfo.gmnSihnInfo.prodNo, _
                                            ScreenParameter.LangCode)

            End If

            'TbProductを挿入
            Call ProductModule.InsertProduct(ScreenParameter.GmnInfo, _
                                             ScreenParameter.LangCode)


            ' Commit is reached only after PutGmnData, the optional delete and the insert have all
            ' succeeded.
            ScreenParameter.DbAcc.Commit()

        Catch ex As Exception
            ScreenParameter.DbAcc.Rollback()
            Throw
        Finally

            'DBに接続している場合
            If Not ScreenParameter.DbAcc.IsNullSqlCon Then
                ScreenParameter.DbAcc.SqlClose()
                ScreenParameter.DbAcc = Nothing
            End If


        End Try

    End Sub


    ''------------------------------------------------------------------------------------
    ''GMN/GMNSIHN.vb
    ''都度　　Y
    ''PRD_006内の登録処理でGmnInfoにユーザー入力データをセットする
    ''  
    ''引数     :
    ''戻り値   :
    ''------------------------------------------------------------------------------------
    Private Sub PutGmnData()

        Try

            '追加修正処理で更新された分類情報の変換区分を"その他"にする
            Dim bnriCd As String
            bnriCd = "4"

            ' The common label list is adjusted for the first classification country of the
            ' language, using the bnriCd value set above.
            Call ProductModule.SetAttentionLevel(ScreenParameter.GmnInfo.gmnSihnLabelInfo.sihnLabelCommonInf, _
                                                 ProductModule.GetFirstBnriCountryCd(ScreenParameter.LangCode), _
                                                 bnriCd)

        Catch ex As Exception
            Throw

        End Try
        ' This runs only on success, because the Catch rethrows and no end-of-process log is
        ' written on failure.
        LogOutPut.ProcEndWrtLog()

    End Sub
#End Region

End Class
