' Reads the BST_GHS, BST_KNKYO, BST_THZ and BST_DKSI rows attached to a BST_NO, builds new or
' copied rows for other SYUTEN_CD values, and counts related records. Each table has a lazy
' iterator that runs its query only when enumerated and disposes the reader in Finally when
' enumeration ends. The List overloads materialize the iterator with ToList and choose whether to
' filter by SYUTEN_CD. The Create methods produce rows for each code in a SyutenData list, while
' the GetCopy methods return every stored row with duplicates for target codes inserted after each
' source-code row. In TargetTable.Tbl mode the iterators read the work tables.
Imports System.Text
Imports Common
Imports InfoInterface

Partial Public Class ChemicalSelect
    Inherits DataController

#Region "BST_NO指定でGHSデータ取得"
    ''' <summary>
    ''' Bst(国連番号)のキー指定でGhs取得
    ''' </summary>
    ''' <param name="bstNo">bstキー</param>
    ''' <returns>GHS情報一覧</returns>
    ''' <remarks></remarks>
    Public Function GetBstGhsInfoList(bstNo As String) As List(Of BstGhsInfo)
        ' ToList runs the lazy query at once and finishes the enumeration, so the reader is
        ' disposed before this returns. The empty syutenCd is ignored because the flag is False.
        Return GetBstGhsInfo(bstNo, String.Empty, False).ToList
    End Function
#End Region

#Region "BST_NO指定でGHSデータ取得"
    ''' <summary>
    ''' Bst(国連番号)と所轄部署コード指定 指定でGhs情報を取得
    ''' </summary>
    ''' <param name="bstNo">bstキー</param>
    ''' <param name="syutenCd">所轄部署キー</param>
    ''' <returns>GHS情報一覧</returns>
    ''' <remarks></remarks>
    Public Function GetBstGhsInfoList(bstNo As String, syutenCd As String) As List(Of BstGhsInfo)
        ' Passing True adds the SYUTEN_CD condition, so only rows for that code come back.
        Return GetBstGhsInfo(bstNo, syutenCd, True).ToList
    End Function
#End Region

#Region "実績情報に移せるGHSデータ一覧を作成する"
    ''' <summary>
    ''' 所轄部署情報からGHSデータ一覧を作成する
    ''' </summary>
    ''' <param name="bstNo">BSTNO</param>
    ''' <param name="syutenDataList">所轄部署データ</param>
    ''' <returns>実績情報に移せるGHSデータ一覧</returns>
    ''' <remarks></remarks>
    Public Function CreateBstGhsInfo(bstNo As String, syutenDataList As List(Of SyutenData)) As List(Of BstGhsInfo)
        Dim sql As New StringBuilder
        Dim reader As IEnumerator(Of IDataReader) = Nothing
        Dim result As New List(Of BstGhsInfo)
        Dim data As BstGhsInfo

        Try
            ' Only the distinct CLASS_CD values of GHS_KBN_MST are read. bstNo is not used in the
            ' query, only copied onto each row.
            sql.Append("SELECT ")
            sql.Append("  CLASS_CD ")
            sql.Append("FROM ")
            sql.Append("  GHS_KBN_MST ")
            sql.Append("GROUP BY ")
            sql.Append("  CLASS_CD ")

            reader = DbAcc.ExecuteSelectRead(sql.ToString).GetEnumerator
            Do While reader.MoveNext
                ' Builds the cross product in class-major order: classes C1 and C2 with codes X
                ' and Y give (C1,X), (C1,Y), (C2,X), (C2,Y). syutenDataList is walked once per
                ' class row, so an empty list yields an empty result.
                For Each syutenData As SyutenData In syutenDataList
                    data = New BstGhsInfo
                    data.bstNo = bstNo
                    data.syutenCd = syutenData.SyutenCd
                    data.classCd = GetText(reader.Current, "CLASS_CD")
                    ' Every generated row gets the fixed kbnCd "99" instead of a value read from
                    ' the database.
                    data.kbnCd = "99"
                    result.Add(data)
                Next
            Loop
            Return result
        Catch ex As Exception
            Throw
        Finally
            If Not IsNothing(reader) Then
                reader.Dispose()
            End If
        End Try
    End Function
#End Region

