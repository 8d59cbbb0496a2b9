' Stand-in for the maker's aggregation dialog: one parameterised query over the daily purchase
' table (sirzm) per run, grouped and summed into gudtOutTable_1. Written from this program's calls.
Imports Npgsql

Namespace Frm集計明細

    Public Class mFrm集計明細
        Inherits Form

        Public Structure udtPara基本
            Public blnWhereFlag As Boolean
            Public lngFrom As Long
            Public lngTo As Long
            ''' <summary>集計キーの順番（0 以上でキー、-1 はキーでない）</summary>
            Public intGroup As Integer
        End Structure

        Public Structure udtPara取得
            Public blnGetFlag As Boolean
        End Structure

        Public Structure udtParaヒント
            Public strHinto As String
        End Structure

        ''' <summary>gPara基本 の添字と sirzm の列（Nothing は列なし）</summary>
        Private Shared ReadOnly mstr基本列() As String = {Nothing, "sir_date", Nothing, "tenpo", "dbnri", "bunri", "bumon", "siire", "maker", "class", "syohin"}
        ''' <summary>gPara取得(13～16) の列の接頭辞：仕入、返品、値引、売価変更</summary>
        Private Shared ReadOnly mstr取得列() As String = {"SIR_", "SIR_H_", "SIR_N_", "SIR_B_"}
        ''' <summary>gPara明細(1～3) の数値</summary>
        Private Shared ReadOnly mstr明細列() As String = {"KOSU", "UKEI", "DKEI"}

        Public gcnnMate As NpgsqlConnection
        Public gPara基本(20) As udtPara基本
        Public gPara取得(20) As udtPara取得
        Public gPara明細(3) As udtPara取得
        Public gParaヒント(5) As udtParaヒント
        Public gintDataTableNo As Integer
        Public gintBaraType As Integer
        Public gintTanaDate As Integer
        Public gblnFrmDisp As Boolean
        Public gudtOutTable_1 As New DataTable

        Private ReadOnly lblMsg As New Label

        Public Sub New()
            Me.Text = "集計中"
            Me.ClientSize = New Size(260, 60)
            Me.FormBorderStyle = FormBorderStyle.FixedDialog
            Me.StartPosition = FormStartPosition.CenterScreen
            Me.ControlBox = False
            lblMsg.Text = "集計中です。しばらくお待ちください。"
            lblMsg.AutoSize = True
            lblMsg.Location = New Point(12, 22)
            Me.Controls.Add(lblMsg)
            subPara_new()
        End Sub

        ''' <summary>すべてのパラメータを初期値に戻す</summary>
        Public Sub subPara_new()
            ReDim gPara基本(20)
            ReDim gPara取得(20)
            ReDim gPara明細(3)
            ReDim gParaヒント(5)
            For i As Integer = 0 To gPara基本.Length - 1
                gPara基本(i).intGroup = -1
            Next
            gintDataTableNo = 0
            gintBaraType = 0
            gintTanaDate = 0
            gblnFrmDisp = False
        End Sub

        ''' <summary>集計を実行する。gblnFrmDisp ならこの画面を開き、その Load で実行して閉じる（Mono は Shown で閉じると止まる）。</summary>
        Public Shadows Function ShowDialog() As DialogResult
            If gblnFrmDisp Then Return MyBase.ShowDialog()
            sub集計実行()
            Return DialogResult.OK
        End Function

        Private Sub mFrm集計明細_Load(sender As Object, e As EventArgs) Handles Me.Load
            Try
                sub集計実行()
            Finally
                Me.Close()
            End Try
        End Sub

        Private Sub sub集計実行()
            Dim lstSelect As New List(Of String)
            Dim lstWhere As New List(Of String)
            Dim lstGroup As New List(Of String)
            Dim cmd As New NpgsqlCommand With {.Connection = gcnnMate}

            '集計キー（intGroup の順）
            Dim lstKey As New List(Of Integer)
            For i As Integer = 0 To mstr基本列.Length - 1
                If mstr基本列(i) IsNot Nothing AndAlso gPara基本(i).intGroup >= 0 Then lstKey.Add(i)
            Next
            lstKey.Sort(Function(a, b) gPara基本(a).intGroup.CompareTo(gPara基本(b).intGroup))
            For Each i As Integer In lstKey
                lstSelect.Add(mstr基本列(i) & " AS G" & mstr基本列(i).ToUpper)
                lstGroup.Add(mstr基本列(i))
            Next

            '集計する数値（求められないものは 0）
            For j As Integer = 0 To mstr取得列.Length - 1
                For k As Integer = 0 To mstr明細列.Length - 1
                    Dim strCol As String = mstr取得列(j) & mstr明細列(k)
                    If gPara取得(13 + j).blnGetFlag AndAlso gPara明細(k + 1).blnGetFlag Then
                        lstSelect.Add("COALESCE(SUM(" & strCol & "), 0) AS " & strCol)
                    Else
                        lstSelect.Add("0 AS " & strCol)
                    End If
                Next
            Next

            '条件（From～To）
            For i As Integer = 0 To mstr基本列.Length - 1
                If mstr基本列(i) IsNot Nothing AndAlso gPara基本(i).blnWhereFlag Then
                    lstWhere.Add(mstr基本列(i) & " BETWEEN @f" & i & " AND @t" & i)
                    cmd.Parameters.AddWithValue("f" & i, gPara基本(i).lngFrom)
                    cmd.Parameters.AddWithValue("t" & i, gPara基本(i).lngTo)
                End If
            Next

            Dim strHint As String = ""
            For Each udt As udtParaヒント In gParaヒント
                If udt.strHinto IsNot Nothing Then strHint &= udt.strHinto
            Next

            Dim strSQL As String = "SELECT" & strHint & " " & String.Join(", ", lstSelect) & " FROM sirzm"
            If lstWhere.Count > 0 Then strSQL &= " WHERE " & String.Join(" AND ", lstWhere)
            If lstGroup.Count > 0 Then
                strSQL &= " GROUP BY " & String.Join(", ", lstGroup) & " ORDER BY " & String.Join(", ", lstGroup)
            End If
            cmd.CommandText = strSQL

            gudtOutTable_1 = New DataTable
            Using adp As New NpgsqlDataAdapter(cmd)
                adp.Fill(gudtOutTable_1)
            End Using
            cmd.Dispose()
        End Sub
    End Class

End Namespace
