' Acts as a hidden, disabled launcher form whose real work is done by the global print-range
' dialog gFrmプリント範囲. Load runs the common start-up, opens or reuses the database connection and
' hands it and gobjCommDB to every global master object and sub-form. Load also copies the XML
' settings into globals, reads the screen definition XML into the item arrays and loads the
' company's system record. Shown then passes those arrays to the dialog, sets its header, function
' keys and initial selections, and shows it modally before closing itself. FormClosed writes a few
' settings back and releases the shared objects.
Imports System.Xml
Imports System.Xml.Serialization

Partial Public Class mFrmMT2332
    Inherits System.Windows.Forms.Form

	'共通定数-----------------------------------------------

	Private Const C_F終了 As Integer = 1
	''' <summary>
	''' Each constant is a function-key slot that indexes both CntFP's per-key arrays and the
	''' dialog's Fkey array, which Shown fills for slots 1 to 24.
	''' </summary>
	Private Const C_F中止 As Integer = 3
	Private Const C_F印刷 As Integer = 5
	Private Const C_F即印刷 As Integer = 6
	Private Const C_FＰＤＦ As Integer = 7
	Private Const C_FＣＳＶ As Integer = 8
    Private Const C_F実行 As Integer = 12
	Private Const C_F担当 As Integer = 13
	Private Const C_F設定 As Integer = 17

	''' <summary>
	''' True only when Load opened the connection itself, so FormClosed closes it only in that case
	''' and leaves a connection it reused to whoever opened it.
	''' </summary>
	Private mblnDBOpen		 As Boolean			 'DBOpen状態フラグ

	''' <summary>
	''' This path is relative to the application folder: subXml_画面定義_Read prefixes gstrAPL_PATH, and
	''' Shown passes it to the dialog unchanged.
	''' </summary>
	Private mstr画面定義_File As String

	Private mstrXml画面定義_File As String

	''' <summary>
	''' Both reading and deserializing the screen definition depend on this encoding, which is
	''' created once in the constructor.
	''' </summary>
	Private Shift_JIS	 As System.Text.Encoding

  Public mXml画面定義 As XmlData
	Private serializer As XmlSerializer

	Private mdecRec_Cnt	 As Decimal
	Private mdecRec_Cnt_M As decimal
	Private mdecRec_Cnt_T As decimal
	Private mTxtBox		 As NnsTextBox.NnsTextBox
	Private mintTag		 As Integer
	Private mstrCommand	 As String
	Private mRow		 As DataRow
	Private mstrData	 As String

    'プロジェクトのメインエントリ ポイント
    <STAThread()> _
    Shared Sub Main()
        ' Main runs this form as the application's message loop, so the program ends once Shown
        ' closes the form after the dialog returns.
        System.Windows.Forms.Application.Run(New mFrmMT2332)
    End Sub

#Region " Windows フォーム デザイナで生成されたコード "

	'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		' Components are released only on an explicit Dispose; the base class is called in every
		' case.
		If disposing Then
			If Not (components Is Nothing) Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

	'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

	'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
	'Windows フォーム デザイナを使用して変更できます。  
	'コード エディタを使って変更しないでください。
	'
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.SuspendLayout()
		'
		'mFrmMT2332
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6, 12)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.Color.FromArgb(CType(224, Byte), CType(224, Byte), CType(224, Byte))
		Me.ClientSize = New System.Drawing.Size(104, 19)
		Me.ControlBox = False
		Me.Enabled = False
		Me.ForeColor = System.Drawing.Color.White
		Me.KeyPreview = True
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "mFrmMT2332"
		Me.ShowIcon = False
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Tag = ""
		Me.TransparencyKey = System.Drawing.Color.White
		Me.ResumeLayout(False)

	End Sub

