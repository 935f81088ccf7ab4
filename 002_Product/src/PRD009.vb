' Imports products from a tab-separated file: the user picks a file, the import button checks its
' path and size, and tsvFileImportProc reads it, checks every product and rewrites the valid ones
' in the database. The work runs over the shared connection in ScreenParameter.DbAcc. Each click
' handler creates that connection, wraps the import in one transaction and closes the connection
' in its Finally block. Parsing, checking and saving are three passes over one list of
' TsvSeihinInfo records, linked by the prodChk status map. The results reach the PRD010 screen
' through its members before it is shown. Option Compare Text makes every string "=" test in this
' class ignore letter case, so row types such as "p-1-1" match too.
Option Compare Text

Imports Common
Imports InfoInterface
Imports System.IO
Imports System.Collections.Generic

''' <summary>
''' Each click handler returns at once while HoaldEvent is True. Otherwise SetEventStart and
''' SetEventEnd bracket its work, with log lines written at its start and end.
''' </summary>
Public Class PRD009
    Inherits Controller.Task

#Region "変数宣言"
    ' 画面ID
    Private Const FORM As String = "0"

    ' ヘルプ用リソース
    Private Const HELP As String = "0"
#End Region

#Region "言語設定データ反映肝処理"
    ''' <summary>
    ''' Language setting data to reflect the control / text
    ''' </summary>
    Private Sub reflectionGmnLanguage()
        ' Applies the current language in a fixed order: the form title, then the help menu item,
        ' then KoumokuTable for ScreenParameter.LangCode and this GmnCode. KoumokuTable is filled
        ' before doLoad runs. IsLangSet is set only after all of these succeed. Any exception is
        ' rethrown, so the closing log line is then skipped.
        LogOutPut.ProcStartWrtLog()

        Try
            SetFormName()
            SetToolStripMenu()
            Dim lngDt As New LanguageData(ScreenParameter.DbAcc)
            KoumokuTable = lngDt.GetGmnName(ScreenParameter.LangCode, Me.GmnCode)
            Call doLoad()
            IsLangSet = True
        Catch ex As Exception
            Throw
        End Try

        LogOutPut.ProcEndWrtLog()
    End Sub
#End Region

#Region "Active Control Setting"
    ''' <summary>
    ''' Set Active Control
    ''' </summary>
    Private Sub SetActiveControl()
        LogOutPut.ProcStartWrtLog()

        ' Puts the focus on the file-path box with the caret at position 0 and an empty selection.
        Me.ActiveControl = txtTsvFile
        txtTsvFile.SelectionStart = 0
        txtTsvFile.SelectionLength = 0

        LogOutPut.ProcEndWrtLog()
    End Sub
#End Region

#Region "Set Form Title"
    ''' <summary>
    ''' Set Form Title
    ''' </summary>
    Private Sub SetFormName()
        LogOutPut.ProcStartWrtLog()

        Try
            Dim langDt As New LanguageData(ScreenParameter.DbAcc)
            Dim gmnCtlMgr As New Controller.GmnControlManager
            ' Looks up the caption by language code, screen code and the form's own Name, with
            ' FORM as the kind value; GmnControlManager then writes the text into the title bar.
            Dim gmnData As GmnNameMst = langDt.GetKbnData(ScreenParameter.LangCode, Me.GmnCode, Me.Name, FORM)
            gmnCtlMgr.SetFormText(gmnData, Me)
        Catch ex As Exception
            Throw
        End Try

        LogOutPut.ProcEndWrtLog()
    End Sub
#End Region

#Region "Set Menu"
    ''' <summary>
    ''' Set Menu
    ''' </summary>
    Private Sub SetToolStripMenu()
        LogOutPut.ProcStartWrtLog()

        Try
            Dim langDt As New LanguageData(ScreenParameter.DbAcc)
            Dim gmnCtlMgr As New Controller.GmnControlManager
            Dim gmnData As GmnNameMst

            ' Same lookup as the form title but keyed by the help menu item's Name; only this one
            ' menu item gets its text here.
            gmnData = langDt.GetKbnData(ScreenParameter.LangCode, Me.GmnCode, tsmiHelp.Name, FORM)
            gmnCtlMgr.SetToolStripMenuItemText(gmnData, tsmiHelp)

        Catch ex As Exception
            Throw
        End Try
        LogOutPut.ProcEndWrtLog()

    End Sub
#End Region

