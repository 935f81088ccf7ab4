' Collects every distinct substance number and source code pair in BST_GHS_MST into a set supplied
' by the caller, storing each pair as one underscore-joined key.
Imports System.Text

Public Class BstSelect
    Inherits Common.DataController

    ''' <summary>
    ''' BST_GHS_MSTで貸出に必要なHSを格納する
    ''' </summary>
    ''' <param name="atgHs">atg</param>
    ''' <remarks>Nothing</remarks>
    Public Sub GetBstGhsSyutten2Hs(ByRef atgHs As HashSet(Of String))
        Dim sql As New StringBuilder()
        Dim rder As IEnumerator(Of IDataReader) = Nothing
        Try
            'SQL文の作成
            sql.Append("SELECT distinct")
            sql.Append(" BST_NO, SYUTEN_CD ")
            sql.Append("FROM BST_GHS_MST")

            'SQL文の実行
            rder = ScreenParameter.DbAcc.ExecuteSelectRead(sql.ToString()).GetEnumerator
            While rder.MoveNext()
                ' Keys look like BST_NO & "_" & SYUTEN_CD. The set is not cleared first, so
                ' earlier entries stay, and Add skips any key already present.
                atgHs.Add(GetText(rder.Current, "BST_NO") & "_" & GetText(rder.Current, "SYUTEN_CD"))
            End While
        Finally
            If IsNothing(rder) = False Then
                rder.Dispose()
            End If
        End Try
    End Sub

End Class