#End Region

    Private Sub mFrmMT2332_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        ' Staff number, level and last CSV write path go back into the XML settings object before
        ' psb共通終了 runs, because gobjCommDB is released right after. For example, staff 42 is
        ' stored as "00042".
        gobjCommDB.Xml初期設定.Xml担当者 = Format(glngIni担当者, "00000")
        gobjCommDB.Xml初期設定.Xml担当Level = Format(gintIni担当Level, "0")
        gobjCommDB.Xml初期設定.XmlCSV_WRITE_PATHLast = gstrIniCSV_WRITE_PATHLast

        gobjCommDB.psb共通終了()
        ' A connection taken over from an existing mcnnMate is left open here, because mblnDBOpen
        ' was set False for it in Load.
        If mblnDBOpen = True Then gobjCommDB.mcnnMate.Close()
        gobjCommDB = Nothing
        gobjTenpo = Nothing
        gobjDbnri = Nothing
        gobjBunri = Nothing
        gobjBumon = Nothing
        gobjTanto = Nothing
        gobjSiire = Nothing
        gobjMaker = Nothing
        gobjRegmf = Nothing
        gobjSystm = Nothing
        gobjClass = Nothing
        gFrmMs_Get = Nothing
        gFrm集計明細 = Nothing
        gFrmプリント範囲 = Nothing

    End Sub
    Private Sub mFrmMT2332_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' gstrAPL_PATH must be set before subXml_画面定義_Read runs, because that method builds the
        ' definition file path from it.
        gstrVER = " Ver " & Me.ProductVersion
        gstrAPL_PATH = Application.StartupPath

        gobjCommDB.mstrPATH = gstrAPL_PATH

        '共通開始処理
        If gobjCommDB.pfc共通開始(Nothing) = False Then
            ' End stops the process at once, so no later step of Load runs without a started
            ' common object.
            MsgBox("プログラム開始できませんでした。強制終了いたします。")
            End
        End If

        ' An already open mcnnMate is pushed into gobjCommDB; otherwise gobjCommDB opens one and
        ' mcnnMate adopts it, so both point at the same connection from here on.
        If mcnnMate.State = ConnectionState.Closed Then
            If gobjCommDB.pfcDBOpen() = False Then
                MsgBox("データベースに接続できませんでした。強制終了いたします。")
                End
            End If

            mcnnMate = gobjCommDB.mcnnMate
            mblnDBOpen = True
        Else
            gobjCommDB.mcnnMate = mcnnMate
            mblnDBOpen = False
        End If

        ' Every master object and sub-form gets the one shared connection, and then gobjCommDB,
        ' before anything below reads the database.
        gobjTenpo.mcnnMate = gobjCommDB.mcnnMate
        gobjDbnri.mcnnMate = gobjCommDB.mcnnMate
        gobjBunri.mcnnMate = gobjCommDB.mcnnMate
        gobjBumon.mcnnMate = gobjCommDB.mcnnMate
        gobjTanto.mcnnMate = gobjCommDB.mcnnMate
        gobjSiire.mcnnMate = gobjCommDB.mcnnMate
        gobjMaker.mcnnMate = gobjCommDB.mcnnMate
        gobjSyohn.mcnnMate = gobjCommDB.mcnnMate
        gobjKmf.mcnnMate = gobjCommDB.mcnnMate
        gobjClass.mcnnMate = gobjCommDB.mcnnMate
        gobjRegmf.mcnnMate = gobjCommDB.mcnnMate
        gobjSystm.mcnnMate = gobjCommDB.mcnnMate

        gFrmMs_Get.mcnnMate = gobjCommDB.mcnnMate
        gFrm集計明細.gcnnMate = gobjCommDB.mcnnMate
        gFrmプリント範囲.mcnnMate = gobjCommDB.mcnnMate

        gobjTenpo.mobjcommDB = gobjCommDB
        gobjDbnri.mobjcommDB = gobjCommDB
        gobjBunri.mobjcommDB = gobjCommDB
        gobjBumon.mobjcommDB = gobjCommDB
        gobjTanto.mobjcommDB = gobjCommDB
        gobjSiire.mobjcommDB = gobjCommDB
        gobjMaker.mobjcommDB = gobjCommDB
        gobjRegmf.mobjcommDB = gobjCommDB
        gobjSystm.mobjcommDB = gobjCommDB
        gobjSyohn.mobjcommDB = gobjCommDB
        gobjKmf.mobjcommDB = gobjCommDB
        gobjClass.mobjcommDB = gobjCommDB

        gFrmプリント範囲.gobjCommDB = gobjCommDB
        ' The start date and time come from gobjCommDB after pfcGetSysdate, so the call must come
        ' before the two assignments.
        gobjCommDB.pfcGetSysdate()													   'OSサーバー日付取得
        gintSTART_Date = gobjCommDB.mintSYSDATE										   '開始日付
        gintSTART_Time = gobjCommDB.mintSYSDATE_Time								   '開始時間

        ' Each value is copied from the XML settings into its own global. FormClosed writes back
        ' only staff, staff level and the last CSV write path.
        gintIni会社 = gobjCommDB.Xml初期設定.Xml会社								   'INIファイル設定
        gintIni店舗 = gobjCommDB.Xml初期設定.Xml店舗
        gstrIni名称 = gobjCommDB.Xml初期設定.Xml名称
        gintIni端末 = gobjCommDB.Xml初期設定.Xml端末
        gstrIni端末名称 = gobjCommDB.Xml初期設定.Xml端末名称
        glngIni担当者 = gobjCommDB.Xml初期設定.Xml担当者
        gintIni複数起動 = gobjCommDB.Xml初期設定.Xml複数起動

        gstrIniオラクル = gobjCommDB.Xml初期設定.Xmlオラクル
        gstrIniCSV_READ_PATH = gobjCommDB.Xml初期設定.XmlCSV_READ_PATH
        gstrIniCSV_READ_PATHLast = gobjCommDB.Xml初期設定.XmlCSV_READ_PATHLast
        gintIniCSV_READ_Last = gobjCommDB.Xml初期設定.XmlCSV_READ_Last

        gstrIniCSV_WRITE_PATH = gobjCommDB.Xml初期設定.XmlCSV_WRITE_PATH
        gstrIniCSV_WRITE_PATHLast = gobjCommDB.Xml初期設定.XmlCSV_WRITE_PATHLast
        gintIniCSV_WRITE_Last = gobjCommDB.Xml初期設定.XmlCSV_WRITE_Last
        gstrIniEXCEL_PATH = gobjCommDB.Xml初期設定.XmlEXCEL_PATH
        gstrIniPDF_PATH = gobjCommDB.Xml初期設定.XmlPDF_PATH
        gstrIniLOG_PATH = gobjCommDB.Xml初期設定.XmlLOG_PATH
        gstrIniLOG = gobjCommDB.Xml初期設定.XmlLOG
        gintIni端末Level = gobjCommDB.Xml初期設定.Xml端末Level
        gintIni担当Level = gobjCommDB.Xml初期設定.Xml担当Level
		gintIniメンテMode = gobjCommDB.Xml初期設定.XmlメンテMode
		gblnIni実行chk = gobjCommDB.Xml初期設定.Xml実行チェック
		gintIniSuperPassWord = gobjCommDB.Xml初期設定.XmlSuperPassWord			'2008/05/01 INIにて指定可能に追加
        gintIniPrintNo = gobjCommDB.Xml初期設定.XmlPrintNo					   '2016/11/08 Acrobatプリンターが複数の場合は、gintIniPrintNo=1としてください。
        gintIni検索 = gobjCommDB.Xml初期設定.Xml検索							'2008/05/01 INIにて指定可能に追加
        gintIni処理店舗 = gobjCommDB.Xml初期設定.Xml処理店舗					 '2011/09/04
        gstrIniプリンター = gobjCommDB.Xml初期設定.Xmlプリンター					'2012/11/26
        gintIni週開始曜日 = gobjCommDB.Xml初期設定.Xml週開始曜日				'2011/03/24 追加
        gintIni下代表示 = gobjCommDB.Xml初期設定.Xml下代表示					 '2011/03/29 追加
        gintIniTotalPage = gobjCommDB.Xml初期設定.XmlTotalPage					 '2013/06/15

        mstrCommand = Microsoft.VisualBasic.Command()							   '引数

        ' The definition is read before the system master and subMainDataTable_Set, which run on
        ' the filled item arrays. A bad file ends the program inside this call.
        Call subXml_画面定義_Read()												 'XML REAL

        ' The system array is cleared and slot 0 is keyed with the company before fncシステム_get
        ' fills it. The start month and closing day are then read back from that same slot.
        gobjSystm.subシステム_Clear_All()
        gobjSystm.mudtSYSTM(0).mintKAISYA = gintIni会社
        gobjSystm.fncシステム_get()
        ' 期首月と締め日を取得
        gint期首 = gobjSystm.mudtSYSTM(0).mintHAJIME
        gint締日 = gobjSystm.mudtSYSTM(0).mintSIME

        Call subMainDataTable_Set()

    End Sub

