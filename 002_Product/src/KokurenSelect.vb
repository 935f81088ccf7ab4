' Reads the UN number master for the product screens. KOKURENNO_TENKAI_MST holds one row per UN
' number and serial number, and KOKURENNO_HINMEI_MST supplies the product name in the language
' held in ScreenParameter.LangCode. Every query goes through ScreenParameter.DbAcc, using named
' parameters built with setParameter from DataController. Callers can fetch all rows of a number
' as a DataTable, one row as a SihnUnNoInfo, the keys of rows matching a full set of attribute
' values, or the distinct list of numbers used by the popup.
Imports System.Text
Imports Common
Imports InfoInterface

Public Class KokurenSelect
    Inherits DataController


    ''' <summary>
    ''' 国連番号情報の取得
    ''' </summary>
    ''' <param name="kokurenNo">国連番号</param>
    ''' <returns>国連番号情報</returns>
    Public Function GetKokurenTable(ByVal kokurenNo As String) As DataTable
        ' The language filter sits in the ON clause, so a number with no name in the screen
        ' language still comes back, just with no HINMEI value; every serial number under the
        ' given UN number is returned, one row each.
        Dim sql As New StringBuilder

        sql.Append("SELECT ")
        sql.Append("  kokuren.KOKUREN_NO ")
        sql.Append("  , kokuren.KOKUREN_NO_RENBN ")
        sql.Append("  , kokuren.KOKUREN_BUNRUI ")
        sql.Append("  , kokuren.YOUKI_TOUKYU ")
        sql.Append("  , kokuren.FUKUJI_KIKEN ")
        sql.Append("  , kokuren.ERG_NO ")
        sql.Append("  , hinmei.HINMEI ")
        sql.Append("FROM ")
        sql.Append("  KOKURENNO_TENKAI_MST AS kokuren ")
        sql.Append("  LEFT JOIN KOKURENNO_HINMEI_MST AS hinmei ")
        sql.Append("    ON kokuren.KOKUREN_NO = hinmei.KOKUREN_NO ")
        sql.Append("    AND kokuren.KOKUREN_NO_RENBN = hinmei.KOKUREN_NO_RENBN ")
        sql.Append("    AND hinmei.LANG_CD = @LANG_CD ")
        sql.Append("WHERE ")
        sql.Append("  kokuren.KOKUREN_NO = @KOKUREN_NO ")

        Dim param As New List(Of DbAccParameter)
        setParameter(param, "@LANG_CD", ScreenParameter.LangCode, DbAccParameter.DbColumnType.Text)
        ' The number is bound as text exactly as the caller passed it, whereas GetSihnUnNoInfo
        ' converts it with ParseInteger and binds it as numeric.
        setParameter(param, "@KOKUREN_NO", kokurenNo, DbAccParameter.DbColumnType.Text)

        Return ScreenParameter.DbAcc.ExecuteSelectDt(sql.ToString(), param)
    End Function

    ''' <summary>
    ''' 国連番号情報の取得
    ''' </summary>
    ''' <param name="kokurenNo">国連番号</param>
    ''' <param name="kokurenNoRenbn">国連番号連番</param>
    ''' <returns>国連番号情報</returns>
    Public Function GetSihnUnNoInfo(ByVal kokurenNo As String, ByVal kokurenNoRenbn As String) As SihnUnNoInfo
        Dim sql As New StringBuilder
        Dim sihn As SihnUnNoInfo = Nothing

        ' Same join as GetKokurenTable, but also narrowed by serial number, and only the first
        ' matching row is used below.
        sql.Append("SELECT ")
        sql.Append("  kokuren.KOKUREN_NO ")
        sql.Append("  , kokuren.KOKUREN_NO_RENBN ")
        sql.Append("  , kokuren.KOKUREN_BUNRUI ")
        sql.Append("  , kokuren.YOUKI_TOUKYU ")
        sql.Append("  , kokuren.FUKUJI_KIKEN ")
        sql.Append("  , kokuren.ERG_NO ")
        sql.Append("  , hinmei.HINMEI ")
        sql.Append("FROM ")
        sql.Append("  KOKURENNO_TENKAI_MST AS kokuren ")
        sql.Append("  LEFT JOIN KOKURENNO_HINMEI_MST AS hinmei ")
        sql.Append("    ON kokuren.KOKUREN_NO = hinmei.KOKUREN_NO ")
        sql.Append("    AND kokuren.KOKUREN_NO_RENBN = hinmei.KOKUREN_NO_RENBN ")
        sql.Append("    AND hinmei.LANG_CD = @LANG_CD ")
        sql.Append("WHERE ")
        sql.Append("  kokuren.KOKUREN_NO = @KOKUREN_NO ")
        sql.Append("  AND kokuren.KOKUREN_NO_RENBN = @KOKUREN_NO_RENBN ")

        Dim param As New List(Of DbAccParameter)
        setParameter(param, "@LANG_CD", ScreenParameter.LangCode, DbAccParameter.DbColumnType.Text)
        ' The number goes through ParseInteger and is bound as numeric, while the serial number
        ' goes through ParsText and stays text.
        setParameter(param, "@KOKUREN_NO", ParseInteger(kokurenNo), DbAccParameter.DbColumnType.Numerical)
        setParameter(param, "@KOKUREN_NO_RENBN", ParsText(kokurenNoRenbn), DbAccParameter.DbColumnType.Text)

        Using reader = ScreenParameter.DbAcc.ExecuteSelectRead(sql.ToString(), param).GetEnumerator()
            ' Only the first row is read; if nothing matches, sihn stays Nothing and that is what
            ' the caller receives, so callers must check for it.
            If reader.MoveNext() Then
                sihn = New SihnUnNoInfo()
                sihn.unNo = GetText(reader.Current, "KOKUREN_NO")
                ' A stored serial number of "3" becomes 3, while text that is not a number makes
                ' CInt throw.
                sihn.id = CInt(GetText(reader.Current, "KOKUREN_NO_RENBN"))
                sihn.hinMei = GetText(reader.Current, "HINMEI")
                sihn.engNo = GetText(reader.Current, "ERG_NO")
                sihn.youkiTokyu = GetText(reader.Current, "YOUKI_TOUKYU")
                sihn.kokurenBunrui = GetText(reader.Current, "KOKUREN_BUNRUI")
                sihn.fukujiKiken = GetText(reader.Current, "FUKUJI_KIKEN")
            End If
            ' Returning inside Using still disposes the enumerator before the value leaves the
            ' method.
            Return sihn
        End Using
    End Function

    ''' <summary>
    ''' Finds the number and serial-number keys of rows that match all six attributes exactly; each
    ''' argument is bound as given, with the number bound as numeric and the rest as text.
    ''' </summary>
    Public Function GetKokurenInfo(ByVal kokurenNo As String, ByVal kokurenBunrui As String, ByVal fukujiKiken As String, ByVal youkiToukyu As String, ByVal ergNo As String, ByVal hinmei As String) As List(Of SearchKokurenInfo)

        Dim sql As New StringBuilder

        sql.Append("SELECT ")
        sql.Append("  kokuren.KOKUREN_NO ")
        sql.Append("  , kokuren.KOKUREN_NO_RENBN ")
        sql.Append("FROM ")
        sql.Append("  KOKURENNO_TENKAI_MST AS kokuren ")
        sql.Append("LEFT JOIN KOKURENNO_HINMEI_MST AS hinmei ")
        sql.Append("  ON hinmei.LANG_CD = @LANG_CD ")
        sql.Append("    AND kokuren.KOKUREN_NO = hinmei.KOKUREN_NO ")
        sql.Append("    AND kokuren.KOKUREN_NO_RENBN = hinmei.KOKUREN_NO_RENBN ")
        sql.Append("WHERE ")
        sql.Append("  kokuren.KOKUREN_NO = @KOKUREN_NO ")
        sql.Append("  AND kokuren.KOKUREN_BUNRUI = @KOKUREN_BUNRUI ")
        sql.Append("  AND kokuren.FUKUJI_KIKEN = @FUKUJI_KIKEN ")
        sql.Append("  AND kokuren.YOUKI_TOUKYU = @YOUKI_TOUKYU ")
        sql.Append("  AND kokuren.ERG_NO = @ERG_NO ")
        ' Because the name test is in WHERE rather than ON, a row with no name in the screen
        ' language can never match, so the outer join acts like an inner join here.
        sql.Append("  AND hinmei.HINMEI = @HINMEI ")

        Dim param As New List(Of DbAccParameter)
        setParameter(param, "@KOKUREN_NO", kokurenNo, DbAccParameter.DbColumnType.Numerical)
        setParameter(param, "@KOKUREN_BUNRUI", kokurenBunrui, DbAccParameter.DbColumnType.Text)
        setParameter(param, "@FUKUJI_KIKEN", fukujiKiken, DbAccParameter.DbColumnType.Text)
        setParameter(param, "@YOUKI_TOUKYU", youkiToukyu, DbAccParameter.DbColumnType.Text)
        setParameter(param, "@ERG_NO", ergNo, DbAccParameter.DbColumnType.Text)
        setParameter(param, "@LANG_CD", ScreenParameter.LangCode, DbAccParameter.DbColumnType.Text)
        setParameter(param, "@HINMEI", hinmei, DbAccParameter.DbColumnType.Text)

        Dim lt As New List(Of SearchKokurenInfo)

        Using reader = ScreenParameter.DbAcc.ExecuteSelectRead(sql.ToString(), param).GetEnumerator()
            Dim ginfo As SearchKokurenInfo
            ' Each matching row becomes one SearchKokurenInfo; no match yields an empty list, not
            ' Nothing.
            Do While reader.MoveNext()
                ginfo = New SearchKokurenInfo()
                ginfo.kokurenNo = GetText(reader.Current, "KOKUREN_NO")
                ginfo.kokurenNoRenbn = GetText(reader.Current, "KOKUREN_NO_RENBN")
                lt.Add(ginfo)
            Loop
        End Using

        Return lt

    End Function


    'Popで使う国連番号一覧を取得する（重複無し）
    Public Sub GetKokurenNo2Hs(ByRef atgHs As HashSet(Of String))

        Dim sql As New StringBuilder

        sql.Append("SELECT distinct")
        sql.Append("  kokuren.KOKUREN_NO ")
        sql.Append("FROM ")
        sql.Append("  KOKURENNO_TENKAI_MST AS kokuren ")

        Using reader = ScreenParameter.DbAcc.ExecuteSelectRead(sql.ToString()).GetEnumerator()
            Do While reader.MoveNext()
                atgHs.Add(GetText(reader.Current, "KOKUREN_NO"))
            Loop
        End Using
    End Sub


End Class
