' SQL Server の代わり (stand-in): rewrites the few T-SQL forms that the project's SQL uses into
' SQLite's, so that SQL written for SQL Server runs unchanged on the stand-in. LIKE patterns
' ('[0-9]' classes, case-insensitive matching) are handled by TsqlLikeFunction instead.

Imports System.Text
Imports System.Text.RegularExpressions

''' <summary>
''' T-SQL を SQLite 用に書き換える (stand-in for SQL Server)
''' </summary>
''' <remarks>
''' 文字列リテラルとコメントの中は書き換えない。書き換えるのは次の形だけ:
''' SELECT TOP n … → SELECT … LIMIT n、ISNULL( → IFNULL(、STR(x,1) → 整数の文字列、N'…' → '…'
''' </remarks>
Friend Module SqlRewriter

#Region "正規表現"
    Private ReadOnly TopPattern As New Regex("\bSELECT(\s+(?:DISTINCT\s+)?)TOP\s+(\d+)\s+", RegexOptions.IgnoreCase)
    Private ReadOnly IsNullPattern As New Regex("\bISNULL\s*\(", RegexOptions.IgnoreCase)
    Private ReadOnly StrPattern As New Regex("\bSTR\s*\(\s*([^(),]+?)\s*,\s*1\s*\)", RegexOptions.IgnoreCase)
    Private ReadOnly NPrefixPattern As New Regex("(?<![\w@#$])N$", RegexOptions.IgnoreCase)
#End Region

#Region "書き換え"
    ''' <summary>
    ''' T-SQL の文を SQLite の文に書き換える
    ''' </summary>
    ''' <param name="sql">T-SQL</param>
    ''' <returns>SQLite で実行できる SQL</returns>
    Public Function Rewrite(sql As String) As String
        If String.IsNullOrEmpty(sql) Then
            Return sql
        End If

        Dim result As New StringBuilder
        Dim limit As String = Nothing
        Dim pos As Integer = 0

        Do While pos < sql.Length
            ' リテラル・コメントの外側を次の区切りまで取り出して書き換える
            Dim nextPos As Integer = FindSpecial(sql, pos)
            Dim code As String = sql.Substring(pos, nextPos - pos)

            code = IsNullPattern.Replace(code, "IFNULL(")
            code = StrPattern.Replace(code, "CAST(CAST(ROUND($1) AS INTEGER) AS TEXT)")
            code = TopPattern.Replace(code, Function(m As Match)
                                                 limit = m.Groups(2).Value
                                                 Return "SELECT" & m.Groups(1).Value
                                             End Function)
            If nextPos < sql.Length AndAlso sql(nextPos) = "'"c Then
                ' N'…' (Unicode literal) → '…'
                code = NPrefixPattern.Replace(code, String.Empty)
            End If
            result.Append(code)
            pos = nextPos

            ' リテラル・コメントはそのまま写す
            If pos < sql.Length Then
                Dim endPos As Integer = FindSpecialEnd(sql, pos)
                result.Append(sql, pos, endPos - pos)
                pos = endPos
            End If
        Loop

        If limit IsNot Nothing Then
            ' TOP n は文の末尾の LIMIT n にする (末尾の ; と空白の前)
            Dim text As String = result.ToString().TrimEnd()
            If text.EndsWith(";") Then
                text = text.Substring(0, text.Length - 1)
            End If
            Return text & " LIMIT " & limit
        End If
        Return result.ToString()
    End Function
#End Region

#Region "リテラル・コメントの位置"
    ''' <summary>次の文字列リテラル・コメントの開始位置 (無ければ末尾)</summary>
    Private Function FindSpecial(sql As String, start As Integer) As Integer
        For i As Integer = start To sql.Length - 1
            Dim c As Char = sql(i)
            If c = "'"c Then
                Return i
            End If
            If i + 1 < sql.Length Then
                If (c = "-"c AndAlso sql(i + 1) = "-"c) OrElse (c = "/"c AndAlso sql(i + 1) = "*"c) Then
                    Return i
                End If
            End If
        Next
        Return sql.Length
    End Function

    ''' <summary>start で始まる文字列リテラル・コメントの次の位置</summary>
    Private Function FindSpecialEnd(sql As String, start As Integer) As Integer
        Dim endPos As Integer
        If sql(start) = "'"c Then
            ' '' はリテラル中の ' を表す
            Dim i As Integer = start + 1
            Do While i < sql.Length
                If sql(i) = "'"c Then
                    If i + 1 < sql.Length AndAlso sql(i + 1) = "'"c Then
                        i += 2
                        Continue Do
                    End If
                    Return i + 1
                End If
                i += 1
            Loop
            Return sql.Length
        ElseIf sql(start) = "-"c Then
            endPos = sql.IndexOf(ControlChars.Lf, start)
            Return If(endPos < 0, sql.Length, endPos)
        Else
            endPos = sql.IndexOf("*/", start + 2)
            Return If(endPos < 0, sql.Length, endPos + 2)
        End If
    End Function
#End Region

End Module
