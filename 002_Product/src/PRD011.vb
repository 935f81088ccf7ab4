Imports System.IO
Imports System.Windows.Forms
Imports Common
Imports Controller
Imports InfoInterface

''' <summary>
''' 製品情報エクスポート画面
''' Writes the products chosen on PRD001 to the product TSV file that PRD009 reads back.
''' </summary>
Public Class PRD011

    Inherits Controller.Task               '継承元フォーム
#Region "定数定義"
    'フォームID
    Private Const FORM As String = "0"
    'ヘルプID
    Private Const HELP As String = "0"

    ''' <summary>
    ''' The third field of every data record (the "1" of "P-1-1", "S-n-1", "D-n-1").
    ''' </summary>
    Private Const CNST_KBN_ID1 As String = "1"
    ''' <summary>CODE_MST kind of the GHS classes (their names head the D/H/E records).</summary>
    Private Const CNST_KBN_ID3 As String = "3"
    ''' <summary>First character of a class code: "1" physical (D), "2" health (H), "3" environment (E).</summary>
    Private Const CNST_GRP_ID1 As String = "1"
    Private Const CNST_GRP_ID2 As String = "2"
    Private Const CNST_GRP_ID3 As String = "3"
    ''' <summary>Class codes of the target organ toxicity (single / repeated exposure).</summary>
    Private Const CNST_CLASS_THZ_TAN As String = "214"
    Private Const CNST_CLASS_THZ_HAN As String = "215"
    ''' <summary>TH_KBN of SIHN_THZ_MST: 1 single exposure, 2 repeated exposure.</summary>
    Private Const CNST_THZ_TAN As Integer = 1
    Private Const CNST_THZ_HAN As Integer = 2
    ''' <summary>Most target organ records written per class, as in the chemical TSV.</summary>
    Private Const CNST_THZ_MAX_CNT As Integer = 200
#End Region

#Region "プロパティ"
    Private _exportProd As List(Of GmnSihnInfo)

    ''' <summary>TSV出力する製品リスト</summary>
    ''' <remarks>PRD001 sets it (product number and name of each ticked row) before reflectionGmn.</remarks>
    Friend Property ExportProd() As List(Of GmnSihnInfo)
        Get
            Return _exportProd
        End Get
        Set(ByVal value As List(Of GmnSihnInfo))
            _exportProd = value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()
        Call LogOutPut.ProcStartWrtLog()
        InitializeComponent()
        '画面コードの設定
        MyBase.GmnCode = "PRD011"
        Call LogOutPut.ProcEndWrtLog()
    End Sub