#Region "TSVファイルインポート処理"
    ''' <summary>
    ''' TSVファイルインポート処理
    ''' </summary>
    ''' <param name="resultMsg">resultMsg[Out]：エラー発生時のエラーメッセージ</param>
    Private Function tsvFileImportProc(ByRef resultMsg As String) As Boolean
        ' Works in three passes. First it parses rows into one TsvSeihinInfo per product. Then it
        ' checks every product and records "OK" or "ERR" in prodChk. Last it deletes and reinserts
        ' each OK product and builds the PRD010 rows. It returns False with resultMsg set when the
        ' version row is rejected or no product was found. All database work runs inside the
        ' transaction opened by btnImportList_Click, which commits only on True.
        Dim tsv As TsvSeihinInfo

        Dim tsvParsInfoList As List(Of TsvSeihinInfo) = New List(Of TsvSeihinInfo)
        Dim tsvShnSsiInfo As TsvShnSsiInfo
        Dim tsvShnBnriInfo As TsvShnBnriInfo
        Dim tsvShnThzInfo As TsvShnThzInfo
        Dim shnInsert As New ProductInsert
        Dim shnDelete As New ProductDelete
        Dim prd010DetailList As New List(Of Prd010BindData)
        Dim ImportChkErrList As New List(Of String)

        Dim Msm As New MessageManager(ScreenParameter.DbAcc)

        Dim shnLoopCnt As Integer = 0
        Dim errShnLoopCnt As Integer = 0
        Dim shnNormalNum As Integer = 0     '登録成功
        Dim shnErrorNum As Integer = 0      '登録失敗
        Dim i As Decimal
        Dim msgText As String = ""

        Dim shnSelect As New ProductSelect
        Dim DataCheck As New DataCheck
        Dim kokureNoArray As New KokurenSelect
        Dim tsvTMPInfo As New TsvShnKhnInfo()
        Dim chemicla As New ChemicalSelect
        Dim lngDt As LanguageData = New LanguageData(ScreenParameter.DbAcc)
        Dim upProdCnt As New Dictionary(Of String, Decimal)
        Dim bstGhsHs As New HashSet(Of String)
        Dim bstSltB As New BstSelect
        ' Loads the allowed substance and source pairs once for the whole file, as "bstNo_code"
        ' keys; the composition check tests each entry against this set in memory.
        bstSltB.GetBstGhsSyutten2Hs(bstGhsHs)
        Dim prodChk As Dictionary(Of String, String)
        Dim prodWork As String

        ' Auto-numbering state. prodNoAutoFirst holds the first free number, fetched on the first
        ' product that has no number. prodNoAutoLast is the offset given to the next such product.
        Dim prodNoAutoFirst As Decimal = 0
        Dim prodNoAutoLast As Decimal = 0

        ' GetIterator inserts the physical line number at index 0, so every file column is shifted
        ' by one. The three row-type columns sit at indexes 1 to 3 and the data starts at index 4.
        For Each line As List(Of String) In GetIterator(txtTsvFile.Text)
            ' Only the first line of the file is taken as the version row. Its check either skips
            ' that row or stops the whole import with the message; the For Each then disposes the
            ' reader and closes the file.
            If line.Item(0).Equals("1") Then
                '最初は行タイプを見て、SYSならバージョンを判定
                Dim strMsgVer As String = String.Empty
                strMsgVer = ShnVerTsvChk(line)
                If strMsgVer = String.Empty Then
                    Continue For
                Else
                    resultMsg = strMsgVer
                    Return False
                End If
            End If

            ' Drops trailing empty fields, so the "line.Count > n" tests below treat an empty last
            ' column like a missing one and leave the property at its default. Index 0 holds the
            ' line number and is never empty, so the loop stops there at the latest. Because
            ' whitespace is trimmed, fields holding only spaces count as empty too.
            For j As Decimal = line.Count - 1 To 0 Step -1
                If line.Item(j) = String.Empty Then
                    line.RemoveAt(j)
                Else
                    Exit For
                End If
            Next
            ' Builds the row key from the three type columns; for example "P", "2" and "1" give
            ' "P-2-1".
            prodWork = line.Item(1).ToString() & "-" & line.Item(2).ToString() & "-" & line.Item(3).ToString()
            'データ分ループ
            If prodWork = "P-1-1" Then      '「製品」
                ' A "P-1-1" row opens a new product. The product built so far is appended first,
                ' and errShnLoopCnt records how many have been appended. Example: three "P-1-1"
                ' rows append products 1 and 2 here, and product 3 is appended after the loop
                ' because shnLoopCnt (3) is then greater than errShnLoopCnt (2).
                If shnLoopCnt > 0 Then
                    '前段データ保持処理
                    If upProdCnt.ContainsKey(tsv.tsvShnKhnInfo.prodNo) Then
                        upProdCnt(tsv.tsvShnKhnInfo.prodNo) += 1
                    Else
                        upProdCnt(tsv.tsvShnKhnInfo.prodNo) = 1
                    End If

                    '前段データ保持処理
                    tsvParsInfoList.Add(tsv)
                    errShnLoopCnt = shnLoopCnt
                End If
                shnLoopCnt += 1
                ' All child lists are created when a product opens, so the row handlers below can
                ' add to them directly.
                tsv = New TsvSeihinInfo()
                tsv.tsvShnKhnInfo = New TsvShnKhnInfo
                tsv.tsvShnSsiInfoList = New List(Of TsvShnSsiInfo)
                tsv.tsvShnBnriInfoList = New List(Of TsvShnBnriInfo)
                tsv.tsvShnThzInfoList = New List(Of TsvShnThzInfo)
                If line.Count > 4 Then
                    '商品コードが空の可能性もあるため、商品コードが空ならば商品コードを入れない。
                    tsv.tsvShnKhnInfo.prodNo = delFastSingleQuotes(line.Item(4).ToString())
                End If
                If line.Count > 5 Then
                    tsv.tsvShnKhnInfo.userNo = delFastSingleQuotes(line.Item(5).ToString())
                End If
                If line.Count > 6 Then
                    tsv.tsvShnKhnInfo.prodName = line.Item(6).ToString()
                End If
                If line.Count > 7 Then
                    tsv.tsvShnKhnInfo.bnriCountry = line.Item(7).ToString()
                End If
            End If

            ' Stores kokurenNo, burijyotai, inkaten, shoryuten and donenseiritu as raw text from
            ' columns 4 to 8; they are checked and converted only in the check pass.
            If prodWork = "P-2-1" Then      '基本情報
                If line.Count > 4 Then
                    tsv.tsvShnKhnInfo.kokurenNo = line.Item(4).ToString
                End If
                If line.Count > 5 Then
                    tsv.tsvShnKhnInfo.burijyotai = line.Item(5).ToString
                End If
                If line.Count > 6 Then
                    tsv.tsvShnKhnInfo.inkaten = line.Item(6).ToString
                End If
                If line.Count > 7 Then
                    tsv.tsvShnKhnInfo.shoryuten = line.Item(7).ToString
                End If
                If line.Count > 8 Then
                    tsv.tsvShnKhnInfo.donenseiritu = line.Item(8).ToString
                End If
            End If

            If prodWork = "P-3-1" Then      '「備考」
                ' Remarks row: columns from index 4 on are joined with CRLF. Leading empty columns
                ' are dropped, but empty columns after the first text make blank lines, so "a",
                ' "", "b" gives "a", an empty line, "b". A second remarks row for the same product
                ' replaces the first.
                msgText = ""
                If line.Count > 4 Then
                    For idX As Decimal = 4 To (line.Count - 1)
                        If msgText <> "" Then
                            msgText = msgText & vbCrLf
                        End If
                        msgText &= line.Item(idX).ToString()
                    Next
                End If
                tsv.tsvShnKhnInfo.bikou = msgText
            End If

            ' Any row whose key starts with "S" adds one composition entry to the open product;
            ' the second and third type columns are not looked at. bstNo and casNo lose a single
            ' leading apostrophe, and the other values stay as text.
            If prodWork.Substring(0, 1) = "S" Then      '「一般名称」
                tsvShnSsiInfo = New TsvShnSsiInfo()
                If line.Count > 4 Then
                    tsvShnSsiInfo.bstNo = delFastSingleQuotes(line.Item(4).ToString)
                End If
                If line.Count > 5 Then
                    tsvShnSsiInfo.casNo = delFastSingleQuotes(line.Item(5).ToString)
                End If
                If line.Count > 6 Then
                    tsvShnSsiInfo.bstName = line.Item(6).ToString
                End If
                If line.Count > 7 Then
                    tsvShnSsiInfo.ganyuRitu = line.Item(7).ToString
                End If
                If line.Count > 8 Then
                    tsvShnSsiInfo.syutenName = line.Item(8).ToString
                End If
                tsv.tsvShnSsiInfoList.Add(tsvShnSsiInfo)
            End If

            ' Rows starting with "D", "H" or "E" are split by the last character of the key,
            ' compared as a number. A final 1 makes a classification entry, and anything above 1
            ' makes a detail entry. Only that one character counts, so "D-3-1" and "D-3-11" both
            ' take the first branch. Column 4 of these rows is not read.
            If prodWork.Substring(0, 1) = "D" Or prodWork.Substring(0, 1) = "H" Or prodWork.Substring(0, 1) = "E" Then      '「分類結果内容、要注意内容」
                If prodWork.Substring(prodWork.Length - 1, 1) = 1 Then    'xxx-n-1
                    tsvShnBnriInfo = New TsvShnBnriInfo()
                    tsvShnBnriInfo.bunruiKoumoku = prodWork
                    If line.Count > 5 Then
                        tsvShnBnriInfo.bunruiKekka = line.Item(5).ToString
                    End If
                    If line.Count > 6 Then
                        '2016/04/15内容適正表示対応 Start
                        msgText = ""
                        ' Columns from index 6 on are joined with CRLF in the same way as the
                        ' remarks row, so a multi-column reason stays one multi-line value.
                        For idX As Decimal = 6 To (line.Count - 1)
                            If msgText <> "" Then
                                msgText = msgText & vbCrLf
                            End If
                            msgText &= line.Item(idX).ToString()
                        Next
                        tsvShnBnriInfo.konkyoNaiyo = msgText
                        '2016/04/15内容適正表示対応 End
                    End If
                    '前段データ保持処理
                    tsv.tsvShnBnriInfoList.Add(tsvShnBnriInfo)
                ElseIf prodWork.Substring(prodWork.Length - 1, 1) > 1 Then     'xxx-n-2,...
                    ' Detail entry: kbnNam, zoukiNam and keiroNam come from columns 5 to 7, and
                    ' the full row key is kept in bunruiKoumoku.
                    tsvShnThzInfo = New TsvShnThzInfo()
                    tsvShnThzInfo.bunruiKoumoku = prodWork
                    If line.Count > 5 Then
                        tsvShnThzInfo.kbnNam = line.Item(5).ToString
                    End If
                    If line.Count > 6 Then
                        tsvShnThzInfo.zoukiNam = line.Item(6).ToString
                    End If
                    If line.Count > 7 Then
                        tsvShnThzInfo.keiroNam = line.Item(7).ToString
                    End If
                    '前段データ保持処理
                    tsv.tsvShnThzInfoList.Add(tsvShnThzInfo)
                End If
            End If
        Next   'line

        ' Appends the product still open when the file ends. When the file has no "P-1-1" row both
        ' counters are 0 and nothing is added, which later ends the import with W0201.
        If shnLoopCnt > errShnLoopCnt Then
            If upProdCnt.ContainsKey(tsv.tsvShnKhnInfo.prodNo) Then
                upProdCnt(tsv.tsvShnKhnInfo.prodNo) += 1
            Else
                upProdCnt(tsv.tsvShnKhnInfo.prodNo) = 1
            End If

            tsvParsInfoList.Add(tsv)
        End If

        tsv = Nothing
        tsvShnSsiInfo = Nothing
        tsvShnBnriInfo = Nothing
        tsvShnThzInfo = Nothing

        ' prodChk maps each product number to "OK" or "ERR". It is the only link between the check
        ' pass and the save and result passes.
        prodChk = New Dictionary(Of String, String)

        '一覧用チェック処理
        Dim kokurenNoHs As New HashSet(Of String)
        ' Loads the known kokurenNo values into a set once, so each product's check is a lookup in
        ' memory.
        kokureNoArray.GetKokurenNo2Hs(kokurenNoHs)  '国連番号の取得
        i = 0
        ' Check pass. Every rule is tested even after one has failed, so the error list gets one
        ' line per broken rule, each prefixed with "[position].[prodNo]". A product is stored as
        ' "ERR" if any rule failed, otherwise as "OK".
        For Each tsvWork As TsvSeihinInfo In tsvParsInfoList
            i = i + 1
            prodWork = "OK"
            msgText = "[" & CStr(i) & "]"
            With tsvWork.tsvShnKhnInfo
                ' A blank product number gets an 11-digit zero-padded number and an asterisk in
                ' the log prefix. Example: if GetAutoIndexProdNo returns 120, the first blank
                ' product becomes 00000000120 and the second 00000000121. The number is written
                ' back into the record, so the later checks, the saves and prodChk all use it.
                If .prodNo = String.Empty Then
                    If prodNoAutoFirst = 0 Then
                        prodNoAutoFirst = shnSelect.GetAutoIndexProdNo
                    End If
                    .prodNo = String.Format("{0:00000000000}", prodNoAutoFirst + prodNoAutoLast)
                    msgText &= ".[*" & .prodNo & "]"
                    prodNoAutoLast += 1
                Else
                    ' A number given in the file is accepted only when ChkShnPresence returns a
                    ' non-empty string for it; otherwise W0128 is logged.
                    msgText &= ".[" & .prodNo & "]"
                    If shnSelect.ChkShnPresence(.prodNo) = String.Empty Then
                        importErrLog(msgText, "W", "0128", ImportChkErrList)
                        prodWork = "ERR"
                    End If
                End If
                ' The product number and then userNo go through the character check and the length
                ' check against 11. The length check runs only when the character check passed, so
                ' each field logs at most one of its two messages.
                If Not DataCheck.IsAlphanumericChr(.prodNo) Then
                    importErrLog(msgText, "W", "0126", ImportChkErrList)
                    prodWork = "ERR"
                ElseIf Not DataCheck.ChkCharLen(.prodNo, 11) Then
                    importErrLog(msgText, "W", "0127", ImportChkErrList)
                    prodWork = "ERR"
                End If
                If Not DataCheck.IsAlphanumericChr(.userNo) Then
                    importErrLog(msgText, "W", "0130", ImportChkErrList)
                    prodWork = "ERR"
                ElseIf Not DataCheck.ChkCharLen(.userNo, 11) Then
                    importErrLog(msgText, "W", "0131", ImportChkErrList)
                    prodWork = "ERR"
                End If
                ' The product name is mandatory and is limited by the length check against 4000.
                If .prodName = String.Empty Then
                    importErrLog(msgText, "W", "0132", ImportChkErrList)
                    prodWork = "ERR"
                ElseIf Not DataCheck.ChkCharLen(.prodName, 4000) Then
                    importErrLog(msgText, "W", "0133", ImportChkErrList)
                    prodWork = "ERR"
                End If
                ' kokurenNo is optional. When given, it must be exactly 4 characters long and be
                ' in the set loaded above, checked in that order.
                If .kokurenNo <> String.Empty Then
                    If Not .kokurenNo.Length = 4 Then
                        importErrLog(msgText, "W", "0135", ImportChkErrList)
                        prodWork = "ERR"
                    ElseIf Not kokurenNoHs.Contains(.kokurenNo) Then
                        importErrLog(msgText, "W", "0136", ImportChkErrList)
                        prodWork = "ERR"
                    End If
                End If
                If .burijyotai <> String.Empty Then
                    ' A state name not found in code category 1 is an error.
                    Dim burijyotaiCd As String = cnvBtrjotaiGtoC(.burijyotai)
                    ' On success the text from the file is replaced by its code in the record, so
                    ' the insert stores the code.
                    If burijyotaiCd = String.Empty Then
                        importErrLog(msgText, "W", "0075", ImportChkErrList)
                        prodWork = "ERR"
                    Else
                        'DB保持値に変換(物理状態)
                        .burijyotai = burijyotaiCd
                    End If
                End If
                ' The three numeric values follow one pattern: they must parse as numbers, pass
                ' ChkDecimalLen with 3 and 1, and then lie within range. The last two failures
                ' share one message. donenseiritu alone has a lower bound of 0 instead of -999.9.
                If .inkaten <> String.Empty Then
                    If Not DataCheck.IsDoubleChr(.inkaten) Then
                        importErrLog(msgText, "W", "0138", ImportChkErrList)
                        prodWork = "ERR"
                    ElseIf Not DataCheck.ChkDecimalLen(.inkaten, 3, 1) Then
                        importErrLog(msgText, "W", "0139", ImportChkErrList)
                        prodWork = "ERR"
                        '-999.9～999.9
                    ElseIf Not DataCheck.BtweenCheck(.inkaten, -999.9, 999.9) Then
                        importErrLog(msgText, "W", "0139", ImportChkErrList)
                        prodWork = "ERR"
                    End If
                End If
                If .shoryuten <> String.Empty Then
                    If Not DataCheck.IsDoubleChr(.shoryuten) Then
                        importErrLog(msgText, "W", "0140", ImportChkErrList)
                        prodWork = "ERR"
                    ElseIf Not DataCheck.ChkDecimalLen(.shoryuten, 3, 1) Then
                        importErrLog(msgText, "W", "0141", ImportChkErrList)
                        prodWork = "ERR"
                        '-999.9～999.9
                    ElseIf Not DataCheck.BtweenCheck(.shoryuten, -999.9, 999.9) Then
                        importErrLog(msgText, "W", "0141", ImportChkErrList)
                        prodWork = "ERR"
                    End If
                End If
                If .donenseiritu <> String.Empty Then
                    If Not DataCheck.IsDoubleChr(.donenseiritu) Then
                        importErrLog(msgText, "W", "0142", ImportChkErrList)
                        prodWork = "ERR"
                    ElseIf Not DataCheck.ChkDecimalLen(.donenseiritu, 3, 1) Then
                        importErrLog(msgText, "W", "0143", ImportChkErrList)
                        prodWork = "ERR"
                        '0～999.9
                    ElseIf Not DataCheck.BtweenCheck(.donenseiritu, 0, 999.9) Then
                        importErrLog(msgText, "W", "0143", ImportChkErrList)
                        prodWork = "ERR"
                    End If
                End If
                ' Remarks are optional and checked only against the 4000 length limit.
                If .bikou <> String.Empty Then
                    If Not DataCheck.ChkCharLen(.bikou, 4000) Then
                        importErrLog(msgText, "W", "0082", ImportChkErrList)
                        prodWork = "ERR"
                    End If
                End If
            End With

            ' A product needs at least one "S" row. Without one, W0230 is logged and there are no
            ' entries to check.
            If tsvWork.tsvShnSsiInfoList.Count = 0 Then
                importErrLog(msgText, "W", "0230", ImportChkErrList)
                prodWork = "ERR"
            Else
                For Each tsvSsiInfo As TsvShnSsiInfo In tsvWork.tsvShnSsiInfoList
                    ' Each composition entry needs a bstNo for which GetBstInfoCount returns at
                    ' least 1.
                    If tsvSsiInfo.bstNo = String.Empty Then
                        importErrLog(msgText, "W", "0207", ImportChkErrList)
                        prodWork = "ERR"
                    Else
                        If chemicla.GetBstInfoCount(tsvSsiInfo.bstNo) < 1 Then
                            importErrLog(msgText, "W", "0150", ImportChkErrList)
                            prodWork = "ERR"
                        End If
                    End If
                    ' A blank ganyuRitu is set to 0 and skips the numeric checks. Otherwise it
                    ' must be numeric, pass ChkDecimalLen with 3 and 3, and lie between 0 and
                    ' 999.999.
                    If tsvSsiInfo.ganyuRitu = String.Empty Then
                        tsvSsiInfo.ganyuRitu = 0
                    ElseIf Not DataCheck.IsDoubleChr(tsvSsiInfo.ganyuRitu) Then
                        importErrLog(msgText, "W", "0147", ImportChkErrList)
                        prodWork = "ERR"
                    ElseIf Not DataCheck.ChkDecimalLen(tsvSsiInfo.ganyuRitu, 3, 3) Then
                        importErrLog(msgText, "W", "0148", ImportChkErrList)
                        prodWork = "ERR"
                        '0～999.999
                    ElseIf Not DataCheck.BtweenCheck(tsvSsiInfo.ganyuRitu, 0, 999.999) Then
                        importErrLog(msgText, "W", "0148", ImportChkErrList)
                        prodWork = "ERR"
                    End If
                    ' The source name must be present and must convert to a code. When bstNo is
                    ' also present, "bstNo_code" must be in bstGhsHs, and the 9003 line adds
                    ' "[bstNo:name]" to the prefix. The name is then replaced by its code for the
                    ' insert. On a failed conversion it stays as text, but the product is already
                    ' "ERR".
                    If tsvSsiInfo.syutenName = String.Empty Then
                        importErrLog(msgText, "W", "0083", ImportChkErrList)
                        prodWork = "ERR"
                    ElseIf cnvSyuttennGtoC(tsvSsiInfo.syutenName) = String.Empty Then
                        importErrLog(msgText, "W", "0084", ImportChkErrList)
                        prodWork = "ERR"
                    Else
                        If tsvSsiInfo.bstNo <> String.Empty Then
                            If Not bstGhsHs.Contains(tsvSsiInfo.bstNo & "_" & cnvSyuttennGtoC(tsvSsiInfo.syutenName)) Then
                                importErrLog(msgText & ".[" & tsvSsiInfo.bstNo & ":" & tsvSsiInfo.syutenName & "]", "W", "9003", ImportChkErrList)
                                prodWork = "ERR"
                            End If
                        End If
                        tsvSsiInfo.syutenName = cnvSyuttennGtoC(tsvSsiInfo.syutenName)
                    End If
                Next   'tsvShnSsiInfoList
            End If

            ' Keyed by product number: when two products in one file share a number, the later
            ' status overwrites the earlier one, and both products are then handled with that
            ' status in the passes below.
            prodChk(tsvWork.tsvShnKhnInfo.prodNo) = prodWork
        Next   ' tsvShnInfoList

        '一覧用チェック処理終了

        'エラーでない場合
        For Each tsvWork As TsvSeihinInfo In tsvParsInfoList
            ' Only products marked "OK" are written, and only when the whole file holds no more
            ' than SIHN_IMPORT_MAX products. Above that limit nothing is written at all, which
            ' matches the W0057 rows from prod010Detail.
            If prodChk(tsvWork.tsvShnKhnInfo.prodNo) = "OK" Then 'エラーなし且つエラー表示件数以内の場合
                If shnLoopCnt <= Integer.Parse(CommonVar.GetSystemConfigValue("SIHN_IMPORT_MAX")) Then
                    'データが 存在する場合は削除
                    shnDelete.DeleteSihnKhn(tsvWork.tsvShnKhnInfo.prodNo)
                    ' All nine Delete calls run for this number before any insert, so an import
                    ' replaces whatever was stored under it instead of merging with it.
                    shnDelete.DeleteSihnName(tsvWork.tsvShnKhnInfo.prodNo, ScreenParameter.LangCode)
                    shnDelete.DeleteSihnSsi(tsvWork.tsvShnKhnInfo.prodNo)
                    shnDelete.DeleteSihnGhs(tsvWork.tsvShnKhnInfo.prodNo)
                    shnDelete.DeleteSihnThz(tsvWork.tsvShnKhnInfo.prodNo)
                    shnDelete.DeleteSihnKnkyoMst(tsvWork.tsvShnKhnInfo.prodNo)
                    shnDelete.DeleteShinLabelCommonMst(tsvWork.tsvShnKhnInfo.prodNo)
                    shnDelete.DeleteSihnLabelHzardMst(tsvWork.tsvShnKhnInfo.prodNo)
                    shnDelete.DeleteSihnLabelAttentionMst(tsvWork.tsvShnKhnInfo.prodNo)

                    ' NowSystemDate is set before UpdateTransaction and the inserts. Only the
                    ' basic record, the name for the current language and the composition list are
                    ' inserted here.
                    shnInsert.NowSystemDate = System.DateTime.Now
                    shnInsert.UpdateTransaction(tsvWork.tsvShnKhnInfo.prodNo)
                    shnInsert.InsertSihnKhn(tsvWork.tsvShnKhnInfo)
                    shnInsert.InsertSihnName(tsvWork.tsvShnKhnInfo, ScreenParameter.LangCode)
                    shnInsert.InsertSihnSsi(tsvWork.tsvShnKhnInfo.prodNo, tsvWork.tsvShnSsiInfoList)
                End If
            End If
        Next   ' tsvShnInfoList

        ' Result pass: one PRD010 row per parsed product, in file order. prod010Detail adds to
        ' shnNormalNum or shnErrorNum according to the prodChk status.
        i = 0
        For Each tsvWork As TsvSeihinInfo In tsvParsInfoList
            i = i + 1
            prod010Detail(tsvWork.tsvShnKhnInfo.prodNo, tsvWork.tsvShnKhnInfo.prodName, tsvWork.tsvShnKhnInfo.bnriCountry, prodChk(tsvWork.tsvShnKhnInfo.prodNo), shnLoopCnt, prd010DetailList, shnNormalNum, shnErrorNum)
        Next   'tsvShnInfoList

        '対象データのチェック
        If prd010DetailList.Count < 1 Then
            ' No parsed product means there is nothing to show. W0201 goes back in resultMsg, and
            ' returning False keeps the caller from committing.
            resultMsg = Msm.GetMessage("W", "0201", ScreenParameter.LangCode)
            Return False
        End If

        ' The results are passed to PRD010 through its members. The counts are zero-padded to four
        ' digits, so 7 becomes "0007".
        PRD010.ImportProcDetail = prd010DetailList
        PRD010.ImportChkErrList = ImportChkErrList
        PRD010.ImportOkCount = CStr(String.Format("{0:0000}", CInt(shnNormalNum)))
        PRD010.ImportNgCount = CStr(String.Format("{0:0000}", CInt(shnErrorNum)))

        Return True

    End Function

