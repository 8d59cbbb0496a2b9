' Stand-in for the maker's date manager: the week, closing month, quarter and year that hold a
' date, all as yyyymmdd. Written from this program's calls.
Namespace NnsComm

    Public Class cls日付管理
        Public mintStartDate As Integer
        Public mintEndDate As Integer
        ''' <summary>週の最初の曜日（1 = 日曜、VB の Weekday と同じ）</summary>
        Public mint週開始 As Integer = 1
        ''' <summary>期首月（1～12）</summary>
        Public mint期首 As Integer = 1
        ''' <summary>締日（31 は月末締め）</summary>
        Public mint締日 As Integer = 31

        Public mintStart週日付 As Integer
        Public mintEnd週日付 As Integer
        Public mintStart月日付 As Integer
        Public mintEnd月日付 As Integer
        Public mintStart４半日付 As Integer
        Public mintEnd４半日付 As Integer
        Public mintStart年日付 As Integer
        Public mintEnd年日付 As Integer

        ''' <summary>mintStartDate を含む週</summary>
        Public Sub Fnc日付範囲取得()
            Dim dt As Date = pfcToDate(mintStartDate)
            Dim dtStart As Date = dt.AddDays(-((Weekday(dt) - mint週開始 + 7) Mod 7))
            mintStart週日付 = pfcToInt(dtStart)
            mintEnd週日付 = pfcToInt(dtStart.AddDays(6))
        End Sub

        ''' <summary>mintStartDate を含む締め月、４半期、年度</summary>
        Public Sub Fnc年月範囲取得()
            Dim dt As Date = pfcToDate(mintStartDate)
            '締日で見た月（その日を含む締め期間の締め日の月）
            Dim dtMonth As New Date(dt.Year, dt.Month, 1)
            If dt > pfc締め日(dtMonth) Then dtMonth = dtMonth.AddMonths(1)

            mintStart月日付 = pfcToInt(pfc締め日(dtMonth.AddMonths(-1)).AddDays(1))
            mintEnd月日付 = pfcToInt(pfc締め日(dtMonth))

            Dim intFromHajime As Integer = (dtMonth.Month - mint期首 + 12) Mod 12
            Dim dtQuarter As Date = dtMonth.AddMonths(-(intFromHajime Mod 3))
            mintStart４半日付 = pfcToInt(pfc締め日(dtQuarter.AddMonths(-1)).AddDays(1))
            mintEnd４半日付 = pfcToInt(pfc締め日(dtQuarter.AddMonths(2)))

            Dim dtYear As Date = dtMonth.AddMonths(-intFromHajime)
            mintStart年日付 = pfcToInt(pfc締め日(dtYear.AddMonths(-1)).AddDays(1))
            mintEnd年日付 = pfcToInt(pfc締め日(dtYear.AddMonths(11)))
        End Sub

        ''' <summary>その月の締め日（締日が月の日数を超えれば月末）</summary>
        Private Function pfc締め日(ByVal dtMonth As Date) As Date
            Dim intDays As Integer = Date.DaysInMonth(dtMonth.Year, dtMonth.Month)
            Return New Date(dtMonth.Year, dtMonth.Month, Math.Min(mint締日, intDays))
        End Function

        Private Shared Function pfcToDate(ByVal intDate As Integer) As Date
            Return New Date(intDate \ 10000, (intDate \ 100) Mod 100, intDate Mod 100)
        End Function

        Private Shared Function pfcToInt(ByVal dt As Date) As Integer
            Return dt.Year * 10000 + dt.Month * 100 + dt.Day
        End Function
    End Class

End Namespace