#Region "所轄部署情報からGHSデータ一覧を追加・作成する"
    ''' <summary>
    ''' 所轄部署情報からGHSデータ一覧を追加・作成する
    ''' </summary>
    ''' <param name="bstNo">BSTNO</param>
    ''' <param name="syutenCode">所轄部署コード</param>
    ''' <param name="syutenList">所轄部署データ一覧</param>
    ''' <returns>コピー後のGHSデータ一覧</returns>
    ''' <remarks></remarks>
    Public Function GetCopyBstGhsInfoList(bstNo As String, syutenCode As String,
                                          syutenList As List(Of SyutenData)) As List(Of BstGhsInfo)
        Dim returnValue As New List(Of BstGhsInfo)
        ' Every stored row for bstNo is returned, across all SYUTEN_CD values. Only rows whose
        ' syutenCd equals syutenCode get copies. Example: rows (A,c1), (B,c1), (A,c2) with
        ' syutenCode A and targets X, Y give (A,c1), (X,c1), (Y,c1), (B,c1), (A,c2), (X,c2),
        ' (Y,c2).
        For Each info As BstGhsInfo In GetBstGhsInfo(bstNo, String.Empty, False)
            returnValue.Add(info)
            If info.syutenCd = syutenCode Then
                ' Target codes are not compared with codes already stored. A target already
                ' present for bstNo therefore yields a second row for the same class.
                For Each syuten As SyutenData In syutenList
                    ' A new object per target lets each copy carry its own syutenCd while classCd
                    ' and kbnCd stay as in the source row.
                    Dim copyData As New BstGhsInfo
                    copyData.bstNo = info.bstNo
                    copyData.syutenCd = syuten.SyutenCd
                    copyData.classCd = info.classCd
                    copyData.kbnCd = info.kbnCd
                    returnValue.Add(copyData)
                Next
            End If
        Next
        Return returnValue
    End Function
#End Region

#Region "BST_NO指定で所轄部署リストを取得"
    ''' <summary>
    ''' BSTNOをキーに所轄部署リストを取得する
    ''' </summary>
    ''' <param name="bstNo">bstキー</param>
    ''' <returns>所轄部署一覧</returns>
    ''' <remarks></remarks>
    Public Function GetBstSyutenList(bstNo As String) As List(Of String)
        Dim sql As New StringBuilder
        Dim param As List(Of DbAccParameter)
        Dim reader As IEnumerator(Of IDataReader) = Nothing
        Dim result As New List(Of String)
        Dim syutenCd As String

        Try
            sql.Append("SELECT ")
            sql.Append("  SYUTEN_CD ")
            sql.Append("FROM ")
            sql.Append("  BST_GHS_MST ")
            sql.Append("WHERE ")
            ' Grouping returns each SYUTEN_CD once. This query always reads BST_GHS_MST, whatever
            ' TargetTableMode is.
            sql.Append("  BST_NO = @BST_NO ")
            sql.Append("GROUP BY ")
            sql.Append("  SYUTEN_CD ")

            param = New List(Of DbAccParameter)
            setParameter(param, "@BST_NO", bstNo)

            reader = DbAcc.ExecuteSelectRead(sql.ToString, param).GetEnumerator

            Do While reader.MoveNext
                ' Unlike GetTempSyutenGroup, empty codes are not filtered out here.
                syutenCd = GetText(reader.Current, "SYUTEN_CD")
                result.Add(syutenCd)
            Loop

            Return result

        Catch ex As Exception
            Throw
        Finally
            If Not IsNothing(reader) Then
                reader.Dispose()
            End If
        End Try
    End Function
#End Region

#Region "BST_NO指定でGHSの件数を取得"
    ''' <summary>
    ''' Bst(国連番号)のキー指定でGHSの件数を取得
    ''' </summary>
    ''' <param name="bstNo">bstキー</param>
    ''' <returns>ヒットする件数</returns>
    ''' <remarks></remarks>
    Public Function GetGhsCount(bstNo As String) As Integer
        Dim sql As New StringBuilder
        Dim param As List(Of DbAccParameter)
        Dim reader As IEnumerator(Of IDataReader) = Nothing
        Dim result As Integer = 0

        Try
            ' The count column is aliased BST_NO but read by ordinal, so the alias has no effect
            ' on the result.
            sql.Append("SELECT COUNT(*) AS BST_NO ")
            sql.Append("FROM ")
            sql.Append("  BST_GHS_MST ")
            sql.Append("WHERE ")
            sql.Append("  BST_NO = @BST_NO ")

            param = New List(Of DbAccParameter)
            setParameter(param, "@BST_NO", bstNo)

            reader = DbAcc.ExecuteSelectRead(sql.ToString, param).GetEnumerator
            If reader.MoveNext Then
                ' COUNT returns one row, so result stays 0 only if the reader yields nothing.
                result = Integer.Parse(GetText(reader.Current(), 0))
            End If

            Return result

        Catch ex As Exception
            ' Wraps the error in a new Exception with the same message and the original as
            ' InnerException. Callers catching a specific exception type will therefore not see it
            ' at this level.
            Throw New Exception(ex.Message, ex)
        Finally
            If Not IsNothing(reader) Then
                reader.Dispose()
            End If
        End Try
    End Function
#End Region

