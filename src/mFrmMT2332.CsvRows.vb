' Appends one CSV row's fields to the shared string mstrData, reading values from the shared row
' mRow, so the caller must set both before calling and write or reset mstrData afterwards. Each of
' the three methods reads one column prefix (K_, Y_ or KK_) and writes the same layout: KOSU
' values, DKEI values and UKEI values, each group followed by percentage columns. Each percentage
' is computed against the matching Z-prefixed column or a YOSAN column. Every field ends with a
' comma, so a row built here ends with a trailing comma.
Option Strict Off
Option Explicit On

Imports System.Data.OracleClient

Partial Public Class mFrmMT2332
    Inherits System.Windows.Forms.Form

#Region "半期専用処理"
    '======================================================================
    '処理名：半期CSVﾃﾞｰﾀ設定
    '
    '処理説明：半期専用のCSVファイルデータを設定する
    '
    '引数　　：なし
    '
    '戻り値　：なし
    '
    '備考　　：
    '======================================================================
    Public Sub sub4半期CSVﾃﾞｰﾀ設定()

        ' Raw values are appended with ToString, so they appear exactly as the row holds them, and
        ' a DBNull value becomes an empty field.
        mstrData = mstrData & mRow.Item("K_KOSU").ToString & ","
        mstrData = mstrData & mRow.Item("K_H_KOSU").ToString & ","
        mstrData = mstrData & mRow.Item("K_TOTAL_KOSU").ToString & ","
        ' VB "Or" does not short-circuit, so both columns are converted even when the first is
        ' zero. A DBNull in either column makes CDec throw. Dividing by a zero Decimal would
        ' throw, so a zero on either side writes 0.00 instead.
        If CDec(mRow.Item("K_TOTAL_KOSU")) = 0 Or CDec(mRow.Item("ZK_TOTAL_KOSU")) = 0 Then
            mstrData = mstrData & Format((0), "###0.00") & ","
        Else
            ' Example: K_TOTAL_KOSU 150 and ZK_TOTAL_KOSU 120 give 150 / 120 * 100 = 125, written
            ' as "125.00". The pattern has no group separator, so a value such as 1234.5 becomes
            ' "1234.50" and adds no stray comma.
            mstrData = mstrData & Format((CDec(mRow.Item("K_TOTAL_KOSU")) / CDec(mRow.Item("ZK_TOTAL_KOSU")) * 100), "###0.00") & ","
        End If
        ' When gintIni下代表示 is 0, these four DKEI fields are left out but the two DKEI percentage
        ' columns below are still written. The row is then four fields shorter, so any header
        ' built for it must follow the same flag.
        If gintIni下代表示 <> 0 Then
            mstrData = mstrData & mRow.Item("K_DKEI").ToString & ","
            mstrData = mstrData & mRow.Item("K_H_DKEI").ToString & ","
            mstrData = mstrData & mRow.Item("K_N_DKEI").ToString & ","
            mstrData = mstrData & mRow.Item("K_TOTAL_DKEI").ToString & ","
        End If
        ' The DKEI total is still read here even when its raw value was not output above.
        If CDec(mRow.Item("K_TOTAL_DKEI")) = 0 Or CDec(mRow.Item("ZK_TOTAL_DKEI")) = 0 Then
            mstrData = mstrData & Format((0), "###0.00") & ","
        Else
            mstrData = mstrData & Format((CDec(mRow.Item("K_TOTAL_DKEI")) / CDec(mRow.Item("ZK_TOTAL_DKEI")) * 100), "###0.00") & ","
        End If
        ' This compares the DKEI total with K_YOSAN rather than a Z column. For example, 80
        ' against 200 writes "40.00".
        If CDec(mRow.Item("K_TOTAL_DKEI")) = 0 Or CDec(mRow.Item("K_YOSAN")) = 0 Then
            mstrData = mstrData & Format((0), "###0.00") & ","
        Else
            mstrData = mstrData & Format((CDec(mRow.Item("K_TOTAL_DKEI")) / CDec(mRow.Item("K_YOSAN")) * 100), "###0.00") & ","
        End If
        ' The UKEI group is always written, with a B_ field where the DKEI group has an N_ field.
        mstrData = mstrData & mRow.Item("K_UKEI").ToString & ","
        mstrData = mstrData & mRow.Item("K_H_UKEI").ToString & ","
        mstrData = mstrData & mRow.Item("K_B_UKEI").ToString & ","
        mstrData = mstrData & mRow.Item("K_TOTAL_UKEI").ToString & ","
        If CDec(mRow.Item("K_TOTAL_UKEI")) = 0 Or CDec(mRow.Item("ZK_TOTAL_UKEI")) = 0 Then
            mstrData = mstrData & Format((0), "###0.00") & ","
        Else
            mstrData = mstrData & Format((CDec(mRow.Item("K_TOTAL_UKEI")) / CDec(mRow.Item("ZK_TOTAL_UKEI")) * 100), "###0.00") & ","
        End If

    End Sub
    '======================================================================
    '処理名：年次CSVﾃﾞｰﾀ設定
    '
    '処理説明：年次専用のCSVファイルデータを設定する
    '
    '引数　　：なし
    '
    '戻り値　：なし
    '
    '備考　　：
    '======================================================================
    Public Sub sub年次CSVﾃﾞｰﾀ設定()

        ' The Y_ columns follow exactly the same field order and zero guards as the K_ method, so
        ' the yearly and half-period layouts line up column for column.
        mstrData = mstrData & mRow.Item("Y_KOSU").ToString & ","
        mstrData = mstrData & mRow.Item("Y_H_KOSU").ToString & ","
        mstrData = mstrData & mRow.Item("Y_TOTAL_KOSU").ToString & ","
        If CDec(mRow.Item("Y_TOTAL_KOSU")) = 0 Or CDec(mRow.Item("ZY_TOTAL_KOSU")) = 0 Then
            mstrData = mstrData & Format((0), "###0.00") & ","
        Else
            mstrData = mstrData & Format((CDec(mRow.Item("Y_TOTAL_KOSU")) / CDec(mRow.Item("ZY_TOTAL_KOSU")) * 100), "###0.00") & ","
        End If
        ' The same flag drops the four Y_ DKEI fields while keeping the percentage columns.
        If gintIni下代表示 <> 0 Then
            mstrData = mstrData & mRow.Item("Y_DKEI").ToString & ","
            mstrData = mstrData & mRow.Item("Y_H_DKEI").ToString & ","
            mstrData = mstrData & mRow.Item("Y_N_DKEI").ToString & ","
            mstrData = mstrData & mRow.Item("Y_TOTAL_DKEI").ToString & ","
        End If
        If CDec(mRow.Item("Y_TOTAL_DKEI")) = 0 Or CDec(mRow.Item("ZY_TOTAL_DKEI")) = 0 Then
            mstrData = mstrData & Format((0), "###0.00") & ","
        Else
            mstrData = mstrData & Format((CDec(mRow.Item("Y_TOTAL_DKEI")) / CDec(mRow.Item("ZY_TOTAL_DKEI")) * 100), "###0.00") & ","
        End If
        ' The percentage is taken against Y_YOSAN. It is zero when either value is zero.
        If CDec(mRow.Item("Y_TOTAL_DKEI")) = 0 Or CDec(mRow.Item("Y_YOSAN")) = 0 Then
            mstrData = mstrData & Format((0), "###0.00") & ","
        Else
            mstrData = mstrData & Format((CDec(mRow.Item("Y_TOTAL_DKEI")) / CDec(mRow.Item("Y_YOSAN")) * 100), "###0.00") & ","
        End If
        mstrData = mstrData & mRow.Item("Y_UKEI").ToString & ","
        mstrData = mstrData & mRow.Item("Y_H_UKEI").ToString & ","
        mstrData = mstrData & mRow.Item("Y_B_UKEI").ToString & ","
        mstrData = mstrData & mRow.Item("Y_TOTAL_UKEI").ToString & ","
        ' The UKEI percentage compares with ZY_TOTAL_UKEI. For example, 90 against 60 writes
        ' "150.00".
        If CDec(mRow.Item("Y_TOTAL_UKEI")) = 0 Or CDec(mRow.Item("ZY_TOTAL_UKEI")) = 0 Then
            mstrData = mstrData & Format((0), "###0.00") & ","
        Else
            mstrData = mstrData & Format((CDec(mRow.Item("Y_TOTAL_UKEI")) / CDec(mRow.Item("ZY_TOTAL_UKEI")) * 100), "###0.00") & ","
        End If

    End Sub
    '======================================================================
    '処理名：期間CSVﾃﾞｰﾀ設定
    '
    '処理説明：期間専用のCSVファイルデータを設定する
    '
    '引数　　：なし
    '
    '戻り値　：なし
    '
    '備考　　：
    '======================================================================
    Public Sub sub期間CSVﾃﾞｰﾀ設定()

        ' The KK_ columns follow the same field order and zero guards as the other two methods,
        ' with each Z counterpart named ZKK_.
        mstrData = mstrData & mRow.Item("KK_KOSU").ToString & ","
        mstrData = mstrData & mRow.Item("KK_H_KOSU").ToString & ","
        mstrData = mstrData & mRow.Item("KK_TOTAL_KOSU").ToString & ","
        If CDec(mRow.Item("KK_TOTAL_KOSU")) = 0 Or CDec(mRow.Item("ZKK_TOTAL_KOSU")) = 0 Then
            mstrData = mstrData & Format((0), "###0.00") & ","
        Else
            mstrData = mstrData & Format((CDec(mRow.Item("KK_TOTAL_KOSU")) / CDec(mRow.Item("ZKK_TOTAL_KOSU")) * 100), "###0.00") & ","
        End If
        ' The same flag controls whether these four KK_ DKEI fields appear.
        If gintIni下代表示 <> 0 Then
            mstrData = mstrData & mRow.Item("KK_DKEI").ToString & ","
            mstrData = mstrData & mRow.Item("KK_H_DKEI").ToString & ","
            mstrData = mstrData & mRow.Item("KK_N_DKEI").ToString & ","
            mstrData = mstrData & mRow.Item("KK_TOTAL_DKEI").ToString & ","
        End If
        If CDec(mRow.Item("KK_TOTAL_DKEI")) = 0 Or CDec(mRow.Item("ZKK_TOTAL_DKEI")) = 0 Then
            mstrData = mstrData & Format((0), "###0.00") & ","
        Else
            mstrData = mstrData & Format((CDec(mRow.Item("KK_TOTAL_DKEI")) / CDec(mRow.Item("ZKK_TOTAL_DKEI")) * 100), "###0.00") & ","
        End If
        ' The budget column for this layout is KK_YOSAN.
        If CDec(mRow.Item("KK_TOTAL_DKEI")) = 0 Or CDec(mRow.Item("KK_YOSAN")) = 0 Then
            mstrData = mstrData & Format((0), "###0.00") & ","
        Else
            mstrData = mstrData & Format((CDec(mRow.Item("KK_TOTAL_DKEI")) / CDec(mRow.Item("KK_YOSAN")) * 100), "###0.00") & ","
        End If
        mstrData = mstrData & mRow.Item("KK_UKEI").ToString & ","
        mstrData = mstrData & mRow.Item("KK_H_UKEI").ToString & ","
        mstrData = mstrData & mRow.Item("KK_B_UKEI").ToString & ","
        mstrData = mstrData & mRow.Item("KK_TOTAL_UKEI").ToString & ","
        ' The last field also ends with a comma, so the caller receives the row with a trailing
        ' separator.
        If CDec(mRow.Item("KK_TOTAL_UKEI")) = 0 Or CDec(mRow.Item("ZKK_TOTAL_UKEI")) = 0 Then
            mstrData = mstrData & Format((0), "###0.00") & ","
        Else
            mstrData = mstrData & Format((CDec(mRow.Item("KK_TOTAL_UKEI")) / CDec(mRow.Item("ZKK_TOTAL_UKEI")) * 100), "###0.00") & ","
        End If

    End Sub
#End Region

End Class
