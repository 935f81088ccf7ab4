Imports System.Text
Imports InfoInterface

''' <summary>
''' オプション管理クラス (The single row of OPTION_MST)
''' </summary>
Public Class OptionManager
    Inherits DataController

#Region "メンバ"
    ''' <summary>
    ''' Supplied by the caller already connected and used for both the read and the update.
    ''' </summary>
    Private _dbAcc As DbAccess
#End Region

#Region "プロパティ"
    ''' <summary>更新日時 (UPD_DATE written by UpdateLangCd)</summary>
    Public Property NowSystemDate As DateTime = DateTime.Now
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
    ''' オプション情報を取得する
    ''' </summary>
    ''' <returns>オプション情報 (行が無ければ Nothing)</returns>
    Public Function GetOptionData() As OptionData
        LogOutPut.ProcStartWrtLog()
        Dim sql As New StringBuilder
        ' No WHERE clause: only the first row returned is used.
        sql.AppendLine("SELECT LANG_CD, ATTENTION_LEVEL ")
        sql.AppendLine("FROM OPTION_MST ")

        Dim result As OptionData = Nothing
        Dim reader As IEnumerator(Of IDataReader) = Nothing
        Try
            reader = _dbAcc.ExecuteSelectRead(sql.ToString).GetEnumerator
            ' With no row the method returns Nothing, so callers must check before reading LangCd.
            If reader.MoveNext Then
                result = New OptionData
                result.LangCd = GetText(reader.Current, "LANG_CD")
                result.AttentionLevel = GetText(reader.Current, "ATTENTION_LEVEL")
            End If
        Finally
            If Not IsNothing(reader) Then
                reader.Dispose()
            End If
        End Try
        LogOutPut.ProcEndWrtLog()
        Return result
    End Function

    ''' <summary>
    ''' 言語コードを更新する (UPD_DATE = NowSystemDate)
    ''' </summary>
    ''' <param name="langCd">言語コード</param>
    Public Sub UpdateLangCd(ByVal langCd As String)
        LogOutPut.ProcStartWrtLog()
        Dim sql As New StringBuilder
        ' The UPDATE has no WHERE clause, so it sets LANG_CD on every row of OPTION_MST.
        sql.AppendLine("UPDATE OPTION_MST ")
        sql.AppendLine("SET LANG_CD = @LANG_CD ")
        sql.AppendLine("  , UPD_DATE = @UPD_DATE ")

        Dim param As New List(Of DbAccParameter)
        setParameter(param, "@LANG_CD", langCd, NVarCharColumn)
        ' NowSystemDate defaults to the time this instance was created, so set it first if a later
        ' stamp is wanted.
        setParameter(param, "@UPD_DATE", NowSystemDate, DateTimeColumn)

        ' Errors propagate to the caller, which also skips the END log.
        _dbAcc.Execute(sql.ToString, param)
        LogOutPut.ProcEndWrtLog()
    End Sub
#End Region

End Class
