' Removes a product's data from the product tables. Each *_MST method deletes the rows whose
' PROD_NO equals the given number, and each *_TBL method empties its whole table with no
' condition. Name and grounds rows can also be removed for one language pattern, through overloads
' that share a single three-argument worker. Every method builds its own statement and runs it at
' once through ScreenParameter.DbAcc. The class keeps no state, so the caller decides which tables
' to clear, in what order, and whether the calls share one unit of work.
Imports System.Text
Imports Common

Public Class ProductDelete
    Inherits DataController


    ''' <summary>
    ''' Takes no arguments and sets nothing; all database access goes through ScreenParameter.
    ''' </summary>
    Public Sub New()
    End Sub


    ''' <summary>
    ''' Deletes every SIHN_KHN_MST row for the product; a number with no rows simply deletes
    ''' nothing.
    ''' </summary>
    Public Sub DeleteSihnKhn(ByVal prodNo As String)
        Dim sql As New StringBuilder

        sql.Append("DELETE ")
        sql.Append("FROM ")
        sql.Append("  SIHN_KHN_MST ")
        sql.Append("WHERE ")
        sql.Append("  PROD_NO = @PROD_NO ")

        Dim param As New List(Of DbAccParameter)
        setParameter(param, "@PROD_NO", prodNo, DbAccParameter.DbColumnType.Text)
        ScreenParameter.DbAcc.Execute(sql.ToString(), param)
    End Sub

    ''' <summary>
    ''' There is no WHERE clause, so every row in SIHN_KHN_TBL is removed whatever product it
    ''' belongs to; call it only when the whole table is meant to be cleared.
    ''' </summary>
    Public Sub DeleteSihnKhnTbl()
        Dim sql As New StringBuilder
        sql.Append("DELETE ")
        sql.Append("FROM ")
        sql.Append("  SIHN_KHN_TBL ")
        ScreenParameter.DbAcc.Execute(sql.ToString())
    End Sub


    ''' <summary>
    ''' Removes the product's names in every language; the empty language is ignored because the
    ''' flag drops the language condition.
    ''' </summary>
    Public Sub DeleteSihnName(ByVal prodNo As String)
        DeleteSihnName(prodNo, String.Empty, True)
    End Sub

    ''' <summary>
    ''' Removes only names whose LANG_CD matches lang. Since the test uses LIKE, a pattern such as
    ''' "%" matches every language, while a plain code with no wildcard works as equality.
    ''' </summary>
    Public Sub DeleteSihnName(ByVal prodNo As String, ByVal lang As String)
        DeleteSihnName(prodNo, lang, False)
    End Sub

    Public Sub DeleteSihnName(ByVal prodNo As String, ByVal lang As String, ByVal isDelAllLang As Boolean)
        Dim sql As New StringBuilder

        sql.Append("DELETE ")
        sql.Append("FROM ")
        sql.Append("  SIHN_NAME_MST ")
        sql.Append("WHERE ")
        sql.Append("  PROD_NO = @PROD_NO ")
        ' The clause and the @LANG_CD parameter below are gated by the same flag so they stay in
        ' step; adding one without the other would leave the statement and its parameters
        ' mismatched.
        If Not isDelAllLang Then
            sql.Append("  AND LANG_CD LIKE @LANG_CD ")
        End If

        Dim param As New List(Of DbAccParameter)
        setParameter(param, "@PROD_NO", prodNo, DbAccParameter.DbColumnType.Text)
        If Not isDelAllLang Then
            setParameter(param, "@LANG_CD", lang, DbAccParameter.DbColumnType.Text)
        End If
        ScreenParameter.DbAcc.Execute(sql.ToString(), param)
    End Sub

    ''' <summary>
    ''' Empties SIHN_NAME_TBL entirely, with no product filter.
    ''' </summary>
    Public Sub DeleteSihnNameTbl()
        Dim sql As New StringBuilder
        sql.Append("DELETE ")
        sql.Append("FROM ")
        sql.Append("  SIHN_NAME_TBL ")
        ScreenParameter.DbAcc.Execute(sql.ToString())
    End Sub


    ''' <summary>
    ''' Deletes the product's rows from SIHN_SSI_MST only.
    ''' </summary>
    Public Sub DeleteSihnSsi(ByVal prodNo As String)
        Dim sql As New StringBuilder

        sql.Append("DELETE ")
        sql.Append("FROM ")
        sql.Append("  SIHN_SSI_MST ")
        sql.Append("WHERE ")
        sql.Append("  PROD_NO = @PROD_NO ")

        Dim param As New List(Of DbAccParameter)
        setParameter(param, "@PROD_NO", prodNo, DbAccParameter.DbColumnType.Text)
        ScreenParameter.DbAcc.Execute(sql.ToString(), param)
    End Sub

    ''' <summary>
    ''' Clears all of SIHN_SSI_TBL regardless of product.
    ''' </summary>
    Public Sub DeleteSihnSsiTbl()
        Dim sql As New StringBuilder
        sql.Append("DELETE ")
        sql.Append("FROM ")
        sql.Append("  SIHN_SSI_TBL ")
        ScreenParameter.DbAcc.Execute(sql.ToString())
    End Sub

    ''' <summary>
    ''' Deletes the product's SIHN_GHS_MST rows; SIHN_GHS_TBL is cleared separately by the next
    ''' method.
    ''' </summary>
    Public Sub DeleteSihnGhs(ByVal prodNo As String)
        Dim sql As New StringBuilder

        sql.Append("DELETE ")
        sql.Append("FROM ")
        sql.Append("  SIHN_GHS_MST ")
        sql.Append("WHERE ")
        sql.Append("  PROD_NO = @PROD_NO ")

        Dim param As New List(Of DbAccParameter)
        setParameter(param, "@PROD_NO", prodNo, DbAccParameter.DbColumnType.Text)
        ScreenParameter.DbAcc.Execute(sql.ToString(), param)
    End Sub

    Public Sub DeleteSihnGhsTbl()
        Dim sql As New StringBuilder
        sql.Append("DELETE ")
        sql.Append("FROM ")
        sql.Append("  SIHN_GHS_TBL ")
        ScreenParameter.DbAcc.Execute(sql.ToString())
    End Sub


    ''' <summary>
    ''' Grounds rows follow the same pattern as names: this overload removes every language for the
    ''' product, and the two-argument one below narrows the delete by a LIKE pattern on LANG_CD.
    ''' </summary>
    Public Sub DeleteSihnKnkyo(ByVal prodNo As String)
        DeleteSihnKnkyo(prodNo, String.Empty, True)
    End Sub

    Public Sub DeleteSihnKnkyo(ByVal prodNo As String, ByVal lang As String)
        DeleteSihnKnkyo(prodNo, lang, False)
    End Sub

    Public Sub DeleteSihnKnkyo(ByVal prodNo As String, ByVal lang As String, ByVal isDelAllLang As Boolean)
        Dim sql As New StringBuilder

        sql.Append("DELETE ")
        sql.Append("FROM ")
        sql.Append("  SIHN_KNKYO_MST ")
        sql.Append("WHERE ")
        sql.Append("  PROD_NO = @PROD_NO ")
        ' As in DeleteSihnName, the condition and its parameter must be added together.
        If Not isDelAllLang Then
            sql.Append("  AND LANG_CD LIKE @LANG_CD ")
        End If

        Dim param As New List(Of DbAccParameter)
        setParameter(param, "@PROD_NO", prodNo, DbAccParameter.DbColumnType.Text)
        If Not isDelAllLang Then
            setParameter(param, "@LANG_CD", lang, DbAccParameter.DbColumnType.Text)
        End If
        ScreenParameter.DbAcc.Execute(sql.ToString(), param)
    End Sub

    ''' <summary>
    ''' Removes all rows of SIHN_KNKYO_TBL for every product.
    ''' </summary>
    Public Sub DeleteSihnKnkyoTbl()
        Dim sql As New StringBuilder
        sql.Append("DELETE ")
        sql.Append("FROM ")
        sql.Append("  SIHN_KNKYO_TBL ")
        ScreenParameter.DbAcc.Execute(sql.ToString())
    End Sub


    ''' <summary>
    ''' Runs the same statement as DeleteSihnKnkyo(prodNo), deleting the product's grounds rows in
    ''' all languages.
    ''' </summary>
    Public Sub DeleteSihnKnkyoMst(ByVal prodNo As String)
        Dim sql As New StringBuilder

        sql.Append("DELETE ")
        sql.Append("FROM ")
        sql.Append("  SIHN_KNKYO_MST ")
        sql.Append("WHERE ")
        sql.Append("  PROD_NO = @PROD_NO ")

        Dim param As New List(Of DbAccParameter)
        setParameter(param, "@PROD_NO", prodNo, DbAccParameter.DbColumnType.Text)
        ScreenParameter.DbAcc.Execute(sql.ToString(), param)
    End Sub


    ''' <summary>
    ''' Deletes the product's SIHN_THZ_MST rows.
    ''' </summary>
    Public Sub DeleteSihnThz(ByVal prodNo As String)
        Dim sql As New StringBuilder

        sql.Append("DELETE ")
        sql.Append("FROM ")
        sql.Append("  SIHN_THZ_MST ")
        sql.Append("WHERE ")
        sql.Append("  PROD_NO = @PROD_NO ")

        Dim param As New List(Of DbAccParameter)
        setParameter(param, "@PROD_NO", prodNo, DbAccParameter.DbColumnType.Text)
        ScreenParameter.DbAcc.Execute(sql.ToString(), param)
    End Sub

    ''' <summary>
    ''' Clears SIHN_THZ_TBL with no condition.
    ''' </summary>
    Public Sub DeleteSihnThzTbl()
        Dim sql As New StringBuilder
        sql.Append("DELETE ")
        sql.Append("FROM ")
        sql.Append("  SIHN_THZ_TBL ")
        ScreenParameter.DbAcc.Execute(sql.ToString())
    End Sub

    ''' <summary>
    ''' This method and DeleteShinLabelCommonMst below issue the identical statement, so either one
    ''' removes the product's SIHN_LABEL_COMMON_MST rows.
    ''' </summary>
    Public Sub DeleteSihnLabelCommon(ByVal prodNo As String)
        Dim sql As New StringBuilder

        sql.Append("DELETE ")
        sql.Append("FROM ")
        sql.Append("  SIHN_LABEL_COMMON_MST ")
        sql.Append("WHERE ")
        sql.Append("  PROD_NO = @PROD_NO ")

        Dim param As New List(Of DbAccParameter)
        setParameter(param, "@PROD_NO", prodNo, DbAccParameter.DbColumnType.Text)
        ScreenParameter.DbAcc.Execute(sql.ToString(), param)
    End Sub

    Public Sub DeleteShinLabelCommonMst(ByVal prodNo As String)
        Dim sql As New StringBuilder

        sql.Append("DELETE ")
        sql.Append("FROM ")
        sql.Append("  SIHN_LABEL_COMMON_MST ")
        sql.Append("WHERE ")
        sql.Append("  PROD_NO = @PROD_NO ")

        Dim param As New List(Of DbAccParameter)
        setParameter(param, "@PROD_NO", prodNo, DbAccParameter.DbColumnType.Text)
        ScreenParameter.DbAcc.Execute(sql.ToString(), param)
    End Sub

    ''' <summary>
    ''' Empties SIHN_LABEL_COMMON_TBL for all products.
    ''' </summary>
    Public Sub DeleteSihnLabelCommonTbl()
        Dim sql As New StringBuilder
        sql.Append("DELETE ")
        sql.Append("FROM ")
        sql.Append("  SIHN_LABEL_COMMON_TBL ")
        ScreenParameter.DbAcc.Execute(sql.ToString())
    End Sub

    ''' <summary>
    ''' Same pairing as the common label: this method and DeleteSihnLabelHzardMst delete the same
    ''' SIHN_LABEL_HZARD_MST rows by product number.
    ''' </summary>
    Public Sub DeleteSihnLabelHzard(ByVal prodNo As String)
        Dim sql As New StringBuilder

        sql.Append("DELETE ")
        sql.Append("FROM ")
        sql.Append("  SIHN_LABEL_HZARD_MST ")
        sql.Append("WHERE ")
        sql.Append("  PROD_NO = @PROD_NO ")

        Dim param As New List(Of DbAccParameter)
        setParameter(param, "@PROD_NO", prodNo, DbAccParameter.DbColumnType.Text)
        ScreenParameter.DbAcc.Execute(sql.ToString(), param)
    End Sub

    Public Sub DeleteSihnLabelHzardMst(ByVal prodNo As String)
        Dim sql As New StringBuilder

        sql.Append("DELETE ")
        sql.Append("FROM ")
        sql.Append("  SIHN_LABEL_HZARD_MST ")
        sql.Append("WHERE ")
        sql.Append("  PROD_NO = @PROD_NO ")

        Dim param As New List(Of DbAccParameter)
        setParameter(param, "@PROD_NO", prodNo, DbAccParameter.DbColumnType.Text)
        ScreenParameter.DbAcc.Execute(sql.ToString(), param)
    End Sub

    ''' <summary>
    ''' Clears every row of SIHN_LABEL_HZARD_TBL.
    ''' </summary>
    Public Sub DeleteSihnLabelHzardTbl()
        Dim sql As New StringBuilder
        sql.Append("DELETE ")
        sql.Append("FROM ")
        sql.Append("  SIHN_LABEL_HZARD_TBL ")
        ScreenParameter.DbAcc.Execute(sql.ToString())
    End Sub

    ''' <summary>
    ''' This method and DeleteSihnLabelAttentionMst both delete the product's
    ''' SIHN_LABEL_ATTENTION_MST rows with the same statement.
    ''' </summary>
    Public Sub DeleteSihnLabelAttention(ByVal prodNo As String)
        Dim sql As New StringBuilder

        sql.Append("DELETE ")
        sql.Append("FROM ")
        sql.Append("  SIHN_LABEL_ATTENTION_MST ")
        sql.Append("WHERE ")
        sql.Append("  PROD_NO = @PROD_NO ")

        Dim param As New List(Of DbAccParameter)
        setParameter(param, "@PROD_NO", prodNo, DbAccParameter.DbColumnType.Text)
        ScreenParameter.DbAcc.Execute(sql.ToString(), param)
    End Sub

    Public Sub DeleteSihnLabelAttentionMst(ByVal prodNo As String)
        Dim sql As New StringBuilder

        sql.Append("DELETE ")
        sql.Append("FROM ")
        sql.Append("  SIHN_LABEL_ATTENTION_MST ")
        sql.Append("WHERE ")
        sql.Append("  PROD_NO = @PROD_NO ")

        Dim param As New List(Of DbAccParameter)
        setParameter(param, "@PROD_NO", prodNo, DbAccParameter.DbColumnType.Text)
        ScreenParameter.DbAcc.Execute(sql.ToString(), param)
    End Sub

    ''' <summary>
    ''' Removes all rows of SIHN_LABEL_ATTENTION_TBL, unlike the two methods above, which are
    ''' limited to one product.
    ''' </summary>
    Public Sub DeleteSihnLabelAttentionTbl()
        Dim sql As New StringBuilder
        sql.Append("DELETE ")
        sql.Append("FROM ")
        sql.Append("  SIHN_LABEL_ATTENTION_TBL ")
        ScreenParameter.DbAcc.Execute(sql.ToString())
    End Sub

End Class
