' Reads personnel time, gratuity and strap rows from SQL Server and inserts time rows, returning
' every result as a delimited string rather than objects. Each method opens a connection through
' Connect.ConnectDB into cn, runs its SQL through cmd, and closes cn in Finally. Results use '|'
' between fields and '~' after each row, "Z1" when nothing matches and "Error" when anything
' throws. sSQL and sResult are instance fields, so calls on one instance must not overlap.
Imports System.Math
Imports System.Data.SqlClient

Public Class clsPersonnelTime
    ''' <summary>
    ''' sSQL holds what Catch and Finally log, including the MaxNo result in Save; sResult
    ''' accumulates rows and is reset at the start of most loads.
    ''' </summary>
    Dim sSQL, sResult As String
#Region "Load"


    ''' <summary>
    ''' Returns time rows for one card number, or every row with a nonzero card when iKartNo is 0.
    ''' sQ is appended after the card condition, so it must be empty or continue the WHERE:
    ''' iKartNo=5 with sQ=" and iDay=3" gives " where  iKartNo=5 and iDay=3".
    ''' </summary>
    Public Function Load(ByVal iUId As Integer, ByVal sConnect As String, ByVal iKartNo As Integer, ByVal sQ As String)
        Try
            If iKartNo = 0 Then
                sQ = " where  iKartNo<>" & 0 & sQ
            Else
                sQ = " where  iKartNo=" & iKartNo & sQ
            End If
            cn = Connect.ConnectDB(sConnect)
            sResult = ""
            sSQL = "select * from tblIMS_PersonnelTime " & sQ & " order by chDate,chIn"

            cmd = New SqlCommand(sSQL, cn)
            Dim dr As SqlDataReader = cmd.ExecuteReader
            If dr.HasRows Then
                Do While dr.Read
                    ' Fifteen fields per row in fixed order, iID first and bParticularDay last.
                    ' Every row ends with '~', so splitting the whole string on '~' leaves an
                    ' empty last element.
                    sResult = sResult & dr.Item("iID") & "|" & dr.Item("iDay") & "|" & dr.Item("chDate") & "|" & dr.Item("chInOld") & "|" & dr.Item("chIn") & "|" & dr.Item("chOutOld") & "|" & dr.Item("chOut") & "|" & dr.Item("chDef") & "|" & dr.Item("chDes") & "|" & dr.Item("bLateOk") & "|" & dr.Item("bInKartOk") & "|" & dr.Item("bEndOk") & "|" & dr.Item("bOutKartOk") & "|" & dr.Item("bDailyWorkOk") & "|" & dr.Item("bParticularDay") & "~"
                Loop
            Else
                ' "Z1" lets a reader tell no rows apart from "Error".
                sResult = "Z1"
            End If
            Return sResult
        Catch ex As Exception
            ' The exception is logged and swallowed; the caller only sees the string "Error".
            bug.Save(iUId, sConnect, My.User.Name, "clsPersonnelTime\Load", sSQL, sSQL, 7, 1, "", True, 0)

            Return "Error"
        Finally
            ' Runs on every exit, including after a Return. It logs history, then closes cn only
            ' if it is open.
            bug.SaveHistory(iUId, sConnect, My.User.Name, "clsPersonnelTime\Load", sSQL, sSQL, 7, 1, "", True, 0)

            If cn.State = ConnectionState.Open Then
                cn.Close()
            End If
        End Try
    End Function

    ''' <summary>
    ''' Lists gratuity lines for one strap id as iRow|bAdd|chDes|iPrice|iGratuityCd, each followed
    ''' by '~'.
    ''' </summary>
    Public Function Load_Gratuity(ByVal iUId As Integer, ByVal sConnect As String, ByVal iPersonnelStrapId As Integer)
        Try

            cn = Connect.ConnectDB(sConnect)
            sResult = ""
            sSQL = "select * from tblIMS_PersonnelStrapGratuity where iPersonnelStrapId=" & iPersonnelStrapId

            cmd = New SqlCommand(sSQL, cn)
            Dim dr As SqlDataReader = cmd.ExecuteReader
            If dr.HasRows Then
                Do While dr.Read
                    sResult = sResult & dr.Item("iRow") & "|" & dr.Item("bAdd") & "|" & dr.Item("chDes") & "|" & dr.Item("iPrice") & "|" & dr.Item("iGratuityCd") & "~"
                Loop
            Else
                sResult = "Z1"
            End If
            Return sResult
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsPersonnelTime\Load_Gratuity", sSQL, sSQL, 7, 1, "", True, 0)

            Return "Error"
        Finally
            bug.SaveHistory(iUId, sConnect, My.User.Name, "clsPersonnelTime\Load_Gratuity", sSQL, sSQL, 7, 1, "", True, 0)

            If cn.State = ConnectionState.Open Then
                cn.Close()
            End If
        End Try
    End Function

    ''' <summary>
    ''' Uses the same format for manual gratuity lines matching year, month and person together,
    ''' with iId first and bAccHidden last.
    ''' </summary>
    Public Function Load_GratuityManual(ByVal iUId As Integer, ByVal sConnect As String, ByVal iYear As Integer, ByVal iMonth As Integer, ByVal iPId As Integer)
        Try
            cn = Connect.ConnectDB(sConnect)
            sResult = ""
            sSQL = "select * from tblIMS_PersonnelStrapGratuityManual " _
            & "where iYear=" & iYear & " and iMonth=" & iMonth & " and  iPId=" & iPId

            cmd = New SqlCommand(sSQL, cn)
            Dim dr As SqlDataReader = cmd.ExecuteReader
            If dr.HasRows Then
                Do While dr.Read
                    sResult = sResult & dr.Item("iId") & "|" & dr.Item("bAdd") & "|" & dr.Item("chDes") & "|" & dr.Item("iPrice") & "|" & dr.Item("bAccHidden") & "~"
                Loop
            Else
                sResult = "Z1"
            End If
            Return sResult
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsPersonnelTime\Load_GratuityManual", sSQL, sSQL, 7, 1, "", True, 0)

            Return "Error"
        Finally
            bug.SaveHistory(iUId, sConnect, My.User.Name, "clsPersonnelTime\Load_GratuityManual", sSQL, sSQL, 7, 1, "", True, 0)

            If cn.State = ConnectionState.Open Then
                cn.Close()
            End If
        End Try
    End Function

    ''' <summary>
    ''' iUId serves both as the logging user and as the iUserId filter. sResult is not cleared, and
    ''' each row read overwrites it. So only the last matching row comes back, with 13 fields and no
    ''' trailing '~'.
    ''' </summary>
    Public Function Load_PersonnelStrap(ByVal iUId As Integer, ByVal sConnect As String, ByVal iMonth As Integer, ByVal iYear As Integer)
        Try
            cn = Connect.ConnectDB(sConnect)
            sSQL = "select * from tblIMS_PersonnelStrap where iUserId=" & iUId & " and iMonth=" & iMonth _
            & " and iYear=" & iYear

            cmd = New SqlCommand(sSQL, cn)
            Dim dr As SqlDataReader = cmd.ExecuteReader
            If dr.HasRows Then
                Do While dr.Read
                    sResult = dr.Item("iId") & "|" _
                        & dr.Item("iUserId") & "|" & dr.Item("iMonth") _
                        & "|" & dr.Item("iWorkDateNo") & "|" & dr.Item("iHourPrice") _
                        & "|" & dr.Item("iHourSum") & "|" & dr.Item("iBaseSalary") _
                        & "|" & dr.Item("iPersonnelSalaryId") _
                        & "|" & dr.Item("iSalary") & "|" & dr.Item("chStart") & "|" & dr.Item("chEnd") _
                        & "|" & dr.Item("chDes") & "|" & dr.Item("iEidi")
                Loop
            Else
                sResult = "Z1"
            End If
            Return sResult
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsPersonnelTime\Load_PersonnelStrap", sSQL, sSQL, 7, 1, "", True, 0)

            Return "Error"
        Finally
            bug.SaveHistory(iUId, sConnect, My.User.Name, "clsPersonnelTime\Load_PersonnelStrap", sSQL, sSQL, 7, 1, "", True, 0)

            If cn.State = ConnectionState.Open Then
                cn.Close()
            End If
        End Try
    End Function


    ''' <summary>
    ''' Inserts one time row under the id from clsGenaral.MaxNo and returns that id. Flag parameters
    ''' default to 0 and are written as numbers, and chInOld and chOutOld start as empty strings.
    ''' </summary>
    Public Function Save(ByVal iUId As Integer, ByVal sConnect As String, ByVal iKartNo As Integer, _
                          ByVal iDay As Integer, ByVal chDate As String, _
                         ByVal chIn As String, ByVal chOut As String, ByVal chDef As String, _
                         ByVal chDes As String, Optional ByVal bLateOk As Integer = 0, _
                            Optional ByVal bInKartOk As Integer = 0, Optional ByVal bEndOk As Integer = 0, _
                            Optional ByVal bOutKartOk As Integer = 0, Optional ByVal bDailyWorkOk As Integer = 0, _
                         Optional ByVal bParticularDay As Integer = 0)
        Try
            Dim clsGene As New clsGenaral
            sSQL = clsGene.MaxNo(iUId, sConnect, "iId", "tblIMS_PersonnelTime")
            ' A "0" from MaxNo ends the call before connecting or inserting; Finally still logs
            ' and checks cn.
            If sSQL = "0" Then
                Return sSQL
            End If
            ' This is an implicit String-to-Integer conversion; a non-numeric MaxNo result throws
            ' here and yields "Error".
            Dim iMaxId As Integer = sSQL
            cn = Connect.ConnectDB(sConnect)
            sSQL = "insert into tblIMS_PersonnelTime (iId,iKartNo,iDay,chDate,chIn," _
                & "chOut,chInOld,chOutOld,chDef,chDes,bLateOk,bInKartOk,bEndOk,bOutKartOk," _
                & "bDailyWorkOk,bParticularDay) values (" _
                & iMaxId & "," & iKartNo & "," & iDay _
                & ",@chDate,@chIn" _
                & ",@chOut,'','',@chDef,@chDes" _
                & "," & bLateOk & "," & bInKartOk & "," & bEndOk _
                 & "," & bOutKartOk & "," & bDailyWorkOk & "," & bParticularDay & ")"

            cmd = New SqlCommand(sSQL, cn)
            ' Text values are bound as parameters, with Nothing turned into "", so none of these
            ' five columns receives NULL from this insert.
            cmd.Parameters.AddWithValue("@chDate", If(chDate, ""))
            cmd.Parameters.AddWithValue("@chIn", If(chIn, ""))
            cmd.Parameters.AddWithValue("@chOut", If(chOut, ""))
            cmd.Parameters.AddWithValue("@chDef", If(chDef, ""))
            cmd.Parameters.AddWithValue("@chDes", If(chDes, ""))
            cmd.ExecuteNonQuery()
            ' The function has no declared type, so the caller gets an Integer id on success but
            ' the strings "0" or "Error" otherwise.
            Return iMaxId
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsPersonnelTime\Save", sSQL, sSQL, 7, 1, "", True, 0)

            Return "Error"
        Finally
            bug.SaveHistory(iUId, sConnect, My.User.Name, "clsPersonnelTime\Save", sSQL, sSQL, 7, 1, "", True, 0)

            If cn.State = ConnectionState.Open Then
                cn.Close()
            End If
        End Try
    End Function

#End Region

#Region "Saghft"

#End Region

End Class
