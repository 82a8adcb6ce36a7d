Option Strict On
Option Explicit On

Namespace Global.cls共通

    ''' <summary>
    ''' 年月度(締日で区切った月)の日付範囲を出す。
    ''' 締日 0(または月の日数以上)は暦どおりの月、締日 20 なら 2024/05 は 20240421～20240520。
    ''' </summary>
    Public Class mCls日付管理

        'in
        Public mint期首 As Integer              '期首月
        ''' <summary>
        ''' Read by Fnc締日付 for every range and month-period calculation.
        ''' </summary>
        Public mint締日 As Integer              '締日(0:月末)
        Public mintStart年月度 As Integer       'yyyyMM
        Public mintEnd年月度 As Integer         'yyyyMM
        'out
        Public mintStart月日付 As Integer       'yyyyMMdd 開始年月度の初日
        Public mintEnd月日付 As Integer         'yyyyMMdd 終了年月度の末日

#Region " 年月範囲取得 "
        '**********************************************************
        '*　処理概要： mintStart年月度 の初日と mintEnd年月度 の末日を yyyyMMdd で入れる
        '*　戻　り値： True 正常 / False 年月度が不正(日付は 0)
        '**********************************************************
        Public Function Fnc年月範囲取得() As Boolean
            Dim dtmStart As Date
            Dim dtmEnd As Date

            ' Zeroed first so that a False result always leaves both dates 0.
            mintStart月日付 = 0
            mintEnd月日付 = 0
            ' Both months must pass, or neither date is computed.
            If Not Fnc年月度_Check(mintStart年月度) OrElse Not Fnc年月度_Check(mintEnd年月度) Then Return False

            '初日は前の月の締日の翌日
            dtmStart = Fnc締日付(New Date(mintStart年月度 \ 100, mintStart年月度 Mod 100, 1).AddMonths(-1)).AddDays(1)
            ' Example with closing day 30: start 202403 takes February's close, 20240229 (30 ≥ 29
            ' days), plus one day, giving 20240301; end 202403 closes on 20240330.
            dtmEnd = Fnc締日付(New Date(mintEnd年月度 \ 100, mintEnd年月度 Mod 100, 1))

            ' Packs the date as yyyyMMdd, e.g. 2024-03-01 becomes 20240301.
            mintStart月日付 = dtmStart.Year * 10000 + dtmStart.Month * 100 + dtmStart.Day
            mintEnd月日付 = dtmEnd.Year * 10000 + dtmEnd.Month * 100 + dtmEnd.Day
            Return True
        End Function

        '**********************************************************
        '*　処理概要： 日付(yyyyMMdd)の入る年月度(yyyyMM)。締日を過ぎた日は翌月度
        '**********************************************************
        Public Function Fnc年月度取得(ByVal intYMD As Integer) As Integer
            ' No validation: a yyyyMMdd value that is not a real date makes the Date constructor
            ' throw ArgumentOutOfRangeException.
            Dim dtmDay As New Date(intYMD \ 10000, intYMD \ 100 Mod 100, intYMD Mod 100)

            ' Example with closing day 20: 20240521 falls after 20240520, so it moves to 202406,
            ' while 20240520 stays in 202405. AddMonths clamps the day (Jan 31 becomes Feb 29),
            ' which does not matter because only the year and month are used.
            If dtmDay > Fnc締日付(dtmDay) Then dtmDay = dtmDay.AddMonths(1)
            Return dtmDay.Year * 100 + dtmDay.Month
        End Function

        '指定月(dtmMonth の年月)の締めの日。締日 0 か月の日数以上なら月末
        Private Function Fnc締日付(ByVal dtmMonth As Date) As Date
            Dim intDays As Integer = Date.DaysInMonth(dtmMonth.Year, dtmMonth.Month)

            ' Example: closing day 30 in a 29-day February gives the 29th; a closing day equal to
            ' the month's length also gives month end.
            If mint締日 <= 0 OrElse mint締日 >= intDays Then
                Return New Date(dtmMonth.Year, dtmMonth.Month, intDays)
            End If
            Return New Date(dtmMonth.Year, dtmMonth.Month, mint締日)
        End Function

        Private Shared Function Fnc年月度_Check(ByVal intYM As Integer) As Boolean
            Dim intMM As Integer = intYM Mod 100
            ' Accepts years 1000–9999 and months 1–12, so 202413 or 99901 is rejected.
            Return intYM \ 100 >= 1000 AndAlso intYM \ 100 <= 9999 AndAlso intMM >= 1 AndAlso intMM <= 12
        End Function
#End Region

    End Class

End Namespace