#Region "実績情報に移せる所轄部署の件数を取得"
    ''' <summary>
    ''' 実績情報に移せるシステム所轄以外の所轄部署の件数を取得する
    ''' </summary>
    ''' <param name="bstNo">国連コード</param>
    ''' <returns>実績情報に移せる所轄部署の件数</returns>
    ''' <remarks></remarks>
    Public Function GetGhsSyutenCount(bstNo As String) As Integer
        Dim sql As New StringBuilder
        Dim param As List(Of DbAccParameter)
        Dim reader As IEnumerator(Of IDataReader) = Nothing
        Dim result As Integer

        Try
            sql.AppendLine("SELECT COUNT(*) ")
            ' The inner query reduces BST_GHS_MST to the distinct SYUTEN_CD values for bstNo, so
            ' each code counts once however many class rows it has.
            sql.AppendLine("FROM ( ")
            sql.AppendLine("    SELECT DISTINCT ")
            sql.AppendLine("      SYUTEN_CD ")
            sql.AppendLine("    FROM ")
            sql.AppendLine("      BST_GHS_MST ")
            sql.AppendLine("    WHERE ")
            sql.AppendLine("      BST_NO = @BST_NO ")
            sql.AppendLine(" ) ghs ")
            ' The INNER JOIN drops codes with no SYUTEN_MST row. The <> 1 test also excludes rows
            ' whose SYSTEM_FLAG is null, because that comparison is not true in SQL. For example,
            ' codes with flags 1, 0 and 2 give 2.
            sql.AppendLine(" INNER JOIN SYUTEN_MST syuten ")
            sql.AppendLine("    ON ghs.SYUTEN_CD = syuten.SYUTEN_CD ")
            sql.AppendLine("WHERE ")
            sql.AppendLine("  syuten.SYSTEM_FLAG <> 1 ")


            param = New List(Of DbAccParameter)
            setParameter(param, "@BST_NO", bstNo)

            reader = DbAcc.ExecuteSelectRead(sql.ToString, param).GetEnumerator
            If reader.MoveNext Then
                result = Integer.Parse(GetText(reader.Current(), 0))
            End If

            Return result

        Catch ex As Exception
            Throw
        Finally
            If Not IsNothing(reader) Then
                reader.Dispose()
            End If
        End Try
    End Function
#End Region

