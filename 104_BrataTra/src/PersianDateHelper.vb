' Converts between the twelve Persian calendar month names and the numbers 1 to 12, and turns a
' week index into a Persian week label; each function works alone and returns its result boxed as
' Object.
Option Strict On
Module PersianDateHelper
    Public sWorkHour As String
    Public Function iMonth(sM As String) As Object
        ' Any string that does not exactly match one of the twelve names returns 0, including
        ' Nothing, different spelling or extra spaces.
        iMonth = 0
        Select Case sM
            Case "فروردین"
                iMonth = 1
            Case "اردیبهشت"
                iMonth = 2
            Case "خرداد"
                iMonth = 3
            Case "تیر"
                iMonth = 4
            Case "مرداد"
                iMonth = 5
            Case "شهریور"
                iMonth = 6
            Case "مهر"
                iMonth = 7
            Case "آبان"
                iMonth = 8
            Case "آذر"
                iMonth = 9
            Case "دی"
                iMonth = 10
            Case "بهمن"
                iMonth = 11
            Case "اسفند"
                iMonth = 12
        End Select
    End Function
    Public Function sMonth(ByVal iM As Integer) As Object
        Dim res As String = ""
        ' Wraps one step past either end, so 0 gives month 12 and 13 gives month 1, letting
        ' callers pass a neighbouring month without checking bounds; other out-of-range values
        ' return an empty string.
        If iM = 0 Then iM = 12
        If iM = 13 Then iM = 1
        Select Case iM
            Case 1
                res = "فروردین"
            Case 2
                res = "اردیبهشت"
            Case 3
                res = "خرداد"
            Case 4
                res = "تیر"
            Case 5
                res = "مرداد"
            Case 6
                res = "شهریور"
            Case 7
                res = "مهر"
            Case 8
                res = "آبان"
            Case 9
                res = "آذر"
            Case 10
                res = "دی"
            Case 11
                res = "بهمن"
            Case 12
                res = "اسفند"
        End Select
        Return res
    End Function
    Public Function GetWeekName(ByVal iW As Integer) As Object
        Dim res As String = ""
        ' Wraps the same way for weeks, so 0 gives week 5 and 6 gives week 1; anything else
        ' outside 1 to 5 returns an empty string.
        If iW = 0 Then iW = 5
        If iW = 6 Then iW = 1
        Select Case iW
            Case 1
                res = "هفته اول"
            Case 2
                res = "هفته دوم"
            Case 3
                res = "هفته سوم"
            Case 4
                res = "هفته چهارم"
            Case 5
                res = "هفته پنجم"
        End Select
        Return res

    End Function
End Module
