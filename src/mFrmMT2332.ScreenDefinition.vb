' Builds the default screen and report layout definitions, saves them, and unpacks them into the
' global arrays the form reads. Each definition is a comma-separated string, and its first field
' is a placeholder that no converter reads. subXML_NoFile fills every string of mXml画面定義 with
' defaults and serializes the object to mstrXml画面定義_File. subXml_to_項目Data splits each string and
' passes the pieces to a converter for that kind, and each converter copies fields by fixed
' position into gudt項目Data, the check box and radio box arrays, the report header array and
' gudtCommandData. Field positions in the strings and in the converters must stay in step.
Option Strict Off
Option Explicit On

Partial Public Class mFrmMT2332
	Inherits System.Windows.Forms.Form
	'

	Private Sub subXML_NoFile()
        ' Column names for the item strings below, in the same order that sub各項目定義変換処理 reads them.
        ' subXml_to_項目Data never splits this row, so it only describes the layout inside the saved
        ' file.
        mXml画面定義.Xml名称 = _
                        "Dummy,Name           ,Flag,Key,PosX,PosY,Inde,Tabs,Home,Order,Note,NoteContents          ," & _
                        "ToTxtFlag,InitFrom,     InitTo       ,NnsMaxByte,CopyFlag,Memo1                                                      ," & _
                        "Meno2             ,"

        ' Becomes gudt項目Data(0). Numeric fields are zero-padded decimal text that CInt and CLng
        ' read as plain numbers, so "0999" in the Home position becomes 999.
        mXml画面定義.Xmlタイトル = "Dummy,           ,0000,000,0000,0000,0000,0000,0999,00000,0000,                      ," & _
                                "000000000,0000000000000,0000000000000,0000000000,00000000,メーカー別仕入詳細表                                    ," & _
                                "                  ,"

        ' Worked example: splitting this gives Name "店舗コード*:   " with its padding kept, Flag 1,
        ' Key 3, PosX 270, PosY 124, Home 3, InitFrom 0, InitTo 99999 and NnsMaxByte 5. In the
        ' defaults, NnsMaxByte matches the digit count of InitTo.
        mXml画面定義.Xml店舗 = "Dummy,店舗コード*:   ,0001,003,0270,0124,0001,0001,0003,00001,0000,店舗                  ," & _
                            "000000001,0000000000000,0000000099999,0000000005,00000001,店舗を設定してください。　０－９９９９９                   ," & _
                            "                  ,"

        mXml画面定義.Xml年月 = "Dummy,基準年月*:     ,0001,000,0270,0176,0002,0001,0900,00000,0002,年月                  ," & _
                            "000000001,0000000000000,0000000999999,0000000007,00000000,年月を設定してください。                                   ," & _
                            "                  ,"

        mXml画面定義.Xml日付 = "Dummy,基準日付*:     ,0001,001,0270,0202,0003,0001,0900,00000,0002,日付                  ," & _
                            "000000000,0000000000000,0000099999999,0000000010,00000000,日付を設定してください。                                   ," & _
                            "                  ,"

        mXml画面定義.Xml大分類 = "Dummy,大分類*:     ,0000,004,0270,0234,0000,0000,0007,00000,0000,大分類                ," & _
                                "000000001,0000000000000,0000000009999,0000000004,00000001,大分類を設定してください。　０－９９９９                   ," & _
                                "                  ,"

        mXml画面定義.Xml分類 = "Dummy,分類*:         ,0000,005,0270,0286,0000,0000,0006,00000,0000,分類                  ," & _
                        "000000001,0000000000000,0000000009999,0000000004,00000001,分類を設定してください。　０－９９９９                     ," & _
                        "                  ,"

        mXml画面定義.Xml部門 = "Dummy,部門*:         ,0000,006,0270,0336,0000,0000,0005,00001,0000,部門                  ," & _
                        "000000001,0000000000000,0000000009999,0000000004,00000001,部門を設定してください。　０－９９９９                     ," & _
                        "                  ,"

        mXml画面定義.Xml仕入先 = "Dummy,仕入先*:     ,0000,007,0270,0386,0000,0000,0008,00001,0000,仕入先                ," & _
                        "000000001,0000000000000,0000000999999,0000000006,00000001,仕入先を設定してください。　０－９９９９９９               ," & _
                        "                  ,"

        mXml画面定義.Xmlメーカー = "Dummy,メーカー*: ,0001,008,0270,0234,0004,0001,0009,00001,0000,メーカー              ," & _
                        "000000001,0000000000000,0000999999999,0000000009,00000001,メーカーを設定してください。　０－９９９９９９９９９       ," & _
                        "                  ,"

        mXml画面定義.Xml商品 = "Dummy,商品*:         ,0000,010,0270,0498,0000,0000,0101,00001,0000,商品　　              ," & _
                        "000000001,0000000000000,0999999999999,0000000013,00000001,商品を設定してください。　０－９９９９９９９９９           ," & _
                        "                  ,"

        mXml画面定義.Xml得意先 = "Dummy,得意先*:     ,0000,012,0270,0554,0000,0000,0022,00001,0000,得意先　              ," & _
                        "000000001,0000000000000,0999999999999,0000000013,00000001,得意先を設定してください。　０－９９９９９９９９９         ," & _
                        "                  ,"

        mXml画面定義.Xml担当者 = "Dummy,担当者*:   　,0000,011,0270,0234,0000,0000,0014,00001,0000,担当者　　            ," & _
                        "000000001,0000000000000,0000000099999,0000000005,00000001,担当者を設定してください。　０－９９９９９９９９９         ," & _
                        "                  ,"

        mXml画面定義.Xmlクラス = "Dummy,クラス*:   　,0000,009,0270,0498,0000,0000,0023,00001,0000,クラス　　            ," & _
                        "000000001,0000000000000,0000000009999,0000000004,00000001,クラスを設定してください。　０－９９９９                   ," & _
                        "                  ,"

        ' InitTo "0000000000009" gives 9 and NnsMaxByte "0000000001" gives 1, so the default range
        ' here is a single digit.
        mXml画面定義.Xml委託 = "Dummy,委託   :     　,0000,019,0270,0554,0000,0000,0999,00001,0000,委託　　　            ," & _
                        "000000001,0000000000000,0000000000009,0000000001,00000001,委託を設定してください。　０－９  　　               　　　," & _
                        "                  ,"

        mXml画面定義.Xmlレポート = "Dummy,レポート : ,0000,015,0270,0582,0000,0000,0999,00001,0000,レポート　            ," & _
                        "000000001,0000000000000,0000000009999,0000000004,00000001,レポート番号を設定してください。　０－９９９９  　　       ," & _
                        "                  ,"

        mXml画面定義.Xmlレジ = "Dummy,レジ番号 :     ,0000,020,0220,0480,0000,0000,0999,00001,0000,レジ番号　            ," & _
                        "000000001,0000000000000,0000000009999,0000000004,00000001,レジ番号を設定してください。　０－９９９９  　　      　　 ," & _
                        "                  ,"

        ' Layout used by the check and radio converters: field 1 is the flag, field 2 the group
        ' name, fields 3 to 6 are X, Y, width and height, then six groups of flag, X, Y and
        ' caption fill fields 7 to 30. In this string, field 3 is 270, field 7 is "1" and field 10
        ' is "個別店舗".
        mXml画面定義.Xmlチェック1 = "Use     ,1,プリント店舗,270,480,590,062,1,152,024,個別店舗,1,388,024,店舗合計,0,588,024,box3    ,0,788,024,box4    ,0,588,024,box5    ,0,588,024,box6    ,"
        mXml画面定義.Xmlチェック2 = "使用禁止,0,プリント店舗,192,400,590,062,1,152,024,個別店舗,1,388,024,店舗合計,0,588,024,box3    ,0,788,024,box4    ,0,588,024,box5    ,0,588,024,box6    ,"

        mXml画面定義.Xmlラジオ1 = "　Use     ,0,プリント明細,270,480,590,062,1,152,024,部門別  ,1,388,024,分類別  ,0,588,024,box3    ,0,788,024,box4    ,0,588,024,box5    ,0,588,024,box6    ,"
        mXml画面定義.Xmlラジオ2 = "　Use     ,1,期間指定    ,030,114,220,300,1,060,040,日 次   ,1,060,080,週      ,1,060,120,月　次  ,1,060,160,４半期  ,1,060,200,年　次  ,1,060,240,期間指定,"
        ' The trailing ",,," yields elements 31 to 33. The converter stops at element 30, so they
        ' are ignored.
        mXml画面定義.Xmlラジオ3 = "　使用禁止,0,集計順位    ,820,340,190,240,1,040,030,商品番号  ,1,040,070,日次数量  ,1,040,110,日次金額  ,1,040,150,月次数量  ,1,040,190,月次金額  ,0,060,240,NotUse  ,,,"

        ' sub帳票ヘッダー項目定義変換処理 reads elements 1 through 30, so each header string must split into at
        ' least 31 elements or indexing throws. The run of trailing commas pads the row to that
        ' length.
        mXml画面定義.Xml帳票ヘッダーA = "Dummy,メーカー,仕入数量,数量合計,仕入原価,原価合計,仕入売価,売価合計,メーカー名称,返品数量,前年比,返品原価,値引,前年比,予算対比,返品売価,売価変更,前年比,,,,,,,,,,,,,,,"
        mXml画面定義.Xml帳票ヘッダーB = "Dummy,    ,        ,         ,        ,        ,      ,      ,        ,        ,      ,      ,        ,        ,      ,      ,,,,,,,,,,,,,,,,,"
        mXml画面定義.Xml帳票ヘッダーC = "Dummy,商品,商品名称,売上数量,売上金額,構成比,前年比,売上数量,売上金額,構成比,前年比,売上数量,売上金額,構成比,前年比,,,,,,,,,,,,,,,,,"
        mXml画面定義.Xml帳票ヘッダーD = "Dummy,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,"

        ' Copied unchanged into gstrPrinterNm by subXml_to_項目Data, so the default leaves it as an
        ' empty string.
        mXml画面定義.Xmlプリンター = ""

		' Passing False overwrites any existing file instead of appending. Shift_JIS encoding
		' keeps the Japanese captions readable in the written XML.
		Dim objWriter = New System.IO.StreamWriter(mstrXml画面定義_File, False, Shift_JIS)
		'シリアル化し、XMLファイルに書き込む
		serializer.Serialize(objWriter, mXml画面定義)
		'ファイルを閉じる
		objWriter.Close()

	End Sub

	''' <summary>
	''' Turns the current contents of mXml画面定義 into the global arrays, so those strings must be
	''' filled before this runs. Items go to gudt項目Data indices 0 to 15, while check boxes, radio
	''' boxes and headers use index 1 upward. The command string is handled last.
	''' </summary>
	Private Sub subXml_to_項目Data()
		Dim strData() As String

        gudt項目Data(0).mintHome = 14

        ' Split keeps padding spaces and, because of the trailing comma, adds an empty last
        ' element that the converters never read.
        strData = Split(mXml画面定義.Xmlタイトル, ",")
        Call sub各項目定義変換処理(strData, 0)

        strData = Split(mXml画面定義.Xml店舗, ",")
        Call sub各項目定義変換処理(strData, 1)

        strData = Split(mXml画面定義.Xml年月, ",")
        Call sub各項目定義変換処理(strData, 2)

        strData = Split(mXml画面定義.Xml日付, ",")
        Call sub各項目定義変換処理(strData, 3)

        strData = Split(mXml画面定義.Xml大分類, ",")
        Call sub各項目定義変換処理(strData, 4)

        strData = Split(mXml画面定義.Xml分類, ",")
        Call sub各項目定義変換処理(strData, 5)

        strData = Split(mXml画面定義.Xml部門, ",")
        Call sub各項目定義変換処理(strData, 6)

        strData = Split(mXml画面定義.Xml仕入先, ",")
        Call sub各項目定義変換処理(strData, 7)

        strData = Split(mXml画面定義.Xmlメーカー, ",")
        Call sub各項目定義変換処理(strData, 8)

        strData = Split(mXml画面定義.Xml商品, ",")
        Call sub各項目定義変換処理(strData, 9)

        strData = Split(mXml画面定義.Xml得意先, ",")
        Call sub各項目定義変換処理(strData, 10)

        strData = Split(mXml画面定義.Xml担当者, ",")
        Call sub各項目定義変換処理(strData, 11)

        strData = Split(mXml画面定義.Xmlクラス, ",")
        Call sub各項目定義変換処理(strData, 12)

        strData = Split(mXml画面定義.Xml委託, ",")
        Call sub各項目定義変換処理(strData, 13)

        strData = Split(mXml画面定義.Xmlレポート, ",")
        Call sub各項目定義変換処理(strData, 14)

        strData = Split(mXml画面定義.Xmlレジ, ",")
        Call sub各項目定義変換処理(strData, 15)

        ' The second argument is the target index in the global array, not a position within the
        ' string.
        strData = Split(mXml画面定義.Xmlチェック1, ",")
        Call subチェックボックス定義変換処理(strData, 1)

        strData = Split(mXml画面定義.Xmlチェック2, ",")
        Call subチェックボックス定義変換処理(strData, 2)

        strData = Split(mXml画面定義.Xmlラジオ1, ",")
        Call subラジオボックス定義変換処理(strData, 1)

        strData = Split(mXml画面定義.Xmlラジオ2, ",")
        Call subラジオボックス定義変換処理(strData, 2)

        strData = Split(mXml画面定義.Xmlラジオ3, ",")
        Call subラジオボックス定義変換処理(strData, 3)

        strData = Split(mXml画面定義.Xml帳票ヘッダーA, ",")
        Call sub帳票ヘッダー項目定義変換処理(strData, 1)
        strData = Split(mXml画面定義.Xml帳票ヘッダーB, ",")
        Call sub帳票ヘッダー項目定義変換処理(strData, 2)
        strData = Split(mXml画面定義.Xml帳票ヘッダーC, ",")
        Call sub帳票ヘッダー項目定義変換処理(strData, 3)
        strData = Split(mXml画面定義.Xml帳票ヘッダーD, ",")
        Call sub帳票ヘッダー項目定義変換処理(strData, 4)

        ' The printer name is stored as-is, with no splitting.
        gstrPrinterNm = mXml画面定義.Xmlプリンター

        ' mstrCommand is split the same way as the definitions, but it has no placeholder field,
        ' so its element 0 is used.
        strData = Split(mstrCommand, ",")
        Call subＣｏｍｍａｎｄ項目定義変換処理(strData)

    End Sub
    ''' <summary>
    ''' Maps command elements 0 to 4 onto gudtCommandData(1) to (5). Any extra elements fall through
    ''' the Select and are ignored. With fewer elements, the later entries keep their previous
    ''' values. An empty command string splits into one empty element, which clears only
    ''' gudtCommandData(1).
    ''' </summary>
    Private Sub subＣｏｍｍａｎｄ項目定義変換処理(ByVal strData() As String)
        Dim intJ As Integer

        ' The loop is bounded by the array itself, so a short command string never indexes past
        ' its end.
        For intJ = 0 To strData.GetUpperBound(0)

            Select Case intJ

                Case 0
                    gudtCommandData(1).mstrConnand = strData(0) '実行'
                Case 1
                    gudtCommandData(2).mstrConnand = strData(1) '促進'
                Case 2
                    gudtCommandData(3).mstrConnand = strData(2) '確認'
                Case 3
                    gudtCommandData(4).mstrConnand = strData(3) '単体'
                Case 4
                    gudtCommandData(5).mstrConnand = strData(4) '終了'

            End Select

        Next intJ

    End Sub
    ''' <summary>
    ''' Copies elements 1 to 30 into the 30 header name fields of gudt帳票ヘッダー項目Data(intI). Element 0
    ''' is skipped, and blank elements become empty names.
    ''' </summary>
    Private Sub sub帳票ヘッダー項目定義変換処理(ByVal strData() As String, ByVal intI As Integer)
        Dim intIdx As Integer

        intIdx = intI
        gudt帳票ヘッダー項目Data(intIdx).mstrHeaderNm1 = strData(1)
        gudt帳票ヘッダー項目Data(intIdx).mstrHeaderNm2 = strData(2)
        gudt帳票ヘッダー項目Data(intIdx).mstrHeaderNm3 = strData(3)
        gudt帳票ヘッダー項目Data(intIdx).mstrHeaderNm4 = strData(4)
        gudt帳票ヘッダー項目Data(intIdx).mstrHeaderNm5 = strData(5)
        gudt帳票ヘッダー項目Data(intIdx).mstrHeaderNm6 = strData(6)
        gudt帳票ヘッダー項目Data(intIdx).mstrHeaderNm7 = strData(7)
        gudt帳票ヘッダー項目Data(intIdx).mstrHeaderNm8 = strData(8)
        gudt帳票ヘッダー項目Data(intIdx).mstrHeaderNm9 = strData(9)
        gudt帳票ヘッダー項目Data(intIdx).mstrHeaderNm10 = strData(10)
        gudt帳票ヘッダー項目Data(intIdx).mstrHeaderNm11 = strData(11)
        gudt帳票ヘッダー項目Data(intIdx).mstrHeaderNm12 = strData(12)
        gudt帳票ヘッダー項目Data(intIdx).mstrHeaderNm13 = strData(13)
        gudt帳票ヘッダー項目Data(intIdx).mstrHeaderNm14 = strData(14)
        gudt帳票ヘッダー項目Data(intIdx).mstrHeaderNm15 = strData(15)
        gudt帳票ヘッダー項目Data(intIdx).mstrHeaderNm16 = strData(16)
        gudt帳票ヘッダー項目Data(intIdx).mstrHeaderNm17 = strData(17)
        gudt帳票ヘッダー項目Data(intIdx).mstrHeaderNm18 = strData(18)
        gudt帳票ヘッダー項目Data(intIdx).mstrHeaderNm19 = strData(19)
        gudt帳票ヘッダー項目Data(intIdx).mstrHeaderNm20 = strData(20)
        gudt帳票ヘッダー項目Data(intIdx).mstrHeaderNm21 = strData(21)
        gudt帳票ヘッダー項目Data(intIdx).mstrHeaderNm22 = strData(22)
        gudt帳票ヘッダー項目Data(intIdx).mstrHeaderNm23 = strData(23)
        gudt帳票ヘッダー項目Data(intIdx).mstrHeaderNm24 = strData(24)
        gudt帳票ヘッダー項目Data(intIdx).mstrHeaderNm25 = strData(25)
        gudt帳票ヘッダー項目Data(intIdx).mstrHeaderNm26 = strData(26)
        gudt帳票ヘッダー項目Data(intIdx).mstrHeaderNm27 = strData(27)
        gudt帳票ヘッダー項目Data(intIdx).mstrHeaderNm28 = strData(28)
        gudt帳票ヘッダー項目Data(intIdx).mstrHeaderNm29 = strData(29)
        gudt帳票ヘッダー項目Data(intIdx).mstrHeaderNm30 = strData(30)

    End Sub
    ''' <summary>
    ''' Fills gudtチェックボックス項目Data(intI) from one definition string by fixed position: the group box
    ''' flag, name, location and size, then six captions, each with its own flag and position.
    ''' Element 0 is skipped. Any fewer than 31 elements, or non-numeric text in a numeric position,
    ''' throws.
    ''' </summary>
    Private Sub subチェックボックス定義変換処理(ByVal strData() As String, ByVal intI As Integer)
        Dim intIdx As Integer

        intIdx = intI
        ' CInt accepts leading zeros, so "062" becomes 62, but a blank or lettered field throws
        ' InvalidCastException.
        gudtチェックボックス項目Data(intIdx).mintFlag = CInt(strData(1))
        gudtチェックボックス項目Data(intIdx).mstrGbxNm = strData(2)
        gudtチェックボックス項目Data(intIdx).mintLocationX = CInt(strData(3))
        gudtチェックボックス項目Data(intIdx).mintLocationY = CInt(strData(4))
        gudtチェックボックス項目Data(intIdx).mintSizeWidth = CInt(strData(5))
        gudtチェックボックス項目Data(intIdx).mintSizeHeight = CInt(strData(6))
        ' CBool reads the text as a number here: "1" gives True and "0" gives False.
        gudtチェックボックス項目Data(intIdx).mblnchkNm1Flag = CBool(strData(7))
        gudtチェックボックス項目Data(intIdx).mintchkNm1_X = CInt(strData(8))
        gudtチェックボックス項目Data(intIdx).mintchkNm1_Y = CInt(strData(9))
        gudtチェックボックス項目Data(intIdx).mstrchkNm1 = strData(10)
        gudtチェックボックス項目Data(intIdx).mblnchkNm2Flag = CBool(strData(11))
        gudtチェックボックス項目Data(intIdx).mintchkNm2_X = CInt(strData(12))
        gudtチェックボックス項目Data(intIdx).mintchkNm2_Y = CInt(strData(13))
        gudtチェックボックス項目Data(intIdx).mstrchkNm2 = strData(14)
        gudtチェックボックス項目Data(intIdx).mblnchkNm3Flag = CBool(strData(15))
        gudtチェックボックス項目Data(intIdx).mintchkNm3_X = CInt(strData(16))
        gudtチェックボックス項目Data(intIdx).mintchkNm3_Y = CInt(strData(17))
        gudtチェックボックス項目Data(intIdx).mstrchkNm3 = strData(18)
        gudtチェックボックス項目Data(intIdx).mblnchkNm4Flag = CBool(strData(19))
        gudtチェックボックス項目Data(intIdx).mintchkNm4_X = CInt(strData(20))
        gudtチェックボックス項目Data(intIdx).mintchkNm4_Y = CInt(strData(21))
        gudtチェックボックス項目Data(intIdx).mstrchkNm4 = strData(22)
        gudtチェックボックス項目Data(intIdx).mblnchkNm5Flag = CBool(strData(23))
        gudtチェックボックス項目Data(intIdx).mintchkNm5_X = CInt(strData(24))
        gudtチェックボックス項目Data(intIdx).mintchkNm5_Y = CInt(strData(25))
        gudtチェックボックス項目Data(intIdx).mstrchkNm5 = strData(26)
        gudtチェックボックス項目Data(intIdx).mblnchkNm6Flag = CBool(strData(27))
        gudtチェックボックス項目Data(intIdx).mintchkNm6_X = CInt(strData(28))
        gudtチェックボックス項目Data(intIdx).mintchkNm6_Y = CInt(strData(29))
        gudtチェックボックス項目Data(intIdx).mstrchkNm6 = strData(30)
    End Sub
    ''' <summary>
    ''' Same positional layout as the check box converter, written into gudtラジオボックス項目Data(intI).
    ''' Both must change together if the string format changes.
    ''' </summary>
    Private Sub subラジオボックス定義変換処理(ByVal strData() As String, ByVal intI As Integer)
        Dim intIdx As Integer

        intIdx = intI
        gudtラジオボックス項目Data(intIdx).mintFlag = CInt(strData(1))
        gudtラジオボックス項目Data(intIdx).mstrGbxNm = strData(2)
        gudtラジオボックス項目Data(intIdx).mintLocationX = CInt(strData(3))
        gudtラジオボックス項目Data(intIdx).mintLocationY = CInt(strData(4))
        gudtラジオボックス項目Data(intIdx).mintSizeWidth = CInt(strData(5))
        gudtラジオボックス項目Data(intIdx).mintSizeHeight = CInt(strData(6))
        gudtラジオボックス項目Data(intIdx).mblnchkNm1Flag = CBool(strData(7))
        gudtラジオボックス項目Data(intIdx).mintchkNm1_X = CInt(strData(8))
        gudtラジオボックス項目Data(intIdx).mintchkNm1_Y = CInt(strData(9))
        gudtラジオボックス項目Data(intIdx).mstrchkNm1 = strData(10)
        gudtラジオボックス項目Data(intIdx).mblnchkNm2Flag = CBool(strData(11))
        gudtラジオボックス項目Data(intIdx).mintchkNm2_X = CInt(strData(12))
        gudtラジオボックス項目Data(intIdx).mintchkNm2_Y = CInt(strData(13))
        gudtラジオボックス項目Data(intIdx).mstrchkNm2 = strData(14)
        gudtラジオボックス項目Data(intIdx).mblnchkNm3Flag = CBool(strData(15))
        gudtラジオボックス項目Data(intIdx).mintchkNm3_X = CInt(strData(16))
        gudtラジオボックス項目Data(intIdx).mintchkNm3_Y = CInt(strData(17))
        gudtラジオボックス項目Data(intIdx).mstrchkNm3 = strData(18)
        gudtラジオボックス項目Data(intIdx).mblnchkNm4Flag = CBool(strData(19))
        gudtラジオボックス項目Data(intIdx).mintchkNm4_X = CInt(strData(20))
        gudtラジオボックス項目Data(intIdx).mintchkNm4_Y = CInt(strData(21))
        gudtラジオボックス項目Data(intIdx).mstrchkNm4 = strData(22)
        gudtラジオボックス項目Data(intIdx).mblnchkNm5Flag = CBool(strData(23))
        gudtラジオボックス項目Data(intIdx).mintchkNm5_X = CInt(strData(24))
        gudtラジオボックス項目Data(intIdx).mintchkNm5_Y = CInt(strData(25))
        gudtラジオボックス項目Data(intIdx).mstrchkNm5 = strData(26)
        gudtラジオボックス項目Data(intIdx).mblnchkNm6Flag = CBool(strData(27))
        gudtラジオボックス項目Data(intIdx).mintchkNm6_X = CInt(strData(28))
        gudtラジオボックス項目Data(intIdx).mintchkNm6_Y = CInt(strData(29))
        gudtラジオボックス項目Data(intIdx).mstrchkNm6 = strData(30)
    End Sub

    ''' <summary>
    ''' Copies elements 1 to 18 of one item string into gudt項目Data(intI). The order matches the
    ''' column names in Xml名称. Text fields keep their padding because nothing here trims them.
    ''' </summary>
    Private Sub sub各項目定義変換処理(ByVal strData() As String, ByVal intI As Integer)
        Dim intIdx As Integer

        intIdx = intI
        gudt項目Data(intIdx).mstrName = strData(1)
        gudt項目Data(intIdx).mintFlag = CInt(strData(2))
        gudt項目Data(intIdx).mintKey = CInt(strData(3))
        gudt項目Data(intIdx).mintPosX = CInt(strData(4))
        gudt項目Data(intIdx).mintPosY = CInt(strData(5))
        gudt項目Data(intIdx).mintIndex = CInt(strData(6))
        gudt項目Data(intIdx).mintTabStop = CInt(strData(7))
        gudt項目Data(intIdx).mintHome = CInt(strData(8))
        gudt項目Data(intIdx).mintOrder = CInt(strData(9))
        gudt項目Data(intIdx).mintNoteFlag = CInt(strData(10))
        gudt項目Data(intIdx).mstrNoteContents = strData(11)
        gudt項目Data(intIdx).mintToTxtFlag = CInt(strData(12))
        ' CLng is needed because InitTo can be as large as 999999999999, which is beyond the
        ' Integer range of 2147483647.
        gudt項目Data(intIdx).mlngInitFrom = CLng(strData(13))
        gudt項目Data(intIdx).mlngInitTo = CLng(strData(14))
        gudt項目Data(intIdx).mintNnsMaxByte = CInt(strData(15))
        gudt項目Data(intIdx).mintCopyFlag = CInt(strData(16))
        gudt項目Data(intIdx).mstrMemo1 = strData(17)
        gudt項目Data(intIdx).mstrMemo2 = strData(18)
    End Sub

End Class
