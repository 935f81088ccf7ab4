Imports System.Text

''' <summary>
''' バージョン管理クラス (The single row of VERSION_MST: the data version of TSV files)
''' </summary>
Public Class VersionMst
    Inherits DataController

#Region "メンバ"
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
    ''' バージョンを取得する
    ''' </summary>
    ''' <returns>バージョン (行が無ければ String.Empty)</returns>
    Public Function GetVersion() As String
        LogOutPut.ProcStartWrtLog()
        Dim result As String = String.Empty
        Dim reader As IEnumerator(Of IDataReader) = Nothing
        Try
            reader = _dbAcc.ExecuteSelectRead("SELECT VERSION FROM VERSION_MST ").GetEnumerator
            If reader.MoveNext Then
                result = GetText(reader.Current, "VERSION")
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
    ''' バージョンが一致するか確認する
    ''' </summary>
    ''' <param name="version">ファイルのバージョン</param>
    ''' <returns>True: 一致</returns>
    Public Function ChkVersion(ByVal version As String) As Boolean
        LogOutPut.ProcStartWrtLog()
        Dim result As Boolean = (GetVersion() = version)
        LogOutPut.ProcEndWrtLog()
        Return result
    End Function
#End Region

End Class
