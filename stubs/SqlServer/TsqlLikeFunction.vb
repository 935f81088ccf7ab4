' SQL Server の代わり (stand-in): replaces SQLite's like() so that the LIKE operator matches as
' SQL Server's does: % and _ wildcards, [abc] / [0-9] / [^0-9] character classes (also used to
' escape a wildcard, as in [%]), and no distinction of upper and lower case (SQL Server's
' default collation is case-insensitive).

Imports System.Text
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

''' <summary>
''' T-SQL の LIKE (stand-in for SQL Server)
''' </summary>
''' <remarks>SQLite は「X LIKE Y」を like(Y, X) として呼ぶ</remarks>
<SqliteFunction(Name:="like", Arguments:=2, FuncType:=FunctionType.Scalar)>
Public Class TsqlLikeFunction
    Inherits SqliteFunction

#Region "フィールド"
    ''' <summary>パターンごとの正規表現</summary>
    Private Shared ReadOnly Cache As New Dictionary(Of String, Regex)
#End Region

#Region "照合"
    ''' <summary>
    ''' LIKE を評価する
    ''' </summary>
    ''' <param name="args">(0) パターン、(1) 値</param>
    ''' <returns>一致すれば 1、しなければ 0、どちらかが NULL なら NULL</returns>
    Public Overrides Function Invoke(args() As Object) As Object
        If args(0) Is Nothing OrElse args(1) Is Nothing OrElse
           IsDBNull(args(0)) OrElse IsDBNull(args(1)) Then
            Return DBNull.Value
        End If
        Return If(GetRegex(Convert.ToString(args(0))).IsMatch(Convert.ToString(args(1))), 1, 0)
    End Function
#End Region

#Region "パターン変換"
    ''' <summary>
    ''' T-SQL の LIKE パターンを正規表現にする
    ''' </summary>
    Private Shared Function GetRegex(pattern As String) As Regex
        SyncLock Cache
            Dim result As Regex = Nothing
            If Cache.TryGetValue(pattern, result) Then
                Return result
            End If

            Dim re As New StringBuilder("^")
            Dim i As Integer = 0
            Do While i < pattern.Length
                Dim c As Char = pattern(i)
                Dim close As Integer = -1
                If c = "["c Then
                    close = pattern.IndexOf("]"c, i + 2)
                End If
                If c = "%"c Then
                    re.Append(".*")
                ElseIf c = "_"c Then
                    re.Append(".")
                ElseIf close > 0 Then
                    ' [..] 文字クラス、[^..] 否定、a-z 範囲
                    Dim body As String = pattern.Substring(i + 1, close - i - 1)
                    re.Append("[")
                    If body.StartsWith("^") AndAlso body.Length > 1 Then
                        re.Append("^")
                        body = body.Substring(1)
                    End If
                    For Each b As Char In body
                        If b = "-"c Then
                            re.Append("-")
                        Else
                            re.Append(Regex.Escape(b.ToString()).Replace("]", "\]"))
                        End If
                    Next
                    re.Append("]")
                    i = close
                Else
                    re.Append(Regex.Escape(c.ToString()))
                End If
                i += 1
            Loop
            re.Append("$")

            result = New Regex(re.ToString(), RegexOptions.IgnoreCase Or RegexOptions.Singleline Or RegexOptions.CultureInvariant)
            Cache(pattern) = result
            Return result
        End SyncLock
    End Function
#End Region

End Class
