' Loads, inserts and updates rows of tblIMS_CityTelCd, connecting through Connect.ConnectDB for
' each call and writing a history entry in every Finally block. The last SQL text is kept in the
' instance field sSQl so the Catch and Finally log entries can include it.
Imports System.Data.SqlClient
Public Class clsCityTelCd
    ''' <summary>
    ''' These fields are shared by every method of the instance and are overwritten on each call;
    ''' Load resets sResult before building its reply.
    ''' </summary>
    Private sResult As String = ""
    Private sSQl As String = ""
    ''' <summary>
    ''' Returns rows as "iId|chDes|chTelCd~" with each field trimmed, "Z1" when none match, or
    ''' "Error". An iMumCd of 0 or less drops the filter and lists every row.
    ''' </summary>
    Public Function Load(ByVal iUId As Integer, ByVal sConnect As String, ByVal iMumCd As Integer)
        Dim s As SqlDataReader
        Dim sWhere As String = ""
        sResult = ""
        Try
            If iMumCd > 0 Then
                sWhere = " where iMumCd=" + CStr(iMumCd)
            End If
            cn = Connect.ConnectDB(sConnect)
            sSQl = "select * from tblIMS_CityTelCd " + sWhere
            cmd = New SqlCommand(sSQl, cn)
            s = cmd.ExecuteReader
            If s.HasRows Then
                While s.Read
                    sResult = sResult + LTrim(RTrim(s.Item("iId"))) + "|" + LTrim(RTrim(s.Item("chDes"))) + "|" + LTrim(RTrim(s.Item("chTelCd"))) + "~"
                End While
            Else
                sResult = "Z1"
            End If
            Return sResult
        Catch ex As Exception
            Call bug.Save(iUId, sConnect, My.User.Name, "clsCityTelCd\Load", "iMumCd:" + CStr(iMumCd), sSQl, 7, 1)
            Return "Error"
        Finally
            Call bug.SaveHistory(iUId, sConnect, My.User.Name, "clsCityTelCd\Load", "iMumCd:" + CStr(iMumCd), sSQl, 7, 1)
            If cn.State = ConnectionState.Open Then
                cn.Close()
            End If
        End Try
    End Function
    ''' <summary>
    ''' Returns the new id as an Integer after the insert, or "Error" when MaxNo gives 0 or the
    ''' insert throws. Text values are sent as parameters, and Nothing is stored as an empty string.
    ''' </summary>
    Public Function Save(ByVal iUId As Integer, ByVal sConnect As String, ByVal iMumCd As Integer, ByVal chDes As String, ByVal chTelCd As String)
        Dim iMNo As Integer = 1
        Try
            Dim clsGenaral As New clsGenaral
            iMNo = clsGenaral.MaxNo(iUId, sConnect, "iId", "tblIMS_CityTelCd")
            If iMNo = 0 Then
                Return "Error"
            End If
            cn = Connect.ConnectDB(sConnect)
            sSQl = "insert into tblIMS_CityTelCd (iId,iMumCd,chTelCd,chDes) values (" + CStr(iMNo) + "," + CStr(iMumCd) + _
            ",@chTelCd,@chDes)"
            cmd = New SqlCommand(sSQl, cn)
            cmd.Parameters.AddWithValue("@chTelCd", If(chTelCd, ""))
            cmd.Parameters.AddWithValue("@chDes", If(chDes, ""))
            cmd.ExecuteNonQuery()
            Return iMNo
        Catch ex As Exception
            Call bug.Save(iUId, sConnect, My.User.Name, "clsCityTelCd\Save", "iMumCd:" + CStr(iMumCd) + ",chTelCd:" + chTelCd + ",chDes:" + chDes + _
                          ",chTelCd:" + chTelCd, sSQl, 7, 1)
            Return "Error"
        Finally
            Call bug.SaveHistory(iUId, sConnect, My.User.Name, "clsCityTelCd\Save", "iMumCd:" + CStr(iMumCd) + ",chTelCd:" + chTelCd + ",chDes:" + chDes + _
                          ",chTelCd:" + chTelCd, sSQl, 7, 1)
            If cn.State = ConnectionState.Open Then
                cn.Close()
            End If
        End Try
    End Function
    ''' <summary>
    ''' Returns "Z" once the statement runs without an exception, even if no row has that iId.
    ''' </summary>
    Public Function Update(ByVal iUId As Integer, ByVal sConnect As String, ByVal iId As Integer, ByVal chDes As String, ByVal chTelCd As String)
        Try
            cn = Connect.ConnectDB(sConnect)
            sSQl = "update tblIMS_CityTelCd set chTelCd=@chTelCd,chDes=@chDes" + _
                    " where iId=" + CStr(iId)
            cmd = New SqlCommand(sSQl, cn)
            cmd.Parameters.AddWithValue("@chTelCd", If(chTelCd, ""))
            cmd.Parameters.AddWithValue("@chDes", If(chDes, ""))
            cmd.ExecuteNonQuery()
            Return "Z"
        Catch ex As Exception
            Call bug.Save(iUId, sConnect, My.User.Name, "clsCityTelCd\Update", _
                          ",chTelCd:" + chTelCd + ",chDes:" + chDes + _
                          ",chTelCd:" + chTelCd, sSQl, 7, 1)
            Return "Error"
        Finally
            Call bug.SaveHistory(iUId, sConnect, My.User.Name, "clsCityTelCd\Update", _
                          ",chTelCd:" + chTelCd + ",chDes:" + chDes + _
                          ",chTelCd:" + chTelCd, sSQl, 7, 1)
            If cn.State = ConnectionState.Open Then
                cn.Close()
            End If
        End Try
    End Function
End Class
