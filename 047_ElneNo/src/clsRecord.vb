' Turns stored call-record codes and fields into display text and colors, and turns zero-based
' indexes back into stored codes. The Get* methods decode stored codes: call type 0/16/17/32,
' caller-ID type and save-mode bit values. Their Shared Set* counterparts take an index and return
' the matching code as text, so SetCallType(2) gives "17", which GetCallType reads back as
' "Incoming". The CheckHW* methods build one cell text from alternative columns of the DataRow at
' the grid row index, joining distinct values with " or ".
Imports System.Windows.Forms
Imports System.Drawing.Color
Imports System.Resources
Imports FarsiLibrary
Imports FarsiLibrary.Utils
Public Class clsRecord
    ''' <summary>
    ''' Background colors per call type are Shared, so changing one recolors every row of that type
    ''' that GetColor returns it for.
    ''' </summary>
    Shared colInComBkc As System.Drawing.Color = Color.FromArgb(170, 213, 255)
    Shared colMissedBkc As System.Drawing.Color = Color.Salmon
    Shared colOutComBkc As System.Drawing.Color = Color.FromArgb(179, 255, 179)
    Shared colInComFaxBkc As System.Drawing.Color = Color.FromArgb(251, 204, 255)
    Shared colOutComFaxBkc As System.Drawing.Color = Color.FromArgb(254, 203, 156)
    ''' <summary>
    ''' Field names of a call record, held as exact strings (two carry trailing spaces).
    ''' </summary>
    Public Shared TConstRecords() As String = {"CallId", "Played", "PhoneBookName", "ServerName", "CardNum", "ChannelNum    ", "name", "CallerID", "CallerIDType ", "CallType", "CallNumbers", "Duration", "CallCenterSubscriber", "RingCount", "StartSaveMode", "EndSaveMode", "OfflineTone", "OfflineCid", "CallCenterTone", "CallCenterCid", "StartSaveDataGregorian", "StartSaveDatePersian", "StartSaveTime", "WeekDay", "Comment", "Mdc", "PRICallerId", "PlayLock", "IsDeleted", "PalsNumber", "PhoneBookID"}


    Public Function GetdayOfWeek(ByVal i As Short) As Object
        Return FarsiLibrary.Utils.PersianDate.PersianWeekDayNames.Default.Item(i)
    End Function
    ''' <summary>
    ''' Codes 1, 2, 3, 7 and any unrecognized code map to ".wav"; only 0, 4, 5 and 6 give other
    ''' extensions.
    ''' </summary>
    Public Shared Function GetFileType(ByVal ft As Short) As String
        Select Case ft
            Case 0
                Return ".bin"
            Case 1
                Return ".wav"
            Case 2
                Return ".wav"
            Case 3
                Return ".wav"
            Case 4
                Return ".tif"
            Case 5
                Return ".tls"
            Case 6
                Return ".mp3"
            Case 7
                Return ".wav"
            Case Else
                Return ".wav"
        End Select



    End Function
    ''' <summary>
    ''' Codes other than 0, 16, 17 and 32 get White.
    ''' </summary>
    Public Function GetColor(ByVal ct As Short, ByVal ssm As Short) As System.Drawing.Color

        Select Case ct
            Case 0
                Return PapayaWhip
            Case 16
                Return colMissedBkc
            Case 17
                Return colInComBkc
            Case 32
                Return colOutComBkc
            Case Else
                Return White
        End Select


    End Function
    Public Function GetCallType(ByVal ct As Short) As String
        Select Case ct
            Case 0
                Return "Manual/None"
            Case 16
                Return "MissedCall"
            Case 17
                Return "Incoming"
            Case 32
                Return "Outgoing"
            Case Else
                Return ""
        End Select


    End Function
    ''' <summary>
    ''' Index 0..3 becomes the code "0", "16", "17" or "32" that GetCallType decodes; any other
    ''' index gives an empty string.
    ''' </summary>
    Public Shared Function SetCallType(ByVal ct As Short) As String
        Select Case ct
            Case 0
                Return "0"
            Case 1
                Return "16"
            Case 2
                Return "17"
            Case 3
                Return "32"
            Case Else
                Return ""
        End Select


    End Function
    Public Function GetCallerIDType(ByVal ct As Short) As String
        Select Case ct
            Case 1
                Return "DTMF"
            Case 2
                Return "FSK"
            Case 3
                Return "Signalling"
            Case Else
                Return ""
        End Select

    End Function
    ''' <summary>
    ''' Shifts an index up by one to the code GetCallerIDType expects, e.g. 1 becomes "2" (FSK);
    ''' index 3 or more gives empty.
    ''' </summary>
    Public Shared Function SetCallerIDType(ByVal ct As Short) As String
        Select Case ct
            Case 0
                Return "1"
            Case 1
                Return "2"
            Case 2
                Return "3"
            Case Else
                Return ""
        End Select

    End Function
    ''' <summary>
    ''' The custom format treats each 0 as a digit and the colons as literals, so 123456 becomes
    ''' "12:34:56"; extra leading digits land in the first group, e.g. 1234567 gives "123:45:67".
    ''' </summary>
    Public Function formatTime(ByVal t As Integer) As String
        Dim st As String = ""
        Try
            st = t.ToString("00:00:00")
        Catch ex As Exception

        End Try
        Return st
    End Function
    ''' <summary>
    ''' "12345678" becomes "1234\56\78". On shorter input an Insert throws and the catch keeps
    ''' whatever st holds by then, so "12345" returns "1234\5".
    ''' </summary>
    Public Function FormatDate(ByVal st As String) As String
        Try
            st = st.Insert(4, "\")
            st = st.Insert(7, "\")
        Catch ex As Exception

        End Try

        Return st

    End Function
    ''' <summary>
    ''' Codes are single bit values; a combination such as 3 is not decoded and gives "UNKNOWN".
    ''' </summary>
    Public Function GetSaveMode(ByVal sm As Short) As String
        Select Case sm
            Case 1
                Return "ManualSave"
            Case 2
                Return "Scheduling"
            Case 4
                Return "Signalling"
            Case 8
                Return "VOX"
            Case 16
                Return "Ring"
            Case 32
                Return "CID"
            Case 64
                Return "Time"
            Case Else
                Return "UNKNOWN"
        End Select
    End Function
    ''' <summary>
    ''' Index n becomes 2^n as text for n from 0 to 5; 64 ("Time") has no index here, so 6 and above
    ''' give "UNKNOWN".
    ''' </summary>
    Public Shared Function SetSaveMode(ByVal sm As Short) As String
        Select Case sm
            Case 0
                Return "1"
            Case 1
                Return "2"
            Case 2
                Return "4"
            Case 3
                Return "8"
            Case 4
                Return "16"

            Case 5
                Return "32"


            Case Else
                Return "UNKNOWN"
        End Select

    End Function
    ''' <summary>
    ''' Reads d as seconds: 3725 gives "01:02:05" before toFarsi.Convert. If the Integer conversion
    ''' or TimeSpan fails, the error is shown and d is retried as milliseconds, giving only minutes
    ''' and seconds without the Farsi conversion; a second failure gives "Error".
    ''' </summary>
    Public Function Getduration(ByVal d As ULong) As String
        Try
            Dim iSecs As Integer
            iSecs = d

            Dim tpan As New TimeSpan(0, 0, iSecs)
            Return FarsiLibrary.Utils.toFarsi.Convert(tpan.Hours.ToString("00") & ":" & tpan.Minutes.ToString("00") & ":" & tpan.Seconds.ToString("00"))
        Catch ex As Exception
            MsgBox(ex.Message)
            Try
                Dim iSecs As Integer = CInt(d / 1000.0)
                Dim tpan As New TimeSpan(0, 0, iSecs)
                Return tpan.Minutes.ToString("00") & ":" & tpan.Seconds.ToString("00")
            Catch exi2 As Exception
                Return "Error"
            End Try
        End Try


    End Function
    ''' <summary>
    ''' Multiplies in Decimal so large ULong values do not overflow; 5 becomes "5000".
    ''' </summary>
    Public Shared Function Setduration(ByVal d As ULong) As String
        Return (CDec(d) * CDec(1000)).ToString
    End Function
    ''' <summary>
    ''' Keeps the text after the last lowercase "n", or, only when there is none, after the last
    ''' "N": "12n345" gives "345" and "1n2N3" gives "2N3". Text with neither letter is returned
    ''' unchanged.
    ''' </summary>
    Public Function CheckFSK(ByVal sPure As String) As String
        Dim sFin As String = sPure
        Try
            If sPure.Contains("n") OrElse sPure.Contains("N") Then
                Dim ipo As Integer = sPure.LastIndexOf("n")
                If ipo >= 0 Then
                    sFin = sPure.Substring(ipo + 1)
                Else
                    ipo = sPure.LastIndexOf("N")
                    If ipo >= 0 Then
                        sFin = sPure.Substring(ipo + 1)
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
        Return sFin
    End Function
    ''' <summary>
    ''' Joins HWCAll, SWCAll and PBXCAll of row e.RowIndex with " or ", skipping values already
    ''' added, then appends the pulse count: "100", "100", "200", "3" give "100 or 200 pulse: 3". A
    ''' row holding only a PBX value yields an empty string.
    ''' </summary>
    Public Function CheckHWCall(ByRef e As DataGridViewCellValueEventArgs, ByRef ar() As DataRow) As String
        Dim sFirst As String = ""
        Try
            ' An index past the array or an empty slot gives an empty cell instead of an
            ' exception.
            If ar.Length <= e.RowIndex OrElse ar(e.RowIndex) Is Nothing Then Return ""

            ' IIf evaluates both branches, so each column is read even when DBNull; a missing
            ' column throws and the catch returns whatever sFirst holds.
            sFirst = IIf(IsDBNull(ar(e.RowIndex)("HWCAll")), "", ar(e.RowIndex)("HWCAll"))
            Dim sSecond As String = IIf(IsDBNull(ar(e.RowIndex)("SWCAll")), "", ar(e.RowIndex)("SWCAll"))
            Dim sPBX As String = IIf(IsDBNull(ar(e.RowIndex)("PBXCAll")), "", ar(e.RowIndex)("PBXCAll"))
            Dim sPalsNumber As String = IIf(IsDBNull(ar(e.RowIndex)("PalsNumber")), "", ar(e.RowIndex)("PalsNumber"))
            If sFirst.Length = 0 And sSecond.Length = 0 And sPBX.Length > 0 Then
                Return ""
            End If

            Dim strRes As String = ""
            If sFirst.Length > 0 Then strRes += sFirst
            If sFirst <> sSecond AndAlso sSecond.Length > 0 Then
                If strRes.Length > 0 Then strRes += " or "
                strRes += sSecond
            End If
            If sFirst <> sPBX AndAlso sPBX.Length > 0 AndAlso sPBX <> sSecond Then
                If strRes.Length > 0 Then strRes += " or "
                strRes += sPBX
            End If
            If sPalsNumber.Length > 0 Then
                strRes = strRes & " pulse: " & sPalsNumber
            End If

            Return strRes

        Catch ex As Exception
        End Try
        Return sFirst

    End Function
    Public Function CheckHWCid(ByRef e As DataGridViewCellValueEventArgs, ByRef ar() As DataRow) As String
        Dim sFirst As String = ""
        Try


            If ar.Length <= e.RowIndex OrElse ar(e.RowIndex) Is Nothing Then Return ""

            sFirst = IIf(IsDBNull(ar(e.RowIndex)("CID")), "", ar(e.RowIndex)("CID"))
            Dim sSecond As String = IIf(IsDBNull(ar(e.RowIndex)("PRICallerId")), "", ar(e.RowIndex)("PRICallerId"))
            If sFirst.Length = 0 And sSecond.Length = 0 Then

                Return ""

            End If
            Dim strRes As String = ""
            If sFirst.Length > 0 Then
                ' The caller ID is cleaned by CheckFSK before the comparison, so CID "12n345" and
                ' PRICallerId "345" collapse to "345".
                sFirst = CheckFSK(sFirst)
                strRes += sFirst
            End If
            If sFirst <> sSecond AndAlso sSecond.Length > 0 Then
                If strRes.Length > 0 Then strRes += " or "
                strRes += sSecond
            End If

            Return strRes
        Catch ex As Exception
        End Try

        Return sFirst

    End Function
    ''' <summary>
    ''' Same joining as CheckHWCid for Subscribers and PRISubscriber, but without a bounds check: a
    ''' row index past the array or an empty slot throws inside the Try and an empty string is
    ''' returned.
    ''' </summary>
    Public Function CheckHWSubscriber(ByRef e As DataGridViewCellValueEventArgs, ByRef ar() As DataRow) As String
        Dim sFirst As String = ""
        Try

            sFirst = IIf(IsDBNull(ar(e.RowIndex)("Subscribers")), "", ar(e.RowIndex)("Subscribers"))
            Dim sSecond As String = IIf(IsDBNull(ar(e.RowIndex)("PRISubscriber")), "", ar(e.RowIndex)("PRISubscriber"))
            If sFirst.Length = 0 And sSecond.Length = 0 Then

                Return ""
            End If
            Dim strRes As String = ""
            If sFirst.Length > 0 Then strRes += sFirst
            If sFirst <> sSecond AndAlso sSecond.Length > 0 Then
                If strRes.Length > 0 Then strRes += " or "
                strRes += sSecond
            End If

            Return strRes
        Catch ex As Exception
        End Try
        Return sFirst


    End Function

End Class
