Option Strict Off
Option Explicit On
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.Globalization
Imports System.Net
Public Class clsPlayedLog
    Public sql As New clsSQLConnection
    Public m_con As System.Data.SqlClient.SqlConnection = Nothing
    Private m_p As New PersianCalendar


    Public Function GetSystemNames() As String
        Dim rd As System.Data.SqlClient.SqlDataReader = Nothing
        Dim sNames As String

        Try
            Dim cn As System.Data.SqlClient.SqlConnection = Nothing
            cn = sql.SimpleConnectToDB(cn)
            Dim sSQL As String = "select chSystemUserName from tblplaylog l  group by l.chSystemUserName"
            Dim cm As SqlCommand = New SqlCommand(sSQL, cn)
            rd = cm.ExecuteReader(CommandBehavior.CloseConnection)
            sNames = ""
            If rd.HasRows Then
                Do While rd.Read()
                    sNames += rd("chSystemUserName") + "~"

                Loop
            End If
            rd.Close()
            Return sNames
        Catch ex As Exception
            MsgBox(ex.Message & " in gettting system names")
            Return ""
        End Try


    End Function
    Public Function GetLogs(ByRef dtb As System.Data.DataTable, ByVal sGuid As String, ByVal bContact As Boolean, ByVal bIMS As Boolean, ByVal stypes As String) As Boolean
        Try
            Dim da As System.Data.SqlClient.SqlDataAdapter = New System.Data.SqlClient.SqlDataAdapter
            Dim strsel As String = "Select p.[chSystemUserName] as SystemUserName,s.[NickName] , s.[NickName] + ': ' + CASE p.[iProjectCd] WHEN 1 THEN 'Contact Manager' WHEN 1000 THEN 'Cartables' ELSE 'IMS' END  as UserName , p.[chDateP] as Date,p.[chTime] as Time,p.[iProjectCd] as iProjectCd, p.[iType] As iType , CASE p.[bProfPlay] WHEN 1 THEN 'Professional play' ELSE 'Simple Play' END as PlayType, p.[chIP] as IP,p.[chDateG] as GregorianDate ,p.[chComment] as chComment  From  tblPlayLog p inner join [User] s on s.Id = p.iUserId  where p.iProjectCd = 1  and CallId = @CallId " & stypes & " order by p.[chDateP] DESC,p.[chTime] DESC"
            m_con = sql.SimpleConnectToDB(m_con)
            Dim sc As System.Data.SqlClient.SqlCommand = New System.Data.SqlClient.SqlCommand(strsel, m_con)
            sc.Parameters.AddWithValue("@CallId", If(sGuid, ""))
            da.SelectCommand = sc
            If dtb Is Nothing Then dtb = New System.Data.DataTable
            If bContact Then da.Fill(dtb)
            strsel = "Select p.[chSystemUserName] as SystemUserName, s.[NickName] + ': ' + CASE p.[iProjectCd] WHEN 1 THEN 'Contact Manager' ELSE 'IMS' END  as UserName , p.[chDateP] as Date,p.[chTime] as Time,p.[iProjectCd],   p.[iType] As iType , CASE p.[bProfPlay] WHEN 1 THEN 'Professional play' ELSE 'Simple Play' END as PlayType,p.[chIP] as IP,p.[chDateG] as GregorianDate  ,p.[chComment] as chComment  From  tblPlayLog p inner join [User] s on s.Id = p.iUserId  where p.iProjectCd <> 1 and CallId = @CallId " & stypes & " order by p.[chDateP] DESC,p.[chTime] DESC"
            sc.CommandText = strsel
            da.SelectCommand = sc
            Dim tmp As New System.Data.DataTable
            If bIMS Then da.Fill(tmp)
            If bContact Then
                dtb.Merge(tmp)
            Else
                dtb = tmp
            End If
            'Users form Norvivex offline process
            strsel = "Select p.[chSystemUserName] as SystemUserName, 'NorvivexOfflineProcess' as UserName , p.[chDateP] as Date,p.[chTime] as Time,p.[iProjectCd],   p.[iType] As iType , 'AutoCartable' as PlayType,p.[chIP] as IP,p.[chDateG] as GregorianDate  ,p.[chComment] as chComment  From  tblPlayLog p where p.iProjectCd = 5 and p.CallId = @CallId " & stypes & " order by p.[chDateP] DESC,p.[chTime] DESC"
            sc.CommandText = strsel
            da.SelectCommand = sc
            Dim tmp2 As New System.Data.DataTable
            da.Fill(tmp2)
            dtb.Merge(tmp2)
            Return True
        Catch ex As Exception
            MsgBox(ex.Message & " in Get played logs")
            Return False
        End Try

    End Function
    Private Function UpdatePlayed(ByVal sGuid As String, ByVal bProfPlay As Boolean) As Boolean

        Try
            m_con = sql.SimpleConnectToDB(m_con)
            Dim cm As System.Data.SqlClient.SqlCommand = New SqlClient.SqlCommand("Update " & clsRecordsArchive.m_sCallinfo & " set played = 1 where CallId = @CallId", m_con)
            cm.Parameters.AddWithValue("@CallId", If(sGuid, ""))
            If cm.ExecuteNonQuery > 0 Then
                Return True
            Else
                Return False

            End If
        Catch ex As Exception
            MsgBox(ex.Message & " in updateplayed")
            Return False
        End Try

    End Function
    Private Function getIP() As String
        Try
            Return Dns.GetHostAddresses(My.Computer.Name)(0).ToString
        Catch ex As Exception
            Return "127.0.0.1"
        End Try

    End Function
    Public Function AddPlayedLogs(ByVal sGuid As String, ByVal bProfPlay As Boolean, ByVal iType As enmCallInfoActionType, ByVal chComment As String) As Boolean
        Dim thisDay As String
        Dim thisTime As String
        Dim thisDayG As String
        Dim itp As Integer
        Try
            m_con = sql.SimpleConnectToDB(m_con)
            thisDay = Now.Year.ToString + "/" + Now.Month.ToString("00") + "/" + Now.Day.ToString("00")
            thisTime = Now.Hour.ToString("00") + ":" + Now.Minute.ToString("00") + ":" + Now.Second.ToString("00")
            thisDayG = m_p.GetYear(Now).ToString + "/" + m_p.GetMonth(Now).ToString("00") + "/" + m_p.GetDayOfMonth(Now).ToString("00")
            itp = iType
            Dim cm As New System.Data.SqlClient.SqlCommand("INSERT INTO  [tblPlayLog] ( [chSystemUserName], [chUserName],[iUserId], [chIP], [CallId], [chDateP], [chDateG], [chTime],[bProfPlay],[iProjectCd],[iType],[chComment]) VALUES( @chSystemUserName , @chUserName , @iUserId , @chIP , @CallId , @chDateP , @chDateG , @chTime , @bProfPlay ,1, @iType , @chComment )", m_con)
            cm.Parameters.AddWithValue("@chSystemUserName", If(My.User.Name, ""))
            cm.Parameters.AddWithValue("@chUserName", If(clsRecordsArchive.m_sUserName, ""))
            cm.Parameters.AddWithValue("@iUserId", clsRecordsArchive.m_iUserId)
            cm.Parameters.AddWithValue("@chIP", getIP())
            cm.Parameters.AddWithValue("@CallId", If(sGuid, ""))
            cm.Parameters.AddWithValue("@chDateP", thisDayG)
            cm.Parameters.AddWithValue("@chDateG", thisDay)
            cm.Parameters.AddWithValue("@chTime", thisTime)
            cm.Parameters.AddWithValue("@bProfPlay", If(bProfPlay, 1, 0))
            cm.Parameters.AddWithValue("@iType", itp)
            cm.Parameters.AddWithValue("@chComment", If(chComment, ""))
            cm.ExecuteNonQuery()
            Return UpdatePlayed(sGuid, bProfPlay)
        Catch ex As Exception
            MsgBox(ex.Message + "AddPlaylog in sql")
            Return False
        End Try


    End Function
End Class