#Region "BST_NO&SYUTEN_CD指定でSSIの件数を取得"
    ''' <summary>
    ''' Bst(国連番号)&Syuten(所轄部署)のキー指定でSSIの件数を取得
    ''' </summary>
    ''' <param name="bstNo">bstキー</param>
    ''' <param name="syutenCd">所轄部署</param>
    ''' <returns>ヒットする件数</returns>
    ''' <remarks></remarks>
    Public Function GetSsiCount(bstNo As String, syutenCd As String) As Integer
        Dim sql As New StringBuilder
        Dim param As List(Of DbAccParameter)
        Dim reader As IEnumerator(Of IDataReader) = Nothing

        Try
            sql.Append("SELECT ")
            sql.Append("  COUNT(*) COUNT ")
            sql.Append("FROM ")
            sql.Append("  SIHN_SSI_MST ")
            sql.Append("WHERE ")
            sql.Append("  BST_NO = @BST_NO ")
            sql.Append("  AND SYUTEN_CD = @SYUTEN_CD ")

            ' Tbl mode reads SIHN_SSI_TBL instead. Both BST_NO and SYUTEN_CD must match for a row
            ' to be counted.
            If TargetTableMode = TargetTable.Tbl Then
                sql.Replace("SIHN_SSI_MST", "SIHN_SSI_TBL")
            End If
            param = New List(Of DbAccParameter)
            setParameter(param, "@BST_NO", bstNo)
            setParameter(param, "@SYUTEN_CD", syutenCd)

            reader = DbAcc.ExecuteSelectRead(sql.ToString, param).GetEnumerator
            ' COUNT returns one row, so the unchecked MoveNext still positions on the value.
            reader.MoveNext()

            Return Integer.Parse(reader.Current().Item(0))

        Catch ex As Exception
            Throw
        Finally
            If Not IsNothing(reader) Then
                reader.Dispose()
            End If
        End Try
    End Function
#End Region

#Region "BSTに対してGHS情報を持っているDBデータを取得する"
    ''' <summary>
    ''' 危険有害物質マスターデータ取得(BSTキー)
    ''' </summary>
    ''' <param name="bstNo">BSTNO</param>
    ''' <param name="syutenCd">所轄部署</param>
    ''' <param name="isSyutenKye">所轄部署キー指定か</param>
    ''' <returns>DB情報一覧</returns>
    ''' <remarks></remarks>
    Public Iterator Function GetBstGhsInfo(bstNo As String, syutenCd As String, isSyutenKye As Boolean) As IEnumerable(Of BstGhsInfo)
        Dim sql As New StringBuilder
        Dim param As List(Of DbAccParameter)
        Dim reader As IEnumerator(Of IDataReader) = Nothing

        ' As an Iterator, nothing below runs until the caller starts enumerating. The query
        ' executes on the first MoveNext, and each row is yielded as it is read.
        Try
            sql.Append("SELECT ")
            sql.Append("  BST_NO ")
            sql.Append("  , SYUTEN_CD ")
            sql.Append("  , CLASS_CD ")
            sql.Append("  , KBN_CD ")
            sql.Append("FROM ")
            sql.Append("  BST_GHS_MST ")
            sql.Append("WHERE ")
            sql.Append("  BST_NO = @BST_NO ")
            ' isSyutenKye decides both the extra condition and its parameter, so the SQL and the
            ' parameter list stay in step. When it is False, syutenCd is ignored.
            If isSyutenKye Then
                sql.Append("  and SYUTEN_CD = @SYUTEN_CD ")
            End If

            If TargetTableMode = TargetTable.Tbl Then
                ' The replace runs after the WHERE is appended, so it renames the table in the
                ' finished statement whichever branch was taken.
                sql.Replace("BST_GHS_MST", "BST_GHS_TBL")
            End If
            param = New List(Of DbAccParameter)
            setParameter(param, "@BST_NO", bstNo)
            If isSyutenKye Then
                setParameter(param, "@SYUTEN_CD", syutenCd)
            End If

            reader = DbAcc.ExecuteSelectRead(sql.ToString, param).GetEnumerator
            Do While reader.MoveNext
                Dim data As New BstGhsInfo
                data.bstNo = GetText(reader.Current, "BST_NO")
                data.syutenCd = GetText(reader.Current, "SYUTEN_CD")
                data.classCd = GetText(reader.Current, "CLASS_CD")
                data.kbnCd = GetText(reader.Current, "KBN_CD")
                Yield data
            Loop

        Catch ex As Exception
            Throw
        Finally
            ' In an iterator, the Finally runs when the loop finishes, when an exception leaves
            ' it, or when the caller disposes the enumerator early, as For Each and ToList do. A
            ' manual enumerator abandoned without Dispose keeps the reader open.
            If Not IsNothing(reader) Then
                reader.Dispose()
            End If
        End Try
    End Function
#End Region

#Region "BSTに対してKnkyo情報を持っているDBデータを取得する"
    ''' <summary>
    ''' 危険有害物質マスターデータ取得(BSTキー)
    ''' </summary>
    ''' <param name="bstNo">BSTNO</param>
    ''' <param name="syutenCd">所轄部署</param>
    ''' <param name="isSyutenKey">所轄部署キーか</param>
    ''' <returns>一覧情報</returns>
    ''' <remarks></remarks>
    Public Iterator Function GetBstKnkyoInfo(bstNo As String, syutenCd As String, isSyutenKey As Boolean) As IEnumerable(Of BstKnkyoInfo)
        Dim sql As New StringBuilder
        Dim param As List(Of DbAccParameter)
        Dim reader As IEnumerator(Of IDataReader) = Nothing

        Try
            sql.Append("SELECT ")
            sql.Append("  LANG_CD ")
            sql.Append("  , BST_NO ")
            sql.Append("  , SYUTEN_CD ")
            sql.Append("  , CLASS_CD ")
            sql.Append("  , KONKYO_NAIYO ")
            sql.Append("FROM ")
            sql.Append("  BST_KNKYO_MST ")
            sql.Append("WHERE ")
            ' Rows are also limited to ScreenParameter.LangCode, so only basis texts in the
            ' current language are returned and later copied.
            sql.Append("  LANG_CD = @LANG_CD ")
            sql.Append("  and BST_NO = @BST_NO ")
            If isSyutenKey Then
                sql.Append("  and SYUTEN_CD = @SYUTEN_CD ")
            End If

            If TargetTableMode = TargetTable.Tbl Then
                ' Tbl mode reads BST_KNKYO_TBL, and the LANG_CD and BST_NO conditions stay the
                ' same.
                sql.Replace("BST_KNKYO_MST", "BST_KNKYO_TBL")
            End If
            param = New List(Of DbAccParameter)
            setParameter(param, "@LANG_CD", ScreenParameter.LangCode)
            setParameter(param, "@BST_NO", bstNo)
            If isSyutenKey Then
                setParameter(param, "@SYUTEN_CD", syutenCd)
            End If

            reader = DbAcc.ExecuteSelectRead(sql.ToString, param).GetEnumerator
            Do While reader.MoveNext
                Dim data As New BstKnkyoInfo
                data.langCd = GetText(reader.Current, "LANG_CD")
                data.bstNo = GetText(reader.Current, "BST_NO")
                data.syutenCd = GetText(reader.Current, "SYUTEN_CD")
                data.classCd = GetText(reader.Current, "CLASS_CD")
                data.konkyoNaiyo = GetText(reader.Current, "KONKYO_NAIYO")
                Yield data
            Loop

        Catch ex As Exception
            Throw
        Finally
            If Not IsNothing(reader) Then
                reader.Dispose()
            End If
        End Try
    End Function
#End Region

#Region "BST_NO指定で根拠情報の一覧を取得"
    ''' <summary>
    ''' Bst(国連番号)のキー指定で根拠一覧情報を取得
    ''' </summary>
    ''' <param name="bstNo">bstキー</param>
    ''' <returns>根拠情報一覧</returns>
    ''' <remarks></remarks>
    Public Function GetBstKnkyoInfoList(bstNo As String) As List(Of BstKnkyoInfo)
        ' Returns the basis rows for every SYUTEN_CD of bstNo, still limited to the current
        ' language.
        Return GetBstKnkyoInfo(bstNo, String.Empty, False).ToList
    End Function
#End Region

#Region "BST_NO指定で根拠情報の一覧を取得"
    ''' <summary>
    ''' Bst(国連番号)と所轄部署のキー指定で根拠一覧情報を取得
    ''' </summary>
    ''' <param name="bstNo">bstキー</param>
    ''' <param name="syutenCd">所轄部署</param>
    ''' <returns>根拠情報一覧</returns>
    ''' <remarks></remarks>
    Public Function GetBstKnkyoInfoList(bstNo As String, syutenCd As String) As List(Of BstKnkyoInfo)
        Return GetBstKnkyoInfo(bstNo, syutenCd, True).ToList
    End Function
