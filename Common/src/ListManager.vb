''' <summary>
''' リスト操作クラス
''' </summary>
Public Class ListManager

    ''' <summary>
    ''' 先頭の要素を取得する
    ''' </summary>
    ''' <typeparam name="T">要素の型</typeparam>
    ''' <param name="list">対象</param>
    ''' <returns>先頭の要素 (空なら Nothing)</returns>
    Public Shared Function GetFirstListData(Of T)(ByVal list As IEnumerable(Of T)) As T
        For Each item As T In list
            Return item
        Next
        Return Nothing
    End Function

End Class
