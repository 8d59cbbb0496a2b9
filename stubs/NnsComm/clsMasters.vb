' Stand-ins for the maker's master classes (system, store, maker and the other masters).
' Small working replacements written from this program's calls, reading the PostgreSQL schema.
Imports Npgsql

Namespace NnsComm

    ''' <summary>マスタクラス共通：接続と共通クラスを受け取る</summary>
    Public Class clsMaster
        Public mcnnMate As NpgsqlConnection
        Public mobjcommDB As clsCommDB

        Protected Function pfcScalar(ByVal strSQL As String, ParamArray params() As Object) As Object
            Using cmd As New NpgsqlCommand(strSQL, mcnnMate)
                For i As Integer = 0 To params.Length - 1
                    cmd.Parameters.AddWithValue("p" & i, params(i))
                Next
                Return cmd.ExecuteScalar()
            End Using
        End Function
    End Class

    ''' <summary>システムマスタ：期首月と締日</summary>
    Public Class clsSystm
        Inherits clsMaster

        Public Structure udtSYSTM
            Public mintKAISYA As Integer
            Public mintHAJIME As Integer
            Public mintSIME As Integer
        End Structure

        Public mudtSYSTM(0) As udtSYSTM

        Public Sub subシステム_Clear_All()
            ReDim mudtSYSTM(0)
        End Sub

        Public Function fncシステム_get() As Boolean
            Using cmd As New NpgsqlCommand("SELECT hajime, sime FROM systm WHERE kaisya = @p0", mcnnMate)
                cmd.Parameters.AddWithValue("p0", mudtSYSTM(0).mintKAISYA)
                Using rdr = cmd.ExecuteReader()
                    If Not rdr.Read() Then Return False
                    mudtSYSTM(0).mintHAJIME = rdr.GetInt32(0)
                    mudtSYSTM(0).mintSIME = rdr.GetInt32(1)
                End Using
            End Using
            Return True
        End Function
    End Class

    ''' <summary>店舗マスタ</summary>
    Public Class clsTenpo
        Inherits clsMaster

        Public Function Fnc名称取得(ByVal intKaisya As Integer, ByVal intTenpo As Integer) As String
            Dim obj As Object = pfcScalar("SELECT tenpo_nm FROM tenpo WHERE kaisya = @p0 AND tenpo = @p1", intKaisya, intTenpo)
            If obj Is Nothing Then Return ""
            Return CStr(obj)
        End Function
    End Class

    ''' <summary>メーカーマスタ</summary>
    Public Class clsMaker
        Inherits clsMaster

        Public mintKaisya As Integer

        Public Function Fnc名称取得(ByVal intKaisya As Integer, ByVal intMaker As Integer) As String
            Dim obj As Object = pfcScalar("SELECT maker_nm FROM maker WHERE kaisya = @p0 AND maker = @p1", intKaisya, intMaker)
            If obj Is Nothing Then Return ""
            Return CStr(obj)
        End Function

        ''' <summary>
        ''' 店舗範囲とメーカー範囲のすべての組み合わせの行を dtb に入れる（blnItemTenpo）。
        ''' blnAllTenpo なら店舗合計（99999）の行も入れる。
        ''' </summary>
        Public Function FncMAKER_DataTable_Get_A(ByVal dtb As DataTable, ByVal blnItemTenpo As Boolean, ByVal blnAllTenpo As Boolean,
                                                 ByVal intTenpoFrom As Integer, ByVal intTenpoTo As Integer,
                                                 ByVal intMakerFrom As Integer, ByVal intMakerTo As Integer) As Boolean
            Dim lstTenpo As List(Of Integer) = pfcCodes("tenpo", intTenpoFrom, intTenpoTo)
            Dim lstMaker As List(Of Integer) = pfcCodes("maker", intMakerFrom, intMakerTo)
            If blnItemTenpo Then
                For Each intTenpo As Integer In lstTenpo
                    For Each intMaker As Integer In lstMaker
                        psbAddRow(dtb, intTenpo, intMaker)
                    Next
                Next
            End If
            If blnAllTenpo AndAlso lstTenpo.Count > 0 Then
                For Each intMaker As Integer In lstMaker
                    psbAddRow(dtb, 99999, intMaker)
                Next
            End If
            Return True
        End Function

        ''' <summary>会社のマスタ（tenpo または maker）のコード From～To を順に返す</summary>
        Private Function pfcCodes(ByVal strTable As String, ByVal intFrom As Integer, ByVal intTo As Integer) As List(Of Integer)
            Dim lst As New List(Of Integer)
            Using cmd As New NpgsqlCommand("SELECT " & strTable & " FROM " & strTable & " WHERE kaisya = @k AND " & strTable & " BETWEEN @f AND @t ORDER BY 1", mcnnMate)
                cmd.Parameters.AddWithValue("k", mintKaisya)
                cmd.Parameters.AddWithValue("f", intFrom)
                cmd.Parameters.AddWithValue("t", intTo)
                Using rdr = cmd.ExecuteReader()
                    While rdr.Read()
                        lst.Add(rdr.GetInt32(0))
                    End While
                End Using
            End Using
            Return lst
        End Function

        Private Sub psbAddRow(ByVal dtb As DataTable, ByVal intTenpo As Integer, ByVal intMaker As Integer)
            If dtb.Rows.Find(New Object() {intTenpo, intMaker}) IsNot Nothing Then Return
            Dim drow As DataRow = dtb.NewRow()
            drow("TENPO") = intTenpo
            drow("MAKER") = intMaker
            dtb.Rows.Add(drow)
        End Sub
    End Class

End Namespace