#End Region

#Region "実績情報に移せる根拠データ一覧を作成する"
    ''' <summary>
    ''' 所轄部署情報から根拠データ一覧を作成する
    ''' </summary>
    ''' <param name="bstNo">BSTNO</param>
    ''' <param name="syutenDataList">所轄部署データ</param>
    ''' <returns>実績情報に移せる根拠データ一覧</returns>
    ''' <remarks></remarks>
    Public Function CreateBstKnkyoInfo(bstNo As String, syutenDataList As List(Of SyutenData)) As List(Of BstKnkyoInfo)
        Dim sql As New StringBuilder
        Dim reader As IEnumerator(Of IDataReader) = Nothing
        Dim result As New List(Of BstKnkyoInfo)
        Dim data As BstKnkyoInfo

        Try
            sql.Append("SELECT ")
            sql.Append("  CLASS_CD ")
            sql.Append("FROM ")
            sql.Append("  GHS_KBN_MST ")
            sql.Append("GROUP BY ")
            sql.Append("  CLASS_CD ")

            reader = DbAcc.ExecuteSelectRead(sql.ToString).GetEnumerator
            Do While reader.MoveNext
                ' Same class-major cross product as CreateBstGhsInfo, except that langCd and
                ' konkyoNaiyo are left unset on each row.
                For Each syutenData As SyutenData In syutenDataList
                    data = New BstKnkyoInfo
                    data.bstNo = bstNo
                    data.syutenCd = syutenData.SyutenCd
                    data.classCd = GetText(reader.Current, "CLASS_CD")
                    result.Add(data)
                Next
            Loop
            Return result
        Catch ex As Exception
            Throw
        Finally
            If Not IsNothing(reader) Then
                reader.Dispose()
            End If
        End Try
    End Function
#End Region

#Region "所轄部署情報から根拠データ一覧を追加・作成する"
    ''' <summary>
    ''' 所轄部署情報から根拠データを追加・作成する
    ''' </summary>
    ''' <param name="bstNo">BSTNO</param>
    ''' <param name="syutenCode">所轄部署コード</param>
    ''' <param name="syutenList">所轄部署データ</param>
    ''' <returns>コピー後の根拠データ一覧</returns>
    ''' <remarks></remarks>
    Public Function GetCopyBstKnkyoInfoList(bstNo As String, syutenCode As String,
                                            syutenList As List(Of SyutenData)) As List(Of BstKnkyoInfo)
        Dim returnValue As New List(Of BstKnkyoInfo)
        For Each info As BstKnkyoInfo In GetBstKnkyoInfo(bstNo, String.Empty, False)
            returnValue.Add(info)
            ' Copies keep langCd and konkyoNaiyo from the source row and change only syutenCd.
            ' Because the source read is limited to the current language, texts in other languages
            ' are neither returned nor copied.
            If info.syutenCd = syutenCode Then
                For Each syuten As SyutenData In syutenList
                    Dim copyData As New BstKnkyoInfo
                    copyData.langCd = info.langCd
                    copyData.bstNo = info.bstNo
                    copyData.syutenCd = syuten.SyutenCd
                    copyData.classCd = info.classCd
                    copyData.konkyoNaiyo = info.konkyoNaiyo
                    returnValue.Add(copyData)
                Next
            End If
        Next
        Return returnValue
    End Function
#End Region

#Region "BSTに対してTHZ情報を持っているDBデータを取得する"
    ''' <summary>
    ''' 危険有害物質マスターデータ取得(BSTキー)
    ''' </summary>
    ''' <param name="bstNo">BSTNO</param>
    ''' <returns>輸送上の注意情報一覧</returns>
    ''' <remarks></remarks>
    Public Function GetBstThzInfoList(bstNo As String) As List(Of BstThzInfo)
        Return GetBstThzInfo(bstNo, String.Empty, False).ToList
    End Function
#End Region

#Region "BSTに対してTHZ情報を持っているDBデータを取得する"
    ''' <summary>
    ''' 危険有害物質マスターデータ取得(BSTキー)
    ''' </summary>
    ''' <param name="bstNo">BSTNO</param>
    ''' <param name="syutenCd">所轄部署</param>
    ''' <returns>輸送上の注意情報一覧</returns>
    ''' <remarks></remarks>
    Public Function GetBstThzInfoList(bstNo As String, syutenCd As String) As List(Of BstThzInfo)
        Return GetBstThzInfo(bstNo, syutenCd, True).ToList
    End Function
#End Region

