' Copies the summary rows held by the 集計明細 form into gdtbMain, with one row per store and maker.
' subdtbData_To_dtbMain_Syori walks every row of that form's gudtOutTable_1 and hands each row,
' with a type number, to subRowData_Syori. subRowData_Syori loads the row into the shared
' gItemData, works out totals, and then finds or creates the matching gdtbMain row. New rows go
' through subMain_Insert, which fills them through subMain_Update before adding them.
' gblnItemTenpo and gblnAllTenpo decide whether per-store rows, all-store rows, or both are
' written.
Imports System.Data.OracleClient

Partial Public Class mFrmMT2332
    Inherits System.Windows.Forms.Form

#Region "subdtbData_To_dtbMain_Syori"
    '========================================================================================
    'Class Name : mFrmMT2332
    '
    '   Summary : 取得した筆を整形する
    '
    '   Detail : dtbMainに取得した筆を設定する
    Private Sub subdtbData_To_dtbMain_Syori(ByVal Type As Integer)

        Dim intROW As Integer
        ' Only this local reference is cleared at the end; the form itself is left as it is.
        Dim frmCall As Frm集計明細.mFrm集計明細 = gFrm集計明細

        '件数分取得し、振り分けを行う
        Select Case Type
            ' Every case reads the same gudtOutTable_1 and differs only in the type number it
            ' passes on. A Type outside 1 to 12 matches no case and leaves gdtbMain untouched, and
            ' an empty table makes the loop run zero times.
            Case 1
                Dim intMaxROW As Integer = frmCall.gudtOutTable_1.Rows.Count
                For intROW = 0 To intMaxROW - 1
                    subRowData_Syori(1, frmCall.gudtOutTable_1.Rows(intROW))
                Next
            Case 2
                Dim intMaxROW As Integer = frmCall.gudtOutTable_1.Rows.Count
                For intROW = 0 To intMaxROW - 1
                    subRowData_Syori(2, frmCall.gudtOutTable_1.Rows(intROW))
                Next
            Case 3
                Dim intMaxROW As Integer = frmCall.gudtOutTable_1.Rows.Count
                For intROW = 0 To intMaxROW - 1
                    subRowData_Syori(3, frmCall.gudtOutTable_1.Rows(intROW))
                Next
            Case 4
                Dim intMaxROW As Integer = frmCall.gudtOutTable_1.Rows.Count
                For intROW = 0 To intMaxROW - 1
                    subRowData_Syori(4, frmCall.gudtOutTable_1.Rows(intROW))
                Next
            Case 5
                Dim intMaxROW As Integer = frmCall.gudtOutTable_1.Rows.Count
                For intROW = 0 To intMaxROW - 1
                    subRowData_Syori(5, frmCall.gudtOutTable_1.Rows(intROW))
                Next
            Case 6
                Dim intMaxROW As Integer = frmCall.gudtOutTable_1.Rows.Count
                For intROW = 0 To intMaxROW - 1
                    subRowData_Syori(6, frmCall.gudtOutTable_1.Rows(intROW))
                Next
            Case 7
                Dim intMaxROW As Integer = frmCall.gudtOutTable_1.Rows.Count
                For intROW = 0 To intMaxROW - 1
                    subRowData_Syori(7, frmCall.gudtOutTable_1.Rows(intROW))
                Next
            Case 8
                Dim intMaxROW As Integer = frmCall.gudtOutTable_1.Rows.Count
                For intROW = 0 To intMaxROW - 1
                    subRowData_Syori(8, frmCall.gudtOutTable_1.Rows(intROW))
                Next
            Case 9
                Dim intMaxROW As Integer = frmCall.gudtOutTable_1.Rows.Count
                For intROW = 0 To intMaxROW - 1
                    subRowData_Syori(9, frmCall.gudtOutTable_1.Rows(intROW))
                Next
            Case 10
                Dim intMaxROW As Integer = frmCall.gudtOutTable_1.Rows.Count
                For intROW = 0 To intMaxROW - 1
                    subRowData_Syori(10, frmCall.gudtOutTable_1.Rows(intROW))
                Next
            Case 11
                Dim intMaxROW As Integer = frmCall.gudtOutTable_1.Rows.Count
                For intROW = 0 To intMaxROW - 1
                    subRowData_Syori(11, frmCall.gudtOutTable_1.Rows(intROW))
                Next
            Case 12
                Dim intMaxROW As Integer = frmCall.gudtOutTable_1.Rows.Count
                For intROW = 0 To intMaxROW - 1
                    subRowData_Syori(12, frmCall.gudtOutTable_1.Rows(intROW))
                Next

        End Select

        frmCall = Nothing
    End Sub
