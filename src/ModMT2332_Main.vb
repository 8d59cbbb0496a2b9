''' <summary>
''' メーカー別仕入詳細表 の共通変数・共通関数
''' </summary>
Module ModMT2332_Main

#Region " 列挙 "
    ''' <summary>画面定義の項目番号（gudt項目Data の添字）</summary>
    Public Enum FRM_PRINT_NO
        ''' <summary>
        ''' Values run from 1 to 23, and gudt項目Data is declared with an upper bound of 23, so
        ''' PRINT_POS_YYMMDD5 fills its last slot. A new member above 23 needs that array enlarged.
        ''' Slot 0 has no member here, yet subプリント実行処理 reads gudt項目Data(0).mintFlag to choose how
        ''' makers are fetched.
        ''' </summary>
        PRINT_POS_TENPO = 1
        PRINT_POS_YYMM = 2
        PRINT_POS_YYMMDD1 = 3
        PRINT_POS_BUNRUI1 = 4
        PRINT_POS_BUNRUI2 = 5
        PRINT_POS_BUNRUI3 = 6
        PRINT_POS_SIIRE = 7
        PRINT_POS_MAKER = 8
        PRINT_POS_SYOHIN = 9
        PRINT_POS_TOKU = 10
        PRINT_POS_TANTO = 11
        PRINT_POS_CLASS = 12
        PRINT_POS_ITAKU = 13
        PRINT_POS_REPO = 14
        PRINT_POS_REGINO = 15
        PRINT_POS_HINBAN = 16
        PRINT_POS_COLOR = 17
        PRINT_POS_SIZE = 18
        PRINT_POS_KISETU = 19
        PRINT_POS_YYMMDD2 = 20
        PRINT_POS_YYMMDD3 = 21
        PRINT_POS_YYMMDD4 = 22
        PRINT_POS_YYMMDD5 = 23
    End Enum

    ''' <summary>
    ''' These values 1 to 3 fit the indices of gudtラジオボックス項目Data, which is declared with an upper
    ''' bound of 3.
    ''' </summary>
    Public Enum FRM_RADIO_NO
        RBN1_TYPE = 1
        RBN2_TYPE = 2
        RBN3_TYPE = 3
    End Enum

    Public Enum FRM_HEADER_NO
        HEADER_POS1 = 1
    End Enum
#End Region

