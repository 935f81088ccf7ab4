Imports System.Globalization
Imports System.Text.RegularExpressions

''' <summary>
''' 入力チェッククラス (Validation helpers of the input screens and the imports)
''' </summary>
''' <remarks>
''' The checks that screens run on optional fields (IsUnsignedInteger, IsIntegerMinus,
''' IsDoubleByteLen, IsNumericChr, IsAlphanumericChr) accept an empty string.
''' </remarks>
Public Class DataCheck

#Region "空チェック"
    ''' <summary>
    ''' 空か (Nothing or "")
    ''' </summary>
    Public Shared Function IsEmpty(ByVal value As String) As Boolean
        Return String.IsNullOrEmpty(value)
    End Function

    ''' <summary>
    ''' 空でないか
    ''' </summary>
    Public Shared Function IsNotEmpty(ByVal value As String) As Boolean
        Return Not String.IsNullOrEmpty(value)
    End Function

    ''' <summary>
    ''' DBNull を空文字にする
    ''' </summary>
    ''' <param name="value">列値</param>
    ''' <returns>文字列 (DBNull / Nothing は String.Empty)</returns>
    Public Shared Function ConvDBNull(ByVal value As Object) As String
        If IsNothing(value) OrElse IsDBNull(value) Then
            Return String.Empty
        End If
        Return value.ToString()
    End Function
#End Region

#Region "文字種チェック"
    ''' <summary>
    ''' 半角数字だけか (e.g. product number)
    ''' </summary>
    Public Shared Function IsNumericChr(ByVal value As String) As Boolean
        Return Regex.IsMatch(ConvDBNull(value), "^[0-9]*$")
    End Function

    ''' <summary>
    ''' 半角英数字だけか (e.g. user number)
    ''' </summary>
    Public Shared Function IsAlphanumericChr(ByVal value As String) As Boolean
        Return Regex.IsMatch(ConvDBNull(value), "^[0-9A-Za-z]*$")
    End Function

    ''' <summary>
    ''' 符号なしの半角数値か ("12", "7.5"; empty is accepted)
    ''' </summary>
    Public Shared Function IsUnsignedInteger(ByVal value As String) As Boolean
        If String.IsNullOrEmpty(value) Then
            Return True
        End If
        Return Regex.IsMatch(value, "^[0-9]+(\.[0-9]+)?$")
    End Function

    ''' <summary>
    ''' 負号つきも可の半角数値か ("-12.5"; empty is accepted)
    ''' </summary>
    Public Shared Function IsIntegerMinus(ByVal value As String) As Boolean
        If String.IsNullOrEmpty(value) Then
            Return True
        End If
        Return Regex.IsMatch(value, "^-?[0-9]+(\.[0-9]+)?$")
    End Function

    ''' <summary>
    ''' 数値に変換できるか
    ''' </summary>
    Public Shared Function IsDoubleChr(ByVal value As String) As Boolean
        Dim result As Double
        Return Double.TryParse(value, NumberStyles.Float, CultureInfo.InvariantCulture, result)
    End Function
#End Region

#Region "桁数チェック"
    ''' <summary>
    ''' 整数部・小数部の桁数が上限以内か (screen input; empty is accepted)
    ''' </summary>
    ''' <param name="value">数値文字列</param>
    ''' <param name="intLen">整数部の桁数</param>
    ''' <param name="decLen">小数部の桁数</param>
    Public Shared Function IsDoubleByteLen(ByVal value As String, ByVal intLen As Integer, ByVal decLen As Integer) As Boolean
        If String.IsNullOrEmpty(value) Then
            Return True
        End If
        Dim parts As String() = value.Split("."c)
        If parts(0).Length > intLen Then
            Return False
        End If
        If parts.Length > 1 AndAlso parts(1).Length > decLen Then
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' 数値の整数部・小数部の桁数が上限以内か (a sign is not counted)
    ''' </summary>
    ''' <param name="value">数値文字列</param>
    ''' <param name="intLen">整数部の桁数</param>
    ''' <param name="decLen">小数部の桁数</param>
    Public Shared Function ChkDecimalLen(ByVal value As String, ByVal intLen As Integer, ByVal decLen As Integer) As Boolean
        Return IsDoubleByteLen(ConvDBNull(value).Trim().TrimStart("-"c, "+"c), intLen, decLen)
    End Function

    ''' <summary>
    ''' 文字数が上限以内か
    ''' </summary>
    ''' <param name="value">文字列</param>
    ''' <param name="maxLen">最大文字数</param>
    Public Shared Function ChkCharLen(ByVal value As String, ByVal maxLen As Integer) As Boolean
        Return ConvDBNull(value).Length <= maxLen
    End Function
