' Stand-in for the maker's common library class (settings, database, messages, file dialog).
' A small working replacement written from this program's calls; the database is PostgreSQL
' through Npgsql in place of Oracle.
Imports System.IO
Imports System.Xml.Serialization
Imports Npgsql

Namespace NnsComm

    ''' <summary>設定ファイル INI\初期設定.xml の内容（すべて文字列）</summary>
    <XmlRoot("初期設定")>
    Public Class clsXml初期設定
        Public Xml会社 As String = "1"
        Public Xml店舗 As String = "0"
        Public Xml名称 As String = ""
        Public Xml端末 As String = "1"
        Public Xml端末名称 As String = ""
        Public Xml担当者 As String = "00000"
        Public Xml複数起動 As String = "0"
        Public Xmlオラクル As String = ""
        Public XmlCSV_READ_PATH As String = ""
        Public XmlCSV_READ_PATHLast As String = ""
        Public XmlCSV_READ_Last As String = "0"
        Public XmlCSV_WRITE_PATH As String = ""
        Public XmlCSV_WRITE_PATHLast As String = ""
        Public XmlCSV_WRITE_Last As String = "0"
        Public XmlEXCEL_PATH As String = ""
        Public XmlPDF_PATH As String = ""
        Public XmlLOG_PATH As String = ""
        Public XmlLOG As String = "0"
        Public Xml端末Level As String = "0"
        Public Xml担当Level As String = "0"
        Public XmlメンテMode As String = "0"
        Public Xml実行チェック As String = "0"
        Public XmlSuperPassWord As String = "0"
        Public XmlPrintNo As String = "0"
        Public Xml検索 As String = "0"
        Public Xml処理店舗 As String = "99999"
        Public Xmlプリンター As String = ""
        Public Xml週開始曜日 As String = "1"
        Public Xml下代表示 As String = "1"
        Public XmlTotalPage As String = "0"
    End Class

    Public Class clsCommDB

        Public Const INI_FILE As String = "\INI\初期設定.xml"

        Public mstrPATH As String = ""
        Public Xml初期設定 As New clsXml初期設定
        Public mcnnMate As New NpgsqlConnection

        Public mintSYSDATE As Integer
        Public mintSYSDATE_Time As Integer
        Public mstrMsg_1 As String = ""
        ''' <summary>印刷番号（帳票の SEQ）</summary>
        Public mintPrintSEQ_999 As Integer

        Public mstrCSV_Write_Title As String = ""
        Public mstrCSV_Write_Path As String = ""
        Public mstrCSV_Write_Name As String = ""
        Public mstrCSV_Write_Filter As String = ""
        Public mstrCSV_Write_Filter_Chk As String = ""
        Public mstrCSV_Write_File_Name As String = ""
        ''' <summary>0 確定, 1 キャンセル, 2 上書き中止, その他 エラー</summary>
        Public mintCSV_Write_Status As Integer

        Private ReadOnly mSerializer As New XmlSerializer(GetType(clsXml初期設定))
        Private ReadOnly mShift_JIS As System.Text.Encoding = System.Text.Encoding.GetEncoding("Shift_JIS")

        Private ReadOnly Property pstrIniFile As String
            Get
                Return mstrPATH & INI_FILE
            End Get
        End Property

        ''' <summary>設定ファイルを読む。読めなければ False。</summary>
        Public Function pfc共通開始(ByVal objForm As Object) As Boolean
            Try
                Using sr As New StreamReader(pstrIniFile, mShift_JIS)
                    Xml初期設定 = CType(mSerializer.Deserialize(sr), clsXml初期設定)
                End Using
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>設定ファイルを書き戻す。</summary>
        Public Sub psb共通終了()
            Using sw As New StreamWriter(pstrIniFile, False, mShift_JIS)
                mSerializer.Serialize(sw, Xml初期設定)
            End Using
        End Sub

        Public Function pfcDBOpen() As Boolean
            Try
                mcnnMate = New NpgsqlConnection(Xml初期設定.Xmlオラクル)
                mcnnMate.Open()
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>データベースサーバーの日付(yyyymmdd)と時刻(hhmmss)</summary>
        Public Sub pfcGetSysdate()
            Using cmd As New NpgsqlCommand("SELECT to_char(now(), 'YYYYMMDD'), to_char(now(), 'HH24MISS')", mcnnMate)
                Using rdr = cmd.ExecuteReader()
                    rdr.Read()
                    mintSYSDATE = CInt(rdr.GetString(0))
                    mintSYSDATE_Time = CInt(rdr.GetString(1))
                End Using
            End Using
        End Sub

        ''' <summary>メッセージ番号 From～To の最初の行を mstrMsg_1 に入れる。</summary>
        Public Function FncGET_MSG(ByVal intFrom As Integer, ByVal intTo As Integer) As Boolean
            Try
                Using cmd As New NpgsqlCommand("SELECT msg_text FROM msgmf WHERE msg_no BETWEEN @f AND @t ORDER BY msg_no", mcnnMate)
                    cmd.Parameters.AddWithValue("f", intFrom)
                    cmd.Parameters.AddWithValue("t", intTo)
                    Dim obj As Object = cmd.ExecuteScalar()
                    If obj Is Nothing Then Return False
                    mstrMsg_1 = CStr(obj)
                    Return True
                End Using
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' 保存ファイルを尋ねる。mstrCSV_Write_File_Name に選ばれたファイル、mstrCSV_Write_Path にその
        ''' フォルダ、mintCSV_Write_Status に結果が入る。
        ''' </summary>
        Public Sub pfcCSV_Write_Main()
            mstrCSV_Write_File_Name = ""
            Try
                Dim strFile As String = pfcAskFileName()
                If strFile = "" Then
                    mintCSV_Write_Status = 1
                    Return
                End If
                If Not strFile.ToUpper.EndsWith(mstrCSV_Write_Filter_Chk.ToUpper) Then
                    strFile = strFile & mstrCSV_Write_Filter_Chk
                End If
                If File.Exists(strFile) AndAlso Not pfcAskOverwrite(strFile) Then
                    mintCSV_Write_Status = 2
                    Return
                End If
                mstrCSV_Write_File_Name = strFile
                mstrCSV_Write_Path = Path.GetDirectoryName(strFile)
                mintCSV_Write_Status = 0
            Catch ex As Exception
                mintCSV_Write_Status = 9
            End Try
        End Sub

        ''' <summary>ファイル名を尋ねる。キャンセルは ""。</summary>
        Protected Overridable Function pfcAskFileName() As String
            Using dlg As New SaveFileDialog
                dlg.Title = mstrCSV_Write_Title
                dlg.InitialDirectory = mstrCSV_Write_Path
                dlg.FileName = mstrCSV_Write_Name
                dlg.Filter = mstrCSV_Write_Filter
                dlg.OverwritePrompt = False
                If dlg.ShowDialog() <> DialogResult.OK Then Return ""
                Return dlg.FileName
            End Using
        End Function

        ''' <summary>上書きしてよいかを尋ねる。</summary>
        Protected Overridable Function pfcAskOverwrite(ByVal strFile As String) As Boolean
            Return MsgBox(strFile & " は既に存在します。上書きしますか？", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, mstrCSV_Write_Title) = MsgBoxResult.Yes
        End Function

        ''' <summary>選ばれたファイルに１行書く（Shift_JIS）。blnAppend が False なら作り直す。</summary>
        Public Function pfcCSV_Write_Item(ByVal strPGMID As String, ByVal blnAppend As Boolean, ByVal strData As String) As Boolean
            Try
                Using sw As New StreamWriter(mstrCSV_Write_File_Name, blnAppend, mShift_JIS)
                    sw.WriteLine(strData)
                End Using
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

    End Class

End Namespace