#Region " 構造体 "
    ''' <summary>集計明細１行分の数値（subRowData_Syori が設定し subMain_Update が加算する）</summary>
    Public Structure udtItemData
        Public intTENPO As Integer
        Public intMaker As Integer
        Public decKosu As Decimal
        Public decUkei As Decimal
        Public decDkei As Decimal
        Public decYosan As Decimal
        Public decH_Kosu As Decimal
        Public decH_Ukei As Decimal
        Public decH_Dkei As Decimal
        Public decN_Kosu As Decimal
        Public decN_Ukei As Decimal
        Public decN_Dkei As Decimal
        Public decB_Kosu As Decimal
        Public decB_Ukei As Decimal
        Public decB_Dkei As Decimal
        Public decTotal_Kosu As Decimal
        Public decTotal_Ukei As Decimal
        Public decTotal_Dkei As Decimal
    End Structure
#End Region

#Region " 共通オブジェクト "
    ''' <summary>
    ''' Each New creates a separate instance, so the several clsMaster objects keep separate state.
    ''' </summary>
    Public gobjCommDB As New NnsComm.clsCommDB
    Public gobjSystm As New NnsComm.clsSystm
    Public gobjTenpo As New NnsComm.clsTenpo
    Public gobjMaker As New NnsComm.clsMaker
    Public gobjDbnri As New NnsComm.clsMaster
    Public gobjBunri As New NnsComm.clsMaster
    Public gobjBumon As New NnsComm.clsMaster
    Public gobjTanto As New NnsComm.clsMaster
    Public gobjSiire As New NnsComm.clsMaster
    Public gobjSyohn As New NnsComm.clsMaster
    Public gobjKmf As New NnsComm.clsMaster
    Public gobjClass As New NnsComm.clsMaster
    Public gobjRegmf As New NnsComm.clsMaster
    Public gFrmMs_Get As New NnsComm.clsMaster
    ''' <summary>
    ''' subプリント実行処理 seeds this from the entered date, and each period pass then overwrites its start
    ''' and end dates with year-earlier ones. After a pass, its bounds describe the prior-year
    ''' period.
    ''' </summary>
    Public gobj日付管理 As New NnsComm.cls日付管理
    ''' <summary>
    ''' FrmMT2332_設定 shows this as a dialog and keeps its screen open only when mintPassWord equals
    ''' gintIniSuperPassWord.
    ''' </summary>
    Public gobjPassWord As New NnsComm.FrmPassWord
    Public gFrmプリント範囲 As New Frmプリント範囲.mFrmプリント範囲
    ''' <summary>
    ''' One instance serves every pass, and gudtOutTable_1 holds only the latest ShowDialog run.
    ''' Each pass therefore calls subdtbData_To_dtbMain_Syori straight after the dialog closes.
    ''' </summary>
    Public gFrm集計明細 As New Frm集計明細.mFrm集計明細
    ''' <summary>帳票の進捗を表示するキーパネル（mFrmRptPrint がプリント範囲画面のものを指す）</summary>
    Public gcntFP As cntFkeyPanel86.cntFkeyPanel86
    ''' <summary>Load より前から存在する接続（Load が State を調べる）</summary>
    Public mcnnMate As New Npgsql.NpgsqlConnection
#End Region

#Region " 共通変数 "
    ''' <summary>
    ''' Used in the default CSV and PDF file names and in the CSV header line.
    ''' </summary>
    Public Const gstrPGMID As String = "MT2332"
    Public gstrVER As String
    Public gstrAPL_PATH As String
    Public gHeaderTitle As String = ""
    Public gstrPrinterNm As String = ""

    Public gintSTART_Date As Integer
    Public gintSTART_Time As Integer
    ''' <summary>
    ''' Both this and gint締日 are copied into gobj日付管理 before every range computation, so all passes
    ''' use the same term start and closing day.
    ''' </summary>
    Public gint期首 As Integer
    Public gint締日 As Integer

    '設定ファイルの写し
    Public gintIni会社 As Integer
    Public gintIni店舗 As Integer
    Public gstrIni名称 As String = ""
    Public gintIni端末 As Integer
    Public gstrIni端末名称 As String = ""
    Public glngIni担当者 As Long
    Public gintIni複数起動 As Integer
    Public gstrIniオラクル As String = ""
    Public gstrIniCSV_READ_PATH As String = ""
    Public gstrIniCSV_READ_PATHLast As String = ""
    ''' <summary>
    ''' When this is 1, the CSV dialog starts in gstrIniCSV_WRITE_PATHLast. That path is updated
    ''' only after the header, title and every row are written.
    ''' </summary>
    Public gintIniCSV_READ_Last As Integer
    Public gstrIniCSV_WRITE_PATH As String = ""
    Public gstrIniCSV_WRITE_PATHLast As String = ""
    Public gintIniCSV_WRITE_Last As Integer
    Public gstrIniEXCEL_PATH As String = ""
    Public gstrIniPDF_PATH As String = ""
    Public gstrIniLOG_PATH As String = ""
    Public gstrIniLOG As String = ""
    Public gintIni端末Level As Integer
    Public gintIni担当Level As Integer
    Public gintIniメンテMode As Integer
    Public gblnIni実行chk As Boolean
    Public gintIniSuperPassWord As Integer
    Public gintIniPrintNo As Integer
    Public gintIni検索 As Integer
    ''' <summary>
    ''' A value of 99999 makes the maker fetch use the From to To store range. Any other value
    ''' passes the From store as both bounds.
    ''' </summary>
    Public gintIni処理店舗 As Integer
    Public gstrIniプリンター As String = ""
    Public gintIni週開始曜日 As Integer
    ''' <summary>
    ''' A value of 0 drops the four cost detail columns from both the CSV title row and every data
    ''' row.
    ''' </summary>
    Public gintIni下代表示 As Integer
    Public gintIniTotalPage As Integer

    ''' <summary>ヘッダーの社名。設定ファイルの名称（gstrIni名称）を表す。</summary>
    Public ReadOnly Property gstrName As String
        Get
            ' Each read returns the current value of gstrIni名称, so a later change to the setting
            ' shows at once.
            Return gstrIni名称
        End Get
    End Property

    '画面定義（プリント範囲画面と共有）
    Public gudt項目Data(23) As Frmプリント範囲.udt項目Data
    ''' <summary>
    ''' The declared bound is the last index, so (2) holds three elements, 0 to 2.
    ''' </summary>
    Public gudtチェックボックス項目Data(2) As Frmプリント範囲.udtボックス項目Data
    Public gudtラジオボックス項目Data(3) As Frmプリント範囲.udtボックス項目Data
    Public gudt帳票ヘッダー項目Data(4) As Frmプリント範囲.udt帳票ヘッダー項目Data
    Public gudtCommandData(5) As Frmプリント範囲.udtCommandData

    '抽出条件
    Public gintRbnFlag1 As Integer
    ''' <summary>
    ''' Values 1 to 6 choose the daily, weekly, monthly, quarterly, yearly or custom-period pass and
    ''' the matching CSV label. Other values run no pass.
    ''' </summary>
    Public gintRbnFlag2 As Integer
    Public gintRbn1_Type As Integer
    Public gintRbn2_Type As Integer
    Public gintRbn3_Type As Integer
    Public gblnItemTenpo As Boolean
    Public gblnAllTenpo As Boolean
    ''' <summary>1 表示, 2 即印字, 3 ＰＤＦ</summary>
    Public gintPrintType As Integer

    '集計結果
    Public gdtbMain As New DataTable
    Public gdtbKyaku As New DataTable
    Public gItemData As udtItemData

    'ファンクションキーの色
    Public gcolB表示 As Color = Color.LightSkyBlue
    Public gcolF表示 As Color = Color.Black
    Public gcolB即印字 As Color = Color.LightGreen
    Public gcolF即印字 As Color = Color.Black
    Public gcolBＰＤＦ As Color = Color.Khaki
    Public gcolFＰＤＦ As Color = Color.Black
    Public gcolBＣＳＶ As Color = Color.Wheat
    Public gcolFＣＳＶ As Color = Color.Black
#End Region

#Region " 名称取得 "
    ''' <summary>店舗マスタから店舗名称を返す</summary>
    Public Function gFnc店舗名称取得(ByVal intTenpo As Integer) As String
        ' The company code always comes from the settings value gintIni会社, not from the caller.
        Return gobjTenpo.Fnc名称取得(gintIni会社, intTenpo)
    End Function

    ''' <summary>メーカーマスタからメーカー名称を返す</summary>
    Public Function gFncメーカー名称取得(ByVal intMaker As Integer) As String
        Return gobjMaker.Fnc名称取得(gintIni会社, intMaker)
    End Function
#End Region

End Module
