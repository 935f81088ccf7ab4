' Fills the composition grid from the screen's substance data and picks which rate column to show;
' it also turns the screen's input controls on or off. GetSoseiItiranDataTable reuses the table
' already bound to dgvSoseiItiran, so the caller gets back that same object after it is cleared
' and refilled. SetControlEnabled passes the GHS button state on to SetGhsKbnButtonEnabled, and
' Dispose releases the designer components before the base form.
Option Compare Text
Option Strict On
Option Explicit On

Imports Controller
Imports InfoInterface
Imports Phrase
Imports Common.KbnCdMaster
Imports Common.LangMaster
Partial Public Class PRD005
    Inherits Task

    'Windows フォーム デザイナーで必要です。

    ''' <summary>
    ''' 構成物質一覧を取得する
    ''' </summary>
    ''' <returns>構成物質一覧データテーブル</returns>
    Private Function GetSoseiItiranDataTable() As DataTable

        Dim gmnText As String = "0"

        '構成物質一覧DataTableにデータを設定
        Dim soseiItiranDataTable As DataTable = DirectCast(dgvSoseiItiran.DataSource, DataTable)
        ' The bound DataSource must already be a DataTable, since DirectCast throws otherwise;
        ' Clear drops the previous rows so a repeat call does not duplicate them.
        soseiItiranDataTable.Clear()

        Dim SsiInfoList As List(Of GmnSihnSsiInfo.SsiInfo) = ScreenParameter.GmnInfo.gmnSihnSsiInfo.soseiJoho.ToList()

        For Each record As GmnSihnSsiInfo.SsiInfo In SsiInfoList

            Dim dr As DataRow = soseiItiranDataTable.NewRow()

            '管理番号
            dr.Item("BST_NO") = record.BstNo
            '物質（CAS No)
            dr.Item("CAS_NO") = record.CasNo
            '物質名称（原材料名称）
            dr.Item("BST_NAME") = record.BstName
            '含有率(wt%)
            dr.Item("GANYU_RITU") = record.GanyuRitu
            '換算値(切り上げ)(wt%)
            dr.Item("KANZAN_RITU") = record.KanzanRitu
            '出典コード
            dr.Item("SYUTEN_CD") = record.Syuten
            dr.Item("SYUTEN_NAME") = record.SyutenName

            ' KanzanRitu must convert to Decimal. For example, rates "0" then "2.5" set the flag
            ' to "1", and later zero rows never reset it.
            If CDec(record.KanzanRitu) > 0 Then
                gmnText = "1"
            End If
            soseiItiranDataTable.Rows.Add(dr)

        Next


        ' Once any record has a converted rate above zero, gmnText stays "1" and picks the column;
        ' an empty list leaves "0" and shows the content column.
        If gmnText = "1" Then
            dgvSoseiItiran.Columns(3).Visible = False
            dgvSoseiItiran.Columns(4).Visible = True
        Else
            dgvSoseiItiran.Columns(3).Visible = True
            dgvSoseiItiran.Columns(4).Visible = False
        End If

        Return soseiItiranDataTable

    End Function

    ''' <summary>
    ''' コントロールの使用可・不可を設定する
    ''' </summary>
    ''' <param name="isEnable">コントロールの状態</param>
    Private Sub SetControlEnabled(ByVal isEnable As Boolean)
        ' 入力項目のEnabledを制御する
        dgvSoseiItiran.Enabled = isEnable
        cmbBnriCountry.Enabled = isEnable
        btnTankaiBakuro.Enabled = isEnable
        btnHanpukuBakuro.Enabled = isEnable
        btnProductBasic.Enabled = isEnable
        btnProductSosei.Enabled = isEnable
        btnLabelElement.Enabled = isEnable
        mspHelp.Enabled = isEnable


        Call SetGhsKbnButtonEnabled(isEnable)

        ' On enabling, the run button and the GHS combo boxes keep their current state; only
        ' disabling forces them off.
        If isEnable = False Then
            btnBunruiZikkou.Enabled = isEnable
            Call SetGhsKbnComboBoxEnabled(isEnable)
        End If


    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes the base dispose run even if components.Dispose throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
