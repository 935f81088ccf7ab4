' Handles the CCA003 screen's buttons: register, cancel, and moves to the CCA002, CCA004 and
' CCA005 screens. Every handler returns at once while HoaldEvent is True; otherwise it calls
' SetEventStart, puts a new Common.DbAccess into the shared ScreenParameter.DbAcc, connects, and
' closes it and clears the field in Finally. Before any write or screen move, PutGmnData stores
' the screen's entries in ScreenParameter.GmnInfo. Register and cancel write inside a
' ReadCommitted transaction and roll back before rethrowing. ScreenParameter.GmnMode picks the
' confirmation message and decides whether control returns to CCA001 or the application exits.
Option Explicit On

Imports Controller

Partial Public Class CCA003
    Inherits Controller.Task

    ''' <summary>
    ''' 次画面に進むか否か
    ''' </summary>
    ''' <remarks>次画面に進んだ場合Trueを設定</remarks>
    Private _gmnReturn As Boolean = False

    '**************************************************
    '* 機能　：初期化
    '* 戻り値：なし
    '* 引数　：なし
    '* 備考　：なし
    '**************************************************
    Public Sub New()
        '関数開始ログ出力
        Call Common.LogOutPut.ProcStartWrtLog()
        ' この呼び出しはデザイナで必要です。
        Me.InitializeComponent()
        ' GmnCode is set after InitializeComponent, so the controls exist before the screen-item
        ' setup calls below run.
        Me.GmnCode = "CCA003"

        '画面項目の設定
        SetKonkyoButtonHandles()
        Call SetGhsKbnComboBoxHandles()

        '関数終了ログ出力
        Call Common.LogOutPut.ProcEndWrtLog()
    End Sub

    '**************************************************
    '* 機能　：登録ボタンクリック処理
    '* 戻り値：なし
    '* 引数　：Object,EventArgs
    '* 備考　：なし
    '**************************************************
    Private Sub btnEntry_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEntry.Click
        ' While HoaldEvent is True the click is ignored; otherwise SetEventStart is called before
        ' any work.
        If Me.HoaldEvent = True Then
            Exit Sub
        End If
        Call Me.SetEventStart()
        '関数開始ログ出力
        Call Common.LogOutPut.ProcStartWrtLog()

        ' These data access objects are created outside the Try and reused for the duplicate
        ' check.
        Dim chemicalDeleteDao As New ChemicalDelete
        Dim chemicalInsertDao As New ChemicalInsert
        Dim chemicalSelectDao As New ChemicalSelect

        Try
            'データアクセスオブジェクトの生成
            ScreenParameter.DbAcc = New Common.DbAccess()
            Dim msgMng As New Common.MessageManager(ScreenParameter.DbAcc)
            Dim dlgRet As DialogResult

            ' The connection is opened before the MessageManager is used, because the confirmation
            ' text is fetched through it.
            ScreenParameter.DbAcc.SqlConnect()
            ' Update mode asks with message 0020; every other mode, multiple insert included, asks
            ' with 0019.
            If ScreenParameter.GmnMode = ScreenParameter.GMN_MODE.updateMode Then
                'メッセージの表示:「更新してもよろしいですか？」
                dlgRet = MessageDialogControl.ShowYesNoInformation(msgMng.GetMessage("I", "0020", ScreenParameter.LangCode))
            Else
                'メッセージの表示
                dlgRet = MessageDialogControl.ShowYesNoInformation(msgMng.GetMessage("I", "0019", ScreenParameter.LangCode))
            End If
            ' Any answer other than Yes skips all saving and goes to the end-of-method log with
            ' the screen still shown.
            If dlgRet = Windows.Forms.DialogResult.Yes Then
                '入力チェック処理
                If Not IsTrans(sender, e) Then
                    ' When IsTrans returns False, Exit Try still runs Finally, so the connection
                    ' is closed and no transaction has been started.
                    Exit Try
                End If

                '採番されたBST No.が既に登録されている場合
                If (ScreenParameter.GmnMode = ScreenParameter.GMN_MODE.insertMode) Or (ScreenParameter.GmnMode = ScreenParameter.GMN_MODE.multipleInsertMode) Then
                    ' In insert and multiple insert modes, a nonzero count for the auto-numbered
                    ' BST No. shows warning 0234, with GetAutoIndexBstNo as its parameter.
                    ' Processing then continues, and the save goes ahead.
                    If chemicalSelectDao.GetBstInfoCount(ScreenParameter.GmnInfo.gmnBstInfo.bstNo) <> 0 Then
                        Dim systemLists As New List(Of String)
                        systemLists.Add(chemicalSelectDao.GetAutoIndexBstNo)
                        '警告:自動採番されたBST No.は既に使用されております。
                        MessageDialogControl.ShowWarning(msgMng.GetMessage("W", "0234", systemLists, ScreenParameter.LangCode))
                    End If
                End If

                'トランザクション開始
                ScreenParameter.DbAcc.StartTransaction(IsolationLevel.ReadCommitted)

                '選択された出典コードの取得
                ScreenParameter.gmnSyutenCd = CStr(cmbReference.SelectedValue)

                '中央画面情報を取得データへ設定
                PutGmnData(ScreenParameter.gmnSyutenCd)

                '削除処理
                DeleteChemical(ScreenParameter.GmnInfo.gmnBstInfo.bstNo, ScreenParameter.gmnSyutenCd, ScreenParameter.LangCode, ScreenParameter.GmnMode)

                '登録処理
                InsertChemical(ScreenParameter.GmnInfo, ScreenParameter.gmnSyutenCd, ScreenParameter.LangCode, ScreenParameter.GmnMode)
                ' DeleteChemical and InsertChemical run between StartTransaction and Commit. If
                ' either throws, Commit is skipped and the Catch rolls back. The reference code is
                ' read from cmbReference into ScreenParameter.gmnSyutenCd before both calls, so
                ' both use the same value.
                ScreenParameter.DbAcc.Commit()

                '画面モード毎の処理
                Select Case ScreenParameter.GmnMode
                    ' After a committed save in these modes, this form is hidden. CCA001 then gets
                    ' reflectionControl before it is shown and CloseGmn after.
                    Case ScreenParameter.GMN_MODE.insertMode, ScreenParameter.GMN_MODE.updateMode, ScreenParameter.GMN_MODE.addSyutenMode
                        '選択画面へ戻る
                        Me.Hide()
                        My.Forms.CCA001.reflectionControl()
                        My.Forms.CCA001.Show()
                        My.Forms.CCA001.CloseGmn()
                    ' Multiple insert mode ends the application instead of returning to CCA001.
                    ' Exit Sub skips the end log, but Finally still closes the connection. Other
                    ' modes, such as multiplePreviewMode, match no Case and leave this form shown.
                    Case ScreenParameter.GMN_MODE.multipleInsertMode
                        'アプリケーション終了処理
                        Call Me.ApplicationExit()
                        Call Me.SetEventEnd()
                        Exit Sub
                End Select
            End If
        Catch ex As Exception
            ' SetEventEnd is called here before the rollback, so the handler's end step also runs
            ' on the error path.
            Call Me.SetEventEnd()
            ScreenParameter.DbAcc.Rollback()
            Throw
        Finally
            ' Finally also runs after Exit Try and Exit Sub. Setting DbAcc to Nothing makes the
            ' next handler build its own connection.
            If Not ScreenParameter.DbAcc.IsNullSqlCon Then
                ScreenParameter.DbAcc.SqlClose()
                ScreenParameter.DbAcc = Nothing
            End If
        End Try

        '関数終了ログ出力
        Call Common.LogOutPut.ProcEndWrtLog()

        Call Me.SetEventEnd()
    End Sub

    '**************************************************
    '* 機能　：キャンセルボタンクリック処理
    '* 戻り値：なし
    '* 引数　：Object,EventArgs
    '* 備考　：なし
    '**************************************************
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        If Me.HoaldEvent = True Then
            Exit Sub
        End If
        Call Me.SetEventStart()

        '関数開始ログ出力
        Call Common.LogOutPut.ProcStartWrtLog()

        Try
            'データアクセスオブジェクトの生成
            ScreenParameter.DbAcc = New Common.DbAccess()
            ScreenParameter.DbAcc.SqlConnect()
            Dim msgMng As New Common.MessageManager(ScreenParameter.DbAcc)
            Dim dlgRet As DialogResult
            ' In insert, update and add-reference modes, a Yes/No/Cancel prompt decides what
            ' happens. Yes saves the screen to the temporary table in a transaction. No saves
            ' nothing but still returns to CCA001. Cancel leaves the user on this screen.
            Select Case ScreenParameter.GmnMode
                Case ScreenParameter.GMN_MODE.insertMode, ScreenParameter.GMN_MODE.updateMode, ScreenParameter.GMN_MODE.addSyutenMode
                    'メッセージの表示
                    dlgRet = MessageDialogControl.ShowYesNoCancelInformation(msgMng.GetMessage("I", "0002", ScreenParameter.LangCode))
                    If dlgRet = Windows.Forms.DialogResult.Cancel Then
                        Exit Try
                    ElseIf dlgRet = Windows.Forms.DialogResult.Yes Then
                        'トランザクション開始
                        ScreenParameter.DbAcc.StartTransaction(IsolationLevel.ReadCommitted)
                        '中央画面情報を取得データへ設定
                        PutGmnData(ScreenParameter.gmnSyutenCd)
                        '一時保管テーブルへ登録
                        InsertTemporary(ScreenParameter.GmnInfo, ScreenParameter.LangCode)
                        ' Only the Yes branch uses PutGmnData and InsertTemporary. With No, the
                        ' screen's entries are dropped.
                        ScreenParameter.DbAcc.Commit()
                    End If
                ' Multiple preview and multiple insert modes exit the application without a prompt
                ' and skip the lines that return to CCA001.
                Case ScreenParameter.GMN_MODE.multiplePreviewMode, ScreenParameter.GMN_MODE.multipleInsertMode
                    'アプリケーション終了処理
                    Call Me.ApplicationExit()
                    Call Me.SetEventEnd()
                    Exit Sub
            End Select

            ' This is reached after Yes or No in the first Case. It is also reached for any mode
            ' that neither Case lists.
            Me.Hide()
            My.Forms.CCA001.reflectionControl()
            My.Forms.CCA001.Show()
            My.Forms.CCA001.CloseGmn()
        Catch ex As Exception
            ' On any exception, Rollback is called before the exception is rethrown to the caller.
            ScreenParameter.DbAcc.Rollback()
            Throw
        Finally
            If Not ScreenParameter.DbAcc.IsNullSqlCon Then
                ScreenParameter.DbAcc.SqlClose()
                ScreenParameter.DbAcc = Nothing
            End If
        End Try

        '関数終了ログ出力
        Call Common.LogOutPut.ProcEndWrtLog()

        Call Me.SetEventEnd()
    End Sub