#End Region

#Region "単独検証"
    ''' <summary>
    ''' バージョン判定
    ''' </summary>
    ''' <param name="lineData">lineData[In]：</param>
    Private Function ShnVerTsvChk(ByVal lineData As List(Of String)) As String
        ' Column 1 of the first line is the version. An empty value gives W0059, and a value that
        ' VersionMst.ChkVersion rejects, after one leading apostrophe is stripped, gives W0060. An
        ' accepted value gives the empty string, which the caller takes as success.
        Dim resultMsg As String = ""

        Dim msg As New MessageManager(ScreenParameter.DbAcc)

        If lineData.Item(1) = String.Empty Then
            resultMsg = msg.GetMessage("W", "0059", ScreenParameter.LangCode)
        Else
            Dim verMst As New VersionMst(ScreenParameter.DbAcc)
            Dim flg As Boolean
            flg = verMst.ChkVersion(delFastSingleQuotes(lineData.Item(1).ToString))
            If flg = False Then
                resultMsg = msg.GetMessage("W", "0060", ScreenParameter.LangCode)
            End If
        End If

        Return resultMsg

    End Function
#End Region

#Region "インポート用エラーログ保持"
    ''' <summary>
    ''' インポート時のエラー情報を保持します。
    ''' </summary>
    ''' <param name="lineNo">lineNo[In]：Rowid</param>
    ''' <param name="msgSyubetu">msgSyubetu[In]：メッセージ種別</param>
    ''' <param name="msgNo">msgNo[In]：メッセージ番号</param>
    ''' <param name="ChkErrList">ChkErrList[I/O]：エラーメッセージリスト</param>
    Private Function importErrLog(ByVal lineNo As String, _
                           ByVal msgSyubetu As String, _
                           ByVal msgNo As String, _
                           ByRef ChkErrList As List(Of String)) As Boolean

        Dim result As Boolean = False

        Dim wStr As String
        Dim msg As New Common.MessageManager(ScreenParameter.DbAcc)
        ' Before the first error, a four-line header is written: the I0023 start message, the
        ' current date and time, the file name from the path box, and a dashed separator. Each
        ' error line is then the caller's prefix, a tab and the message for the given kind and
        ' number.
        If ChkErrList.Count <= 0 Then
            ' 取込を開始しました。
            wStr = msg.GetMessage("I", "0023", ScreenParameter.LangCode)
            ChkErrList.Add(wStr)
            wStr = DateTime.Now.ToString
            ChkErrList.Add(wStr)
            wStr = System.IO.Path.GetFileName(txtTsvFile.Text)
            ChkErrList.Add(wStr)
            wStr = "---------------"
            ChkErrList.Add(wStr)
        End If
        wStr = msg.GetMessage(msgSyubetu, msgNo, ScreenParameter.LangCode)
        wStr = lineNo & vbTab & wStr
        ChkErrList.Add(wStr)

        Return result
    End Function
#End Region

#Region "PRD010データセット処理"
    ''' <summary>
    ''' 取込んだ製品のインポート後一覧の対象用のデータを作成
    ''' </summary>
    ''' <param name="prodNo">prodNo[In]：製品番号</param>
    ''' <param name="prodName">prodName[In]：製品名</param>
    ''' <param name="bnriCountryName">bnriCountry[In]：分類国名</param>
    ''' <param name="errFlg">errFlg[In]：エラー有無</param>
    ''' <param name="shnProcNum">shnProcNum[In]：処理数</param>
    ''' <param name="prd010Disp">prd010Disp[Out]：PRD010のバインディングデータ</param>
    ''' <param name="shnNormalNum">shnNormalNum[Out]：登録成功数</param>
    ''' <param name="shnErrorNum">shnErrorNum[Out]：登録失敗数</param>
    Private Function prod010Detail(ByVal prodNo As String, _
                               ByVal prodName As String, _
                               ByVal bnriCountryName As String, _
                               ByVal errFlg As String, _
                               ByVal shnProcNum As Integer, _
                               ByRef Prd010Disp As List(Of Prd010BindData), _
                               ByRef shnNormalNum As Integer, _
                               ByRef shnErrorNum As Integer) As Boolean

        Dim result As Boolean = False

        Dim tmpPrd010 As New Prd010BindData
        Dim Msm As New MessageManager(ScreenParameter.DbAcc)

        ' An empty number, name or country is shown as "none" in the result list.
        If prodNo = String.Empty Then
            tmpPrd010.PROD_NO = "none"
        Else
            tmpPrd010.PROD_NO = prodNo
        End If

        If prodName = String.Empty Then
            tmpPrd010.PROD_NAME = "none"
        Else
            tmpPrd010.PROD_NAME = prodName
        End If

        If bnriCountryName = String.Empty Then
            tmpPrd010.BNRI_COUNTRY_NAME = "none"
        Else
            tmpPrd010.BNRI_COUNTRY_NAME = bnriCountryName
        End If

        ' shnProcNum is the number of products in the file. Over SIHN_IMPORT_MAX nothing is saved,
        ' so every row is marked W0057 with the limit as a parameter and counted neither as success
        ' nor as failure.
        If shnProcNum > Integer.Parse(CommonVar.GetSystemConfigValue("SIHN_IMPORT_MAX")) Then
            Dim fixedStringList As List(Of String) = New List(Of String)
            fixedStringList.Add(CommonVar.GetSystemConfigValue("SIHN_IMPORT_MAX"))
            '登録できる最大件数の為登録処理はしない
            tmpPrd010.CHK_RESULT = Msm.GetMessage("W", "0057", fixedStringList, ScreenParameter.LangCode)
        Else
            ' "ERR" is reported with W0200 and counted as a failure. Any other status, including
            ' "OK", is reported with I0022 and counted as a success.
            Select Case errFlg
                Case "ERR"  '入力値不正によりエラー
                    tmpPrd010.CHK_RESULT = Msm.GetMessage("W", "0200", ScreenParameter.LangCode)
                    shnErrorNum += 1
                Case "ABN"  '登録時処理異常エラー
                    tmpPrd010.CHK_RESULT = Msm.GetMessage("W", "0061", ScreenParameter.LangCode)
                    shnErrorNum += 1
                Case Else                           '登録処理成功
                    tmpPrd010.CHK_RESULT = Msm.GetMessage("I", "0022", ScreenParameter.LangCode)
                    shnNormalNum += 1
            End Select
        End If

        Prd010Disp.Add(tmpPrd010)

        Return result

    End Function
