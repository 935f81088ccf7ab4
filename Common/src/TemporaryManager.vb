''' <summary>
''' 一時データ管理クラス (The draft tables *_TBL of substances and products)
''' </summary>
''' <remarks>
''' A screen saves work in progress to the *_TBL tables; these methods find and discard it.
''' </remarks>
Public Class TemporaryManager
    Inherits DataController

#Region "定数"
    ''' <summary>物質の一時テーブル</summary>
    Private Shared ReadOnly CHEMICAL_TABLES As String() = { _
        "BST_KHN_TBL", "BST_NAME_TBL", "BST_GHS_TBL", "BST_KNKYO_TBL", "BST_THZ_TBL", "BST_DKSI_TBL"}
    ''' <summary>商品の一時テーブル</summary>
    Private Shared ReadOnly PRODUCT_TABLES As String() = { _
        "SIHN_KHN_TBL", "SIHN_NAME_TBL", "SIHN_SSI_TBL", "SIHN_GHS_TBL", "SIHN_KNKYO_TBL", "SIHN_THZ_TBL", _
        "SIHN_LABEL_COMMON_TBL", "SIHN_LABEL_HZARD_TBL", "SIHN_LABEL_ATTENTION_TBL"}
#End Region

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
    ''' 一時データ (物質・商品) があるか
    ''' </summary>
    ''' <returns>True: ある</returns>
    Public Function isExistsTemporary() As Boolean
        LogOutPut.ProcStartWrtLog()
        Dim result As Boolean = ExistsRows(CHEMICAL_TABLES) OrElse ExistsRows(PRODUCT_TABLES)
        LogOutPut.ProcEndWrtLog()
        Return result
    End Function

    ''' <summary>
    ''' 一時データ (物質・商品) を削除する
    ''' </summary>
    Public Sub DeleteTemporary()
        LogOutPut.ProcStartWrtLog()
        DeleteRows(CHEMICAL_TABLES)
        DeleteRows(PRODUCT_TABLES)
        LogOutPut.ProcEndWrtLog()
    End Sub

    ''' <summary>
    ''' 物質の一時データがあるか
    ''' </summary>
    ''' <returns>True: ある</returns>
    Public Function isExistsChemicalTemporary() As Boolean
        LogOutPut.ProcStartWrtLog()
        Dim result As Boolean = ExistsRows(CHEMICAL_TABLES)
        LogOutPut.ProcEndWrtLog()
        Return result
    End Function

    ''' <summary>
    ''' 物質の一時データを削除する
    ''' </summary>
    Public Sub DeleteChemicalTemporary()
        LogOutPut.ProcStartWrtLog()
        DeleteRows(CHEMICAL_TABLES)
        LogOutPut.ProcEndWrtLog()
    End Sub
#End Region

#Region "内部処理"
    ''' <summary>
    ''' いずれかのテーブルに行があるか
    ''' </summary>
    Private Function ExistsRows(ByVal tables As String()) As Boolean
        For Each table As String In tables
            Dim reader As IEnumerator(Of IDataReader) = Nothing
            Try
                reader = _dbAcc.ExecuteSelectRead("SELECT COUNT(*) FROM " & table).GetEnumerator
                If reader.MoveNext AndAlso Integer.Parse(GetText(reader.Current, 0)) > 0 Then
                    Return True
                End If
            Finally
                If Not IsNothing(reader) Then
                    reader.Dispose()
                End If
            End Try
        Next
        Return False
    End Function

    ''' <summary>
    ''' テーブルの行をすべて削除する
    ''' </summary>
    Private Sub DeleteRows(ByVal tables As String())
        For Each table As String In tables
            _dbAcc.Execute("DELETE FROM " & table)
        Next
    End Sub
#End Region

End Class
