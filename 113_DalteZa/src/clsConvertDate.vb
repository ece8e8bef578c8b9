Imports System.Globalization
''' <summary>
''' Converts between Gregorian (civil) and Persian (solar) dates. Both return "year/month/day"
''' without zero padding, for example "1402/3/5"; callers pad it themselves.
''' </summary>
Public Class clsConvertDate

    Public Function civil_persian(ByVal iYear As Integer, ByVal iMonth As Integer, ByVal iDay As Integer) As String
        Dim pc As New PersianCalendar
        Dim d As New Date(iYear, iMonth, iDay)
        Return pc.GetYear(d) & "/" & pc.GetMonth(d) & "/" & pc.GetDayOfMonth(d)
    End Function

    Public Function persian_civil(ByVal iYear As Integer, ByVal iMonth As Integer, ByVal iDay As Integer) As String
        Dim d As Date = New PersianCalendar().ToDateTime(iYear, iMonth, iDay, 0, 0, 0, 0)
        Return d.Year & "/" & d.Month & "/" & d.Day
    End Function

End Class
