Imports System.Text

''' <summary>
''' GHS区分マスタ管理クラス (GHS_KBN_MST)
''' </summary>
Public Class GhsKbnManager
    Inherits DataController

#Region "メンバ"
    ''' <summary>
    ''' Connection supplied by the caller, which must already have called SqlConnect; this class
    ''' never closes it.
    ''' </summary>
    Private _dbAcc As DbAccess
#End Region

#Region "コンストラクタ"
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="dbAcc">接続済みのDBアクセス</param>
    Public Sub New(ByVal dbAcc As DbAccess)
        _dbAcc = dbAcc
    End Sub
#End Region

#Region "メソッド"
    ''' <summary>
    ''' GHS分類コードの一覧を取得する (each CLASS_CD of GHS_KBN_MST once, in code order)
    ''' </summary>
    ''' <returns>GHS分類コードのリスト</returns>
    Public Function GetGhsClassGroupList() As List(Of String)
        LogOutPut.ProcStartWrtLog()
        Dim sql As New StringBuilder
        sql.AppendLine("SELECT CLASS_CD ")
        sql.AppendLine("FROM GHS_KBN_MST ")
        ' GROUP BY leaves one row per class code, so five GHS_KBN_MST rows sharing a class code
        ' give one entry.
        sql.AppendLine("GROUP BY CLASS_CD ")
        sql.AppendLine("ORDER BY CLASS_CD ")

        Dim result As New List(Of String)
        Dim reader As IEnumerator(Of IDataReader) = Nothing
        Try
            reader = _dbAcc.ExecuteSelectRead(sql.ToString).GetEnumerator
            Do While reader.MoveNext
                ' A NULL code becomes an empty string through GetText.
                result.Add(GetText(reader.Current, "CLASS_CD"))
            Loop
        Finally
            ' Disposing the enumerator closes the reader and command even when reading a row
            ' throws.
            If Not IsNothing(reader) Then
                reader.Dispose()
            End If
        End Try
        LogOutPut.ProcEndWrtLog()
        Return result
    End Function
#End Region

End Class
