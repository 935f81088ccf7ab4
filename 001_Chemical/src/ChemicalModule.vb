' Manages chemical records for the screen layer: it builds, loads, saves and deletes them through
' ChemicalSelect, ChemicalInsert and ChemicalDelete, against either the committed tables or the
' temporary tables, depending on the TargetTableMode set before each call. Screen data travels as
' a ChemicalGmnInfo made of one BstInfo header plus four lists (GHS, basis text, regulation,
' toxicity). Every one of those rows carries the same bstNo, and the rows are keyed per exhibitor
' code (syutenCd). The module also checks file paths and file locks, and writes a tab-separated
' export. The only state the module holds is the ExportChami list, so a caller must set that list
' before calling outptChemiDataToTsv. The export writes a version line first, then for each record
' its P lines, its classification lines (D/H/E, with extra H regulation lines), its T lines and a
' blank line.
Imports InfoInterface
Imports System.Windows.Forms
Imports Common
Imports Common.LogOutPut
Imports Controller
Imports System.IO

''' <summary>
''' Being a Module, every member is shared, so the value stored in ExportChami stays in place
''' between calls until it is replaced.
''' </summary>
Module ChemicalModule
    ''' <summary>
    ''' Sub code passed to GetKbnData when SetMessageDialogTitle looks up the dialog caption.
    ''' </summary>
    Private Const CAPTION_SUB_CD = "0"
    Private Const CNST_GHS_MAX_CNT = 35
    ''' <summary>
    ''' Upper bound on regulation lines written per list in chemiInfoThzTanWrite and
    ''' chemiInfoThzHanWrite; entries after the 200th are never written.
    ''' </summary>
    Private Const CNST_THZ_MAX_CNT = 200
    ''' <summary>
    ''' Form and category ids passed to GetFrmNameList and GetKbnDataList; CNST_KBN_ID1 is also
    ''' written as the third column of every record line in the export.
    ''' </summary>
    Private Const CNST_FRM_ID = "2"
    Private Const CNST_KBN_ID1 = "1"
    Private Const CNST_KBN_ID3 = "3"
    ''' <summary>
    ''' Compared with the first character of a classification code to pick the line letter: "1"
    ''' gives "D", "2" gives "H", "3" gives "E"; CNST_GRP_ID2 is also the group passed to
    ''' GetFrmNameList.
    ''' </summary>
    Private Const CNST_GRP_ID1 = "1"
    Private Const CNST_GRP_ID2 = "2"
    Private Const CNST_GRP_ID3 = "3"
    Private Const CNST_GRP_ID4 = "4"
    ''' <summary>
    ''' Passed to GetChemiThzForTSV to choose which regulation list is read: the single list (1) or
    ''' the range list (2).
    ''' </summary>
    Private Const CNST_THZ_TAN As Integer = 1
    Private Const CNST_THZ_HAN As Integer = 2

#Region "プロパティ"
    ''' <summary>
    ''' Backing field for ExportChami; outptChemiDataToTsv reads it, and a Nothing value makes its
    ''' Count check throw.
    ''' </summary>
    Private _exportChemi As List(Of BstInfo)

    ''' <summary>TSV出力するケミカルデータリスト</summary>
    ''' <value>TSV出力するケミカルデータリスト</value>
    ''' <returns>TSV出力するケミカルデータリスト</returns>
    ''' <remarks></remarks>
    Public Property ExportChami() As List(Of BstInfo)
        Get
            Return _exportChemi
        End Get
        Set(ByVal value As List(Of BstInfo))
            _exportChemi = value
        End Set
    End Property
#End Region