#End Region

#Region "先頭アポストロフィ1つだけはずす処理"
    ''' <summary>
    ''' 先頭アポストロフィ1つだけはずす処理
    ''' </summary>
    ''' <param name="argStr">対象文字列</param>
    ''' <returns>置き換え後文字列</returns>
    Private Function delFastSingleQuotes(ByVal argStr As String) As String
        Dim strRet As String = argStr
        ' Removes the apostrophe only when it is the first character and the only one in the
        ' string: "'00123" becomes "00123", while "'a'b" and "a'" are returned unchanged.
        If (Not argStr = "" AndAlso argStr.IndexOf("'") = 0 AndAlso strCount(argStr, "'") = 1) Then
            strRet = Replace(argStr, "'", "")
        End If
        Return strRet
    End Function
#End Region

#Region "字列内キー文字数取得"
    ''' <summary>
    ''' 字列内キー文字数取得
    ''' </summary>
    ''' <param name="argStr">対象文字列</param>
    ''' <param name="argKey">キー文字</param>
    ''' <returns>キー文字数</returns>
    Public Function strCount(ByVal argStr As String, ByVal argKey As String) As Decimal
        strCount = 0
        If (Not argStr = "" AndAlso Not argKey = "") Then
            ' Counts by the length difference after every occurrence is removed: "a'b'c" with "'"
            ' gives 5 - 3 = 2. For a key longer than one character the result is the number of
            ' characters removed, not the number of matches. An empty text or key gives 0.
            strCount = Len(argStr) - Len(Replace(argStr, argKey, ""))
        End If
    End Function
#End Region

#Region "区分値を取得し、コードを返す：物理状態"
    ''' <summary>
    ''' 区分値を取得し、コードを返す
    ''' </summary>
    ''' <param name="argStr"></param>
    ''' <returns>コード</returns>
    Public Function cnvBtrjotaiGtoC(ByVal argStr As String) As String
        Dim strRet As String = ""
        If (argStr <> String.Empty) Then
            '区分値を取得
            Dim lngDt As LanguageData = New LanguageData(ScreenParameter.DbAcc)
            Dim wCodeMst As CodeMst = New CodeMst()
            ' Looks the text up in code category "1" for the current language and returns its
            ' Code. Empty input or no match gives an empty string, which the check pass reports as
            ' W0075.
            wCodeMst = lngDt.GetKbnValue(ScreenParameter.LangCode, "1", argStr)     '1 = 物理状態
            'コードマスタに見つかった場合
            If Not wCodeMst Is Nothing Then
                strRet = wCodeMst.Code
            End If
        End If
        cnvBtrjotaiGtoC = strRet
    End Function