#Region " gFrmプリント範囲のイベント "

    Private Sub gFrmプリント範囲_ShownGo()
        ' This handler is wired to the dialog's ShownGo event in Shown. For any store value other
        ' than 99999 it sets the store item's mintToTxtFlag to 0 and puts the selection in the
        ' From year-month box.
        If gintIni処理店舗 <> 99999 Then
            gFrmプリント範囲.gudt項目Data(FRM_PRINT_NO.PRINT_POS_TENPO).mintToTxtFlag = 0
            gFrmプリント範囲.txt年月From.SelectAll()
        End If
    End Sub


#End Region
    ''' <summary>
    ''' This runs after Load has filled the globals, because it copies them and the definition
    ''' arrays into the dialog before showing it.
    ''' </summary>
    Private Sub FrmMT2332_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown

        'フレームのイベントを設定
        With gFrmプリント範囲
            AddHandler .Frmプリント範囲_Out, AddressOf gFrmプリント範囲_Out
            AddHandler .Frmプリント範囲_ShownGo, AddressOf gFrmプリント範囲_ShownGo
            .mstr画面定義_File = mstr画面定義_File
            ' The assignment after each ReDim replaces the new array with the global one, so the
            ' dialog and this program share the same array objects.
            ReDim .gudtCommandData(gudtCommandData.Length)
            .gudtCommandData = gudtCommandData
            ReDim .gudtチェックボックス項目Data(gudtチェックボックス項目Data.Length)
            .gudtチェックボックス項目Data = gudtチェックボックス項目Data
            ReDim .gudtラジオボックス項目Data(gudtラジオボックス項目Data.Length)
            .gudtラジオボックス項目Data = gudtラジオボックス項目Data
            ReDim .gudt項目Data(gudt項目Data.Length)
            .gudt項目Data = gudt項目Data

            gHeaderTitle = gudt項目Data(0).mstrMemo1.TrimEnd
            .Text = gstrPGMID & Replace(Replace(gHeaderTitle, "　", ""), " ", "")

            '表題部色の設定
            .CntHP.mcntHP_Init()
            .CntHP.mcntHP_NAME(0) = gHeaderTitle
            .CntHP.mcntHP_NAME(1) = gstrName                                          '社名
            .CntHP.mcntHP_NAME(2) = gstrVER                                                        'バージョン
            .CntHP.mcntHP_NAME(3) = "店舗番号:"
            ' "####0" gives no padding, so store 7 shows as "7". The staff slot 8 is later
            ' reformatted with "00000".
            .CntHP.mcntHP_NAME(4) = Format(gintIni店舗, "####0")
            .CntHP.mcntHP_NAME(5) = "端末番号:"
            .CntHP.mcntHP_NAME(6) = Format(gintIni端末, "####0")
            .CntHP.mcntHP_NAME(7) = "担当者:"
            .CntHP.mcntHP_NAME(8) = Format(glngIni担当者, "####0")
            ' Slot 11 keeps whatever value mcntHP_Init gave it unless the definition names a
            ' printer.
            If Len(mXml画面定義.Xmlプリンター.Trim) > 0 Then
                .CntHP.mcntHP_NAME(11) = mXml画面定義.Xmlプリンター
            End If
            .CntHP.mcntHP_Disp()

            'フェンクションキーの設定
            .CntFP.mcntFP_Init()                                               '初期処理

            ' Slot 0 is set as well as the named keys, and the loop below copies slots 1 to 24
            ' into Fkey for cntsubFP_Disp.
            .CntFP.mcntFPintF_FUNC(0) = True
            .CntFP.mcntFPintF_FUNC(C_F終了) = True 'F1   '終了ボタン
            .CntFP.mcntFPstrL_NAME(C_F終了) = "F1"
            .CntFP.mcntFPstrB_NAME(C_F終了) = "終了"
            .CntFP.mcntFPcolBColor(C_F終了) = Color.LightCoral
            .CntFP.mcntFPcolFColor(C_F終了) = Color.Black

            .CntFP.mcntFPintF_FUNC(C_F中止) = False 'F3
            .CntFP.mcntFPstrL_NAME(C_F中止) = "F3"
            .CntFP.mcntFPstrB_NAME(C_F中止) = "中止"
            .CntFP.mcntFPcolBColor(C_F中止) = Color.LightPink
            .CntFP.mcntFPcolFColor(C_F中止) = Color.Red

            .CntFP.mcntFPintF_FUNC(C_F印刷) = True 'F5
            .CntFP.mcntFPstrL_NAME(C_F印刷) = "F5"
            .CntFP.mcntFPstrB_NAME(C_F印刷) = "表示"
            .CntFP.mcntFPcolBColor(C_F印刷) = gcolB表示
            .CntFP.mcntFPcolFColor(C_F印刷) = gcolF表示

            .CntFP.mcntFPintF_FUNC(C_F即印刷) = True 'F6
            .CntFP.mcntFPstrL_NAME(C_F即印刷) = "F6"
            .CntFP.mcntFPstrB_NAME(C_F即印刷) = "即印字"
            .CntFP.mcntFPcolBColor(C_F即印刷) = gcolB即印字
            .CntFP.mcntFPcolFColor(C_F即印刷) = gcolF即印字

            .CntFP.mcntFPintF_FUNC(C_FＰＤＦ) = True 'F7
            .CntFP.mcntFPstrL_NAME(C_FＰＤＦ) = "F7"
            .CntFP.mcntFPstrB_NAME(C_FＰＤＦ) = "ＰＤＦ"
            .CntFP.mcntFPcolBColor(C_FＰＤＦ) = gcolBＰＤＦ
            .CntFP.mcntFPcolFColor(C_FＰＤＦ) = gcolFＰＤＦ

            .CntFP.mcntFPintF_FUNC(C_FＣＳＶ) = True 'F8
            .CntFP.mcntFPstrL_NAME(C_FＣＳＶ) = "F8"
            .CntFP.mcntFPstrB_NAME(C_FＣＳＶ) = "ＣＳＶ"
            .CntFP.mcntFPcolBColor(C_FＣＳＶ) = gcolBＣＳＶ
            .CntFP.mcntFPcolFColor(C_FＣＳＶ) = gcolFＣＳＶ

            .CntFP.mcntFPintF_FUNC(C_F担当) = False
            .CntFP.mcntFPstrL_NAME(C_F担当) = "F1 "
            .CntFP.mcntFPstrB_NAME(C_F担当) = "担当者"
            .CntFP.mcntFPcolBColor(C_F担当) = Color.LightGray
            .CntFP.mcntFPcolFColor(C_F担当) = Color.Black

            .CntFP.mcntFPintF_FUNC(C_F設定) = False
            .CntFP.mcntFPstrL_NAME(C_F設定) = "F5 "
            .CntFP.mcntFPstrB_NAME(C_F設定) = "設定"
            .CntFP.mcntFPcolBColor(C_F設定) = Color.LightGray
            .CntFP.mcntFPcolFColor(C_F設定) = Color.Black

            Dim intI As Integer
            For intI = 1 To 24
                .Fkey(intI) = .CntFP.mcntFPintF_FUNC(intI)
            Next intI
            .CntFP.cntsubFP_Disp(1)

            .mblnChk_Cancel = False    'チェックボタンイベントキャンセル

            ' This replaces the unpadded staff number shown above, so staff 7 is redisplayed as
            ' "00007".
            .CntHP.mcntHP_NAME(8) = Format(glngIni担当者, "00000")
            .CntHP.mcntHP_Disp()

            ' All eight keys are switched on in Fkey, including F3, 担当 and 設定 whose FUNC flags
            ' were False, before subFkey_Function applies them.
            .Fkey(C_F終了) = True
            .Fkey(C_F中止) = True
            .Fkey(C_F印刷) = True
            .Fkey(C_F即印刷) = True
            .Fkey(C_FＰＤＦ) = True
            .Fkey(C_FＣＳＶ) = True
            .Fkey(C_F担当) = True
            .Fkey(C_F設定) = True
            .subFkey_Function()

            '開始情報表示
            '初期表示
            If gintIni処理店舗 = 99999 Then
                .gudtチェックボックス項目Data(1).mblnchkNm1_Chk = True
                .gudtチェックボックス項目Data(1).mblnchkNm2_Chk = True
            Else
                .gudtチェックボックス項目Data(1).mblnchkNm1_Chk = True
                .gudtチェックボックス項目Data(1).mblnchkNm2_Chk = False
            End If

            .gudtラジオボックス項目Data(1).mblnchkNm1_Chk = True

            'ｺﾏﾝﾄﾞライン　引数取込
            Call subCommand_処理()

            ' ShowDialog blocks until the user leaves the dialog. Only then is this form enabled
            ' and closed, which ends Main.
            .ShowDialog()
            ' Mono closes no disabled form, and this one is disabled in InitializeComponent.
            Me.Enabled = True
            Me.Close()
        End With
    End Sub
    Private Sub subCommand_処理()
        With gFrmプリント範囲
            Dim intIndex As Integer

		    'コマンドでの抽出条件ラジオボタン設定
		    intIndex = FRM_RADIO_NO.RBN2_TYPE

		    ' Nothing is changed unless the definition sets mintFlag to 1 for this radio item.
		    If .gudtラジオボックス項目Data(intIndex).mintFlag = 1 Then
			    ' Empty, non-numeric, zero or out-of-range first arguments select option 6. Values
			    ' 1 to 5 select the matching option.
			    If gudtCommandData(1).mstrConnand = Nothing Then
				    .gudtラジオボックス項目Data(intIndex).mblnchkNm6_Chk = True
			    ElseIf IsNumeric(gudtCommandData(1).mstrConnand) = False Then
				    .gudtラジオボックス項目Data(intIndex).mblnchkNm6_Chk = True
                ElseIf CInt(gudtCommandData(1).mstrConnand) = 0 Then
                    .gudtラジオボックス項目Data(intIndex).mblnchkNm6_Chk = True
                Else
                    ' CInt rounds a fractional argument first, so "2.7" selects option 3 and "2.5"
                    ' selects option 2.
                    Select Case CInt(gudtCommandData(1).mstrConnand)
                        Case 1
                            .gudtラジオボックス項目Data(intIndex).mblnchkNm1_Chk = True
                        Case 2
                            .gudtラジオボックス項目Data(intIndex).mblnchkNm2_Chk = True
                        Case 3
                            .gudtラジオボックス項目Data(intIndex).mblnchkNm3_Chk = True
                        Case 4
                            .gudtラジオボックス項目Data(intIndex).mblnchkNm4_Chk = True
                        Case 5
                            .gudtラジオボックス項目Data(intIndex).mblnchkNm5_Chk = True
                        Case 6
                            .gudtラジオボックス項目Data(intIndex).mblnchkNm6_Chk = True
                        Case Else
                            .gudtラジオボックス項目Data(intIndex).mblnchkNm6_Chk = True
                    End Select
                End If

		    End If
	    End With
    End Sub