#Region "遷移ボタン処理"


    '**************************************************
    '* 機能　：中央画面へ遷移
    '* 戻り値：なし
    '* 引数　：Object,EventArgs
    '* 備考　：なし
    '**************************************************
    Private Sub btnChemicalBasic_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnChemicalBasic.Click

        If Me.HoaldEvent = True Then
            Exit Sub
        End If
        Call Me.SetEventStart()
        Call Common.LogOutPut.ProcStartWrtLog()
        Try
            ScreenParameter.DbAcc = New Common.DbAccess()
            ScreenParameter.DbAcc.SqlConnect()

            '中央画面情報を取得データへ設定
            PutGmnData(ScreenParameter.gmnSyutenCd)

            ' PutGmnData has already stored this screen's entries, so CCA002.reflectionGmn runs
            ' with the current values. This form is hidden, not closed, and CCA002 is then shown.
            My.Forms.CCA002.reflectionGmn()
            Me.Hide()
            My.Forms.CCA002.Show()

        Catch ex As Exception
            ' The exception is rethrown unchanged, and Finally still closes the connection.
            Throw
        Finally
            If Not ScreenParameter.DbAcc.IsNullSqlCon Then
                ScreenParameter.DbAcc.SqlClose()
                ScreenParameter.DbAcc = Nothing
            End If
        End Try
        Call Common.LogOutPut.ProcEndWrtLog()
        Call Me.SetEventEnd()
    End Sub

    '**************************************************
    '* 機能　：暴露ボタンクリック時に暴露画面に遷移する
    '* 戻り値：なし
    '* 引数　：ByVal	sender	As Object		: オブジェクト
    '* 　　　　ByVal	e		As EventArgs	: イベント
    '* 備考　：なし
    '**************************************************
    Private Sub btnBakuro_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHanpukuBakuro.Click, btnTankaiBakuro.Click

        ' One handler serves both btnHanpukuBakuro and btnTankaiBakuro; sender tells them apart.
        If Me.HoaldEvent = True Then
            Exit Sub
        End If
        Call Me.SetEventStart()

        'メニューボタン処理を行う............................................ここから

        '関数開始ログの出力
        Call Common.LogOutPut.ProcStartWrtLog()

        Try
            'DBアクセスオブジェクトの生成
            ScreenParameter.DbAcc = New Common.DbAccess
            'DBサーバへの接続を行う
            ScreenParameter.DbAcc.SqlConnect()

            '中央画面情報を取得データインスタンスに設定
            Call Me.PutGmnData(ScreenParameter.gmnSyutenCd)

            'GHS分類コードの設定
            Call SetGhsClassCd(CType(sender, System.Windows.Forms.Button))

            ' SetGhsClassCd gets the clicked button, so the GHS class code depends on which of the
            ' two buttons raised the event. If a non-Button sender raised it, the CType cast would
            ' throw an InvalidCastException.
            My.Forms.CCA004.reflectionGmn()

            '次画面呼出
            ' 画面移動時に自画面を閉じると表示メッセージの表示が正常に行なわれないため、
            ' 自画面は非表示とする
            Me.Hide()
            My.Forms.CCA004.Show()

        Catch ex As Exception

            '例外が発生した時
            Throw

        Finally
            'DBサーバ接続解除
            If Not ScreenParameter.DbAcc.IsNullSqlCon Then
                ScreenParameter.DbAcc.SqlClose()
                ScreenParameter.DbAcc = Nothing
            End If
        End Try

        '関数終了ログの出力
        Call Common.LogOutPut.ProcEndWrtLog()

        ' SetEventEnd runs only on the normal path. When the Catch rethrows, this line is not
        ' reached.
        Call Me.SetEventEnd()

        'メニューボタン処理を行う............................................ここまで

    End Sub

    '**************************************************
    '* 機能　：根拠ボタンクリック時に根拠画面に遷移する
    '* 戻り値：なし
    '* 引数　：ByVal	sender	As Object		: オブジェクト
    '* 　　　　ByVal	e		As EventArgs	: イベント
    '* 備考　：なし
    '**************************************************
    Private Sub btnKonkyo_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        ' This method has no Handles clause, so it runs only for buttons whose Click event has
        ' been attached to it at runtime. Otherwise it follows the same steps as btnBakuro_Click,
        ' but leads to CCA005.
        If Me.HoaldEvent = True Then
            Exit Sub
        End If
        Call Me.SetEventStart()

        'メニューボタン処理を行う............................................ここから

        '関数開始ログの出力
        Call Common.LogOutPut.ProcStartWrtLog()

        Try
            'DBアクセスオブジェクトの生成
            ScreenParameter.DbAcc = New Common.DbAccess
            'DBサーバへの接続を行う
            ScreenParameter.DbAcc.SqlConnect()

            '中央画面情報を取得データインスタンスに設定
            Call Me.PutGmnData(ScreenParameter.gmnSyutenCd)

            'GHS分類コードの設定
            Call SetGhsClassCd(CType(sender, System.Windows.Forms.Button))

            ' CCA005.reflectionGmn runs after PutGmnData and SetGhsClassCd have used the clicked
            ' button, and before this form is hidden and CCA005 is shown.
            My.Forms.CCA005.reflectionGmn()

            '次画面呼出
            ' 画面移動時に自画面を閉じると表示メッセージの表示が正常に行なわれないため、
            ' 自画面は非表示とする
            Me.Hide()
            My.Forms.CCA005.Show()

        Catch ex As Exception

            '例外が発生した時
            Throw

        Finally
            'DBサーバ接続解除
            If Not ScreenParameter.DbAcc.IsNullSqlCon Then
                ' Closing and clearing DbAcc here leaves CCA005 without an open shared connection.
                ' Any database work it does must open its own.
                ScreenParameter.DbAcc.SqlClose()
                ScreenParameter.DbAcc = Nothing
            End If
        End Try

        '関数終了ログの出力
        Call Common.LogOutPut.ProcEndWrtLog()

        Call Me.SetEventEnd()

        'メニューボタン処理を行う............................................ここまで
    End Sub

#End Region

End Class