#End Region

#Region "区分値を取得し、コードを返す：JIS危険有害性分類等"
    ''' <summary>
    ''' 区分値を取得し、コードを返す
    ''' </summary>
    ''' <param name="argStr"></param>
    ''' <returns>コード</returns>
    Public Function cnvJISUNGtoC(ByVal argStr As String) As String
        Dim strRet As String = ""
        If (argStr <> String.Empty) Then
            '区分値を取得
            Dim lngDt As LanguageData = New LanguageData(ScreenParameter.DbAcc)
            Dim wCodeMst As CodeMst = New CodeMst()
            ' Same lookup as cnvBtrjotaiGtoC, but against code category "17".
            wCodeMst = lngDt.GetKbnValue(ScreenParameter.LangCode, "17", argStr)     '17 　JIS危険有害性分類等
            'コードマスタに見つかった場合
            If Not wCodeMst Is Nothing Then
                strRet = wCodeMst.Code
            End If
        End If
        cnvJISUNGtoC = strRet
    End Function
#End Region

#Region "出典名を取得し、コードを返す"
    ''' <summary>
    ''' 出典名を取得し、コードを返す
    ''' </summary>
    ''' <param name="argStr">出典名</param>
    ''' <returns>出典コード</returns>
    Public Function cnvSyuttennGtoC(ByVal argStr As String) As String
        Dim strRet As String = ""
        If (argStr <> String.Empty) Then
            Dim sysDt As LanguageData = New LanguageData(ScreenParameter.DbAcc)
            Dim md As SyutenData
            ' Looks the source up by its name in the current language and returns SyutenCd; empty
            ' input or no match gives an empty string. Each call queries again, so the check pass
            ' may run it up to three times per composition entry.
            md = sysDt.GetSyutenInfo(ScreenParameter.LangCode, argStr)
            If Not md Is Nothing Then
                strRet = md.SyutenCd
            End If
        End If
        cnvSyuttennGtoC = strRet
    End Function