#Region "所轄部署情報から輸送上の注意データ一覧を追加・作成する"
    ''' <summary>
    ''' 所轄部署情報から輸送上の注意データを追加・作成する
    ''' </summary>
    ''' <param name="bstNo">BSTNO</param>
    ''' <param name="syutenCode">所轄部署コード</param>
    ''' <param name="syutenList">所轄部署データ</param>
    ''' <returns>コピー後の輸送上の注意データ一覧</returns>
    ''' <remarks></remarks>
    Public Function GetCopyBstThzInfoList(bstNo As String, syutenCode As String,
                                          syutenList As List(Of SyutenData)) As List(Of BstThzInfo)
        Dim returnValue As New List(Of BstThzInfo)
        For Each info As BstThzInfo In GetBstThzInfo(bstNo, String.Empty, False)
            returnValue.Add(info)
            ' Copies keep thKbn and renban, so each target code gets the same sequence numbers as
            ' the source code. A target code already stored for bstNo ends up with repeated
            ' numbers.
            If info.syutenCd = syutenCode Then
                For Each syuten As SyutenData In syutenList
                    Dim copyData As New BstThzInfo
                    copyData.bstNo = info.bstNo
                    copyData.syutenCd = syuten.SyutenCd
                    copyData.thKbn = info.thKbn
                    copyData.renban = info.renban
                    copyData.kbnCd = info.kbnCd
                    copyData.zoukiCd = info.zoukiCd
                    copyData.keiroCd = info.keiroCd
                    returnValue.Add(copyData)
                Next
            End If
        Next
        Return returnValue
    End Function
#End Region

#Region "BSTに対してTHZ情報を持っているDBデータを取得する"
    ''' <summary>
    ''' 輸送上の注意マスターデータ取得(BSTキー)
    ''' </summary>
    ''' <param name="bstNo">BSTNO</param>
    ''' <param name="syutenCd">所轄部署</param>
    ''' <param name="isSyutenKey">所轄部署キーか</param>
    ''' <returns>輸送上の注意情報一覧</returns>
    ''' <remarks></remarks>
    Public Iterator Function GetBstThzInfo(bstNo As String, syutenCd As String, isSyutenKey As Boolean) As IEnumerable(Of BstThzInfo)
        Dim sql As New StringBuilder
        Dim param As List(Of DbAccParameter)
        Dim reader As IEnumerator(Of IDataReader) = Nothing

        Try
            sql.Append("SELECT ")
            sql.Append("  BST_NO ")
            sql.Append("  , SYUTEN_CD ")
            sql.Append("  , TH_KBN ")
            sql.Append("  , RENBAN ")
            sql.Append("  , KBN_CD ")
            sql.Append("  , ZOUKI_CD ")
            sql.Append("  , KEIRO_CD ")
            sql.Append("FROM ")
            sql.Append("  BST_THZ_MST ")
            sql.Append("WHERE ")
            sql.Append("  BST_NO = @BST_NO ")
            ' The SYUTEN_CD condition is added only when isSyutenKey is True. No ORDER BY is
            ' given, so rows come in the order the database returns them.
            If isSyutenKey Then
                sql.Append("  AND SYUTEN_CD = @SYUTEN_CD ")
            End If

            If TargetTableMode = TargetTable.Tbl Then
                ' Tbl mode reads BST_THZ_TBL instead of the master table.
                sql.Replace("BST_THZ_MST", "BST_THZ_TBL")
            End If
            param = New List(Of DbAccParameter)
            setParameter(param, "@BST_NO", bstNo)
            If isSyutenKey Then
                setParameter(param, "@SYUTEN_CD", syutenCd)
            End If

            reader = DbAcc.ExecuteSelectRead(sql.ToString, param).GetEnumerator
            Do While reader.MoveNext
                Dim data As New BstThzInfo
                data.bstNo = GetText(reader.Current, "BST_NO")
                data.syutenCd = GetText(reader.Current, "SYUTEN_CD")
                ' TH_KBN and RENBAN are read as text through GetText, although GetChemiThzForTSV
                ' binds TH_KBN as an integer.
                data.thKbn = GetText(reader.Current, "TH_KBN")
                data.renban = GetText(reader.Current, "RENBAN")
                data.kbnCd = GetText(reader.Current, "KBN_CD")
                data.zoukiCd = GetText(reader.Current, "ZOUKI_CD")
                data.keiroCd = GetText(reader.Current, "KEIRO_CD")
                Yield data
            Loop

        Catch ex As Exception
            Throw
        Finally
            If Not IsNothing(reader) Then
                reader.Dispose()
            End If
        End Try
    End Function
#End Region

#Region "BSTに対してDKSI情報を持っているDBデータを取得する"
    ''' <summary>
    ''' 危険有害物質マスターデータ取得(BSTキー)
    ''' </summary>
    ''' <param name="bstNo">BSTNO</param>
    ''' <returns>毒性口腔・経皮一覧</returns>
    ''' <remarks></remarks>
    Public Function GetBstDksiInfoList(bstNo As String) As List(Of BstDksiInfo)
        Return GetBstDksiInfo(bstNo, String.Empty, False).ToList
    End Function