#Region "イベントの定義"
    ''' <summary>
    ''' ヘルプメニュー押下
    ''' </summary>
    ''' <param name="sender">イベント発生元</param>
    ''' <param name="e">イベントオブジェクト</param>
    Private Sub tsmiHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiHelp.Click
        If MyBase.HoaldEvent Then
            Exit Sub
        End If
        Call SetEventStart()
        Call LogOutPut.ProcStartWrtLog()
        Dim strPRJT As String
        Try
            '言語コード1は日本語,それ以外は英語
            If ScreenParameter.LangCode = "1" Then
                strPRJT = IoPathManager.GidPathJp
            Else
                strPRJT = IoPathManager.GidPathEng
            End If
            System.Diagnostics.Process.Start(strPRJT)
        Catch ex As Exception
            Throw
        End Try
        Call LogOutPut.ProcEndWrtLog()
        Call SetEventEnd()
    End Sub

    ''' <summary>
    ''' 参照ボタン押下
    ''' </summary>
    ''' <param name="sender">イベント発生元</param>
    ''' <param name="e">イベントオブジェクト</param>
    Private Sub btnSansyou_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSansyou.Click
        If MyBase.HoaldEvent Then
            Exit Sub
        End If
        Call SetEventStart()
        Call LogOutPut.ProcStartWrtLog()
        'DBアクセス
        ScreenParameter.DbAcc = New DbAccess
        '言語取得クラスのインスタンス生成
        Dim langDat As LanguageData = New LanguageData(ScreenParameter.DbAcc)
        Dim knmData As GmnNameMst
        '例外処理
        Try
            ''DB接続
            ScreenParameter.DbAcc.SqlConnect()

            '保存するファイル選択
            Dim sfd As New SaveFileDialog

            ' 初期ファイル名前 (SIHN_EXPORT_FILE of the settings, "_" and the time)
            sfd.FileName = CommonVar.GetSystemConfigValue("SIHN_EXPORT_FILE") + "_" + DateTime.Now.ToString("yyyyMMddHHmm")

            '出力ファイルデフォルトフォルダ
            sfd.InitialDirectory = CommonVar.GetSystemConfigValue("FILE_EXP_PATH")
            '[ファイルの種類]に表示される選択肢を指定
            knmData = langDat.GetKbnData(ScreenParameter.LangCode, MyBase.GmnCode, "SaveFileDialogFilter", FORM)
            If Not knmData Is Nothing Then
                sfd.Filter = knmData.KmkName
            Else
                sfd.Filter = ""
            End If

            '初期選択インデックスを指定する
            sfd.FilterIndex = 1
            knmData = langDat.GetKbnData(ScreenParameter.LangCode, MyBase.GmnCode, "SaveFileDialogTitle", FORM)
            If Not knmData Is Nothing Then
                sfd.Title = knmData.KmkName
            Else
                sfd.Title = ""
            End If
            '復元するディレクトリ指定する
            sfd.RestoreDirectory = True
            '既存のファイル名を指定したとき警告を表示しない
            sfd.OverwritePrompt = False
            '存在しないパスが指定されたとき警告を表示する
            sfd.CheckPathExists = True
            'ダイアログを表示する
            If sfd.ShowDialog() = DialogResult.OK Then

                Try

                    Me.txtExport.Text = sfd.FileName

                Catch Pe As PathTooLongException

                    '処理が失敗
                    MessageDialogControl.ShowWarning(New MessageManager(ScreenParameter.DbAcc).GetMessage("W", "0056", ScreenParameter.LangCode))

                Catch ex As Exception

                    Throw

                End Try

            End If
            Call SetActiveControl()

        Catch ex As Exception
            Throw
        Finally
            If Not ScreenParameter.DbAcc.IsNullSqlCon() Then
                ScreenParameter.DbAcc.SqlClose()
                ScreenParameter.DbAcc = Nothing
            End If
        End Try

        Call LogOutPut.ProcEndWrtLog()
        Call SetEventEnd()
    End Sub

    ''' <summary>
    ''' エクスポトボタン押下
    ''' </summary>
    ''' <param name="sender">イベント発生元</param>
    ''' <param name="e">イベントオブジェクト</param>
    Private Sub btnExport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExport.Click

        If MyBase.HoaldEvent Then
            Exit Sub
        End If
        Call SetEventStart()
        Dim prgdlg As ProgressDialogControl = Nothing
        Dim MayClsFilCd As String = String.Empty
        Dim strErrMsg As String = String.Empty
        Dim strMsg As String
        Call LogOutPut.ProcStartWrtLog()
        'DBアクセス
        ScreenParameter.DbAcc = New DbAccess
        Dim messageMng As MessageManager = New MessageManager(ScreenParameter.DbAcc)

        '例外処理
        Try
            ''DB接続
            ScreenParameter.DbAcc.SqlConnect()

            Try
                ' On failure, CheckFilePath returns the warning message code through MayClsFilCd.
                If Not ProductModule.CheckFilePath(txtExport.Text, MayClsFilCd) Then

                    strErrMsg = messageMng.GetMessage("W", MayClsFilCd, ScreenParameter.LangCode)

                    Call MessageDialogControl.ShowWarning(strErrMsg)

                    Call LogOutPut.ProcEndWrtLog()
                    Call SetEventEnd()

                    Exit Sub
                End If

                If Directory.Exists(txtExport.Text) Then

                    'フォルダではなくファイルを指定してもださい
                    strErrMsg = messageMng.GetMessage("W", "0217", ScreenParameter.LangCode)
                    Call MessageDialogControl.ShowWarning(strErrMsg)

                    Call LogOutPut.ProcEndWrtLog()
                    Call SetEventEnd()

                    Exit Sub

                End If

                ' The path is made absolute and written back to the text box.
                Dim CongYuu As String = System.IO.Path.GetFullPath(txtExport.Text)
                txtExport.Text = CongYuu
                If File.Exists(txtExport.Text) Then

                    '上書き確認メッセージ
                    strErrMsg = messageMng.GetMessage("I", "0005", ScreenParameter.LangCode)
                    If MessageDialogControl.ShowYesNoInformation(strErrMsg) = Windows.Forms.DialogResult.No Then

                        Call LogOutPut.ProcEndWrtLog()
                        Call SetEventEnd()

                        Exit Sub

                    End If
                End If

                ' CheckFileUsing returns an empty string when the file can be written.
                MayClsFilCd = ""
                MayClsFilCd = CheckFileUsing(txtExport.Text)

                If MayClsFilCd <> String.Empty Then
                    strErrMsg = messageMng.GetMessage("W", MayClsFilCd, ScreenParameter.LangCode)
                    Call MessageDialogControl.ShowWarning(strErrMsg)

                    Call LogOutPut.ProcEndWrtLog()
                    Call SetEventEnd()

                    Exit Sub
                End If

                '出力確認
                strMsg = messageMng.GetMessage("I", "0006", ScreenParameter.LangCode)
                strErrMsg = messageMng.GetMessage("I", "0008", ScreenParameter.LangCode)
                prgdlg = New ProgressDialogControl
                prgdlg.Show(strMsg, strErrMsg)
                Me.Enabled = False
                Me.Refresh()

                Call outptProdDataToTsv(txtExport.Text)

            Catch ex As Exception

                Throw

            Finally

                ' The form is never left disabled; the dialog is closed only if it was created.
                If prgdlg IsNot Nothing Then
                    prgdlg.Close()
                End If
                Me.Enabled = True
                Me.Activate()

            End Try

            '処理が成功しました
            strErrMsg = messageMng.GetMessage("I", "0025", ScreenParameter.LangCode)
            Call MessageDialogControl.ShowOkInformation(strErrMsg)
            Me.Hide()

            PRD001.CloseGmn()
            PRD001.reflectionControl()
            PRD001.Show()

        Catch ex As Exception
            ' The error is logged and the user sees warning 0058.
            Call LogOutPut.WrtLog(ex.Message + ControlChars.CrLf + ex.StackTrace, 1)
            ScreenParameter.DbAcc.Rollback()
            messageMng = New MessageManager(ScreenParameter.DbAcc)
            strErrMsg = messageMng.GetMessage("W", "0058", ScreenParameter.LangCode)
            Call MessageDialogControl.ShowWarning(strErrMsg)
        Finally
            If Not ScreenParameter.DbAcc.IsNullSqlCon() Then
                ScreenParameter.DbAcc.SqlClose()
                ScreenParameter.DbAcc = Nothing
            End If
        End Try
        Call LogOutPut.ProcEndWrtLog()
        Call SetEventEnd()
    End Sub

    ''' <summary>
    ''' 製品一覧画面に戻るボタン押下
    ''' </summary>
    ''' <param name="sender">イベント発生元</param>
    ''' <param name="e">イベントオブジェクト</param>
    Private Sub btnProductList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnProductList.Click
        If MyBase.HoaldEvent Then
            Exit Sub
        End If
        Call SetEventStart()
        Call LogOutPut.ProcStartWrtLog()
        Try
            '画面遷移時に自動クローズ
            MyBase.AutoFormClose = True
            MyBase.Close()

            PRD001.reflectionControl()
            PRD001.Show()
            '画面遷移時に自動クローズ
            MyBase.AutoFormClose = False
        Catch ex As Exception
            Throw
        End Try
        Call LogOutPut.ProcEndWrtLog()
        Call SetEventEnd()
    End Sub
    ''' <summary>
    ''' Windowsﾌｫｰﾑクローズイベント
    ''' </summary>
    ''' <param name="sender">イベント発生元</param>
    ''' <param name="e">イベントオブジェクト</param>
    Private Sub PRD011_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Closing this form while no event is running ends the whole application.
        If MyBase.HoaldEvent = False And MyBase.IsApplicationExit = False Then

            Call SetEventStart()
            Call LogOutPut.ProcStartWrtLog()

            '例外処理
            Try

                '終了処理
                Call ApplicationExit()

            Catch ex As Exception
                Throw
            End Try

            Call LogOutPut.ProcEndWrtLog()
            Call SetEventEnd()

        ElseIf MyBase.HoaldEvent = True And MyBase.AutoFormClose = False And MyBase.IsApplicationExit = False Then
            'Windowsﾌｫｰﾑ自動クローズイベント発生時以外 
            '画面クローズ抑止
            e.Cancel = True
        End If
    End Sub
#End Region

#Region "関数"

    ''' <summary>
    ''' 画面の内容をセット
    ''' </summary>
    ''' <remarks>
    ''' 言語、データ、モードをセットする。PRD001 calls it with ScreenParameter.DbAcc open.
    ''' </remarks>
    Friend Sub reflectionGmn()

        Call LogOutPut.ProcStartWrtLog()
        '例外処理
        Try
            '言語をセット
            Call reflectionGmnLanguage()
            ' データ部プロパティの初期処理
            Call reflectionGmnData()
            ' モード情報をセットする
            Call reflectionGmnMode()

            Call SetActiveControl()
        Catch ex As Exception
            Throw
        End Try
        Call LogOutPut.ProcEndWrtLog()
    End Sub

    ''' <summary>
    ''' 画面の更新
    ''' </summary>
    ''' <remarks>
    '''テキストボックスにカーソルの設定
    ''' </remarks>
    Friend Sub reflectionControl()
        Call LogOutPut.ProcStartWrtLog()
        '例外処理
        Try
            Call SetActiveControl()
        Catch ex As Exception
            Throw
        End Try
        Call LogOutPut.ProcEndWrtLog()
    End Sub


#Region "言語をセット"
    ''' <summary>
    ''' 言語をセット
    ''' </summary>
    Private Sub reflectionGmnLanguage()
        Call LogOutPut.ProcStartWrtLog()

        ' メッセージのセット
        If Not MyBase.IsLangSet Then

            'フォームの名称をセット
            Call SetFormName()

            'ToolStripMenuの表示
            Call SetToolStripMenu()

            ' KoumokuTable must be filled before doLoad, which applies the control texts.
            Dim langDat As LanguageData = New LanguageData(ScreenParameter.DbAcc)

            ' 画面項目情報を取得する
            MyBase.KoumokuTable = langDat.GetKoumokuData(ScreenParameter.LangCode, MyBase.GmnCode)

            'GmnControlManagerModuleクラスのloadを実施する
            Call doLoad()

            MyBase.IsLangSet = True

        End If

        Call LogOutPut.ProcEndWrtLog()
    End Sub

    ''' <summary>
    ''' 画面データのセット
    ''' </summary>
    Private Sub reflectionGmnData()

        Call LogOutPut.ProcStartWrtLog()

        Call LogOutPut.ProcEndWrtLog()
    End Sub

    ''' <summary>
    ''' モード情報のセット
    ''' </summary>
    Private Sub reflectionGmnMode()

        Call LogOutPut.ProcStartWrtLog()

        Call LogOutPut.ProcEndWrtLog()
    End Sub