#End Region

#Region "Screen initialization"
    ''' <summary>
    ''' Screen initialization
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        ' Log output
        LogOutPut.ProcStartWrtLog()

        ' Call Windows Form Designer generated code.
        InitializeComponent()

        ' Refers to the screen ID
        Me.GmnCode = "PRD009"

        ' Log output
        LogOutPut.ProcEndWrtLog()
    End Sub
#End Region

#Region "MainMenuGamenButton_Click"
    ''' <summary>
    ''' Proccesing to main menu button event
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnMenu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMenu.Click
        ' The processing is terminated the event status.
        If HoaldEvent = True Then Exit Sub
        ' The  event started
        SetEventStart()

        ' Log output
        LogOutPut.ProcStartWrtLog()
        ' Hides this screen, then resets PRD001 with CloseGmn and reflectionControl before showing
        ' it; any exception is rethrown.
        Try
            ' If the event does not continue,  once hide the current screen.
            Me.Hide()
            PRD001.CloseGmn()
            PRD001.reflectionControl()
            PRD001.Show()
        Catch ex As Exception
            Throw
        End Try
        ' Log output
        LogOutPut.ProcEndWrtLog()

        ' The event end.
        SetEventEnd()
    End Sub
#End Region

#Region "インポート一覧ボタン押下処理"
    ''' <summary>
    ''' Execute the process to the import data button click event
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnImportList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnImportList.Click
        ' The processing is terminated the event status.
        If HoaldEvent = True Then Exit Sub
        ' The  event started
        SetEventStart()

        ' Log output
        LogOutPut.ProcStartWrtLog()

        Dim fileDialog As FolderBrowserDialog = New FolderBrowserDialog()
        Dim prgDialog As Controller.ProgressDialogControl = Nothing
        Dim msm As MessageManager
        Dim resultMsg As String = String.Empty
        Dim dialogTitle As String
        Dim dialogText As String
        Dim resultDetailMsg As String = String.Empty
        ' A new DbAccess is placed in the shared ScreenParameter.DbAcc, and every MessageManager
        ' and LanguageData created during the import is given it. The outer Finally closes it and
        ' clears the field.
        ScreenParameter.DbAcc = New DbAccess()
        Try
            ScreenParameter.DbAcc.SqlConnect()
            Try
                msm = New MessageManager(ScreenParameter.DbAcc)

                Dim tmpMsgId As String = String.Empty

                ' ファイルが指定した場所に存在するかチェックを行う
                If Not CheckFilePath(txtTsvFile.Text, tmpMsgId) Then
                    ' CheckFilePath supplies the message number for a bad path. Exit Try goes to
                    ' the Finally, where no progress dialog or detail message exists yet.
                    resultMsg = msm.GetMessage("W", tmpMsgId, ScreenParameter.LangCode)
                    Controller.MessageDialogControl.ShowWarning(resultMsg)
                    Exit Try
                Else
                    ' A well-formed path must also point to an existing file, or W0054 is shown.
                    If (Not System.IO.File.Exists(txtTsvFile.Text)) Then
                        resultMsg = msm.GetMessage("W", "0054", ScreenParameter.LangCode)
                        Controller.MessageDialogControl.ShowWarning(resultMsg)
                        Exit Try
                    End If
                End If
                ' The path is made absolute and written back to the box. GetIterator then opens
                ' this full path, and the error-log header takes the file name from it.
                Dim filePath As String = System.IO.Path.GetFullPath(txtTsvFile.Text)
                txtTsvFile.Text = filePath
                Dim fInfo As IO.FileInfo = New System.IO.FileInfo(txtTsvFile.Text)
                ' The file length in bytes is compared with SIHN_IMPORT_FILESIZE_MAX. A larger
                ' file stops with W0055 before anything is read.
                If fInfo.Length > Integer.Parse(CommonVar.GetSystemConfigValue("SIHN_IMPORT_FILESIZE_MAX")) Then
                    '登録出来る最大ファイルサイズを超過している場合
                    resultMsg = msm.GetMessage("W", "0055", ScreenParameter.LangCode)
                    Controller.MessageDialogControl.ShowWarning(resultMsg)
                    Exit Try
                End If

                dialogTitle = msm.GetMessage("I", "0007", ScreenParameter.LangCode)
                dialogText = msm.GetMessage("I", "0008", ScreenParameter.LangCode)

                prgDialog = New Controller.ProgressDialogControl
                prgDialog.Show(dialogTitle, dialogText)
                ' Every path enables the form again; a disabled form is not closed by CloseGmn on Mono.
                Me.Enabled = False
                Me.Refresh()

                ' The whole import runs in one ReadCommitted transaction, so the deletes and
                ' inserts for all products are committed together or not at all.
                ScreenParameter.DbAcc.StartTransaction(IsolationLevel.ReadCommitted)

                ' On False, meaning a rejected version or no products, nothing is committed and
                ' the form is enabled again. The Finally closes the progress dialog first and then
                ' shows resultDetailMsg.
                If Not tsvFileImportProc(resultDetailMsg) Then 'TSVファイルインポート処理をコールする
                    Me.Enabled = True
                    Me.Activate()
                    Exit Try
                End If

                ' The commit comes before PRD010 is prepared and shown, so the result screen opens
                ' only after the data is stored.
                ScreenParameter.DbAcc.Commit()

                PRD010.reflectionGmn()
                Me.Enabled = True
                Me.Hide()
                PRD010.Show()
                PRD010.Activate()
            Catch ex As Exception
                ' Any exception rolls back every delete and insert of this run, enables the form
                ' and is rethrown. The outer handler logs the message and stack trace and shows
                ' W0058.
                ScreenParameter.DbAcc.Rollback()
                Me.Enabled = True
                Me.Activate()
                Throw
            Finally
                If prgDialog IsNot Nothing Then
                    prgDialog.Close()
                End If
                If Not resultDetailMsg = String.Empty Then
                    Controller.MessageDialogControl.ShowWarning(resultDetailMsg)
                End If
            End Try

        Catch ex As Exception
            LogOutPut.WrtLog(ex.Message & ControlChars.CrLf & ex.StackTrace, 1, "", "")
            msm = New MessageManager(ScreenParameter.DbAcc)
            resultMsg = msm.GetMessage("W", "0058", ScreenParameter.LangCode)
            Controller.MessageDialogControl.ShowWarning(resultMsg)
        Finally
            ' The connection is closed and the shared field cleared only when a connection object
            ' exists; this runs on every way out of the handler.
            If Not ScreenParameter.DbAcc.IsNullSqlCon Then
                ScreenParameter.DbAcc.SqlClose()
                ScreenParameter.DbAcc = Nothing
            End If
        End Try
        ' Log output
        LogOutPut.ProcEndWrtLog()

        ' The even end.
        SetEventEnd()
    End Sub

