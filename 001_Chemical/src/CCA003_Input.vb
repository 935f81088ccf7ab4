' Copies the toxicity inputs of this screen into the toxicity record for the current source code,
' and checks those inputs before they are saved. Entry data lives in ScreenParameter.GmnInfo and
' is keyed by ScreenParameter.gmnSyutenCd. ChkData gathers warning text for numeric, length and
' text-box-to-category mismatches, and returns True on any failure. Clicks on the buttons from
' GetButtonControls and selection changes on the combos from GetComboList go to shared handlers.
' SetGhsClassCd maps a clicked button to a class code through _gmnList. Kind "1" (single exposure)
' and kind "2" (repeated exposure) rows in gmnBstThzInfo are checked by IsCmbThzErr and
' IsThzReSetErr and removed by DelThsList.
Imports Common
Imports InfoInterface

Partial Public Class CCA003
    Inherits Controller.Task

    ''' <summary>
    ''' 毒性データ設定処理
    ''' </summary>
    Private Sub PutDskiData()

        ' Because List is a reference type, dskList refers to the screen's own list, not a copy.
        Dim dskList As List(Of InfoInterface.BstDksiInfo) = ScreenParameter.GmnInfo.gmnBstDksiInfo

        ' Picks the entry whose syutenCd equals the current source code. The assignments below
        ' follow with no Nothing check, so a matching entry must already exist before this runs.
        Dim dskInfo As InfoInterface.BstDksiInfo = ListManager.GetFirstListData(Of InfoInterface.BstDksiInfo)( _
                                                    dskList.Where(Function(dks) dks.syutenCd = ScreenParameter.gmnSyutenCd))

        ' Raw text is stored without conversion, so an empty box writes an empty string into the
        ' field.
        dskInfo.kyuseiDokuseKeiko = txtKeikou.Text  '経口(mg/kg)
        dskInfo.kyuseiDokuseKeihi = txtKeihi.Text  '経皮(mg/kg)
        dskInfo.kyuseiDokuseGas = txtGas.Text  'ガス(mg/l)
        dskInfo.kyuseiDokuseJyouki1 = txtJyoukiPpm.Text  '蒸気(ppm)
        dskInfo.kyuseiDokuseJyouki2 = txtJyouki.Text  '蒸気(mg/l)
        dskInfo.kyuseiFunjinMisuto = txtFunzinMist.Text  '粉塵等ミスト(mg/l)
        dskInfo.lc50Gyorui = txtSuiseiKankyouKyuuseiGyorui.Text '急性水生環境有害性情報LC50(魚類)
        dskInfo.lc50Kokakurui = txtSuiseiKankyouKyuuseiKoukakurui.Text  '急性水生環境有害性情報LC50(甲殻類)
        dskInfo.lc50Sourui = txtSuiseiKankyouKyuuseiSourui.Text  '急性水生環境有害性情報LC50(藻類)
        dskInfo.dokuseiJyoritsuKyuusei = txtDokuseiJyoritsuKyuusei.Text  '急性水生環境有害性情報毒性乗率
        dskInfo.noecGyorui = txtSuiseiKankyouChouzikanGyorui.Text  '慢性水生環境有害性長期間有害性NOEC(魚類)
        dskInfo.noecKokakurui = txtSuiseiKankyouChouzikanKoukakurui.Text  '慢性水生環境有害性長期間有害性NOEC(甲殻類)
        dskInfo.noecSorui = txtSuiseiKankyouChouzikanSourui.Text  '慢性水生環境有害性長期間有害性NOEC(藻類)
        ' Stores the combo's value member, not its displayed text, so an unselected combo gives
        ' whatever SelectedValue returns when nothing is selected.
        dskInfo.kyusokuBunkai = cmbKyuusokubunkaisei.SelectedValue '急速分解性
        dskInfo.dokuseiJyoritsuChoukikan = txtDokuseiJyoritsuChoukikan.Text  '慢性水生環境有害性長期間有害性毒性乗率

    End Sub
    ''' <summary>
    ''' 項目適用範囲(GHS分類用)設定された場合に、GHS該非判定結果を制御する
    ''' </summary>
    Private Sub SetGhsClassCd(ByVal btn As Button)

        ' The match relies on the button's Name being the same as a CtlId in _gmnList, so renaming
        ' a button breaks the lookup.
        Dim ghs As GmnNameMst = ListManager.GetFirstListData(Of GmnNameMst)( _
                                    _gmnList.Where(Function(gmn) gmn.CtlId = btn.Name))

        ' When the button has a master row, its ClassCd becomes the shared class code for later
        ' GHS handling.
        If Not IsNothing(ghs) Then
            ScreenParameter.GhsClassCd = ghs.ClassCd
        Else
            ' With no matching row the code is cleared rather than left over from a previous
            ' button.
            ScreenParameter.GhsClassCd = String.Empty
        End If

    End Sub

    ''' <summary>
    ''' 画面項目初期状態時のデータチェック制御
    ''' </summary>
    Private Function ChkData(ByVal sender As Object, ByVal e As System.EventArgs, ByRef msg As String) As Boolean

        'ログ出力開始
        LogOutPut.ProcStartWrtLog()

        ' DataChk holds the field rules and MsgMng looks up warning text in the screen's language.
        ' MsgList collects every failure, so all problems are reported at once.
        Dim DataChk As New DataCheck
        Dim MsgMng As New MessageManager(ScreenParameter.DbAcc)
        Dim MsgList As New List(Of String)
        ' Err starts False and is only ever set to True. Any single failed check therefore makes
        ' the whole result an error.
        Dim Err As Boolean = False

        ' The catch only rethrows, so ProcEndWrtLog is skipped when an exception escapes.
        Try
            ' The exposure-row checks run only when the entry button triggers the check. The field
            ' checks below run for every sender.
            If sender Is btnEntry Then
                '単回暴露・反復暴露毒性データ
                '単回暴露
                If IsCmbThzErr(cmbTankaiBakuro, ScreenParameter.gmnSyutenCd, "1") Then
                    ' Example: the single-exposure combo holds a category other than 99/32/33/34,
                    ' but no kind "1" rows exist for the source code; IsCmbThzErr then returns
                    ' True and warning 0210 is added.
                    msg = MsgMng.GetMessage("W", "0210", ScreenParameter.LangCode)
                    MsgList.Add(msg)
                    Err = True
                End If
                '反復暴露
                If IsCmbThzErr(cmbHanpukuBakuro, ScreenParameter.gmnSyutenCd, "2") Then
                    msg = MsgMng.GetMessage("W", "0211", ScreenParameter.LangCode)
                    MsgList.Add(msg)
                    Err = True
                End If
            End If

            '急性毒性
            '経口
            If Not DataChk.IsUnsignedInteger(txtKeikou.Text) Then
                msg = MsgMng.GetMessage("W", "0020", ScreenParameter.LangCode)
                MsgList.Add(msg)
                Err = True
            End If
            ' The acute-toxicity boxes all use limits (8, 7), while the aquatic LC50/NOEC boxes
            ' use (8, 8) and the two factor boxes use (15, 0).
            If Not DataChk.IsDoubleByteLen(txtKeikou.Text, 8, 7) Then
                msg = MsgMng.GetMessage("W", "0021", ScreenParameter.LangCode)
                MsgList.Add(msg)
                Err = True
            End If
            ' An entered value needs a category in the paired combo. An empty value passes
            ' whatever the combo holds.
            If txtKeikou.Text <> String.Empty And cmbKeikou.Text = String.Empty Then
                msg = MsgMng.GetMessage("W", "0218", ScreenParameter.LangCode)
                MsgList.Add(msg)
                Err = True
            End If
            '経皮
            If Not DataChk.IsUnsignedInteger(txtKeihi.Text) Then
                msg = MsgMng.GetMessage("W", "0022", ScreenParameter.LangCode)
                MsgList.Add(msg)
                Err = True
            End If
            If Not DataChk.IsDoubleByteLen(txtKeihi.Text, 8, 7) Then
                msg = MsgMng.GetMessage("W", "0023", ScreenParameter.LangCode)
                MsgList.Add(msg)
                Err = True
            End If
            If txtKeihi.Text <> String.Empty And cmbKeihi.Text = String.Empty Then
                msg = MsgMng.GetMessage("W", "0219", ScreenParameter.LangCode)
                MsgList.Add(msg)
                Err = True
            End If
            'ガス
            If Not DataChk.IsUnsignedInteger(txtGas.Text) Then
                msg = MsgMng.GetMessage("W", "0024", ScreenParameter.LangCode)
                MsgList.Add(msg)
                Err = True
            End If
            If Not DataChk.IsDoubleByteLen(txtGas.Text, 8, 7) Then
                msg = MsgMng.GetMessage("W", "0025", ScreenParameter.LangCode)
                MsgList.Add(msg)
                Err = True
            End If
            If txtGas.Text <> String.Empty And cmbGas.Text = String.Empty Then
                msg = MsgMng.GetMessage("W", "0220", ScreenParameter.LangCode)
                MsgList.Add(msg)
                Err = True
            End If
            '蒸気
            If Not DataChk.IsUnsignedInteger(txtJyoukiPpm.Text) Then
                msg = MsgMng.GetMessage("W", "0026", ScreenParameter.LangCode)
                MsgList.Add(msg)
                Err = True
            End If
            If Not DataChk.IsDoubleByteLen(txtJyoukiPpm.Text, 8, 7) Then
                msg = MsgMng.GetMessage("W", "0027", ScreenParameter.LangCode)
                MsgList.Add(msg)
                Err = True
            End If
            If Not DataChk.IsUnsignedInteger(txtJyouki.Text) Then
                msg = MsgMng.GetMessage("W", "0028", ScreenParameter.LangCode)
                MsgList.Add(msg)
                Err = True
            End If
            If Not DataChk.IsDoubleByteLen(txtJyouki.Text, 8, 7) Then
                msg = MsgMng.GetMessage("W", "0029", ScreenParameter.LangCode)
                MsgList.Add(msg)
                Err = True
            End If
            ' The two vapour boxes share one category combo, so a value in either one requires it.
            If (txtJyouki.Text <> String.Empty Or txtJyoukiPpm.Text <> String.Empty) And cmbJyouki.Text = String.Empty Then
                msg = MsgMng.GetMessage("W", "0221", ScreenParameter.LangCode)
                MsgList.Add(msg)
                Err = True
            End If
            '粉塵等ミスト
            If Not DataChk.IsUnsignedInteger(txtFunzinMist.Text) Then
                msg = MsgMng.GetMessage("W", "0030", ScreenParameter.LangCode)
                MsgList.Add(msg)
                Err = True
            End If
            If Not DataChk.IsDoubleByteLen(txtFunzinMist.Text, 8, 7) Then
                msg = MsgMng.GetMessage("W", "0031", ScreenParameter.LangCode)
                MsgList.Add(msg)
                Err = True
            End If
            If txtFunzinMist.Text <> String.Empty And cmbFunzinMist.Text = String.Empty Then
                msg = MsgMng.GetMessage("W", "0222", ScreenParameter.LangCode)
                MsgList.Add(msg)
                Err = True
            End If

            '水生環境有害性
            '急性水性環境有害性
            If Not DataChk.IsUnsignedInteger(txtSuiseiKankyouKyuuseiGyorui.Text) Then
                msg = MsgMng.GetMessage("W", "0032", ScreenParameter.LangCode)
                MsgList.Add(msg)
                Err = True
            End If
            If Not DataChk.IsDoubleByteLen(txtSuiseiKankyouKyuuseiGyorui.Text, 8, 8) Then
                msg = MsgMng.GetMessage("W", "0033", ScreenParameter.LangCode)
                MsgList.Add(msg)
                Err = True
            End If
            If Not DataChk.IsUnsignedInteger(txtSuiseiKankyouKyuuseiKoukakurui.Text) Then
                msg = MsgMng.GetMessage("W", "0034", ScreenParameter.LangCode)
                MsgList.Add(msg)
                Err = True
            End If
            If Not DataChk.IsDoubleByteLen(txtSuiseiKankyouKyuuseiKoukakurui.Text, 8, 8) Then
                msg = MsgMng.GetMessage("W", "0035", ScreenParameter.LangCode)
                MsgList.Add(msg)
                Err = True
            End If
            If Not DataChk.IsUnsignedInteger(txtSuiseiKankyouKyuuseiSourui.Text) Then
                msg = MsgMng.GetMessage("W", "0036", ScreenParameter.LangCode)
                MsgList.Add(msg)
                Err = True
            End If
            If Not DataChk.IsDoubleByteLen(txtSuiseiKankyouKyuuseiSourui.Text, 8, 8) Then
                msg = MsgMng.GetMessage("W", "0037", ScreenParameter.LangCode)
                MsgList.Add(msg)
                Err = True
            End If
            ' The acute toxicity factor passes through the same integer rule as the measured
            ' values, but with its own length limits below.
            If Not DataChk.IsUnsignedInteger(txtDokuseiJyoritsuKyuusei.Text) Then
                msg = MsgMng.GetMessage("W", "0213", ScreenParameter.LangCode)
                MsgList.Add(msg)
                Err = True
            End If
            If Not DataChk.IsDoubleByteLen(txtDokuseiJyoritsuKyuusei.Text, 15, 0) Then
                msg = MsgMng.GetMessage("W", "0214", ScreenParameter.LangCode)
                MsgList.Add(msg)
                Err = True
            End If
            ' Any one of the three LC50 values or the factor makes the acute aquatic category
            ' required.
            If (txtSuiseiKankyouKyuuseiGyorui.Text <> String.Empty Or _
                txtSuiseiKankyouKyuuseiKoukakurui.Text <> String.Empty Or _
                txtSuiseiKankyouKyuuseiSourui.Text <> String.Empty Or _
                txtDokuseiJyoritsuKyuusei.Text <> String.Empty) And cmbSuiseiKankyouKyuusei.Text = String.Empty Then
                msg = MsgMng.GetMessage("W", "0223", ScreenParameter.LangCode)
                MsgList.Add(msg)
                Err = True
            End If
            '慢性水生環境有害性長期間有害性
            If Not DataChk.IsUnsignedInteger(txtSuiseiKankyouChouzikanGyorui.Text) Then
                msg = MsgMng.GetMessage("W", "0038", ScreenParameter.LangCode)
                MsgList.Add(msg)
                Err = True
            End If
            If Not DataChk.IsDoubleByteLen(txtSuiseiKankyouChouzikanGyorui.Text, 8, 8) Then
                msg = MsgMng.GetMessage("W", "0039", ScreenParameter.LangCode)
                MsgList.Add(msg)
                Err = True
            End If
            If Not DataChk.IsUnsignedInteger(txtSuiseiKankyouChouzikanKoukakurui.Text) Then
                msg = MsgMng.GetMessage("W", "0040", ScreenParameter.LangCode)
                MsgList.Add(msg)
                Err = True
            End If
            If Not DataChk.IsDoubleByteLen(txtSuiseiKankyouChouzikanKoukakurui.Text, 8, 8) Then
                msg = MsgMng.GetMessage("W", "0041", ScreenParameter.LangCode)
                MsgList.Add(msg)
                Err = True
            End If
            If Not DataChk.IsUnsignedInteger(txtSuiseiKankyouChouzikanSourui.Text) Then
                msg = MsgMng.GetMessage("W", "0042", ScreenParameter.LangCode)
                MsgList.Add(msg)
                Err = True
            End If
            If Not DataChk.IsDoubleByteLen(txtSuiseiKankyouChouzikanSourui.Text, 8, 8) Then
                msg = MsgMng.GetMessage("W", "0043", ScreenParameter.LangCode)
                MsgList.Add(msg)
                Err = True
            End If
            If Not DataChk.IsUnsignedInteger(txtDokuseiJyoritsuChoukikan.Text) Then
                msg = MsgMng.GetMessage("W", "0044", ScreenParameter.LangCode)
                MsgList.Add(msg)
                Err = True
            End If
            If Not DataChk.IsDoubleByteLen(txtDokuseiJyoritsuChoukikan.Text, 15, 0) Then
                msg = MsgMng.GetMessage("W", "0045", ScreenParameter.LangCode)
                MsgList.Add(msg)
                Err = True
            End If
            ' Same rule for the chronic group: any NOEC value or the chronic factor requires its
            ' category.
            If (txtSuiseiKankyouChouzikanGyorui.Text <> String.Empty Or _
                txtSuiseiKankyouChouzikanKoukakurui.Text <> String.Empty Or _
                txtSuiseiKankyouChouzikanSourui.Text <> String.Empty Or _
                txtDokuseiJyoritsuChoukikan.Text <> String.Empty) And cmbSuiseiKankyouChouzikan.Text = String.Empty Then
                msg = MsgMng.GetMessage("W", "0224", ScreenParameter.LangCode)
                MsgList.Add(msg)
                Err = True
            End If

            ' The ByRef msg is overwritten here with the combined text, so the caller receives
            ' every collected warning, not just the last one.
            msg = MsgMng.GetAppendMsg(MsgList)

            'ログ出力終了
            LogOutPut.ProcEndWrtLog()

            ' True means at least one check failed; the caller must treat True as invalid input.
            Return Err

        Catch ex As Exception
            ' A bare Throw rethrows the original exception with its stack trace intact.
            Throw
        End Try

    End Function

    ''' <summary>
    ''' GHS自己分類用ボタンすべてにGHSのイベント設定をする
    ''' </summary>
    Private Sub SetKonkyoButtonHandles()

        ' Each call adds another handler, so calling this more than once makes btnKonkyo_Click run
        ' several times per click.
        For Each btn As Button In GetButtonControls()
            AddHandler btn.Click, AddressOf btnKonkyo_Click
        Next

    End Sub

    ''' <summary>
    ''' GHS区分用コンボボックスすべてに、GHSのイベント設定をする
    ''' </summary>
    Private Sub SetGhsKbnComboBoxHandles()

        ' As with the buttons, repeated calls would attach cmbGhsKbn_SelectedIndexChanged more
        ' than once to each combo.
        For Each cmb As ComboBox In GetComboList()
            AddHandler cmb.SelectedIndexChanged, AddressOf cmbGhsKbn_SelectedIndexChanged
        Next

    End Sub

    ''' <summary>
    ''' データ不整合チェック処理を行う
    ''' </summary>
    ''' <param name="cmb">チェック対象コンボボックス</param>
    ''' <param name="syutenCd">出典コード</param>
    ''' <param name="thKbn">単回分割区分</param>
    ''' <remarks>データ不整合時 True</remarks>
    Private Function IsCmbThzErr(ByVal cmb As ComboBox, ByVal syutenCd As String, ByVal thKbn As String) As Boolean

        ' Combos outside GetComboList fall through to the function's end and return the Boolean
        ' default False, so they never count as inconsistent. A listed combo holding "99", "32",
        ' "33" or "34", categories that carry no organ rows, is consistent too; for any other
        ' category the presence of gmnBstThzInfo rows for the source code and kind decides.
        If GetComboList.Where(Function(cb) cb Is cmb).Count > 0 AndAlso Not {"99", "32", "33", "34"}.Contains(CStr(cmb.SelectedValue)) Then

            '必要データなし
            If ScreenParameter.GmnInfo.gmnBstThzInfo.Where(Function(tz) (tz.syutenCd = syutenCd AndAlso tz.thKbn = thKbn)).Count = 0 Then
                ' The combo claims a category that needs organ rows, but none exist for this
                ' source and kind, so the data is inconsistent.
                Return True
            Else
                ' At least one matching row exists, so the selection and the stored rows agree.
                Return False
            End If

        End If

    End Function

    ''' <summary>
    ''' データリセット対象チェック処理
    ''' </summary>
    ''' <param name="syutenCd">（単回分割データ用）</param>
    ''' <param name="cmb">リセット対象の分割区分コンボボックス</param>
    Private Function IsThzReSetErr(ByVal syutenCd As String, ByVal cmb As ComboBox) As Boolean

        ' Stays empty for combos other than the two exposure combos. Those combos skip the branch
        ' below and return the Boolean default of False.
        Dim thkbn As String = String.Empty

        ' Only the single-exposure and repeated-exposure combos can own rows in gmnBstThzInfo.
        If cmb Is cmbTankaiBakuro OrElse cmb Is cmbHanpukuBakuro Then

            '画面コントロール設定値が　単回暴露：無し（Value=35 (NO)) の場合は対象外
            If Not (IsNothing(cmb.SelectedValue)) AndAlso cmb.SelectedValue = "35" Then
                ' A combo set to value 35 is excluded from the reset check, so False is returned
                ' even when rows exist.
                Return False
            Else
                '分割区分
                If cmb Is cmbTankaiBakuro Then
                    ' The kind code ties the combo to its rows: "1" for the single-exposure combo
                    ' and "2" for the repeated-exposure combo, the same codes ChkData passes to
                    ' IsCmbThzErr.
                    thkbn = "1"
                ElseIf cmb Is cmbHanpukuBakuro Then
                    thkbn = "2"
                End If

                '上記条件でデータ有の場合は
                '分割対象あり
                If ScreenParameter.GmnInfo.gmnBstThzInfo.Where(Function(thz) thz.syutenCd = syutenCd AndAlso _
                                                                          thz.thKbn = thkbn).Count > 0 Then
                    ' Example: cmbHanpukuBakuro holds a value other than 35 and two kind "2" rows
                    ' exist for the source; the count is 2, so True reports that there are rows to
                    ' reset.
                    Return True
                Else
                    Return False
                End If
            End If

        End If

    End Function

    ''' <summary>
    ''' 分割データの削除を行う
    ''' </summary>
    ''' <param name="thzList">分割データ保持リスト</param>
    ''' <param name="syutenCd">対象出典コード</param>
    ''' <param name="cmb">対象分割区分コンボボックス</param>
    Private Sub DelThsList(ByVal thzList As List(Of InfoInterface.BstThzInfo), ByVal syutenCd As String, ByVal cmb As ComboBox)

        ' For any combo other than the two exposure combos, thkbn stays empty. RemoveAll then
        ' deletes only rows whose thKbn is an empty string.
        Dim thkbn As String = String.Empty

        '分割区分
        If cmb Is cmbTankaiBakuro Then
            thkbn = "1"
        ElseIf cmb Is cmbHanpukuBakuro Then
            thkbn = "2"
        End If
        ' RemoveAll changes the caller's list in place. Rows for other source codes or the other
        ' kind are kept.
        thzList.RemoveAll(Function(thz) thz.syutenCd = syutenCd AndAlso _
                                        thz.thKbn = thkbn)

    End Sub

    ''' <summary>
    ''' GHS自己分類結果ボタンを返します
    ''' </summary>
    ''' <returns>GHS自己分類用ボタンすべて</returns>
    Private Iterator Function GetButtonControls() As IEnumerable(Of Button)

        '追加時はこちらも追加してください
        Yield btnBakuhatubutu
        ' Each enumeration yields the same controls again in this fixed order; nothing is cached
        ' between calls.
        Yield btnKanenseiOrInkaseiGas
        Yield btnAerosol
        Yield btnSinenseiOrSankaseiGas
        Yield btnKouatsuGas
        Yield btnInkaseiEkitai
        Yield btnKanenseiKotai
        Yield btnJikoHannouseiKagakuhin
        Yield btnSizenHakkaseiEkitai
        Yield btnSizenHakkaseiKotai
        Yield btnJikoHatunetuseiKagakuhin
        Yield btnMizuHannouKanenseiKagakuhin
        Yield btnSankaseiEkitai
        Yield btnSankaseiKotai
        Yield btnYuukikaSankabutu
        Yield btnKinzokuFusyokuseiBussitu
        Yield btnDonseikaBakuhatubutu
        Yield btnKeikou
        Yield btnKeihi
        Yield btnGas
        Yield btnJyouki
        Yield btnFunzinMist
        Yield btnHifuFusyokuSigekisei
        Yield btnMeSonsyousei
        Yield btnKokyuukiKansasei
        Yield btnHifuKansasei
        Yield btnSeisyokuSaibouHeniGendsei
        Yield btnHatugansei
        Yield btnSeisyokuDokusei
        Yield btnSeisyokuDokuseiJyunyuueikyou
        Yield btnTankaiBakuroKonkyo
        Yield btnHanpukuBakuroKonkyo
        Yield btnKyuuinseiKokyuukiYuugaisei
        Yield btnSuiseiKankyouKyuusei
        Yield btnSuiseiKankyouChouzikan
        ' Only buttons yielded here receive btnKonkyo_Click through SetKonkyoButtonHandles, so a
        ' button left out of this list gets no GHS click handling.
        Yield btnOzone

    End Function

End Class