#End Region


#Region "subRowData_Syori"
    '========================================================================================
    'Class Name : mFrmMT2332
    '
    '   Summary : 取得した筆を整形する
    '
    '   Detail : dtbMainに取得した筆を設定する
    Private Sub subRowData_Syori(ByVal intType As Integer, ByVal dROW As DataRow)
        ' Find receives the key as store then maker, so gdtbMain's primary key must list those two
        ' columns in that order.
        Dim strKey(1) As Object

        ' gItemData is shared state that subMain_Insert and subMain_Update read, so it must be
        ' fully loaded before either of them is called.
        gItemData.intTENPO = dROW.Item("GTENPO")
        gItemData.intMaker = dROW.Item("GMAKER")

        gItemData.decKosu = dROW.Item("SIR_KOSU")
        gItemData.decUkei = dROW.Item("SIR_UKEI")
        gItemData.decDkei = dROW.Item("SIR_DKEI")

        gItemData.decH_Kosu = dROW.Item("SIR_H_KOSU")
        gItemData.decH_Ukei = dROW.Item("SIR_H_UKEI")
        gItemData.decH_Dkei = dROW.Item("SIR_H_DKEI")

        gItemData.decB_Kosu = dROW.Item("SIR_B_KOSU")
        gItemData.decB_Ukei = dROW.Item("SIR_B_UKEI")
        gItemData.decB_Dkei = dROW.Item("SIR_B_DKEI")

        gItemData.decN_Kosu = dROW.Item("SIR_N_KOSU")
        gItemData.decN_Ukei = dROW.Item("SIR_N_UKEI")
        gItemData.decN_Dkei = dROW.Item("SIR_N_DKEI")
        '合計計算
        gItemData.decTotal_Kosu = CDec(dROW.Item("SIR_KOSU")) + CDec(dROW.Item("SIR_H_KOSU"))
        gItemData.decTotal_Ukei = CDec(dROW.Item("SIR_UKEI")) + CDec(dROW.Item("SIR_H_UKEI")) + CDec(dROW.Item("SIR_B_UKEI"))
        gItemData.decTotal_Dkei = CDec(dROW.Item("SIR_DKEI")) + CDec(dROW.Item("SIR_H_DKEI")) + CDec(dROW.Item("SIR_N_DKEI"))

        Dim dtrFind As DataRow
        If gblnItemTenpo = True Then
            '反映用テーブルにキー作成
            strKey(0) = gItemData.intTENPO
            strKey(1) = gItemData.intMaker
            ' Rows.Find needs a primary key on gdtbMain. It returns Nothing when no row has this
            ' store and maker, and that sends the code down the insert path.
            dtrFind = gdtbMain.Rows.Find(strKey)

            If dtrFind Is Nothing Then
                Call subMain_Insert(intType)
            Else
                subMain_Update(intType, dtrFind)
            End If

        End If
        '全店計
        If gblnAllTenpo = True Then
            ' The store code is overwritten with 99999, so every store's row for a maker lands on
            ' one all-store row for that maker. This step must come after the per-store block,
            ' which still needs the real store code. With both flags on, each source row is
            ' applied twice.
            gItemData.intTENPO = 99999
            '反映用テーブルにキー作成
            strKey(0) = gItemData.intTENPO
            strKey(1) = gItemData.intMaker
            dtrFind = gdtbMain.Rows.Find(strKey)
            If dtrFind Is Nothing Then
                Call subMain_Insert(intType)
            Else
                Call subMain_Update(intType, dtrFind)
            End If
        End If

    End Sub
#End Region


#Region "subMain_Insert"
    '========================================================================================
    'Class Name : mFrmMT2332
    '
    '   Summary : メインテーブルにINSERT
    '       
    '   Detail : メインテーブルに無かったデータをINSERTする
    Private Sub subMain_Insert(ByVal intType As Integer)

        'クラス間以降用メモリ確保
        Dim dROW As DataRow = gdtbMain.NewRow

        '店コード
        dROW.Item("TENPO") = gItemData.intTENPO

        'メーカー
        dROW.Item("MAKER") = gItemData.intMaker


        ' The values are filled before Rows.Add, so the row enters gdtbMain already complete.
        ' Because Find returned Nothing for this key, Add does not meet a duplicate.
        Call subMain_Update(intType, dROW)

        'Addメソッドで行を追加
        gdtbMain.Rows.Add(dROW)

    End Sub
#End Region

End Class