#End Region

#Region "MainMenuHelpButton_Click"
    ''' <summary>
    ''' Processing by the help button event
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub tsmiHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiHelp.Click
        ' The processing is terminated the event status.
        If HoaldEvent = True Then Exit Sub
        ' The  event started
        SetEventStart()

        ' Log output
        LogOutPut.ProcStartWrtLog()
        Try
            Dim pdfPath As String

            ' Help file open
            If "1" = ScreenParameter.LangCode Then
                ' Language code "1" selects the Japanese guide path and any other code the English
                ' one. Process.Start opens the file with its associated application.
                pdfPath = IoPathManager.GidPathJp
            Else
                pdfPath = IoPathManager.GidPathEng
            End If

            System.Diagnostics.Process.Start(pdfPath)
        Catch ex As Exception
            Throw
        End Try
        ' Log output
        LogOutPut.ProcEndWrtLog()

        ' The even end.
        SetEventEnd()
    End Sub
#End Region

#Region "フォームが閉じれる際発生するイベントの処理"
    ''' <summary>
    ''' フォームが閉じれる際発生するイベントの処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub PRD009_FormClosing(ByVal sender As Object, _
                                   ByVal e As System.Windows.Forms.FormClosingEventArgs) _
                                   Handles Me.FormClosing
        ' While an event is running or the application is exiting, this handler does nothing more.
        ' The close is cancelled only when an event is running, AutoFormClose is False and no
        ' application exit is under way.
        If HoaldEvent = True Or IsApplicationExit = True Then

            ' イベントを保留中に閉じる指示が出された場合は、
            ' イベントの完了を待つため終了を保留する
            If HoaldEvent = True And AutoFormClose = False _
                And IsApplicationExit = False Then
                e.Cancel = True
            End If

            Exit Sub
        End If

        ' イベントを開始する
        SetEventStart()

        ' Log output
        LogOutPut.ProcStartWrtLog()

        ' Otherwise, closing this screen ends the whole application through ApplicationExit.
        Try
            ' Exit process
            ApplicationExit()
        Catch ex As Exception
            Throw
        End Try

        ' Log output
        LogOutPut.ProcEndWrtLog()

        ' Event end.
        SetEventEnd()
    End Sub
