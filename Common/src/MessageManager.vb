Imports System.Text

''' <summary>
''' メッセージ管理クラス (MESSAGE_MST)
''' </summary>
Public Class MessageManager
    Inherits DataController

#Region "メンバ"
    ''' <summary>
    ''' Supplied by the caller already connected; every query in this class runs through it, and
    ''' this class does not open or close it.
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
    ''' メッセージを取得する
    ''' </summary>
    ''' <param name="msgKbn">メッセージ区分 ("E", "W", "I", "Q")</param>
    ''' <param name="msgCd">メッセージコード (e.g. "0001")</param>
    ''' <param name="langCd">言語コード</param>
    ''' <returns>メッセージ (無ければ String.Empty)</returns>
    Public Function GetMessage(ByVal msgKbn As String, ByVal msgCd As String, ByVal langCd As String) As String
        LogOutPut.ProcStartWrtLog()
        ' Parameterized lookup on the three key columns, so the codes passed in are bound as
        ' NVarChar values rather than joined into the SQL text.
        Dim sql As New StringBuilder
        sql.AppendLine("SELECT MSG_TEXT ")
        sql.AppendLine("FROM MESSAGE_MST ")
        sql.AppendLine("WHERE MSG_KBN = @MSG_KBN ")
        sql.AppendLine("  AND MSG_CD = @MSG_CD ")
        sql.AppendLine("  AND LANG_CD = @LANG_CD ")

        Dim param As New List(Of DbAccParameter)
        setParameter(param, "@MSG_KBN", msgKbn, NVarCharColumn)
        setParameter(param, "@MSG_CD", msgCd, NVarCharColumn)
        setParameter(param, "@LANG_CD", langCd, NVarCharColumn)

        Dim result As String = String.Empty
        Dim reader As IEnumerator(Of IDataReader) = Nothing
        Try
            ' Only the first row is read; if no row matches, result stays String.Empty.
            reader = _dbAcc.ExecuteSelectRead(sql.ToString, param).GetEnumerator
            If reader.MoveNext Then
                result = GetText(reader.Current, "MSG_TEXT")
            End If
        Finally
            ' Disposing in Finally releases the enumerator even when GetText throws or later rows
            ' are left unread.
            If Not IsNothing(reader) Then
                reader.Dispose()
            End If
        End Try
        ' An exception above skips this end log, so only successful lookups log both START and
        ' END.
        LogOutPut.ProcEndWrtLog()
        Return result
    End Function

    ''' <summary>
    ''' メッセージを取得し、{0}, {1} … を埋め込み文字列で置き換える
    ''' </summary>
    ''' <param name="msgKbn">メッセージ区分</param>
    ''' <param name="msgCd">メッセージコード</param>
    ''' <param name="values">埋め込み文字列 ({0} から順に)</param>
    ''' <param name="langCd">言語コード</param>
    ''' <returns>メッセージ</returns>
    Public Function GetMessage(ByVal msgKbn As String, ByVal msgCd As String, ByVal values As List(Of String), ByVal langCd As String) As String
        ' Placeholders are replaced in order, e.g. "{0} is over {1}" with values {"Qty","10"}
        ' gives "Qty is over 10"; placeholders beyond values.Count stay as written.
        Dim result As String = GetMessage(msgKbn, msgCd, langCd)
        For i As Integer = 0 To values.Count - 1
            result = result.Replace("{" & i.ToString() & "}", values(i))
        Next
        Return result
    End Function

    ''' <summary>
    ''' 複数のメッセージを改行でつなぐ
    ''' </summary>
    ''' <param name="messages">メッセージのリスト</param>
    ''' <returns>つないだメッセージ</returns>
    Public Function GetAppendMsg(ByVal messages As List(Of String)) As String
        ' An empty list gives an empty string; {"A","B"} gives "A" and "B" separated by CR LF.
        Return String.Join(vbCrLf, messages)
    End Function
#End Region

End Class
