''' <summary>
''' Deletes rows for one explosive number from a set of master tables, and empties the matching work
''' tables, by building DELETE statements and running them through ScreenParameter.DbAcc.Execute.
''' The master deletes pass the number as a VarChar parameter through setParameter, along with a
''' source code and, in two overloads, a language code, so these values never become part of the SQL
''' text. The work-table deletes have no WHERE clause and remove every row. No method reads the
''' result of Execute or checks whether any row matched. The class keeps no state of its own, so the
''' caller decides which tables to clear and in what order.
''' </summary>
Public Class ChemicalDelete
   Inherits Common.DataController

   ''' <summary>
   ''' 爆発性マスタ(BST_KHN_MST)から交付の情報を物理削除します。
   ''' </summary>
   ''' <param name="bstNo">爆発性番号</param>
   ''' <remarks></remarks>
   Public Sub DeleteBstKhn(ByVal bstNo As String)
      '--------------------------------------------------
      'SQL文の生成
      '--------------------------------------------------
      Dim sbSql As New System.Text.StringBuilder()
      '削除SQL
      sbSql.Append("DELETE ")
      ' Each fragment ends with a space so the pieces join into valid SQL, giving "DELETE FROM
      ' BST_KHN_MST WHERE   BST_NO = @BST_NO ". Without a trailing space, keywords would run
      ' together, as in FROMBST_KHN_MST.
      sbSql.Append("FROM ")
      sbSql.Append("  BST_KHN_MST ")
      sbSql.Append("WHERE ")
      ' The number is the only filter, so every BST_KHN_MST row with that number is deleted,
      ' whatever its other columns hold. A number that has no rows deletes nothing.
      sbSql.Append("  BST_NO = @BST_NO ")

      'パラメータ設定
      Dim listDbAccPrm As New List(Of Common.DbAccParameter)
      '爆発性番号
      setParameter(listDbAccPrm, "@BST_NO", bstNo, Common.DbAccParameter.DbColumnType.ColTypeVarChar)

      '--------------------------------------------------
      'SQL発行
      '--------------------------------------------------
      ScreenParameter.DbAcc.Execute(sbSql.ToString(), listDbAccPrm)
   End Sub

   ''' <summary>
   ''' 爆発性ワークテーブル(BST_KHN_TBL)から交付の情報を物理削除します。
   ''' </summary>
   ''' <remarks></remarks>
   Public Sub DeleteBstKhnTbl()
      '--------------------------------------------------
      'SQL文の生成
      '--------------------------------------------------
      Dim sbSql As New System.Text.StringBuilder()
      '削除SQL
      sbSql.Append("DELETE ")
      ' With no WHERE clause this clears the whole work table, not just the rows for one number.
      ' That is why it takes no parameters and calls the Execute overload that has no parameter
      ' list.
      sbSql.Append("FROM ")
      ' The trailing space matches the other fragments, although nothing follows it in this
      ' statement.
      sbSql.Append("  BST_KHN_TBL ")

      '--------------------------------------------------
      'SQL発行
      '--------------------------------------------------
      ScreenParameter.DbAcc.Execute(sbSql.ToString())
   End Sub

   ''' <summary>
   ''' 爆発性名マスタ(BST_NAME_MST)から交付の情報を物理削除します。
   ''' </summary>
   ''' <param name="bstNo">爆発性番号</param>
   ''' <remarks></remarks>
   Public Sub DeleteBstName(ByVal bstNo As String)
      '--------------------------------------------------
      'SQL文の生成
      '--------------------------------------------------
      Dim sbSql As New System.Text.StringBuilder()
      '削除SQL
      sbSql.Append("DELETE ")
      ' This overload deletes the name rows for every language under the number. The two-argument
      ' overload below deletes a single language and leaves the others in place.
      sbSql.Append("FROM ")
      sbSql.Append("  BST_NAME_MST ")
      sbSql.Append("WHERE ")
      ' The statement is identical to the master delete above except for the table name. The same
      ' placeholder name means the same single parameter list is built.
      sbSql.Append("  BST_NO = @BST_NO ")

      'パラメータ設定
      Dim listDbAccPrm As New List(Of Common.DbAccParameter)
      '爆発性番号
      setParameter(listDbAccPrm, "@BST_NO", bstNo, Common.DbAccParameter.DbColumnType.ColTypeVarChar)

      '--------------------------------------------------
      'SQL発行
      '--------------------------------------------------
      ScreenParameter.DbAcc.Execute(sbSql.ToString(), listDbAccPrm)
   End Sub

   ''' <summary>
   ''' 爆発性名マスタ(BST_NAME_MST)から交付の情報を物理削除します。
   ''' </summary>
   ''' <param name="bstNo">爆発性番号</param>
   ''' <param name="lang">言語コード</param>
   ''' <remarks></remarks>
   Public Sub DeleteBstName(ByVal bstNo As String, ByVal lang As String)
      '--------------------------------------------------
      'SQL文の生成
      '--------------------------------------------------
      Dim sbSql As New System.Text.StringBuilder()
      '削除SQL
      sbSql.Append("DELETE ")
      ' LANG_CD is added to the condition. With bstNo "B001" and lang "EN", only the EN row for
      ' B001 is removed, and B001 rows in other languages stay.
      sbSql.Append("FROM ")
      sbSql.Append("  BST_NAME_MST ")
      sbSql.Append("WHERE ")
      ' The language condition comes first here, and the parameters below are added in the same
      ' order, LANG_CD then BST_NO.
      sbSql.Append("  LANG_CD = @LANG_CD ")
      sbSql.Append("AND ")
      ' Both conditions must hold. A language code with no row for this number therefore deletes
      ' nothing, even when other languages exist.
      sbSql.Append("  BST_NO = @BST_NO ")

      'パラメータ設定
      Dim listDbAccPrm As New List(Of Common.DbAccParameter)
      '言語コード
      setParameter(listDbAccPrm, "@LANG_CD", lang, Common.DbAccParameter.DbColumnType.ColTypeVarChar)
      '爆発性番号
      setParameter(listDbAccPrm, "@BST_NO", bstNo, Common.DbAccParameter.DbColumnType.ColTypeVarChar)

      '--------------------------------------------------
      'SQL発行
      '--------------------------------------------------
      ScreenParameter.DbAcc.Execute(sbSql.ToString(), listDbAccPrm)
   End Sub

   ''' <summary>
   ''' 爆発性名ワークテーブル(BST_NAME_TBL)から交付の情報を物理削除します。
   ''' </summary>
   ''' <remarks></remarks>
   Public Sub DeleteBstNameTbl()
      '--------------------------------------------------
      'SQL文の生成
      '--------------------------------------------------
      Dim sbSql As New System.Text.StringBuilder()
      '削除SQL
      sbSql.Append("DELETE ")
      ' Empties the name work table outright, for every number and language, just as the other
      ' work-table deletes do.
      sbSql.Append("FROM ")
      sbSql.Append("  BST_NAME_TBL ")

      '--------------------------------------------------
      'SQL発行
      '--------------------------------------------------
      ScreenParameter.DbAcc.Execute(sbSql.ToString())
   End Sub

   ''' <summary>
   ''' 爆発性ガスマスタ(BST_GHS_MST)から交付の情報を物理削除します。
   ''' </summary>
   ''' <param name="bstNo">爆発性番号</param>
   ''' <param name="syutenCd">出典区分</param>
   ''' <remarks></remarks>
   Public Sub DeleteBstGhs(ByVal bstNo As String, ByVal syutenCd As String)
      '--------------------------------------------------
      'SQL文の生成
      '--------------------------------------------------
      Dim sbSql As New System.Text.StringBuilder()
      '削除SQL
      sbSql.Append("DELETE ")
      ' Unlike the name and basic masters, this table is keyed by number and source code together.
      sbSql.Append("FROM ")
      sbSql.Append("  BST_GHS_MST ")
      sbSql.Append("WHERE ")
      sbSql.Append("  BST_NO = @BST_NO ")
      sbSql.Append("AND ")
      ' SYUTEN_CD restricts the delete to one source. With bstNo "B001" and syutenCd "01", B001
      ' rows under source "02" remain. In this class, clearing every source for a number takes one
      ' call per source code.
      sbSql.Append("  SYUTEN_CD = @SYUTEN_CD ")

      'パラメータ設定
      Dim listDbAccPrm As New List(Of Common.DbAccParameter)
      '爆発性番号
      setParameter(listDbAccPrm, "@BST_NO", bstNo, Common.DbAccParameter.DbColumnType.ColTypeVarChar)
      '出典区分
      setParameter(listDbAccPrm, "@SYUTEN_CD", syutenCd, Common.DbAccParameter.DbColumnType.ColTypeVarChar)

      '--------------------------------------------------
      'SQL発行
      '--------------------------------------------------
      ScreenParameter.DbAcc.Execute(sbSql.ToString(), listDbAccPrm)
   End Sub

   ''' <summary>
   ''' 爆発性ガスワークテーブル(BST_GHS_TBL)から交付の情報を物理削除します。
   ''' </summary>
   ''' <remarks></remarks>
   Public Sub DeleteBstGhsTbl()
      '--------------------------------------------------
      'SQL文の生成
      '--------------------------------------------------
      Dim sbSql As New System.Text.StringBuilder()
      '削除SQL
      sbSql.Append("DELETE ")
      ' Clears the whole work table without a filter, so rows for every number and source are
      ' removed together.
      sbSql.Append("FROM ")
      sbSql.Append("  BST_GHS_TBL ")

      '--------------------------------------------------
      'SQL発行
      '--------------------------------------------------
      ScreenParameter.DbAcc.Execute(sbSql.ToString())
   End Sub

   ''' <summary>
   ''' 爆発性構造課マスタ(BST_KNKYO_MST)から交付の情報を物理削除します。
   ''' </summary>
   ''' <param name="bstNo">爆発性番号</param>
   ''' <param name="syutenCd">出典区分</param>
   ''' <remarks></remarks>
   Public Sub DeleteBstKnkyo(ByVal bstNo As String, ByVal syutenCd As String)
      '--------------------------------------------------
      'SQL文の生成
      '--------------------------------------------------
      Dim sbSql As New System.Text.StringBuilder()
      '削除SQL
      sbSql.Append("DELETE ")
      ' Same two-key pattern as the master delete above: number plus source code, with no language
      ' filter.
      sbSql.Append("FROM ")
      sbSql.Append("  BST_KNKYO_MST ")
      sbSql.Append("WHERE ")
      sbSql.Append("  BST_NO = @BST_NO ")
      sbSql.Append("AND ")
      ' Without a language condition, this overload removes the rows for all languages under the
      ' given number and source.
      sbSql.Append("  SYUTEN_CD = @SYUTEN_CD ")

      'パラメータ設定
      Dim listDbAccPrm As New List(Of Common.DbAccParameter)
      '爆発性番号
      setParameter(listDbAccPrm, "@BST_NO", bstNo, Common.DbAccParameter.DbColumnType.ColTypeVarChar)
      '出典区分
      setParameter(listDbAccPrm, "@SYUTEN_CD", syutenCd, Common.DbAccParameter.DbColumnType.ColTypeVarChar)

      '--------------------------------------------------
      'SQL発行
      '--------------------------------------------------
      ScreenParameter.DbAcc.Execute(sbSql.ToString(), listDbAccPrm)
   End Sub

   ''' <summary>
   ''' 爆発性構造課マスタ(BST_KNKYO_MST)から交付の情報を物理削除します。
   ''' </summary>
   ''' <param name="bstNo">爆発性番号</param>
   ''' <param name="syutenCd">出典区分</param>
   ''' <param name="langCd">言語コード</param>
   ''' <remarks></remarks>
   Public Sub DeleteBstKnkyo(ByVal bstNo As String, ByVal syutenCd As String, ByVal langCd As String)
      '--------------------------------------------------
      'SQL文の生成
      '--------------------------------------------------
      Dim sbSql As New System.Text.StringBuilder()
      '削除SQL
      sbSql.Append("DELETE ")
      ' This overload adds a third key. For bstNo "B001", syutenCd "01" and langCd "JA", only rows
      ' matching all three are removed.
      sbSql.Append("FROM ")
      sbSql.Append("  BST_KNKYO_MST ")
      sbSql.Append("WHERE ")
      ' Language is listed first in the WHERE clause, and the parameter list below follows the
      ' same order: LANG_CD, BST_NO, SYUTEN_CD.
      sbSql.Append("  LANG_CD = @LANG_CD ")
      sbSql.Append("AND ")
      sbSql.Append("  BST_NO = @BST_NO ")
      sbSql.Append("AND ")
      ' Every additional AND narrows the match. This call therefore never deletes more than the
      ' two-argument overload would for the same number and source.
      sbSql.Append("  SYUTEN_CD = @SYUTEN_CD ")

      'パラメータ設定
      Dim listDbAccPrm As New List(Of Common.DbAccParameter)
      '言語コード
      setParameter(listDbAccPrm, "@LANG_CD", langCd, Common.DbAccParameter.DbColumnType.ColTypeVarChar)
      '爆発性番号
      setParameter(listDbAccPrm, "@BST_NO", bstNo, Common.DbAccParameter.DbColumnType.ColTypeVarChar)
      '出典区分
      setParameter(listDbAccPrm, "@SYUTEN_CD", syutenCd, Common.DbAccParameter.DbColumnType.ColTypeVarChar)

      '--------------------------------------------------
      'SQL発行
      '--------------------------------------------------
      ScreenParameter.DbAcc.Execute(sbSql.ToString(), listDbAccPrm)
   End Sub

   ''' <summary>
   ''' 爆発性構造課ワークテーブル(BST_KNKYO_TBL)から交付の情報を物理削除します。
   ''' </summary>
   ''' <remarks></remarks>
   Public Sub DeleteBstKnkyoTbl()
      '--------------------------------------------------
      'SQL文の生成
      '--------------------------------------------------
      Dim sbSql As New System.Text.StringBuilder()
      '削除SQL
      sbSql.Append("DELETE ")
      ' Clears every row of the work table, with no parameters involved.
      sbSql.Append("FROM ")
      sbSql.Append("  BST_KNKYO_TBL ")

      '--------------------------------------------------
      'SQL発行
      '--------------------------------------------------
      ScreenParameter.DbAcc.Execute(sbSql.ToString())
   End Sub

   ''' <summary>
   ''' 爆発性積載容器(BST_THZ_MST)から交付の情報を物理削除します。
   ''' </summary>
   ''' <param name="bstNo">爆発性番号</param>
   ''' <param name="syutenCd">出典区分</param>
   ''' <remarks></remarks>
   Public Sub DeleteBstThz(ByVal bstNo As String, ByVal syutenCd As String)
      '--------------------------------------------------
      'SQL文の生成
      '--------------------------------------------------
      Dim sbSql As New System.Text.StringBuilder()
      '削除SQL
      sbSql.Append("DELETE ")
      ' Keyed by number and source code, like the other master deletes that take syutenCd.
      sbSql.Append("FROM ")
      sbSql.Append("  BST_THZ_MST ")
      sbSql.Append("WHERE ")
      sbSql.Append("  BST_NO = @BST_NO ")
      sbSql.Append("AND ")
      ' The source filter leaves rows under other source codes in place. An empty or unmatched
      ' source code simply deletes nothing.
      sbSql.Append("  SYUTEN_CD = @SYUTEN_CD ")

      'パラメータ設定
      Dim listDbAccPrm As New List(Of Common.DbAccParameter)
      '爆発性番号
      setParameter(listDbAccPrm, "@BST_NO", bstNo, Common.DbAccParameter.DbColumnType.ColTypeVarChar)
      '出典区分
      setParameter(listDbAccPrm, "@SYUTEN_CD", syutenCd, Common.DbAccParameter.DbColumnType.ColTypeVarChar)

      '--------------------------------------------------
      'SQL発行
      '--------------------------------------------------
      ScreenParameter.DbAcc.Execute(sbSql.ToString(), listDbAccPrm)
   End Sub

   ''' <summary>
   ''' 爆発性積載容器ワークテーブル(BST_THZ_TBL)から交付の情報を物理削除します。
   ''' </summary>
   ''' <remarks></remarks>
   Public Sub DeleteBstThzTbl()
      '--------------------------------------------------
      'SQL文の生成
      '--------------------------------------------------
      Dim sbSql As New System.Text.StringBuilder()
      '削除SQL
      sbSql.Append("DELETE ")
      ' A full wipe of the work table, so any rows staged for other numbers are lost as well.
      sbSql.Append("FROM ")
      sbSql.Append("  BST_THZ_TBL ")

      '--------------------------------------------------
      'SQL発行
      '--------------------------------------------------
      ScreenParameter.DbAcc.Execute(sbSql.ToString())
   End Sub

   ''' <summary>
   ''' 爆発性判定試験データマスタ(BST_DKSI_MST)から交付の情報を物理削除します。
   ''' </summary>
   ''' <param name="bstNo">爆発性番号</param>
   ''' <param name="syutenCd">出典区分</param>
   ''' <remarks></remarks>
   Public Sub DeleteBstDksi(ByVal bstNo As String, ByVal syutenCd As String)
      '--------------------------------------------------
      'SQL文の生成
      '--------------------------------------------------
      Dim sbSql As New System.Text.StringBuilder()
      '削除SQL
      sbSql.Append("DELETE ")
      ' The last master delete follows the same pattern: parameters are bound through
      ' setParameter, and the command runs through the shared ScreenParameter.DbAcc connection.
      sbSql.Append("FROM ")
      sbSql.Append("  BST_DKSI_MST ")
      sbSql.Append("WHERE ")
      sbSql.Append("  BST_NO = @BST_NO ")
      sbSql.Append("AND ")
      ' Both the number and the source code must match. With bstNo "B001" and syutenCd "01", only
      ' that pair's rows are removed.
      sbSql.Append("  SYUTEN_CD = @SYUTEN_CD ")

      'パラメータ設定
      Dim listDbAccPrm As New List(Of Common.DbAccParameter)
      '爆発性番号
      setParameter(listDbAccPrm, "@BST_NO", bstNo, Common.DbAccParameter.DbColumnType.ColTypeVarChar)
      '出典区分
      setParameter(listDbAccPrm, "@SYUTEN_CD", syutenCd, Common.DbAccParameter.DbColumnType.ColTypeVarChar)

      '--------------------------------------------------
      'SQL発行
      '--------------------------------------------------
      ScreenParameter.DbAcc.Execute(sbSql.ToString(), listDbAccPrm)
   End Sub

   ''' <summary>
   ''' 爆発性判定試験データワークテーブル(BST_DKSI_TBL)から交付の情報を物理削除します。
   ''' </summary>
   ''' <remarks></remarks>
   Public Sub DeleteBstDksiTbl()
      '--------------------------------------------------
      'SQL文の生成
      '--------------------------------------------------
      Dim sbSql As New System.Text.StringBuilder()
      '削除SQL
      sbSql.Append("DELETE ")
      ' As with the other work tables, the result of Execute is not read, so the caller cannot
      ' tell how many rows were removed or whether the table was already empty.
      sbSql.Append("FROM ")
      sbSql.Append("  BST_DKSI_TBL ")

      '--------------------------------------------------
      'SQL発行
      '--------------------------------------------------
      ScreenParameter.DbAcc.Execute(sbSql.ToString())
   End Sub

End Class