#Region "ケミカルデータ数類取得"
    ''' <summary>
    ''' ケミカルデータ存在チェック
    ''' </summary>
    ''' <returns>T:存在有 F:存在無</returns>
    ''' <remarks></remarks>
    Public Function IsExistsChemical(ByVal bstNo As String) As Boolean
        ' Only the committed tables are queried, so a record that exists only in temporary storage
        ' returns False.
        Dim cSelect As New ChemicalSelect

        cSelect.TargetTableMode = Common.DataController.TargetTable.Committed
        If cSelect.ExistsBstInfo(bstNo) = True Then
            Return True
        End If

        Return False
    End Function

#End Region

#Region "ケミカルデータの取得"
    ''' <summary>
    ''' 【臨時保存なし】ケミカルデータより画面情報を取得します。
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CreateChemicalGmnInfo(ByVal lang As String) As ChemicalGmnInfo
        ' Builds a blank screen record: a new bstNo plus default GHS, basis and toxicity rows for
        ' each exhibitor in the user's list for the given language.
        Dim select_ As New ChemicalSelect
        Dim lngData As New Common.LanguageData(ScreenParameter.DbAcc)
        Dim _chemicaGmnInfo As New ChemicalGmnInfo
        Dim syutenCdList As List(Of SyutenData)

        ' This exhibitor list decides which exhibitors receive default rows from the Create* calls
        ' below.
        syutenCdList = lngData.GetSyutenListUser(lang)

        '初期情報を取得します。
        _chemicaGmnInfo.gmnBstInfo = New BstInfo
        ' The number is assigned before the Create* calls because each call receives it as the
        ' bstNo for the rows it builds; InsertChemical may still swap it later if the number is
        ' taken by then.
        _chemicaGmnInfo.gmnBstInfo.bstNo = select_.GetAutoIndexBstNo

        'GHS情報を取得します
        With select_
            .TargetTableMode = Common.DataController.TargetTable.Committed
            _chemicaGmnInfo.gmnBstGhsInfo = .CreateBstGhsInfo(_chemicaGmnInfo.gmnBstInfo.bstNo, syutenCdList)
            _chemicaGmnInfo.gmnBstKnkyoInfo = .CreateBstKnkyoInfo(_chemicaGmnInfo.gmnBstInfo.bstNo, syutenCdList)
            ' Unlike the other lists, the regulation list starts empty instead of being built per
            ' exhibitor.
            _chemicaGmnInfo.gmnBstThzInfo = New List(Of BstThzInfo)
            _chemicaGmnInfo.gmnBstDksiInfo = .CreateBstDksiInfo(_chemicaGmnInfo.gmnBstInfo.bstNo, syutenCdList)
        End With

        Return _chemicaGmnInfo
    End Function

    ''' <summary>
    ''' ケミカルデータより画面情報を取得します。
    ''' </summary>
    ''' <param name="bstNo"></param>
    ''' <param name="syutenCd">初期取得する出展者コード</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetChemicalGmnInfo(ByVal bstNo As String, ByVal syutenCd As String) As ChemicalGmnInfo
        ' Loads an existing record from the committed tables; the header is read by bstNo alone,
        ' while the four child lists are filtered to the given exhibitor.
        Dim select_ As New ChemicalSelect
        Dim chemicaGmnInfo As New ChemicalGmnInfo

        With select_
            .TargetTableMode = Common.DataController.TargetTable.Committed
            chemicaGmnInfo.gmnBstInfo = .GetBstInfo(bstNo)
            chemicaGmnInfo.gmnBstGhsInfo = .GetBstGhsInfoList(bstNo, syutenCd)
            chemicaGmnInfo.gmnBstKnkyoInfo = .GetBstKnkyoInfoList(bstNo, syutenCd)
            chemicaGmnInfo.gmnBstThzInfo = .GetBstThzInfoList(bstNo, syutenCd)
            chemicaGmnInfo.gmnBstDksiInfo = .GetBstDksiInfoList(bstNo, syutenCd)
        End With

        Return chemicaGmnInfo
    End Function

    ''' <summary>
    ''' ケミカルデータへGHS分類結果の未登録行を追加します。
    ''' </summary>
    ''' <param name="info"></param>
    ''' <remarks></remarks>
    Public Sub AddDefGhsData(ByVal info As ChemicalGmnInfo, ByVal lang As String)
        ' Fills gaps so that every exhibitor found in the GHS list has one GHS row and one basis
        ' row for each class group. For example, if exhibitor A has a GHS row only for class X and
        ' the groups are X, Y, Z, GHS rows are added for Y and Z, and basis rows for whichever of
        ' X, Y, Z are missing. Exhibitors that appear only in the basis list are not considered.
        Dim ghsKbn As New GhsKbnManager(ScreenParameter.DbAcc)
        Dim ghsClassGroupList As List(Of String) = ghsKbn.GetGhsClassGroupList
        Dim addGhsList As New List(Of BstGhsInfo)
        Dim addKnkyoList As New List(Of BstKnkyoInfo)
        Dim ghsAddFlg As Boolean
        Dim knkyoAddFlg As Boolean

        ' Grouping by syutenCd gives one pass per distinct exhibitor, however many GHS rows that
        ' exhibitor has.
        For Each grpasGhs In (From ghs In info.gmnBstGhsInfo Group By ghs.syutenCd Into Group)
            For Each classGroup In ghsClassGroupList
                ' True when no GHS row exists yet for this exhibitor and class group; the same
                ' test is applied to the basis list below.
                ghsAddFlg = (From ghs In info.gmnBstGhsInfo Where ghs.syutenCd = grpasGhs.syutenCd AndAlso ghs.classCd = classGroup).Count = 0
                If ghsAddFlg Then
                    Dim addGhs As New BstGhsInfo

                    addGhs.bstNo = info.gmnBstInfo.bstNo
                    addGhs.syutenCd = grpasGhs.syutenCd
                    addGhs.classCd = classGroup
                    ' Each added GHS row gets the fixed kbnCd "99".
                    addGhs.kbnCd = "99"

                    addGhsList.Add(addGhs)
                End If

                knkyoAddFlg = (From knkyo In info.gmnBstKnkyoInfo Where knkyo.syutenCd = grpasGhs.syutenCd AndAlso knkyo.classCd = classGroup).Count = 0
                If knkyoAddFlg Then
                    Dim addKnkyo As New BstKnkyoInfo

                    addKnkyo.langCd = lang
                    addKnkyo.bstNo = info.gmnBstInfo.bstNo
                    addKnkyo.syutenCd = grpasGhs.syutenCd
                    addKnkyo.classCd = classGroup
                    ' Added basis rows start with empty text in the given language.
                    addKnkyo.konkyoNaiyo = String.Empty

                    addKnkyoList.Add(addKnkyo)
                End If
            Next
        Next

        ' New rows are collected separately and appended only after the loops, because adding to
        ' these lists while the queries above are enumerating them would invalidate the
        ' enumeration.
        info.gmnBstGhsInfo.AddRange(addGhsList)
        info.gmnBstKnkyoInfo.AddRange(addKnkyoList)
    End Sub

    ''' <summary>
    ''' コピー場合のケミカルデータより画面情報を取得します。
    ''' </summary>
    ''' <param name="bstNo"></param>
    ''' <param name="syutenCd">初期取得する出展者コード</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetCopyChemicalGmnInfo(ByVal bstNo As String, ByVal syutenCd As String) As ChemicalGmnInfo
        ' Loads the source record for a copy; the exhibitors not yet linked to bstNo are passed to
        ' each GetCopy* method as possible copy targets.
        Dim select_ As New ChemicalSelect
        Dim chemicaGmnInfo As New ChemicalGmnInfo
        Dim syutenList As List(Of SyutenData)

        syutenList = GetCopyTargetSyutenList(bstNo)

        With select_
            .TargetTableMode = Common.DataController.TargetTable.Committed
            chemicaGmnInfo.gmnBstInfo = .GetBstInfo(bstNo)
            chemicaGmnInfo.gmnBstGhsInfo = .GetCopyBstGhsInfoList(bstNo, syutenCd, syutenList)
            chemicaGmnInfo.gmnBstKnkyoInfo = .GetCopyBstKnkyoInfoList(bstNo, syutenCd, syutenList)
            chemicaGmnInfo.gmnBstThzInfo = .GetCopyBstThzInfoList(bstNo, syutenCd, syutenList)
            chemicaGmnInfo.gmnBstDksiInfo = .GetCopyBstDksiInfoList(bstNo, syutenCd, syutenList)
        End With

        Return chemicaGmnInfo
    End Function
#End Region

