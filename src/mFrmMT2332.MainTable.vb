Option Explicit On 

Imports System.Windows.Forms
Imports ActiveReports
Imports ActiveReports.Export
Imports ActiveReports.Viewer
Imports System.Data
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Data.OracleClient
Imports Microsoft.VisualBasic

Partial Public Class mFrmMT2332
    Inherits System.Windows.Forms.Form

#Region "メンバー"

#Region "サブルーチン"

#Region "メイン処理"

    '************************************************************************************************
    ' 処理概要     : メインデータテーブルスキーマの定義
    ' 引数         : None
    ' 戻値         : 
    ' 備考         : 
    '************************************************************************************************
    Private Sub subMainDataTable_Set()
        ' Defines the columns of the shared table gdtbMain. Clear removes only rows, and the
        ' columns, key and defaults stay, so this must run once per table instance. On a table
        ' that already has these columns, the first Columns.Add throws DuplicateNameException.
        ' Column count: 3 key/name columns + 96 unprefixed figures + 90 Z-prefixed figures = 189.
        Call ModMT2332_Main.gdtbMain.Clear()

        ' Upper bound 1 gives two slots. Slot order fixes key order, so Rows.Find must be passed
        ' TENPO first, then MAKER, as in Find(New Object() {tenpo, maker}).
        Dim dcs(1) As DataColumn

        ' Both key columns are Integer, so key values passed to Find or written to a row must
        ' convert to Integer.
        dcs(0) = ModMT2332_Main.gdtbMain.Columns.Add("TENPO", GetType(Integer))
        ' Columns.Add returns the column it creates, already attached to gdtbMain, so dcs holds
        ' the table's own column objects, and PrimaryKey accepts only columns of this table.
        ' Adding in this order puts TENPO at ordinal 0 and MAKER at ordinal 1. That is also the
        ' order a positional Rows.Add value list must follow.
        dcs(1) = ModMT2332_Main.gdtbMain.Columns.Add("MAKER", GetType(Integer))
        ' A default applies only to rows created after it is set, through NewRow or a Rows.Add
        ' call that leaves values out. A row added without its keys set gets the pair (0, 0), so
        ' only one such row can exist before the key rejects the next.
        ModMT2332_Main.gdtbMain.Columns("TENPO").DefaultValue = 0
        ' The literal 0 is already an Integer, so the two key defaults need no conversion. A key
        ' slot left unset still counts toward uniqueness. Two new rows with TENPO 7 and no MAKER
        ' both become (7, 0), and adding the second raises ConstraintException.
        ModMT2332_Main.gdtbMain.Columns("MAKER").DefaultValue = 0
        ' Setting PrimaryKey puts a unique constraint on the TENPO/MAKER pair and disallows DBNull
        ' in both columns. One TENPO may appear with many MAKER values and the reverse; only an
        ' exact repeat of the pair is rejected.
        ModMT2332_Main.gdtbMain.PrimaryKey = dcs

        ' NAME lands at ordinal 2. Columns added after PrimaryKey is set do not change the key,
        ' which stays the two columns held in dcs. Clear emptied the table before the key was set,
        ' so no leftover rows sharing a TENPO/MAKER pair can make that assignment fail.
        ModMT2332_Main.gdtbMain.Columns.Add("NAME", GetType(String))

        ' NAME is outside the key and may repeat. The default makes a row that never gets a name
        ' read as a String rather than DBNull.
        ModMT2332_Main.gdtbMain.Columns("NAME").DefaultValue = ""

        ' Every figure column is Decimal with a default of 0, so a row that gets no figure for
        ' some range still reads as 0, not DBNull, and sums use exact decimal arithmetic.
        ' DefaultValue converts the Integer 0 to the column's Decimal type. Each Add and the
        ' Columns(name) lookup after it must use the same string: Columns returns Nothing for an
        ' unknown name, and setting DefaultValue on Nothing throws NullReferenceException. This
        ' first group covers the six ranges D, W, M, K, Y and KK, each with KOSU, DKEI, UKEI and
        ' YOSAN, for 6 x 4 = 24 columns. Only these unprefixed base columns carry YOSAN.
        ModMT2332_Main.gdtbMain.Columns.Add("D_KOSU", GetType(decimal))
        ' D_KOSU is ordinal 3, the first figure column. In this base group each range takes four
        ' neighbouring slots. With range index r (D 0, W 1, M 2, K 3, Y 4, KK 5) and measure index
        ' m (KOSU 0, DKEI 1, UKEI 2, YOSAN 3), the ordinal is 3 + 4r + m. For example, M_UKEI is 3
        ' + 8 + 2 = 13.
        ModMT2332_Main.gdtbMain.Columns("D_KOSU").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("D_DKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("D_DKEI").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("D_UKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("D_UKEI").DefaultValue = 0
        ' D_YOSAN at ordinal 6 closes the D block. The figure columns keep AllowDBNull at its
        ' default of True, so the 0 default fills only values that are never given. An explicit
        ' DBNull.Value written to a figure is still stored and reads back as DBNull.
        ModMT2332_Main.gdtbMain.Columns.Add("D_YOSAN", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("D_YOSAN").DefaultValue = 0
        ' W_KOSU opens the W block at ordinal 7, which is 3 + 4 x 1. Inserting or removing one
        ' column anywhere in this group shifts the ordinal of every later column by one, including
        ' all the Z columns.
        ModMT2332_Main.gdtbMain.Columns.Add("W_KOSU", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("W_KOSU").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("W_DKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("W_DKEI").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("W_UKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("W_UKEI").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("W_YOSAN", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("W_YOSAN").DefaultValue = 0
        ' The M block covers ordinals 11 to 14. A positional call such as Rows.Add(5, 12, "A", 1D)
        ' sets only TENPO 5, MAKER 12, NAME A and D_KOSU 1. The other 185 figure columns take
        ' their default of 0.
        ModMT2332_Main.gdtbMain.Columns.Add("M_KOSU", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("M_KOSU").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("M_DKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("M_DKEI").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("M_UKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("M_UKEI").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("M_YOSAN", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("M_YOSAN").DefaultValue = 0
        ' The K block covers ordinals 15 to 18. The lowercase decimal in GetType(decimal) names
        ' the same type as Decimal, because Visual Basic keywords ignore case, so every figure
        ' column holds System.Decimal.
        ModMT2332_Main.gdtbMain.Columns.Add("K_KOSU", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("K_KOSU").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("K_DKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("K_DKEI").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("K_UKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("K_UKEI").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("K_YOSAN", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("K_YOSAN").DefaultValue = 0
        ' The Y block covers ordinals 19 to 22. A value written to a figure field is converted to
        ' Decimal on assignment, so an Integer or Double is accepted. Text that cannot be read as
        ' a number throws ArgumentException when the field is set.
        ModMT2332_Main.gdtbMain.Columns.Add("Y_KOSU", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("Y_KOSU").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("Y_DKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("Y_DKEI").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("Y_UKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("Y_UKEI").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("Y_YOSAN", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("Y_YOSAN").DefaultValue = 0
        ' The KK block is the last base block, at ordinals 23 to 26, with r = 5. KK_KOSU is
        ' therefore 3 + 20 + 0 = 23.
        ModMT2332_Main.gdtbMain.Columns.Add("KK_KOSU", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("KK_KOSU").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("KK_DKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("KK_DKEI").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("KK_UKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("KK_UKEI").DefaultValue = 0
        ' KK_YOSAN at ordinal 26 is the last YOSAN column in the table. The six YOSAN columns sit
        ' at ordinals 6, 10, 14, 18, 22 and 26, one at the end of each four-slot block, and no
        ' later group has one.
        ModMT2332_Main.gdtbMain.Columns.Add("KK_YOSAN", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("KK_YOSAN").DefaultValue = 0
        ' The _H_ group repeats the six ranges in the same order with KOSU, DKEI and UKEI only,
        ' for 6 x 3 = 18 columns. Names follow range, then group infix, then measure, so D_H_KOSU
        ' sits beside D_KOSU.
        ModMT2332_Main.gdtbMain.Columns.Add("D_H_KOSU", GetType(decimal))
        ' D_H_KOSU is ordinal 27. With three measures per range, the _H_ ordinals follow 27 + 3r +
        ' m, so K_H_DKEI is 27 + 9 + 1 = 37.
        ModMT2332_Main.gdtbMain.Columns("D_H_KOSU").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("D_H_DKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("D_H_DKEI").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("D_H_UKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("D_H_UKEI").DefaultValue = 0
        ' The W_H block covers ordinals 30 to 32. The _H_ group has no YOSAN measure. A name built
        ' from the base group's four measures, such as W_H_YOSAN, is not found, and Columns
        ' returns Nothing for it.
        ModMT2332_Main.gdtbMain.Columns.Add("W_H_KOSU", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("W_H_KOSU").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("W_H_DKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("W_H_DKEI").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("W_H_UKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("W_H_UKEI").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("M_H_KOSU", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("M_H_KOSU").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("M_H_DKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("M_H_DKEI").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("M_H_UKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("M_H_UKEI").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("K_H_KOSU", GetType(decimal))
        ' Each column gets its default only through its own DefaultValue line. Setting it here
        ' does not carry over to columns added later. A new column added without such a line reads
        ' DBNull in any row that never sets it.
        ModMT2332_Main.gdtbMain.Columns("K_H_KOSU").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("K_H_DKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("K_H_DKEI").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("K_H_UKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("K_H_UKEI").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("Y_H_KOSU", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("Y_H_KOSU").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("Y_H_DKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("Y_H_DKEI").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("Y_H_UKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("Y_H_UKEI").DefaultValue = 0
        ' The KK_H block covers ordinals 42 to 44. KK_H_UKEI at 44 ends the _H_ group, and the
        ' next Add starts the _N_ group at 45.
        ModMT2332_Main.gdtbMain.Columns.Add("KK_H_KOSU", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("KK_H_KOSU").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("KK_H_DKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("KK_H_DKEI").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("KK_H_UKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("KK_H_UKEI").DefaultValue = 0
        ' The _N_ group has the same layout as _H_: six ranges, three measures, no YOSAN, 18
        ' columns.
        ModMT2332_Main.gdtbMain.Columns.Add("D_N_KOSU", GetType(decimal))
        ' D_N_KOSU is ordinal 45, so the _N_ group follows 45 + 3r + m. For example, Y_N_UKEI is
        ' 45 + 12 + 2 = 59.
        ModMT2332_Main.gdtbMain.Columns("D_N_KOSU").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("D_N_DKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("D_N_DKEI").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("D_N_UKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("D_N_UKEI").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("W_N_KOSU", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("W_N_KOSU").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("W_N_DKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("W_N_DKEI").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("W_N_UKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("W_N_UKEI").DefaultValue = 0
        ' The M_N block covers ordinals 51 to 53. Each _N_, _B_ and TOTAL column sits exactly 18
        ' ordinals after its partner in the group before it. M_N_KOSU at 51 pairs with M_H_KOSU at
        ' 33.
        ModMT2332_Main.gdtbMain.Columns.Add("M_N_KOSU", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("M_N_KOSU").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("M_N_DKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("M_N_DKEI").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("M_N_UKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("M_N_UKEI").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("K_N_KOSU", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("K_N_KOSU").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("K_N_DKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("K_N_DKEI").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("K_N_UKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("K_N_UKEI").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("Y_N_KOSU", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("Y_N_KOSU").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("Y_N_DKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("Y_N_DKEI").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("Y_N_UKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("Y_N_UKEI").DefaultValue = 0
        ' The KK_N block covers ordinals 60 to 62 and ends the _N_ group. A loop over Columns from
        ' ordinal 3 upward visits the figures in exactly the order of these Add calls.
        ModMT2332_Main.gdtbMain.Columns.Add("KK_N_KOSU", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("KK_N_KOSU").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("KK_N_DKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("KK_N_DKEI").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("KK_N_UKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("KK_N_UKEI").DefaultValue = 0
        ' The _B_ group has the same layout as _H_ and _N_: 18 columns, no YOSAN. Unprefixed
        ' figures so far: 24 + 3 x 18 = 78.
        ModMT2332_Main.gdtbMain.Columns.Add("D_B_KOSU", GetType(decimal))
        ' D_B_KOSU is ordinal 63, so the _B_ group follows 63 + 3r + m. For example, W_B_UKEI is
        ' 63 + 3 + 2 = 68.
        ModMT2332_Main.gdtbMain.Columns("D_B_KOSU").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("D_B_DKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("D_B_DKEI").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("D_B_UKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("D_B_UKEI").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("W_B_KOSU", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("W_B_KOSU").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("W_B_DKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("W_B_DKEI").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("W_B_UKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("W_B_UKEI").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("M_B_KOSU", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("M_B_KOSU").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("M_B_DKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("M_B_DKEI").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("M_B_UKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("M_B_UKEI").DefaultValue = 0
        ' The K_B block covers ordinals 72 to 74. Because of the 0 defaults, reading figures row
        ' by row never meets DBNull for values that were never set. DataTable.Compute with Sum
        ' over a table that has no rows still returns DBNull rather than 0.
        ModMT2332_Main.gdtbMain.Columns.Add("K_B_KOSU", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("K_B_KOSU").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("K_B_DKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("K_B_DKEI").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("K_B_UKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("K_B_UKEI").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("Y_B_KOSU", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("Y_B_KOSU").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("Y_B_DKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("Y_B_DKEI").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("Y_B_UKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("Y_B_UKEI").DefaultValue = 0
        ' The KK_B block covers ordinals 78 to 80. Ordinal 80 closes the _B_ group and leaves 18
        ' slots, 81 to 98, for the TOTAL group.
        ModMT2332_Main.gdtbMain.Columns.Add("KK_B_KOSU", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("KK_B_KOSU").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("KK_B_DKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("KK_B_DKEI").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("KK_B_UKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("KK_B_UKEI").DefaultValue = 0

        ' The TOTAL group has three measures per range and no YOSAN, 18 columns, bringing the
        ' unprefixed figures to 78 + 18 = 96.
        ModMT2332_Main.gdtbMain.Columns.Add("D_TOTAL_KOSU", GetType(decimal))
        ' D_TOTAL_KOSU is ordinal 81, and the TOTAL group follows 81 + 3r + m. These are stored
        ' columns like the rest. No Expression is set on them, so nothing in this table keeps them
        ' equal to any sum of the other groups; they hold only what is written to them.
        ModMT2332_Main.gdtbMain.Columns("D_TOTAL_KOSU").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("D_TOTAL_DKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("D_TOTAL_DKEI").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("D_TOTAL_UKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("D_TOTAL_UKEI").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("W_TOTAL_KOSU", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("W_TOTAL_KOSU").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("W_TOTAL_DKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("W_TOTAL_DKEI").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("W_TOTAL_UKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("W_TOTAL_UKEI").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("M_TOTAL_KOSU", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("M_TOTAL_KOSU").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("M_TOTAL_DKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("M_TOTAL_DKEI").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("M_TOTAL_UKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("M_TOTAL_UKEI").DefaultValue = 0
        ' The K_TOTAL block covers ordinals 90 to 92. K_TOTAL_KOSU is 81 + 9 + 0 = 90 and pairs
        ' with K_B_KOSU at 72.
        ModMT2332_Main.gdtbMain.Columns.Add("K_TOTAL_KOSU", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("K_TOTAL_KOSU").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("K_TOTAL_DKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("K_TOTAL_DKEI").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("K_TOTAL_UKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("K_TOTAL_UKEI").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("Y_TOTAL_KOSU", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("Y_TOTAL_KOSU").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("Y_TOTAL_DKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("Y_TOTAL_DKEI").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("Y_TOTAL_UKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("Y_TOTAL_UKEI").DefaultValue = 0
        ' The KK_TOTAL block covers ordinals 96 to 98. Ordinal 98 holds the last unprefixed
        ' figure, so the unprefixed figures span ordinals 3 to 98, which is 96 columns.
        ModMT2332_Main.gdtbMain.Columns.Add("KK_TOTAL_KOSU", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("KK_TOTAL_KOSU").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("KK_TOTAL_DKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("KK_TOTAL_DKEI").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("KK_TOTAL_UKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("KK_TOTAL_UKEI").DefaultValue = 0

        ' Every Z-prefixed name mirrors an unprefixed one, with Z put before the range letter. For
        ' example, ZKK_H_UKEI pairs with KK_H_UKEI and ZD_TOTAL_KOSU pairs with D_TOTAL_KOSU. None
        ' of the Z columns has YOSAN, so this Z base group is 18 columns against 24 for the
        ' unprefixed base group. A column added to one side without its partner leaves the two
        ' sets unmatched.
        ModMT2332_Main.gdtbMain.Columns.Add("ZD_KOSU", GetType(decimal))
        ' ZD_KOSU is ordinal 99. With three measures per range, the Z base group follows 99 + 3r +
        ' m. The gap to the unprefixed partner at 3 + 4r + m is therefore 96 - r. For example,
        ' ZW_DKEI is 103 and W_DKEI is 8, a gap of 95.
        ModMT2332_Main.gdtbMain.Columns("ZD_KOSU").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("ZD_DKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("ZD_DKEI").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("ZD_UKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("ZD_UKEI").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("ZW_KOSU", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("ZW_KOSU").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("ZW_DKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("ZW_DKEI").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("ZW_UKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("ZW_UKEI").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("ZM_KOSU", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("ZM_KOSU").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("ZM_DKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("ZM_DKEI").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("ZM_UKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("ZM_UKEI").DefaultValue = 0
        ' The ZK block covers ordinals 108 to 110. ZK_KOSU at 108 pairs with K_KOSU at 15, a gap
        ' of 93, which is 96 - 3.
        ModMT2332_Main.gdtbMain.Columns.Add("ZK_KOSU", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("ZK_KOSU").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("ZK_DKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("ZK_DKEI").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("ZK_UKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("ZK_UKEI").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("ZY_KOSU", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("ZY_KOSU").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("ZY_DKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("ZY_DKEI").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("ZY_UKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("ZY_UKEI").DefaultValue = 0
        ' The ZKK block covers ordinals 114 to 116 and ends the Z base group. The next Add starts
        ' the Z form of the _H_ group at ordinal 117.
        ModMT2332_Main.gdtbMain.Columns.Add("ZKK_KOSU", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("ZKK_KOSU").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("ZKK_DKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("ZKK_DKEI").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("ZKK_UKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("ZKK_UKEI").DefaultValue = 0

        ' The Z form of the _H_ group: ZD through ZKK, three measures each, 18 columns.
        ModMT2332_Main.gdtbMain.Columns.Add("ZD_H_KOSU", GetType(decimal))
        ' ZD_H_KOSU is ordinal 117, exactly 90 after D_H_KOSU at 27. From here to the end, every Z
        ' column sits 90 ordinals after its partner, because the _H_, _N_, _B_ and TOTAL groups
        ' have the same size on both sides. For example, ZK_H_DKEI is 37 + 90 = 127.
        ModMT2332_Main.gdtbMain.Columns("ZD_H_KOSU").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("ZD_H_DKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("ZD_H_DKEI").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("ZD_H_UKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("ZD_H_UKEI").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("ZW_H_KOSU", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("ZW_H_KOSU").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("ZW_H_DKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("ZW_H_DKEI").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("ZW_H_UKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("ZW_H_UKEI").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("ZM_H_KOSU", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("ZM_H_KOSU").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("ZM_H_DKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("ZM_H_DKEI").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("ZM_H_UKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("ZM_H_UKEI").DefaultValue = 0
        ' The ZK_H block covers ordinals 126 to 128. A Z column and its partner share the Decimal
        ' type and the 0 default, so a value copied from one to the other needs no conversion.
        ModMT2332_Main.gdtbMain.Columns.Add("ZK_H_KOSU", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("ZK_H_KOSU").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("ZK_H_DKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("ZK_H_DKEI").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("ZK_H_UKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("ZK_H_UKEI").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("ZY_H_KOSU", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("ZY_H_KOSU").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("ZY_H_DKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("ZY_H_DKEI").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("ZY_H_UKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("ZY_H_UKEI").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("ZKK_H_KOSU", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("ZKK_H_KOSU").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("ZKK_H_DKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("ZKK_H_DKEI").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("ZKK_H_UKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("ZKK_H_UKEI").DefaultValue = 0

        ' The Z form of the _N_ group: 18 columns with the same layout as ZD_H_ through ZKK_H_.
        ModMT2332_Main.gdtbMain.Columns.Add("ZD_N_KOSU", GetType(decimal))
        ' ZD_N_KOSU is ordinal 135, which is 45 + 90. The Z form of _N_ runs from 135 to 152 in
        ' the same range order: D, W, M, K, Y, KK.
        ModMT2332_Main.gdtbMain.Columns("ZD_N_KOSU").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("ZD_N_DKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("ZD_N_DKEI").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("ZD_N_UKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("ZD_N_UKEI").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("ZW_N_KOSU", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("ZW_N_KOSU").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("ZW_N_DKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("ZW_N_DKEI").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("ZW_N_UKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("ZW_N_UKEI").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("ZM_N_KOSU", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("ZM_N_KOSU").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("ZM_N_DKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("ZM_N_DKEI").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("ZM_N_UKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("ZM_N_UKEI").DefaultValue = 0
        ' The ZK_N block covers ordinals 144 to 146. ZK_N_UKEI at 146 pairs with K_N_UKEI at 56.
        ModMT2332_Main.gdtbMain.Columns.Add("ZK_N_KOSU", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("ZK_N_KOSU").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("ZK_N_DKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("ZK_N_DKEI").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("ZK_N_UKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("ZK_N_UKEI").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("ZY_N_KOSU", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("ZY_N_KOSU").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("ZY_N_DKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("ZY_N_DKEI").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("ZY_N_UKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("ZY_N_UKEI").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("ZKK_N_KOSU", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("ZKK_N_KOSU").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("ZKK_N_DKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("ZKK_N_DKEI").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("ZKK_N_UKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("ZKK_N_UKEI").DefaultValue = 0

        ' The Z form of the _B_ group: 18 columns. Z figures so far: 4 x 18 = 72.
        ModMT2332_Main.gdtbMain.Columns.Add("ZD_B_KOSU", GetType(decimal))
        ' ZD_B_KOSU is ordinal 153, which is 63 + 90. The Z form of _B_ fills ordinals 153 to 170.
        ModMT2332_Main.gdtbMain.Columns("ZD_B_KOSU").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("ZD_B_DKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("ZD_B_DKEI").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("ZD_B_UKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("ZD_B_UKEI").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("ZW_B_KOSU", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("ZW_B_KOSU").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("ZW_B_DKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("ZW_B_DKEI").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("ZW_B_UKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("ZW_B_UKEI").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("ZM_B_KOSU", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("ZM_B_KOSU").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("ZM_B_DKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("ZM_B_DKEI").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("ZM_B_UKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("ZM_B_UKEI").DefaultValue = 0
        ' The ZK_B block covers ordinals 162 to 164, partners of the K_B columns at 72 to 74.
        ModMT2332_Main.gdtbMain.Columns.Add("ZK_B_KOSU", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("ZK_B_KOSU").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("ZK_B_DKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("ZK_B_DKEI").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("ZK_B_UKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("ZK_B_UKEI").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("ZY_B_KOSU", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("ZY_B_KOSU").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("ZY_B_DKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("ZY_B_DKEI").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("ZY_B_UKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("ZY_B_UKEI").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("ZKK_B_KOSU", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("ZKK_B_KOSU").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("ZKK_B_DKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("ZKK_B_DKEI").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("ZKK_B_UKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("ZKK_B_UKEI").DefaultValue = 0

        ' The Z form of the TOTAL group: 18 columns, bringing the Z figures to 5 x 18 = 90. Every
        ' one defaults to 0 like its unprefixed partner.
        ModMT2332_Main.gdtbMain.Columns.Add("ZD_TOTAL_KOSU", GetType(decimal))
        ' ZD_TOTAL_KOSU is ordinal 171, which is 81 + 90. Like the unprefixed TOTAL columns, these
        ' have no Expression and hold only the values written to them.
        ModMT2332_Main.gdtbMain.Columns("ZD_TOTAL_KOSU").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("ZD_TOTAL_DKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("ZD_TOTAL_DKEI").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("ZD_TOTAL_UKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("ZD_TOTAL_UKEI").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("ZW_TOTAL_KOSU", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("ZW_TOTAL_KOSU").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("ZW_TOTAL_DKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("ZW_TOTAL_DKEI").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("ZW_TOTAL_UKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("ZW_TOTAL_UKEI").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("ZM_TOTAL_KOSU", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("ZM_TOTAL_KOSU").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("ZM_TOTAL_DKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("ZM_TOTAL_DKEI").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("ZM_TOTAL_UKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("ZM_TOTAL_UKEI").DefaultValue = 0
        ' The ZK_TOTAL block covers ordinals 180 to 182, partners of the K_TOTAL columns at 90 to
        ' 92.
        ModMT2332_Main.gdtbMain.Columns.Add("ZK_TOTAL_KOSU", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("ZK_TOTAL_KOSU").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("ZK_TOTAL_DKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("ZK_TOTAL_DKEI").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("ZK_TOTAL_UKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("ZK_TOTAL_UKEI").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("ZY_TOTAL_KOSU", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("ZY_TOTAL_KOSU").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("ZY_TOTAL_DKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("ZY_TOTAL_DKEI").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("ZY_TOTAL_UKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("ZY_TOTAL_UKEI").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("ZKK_TOTAL_KOSU", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("ZKK_TOTAL_KOSU").DefaultValue = 0
        ModMT2332_Main.gdtbMain.Columns.Add("ZKK_TOTAL_DKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("ZKK_TOTAL_DKEI").DefaultValue = 0
        ' ZKK_TOTAL_UKEI is the 189th and last column, at ordinal 188. A row's ItemArray therefore
        ' has 189 entries. A positional Rows.Add with more than 189 values throws
        ' ArgumentException.
        ModMT2332_Main.gdtbMain.Columns.Add("ZKK_TOTAL_UKEI", GetType(decimal))
        ModMT2332_Main.gdtbMain.Columns("ZKK_TOTAL_UKEI").DefaultValue = 0

    End Sub

#End Region


#End Region

#End Region

End Class