#End Region

#Region "BSTに対してDKSI情報を持っているDBデータを取得する"
    ''' <summary>
    ''' 危険有害物質マスターデータ取得(BSTキー)
    ''' </summary>
    ''' <param name="bstNo">BSTNO</param>
    ''' <param name="syutenCd">所轄部署</param>
    ''' <returns>毒性口腔・経皮一覧</returns>
    ''' <remarks></remarks>
    Public Function GetBstDksiInfoList(bstNo As String, syutenCd As String) As List(Of BstDksiInfo)
        Return GetBstDksiInfo(bstNo, syutenCd, True).ToList
    End Function
#End Region

#Region "実績情報に移せる毒性口腔・経皮データ一覧を作成する"
    ''' <summary>
    ''' 所轄部署情報から毒性口腔・経皮データ一覧を作成する
    ''' </summary>
    ''' <param name="bstNo">BSTNO</param>
    ''' <param name="syutenDataList">所轄部署データ</param>
    ''' <returns>実績情報に移せる毒性口腔・経皮データ一覧</returns>
    ''' <remarks></remarks>
    Public Function CreateBstDksiInfo(bstNo As String, syutenDataList As List(Of SyutenData)) As List(Of BstDksiInfo)
        Dim result As New List(Of BstDksiInfo)
        Dim data As BstDksiInfo

        ' No query runs here. Each entry of syutenDataList yields one row with only bstNo and
        ' syutenCd set and every value field left at its default. An empty list gives an empty
        ' result.
        For Each syutenData As SyutenData In syutenDataList
            data = New BstDksiInfo
            data.bstNo = bstNo
            data.syutenCd = syutenData.SyutenCd
            result.Add(data)
        Next
        Return result
    End Function
#End Region

#Region "所轄部署情報から毒性口腔・経皮データ一覧を追加・作成する"
    ''' <summary>
    ''' 所轄部署情報から毒性口腔・経皮データを追加・作成する
    ''' </summary>
    ''' <param name="bstNo">BSTNO</param>
    ''' <param name="syutenCode">所轄部署コード</param>
    ''' <param name="syutenList">所轄部署データ</param>
    ''' <returns>コピー後の毒性口腔・経皮データ一覧</returns>
    ''' <remarks></remarks>
    Public Function GetCopyBstDksiInfoList(bstNo As String, syutenCode As String,
                                           syutenList As List(Of SyutenData)) As List(Of BstDksiInfo)
        Dim returnValue As New List(Of BstDksiInfo)
        For Each info As BstDksiInfo In GetBstDksiInfo(bstNo, String.Empty, False)
            returnValue.Add(info)
            If info.syutenCd = syutenCode Then
                ' Each copy takes all fifteen value fields of the source row. A field added to
                ' BstDksiInfo must also be added here and in GetBstDksiInfo, or copies will lose
                ' it.
                For Each syuten As SyutenData In syutenList
                    Dim copyData As New BstDksiInfo
                    copyData.bstNo = info.bstNo
                    copyData.syutenCd = syuten.SyutenCd
                    copyData.kyuseiDokuseKeiko = info.kyuseiDokuseKeiko
                    copyData.kyuseiDokuseKeihi = info.kyuseiDokuseKeihi
                    copyData.kyuseiDokuseGas = info.kyuseiDokuseGas
                    copyData.kyuseiDokuseJyouki1 = info.kyuseiDokuseJyouki1
                    copyData.kyuseiDokuseJyouki2 = info.kyuseiDokuseJyouki2
                    copyData.kyuseiFunjinMisuto = info.kyuseiFunjinMisuto
                    copyData.lc50Gyorui = info.lc50Gyorui
                    copyData.lc50Kokakurui = info.lc50Kokakurui
                    copyData.lc50Sourui = info.lc50Sourui
                    copyData.dokuseiJyoritsuKyuusei = info.dokuseiJyoritsuKyuusei
                    copyData.noecGyorui = info.noecGyorui
                    copyData.noecKokakurui = info.noecKokakurui
                    copyData.noecSorui = info.noecSorui
                    copyData.kyusokuBunkai = info.kyusokuBunkai
                    copyData.dokuseiJyoritsuChoukikan = info.dokuseiJyoritsuChoukikan
                    returnValue.Add(copyData)
                Next
            End If
        Next
        Return returnValue
    End Function
#End Region