#Region " XML関係の処理 "

    ''' <summary>
    ''' XmlClass コンストラクタ
    ''' </summary>
    ''' <remarks>XML関係初期処理</remarks>
    Public Sub New()
        MyBase.New()

        ' The leading backslash lets this path be appended directly to Application.StartupPath in
        ' subXml_画面定義_Read.
        mstr画面定義_File = "\INI\MT2332_ﾒｰｶｰ仕入詳細表.xml"

        Shift_JIS = System.Text.Encoding.GetEncoding("Shift_JIS")
        mXml画面定義 = New XmlData
        ' The serializer is built once here and reused by subXml_画面定義_Read, which must run after
        ' the constructor.
        serializer = New XmlSerializer(GetType(XmlData))

        mdecRec_Cnt = 0
        mdecRec_Cnt_M = 0
        mdecRec_Cnt_T = 0

        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Xml_画面定義Read
    ''' </summary>
    ''' <remarks>
	''' XMLから画面定義データを読込み、配列にセットする
    ''' </remarks>
    Private Sub subXml_画面定義_Read()


        ' The full path is also kept in mstrXml画面定義_File for later use.
        mstrXml画面定義_File = gstrAPL_PATH & mstr画面定義_File

        If IO.File.Exists(mstrXml画面定義_File) = True Then

            Dim sr As New System.IO.StreamReader(mstrXml画面定義_File, Shift_JIS)

            Try
                ' Deserialization replaces the empty XmlData made in the constructor. The reader
                ' is closed before subXml_to_項目Data copies the data into the item arrays.
                mXml画面定義 = CType(serializer.Deserialize(sr), XmlData)
                sr.Close()
                Call subXml_to_項目Data()


            Catch ex As Exception

                ' On a read or conversion failure subXml_to_項目Data is not reached and the program
                ' ends, as Load does when it cannot start. Message 90,90 is shown only when
                ' FncGET_MSG finds it.
                With gobjCommDB

                    If .FncGET_MSG(90, 90) = True Then
                        MsgBox(.mstrMsg_1)
                    End If

                End With

                sr.Close()
                Me.Close()
                End
            End Try
        Else
            'Xmlがない時、新規に作成
            Call subXML_NoFile()
            ' When no definition file exists, subXML_NoFile runs first. The same copy into the
            ' item arrays follows, so both paths leave the arrays filled.
            Call subXml_to_項目Data()
        End If

    End Sub


#End Region

End Class