#End Region

    ''' <summary>
    ''' 画面にフォーカスを設定
    ''' </summary>
    Private Sub SetActiveControl()

        Call LogOutPut.ProcStartWrtLog()

        'エクポート先テキストボックスにフォーカスを設定
        MyBase.ActiveControl = Me.txtExport

        Me.txtExport.SelectionStart = 0

        Me.txtExport.SelectionLength = 0

        Call LogOutPut.ProcEndWrtLog()

    End Sub

    ''' <summary>
    ''' フォームの名称をセット
    ''' </summary>
    Private Sub SetFormName()

        Call LogOutPut.ProcStartWrtLog()
        Try

            Dim langDat As LanguageData = New LanguageData(ScreenParameter.DbAcc)
            'コントロール操作クラス
            Dim GmnCont As New Controller.GmnControlManager

            'フォームの表示用の固定文字列の取得
            Dim knmData As GmnNameMst = langDat.GetKbnData(ScreenParameter.LangCode, MyBase.GmnCode, MyBase.Name, FORM)

            'フォームの表示用の固定文字列を設定
            GmnCont.SetFormText(knmData, Me)

        Catch ex As Exception
            Throw
        End Try
        Call LogOutPut.ProcEndWrtLog()

    End Sub

    ''' <summary>
    ''' ToolStripMenuの表示をセット
    ''' </summary>
    Private Sub SetToolStripMenu()

        Call LogOutPut.ProcStartWrtLog()
        Try

            Dim langDat As LanguageData = New LanguageData(ScreenParameter.DbAcc)
            'コントロール操作クラス
            Dim GmnCont As New Controller.GmnControlManager

            'ToolStripMenuの表示用の取得
            Dim knmData As GmnNameMst
            knmData = langDat.GetKbnData(ScreenParameter.LangCode, MyBase.GmnCode, tsmiHelp.Name, FORM)

            'ヘルプメニューの表示用の固定文字列を設定
            GmnCont.SetToolStripMenuItemText(knmData, tsmiHelp)

        Catch ex As Exception
            Throw
        End Try
        Call LogOutPut.ProcEndWrtLog()

    End Sub

    ''' <summary>
    ''' ファイルが開けるかチェックします
    ''' </summary>
    ''' <param name="vstrFilePath">ファイルパス</param>
    ''' <returns>メッセージコード（書き込めるときは空文字）</returns>
    ''' <remarks>ProductModule has CheckFilePath but not this check, so it stands here.</remarks>
    Private Function CheckFileUsing(ByVal vstrFilePath As String) As String
        Dim wfileInfo As FileInfo
        wfileInfo = New FileInfo(vstrFilePath)

        Dim wfilStr As FileStream = Nothing

        Dim wstrMsgCD As String = String.Empty

        Try
            'ファイルが存在しない場合は問題なし
            If Not wfileInfo.Exists Then
                Return wstrMsgCD
            End If

            ' A lock held by another process shows up as IOException ("0051"), a read-only file
            ' or missing permission as UnauthorizedAccessException ("0052"), anything else "0053".
            wfilStr = wfileInfo.Open(FileMode.Open, FileAccess.ReadWrite)
            wfilStr.Close()
        Catch ex As IOException
            wstrMsgCD = "0051"
        Catch ex As UnauthorizedAccessException
            wstrMsgCD = "0052"
        Catch ex As Exception
            wstrMsgCD = "0053"
        Finally
            If wfilStr IsNot Nothing Then
                wfilStr.Close()
            End If
        End Try

        Return wstrMsgCD
    End Function
#End Region

#Region "TSV出力"

    ''' <summary>
    ''' 製品データをTSVに出力する
    ''' </summary>
    ''' <param name="tsvPath">ファイルパス</param>
    ''' <remarks>
    ''' Layout (read back by PRD009.tsvFileImportProc), code page 932, tab separated, CRLF:
    ''' line 1 the version alone; then for each product and each classification country
    ''' (CODE_MST kind 17) one block: P-1-1, P-2-1, P-3-1, one S record per component, then the
    ''' D/H/E classification records with the target organ records after classes 214 and 215.
    ''' Names are written where the reader turns names back into codes.
    ''' </remarks>
    Friend Sub outptProdDataToTsv(ByVal tsvPath As String)
        Call LogOutPut.ProcStartWrtLog()
        '出力するデータがない場合
        If (ExportProd.Count <= 0) Then
            Call LogOutPut.ProcEndWrtLog()
            Exit Sub
        End If
        'データを出力する
        Dim sjis As System.Text.Encoding = System.Text.Encoding.GetEncoding(932)
        Dim writer As System.IO.StreamWriter = Nothing
        Try
            ' False overwrites any existing file rather than appending to it.
            writer = New System.IO.StreamWriter(tsvPath, False, sjis)

            Dim verMst As New Common.VersionMst(ScreenParameter.DbAcc)
            Dim version As String = Nothing

            version = verMst.GetVersion

            ' The first line of the file is the version alone.
            Call writeElementTsv(writer, wrapSingleQuotes(version), False)

            Dim select_ As New ProductSelect
            Dim countryList As List(Of CodeMst) = ProductModule.GetBnriCountryList(ScreenParameter.LangCode)
            Dim khnInfo As TsvShnKhnInfo

            For Each sihnInfo As GmnSihnInfo In ExportProd
                For Each country As CodeMst In countryList
                    khnInfo = select_.GetShnKhnToTSV(sihnInfo.prodNo, country.Code)
                    ' A product deleted since the list was shown is left out.
                    If khnInfo Is Nothing Then
                        Continue For
                    End If
                    ' Per product and country: P (basic), S (composition), D/H/E (classification).
                    Call prodKhnInfoWrite(writer, khnInfo, country.Name)
                    Call prodSsiInfoWrite(writer, sihnInfo.prodNo)
                    Call prodBnriInfoWrite(writer, sihnInfo.prodNo, country.Code)
                    ' The last record already ended with CRLF, so this writes an empty line between
                    ' products; the reader skips empty lines.
                    writer.Write(vbNewLine)
                Next
            Next

        Catch ex As Exception
            Throw
        Finally
            If Not writer Is Nothing Then
                writer.Close()
            End If
        End Try
        Call LogOutPut.ProcEndWrtLog()
    End Sub

    ''' <summary>
    ''' 製品基本情報を出力する
    ''' </summary>
    ''' <param name="sr">対象のストリーム</param>
    ''' <param name="khnInfo">製品基本情報</param>
    ''' <param name="countryName">分類国名</param>
    Private Sub prodKhnInfoWrite(ByRef sr As System.IO.StreamWriter, ByVal khnInfo As TsvShnKhnInfo, ByVal countryName As String)
        Dim bikouArr() As String
        Dim bikouCnt As Decimal = 0

        'P-1-1 製品番号、ユーザ番号、製品名、分類国
        Call writeElementTsv(sr, "P", True)
        Call writeElementTsv(sr, "1", True)
        Call writeElementTsv(sr, CNST_KBN_ID1, True)
        Call writeElementTsv(sr, wrapSingleQuotes(khnInfo.prodNo), True)
        Call writeElementTsv(sr, wrapSingleQuotes(khnInfo.userNo), True)
        Call writeElementTsv(sr, khnInfo.prodName, True)
        Call writeElementTsv(sr, countryName, False)

        'P-2-1 国連番号、物理状態（名称）、引火点、初留点、動粘性率
        Call writeElementTsv(sr, "P", True)
        Call writeElementTsv(sr, "2", True)
        Call writeElementTsv(sr, CNST_KBN_ID1, True)
        Call writeElementTsv(sr, khnInfo.kokurenNo, True)
        Call writeElementTsv(sr, khnInfo.burijyotai, True)
        Call writeElementTsv(sr, khnInfo.inkaten, True)
        Call writeElementTsv(sr, khnInfo.shoryuten, True)
        Call writeElementTsv(sr, khnInfo.donenseiritu, False)

        'P-3-1 備考 (one field per line of the remark; the reader joins them with CRLF)
        Call writeElementTsv(sr, "P", True)
        Call writeElementTsv(sr, "3", True)
        Call writeElementTsv(sr, CNST_KBN_ID1, True)
        bikouArr = Split(khnInfo.bikou, vbNewLine)
        For Each bikouSingleLine As String In bikouArr
            bikouCnt = bikouCnt + 1
            If bikouCnt < bikouArr.Length Then
                Call writeElementTsv(sr, bikouSingleLine, True)
            Else
                Call writeElementTsv(sr, bikouSingleLine, False)
            End If
        Next
    End Sub

    ''' <summary>
    ''' 製品組成情報を出力する
    ''' </summary>
    ''' <param name="sr">対象のストリーム</param>
    ''' <param name="prodNo">製品番号</param>
    Private Sub prodSsiInfoWrite(ByRef sr As System.IO.StreamWriter, ByVal prodNo As String)
        Dim select_ As New ProductSelect
        Dim ssiList As List(Of TsvShnSsiInfo) = select_.GetShnSsiToTSV(prodNo)

        'S-n-1 物質番号、CAS番号、物質名、含有率、出典名
        For Each ssiInfo As TsvShnSsiInfo In ssiList
            Call writeElementTsv(sr, "S", True)
            Call writeElementTsv(sr, ssiInfo.ssiRen, True)
            Call writeElementTsv(sr, CNST_KBN_ID1, True)
            Call writeElementTsv(sr, wrapSingleQuotes(ssiInfo.bstNo), True)
            Call writeElementTsv(sr, wrapSingleQuotes(ssiInfo.casNo), True)
            Call writeElementTsv(sr, ssiInfo.bstName, True)
            Call writeElementTsv(sr, ssiInfo.ganyuRitu, True)
            Call writeElementTsv(sr, ssiInfo.syutenName, False)
        Next
    End Sub

    ''' <summary>
    ''' 製品GHS分類情報の出力を行う
    ''' </summary>
    ''' <param name="sr">対象のストリーム</param>
    ''' <param name="prodNo">製品番号</param>
    ''' <param name="countryCd">分類国コード</param>
    Private Sub prodBnriInfoWrite(ByRef sr As System.IO.StreamWriter, ByVal prodNo As String, ByVal countryCd As String)
        Dim select_ As New ProductSelect
        Dim lngData As New Common.LanguageData(ScreenParameter.DbAcc)
        Dim tsvItemList As List(Of CodeMst) = lngData.GetKbnDataList(ScreenParameter.LangCode, CNST_KBN_ID3)
        Dim tsvShnBnriList As List(Of TsvShnBnriInfo) = select_.GetShnBnriToTSV(prodNo, countryCd)
        Dim tsvShnBnri As TsvShnBnriInfo

        Dim lineFrm As String = ""
        Dim lineKmkId As String = ""
        Dim bikouArr() As String
        Dim bikouCnt As Decimal = 0

        For Each bnriList As CodeMst In tsvItemList
            ' Rows are matched by class name and written in the order of the code master list.
            tsvShnBnri = GetGhsInfo(bnriList.Name, tsvShnBnriList)
            If tsvShnBnri IsNot Nothing Then

                ' The first character of the code selects the record type: "1" D, "2" H, "3" E.
                Select Case bnriList.Code.Substring(0, 1)
                    Case CNST_GRP_ID1
                        lineFrm = "D"
                    Case CNST_GRP_ID2
                        lineFrm = "H"
                    Case CNST_GRP_ID3
                        lineFrm = "E"
                    Case Else

                End Select

                ' Characters 2-3 of the code, without a leading zero: "107" gives "7".
                lineKmkId = CType(bnriList.Code.Substring(1, 2), Decimal)

                'x-n-1 GHS分類名、分類結果（区分名）、根拠
                Call writeElementTsv(sr, lineFrm, True)
                Call writeElementTsv(sr, lineKmkId, True)
                Call writeElementTsv(sr, CNST_KBN_ID1, True)
                Call writeElementTsv(sr, tsvShnBnri.ghsBunri, True)
                Call writeElementTsv(sr, tsvShnBnri.bunruiKekka, True)

                bikouCnt = 0
                bikouArr = Split(tsvShnBnri.konkyoNaiyo, vbNewLine)
                For Each bikouSingleLine As String In bikouArr
                    bikouCnt = bikouCnt + 1
                    If bikouCnt < bikouArr.Length Then
                        Call writeElementTsv(sr, bikouSingleLine, True)
                    Else
                        Call writeElementTsv(sr, bikouSingleLine, False)
                    End If
                Next

                ' The target organ toxicity classes are followed by their organ records.
                Select Case bnriList.Code
                    Case CNST_CLASS_THZ_TAN
                        Call prodThzInfoWrite(sr, prodNo, countryCd, CNST_THZ_TAN, lineFrm, lineKmkId, bnriList.Name)
                    Case CNST_CLASS_THZ_HAN
                        Call prodThzInfoWrite(sr, prodNo, countryCd, CNST_THZ_HAN, lineFrm, lineKmkId, bnriList.Name)
                End Select

            End If
        Next
    End Sub

    ''' <summary>
    ''' 製品標的臓器情報の出力を行う
    ''' </summary>
    ''' <param name="sr">対象のストリーム</param>
    ''' <param name="prodNo">製品番号</param>
    ''' <param name="countryCd">分類国コード</param>
    ''' <param name="thKbn">1:単回ばく露 2:反復ばく露</param>
    ''' <param name="lineFrm">レコード種別（H）</param>
    ''' <param name="lineKmkId">項目番号（14, 15）</param>
    ''' <param name="argTitle">GHS分類名</param>
    Private Sub prodThzInfoWrite(ByRef sr As System.IO.StreamWriter, ByVal prodNo As String, ByVal countryCd As String, ByVal thKbn As Integer, ByVal lineFrm As String, ByVal lineKmkId As String, ByVal argTitle As String)
        Dim select_ As New ProductSelect
        Dim thzCnt As Integer
        Dim thzList As List(Of TsvShnThzInfo) = select_.GetShnThzToTSV(prodNo, countryCd, thKbn)

        ' The sequence field is the list position plus one, so the first organ is x-n-2.
        For thzCnt = 1 To Math.Min(thzList.Count, CNST_THZ_MAX_CNT)
            'x-n-m 区分名、臓器名、経路名
            Call writeElementTsv(sr, lineFrm, True)
            Call writeElementTsv(sr, lineKmkId, True)
            Call writeElementTsv(sr, thzCnt + 1, True)
            Call writeElementTsv(sr, argTitle, True)
            Call writeElementTsv(sr, thzList(thzCnt - 1).kbnNam, True)
            Call writeElementTsv(sr, thzList(thzCnt - 1).zoukiNam, True)
            Call writeElementTsv(sr, thzList(thzCnt - 1).keiroNam, False)
        Next
    End Sub

    ''' <summary>GHS分類名から分類情報を検索</summary>
    ''' <param name="kname">GHS分類名</param>
    ''' <param name="bnriList">製品の分類情報リスト</param>
    ''' <returns>該当する分類情報（無ければ Nothing）</returns>
    Private Function GetGhsInfo(ByVal kname As String, ByVal bnriList As List(Of TsvShnBnriInfo)) As TsvShnBnriInfo
        Return Common.ListManager.GetFirstListData(From bri In bnriList Where bri.ghsBunri = kname Select bri)
    End Function

    ''' <summary>tsv出力する項目の定型文</summary>
    ''' <param name="sr">項目を挿入する対象のストリーム</param>
    ''' <param name="argElm">列となる文字列</param>
    ''' <param name="argBol">True:タブ区切り False:改行</param>
    Private Sub writeElementTsv(ByRef sr As System.IO.StreamWriter, ByVal argElm As String, Optional ByVal argBol As Boolean = True)
        sr.Write(argElm)
        If argBol Then
            sr.Write(vbTab)
        Else
            sr.Write(vbNewLine)
        End If
    End Sub

    ''' <summary>引数にシングルコーテーションを付記する</summary>
    ''' <param name="argStr">シングルコーテーションを付与する文字列</param>
    ''' <remarks>
    ''' すでに付記されている場合、付記しない。PRD009 removes the one leading apostrophe again.
    ''' </remarks>
    Private Function wrapSingleQuotes(ByVal argStr As String) As String
        wrapSingleQuotes = argStr
        If argStr = String.Empty Then
        ElseIf argStr.IndexOf("'") >= 0 Then
        Else
            wrapSingleQuotes = "'" & argStr
        End If
    End Function
#End Region

End Class