#End Region

#Region "範囲チェック"
    ''' <summary>
    ''' 数値が範囲内か (min &lt;= value &lt;= max)
    ''' </summary>
    ''' <param name="value">数値文字列</param>
    ''' <param name="minValue">最小値</param>
    ''' <param name="maxValue">最大値</param>
    Public Shared Function BtweenCheck(ByVal value As String, ByVal minValue As Decimal, ByVal maxValue As Decimal) As Boolean
        Dim number As Decimal
        If Not Decimal.TryParse(value, NumberStyles.Float, CultureInfo.InvariantCulture, number) Then
            Return False
        End If
        Return minValue <= number AndAlso number <= maxValue
    End Function

    ''' <summary>
    ''' 下限が上限以下か
    ''' </summary>
    ''' <param name="lowValue">下限</param>
    ''' <param name="highValue">上限</param>
    Public Shared Function RangeCheck(ByVal lowValue As String, ByVal highValue As String) As Boolean
        Return CDec(lowValue) <= CDec(highValue)
    End Function
#End Region

#Region "CASチェック"
    ''' <summary>
    ''' CAS番号のチェックディジットが正しいか
    ''' </summary>
    ''' <param name="casNo">CAS番号 ("7732-18-5")</param>
    ''' <returns>True: 書式 (2～7桁-2桁-1桁) とチェックディジットが正しい</returns>
    ''' <remarks>
    ''' The check digit is the sum of the other digits, each multiplied by its position counted
    ''' from the right (1, 2, 3 …), modulo 10.
    ''' </remarks>
    Public Shared Function IsCheckDigit(ByVal casNo As String) As Boolean
        If Not Regex.IsMatch(ConvDBNull(casNo), "^[0-9]{2,7}-[0-9]{2}-[0-9]$") Then
            Return False
        End If
        Dim digits As String = casNo.Replace("-", "")
        Dim body As String = digits.Substring(0, digits.Length - 1)
        Dim sum As Integer = 0
        For i As Integer = 0 To body.Length - 1
            sum += CInt(body(body.Length - 1 - i).ToString()) * (i + 1)
        Next
        Return (sum Mod 10) = CInt(digits(digits.Length - 1).ToString())
    End Function
#End Region

#Region "変換"
    ''' <summary>
    ''' 小数部末尾の0を取り除く ("12.500" → "12.5", "3.000" → "3")
    ''' </summary>
    Public Shared Function TrimSmallNumberZero(ByVal value As String) As String
        Dim result As String = ConvDBNull(value)
        If result.Contains(".") Then
            result = result.TrimEnd("0"c).TrimEnd("."c)
        End If
        Return result
    End Function

    ''' <summary>
    ''' LIKE 句の特殊文字 ([ % _) をリテラルにする (SQL Server form: [[], [%], [_])
    ''' </summary>
    Public Shared Function safeSqlLikeClauseLiteral(ByVal value As String) As String
        Return ConvDBNull(value).Replace("[", "[[]").Replace("%", "[%]").Replace("_", "[_]")
    End Function
#End Region

End Class