#Region "ケミカルデータの登録"
    ''' <summary>
    ''' ケミカルデータを登録します
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub InsertChemical(ByVal info As ChemicalGmnInfo, ByVal syutenCd As String, ByVal lang As String, ByVal mode As ScreenParameter.GMN_MODE)
        ' Saves the screen record to the committed tables. The header and name rows are written by
        ' bstNo, and the four child lists are written for the given exhibitor.
        Dim select_ As New ChemicalSelect
        Dim insert_ As New ChemicalInsert

        ' Only the two insert modes re-check the number; the update and add-exhibitor modes keep
        ' the bstNo the record already has.
        If mode = ScreenParameter.GMN_MODE.insertMode Or mode = ScreenParameter.GMN_MODE.multipleInsertMode Then
            ' If GetBstInfoCount returns a value that converts to True, such as a nonzero count,
            ' the number is treated as taken.
            If select_.GetBstInfoCount(info.gmnBstInfo.bstNo) Then
                ' The replacement number is written to the header and to every row of all four
                ' lists so they stay linked; for example, a header "100" that is already taken and
                ' a new number "101" leave all rows carrying "101".
                Dim bstNosyutenindex As String = select_.GetAutoIndexBstNo
                info.gmnBstInfo.bstNo = bstNosyutenindex
                For Each ghs In info.gmnBstGhsInfo
                    ghs.bstNo = bstNosyutenindex
                Next
                For Each thz In info.gmnBstThzInfo
                    thz.bstNo = bstNosyutenindex
                Next
                For Each kyo In info.gmnBstKnkyoInfo
                    kyo.bstNo = bstNosyutenindex
                Next
                For Each dks In info.gmnBstDksiInfo
                    dks.bstNo = bstNosyutenindex
                Next
            End If
        End If

        ' A single timestamp is set before any insert, so every row written by this call shares
        ' the same system date.
        insert_.NowSystemDate = DateTime.Now
        insert_.TargetTableMode = Common.DataController.TargetTable.Committed

        ' Any mode other than these four writes nothing at all; UpdateTransaction runs for the
        ' bstNo before the header and name inserts.
        If mode = ScreenParameter.GMN_MODE.insertMode Or mode = ScreenParameter.GMN_MODE.updateMode Or mode = ScreenParameter.GMN_MODE.addSyutenMode Or mode = ScreenParameter.GMN_MODE.multipleInsertMode Then
            insert_.UpdateTransaction(info.gmnBstInfo.bstNo)
            insert_.InsertBstKhn(info.gmnBstInfo)
            insert_.InsertBstName(info.gmnBstInfo, lang)
        End If

        ' The child lists are written under the same mode condition, after the header, each one
        ' scoped to syutenCd.
        If mode = ScreenParameter.GMN_MODE.insertMode Or mode = ScreenParameter.GMN_MODE.updateMode Or mode = ScreenParameter.GMN_MODE.addSyutenMode Or mode = ScreenParameter.GMN_MODE.multipleInsertMode Then
            insert_.InsertBstGhs(info.gmnBstGhsInfo, syutenCd)
            insert_.InsertBstThz(info.gmnBstThzInfo, syutenCd)
            insert_.InsertBstKnkyo(info.gmnBstKnkyoInfo, syutenCd, lang)
            insert_.InsertBstDksi(info.gmnBstDksiInfo, syutenCd)
        End If

    End Sub

    ''' <summary>
    ''' ケミカルデータを削除します
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub DeleteChemical(ByVal bstNo As String, ByVal syutenCd As String, ByVal lang As String, ByVal mode As ScreenParameter.GMN_MODE)
        ' The rows deleted are keyed by ScreenParameter.GmnInfo's bstNo and
        ' ScreenParameter.gmnSyutenCd, not by the bstNo and syutenCd parameters, so those shared
        ' screen values must be set first. Only lang is taken from the parameters, and only the
        ' update and add-exhibitor modes delete anything.
        Dim delete_ As New ChemicalDelete

        If mode = ScreenParameter.GMN_MODE.updateMode Or mode = ScreenParameter.GMN_MODE.addSyutenMode Or mode = ScreenParameter.GMN_MODE.addSyutenMode Then
            delete_.DeleteBstKhn(ScreenParameter.GmnInfo.gmnBstInfo.bstNo)
            delete_.DeleteBstName(ScreenParameter.GmnInfo.gmnBstInfo.bstNo, lang)

            delete_.DeleteBstGhs(ScreenParameter.GmnInfo.gmnBstInfo.bstNo, ScreenParameter.gmnSyutenCd)
            delete_.DeleteBstThz(ScreenParameter.GmnInfo.gmnBstInfo.bstNo, ScreenParameter.gmnSyutenCd)
            delete_.DeleteBstKnkyo(ScreenParameter.GmnInfo.gmnBstInfo.bstNo, ScreenParameter.gmnSyutenCd, lang)
            delete_.DeleteBstDksi(ScreenParameter.GmnInfo.gmnBstInfo.bstNo, ScreenParameter.gmnSyutenCd)
        End If
    End Sub

    ''' <summary>
    ''' ケミカルデータを削除します
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub DeleteChemical(ByVal bstNo As String, ByVal syutenCd As String)
        ' Removes one exhibitor's child rows, and then removes the header and name rows only when
        ' GetGhsCount reports no GHS rows left for bstNo. The count must run after the child
        ' deletes; for example, deleting the last of two exhibitors brings the count to 0 and
        ' removes the header as well.
        Dim select_ As New ChemicalSelect
        Dim delete_ As New ChemicalDelete
        delete_.DeleteBstGhs(bstNo, syutenCd)
        delete_.DeleteBstThz(bstNo, syutenCd)
        delete_.DeleteBstKnkyo(bstNo, syutenCd)
        delete_.DeleteBstDksi(bstNo, syutenCd)
        If select_.GetGhsCount(bstNo) = 0 Then
            delete_.DeleteBstKhn(bstNo)
            delete_.DeleteBstName(bstNo)
        End If

    End Sub
#End Region

#Region "ケミカルデータの一時保存"
    ''' <summary>
    ''' 一時保存データが存在するかチェックします
    ''' </summary>
    ''' <returns>存在する場合は、True</returns>
    ''' <remarks></remarks>
    Public Function IsExistsTemporary() As Boolean
        ' Switches to the temporary tables before asking whether any temporarily saved record
        ' exists.
        Dim BstSelect As New ChemicalSelect
        BstSelect.TargetTableMode = Common.DataController.TargetTable.Temporary
        If BstSelect.ExistsTempBst() = True Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' 一時保存データのBstNoを取得します
    ''' </summary>
    ''' <returns>bstNo</returns>
    ''' <remarks></remarks>
    Public Function GetTemporaryBstNo() As String
        ' Reads from the temporary tables, like IsExistsTemporary and GetTemporarySyutenGroup.
        Dim BstSelect As New ChemicalSelect
        BstSelect.TargetTableMode = Common.DataController.TargetTable.Temporary
        Return BstSelect.GetTempBstNo()
    End Function

    ''' <summary>
    ''' 一時保存データのSyutenCdを取得します
    ''' </summary>
    ''' <returns>出展者コードのリスト</returns>
    ''' <remarks></remarks>
    Public Function GetTemporarySyutenGroup() As List(Of String)
        Dim BstSelect As New ChemicalSelect
        BstSelect.TargetTableMode = Common.DataController.TargetTable.Temporary
        Return BstSelect.GetTempSyutenGroup()
    End Function

    ''' <summary>
    ''' 一時保存データを取得します
    ''' </summary>
    ''' <param name="bstNo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetTemporaryaChemicalInfo(ByVal bstNo As String) As ChemicalGmnInfo
        ' Loads a temporarily saved record; none of the child lists is filtered by exhibitor, so
        ' rows for every exhibitor are returned.
        Dim select_ As New ChemicalSelect
        Dim chemicaGmnInfo As New ChemicalGmnInfo

        With select_
            .TargetTableMode = Common.DataController.TargetTable.Temporary
            chemicaGmnInfo.gmnBstInfo = .GetBstInfo(bstNo)
            chemicaGmnInfo.gmnBstGhsInfo = .GetBstGhsInfoList(bstNo)
            chemicaGmnInfo.gmnBstKnkyoInfo = .GetBstKnkyoInfoList(bstNo)
            chemicaGmnInfo.gmnBstThzInfo = .GetBstThzInfoList(bstNo)
            chemicaGmnInfo.gmnBstDksiInfo = .GetBstDksiInfoList(bstNo)
        End With

        Return chemicaGmnInfo
    End Function

    ''' <summary>
    ''' 一時保存を行います
    ''' </summary>
    ''' <param name="info"></param>
    ''' <remarks></remarks>
    Public Sub InsertTemporary(ByVal info As ChemicalGmnInfo, ByVal lang As String)
        ' Writes to the temporary tables without the mode checks, bstNo replacement or
        ' UpdateTransaction call used by InsertChemical, and the child lists are written without
        ' an exhibitor code.
        Dim insert_ As New ChemicalInsert
        insert_.TargetTableMode = Common.DataController.TargetTable.Temporary
        insert_.NowSystemDate = DateTime.Now

        insert_.InsertBstKhn(info.gmnBstInfo)
        insert_.InsertBstName(info.gmnBstInfo, lang)
        insert_.InsertBstGhs(info.gmnBstGhsInfo)
        insert_.InsertBstThz(info.gmnBstThzInfo)
        insert_.InsertBstKnkyo(info.gmnBstKnkyoInfo, lang)
        insert_.InsertBstDksi(info.gmnBstDksiInfo)
    End Sub

    ''' <summary>
    ''' 一時保存を削除します
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub DeleteTemporary()
        ' Empties all six temporary tables, whatever bstNo they hold, rather than deleting one
        ' record.
        Dim delete_ As New ChemicalDelete
        '一時保存テーブル削除
        delete_.DeleteBstKhnTbl()
        delete_.DeleteBstNameTbl()
        delete_.DeleteBstGhsTbl()
        delete_.DeleteBstThzTbl()
        delete_.DeleteBstKnkyoTbl()
        delete_.DeleteBstDksiTbl()
    End Sub