#End Region

#Region "単体検証ファイル指定ボタン押下処理"
    ''' <summary>
    ''' Processing on button click event.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnTsvFile_Click(ByVal sender As System.Object, _
                                   ByVal e As System.EventArgs) Handles btnTsvFile.Click
        ' The even processing is terminated when the even is updating.
        If HoaldEvent = True Then Exit Sub
        ' The even started.
        SetEventStart()

        ' Log output
        LogOutPut.ProcStartWrtLog()

        ' The connection is opened only to read the dialog filter and title for the current
        ' language, and the Finally closes it.
        ScreenParameter.DbAcc = New DbAccess()

        Dim sysDt As LanguageData = New LanguageData(ScreenParameter.DbAcc)

        ' ファイル選択ブラウザ
        Dim ofd As OpenFileDialog = New OpenFileDialog

        Try
            ScreenParameter.DbAcc.SqlConnect()

            'はじめのファイル名を指定する
            'はじめに「ファイル名」で表示される文字列を指定する
            ofd.FileName = ""
            'はじめに表示されるフォルダを指定する
            '指定しない（空の文字列）の時は、現在のディレクトリが表示される
            ofd.InitialDirectory = ""
            'ファイルの種類をフィルタを設定
            Dim md As GmnNameMst = sysDt.GetKbnData(ScreenParameter.LangCode, Me.GmnCode, "ReadFileDialogFilter", FORM)
            ' A missing ReadFileDialogFilter or ReadFileDialogTitle entry leaves the filter or the
            ' title empty instead of failing.
            If Not md Is Nothing Then
                ofd.Filter = md.KmkName
            Else
                ofd.Filter = ""
            End If
            'ダイアログの区分を指定
            ofd.FilterIndex = 1
            'ダイアログのタイトルを指定
            md = sysDt.GetKbnData(ScreenParameter.LangCode, Me.GmnCode, "ReadFileDialogTitle", FORM)
            If Not md Is Nothing Then
                ofd.Title = md.KmkName
            Else
                ofd.Title = ""
            End If

            'ダイアログボックスを閉じる前に現在のディレクトリを復元するようにする
            ofd.RestoreDirectory = True
            'ファイルが存在しないときに警告を表示するようにする
            'デフォルトでTrue
            ofd.CheckFileExists = True
            'ファイルパスが存在しないときに警告を表示する
            'デフォルトでTrue
            ofd.CheckPathExists = True

            'ダイアログを表示する
            If ofd.ShowDialog() = Windows.Forms.DialogResult.OK Then
                'OKボタンがクリックされたとき、選択されたファイル名を表示する
                Try
                    ' Only a PathTooLongException becomes the W0056 warning, and the box keeps its
                    ' previous text; other exceptions are rethrown.
                    Me.txtTsvFile.Text = ofd.FileName              ' 単一文字列取得処理
                Catch ex As PathTooLongException
                    Controller.MessageDialogControl.ShowWarning(New Common.MessageManager(ScreenParameter.DbAcc).GetMessage("W", "0056", ScreenParameter.LangCode))
                Catch ex As Exception
                    Throw
                End Try
            End If
            ' Focus returns to the path box whether or not a file was chosen.
            SetActiveControl()
        Catch ex As Exception
            Throw
        Finally
            If Not ScreenParameter.DbAcc.IsNullSqlCon Then
                ScreenParameter.DbAcc.SqlClose()
                ScreenParameter.DbAcc = Nothing
            End If
            ' The dialog is disposed on every path, after the connection is closed.
            ofd.Dispose()
        End Try

        ' Log output
        LogOutPut.ProcEndWrtLog()

        ' The even end.
        SetEventEnd()
    End Sub
#End Region

#Region "言語設定データ更新処理"
    ''' <summary>
    ''' Reflect the set values ​​to the language setting data for each control
    ''' </summary>
    Friend Sub reflectionGmn()
        ' Log output
        LogOutPut.ProcStartWrtLog()

        ' Language setting data to reflect the control / text
        reflectionGmnLanguage()

        ' Active Control
        SetActiveControl()

        ' Log output
        LogOutPut.ProcEndWrtLog()
    End Sub
#End Region


#Region "画面再表示処理"
    ''' <summary>
    ''' Redisplay processing on the screen
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub reflectionControl()
        ' Log output
        LogOutPut.ProcStartWrtLog()
        ' Unlike reflectionGmn, this only restores the focus and leaves the language texts as they
        ' are.
        Try
            ' Active Control
            SetActiveControl()
        Catch ex As Exception
            Throw
        End Try
        ' Log output
        LogOutPut.ProcEndWrtLog()
    End Sub
#End Region

#Region "Singleわく有り読込処理"
    ''' <summary>
    ''' ファイルを読み込み１行ずつ返す。
    ''' </summary>
    ''' <param name="filePath"></param>
    ''' <returns></returns>
    Private Iterator Function GetIterator(ByVal filePath As String) As IEnumerable(Of List(Of String))
        Dim lineNo As Integer
        Dim line As List(Of String)

        ' Opens the file read-only while still letting others read it, and reads it lazily. Lines
        ' are parsed only as the caller's For Each asks for them, and leaving that loop early, as
        ' the version check does with Return, disposes the parser and closes the file.
        Using fileStream As Stream = New FileStream(filePath, _
                                                    FileMode.Open, _
                                                    FileAccess.Read, _
                                                    FileShare.Read)
            ' Text is decoded as code page 932 unless a byte-order mark says otherwise. Fields are
            ' split on tabs only, quotes are kept as ordinary characters, and surrounding
            ' whitespace is trimmed from each field.
            Using TextFieldParser As New Microsoft.VisualBasic.FileIO.TextFieldParser( _
                    fileStream, System.Text.Encoding.GetEncoding(932), _
                    True, False)
                TextFieldParser.TextFieldType = Microsoft.VisualBasic.FileIO.FieldType.Delimited
                TextFieldParser.Delimiters = {vbTab}
                TextFieldParser.HasFieldsEnclosedInQuotes = False
                TextFieldParser.TrimWhiteSpace = True
                While TextFieldParser.EndOfData = False
                    ' LineNumber is read before ReadFields, so it is the number of the line about
                    ' to be parsed, counted from 1. It is inserted at index 0 as text, which is
                    ' how the caller recognises the first line.
                    lineNo = TextFieldParser.LineNumber
                    'フィールドから文字列の配列を作成します
                    line = TextFieldParser.ReadFields().ToList()
                    line.Insert(0, lineNo)
                    Yield line
                End While
            End Using
        End Using
    End Function

#End Region


End Class
