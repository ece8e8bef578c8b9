' Looks up one call center message by a caller-supplied id subquery, copies its row into a
' TCallCenterMessage and shows it in a frmMessageInfo. Main calls Init, which queries the table,
' fills the message through the null-tolerant converters and passes it to MessageInfo.Init before
' the form is displayed. The MessageInfo property lazily creates the form and recreates it once
' disposed, so Init and the later ShowDialog or Show work on the same live instance.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports LordeNix
Imports System.Globalization
Public Class clNorreRen
    Public Shared m_iUserId As Integer
    Public Shared m_MessageId As String
    Private m_msginfo As frmMessageInfo

    Public Property MessageInfo() As frmMessageInfo
        Get
            ' A form shown with Show is disposed when closed, so a disposed instance is replaced
            ' rather than reused.
            If (m_msginfo Is Nothing) OrElse (m_msginfo.IsDisposed) Then
                m_msginfo = New frmMessageInfo
            End If
            Return m_msginfo
        End Get
        Set(ByVal Value As frmMessageInfo)
            m_msginfo = Value
        End Set
    End Property

    ''' <summary>
    ''' Init must succeed first because it loads the form's data; on failure the user has already
    ''' seen a message box and nothing is shown.
    ''' </summary>
    Public Sub Main(ByVal sConnection As String, ByVal iUSerId As Integer, ByVal sPassword As String, ByVal sQuery As String)

        If Not Init(sConnection, iUSerId, sPassword, sQuery) Then Return

        MessageInfo.ShowDialog()
    End Sub


    ''' <summary>
    ''' Shows the form without blocking, restoring it if minimized and bringing it to the front.
    ''' </summary>
    Public Sub ActiveShow()
        MessageInfo.Show()
        MessageInfo.WindowState = FormWindowState.Normal
        MessageInfo.Activate()
    End Sub

    Public Function Init(ByVal sConnection As String, ByVal iUSerId As Integer, ByVal sPassword As String, ByVal sQuery As String) As Boolean

        Dim sCon As String
        Dim cmd As SqlCommand = Nothing
        ' The shared connection string is set before the clsSQLConnection instance is created and
        ' SimpleConnectToDB is called.
        clsSQLConnection.sConnectionString = sConnection
        Dim dt As DataTable
        Dim sqlConnected As SqlConnection = Nothing
        Dim oAdapter As SqlDataAdapter = Nothing
        Try
            Dim oSql As clsSQLConnection
            oSql = New clsSQLConnection        'create a new instance of connection Class
            sqlConnected = oSql.SimpleConnectToDB(sqlConnected)      'set ref to connect to Data Base Bridge

            ' sQuery is pasted inside IN (...), so it must be a single-column id subquery or a
            ' comma list of ids; TOP 1 keeps one row even when several match.
            sCon = "SELECT     TOP 1 MessageID, RawMessage, Status, ServerName, StartDate, StartTime, Ext, Co, " & _
                "Direction, CallNumber, CallerID, Ring, Duration, IsInternal, IsTransfer, IsNotAnswer, IsDeleted, " & _
                "PhoneBookId, PhoneBookName, RelatedID, CallID, Pals, Comment " & _
                "FROM         CallCenterMessage Where MessageID in (" + sQuery + ")"
            oAdapter = New SqlDataAdapter
            cmd = New SqlCommand(sCon, sqlConnected)
            dt = New DataTable


            oAdapter.SelectCommand = cmd
            oAdapter.Fill(dt)

            ' An empty result shows a not-found message and returns False, so Main skips the
            ' dialog.
            If dt.Rows.Count < 1 Then
                MsgBox("اطلاعات مورد نظر پیدا نشد")
                Return False
            End If

            Dim oMessage As TCallCenterMessage = Nothing

            oMessage.m_bInTransfer = CheckNullBoolean(dt.Rows(0)("IsTransfer"))
            oMessage.m_bIsInternal = CheckNullBoolean(dt.Rows(0)("IsInternal"))
            oMessage.m_bIsNotanswered = CheckNullBoolean(dt.Rows(0)("IsNotAnswer"))
            oMessage.m_iDirection = CheckNullInteger(dt.Rows(0)("Direction"))
            oMessage.m_iDuration = CheckNullInteger(dt.Rows(0)("Duration"))
            oMessage.m_iMessageId = CheckNullInteger(dt.Rows(0)("MessageID"))
            oMessage.m_iRelatedId = CheckNullInteger(dt.Rows(0)("RelatedID"))
            oMessage.m_iRing = CheckNullInteger(dt.Rows(0)("Ring"))
            oMessage.m_sCallNumber = CheckNullString(dt.Rows(0)("CallNumber"))
            oMessage.m_sCid = CheckNullString(dt.Rows(0)("CallerID"))
            oMessage.m_sCo = CheckNullString(dt.Rows(0)("Co"))
            oMessage.m_sComment = CheckNullString(dt.Rows(0)("Comment"))
            oMessage.m_sExt = CheckNullString(dt.Rows(0)("Ext"))
            oMessage.m_sName = CheckNullString(dt.Rows(0)("ServerName"))
            oMessage.m_sPalse = CheckNullString(dt.Rows(0)("Pals"))
            ' StartDate is read twice: converted to the Persian calendar here and formatted as a
            ' Gregorian string below.
            oMessage.m_sPersianStartDate = GetPersianStartDate(dt.Rows(0)("StartDate"))
            oMessage.m_sRawMessage = CheckNullString(dt.Rows(0)("RawMessage"))
            oMessage.m_sStartDate = GetformatedDate(dt.Rows(0)("StartDate"))
            oMessage.m_sStartTime = GetFormatedTime(dt.Rows(0)("StartTime"))
            MessageInfo.Init(oMessage)
            Return True
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        Finally
            ' The adapter, command and connection are released whether the query succeeded or
            ' threw.
            If oAdapter IsNot Nothing Then oAdapter.Dispose()
            If cmd IsNot Nothing Then cmd.Dispose()
            If sqlConnected IsNot Nothing Then sqlConnected.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' Expects StartDate as an integer YYYYMMDD; returns "0" for null or zero and "" when the parts
    ''' do not form a valid date.
    ''' </summary>
    Private Function GetPersianStartDate(ByVal o As Object) As String
        Try
            Dim iDate As Integer = CheckNullInteger(o)
            If iDate = 0 Then
                Return "0"
            End If

            ' VB's / gives a Double that is rounded back to Integer, which matches truncation here
            ' because the fraction MMDD/10000 is at most 0.1231 and DD/100 at most 0.31.
            Dim iYear As Integer = iDate / 10000
            iDate = iDate Mod 10000

            Dim iMonth As Integer = iDate / 100
            Dim iDay As Integer = iDate Mod 100

            Dim d1 As DateTime = New DateTime(iYear, iMonth, iDay)
            Dim d1p As PersianCalendar = New PersianCalendar
            Return d1p.GetYear(d1).ToString + "/" + d1p.GetMonth(d1).ToString("00") + "/" + d1p.GetDayOfMonth(d1).ToString("00")
        Catch ex As Exception
            Return ""
        End Try
    End Function

    Private Function CheckNullString(ByVal obj As Object) As String
        If (obj Is Nothing) OrElse (IsDBNull(obj)) Then Return ""
        Return obj.ToString
    End Function


    Private Function CheckNullInteger(ByVal obj As Object) As Integer
        ' Returning Nothing from an Integer function yields 0, so null and zero cannot be told
        ' apart by callers.
        If (obj Is Nothing) OrElse (IsDBNull(obj)) Then Return Nothing
        Return obj
    End Function

    Private Function CheckNullBoolean(ByVal obj As Object) As Boolean
        ' Nothing converts to False for a Boolean result.
        If (obj Is Nothing) OrElse (IsDBNull(obj)) Then Return Nothing
        Return obj
    End Function

    ''' <summary>
    ''' Turns YYYYMMDD into YYYY/MM/DD: the first insert lands after the year, and the second at 7
    ''' because the first slash shifted the month one place right.
    ''' </summary>
    Private Function GetformatedDate(ByVal iDate As Object) As String
        Try
            If CheckNullInteger(iDate) = 0 Then
                Return ""
            End If
            Dim sDate As String = iDate.ToString
            sDate = sDate.Insert(4, "/")
            sDate = sDate.Insert(7, "/")
            Return sDate
        Catch ex As Exception
            Return iDate.ToString
        End Try

    End Function

    Private Function GetFormatedTime(ByVal iTime As Object) As String
        Try
            If CheckNullInteger(iTime) = 0 Then
                Return ""
            End If

            Dim sTime As String = iTime.ToString
            ' Times stored as HHMMSS integers lose a leading zero, so 93005 is padded to 093005
            ' and becomes 09:30:05.
            If sTime.Length < 6 Then sTime = sTime.PadLeft(6, "0"c)
            sTime = sTime.Insert(2, ":")
            sTime = sTime.Insert(5, ":")
            Return sTime
        Catch ex As Exception
            Return iTime.ToString
        End Try

    End Function

    ''' <summary>
    ''' Treats the value as seconds; 125 becomes a TimeSpan printed as 00:02:05, while null or zero
    ''' gives "0".
    ''' </summary>
    Private Function GetFormatedDuration(ByVal iDuration As Object) As String
        Try
            If CheckNullInteger(iDuration) = 0 Then
                Return "0"
            End If

            Dim tdur As New TimeSpan(0, 0, iDuration)
            Return tdur.ToString

        Catch ex As Exception
            Return iDuration.ToString
        End Try

    End Function

End Class