#End Region

#Region "出展者データの取得"

    ''' <summary>
    ''' ユーザON対象の出展者コード（最小）を取得します。
    ''' </summary>
    Public Function CreateAddUserSyutenCd(ByVal lang As String) As String
        ' Returns the first exhibitor code in the user's list for the language, in the order
        ' GetSyutenListUser returns it.
        Dim select_ As New ChemicalSelect
        Dim lngData As New Common.LanguageData(ScreenParameter.DbAcc)
        Dim syutenCd As String

        syutenCd = GetSyutenCd(lngData.GetSyutenListUser(lang))

        Return syutenCd
    End Function

    ''' <summary>
    ''' 出展者コードを取得します。
    ''' </summary>
    Public Function GetSyutenCd(ByVal syutenDataList As List(Of SyutenData)) As String
        ' An empty or Nothing result from GetFirstListData leaves the returned code as
        ' String.Empty.
        Dim retSyutenCd As String = String.Empty
        Dim firstData As SyutenData

        '出展者コードを取得します。
        firstData = Common.ListManager.GetFirstListData(syutenDataList)
        If Not IsNothing(firstData) Then
            retSyutenCd = firstData.SyutenCd
        End If

        Return retSyutenCd
    End Function

    ''' <summary>
    ''' コピー先として登録可能な出展者を取得します。
    ''' </summary>
    Public Function GetCopyTargetSyutenList(ByVal bstNo As String) As List(Of SyutenData)
        ' Returns every exhibitor, for the current screen language, that is not yet linked to
        ' bstNo; for example, all of {A, B, C} with {A} already linked gives {B, C}.
        Dim chemiSelect As New ChemicalSelect
        Dim lngData As New Common.LanguageData(ScreenParameter.DbAcc)
        Dim bstSyutenCdList As List(Of String)
        Dim syutenCdList As List(Of SyutenData)
        Dim retSyutenList As New List(Of SyutenData)

        syutenCdList = lngData.GetSyutenListAll(ScreenParameter.LangCode)
        bstSyutenCdList = chemiSelect.GetBstSyutenList(bstNo)

        For Each syuten In syutenCdList

            ' An exhibitor is kept when no linked code equals its SyutenCd.
            If IsNothing(Common.ListManager.GetFirstListData(From syutenCd In bstSyutenCdList Where syutenCd = syuten.SyutenCd)) Then
                retSyutenList.Add(syuten)
            End If

        Next

        Return retSyutenList
    End Function
#End Region

#Region "処理プログラム"
    ''' <summary>
    ''' Returns the DataRow behind a grid row; this works only when the grid is bound to DataRowView
    ''' items.
    ''' </summary>
    Public Function GetDataGridViewRow(ByVal dgv As DataGridView, ByVal rowIndex As Integer) As DataRow
        Dim dgvRow As DataGridViewRow
        Dim drv As DataRowView
        Dim targetRow As DataRow

        dgvRow = dgv.Rows(rowIndex)
        ' CType throws InvalidCastException when the bound item is some other type, and a row with
        ' no bound item yields Nothing, which fails on the next line.
        drv = CType(dgvRow.DataBoundItem, DataRowView)
        targetRow = drv.Row

        Return targetRow
    End Function

    ''' <summary>
    ''' 指定された出展者のGHS情報を取得します。
    ''' </summary>
    Public Function GetGhsInfo(ByVal ghsList As List(Of BstGhsInfo), ByVal syutenCd As String, ByVal classCd As String) As BstGhsInfo
        ' Returns the first GHS row matching both the exhibitor and the class, or whatever
        ' GetFirstListData returns when nothing matches.
        Return Common.ListManager.GetFirstListData(From ghs In ghsList Where ghs.syutenCd = syutenCd And ghs.classCd = classCd)
    End Function

    ''' <summary>
    ''' 指定されたKMK_IDに対応するGHS項目コードを取得します。
    ''' </summary>
    Public Function GetGhsClassCd(ByVal gmnNameList As List(Of GmnNameMst), ByVal kmkId As String) As String
        ' Returns String.Empty when no screen-name entry has the given KmkId.
        Dim classCd As String = String.Empty
        Dim foundGmnName As GmnNameMst

        foundGmnName = Common.ListManager.GetFirstListData(From gmn In gmnNameList Where gmn.KmkId = kmkId)

        If Not IsNothing(foundGmnName) Then
            classCd = foundGmnName.ClassCd
        End If

        Return classCd
    End Function

    ''' <summary>
    ''' ダイアログの表示タイトルを設定します
    ''' </summary>
    ''' <remarks></remarks>
    Sub SetMessageDialogTitle()

        ' The caption lookup is wrapped in start and end log calls; it reads the caption text from
        ' the SYSTEM category in the current screen language.
        ProcStartWrtLog()

        'メッセージダイアログのキャプションを設定
        MessageDialogControl.Caption = (New Common.LanguageData(ScreenParameter.DbAcc)).GetKbnData(ScreenParameter.LangCode, "SYSTEM", "Caption", CAPTION_SUB_CD).KmkName

        ProcEndWrtLog()
    End Sub

    ''' <summary>
    ''' 指定ファイルが使用可能かどうかチェックします
    ''' </summary>
    ''' <param name="vstrFilePath">ファイルパス</param>
    ''' <param name="vstrErrMsgCd">エラーメッセージコード</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CheckFilePath(ByVal vstrFilePath As String, ByRef vstrErrMsgCd As String) As Boolean
        ' The checks run in order and the first one that fails sets the message code and returns
        ' False; vstrErrMsgCd is left untouched when every check passes.
        Try
            'パスが入力されているか？
            If vstrFilePath.Equals(String.Empty) Then
                ' Only an empty string is tested here; a Nothing path throws from Equals and is
                ' rethrown by the Catch below.
                vstrErrMsgCd = "0049"
                Return False
            End If

            '有効なファイルパスになっているか？
            If vstrFilePath.IndexOfAny(Path.GetInvalidPathChars) >= 0 Then
                ' The whole path is checked against the invalid path characters, and then the file
                ' name part is checked against the larger set of invalid file name characters.
                vstrErrMsgCd = "0233"
                Return False
            End If

            '有効なファイル名になっているか？
            Dim wstrFileName As String = Path.GetFileName(vstrFilePath)
            If wstrFileName.IndexOfAny(Path.GetInvalidFileNameChars) >= 0 Then
                vstrErrMsgCd = "0233"
                Return False
            End If

            'ファイルパスの長さが業務上の上限を超えていないか？
            If vstrFilePath.Length > 259 Then
                ' For example, a 260-character path fails here with "0056" before the directory
                ' and file name lengths are checked.
                vstrErrMsgCd = "0056"
                Return False
            End If

            '上位ディレクトリの長さが業務上の上限を超えていないか？
            Dim wstrDirectoryName As String = Path.GetDirectoryName(vstrFilePath)
            ' GetDirectoryName returns Nothing for a root path, so the length test is guarded.
            If wstrDirectoryName IsNot Nothing AndAlso wstrDirectoryName.Length > 247 Then
                vstrErrMsgCd = "0056"
                Return False
            End If

            '指定ファイル名がまた長すぎないか (OSの最大文字数を超えていないか)
            If wstrFileName.Length > 255 Then
                ' Limits the file name part on its own, even when the whole path is within 259
                ' characters.
                vstrErrMsgCd = "0056"
                Return False
            End If

            'ディレクトリは存在するか
            If Not Directory.Exists(wstrDirectoryName) Then
                ' Directory.Exists returns False for Nothing, so a root path also ends here with
                ' "0050".
                vstrErrMsgCd = "0050"
                Return False
            End If
        Catch ex As Exception
            ' Exceptions from the Path methods are rethrown unchanged; only validation failures
            ' are turned into message codes.
            Throw
        End Try

        ' True is returned only after every check above has passed.
        Return True
    End Function

    ''' <summary>
    ''' ファイルが開けるかチェックします
    ''' </summary>
    ''' <param name="vstrFilePath">ファイルパス</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CheckFileUsing(ByVal vstrFilePath As String) As String
        ' Returns an empty string when the file is missing or can be opened for read and write;
        ' otherwise it returns a message code chosen by the exception type.
        Dim wfileInfo As FileInfo
        ' The FileInfo is created outside the Try, so an exception from its constructor reaches
        ' the caller instead of becoming a message code.
        wfileInfo = New FileInfo(vstrFilePath)

        Dim wfilStr As FileStream = Nothing

        Dim wstrMsgCD As String = String.Empty

        Try
            'ファイルが存在しない場合は問題なし
            If Not wfileInfo.Exists Then
                ' Returning inside the Try still runs the Finally block, and wfilStr is still
                ' Nothing at that point.
                Return wstrMsgCD
            End If

            ' Opening for ReadWrite fails with IOException ("0051") while another process holds
            ' the file, and with UnauthorizedAccessException ("0052") when access is denied; any
            ' other exception gives "0053".
            wfilStr = wfileInfo.Open(FileMode.Open, FileAccess.ReadWrite)
            wfilStr.Close()
        Catch ex As IOException
            wstrMsgCD = "0051"
        Catch ex As UnauthorizedAccessException
            wstrMsgCD = "0052"
        Catch ex As Exception
            wstrMsgCD = "0053"
        Finally
            ' FileStream.Close may be called again after the close in the Try without error.
            If wfilStr IsNot Nothing Then
                wfilStr.Close()
            End If
        End Try

        Return wstrMsgCD
    End Function
