' Adds one item's amounts, taken from gItemData, into a single DataRow of running totals, with an
' integer selector choosing which family of columns receives them. Each selector from 1 to 12 maps
' to its own column prefix, and every prefix covers KOSU, UKEI and DKEI amounts in a plain group
' plus H_, N_, B_ and TOTAL_ groups. Odd selectors also add YOSAN; the even ones, whose prefixes
' start with Z, have no YOSAN column. The row is changed in place, so the caller must locate the
' row and load gItemData before each call, and calling twice with the same data counts it twice.
Imports System.Data.OracleClient


Partial Public Class mFrmMT2332
    Inherits System.Windows.Forms.Form

#Region "クラス集計用変数"
    ''' <summary>
    ''' Accumulates the values in gItemData into rowFind, which the caller has already located and
    ''' which must contain every column named for the chosen selector. Nothing is returned; the
    ''' result is the updated row. Each assignment reads the cell, converts it with CDec, adds the
    ''' matching gItemData decimal and writes it straight back. If one column is absent or
    ''' unconvertible, the columns before it in that case are already increased and those after it
    ''' are not, so the row is left partly updated.
    ''' </summary>
    Private Sub subMain_Update(ByVal intType As Integer, _
                                ByVal rowFind As DataRow)
        ' Only the values 1 through 12 have a branch. Any other intType matches no Case, so the
        ' row is left untouched and no error is raised. The cases are listed odd-first, but Select
        ' Case picks by value, so their order in the source does not change which one runs.
        Select Case intType

            ' Selector 1 adds into the D_ family, the first of the six odd selectors, which
            ' include a YOSAN column. For example, if D_KOSU holds 10 and decKosu is 3, D_KOSU
            ' becomes 13 and every other D_ column grows in the same way.
            Case 1
                ' CDec throws InvalidCastException when a cell holds DBNull, so each of these
                ' columns must hold a number (normally zero) before the first call. A column name
                ' absent from the row's table makes the DataRow indexer throw ArgumentException.
                rowFind("D_KOSU") = CDec(rowFind("D_KOSU")) + gItemData.decKosu
                rowFind("D_UKEI") = CDec(rowFind("D_UKEI")) + gItemData.decUkei
                rowFind("D_DKEI") = CDec(rowFind("D_DKEI")) + gItemData.decDkei
                ' YOSAN is summed only in the odd-numbered selectors; the matching even selector
                ' below has no YOSAN line.
                rowFind("D_YOSAN") = CDec(rowFind("D_YOSAN")) + gItemData.decYosan
                rowFind("D_H_KOSU") = CDec(rowFind("D_H_KOSU")) + gItemData.decH_Kosu
                rowFind("D_H_UKEI") = CDec(rowFind("D_H_UKEI")) + gItemData.decH_Ukei
                rowFind("D_H_DKEI") = CDec(rowFind("D_H_DKEI")) + gItemData.decH_Dkei
                rowFind("D_N_KOSU") = CDec(rowFind("D_N_KOSU")) + gItemData.decN_Kosu
                rowFind("D_N_UKEI") = CDec(rowFind("D_N_UKEI")) + gItemData.decN_Ukei
                rowFind("D_N_DKEI") = CDec(rowFind("D_N_DKEI")) + gItemData.decN_Dkei
                rowFind("D_B_KOSU") = CDec(rowFind("D_B_KOSU")) + gItemData.decB_Kosu
                rowFind("D_B_UKEI") = CDec(rowFind("D_B_UKEI")) + gItemData.decB_Ukei
                rowFind("D_B_DKEI") = CDec(rowFind("D_B_DKEI")) + gItemData.decB_Dkei
                ' The TOTAL_ columns take gItemData's own total values and are not recomputed from
                ' the H_, N_ and B_ columns. They agree with those groups only if gItemData's
                ' totals already do.
                rowFind("D_TOTAL_KOSU") = CDec(rowFind("D_TOTAL_KOSU")) + gItemData.decTotal_Kosu
                rowFind("D_TOTAL_UKEI") = CDec(rowFind("D_TOTAL_UKEI")) + gItemData.decTotal_Ukei
                rowFind("D_TOTAL_DKEI") = CDec(rowFind("D_TOTAL_DKEI")) + gItemData.decTotal_Dkei

            ' Selector 3 performs the same sixteen additions into the W_ prefix.
            Case 3
                rowFind("W_KOSU") = CDec(rowFind("W_KOSU")) + gItemData.decKosu
                rowFind("W_UKEI") = CDec(rowFind("W_UKEI")) + gItemData.decUkei
                rowFind("W_DKEI") = CDec(rowFind("W_DKEI")) + gItemData.decDkei
                ' As in selector 1, the W_ family carries YOSAN, so a change to the YOSAN handling
                ' must be repeated in every odd case.
                rowFind("W_YOSAN") = CDec(rowFind("W_YOSAN")) + gItemData.decYosan
                rowFind("W_H_KOSU") = CDec(rowFind("W_H_KOSU")) + gItemData.decH_Kosu
                rowFind("W_H_UKEI") = CDec(rowFind("W_H_UKEI")) + gItemData.decH_Ukei
                rowFind("W_H_DKEI") = CDec(rowFind("W_H_DKEI")) + gItemData.decH_Dkei
                rowFind("W_N_KOSU") = CDec(rowFind("W_N_KOSU")) + gItemData.decN_Kosu
                rowFind("W_N_UKEI") = CDec(rowFind("W_N_UKEI")) + gItemData.decN_Ukei
                rowFind("W_N_DKEI") = CDec(rowFind("W_N_DKEI")) + gItemData.decN_Dkei
                rowFind("W_B_KOSU") = CDec(rowFind("W_B_KOSU")) + gItemData.decB_Kosu
                rowFind("W_B_UKEI") = CDec(rowFind("W_B_UKEI")) + gItemData.decB_Ukei
                rowFind("W_B_DKEI") = CDec(rowFind("W_B_DKEI")) + gItemData.decB_Dkei
                rowFind("W_TOTAL_KOSU") = CDec(rowFind("W_TOTAL_KOSU")) + gItemData.decTotal_Kosu
                rowFind("W_TOTAL_UKEI") = CDec(rowFind("W_TOTAL_UKEI")) + gItemData.decTotal_Ukei
                rowFind("W_TOTAL_DKEI") = CDec(rowFind("W_TOTAL_DKEI")) + gItemData.decTotal_Dkei

            ' Selector 5 performs the same sixteen additions into the M_ prefix, with the same
            ' column order and the same partial-update behaviour if a column fails.
            Case 5
                rowFind("M_KOSU") = CDec(rowFind("M_KOSU")) + gItemData.decKosu
                rowFind("M_UKEI") = CDec(rowFind("M_UKEI")) + gItemData.decUkei
                rowFind("M_DKEI") = CDec(rowFind("M_DKEI")) + gItemData.decDkei
                rowFind("M_YOSAN") = CDec(rowFind("M_YOSAN")) + gItemData.decYosan
                rowFind("M_H_KOSU") = CDec(rowFind("M_H_KOSU")) + gItemData.decH_Kosu
                rowFind("M_H_UKEI") = CDec(rowFind("M_H_UKEI")) + gItemData.decH_Ukei
                rowFind("M_H_DKEI") = CDec(rowFind("M_H_DKEI")) + gItemData.decH_Dkei
                rowFind("M_N_KOSU") = CDec(rowFind("M_N_KOSU")) + gItemData.decN_Kosu
                rowFind("M_N_UKEI") = CDec(rowFind("M_N_UKEI")) + gItemData.decN_Ukei
                rowFind("M_N_DKEI") = CDec(rowFind("M_N_DKEI")) + gItemData.decN_Dkei
                rowFind("M_B_KOSU") = CDec(rowFind("M_B_KOSU")) + gItemData.decB_Kosu
                rowFind("M_B_UKEI") = CDec(rowFind("M_B_UKEI")) + gItemData.decB_Ukei
                rowFind("M_B_DKEI") = CDec(rowFind("M_B_DKEI")) + gItemData.decB_Dkei
                rowFind("M_TOTAL_KOSU") = CDec(rowFind("M_TOTAL_KOSU")) + gItemData.decTotal_Kosu
                rowFind("M_TOTAL_UKEI") = CDec(rowFind("M_TOTAL_UKEI")) + gItemData.decTotal_Ukei
                rowFind("M_TOTAL_DKEI") = CDec(rowFind("M_TOTAL_DKEI")) + gItemData.decTotal_Dkei

            ' Selector 7 performs the same sixteen additions into the K_ prefix.
            Case 7
                rowFind("K_KOSU") = CDec(rowFind("K_KOSU")) + gItemData.decKosu
                rowFind("K_UKEI") = CDec(rowFind("K_UKEI")) + gItemData.decUkei
                rowFind("K_DKEI") = CDec(rowFind("K_DKEI")) + gItemData.decDkei
                rowFind("K_YOSAN") = CDec(rowFind("K_YOSAN")) + gItemData.decYosan
                rowFind("K_H_KOSU") = CDec(rowFind("K_H_KOSU")) + gItemData.decH_Kosu
                rowFind("K_H_UKEI") = CDec(rowFind("K_H_UKEI")) + gItemData.decH_Ukei
                rowFind("K_H_DKEI") = CDec(rowFind("K_H_DKEI")) + gItemData.decH_Dkei
                rowFind("K_N_KOSU") = CDec(rowFind("K_N_KOSU")) + gItemData.decN_Kosu
                rowFind("K_N_UKEI") = CDec(rowFind("K_N_UKEI")) + gItemData.decN_Ukei
                rowFind("K_N_DKEI") = CDec(rowFind("K_N_DKEI")) + gItemData.decN_Dkei
                rowFind("K_B_KOSU") = CDec(rowFind("K_B_KOSU")) + gItemData.decB_Kosu
                rowFind("K_B_UKEI") = CDec(rowFind("K_B_UKEI")) + gItemData.decB_Ukei
                rowFind("K_B_DKEI") = CDec(rowFind("K_B_DKEI")) + gItemData.decB_Dkei
                rowFind("K_TOTAL_KOSU") = CDec(rowFind("K_TOTAL_KOSU")) + gItemData.decTotal_Kosu
                rowFind("K_TOTAL_UKEI") = CDec(rowFind("K_TOTAL_UKEI")) + gItemData.decTotal_Ukei
                rowFind("K_TOTAL_DKEI") = CDec(rowFind("K_TOTAL_DKEI")) + gItemData.decTotal_Dkei

            ' Selector 9 performs the same sixteen additions into the Y_ prefix.
            Case 9
                rowFind("Y_KOSU") = CDec(rowFind("Y_KOSU")) + gItemData.decKosu
                rowFind("Y_UKEI") = CDec(rowFind("Y_UKEI")) + gItemData.decUkei
                rowFind("Y_DKEI") = CDec(rowFind("Y_DKEI")) + gItemData.decDkei
                rowFind("Y_YOSAN") = CDec(rowFind("Y_YOSAN")) + gItemData.decYosan
                rowFind("Y_H_KOSU") = CDec(rowFind("Y_H_KOSU")) + gItemData.decH_Kosu
                rowFind("Y_H_UKEI") = CDec(rowFind("Y_H_UKEI")) + gItemData.decH_Ukei
                rowFind("Y_H_DKEI") = CDec(rowFind("Y_H_DKEI")) + gItemData.decH_Dkei
                rowFind("Y_N_KOSU") = CDec(rowFind("Y_N_KOSU")) + gItemData.decN_Kosu
                rowFind("Y_N_UKEI") = CDec(rowFind("Y_N_UKEI")) + gItemData.decN_Ukei
                rowFind("Y_N_DKEI") = CDec(rowFind("Y_N_DKEI")) + gItemData.decN_Dkei
                rowFind("Y_B_KOSU") = CDec(rowFind("Y_B_KOSU")) + gItemData.decB_Kosu
                rowFind("Y_B_UKEI") = CDec(rowFind("Y_B_UKEI")) + gItemData.decB_Ukei
                rowFind("Y_B_DKEI") = CDec(rowFind("Y_B_DKEI")) + gItemData.decB_Dkei
                rowFind("Y_TOTAL_KOSU") = CDec(rowFind("Y_TOTAL_KOSU")) + gItemData.decTotal_Kosu
                rowFind("Y_TOTAL_UKEI") = CDec(rowFind("Y_TOTAL_UKEI")) + gItemData.decTotal_Ukei
                rowFind("Y_TOTAL_DKEI") = CDec(rowFind("Y_TOTAL_DKEI")) + gItemData.decTotal_Dkei

            ' Selector 11 performs the same sixteen additions into the KK_ prefix. KK_ is a
            ' separate column family from K_ in selector 7, so a row used with both keeps two
            ' independent sets of sums.
            Case 11
                rowFind("KK_KOSU") = CDec(rowFind("KK_KOSU")) + gItemData.decKosu
                rowFind("KK_UKEI") = CDec(rowFind("KK_UKEI")) + gItemData.decUkei
                rowFind("KK_DKEI") = CDec(rowFind("KK_DKEI")) + gItemData.decDkei
                rowFind("KK_YOSAN") = CDec(rowFind("KK_YOSAN")) + gItemData.decYosan
                rowFind("KK_H_KOSU") = CDec(rowFind("KK_H_KOSU")) + gItemData.decH_Kosu
                rowFind("KK_H_UKEI") = CDec(rowFind("KK_H_UKEI")) + gItemData.decH_Ukei
                rowFind("KK_H_DKEI") = CDec(rowFind("KK_H_DKEI")) + gItemData.decH_Dkei
                rowFind("KK_N_KOSU") = CDec(rowFind("KK_N_KOSU")) + gItemData.decN_Kosu
                rowFind("KK_N_UKEI") = CDec(rowFind("KK_N_UKEI")) + gItemData.decN_Ukei
                rowFind("KK_N_DKEI") = CDec(rowFind("KK_N_DKEI")) + gItemData.decN_Dkei
                rowFind("KK_B_KOSU") = CDec(rowFind("KK_B_KOSU")) + gItemData.decB_Kosu
                rowFind("KK_B_UKEI") = CDec(rowFind("KK_B_UKEI")) + gItemData.decB_Ukei
                rowFind("KK_B_DKEI") = CDec(rowFind("KK_B_DKEI")) + gItemData.decB_Dkei
                rowFind("KK_TOTAL_KOSU") = CDec(rowFind("KK_TOTAL_KOSU")) + gItemData.decTotal_Kosu
                rowFind("KK_TOTAL_UKEI") = CDec(rowFind("KK_TOTAL_UKEI")) + gItemData.decTotal_Ukei
                rowFind("KK_TOTAL_DKEI") = CDec(rowFind("KK_TOTAL_DKEI")) + gItemData.decTotal_Dkei

            ' Selector 2 begins the even cases. It adds into the ZD_ prefix, which pairs with D_
            ' in selector 1 but performs fifteen additions because there is no YOSAN column. For
            ' example, with ZD_UKEI at 500 and decUkei at 120, ZD_UKEI becomes 620, while decYosan
            ' is not used at all here.
            Case 2
                ' The even cases use the same gItemData members in the same order as the odd ones,
                ' so adding a new amount means editing all twelve branches alike.
                rowFind("ZD_KOSU") = CDec(rowFind("ZD_KOSU")) + gItemData.decKosu
                rowFind("ZD_UKEI") = CDec(rowFind("ZD_UKEI")) + gItemData.decUkei
                rowFind("ZD_DKEI") = CDec(rowFind("ZD_DKEI")) + gItemData.decDkei
                rowFind("ZD_H_KOSU") = CDec(rowFind("ZD_H_KOSU")) + gItemData.decH_Kosu
                rowFind("ZD_H_UKEI") = CDec(rowFind("ZD_H_UKEI")) + gItemData.decH_Ukei
                rowFind("ZD_H_DKEI") = CDec(rowFind("ZD_H_DKEI")) + gItemData.decH_Dkei
                rowFind("ZD_N_KOSU") = CDec(rowFind("ZD_N_KOSU")) + gItemData.decN_Kosu
                rowFind("ZD_N_UKEI") = CDec(rowFind("ZD_N_UKEI")) + gItemData.decN_Ukei
                rowFind("ZD_N_DKEI") = CDec(rowFind("ZD_N_DKEI")) + gItemData.decN_Dkei
                rowFind("ZD_B_KOSU") = CDec(rowFind("ZD_B_KOSU")) + gItemData.decB_Kosu
                rowFind("ZD_B_UKEI") = CDec(rowFind("ZD_B_UKEI")) + gItemData.decB_Ukei
                rowFind("ZD_B_DKEI") = CDec(rowFind("ZD_B_DKEI")) + gItemData.decB_Dkei
                rowFind("ZD_TOTAL_KOSU") = CDec(rowFind("ZD_TOTAL_KOSU")) + gItemData.decTotal_Kosu
                rowFind("ZD_TOTAL_UKEI") = CDec(rowFind("ZD_TOTAL_UKEI")) + gItemData.decTotal_Ukei
                rowFind("ZD_TOTAL_DKEI") = CDec(rowFind("ZD_TOTAL_DKEI")) + gItemData.decTotal_Dkei
            ' Selector 4 performs the same fifteen additions into the ZW_ prefix and pairs with W_
            ' in selector 3.
            Case 4
                rowFind("ZW_KOSU") = CDec(rowFind("ZW_KOSU")) + gItemData.decKosu
                rowFind("ZW_UKEI") = CDec(rowFind("ZW_UKEI")) + gItemData.decUkei
                rowFind("ZW_DKEI") = CDec(rowFind("ZW_DKEI")) + gItemData.decDkei
                rowFind("ZW_H_KOSU") = CDec(rowFind("ZW_H_KOSU")) + gItemData.decH_Kosu
                rowFind("ZW_H_UKEI") = CDec(rowFind("ZW_H_UKEI")) + gItemData.decH_Ukei
                rowFind("ZW_H_DKEI") = CDec(rowFind("ZW_H_DKEI")) + gItemData.decH_Dkei
                rowFind("ZW_N_KOSU") = CDec(rowFind("ZW_N_KOSU")) + gItemData.decN_Kosu
                rowFind("ZW_N_UKEI") = CDec(rowFind("ZW_N_UKEI")) + gItemData.decN_Ukei
                rowFind("ZW_N_DKEI") = CDec(rowFind("ZW_N_DKEI")) + gItemData.decN_Dkei
                rowFind("ZW_B_KOSU") = CDec(rowFind("ZW_B_KOSU")) + gItemData.decB_Kosu
                rowFind("ZW_B_UKEI") = CDec(rowFind("ZW_B_UKEI")) + gItemData.decB_Ukei
                rowFind("ZW_B_DKEI") = CDec(rowFind("ZW_B_DKEI")) + gItemData.decB_Dkei
                rowFind("ZW_TOTAL_KOSU") = CDec(rowFind("ZW_TOTAL_KOSU")) + gItemData.decTotal_Kosu
                rowFind("ZW_TOTAL_UKEI") = CDec(rowFind("ZW_TOTAL_UKEI")) + gItemData.decTotal_Ukei
                rowFind("ZW_TOTAL_DKEI") = CDec(rowFind("ZW_TOTAL_DKEI")) + gItemData.decTotal_Dkei
            ' Selector 6 performs the same fifteen additions into the ZM_ prefix and pairs with M_
            ' in selector 5.
            Case 6
                rowFind("ZM_KOSU") = CDec(rowFind("ZM_KOSU")) + gItemData.decKosu
                rowFind("ZM_UKEI") = CDec(rowFind("ZM_UKEI")) + gItemData.decUkei
                rowFind("ZM_DKEI") = CDec(rowFind("ZM_DKEI")) + gItemData.decDkei
                rowFind("ZM_H_KOSU") = CDec(rowFind("ZM_H_KOSU")) + gItemData.decH_Kosu
                rowFind("ZM_H_UKEI") = CDec(rowFind("ZM_H_UKEI")) + gItemData.decH_Ukei
                rowFind("ZM_H_DKEI") = CDec(rowFind("ZM_H_DKEI")) + gItemData.decH_Dkei
                rowFind("ZM_N_KOSU") = CDec(rowFind("ZM_N_KOSU")) + gItemData.decN_Kosu
                rowFind("ZM_N_UKEI") = CDec(rowFind("ZM_N_UKEI")) + gItemData.decN_Ukei
                rowFind("ZM_N_DKEI") = CDec(rowFind("ZM_N_DKEI")) + gItemData.decN_Dkei
                rowFind("ZM_B_KOSU") = CDec(rowFind("ZM_B_KOSU")) + gItemData.decB_Kosu
                rowFind("ZM_B_UKEI") = CDec(rowFind("ZM_B_UKEI")) + gItemData.decB_Ukei
                rowFind("ZM_B_DKEI") = CDec(rowFind("ZM_B_DKEI")) + gItemData.decB_Dkei
                rowFind("ZM_TOTAL_KOSU") = CDec(rowFind("ZM_TOTAL_KOSU")) + gItemData.decTotal_Kosu
                rowFind("ZM_TOTAL_UKEI") = CDec(rowFind("ZM_TOTAL_UKEI")) + gItemData.decTotal_Ukei
                rowFind("ZM_TOTAL_DKEI") = CDec(rowFind("ZM_TOTAL_DKEI")) + gItemData.decTotal_Dkei
            ' Selector 8 performs the same fifteen additions into the ZK_ prefix and pairs with K_
            ' in selector 7.
            Case 8
                rowFind("ZK_KOSU") = CDec(rowFind("ZK_KOSU")) + gItemData.decKosu
                rowFind("ZK_UKEI") = CDec(rowFind("ZK_UKEI")) + gItemData.decUkei
                rowFind("ZK_DKEI") = CDec(rowFind("ZK_DKEI")) + gItemData.decDkei
                rowFind("ZK_H_KOSU") = CDec(rowFind("ZK_H_KOSU")) + gItemData.decH_Kosu
                rowFind("ZK_H_UKEI") = CDec(rowFind("ZK_H_UKEI")) + gItemData.decH_Ukei
                rowFind("ZK_H_DKEI") = CDec(rowFind("ZK_H_DKEI")) + gItemData.decH_Dkei
                rowFind("ZK_N_KOSU") = CDec(rowFind("ZK_N_KOSU")) + gItemData.decN_Kosu
                rowFind("ZK_N_UKEI") = CDec(rowFind("ZK_N_UKEI")) + gItemData.decN_Ukei
                rowFind("ZK_N_DKEI") = CDec(rowFind("ZK_N_DKEI")) + gItemData.decN_Dkei
                rowFind("ZK_B_KOSU") = CDec(rowFind("ZK_B_KOSU")) + gItemData.decB_Kosu
                rowFind("ZK_B_UKEI") = CDec(rowFind("ZK_B_UKEI")) + gItemData.decB_Ukei
                rowFind("ZK_B_DKEI") = CDec(rowFind("ZK_B_DKEI")) + gItemData.decB_Dkei
                rowFind("ZK_TOTAL_KOSU") = CDec(rowFind("ZK_TOTAL_KOSU")) + gItemData.decTotal_Kosu
                rowFind("ZK_TOTAL_UKEI") = CDec(rowFind("ZK_TOTAL_UKEI")) + gItemData.decTotal_Ukei
                rowFind("ZK_TOTAL_DKEI") = CDec(rowFind("ZK_TOTAL_DKEI")) + gItemData.decTotal_Dkei
            ' Selector 10 performs the same fifteen additions into the ZY_ prefix and pairs with
            ' Y_ in selector 9.
            Case 10
                rowFind("ZY_KOSU") = CDec(rowFind("ZY_KOSU")) + gItemData.decKosu
                rowFind("ZY_UKEI") = CDec(rowFind("ZY_UKEI")) + gItemData.decUkei
                rowFind("ZY_DKEI") = CDec(rowFind("ZY_DKEI")) + gItemData.decDkei
                rowFind("ZY_H_KOSU") = CDec(rowFind("ZY_H_KOSU")) + gItemData.decH_Kosu
                rowFind("ZY_H_UKEI") = CDec(rowFind("ZY_H_UKEI")) + gItemData.decH_Ukei
                rowFind("ZY_H_DKEI") = CDec(rowFind("ZY_H_DKEI")) + gItemData.decH_Dkei
                rowFind("ZY_N_KOSU") = CDec(rowFind("ZY_N_KOSU")) + gItemData.decN_Kosu
                rowFind("ZY_N_UKEI") = CDec(rowFind("ZY_N_UKEI")) + gItemData.decN_Ukei
                rowFind("ZY_N_DKEI") = CDec(rowFind("ZY_N_DKEI")) + gItemData.decN_Dkei
                rowFind("ZY_B_KOSU") = CDec(rowFind("ZY_B_KOSU")) + gItemData.decB_Kosu
                rowFind("ZY_B_UKEI") = CDec(rowFind("ZY_B_UKEI")) + gItemData.decB_Ukei
                rowFind("ZY_B_DKEI") = CDec(rowFind("ZY_B_DKEI")) + gItemData.decB_Dkei
                rowFind("ZY_TOTAL_KOSU") = CDec(rowFind("ZY_TOTAL_KOSU")) + gItemData.decTotal_Kosu
                rowFind("ZY_TOTAL_UKEI") = CDec(rowFind("ZY_TOTAL_UKEI")) + gItemData.decTotal_Ukei
                rowFind("ZY_TOTAL_DKEI") = CDec(rowFind("ZY_TOTAL_DKEI")) + gItemData.decTotal_Dkei
            ' Selector 12 performs the same fifteen additions into the ZKK_ prefix and pairs with
            ' KK_ in selector 11. It is the highest selector handled, so a larger intType falls
            ' through the Select with no effect.
            Case 12
                rowFind("ZKK_KOSU") = CDec(rowFind("ZKK_KOSU")) + gItemData.decKosu
                rowFind("ZKK_UKEI") = CDec(rowFind("ZKK_UKEI")) + gItemData.decUkei
                rowFind("ZKK_DKEI") = CDec(rowFind("ZKK_DKEI")) + gItemData.decDkei
                rowFind("ZKK_H_KOSU") = CDec(rowFind("ZKK_H_KOSU")) + gItemData.decH_Kosu
                rowFind("ZKK_H_UKEI") = CDec(rowFind("ZKK_H_UKEI")) + gItemData.decH_Ukei
                rowFind("ZKK_H_DKEI") = CDec(rowFind("ZKK_H_DKEI")) + gItemData.decH_Dkei
                rowFind("ZKK_N_KOSU") = CDec(rowFind("ZKK_N_KOSU")) + gItemData.decN_Kosu
                rowFind("ZKK_N_UKEI") = CDec(rowFind("ZKK_N_UKEI")) + gItemData.decN_Ukei
                rowFind("ZKK_N_DKEI") = CDec(rowFind("ZKK_N_DKEI")) + gItemData.decN_Dkei
                rowFind("ZKK_B_KOSU") = CDec(rowFind("ZKK_B_KOSU")) + gItemData.decB_Kosu
                rowFind("ZKK_B_UKEI") = CDec(rowFind("ZKK_B_UKEI")) + gItemData.decB_Ukei
                rowFind("ZKK_B_DKEI") = CDec(rowFind("ZKK_B_DKEI")) + gItemData.decB_Dkei
                ' As in every branch, the TOTAL_ lines come last. A failure in an earlier column
                ' of this case therefore leaves all three ZKK_TOTAL_ columns without this item's
                ' amounts.
                rowFind("ZKK_TOTAL_KOSU") = CDec(rowFind("ZKK_TOTAL_KOSU")) + gItemData.decTotal_Kosu
                rowFind("ZKK_TOTAL_UKEI") = CDec(rowFind("ZKK_TOTAL_UKEI")) + gItemData.decTotal_Ukei
                rowFind("ZKK_TOTAL_DKEI") = CDec(rowFind("ZKK_TOTAL_DKEI")) + gItemData.decTotal_Dkei

        End Select
    End Sub


#End Region

End Class