#Region "BSTに対してDKSI情報を持っているDBデータを取得する"
    ''' <summary>
    ''' 毒性マスターデータ取得(BSTキー)
    ''' </summary>
    ''' <param name="bstNo">BSTNO</param>
    ''' <param name="syutenCd">所轄部署</param>
    ''' <param name="isSyutenKey">所轄部署キーか</param>
    ''' <returns>毒性口腔・経皮一覧</returns>
    ''' <remarks></remarks>
    Public Iterator Function GetBstDksiInfo(bstNo As String, syutenCd As String, isSyutenKey As Boolean) As IEnumerable(Of BstDksiInfo)
        Dim sql As New StringBuilder
        Dim param As List(Of DbAccParameter)
        Dim reader As IEnumerator(Of IDataReader) = Nothing

        Try
            sql.Append("SELECT ")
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
            sql.Append("  , NOEC_GYORUI ")
            sql.Append("  , DOKUSEI_JYORITSU_KYUUSEI ")
            sql.Append("  , NOEC_KOKAKURUI ")
            sql.Append("  , NOEC_SORUI ")
            sql.Append("  , KYUSOKU_BUNKAI_UM ")
            sql.Append("  , DOKUSEI_JYORITSU_CHOUKI ")
            sql.Append("FROM ")
            sql.Append("  BST_DKSI_MST ")
            sql.Append("WHERE ")
            sql.Append("  BST_NO = @BST_NO ")
            If isSyutenKey Then
                ' The SYUTEN_CD condition and its parameter are added together only when
                ' isSyutenKey is True.
                sql.Append("  AND SYUTEN_CD = @SYUTEN_CD ")
            End If

            If TargetTableMode = TargetTable.Tbl Then
                ' Tbl mode reads BST_DKSI_TBL instead of the master table.
                sql.Replace("BST_DKSI_MST", "BST_DKSI_TBL")
            End If
            param = New List(Of DbAccParameter)
            setParameter(param, "@BST_NO", bstNo)
            If isSyutenKey Then
                setParameter(param, "@SYUTEN_CD", syutenCd)
            End If

            reader = DbAcc.ExecuteSelectRead(sql.ToString, param).GetEnumerator
            Do While reader.MoveNext
                Dim data As New BstDksiInfo
                data.bstNo = GetText(reader.Current, "BST_NO")
                data.syutenCd = GetText(reader.Current, "SYUTEN_CD")
                data.kyuseiDokuseKeiko = GetText(reader.Current, "KYUSEI_DOKUSE_KEIKO")
                data.kyuseiDokuseKeihi = GetText(reader.Current, "KYUSEI_DOKUSE_KEIHI")
                data.kyuseiDokuseGas = GetText(reader.Current, "KYUSEI_DOKUSE_GAS")
                data.kyuseiDokuseJyouki1 = GetText(reader.Current, "KYUSEI_DOKUSE_JYOUKI1")
                data.kyuseiDokuseJyouki2 = GetText(reader.Current, "KYUSEI_DOKUSE_JYOUKI2")
                data.kyuseiFunjinMisuto = GetText(reader.Current, "KYUSEI_FUNJIN_MISUTO")
                data.lc50Gyorui = GetText(reader.Current, "LC50_GYORUI")
                data.lc50Kokakurui = GetText(reader.Current, "LC50_KOKAKURUI")
                data.lc50Sourui = GetText(reader.Current, "LC50_SOURUI")
                data.dokuseiJyoritsuKyuusei = GetText(reader.Current, "DOKUSEI_JYORITSU_KYUUSEI")
                data.noecGyorui = GetText(reader.Current, "NOEC_GYORUI")
                data.noecKokakurui = GetText(reader.Current, "NOEC_KOKAKURUI")
                data.noecSorui = GetText(reader.Current, "NOEC_SORUI")
                ' KYUSOKU_BUNKAI_UM is stored in kyusokuBunkai as the raw code. The TSV query
                ' instead puts the CODE_MST name of the same column into kyusokuBunkaiUm.
                data.kyusokuBunkai = GetText(reader.Current, "KYUSOKU_BUNKAI_UM")
                data.dokuseiJyoritsuChoukikan = GetText(reader.Current, "DOKUSEI_JYORITSU_CHOUKI")
                Yield data
            Loop

        Catch ex As Exception
            Throw
        Finally
            If Not IsNothing(reader) Then
                reader.Dispose()
            End If
        End Try
    End Function
#End Region

#Region "システム所轄以外である所轄部署の数を取得する"
    ''' <summary>
    ''' 所轄部署の件数を取得する
    ''' </summary>
    ''' <returns>抽出された件数</returns>
    ''' <remarks></remarks>
    Public Function GetSyutenCount() As Integer
        Dim sql As New StringBuilder
        Dim reader As IEnumerator(Of IDataReader) = Nothing
        Dim result As Integer

        Try
            sql.AppendLine("SELECT COUNT(*) ")
            sql.AppendLine("FROM SYUTEN_MST ")
            sql.AppendLine("WHERE ")
            ' Counts SYUTEN_MST rows whose SYSTEM_FLAG is not 1, and rows with a null flag are not
            ' counted. Unlike GetGhsSyutenCount, the result does not depend on any BST_NO.
            sql.AppendLine("  SYSTEM_FLAG <> 1 ")

            reader = DbAcc.ExecuteSelectRead(sql.ToString).GetEnumerator
            If reader.MoveNext Then
                result = Integer.Parse(GetText(reader.Current, 0))
            End If

            Return result

        Catch ex As Exception
            Throw
        Finally
            If Not IsNothing(reader) Then
                reader.Dispose()
            End If
        End Try
    End Function
#End Region

End Class