#End Region

#Region "TSV出力"

    ''' <summary>
    ''' ケミカルデータをTSVに出力する
    ''' </summary>
    ''' <param name="csvPath">ファイルパス</param>
    ''' <remarks></remarks>
    Public Sub outptChemiDataToTsv(ByVal csvPath As String)
        '出力するデータがない場合
        If (ExportChami.Count <= 0) Then
            ' An empty list writes no file at all, not even the version line.
            Exit Sub
        End If
        'データを出力する
        Dim sjis As System.Text.Encoding = System.Text.Encoding.GetEncoding(932)
        ' Shift_JIS (code page 932) is used for the whole file.
        Dim writer As System.IO.StreamWriter = Nothing
        Try
            ' False means an existing file at csvPath is overwritten, not appended to.
            writer = New System.IO.StreamWriter(csvPath, False, sjis)

            Dim lngData As New Common.VersionMst(ScreenParameter.DbAcc)
            Dim version As String = Nothing

            version = lngData.GetVersion

            ' The first line holds only the version, prefixed with a single quote by
            ' wrapSingleQuotes.
            Call writeElementTsv(writer, wrapSingleQuotes(version), False)

            Dim targetInfo As New BstInfo

            ' For each record, the P lines, the classification lines and the T lines are written
            ' in that order, followed by an extra line break that leaves a blank line between
            ' records.
            For Each bstInfo_ In ExportChami
                targetInfo = bstInfo_
                Call chemiKhnInfoWrite(writer, targetInfo.bstNo, targetInfo.syutenCd)
                Call chemiInfoBnriWrite(writer, targetInfo.bstNo, targetInfo.syutenCd)
                Call chemiDksiInfoWrite(writer, targetInfo.bstNo, targetInfo.syutenCd)
                writer.Write(vbNewLine)
            Next

        Catch ex As Exception
            ' Any failure is rethrown, and the Finally block still closes the writer so the lines
            ' written so far are flushed.
            Throw
        Finally
            If Not writer Is Nothing Then
                writer.Close()
            End If
        End Try

    End Sub

    ''' <summary>
    ''' ケミカル基本情報を出力する
    ''' </summary>
    ''' <param name="sr">対象のストリーム</param>
    ''' <param name="bstNo">文字列1</param>
    ''' <param name="syutenCd">文字列1</param>
    ''' <remarks></remarks>
    Private Sub chemiKhnInfoWrite(ByRef sr As System.IO.StreamWriter, ByVal bstNo As String, ByVal syutenCd As String)
        ' Writes the five P lines for one record. Each line is a type letter, an item id,
        ' CNST_KBN_ID1 and then values joined by tabs, with the last value ending in a line break,
        ' so item 1 comes out as P, 1, 1, 'bstNo, 'casNo, name.
        Dim select_ As New ChemicalSelect
        Dim chemiKhnInfo As TsvChemiKhnInfo
        Dim bikou As String = ""
        Dim bikouSingleLine As String = ""
        Dim bikouArr() As String
        Dim bikouCnt As Decimal = 0

        ' The same record is read again separately in chemiDksiInfoWrite.
        chemiKhnInfo = select_.GetBstInfoForTSV(bstNo, syutenCd)

        'kmk_id="1" 化学物質の名称等
        Call writeElementTsv(sr, "P", True)
        Call writeElementTsv(sr, "1", True)
        Call writeElementTsv(sr, CNST_KBN_ID1, True)
        ' The number fields are prefixed with a single quote unless they are empty or already
        ' contain one.
        Call writeElementTsv(sr, wrapSingleQuotes(chemiKhnInfo.bstNo), True)
        Call writeElementTsv(sr, wrapSingleQuotes(chemiKhnInfo.casNo), True)
        Call writeElementTsv(sr, chemiKhnInfo.bstName, False)

        'kmk_id="2"
        Call writeElementTsv(sr, "P", True)
        Call writeElementTsv(sr, "2", True)
        Call writeElementTsv(sr, CNST_KBN_ID1, True)
        Call writeElementTsv(sr, chemiKhnInfo.toukaKeisu, True)
        Call writeElementTsv(sr, chemiKhnInfo.sansoToryoKeisu, True)
        Call writeElementTsv(sr, chemiKhnInfo.ph, True)
        Call writeElementTsv(sr, chemiKhnInfo.knenInkaGasHigh, True)
        Call writeElementTsv(sr, chemiKhnInfo.knenInkaGasLow, False)

        'kmk_id="3"
        Call writeElementTsv(sr, "P", True)
        Call writeElementTsv(sr, "3", True)
        Call writeElementTsv(sr, CNST_KBN_ID1, True)
        Call writeElementTsv(sr, chemiKhnInfo.san, True)
        Call writeElementTsv(sr, chemiKhnInfo.enki, True)
        Call writeElementTsv(sr, chemiKhnInfo.muki, True)
        Call writeElementTsv(sr, chemiKhnInfo.arudehido, True)
        Call writeElementTsv(sr, chemiKhnInfo.fuenol, True)
        Call writeElementTsv(sr, chemiKhnInfo.kaimenSonota, False)

        'kmk_id="4" 出展者
        Call writeElementTsv(sr, "P", True)
        Call writeElementTsv(sr, "4", True)
        Call writeElementTsv(sr, CNST_KBN_ID1, True)
        Call writeElementTsv(sr, chemiKhnInfo.syutenName, False)

        'kmk_id="5" 備考
        Call writeElementTsv(sr, "P", True)
        Call writeElementTsv(sr, "5", True)
        Call writeElementTsv(sr, CNST_KBN_ID1, True)
        ' A remark with line breaks is split so each line becomes its own tab-separated field and
        ' only the last ends the output line; for example, "a" CRLF "b" is written as a, tab, b,
        ' line break. Only CRLF is split, so a lone LF passes through unchanged.
        bikou = chemiKhnInfo.bikou
        If bikou.IndexOf(vbNewLine) >= 0 Then
            bikouCnt = 0
            bikouArr = Split(bikou, vbNewLine)
            For Each bikouSingleLine In bikouArr
                bikouCnt = bikouCnt + 1
                ' bikouCnt counts from 1, so only the final element ends the output line.
                If bikouCnt < bikouArr.Length Then
                    Call writeElementTsv(sr, bikouSingleLine, True)
                Else
                    Call writeElementTsv(sr, bikouSingleLine, False)
                End If
            Next
        Else
            Call writeElementTsv(sr, chemiKhnInfo.bikou, False)
        End If
    End Sub

    ''' <summary>
    ''' ケミカル毒性情報の出力を行う
    ''' </summary>
    ''' <param name="sr">対象のストリーム</param>
    ''' <param name="bstNo">文字列1</param>
    ''' <param name="syutenCd">文字列1</param>
    ''' <remarks></remarks>
    Private Sub chemiDksiInfoWrite(ByRef sr As System.IO.StreamWriter, ByVal bstNo As String, ByVal syutenCd As String)
        ' Writes 15 T lines, for items 1 to 15, each with a label from frmNameList and the
        ' matching toxicity value from the record.
        Dim select_ As New ChemicalSelect
        Dim lngData As New Common.LanguageData(ScreenParameter.DbAcc)
        Dim frmNameList As New List(Of FrmNameInfo)
        Dim chemiKhnInfo As TsvChemiKhnInfo

        ' The list must have at least 15 entries, because labels are read by index 0 to 14; a
        ' shorter list throws ArgumentOutOfRangeException partway through, after some lines are
        ' already written.
        frmNameList = lngData.GetFrmNameList(ScreenParameter.LangCode, CNST_FRM_ID, CNST_KBN_ID3, CNST_GRP_ID2)
        chemiKhnInfo = select_.GetBstInfoForTSV(bstNo, syutenCd)

        'kmk_id="1"
        Call writeElementTsv(sr, "T", True)
        Call writeElementTsv(sr, "1", True)
        Call writeElementTsv(sr, CNST_KBN_ID1, True)
        ' Each label index is the item id minus one, so the labels rely on the list's order.
        Call writeElementTsv(sr, frmNameList(0).kmkName, True)
        Call writeElementTsv(sr, chemiKhnInfo.kyuseiDokuseKeiko, False)

        'kmk_id="2"
        Call writeElementTsv(sr, "T", True)
        Call writeElementTsv(sr, "2", True)
        Call writeElementTsv(sr, CNST_KBN_ID1, True)
        Call writeElementTsv(sr, frmNameList(1).kmkName, True)
        Call writeElementTsv(sr, chemiKhnInfo.kyuseiDokuseKeihi, False)

        'kmk_id="3"
        Call writeElementTsv(sr, "T", True)
        Call writeElementTsv(sr, "3", True)
        Call writeElementTsv(sr, CNST_KBN_ID1, True)
        Call writeElementTsv(sr, frmNameList(2).kmkName, True)
        Call writeElementTsv(sr, chemiKhnInfo.kyuseiDokuseGas, False)

        'kmk_id="4"
        Call writeElementTsv(sr, "T", True)
        Call writeElementTsv(sr, "4", True)
        Call writeElementTsv(sr, CNST_KBN_ID1, True)
        Call writeElementTsv(sr, frmNameList(3).kmkName, True)
        Call writeElementTsv(sr, chemiKhnInfo.kyuseiDokuseJyouki1, False)

        'kmk_id="5"
        Call writeElementTsv(sr, "T", True)
        Call writeElementTsv(sr, "5", True)
        Call writeElementTsv(sr, CNST_KBN_ID1, True)
        Call writeElementTsv(sr, frmNameList(4).kmkName, True)
        Call writeElementTsv(sr, chemiKhnInfo.kyuseiDokuseJyouki2, False)

        'kmk_id="6"
        Call writeElementTsv(sr, "T", True)
        Call writeElementTsv(sr, "6", True)
        Call writeElementTsv(sr, CNST_KBN_ID1, True)
        Call writeElementTsv(sr, frmNameList(5).kmkName, True)
        Call writeElementTsv(sr, chemiKhnInfo.kyuseiFunjinMisuto, False)

        'kmk_id="7" LC50魚類
        Call writeElementTsv(sr, "T", True)
        Call writeElementTsv(sr, "7", True)
        Call writeElementTsv(sr, CNST_KBN_ID1, True)
        Call writeElementTsv(sr, frmNameList(6).kmkName, True)
        Call writeElementTsv(sr, chemiKhnInfo.lc50Gyorui, False)

        'kmk_id="8" LC50甲殻類
        Call writeElementTsv(sr, "T", True)
        Call writeElementTsv(sr, "8", True)
        Call writeElementTsv(sr, CNST_KBN_ID1, True)
        Call writeElementTsv(sr, frmNameList(7).kmkName, True)
        Call writeElementTsv(sr, chemiKhnInfo.lc50Kokakurui, False)

        'kmk_id="9" LC50藻類
        Call writeElementTsv(sr, "T", True)
        Call writeElementTsv(sr, "9", True)
        Call writeElementTsv(sr, CNST_KBN_ID1, True)
        Call writeElementTsv(sr, frmNameList(8).kmkName, True)
        Call writeElementTsv(sr, chemiKhnInfo.lc50Sourui, False)

        'kmk_id="10"
        Call writeElementTsv(sr, "T", True)
        Call writeElementTsv(sr, "10", True)
        Call writeElementTsv(sr, CNST_KBN_ID1, True)
        Call writeElementTsv(sr, frmNameList(9).kmkName, True)
        Call writeElementTsv(sr, chemiKhnInfo.dokuseiJyoritsuKyuusei, False)

        'kmk_id="11" NOEC魚類
        Call writeElementTsv(sr, "T", True)
        Call writeElementTsv(sr, "11", True)
        Call writeElementTsv(sr, CNST_KBN_ID1, True)
        Call writeElementTsv(sr, frmNameList(10).kmkName, True)
        Call writeElementTsv(sr, chemiKhnInfo.noecGyorui, False)

        'kmk_id="12" NOEC甲殻類
        Call writeElementTsv(sr, "T", True)
        Call writeElementTsv(sr, "12", True)
        Call writeElementTsv(sr, CNST_KBN_ID1, True)
        Call writeElementTsv(sr, frmNameList(11).kmkName, True)
        Call writeElementTsv(sr, chemiKhnInfo.noecKokakurui, False)

        'kmk_id="13" NOEC藻類
        Call writeElementTsv(sr, "T", True)
        Call writeElementTsv(sr, "13", True)
        Call writeElementTsv(sr, CNST_KBN_ID1, True)
        Call writeElementTsv(sr, frmNameList(12).kmkName, True)
        Call writeElementTsv(sr, chemiKhnInfo.noecSorui, False)

        'kmk_id="14"
        Call writeElementTsv(sr, "T", True)
        Call writeElementTsv(sr, "14", True)
        Call writeElementTsv(sr, CNST_KBN_ID1, True)
        Call writeElementTsv(sr, frmNameList(13).kmkName, True)
        Call writeElementTsv(sr, chemiKhnInfo.kyusokuBunkaiUm, False)

        'kmk_id="15"
        Call writeElementTsv(sr, "T", True)
        Call writeElementTsv(sr, "15", True)
        Call writeElementTsv(sr, CNST_KBN_ID1, True)
        Call writeElementTsv(sr, frmNameList(14).kmkName, True)
        Call writeElementTsv(sr, chemiKhnInfo.dokuseiJyoritsuChoukikan, False)
    End Sub

    ''' <summary>
    ''' ケミカル情報分類の出力を行う
    ''' </summary>
    ''' <param name="sr">対象のストリーム</param>
    ''' <param name="bstNo">文字列1</param>
    ''' <param name="syutenCd">文字列1</param>
    ''' <remarks></remarks>
    Private Sub chemiInfoBnriWrite(ByRef sr As System.IO.StreamWriter, ByVal bstNo As String, ByVal syutenCd As String)
        ' Writes one line for each classification code whose Name matches the ghsBunri of a
        ' fetched row; codes with no match produce no line.
        Dim select_ As New ChemicalSelect
        Dim tsvChemiBnriList As New List(Of TsvChemiBnriInfo)
        Dim tsvChemiBnri As New TsvChemiBnriInfo
        Dim lngData As New Common.LanguageData(ScreenParameter.DbAcc)
        ' This code list drives both the output order and the lines that are produced.
        Dim tsvItemList As List(Of CodeMst) = lngData.GetKbnDataList(ScreenParameter.LangCode, CNST_KBN_ID3)

        tsvChemiBnriList = select_.GetChemiBnriForTSV(bstNo, syutenCd)

        Dim bnriList As CodeMst
        Dim bikouCnt As Decimal = 0

        Dim lineFrm As String = ""
        Dim lineKmkId As String = ""
        Dim bikou As String = ""
        Dim bikouSingleLine As String = ""
        Dim bikouArr() As String

        For Each bnriList In tsvItemList
            ' This calls the private two-argument GetGhsInfo, which matches by classification
            ' name, not the public overload.
            tsvChemiBnri = GetGhsInfo(bnriList.Name, tsvChemiBnriList)
            If tsvChemiBnri IsNot Nothing Then

                ' The first character of the code picks the line letter; any other first character
                ' leaves lineFrm as set by the last written entry, or empty for the first one.
                Select Case bnriList.Code.Substring(0, 1)
                    Case CNST_GRP_ID1
                        lineFrm = "D"
                    Case CNST_GRP_ID2
                        lineFrm = "H"
                    Case CNST_GRP_ID3
                        lineFrm = "E"
                    Case Else

                End Select

                ' Characters two and three are converted to a number and back to text, which drops
                ' a leading zero: code "214" gives "14", and "205" gives "5". The code needs at
                ' least three characters, and those two must be numeric.
                lineKmkId = CType(bnriList.Code.Substring(1, 2), Decimal)

                Call writeElementTsv(sr, lineFrm, True)
                Call writeElementTsv(sr, lineKmkId, True)
                Call writeElementTsv(sr, CNST_KBN_ID1, True)

                ' After the three key columns come the classification name, the result and the
                ' basis text; the basis text is split at CRLF the same way as the remark in
                ' chemiKhnInfoWrite.
                Call writeElementTsv(sr, tsvChemiBnri.ghsBunri, True)
                Call writeElementTsv(sr, tsvChemiBnri.bunruiKekka, True)

                bikou = tsvChemiBnri.konkyoNaiyo
                If bikou.IndexOf(vbNewLine) >= 0 Then
                    bikouCnt = 0
                    bikouArr = Split(bikou, vbNewLine)
                    For Each bikouSingleLine In bikouArr
                        bikouCnt = bikouCnt + 1
                        If bikouCnt < bikouArr.Length Then
                            Call writeElementTsv(sr, bikouSingleLine, True)
                        Else
                            Call writeElementTsv(sr, bikouSingleLine, False)
                        End If
                    Next
                Else
                    Call writeElementTsv(sr, tsvChemiBnri.konkyoNaiyo, False)
                End If

                ' Only codes "214" and "215" with a non-empty Name are followed by regulation
                ' lines; for example, "214" produces an H line with id "14" and then the
                ' single-list H lines that also use "14".
                If (Not bnriList.Name = "") AndAlso
                    ((bnriList.Code = "214") Or (bnriList.Code = "215")) Then

                    Select Case bnriList.Code
                        Case "214"
                            'T4
                            Call chemiInfoThzTanWrite(sr, bstNo, syutenCd, lineKmkId, bnriList.Name)
                        Case "215"
                            'T5
                            Call chemiInfoThzHanWrite(sr, bstNo, syutenCd, lineKmkId, bnriList.Name)
                    End Select

                End If

            End If
        Next
    End Sub

    ''' <summary>
    ''' ケミカル関連法規制情報（単一）の出力を行う
    ''' </summary>
    ''' <param name="sr">対象のストリーム</param>
    ''' <param name="bstNo">文字列1</param>
    ''' <param name="syutenCd">文字列1</param>
    ''' <param name="argType2">関連法規制区分</param>
    ''' <param name="argTitle">関連法規制項目（化審法第二種監視化学物質）</param>
    ''' <remarks></remarks>
    Private Sub chemiInfoThzTanWrite(ByRef sr As System.IO.StreamWriter, ByVal bstNo As String, ByVal syutenCd As String, ByVal argType2 As String, ByVal argTitle As String)
        ' Writes the regulation lines from the single list (CNST_THZ_TAN). Each line has H, the
        ' item id, a sequence number, the title, then kbnNam, zoukiNam and keiroNam.
        Dim select_ As New ChemicalSelect
        Dim chemiInfoThzCnt As Integer
        Dim chemiInfoThzList As New List(Of TsvChemiThzInfo)
        Dim chemiInfoThz As New TsvChemiThzInfo

        chemiInfoThzList = select_.GetChemiThzForTSV(bstNo, syutenCd, CNST_THZ_TAN)

        ' Only positions that exist in the list are written; a list of three gives sequence
        ' numbers 2, 3 and 4, and a list longer than 200 is cut at 200.
        For chemiInfoThzCnt = 1 To CNST_THZ_MAX_CNT
            If (chemiInfoThzList.Count <> 0) And (chemiInfoThzList.Count >= chemiInfoThzCnt) Then
                chemiInfoThz = chemiInfoThzList(chemiInfoThzCnt - 1)
                '関連法規制――化学物質名
                Call writeElementTsv(sr, "H", True)
                Call writeElementTsv(sr, argType2, True)
                ' The Integer sequence is converted to text for the string parameter, and the
                ' numbering starts at 2 because one is added to the loop counter.
                Call writeElementTsv(sr, chemiInfoThzCnt + 1, True)
                Call writeElementTsv(sr, argTitle, True)
                Call writeElementTsv(sr, chemiInfoThz.kbnNam, True)
                Call writeElementTsv(sr, chemiInfoThz.zoukiNam, True)
                Call writeElementTsv(sr, chemiInfoThz.keiroNam, False)
            End If


        Next
    End Sub

    ''' <summary>
    ''' ケミカル関連法規制情報（範囲）の出力を行う
    ''' </summary>
    ''' <param name="sr">対象のストリーム</param>
    ''' <param name="bstNo">文字列1</param>
    ''' <param name="syutenCd">文字列1</param>
    ''' <param name="argType2">関連法規制区分</param>
    ''' <param name="argTitle">関連法規制項目（化審法第二種監視化学物質）</param>
    ''' <remarks></remarks>
    Private Sub chemiInfoThzHanWrite(ByRef sr As System.IO.StreamWriter, ByVal bstNo As String, ByVal syutenCd As String, ByVal argType2 As String, ByVal argTitle As String)
        ' Same output as chemiInfoThzTanWrite but reads the range list (CNST_THZ_HAN); the two
        ' kinds of lines differ only by the id and title the caller passes.
        Dim select_ As New ChemicalSelect
        Dim chemiInfoThzCnt As Integer
        Dim chemiInfoThzList As New List(Of TsvChemiThzInfo)
        Dim chemiInfoThz As New TsvChemiThzInfo

        chemiInfoThzList = select_.GetChemiThzForTSV(bstNo, syutenCd, CNST_THZ_HAN)

        For chemiInfoThzCnt = 1 To CNST_THZ_MAX_CNT
            '関連法規制――化学物質名
            If (chemiInfoThzList.Count <> 0) And (chemiInfoThzList.Count >= chemiInfoThzCnt) Then
                chemiInfoThz = chemiInfoThzList(chemiInfoThzCnt - 1)

                Call writeElementTsv(sr, "H", True)
                Call writeElementTsv(sr, argType2, True)
                Call writeElementTsv(sr, chemiInfoThzCnt + 1, True)
                Call writeElementTsv(sr, argTitle, True)
                Call writeElementTsv(sr, chemiInfoThz.kbnNam, True)
                Call writeElementTsv(sr, chemiInfoThz.zoukiNam, True)
                Call writeElementTsv(sr, chemiInfoThz.keiroNam, False)
            End If
        Next

    End Sub

    ''' <summary>化学物質区分コードから区分情報を検索</summary>
    ''' <param name="kcode"></param>
    ''' <param name="tsvItemList"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetKbnInfo(ByVal kcode As String, ByVal tsvItemList As List(Of CodeMst)) As CodeMst
        'コード１で絞り込み
        Dim selectCodeMstList As IEnumerable(Of CodeMst) = New List(Of CodeMst)

        ' Returns the first code entry whose Code equals kcode exactly, or the GetFirstListData
        ' result for no match.
        selectCodeMstList = _
            From kbn In tsvItemList _
            Where kbn.Code = kcode _
            Select kbn

        Return Common.ListManager.GetFirstListData(selectCodeMstList)
    End Function

    ''' <summary>化学物質区分コードから区分情報を検索</summary>
    ''' <param name="kname">化学物質の分類</param>
    ''' <param name="ChemiBnriList">絞り込みたいTsvChemiBnri情報が格納されたリスト</param>
    ''' <returns>選択されたTsvChemiBnri情報</returns>
    ''' <remarks></remarks>
    Private Function GetGhsInfo(ByVal kname As String, ByVal ChemiBnriList As List(Of TsvChemiBnriInfo)) As TsvChemiBnriInfo
        'コード１で絞り込み
        Dim selectChemiBnriList As IEnumerable(Of TsvChemiBnriInfo) = New List(Of TsvChemiBnriInfo)

        ' Matches on classification name, not code; when several rows share a name, only the first
        ' is used.
        selectChemiBnriList = _
            From bri In ChemiBnriList _
            Where bri.ghsBunri = kname _
            Select bri

        Return Common.ListManager.GetFirstListData(selectChemiBnriList)
    End Function

    ''' <summary>tsv出力する項目の定型文</summary>
    ''' <param name="sr">項目を挿入する対象のストリーム</param>
    ''' <param name="argElm">列となる文字列</param>
    ''' <param name="argBol">True:タブ区切り False:改行</param>
    ''' <remarks></remarks>
    Private Sub writeElementTsv(ByRef sr As System.IO.StreamWriter, ByVal argElm As String, Optional ByVal argBol As Boolean = True)
        ' The value is written as is, so any tab or line break inside argElm reaches the output
        ' unchanged; the field always ends with a tab (argBol True) or a line break (False).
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
    ''' すでに付記されている場合、付記しない
    ''' </remarks>
    Private Function wrapSingleQuotes(ByVal argStr As String) As String
        ' An empty string is returned unchanged (Nothing also counts as equal to String.Empty in
        ' VB); so is any string containing a quote anywhere, not just at the start. Otherwise one
        ' quote is prefixed: "abc" gives "'abc".
        wrapSingleQuotes = argStr
        If argStr = String.Empty Then
        ElseIf argStr.IndexOf("'") >= 0 Then
        Else
            wrapSingleQuotes = "'" & argStr
        End If
    End Function
#End Region

End Module
